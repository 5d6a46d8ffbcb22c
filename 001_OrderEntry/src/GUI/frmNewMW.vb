Imports GUI
#Region "Imports"
Imports System
Imports System.Drawing
Imports System.Timers
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Threading

Imports GUI.Constant
Imports ZALRORO
Imports GUI.Constant.MarketWatchConstants
Imports Vs2010Renderers.Controls
Imports System.Windows.Controls

Imports CommonFrontEnd

Imports System.Web
Imports ExportData
Imports GUI.SessionManager
Imports Utilities
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNewMW
    Inherits cmpForm
    Implements IBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class release the window handle even if disposing the
        ' designer components throws.
        Try
            ' components stays Nothing when the designer added no components. disposing is False
            ' on the finalizer path, where other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Hosts WPF content inside this Windows Forms window. The hosted view is the one kept in
    ''' mainWindow.
    ''' </summary>
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents mntOpenAutoOrderExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRightClick As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntAddScrips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMBP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntMWSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportMarketWatch As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents opfOpenScripFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mntScriptCount As System.Windows.Forms.ToolStripMenuItem

#Region " Member Variables "
    Public mainWindow As CommonFrontEnd.View.Touchline.MarketWatch

    Private mlngMarketWatchId As Long
    Private mobjRecordHelper As RecordSplitter.RecordHelper

    Private mblnLoaded As Boolean
    Private mblnHasColumnReOrdered As Boolean
    Private mobjMWCols As ArrayList
    Private mHashMWCols As Hashtable
    Private mHashScripCode As Hashtable
    Private mHashExcelScripCode As Hashtable
    Private mstrMarketWatchName As String
    Private mblnIsTemporaryMarketWatch As Boolean
    Private mblnISFixedMW As Boolean

    ''' <summary>
    ''' Shared, so hiding or showing the header applies to every open market watch window, not just
    ''' this one.
    ''' </summary>
    Private Shared mblnShowHeader As Boolean = True
    ''' <summary>
    ''' Handlers on a Shared event are held by the type itself. A form that subscribes stays
    ''' reachable until it removes its handler.
    ''' </summary>
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler
    Public mobjSearchedScript As IScript

    Private mlngBlankRowImageIndex As Long
    Dim mintMaxRowEver As Integer '' Initially it will be 0. Show when more records LOADED. It will set the number of Rows. 
    Dim mintNoOfLegs As Integer

    Private mobjMarketStatistics As Search.frmMarketStatistics
    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts
    ''' <summary>
    ''' Same lifetime rule as HeaderDisplay: subscribers must detach, or closed forms are kept in
    ''' memory.
    ''' </summary>
    Public Shared Event OnScriptsAdded As OnScriptsAddedEventHandler
    Dim mobjMWTokens As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
    Dim mobjMWTokensRowWise()() As ZALRORO.LocalMarketWatch.MarketWatchToken
    Dim mobjScreens As LocalDb.Screen
    Dim mobjMWFields As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    Dim mobjMWActualFields As ZALRORO.LocalMarketWatch.MarketWatchFieldsCollection
    Dim mobjMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
    Private mobjTempMarketWatchController As ZALRORO.LocalMarketWatch.MarketWatchController

    'As a part of AR-76 indices loading on Landing Screen, Market watch variables were declared public
    Public mstrID As String
    Public mstrUSID As String
    Public mstrName As String
    Public mstrSegmentId As String
    Public mstrFormat As String
    ''**************************************
    ''New Columns
    Public mstrCreatedBy As String
    Public mstrCreatedAt As String
    Public mstrLastUpdatedBy As String
    Public mstrLastUpdatedAt As String
    Public mstrFIELD1 As String    'FLD_SORTING
    Public mstrFIELD2 As String    'WATCH_TYPE 'SEARCH_DATA
    Public mstrFIELD3 As String    'BOARD 'SEARCH_CRITERIA
    Public mstrFIELD4 As String
    Public mstrROWSTATE As String
    Public mstrType As String

    Public mstrAdmin As String  'HO,BO
    Public mstrNoOfLegs As String   'For NSEFO
    Public mstrSearchColumn As String
    ''' <summary>
    ''' This holds a GridConstants.SortType value, not a String, despite the prefix.
    ''' </summary>
    Public mstrSortType As Constant.GridConstants.SortType
    Public mstrSortFrequency As String

    'These variable are used for FEED Data
    Public mMarketList As ArrayList
    Public mExchangeList As ArrayList
    Public mNameList As ArrayList
    Public mobjRecordHelperExcelMKT As RecordSplitter.RecordHelper

    'INSTANTIST variable
    Private mobjCurrentScrip As IScript
    Private mstrCurrentKey As String
    ''' <summary>
    ''' These are typed as Object, so calls on them are bound at run time. A wrong member name fails
    ''' only when that line executes.
    ''' </summary>
    Public mSheet, mExcel As Object  'Used For AUTO Order

    Private mobjScripColl As ScriptCollection

    Private mobjSearchEventArg As Search.SearchEventArgs

    Private mobjTempMW As NewTemporaryMW

    Private mobjMWTokenCollection As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

    ''' <summary>
    ''' Shared timers exist once for the class and are used by every market watch window. The
    ''' constructor takes milliseconds and rejects a value of zero or less. Because this runs in the
    ''' shared initializer, a bad threshold shows up as a TypeInitializationException the first time
    ''' frmNewMW is used. Elapsed is raised on a thread pool thread unless SynchronizingObject is
    ''' set, so handlers must marshal to the UI thread before touching controls.
    ''' </summary>
    Private Shared Close_BroadcastControllerTimer As New System.Timers.Timer(gintMWThreasholdValue_Close)
    Private Shared Open_BroadcastControllerTimer As New System.Timers.Timer(gintMWThreasholdValue_open)

#End Region

End Class
