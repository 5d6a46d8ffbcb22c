' Declares the state of a multi-leg market watch form: shared events and timers, per-instance grid
' buffers, script and search context, and the context-menu items wired through WithEvents. Shared
' fields and events belong to the type rather than to a window, so every open instance sees the
' same two timers and the same key and refresh flags. The shared constructor runs once, before the
' type is first used, and attaches the timers' Elapsed handlers, so opening more forms never adds
' duplicate subscriptions.
Option Explicit On
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.IO
Imports GUI
Imports Utilities

Partial Public Class frmMultiLegMW_1
    Inherits cmpForm
    Implements IBaseForm

#Region "Part 1: Variable Declarations"

#Region " Global Delegates/Events"
    ''' <summary>
    ''' Shared events keep their subscribers reachable for the life of the application, so a form
    ''' that adds a handler has to remove it when it closes or it is never collected.
    ''' </summary>
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler
    Public Shared Event TitleBarDisplay As TitleBarDisplayEventHandler

    Public Shared Event OnScriptsAdded As OnScriptsAddedEventHandler

#End Region

#Region "Global Declarations (Unchangable Values)"

    ''' <summary>
    ''' Both flags start True and are shared by every instance, so a change made from one window is
    ''' seen by all the others.
    ''' </summary>
    Private Shared mbBlnKeyDown As Boolean = True
    Private Shared mbBlnRefreshMW As Boolean = True
    ''' <summary>
    ''' A System.Timers.Timer is created disabled, and its millisecond interval only takes effect
    ''' after Start is called or Enabled is set. Its Elapsed handler runs on a thread-pool thread
    ''' unless SynchronizingObject is set, so any work on controls must be marshalled back to the UI
    ''' thread.
    ''' </summary>
    Private Shared mtmrGreekRefreshTimer As New Timers.Timer(clsOrderBook.iREFRESH_TIME_CONSTANT)
    Private Shared mtmrAutoRefreshMarketWatch As New Timers.Timer(clsOrderBook.iAUTO_REFRESH_GREEK_MILLISECOND)
    Private miToken As Integer
    Private miOptionToken As Integer

    ''' <summary>
    ''' This is a jagged array: each outer element is a separately allocated inner array, so inner
    ''' lengths can differ and each inner array must exist before it is indexed.
    ''' </summary>
    Private mobjOLVTempMWData()() As MultiLegMW.MWData
    Private mobjOLVColumns() As MultiLegMW.MWColumn
    Private mobjOLVRows() As MultiLegMW.MWRow

    Private miTotalColumns As Integer
    Private miTotalRows As Integer

    Private mobjToProcess As RecordSplitter.RecordHelper
    Private mObjRecordHelper_Full As RecordSplitter.RecordHelper
    Private mlngScrollPosition As Long
    Private mlngLastId As Long
    ''' <summary>
    ''' This field is Public, unlike its neighbours, so code outside the form can read or replace
    ''' the searched script directly.
    ''' </summary>
    Public mobjSearchedScript As Utilities.IScript
    Private mstrExpiryMonth As String
    Private mbContinuousFlag As Boolean
    Private mstrDefaultExchangeForContinuous As String
    Private mblnContinuousFromCurrentScriptClick As Boolean
    Private mblnIsContinuousCurrentExchange As Boolean
    Private mblnContinuousExchangeChangedSinceCurrentScriptClick As Boolean
    Private mMarketWatchHelper As MultiLegMW.MarketWatchHelper
    Private mbIsScriptAddFromSearchClickMultipleTimes As Boolean
    Private mbMWHasFocus As Boolean
    ''' <summary>
    ''' This field has the form's own type, so one market watch window can hold a reference to
    ''' another instance of the same class.
    ''' </summary>
    Private mfrmMWChild As frmMultiLegMW_1
    Private mblnScriptRecievedfromChild As Boolean
    Private mintNoOfDepthRows As Integer
    Private mstrOptionScriptSelected As String
    Private mfrmSearchContracts As Search.frmSearchContracts
    Private mfrmMarketStatistics As Search.frmMarketStatistics

    Private mbBlnStopHeaderChangeEvent As Boolean
    Private mblnIsGreekReload As Boolean
    Private mlngResetGreek As Long
    Private mintTotalScriptRowAllowed As Integer

#End Region

#Region "Menu Declaration"

    Friend WithEvents mntCorprateInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMWSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMBP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAnnouncements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBoardMeetings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShareholdingpattern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFinancialResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCompanyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTechnicalReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddNextMonthScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTotalNoofScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenOptionAid As ToolStripMenuItem
    Private mblnTotalProperty As Boolean
    Private components As System.ComponentModel.IContainer
    Friend WithEvents mntRect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveScreenSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRefreshColorSettings As System.Windows.Forms.ToolStripMenuItem

#End Region
#Region "Menu Declaration SO"

    ''' <summary>
    ''' With WithEvents, the Handles clauses on this control's events bind as soon as the field is
    ''' assigned. Assigning a new control detaches the handlers from the old one.
    ''' </summary>
    Friend WithEvents ctlMarketWatchControl As MultiLegMW.MultiLegMW
    Friend WithEvents mntToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntEditColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntEditMWColorSettings As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This context menu uses a renderer library's menu type instead of the stock ContextMenuStrip,
    ''' but the ToolStripMenuItem fields declared below can still be placed in it.
    ''' </summary>
    Friend WithEvents mnuRightClick As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntSaveSymbolSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddAlert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntAddScrips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBulkOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddReutersFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewMarketMovement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportAsCSVViewOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenAutoOrderExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartForZALVITRO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntHeaderDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntClose As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mntAddScripsFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opfOpenScripFile As System.Windows.Forms.OpenFileDialog

#End Region
#End Region

#Region "Part 2: Local Declarations (BackEnd)"

    ''' <summary>
    ''' Unlike the shared timers and flags above, this controller and the token collection below are
    ''' per-instance, so each window has its own.
    ''' </summary>
    Private MWCoreController As ZALRORO.LocalMarketWatch.MarketWatchController

    Private mobjHeader As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
    Private mstrDefaultMW As String
    Private mobjCurrentAddScript As Utilities.IScript
    Private mobjCurrentAddMultipleScrips As TemporaryMW
    Private mSearchEventArgs As Search.SearchEventArgs

    Private sScriptArrColl As Utilities.ScriptCollection

#End Region

#Region "Part 3: Local Declarations to handle resource file"

    'Screen Coloumns related variables
    Private mstrSymbolDefaultColoumn() As String
    Private mstrInstrumentDefaultColoumn() As String
    Private mstrNSEEquityDefaultColoumn() As String
    Private mstrZALVITROEquityDefaultColoumn() As String
    Private mstrNSEFuturesDefaultColoumn() As String
    Private mstrNSEOptionsDefaultColoumn() As String

#End Region

#Region "Part 4: Shared events"
    ''' <summary>
    ''' A shared constructor runs exactly once per application domain, before any shared member is
    ''' accessed or the first instance is created. Each handler is therefore attached once, however
    ''' many forms are opened. The same AddHandler calls in an instance constructor would stack a
    ''' duplicate handler with every new window.
    ''' </summary>
    Shared Sub New()
        ' Only shared methods can be passed with AddressOf here, because a shared constructor has
        ' no instance. Each timer event is therefore handled once for the whole application, not
        ' once per form.
        AddHandler mtmrGreekRefreshTimer.Elapsed, AddressOf mtmrGreekRefreshTimer_Elapsed
        AddHandler mtmrAutoRefreshMarketWatch.Elapsed, AddressOf mTimerElapsedEvent
        AddHandler openTimer.Elapsed, AddressOf OnTimedEvent
        AddHandler autohideTimer.Elapsed, AddressOf OnTimedEvent2
    End Sub
#End Region

End Class
