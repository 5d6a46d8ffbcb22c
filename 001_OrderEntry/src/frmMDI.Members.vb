Imports System.Drawing
Imports Infrastructure

''' <summary>
''' Fields, constants and objects that the main window's routines read and that no file declared.
''' Most name state of the session; those the program never sets stay Nothing, False or zero, and
''' their routines pass over them as the code already does for an object not yet made.
''' </summary>
Partial Public Class frmMDI

#Region "Constants"
    ' Keys of the program's settings file that the load reads; each key is its own name.
    Private Const BACKGROUND_IMAGE As String = "BACKGROUND_IMAGE"
    Private Const METER_STRIP As String = "METER_STRIP"
    Private Const DIGITAL_STRIP As String = "DIGITAL_STRIP"
    Private Const GUI_LOGOUT As String = "GUI_LOGOUT"
    Private Const IS_1280 As String = "IS_1280"
    Private Const IS_USE_WAIT_MESSAGE As String = "IS_USE_WAIT_MESSAGE"
    Private Const GUI_TEST_TIME_SETTINGS1 As String = "GUI_TEST_TIME_SETTINGS1"
    Private Const IS_USE As String = "IS_USE"
    Private Const IS_USE_EXPIRY_CHECK As String = "IS_USE_EXPIRY_CHECK"
    Private Const LOADER_PATH As String = "LOADER_PATH"
    Private Const IS_ACTIVE_TRADER As String = "IS_ACTIVE_TRADER"
    Private Const ACTIVE_TRADER_LOCATION_DB As String = "ACTIVE_TRADER_LOCATION_DB"
    Private Const ACTIVE_TRADER_LOCATION_PORT As String = "ACTIVE_TRADER_LOCATION_PORT"
    Private Const DISCLOSEDQTY_MINQTY_PER_CENT As String = "DISCLOSEDQTY_MINQTY_PER_CENT"
    Private Const DIGIT1 As String = "DIGIT1"
    Private Const DIGIT2 As String = "DIGIT2"
    Private Const DIGIT3 As String = "DIGIT3"
    Private Const REST_POST_IP_URL1 As String = "REST_POST_IP_URL1"
    Private Const DATABASE_CONFIGURABLE_USERID As String = "DATABASE_CONFIGURABLE_USERID"
    Private Const DATABASE_CONFIGURABLE_PASSWORD As String = "DATABASE_CONFIGURABLE_PASSWORD"
    Private Const IS_SP_BACKOFFICE As String = "IS_SP_BACKOFFICE"
    Private Const START_UP_LOGIN As String = "START_UP_LOGIN"
    Private Const IS_SP_FNO As String = "IS_SP_FNO"
    Private Const IS_SP_COMMODITY As String = "IS_SP_COMMODITY"
    Private Const IS_USE_STOP_LOSS_UPDATE As String = "IS_USE_STOP_LOSS_UPDATE"
    Private Const IS_IVRS_CONFIGURED As String = "IS_IVRS_CONFIGURED"
    Private Const IS_CR_AUTOBOOK_CLIENT As String = "IS_CR_AUTOBOOK_CLIENT"
    Private Const IS_USE_EDIT_QUANTITY_IN_MARKETWATCH As String = "IS_USE_EDIT_QUANTITY_IN_MARKETWATCH"
    Private Const MAX_VALUE_LIMIT As String = "MAX_VALUE_LIMIT"
    Private Const PASSWORD_MESSAGE_BOX As String = "PASSWORD_MESSAGE_BOX"
    Private Const CHANGEPASSWORD As String = "CHANGEPASSWORD"
    Private Const TOUCHLINE_ON_STARTUP As String = "TOUCHLINE_ON_STARTUP"
    Private Const BLOOMBERG_ON_STARTUP As String = "BLOOMBERG_ON_STARTUP"
    Private Const SEGMENTVALUES As String = "SEGMENTVALUES"
    Private Const IS_TRIGGER_BASED_COMMODITY_ORDER As String = "IS_TRIGGER_BASED_COMMODITY_ORDER"
    Private Const KEY_HELPFILE As String = "KEY_HELPFILE"
    Private Const COLOR_THEME As String = "COLOR_THEME"
    ' Files and paths beside the program.
    Private Const ICON_PATH As String = "\App.ico"
    Private Const IMAGE_ANIMATE_PATH As String = "\Images\"
    Private Const RESOLUTION As String = "Resolution"
    Private Const PIXEL_ELEMENT As String = "x"
    Private Const JPG_IMAGE_EXTENSION As String = ".jpg"
    Private Const C_BACK_SLASH As String = "\"
    Private Const BACKWARD_SLASH As String = "\"
    Private Const C_DOT As String = "."
    Private Const C_CSV_FILE As String = "csv"
    Private Const C_SBLPOS_FILE_NAME As String = "SLBPOS"
    Private Const C_DEST_SLB_POS_FILE_NAME As String = "\SLBPOS.zip"
    ''' <summary>The SLB position archive's address on the session's application server, over the request routine's protocol.</summary>
    Private ReadOnly Property C_SLB_POS_DOWNLOAD_URL As String
        Get
            Return If(gblnSecureConnection, Constants.Values.LinkHttps, Constants.Values.LinkHttp) & gobjUtilityConnParameters.SERVER & "/SLBPOS.zip"
        End Get
    End Property
    Private Const LATESTMASTERPATH As String = "\"
    Private Const LATESTMASTERDOWNLOADPATH As String = "\Masters.zip"
    Private Const HELP_COMMAND_PREFIX As String = ""
    Private Const C_SQL_CMD As String = "ADODB.Command"
    ' Texts and separators.
    Private Const EMPTY_STRING As String = ""
    Private Const C_BLANK As String = ""
    Private Const ST_SPACE_CHAR As String = " "
    Private Const C_SPACE_CHAR As String = " "
    Private Const COMMA As String = ","
    Private Const CHAR_COMMA As String = ","
    Private Const PIPE As String = "|"
    Private Const ARG_SEPARATOR As String = "|"
    Private Const OPEN_BRACKET As String = "("
    Private Const CLOSE_BRACKET As String = ")"
    Private Const VALUES_COMMA As String = ","
    Private Const FLAG_Y As String = Constants.General.FLAG_Y
    Private Const FLAG_N As String = "N"
    Private Const INFO As String = "INFO"
    Private Const ORDER As String = "ORDER"
    Private Const ROW_ID As String = "ROWID"
    Private Const MKT_EQUITY_VALUE As String = Constants.General.MKT_EQUITY_VALUE
    Private Const EN_BUY_VALUE As String = "1"
    Private ReadOnly EX_NSE As String = Constants.General.EX_NSE
    Private Const EX_NSE_ZALVITRO_CAPS As String = "ZALVITRO"
    Private Const EX_NFO_MCX As String = "MCX"
    Private Const APP_ZALVITRO_EQT As String = "ZALVITRO"
    Private Const APP_NSE_EQT As String = "NSE"
    Private Const MULTI_LEG_FORM As String = "frmMultiLegMW"
    Private Const NIMBLE As String = "Nimble"
    Private Shared ReadOnly NSE_INSTRUMENT_TYPES As String() = {"FUTIDX", "FUTSTK", "OPTIDX", "OPTSTK", "FUTCUR", "OPTCUR"}
    Private Shared ReadOnly NCDEX_INSTRUMENT_TYPES As String() = {"FUTCOM", "OPTFUT"}
    Private Const MESSAGE_ALTERNATE_SECURITIES_TEXT As String = "ALTERNATE SECURITIES"
    Private Const BROADCAST_SHORT_STATUS_TXTQUOTESERVICE As String = "OPENINDEX|"
    Private Const BROADCAST_SHORT_STATUS_TXTQUOTESERVICESTOP As String = "CLOSEINDEX|"
    Private Const C_DEFAULT_INSTITUTIONAL_CLIENT_GROUPING As String = "frmInstitutionalClients"
    Private Const C_SLB_TRADE_BOOK As String = "frmListSLBTrades"
    Private Const C_DEFAULT_ACTIVITY_LOG_GROUPING As String = "frmListActivityLog"
    ' Messages and log headers.
    Private Const NETEXCEPPTION_ERRORTRAP As String = "Error: "
    Private Const C_ERR_EXP As String = "Error: "
    Private Const C_SLBPOS_ERROR As String = "SLB position download: "
    Private Const C_SLBPOS_UNZIP_ERROR As String = "SLB position unzip: "
    Private Const SIGNALSTRENGTH_LOG_MSG As String = "The meter strip setting could not be read."
    Private Const UI_MSG_SECURITY_NOT_ACTIVE As String = "The security is not active."
    Private Const UI_MSG_CONTRACT_NOT_ACTIVE As String = "The contract is not active."
    Private Const INDICES_MESSAGE_TITLE As String = "Indices"
    Private Const PASSWORD_MESSAGE_BOX_TEXT As String = ""
    ' The masters download server of the FTP route; the connection settings name the FTP server.
    Private ReadOnly Property DTCSERVER As String
        Get
            Return gstrFtpServer
        End Get
    End Property
    Private ReadOnly Property DTCUSERNAME As String
        Get
            Return gstrFtpUserName
        End Get
    End Property
    Private ReadOnly Property DTCPASSWORD As String
        Get
            Return gstrFtpPassword
        End Get
    End Property
    Private ReadOnly Property DTCFOLDER As String
        Get
            Return gstrFtpPath
        End Get
    End Property
#End Region

#Region "Objects under the names the main window's routines use"
    Private ReadOnly Property MDIForm As frmMDI
        Get
            Return Me
        End Get
    End Property
    ''' <summary>The market watch last made active (its Activated sets it).</summary>
    Private ReadOnly Property CurrentMarketWatch As frmMultiLegMW_1
        Get
            Return gfrmActiveMarketWatch
        End Get
    End Property
    Private ReadOnly Property UserPreference As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjUtilityConnParameters
        End Get
    End Property
    Private ReadOnly Property UtilityConParameters As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjUtilityConnParameters
        End Get
    End Property
    ''' <summary>The keys of the option chain and depth windows of another front end; none is open here.</summary>
    Private ReadOnly Property GetCurrentKeysCOV As String
        Get
            Return String.Empty
        End Get
    End Property
    Private ReadOnly Property GetCurrentKeysCOV1 As String
        Get
            Return String.Empty
        End Get
    End Property
    Private ReadOnly Property GetCurrentKeysCOV3 As String
        Get
            Return String.Empty
        End Get
    End Property
    ''' <summary>The order books by tab; the program keeps one order book, the one the login makes.</summary>
    Private ReadOnly Property GETListOrderForm As Hashtable
        Get
            Dim objBooks As New Hashtable()
            If 큕.Globals.gfrmOrders IsNot Nothing Then objBooks.Add(0, 큕.Globals.gfrmOrders)
            Return objBooks
        End Get
    End Property
    Private Function GETSelectedListOrderTabID() As Integer
        Return 0
    End Function
    ''' <summary>The exchange, market and segment look-ups of the session (ids and names).</summary>
    Private ReadOnly Property ExchangeDictionary As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property
    Private ReadOnly Property ExchangeMap As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property
    Private ReadOnly Property UtilsSearchId As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property
    ''' <summary>The session's exchange utility; given a window, it first sets the window's font at the given size.</summary>
    Private Function FormatControl(Optional ByVal pobjControl As Control = Nothing, Optional ByVal pdecFontSize As Decimal = 0) As Utilities.UtilitiesHelper.UtilityEMS
        If pobjControl IsNot Nothing Then 큕.Globals.ApplyFontSize(pobjControl, pdecFontSize)
        Return gobjUtilityEMS
    End Function
    Private ReadOnly Property objGeneralProperties As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property
    Private ReadOnly Property g_objCache As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property
    Private ReadOnly Property gobjUtilitiesHelper As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property
    Private ReadOnly Property ExchangeDetails As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Modules.MDIModule.ExchangeDetails
        End Get
    End Property
    ''' <summary>The key map of the signed-in user, through which key presses reach their routines.</summary>
    Private ReadOnly Property KeyMapSettings As KeyMaps.KeyMapController
        Get
            Return gobjKeyMapController
        End Get
    End Property
    Private ReadOnly Property _KeyMapController As KeyMaps.KeyMapController
        Get
            Return gobjKeyMapController
        End Get
    End Property
    ''' <summary>The open windows by name.</summary>
    Private ReadOnly Property MDIChildrenCollection As Hashtable
        Get
            Return Settings.htOpenForms
        End Get
    End Property
    ''' <summary>The order and trade books that the login creates.</summary>
    Private ReadOnly Property ListOrdersForm As frmListOrders
        Get
            Return 큕.Globals.gfrmOrders
        End Get
    End Property
    Private ReadOnly Property ListTradesForm As frmListTrades
        Get
            Return 큕.Globals.gfrmTrades
        End Get
    End Property
    Private ReadOnly Property ListFormA As frmListNetPosition
        Get
            Return 큕.Globals.gfrmNetPosition
        End Get
    End Property
    ''' <summary>The panels that hold the index boxes and the indices strip.</summary>
    Private ReadOnly Property GetIndexInfoPanel As Panel
        Get
            Return PnlIndicesControl
        End Get
    End Property
    Friend ReadOnly Property GetIndicesPanel As Panel
        Get
            Return PnlIndicesControl
        End Get
    End Property
    Friend ReadOnly Property pnlIndicesContainer As Panel
        Get
            Return PnlIndici
        End Get
    End Property
    ''' <summary>The status-bar bar of the masters download.</summary>
    Private ReadOnly Property ToolStripMastersDownloadStatus As ToolStripProgressBar
        Get
            Return tspbDownload
        End Get
    End Property
    ''' <summary>The two ticker strips: the first row shows the NSE indices, the second the MCX ones.</summary>
    Private ReadOnly Property NseIndicesComposite As Ticker.Ticker
        Get
            Return tickerstrip
        End Get
    End Property
    Private ReadOnly Property MCXIndicesComposite As Ticker.Ticker
        Get
            Return tickerstrip2
        End Get
    End Property
    Private MarketWatchinstance As New List(Of frmMultiLegMW)
    Private ReadOnly Property MarketWatchList As List(Of frmMultiLegMW)
        Get
            Return MarketWatchinstance
        End Get
    End Property
    Private UpdatemasterPath As String

    ' Objects of other front ends that this program never creates: they stay Nothing.
    Private ScriptDetails As Object
    Private GetOrderEntryUserControl As Object
    Private MarketData As Object
    Private UCMarketWatch As Object
    Private ToolStripComboBox2 As Object
    Private UIValues As Object
    Private TopBestBuyForm As Object
    Private TopBestSellForm As Object
    Private TopBuyForm As Object
    Private TopSellForm As Object

    Private Class BOLTDB
        ''' <summary>The order windows opened per back-office id; nothing opens one in this program.</summary>
        Public Shared mShowSLMOpenOrders As Hashtable
        ''' <summary>Clears the last traded prices kept per symbol; none are kept here.</summary>
        Public Shared Sub RemoveAllCurrentSymbolsLTPTable()
        End Sub
    End Class
    Private Class ResourceKeys
        ''' <summary>The identifier of the theme-changed notice.</summary>
        Public Const ThemeChanged As String = "6f1c3a52-2b7e-4d1a-9a53-3c8f2e5b7d10"
    End Class
    Private Class LogEventIDConstants
        Public Class MDIConstants
            Public Const LOG_EXCEPTION As String = "frmMDI: "
        End Class
    End Class
    ''' <summary>The kinds of the masters database's objects (sqlite_master.type, upper case).</summary>
    Private Class TableViews
        Public Const Table As String = "TABLE"
        Public Const View As String = "VIEW"
    End Class
    ''' <summary>The local database files by name, as the masters copy compares them (upper case).</summary>
    Private Class DBFileNames
        Public Shared ReadOnly DBFilename_MASTERS As String = (Constants.General.DATABASE_MASTERS & ".db").ToUpper()
        Public Const DBFilename_EXCHANGE_SPECIFIC_MARKETWATCH As String = "EXCHANGESPECIFICMW.DB"
        Public Const DBFilename_QUOTE_MARKETWATCH As String = "QUOTEMW.DB"
    End Class
    Private Enum QuoteType
        IndexQuote
    End Enum
    ''' <summary>The names of the windows the basket and bulk-order routines look up.</summary>
    Private Class FormMDiChildrenList
        Public Const FORM_LIST_BASKET As String = "frmListBasket"
        Public Const FORM_CREATE_BASKET_ORDER As String = "frmAddBasketOrders"
        Public Const FORM_BULK_ORDER_UPLOAD As String = "frmUploadBulkOrders"
    End Class
    ''' <summary>The settings keys of the watch-list colours and the text of their read error.</summary>
    Private Class S
        Public Class g
            Public Const tmpMsg As String = "Watch list colour setting: "
            Public Const IsBullish_RED As String = "IsBullish_RED"
            Public Const IsBullish_GREEN As String = "IsBullish_GREEN"
            Public Const IsBullish_BLUE As String = "IsBullish_BLUE"
            Public Const IsBearish_RED As String = "IsBearish_RED"
            Public Const IsBearish_GREEN As String = "IsBearish_GREEN"
            Public Const IsBearish_BLUE As String = "IsBearish_BLUE"
            Public Const IsNeutral_RED As String = "IsNeutral_RED"
            Public Const IsNeutral_GREEN As String = "IsNeutral_GREEN"
            Public Const IsNeutral_BLUE As String = "IsNeutral_BLUE"
            Public Const IsOverSold_RED As String = "IsOverSold_RED"
            Public Const IsOverSold_GREEN As String = "IsOverSold_GREEN"
            Public Const IsOverSold_BLUE As String = "IsOverSold_BLUE"
        End Class
    End Class
    ''' <summary>The watch-list colours read from the settings.</summary>
    Private Class WLColor
        Public Shared IsBullish As Color
        Public Shared IsBearish As Color
        Public Shared IsNeutral As Color
        Public Shared IsOverSold As Color
    End Class
    ''' <summary>The settings keys of the theme that the form writes back.</summary>
    Private Class ApplicationConfiguration
        Public Const SimulatorTheme As String = "SimulatorTheme"
        Public Const SimulatorBooksThickness As String = "SimulatorBooksThickness"
        Public Const SimulatorUIStyle As String = "SimulatorUIStyle"
        Public Const AppSettings As String = "appSettings"
    End Class
#End Region

#Region "Fields"
    ''' <summary>The start-of-heading character that separates the fields of a barcode slip.</summary>
    Private Const g_SOH As Char = ChrW(1)
    ''' <summary>Whether the user is the administrator (the login's admin record), who manages the users.</summary>
    Private ReadOnly Property g_blnCanManageUsers As Boolean
        Get
            Return 큕.Globals.gblnIsAdminUser
        End Get
    End Property
    Private ReadOnly Property g_blnIsAdmin As Boolean
        Get
            Return 큕.Globals.gblnIsAdminUser
        End Get
    End Property
    Private g_objAdminMessagesObject As frmAdminMessages
    Private g_objFormCollection As Hashtable
    Private g_objClientMessagesObject As GUI.frmClientMessages
    Private g_objTransDataSet As Object
    Private g_objMultiLegContainer As Object
    Private g_objDerivativeOptionsSearch As Object
    Private g_frmMarketStatisticsObject As Search.frmMarketStatistics
    Private g_blnIsAdminApplication As Object
    Private g_insScripBoard As Object
    Private g_insScripContainerBoard As Object
    Private g_objMessageCache As Object
    ''' <summary>The fast order entry panel, under the name the edit from the order book uses.</summary>
    Private ReadOnly Property g_frmFastOrderEntryPanel As frmFastOrderEntryPanel
        Get
            Return frmFOFE
        End Get
    End Property
    Private VNC As Object
    Private FC As Object
    Private SoftwareSoftxOxygen As Object
    Private SoftwareSoftxOxygenPlus As Object
    Private gradientsubjectRGB As Integer
    Private gradientfromRGB As Integer
    Private gradienttoRGB As Integer
    ''' <summary>The header at the top of the window: the host of the ribbon menu.</summary>
    Private ReadOnly Property pnlHeader As System.Windows.Forms.Integration.ElementHost
        Get
            Return ElementHost1
        End Get
    End Property
    Private subjectRGB As Integer
    Private fromRGB As Integer
    Private toRGB As Integer
    Private DockManagerMDI As Object
    Private mintMultiLegWindowsCount As Integer
    Private mlstMultiLegWindows As Object
    Private strLoginType As String
    Private mintIsDataReload As Integer
    Private objfrmMarketByPrice As frmMarketByPrice
    Private objfrmMarketByPrice_Market As frmMarketByPrice
    Private objfrmMarketByPrice_Limit As frmMarketByPrice
    Private objfrmCombinedMBP As frmCombinedMBP
    Private ToolBarAddScrip As frmScripAdd
    Private ToolBarAddScripNew As frmScripAddNew
    Private objNewOrder As Object
    Private objfrmOrders As Object
    Private objfrmBugs As frmFloatingOrder
    Private objfrmBugsNew As frmFloatingOrder
    Private objfrmExeOrders As Object
    Private objStkExch As Object
    Private objOrderBook As Object
    Private mblnIsReloadingQuoteMBP As Boolean
    Private objSubSearch As Object
    Private objSearch As Object
    Private objDownloadScripXMLWorldWide As Object
    Private frmQuotes As Object
    Private mSnapQuoteScreen As Object
    Private mstrGridFilePath As String
    Private str_MessageCaption As String
    Private mstrThemeName As String
    Private txtLTPExit As Object
    Private txtLTP As Object
    Private SubMainMenu As Object
    Private tlsMarketMovers As Object
    Private tlsWatchList As Object
    Private mntProductVersionServer As Object
    Private ToolBarStripPannelAction As Object
    Private ToolBarManage As Object
    Private StsStripMain As Object
    Private subjectFontRGB As Integer
    Private fromFontRGB As Integer
    Private toFontRGB As Integer
    Private mntRefreshData As Object
    Private mnuMain As Object
    Private StsStripConnectionState As Object
    Private StsStripConnectionTime As Object
    Private StsStripPortfolioNetPnL As Object
    Private StsStripDateTime As Object
    Private StsStripPortfolioNetPnLPercent As Object
    Private StsStripUserName As Object
    Private mblnToolBarAddScripIsFloating As Boolean
    Private objWindow As New Hashtable()
    Private glngCallPlacement As Long
    Private enmScreens As Object
    Private Property frmOBTradeBook As frmListTrades
        Get
            Return 큕.Globals.gfrmTrades
        End Get
        Set(ByVal value As frmListTrades)
            큕.Globals.gfrmTrades = value
        End Set
    End Property
    Private frmOBRMS As frmUserMarginDetail
    ''' <summary>The setting of its name in the program's settings (App.config): the deposit screens open only when it is on.</summary>
    Private ReadOnly Property gblnEnableOB_AlertModule As Boolean
        Get
            Dim lblnOn As Boolean
            Return Boolean.TryParse(System.Configuration.ConfigurationManager.AppSettings("EnableOB_AlertModule"), lblnOn) AndAlso lblnOn
        End Get
    End Property
    ''' <summary>The index box update and the forced log-out, run on the window's thread from the feed's.</summary>
    Private Delegate Sub UpdateIndexControlDeletgate(ByVal pobjIndice As Utilities.UtilitiesHelper.Indices)
    Private Delegate Sub LogOffDelegate(ByVal pintMode As Integer, ByVal pstrMessage As String, ByVal pblnAsk As Boolean)
    ''' <summary>The script host and message pump of ProcessMessageQueue, which it reaches through the class.</summary>
    Private Shared ScriptHost As Object
    Private Shared ScriptHostMode As Object
    Private Shared IsMessageThreadStopped As Boolean
    Private Shared MessageThread As Threading.Thread
    Private Shared MessageQueue As Object
    ''' <summary>A queued message is handled as one that arrived from the broadcast socket.</summary>
    Private Shared Sub ProcessIncomingMessage(ByVal pstrMessage As String)
        gfrmMDIMain.BroadcastMessageReceived(gfrmMDIMain, New SocketConnection.MessageArrivedEventArgs(pstrMessage))
    End Sub
    Private ExWm_Seperator As Object
    ''' <summary>The alerts controller that the login made: the feed's prices and indices reach its alerts.</summary>
    Private ReadOnly Property gobjMWIndicesAlerts As UserAlertsController
        Get
            Return gobjUserAlertController
        End Get
    End Property
    Private clsMWItem As Object
    Private gobjEnqueueMessage As Object
    Private gobjIndicesById As Object
    Private Foreign_Market_Index As Object
    ''' <summary>The start of the derivatives' market-wise price band lines, which the feed handler drops; its text is not in the tree.</summary>
    Private Const FO_Market_wise_Price_Band_Identifier As String = "FO_Market_wise_Price_Band_Identifier"
    Private gblnLowBandwidth As Boolean
    Private gblnCDSEMode As Boolean
    Private gobjListMBPBuySell_APP_DEFINED As Object
    Private ReadOnly Property gobjUserConfiguration As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private ExWm_ForceLogOutMessageString As Object
    Private gobjMBP_APP_DEFINED As Object
    Private gobjDepth20View As Object
    Private gobjMarketWisOhlcv As Object
    Private gdictFirstLegData As Object
    Private gdictFirstToSecondLeg As Object
    Private gdictSecondLegData As Object
    Private gdictLegFileName As Object
    Private gstrLegFileDate As String
    Private gobjLegDataWriter As IO.StreamWriter
    Private gdictSecondToFirstLeg As Object
    Private gblnFilterExchangeNews As Boolean
    Private gobjAlert As Object
    Private gblnGetDataForStocks As Boolean
    Private gblnLoadOrdersTrades As Boolean
    Private gblnClosingSocket As Boolean
    Private gblnNonConfigData As Boolean
    Private gblnMarketSummaryData As Boolean
    Private gobjCurrentMarketByPrice As Object
    Private gcolDynamicForms As Object
    Private NetPositionKey As Object
    Private gblnListNetPositionFeedInitialPhase As Boolean
    Private NetPosition_TradeWiseKey As Object
    Private gblnNetPositionDataOnline As Boolean
    Private gobjEquityMTMRecords As Object
    Private gobjOptionchain_New As Object
    Private gobjOptionchain As Object
    Private objfrmUserAlertMessages As frmUserAlertMessages
    Private boltTabStrip_Message_Modification As Object
    Private boltTabStrip_Message_Order As Object
    Private boltTabStrip_Message_Admin As Object
    Private boltTabStrip_Message_All As Object
    Private boltTabStrip_Message_Exch As Object
    Private gblnAllowFormsAsMdiDialog As Boolean
    Private objfrmMarketAlerts As frmMarketAlerts
    ''' <summary>Whether the user manages the employees' users: the login's administrator (its admin record).</summary>
    Private ReadOnly Property gblnAllowEmployeeUsers As Boolean
        Get
            Return 큕.Globals.gblnIsAdminUser
        End Get
    End Property
    Private blnIsLoginDone As Boolean
    Private objReConnectTimer As Object
    Private gblnIsLockForm As Boolean
    Private dtLastTime As Date = Now
    ''' <summary>The idle time before the terminal locks and the one before the session logs out, in ms.</summary>
    Private ReadOnly Property glngLockTerminalTimeout As Long
        Get
            Return glngLockInterval
        End Get
    End Property
    Private gblnIsOrderEntryOpen As Boolean
    Private gblnIsOrderConfirmOpen As Boolean
    Private gblnLockOverOrderEntry As Boolean
    Private gblnIsLockforReconnect As Boolean
    ''' <summary>The idle-lock timer (SetLockTerminal's), restarted when the terminal is unlocked.</summary>
    Private ReadOnly Property objLastTimeTimer As Timer
        Get
            Return objfrmLockTerminalTimer
        End Get
    End Property
    Private gfrmLoginInstance As frmLogin
    Private gblnIsLockRestoreNeeded As Boolean
    Private ReadOnly Property glngAutoLogoutTimeout As Long
        Get
            Return glngLogOutInterval
        End Get
    End Property
    Private objIntegratedSecurities As Object
    Private ListExercisePeriod As Object
    Private UnderlyingAndMaturityMonthDayReportWithER As Object
    Private gblnIsReconnectMultiLegTWS As Boolean
    Private gobjTimer As Object
    Private gblnShowMBPWindow As Boolean
    Private gobjOrderTickerPriceThread As Object
    Private gblnOpenReportsInTabs As Boolean
    Private Shared SpotRateURL As Object
    Private Shared ChromeExecName As Object
    Private intSgt As Integer
    ''' <summary>The warning that the scrip chosen can't be exercised (its text is the program's resource, not in the tree).</summary>
    Private Const ExerciseInvalid As String = "ExerciseInvalid"
    ''' <summary>The program's title.</summary>
    Private ReadOnly Property strAppName As String
        Get
            Return gstrMyTitle
        End Get
    End Property
    ''' <summary>The instrument type, token and segment of the scrip the exercise is for.</summary>
    Private g_strSegment As String
    Private g_dblToken As Double
    Private objListOrderTradeMessages As frmListOrderTradeMessages
    Private ConstSelectCommand As Object
    Private constNoDatabaseError As Object
    Private constMessageError As Object
    Private Const ConstInsertCommand As String = "INSERT INTO "
    Private Const ConstValuesCommand As String = ") VALUES ("
    Private DBFileSIZETABLE As Object
    Private ConstCreateCommand As Object
    Private ConstInitialCommand As Object
    Private constDateTimeformat As Object
    Private ConstInsertCommand2 As Object
    Private ConstInsertCommand1 As Object
    Private ConstCreateCommand1 As Object
    Private ConstDropCommand As Object
    Private gstrLatestVersion As String
    Private constCurrentVersion As Object
    Private constNoLatestVersionAvailWantToUpgrade As Object
    Private constNoLatestVersionAvailToUpgrade As Object
    Private constMessageInformation As Object
    ''' <summary>The server and proxy of this session, which the upgrade passes to the updater.</summary>
    Private ReadOnly Property gstrCurrSvrDetails As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjUtilityConnParameters
        End Get
    End Property
    ''' <summary>
    ''' The update (UpgradeVersion): the updater's argument starts with the user's login id and
    ''' back-office id, the scheme of the update's address is the session's, TRUE asks for an
    ''' upgrade, the update lies in a folder of the application server, and the updater is 016's
    ''' UpgradeVersion.exe beside the program, which reads the password and the proxy password from
    ''' its input, off the command line.
    ''' </summary>
    Private Const constSecureHTTPS As String = Constants.Values.LinkHttps
    Private Const constHTTP As String = Constants.Values.LinkHttp
    Private ReadOnly Property gstrUserID As String
        Get
            Return gobjUtilityLoginDetails.UserLoginId
        End Get
    End Property
    Private ReadOnly Property gstrAccountID As String
        Get
            Return gobjUtilityLoginDetails.UserBackOfficeId
        End Get
    End Property
    Private Const str_On As String = "TRUE"
    Private Const constKeyMDIUpateAppURL As String = "/Updates"
    Private ReadOnly Property constKEYMDIUpdater As String
        Get
            Return IO.Path.Combine(Application.StartupPath, "UpgradeVersion.exe")
        End Get
    End Property
    Private gobjExchangeSpecificMWConnection As Object
    Private gobjQuoteMWConnection As Object
    Private mobjZalroro As Object
    Private gstrContractKeyDelimiter As String
    Private gblnIsCodal As Boolean
    Private mobjMBPCMDataProviders As Object
    Private mobjMBPDataProvider As Object
    Private mblnIsFromMongoDB As Boolean
    Private mMongoDBDetails As Object
    Private mobjSqlDB As Object
    Private mobjMemDB As Object
    Private gstrMessageTitle As String
    Private ActiveMDI As Object
    Private mblnNetPosition As Boolean
    Private mobjNetPosition As Object
    Private mobjUserDetails As Object
    Private mblnNetPosition_TradeWise As Boolean
    ''' <summary>The exchange of a new order when no scrip is chosen: the user's default exchange.</summary>
    Private ReadOnly Property CashORFO As String
        Get
            Return gstrDefaultExchange
        End Get
    End Property
    Private Key_TimeStamp As String = Constants.General.NA_VALUE
    Private gstrSocketConnectionDelimiter As String = "^"
    Private ReadOnly Property DerivativeORFO As String
        Get
            Return gstrDefaultExchange
        End Get
    End Property
    Private Key_MBPUpdate As String = Constants.General.NA_VALUE
    Private gstrNSEFON001 As String
    Private gstrNSEExchangeId As String
    Private objOrderType As Object
    Private NewOrderMsg As String = String.Empty
    Private dicDynamicFormCollection As Object
    Private gblnGetKeysOrderBook As Boolean
    Private gblnGetKeysTradeBook As Boolean
    Private gblnGetKeysNetPosition As Boolean
    Private gblnGetKeysNetPositionTradeWise As Boolean
    Private gblnGetKeysActivityLog As Boolean
    Private gblnGetKeysOrderExecSummary As Boolean
    Private gblnGetKeysMBP As Boolean
    Private objFrmMBP As Object
    Private objMBPwithLTQ As Object
    Private objFivelevelMBPwithLTQ As Object
    Private UserNotAvailable As Object
    Private objCombinedMBPFrm As Object
    Private frmDepthDtl As Object
    Private frmMainMW As Object
    Private gblnIsMultiSelect As Boolean
    Private objFrmPF As Object
    Private frmMDIndicator As Object
    Private objOrderCommonMethods As Object
    Private 큖퀦 As Object
    Private gblnFlashMode As Boolean
    Private gblnBSEAFTMode As Boolean
    Private objfrmFloatingOrder As frmFloatingOrder
    Private objfrmDeptOrderEntryPanel As frmDeptOrderEntryPanel
    Private objfrmRepoOrderEntry As frmRepoOrderEntry
    Private objfrmOFSOrderEntry As frmOFS
    Private objDataSetARR As Object
    Private frmMultiLegOrderEntry As frmMultilegOrderEntryPanel
    ''' <summary>The user's fast order entry setting, which the login reads with the user's settings (GetUserSettings).</summary>
    Private ReadOnly Property gblnFastOrderEntry As Boolean
        Get
            Return gblnShowFastOrderEntryPanel
        End Get
    End Property
    Private frmFOFE As frmFastOrderEntryPanel
    Private objfrmCashFloatingOrder As frmFloatingOrder
    Private objfrmDerivativeFloatingOrder As frmFloatingOrder
    Private llngOrderOpenCount As Object
    Private g_blnORDERENTRYCANOVERLAP As Object
    Private g_frmORDERENTRYUCDFPARENTFORM As Object
    Private g_frmActiveMultiLegForm As Object
    Private g_objExchangeInfo As Object
    Private g_blnISTRADEPAD As Object
    Private g_blnISTabAllowed As Object
    Private FileNameExe As Object
    Private ReadOnly Property g_objUserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private g_gstrACCOUNTNO As Object
    Private g_frmINDXINFO As Object
    Private Const DOT As String = "."
    Private Const SPACE As String = " "
    ''' <summary>The font of the indices, as the user settings hold it (SelectedIndicesFont).</summary>
    Private ReadOnly Property g_strOpenIndices_IndexFont As String
        Get
            Return gobjIndicesFont
        End Get
    End Property
    Private ReadOnly Property g_ObjUtility As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property
    Private ReadOnly Property g_objLoginInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    ''' <summary>The indices the user keeps open, as the user settings hold them (DefaultIndices).</summary>
    Private ReadOnly Property g_strOpenIndices As String
        Get
            Return gstrDefaultIndices
        End Get
    End Property
    Private GetMenuIndex As Object
    Private ProcessIndexNameAndValue As Object
    ''' <summary>The program's name, the title of its messages and the key map's application.</summary>
    Private ReadOnly Property g_X_ACCOUNT_NO As String
        Get
            Return strApplicationName
        End Get
    End Property
    Private g_alstIndices As Object
    ''' <summary>The key map of the session, which the key map forms edit.</summary>
    Private ReadOnly Property g_MDIFORM_REF As KeyMaps.KeyMapController
        Get
            Return gobjKeyMapController
        End Get
    End Property
    Private mblnISDPTransferFormOpenInSeparateForm As Boolean
    Private ListFormB As Object
    Private ListFormC As Object
    Private IsOwnOrdersFiltered As Boolean
    Private IsKeyMappingSuspended As Boolean
    Private MdiWindowListStrip As Object
    ''' <summary>
    ''' What the window that copies the server's market watches into the local database is given:
    ''' the number of the user's market watches (which it updates), their most, and the request
    ''' object.
    ''' </summary>
    Private Property LocalDatabase As Integer
        Get
            Return 큕.Globals.gintMarketWatchCount
        End Get
        Set(ByVal value As Integer)
            큕.Globals.gintMarketWatchCount = value
        End Set
    End Property
    Private ReadOnly Property LocalDatabaseUser As Integer
        Get
            Return 큕.Globals.gintMaxMarketWatch
        End Get
    End Property
    Private ReadOnly Property LocalDatabaseOption As DataForStocks.GetDataForStocks
        Get
            Return gobjGetDataForStocks
        End Get
    End Property
    Private tsmMinimizeTicker As Object
    Private tsmMaximizeTicker As Object
    Private tsmlMaximizeTicker As Object
    Private tsmlMinimizeTicker As Object
    Private triggerEntities As Object
    Private ReadOnly Property mobjClientLoginDetailBean As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private IsOwnTradesFiltered As Boolean
    Private mdictFormNameToFormInstance As Hashtable
    Private NetPosition As Object
    Private ISTradingView As Object
    Private mfrmNewMW As Object
    Private blnUseNewAdminReport As Boolean
    Private gblnIE As Boolean
    Private strAcrobatReader As String
    Private pathSeperator As Object
    Private ManualQuoteEntry As Object
    Private blnIsShowAsMDIChild As Boolean
    Private SpreadOrderLegs As Object
    Private objfrmCorporateInfo As frmCorporateInfo
    Private strOpenSriLankaOrderDailogURL As String
    Private tlslblsky As Object
    Private strTextChange As String
    Private objFTP As Downloads.clsFTP
    Private objCommon As Object
    Private mblnMastersDownloadInprocess As Boolean
    Private objConnection As Object
    Private blnUseSqlLite As Boolean
    Private blnUseHybridMode As Boolean
    Private objConnectionSqlLite As Object
    Private strMasterDownload As String
    Private getPBSkyImage As PictureBox
    Private strDatabasePath As String
    Private strSqlLiteMasterConn As String
    Private strSqlLiteMasterCnntTimer As String
    Private strTabSpace As String
    Private strSyncFieldSqllite As String
    Private strSyncFieldCurrent As String
    Private objMastersMdb As Object
    Private strSyncFieldMaster As String
    Private strSyncFieldMasterParam As String
    Private objLatestMasterMDB As Object
    Private strExceptionCopyMaster As String
    Private blnIsConnectionCreated As Boolean
    Private ReadOnly Property pblnLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private blnUseHybridModeZALRORO As Boolean
    Private objZALRORODatabaseSqlLite As Object
    Private objUserDatabase As SqlClient.SqlConnection
    Private objTradeOutBoxDatabase As Object
    Private objZALROROSummaryMain As Object
    Private gblnZALROROMessageBoard As Boolean
    Private strExceptionZALRORODownload As String
    Private objUserDatabaseSqlLite As SqlClient.SqlConnection
    Private objTradeOutBoxDatabaseSqlLite As SqlClient.SqlConnection
    Private objTradeDatabaseSqlLite As SqlClient.SqlConnection
    Private objTradeDatabase As SqlClient.SqlConnection
    Private objOutBoxDatabase As SqlClient.SqlConnection
    ''' <summary>The status strip's progress bar, shown while the windows are built after the login.</summary>
    Private ReadOnly Property mstrpbPrint As ToolStripProgressBar
        Get
            Return prgLoadMessages
        End Get
    End Property
    Private mlistOrderWindowLayout As List(Of GUI.cmpForm)
    Private strUrlIndentifier As String
    Private strExceptionListOrder As String
    Private strExceptionListTrades As String
    Private strExceptionListPosition As String
    Private strExceptionActivityLog As String
    Private strExceptionFivelevel As String
    Private GetCorporateActionKey As Object
    Private strDateFieldStart As String
    Private strOrderSentMsg As String
    Private strDateFieldEnd As String
    Private VersionPath As Object
    Private UpdateInProgress As Object
    Private pnlstatusbar As Object
    Private pbrProgressBar As Object
    ''' <summary>The session's request object, which the report centre asks its reports through.</summary>
    Private ReadOnly Property objUserPreference As DataForStocks.GetDataForStocks
        Get
            Return gobjGetDataForStocks
        End Get
    End Property
    Private ReadOnly Property objUserInformation As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private floatForm As Object
    Private IsAnyFloatingPanelResized As Boolean
    Private objOFS As frmOFS
    Private SearchForm As Object
    ''' <summary>The user's setting that windows open in tabs of the main window.</summary>
    Private ReadOnly Property IndividualScriptLimitInTabs As Boolean
        Get
            Return gblnOpenInTab
        End Get
    End Property
    Private SearchMarketStatForm As Search.frmMarketStatistics
    Private Savetoexcel As Object
    Private FontDialog1 As Object
    Private gcurrentfontstr As Object
    Private gnewfont As Object
    Private BackColorGreen As Byte
    Private BackColorBlue As Byte
    Private BackColorRed As Byte
    Private SimulatorTheme As Byte
    Private BooksTickness As Byte
    Private SimulatorUIStyle As Byte
    Private ForeColorGreen As Byte
    Private ForeColorBlue As Byte
    Private ForeColorRed As Byte
    Private TickerTabIndex As Object
    Private picLoginProgress As New PictureBox() With {.Visible = False}
    Private lblLoginStatus As New Label() With {.Visible = False}
    Private picClientsDownload As New PictureBox() With {.Visible = False}
    Private lblClientsDownload As New Label() With {.Visible = False}
    Private pbMasterDownload As Control = New ProgressBar() With {.Visible = False, .Style = ProgressBarStyle.Marquee}
    Private lblMasterDownload As New Label() With {.Visible = False}
    ''' <summary>The main window's data area, above which the order panels place themselves.</summary>
    Friend ReadOnly Property tlpAM As TableLayoutPanel
        Get
            Return PnlDataMain
        End Get
    End Property
    ''' <summary>The ribbon menu under the names the load and the menu set-up use.</summary>
    Private ReadOnly Property mainRibbon As WPFMyMenuUserControl.UserControl1
        Get
            Return UserControl11
        End Get
    End Property
    ''' <summary>The text of the window's background (the configured text, or the title bar message).</summary>
    Private lblBackgroundImage As New Label()
    Private realTextFontStyle As Object
    Private REAL_Text_Font_Style As Object
    Private guiTestTimeSettings As Object
    Private disclosedQtyMinQtyPercent As Object
    Private restPostIpUrl As Object
    Private IP_IsAllow1 As Object
    ''' <summary>The configured password message.</summary>
    Private lblPasswordMessage As New Label()
    ''' <summary>The signal lamp of the connection.</summary>
    Private ReadOnly Property signalStrengthControl As SignalStrength.SignalStrengthControl
        Get
            Return SignalStrengthControl1
        End Get
    End Property
    Private mutexForm As Threading.Mutex
    Private ApplicationMutex As Object
    Private startupSetting As Object
    Private ApplicationBitmapImagePath As Object
    Private speechEngine As System.Speech.Synthesis.SpeechSynthesizer
    ''' <summary>The message log, which keeps the configured number of lines.</summary>
    Private ReadOnly Property messageTicker As GUI.MyRichTextBox
        Get
            Return txtMsgLog
        End Get
    End Property
    ''' <summary>The strip the trade ticker runs on: the designer's status_strip, hidden until the ticker is chosen.</summary>
    Private ReadOnly Property stsMain As StatusStrip
        Get
            Return status_strip
        End Get
    End Property
    ''' <summary>The strip the trade ticker runs on and the status bar, of which one is shown.</summary>
    Friend ReadOnly Property sbarTradeTicker As StatusStrip
        Get
            Return stsMain
        End Get
    End Property
    Friend ReadOnly Property sbarStatus As StatusStrip
        Get
            Return statusStrip1
        End Get
    End Property
    ''' <summary>The same two strips under the names module 퀭 (the second copy of modMDI's routines) reads them by.</summary>
    Friend Function 퀛() As Object
        Return sbarTradeTicker
    End Function
    Friend Function 퀎() As StatusStrip
        Return sbarStatus
    End Function
    Private exchangeReportNameTextWidth As Object
    Private exchangeReportNameTextHeight As Object
    Private isMainFormLoaded As Object
    Private IsAnyMasterDownloadInProcess As Object
    Private MyApplication As Object
    ''' <summary>The open windows by name; the same table as the one Settings keeps.</summary>
    Private Shared ReadOnly Property g_FormList As Hashtable
        Get
            Return Settings.htOpenForms
        End Get
    End Property
    Private Shared g_isFwdProcessInProgress As Object
    Private Shared SendTradeFlag As Object
    Private Shared g_frmPortfolio As Object
    Private Shared g_gui As Object
    Private Shared g_BlnAllowRefreshData As Object
    Private Shared txtboxMsgboardUC As Object
    Private Shared g_isMsgBoardFontFromFile As Object
    Private gobjZALVITROBroadcastReader As Object
    Private gobjNSEBroadcastReader As Object
    Private gblnIsConnected As Boolean
    Private gblnIsClosing As Boolean
    ''' <summary>The status strip's status, which the clean-up clears (a label of its own where the ribbon replaced the strip, as lblCompanyName's).</summary>
    Private ReadOnly Property tslConnectionStatus As ToolStripStatusLabel
        Get
            If tsslStatus Is Nothing Then tsslStatus = New ToolStripStatusLabel()
            Return tsslStatus
        End Get
    End Property
    Private ucSignalStrength As Object
    Private gthdHeartbeat As Object
    Private gobjSocketConnection As Object
    Private gthdReconnect As Object
    Private gstrProductName As String
    Private tslBroadcastStatus As Object
    Private tslMessageStatus As Object
    Private ReadOnly Property gfrmMDI As frmMDI
        Get
            Return Me
        End Get
    End Property
    Private BestBuyWindow As Object
    Private SellValueWindow As Object
    Private BestSellWindow As Object
    Private pInstrumentID As Object
    ''' <summary>The loading panel (the login's progress panel) and the market status and clock timers, which the clean-up stops; nothing in the tree starts the two timers.</summary>
    Private ReadOnly Property pnlLoading As Panel
        Get
            Return pnlProgress
        End Get
    End Property
    Private ReadOnly tmrMarketStatus As New Timer
    ''' <summary>The product basket window, the one the program keeps as Settings.objBasketForm.</summary>
    Private Property ProdBasket As CommonFrontEnd.View.BasketForm
        Get
            Return Settings.objBasketForm
        End Get
        Set(ByVal value As CommonFrontEnd.View.BasketForm)
            Settings.objBasketForm = value
        End Set
    End Property
    Private ReadOnly tmrClock As New Timer
    Private gobjIndicesReader As Object
    Private gobjTickerReader As Object
    Private gthdBroadcast As Object
    Private garrReaderThreads As Object
    Private gthdDownload As Object
    Private gobjBroadcastCache As Object
    Private gobjQuoteCache As Object
    Private gobjIndexCache As Object
    Private gobjTickerCache As Object
    Private gobjNewsCache As Object
    Private gobjAlertCache As Object
    Private gobjPortfolioCache As Object
    Private cmForm As Object
    Private ReadOnly Property objMenuControl As WPFMyMenuUserControl.UserControl1
        Get
            Return UserControl11
        End Get
    End Property
    Private IsFirstTime As Boolean
    Private bFinalDisconnection As Boolean
    Private mblnPartialDownload As Boolean
    Private bIsUpdatedClicked As Boolean
    Private blnIsReconnecting As Boolean
    Private blnIsLoggedOut As Boolean
    Private lngAutoRefreshInterval As Long
    Private mstrAutoUpdateVersion As String
    Private strDefaultTheme As String
    Private mbIsDownload As Boolean
    Friend htOpenForms As Hashtable
    Friend mbIsMktWatchClosedMsg As Boolean
    Private mbIsMktWatchSaved As Boolean
    Private arrIndexNames As String()
    Private arrIndexValues As String()
    Private dicSettings As Dictionary(Of String, String)
    Private strDateFormat As String
    Private bytBuffer As Byte()
    Private queRecords As System.Collections.Concurrent.ConcurrentQueue(Of RecordSplitter.RecordHelper)
    Private queMessages As System.Collections.Concurrent.ConcurrentQueue(Of String)
    Private queBroadcasts As System.Collections.Concurrent.ConcurrentQueue(Of String)
    Private queMessageArrived As System.Collections.Concurrent.ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
    Private blnIsProcessing As Boolean
    Private objThemeResource As Object
    Private frmBlockedUser As FrmMTMBlockedUser
    Private blnShowNotification As Boolean

#End Region

End Class
