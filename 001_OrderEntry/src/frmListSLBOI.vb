' Shows the current SLBOI portfolio analysis: loading the form and pressing Refresh each request
' it through cFastradeController, then either pass the response to ctlSLBOI or show its error text
' in a dialog.
Imports InheritedList
Imports GUI

Public Class frmListSLBOI
    Implements IBaseForm
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmListSLBOI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FetchCurrentSLBOI()
    End Sub

    Private Sub FetchCurrentSLBOI()
        Dim lstrResponse As String
        ''KeyValue array
        Dim lstrKeyValues(1) As String
        Dim lstrControlValues(1) As String
        lstrResponse = ""
        Try
            lstrResponse = cFastradeController.GetResponse(SharedConstants.TransactionCode_Str.PORTFOLIO_ANALYSIS_SLBOI, lstrKeyValues, lstrControlValues, False, Nothing, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, cFastradeController.MainForm, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            ' On a failed call ctlSLBOI is not updated and keeps whatever it showed before.
            Exit Sub
        End Try
        ' The first character flags success; the whole string, flag included, goes to the control.
        If lstrResponse.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            ctlSLBOI.SetMessage(lstrResponse)
        Else

            ' The message text starts at index 2, so a separator at index 10 yields the eight
            ' characters 2 to 9, while a missing one (-1) takes the rest of the string.
            Dim lintEndIndex As Integer = lstrResponse.IndexOf(SharedConstants.General.VB_MESSAGE_SEPERATOR, 2)
            If lintEndIndex <= 0 Then
                lintEndIndex = lstrResponse.Length
            End If
            CommonDialog.MyMessage.Show(lstrResponse.Substring(2, (lintEndIndex - 2)).ToString, cFastradeController.MainForm, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FetchCurrentSLBOI()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Me_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function
End Class
