' Defines a list view control that extends the fast object list view and adds a right-click menu
' with copy, export, column-sizing, selection and color options. The constructor builds the menu
' and sets the control's look through InitializeComponent, then calls LoadListSettings, then
' forces the Copy and Export menu items visible, and finally reads the timer interval from the
' application configuration. Dispose releases the component container and the context menu before
' the base control. The fields hold per-list state, and the two properties store the security and
' contract objects the list is bound to.
Option Strict On
Option Explicit On

Imports Utilities
Imports System.IO
Imports Infrastructure.Logger
Imports RecordSplitter
Imports System.ComponentModel
Imports DataForStocks
Imports InheritedList.LocalDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Text
Imports Constants

Imports Utilities.StringConsts
Imports Utilities.Constants


Imports Utilities.Extensions

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region " Component Designer generated code "

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent. The two lines below then set the Copy and Export items
        ' visible whatever state the settings left them in.
        LoadListSettings()
        Me.mntSaveToTextFile.Visible = True
        Me.mntCopy.Visible = True
        ' AppSettingsReader reads the appSettings section of the application configuration file.
        Dim settingsReader As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Try
            ' GetValue throws if the key is absent or cannot be converted to Integer. In that case
            ' iintTimer keeps its initial 0.
            iintTimer = CInt(settingsReader.GetValue("TimerInterval", GetType(Integer)))
        Catch ex As Exception
            ' The failure is only logged. Construction carries on with the interval left at 0.
            WriteLog("Unable to read the timer interval setting.")
        End Try
    End Sub

    'Control overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed children are released only when disposing is True, that is, on an explicit
        ' Dispose and not during finalization.
        If disposing Then
            ' InitializeComponent never assigns components, so this check keeps a Nothing
            ' container from throwing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            ' The context menu is created with New and not added to the components container, so
            ' it has to be disposed here on its own.
            If Not (cmPersistInfo Is Nothing) Then
                cmPersistInfo.Dispose()
            End If
        End If
        GC.SuppressFinalize(Me)
        ' The base control is disposed last, after this class's own menu and container are
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()

        Dim menurender As Vs2010Renderers.Renderers.Vs2010MenuStripRenderer = New Vs2010Renderers.Renderers.Vs2010MenuStripRenderer
        Dim menucolors As Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable = New Vs2010Renderers.ColorTables.Vs2010DefaultMenuStripColorTable

        Me.cmPersistInfo = New Vs2010Renderers.Controls.Vs2010ContextMenu()
        Me.mntListviewColorSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSaveSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mntSelectColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntGetColumnsWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSaveToTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mntSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mntDeSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mntCollapsedAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mntMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mntToggleCheckBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntSizeToFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mntFitToHeader = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPersistInfo.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmPersistInfo
        '
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mntListviewColorSettings, Me.mntCopy, Me.mntSaveSettings, Me.mntSelectColumns, Me.mntGetColumnsWidth, Me.mntSaveToTextFile, Me.mntMenuItemSeperator1, Me.mntSelectAll, Me.mntDeSelectAll, Me.mntCollapsedAll, Me.mntMenuItemSeperator2, Me.mntToggleCheckBox, Me.mntSizeToFit, Me.mntFitToHeader})
        Me.cmPersistInfo.Name = "cmPersistlist"
        menurender.ColorTable = menucolors
        menurender.RoundedEdges = True
        Me.cmPersistInfo.Renderer = menurender
        Me.cmPersistInfo.Size = New System.Drawing.Size(181, 258)
        '
        'mntListviewColorSettings
        '
        Me.mntListviewColorSettings.Name = "mntListviewColorSettings"
        Me.mntListviewColorSettings.Size = New System.Drawing.Size(180, 22)
        Me.mntListviewColorSettings.Text = "Form Color Settings"
        '
        'mntCopy
        '
        Me.mntCopy.Name = "mntCopy"
        Me.mntCopy.Size = New System.Drawing.Size(180, 22)
        Me.mntCopy.Text = "Copy"
        '
        'mntSaveSettings
        '
        Me.mntSaveSettings.Name = "mntSaveSettings"
        Me.mntSaveSettings.Size = New System.Drawing.Size(180, 22)
        Me.mntSaveSettings.Text = "Save"
        '
        'mntSelectColumns
        '
        Me.mntSelectColumns.Name = "mntSelectColumns"
        Me.mntSelectColumns.Size = New System.Drawing.Size(180, 22)
        Me.mntSelectColumns.Text = "Choose Columns"
        '
        'mntGetColumnsWidth
        '
        Me.mntGetColumnsWidth.Name = "mntGetColumnsWidth"
        Me.mntGetColumnsWidth.Size = New System.Drawing.Size(180, 22)
        Me.mntGetColumnsWidth.Text = "Receive Column Width"
        '
        'mntSaveToTextFile
        '
        Me.mntSaveToTextFile.Name = "mntSaveToTextFile"
        Me.mntSaveToTextFile.Size = New System.Drawing.Size(180, 22)
        Me.mntSaveToTextFile.Text = "Export To Text File"
        '
        'mntMenuItemSeperator1
        '
        Me.mntMenuItemSeperator1.Name = "mntMenuItemSeperator1"
        Me.mntMenuItemSeperator1.Size = New System.Drawing.Size(177, 6)
        '
        'mntSelectAll
        '
        Me.mntSelectAll.Name = "mntSelectAll"
        Me.mntSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.mntSelectAll.Text = "Select All"
        '
        'mntDeSelectAll
        '
        Me.mntDeSelectAll.Name = "mntDeSelectAll"
        Me.mntDeSelectAll.Size = New System.Drawing.Size(180, 22)
        Me.mntDeSelectAll.Text = "DeSelect All"
        '
        'mntCollapsedAll
        '
        Me.mntCollapsedAll.CheckOnClick = True
        Me.mntCollapsedAll.Name = "mntCollapsedAll"
        Me.mntCollapsedAll.Size = New System.Drawing.Size(180, 22)
        Me.mntCollapsedAll.Text = "CollapseAll"
        '
        'mntMenuItemSeperator2
        '
        Me.mntMenuItemSeperator2.Name = "mntMenuItemSeperator2"
        Me.mntMenuItemSeperator2.Size = New System.Drawing.Size(177, 6)
        '
        'mntToggleCheckBox
        '
        Me.mntToggleCheckBox.Name = "mntToggleCheckBox"
        Me.mntToggleCheckBox.Size = New System.Drawing.Size(180, 22)
        Me.mntToggleCheckBox.Text = "Toggle Checkbox"
        '
        'mntSizeToFit
        '
        Me.mntSizeToFit.Name = "mntSizeToFit"
        Me.mntSizeToFit.Size = New System.Drawing.Size(180, 22)
        Me.mntSizeToFit.Text = "Fit To All"
        '
        'mntFitToHeader
        '
        Me.mntFitToHeader.Name = "mntFitToHeader"
        Me.mntFitToHeader.Size = New System.Drawing.Size(180, 22)
        Me.mntFitToHeader.Text = "Fit To Header"
        '
        'InheritedVirtualListfast
        '
        Me.AllowColumnReorder = True
        Me.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ContextMenuStrip = Me.cmPersistInfo
        Me.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.FullRowSelect = True
        Me.HideSelection = False
        Me.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ShowCommandMenuOnRightClick = True
        Me.cmPersistInfo.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' This menu is assigned as the control's ContextMenuStrip and holds every item declared below.
    ''' WithEvents lets handlers in this class bind to it through Handles clauses.
    ''' </summary>
    Public WithEvents cmPersistInfo As Vs2010Renderers.Controls.Vs2010ContextMenu
    Public WithEvents mntSaveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntGetColumnsWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveToTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntDeSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCollapsedAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntListviewColorSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSizeToFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFitToHeader As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToggleCheckBox As System.Windows.Forms.ToolStripMenuItem

#End Region

#Region "Variable"
    ''' <summary>
    ''' Shared, so changing it affects every instance of the list at once.
    ''' </summary>
    Public Shared USE_COLORS As Boolean = True
    ''' <summary>
    ''' Declared Shared, so handlers attach to the class itself and not to a single list.
    ''' </summary>
    Public Shared Event FontSettingsChanged As FontSettingsChangedEventHandler

    Private iContractInfo As ContractBase

    Private ibloSaveformat As Boolean = False
    Private iFormCulture As Integer = 0
    Private iUtilEMS As UtilitiesHelper.UtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
    Private iSecurityInfo As SecurityBase
    Private iForm As Form
    Private strFrmName As String
    Private filepath As Long
    Private ibloinverted As Boolean
    Private m_objDataForStocks As GetDataForStocks
    Private iIntActive As Integer
    Private iintDeactive As Integer
    ''' <summary>
    ''' Paired with ibloColumnDetailsLoaded, which records whether this array has been filled.
    ''' </summary>
    Private arrColumnDetails() As ColumnDetail
    Private ibloColumnDetailsLoaded As Boolean

    Private intColumnCount As Integer

    Public Event GetColumnProperties As GetColumnPropertiesEventHandler
    Public Event ColumnResizePositionComplete As ColumnResizePositionCompleteEventHandler
    Public Event RefreshListView As RefreshListViewEventHandler


    Private ibloRefreshListView As Boolean
    Private ibloCollapseAll As Boolean

    Private strUserName As String = "DemoUser"

    Private shrTrialLimitCount As Short = 1
    Private objZalroro01Writer As SqlConnection
    Private objZalroro02Writer As SqlConnection

    Private ibloChangeFormColor As Boolean = True
    Private blCheckboxvisibility As Boolean = True
    Private ibloMouseMoved As Boolean
    Private ibloSaveColoum As Boolean = True
    Private blnfilloop As Boolean
    Private ilistSortingAscending As Boolean
    ''' <summary>
    ''' Starts at -1, which is outside every valid column index.
    ''' </summary>
    Private iColumnIndex As Integer = -1
    ''' <summary>
    ''' Holds the TimerInterval value read in the constructor. It stays 0 when that read fails.
    ''' </summary>
    Private iintTimer As Integer = 0
    ''' <summary>
    ''' Shared, so all lists refer to one font object.
    ''' </summary>
    Private Shared iListFont As System.Drawing.Font

    Private isSearchOrPanelRefresh As Boolean = False

    ''' <summary>
    ''' A VB array bound is the upper index, so this array has six slots, 0 through 5.
    ''' </summary>
    Private istrColumnSettings(5) As String
    Private iobjSelectedTag As Object

    Public ilblnfittocolumnAll As Boolean = False
    Public ilblnfittoheaderdataAll As Boolean = False

    Dim ibloallselect As Boolean = False

    Private IselectedItem As ListViewItem = Nothing
    Private PreviousselectedItem As ListViewItem = Nothing

    Dim iintCodeLimit As Integer = 20
    Private ibloSearchBarActivated As Boolean

    ''' <summary>
    ''' Created once per instance, so text added to it builds up until it is cleared.
    ''' </summary>
    Private strfileterms As StringBuilder = New StringBuilder()

    Private iAssemblyCurrentBatchScreen As System.Reflection.Assembly
    Private iAssemblyAddScreenApplication As System.Reflection.Assembly
    Private iCompilerResults As System.CodeDom.Compiler.CompilerResults

    Private itype_CurrentBatchScreen As Type
    Private itype_AddScreenApplication As Type
    Private icaCurrentBatchScreen() As System.Reflection.ConstructorInfo
    Private icaAddScreenApplication() As System.Reflection.ConstructorInfo

    Private objCurrentBatchScreenInstance As Object
    Private objAddScreenApplicationInstance As Object

    Private iFieldArrayCurrentBatchScreen() As System.Reflection.FieldInfo
    Private iFieldArrayAddScreenApplication() As System.Reflection.FieldInfo
    Private iScreen As LocalDb.Screen
    Private iScreenSql As LocalDb.ScreenSQL

    Private iSQLCECONN As Finisar.SQLite.SQLiteConnection
    Private sqlfavconn As Finisar.SQLite.SQLiteConnection

    Private al As ArrayList

    Private hTableTmp As Hashtable
    Private iHide As Boolean

    Private frmScreenFieldsobj As frmScreenFields

    Private IBlnLoadpersist As Boolean = False

    Private iUserlogin As String = "Value1"
    Private strsearchtext As String = "Value2"
    Private strXScreen As String = "Value3"
    Private strforScreenSettings As String = "Value4"
    Private strforMenusettings As String = "Value5"
    Private screenName As String = "Value6"
    Private strChangecolor As String = "Value7"
    Private strCollapseall As String = "Value1"
    Private strClickoffSortColumnSettings As String = "Value8"
    Private strClickonSortColumnSettings As String = "Value9"
    Private strfinviz As String = "Value6"
    Private strSelectCheckOnRow As String = "Toggle Checkbox"
    Private strFinvizPlus As String = "Value10"
    Private strSaveScreenSettings As String = "Value6"
    Private strListSettings As String = "Value6"
    Private strFormatSettings As String = "Value11"
    Private strColumnSettings As String = "Value10"

#End Region

#Region "Property"

    ''' <summary>
    ''' A plain accessor with no validation. Nothing is stored as given.
    ''' </summary>
    Public Property SecurityInfo() As SecurityBase
        Get
            Return iSecurityInfo
        End Get
        Set(ByVal Value As SecurityBase)
            iSecurityInfo = Value
        End Set
    End Property
    ''' <summary>
    ''' A plain accessor like SecurityInfo. The value is kept by reference in iContractInfo.
    ''' </summary>
    Public Property ContractInfo() As ContractBase
        Get
            Return iContractInfo
        End Get
        Set(ByVal Value As ContractBase)
            iContractInfo = Value
        End Set
    End Property

#End Region

End Class
