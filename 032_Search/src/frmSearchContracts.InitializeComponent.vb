' Builds a contract-search form. A top strip holds a three-row table of filters: row 0 has market,
' currency, option type, symbol and the repo selector; row 1 has expiry, board lot, reference
' number, strategy and strike; row 2 has default group, price feed, symbol type and the search,
' reset and select-all buttons. Below the strip, a virtual-mode details list fills the rest of the
' form. Layout is suspended and the list's BeginInit is called before any property is set, and
' both are resumed only after every control is placed. All control names and label texts come from
' StringTable. Many fields hold the same instance under other names, so code can use any of those
' names to reach one control.
Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlOrderMgmt = New GUI.cmpPanel(Me.components)
        Me.btnAdvSearch = New GUI.cmpButton(Me.components)
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.btnReset = New GUI.cmpButton(Me.components)
        Me.btnDefSearch = New GUI.cmpButton(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSelectAll = New GUI.cmpButton(Me.components)
        Me.cmbSymbolType = New GUI.cmpCombobox(Me.components)
        Me.lblSymbolType = New GUI.cmpLabel(Me.components)
        Me.cmbPriceFeedPg = New GUI.cmpCombobox(Me.components)
        Me.lblPriceFeedPg = New GUI.cmpLabel(Me.components)
        Me.cmbDefaultGroup = New GUI.cmpCombobox(Me.components)
        Me.lblDefGroup = New GUI.cmpLabel(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtEcode = New GUI.AutoCompleteTextBox()
        Me.lblEcode = New GUI.cmpLabel(Me.components)
        Me.cmbMarket5 = New GUI.cmpCombobox(Me.components)
        Me.lblMarket5 = New GUI.cmpLabel(Me.components)
        Me.cmbOptionType = New GUI.cmpCombobox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.cmbTradeCcy = New GUI.cmpCombobox(Me.components)
        Me.lblCurrency = New GUI.cmpLabel(Me.components)
        Me.cmbMarket1 = New GUI.cmpCombobox(Me.components)
        Me.lblMarket1 = New GUI.cmpLabel(Me.components)
        Me.rpcdur = New ContractSelector.REPOContractSelector()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmbCC3 = New GUI.cmpPanel(Me.components)
        Me.cmbCC2 = New GUI.cmpPanel(Me.components)
        Me.cmbCC1 = New GUI.cmpPanel(Me.components)
        Me.cmbMarket2 = New GUI.cmpPanel(Me.components)
        Me.cmbSymbolGrp = New GUI.cmpPanel(Me.components)
        Me.cmbBBGCompany = New GUI.cmpPanel(Me.components)
        Me.cmbIndustry3 = New GUI.cmpPanel(Me.components)
        Me.cmbIndustry1 = New GUI.cmpPanel(Me.components)
        Me.cmbEcode1 = New GUI.cmpPanel(Me.components)
        Me.cmbEcode3 = New GUI.cmpPanel(Me.components)
        Me.cmbProductGrp = New GUI.cmpPanel(Me.components)
        Me.cmbExpiry = New GUI.cmpPanel(Me.components)
        Me.txtStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.lblRefno = New GUI.cmpLabel(Me.components)
        Me.cmbStrategyID = New GUI.cmpCombobox(Me.components)
        Me.lblReserved2 = New GUI.cmpLabel(Me.components)
        Me.cmbRefno = New GUI.cmpCombobox(Me.components)
        Me.lblBoardLot = New GUI.cmpLabel(Me.components)
        Me.cmbBoardlot = New GUI.cmpCombobox(Me.components)
        Me.lblToken = New GUI.cmpLabel(Me.components)
        Me.ucExpiry = New ExpiryDateControl.ExpiryDateControl()
        Me.CmbExpDate = New GUI.cmpCombobox(Me.components)
        Me.lblExpiry = New GUI.cmpLabel(Me.components)
        Me.bg_rpcCol = New InheritedList.InheritedVirtualListfast()
        '
        ' The controls the code names that the layout above leaves out; the code's other names of
        ' the list, the OK and cancel buttons, the symbol, option type and expiry boxes and the repo
        ' selector are the layout's own.
        '
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.cboSeries = New GUI.cmpCombobox(Me.components)
        Me.cboContractType = New GUI.cmpCombobox(Me.components)
        Me.cboInstrumentName = New GUI.cmpCombobox(Me.components)
        Me.cboGrpCapacityGroup = New GUI.cmpCombobox(Me.components)
        Me.cboExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.cboMaturityDate = New GUI.cmpCombobox(Me.components)
        Me.cboScriptGroup = New GUI.cmpCombobox(Me.components)
        Me.cboChainCode = New GUI.cmpCombobox(Me.components)
        Me.cboUnderlyingIndex = New GUI.cmpCombobox(Me.components)
        Me.cboUnderlying = New GUI.cmpCombobox(Me.components)
        Me.cboRepoType = New GUI.cmpCombobox(Me.components)
        Me.cboISIN = New GUI.cmpCombobox(Me.components)
        Me.cboCallOption = New GUI.cmpCombobox(Me.components)
        Me.cboStrikePrice = New GUI.cmpCombobox(Me.components)
        Me.cbGroup = New GUI.cmpCombobox(Me.components)
        Me.cobMarketType = New GUI.cmpCombobox(Me.components)
        Me.cobClosePrices = New GUI.cmpCombobox(Me.components)
        Me.cmbSearch = New GUI.AutoCompleteTextBox()
        Me.lblTitleExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblScriptName = New GUI.cmpLabel(Me.components)
        Me.lblMaturityDate = New GUI.cmpLabel(Me.components)
        Me.lblUnderlying = New GUI.cmpLabel(Me.components)
        Me.lblTitleUnderLyingindex = New GUI.cmpLabel(Me.components)
        Me.lblTitleOptionType = New GUI.cmpLabel(Me.components)
        Me.lblRepoType = New GUI.cmpLabel(Me.components)
        Me.lblInstrumentName = New GUI.cmpLabel(Me.components)
        Me.txtSearch = New GUI.cmpTextbox(Me.components)
        Me.txtISIN = New GUI.cmpTextbox(Me.components)
        Me.txtCompanyName = New GUI.cmpTextbox(Me.components)
        Me.chkWeekly = New GUI.cmpCheckbox(Me.components)
        Me.cblBrokerBox = New GUI.cmpPanel(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.btnSelect = New GUI.cmpButton(Me.components)
        Me.cobExchange = Me.cboExchange
        Me.cobMarket = Me.cboMarket
        Me.cobSeries = Me.cboSeries
        Me.cmbSeries = Me.cboSeries
        Me.cobInstrument = Me.cboInstrumentName
        Me.cobInstrumentName = Me.cboInstrumentName
        Me.cboInstName = Me.cboInstrumentName
        Me.cobCapacityGroup = Me.cboGrpCapacityGroup
        Me.lvwContracts = Me.bg_rpcCol
        Me.gridSearchResults = Me.bg_rpcCol
        Me.lvwSearchResult = Me.bg_rpcCol
        Me.btnOK = Me.btnDefSearch
        Me.btnCancel = Me.btnReset
        Me.cboSymbol = Me.txtSymbol
        Me.cobSymbol = Me.txtSymbol
        Me.cboOptionType = Me.cmbOptionType
        Me.cobOptionType = Me.cmbOptionType
        Me.dctlExpiry = Me.ucExpiry
        Me.ucExpiryDate = Me.ucExpiry
        Me.cobExpiryDate = Me.ucExpiry
        Me.ctlRepoContract_SS = Me.rpcdur
        Me.ucRepoContractSelector = Me.rpcdur
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ucExpiry.SuspendLayout()
        CType(Me.bg_rpcCol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlOrderMgmt
        '
        Me.pnlOrderMgmt.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrderMgmt.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrderMgmt.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderMgmt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlOrderMgmt.Location = New System.Drawing.Point(0, 0)
        Me.pnlOrderMgmt.Name = StringTable.OrderMgmtPanelName()
        Me.pnlOrderMgmt.Size = New System.Drawing.Size(1200, 97)
        Me.pnlOrderMgmt.SkipBackColorOverride = False
        Me.pnlOrderMgmt.SkipForeColorOverride = False
        Me.pnlOrderMgmt.TabIndex = 0
        Me.pnlOrderMgmt.Tag = StringTable.DefaultText()
        '
        'btnAdvSearch
        '
        Me.btnAdvSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnAdvSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAdvSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdvSearch.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdvSearch.Location = New System.Drawing.Point(1050, 0)
        Me.btnAdvSearch.Name = StringTable.AdvSearchButtonName()
        Me.btnAdvSearch.OverrideForeColor = False
        Me.btnAdvSearch.Size = New System.Drawing.Size(72, 24)
        Me.btnAdvSearch.TabIndex = 4
        Me.btnAdvSearch.Text = StringTable.AdvSearchButtonText()
        '
        'btnSearch
        '
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(978, 0)
        Me.btnSearch.Name = StringTable.SearchButtonName()
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(72, 24)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = StringTable.SearchButtonText()
        '
        'btnReset
        '
        Me.btnReset.ChangeBackGroundImageAtRunTime = False
        Me.btnReset.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReset.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReset.Location = New System.Drawing.Point(1122, 0)
        Me.btnReset.Name = StringTable.ResetButtonName()
        Me.btnReset.OverrideForeColor = False
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 5
        Me.btnReset.Text = StringTable.ResetButtonText()
        '
        'btnDefSearch
        '
        Me.btnDefSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnDefSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDefSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDefSearch.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDefSearch.Location = New System.Drawing.Point(906, 0)
        Me.btnDefSearch.Name = StringTable.DefSearchButtonName()
        Me.btnDefSearch.OverrideForeColor = False
        Me.btnDefSearch.Size = New System.Drawing.Size(72, 24)
        Me.btnDefSearch.TabIndex = 2
        Me.btnDefSearch.Text = StringTable.DefSearchButtonText()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-2, 3)
        Me.TableLayoutPanel1.Name = StringTable.TableLayoutPanelName()
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1200, 90)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSelectAll)
        Me.Panel1.Controls.Add(Me.cmbSymbolType)
        Me.Panel1.Controls.Add(Me.lblSymbolType)
        Me.Panel1.Controls.Add(Me.cmbPriceFeedPg)
        Me.Panel1.Controls.Add(Me.lblPriceFeedPg)
        Me.Panel1.Controls.Add(Me.cmbDefaultGroup)
        Me.Panel1.Controls.Add(Me.lblDefGroup)
        Me.Panel1.Controls.Add(Me.btnDefSearch)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.btnAdvSearch)
        Me.Panel1.Controls.Add(Me.btnReset)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 63)
        Me.Panel1.Name = StringTable.Panel1Name()
        Me.Panel1.Size = New System.Drawing.Size(1194, 24)
        Me.Panel1.TabIndex = 2
        '
        'btnSelectAll
        '
        Me.btnSelectAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectAll.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectAll.Location = New System.Drawing.Point(721, 0)
        Me.btnSelectAll.Name = StringTable.SelectAllButtonName()
        Me.btnSelectAll.OverrideForeColor = False
        Me.btnSelectAll.Size = New System.Drawing.Size(200, 24)
        Me.btnSelectAll.TabIndex = 10
        Me.btnSelectAll.Text = StringTable.SelectAllButtonText()
        Me.btnSelectAll.Visible = False
        '
        'cmbSymbolType
        '
        Me.cmbSymbolType.BackColor = System.Drawing.Color.White
        Me.cmbSymbolType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbSymbolType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSymbolType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSymbolType.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbSymbolType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSymbolType.IS_ReadOnly = False
        Me.cmbSymbolType.Location = New System.Drawing.Point(361, 0)
        Me.cmbSymbolType.Name = StringTable.SymbolTypeComboName()
        Me.cmbSymbolType.Size = New System.Drawing.Size(119, 21)
        Me.cmbSymbolType.SkipOverride = False
        Me.cmbSymbolType.TabIndex = 9
        '
        'lblSymbolType
        '
        Me.lblSymbolType.AutoSize = True
        Me.lblSymbolType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSymbolType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbolType.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblSymbolType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbolType.Location = New System.Drawing.Point(313, 0)
        Me.lblSymbolType.Name = StringTable.SymbolTypeLabelName()
        Me.lblSymbolType.Size = New System.Drawing.Size(48, 13)
        Me.lblSymbolType.SkipBackColorOverride = False
        Me.lblSymbolType.SkipFontOverride = False
        Me.lblSymbolType.SkipForeColorOverride = False
        Me.lblSymbolType.TabIndex = 8
        Me.lblSymbolType.Tag = StringTable.DefaultText()
        Me.lblSymbolType.Text = StringTable.SymbolTypeLabelText()
        Me.lblSymbolType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPriceFeedPg
        '
        Me.cmbPriceFeedPg.BackColor = System.Drawing.Color.White
        Me.cmbPriceFeedPg.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbPriceFeedPg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriceFeedPg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPriceFeedPg.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbPriceFeedPg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPriceFeedPg.IS_ReadOnly = False
        Me.cmbPriceFeedPg.Location = New System.Drawing.Point(225, 0)
        Me.cmbPriceFeedPg.Name = StringTable.PriceFeedComboName()
        Me.cmbPriceFeedPg.Size = New System.Drawing.Size(88, 21)
        Me.cmbPriceFeedPg.SkipOverride = False
        Me.cmbPriceFeedPg.TabIndex = 7
        '
        'lblPriceFeedPg
        '
        Me.lblPriceFeedPg.AutoSize = True
        Me.lblPriceFeedPg.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPriceFeedPg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceFeedPg.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblPriceFeedPg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPriceFeedPg.Location = New System.Drawing.Point(168, 0)
        Me.lblPriceFeedPg.Name = StringTable.PriceFeedLabelName()
        Me.lblPriceFeedPg.Size = New System.Drawing.Size(57, 13)
        Me.lblPriceFeedPg.SkipBackColorOverride = False
        Me.lblPriceFeedPg.SkipFontOverride = False
        Me.lblPriceFeedPg.SkipForeColorOverride = False
        Me.lblPriceFeedPg.TabIndex = 6
        Me.lblPriceFeedPg.Tag = StringTable.DefaultText()
        Me.lblPriceFeedPg.Text = StringTable.PriceFeedLabelText()
        Me.lblPriceFeedPg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbDefaultGroup
        '
        Me.cmbDefaultGroup.BackColor = System.Drawing.Color.White
        Me.cmbDefaultGroup.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbDefaultGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDefaultGroup.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbDefaultGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDefaultGroup.IS_ReadOnly = False
        Me.cmbDefaultGroup.Location = New System.Drawing.Point(80, 0)
        Me.cmbDefaultGroup.Name = StringTable.DefaultGroupComboName()
        Me.cmbDefaultGroup.Size = New System.Drawing.Size(88, 21)
        Me.cmbDefaultGroup.SkipOverride = False
        Me.cmbDefaultGroup.TabIndex = 1
        '
        'lblDefGroup
        '
        Me.lblDefGroup.AutoSize = True
        Me.lblDefGroup.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDefGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDefGroup.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblDefGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDefGroup.Location = New System.Drawing.Point(0, 0)
        Me.lblDefGroup.Name = StringTable.DefaultGroupLabelName()
        Me.lblDefGroup.Size = New System.Drawing.Size(80, 13)
        Me.lblDefGroup.SkipBackColorOverride = False
        Me.lblDefGroup.SkipFontOverride = False
        Me.lblDefGroup.SkipForeColorOverride = False
        Me.lblDefGroup.TabIndex = 0
        Me.lblDefGroup.Tag = StringTable.DefaultText()
        Me.lblDefGroup.Text = StringTable.DefaultGroupLabelText()
        Me.lblDefGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtSymbol)
        Me.Panel4.Controls.Add(Me.lblSymbol)
        Me.Panel4.Controls.Add(Me.txtEcode)
        Me.Panel4.Controls.Add(Me.lblEcode)
        Me.Panel4.Controls.Add(Me.cmbMarket5)
        Me.Panel4.Controls.Add(Me.lblMarket5)
        Me.Panel4.Controls.Add(Me.cmbOptionType)
        Me.Panel4.Controls.Add(Me.lblOptionType)
        Me.Panel4.Controls.Add(Me.cmbTradeCcy)
        Me.Panel4.Controls.Add(Me.lblCurrency)
        Me.Panel4.Controls.Add(Me.cmbMarket1)
        Me.Panel4.Controls.Add(Me.lblMarket1)
        Me.Panel4.Controls.Add(Me.rpcdur)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = StringTable.Panel4Name()
        Me.Panel4.Size = New System.Drawing.Size(1194, 24)
        Me.Panel4.TabIndex = 0
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText()})
        Me.txtSymbol.Location = New System.Drawing.Point(889, 0)
        Me.txtSymbol.Name = StringTable.SymbolBoxName()
        Me.txtSymbol.Size = New System.Drawing.Size(250, 21)
        Me.txtSymbol.SkipOverride = False
        Me.txtSymbol.TabIndex = 11
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(848, 0)
        Me.lblSymbol.Name = StringTable.SymbolLabelName()
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 10
        Me.lblSymbol.Tag = StringTable.DefaultText()
        Me.lblSymbol.Text = StringTable.SymbolLabelText()
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEcode
        '
        Me.txtEcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtEcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtEcode.BackColor = System.Drawing.Color.White
        Me.txtEcode.Choices = New String(-1) {}
        Me.txtEcode.ChoiceswithBlank = New String(-1) {}
        Me.txtEcode.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtEcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtEcode.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.txtEcode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEcode.IS_ReadOnly = False
        Me.txtEcode.Items.AddRange(New Object() {StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText(), StringTable.DefaultText()})
        Me.txtEcode.Location = New System.Drawing.Point(648, 0)
        Me.txtEcode.Name = StringTable.EcodeBoxName()
        Me.txtEcode.Size = New System.Drawing.Size(200, 21)
        Me.txtEcode.SkipOverride = False
        Me.txtEcode.TabIndex = 9
        '
        'lblEcode
        '
        Me.lblEcode.AutoSize = True
        Me.lblEcode.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblEcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEcode.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblEcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEcode.Location = New System.Drawing.Point(597, 0)
        Me.lblEcode.Name = StringTable.EcodeLabelName()
        Me.lblEcode.Size = New System.Drawing.Size(51, 13)
        Me.lblEcode.SkipBackColorOverride = False
        Me.lblEcode.SkipFontOverride = False
        Me.lblEcode.SkipForeColorOverride = False
        Me.lblEcode.TabIndex = 8
        Me.lblEcode.Tag = StringTable.DefaultText()
        Me.lblEcode.Text = StringTable.EcodeLabelText()
        Me.lblEcode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarket5
        '
        Me.cmbMarket5.BackColor = System.Drawing.Color.White
        Me.cmbMarket5.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMarket5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMarket5.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbMarket5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket5.IS_ReadOnly = False
        Me.cmbMarket5.Location = New System.Drawing.Point(501, 0)
        Me.cmbMarket5.Name = StringTable.Market5ComboName()
        Me.cmbMarket5.Size = New System.Drawing.Size(96, 21)
        Me.cmbMarket5.SkipOverride = False
        Me.cmbMarket5.TabIndex = 7
        '
        'lblMarket5
        '
        Me.lblMarket5.AutoSize = True
        Me.lblMarket5.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMarket5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket5.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblMarket5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket5.Location = New System.Drawing.Point(450, 0)
        Me.lblMarket5.Name = StringTable.Market5LabelName()
        Me.lblMarket5.Size = New System.Drawing.Size(51, 13)
        Me.lblMarket5.SkipBackColorOverride = False
        Me.lblMarket5.SkipFontOverride = False
        Me.lblMarket5.SkipForeColorOverride = False
        Me.lblMarket5.TabIndex = 6
        Me.lblMarket5.Tag = StringTable.DefaultText()
        Me.lblMarket5.Text = StringTable.Market5LabelText()
        Me.lblMarket5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbOptionType
        '
        Me.cmbOptionType.BackColor = System.Drawing.Color.White
        Me.cmbOptionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOptionType.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOptionType.IS_ReadOnly = False
        Me.cmbOptionType.Location = New System.Drawing.Point(359, 0)
        Me.cmbOptionType.Name = StringTable.OptionTypeComboName()
        Me.cmbOptionType.Size = New System.Drawing.Size(91, 21)
        Me.cmbOptionType.SkipOverride = False
        Me.cmbOptionType.TabIndex = 5
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOptionType.Location = New System.Drawing.Point(319, 0)
        Me.lblOptionType.Margin = New System.Windows.Forms.Padding(0)
        Me.lblOptionType.Name = StringTable.OptionTypeLabelName()
        Me.lblOptionType.Size = New System.Drawing.Size(40, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 4
        Me.lblOptionType.Tag = StringTable.DefaultText()
        Me.lblOptionType.Text = StringTable.OptionTypeLabelText()
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTradeCcy
        '
        Me.cmbTradeCcy.BackColor = System.Drawing.Color.White
        Me.cmbTradeCcy.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbTradeCcy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTradeCcy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTradeCcy.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbTradeCcy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTradeCcy.IS_ReadOnly = False
        Me.cmbTradeCcy.Location = New System.Drawing.Point(224, 0)
        Me.cmbTradeCcy.Name = StringTable.TradeCcyComboName()
        Me.cmbTradeCcy.Size = New System.Drawing.Size(95, 21)
        Me.cmbTradeCcy.SkipOverride = False
        Me.cmbTradeCcy.TabIndex = 3
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrency.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblCurrency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCurrency.Location = New System.Drawing.Point(169, 0)
        Me.lblCurrency.Name = StringTable.CurrencyLabelName()
        Me.lblCurrency.Size = New System.Drawing.Size(55, 13)
        Me.lblCurrency.SkipBackColorOverride = False
        Me.lblCurrency.SkipFontOverride = False
        Me.lblCurrency.SkipForeColorOverride = False
        Me.lblCurrency.TabIndex = 2
        Me.lblCurrency.Tag = StringTable.DefaultText()
        Me.lblCurrency.Text = StringTable.CurrencyLabelText()
        Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMarket1
        '
        Me.cmbMarket1.BackColor = System.Drawing.Color.White
        Me.cmbMarket1.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMarket1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMarket1.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbMarket1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket1.IS_ReadOnly = False
        Me.cmbMarket1.Items.AddRange(New Object() {StringTable.Market1FirstItem(), StringTable.Market1SecondItem()})
        Me.cmbMarket1.Location = New System.Drawing.Point(74, 0)
        Me.cmbMarket1.Name = StringTable.Market1ComboName()
        Me.cmbMarket1.Size = New System.Drawing.Size(95, 21)
        Me.cmbMarket1.SkipOverride = False
        Me.cmbMarket1.TabIndex = 1
        '
        'lblMarket1
        '
        Me.lblMarket1.AutoSize = True
        Me.lblMarket1.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMarket1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket1.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblMarket1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket1.Location = New System.Drawing.Point(0, 0)
        Me.lblMarket1.Name = StringTable.Market1LabelName()
        Me.lblMarket1.Size = New System.Drawing.Size(74, 13)
        Me.lblMarket1.SkipBackColorOverride = False
        Me.lblMarket1.SkipFontOverride = False
        Me.lblMarket1.SkipForeColorOverride = False
        Me.lblMarket1.TabIndex = 0
        Me.lblMarket1.Tag = StringTable.DefaultText()
        Me.lblMarket1.Text = StringTable.Market1LabelText()
        Me.lblMarket1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rpcdur
        '
        Me.rpcdur.AutoSize = True
        Me.rpcdur.BackColor = System.Drawing.SystemColors.Control
        Me.rpcdur.CurrentToken = 0
        Me.rpcdur.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.rpcdur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpcdur.Location = New System.Drawing.Point(300, 0)
        Me.rpcdur.MaturityDate = StringTable.DefaultText()
        Me.rpcdur.MinimumSize = New System.Drawing.Size(900, 30)
        Me.rpcdur.Name = StringTable.RepoSelectorName()
        Me.rpcdur.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.rpcdur.RepoTenure = StringTable.DefaultText()
        Me.rpcdur.RepoType = StringTable.DefaultText()
        Me.rpcdur.SecurityType = StringTable.DefaultText()
        Me.rpcdur.SettlementType = StringTable.DefaultText()
        Me.rpcdur.Size = New System.Drawing.Size(900, 30)
        Me.rpcdur.SkipOverride = False
        Me.rpcdur.Symbol = StringTable.DefaultText()
        Me.rpcdur.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbCC3)
        Me.Panel2.Controls.Add(Me.cmbCC2)
        Me.Panel2.Controls.Add(Me.cmbCC1)
        Me.Panel2.Controls.Add(Me.cmbMarket2)
        Me.Panel2.Controls.Add(Me.cmbSymbolGrp)
        Me.Panel2.Controls.Add(Me.cmbBBGCompany)
        Me.Panel2.Controls.Add(Me.cmbIndustry3)
        Me.Panel2.Controls.Add(Me.cmbIndustry1)
        Me.Panel2.Controls.Add(Me.cmbEcode1)
        Me.Panel2.Controls.Add(Me.cmbEcode3)
        Me.Panel2.Controls.Add(Me.cmbProductGrp)
        Me.Panel2.Controls.Add(Me.cmbExpiry)
        Me.Panel2.Controls.Add(Me.txtStrikePrice)
        Me.Panel2.Controls.Add(Me.lblRefno)
        Me.Panel2.Controls.Add(Me.cmbStrategyID)
        Me.Panel2.Controls.Add(Me.lblReserved2)
        Me.Panel2.Controls.Add(Me.cmbRefno)
        Me.Panel2.Controls.Add(Me.lblBoardLot)
        Me.Panel2.Controls.Add(Me.cmbBoardlot)
        Me.Panel2.Controls.Add(Me.lblToken)
        Me.Panel2.Controls.Add(Me.ucExpiry)
        Me.Panel2.Controls.Add(Me.lblExpiry)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 33)
        Me.Panel2.Name = StringTable.Panel2Name()
        Me.Panel2.Size = New System.Drawing.Size(1194, 24)
        Me.Panel2.TabIndex = 1
        '
        'cmbCC3
        '
        Me.cmbCC3.AutoSize = True
        Me.cmbCC3.BackColor = System.Drawing.SystemColors.Control
        Me.cmbCC3.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbCC3.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbCC3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbCC3.Location = New System.Drawing.Point(895, 0)
        Me.cmbCC3.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbCC3.Name = StringTable.CC3PanelName()
        Me.cmbCC3.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbCC3.Size = New System.Drawing.Size(0, 24)
        Me.cmbCC3.SkipBackColorOverride = False
        Me.cmbCC3.SkipForeColorOverride = False
        Me.cmbCC3.TabIndex = 232
        '
        'cmbCC2
        '
        Me.cmbCC2.AutoSize = True
        Me.cmbCC2.BackColor = System.Drawing.SystemColors.Control
        Me.cmbCC2.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbCC2.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbCC2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbCC2.Location = New System.Drawing.Point(895, 0)
        Me.cmbCC2.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbCC2.Name = StringTable.CC2PanelName()
        Me.cmbCC2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbCC2.Size = New System.Drawing.Size(0, 24)
        Me.cmbCC2.SkipBackColorOverride = False
        Me.cmbCC2.SkipForeColorOverride = False
        Me.cmbCC2.TabIndex = 231
        '
        'cmbCC1
        '
        Me.cmbCC1.AutoSize = True
        Me.cmbCC1.BackColor = System.Drawing.SystemColors.Control
        Me.cmbCC1.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbCC1.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbCC1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbCC1.Location = New System.Drawing.Point(895, 0)
        Me.cmbCC1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbCC1.Name = StringTable.CC1PanelName()
        Me.cmbCC1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbCC1.Size = New System.Drawing.Size(0, 24)
        Me.cmbCC1.SkipBackColorOverride = False
        Me.cmbCC1.SkipForeColorOverride = False
        Me.cmbCC1.TabIndex = 230
        '
        'cmbMarket2
        '
        Me.cmbMarket2.AutoSize = True
        Me.cmbMarket2.BackColor = System.Drawing.SystemColors.Control
        Me.cmbMarket2.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbMarket2.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbMarket2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbMarket2.Location = New System.Drawing.Point(895, 0)
        Me.cmbMarket2.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbMarket2.Name = StringTable.Market2PanelName()
        Me.cmbMarket2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbMarket2.Size = New System.Drawing.Size(0, 24)
        Me.cmbMarket2.SkipBackColorOverride = False
        Me.cmbMarket2.SkipForeColorOverride = False
        Me.cmbMarket2.TabIndex = 229
        '
        'cmbSymbolGrp
        '
        Me.cmbSymbolGrp.AutoSize = True
        Me.cmbSymbolGrp.BackColor = System.Drawing.SystemColors.Control
        Me.cmbSymbolGrp.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbSymbolGrp.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbSymbolGrp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbSymbolGrp.Location = New System.Drawing.Point(895, 0)
        Me.cmbSymbolGrp.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbSymbolGrp.Name = StringTable.SymbolGrpPanelName()
        Me.cmbSymbolGrp.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbSymbolGrp.Size = New System.Drawing.Size(0, 24)
        Me.cmbSymbolGrp.SkipBackColorOverride = False
        Me.cmbSymbolGrp.SkipForeColorOverride = False
        Me.cmbSymbolGrp.TabIndex = 228
        '
        'cmbBBGCompany
        '
        Me.cmbBBGCompany.AutoSize = True
        Me.cmbBBGCompany.BackColor = System.Drawing.SystemColors.Control
        Me.cmbBBGCompany.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbBBGCompany.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbBBGCompany.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbBBGCompany.Location = New System.Drawing.Point(895, 0)
        Me.cmbBBGCompany.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbBBGCompany.Name = StringTable.BBGCompanyPanelName()
        Me.cmbBBGCompany.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbBBGCompany.Size = New System.Drawing.Size(0, 24)
        Me.cmbBBGCompany.SkipBackColorOverride = False
        Me.cmbBBGCompany.SkipForeColorOverride = False
        Me.cmbBBGCompany.TabIndex = 227
        '
        'cmbIndustry3
        '
        Me.cmbIndustry3.AutoSize = True
        Me.cmbIndustry3.BackColor = System.Drawing.SystemColors.Control
        Me.cmbIndustry3.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbIndustry3.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbIndustry3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbIndustry3.Location = New System.Drawing.Point(895, 0)
        Me.cmbIndustry3.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbIndustry3.Name = StringTable.Industry3PanelName()
        Me.cmbIndustry3.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbIndustry3.Size = New System.Drawing.Size(0, 24)
        Me.cmbIndustry3.SkipBackColorOverride = False
        Me.cmbIndustry3.SkipForeColorOverride = False
        Me.cmbIndustry3.TabIndex = 226
        '
        'cmbIndustry1
        '
        Me.cmbIndustry1.AutoSize = True
        Me.cmbIndustry1.BackColor = System.Drawing.SystemColors.Control
        Me.cmbIndustry1.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbIndustry1.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbIndustry1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbIndustry1.Location = New System.Drawing.Point(895, 0)
        Me.cmbIndustry1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbIndustry1.Name = StringTable.Industry1PanelName()
        Me.cmbIndustry1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbIndustry1.Size = New System.Drawing.Size(0, 24)
        Me.cmbIndustry1.SkipBackColorOverride = False
        Me.cmbIndustry1.SkipForeColorOverride = False
        Me.cmbIndustry1.TabIndex = 225
        '
        'cmbEcode1
        '
        Me.cmbEcode1.AutoSize = True
        Me.cmbEcode1.BackColor = System.Drawing.SystemColors.Control
        Me.cmbEcode1.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbEcode1.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbEcode1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbEcode1.Location = New System.Drawing.Point(895, 0)
        Me.cmbEcode1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbEcode1.Name = StringTable.Ecode1PanelName()
        Me.cmbEcode1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbEcode1.Size = New System.Drawing.Size(0, 24)
        Me.cmbEcode1.SkipBackColorOverride = False
        Me.cmbEcode1.SkipForeColorOverride = False
        Me.cmbEcode1.TabIndex = 224
        '
        'cmbEcode3
        '
        Me.cmbEcode3.AutoSize = True
        Me.cmbEcode3.BackColor = System.Drawing.SystemColors.Control
        Me.cmbEcode3.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbEcode3.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbEcode3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbEcode3.Location = New System.Drawing.Point(895, 0)
        Me.cmbEcode3.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbEcode3.Name = StringTable.Ecode3PanelName()
        Me.cmbEcode3.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbEcode3.Size = New System.Drawing.Size(0, 24)
        Me.cmbEcode3.SkipBackColorOverride = False
        Me.cmbEcode3.SkipForeColorOverride = False
        Me.cmbEcode3.TabIndex = 223
        '
        'cmbProductGrp
        '
        Me.cmbProductGrp.AutoSize = True
        Me.cmbProductGrp.BackColor = System.Drawing.SystemColors.Control
        Me.cmbProductGrp.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbProductGrp.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbProductGrp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbProductGrp.Location = New System.Drawing.Point(895, 0)
        Me.cmbProductGrp.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbProductGrp.Name = StringTable.ProductGrpPanelName()
        Me.cmbProductGrp.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbProductGrp.Size = New System.Drawing.Size(0, 24)
        Me.cmbProductGrp.SkipBackColorOverride = False
        Me.cmbProductGrp.SkipForeColorOverride = False
        Me.cmbProductGrp.TabIndex = 222
        '
        'cmbExpiry
        '
        Me.cmbExpiry.AutoSize = True
        Me.cmbExpiry.BackColor = System.Drawing.SystemColors.Control
        Me.cmbExpiry.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbExpiry.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbExpiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbExpiry.Location = New System.Drawing.Point(895, 0)
        Me.cmbExpiry.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbExpiry.Name = StringTable.ExpiryPanelName()
        Me.cmbExpiry.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.cmbExpiry.Size = New System.Drawing.Size(0, 24)
        Me.cmbExpiry.SkipBackColorOverride = False
        Me.cmbExpiry.SkipForeColorOverride = False
        Me.cmbExpiry.TabIndex = 221
        '
        'txtStrikePrice
        '
        Me.txtStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStrikePrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtStrikePrice.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.txtStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtStrikePrice.Location = New System.Drawing.Point(695, 0)
        Me.txtStrikePrice.Name = StringTable.StrikePriceBoxName()
        Me.txtStrikePrice.Size = New System.Drawing.Size(200, 20)
        Me.txtStrikePrice.TabIndex = 5
        '
        'lblRefno
        '
        Me.lblRefno.AutoSize = True
        Me.lblRefno.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRefno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRefno.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblRefno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRefno.Location = New System.Drawing.Point(660, 0)
        Me.lblRefno.Name = StringTable.RefnoLabelName()
        Me.lblRefno.Size = New System.Drawing.Size(35, 13)
        Me.lblRefno.SkipBackColorOverride = False
        Me.lblRefno.SkipFontOverride = False
        Me.lblRefno.SkipForeColorOverride = False
        Me.lblRefno.TabIndex = 220
        Me.lblRefno.Text = StringTable.RefnoLabelText()
        '
        'cmbStrategyID
        '
        Me.cmbStrategyID.BackColor = System.Drawing.Color.White
        Me.cmbStrategyID.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbStrategyID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStrategyID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStrategyID.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbStrategyID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbStrategyID.IS_ReadOnly = False
        Me.cmbStrategyID.Location = New System.Drawing.Point(564, 0)
        Me.cmbStrategyID.Name = StringTable.StrategyIDComboName()
        Me.cmbStrategyID.Size = New System.Drawing.Size(96, 21)
        Me.cmbStrategyID.SkipOverride = False
        Me.cmbStrategyID.TabIndex = 4
        '
        'lblReserved2
        '
        Me.lblReserved2.AutoSize = True
        Me.lblReserved2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblReserved2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReserved2.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblReserved2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReserved2.Location = New System.Drawing.Point(500, 0)
        Me.lblReserved2.Name = StringTable.Reserved2LabelName()
        Me.lblReserved2.Size = New System.Drawing.Size(64, 13)
        Me.lblReserved2.SkipBackColorOverride = False
        Me.lblReserved2.SkipFontOverride = False
        Me.lblReserved2.SkipForeColorOverride = False
        Me.lblReserved2.TabIndex = 218
        Me.lblReserved2.Text = StringTable.Reserved2LabelText()
        '
        'cmbRefno
        '
        Me.cmbRefno.BackColor = System.Drawing.Color.White
        Me.cmbRefno.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbRefno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRefno.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbRefno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbRefno.IS_ReadOnly = False
        Me.cmbRefno.Location = New System.Drawing.Point(350, 0)
        Me.cmbRefno.Name = StringTable.RefnoComboName()
        Me.cmbRefno.Size = New System.Drawing.Size(150, 21)
        Me.cmbRefno.SkipOverride = False
        Me.cmbRefno.TabIndex = 3
        '
        'lblBoardLot
        '
        Me.lblBoardLot.AutoSize = True
        Me.lblBoardLot.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBoardLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBoardLot.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblBoardLot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBoardLot.Location = New System.Drawing.Point(314, 0)
        Me.lblBoardLot.Name = StringTable.BoardLotLabelName()
        Me.lblBoardLot.Size = New System.Drawing.Size(36, 13)
        Me.lblBoardLot.SkipBackColorOverride = False
        Me.lblBoardLot.SkipFontOverride = False
        Me.lblBoardLot.SkipForeColorOverride = False
        Me.lblBoardLot.TabIndex = 216
        Me.lblBoardLot.Tag = StringTable.DefaultText()
        Me.lblBoardLot.Text = StringTable.BoardLotLabelText()
        Me.lblBoardLot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBoardlot
        '
        Me.cmbBoardlot.BackColor = System.Drawing.Color.White
        Me.cmbBoardlot.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmbBoardlot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoardlot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbBoardlot.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.cmbBoardlot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBoardlot.IS_ReadOnly = False
        Me.cmbBoardlot.Location = New System.Drawing.Point(226, 0)
        Me.cmbBoardlot.Name = StringTable.BoardlotComboName()
        Me.cmbBoardlot.Size = New System.Drawing.Size(88, 21)
        Me.cmbBoardlot.SkipOverride = False
        Me.cmbBoardlot.TabIndex = 2
        '
        'lblToken
        '
        Me.lblToken.AutoSize = True
        Me.lblToken.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblToken.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblToken.Location = New System.Drawing.Point(161, 0)
        Me.lblToken.Name = StringTable.TokenLabelName()
        Me.lblToken.Size = New System.Drawing.Size(65, 13)
        Me.lblToken.SkipBackColorOverride = False
        Me.lblToken.SkipFontOverride = False
        Me.lblToken.SkipForeColorOverride = False
        Me.lblToken.TabIndex = 1
        Me.lblToken.Tag = StringTable.DefaultText()
        Me.lblToken.Text = StringTable.TokenLabelText()
        Me.lblToken.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ucExpiry
        '
        Me.ucExpiry.Controls.Add(Me.CmbExpDate)
        Me.ucExpiry.CurrentDate = New Date(CType(0, Long))
        Me.ucExpiry.Dock = System.Windows.Forms.DockStyle.Left
        Me.ucExpiry.ExpiryDate = StringTable.DefaultText()
        Me.ucExpiry.ExpiryDates = New String() {StringTable.DefaultText()}
        Me.ucExpiry.Format = Nothing
        Me.ucExpiry.IsBlankExpiryAllow = False
        Me.ucExpiry.Location = New System.Drawing.Point(61, 0)
        Me.ucExpiry.Name = StringTable.ExpiryControlName()
        Me.ucExpiry.SelectFirstExpiryDate = False
        Me.ucExpiry.Size = New System.Drawing.Size(100, 24)
        Me.ucExpiry.TabIndex = 1
        '
        'CmbExpDate
        '
        Me.CmbExpDate.BackColor = System.Drawing.Color.White
        Me.CmbExpDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbExpDate.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.CmbExpDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmbExpDate.IS_ReadOnly = False
        Me.CmbExpDate.Items.AddRange(New Object() {StringTable.DefaultText()})
        Me.CmbExpDate.Location = New System.Drawing.Point(0, 0)
        Me.CmbExpDate.Name = StringTable.ExpDateComboName()
        Me.CmbExpDate.Size = New System.Drawing.Size(100, 21)
        Me.CmbExpDate.SkipOverride = False
        Me.CmbExpDate.TabIndex = 0
        '
        'lblExpiry
        '
        Me.lblExpiry.AutoSize = True
        Me.lblExpiry.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiry.Font = New System.Drawing.Font(StringTable.FontName(), 8.25!)
        Me.lblExpiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExpiry.Location = New System.Drawing.Point(0, 0)
        Me.lblExpiry.Name = StringTable.ExpiryLabelName()
        Me.lblExpiry.Size = New System.Drawing.Size(61, 13)
        Me.lblExpiry.SkipBackColorOverride = False
        Me.lblExpiry.SkipFontOverride = False
        Me.lblExpiry.SkipForeColorOverride = False
        Me.lblExpiry.TabIndex = 0
        Me.lblExpiry.Tag = StringTable.DefaultText()
        Me.lblExpiry.Text = StringTable.ExpiryLabelText()
        Me.lblExpiry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bg_rpcCol
        '
        Me.bg_rpcCol.AllowColumnReorder = True
        Me.bg_rpcCol.AllowTextFileSaveOption = False
        Me.bg_rpcCol.AutoAdjustSize = False
        Me.bg_rpcCol.BackColor = System.Drawing.Color.WhiteSmoke
        Me.bg_rpcCol.CheckBoxes = False
        Me.bg_rpcCol.ColumnsChanged = True
        Me.bg_rpcCol.ContractInfo = Nothing
        Me.bg_rpcCol.ControlIndex = CType(1, Short)
        Me.bg_rpcCol.DisableRightClick = False
        Me.bg_rpcCol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bg_rpcCol.FetchNSaveToZALRORO = False
        Me.bg_rpcCol.Font = New System.Drawing.Font(StringTable.ListFontName(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.bg_rpcCol.ForeColor = System.Drawing.Color.Black
        Me.bg_rpcCol.FullRowSelect = True
        Me.bg_rpcCol.GetSearchText = StringTable.DefaultText()
        Me.bg_rpcCol.GridLines = True
        Me.bg_rpcCol.HideSelection = False
        Me.bg_rpcCol.IsCollapsed = False
        Me.bg_rpcCol.IsSkipOverrideBackColor = False
        Me.bg_rpcCol.IsSkipOverrideFont = False
        Me.bg_rpcCol.IsSkipOverrideForeColor = False
        Me.bg_rpcCol.IsTotalIncluded = False
        Me.bg_rpcCol.Location = New System.Drawing.Point(0, 97)
        Me.bg_rpcCol.MaxID = CType(0, Long)
        Me.bg_rpcCol.MaxIdColumnIndex = 0
        Me.bg_rpcCol.MaxIdColumnName = Nothing
        Me.bg_rpcCol.Name = StringTable.ListName()
        Me.bg_rpcCol.OverlayText.TextColor = System.Drawing.Color.Red
        Me.bg_rpcCol.OverriddeFont = Nothing
        Me.bg_rpcCol.RetainListViewEvenAfterClosingForm = False
        Me.bg_rpcCol.RowIndexOfTotals = -1
        Me.bg_rpcCol.SaveCheckBoxColumn = False
        Me.bg_rpcCol.ScreenId = Nothing
        Me.bg_rpcCol.SecurityInfo = Nothing
        Me.bg_rpcCol.ShowCommandMenuOnRightClick = True
        Me.bg_rpcCol.ShowContextMenu = True
        Me.bg_rpcCol.ShowGetColumnsWidth = False
        Me.bg_rpcCol.ShowGroups = False
        Me.bg_rpcCol.ShowListviewColorSetting = False
        Me.bg_rpcCol.ShowSaveSettings = False
        Me.bg_rpcCol.ShowSaveToTextFile = True
        Me.bg_rpcCol.ShowSelectColumns = False
        Me.bg_rpcCol.Size = New System.Drawing.Size(1200, 278)
        Me.bg_rpcCol.stopFlicker = False
        Me.bg_rpcCol.TabIndex = 2
        Me.bg_rpcCol.Title = StringTable.DefaultText()
        Me.bg_rpcCol.TotalIncluded = False
        Me.bg_rpcCol.UseCompatibleStateImageBehavior = False
        Me.bg_rpcCol.UseFiltering = True
        Me.bg_rpcCol.View = System.Windows.Forms.View.Details
        Me.bg_rpcCol.VirtualMode = True
        '
        'frmSearchContracts
        '
        Me.AcceptButton = Me.btnDefSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnReset
        Me.ClientSize = New System.Drawing.Size(1200, 400)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.bg_rpcCol)
        Me.Controls.Add(Me.pnlOrderMgmt)
        Me.IS_DockObjReq = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = StringTable.FormText()
        Me.Name = StringTable.FormName()
        Me.ShowInTaskbar = False
        Me.Text = StringTable.FormText()
        Me.Controls.SetChildIndex(Me.pnlOrderMgmt, 0)
        Me.Controls.SetChildIndex(Me.bg_rpcCol, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ucExpiry.ResumeLayout(False)
        CType(Me.bg_rpcCol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Docked Top with height 97. The final SetChildIndex calls leave it last in the form's
    ''' Controls, so it is docked first, and the list, docked Fill, then takes the space from y 97
    ''' down.
    ''' </summary>
    Friend WithEvents pnlOrderMgmt As GUI.cmpPanel
    Friend WithEvents btnAdvSearch As GUI.cmpButton
    Friend WithEvents btnSearch As GUI.cmpButton
    ''' <summary>
    ''' This button has DialogResult Cancel and is the form's CancelButton, so Escape and a click
    ''' both end a modal showing with Cancel; btnCancel is this same instance.
    ''' </summary>
    Friend WithEvents btnReset As GUI.cmpButton
    ''' <summary>
    ''' The form's AcceptButton, so Enter clicks it; btnOK refers to this same button.
    ''' </summary>
    Friend WithEvents btnDefSearch As GUI.cmpButton
    ''' <summary>
    ''' Created hidden, so it stays off screen until code sets Visible.
    ''' </summary>
    Friend WithEvents btnSelectAll As GUI.cmpButton
    Friend WithEvents cmbSymbolType As GUI.cmpCombobox
    Friend WithEvents lblSymbolType As GUI.cmpLabel
    Friend WithEvents cmbPriceFeedPg As GUI.cmpCombobox
    Friend WithEvents lblPriceFeedPg As GUI.cmpLabel
    Friend WithEvents cmbDefaultGroup As GUI.cmpCombobox
    Friend WithEvents lblDefGroup As GUI.cmpLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtEcode As GUI.AutoCompleteTextBox
    Friend WithEvents lblEcode As GUI.cmpLabel
    Friend WithEvents cmbMarket5 As GUI.cmpCombobox
    Friend WithEvents lblMarket5 As GUI.cmpLabel
    Friend WithEvents cmbOptionType As GUI.cmpCombobox
    Friend WithEvents cmbTradeCcy As GUI.cmpCombobox
    Friend WithEvents lblCurrency As GUI.cmpLabel
    Friend WithEvents cmbMarket1 As GUI.cmpCombobox
    Friend WithEvents lblMarket1 As GUI.cmpLabel
    ''' <summary>
    ''' Sits in the table's first row. ctlRepoContract_SS and ucRepoContractSelector hold this same
    ''' instance.
    ''' </summary>
    Friend WithEvents rpcdur As ContractSelector.REPOContractSelector
    ''' <summary>
    ''' This panel and the panels down to cmbExpiry start auto-sized, docked left, at x 895 and zero
    ''' width, so none of them takes room until it gets content.
    ''' </summary>
    Friend WithEvents cmbCC3 As GUI.cmpPanel
    Friend WithEvents cmbCC2 As GUI.cmpPanel
    Friend WithEvents cmbCC1 As GUI.cmpPanel
    Friend WithEvents cmbMarket2 As GUI.cmpPanel
    Friend WithEvents cmbSymbolGrp As GUI.cmpPanel
    Friend WithEvents cmbBBGCompany As GUI.cmpPanel
    Friend WithEvents cmbIndustry3 As GUI.cmpPanel
    Friend WithEvents cmbIndustry1 As GUI.cmpPanel
    Friend WithEvents cmbEcode1 As GUI.cmpPanel
    Friend WithEvents cmbEcode3 As GUI.cmpPanel
    Friend WithEvents cmbProductGrp As GUI.cmpPanel
    Friend WithEvents cmbExpiry As GUI.cmpPanel
    Friend WithEvents txtStrikePrice As GUI.cmpTextbox
    Friend WithEvents lblRefno As GUI.cmpLabel
    Friend WithEvents cmbStrategyID As GUI.cmpCombobox
    Friend WithEvents lblReserved2 As GUI.cmpLabel
    Friend WithEvents cmbRefno As GUI.cmpCombobox
    Friend WithEvents lblBoardLot As GUI.cmpLabel
    Friend WithEvents cmbBoardlot As GUI.cmpCombobox
    Friend WithEvents lblToken As GUI.cmpLabel
    ''' <summary>
    ''' Hosts CmbExpDate as its child. CurrentDate starts at zero ticks, which is 1 January 0001.
    ''' dctlExpiry, ucExpiryDate and cobExpiryDate hold this same instance.
    ''' </summary>
    Friend WithEvents ucExpiry As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents CmbExpDate As GUI.cmpCombobox
    Friend WithEvents lblExpiry As GUI.cmpLabel
    ''' <summary>
    ''' VirtualMode is on, so rows are supplied on demand rather than held in Items. lvwContracts,
    ''' gridSearchResults and lvwSearchResult point at this same list, so a Handles clause on any of
    ''' these names fires for this one list.
    ''' </summary>
    Friend WithEvents bg_rpcCol As InheritedList.InheritedVirtualListfast
    Friend WithEvents cboInstrumentName As GUI.cmpCombobox
    Friend WithEvents cboGrpCapacityGroup As GUI.cmpCombobox
    Friend WithEvents cboExpiryDate As GUI.cmpCombobox
    Friend WithEvents cboMaturityDate As GUI.cmpCombobox
    Friend WithEvents cboScriptGroup As GUI.cmpCombobox
    Friend WithEvents cboChainCode As GUI.cmpCombobox
    Friend WithEvents cboUnderlyingIndex As GUI.cmpCombobox
    Friend WithEvents cboUnderlying As GUI.cmpCombobox
    Friend WithEvents cboRepoType As GUI.cmpCombobox
    Friend WithEvents cboISIN As GUI.cmpCombobox
    Friend WithEvents cboCallOption As GUI.cmpCombobox
    Friend WithEvents cboStrikePrice As GUI.cmpCombobox
    Friend WithEvents cbGroup As GUI.cmpCombobox
    Friend WithEvents cobMarketType As GUI.cmpCombobox
    Friend WithEvents cobClosePrices As GUI.cmpCombobox
    Friend WithEvents cmbSearch As GUI.AutoCompleteTextBox
    Friend WithEvents lblTitleExpiryDate As GUI.cmpLabel
    Friend WithEvents lblScriptName As GUI.cmpLabel
    Friend WithEvents lblMaturityDate As GUI.cmpLabel
    Friend WithEvents lblUnderlying As GUI.cmpLabel
    Friend WithEvents lblTitleUnderLyingindex As GUI.cmpLabel
    Friend WithEvents lblTitleOptionType As GUI.cmpLabel
    Friend WithEvents lblRepoType As GUI.cmpLabel
    Friend WithEvents lblInstrumentName As GUI.cmpLabel
    Friend WithEvents txtSearch As GUI.cmpTextbox
    Friend WithEvents txtISIN As GUI.cmpTextbox
    Friend WithEvents txtCompanyName As GUI.cmpTextbox
    Friend WithEvents chkWeekly As GUI.cmpCheckbox
    Friend WithEvents cblBrokerBox As GUI.cmpPanel
    Friend WithEvents btnSelect As GUI.cmpButton
    ''' <summary>
    ''' Holds the same instance as cboExchange. Assigning a new control to one of these names later
    ''' does not change the others.
    ''' </summary>
    Friend WithEvents cobExchange As GUI.cmpCombobox
    Friend WithEvents cobMarket As GUI.cmpCombobox
    Friend WithEvents cobSeries As GUI.cmpCombobox
    Friend WithEvents cmbSeries As GUI.cmpCombobox
    Friend WithEvents cobInstrument As GUI.cmpCombobox
    Friend WithEvents cobInstrumentName As GUI.cmpCombobox
    Friend WithEvents cboInstName As GUI.cmpCombobox
    Friend WithEvents cobCapacityGroup As GUI.cmpCombobox
    Friend WithEvents lvwContracts As InheritedList.InheritedVirtualListfast
    Friend WithEvents gridSearchResults As InheritedList.InheritedVirtualListfast
    Friend WithEvents lvwSearchResult As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnOK As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents cboSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents cobSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents cobOptionType As GUI.cmpCombobox
    Friend WithEvents dctlExpiry As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents ucExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cobExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents ctlRepoContract_SS As ContractSelector.REPOContractSelector
    ''' <summary>
    ''' Holds the same selector as rpcdur and ctlRepoContract_SS, so a setting made through any of
    ''' these names shows through all three.
    ''' </summary>
    Friend WithEvents ucRepoContractSelector As ContractSelector.REPOContractSelector

End Class
