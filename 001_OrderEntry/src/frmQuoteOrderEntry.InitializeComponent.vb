' Lays out the quote entry window by creating each control, setting its font, colours, position
' and tab order, nesting the controls in panels and adding five top-docked panels to the form.
' Layout is suspended on every panel and on the form before any property is set, and resumed only
' at the end, so docking is worked out once rather than after each change. Each SetChildIndex call
' moves its panel to index 0, and top docking places the highest index first. As a result,
' pnlActionButtons sits at y 0, then come the email, criteria and button panels, and
' pnlBottomModifyBtnHolder is last at y 144.
Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    '''<summary>
    '''InitializeComponent() is necessary for the Windows Form Designer
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.lblExchange = New GUI.cmpLabel(components)
        Me.txtToken = New GUI.cmpTextbox(components)
        Me.lblOrderType = New GUI.cmpLabel(components)
        Me.cmbOrderType = New GUI.cmpCombobox(components)
        Me.lblValidity = New GUI.cmpLabel(components)
        Me.cmbValidity = New GUI.cmpCombobox(components)
        Me.lblQuantity = New GUI.cmpLabel(components)
        Me.pnlActionButtons = New GUI.cmpPanel(components)
        Me.pnlBottomButtonHolder = New GUI.cmpPanel(components)
        Me.lblOrderStatus = New System.Windows.Forms.Label
        Me.pnlNavigationButtonHolder = New GUI.cmpPanel(components)
        Me.chkWithStopLoss = New GUI.cmpCheckbox(components)
        Me.pnlSendNotificationEmailTop = New GUI.cmpPanel(components)
        Me.pnlSendNotificationEmailBottom = New GUI.cmpPanel(components)
        Me.chkSendEmail = New GUI.cmpCheckbox(components)
        Me.BackOfficeControl1 = New LoginBackOfficeIdControl.BackOffice
        Me.txtQty = New GUI.cmpTextbox(components)
        Me.txtPrice = New GUI.cmpTextbox(components)
        Me.txtStopLossTriggerPrice = New GUI.cmpTextbox(components)
        Me.txtDisclosedQty = New GUI.cmpTextbox(components)
        Me.lblTradeFlag = New GUI.cmpLabel(components)
        Me.lblStopLossPrice = New GUI.cmpLabel(components)
        Me.lblDiscQty = New GUI.cmpLabel(components)
        Me.lblGoodTillDate = New GUI.cmpLabel(components)
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.pnlContractSelectorHolder = New GUI.cmpPanel(components)
        Me.pnlRadioButtons = New GUI.cmpPanel(components)
        Me.ContractSelector1 = New ContractSelector.ContractSelector
        Me.pnlTokenControls = New GUI.cmpPanel(components)
        Me.txtMinQty = New GUI.AutoCompleteTextBox
        Me.lblMinQty = New GUI.cmpLabel(components)
        Me.txtTriggerPrice = New GUI.cmpTextbox(components)
        Me.lblCriteriaPrice = New GUI.cmpLabel(components)
        Me.pnlCriteriaTriggerPrice = New GUI.cmpPanel(components)
        Me.chkWithTriggerPrice = New GUI.cmpCheckbox(components)
        Me.txtCriteriaPrice = New GUI.cmpTextbox(components)
        Me.lblCriteriaScripSymbol = New GUI.cmpLabel(components)
        Me.txtCriteriaScripSymbol = New GUI.cmpTextbox(components)
        Me.lblCriteriaValidity = New GUI.cmpLabel(components)
        Me.cmbCriteriaValidity = New GUI.cmpCombobox(components)
        Me.lblCriteriaCondition = New GUI.cmpLabel(components)
        Me.btnFind2 = New GUI.cmpButton(components)
        Me.btnClear = New GUI.cmpButton(components)
        Me.btnFind1 = New GUI.cmpButton(components)
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnBuy = New GUI.cmpButton(components)
        Me.pnlBSButtonHolder = New GUI.cmpPanel(components)
        Me.pnlBottomModifyBtnHolder = New GUI.cmpPanel(components)
        Me.LblPortfolio = New System.Windows.Forms.Label
        Me.lblpurchaseprice = New System.Windows.Forms.Label
        Me.btnDone = New GUI.cmpButton(components)
        Me.btnCancelOrder = New GUI.cmpButton(components)
        Me.lblnetposition = New System.Windows.Forms.Label
        Me.lblposition = New System.Windows.Forms.Label
        Me.lblproduct = New System.Windows.Forms.Label
        Me.lblbfavg2 = New System.Windows.Forms.Label
        Me.lblbfavg = New System.Windows.Forms.Label
        Me.lblposition2 = New System.Windows.Forms.Label
        Me.lblqty = New System.Windows.Forms.Label
        Me.lbltrade = New System.Windows.Forms.Label
        Me.lblordertime = New System.Windows.Forms.Label
        Me.lblOrderStatusDetail = New System.Windows.Forms.Label
        Me.lblbfavg1 = New System.Windows.Forms.Label
        Me.lblproduct2 = New System.Windows.Forms.Label
        Me.lblnetposition2 = New System.Windows.Forms.Label
        Me.lblsqoff = New System.Windows.Forms.Label
        Me.lblsl = New System.Windows.Forms.Label
        Me.lblOrderNoHidden = New System.Windows.Forms.Label
        Me.pnlActionButtons.SuspendLayout()
        Me.pnlBottomButtonHolder.SuspendLayout()
        Me.pnlNavigationButtonHolder.SuspendLayout()
        Me.pnlSendNotificationEmailTop.SuspendLayout()
        Me.pnlSendNotificationEmailBottom.SuspendLayout()
        Me.pnlContractSelectorHolder.SuspendLayout()
        Me.pnlRadioButtons.SuspendLayout()
        Me.pnlTokenControls.SuspendLayout()
        Me.pnlCriteriaTriggerPrice.SuspendLayout()
        Me.pnlBSButtonHolder.SuspendLayout()
        Me.pnlBottomModifyBtnHolder.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 292)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(642, 22)
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(0, 2)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(34, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Token"
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(40, 2)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(256, 20)
        Me.txtToken.TabIndex = 0
        Me.txtToken.Text = ""
        '
        'lblOrderType
        '
        Me.lblOrderType.AutoSize = True
        Me.lblOrderType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderType.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderType.Location = New System.Drawing.Point(112, 2)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(41, 16)
        Me.lblOrderType.SkipBackColorOverride = False
        Me.lblOrderType.SkipFontOverride = False
        Me.lblOrderType.SkipForeColorOverride = False
        Me.lblOrderType.TabIndex = 2
        Me.lblOrderType.Text = "Quote"
        '
        'cmbOrderType
        '
        Me.cmbOrderType.BackColor = System.Drawing.Color.White
        Me.cmbOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrderType.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmbOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOrderType.Location = New System.Drawing.Point(64, 0)
        Me.cmbOrderType.Name = "cmbOrderType"
        Me.cmbOrderType.Size = New System.Drawing.Size(64, 21)
        Me.cmbOrderType.TabIndex = 1
        '
        'lblValidity
        '
        Me.lblValidity.AutoSize = True
        Me.lblValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblValidity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValidity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValidity.Location = New System.Drawing.Point(8, 2)
        Me.lblValidity.Name = "lblValidity"
        Me.lblValidity.Size = New System.Drawing.Size(55, 16)
        Me.lblValidity.SkipBackColorOverride = False
        Me.lblValidity.SkipFontOverride = False
        Me.lblValidity.SkipForeColorOverride = False
        Me.lblValidity.TabIndex = 1
        Me.lblValidity.Text = "Qte Type"
        '
        'cmbValidity
        '
        Me.cmbValidity.BackColor = System.Drawing.Color.White
        Me.cmbValidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbValidity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmbValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbValidity.Location = New System.Drawing.Point(208, 0)
        Me.cmbValidity.Name = "cmbValidity"
        Me.cmbValidity.Size = New System.Drawing.Size(96, 21)
        Me.cmbValidity.TabIndex = 2
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity.Location = New System.Drawing.Point(168, 2)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(39, 16)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 8
        Me.lblQuantity.Text = "Valid"
        '
        'pnlActionButtons
        '
        Me.pnlActionButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlActionButtons.Controls.Add(Me.pnlBottomButtonHolder)
        Me.pnlActionButtons.Controls.Add(Me.pnlNavigationButtonHolder)
        Me.pnlActionButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlActionButtons.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlActionButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlActionButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlActionButtons.Name = "pnlActionButtons"
        Me.pnlActionButtons.Size = New System.Drawing.Size(642, 24)
        Me.pnlActionButtons.SkipBackColorOverride = False
        Me.pnlActionButtons.SkipForeColorOverride = False
        Me.pnlActionButtons.TabIndex = 10
        '
        'pnlBottomButtonHolder
        '
        Me.pnlBottomButtonHolder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottomButtonHolder.Controls.Add(Me.cmbOrderType)
        Me.pnlBottomButtonHolder.Controls.Add(Me.lblValidity)
        Me.pnlBottomButtonHolder.Controls.Add(Me.cmbValidity)
        Me.pnlBottomButtonHolder.Controls.Add(Me.lblQuantity)
        Me.pnlBottomButtonHolder.Controls.Add(Me.lblOrderStatus)
        Me.pnlBottomButtonHolder.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBottomButtonHolder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBottomButtonHolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBottomButtonHolder.Location = New System.Drawing.Point(304, 0)
        Me.pnlBottomButtonHolder.Name = "pnlBottomButtonHolder"
        Me.pnlBottomButtonHolder.Size = New System.Drawing.Size(568, 24)
        Me.pnlBottomButtonHolder.SkipBackColorOverride = False
        Me.pnlBottomButtonHolder.SkipForeColorOverride = False
        Me.pnlBottomButtonHolder.TabIndex = 0
        '
        'lblOrderStatus
        '
        Me.lblOrderStatus.AutoSize = True
        Me.lblOrderStatus.BackColor = System.Drawing.Color.Red
        Me.lblOrderStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderStatus.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblOrderStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderStatus.Location = New System.Drawing.Point(344, 0)
        Me.lblOrderStatus.Name = "lblOrderStatus"
        Me.lblOrderStatus.Size = New System.Drawing.Size(110, 16)
        Me.lblOrderStatus.TabIndex = 29
        Me.lblOrderStatus.Text = "Order Rejected"
        '
        'pnlNavigationButtonHolder
        '
        Me.pnlNavigationButtonHolder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlNavigationButtonHolder.Controls.Add(Me.txtToken)
        Me.pnlNavigationButtonHolder.Controls.Add(Me.lblExchange)
        Me.pnlNavigationButtonHolder.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlNavigationButtonHolder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlNavigationButtonHolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlNavigationButtonHolder.Location = New System.Drawing.Point(0, 0)
        Me.pnlNavigationButtonHolder.Name = "pnlNavigationButtonHolder"
        Me.pnlNavigationButtonHolder.Size = New System.Drawing.Size(304, 24)
        Me.pnlNavigationButtonHolder.SkipBackColorOverride = False
        Me.pnlNavigationButtonHolder.SkipForeColorOverride = False
        Me.pnlNavigationButtonHolder.TabIndex = 11
        '
        'chkWithStopLoss
        '
        Me.chkWithStopLoss.BackColor = System.Drawing.SystemColors.Control
        Me.chkWithStopLoss.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkWithStopLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWithStopLoss.Location = New System.Drawing.Point(72, -3)
        Me.chkWithStopLoss.Name = "chkWithStopLoss"
        Me.chkWithStopLoss.Size = New System.Drawing.Size(47, 24)
        Me.chkWithStopLoss.SkipBackColorOverride = False
        Me.chkWithStopLoss.SkipFontOverride = False
        Me.chkWithStopLoss.SkipForeColorOverride = False
        Me.chkWithStopLoss.TabIndex = 4
        Me.chkWithStopLoss.Text = "SL"
        '
        'pnlSendNotificationEmailTop
        '
        Me.pnlSendNotificationEmailTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSendNotificationEmailTop.Controls.Add(Me.pnlSendNotificationEmailBottom)
        Me.pnlSendNotificationEmailTop.Controls.Add(Me.pnlContractSelectorHolder)
        Me.pnlSendNotificationEmailTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSendNotificationEmailTop.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSendNotificationEmailTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSendNotificationEmailTop.Location = New System.Drawing.Point(0, 24)
        Me.pnlSendNotificationEmailTop.Name = "pnlSendNotificationEmailTop"
        Me.pnlSendNotificationEmailTop.Size = New System.Drawing.Size(642, 48)
        Me.pnlSendNotificationEmailTop.SkipBackColorOverride = False
        Me.pnlSendNotificationEmailTop.SkipForeColorOverride = False
        Me.pnlSendNotificationEmailTop.TabIndex = 11
        '
        'pnlSendNotificationEmailBottom
        '
        Me.pnlSendNotificationEmailBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.chkSendEmail)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.BackOfficeControl1)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.lblOrderType)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.txtQty)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.txtPrice)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.txtStopLossTriggerPrice)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.txtDisclosedQty)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.lblTradeFlag)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.lblStopLossPrice)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.lblDiscQty)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.lblGoodTillDate)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.chkWithStopLoss)
        Me.pnlSendNotificationEmailBottom.Controls.Add(Me.TextBox4)
        Me.pnlSendNotificationEmailBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSendNotificationEmailBottom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSendNotificationEmailBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSendNotificationEmailBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlSendNotificationEmailBottom.Name = "pnlSendNotificationEmailBottom"
        Me.pnlSendNotificationEmailBottom.Size = New System.Drawing.Size(642, 24)
        Me.pnlSendNotificationEmailBottom.SkipBackColorOverride = False
        Me.pnlSendNotificationEmailBottom.SkipForeColorOverride = False
        Me.pnlSendNotificationEmailBottom.TabIndex = 0
        '
        'chkSendEmail
        '
        Me.chkSendEmail.BackColor = System.Drawing.SystemColors.Control
        Me.chkSendEmail.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkSendEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSendEmail.Location = New System.Drawing.Point(0, -3)
        Me.chkSendEmail.Name = "chkSendEmail"
        Me.chkSendEmail.Size = New System.Drawing.Size(72, 24)
        Me.chkSendEmail.SkipBackColorOverride = False
        Me.chkSendEmail.SkipFontOverride = False
        Me.chkSendEmail.SkipForeColorOverride = False
        Me.chkSendEmail.TabIndex = 24
        Me.chkSendEmail.Text = ""
        '
        'BackOfficeControl1
        '
        Me.BackOfficeControl1.BackColor = System.Drawing.SystemColors.Control
        Me.BackOfficeControl1.CheckInstrumentFlag = False
        Me.BackOfficeControl1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.BackOfficeControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BackOfficeControl1.Location = New System.Drawing.Point(154, 0)
        Me.BackOfficeControl1.LoginDetails = Nothing
        Me.BackOfficeControl1.Name = "BackOfficeControl1"
        Me.BackOfficeControl1.SearchInstitutionalClientsOnly = False
        Me.BackOfficeControl1.ShowAccountPrefix = False
        Me.BackOfficeControl1.Size = New System.Drawing.Size(144, 20)
        Me.BackOfficeControl1.SkipOverride = False
        Me.BackOfficeControl1.TabIndex = 5
        Me.BackOfficeControl1.UserId = 0
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.White
        Me.txtQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQty.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQty.Location = New System.Drawing.Point(327, 0)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(40, 20)
        Me.txtQty.TabIndex = 6
        Me.txtQty.Text = ""
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(415, 0)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(40, 20)
        Me.txtPrice.TabIndex = 7
        Me.txtPrice.Text = ""
        '
        'txtStopLossTriggerPrice
        '
        Me.txtStopLossTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtStopLossTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStopLossTriggerPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtStopLossTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtStopLossTriggerPrice.Location = New System.Drawing.Point(511, 0)
        Me.txtStopLossTriggerPrice.Name = "txtStopLossTriggerPrice"
        Me.txtStopLossTriggerPrice.Size = New System.Drawing.Size(40, 20)
        Me.txtStopLossTriggerPrice.TabIndex = 9
        Me.txtStopLossTriggerPrice.Text = ""
        '
        'txtDisclosedQty
        '
        Me.txtDisclosedQty.BackColor = System.Drawing.Color.White
        Me.txtDisclosedQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedQty.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtDisclosedQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDisclosedQty.Location = New System.Drawing.Point(599, 0)
        Me.txtDisclosedQty.Name = "txtDisclosedQty"
        Me.txtDisclosedQty.Size = New System.Drawing.Size(40, 20)
        Me.txtDisclosedQty.TabIndex = 11
        Me.txtDisclosedQty.Text = ""
        '
        'lblTradeFlag
        '
        Me.lblTradeFlag.AutoSize = True
        Me.lblTradeFlag.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradeFlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeFlag.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblTradeFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradeFlag.Location = New System.Drawing.Point(559, 2)
        Me.lblTradeFlag.Name = "lblTradeFlag"
        Me.lblTradeFlag.Size = New System.Drawing.Size(46, 16)
        Me.lblTradeFlag.SkipBackColorOverride = False
        Me.lblTradeFlag.SkipFontOverride = False
        Me.lblTradeFlag.SkipForeColorOverride = False
        Me.lblTradeFlag.TabIndex = 10
        Me.lblTradeFlag.Text = "Trade"
        '
        'lblStopLossPrice
        '
        Me.lblStopLossPrice.AutoSize = True
        Me.lblStopLossPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblStopLossPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStopLossPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblStopLossPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStopLossPrice.Location = New System.Drawing.Point(303, 2)
        Me.lblStopLossPrice.Name = "lblStopLossPrice"
        Me.lblStopLossPrice.Size = New System.Drawing.Size(22, 16)
        Me.lblStopLossPrice.SkipBackColorOverride = False
        Me.lblStopLossPrice.SkipFontOverride = False
        Me.lblStopLossPrice.SkipForeColorOverride = False
        Me.lblStopLossPrice.TabIndex = 21
        Me.lblStopLossPrice.Text = "Slp"
        '
        'lblDiscQty
        '
        Me.lblDiscQty.AutoSize = True
        Me.lblDiscQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblDiscQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDiscQty.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblDiscQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiscQty.Location = New System.Drawing.Point(375, 2)
        Me.lblDiscQty.Name = "lblDiscQty"
        Me.lblDiscQty.Size = New System.Drawing.Size(47, 16)
        Me.lblDiscQty.SkipBackColorOverride = False
        Me.lblDiscQty.SkipFontOverride = False
        Me.lblDiscQty.SkipForeColorOverride = False
        Me.lblDiscQty.TabIndex = 23
        Me.lblDiscQty.Text = "Disc"
        '
        'lblGoodTillDate
        '
        Me.lblGoodTillDate.AutoSize = True
        Me.lblGoodTillDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGoodTillDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGoodTillDate.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblGoodTillDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGoodTillDate.Location = New System.Drawing.Point(463, 2)
        Me.lblGoodTillDate.Name = "lblGoodTillDate"
        Me.lblGoodTillDate.Size = New System.Drawing.Size(51, 16)
        Me.lblGoodTillDate.SkipBackColorOverride = False
        Me.lblGoodTillDate.SkipFontOverride = False
        Me.lblGoodTillDate.SkipForeColorOverride = False
        Me.lblGoodTillDate.TabIndex = 8
        Me.lblGoodTillDate.Text = "Other"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(160, 0)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 20)
        Me.TextBox4.TabIndex = 25
        Me.TextBox4.Text = ""
        Me.TextBox4.Visible = False
        '
        'pnlContractSelectorHolder
        '
        Me.pnlContractSelectorHolder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContractSelectorHolder.Controls.Add(Me.pnlRadioButtons)
        Me.pnlContractSelectorHolder.Controls.Add(Me.pnlTokenControls)
        Me.pnlContractSelectorHolder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSelectorHolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractSelectorHolder.Location = New System.Drawing.Point(0, 24)
        Me.pnlContractSelectorHolder.Name = "pnlContractSelectorHolder"
        Me.pnlContractSelectorHolder.Size = New System.Drawing.Size(658, 24)
        Me.pnlContractSelectorHolder.SkipBackColorOverride = False
        Me.pnlContractSelectorHolder.SkipForeColorOverride = False
        Me.pnlContractSelectorHolder.TabIndex = 25
        '
        'pnlRadioButtons
        '
        Me.pnlRadioButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRadioButtons.Controls.Add(Me.ContractSelector1)
        Me.pnlRadioButtons.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRadioButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRadioButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlRadioButtons.Name = "pnlRadioButtons"
        Me.pnlRadioButtons.Size = New System.Drawing.Size(800, 24)
        Me.pnlRadioButtons.SkipBackColorOverride = False
        Me.pnlRadioButtons.SkipForeColorOverride = False
        Me.pnlRadioButtons.TabIndex = 1
        '
        'ContractSelector1
        '
        Me.ContractSelector1.BackColor = System.Drawing.SystemColors.Control
        Me.ContractSelector1.ChangeStrikeNOptionOnExpiryDate = True
        Me.ContractSelector1.ContractSelectorResize = False
        Me.ContractSelector1.CurrentToken = 0
        Me.ContractSelector1.DisplayStrikePrice = True
        Me.ContractSelector1.ExpiryDate = ""
        Me.ContractSelector1.ExpiryDates = Nothing
        Me.ContractSelector1.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ContractSelector1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ContractSelector1.InstrumentName = ""
        Me.ContractSelector1.InstrumentNames = Nothing
        Me.ContractSelector1.Location = New System.Drawing.Point(0, -8)
        Me.ContractSelector1.MakeLablesBold = False
        Me.ContractSelector1.Name = "ContractSelector1"
        Me.ContractSelector1.OptionType = ""
        Me.ContractSelector1.SelectFirstExpiryDate = False
        Me.ContractSelector1.ShowExpiryDate = True
        Me.ContractSelector1.ShowInstrumentName = True
        Me.ContractSelector1.ShowMultipleStrikePrice = False
        Me.ContractSelector1.ShowOptionType = True
        Me.ContractSelector1.ShowStrikePrice = True
        Me.ContractSelector1.ShowSymbol = True
        Me.ContractSelector1.Size = New System.Drawing.Size(696, 40)
        Me.ContractSelector1.SkipOverride = False
        Me.ContractSelector1.StrikePrices = Nothing
        Me.ContractSelector1.Symbol = ""
        Me.ContractSelector1.TabIndex = 0
        '
        'pnlTokenControls
        '
        Me.pnlTokenControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTokenControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTokenControls.Controls.Add(Me.txtMinQty)
        Me.pnlTokenControls.Controls.Add(Me.lblMinQty)
        Me.pnlTokenControls.Controls.Add(Me.txtTriggerPrice)
        Me.pnlTokenControls.Controls.Add(Me.lblCriteriaPrice)
        Me.pnlTokenControls.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTokenControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTokenControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlTokenControls.Name = "pnlTokenControls"
        Me.pnlTokenControls.Size = New System.Drawing.Size(660, 24)
        Me.pnlTokenControls.SkipBackColorOverride = False
        Me.pnlTokenControls.SkipForeColorOverride = False
        Me.pnlTokenControls.TabIndex = 0
        '
        'txtMinQty
        '
        Me.txtMinQty.BackColor = System.Drawing.Color.White
        Me.txtMinQty.Choices = New String(-1) {}
        Me.txtMinQty.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtMinQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMinQty.Location = New System.Drawing.Point(40, 0)
        Me.txtMinQty.Name = "txtMinQty"
        Me.txtMinQty.Size = New System.Drawing.Size(112, 21)
        Me.txtMinQty.TabIndex = 0
        '
        'lblMinQty
        '
        Me.lblMinQty.AutoSize = True
        Me.lblMinQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMinQty.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblMinQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMinQty.Location = New System.Drawing.Point(160, 0)
        Me.lblMinQty.Name = "lblMinQty"
        Me.lblMinQty.Size = New System.Drawing.Size(36, 16)
        Me.lblMinQty.SkipBackColorOverride = False
        Me.lblMinQty.SkipFontOverride = False
        Me.lblMinQty.SkipForeColorOverride = False
        Me.lblMinQty.TabIndex = 4
        Me.lblMinQty.Text = ""
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTriggerPrice.Location = New System.Drawing.Point(207, 1)
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(41, 20)
        Me.txtTriggerPrice.TabIndex = 1
        Me.txtTriggerPrice.Text = ""
        '
        'lblCriteriaPrice
        '
        Me.lblCriteriaPrice.AutoSize = True
        Me.lblCriteriaPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblCriteriaPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCriteriaPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCriteriaPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCriteriaPrice.Location = New System.Drawing.Point(0, 0)
        Me.lblCriteriaPrice.Name = "lblCriteriaPrice"
        Me.lblCriteriaPrice.Size = New System.Drawing.Size(42, 16)
        Me.lblCriteriaPrice.SkipBackColorOverride = False
        Me.lblCriteriaPrice.SkipFontOverride = False
        Me.lblCriteriaPrice.SkipForeColorOverride = False
        Me.lblCriteriaPrice.TabIndex = 2
        Me.lblCriteriaPrice.Text = ""
        '
        'pnlCriteriaTriggerPrice
        '
        Me.pnlCriteriaTriggerPrice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.chkWithTriggerPrice)
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.txtCriteriaPrice)
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.lblCriteriaScripSymbol)
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.txtCriteriaScripSymbol)
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.lblCriteriaValidity)
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.cmbCriteriaValidity)
        Me.pnlCriteriaTriggerPrice.Controls.Add(Me.lblCriteriaCondition)
        Me.pnlCriteriaTriggerPrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCriteriaTriggerPrice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCriteriaTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCriteriaTriggerPrice.Location = New System.Drawing.Point(0, 72)
        Me.pnlCriteriaTriggerPrice.Name = "pnlCriteriaTriggerPrice"
        Me.pnlCriteriaTriggerPrice.Size = New System.Drawing.Size(642, 48)
        Me.pnlCriteriaTriggerPrice.SkipBackColorOverride = False
        Me.pnlCriteriaTriggerPrice.SkipForeColorOverride = False
        Me.pnlCriteriaTriggerPrice.TabIndex = 12
        '
        'chkWithTriggerPrice
        '
        Me.chkWithTriggerPrice.BackColor = System.Drawing.SystemColors.Control
        Me.chkWithTriggerPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkWithTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWithTriggerPrice.Location = New System.Drawing.Point(64, 24)
        Me.chkWithTriggerPrice.Name = "chkWithTriggerPrice"
        Me.chkWithTriggerPrice.Size = New System.Drawing.Size(128, 24)
        Me.chkWithTriggerPrice.SkipBackColorOverride = False
        Me.chkWithTriggerPrice.SkipFontOverride = False
        Me.chkWithTriggerPrice.SkipForeColorOverride = False
        Me.chkWithTriggerPrice.TabIndex = 25
        Me.chkWithTriggerPrice.Text = ""
        '
        'txtCriteriaPrice
        '
        Me.txtCriteriaPrice.BackColor = System.Drawing.Color.White
        Me.txtCriteriaPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCriteriaPrice.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCriteriaPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCriteriaPrice.Location = New System.Drawing.Point(430, 24)
        Me.txtCriteriaPrice.Name = "txtCriteriaPrice"
        Me.txtCriteriaPrice.Size = New System.Drawing.Size(108, 20)
        Me.txtCriteriaPrice.TabIndex = 5
        Me.txtCriteriaPrice.Text = ""
        '
        'lblCriteriaScripSymbol
        '
        Me.lblCriteriaScripSymbol.AutoSize = True
        Me.lblCriteriaScripSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblCriteriaScripSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCriteriaScripSymbol.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCriteriaScripSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCriteriaScripSymbol.Location = New System.Drawing.Point(200, 24)
        Me.lblCriteriaScripSymbol.Name = "lblCriteriaScripSymbol"
        Me.lblCriteriaScripSymbol.Size = New System.Drawing.Size(171, 16)
        Me.lblCriteriaScripSymbol.SkipBackColorOverride = False
        Me.lblCriteriaScripSymbol.SkipFontOverride = False
        Me.lblCriteriaScripSymbol.SkipForeColorOverride = False
        Me.lblCriteriaScripSymbol.TabIndex = 4
        Me.lblCriteriaScripSymbol.Text = ""
        '
        'txtCriteriaScripSymbol
        '
        Me.txtCriteriaScripSymbol.BackColor = System.Drawing.Color.White
        Me.txtCriteriaScripSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCriteriaScripSymbol.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtCriteriaScripSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCriteriaScripSymbol.Location = New System.Drawing.Point(430, 1)
        Me.txtCriteriaScripSymbol.Name = "txtCriteriaScripSymbol"
        Me.txtCriteriaScripSymbol.Size = New System.Drawing.Size(108, 20)
        Me.txtCriteriaScripSymbol.TabIndex = 3
        Me.txtCriteriaScripSymbol.Text = ""
        '
        'lblCriteriaValidity
        '
        Me.lblCriteriaValidity.AutoSize = True
        Me.lblCriteriaValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblCriteriaValidity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCriteriaValidity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCriteriaValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCriteriaValidity.Location = New System.Drawing.Point(200, 5)
        Me.lblCriteriaValidity.Name = "lblCriteriaValidity"
        Me.lblCriteriaValidity.Size = New System.Drawing.Size(151, 16)
        Me.lblCriteriaValidity.SkipBackColorOverride = False
        Me.lblCriteriaValidity.SkipFontOverride = False
        Me.lblCriteriaValidity.SkipForeColorOverride = False
        Me.lblCriteriaValidity.TabIndex = 2
        Me.lblCriteriaValidity.Text = ""
        '
        'cmbCriteriaValidity
        '
        Me.cmbCriteriaValidity.BackColor = System.Drawing.Color.White
        Me.cmbCriteriaValidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCriteriaValidity.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmbCriteriaValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCriteriaValidity.Items.AddRange(New Object() {"", "", ""})
        Me.cmbCriteriaValidity.Location = New System.Drawing.Point(64, 1)
        Me.cmbCriteriaValidity.Name = "cmbCriteriaValidity"
        Me.cmbCriteriaValidity.Size = New System.Drawing.Size(122, 21)
        Me.cmbCriteriaValidity.TabIndex = 1
        '
        'lblCriteriaCondition
        '
        Me.lblCriteriaCondition.AutoSize = True
        Me.lblCriteriaCondition.BackColor = System.Drawing.SystemColors.Control
        Me.lblCriteriaCondition.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCriteriaCondition.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblCriteriaCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCriteriaCondition.Location = New System.Drawing.Point(5, 1)
        Me.lblCriteriaCondition.Name = "lblCriteriaCondition"
        Me.lblCriteriaCondition.Size = New System.Drawing.Size(58, 16)
        Me.lblCriteriaCondition.SkipBackColorOverride = False
        Me.lblCriteriaCondition.SkipFontOverride = False
        Me.lblCriteriaCondition.SkipForeColorOverride = False
        Me.lblCriteriaCondition.TabIndex = 0
        Me.lblCriteriaCondition.Text = ""
        '
        'btnFind2
        '
        Me.btnFind2.ChangeBackGroundImageAtRunTime = False
        Me.btnFind2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind2.Location = New System.Drawing.Point(64, 0)
        Me.btnFind2.Name = "btnFind2"
        Me.btnFind2.OverrideForeColor = False
        Me.btnFind2.Size = New System.Drawing.Size(60, 28)
        Me.btnFind2.TabIndex = 13
        Me.btnFind2.Text = ""
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(184, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(60, 28)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = ""
        '
        'btnFind1
        '
        Me.btnFind1.ChangeBackGroundImageAtRunTime = False
        Me.btnFind1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind1.Location = New System.Drawing.Point(304, 0)
        Me.btnFind1.Name = "btnFind1"
        Me.btnFind1.OverrideForeColor = False
        Me.btnFind1.Size = New System.Drawing.Size(60, 28)
        Me.btnFind1.TabIndex = 15
        Me.btnFind1.Text = ""
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(554, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(60, 28)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Done"
        '
        'btnBuy
        '
        Me.btnBuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuy.ChangeBackGroundImageAtRunTime = False
        Me.btnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBuy.Location = New System.Drawing.Point(429, 0)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.OverrideForeColor = False
        Me.btnBuy.Size = New System.Drawing.Size(60, 28)
        Me.btnBuy.TabIndex = 16
        Me.btnBuy.Text = "Cancel"
        '
        'pnlBSButtonHolder
        '
        Me.pnlBSButtonHolder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBSButtonHolder.Controls.Add(Me.btnCancel)
        Me.pnlBSButtonHolder.Controls.Add(Me.btnBuy)
        Me.pnlBSButtonHolder.Controls.Add(Me.btnClear)
        Me.pnlBSButtonHolder.Controls.Add(Me.btnFind2)
        Me.pnlBSButtonHolder.Controls.Add(Me.btnFind1)
        Me.pnlBSButtonHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBSButtonHolder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBSButtonHolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBSButtonHolder.Location = New System.Drawing.Point(0, 120)
        Me.pnlBSButtonHolder.Name = "pnlBSButtonHolder"
        Me.pnlBSButtonHolder.Size = New System.Drawing.Size(642, 24)
        Me.pnlBSButtonHolder.SkipBackColorOverride = False
        Me.pnlBSButtonHolder.SkipForeColorOverride = False
        Me.pnlBSButtonHolder.TabIndex = 18
        '
        'pnlBottomModifyBtnHolder
        '
        Me.pnlBottomModifyBtnHolder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.LblPortfolio)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblpurchaseprice)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.btnDone)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.btnCancelOrder)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblnetposition)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblposition)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblproduct)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblbfavg2)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblbfavg)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblposition2)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblqty)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lbltrade)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblordertime)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblOrderStatusDetail)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblbfavg1)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblproduct2)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblnetposition2)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblsqoff)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblsl)
        Me.pnlBottomModifyBtnHolder.Controls.Add(Me.lblOrderNoHidden)
        Me.pnlBottomModifyBtnHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottomModifyBtnHolder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBottomModifyBtnHolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBottomModifyBtnHolder.Location = New System.Drawing.Point(0, 144)
        Me.pnlBottomModifyBtnHolder.Name = "pnlBottomModifyBtnHolder"
        Me.pnlBottomModifyBtnHolder.Size = New System.Drawing.Size(642, 152)
        Me.pnlBottomModifyBtnHolder.SkipBackColorOverride = False
        Me.pnlBottomModifyBtnHolder.SkipForeColorOverride = False
        Me.pnlBottomModifyBtnHolder.TabIndex = 19
        '
        'LblPortfolio
        '
        Me.LblPortfolio.Location = New System.Drawing.Point(64, 26)
        Me.LblPortfolio.Name = "LblPortfolio"
        Me.LblPortfolio.Size = New System.Drawing.Size(120, 23)
        Me.LblPortfolio.TabIndex = 1
        Me.LblPortfolio.Text = ""
        '
        'lblpurchaseprice
        '
        Me.lblpurchaseprice.BackColor = System.Drawing.Color.Gray
        Me.lblpurchaseprice.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpurchaseprice.Location = New System.Drawing.Point(388, 3)
        Me.lblpurchaseprice.Name = "lblpurchaseprice"
        Me.lblpurchaseprice.TabIndex = 19
        Me.lblpurchaseprice.Text = "Mpq"
        Me.lblpurchaseprice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDone
        '
        Me.btnDone.ChangeBackGroundImageAtRunTime = False
        Me.btnDone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDone.Location = New System.Drawing.Point(496, 123)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.OverrideForeColor = False
        Me.btnDone.Size = New System.Drawing.Size(144, 23)
        Me.btnDone.TabIndex = 18
        Me.btnDone.Text = "Trig Price"
        '
        'btnCancelOrder
        '
        Me.btnCancelOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelOrder.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelOrder.Location = New System.Drawing.Point(496, 99)
        Me.btnCancelOrder.Name = "btnCancelOrder"
        Me.btnCancelOrder.OverrideForeColor = False
        Me.btnCancelOrder.Size = New System.Drawing.Size(144, 23)
        Me.btnCancelOrder.TabIndex = 17
        Me.btnCancelOrder.Text = "Price"
        '
        'lblnetposition
        '
        Me.lblnetposition.BackColor = System.Drawing.Color.Red
        Me.lblnetposition.Location = New System.Drawing.Point(401, 122)
        Me.lblnetposition.Name = "lblnetposition"
        Me.lblnetposition.Size = New System.Drawing.Size(87, 23)
        Me.lblnetposition.TabIndex = 16
        Me.lblnetposition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblposition
        '
        Me.lblposition.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblposition.Location = New System.Drawing.Point(312, 122)
        Me.lblposition.Name = "lblposition"
        Me.lblposition.Size = New System.Drawing.Size(88, 23)
        Me.lblposition.TabIndex = 15
        Me.lblposition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblproduct
        '
        Me.lblproduct.BackColor = System.Drawing.Color.Red
        Me.lblproduct.Location = New System.Drawing.Point(401, 98)
        Me.lblproduct.Name = "lblproduct"
        Me.lblproduct.Size = New System.Drawing.Size(87, 23)
        Me.lblproduct.TabIndex = 14
        Me.lblproduct.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblbfavg2
        '
        Me.lblbfavg2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblbfavg2.Location = New System.Drawing.Point(312, 98)
        Me.lblbfavg2.Name = "lblbfavg2"
        Me.lblbfavg2.Size = New System.Drawing.Size(88, 23)
        Me.lblbfavg2.TabIndex = 13
        Me.lblbfavg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblbfavg
        '
        Me.lblbfavg.BackColor = System.Drawing.Color.Red
        Me.lblbfavg.Location = New System.Drawing.Point(401, 74)
        Me.lblbfavg.Name = "lblbfavg"
        Me.lblbfavg.Size = New System.Drawing.Size(87, 23)
        Me.lblbfavg.TabIndex = 12
        Me.lblbfavg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblposition2
        '
        Me.lblposition2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblposition2.Location = New System.Drawing.Point(312, 74)
        Me.lblposition2.Name = "lblposition2"
        Me.lblposition2.Size = New System.Drawing.Size(88, 23)
        Me.lblposition2.TabIndex = 11
        Me.lblposition2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblqty
        '
        Me.lblqty.BackColor = System.Drawing.Color.Red
        Me.lblqty.Location = New System.Drawing.Point(401, 50)
        Me.lblqty.Name = "lblqty"
        Me.lblqty.Size = New System.Drawing.Size(87, 23)
        Me.lblqty.TabIndex = 10
        Me.lblqty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbltrade
        '
        Me.lbltrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbltrade.Location = New System.Drawing.Point(312, 50)
        Me.lbltrade.Name = "lbltrade"
        Me.lbltrade.Size = New System.Drawing.Size(88, 23)
        Me.lbltrade.TabIndex = 9
        Me.lbltrade.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblordertime
        '
        Me.lblordertime.Location = New System.Drawing.Point(64, 122)
        Me.lblordertime.Name = "lblordertime"
        Me.lblordertime.Size = New System.Drawing.Size(248, 23)
        Me.lblordertime.TabIndex = 8
        Me.lblordertime.Text = "Clear"
        '
        'lblOrderStatusDetail
        '
        Me.lblOrderStatusDetail.Location = New System.Drawing.Point(64, 98)
        Me.lblOrderStatusDetail.Name = "lblOrderStatusDetail"
        Me.lblOrderStatusDetail.Size = New System.Drawing.Size(248, 23)
        Me.lblOrderStatusDetail.TabIndex = 7
        Me.lblOrderStatusDetail.Text = "Find"
        '
        'lblbfavg1
        '
        Me.lblbfavg1.Location = New System.Drawing.Point(64, 74)
        Me.lblbfavg1.Name = "lblbfavg1"
        Me.lblbfavg1.Size = New System.Drawing.Size(248, 23)
        Me.lblbfavg1.TabIndex = 6
        Me.lblbfavg1.Text = "Cancel"
        '
        'lblproduct2
        '
        Me.lblproduct2.Location = New System.Drawing.Point(64, 50)
        Me.lblproduct2.Name = "lblproduct2"
        Me.lblproduct2.Size = New System.Drawing.Size(248, 23)
        Me.lblproduct2.TabIndex = 5
        Me.lblproduct2.Text = "New Quote Request"
        '
        'lblnetposition2
        '
        Me.lblnetposition2.BackColor = System.Drawing.Color.Gray
        Me.lblnetposition2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnetposition2.Location = New System.Drawing.Point(400, 26)
        Me.lblnetposition2.Name = "lblnetposition2"
        Me.lblnetposition2.Size = New System.Drawing.Size(88, 23)
        Me.lblnetposition2.TabIndex = 4
        Me.lblnetposition2.Text = "Modify"
        Me.lblnetposition2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblsqoff
        '
        Me.lblsqoff.BackColor = System.Drawing.Color.Gray
        Me.lblsqoff.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsqoff.Location = New System.Drawing.Point(312, 26)
        Me.lblsqoff.Name = "lblsqoff"
        Me.lblsqoff.Size = New System.Drawing.Size(88, 23)
        Me.lblsqoff.TabIndex = 3
        Me.lblsqoff.Text = "Token"
        Me.lblsqoff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblsl
        '
        Me.lblsl.Location = New System.Drawing.Point(184, 26)
        Me.lblsl.Name = "lblsl"
        Me.lblsl.Size = New System.Drawing.Size(128, 23)
        Me.lblsl.TabIndex = 2
        '
        'lblOrderNoHidden
        '
        Me.lblOrderNoHidden.BackColor = System.Drawing.Color.Gray
        Me.lblOrderNoHidden.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderNoHidden.Location = New System.Drawing.Point(64, 3)
        Me.lblOrderNoHidden.Name = "lblOrderNoHidden"
        Me.lblOrderNoHidden.Size = New System.Drawing.Size(424, 23)
        Me.lblOrderNoHidden.TabIndex = 0
        Me.lblOrderNoHidden.Text = "Last Purchase Position"
        Me.lblOrderNoHidden.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmQuoteOrderEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(642, 314)
        Me.Controls.Add(Me.pnlBottomModifyBtnHolder)
        Me.Controls.Add(Me.pnlBSButtonHolder)
        Me.Controls.Add(Me.pnlCriteriaTriggerPrice)
        Me.Controls.Add(Me.pnlSendNotificationEmailTop)
        Me.Controls.Add(Me.pnlActionButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_MWLinked = True
        Me.MyText = "Quote"
        Me.Name = "frmQuoteOrderEntry"
        Me.Text = "Quote"
        Me.Controls.SetChildIndex(Me.pnlActionButtons, 0)
        Me.Controls.SetChildIndex(Me.pnlSendNotificationEmailTop, 0)
        Me.Controls.SetChildIndex(Me.pnlCriteriaTriggerPrice, 0)
        Me.Controls.SetChildIndex(Me.pnlBSButtonHolder, 0)
        Me.Controls.SetChildIndex(Me.pnlBottomModifyBtnHolder, 0)
        Me.pnlActionButtons.ResumeLayout(False)
        Me.pnlBottomButtonHolder.ResumeLayout(False)
        Me.pnlNavigationButtonHolder.ResumeLayout(False)
        Me.pnlSendNotificationEmailTop.ResumeLayout(False)
        Me.pnlSendNotificationEmailBottom.ResumeLayout(False)
        Me.pnlContractSelectorHolder.ResumeLayout(False)
        Me.pnlRadioButtons.ResumeLayout(False)
        Me.pnlTokenControls.ResumeLayout(False)
        Me.pnlCriteriaTriggerPrice.ResumeLayout(False)
        Me.pnlBSButtonHolder.ResumeLayout(False)
        Me.pnlBottomModifyBtnHolder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Starts with no LoginDetails and UserId 0, so those must be assigned before the control is
    ''' used.
    ''' </summary>
    Friend WithEvents BackOfficeControl1 As LoginBackOfficeIdControl.BackOffice
    ''' <summary>
    ''' Its caption is set to "Cancel", and it has no DialogResult, so clicking it does not close a
    ''' modal dialog by itself.
    ''' </summary>
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents btnCancelOrder As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents btnDone As GUI.cmpButton
    Friend WithEvents btnFind1 As GUI.cmpButton
    Friend WithEvents btnFind2 As GUI.cmpButton
    Friend WithEvents chkSendEmail As GUI.cmpCheckbox
    Friend WithEvents chkWithStopLoss As GUI.cmpCheckbox
    Friend WithEvents chkWithTriggerPrice As GUI.cmpCheckbox
    ''' <summary>
    ''' Starts with three empty-string items, so index 0 to 2 can be selected before any text is
    ''' filled in.
    ''' </summary>
    Friend WithEvents cmbCriteriaValidity As GUI.cmpCombobox
    Friend WithEvents cmbOrderType As GUI.cmpCombobox
    ''' <summary>
    ''' DropDownList style allows only listed items, and no items are added here.
    ''' </summary>
    Friend WithEvents cmbValidity As GUI.cmpCombobox
    ''' <summary>
    ''' Starts at CurrentToken 0, with no instrument names, expiry dates or strike prices loaded.
    ''' </summary>
    Friend WithEvents ContractSelector1 As ContractSelector.ContractSelector
    Friend WithEvents lblbfavg As System.Windows.Forms.Label
    Friend WithEvents lblbfavg1 As System.Windows.Forms.Label
    Friend WithEvents lblbfavg2 As System.Windows.Forms.Label
    Friend WithEvents lblCriteriaCondition As GUI.cmpLabel
    Friend WithEvents lblCriteriaPrice As GUI.cmpLabel
    Friend WithEvents lblCriteriaScripSymbol As GUI.cmpLabel
    Friend WithEvents lblCriteriaValidity As GUI.cmpLabel
    Friend WithEvents lblDiscQty As GUI.cmpLabel
    Friend WithEvents lblGoodTillDate As GUI.cmpLabel
    Friend WithEvents lblMinQty As GUI.cmpLabel
    Friend WithEvents lblnetposition As System.Windows.Forms.Label
    Friend WithEvents lblnetposition2 As System.Windows.Forms.Label
    Friend WithEvents lblOrderNoHidden As System.Windows.Forms.Label
    ''' <summary>
    ''' Red background with the text "Order Rejected" as its starting state.
    ''' </summary>
    Friend WithEvents lblOrderStatus As System.Windows.Forms.Label
    Friend WithEvents lblOrderStatusDetail As System.Windows.Forms.Label
    Friend WithEvents lblordertime As System.Windows.Forms.Label
    Friend WithEvents lblOrderType As GUI.cmpLabel
    Friend WithEvents LblPortfolio As System.Windows.Forms.Label
    Friend WithEvents lblposition As System.Windows.Forms.Label
    Friend WithEvents lblposition2 As System.Windows.Forms.Label
    Friend WithEvents lblproduct As System.Windows.Forms.Label
    Friend WithEvents lblproduct2 As System.Windows.Forms.Label
    Friend WithEvents lblpurchaseprice As System.Windows.Forms.Label
    Friend WithEvents lblqty As System.Windows.Forms.Label
    Friend WithEvents lblsl As System.Windows.Forms.Label
    Friend WithEvents lblsqoff As System.Windows.Forms.Label
    Friend WithEvents lblStopLossPrice As GUI.cmpLabel
    Friend WithEvents lbltrade As System.Windows.Forms.Label
    Friend WithEvents lblTradeFlag As GUI.cmpLabel
    Friend WithEvents lblValidity As GUI.cmpLabel
    Friend WithEvents pnlActionButtons As GUI.cmpPanel
    Friend WithEvents pnlBottomButtonHolder As GUI.cmpPanel
    Friend WithEvents pnlBottomModifyBtnHolder As GUI.cmpPanel
    Friend WithEvents pnlBSButtonHolder As GUI.cmpPanel
    Friend WithEvents pnlContractSelectorHolder As GUI.cmpPanel
    Friend WithEvents pnlCriteriaTriggerPrice As GUI.cmpPanel
    Friend WithEvents pnlNavigationButtonHolder As GUI.cmpPanel
    Friend WithEvents pnlRadioButtons As GUI.cmpPanel
    Friend WithEvents pnlSendNotificationEmailBottom As GUI.cmpPanel
    Friend WithEvents pnlSendNotificationEmailTop As GUI.cmpPanel
    Friend WithEvents pnlTokenControls As GUI.cmpPanel
    ''' <summary>
    ''' Hidden, so it can hold a value without showing it.
    ''' </summary>
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCriteriaPrice As GUI.cmpTextbox
    Friend WithEvents txtCriteriaScripSymbol As GUI.cmpTextbox
    Friend WithEvents txtDisclosedQty As GUI.cmpTextbox
    ''' <summary>
    ''' Starts with an empty Choices array, so it offers no completions until a list is assigned.
    ''' </summary>
    Friend WithEvents txtMinQty As GUI.AutoCompleteTextBox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtStopLossTriggerPrice As GUI.cmpTextbox
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtTriggerPrice As GUI.cmpTextbox
End Class
