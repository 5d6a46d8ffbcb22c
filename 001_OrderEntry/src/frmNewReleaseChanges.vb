' Loads the release-change list from the server when the form opens and shows each record in the
' list box, or a single "No Release Changes" line. Any key press or the close button closes the
' form.
Imports CommonFrontEnd

Public Class frmNewReleaseChanges
    Dim htUserFavourites As New Hashtable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmNewReleaseChanges_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim brcKey As String
        Dim BRCFields As String()
        Dim lstSeparator As Char = Microsoft.VisualBasic.ChrW(126)
        Dim dtSeparator As Char = Microsoft.VisualBasic.ChrW(124)
        Dim brcKeys(2) As String
        Dim brcValues(2) As String
        brcKey = mainForm.sendRequestToServer(Constants.OrderConstants.SERVLET_NAME_NEW_RELEASE_CHANGES, brcKeys, brcValues, False, Nothing, False, Constants.Constants.EmptyString)
        BRCFields = brcKey.Split(CType(StringLiterals.VERTICAL_SEPARATOR, Char))

        ' The reply is split on the vertical separator; a first field equal to ZERO means no
        ' changes. Otherwise group 1 from RecordHelper supplies the lines.
        If BRCFields(0) = Constants.NumericConstants.ZERO Then
            ListBox1.Items.Add("No Release Changes")
        Else

            Dim helper As New RecordSplitter.RecordHelper(brcKey)
            Dim records() As String = helper.records(1)
            For Each record As String In records
                Me.ListBox1.Items.Add(record)
            Next record
        End If

    End Sub
    ''' <summary>
    ''' Any key closes the form, whichever key was pressed.
    ''' </summary>
    Private Sub frmNewReleaseChanges_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim test As Boolean = True

        Me.Close()
    End Sub

    Private Sub closeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeButton.Click
        Me.Close()
    End Sub
End Class
