Partial Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.buttonSave = New GUI.cmpButton(Me.components)
        Me.buttonCancel = New GUI.cmpButton(Me.components)
        Me.buttonCancelModification = New GUI.cmpButton(Me.components)
        Me.panelLeftBulkOrderMain1 = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.buttonRight_BuyIntraDay = New GUI.cmpLabel(Me.components)
        Me.cbIntraday = New GUI.cmpCheckbox(Me.components)
        Me.comboBox_QTY_Condition = New GUI.cmpCombobox(Me.components)
        Me.textBox_QTY_Value = New GUI.cmpTextbox(Me.components)
        Me.vSearchBuyIndividual = New GUI.cmpLabel(Me.components)
        Me.cmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.vCombo_AddOrderForInstrumentType1 = New GUI.cmpCombobox(Me.components)
        Me.SearchControlProduct = New SearchControl.SearchControl
        Me.TableLayoutPanel_SearchLeft = New GUI.cmpPanel(Me.components)
        Me.m_txtPrice = New GUI.cmpTextbox(Me.components)
        Me.lblBuySell = New System.Windows.Forms.Label
        Me.lblOF_IP_AMO = New System.Windows.Forms.Label
        Me.lblLabelCaption = New System.Windows.Forms.Label
        Me.cmpButton_Disc = New GUI.cmpButton(Me.components)
        Me.cmpButton_GTC = New GUI.cmpButton(Me.components)
        Me.cmpButton_GTD = New GUI.cmpButton(Me.components)
        Me.cmpButton_AVGADJ = New GUI.cmpButton(Me.components)
        Me.VirtualListFast1 = New InheritedList.InheritedVirtualListfast
        Me.panelRight = New GUI.cmpPanel(Me.components)
        Me.cmpPanelLeft_Right = New GUI.cmpPanel(Me.components)
        Me.m_Filler = New InheritedList.InheritedVirtualListfast
        Me.cmpPanelBottom = New GUI.cmpPanel(Me.components)
        Me.m_Label_ColumnSearchAndSort = New System.Windows.Forms.Label
        Me.SplitterMain = New System.Windows.Forms.Splitter
        Me.m_panelEmpty = New GUI.cmpPanel(Me.components)
        Me.largeMsgStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.smallMsgStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.userStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.OF_IP_AMO_StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.posCashStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.panelLeftBulkOrderMain1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel_SearchLeft.SuspendLayout()
        CType(Me.VirtualListFast1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelRight.SuspendLayout()
        Me.cmpPanelLeft_Right.SuspendLayout()
        CType(Me.m_Filler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmpPanelBottom.SuspendLayout()
        Me.m_panelEmpty.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonSave
        '
        Me.buttonSave.ChangeBackGroundImageAtRunTime = False
        Me.buttonSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.buttonSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.buttonSave.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.buttonSave.Location = New System.Drawing.Point(0, 0)
        Me.buttonSave.Name = "buttonSave"
        Me.buttonSave.OverrideForeColor = False
        Me.buttonSave.Size = New System.Drawing.Size(65, 25)
        Me.buttonSave.TabIndex = 0
        Me.buttonSave.Text = "Save"
        '
        'buttonCancel
        '
        Me.buttonCancel.ChangeBackGroundImageAtRunTime = False
        Me.buttonCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.buttonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.buttonCancel.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.buttonCancel.Location = New System.Drawing.Point(325, 0)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.OverrideForeColor = False
        Me.buttonCancel.Size = New System.Drawing.Size(65, 25)
        Me.buttonCancel.TabIndex = 5
        Me.buttonCancel.Text = "Close"
        '
        'buttonCancelModification
        '
        Me.buttonCancelModification.ChangeBackGroundImageAtRunTime = False
        Me.buttonCancelModification.Dock = System.Windows.Forms.DockStyle.Left
        Me.buttonCancelModification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.buttonCancelModification.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.buttonCancelModification.Location = New System.Drawing.Point(260, 0)
        Me.buttonCancelModification.Name = "buttonCancelModification"
        Me.buttonCancelModification.OverrideForeColor = False
        Me.buttonCancelModification.Size = New System.Drawing.Size(65, 25)
        Me.buttonCancelModification.TabIndex = 4
        Me.buttonCancelModification.Text = "Clear"
        '
        'panelLeftBulkOrderMain1
        '
        Me.panelLeftBulkOrderMain1.AutoScroll = True
        Me.panelLeftBulkOrderMain1.Controls.Add(Me.TableLayoutPanel5)
        Me.panelLeftBulkOrderMain1.Controls.Add(Me.SearchControlProduct)
        Me.panelLeftBulkOrderMain1.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelLeftBulkOrderMain1.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.panelLeftBulkOrderMain1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelLeftBulkOrderMain1.Location = New System.Drawing.Point(0, 0)
        Me.panelLeftBulkOrderMain1.Name = "panelLeftBulkOrderMain1"
        Me.panelLeftBulkOrderMain1.Size = New System.Drawing.Size(245, 483)
        Me.panelLeftBulkOrderMain1.SkipBackColorOverride = True
        Me.panelLeftBulkOrderMain1.SkipForeColorOverride = True
        Me.panelLeftBulkOrderMain1.TabIndex = 0
        Me.panelLeftBulkOrderMain1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.ColorConstants.BrokerCodeColor.Red, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Green, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Blue, Byte), Integer))
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.buttonRight_BuyIntraDay, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cbIntraday, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.comboBox_QTY_Condition, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.textBox_QTY_Value, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.vSearchBuyIndividual, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cmpLabel5, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.vCombo_AddOrderForInstrumentType1, 1, 1)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(9, 327)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(223, 100)
        Me.TableLayoutPanel5.TabIndex = 19
        '
        'buttonRight_BuyIntraDay
        '
        Me.buttonRight_BuyIntraDay.AutoSize = True
        Me.buttonRight_BuyIntraDay.BackColor = System.Drawing.SystemColors.Control
        Me.buttonRight_BuyIntraDay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonRight_BuyIntraDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.buttonRight_BuyIntraDay.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.buttonRight_BuyIntraDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.buttonRight_BuyIntraDay.Location = New System.Drawing.Point(3, 0)
        Me.buttonRight_BuyIntraDay.Name = "buttonRight_BuyIntraDay"
        Me.buttonRight_BuyIntraDay.Size = New System.Drawing.Size(60, 25)
        Me.buttonRight_BuyIntraDay.SkipBackColorOverride = False
        Me.buttonRight_BuyIntraDay.SkipFontOverride = False
        Me.buttonRight_BuyIntraDay.SkipForeColorOverride = False
        Me.buttonRight_BuyIntraDay.TabIndex = 12
        Me.buttonRight_BuyIntraDay.Text = "IntraDay"
        Me.buttonRight_BuyIntraDay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.buttonRight_BuyIntraDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.ColorConstants.BrokerCodeColor.Red, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Green, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Blue, Byte), Integer))
        '
        'cbIntraday
        '
        Me.cbIntraday.BackColor = System.Drawing.SystemColors.Control
        Me.cbIntraday.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbIntraday.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.cbIntraday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbIntraday.Location = New System.Drawing.Point(69, 78)
        Me.cbIntraday.Name = "cbIntraday"
        Me.cbIntraday.Size = New System.Drawing.Size(151, 19)
        Me.cbIntraday.SkipBackColorOverride = False
        Me.cbIntraday.SkipFontOverride = False
        Me.cbIntraday.SkipForeColorOverride = False
        Me.cbIntraday.TabIndex = 18
        Me.cbIntraday.Text = "$"
        Me.cbIntraday.UseVisualStyleBackColor = False
        Me.cbIntraday.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.ColorConstants.BrokerCodeColor.Red, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Green, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Blue, Byte), Integer))
        '
        'comboBox_QTY_Condition
        '
        Me.comboBox_QTY_Condition.BackColor = System.Drawing.Color.White
        Me.comboBox_QTY_Condition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.comboBox_QTY_Condition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBox_QTY_Condition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.comboBox_QTY_Condition.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.comboBox_QTY_Condition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comboBox_QTY_Condition.IS_ReadOnly = False
        Me.comboBox_QTY_Condition.Location = New System.Drawing.Point(69, 3)
        Me.comboBox_QTY_Condition.Name = "comboBox_QTY_Condition"
        Me.comboBox_QTY_Condition.Size = New System.Drawing.Size(151, 21)
        Me.comboBox_QTY_Condition.TabIndex = 13
        '
        'textBox_QTY_Value
        '
        Me.textBox_QTY_Value.BackColor = System.Drawing.Color.White
        Me.textBox_QTY_Value.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textBox_QTY_Value.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textBox_QTY_Value.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.textBox_QTY_Value.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textBox_QTY_Value.Location = New System.Drawing.Point(69, 53)
        Me.textBox_QTY_Value.Name = "textBox_QTY_Value"
        Me.textBox_QTY_Value.Size = New System.Drawing.Size(151, 20)
        Me.textBox_QTY_Value.TabIndex = 17
        '
        'vSearchBuyIndividual
        '
        Me.vSearchBuyIndividual.AutoSize = True
        Me.vSearchBuyIndividual.BackColor = System.Drawing.SystemColors.Control
        Me.vSearchBuyIndividual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vSearchBuyIndividual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.vSearchBuyIndividual.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.vSearchBuyIndividual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.vSearchBuyIndividual.Location = New System.Drawing.Point(3, 25)
        Me.vSearchBuyIndividual.Name = "vSearchBuyIndividual"
        Me.vSearchBuyIndividual.Size = New System.Drawing.Size(60, 25)
        Me.vSearchBuyIndividual.SkipBackColorOverride = False
        Me.vSearchBuyIndividual.SkipFontOverride = False
        Me.vSearchBuyIndividual.SkipForeColorOverride = False
        Me.vSearchBuyIndividual.TabIndex = 14
        Me.vSearchBuyIndividual.Text = "Buy/Sell "
        Me.vSearchBuyIndividual.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.vSearchBuyIndividual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.ColorConstants.BrokerCodeColor.Red, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Green, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Blue, Byte), Integer))
        '
        'cmpLabel5
        '
        Me.cmpLabel5.AutoSize = True
        Me.cmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel5.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.cmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel5.Location = New System.Drawing.Point(3, 50)
        Me.cmpLabel5.Name = "cmpLabel5"
        Me.cmpLabel5.Size = New System.Drawing.Size(60, 25)
        Me.cmpLabel5.SkipBackColorOverride = False
        Me.cmpLabel5.SkipFontOverride = False
        Me.cmpLabel5.SkipForeColorOverride = False
        Me.cmpLabel5.TabIndex = 16
        Me.cmpLabel5.Text = "Quantity"
        Me.cmpLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmpLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.ColorConstants.BrokerCodeColor.Red, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Green, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Blue, Byte), Integer))
        '
        'vCombo_AddOrderForInstrumentType1
        '
        Me.vCombo_AddOrderForInstrumentType1.BackColor = System.Drawing.Color.White
        Me.vCombo_AddOrderForInstrumentType1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vCombo_AddOrderForInstrumentType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vCombo_AddOrderForInstrumentType1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.vCombo_AddOrderForInstrumentType1.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.vCombo_AddOrderForInstrumentType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.vCombo_AddOrderForInstrumentType1.IS_ReadOnly = False
        Me.vCombo_AddOrderForInstrumentType1.Location = New System.Drawing.Point(69, 28)
        Me.vCombo_AddOrderForInstrumentType1.Name = "vCombo_AddOrderForInstrumentType1"
        Me.vCombo_AddOrderForInstrumentType1.Size = New System.Drawing.Size(151, 21)
        Me.vCombo_AddOrderForInstrumentType1.TabIndex = 15
        '
        'SearchControlProduct
        '
        Me.SearchControlProduct.Account = FasTradeConstants.FFO
        Me.SearchControlProduct.Aggregate = False
        Me.SearchControlProduct.AutoSize = True
        Me.SearchControlProduct.BackColor = System.Drawing.SystemColors.Control
        Me.SearchControlProduct.DisableBuyIntra = True
        Me.SearchControlProduct.DisableFields = True
        Me.SearchControlProduct.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.SearchControlProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchControlProduct.Group = True
        Me.SearchControlProduct.Individual = False
        Me.SearchControlProduct.Location = New System.Drawing.Point(0, 0)
        Me.SearchControlProduct.LoginDetails = Nothing
        Me.SearchControlProduct.Name = "SearchControlProduct"
        Me.SearchControlProduct.SelectedAccount = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedBuySell = FasTradeConstants.vbNullString
        Me.SearchControlProduct.SelectedDisplayExpiryDate = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedDisplayStrikePrice = FasTradeConstants.FFO
        Me.SearchControlProduct.selectedExchange = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedExchangeId = FasTradeConstants.vbNullString
        Me.SearchControlProduct.SelectedId = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedInstrumentName = FasTradeConstants.FFO
        Me.SearchControlProduct.selectedMarket = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedMarketId = FasTradeConstants.vbNullString
        Me.SearchControlProduct.SelectedOptionType = FasTradeConstants.FFO
        Me.SearchControlProduct.selectedSegment = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedSegmentId = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedSeries = FasTradeConstants.FFO
        Me.SearchControlProduct.SelectedSymbol = FasTradeConstants.FFO
        Me.SearchControlProduct.ShowAccount = True
        Me.SearchControlProduct.ShowAggregate = False
        Me.SearchControlProduct.ShowBackOfficeNProfile = True
        Me.SearchControlProduct.ShowBuySell = True
        Me.SearchControlProduct.ShowDeliverySegments = False
        Me.SearchControlProduct.ShowExchange = True
        Me.SearchControlProduct.ShowExpiryDate = True
        Me.SearchControlProduct.ShowId = False
        Me.SearchControlProduct.ShowInstrumentType = True
        Me.SearchControlProduct.ShowIntraDay = True
        Me.SearchControlProduct.ShowIntraDayBuySell = True
        Me.SearchControlProduct.ShowMarket = False
        Me.SearchControlProduct.ShowOptionType = True
        Me.SearchControlProduct.ShowProfile = False
        Me.SearchControlProduct.ShowSegment = True
        Me.SearchControlProduct.ShowSeries = True
        Me.SearchControlProduct.ShowStrikePrice = True
        Me.SearchControlProduct.ShowSymbol = True
        Me.SearchControlProduct.ShowUserTypeSelection = True
        Me.SearchControlProduct.Size = New System.Drawing.Size(250, 544)
        Me.SearchControlProduct.SkipOverride = False
        Me.SearchControlProduct.TabIndex = 0
        '
        'TableLayoutPanel_SearchLeft
        '
        Me.TableLayoutPanel_SearchLeft.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.m_txtPrice)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.lblBuySell)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.lblOF_IP_AMO)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.lblLabelCaption)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.cmpButton_Disc)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.buttonCancel)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.buttonCancelModification)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.cmpButton_GTC)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.cmpButton_GTD)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.cmpButton_AVGADJ)
        Me.TableLayoutPanel_SearchLeft.Controls.Add(Me.buttonSave)
        Me.TableLayoutPanel_SearchLeft.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_SearchLeft.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.TableLayoutPanel_SearchLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableLayoutPanel_SearchLeft.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_SearchLeft.Name = "TableLayoutPanel_SearchLeft"
        Me.TableLayoutPanel_SearchLeft.Size = New System.Drawing.Size(987, 25)
        Me.TableLayoutPanel_SearchLeft.SkipBackColorOverride = False
        Me.TableLayoutPanel_SearchLeft.SkipForeColorOverride = False
        Me.TableLayoutPanel_SearchLeft.TabIndex = 0
        '
        'm_txtPrice
        '
        Me.m_txtPrice.BackColor = System.Drawing.Color.White
        Me.m_txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_txtPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.m_txtPrice.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!)
        Me.m_txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.m_txtPrice.Location = New System.Drawing.Point(502, 0)
        Me.m_txtPrice.Name = "m_txtPrice"
        Me.m_txtPrice.Size = New System.Drawing.Size(85, 20)
        Me.m_txtPrice.TabIndex = 19
        '
        'lblBuySell
        '
        Me.lblBuySell.AutoSize = True
        Me.lblBuySell.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuySell.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySell.Font = New System.Drawing.Font(FasTradeConstants.FontName, 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySell.Location = New System.Drawing.Point(455, 0)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(47, 18)
        Me.lblBuySell.TabIndex = 18
        Me.lblBuySell.Text = "BuySell"
        '
        'lblOF_IP_AMO
        '
        Me.lblOF_IP_AMO.AutoSize = True
        Me.lblOF_IP_AMO.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOF_IP_AMO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.ColorConstants.BrokerCodeColor.Red, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Green, Byte), Integer), CType(CType(Global.ColorConstants.BrokerCodeColor.Blue, Byte), Integer))
        Me.lblOF_IP_AMO.Location = New System.Drawing.Point(455, 0)
        Me.lblOF_IP_AMO.Name = "lblOF_IP_AMO"
        Me.lblOF_IP_AMO.Size = New System.Drawing.Size(331, 13)
        Me.lblOF_IP_AMO.TabIndex = 17
        Me.lblOF_IP_AMO.Text = "You may set order exchange profile to book or modify Off-line Orders/AMO/I.P Orde" & _
            "r(s)"
        Me.lblOF_IP_AMO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLabelCaption
        '
        Me.lblLabelCaption.AutoSize = True
        Me.lblLabelCaption.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblLabelCaption.Location = New System.Drawing.Point(786, 0)
        Me.lblLabelCaption.Name = "lblLabelCaption"
        Me.lblLabelCaption.Size = New System.Drawing.Size(201, 13)
        Me.lblLabelCaption.TabIndex = 15
        Me.lblLabelCaption.Text = "* Only top 500 order caption shown."
        Me.lblLabelCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmpButton_Disc
        '
        Me.cmpButton_Disc.ChangeBackGroundImageAtRunTime = False
        Me.cmpButton_Disc.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmpButton_Disc.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpButton_Disc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpButton_Disc.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpButton_Disc.Location = New System.Drawing.Point(390, 0)
        Me.cmpButton_Disc.Name = "cmpButton_Disc"
        Me.cmpButton_Disc.OverrideForeColor = False
        Me.cmpButton_Disc.Size = New System.Drawing.Size(65, 25)
        Me.cmpButton_Disc.TabIndex = 6
        Me.cmpButton_Disc.Text = "Disc. Qty"
        '
        'cmpButton_GTC
        '
        Me.cmpButton_GTC.ChangeBackGroundImageAtRunTime = False
        Me.cmpButton_GTC.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpButton_GTC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpButton_GTC.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpButton_GTC.Location = New System.Drawing.Point(195, 0)
        Me.cmpButton_GTC.Name = "cmpButton_GTC"
        Me.cmpButton_GTC.OverrideForeColor = False
        Me.cmpButton_GTC.Size = New System.Drawing.Size(65, 25)
        Me.cmpButton_GTC.TabIndex = 3
        Me.cmpButton_GTC.Text = "Mkt/Limit"
        Me.cmpButton_GTC.Visible = False
        '
        'cmpButton_GTD
        '
        Me.cmpButton_GTD.ChangeBackGroundImageAtRunTime = False
        Me.cmpButton_GTD.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpButton_GTD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpButton_GTD.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpButton_GTD.Location = New System.Drawing.Point(130, 0)
        Me.cmpButton_GTD.Name = "cmpButton_GTD"
        Me.cmpButton_GTD.OverrideForeColor = False
        Me.cmpButton_GTD.Size = New System.Drawing.Size(65, 25)
        Me.cmpButton_GTD.TabIndex = 2
        Me.cmpButton_GTD.Text = "Sel.All"
        Me.cmpButton_GTD.Visible = False
        '
        'cmpButton_AVGADJ
        '
        Me.cmpButton_AVGADJ.ChangeBackGroundImageAtRunTime = False
        Me.cmpButton_AVGADJ.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpButton_AVGADJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpButton_AVGADJ.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpButton_AVGADJ.Location = New System.Drawing.Point(65, 0)
        Me.cmpButton_AVGADJ.Name = "cmpButton_AVGADJ"
        Me.cmpButton_AVGADJ.OverrideForeColor = False
        Me.cmpButton_AVGADJ.Size = New System.Drawing.Size(65, 25)
        Me.cmpButton_AVGADJ.TabIndex = 1
        Me.cmpButton_AVGADJ.Text = "Clear All"
        '
        'VirtualListFast1
        '
        Me.VirtualListFast1.AllowColumnReorder = True
        Me.VirtualListFast1.AllowTextFileSaveOption = False
        Me.VirtualListFast1.AutoAdjustSize = False
        Me.VirtualListFast1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.VirtualListFast1.CheckBoxes = False
        Me.VirtualListFast1.ColumnsChanged = True
        Me.VirtualListFast1.ControlIndex = CType(1, Short)
        Me.VirtualListFast1.DisableRightClick = True
        Me.VirtualListFast1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VirtualListFast1.FetchNSaveToZALRORO = False
        Me.VirtualListFast1.Font = New System.Drawing.Font(Global.My.Resources.Constants.FontName, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.VirtualListFast1.ForeColor = System.Drawing.Color.Black
        Me.VirtualListFast1.FullRowSelect = True
        Me.VirtualListFast1.HideSelection = False
        Me.VirtualListFast1.IsCollapsed = False
        Me.VirtualListFast1.IsSkipOverrideBackColor = False
        Me.VirtualListFast1.IsSkipOverrideFont = False
        Me.VirtualListFast1.IsSkipOverrideForeColor = False
        Me.VirtualListFast1.IsTotalIncluded = False
        Me.VirtualListFast1.LabelEdit = True
        Me.VirtualListFast1.Location = New System.Drawing.Point(0, 0)
        Me.VirtualListFast1.MaxID = CType(0, Long)
        Me.VirtualListFast1.MaxIdColumnIndex = 0
        Me.VirtualListFast1.MaxIdColumnName = Nothing
        Me.VirtualListFast1.Name = "VirtualListFast1"
        Me.VirtualListFast1.OverlayText.TextColor = System.Drawing.Color.Red
        Me.VirtualListFast1.OverriddeFont = Nothing
        Me.VirtualListFast1.RetainListViewEvenAfterClosingForm = False
        Me.VirtualListFast1.RowIndexOfTotals = -1
        Me.VirtualListFast1.SaveCheckBoxColumn = False
        Me.VirtualListFast1.ScreenId = FasTradeConstants.BulkOrder_Modification
        Me.VirtualListFast1.ShowCommandMenuOnRightClick = True
        Me.VirtualListFast1.ShowContextMenu = True
        Me.VirtualListFast1.ShowGetColumnsWidth = False
        Me.VirtualListFast1.ShowGroups = False
        Me.VirtualListFast1.ShowImagesOnSubItems = True
        Me.VirtualListFast1.ShowListviewColorSetting = True
        Me.VirtualListFast1.ShowSaveSettings = True
        Me.VirtualListFast1.ShowSaveToTextFile = True
        Me.VirtualListFast1.ShowSelectColumns = True
        Me.VirtualListFast1.Size = New System.Drawing.Size(987, 101)
        Me.VirtualListFast1.stopFlicker = False
        Me.VirtualListFast1.TabIndex = 2
        Me.VirtualListFast1.Title = FasTradeConstants.FFO
        Me.VirtualListFast1.TotalIncluded = False
        Me.VirtualListFast1.UseCompatibleStateImageBehavior = False
        Me.VirtualListFast1.View = System.Windows.Forms.View.Details
        Me.VirtualListFast1.VirtualMode = True
        '
        'panelRight
        '
        Me.panelRight.BackColor = System.Drawing.SystemColors.Control
        Me.panelRight.Controls.Add(Me.cmpPanelLeft_Right)
        Me.panelRight.Controls.Add(Me.SplitterMain)
        Me.panelRight.Controls.Add(Me.m_panelEmpty)
        Me.panelRight.Controls.Add(Me.TableLayoutPanel_SearchLeft)
        Me.panelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelRight.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.panelRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelRight.Location = New System.Drawing.Point(0, 0)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(987, 483)
        Me.panelRight.SkipBackColorOverride = False
        Me.panelRight.SkipForeColorOverride = False
        Me.panelRight.TabIndex = 1
        '
        'cmpPanelLeft_Right
        '
        Me.cmpPanelLeft_Right.BackColor = System.Drawing.SystemColors.Control
        Me.cmpPanelLeft_Right.Controls.Add(Me.m_Filler)
        Me.cmpPanelLeft_Right.Controls.Add(Me.cmpPanelBottom)
        Me.cmpPanelLeft_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpPanelLeft_Right.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanelLeft_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanelLeft_Right.Location = New System.Drawing.Point(0, 131)
        Me.cmpPanelLeft_Right.Name = "cmpPanelLeft_Right"
        Me.cmpPanelLeft_Right.Size = New System.Drawing.Size(987, 352)
        Me.cmpPanelLeft_Right.SkipBackColorOverride = False
        Me.cmpPanelLeft_Right.SkipForeColorOverride = False
        Me.cmpPanelLeft_Right.TabIndex = 3
        Me.cmpPanelLeft_Right.Visible = False
        '
        'm_Filler
        '
        Me.m_Filler.AllowColumnReorder = True
        Me.m_Filler.AllowTextFileSaveOption = False
        Me.m_Filler.AutoAdjustSize = False
        Me.m_Filler.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.m_Filler.CheckBoxes = False
        Me.m_Filler.ColumnsChanged = True
        Me.m_Filler.ControlIndex = CType(1, Short)
        Me.m_Filler.DisableRightClick = False
        Me.m_Filler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_Filler.FetchNSaveToZALRORO = False
        Me.m_Filler.Font = New System.Drawing.Font(Global.My.Resources.Constants.FontName, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.m_Filler.ForeColor = System.Drawing.Color.Black
        Me.m_Filler.FullRowSelect = True
        Me.m_Filler.HideSelection = False
        Me.m_Filler.IsCollapsed = False
        Me.m_Filler.IsSkipOverrideBackColor = False
        Me.m_Filler.IsSkipOverrideFont = False
        Me.m_Filler.IsSkipOverrideForeColor = False
        Me.m_Filler.IsTotalIncluded = False
        Me.m_Filler.LabelEdit = True
        Me.m_Filler.Location = New System.Drawing.Point(0, 15)
        Me.m_Filler.MaxID = CType(0, Long)
        Me.m_Filler.MaxIdColumnIndex = 0
        Me.m_Filler.MaxIdColumnName = Nothing
        Me.m_Filler.Name = "m_Filler"
        Me.m_Filler.OverlayText.TextColor = System.Drawing.Color.Red
        Me.m_Filler.OverriddeFont = Nothing
        Me.m_Filler.RetainListViewEvenAfterClosingForm = False
        Me.m_Filler.RowIndexOfTotals = -1
        Me.m_Filler.SaveCheckBoxColumn = False
        Me.m_Filler.ScreenId = FasTradeConstants.OFSBulkOrderEntry
        Me.m_Filler.ShowCommandMenuOnRightClick = True
        Me.m_Filler.ShowContextMenu = True
        Me.m_Filler.ShowGetColumnsWidth = False
        Me.m_Filler.ShowGroups = False
        Me.m_Filler.ShowListviewColorSetting = False
        Me.m_Filler.ShowSaveSettings = True
        Me.m_Filler.ShowSaveToTextFile = True
        Me.m_Filler.ShowSelectColumns = True
        Me.m_Filler.Size = New System.Drawing.Size(987, 337)
        Me.m_Filler.stopFlicker = False
        Me.m_Filler.TabIndex = 3
        Me.m_Filler.Title = FasTradeConstants.FFO
        Me.m_Filler.TotalIncluded = False
        Me.m_Filler.UseCompatibleStateImageBehavior = False
        Me.m_Filler.View = System.Windows.Forms.View.Details
        Me.m_Filler.VirtualMode = True
        '
        'cmpPanelBottom
        '
        Me.cmpPanelBottom.BackColor = System.Drawing.SystemColors.Control
        Me.cmpPanelBottom.Controls.Add(Me.m_Label_ColumnSearchAndSort)
        Me.cmpPanelBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmpPanelBottom.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanelBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanelBottom.Location = New System.Drawing.Point(0, 0)
        Me.cmpPanelBottom.Name = "cmpPanelBottom"
        Me.cmpPanelBottom.Size = New System.Drawing.Size(987, 15)
        Me.cmpPanelBottom.SkipBackColorOverride = False
        Me.cmpPanelBottom.SkipForeColorOverride = False
        Me.cmpPanelBottom.TabIndex = 14
        Me.cmpPanelBottom.Visible = False
        '
        'm_Label_ColumnSearchAndSort
        '
        Me.m_Label_ColumnSearchAndSort.AutoSize = True
        Me.m_Label_ColumnSearchAndSort.Dock = System.Windows.Forms.DockStyle.Right
        Me.m_Label_ColumnSearchAndSort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.m_Label_ColumnSearchAndSort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.m_Label_ColumnSearchAndSort.Location = New System.Drawing.Point(841, 0)
        Me.m_Label_ColumnSearchAndSort.Name = "m_Label_ColumnSearchAndSort"
        Me.m_Label_ColumnSearchAndSort.Size = New System.Drawing.Size(146, 13)
        Me.m_Label_ColumnSearchAndSort.TabIndex = 0
        Me.m_Label_ColumnSearchAndSort.Text = "* Quick search and Sort enabled."
        '
        'SplitterMain
        '
        Me.SplitterMain.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitterMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterMain.Location = New System.Drawing.Point(0, 126)
        Me.SplitterMain.Name = "SplitterMain"
        Me.SplitterMain.Size = New System.Drawing.Size(987, 5)
        Me.SplitterMain.TabIndex = 13
        Me.SplitterMain.TabStop = False
        '
        'm_panelEmpty
        '
        Me.m_panelEmpty.BackColor = System.Drawing.SystemColors.Control
        Me.m_panelEmpty.Controls.Add(Me.VirtualListFast1)
        Me.m_panelEmpty.Dock = System.Windows.Forms.DockStyle.Top
        Me.m_panelEmpty.Font = New System.Drawing.Font(FasTradeConstants.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.m_panelEmpty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.m_panelEmpty.Location = New System.Drawing.Point(0, 25)
        Me.m_panelEmpty.Name = "m_panelEmpty"
        Me.m_panelEmpty.Size = New System.Drawing.Size(987, 101)
        Me.m_panelEmpty.SkipBackColorOverride = False
        Me.m_panelEmpty.SkipForeColorOverride = False
        Me.m_panelEmpty.TabIndex = 1
        '
        'largeMsgStatusLabel
        '
        Me.largeMsgStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.largeMsgStatusLabel.Name = "largeMsgStatusLabel"
        Me.largeMsgStatusLabel.Size = New System.Drawing.Size(4, 17)
        '
        'smallMsgStatusLabel
        '
        Me.smallMsgStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.smallMsgStatusLabel.Name = "smallMsgStatusLabel"
        Me.smallMsgStatusLabel.Size = New System.Drawing.Size(4, 17)
        '
        'userStatusLabel
        '
        Me.userStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.userStatusLabel.Name = "userStatusLabel"
        Me.userStatusLabel.Size = New System.Drawing.Size(4, 17)
        '
        'OF_IP_AMO_StatusLabel
        '
        Me.OF_IP_AMO_StatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.OF_IP_AMO_StatusLabel.Name = "OF_IP_AMO_StatusLabel"
        Me.OF_IP_AMO_StatusLabel.Size = New System.Drawing.Size(4, 17)
        '
        'posCashStatusLabel
        '
        Me.posCashStatusLabel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.posCashStatusLabel.Name = "posCashStatusLabel"
        Me.posCashStatusLabel.Size = New System.Drawing.Size(4, 17)
        '
        'frmOFSBulkOrderModificationBook
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(987, 505)
        Me.Controls.Add(Me.panelLeftBulkOrderMain1)
        Me.Controls.Add(Me.panelRight)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = False
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = True
        Me.MyText = FasTradeConstants.OF_Bulk_Modification.vbtoBulkBook
        Me.Name = FasTradeConstants.frmOFSBulkOrderModificationBook
        Me.ShowInTaskbar = False
        Me.Text = FasTradeConstants.OF_Bulk_Modification.vbtoBulkBook
        Me.Controls.SetChildIndex(Me.panelRight, 0)
        Me.Controls.SetChildIndex(Me.panelLeftBulkOrderMain1, 0)
        Me.panelLeftBulkOrderMain1.ResumeLayout(False)
        Me.panelLeftBulkOrderMain1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel_SearchLeft.ResumeLayout(False)
        Me.TableLayoutPanel_SearchLeft.PerformLayout()
        CType(Me.VirtualListFast1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelRight.ResumeLayout(False)
        Me.cmpPanelLeft_Right.ResumeLayout(False)
        CType(Me.m_Filler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmpPanelBottom.ResumeLayout(False)
        Me.cmpPanelBottom.PerformLayout()
        Me.m_panelEmpty.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents OF_IP_AMO_StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SearchControlProduct As SearchControl.SearchControl
    Friend WithEvents SplitterMain As System.Windows.Forms.Splitter
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_SearchLeft As GUI.cmpPanel
    Friend WithEvents VirtualListFast1 As InheritedList.InheritedVirtualListfast
    Friend WithEvents buttonCancel As GUI.cmpButton
    Friend WithEvents buttonCancelModification As GUI.cmpButton
    Friend WithEvents buttonRight_BuyIntraDay As GUI.cmpLabel
    Friend WithEvents buttonSave As GUI.cmpButton
    Friend WithEvents cbIntraday As GUI.cmpCheckbox
    Friend WithEvents cmpButton_AVGADJ As GUI.cmpButton
    Friend WithEvents cmpButton_Disc As GUI.cmpButton
    Friend WithEvents cmpButton_GTC As GUI.cmpButton
    Friend WithEvents cmpButton_GTD As GUI.cmpButton
    Friend WithEvents cmpLabel5 As GUI.cmpLabel
    Friend WithEvents cmpPanelBottom As GUI.cmpPanel
    Friend WithEvents cmpPanelLeft_Right As GUI.cmpPanel
    Friend WithEvents comboBox_QTY_Condition As GUI.cmpCombobox
    Friend WithEvents largeMsgStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblBuySell As System.Windows.Forms.Label
    Friend WithEvents lblLabelCaption As System.Windows.Forms.Label
    Friend WithEvents lblOF_IP_AMO As System.Windows.Forms.Label
    Friend WithEvents m_Filler As InheritedList.InheritedVirtualListfast
    Friend WithEvents m_Label_ColumnSearchAndSort As System.Windows.Forms.Label
    Friend WithEvents m_panelEmpty As GUI.cmpPanel
    Friend WithEvents m_txtPrice As GUI.cmpTextbox
    Friend WithEvents panelLeftBulkOrderMain1 As GUI.cmpPanel
    Friend WithEvents panelRight As GUI.cmpPanel
    Friend WithEvents posCashStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents smallMsgStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents textBox_QTY_Value As GUI.cmpTextbox
    Friend WithEvents userStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents vCombo_AddOrderForInstrumentType1 As GUI.cmpCombobox
    Friend WithEvents vSearchBuyIndividual As GUI.cmpLabel
End Class
