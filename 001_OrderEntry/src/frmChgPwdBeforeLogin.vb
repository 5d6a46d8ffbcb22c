' Lets a user set a new password on a form shown before login, then sends it to a server servlet.
' The submit handler checks the two password boxes in a fixed order and fills two parallel arrays
' indexed by PWD_PARAMETERS, field names in sarValidations and values in sarParameters. It then
' reads the security flag from the application config, adding the key if it is absent, and
' encrypts the values when the flag is 1. The server reply is split on '|': on success the form
' closes, otherwise the boxes are cleared for another try. The caller must set USLOGINID and
' tempSessionId before the user submits.
Imports System.Windows.Forms
Imports System.Configuration
Imports Constants.General
Imports Constants.ChangePassword
Imports System.Text

Partial Public Class frmChgPwdBeforeLogin
    Inherits GUI.cmpForm
    ''' <summary>
    ''' A separate frmLogin instance made with this form; the failure branch clears its password
    ''' boxes.
    ''' </summary>
    Dim frmLgn As New frmLogin

    Private _usloginid As String
    Private _tempSessionId As String
    ''' <summary>
    ''' Parallel arrays: the same PWD_PARAMETERS index holds a field name in sarValidations and its
    ''' value in sarParameters, so slot 0 stays empty.
    ''' </summary>
    Private sarValidations(10) As String
    Private sarParameters(10) As String

    ''' <summary>
    ''' Each value is an index into both request arrays, and the order must match on both sides.
    ''' </summary>
    Enum PWD_PARAMETERS
        JMCP = 1
        USLOGINID = 2
        NewPassword = 3
        ConfirmPassword = 4
        tempSessionId = 5
        securityFlag = 6
        SIZE = 7
    End Enum

    Public Property USLOGINID() As String
        Get
            Return _usloginid
        End Get
        Set(ByVal value As String)
            _usloginid = value
        End Set
    End Property

    Public Property tempSessionId() As String
        Get
            Return _tempSessionId
        End Get
        Set(ByVal value As String)
            _tempSessionId = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the box's Tag followed by a validation message when the trimmed text is empty or
    ''' shorter than 6 characters, so "abc" (length 3) fails. It returns Nothing when the text
    ''' passes, and String.Empty after publishing an exception.
    ''' </summary>
    Private Function PwdValidation(ByRef txt As TextBox) As String
        Try
            If (txt.Text.ToString.Trim() = String.Empty) Or txt.Text.ToString.Trim.Length < 6 Then
                Return txt.Tag & MessageConst.INVALID_PASSWORD_VALIDATION
            Else
                Return Nothing
            End If

        Catch ex As Exception
            PublishException(Text, Procedures.UI_VALIDATE_PASSWORD, ex)
        End Try
        Me.Cursor = Cursors.Default
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds a new Regex from PASSWORD_STR_PATTERN on each call; IsMatch succeeds if the pattern
    ''' matches anywhere in the untrimmed text, unless the pattern itself is anchored.
    ''' </summary>
    Public Function ValidatePasswordChar(ByVal password As String) As Boolean
        Dim strRegEx As String = PASSWORD_STR_PATTERN
        Dim newRegEx As New System.Text.RegularExpressions.Regex(strRegEx)
        Return newRegEx.IsMatch(password)
    End Function

    'SUB FOR SUBMIT
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click

        ' The first failing check shows its message, focuses its box and ends the handler. The
        ' empty checks use trimmed length, the pattern checks use raw text, and the final
        ' comparison uses trimmed text, so "abc " and "abc" count as equal.
        If txtNewPwd.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(MessageConst.EMPTY_PASSWORD, gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            txtNewPwd.Focus()
        ElseIf Not ValidatePasswordChar(txtNewPwd.Text()) Then
            CommonDialog.MyMessage.Show(MessageConst.INVALID_PASSWORD, gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Cancel)
            txtNewPwd.Focus()
        ElseIf txtConfirmPwd.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show(MessageConst.EMPTY_COFIRM_PASSWORD, gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            txtConfirmPwd.Focus()
        ElseIf Not ValidatePasswordChar(txtConfirmPwd.Text()) Then
            CommonDialog.MyMessage.Show(MessageConst.INVALID_PASSWORD, gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Cancel)
            txtConfirmPwd.Focus()
        ElseIf Not txtNewPwd.Text.Trim = txtConfirmPwd.Text.Trim Then
            CommonDialog.MyMessage.Show(MessageConst.MISMATCH_PASSWORD, gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Cancel)
        Else
            sarValidations(PWD_PARAMETERS.JMCP) = PSEUDO_JMCP
            sarValidations(PWD_PARAMETERS.USLOGINID) = E_USLOGINID
            sarValidations(PWD_PARAMETERS.NewPassword) = E_USNEWPSWD
            sarValidations(PWD_PARAMETERS.ConfirmPassword) = E_USCONFPSWD
            sarValidations(PWD_PARAMETERS.tempSessionId) = E_ACCESSCODE
            sarValidations(PWD_PARAMETERS.securityFlag) = SECURITY_FLAG_KEY
            ' Overwritten below once the flag has been reread from config.
            sarParameters(PWD_PARAMETERS.securityFlag) = CStr(gSecurityFlag)
            sarParameters(PWD_PARAMETERS.JMCP) = JMCP_VALUE
            Dim strReply As String
            Dim arrResp() As String
            Dim config As AppSettingsReader = New AppSettingsReader()
            Try
                ' A missing key can either read as Nothing or raise an exception whose message
                ' contains INVALID_APP_CONFIG_KEY. Both paths add the key with
                ' SECURITY_FLAG_VALUE, save and refresh the section. Any other exception, such as
                ' a non-numeric value failing CInt, leaves gSecurityFlag as it was.
                If CStr(config.GetValue(SECURITY_FLAG_KEY, GetType(String))) Is Nothing Then
                    Dim cfg As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    cfg.AppSettings.Settings.Add(SECURITY_FLAG_KEY, SECURITY_FLAG_VALUE)
                    cfg.Save(ConfigurationSaveMode.Modified)
                    ConfigurationManager.RefreshSection(CONFIG_SECURITY_FLAG_KEY)
                    gSecurityFlag = CInt(CStr(config.GetValue(SECURITY_FLAG_KEY, GetType(String))))
                Else
                    gSecurityFlag = CInt(CStr(config.GetValue(SECURITY_FLAG_KEY, GetType(String))))
                End If
            Catch ex As System.Exception
                If ex.Message.Contains(INVALID_APP_CONFIG_KEY) Then
                    Dim cfg As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    cfg.AppSettings.Settings.Add(SECURITY_FLAG_KEY, SECURITY_FLAG_VALUE)
                    cfg.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(CONFIG_SECURITY_FLAG_KEY)
                    gSecurityFlag = 1
                End If
            End Try
            sarParameters(PWD_PARAMETERS.securityFlag) = CStr(gSecurityFlag)

            ' With flag 1, each of the four trimmed values is encrypted in order. Empty ones stay
            ' empty instead of being encrypted, and i keeps arrEncrParams aligned with
            ' arrAsParams. Trim of Nothing gives an empty string.
            If gSecurityFlag = 1 Then
                Dim encryptedVal As String
                Dim i As Integer = 0
                Dim arrAsParams(3) As String
                Dim arrEncrParams(3) As String

                arrAsParams(0) = Trim(txtNewPwd.Text())
                arrAsParams(1) = Trim(txtConfirmPwd.Text())
                arrAsParams(2) = Trim(USLOGINID)
                arrAsParams(3) = Trim(tempSessionId)

                For Each param As String In arrAsParams
                    If (param.Length > 0) Then
                        encryptedVal = Constants.EncryptDecrypt.InternalEncrypt(param)
                        arrEncrParams(i) = encryptedVal
                        i = i + 1
                    Else
                        arrEncrParams(i) = String.Empty
                        i = i + 1
                    End If
                Next
                sarParameters(PWD_PARAMETERS.NewPassword) = arrEncrParams(0)
                sarParameters(PWD_PARAMETERS.ConfirmPassword) = arrEncrParams(1)
                sarParameters(PWD_PARAMETERS.USLOGINID) = arrEncrParams(2)
                sarParameters(PWD_PARAMETERS.tempSessionId) = arrEncrParams(3)
            Else
                ' Plain trimmed values are sent here, and _usloginid.Trim() runs outside any Try,
                ' so USLOGINID must be set before submit.
                sarParameters(PWD_PARAMETERS.NewPassword) = txtNewPwd.Text.Trim()
                sarParameters(PWD_PARAMETERS.ConfirmPassword) = txtConfirmPwd.Text.Trim()
                sarParameters(PWD_PARAMETERS.tempSessionId) = Trim(_tempSessionId)
                sarParameters(PWD_PARAMETERS.USLOGINID) = _usloginid.Trim()
            End If

            Try
                ' The reply is split on '|'. Field 0 is compared with SUCCESS_FLAG, and field 1
                ' holds the success message while field 3 holds the failure message. A failure
                ' reply with fewer than four fields raises an index error, which is published by
                ' the Catch.
                strReply = GetDataFromServer(SERVLET_NAME_CHG_PASSWORD, sarValidations, sarParameters, False, Nothing, False, String.Empty)
                arrResp = strReply.Split("|"c)
                If arrResp(0) = SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show(arrResp(1).ToString(), gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Cancel)
                    Cursor.Current = Cursors.Default

                    'If frmLogin returns login successful message
                    'then close the Change Password form.
                    Me.Close()
                Else
                    CommonDialog.MyMessage.Show(arrResp(3).ToString(), gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Information)
                    'FrmLogin will be again open if password is wrong
                    frmLgn.txtPwd.Text = String.Empty
                    frmLgn.txtNewPwd.Text = String.Empty
                    frmLgn.txtConfirmPwd.Text = String.Empty
                    txtNewPwd.Text = String.Empty
                    txtConfirmPwd.Text = String.Empty
                    ' Keeps this form visible so the user can enter the password again.
                    Me.Show()
                End If
            Catch ex As Exception
                PublishException(Text, Procedures.UI_NEW_PASSWORD_SUBMIT, ex)
                Return
            End Try
            Me.Cursor = Cursors.Default
        End If
    End Sub
    'SUB FOR EXIT
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closes without contacting the server.
        Me.Close()
    End Sub

End Class
