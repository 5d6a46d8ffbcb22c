' Shows net positions trade by trade in a virtual list, with a docked search panel and a
' trade-status combo on the left. Load reads two app settings, subscribes to the main window's
' partial-download refresh event, sets list options and the status choices, then applies defaults
' and docking. When modGlobal.CanSaveToZALRORO allows it for the user, Load also sets up the local
' tables, locked on the shared connection. The Refresh button reloads the list through
' ListNetPositions, and the Set properties preset search filters before or after loading. On
' close, the global open flag for this screen is cleared.
Imports System.Configuration

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Variables"
    ''' <summary>
    ''' Set to True only at the end of Load, after the list, filters, docking and local tables have
    ''' been prepared.
    ''' </summary>
    Private _isLoaded As Boolean
    ''' <summary>
    ''' Passed to modGlobal.SetSplitterPanelState at the end of Load to apply the docked panel's
    ''' hidden state.
    ''' </summary>
    Private _IsSplitterPanelHidden As Boolean
    ''' <summary>
    ''' Exposed read-only through ManualRefresh.
    ''' </summary>
    Private _isManualRefresh As Boolean
    ''' <summary>
    ''' Loaded from the SortListviewBeforeDownload setting. It stays False when that setting, or the
    ''' ShowTradeStatusFilter setting read before it, cannot be read.
    ''' </summary>
    Private _isListviewSortBeforeDownload As Boolean
    ''' <summary>
    ''' Backing field for IsShiftF1. The form only stores the flag here.
    ''' </summary>
    Private _isShiftF1 As Boolean
#End Region

    ''' <summary>
    ''' Binds to the Unicode SendMessageW entry point of user32. wParam and lParam are declared as
    ''' Integer, so each carries only a 32-bit value.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlMain = New GUI.cmpPanel(components)
        Me.lstNetPosition = New InheritedList.InheritedVirtualListfast()
        Me.hscrollLstNetPositions = New GUI.cmpPanel(components)
        Me.lblScrips = New System.Windows.Forms.Label()
        Me.lblnetPositons = New System.Windows.Forms.Label()
        Me.btnClose = New GUI.cmpButton(components)
        Me.btnApply = New GUI.cmpButton(components)
        Me.btnRefresh = New GUI.cmpButton(components)
        Me.pnlSummary = New GUI.cmpPanel(components)
        Me.chkPANFilter = New GUI.cmpCheckbox(components)
        Me.pnlLeft = New GUI.cmpPanel(components)
        Me.pnlSelectionCrt = New System.Windows.Forms.TableLayoutPanel()
        Me.cboTradeStatus = New GUI.cmpCombobox(components)
        Me.Label5 = New GUI.cmpLabel(components)
        Me.uc_SearchControl = New SearchControl.SearchControl()
        Me.tsSettlementDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbSettlement = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsSettlementNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbSettlementNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsUserId = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbUserid = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbLoggedInUser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbLoadingStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbZeroSeparator = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlMain.SuspendLayout()
        CType(Me.lstNetPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hscrollLstNetPositions.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.pnlSelectionCrt.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMain.Controls.Add(Me.lstNetPosition)
        Me.pnlMain.Controls.Add(Me.hscrollLstNetPositions)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlMain.Location = New System.Drawing.Point(228, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1047, 488)
        Me.pnlMain.SkipBackColorOverride = False
        Me.pnlMain.SkipForeColorOverride = False
        Me.pnlMain.TabIndex = 8
        '
        'lstNetPosition
        '
        Me.lstNetPosition.AllowColumnReorder = True
        Me.lstNetPosition.AllowTextFileSaveOption = True
        Me.lstNetPosition.AutoAdjustSize = False
        Me.lstNetPosition.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lstNetPosition.CheckBoxes = False
        Me.lstNetPosition.ColumnsChanged = True
        Me.lstNetPosition.ContractInfo = Nothing
        Me.lstNetPosition.ControlIndex = CType(1, Short)
        Me.lstNetPosition.DisableRightClick = False
        Me.lstNetPosition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstNetPosition.FetchNSaveToZALRORO = False
        Me.lstNetPosition.ForeColor = System.Drawing.Color.Black
        Me.lstNetPosition.FullRowSelect = True
        Me.lstNetPosition.GetSearchText = ""
        Me.lstNetPosition.HideSelection = False
        Me.lstNetPosition.IsCollapsed = False
        Me.lstNetPosition.IsSkipOverrideBackColor = False
        Me.lstNetPosition.IsSkipOverrideFont = False
        Me.lstNetPosition.IsSkipOverrideForeColor = False
        Me.lstNetPosition.IsTotalIncluded = False
        Me.lstNetPosition.Location = New System.Drawing.Point(0, 17)
        Me.lstNetPosition.MaxID = CType(0, Long)
        Me.lstNetPosition.MaxIdColumnIndex = 0
        Me.lstNetPosition.MaxIdColumnName = Nothing
        Me.lstNetPosition.Name = "lstNetPosition"
        Me.lstNetPosition.OverriddeFont = Nothing
        Me.lstNetPosition.RetainListViewEvenAfterClosingForm = False
        Me.lstNetPosition.RowIndexOfTotals = -1
        Me.lstNetPosition.SaveCheckBoxColumn = False
        Me.lstNetPosition.ScreenId = "0"
        Me.lstNetPosition.SecurityInfo = Nothing
        Me.lstNetPosition.ShowCommandMenuOnRightClick = True
        Me.lstNetPosition.ShowContextMenu = True
        Me.lstNetPosition.ShowGetColumnsWidth = False
        Me.lstNetPosition.ShowGroups = False
        Me.lstNetPosition.ShowImagesOnSubItems = True
        Me.lstNetPosition.ShowListviewColorSetting = True
        Me.lstNetPosition.ShowSaveSettings = True
        Me.lstNetPosition.ShowSaveToTextFile = True
        Me.lstNetPosition.ShowSelectColumns = True
        Me.lstNetPosition.Size = New System.Drawing.Size(644, 474)
        Me.lstNetPosition.stopFlicker = False
        Me.lstNetPosition.TabIndex = 5
        Me.lstNetPosition.Title = ""
        Me.lstNetPosition.TotalIncluded = False
        Me.lstNetPosition.UseCompatibleStateImageBehavior = False
        Me.lstNetPosition.UseFiltering = True
        Me.lstNetPosition.View = System.Windows.Forms.View.Details
        Me.lstNetPosition.VirtualMode = True
        Me.lstNetPosition.RetainListViewEvenAfterClosingForm = True
        '
        'hscrollLstNetPositions
        '
        Me.hscrollLstNetPositions.BackColor = System.Drawing.SystemColors.Control
        Me.hscrollLstNetPositions.Controls.Add(Me.lblScrips)
        Me.hscrollLstNetPositions.Controls.Add(Me.lblnetPositons)
        Me.hscrollLstNetPositions.Controls.Add(Me.btnClose)
        Me.hscrollLstNetPositions.Controls.Add(Me.btnApply)
        Me.hscrollLstNetPositions.Controls.Add(Me.btnRefresh)
        Me.hscrollLstNetPositions.Dock = System.Windows.Forms.DockStyle.Top
        Me.hscrollLstNetPositions.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.hscrollLstNetPositions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hscrollLstNetPositions.Location = New System.Drawing.Point(0, 0)
        Me.hscrollLstNetPositions.Name = "hscrollLstNetPositions"
        Me.hscrollLstNetPositions.Size = New System.Drawing.Size(1047, 25)
        Me.hscrollLstNetPositions.SkipBackColorOverride = False
        Me.hscrollLstNetPositions.SkipForeColorOverride = False
        Me.hscrollLstNetPositions.TabIndex = 3
        '
        'lblScrips
        '
        Me.lblScrips.BackColor = System.Drawing.Color.Transparent
        Me.lblScrips.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblScrips.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScrips.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblScrips.Location = New System.Drawing.Point(276, 0)
        Me.lblScrips.Name = "lblScrips"
        Me.lblScrips.Size = New System.Drawing.Size(371, 17)
        Me.lblScrips.TabIndex = 16
        Me.lblScrips.Text = "Label5"
        Me.lblScrips.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblnetPositons
        '
        Me.lblnetPositons.BackColor = System.Drawing.Color.Transparent
        Me.lblnetPositons.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblnetPositons.Location = New System.Drawing.Point(207, 0)
        Me.lblnetPositons.Name = "lblnetPositons"
        Me.lblnetPositons.Size = New System.Drawing.Size(69, 17)
        Me.lblnetPositons.TabIndex = 15
        Me.lblnetPositons.Text = "Scrips: "
        Me.lblnetPositons.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(142, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(77, 25)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        '
        'btnApply
        '
        Me.btnApply.ChangeBackGroundImageAtRunTime = False
        Me.btnApply.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApply.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnApply.Location = New System.Drawing.Point(65, 0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.OverrideForeColor = False
        Me.btnApply.Size = New System.Drawing.Size(77, 25)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(0, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(65, 25)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Refresh"
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.chkPANFilter)
        Me.pnlSummary.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSummary.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSummary.Location = New System.Drawing.Point(3, 397)
        Me.pnlSummary.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(225, 75)
        Me.pnlSummary.SkipBackColorOverride = True
        Me.pnlSummary.SkipForeColorOverride = False
        Me.pnlSummary.TabIndex = 2
        '
        'chkPANFilter
        '
        Me.chkPANFilter.AutoSize = True
        Me.chkPANFilter.BackColor = System.Drawing.SystemColors.Control
        Me.chkPANFilter.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkPANFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkPANFilter.Location = New System.Drawing.Point(10, 15)
        Me.chkPANFilter.Name = "chkPANFilter"
        Me.chkPANFilter.Size = New System.Drawing.Size(139, 17)
        Me.chkPANFilter.SkipBackColorOverride = False
        Me.chkPANFilter.SkipFontOverride = False
        Me.chkPANFilter.SkipForeColorOverride = False
        Me.chkPANFilter.TabIndex = 0
        Me.chkPANFilter.Text = "Show columns as PAN"
        Me.chkPANFilter.UseVisualStyleBackColor = False
        '
        'pnlLeft
        '
        Me.pnlLeft.AutoScroll = True
        Me.pnlLeft.Controls.Add(Me.pnlSummary)
        Me.pnlLeft.Controls.Add(Me.pnlSelectionCrt)
        Me.pnlLeft.Controls.Add(Me.uc_SearchControl)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(228, 491)
        Me.pnlLeft.SkipBackColorOverride = True
        Me.pnlLeft.SkipForeColorOverride = False
        Me.pnlLeft.TabIndex = 5
        '
        'pnlSelectionCrt
        '
        Me.pnlSelectionCrt.ColumnCount = 2
        Me.pnlSelectionCrt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.pnlSelectionCrt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.pnlSelectionCrt.Controls.Add(Me.cboTradeStatus, 1, 0)
        Me.pnlSelectionCrt.Controls.Add(Me.Label5, 0, 0)
        Me.pnlSelectionCrt.Location = New System.Drawing.Point(3, 369)
        Me.pnlSelectionCrt.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSelectionCrt.Name = "pnlSelectionCrt"
        Me.pnlSelectionCrt.RowCount = 1
        Me.pnlSelectionCrt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlSelectionCrt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.pnlSelectionCrt.Size = New System.Drawing.Size(225, 27)
        Me.pnlSelectionCrt.TabIndex = 3
        Me.pnlSelectionCrt.Visible = False
        '
        'cboTradeStatus
        '
        Me.cboTradeStatus.BackColor = System.Drawing.Color.White
        Me.cboTradeStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTradeStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTradeStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTradeStatus.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboTradeStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTradeStatus.IS_ReadOnly = False
        Me.cboTradeStatus.Location = New System.Drawing.Point(70, 3)
        Me.cboTradeStatus.Name = "cboTradeStatus"
        Me.cboTradeStatus.Size = New System.Drawing.Size(152, 21)
        Me.cboTradeStatus.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 27)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Status"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uc_SearchControl
        '
        Me.uc_SearchControl.Account = ""
        Me.uc_SearchControl.Aggregate = False
        Me.uc_SearchControl.AutoSize = True
        Me.uc_SearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.uc_SearchControl.DisableBuyIntra = True
        Me.uc_SearchControl.DisableFields = True
        Me.uc_SearchControl.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.uc_SearchControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.uc_SearchControl.Group = True
        Me.uc_SearchControl.Individual = False
        Me.uc_SearchControl.Location = New System.Drawing.Point(0, -3)
        Me.uc_SearchControl.LoginDetails = Nothing
        Me.uc_SearchControl.Name = "uc_SearchControl"
        Me.uc_SearchControl.SelectedAccount = ""
        Me.uc_SearchControl.SelectedBuySell = "0"
        Me.uc_SearchControl.SelectedDisplayExpiryDate = ""
        Me.uc_SearchControl.SelectedDisplayStrikePrice = ""
        Me.uc_SearchControl.selectedExchange = ""
        Me.uc_SearchControl.SelectedExchangeId = "0"
        Me.uc_SearchControl.SelectedId = ""
        Me.uc_SearchControl.SelectedInstrumentName = ""
        Me.uc_SearchControl.selectedMarket = ""
        Me.uc_SearchControl.SelectedMarketId = "0"
        Me.uc_SearchControl.SelectedMaturityDate = ""
        Me.uc_SearchControl.SelectedOptionType = ""
        Me.uc_SearchControl.selectedProduct = ""
        Me.uc_SearchControl.SelectedProductId = ""
        Me.uc_SearchControl.SelectedRepoSymbol = ""
        Me.uc_SearchControl.SelectedRepoTenure = ""
        Me.uc_SearchControl.SelectedRepoType = ""
        Me.uc_SearchControl.SelectedSecurityType = ""
        Me.uc_SearchControl.selectedSegment = ""
        Me.uc_SearchControl.SelectedSegmentId = ""
        Me.uc_SearchControl.SelectedSeries = ""
        Me.uc_SearchControl.SelectedSettlementType = ""
        Me.uc_SearchControl.SelectedSymbol = ""
        Me.uc_SearchControl.SetProduct = ""
        Me.uc_SearchControl.ShowAccount = True
        Me.uc_SearchControl.ShowAggregate = False
        Me.uc_SearchControl.ShowAggregate_PaymentForm = False
        Me.uc_SearchControl.ShowBackOfficeNProfile = True
        Me.uc_SearchControl.ShowBuySell = False
        Me.uc_SearchControl.ShowDeliverySegments = False
        Me.uc_SearchControl.ShowExchange = True
        Me.uc_SearchControl.ShowExpiryDate = True
        Me.uc_SearchControl.ShowExpiryDate_PaymentForm = True
        Me.uc_SearchControl.ShowId = False
        Me.uc_SearchControl.ShowInstrumentType = True
        Me.uc_SearchControl.ShowIntraDay = True
        Me.uc_SearchControl.ShowIntraDayBuySell = True
        Me.uc_SearchControl.ShowIntraDayBuySell_PaymentForm = True
        Me.uc_SearchControl.ShowMarket = True
        Me.uc_SearchControl.ShowOptionType = True
        Me.uc_SearchControl.ShowOptionType_PaymentForm = True
        Me.uc_SearchControl.ShowProduct = False
        Me.uc_SearchControl.ShowProfile = False
        Me.uc_SearchControl.ShowSegment = True
        Me.uc_SearchControl.ShowSeries = False
        Me.uc_SearchControl.ShowStrikePrice = True
        Me.uc_SearchControl.ShowStrikePrice_PaymentForm = True
        Me.uc_SearchControl.ShowSymbol = True
        Me.uc_SearchControl.ShowUserTypeSelection = True
        Me.uc_SearchControl.Size = New System.Drawing.Size(292, 544)
        Me.uc_SearchControl.SkipOverride = False
        Me.uc_SearchControl.TabIndex = 0
        '
        'tsSettlementDate
        '
        Me.tsSettlementDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsSettlementDate.Name = "tsSettlementDate"
        Me.tsSettlementDate.Size = New System.Drawing.Size(23, 23)
        '
        'sbSettlement
        '
        Me.sbSettlement.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbSettlement.Name = "sbSettlement"
        Me.sbSettlement.Size = New System.Drawing.Size(23, 23)
        '
        'tsSettlementNo
        '
        Me.tsSettlementNo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsSettlementNo.Name = "tsSettlementNo"
        Me.tsSettlementNo.Size = New System.Drawing.Size(23, 23)
        '
        'sbSettlementNo
        '
        Me.sbSettlementNo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbSettlementNo.Name = "sbSettlementNo"
        Me.sbSettlementNo.Size = New System.Drawing.Size(23, 23)
        '
        'tsUserId
        '
        Me.tsUserId.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsUserId.Name = "tsUserId"
        Me.tsUserId.Size = New System.Drawing.Size(23, 23)
        '
        'sbUserid
        '
        Me.sbUserid.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbUserid.Name = "sbUserid"
        Me.sbUserid.Size = New System.Drawing.Size(23, 23)
        '
        'sbLoggedInUser
        '
        Me.sbLoggedInUser.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbLoggedInUser.Name = "sbLoggedInUser"
        Me.sbLoggedInUser.Size = New System.Drawing.Size(4, 17)
        '
        'sbLoadingStatus
        '
        Me.sbLoadingStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbLoadingStatus.Name = "sbLoadingStatus"
        Me.sbLoadingStatus.Size = New System.Drawing.Size(4, 17)
        '
        'sbZeroSeparator
        '
        Me.sbZeroSeparator.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbZeroSeparator.Name = "sbZeroSeparator"
        Me.sbZeroSeparator.Size = New System.Drawing.Size(0, 17)
        '
        'frmListNetPosition_TradeWise
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 513)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.IS_OpenInTab = False
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = True
        Me.MyText = "Net Positions"
        Me.Name = "frmListNetPosition_TradeWise"
        Me.ShowInTaskbar = False
        Me.Tag = 4
        Me.Text = "Net Positions"
        Me.Controls.SetChildIndex(Me.pnlLeft, 0)
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.lstNetPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hscrollLstNetPositions.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlLeft.PerformLayout()
        Me.pnlSelectionCrt.ResumeLayout(False)
        Me.pnlSelectionCrt.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    ''' <summary>
    ''' Read-only view of _isManualRefresh. Nothing shown here sets that field.
    ''' </summary>
    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return _isManualRefresh
        End Get
    End Property
    Public Property IsShiftF1() As Boolean
        Get
            Return _isShiftF1
        End Get
        Set(ByVal value As Boolean)
            _isShiftF1 = value
        End Set
    End Property
    ''' <summary>
    ''' Setting a value also shows its field in the search panel so the preset filter is visible.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            uc_SearchControl.SelectedSymbol = Value
            uc_SearchControl.ShowSymbol = True
        End Set
    End Property
    ''' <summary>
    ''' The designer starts with ShowSeries False, so setting a series is what makes the series
    ''' field appear.
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            uc_SearchControl.SelectedSeries = Value
            uc_SearchControl.ShowSeries = True
        End Set
    End Property
    ''' <summary>
    ''' ShowInstrumentType is already True from the designer, so this setter mainly fills in the
    ''' value.
    ''' </summary>
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            uc_SearchControl.SelectedInstrumentName = Value
            uc_SearchControl.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' Clears the global open flag for this screen.
    ''' </summary>
    Private Sub frmListNetPosition_TradeWise_Closed(ByVal sender As Object, ByVal e As System.EventArgs)
        modGlobal.blnIsNetPositionTradeWiseOpen = False
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: settings, event subscription, list options, status choices, defaults
    ''' and docking, local tables, and only then the loaded flag, splitter state and column-filter
    ''' reset.
    ''' </summary>
    Private Sub frmListNetPosition_TradeWise_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        sbLoggedInUser.Visible = False
        ' The header image is optional; without the file the default background stays.
        If System.IO.File.Exists(Application.StartupPath & "\Images\HeaderBackground.jpg") Then hscrollLstNetPositions.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\Images\HeaderBackground.jpg")
        Dim blnShowTradeStatus As Boolean
        Dim objReader As New AppSettingsReader()
        Try
            ' Both settings are read in one Try. If either key is missing or unreadable, the error
            ' is logged and loading goes on. A failure on the first key also skips the second, so
            ' both flags stay False.
            blnShowTradeStatus = CBool(objReader.GetValue("ShowTradeStatusFilter", GetType(Boolean)))
            _isListviewSortBeforeDownload = CBool(objReader.GetValue("SortListviewBeforeDownload", GetType(Boolean)))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmListNetPosition_TradeWise_Load : " & ex.Message)
        End Try
        ' Lets a partial download elsewhere in the application refresh this book through
        ' OnRefreshNetPositionBookAfterPartialDownload.
        AddHandler modGlobal.objMDI.RefreshNetPositionBookAfterPartialDownload, AddressOf OnRefreshNetPositionBookAfterPartialDownload
        ' Columns are set before the screen id and checkbox options are applied to the list.
        SetListColumns()
        lstNetPosition.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADENETPOSITION
        ' Overrides the designer's CheckBoxes = False, so rows are checkable at run time.
        lstNetPosition.CheckBoxes = True
        uc_SearchControl.LoginDetails = modGlobal.LoginDetails
        lstNetPosition.TotalIncluded = False
        ' Uses the same per-user check as the local-table setup below, so caching is on only when
        ' those tables are opened.
        lstNetPosition.FetchNSaveToZALRORO = modGlobal.CanSaveToZALRORO(modGlobal.LoginDetails.UserId, modGlobal.LoginDetails.UserBackOfficeId)
        ' Sorting stays off so "All" stays at index 0, which is the default selected next.
        cboTradeStatus.Sorted = False
        cboTradeStatus.Items.Add("All")
        ' Without the setting only "All" is offered, so no trade-status filtering can be chosen.
        If blnShowTradeStatus Then
            cboTradeStatus.Items.Add("Open")
            cboTradeStatus.Items.Add("Squared Off")
        End If
        ' Selects "All" whether or not the other two statuses were added.
        cboTradeStatus.SelectedIndex = 0
        SetDefaultSettings()
        sbarStatusStrip.Visible = True
        ' Hands pnlLeft and pnlMain to the dock manager under the "NetPositionTradeWise" key.
        modGlobal.SetDockManager(Me, pnlLeft, "NetPositionTradeWise", 3, pnlMain, dockmanger)
        If modGlobal.CanSaveToZALRORO(modGlobal.LoginDetails.UserId, modGlobal.LoginDetails.UserBackOfficeId) Then
            ' The local database connection is shared across the application, so table setup is
            ' serialized on it. A failure here is only logged; the form still loads without the
            ' local tables.
            SyncLock modGlobal.ZALROROConnection
                Try
                    ZALRORO.Order.OpenTable(modGlobal.ZALROROConnection, modGlobal.LoginDetails.UserId, Application.StartupPath, False)
                    ZALRORO.MarginPosition.OpenTable(modGlobal.ZALROROConnection, modGlobal.LoginDetails.UserId, False)
                    ZALRORO.NetPositions.CheckViews(modGlobal.ZALROROConnection, modGlobal.LoginDetails.UserId, Application.StartupPath, 0, False)
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("frmListNetPosition_TradeWise_Load OpenTable : " & ex.Message)
                End Try
            End SyncLock
        End If
        _isLoaded = True
        modGlobal.SetSplitterPanelState(dockmanger, _IsSplitterPanelHidden)
        ' Attached at the end of Load, so it only receives column resize or reorder events raised
        ' after setup.
        AddHandler lstNetPosition.ColumnResizePositionComplete, AddressOf lstNetPosition_ColumnResizePositionComplete
        lstNetPosition.ResetColumnFiltering()
    End Sub

    ''' <summary>
    ''' btnRefresh is also the form's AcceptButton, so pressing Enter triggers the same reload.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ListNetPositions(True, False, True, "", "", "", Nothing, "")
    End Sub
    ''' <summary>
    ''' Designer-created controls. WithEvents lets handlers bind to their events by name.
    ''' </summary>
    Friend WithEvents btnApply As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents cboTradeStatus As GUI.cmpCombobox
    Friend WithEvents chkPANFilter As GUI.cmpCheckbox
    Friend WithEvents hscrollLstNetPositions As GUI.cmpPanel
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents lblnetPositons As System.Windows.Forms.Label
    Friend WithEvents lblScrips As System.Windows.Forms.Label
    Friend WithEvents lstNetPosition As InheritedList.InheritedVirtualListfast
    Friend WithEvents pnlLeft As GUI.cmpPanel
    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents pnlSelectionCrt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlSummary As GUI.cmpPanel
    Friend WithEvents sbLoadingStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbLoggedInUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbSettlement As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbSettlementNo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbUserid As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbZeroSeparator As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsSettlementDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsSettlementNo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsUserId As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents uc_SearchControl As SearchControl.SearchControl
End Class
