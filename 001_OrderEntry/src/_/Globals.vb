' Holds application-wide state for the order-entry front end as module-level fields. These are
' references to open forms and windows, SQLite and SqlClient connections, socket helpers, worker
' threads, lookup tables, and configuration flags with their defaults. Module members are
' implicitly Shared, so every reader and writer in the assembly sees one copy; the module takes no
' locks, and the two ConcurrentDictionary fields are its only collections built for concurrent
' use. Field initializers run in textual order before the module is first used, calling a.fn
' routines, BusinessLogic.GetInstance and several constructors. Four colour properties keep the
' Consolidated MBP bid and ask models in step with their backing fields, and OnLocalDbStateChange
' reopens LocalSqlConn when it closes unless GlobalFlag50 is set.
Imports System.Configuration
Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports GUI
Imports SocketConnection
Imports System.Net.Sockets
Imports Constants
Imports ZALRORO
Imports Search
Imports System.IO
Imports BroadcastHelper
Imports CommonFrontEnd.Model
Imports System.ComponentModel
Imports GetDataForStocks
Imports System.Collections.Generic
Imports WPFMyMenuUserControl
Imports MarketWatch
Imports KeyMaps
Imports HTTPRequestHelper
Imports CommonFrontEnd.ViewModel
Imports System.Windows.Forms.Integration
Imports CommonFrontEnd.ViewModel.ConsolidatedMBP
Imports CommonFrontEnd.View.ConsolidatedMBP
Imports CommonFrontEnd.View
Imports Infrastructure

Imports System.Reflection
Namespace 큕
Partial Friend Module Globals

#Region "Variables"

    ''' <summary>
    ''' Public on members of this Friend module gives them assembly-wide reach at most, so these
    ''' keys, file names and servlet paths are not visible to other assemblies.
    ''' </summary>
    Public Const KEY_MESSAGE As String = "MESSAGE"

    'Notifications History
    Public Const KEY_MESSAGE_COUNT As String = "MESSAGECOUNT"

    Public Const APP_VERSION As String = "5.0048"

    'this const string will hold the file which stores the last user name
    Public Const LAST_LOGGED_USER_FILE As String = "LastLoggedUser.txt"

    'To store the last used connection
    Public Const CURRENT_CONN_SETTINGS_FILE As String = "CurrentConnSettings.txt"
    ''' <summary>
    ''' Fields declared without an initializer start at the type default: Booleans False, numbers 0,
    ''' and Strings and object references Nothing. A String read before assignment therefore needs a
    ''' Nothing check before members such as Length or Trim are called.
    ''' </summary>
    Public GlobalFlag1 As Boolean
    Public GlobalFlag2 As Boolean

    Public GlobalText1 As String

    Public GlobalFlag3 As Boolean
    Public GlobalFlag4 As Boolean
    Public GlobalFlag5 As Boolean

    Public GlobalFlag6 As Boolean

    Public GlobalFlag7 As Boolean

    Public GlobalText2 As String

    Public GlobalText3 As String

    Public GlobalText4 As String

    Public GlobalText5 As String

    Public GlobalText6 As String
    Public GlobalText7 As String

    Public GlobalText8 As String

    'Delivery Project
    Public DeliveryText As String

    Public GlobalText9 As String

    Public GlobalText10 As String

    Public GlobalFlag8 As Boolean

    Public GlobalFlag9 As Boolean

    Public GlobalFlag10 As Boolean

    ''' <summary>
    ''' Stays Nothing until assigned. The module keeps five separate SQLite connection fields and
    ''' ten SqlClient connection fields, and no initializer opens any of them.
    ''' </summary>
    Public SQLiteConn As SQLiteConnection
    Public GlobalText11 As String

    'Multileg order entry window
    Public MultilegOrderEntryPanel As frmMultilegOrderEntryPanel

    Public MTMPLForm As frmMTMPL
    Public GrabAnalysisForm As frmGrabAnalysis
    ''' <summary>
    ''' The leading backslash means the value is meant to be joined to a folder by plain
    ''' concatenation, for example a folder "D:\Data" &amp; BUSINESS_LOGIC_FILE gives
    ''' "D:\Data\BusinessLogic.data". Passing it as the second argument of Path.Combine would make
    ''' it count as rooted, and the folder would be dropped.
    ''' </summary>
    Public Const BUSINESS_LOGIC_FILE As String = "\BusinessLogic.data"

    ''' <summary>
    ''' Private fields can be read or changed only by code inside this module.
    ''' </summary>
    Private privateCounter1 As Integer
    Private privateCounter2 As Integer

    Public UserAlertsCtrl As UserAlertsController

    Public FloatingOrderForm1 As frmFloatingOrder
    Public FloatingOrderForm2 As frmFloatingOrder
    Public FloatingOrderForm3 As frmFloatingOrder
    Public DeptOrderEntryPanel As frmDeptOrderEntryPanel
    Public FastOrderEntryPanel As frmFastOrderEntryPanel
    Public RepoOrderEntryForm As frmRepoOrderEntry
    Public OFSForm As frmOFS
    Public GlobalFlag11 As Boolean
    Public GlobalFlag12 As Boolean
    Public GlobalFlag13 As Boolean
    Public GlobalFlag14 As Boolean
    Public GlobalFlag15 As Boolean
    Public GlobalFlag16 As Boolean
    Public GlobalFlag17 As Boolean
    Public GlobalFlag18 As Boolean
    Public GlobalFlag19 As Boolean
    Public GlobalFlag20 As Boolean
    Public GlobalFlag21 As Boolean
    Public GlobalText12 As String
    Public GlobalText13 As String
    Public GlobalText14 As String
    Public GlobalFlag22 As Boolean
    Public GlobalFlag23 As Boolean
    Public FtpClient As Downloads.clsFTP
    ''' <summary>
    ''' A BackgroundWorker raises ProgressChanged and RunWorkerCompleted on the synchronization
    ''' context RunWorkerAsync was called from. Calling RunWorkerAsync again while IsBusy is True
    ''' throws InvalidOperationException.
    ''' </summary>
    Public BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Public BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Public BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Public GlobalFlag24 As Boolean
    Public Const DIRECT_CONTROLLER As String = "DirectController"
    Public ServerSocketListener As SocketConnection.ServerSocket
    Public GlobalFlag25 As Boolean
    Public GlobalCount1 As Integer
    Public CurrentProductInfo As Constants.General.ProductInfo
    ''' <summary>
    ''' These dictionaries are Nothing until created. Once created, reading a missing key through
    ''' the indexer throws KeyNotFoundException, while TryGetValue returns False instead. Add throws
    ''' on a duplicate key, whereas assigning through the indexer overwrites.
    ''' </summary>
    Public Lookup1 As Dictionary(Of String, String)
    Public Lookup2 As Dictionary(Of String, String)
    Public Lookup3 As Dictionary(Of String, String)
    Public Lookup4 As Dictionary(Of String, String)
    Public Lookup5 As Dictionary(Of String, String)
    ''' <summary>
    ''' Same dictionary rules as the lookup tables above apply to this name-to-script map; it is
    ''' Nothing until assigned.
    ''' </summary>
    Public Scripts As Dictionary(Of String, Utilities.IScript)
    Public GlobalTable As DataTable
    ''' <summary>
    ''' Hashtable differs from Dictionary on a missing key: the indexer returns Nothing rather than
    ''' throwing. Add still throws ArgumentException on a duplicate key. Table1 to Table6 start as
    ''' Nothing because no initializer creates them.
    ''' </summary>
    Public Table1 As Hashtable
    Public Table2 As Hashtable
    Public Table3 As Hashtable
    Public GlobalFlag26 As Boolean
    Public Table4 As Hashtable
    Public Table5 As Hashtable
    Public GlobalCount2 As Integer
    Public GlobalText15 As String
    Public GlobalShort1 As Short
    Public PleaseWaitForm As PleaseWait
    Public MultiLegOrderEntry1 As MultiLegOrderEntryControl
    Public MultiLegOrderEntry2 As MultiLegOrderEntryControl
    Public MultiLegOrderEntry3 As MultiLegOrderEntryControl
    Public MultiLegOrderEntry4 As MultiLegOrderEntryControl
    Public BasketWindow As CommonFrontEnd.View.BasketForm
    Public SpecialHoldingsWindow As CommonFrontEnd.View.SpecialHoldings
    Public ColumnProfileWindow As CommonFrontEnd.View.ColumnProfileNew
    Public NestedItem1 As ej
    Public NestedItem2 As ej
    Public SQLiteConn2 As SQLiteConnection
    Public SqlConn1 As System.Data.SqlClient.SqlConnection
    Public SqlConn2 As System.Data.SqlClient.SqlConnection
    Public SqlConn3 As System.Data.SqlClient.SqlConnection
    Public SQLiteConn3 As SQLiteConnection
    Public SqlConn4 As System.Data.SqlClient.SqlConnection
    Public SqlConn5 As System.Data.SqlClient.SqlConnection
    Public SqlConn6 As System.Data.SqlClient.SqlConnection
    Public SqlConn7 As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' This is the connection OnLocalDbStateChange reopens. The handler always works on this field,
    ''' so replacing the instance makes the handler act on the new one.
    ''' </summary>
    Public LocalSqlConn As System.Data.SqlClient.SqlConnection
    Public SqlConn8 As System.Data.SqlClient.SqlConnection
    Public SqlConn9 As System.Data.SqlClient.SqlConnection
    Public ExchangeTimeForm As frmExchangeTime
    Public GlobalFlag27 As Boolean
    Public Const DOWNLOADER_APP As String = "DownloaderApp.exe"
    Public Const UPDATE_FILES_FOLDER As String = "UpdateFiles"
    Public Const KEY_MODE As String = "MODE"
    Public Const KEY_PROXY As String = "PROXY"
    Public Const USEFUL_LINKS_FILE As String = "UsefullLinks.txt"
    Public ListOrdersForm As frmListOrders
    Public ListTradesForm As frmListTrades
    Public ListNetPositionForm As frmListNetPosition
    Public ListNetPositionTradeWiseForm As frmListNetPosition_TradeWise
    Public OrderTradeMessagesForm As frmListOrderTradeMessages
    Public UserMarginDetailForm As frmUserMarginDetail
    Public MarketStatisticsForm As Search.frmMarketStatistics
    Public BrokerageDetailsForm As frmBrokerageDetails
    Public KeyMapCtrl As KeyMaps.KeyMapController
    Private dockWindowContent As Crownwood.Magic.Docking.WindowContent
    Public GlobalFlag28 As Boolean
    Public GlobalFlag29 As Boolean
    Public GlobalFlag30 As Boolean
    Public GlobalText16 As String
    Public GlobalFlag31 As Boolean
    Public GlobalFlag32 As Boolean
    Public GlobalText17 As String
    Public GlobalFlag33 As Boolean
    Public GlobalList1 As List(Of String)
    Public ConsolidatedMBPWindow As CommonFrontEnd.View.ConsolidatedMBP.ConsolidatedMBP
    ''' <summary>
    ''' Backing fields for the four colour properties; the properties return these directly, and
    ''' they start as Nothing.
    ''' </summary>
    Public ZALVITROBackColorValue As String
    Public NSEBackColorValue As String
    Public ZALVITROForeColorValue As String
    Public NSEForeColorValue As String
    Public MDIForm As frmMDI
    Public MarketByPriceForm1 As frmMarketByPrice
    Public MarketByPriceForm2 As frmMarketByPrice
    Public MarketByPriceForm3 As frmMarketByPrice
    Public AuctionMBPForm As frmAuctionMBP
    Public EGRAuctionMBPForm As frmBSEEGRAuctionMBP
    Public CorporateInfoForm As frmCorporateInfo
    Public CombinedMBPForm As frmCombinedMBP
    ''' <summary>
    ''' A single current-form reference, kept apart from the CmpForms list; changing one does not
    ''' update the other.
    ''' </summary>
    Public ActiveCmpForm As GUI.cmpForm
    Public ClientMessagesForm As frmClientMessages
    Public AdminMessagesForm As frmAdminMessages
    Public MessagesForm As frmMessages
    Public UserAlertMessagesForm As frmUserAlertMessages
    Public MarketAlertsForm As frmMarketAlerts
    Public Table6 As Hashtable
    Public QuoteStrategiesForm As frmQuoteStrategies
    ''' <summary>
    ''' ArrayList stores Object, so items read back need a cast, and value types are boxed when
    ''' added.
    ''' </summary>
    Public GlobalArray1 As ArrayList
    Public GlobalArray2 As ArrayList
    Public IndicesForm As frmIndices
    Public IndicesChartForm As frmIndicesChart
    Public SQLiteConn4 As SQLiteConnection
    Friend SQLiteConn5 As SQLiteConnection
    Public GlobalLong1 As Long
    Public GlobalLong2 As Long
    Public GlobalLong3 As Long
    Public GlobalLong4 As Long
    Public GlobalFlag34 As Boolean
    Public GlobalFlag35 As Boolean
    Public GlobalFlag36 As Boolean
    Public GlobalFlag37 As Boolean
    Public MarketWatchItems1 As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public MarketWatchItems2 As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public MarketWatchItems3 As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public GlobalFlag38 As Boolean
    Public GlobalText18 As String
    Public GlobalText19 As String
    Public GlobalText20 As String
    Public GlobalText21 As String
    Public GlobalFlag39 As Boolean
    Public GlobalFlag40 As Boolean
    Public GlobalFlag41 As Boolean
    Public GlobalFlag42 As Boolean
    Public GlobalFlag43 As Boolean
    Public GlobalText22 As String
    Public GlobalLong5 As Long
    Public GlobalLong6 As Long
    Public GlobalText23 As String
    Public GlobalText24 As String
    Public GlobalText25 As String
    Public GlobalText26 As String
    Public GlobalText27 As String
    Public GlobalCount3 As Integer
    Public MultiLegMW1Form As frmMultiLegMW_1
    Public MultiLegMWForm As frmMultiLegMW
    Public GlobalFlag44 As Boolean
    Public StockDataProvider As DataForStocks.GetDataForStocks
    Public GlobalText28 As String
    ''' <summary>
    ''' Each path begins with a slash, so it is meant to be appended to a base address that has no
    ''' trailing slash. A base that already ends in a slash yields a doubled slash in the joined
    ''' address.
    ''' </summary>
    Public Const PARAMETERS_SERVLET As String = "/ParametersServlet"
    Public Const LOGIN_SERVLET As String = "/LoginServlet"
    Public Const GET_ACTIONS_FOR_USER As String = "/GetActionsForUser"
    Public Const AUTHENTICATION_MODE As String = "/AuthenticationMode"
    Public Const GENERATE_PASSWORD_REQUEST As String = "/GeneratePasswordRequest"
    Public Const VALIDATE_OTP_REQUEST As String = "/ValidateOTPRequest"
    Public Const AUTHENTICATION_LOGIN As String = "/AuthenticationLogin"
    Public GlobalText29 As String
    Public GlobalFlag45 As Boolean
    ''' <summary>
    ''' DateTime is a value type, so these start at DateTime.MinValue rather than Nothing, and an
    ''' unset value is detected by comparing against DateTime.MinValue.
    ''' </summary>
    Public GlobalDate1 As DateTime
    Public GlobalDate2 As DateTime
    Public GlobalDate3 As DateTime
    Public GlobalText30 As String
    Public GlobalText31 As String
    Public GlobalText32 As String
    Public GlobalText33 As String
    Public GlobalText34 As String
    Public GlobalFlag46 As Boolean
    Public GlobalFlag47 As Boolean
    Public GlobalFlag48 As Boolean
    ''' <summary>
    ''' Thread fields hold Nothing until a thread is created. A Thread that has finished cannot be
    ''' started again, because Start on it throws ThreadStateException, so a rerun needs a new
    ''' Thread object assigned to the field.
    ''' </summary>
    Public WorkerThread1 As System.Threading.Thread
    Public WorkerThread2 As System.Threading.Thread
    Public WorkerThread3 As System.Threading.Thread
    Public WorkerThread4 As System.Threading.Thread
    Public WorkerThread5 As System.Threading.Thread
    Public WorkerThread6 As System.Threading.Thread
    Public WorkerThread7 As System.Threading.Thread
    Public WorkerThread8 As System.Threading.Thread
    Public WorkerThread9 As System.Threading.Thread
    Public WorkerThread10 As System.Threading.Thread
    Public WorkerThread11 As System.Threading.Thread
    Public WorkerThread12 As System.Threading.Thread
    Public WorkerThread13 As System.Threading.Thread
    Public WorkerThread14 As System.Threading.Thread
    Public GlobalText35 As String
    Public GlobalText36 As String
    Public GlobalFlag49 As Boolean
    Public SocketHelper1 As SocketConnection.SocketHelper
    Public SocketHelper2 As SocketConnection.SocketHelper
    Public SocketHelper3 As SocketConnection.SocketHelper
    Public GlobalText37 As String
    Public GlobalText38 As String
    Public GlobalText39 As String
    Public GlobalText40 As String
    Public WorkerThread15 As System.Threading.Thread
    Public SocketHelper4 As SocketConnection.SocketHelper
    Public WorkerThread16 As System.Threading.Thread
    Public SocketHelper5 As SocketConnection.SocketHelper
    Public WorkerThread17 As System.Threading.Thread
    Public WorkerThread18 As System.Threading.Thread
    Public GlobalFlag50 As Boolean
    Public GlobalDate4 As DateTime
    Public GlobalText41 As String
    Public GlobalText42 As String
    ''' <summary>
    ''' These arrays are Nothing until assigned, so Length or indexing before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Public GlobalTextArray1 As String()
    Public GlobalTextArray2 As String()
    Public GlobalTextArray3 As String()
    Public GlobalTextArray4 As String()
    Public GlobalTextArray5 As String()
    Public GlobalText43 As String
    Public GlobalText44 As String
    ''' <summary>
    ''' Non-generic Queue: Dequeue or Peek on an empty queue throws InvalidOperationException, so
    ''' callers check Count first.
    ''' </summary>
    Private privateQueue As Queue
    Public GlobalQueue As Queue
    ''' <summary>
    ''' The event is Shared like every module member, and only code in this module can raise it.
    ''' RaiseEvent with no handlers attached does nothing.
    ''' </summary>
    Public Event GlobalNotification As eq
    Public GlobalFlag51 As Boolean
    Public GlobalText45 As String
    Public GlobalFlag52 As Boolean
    ''' <summary>
    ''' Private flags and counters: only this module's code can change them, and each starts False
    ''' or 0.
    ''' </summary>
    Private privateFlag1 As Boolean
    Private privateFlag2 As Boolean
    Private privateCounter3 As Integer
    Private privateCounter4 As Integer
    Private privateCounter5 As Integer
    Private privateCounter6 As Integer
    Private privateFlag3 As Boolean
    Private privateCounter7 As Integer
    Private privateCounter8 As Integer
    Private privateCounter9 As Integer
    Private privateCounter10 As Integer
    Private privateCounter11 As Integer
    Private privateCounter12 As Integer
    Private privateCounter13 As Integer
    Private privateCounter14 As Integer
    Private privateCounter15 As Integer
    Private privateCounter16 As Integer
#End Region



#Region "Functions"

    ''' <summary>
    ''' GetInputState reports nonzero when mouse-button or keyboard messages are waiting in the
    ''' calling thread's message queue. The result is only meaningful on a thread that owns a
    ''' message queue, such as the UI thread.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Integer

    ''' <summary>
    ''' Private, so only this module can move Win32 focus by window handle. SetFocus acts only on
    ''' windows attached to the calling thread's message queue.
    ''' </summary>
    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr

    Public GlobalFlag53 As Boolean = False
    Public GlobalFlag54 As Boolean = False

    ''' <summary>
    ''' In VB this declares both names as Boolean, not just the last one.
    ''' </summary>
    Public GlobalFlag55, GlobalFlag56 As Boolean

    'Shows the INAV on Market watch screen
    Public ShowINAV As [Boolean] = False

    'Default is to yes. To show INAV to DNC
    Public ShowINAVToDNC As [Boolean] = True

    'Reconnect key
    Public ReconnectKeyEnabled As [Boolean] = True

    ''' <summary>
    ''' Holds the result of the same a.fn.퀈() call that the four colour setters compare against
    ''' before storing a value.
    ''' </summary>
    Public GlobalText46 As String = a.fn.퀈()

    'USD Panel 
    Public ShowUSDPanel As Boolean = False

    ''' <summary>
    ''' Copied from GUI.Constants once during module initialization; these are variables, so later
    ''' assignments change only this copy.
    ''' </summary>
    Public AppTitle As String = GUI.Constants.MY_TITLE
    Public SebiRegNo As String = GUI.Constants.SEBI_REG_NO

    Public GlobalFlag57 As Boolean = False

    'Added Profile option
    Public ProfileOptionEnabled As Boolean = False

    'Default Value is true
    Public GlobalFlag58 As Boolean = True

    'Added Default Expiry option
    Public DefaultExpiry As String = String.Empty

    Public GlobalCount4 As Integer = 2
    Public GlobalCount5 As Integer = 0

#End Region

#Region "ConsolidatedMBP Variables"

    ''' <summary>
    ''' Each of these initializers calls its a.fn routine separately, in declaration order, when the
    ''' module initializes.
    ''' </summary>
    Public CMBPFlag1 As Boolean = True
    Public CMBPText1 As String = a.fn.퀈()
    Public CMBPText2 As String = a.fn.퀈()
    Public CMBPText3 As String = a.fn.퀈()
    Public CMBPText4 As String = a.fn.퀈()
    Public CMBPInterval1 As Long = 1000
    Public CMBPInterval2 As Long = 1000
    Public CMBPFlag2 As Boolean = True

    Public CMBPFlag3 As Boolean = True

    'To Enable Consolidated MBP
    Public ConsolidatedMBPEnabled As Boolean = True
    ''' <summary>
    ''' Created at initialization, unlike Table1 to Table6, so Add and indexer use need no Nothing
    ''' check.
    ''' </summary>
    Public CMBPTable As New Hashtable

    Public CMBPFlag4 As Boolean = True

    ''' <summary>
    ''' The square brackets only escape the keyword; [Boolean] is the same type as Boolean.
    ''' </summary>
    Public CMBPFlag5 As [Boolean] = True

    Public CMBPFlag6 As Boolean = False
    Public CMBPFlag7 As Boolean = False
    Public CMBPFlag8 As Boolean = False

    'color settings for financial instruments
    Public InstrumentColor1 As Color = Color.Red
    Public InstrumentColor2 As Color = Color.Yellow
    Public InstrumentColor3 As Color = Color.Green
    Public InstrumentColor4 As Color = Color.Yellow

    Public CMBPText5 As String = a.fn.퀈큇()

#End Region

#Region "LCL Configuration - Login response variables - Connection wise"

#Region "Connection Wise"

    ''' <summary>
    ''' All seventeen connection-wise flags start False.
    ''' </summary>
    Public ConnWiseFlag1 As Boolean = False
    Public ConnWiseFlag2 As Boolean = False
    Public ConnWiseFlag3 As Boolean = False
    Public ConnWiseFlag4 As Boolean = False
    Public ConnWiseFlag5 As Boolean = False
    Public ConnWiseFlag6 As Boolean = False
    Public ConnWiseFlag7 As Boolean = False
    Public ConnWiseFlag8 As Boolean = False
    Public ConnWiseFlag9 As Boolean = False
    Public ConnWiseFlag10 As Boolean = False
    Public ConnWiseFlag11 As Boolean = False
    Public ConnWiseFlag12 As Boolean = False
    Public ConnWiseFlag13 As Boolean = False
    Public ConnWiseFlag14 As Boolean = False
    Public ConnWiseFlag15 As Boolean = False
    Public ConnWiseFlag16 As Boolean = False
    Public ConnWiseFlag17 As Boolean = False


#End Region

#Region "Global Variables"

    Public LclText1 As String = a.fn.퀈()

    Public LclFlag1 As Boolean = False

    'This Variable is used to show the Red Services on the Status bar
    Public RedServicesText As String = a.fn.퀈()
    Public LclText2 As String = a.fn.퀈()

    'D.O. Bound or not
    Public IsDOBound As [Boolean] = False
    Public LclFlag2 As Boolean = True

#End Region

#End Region

#Region "Manual TouchLine"

    Public TouchlineText1 As String = a.fn.큪큚()
    Public TouchlineText2 As String = a.fn.큪퀃()

    ''' <summary>
    ''' TouchlineTable and TouchlineList are both created at initialization, so they start empty
    ''' rather than Nothing.
    ''' </summary>
    Public TouchlineTable As New Hashtable

    Public TouchlineFlag1 As Boolean = False

    'for Disclosed Quantity
    Public DisclosedQtyEnabled As Boolean = False

    'send touchline symbol in openorder message
    Public SendTouchlineSymbol As Boolean = True

    'Proxy settings variables
    Public UseProxyAuth As Boolean = False '1.UseproxyAuth
    Public UseSocks As Boolean = False '2.Use socks
    Public ProxyUrlFlag As Boolean = False '3.URL
    Public ProxyPortFlag As Boolean = False '4.Port
    Public ProxyCredentials As String = a.fn.큪퀼() '5.Username password

    Public TouchlineNumber As Integer = 2222

    Public TouchlineList As New ArrayList

    Public TouchlineFlag2 As Boolean = True

    'For Futures and Options
    Public FuturesOptionsTable As New Hashtable

    ''' <summary>
    ''' FOFlag1 to FOFlag6 start False, and FOFlag7 to FOFlag11 start True.
    ''' </summary>
    Public FOText1 As String = a.fn.퀈()
    Public FOFlag1 As Boolean = False
    Public FOFlag2 As Boolean = False
    Public FOFlag3 As Boolean = False
    Public FOFlag4 As Boolean = False
    Public FOFlag5 As Boolean = False
    Public FOFlag6 As Boolean = False

    Public FOFlag7 As Boolean = True
    Public FOFlag8 As Boolean = True
    Public FOFlag9 As Boolean = True
    Public FOFlag10 As Boolean = True
    Public FOFlag11 As Boolean = True

    Public GlobalCount6 As Integer = 0
    Public GlobalCount7 As Integer = 0
    ''' <summary>
    ''' A StreamWriter buffers its output, so text written here reaches the file only on Flush,
    ''' Close or Dispose, unless AutoFlush is set on the instance.
    ''' </summary>
    Public LogWriter As StreamWriter = Nothing
    Public TouchlineFlag3 As Boolean = False

#End Region

#Region "ConnSettings"

    Public ConnInt1 As Integer = 2
    Public ConnFlag1 As Boolean = True
    Public ConnFlag2 As Boolean = True
    Public ConnInt2 As Integer = 2000
    Public ConnFlag3 As Boolean = False
    Public ConnFlag4 As Boolean = False
    Public ConnFlag5 As Boolean = False
    Public ConnFlag6 As Boolean = False

    Public ConnInt3 As Integer = 1
    Public ConnInt4 As Integer = 300

    'Show tickers
    Public ShowTickers As Boolean = False
    ''' <summary>
    ''' Starts from the Ticker constant but is a writable Long, so run-time changes affect only this
    ''' field and not the constant.
    ''' </summary>
    Public TickerRequestDelay As Long = Constants.Ticker.TICKER_REQUEST_DELAY

    Public ConnText1 As String = a.fn.퀈()


    Public ConnFlag7 As Boolean = True
    Public ConnFlag8 As Boolean = True

    ''' <summary>
    ''' GetInstance runs during module initialization. If it throws, the first touch of any member
    ''' of this module raises TypeInitializationException, and later touches fail the same way.
    ''' </summary>
    Public BusinessLogicInstance As BusinessLogic = BusinessLogic.GetInstance()


    Public ConnLong1 As Long = 0

    'Show the Exchangestatus on mdi title bar
    Public ShowExchangeStatus As Boolean = True
    Public ConnFlag9 As Boolean = True
    Public ConnFlag10 As Boolean = True

    'For Long ID by Default
    Public UseLongId As Boolean = True

    Public ConnFlag11 As Boolean = False

    ''' <summary>
    ''' Constructed once during module initialization; every user of CustomSetting shares this
    ''' single instance.
    ''' </summary>
    Public CustomSetting As New MyCustomSetting

    'USD Panel
    Public USDPanelList1 As New ArrayList
    Public USDPanelList2 As New ArrayList


    Public ConnFlag12 As Boolean = True

    Public ConnFlag13 As Boolean = True
    Public ConnFlag14 As Boolean = True
    Public ConnFlag15 As Boolean = False
    Public ConnFlag16 As Boolean = False

    Public ConnFlag17 As Boolean = False
    Public ConnFlag18 As Boolean = False

    Public ConnFlag19 As Boolean = False
    Public ConnFlag20 As Boolean = False

    Public ConnLong2 As Long = 0
    Public ConnFlag21 As Boolean = False
    Public ConnLong3 As Long = 100
    Public ConnLong4 As Long = 20000

    'XSPD
    Public XSPDEnabled As Boolean = False

    ''' <summary>
    ''' ConcurrentDictionary allows add, read and remove from several threads without outside
    ''' locking. A check followed by a separate write is not atomic, though, so TryAdd, TryRemove
    ''' and AddOrUpdate are the calls that keep each step indivisible.
    ''' </summary>
    Public PendingMessages As New Collections.Concurrent.ConcurrentDictionary(Of String, SocketConnection.MessageArrivedEventArgs)

    ''' <summary>
    ''' Same concurrency rules as PendingMessages apply; values are Short.
    ''' </summary>
    Public PendingFlags As New Collections.Concurrent.ConcurrentDictionary(Of String, Short)

    ' multi leg price download
    Public MultiLegShort1 As Short = 1
    Public MultiLegShort2 As Short = 0
    Public MultiLegLong1 As Long = 0
    Public MultiLegLong2 As Long = 0
    Public MultiLegLong3 As Long = 0

    ''' <summary>
    ''' Created empty at initialization, unlike the single MultiLegMWForm field, so enumeration is
    ''' always possible. Adding or removing items while a For Each is running over the list throws
    ''' InvalidOperationException.
    ''' </summary>
    Public MultiLegMWForms As New List(Of frmMultiLegMW)

    Public ConnText2 As String = a.fn.큪큀()
    Public ConnText3 As String = a.fn.큪퀑()
    Public ConnText4 As String = a.fn.큪큷()
    Public ConnText5 As String = a.fn.큪큑()
    Public ConnText6 As String = a.fn.큪퀩()
    Public ConnText7 As String = a.fn.큪큧()
    Public ConnText8 As String = a.fn.퀹퀶()
    Public ConnShort1 As Short = 0


    ''' <summary>
    ''' A separate field from ListOrdersForm even though both hold frmListOrders; assigning one
    ''' leaves the other unchanged.
    ''' </summary>
    Public OrdersListForm As frmListOrders = Nothing

#End Region


    ''' <summary>
    ''' Same List rules as MultiLegMWForms: it starts empty, and changing it during a For Each
    ''' throws InvalidOperationException.
    ''' </summary>
    Public CmpForms As New List(Of cmpForm)

    Public GlobalTable2 As New Hashtable

    Public GlobalText47 As String = a.fn.퀈()

    Public GlobalCount8 As Integer = 0

    Public GlobalFlag59 As Boolean = False
    Public GlobalFlag60 As Boolean = False

    Public GlobalFlag61 As Boolean = False

    Public GlobalFlag62 As Boolean = False

    Public GlobalFlag63 As Boolean = False

    Public GlobalFlag64 As Boolean = False

    Public GlobalFlag65 As Boolean = False

    Public GlobalFlag66 As Boolean = True


    'Reconnection
    Public ReconnectFlag As Boolean = False
    Public ReconnectInt1 As Integer = 0
    Public ReconnectInt2 As Integer = 10
    Public ReconnectInt3 As Integer = 10
    Public ReconnectInt4 As Integer = 100

    Public GlobalFlag67 As Boolean = False

    Public GlobalFlag68 As Boolean = False

    Public GlobalFlag69 As Boolean = False


    'Online Help
    Public OnlineHelpEnabled As Boolean = False

    Public GlobalFlag70 As Boolean = False

    Public GlobalText48 As String = a.fn.퀃()

    Public GlobalFlag71 As Boolean = True

    ''' <summary>
    ''' DefaultExchange1 and DefaultExchange2 both start from the same constant but are independent
    ''' variables.
    ''' </summary>
    Public DefaultExchange1 As String = Constants.General.EX_NSE

    Public GlobalText49 As String = a.fn.퀈()

    Public GlobalFlag72 As Boolean = False
    Public DefaultExchange2 As String = Constants.General.EX_NSE

    ''' <summary>
    ''' Starts at the minimum timeout constant; any larger value has to be assigned at run time.
    ''' </summary>
    Public HttpTimeout As Integer = Constants.General.HTTP_TIMEOUT_MIN

    Public GlobalFlag73 As Boolean = True
    Public GlobalFlag74 As Boolean = False

    ' BOP Instance
    Public HttpClientHelper As New HTTPHelper

    ''' <summary>
    ''' All thirteen counters start at 0. With VB's default integer overflow checking, adding 1 at
    ''' Integer.MaxValue (2147483647) throws OverflowException instead of wrapping.
    ''' </summary>
    Public Counter1 As Integer = 0
    Public Counter2 As Integer = 0
    Public Counter3 As Integer = 0
    Public Counter4 As Integer = 0
    Public Counter5 As Integer = 0
    Public Counter6 As Integer = 0
    Public Counter7 As Integer = 0
    Public Counter8 As Integer = 0

    Public Counter9 As Integer = 0
    Public Counter10 As Integer = 0
    Public Counter11 As Integer = 0
    Public Counter12 As Integer = 0
    Public Counter13 As Integer = 0

    Public GlobalText50 As String = a.fn.퀈()

    Public GlobalText51 As String = a.fn.퀘퀗()
    Public GlobalText52 As String = a.fn.퀘큂()
    Public GlobalText53 As String = a.fn.퀈()
    Public GlobalText54 As String = a.fn.퀈()
    Public GlobalText55 As String = a.fn.퀈()

#Region "Performance of CMW on speed tuning"

    Public PerfLong1 As Long = 0
    Public PerfLong2 As Long = 0
    Public PerfLong3 As Long = 0
    Public PerfDouble1 As Double = 0
    Public PerfDouble2 As Double = 0

#End Region

#Region "frmindices"

    Public IndicesFlag As Boolean = True

#End Region

#Region "ConnectionSettings parameters"

    Public ServiceIndexEnabled As Boolean = False   'For Service Index
    Public GreekValuesDownload As Boolean = False   'F & O greek values download
    Public ClassificationDataEnabled As Boolean = False   'For Classification Data
    Public PortfolioUpdatesEnabled As Boolean = False  'Enable/Disable Portfolio Updates
    Public ZALROROSummaryThreading As Boolean = False  'Threading in ZALRORO SUMMARY
    Public CorporateActionNewsDownload As Boolean = True  'Corporate Action news download


#End Region


#Region "Batch Processing"
    Public BatchCount1 As Integer = 0
    Public BatchFlag1 As Boolean = False

    ''' <summary>
    ''' Starts from a named constant; it is a variable, so it can be changed at run time without
    ''' touching the constant.
    ''' </summary>
    Public DefaultValidity As String = Constants.General.EOTODY

    Public BatchFlag2 As Boolean = False

    Public BatchFlag3 As Boolean = True

    'RMS
    Public RMSEnabled As [Boolean] = False

    Public BatchText1 As String = a.fn.퀈()
    Public BatchText2 As String = a.fn.퀈()

    Public BatchFlag4 As [Boolean] = True

    'Place orders into openorders first
    Public PlaceOrdersInOpenOrdersFirst As [Boolean] = False

    Public BatchFlag5 As [Boolean] = False

    Public ArbitragePriceType As String = Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP

    Public ArbitrageVolumeType As String = Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED

    Public BatchText3 As String = a.fn.퀈()

    ''' <summary>
    ''' A VB array bound is the upper index, so (0) gives one element, at index 0.
    ''' </summary>
    Public BatchThreads(0) As System.Threading.Thread

    Public BatchFlag6 As Boolean = False

    Public BatchFlag7 As Boolean = False


    'calculateTWAP
    Public CalculateTWAP As Boolean = False

    Public BatchInt1 As Integer = 1

    Public BatchInt2 As Integer = 1

    Public BatchLong1 As Long = 0

    Public BatchFlag8 As Boolean = False

    Public BatchFlag9 As Boolean = False

    ''' <summary>
    ''' Bound (2) gives three elements, indices 0 to 2, each starting as Nothing.
    ''' </summary>
    Public BatchTexts1(2) As String
    Public BatchTexts2(2) As String

    Public BatchInt3 As Integer = 40
    Public BatchInt4 As Integer = 1
    Public BatchInt5 As Integer = 200

    Public BatchFlag10 As Boolean = False
    ''' <summary>
    ''' Both intervals start from ConnSettings defaults and stay writable.
    ''' </summary>
    Public LockInterval As Long = ConnSettings.DEFAULT_LOCK_INTERVAL
    Public LogoutInterval As Long = ConnSettings.DEFAULT_LOGOUT_INTERVAL

    'Change color for Check Selected - Contract Description
    Private settingPart1 As String = a.fn.퀷퀻()

    Private settingPart2 As String = a.fn.큪큫()

    Private settingPart3 As String = a.fn.큈()

    Private settingPart4 As String = a.fn.퀷퀄()

    Private settingPart5 As String = a.fn.퀷큯()

    Private settingPart6 As String = a.fn.퀷퀻()

    'New Column in POSITION and TRADE Grid
    Private settingPart7 As String = a.fn.큪퀪()

    'New Control (Combo) in Buy Panel
    Private settingPart8 As String = a.fn.퀷큇()

    Private settingPart9 As String = a.fn.퀷퀄()

    Private settingPart10 As String = a.fn.큪퀢()

    Private settingPart11 As String = a.fn.퀷퀻()

    Private settingPart12 As String = a.fn.퀈퀉()

    Private settingPart13 As String = a.fn.퀈퀉()

    Private settingPart14 As String = a.fn.퀈퀉()

    Private settingPart15 As String = a.fn.퀈퀉()

    Private settingPart16 As String = a.fn.퀷큇()

    Private settingPart17 As String = a.fn.퀈퀉()

    Private settingPart18 As String = a.fn.퀷퀄()

    Private settingPart19 As String = a.fn.퀷퀄()

    Private settingPart20 As String = a.fn.퀷퀄()

    Private settingPart21 As String = a.fn.퀂큉()

    ''' <summary>
    ''' Field initializers run in textual order, so the settingPart fields must stay declared above
    ''' this line. If moved below, they would still be Nothing here, and &amp; would treat them as
    ''' empty strings.
    ''' </summary>
    Private settingsGroup1 As String = settingPart1 & settingPart2

    ''' <summary>
    ''' The pieces are joined in exactly this order, with settingPart13 placed after settingPart16.
    ''' Reordering the operands changes the resulting string.
    ''' </summary>
    Private settingsGroup2 As String = settingPart3 & settingPart4 & settingPart5 & settingPart6 & settingPart7 & settingPart8 & settingPart9 & settingPart10 & settingPart11 & settingPart12 & settingPart14 & settingPart15 & settingPart16 & settingPart13 & settingPart17 & settingPart18 & settingPart19 & settingPart20 & settingPart21

    ''' <summary>
    ''' Bound (24) gives 25 slots, indices 0 to 24, all starting as Nothing.
    ''' </summary>
    Private privateTexts1(24) As String
    Private privateTexts2(24) As String

    Public BatchFlag11 As Boolean = False

    Public BatchInt6 As Integer = 0

    Public BatchText4 As String = a.fn.퀈()

    Public BatchText5 As String = a.fn.퀘퀥()

    Public BatchInt7 As Integer = 0

    Public BatchInt8 As Integer = 10

    Public BatchFlag12 As Boolean = False
    Public BatchFlag13 As Boolean = False

    Private privateFlag4 As Boolean = False

#End Region

#Region "Win API calls"

    ''' <summary>
    ''' Beep blocks the calling thread for the whole duration, so calling it on the UI thread
    ''' freezes the window until the tone ends.
    ''' </summary>
    Public Declare Auto Function KernelBeep Lib "kernel32.dll" Alias "Beep" (ByVal frequency As Integer, ByVal duration As Integer) As Boolean

#End Region


    ''' <summary>
    ''' Typed as Object, so callers cast or late-bind to use whatever is stored; both start as
    ''' Nothing.
    ''' </summary>
    Public GlobalObject1 As Object
    Public GlobalObject2 As Object

    'Delivery Cash Squaring-Off
    Public DeliverySquareOffThread As Threading.Thread
    Public ZALRORODeltaDownloadStatusForm As frmZALRORODeltaDownloadStatus
    Public ZALROROSummaryForm As ZALRORO.frmZALROROSummary

    Public ScripAddForm As frmScripAdd '[Old]
    Public ScripAddNewForm As frmScripAddNew '[New]

    Public OptionAidForm As frmOptionAid

    ''' <summary>
    ''' These utility objects are Nothing until assigned; no initializer creates them.
    ''' </summary>
    Public ConnParameters As UtilityConnParameters
    Public LoginDetails As UtilityLoginDetails
    Public EMSUtility As UtilityEMS
    Public ScriptUtility As UtilityScript
    Public ScriptSqlUtility As UtilityScritSql

    Public CurrentContractBase As ContractBase

    ''' <summary>
    ''' Both names are declared as String by this single statement.
    ''' </summary>
    Public GlobalString1, GlobalString2 As String

    Public GlobalString3 As String

#Region " SQLite"

    ''' <summary>
    ''' Nothing until assigned, so opening a SQLite connection from it before assignment has no
    ''' connection string to use.
    ''' </summary>
    Public SQLiteConnectionString As String

#End Region

    ''' <summary>
    ''' Nothing until created. When bound to a WPF control, changes to the collection must be made
    ''' on the dispatcher thread, or WPF throws NotSupportedException.
    ''' </summary>
    Public UserAlertHits As System.Collections.ObjectModel.ObservableCollection(Of UserAlertHitNotification)

#Region "Consolidated MBP colours"

    Public Property ZALVITROBackColor As String
        Get
            ' Returns the backing field directly, so a direct write to the field shows up here
            ' even though it skipped the models.
            Return ZALVITROBackColorValue
        End Get
        Set(ByVal value As String)
            ' Values equal to a.fn.퀈() are ignored, leaving both the stored colour and the models
            ' as they were. Any other value is stored and pushed to the bid and ask models
            ' together, so both depth sides show the same colour. Writing ZALVITROBackColorValue
            ' directly skips the models and lets them drift from what this getter returns.
            If value <> a.fn.퀈() Then
                ZALVITROBackColorValue = value
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.ZALVITROBackColor = value
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.ZALVITROBackColor = value
            End If
        End Set
    End Property

    Public Property NSEBackColor As String
        Get
            ' Returns the backing field directly, as the ZALVITROBackColor getter does.
            Return NSEBackColorValue
        End Get
        Set(ByVal value As String)
            ' Same rule as ZALVITROBackColor: values equal to a.fn.퀈() are ignored, others go to the
            ' field and to both bid and ask models at once.
            If value <> a.fn.퀈() Then
                NSEBackColorValue = value
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.NSEBackColor = value
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.NSEBackColor = value
            End If
        End Set
    End Property

    Public Property ZALVITROForeColor As String
        Get
            ' Returns the backing field directly, as the ZALVITROBackColor getter does.
            Return ZALVITROForeColorValue
        End Get
        Set(ByVal value As String)
            ' Same rule as ZALVITROBackColor: values equal to a.fn.퀈() are ignored, others go to the
            ' field and to both bid and ask models at once.
            If value <> a.fn.퀈() Then
                ZALVITROForeColorValue = value
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.ZALVITROForeColor = value
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.ZALVITROForeColor = value
            End If
        End Set
    End Property

    Public Property NSEForeColor As String
        Get
            ' Returns the backing field directly, as the ZALVITROBackColor getter does.
            Return NSEForeColorValue
        End Get
        Set(ByVal value As String)
            ' Same rule as ZALVITROBackColor: values equal to a.fn.퀈() are ignored, others go to the
            ' field and to both bid and ask models at once.
            If value <> a.fn.퀈() Then
                NSEForeColorValue = value
                CommonFrontEnd.Model.ConsolidatedMBP.BidModel.NSEForeColor = value
                CommonFrontEnd.Model.ConsolidatedMBP.AskModel.NSEForeColor = value
            End If
        End Set
    End Property

#End Region

    'Reopens the local database connection when it closes
    Public Sub OnLocalDbStateChange(ByVal sender As Object, ByVal e As StateChangeEventArgs)
        ' Any exception from the reopen attempt is swallowed, so a failed reopen leaves the
        ' connection as it was, and nothing reports the failure.
        Try
            ' While GlobalFlag50 is True, the handler does nothing. Setting it before closing
            ' LocalSqlConn lets the connection stay closed.
            If Not GlobalFlag50 Then
                ' The handler ignores sender and always acts on LocalSqlConn. When the field is
                ' Nothing, it hands the field to LocalDbUtilitySQL.OpenDatabase along with two
                ' a.fn values.
                If LocalSqlConn Is Nothing Then
                    LocalDbUtilitySQL.OpenDatabase(LocalSqlConn, a.fn.큰큯(), a.fn.퀈())
                Else
                    ' Only the Closed state triggers a reopen; Broken or Open states are left
                    ' alone. Open raises StateChange again (Closed to Open), which re-enters this
                    ' handler, but the state is now Open, so that second call does nothing.
                    If LocalSqlConn.State = ConnectionState.Closed Then LocalSqlConn.Open()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
End Namespace
