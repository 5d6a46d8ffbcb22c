' Builds the whole form tree in code. Each control is created against the shared components
' container, then placed, styled, given localized text and attached to its parent. Layout is
' suspended on the tab control, the tab page, the three panels and the form before any child is
' added, and resumed with ResumeLayout(False) only at the end, so no layout pass runs partway
' through the build. The left panel holds the contract list above a splitter and a search panel.
' The right panel fills the remaining space with one tab page of labelled detail text boxes.
' KeyPreview lets the form's KeyDown handler see keys before the focused control does, and
' AcceptButton sends Enter to ButtonNext.
Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		components = New System.ComponentModel.Container
		Me.tabControlMain = New GUI.cmpTabControl(components)
		Me.tabPageScriptPreference = New GUI.cmpTabPage(components)
		Me.textboxScriptAbbreviationInstrument = New GUI.cmpTextbox(components)
        Me.textboxPERatio = New GUI.cmpTextbox(components)
        Me.textboxDividendYield = New GUI.cmpTextbox(components)
        Me.textboxHoldingLast3Month = New GUI.cmpTextbox(components)
        Me.textboxHolding = New GUI.cmpTextbox(components)
        Me.textboxVolumeLast3Mon = New GUI.cmpTextbox(components)
        Me.textboxVolume = New GUI.cmpTextbox(components)
        Me.textboxFaceValue = New GUI.cmpTextbox(components)
        Me.textboxDeliveryPercentage = New GUI.cmpTextbox(components)
        Me.labelMcap = New GUI.cmpLabel(components)
        Me.checkboxAvgDelPer = New GUI.cmpCheckbox(components)
        Me.checkboxMBQ = New GUI.cmpCheckbox(components)
        Me.checkboxZALVITRO = New GUI.cmpCheckbox(components)
        Me.checkboxNSEEquity = New GUI.cmpCheckbox(components)
        Me.textboxHidden1 = New GUI.cmpTextbox(components)
        Me.textboxHidden2 = New GUI.cmpTextbox(components)
        Me.textboxHidden3 = New GUI.cmpTextbox(components)
        Me.textboxInfo1 = New GUI.cmpTextbox(components)
        Me.textboxInfo2 = New GUI.cmpTextbox(components)
        Me.textboxInfo3 = New GUI.cmpTextbox(components)
        Me.textboxInfo4 = New GUI.cmpTextbox(components)
        Me.textboxInfo5 = New GUI.cmpTextbox(components)
        Me.textboxInfo6 = New GUI.cmpTextbox(components)
        Me.textboxInfo7 = New GUI.cmpTextbox(components)
        Me.textboxBasisOfFutureValue = New GUI.cmpTextbox(components)
        Me.textboxBasisOfOptionValue = New GUI.cmpTextbox(components)
        Me.textboxEquityInPlay = New GUI.cmpTextbox(components)
        Me.textboxIndexFuture = New GUI.cmpTextbox(components)
        Me.textboxIndexOption = New GUI.cmpTextbox(components)
        Me.textboxLowerPriceBand = New GUI.cmpTextbox(components)
        Me.textboxPriceFlag = New GUI.cmpTextbox(components)
        Me.textboxSecurityWiseMarginRate = New GUI.cmpTextbox(components)
        Me.textboxSellingPrice = New GUI.cmpTextbox(components)
        Me.textboxUpperPriceBand = New GUI.cmpTextbox(components)
        Me.textboxWarrants = New GUI.cmpTextbox(components)
        Me.textboxRateOfInterest = New GUI.cmpTextbox(components)
        Me.textboxFreezeLimit = New GUI.cmpTextbox(components)
        Me.textboxBookClousureDate = New GUI.cmpTextbox(components)
        Me.textboxDeliveryMarginRate = New GUI.cmpTextbox(components)
        Me.textboxNoDeliveryStart = New GUI.cmpTextbox(components)
        Me.textboxBoardLotQty = New GUI.cmpTextbox(components)
        Me.textboxNoDeliveryEnd = New GUI.cmpTextbox(components)
        Me.textboxSpecialMarginRate = New GUI.cmpTextbox(components)
        Me.textboxNormalMarkets = New GUI.cmpTextbox(components)
        Me.textboxNormalMarginRate = New GUI.cmpTextbox(components)
        Me.textboxScripType = New GUI.cmpTextbox(components)
        Me.textboxELM = New GUI.cmpTextbox(components)
        Me.textboxSeries = New GUI.cmpTextbox(components)
        Me.textboxBuyingPrice = New GUI.cmpTextbox(components)
        Me.textboxROE = New GUI.cmpTextbox(components)
        Me.textboxHidden4 = New GUI.cmpTextbox(components)
        Me.textboxHidden5 = New GUI.cmpTextbox(components)
        Me.textboxHidden6 = New GUI.cmpTextbox(components)
        Me.textboxHidden7 = New GUI.cmpTextbox(components)
        Me.textboxHidden8 = New GUI.cmpTextbox(components)
        Me.textboxHidden9 = New GUI.cmpTextbox(components)
        Me.textboxHidden10 = New GUI.cmpTextbox(components)
        Me.textboxHidden11 = New GUI.cmpTextbox(components)
        Me.textboxHidden12 = New GUI.cmpTextbox(components)
        Me.labelInfo1 = New GUI.cmpLabel(components)
        Me.labelInfo2 = New GUI.cmpLabel(components)
        Me.labelInfo3 = New GUI.cmpLabel(components)
        Me.labelInfo4 = New GUI.cmpLabel(components)
        Me.labelScriptAbbreviationInstrument = New GUI.cmpLabel(components)
        Me.labelInfo5 = New GUI.cmpLabel(components)
        Me.labelInfo6 = New GUI.cmpLabel(components)
        Me.labelInfo7 = New GUI.cmpLabel(components)
        Me.labelBasisOfFutureValue = New GUI.cmpLabel(components)
        Me.labelBasisOfOptionValue = New GUI.cmpLabel(components)
        Me.labelEquityInPlay = New GUI.cmpLabel(components)
        Me.labelIndexFuture = New GUI.cmpLabel(components)
        Me.labelIndexOption = New GUI.cmpLabel(components)
        Me.labelLowerPriceBand = New GUI.cmpLabel(components)
        Me.labelPriceFlag = New GUI.cmpLabel(components)
        Me.labelSecurityWiseMarginRate = New GUI.cmpLabel(components)
        Me.labelSellingPrice = New GUI.cmpLabel(components)
        Me.labelUpperPriceBand = New GUI.cmpLabel(components)
        Me.labelPERatio = New GUI.cmpLabel(components)
        Me.labelWarrants = New GUI.cmpLabel(components)
        Me.labelInfo8 = New GUI.cmpLabel(components)
        Me.labelRateOfInterest = New GUI.cmpLabel(components)
        Me.labelFreezeLimit = New GUI.cmpLabel(components)
        Me.labelBookClousureDate = New GUI.cmpLabel(components)
        Me.labelDeliveryPercentage = New GUI.cmpLabel(components)
        Me.labelFaceValue = New GUI.cmpLabel(components)
        Me.labelVolume = New GUI.cmpLabel(components)
        Me.labelVolumeLast3Mon = New GUI.cmpLabel(components)
        Me.labelDeliveryMarginRate = New GUI.cmpLabel(components)
        Me.labelNoDeliveryStart = New GUI.cmpLabel(components)
        Me.labelHolding = New GUI.cmpLabel(components)
        Me.labelHoldingLast3Month = New GUI.cmpLabel(components)
        Me.labelBoardLotQty = New GUI.cmpLabel(components)
        Me.labelDividendYield = New GUI.cmpLabel(components)
        Me.labelInfo9 = New GUI.cmpLabel(components)
        Me.labelInfo10 = New GUI.cmpLabel(components)
        Me.labelInfo11 = New GUI.cmpLabel(components)
        Me.labelNoDeliveryEnd = New GUI.cmpLabel(components)
        Me.labelSpecialMarginRate = New GUI.cmpLabel(components)
        Me.labelNormalMarkets = New GUI.cmpLabel(components)
        Me.labelNormalMarginRate = New GUI.cmpLabel(components)
        Me.labelScripType = New GUI.cmpLabel(components)
        Me.labelELM = New GUI.cmpLabel(components)
        Me.labelSeries = New GUI.cmpLabel(components)
        Me.textboxInfo9 = New GUI.cmpTextbox(components)
        Me.textboxInfo10 = New GUI.cmpTextbox(components)
        Me.textboxInfo11 = New GUI.cmpTextbox(components)
        Me.textboxInfo8 = New GUI.cmpTextbox(components)
        Me.textboxHidden13 = New GUI.cmpTextbox(components)
        Me.textboxHidden14 = New GUI.cmpTextbox(components)
        Me.textboxHidden15 = New GUI.cmpTextbox(components)
        Me.textboxHidden16 = New GUI.cmpTextbox(components)
        Me.textboxHidden17 = New GUI.cmpTextbox(components)
        Me.textboxHidden18 = New GUI.cmpTextbox(components)
        Me.textboxHidden19 = New GUI.cmpTextbox(components)
        Me.PanelWithFlatStyle1 = New GUI.cmpPanel(components)
        Me.ListViewContracts = New System.Windows.Forms.ListView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelWithFlatStyle2 = New GUI.cmpPanel(components)
        Me.TextBoxStock = New GUI.cmpTextbox(components)
        Me.TextBoxSymbol = New GUI.cmpTextbox(components)
        Me.LabelExchange = New GUI.cmpLabel(components)
        Me.LabelInstrument = New GUI.cmpLabel(components)
        Me.ExpiryDateControlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.ButtonReset = New GUI.cmpButton(components)
        Me.ButtonOK = New GUI.cmpButton(components)
        Me.LabelExpiry = New GUI.cmpLabel(components)
        Me.ButtonNext = New GUI.cmpButton(components)
        Me.ComboBoxInstrument = New GUI.AutoCompleteTextBox
        Me.TextBoxExchange = New GUI.cmpTextbox(components)
        Me.LabelSymbol = New GUI.cmpLabel(components)
        Me.PanelWithFlatStyle3 = New GUI.cmpPanel(components)
        Me.tabControlMain.SuspendLayout()
        Me.tabPageScriptPreference.SuspendLayout()
        Me.PanelWithFlatStyle1.SuspendLayout()
        Me.PanelWithFlatStyle2.SuspendLayout()
        Me.PanelWithFlatStyle3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControlMain
        '
        Me.tabControlMain.Controls.Add(Me.tabPageScriptPreference)
        Me.tabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlMain.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.tabControlMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.tabControlMain.Name = "tabControlMain"
        Me.tabControlMain.SelectedIndex = 0
        Me.tabControlMain.Size = New System.Drawing.Size(627, 558)
        Me.tabControlMain.TabIndex = 6
        '
        'tabPageScriptPreference
        '
        Me.tabPageScriptPreference.AutoScroll = True
        Me.tabPageScriptPreference.BackColor = System.Drawing.SystemColors.Control
        Me.tabPageScriptPreference.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabPageScriptPreference.Controls.Add(Me.textboxScriptAbbreviationInstrument)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxPERatio)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxDividendYield)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHoldingLast3Month)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHolding)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxVolumeLast3Mon)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxVolume)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxFaceValue)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxDeliveryPercentage)
        Me.tabPageScriptPreference.Controls.Add(Me.labelMcap)
        Me.tabPageScriptPreference.Controls.Add(Me.checkboxAvgDelPer)
        Me.tabPageScriptPreference.Controls.Add(Me.checkboxMBQ)
        Me.tabPageScriptPreference.Controls.Add(Me.checkboxZALVITRO)
        Me.tabPageScriptPreference.Controls.Add(Me.checkboxNSEEquity)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden1)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden2)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden3)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo1)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo2)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo3)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo4)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo5)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo6)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo7)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxBasisOfFutureValue)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxBasisOfOptionValue)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxEquityInPlay)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxIndexFuture)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxIndexOption)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxLowerPriceBand)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxPriceFlag)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxSecurityWiseMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxSellingPrice)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxUpperPriceBand)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxWarrants)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxRateOfInterest)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxFreezeLimit)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxBookClousureDate)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxDeliveryMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxNoDeliveryStart)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxBoardLotQty)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxNoDeliveryEnd)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxSpecialMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxNormalMarkets)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxNormalMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxScripType)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxELM)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxSeries)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxBuyingPrice)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxROE)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden4)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden5)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden6)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden7)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden8)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden9)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden10)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden11)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden12)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo1)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo2)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo3)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo4)
        Me.tabPageScriptPreference.Controls.Add(Me.labelScriptAbbreviationInstrument)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo5)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo6)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo7)
        Me.tabPageScriptPreference.Controls.Add(Me.labelBasisOfFutureValue)
        Me.tabPageScriptPreference.Controls.Add(Me.labelBasisOfOptionValue)
        Me.tabPageScriptPreference.Controls.Add(Me.labelEquityInPlay)
        Me.tabPageScriptPreference.Controls.Add(Me.labelIndexFuture)
        Me.tabPageScriptPreference.Controls.Add(Me.labelIndexOption)
        Me.tabPageScriptPreference.Controls.Add(Me.labelLowerPriceBand)
        Me.tabPageScriptPreference.Controls.Add(Me.labelPriceFlag)
        Me.tabPageScriptPreference.Controls.Add(Me.labelSecurityWiseMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.labelSellingPrice)
        Me.tabPageScriptPreference.Controls.Add(Me.labelUpperPriceBand)
        Me.tabPageScriptPreference.Controls.Add(Me.labelPERatio)
        Me.tabPageScriptPreference.Controls.Add(Me.labelWarrants)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo8)
        Me.tabPageScriptPreference.Controls.Add(Me.labelRateOfInterest)
        Me.tabPageScriptPreference.Controls.Add(Me.labelFreezeLimit)
        Me.tabPageScriptPreference.Controls.Add(Me.labelBookClousureDate)
        Me.tabPageScriptPreference.Controls.Add(Me.labelDeliveryPercentage)
        Me.tabPageScriptPreference.Controls.Add(Me.labelFaceValue)
        Me.tabPageScriptPreference.Controls.Add(Me.labelVolume)
        Me.tabPageScriptPreference.Controls.Add(Me.labelVolumeLast3Mon)
        Me.tabPageScriptPreference.Controls.Add(Me.labelDeliveryMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.labelNoDeliveryStart)
        Me.tabPageScriptPreference.Controls.Add(Me.labelHolding)
        Me.tabPageScriptPreference.Controls.Add(Me.labelHoldingLast3Month)
        Me.tabPageScriptPreference.Controls.Add(Me.labelBoardLotQty)
        Me.tabPageScriptPreference.Controls.Add(Me.labelDividendYield)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo9)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo10)
        Me.tabPageScriptPreference.Controls.Add(Me.labelInfo11)
        Me.tabPageScriptPreference.Controls.Add(Me.labelNoDeliveryEnd)
        Me.tabPageScriptPreference.Controls.Add(Me.labelSpecialMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.labelNormalMarkets)
        Me.tabPageScriptPreference.Controls.Add(Me.labelNormalMarginRate)
        Me.tabPageScriptPreference.Controls.Add(Me.labelScripType)
        Me.tabPageScriptPreference.Controls.Add(Me.labelELM)
        Me.tabPageScriptPreference.Controls.Add(Me.labelSeries)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo9)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo10)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo11)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxInfo8)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden13)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden14)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden15)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden16)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden17)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden18)
        Me.tabPageScriptPreference.Controls.Add(Me.textboxHidden19)
        Me.tabPageScriptPreference.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabPageScriptPreference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPageScriptPreference.Location = New System.Drawing.Point(4, 25)
        Me.tabPageScriptPreference.MyText = Local.Strings.Instance.TabTitleScriptPreference
        Me.tabPageScriptPreference.Name = "tabPageScriptPreference"
        Me.tabPageScriptPreference.ShowCloseButton = False
        Me.tabPageScriptPreference.Size = New System.Drawing.Size(619, 529)
        Me.tabPageScriptPreference.TabIndex = 0
        Me.tabPageScriptPreference.Text = Local.Strings.Instance.TabTitleScriptPreference
        '
        'textboxScriptAbbreviationInstrument
        '
        Me.textboxScriptAbbreviationInstrument.BackColor = System.Drawing.Color.White
        Me.textboxScriptAbbreviationInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxScriptAbbreviationInstrument.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxScriptAbbreviationInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxScriptAbbreviationInstrument.Location = New System.Drawing.Point(128, 104)
        Me.textboxScriptAbbreviationInstrument.Name = "textboxScriptAbbreviationInstrument"
        Me.textboxScriptAbbreviationInstrument.Size = New System.Drawing.Size(144, 20)
        Me.textboxScriptAbbreviationInstrument.TabIndex = 263
        Me.textboxScriptAbbreviationInstrument.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxPERatio
        '
        Me.textboxPERatio.BackColor = System.Drawing.Color.White
        Me.textboxPERatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxPERatio.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxPERatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxPERatio.Location = New System.Drawing.Point(420, 32)
        Me.textboxPERatio.Name = "textboxPERatio"
        Me.textboxPERatio.Size = New System.Drawing.Size(152, 20)
        Me.textboxPERatio.TabIndex = 262
        Me.textboxPERatio.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxDividendYield
        '
        Me.textboxDividendYield.BackColor = System.Drawing.Color.White
        Me.textboxDividendYield.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxDividendYield.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxDividendYield.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxDividendYield.Location = New System.Drawing.Point(420, 80)
        Me.textboxDividendYield.Name = "textboxDividendYield"
        Me.textboxDividendYield.Size = New System.Drawing.Size(152, 20)
        Me.textboxDividendYield.TabIndex = 261
        Me.textboxDividendYield.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxHoldingLast3Month
        '
        Me.textboxHoldingLast3Month.BackColor = System.Drawing.Color.White
        Me.textboxHoldingLast3Month.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHoldingLast3Month.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHoldingLast3Month.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHoldingLast3Month.Location = New System.Drawing.Point(420, 272)
        Me.textboxHoldingLast3Month.Name = "textboxHoldingLast3Month"
        Me.textboxHoldingLast3Month.Size = New System.Drawing.Size(152, 20)
        Me.textboxHoldingLast3Month.TabIndex = 260
        Me.textboxHoldingLast3Month.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxHolding
        '
        Me.textboxHolding.BackColor = System.Drawing.Color.White
        Me.textboxHolding.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHolding.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHolding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHolding.Location = New System.Drawing.Point(420, 248)
        Me.textboxHolding.Name = "textboxHolding"
        Me.textboxHolding.Size = New System.Drawing.Size(152, 20)
        Me.textboxHolding.TabIndex = 259
        Me.textboxHolding.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxVolumeLast3Mon
        '
        Me.textboxVolumeLast3Mon.BackColor = System.Drawing.Color.White
        Me.textboxVolumeLast3Mon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxVolumeLast3Mon.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxVolumeLast3Mon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxVolumeLast3Mon.Location = New System.Drawing.Point(420, 128)
        Me.textboxVolumeLast3Mon.Name = "textboxVolumeLast3Mon"
        Me.textboxVolumeLast3Mon.Size = New System.Drawing.Size(152, 20)
        Me.textboxVolumeLast3Mon.TabIndex = 258
        Me.textboxVolumeLast3Mon.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxVolume
        '
        Me.textboxVolume.BackColor = System.Drawing.Color.White
        Me.textboxVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxVolume.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxVolume.Location = New System.Drawing.Point(420, 152)
        Me.textboxVolume.Name = "textboxVolume"
        Me.textboxVolume.Size = New System.Drawing.Size(152, 20)
        Me.textboxVolume.TabIndex = 257
        Me.textboxVolume.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxFaceValue
        '
        Me.textboxFaceValue.BackColor = System.Drawing.Color.White
        Me.textboxFaceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxFaceValue.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxFaceValue.Location = New System.Drawing.Point(420, 176)
        Me.textboxFaceValue.Name = "textboxFaceValue"
        Me.textboxFaceValue.Size = New System.Drawing.Size(152, 20)
        Me.textboxFaceValue.TabIndex = 256
        Me.textboxFaceValue.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxDeliveryPercentage
        '
        Me.textboxDeliveryPercentage.BackColor = System.Drawing.Color.White
        Me.textboxDeliveryPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxDeliveryPercentage.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxDeliveryPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxDeliveryPercentage.Location = New System.Drawing.Point(420, 344)
        Me.textboxDeliveryPercentage.Name = "textboxDeliveryPercentage"
        Me.textboxDeliveryPercentage.Size = New System.Drawing.Size(152, 20)
        Me.textboxDeliveryPercentage.TabIndex = 255
        Me.textboxDeliveryPercentage.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'labelMcap
        '
        Me.labelMcap.AutoSize = True
        Me.labelMcap.BackColor = System.Drawing.SystemColors.Control
        Me.labelMcap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelMcap.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelMcap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelMcap.Location = New System.Drawing.Point(16, 544)
        Me.labelMcap.Name = "labelMcap"
        Me.labelMcap.Size = New System.Drawing.Size(159, 16)
        Me.labelMcap.SkipBackColorOverride = False
        Me.labelMcap.SkipFontOverride = False
        Me.labelMcap.SkipForeColorOverride = False
        Me.labelMcap.TabIndex = 254
        '
        'checkboxAvgDelPer
        '
        Me.checkboxAvgDelPer.BackColor = System.Drawing.SystemColors.Control
        Me.checkboxAvgDelPer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkboxAvgDelPer.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.checkboxAvgDelPer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkboxAvgDelPer.Location = New System.Drawing.Point(16, 392)
        Me.checkboxAvgDelPer.Name = "checkboxAvgDelPer"
        Me.checkboxAvgDelPer.Size = New System.Drawing.Size(128, 16)
        Me.checkboxAvgDelPer.SkipBackColorOverride = False
        Me.checkboxAvgDelPer.SkipFontOverride = False
        Me.checkboxAvgDelPer.SkipForeColorOverride = False
        Me.checkboxAvgDelPer.TabIndex = 252
        Me.checkboxAvgDelPer.Text = Local.Strings.Instance.TextAvgDelPer
        '
        'checkboxMBQ
        '
        Me.checkboxMBQ.BackColor = System.Drawing.SystemColors.Control
        Me.checkboxMBQ.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkboxMBQ.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.checkboxMBQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkboxMBQ.Location = New System.Drawing.Point(16, 344)
        Me.checkboxMBQ.Name = "checkboxMBQ"
        Me.checkboxMBQ.Size = New System.Drawing.Size(128, 16)
        Me.checkboxMBQ.SkipBackColorOverride = False
        Me.checkboxMBQ.SkipFontOverride = False
        Me.checkboxMBQ.SkipForeColorOverride = False
        Me.checkboxMBQ.TabIndex = 251
        Me.checkboxMBQ.Text = Local.Strings.Instance.TextMBQ
        '
        'checkboxZALVITRO
        '
        Me.checkboxZALVITRO.BackColor = System.Drawing.SystemColors.Control
        Me.checkboxZALVITRO.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkboxZALVITRO.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.checkboxZALVITRO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkboxZALVITRO.Location = New System.Drawing.Point(16, 296)
        Me.checkboxZALVITRO.Name = "checkboxZALVITRO"
        Me.checkboxZALVITRO.Size = New System.Drawing.Size(128, 16)
        Me.checkboxZALVITRO.SkipBackColorOverride = False
        Me.checkboxZALVITRO.SkipFontOverride = False
        Me.checkboxZALVITRO.SkipForeColorOverride = False
        Me.checkboxZALVITRO.TabIndex = 250
        Me.checkboxZALVITRO.Text = Local.Strings.Instance.TextZALVITRO
        '
        'checkboxNSEEquity
        '
        Me.checkboxNSEEquity.BackColor = System.Drawing.SystemColors.Control
        Me.checkboxNSEEquity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkboxNSEEquity.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.checkboxNSEEquity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.checkboxNSEEquity.Location = New System.Drawing.Point(16, 248)
        Me.checkboxNSEEquity.Name = "checkboxNSEEquity"
        Me.checkboxNSEEquity.Size = New System.Drawing.Size(128, 16)
        Me.checkboxNSEEquity.SkipBackColorOverride = False
        Me.checkboxNSEEquity.SkipFontOverride = False
        Me.checkboxNSEEquity.SkipForeColorOverride = False
        Me.checkboxNSEEquity.TabIndex = 249
        Me.checkboxNSEEquity.Text = Local.Strings.Instance.TextNSEEQ
        '
        'textboxHidden1
        '
        Me.textboxHidden1.BackColor = System.Drawing.Color.White
        Me.textboxHidden1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden1.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden1.Location = New System.Drawing.Point(80, 680)
        Me.textboxHidden1.Name = "textboxHidden1"
        Me.textboxHidden1.Size = New System.Drawing.Size(56, 20)
        Me.textboxHidden1.TabIndex = 190
        Me.textboxHidden1.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden1.Visible = False
        '
        'textboxHidden2
        '
        Me.textboxHidden2.BackColor = System.Drawing.Color.White
        Me.textboxHidden2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden2.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden2.Location = New System.Drawing.Point(80, 576)
        Me.textboxHidden2.Name = "textboxHidden2"
        Me.textboxHidden2.Size = New System.Drawing.Size(56, 20)
        Me.textboxHidden2.TabIndex = 191
        Me.textboxHidden2.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden2.Visible = False
        '
        'textboxHidden3
        '
        Me.textboxHidden3.BackColor = System.Drawing.Color.White
        Me.textboxHidden3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden3.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden3.Location = New System.Drawing.Point(80, 704)
        Me.textboxHidden3.Name = "textboxHidden3"
        Me.textboxHidden3.Size = New System.Drawing.Size(56, 20)
        Me.textboxHidden3.TabIndex = 192
        Me.textboxHidden3.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden3.Visible = False
        '
        'textboxInfo1
        '
        Me.textboxInfo1.BackColor = System.Drawing.Color.White
        Me.textboxInfo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo1.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo1.Location = New System.Drawing.Point(128, 8)
        Me.textboxInfo1.Name = "textboxInfo1"
        Me.textboxInfo1.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo1.TabIndex = 193
        Me.textboxInfo1.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo2
        '
        Me.textboxInfo2.BackColor = System.Drawing.Color.White
        Me.textboxInfo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo2.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo2.Location = New System.Drawing.Point(128, 32)
        Me.textboxInfo2.Name = "textboxInfo2"
        Me.textboxInfo2.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo2.TabIndex = 194
        Me.textboxInfo2.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo3
        '
        Me.textboxInfo3.BackColor = System.Drawing.Color.White
        Me.textboxInfo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo3.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo3.Location = New System.Drawing.Point(128, 56)
        Me.textboxInfo3.Name = "textboxInfo3"
        Me.textboxInfo3.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo3.TabIndex = 195
        Me.textboxInfo3.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo4
        '
        Me.textboxInfo4.BackColor = System.Drawing.Color.White
        Me.textboxInfo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo4.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo4.Location = New System.Drawing.Point(128, 80)
        Me.textboxInfo4.Name = "textboxInfo4"
        Me.textboxInfo4.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo4.TabIndex = 196
        Me.textboxInfo4.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo5
        '
        Me.textboxInfo5.BackColor = System.Drawing.Color.White
        Me.textboxInfo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo5.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo5.Location = New System.Drawing.Point(128, 128)
        Me.textboxInfo5.Name = "textboxInfo5"
        Me.textboxInfo5.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo5.TabIndex = 197
        Me.textboxInfo5.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo6
        '
        Me.textboxInfo6.BackColor = System.Drawing.Color.White
        Me.textboxInfo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo6.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo6.Location = New System.Drawing.Point(128, 152)
        Me.textboxInfo6.Name = "textboxInfo6"
        Me.textboxInfo6.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo6.TabIndex = 198
        Me.textboxInfo6.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo7
        '
        Me.textboxInfo7.BackColor = System.Drawing.Color.White
        Me.textboxInfo7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo7.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo7.Location = New System.Drawing.Point(128, 176)
        Me.textboxInfo7.Name = "textboxInfo7"
        Me.textboxInfo7.Size = New System.Drawing.Size(144, 20)
        Me.textboxInfo7.TabIndex = 199
        Me.textboxInfo7.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxBasisOfFutureValue
        '
        Me.textboxBasisOfFutureValue.BackColor = System.Drawing.Color.White
        Me.textboxBasisOfFutureValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxBasisOfFutureValue.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxBasisOfFutureValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxBasisOfFutureValue.Location = New System.Drawing.Point(488, 680)
        Me.textboxBasisOfFutureValue.Name = "textboxBasisOfFutureValue"
        Me.textboxBasisOfFutureValue.Size = New System.Drawing.Size(144, 20)
        Me.textboxBasisOfFutureValue.TabIndex = 200
        Me.textboxBasisOfFutureValue.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxBasisOfFutureValue.Visible = False
        '
        'textboxBasisOfOptionValue
        '
        Me.textboxBasisOfOptionValue.BackColor = System.Drawing.Color.White
        Me.textboxBasisOfOptionValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxBasisOfOptionValue.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxBasisOfOptionValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxBasisOfOptionValue.Location = New System.Drawing.Point(128, 200)
        Me.textboxBasisOfOptionValue.Name = "textboxBasisOfOptionValue"
        Me.textboxBasisOfOptionValue.Size = New System.Drawing.Size(144, 20)
        Me.textboxBasisOfOptionValue.TabIndex = 201
        Me.textboxBasisOfOptionValue.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxEquityInPlay
        '
        Me.textboxEquityInPlay.BackColor = System.Drawing.Color.White
        Me.textboxEquityInPlay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxEquityInPlay.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxEquityInPlay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxEquityInPlay.Location = New System.Drawing.Point(420, 489)
        Me.textboxEquityInPlay.Name = "textboxEquityInPlay"
        Me.textboxEquityInPlay.Size = New System.Drawing.Size(152, 20)
        Me.textboxEquityInPlay.TabIndex = 202
        Me.textboxEquityInPlay.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxIndexFuture
        '
        Me.textboxIndexFuture.BackColor = System.Drawing.Color.White
        Me.textboxIndexFuture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxIndexFuture.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxIndexFuture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxIndexFuture.Location = New System.Drawing.Point(420, 513)
        Me.textboxIndexFuture.Name = "textboxIndexFuture"
        Me.textboxIndexFuture.Size = New System.Drawing.Size(152, 20)
        Me.textboxIndexFuture.TabIndex = 203
        Me.textboxIndexFuture.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxIndexOption
        '
        Me.textboxIndexOption.BackColor = System.Drawing.Color.White
        Me.textboxIndexOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxIndexOption.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxIndexOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxIndexOption.Location = New System.Drawing.Point(128, 224)
        Me.textboxIndexOption.Name = "textboxIndexOption"
        Me.textboxIndexOption.Size = New System.Drawing.Size(144, 20)
        Me.textboxIndexOption.TabIndex = 204
        Me.textboxIndexOption.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxLowerPriceBand
        '
        Me.textboxLowerPriceBand.BackColor = System.Drawing.Color.White
        Me.textboxLowerPriceBand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxLowerPriceBand.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxLowerPriceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxLowerPriceBand.Location = New System.Drawing.Point(128, 272)
        Me.textboxLowerPriceBand.Name = "textboxLowerPriceBand"
        Me.textboxLowerPriceBand.Size = New System.Drawing.Size(144, 20)
        Me.textboxLowerPriceBand.TabIndex = 205
        Me.textboxLowerPriceBand.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxPriceFlag
        '
        Me.textboxPriceFlag.BackColor = System.Drawing.Color.White
        Me.textboxPriceFlag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxPriceFlag.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxPriceFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxPriceFlag.Location = New System.Drawing.Point(128, 320)
        Me.textboxPriceFlag.Name = "textboxPriceFlag"
        Me.textboxPriceFlag.Size = New System.Drawing.Size(144, 20)
        Me.textboxPriceFlag.TabIndex = 206
        Me.textboxPriceFlag.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxSecurityWiseMarginRate
        '
        Me.textboxSecurityWiseMarginRate.BackColor = System.Drawing.Color.White
        Me.textboxSecurityWiseMarginRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxSecurityWiseMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxSecurityWiseMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxSecurityWiseMarginRate.Location = New System.Drawing.Point(128, 368)
        Me.textboxSecurityWiseMarginRate.Name = "textboxSecurityWiseMarginRate"
        Me.textboxSecurityWiseMarginRate.Size = New System.Drawing.Size(144, 20)
        Me.textboxSecurityWiseMarginRate.TabIndex = 207
        Me.textboxSecurityWiseMarginRate.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxSellingPrice
        '
        Me.textboxSellingPrice.BackColor = System.Drawing.Color.White
        Me.textboxSellingPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxSellingPrice.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxSellingPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxSellingPrice.Location = New System.Drawing.Point(128, 416)
        Me.textboxSellingPrice.Name = "textboxSellingPrice"
        Me.textboxSellingPrice.Size = New System.Drawing.Size(144, 20)
        Me.textboxSellingPrice.TabIndex = 208
        Me.textboxSellingPrice.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxUpperPriceBand
        '
        Me.textboxUpperPriceBand.BackColor = System.Drawing.Color.White
        Me.textboxUpperPriceBand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxUpperPriceBand.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxUpperPriceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxUpperPriceBand.Location = New System.Drawing.Point(420, 8)
        Me.textboxUpperPriceBand.Name = "textboxUpperPriceBand"
        Me.textboxUpperPriceBand.Size = New System.Drawing.Size(152, 20)
        Me.textboxUpperPriceBand.TabIndex = 209
        Me.textboxUpperPriceBand.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxWarrants
        '
        Me.textboxWarrants.BackColor = System.Drawing.Color.White
        Me.textboxWarrants.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxWarrants.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxWarrants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxWarrants.Location = New System.Drawing.Point(420, 320)
        Me.textboxWarrants.Name = "textboxWarrants"
        Me.textboxWarrants.Size = New System.Drawing.Size(152, 20)
        Me.textboxWarrants.TabIndex = 210
        Me.textboxWarrants.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxRateOfInterest
        '
        Me.textboxRateOfInterest.BackColor = System.Drawing.Color.White
        Me.textboxRateOfInterest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxRateOfInterest.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxRateOfInterest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxRateOfInterest.Location = New System.Drawing.Point(128, 440)
        Me.textboxRateOfInterest.Name = "textboxRateOfInterest"
        Me.textboxRateOfInterest.Size = New System.Drawing.Size(144, 20)
        Me.textboxRateOfInterest.TabIndex = 211
        Me.textboxRateOfInterest.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxFreezeLimit
        '
        Me.textboxFreezeLimit.BackColor = System.Drawing.Color.White
        Me.textboxFreezeLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxFreezeLimit.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxFreezeLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxFreezeLimit.Location = New System.Drawing.Point(128, 464)
        Me.textboxFreezeLimit.Name = "textboxFreezeLimit"
        Me.textboxFreezeLimit.Size = New System.Drawing.Size(144, 20)
        Me.textboxFreezeLimit.TabIndex = 212
        Me.textboxFreezeLimit.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxBookClousureDate
        '
        Me.textboxBookClousureDate.BackColor = System.Drawing.Color.White
        Me.textboxBookClousureDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxBookClousureDate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxBookClousureDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxBookClousureDate.Location = New System.Drawing.Point(128, 488)
        Me.textboxBookClousureDate.Name = "textboxBookClousureDate"
        Me.textboxBookClousureDate.Size = New System.Drawing.Size(144, 20)
        Me.textboxBookClousureDate.TabIndex = 213
        Me.textboxBookClousureDate.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxDeliveryMarginRate
        '
        Me.textboxDeliveryMarginRate.BackColor = System.Drawing.Color.White
        Me.textboxDeliveryMarginRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxDeliveryMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxDeliveryMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxDeliveryMarginRate.Location = New System.Drawing.Point(420, 200)
        Me.textboxDeliveryMarginRate.Name = "textboxDeliveryMarginRate"
        Me.textboxDeliveryMarginRate.Size = New System.Drawing.Size(152, 20)
        Me.textboxDeliveryMarginRate.TabIndex = 214
        Me.textboxDeliveryMarginRate.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxNoDeliveryStart
        '
        Me.textboxNoDeliveryStart.BackColor = System.Drawing.Color.White
        Me.textboxNoDeliveryStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxNoDeliveryStart.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxNoDeliveryStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxNoDeliveryStart.Location = New System.Drawing.Point(420, 224)
        Me.textboxNoDeliveryStart.Name = "textboxNoDeliveryStart"
        Me.textboxNoDeliveryStart.Size = New System.Drawing.Size(152, 20)
        Me.textboxNoDeliveryStart.TabIndex = 215
        Me.textboxNoDeliveryStart.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxBoardLotQty
        '
        Me.textboxBoardLotQty.BackColor = System.Drawing.Color.White
        Me.textboxBoardLotQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxBoardLotQty.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxBoardLotQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxBoardLotQty.Location = New System.Drawing.Point(420, 296)
        Me.textboxBoardLotQty.Name = "textboxBoardLotQty"
        Me.textboxBoardLotQty.Size = New System.Drawing.Size(152, 20)
        Me.textboxBoardLotQty.TabIndex = 216
        Me.textboxBoardLotQty.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxNoDeliveryEnd
        '
        Me.textboxNoDeliveryEnd.BackColor = System.Drawing.Color.White
        Me.textboxNoDeliveryEnd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxNoDeliveryEnd.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxNoDeliveryEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxNoDeliveryEnd.Location = New System.Drawing.Point(520, 616)
        Me.textboxNoDeliveryEnd.Name = "textboxNoDeliveryEnd"
        Me.textboxNoDeliveryEnd.Size = New System.Drawing.Size(152, 20)
        Me.textboxNoDeliveryEnd.TabIndex = 217
        Me.textboxNoDeliveryEnd.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxNoDeliveryEnd.Visible = False
        '
        'textboxSpecialMarginRate
        '
        Me.textboxSpecialMarginRate.BackColor = System.Drawing.Color.White
        Me.textboxSpecialMarginRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxSpecialMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxSpecialMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxSpecialMarginRate.Location = New System.Drawing.Point(420, 417)
        Me.textboxSpecialMarginRate.Name = "textboxSpecialMarginRate"
        Me.textboxSpecialMarginRate.Size = New System.Drawing.Size(152, 20)
        Me.textboxSpecialMarginRate.TabIndex = 218
        Me.textboxSpecialMarginRate.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxNormalMarkets
        '
        Me.textboxNormalMarkets.BackColor = System.Drawing.Color.White
        Me.textboxNormalMarkets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxNormalMarkets.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxNormalMarkets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxNormalMarkets.Location = New System.Drawing.Point(420, 441)
        Me.textboxNormalMarkets.Name = "textboxNormalMarkets"
        Me.textboxNormalMarkets.Size = New System.Drawing.Size(152, 20)
        Me.textboxNormalMarkets.TabIndex = 219
        Me.textboxNormalMarkets.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxNormalMarginRate
        '
        Me.textboxNormalMarginRate.BackColor = System.Drawing.Color.White
        Me.textboxNormalMarginRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxNormalMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxNormalMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxNormalMarginRate.Location = New System.Drawing.Point(420, 465)
        Me.textboxNormalMarginRate.Name = "textboxNormalMarginRate"
        Me.textboxNormalMarginRate.Size = New System.Drawing.Size(152, 20)
        Me.textboxNormalMarginRate.TabIndex = 220
        Me.textboxNormalMarginRate.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxScripType
        '
        Me.textboxScripType.BackColor = System.Drawing.Color.White
        Me.textboxScripType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxScripType.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxScripType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxScripType.Location = New System.Drawing.Point(280, 584)
        Me.textboxScripType.Name = "textboxScripType"
        Me.textboxScripType.Size = New System.Drawing.Size(152, 20)
        Me.textboxScripType.TabIndex = 221
        Me.textboxScripType.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxScripType.Visible = False
        '
        'textboxELM
        '
        Me.textboxELM.BackColor = System.Drawing.Color.White
        Me.textboxELM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxELM.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxELM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxELM.Location = New System.Drawing.Point(280, 608)
        Me.textboxELM.Name = "textboxELM"
        Me.textboxELM.Size = New System.Drawing.Size(152, 20)
        Me.textboxELM.TabIndex = 222
        Me.textboxELM.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxELM.Visible = False
        '
        'textboxSeries
        '
        Me.textboxSeries.BackColor = System.Drawing.Color.White
        Me.textboxSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxSeries.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxSeries.Location = New System.Drawing.Point(280, 648)
        Me.textboxSeries.Name = "textboxSeries"
        Me.textboxSeries.Size = New System.Drawing.Size(152, 20)
        Me.textboxSeries.TabIndex = 223
        Me.textboxSeries.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxSeries.Visible = False
        '
        'textboxBuyingPrice
        '
        Me.textboxBuyingPrice.BackColor = System.Drawing.Color.White
        Me.textboxBuyingPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxBuyingPrice.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxBuyingPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxBuyingPrice.Location = New System.Drawing.Point(80, 600)
        Me.textboxBuyingPrice.Name = "textboxBuyingPrice"
        Me.textboxBuyingPrice.Size = New System.Drawing.Size(56, 20)
        Me.textboxBuyingPrice.TabIndex = 224
        Me.textboxBuyingPrice.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxBuyingPrice.Visible = False
        '
        'textboxROE
        '
        Me.textboxROE.BackColor = System.Drawing.Color.White
        Me.textboxROE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxROE.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxROE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxROE.Location = New System.Drawing.Point(8, 576)
        Me.textboxROE.Name = "textboxROE"
        Me.textboxROE.Size = New System.Drawing.Size(64, 20)
        Me.textboxROE.TabIndex = 225
        Me.textboxROE.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxROE.Visible = False
        '
        'textboxHidden4
        '
        Me.textboxHidden4.BackColor = System.Drawing.Color.White
        Me.textboxHidden4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden4.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden4.Location = New System.Drawing.Point(8, 680)
        Me.textboxHidden4.Name = "textboxHidden4"
        Me.textboxHidden4.Size = New System.Drawing.Size(64, 20)
        Me.textboxHidden4.TabIndex = 226
        Me.textboxHidden4.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden4.Visible = False
        '
        'textboxHidden5
        '
        Me.textboxHidden5.BackColor = System.Drawing.Color.White
        Me.textboxHidden5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden5.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden5.Location = New System.Drawing.Point(8, 704)
        Me.textboxHidden5.Name = "textboxHidden5"
        Me.textboxHidden5.Size = New System.Drawing.Size(64, 20)
        Me.textboxHidden5.TabIndex = 227
        Me.textboxHidden5.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden5.Visible = False
        '
        'textboxHidden6
        '
        Me.textboxHidden6.BackColor = System.Drawing.Color.White
        Me.textboxHidden6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden6.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden6.Location = New System.Drawing.Point(8, 728)
        Me.textboxHidden6.Name = "textboxHidden6"
        Me.textboxHidden6.Size = New System.Drawing.Size(64, 20)
        Me.textboxHidden6.TabIndex = 228
        Me.textboxHidden6.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden6.Visible = False
        '
        'textboxHidden7
        '
        Me.textboxHidden7.BackColor = System.Drawing.Color.White
        Me.textboxHidden7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden7.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden7.Location = New System.Drawing.Point(80, 728)
        Me.textboxHidden7.Name = "textboxHidden7"
        Me.textboxHidden7.Size = New System.Drawing.Size(56, 20)
        Me.textboxHidden7.TabIndex = 229
        Me.textboxHidden7.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden7.Visible = False
        '
        'textboxHidden8
        '
        Me.textboxHidden8.BackColor = System.Drawing.Color.White
        Me.textboxHidden8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden8.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden8.Location = New System.Drawing.Point(448, 592)
        Me.textboxHidden8.Name = "textboxHidden8"
        Me.textboxHidden8.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden8.TabIndex = 230
        Me.textboxHidden8.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden8.Visible = False
        '
        'textboxHidden9
        '
        Me.textboxHidden9.BackColor = System.Drawing.Color.White
        Me.textboxHidden9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden9.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden9.Location = New System.Drawing.Point(448, 616)
        Me.textboxHidden9.Name = "textboxHidden9"
        Me.textboxHidden9.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden9.TabIndex = 231
        Me.textboxHidden9.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden9.Visible = False
        '
        'textboxHidden10
        '
        Me.textboxHidden10.BackColor = System.Drawing.Color.White
        Me.textboxHidden10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden10.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden10.Location = New System.Drawing.Point(448, 640)
        Me.textboxHidden10.Name = "textboxHidden10"
        Me.textboxHidden10.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden10.TabIndex = 232
        Me.textboxHidden10.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden10.Visible = False
        '
        'textboxHidden11
        '
        Me.textboxHidden11.BackColor = System.Drawing.Color.White
        Me.textboxHidden11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden11.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden11.Location = New System.Drawing.Point(448, 664)
        Me.textboxHidden11.Name = "textboxHidden11"
        Me.textboxHidden11.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden11.TabIndex = 233
        Me.textboxHidden11.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden11.Visible = False
        '
        'textboxHidden12
        '
        Me.textboxHidden12.BackColor = System.Drawing.Color.White
        Me.textboxHidden12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden12.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden12.Location = New System.Drawing.Point(8, 600)
        Me.textboxHidden12.Name = "textboxHidden12"
        Me.textboxHidden12.Size = New System.Drawing.Size(64, 20)
        Me.textboxHidden12.TabIndex = 234
        Me.textboxHidden12.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden12.Visible = False
        '
        'labelInfo1
        '
        Me.labelInfo1.AutoSize = True
        Me.labelInfo1.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo1.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo1.Location = New System.Drawing.Point(16, 8)
        Me.labelInfo1.Name = "labelInfo1"
        Me.labelInfo1.Size = New System.Drawing.Size(43, 16)
        Me.labelInfo1.SkipBackColorOverride = False
        Me.labelInfo1.SkipFontOverride = False
        Me.labelInfo1.SkipForeColorOverride = False
        Me.labelInfo1.TabIndex = 145
        Me.labelInfo1.Text = Local.Strings.Instance.TextInfo1
        '
        'labelInfo2
        '
        Me.labelInfo2.AutoSize = True
        Me.labelInfo2.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo2.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo2.Location = New System.Drawing.Point(16, 32)
        Me.labelInfo2.Name = "labelInfo2"
        Me.labelInfo2.Size = New System.Drawing.Size(94, 16)
        Me.labelInfo2.SkipBackColorOverride = False
        Me.labelInfo2.SkipFontOverride = False
        Me.labelInfo2.SkipForeColorOverride = False
        Me.labelInfo2.TabIndex = 146
        Me.labelInfo2.Text = Local.Strings.Instance.TextInfo2
        '
        'labelInfo3
        '
        Me.labelInfo3.AutoSize = True
        Me.labelInfo3.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo3.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo3.Location = New System.Drawing.Point(16, 56)
        Me.labelInfo3.Name = "labelInfo3"
        Me.labelInfo3.Size = New System.Drawing.Size(48, 16)
        Me.labelInfo3.SkipBackColorOverride = False
        Me.labelInfo3.SkipFontOverride = False
        Me.labelInfo3.SkipForeColorOverride = False
        Me.labelInfo3.TabIndex = 147
        Me.labelInfo3.Text = Local.Strings.Instance.TextInfo3
        '
        'labelInfo4
        '
        Me.labelInfo4.AutoSize = True
        Me.labelInfo4.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo4.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo4.Location = New System.Drawing.Point(16, 80)
        Me.labelInfo4.Name = "labelInfo4"
        Me.labelInfo4.Size = New System.Drawing.Size(42, 16)
        Me.labelInfo4.SkipBackColorOverride = False
        Me.labelInfo4.SkipFontOverride = False
        Me.labelInfo4.SkipForeColorOverride = False
        Me.labelInfo4.TabIndex = 148
        Me.labelInfo4.Text = Local.Strings.Instance.TextInfo4
        '
        'labelScriptAbbreviationInstrument
        '
        Me.labelScriptAbbreviationInstrument.AutoSize = True
        Me.labelScriptAbbreviationInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.labelScriptAbbreviationInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelScriptAbbreviationInstrument.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelScriptAbbreviationInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelScriptAbbreviationInstrument.Location = New System.Drawing.Point(16, 104)
        Me.labelScriptAbbreviationInstrument.Name = "labelScriptAbbreviationInstrument"
        Me.labelScriptAbbreviationInstrument.Size = New System.Drawing.Size(67, 16)
        Me.labelScriptAbbreviationInstrument.SkipBackColorOverride = False
        Me.labelScriptAbbreviationInstrument.SkipFontOverride = False
        Me.labelScriptAbbreviationInstrument.SkipForeColorOverride = False
        Me.labelScriptAbbreviationInstrument.TabIndex = 149
        Me.labelScriptAbbreviationInstrument.Text = Local.Strings.Instance.TextScriptAbbreviationInstrument
        '
        'labelInfo5
        '
        Me.labelInfo5.AutoSize = True
        Me.labelInfo5.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo5.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo5.Location = New System.Drawing.Point(16, 128)
        Me.labelInfo5.Name = "labelInfo5"
        Me.labelInfo5.Size = New System.Drawing.Size(66, 16)
        Me.labelInfo5.SkipBackColorOverride = False
        Me.labelInfo5.SkipFontOverride = False
        Me.labelInfo5.SkipForeColorOverride = False
        Me.labelInfo5.TabIndex = 150
        Me.labelInfo5.Text = Local.Strings.Instance.TextInfo5
        '
        'labelInfo6
        '
        Me.labelInfo6.AutoSize = True
        Me.labelInfo6.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo6.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo6.Location = New System.Drawing.Point(16, 152)
        Me.labelInfo6.Name = "labelInfo6"
        Me.labelInfo6.Size = New System.Drawing.Size(69, 16)
        Me.labelInfo6.SkipBackColorOverride = False
        Me.labelInfo6.SkipFontOverride = False
        Me.labelInfo6.SkipForeColorOverride = False
        Me.labelInfo6.TabIndex = 151
        Me.labelInfo6.Text = Local.Strings.Instance.TextInfo6
        '
        'labelInfo7
        '
        Me.labelInfo7.AutoSize = True
        Me.labelInfo7.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo7.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo7.Location = New System.Drawing.Point(16, 176)
        Me.labelInfo7.Name = "labelInfo7"
        Me.labelInfo7.Size = New System.Drawing.Size(57, 16)
        Me.labelInfo7.SkipBackColorOverride = False
        Me.labelInfo7.SkipFontOverride = False
        Me.labelInfo7.SkipForeColorOverride = False
        Me.labelInfo7.TabIndex = 152
        Me.labelInfo7.Text = Local.Strings.Instance.TextInfo7
        '
        'labelBasisOfFutureValue
        '
        Me.labelBasisOfFutureValue.AutoSize = True
        Me.labelBasisOfFutureValue.BackColor = System.Drawing.SystemColors.Control
        Me.labelBasisOfFutureValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelBasisOfFutureValue.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelBasisOfFutureValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelBasisOfFutureValue.Location = New System.Drawing.Point(376, 680)
        Me.labelBasisOfFutureValue.Name = "labelBasisOfFutureValue"
        Me.labelBasisOfFutureValue.Size = New System.Drawing.Size(103, 16)
        Me.labelBasisOfFutureValue.SkipBackColorOverride = False
        Me.labelBasisOfFutureValue.SkipFontOverride = False
        Me.labelBasisOfFutureValue.SkipForeColorOverride = False
        Me.labelBasisOfFutureValue.TabIndex = 153
        Me.labelBasisOfFutureValue.Text = Local.Strings.Instance.TextBasisOfFutureValue
        Me.labelBasisOfFutureValue.Visible = False
        '
        'labelBasisOfOptionValue
        '
        Me.labelBasisOfOptionValue.AutoSize = True
        Me.labelBasisOfOptionValue.BackColor = System.Drawing.SystemColors.Control
        Me.labelBasisOfOptionValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelBasisOfOptionValue.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelBasisOfOptionValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelBasisOfOptionValue.Location = New System.Drawing.Point(16, 200)
        Me.labelBasisOfOptionValue.Name = "labelBasisOfOptionValue"
        Me.labelBasisOfOptionValue.Size = New System.Drawing.Size(83, 16)
        Me.labelBasisOfOptionValue.SkipBackColorOverride = False
        Me.labelBasisOfOptionValue.SkipFontOverride = False
        Me.labelBasisOfOptionValue.SkipForeColorOverride = False
        Me.labelBasisOfOptionValue.TabIndex = 154
        Me.labelBasisOfOptionValue.Text = Local.Strings.Instance.TextBasisOfOptionValue
        '
        'labelEquityInPlay
        '
        Me.labelEquityInPlay.AutoSize = True
        Me.labelEquityInPlay.BackColor = System.Drawing.SystemColors.Control
        Me.labelEquityInPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelEquityInPlay.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelEquityInPlay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelEquityInPlay.Location = New System.Drawing.Point(280, 489)
        Me.labelEquityInPlay.Name = "labelEquityInPlay"
        Me.labelEquityInPlay.Size = New System.Drawing.Size(99, 16)
        Me.labelEquityInPlay.SkipBackColorOverride = False
        Me.labelEquityInPlay.SkipFontOverride = False
        Me.labelEquityInPlay.SkipForeColorOverride = False
        Me.labelEquityInPlay.TabIndex = 155
        Me.labelEquityInPlay.Text = Local.Strings.Instance.TextEquityInPlay
        '
        'labelIndexFuture
        '
        Me.labelIndexFuture.AutoSize = True
        Me.labelIndexFuture.BackColor = System.Drawing.SystemColors.Control
        Me.labelIndexFuture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelIndexFuture.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelIndexFuture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelIndexFuture.Location = New System.Drawing.Point(280, 513)
        Me.labelIndexFuture.Name = "labelIndexFuture"
        Me.labelIndexFuture.Size = New System.Drawing.Size(92, 16)
        Me.labelIndexFuture.SkipBackColorOverride = False
        Me.labelIndexFuture.SkipFontOverride = False
        Me.labelIndexFuture.SkipForeColorOverride = False
        Me.labelIndexFuture.TabIndex = 156
        Me.labelIndexFuture.Text = Local.Strings.Instance.TextIndexFuture
        '
        'labelIndexOption
        '
        Me.labelIndexOption.AutoSize = True
        Me.labelIndexOption.BackColor = System.Drawing.SystemColors.Control
        Me.labelIndexOption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelIndexOption.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelIndexOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelIndexOption.Location = New System.Drawing.Point(16, 224)
        Me.labelIndexOption.Name = "labelIndexOption"
        Me.labelIndexOption.Size = New System.Drawing.Size(78, 16)
        Me.labelIndexOption.SkipBackColorOverride = False
        Me.labelIndexOption.SkipFontOverride = False
        Me.labelIndexOption.SkipForeColorOverride = False
        Me.labelIndexOption.TabIndex = 157
        Me.labelIndexOption.Text = Local.Strings.Instance.TextIndexOption
        '
        'labelLowerPriceBand
        '
        Me.labelLowerPriceBand.AutoSize = True
        Me.labelLowerPriceBand.BackColor = System.Drawing.SystemColors.Control
        Me.labelLowerPriceBand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelLowerPriceBand.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelLowerPriceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelLowerPriceBand.Location = New System.Drawing.Point(16, 272)
        Me.labelLowerPriceBand.Name = "labelLowerPriceBand"
        Me.labelLowerPriceBand.Size = New System.Drawing.Size(83, 16)
        Me.labelLowerPriceBand.SkipBackColorOverride = False
        Me.labelLowerPriceBand.SkipFontOverride = False
        Me.labelLowerPriceBand.SkipForeColorOverride = False
        Me.labelLowerPriceBand.TabIndex = 158
        Me.labelLowerPriceBand.Text = Local.Strings.Instance.TextLowerPriceBand
        '
        'labelPriceFlag
        '
        Me.labelPriceFlag.AutoSize = True
        Me.labelPriceFlag.BackColor = System.Drawing.SystemColors.Control
        Me.labelPriceFlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelPriceFlag.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelPriceFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelPriceFlag.Location = New System.Drawing.Point(16, 320)
        Me.labelPriceFlag.Name = "labelPriceFlag"
        Me.labelPriceFlag.Size = New System.Drawing.Size(87, 16)
        Me.labelPriceFlag.SkipBackColorOverride = False
        Me.labelPriceFlag.SkipFontOverride = False
        Me.labelPriceFlag.SkipForeColorOverride = False
        Me.labelPriceFlag.TabIndex = 159
        Me.labelPriceFlag.Text = Local.Strings.Instance.TextPriceFlag
        '
        'labelSecurityWiseMarginRate
        '
        Me.labelSecurityWiseMarginRate.AutoSize = True
        Me.labelSecurityWiseMarginRate.BackColor = System.Drawing.SystemColors.Control
        Me.labelSecurityWiseMarginRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelSecurityWiseMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelSecurityWiseMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelSecurityWiseMarginRate.Location = New System.Drawing.Point(16, 368)
        Me.labelSecurityWiseMarginRate.Name = "labelSecurityWiseMarginRate"
        Me.labelSecurityWiseMarginRate.Size = New System.Drawing.Size(70, 16)
        Me.labelSecurityWiseMarginRate.SkipBackColorOverride = False
        Me.labelSecurityWiseMarginRate.SkipFontOverride = False
        Me.labelSecurityWiseMarginRate.SkipForeColorOverride = False
        Me.labelSecurityWiseMarginRate.TabIndex = 160
        Me.labelSecurityWiseMarginRate.Text = Local.Strings.Instance.TextSecurityWiseMarginRate
        '
        'labelSellingPrice
        '
        Me.labelSellingPrice.AutoSize = True
        Me.labelSellingPrice.BackColor = System.Drawing.SystemColors.Control
        Me.labelSellingPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelSellingPrice.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelSellingPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelSellingPrice.Location = New System.Drawing.Point(16, 416)
        Me.labelSellingPrice.Name = "labelSellingPrice"
        Me.labelSellingPrice.Size = New System.Drawing.Size(85, 16)
        Me.labelSellingPrice.SkipBackColorOverride = False
        Me.labelSellingPrice.SkipFontOverride = False
        Me.labelSellingPrice.SkipForeColorOverride = False
        Me.labelSellingPrice.TabIndex = 161
        Me.labelSellingPrice.Text = Local.Strings.Instance.TextSellingPrice
        '
        'labelUpperPriceBand
        '
        Me.labelUpperPriceBand.AutoSize = True
        Me.labelUpperPriceBand.BackColor = System.Drawing.SystemColors.Control
        Me.labelUpperPriceBand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelUpperPriceBand.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelUpperPriceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelUpperPriceBand.Location = New System.Drawing.Point(280, 8)
        Me.labelUpperPriceBand.Name = "labelUpperPriceBand"
        Me.labelUpperPriceBand.Size = New System.Drawing.Size(66, 16)
        Me.labelUpperPriceBand.SkipBackColorOverride = False
        Me.labelUpperPriceBand.SkipFontOverride = False
        Me.labelUpperPriceBand.SkipForeColorOverride = False
        Me.labelUpperPriceBand.TabIndex = 162
        Me.labelUpperPriceBand.Text = Local.Strings.Instance.TextUpperPriceBand
        '
        'labelPERatio
        '
        Me.labelPERatio.AutoSize = True
        Me.labelPERatio.BackColor = System.Drawing.SystemColors.Control
        Me.labelPERatio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelPERatio.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelPERatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelPERatio.Location = New System.Drawing.Point(280, 32)
        Me.labelPERatio.Name = "labelPERatio"
        Me.labelPERatio.Size = New System.Drawing.Size(93, 16)
        Me.labelPERatio.SkipBackColorOverride = False
        Me.labelPERatio.SkipFontOverride = False
        Me.labelPERatio.SkipForeColorOverride = False
        Me.labelPERatio.TabIndex = 163
        Me.labelPERatio.Text = Local.Strings.Instance.TextPERatio
        '
        'labelWarrants
        '
        Me.labelWarrants.AutoSize = True
        Me.labelWarrants.BackColor = System.Drawing.SystemColors.Control
        Me.labelWarrants.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelWarrants.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelWarrants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelWarrants.Location = New System.Drawing.Point(280, 320)
        Me.labelWarrants.Name = "labelWarrants"
        Me.labelWarrants.Size = New System.Drawing.Size(97, 16)
        Me.labelWarrants.SkipBackColorOverride = False
        Me.labelWarrants.SkipFontOverride = False
        Me.labelWarrants.SkipForeColorOverride = False
        Me.labelWarrants.TabIndex = 164
        Me.labelWarrants.Text = Local.Strings.Instance.TextWarrants
        '
        'labelInfo8
        '
        Me.labelInfo8.AutoSize = True
        Me.labelInfo8.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo8.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo8.Location = New System.Drawing.Point(280, 56)
        Me.labelInfo8.Name = "labelInfo8"
        Me.labelInfo8.Size = New System.Drawing.Size(109, 16)
        Me.labelInfo8.SkipBackColorOverride = False
        Me.labelInfo8.SkipFontOverride = False
        Me.labelInfo8.SkipForeColorOverride = False
        Me.labelInfo8.TabIndex = 165
        Me.labelInfo8.Text = Local.Strings.Instance.TextInfo8
        '
        'labelRateOfInterest
        '
        Me.labelRateOfInterest.AutoSize = True
        Me.labelRateOfInterest.BackColor = System.Drawing.SystemColors.Control
        Me.labelRateOfInterest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelRateOfInterest.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelRateOfInterest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelRateOfInterest.Location = New System.Drawing.Point(10, 440)
        Me.labelRateOfInterest.Name = "labelRateOfInterest"
        Me.labelRateOfInterest.Size = New System.Drawing.Size(106, 16)
        Me.labelRateOfInterest.SkipBackColorOverride = False
        Me.labelRateOfInterest.SkipFontOverride = False
        Me.labelRateOfInterest.SkipForeColorOverride = False
        Me.labelRateOfInterest.TabIndex = 166
        Me.labelRateOfInterest.Text = Local.Strings.Instance.TextRateOfInterest
        '
        'labelFreezeLimit
        '
        Me.labelFreezeLimit.AutoSize = True
        Me.labelFreezeLimit.BackColor = System.Drawing.SystemColors.Control
        Me.labelFreezeLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelFreezeLimit.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelFreezeLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelFreezeLimit.Location = New System.Drawing.Point(16, 464)
        Me.labelFreezeLimit.Name = "labelFreezeLimit"
        Me.labelFreezeLimit.Size = New System.Drawing.Size(58, 16)
        Me.labelFreezeLimit.SkipBackColorOverride = False
        Me.labelFreezeLimit.SkipFontOverride = False
        Me.labelFreezeLimit.SkipForeColorOverride = False
        Me.labelFreezeLimit.TabIndex = 167
        Me.labelFreezeLimit.Text = Local.Strings.Instance.TextFreezeLimit
        '
        'labelBookClousureDate
        '
        Me.labelBookClousureDate.AutoSize = True
        Me.labelBookClousureDate.BackColor = System.Drawing.SystemColors.Control
        Me.labelBookClousureDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelBookClousureDate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelBookClousureDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelBookClousureDate.Location = New System.Drawing.Point(16, 488)
        Me.labelBookClousureDate.Name = "labelBookClousureDate"
        Me.labelBookClousureDate.Size = New System.Drawing.Size(40, 16)
        Me.labelBookClousureDate.SkipBackColorOverride = False
        Me.labelBookClousureDate.SkipFontOverride = False
        Me.labelBookClousureDate.SkipForeColorOverride = False
        Me.labelBookClousureDate.TabIndex = 168
        Me.labelBookClousureDate.Text = Local.Strings.Instance.TextBookClousureDate
        '
        'labelDeliveryPercentage
        '
        Me.labelDeliveryPercentage.AutoSize = True
        Me.labelDeliveryPercentage.BackColor = System.Drawing.SystemColors.Control
        Me.labelDeliveryPercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelDeliveryPercentage.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelDeliveryPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDeliveryPercentage.Location = New System.Drawing.Point(280, 344)
        Me.labelDeliveryPercentage.Name = "labelDeliveryPercentage"
        Me.labelDeliveryPercentage.Size = New System.Drawing.Size(91, 16)
        Me.labelDeliveryPercentage.SkipBackColorOverride = False
        Me.labelDeliveryPercentage.SkipFontOverride = False
        Me.labelDeliveryPercentage.SkipForeColorOverride = False
        Me.labelDeliveryPercentage.TabIndex = 169
        Me.labelDeliveryPercentage.Text = Local.Strings.Instance.TextDeliveryPercentage
        '
        'labelFaceValue
        '
        Me.labelFaceValue.AutoSize = True
        Me.labelFaceValue.BackColor = System.Drawing.SystemColors.Control
        Me.labelFaceValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelFaceValue.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelFaceValue.Location = New System.Drawing.Point(280, 176)
        Me.labelFaceValue.Name = "labelFaceValue"
        Me.labelFaceValue.Size = New System.Drawing.Size(88, 16)
        Me.labelFaceValue.SkipBackColorOverride = False
        Me.labelFaceValue.SkipFontOverride = False
        Me.labelFaceValue.SkipForeColorOverride = False
        Me.labelFaceValue.TabIndex = 170
        Me.labelFaceValue.Text = Local.Strings.Instance.TextFaceValue
        '
        'labelVolume
        '
        Me.labelVolume.AutoSize = True
        Me.labelVolume.BackColor = System.Drawing.SystemColors.Control
        Me.labelVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelVolume.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelVolume.Location = New System.Drawing.Point(280, 152)
        Me.labelVolume.Name = "labelVolume"
        Me.labelVolume.Size = New System.Drawing.Size(105, 16)
        Me.labelVolume.SkipBackColorOverride = False
        Me.labelVolume.SkipFontOverride = False
        Me.labelVolume.SkipForeColorOverride = False
        Me.labelVolume.TabIndex = 171
        Me.labelVolume.Text = Local.Strings.Instance.TextVolume
        '
        'labelVolumeLast3Mon
        '
        Me.labelVolumeLast3Mon.AutoSize = True
        Me.labelVolumeLast3Mon.BackColor = System.Drawing.SystemColors.Control
        Me.labelVolumeLast3Mon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelVolumeLast3Mon.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelVolumeLast3Mon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelVolumeLast3Mon.Location = New System.Drawing.Point(280, 128)
        Me.labelVolumeLast3Mon.Name = "labelVolumeLast3Mon"
        Me.labelVolumeLast3Mon.Size = New System.Drawing.Size(75, 16)
        Me.labelVolumeLast3Mon.SkipBackColorOverride = False
        Me.labelVolumeLast3Mon.SkipFontOverride = False
        Me.labelVolumeLast3Mon.SkipForeColorOverride = False
        Me.labelVolumeLast3Mon.TabIndex = 172
        Me.labelVolumeLast3Mon.Text = Local.Strings.Instance.TextVolumeLast3Mon
        '
        'labelDeliveryMarginRate
        '
        Me.labelDeliveryMarginRate.AutoSize = True
        Me.labelDeliveryMarginRate.BackColor = System.Drawing.SystemColors.Control
        Me.labelDeliveryMarginRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelDeliveryMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelDeliveryMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDeliveryMarginRate.Location = New System.Drawing.Point(280, 200)
        Me.labelDeliveryMarginRate.Name = "labelDeliveryMarginRate"
        Me.labelDeliveryMarginRate.Size = New System.Drawing.Size(98, 16)
        Me.labelDeliveryMarginRate.SkipBackColorOverride = False
        Me.labelDeliveryMarginRate.SkipFontOverride = False
        Me.labelDeliveryMarginRate.SkipForeColorOverride = False
        Me.labelDeliveryMarginRate.TabIndex = 173
        Me.labelDeliveryMarginRate.Text = Local.Strings.Instance.TextDeliveryMarginRate
        '
        'labelNoDeliveryStart
        '
        Me.labelNoDeliveryStart.AutoSize = True
        Me.labelNoDeliveryStart.BackColor = System.Drawing.SystemColors.Control
        Me.labelNoDeliveryStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelNoDeliveryStart.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelNoDeliveryStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNoDeliveryStart.Location = New System.Drawing.Point(280, 224)
        Me.labelNoDeliveryStart.Name = "labelNoDeliveryStart"
        Me.labelNoDeliveryStart.SkipBackColorOverride = False
        Me.labelNoDeliveryStart.SkipFontOverride = False
        Me.labelNoDeliveryStart.SkipForeColorOverride = False
        Me.labelNoDeliveryStart.TabIndex = 174
        Me.labelNoDeliveryStart.Text = Local.Strings.Instance.TextNoDeliveryStart
        '
        'labelHolding
        '
        Me.labelHolding.AutoSize = True
        Me.labelHolding.BackColor = System.Drawing.SystemColors.Control
        Me.labelHolding.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelHolding.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelHolding.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelHolding.Location = New System.Drawing.Point(280, 248)
        Me.labelHolding.Name = "labelHolding"
        Me.labelHolding.Size = New System.Drawing.Size(115, 16)
        Me.labelHolding.SkipBackColorOverride = False
        Me.labelHolding.SkipFontOverride = False
        Me.labelHolding.SkipForeColorOverride = False
        Me.labelHolding.TabIndex = 176
        Me.labelHolding.Text = Local.Strings.Instance.TextHolding
        '
        'labelHoldingLast3Month
        '
        Me.labelHoldingLast3Month.AutoSize = True
        Me.labelHoldingLast3Month.BackColor = System.Drawing.SystemColors.Control
        Me.labelHoldingLast3Month.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelHoldingLast3Month.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelHoldingLast3Month.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelHoldingLast3Month.Location = New System.Drawing.Point(280, 272)
        Me.labelHoldingLast3Month.Name = "labelHoldingLast3Month"
        Me.labelHoldingLast3Month.Size = New System.Drawing.Size(111, 16)
        Me.labelHoldingLast3Month.SkipBackColorOverride = False
        Me.labelHoldingLast3Month.SkipFontOverride = False
        Me.labelHoldingLast3Month.SkipForeColorOverride = False
        Me.labelHoldingLast3Month.TabIndex = 177
        Me.labelHoldingLast3Month.Text = Local.Strings.Instance.TextHoldingLast3Month
        '
        'labelBoardLotQty
        '
        Me.labelBoardLotQty.AutoSize = True
        Me.labelBoardLotQty.BackColor = System.Drawing.SystemColors.Control
        Me.labelBoardLotQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelBoardLotQty.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelBoardLotQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelBoardLotQty.Location = New System.Drawing.Point(280, 296)
        Me.labelBoardLotQty.Name = "labelBoardLotQty"
        Me.labelBoardLotQty.Size = New System.Drawing.Size(103, 16)
        Me.labelBoardLotQty.SkipBackColorOverride = False
        Me.labelBoardLotQty.SkipFontOverride = False
        Me.labelBoardLotQty.SkipForeColorOverride = False
        Me.labelBoardLotQty.TabIndex = 178
        Me.labelBoardLotQty.Text = Local.Strings.Instance.TextBoardLotQty
        '
        'labelDividendYield
        '
        Me.labelDividendYield.AutoSize = True
        Me.labelDividendYield.BackColor = System.Drawing.SystemColors.Control
        Me.labelDividendYield.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelDividendYield.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelDividendYield.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDividendYield.Location = New System.Drawing.Point(280, 80)
        Me.labelDividendYield.Name = "labelDividendYield"
        Me.labelDividendYield.Size = New System.Drawing.Size(124, 16)
        Me.labelDividendYield.SkipBackColorOverride = False
        Me.labelDividendYield.SkipFontOverride = False
        Me.labelDividendYield.SkipForeColorOverride = False
        Me.labelDividendYield.TabIndex = 179
        Me.labelDividendYield.Text = Local.Strings.Instance.TextDividendYield
        '
        'labelInfo9
        '
        Me.labelInfo9.AutoSize = True
        Me.labelInfo9.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo9.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo9.Location = New System.Drawing.Point(280, 104)
        Me.labelInfo9.Name = "labelInfo9"
        Me.labelInfo9.Size = New System.Drawing.Size(121, 16)
        Me.labelInfo9.SkipBackColorOverride = False
        Me.labelInfo9.SkipFontOverride = False
        Me.labelInfo9.SkipForeColorOverride = False
        Me.labelInfo9.TabIndex = 180
        Me.labelInfo9.Text = Local.Strings.Instance.TextInfo9
        '
        'labelInfo10
        '
        Me.labelInfo10.AutoSize = True
        Me.labelInfo10.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo10.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo10.Location = New System.Drawing.Point(280, 368)
        Me.labelInfo10.Name = "labelInfo10"
        Me.labelInfo10.Size = New System.Drawing.Size(103, 16)
        Me.labelInfo10.SkipBackColorOverride = False
        Me.labelInfo10.SkipFontOverride = False
        Me.labelInfo10.SkipForeColorOverride = False
        Me.labelInfo10.TabIndex = 181
        Me.labelInfo10.Text = Local.Strings.Instance.TextInfo10
        '
        'labelInfo11
        '
        Me.labelInfo11.AutoSize = True
        Me.labelInfo11.BackColor = System.Drawing.SystemColors.Control
        Me.labelInfo11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelInfo11.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelInfo11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelInfo11.Location = New System.Drawing.Point(280, 392)
        Me.labelInfo11.Name = "labelInfo11"
        Me.labelInfo11.Size = New System.Drawing.Size(99, 16)
        Me.labelInfo11.SkipBackColorOverride = False
        Me.labelInfo11.SkipFontOverride = False
        Me.labelInfo11.SkipForeColorOverride = False
        Me.labelInfo11.TabIndex = 182
        Me.labelInfo11.Text = Local.Strings.Instance.TextInfo11
        '
        'labelNoDeliveryEnd
        '
        Me.labelNoDeliveryEnd.AutoSize = True
        Me.labelNoDeliveryEnd.BackColor = System.Drawing.SystemColors.Control
        Me.labelNoDeliveryEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelNoDeliveryEnd.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelNoDeliveryEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNoDeliveryEnd.Location = New System.Drawing.Point(392, 616)
        Me.labelNoDeliveryEnd.Name = "labelNoDeliveryEnd"
        Me.labelNoDeliveryEnd.Size = New System.Drawing.Size(64, 16)
        Me.labelNoDeliveryEnd.SkipBackColorOverride = False
        Me.labelNoDeliveryEnd.SkipFontOverride = False
        Me.labelNoDeliveryEnd.SkipForeColorOverride = False
        Me.labelNoDeliveryEnd.TabIndex = 183
        Me.labelNoDeliveryEnd.Text = Local.Strings.Instance.TextNoDeliveryEnd
        Me.labelNoDeliveryEnd.Visible = False
        '
        'labelSpecialMarginRate
        '
        Me.labelSpecialMarginRate.AutoSize = True
        Me.labelSpecialMarginRate.BackColor = System.Drawing.SystemColors.Control
        Me.labelSpecialMarginRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelSpecialMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelSpecialMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelSpecialMarginRate.Location = New System.Drawing.Point(280, 417)
        Me.labelSpecialMarginRate.Name = "labelSpecialMarginRate"
        Me.labelSpecialMarginRate.Size = New System.Drawing.Size(92, 16)
        Me.labelSpecialMarginRate.SkipBackColorOverride = False
        Me.labelSpecialMarginRate.SkipFontOverride = False
        Me.labelSpecialMarginRate.SkipForeColorOverride = False
        Me.labelSpecialMarginRate.TabIndex = 184
        Me.labelSpecialMarginRate.Text = Local.Strings.Instance.TextSpecialMarginRate
        '
        'labelNormalMarkets
        '
        Me.labelNormalMarkets.AutoSize = True
        Me.labelNormalMarkets.BackColor = System.Drawing.SystemColors.Control
        Me.labelNormalMarkets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelNormalMarkets.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelNormalMarkets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNormalMarkets.Location = New System.Drawing.Point(280, 441)
        Me.labelNormalMarkets.Name = "labelNormalMarkets"
        Me.labelNormalMarkets.Size = New System.Drawing.Size(69, 16)
        Me.labelNormalMarkets.SkipBackColorOverride = False
        Me.labelNormalMarkets.SkipFontOverride = False
        Me.labelNormalMarkets.SkipForeColorOverride = False
        Me.labelNormalMarkets.TabIndex = 185
        Me.labelNormalMarkets.Text = Local.Strings.Instance.TextNormalMarkets
        '
        'labelNormalMarginRate
        '
        Me.labelNormalMarginRate.AutoSize = True
        Me.labelNormalMarginRate.BackColor = System.Drawing.SystemColors.Control
        Me.labelNormalMarginRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelNormalMarginRate.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelNormalMarginRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelNormalMarginRate.Location = New System.Drawing.Point(280, 465)
        Me.labelNormalMarginRate.Name = "labelNormalMarginRate"
        Me.labelNormalMarginRate.Size = New System.Drawing.Size(74, 16)
        Me.labelNormalMarginRate.SkipBackColorOverride = False
        Me.labelNormalMarginRate.SkipFontOverride = False
        Me.labelNormalMarginRate.SkipForeColorOverride = False
        Me.labelNormalMarginRate.TabIndex = 186
        Me.labelNormalMarginRate.Text = Local.Strings.Instance.TextNormalMarginRate
        '
        'labelScripType
        '
        Me.labelScripType.AutoSize = True
        Me.labelScripType.BackColor = System.Drawing.SystemColors.Control
        Me.labelScripType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelScripType.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelScripType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelScripType.Location = New System.Drawing.Point(152, 584)
        Me.labelScripType.Name = "labelScripType"
        Me.labelScripType.Size = New System.Drawing.Size(83, 16)
        Me.labelScripType.SkipBackColorOverride = False
        Me.labelScripType.SkipFontOverride = False
        Me.labelScripType.SkipForeColorOverride = False
        Me.labelScripType.TabIndex = 187
        Me.labelScripType.Text = Local.Strings.Instance.TextScripType
        Me.labelScripType.Visible = False
        '
        'labelELM
        '
        Me.labelELM.AutoSize = True
        Me.labelELM.BackColor = System.Drawing.SystemColors.Control
        Me.labelELM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelELM.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelELM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelELM.Location = New System.Drawing.Point(152, 608)
        Me.labelELM.Name = "labelELM"
        Me.labelELM.Size = New System.Drawing.Size(87, 16)
        Me.labelELM.SkipBackColorOverride = False
        Me.labelELM.SkipFontOverride = False
        Me.labelELM.SkipForeColorOverride = False
        Me.labelELM.TabIndex = 188
        Me.labelELM.Text = Local.Strings.Instance.TextELM
        Me.labelELM.Visible = False
        '
        'labelSeries
        '
        Me.labelSeries.AutoSize = True
        Me.labelSeries.BackColor = System.Drawing.SystemColors.Control
        Me.labelSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelSeries.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.labelSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelSeries.Location = New System.Drawing.Point(152, 656)
        Me.labelSeries.Name = "labelSeries"
        Me.labelSeries.Size = New System.Drawing.Size(54, 16)
        Me.labelSeries.SkipBackColorOverride = False
        Me.labelSeries.SkipFontOverride = False
        Me.labelSeries.SkipForeColorOverride = False
        Me.labelSeries.TabIndex = 189
        Me.labelSeries.Text = Local.Strings.Instance.TextSeries
        Me.labelSeries.Visible = False
        '
        'textboxInfo9
        '
        Me.textboxInfo9.BackColor = System.Drawing.Color.White
        Me.textboxInfo9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo9.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo9.Location = New System.Drawing.Point(420, 104)
        Me.textboxInfo9.Name = "textboxInfo9"
        Me.textboxInfo9.Size = New System.Drawing.Size(152, 20)
        Me.textboxInfo9.TabIndex = 261
        Me.textboxInfo9.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo10
        '
        Me.textboxInfo10.BackColor = System.Drawing.Color.White
        Me.textboxInfo10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo10.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo10.Location = New System.Drawing.Point(420, 368)
        Me.textboxInfo10.Name = "textboxInfo10"
        Me.textboxInfo10.Size = New System.Drawing.Size(152, 20)
        Me.textboxInfo10.TabIndex = 261
        Me.textboxInfo10.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo11
        '
        Me.textboxInfo11.BackColor = System.Drawing.Color.White
        Me.textboxInfo11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo11.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo11.Location = New System.Drawing.Point(420, 392)
        Me.textboxInfo11.Name = "textboxInfo11"
        Me.textboxInfo11.Size = New System.Drawing.Size(152, 20)
        Me.textboxInfo11.TabIndex = 261
        Me.textboxInfo11.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxInfo8
        '
        Me.textboxInfo8.BackColor = System.Drawing.Color.White
        Me.textboxInfo8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxInfo8.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxInfo8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxInfo8.Location = New System.Drawing.Point(420, 56)
        Me.textboxInfo8.Name = "textboxInfo8"
        Me.textboxInfo8.Size = New System.Drawing.Size(152, 20)
        Me.textboxInfo8.TabIndex = 262
        Me.textboxInfo8.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'textboxHidden13
        '
        Me.textboxHidden13.BackColor = System.Drawing.Color.White
        Me.textboxHidden13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden13.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden13.Location = New System.Drawing.Point(152, 704)
        Me.textboxHidden13.Name = "textboxHidden13"
        Me.textboxHidden13.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden13.TabIndex = 226
        Me.textboxHidden13.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden13.Visible = False
        '
        'textboxHidden14
        '
        Me.textboxHidden14.BackColor = System.Drawing.Color.White
        Me.textboxHidden14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden14.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden14.Location = New System.Drawing.Point(208, 728)
        Me.textboxHidden14.Name = "textboxHidden14"
        Me.textboxHidden14.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden14.TabIndex = 190
        Me.textboxHidden14.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden14.Visible = False
        '
        'textboxHidden15
        '
        Me.textboxHidden15.BackColor = System.Drawing.Color.White
        Me.textboxHidden15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden15.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden15.Location = New System.Drawing.Point(152, 728)
        Me.textboxHidden15.Name = "textboxHidden15"
        Me.textboxHidden15.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden15.TabIndex = 227
        Me.textboxHidden15.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden15.Visible = False
        '
        'textboxHidden16
        '
        Me.textboxHidden16.BackColor = System.Drawing.Color.White
        Me.textboxHidden16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden16.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden16.Location = New System.Drawing.Point(152, 752)
        Me.textboxHidden16.Name = "textboxHidden16"
        Me.textboxHidden16.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden16.TabIndex = 228
        Me.textboxHidden16.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden16.Visible = False
        '
        'textboxHidden17
        '
        Me.textboxHidden17.BackColor = System.Drawing.Color.White
        Me.textboxHidden17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden17.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden17.Location = New System.Drawing.Point(208, 680)
        Me.textboxHidden17.Name = "textboxHidden17"
        Me.textboxHidden17.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden17.TabIndex = 191
        Me.textboxHidden17.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden17.Visible = False
        '
        'textboxHidden18
        '
        Me.textboxHidden18.BackColor = System.Drawing.Color.White
        Me.textboxHidden18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden18.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden18.Location = New System.Drawing.Point(208, 752)
        Me.textboxHidden18.Name = "textboxHidden18"
        Me.textboxHidden18.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden18.TabIndex = 192
        Me.textboxHidden18.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden18.Visible = False
        '
        'textboxHidden19
        '
        Me.textboxHidden19.BackColor = System.Drawing.Color.White
        Me.textboxHidden19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textboxHidden19.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.textboxHidden19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.textboxHidden19.Location = New System.Drawing.Point(152, 680)
        Me.textboxHidden19.Name = "textboxHidden19"
        Me.textboxHidden19.Size = New System.Drawing.Size(48, 20)
        Me.textboxHidden19.TabIndex = 234
        Me.textboxHidden19.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textboxHidden19.Visible = False
        '
        'PanelWithFlatStyle1
        '
        Me.PanelWithFlatStyle1.Controls.Add(Me.ListViewContracts)
        Me.PanelWithFlatStyle1.Controls.Add(Me.Splitter1)
        Me.PanelWithFlatStyle1.Controls.Add(Me.PanelWithFlatStyle2)
        Me.PanelWithFlatStyle1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelWithFlatStyle1.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.PanelWithFlatStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelWithFlatStyle1.Location = New System.Drawing.Point(0, 19)
        Me.PanelWithFlatStyle1.Name = "PanelWithFlatStyle1"
        Me.PanelWithFlatStyle1.Size = New System.Drawing.Size(245, 580)
        Me.PanelWithFlatStyle1.SkipBackColorOverride = True
        Me.PanelWithFlatStyle1.TabIndex = 7
        '
        'ListViewContracts
        '
        Me.ListViewContracts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewContracts.FullRowSelect = True
        Me.ListViewContracts.HideSelection = False
        Me.ListViewContracts.Location = New System.Drawing.Point(0, 0)
        Me.ListViewContracts.MultiSelect = False
        Me.ListViewContracts.Name = "ListViewContracts"
        Me.ListViewContracts.Size = New System.Drawing.Size(245, 377)
        Me.ListViewContracts.TabIndex = 4
        Me.ListViewContracts.View = System.Windows.Forms.View.Details
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 377)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(245, 10)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'PanelWithFlatStyle2
        '
        Me.PanelWithFlatStyle2.AutoScroll = True
        Me.PanelWithFlatStyle2.BackColor = System.Drawing.SystemColors.Control
        Me.PanelWithFlatStyle2.Controls.Add(Me.TextBoxStock)
        Me.PanelWithFlatStyle2.Controls.Add(Me.TextBoxSymbol)
        Me.PanelWithFlatStyle2.Controls.Add(Me.LabelExchange)
        Me.PanelWithFlatStyle2.Controls.Add(Me.LabelInstrument)
        Me.PanelWithFlatStyle2.Controls.Add(Me.ExpiryDateControlExpiryDate)
        Me.PanelWithFlatStyle2.Controls.Add(Me.ButtonReset)
        Me.PanelWithFlatStyle2.Controls.Add(Me.ButtonOK)
        Me.PanelWithFlatStyle2.Controls.Add(Me.LabelExpiry)
        Me.PanelWithFlatStyle2.Controls.Add(Me.ButtonNext)
        Me.PanelWithFlatStyle2.Controls.Add(Me.ComboBoxInstrument)
        Me.PanelWithFlatStyle2.Controls.Add(Me.TextBoxExchange)
        Me.PanelWithFlatStyle2.Controls.Add(Me.LabelSymbol)
        Me.PanelWithFlatStyle2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelWithFlatStyle2.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.PanelWithFlatStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelWithFlatStyle2.Location = New System.Drawing.Point(0, 387)
        Me.PanelWithFlatStyle2.Name = "PanelWithFlatStyle2"
        Me.PanelWithFlatStyle2.Size = New System.Drawing.Size(245, 193)
        Me.PanelWithFlatStyle2.SkipBackColorOverride = False
        Me.PanelWithFlatStyle2.TabIndex = 1
        '
        'TextBoxStock
        '
        Me.TextBoxStock.BackColor = System.Drawing.Color.White
        Me.TextBoxStock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxStock.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.TextBoxStock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxStock.Location = New System.Drawing.Point(72, 88)
        Me.TextBoxStock.Name = "TextBoxStock"
        Me.TextBoxStock.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxStock.TabIndex = 15
        Me.TextBoxStock.Text = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TextBoxStock.Visible = False
        '
        'TextBoxSymbol
        '
        Me.TextBoxSymbol.BackColor = System.Drawing.Color.White
        Me.TextBoxSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSymbol.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.TextBoxSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxSymbol.Location = New System.Drawing.Point(81, 80)
        Me.TextBoxSymbol.Name = "TextBoxSymbol"
        Me.TextBoxSymbol.Size = New System.Drawing.Size(88, 20)
        Me.TextBoxSymbol.TabIndex = 13
        Me.TextBoxSymbol.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'LabelExchange
        '
        Me.LabelExchange.AutoSize = True
        Me.LabelExchange.BackColor = System.Drawing.SystemColors.Control
        Me.LabelExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelExchange.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.LabelExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelExchange.Location = New System.Drawing.Point(8, 32)
        Me.LabelExchange.Name = "LabelExchange"
        Me.LabelExchange.Size = New System.Drawing.Size(56, 16)
        Me.LabelExchange.SkipBackColorOverride = False
        Me.LabelExchange.SkipFontOverride = False
        Me.LabelExchange.SkipForeColorOverride = False
        Me.LabelExchange.TabIndex = 12
        Me.LabelExchange.Text = Local.Strings.Instance.TextExchange
        Me.LabelExchange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInstrument
        '
        Me.LabelInstrument.AutoSize = True
        Me.LabelInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.LabelInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelInstrument.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.LabelInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelInstrument.Location = New System.Drawing.Point(8, 8)
        Me.LabelInstrument.Name = "LabelInstrument"
        Me.LabelInstrument.Size = New System.Drawing.Size(42, 16)
        Me.LabelInstrument.SkipBackColorOverride = False
        Me.LabelInstrument.SkipFontOverride = False
        Me.LabelInstrument.SkipForeColorOverride = False
        Me.LabelInstrument.TabIndex = 11
        Me.LabelInstrument.Text = Local.Strings.Instance.TextInstrument
        Me.LabelInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ExpiryDateControlExpiryDate
        '
        Me.ExpiryDateControlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ExpiryDateControlExpiryDate.ExpiryDate = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ExpiryDateControlExpiryDate.ExpiryDates = Nothing
        Me.ExpiryDateControlExpiryDate.Format = Nothing
        Me.ExpiryDateControlExpiryDate.Location = New System.Drawing.Point(79, 56)
        Me.ExpiryDateControlExpiryDate.Name = "ExpiryDateControlExpiryDate"
        Me.ExpiryDateControlExpiryDate.Size = New System.Drawing.Size(88, 24)
        Me.ExpiryDateControlExpiryDate.TabIndex = 8
        '
        'ButtonReset
        '
        Me.ButtonReset.ChangeBackGroundImageAtRunTime = False
        Me.ButtonReset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonReset.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonReset.Location = New System.Drawing.Point(124, 112)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.OverrideForeColor = False
        Me.ButtonReset.Size = New System.Drawing.Size(68, 19)
        Me.ButtonReset.TabIndex = 7
        Me.ButtonReset.Text = Local.Strings.Instance.TextReset
        '
        'ButtonOK
        '
        Me.ButtonOK.ChangeBackGroundImageAtRunTime = False
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonOK.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonOK.Location = New System.Drawing.Point(52, 135)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.OverrideForeColor = False
        Me.ButtonOK.Size = New System.Drawing.Size(141, 18)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = Local.Strings.Instance.TextOK
        '
        'LabelExpiry
        '
        Me.LabelExpiry.AutoSize = True
        Me.LabelExpiry.BackColor = System.Drawing.SystemColors.Control
        Me.LabelExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelExpiry.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.LabelExpiry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelExpiry.Location = New System.Drawing.Point(7, 60)
        Me.LabelExpiry.Name = "LabelExpiry"
        Me.LabelExpiry.Size = New System.Drawing.Size(51, 16)
        Me.LabelExpiry.SkipBackColorOverride = False
        Me.LabelExpiry.SkipFontOverride = False
        Me.LabelExpiry.SkipForeColorOverride = False
        Me.LabelExpiry.TabIndex = 5
        Me.LabelExpiry.Text = Local.Strings.Instance.TextExpiryDate
        Me.LabelExpiry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonNext
        '
        Me.ButtonNext.ChangeBackGroundImageAtRunTime = False
        Me.ButtonNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonNext.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.ButtonNext.Location = New System.Drawing.Point(52, 112)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.OverrideForeColor = False
        Me.ButtonNext.Size = New System.Drawing.Size(68, 19)
        Me.ButtonNext.TabIndex = 2
        Me.ButtonNext.Text = Local.Strings.Instance.TextNext
        '
        'ComboBoxInstrument
        '
        Me.ComboBoxInstrument.BackColor = System.Drawing.Color.White
        Me.ComboBoxInstrument.Choices = New String(-1) {}
        Me.ComboBoxInstrument.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.ComboBoxInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxInstrument.Location = New System.Drawing.Point(80, 6)
        Me.ComboBoxInstrument.Name = "ComboBoxInstrument"
        Me.ComboBoxInstrument.Size = New System.Drawing.Size(88, 21)
        Me.ComboBoxInstrument.TabIndex = 0
        '
        'TextBoxExchange
        '
        Me.TextBoxExchange.BackColor = System.Drawing.Color.White
        Me.TextBoxExchange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExchange.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.TextBoxExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxExchange.Location = New System.Drawing.Point(80, 32)
        Me.TextBoxExchange.Name = "TextBoxExchange"
        Me.TextBoxExchange.Size = New System.Drawing.Size(88, 20)
        Me.TextBoxExchange.TabIndex = 1
        Me.TextBoxExchange.Text = Global.Microsoft.VisualBasic.ChrW(0)
        '
        'LabelSymbol
        '
        Me.LabelSymbol.AutoSize = True
        Me.LabelSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSymbol.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!)
        Me.LabelSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSymbol.Location = New System.Drawing.Point(8, 80)
        Me.LabelSymbol.Name = "LabelSymbol"
        Me.LabelSymbol.Size = New System.Drawing.Size(51, 16)
        Me.LabelSymbol.SkipBackColorOverride = False
        Me.LabelSymbol.SkipFontOverride = False
        Me.LabelSymbol.SkipForeColorOverride = False
        Me.LabelSymbol.TabIndex = 14
        Me.LabelSymbol.Text = Local.Strings.Instance.TextSymbol
        Me.LabelSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelWithFlatStyle3
        '
        Me.PanelWithFlatStyle3.BackColor = System.Drawing.SystemColors.Control
        Me.PanelWithFlatStyle3.Controls.Add(Me.tabControlMain)
        Me.PanelWithFlatStyle3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelWithFlatStyle3.Font = New System.Drawing.Font(GUI.FONTNAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.PanelWithFlatStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelWithFlatStyle3.Location = New System.Drawing.Point(245, 19)
        Me.PanelWithFlatStyle3.Name = "PanelWithFlatStyle3"
        Me.PanelWithFlatStyle3.Size = New System.Drawing.Size(627, 558)
        Me.PanelWithFlatStyle3.SkipBackColorOverride = False
        Me.PanelWithFlatStyle3.TabIndex = 264
        '
        'frmContractNseCurrency
        '
        Me.AcceptButton = Me.ButtonNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 599)
        Me.Controls.Add(Me.PanelWithFlatStyle3)
        Me.Controls.Add(Me.PanelWithFlatStyle1)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(880, 608)
        Me.MyText = Local.Strings.Instance.ContractNseCurrency
        Me.Name = "frmContractNseCurrency"
        Me.Text = Local.Strings.Instance.ContractNseCurrency
        Me.Controls.SetChildIndex(Me.PanelWithFlatStyle1, 0)
        Me.Controls.SetChildIndex(Me.PanelWithFlatStyle3, 0)
        Me.tabControlMain.ResumeLayout(False)
        Me.tabPageScriptPreference.ResumeLayout(False)
        Me.PanelWithFlatStyle1.ResumeLayout(False)
        Me.PanelWithFlatStyle2.ResumeLayout(False)
        Me.PanelWithFlatStyle3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    ''' <summary>
    ''' Docked Fill inside PanelWithFlatStyle3, so it resizes to whatever width the left panel
    ''' leaves.
    ''' </summary>
    Friend WithEvents tabControlMain As GUI.cmpTabControl
    Friend WithEvents tabPageScriptPreference As GUI.cmpTabPage
    ''' <summary>
    ''' Like the other text boxes here, it starts with Text set to ChrW(0), which is a one-character
    ''' string rather than an empty one.
    ''' </summary>
    Friend WithEvents textboxScriptAbbreviationInstrument As GUI.cmpTextbox
    Friend WithEvents textboxPERatio As GUI.cmpTextbox
    Friend WithEvents textboxDividendYield As GUI.cmpTextbox
    Friend WithEvents textboxHoldingLast3Month As GUI.cmpTextbox
    Friend WithEvents textboxHolding As GUI.cmpTextbox
    Friend WithEvents textboxVolumeLast3Mon As GUI.cmpTextbox
    Friend WithEvents textboxVolume As GUI.cmpTextbox
    Friend WithEvents textboxFaceValue As GUI.cmpTextbox
    Friend WithEvents textboxDeliveryPercentage As GUI.cmpTextbox
    ''' <summary>
    ''' It gets no Text here, so it shows nothing until code assigns some. It sits at y 544, below
    ''' the 529-high tab page, so the tab page's AutoScroll is what brings it into view.
    ''' </summary>
    Friend WithEvents labelMcap As GUI.cmpLabel
    ''' <summary>
    ''' The four check boxes use CheckAlign MiddleRight, which puts the box to the right of its
    ''' text.
    ''' </summary>
    Friend WithEvents checkboxAvgDelPer As GUI.cmpCheckbox
    Friend WithEvents checkboxMBQ As GUI.cmpCheckbox
    Friend WithEvents checkboxZALVITRO As GUI.cmpCheckbox
    Friend WithEvents checkboxNSEEquity As GUI.cmpCheckbox
    ''' <summary>
    ''' This and the other controls set to Visible False are still added to the tab page, so they
    ''' exist in its Controls collection and can hold values without ever being shown.
    ''' </summary>
    Friend WithEvents textboxHidden1 As GUI.cmpTextbox
    Friend WithEvents textboxHidden2 As GUI.cmpTextbox
    Friend WithEvents textboxHidden3 As GUI.cmpTextbox
    Friend WithEvents textboxInfo1 As GUI.cmpTextbox
    Friend WithEvents textboxInfo2 As GUI.cmpTextbox
    Friend WithEvents textboxInfo3 As GUI.cmpTextbox
    Friend WithEvents textboxInfo4 As GUI.cmpTextbox
    Friend WithEvents textboxInfo5 As GUI.cmpTextbox
    Friend WithEvents textboxInfo6 As GUI.cmpTextbox
    Friend WithEvents textboxInfo7 As GUI.cmpTextbox
    Friend WithEvents textboxBasisOfFutureValue As GUI.cmpTextbox
    Friend WithEvents textboxBasisOfOptionValue As GUI.cmpTextbox
    Friend WithEvents textboxEquityInPlay As GUI.cmpTextbox
    Friend WithEvents textboxIndexFuture As GUI.cmpTextbox
    Friend WithEvents textboxIndexOption As GUI.cmpTextbox
    Friend WithEvents textboxLowerPriceBand As GUI.cmpTextbox
    Friend WithEvents textboxPriceFlag As GUI.cmpTextbox
    Friend WithEvents textboxSecurityWiseMarginRate As GUI.cmpTextbox
    Friend WithEvents textboxSellingPrice As GUI.cmpTextbox
    Friend WithEvents textboxUpperPriceBand As GUI.cmpTextbox
    Friend WithEvents textboxWarrants As GUI.cmpTextbox
    Friend WithEvents textboxRateOfInterest As GUI.cmpTextbox
    Friend WithEvents textboxFreezeLimit As GUI.cmpTextbox
    Friend WithEvents textboxBookClousureDate As GUI.cmpTextbox
    Friend WithEvents textboxDeliveryMarginRate As GUI.cmpTextbox
    Friend WithEvents textboxNoDeliveryStart As GUI.cmpTextbox
    Friend WithEvents textboxBoardLotQty As GUI.cmpTextbox
    Friend WithEvents textboxNoDeliveryEnd As GUI.cmpTextbox
    Friend WithEvents textboxSpecialMarginRate As GUI.cmpTextbox
    Friend WithEvents textboxNormalMarkets As GUI.cmpTextbox
    Friend WithEvents textboxNormalMarginRate As GUI.cmpTextbox
    Friend WithEvents textboxScripType As GUI.cmpTextbox
    Friend WithEvents textboxELM As GUI.cmpTextbox
    Friend WithEvents textboxSeries As GUI.cmpTextbox
    Friend WithEvents textboxBuyingPrice As GUI.cmpTextbox
    Friend WithEvents textboxROE As GUI.cmpTextbox
    Friend WithEvents textboxHidden4 As GUI.cmpTextbox
    Friend WithEvents textboxHidden5 As GUI.cmpTextbox
    Friend WithEvents textboxHidden6 As GUI.cmpTextbox
    Friend WithEvents textboxHidden7 As GUI.cmpTextbox
    Friend WithEvents textboxHidden8 As GUI.cmpTextbox
    Friend WithEvents textboxHidden9 As GUI.cmpTextbox
    Friend WithEvents textboxHidden10 As GUI.cmpTextbox
    Friend WithEvents textboxHidden11 As GUI.cmpTextbox
    Friend WithEvents textboxHidden12 As GUI.cmpTextbox
    Friend WithEvents labelInfo1 As GUI.cmpLabel
    Friend WithEvents labelInfo2 As GUI.cmpLabel
    Friend WithEvents labelInfo3 As GUI.cmpLabel
    Friend WithEvents labelInfo4 As GUI.cmpLabel
    Friend WithEvents labelScriptAbbreviationInstrument As GUI.cmpLabel
    Friend WithEvents labelInfo5 As GUI.cmpLabel
    Friend WithEvents labelInfo6 As GUI.cmpLabel
    Friend WithEvents labelInfo7 As GUI.cmpLabel
    Friend WithEvents labelBasisOfFutureValue As GUI.cmpLabel
    Friend WithEvents labelBasisOfOptionValue As GUI.cmpLabel
    Friend WithEvents labelEquityInPlay As GUI.cmpLabel
    Friend WithEvents labelIndexFuture As GUI.cmpLabel
    Friend WithEvents labelIndexOption As GUI.cmpLabel
    Friend WithEvents labelLowerPriceBand As GUI.cmpLabel
    Friend WithEvents labelPriceFlag As GUI.cmpLabel
    Friend WithEvents labelSecurityWiseMarginRate As GUI.cmpLabel
    Friend WithEvents labelSellingPrice As GUI.cmpLabel
    Friend WithEvents labelUpperPriceBand As GUI.cmpLabel
    Friend WithEvents labelPERatio As GUI.cmpLabel
    Friend WithEvents labelWarrants As GUI.cmpLabel
    Friend WithEvents labelInfo8 As GUI.cmpLabel
    Friend WithEvents labelRateOfInterest As GUI.cmpLabel
    Friend WithEvents labelFreezeLimit As GUI.cmpLabel
    Friend WithEvents labelBookClousureDate As GUI.cmpLabel
    Friend WithEvents labelDeliveryPercentage As GUI.cmpLabel
    Friend WithEvents labelFaceValue As GUI.cmpLabel
    Friend WithEvents labelVolume As GUI.cmpLabel
    Friend WithEvents labelVolumeLast3Mon As GUI.cmpLabel
    Friend WithEvents labelDeliveryMarginRate As GUI.cmpLabel
    Friend WithEvents labelNoDeliveryStart As GUI.cmpLabel
    Friend WithEvents labelHolding As GUI.cmpLabel
    Friend WithEvents labelHoldingLast3Month As GUI.cmpLabel
    Friend WithEvents labelBoardLotQty As GUI.cmpLabel
    Friend WithEvents labelDividendYield As GUI.cmpLabel
    Friend WithEvents labelInfo9 As GUI.cmpLabel
    Friend WithEvents labelInfo10 As GUI.cmpLabel
    Friend WithEvents labelInfo11 As GUI.cmpLabel
    Friend WithEvents labelNoDeliveryEnd As GUI.cmpLabel
    Friend WithEvents labelSpecialMarginRate As GUI.cmpLabel
    Friend WithEvents labelNormalMarkets As GUI.cmpLabel
    Friend WithEvents labelNormalMarginRate As GUI.cmpLabel
    Friend WithEvents labelScripType As GUI.cmpLabel
    Friend WithEvents labelELM As GUI.cmpLabel
    Friend WithEvents labelSeries As GUI.cmpLabel
    Friend WithEvents textboxInfo9 As GUI.cmpTextbox
    Friend WithEvents textboxInfo10 As GUI.cmpTextbox
    Friend WithEvents textboxInfo11 As GUI.cmpTextbox
    Friend WithEvents textboxInfo8 As GUI.cmpTextbox
    Friend WithEvents textboxHidden13 As GUI.cmpTextbox
    Friend WithEvents textboxHidden14 As GUI.cmpTextbox
    Friend WithEvents textboxHidden15 As GUI.cmpTextbox
    Friend WithEvents textboxHidden16 As GUI.cmpTextbox
    Friend WithEvents textboxHidden17 As GUI.cmpTextbox
    Friend WithEvents textboxHidden18 As GUI.cmpTextbox
    Friend WithEvents textboxHidden19 As GUI.cmpTextbox
    ''' <summary>
    ''' Docked Left at 245 wide. After the SetChildIndex calls it has a higher child index than
    ''' PanelWithFlatStyle3, so it docks first and the Fill panel takes only the space left over.
    ''' Reversing that order would let the Fill panel claim the full width.
    ''' </summary>
    Friend WithEvents PanelWithFlatStyle1 As GUI.cmpPanel
    ''' <summary>
    ''' Shows rows in Details view with full-row, single selection. HideSelection False keeps the
    ''' chosen row highlighted while focus is in the search inputs.
    ''' </summary>
    Friend WithEvents ListViewContracts As System.Windows.Forms.ListView
    ''' <summary>
    ''' Added before PanelWithFlatStyle2, so that panel docks to the bottom first and this splitter
    ''' docks just above it. Dragging the splitter moves height between the list and the search
    ''' panel.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelWithFlatStyle2 As GUI.cmpPanel
    Friend WithEvents TextBoxStock As GUI.cmpTextbox
    Friend WithEvents TextBoxSymbol As GUI.cmpTextbox
    Friend WithEvents LabelExchange As GUI.cmpLabel
    Friend WithEvents LabelInstrument As GUI.cmpLabel
    ''' <summary>
    ''' Starts with ExpiryDates and Format set to Nothing, so it offers no dates until code assigns
    ''' a list.
    ''' </summary>
    Friend WithEvents ExpiryDateControlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents ButtonReset As GUI.cmpButton
    Friend WithEvents ButtonOK As GUI.cmpButton
    Friend WithEvents LabelExpiry As GUI.cmpLabel
    ''' <summary>
    ''' It is the form's AcceptButton, so Enter clicks it from any input that does not consume the
    ''' key itself.
    ''' </summary>
    Friend WithEvents ButtonNext As GUI.cmpButton
    ''' <summary>
    ''' Starts with an empty Choices array rather than Nothing.
    ''' </summary>
    Friend WithEvents ComboBoxInstrument As GUI.AutoCompleteTextBox
    Friend WithEvents TextBoxExchange As GUI.cmpTextbox
    Friend WithEvents LabelSymbol As GUI.cmpLabel
    ''' <summary>
    ''' Docked Fill at child index 0, so it is laid out last and gets the area to the right of the
    ''' left panel.
    ''' </summary>
    Friend WithEvents PanelWithFlatStyle3 As GUI.cmpPanel

End Class
