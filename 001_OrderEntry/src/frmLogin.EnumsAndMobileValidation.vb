' Holds the login form's shared enums and several handlers for the unfreeze-user flow. The enums
' give fixed integer positions into server responses and request parameter arrays.
' btnRegister_Click checks the login ID, mobile number and e-mail in turn and fills the parameter
' arrays, encrypting the values when SecurityFlag is 1. It posts the request and, on a zero
' result, opens the OTP verification dialog. The PIN and new-password key handlers keep the real
' characters in SecureString fields and show only a mask string in the text boxes.
Imports System.IO
Imports CommonDialog
Imports Infrastructure
Imports AppCommon

Partial Public Class frmLogin
    Inherits GUI.cmpForm

#Region "Public Enums"

    ''' <summary>
    ''' Explicit values leave gaps: onemember is 0, Server jumps to 3, and the run from
    ''' ConnectionMode=4 ends with SocketCompressed at 17. MarketWatchMaxOpenLimit then restarts at
    ''' 23, so 1, 2 and 18–22 name no member and HttpScripFileLocation is 29.
    ''' </summary>
    Enum UserSettingsEnum
        onemember
        Server = 3
        ConnectionMode = 4
        BroadcastMode
        InteractiveIP
        BroadcastServerIP
        BroadcastReceiveIP
        BroadcastReceivePort
        FtpServer
        FtpUserName
        FtpPassword
        FtpPath
        FtpMastersFileName
        FtpScreensFileName
        HttpCompressed
        SocketCompressed
        MarketWatchMaxOpenLimit = 23
        MarketWatchTokenLimitPerMW
        TickerZALVITROVisible
        TickerNSEVisible
        SockPoolInteractive
        SockPoolBroadcast
        HttpScripFileLocation
    End Enum

    ''' <summary>
    ''' LOGIN_RESULT through INDICES take 0 to 7, while DEALER is pinned to 28, so inserting a
    ''' member before INDICES shifts every later implicit value but not DEALER.
    ''' </summary>
    Enum LOGIN_RESPONSE
        LOGIN_RESULT
        LOGIN_DETAILS
        MARKET_WATCH_DETAILS
        DEFAULT_MW_ID
        SUBUSER_DETAILS
        PASSWORD_EXPIRY
        EMS
        INDICES
        DEALER = 28
    End Enum

    Enum LOGIN_DETAILS_RECD
        UserId
        LoginKeyValue
        UserFirstName
        UserLastName
        UserBackOfficeId
        UserType
        AllowDownload
        ZALROROAll
        ZALROROSelf
        Speculative
        ProOrders
        BrokerId
        InstitutionalOrders
        USFLAG
        TransactionPassword
        MTMADMIN
        CategoryExchgMkt
        DealerCertExpiry
    End Enum

    ''' <summary>
    ''' SIZE falls after the last real parameter, giving 18, which can serve as the length of an
    ''' array indexed by this enum.
    ''' </summary>
    Enum LOGIN_PARAMETERS
        BackOfficeId
        LoginId
        Password
        TransactionPassword
        Version
        SecuritiesMaxSequenceId
        NSEContractsMaxSequenceId
        NCDEXContractsMaxSequenceId
        NMCEContractsMaxSequenceId
        MCXContractsMaxSequenceId
        ZALVITROContractsMaxSequenceId
        ZALVITROCurrencyContractsMaxSequenceId
        NSECurrencyContractsMaxSequenceId
        GBOTContractsMaxSequenceId
        enable2FA
        VenderCode
        securityFlag
        LLSYSINFO
        SIZE
    End Enum

    Enum IndiceInfoSequence
        Id
        Source
        Segment
        Label
        Name
        DisplayInfo
        Value
        ChangeValue
    End Enum

    ''' <summary>
    ''' Both parameter enums put JMCP, USLOGINID, MOBILE, EMAIL and the security flag at 0 to 4 with
    ''' SIZE 5, so indexes from either enum land on the same slots; btnRegister_Click uses
    ''' CHGPASSWORD_PARAMETERS for the unfreeze request.
    ''' </summary>
    Enum UNFREEZEUSER_PARAMETERS
        JMCP
        USLOGINID
        MOBILE
        EMAIL
        SECURITYFLAG
        SIZE
    End Enum

    Enum CHGPASSWORD_PARAMETERS
        JMCP
        USLOGINID
        MOBILE
        EMAIL
        securityFlag
        SIZE
    End Enum
#End Region

    ''' <summary>
    ''' Each SecureString holds the typed characters, and its paired string holds one mask unit per
    ''' character for display, so the two lengths move together. The key handlers call members on
    ''' the SecureStrings, so these need instances before typing starts.
    ''' </summary>
    Private SMSPIN As System.Security.SecureString
    Private NewPasswordPIN As System.Security.SecureString
    Private SMSstridspp As String
    Private NewPasswordstridspp As String

    Private Delegate Sub VoidDelegate()

    ''' <summary>
    ''' Runs only when the source file named from constructCount() and tokenVal exists under the
    ''' startup folder. For a 1920×1080 screen, the target names are built from 1920, constructi_(),
    ''' 1080 and constructPNG().
    ''' </summary>
    Private Sub constructCountValue(tokenVal As String)
        If (File.Exists(Application.StartupPath & TempValue.constructCount() & tokenVal)) Then
            'Delete the existing image for this screen resolution if present.
            If System.IO.File.Exists(Application.StartupPath & TempValue.constructDownloads() & Screen.PrimaryScreen.Bounds.Width & TempValue.constructi_() & Screen.PrimaryScreen.Bounds.Height & TempValue.constructPNG()) Then _
                    System.IO.File.Delete(Application.StartupPath & TempValue.constructDownloads() & Screen.PrimaryScreen.Bounds.Width & TempValue.constructi_() & Screen.PrimaryScreen.Bounds.Height & TempValue.constructPNG())
            ' File.Copy is called without the overwrite flag, so it throws if the destination it
            ' names already exists.
            Call System.IO.File.Copy(Application.StartupPath & TempValue.constructCount() & tokenVal, TempValue.constructX() & Screen.PrimaryScreen.Bounds.Width & TempValue.constructi_() & Screen.PrimaryScreen.Bounds.Height & TempValue.constructPNG())
        End If
    End Sub

    ''' <summary>
    ''' Both arguments are ignored, so MainForm.SetLastTime always receives TempValue.Null twice,
    ''' and the result is always True.
    ''' </summary>
    Public Function SetLastTime(Optional str As String = "", Optional str1 As String = "") As Boolean
        MainForm.SetLastTime(TempValue.Null, TempValue.Null)
        Return True
    End Function

#Region "Mobile Validation"

    ''' <summary>
    ''' Without anchors in the pattern from MobileValidation(), IsMatch succeeds when any part of
    ''' the input matches, not only the whole string.
    ''' </summary>
    Function ValidateMobileNo(ByVal mobileno As String) As Boolean
        Dim strregex As String = TempValue.MobileValidation()
        Dim regex As New System.Text.RegularExpressions.Regex(strregex)
        If regex.IsMatch(mobileno) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Disabling the button blocks a second request while this one runs, so every exit path
            ' below, including the catch, turns it back on.
            btnRegister.Enabled = False
            If (txtUSLOGINID.Text = TempValue.Null) Then
                MyMessage.Show(TempValue.EmpUSLOGINID(), ERROR_C, Text, CustomDialogIcons.Exclamation)
                txtUSLOGINID.Focus()
                btnRegister.Enabled = True
                Exit Sub
            End If
            If txtMobileNumber.Text = TempValue.Null Then
                MyMessage.Show(TempValue.EmpMobileNo(), ERROR_C, Text, CustomDialogIcons.Exclamation)
                txtMobileNumber.Focus()
                btnRegister.Enabled = True
                Exit Sub
            End If

            ' The pattern check runs only after the empty check, so an empty box gets the
            ' empty-field message rather than the invalid-number one.
            If (ValidateMobileNo(txtMobileNumber.Text) = False) Then
                MyMessage.Show(TempValue.InvalidMobileNo(), ERROR_C, Text, CustomDialogIcons.Exclamation)
                txtMobileNumber.Focus()
                btnRegister.Enabled = True
                Exit Sub
            End If

            If txtEmailId.Text = TempValue.Null Then
                MyMessage.Show(TempValue.EmpEmailId(), ERROR_C, Text, CustomDialogIcons.Exclamation)
                txtEmailId.Focus()
                btnRegister.Enabled = True
                Exit Sub
            End If
            If (ValidateEmailId(txtEmailId.Text) = False) Then
                MyMessage.Show(TempValue.InvalidEmailId(), ERROR_C, Text, CustomDialogIcons.Exclamation)
                txtEmailId.Focus()
                btnRegister.Enabled = True
                Exit Sub
            End If
            ' Names and values are written by enum index into arrays indexed 0 to 4; the JMCP
            ' value comes from custCode() and the flag is sent as text.
            mstrParameterNames2(CHGPASSWORD_PARAMETERS.JMCP) = TempValue.JMCP()
            mstrParameterNames2(CHGPASSWORD_PARAMETERS.USLOGINID) = TempValue.USLOGINID()
            mstrParameterNames2(CHGPASSWORD_PARAMETERS.MOBILE) = TempValue.MOBILE()
            mstrParameterNames2(CHGPASSWORD_PARAMETERS.EMAIL) = TempValue.EMAIL()
            mstrParameterNames2(CHGPASSWORD_PARAMETERS.securityFlag) = TempValue.securityFlag()
            mstrParameterValues2(CHGPASSWORD_PARAMETERS.securityFlag) = CStr(SecurityFlag)
            mstrParameterValues2(CHGPASSWORD_PARAMETERS.JMCP) = TempValue.custCode()
            ' With SecurityFlag 1, the three trimmed inputs go through InternalEncrypt in order.
            ' Encount keeps cElement aligned with arr, so slot 0 is the login ID, 1 the mobile and
            ' 2 the e-mail. Any value that is empty after trimming is sent as TempValue.Null
            ' instead of being encrypted.
            If SecurityFlag = 1 Then
                Dim lstUSLOGINID As String, lstUserMobileNumber As String, lstEmailID As String
                Dim Encount As Integer = 0
                Dim encVal As String
                Dim arr(2) As String
                Dim cElement(2) As String
                arr(0) = Trim(txtUSLOGINID.Text)
                arr(1) = Trim(txtMobileNumber.Text)
                arr(2) = Trim(txtEmailId.Text)

                For Each strpass As String In arr
                    If strpass.Length > 0 Then
                        encVal = Constants.EncryptDecrypt.InternalEncrypt(strpass)
                        cElement(Encount) = encVal
                        Encount += 1
                    Else
                        cElement(Encount) = TempValue.Null
                        Encount += 1
                    End If
                Next
                lstUSLOGINID = cElement(0)
                lstUserMobileNumber = cElement(1)
                lstEmailID = cElement(2)

                mstrParameterValues2(CHGPASSWORD_PARAMETERS.USLOGINID) = lstUSLOGINID
                mstrParameterValues2(CHGPASSWORD_PARAMETERS.MOBILE) = lstUserMobileNumber
                mstrParameterValues2(CHGPASSWORD_PARAMETERS.EMAIL) = lstEmailID
            Else
                mstrParameterValues2(CHGPASSWORD_PARAMETERS.USLOGINID) = Trim(txtUSLOGINID.Text)
                mstrParameterValues2(CHGPASSWORD_PARAMETERS.MOBILE) = txtMobileNumber.Text.Trim
                mstrParameterValues2(CHGPASSWORD_PARAMETERS.EMAIL) = txtEmailId.Text.Trim
            End If
            Dim strResponse As String
            strResponse = SendHTTPRequest(Constants.UserConstants.URL_UNFREEZE_USER_REQUEST, mstrParameterNames2, mstrParameterValues2, False, Nothing, False, TempValue.Null)
            ' An empty response skips both branches, so the user sees no message and only the
            ' button is re-enabled.
            If strResponse <> TempValue.Null Then
                Dim rhResponse As New RecordSplitter.RecordHelper(strResponse)
                ' The OTP dialog opens only when the LOGIN_RESULT entry's field 0 equals
                ' TempValue.Zero(). The dialog gets the untrimmed box text, not the encrypted
                ' values, and is disposed after ShowDialog returns.
                If rhResponse.getField(LOGIN_RESPONSE.LOGIN_RESULT, 0) = TempValue.Zero() Then
                    Dim objfrmConfirmUnfreezeLogin As New frmUnfreezeOTPVerification
                    objfrmConfirmUnfreezeLogin.lstUSLOGINID = txtUSLOGINID.Text
                    objfrmConfirmUnfreezeLogin.lstEmailId = txtEmailId.Text
                    objfrmConfirmUnfreezeLogin.lstMobileNumber = txtMobileNumber.Text
                    objfrmConfirmUnfreezeLogin.ShowDialog(Me)
                    objfrmConfirmUnfreezeLogin.Dispose()
                Else
                    ' On any other result, field 1 of the same entry is shown as the message text.
                    ShowMessage(Me, rhResponse.getField(LOGIN_RESPONSE.LOGIN_RESULT, 1), TempValue.FNEWPASSWORD(), Text, MessageBoxIcon.Exclamation)
                End If
            End If
            btnRegister.Enabled = True
        Catch lexception As Exception
            Logger.WriteLog(TempValue.frmLogin() & lexception.StackTrace + lexception.Message)
            btnRegister.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' A character is blocked when it matches MobileKeyPattern, so that pattern describes
    ''' disallowed characters.
    ''' </summary>
    Private Sub txtMobile_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim strregex As String = TempValue.MobileKeyPattern()
        If System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar.ToString(), strregex) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Control characters pass so Backspace still edits; every non-digit printable key is
    ''' swallowed.
    ''' </summary>
    Private Sub txtUSLOGINID_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pasted text bypasses KeyPress, so on leaving the box every match of the disallowed-character
    ''' pattern is removed and the caret is moved to the end.
    ''' </summary>
    Private Sub txtMobile_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strregex As String = TempValue.MobileKeyPattern()
        Dim regex As New System.Text.RegularExpressions.Regex(strregex)
        If regex.IsMatch(txtMobile.Text) Then
            txtMobile.Text = regex.Replace(txtMobile.Text, TempValue.Null)
            txtMobile.SelectionStart = txtMobile.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' The box never shows what was typed: e.Handled is set and the text is replaced with the mask.
    ''' Typing 4 then 7 leaves two characters in SMSPIN and two Asterisk() units on screen.
    ''' </summary>
    Private Sub txtSMSPIN_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Try
            Dim strc As Char = e.KeyChar
            ' Keys pressed with Control held are dropped, so Ctrl+V cannot insert the clipboard
            ' into the PIN.
            If (ModifierKeys And Keys.Control) = Keys.Control Then
                e.Handled = True
                Return
            End If
            If Char.IsControl(strc) Then
                If strc = ChrW(8) Then
                    If SMSPIN.Length > 0 Then
                        ' If the whole box is selected, Backspace clears everything. Otherwise it
                        ' removes the last character whatever the caret position, since the mask
                        ' gives no position mapping.
                        If (txtSMSPIN.SelectionLength = txtSMSPIN.TextLength AndAlso txtSMSPIN.TextLength > 0) Then
                            SMSPIN.Clear()
                            SMSstridspp = TempValue.Null
                            txtSMSPIN.Text = TempValue.Null
                        Else
                            SMSPIN.RemoveAt(SMSPIN.Length - 1)
                            If SMSstridspp.Length > 0 Then _
                                SMSstridspp = SMSstridspp.Substring(0, SMSstridspp.Length - 1)
                        End If
                    End If
                End If
            End If
            ' Space, Backspace and Enter are kept out of the PIN; any other character that reaches
            ' this point is appended with one mask unit.
            If (Not strc = " "c And Not strc = ChrW(8) And Not strc = ChrW(13)) Then
                Call SMSPIN.AppendChar(strc)
                SMSstridspp += TempValue.Asterisk()
            End If
            txtSMSPIN.Text = SMSstridspp
            txtSMSPIN.SelectionStart = txtSMSPIN.Text.Length
            e.Handled = True
            Return
        Catch e1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+Backspace and Delete wipe the PIN and mask together, and SuppressKeyPress stops the
    ''' text box's own editing from desyncing the mask.
    ''' </summary>
    Private Sub txtSMSPIN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            If (e.Control AndAlso e.KeyCode = Keys.Back) OrElse e.KeyCode = Keys.Delete Then
                SMSPIN.Clear()
                SMSstridspp = TempValue.Null
                txtSMSPIN.Text = TempValue.Null
                e.SuppressKeyPress = True
            End If
        Catch e1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same masking rules as txtSMSPIN_KeyPress, but on NewPasswordPIN and its mask
    ''' string.
    ''' </summary>
    Private Sub txtNewPassword_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Try
            Dim strc As Char = e.KeyChar
            If (ModifierKeys And Keys.Control) = Keys.Control Then
                e.Handled = True
                Return
            End If
            If Char.IsControl(strc) Then
                If strc = ChrW(8) Then
                    If NewPasswordPIN.Length > 0 Then
                        If (txtNewPassword.SelectionLength = txtNewPassword.TextLength AndAlso txtNewPassword.TextLength > 0) Then
                            NewPasswordPIN.Clear()
                            NewPasswordstridspp = TempValue.Null
                            txtNewPassword.Text = TempValue.Null
                        Else
                            NewPasswordPIN.RemoveAt(NewPasswordPIN.Length - 1)
                            If NewPasswordstridspp.Length > 0 Then _
                                NewPasswordstridspp = NewPasswordstridspp.Substring(0, NewPasswordstridspp.Length - 1)
                        End If
                    End If
                End If
            End If
            If (Not strc = " "c And Not strc = ChrW(8) And Not strc = ChrW(13)) Then
                Call NewPasswordPIN.AppendChar(strc)
                NewPasswordstridspp += TempValue.Asterisk()
            End If
            txtNewPassword.Text = NewPasswordstridspp
            txtNewPassword.SelectionStart = txtNewPassword.Text.Length
            e.Handled = True
            Return
        Catch e1 As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Matches txtSMSPIN_KeyDown: Ctrl+Backspace or Delete clears both the secure value and the
    ''' mask for the new password.
    ''' </summary>
    Private Sub txtNewPassword_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            If (e.Control AndAlso e.KeyCode = Keys.Back) OrElse e.KeyCode = Keys.Delete Then
                NewPasswordPIN.Clear()
                NewPasswordstridspp = TempValue.Null
                txtNewPassword.Text = TempValue.Null
                e.SuppressKeyPress = True
            End If
        Catch e1 As Exception
        End Try
    End Sub

End Class
