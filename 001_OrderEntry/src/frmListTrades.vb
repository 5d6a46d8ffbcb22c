' Lays out a trade-listing window with two areas. A left panel holds a search control, an exchange
' drop-down, an order-id box and two time pickers. A fill panel holds a paging button bar above a
' detail-view list. Every container suspends layout before its children are set up and resumes
' once everything is placed, so docking is worked out only once.
Imports GUI
Imports InheritedList
Imports FasTradeListview
Imports Infrastructure.Interfaces

Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm

    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        MakeNewLeftPanel = New cmpPanel(components)
        chkAllSchema = New cmpCheckbox(components)
        TableLayoutPanel6 = New TableLayoutPanel()
        Label27 = New cmpLabel(components)
        Label17 = New cmpLabel(components)
        Me.dtpFromDateTime = New DateTimePicker()
        Label21 = New cmpLabel(components)
        dtpToDateTime = New DateTimePicker()
        Me.txtOrderId = New cmpTextbox(components)
        Me.Panel2 = New Panel()
        TableLayoutPanel11 = New TableLayoutPanel()
        Me.lblExchange = New cmpLabel(components)
        cmbExchange = New cmpCombobox(components)
        mLeftPnlCtrl = New SearchControl.SearchControl()
        pnlTools = New cmpPanel(components)
        Me.lstOrders = New InheritedVirtualListfast()
        pnlToolsTop = New cmpPanel(components)
        lblTitle = New cmpLabel(components)
        btnPrevPage = New cmpButton(components)
        btnNextPage = New cmpButton(components)
        Label3 = New Label()
        btnPageSizeChangeTen = New cmpButton(components)
        btnGoToLastPage = New cmpButton(components)
        btnGoToFirstPage = New cmpButton(components)
        Me.btnExecuteChange = New cmpButton(components)
        btnPageSizeIncreaseTen = New cmpButton(components)
        btnPageSizeDecreaseTen = New cmpButton(components)
        Me.tsslTBCount = New ToolStripStatusLabel()
        Me.tsslSearchCount = New ToolStripStatusLabel()
        Me.tsslLTPCount = New ToolStripStatusLabel()
        Me.tsslSortCount = New ToolStripStatusLabel()
        Me.tsslOffHoursCount = New ToolStripStatusLabel()
        Me.tsslBSCount = New ToolStripStatusLabel()
        Me.tsslPauseCount = New ToolStripStatusLabel()
        Me.tsslOrderStatusCount = New ToolStripStatusLabel()
        Me.tsslPLCount = New ToolStripStatusLabel()
        MakeNewLeftPanel.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        Panel2.SuspendLayout()
        TableLayoutPanel11.SuspendLayout()
        pnlTools.SuspendLayout()
        CType(lstOrders, ComponentModel.ISupportInitialize).BeginInit()
        pnlToolsTop.SuspendLayout()
        SuspendLayout()
        ' 
        ' MakeNewLeftPanel
        ' 
        MakeNewLeftPanel.AutoScroll = True
        MakeNewLeftPanel.Controls.Add(chkAllSchema)
        MakeNewLeftPanel.Controls.Add(TableLayoutPanel6)
        MakeNewLeftPanel.Controls.Add(Panel2)
        MakeNewLeftPanel.Controls.Add(mLeftPnlCtrl)
        MakeNewLeftPanel.Dock = DockStyle.Left
        MakeNewLeftPanel.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        MakeNewLeftPanel.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        MakeNewLeftPanel.Location = New Point(0, 0)
        MakeNewLeftPanel.Name = a.fn.퀈큜()
        MakeNewLeftPanel.Size = New Size(248, 542)
        MakeNewLeftPanel.SkipBackColorOverride = True
        MakeNewLeftPanel.SkipForeColorOverride = False
        MakeNewLeftPanel.TabIndex = 0
        ' 
        ' UserConfiguration
        ' 
        chkAllSchema.AutoSize = True
        chkAllSchema.BackColor = SystemColors.Control
        chkAllSchema.Font = New Font(a.fn.쿼(), 8.25F)
        chkAllSchema.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        chkAllSchema.Location = New Point(9, 448)
        chkAllSchema.Name = a.fn.큟큈()
        chkAllSchema.Size = New Size(79, 17)
        chkAllSchema.SkipBackColorOverride = False
        chkAllSchema.SkipFontOverride = False
        chkAllSchema.SkipForeColorOverride = False
        chkAllSchema.TabIndex = 69
        chkAllSchema.Text = a.fn.큟큘()
        chkAllSchema.UseVisualStyleBackColor = False
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.ColumnCount = 2
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30F))
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 70F))
        TableLayoutPanel6.Controls.Add(Label27, 0, 0)
        TableLayoutPanel6.Controls.Add(Label17, 0, 1)
        TableLayoutPanel6.Controls.Add(Me.dtpFromDateTime, 1, 2)
        TableLayoutPanel6.Controls.Add(Label21, 0, 2)
        TableLayoutPanel6.Controls.Add(dtpToDateTime, 1, 1)
        TableLayoutPanel6.Controls.Add(Me.txtOrderId, 1, 0)
        TableLayoutPanel6.Location = New Point(9, 357)
        TableLayoutPanel6.Margin = New Padding(0)
        TableLayoutPanel6.Name = a.fn.큜()
        TableLayoutPanel6.RowCount = 3
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Percent, 33.33333F))
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Percent, 33.33333F))
        TableLayoutPanel6.RowStyles.Add(New RowStyle(SizeType.Percent, 33.33333F))
        TableLayoutPanel6.Size = New Size(225, 78)
        TableLayoutPanel6.TabIndex = 68
        ' 
        ' Label27
        ' 
        Label27.AutoSize = True
        Label27.BackColor = SystemColors.Control
        Label27.Dock = DockStyle.Fill
        Label27.FlatStyle = FlatStyle.Flat
        Label27.Font = New Font(a.fn.쿼(), 8.25F)
        Label27.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        Label27.Location = New Point(3, 0)
        Label27.Name = a.fn.큂퀉()
        Label27.Size = New Size(61, 26)
        Label27.SkipBackColorOverride = False
        Label27.SkipFontOverride = False
        Label27.SkipForeColorOverride = False
        Label27.TabIndex = 62
        Label27.Text = a.fn.큂큦()
        Label27.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.BackColor = SystemColors.Control
        Label17.Dock = DockStyle.Fill
        Label17.FlatStyle = FlatStyle.Flat
        Label17.Font = New Font(a.fn.쿼(), 8.25F)
        Label17.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        Label17.Location = New Point(3, 26)
        Label17.Name = a.fn.큖큪()
        Label17.Size = New Size(61, 26)
        Label17.SkipBackColorOverride = False
        Label17.SkipFontOverride = False
        Label17.SkipForeColorOverride = False
        Label17.TabIndex = 65
        Label17.Text = a.fn.큖퀽()
        Label17.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' dtpFromDateTime
        ' 
        Me.dtpFromDateTime.Checked = False
        Me.dtpFromDateTime.CustomFormat = a.fn.큖큈()
        Me.dtpFromDateTime.Dock = DockStyle.Fill
        Me.dtpFromDateTime.Font = New Font(a.fn.쿼(), 8.25F)
        Me.dtpFromDateTime.Format = DateTimePickerFormat.Time
        Me.dtpFromDateTime.Location = New Point(70, 55)
        Me.dtpFromDateTime.Name = a.fn.큖큘()
        Me.dtpFromDateTime.ShowCheckBox = True
        Me.dtpFromDateTime.ShowUpDown = True
        Me.dtpFromDateTime.Size = New Size(152, 20)
        Me.dtpFromDateTime.TabIndex = 66
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.BackColor = SystemColors.Control
        Label21.Dock = DockStyle.Fill
        Label21.FlatStyle = FlatStyle.Flat
        Label21.Font = New Font(a.fn.쿼(), 8.25F)
        Label21.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        Label21.Location = New Point(3, 52)
        Label21.Name = a.fn.쿾()
        Label21.Size = New Size(61, 26)
        Label21.SkipBackColorOverride = False
        Label21.SkipFontOverride = False
        Label21.SkipForeColorOverride = False
        Label21.TabIndex = 67
        Label21.Text = a.fn.퀵퀗()
        Label21.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' dtpToDateTime
        ' 
        dtpToDateTime.Checked = False
        dtpToDateTime.CustomFormat = a.fn.큖큈()
        dtpToDateTime.Dock = DockStyle.Fill
        dtpToDateTime.Font = New Font(a.fn.쿼(), 8.25F)
        dtpToDateTime.Format = DateTimePickerFormat.Time
        dtpToDateTime.Location = New Point(70, 29)
        dtpToDateTime.Name = a.fn.큖퀕()
        dtpToDateTime.ShowCheckBox = True
        dtpToDateTime.ShowUpDown = True
        dtpToDateTime.Size = New Size(152, 20)
        dtpToDateTime.TabIndex = 64
        ' 
        ' txtOrderId
        ' 
        Me.txtOrderId.BackColor = Color.White
        Me.txtOrderId.BorderStyle = BorderStyle.FixedSingle
        Me.txtOrderId.Dock = DockStyle.Fill
        Me.txtOrderId.Font = New Font(a.fn.쿼(), 8.25F)
        Me.txtOrderId.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        Me.txtOrderId.Location = New Point(70, 3)
        Me.txtOrderId.Name = a.fn.큂큮()
        Me.txtOrderId.Size = New Size(152, 20)
        Me.txtOrderId.TabIndex = 63
        ' 
        ' Panel2
        ' 
        Panel2.Controls.Add(TableLayoutPanel11)
        Panel2.Location = New Point(8, 330)
        Panel2.Margin = New Padding(0)
        Panel2.Name = a.fn.퀕큯()
        Panel2.Size = New Size(223, 27)
        Panel2.TabIndex = 1
        ' 
        ' TableLayoutPanel11
        ' 
        TableLayoutPanel11.AutoSize = True
        TableLayoutPanel11.ColumnCount = 2
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 30F))
        TableLayoutPanel11.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 70F))
        TableLayoutPanel11.Controls.Add(Me.lblExchange, 0, 0)
        TableLayoutPanel11.Controls.Add(cmbExchange, 1, 0)
        TableLayoutPanel11.Dock = DockStyle.Fill
        TableLayoutPanel11.Location = New Point(0, 0)
        TableLayoutPanel11.Margin = New Padding(0)
        TableLayoutPanel11.Name = a.fn.큞()
        TableLayoutPanel11.RowCount = 1
        TableLayoutPanel11.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel11.RowStyles.Add(New RowStyle(SizeType.Absolute, 27F))
        TableLayoutPanel11.Size = New Size(223, 27)
        TableLayoutPanel11.TabIndex = 0
        ' 
        ' lblExchange
        ' 
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = SystemColors.Control
        Me.lblExchange.Dock = DockStyle.Fill
        Me.lblExchange.FlatStyle = FlatStyle.Flat
        Me.lblExchange.Font = New Font(a.fn.쿼(), 8.25F)
        Me.lblExchange.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        Me.lblExchange.Location = New Point(3, 0)
        Me.lblExchange.Name = a.fn.퀕퀸()
        Me.lblExchange.Size = New Size(60, 27)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 61
        Me.lblExchange.Text = a.fn.큂퀞()
        Me.lblExchange.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' cmbExchange
        ' 
        cmbExchange.BackColor = Color.White
        cmbExchange.Dock = DockStyle.Fill
        cmbExchange.DropDownStyle = ComboBoxStyle.DropDownList
        cmbExchange.FlatStyle = FlatStyle.Flat
        cmbExchange.Font = New Font(a.fn.쿼(), 8.25F)
        cmbExchange.ForeColor = SystemColors.ControlText
        cmbExchange.IS_ReadOnly = False
        cmbExchange.Location = New Point(69, 3)
        cmbExchange.Name = a.fn.퀕큇()
        cmbExchange.Size = New Size(151, 21)
        cmbExchange.TabIndex = 60
        ' 
        ' mLeftPnlCtrl
        ' 
        mLeftPnlCtrl.Account = a.fn.퀈()
        mLeftPnlCtrl.Aggregate = False
        mLeftPnlCtrl.AutoSize = True
        mLeftPnlCtrl.BackColor = SystemColors.Control
        mLeftPnlCtrl.DisableBuyIntra = True
        mLeftPnlCtrl.DisableFields = True
        mLeftPnlCtrl.Font = New Font(a.fn.쿼(), 8.25F)
        mLeftPnlCtrl.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        mLeftPnlCtrl.Group = True
        mLeftPnlCtrl.Individual = False
        mLeftPnlCtrl.Location = New Point(0, 0)
        mLeftPnlCtrl.LoginDetails = Nothing
        mLeftPnlCtrl.Name = a.fn.큵퀿()
        mLeftPnlCtrl.SelectedAccount = a.fn.퀈()
        mLeftPnlCtrl.SelectedBuySell = a.fn.퀒()
        mLeftPnlCtrl.SelectedDisplayExpiryDate = a.fn.퀈()
        mLeftPnlCtrl.SelectedDisplayStrikePrice = a.fn.퀈()
        mLeftPnlCtrl.selectedExchange = a.fn.퀈()
        mLeftPnlCtrl.SelectedExchangeId = a.fn.퀒()
        mLeftPnlCtrl.SelectedId = a.fn.퀈()
        mLeftPnlCtrl.SelectedInstrumentName = a.fn.퀈()
        mLeftPnlCtrl.selectedMarket = a.fn.퀈()
        mLeftPnlCtrl.SelectedMarketId = a.fn.퀒()
        mLeftPnlCtrl.SelectedMaturityDate = a.fn.퀈()
        mLeftPnlCtrl.SelectedOptionType = a.fn.퀈()
        mLeftPnlCtrl.selectedProduct = a.fn.퀈()
        mLeftPnlCtrl.SelectedProductId = a.fn.퀈()
        mLeftPnlCtrl.SelectedRepoSymbol = a.fn.퀈()
        mLeftPnlCtrl.SelectedRepoTenure = a.fn.퀈()
        mLeftPnlCtrl.SelectedRepoType = a.fn.퀈()
        mLeftPnlCtrl.SelectedSecurityType = a.fn.퀈()
        mLeftPnlCtrl.selectedSegment = a.fn.퀈()
        mLeftPnlCtrl.SelectedSegmentId = a.fn.퀈()
        mLeftPnlCtrl.SelectedSeries = a.fn.퀈()
        mLeftPnlCtrl.SelectedSettlementType = a.fn.퀈()
        mLeftPnlCtrl.SelectedSymbol = a.fn.퀈()
        mLeftPnlCtrl.ShowAccount = True
        mLeftPnlCtrl.ShowAggregate = False
        mLeftPnlCtrl.ShowAggregate_PaymentForm = False
        mLeftPnlCtrl.ShowBackOfficeNProfile = True
        mLeftPnlCtrl.ShowBuySell = True
        mLeftPnlCtrl.ShowDeliverySegments = False
        mLeftPnlCtrl.ShowExchange = True
        mLeftPnlCtrl.ShowExpiryDate = True
        mLeftPnlCtrl.ShowExpiryDate_PaymentForm = True
        mLeftPnlCtrl.ShowId = False
        mLeftPnlCtrl.ShowInstrumentType = True
        mLeftPnlCtrl.ShowIntraDay = True
        mLeftPnlCtrl.ShowIntraDayBuySell = True
        mLeftPnlCtrl.ShowIntraDayBuySell_PaymentForm = True
        mLeftPnlCtrl.ShowMarket = True
        mLeftPnlCtrl.ShowOptionType_PaymentForm = True
        mLeftPnlCtrl.ShowOptionType = True
        mLeftPnlCtrl.ShowProduct = False
        mLeftPnlCtrl.ShowProfile = False
        mLeftPnlCtrl.ShowSegment = True
        mLeftPnlCtrl.ShowSeries = True
        mLeftPnlCtrl.ShowStrikePrice = True
        mLeftPnlCtrl.ShowStrikePrice_PaymentForm = True
        mLeftPnlCtrl.ShowSymbol = True
        mLeftPnlCtrl.ShowUserTypeSelection = True
        mLeftPnlCtrl.Size = New Size(292, 544)
        mLeftPnlCtrl.SkipOverride = False
        mLeftPnlCtrl.TabIndex = 0
        ' 
        ' pnlTools
        ' 
        pnlTools.Controls.Add(Me.lstOrders)
        pnlTools.Controls.Add(pnlToolsTop)
        pnlTools.Dock = DockStyle.Fill
        pnlTools.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        pnlTools.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        pnlTools.Location = New Point(0, 0)
        pnlTools.Name = a.fn.퀰퀅()
        pnlTools.Size = New Size(1026, 542)
        pnlTools.SkipBackColorOverride = True
        pnlTools.SkipForeColorOverride = False
        pnlTools.TabIndex = 10
        ' 
        ' lstOrders
        ' 
        Me.lstOrders.AllowColumnReorder = True
        Me.lstOrders.AllowTextFileSaveOption = False
        Me.lstOrders.AutoAdjustSize = False
        Me.lstOrders.BackColor = Color.FromArgb(CByte(247), CByte(247), CByte(247))
        Me.lstOrders.CheckBoxes = False
        Me.lstOrders.ColumnsChanged = True
        Me.lstOrders.ContractInfo = Nothing
        Me.lstOrders.ControlIndex = CShort(1)
        Me.lstOrders.DisableRightClick = False
        Me.lstOrders.Dock = DockStyle.Fill
        Me.lstOrders.FetchNSaveToZALRORO = False
        Me.lstOrders.Font = New Font(a.fn.큓(), 11.0!, FontStyle.Regular, GraphicsUnit.Pixel, CByte(0))
        Me.lstOrders.ForeColor = Color.Black
        Me.lstOrders.FullRowSelect = True
        Me.lstOrders.GetSearchText = a.fn.퀈()
        Me.lstOrders.HideSelection = False
        Me.lstOrders.IsCollapsed = False
        Me.lstOrders.IsSkipOverrideBackColor = False
        Me.lstOrders.IsSkipOverrideFont = False
        Me.lstOrders.IsSkipOverrideForeColor = False
        Me.lstOrders.IsTotalIncluded = False
        Me.lstOrders.Location = New Point(0, 25)
        Me.lstOrders.MaxID = CLng(0)
        Me.lstOrders.MaxIdColumnIndex = 0
        Me.lstOrders.MaxIdColumnName = Nothing
        Me.lstOrders.Name = a.fn.퀫큳()
        CType(Me.lstOrders.OverlayText, TextAdornment).TextColor = Color.Red
        Me.lstOrders.OverriddeFont = Nothing
        Me.lstOrders.RetainListViewEvenAfterClosingForm = False
        Me.lstOrders.RowIndexOfTotals = -1
        Me.lstOrders.SaveCheckBoxColumn = False
        Me.lstOrders.ScreenId = a.fn.퀒()
        Me.lstOrders.SecurityInfo = Nothing
        Me.lstOrders.ShowCommandMenuOnRightClick = True
        Me.lstOrders.ShowContextMenu = True
        Me.lstOrders.ShowGetColumnsWidth = False
        Me.lstOrders.ShowGroups = False
        Me.lstOrders.ShowImagesOnSubItems = True
        Me.lstOrders.ShowListviewColorSetting = True
        Me.lstOrders.ShowSaveSettings = True
        Me.lstOrders.ShowSaveToTextFile = True
        Me.lstOrders.ShowSelectColumns = True
        Me.lstOrders.Size = New Size(1026, 517)
        Me.lstOrders.stopFlicker = False
        Me.lstOrders.TabIndex = 10
        Me.lstOrders.Title = a.fn.퀈()
        Me.lstOrders.TotalIncluded = False
        Me.lstOrders.UseCompatibleStateImageBehavior = False
        Me.lstOrders.UseFiltering = True
        Me.lstOrders.UseHotItem = True
        Me.lstOrders.UseTranslucentHotItem = True
        Me.lstOrders.View = View.Details
        Me.lstOrders.VirtualMode = True
        ' 
        ' pnlToolsTop
        ' 
        pnlToolsTop.BackColor = SystemColors.Control
        pnlToolsTop.Controls.Add(lblTitle)
        pnlToolsTop.Controls.Add(btnPrevPage)
        pnlToolsTop.Controls.Add(btnNextPage)
        pnlToolsTop.Controls.Add(Label3)
        pnlToolsTop.Controls.Add(btnPageSizeChangeTen)
        pnlToolsTop.Controls.Add(btnGoToLastPage)
        pnlToolsTop.Controls.Add(btnGoToFirstPage)
        pnlToolsTop.Controls.Add(Me.btnExecuteChange)
        pnlToolsTop.Controls.Add(btnPageSizeIncreaseTen)
        pnlToolsTop.Controls.Add(btnPageSizeDecreaseTen)
        pnlToolsTop.Dock = DockStyle.Top
        pnlToolsTop.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        pnlToolsTop.ForeColor = Color.FromArgb(CByte(0), CByte(0), CByte(0))
        pnlToolsTop.Location = New Point(0, 0)
        pnlToolsTop.Name = a.fn.퀐클()
        pnlToolsTop.Size = New Size(1026, 25)
        pnlToolsTop.SkipBackColorOverride = False
        pnlToolsTop.SkipForeColorOverride = False
        pnlToolsTop.TabIndex = 3
        ' 
        ' lblTitle
        ' 
        lblTitle.AutoSize = True
        lblTitle.BackColor = Color.Transparent
        lblTitle.Dock = DockStyle.Left
        lblTitle.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Italic, GraphicsUnit.Point, CByte(0))
        lblTitle.ForeColor = Color.FromArgb(CInt(CByte(Global.큕.퀭.gintThemeFontR)), CInt(CByte(Global.큕.퀭.gintThemeFontG)), CInt(CByte(Global.큕.퀭.gintThemeFontB)))
        lblTitle.Location = New Point(650, 0)
        lblTitle.Name = a.fn.큞큟()
        lblTitle.Size = New Size(331, 13)
        lblTitle.TabIndex = 17
        lblTitle.Text = a.fn.퀝퀠()
        lblTitle.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' btnPrevPage
        ' 
        btnPrevPage.ChangeBackGroundImageAtRunTime = False
        btnPrevPage.Dock = DockStyle.Left
        btnPrevPage.FlatStyle = FlatStyle.Flat
        btnPrevPage.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnPrevPage.Location = New Point(573, 0)
        btnPrevPage.Name = a.fn.퀫큖()
        btnPrevPage.OverrideForeColor = False
        btnPrevPage.Size = New Size(77, 25)
        btnPrevPage.TabIndex = 19
        btnPrevPage.Text = a.fn.퀫큶()
        btnPrevPage.UseVisualStyleBackColor = True
        ' 
        ' btnNextPage
        ' 
        btnNextPage.ChangeBackGroundImageAtRunTime = False
        btnNextPage.Dock = DockStyle.Left
        btnNextPage.FlatStyle = FlatStyle.Flat
        btnNextPage.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnNextPage.Location = New Point(496, 0)
        btnNextPage.Name = a.fn.퀧큈()
        btnNextPage.OverrideForeColor = False
        btnNextPage.Size = New Size(77, 25)
        btnNextPage.TabIndex = 18
        btnNextPage.Text = a.fn.퀧큘()
        btnNextPage.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.BackColor = Color.Transparent
        Label3.Dock = DockStyle.Right
        Label3.Location = New Point(961, 0)
        Label3.Name = a.fn.퀦큂()
        Label3.Size = New Size(65, 25)
        Label3.TabIndex = 15
        Label3.Text = a.fn.큟퀕()
        Label3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' btnPageSizeChangeTen
        ' 
        btnPageSizeChangeTen.ChangeBackGroundImageAtRunTime = False
        btnPageSizeChangeTen.Dock = DockStyle.Left
        btnPageSizeChangeTen.FlatStyle = FlatStyle.Popup
        btnPageSizeChangeTen.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnPageSizeChangeTen.Location = New Point(431, 0)
        btnPageSizeChangeTen.Name = a.fn.퀵퀕()
        btnPageSizeChangeTen.OverrideForeColor = False
        btnPageSizeChangeTen.Size = New Size(65, 25)
        btnPageSizeChangeTen.TabIndex = 8
        btnPageSizeChangeTen.Text = a.fn.퀵퀡()
        ' 
        ' btnGoToLastPage
        ' 
        btnGoToLastPage.ChangeBackGroundImageAtRunTime = False
        btnGoToLastPage.Dock = DockStyle.Left
        btnGoToLastPage.FlatStyle = FlatStyle.Popup
        btnGoToLastPage.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnGoToLastPage.Location = New Point(366, 0)
        btnGoToLastPage.Name = a.fn.퀀큓()
        btnGoToLastPage.OverrideForeColor = False
        btnGoToLastPage.Size = New Size(65, 25)
        btnGoToLastPage.TabIndex = 6
        btnGoToLastPage.Text = a.fn.큓큙()
        ' 
        ' btnGoToFirstPage
        ' 
        btnGoToFirstPage.ChangeBackGroundImageAtRunTime = False
        btnGoToFirstPage.Dock = DockStyle.Left
        btnGoToFirstPage.FlatStyle = FlatStyle.Popup
        btnGoToFirstPage.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnGoToFirstPage.Location = New Point(248, 0)
        btnGoToFirstPage.Name = a.fn.큟퀡()
        btnGoToFirstPage.OverrideForeColor = False
        btnGoToFirstPage.Size = New Size(118, 25)
        btnGoToFirstPage.TabIndex = 16
        btnGoToFirstPage.Text = a.fn.큟퀴()
        btnGoToFirstPage.Visible = False
        ' 
        ' btnExecuteChange
        ' 
        Me.btnExecuteChange.ChangeBackGroundImageAtRunTime = False
        Me.btnExecuteChange.Dock = DockStyle.Left
        Me.btnExecuteChange.FlatStyle = FlatStyle.Popup
        Me.btnExecuteChange.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        Me.btnExecuteChange.Location = New Point(130, 0)
        Me.btnExecuteChange.Name = a.fn.큟큛()
        Me.btnExecuteChange.OverrideForeColor = False
        Me.btnExecuteChange.Size = New Size(118, 25)
        Me.btnExecuteChange.TabIndex = 5
        Me.btnExecuteChange.Text = a.fn.큟퀜()
        Me.btnExecuteChange.Visible = False
        ' 
        ' btnPageSizeIncreaseTen
        ' 
        btnPageSizeIncreaseTen.ChangeBackGroundImageAtRunTime = False
        btnPageSizeIncreaseTen.Dock = DockStyle.Left
        btnPageSizeIncreaseTen.FlatStyle = FlatStyle.Popup
        btnPageSizeIncreaseTen.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnPageSizeIncreaseTen.Location = New Point(65, 0)
        btnPageSizeIncreaseTen.Name = a.fn.퀀큛()
        btnPageSizeIncreaseTen.OverrideForeColor = False
        btnPageSizeIncreaseTen.Size = New Size(65, 25)
        btnPageSizeIncreaseTen.TabIndex = 4
        btnPageSizeIncreaseTen.Text = a.fn.퀀큷()
        ' 
        ' btnPageSizeDecreaseTen
        ' 
        btnPageSizeDecreaseTen.ChangeBackGroundImageAtRunTime = False
        btnPageSizeDecreaseTen.Dock = DockStyle.Left
        btnPageSizeDecreaseTen.FlatStyle = FlatStyle.Popup
        btnPageSizeDecreaseTen.Font = New Font(a.fn.쿼(), 8.25F, FontStyle.Bold)
        btnPageSizeDecreaseTen.Location = New Point(0, 0)
        btnPageSizeDecreaseTen.Name = a.fn.퀐큞()
        btnPageSizeDecreaseTen.OverrideForeColor = False
        btnPageSizeDecreaseTen.Size = New Size(65, 25)
        btnPageSizeDecreaseTen.TabIndex = 3
        btnPageSizeDecreaseTen.Text = a.fn.퀀퀒()
        ' 
        ' tsslTBCount
        ' 
        Me.tsslTBCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslTBCount.Name = a.fn.퀦큟()
        Me.tsslTBCount.Size = New Size(4, 17)
        ' 
        ' tsslSearchCount
        ' 
        Me.tsslSearchCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslSearchCount.Name = a.fn.큖큹()
        Me.tsslSearchCount.Size = New Size(4, 17)
        Me.tsslSearchCount.Visible = False
        ' 
        ' tsslLTPCount
        ' 
        Me.tsslLTPCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslLTPCount.Name = a.fn.큖퀒()
        Me.tsslLTPCount.Size = New Size(4, 17)
        ' 
        ' tsslSortCount
        ' 
        Me.tsslSortCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslSortCount.Name = a.fn.큖퀝()
        Me.tsslSortCount.Size = New Size(4, 17)
        ' 
        ' tsslOffHoursCount
        ' 
        Me.tsslOffHoursCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslOffHoursCount.Name = a.fn.큖퀠()
        Me.tsslOffHoursCount.Size = New Size(4, 17)
        ' 
        ' tsslBSCount
        ' 
        Me.tsslBSCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslBSCount.Name = a.fn.큖큐()
        Me.tsslBSCount.Size = New Size(4, 17)
        ' 
        ' tsslPauseCount
        ' 
        Me.tsslPauseCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslPauseCount.Name = a.fn.큖퀤()
        Me.tsslPauseCount.Size = New Size(4, 17)
        ' 
        ' tsslOrderStatusCount
        ' 
        Me.tsslOrderStatusCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslOrderStatusCount.Name = a.fn.큟큹()
        Me.tsslOrderStatusCount.Size = New Size(4, 17)
        ' 
        ' tsslPLCount
        ' 
        Me.tsslPLCount.BorderSides = ToolStripStatusLabelBorderSides.All
        Me.tsslPLCount.Name = a.fn.큖퀛()
        Me.tsslPLCount.Size = New Size(4, 17)
        ' 
        ' frmListTrades
        ' 
        AllowWinStateSave = True
        AutoScaleBaseSize = New Size(5, 13)
        ClientSize = New Size(1026, 564)
        Controls.Add(MakeNewLeftPanel)
        Controls.Add(pnlTools)
        FormBorderStyle = FormBorderStyle.Sizable
        IS_OpenInTab = False
        IS_DockObjReq = True
        IS_MWLinked = False
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = True
        MyText = a.fn.큟퀕()
        Name = a.fn.큲큋()
        Tag = CInt(3)
        ShowInTaskbar = False
        Text = a.fn.큟퀕()
        Controls.SetChildIndex(pnlTools, 0)
        Controls.SetChildIndex(MakeNewLeftPanel, 0)
        MakeNewLeftPanel.ResumeLayout(False)
        MakeNewLeftPanel.PerformLayout()
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        TableLayoutPanel11.ResumeLayout(False)
        TableLayoutPanel11.PerformLayout()
        pnlTools.ResumeLayout(False)
        CType(lstOrders, ComponentModel.ISupportInitialize).EndInit()
        pnlToolsTop.ResumeLayout(False)
        pnlToolsTop.PerformLayout()
        ResumeLayout(False)

    End Sub

    Friend WithEvents btnExecuteChange As cmpButton
    ''' <summary>
    ''' Time-only up-down picker whose check box starts unchecked, so its value can be told apart
    ''' from a chosen bound.
    ''' </summary>
    Friend WithEvents dtpFromDateTime As DateTimePicker
    Friend WithEvents lblExchange As cmpLabel
    ''' <summary>
    ''' Runs in virtual mode, so rows are supplied on demand rather than from an Items collection
    ''' filled here.
    ''' </summary>
    Friend WithEvents lstOrders As InheritedVirtualListfast
    Friend WithEvents Panel2 As Panel
    Friend WithEvents tsslBSCount As ToolStripStatusLabel
    Friend WithEvents tsslLTPCount As ToolStripStatusLabel
    Friend WithEvents tsslOffHoursCount As ToolStripStatusLabel
    Friend WithEvents tsslOrderStatusCount As ToolStripStatusLabel
    Friend WithEvents tsslPauseCount As ToolStripStatusLabel
    Friend WithEvents tsslPLCount As ToolStripStatusLabel
    Friend WithEvents tsslSearchCount As ToolStripStatusLabel
    Friend WithEvents tsslSortCount As ToolStripStatusLabel
    Friend WithEvents tsslTBCount As ToolStripStatusLabel
    Friend WithEvents txtOrderId As cmpTextbox
    Friend WithEvents btnGoToFirstPage As cmpButton
    Friend WithEvents btnGoToLastPage As cmpButton
    Friend WithEvents btnNextPage As cmpButton
    Friend WithEvents btnPageSizeChangeTen As cmpButton
    Friend WithEvents btnPageSizeDecreaseTen As cmpButton
    Friend WithEvents btnPageSizeIncreaseTen As cmpButton
    Friend WithEvents btnPrevPage As cmpButton
    Friend WithEvents cmbExchange As cmpCombobox
    Friend WithEvents dtpToDateTime As DateTimePicker
    Friend WithEvents Label17 As cmpLabel
    Friend WithEvents Label21 As cmpLabel
    Friend WithEvents Label27 As cmpLabel
    Friend WithEvents Label3 As Label
    Friend WithEvents lblTitle As cmpLabel
    Friend WithEvents MakeNewLeftPanel As cmpPanel
    Friend WithEvents mLeftPnlCtrl As SearchControl.SearchControl
    Friend WithEvents pnlTools As cmpPanel
    Friend WithEvents pnlToolsTop As cmpPanel
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
End Class
