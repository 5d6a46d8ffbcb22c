Partial Class frmContractDGCX
	Inherits GUI.cmpForm

#Region " Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Me.tbctl_Settings = New GUI.cmpTabControl(components)
		Me.tbpg_Settings = New GUI.cmpTabPage(components)
		Me.txt_CMDInclude = New GUI.cmpTextbox(components)
		Me.txt_UnderTaking = New GUI.cmpTextbox(components)
		Me.lbl_UnderTaking = New GUI.cmpLabel(components)
		Me.txt_TotalMargin = New GUI.cmpTextbox(components)
		Me.txt_SettlementDetail = New GUI.cmpTextbox(components)
		Me.txt_TotalPremium = New GUI.cmpTextbox(components)
		Me.txt_TotalNetCash = New GUI.cmpTextbox(components)
		Me.txt_TotalBrokerage = New GUI.cmpTextbox(components)
		Me.txt_BrokeragePercentage = New GUI.cmpTextbox(components)
		Me.txt_TotalEquity = New GUI.cmpTextbox(components)
		Me.txt_TradeMargin = New GUI.cmpTextbox(components)
		Me.txt_PremiumSold = New GUI.cmpTextbox(components)
		Me.txt_PremiumBought = New GUI.cmpTextbox(components)
		Me.txt_CurrentPosition = New GUI.cmpTextbox(components)
		Me.lbl_TradeDetail = New GUI.cmpLabel(components)
		Me.txt_SetupDescription = New GUI.cmpTextbox(components)
		Me.lbl_SetupDescription = New GUI.cmpLabel(components)
		Me.chk_AutoReverse = New GUI.cmpCheckbox(components)
		Me.txt_Reference = New GUI.cmpTextbox(components)
		Me.txt_TradeBreakdown = New GUI.cmpTextbox(components)
		Me.lbl_TradeBreakdown = New GUI.cmpLabel(components)
		Me.lbl_Reference = New GUI.cmpLabel(components)
		Me.lbl_TradeBreakdown2 = New GUI.cmpLabel(components)
		Me.lbl_DeliveryDate = New GUI.cmpLabel(components)
		Me.lbl_MinimumExpiry = New GUI.cmpLabel(components)
		Me.lbl_ContraPair = New GUI.cmpLabel(components)
		Me.lbl_OptionExpiry = New GUI.cmpLabel(components)
		Me.lbl_AccruedInterest = New GUI.cmpLabel(components)
		Me.lbl_CostofCarry = New GUI.cmpLabel(components)
		Me.lbl_ExchangeDelivery = New GUI.cmpLabel(components)
		Me.lbl_FinalSettlement = New GUI.cmpLabel(components)
		Me.lbl_ExchangeSettlement = New GUI.cmpLabel(components)
		Me.lbl_FinalShare = New GUI.cmpLabel(components)
		Me.lbl_StrategyType = New GUI.cmpLabel(components)
		Me.lbl_BrokeragePercentage = New GUI.cmpLabel(components)
		Me.lbl_TotalNetCash = New GUI.cmpLabel(components)
		Me.lbl_TotalPremium = New GUI.cmpLabel(components)
		Me.lbl_ContractRangeMin = New GUI.cmpLabel(components)
		Me.lbl_ContractRangeMax = New GUI.cmpLabel(components)
		Me.lbl_Sector2 = New GUI.cmpLabel(components)
		Me.txt_Sector = New GUI.cmpTextbox(components)
		Me.txt_EntryReason = New GUI.cmpTextbox(components)
		Me.txt_ExitReason = New GUI.cmpTextbox(components)
		Me.txt_Analysis = New GUI.cmpTextbox(components)
		Me.txt_TradeImage = New GUI.cmpTextbox(components)
		Me.txt_AccruedInterestAmount = New GUI.cmpTextbox(components)
		Me.txt_TotalBrokerageAmount = New GUI.cmpTextbox(components)
		Me.txt_CurrentValueofTrade = New GUI.cmpTextbox(components)
		Me.txt_Delievery = New GUI.cmpTextbox(components)
		Me.txt_ContractSpecificsMinExpiry = New GUI.cmpTextbox(components)
		Me.txt_ContraPair = New GUI.cmpTextbox(components)
		Me.txt_StrategyType = New GUI.cmpTextbox(components)
		Me.txt_Sector2 = New GUI.cmpTextbox(components)
		Me.txt_ContractRangeMax = New GUI.cmpTextbox(components)
		Me.txt_ContractRangeMin = New GUI.cmpTextbox(components)
		Me.txt_TotalPremium2 = New GUI.cmpTextbox(components)
		Me.txt_TotalNetCash2 = New GUI.cmpTextbox(components)
		Me.txt_BrokeragePercentage2 = New GUI.cmpTextbox(components)
		Me.lbl_PCET = New GUI.cmpLabel(components)
		Me.txt_PCET = New GUI.cmpTextbox(components)
		Me.txt_PCEP = New GUI.cmpTextbox(components)
		Me.lbl_PCEP = New GUI.cmpLabel(components)
		Me.txt_LCET = New GUI.cmpTextbox(components)
		Me.txt_LCEP = New GUI.cmpTextbox(components)
		Me.txt_RECP = New GUI.cmpTextbox(components)
		Me.txt_RCET = New GUI.cmpTextbox(components)
		Me.lbl_LCET = New GUI.cmpLabel(components)
		Me.lbl_LCEP = New GUI.cmpLabel(components)
		Me.lbl_RECP = New GUI.cmpLabel(components)
		Me.lbl_RCET = New GUI.cmpLabel(components)
		Me.txt_LESP = New GUI.cmpTextbox(components)
		Me.txt_LEST = New GUI.cmpTextbox(components)
		Me.txt_SESP = New GUI.cmpTextbox(components)
		Me.lbl_LESP = New GUI.cmpLabel(components)
		Me.lbl_LEST = New GUI.cmpLabel(components)
		Me.lbl_SESP = New GUI.cmpLabel(components)
		Me.txt_MaximumExpiry = New GUI.cmpTextbox(components)
		Me.lbl_MaximumExpiry = New GUI.cmpLabel(components)
		Me.txt_StrategyExpiry = New GUI.cmpTextbox(components)
		Me.lbl_StrategyExpiry = New GUI.cmpLabel(components)
		Me.lbl_SECT = New GUI.cmpLabel(components)
		Me.txt_Number = New GUI.cmpTextbox(components)
		Me.txt_SECT = New GUI.cmpTextbox(components)
		Me.txt_Account = New GUI.cmpTextbox(components)
		Me.txt_Corporate = New GUI.cmpTextbox(components)
		Me.txt_SEC = New GUI.cmpTextbox(components)
		Me.txt_ContractRange = New GUI.cmpTextbox(components)
		Me.lbl_Number = New GUI.cmpLabel(components)
		Me.lbl_Strategy = New GUI.cmpLabel(components)
		Me.lbl_Account = New GUI.cmpLabel(components)
		Me.lbl_Corporate = New GUI.cmpLabel(components)
		Me.lbl_Sector = New GUI.cmpLabel(components)
		Me.lbl_ContractRange = New GUI.cmpLabel(components)
		Me.lbl_FuturesDeliveryDate = New GUI.cmpLabel(components)
		Me.txt_StrategyNo = New GUI.cmpTextbox(components)
		Me.txt_FuturesDeliveryDate = New GUI.cmpTextbox(components)
		Me.lbl_StrategyNo = New GUI.cmpLabel(components)
		Me.txt_ExchangeDelivery = New GUI.cmpTextbox(components)
		Me.txt_FinalSettlement = New GUI.cmpTextbox(components)
		Me.lbl_FinalSettlement2 = New GUI.cmpLabel(components)
		Me.lbl_ExchangeDelivery2 = New GUI.cmpLabel(components)
		Me.txt_DeliveryDetail = New GUI.cmpTextbox(components)
		Me.lbl_DeliveryDetail = New GUI.cmpLabel(components)
		Me.lbl_OptionExpiry2 = New GUI.cmpLabel(components)
		Me.txt_OptionExpiry = New GUI.cmpTextbox(components)
		Me.txt_AccruedInterest = New GUI.cmpTextbox(components)
		Me.txt_CurrentLiquidity = New GUI.cmpTextbox(components)
		Me.lbl_CurrentLiquidity = New GUI.cmpLabel(components)
		Me.lbl_SettlementDetail = New GUI.cmpLabel(components)
		Me.pnl_Grid = New GUI.cmpPanel(components)
		Me.lst_Manager = New System.Windows.Forms.ListView()
		Me.Splitter1 = New System.Windows.Forms.Splitter()
		Me.pnl_General = New GUI.cmpPanel(components)
		Me.txt_CMD = New GUI.cmpTextbox(components)
		Me.txt_LiveCMD = New GUI.cmpTextbox(components)
		Me.lbl_CMD = New GUI.cmpLabel(components)
		Me.lbl_SearchBy = New GUI.cmpLabel(components)
		Me.dtp_MinExpiry = New ExpiryDateControl.ExpiryDateControl()
		Me.btn_search1 = New GUI.cmpButton(components)
		Me.btn_Clear = New GUI.cmpButton(components)
		Me.cmp_SearchLabel = New GUI.cmpLabel(components)
		Me.btn_search = New GUI.cmpButton(components)
		Me.cbo_Choices = New GUI.AutoCompleteTextBox()
		Me.sbo_LieuContract = New GUI.cmpTextbox(components)
		Me.lbl_Include = New GUI.cmpLabel(components)
		Me.pnl_SearchList = New GUI.cmpPanel(components)
		Me.tbctl_Settings.SuspendLayout()
		Me.tbpg_Settings.SuspendLayout()
		Me.pnl_Grid.SuspendLayout()
		Me.pnl_General.SuspendLayout()
		Me.pnl_SearchList.SuspendLayout()
		Me.SuspendLayout()
		'
		'tbctl_Settings
		'
		Me.tbctl_Settings.BackColor = System.Drawing.SystemColors.Control
		Me.tbctl_Settings.Controls.Add(Me.tbpg_Settings)
		Me.tbctl_Settings.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tbctl_Settings.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.tbctl_Settings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tbctl_Settings.Location = New System.Drawing.Point(0, 0)
		Me.tbctl_Settings.Name = TextResources.tbctl_SettingsName()
		Me.tbctl_Settings.SelectedIndex = 0
		Me.tbctl_Settings.Size = New System.Drawing.Size(635, 534)
		Me.tbctl_Settings.TabIndex = 6
		'
		'tbpg_Settings
		'
		Me.tbpg_Settings.AutoScroll = True
		Me.tbpg_Settings.BackColor = System.Drawing.SystemColors.Control
		Me.tbpg_Settings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tbpg_Settings.Controls.Add(Me.txt_CMDInclude)
		Me.tbpg_Settings.Controls.Add(Me.txt_UnderTaking)
		Me.tbpg_Settings.Controls.Add(Me.lbl_UnderTaking)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalMargin)
		Me.tbpg_Settings.Controls.Add(Me.txt_SettlementDetail)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalPremium)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalNetCash)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalBrokerage)
		Me.tbpg_Settings.Controls.Add(Me.txt_BrokeragePercentage)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalEquity)
		Me.tbpg_Settings.Controls.Add(Me.txt_TradeMargin)
		Me.tbpg_Settings.Controls.Add(Me.txt_PremiumSold)
		Me.tbpg_Settings.Controls.Add(Me.txt_PremiumBought)
		Me.tbpg_Settings.Controls.Add(Me.txt_CurrentPosition)
		Me.tbpg_Settings.Controls.Add(Me.lbl_TradeDetail)
		Me.tbpg_Settings.Controls.Add(Me.txt_SetupDescription)
		Me.tbpg_Settings.Controls.Add(Me.lbl_SetupDescription)
		Me.tbpg_Settings.Controls.Add(Me.chk_AutoReverse)
		Me.tbpg_Settings.Controls.Add(Me.txt_Reference)
		Me.tbpg_Settings.Controls.Add(Me.txt_TradeBreakdown)
		Me.tbpg_Settings.Controls.Add(Me.lbl_TradeBreakdown)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Reference)
		Me.tbpg_Settings.Controls.Add(Me.lbl_TradeBreakdown2)
		Me.tbpg_Settings.Controls.Add(Me.lbl_DeliveryDate)
		Me.tbpg_Settings.Controls.Add(Me.lbl_MinimumExpiry)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ContraPair)
		Me.tbpg_Settings.Controls.Add(Me.lbl_OptionExpiry)
		Me.tbpg_Settings.Controls.Add(Me.lbl_AccruedInterest)
		Me.tbpg_Settings.Controls.Add(Me.lbl_CostofCarry)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ExchangeDelivery)
		Me.tbpg_Settings.Controls.Add(Me.lbl_FinalSettlement)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ExchangeSettlement)
		Me.tbpg_Settings.Controls.Add(Me.lbl_FinalShare)
		Me.tbpg_Settings.Controls.Add(Me.lbl_StrategyType)
		Me.tbpg_Settings.Controls.Add(Me.lbl_BrokeragePercentage)
		Me.tbpg_Settings.Controls.Add(Me.lbl_TotalNetCash)
		Me.tbpg_Settings.Controls.Add(Me.lbl_TotalPremium)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ContractRangeMin)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ContractRangeMax)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Sector2)
		Me.tbpg_Settings.Controls.Add(Me.txt_Sector)
		Me.tbpg_Settings.Controls.Add(Me.txt_EntryReason)
		Me.tbpg_Settings.Controls.Add(Me.txt_ExitReason)
		Me.tbpg_Settings.Controls.Add(Me.txt_Analysis)
		Me.tbpg_Settings.Controls.Add(Me.txt_TradeImage)
		Me.tbpg_Settings.Controls.Add(Me.txt_AccruedInterestAmount)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalBrokerageAmount)
		Me.tbpg_Settings.Controls.Add(Me.txt_CurrentValueofTrade)
		Me.tbpg_Settings.Controls.Add(Me.txt_Delievery)
		Me.tbpg_Settings.Controls.Add(Me.txt_ContractSpecificsMinExpiry)
		Me.tbpg_Settings.Controls.Add(Me.txt_ContraPair)
		Me.tbpg_Settings.Controls.Add(Me.txt_StrategyType)
		Me.tbpg_Settings.Controls.Add(Me.txt_Sector2)
		Me.tbpg_Settings.Controls.Add(Me.txt_ContractRangeMax)
		Me.tbpg_Settings.Controls.Add(Me.txt_ContractRangeMin)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalPremium2)
		Me.tbpg_Settings.Controls.Add(Me.txt_TotalNetCash2)
		Me.tbpg_Settings.Controls.Add(Me.txt_BrokeragePercentage2)
		Me.tbpg_Settings.Controls.Add(Me.lbl_PCET)
		Me.tbpg_Settings.Controls.Add(Me.txt_PCET)
		Me.tbpg_Settings.Controls.Add(Me.txt_PCEP)
		Me.tbpg_Settings.Controls.Add(Me.lbl_PCEP)
		Me.tbpg_Settings.Controls.Add(Me.txt_LCET)
		Me.tbpg_Settings.Controls.Add(Me.txt_LCEP)
		Me.tbpg_Settings.Controls.Add(Me.txt_RECP)
		Me.tbpg_Settings.Controls.Add(Me.txt_RCET)
		Me.tbpg_Settings.Controls.Add(Me.lbl_LCET)
		Me.tbpg_Settings.Controls.Add(Me.lbl_LCEP)
		Me.tbpg_Settings.Controls.Add(Me.lbl_RECP)
		Me.tbpg_Settings.Controls.Add(Me.lbl_RCET)
		Me.tbpg_Settings.Controls.Add(Me.txt_LESP)
		Me.tbpg_Settings.Controls.Add(Me.txt_LEST)
		Me.tbpg_Settings.Controls.Add(Me.txt_SESP)
		Me.tbpg_Settings.Controls.Add(Me.lbl_LESP)
		Me.tbpg_Settings.Controls.Add(Me.lbl_LEST)
		Me.tbpg_Settings.Controls.Add(Me.lbl_SESP)
		Me.tbpg_Settings.Controls.Add(Me.txt_MaximumExpiry)
		Me.tbpg_Settings.Controls.Add(Me.lbl_MaximumExpiry)
		Me.tbpg_Settings.Controls.Add(Me.txt_StrategyExpiry)
		Me.tbpg_Settings.Controls.Add(Me.lbl_StrategyExpiry)
		Me.tbpg_Settings.Controls.Add(Me.lbl_SECT)
		Me.tbpg_Settings.Controls.Add(Me.txt_Number)
		Me.tbpg_Settings.Controls.Add(Me.txt_SECT)
		Me.tbpg_Settings.Controls.Add(Me.txt_Account)
		Me.tbpg_Settings.Controls.Add(Me.txt_Corporate)
		Me.tbpg_Settings.Controls.Add(Me.txt_SEC)
		Me.tbpg_Settings.Controls.Add(Me.txt_ContractRange)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Number)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Strategy)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Account)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Corporate)
		Me.tbpg_Settings.Controls.Add(Me.lbl_Sector)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ContractRange)
		Me.tbpg_Settings.Controls.Add(Me.lbl_FuturesDeliveryDate)
		Me.tbpg_Settings.Controls.Add(Me.txt_StrategyNo)
		Me.tbpg_Settings.Controls.Add(Me.txt_FuturesDeliveryDate)
		Me.tbpg_Settings.Controls.Add(Me.lbl_StrategyNo)
		Me.tbpg_Settings.Controls.Add(Me.txt_ExchangeDelivery)
		Me.tbpg_Settings.Controls.Add(Me.txt_FinalSettlement)
		Me.tbpg_Settings.Controls.Add(Me.lbl_FinalSettlement2)
		Me.tbpg_Settings.Controls.Add(Me.lbl_ExchangeDelivery2)
		Me.tbpg_Settings.Controls.Add(Me.txt_DeliveryDetail)
		Me.tbpg_Settings.Controls.Add(Me.lbl_DeliveryDetail)
		Me.tbpg_Settings.Controls.Add(Me.lbl_OptionExpiry2)
		Me.tbpg_Settings.Controls.Add(Me.txt_OptionExpiry)
		Me.tbpg_Settings.Controls.Add(Me.txt_AccruedInterest)
		Me.tbpg_Settings.Controls.Add(Me.txt_CurrentLiquidity)
		Me.tbpg_Settings.Controls.Add(Me.lbl_CurrentLiquidity)
		Me.tbpg_Settings.Controls.Add(Me.lbl_SettlementDetail)
		Me.tbpg_Settings.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.tbpg_Settings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tbpg_Settings.Location = New System.Drawing.Point(4, 25)
		Me.tbpg_Settings.MyText = TextResources.tbpg_SettingsText()
		Me.tbpg_Settings.Name = TextResources.tbpg_SettingsName()
		Me.tbpg_Settings.ShowCloseButton = False
		Me.tbpg_Settings.Size = New System.Drawing.Size(627, 505)
		Me.tbpg_Settings.TabIndex = 0
		Me.tbpg_Settings.Text = TextResources.tbpg_SettingsText()
		'
		'txt_CMDInclude
		'
		Me.txt_CMDInclude.BackColor = System.Drawing.Color.White
		Me.txt_CMDInclude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_CMDInclude.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_CMDInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_CMDInclude.Location = New System.Drawing.Point(136, 30)
		Me.txt_CMDInclude.Name = TextResources.txt_CMDIncludeName()
		Me.txt_CMDInclude.Size = New System.Drawing.Size(125, 20)
		Me.txt_CMDInclude.TabIndex = 282
		Me.txt_CMDInclude.Text = TextResources.EmptyText()
		'
		'txt_UnderTaking
		'
		Me.txt_UnderTaking.BackColor = System.Drawing.Color.White
		Me.txt_UnderTaking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_UnderTaking.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_UnderTaking.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_UnderTaking.Location = New System.Drawing.Point(136, 520)
		Me.txt_UnderTaking.Name = TextResources.txt_UnderTakingName()
		Me.txt_UnderTaking.Size = New System.Drawing.Size(125, 20)
		Me.txt_UnderTaking.TabIndex = 279
		Me.txt_UnderTaking.Text = TextResources.EmptyText()
		'
		'lbl_UnderTaking
		'
		Me.lbl_UnderTaking.AutoSize = True
		Me.lbl_UnderTaking.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_UnderTaking.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_UnderTaking.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_UnderTaking.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_UnderTaking.Location = New System.Drawing.Point(16, 520)
		Me.lbl_UnderTaking.Name = TextResources.lbl_UnderTakingName()
		Me.lbl_UnderTaking.Size = New System.Drawing.Size(113, 16)
		Me.lbl_UnderTaking.SkipBackColorOverride = False
		Me.lbl_UnderTaking.SkipFontOverride = False
		Me.lbl_UnderTaking.SkipForeColorOverride = False
		Me.lbl_UnderTaking.TabIndex = 278
		Me.lbl_UnderTaking.Text = TextResources.lbl_UnderTakingText()
		Me.lbl_UnderTaking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txt_TotalMargin
		'
		Me.txt_TotalMargin.BackColor = System.Drawing.Color.White
		Me.txt_TotalMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalMargin.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalMargin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalMargin.Location = New System.Drawing.Point(312, 664)
		Me.txt_TotalMargin.Name = TextResources.txt_TotalMarginName()
		Me.txt_TotalMargin.Size = New System.Drawing.Size(104, 20)
		Me.txt_TotalMargin.TabIndex = 277
		Me.txt_TotalMargin.Text = TextResources.EmptyText()
		Me.txt_TotalMargin.Visible = False
		'
		'txt_SettlementDetail
		'
		Me.txt_SettlementDetail.BackColor = System.Drawing.Color.White
		Me.txt_SettlementDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_SettlementDetail.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_SettlementDetail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_SettlementDetail.Location = New System.Drawing.Point(448, 648)
		Me.txt_SettlementDetail.Name = TextResources.txt_SettlementDetailName()
		Me.txt_SettlementDetail.Size = New System.Drawing.Size(104, 20)
		Me.txt_SettlementDetail.TabIndex = 276
		Me.txt_SettlementDetail.Text = TextResources.EmptyText()
		Me.txt_SettlementDetail.Visible = False
		'
		'txt_TotalPremium
		'
		Me.txt_TotalPremium.BackColor = System.Drawing.Color.White
		Me.txt_TotalPremium.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalPremium.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalPremium.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalPremium.Location = New System.Drawing.Point(192, 664)
		Me.txt_TotalPremium.Name = TextResources.txt_TotalPremiumName()
		Me.txt_TotalPremium.Size = New System.Drawing.Size(104, 20)
		Me.txt_TotalPremium.TabIndex = 275
		Me.txt_TotalPremium.Text = TextResources.EmptyText()
		Me.txt_TotalPremium.Visible = False
		'
		'txt_TotalNetCash
		'
		Me.txt_TotalNetCash.BackColor = System.Drawing.Color.White
		Me.txt_TotalNetCash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalNetCash.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalNetCash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalNetCash.Location = New System.Drawing.Point(192, 640)
		Me.txt_TotalNetCash.Name = TextResources.txt_TotalNetCashName()
		Me.txt_TotalNetCash.Size = New System.Drawing.Size(104, 20)
		Me.txt_TotalNetCash.TabIndex = 274
		Me.txt_TotalNetCash.Text = TextResources.EmptyText()
		Me.txt_TotalNetCash.Visible = False
		'
		'txt_TotalBrokerage
		'
		Me.txt_TotalBrokerage.BackColor = System.Drawing.Color.White
		Me.txt_TotalBrokerage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalBrokerage.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalBrokerage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalBrokerage.Location = New System.Drawing.Point(192, 616)
		Me.txt_TotalBrokerage.Name = TextResources.txt_TotalBrokerageName()
		Me.txt_TotalBrokerage.Size = New System.Drawing.Size(104, 20)
		Me.txt_TotalBrokerage.TabIndex = 273
		Me.txt_TotalBrokerage.Text = TextResources.EmptyText()
		Me.txt_TotalBrokerage.Visible = False
		'
		'txt_BrokeragePercentage
		'
		Me.txt_BrokeragePercentage.BackColor = System.Drawing.Color.White
		Me.txt_BrokeragePercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_BrokeragePercentage.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_BrokeragePercentage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_BrokeragePercentage.Location = New System.Drawing.Point(72, 616)
		Me.txt_BrokeragePercentage.Name = TextResources.txt_BrokeragePercentageName()
		Me.txt_BrokeragePercentage.Size = New System.Drawing.Size(104, 20)
		Me.txt_BrokeragePercentage.TabIndex = 267
		Me.txt_BrokeragePercentage.Text = TextResources.EmptyText()
		Me.txt_BrokeragePercentage.Visible = False
		'
		'txt_TotalEquity
		'
		Me.txt_TotalEquity.BackColor = System.Drawing.Color.White
		Me.txt_TotalEquity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalEquity.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalEquity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalEquity.Location = New System.Drawing.Point(72, 640)
		Me.txt_TotalEquity.Name = TextResources.txt_TotalEquityName()
		Me.txt_TotalEquity.Size = New System.Drawing.Size(104, 20)
		Me.txt_TotalEquity.TabIndex = 268
		Me.txt_TotalEquity.Text = TextResources.EmptyText()
		Me.txt_TotalEquity.Visible = False
		'
		'txt_TradeMargin
		'
		Me.txt_TradeMargin.BackColor = System.Drawing.Color.White
		Me.txt_TradeMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TradeMargin.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TradeMargin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TradeMargin.Location = New System.Drawing.Point(72, 664)
		Me.txt_TradeMargin.Name = TextResources.txt_TradeMarginName()
		Me.txt_TradeMargin.Size = New System.Drawing.Size(104, 20)
		Me.txt_TradeMargin.TabIndex = 269
		Me.txt_TradeMargin.Text = TextResources.EmptyText()
		Me.txt_TradeMargin.Visible = False
		'
		'txt_PremiumSold
		'
		Me.txt_PremiumSold.BackColor = System.Drawing.Color.White
		Me.txt_PremiumSold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_PremiumSold.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_PremiumSold.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_PremiumSold.Location = New System.Drawing.Point(448, 616)
		Me.txt_PremiumSold.Name = TextResources.txt_PremiumSoldName()
		Me.txt_PremiumSold.Size = New System.Drawing.Size(104, 20)
		Me.txt_PremiumSold.TabIndex = 270
		Me.txt_PremiumSold.Text = TextResources.EmptyText()
		Me.txt_PremiumSold.Visible = False
		'
		'txt_PremiumBought
		'
		Me.txt_PremiumBought.BackColor = System.Drawing.Color.White
		Me.txt_PremiumBought.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_PremiumBought.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_PremiumBought.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_PremiumBought.Location = New System.Drawing.Point(312, 640)
		Me.txt_PremiumBought.Name = TextResources.txt_PremiumBoughtName()
		Me.txt_PremiumBought.Size = New System.Drawing.Size(104, 20)
		Me.txt_PremiumBought.TabIndex = 271
		Me.txt_PremiumBought.Text = TextResources.EmptyText()
		Me.txt_PremiumBought.Visible = False
		'
		'txt_CurrentPosition
		'
		Me.txt_CurrentPosition.BackColor = System.Drawing.Color.White
		Me.txt_CurrentPosition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_CurrentPosition.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_CurrentPosition.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_CurrentPosition.Location = New System.Drawing.Point(312, 616)
		Me.txt_CurrentPosition.Name = TextResources.txt_CurrentPositionName()
		Me.txt_CurrentPosition.Size = New System.Drawing.Size(104, 20)
		Me.txt_CurrentPosition.TabIndex = 272
		Me.txt_CurrentPosition.Text = TextResources.EmptyText()
		Me.txt_CurrentPosition.Visible = False
		'
		'lbl_TradeDetail
		'
		Me.lbl_TradeDetail.AutoSize = True
		Me.lbl_TradeDetail.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TradeDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_TradeDetail.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_TradeDetail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TradeDetail.Location = New System.Drawing.Point(8, 592)
		Me.lbl_TradeDetail.Name = TextResources.lbl_TradeDetailName()
		Me.lbl_TradeDetail.Size = New System.Drawing.Size(159, 16)
		Me.lbl_TradeDetail.SkipBackColorOverride = False
		Me.lbl_TradeDetail.SkipFontOverride = False
		Me.lbl_TradeDetail.SkipForeColorOverride = False
		Me.lbl_TradeDetail.TabIndex = 266
		Me.lbl_TradeDetail.Text = TextResources.lbl_TradeDetailText()
		'
		'txt_SetupDescription
		'
		Me.txt_SetupDescription.BackColor = System.Drawing.Color.White
		Me.txt_SetupDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_SetupDescription.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_SetupDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_SetupDescription.Location = New System.Drawing.Point(136, 409)
		Me.txt_SetupDescription.Name = TextResources.txt_SetupDescriptionName()
		Me.txt_SetupDescription.Size = New System.Drawing.Size(125, 20)
		Me.txt_SetupDescription.TabIndex = 265
		Me.txt_SetupDescription.Text = TextResources.EmptyText()
		'
		'lbl_SetupDescription
		'
		Me.lbl_SetupDescription.AutoSize = True
		Me.lbl_SetupDescription.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_SetupDescription.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_SetupDescription.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_SetupDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_SetupDescription.Location = New System.Drawing.Point(16, 409)
		Me.lbl_SetupDescription.Name = TextResources.lbl_SetupDescriptionName()
		Me.lbl_SetupDescription.Size = New System.Drawing.Size(51, 16)
		Me.lbl_SetupDescription.SkipBackColorOverride = False
		Me.lbl_SetupDescription.SkipFontOverride = False
		Me.lbl_SetupDescription.SkipForeColorOverride = False
		Me.lbl_SetupDescription.TabIndex = 264
		Me.lbl_SetupDescription.Text = TextResources.lbl_SetupDescriptionText()
		'
		'chk_AutoReverse
		'
		Me.chk_AutoReverse.BackColor = System.Drawing.SystemColors.Control
		Me.chk_AutoReverse.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.chk_AutoReverse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk_AutoReverse.Location = New System.Drawing.Point(456, 592)
		Me.chk_AutoReverse.Name = TextResources.chk_AutoReverseName()
		Me.chk_AutoReverse.Size = New System.Drawing.Size(136, 16)
		Me.chk_AutoReverse.SkipBackColorOverride = False
		Me.chk_AutoReverse.SkipFontOverride = False
		Me.chk_AutoReverse.SkipForeColorOverride = False
		Me.chk_AutoReverse.TabIndex = 263
		Me.chk_AutoReverse.Text = TextResources.chk_AutoReverseText()
		Me.chk_AutoReverse.Visible = False
		'
		'txt_Reference
		'
		Me.txt_Reference.BackColor = System.Drawing.Color.White
		Me.txt_Reference.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Reference.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Reference.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Reference.Location = New System.Drawing.Point(456, 431)
		Me.txt_Reference.Name = TextResources.txt_ReferenceName()
		Me.txt_Reference.Size = New System.Drawing.Size(125, 20)
		Me.txt_Reference.TabIndex = 262
		Me.txt_Reference.Text = TextResources.EmptyText()
		'
		'txt_TradeBreakdown
		'
		Me.txt_TradeBreakdown.BackColor = System.Drawing.Color.White
		Me.txt_TradeBreakdown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TradeBreakdown.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TradeBreakdown.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TradeBreakdown.Location = New System.Drawing.Point(456, 409)
		Me.txt_TradeBreakdown.Name = TextResources.txt_TradeBreakdownName()
		Me.txt_TradeBreakdown.Size = New System.Drawing.Size(125, 20)
		Me.txt_TradeBreakdown.TabIndex = 261
		Me.txt_TradeBreakdown.Text = TextResources.EmptyText()
		'
		'lbl_TradeBreakdown
		'
		Me.lbl_TradeBreakdown.AutoSize = True
		Me.lbl_TradeBreakdown.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TradeBreakdown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_TradeBreakdown.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_TradeBreakdown.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TradeBreakdown.Location = New System.Drawing.Point(336, 431)
		Me.lbl_TradeBreakdown.Name = TextResources.lbl_TradeBreakdownName()
		Me.lbl_TradeBreakdown.Size = New System.Drawing.Size(83, 16)
		Me.lbl_TradeBreakdown.SkipBackColorOverride = False
		Me.lbl_TradeBreakdown.SkipFontOverride = False
		Me.lbl_TradeBreakdown.SkipForeColorOverride = False
		Me.lbl_TradeBreakdown.TabIndex = 260
		Me.lbl_TradeBreakdown.Text = TextResources.lbl_TradeBreakdownText()
		'
		'lbl_Reference
		'
		Me.lbl_Reference.AutoSize = True
		Me.lbl_Reference.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Reference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Reference.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Reference.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Reference.Location = New System.Drawing.Point(336, 409)
		Me.lbl_Reference.Name = TextResources.lbl_ReferenceName()
		Me.lbl_Reference.Size = New System.Drawing.Size(88, 16)
		Me.lbl_Reference.SkipBackColorOverride = False
		Me.lbl_Reference.SkipFontOverride = False
		Me.lbl_Reference.SkipForeColorOverride = False
		Me.lbl_Reference.TabIndex = 259
		Me.lbl_Reference.Text = TextResources.lbl_ReferenceText()
		'
		'lbl_TradeBreakdown2
		'
		Me.lbl_TradeBreakdown2.AutoSize = True
		Me.lbl_TradeBreakdown2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TradeBreakdown2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_TradeBreakdown2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_TradeBreakdown2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TradeBreakdown2.Location = New System.Drawing.Point(336, 386)
		Me.lbl_TradeBreakdown2.Name = TextResources.lbl_TradeBreakdown2Name()
		Me.lbl_TradeBreakdown2.Size = New System.Drawing.Size(104, 16)
		Me.lbl_TradeBreakdown2.SkipBackColorOverride = False
		Me.lbl_TradeBreakdown2.SkipFontOverride = False
		Me.lbl_TradeBreakdown2.SkipForeColorOverride = False
		Me.lbl_TradeBreakdown2.TabIndex = 258
		Me.lbl_TradeBreakdown2.Text = TextResources.lbl_TradeBreakdown2Text()
		'
		'lbl_DeliveryDate
		'
		Me.lbl_DeliveryDate.AutoSize = True
		Me.lbl_DeliveryDate.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_DeliveryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_DeliveryDate.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_DeliveryDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_DeliveryDate.Location = New System.Drawing.Point(336, 364)
		Me.lbl_DeliveryDate.Name = TextResources.lbl_DeliveryDateName()
		Me.lbl_DeliveryDate.Size = New System.Drawing.Size(110, 16)
		Me.lbl_DeliveryDate.SkipBackColorOverride = False
		Me.lbl_DeliveryDate.SkipFontOverride = False
		Me.lbl_DeliveryDate.SkipForeColorOverride = False
		Me.lbl_DeliveryDate.TabIndex = 257
		Me.lbl_DeliveryDate.Text = TextResources.lbl_DeliveryDateText()
		'
		'lbl_MinimumExpiry
		'
		Me.lbl_MinimumExpiry.AutoSize = True
		Me.lbl_MinimumExpiry.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_MinimumExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_MinimumExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_MinimumExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_MinimumExpiry.Location = New System.Drawing.Point(336, 342)
		Me.lbl_MinimumExpiry.Name = TextResources.lbl_MinimumExpiryName()
		Me.lbl_MinimumExpiry.Size = New System.Drawing.Size(103, 16)
		Me.lbl_MinimumExpiry.SkipBackColorOverride = False
		Me.lbl_MinimumExpiry.SkipFontOverride = False
		Me.lbl_MinimumExpiry.SkipForeColorOverride = False
		Me.lbl_MinimumExpiry.TabIndex = 256
		Me.lbl_MinimumExpiry.Text = TextResources.lbl_MinimumExpiryText()
		'
		'lbl_ContraPair
		'
		Me.lbl_ContraPair.AutoSize = True
		Me.lbl_ContraPair.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ContraPair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ContraPair.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ContraPair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ContraPair.Location = New System.Drawing.Point(336, 319)
		Me.lbl_ContraPair.Name = TextResources.lbl_ContraPairName()
		Me.lbl_ContraPair.Size = New System.Drawing.Size(112, 16)
		Me.lbl_ContraPair.SkipBackColorOverride = False
		Me.lbl_ContraPair.SkipFontOverride = False
		Me.lbl_ContraPair.SkipForeColorOverride = False
		Me.lbl_ContraPair.TabIndex = 255
		Me.lbl_ContraPair.Text = TextResources.lbl_ContraPairText()
		'
		'lbl_OptionExpiry
		'
		Me.lbl_OptionExpiry.AutoSize = True
		Me.lbl_OptionExpiry.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_OptionExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_OptionExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_OptionExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_OptionExpiry.Location = New System.Drawing.Point(336, 297)
		Me.lbl_OptionExpiry.Name = TextResources.lbl_OptionExpiryName()
		Me.lbl_OptionExpiry.Size = New System.Drawing.Size(113, 16)
		Me.lbl_OptionExpiry.SkipBackColorOverride = False
		Me.lbl_OptionExpiry.SkipFontOverride = False
		Me.lbl_OptionExpiry.SkipForeColorOverride = False
		Me.lbl_OptionExpiry.TabIndex = 254
		Me.lbl_OptionExpiry.Text = TextResources.lbl_OptionExpiryText()
		'
		'lbl_AccruedInterest
		'
		Me.lbl_AccruedInterest.AutoSize = True
		Me.lbl_AccruedInterest.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_AccruedInterest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_AccruedInterest.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_AccruedInterest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_AccruedInterest.Location = New System.Drawing.Point(336, 275)
		Me.lbl_AccruedInterest.Name = TextResources.lbl_AccruedInterestName()
		Me.lbl_AccruedInterest.Size = New System.Drawing.Size(107, 16)
		Me.lbl_AccruedInterest.SkipBackColorOverride = False
		Me.lbl_AccruedInterest.SkipFontOverride = False
		Me.lbl_AccruedInterest.SkipForeColorOverride = False
		Me.lbl_AccruedInterest.TabIndex = 253
		Me.lbl_AccruedInterest.Text = TextResources.lbl_AccruedInterestText()
		'
		'lbl_CostofCarry
		'
		Me.lbl_CostofCarry.AutoSize = True
		Me.lbl_CostofCarry.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_CostofCarry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_CostofCarry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_CostofCarry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_CostofCarry.Location = New System.Drawing.Point(336, 253)
		Me.lbl_CostofCarry.Name = TextResources.lbl_CostofCarryName()
		Me.lbl_CostofCarry.Size = New System.Drawing.Size(108, 16)
		Me.lbl_CostofCarry.SkipBackColorOverride = False
		Me.lbl_CostofCarry.SkipFontOverride = False
		Me.lbl_CostofCarry.SkipForeColorOverride = False
		Me.lbl_CostofCarry.TabIndex = 252
		Me.lbl_CostofCarry.Text = TextResources.lbl_CostofCarryText()
		'
		'lbl_ExchangeDelivery
		'
		Me.lbl_ExchangeDelivery.AutoSize = True
		Me.lbl_ExchangeDelivery.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ExchangeDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ExchangeDelivery.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ExchangeDelivery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ExchangeDelivery.Location = New System.Drawing.Point(336, 230)
		Me.lbl_ExchangeDelivery.Name = TextResources.lbl_ExchangeDeliveryName()
		Me.lbl_ExchangeDelivery.Size = New System.Drawing.Size(109, 16)
		Me.lbl_ExchangeDelivery.SkipBackColorOverride = False
		Me.lbl_ExchangeDelivery.SkipFontOverride = False
		Me.lbl_ExchangeDelivery.SkipForeColorOverride = False
		Me.lbl_ExchangeDelivery.TabIndex = 251
		Me.lbl_ExchangeDelivery.Text = TextResources.lbl_ExchangeDeliveryText()
		'
		'lbl_FinalSettlement
		'
		Me.lbl_FinalSettlement.AutoSize = True
		Me.lbl_FinalSettlement.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_FinalSettlement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_FinalSettlement.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_FinalSettlement.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_FinalSettlement.Location = New System.Drawing.Point(336, 208)
		Me.lbl_FinalSettlement.Name = TextResources.lbl_FinalSettlementName()
		Me.lbl_FinalSettlement.Size = New System.Drawing.Size(109, 16)
		Me.lbl_FinalSettlement.SkipBackColorOverride = False
		Me.lbl_FinalSettlement.SkipFontOverride = False
		Me.lbl_FinalSettlement.SkipForeColorOverride = False
		Me.lbl_FinalSettlement.TabIndex = 250
		Me.lbl_FinalSettlement.Text = TextResources.lbl_FinalSettlementText()
		'
		'lbl_ExchangeSettlement
		'
		Me.lbl_ExchangeSettlement.AutoSize = True
		Me.lbl_ExchangeSettlement.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ExchangeSettlement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ExchangeSettlement.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ExchangeSettlement.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ExchangeSettlement.Location = New System.Drawing.Point(336, 186)
		Me.lbl_ExchangeSettlement.Name = TextResources.lbl_ExchangeSettlementName()
		Me.lbl_ExchangeSettlement.Size = New System.Drawing.Size(111, 16)
		Me.lbl_ExchangeSettlement.SkipBackColorOverride = False
		Me.lbl_ExchangeSettlement.SkipFontOverride = False
		Me.lbl_ExchangeSettlement.SkipForeColorOverride = False
		Me.lbl_ExchangeSettlement.TabIndex = 249
		Me.lbl_ExchangeSettlement.Text = TextResources.lbl_ExchangeSettlementText()
		'
		'lbl_FinalShare
		'
		Me.lbl_FinalShare.AutoSize = True
		Me.lbl_FinalShare.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_FinalShare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_FinalShare.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_FinalShare.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_FinalShare.Location = New System.Drawing.Point(336, 163)
		Me.lbl_FinalShare.Name = TextResources.lbl_FinalShareName()
		Me.lbl_FinalShare.Size = New System.Drawing.Size(112, 16)
		Me.lbl_FinalShare.SkipBackColorOverride = False
		Me.lbl_FinalShare.SkipFontOverride = False
		Me.lbl_FinalShare.SkipForeColorOverride = False
		Me.lbl_FinalShare.TabIndex = 248
		Me.lbl_FinalShare.Text = TextResources.lbl_FinalShareText()
		'
		'lbl_StrategyType
		'
		Me.lbl_StrategyType.AutoSize = True
		Me.lbl_StrategyType.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_StrategyType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_StrategyType.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_StrategyType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_StrategyType.Location = New System.Drawing.Point(336, 141)
		Me.lbl_StrategyType.Name = TextResources.lbl_StrategyTypeName()
		Me.lbl_StrategyType.Size = New System.Drawing.Size(93, 16)
		Me.lbl_StrategyType.SkipBackColorOverride = False
		Me.lbl_StrategyType.SkipFontOverride = False
		Me.lbl_StrategyType.SkipForeColorOverride = False
		Me.lbl_StrategyType.TabIndex = 247
		Me.lbl_StrategyType.Text = TextResources.lbl_StrategyTypeText()
		'
		'lbl_BrokeragePercentage
		'
		Me.lbl_BrokeragePercentage.AutoSize = True
		Me.lbl_BrokeragePercentage.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_BrokeragePercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_BrokeragePercentage.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_BrokeragePercentage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_BrokeragePercentage.Location = New System.Drawing.Point(336, 119)
		Me.lbl_BrokeragePercentage.Name = TextResources.lbl_BrokeragePercentageName()
		Me.lbl_BrokeragePercentage.Size = New System.Drawing.Size(103, 16)
		Me.lbl_BrokeragePercentage.SkipBackColorOverride = False
		Me.lbl_BrokeragePercentage.SkipFontOverride = False
		Me.lbl_BrokeragePercentage.SkipForeColorOverride = False
		Me.lbl_BrokeragePercentage.TabIndex = 246
		Me.lbl_BrokeragePercentage.Text = TextResources.lbl_BrokeragePercentageText()
		'
		'lbl_TotalNetCash
		'
		Me.lbl_TotalNetCash.AutoSize = True
		Me.lbl_TotalNetCash.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TotalNetCash.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_TotalNetCash.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_TotalNetCash.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TotalNetCash.Location = New System.Drawing.Point(336, 97)
		Me.lbl_TotalNetCash.Name = TextResources.lbl_TotalNetCashName()
		Me.lbl_TotalNetCash.Size = New System.Drawing.Size(107, 16)
		Me.lbl_TotalNetCash.SkipBackColorOverride = False
		Me.lbl_TotalNetCash.SkipFontOverride = False
		Me.lbl_TotalNetCash.SkipForeColorOverride = False
		Me.lbl_TotalNetCash.TabIndex = 245
		Me.lbl_TotalNetCash.Text = TextResources.lbl_TotalNetCashText()
		'
		'lbl_TotalPremium
		'
		Me.lbl_TotalPremium.AutoSize = True
		Me.lbl_TotalPremium.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TotalPremium.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_TotalPremium.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_TotalPremium.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TotalPremium.Location = New System.Drawing.Point(336, 74)
		Me.lbl_TotalPremium.Name = TextResources.lbl_TotalPremiumName()
		Me.lbl_TotalPremium.Size = New System.Drawing.Size(98, 16)
		Me.lbl_TotalPremium.SkipBackColorOverride = False
		Me.lbl_TotalPremium.SkipFontOverride = False
		Me.lbl_TotalPremium.SkipForeColorOverride = False
		Me.lbl_TotalPremium.TabIndex = 244
		Me.lbl_TotalPremium.Text = TextResources.lbl_TotalPremiumText()
		'
		'lbl_ContractRangeMin
		'
		Me.lbl_ContractRangeMin.AutoSize = True
		Me.lbl_ContractRangeMin.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ContractRangeMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ContractRangeMin.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ContractRangeMin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ContractRangeMin.Location = New System.Drawing.Point(336, 52)
		Me.lbl_ContractRangeMin.Name = TextResources.lbl_ContractRangeMinName()
		Me.lbl_ContractRangeMin.Size = New System.Drawing.Size(101, 16)
		Me.lbl_ContractRangeMin.SkipBackColorOverride = False
		Me.lbl_ContractRangeMin.SkipFontOverride = False
		Me.lbl_ContractRangeMin.SkipForeColorOverride = False
		Me.lbl_ContractRangeMin.TabIndex = 243
		Me.lbl_ContractRangeMin.Text = TextResources.lbl_ContractRangeMinText()
		'
		'lbl_ContractRangeMax
		'
		Me.lbl_ContractRangeMax.AutoSize = True
		Me.lbl_ContractRangeMax.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ContractRangeMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ContractRangeMax.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ContractRangeMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ContractRangeMax.Location = New System.Drawing.Point(336, 30)
		Me.lbl_ContractRangeMax.Name = TextResources.lbl_ContractRangeMaxName()
		Me.lbl_ContractRangeMax.Size = New System.Drawing.Size(59, 16)
		Me.lbl_ContractRangeMax.SkipBackColorOverride = False
		Me.lbl_ContractRangeMax.SkipFontOverride = False
		Me.lbl_ContractRangeMax.SkipForeColorOverride = False
		Me.lbl_ContractRangeMax.TabIndex = 242
		Me.lbl_ContractRangeMax.Text = TextResources.lbl_ContractRangeMaxText()
		'
		'lbl_Sector2
		'
		Me.lbl_Sector2.AutoSize = True
		Me.lbl_Sector2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Sector2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Sector2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Sector2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Sector2.Location = New System.Drawing.Point(336, 8)
		Me.lbl_Sector2.Name = TextResources.lbl_Sector2Name()
		Me.lbl_Sector2.Size = New System.Drawing.Size(62, 16)
		Me.lbl_Sector2.SkipBackColorOverride = False
		Me.lbl_Sector2.SkipFontOverride = False
		Me.lbl_Sector2.SkipForeColorOverride = False
		Me.lbl_Sector2.TabIndex = 241
		Me.lbl_Sector2.Text = TextResources.lbl_Sector2Text()
		'
		'txt_Sector
		'
		Me.txt_Sector.BackColor = System.Drawing.Color.White
		Me.txt_Sector.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Sector.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Sector.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Sector.Location = New System.Drawing.Point(456, 386)
		Me.txt_Sector.Name = TextResources.txt_SectorName()
		Me.txt_Sector.Size = New System.Drawing.Size(125, 20)
		Me.txt_Sector.TabIndex = 240
		Me.txt_Sector.Text = TextResources.EmptyText()
		'
		'txt_EntryReason
		'
		Me.txt_EntryReason.BackColor = System.Drawing.Color.White
		Me.txt_EntryReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_EntryReason.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_EntryReason.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_EntryReason.Location = New System.Drawing.Point(456, 364)
		Me.txt_EntryReason.Name = TextResources.txt_EntryReasonName()
		Me.txt_EntryReason.Size = New System.Drawing.Size(125, 20)
		Me.txt_EntryReason.TabIndex = 239
		Me.txt_EntryReason.Text = TextResources.EmptyText()
		'
		'txt_ExitReason
		'
		Me.txt_ExitReason.BackColor = System.Drawing.Color.White
		Me.txt_ExitReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ExitReason.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ExitReason.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ExitReason.Location = New System.Drawing.Point(456, 342)
		Me.txt_ExitReason.Name = TextResources.txt_ExitReasonName()
		Me.txt_ExitReason.Size = New System.Drawing.Size(125, 20)
		Me.txt_ExitReason.TabIndex = 238
		Me.txt_ExitReason.Text = TextResources.EmptyText()
		'
		'txt_Analysis
		'
		Me.txt_Analysis.BackColor = System.Drawing.Color.White
		Me.txt_Analysis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Analysis.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Analysis.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Analysis.Location = New System.Drawing.Point(456, 320)
		Me.txt_Analysis.Name = TextResources.txt_AnalysisName()
		Me.txt_Analysis.Size = New System.Drawing.Size(125, 20)
		Me.txt_Analysis.TabIndex = 236
		Me.txt_Analysis.Text = TextResources.EmptyText()
		'
		'txt_TradeImage
		'
		Me.txt_TradeImage.BackColor = System.Drawing.Color.White
		Me.txt_TradeImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TradeImage.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TradeImage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TradeImage.Location = New System.Drawing.Point(456, 297)
		Me.txt_TradeImage.Name = TextResources.txt_TradeImageName()
		Me.txt_TradeImage.Size = New System.Drawing.Size(128, 20)
		Me.txt_TradeImage.TabIndex = 280
		Me.txt_TradeImage.Text = TextResources.EmptyText()
		'
		'txt_AccruedInterestAmount
		'
		Me.txt_AccruedInterestAmount.BackColor = System.Drawing.Color.White
		Me.txt_AccruedInterestAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_AccruedInterestAmount.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_AccruedInterestAmount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_AccruedInterestAmount.Location = New System.Drawing.Point(456, 275)
		Me.txt_AccruedInterestAmount.Name = TextResources.txt_AccruedInterestAmountName()
		Me.txt_AccruedInterestAmount.Size = New System.Drawing.Size(125, 20)
		Me.txt_AccruedInterestAmount.TabIndex = 235
		Me.txt_AccruedInterestAmount.Text = TextResources.EmptyText()
		'
		'txt_TotalBrokerageAmount
		'
		Me.txt_TotalBrokerageAmount.BackColor = System.Drawing.Color.White
		Me.txt_TotalBrokerageAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalBrokerageAmount.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalBrokerageAmount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalBrokerageAmount.Location = New System.Drawing.Point(456, 253)
		Me.txt_TotalBrokerageAmount.Name = TextResources.txt_TotalBrokerageAmountName()
		Me.txt_TotalBrokerageAmount.Size = New System.Drawing.Size(125, 20)
		Me.txt_TotalBrokerageAmount.TabIndex = 234
		Me.txt_TotalBrokerageAmount.Text = TextResources.EmptyText()
		'
		'txt_CurrentValueofTrade
		'
		Me.txt_CurrentValueofTrade.BackColor = System.Drawing.Color.White
		Me.txt_CurrentValueofTrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_CurrentValueofTrade.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_CurrentValueofTrade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_CurrentValueofTrade.Location = New System.Drawing.Point(456, 230)
		Me.txt_CurrentValueofTrade.Name = TextResources.txt_CurrentValueofTradeName()
		Me.txt_CurrentValueofTrade.Size = New System.Drawing.Size(125, 20)
		Me.txt_CurrentValueofTrade.TabIndex = 233
		Me.txt_CurrentValueofTrade.Text = TextResources.EmptyText()
		'
		'txt_Delievery
		'
		Me.txt_Delievery.BackColor = System.Drawing.Color.White
		Me.txt_Delievery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Delievery.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Delievery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Delievery.Location = New System.Drawing.Point(456, 208)
		Me.txt_Delievery.Name = TextResources.txt_DelieveryName()
		Me.txt_Delievery.Size = New System.Drawing.Size(125, 20)
		Me.txt_Delievery.TabIndex = 232
		Me.txt_Delievery.Text = TextResources.EmptyText()
		'
		'txt_ContractSpecificsMinExpiry
		'
		Me.txt_ContractSpecificsMinExpiry.BackColor = System.Drawing.Color.White
		Me.txt_ContractSpecificsMinExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ContractSpecificsMinExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ContractSpecificsMinExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ContractSpecificsMinExpiry.Location = New System.Drawing.Point(456, 186)
		Me.txt_ContractSpecificsMinExpiry.Name = TextResources.txt_ContractSpecificsMinExpiryName()
		Me.txt_ContractSpecificsMinExpiry.Size = New System.Drawing.Size(125, 20)
		Me.txt_ContractSpecificsMinExpiry.TabIndex = 231
		Me.txt_ContractSpecificsMinExpiry.Text = TextResources.EmptyText()
		'
		'txt_ContraPair
		'
		Me.txt_ContraPair.BackColor = System.Drawing.Color.White
		Me.txt_ContraPair.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ContraPair.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ContraPair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ContraPair.Location = New System.Drawing.Point(456, 163)
		Me.txt_ContraPair.Name = TextResources.txt_ContraPairName()
		Me.txt_ContraPair.Size = New System.Drawing.Size(125, 20)
		Me.txt_ContraPair.TabIndex = 230
		Me.txt_ContraPair.Text = TextResources.EmptyText()
		'
		'txt_StrategyType
		'
		Me.txt_StrategyType.BackColor = System.Drawing.Color.White
		Me.txt_StrategyType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_StrategyType.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_StrategyType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_StrategyType.Location = New System.Drawing.Point(456, 141)
		Me.txt_StrategyType.Name = TextResources.txt_StrategyTypeName()
		Me.txt_StrategyType.Size = New System.Drawing.Size(125, 20)
		Me.txt_StrategyType.TabIndex = 229
		Me.txt_StrategyType.Text = TextResources.EmptyText()
		'
		'txt_Sector2
		'
		Me.txt_Sector2.BackColor = System.Drawing.Color.White
		Me.txt_Sector2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Sector2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Sector2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Sector2.Location = New System.Drawing.Point(456, 8)
		Me.txt_Sector2.Name = TextResources.txt_Sector2Name()
		Me.txt_Sector2.Size = New System.Drawing.Size(125, 20)
		Me.txt_Sector2.TabIndex = 223
		Me.txt_Sector2.Text = TextResources.EmptyText()
		'
		'txt_ContractRangeMax
		'
		Me.txt_ContractRangeMax.BackColor = System.Drawing.Color.White
		Me.txt_ContractRangeMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ContractRangeMax.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ContractRangeMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ContractRangeMax.Location = New System.Drawing.Point(456, 30)
		Me.txt_ContractRangeMax.Name = TextResources.txt_ContractRangeMaxName()
		Me.txt_ContractRangeMax.Size = New System.Drawing.Size(125, 20)
		Me.txt_ContractRangeMax.TabIndex = 224
		Me.txt_ContractRangeMax.Text = TextResources.EmptyText()
		'
		'txt_ContractRangeMin
		'
		Me.txt_ContractRangeMin.BackColor = System.Drawing.Color.White
		Me.txt_ContractRangeMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ContractRangeMin.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ContractRangeMin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ContractRangeMin.Location = New System.Drawing.Point(456, 52)
		Me.txt_ContractRangeMin.Name = TextResources.txt_ContractRangeMinName()
		Me.txt_ContractRangeMin.Size = New System.Drawing.Size(125, 20)
		Me.txt_ContractRangeMin.TabIndex = 225
		Me.txt_ContractRangeMin.Text = TextResources.EmptyText()
		'
		'txt_TotalPremium2
		'
		Me.txt_TotalPremium2.BackColor = System.Drawing.Color.White
		Me.txt_TotalPremium2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalPremium2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalPremium2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalPremium2.Location = New System.Drawing.Point(456, 74)
		Me.txt_TotalPremium2.Name = TextResources.txt_TotalPremium2Name()
		Me.txt_TotalPremium2.Size = New System.Drawing.Size(125, 20)
		Me.txt_TotalPremium2.TabIndex = 226
		Me.txt_TotalPremium2.Text = TextResources.EmptyText()
		'
		'txt_TotalNetCash2
		'
		Me.txt_TotalNetCash2.BackColor = System.Drawing.Color.White
		Me.txt_TotalNetCash2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_TotalNetCash2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_TotalNetCash2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_TotalNetCash2.Location = New System.Drawing.Point(456, 97)
		Me.txt_TotalNetCash2.Name = TextResources.txt_TotalNetCash2Name()
		Me.txt_TotalNetCash2.Size = New System.Drawing.Size(125, 20)
		Me.txt_TotalNetCash2.TabIndex = 227
		Me.txt_TotalNetCash2.Text = TextResources.EmptyText()
		'
		'txt_BrokeragePercentage2
		'
		Me.txt_BrokeragePercentage2.BackColor = System.Drawing.Color.White
		Me.txt_BrokeragePercentage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_BrokeragePercentage2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_BrokeragePercentage2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_BrokeragePercentage2.Location = New System.Drawing.Point(456, 119)
		Me.txt_BrokeragePercentage2.Name = TextResources.txt_BrokeragePercentage2Name()
		Me.txt_BrokeragePercentage2.Size = New System.Drawing.Size(125, 20)
		Me.txt_BrokeragePercentage2.TabIndex = 228
		Me.txt_BrokeragePercentage2.Text = TextResources.EmptyText()
		'
		'lbl_PCET
		'
		Me.lbl_PCET.AutoSize = True
		Me.lbl_PCET.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_PCET.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_PCET.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_PCET.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_PCET.Location = New System.Drawing.Point(16, 386)
		Me.lbl_PCET.Name = TextResources.lbl_PCETName()
		Me.lbl_PCET.Size = New System.Drawing.Size(101, 16)
		Me.lbl_PCET.SkipBackColorOverride = False
		Me.lbl_PCET.SkipFontOverride = False
		Me.lbl_PCET.SkipForeColorOverride = False
		Me.lbl_PCET.TabIndex = 222
		Me.lbl_PCET.Text = TextResources.lbl_PCETText()
		'
		'txt_PCET
		'
		Me.txt_PCET.BackColor = System.Drawing.Color.White
		Me.txt_PCET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_PCET.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_PCET.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_PCET.Location = New System.Drawing.Point(136, 386)
		Me.txt_PCET.Name = TextResources.txt_PCETName()
		Me.txt_PCET.Size = New System.Drawing.Size(125, 20)
		Me.txt_PCET.TabIndex = 221
		Me.txt_PCET.Text = TextResources.EmptyText()
		'
		'txt_PCEP
		'
		Me.txt_PCEP.BackColor = System.Drawing.Color.White
		Me.txt_PCEP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_PCEP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_PCEP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_PCEP.Location = New System.Drawing.Point(136, 364)
		Me.txt_PCEP.Name = TextResources.txt_PCEPName()
		Me.txt_PCEP.Size = New System.Drawing.Size(125, 20)
		Me.txt_PCEP.TabIndex = 220
		Me.txt_PCEP.Text = TextResources.EmptyText()
		'
		'lbl_PCEP
		'
		Me.lbl_PCEP.AutoSize = True
		Me.lbl_PCEP.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_PCEP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_PCEP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_PCEP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_PCEP.Location = New System.Drawing.Point(16, 364)
		Me.lbl_PCEP.Name = TextResources.lbl_PCEPName()
		Me.lbl_PCEP.Size = New System.Drawing.Size(109, 16)
		Me.lbl_PCEP.SkipBackColorOverride = False
		Me.lbl_PCEP.SkipFontOverride = False
		Me.lbl_PCEP.SkipForeColorOverride = False
		Me.lbl_PCEP.TabIndex = 219
		Me.lbl_PCEP.Text = TextResources.lbl_PCEPText()
		'
		'txt_LCET
		'
		Me.txt_LCET.BackColor = System.Drawing.Color.White
		Me.txt_LCET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_LCET.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_LCET.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_LCET.Location = New System.Drawing.Point(136, 342)
		Me.txt_LCET.Name = TextResources.txt_LCETName()
		Me.txt_LCET.Size = New System.Drawing.Size(125, 20)
		Me.txt_LCET.TabIndex = 218
		Me.txt_LCET.Text = TextResources.EmptyText()
		'
		'txt_LCEP
		'
		Me.txt_LCEP.BackColor = System.Drawing.Color.White
		Me.txt_LCEP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_LCEP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_LCEP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_LCEP.Location = New System.Drawing.Point(136, 319)
		Me.txt_LCEP.Name = TextResources.txt_LCEPName()
		Me.txt_LCEP.Size = New System.Drawing.Size(125, 20)
		Me.txt_LCEP.TabIndex = 217
		Me.txt_LCEP.Text = TextResources.EmptyText()
		'
		'txt_RECP
		'
		Me.txt_RECP.BackColor = System.Drawing.Color.White
		Me.txt_RECP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_RECP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_RECP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_RECP.Location = New System.Drawing.Point(136, 297)
		Me.txt_RECP.Name = TextResources.txt_RECPName()
		Me.txt_RECP.Size = New System.Drawing.Size(125, 20)
		Me.txt_RECP.TabIndex = 216
		Me.txt_RECP.Text = TextResources.EmptyText()
		'
		'txt_RCET
		'
		Me.txt_RCET.BackColor = System.Drawing.Color.White
		Me.txt_RCET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_RCET.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_RCET.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_RCET.Location = New System.Drawing.Point(136, 275)
		Me.txt_RCET.Name = TextResources.txt_RCETName()
		Me.txt_RCET.Size = New System.Drawing.Size(125, 20)
		Me.txt_RCET.TabIndex = 215
		Me.txt_RCET.Text = TextResources.EmptyText()
		'
		'lbl_LCET
		'
		Me.lbl_LCET.AutoSize = True
		Me.lbl_LCET.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_LCET.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_LCET.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_LCET.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_LCET.Location = New System.Drawing.Point(16, 342)
		Me.lbl_LCET.Name = TextResources.lbl_LCETName()
		Me.lbl_LCET.Size = New System.Drawing.Size(75, 16)
		Me.lbl_LCET.SkipBackColorOverride = False
		Me.lbl_LCET.SkipFontOverride = False
		Me.lbl_LCET.SkipForeColorOverride = False
		Me.lbl_LCET.TabIndex = 214
		Me.lbl_LCET.Text = TextResources.lbl_LCETText()
		'
		'lbl_LCEP
		'
		Me.lbl_LCEP.AutoSize = True
		Me.lbl_LCEP.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_LCEP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_LCEP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_LCEP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_LCEP.Location = New System.Drawing.Point(16, 319)
		Me.lbl_LCEP.Name = TextResources.lbl_LCEPName()
		Me.lbl_LCEP.Size = New System.Drawing.Size(65, 16)
		Me.lbl_LCEP.SkipBackColorOverride = False
		Me.lbl_LCEP.SkipFontOverride = False
		Me.lbl_LCEP.SkipForeColorOverride = False
		Me.lbl_LCEP.TabIndex = 213
		Me.lbl_LCEP.Text = TextResources.lbl_LCEPText()
		'
		'lbl_RECP
		'
		Me.lbl_RECP.AutoSize = True
		Me.lbl_RECP.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_RECP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_RECP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_RECP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_RECP.Location = New System.Drawing.Point(16, 297)
		Me.lbl_RECP.Name = TextResources.lbl_RECPName()
		Me.lbl_RECP.Size = New System.Drawing.Size(95, 16)
		Me.lbl_RECP.SkipBackColorOverride = False
		Me.lbl_RECP.SkipFontOverride = False
		Me.lbl_RECP.SkipForeColorOverride = False
		Me.lbl_RECP.TabIndex = 212
		Me.lbl_RECP.Text = TextResources.lbl_RECPText()
		'
		'lbl_RCET
		'
		Me.lbl_RCET.AutoSize = True
		Me.lbl_RCET.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_RCET.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_RCET.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_RCET.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_RCET.Location = New System.Drawing.Point(16, 275)
		Me.lbl_RCET.Name = TextResources.lbl_RCETName()
		Me.lbl_RCET.Size = New System.Drawing.Size(84, 16)
		Me.lbl_RCET.SkipBackColorOverride = False
		Me.lbl_RCET.SkipFontOverride = False
		Me.lbl_RCET.SkipForeColorOverride = False
		Me.lbl_RCET.TabIndex = 211
		Me.lbl_RCET.Text = TextResources.lbl_RCETText()
		'
		'txt_LESP
		'
		Me.txt_LESP.BackColor = System.Drawing.Color.White
		Me.txt_LESP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_LESP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_LESP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_LESP.Location = New System.Drawing.Point(136, 253)
		Me.txt_LESP.Name = TextResources.txt_LESPName()
		Me.txt_LESP.Size = New System.Drawing.Size(125, 20)
		Me.txt_LESP.TabIndex = 210
		Me.txt_LESP.Text = TextResources.EmptyText()
		'
		'txt_LEST
		'
		Me.txt_LEST.BackColor = System.Drawing.Color.White
		Me.txt_LEST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_LEST.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_LEST.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_LEST.Location = New System.Drawing.Point(136, 230)
		Me.txt_LEST.Name = TextResources.txt_LESTName()
		Me.txt_LEST.Size = New System.Drawing.Size(125, 20)
		Me.txt_LEST.TabIndex = 209
		Me.txt_LEST.Text = TextResources.EmptyText()
		'
		'txt_SESP
		'
		Me.txt_SESP.BackColor = System.Drawing.Color.White
		Me.txt_SESP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_SESP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_SESP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_SESP.Location = New System.Drawing.Point(136, 208)
		Me.txt_SESP.Name = TextResources.txt_SESPName()
		Me.txt_SESP.Size = New System.Drawing.Size(125, 20)
		Me.txt_SESP.TabIndex = 208
		Me.txt_SESP.Text = TextResources.EmptyText()
		'
		'lbl_LESP
		'
		Me.lbl_LESP.AutoSize = True
		Me.lbl_LESP.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_LESP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_LESP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_LESP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_LESP.Location = New System.Drawing.Point(16, 253)
		Me.lbl_LESP.Name = TextResources.lbl_LESPName()
		Me.lbl_LESP.Size = New System.Drawing.Size(54, 16)
		Me.lbl_LESP.SkipBackColorOverride = False
		Me.lbl_LESP.SkipFontOverride = False
		Me.lbl_LESP.SkipForeColorOverride = False
		Me.lbl_LESP.TabIndex = 207
		Me.lbl_LESP.Text = TextResources.lbl_LESPText()
		'
		'lbl_LEST
		'
		Me.lbl_LEST.AutoSize = True
		Me.lbl_LEST.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_LEST.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_LEST.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_LEST.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_LEST.Location = New System.Drawing.Point(16, 230)
		Me.lbl_LEST.Name = TextResources.lbl_LESTName()
		Me.lbl_LEST.Size = New System.Drawing.Size(66, 16)
		Me.lbl_LEST.SkipBackColorOverride = False
		Me.lbl_LEST.SkipFontOverride = False
		Me.lbl_LEST.SkipForeColorOverride = False
		Me.lbl_LEST.TabIndex = 206
		Me.lbl_LEST.Text = TextResources.lbl_LESTText()
		'
		'lbl_SESP
		'
		Me.lbl_SESP.AutoSize = True
		Me.lbl_SESP.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_SESP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_SESP.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_SESP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_SESP.Location = New System.Drawing.Point(16, 208)
		Me.lbl_SESP.Name = TextResources.lbl_SESPName()
		Me.lbl_SESP.Size = New System.Drawing.Size(103, 16)
		Me.lbl_SESP.SkipBackColorOverride = False
		Me.lbl_SESP.SkipFontOverride = False
		Me.lbl_SESP.SkipForeColorOverride = False
		Me.lbl_SESP.TabIndex = 205
		Me.lbl_SESP.Text = TextResources.lbl_SESPText()
		'
		'txt_MaximumExpiry
		'
		Me.txt_MaximumExpiry.BackColor = System.Drawing.Color.White
		Me.txt_MaximumExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_MaximumExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_MaximumExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_MaximumExpiry.Location = New System.Drawing.Point(136, 186)
		Me.txt_MaximumExpiry.Name = TextResources.txt_MaximumExpiryName()
		Me.txt_MaximumExpiry.Size = New System.Drawing.Size(125, 20)
		Me.txt_MaximumExpiry.TabIndex = 204
		Me.txt_MaximumExpiry.Text = TextResources.EmptyText()
		'
		'lbl_MaximumExpiry
		'
		Me.lbl_MaximumExpiry.AutoSize = True
		Me.lbl_MaximumExpiry.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_MaximumExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_MaximumExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_MaximumExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_MaximumExpiry.Location = New System.Drawing.Point(16, 186)
		Me.lbl_MaximumExpiry.Name = TextResources.lbl_MaximumExpiryName()
		Me.lbl_MaximumExpiry.Size = New System.Drawing.Size(114, 16)
		Me.lbl_MaximumExpiry.SkipBackColorOverride = False
		Me.lbl_MaximumExpiry.SkipFontOverride = False
		Me.lbl_MaximumExpiry.SkipForeColorOverride = False
		Me.lbl_MaximumExpiry.TabIndex = 203
		Me.lbl_MaximumExpiry.Text = TextResources.lbl_MaximumExpiryText()
		'
		'txt_StrategyExpiry
		'
		Me.txt_StrategyExpiry.BackColor = System.Drawing.Color.White
		Me.txt_StrategyExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_StrategyExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_StrategyExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_StrategyExpiry.Location = New System.Drawing.Point(136, 163)
		Me.txt_StrategyExpiry.Name = TextResources.txt_StrategyExpiryName()
		Me.txt_StrategyExpiry.Size = New System.Drawing.Size(125, 20)
		Me.txt_StrategyExpiry.TabIndex = 202
		Me.txt_StrategyExpiry.Text = TextResources.EmptyText()
		'
		'lbl_StrategyExpiry
		'
		Me.lbl_StrategyExpiry.AutoSize = True
		Me.lbl_StrategyExpiry.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_StrategyExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_StrategyExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_StrategyExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_StrategyExpiry.Location = New System.Drawing.Point(16, 163)
		Me.lbl_StrategyExpiry.Name = TextResources.lbl_StrategyExpiryName()
		Me.lbl_StrategyExpiry.Size = New System.Drawing.Size(97, 16)
		Me.lbl_StrategyExpiry.SkipBackColorOverride = False
		Me.lbl_StrategyExpiry.SkipFontOverride = False
		Me.lbl_StrategyExpiry.SkipForeColorOverride = False
		Me.lbl_StrategyExpiry.TabIndex = 201
		Me.lbl_StrategyExpiry.Text = TextResources.lbl_StrategyExpiryText()
		'
		'lbl_SECT
		'
		Me.lbl_SECT.AutoSize = True
		Me.lbl_SECT.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_SECT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_SECT.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_SECT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_SECT.Location = New System.Drawing.Point(16, 141)
		Me.lbl_SECT.Name = TextResources.lbl_SECTName()
		Me.lbl_SECT.Size = New System.Drawing.Size(78, 16)
		Me.lbl_SECT.SkipBackColorOverride = False
		Me.lbl_SECT.SkipFontOverride = False
		Me.lbl_SECT.SkipForeColorOverride = False
		Me.lbl_SECT.TabIndex = 199
		Me.lbl_SECT.Text = TextResources.lbl_SECTText()
		'
		'txt_Number
		'
		Me.txt_Number.BackColor = System.Drawing.Color.White
		Me.txt_Number.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Number.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Number.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Number.Location = New System.Drawing.Point(136, 8)
		Me.txt_Number.Name = TextResources.txt_NumberName()
		Me.txt_Number.Size = New System.Drawing.Size(125, 20)
		Me.txt_Number.TabIndex = 193
		Me.txt_Number.Text = TextResources.EmptyText()
		'
		'txt_SECT
		'
		Me.txt_SECT.BackColor = System.Drawing.Color.White
		Me.txt_SECT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_SECT.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_SECT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_SECT.Location = New System.Drawing.Point(136, 141)
		Me.txt_SECT.Name = TextResources.txt_SECTName()
		Me.txt_SECT.Size = New System.Drawing.Size(128, 20)
		Me.txt_SECT.TabIndex = 281
		Me.txt_SECT.Text = TextResources.EmptyText()
		'
		'txt_Account
		'
		Me.txt_Account.BackColor = System.Drawing.Color.White
		Me.txt_Account.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Account.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Account.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Account.Location = New System.Drawing.Point(137, 52)
		Me.txt_Account.Name = TextResources.txt_AccountName()
		Me.txt_Account.Size = New System.Drawing.Size(125, 20)
		Me.txt_Account.TabIndex = 195
		Me.txt_Account.Text = TextResources.EmptyText()
		'
		'txt_Corporate
		'
		Me.txt_Corporate.BackColor = System.Drawing.Color.White
		Me.txt_Corporate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_Corporate.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_Corporate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_Corporate.Location = New System.Drawing.Point(136, 74)
		Me.txt_Corporate.Name = TextResources.txt_CorporateName()
		Me.txt_Corporate.Size = New System.Drawing.Size(125, 20)
		Me.txt_Corporate.TabIndex = 196
		Me.txt_Corporate.Text = TextResources.EmptyText()
		'
		'txt_SEC
		'
		Me.txt_SEC.BackColor = System.Drawing.Color.White
		Me.txt_SEC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_SEC.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_SEC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_SEC.Location = New System.Drawing.Point(136, 97)
		Me.txt_SEC.Name = TextResources.txt_SECName()
		Me.txt_SEC.Size = New System.Drawing.Size(125, 20)
		Me.txt_SEC.TabIndex = 197
		Me.txt_SEC.Text = TextResources.EmptyText()
		'
		'txt_ContractRange
		'
		Me.txt_ContractRange.BackColor = System.Drawing.Color.White
		Me.txt_ContractRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ContractRange.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ContractRange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ContractRange.Location = New System.Drawing.Point(136, 119)
		Me.txt_ContractRange.Name = TextResources.txt_ContractRangeName()
		Me.txt_ContractRange.Size = New System.Drawing.Size(125, 20)
		Me.txt_ContractRange.TabIndex = 198
		Me.txt_ContractRange.Text = TextResources.EmptyText()
		'
		'lbl_Number
		'
		Me.lbl_Number.AutoSize = True
		Me.lbl_Number.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Number.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Number.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Number.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Number.Location = New System.Drawing.Point(16, 8)
		Me.lbl_Number.Name = TextResources.lbl_NumberName()
		Me.lbl_Number.Size = New System.Drawing.Size(43, 16)
		Me.lbl_Number.SkipBackColorOverride = False
		Me.lbl_Number.SkipFontOverride = False
		Me.lbl_Number.SkipForeColorOverride = False
		Me.lbl_Number.TabIndex = 145
		Me.lbl_Number.Text = TextResources.lbl_NumberText()
		'
		'lbl_Strategy
		'
		Me.lbl_Strategy.AutoSize = True
		Me.lbl_Strategy.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Strategy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Strategy.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Strategy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Strategy.Location = New System.Drawing.Point(16, 30)
		Me.lbl_Strategy.Name = TextResources.lbl_StrategyName()
		Me.lbl_Strategy.Size = New System.Drawing.Size(95, 16)
		Me.lbl_Strategy.SkipBackColorOverride = False
		Me.lbl_Strategy.SkipFontOverride = False
		Me.lbl_Strategy.SkipForeColorOverride = False
		Me.lbl_Strategy.TabIndex = 146
		Me.lbl_Strategy.Text = TextResources.lbl_StrategyText()
		'
		'lbl_Account
		'
		Me.lbl_Account.AutoSize = True
		Me.lbl_Account.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Account.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Account.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Account.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Account.Location = New System.Drawing.Point(16, 52)
		Me.lbl_Account.Name = TextResources.lbl_AccountName()
		Me.lbl_Account.Size = New System.Drawing.Size(49, 16)
		Me.lbl_Account.SkipBackColorOverride = False
		Me.lbl_Account.SkipFontOverride = False
		Me.lbl_Account.SkipForeColorOverride = False
		Me.lbl_Account.TabIndex = 147
		Me.lbl_Account.Text = TextResources.lbl_AccountText()
		'
		'lbl_Corporate
		'
		Me.lbl_Corporate.AutoSize = True
		Me.lbl_Corporate.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Corporate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Corporate.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Corporate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Corporate.Location = New System.Drawing.Point(16, 74)
		Me.lbl_Corporate.Name = TextResources.lbl_CorporateName()
		Me.lbl_Corporate.Size = New System.Drawing.Size(67, 16)
		Me.lbl_Corporate.SkipBackColorOverride = False
		Me.lbl_Corporate.SkipFontOverride = False
		Me.lbl_Corporate.SkipForeColorOverride = False
		Me.lbl_Corporate.TabIndex = 149
		Me.lbl_Corporate.Text = TextResources.lbl_CorporateText()
		'
		'lbl_Sector
		'
		Me.lbl_Sector.AutoSize = True
		Me.lbl_Sector.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Sector.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Sector.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Sector.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Sector.Location = New System.Drawing.Point(16, 97)
		Me.lbl_Sector.Name = TextResources.lbl_SectorName()
		Me.lbl_Sector.Size = New System.Drawing.Size(66, 16)
		Me.lbl_Sector.SkipBackColorOverride = False
		Me.lbl_Sector.SkipFontOverride = False
		Me.lbl_Sector.SkipForeColorOverride = False
		Me.lbl_Sector.TabIndex = 150
		Me.lbl_Sector.Text = TextResources.lbl_SectorText()
		'
		'lbl_ContractRange
		'
		Me.lbl_ContractRange.AutoSize = True
		Me.lbl_ContractRange.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ContractRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ContractRange.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ContractRange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ContractRange.Location = New System.Drawing.Point(16, 119)
		Me.lbl_ContractRange.Name = TextResources.lbl_ContractRangeName()
		Me.lbl_ContractRange.Size = New System.Drawing.Size(69, 16)
		Me.lbl_ContractRange.SkipBackColorOverride = False
		Me.lbl_ContractRange.SkipFontOverride = False
		Me.lbl_ContractRange.SkipForeColorOverride = False
		Me.lbl_ContractRange.TabIndex = 151
		Me.lbl_ContractRange.Text = TextResources.lbl_ContractRangeText()
		'
		'lbl_FuturesDeliveryDate
		'
		Me.lbl_FuturesDeliveryDate.AutoSize = True
		Me.lbl_FuturesDeliveryDate.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_FuturesDeliveryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_FuturesDeliveryDate.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_FuturesDeliveryDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_FuturesDeliveryDate.Location = New System.Drawing.Point(16, 431)
		Me.lbl_FuturesDeliveryDate.Name = TextResources.lbl_FuturesDeliveryDateName()
		Me.lbl_FuturesDeliveryDate.Size = New System.Drawing.Size(58, 16)
		Me.lbl_FuturesDeliveryDate.SkipBackColorOverride = False
		Me.lbl_FuturesDeliveryDate.SkipFontOverride = False
		Me.lbl_FuturesDeliveryDate.SkipForeColorOverride = False
		Me.lbl_FuturesDeliveryDate.TabIndex = 222
		Me.lbl_FuturesDeliveryDate.Text = TextResources.lbl_FuturesDeliveryDateText()
		'
		'txt_StrategyNo
		'
		Me.txt_StrategyNo.BackColor = System.Drawing.Color.White
		Me.txt_StrategyNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_StrategyNo.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_StrategyNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_StrategyNo.Location = New System.Drawing.Point(136, 453)
		Me.txt_StrategyNo.Name = TextResources.txt_StrategyNoName()
		Me.txt_StrategyNo.Size = New System.Drawing.Size(125, 20)
		Me.txt_StrategyNo.TabIndex = 265
		Me.txt_StrategyNo.Text = TextResources.EmptyText()
		'
		'txt_FuturesDeliveryDate
		'
		Me.txt_FuturesDeliveryDate.BackColor = System.Drawing.Color.White
		Me.txt_FuturesDeliveryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_FuturesDeliveryDate.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_FuturesDeliveryDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_FuturesDeliveryDate.Location = New System.Drawing.Point(136, 431)
		Me.txt_FuturesDeliveryDate.Name = TextResources.txt_FuturesDeliveryDateName()
		Me.txt_FuturesDeliveryDate.Size = New System.Drawing.Size(125, 20)
		Me.txt_FuturesDeliveryDate.TabIndex = 221
		Me.txt_FuturesDeliveryDate.Text = TextResources.EmptyText()
		'
		'lbl_StrategyNo
		'
		Me.lbl_StrategyNo.AutoSize = True
		Me.lbl_StrategyNo.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_StrategyNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_StrategyNo.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_StrategyNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_StrategyNo.Location = New System.Drawing.Point(16, 453)
		Me.lbl_StrategyNo.Name = TextResources.lbl_StrategyNoName()
		Me.lbl_StrategyNo.Size = New System.Drawing.Size(69, 16)
		Me.lbl_StrategyNo.SkipBackColorOverride = False
		Me.lbl_StrategyNo.SkipFontOverride = False
		Me.lbl_StrategyNo.SkipForeColorOverride = False
		Me.lbl_StrategyNo.TabIndex = 264
		Me.lbl_StrategyNo.Text = TextResources.lbl_StrategyNoText()
		'
		'txt_ExchangeDelivery
		'
		Me.txt_ExchangeDelivery.BackColor = System.Drawing.Color.White
		Me.txt_ExchangeDelivery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_ExchangeDelivery.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_ExchangeDelivery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_ExchangeDelivery.Location = New System.Drawing.Point(456, 475)
		Me.txt_ExchangeDelivery.Name = TextResources.txt_ExchangeDeliveryName()
		Me.txt_ExchangeDelivery.Size = New System.Drawing.Size(125, 20)
		Me.txt_ExchangeDelivery.TabIndex = 262
		Me.txt_ExchangeDelivery.Text = TextResources.EmptyText()
		'
		'txt_FinalSettlement
		'
		Me.txt_FinalSettlement.BackColor = System.Drawing.Color.White
		Me.txt_FinalSettlement.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_FinalSettlement.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_FinalSettlement.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_FinalSettlement.Location = New System.Drawing.Point(456, 453)
		Me.txt_FinalSettlement.Name = TextResources.txt_FinalSettlementName()
		Me.txt_FinalSettlement.Size = New System.Drawing.Size(125, 20)
		Me.txt_FinalSettlement.TabIndex = 261
		Me.txt_FinalSettlement.Text = TextResources.EmptyText()
		'
		'lbl_FinalSettlement2
		'
		Me.lbl_FinalSettlement2.AutoSize = True
		Me.lbl_FinalSettlement2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_FinalSettlement2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_FinalSettlement2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_FinalSettlement2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_FinalSettlement2.Location = New System.Drawing.Point(336, 453)
		Me.lbl_FinalSettlement2.Name = TextResources.lbl_FinalSettlement2Name()
		Me.lbl_FinalSettlement2.Size = New System.Drawing.Size(83, 16)
		Me.lbl_FinalSettlement2.SkipBackColorOverride = False
		Me.lbl_FinalSettlement2.SkipFontOverride = False
		Me.lbl_FinalSettlement2.SkipForeColorOverride = False
		Me.lbl_FinalSettlement2.TabIndex = 259
		Me.lbl_FinalSettlement2.Text = TextResources.lbl_FinalSettlement2Text()
		'
		'lbl_ExchangeDelivery2
		'
		Me.lbl_ExchangeDelivery2.AutoSize = True
		Me.lbl_ExchangeDelivery2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_ExchangeDelivery2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_ExchangeDelivery2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_ExchangeDelivery2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_ExchangeDelivery2.Location = New System.Drawing.Point(336, 475)
		Me.lbl_ExchangeDelivery2.Name = TextResources.lbl_ExchangeDelivery2Name()
		Me.lbl_ExchangeDelivery2.Size = New System.Drawing.Size(90, 16)
		Me.lbl_ExchangeDelivery2.SkipBackColorOverride = False
		Me.lbl_ExchangeDelivery2.SkipFontOverride = False
		Me.lbl_ExchangeDelivery2.SkipForeColorOverride = False
		Me.lbl_ExchangeDelivery2.TabIndex = 260
		Me.lbl_ExchangeDelivery2.Text = TextResources.lbl_ExchangeDelivery2Text()
		'
		'txt_DeliveryDetail
		'
		Me.txt_DeliveryDetail.BackColor = System.Drawing.Color.White
		Me.txt_DeliveryDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_DeliveryDetail.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_DeliveryDetail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_DeliveryDetail.Location = New System.Drawing.Point(456, 498)
		Me.txt_DeliveryDetail.Name = TextResources.txt_DeliveryDetailName()
		Me.txt_DeliveryDetail.Size = New System.Drawing.Size(125, 20)
		Me.txt_DeliveryDetail.TabIndex = 261
		Me.txt_DeliveryDetail.Text = TextResources.EmptyText()
		'
		'lbl_DeliveryDetail
		'
		Me.lbl_DeliveryDetail.AutoSize = True
		Me.lbl_DeliveryDetail.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_DeliveryDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_DeliveryDetail.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_DeliveryDetail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_DeliveryDetail.Location = New System.Drawing.Point(336, 498)
		Me.lbl_DeliveryDetail.Name = TextResources.lbl_DeliveryDetailName()
		Me.lbl_DeliveryDetail.Size = New System.Drawing.Size(101, 16)
		Me.lbl_DeliveryDetail.SkipBackColorOverride = False
		Me.lbl_DeliveryDetail.SkipFontOverride = False
		Me.lbl_DeliveryDetail.SkipForeColorOverride = False
		Me.lbl_DeliveryDetail.TabIndex = 259
		Me.lbl_DeliveryDetail.Text = TextResources.lbl_DeliveryDetailText()
		Me.lbl_DeliveryDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_OptionExpiry2
		'
		Me.lbl_OptionExpiry2.AutoSize = True
		Me.lbl_OptionExpiry2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_OptionExpiry2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_OptionExpiry2.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_OptionExpiry2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_OptionExpiry2.Location = New System.Drawing.Point(336, 520)
		Me.lbl_OptionExpiry2.Name = TextResources.lbl_OptionExpiry2Name()
		Me.lbl_OptionExpiry2.Size = New System.Drawing.Size(112, 16)
		Me.lbl_OptionExpiry2.SkipBackColorOverride = False
		Me.lbl_OptionExpiry2.SkipFontOverride = False
		Me.lbl_OptionExpiry2.SkipForeColorOverride = False
		Me.lbl_OptionExpiry2.TabIndex = 260
		Me.lbl_OptionExpiry2.Text = TextResources.lbl_OptionExpiry2Text()
		Me.lbl_OptionExpiry2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txt_OptionExpiry
		'
		Me.txt_OptionExpiry.BackColor = System.Drawing.Color.White
		Me.txt_OptionExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_OptionExpiry.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_OptionExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_OptionExpiry.Location = New System.Drawing.Point(456, 520)
		Me.txt_OptionExpiry.Name = TextResources.txt_OptionExpiryName()
		Me.txt_OptionExpiry.Size = New System.Drawing.Size(125, 20)
		Me.txt_OptionExpiry.TabIndex = 262
		Me.txt_OptionExpiry.Text = TextResources.EmptyText()
		'
		'txt_AccruedInterest
		'
		Me.txt_AccruedInterest.BackColor = System.Drawing.Color.White
		Me.txt_AccruedInterest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_AccruedInterest.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_AccruedInterest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_AccruedInterest.Location = New System.Drawing.Point(136, 498)
		Me.txt_AccruedInterest.Name = TextResources.txt_AccruedInterestName()
		Me.txt_AccruedInterest.Size = New System.Drawing.Size(125, 20)
		Me.txt_AccruedInterest.TabIndex = 262
		Me.txt_AccruedInterest.Text = TextResources.EmptyText()
		'
		'txt_CurrentLiquidity
		'
		Me.txt_CurrentLiquidity.BackColor = System.Drawing.Color.White
		Me.txt_CurrentLiquidity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_CurrentLiquidity.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_CurrentLiquidity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_CurrentLiquidity.Location = New System.Drawing.Point(136, 475)
		Me.txt_CurrentLiquidity.Name = TextResources.txt_CurrentLiquidityName()
		Me.txt_CurrentLiquidity.Size = New System.Drawing.Size(125, 20)
		Me.txt_CurrentLiquidity.TabIndex = 261
		Me.txt_CurrentLiquidity.Text = TextResources.EmptyText()
		'
		'lbl_CurrentLiquidity
		'
		Me.lbl_CurrentLiquidity.AutoSize = True
		Me.lbl_CurrentLiquidity.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_CurrentLiquidity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_CurrentLiquidity.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_CurrentLiquidity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_CurrentLiquidity.Location = New System.Drawing.Point(16, 475)
		Me.lbl_CurrentLiquidity.Name = TextResources.lbl_CurrentLiquidityName()
		Me.lbl_CurrentLiquidity.Size = New System.Drawing.Size(87, 16)
		Me.lbl_CurrentLiquidity.SkipBackColorOverride = False
		Me.lbl_CurrentLiquidity.SkipFontOverride = False
		Me.lbl_CurrentLiquidity.SkipForeColorOverride = False
		Me.lbl_CurrentLiquidity.TabIndex = 259
		Me.lbl_CurrentLiquidity.Text = TextResources.lbl_CurrentLiquidityText()
		Me.lbl_CurrentLiquidity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lbl_SettlementDetail
		'
		Me.lbl_SettlementDetail.AutoSize = True
		Me.lbl_SettlementDetail.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_SettlementDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_SettlementDetail.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_SettlementDetail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_SettlementDetail.Location = New System.Drawing.Point(16, 498)
		Me.lbl_SettlementDetail.Name = TextResources.lbl_SettlementDetailName()
		Me.lbl_SettlementDetail.Size = New System.Drawing.Size(98, 16)
		Me.lbl_SettlementDetail.SkipBackColorOverride = False
		Me.lbl_SettlementDetail.SkipFontOverride = False
		Me.lbl_SettlementDetail.SkipForeColorOverride = False
		Me.lbl_SettlementDetail.TabIndex = 260
		Me.lbl_SettlementDetail.Text = TextResources.lbl_SettlementDetailText()
		Me.lbl_SettlementDetail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'pnl_Grid
		'
		Me.pnl_Grid.Controls.Add(Me.lst_Manager)
		Me.pnl_Grid.Controls.Add(Me.Splitter1)
		Me.pnl_Grid.Controls.Add(Me.pnl_General)
		Me.pnl_Grid.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnl_Grid.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnl_Grid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_Grid.Location = New System.Drawing.Point(0, 19)
		Me.pnl_Grid.Name = TextResources.pnl_GridName()
		Me.pnl_Grid.Size = New System.Drawing.Size(245, 556)
		Me.pnl_Grid.SkipBackColorOverride = True
		Me.pnl_Grid.TabIndex = 7
		'
		'lst_Manager
		'
		Me.lst_Manager.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lst_Manager.FullRowSelect = True
		Me.lst_Manager.HideSelection = False
		Me.lst_Manager.Location = New System.Drawing.Point(0, 0)
		Me.lst_Manager.MultiSelect = False
		Me.lst_Manager.Name = TextResources.lst_ManagerName()
		Me.lst_Manager.Size = New System.Drawing.Size(245, 357)
		Me.lst_Manager.TabIndex = 4
		Me.lst_Manager.View = System.Windows.Forms.View.Details
		'
		'Splitter1
		'
		Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Splitter1.Location = New System.Drawing.Point(0, 357)
		Me.Splitter1.Name = TextResources.Splitter1Name()
		Me.Splitter1.Size = New System.Drawing.Size(245, 7)
		Me.Splitter1.TabIndex = 2
		Me.Splitter1.TabStop = False
		'
		'pnl_General
		'
		Me.pnl_General.AutoScroll = True
		Me.pnl_General.BackColor = System.Drawing.SystemColors.Control
		Me.pnl_General.Controls.Add(Me.txt_CMD)
		Me.pnl_General.Controls.Add(Me.txt_LiveCMD)
		Me.pnl_General.Controls.Add(Me.lbl_CMD)
		Me.pnl_General.Controls.Add(Me.lbl_SearchBy)
		Me.pnl_General.Controls.Add(Me.dtp_MinExpiry)
		Me.pnl_General.Controls.Add(Me.btn_search1)
		Me.pnl_General.Controls.Add(Me.btn_Clear)
		Me.pnl_General.Controls.Add(Me.cmp_SearchLabel)
		Me.pnl_General.Controls.Add(Me.btn_search)
		Me.pnl_General.Controls.Add(Me.cbo_Choices)
		Me.pnl_General.Controls.Add(Me.sbo_LieuContract)
		Me.pnl_General.Controls.Add(Me.lbl_Include)
		Me.pnl_General.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnl_General.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnl_General.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_General.Location = New System.Drawing.Point(0, 364)
		Me.pnl_General.Name = TextResources.pnl_GeneralName()
		Me.pnl_General.Size = New System.Drawing.Size(245, 192)
		Me.pnl_General.SkipBackColorOverride = False
		Me.pnl_General.TabIndex = 1
		'
		'txt_CMD
		'
		Me.txt_CMD.BackColor = System.Drawing.Color.White
		Me.txt_CMD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_CMD.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_CMD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_CMD.Location = New System.Drawing.Point(88, 80)
		Me.txt_CMD.Name = TextResources.txt_CMDName()
		Me.txt_CMD.Size = New System.Drawing.Size(125, 20)
		Me.txt_CMD.TabIndex = 13
		Me.txt_CMD.Text = TextResources.EmptyText()
		'
		'txt_LiveCMD
		'
		Me.txt_LiveCMD.BackColor = System.Drawing.Color.White
		Me.txt_LiveCMD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txt_LiveCMD.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.txt_LiveCMD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txt_LiveCMD.Location = New System.Drawing.Point(88, 80)
		Me.txt_LiveCMD.Name = TextResources.txt_LiveCMDName()
		Me.txt_LiveCMD.Size = New System.Drawing.Size(64, 20)
		Me.txt_LiveCMD.TabIndex = 15
		Me.txt_LiveCMD.Text = TextResources.EmptyText()
		Me.txt_LiveCMD.Visible = False
		'
		'lbl_CMD
		'
		Me.lbl_CMD.AutoSize = True
		Me.lbl_CMD.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_CMD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_CMD.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_CMD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_CMD.Location = New System.Drawing.Point(8, 32)
		Me.lbl_CMD.Name = TextResources.lbl_CMDName()
		Me.lbl_CMD.Size = New System.Drawing.Size(56, 16)
		Me.lbl_CMD.SkipBackColorOverride = False
		Me.lbl_CMD.SkipFontOverride = False
		Me.lbl_CMD.SkipForeColorOverride = False
		Me.lbl_CMD.TabIndex = 12
		Me.lbl_CMD.Text = TextResources.lbl_CMDText()
		Me.lbl_CMD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lbl_SearchBy
		'
		Me.lbl_SearchBy.AutoSize = True
		Me.lbl_SearchBy.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_SearchBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_SearchBy.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_SearchBy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_SearchBy.Location = New System.Drawing.Point(8, 8)
		Me.lbl_SearchBy.Name = TextResources.lbl_SearchByName()
		Me.lbl_SearchBy.Size = New System.Drawing.Size(77, 16)
		Me.lbl_SearchBy.SkipBackColorOverride = False
		Me.lbl_SearchBy.SkipFontOverride = False
		Me.lbl_SearchBy.SkipForeColorOverride = False
		Me.lbl_SearchBy.TabIndex = 11
		Me.lbl_SearchBy.Text = TextResources.lbl_SearchByText()
		Me.lbl_SearchBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'dtp_MinExpiry
		'
		Me.dtp_MinExpiry.CurrentDate = New Date(0L)
		Me.dtp_MinExpiry.ExpiryDate = TextResources.EmptyText()
		Me.dtp_MinExpiry.ExpiryDates = Nothing
		Me.dtp_MinExpiry.Format = Nothing
		Me.dtp_MinExpiry.Location = New System.Drawing.Point(88, 56)
		Me.dtp_MinExpiry.Name = TextResources.dtp_MinExpiryName()
		Me.dtp_MinExpiry.Size = New System.Drawing.Size(125, 24)
		Me.dtp_MinExpiry.TabIndex = 8
		'
		'btn_search1
		'
		Me.btn_search1.ChangeBackGroundImageAtRunTime = False
		Me.btn_search1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btn_search1.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.btn_search1.Location = New System.Drawing.Point(124, 112)
		Me.btn_search1.Name = TextResources.btn_search1Name()
		Me.btn_search1.OverrideForeColor = False
		Me.btn_search1.Size = New System.Drawing.Size(68, 19)
		Me.btn_search1.TabIndex = 7
		Me.btn_search1.Text = TextResources.btn_search1Text()
		'
		'btn_Clear
		'
		Me.btn_Clear.ChangeBackGroundImageAtRunTime = False
		Me.btn_Clear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btn_Clear.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.btn_Clear.Location = New System.Drawing.Point(52, 135)
		Me.btn_Clear.Name = TextResources.btn_ClearName()
		Me.btn_Clear.OverrideForeColor = False
		Me.btn_Clear.Size = New System.Drawing.Size(141, 18)
		Me.btn_Clear.TabIndex = 6
		Me.btn_Clear.Text = TextResources.btn_ClearText()
		'
		'cmp_SearchLabel
		'
		Me.cmp_SearchLabel.AutoSize = True
		Me.cmp_SearchLabel.BackColor = System.Drawing.SystemColors.Control
		Me.cmp_SearchLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmp_SearchLabel.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.cmp_SearchLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmp_SearchLabel.Location = New System.Drawing.Point(8, 57)
		Me.cmp_SearchLabel.Name = TextResources.cmp_SearchLabelName()
		Me.cmp_SearchLabel.Size = New System.Drawing.Size(51, 16)
		Me.cmp_SearchLabel.SkipBackColorOverride = False
		Me.cmp_SearchLabel.SkipFontOverride = False
		Me.cmp_SearchLabel.SkipForeColorOverride = False
		Me.cmp_SearchLabel.TabIndex = 5
		Me.cmp_SearchLabel.Text = TextResources.cmp_SearchLabelText()
		Me.cmp_SearchLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btn_search
		'
		Me.btn_search.ChangeBackGroundImageAtRunTime = False
		Me.btn_search.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btn_search.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.btn_search.Location = New System.Drawing.Point(52, 112)
		Me.btn_search.Name = TextResources.btn_searchName()
		Me.btn_search.OverrideForeColor = False
		Me.btn_search.Size = New System.Drawing.Size(68, 19)
		Me.btn_search.TabIndex = 2
		Me.btn_search.Text = TextResources.btn_searchText()
		'
		'cbo_Choices
		'
		Me.cbo_Choices.BackColor = System.Drawing.Color.White
		Me.cbo_Choices.Choices = New String() {}
		Me.cbo_Choices.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.cbo_Choices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cbo_Choices.Location = New System.Drawing.Point(88, 6)
		Me.cbo_Choices.Name = TextResources.cbo_ChoicesName()
		Me.cbo_Choices.Size = New System.Drawing.Size(125, 21)
		Me.cbo_Choices.TabIndex = 0
		'
		'sbo_LieuContract
		'
		Me.sbo_LieuContract.BackColor = System.Drawing.Color.White
		Me.sbo_LieuContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sbo_LieuContract.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.sbo_LieuContract.ForeColor = System.Drawing.SystemColors.ControlText
		Me.sbo_LieuContract.Location = New System.Drawing.Point(88, 32)
		Me.sbo_LieuContract.Name = TextResources.sbo_LieuContractName()
		Me.sbo_LieuContract.Size = New System.Drawing.Size(125, 20)
		Me.sbo_LieuContract.TabIndex = 1
		Me.sbo_LieuContract.Text = TextResources.EmptyText()
		'
		'lbl_Include
		'
		Me.lbl_Include.AutoSize = True
		Me.lbl_Include.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_Include.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lbl_Include.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!)
		Me.lbl_Include.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_Include.Location = New System.Drawing.Point(8, 80)
		Me.lbl_Include.Name = TextResources.lbl_IncludeName()
		Me.lbl_Include.Size = New System.Drawing.Size(51, 16)
		Me.lbl_Include.SkipBackColorOverride = False
		Me.lbl_Include.SkipFontOverride = False
		Me.lbl_Include.SkipForeColorOverride = False
		Me.lbl_Include.TabIndex = 14
		Me.lbl_Include.Text = TextResources.lbl_IncludeText()
		Me.lbl_Include.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'pnl_SearchList
		'
		Me.pnl_SearchList.BackColor = System.Drawing.SystemColors.Control
		Me.pnl_SearchList.Controls.Add(Me.tbctl_Settings)
		Me.pnl_SearchList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_SearchList.Font = New System.Drawing.Font(TextResources.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
		Me.pnl_SearchList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_SearchList.Location = New System.Drawing.Point(245, 19)
		Me.pnl_SearchList.Name = TextResources.pnl_SearchListName()
		Me.pnl_SearchList.Size = New System.Drawing.Size(635, 534)
		Me.pnl_SearchList.SkipBackColorOverride = False
		Me.pnl_SearchList.TabIndex = 264
		'
		'frmContractDGCX
		'
		Me.AcceptButton = Me.btn_search
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(880, 575)
		Me.Controls.Add(Me.pnl_SearchList)
		Me.Controls.Add(Me.pnl_Grid)
		Me.IS_DockObjReq = True
		Me.KeyPreview = True
		Me.MinimumSize = New System.Drawing.Size(888, 584)
		Me.MyText = TextResources.FormText()
		Me.Name = TextResources.FormName()
		Me.Text = TextResources.FormText()
		Me.Controls.SetChildIndex(Me.pnl_Grid, 0)
		Me.Controls.SetChildIndex(Me.pnl_SearchList, 0)
		Me.tbctl_Settings.ResumeLayout(False)
		Me.tbpg_Settings.ResumeLayout(False)
		Me.pnl_Grid.ResumeLayout(False)
		Me.pnl_General.ResumeLayout(False)
		Me.pnl_SearchList.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region

	Friend WithEvents tbctl_Settings As GUI.cmpTabControl
	Friend WithEvents tbpg_Settings As GUI.cmpTabPage
	Friend WithEvents txt_CMDInclude As GUI.cmpTextbox
	Friend WithEvents txt_UnderTaking As GUI.cmpTextbox
	Friend WithEvents lbl_UnderTaking As GUI.cmpLabel
	Friend WithEvents txt_TotalMargin As GUI.cmpTextbox
	Friend WithEvents txt_SettlementDetail As GUI.cmpTextbox
	Friend WithEvents txt_TotalPremium As GUI.cmpTextbox
	Friend WithEvents txt_TotalNetCash As GUI.cmpTextbox
	Friend WithEvents txt_TotalBrokerage As GUI.cmpTextbox
	Friend WithEvents txt_BrokeragePercentage As GUI.cmpTextbox
	Friend WithEvents txt_TotalEquity As GUI.cmpTextbox
	Friend WithEvents txt_TradeMargin As GUI.cmpTextbox
	Friend WithEvents txt_PremiumSold As GUI.cmpTextbox
	Friend WithEvents txt_PremiumBought As GUI.cmpTextbox
	Friend WithEvents txt_CurrentPosition As GUI.cmpTextbox
	Friend WithEvents lbl_TradeDetail As GUI.cmpLabel
	Friend WithEvents txt_SetupDescription As GUI.cmpTextbox
	Friend WithEvents lbl_SetupDescription As GUI.cmpLabel
	Friend WithEvents chk_AutoReverse As GUI.cmpCheckbox
	Friend WithEvents txt_Reference As GUI.cmpTextbox
	Friend WithEvents txt_TradeBreakdown As GUI.cmpTextbox
	Friend WithEvents lbl_TradeBreakdown As GUI.cmpLabel
	Friend WithEvents lbl_Reference As GUI.cmpLabel
	Friend WithEvents lbl_TradeBreakdown2 As GUI.cmpLabel
	Friend WithEvents lbl_DeliveryDate As GUI.cmpLabel
	Friend WithEvents lbl_MinimumExpiry As GUI.cmpLabel
	Friend WithEvents lbl_ContraPair As GUI.cmpLabel
	Friend WithEvents lbl_OptionExpiry As GUI.cmpLabel
	Friend WithEvents lbl_AccruedInterest As GUI.cmpLabel
	Friend WithEvents lbl_CostofCarry As GUI.cmpLabel
	Friend WithEvents lbl_ExchangeDelivery As GUI.cmpLabel
	Friend WithEvents lbl_FinalSettlement As GUI.cmpLabel
	Friend WithEvents lbl_ExchangeSettlement As GUI.cmpLabel
	Friend WithEvents lbl_FinalShare As GUI.cmpLabel
	Friend WithEvents lbl_StrategyType As GUI.cmpLabel
	Friend WithEvents lbl_BrokeragePercentage As GUI.cmpLabel
	Friend WithEvents lbl_TotalNetCash As GUI.cmpLabel
	Friend WithEvents lbl_TotalPremium As GUI.cmpLabel
	Friend WithEvents lbl_ContractRangeMin As GUI.cmpLabel
	Friend WithEvents lbl_ContractRangeMax As GUI.cmpLabel
	Friend WithEvents lbl_Sector2 As GUI.cmpLabel
	Friend WithEvents txt_Sector As GUI.cmpTextbox
	Friend WithEvents txt_EntryReason As GUI.cmpTextbox
	Friend WithEvents txt_ExitReason As GUI.cmpTextbox
	Friend WithEvents txt_Analysis As GUI.cmpTextbox
	Friend WithEvents txt_TradeImage As GUI.cmpTextbox
	Friend WithEvents txt_AccruedInterestAmount As GUI.cmpTextbox
	Friend WithEvents txt_TotalBrokerageAmount As GUI.cmpTextbox
	Friend WithEvents txt_CurrentValueofTrade As GUI.cmpTextbox
	Friend WithEvents txt_Delievery As GUI.cmpTextbox
	Friend WithEvents txt_ContractSpecificsMinExpiry As GUI.cmpTextbox
	Friend WithEvents txt_ContraPair As GUI.cmpTextbox
	Friend WithEvents txt_StrategyType As GUI.cmpTextbox
	Friend WithEvents txt_Sector2 As GUI.cmpTextbox
	Friend WithEvents txt_ContractRangeMax As GUI.cmpTextbox
	Friend WithEvents txt_ContractRangeMin As GUI.cmpTextbox
	Friend WithEvents txt_TotalPremium2 As GUI.cmpTextbox
	Friend WithEvents txt_TotalNetCash2 As GUI.cmpTextbox
	Friend WithEvents txt_BrokeragePercentage2 As GUI.cmpTextbox
	Friend WithEvents lbl_PCET As GUI.cmpLabel
	Friend WithEvents txt_PCET As GUI.cmpTextbox
	Friend WithEvents txt_PCEP As GUI.cmpTextbox
	Friend WithEvents lbl_PCEP As GUI.cmpLabel
	Friend WithEvents txt_LCET As GUI.cmpTextbox
	Friend WithEvents txt_LCEP As GUI.cmpTextbox
	Friend WithEvents txt_RECP As GUI.cmpTextbox
	Friend WithEvents txt_RCET As GUI.cmpTextbox
	Friend WithEvents lbl_LCET As GUI.cmpLabel
	Friend WithEvents lbl_LCEP As GUI.cmpLabel
	Friend WithEvents lbl_RECP As GUI.cmpLabel
	Friend WithEvents lbl_RCET As GUI.cmpLabel
	Friend WithEvents txt_LESP As GUI.cmpTextbox
	Friend WithEvents txt_LEST As GUI.cmpTextbox
	Friend WithEvents txt_SESP As GUI.cmpTextbox
	Friend WithEvents lbl_LESP As GUI.cmpLabel
	Friend WithEvents lbl_LEST As GUI.cmpLabel
	Friend WithEvents lbl_SESP As GUI.cmpLabel
	Friend WithEvents txt_MaximumExpiry As GUI.cmpTextbox
	Friend WithEvents lbl_MaximumExpiry As GUI.cmpLabel
	Friend WithEvents txt_StrategyExpiry As GUI.cmpTextbox
	Friend WithEvents lbl_StrategyExpiry As GUI.cmpLabel
	Friend WithEvents lbl_SECT As GUI.cmpLabel
	Friend WithEvents txt_Number As GUI.cmpTextbox
	Friend WithEvents txt_SECT As GUI.cmpTextbox
	Friend WithEvents txt_Account As GUI.cmpTextbox
	Friend WithEvents txt_Corporate As GUI.cmpTextbox
	Friend WithEvents txt_SEC As GUI.cmpTextbox
	Friend WithEvents txt_ContractRange As GUI.cmpTextbox
	Friend WithEvents lbl_Number As GUI.cmpLabel
	Friend WithEvents lbl_Strategy As GUI.cmpLabel
	Friend WithEvents lbl_Account As GUI.cmpLabel
	Friend WithEvents lbl_Corporate As GUI.cmpLabel
	Friend WithEvents lbl_Sector As GUI.cmpLabel
	Friend WithEvents lbl_ContractRange As GUI.cmpLabel
	Friend WithEvents lbl_FuturesDeliveryDate As GUI.cmpLabel
	Friend WithEvents txt_StrategyNo As GUI.cmpTextbox
	Friend WithEvents txt_FuturesDeliveryDate As GUI.cmpTextbox
	Friend WithEvents lbl_StrategyNo As GUI.cmpLabel
	Friend WithEvents txt_ExchangeDelivery As GUI.cmpTextbox
	Friend WithEvents txt_FinalSettlement As GUI.cmpTextbox
	Friend WithEvents lbl_FinalSettlement2 As GUI.cmpLabel
	Friend WithEvents lbl_ExchangeDelivery2 As GUI.cmpLabel
	Friend WithEvents txt_DeliveryDetail As GUI.cmpTextbox
	Friend WithEvents lbl_DeliveryDetail As GUI.cmpLabel
	Friend WithEvents lbl_OptionExpiry2 As GUI.cmpLabel
	Friend WithEvents txt_OptionExpiry As GUI.cmpTextbox
	Friend WithEvents txt_AccruedInterest As GUI.cmpTextbox
	Friend WithEvents txt_CurrentLiquidity As GUI.cmpTextbox
	Friend WithEvents lbl_CurrentLiquidity As GUI.cmpLabel
	Friend WithEvents lbl_SettlementDetail As GUI.cmpLabel
	Friend WithEvents pnl_Grid As GUI.cmpPanel
	Friend WithEvents lst_Manager As System.Windows.Forms.ListView
	Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
	Friend WithEvents pnl_General As GUI.cmpPanel
	Friend WithEvents txt_CMD As GUI.cmpTextbox
	Friend WithEvents txt_LiveCMD As GUI.cmpTextbox
	Friend WithEvents lbl_CMD As GUI.cmpLabel
	Friend WithEvents lbl_SearchBy As GUI.cmpLabel
	Friend WithEvents dtp_MinExpiry As ExpiryDateControl.ExpiryDateControl
	Friend WithEvents btn_search1 As GUI.cmpButton
	Friend WithEvents btn_Clear As GUI.cmpButton
	Friend WithEvents cmp_SearchLabel As GUI.cmpLabel
	Friend WithEvents btn_search As GUI.cmpButton
	Friend WithEvents cbo_Choices As GUI.AutoCompleteTextBox
	Friend WithEvents sbo_LieuContract As GUI.cmpTextbox
	Friend WithEvents lbl_Include As GUI.cmpLabel
	Friend WithEvents pnl_SearchList As GUI.cmpPanel

End Class
