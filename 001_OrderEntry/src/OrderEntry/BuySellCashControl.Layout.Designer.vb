Imports Utilities
Imports UtilitiesHelper
Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase

    ''' <summary> 
    ''' Required method for Designer support - do not modify 
    ''' the contents of this method with the code editor. 
    ''' </summary> 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AmendButton = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.OL_RemarksTextBox = New GUI.cmpLabel(Me.components)
        Me.cmbSegment = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.TickerLabel = New GUI.cmpLabel(Me.components)
        Me.cmbTickerCombo = New GUI.cmpCombobox(Me.components)
        Me.OL_SignalPriceLabel = New GUI.cmpLabel(Me.components)
        Me.cmbNonCombo = New GUI.cmpTextbox(Me.components)
        Me.OL_SignalPriceTextBox = New GUI.cmpTextbox(Me.components)
        Me.TickerTextBox = New GUI.cmpTextbox(Me.components)
        Me.lblStopLossTrigger = New GUI.cmpLabel(Me.components)
        Me.StopLossTrigger = New GUI.cmpTextbox(Me.components)
        Me.SetBlockDealButton = New GUI.cmpTextbox(Me.components)
        Me.ClearSetBlockDealButton = New GUI.cmpTextbox(Me.components)
        Me.ClientNameTextBox = New GUI.cmpTextbox(Me.components)
        Me.lblClientName = New GUI.cmpLabel(Me.components)
        Me.ddlClientName = New GUI.cmpCombobox(Me.components)
        Me.cmbType = New GUI.cmpCombobox(Me.components)
        Me.ProductLabel = New GUI.cmpLabel(Me.components)
        Me.cmpLblType = New GUI.cmpLabel(Me.components)
        Me.cmbProduct = New GUI.cmpCombobox(Me.components)
        Me.chkIsSquareOffOrder = New GUI.cmpCheckbox(Me.components)
        Me.BackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.ddlExchange = New GUI.cmpCombobox(Me.components)
        Me.cmbTicker = New GUI.cmpLabel(Me.components)
        Me.lblValidity = New GUI.cmpLabel(Me.components)
        Me.cmbActivityTypeCombo = New GUI.AutoCompleteTextBox()
        Me.cmbActivityType = New GUI.AutoCompleteTextBox()
        Me.ddlValidity = New GUI.cmpCombobox(Me.components)
        Me.PriceMultiLabel = New GUI.cmpTextbox(Me.components)
        Me.TradeIdLabel = New GUI.cmpLabel(Me.components)
        Me.WarningLabel = New GUI.cmpLabel(Me.components)
        Me.txtKeyword = New GUI.cmpLabel(Me.components)
        Me.MinPriceLabel = New GUI.cmpLabel(Me.components)
        Me.MaxPriceLabel = New GUI.cmpLabel(Me.components)
        Me.lblClientCode = New GUI.cmpLabel(Me.components)
        Me.LotLabel = New GUI.cmpLabel(Me.components)
        Me.cmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.cmpPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AmendButton
        '
        Me.AmendButton.ChangeBackGroundImageAtRunTime = False
        Me.AmendButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AmendButton.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!, FontStyle.Bold)
        Me.AmendButton.ForeColor = System.Drawing.Color.White
        Me.AmendButton.Location = New System.Drawing.Point(642, 55)
        Me.AmendButton.Name = Global.My.Resources.OrderEntry.AmendButtonName
        Me.AmendButton.OverrideForeColor = False
        Me.AmendButton.Size = New System.Drawing.Size(65, 29)
        Me.AmendButton.TabIndex = 35
        Me.AmendButton.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!, FontStyle.Bold)
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(642, 55)
        Me.btnCancel.Name = Global.My.Resources.OrderEntry.CancelButtonName
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(67, 29)
        Me.btnCancel.TabIndex = 36
        Me.btnCancel.Text = Global.My.Resources.OrderEntry.CancelText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'OL_RemarksTextBox
        '
        Me.OL_RemarksTextBox.AutoSize = True
        Me.OL_RemarksTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OL_RemarksTextBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OL_RemarksTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OL_RemarksTextBox.Location = New System.Drawing.Point(444, 46)
        Me.OL_RemarksTextBox.Name = Global.My.Resources.OrderEntry.RmkLabelName
        Me.OL_RemarksTextBox.Size = New System.Drawing.Size(82, 13)
        Me.OL_RemarksTextBox.SkipBackColorOverride = False
        Me.OL_RemarksTextBox.SkipFontOverride = True
        Me.OL_RemarksTextBox.SkipForeColorOverride = False
        Me.OL_RemarksTextBox.TabIndex = 31
        Me.OL_RemarksTextBox.Text = Global.My.Resources.OrderEntry.EnterPriceText
        '
        'cmbSegment
        '
        Me.cmbSegment.BackColor = System.Drawing.Color.White
        Me.cmbSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSegment.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegment.FormattingEnabled = True
        Me.cmbSegment.IS_ReadOnly = False
        Me.cmbSegment.Location = New System.Drawing.Point(169, 62)
        Me.cmbSegment.Name = Global.My.Resources.OrderEntry.cmbSegmentName
        Me.cmbSegment.Size = New System.Drawing.Size(64, 21)
        Me.cmbSegment.SkipOverride = False
        Me.cmbSegment.TabIndex = 28
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSegment.Location = New System.Drawing.Point(180, 46)
        Me.lblSegment.Name = Global.My.Resources.OrderEntry.lblSegmentName
        Me.lblSegment.Size = New System.Drawing.Size(34, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = True
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 27
        Me.lblSegment.Text = Global.My.Resources.OrderEntry.SegmentText
        '
        'TickerLabel
        '
        Me.TickerLabel.AutoSize = True
        Me.TickerLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.TickerLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TickerLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TickerLabel.Location = New System.Drawing.Point(108, 46)
        Me.TickerLabel.Name = Global.My.Resources.OrderEntry.lblTickerComboName
        Me.TickerLabel.Size = New System.Drawing.Size(40, 13)
        Me.TickerLabel.SkipBackColorOverride = False
        Me.TickerLabel.SkipFontOverride = True
        Me.TickerLabel.SkipForeColorOverride = False
        Me.TickerLabel.TabIndex = 25
        Me.TickerLabel.Text = Global.My.Resources.OrderEntry.TickerText
        '
        'cmbTickerCombo
        '
        Me.cmbTickerCombo.BackColor = System.Drawing.Color.White
        Me.cmbTickerCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTickerCombo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTickerCombo.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbTickerCombo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTickerCombo.FormattingEnabled = True
        Me.cmbTickerCombo.IS_ReadOnly = False
        Me.cmbTickerCombo.Location = New System.Drawing.Point(5, 62)
        Me.cmbTickerCombo.MaxLength = 10
        Me.cmbTickerCombo.Name = Global.My.Resources.OrderEntry.cmbTickerComboName
        Me.cmbTickerCombo.Size = New System.Drawing.Size(82, 21)
        Me.cmbTickerCombo.SkipOverride = False
        Me.cmbTickerCombo.TabIndex = 24
        '
        'OL_SignalPriceLabel
        '
        Me.OL_SignalPriceLabel.AutoSize = True
        Me.OL_SignalPriceLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OL_SignalPriceLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OL_SignalPriceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OL_SignalPriceLabel.Location = New System.Drawing.Point(9, 46)
        Me.OL_SignalPriceLabel.Name = Global.My.Resources.OrderEntry.OL_SignalPriceLabelName
        Me.OL_SignalPriceLabel.Size = New System.Drawing.Size(68, 13)
        Me.OL_SignalPriceLabel.SkipBackColorOverride = False
        Me.OL_SignalPriceLabel.SkipFontOverride = True
        Me.OL_SignalPriceLabel.SkipForeColorOverride = False
        Me.OL_SignalPriceLabel.TabIndex = 23
        Me.OL_SignalPriceLabel.Text = Global.My.Resources.OrderEntry.SignalPriceText
        '
        'cmbNonCombo
        '
        Me.cmbNonCombo.BackColor = System.Drawing.Color.White
        Me.cmbNonCombo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbNonCombo.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbNonCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbNonCombo.Location = New System.Drawing.Point(634, 23)
        Me.cmbNonCombo.MaxLength = 11
        Me.cmbNonCombo.Name = Global.My.Resources.OrderEntry.cmbNonComboName
        Me.cmbNonCombo.Size = New System.Drawing.Size(76, 20)
        Me.cmbNonCombo.TabIndex = 20
        Me.cmbNonCombo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OL_SignalPriceTextBox
        '
        Me.OL_SignalPriceTextBox.BackColor = System.Drawing.Color.White
        Me.OL_SignalPriceTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OL_SignalPriceTextBox.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.OL_SignalPriceTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OL_SignalPriceTextBox.Location = New System.Drawing.Point(588, 23)
        Me.OL_SignalPriceTextBox.MaxLength = 10
        Me.OL_SignalPriceTextBox.Name = Global.My.Resources.OrderEntry.OL_SignalPriceTextBoxName
        Me.OL_SignalPriceTextBox.Size = New System.Drawing.Size(42, 20)
        Me.OL_SignalPriceTextBox.TabIndex = 18
        '
        'TickerTextBox
        '
        Me.TickerTextBox.BackColor = System.Drawing.Color.White
        Me.TickerTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TickerTextBox.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.TickerTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TickerTextBox.Location = New System.Drawing.Point(547, 23)
        Me.TickerTextBox.MaxLength = 6
        Me.TickerTextBox.Name = Global.My.Resources.OrderEntry.TickerTextBoxName
        Me.TickerTextBox.Size = New System.Drawing.Size(38, 20)
        Me.TickerTextBox.TabIndex = 16
        Me.TickerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStopLossTrigger
        '
        Me.lblStopLossTrigger.AutoSize = True
        Me.lblStopLossTrigger.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.lblStopLossTrigger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStopLossTrigger.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStopLossTrigger.Location = New System.Drawing.Point(549, 7)
        Me.lblStopLossTrigger.Name = Global.My.Resources.OrderEntry.TkLabelName
        Me.lblStopLossTrigger.Size = New System.Drawing.Size(34, 13)
        Me.lblStopLossTrigger.SkipBackColorOverride = False
        Me.lblStopLossTrigger.SkipFontOverride = True
        Me.lblStopLossTrigger.SkipForeColorOverride = False
        Me.lblStopLossTrigger.TabIndex = 15
        Me.lblStopLossTrigger.Text = Global.My.Resources.OrderEntry.TkText
        '
        'StopLossTrigger
        '
        Me.StopLossTrigger.BackColor = System.Drawing.Color.White
        Me.StopLossTrigger.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StopLossTrigger.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.StopLossTrigger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StopLossTrigger.Location = New System.Drawing.Point(471, 23)
        Me.StopLossTrigger.MaxLength = 11
        Me.StopLossTrigger.Name = Global.My.Resources.OrderEntry.StopLossTriggerName
        Me.StopLossTrigger.Size = New System.Drawing.Size(72, 20)
        Me.StopLossTrigger.TabIndex = 14
        Me.StopLossTrigger.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SetBlockDealButton
        '
        Me.SetBlockDealButton.BackColor = System.Drawing.Color.White
        Me.SetBlockDealButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SetBlockDealButton.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.SetBlockDealButton.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SetBlockDealButton.Location = New System.Drawing.Point(411, 23)
        Me.SetBlockDealButton.MaxLength = 10
        Me.SetBlockDealButton.Name = Global.My.Resources.OrderEntry.cmbQuantityName
        Me.SetBlockDealButton.Size = New System.Drawing.Size(57, 20)
        Me.SetBlockDealButton.TabIndex = 12
        Me.SetBlockDealButton.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ClearSetBlockDealButton
        '
        Me.ClearSetBlockDealButton.BackColor = System.Drawing.Color.White
        Me.ClearSetBlockDealButton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClearSetBlockDealButton.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.ClearSetBlockDealButton.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ClearSetBlockDealButton.Location = New System.Drawing.Point(278, 23)
        Me.ClearSetBlockDealButton.Name = Global.My.Resources.OrderEntry.ClearSetBlockDealName
        Me.ClearSetBlockDealButton.Size = New System.Drawing.Size(83, 20)
        Me.ClearSetBlockDealButton.TabIndex = 8
        '
        'ClientNameTextBox
        '
        Me.ClientNameTextBox.BackColor = System.Drawing.Color.White
        Me.ClientNameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClientNameTextBox.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.ClientNameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ClientNameTextBox.Location = New System.Drawing.Point(549, 63)
        Me.ClientNameTextBox.MaxLength = 50
        Me.ClientNameTextBox.Name = Global.My.Resources.OrderEntry.ClientNameTextBoxName
        Me.ClientNameTextBox.Size = New System.Drawing.Size(92, 20)
        Me.ClientNameTextBox.TabIndex = 34
        '
        'lblClientName
        '
        Me.lblClientName.AutoSize = True
        Me.lblClientName.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.lblClientName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClientName.Location = New System.Drawing.Point(571, 46)
        Me.lblClientName.Name = Global.My.Resources.OrderEntry.ClientNameLabelName
        Me.lblClientName.Size = New System.Drawing.Size(49, 13)
        Me.lblClientName.SkipBackColorOverride = False
        Me.lblClientName.SkipFontOverride = True
        Me.lblClientName.SkipForeColorOverride = False
        Me.lblClientName.TabIndex = 33
        Me.lblClientName.Text = Global.My.Resources.OrderEntry.ClientNameText
        '
        'ddlClientName
        '
        Me.ddlClientName.BackColor = System.Drawing.Color.White
        Me.ddlClientName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlClientName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ddlClientName.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.ddlClientName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ddlClientName.IS_ReadOnly = True
        Me.ddlClientName.Location = New System.Drawing.Point(427, 62)
        Me.ddlClientName.Name = Global.My.Resources.OrderEntry.ddlClientNameName
        Me.ddlClientName.Size = New System.Drawing.Size(121, 21)
        Me.ddlClientName.SkipOverride = False
        Me.ddlClientName.TabIndex = 32
        '
        'cmbType
        '
        Me.cmbType.BackColor = System.Drawing.Color.White
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbType.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbType.IS_ReadOnly = False
        Me.cmbType.Location = New System.Drawing.Point(88, 62)
        Me.cmbType.Name = Global.My.Resources.OrderEntry.cmbTypeName
        Me.cmbType.Size = New System.Drawing.Size(80, 21)
        Me.cmbType.SkipOverride = False
        Me.cmbType.TabIndex = 26
        '
        'ProductLabel
        '
        Me.ProductLabel.AutoSize = True
        Me.ProductLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ProductLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ProductLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProductLabel.Location = New System.Drawing.Point(646, 7)
        Me.ProductLabel.Name = Global.My.Resources.OrderEntry.ProductLabelName
        Me.ProductLabel.Size = New System.Drawing.Size(53, 13)
        Me.ProductLabel.SkipBackColorOverride = False
        Me.ProductLabel.SkipFontOverride = True
        Me.ProductLabel.SkipForeColorOverride = False
        Me.ProductLabel.TabIndex = 19
        Me.ProductLabel.Text = Global.My.Resources.OrderEntry.ProductText
        '
        'cmpLblType
        '
        Me.cmpLblType.AutoSize = True
        Me.cmpLblType.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.cmpLblType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLblType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmpLblType.Location = New System.Drawing.Point(594, 7)
        Me.cmpLblType.Name = Global.My.Resources.OrderEntry.cmpLblTypeName
        Me.cmpLblType.Size = New System.Drawing.Size(31, 13)
        Me.cmpLblType.SkipBackColorOverride = False
        Me.cmpLblType.SkipFontOverride = True
        Me.cmpLblType.SkipForeColorOverride = False
        Me.cmpLblType.TabIndex = 17
        Me.cmpLblType.Text = Global.My.Resources.OrderEntry.TypeLabelText
        '
        'cmbProduct
        '
        Me.cmbProduct.BackColor = System.Drawing.Color.White
        Me.cmbProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbProduct.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbProduct.IS_ReadOnly = False
        Me.cmbProduct.Location = New System.Drawing.Point(67, 23)
        Me.cmbProduct.Name = Global.My.Resources.OrderEntry.cmbProductName
        Me.cmbProduct.Size = New System.Drawing.Size(71, 21)
        Me.cmbProduct.SkipOverride = False
        Me.cmbProduct.TabIndex = 3
        '
        'chkIsSquareOffOrder
        '
        Me.chkIsSquareOffOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.chkIsSquareOffOrder.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.chkIsSquareOffOrder.ForeColor = System.Drawing.Color.Black
        Me.chkIsSquareOffOrder.Location = New System.Drawing.Point(654, 93)
        Me.chkIsSquareOffOrder.Name = Global.My.Resources.OrderEntry.chkIsSquareOffOrderName
        Me.chkIsSquareOffOrder.Size = New System.Drawing.Size(18, 13)
        Me.chkIsSquareOffOrder.SkipBackColorOverride = False
        Me.chkIsSquareOffOrder.SkipFontOverride = False
        Me.chkIsSquareOffOrder.SkipForeColorOverride = True
        Me.chkIsSquareOffOrder.TabIndex = 8
        Me.chkIsSquareOffOrder.Text = Global.My.Resources.OrderEntry.SOText
        Me.chkIsSquareOffOrder.UseVisualStyleBackColor = False
        Me.chkIsSquareOffOrder.Visible = False
        '
        'BackOffice
        '
        Me.BackOffice.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.BackOffice.CheckInstrumentFlag = False
        Me.BackOffice.CurrentDMA_Broker = Nothing
        Me.BackOffice.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.BackOffice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BackOffice.Location = New System.Drawing.Point(0, 0)
        Me.BackOffice.LoginDetails = Nothing
        Me.BackOffice.Name = Global.My.Resources.OrderEntry.BackOfficeName
        Me.BackOffice.SearchInstitutionalClientsOnly = False
        Me.BackOffice.ShowAccountPrefix = False
        Me.BackOffice.Size = New System.Drawing.Size(191, 21)
        Me.BackOffice.SkipOverride = False
        Me.BackOffice.TabIndex = 1
        Me.BackOffice.UserId = 0
        '
        'ddlExchange
        '
        Me.ddlExchange.BackColor = System.Drawing.Color.White
        Me.ddlExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlExchange.Enabled = False
        Me.ddlExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ddlExchange.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.ddlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ddlExchange.IS_ReadOnly = False
        Me.ddlExchange.Location = New System.Drawing.Point(714, 23)
        Me.ddlExchange.Name = Global.My.Resources.OrderEntry.ddlExchangeName
        Me.ddlExchange.Size = New System.Drawing.Size(62, 21)
        Me.ddlExchange.SkipOverride = False
        Me.ddlExchange.TabIndex = 22
        '
        'cmbTicker
        '
        Me.cmbTicker.AutoSize = True
        Me.cmbTicker.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.cmbTicker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTicker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbTicker.Location = New System.Drawing.Point(315, 46)
        Me.cmbTicker.Name = Global.My.Resources.OrderEntry.cmbTickerName
        Me.cmbTicker.Size = New System.Drawing.Size(33, 13)
        Me.cmbTicker.SkipBackColorOverride = False
        Me.cmbTicker.SkipFontOverride = True
        Me.cmbTicker.SkipForeColorOverride = False
        Me.cmbTicker.TabIndex = 29
        Me.cmbTicker.Text = Global.My.Resources.OrderEntry.StockText
        '
        'lblValidity
        '
        Me.lblValidity.AutoSize = True
        Me.lblValidity.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.lblValidity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValidity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblValidity.Location = New System.Drawing.Point(726, 7)
        Me.lblValidity.Name = Global.My.Resources.OrderEntry.lblValidityName
        Me.lblValidity.Size = New System.Drawing.Size(38, 13)
        Me.lblValidity.SkipBackColorOverride = False
        Me.lblValidity.SkipFontOverride = True
        Me.lblValidity.SkipForeColorOverride = False
        Me.lblValidity.TabIndex = 21
        Me.lblValidity.Text = Global.My.Resources.OrderEntry.ValidityLabel
        '
        'cmbActivityTypeCombo
        '
        Me.cmbActivityTypeCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbActivityTypeCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbActivityTypeCombo.BackColor = System.Drawing.Color.White
        Me.cmbActivityTypeCombo.Choices = New String(-1) {}
        Me.cmbActivityTypeCombo.ChoiceswithBlank = New String(-1) {}
        Me.cmbActivityTypeCombo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbActivityTypeCombo.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbActivityTypeCombo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbActivityTypeCombo.IS_ReadOnly = False
        Me.cmbActivityTypeCombo.Items.AddRange(New Object() {Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText})
        Me.cmbActivityTypeCombo.Location = New System.Drawing.Point(143, 23)
        Me.cmbActivityTypeCombo.Name = Global.My.Resources.OrderEntry.cmbActivityTypeComboName
        Me.cmbActivityTypeCombo.Size = New System.Drawing.Size(130, 21)
        Me.cmbActivityTypeCombo.SkipOverride = False
        Me.cmbActivityTypeCombo.TabIndex = 5
        '
        'cmbActivityType
        '
        Me.cmbActivityType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cmbActivityType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbActivityType.BackColor = System.Drawing.Color.White
        Me.cmbActivityType.Choices = New String(-1) {}
        Me.cmbActivityType.ChoiceswithBlank = New String(-1) {}
        Me.cmbActivityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbActivityType.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.cmbActivityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbActivityType.IS_ReadOnly = False
        Me.cmbActivityType.Items.AddRange(New Object() {Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText,
            Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText, Global.My.Resources.OrderEntry.AutoCompleteBlankText})
        Me.cmbActivityType.Location = New System.Drawing.Point(143, 23)
        Me.cmbActivityType.Name = Global.My.Resources.OrderEntry.cmbActivityTypeName
        Me.cmbActivityType.Size = New System.Drawing.Size(130, 21)
        Me.cmbActivityType.SkipOverride = False
        Me.cmbActivityType.TabIndex = 6
        '
        'ddlValidity
        '
        Me.ddlValidity.BackColor = System.Drawing.Color.White
        Me.ddlValidity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlValidity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ddlValidity.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.ddlValidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ddlValidity.IS_ReadOnly = False
        Me.ddlValidity.Location = New System.Drawing.Point(5, 23)
        Me.ddlValidity.Name = Global.My.Resources.OrderEntry.ddlValidityName
        Me.ddlValidity.Size = New System.Drawing.Size(57, 21)
        Me.ddlValidity.SkipOverride = False
        Me.ddlValidity.TabIndex = 1
        '
        'PriceMultiLabel
        '
        Me.PriceMultiLabel.BackColor = System.Drawing.Color.White
        Me.PriceMultiLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PriceMultiLabel.Enabled = False
        Me.PriceMultiLabel.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.PriceMultiLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PriceMultiLabel.Location = New System.Drawing.Point(366, 23)
        Me.PriceMultiLabel.Name = Global.My.Resources.OrderEntry.PriceTextBoxName
        Me.PriceMultiLabel.Size = New System.Drawing.Size(40, 20)
        Me.PriceMultiLabel.TabIndex = 10
        '
        'TradeIdLabel
        '
        Me.TradeIdLabel.AutoSize = True
        Me.TradeIdLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.TradeIdLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TradeIdLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TradeIdLabel.Location = New System.Drawing.Point(4, 7)
        Me.TradeIdLabel.Name = Global.My.Resources.OrderEntry.TradeIDLabelName
        Me.TradeIdLabel.Size = New System.Drawing.Size(55, 13)
        Me.TradeIdLabel.SkipBackColorOverride = False
        Me.TradeIdLabel.SkipFontOverride = True
        Me.TradeIdLabel.SkipForeColorOverride = False
        Me.TradeIdLabel.TabIndex = 0
        Me.TradeIdLabel.Text = Global.My.Resources.OrderEntry.InstrumentText
        '
        'WarningLabel
        '
        Me.WarningLabel.AutoSize = True
        Me.WarningLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.WarningLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.WarningLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.WarningLabel.Location = New System.Drawing.Point(492, 7)
        Me.WarningLabel.Name = Global.My.Resources.OrderEntry.lblWarningName
        Me.WarningLabel.Size = New System.Drawing.Size(31, 13)
        Me.WarningLabel.SkipBackColorOverride = False
        Me.WarningLabel.SkipFontOverride = True
        Me.WarningLabel.SkipForeColorOverride = False
        Me.WarningLabel.TabIndex = 13
        Me.WarningLabel.Text = Global.My.Resources.OrderEntry.TriggerLabelName
        '
        'txtKeyword
        '
        Me.txtKeyword.AutoSize = True
        Me.txtKeyword.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.txtKeyword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtKeyword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKeyword.Location = New System.Drawing.Point(428, 7)
        Me.txtKeyword.Name = Global.My.Resources.OrderEntry.KWLabelName
        Me.txtKeyword.Size = New System.Drawing.Size(23, 13)
        Me.txtKeyword.SkipBackColorOverride = False
        Me.txtKeyword.SkipFontOverride = True
        Me.txtKeyword.SkipForeColorOverride = False
        Me.txtKeyword.TabIndex = 11
        Me.txtKeyword.Text = Global.My.Resources.OrderEntry.KeywordText
        '
        'MinPriceLabel
        '
        Me.MinPriceLabel.AutoSize = True
        Me.MinPriceLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.MinPriceLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MinPriceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MinPriceLabel.Location = New System.Drawing.Point(368, 7)
        Me.MinPriceLabel.Name = Global.My.Resources.OrderEntry.lblMinPriceName
        Me.MinPriceLabel.Size = New System.Drawing.Size(36, 13)
        Me.MinPriceLabel.SkipBackColorOverride = False
        Me.MinPriceLabel.SkipFontOverride = True
        Me.MinPriceLabel.SkipForeColorOverride = False
        Me.MinPriceLabel.TabIndex = 9
        Me.MinPriceLabel.Text = Global.My.Resources.OrderEntry.PriceLabelText
        '
        'MaxPriceLabel
        '
        Me.MaxPriceLabel.AutoSize = True
        Me.MaxPriceLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.MaxPriceLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MaxPriceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MaxPriceLabel.Location = New System.Drawing.Point(72, 7)
        Me.MaxPriceLabel.Name = Global.My.Resources.OrderEntry.lblMaxPriceName
        Me.MaxPriceLabel.Size = New System.Drawing.Size(60, 13)
        Me.MaxPriceLabel.SkipBackColorOverride = False
        Me.MaxPriceLabel.SkipFontOverride = True
        Me.MaxPriceLabel.SkipForeColorOverride = False
        Me.MaxPriceLabel.TabIndex = 2
        Me.MaxPriceLabel.Text = Global.My.Resources.OrderEntry.MaxPriceText
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.lblClientCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClientCode.Location = New System.Drawing.Point(188, 7)
        Me.lblClientCode.Name = Global.My.Resources.OrderEntry.TypeLabelName
        Me.lblClientCode.Size = New System.Drawing.Size(41, 13)
        Me.lblClientCode.SkipBackColorOverride = False
        Me.lblClientCode.SkipFontOverride = True
        Me.lblClientCode.SkipForeColorOverride = False
        Me.lblClientCode.TabIndex = 4
        Me.lblClientCode.Text = Global.My.Resources.OrderEntry.ClientCodeText
        '
        'LotLabel
        '
        Me.LotLabel.AutoSize = True
        Me.LotLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.LotLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LotLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LotLabel.Location = New System.Drawing.Point(303, 7)
        Me.LotLabel.Name = Global.My.Resources.OrderEntry.LotLabelName
        Me.LotLabel.Size = New System.Drawing.Size(32, 13)
        Me.LotLabel.SkipBackColorOverride = False
        Me.LotLabel.SkipFontOverride = True
        Me.LotLabel.SkipForeColorOverride = False
        Me.LotLabel.TabIndex = 7
        Me.LotLabel.Text = Global.My.Resources.OrderEntry.LotText
        '
        'cmpPanel1
        '
        Me.cmpPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.cmpPanel1.Controls.Add(Me.BackOffice)
        Me.cmpPanel1.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!, FontStyle.Bold)
        Me.cmpPanel1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmpPanel1.Location = New System.Drawing.Point(235, 62)
        Me.cmpPanel1.Name = Global.My.Resources.OrderEntry.cmpPanelName
        Me.cmpPanel1.Size = New System.Drawing.Size(191, 21)
        Me.cmpPanel1.SkipBackColorOverride = False
        Me.cmpPanel1.SkipForeColorOverride = False
        Me.cmpPanel1.TabIndex = 30
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!, FontStyle.Bold)
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Location = New System.Drawing.Point(714, 55)
        Me.btnClear.Name = Global.My.Resources.OrderEntry.btnClearName
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(67, 29)
        Me.btnClear.TabIndex = 38
        Me.btnClear.Text = Global.My.Resources.OrderEntry.ClearText
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'BuySellCashControl
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.cmpPanel1)
        Me.Controls.Add(Me.LotLabel)
        Me.Controls.Add(Me.lblClientCode)
        Me.Controls.Add(Me.MaxPriceLabel)
        Me.Controls.Add(Me.TradeIdLabel)
        Me.Controls.Add(Me.OL_RemarksTextBox)
        Me.Controls.Add(Me.cmbSegment)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.TickerLabel)
        Me.Controls.Add(Me.cmbTickerCombo)
        Me.Controls.Add(Me.OL_SignalPriceLabel)
        Me.Controls.Add(Me.cmbNonCombo)
        Me.Controls.Add(Me.OL_SignalPriceTextBox)
        Me.Controls.Add(Me.TickerTextBox)
        Me.Controls.Add(Me.lblStopLossTrigger)
        Me.Controls.Add(Me.StopLossTrigger)
        Me.Controls.Add(Me.SetBlockDealButton)
        Me.Controls.Add(Me.ClearSetBlockDealButton)
        Me.Controls.Add(Me.ClientNameTextBox)
        Me.Controls.Add(Me.AmendButton)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblClientName)
        Me.Controls.Add(Me.ddlClientName)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.cmpLblType)
        Me.Controls.Add(Me.cmbProduct)
        Me.Controls.Add(Me.chkIsSquareOffOrder)
        Me.Controls.Add(Me.ddlExchange)
        Me.Controls.Add(Me.cmbTicker)
        Me.Controls.Add(Me.lblValidity)
        Me.Controls.Add(Me.WarningLabel)
        Me.Controls.Add(Me.txtKeyword)
        Me.Controls.Add(Me.cmbActivityTypeCombo)
        Me.Controls.Add(Me.cmbActivityType)
        Me.Controls.Add(Me.ddlValidity)
        Me.Controls.Add(Me.PriceMultiLabel)
        Me.Controls.Add(Me.MinPriceLabel)
        Me.Font = New Font(SystemSettings.GetDefaultFont(), 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = Global.My.Resources.OrderEntry.BuySellCashControlName
        Me.Size = New System.Drawing.Size(778, 94)
        Me.SkipOverride = True
        Me.cmpPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AmendButton As GUI.cmpButton
    Friend WithEvents BackOffice As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents chkIsSquareOffOrder As GUI.cmpCheckbox
    Friend WithEvents ClearSetBlockDealButton As GUI.cmpTextbox
    Friend WithEvents ClientNameTextBox As GUI.cmpTextbox
    Friend WithEvents cmbActivityType As GUI.AutoCompleteTextBox
    Friend WithEvents cmbActivityTypeCombo As GUI.AutoCompleteTextBox
    Friend WithEvents cmbNonCombo As GUI.cmpTextbox
    Friend WithEvents cmbProduct As GUI.cmpCombobox
    Friend WithEvents cmbSegment As GUI.cmpCombobox
    Friend WithEvents cmbTicker As GUI.cmpLabel
    Friend WithEvents cmbTickerCombo As GUI.cmpCombobox
    Friend WithEvents cmbType As GUI.cmpCombobox
    Friend WithEvents cmpLblType As GUI.cmpLabel
    Friend WithEvents cmpPanel1 As GUI.cmpPanel
    Friend WithEvents ddlClientName As GUI.cmpCombobox
    Friend WithEvents ddlExchange As GUI.cmpCombobox
    Friend WithEvents ddlValidity As GUI.cmpCombobox
    Friend WithEvents lblClientCode As GUI.cmpLabel
    Friend WithEvents lblClientName As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblStopLossTrigger As GUI.cmpLabel
    Friend WithEvents LotLabel As GUI.cmpLabel
    Friend WithEvents MaxPriceLabel As GUI.cmpLabel
    Friend WithEvents MinPriceLabel As GUI.cmpLabel
    Friend WithEvents OL_RemarksTextBox As GUI.cmpLabel
    Friend WithEvents OL_SignalPriceLabel As GUI.cmpLabel
    Friend WithEvents OL_SignalPriceTextBox As GUI.cmpTextbox
    Friend WithEvents PriceMultiLabel As GUI.cmpTextbox
    Friend WithEvents ProductLabel As GUI.cmpLabel
    Friend WithEvents SetBlockDealButton As GUI.cmpTextbox
    Friend WithEvents StopLossTrigger As GUI.cmpTextbox
    Friend WithEvents TickerLabel As GUI.cmpLabel
    Friend WithEvents TickerTextBox As GUI.cmpTextbox
    Friend WithEvents TradeIdLabel As GUI.cmpLabel
    Friend WithEvents txtKeyword As GUI.cmpLabel
    Friend WithEvents WarningLabel As GUI.cmpLabel
End Class
End Namespace
