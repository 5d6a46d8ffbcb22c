Partial Class frmOrderSlicing
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblUnderlying = New GUI.cmpLabel(Me.components)
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cmbCurrency = New GUI.cmpCombobox(Me.components)
        Me.lblCurrency = New GUI.cmpLabel(Me.components)
        Me.pnlTopRow1 = New GUI.cmpPanel(Me.components)
        Me.btnAddMarket = New GUI.cmpCheckbox(Me.components)
        Me.btnRemoveMarkets = New GUI.cmpCheckbox(Me.components)
        Me.ueBroker = New LoginBackOfficeIdControl.BackOffice
        Me.pnlHeader1 = New GUI.cmpPanel(Me.components)
        Me.palInstrument = New GUI.cmpPanel(Me.components)
        Me.pnlContractSelector = New GUI.cmpPanel(Me.components)
        Me.ContractSelector = New Global.ContractSelector.ContractSelector
        Me.pnlTradeBy = New GUI.cmpPanel(Me.components)
        Me.cmbInstrumentType = New GUI.AutoCompleteTextBox
        Me.lblTradeBy = New GUI.cmpLabel(Me.components)
        Me.cmbDisclosedQuantityPercentage = New GUI.AutoCompleteTextBox
        Me.lblScripName = New GUI.cmpLabel(Me.components)
        Me.pnlControls = New GUI.cmpPanel(Me.components)
        Me.lblInstrumentName = New GUI.cmpLabel(Me.components)
        Me.cmbPutCallAmerican = New GUI.cmpCombobox(Me.components)
        Me.txtMultiplier = New GUI.cmpTextbox(Me.components)
        Me.lblMultiplier = New GUI.cmpLabel(Me.components)
        Me.cmbSeries = New GUI.AutoCompleteTextBox()
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.lblToken = New GUI.cmpLabel(Me.components)
        Me.cmbExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.txtBuySel = New GUI.cmpTextbox(Me.components)
        Me.txtExpDate = New GUI.cmpTextbox(Me.components)
        Me.lblOpType = New GUI.cmpLabel(Me.components)
        Me.txtStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.lblExpPrice = New GUI.cmpLabel(Me.components)
        Me.lblBuySel = New GUI.cmpLabel(Me.components)
        Me.lblExpDate = New GUI.cmpLabel(Me.components)
        Me.lblScripType = New GUI.cmpLabel(Me.components)
        Me.pnlMiddle = New GUI.cmpPanel(Me.components)
        Me.palReference = New GUI.cmpGroupBox(Me.components)
        Me.txtClientID = New System.Windows.Forms.NumericUpDown
        Me.lblClientID = New System.Windows.Forms.Label
        Me.txtAccountNo = New System.Windows.Forms.NumericUpDown
        Me.lblAccountNo = New System.Windows.Forms.Label
        Me.txtProClientIndicator = New System.Windows.Forms.NumericUpDown
        Me.lblProClientIndicator = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.ShapeContainer = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.oVerState = New Microsoft.VisualBasic.PowerPacks.OvalShape
        Me.cmbTotalQuantityType = New GUI.cmpCombobox(Me.components)
        Me.lblVolType = New GUI.cmpLabel(Me.components)
        Me.pnlStatus = New GUI.cmpPanel(Me.components)
        Me.txtMaxQty = New GUI.cmpTextbox(Me.components)
        Me.lblQty = New GUI.cmpLabel(Me.components)
        Me.pnlVolume = New GUI.cmpPanel(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.lblVolume = New GUI.cmpLabel(Me.components)
        Me.pnlOrder = New GUI.cmpGroupBox(Me.components)
        Me.dtpValidDTForLimitOrder = New System.Windows.Forms.DateTimePicker
        Me.lblMIT = New GUI.cmpLabel(Me.components)
        Me.dtpValidforDate = New System.Windows.Forms.DateTimePicker
        Me.lblValid = New GUI.cmpLabel(Me.components)
        Me.btnShortcut = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnNew = New GUI.cmpButton(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.pnlBottom = New GUI.cmpPanel(Me.components)
        Me.lstOrderSlice = New InheritedList.InheritedVirtualListfast
        Me.pnlTopRow1.SuspendLayout()
        Me.pnlHeader1.SuspendLayout()
        Me.palInstrument.SuspendLayout()
        Me.pnlContractSelector.SuspendLayout()
        Me.pnlTradeBy.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.pnlMiddle.SuspendLayout()
        Me.palReference.SuspendLayout()
        CType(Me.txtClientID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProClientIndicator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlVolume.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.lstOrderSlice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUnderlying
        '
        Me.lblUnderlying.AutoSize = True
        Me.lblUnderlying.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUnderlying.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblUnderlying.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnderlying.Location = New System.Drawing.Point(416, 6)
        Me.lblUnderlying.Name = a.fn.큃쿽()
        Me.lblUnderlying.Size = New System.Drawing.Size(42, 13)
        Me.lblUnderlying.SkipBackColorOverride = False
        Me.lblUnderlying.SkipFontOverride = False
        Me.lblUnderlying.SkipForeColorOverride = False
        Me.lblUnderlying.TabIndex = 2
        Me.lblUnderlying.Text = a.fn.큓큰()
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMarket.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.IS_ReadOnly = True
        Me.cmbMarket.Location = New System.Drawing.Point(64, 1)
        Me.cmbMarket.Name = a.fn.퀈퀡()
        Me.cmbMarket.Size = New System.Drawing.Size(68, 21)
        Me.cmbMarket.TabIndex = 0
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(1, 4)
        Me.lblMarket.Name = a.fn.퀈큘()
        Me.lblMarket.Size = New System.Drawing.Size(55, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 1
        Me.lblMarket.Text = a.fn.큓퀧()
        '
        'cmbCurrency
        '
        Me.cmbCurrency.BackColor = System.Drawing.Color.White
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCurrency.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCurrency.IS_ReadOnly = True
        Me.cmbCurrency.Location = New System.Drawing.Point(184, 2)
        Me.cmbCurrency.Name = a.fn.퀈퀽()
        Me.cmbCurrency.Size = New System.Drawing.Size(88, 21)
        Me.cmbCurrency.TabIndex = 1
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrency.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrency.Location = New System.Drawing.Point(135, 5)
        Me.lblCurrency.Name = a.fn.퀈큳()
        Me.lblCurrency.Size = New System.Drawing.Size(40, 13)
        Me.lblCurrency.SkipBackColorOverride = False
        Me.lblCurrency.SkipFontOverride = False
        Me.lblCurrency.SkipForeColorOverride = False
        Me.lblCurrency.TabIndex = 8
        Me.lblCurrency.Text = a.fn.큵큑()
        '
        'pnlTopRow1
        '
        Me.pnlTopRow1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTopRow1.Controls.Add(Me.lblUnderlying)
        Me.pnlTopRow1.Controls.Add(Me.cmbMarket)
        Me.pnlTopRow1.Controls.Add(Me.btnAddMarket)
        Me.pnlTopRow1.Controls.Add(Me.lblMarket)
        Me.pnlTopRow1.Controls.Add(Me.btnRemoveMarkets)
        Me.pnlTopRow1.Controls.Add(Me.cmbCurrency)
        Me.pnlTopRow1.Controls.Add(Me.lblCurrency)
        Me.pnlTopRow1.Controls.Add(Me.ueBroker)
        Me.pnlTopRow1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopRow1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTopRow1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTopRow1.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopRow1.Name = a.fn.퀹퀞()
        Me.pnlTopRow1.Size = New System.Drawing.Size(642, 24)
        Me.pnlTopRow1.SkipBackColorOverride = False
        Me.pnlTopRow1.SkipForeColorOverride = False
        Me.pnlTopRow1.TabIndex = 0
        '
        'btnAddMarket
        '
        Me.btnAddMarket.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddMarket.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.btnAddMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAddMarket.Location = New System.Drawing.Point(355, 1)
        Me.btnAddMarket.Name = a.fn.퀹쿿()
        Me.btnAddMarket.Size = New System.Drawing.Size(47, 24)
        Me.btnAddMarket.SkipBackColorOverride = False
        Me.btnAddMarket.SkipFontOverride = False
        Me.btnAddMarket.SkipForeColorOverride = False
        Me.btnAddMarket.TabIndex = 4
        Me.btnAddMarket.Text = a.fn.퀹퀺()
        Me.btnAddMarket.UseVisualStyleBackColor = False
        '
        'btnRemoveMarkets
        '
        Me.btnRemoveMarkets.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemoveMarkets.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.btnRemoveMarkets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRemoveMarkets.Location = New System.Drawing.Point(283, -1)
        Me.btnRemoveMarkets.Name = a.fn.퀹()
        Me.btnRemoveMarkets.Size = New System.Drawing.Size(72, 24)
        Me.btnRemoveMarkets.SkipBackColorOverride = False
        Me.btnRemoveMarkets.SkipFontOverride = False
        Me.btnRemoveMarkets.SkipForeColorOverride = False
        Me.btnRemoveMarkets.TabIndex = 2
        Me.btnRemoveMarkets.Text = a.fn.큓큊()
        Me.btnRemoveMarkets.UseVisualStyleBackColor = False
        '
        'ueBroker
        '
        Me.ueBroker.BackColor = System.Drawing.SystemColors.Control
        Me.ueBroker.CheckInstrumentFlag = False
        Me.ueBroker.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ueBroker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ueBroker.Location = New System.Drawing.Point(461, 2)
        Me.ueBroker.LoginDetails = Nothing
        Me.ueBroker.Name = a.fn.퀹큮()
        Me.ueBroker.SearchInstitutionalClientsOnly = False
        Me.ueBroker.ShowAccountPrefix = False
        Me.ueBroker.Size = New System.Drawing.Size(177, 20)
        Me.ueBroker.SkipOverride = False
        Me.ueBroker.TabIndex = 5
        Me.ueBroker.UserId = 0
        '
        'pnlHeader1
        '
        Me.pnlHeader1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeader1.Controls.Add(Me.palInstrument)
        Me.pnlHeader1.Controls.Add(Me.pnlControls)
        Me.pnlHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlHeader1.Location = New System.Drawing.Point(0, 24)
        Me.pnlHeader1.Name = a.fn.퀹퀉()
        Me.pnlHeader1.Size = New System.Drawing.Size(642, 77)
        Me.pnlHeader1.SkipBackColorOverride = False
        Me.pnlHeader1.SkipForeColorOverride = False
        Me.pnlHeader1.TabIndex = 1
        '
        'palInstrument
        '
        Me.palInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.palInstrument.Controls.Add(Me.pnlContractSelector)
        Me.palInstrument.Controls.Add(Me.pnlTradeBy)
        Me.palInstrument.Dock = System.Windows.Forms.DockStyle.Top
        Me.palInstrument.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.palInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.palInstrument.Location = New System.Drawing.Point(0, 0)
        Me.palInstrument.Name = a.fn.퀹큦()
        Me.palInstrument.Size = New System.Drawing.Size(642, 26)
        Me.palInstrument.SkipBackColorOverride = False
        Me.palInstrument.SkipForeColorOverride = False
        Me.palInstrument.TabIndex = 0
        '
        'pnlContractSelector
        '
        Me.pnlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContractSelector.Controls.Add(Me.ContractSelector)
        Me.pnlContractSelector.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractSelector.Location = New System.Drawing.Point(0, 0)
        Me.pnlContractSelector.Name = a.fn.퀹큁()
        Me.pnlContractSelector.Size = New System.Drawing.Size(800, 24)
        Me.pnlContractSelector.SkipBackColorOverride = False
        Me.pnlContractSelector.SkipForeColorOverride = False
        Me.pnlContractSelector.TabIndex = 1
        '
        'ContractSelector
        '
        Me.ContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ContractSelector.ChangeStrikeNOptionOnExpiryDate = a.fn.퀲큒()
        Me.ContractSelector.ContractSelectorResize = False
        Me.ContractSelector.CurrentToken = 0
        Me.ContractSelector.DisplayStrikePrice = a.fn.큓큸()
        Me.ContractSelector.ExpiryDate = a.fn.퀈()
        Me.ContractSelector.ExpiryDates = Nothing
        Me.ContractSelector.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ContractSelector.InstrumentName = a.fn.퀈()
        Me.ContractSelector.InstrumentNames = Nothing
        Me.ContractSelector.Location = New System.Drawing.Point(0, -6)
        Me.ContractSelector.MakeLablesBold = False
        Me.ContractSelector.Name = a.fn.퀲퀇()
        Me.ContractSelector.OptionType = a.fn.퀈()
        Me.ContractSelector.SelectFirstExpiryDate = False
        Me.ContractSelector.ShowExpiryDate = True
        Me.ContractSelector.ShowInstrumentName = True
        Me.ContractSelector.ShowMultipleStrikePrice = False
        Me.ContractSelector.ShowOptionType = True
        Me.ContractSelector.ShowStrikePrice = True
        Me.ContractSelector.ShowSymbol = True
        Me.ContractSelector.Size = New System.Drawing.Size(696, 40)
        Me.ContractSelector.SkipOverride = False
        Me.ContractSelector.StrikePrices = Nothing
        Me.ContractSelector.Symbol = a.fn.퀈()
        Me.ContractSelector.TabIndex = 0
        '
        'pnlTradeBy
        '
        Me.pnlTradeBy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTradeBy.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTradeBy.Controls.Add(Me.cmbInstrumentType)
        Me.pnlTradeBy.Controls.Add(Me.lblTradeBy)
        Me.pnlTradeBy.Controls.Add(Me.cmbDisclosedQuantityPercentage)
        Me.pnlTradeBy.Controls.Add(Me.lblScripName)
        Me.pnlTradeBy.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTradeBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTradeBy.Location = New System.Drawing.Point(0, 0)
        Me.pnlTradeBy.Name = a.fn.퀈퀸()
        Me.pnlTradeBy.Size = New System.Drawing.Size(644, 24)
        Me.pnlTradeBy.SkipBackColorOverride = False
        Me.pnlTradeBy.SkipForeColorOverride = False
        Me.pnlTradeBy.TabIndex = 0
        '
        'cmbInstrumentType
        '
        Me.cmbInstrumentType.BackColor = System.Drawing.Color.White
        Me.cmbInstrumentType.Choices = New String(-1) {}
        Me.cmbInstrumentType.ChoiceswithBlank = New String(-1) {}
        Me.cmbInstrumentType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbInstrumentType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbInstrumentType.IS_ReadOnly = False
        Me.cmbInstrumentType.Items.AddRange(New Object() {a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈()})
        Me.cmbInstrumentType.Location = New System.Drawing.Point(40, 0)
        Me.cmbInstrumentType.Name = a.fn.퀹퀬()
        Me.cmbInstrumentType.Size = New System.Drawing.Size(112, 21)
        Me.cmbInstrumentType.TabIndex = 0
        '
        'lblTradeBy
        '
        Me.lblTradeBy.AutoSize = True
        Me.lblTradeBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeBy.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblTradeBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradeBy.Location = New System.Drawing.Point(160, 0)
        Me.lblTradeBy.Name = a.fn.퀈퀮()
        Me.lblTradeBy.Size = New System.Drawing.Size(36, 13)
        Me.lblTradeBy.SkipBackColorOverride = False
        Me.lblTradeBy.SkipFontOverride = False
        Me.lblTradeBy.SkipForeColorOverride = False
        Me.lblTradeBy.TabIndex = 4
        Me.lblTradeBy.Text = a.fn.퀈큩()
        '
        'cmbDisclosedQuantityPercentage
        '
        Me.cmbDisclosedQuantityPercentage.BackColor = System.Drawing.Color.White
        Me.cmbDisclosedQuantityPercentage.Choices = New String(-1) {}
        Me.cmbDisclosedQuantityPercentage.ChoiceswithBlank = New String(-1) {}
        Me.cmbDisclosedQuantityPercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDisclosedQuantityPercentage.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbDisclosedQuantityPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDisclosedQuantityPercentage.IS_ReadOnly = False
        Me.cmbDisclosedQuantityPercentage.Items.AddRange(New Object() {a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), a.fn.퀈()})
        Me.cmbDisclosedQuantityPercentage.Location = New System.Drawing.Point(207, 1)
        Me.cmbDisclosedQuantityPercentage.Name = a.fn.퀹퀅()
        Me.cmbDisclosedQuantityPercentage.Size = New System.Drawing.Size(41, 21)
        Me.cmbDisclosedQuantityPercentage.TabIndex = 1
        '
        'lblScripName
        '
        Me.lblScripName.AutoSize = True
        Me.lblScripName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScripName.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblScripName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScripName.Location = New System.Drawing.Point(0, 0)
        Me.lblScripName.Name = a.fn.퀈큚()
        Me.lblScripName.Size = New System.Drawing.Size(41, 13)
        Me.lblScripName.SkipBackColorOverride = False
        Me.lblScripName.SkipFontOverride = False
        Me.lblScripName.SkipForeColorOverride = False
        Me.lblScripName.TabIndex = 2
        Me.lblScripName.Text = a.fn.퀈큷()
        '
        'pnlControls
        '
        Me.pnlControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlControls.Controls.Add(Me.lblInstrumentName)
        Me.pnlControls.Controls.Add(Me.cmbPutCallAmerican)
        Me.pnlControls.Controls.Add(Me.txtMultiplier)
        Me.pnlControls.Controls.Add(Me.lblMultiplier)
        Me.pnlControls.Controls.Add(Me.cmbSeries)
        Me.pnlControls.Controls.Add(Me.txtToken)
        Me.pnlControls.Controls.Add(Me.lblToken)
        Me.pnlControls.Controls.Add(Me.cmbExpiryDate)
        Me.pnlControls.Controls.Add(Me.txtBuySel)
        Me.pnlControls.Controls.Add(Me.txtExpDate)
        Me.pnlControls.Controls.Add(Me.lblOpType)
        Me.pnlControls.Controls.Add(Me.txtStrikePrice)
        Me.pnlControls.Controls.Add(Me.lblExpPrice)
        Me.pnlControls.Controls.Add(Me.lblBuySel)
        Me.pnlControls.Controls.Add(Me.lblExpDate)
        Me.pnlControls.Controls.Add(Me.lblScripType)
        Me.pnlControls.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlControls.Location = New System.Drawing.Point(0, 27)
        Me.pnlControls.Name = a.fn.퀹큌()
        Me.pnlControls.Size = New System.Drawing.Size(642, 49)
        Me.pnlControls.SkipBackColorOverride = False
        Me.pnlControls.SkipForeColorOverride = False
        Me.pnlControls.TabIndex = 1
        '
        'lblInstrumentName
        '
        Me.lblInstrumentName.AutoSize = True
        Me.lblInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentName.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrumentName.Location = New System.Drawing.Point(6, 4)
        Me.lblInstrumentName.Name = a.fn.퀷큠()
        Me.lblInstrumentName.Size = New System.Drawing.Size(53, 13)
        Me.lblInstrumentName.SkipBackColorOverride = False
        Me.lblInstrumentName.SkipFontOverride = False
        Me.lblInstrumentName.SkipForeColorOverride = False
        Me.lblInstrumentName.TabIndex = 40
        Me.lblInstrumentName.Text = a.fn.퀹큉()
        '
        'cmbPutCallAmerican
        '
        Me.cmbPutCallAmerican.BackColor = System.Drawing.Color.White
        Me.cmbPutCallAmerican.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPutCallAmerican.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbPutCallAmerican.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPutCallAmerican.FormattingEnabled = True
        Me.cmbPutCallAmerican.IS_ReadOnly = True
        Me.cmbPutCallAmerican.Items.AddRange(New Object() {a.fn.퀓(), a.fn.퀆()})
        Me.cmbPutCallAmerican.Location = New System.Drawing.Point(7, 19)
        Me.cmbPutCallAmerican.Name = a.fn.큠()
        Me.cmbPutCallAmerican.Size = New System.Drawing.Size(67, 21)
        Me.cmbPutCallAmerican.TabIndex = 0
        '
        'txtMultiplier
        '
        Me.txtMultiplier.BackColor = System.Drawing.Color.White
        Me.txtMultiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMultiplier.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMultiplier.Location = New System.Drawing.Point(565, 25)
        Me.txtMultiplier.Name = a.fn.퀹큝()
        Me.txtMultiplier.Size = New System.Drawing.Size(73, 20)
        Me.txtMultiplier.TabIndex = 7
        Me.txtMultiplier.Text = a.fn.퀒()
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultiplier.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultiplier.Location = New System.Drawing.Point(508, 25)
        Me.lblMultiplier.Name = a.fn.퀹큭()
        Me.lblMultiplier.Size = New System.Drawing.Size(59, 13)
        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 36
        Me.lblMultiplier.Text = a.fn.퀌큕()
        '
        'cmbSeries
        '
        Me.cmbSeries.BackColor = System.Drawing.Color.White
        Me.cmbSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSeries.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSeries.FormattingEnabled = True
        Me.cmbSeries.IS_ReadOnly = True
        Me.cmbSeries.Items.AddRange(New Object() {a.fn.퀌퀫(), a.fn.퀌퀘(), a.fn.퀈퀎(), a.fn.퀌퀈(), a.fn.퀌퀀()})
        Me.cmbSeries.Location = New System.Drawing.Point(272, 24)
        Me.cmbSeries.Name = a.fn.퀌큓()
        Me.cmbSeries.Size = New System.Drawing.Size(83, 21)
        Me.cmbSeries.TabIndex = 3
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(185, 24)
        Me.txtToken.Name = a.fn.퀌퀂()
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 2
        Me.txtToken.Text = a.fn.퀒()
        '
        'lblToken
        '
        Me.lblToken.AutoSize = True
        Me.lblToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblToken.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToken.Location = New System.Drawing.Point(271, 4)
        Me.lblToken.Name = a.fn.퀌클()
        Me.lblToken.Size = New System.Drawing.Size(58, 13)
        Me.lblToken.SkipBackColorOverride = False
        Me.lblToken.SkipFontOverride = False
        Me.lblToken.SkipForeColorOverride = False
        Me.lblToken.TabIndex = 34
        Me.lblToken.Text = a.fn.퀌큞()
        '
        'cmbExpiryDate
        '
        Me.cmbExpiryDate.BackColor = System.Drawing.Color.White
        Me.cmbExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExpiryDate.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExpiryDate.IS_ReadOnly = True
        Me.cmbExpiryDate.Items.AddRange(New Object() {a.fn.퀌큣(), a.fn.퀌쿼()})
        Me.cmbExpiryDate.Location = New System.Drawing.Point(410, 3)
        Me.cmbExpiryDate.Name = a.fn.퀌큵()
        Me.cmbExpiryDate.Size = New System.Drawing.Size(89, 21)
        Me.cmbExpiryDate.TabIndex = 4
        '
        'txtBuySel
        '
        Me.txtBuySel.BackColor = System.Drawing.Color.White
        Me.txtBuySel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuySel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtBuySel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBuySel.Location = New System.Drawing.Point(565, 3)
        Me.txtBuySel.Name = a.fn.퀀퀑()
        Me.txtBuySel.Size = New System.Drawing.Size(73, 20)
        Me.txtBuySel.TabIndex = 6
        Me.txtBuySel.Text = a.fn.퀒()
        '
        'txtExpDate
        '
        Me.txtExpDate.BackColor = System.Drawing.Color.White
        Me.txtExpDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpDate.Enabled = False
        Me.txtExpDate.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtExpDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExpDate.Location = New System.Drawing.Point(410, 25)
        Me.txtExpDate.Name = a.fn.퀌큃()
        Me.txtExpDate.Size = New System.Drawing.Size(89, 20)
        Me.txtExpDate.TabIndex = 6
        '
        'lblOpType
        '
        Me.lblOpType.AutoSize = True
        Me.lblOpType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOpType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblOpType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOpType.Location = New System.Drawing.Point(112, 24)
        Me.lblOpType.Name = a.fn.퀌퀵()
        Me.lblOpType.Size = New System.Drawing.Size(72, 13)
        Me.lblOpType.SkipBackColorOverride = False
        Me.lblOpType.SkipFontOverride = False
        Me.lblOpType.SkipForeColorOverride = False
        Me.lblOpType.TabIndex = 33
        Me.lblOpType.Text = a.fn.퀌퀏()
        '
        'txtStrikePrice
        '
        Me.txtStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStrikePrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtStrikePrice.Location = New System.Drawing.Point(185, 2)
        Me.txtStrikePrice.Name = a.fn.큞큳()
        Me.txtStrikePrice.Size = New System.Drawing.Size(64, 20)
        Me.txtStrikePrice.TabIndex = 1
        Me.txtStrikePrice.Text = a.fn.퀒()
        '
        'lblExpPrice
        '
        Me.lblExpPrice.AutoSize = True
        Me.lblExpPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpPrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblExpPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpPrice.Location = New System.Drawing.Point(364, 25)
        Me.lblExpPrice.Name = a.fn.퀌퀐()
        Me.lblExpPrice.Size = New System.Drawing.Size(47, 13)
        Me.lblExpPrice.SkipBackColorOverride = False
        Me.lblExpPrice.SkipFontOverride = False
        Me.lblExpPrice.SkipForeColorOverride = False
        Me.lblExpPrice.TabIndex = 10
        Me.lblExpPrice.Text = a.fn.퀌큺()
        '
        'lblBuySel
        '
        Me.lblBuySel.AutoSize = True
        Me.lblBuySel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblBuySel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySel.Location = New System.Drawing.Point(509, 4)
        Me.lblBuySel.Name = a.fn.퀀큺()
        Me.lblBuySel.Size = New System.Drawing.Size(31, 13)
        Me.lblBuySel.SkipBackColorOverride = False
        Me.lblBuySel.SkipFontOverride = False
        Me.lblBuySel.SkipForeColorOverride = False
        Me.lblBuySel.TabIndex = 23
        Me.lblBuySel.Text = a.fn.퀈퀄()
        '
        'lblExpDate
        '
        Me.lblExpDate.AutoSize = True
        Me.lblExpDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpDate.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblExpDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpDate.Location = New System.Drawing.Point(364, 4)
        Me.lblExpDate.Name = a.fn.퀌큲()
        Me.lblExpDate.Size = New System.Drawing.Size(48, 13)
        Me.lblExpDate.SkipBackColorOverride = False
        Me.lblExpDate.SkipFontOverride = False
        Me.lblExpDate.SkipForeColorOverride = False
        Me.lblExpDate.TabIndex = 8
        Me.lblExpDate.Text = a.fn.퀌퀭()
        '
        'lblScripType
        '
        Me.lblScripType.AutoSize = True
        Me.lblScripType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScripType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblScripType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScripType.Location = New System.Drawing.Point(114, 4)
        Me.lblScripType.Name = a.fn.퀌퀲()
        Me.lblScripType.Size = New System.Drawing.Size(65, 13)
        Me.lblScripType.SkipBackColorOverride = False
        Me.lblScripType.SkipFontOverride = False
        Me.lblScripType.SkipForeColorOverride = False
        Me.lblScripType.TabIndex = 21
        Me.lblScripType.Text = a.fn.퀌퀷()
        '
        'pnlMiddle
        '
        Me.pnlMiddle.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMiddle.Controls.Add(Me.palReference)
        Me.pnlMiddle.Controls.Add(Me.Panel8)
        Me.pnlMiddle.Controls.Add(Me.cmbTotalQuantityType)
        Me.pnlMiddle.Controls.Add(Me.lblVolType)
        Me.pnlMiddle.Controls.Add(Me.pnlStatus)
        Me.pnlMiddle.Controls.Add(Me.pnlVolume)
        Me.pnlMiddle.Controls.Add(Me.pnlOrder)
        Me.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMiddle.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMiddle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMiddle.Location = New System.Drawing.Point(0, 101)
        Me.pnlMiddle.Name = a.fn.퀌큨()
        Me.pnlMiddle.Size = New System.Drawing.Size(642, 63)
        Me.pnlMiddle.SkipBackColorOverride = False
        Me.pnlMiddle.SkipForeColorOverride = False
        Me.pnlMiddle.TabIndex = 2
        '
        'palReference
        '
        Me.palReference.Controls.Add(Me.txtClientID)
        Me.palReference.Controls.Add(Me.lblClientID)
        Me.palReference.Controls.Add(Me.txtAccountNo)
        Me.palReference.Controls.Add(Me.lblAccountNo)
        Me.palReference.Controls.Add(Me.txtProClientIndicator)
        Me.palReference.Controls.Add(Me.lblProClientIndicator)
        Me.palReference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.palReference.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.palReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.palReference.Location = New System.Drawing.Point(184, 1)
        Me.palReference.Name = a.fn.퀌큜()
        Me.palReference.Size = New System.Drawing.Size(140, 58)
        Me.palReference.SkipBackColorOverride = False
        Me.palReference.SkipFontOverride = False
        Me.palReference.SkipForeColorOverride = False
        Me.palReference.TabIndex = 1
        Me.palReference.TabStop = False
        Me.palReference.Text = a.fn.퀌퀰()
        '
        'txtClientID
        '
        Me.txtClientID.BackColor = System.Drawing.Color.White
        Me.txtClientID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientID.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClientID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClientID.Location = New System.Drawing.Point(94, 25)
        Me.txtClientID.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.txtClientID.Name = a.fn.퀌큊()
        Me.txtClientID.Size = New System.Drawing.Size(36, 20)
        Me.txtClientID.TabIndex = 3
        '
        'lblClientID
        '
        Me.lblClientID.AutoSize = True
        Me.lblClientID.Location = New System.Drawing.Point(91, 11)
        Me.lblClientID.Name = a.fn.퀂큘()
        Me.lblClientID.Size = New System.Drawing.Size(34, 13)
        Me.lblClientID.TabIndex = 6
        Me.lblClientID.Text = a.fn.퀌큰()
        '
        'txtAccountNo
        '
        Me.txtAccountNo.BackColor = System.Drawing.Color.White
        Me.txtAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountNo.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtAccountNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccountNo.Location = New System.Drawing.Point(52, 26)
        Me.txtAccountNo.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.txtAccountNo.Name = a.fn.퀌퀯()
        Me.txtAccountNo.Size = New System.Drawing.Size(36, 20)
        Me.txtAccountNo.TabIndex = 2
        '
        'lblAccountNo
        '
        Me.lblAccountNo.AutoSize = True
        Me.lblAccountNo.Location = New System.Drawing.Point(49, 12)
        Me.lblAccountNo.Name = a.fn.퀌큸()
        Me.lblAccountNo.Size = New System.Drawing.Size(44, 13)
        Me.lblAccountNo.TabIndex = 4
        Me.lblAccountNo.Text = a.fn.퀌큱()
        '
        'txtProClientIndicator
        '
        Me.txtProClientIndicator.BackColor = System.Drawing.Color.White
        Me.txtProClientIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProClientIndicator.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtProClientIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProClientIndicator.Location = New System.Drawing.Point(10, 26)
        Me.txtProClientIndicator.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtProClientIndicator.Name = a.fn.퀌퀟()
        Me.txtProClientIndicator.Size = New System.Drawing.Size(36, 20)
        Me.txtProClientIndicator.TabIndex = 0
        '
        'lblProClientIndicator
        '
        Me.lblProClientIndicator.AutoSize = True
        Me.lblProClientIndicator.Location = New System.Drawing.Point(7, 12)
        Me.lblProClientIndicator.Name = a.fn.퀌큶()
        Me.lblProClientIndicator.Size = New System.Drawing.Size(30, 13)
        Me.lblProClientIndicator.TabIndex = 0
        Me.lblProClientIndicator.Text = a.fn.퀌퀹()
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Controls.Add(Me.ShapeContainer)
        Me.Panel8.Location = New System.Drawing.Point(6, 28)
        Me.Panel8.Name = a.fn.퀌퀌()
        Me.Panel8.Size = New System.Drawing.Size(171, 25)
        Me.Panel8.TabIndex = 4
        Me.Panel8.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(35, 6)
        Me.Label8.Name = a.fn.퀌퀍()
        Me.Label8.Size = New System.Drawing.Size(130, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = a.fn.퀌퀦()
        '
        'ShapeContainer
        '
        Me.ShapeContainer.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer.Name = a.fn.퀌큎()
        Me.ShapeContainer.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.oVerState})
        Me.ShapeContainer.Size = New System.Drawing.Size(171, 25)
        Me.ShapeContainer.TabIndex = 0
        Me.ShapeContainer.TabStop = False
        '
        'oVerState
        '
        Me.oVerState.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.oVerState.FillGradientColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.oVerState.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.ForwardDiagonal
        Me.oVerState.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.oVerState.Location = New System.Drawing.Point(8, 3)
        Me.oVerState.Name = a.fn.퀌퀓()
        Me.oVerState.Size = New System.Drawing.Size(18, 16)
        '
        'cmbTotalQuantityType
        '
        Me.cmbTotalQuantityType.BackColor = System.Drawing.Color.White
        Me.cmbTotalQuantityType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTotalQuantityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTotalQuantityType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbTotalQuantityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTotalQuantityType.IS_ReadOnly = True
        Me.cmbTotalQuantityType.Items.AddRange(New Object() {a.fn.퀌퀆(), a.fn.퀌큠(), a.fn.퀌쿾()})
        Me.cmbTotalQuantityType.Location = New System.Drawing.Point(68, 3)
        Me.cmbTotalQuantityType.Name = a.fn.퀌퀔()
        Me.cmbTotalQuantityType.Size = New System.Drawing.Size(111, 21)
        Me.cmbTotalQuantityType.TabIndex = 0
        '
        'lblVolType
        '
        Me.lblVolType.AutoSize = True
        Me.lblVolType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVolType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblVolType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolType.Location = New System.Drawing.Point(3, 3)
        Me.lblVolType.Name = a.fn.퀌퀚()
        Me.lblVolType.Size = New System.Drawing.Size(57, 13)
        Me.lblVolType.SkipBackColorOverride = False
        Me.lblVolType.SkipFontOverride = False
        Me.lblVolType.SkipForeColorOverride = False
        Me.lblVolType.TabIndex = 0
        Me.lblVolType.Text = a.fn.퀌퀎()
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStatus.Controls.Add(Me.txtMaxQty)
        Me.pnlStatus.Controls.Add(Me.lblQty)
        Me.pnlStatus.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlStatus.Location = New System.Drawing.Point(499, 3)
        Me.pnlStatus.Name = a.fn.퀌퀿()
        Me.pnlStatus.Size = New System.Drawing.Size(142, 27)
        Me.pnlStatus.SkipBackColorOverride = False
        Me.pnlStatus.SkipForeColorOverride = False
        Me.pnlStatus.TabIndex = 4
        '
        'txtMaxQty
        '
        Me.txtMaxQty.BackColor = System.Drawing.Color.White
        Me.txtMaxQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtMaxQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxQty.Location = New System.Drawing.Point(66, 4)
        Me.txtMaxQty.Name = a.fn.퀌큆()
        Me.txtMaxQty.Size = New System.Drawing.Size(73, 20)
        Me.txtMaxQty.TabIndex = 5
        Me.txtMaxQty.Text = a.fn.퀒()
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(0, 7)
        Me.lblQty.Name = a.fn.퀌큤()
        Me.lblQty.Size = New System.Drawing.Size(68, 13)
        Me.lblQty.SkipBackColorOverride = False
        Me.lblQty.SkipFontOverride = False
        Me.lblQty.SkipForeColorOverride = False
        Me.lblQty.TabIndex = 4
        Me.lblQty.Text = a.fn.퀌퀙()
        '
        'pnlVolume
        '
        Me.pnlVolume.BackColor = System.Drawing.SystemColors.Control
        Me.pnlVolume.Controls.Add(Me.txtPrice)
        Me.pnlVolume.Controls.Add(Me.lblVolume)
        Me.pnlVolume.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlVolume.Location = New System.Drawing.Point(329, 3)
        Me.pnlVolume.Name = a.fn.퀌큙()
        Me.pnlVolume.Size = New System.Drawing.Size(142, 27)
        Me.pnlVolume.SkipBackColorOverride = False
        Me.pnlVolume.SkipForeColorOverride = False
        Me.pnlVolume.TabIndex = 1
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(82, 4)
        Me.txtPrice.Name = a.fn.퀌큡()
        Me.txtPrice.Size = New System.Drawing.Size(50, 20)
        Me.txtPrice.TabIndex = 3
        Me.txtPrice.Text = a.fn.퀒()
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVolume.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume.Location = New System.Drawing.Point(0, 7)
        Me.lblVolume.Name = a.fn.퀌큳()
        Me.lblVolume.Size = New System.Drawing.Size(69, 13)
        Me.lblVolume.SkipBackColorOverride = False
        Me.lblVolume.SkipFontOverride = False
        Me.lblVolume.SkipForeColorOverride = False
        Me.lblVolume.TabIndex = 2
        Me.lblVolume.Text = a.fn.퀌큪()
        '
        'pnlOrder
        '
        Me.pnlOrder.Controls.Add(Me.dtpValidDTForLimitOrder)
        Me.pnlOrder.Controls.Add(Me.lblMIT)
        Me.pnlOrder.Controls.Add(Me.dtpValidforDate)
        Me.pnlOrder.Controls.Add(Me.lblValid)
        Me.pnlOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pnlOrder.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(335, 3)
        Me.pnlOrder.Name = a.fn.퀌퀽()
        Me.pnlOrder.Size = New System.Drawing.Size(307, 58)
        Me.pnlOrder.SkipBackColorOverride = False
        Me.pnlOrder.SkipFontOverride = False
        Me.pnlOrder.SkipForeColorOverride = False
        Me.pnlOrder.TabIndex = 2
        Me.pnlOrder.TabStop = False
        Me.pnlOrder.Text = a.fn.큃퀜()
        '
        'dtpValidDTForLimitOrder
        '
        Me.dtpValidDTForLimitOrder.CustomFormat = a.fn.퀌큈()
        Me.dtpValidDTForLimitOrder.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidDTForLimitOrder.Location = New System.Drawing.Point(157, 25)
        Me.dtpValidDTForLimitOrder.Name = a.fn.퀌큘()
        Me.dtpValidDTForLimitOrder.Size = New System.Drawing.Size(142, 20)
        Me.dtpValidDTForLimitOrder.TabIndex = 2
        '
        'lblMIT
        '
        Me.lblMIT.AutoSize = True
        Me.lblMIT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMIT.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblMIT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMIT.Location = New System.Drawing.Point(160, 12)
        Me.lblMIT.Name = a.fn.쿾()
        Me.lblMIT.Size = New System.Drawing.Size(52, 13)
        Me.lblMIT.SkipBackColorOverride = False
        Me.lblMIT.SkipFontOverride = False
        Me.lblMIT.SkipForeColorOverride = False
        Me.lblMIT.TabIndex = 4
        Me.lblMIT.Text = a.fn.퀌퀕()
        '
        'dtpValidforDate
        '
        Me.dtpValidforDate.CustomFormat = a.fn.퀌큈()
        Me.dtpValidforDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidforDate.Location = New System.Drawing.Point(6, 25)
        Me.dtpValidforDate.Name = a.fn.퀌퀡()
        Me.dtpValidforDate.Size = New System.Drawing.Size(144, 20)
        Me.dtpValidforDate.TabIndex = 0
        '
        'lblValid
        '
        Me.lblValid.AutoSize = True
        Me.lblValid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValid.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblValid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValid.Location = New System.Drawing.Point(4, 12)
        Me.lblValid.Name = a.fn.큓퀠()
        Me.lblValid.Size = New System.Drawing.Size(55, 13)
        Me.lblValid.SkipBackColorOverride = False
        Me.lblValid.SkipFontOverride = False
        Me.lblValid.SkipForeColorOverride = False
        Me.lblValid.TabIndex = 1
        Me.lblValid.Text = a.fn.퀌퀴()
        '
        'btnShortcut
        '
        Me.btnShortcut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnShortcut.ChangeBackGroundImageAtRunTime = False
        Me.btnShortcut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShortcut.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnShortcut.Location = New System.Drawing.Point(231, 0)
        Me.btnShortcut.Name = a.fn.퀌큛()
        Me.btnShortcut.OverrideForeColor = False
        Me.btnShortcut.Size = New System.Drawing.Size(60, 28)
        Me.btnShortcut.TabIndex = 1
        Me.btnShortcut.Text = a.fn.퀌퀜()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(90, 0)
        Me.btnSave.Name = a.fn.쿼퀁()
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(60, 28)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = a.fn.퀀퀒()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(509, 0)
        Me.btnClose.Name = a.fn.퀌큹()
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(60, 28)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = a.fn.퀌퀒()
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNew.ChangeBackGroundImageAtRunTime = False
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnNew.Location = New System.Drawing.Point(375, 0)
        Me.btnNew.Name = a.fn.퀌퀝()
        Me.btnNew.OverrideForeColor = False
        Me.btnNew.Size = New System.Drawing.Size(60, 28)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = a.fn.퀌퀠()
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnClose)
        Me.pnlButtons.Controls.Add(Me.btnNew)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnShortcut)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 164)
        Me.pnlButtons.Name = a.fn.퀐클()
        Me.pnlButtons.Size = New System.Drawing.Size(642, 24)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 4
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.lstOrderSlice)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBottom.Location = New System.Drawing.Point(0, 188)
        Me.pnlBottom.Name = a.fn.퀌큐()
        Me.pnlBottom.Size = New System.Drawing.Size(642, 310)
        Me.pnlBottom.SkipBackColorOverride = False
        Me.pnlBottom.SkipForeColorOverride = False
        Me.pnlBottom.TabIndex = 20
        '
        'lstOrderSlice
        '
        Me.lstOrderSlice.AllowColumnReorder = True
        Me.lstOrderSlice.AllowTextFileSaveOption = False
        Me.lstOrderSlice.AutoAdjustSize = False
        Me.lstOrderSlice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstOrderSlice.CheckBoxes = False
        Me.lstOrderSlice.ColumnsChanged = True
        Me.lstOrderSlice.ControlIndex = CType(1, Short)
        Me.lstOrderSlice.DisableRightClick = False
        Me.lstOrderSlice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstOrderSlice.FetchNSaveToZALRORO = False
        Me.lstOrderSlice.ForeColor = System.Drawing.Color.White
        Me.lstOrderSlice.FullRowSelect = True
        Me.lstOrderSlice.HideSelection = False
        Me.lstOrderSlice.IsCollapsed = False
        Me.lstOrderSlice.IsSkipOverrideBackColor = False
        Me.lstOrderSlice.IsSkipOverrideFont = False
        Me.lstOrderSlice.IsSkipOverrideForeColor = False
        Me.lstOrderSlice.IsTotalIncluded = False
        Me.lstOrderSlice.Location = New System.Drawing.Point(0, 0)
        Me.lstOrderSlice.Name = a.fn.퀫큳()
        CType(Me.lstOrderSlice.OverlayText, FasTradeListview.TextAdornment).TextColor = System.Drawing.Color.Red
        Me.lstOrderSlice.OverriddeFont = Nothing
        Me.lstOrderSlice.RowIndexOfTotals = -1
        Me.lstOrderSlice.SaveCheckBoxColumn = False
        Me.lstOrderSlice.ScreenId = Nothing
        Me.lstOrderSlice.ShowCommandMenuOnRightClick = True
        Me.lstOrderSlice.ShowGetColumnsWidth = False
        Me.lstOrderSlice.ShowGroups = False
        Me.lstOrderSlice.ShowListviewColorSetting = False
        Me.lstOrderSlice.ShowSaveSettings = True
        Me.lstOrderSlice.ShowSaveToTextFile = True
        Me.lstOrderSlice.ShowSelectColumns = True
        Me.lstOrderSlice.Size = New System.Drawing.Size(642, 310)
        Me.lstOrderSlice.stopFlicker = False
        Me.lstOrderSlice.TabIndex = 1
        Me.lstOrderSlice.Title = a.fn.퀈()
        Me.lstOrderSlice.TotalIncluded = False
        Me.lstOrderSlice.UseCompatibleStateImageBehavior = False
        Me.lstOrderSlice.View = System.Windows.Forms.View.Details
        Me.lstOrderSlice.VirtualMode = True
        '
        'frmOrderSlicing
        '
        Me.AcceptButton = Me.btnNew
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(642, 520)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlMiddle)
        Me.Controls.Add(Me.pnlHeader1)
        Me.Controls.Add(Me.pnlTopRow1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_MWLinked = True
        Me.MyText = a.fn.퀌퀤()
        Me.Name = a.fn.퀌퀛()
        Me.Text = a.fn.퀌퀤()
        Me.Controls.SetChildIndex(Me.pnlTopRow1, 0)
        Me.Controls.SetChildIndex(Me.pnlHeader1, 0)
        Me.Controls.SetChildIndex(Me.pnlMiddle, 0)
        Me.Controls.SetChildIndex(Me.pnlButtons, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlTopRow1.ResumeLayout(False)
        Me.pnlTopRow1.PerformLayout()
        Me.pnlHeader1.ResumeLayout(False)
        Me.palInstrument.ResumeLayout(False)
        Me.pnlContractSelector.ResumeLayout(False)
        Me.pnlTradeBy.ResumeLayout(False)
        Me.pnlTradeBy.PerformLayout()
        Me.pnlControls.ResumeLayout(False)
        Me.pnlControls.PerformLayout()
        Me.pnlMiddle.ResumeLayout(False)
        Me.pnlMiddle.PerformLayout()
        Me.palReference.ResumeLayout(False)
        Me.palReference.PerformLayout()
        CType(Me.txtClientID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProClientIndicator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlVolume.ResumeLayout(False)
        Me.pnlVolume.PerformLayout()
        Me.pnlOrder.ResumeLayout(False)
        Me.pnlOrder.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.lstOrderSlice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnAddMarket As GUI.cmpCheckbox
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnNew As GUI.cmpButton
    Friend WithEvents btnRemoveMarkets As GUI.cmpCheckbox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnShortcut As GUI.cmpButton
    Friend WithEvents cmbCurrency As GUI.cmpCombobox
    Friend WithEvents cmbDisclosedQuantityPercentage As GUI.AutoCompleteTextBox
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Friend WithEvents cmbInstrumentType As GUI.AutoCompleteTextBox
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents cmbPutCallAmerican As GUI.cmpCombobox
    Friend WithEvents cmbSeries As GUI.AutoCompleteTextBox
    Friend WithEvents cmbTotalQuantityType As GUI.cmpCombobox
    Friend WithEvents ContractSelector As Global.ContractSelector.ContractSelector
    Friend WithEvents dtpValidDTForLimitOrder As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidforDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblAccountNo As System.Windows.Forms.Label
    Friend WithEvents lblBuySel As GUI.cmpLabel
    Friend WithEvents lblClientID As System.Windows.Forms.Label
    Friend WithEvents lblCurrency As GUI.cmpLabel
    Friend WithEvents lblExpDate As GUI.cmpLabel
    Friend WithEvents lblExpPrice As GUI.cmpLabel
    Friend WithEvents lblInstrumentName As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents lblMIT As GUI.cmpLabel
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblOpType As GUI.cmpLabel
    Friend WithEvents lblProClientIndicator As System.Windows.Forms.Label
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents lblScripName As GUI.cmpLabel
    Friend WithEvents lblScripType As GUI.cmpLabel
    Friend WithEvents lblToken As GUI.cmpLabel
    Friend WithEvents lblTradeBy As GUI.cmpLabel
    Friend WithEvents lblUnderlying As GUI.cmpLabel
    Friend WithEvents lblValid As GUI.cmpLabel
    Friend WithEvents lblVolType As GUI.cmpLabel
    Friend WithEvents lblVolume As GUI.cmpLabel
    Friend WithEvents lstOrderSlice As InheritedList.InheritedVirtualListfast
    Friend WithEvents oVerState As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents palInstrument As GUI.cmpPanel
    Friend WithEvents palReference As GUI.cmpGroupBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents pnlContractSelector As GUI.cmpPanel
    Friend WithEvents pnlControls As GUI.cmpPanel
    Friend WithEvents pnlHeader1 As GUI.cmpPanel
    Friend WithEvents pnlMiddle As GUI.cmpPanel
    Friend WithEvents pnlOrder As GUI.cmpGroupBox
    Friend WithEvents pnlStatus As GUI.cmpPanel
    Friend WithEvents pnlTopRow1 As GUI.cmpPanel
    Friend WithEvents pnlTradeBy As GUI.cmpPanel
    Friend WithEvents pnlVolume As GUI.cmpPanel
    Friend WithEvents ShapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents txtAccountNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtBuySel As GUI.cmpTextbox
    Friend WithEvents txtClientID As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtExpDate As GUI.cmpTextbox
    Friend WithEvents txtMaxQty As GUI.cmpTextbox
    Friend WithEvents txtMultiplier As GUI.cmpTextbox
    Friend WithEvents txtProClientIndicator As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents ueBroker As LoginBackOfficeIdControl.BackOffice
End Class
