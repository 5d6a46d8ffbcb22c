Imports System.Windows.Forms
Imports GUI
Imports Utilities
Imports ContractSelector
Imports LoginBackOfficeIdControl
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        lblCDOrdQty = New GUI.cmpLabel(components)
        lblCDPrice = New GUI.cmpLabel(components)
        lblCDTotalQty = New GUI.cmpLabel(components)
        lblCDTotalValue = New GUI.cmpLabel(components)
        lblCDAvgPrice = New GUI.cmpLabel(components)
        lblCDMarketPriceDiff = New GUI.cmpLabel(components)
        lblBackOfficeID = New GUI.cmpLabel(components)
        lblRollOver = New GUI.cmpLabel(components)
        cmbCDOrderType = New GUI.cmpCombobox(components)
        txtCDOrdQty = New GUI.cmpTextbox(components)
        NumberBox1 = New GUI.cmpCombobox(components)
        txtPrice = New GUI.cmpTextbox(components)
        txtCDTotalQty = New GUI.cmpTextbox(components)
        txtTotalValue = New GUI.cmpTextbox(components)
        txtAvgPrice = New GUI.cmpTextbox(components)
        txtCDAccountID = New GUI.cmpTextbox(components)
        txtCDQty = New GUI.cmpTextbox(components)
        cmpBtnSubmitOrder = New GUI.cmpButton(components)
        cmpBtnModify = New GUI.cmpButton(components)
        txtCDOrderValidity = New GUI.cmpTextbox(components)
        cmpContractSelector = New ContractSelector.ContractSelector
        cmbCDProClient = New GUI.cmpCombobox(components)
        dtpGoodTillDate = New System.Windows.Forms.DateTimePicker
        cmbCDInstitutional = New GUI.cmpCombobox(components)
        BackOffice = New LoginBackOfficeIdControl.BackOffice
        cmbCDTimeCondition = New GUI.cmpCombobox(components)
        ExchageMarginGroup = New GUI.cmpCombobox(components)
        cmbCDLocation = New GUI.cmpCombobox(components)
        GoodTillLabel = New GUI.cmpLabel(components)
        StopLossPriceLabel = New GUI.cmpLabel(components)
        DisclosedQuantityLabel = New GUI.cmpLabel(components)
        QtyContractsLabel = New GUI.cmpLabel(components)
        LotSizeLabel = New GUI.cmpLabel(components)
        AccountLedgerBalanceLabel = New GUI.cmpLabel(components)
        TotalValueLabel = New GUI.cmpLabel(components)
        AverageQtyLabel = New GUI.cmpLabel(components)
        MarketPriceLabel = New GUI.cmpLabel(components)
        lblOrderType = New GUI.cmpLabel(components)
        LTPLabel = New GUI.cmpLabel(components)
        lblContractValue = New GUI.cmpLabel(components)
        cmbClearger = New GUI.cmpLabel(components)
        cmbCDBuySell = New GUI.cmpCombobox(components)
        bgwMarginCal = New System.ComponentModel.BackgroundWorker
        lblExpiry = New GUI.cmpLabel(components)
        Me.cmpPanelSLTP = New cmpPanel(components)
        Me.btnCancel = New cmpButton(components)
        Me.cmpPanelSLTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCDOrdQty
        '
        lblCDOrdQty.AutoSize = True
        lblCDOrdQty.BackColor = System.Drawing.SystemColors.Control
        lblCDOrdQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCDOrdQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCDOrdQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblCDOrdQty.Location = New System.Drawing.Point(937, 4)
        lblCDOrdQty.Name = a.fn.퀮큏()
        lblCDOrdQty.Size = New System.Drawing.Size(34, 13)
        lblCDOrdQty.SkipBackColorOverride = False
        lblCDOrdQty.SkipFontOverride = True
        lblCDOrdQty.SkipForeColorOverride = False
        lblCDOrdQty.TabIndex = 14
        lblCDOrdQty.Text = a.fn.퀮퀦()
        '
        'lblCDPrice
        '
        lblCDPrice.AutoSize = True
        lblCDPrice.BackColor = System.Drawing.SystemColors.Control
        lblCDPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCDPrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCDPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblCDPrice.Location = New System.Drawing.Point(176, 3)
        lblCDPrice.Name = a.fn.퀕퀸()
        lblCDPrice.Size = New System.Drawing.Size(57, 13)
        lblCDPrice.SkipBackColorOverride = False
        lblCDPrice.SkipFontOverride = True
        lblCDPrice.SkipForeColorOverride = False
        lblCDPrice.TabIndex = 4
        lblCDPrice.Text = a.fn.큙퀹()
        '
        'lblCDTotalQty
        '
        lblCDTotalQty.AutoSize = True
        lblCDTotalQty.BackColor = System.Drawing.SystemColors.Control
        lblCDTotalQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCDTotalQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCDTotalQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblCDTotalQty.Location = New System.Drawing.Point(6, 3)
        lblCDTotalQty.Name = a.fn.퀈큘()
        lblCDTotalQty.Size = New System.Drawing.Size(55, 13)
        lblCDTotalQty.SkipBackColorOverride = False
        lblCDTotalQty.SkipFontOverride = True
        lblCDTotalQty.SkipForeColorOverride = False
        lblCDTotalQty.TabIndex = 0
        lblCDTotalQty.Text = a.fn.큓퀧()
        '
        'lblCDTotalValue
        '
        lblCDTotalValue.AutoSize = True
        lblCDTotalValue.BackColor = System.Drawing.SystemColors.Control
        lblCDTotalValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCDTotalValue.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCDTotalValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblCDTotalValue.Location = New System.Drawing.Point(685, 4)
        lblCDTotalValue.Name = a.fn.큸퀊()
        lblCDTotalValue.Size = New System.Drawing.Size(48, 13)
        lblCDTotalValue.SkipBackColorOverride = False
        lblCDTotalValue.SkipFontOverride = True
        lblCDTotalValue.SkipForeColorOverride = False
        lblCDTotalValue.TabIndex = 54
        lblCDTotalValue.Text = a.fn.퀮큚()
        '
        'lblCDAvgPrice
        '
        lblCDAvgPrice.AutoSize = True
        lblCDAvgPrice.BackColor = System.Drawing.SystemColors.Control
        lblCDAvgPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCDAvgPrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCDAvgPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblCDAvgPrice.Location = New System.Drawing.Point(609, 4)
        lblCDAvgPrice.Name = a.fn.퀮퀃()
        lblCDAvgPrice.Size = New System.Drawing.Size(61, 13)
        lblCDAvgPrice.SkipBackColorOverride = False
        lblCDAvgPrice.SkipFontOverride = True
        lblCDAvgPrice.SkipForeColorOverride = False
        lblCDAvgPrice.TabIndex = 53
        lblCDAvgPrice.Text = a.fn.큸큥()
        '
        'lblCDMarketPriceDiff
        '
        lblCDMarketPriceDiff.AutoSize = True
        lblCDMarketPriceDiff.BackColor = System.Drawing.SystemColors.Control
        lblCDMarketPriceDiff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCDMarketPriceDiff.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblCDMarketPriceDiff.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblCDMarketPriceDiff.Location = New System.Drawing.Point(513, 4)
        lblCDMarketPriceDiff.Name = a.fn.큶큃()
        lblCDMarketPriceDiff.Size = New System.Drawing.Size(61, 13)
        lblCDMarketPriceDiff.SkipBackColorOverride = False
        lblCDMarketPriceDiff.SkipFontOverride = True
        lblCDMarketPriceDiff.SkipForeColorOverride = False
        lblCDMarketPriceDiff.TabIndex = 52
        lblCDMarketPriceDiff.Text = a.fn.큸쿽()
        '
        'lblBackOfficeID
        '
        lblBackOfficeID.AutoSize = True
        lblBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        lblBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBackOfficeID.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblBackOfficeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBackOfficeID.Location = New System.Drawing.Point(396, 4)
        lblBackOfficeID.Name = a.fn.퀈큚()
        lblBackOfficeID.Size = New System.Drawing.Size(41, 13)
        lblBackOfficeID.SkipBackColorOverride = False
        lblBackOfficeID.SkipFontOverride = True
        lblBackOfficeID.SkipForeColorOverride = False
        lblBackOfficeID.TabIndex = 51
        lblBackOfficeID.Text = a.fn.퀈큷()
        '
        'lblRollOver
        '
        lblRollOver.AutoSize = True
        lblRollOver.BackColor = System.Drawing.SystemColors.Control
        lblRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblRollOver.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblRollOver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblRollOver.Location = New System.Drawing.Point(256, 3)
        lblRollOver.Name = a.fn.큸쿻()
        lblRollOver.Size = New System.Drawing.Size(55, 13)
        lblRollOver.SkipBackColorOverride = False
        lblRollOver.SkipFontOverride = True
        lblRollOver.SkipForeColorOverride = False
        lblRollOver.TabIndex = 6
        lblRollOver.Text = a.fn.큸큒()
        '
        'cmbCDOrderType
        '
        cmbCDOrderType.BackColor = System.Drawing.Color.White
        cmbCDOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbCDOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbCDOrderType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cmbCDOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        cmbCDOrderType.FormattingEnabled = True
        cmbCDOrderType.IS_ReadOnly = False
        cmbCDOrderType.Location = New System.Drawing.Point(411, 59)
        cmbCDOrderType.Name = a.fn.퀡퀛()
        cmbCDOrderType.Size = New System.Drawing.Size(73, 21)
        cmbCDOrderType.TabIndex = 30
        '
        'txtCDOrdQty
        '
        txtCDOrdQty.BackColor = System.Drawing.Color.White
        txtCDOrdQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtCDOrdQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtCDOrdQty.ForeColor = System.Drawing.SystemColors.WindowText
        txtCDOrdQty.Location = New System.Drawing.Point(312, 59)
        txtCDOrdQty.MaxLength = 2
        txtCDOrdQty.Name = a.fn.큘퀪()
        txtCDOrdQty.Size = New System.Drawing.Size(97, 20)
        txtCDOrdQty.TabIndex = 28
        '
        'NumberBox1
        '
        NumberBox1.BackColor = System.Drawing.Color.White
        NumberBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        NumberBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        NumberBox1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        NumberBox1.ForeColor = System.Drawing.SystemColors.ControlText
        NumberBox1.FormattingEnabled = True
        NumberBox1.IS_ReadOnly = False
        NumberBox1.Location = New System.Drawing.Point(133, 59)
        NumberBox1.Name = a.fn.큙퀟()
        NumberBox1.Size = New System.Drawing.Size(106, 21)
        NumberBox1.TabIndex = 23
        '
        'txtPrice
        '
        txtPrice.BackColor = System.Drawing.Color.White
        txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtPrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtPrice.ForeColor = System.Drawing.SystemColors.WindowText
        txtPrice.Location = New System.Drawing.Point(64, 59)
        txtPrice.MaxLength = 10
        txtPrice.Name = a.fn.퀌큃()
        txtPrice.Size = New System.Drawing.Size(67, 20)
        txtPrice.TabIndex = 21
        '
        'txtCDTotalQty
        '
        txtCDTotalQty.BackColor = System.Drawing.Color.White
        txtCDTotalQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtCDTotalQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtCDTotalQty.ForeColor = System.Drawing.SystemColors.WindowText
        txtCDTotalQty.Location = New System.Drawing.Point(6, 59)
        txtCDTotalQty.MaxLength = 9
        txtCDTotalQty.Name = a.fn.퀕큵()
        txtCDTotalQty.Size = New System.Drawing.Size(56, 20)
        txtCDTotalQty.TabIndex = 19
        '
        'txtTotalValue
        '
        txtTotalValue.BackColor = System.Drawing.Color.White
        txtTotalValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtTotalValue.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtTotalValue.ForeColor = System.Drawing.SystemColors.WindowText
        txtTotalValue.Location = New System.Drawing.Point(737, 19)
        txtTotalValue.MaxLength = 9
        txtTotalValue.Name = a.fn.쿼퀑()
        txtTotalValue.Size = New System.Drawing.Size(53, 20)
        txtTotalValue.TabIndex = 9
        '
        'txtAvgPrice
        '
        txtAvgPrice.BackColor = System.Drawing.Color.White
        txtAvgPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtAvgPrice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtAvgPrice.ForeColor = System.Drawing.SystemColors.WindowText
        txtAvgPrice.Location = New System.Drawing.Point(795, 19)
        txtAvgPrice.MaxLength = 9
        txtAvgPrice.Name = a.fn.퀮퀼()
        txtAvgPrice.Size = New System.Drawing.Size(62, 20)
        txtAvgPrice.TabIndex = 11
        '
        'txtCDAccountID
        '
        txtCDAccountID.BackColor = System.Drawing.Color.White
        txtCDAccountID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtCDAccountID.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtCDAccountID.ForeColor = System.Drawing.SystemColors.WindowText
        txtCDAccountID.Location = New System.Drawing.Point(862, 19)
        txtCDAccountID.MaxLength = 10
        txtCDAccountID.Name = a.fn.퀀퀑()
        txtCDAccountID.Size = New System.Drawing.Size(67, 20)
        txtCDAccountID.TabIndex = 13
        '
        'txtCDQty
        '
        txtCDQty.BackColor = System.Drawing.Color.White
        txtCDQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtCDQty.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtCDQty.ForeColor = System.Drawing.SystemColors.WindowText
        txtCDQty.Location = New System.Drawing.Point(934, 19)
        txtCDQty.MaxLength = 6
        txtCDQty.Name = a.fn.퀮큀()
        txtCDQty.Size = New System.Drawing.Size(48, 20)
        txtCDQty.TabIndex = 15
        '
        'cmpBtnSubmitOrder
        '
        Me.cmpBtnSubmitOrder.CausesValidation = False
        Me.cmpBtnSubmitOrder.ChangeBackGroundImageAtRunTime = False
        cmpBtnSubmitOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmpBtnSubmitOrder.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        cmpBtnSubmitOrder.Location = New System.Drawing.Point(882, 53)
        cmpBtnSubmitOrder.Name = a.fn.퀮퀯()
        Me.cmpBtnSubmitOrder.OverrideForeColor = False
        cmpBtnSubmitOrder.Size = New System.Drawing.Size(67, 29)
        cmpBtnSubmitOrder.TabIndex = 38
        cmpBtnSubmitOrder.Text = a.fn.퀀큷()
        cmpBtnSubmitOrder.UseVisualStyleBackColor = False
        cmpBtnSubmitOrder.Visible = False
        '
        'cmpBtnModify
        '
        cmpBtnModify.Anchor = System.Windows.Forms.AnchorStyles.None
        cmpBtnModify.ChangeBackGroundImageAtRunTime = False
        cmpBtnModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmpBtnModify.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        cmpBtnModify.Location = New System.Drawing.Point(882, 53)
        cmpBtnModify.Name = a.fn.큞큢()
        cmpBtnModify.OverrideForeColor = False
        cmpBtnModify.Size = New System.Drawing.Size(67, 29)
        cmpBtnModify.TabIndex = 37
        '
        'txtCDOrderValidity
        '
        txtCDOrderValidity.BackColor = System.Drawing.Color.White
        txtCDOrderValidity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtCDOrderValidity.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtCDOrderValidity.ForeColor = System.Drawing.SystemColors.WindowText
        txtCDOrderValidity.Location = New System.Drawing.Point(791, 59)
        txtCDOrderValidity.MaxLength = 50
        txtCDOrderValidity.Name = a.fn.퀮퀑()
        txtCDOrderValidity.Size = New System.Drawing.Size(88, 20)
        txtCDOrderValidity.TabIndex = 36
        '
        'cmpContractSelector
        '
        cmpContractSelector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        CType(cmpContractSelector, GUI.cmpUserControl).BackColor = System.Drawing.SystemColors.Control
        cmpContractSelector.ByPassSymChange = False
        cmpContractSelector.ChangeStrikeNOptionOnExpiryDate = a.fn.퀲큒()
        cmpContractSelector.ContractDetail = Nothing
        cmpContractSelector.ContractSelectorResize = True
        cmpContractSelector.ContractSymbol = New String(-1) {}
        cmpContractSelector.CurrentToken = 0
        cmpContractSelector.DisplayStrikePrice = a.fn.큓큸()
        cmpContractSelector.ExpiryDate = a.fn.퀈()
        cmpContractSelector.ExpiryDates = Nothing
        CType(cmpContractSelector, GUI.cmpUserControl).Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cmpContractSelector.ForeColor = System.Drawing.SystemColors.WindowText
        cmpContractSelector.InstrumentName = a.fn.퀈()
        cmpContractSelector.InstrumentNames = Nothing
        cmpContractSelector.IsBlankExpiryAllow = False
        cmpContractSelector.Location = New System.Drawing.Point(256, 19)
        cmpContractSelector.MakeLablesBold = False
        cmpContractSelector.MCFMNF = a.fn.퀈()
        cmpContractSelector.Name = a.fn.퀲퀇()
        cmpContractSelector.OptionType = a.fn.퀈()
        cmpContractSelector.RollOver = a.fn.퀈()
        cmpContractSelector.SelectFirstExpiryDate = False
        cmpContractSelector.SelectFirstSymbol = -1
        cmpContractSelector.SetContractSelectorOwner = False
        cmpContractSelector.ShowExpiryDate = True
        cmpContractSelector.ShowInstrumentName = True
        cmpContractSelector.ShowMultipleStrikePrice = False
        cmpContractSelector.ShowNameInSymbol = False
        cmpContractSelector.ShowOptionType = True
        cmpContractSelector.ShowStrikePrice = True
        cmpContractSelector.ShowSymbol = True
        cmpContractSelector.Size = New System.Drawing.Size(475, 36)
        CType(cmpContractSelector, GUI.cmpUserControl).SkipOverride = False
        cmpContractSelector.StrikePrices = Nothing
        cmpContractSelector.Symbol = a.fn.퀈()
        cmpContractSelector.TabIndex = 7
        '
        'cmbCDProClient
        '
        Me.cmbCDProClient.BackColor = System.Drawing.Color.White
        Me.cmbCDProClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCDProClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCDProClient.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbCDProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCDProClient.IS_ReadOnly = True
        Me.cmbCDProClient.Location = New System.Drawing.Point(670, 59)
        Me.cmbCDProClient.Name = a.fn.큸큅()
        Me.cmbCDProClient.Size = New System.Drawing.Size(119, 21)
        Me.cmbCDProClient.TabIndex = 34
        '
        'dtpGoodTillDate
        '
        dtpGoodTillDate.CustomFormat = a.fn.퀭퀆()
        dtpGoodTillDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpGoodTillDate.Location = New System.Drawing.Point(311, 59)
        dtpGoodTillDate.Name = a.fn.큘큫()
        dtpGoodTillDate.Size = New System.Drawing.Size(96, 20)
        dtpGoodTillDate.TabIndex = 27
        dtpGoodTillDate.Visible = False
        '
        'cmbCDInstitutional
        '
        Me.cmbCDInstitutional.BackColor = System.Drawing.Color.White
        Me.cmbCDInstitutional.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCDInstitutional.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCDInstitutional.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbCDInstitutional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCDInstitutional.IS_ReadOnly = False
        Me.cmbCDInstitutional.Location = New System.Drawing.Point(241, 59)
        Me.cmbCDInstitutional.Name = a.fn.퀮큷()
        Me.cmbCDInstitutional.Size = New System.Drawing.Size(69, 21)
        Me.cmbCDInstitutional.TabIndex = 25
        '
        'BackOffice
        '
        BackOffice.BackColor = System.Drawing.SystemColors.Control
        BackOffice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        BackOffice.CheckInstrumentFlag = False
        BackOffice.CurrentDMA_Broker = Nothing
        BackOffice.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        BackOffice.ForeColor = System.Drawing.SystemColors.WindowText
        BackOffice.Location = New System.Drawing.Point(0, 0)
        BackOffice.LoginDetails = Nothing
        BackOffice.Name = a.fn.퀈큭()
        BackOffice.SearchInstitutionalClientsOnly = False
        BackOffice.ShowAccountPrefix = False
        BackOffice.Size = New System.Drawing.Size(182, 21)
        BackOffice.SkipOverride = False
        BackOffice.TabIndex = 0
        BackOffice.UserId = 0
        '
        'cmbCDTimeCondition
        '
        Me.cmbCDTimeCondition.BackColor = System.Drawing.Color.White
        Me.cmbCDTimeCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCDTimeCondition.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCDTimeCondition.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbCDTimeCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCDTimeCondition.IS_ReadOnly = False
        Me.cmbCDTimeCondition.Location = New System.Drawing.Point(987, 19)
        Me.cmbCDTimeCondition.Name = a.fn.퀮퀿()
        Me.cmbCDTimeCondition.Size = New System.Drawing.Size(45, 21)
        Me.cmbCDTimeCondition.TabIndex = 17
        '
        'ExchageMarginGroup
        '
        ExchageMarginGroup.BackColor = System.Drawing.Color.White
        ExchageMarginGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ExchageMarginGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        ExchageMarginGroup.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        ExchageMarginGroup.ForeColor = System.Drawing.SystemColors.ControlText
        ExchageMarginGroup.IS_ReadOnly = False
        ExchageMarginGroup.Location = New System.Drawing.Point(176, 19)
        ExchageMarginGroup.Name = a.fn.퀕큇()
        ExchageMarginGroup.Size = New System.Drawing.Size(74, 21)
        ExchageMarginGroup.TabIndex = 5
        '
        'cmbCDLocation
        '
        cmbCDLocation.BackColor = System.Drawing.Color.White
        cmbCDLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbCDLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbCDLocation.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cmbCDLocation.ForeColor = System.Drawing.SystemColors.ControlText
        cmbCDLocation.IS_ReadOnly = False
        cmbCDLocation.Location = New System.Drawing.Point(6, 19)
        cmbCDLocation.Name = a.fn.퀈퀡()
        cmbCDLocation.Size = New System.Drawing.Size(69, 21)
        cmbCDLocation.TabIndex = 1
        '
        'GoodTillLabel
        '
        GoodTillLabel.AutoSize = True
        GoodTillLabel.BackColor = System.Drawing.SystemColors.Control
        GoodTillLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        GoodTillLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        GoodTillLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        GoodTillLabel.Location = New System.Drawing.Point(742, 4)
        GoodTillLabel.Name = a.fn.퀌퀲()
        GoodTillLabel.Size = New System.Drawing.Size(23, 13)
        GoodTillLabel.SkipBackColorOverride = False
        GoodTillLabel.SkipFontOverride = True
        GoodTillLabel.SkipForeColorOverride = False
        GoodTillLabel.TabIndex = 8
        GoodTillLabel.Text = a.fn.큢()
        '
        'StopLossPriceLabel
        '
        StopLossPriceLabel.AutoSize = True
        StopLossPriceLabel.BackColor = System.Drawing.SystemColors.Control
        StopLossPriceLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        StopLossPriceLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        StopLossPriceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        StopLossPriceLabel.Location = New System.Drawing.Point(797, 4)
        StopLossPriceLabel.Name = a.fn.퀮큑()
        StopLossPriceLabel.Size = New System.Drawing.Size(24, 13)
        StopLossPriceLabel.SkipBackColorOverride = False
        StopLossPriceLabel.SkipFontOverride = True
        StopLossPriceLabel.SkipForeColorOverride = False
        StopLossPriceLabel.TabIndex = 10
        StopLossPriceLabel.Text = a.fn.퀮퀩()
        '
        'DisclosedQuantityLabel
        '
        DisclosedQuantityLabel.AutoSize = True
        DisclosedQuantityLabel.BackColor = System.Drawing.SystemColors.Control
        DisclosedQuantityLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        DisclosedQuantityLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        DisclosedQuantityLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DisclosedQuantityLabel.Location = New System.Drawing.Point(865, 4)
        DisclosedQuantityLabel.Name = a.fn.퀀큺()
        DisclosedQuantityLabel.Size = New System.Drawing.Size(23, 13)
        DisclosedQuantityLabel.SkipBackColorOverride = False
        DisclosedQuantityLabel.SkipFontOverride = True
        DisclosedQuantityLabel.SkipForeColorOverride = False
        DisclosedQuantityLabel.TabIndex = 12
        DisclosedQuantityLabel.Text = a.fn.큘퀾()
        '
        'QtyContractsLabel
        '
        QtyContractsLabel.AutoSize = True
        QtyContractsLabel.BackColor = System.Drawing.SystemColors.Control
        QtyContractsLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        QtyContractsLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        QtyContractsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        QtyContractsLabel.Location = New System.Drawing.Point(990, 3)
        QtyContractsLabel.Name = a.fn.퀮큆()
        QtyContractsLabel.Size = New System.Drawing.Size(38, 13)
        QtyContractsLabel.SkipBackColorOverride = False
        QtyContractsLabel.SkipFontOverride = True
        QtyContractsLabel.SkipForeColorOverride = False
        QtyContractsLabel.TabIndex = 16
        QtyContractsLabel.Text = a.fn.퀦퀺()
        '
        'LotSizeLabel
        '
        LotSizeLabel.AutoSize = True
        LotSizeLabel.BackColor = System.Drawing.SystemColors.Control
        LotSizeLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        LotSizeLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        LotSizeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        LotSizeLabel.Location = New System.Drawing.Point(6, 43)
        LotSizeLabel.Name = a.fn.퀕퀶()
        LotSizeLabel.Size = New System.Drawing.Size(34, 13)
        LotSizeLabel.SkipBackColorOverride = False
        LotSizeLabel.SkipFontOverride = True
        LotSizeLabel.SkipForeColorOverride = False
        LotSizeLabel.TabIndex = 18
        LotSizeLabel.Text = a.fn.퀮큧()
        '
        'AccountLedgerBalanceLabel
        '
        AccountLedgerBalanceLabel.AutoSize = True
        AccountLedgerBalanceLabel.BackColor = System.Drawing.SystemColors.Control
        AccountLedgerBalanceLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        AccountLedgerBalanceLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        AccountLedgerBalanceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        AccountLedgerBalanceLabel.Location = New System.Drawing.Point(63, 43)
        AccountLedgerBalanceLabel.Name = a.fn.퀌퀐()
        AccountLedgerBalanceLabel.Size = New System.Drawing.Size(53, 13)
        AccountLedgerBalanceLabel.SkipBackColorOverride = False
        AccountLedgerBalanceLabel.SkipFontOverride = True
        AccountLedgerBalanceLabel.SkipForeColorOverride = False
        AccountLedgerBalanceLabel.TabIndex = 20
        AccountLedgerBalanceLabel.Text = a.fn.퀮쿾()
        '
        'TotalValueLabel
        '
        TotalValueLabel.AutoSize = True
        TotalValueLabel.BackColor = System.Drawing.SystemColors.Control
        TotalValueLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        TotalValueLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        TotalValueLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        TotalValueLabel.Location = New System.Drawing.Point(133, 43)
        TotalValueLabel.Name = a.fn.퀡퀝()
        TotalValueLabel.Size = New System.Drawing.Size(68, 13)
        TotalValueLabel.SkipBackColorOverride = False
        TotalValueLabel.SkipFontOverride = True
        TotalValueLabel.SkipForeColorOverride = False
        TotalValueLabel.TabIndex = 22
        TotalValueLabel.Text = a.fn.큙퀍()
        '
        'AverageQtyLabel
        '
        AverageQtyLabel.AutoSize = True
        AverageQtyLabel.BackColor = System.Drawing.SystemColors.Control
        AverageQtyLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        AverageQtyLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        AverageQtyLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        AverageQtyLabel.Location = New System.Drawing.Point(241, 43)
        AverageQtyLabel.Name = a.fn.큘퀥()
        AverageQtyLabel.Size = New System.Drawing.Size(40, 13)
        AverageQtyLabel.SkipBackColorOverride = False
        AverageQtyLabel.SkipFontOverride = True
        AverageQtyLabel.SkipForeColorOverride = False
        AverageQtyLabel.TabIndex = 24
        AverageQtyLabel.Text = a.fn.큙큳()
        '
        'MarketPriceLabel
        '
        MarketPriceLabel.AutoSize = True
        MarketPriceLabel.BackColor = System.Drawing.SystemColors.Control
        MarketPriceLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        MarketPriceLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        MarketPriceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MarketPriceLabel.Location = New System.Drawing.Point(416, 43)
        MarketPriceLabel.Name = a.fn.퀡큐()
        MarketPriceLabel.Size = New System.Drawing.Size(39, 13)
        MarketPriceLabel.SkipBackColorOverride = False
        MarketPriceLabel.SkipFontOverride = True
        MarketPriceLabel.SkipForeColorOverride = False
        MarketPriceLabel.TabIndex = 29
        MarketPriceLabel.Text = a.fn.퀮큫()
        '
        'lblOrderType
        '
        lblOrderType.AutoSize = True
        lblOrderType.BackColor = System.Drawing.SystemColors.Control
        lblOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblOrderType.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblOrderType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblOrderType.Location = New System.Drawing.Point(550, 43)
        lblOrderType.Name = a.fn.퀵큔()
        lblOrderType.Size = New System.Drawing.Size(33, 13)
        lblOrderType.SkipBackColorOverride = False
        lblOrderType.SkipFontOverride = True
        lblOrderType.SkipForeColorOverride = False
        lblOrderType.TabIndex = 31
        lblOrderType.Text = a.fn.쿼큷()
        '
        'LTPLabel
        '
        LTPLabel.AutoSize = True
        LTPLabel.BackColor = System.Drawing.SystemColors.Control
        LTPLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        LTPLabel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        LTPLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        LTPLabel.Location = New System.Drawing.Point(687, 43)
        LTPLabel.Name = a.fn.퀮큸()
        LTPLabel.Size = New System.Drawing.Size(82, 13)
        LTPLabel.SkipBackColorOverride = False
        LTPLabel.SkipFontOverride = True
        LTPLabel.SkipForeColorOverride = False
        LTPLabel.TabIndex = 33
        LTPLabel.Text = a.fn.큸큚()
        '
        'lblContractValue
        '
        lblContractValue.AutoSize = True
        lblContractValue.BackColor = System.Drawing.SystemColors.Control
        lblContractValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblContractValue.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblContractValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblContractValue.Location = New System.Drawing.Point(809, 43)
        lblContractValue.Name = a.fn.퀮퀪()
        lblContractValue.Size = New System.Drawing.Size(49, 13)
        lblContractValue.SkipBackColorOverride = False
        lblContractValue.SkipFontOverride = True
        lblContractValue.SkipForeColorOverride = False
        lblContractValue.TabIndex = 35
        lblContractValue.Text = a.fn.큓큝()
        '
        'cmbClearger
        '
        cmbClearger.AutoSize = True
        cmbClearger.BackColor = System.Drawing.SystemColors.Control
        cmbClearger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbClearger.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cmbClearger.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        cmbClearger.Location = New System.Drawing.Point(80, 3)
        cmbClearger.Name = a.fn.퀈큳()
        cmbClearger.Size = New System.Drawing.Size(40, 13)
        cmbClearger.SkipBackColorOverride = False
        cmbClearger.SkipFontOverride = True
        cmbClearger.SkipForeColorOverride = False
        cmbClearger.TabIndex = 2
        cmbClearger.Text = a.fn.큵큑()
        '
        'cmbCDBuySell
        '
        cmbCDBuySell.BackColor = System.Drawing.Color.White
        cmbCDBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbCDBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbCDBuySell.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        cmbCDBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        cmbCDBuySell.IS_ReadOnly = False
        cmbCDBuySell.Location = New System.Drawing.Point(80, 19)
        cmbCDBuySell.Name = a.fn.퀈퀽()
        cmbCDBuySell.Size = New System.Drawing.Size(91, 21)
        cmbCDBuySell.TabIndex = 3
        '
        'lblExpiry
        '
        lblExpiry.AutoSize = True
        lblExpiry.BackColor = System.Drawing.SystemColors.Control
        lblExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblExpiry.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        lblExpiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblExpiry.Location = New System.Drawing.Point(315, 43)
        lblExpiry.Name = a.fn.퀮퀢()
        lblExpiry.Size = New System.Drawing.Size(56, 13)
        lblExpiry.SkipBackColorOverride = False
        lblExpiry.SkipFontOverride = True
        lblExpiry.SkipForeColorOverride = False
        lblExpiry.TabIndex = 26
        lblExpiry.Text = a.fn.퀮퀊()
        '
        'cmpPanelSLTP
        '
        cmpPanelSLTP.BackColor = System.Drawing.SystemColors.Control
        cmpPanelSLTP.Controls.Add(BackOffice)
        cmpPanelSLTP.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        cmpPanelSLTP.ForeColor = System.Drawing.SystemColors.ControlText
        cmpPanelSLTP.Location = New System.Drawing.Point(486, 59)
        cmpPanelSLTP.Name = a.fn.퀮퀥()
        cmpPanelSLTP.Size = New System.Drawing.Size(182, 21)
        cmpPanelSLTP.SkipBackColorOverride = False
        cmpPanelSLTP.SkipForeColorOverride = False
        cmpPanelSLTP.TabIndex = 32
        '
        'btnCancel
        '
        btnCancel.ChangeBackGroundImageAtRunTime = False
        btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnCancel.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnCancel.ForeColor = System.Drawing.Color.White
        btnCancel.Location = New System.Drawing.Point(967, 53)
        btnCancel.Name = a.fn.퀡퀜()
        btnCancel.OverrideForeColor = False
        btnCancel.Size = New System.Drawing.Size(67, 29)
        btnCancel.TabIndex = 55
        btnCancel.Text = a.fn.퀕퀮()
        btnCancel.Visible = True
        btnCancel.UseVisualStyleBackColor = False
        '
        'BuySellFuturesControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(btnCancel)
        Me.Controls.Add(cmpPanelSLTP)
        Me.Controls.Add(lblExpiry)
        Me.Controls.Add(cmbCDBuySell)
        Me.Controls.Add(cmbClearger)
        Me.Controls.Add(lblContractValue)
        Me.Controls.Add(LTPLabel)
        Me.Controls.Add(lblOrderType)
        Me.Controls.Add(MarketPriceLabel)
        Me.Controls.Add(AverageQtyLabel)
        Me.Controls.Add(TotalValueLabel)
        Me.Controls.Add(AccountLedgerBalanceLabel)
        Me.Controls.Add(LotSizeLabel)
        Me.Controls.Add(QtyContractsLabel)
        Me.Controls.Add(DisclosedQuantityLabel)
        Me.Controls.Add(StopLossPriceLabel)
        Me.Controls.Add(GoodTillLabel)
        Me.Controls.Add(lblCDOrdQty)
        Me.Controls.Add(lblCDPrice)
        Me.Controls.Add(lblCDTotalQty)
        Me.Controls.Add(lblCDTotalValue)
        Me.Controls.Add(lblCDAvgPrice)
        Me.Controls.Add(lblCDMarketPriceDiff)
        Me.Controls.Add(lblBackOfficeID)
        Me.Controls.Add(lblRollOver)
        Me.Controls.Add(cmbCDOrderType)
        Me.Controls.Add(txtCDOrdQty)
        Me.Controls.Add(NumberBox1)
        Me.Controls.Add(txtPrice)
        Me.Controls.Add(txtCDTotalQty)
        Me.Controls.Add(txtTotalValue)
        Me.Controls.Add(txtAvgPrice)
        Me.Controls.Add(txtCDAccountID)
        Me.Controls.Add(txtCDQty)
        Me.Controls.Add(cmpBtnSubmitOrder)
        Me.Controls.Add(cmpBtnModify)
        Me.Controls.Add(txtCDOrderValidity)
        Me.Controls.Add(cmpContractSelector)
        Me.Controls.Add(cmbCDProClient)
        Me.Controls.Add(dtpGoodTillDate)
        Me.Controls.Add(cmbCDInstitutional)
        Me.Controls.Add(cmbCDTimeCondition)
        Me.Controls.Add(ExchageMarginGroup)
        Me.Controls.Add(cmbCDLocation)
        Me.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = a.fn.퀮퀨()
        Me.Size = New System.Drawing.Size(1036, 90)
        Me.SkipOverride = True
        Me.cmpPanelSLTP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents cmpPanelSLTP As cmpPanel
    Friend WithEvents AccountLedgerBalanceLabel As GUI.cmpLabel
    Friend WithEvents AverageQtyLabel As GUI.cmpLabel
    Friend WithEvents bgwMarginCal As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmbCDBuySell As GUI.cmpCombobox
    Friend WithEvents cmbCDInstitutional As GUI.cmpCombobox
    Friend WithEvents cmbCDLocation As GUI.cmpCombobox
    Friend WithEvents cmbCDOrderType As GUI.cmpCombobox
    Friend WithEvents cmbCDProClient As GUI.cmpCombobox
    Friend WithEvents cmbCDTimeCondition As GUI.cmpCombobox
    Friend WithEvents cmbClearger As GUI.cmpLabel
    Friend WithEvents cmpBtnModify As GUI.cmpButton
    Friend WithEvents cmpBtnSubmitOrder As GUI.cmpButton
    Friend WithEvents cmpContractSelector As ContractSelector.ContractSelector
    Friend WithEvents DisclosedQuantityLabel As GUI.cmpLabel
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ExchageMarginGroup As GUI.cmpCombobox
    Friend WithEvents GoodTillLabel As GUI.cmpLabel
    Friend WithEvents lblBackOfficeID As GUI.cmpLabel
    Friend WithEvents lblCDAvgPrice As GUI.cmpLabel
    Friend WithEvents lblCDMarketPriceDiff As GUI.cmpLabel
    Friend WithEvents lblCDOrdQty As GUI.cmpLabel
    Friend WithEvents lblCDPrice As GUI.cmpLabel
    Friend WithEvents lblCDTotalQty As GUI.cmpLabel
    Friend WithEvents lblCDTotalValue As GUI.cmpLabel
    Friend WithEvents lblContractValue As GUI.cmpLabel
    Friend WithEvents lblExpiry As GUI.cmpLabel
    Friend WithEvents lblOrderType As GUI.cmpLabel
    Friend WithEvents lblRollOver As GUI.cmpLabel
    Friend WithEvents LotSizeLabel As GUI.cmpLabel
    Friend WithEvents LTPLabel As GUI.cmpLabel
    Friend WithEvents MarketPriceLabel As GUI.cmpLabel
    Friend WithEvents NumberBox1 As GUI.cmpCombobox
    Friend WithEvents QtyContractsLabel As GUI.cmpLabel
    Friend WithEvents StopLossPriceLabel As GUI.cmpLabel
    Friend WithEvents TotalValueLabel As GUI.cmpLabel
    Friend WithEvents txtAvgPrice As GUI.cmpTextbox
    Friend WithEvents txtCDAccountID As GUI.cmpTextbox
    Friend WithEvents txtCDOrderValidity As GUI.cmpTextbox
    Friend WithEvents txtCDOrdQty As GUI.cmpTextbox
    Friend WithEvents txtCDQty As GUI.cmpTextbox
    Friend WithEvents txtCDTotalQty As GUI.cmpTextbox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtTotalValue As GUI.cmpTextbox
End Class
End Namespace
