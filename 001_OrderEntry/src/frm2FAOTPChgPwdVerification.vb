' Drives the one-time-password step of a password change that happens before login. Verify sends
' the typed OTP, login id and server session id to the OTP verification service. An "A" reply
' opens frmChgPwdBeforeLogin; any other reply shows the server's message and keeps this form open.
' Resend asks the general service for a new OTP, then opens a fresh copy of this form with the new
' session id, its resend button locked for 30 seconds. Both handlers read the shared SecurityFlag
' from the exe's appSettings and, when it is 1, encrypt each non-empty value before sending.
Imports System.Windows.Forms
Imports Constants.mdlGeneral
Imports RecordSplitter
Imports Utilities.UtilityKeyEvents
Imports System.Configuration
Imports GUI
Imports CommonDialog
Imports Infrastructure

Public Class frm2FAOTPChgPwdVerification
    Inherits cmpForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' Used as a reply column index: VerificationMode is 0, so it addresses the same column as
    ''' OTP_RESPONSE.Status.
    ''' </summary>
    Public Enum AUTH_PARAMS
        VerificationMode
        USLOGINID
    End Enum
    ''' <summary>
    ''' Request tags and their values are kept in parallel arrays passed together to
    ''' GetDataFromServer. They are form fields, so slots set on one click keep their values into
    ''' the next; slots never assigned stay Nothing.
    ''' </summary>
    Private QueryArguForOTPValidationYesCheck(8) As String
    Private ArguFieldForOTPValidationYesCheck(8) As String
    Private QueryArguForOTPGeneration(9) As String
    Private ArguFieldForOTPGeneration(9) As String

    Public Enum OTP_PARAMS
        JMCP
        USLOGINID
        OTP
        tempSessionId
        securityFlag
        SIZE
        MOBILE
        EMAIL
    End Enum
    ''' <summary>
    ''' Reply indexes used with RecordHelper.getField: Status is 0 and MSG is 1.
    ''' </summary>
    Public Enum OTP_RESPONSE
        Status
        MSG
    End Enum

    Public lstUSLOGINID As String
    Public lstrOTPResponse As String
    Public lstUSLOGINKEY As String

    Private loginForm As frmLogin = New frmLogin

    ''' <summary>
    ''' Session id allocated by the server
    ''' </summary>
    ''' <remarks></remarks>
    Private _tempSessionId As String

    Private _USLOGINID As String

    Private _MOBILE As String

    Private _EMAIL As String

    ''' <summary>
    ''' Exists only while the resend button is locked. It is created by the form that opened this
    ''' one and set back to Nothing when it fires.
    ''' </summary>
    Private TimerExpiry As System.Windows.Forms.Timer

    Public Property USLOGINID() As String
        Get
            Return _USLOGINID
        End Get
        Set(ByVal Value As String)
            _USLOGINID = Value
        End Set
    End Property

    Public Property tempSessionId() As String
        Get
            Return _tempSessionId
        End Get
        Set(ByVal Value As String)
            _tempSessionId = Value
        End Set
    End Property

    Public Property MOBILE() As String
        Get
            Return _MOBILE
        End Get
        Set(ByVal Value As String)
            _MOBILE = Value
        End Set
    End Property

    Public Property EMAIL() As String
        Get
            Return _EMAIL
        End Get
        Set(ByVal Value As String)
            _EMAIL = Value
        End Set
    End Property

    Public Function SetLastTime(Optional ByVal str As String = "", Optional ByVal str1 As String = "") As Boolean
    End Function

    ''' <summary>
    ''' Validates a non-empty OTP, builds the verification request, and closes this form only after
    ''' a successful "A" reply and the password dialog.
    ''' </summary>
    Private Sub cmpBtnOTPChgPwdVerify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmpBtnOTPChgPwdVerify.Click

        Dim lobjLoginForm As New frmLogin
        Dim QueryArgument(6) As String
        Dim ArguField(6) As String

        If CmpOTPText.Text = EMPTY_STRING Then
            ShowMessage(Me, "MsgNo7", "msgBoltTab", Me.Text, MessageBoxIcon.Information)
            CmpOTPText.Focus()
            Exit Sub
        End If

        'QUERY CODE TO FETCH OTP APP'''''
        QueryArguForOTPValidationYesCheck(0) = JBOver.ComponentCode
        QueryArguForOTPValidationYesCheck(1) = JBOverConstants.FunctionCodes.ValidateOTP
        QueryArguForOTPValidationYesCheck(2) = JBOverConstants.Tags.MOBILE
        QueryArguForOTPValidationYesCheck(3) = JBOverConstants.Tags.EMAIL
        QueryArguForOTPValidationYesCheck(4) = JBOverConstants.Tags.securityFlag
        ArguFieldForOTPValidationYesCheck(0) = "Y"
        ' Taken before the configuration read below, so this slot holds the flag value from before
        ' this click.
        ArguFieldForOTPValidationYesCheck(4) = CStr(SecurityFlag)

        Dim configReader As New AppSettingsReader()
        ' AppSettingsReader.GetValue throws when the key is absent. If the message matches the
        ' missing-key text, the default is written to the exe config, saved and refreshed, and the
        ' flag becomes 1. Any other exception is swallowed and SecurityFlag keeps its previous
        ' value.
        Try
            If CStr(configReader.GetValue(JBOverConstants.Tags.securityFlag, GetType(String))) Is Nothing Then
                Dim exeConfig As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                exeConfig.AppSettings.Settings.Add(JBOverConstants.Tags.securityFlag, BOLTConstantName.fn.DefaultSecurityFlagValue())
                exeConfig.Save(ConfigurationSaveMode.Modified)
                ConfigurationManager.RefreshSection(BOLTConstantName.fn.AppSettingsSectionName())
                SecurityFlag = CInt(CStr(configReader.GetValue(JBOverConstants.Tags.securityFlag, GetType(String))))
            Else
                SecurityFlag = CInt(CStr(configReader.GetValue(JBOverConstants.Tags.securityFlag, GetType(String))))
            End If
        Catch ex As Exception
            If ex.Message.Contains(BOLTConstantName.fn.ConfigKeyMissingText()) Then
                Dim exeConfig As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                exeConfig.AppSettings.Settings.Add(JBOverConstants.Tags.securityFlag, BOLTConstantName.fn.DefaultSecurityFlagValue())
                exeConfig.Save(ConfigurationSaveMode.Modified, True)
                ConfigurationManager.RefreshSection(BOLTConstantName.fn.AppSettingsSectionName())
                SecurityFlag = 1
            End If
        End Try

        ' Encryption is chosen only by the value 1; any other value sends the values as plain
        ' trimmed text.
        If SecurityFlag = 1 Then
            Dim passValArr As String() = {Trim(tempSessionId), Trim(CmpOTPText.Text), Trim(USLOGINID)}

            Dim strPassEncrypted As String
            Dim loopVal As Integer = 0
            Dim resultArr(2) As String
            ' loopVal keeps results in input order, and empty values stay empty rather than being
            ' encrypted. Example: session "", OTP "123456", login "U1" gives {"", enc("123456"),
            ' enc("U1")}. VB Trim turns Nothing into "", so unset properties do not throw here.
            For Each passVal As String In passValArr
                If passVal.Length > 0 Then
                    strPassEncrypted = Constants.EncryptDecrypt.InternalEncrypt(passVal)
                    resultArr(loopVal) = strPassEncrypted
                    loopVal = loopVal + 1
                Else
                    resultArr(loopVal) = EMPTY_STRING
                    loopVal = loopVal + 1
                End If
            Next

            ' The session id goes in slot 3, the OTP in slot 2 and the login id in slot 1. The
            ' plain branch below uses the same layout.
            ArguFieldForOTPValidationYesCheck(3) = resultArr(0)
            ArguFieldForOTPValidationYesCheck(2) = resultArr(1)
            ArguFieldForOTPValidationYesCheck(1) = resultArr(2)
        Else
            ArguFieldForOTPValidationYesCheck(3) = Trim(_tempSessionId)
            ArguFieldForOTPValidationYesCheck(2) = CmpOTPText.Text.Trim()
            ' String.Trim on the backing fields requires USLOGINID and tempSessionId to be set
            ' before this click, unlike the VB Trim used in the encrypted branch.
            ArguFieldForOTPValidationYesCheck(1) = _USLOGINID.Trim()
        End If

        Try
            Dim REPLY As String = GetDataFromServer(JBOverConstants.Services.OTPVerification, QueryArguForOTPValidationYesCheck, ArguFieldForOTPValidationYesCheck, False, Nothing, False, EMPTY_STRING)
            Dim ReplyArray As New RecordHelper(REPLY)
            ' Both indexes evaluate to 0, so this is column 0 of the reply's status record. Only
            ' "A" moves on to the new-password dialog.
            If ReplyArray.getField(OTP_RESPONSE.Status, AUTH_PARAMS.VerificationMode) = "A" Then ' NEW PASSWORD
                Dim changepwdform1 As New frmChgPwdBeforeLogin
                changepwdform1.USLOGINID = USLOGINID
                changepwdform1.tempSessionId = tempSessionId
                changepwdform1.ShowDialog(Me)
                changepwdform1.Dispose()
            Else
                MyMessage.Show(ReplyArray.getField(OTP_RESPONSE.Status, OTP_RESPONSE.MSG), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                CmpOTPText.Text = EMPTY_STRING
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("EXP_QMSG" & ex.Message)
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End Try
        Me.Close()

    End Sub

    ''' <summary>
    ''' Requests a new OTP and hands the flow to a new instance of this form, closing the current
    ''' one once that dialog returns.
    ''' </summary>
    Private Sub cmpBtnOTPChgPwdResend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmpBtnOTPChgPwdResend.Click
        Dim lobjLoginForm As New frmLogin
        Dim QueryArgument(6) As String
        Dim ArguField(6) As String

        QueryArguForOTPGeneration(0) = JBOver.ComponentCode
        QueryArguForOTPGeneration(1) = JBOverConstants.FunctionCodes.ValidateOTP
        ' Slots 6 and 7 carry the PACID and ValidateBy tags. Their values below are the mobile
        ' number and the email address.
        QueryArguForOTPGeneration(6) = JBOverConstants.Tags.PACID
        QueryArguForOTPGeneration(7) = JBOverConstants.Tags.ValidateBy

        QueryArguForOTPGeneration(4) = JBOverConstants.Tags.securityFlag
        QueryArguForOTPGeneration(2) = JBOverConstants.Tags.MOBILE
        QueryArguForOTPGeneration(3) = JBOverConstants.Tags.EMAIL
        ArguFieldForOTPGeneration(4) = CStr(SecurityFlag)
        ArguFieldForOTPGeneration(0) = "Y"

        Dim configReader As New AppSettingsReader()
        Try
            If CStr(configReader.GetValue(JBOverConstants.Tags.securityFlag, GetType(String))) Is Nothing Then
                Dim exeConfig As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                exeConfig.AppSettings.Settings.Add(JBOverConstants.Tags.securityFlag, BOLTConstantName.fn.DefaultSecurityFlagValue())
                exeConfig.Save(ConfigurationSaveMode.Modified)
                ConfigurationManager.RefreshSection(BOLTConstantName.fn.AppSettingsSectionName())
                SecurityFlag = CInt(CStr(configReader.GetValue(JBOverConstants.Tags.securityFlag, GetType(String))))
            Else
                SecurityFlag = CInt(CStr(configReader.GetValue(JBOverConstants.Tags.securityFlag, GetType(String))))
            End If
        Catch ex As Exception
            If ex.Message.Contains(BOLTConstantName.fn.ConfigKeyMissingText()) Then
                Dim exeConfig As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                exeConfig.AppSettings.Settings.Add(JBOverConstants.Tags.securityFlag, BOLTConstantName.fn.DefaultSecurityFlagValue())
                exeConfig.Save(ConfigurationSaveMode.Modified, True)
                ConfigurationManager.RefreshSection(BOLTConstantName.fn.AppSettingsSectionName())
                SecurityFlag = 1
            End If
        End Try

        ' Same encryption rule as in Verify, over five values. resultArr order follows passValArr:
        ' login, mobile, email, session, OTP. These go to slots 1, 6, 7, 3 and 2.
        Select Case SecurityFlag
            Case 1
                Dim passValArr As String() = {Trim(USLOGINID), Trim(MOBILE), Trim(EMAIL), Trim(tempSessionId), Trim(CmpOTPText.Text)}
                Dim strPassEncrypted As String
                Dim loopVal As Integer = 0
                Dim resultArr(4) As String
                For Each passVal As String In passValArr
                    If passVal.Length > 0 Then
                        strPassEncrypted = Constants.EncryptDecrypt.InternalEncrypt(passVal)
                        resultArr(loopVal) = strPassEncrypted
                        loopVal = loopVal + 1
                    Else
                        resultArr(loopVal) = EMPTY_STRING
                        loopVal = loopVal + 1
                    End If
                Next

                ArguFieldForOTPGeneration(1) = resultArr(0)
                ArguFieldForOTPGeneration(6) = resultArr(1)
                ArguFieldForOTPGeneration(7) = resultArr(2)
                ArguFieldForOTPGeneration(3) = resultArr(3)
                ArguFieldForOTPGeneration(2) = resultArr(4)
            Case Else

                ArguFieldForOTPGeneration(1) = _USLOGINID.Trim()
                ArguFieldForOTPGeneration(6) = _MOBILE.Trim()
                ArguFieldForOTPGeneration(7) = _EMAIL.Trim()
                ArguFieldForOTPGeneration(3) = Trim(_tempSessionId)
                ArguFieldForOTPGeneration(2) = CmpOTPText.Text.Trim()
        End Select

        ' The reply's status is not examined. Its column 2 is taken as the new session id for the
        ' next form.
        Dim REPLY As String = GetDataFromServer(JBOverConstants.Services.GeneralService, QueryArguForOTPGeneration, ArguFieldForOTPGeneration, False, Nothing, False, EMPTY_STRING)
        Dim ReplyArray As New RecordHelper(REPLY)
        Dim InstanceOTPGen As New frm2FAOTPChgPwdVerification
        InstanceOTPGen.tempSessionId = ReplyArray.getField(OTP_RESPONSE.Status, 2)
        InstanceOTPGen.USLOGINID = USLOGINID
        InstanceOTPGen.MOBILE = MOBILE
        InstanceOTPGen.EMAIL = EMAIL

        ' A newly constructed form has no timer, so this block runs every time. It disables resend
        ' and starts a 30000 ms (30 second) timer whose Tick re-enables it.
        If InstanceOTPGen.TimerExpiry Is Nothing Then
            InstanceOTPGen.cmpBtnOTPChgPwdResend.Enabled = False
            InstanceOTPGen.TimerExpiry = New System.Windows.Forms.Timer()
            InstanceOTPGen.TimerExpiry.Interval = 30000
            InstanceOTPGen.TimerExpiry.Start()
            AddHandler InstanceOTPGen.TimerExpiry.Tick, AddressOf InstanceOTPGen.OnTimerExpiry
        End If

        ' ShowDialog blocks until the new form closes. Only then is it disposed and this form
        ' closed, so the chain of forms unwinds one level per resend.
        InstanceOTPGen.ShowDialog(Me)
        InstanceOTPGen.Dispose()
        Me.CmpOTPText.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' One-shot handler: re-enables resend, then stops, disposes and clears the timer so it cannot
    ''' fire again.
    ''' </summary>
    Private Sub OnTimerExpiry(ByVal sender As Object, ByVal e As EventArgs)
        cmpBtnOTPChgPwdResend.Enabled = True
        Me.TimerExpiry.Stop()
        Me.TimerExpiry.Dispose()
        Me.TimerExpiry = Nothing
    End Sub

    ''' <summary>
    ''' Presets request tags 1 to 3, which Verify sets again anyway. Enter triggers Verify through
    ''' AcceptButton, and the shared numeric key handler filters keystrokes in the OTP box.
    ''' </summary>
    Private Sub frm2FAOTPChgPwdVerification_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        QueryArguForOTPValidationYesCheck(3) = JBOverConstants.Tags.EMAIL
        QueryArguForOTPValidationYesCheck(2) = JBOverConstants.Tags.MOBILE
        QueryArguForOTPValidationYesCheck(1) = JBOverConstants.FunctionCodes.ValidateOTP
        Me.AcceptButton = cmpBtnOTPChgPwdVerify
        AddHandler CmpOTPText.KeyPress, AddressOf TextBox_Numeric_KeyPress_ForQty

    End Sub

    ''' <summary>
    ''' Rebuilds the text from the parts between '.' and '-' separators that IsNumeric accepts.
    ''' Example: "12.34-5" becomes "12345", while "12a4" becomes "" because its only part fails
    ''' IsNumeric. Assigning Text raises this event again, and on the cleaned text the result is
    ''' unchanged, so the recursion stops.
    ''' </summary>
    Private Sub CmpOTPText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmpOTPText.TextChanged
        Dim textParts() As String
        Dim separators() As Char = {"."c, "-"c}
        Dim numericText As New System.Text.StringBuilder()
        numericText.Append(EMPTY_STRING)
        Dim otpTextBox As TextBox = CType(sender, TextBox)
        textParts = otpTextBox.Text.Split(separators)
        For i As Integer = 0 To textParts.Length - 1
            If IsNumeric(textParts(i)) Then numericText.Append(textParts(i))
        Next
        otpTextBox.Text = numericText.ToString()
    End Sub

End Class
