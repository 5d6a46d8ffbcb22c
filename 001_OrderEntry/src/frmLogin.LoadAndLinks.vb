' Runs the login form's startup and its secondary links. On Load it reads app settings, adds some
' missing keys to the exe config, sizes the form, restores the remembered login id and logo, and
' wires key handlers. The server calls in validateUser, UpdateInfoMobileNo_Click and
' Link_ChangeCustomerId_Click each fill parallel name/value arrays, pass them to SendHTTPRequest
' and read the reply through RecordHelper, where field (0,0) is the status and field (0,1) the
' message. IsLoginClosed and gobjLoginDetails.LoginDone gate closing, so every path that logs out
' sets IsLoginClosed first. LogoFilePath is shared by the logo upload handler, Load and
' validateUser.
Imports 큕
Imports System.Configuration
Imports GUI
Imports RecordSplitter
Imports Constants
Imports CommonDialog
Imports System.Text.RegularExpressions
Imports Utilities
Imports Downloads
Imports System.Security
Imports System.Runtime.InteropServices
Imports Infrastructure

Partial Public Class frmLogin
    Inherits cmpForm

    ''' <summary>
    ''' Load writes indices 0–14, 16 and 17, so this array must already hold at least 18 slots when
    ''' Load runs.
    ''' </summary>
    Private marrControls() As String



    ''' <summary>
    ''' LinkResend_Click stops, disposes and clears this timer.
    ''' </summary>
    Private NewDes As System.Windows.Forms.Timer
    ''' <summary>
    ''' Copies the secure string into an unmanaged BSTR, builds a managed string from it, and in
    ''' Finally zeroes and frees the BSTR even if the conversion throws.
    ''' </summary>
    Private Function SecureStringConverter(e As SecureString) As String

        Dim strSecureString As IntPtr = IntPtr.Zero
        Try

            strSecureString = Marshal.SecureStringToBSTR(e)
            Return Marshal.PtrToStringBSTR(strSecureString)

        Finally

            If strSecureString <> IntPtr.Zero Then
                Marshal.ZeroFreeBSTR(strSecureString)
            End If

        End Try


    End Function
    ''' <summary>
    ''' Acts only when the app setting is absent. It then writes FLAGTRUE into the user settings
    ''' table and reads the flag back from the second connection when that connection exists.
    ''' Finally it adds the key to the exe config so that later calls take the empty Else branch.
    ''' </summary>
    Private Sub ManageSoundKey()

        Try

            If ConfigurationManager.AppSettings(Resources.ResourceManagerMyStrings.FocusMWfrmBks) Is Nothing Then
                UserSettings.OpenTable(m_connection, Globals.gobjLoginDetails.UserId)
                Call UserSettings.SetValueForKey(m_connection, Globals.gobjLoginDetails.UserId, UserSettings.FocusMWfrmBks, Constants.General.FLAGTRUE)
                If m_connection2 IsNot Nothing Then
                    IsFocusMWfrmBks = CBool(UserSettingsSQL.GetValueFromKey(m_connection2, UserSettingsSQL.FocusMWfrmBks, CStr(True)))
                End If

                'Update Config file
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                config.AppSettings.Settings.Add(Resources.ResourceManagerMyStrings.FocusMWfrmBks, Constants.General.FLAGTRUE)
                config.Save(ConfigurationSaveMode.Modified, True)
                ' Refreshing appSettings makes ConfigurationManager see the newly saved key, not
                ' the cached section.
                ConfigurationManager.RefreshSection(Resources.ResourceManagerMyStrings.appSettings)
                config = Nothing

            Else

            End If


        Catch ex As Exception
            ' Any failure in the steps above is only logged, with the form name, stack trace and
            ' message joined together.
            Logger.WriteLog(Resources.ResourceManagerMyStrings.LoginFormname + ex.StackTrace + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels closing until either IsLoginClosed is set or login has completed. ShowChangePwd and
    ''' Link_Restart_Click set IsLoginClosed before calling LogOut, so their close is not blocked.
    ''' </summary>
    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If Not IsLoginClosed Then
            If Globals.gobjLoginDetails.LoginDone = False Then
                e.Cancel = True
                Exit Sub
            End If

        End If

    End Sub
    ''' <summary>
    ''' Requires a non-blank LogoFilePath that exists on disk. The path goes to SendHTTPRequest in
    ''' the checksum position, and the login id is the only filled parameter of the three-slot
    ''' arrays.
    ''' </summary>
    Private Function validateUser() As Boolean

        If LogoFilePath.Trim.Length > 0 AndAlso System.IO.File.Exists(LogoFilePath) Then


            Dim strInputParamArr(2), strInputValueArr(2), strResponse, strCheckSum As String
            strResponse = Constants.EMPTY_STRING
            strInputParamArr(0) = Resources.ResourceManagerMyStrings.uservalue
            strInputValueArr(0) = txtLoginId.Text

            strCheckSum = LogoFilePath

            strResponse = SendHTTPRequest(Constants.RequestTypeKey.GET_DATA_COMMON_CLASS, strInputParamArr, strInputValueArr, strCheckSum, False)

            Dim RecordHelper As RecordHelper
            RecordHelper = New RecordHelper(strResponse)
            ' A success flag in field (0,0) passes; otherwise the server's text in field (0,1) is
            ' shown to the user.
            If RecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                Return True

            Else
                Call MyMessage.Show(RecordHelper.getField(0, 1), Constants.EMPTY_STRING, Constants.EMPTY_STRING, CustomDialogIcons.Cross)
                Return False
            End If

        Else
            Call MyMessage.Show(Resources.ResourceManagerMyStrings.logo_path_not_found, Constants.EMPTY_STRING, Constants.EMPTY_STRING, CustomDialogIcons.Cross)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Assumes Owner is a frmMDI; the restore popup singleton is owned by it and shown borderless,
    ''' outside the taskbar.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim objConfig As AppSettingsReader = New AppSettingsReader
        Dim frmParentObj As frmMDI = CType(Owner, frmMDI)

        frmRestoreppn.Instance.Owner = frmParentObj
        frmRestoreppn.Instance.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmRestoreppn.Instance.ShowInTaskbar = False
        frmRestoreppn.Instance.Show()

        Dim strKeyBoardLayput As String = Nothing

        'Setting a Value 
        Dim strKeyBoardLayputID = Constants.EMPTY_STRING
        Try


            ' If the key is false the keyboard label is hidden. If reading fails with a matching
            ' message, the key is added as FLAGTRUE, so the next run reads it.
            If Not CBool(objConfig.GetValue(Resources.ResourceManagerMyStrings.VirtualKB, GetType(Boolean))) Then
                lblWithKeyBoard.BackColor = System.Drawing.SystemColors.Control
                lblWithKeyBoard.Font = New System.Drawing.Font(Resources.ResourceManagerMyStrings.MSSansSerifFont, 8.25!)
                lblWithKeyBoard.ForeColor = System.Drawing.SystemColors.Window
                lblWithKeyBoard.Visible = False
            End If
        Catch ex As Exception
            If ex.Message.Contains(Resources.ResourceManagerMyStrings.systemcannotfindthefile) Then
                'Update Config file
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                config.AppSettings.Settings.Add(Resources.ResourceManagerMyStrings.VirtualKB, Constants.General.FLAGTRUE)
                config.Save(ConfigurationSaveMode.Modified, True)
                ConfigurationManager.RefreshSection(Resources.ResourceManagerMyStrings.appSettings)

            End If

        End Try

        ' These reads run in order under one empty Catch, so a failure on one leaves it and every
        ' later value in this block at its previous value.
        Try
            cmbTitle.Text = CStr(objConfig.GetValue(Resources.ResourceManagerMyStrings.ApplicationTitle, GetType(System.String)))
            IsAllInOneVersion = CBool(objConfig.GetValue(Resources.ResourceManagerMyStrings.DealerOnlyPurchaseOption, GetType(System.Boolean)))
            strKeyBoardLayput = CStr(objConfig.GetValue(Resources.ResourceManagerMyStrings.Keyboard_Layout, GetType(System.String)))
            strKeyBoardLayputID = CStr(objConfig.GetValue(Resources.ResourceManagerMyStrings.KeyboardId, GetType(System.String)))
            LoginPageImageURL = CStr(objConfig.GetValue(Resources.ResourceManagerMyStrings.iSDEMOVersion, GetType(System.String)))
        Catch ex As Exception

        End Try


        'Variable to handle OpeningPosition for AddOn
        Try
            ' A missing key is handled like VirtualKB above. The key is added as FLAGTRUE and the
            ' flag is set True for this run.
            If CBool(objConfig.GetValue(Resources.ResourceManagerMyStrings.UploadOpeningPosition, GetType(System.Boolean))) Then
                HandleOpeningPosition = True
            Else
                HandleOpeningPosition = False
            End If
        Catch ex As Exception
            If ex.Message.Contains(Resources.ResourceManagerMyStrings.cannotfindthefile) Then
                'Update Config file
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                config.AppSettings.Settings.Add(Resources.ResourceManagerMyStrings.UploadOpeningPosition, Constants.General.FLAGTRUE)
                config.Save(ConfigurationSaveMode.Modified, True)
                ConfigurationManager.RefreshSection(Resources.ResourceManagerMyStrings.appSettings)
                HandleOpeningPosition = True
            End If
        End Try
        'Variable to handle OpeningPosition for AddOn
        If HandleOpeningPosition Then
            ' Opening-position handling overrides the config value read earlier, which in turn
            ' hides tabBrokerTrade below.
            IsAllInOneVersion = False
        End If

        If Not String.IsNullOrEmpty(strKeyBoardLayput) Then
            If Not String.IsNullOrEmpty(strKeyBoardLayputID) Then
                ' Builds label text plus layout, a hyphen string and the id; when the id is empty,
                ' only the layout part is shown.
                lblKeyBoardLayput.Text = Resources.ResourceManagerMyStrings.KeybBoardLayputString + strKeyBoardLayput + Resources.ResourceManagerMyStrings.hypenString + strKeyBoardLayputID

            Else
                lblKeyBoardLayput.Text = Resources.ResourceManagerMyStrings.KeybBoardLayputString + strKeyBoardLayput
            End If
        Else
            lblKeyBoardLayput.Text = Constants.EMPTY_STRING
        End If

        ' Sets ProductType from config and the title; its exceptions are not caught here.
        BindThemeAndColor()

        If GUI.Constants.MY_TITLE.Contains(Resources.ResourceManagerMyStrings.FastTrade) Then
            lblVersion.Visible = True
        Else
            lblVersion.Visible = False
        End If

        If IsBackOfficeV7 Then
            tabBOID.Visible = False
        End If

        If Not IsAllInOneVersion Then
            tabBrokerTrade.Visible = False
        End If


        pnlLogin.BackColor = Me.BackColor
        'This is requires to set text direction in  label
        SetTextDirection_Login()
        btnOK.Visible = False
        marrControls(0) = Constants.UserBean.f_BackOfficeId
        marrControls(1) = Constants.UserBean.f_LoginId
        marrControls(2) = Constants.UserBean.f_Password
        marrControls(3) = Constants.UserBean.f_TransactionPassword
        marrControls(4) = Constants.General.VERSION
        marrControls(5) = Resources.ResourceManagerMyStrings.OrderMode
        marrControls(6) = Resources.ResourceManagerMyStrings.OrderType
        marrControls(7) = Resources.ResourceManagerMyStrings.BuySell
        marrControls(8) = Resources.ResourceManagerMyStrings.ProductType
        marrControls(9) = Resources.ResourceManagerMyStrings.Token
        marrControls(10) = Resources.ResourceManagerMyStrings.ScripCode
        marrControls(11) = Resources.ResourceManagerMyStrings.ESCG
        marrControls(12) = Resources.ResourceManagerMyStrings.Price
        marrControls(13) = Resources.ResourceManagerMyStrings.Quantity
        marrControls(14) = Resources.ResourceManagerMyStrings.MQ
        marrControls(16) = Resources.ResourceManagerMyStrings.EmailId
        marrControls(17) = Resources.ResourceManagerMyStrings.ExcClientType

        chkChangePassword.Checked = True
        Try
            ' For a first start, these heights match the tabLogin sizes used in
            ' Link_OpenForgot_Click: 420 for the all-in-one version, 360 otherwise.
            If Not isRestartedApp Then
                btnChangePassward.Visible = False
                If IsAllInOneVersion Then
                    Me.Height = 420
                    imgLogo.ImageLocation = Application.StartupPath + Resources.ResourceManagerMyStrings.backgrounddotpng
                Else

                    Me.Height = 360
                    TabForgot.Height = 285
                End If
            End If

            txtLoginId.Text = ReadSetting(CryptoKey.IPS)            'UserName

            txtLoginId.Select()
            txtLoginId.Focus()

            ' A stored login id turns Remember on. The logo is restored only when the stored path
            ' with the png suffix added exists, but ImageLocation and LogoFilePath take the stored
            ' path unchanged.
            If txtLoginId.Text.Trim.Length > 0 Then
                chkRemember.Checked = True
                IsRememberUserName = True
                Dim logopath As String = ReadSetting(CryptoKey.LogoPath)
                If logopath.Trim().Length > 0 Then
                    If IO.File.Exists(logopath + Resources.ResourceManagerMyStrings.pnglogo) Then

                        imgLogo.ImageLocation = logopath
                        LogoFilePath = logopath
                    End If

                End If
            End If

            Me.Invalidate()
            lblKeyBoardLayput.Font = New System.Drawing.Font(Resources.ResourceManagerMyStrings.MicrosoftSansSerifFont, 8.0!, System.Drawing.FontStyle.Bold)

        Catch ex As Exception
        End Try

        ResumeLayout()
        Application.DoEvents()
        Invalidate()

        SetFontSize(Me, 8.25D)


        ' KeyPreview lets the form see key events before its controls do.
        Me.KeyPreview = True


        ' These handlers are added in Load, which runs once per form instance, so each is attached
        ' once.
        AddHandler txtPassword.KeyPress, AddressOf frmLogin_KeyPress
        AddHandler txtPassword.KeyDown, AddressOf frmLogin_KeyDown

        AddHandler txtUserID.KeyPress, AddressOf UserId_KeyPress
        AddHandler txtUserID.KeyDown, AddressOf UserId_KeyDown


    End Sub

    ''' <summary>
    ''' On Abort it clears login details, sets IsLoginClosed so Closing won't cancel, logs out and
    ''' returns False. Any other result shows the main panel again, which ShowChangePassword hid.
    ''' </summary>
    Private Function ShowChangePwd(Optional ByVal pblnOpenAsDialog As Boolean = True) As Boolean

        'Acknowledged for login page.
        Dim resDlgResult As DialogResult = ShowChangePassword(pblnOpenAsDialog)
        If resDlgResult = Windows.Forms.DialogResult.Abort Then
            Me.Invalidate()

            Globals.gobjLoginDetails = Nothing
            IsLoginClosed = True

            'if user logged out from program at change pass dialog.
            Globals.gobjMDI.LogOut(1, "", False)
            Return False
        Else
            CType(MyBase.Owner, frmMDI).pnlMainView.Visible = True

            Return True
        End If

    End Function

    ''' <summary>
    ''' Created once on first use and reused for later calls.
    ''' </summary>
    Dim mfrmChangePassword As frmChangePwd

    ''' <summary>
    ''' Hides the owner's main panel before opening the dialog modally; the caller must restore that
    ''' panel.
    ''' </summary>
    Private Function ShowChangePassword(Optional ByVal pblnOpenAsDialog As Boolean = True) As System.Windows.Forms.DialogResult

        If mfrmChangePassword Is Nothing Then
            mfrmChangePassword = New frmChangePwd
        End If
        mfrmChangePassword.IsOpenAsDialog = pblnOpenAsDialog
        Dim objmdiform As frmMDI = CType(MyBase.Owner, frmMDI)
        objmdiform.pnlMainView.Visible = False
        Return mfrmChangePassword.ShowDialog()

    End Function


    ''' <summary>
    ''' Sets bold fonts only, each built from the form's current Font.
    ''' </summary>
    Private Sub SetTextDirection_Login()

        lblForgetPasssword.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lbl16Digit.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lbl16Tag.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lblCustomerId.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lbluserID_Login.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lblchangepassward.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lblPassword.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lblconfirmpassward.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        lblsmslabel.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)

        lblpasswaordlabel.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)

        lblSMS2FACustomerId.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)

    End Sub

    Public Shared Sub DownloadStausHandler(ByVal pblnDownLoadStaus As Boolean)

        DownloadStatus = pblnDownLoadStaus

    End Sub

    ''' <summary>
    ''' Stores the flag, then refreshes the net position form when FormName registers one. Any error
    ''' during the refresh is ignored.
    ''' </summary>
    Public Shared Sub HandleZALROROFlag(ByVal pblnZALROROFlag As Boolean)

        ZALROROFlag = pblnZALROROFlag
        Try
            If FormName IsNot Nothing Then
                If FormName.ContainsKey(Resources.ResourceManagerMyStrings.frmListNetPosition) Then
                    Dim objListNetPosition As frmListNetPosition = CType(FormName(Resources.ResourceManagerMyStrings.frmListNetPosition), frmListNetPosition)
                    If objListNetPosition IsNot Nothing Then
                        objListNetPosition.ListNetPosition(True, True, Constants.EMPTY_STRING, Constants.EMPTY_STRING, Constants.EMPTY_STRING, Nothing, Constants.EMPTY_STRING)
                    End If
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Link_Connection_Seting_Click(ByVal sender As Object, ByVal e As EventArgs)
        dlgConnection.SaveConnectionSettings()
    End Sub

    ''' <summary>
    ''' Resizes the form and TabForgot for the selected tab and sets AcceptButton, so Enter fires
    ''' that tab's own button. Any tab not matched falls to the customer-id layout.
    ''' </summary>
    Private Sub Link_OpenForgot_Click(ByVal sender As Object, ByVal e As EventArgs)
        If TabForgot.SelectedTab Is TabBOIDControl Then

            Me.Size = New System.Drawing.Size(496, 565)
            TabForgot.Height = 500
            TabBOIDControl.Height = 500
            dlgConnection.Height = 500
            btnOK.Location = New System.Drawing.Point(392, 501)
            Me.AcceptButton = btnOK
            btnOK.Visible = True

        ElseIf TabForgot.SelectedTab Is Me.tabLogin Then

            If IsAllInOneVersion = True Then
                Me.Size = New System.Drawing.Size(435, 420)
                TabForgot.Height = 370
            Else
                Me.Size = New System.Drawing.Size(435, 360)
                TabForgot.Height = 285
            End If
            btnOK.Visible = False
            Me.AcceptButton = btnLogin

        ElseIf TabForgot.SelectedTab Is TabSMS2FA Then
            Me.Size = New System.Drawing.Size(400, 270)
            TabForgot.Height = 200
            TabSMS2FA.Height = 200
            Me.AcceptButton = ButtonSubmit
        Else

            Me.Size = New System.Drawing.Size(380, 230)
            TabForgot.Height = 160
            Me.AcceptButton = btnCustomerId
            LinkResend.Visible = False
            btnOK.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' IsLoginClosed must be set before LogOut so the Closing handler lets the form close.
    ''' </summary>
    Private Sub Link_Restart_Click(sender As Object, e As EventArgs)
        IsLoginClosed = True
        Globals.gobjMDI.LogOut(1, "", False)
    End Sub

    ''' <summary>
    ''' Builds the pattern from the resources on every call. IsMatch returns True on any match
    ''' inside the string unless the pattern itself is anchored.
    ''' </summary>
    Function ValidateEmailId(emailid As String) As Boolean

        Dim strRegularExpression = Resources.ResourceManagerMyStrings.Regex2FA
        Dim objRegularExpression As New Regex(strRegularExpression)
        Return objRegularExpression.IsMatch(emailid)

    End Function

    ''' <summary>
    ''' Checks run in order: customer id, mobile present, mobile valid, email present, email valid.
    ''' The first failure shows a message, focuses that box and exits.
    ''' </summary>
    Private Sub UpdateInfoMobileNo_Click(sender As Object, e As EventArgs)

        Dim UpdateInfoControls(8), UpdateInfoValues(8) As String


        If txt2FACustomerId.Text = "" Then
            MyMessage.Show(Resources.ResourceManagerMyStrings.PleaseEnter2FACustomerID, ShortProductName, Me.Text, CustomDialogIcons.Information)
            txt2FACustomerId.Focus()
            Exit Sub
        ElseIf txtupdatemobileno.Text = "" Then
            MyMessage.Show(Resources.ResourceManagerMyStrings.Please_enter_Mobile_Number, ShortProductName, Me.Text, CustomDialogIcons.Information)
            txtupdatemobileno.Focus()
            Exit Sub

        ElseIf ValidateMobileNo(txtupdatemobileno.Text) = False Then
            MyMessage.Show(Resources.ResourceManagerMyStrings.EnterValidMobileNo, ShortProductName, Me.Text, CustomDialogIcons.Information)
            txtupdatemobileno.Focus()
            Exit Sub
        ElseIf txtUpdateEmailID.Text = "" Then
            MyMessage.Show(Resources.ResourceManagerMyStrings.PleaseEnter2FAEmailID, ShortProductName, Me.Text, CustomDialogIcons.Information)
            txtUpdateEmailID.Focus()
            Exit Sub
        ElseIf ValidateEmailId(txtUpdateEmailID.Text) = False Then
            MyMessage.Show(Resources.ResourceManagerMyStrings.EnterValidEmailId, ShortProductName, Me.Text, CustomDialogIcons.Information)
            txtUpdateEmailID.Focus()
            Exit Sub
        End If

        mstrParameterNames1(0) = Resources.ResourceManagerMyStrings.UserID
        mstrParameterNames1(1) = Resources.ResourceManagerMyStrings.MobileNumber
        mstrParameterNames1(2) = Resources.ResourceManagerMyStrings.scripName
        mstrParameterNames1(3) = Resources.ResourceManagerMyStrings.scripCode
        mstrParameterNames1(4) = Resources.ResourceManagerMyStrings.EmailId

        ' This takes IsLoginTimerEnabled before the config read below updates it, so it carries
        ' the earlier value.
        mstrParameterValues1(4) = CStr(IsLoginTimerEnabled)
        mstrParameterValues1(0) = Resources.ResourceManagerMyStrings.TwoFAUpdateMobileNo

        Dim appSettingsReader1 As New AppSettingsReader
        ' The flag comes from the config key. If the key is missing as Nothing, it is added as
        ' FLAGFALSE and read again. If reading throws with a matching message, the key is added
        ' and the flag becomes 1.
        Try
            Dim tempval As String = CType(appSettingsReader1.GetValue(Resources.ResourceManagerMyStrings.EmailId, GetType(System.String)), String)
            If tempval Is Nothing Then
                'Update Config file
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)

                config.AppSettings.Settings.Add(Resources.ResourceManagerMyStrings.EmailId, Constants.General.FLAGFALSE)
                config.Save(ConfigurationSaveMode.Modified)
                ConfigurationManager.RefreshSection(Resources.ResourceManagerMyStrings.appSettings)
                IsLoginTimerEnabled = CInt(CType(appSettingsReader1.GetValue(Resources.ResourceManagerMyStrings.EmailId, GetType(System.String)), String))
            Else

                IsLoginTimerEnabled = CInt(CType(appSettingsReader1.GetValue(Resources.ResourceManagerMyStrings.EmailId, GetType(System.String)), String))

            End If

        Catch ex As Exception
            If ex.Message.Contains(Resources.ResourceManagerMyStrings.youdonthavefilecall) Then
                'Update Config file
                Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)

                config.AppSettings.Settings.Add(Resources.ResourceManagerMyStrings.EmailId, Constants.General.FLAGFALSE)
                config.Save(ConfigurationSaveMode.Modified, True)
                ConfigurationManager.RefreshSection(Resources.ResourceManagerMyStrings.appSettings)
                IsLoginTimerEnabled = 1
                Exit Try
            End If
        End Try
        ' With the flag at 1, each trimmed field is encrypted, and an empty field becomes an empty
        ' string. The counter advances in both branches, so customer id, mobile and email always
        ' land in values 1, 2 and 3.
        If IsLoginTimerEnabled = 1 Then

            Dim strSecureString As String
            Dim intCounter As Integer = 0
            Dim strTextbox(2) As String, strEncryptedString(2) As String

            strTextbox(0) = Trim(txt2FACustomerId.Text)
            strTextbox(1) = Trim(txtupdatemobileno.Text)
            strTextbox(2) = Trim(txtUpdateEmailID.Text)

            For Each strSecureString In strTextbox
                If strSecureString.Length > 0 Then
                    Dim temp = Constants.EncryptDecrypt.InternalEncrypt(strSecureString)
                    strEncryptedString(intCounter) = temp
                    intCounter = intCounter + 1
                Else
                    strEncryptedString(intCounter) = Constants.EMPTY_STRING
                    intCounter = intCounter + 1
                End If

            Next
            mstrParameterValues1(1) = strEncryptedString(0)
            mstrParameterValues1(2) = strEncryptedString(1)
            mstrParameterValues1(3) = strEncryptedString(2)
        Else
            mstrParameterValues1(1) = Trim(txt2FACustomerId.Text)
            mstrParameterValues1(2) = txtupdatemobileno.Text.Trim
            mstrParameterValues1(3) = txtUpdateEmailID.Text.Trim

        End If


        Dim strResponse As String = SendHTTPRequest(Constants.RequestTypeKey._2FA_Authentication, mstrParameterNames1, mstrParameterValues1, False, Nothing, False, Constants.EMPTY_STRING)

        Dim RecordHelper As RecordHelper

        RecordHelper = New RecordHelper(strResponse)

        ' The status is compared with logOutSuccessCode, and field (0,2) carries the temporary
        ' session id given to the OTP dialog.
        If RecordHelper.getField(0, 0) = Resources.ResourceManagerMyStrings.logOutSuccessCode Then

            Dim frm2FAOTPVerification As New frm2FAOTPChgPwdVerification()
            frm2FAOTPVerification.USLOGINID = txt2FACustomerId.Text
            frm2FAOTPVerification.tempSessionId = RecordHelper.getField(0, 2)
            frm2FAOTPVerification.MOBILE = txtupdatemobileno.Text
            frm2FAOTPVerification.EMAIL = txtUpdateEmailID.Text
            frm2FAOTPVerification.ShowDialog(Me)
            ' This stripping runs only after the modal dialog has closed, so the dialog worked
            ' with the session id as received.
            If (RecordHelper.getField(0, 2).Contains(Resources.ResourceManagerMyStrings.plusstring)) Or (RecordHelper.getField(0, 2).Contains(Resources.ResourceManagerMyStrings.percentagestring)) Then
                Dim session As String = frm2FAOTPVerification.tempSessionId.Replace(Resources.ResourceManagerMyStrings.plusstring, Constants.EMPTY_STRING)
                frm2FAOTPVerification.tempSessionId = session
                Dim tempSession2 As String = frm2FAOTPVerification.tempSessionId.Replace(Resources.ResourceManagerMyStrings.percentagestring, Constants.EMPTY_STRING)
                frm2FAOTPVerification.tempSessionId = tempSession2
            End If

        Else
            MyMessage.Show(RecordHelper.getField(0, 1), ShortProductName, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub


    ''' <summary>
    ''' Expects NewDes to be set. It is Nothing afterwards, so it must be created again before this
    ''' handler runs another time.
    ''' </summary>
    Private Sub LinkResend_Click(sender As Object, e As EventArgs)


        btnCustomerId.Enabled = True

        NewDes.Stop()
        NewDes.Dispose()
        NewDes = Nothing

    End Sub
    ''' <summary>
    ''' LogoFilePath is cleared first and then takes whatever FileName holds once the dialog closes.
    ''' The dialog result is not checked. Files up to 4096 bytes are shown; larger ones raise a
    ''' message, but LogoFilePath keeps the path.
    ''' </summary>
    Private Sub btnUploadImage_Click(sender As Object, e As EventArgs)
        LogoFilePath = Constants.EMPTY_STRING

        dlgLogoFile.InitialDirectory = ReadSetting(CryptoKey.LogoPath)
        If dlgLogoFile.InitialDirectory.Trim().Length > 0 Then
            dlgLogoFile.FileName = IO.Path.GetFileName(dlgLogoFile.InitialDirectory)
        End If
        dlgLogoFile.CheckFileExists = True
        dlgLogoFile.ShowDialog()

        LogoFilePath = dlgLogoFile.FileName
        If Not String.IsNullOrWhiteSpace(LogoFilePath) AndAlso System.IO.File.Exists(LogoFilePath) Then

            Dim bytes() As Byte = System.IO.File.ReadAllBytes(LogoFilePath)
            If bytes.Length <= 4096 Then
                imgLogo.ImageLocation = LogoFilePath

            Else
                MyMessage.Show(Resources.ResourceManagerMyStrings.MyImageSize, Resources.ResourceManagerMyStrings.MyLoadErrorTitle, Constants.EMPTY_STRING, CustomDialogIcons.Cross)

            End If


        End If

    End Sub

    ''' <summary>
    ''' Sends the login id text under the MobileNumber parameter name. The outcome is reported from
    ''' the status field, or from the server's message field on failure.
    ''' </summary>
    Private Sub Link_ChangeCustomerId_Click(sender As Object, e As LinkLabelLinkClickedEventArgs)

        Dim strResponse As String = Constants.EMPTY_STRING
        Dim strInputParamArr(2), strInputValueArr(2) As String

        strInputParamArr(0) = Resources.ResourceManagerMyStrings.MobileNumber
        strInputValueArr(0) = txtLoginId.Text

        strResponse = SendHTTPRequest(Constants.RequestTypeKey.CHANGE_CUSTOMER_ID, strInputParamArr, strInputValueArr, False, Nothing, False, Constants.EMPTY_STRING)
        Dim RecordHelper As RecordHelper
        RecordHelper = New RecordHelper(strResponse)
        If RecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(Resources.ResourceManagerMyStrings.CustomerIdGenerationSuccessfully, Constants.EMPTY_STRING, Constants.EMPTY_STRING, CustomDialogIcons.Cross)
        Else
            MyMessage.Show(RecordHelper.getField(0, 1), Constants.EMPTY_STRING, Constants.EMPTY_STRING, CustomDialogIcons.Cross)
        End If
    End Sub


    Private Sub chkCheckedChanged(sender As Object, e As EventArgs)
        IsRememberUserName = chkRemember.Checked
    End Sub
    ''' <summary>
    ''' All three numeric boxes are resynced whichever checkbox fired, each enabled exactly when its
    ''' checkbox is checked.
    ''' </summary>
    Private Sub chkSingalChckedChanged(sender As Object, e As EventArgs)
        If chkLTPSetting.Checked Then
            numLTP.Enabled = True
        Else
            numLTP.Enabled = False
        End If
        If chkAvgPriceSetting.Checked Then
            numAvgSell.Enabled = True
        Else
            numAvgSell.Enabled = False
        End If
        If chkOptionChainSell.Checked Then
            numOptionChainSell.Enabled = True
        Else
            numOptionChainSell.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Splits on the separator and converts each part with CByte. Four parts that each fit 0–255
    ''' return True, and three parts return False. A part such as 300 overflows, jumps to
    ''' Err_Default and returns the default False.
    ''' </summary>
    Function IsValidIPAddress(strIPAddress As String) As Boolean
        Dim x As Long : Dim cnt As Long
        Dim arrIP As Object
        On Error GoTo Err_Default
        arrIP = Split(strIPAddress, Resources.ResourceManagerMyStrings.dot, -1, CompareMethod.Text)
        If IsArray(arrIP) Then
            For x = LBound(arrIP) To UBound(arrIP)
                cnt = cnt + 1
                arrIP(x) = CByte(arrIP(x))
            Next x
            IsValidIPAddress = cnt = 4
        End If
Err_Default:
    End Function

    ''' <summary>
    ''' If BOSURFRESID is false, the web flag chooses WebTrade or Basic. Otherwise a
    ''' case-insensitive title match picks FastTrade, then BoltPlus. A title matching neither leaves
    ''' ProductType unchanged.
    ''' </summary>
    Private Sub BindThemeAndColor()

        Dim objAppSettings As AppSettingsReader = New AppSettingsReader

        If Not CBool(objAppSettings.GetValue(Resources.ResourceManagerMyStrings.BOSURFRESID, GetType(System.Boolean))) Then
            If CBool(objAppSettings.GetValue(Resources.ResourceManagerMyStrings.web, GetType(System.Boolean))) Then
                ProductType = Constants.General.ProductInfo.WebTrade
            Else
                ProductType = Constants.General.ProductInfo.Basic
            End If
        Else
            If GUI.Constants.MY_TITLE.ToUpper.Contains(Resources.ResourceManagerMyStrings.FastTrade.ToUpper) Then
                ProductType = Constants.General.ProductInfo.FastTrade
            ElseIf GUI.Constants.MY_TITLE.ToUpper.Contains(Resources.ResourceManagerMyStrings.BoltPlus.ToUpper) Then
                ProductType = Constants.General.ProductInfo.BoltPlus
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name gets the primary screen size appended, so "login" on 1920x1080 becomes login,
    ''' separator, 1920, separator, 1080, then the png suffix. The file is fetched only when it is
    ''' missing and a URL is set. The background is set only after a download in this call, and
    ''' errors are ignored.
    ''' </summary>
    Private Sub DownloadImage(ByVal strImageFileName As String)

        Dim bDownload As Boolean = False
        Try


            strImageFileName = strImageFileName & Resources.ResourceManagerMyStrings.underscore & Screen.PrimaryScreen.Bounds.Width & Resources.ResourceManagerMyStrings.underscore & Screen.PrimaryScreen.Bounds.Height & Resources.ResourceManagerMyStrings.png

            If Not IO.File.Exists(Application.StartupPath + Resources.ResourceManagerMyStrings.backslash + strImageFileName) Then
                If Not String.IsNullOrEmpty(LoginPageImageURL) Then
                    bDownload = clsFTP.DownloadAnyFileTypeViaHTTP(strImageFileName, LoginPageImageURL, ProxySettings.PROXYUSER, ProxySettings.PROXYPASSWORD)
                End If
            End If
            If bDownload Then
                SetBackgroundImage(strImageFileName)
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
