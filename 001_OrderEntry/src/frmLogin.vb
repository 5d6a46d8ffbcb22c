' Declares the controls and private state of a login form built on GUI.cmpForm, arranged on a tab
' control with pages for login, settings, password change, connection settings and account
' unfreeze. The login page holds inputs for member code, login id, password and transaction
' password, along with a two-factor image picker and a remember-me check box. The settings page
' holds multicast IP, port and interface choices for the equity, derivative and currency segments,
' plus a client listen IP and port. Controls are declared Friend WithEvents, so handler methods
' elsewhere in the partial class can bind to them with Handles clauses. Password values are kept
' both as SecureString and as plain String fields.
Option Strict Off
Option Explicit On

Imports System.Configuration.ConfigurationManager
Imports System.IO.File
Imports BOLT.GUI
Imports BOLT.GUI.UserManagement
Imports LoginBackOfficeIdControl
Imports UtilityFSDB
Imports UtilityRDB
Imports System.Security
Imports GUI.Login

Partial Public Class frmLogin

    Inherits GUI.cmpForm

#Region "Constants Declaration"

    ''' <summary>
    ''' Each change-password dialog field has exactly the same name as its type. Inside this class
    ''' the bare name therefore refers to the field, which stays Nothing until an instance is
    ''' assigned to it.
    ''' </summary>
    Private frmChangePwd As frmChangePwd
    Private frmChangeTransPwd As frmChangeTransPwd

#End Region

#Region "Declarations"

    'Declaration of Tab,Panels and Controls
    Friend WithEvents tabLogin As GUI.cmpTabPage

    ''' <summary>
    ''' In Visual Basic each WithEvents field acts as a property. Assigning a new control to it
    ''' unhooks the Handles-bound handlers from the old control and hooks them to the new one, so
    ''' replacing a control at run time keeps its event wiring.
    ''' </summary>
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnExit1 As GUI.cmpButton
    Friend WithEvents btnLogin As GUI.cmpButton
    Friend WithEvents pnlCopyright As System.Windows.Forms.Panel
    Friend WithEvents lblDeclaration As GUI.cmpLabel
    Friend WithEvents lblPowered As GUI.cmpLabel
    Friend WithEvents pnlTransactionPassword As System.Windows.Forms.Panel
    Friend WithEvents txtTransactionPassword As GUI.cmpTextbox
    Friend WithEvents lblTransPassword As GUI.cmpLabel
    Friend WithEvents pnlUserIdPassword As System.Windows.Forms.Panel
    Friend WithEvents txtLoginId As GUI.cmpTextbox
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents txtPassword As GUI.cmpTextbox
    Friend WithEvents lblPassword As GUI.cmpLabel
    Friend WithEvents pnlMemberCode As System.Windows.Forms.Panel
    Friend WithEvents txtMemberCode As GUI.cmpTextbox
    Friend WithEvents lblBrokerId As GUI.cmpLabel
    Friend WithEvents pnlImage As System.Windows.Forms.Panel
    Friend WithEvents CmpCheckboxZALRORO As GUI.cmpCheckbox
    Friend WithEvents CmpCheckboxClientmasterfull As GUI.cmpCheckbox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnl2FA As System.Windows.Forms.Panel
    Friend WithEvents tblPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Open2FAFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents picAuthenticationImage As System.Windows.Forms.PictureBox
    Friend WithEvents btnSelectImage As GUI.cmpButton
    Friend WithEvents lLGetAuthImageForUser As LinkLabel
    Friend WithEvents chkRememberMe As GUI.cmpCheckbox

    Friend WithEvents lblContectUs As GUI.cmpLabel
    Friend WithEvents tlpMulticastMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ckbEQMulticast As GUI.cmpCheckbox
    Friend WithEvents ckbDerivativeMulticast As GUI.cmpCheckbox
    Friend WithEvents ckbCurrencyMulticast As GUI.cmpCheckbox
    Friend WithEvents grpEQSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblEQMutlicastIP As GUI.cmpLabel
    Friend WithEvents lblEQMulticastPort As GUI.cmpLabel
    Friend WithEvents txtEQMulticastPort As GUI.cmpTextbox
    Friend WithEvents txtEQMulticastIP As GUI.cmpTextbox
    Friend WithEvents grpCurrMulticastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtCurrMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblCurrMulticastIP As GUI.cmpLabel
    Friend WithEvents lblCurrMulticastPort As GUI.cmpLabel
    Friend WithEvents txtCurrMulticastIP As GUI.cmpTextbox
    Friend WithEvents grpDerMutlicastSettings As GUI.cmpGroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDerMulticastPort As GUI.cmpTextbox
    Friend WithEvents lblDerMulticastIP As GUI.cmpLabel
    Friend WithEvents lblDerMulticastPort As GUI.cmpLabel
    Friend WithEvents txtDerMulticastIP As GUI.cmpTextbox
    Friend WithEvents btnUpdate As GUI.cmpButton
    Friend WithEvents lblEQInterfaceIP As GUI.cmpLabel
    Friend WithEvents cboEQInterfaceIP As GUI.cmpCombobox
    Friend WithEvents lblCurrInterfaceIP As GUI.cmpLabel
    Friend WithEvents cboCurrInterfaceIP As GUI.cmpCombobox
    Friend WithEvents lblDerInterfaceIP As GUI.cmpLabel
    Friend WithEvents cboDerInterfaceIP As GUI.cmpCombobox
    Friend WithEvents lblClientListenSetting As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblClientListenPort As GUI.cmpLabel
    Friend WithEvents lblClientListenIP As GUI.cmpLabel
    Friend WithEvents txtClientListenIP As GUI.cmpTextbox
    Friend WithEvents txtClientListenPort As GUI.cmpTextbox
    Friend WithEvents lblOnWeb As Label
    Friend WithEvents lblEnterUserLoginIDF As GUI.cmpLabel
    Friend WithEvents lblEnterMobileNoF As GUI.cmpLabel
    Friend WithEvents lblEnterEmailIdF As GUI.cmpLabel
    Friend WithEvents txtUserLoginId As GUI.cmpTextbox
    Friend WithEvents txtMobileNo As GUI.cmpTextbox
    Friend WithEvents txtEmailId As GUI.cmpTextbox
    Friend WithEvents lblEnterUserLoginID As GUI.cmpLabel
    Friend WithEvents lblEnterMobileNo As GUI.cmpLabel
    Friend WithEvents lblEnterEmailId As GUI.cmpLabel
    Friend WithEvents chkDownloadScripMaster As GUI.cmpCheckbox

    ''' <summary>
    ''' Declared Private and without WithEvents, so it is reachable only inside frmLogin and cannot
    ''' be named in a Handles clause.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

#Region "Variables Declaration"

    'Declaration of Panels and Controls
    Friend WithEvents pnlLogin As GUI.cmpPanel

    Friend WithEvents sbpreleasedt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabMain As GUI.cmpTabControl
    Friend WithEvents tabSettings As GUI.cmpTabPage
    Friend WithEvents tabChangePassword As GUI.cmpTabPage
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents tabViewConnectionSetting As GUI.cmpTabPage
    Friend WithEvents tabUnfreeze As GUI.cmpTabPage
    'forgot password tab
    Friend WithEvents lblPasswordSend As System.Windows.Forms.Label
    Friend WithEvents lblEnterLoginId As System.Windows.Forms.Label
    Friend WithEvents btnFetch As GUI.cmpButton
    Friend WithEvents txtFPBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnexit3 As GUI.cmpButton
    Friend WithEvents btnUnfreezeexit3 As GUI.cmpButton
    Friend WithEvents txtUserLoginIdF As GUI.cmpTextbox
    Friend WithEvents txtMobileNoF As GUI.cmpTextbox
    Friend WithEvents txtEmailIdF As GUI.cmpTextbox
    Friend WithEvents btnUnfreeze As GUI.cmpButton
    Friend WithEvents lblUnfreezeDescription As GUI.cmpLabel
    Friend WithEvents ctlConnectionSetting As ConnectionSettings

    ''' <summary>
    ''' Both arrays are declared without bounds, so they stay Nothing until code assigns them. Any
    ''' reader must check for Nothing before indexing, or it will get a NullReferenceException.
    ''' </summary>
    Private aryHostPort() As String
    Private arrInterfaceAddress() As String

    Private g_strUserPassword As SecureString 'Stores the User user password entered in text box
    Private g_strTransPassword As SecureString 'Stores the Transaction Password for getting Public Key
    ''' <summary>
    ''' These are plain String counterparts of the SecureString fields above. .NET strings are
    ''' immutable, so whatever text these hold cannot be overwritten in place. It remains in managed
    ''' memory until the garbage collector reclaims it.
    ''' </summary>
    Private strPassword As String
    Private strTransPassword As String

    ''' <summary>
    ''' Unlike the controls, this timer is not declared WithEvents, so no Handles clause can attach
    ''' to its events. Its handler has to be wired with AddHandler after an instance is created, and
    ''' the field is Nothing until then.
    ''' </summary>
    Private tmrLoginHoldDisable As Timer

#End Region

End Class
