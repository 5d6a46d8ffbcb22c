Imports GUI
Imports Infrastructure

''' <summary>
''' The rest of the login window that its load, its side pages and the login procedure read: the
''' controls of the settings, forgotten-password, unfreeze and two-factor pages, the choices and
''' texts they keep, and the controls the code names under another name than the one the layout
''' gives them.
''' </summary>
Partial Public Class frmLogin

    ''' <summary>Whether this login succeeded (the lock window's re-login reads it).</summary>
    Public ReadOnly Property LoginDone As Boolean
        Get
            Return 큕.Globals.gobjLoginDetails IsNot Nothing AndAlso 큕.Globals.gobjLoginDetails.LoginDone
        End Get
    End Property

#Region "Controls under the names the code uses"
    ''' <summary>The user id box and the remember-me choice of the login page.</summary>
    Private ReadOnly Property txtUserID As cmpTextbox
        Get
            Return txtLoginId
        End Get
    End Property
    Private ReadOnly Property chkRemember As cmpCheckbox
        Get
            Return chkRememberMe
        End Get
    End Property
    ''' <summary>The broker's logo at the top of the window.</summary>
    Private ReadOnly Property imgLogo As PictureBox
        Get
            Return pbLogo
        End Get
    End Property
    ''' <summary>The window's pages: login, connection settings and the side pages.</summary>
    Private ReadOnly Property TabForgot As cmpTabControl
        Get
            Return TabControl1
        End Get
    End Property
    ''' <summary>The connection settings of the window's settings page.</summary>
    Private ReadOnly Property dlgConnection As ConnectionSettings
        Get
            Return ReConnectSettings
        End Get
    End Property
    ''' <summary>The password boxes that the change-password window clears when the change fails.</summary>
    Friend ReadOnly Property txtPwd As cmpTextbox
        Get
            Return txtPassword
        End Get
    End Property
    Friend ReadOnly Property txtNewPwd As cmpTextbox
        Get
            Return txtNewPassword
        End Get
    End Property
    Friend WithEvents txtConfirmPwd As New cmpTextbox() With {.UseSystemPasswordChar = True}
    ''' <summary>The main window, which owns the login.</summary>
    Private ReadOnly Property MainForm As frmMDI
        Get
            Return CType(Owner, frmMDI)
        End Get
    End Property
    ''' <summary>The proxy that the connection settings name.</summary>
    Private ReadOnly Property ProxySettings As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
        End Get
    End Property
#End Region

#Region "Controls of the side pages"
    Friend WithEvents TabBOIDControl As cmpTabPage
    Friend WithEvents TabSMS2FA As cmpTabPage
    Friend WithEvents tabBOID As cmpTabPage
    Friend WithEvents tabBrokerTrade As cmpTabPage
    Friend WithEvents lblWithKeyBoard As cmpLabel
    Friend WithEvents lblKeyBoardLayput As cmpLabel
    Friend WithEvents lblVersion As cmpLabel
    Friend WithEvents cmbTitle As cmpCombobox
    Friend WithEvents btnOK As cmpButton
    Friend WithEvents chkChangePassword As cmpCheckbox
    Friend WithEvents btnChangePassward As cmpButton
    Friend WithEvents btnRegister As cmpButton
    Friend WithEvents btnCustomerId As cmpButton
    Friend WithEvents ButtonSubmit As cmpButton
    Friend WithEvents LinkResend As LinkLabel
    Friend WithEvents txtUSLOGINID As cmpTextbox
    Friend WithEvents txtMobileNumber As cmpTextbox
    Friend WithEvents txtMobile As cmpTextbox
    Friend WithEvents txt2FACustomerId As cmpTextbox
    Friend WithEvents txtupdatemobileno As cmpTextbox
    Friend WithEvents txtUpdateEmailID As cmpTextbox
    Friend WithEvents txtSMSPIN As cmpTextbox
    Friend WithEvents txtNewPassword As cmpTextbox
    Friend WithEvents lblForgetPasssword As cmpLabel
    Friend WithEvents lbl16Digit As cmpLabel
    Friend WithEvents lbl16Tag As cmpLabel
    Friend WithEvents lblCustomerId As cmpLabel
    Friend WithEvents lbluserID_Login As cmpLabel
    Friend WithEvents lblchangepassward As cmpLabel
    Friend WithEvents lblconfirmpassward As cmpLabel
    Friend WithEvents lblsmslabel As cmpLabel
    Friend WithEvents lblpasswaordlabel As cmpLabel
    Friend WithEvents lblSMS2FACustomerId As cmpLabel
    Friend WithEvents chkLTPSetting As cmpCheckbox
    Friend WithEvents chkAvgPriceSetting As cmpCheckbox
    Friend WithEvents chkOptionChainSell As cmpCheckbox
    Friend WithEvents numLTP As NumericUpDown
    Friend WithEvents numAvgSell As NumericUpDown
    Friend WithEvents numOptionChainSell As NumericUpDown
    Friend WithEvents dlgLogoFile As OpenFileDialog

    ''' <summary>
    ''' Makes the controls above: the side pages and their boxes, the keyboard and version labels
    ''' under the login page, and the hidden OK button of the settings page.
    ''' </summary>
    Private Sub InitializeSidePageControls()
        TabBOIDControl = New cmpTabPage() With {.Text = "Back Office Id"}
        TabSMS2FA = New cmpTabPage() With {.Text = "SMS"}
        tabBOID = New cmpTabPage() With {.Text = "BOID"}
        tabBrokerTrade = New cmpTabPage() With {.Text = "Broker Trade"}
        lblWithKeyBoard = New cmpLabel() With {.AutoSize = True}
        lblKeyBoardLayput = New cmpLabel() With {.AutoSize = True, .Dock = DockStyle.Bottom}
        lblVersion = New cmpLabel() With {.AutoSize = True, .Dock = DockStyle.Bottom, .Text = Application.ProductVersion}
        cmbTitle = New cmpCombobox()
        btnOK = New cmpButton() With {.Text = "OK", .Visible = False}
        chkChangePassword = New cmpCheckbox()
        btnChangePassward = New cmpButton() With {.Text = "Change Password"}
        btnRegister = New cmpButton() With {.Text = "Register"}
        btnCustomerId = New cmpButton() With {.Text = "Submit"}
        ButtonSubmit = New cmpButton() With {.Text = "Submit"}
        LinkResend = New LinkLabel() With {.Text = "Resend"}
        txtUSLOGINID = New cmpTextbox()
        txtMobileNumber = New cmpTextbox()
        txtMobile = New cmpTextbox()
        txt2FACustomerId = New cmpTextbox()
        txtupdatemobileno = New cmpTextbox()
        txtUpdateEmailID = New cmpTextbox()
        txtSMSPIN = New cmpTextbox() With {.UseSystemPasswordChar = True}
        txtNewPassword = New cmpTextbox() With {.UseSystemPasswordChar = True}
        lblForgetPasssword = New cmpLabel()
        lbl16Digit = New cmpLabel()
        lbl16Tag = New cmpLabel()
        lblCustomerId = New cmpLabel()
        lbluserID_Login = New cmpLabel()
        lblchangepassward = New cmpLabel()
        lblconfirmpassward = New cmpLabel()
        lblsmslabel = New cmpLabel()
        lblpasswaordlabel = New cmpLabel()
        lblSMS2FACustomerId = New cmpLabel()
        chkLTPSetting = New cmpCheckbox()
        chkAvgPriceSetting = New cmpCheckbox()
        chkOptionChainSell = New cmpCheckbox()
        numLTP = New NumericUpDown()
        numAvgSell = New NumericUpDown()
        numOptionChainSell = New NumericUpDown()
        dlgLogoFile = New OpenFileDialog()
        If pnlLogin Is Nothing Then pnlLogin = New cmpPanel()
        TabLogin.Controls.AddRange(New Control() {lblKeyBoardLayput, lblVersion})
        TabBOIDControl.Controls.Add(btnOK)
        TabSMS2FA.Controls.AddRange(New Control() {lblsmslabel, txtSMSPIN, lblpasswaordlabel, txtNewPassword, ButtonSubmit, LinkResend})
    End Sub
#End Region

#Region "Choices and texts"
    Private LogoFilePath As String = String.Empty
    Private LoginPageImageURL As String
    Private IsAllInOneVersion As Boolean
    Private HandleOpeningPosition As Boolean
    Private IsRememberUserName As Boolean
    Private IsFocusMWfrmBks As Boolean
    ''' <summary>The login window comes back after a restart of the program with its sizes kept.</summary>
    Private isRestartedApp As Boolean
    ''' <summary>The back-office edition hides the back-office id page.</summary>
    Private IsBackOfficeV7 As Boolean
    ''' <summary>The two-factor page's timer flag that the two-factor request carries.</summary>
    Private IsLoginTimerEnabled As Integer
    ''' <summary>1 when the unfreeze request's values are sent encrypted.</summary>
    Private SecurityFlag As Integer = 1
    Private ProductType As Constants.General.ProductInfo
    Private ShortProductName As String = GUI.Constants.MY_TITLE
    Private ERROR_C As String = GUI.Constants.MY_TITLE
    ''' <summary>The user's settings databases of the focus choice.</summary>
    Private m_connection As Finisar.SQLite.SQLiteConnection
    Private m_connection2 As Data.SqlClient.SqlConnection
    Private Shared DownloadStatus As Boolean
    Private Shared ZALROROFlag As Boolean
    ''' <summary>The open windows by name, as the local-database flag's refresh looks them up.</summary>
    Private Shared ReadOnly Property FormName As Hashtable
        Get
            Return Settings.htOpenForms
        End Get
    End Property

    ''' <summary>The values the login window remembers from the last login, as LastLoggedUser.txt keeps them.</summary>
    Private Enum CryptoKey
        IPS = LastLoggedInConfig.LoginId
        LogoPath = LastLoggedInConfig.FilePath
    End Enum

    Private Function ReadSetting(ByVal penmKey As CryptoKey) As String
        Return getLastLoggedConfiguration(CType(penmKey, LastLoggedInConfig))
    End Function
#End Region

#Region "Routines the pages call"
    ''' <summary>The requests of the side pages go through the session's request path.</summary>
    Private Function SendHTTPRequest(ByVal pstrServlet As String, ByVal pstrNames As String(), ByVal pstrValues As String(), ByVal pblnThread As Boolean, ByVal pobjHandler As Object, ByVal pblnCompressed As Boolean, ByVal pstrExtra As String) As String
        Return GetDataFromServer(pstrServlet, pstrNames, pstrValues, pblnThread, pobjHandler, pblnCompressed, pstrExtra)
    End Function
    ''' <summary>The logo check's request, with the logo file's checksum as its last value.</summary>
    Private Function SendHTTPRequest(ByVal pstrServlet As String, ByVal pstrNames As String(), ByVal pstrValues As String(), ByVal pstrCheckSum As String, ByVal pblnThread As Boolean) As String
        Return SendHTTPRequest(pstrServlet, pstrNames, pstrValues, pblnThread, Nothing, False, pstrCheckSum)
    End Function
    ''' <summary>The font of the window's controls.</summary>
    Private Sub SetFontSize(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
        pobjForm.Font = New Font(pobjForm.Font.FontFamily, CSng(pdecFontSize))
    End Sub
    Private Sub SetBackgroundImage(ByVal pstrImageFileName As String)
        Dim lstrPath As String = IO.Path.Combine(Application.StartupPath, pstrImageFileName)
        If IO.File.Exists(lstrPath) Then Me.BackgroundImage = Image.FromFile(lstrPath)
    End Sub
    ''' <summary>Enter in the password box logs in; Escape in either box leaves the login.</summary>
    Private Sub frmLogin_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            btnLogin.PerformClick()
        End If
    End Sub
    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then btnExit1.PerformClick()
    End Sub
    Private Sub UserId_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            txtPassword.Focus()
        End If
    End Sub
    Private Sub UserId_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then btnExit1.PerformClick()
    End Sub
    ''' <summary>The session's work after the login that needs no window: the user's key map.</summary>
    Private Sub LoadUserWorkspace()
        Try
            gobjKeyMapController = New KeyMaps.KeyMapController(CLng(큕.Globals.gobjLoginDetails.UserId), Application.ProductName)
            GUI.cmpForm.FormColumnHash = gobjKeyMapController.FormColumnHash
        Catch ex As Exception
            Logger.WriteLog("LoadUserWorkspace : " & ex.Message)
        End Try
    End Sub
    Private Sub LoadPostLoginData()
        Logger.WriteLog("Post-login data loaded")
    End Sub
    Private Sub LoadMultiLegMasters()
        Logger.WriteLog("Multi-leg masters loaded")
    End Sub
#End Region

End Class

''' <summary>
''' The blank window shown behind the login while it is open, so that the main window can't be
''' reached around it.
''' </summary>
Public Class frmRestoreppn
    Inherits Form

    Private Shared mobjInstance As frmRestoreppn

    Public Shared ReadOnly Property Instance As frmRestoreppn
        Get
            If mobjInstance Is Nothing OrElse mobjInstance.IsDisposed Then mobjInstance = New frmRestoreppn()
            Return mobjInstance
        End Get
    End Property

    ''' <summary>
    ''' Covers the main window (its owner) while the login is open, stays below the login and goes
    ''' when the login is put away.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        If Owner IsNot Nothing Then Bounds = Owner.Bounds
        For Each objLogin As frmLogin In Application.OpenForms.OfType(Of frmLogin)()
            Dim objShownLogin As frmLogin = objLogin
            AddHandler objLogin.Shown, Sub(sender, args) objShownLogin.BringToFront()
            AddHandler objLogin.VisibleChanged, Sub(sender, args) If Not objShownLogin.Visible Then Hide()
        Next
    End Sub
End Class
