' Signs a user in from the login form and then builds the trading session from the server's reply.
' The click handler reads app settings into Globals, writing a default into the exe config when a
' key is missing. It then checks the inputs, connectivity and client version, and posts a login
' request whose parameters sit by position in mstrParamValues. The reply is parsed by
' RecordSplitter.RecordHelper and read by record and field number: record 0 holds status and
' server endpoints, record 1 user details, record 2 market watches, and later records hold rights,
' indices, admin, DMA and KRA data, whose positions shift with the password and EMS records. On
' success it fills Globals, pre-creates hidden windows, starts the feed connection thread and
' closes itself; QuoteArgument quotes the updater's command-line arguments and ShowKRAStatus shows
' the KRA window.
#Region "ImportDirectives"

Imports 큕
Imports System.Collections
Imports System.Configuration
Imports System.IO
Imports System.Threading
Imports System.Threading.Thread
Imports System.Timers
Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports System.Windows.Threading

Imports BroadcastHelper.BroadcastHelper
Imports CommonDialog.MyMessage
Imports Constants.EncryptDecrypt
Imports Constants.General
Imports Constants.General.MyStrings
Imports Constants.General.AppStrings
Imports Constants.General.MiscelleneousDataStrings
Imports Constants.General.FileStrings
Imports Constants.General.OrderFieldNames
Imports Constants.General.RateDeviationStrings

Imports HTTPRequestHelper.HTTPRequestHelper
Imports Infrastructure.Logger
Imports Infrastructure.Constants
Imports KeyMaps.KeyMaps
Imports Downloads.DataLoad
Imports GUI

Imports Ticker
Imports ObjectListView

Imports ZALRORO

Imports ExportData
Imports System.Windows.Forms.Integration
Imports System.Windows.Interop
Imports System.Threading.Tasks
Imports System.Web

Imports MiteVia

#End Region


Partial Public Class frmLogin

    ''' <summary>
    ''' Runs the whole sign-in when the login button is clicked, in this order: settings, input checks,
    ''' connectivity, version check, credentials, login request, then the login response drives
    ''' windows, rights and feeds. Every early return must enable btnLogin again and restore the
    ''' cursor.
    ''' </summary>
    Private Sub frmLogin_FormClosing(sender As Object, e As System.EventArgs) Handles btnLogin.Click
        Dim objMDI As frmMDI
        Dim intEmsCount As Integer
        Try
            My.Forms.frmSplash.Hide()
            ' InitializeGlobals runs before any setting is read, so the values assigned below are
            ' the ones this attempt works with.
            Globals.InitializeGlobals()

            Dim blnHasSubUsers As Boolean
            Dim arrSegmentParts() As String
            Dim intField, intExchangeId, intMarketField, intIndex As Integer
            Dim strConnectionError As String
            Dim strVersionResponse As String
            Dim objVersionRecord As RecordSplitter.RecordHelper
            Dim strDbError, strLoginResponse, strRightsResponse As String
            Dim objLoginRecord As RecordSplitter.RecordHelper
            Dim blnLoginComplete As Boolean
            Dim intEmsRecord As Integer
            Dim htRightsParams As Hashtable
            Dim blnSaveTransactionPassword As Boolean
            Dim arrIndexValues(), arrIndexChanges() As String
            Dim strPassword, strTransactionPassword As String
            Dim intMaxSeqId As Integer
            Dim strAuthResponse, strAuthMode, strLoginKey As String

            ' Every settings block below follows one pattern. AppSettingsReader.GetValue throws
            ' when the key is absent, and the Catch recognises that case by a key-specific text in
            ' the exception message. It then adds the key with its default to the exe's
            ' appSettings, saves, refreshes the section and, in most blocks, sets the Globals
            ' value to the same default. Any other exception leaves the Globals value as it was.
            Dim readerServer As New AppSettingsReader()
            Try
                ' A key that exists but yields Nothing is written as StringTable.ZeroValue and
                ' read back, so gstrServerAddress always holds what the config now stores.
                If CStr(readerServer.GetValue(StringTable.CfgKeyServerAddress, GetType(String))) Is Nothing Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyServerAddress, StringTable.ZeroValue)
                    config.Save(ConfigurationSaveMode.Modified)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gstrServerAddress = CStr(readerServer.GetValue(StringTable.CfgKeyServerAddress, GetType(String)))
                Else
                    Globals.gstrServerAddress = CStr(readerServer.GetValue(StringTable.CfgKeyServerAddress, GetType(String)))
                End If
            Catch ex As Exception
                ' For a missing key only the default is written here; gstrServerAddress is filled
                ' when the address is read again after all settings are loaded.
                If ex.Message.Contains(StringTable.ErrServerAddressKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyServerAddress, StringTable.ZeroValue)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                End If
            End Try

            Dim readerTwoFactor As New AppSettingsReader()
            Try
                ' GetValue converts the stored text to Boolean; text that cannot be converted
                ' throws, and unless the message matches the missing-key text the previous
                ' gblnTwoFactorAuth stays.
                If CBool(readerTwoFactor.GetValue(StringTable.CfgKeyTwoFactor, GetType(Boolean))) Then
                    Globals.gblnTwoFactorAuth = True
                Else
                    Globals.gblnTwoFactorAuth = False
                End If
            Catch ex As Exception
                ' A missing key turns two-factor on and stores StringTable.OneValue as its
                ' default.
                If ex.Message.Contains(StringTable.ErrTwoFactorKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyTwoFactor, StringTable.OneValue)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gblnTwoFactorAuth = True
                End If
            End Try

            Dim readerFlashOnTrade As New AppSettingsReader()
            Try
                ' A missing key turns flash-on-trade on and stores StringTable.TrueText.
                If CBool(readerFlashOnTrade.GetValue(StringTable.CfgKeyFlashOnTrade, GetType(Boolean))) Then
                    Globals.gblnFlashOnTrade = True
                Else
                    Globals.gblnFlashOnTrade = False
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrFlashOnTradeKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyFlashOnTrade, StringTable.TrueText)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gblnFlashOnTrade = True
                End If
            End Try

            Dim readerInterval As New AppSettingsReader()
            Try
                ' Only negative values fall back to 1000; zero and positive values are used as
                ' stored. For example -5 gives 1000 and 250 gives 250.
                If CInt(readerInterval.GetValue(StringTable.CfgKeyRefreshInterval, GetType(Integer))) >= 0 Then
                    Globals.gintRefreshInterval = CInt(readerInterval.GetValue(StringTable.CfgKeyRefreshInterval, GetType(Integer)))
                Else
                    Globals.gintRefreshInterval = 1000
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrRefreshIntervalKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    ' The default is written as the text of 1000, so the next read converts back
                    ' to the same interval.
                    config.AppSettings.Settings.Add(StringTable.CfgKeyRefreshInterval, CStr(1000))
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gintRefreshInterval = 1000
                End If
            End Try

            ' Reuses readerInterval for the request timeout. The rule is the same: a negative
            ' value or a missing key gives 300, and a missing key also writes
            ' StringTable.DefaultRequestTimeout.
            Try
                If CInt(readerInterval.GetValue(StringTable.CfgKeyRequestTimeout, GetType(Integer))) >= 0 Then
                    Globals.gintRequestTimeout = CInt(readerInterval.GetValue(StringTable.CfgKeyRequestTimeout, GetType(Integer)))
                Else
                    Globals.gintRequestTimeout = 300
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrRequestTimeoutKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyRequestTimeout, StringTable.DefaultRequestTimeout)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gintRequestTimeout = 300
                End If
            End Try

            Dim readerStartupMode As New AppSettingsReader()
            Try
                ' Any value of zero or more is taken as the startup mode; a negative value gives
                ' 0, as does a missing key.
                If CInt(readerStartupMode.GetValue(StringTable.CfgKeyStartupMode, GetType(Integer))) >= 0 Then
                    Globals.gintStartupMode = CInt(readerStartupMode.GetValue(StringTable.CfgKeyStartupMode, GetType(Integer)))
                Else
                    Globals.gintStartupMode = 0
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrStartupModeKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyStartupMode, StringTable.ZeroValue)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gintStartupMode = 0
                End If
            End Try

            Dim readerMaxRetries As New AppSettingsReader()
            Try
                ' Negative retry counts fall back to 10; a missing key writes
                ' StringTable.DefaultMaxRetries and sets 10.
                If CInt(readerMaxRetries.GetValue(StringTable.CfgKeyMaxRetries, GetType(Integer))) >= 0 Then
                    Globals.gintMaxRetries = CInt(readerMaxRetries.GetValue(StringTable.CfgKeyMaxRetries, GetType(Integer)))
                Else
                    Globals.gintMaxRetries = 10
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrMaxRetriesKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyMaxRetries, StringTable.DefaultMaxRetries)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gintMaxRetries = 10
                End If
            End Try

            Dim readerDebugLog As New AppSettingsReader()
            Try
                ' A missing key writes False, so debug logging is off by default.
                If CBool(readerDebugLog.GetValue(StringTable.CfgKeyDebugLog, GetType(Boolean))) Then
                    Globals.gblnDebugLog = True
                Else
                    Globals.gblnDebugLog = False
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrDebugLogKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyDebugLog, CStr(False))
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gblnDebugLog = False
                End If
            End Try

            Dim readerHideDepth As New AppSettingsReader()
            Try
                ' A missing key writes False, so market depth stays visible by default.
                If CBool(readerHideDepth.GetValue(StringTable.CfgKeyHideMarketDepth, GetType(Boolean))) Then
                    Globals.gblnHideMarketDepth = True
                Else
                    Globals.gblnHideMarketDepth = False
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrHideMarketDepthKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyHideMarketDepth, CStr(False))
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gblnHideMarketDepth = False
                End If
            End Try

            Dim readerShowConfirm As New AppSettingsReader()
            Try
                ' gstrShowConfirm keeps the flag as text made by CStr of a Boolean; a missing key
                ' sets it to the text of True.
                If CBool(readerShowConfirm.GetValue(StringTable.CfgKeyShowConfirm, GetType(Boolean))) Then
                    Globals.gstrShowConfirm = CStr(True)
                Else
                    Globals.gstrShowConfirm = CStr(False)
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrShowConfirmKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyShowConfirm, StringTable.DefaultShowConfirm)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gstrShowConfirm = CStr(True)
                End If
            End Try

            Dim readerAutoArrange As New AppSettingsReader()
            Try
                ' A missing key writes StringTable.FalseText and leaves auto-arrange off.
                If CBool(readerAutoArrange.GetValue(StringTable.CfgKeyAutoArrange, GetType(Boolean))) Then
                    Globals.gblnAutoArrange = True
                Else
                    Globals.gblnAutoArrange = False
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrAutoArrangeKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyAutoArrange, StringTable.FalseText)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gblnAutoArrange = False
                End If
            End Try

            Dim readerDataPath As New AppSettingsReader()
            Try
                ' The data path is read only when the custom-path flag is on. An empty stored path
                ' or a missing path key both give the application base directory. When the flag is
                ' false, gstrDataPath is not assigned in this block. When the flag key itself is
                ' missing, it is written as false and the base directory is still assigned.
                If CBool(readerDataPath.GetValue(StringTable.CfgKeyCustomDataPath, GetType(Boolean))) Then
                    Globals.gblnCustomDataPath = True
                    Try
                        If readerDataPath.GetValue(StringTable.CfgKeyDataPath, GetType(String)) = StringTable.EmptyText Then
                            Globals.gstrDataPath = AppDomain.CurrentDomain.BaseDirectory.ToString()
                        Else
                            Globals.gstrDataPath = CStr(readerDataPath.GetValue(StringTable.CfgKeyDataPath, GetType(String)))
                        End If
                    Catch ex As Exception
                        If ex.Message.Contains(StringTable.ErrDataPathKey) Then
                            Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                            config.AppSettings.Settings.Add(StringTable.CfgKeyDataPath, AppDomain.CurrentDomain.BaseDirectory.ToString())
                            config.Save(ConfigurationSaveMode.Modified, True)
                            ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                            Globals.gstrDataPath = AppDomain.CurrentDomain.BaseDirectory.ToString()
                        End If
                    End Try
                Else
                    Globals.gblnCustomDataPath = False
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrCustomDataPathKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyCustomDataPath, StringTable.FalseText)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gblnCustomDataPath = False
                    Globals.gstrDataPath = AppDomain.CurrentDomain.BaseDirectory.ToString()
                End If
            End Try

            ' Whenever two-factor is on, auto-login is forced off, whatever other setting turned
            ' it on.
            If Globals.gblnTwoFactorAuth Then Globals.gblnAutoLogin = False

            ' The address is read again after every block above, so a key written during this
            ' attempt is picked up.
            Dim readerSettings As New AppSettingsReader()
            Globals.gstrServerAddress = CStr(readerSettings.GetValue(StringTable.CfgKeyServerAddress, GetType(String)))

            If chkRememberMe.Checked Then
                Globals.gblnRememberMe = True
            Else
                Globals.gblnRememberMe = False
            End If

            ' The button stays disabled while the attempt runs, and the failure paths below enable
            ' it again. mstrParamValues is rebuilt with one slot per entry of mstrParamNames, so
            ' the slots 0 to 17 filled below need at least 18 names.
            btnLogin.Enabled = False
            blnHasSubUsers = False
            mstrParamValues = New String(mstrParamNames.Length - 1) {}
            Globals.gblnZALROROSummaryShown = False
            Me.Cursor = Cursors.WaitCursor

            ' The login id is trimmed before the length test, so whitespace alone counts as empty.
            ' The message, cursor, focus and button are restored before leaving.
            If txtLoginId.Text.Trim().Length = 0 Then
                CommonDialog.MyMessage.Show(StringTable.MsgEnterLoginId, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                Me.Cursor = Cursors.Default
                txtLoginId.Focus()
                btnLogin.Enabled = True
                Exit Sub
            End If

            ' The emptiness check uses the text box, while the password actually sent is taken
            ' from the secure string mobjPassword further down.
            If txtPassword.Text.Trim().Length = 0 Then
                CommonDialog.MyMessage.Show(StringTable.MsgEnterPassword, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                txtPassword.Focus()
                Me.Cursor = Cursors.Default
                btnLogin.Enabled = True
                Exit Sub
            End If

            ' Ini settings and paths are loaded before CheckConnection runs. A non-empty error
            ' opens the connection settings dialog once. If a second check still fails, End
            ' terminates the whole process instead of returning to the form.
            Globals.LoadIniSettings()
            Globals.CheckPaths()
            strConnectionError = Globals.CheckConnection()
            If strConnectionError.Trim().Length > 0 Then
                Dim frmConnection As New frmSetConnection()
                frmConnection.ShowDialog()
                strConnectionError = Globals.CheckConnection()
                If strConnectionError.Trim().Length > 0 Then
                    CommonDialog.MyMessage.Show(StringTable.MsgConnectionFailed, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Information)
                    End
                End If
            End If

            ' The version request carries only the client version in slot 4 and the machine id in
            ' slot 15; the other slots are still unset at this point.
            mstrParamValues(4) = StringTable.AppVersion
            mstrParamValues(15) = Globals.gstrMachineId
            ' GetDataFromServer returns the raw reply text; RecordHelper splits it into records
            ' and fields that are read by position with getField(record, field).
            strVersionResponse = GetDataFromServer(StringTable.UrlVersionCheck, mstrParamNames, mstrParamValues, False, Nothing, False, StringTable.EmptyText)
            objVersionRecord = New RecordSplitter.RecordHelper(strVersionResponse)
            strVersionResponse = Nothing

            ' Field (0,0) is the status, and StringTable.ZeroValue means the version is accepted.
            ' OneValue brings a server message in field (0,1), and any other status shows a
            ' warning. Either way the attempt stops with the button and cursor restored.
            If objVersionRecord.getField(0, 0) <> StringTable.ZeroValue Then
                If objVersionRecord.getField(0, 0) = StringTable.OneValue Then
                    CommonDialog.MyMessage.Show(objVersionRecord.getField(0, 1), Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                Else
                    CommonDialog.MyMessage.Show(strVersionResponse, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                End If
                btnLogin.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Record 1 carries dates. Field 0 is the server date; fields 1 and 2 are the start and
            ' end dates, each defaulting to the server date when blank. CDate throws on text it
            ' cannot parse, which ends the attempt in the outer Catch.
            Globals.gdtServerDate = CDate(objVersionRecord.getField(1, 0))
            If objVersionRecord.getField(1, 1).Trim().Length > 0 Then
                Globals.gdtStartDate = CDate(objVersionRecord.getField(1, 1))
            Else
                Globals.gdtStartDate = Globals.gdtServerDate
            End If
            If objVersionRecord.getField(1, 2).Trim().Length > 0 Then
                Globals.gdtEndDate = CDate(objVersionRecord.getField(1, 2))
            Else
                Globals.gdtEndDate = Globals.gdtServerDate
            End If

            ' Field (1,3) is the latest version and field (1,4) the mandatory flag. A blank value
            ' or StringTable.NullText skips the check. Both versions are compared as Doubles:
            ' latest 3.1 against app 3.0 triggers an upgrade, which runs without asking when the
            ' flag is OneValue and otherwise only after the user answers Yes.
            Globals.gstrLatestVersion = objVersionRecord.getField(1, 3)
            If Globals.gstrLatestVersion IsNot Nothing AndAlso Globals.gstrLatestVersion.Trim().Length > 0 AndAlso Globals.gstrLatestVersion.ToUpper() <> StringTable.NullText Then
                If objVersionRecord.getField(1, 4) IsNot Nothing Then
                    Dim strMandatory As String = objVersionRecord.getField(1, 4)
                    Try
                        If Convert.ToDouble(Globals.gstrLatestVersion) > Convert.ToDouble(StringTable.AppVersion) Then
                            If strMandatory.Trim() = StringTable.OneValue Then
                                Globals.gobjMDI.UpgradeVersion()
                            Else
                                If CommonDialog.MyMessage.Show(StringTable.MsgUpgradeAvailable, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then
                                    Globals.gobjMDI.UpgradeVersion()
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' A version text that does not convert to a number is reported and logged,
                        ' and the login carries on past the check.
                        Me.Cursor = Cursors.Default
                        CommonDialog.MyMessage.Show(StringTable.MsgErrorPrefix & ex.Message & StringTable.MsgErrorSuffix, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                        Infrastructure.Logger.WriteLog(StringTable.LogLoginError & ex.StackTrace.ToString())
                    End Try
                End If
            End If

            ' Masters, exchanges and the global settings table are loaded before the login request
            ' is built, because the script master is queried for sequence ids below.
            Globals.LoadMasters()
            Globals.LoadExchanges()
            UserSettings.OpenGlobalTable(Globals.gobjGlobalTable)

            strDbError = StringTable.EmptyText
            ' A database that fails to initialise is only logged, with its error text and
            ' StringTable.LogDatabaseError appended, and the login goes on.
            If Not Globals.InitializeDatabase(strDbError) Then
                If strDbError IsNot Nothing AndAlso strDbError.Trim().Length > 0 Then
                    strDbError &= StringTable.LogDatabaseError
                    Infrastructure.Logger.WriteLog(strDbError)
                End If
            End If

            ' The cursor is reset before the login request and any two-factor dialogs.
            ' intEmsRecord starts at 5, the record holding the EMS header when no password notice
            ' comes before it.
            Me.Cursor = Cursors.Default
            blnLoginComplete = False
            intEmsRecord = 5
            htRightsParams = New Hashtable()
            blnSaveTransactionPassword = False
            arrIndexValues = Nothing

            ' MyBase.Owner must be a frmMDI, or the cast throws. Slot 0 carries the member code
            ' only while its panel is visible, and empty text otherwise.
            CType(MyBase.Owner, frmMDI).pnlProgress.Visible = True
            If pnlMemberCode.Visible Then
                mstrParamValues(0) = txtMemberCode.Text
            Else
                mstrParamValues(0) = StringTable.EmptyText
            End If

            ' The encryption flag uses the settings pattern with 1 as the default. A stored value
            ' that is not an integer makes CInt throw, and unless the message matches the
            ' missing-key text the previous flag stays.
            Dim readerEncryption As New AppSettingsReader()
            Try
                If CStr(readerEncryption.GetValue(StringTable.CfgKeyEncryption, GetType(String))) Is Nothing Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyEncryption, StringTable.OneValue)
                    config.Save(ConfigurationSaveMode.Modified)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gintEncryptionFlag = CInt(CStr(readerEncryption.GetValue(StringTable.CfgKeyEncryption, GetType(String))))
                Else
                    Globals.gintEncryptionFlag = CInt(CStr(readerEncryption.GetValue(StringTable.CfgKeyEncryption, GetType(String))))
                End If
            Catch ex As Exception
                If ex.Message.Contains(StringTable.ErrEncryptionKey) Then
                    Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    config.AppSettings.Settings.Add(StringTable.CfgKeyEncryption, StringTable.OneValue)
                    config.Save(ConfigurationSaveMode.Modified, True)
                    ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                    Globals.gintEncryptionFlag = 1
                End If
            End Try

            ' The passwords come from the SecureString fields rather than the text boxes and are
            ' turned into plain strings here; both copies are cleared once the login has finished.
            strPassword = Me.SecureStringConverter(mobjPassword)
            strTransactionPassword = Me.SecureStringConverter(mobjTransactionPassword)
            Try
                ' With flag 1, the upper-cased login id and the trimmed password and transaction
                ' password each pass through InternalEncrypt into slots 1, 2 and 3, in that order.
                ' An empty value is sent as empty text rather than being encrypted. Any other flag
                ' sends the same three values unencrypted.
                If Globals.gintEncryptionFlag = 1 Then
                    Dim strEncrypted, strDecrypted As String
                    Dim intPosition As Integer = 0
                    Dim arrPlain(2) As String
                    Dim arrEncrypted(2) As String
                    Dim arrDecrypted(2) As String
                    arrPlain(0) = UCase(Trim(txtLoginId.Text))
                    arrPlain(1) = Trim(strPassword)
                    arrPlain(2) = Trim(strTransactionPassword)
                    Dim strPlain As String
                    For Each strPlain In arrPlain
                        If strPlain.Length > 0 Then
                            strEncrypted = Constants.EncryptDecrypt.InternalEncrypt(strPlain)
                            arrEncrypted(intPosition) = strEncrypted
                            intPosition = intPosition + 1
                        Else
                            arrEncrypted(intPosition) = StringTable.EmptyText
                            intPosition = intPosition + 1
                        End If
                    Next
                    mstrParamValues(1) = arrEncrypted(0)
                    mstrParamValues(2) = arrEncrypted(1)
                    mstrParamValues(3) = arrEncrypted(2)
                    intPosition = 0
                    For Each strCipher As String In arrEncrypted
                        If strCipher.Length > 0 Then
                            strDecrypted = Constants.EncryptDecrypt.InternalDecrypt(strCipher)
                            arrDecrypted(intPosition) = strDecrypted
                            intPosition = intPosition + 1
                        End If
                    Next
                Else
                    mstrParamValues(1) = UCase(Trim(txtLoginId.Text))
                    mstrParamValues(2) = Trim(strPassword)
                    mstrParamValues(3) = Trim(strTransactionPassword)
                End If
                ' Slot 16 tells the server which form slots 1 to 3 are in. An exception in this
                ' block is logged with the flag, message and stack, and the request is still sent
                ' with whatever slots were set.
                mstrParamValues(16) = CStr(Globals.gintEncryptionFlag)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(StringTable.CfgKeyEncryption & CStr(Globals.gintEncryptionFlag))
                Infrastructure.Logger.WriteLog(StringTable.LogEncryptionError & ex.Message)
                Infrastructure.Logger.WriteLog(StringTable.LogEncryptionError & ex.StackTrace)
            End Try

            ' Slots 5 to 13 send the highest stored script sequence id for nine exchange and
            ' market pairs. In order they are: ZALVITRO equity, NSE derivative, NCDEX, NMCE and
            ' MCX commodities, ZALVITRO derivative and currency, NSE currency, and DGCX
            ' commodities.
            mstrParamValues(4) = StringTable.AppVersion
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE)))
            mstrParamValues(5) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE)))
            mstrParamValues(6) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_NCDEX_VALUE), CInt(Constants.General.MKT_COMMODITIES_VALUE)))
            mstrParamValues(7) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_NMCE_VALUE), CInt(Constants.General.MKT_COMMODITIES_VALUE)))
            mstrParamValues(8) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_MCX_VALUE), CInt(Constants.General.MKT_COMMODITIES_VALUE)))
            mstrParamValues(9) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_DERIVATIVE_VALUE)))
            mstrParamValues(10) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE)))
            mstrParamValues(11) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_CURRENCY_VALUE)))
            mstrParamValues(12) = CStr(intMaxSeqId)
            intMaxSeqId = CInt(Globals.gobjScriptMaster.GetMaxSeqIdForScript(CInt(Constants.General.EX_DGCX_VALUE), CInt(Constants.General.MKT_COMMODITIES_VALUE)))
            mstrParamValues(13) = CStr(intMaxSeqId)

            ' Slot 14 reports whether this client uses two-factor, as YesValue or NoValue.
            If Globals.gblnTwoFactorAuth Then
                mstrParamValues(14) = StringTable.YesValue
            Else
                mstrParamValues(14) = StringTable.NoValue
            End If

            Try
                ' Slot 17 joins product, version, manufacturer and model with InfoSeparator, then
                ' InfoGroupSeparator, then OS name, OS version, SDK version, MAC and uuid. Any
                ' failure is logged, and the slot stays unset.
                Dim strDeviceInfo As String = Globals.gobjMDI.productName & StringTable.InfoSeparator & Globals.gobjMDI.productVersion & StringTable.InfoSeparator & Globals.gobjMDI._Manufacturer & StringTable.InfoSeparator & Globals.gobjMDI._Model & StringTable.InfoGroupSeparator & Globals.gobjMDI.osName & StringTable.InfoSeparator & Globals.gobjMDI.osVersion & StringTable.InfoSeparator & Globals.gobjMDI.sdkVer & StringTable.InfoSeparator & Globals.gobjMDI.macadd & StringTable.InfoSeparator & Globals.gobjMDI.uuid
                mstrParamValues(17) = strDeviceInfo
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(StringTable.LogDeviceInfoError & ex.Message)
                Infrastructure.Logger.WriteLog(StringTable.LogDeviceInfoError & ex.StackTrace)
            End Try

            ' The login reply is kept as text as well as parsed, because it is parsed again after
            ' the two-factor dialogs.
            strLoginResponse = GetDataFromServer(StringTable.UrlLogin, mstrParamNames, mstrParamValues, False, Nothing, False, StringTable.EmptyText)
            objLoginRecord = New RecordSplitter.RecordHelper(strLoginResponse)
            strAuthResponse = StringTable.EmptyText
            strAuthMode = StringTable.EmptyText
            strLoginKey = StringTable.EmptyText

            ' Two-factor runs only after the server has accepted the credentials. The mode dialog
            ' must return the OTP mode and a non-empty response. The OTP dialog must then return a
            ' key that is neither empty nor StringTable.CancelledText. Otherwise the attempt stops
            ' with the button re-enabled. That key is used later when the server sends no login
            ' key.
            If objLoginRecord.getField(0, 0) = StringTable.ZeroValue Then
                If Globals.gblnTwoFactorAuth Then
                    Dim frmAuthMode As New frm2FAAuthenticationMode()
                    frmAuthMode.lstUSLOGINID = txtLoginId.Text
                    frmAuthMode.ShowDialog(Me)
                    strAuthResponse = frmAuthMode.lstResponse
                    strAuthMode = frmAuthMode.lstAuthMode
                    frmAuthMode.Dispose()
                    If strAuthMode <> StringTable.AuthModeOTP OrElse strAuthResponse = StringTable.EmptyText Then
                        btnLogin.Enabled = True
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Dim frmOTP As New frm2FAOTPVerification()
                    frmOTP.lstUSLOGINID = txtLoginId.Text
                    frmOTP.ShowDialog(Me)
                    strLoginKey = frmOTP.lstUSLOGINKEY
                    If strLoginKey = StringTable.EmptyText OrElse strLoginKey = StringTable.CancelledText Then
                        frmOTP.Dispose()
                        btnLogin.Enabled = True
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    frmOTP.Dispose()
                End If
            End If

            ' A progress thread left from an earlier attempt is aborted before a new
            ' lowest-priority thread runs RunLoginProgress. It is aborted again on the failure
            ' paths and in the cleanup at the end of the method.
            If Globals.gthrProgress IsNot Nothing Then
                Globals.gthrProgress.Abort()
                Globals.gthrProgress = Nothing
            End If
            Globals.gthrProgress = New Thread(New ThreadStart(AddressOf RunLoginProgress))
            Globals.gthrProgress.Priority = ThreadPriority.Lowest
            Globals.gthrProgress.Name = StringTable.ProgressThreadName
            Globals.gthrProgress.Start()

            ' Status field (0,0) equal to ZeroValue selects the success branch; any other value
            ' goes to the Else branch, which shows field (0,1) as the reason.
            objLoginRecord = New RecordSplitter.RecordHelper(strLoginResponse)
            If objLoginRecord.getField(0, 0) = StringTable.ZeroValue Then
                Globals.gintReconnectCount = 0
                ' On success, field (0,1) is an optional server notice shown before setup
                ' continues.
                If objLoginRecord.getField(0, 1).ToString().Trim() <> StringTable.EmptyText Then
                    CommonDialog.MyMessage.Show(GUI.Constants.MY_TITLE & StringTable.MsgLoginInfoPrefix & objLoginRecord.getField(0, 1).ToString() & StringTable.MsgLoginInfoSuffix, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Information)
                End If

                ' Record 1 describes the user. Fields 0 to 5 are id, login key, first name, last
                ' name, back office id and user type. Fields 7 and 8 are the ZALRORO flags; 9, 10,
                ' 11 and 12 are speculative, pro client, client code and institutional; 13 holds
                ' rights bits; 15, 16 and 17 are MTM admin, the category list and the certificate
                ' expiry list. Long.Parse throws on a non-numeric id.
                Globals.gobjLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
                Globals.gobjLoginDetails.UserId = Long.Parse(objLoginRecord.getField(1, 0))
                Globals.gobjConnection.UserId = Long.Parse(objLoginRecord.getField(1, 0))
                Globals.gobjConnection.LoginKeyValue = objLoginRecord.getField(1, 1)
                Globals.gobjLoginDetails.LoginKeyValue = objLoginRecord.getField(1, 1)
                ' An empty login key from the server is replaced on both the connection and the
                ' login details by the key from the OTP dialog, when there is one.
                If Globals.gobjConnection.LoginKeyValue = StringTable.EmptyText AndAlso strLoginKey <> StringTable.EmptyText Then
                    Globals.gobjConnection.LoginKeyValue = strLoginKey
                    Globals.gobjLoginDetails.LoginKeyValue = strLoginKey
                End If
                ' A non-empty field (0,3) replaces the connection's server; the server-field loop
                ' further down applies the same field again.
                If objLoginRecord.getField(0, 3) <> StringTable.EmptyText Then Globals.gobjConnection.SERVER = objLoginRecord.getField(0, 3)

                Globals.gobjLoginDetails.LoginDone = True
                Globals.gobjLoginDetails.UserFirstName = objLoginRecord.getField(1, 2)
                Globals.gobjLoginDetails.UserLastName = objLoginRecord.getField(1, 3)
                Globals.gobjLoginDetails.UserBackOfficeId = objLoginRecord.getField(1, 4).Trim().ToUpper()
                Globals.gobjLoginDetails.UserType = objLoginRecord.getField(1, 5)
                Globals.gobjLoginDetails.MTMAdmin = StringTable.EmptyText
                Globals.gobjLoginDetails.MTMAdmin = objLoginRecord.getField(1, 15)
                Globals.gobjLoginDetails.CategoryExchgMktVal = StringTable.EmptyText
                Globals.gobjLoginDetails.CategoryExchgMktVal = objLoginRecord.getField(1, 16)
                Globals.gstrCategoryExchMkt = Globals.gobjLoginDetails.CategoryExchgMktVal
                Globals.gobjLoginDetails.DealerCertExpiry = StringTable.EmptyText
                Globals.gobjLoginDetails.DealerCertExpiry = objLoginRecord.getField(1, 17)
                Globals.gstrDealerCertExpiry = Globals.gobjLoginDetails.DealerCertExpiry
                ' CBool takes True/False text or numeric text; anything else throws into the outer
                ' Catch and ends the attempt.
                Globals.gblnZALROROTransaction = CBool(objLoginRecord.getField(1, 7))
                Globals.gblnZALROROEnabled = CBool(objLoginRecord.getField(1, 8))

                ' The server URL is built from http or https, chosen by gblnSecureConnection, plus
                ' the connection's server and StringTable.ServerPathSuffix.
                If Not Globals.gblnSecureConnection Then
                    Globals.gstrServerUrl = StringTable.HttpPrefix & Globals.gobjConnection.SERVER & StringTable.ServerPathSuffix
                Else
                    Globals.gstrServerUrl = StringTable.HttpsPrefix & Globals.gobjConnection.SERVER & StringTable.ServerPathSuffix
                End If

                Dim blnDownloadScripMaster As Boolean = False
                ' The script master download either starts now or is marked skipped, and the
                ' progress panel is hidden in both cases. The choice is passed to
                ' InitializeAfterLogin later.
                If chkDownloadScripMaster.Checked Then
                    Globals.gobjMDI.startDownloadScriptMaster()
                    blnDownloadScripMaster = True
                    Globals.gobjMDI.pnlProgress.Visible = False
                Else
                    Globals.gblnSkipScriptDownload = True
                    Globals.gobjMDI.pnlProgress.Visible = False
                End If

                ' Both controls get the same per-user folder under the startup path, built from
                ' UserFolderPrefix and the user id.
                LoginBackOfficeIdControl.User.FilePath = Application.StartupPath & StringTable.UserFolderPrefix & Globals.gobjLoginDetails.UserId
                ZALRORO.User.FilePath = Application.StartupPath & StringTable.UserFolderPrefix & Globals.gobjLoginDetails.UserId

                ' When either ZALRORO flag is set, the master, scrip and indices databases are
                ' copied and opened locally. State handlers are attached only to connections that
                ' exist, and the colour settings are told which mode is in use.
                If Globals.gblnZALROROEnabled OrElse Globals.gblnZALROROTransaction Then
                    Globals.gobjMDI.CopyDataBases(StringTable.DbMasterSource, StringTable.DbMasterTarget, Globals.gconMaster, True, -1, True)
                    Globals.gobjMDI.CopyDataBases(StringTable.DbScripSource, StringTable.DbScripTarget, Globals.gconScrip, False, -1, True)
                    Globals.gobjMDI.CopyDataBases(StringTable.DbIndicesSource, StringTable.DbIndicesTarget, Globals.gconIndices, False, -1, True)
                    Globals.OpenLocalTables()
                    Globals.LoadLocalMasters()
                    If Globals.gconMaster IsNot Nothing Then AddHandler Globals.gconMaster.StateChange, AddressOf Globals.MasterConnection_StateChange
                    If Globals.gconScrip IsNot Nothing Then AddHandler Globals.gconScrip.StateChange, AddressOf Globals.ScripConnection_StateChange
                    If Globals.gconIndices IsNot Nothing Then AddHandler Globals.gconIndices.StateChange, AddressOf Globals.IndicesConnection_StateChange
                    MyColorConfiguration.ColorSettingInfo.IS_ZALRORO = True
                Else
                    MyColorConfiguration.ColorSettingInfo.IS_ZALRORO = False
                End If

                ' An administrator with either ZALRORO flag is refused. The inputs, plain
                ' passwords and secure strings are cleared, and the progress panel and thread are
                ' stopped before leaving.
                If Globals.gobjLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Globals.gblnZALROROTransaction OrElse Globals.gblnZALROROEnabled) Then
                    CommonDialog.MyMessage.Show(StringTable.MsgAdminNotAllowed, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Information)
                    txtLoginId.Text = StringTable.EmptyText
                    txtPassword.Text = StringTable.EmptyText
                    txtTransactionPassword.Text = StringTable.EmptyText
                    CType(MyBase.Owner, frmMDI).pnlProgress.Visible = False
                    Globals.gthrProgress.Abort()
                    Globals.gthrProgress = Nothing
                    strPassword = String.Empty
                    strTransactionPassword = String.Empty
                    mobjPassword.Clear()
                    mobjTransactionPassword.Clear()
                    mstrPasswordText = StringTable.EmptyText
                    mstrTransactionPasswordText = StringTable.EmptyText
                    Exit Sub
                End If

                Dim arrCategories(), arrCategoryParts() As String
                Dim intCategory, intCategoryField, intCategoryExchange, intCategoryValue, intIndicesRecord As Integer
                Dim arrIndexIds(), arrIndexSources(), arrIndexSegments(), arrIndexLabels(), arrIndexNames(), arrIndexPositions() As String
                Dim intIndexCount, intNextRecord As Integer
                Dim strAdminFlag As String
                Dim blnExchangeRights As Boolean
                Dim frmMarketWatchList As frmListMarketWatch
                Dim objOpenedCount As Object
                Dim readerMultiLeg As AppSettingsReader
                Dim arrMappings() As String
                Dim strMappingText As String
                Dim drMapping As DataRow
                Dim intMapping As Integer

                Try
                    ' The speculative, rights, pro-client, client-code, institutional and mapping
                    ' steps share one Try with an empty Catch. An error stops the steps after it
                    ' but not the login: a bad pro-client value, for example, leaves the client
                    ' code and institutional flag unset. A blank speculative field keeps the
                    ' previous value.
                    If objLoginRecord.getField(1, 9).Trim() <> StringTable.EmptyText Then
                        Globals.gblnSpeculativeUser = CBool(objLoginRecord.getField(1, 9))
                        OrderEntry.BuySellCashControl.SpeculativeUser = Globals.gblnSpeculativeUser
                        OrderEntry.BuySellFuturesControl.SpeculativeUser = Globals.gblnSpeculativeUser
                    End If
                    ' Rights are read only when numeric. Each mask has a single bit set: bit 41
                    ' allows basket orders and bit 42 spread orders. A rights value of
                    ' 2199023255552 alone, for example, allows baskets but not spreads.
                    If objLoginRecord.getField(1, 13).Trim() <> StringTable.EmptyText AndAlso IsNumeric(objLoginRecord.getField(1, 13).Trim()) Then
                        Globals.glngUserRights = Long.Parse(objLoginRecord.getField(1, 13))
                        If (Globals.glngUserRights And 2199023255552L) <> 0L Then
                            Globals.gblnAllowBasketOrder = True
                        Else
                            Globals.gblnAllowBasketOrder = False
                        End If
                        If (Globals.glngUserRights And 4398046511104L) <> 0L Then
                            Globals.gblnAllowSpreadOrder = True
                        Else
                            Globals.gblnAllowSpreadOrder = False
                        End If
                    End If
                    Globals.gblnProClient = CBool(objLoginRecord.getField(1, 10))
                    OrderEntry.BuySellFuturesControl.PRO_CLIENT_INDICATOR = Globals.gblnProClient
                    OrderEntry.BuySellCashControl.DefaultProClient = Globals.gblnProClient
                    frmQuoteOrderEntry.DefaultProClient = Globals.gblnProClient
                    If objLoginRecord.getField(1, 11) IsNot Nothing AndAlso objLoginRecord.getField(1, 11).Trim().Length > 0 Then Globals.gstrClientCode = objLoginRecord.getField(1, 11).Trim()
                    Globals.gblnInstitutional = CBool(objLoginRecord.getField(1, 12))

                    strMappingText = StringTable.EmptyText
                    ' The client mapping file has the form head^list, where the list is
                    ' tilde-separated and its first entry is skipped. Each later entry is
                    ' code|name|exchange|market|segment. For example head^x~C1|N1|1|2|3 gives one
                    ' row. A file without a caret throws on arrMappings(1), and the empty Catch
                    ' ends the block.
                    If File.Exists(Application.StartupPath & StringTable.UserFolderPrefix & Globals.gobjLoginDetails.UserId & StringTable.ClientMappingFileSuffix) Then
                        strMappingText = File.ReadAllText(Application.StartupPath & StringTable.UserFolderPrefix & Globals.gobjLoginDetails.UserId & StringTable.ClientMappingFileSuffix)
                        If strMappingText <> StringTable.EmptyText And strMappingText IsNot Nothing Then
                            arrMappings = strMappingText.Split("^"c)
                            arrMappings = arrMappings(1).Split("~"c)
                            If arrMappings IsNot Nothing Then
                                Globals.gdtClientMapping = New DataTable()
                                Globals.gdtClientMapping.Columns.Add(StringTable.ColClientCode)
                                Globals.gdtClientMapping.Columns.Add(StringTable.ColClientName)
                                Globals.gdtClientMapping.Columns.Add(StringTable.ColExchange)
                                Globals.gdtClientMapping.Columns.Add(StringTable.ColMarket)
                                Globals.gdtClientMapping.Columns.Add(StringTable.ColSegment)
                                For intMapping = 1 To arrMappings.Length - 1
                                    drMapping = Globals.gdtClientMapping.NewRow()
                                    drMapping(StringTable.ColClientCode) = arrMappings(intMapping).Split("|"c)(0)
                                    drMapping(StringTable.ColClientName) = arrMappings(intMapping).Split("|"c)(1)
                                    drMapping(StringTable.ColExchange) = arrMappings(intMapping).Split("|"c)(2)
                                    drMapping(StringTable.ColMarket) = arrMappings(intMapping).Split("|"c)(3)
                                    drMapping(StringTable.ColSegment) = arrMappings(intMapping).Split("|"c)(4)
                                    Globals.gdtClientMapping.Rows.Add(drMapping)
                                Next
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' A missing or unreadable save-transaction-password setting is logged, and the
                    ' flag stays false.
                    blnSaveTransactionPassword = CBool(readerSettings.GetValue(StringTable.CfgKeySaveTransactionPassword, GetType(Boolean)))
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog(StringTable.LogSaveTransactionPasswordError)
                End Try

                Globals.gobjLoginDetails.InstitutionalClient = Globals.gblnInstitutional
                ' Globals keeps the trimmed passwords for later requests. The transaction password
                ' is replaced by StringTable.DefaultTransactionPassword unless saving it is
                ' enabled.
                Globals.gstrPassword = strPassword.Trim()
                Globals.gstrTransactionPassword = strTransactionPassword.Trim()
                If Not blnSaveTransactionPassword Then Globals.gstrTransactionPassword = StringTable.DefaultTransactionPassword

                ' A record at index 5 carries a password notice in field 0 and its text in field
                ' 1, and the form is hidden first. An expiry intimation only informs. An expired
                ' password or a first-time login needs ShowChangePassword to succeed, and a
                ' refusal ends the attempt there. Any other value, or no such record, marks the
                ' login complete.
                If objLoginRecord.numberOfRecords() > 5 Then
                    MyBase.Hide()
                    If objLoginRecord.getField(5, 0) = Constants.General.PasswordExpiryIntimation Then
                        blnLoginComplete = True
                        MessageBox_Show(Me, objLoginRecord.getField(5, 1).ToString(), Globals.gstrAppTitle, Text, MessageBoxIcon.Asterisk)
                    ElseIf objLoginRecord.getField(5, 0) = Constants.General.PasswordExpired Then
                        CType(MyBase.Owner, frmMDI).pnlProgress.Visible = False
                        MessageBox_Show(Me, objLoginRecord.getField(5, 1).ToString(), Globals.gstrAppTitle, Text, MessageBoxIcon.Asterisk)
                        If Not Me.ShowChangePassword(True) Then
                            blnLoginComplete = False
                            Exit Sub
                        End If
                        blnLoginComplete = True
                    ElseIf objLoginRecord.getField(5, 0) = Constants.General.FirstTimeLogIn Then
                        CType(MyBase.Owner, frmMDI).pnlProgress.Visible = False
                        MessageBox_Show(Me, objLoginRecord.getField(5, 1).ToString(), Globals.gstrAppTitle, Text, MessageBoxIcon.Asterisk)
                        If Not Me.ShowChangePassword(True) Then
                            blnLoginComplete = False
                            Exit Sub
                        End If
                        blnLoginComplete = True
                    Else
                        blnLoginComplete = True
                    End If
                Else
                    blnLoginComplete = True
                End If

                ' Record 4 field 0 equal to YesValue marks the user as having sub users, unless
                ' sub users are disabled globally.
                Globals.gobjLoginDetails.HasSubUsers = False
                If Not Globals.gblnDisableSubUsers Then
                    If objLoginRecord.getField(4, 0).Trim() = StringTable.YesValue Then
                        Globals.gobjLoginDetails.HasSubUsers = True
                        blnHasSubUsers = True
                    End If
                End If

                Globals.gobjLoginDetails.UserLoginId = UCase(Trim(txtLoginId.Text))
                Globals.gstrBackOfficeId = objLoginRecord.getField(1, 4)
                ' A non-empty field (0,23) sets the market watch limit used to cap the counts
                ' below.
                If objLoginRecord.getField(0, 23) <> StringTable.EmptyText Then Globals.gintMaxMarketWatch = CInt(objLoginRecord.getField(0, 23))
                Globals.ghtOpenForms = New Hashtable()

                Dim strReportColumn As String
                ' Non-administrators get fresh report column and filter tables holding one default
                ' column entry.
                If Not (Globals.gobjLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR) Then
                    Globals.ghtReportColumns = New Hashtable()
                    Globals.ghtReportFilters = New Hashtable()
                    strReportColumn = StringTable.ReportColumnValue
                    If Not Globals.ghtReportColumns.ContainsKey(StringTable.ReportColumnKey) Then Globals.ghtReportColumns.Add(StringTable.ReportColumnKey, strReportColumn)
                End If

                Dim alNormalMW, alArbitrageMW, alSpreadMW As ArrayList
                Dim objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
                Dim objMWController As ZALRORO.LocalMarketWatch.MarketWatchController
                Dim intArbitrageOffset As Integer
                Dim arrMWIds() As String
                Dim intMWPosition, intMWId As Integer
                ' For server market watches, record 2 field 0 is the count N, followed by an id,
                ' type, name triple per watch at fields 3i+1 to 3i+3. Type 1 goes to the normal
                ' collection, 2 to arbitrage and 3 to spread. Every entry that is not type 1
                ' lowers gintMarketWatchCount, so it ends as the number of type 1 watches, capped
                ' at gintMaxMarketWatch. For example, N = 3 with types 1, 2, 1 gives 2.
                If Not Globals.gblnUseLocalMarketWatch Then
                    If objLoginRecord.numberOfRecords() > 2 Then
                        Globals.gintMarketWatchCount = CInt(objLoginRecord.getField(2, 0))
                        Globals.gcolMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatchCollection()
                        Globals.gcolArbitrageMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatchCollection()
                        Globals.gcolSpreadMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatchCollection()
                        alNormalMW = New ArrayList()
                        alArbitrageMW = New ArrayList()
                        alSpreadMW = New ArrayList()
                        For intIndex = 0 To Globals.gintMarketWatchCount - 1
                            objMarketWatch = New ZALRORO.LocalMarketWatch.MarketWatch()
                            objMarketWatch.Id = CInt(objLoginRecord.getField(2, intIndex * 3 + 1))
                            objMarketWatch.Type = objLoginRecord.getField(2, intIndex * 3 + 2)
                            objMarketWatch.Name = objLoginRecord.getField(2, intIndex * 3 + 3)
                            If objMarketWatch.Type = 1 Then
                                Globals.gcolMarketWatch.Add(objMarketWatch)
                                ' Each entry stores the original server position and the id,
                                ' joined by StringTable.CommaText, which the split below uses too.
                                alNormalMW.Add(intIndex & StringTable.CommaText & objMarketWatch.Id)
                            ElseIf objMarketWatch.Type = 2 Then
                                Globals.gcolArbitrageMarketWatch.Add(objMarketWatch)
                                alArbitrageMW.Add(intIndex & StringTable.CommaText & objMarketWatch.Id)
                                Globals.gintMarketWatchCount = Globals.gintMarketWatchCount - 1
                            ElseIf objMarketWatch.Type = 3 Then
                                Globals.gcolSpreadMarketWatch.Add(objMarketWatch)
                                alSpreadMW.Add(intIndex & StringTable.CommaText & objMarketWatch.Id)
                                Globals.gintMarketWatchCount = Globals.gintMarketWatchCount - 1
                            Else
                                Globals.gintMarketWatchCount = Globals.gintMarketWatchCount - 1
                            End If
                        Next
                        If Globals.gintMarketWatchCount > Globals.gintMaxMarketWatch Then Globals.gintMarketWatchCount = Globals.gintMaxMarketWatch

                        ' The server collection and the local-database collection are both handed
                        ' to ServerMWToLDBMWController so the two can be matched.
                        ZALRORO.ServerMWToLDBMWController.mobjServerMWCollection = Globals.gcolMarketWatch
                        objMWController = New ZALRORO.LocalMarketWatch.MarketWatchController(Globals.gobjLoginDetails.UserId, Globals.gconMarketWatch, 0)
                        ZALRORO.ServerMWToLDBMWController.mobjLDBMWCollection = objMWController.MarketWatchCollection

                        ' After the 3N triple fields come N pairs of arbitrage percentage and
                        ' arbitrage type, indexed by each watch's original position. With N = 2
                        ' the offset is 6, so the watch at position 1 reads fields 9 and 10, and
                        ' position 0 reads 7 and 8.
                        intArbitrageOffset = CInt(objLoginRecord.getField(2, 0)) * 3
                        For intCount As Integer = 0 To alNormalMW.Count - 1
                            objMarketWatch = Nothing
                            intMWPosition = 0
                            intMWId = 0
                            ' The stored entry splits back into position and id. The watch is
                            ' looked up by id in its own collection, and an id not found there is
                            ' skipped.
                            arrMWIds = CStr(alNormalMW(intCount)).Split({StringTable.CommaText}, StringSplitOptions.None)
                            intMWPosition = CInt(arrMWIds(0))
                            intMWId = CInt(arrMWIds(1))
                            objMarketWatch = Globals.gcolMarketWatch.MarketWatch(intMWId)
                            If objMarketWatch IsNot Nothing Then
                                objMarketWatch.ArbitragePercentage = objLoginRecord.getField(2, intArbitrageOffset + intMWPosition * 2 + 1)
                                objMarketWatch.ArbitrageMWType = objLoginRecord.getField(2, intArbitrageOffset + intMWPosition * 2 + 2)
                            End If
                        Next
                        ' Arbitrage watches read their pair from the same offset by their original
                        ' position.
                        For intCount As Integer = 0 To alArbitrageMW.Count - 1
                            objMarketWatch = Nothing
                            intMWPosition = 0
                            intMWId = 0
                            arrMWIds = CStr(alArbitrageMW(intCount)).Split({StringTable.CommaText}, StringSplitOptions.None)
                            intMWPosition = CInt(arrMWIds(0))
                            intMWId = CInt(arrMWIds(1))
                            objMarketWatch = Globals.gcolArbitrageMarketWatch.MarketWatch(intMWId)
                            If objMarketWatch IsNot Nothing Then
                                objMarketWatch.ArbitragePercentage = objLoginRecord.getField(2, intArbitrageOffset + intMWPosition * 2 + 1)
                                objMarketWatch.ArbitrageMWType = objLoginRecord.getField(2, intArbitrageOffset + intMWPosition * 2 + 2)
                            End If
                        Next
                        ' Spread watches use the same position-based pairs.
                        For intCount As Integer = 0 To alSpreadMW.Count - 1
                            objMarketWatch = Nothing
                            intMWPosition = 0
                            intMWId = 0
                            arrMWIds = CStr(alSpreadMW(intCount)).Split({StringTable.CommaText}, StringSplitOptions.None)
                            intMWPosition = CInt(arrMWIds(0))
                            intMWId = CInt(arrMWIds(1))
                            objMarketWatch = Globals.gcolSpreadMarketWatch.MarketWatch(intMWId)
                            If objMarketWatch IsNot Nothing Then
                                objMarketWatch.ArbitragePercentage = objLoginRecord.getField(2, intArbitrageOffset + intMWPosition * 2 + 1)
                                objMarketWatch.ArbitrageMWType = objLoginRecord.getField(2, intArbitrageOffset + intMWPosition * 2 + 2)
                            End If
                        Next
                    End If
                End If

                ' The please-wait window is borderless, owned by the main form and kept off the
                ' taskbar. It stays up while the rest of the setup runs and is closed once the
                ' hidden list windows exist.
                objMDI = CType(MyBase.Owner, frmMDI)
                Globals.gfrmPleaseWait = New PleaseWait()
                Globals.gfrmPleaseWait.Owner = objMDI
                Globals.gfrmPleaseWait.FormBorderStyle = FormBorderStyle.None
                Globals.gfrmPleaseWait.ShowInTaskbar = False
                Globals.gfrmPleaseWait.Show()

                Dim strServerField As String
                Dim readerSocket As AppSettingsReader
                Dim arrZalvitroParts() As String
                Dim arrNseParts() As String
                ' Record 0 fields from index 3 onward carry server endpoints and switches. A blank
                ' field keeps the current value, and an error on one field is logged with its
                ' index without stopping the loop. Indexes 18 to 22, and any beyond 26, are not
                ' used here.
                If objLoginRecord.getRecord(0).Length > 3 Then
                    Try
                        ' The socket timeout from config is taken only when it is a positive
                        ' integer; anything else, or a missing key, keeps the current value.
                        readerSocket = New AppSettingsReader()
                        strServerField = CStr(readerSocket.GetValue(StringTable.CfgKeySocketTimeout, GetType(String)))
                        If IsNumeric(strServerField) AndAlso CInt(strServerField) > 0 Then Globals.gintSocketTimeout = CInt(strServerField)
                    Catch ex As Exception
                    End Try

                    For intIndex = 3 To objLoginRecord.getRecord(0).Length - 1
                        Try
                            strServerField = StringTable.EmptyText
                            strServerField = objLoginRecord.getField(0, intIndex).Trim()
                            If strServerField <> StringTable.EmptyText Then
                                Select Case intIndex
                                    Case 3
                                        Globals.gobjConnection.SERVER = strServerField
                                    Case 4
                                        Globals.gstrFeedServer = strServerField
                                    Case 5
                                        Globals.gstrFeedPort = strServerField
                                    Case 7
                                        Globals.gstrOrderServerPort = strServerField
                                    Case 6
                                        Globals.gstrOrderServer = strServerField
                                    Case 8
                                        Globals.gstrBackupServer = strServerField
                                    Case 9
                                        ' Field 9 is a port appended to the backup server with
                                        ' PortSeparator. This happens only when the backup value
                                        ' has no comma after its first character and no separator
                                        ' yet. A backup host hostA with port 9000 therefore
                                        ' becomes hostA, the separator, then 9000.
                                        If Globals.gstrBackupServer IsNot Nothing AndAlso Globals.gstrBackupServer.IndexOf(StringTable.CommaText) <= 0 AndAlso Not Globals.gstrBackupServer.IndexOf(StringTable.PortSeparator) > 0 Then
                                            Globals.gstrBackupServer = Globals.gstrBackupServer & StringTable.PortSeparator & strServerField
                                        End If
                                    Case 10
                                        Globals.gstrNewsServer = strServerField
                                    Case 11
                                        Globals.gstrNewsPort = strServerField
                                    Case 12
                                        Globals.gstrChartServer = strServerField
                                    Case 13
                                        Globals.gstrChartPort = strServerField
                                    Case 14
                                        Globals.gstrReportServer = strServerField
                                    Case 15
                                        Globals.gstrReportPort = strServerField
                                    Case 16
                                        ' Alerts are on only for YESNO_Y; any other non-blank text
                                        ' turns them off.
                                        If strServerField = Constants.General.YESNO_Y Then
                                            Globals.gblnEnableAlerts = True
                                        Else
                                            Globals.gblnEnableAlerts = False
                                        End If
                                    Case 17
                                        ' Field 17 is passed whole to SetExchangeTimings.
                                        Globals.SetExchangeTimings(strServerField)
                                    Case 23
                                        Globals.gintOrderLimit = CInt(strServerField)
                                    Case 24
                                        Globals.gintTradeLimit = CInt(strServerField)
                                    Case 25
                                        ' The settlement starts from the equity segment of its
                                        ' exchange and disabled before the field is examined;
                                        ' YESNO_Y enables it with those defaults.
                                        Globals.gobjZalvitroSettlement.Exchange = Constants.General.EX_ZALVITRO
                                        Globals.gobjZalvitroSettlement.Market = StringTable.EquityMarketName
                                        Globals.gobjZalvitroSettlement.ExchangeValue = Constants.General.EX_ZALVITRO_VALUE
                                        Globals.gobjZalvitroSettlement.SegmentValue = Constants.General.SGT_EQUITY_VALUE
                                        Globals.gobjZalvitroSettlement.Enabled = False
                                        If strServerField = Constants.General.YESNO_Y Then
                                            Globals.gobjZalvitroSettlement.Enabled = True
                                        Else
                                            Globals.gobjZalvitroSettlement.Enabled = False
                                            ' A value other than Y in the form
                                            ' "exchange^market^exchangeValue^segmentValue" enables
                                            ' ZALVITRO settlement with those parts replacing the equity
                                            ' defaults. It needs at least two parts; any other
                                            ' text leaves settlement disabled.
                                            If strServerField.Length > 1 Then
                                                arrZalvitroParts = strServerField.Split("^"c)
                                                If arrZalvitroParts IsNot Nothing AndAlso arrZalvitroParts.Length > 1 Then
                                                    Globals.gobjZalvitroSettlement.Enabled = True
                                                    For intField = 0 To arrZalvitroParts.Length - 1
                                                        Select Case intField
                                                            Case 0
                                                                Globals.gobjZalvitroSettlement.Exchange = arrZalvitroParts(intField)
                                                            Case 1
                                                                Globals.gobjZalvitroSettlement.Market = arrZalvitroParts(intField)
                                                            Case 2
                                                                Globals.gobjZalvitroSettlement.ExchangeValue = arrZalvitroParts(intField)
                                                            Case 3
                                                                Globals.gobjZalvitroSettlement.SegmentValue = arrZalvitroParts(intField)
                                                        End Select
                                                    Next
                                                End If
                                            End If
                                        End If
                                    Case 26
                                        ' NSE settlement follows the same defaults and the same
                                        ' YESNO_Y rule as the ZALVITRO field.
                                        Globals.gobjNseSettlement.Exchange = Constants.General.EX_NSE
                                        Globals.gobjNseSettlement.Market = StringTable.EquityMarketName
                                        Globals.gobjNseSettlement.ExchangeValue = Constants.General.EX_NSE_VALUE
                                        Globals.gobjNseSettlement.SegmentValue = Constants.General.SGT_EQUITY_VALUE
                                        Globals.gobjNseSettlement.Enabled = False
                                        If strServerField = Constants.General.YESNO_Y Then
                                            Globals.gobjNseSettlement.Enabled = True
                                        Else
                                            Globals.gobjNseSettlement.Enabled = False
                                            ' Same rule as the ZALVITRO field:
                                            ' "exchange^market^exchangeValue^segmentValue" with
                                            ' two or more parts enables NSE settlement with those
                                            ' overrides.
                                            If strServerField.Length > 1 Then
                                                arrNseParts = strServerField.Split("^"c)
                                                If arrNseParts IsNot Nothing AndAlso arrNseParts.Length > 1 Then
                                                    Globals.gobjNseSettlement.Enabled = True
                                                    For intField = 0 To arrNseParts.Length - 1
                                                        Select Case intField
                                                            Case 0
                                                                Globals.gobjNseSettlement.Exchange = arrNseParts(intField)
                                                            Case 1
                                                                Globals.gobjNseSettlement.Market = arrNseParts(intField)
                                                            Case 2
                                                                Globals.gobjNseSettlement.ExchangeValue = arrNseParts(intField)
                                                            Case 3
                                                                Globals.gobjNseSettlement.SegmentValue = arrNseParts(intField)
                                                        End Select
                                                    Next
                                                End If
                                            End If
                                        End If
                                End Select
                            End If
                        Catch ex As Exception
                            Infrastructure.Logger.WriteLog(StringTable.LogServerFieldError & CStr(intIndex))
                        End Try
                    Next
                End If

                ' With at least five records, the EMS header moves to record 6 when record 5 holds
                ' an expiry intimation, an expired password or a first-time login notice;
                ' otherwise it stays at record 5.
                If Not objLoginRecord.numberOfRecords() < 5 Then
                    If Not (objLoginRecord.getField(5, 0) <> Constants.General.PasswordExpiryIntimation AndAlso objLoginRecord.getField(5, 0) <> Constants.General.PasswordExpired) OrElse objLoginRecord.getField(5, 0) = Constants.General.FirstTimeLogIn Then
                        intEmsRecord = 6
                    Else
                        intEmsRecord = 5
                    End If
                End If

                ' EMS header: field 0 is the number of exchange records that follow, and fields 1
                ' to 3 are the largest exchange, market and segment ids, used as array upper
                ' bounds. Each dimension therefore holds one more element than its bound, and the
                ' limits array has three slots in its last dimension.
                If Not objLoginRecord.numberOfRecords() < intEmsRecord Then
                    intEmsCount = CInt(objLoginRecord.getField(intEmsRecord, 0))
                    Dim arrExchangeIds(CInt(objLoginRecord.getField(intEmsRecord, 1))) As Integer
                    Dim arrMarketIds(CInt(objLoginRecord.getField(intEmsRecord, 1)), CInt(objLoginRecord.getField(intEmsRecord, 2))) As Integer
                    Dim arrSegmentIds(CInt(objLoginRecord.getField(intEmsRecord, 1)), CInt(objLoginRecord.getField(intEmsRecord, 2)), CInt(objLoginRecord.getField(intEmsRecord, 3))) As Integer
                    Dim arrSegmentLimits(CInt(objLoginRecord.getField(intEmsRecord, 1)), CInt(objLoginRecord.getField(intEmsRecord, 2)), 2) As Integer
                    Dim intMaxMarkets As Integer = CInt(objLoginRecord.getField(intEmsRecord, 2))
                    Dim intMaxSegments As Integer = CInt(objLoginRecord.getField(intEmsRecord, 3))
                    Globals.gobjEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
                    Globals.gobjEMS.InitializeEMS(arrExchangeIds, arrMarketIds, arrSegmentIds, intMaxMarkets, intMaxSegments, arrSegmentLimits)
                    If objLoginRecord.numberOfRecords() >= objLoginRecord.getField(intEmsRecord, 0) + intEmsRecord Then
                        ' Each following record is an exchange id followed by entries of the form
                        ' market^segment^segment. For a record of 1 and 2^3^4, exchange 1, market
                        ' 2 under it, and segments 3 and 4 under that are marked valid. Ids above
                        ' the header bounds throw into the outer Catch.
                        For intIndex = intEmsRecord + 1 To CInt(objLoginRecord.getField(intEmsRecord, 0) + intEmsRecord)
                            intExchangeId = CInt(objLoginRecord.getField(intIndex, 0))
                            Globals.gobjEMS.ValidExhangeIDs(intExchangeId) = intExchangeId
                            For intMarketField = 1 To objLoginRecord.numberOfFields(intIndex) - 1
                                arrSegmentParts = objLoginRecord.getField(intIndex, intMarketField).Split("^"c)
                                Globals.gobjEMS.ValidMarketIDs(intExchangeId, CInt(arrSegmentParts(0))) = CInt(arrSegmentParts(0))
                                For intField = 1 To arrSegmentParts.Length - 1
                                    Globals.gobjEMS.ValidSegmentIDs(intExchangeId, CInt(arrSegmentParts(0)), CInt(arrSegmentParts(intField))) = CInt(arrSegmentParts(intField))
                                Next
                            Next
                        Next
                    End If
                End If

                ' The category list from field (1,16) is comma-separated entries of the form
                ' exchange^category^market^market. For example 1^5^2^3 sets ValidExMktCat(1,2,5)
                ' to 2 and ValidExMktCat(1,3,5) to 3.
                arrCategories = Globals.gstrCategoryExchMkt.Split(","c)
                For intCategory = 0 To arrCategories.Length - 1
                    arrCategoryParts = arrCategories(intCategory).Split("^"c)
                    intCategoryExchange = CInt(arrCategoryParts(0))
                    intCategoryValue = CInt(arrCategoryParts(1))
                    For intCategoryField = 2 To arrCategoryParts.Length - 1
                        Globals.gobjEMS.ValidExMktCat(intCategoryExchange, CInt(arrCategoryParts(intCategoryField)), intCategoryValue) = CInt(arrCategoryParts(intCategoryField))
                    Next
                Next

                ' The three records after the exchange records list exchange, market and segment
                ' names. Each array has one slot more than its field count, with SelectText at
                ' index 0, so three names give four entries.
                If Not objLoginRecord.numberOfRecords() < intEmsCount + intEmsRecord + 1 Then
                    Globals.gobjEMS.EXCHANGES = New String(objLoginRecord.numberOfFields(intEmsCount + intEmsRecord + 1)) {}
                    Globals.gobjEMS.EXCHANGES(0) = StringTable.SelectText
                    For intColumn As Integer = 0 To objLoginRecord.numberOfFields(intEmsCount + intEmsRecord + 1) - 1
                        Globals.gobjEMS.EXCHANGES(intColumn + 1) = objLoginRecord.getField(intEmsCount + intEmsRecord + 1, intColumn).Trim()
                    Next
                End If
                If Not objLoginRecord.numberOfRecords() < intEmsCount + intEmsRecord + 2 Then
                    Globals.gobjEMS.MARKETS = New String(objLoginRecord.numberOfFields(intEmsCount + intEmsRecord + 2)) {}
                    Globals.gobjEMS.MARKETS(0) = StringTable.SelectText
                    For intColumn As Integer = 0 To objLoginRecord.numberOfFields(intEmsCount + intEmsRecord + 2) - 1
                        Globals.gobjEMS.MARKETS(intColumn + 1) = objLoginRecord.getField(intEmsCount + intEmsRecord + 2, intColumn).Trim()
                    Next
                End If
                If Not objLoginRecord.numberOfRecords() < intEmsCount + intEmsRecord + 3 Then
                    Globals.gobjEMS.SEGMENTS = New String(objLoginRecord.numberOfFields(intEmsCount + intEmsRecord + 3)) {}
                    Globals.gobjEMS.SEGMENTS(0) = StringTable.SelectText
                    For intColumn As Integer = 0 To objLoginRecord.numberOfFields(intEmsCount + intEmsRecord + 3) - 1
                        Globals.gobjEMS.SEGMENTS(intColumn + 1) = objLoginRecord.getField(intEmsCount + intEmsRecord + 3, intColumn).Trim()
                    Next
                End If

                Try
                    ' Certificate messages are shown from a background task, and the login
                    ' continues without waiting for it. Each comma-separated entry is
                    ' exchangeId^marketId^days^status and needs at least four parts. Status
                    ' ZeroValue means expired when the days text contains the marker and expiring
                    ' otherwise; any other status reports the days and the status text.
                    Task.Factory.StartNew(Sub()
                                              If Globals.gstrDealerCertExpiry IsNot Nothing Then
                                                  Dim arrCertificates() As String = Globals.gstrDealerCertExpiry.Split(","c)
                                                  Dim arrCertParts() As String
                                                  Dim strMessage, strExchangeId, strMarketId, strStatus, strDays, strExchange, strMarket As String
                                                  Dim intCertificate As Integer
                                                  For intCertificate = 0 To arrCertificates.Length - 1
                                                      arrCertParts = arrCertificates(intCertificate).Split("^"c)
                                                      If arrCertParts.Length > 3 Then
                                                          strExchangeId = arrCertParts(0)
                                                          strMarketId = arrCertParts(1)
                                                          strDays = arrCertParts(2)
                                                          strStatus = arrCertParts(3)
                                                          strExchange = Globals.gobjEMS.GetExchangeString(strExchangeId)
                                                          strMarket = Globals.gobjEMS.GetMarketString(strMarketId)
                                                          If strStatus = StringTable.ZeroValue Then
                                                              If strDays.Contains(StringTable.CertExpiredMarker) Then
                                                                  strDays = StringTable.CertExpiredText
                                                                  strMessage = StringTable.CertMessagePrefix & strExchange & StringTable.SpaceText & strMarket & StringTable.SpaceText & strDays & StringTable.CertExpiredSuffix
                                                              Else
                                                                  strDays = StringTable.CertExpiringText
                                                                  strMessage = StringTable.CertMessagePrefix & strExchange & StringTable.SpaceText & strMarket & StringTable.SpaceText & strDays & StringTable.CertExpiringSuffix
                                                              End If
                                                          Else
                                                              strMessage = StringTable.CertMessagePrefix & strExchange & StringTable.SpaceText & strMarket & StringTable.SpaceText & strDays & StringTable.SpaceText & strStatus & StringTable.CertDaysSuffix
                                                          End If
                                                          MessageBox_Show(Me, strMessage, StringTable.CertExpiryTitle, Text, MessageBoxIcon.Asterisk)
                                                      End If
                                                  Next
                                              End If
                                          End Sub)
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog(StringTable.LogCertExpiryError & ex.Message)
                End Try

                ' Indices come from up to eight consecutive records starting four past the last
                ' EMS name record: ids, sources, segments, labels, names, positions, values and
                ' changes. intNextRecord counts one plus each record present and then adds
                ' intIndicesRecord. With intEmsRecord 5 and two exchange records, intIndicesRecord
                ' is 11, and with all eight present intNextRecord is 20.
                Globals.LoadIndicesSettings()
                arrIndexIds = Nothing
                arrIndexSources = Nothing
                arrIndexSegments = Nothing
                arrIndexLabels = Nothing
                arrIndexNames = Nothing
                arrIndexPositions = Nothing
                intIndexCount = 0
                intNextRecord = 1
                intIndicesRecord = intEmsCount + intEmsRecord + 4
                Globals.gobjScriptMaster.gobjIndicesByName = Nothing
                Globals.gobjScriptMaster.gobjIndicesById = Nothing
                Globals.gobjScriptMaster.gobjIndicesByLabel = Nothing
                ' The lookup tables were set to Nothing above and are recreated only when index
                ' records exist, so a reply without them leaves no indices from an earlier login.
                If objLoginRecord.numberOfRecords() > intIndicesRecord Then
                    Globals.gobjScriptMaster.gobjIndicesByName = New Hashtable()
                    Globals.gobjScriptMaster.gobjIndicesById = New Hashtable()
                    Globals.galIndexNames = New ArrayList()
                    Globals.gobjScriptMaster.gobjIndicesByLabel = New Hashtable()
                    Globals.galIndexLabels = New ArrayList()
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 0 Then
                    arrIndexIds = objLoginRecord.getRecord(intIndicesRecord + 0)
                    intNextRecord = intNextRecord + 1
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 1 Then
                    arrIndexSources = objLoginRecord.getRecord(intIndicesRecord + 1)
                    intNextRecord = intNextRecord + 1
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 2 Then
                    arrIndexSegments = objLoginRecord.getRecord(intIndicesRecord + 2)
                    intNextRecord = intNextRecord + 1
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 3 Then
                    arrIndexLabels = objLoginRecord.getRecord(intIndicesRecord + 3)
                    intNextRecord = intNextRecord + 1
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 4 Then
                    arrIndexNames = objLoginRecord.getRecord(intIndicesRecord + 4)
                    intNextRecord = intNextRecord + 1
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 5 Then
                    arrIndexPositions = objLoginRecord.getRecord(intIndicesRecord + 5)
                    intNextRecord = intNextRecord + 1
                End If
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 6 Then
                    arrIndexValues = objLoginRecord.getRecord(intIndicesRecord + 6)
                    intNextRecord = intNextRecord + 1
                End If
                ' Values and changes are kept only when the changes record exists; without it,
                ' both are dropped even when a values record arrived.
                If objLoginRecord.numberOfRecords() > intIndicesRecord + 7 Then
                    arrIndexChanges = objLoginRecord.getRecord(intIndicesRecord + 7)
                    intNextRecord = intNextRecord + 1
                Else
                    arrIndexValues = Nothing
                    arrIndexChanges = Nothing
                End If
                intNextRecord = intNextRecord + intIndicesRecord

                ' The server build keeps the part before the first dot of field 0 at
                ' intNextRecord, so 12.3.4 becomes 12.
                If Not objLoginRecord.numberOfRecords() < intNextRecord Then
                    Globals.gstrServerBuild = objLoginRecord.getField(intNextRecord, 0)
                    If Globals.gstrServerBuild.Trim() <> StringTable.EmptyText Then Globals.gstrServerBuild = Globals.gstrServerBuild.Split("."c)(0)
                End If

                If arrIndexNames IsNot Nothing Then
                    If arrIndexNames.Length > 0 Then
                        ' Values and changes are dropped together when either count differs from
                        ' the names count, so an index is never paired with another index's value.
                        If Not (arrIndexValues Is Nothing OrElse arrIndexNames.Length = arrIndexValues.Length) OrElse arrIndexChanges IsNot Nothing AndAlso Not (arrIndexNames.Length = arrIndexChanges.Length) Then
                            arrIndexValues = Nothing
                            arrIndexChanges = Nothing
                        End If
                    End If
                End If

                If objLoginRecord.numberOfRecords() > intIndicesRecord Then
                    ' The id, source, segment, label and position records are expected to have at
                    ' least as many entries as the names record. A name already present is
                    ' skipped, and ids are added only once. Position TopCode maps to 1, BottomCode
                    ' to 0 and NoValue to 2; any other code keeps the object's default.
                    intIndexCount = arrIndexNames.Length
                    For intIndex = 0 To intIndexCount - 1
                        If Not Globals.gobjScriptMaster.gobjIndicesByName.Contains(arrIndexNames(intIndex).Trim().ToUpper()) Then
                            Dim objIndex As New Utilities.UtilitiesHelper.Indices()
                            objIndex.Id = arrIndexIds(intIndex).Trim()
                            objIndex.Source = arrIndexSources(intIndex).Trim()
                            objIndex.Segment = arrIndexSegments(intIndex).Trim()
                            objIndex.Name = arrIndexNames(intIndex).Trim()
                            objIndex.Label = arrIndexLabels(intIndex).Trim()
                            If arrIndexValues IsNot Nothing Then objIndex.Value = arrIndexValues(intIndex).Trim()
                            If arrIndexChanges IsNot Nothing Then objIndex.ChangeValue = arrIndexChanges(intIndex).Trim()
                            If arrIndexPositions(intIndex).Trim() = StringTable.TopCode Then
                                objIndex.DisplayPosition = 1
                            ElseIf arrIndexPositions(intIndex).Trim() = StringTable.BottomCode Then
                                objIndex.DisplayPosition = 0
                            ElseIf arrIndexPositions(intIndex).Trim() = StringTable.NoValue Then
                                objIndex.DisplayPosition = 2
                            End If
                            Globals.gobjScriptMaster.gobjIndicesByName.Add(objIndex.Name.Trim().ToUpper(), objIndex)
                            Globals.galIndexNames.Add(objIndex.Name.Trim().ToUpper())
                            Globals.galIndexLabels.Add(objIndex.Label.Trim().ToUpper())
                            Globals.gobjScriptMaster.gobjIndicesByLabel.Add(objIndex.Label.Trim().ToUpper(), objIndex)
                            If Not Globals.gobjScriptMaster.gobjIndicesById.Contains(objIndex.Id.Trim().ToString()) Then Globals.gobjScriptMaster.gobjIndicesById.Add(objIndex.Id.Trim().ToString(), objIndex)
                        End If
                    Next
                    ' The name and label lists are sorted once all indices have been added.
                    If Globals.galIndexNames IsNot Nothing AndAlso Globals.galIndexNames.Count > 0 Then Globals.galIndexNames.Sort()
                    If Globals.galIndexLabels IsNot Nothing AndAlso Globals.galIndexLabels.Count > 0 Then Globals.galIndexLabels.Sort()
                End If

                ' The admin record sits at intNextRecord + 2 (record 22 in the example above):
                ' field 0 is the prefix, 1 the code, 2 the type and 3 the flag. The user is an
                ' admin when the login id equals prefix plus code. Main admin also needs the
                ' prefix to equal AdminPrefixCode and the type to equal NoValue.
                strAdminFlag = String.Empty
                If objLoginRecord.getField(intNextRecord + 2, 1) IsNot Nothing Then
                    Globals.gstrAdminCode = objLoginRecord.getField(intNextRecord + 2, 1)
                    Globals.gstrAdminPrefix = objLoginRecord.getField(intNextRecord + 2, 0)
                    If objLoginRecord.getField(intNextRecord + 2, 3) IsNot Nothing Then strAdminFlag = objLoginRecord.getField(intNextRecord + 2, 3)
                    Dim strAdminType As String
                    If Globals.gobjLoginDetails.UserLoginId = Globals.gstrAdminPrefix & Globals.gstrAdminCode Then
                        Globals.gblnIsAdminUser = True
                    Else
                        Globals.gblnIsAdminUser = False
                    End If
                    Try
                        strAdminType = objLoginRecord.getField(intNextRecord + 2, 2)
                        If Globals.gstrAdminPrefix.Trim().ToUpper() = StringTable.AdminPrefixCode AndAlso strAdminType.Trim().ToUpper() = StringTable.NoValue AndAlso Globals.gobjLoginDetails.UserLoginId = Globals.gstrAdminPrefix & Globals.gstrAdminCode Then
                            Globals.gblnIsMainAdmin = True
                        Else
                            Globals.gblnIsMainAdmin = False
                        End If
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog(StringTable.LogAdminCheckError & ex.Message)
                    End Try
                End If

                ' Record intNextRecord + 3 holds the company name shown on the main form.
                If objLoginRecord.getField(intNextRecord + 3, 0) IsNot Nothing Then Globals.gobjMDI.lblCompanyName.Text = objLoginRecord.getField(intNextRecord + 3, 0)

                blnExchangeRights = False
                ' Exchange rights are fetched only when the admin flag is YesValue, sending an
                ' empty parameter table. In the reply, records from 1 whose field 0 is 1 list
                ' allowed exchanges and the others list markets, each in fields 1 up to the
                ' second-to-last. An error is shown and the progress panel hidden, but the login
                ' goes on.
                If strAdminFlag = StringTable.YesValue Then
                    Try
                        blnExchangeRights = True
                        strRightsResponse = GetDataFromServer(StringTable.UrlExchangeRights, htRightsParams, False)
                        objVersionRecord = New RecordSplitter.RecordHelper(strRightsResponse)
                        strRightsResponse = Nothing
                        Globals.galAllowedExchanges.Clear()
                        Globals.galAllowedMarkets.Clear()
                        If CInt(objLoginRecord.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                            For intRecord As Integer = 1 To objVersionRecord.numberOfRecords() - 1
                                If objVersionRecord.getField(intRecord, 0) = 1 Then
                                    For intField = 1 To objVersionRecord.numberOfFields(intRecord) - 2
                                        Globals.galAllowedExchanges.Add(CInt(objVersionRecord.getField(intRecord, intField)))
                                    Next
                                Else
                                    For intField = 1 To objVersionRecord.numberOfFields(intRecord) - 2
                                        Globals.galAllowedMarkets.Add(CInt(objVersionRecord.getField(intRecord, intField)))
                                    Next
                                End If
                            Next
                        End If
                    Catch ex As Exception
                        CType(MyBase.Owner, frmMDI).pnlProgress.Visible = False
                        CommonDialog.MyMessage.Show(StringTable.MsgExchangeRightsError & ex.Message, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                    Finally
                        objVersionRecord = Nothing
                    End Try
                End If

                ' ZALRORO users open order, trade, position and limit tables locally. The state
                ' handler is removed before it is added, so it is attached only once. Other users
                ' load the order book, workspace, trade book and net position through Globals. The
                ' border style follows gblnToolWindow either way.
                If Globals.gblnZALROROTransaction OrElse Globals.gblnZALROROEnabled Then
                    Globals.OpenOrderTables()
                    Globals.OpenTradeTables()
                    Globals.OpenPositionTables()
                    Globals.OpenLimitTables()
                    If Globals.gconZALRORO IsNot Nothing Then
                        RemoveHandler Globals.gconZALRORO.StateChange, AddressOf Globals.ZALROROConnection_StateChange
                        AddHandler Globals.gconZALRORO.StateChange, AddressOf Globals.ZALROROConnection_StateChange
                    End If
                    If Globals.gblnToolWindow Then
                        Globals.gobjMDI.FormBorderStyle = FormBorderStyle.SizableToolWindow
                    Else
                        Globals.gobjMDI.FormBorderStyle = FormBorderStyle.None
                    End If
                Else
                    Globals.LoadOrderBook()
                    LoadUserWorkspace()
                    Globals.LoadTradeBook()
                    Globals.LoadNetPosition()
                    If Globals.gblnToolWindow Then
                        Globals.gobjMDI.FormBorderStyle = FormBorderStyle.SizableToolWindow
                    Else
                        Globals.gobjMDI.FormBorderStyle = FormBorderStyle.None
                    End If
                End If

                ' Record intNextRecord + 4 field 0 equal to DmaText marks a DMA login and hides
                ' the back office.
                If Not String.IsNullOrWhiteSpace(objLoginRecord.getField(intNextRecord + 4, 0)) AndAlso objLoginRecord.getField(intNextRecord + 4, 0).Trim().ToUpper() = StringTable.DmaText Then
                    LoginBackOfficeIdControl.BackOffice.IS_DMA = True
                    Globals.gblnShowBackOffice = False
                Else
                    LoginBackOfficeIdControl.BackOffice.IS_DMA = False
                End If

                ' Fields 0 and 1 of record intNextRecord + 5 switch on the option chain and the
                ' AMO flag when they equal YesValue.
                If Not String.IsNullOrWhiteSpace(objLoginRecord.getField(intNextRecord + 5, 0)) AndAlso objLoginRecord.getField(intNextRecord + 5, 0).Trim().ToUpper() = StringTable.YesValue Then
                    Globals.gblnOptionChain = True
                Else
                    Globals.gblnOptionChain = False
                End If
                If Not String.IsNullOrWhiteSpace(objLoginRecord.getField(intNextRecord + 5, 1)) AndAlso objLoginRecord.getField(intNextRecord + 5, 1).Trim().ToUpper() = StringTable.YesValue Then
                    Globals.gblnAllowAMO = True
                Else
                    Globals.gblnAllowAMO = False
                End If

                ' InitializeAfterLogin receives the sub-user, rights and download flags gathered
                ' above. The hide is posted with BeginInvoke so it runs after the current message,
                ' and the hot keys are registered against the main form's handle.
                objMDI.InitializeAfterLogin(blnHasSubUsers, blnExchangeRights, blnDownloadScripMaster)
                MyBase.BeginInvoke(New MethodInvoker(Sub() MyBase.Hide()))
                If Globals.gobjMDI IsNot Nothing Then Globals.RegisterHotKeys(Globals.gobjMDI.Handle)
                ZALRORO.User.LoginDetails = Globals.gobjLoginDetails

                ' The local summary dialog and the user-specific connections are set up only when
                ' IsZALRORORequired says so for this user.
                If FetchFromLocalDatabase(Globals.gobjLoginDetails.UserId, Globals.gobjLoginDetails.UserBackOfficeId) Then
                    Try
                        ' The summary form gets the transaction connections, the ZALRORO flag, the
                        ' server date, the user id and the startup path. PerformFixClick runs
                        ' first, and ShowDialog follows only if that left the form undisposed. Any
                        ' error is logged, and the connections below are still opened.
                        Dim frmSummary As New ZALRORO.frmZALROROSummary(Globals.gconTransaction, Globals.gconTransactionSummary, Globals.gblnZALROROEnabled, Globals.gdtServerDate, Globals.gobjLoginDetails.UserId, Application.StartupPath, Globals.gstrZALROROKey)
                        AddHandler frmSummary.ZALROROSelfChanged, AddressOf HandleZALROROFlag
                        AddHandler frmSummary.InitializeAdminJuniors, AddressOf Globals.InitializeAdminJuniors
                        frmSummary.PerformFixClick()
                        Globals.gfrmZALROROSummary = frmSummary
                        If Not frmSummary.IsDisposed Then frmSummary.ShowDialog()
                        Globals.gblnZALROROSummaryShown = True
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog(StringTable.LogZALROROSummaryError & ex.Message)
                    End Try
                    ' The transaction connection is opened here only when the summary left it
                    ' unset. The order, trade, position, limit and alert connections are then
                    ' opened on the same user database, and each gets its state handler.
                    If Globals.gconTransaction Is Nothing Then Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(Globals.gconTransaction, Globals.gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, StringTable.EmptyText)
                    AddHandler Globals.gconTransaction.StateChange, AddressOf Globals.TransactionConnection_StateChange
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(Globals.gconOrders, Globals.gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, StringTable.EmptyText)
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(Globals.gconTrades, Globals.gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, StringTable.EmptyText)
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(Globals.gconPositions, Globals.gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, StringTable.EmptyText)
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(Globals.gconLimits, Globals.gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, StringTable.EmptyText)
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(Globals.gconAlerts, Globals.gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, StringTable.EmptyText)
                    AddHandler Globals.gconOrders.StateChange, AddressOf Globals.OrdersConnection_StateChange
                    AddHandler Globals.gconTrades.StateChange, AddressOf Globals.TradesConnection_StateChange
                    AddHandler Globals.gconPositions.StateChange, AddressOf Globals.PositionsConnection_StateChange
                    AddHandler Globals.gconLimits.StateChange, AddressOf Globals.LimitsConnection_StateChange
                    AddHandler Globals.gconAlerts.StateChange, AddressOf Globals.AlertsConnection_StateChange
                End If

                Try
                    ' LoadPostLoginData runs on a background task; only a failure to start that
                    ' task is caught here.
                    Task.Factory.StartNew(AddressOf LoadPostLoginData)
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog(StringTable.LogTaskError & ex.Message)
                End Try

                ' Each list window is created once and kept in Globals. It is shown at zero
                ' opacity and hidden at once, so its handle and load logic exist before the user
                ' opens it, and it is then registered in ghtOpenWindows. An error leaves the
                ' window created but unregistered.
                If Globals.gfrmNetPosition Is Nothing Then
                    Globals.gfrmNetPosition = New frmListNetPosition()
                    Try
                        If Globals.gfrmNetPosition IsNot Nothing Then
                            Globals.gfrmNetPosition.SetFormDetails()
                            Globals.gfrmNetPosition.Owner = Globals.gobjMDI
                            Globals.gfrmNetPosition.Opacity = 0.0
                            Globals.gfrmNetPosition.SendToBack()
                            Globals.gfrmNetPosition.Visible = True
                            Globals.gfrmNetPosition.Show()
                            Globals.gfrmNetPosition.Hide()
                            Globals.ghtOpenWindows.Add(StringTable.KeyNetPosition, Globals.gfrmNetPosition)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' The orders window is pre-created hidden in the same way.
                If Globals.gfrmOrders Is Nothing Then
                    Globals.gfrmOrders = New frmListOrders()
                    Try
                        If Globals.gfrmOrders IsNot Nothing Then
                            Globals.gfrmOrders.SetFormDetails()
                            Globals.gfrmOrders.Owner = Globals.gobjMDI
                            Globals.gfrmOrders.Opacity = 0.0
                            Globals.gfrmOrders.SendToBack()
                            Globals.gfrmOrders.Visible = True
                            Globals.gfrmOrders.Show()
                            Globals.gfrmOrders.Hide()
                            Globals.ghtOpenWindows.Add(StringTable.KeyOrders, Globals.gfrmOrders)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' The trades window is pre-created hidden in the same way.
                If Globals.gfrmTrades Is Nothing Then
                    Globals.gfrmTrades = New frmListTrades()
                    Try
                        If Globals.gfrmTrades IsNot Nothing Then
                            Globals.gfrmTrades.SetFormDetails()
                            Globals.gfrmTrades.Owner = Globals.gobjMDI
                            Globals.gfrmTrades.Opacity = 0.0
                            Globals.gfrmTrades.SendToBack()
                            Globals.gfrmTrades.Visible = True
                            Globals.gfrmTrades.Show()
                            Globals.gfrmTrades.Hide()
                            Globals.ghtOpenWindows.Add(StringTable.KeyTrades, Globals.gfrmTrades)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' The trade-wise net position window is pre-created hidden in the same way.
                If Globals.gfrmNetPositionTradeWise Is Nothing Then
                    Globals.gfrmNetPositionTradeWise = New frmListNetPosition_TradeWise()
                    Try
                        If Globals.gfrmNetPositionTradeWise IsNot Nothing Then
                            Globals.gfrmNetPositionTradeWise.SetFormDetails()
                            Globals.gfrmNetPositionTradeWise.Owner = Globals.gobjMDI
                            Globals.gfrmNetPositionTradeWise.Opacity = 0.0
                            Globals.gfrmNetPositionTradeWise.SendToBack()
                            Globals.gfrmNetPositionTradeWise.Visible = True
                            Globals.gfrmNetPositionTradeWise.Show()
                            Globals.gfrmNetPositionTradeWise.Hide()
                            Globals.ghtOpenWindows.Add(StringTable.KeyNetPositionTradeWise, Globals.gfrmNetPositionTradeWise)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                Globals.gfrmPleaseWait.Close()
                Globals.gfrmPleaseWait.Dispose()

                ' With server market watches, the default watch id is record 3 field 0. When the
                ' login is complete and that id is not ZeroValue, the watch with that id is
                ' opened.
                If Not Globals.gblnUseLocalMarketWatch Then
                    Globals.gobjLoginDetails.DefaultMWID = objLoginRecord.getField(3, 0)
                    If blnLoginComplete AndAlso Globals.gobjLoginDetails.DefaultMWID <> StringTable.ZeroValue Then
                        For Each objMW As ZALRORO.LocalMarketWatch.MarketWatch In Globals.gcolMarketWatch
                            If Globals.gobjLoginDetails.DefaultMWID = objMW.Id Then Globals.OpenMarketWatchWindow(CInt(Globals.gobjLoginDetails.DefaultMWID), objMW.Name)
                        Next
                    End If
                Else
                    ' With local market watches, the local-database collection becomes
                    ' gcolMarketWatch. The server list, capped at gintMaxMarketWatch, is only
                    ' copied for ServerMWToLDBMWController. DefaultMWID is not assigned in this
                    ' branch.
                    Dim objController As New ZALRORO.LocalMarketWatch.MarketWatchController(Globals.gobjLoginDetails.UserId, Globals.gconMarketWatch, 0)
                    Globals.gcolMarketWatch = objController.MarketWatchCollection
                    ZALRORO.ServerMWToLDBMWController.mobjLDBMWCollection = Globals.gcolMarketWatch
                    ZALRORO.ServerMWToLDBMWController.mobjServerMWCollection = New ZALRORO.LocalMarketWatch.MarketWatchCollection()
                    Dim intMWCount As Integer = CInt(objLoginRecord.getField(2, 0))
                    If intMWCount > Globals.gintMaxMarketWatch Then intMWCount = Globals.gintMaxMarketWatch
                    Dim arrMWIdList(intMWCount) As String
                    For intIndex = 0 To intMWCount - 1
                        Dim objServerMW As New ZALRORO.LocalMarketWatch.MarketWatch()
                        objServerMW.Id = CInt(objLoginRecord.getField(2, intIndex * 3 + 1))
                        objServerMW.Type = objLoginRecord.getField(2, intIndex * 3 + 2)
                        objServerMW.Name = objLoginRecord.getField(2, intIndex * 3 + 3)
                        arrMWIdList(intIndex) = CStr(objServerMW.Id)
                        ZALRORO.ServerMWToLDBMWController.mobjServerMWCollection.Add(objServerMW)
                    Next
                    If Globals.gcolMarketWatch IsNot Nothing AndAlso Globals.gcolMarketWatch.Count > 0 Then
                        Globals.gintMarketWatchCount = Globals.gcolMarketWatch.Count
                        If Globals.gintMarketWatchCount > Globals.gintMaxMarketWatch Then Globals.gintMarketWatchCount = Globals.gintMaxMarketWatch
                        If Globals.gobjLoginDetails.DefaultMWID <> StringTable.EmptyText AndAlso Globals.gobjLoginDetails.DefaultMWID <> StringTable.ZeroValue Then
                            For Each objMW As ZALRORO.LocalMarketWatch.MarketWatch In Globals.gcolMarketWatch
                                If Globals.gobjLoginDetails.DefaultMWID = objMW.Id Then Globals.OpenMarketWatchWindow(CInt(Globals.gobjLoginDetails.DefaultMWID), objMW.Name)
                            Next
                        End If
                    End If
                End If

                frmMarketWatchList = New frmListMarketWatch()
                objOpenedCount = 0
                ' At most ten watches are opened. The tab selection then moves one forward and
                ' wraps from the last tab to the first: with four tabs and tab 3 selected, tab 0
                ' becomes selected.
                If Globals.gblnOpenAllMarketWatch Then
                    For Each objMW As ZALRORO.LocalMarketWatch.MarketWatch In Globals.gcolMarketWatch
                        frmMarketWatchList.OpenMarketWatch(objMW.Id, objMW.Name.Trim(), False)
                        objOpenedCount = objOpenedCount + 1
                        If objOpenedCount >= 10 Then
                            Exit For
                        End If
                    Next
                    Globals.gobjMDI.tabMarketWatch.SelectedIndex = CInt(IIf(Globals.gobjMDI.tabMarketWatch.SelectedIndex = Globals.gobjMDI.tabMarketWatch.TabPages.Count - 1, 0, Globals.gobjMDI.tabMarketWatch.SelectedIndex + 1))
                End If

                ' Record 4 field 0 equal to ForceUpdateCode shows field 1 and starts the updater
                ' with the login id and key quoted by QuoteArgument. It then logs out, marking the
                ' login incomplete.
                If objLoginRecord.numberOfRecords() > 4 Then
                    If objLoginRecord.getField(4, 0) = StringTable.ForceUpdateCode Then
                        CommonDialog.MyMessage.Show(objLoginRecord.getField(4, 1).ToString(), Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Information)
                        Shell(StringTable.UpdaterCommand & Globals.GetUpdaterPath() & StringTable.SpaceText & QuoteArgument(Globals.gobjLoginDetails.UserLoginId) & StringTable.SpaceText & QuoteArgument(Globals.gobjLoginDetails.LoginKeyValue), AppWinStyle.MinimizedFocus, False, -1)
                        Globals.gobjMDI.LogOut(2, StringTable.EmptyText, False)
                        blnLoginComplete = False
                    End If
                End If

                ' The exchange time display and the MTM window open only when their settings are
                ' on.
                If Globals.gblnShowExchangeTime Then Globals.gobjMDI.ExchangeTime_Clicked()
                If Globals.gblnShowMTM Then
                    Globals.gfrmMTMPL = New frmMTMPL()
                    Globals.gobjMDI.AddOwnedForm(Globals.gfrmMTMPL)
                    Globals.gfrmMTMPL.Show()
                End If

                Globals.gobjMDI.ShowHideExchangeReportMenu()
                ' The blocked-users menu is set from the sub-user flag only when exchange rights
                ' were not fetched.
                If Not blnExchangeRights Then Globals.gobjMDI.ShowHideMTMBlockedUsers(blnHasSubUsers)
                Globals.gobjMDI.mobjMenuManager.AddtoQuickAcessandToolBarMenu(Globals.gobjLoginDetails.UserId.ToString())
                ' The floating indices panel, tag mapping and open-indices request use the indices
                ' loaded above; the open-indices request is sent once more at the end of the
                ' success branch.
                objMDI.ShowFloatingIndicesPnl(False, False)
                objMDI.SetIndiceByTag()
                objMDI.SendOpenConsizeIndices(False)
                Globals.gobjMDI.SetLockTerminal()
                If Globals.gblnShowBroadcast Then Globals.gobjMDI.OpenBroadcastMessage(Nothing)

                ' The feed connection runs on its own named thread: a socket connection by
                ' default, or HTTP when gblnUseHttp is set, with gblnHttpConnected cleared first.
                If Not Globals.gblnUseHttp Then
                    Globals.gthrServerConnection = New Thread(New ThreadStart(AddressOf Globals.gobjMDI.ConnectToServer))
                    Globals.gthrServerConnection.Name = StringTable.ServerThreadName
                    Globals.gthrServerConnection.Start()
                Else
                    Globals.gblnHttpConnected = False
                    Globals.gthrHttpConnection = New Thread(New ThreadStart(AddressOf Globals.gobjMDI.ConnectOverHTTP))
                    Globals.gthrHttpConnection.Name = StringTable.HttpThreadName
                    Globals.gthrHttpConnection.Start()
                End If

                ' The market-by-price and combined depth windows are pre-created hidden like the
                ' list windows, with ByPassSymChange set on their depth controls before
                ' SetFormDetails.
                If Globals.gfrmMarketByPrice Is Nothing Then
                    Globals.gfrmMarketByPrice = New frmMarketByPrice()
                    Globals.gfrmMarketByPrice.ctlBuyDepth.ByPassSymChange = True
                    Globals.gfrmMarketByPrice.ctlSellDepth.ByPassSymChange = True
                    Globals.gfrmMarketByPrice.SetFormDetails()
                    Globals.gfrmMarketByPrice.Owner = Globals.gobjMDI
                    Globals.gfrmMarketByPrice.Opacity = 0.0
                    Globals.gfrmMarketByPrice.SendToBack()
                    Globals.gfrmMarketByPrice.Visible = True
                    Globals.gfrmMarketByPrice.Show()
                    Globals.gfrmMarketByPrice.Hide()
                End If

                If Globals.gfrmCombinedMBP Is Nothing Then
                    Globals.gfrmCombinedMBP = New frmCombinedMBP()
                    Globals.gfrmCombinedMBP.ctlFirstDepth.ByPassSymChange = True
                    Globals.gfrmCombinedMBP.ctlSecondDepth.ByPassSymChange = True
                    Globals.gfrmCombinedMBP.SetFormDetails()
                    Globals.gfrmCombinedMBP.Owner = Globals.gobjMDI
                    Globals.gfrmCombinedMBP.Opacity = 0.0
                    Globals.gfrmCombinedMBP.SendToBack()
                    Globals.gfrmCombinedMBP.Visible = True
                    Globals.gfrmCombinedMBP.Show()
                    Globals.gfrmCombinedMBP.Hide()
                End If

                ' The multi-leg setting uses the settings pattern with false as its default.
                readerMultiLeg = New AppSettingsReader()
                Try
                    If CBool(readerMultiLeg.GetValue(StringTable.CfgKeyMultiLeg, GetType(Boolean))) Then
                        Globals.gblnMultiLeg = True
                    Else
                        Globals.gblnMultiLeg = False
                    End If
                Catch ex As Exception
                    If ex.Message.Contains(StringTable.ErrMultiLegKey) Then
                        Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                        config.AppSettings.Settings.Add(StringTable.CfgKeyMultiLeg, StringTable.FalseText)
                        config.Save(ConfigurationSaveMode.Modified, True)
                        ConfigurationManager.RefreshSection(StringTable.AppSettingsSection)
                        Globals.gblnMultiLeg = False
                    End If
                End Try

                ' Four multi-leg controls are created and populated with markets on this thread
                ' while their masters load on a background task. They are added to the panel,
                ' which is fixed at a height of 115 and shown and hidden like the other windows.
                ' The OrderSent handler is removed before it is added, so it is attached once.
                If Globals.gblnMultiLeg Then
                    Globals.gfrmMultiLegPanel = New frmMultilegOrderEntryPanel()
                    RemoveHandler Globals.gfrmMultiLegPanel.OrderSent, AddressOf My.Forms.frmMDI.OrderSentShowBroadCastMsg
                    AddHandler Globals.gfrmMultiLegPanel.OrderSent, AddressOf My.Forms.frmMDI.OrderSentShowBroadCastMsg
                    Globals.gctlMultiLegFirst = New MultiLegOrderEntryControl()
                    Globals.gctlMultiLegSecond = New MultiLegOrderEntryControl()
                    Globals.gctlMultiLegThird = New MultiLegOrderEntryControl()
                    Globals.gctlMultiLegFourth = New MultiLegOrderEntryControl()
                    Globals.gctlMultiLegFirst.PopulateMarket()
                    Globals.gctlMultiLegSecond.PopulateMarket()
                    Globals.gctlMultiLegThird.PopulateMarket()
                    Globals.gctlMultiLegFourth.PopulateMarket()
                    Try
                        Task.Factory.StartNew(AddressOf LoadMultiLegMasters)
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog(StringTable.LogTaskError & ex.Message)
                    End Try
                    Globals.gfrmMultiLegPanel.pnlBase.Controls.Add(Globals.gctlMultiLegFirst)
                    Globals.gfrmMultiLegPanel.pnlBase.Controls.Add(Globals.gctlMultiLegSecond)
                    Globals.gfrmMultiLegPanel.pnlBase.Controls.Add(Globals.gctlMultiLegThird)
                    Globals.gfrmMultiLegPanel.pnlBase.Controls.Add(Globals.gctlMultiLegFourth)
                    Globals.gblnMultiLegLoaded = True
                    Globals.gfrmMultiLegPanel.Opacity = 0.0
                    Globals.gfrmMultiLegPanel.SendToBack()
                    Globals.gfrmMultiLegPanel.Visible = True
                    Globals.gfrmMultiLegPanel.SuspendLayout()
                    Globals.gfrmMultiLegPanel.Height = 115
                    Globals.gfrmMultiLegPanel.ResumeLayout()
                    Globals.gfrmMultiLegPanel.Show()
                    Globals.gfrmMultiLegPanel.Hide()
                End If

                ' The login form closes before the risk disclosure dialog, and any error while
                ' showing that dialog is ignored.
                MyBase.Close()
                Try
                    Dim frmRisk As New frmRiskDisclosure()
                    frmRisk.MaximizeBox = False
                    frmRisk.MinimizeBox = False
                    frmRisk.ShowDialog(Me)
                Catch ex As Exception
                End Try

                ' The plain password copies and the secure strings are cleared once no later step
                ' needs them; Globals keeps its own trimmed copies.
                strPassword = String.Empty
                strTransactionPassword = String.Empty
                mobjPassword.Clear()
                mobjTransactionPassword.Clear()
                mstrPasswordText = StringTable.EmptyText
                mstrTransactionPasswordText = StringTable.EmptyText

                ' The KRA record sits at intNextRecord + 6. Its window is shown only for the codes
                ' KraCodeA, TopCode and KraCodeR, and any error from it is ignored.
                If objLoginRecord.getField(intNextRecord + 6, 0) IsNot Nothing Then
                    If Not String.IsNullOrWhiteSpace(objLoginRecord.getField(intNextRecord + 6, 0)) Then
                        If Not (objLoginRecord.getField(intNextRecord + 6, 0).Trim() <> StringTable.KraCodeA AndAlso objLoginRecord.getField(intNextRecord + 6, 0).Trim() <> StringTable.TopCode) OrElse objLoginRecord.getField(intNextRecord + 6, 0).Trim() = StringTable.KraCodeR Then
                            Try
                                ShowKRAStatus(objLoginRecord, intNextRecord)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If

                objMDI.SendOpenConsizeIndices(False)
            Else
                ' On a failed login the progress panel and thread are stopped, the server's reason
                ' from field (0,1) is shown, the first input is focused, and the button is
                ' re-enabled.
                CType(MyBase.Owner, frmMDI).pnlProgress.Visible = False
                Globals.gthrProgress.Abort()
                Globals.gthrProgress = Nothing
                CommonDialog.MyMessage.Show(objLoginRecord.getField(0, 1), Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
                If pnlMemberCode.Visible Then
                    txtMemberCode.Focus()
                Else
                    txtLoginId.Focus()
                End If
                btnLogin.Enabled = True
            End If

            ' These calls run after both success and failure replies, but not after the early
            ' returns, which leave the method before reaching here.
            MyBase.Invalidate()
            Globals.gobjMDI.ShowHideExchLimitMenu()
            My.Forms.frmMDI.mbIsMktWatchClosedMsg = False
            Globals.gobjMDI.CacheConsolidatedMBP()
        Catch ex As Exception
            ' Any unhandled error in the attempt is shown and logged with its stack trace, and the
            ' button is re-enabled.
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(StringTable.MsgErrorPrefix & ex.Message & StringTable.MsgErrorSuffix, Globals.gstrAppTitle, Text, CommonDialog.CustomDialogIcons.Warning)
            Infrastructure.Logger.WriteLog(StringTable.LogLoginError & ex.StackTrace.ToString())
            btnLogin.Enabled = True
        End Try

        ' This cleanup runs whenever the main Try finished or its Catch ran: LoginStarted is
        ' cleared and the progress thread is aborted, and errors from this step are ignored.
        Try
            Globals.gobjMDI.LoginStarted = False
            If Globals.gthrProgress IsNot Nothing Then
                Globals.gthrProgress.Abort()
                Globals.gthrProgress = Nothing
            End If
        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Default
        ' Focus returns to the main form, whether the login succeeded or not.
        Globals.gobjMDI.Select()
        Globals.gobjMDI.Focus()
    End Sub

    ''' <summary>
    ''' Wraps one value in double quotes so the Windows command-line parser reads it back as a
    ''' single argument for Shell. Quotes are escaped with a backslash, and backslashes stay literal
    ''' unless they come before a quote or the end. Nothing becomes an empty pair of quotes.
    ''' </summary>
    Private Shared Function QuoteArgument(ByVal strValue As String) As String
        If strValue Is Nothing Then strValue = String.Empty
        Dim sbArgument As New System.Text.StringBuilder()
        Dim intBackslashes As Integer = 0
        sbArgument.Append(""""c)
        ' Backslashes are only counted, not written, until the next character decides how many to
        ' emit.
        For Each chValue As Char In strValue
            If chValue = "\"c Then
                intBackslashes += 1
            ElseIf chValue = """"c Then
                ' Before a quote, n held backslashes become 2n+1, which the parser reads as n
                ' literal backslashes and a literal quote. For example a\"b becomes "a\\\"b".
                sbArgument.Append("\"c, intBackslashes * 2 + 1)
                sbArgument.Append(""""c)
                intBackslashes = 0
            Else
                ' Before an ordinary character, the held backslashes are written unchanged.
                sbArgument.Append("\"c, intBackslashes)
                sbArgument.Append(chValue)
                intBackslashes = 0
            End If
        Next
        ' Trailing backslashes are doubled so they do not escape the closing quote. For example
        ' C:\dir\ becomes "C:\dir\\".
        sbArgument.Append("\"c, intBackslashes * 2)
        sbArgument.Append(""""c)
        Return sbArgument.ToString()
    End Function



    ''' <summary>
    ''' The KRA status window (WPF) of the login's KRA record, shown over the main window. Kept apart
    ''' from the login so that, where WPF cannot run (under Mono), only this step fails.
    ''' </summary>
    Private Sub ShowKRAStatus(ByVal objLoginRecord As RecordSplitter.RecordHelper, ByVal intNextRecord As Integer)
        ' Code KraCodeA maps to StringTable.KraPendingText, TopCode to KraTopText, and any other
        ' code to KraOtherText. Fields 1 to 3 of the same record are passed through unchanged.
        Dim objKRAStatus As New CommonFrontEnd.View.UserKRAStatus(CStr(IIf(objLoginRecord.getField(intNextRecord + 6, 0) = StringTable.KraCodeA, StringTable.KraPendingText, IIf(objLoginRecord.getField(intNextRecord + 6, 0) = StringTable.TopCode, StringTable.KraTopText, StringTable.KraOtherText))), objLoginRecord.getField(intNextRecord + 6, 1), objLoginRecord.getField(intNextRecord + 6, 2), objLoginRecord.getField(intNextRecord + 6, 3))
        If objKRAStatus IsNot Nothing Then
            ' Modeless keyboard interop lets the WPF window take keyboard input through the
            ' WinForms message loop, and WindowInteropHelper makes the main form its owner so the
            ' dialog stays above it.
            ElementHost.EnableModelessKeyboardInterop(objKRAStatus)
            Dim objInteropHelper As New WindowInteropHelper(objKRAStatus)
            objInteropHelper.Owner = Globals.gobjMDI.Handle
            objKRAStatus.ShowDialog()
        End If
    End Sub

End Class
