''' <summary>
''' Shows a release-check message as a list. The caller sets msgCheckNewRelease before the form
''' loads. Load then passes that text to RecordSplitter.RecordHelper and adds each string from its
''' records(1) to ListBox1. Any key press or the close button closes the form.
''' </summary>
Public Class frmCheckNewRelease

    Private Hash_MyDownload As New Hashtable
    Public strCheckNewRelease As String
    ''' <summary>
    ''' The property has no declared type, so it is an Object that reads and writes the public
    ''' strCheckNewRelease field.
    ''' </summary>
    Property msgCheckNewRelease()
        Get
            Return strCheckNewRelease
        End Get
        Set(ByVal Value)
            strCheckNewRelease = Value
        End Set
    End Property

    Private Sub frmCheckNewRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strMsg As String
        Dim strRec() As String
        Dim MsgdSplChar As Char = "~"
        Dim RowSplChar As Char = "|"

        Dim strDescription(3) As String
        Dim strIndex(3) As String

        strDescription(0) = "Version"
        strDescription(1) = "Source"

        strIndex(0) = ServerIndices.VERSION
        strIndex(1) = ServerIndices.SOURCE


        Dim hipo As RecordSplitter.RecordHelper
        hipo = New RecordSplitter.RecordHelper(msgCheckNewRelease)

        ' Only the collection at index 1 of records is listed, and each of its strings becomes one
        ' list box item.
        For Each strR As String In hipo.records(1)

            ListBox1.Items.Add(strR)

        Next


    End Sub

    ''' <summary>
    ''' KeyChar is never checked, so any key closes the form, not only Escape.
    ''' </summary>
    Private Sub frmCheckNewRelease_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim Escape As Boolean = True
        Me.Close()
    End Sub

    Private Sub closeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeButton.Click
        Me.Close()
    End Sub
End Class
