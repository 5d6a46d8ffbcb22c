' Collects a free-text feedback message and sends it to the server, then closes or shows the
' server's reply. The send button trims and checks the text, puts it with the key "FeedBack" into
' two parallel arrays, and posts them under the "FeedBack" name through GetDataFromServer.
' RecordHelper then reads the reply, and the first field of row zero decides the outcome.
Imports Connection
Imports RecordSplitter
Imports Infrastructure.Logger

Public Class frmFeedBack
#Region " Constructor "

    Public Sub New()
        ' This call is required by the Windows form designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent()
    End Sub
#End Region

#Region " Form Event Handlers "
    ''' <summary>
    ''' Any exception during load is written to the log with a form-and-step prefix instead of
    ''' stopping the form from opening.
    ''' </summary>
    Private Sub frmFeedBack_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim configReader As New System.Configuration.AppSettingsReader
        Catch excep As Exception
            WriteLog("frmFeedBack/FormLoad/Error: " & excep.Message)
        End Try
    End Sub

    Private Sub btnSendFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendFeedBack.Click
        ' Whitespace-only text counts as empty, so the user is sent back to the box and nothing is
        ' posted.
        If String.IsNullOrEmpty(txtDetails.Text.Trim) = True Then
            txtDetails.Focus()
            CommonDialog.MyMessage.Show("Please Type Message", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' infos and value are parallel four-slot arrays: slot 0 pairs the key with the trimmed
        ' text, and slots 1 to 3 stay Nothing.
        Dim infos(0 To 3) As String
        Dim value(0 To 3) As String
        infos(0) = "FeedBack"
        value(0) = txtDetails.Text.Trim
        Dim result As String = GetDataFromServer("FeedBack", infos, value, False, Nothing, False, "")

        Dim Reader As RecordHelper = New RecordHelper(result)

        ' A first field above zero, such as "1", shows the second field as the message and keeps
        ' the form open; zero or less closes it.
        If CInt(Reader.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(Reader.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        Else
            Me.Close()
        End If
    End Sub
#End Region

End Class
