' Changes the transaction password. The submit handler requires all three fields to be non-blank
' and the new and confirm entries to match before anything is sent. It then posts the old, new and
' confirm values to the server and splits the pipe-delimited reply. A success flag in the first
' part closes the form; otherwise the second part is shown as the error message.
Option Explicit On
Imports CommonDialog
Public Class frmChangeTransPwd

#Region "Private Functions"

    ''' <summary>
    ''' Trims the box's text and returns "&lt;Tag&gt; has an invalid length" when fewer than 6
    ''' characters remain, for example "  abcde " trims to 5. Returns Nothing when the length is
    ''' valid, and an empty string after reporting an exception.
    ''' </summary>
    Private Function ValidatePassword(ByRef objDataTextBox As TextBox) As String
        Try
            If objDataTextBox.Text.ToString.Trim = "" Or objDataTextBox.Text.ToString.Trim.Length < 6 Then
                Return CStr(objDataTextBox.Tag & " has an invalid length")
            Else
                Return Nothing
            End If
        Catch exp As Exception
            ShowErrorMessage(Me.Text, "The following exception occurred", exp)
            Me.Cursor = Cursors.Default
            Return ""
        End Try
    End Function

#End Region

#Region "Control Events"

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim strResult As String
        Dim arrResults() As String
        ' Fields and values are paired by index, and only indexes 0 to 2 are filled.
        Dim arrFields(5) As String
        Dim arrValues(5) As String
        ' Whitespace-only input counts as empty here, but the untrimmed text is what gets sent.
        If txtOldTransPwd.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Enter Current Password", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            txtOldTransPwd.Focus()
            Exit Sub
        End If
        If txtNewTransPwd.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Enter New Password", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            txtNewTransPwd.Focus()
            Exit Sub
        End If
        If txtConfirmTransPwd.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Enter Confirm Password", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            txtConfirmTransPwd.Focus()
            Exit Sub
        End If
        ' The match check compares the untrimmed text that is sent below, so leading or trailing
        ' spaces must agree in both fields.
        If txtNewTransPwd.Text <> txtConfirmTransPwd.Text Then
            MyMessage.Show("New Password doesn't match with confirm password", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        arrFields(0) = Constants.ChangePassword.OLD_PASSWORD
        arrFields(1) = Constants.ChangePassword.NEW_PASSWORD
        arrFields(2) = Constants.ChangePassword.CONFIRM_PASSWORD
        arrValues(0) = txtOldTransPwd.Text.ToString
        arrValues(1) = txtNewTransPwd.Text.ToString
        arrValues(2) = txtConfirmTransPwd.Text.ToString
        Try
            strResult = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_TRANS_PASSWORD, arrFields, arrValues, False, Nothing, False, "")
            ' A reply such as "<flag>|message" gives the status at index 0 and the text shown on
            ' failure at index 1.
            arrResults = strResult.Split(CChar("|"))
        Catch exp As Exception
            ShowErrorMessage(Me.Text, "Unable to change transaction password", exp)
            Exit Sub
        End Try
        ' Reached only when the server call did not throw, since the Catch exits first.
        Me.Cursor = Cursors.Default

        If (arrResults(0) = Constants.General.SUCCESS_FLAG) Then
            MyMessage.Show("Transaction password changed successfully", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            Me.Close()
        Else
            MyMessage.Show(arrResults(1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closes the form without contacting the server.
        Me.Close()
    End Sub

#End Region

End Class
