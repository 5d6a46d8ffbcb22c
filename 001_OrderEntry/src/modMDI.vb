' Declares the process-wide state the order-entry program shares: open form instances, database
' connections, worker threads and sockets, lookup tables, feature flags, server endpoint paths,
' chart layout values and a few Windows API entry points. Fields of a Module are shared, so each
' exists once per process and starts as Nothing, False or zero until some code assigns it. Nothing
' here creates objects or enforces an order of use, so every reader must allow for a field that
' has not been set yet. Option Strict Off lets the fields typed As Object be late-bound.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports BOLT.BusinessLogic.Master
Imports BOLT.Infrastructure.Trading.IBLBMaster
Imports BOLT.Infrastructure.Services
Imports Constants
Imports Downloads
Imports MagicLibrary
Imports DataForStocks
Imports ExportData
Imports ElreLio
Imports Finisar.SQLite
Imports GetDataForStocks
Imports GUI
Imports HTTPRequestHelper
Imports KeyMaps
Imports ZALRORO
Imports ZALRORO.ZALROROUtils
Imports ZALRORO.LocalMarketWatch
Imports ObjectListView
Imports Utilities
Imports Search
Imports SocketConnection
Imports System.Windows.Interop
Imports BOLT.Infrastructure
Imports BOLT.Infrastructure.Trading

Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Controls
Imports MiteVia.Contracts
Imports System.Windows.Forms.DataVisualization.Charting
Imports DownloaderApp
Imports BOLT.BusinessLogic.Models
Imports Utils.Enums
Imports UpdIndicesMstrs
Imports BOLT.BusinessLogic.Master.Utilities
Imports MultiLegMW
Imports MiteVia
Imports System.Linq.Expressions

Partial Module modMDI

#Region "Application Settings Declaration"
    ''' <summary>
    ''' Holds a Thread reference only; a field left as Nothing means no thread has been stored, and
    ''' calling Start twice on the same Thread object throws ThreadStateException.
    ''' </summary>
    Public gobjLoginStatusThread As Thread
    Public gfrmZALRORODeltaStatus As frmZALRORODeltaDownloadStatus
    Public gobjFrmZALROROSummary As ZALRORO.frmZALROROSummary
    Public gobjUtilitySQLScript As Utilities.UtilitiesHelper.UtilityScritSql
    Public gobjContractInfo As Utilities.ContractBase
    Public gobjEXCEL_MACRO_NM As String
    Public glstrLoginId As String
    Public gobjSPEAKASYNC As String
    ''' <summary>
    ''' ObservableCollection raises CollectionChanged on whichever thread adds or removes an item,
    ''' so handlers that touch controls run on that thread.
    ''' </summary>
    Public gobjUserAlertsHit As ObservableCollection(Of UserAlertHitNotification)
    ''' <summary>
    ''' Fixed key strings; keeping them as constants means every user compares against the same
    ''' spelling, because a typo would silently miss the match.
    ''' </summary>
    Public Const MESSAGE_STRING As String = "MESSAGE"
    Public Const MESSAGECOUNT_STRING As String = "MESSAGECOUNT"
    Public Const EXE_VERSION As String = "5.0042"
    ''' <summary>
    ''' Both file names carry no folder, so if opened as they stand they resolve against the
    ''' process's current directory rather than the executable's folder.
    ''' </summary>
    Public Const LAST_LOGGED_USER_FILE As String = "LastLoggedUser.txt"
    Public Const CURRENT_SETTINGS_FILE As String = "CurrentConnSettings.txt"
    Public DEFAULT_WINDOWS As Boolean
    Public gblnCombinedMBP As Boolean
    Public gblnConnSettCombinedMBP As Boolean
    Public gblnMastersDownloadInprocess As Boolean
    Public gblnSingleOrderEntry As Boolean
    Public gblnShowTabBackColor As Boolean
    ''' <summary>
    ''' One of several connection objects held here; a single connection object is not meant to run
    ''' commands from several threads at once.
    ''' </summary>
    Public gobjGlobalUserScreeFieldsConnection As SQLiteConnection
    Public gstrDefaultIndices As String
#End Region

#Region "Global Variable Declaration"

    Public gblnMDIChild As Boolean

    ''' <summary>
    ''' Typed As Object, so member calls on these are bound at run time under Option Strict Off and
    ''' fail with MissingMemberException, not a compile error, if the member is absent.
    ''' </summary>
    Public oXL As Object
    Public oAddin As Object
#Region "CrownWoodWindow"

    ''' <summary>
    ''' Private, so only code inside this module can reach the docking window content it holds.
    ''' </summary>
    Private wc As WindowContent

#End Region
#End Region

#Region "Order Entry and Connection Declaration"
    Public gfrmGabAnalysis As frmGrabAnalysis
    ''' <summary>
    ''' The leading backslash suits plain concatenation: a folder of C:\App plus this gives
    ''' C:\App\BusinessLogic.data. Passed to Path.Combine instead, the rooted second part would
    ''' discard the folder.
    ''' </summary>
    Public Const CHART_EXE_BO_FILE_NAME As String = "\BusinessLogic.data"
    ''' <summary>
    ''' Process ids default to zero until set, so zero is the value to test for when no process has
    ''' been recorded.
    ''' </summary>
    Private mintChartExeProcId As Integer
    Private mintNewsPlusExeProcId As Integer
    Public gfrmFloatingOrder As frmFloatingOrder
    Public gfrmEQFloatingOrder As frmFloatingOrder
    Public gfrmDERVFloatingOrder As frmFloatingOrder
    Public gfrmDeptOrderEntry As frmDeptOrderEntryPanel
    Public gobjFastOrderPanel As frmFastOrderEntryPanel
    Public gfrmRepoOrderEntry As frmRepoOrderEntry
    Public gfrmOFS As frmOFS
    Public gblnConnectedToServerEntered As Boolean
    Public gblnZALROROSummary_DownloadComplete As Boolean
    Public gblStartDownloadingZALROROSummary As Boolean
    Public gblnUse_ISIN_4_CombinedMBP As Boolean
    Public gblnDisallowSquareOFFForClearingMember As Boolean
    Public gblnDisallowOrderEntryForSelfFOR_C_OR_T As Boolean
    Public gblnSecureConnection As Boolean
    Public gblnIsMasterFormOpen As Boolean
    Public gblnIS_USE As Boolean
    Public gblnIS_BOLTPlus As Boolean
    Public gblnDirectBroadcastConfigured As Boolean
    Public gstrDirectBroadcastIP As String
    Public gstrDirectBroadcastPort As String
    Public gblnIVRS_Configured As Boolean
    Public gobjMstrsFTP As Downloads.clsFTP
    ''' <summary>
    ''' RunWorkerAsync throws InvalidOperationException while IsBusy is True, so a worker must
    ''' finish before it is started again; completion events return to the synchronization context
    ''' that started it.
    ''' </summary>
    Public gobjScriptMasterBW As BackgroundWorker
    Public gobjLDBBW As BackgroundWorker
    Public gobjClientMasterDownload As BackgroundWorker
    Public gblnMastersDownloadProcessComplete As Boolean
    ''' <summary>
    ''' Given without an .exe extension, which is the form Process.GetProcessesByName expects for a
    ''' process name.
    ''' </summary>
    Public Const gstrDirectBcastProcessName As String = "DirectController"
    Public gobjServerSocket As SocketConnection.ServerSocket
    Public gblnPromptIf_T_GroupScrip As Boolean
    Public gintCurrentConnectionIndex As Integer
    Public ProductInfoApplication As Constants.General.ProductInfo
    ''' <summary>
    ''' Dictionary indexers throw KeyNotFoundException for an absent key, so lookups on these maps
    ''' need ContainsKey or TryGetValue first.
    ''' </summary>
    Public gdctcollBSENSEIndices As Dictionary(Of String, String)
    Public gdctcollNSEBSEIndices As Dictionary(Of String, String)
    Public gdctZALVITROKeyNameMapping As Dictionary(Of String, String)
    Public gdctIsctiptExcelColl As Dictionary(Of String, Utilities.IScript)
    Public dtCPCodes As DataTable
    ''' <summary>
    ''' Unlike the dictionaries above, a Hashtable returns Nothing for a missing key instead of
    ''' throwing, and keys and values are untyped Object, so callers must cast what they read.
    ''' </summary>
    Public gOrderTradeNoMap As Hashtable
    Public gstrOrdSettings As Hashtable
    Public gstrBcastMap As Hashtable
    Public gOrderMap As Hashtable
    Public gNetPosMap As Hashtable
    Public changefontstring As String
#End Region

#Region "Controls Color File Change Declaration"

    Public gblnBroadcastMessageLog As Boolean

    Public gblnSensexMessageLog As Boolean
    Public gstrSensexMessageLogCreationTime As String

    Public gblnInteractiveMessageLog As Boolean
    Public glstRemarksColl As List(Of String)
#End Region

#Region "MDI, Login Form and  Multi Leg Variable Declaration"
    Public gstruserMWColorFile As String

    Public gfrmMarketByPrice1 As frmMarketByPrice
    Public gfrmMarketByPrice2 As frmMarketByPrice
    Public gfrmAuctionMBP As frmAuctionMBP
    Public gfrmBSEEGRAuctionMBP As frmBSEEGRAuctionMBP
    Public lobjfrmCorporateInfo As frmCorporateInfo
    Public gfrmDetailsSecurityContract As GUI.cmpForm

    Public gfrmClientMessages As frmClientMessages
    Public gfrmAdminMessages As frmAdminMessages
    Public gfrmBroadCastMessages As frmMessages
    Public gfrmExchMessages As frmUserAlertMessages

#End Region

#Region "Add Scrip Form Variable Declaration"
    Public gfrmScripAdd As frmScripAdd
    Public gfrmScripAddNew As frmScripAddNew
    Public gfrmOptionAid As frmOptionAid
#End Region

#Region "Multileg Variables Declaration"
    ''' <summary>
    ''' Short caps the stored leg count at 32767.
    ''' </summary>
    Public intNoOfLegs As Short
    Public gfrmPleaseWait As PleaseWait
    Public lobjMultiLegOrderEntryControl As MultiLegOrderEntryControl
    Public lobjMultiLegOrderEntryControl1 As MultiLegOrderEntryControl
    Public lobjMultiLegOrderEntryControl2 As MultiLegOrderEntryControl
    Public lobjMultiLegOrderEntryControl3 As MultiLegOrderEntryControl
#End Region

#Region "Global Variables"
    Public gobjTickerNSE As Ticker
    Public gobjTickerZALVITRO As Ticker
    Public gobjUserAlertConnection As SQLiteConnection
    ''' <summary>
    ''' SQL Server connections sit beside SQLite ones; without multiple active result sets enabled
    ''' in the connection string, each SqlConnection allows one open data reader at a time.
    ''' </summary>
    Public gobjLTPUpdConn As SqlClient.SqlConnection
    Public gobjUserScreenFieldsConn As SqlClient.SqlConnection
    Public gobjUserTransConn As SQLiteConnection
    Public gobjOrdTransactionConn As SqlClient.SqlConnection
    Public gobjQuoteEntryConn As SqlClient.SqlConnection
    Public gobjTrdTransactionConn As SqlClient.SqlConnection
    Public gobjNetTransactionConn As SqlClient.SqlConnection
    Public gobjSQLMastersConn As SqlClient.SqlConnection
    Public gobjSQLScreensConn As SqlClient.SqlConnection
    Public gobjSQLGlobalUserScreensConn As SqlClient.SqlConnection
    Public gfrmExchangeTime As frmExchangeTime

    ''' <summary>
    ''' Bare file and folder names; they become full paths only once joined to a base folder.
    ''' </summary>
    Public Const DOWNLOAD_APP_EXE_NAME As String = "DownloaderApp.exe"
    Public Const UPDATES_FOLDER_NAME As String = "UpdateFiles"
    Public Const MODE_STRING As String = "MODE"
    Public Const PROXY_STRING As String = "PROXY"
    Public Const UsefullLinksFile As String = "UsefullLinks.txt"
    Public gfrmListOrders As frmListOrders
    Public gfrmListTrades As frmListTrades
    Public gfrmListNetPosition As frmListNetPosition
    Public gfrmListNetPositionTradeWise As frmListNetPosition_TradeWise
    Public gfrmListOrderTradeMessages As frmListOrderTradeMessages     'made form instance public
    Public gfrmUserMarginDetail As frmUserMarginDetail
    Public gfrmBrokerageDetails As frmBrokerageDetails
    Public gobjKeyMapController As KeyMaps.KeyMapController
#End Region

#Region "Market Watch and Indices Declaration"
    Public gfrmMarketAlerts As frmMarketAlerts
    ''' <summary>
    ''' Untyped table of child forms; values come back as Object and need a cast to the form type
    ''' before use.
    ''' </summary>
    Public gfrmMstrChilds As Hashtable
    Public gobjSortedIndicesByName As ArrayList
    Public gobjfrmIndicesChart As frmIndicesChart
    Public gobjSQLLiteScreensCon As SQLiteConnection
    ''' <summary>
    ''' Long gives 64-bit room for these running ids and sequence numbers, so they do not wrap at
    ''' the Integer limit of 2147483647.
    ''' </summary>
    Public glngMaxOEId As Long
    Public glngMaxTRId As Long
    Public glngMAXMPSequenceId As Long
    Public glngMAXUDSequenceId As Long
    Public gblnProOrders As Boolean
    Public gblnInstitutionalOrders As Boolean
    Public gobjMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gobjIndexMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gobjIndustrialMarketWatchColl As ZALRORO.LocalMarketWatch.MarketWatchCollection
    Public gblnShowOrderDetails As Boolean
    Public gstrCatExMkt As String
    Public gstrDealCerExp As String
    Public gstrCMSymbol As String
    Public gstrCMSeries As String
    Public gblnUseDefaultDQPercent As Boolean
    Public gblnUseDefaultDQ As Boolean
    Public gblnUseDefaultQuantity As Boolean
    Public gblnUseDefaultPrice As Boolean
    Public gblnUseDefaultProtectionPercentage As Boolean
    Public gstrCMKey As String
    Public glngCMToken As Long
    Public glngFNOToken As Long
    Public gstrFNOInstrumentName As String
    Public gstrFNOSymbol As String
    Public gstrFNOExpiryDate As String
    Public gstrFNOStrikePrice As String
    Public gstrFNOOptionType As String
    Public gintCurrentSegment As Integer
    ''' <summary>
    ''' Strongly typed, unlike gfrmActiveMW below, so members called through it are checked at
    ''' compile time.
    ''' </summary>
    Public gfrmActiveMarketWatch As frmMultiLegMW_1
    ''' <summary>The active market watch window: a frmMultiLegMW or a frmNewMW.</summary>
    Public gfrmActiveMW As Object
    Public gblnVSATUser As Boolean
    Public gobjGetDataForStocks As DataForStocks.GetDataForStocks
    Public gstrHttpScriptFileLocation As String
#End Region

#Region "Server Connection Declaration"
    ''' <summary>
    ''' Each path starts with a slash, so it is appended to a server base address that has no
    ''' trailing slash; a base ending in a slash would produce a double slash.
    ''' </summary>
    Public Const URL_SERVER_PARAMETERS As String = "/ParametersServlet"
    Public Const URL_LOGIN As String = "/LoginServlet"
    Public Const URL_MENUIds_FETCH As String = "/GetActionsForUser"
    Public Const URL_AUTHMODE As String = "/AuthenticationMode"
    Public Const URL_CHGPASSWORD_PARAMETERS As String = "/GeneratePasswordRequest"
    Public Const URL_OTP_PARAMETERS As String = "/ValidateOTPRequest"
    Public Const URL_AUTHLOGIN As String = "/AuthenticationLogin"
    Public gstrVersion As String
    Public gblnMultipleBrokerEdition As Boolean
    Public gdteServerDate As Date
    Public gdteNSEDate As Date
    Public gdteZALVITRODate As Date
    Public gstrTheme As String
    Public gstrFtpServer As String
    Public gstrFtpUserName As String
    Public gstrFtpPassword As String
    Public gstrFtpCommoditiesFileName As String
    Public gblnDefaultSettingOfProClientIfApplicable As Boolean
    Public gblnDefaultSettingOfDelivery As Boolean
    ''' <summary>
    ''' One field per background loop or socket reader; each stays Nothing until a thread is created
    ''' and stored, so code that joins or aborts them must test for Nothing first.
    ''' </summary>
    Public gobjConnectThread As Thread
    Public gobjManageMessageThread As Thread
    Public gobjManageDirectBcastThread As Thread
    Public gobjBroadCastMessagePumpThread As Thread
    Public gobjMBPUpdateThread As Thread
    Public gobjIndicesUpdateThread As Thread
    Public gobjTouchlineThread As Thread
    Public gobjMsgBoardUpdateThread As Thread
    Public gobjInteractiveMessagePumpThread As Thread
    Public gobjExcelAndChartMsgMessagePumpThread As Thread
    Public gobjConnectOverHTTP As Thread
    Public gobjHBThread As Thread
    Public gobjDirectBroadcastReceiveThread As Thread
    Public gobjBroadcastReceiveThread As Thread
    Public gstrConnectionMode As String
    Public gstrBroadcastMode As String
    Public gblnBroadcastOverHTTP As Boolean
    Public gobjReceiveDirectBroadcastSocket As SocketConnection.SocketHelper
    Public gobjReceiveSocket As SocketConnection.SocketHelper
    Public gobjHBSocket As SocketConnection.SocketHelper
    Public gstrDirectBroadcastReadingServerIP As String
    Public gstrBroadcastServerIP As String
    Public gstrBroadcastReceiveIP As String
    Public gstrInteractiveIP As String
    Public gobjInteractiveThread As Thread
    Public gobjInteractiveSocket As SocketConnection.SocketHelper
    Public gobjExcelSocketThread As Thread
    Public gobjExcelSocket As SocketConnection.SocketHelper
    Public gobjAddArbitrageMarketWatchTokens_Tomcat As Thread
    Public Thread_PopulateSymbol As Thread
    Public gblnMDIClosing As Boolean
    Public gdteLastTime As Date
    Public gstrPassword As String
    Public gstrTransactionPwd As String
    ''' <summary>
    ''' Plain arrays that are Nothing until filled; reading Length or an element before assignment
    ''' throws NullReferenceException.
    ''' </summary>
    Public gobjZALVITRO_EQ_Symbols() As String
    Public gobjNSE_EQ_Symbols() As String
    Public gobjZALVITRO_EQ_CompanyNames() As String
    Public gobjNSE_EQ_CompanyNames() As String
    Public gobjZALVITRO_EGR_Symbols() As String
    Public gstrGetRMSExchange As String
    Public gstrGetRMSSegment As String
    ''' <summary>
    ''' Non-generic Queue holding Object items; the private queue is reachable only inside this
    ''' module, while the public one can be used from anywhere in the program.
    ''' </summary>
    Private mobjSocketExcelAndChartMsgQueue As Queue
    Public gobjSync_ExcelAndChartMsgQueue As Queue
    ''' <summary>
    ''' A module event behaves as shared: handlers attach with AddHandler from anywhere, but
    ''' RaiseEvent can only be called from code inside this module.
    ''' </summary>
    Public Event ForceFullExcelOrderSent As ForceFullExcelOrderSentEventHandler
    Public gblnEnable2FA As Boolean
    Public gstrCustomizeImagedownloadPath As String
    Public gblnRetainLastLoginInfo As Boolean
#End Region

#Region "Chart Settings Declaration"
    ''' <summary>
    ''' Private chart layout values that default to False and zero, so an unset chart starts flat,
    ''' unclustered and with zero angles, depths and positions.
    ''' </summary>
    Private _is3DEnable As Boolean
    Private _isClustered As Boolean
    Private _intInclination As Integer
    Private _intPerspective As Integer
    Private _intRotation As Integer
    Private _intWallWidth As Integer
    Private _isRightAngleAxes As Boolean
    Private _intPointDepth As Integer
    Private _intPointGapDepth As Integer
    Private _posistionX As Integer
    Private _posistionY As Integer
    Private _posistionHeight As Integer
    Private _posistionWidth As Integer
    Private _innrtPosistionX As Integer
    Private _innerPosistionY As Integer
    Private _innrePosistionHeight As Integer
    Private _innerPosistionWidth As Integer
#End Region

#Region "API Declaration"
    ''' <summary>
    ''' Win32 Beep takes a frequency in hertz and a duration in milliseconds and blocks the calling
    ''' thread until the tone ends.
    ''' </summary>
    Public Declare Auto Function Beep Lib "kernel32.dll" (ByVal freq As Integer, ByVal duration As Integer) As Boolean
    ''' <summary>
    ''' Win32 GetInputState returns nonzero when mouse-button or keyboard messages are waiting in
    ''' the calling thread's queue.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Integer
    ''' <summary>
    ''' Maps to Win32 SetFocus under a private name; it returns the handle that had focus before, or
    ''' zero on failure, and only works for windows tied to the calling thread's message queue.
    ''' </summary>
    Private Declare Function Putfocus_Main Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
#End Region

End Module
