' Partial designer-side declaration of a form deriving from cmpForm and implementing IBaseForm: it
' holds the context-menu items, two timers shared by every instance, and the per-instance state
' used while loading and evaluating a market watch. Disposal releases the designer's component
' container before handing off to the base form. Most fields start as Nothing; only the timers,
' the first-use flag and the token collection are created by their declarations.
Imports GUI
Imports MultiLegMW
Imports System.Timers

Imports ZALRORO.LocalMarketWatch

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Runs both from an explicit Dispose (disposing True) and from finalization (disposing False);
    ''' managed components are touched only in the first case, because during finalization they may
    ''' already be collected.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form releases its handle even if disposing the container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Reached on every path, including when components is Nothing because the designer
            ' never created one.
            MyBase.Dispose(disposing)
        End Try
    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new instance to one of
    ''' them moves the attached handlers to that instance.
    ''' </summary>
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents mntOpenAutoOrderExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRightClick As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntAddScrips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMBP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntConsolidatedMBP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntMWSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatchAsIs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatchAsCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntCorprateInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewMarketMovement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntAddNextMonthScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddReutersFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBulkOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartForZALVITRO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntHeaderDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveScreenSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveSymbolSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddScripsFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntEditMWColorSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntEditColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAnnouncements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBoardMeetings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShareholdingpattern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFinancialResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCompanyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTechnicalReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddAlert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenOptionAid As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' File picker declared alongside the menu items; whichever code shows it must check the dialog
    ''' result before reading its file name.
    ''' </summary>
    Friend WithEvents opfOpenScripFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mntScriptCount As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Shared, so one timer serves all open forms; the interval is read from 큕.퀭 only once, when
    ''' the class is first used, so changing that global later does not alter this timer.
    ''' System.Timers.Timer rejects an interval of zero or less, and that would fail the class's
    ''' initialization.
    ''' </summary>
    Private Shared mtmrPriceUpdate As New System.Timers.Timer(Global.큕.퀭.gdblPriceUpdateInterval)
    Private Shared mtmrRefresh As New System.Timers.Timer(Global.큕.퀭.gdblRefreshInterval)
    ''' <summary>
    ''' Shared flag starting True and not reset per instance, so a second form sees whatever value
    ''' the first one left.
    ''' </summary>
    Private Shared mblnIsFirst As Boolean = True
    Public mainWindow As CommonFrontEnd.View.Touchline.MarketWatch

#Region "Market Watch Loading Variables"
    ''' <summary>
    ''' Counters held as Long so large tick or row values do not overflow the way Integer would.
    ''' </summary>
    Private mlngTickCount As Long
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    Private mblnIsLoaded As Boolean
    '6.2.19.4-WS_Speed
    Private mblnIsSpeedMode As Boolean

    ''' <summary>
    ''' Non-generic collections hold Object values, so every read needs a cast; each stays Nothing
    ''' until assigned.
    ''' </summary>
    Private marrColumns As ArrayList
    Private mhashColumns As Hashtable
    Private mhashFormulas As Hashtable
    Private mhashTokens As Hashtable
    Private mhashRows As Hashtable
    Private mhashLegs As Hashtable


    ''' <summary>
    ''' Array of column descriptors; Nothing until sized, so its length cannot be read before
    ''' loading.
    ''' </summary>
    Private mobjColumns() As MWColumn

    Private mobjEvaluationContext As EvaluationContext
    Private mhashVariables As Hashtable

    Public mobjEvaluator As Evaluator

    Private mstrFormula As String

    'Preferences for User cannot be changed manually
    Private mblnCanChangeColumns As Boolean
    Private mblnCanChangeSettings As Boolean

    ''' <summary>
    ''' Shared event, so handlers attach to the class rather than to one form; a subscriber stays
    ''' referenced until it removes its handler, even after the form that raised the event closes.
    ''' </summary>
    Public Shared Event HeaderDisplayChanged As HeaderDisplayEventHandler

    Public mobjSearchedScript As Utilities.IScript

#End Region

    Dim mlngRowCount As Long

    Dim mintSelectedRow As Integer
    Dim mintSelectedColumn As Integer

    Dim marrScrips() As String

    Dim mfrmMarketStatistics As Search.frmMarketStatistics
    Dim mfrmSearchContracts As Search.frmSearchContracts

    ''' <summary>
    ''' Also Shared, with the same lifetime rule: one raise reaches every subscriber across all
    ''' instances.
    ''' </summary>
    Public Shared Event OnScriptsAdded As OnScriptsAddedEventHandler
#Region "Marketwatch Load variables"

#Region "Property"
    ''' <summary>
    ''' Created with the form, so it is never Nothing, unlike the other collections in this region.
    ''' </summary>
    Private mobjTokens As New MarketWatchTokensCollection 'To keep the fucking tokens so as to avoid the Memory Leak
    ''' <summary>
    ''' Jagged array: each inner array may have its own length and must be allocated separately
    ''' before use.
    ''' </summary>
    Private mobjTokenArrays()() As MarketWatchToken
    Dim mobjScreen As LocalDb.Screen
    Private mobjFields As MarketWatchFieldsCollection
    Private mobjDefaultFields As MarketWatchFieldsCollection
    Private mobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
    Private mobjMarketWatchController As MarketWatchController


    'Information about market watch
    Public mstrID As String
    Public mstrUSID As String
    Public mstrName As String
    Public mstrSegmentId As String
    Public mstrFormat As String
    Public mstrCreatedBy As String
    Public mstrCreatedAt As String
    Public mstrLastUpdatedBy As String
    Public mstrLastUpdatedAt As String

    'Contains the UserData of Market watch
    Public mstrFIELD1 As String
    Public mstrFIELD2 As String
    Public mstrFIELD3 As String
    Public mstrFIELD4 As String
    Public mstrROWSTATE As String
    Public mstrType As String
    Public mstrAdmin As String
    Public mstrNoOfLegs As String

    ''' <summary>
    ''' Despite the str prefix it holds a SortType enum value, not text.
    ''' </summary>
    Public mstrSortType As Constant.GridConstants.SortType
    Public mstrSortFrequency As String

    'ArrayList contains the market/exchange name and it's ID
    'For InstrumentName

#End Region
    Public mobjRecordHelperExcelMKT As RecordSplitter.RecordHelper
#End Region
    Private mobjScript As Utilities.IScript
    Private mstrFileName As String
    ''' <summary>
    ''' Both names are declared on one line as Object, so member calls on them bind late and any
    ''' error only appears at run time.
    ''' </summary>
    Public mSheet, mExcel As Object

    Private mhashScrips As Hashtable
    Private mobjScriptCollection As Utilities.ScriptCollection
    Private mobjSearchEventArgs As Search.SearchEventArgs
    ''' <summary>
    ''' Instance-only references; assigning new objects replaces the previous ones without disposing
    ''' them here.
    ''' </summary>
    Private mobjTemporaryMW As NewTemporaryMW
    Private mobjTemporaryTokens As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

    ''' <summary>
    ''' Held as Long so that large stamp or tick values stay within range.
    ''' </summary>
    Private mlngLastUpdate As Long
End Class
