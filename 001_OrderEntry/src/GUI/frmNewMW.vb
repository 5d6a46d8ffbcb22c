' Holds the designer-side part of this form: disposal of its component container, the toolstrip
' menu items bound with WithEvents, and the fields for each window's state. It also holds state
' that exists once for the whole class: the header flag, the header event and two broadcast
' timers.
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
        ' The Finally makes sure the base class Dispose always runs, even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call; when disposing is False
            ' the call comes from finalization, where other managed objects may already be gone.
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
    ''' WithEvents lets handler methods attach to these menu items through Handles clauses, and
    ''' assigning a new item to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntAddNextMonthScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddReutersFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBulkOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartForZALVITRO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator7 As System.Windows.Forms.ToolStripSeparator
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
    Friend WithEvents mntScriptCount As System.Windows.Forms.ToolStripMenuItem

#Region " Member Variables "


    Private mblnISFixedMW As Boolean

    ''' <summary>
    ''' Being Shared, one value, starting as True, applies to every instance of the form rather than
    ''' to each window separately.
    ''' </summary>
    Private Shared mblnShowHeader As Boolean = True
    ''' <summary>
    ''' A Shared event keeps a single subscriber list for the class, so handlers added here stay
    ''' referenced until they are removed, whatever happens to any one form.
    ''' </summary>
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler



    'As a part of AR-76 indices loading on Landing Screen, Market watch variables were declared public
    ''**************************************
    ''New Columns
    Public mstrCreatedBy As String
    Public mstrCreatedAt As String
    Public mstrLastUpdatedBy As String
    Public mstrLastUpdatedAt As String
    Public mstrROWSTATE As String

    ''' <summary>
    ''' Holds a GridConstants.SortType enum value.
    ''' </summary>
    Public mstrSortType As Constant.GridConstants.SortType
    Public mstrSortFrequency As String

    'These variable are used for FEED Data
    Public mobjRecordHelperExcelMKT As RecordSplitter.RecordHelper

    'INSTANTIST variable
    Private mobjCurrentScrip As IScript
    Private mstrCurrentKey As String





    ''' <summary>
    ''' Both timers are built once, when the class is first used, and take their millisecond
    ''' intervals from the global threshold values at that moment. Later changes to those globals do
    ''' not change the intervals, and every form instance shares these two timers.
    ''' </summary>
    Private Shared Close_BroadcastControllerTimer As New System.Timers.Timer(gintMWThreasholdValue_Close)
    Private Shared Open_BroadcastControllerTimer As New System.Timers.Timer(gintMWThreasholdValue_open)

#End Region

End Class
