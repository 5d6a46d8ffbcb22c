Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading

Namespace 큕
''' <summary>
''' The session state that the main window's load and the login read and write through Globals:
''' the settings of this run, the login details and servers the login reply names, the windows it
''' opens and the local databases of the local-database mode. The start-up steps route to the
''' modMDI routines that do the same work under their older names.
''' </summary>
Partial Friend Module Globals

#Region "Main window"
    ''' <summary>
    ''' The main window. It is the default instance My.Forms.frmMDI, so every name under which the
    ''' code reaches the main window holds the same form.
    ''' </summary>
    Public MainForm As frmMDI
    Public gobjMDI As frmMDI
    Public MessageTitle As String = GUI.Constants.MY_TITLE
    Public gstrAppTitle As String = GUI.Constants.MY_TITLE
    Public ApplicationTheme As String
    Public IsLogin As Boolean
    Public IsLoginCancelled As Boolean
    Public IsFullScreen As Boolean
    Public IsTouchLine As Boolean
    Public MarketWatchResetWorker As System.ComponentModel.BackgroundWorker
    Public FirstFloatingOrder As frmFloatingOrder
    Public SecondFloatingOrder As frmFloatingOrder
#End Region

#Region "Settings of the exe configuration"
    Public gstrServerAddress As String
    Public gblnTwoFactorAuth As Boolean
    Public gblnFlashOnTrade As Boolean
    Public gintRefreshInterval As Integer = 1000
    Public gintRequestTimeout As Integer = 300
    Public gintStartupMode As Integer
    Public gintMaxRetries As Integer = 10
    Public gblnDebugLog As Boolean
    Public gblnHideMarketDepth As Boolean
    Public gstrShowConfirm As String
    Public gblnAutoArrange As Boolean
    Public gblnCustomDataPath As Boolean
    Public gstrDataPath As String = AppDomain.CurrentDomain.BaseDirectory
    Public gblnAutoLogin As Boolean
    Public gblnRememberMe As Boolean
    Public gintEncryptionFlag As Integer = 1
    Public gintSocketTimeout As Integer
    Public gblnMultiLeg As Boolean
    Public gblnMultiLegLoaded As Boolean
    Public gblnToolWindow As Boolean
    Public gblnOpenAllMarketWatch As Boolean
    Public gblnShowExchangeTime As Boolean
    Public gblnShowMTM As Boolean
    Public gblnShowBroadcast As Boolean
    Public gblnShowBackOffice As Boolean
    Public gblnUseLocalMarketWatch As Boolean
    Public gblnDisableSubUsers As Boolean
    Public Is1280 As Boolean
    Public IsUseWaitMessage As Boolean
    Public IsUseFormulaBuilder As Boolean
    Public IsUserExpiryDateValidation As Boolean
    Public IsUseStartUpLogin As Boolean
    Public IsUseStopLossUpdate As Boolean
    Public IsUseEditQuantityInMarketWatch As Boolean
    Public IsActiveTrader As Boolean
    Public IsIvrsConfigured As Boolean
    Public IsSpBackOffice As Boolean
    Public IsSpCommodity As Boolean
    Public IsSpFnO As Boolean
    Public IsCrAutobookClient As Boolean
    Public IsBloombergOnStartup As Boolean
    Public IsTriggerBasedCommodityOrder As Boolean
    Public IpIsAllow As Boolean
    Public ActiveTraderLocationDatabase As String
    Public ActiveTraderLocationPort As String
    Public ActiveTraderLocationLoader As String
    Public ActiveTraderLocationLoaderDrName As String
    Public DatabaseUserName As String
    Public DatabasePassword As String
    Public DigitSetting1 As Integer
    Public DigitSetting2 As Integer
    Public DigitSetting3 As Integer
    Public MaxValueLimit As Long
    Public IndicesFontSetting As String
    Public ShowTabControlBackColor As Boolean
    Public SelectedBackColorGradient1 As Color = SystemColors.ControlLightLight
    Public SelectedBackColorGradient2 As Color = SystemColors.Control
    Public DeSelectedBackColorGradient1 As Color = SystemColors.Control
    Public DeSelectedBackColorGradient2 As Color = SystemColors.ControlDark
    Public ShowBackCustomizedColor As Boolean
    Public ShowFormBackColor As Boolean
    Public LowerCircuit As Double
    Public UpperCircuit As Double
    Public LastTradedValue As Double
    Public Closevalue As Double
#End Region

#Region "Connection and servers"
    Public gobjConnection As Utilities.UtilitiesHelper.UtilityConnParameters
    Public UtilityConnectionParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public gblnSecureConnection As Boolean
    Public gblnUseHttp As Boolean
    Public gblnHttpConnected As Boolean
    Public gstrMachineId As String
    Public gstrServerUrl As String
    Public gstrFeedServer As String
    Public gstrFeedPort As String
    Public gstrOrderServer As String
    Public gstrOrderServerPort As String
    Public gstrBackupServer As String
    Public gstrNewsServer As String
    Public gstrNewsPort As String
    Public gstrChartServer As String
    Public gstrChartPort As String
    Public gstrReportServer As String
    Public gstrReportPort As String
    Public gintReconnectCount As Integer
    Public gthrProgress As Thread
    Public gthrServerConnection As Thread
    Public gthrHttpConnection As Thread
#End Region

#Region "Version check and login"
    Public gdtServerDate As Date
    Public gdtStartDate As Date
    Public gdtEndDate As Date
    Public gstrLatestVersion As String
    Public gobjLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' The session objects that the order panels and reports read: the exchange lists, the scripts
    ''' of the masters, the login and the connection settings.
    ''' </summary>
    Public oLoginDetail As Utilities.BusinessLogic = Utilities.BusinessLogic.GetInstance
    Public _cash As Utilities.BusinessLogic = Utilities.BusinessLogic.GetInstance
    Public MisReport As Utilities.BusinessLogic = Utilities.BusinessLogic.GetInstance
    Public gobjScriptMaster As Utilities.UtilitiesHelper.UtilityScript
    Public gobjEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>The session's login password: modMDI's, which a password change also sets.</summary>
    Public Property gstrPassword As String
        Get
            Return modMDI.gstrPassword
        End Get
        Set(ByVal value As String)
            modMDI.gstrPassword = value
        End Set
    End Property
    Public gstrTransactionPassword As String
    Public gstrBackOfficeId As String
    Public gstrClientCode As String
    Public gstrCategoryExchMkt As String
    Public gstrDealerCertExpiry As String
    Public gstrServerBuild As String
    Public gstrAdminPrefix As String
    Public gstrAdminCode As String
    Public gstrZALROROKey As String
    Public glngUserRights As Long
    Public gblnSpeculativeUser As Boolean
    Public gblnProClient As Boolean
    Public blnDefaultProIndicator As Boolean
    Public gblnInstitutional As Boolean
    Public gblnAllowBasketOrder As Boolean
    Public gblnAllowSpreadOrder As Boolean
    Public gblnAllowAMO As Boolean
    Public gblnOptionChain As Boolean
    Public gblnEnableAlerts As Boolean
    Public gblnIsAdminUser As Boolean
    Public gblnIsMainAdmin As Boolean
    Public gblnSkipScriptDownload As Boolean
    Public gblnZALROROTransaction As Boolean
    Public gblnZALROROEnabled As Boolean
    Public gblnZALROROSummaryShown As Boolean
    Public gintOrderLimit As Integer
    Public gintTradeLimit As Integer
    Public gintMaxMarketWatch As Integer = 10
    Public gintMarketWatchCount As Integer
    Public gcolMarketWatch As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gcolArbitrageMarketWatch As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gcolSpreadMarketWatch As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public galAllowedExchanges As New ArrayList()
    Public galAllowedMarkets As New ArrayList()
    Public galIndexNames As ArrayList
    Public galIndexLabels As ArrayList
    Public gdtClientMapping As DataTable
    Public ghtOpenForms As Hashtable
    Public ghtOpenWindows As New Hashtable()
    Public ghtReportColumns As Hashtable
    Public ghtReportFilters As Hashtable
    Public gobjZalvitroSettlement As New SettlementInfo()
    Public gobjNseSettlement As New SettlementInfo()
    Public gobjGlobalTable As Finisar.SQLite.SQLiteConnection
#End Region

#Region "Windows opened at login"
    Public gfrmPleaseWait As PleaseWait
    Public gfrmOrders As frmListOrders
    Public gfrmTrades As frmListTrades
    Public gfrmNetPosition As frmListNetPosition
    Public gfrmNetPositionTradeWise As frmListNetPosition_TradeWise
    Public gfrmMarketByPrice As frmMarketByPrice
    Public gfrmCombinedMBP As frmCombinedMBP
    Public gfrmMTMPL As frmMTMPL
    Public gfrmMultiLegPanel As frmMultilegOrderEntryPanel
    Public gctlMultiLegFirst As MultiLegOrderEntryControl
    Public gctlMultiLegSecond As MultiLegOrderEntryControl
    Public gctlMultiLegThird As MultiLegOrderEntryControl
    Public gctlMultiLegFourth As MultiLegOrderEntryControl
    Public gfrmZALROROSummary As ZALRORO.frmZALROROSummary
#End Region

#Region "Local databases"
    Public gconMaster As SqlConnection
    Public gconScrip As SqlConnection
    Public gconIndices As SqlConnection
    Public gconTransaction As SqlConnection
    Public gconTransactionSummary As SqlConnection
    Public gconZALRORO As SqlConnection
    Public gconMarketWatch As Finisar.SQLite.SQLiteConnection
    Public gconOrders As SqlConnection
    Public gconTrades As SqlConnection
    Public gconPositions As SqlConnection
    Public gconLimits As SqlConnection
    Public gconAlerts As SqlConnection
#End Region

    ''' <summary>
    ''' One exchange's settlement as the login reply gives it (fields 25 and 26 of record 0).
    ''' </summary>
    Public Class SettlementInfo
        Public Property Exchange As String
        Public Property Market As String
        Public Property ExchangeValue As String
        Public Property SegmentValue As String
        Public Property Enabled As Boolean
    End Class

    ''' <summary>
    ''' Resets what one login attempt writes: the login details and connection parameters are the
    ''' shared instances, and the collections the reply fills start empty.
    ''' </summary>
    Public Sub InitializeGlobals()
        gobjMDI = MainForm
        gobjConnection = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance
        gobjLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        gobjScriptMaster = Utilities.UtilitiesHelper.UtilityScript.GetInstance
        gstrMachineId = Environment.MachineName
        galAllowedExchanges = New ArrayList()
        galAllowedMarkets = New ArrayList()
        ghtOpenWindows = New Hashtable()
        gobjZalvitroSettlement = New SettlementInfo()
        gobjNseSettlement = New SettlementInfo()
        gdtClientMapping = Nothing
    End Sub

    ''' <summary>
    ''' Reads the connection profile named in CurrentConnSettings.txt, its settings and its ports
    ''' file into the globals of modMDI, and takes the scheme and the feed mode from them.
    ''' </summary>
    Public Sub LoadIniSettings()
        getCurrSettingsFile()
        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
        gobjConnection = modMDI.gobjUtilityConnParameters
        UtilityConnectionParameters = modMDI.gobjUtilityConnParameters
        gblnSecureConnection = modMDI.gblnSecureConnection
        gblnUseHttp = modMDI.gblnBroadcastOverHTTP
    End Sub

    ''' <summary>
    ''' The data folder must exist before the databases and the user folders are written in it.
    ''' </summary>
    Public Sub CheckPaths()
        If String.IsNullOrEmpty(gstrDataPath) Then gstrDataPath = AppDomain.CurrentDomain.BaseDirectory
        If Not Directory.Exists(gstrDataPath) Then Directory.CreateDirectory(gstrDataPath)
    End Sub

    ''' <summary>
    ''' Empty when every connection value is there, else the message for the first one missing.
    ''' </summary>
    Public Function CheckConnection() As String
        Return CheckIfAllConnectionValuesAvaiable()
    End Function

    ''' <summary>
    ''' Opens the masters and screens databases of the start-up folder and the scripts read from
    ''' them.
    ''' </summary>
    Public Sub LoadMasters()
        ConnectToSQLLiteMasters()
        ConnectToSQLLiteScreens()
        gobjScriptMaster = modMDI.gobjUtilityScript
    End Sub

    ''' <summary>
    ''' The exchange, market and segment lists; the login reply fills them.
    ''' </summary>
    Public Sub LoadExchanges()
        gobjEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        modMDI.gobjUtilityEMS = gobjEMS
    End Sub

    ''' <summary>
    ''' True when the masters and screens databases and their screen tables are there; otherwise
    ''' pstrError says which file or table is missing.
    ''' </summary>
    Public Function InitializeDatabase(ByRef pstrError As String) As Boolean
        Return IsSQLiteWorking(pstrError)
    End Function

    ''' <summary>
    ''' Called by the main window's load before the login: the queues that carry the feed and
    ''' interactive messages to the main window.
    ''' </summary>
    Public Sub InitializeMessagingEngine()
        GlobalQueue = Queue.Synchronized(New Queue())
    End Sub

    ''' <summary>
    ''' The per-machine settings that the main window's load shows before the login: the global
    ''' user settings of the screens database.
    ''' </summary>
    Public Sub LoadUserSettings()
        GetGlobalSettings()
    End Sub

    ''' <summary>
    ''' The colour settings of the screens.
    ''' </summary>
    Public Sub LoadMasterSettings()
        ReadColorSettingsInGlobalVars()
    End Sub

    ''' <summary>
    ''' Marks the start of the load: the session has not logged in yet.
    ''' </summary>
    Public Sub StartLoading()
        IsLogin = False
    End Sub

    ''' <summary>
    ''' The local services of the program: the listener of the Excel and chart programs and, when
    ''' the profile sets multicast, the direct broadcast process.
    ''' </summary>
    Public Sub StartServices()
        InitializeServerSocket()
        CheckAndStartDirectBcastProcess()
    End Sub

    ''' <summary>
    ''' Empty when the connection values of the profile are complete; else the message that the
    ''' load shows before it offers the connection settings.
    ''' </summary>
    Public Function ContractsSelectorAttachIPLoad() As String
        Return CheckIfAllConnectionValuesAvaiable()
    End Function

    ''' <summary>
    ''' The main window takes its keys through its key map: KeyPreview lets its KeyDown see every
    ''' key before the focused control.
    ''' </summary>
    Public Sub RegisterHotKeys(ByVal pobjHandle As IntPtr)
        Dim objForm As Form = TryCast(Control.FromHandle(pobjHandle), Form)
        If objForm IsNot Nothing Then objForm.KeyPreview = True
    End Sub

    ''' <summary>
    ''' The exchanges' trading hours as the login reply gives them (field 17 of record 0), kept for
    ''' the exchange time window.
    ''' </summary>
    Public gstrExchangeTimings As String

    Public Sub SetExchangeTimings(ByVal pstrTimings As String)
        gstrExchangeTimings = pstrTimings
    End Sub

    ''' <summary>
    ''' The market watch of the given id opens as a window of the main window, in the multi-leg
    ''' watch whose grid the broadcast handler feeds (frmMultiLegMW_1, as the watch list opens it).
    ''' </summary>
    Public Sub OpenMarketWatchWindow(ByVal pintMarketWatchId As Integer, ByVal pstrName As String)
        Dim lfrmMarketWatch As New frmMultiLegMW_1()
        lfrmMarketWatch.MarketWatchId = pintMarketWatchId
        lfrmMarketWatch.Text = pstrName
        lfrmMarketWatch.MdiParent = gobjMDI
        lfrmMarketWatch.Show()
        lfrmMarketWatch.LoadMultiLegMW(pintMarketWatchId)
        ' The watch list finds the open watches there, as it finds those it opens itself.
        frmListMarketWatch.goMarketWatchCol.Add(lfrmMarketWatch)
    End Sub

    ''' <summary>
    ''' The updater program that the forced update of the login reply starts.
    ''' </summary>
    Public Function GetUpdaterPath() As String
        Return Path.Combine(Application.StartupPath, DOWNLOADER_APP)
    End Function

    ''' <summary>
    ''' Shown after the main window has loaded when the start-up login is configured: the login of
    ''' the back office that the start-up login names.
    ''' </summary>
    Public Sub ShowStartUpLogin()
        If gobjMDI IsNot Nothing Then gobjMDI.Activate()
    End Sub

    ''' <summary>
    ''' The multi-leg market watch asks for its tokens' feed through the main program's broadcast.
    ''' </summary>
    Public Sub OnSendOpenCloseMessageToServer(ByRef pstrMessage As String)
        If gblnBroadcastOverHTTP Then
            SendMSGOverHTTP(pstrMessage)
        Else
            SendMessagesOverSocket(pstrMessage)
        End If
    End Sub

    ''' <summary>
    ''' After the local summary changes the admin juniors, the sub-users are read again.
    ''' </summary>
    Public Sub InitializeAdminJuniors()
        InitializeAdminJunior()
    End Sub

#Region "Local-database mode"
    ''' <summary>
    ''' Opens the local transaction database of the user; the orders, trades and positions live in
    ''' it.
    ''' </summary>
    Public Sub OpenLocalTables()
        If gobjLoginDetails Is Nothing Then Exit Sub
        Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gconTransaction, gobjLoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath)
    End Sub

    Public Sub LoadLocalMasters()
        ConnectToSQLExpressMasters()
        ConnectToSQLExpressScreens()
    End Sub

    Public Sub OpenOrderTables()
        OpenIfClosed(gconOrders)
    End Sub

    Public Sub OpenTradeTables()
        OpenIfClosed(gconTrades)
    End Sub

    Public Sub OpenPositionTables()
        OpenIfClosed(gconPositions)
    End Sub

    Public Sub OpenLimitTables()
        OpenIfClosed(gconLimits)
    End Sub

    ''' <summary>
    ''' Without the local database the books come from the server: each list is asked for once.
    ''' </summary>
    Public Sub LoadOrderBook()
        If gfrmOrders IsNot Nothing Then gfrmOrders.OpenOrderList(Nothing)
    End Sub

    Public Sub LoadTradeBook()
        If gfrmTrades IsNot Nothing Then gfrmTrades.OpenTradeBook(CType(Nothing, KeyEventArgs))
    End Sub

    Public Sub LoadNetPosition()
        If gfrmNetPosition IsNot Nothing Then gfrmNetPosition.OpenNetPosition(CType(Nothing, KeyEventArgs))
    End Sub

    Public Sub LoadIndicesSettings()
        ' The settings of the user who logged in, the open indices and their font among them.
        GetUserSettings()
        If gobjMDI IsNot Nothing Then gobjMDI.SetIndiceByTag()
    End Sub

    Private Sub OpenIfClosed(ByVal pobjConnection As SqlConnection)
        Try
            If pobjConnection IsNot Nothing AndAlso pobjConnection.State = ConnectionState.Closed Then pobjConnection.Open()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A local connection that closes while the main window is open is opened again, as the
    ''' masters and screens connections of modMDI are.
    ''' </summary>
    Private Sub Reopen(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        If e.CurrentState = ConnectionState.Closed AndAlso Not gblnMDIClosing Then OpenIfClosed(TryCast(sender, SqlConnection))
    End Sub

    Public Sub MasterConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub ScripConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub IndicesConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub TransactionConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub ZALROROConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub OrdersConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub TradesConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub PositionsConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub LimitsConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub

    Public Sub AlertsConnection_StateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        Reopen(sender, e)
    End Sub
#End Region

End Module
End Namespace
