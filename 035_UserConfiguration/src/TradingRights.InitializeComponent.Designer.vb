Partial Class TradingRights
    Inherits GUI.cmpUserControl

    'required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tbSModeOptionPricePercentageinNonMaxOI = New GUI.cmpTextbox(Me.components)
        Me.tbEquityPowerLimits = New GUI.cmpTextbox(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.cmbTradingStatusMsg = New GUI.cmpCombobox(Me.components)
        Me.cmbApprovalStatus = New GUI.cmpCombobox(Me.components)
        Me.gbTradingPermissions = New GUI.cmpGroupBox(Me.components)
        Me.chkCashInitiator = New GUI.cmpCheckbox(Me.components)
        Me.chkFuturesAccess = New GUI.cmpCheckbox(Me.components)
        Me.lblWeek = New GUI.cmpLabel(Me.components)
        Me.lblDay = New GUI.cmpLabel(Me.components)
        Me.lblMonth = New GUI.cmpLabel(Me.components)
        Me.chkAllowODINFunctionality = New GUI.cmpCheckbox(Me.components)
        Me.chkSecuredExposureUser = New GUI.cmpCheckbox(Me.components)
        Me.chkOptionsLimitedAccess = New GUI.cmpCheckbox(Me.components)
        Me.chkOptionsCloseOnlyAccess = New GUI.cmpCheckbox(Me.components)
        Me.chkDisableProAccess = New GUI.cmpCheckbox(Me.components)
        Me.chkFuturesCloseOnlyAccess = New GUI.cmpCheckbox(Me.components)
        Me.chkFuturesLimitedAccess = New GUI.cmpCheckbox(Me.components)
        Me.chkCurrencyLimitedAccess = New GUI.cmpCheckbox(Me.components)
        Me.chkProAllowKeyboardTrading = New GUI.cmpCheckbox(Me.components)
        Me.chkAllowClosePositions = New GUI.cmpCheckbox(Me.components)
        Me.txtMonthTotalProAllowedAmo = New GUI.cmpCheckbox(Me.components)
        Me.lblClientID = New GUI.cmpLabel(Me.components)
        Me.lblMaxCutoff = New GUI.cmpLabel(Me.components)
        Me.lblProOptin = New GUI.cmpLabel(Me.components)
        Me.lblProAllowed = New GUI.cmpLabel(Me.components)
        Me.txtDayMaxProAllowedAmounts = New GUI.cmpTextbox(Me.components)
        Me.txtWeekMaxProAllowedAmount = New GUI.cmpTextbox(Me.components)
        Me.txtDayMaxProOptinAmounts = New GUI.cmpTextbox(Me.components)
        Me.txtDayTotalProOptinAmount = New GUI.cmpTextbox(Me.components)
        Me.txtMonthTotalProOptinAmoun = New GUI.cmpTextbox(Me.components)
        Me.txtWeekTotalProOptinAmount = New GUI.cmpTextbox(Me.components)
        Me.txtDayTotalProAllowedAmoun = New GUI.cmpTextbox(Me.components)
        Me.txtWeekMaxProOptinAmounts = New GUI.cmpTextbox(Me.components)
        Me.txtMonthMaxProAllowedAmoun = New GUI.cmpTextbox(Me.components)
        Me.txtWeekTotalProAllowedAmou = New GUI.cmpTextbox(Me.components)
        Me.txtMonthMaxProOptinAmounts = New GUI.cmpTextbox(Me.components)
        Me.lblDayTotalProAllowedAmoun = New GUI.cmpLabel(Me.components)
        Me.lblDayTotalProOptinAmount = New GUI.cmpLabel(Me.components)
        Me.lblWeekTotalProAllowedAmou = New GUI.cmpLabel(Me.components)
        Me.lblWeekTotalProOptinAmount = New GUI.cmpLabel(Me.components)
        Me.lblMonthTotalProAllowedAmo = New GUI.cmpLabel(Me.components)
        Me.lblMonthTotalProOptinAmoun = New GUI.cmpLabel(Me.components)
        Me.lblDayMaxProOptinAmounts = New GUI.cmpLabel(Me.components)
        Me.lblDayMaxProAllowedAmounts = New GUI.cmpLabel(Me.components)
        Me.lblWeekMaxProOptinAmounts = New GUI.cmpLabel(Me.components)
        Me.lblWeekMaxProAllowedAmount = New GUI.cmpLabel(Me.components)
        Me.lblMonthMaxProOptinAmounts = New GUI.cmpLabel(Me.components)
        Me.lblMonthMaxProAllowedAmoun = New GUI.cmpLabel(Me.components)
        Me.btnAddExclusion = New GUI.cmpButton(Me.components)
        Me.tbExclusion = New GUI.cmpTextbox(Me.components)
        Me.pnlExclusion = New GUI.cmpPanel(Me.components)
        Me.txtScripsRestrictedForTrad = New GUI.AutoCompleteTextBox
        Me.lblRestrictions = New GUI.cmpLabel(Me.components)
        Me.lblSpecificExclusion = New GUI.cmpLabel(Me.components)
        Me.lblExchangeExclusion = New GUI.cmpLabel(Me.components)
        Me.tbProfitWithdrawalLimit = New GUI.cmpTextbox(Me.components)
        Me.lblProfitWithdrawalLimit = New GUI.cmpLabel(Me.components)
        Me.btnAddSpecificScrip = New GUI.cmpButton(Me.components)
        Me.btnAddExchangeExclusion = New GUI.cmpButton(Me.components)
        Me.btnRemoveSpecificScrip = New GUI.cmpButton(Me.components)
        Me.tbSpecificScripException = New GUI.cmpTextbox(Me.components)
        Me.btnRemoveExclusion = New GUI.cmpButton(Me.components)
        Me.cmbExclusion = New GUI.cmpCombobox(Me.components)
        Me.lblTradingStatusMsg = New GUI.cmpLabel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.dtpODINAllowedTill = New System.Windows.Forms.DateTimePicker
        Me.tbODINMessage = New GUI.cmpTextbox(Me.components)
        Me.lboxRestrictedScrips = New System.Windows.Forms.ListBox
        Me.cmbBCtype = New GUI.cmpCombobox(Me.components)
        Me.lblActiveStatus = New GUI.cmpLabel(Me.components)
        Me.tbMaxCutoff = New GUI.cmpTextbox(Me.components)
        Me.btnDetails = New GUI.cmpButton(Me.components)
        Me.cmbTradingRights = New GUI.cmpPanel(Me.components)
        Me.cmbValidityStatus = New GUI.cmpCombobox(Me.components)
        Me.lblValidityStatus = New GUI.cmpLabel(Me.components)
        Me.lblStartDate = New GUI.cmpLabel(Me.components)
        Me.lblEndDate = New GUI.cmpLabel(Me.components)
        Me.tbODINEndDate = New GUI.cmpTextbox(Me.components)
        Me.tbODINStartDate = New GUI.cmpCombobox(Me.components)
        Me.tbPrevFields = New GUI.cmpLabel(Me.components)
        Me.gbTradingPermissions.SuspendLayout()
        Me.pnlExclusion.SuspendLayout()
        Me.cmbTradingRights.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbSModeOptionPricePercentageinNonMaxOI
        '
        Me.tbSModeOptionPricePercentageinNonMaxOI.BackColor = System.Drawing.Color.White
        Me.tbSModeOptionPricePercentageinNonMaxOI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSModeOptionPricePercentageinNonMaxOI.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbSModeOptionPricePercentageinNonMaxOI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbSModeOptionPricePercentageinNonMaxOI.Location = New System.Drawing.Point(248, 5)
        Me.tbSModeOptionPricePercentageinNonMaxOI.Name = "tbSModeOptionPricePercentageinNonMaxOI"
        Me.tbSModeOptionPricePercentageinNonMaxOI.Size = New System.Drawing.Size(125, 20)
        Me.tbSModeOptionPricePercentageinNonMaxOI.TabIndex = 1
        '
        'tbEquityPowerLimits
        '
        Me.tbEquityPowerLimits.BackColor = System.Drawing.Color.White
        Me.tbEquityPowerLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbEquityPowerLimits.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbEquityPowerLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbEquityPowerLimits.Location = New System.Drawing.Point(496, 194)
        Me.tbEquityPowerLimits.Name = "tbEquityPowerLimits"
        Me.tbEquityPowerLimits.Size = New System.Drawing.Size(56, 20)
        Me.tbEquityPowerLimits.TabIndex = 0
        Me.tbEquityPowerLimits.Visible = False
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(581, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(16, 20)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "..."
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'cmbTradingStatusMsg
        '
        Me.cmbTradingStatusMsg.BackColor = System.Drawing.Color.White
        Me.cmbTradingStatusMsg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTradingStatusMsg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTradingStatusMsg.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.cmbTradingStatusMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTradingStatusMsg.IS_ReadOnly = False
        Me.cmbTradingStatusMsg.Location = New System.Drawing.Point(255, 40)
        Me.cmbTradingStatusMsg.Name = "cmbTradingStatusMsg"
        Me.cmbTradingStatusMsg.Size = New System.Drawing.Size(110, 21)
        Me.cmbTradingStatusMsg.SkipOverride = False
        Me.cmbTradingStatusMsg.TabIndex = 5
        '
        'cmbApprovalStatus
        '
        Me.cmbApprovalStatus.BackColor = System.Drawing.Color.White
        Me.cmbApprovalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApprovalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbApprovalStatus.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.cmbApprovalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbApprovalStatus.IS_ReadOnly = False
        Me.cmbApprovalStatus.Location = New System.Drawing.Point(784, 41)
        Me.cmbApprovalStatus.Name = "cmbApprovalStatus"
        Me.cmbApprovalStatus.Size = New System.Drawing.Size(122, 21)
        Me.cmbApprovalStatus.SkipOverride = False
        Me.cmbApprovalStatus.TabIndex = 7
        '
        'gbTradingPermissions
        '
        Me.gbTradingPermissions.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gbTradingPermissions.Controls.Add(Me.chkCashInitiator)
        Me.gbTradingPermissions.Controls.Add(Me.chkFuturesAccess)
        Me.gbTradingPermissions.Controls.Add(Me.lblWeek)
        Me.gbTradingPermissions.Controls.Add(Me.lblDay)
        Me.gbTradingPermissions.Controls.Add(Me.lblMonth)
        Me.gbTradingPermissions.Controls.Add(Me.chkAllowODINFunctionality)
        Me.gbTradingPermissions.Controls.Add(Me.chkSecuredExposureUser)
        Me.gbTradingPermissions.Controls.Add(Me.chkOptionsLimitedAccess)
        Me.gbTradingPermissions.Controls.Add(Me.chkOptionsCloseOnlyAccess)
        Me.gbTradingPermissions.Controls.Add(Me.chkDisableProAccess)
        Me.gbTradingPermissions.Controls.Add(Me.chkFuturesCloseOnlyAccess)
        Me.gbTradingPermissions.Controls.Add(Me.chkFuturesLimitedAccess)
        Me.gbTradingPermissions.Controls.Add(Me.chkCurrencyLimitedAccess)
        Me.gbTradingPermissions.Controls.Add(Me.chkProAllowKeyboardTrading)
        Me.gbTradingPermissions.Controls.Add(Me.chkAllowClosePositions)
        Me.gbTradingPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbTradingPermissions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbTradingPermissions.Location = New System.Drawing.Point(14, 186)
        Me.gbTradingPermissions.Name = "gbTradingPermissions"
        Me.gbTradingPermissions.Size = New System.Drawing.Size(609, 162)
        Me.gbTradingPermissions.SkipBackColorOverride = False
        Me.gbTradingPermissions.SkipFontOverride = True
        Me.gbTradingPermissions.SkipForeColorOverride = False
        Me.gbTradingPermissions.TabIndex = 14
        Me.gbTradingPermissions.TabStop = False
        Me.gbTradingPermissions.Text = "Trading Permissions"
        '
        'chkCashInitiator
        '
        Me.chkCashInitiator.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCashInitiator.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkCashInitiator.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCashInitiator.Location = New System.Drawing.Point(405, 64)
        Me.chkCashInitiator.Name = "chkCashInitiator"
        Me.chkCashInitiator.Size = New System.Drawing.Size(136, 24)
        Me.chkCashInitiator.SkipBackColorOverride = False
        Me.chkCashInitiator.SkipFontOverride = False
        Me.chkCashInitiator.SkipForeColorOverride = False
        Me.chkCashInitiator.TabIndex = 14
        Me.chkCashInitiator.Text = "Cash Initiator"
        Me.chkCashInitiator.UseVisualStyleBackColor = False
        Me.chkCashInitiator.Visible = False
        '
        'chkFuturesAccess
        '
        Me.chkFuturesAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkFuturesAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkFuturesAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFuturesAccess.Location = New System.Drawing.Point(405, 40)
        Me.chkFuturesAccess.Name = "chkFuturesAccess"
        Me.chkFuturesAccess.Size = New System.Drawing.Size(136, 24)
        Me.chkFuturesAccess.SkipBackColorOverride = False
        Me.chkFuturesAccess.SkipFontOverride = False
        Me.chkFuturesAccess.SkipForeColorOverride = False
        Me.chkFuturesAccess.TabIndex = 13
        Me.chkFuturesAccess.Text = "Futures Access"
        Me.chkFuturesAccess.UseVisualStyleBackColor = False
        '
        'lblWeek
        '
        Me.lblWeek.AutoSize = True
        Me.lblWeek.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblWeek.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWeek.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeek.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblWeek.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWeek.Location = New System.Drawing.Point(417, 16)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(124, 15)
        Me.lblWeek.SkipBackColorOverride = False
        Me.lblWeek.SkipFontOverride = False
        Me.lblWeek.SkipForeColorOverride = False
        Me.lblWeek.TabIndex = 12
        Me.lblWeek.Text = "Week  Costliest Scrip(Rs)"
        Me.lblWeek.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay
        '
        Me.lblDay.AutoSize = True
        Me.lblDay.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblDay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDay.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDay.Location = New System.Drawing.Point(8, 16)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(35, 15)
        Me.lblDay.SkipBackColorOverride = False
        Me.lblDay.SkipFontOverride = False
        Me.lblDay.SkipForeColorOverride = False
        Me.lblDay.TabIndex = 0
        Me.lblDay.Text = "Day"
        Me.lblDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMonth
        '
        Me.lblMonth.AutoSize = True
        Me.lblMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblMonth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMonth.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMonth.Location = New System.Drawing.Point(226, 16)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(87, 15)
        Me.lblMonth.SkipBackColorOverride = False
        Me.lblMonth.SkipFontOverride = False
        Me.lblMonth.SkipForeColorOverride = False
        Me.lblMonth.TabIndex = 6
        Me.lblMonth.Text = "Month  Costliest Scrip(Rs)"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAllowODINFunctionality
        '
        Me.chkAllowODINFunctionality.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkAllowODINFunctionality.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkAllowODINFunctionality.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAllowODINFunctionality.Location = New System.Drawing.Point(209, 132)
        Me.chkAllowODINFunctionality.Name = "chkAllowODINFunctionality"
        Me.chkAllowODINFunctionality.Size = New System.Drawing.Size(136, 24)
        Me.chkAllowODINFunctionality.SkipBackColorOverride = False
        Me.chkAllowODINFunctionality.SkipFontOverride = False
        Me.chkAllowODINFunctionality.SkipForeColorOverride = False
        Me.chkAllowODINFunctionality.TabIndex = 11
        Me.chkAllowODINFunctionality.Text = "Allow ODIN functionality"
        Me.chkAllowODINFunctionality.UseVisualStyleBackColor = False
        '
        'chkSecuredExposureUser
        '
        Me.chkSecuredExposureUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSecuredExposureUser.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkSecuredExposureUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSecuredExposureUser.Location = New System.Drawing.Point(209, 112)
        Me.chkSecuredExposureUser.Name = "chkSecuredExposureUser"
        Me.chkSecuredExposureUser.Size = New System.Drawing.Size(136, 24)
        Me.chkSecuredExposureUser.SkipBackColorOverride = False
        Me.chkSecuredExposureUser.SkipFontOverride = False
        Me.chkSecuredExposureUser.SkipForeColorOverride = False
        Me.chkSecuredExposureUser.TabIndex = 10
        Me.chkSecuredExposureUser.Text = "Secured Exposure User"
        Me.chkSecuredExposureUser.UseVisualStyleBackColor = False
        '
        'chkOptionsLimitedAccess
        '
        Me.chkOptionsLimitedAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOptionsLimitedAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkOptionsLimitedAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOptionsLimitedAccess.Location = New System.Drawing.Point(209, 64)
        Me.chkOptionsLimitedAccess.Name = "chkOptionsLimitedAccess"
        Me.chkOptionsLimitedAccess.Size = New System.Drawing.Size(136, 24)
        Me.chkOptionsLimitedAccess.SkipBackColorOverride = False
        Me.chkOptionsLimitedAccess.SkipFontOverride = False
        Me.chkOptionsLimitedAccess.SkipForeColorOverride = False
        Me.chkOptionsLimitedAccess.TabIndex = 8
        Me.chkOptionsLimitedAccess.Text = "Options Limited Access"
        Me.chkOptionsLimitedAccess.UseVisualStyleBackColor = False
        '
        'chkOptionsCloseOnlyAccess
        '
        Me.chkOptionsCloseOnlyAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOptionsCloseOnlyAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkOptionsCloseOnlyAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOptionsCloseOnlyAccess.Location = New System.Drawing.Point(209, 40)
        Me.chkOptionsCloseOnlyAccess.Name = "chkOptionsCloseOnlyAccess"
        Me.chkOptionsCloseOnlyAccess.Size = New System.Drawing.Size(136, 24)
        Me.chkOptionsCloseOnlyAccess.SkipBackColorOverride = False
        Me.chkOptionsCloseOnlyAccess.SkipFontOverride = False
        Me.chkOptionsCloseOnlyAccess.SkipForeColorOverride = False
        Me.chkOptionsCloseOnlyAccess.TabIndex = 7
        Me.chkOptionsCloseOnlyAccess.Text = "Options Close Only Access"
        Me.chkOptionsCloseOnlyAccess.UseVisualStyleBackColor = False
        '
        'chkDisableProAccess
        '
        Me.chkDisableProAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkDisableProAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkDisableProAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDisableProAccess.Location = New System.Drawing.Point(209, 88)
        Me.chkDisableProAccess.Name = "chkDisableProAccess"
        Me.chkDisableProAccess.Size = New System.Drawing.Size(136, 24)
        Me.chkDisableProAccess.SkipBackColorOverride = False
        Me.chkDisableProAccess.SkipFontOverride = False
        Me.chkDisableProAccess.SkipForeColorOverride = False
        Me.chkDisableProAccess.TabIndex = 9
        Me.chkDisableProAccess.Text = "Disable Pro Access"
        Me.chkDisableProAccess.UseVisualStyleBackColor = False
        '
        'chkFuturesCloseOnlyAccess
        '
        Me.chkFuturesCloseOnlyAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkFuturesCloseOnlyAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkFuturesCloseOnlyAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFuturesCloseOnlyAccess.Location = New System.Drawing.Point(8, 112)
        Me.chkFuturesCloseOnlyAccess.Name = "chkFuturesCloseOnlyAccess"
        Me.chkFuturesCloseOnlyAccess.Size = New System.Drawing.Size(146, 24)
        Me.chkFuturesCloseOnlyAccess.SkipBackColorOverride = False
        Me.chkFuturesCloseOnlyAccess.SkipFontOverride = False
        Me.chkFuturesCloseOnlyAccess.SkipForeColorOverride = False
        Me.chkFuturesCloseOnlyAccess.TabIndex = 4
        Me.chkFuturesCloseOnlyAccess.Text = "Secured Exposure User"
        Me.chkFuturesCloseOnlyAccess.UseVisualStyleBackColor = False
        '
        'chkFuturesLimitedAccess
        '
        Me.chkFuturesLimitedAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkFuturesLimitedAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkFuturesLimitedAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFuturesLimitedAccess.Location = New System.Drawing.Point(8, 88)
        Me.chkFuturesLimitedAccess.Name = "chkFuturesLimitedAccess"
        Me.chkFuturesLimitedAccess.Size = New System.Drawing.Size(146, 24)
        Me.chkFuturesLimitedAccess.SkipBackColorOverride = False
        Me.chkFuturesLimitedAccess.SkipFontOverride = False
        Me.chkFuturesLimitedAccess.SkipForeColorOverride = False
        Me.chkFuturesLimitedAccess.TabIndex = 3
        Me.chkFuturesLimitedAccess.Text = "Futures Limited Access"
        Me.chkFuturesLimitedAccess.UseVisualStyleBackColor = False
        '
        'chkCurrencyLimitedAccess
        '
        Me.chkCurrencyLimitedAccess.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrencyLimitedAccess.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkCurrencyLimitedAccess.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrencyLimitedAccess.Location = New System.Drawing.Point(8, 64)
        Me.chkCurrencyLimitedAccess.Name = "chkCurrencyLimitedAccess"
        Me.chkCurrencyLimitedAccess.Size = New System.Drawing.Size(130, 24)
        Me.chkCurrencyLimitedAccess.SkipBackColorOverride = False
        Me.chkCurrencyLimitedAccess.SkipFontOverride = False
        Me.chkCurrencyLimitedAccess.SkipForeColorOverride = False
        Me.chkCurrencyLimitedAccess.TabIndex = 2
        Me.chkCurrencyLimitedAccess.Text = "Options Limited Access"
        Me.chkCurrencyLimitedAccess.UseVisualStyleBackColor = False
        '
        'chkProAllowKeyboardTrading
        '
        Me.chkProAllowKeyboardTrading.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkProAllowKeyboardTrading.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkProAllowKeyboardTrading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkProAllowKeyboardTrading.Location = New System.Drawing.Point(8, 40)
        Me.chkProAllowKeyboardTrading.Name = "chkProAllowKeyboardTrading"
        Me.chkProAllowKeyboardTrading.Size = New System.Drawing.Size(128, 24)
        Me.chkProAllowKeyboardTrading.SkipBackColorOverride = False
        Me.chkProAllowKeyboardTrading.SkipFontOverride = False
        Me.chkProAllowKeyboardTrading.SkipForeColorOverride = False
        Me.chkProAllowKeyboardTrading.TabIndex = 1
        Me.chkProAllowKeyboardTrading.Text = "Options Close Only Access"
        Me.chkProAllowKeyboardTrading.UseVisualStyleBackColor = False
        '
        'chkAllowClosePositions
        '
        Me.chkAllowClosePositions.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkAllowClosePositions.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.chkAllowClosePositions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAllowClosePositions.Location = New System.Drawing.Point(8, 136)
        Me.chkAllowClosePositions.Name = "chkAllowClosePositions"
        Me.chkAllowClosePositions.Size = New System.Drawing.Size(146, 24)
        Me.chkAllowClosePositions.SkipBackColorOverride = False
        Me.chkAllowClosePositions.SkipFontOverride = False
        Me.chkAllowClosePositions.SkipForeColorOverride = False
        Me.chkAllowClosePositions.TabIndex = 5
        Me.chkAllowClosePositions.Text = "Allow Close Positions"
        Me.chkAllowClosePositions.UseVisualStyleBackColor = False
        '
        'txtMonthTotalProAllowedAmo
        '
        Me.txtMonthTotalProAllowedAmo.BackColor = System.Drawing.SystemColors.Control
        Me.txtMonthTotalProAllowedAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMonthTotalProAllowedAmo.Location = New System.Drawing.Point(16, 163)
        Me.txtMonthTotalProAllowedAmo.Name = "txtMonthTotalProAllowedAmo"
        Me.txtMonthTotalProAllowedAmo.Size = New System.Drawing.Size(136, 24)
        Me.txtMonthTotalProAllowedAmo.SkipBackColorOverride = False
        Me.txtMonthTotalProAllowedAmo.SkipFontOverride = True
        Me.txtMonthTotalProAllowedAmo.SkipForeColorOverride = False
        Me.txtMonthTotalProAllowedAmo.TabIndex = 13
        Me.txtMonthTotalProAllowedAmo.Text = "No of Days 0"
        Me.txtMonthTotalProAllowedAmo.UseVisualStyleBackColor = False
        '
        'lblClientID
        '
        Me.lblClientID.AutoSize = True
        Me.lblClientID.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClientID.Location = New System.Drawing.Point(191, 44)
        Me.lblClientID.Name = "lblClientID"
        Me.lblClientID.Size = New System.Drawing.Size(55, 13)
        Me.lblClientID.SkipBackColorOverride = False
        Me.lblClientID.SkipFontOverride = True
        Me.lblClientID.SkipForeColorOverride = False
        Me.lblClientID.TabIndex = 96
        Me.lblClientID.Text = "No of Days 0"
        '
        'lblMaxCutoff
        '
        Me.lblMaxCutoff.AutoSize = True
        Me.lblMaxCutoff.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxCutoff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxCutoff.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMaxCutoff.Location = New System.Drawing.Point(727, 44)
        Me.lblMaxCutoff.Name = "lblMaxCutoff"
        Me.lblMaxCutoff.Size = New System.Drawing.Size(49, 13)
        Me.lblMaxCutoff.SkipBackColorOverride = False
        Me.lblMaxCutoff.SkipFontOverride = True
        Me.lblMaxCutoff.SkipForeColorOverride = False
        Me.lblMaxCutoff.TabIndex = 94
        Me.lblMaxCutoff.Text = "Scrip  "
        '
        'lblProOptin
        '
        Me.lblProOptin.AutoSize = True
        Me.lblProOptin.BackColor = System.Drawing.SystemColors.Control
        Me.lblProOptin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProOptin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProOptin.Location = New System.Drawing.Point(387, 8)
        Me.lblProOptin.Name = "lblProOptin"
        Me.lblProOptin.Size = New System.Drawing.Size(49, 13)
        Me.lblProOptin.SkipBackColorOverride = False
        Me.lblProOptin.SkipFontOverride = True
        Me.lblProOptin.SkipForeColorOverride = False
        Me.lblProOptin.TabIndex = 91
        Me.lblProOptin.Text = "Scrip  "
        '
        'lblProAllowed
        '
        Me.lblProAllowed.AutoSize = True
        Me.lblProAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.lblProAllowed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProAllowed.Location = New System.Drawing.Point(193, 8)
        Me.lblProAllowed.Name = "lblProAllowed"
        Me.lblProAllowed.Size = New System.Drawing.Size(45, 13)
        Me.lblProAllowed.SkipBackColorOverride = False
        Me.lblProAllowed.SkipFontOverride = True
        Me.lblProAllowed.SkipForeColorOverride = False
        Me.lblProAllowed.TabIndex = 100
        Me.lblProAllowed.Text = "Scrip  "
        '
        'txtDayMaxProAllowedAmounts
        '
        Me.txtDayMaxProAllowedAmounts.BackColor = System.Drawing.Color.White
        Me.txtDayMaxProAllowedAmounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDayMaxProAllowedAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtDayMaxProAllowedAmounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDayMaxProAllowedAmounts.Location = New System.Drawing.Point(96, 450)
        Me.txtDayMaxProAllowedAmounts.Name = "txtDayMaxProAllowedAmounts"
        Me.txtDayMaxProAllowedAmounts.Size = New System.Drawing.Size(48, 20)
        Me.txtDayMaxProAllowedAmounts.TabIndex = 123
        Me.txtDayMaxProAllowedAmounts.Visible = False
        '
        'txtWeekMaxProAllowedAmount
        '
        Me.txtWeekMaxProAllowedAmount.BackColor = System.Drawing.Color.White
        Me.txtWeekMaxProAllowedAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeekMaxProAllowedAmount.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtWeekMaxProAllowedAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWeekMaxProAllowedAmount.Location = New System.Drawing.Point(96, 378)
        Me.txtWeekMaxProAllowedAmount.Name = "txtWeekMaxProAllowedAmount"
        Me.txtWeekMaxProAllowedAmount.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekMaxProAllowedAmount.TabIndex = 120
        Me.txtWeekMaxProAllowedAmount.Visible = False
        '
        'txtDayMaxProOptinAmounts
        '
        Me.txtDayMaxProOptinAmounts.BackColor = System.Drawing.Color.White
        Me.txtDayMaxProOptinAmounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDayMaxProOptinAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtDayMaxProOptinAmounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDayMaxProOptinAmounts.Location = New System.Drawing.Point(96, 426)
        Me.txtDayMaxProOptinAmounts.Name = "txtDayMaxProOptinAmounts"
        Me.txtDayMaxProOptinAmounts.Size = New System.Drawing.Size(48, 20)
        Me.txtDayMaxProOptinAmounts.TabIndex = 122
        Me.txtDayMaxProOptinAmounts.Visible = False
        '
        'txtDayTotalProOptinAmount
        '
        Me.txtDayTotalProOptinAmount.BackColor = System.Drawing.Color.White
        Me.txtDayTotalProOptinAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDayTotalProOptinAmount.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtDayTotalProOptinAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDayTotalProOptinAmount.Location = New System.Drawing.Point(96, 402)
        Me.txtDayTotalProOptinAmount.Name = "txtDayTotalProOptinAmount"
        Me.txtDayTotalProOptinAmount.Size = New System.Drawing.Size(48, 20)
        Me.txtDayTotalProOptinAmount.TabIndex = 121
        Me.txtDayTotalProOptinAmount.Visible = False
        '
        'txtMonthTotalProOptinAmoun
        '
        Me.txtMonthTotalProOptinAmoun.BackColor = System.Drawing.Color.White
        Me.txtMonthTotalProOptinAmoun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMonthTotalProOptinAmoun.Enabled = False
        Me.txtMonthTotalProOptinAmoun.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtMonthTotalProOptinAmoun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMonthTotalProOptinAmoun.Location = New System.Drawing.Point(400, 443)
        Me.txtMonthTotalProOptinAmoun.Name = "txtMonthTotalProOptinAmoun"
        Me.txtMonthTotalProOptinAmoun.Size = New System.Drawing.Size(40, 20)
        Me.txtMonthTotalProOptinAmoun.TabIndex = 113
        Me.txtMonthTotalProOptinAmoun.Visible = False
        '
        'txtWeekTotalProOptinAmount
        '
        Me.txtWeekTotalProOptinAmount.BackColor = System.Drawing.Color.White
        Me.txtWeekTotalProOptinAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeekTotalProOptinAmount.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtWeekTotalProOptinAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWeekTotalProOptinAmount.Location = New System.Drawing.Point(528, 393)
        Me.txtWeekTotalProOptinAmount.Name = "txtWeekTotalProOptinAmount"
        Me.txtWeekTotalProOptinAmount.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekTotalProOptinAmount.TabIndex = 111
        Me.txtWeekTotalProOptinAmount.Visible = False
        '
        'txtDayTotalProAllowedAmoun
        '
        Me.txtDayTotalProAllowedAmoun.BackColor = System.Drawing.Color.White
        Me.txtDayTotalProAllowedAmoun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDayTotalProAllowedAmoun.Enabled = False
        Me.txtDayTotalProAllowedAmoun.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtDayTotalProAllowedAmoun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDayTotalProAllowedAmoun.Location = New System.Drawing.Point(400, 391)
        Me.txtDayTotalProAllowedAmoun.Name = "txtDayTotalProAllowedAmoun"
        Me.txtDayTotalProAllowedAmoun.Size = New System.Drawing.Size(40, 20)
        Me.txtDayTotalProAllowedAmoun.TabIndex = 109
        Me.txtDayTotalProAllowedAmoun.Visible = False
        '
        'txtWeekMaxProOptinAmounts
        '
        Me.txtWeekMaxProOptinAmounts.BackColor = System.Drawing.Color.White
        Me.txtWeekMaxProOptinAmounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeekMaxProOptinAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtWeekMaxProOptinAmounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWeekMaxProOptinAmounts.Location = New System.Drawing.Point(240, 402)
        Me.txtWeekMaxProOptinAmounts.Name = "txtWeekMaxProOptinAmounts"
        Me.txtWeekMaxProOptinAmounts.Size = New System.Drawing.Size(40, 20)
        Me.txtWeekMaxProOptinAmounts.TabIndex = 103
        Me.txtWeekMaxProOptinAmounts.Visible = False
        '
        'txtMonthMaxProAllowedAmoun
        '
        Me.txtMonthMaxProAllowedAmoun.BackColor = System.Drawing.Color.White
        Me.txtMonthMaxProAllowedAmoun.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMonthMaxProAllowedAmoun.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtMonthMaxProAllowedAmoun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMonthMaxProAllowedAmoun.Location = New System.Drawing.Point(240, 378)
        Me.txtMonthMaxProAllowedAmoun.Name = "txtMonthMaxProAllowedAmoun"
        Me.txtMonthMaxProAllowedAmoun.Size = New System.Drawing.Size(40, 20)
        Me.txtMonthMaxProAllowedAmoun.TabIndex = 102
        Me.txtMonthMaxProAllowedAmoun.Visible = False
        '
        'txtWeekTotalProAllowedAmou
        '
        Me.txtWeekTotalProAllowedAmou.BackColor = System.Drawing.Color.White
        Me.txtWeekTotalProAllowedAmou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeekTotalProAllowedAmou.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtWeekTotalProAllowedAmou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtWeekTotalProAllowedAmou.Location = New System.Drawing.Point(240, 426)
        Me.txtWeekTotalProAllowedAmou.Name = "txtWeekTotalProAllowedAmou"
        Me.txtWeekTotalProAllowedAmou.Size = New System.Drawing.Size(40, 20)
        Me.txtWeekTotalProAllowedAmou.TabIndex = 104
        Me.txtWeekTotalProAllowedAmou.Visible = False
        '
        'txtMonthMaxProOptinAmounts
        '
        Me.txtMonthMaxProOptinAmounts.BackColor = System.Drawing.Color.White
        Me.txtMonthMaxProOptinAmounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMonthMaxProOptinAmounts.Enabled = False
        Me.txtMonthMaxProOptinAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtMonthMaxProOptinAmounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMonthMaxProOptinAmounts.Location = New System.Drawing.Point(400, 417)
        Me.txtMonthMaxProOptinAmounts.Name = "txtMonthMaxProOptinAmounts"
        Me.txtMonthMaxProOptinAmounts.Size = New System.Drawing.Size(40, 20)
        Me.txtMonthMaxProOptinAmounts.TabIndex = 106
        Me.txtMonthMaxProOptinAmounts.Visible = False
        '
        'lblDayTotalProAllowedAmoun
        '
        Me.lblDayTotalProAllowedAmoun.AutoSize = True
        Me.lblDayTotalProAllowedAmoun.BackColor = System.Drawing.SystemColors.Control
        Me.lblDayTotalProAllowedAmoun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDayTotalProAllowedAmoun.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblDayTotalProAllowedAmoun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDayTotalProAllowedAmoun.Location = New System.Drawing.Point(16, 402)
        Me.lblDayTotalProAllowedAmoun.Name = "lblDayTotalProAllowedAmoun"
        Me.lblDayTotalProAllowedAmoun.Size = New System.Drawing.Size(66, 13)
        Me.lblDayTotalProAllowedAmoun.SkipBackColorOverride = False
        Me.lblDayTotalProAllowedAmoun.SkipFontOverride = False
        Me.lblDayTotalProAllowedAmoun.SkipForeColorOverride = False
        Me.lblDayTotalProAllowedAmoun.TabIndex = 127
        Me.lblDayTotalProAllowedAmoun.Text = "Total Allowed  Amt(Rs)"
        Me.lblDayTotalProAllowedAmoun.Visible = False
        '
        'lblDayTotalProOptinAmount
        '
        Me.lblDayTotalProOptinAmount.AutoSize = True
        Me.lblDayTotalProOptinAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblDayTotalProOptinAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDayTotalProOptinAmount.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblDayTotalProOptinAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDayTotalProOptinAmount.Location = New System.Drawing.Point(16, 378)
        Me.lblDayTotalProOptinAmount.Name = "lblDayTotalProOptinAmount"
        Me.lblDayTotalProOptinAmount.Size = New System.Drawing.Size(66, 13)
        Me.lblDayTotalProOptinAmount.SkipBackColorOverride = False
        Me.lblDayTotalProOptinAmount.SkipFontOverride = False
        Me.lblDayTotalProOptinAmount.SkipForeColorOverride = False
        Me.lblDayTotalProOptinAmount.TabIndex = 126
        Me.lblDayTotalProOptinAmount.Text = "Total Optin Amt(Rs)"
        Me.lblDayTotalProOptinAmount.Visible = False
        '
        'lblWeekTotalProAllowedAmou
        '
        Me.lblWeekTotalProAllowedAmou.AutoSize = True
        Me.lblWeekTotalProAllowedAmou.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeekTotalProAllowedAmou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeekTotalProAllowedAmou.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblWeekTotalProAllowedAmou.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWeekTotalProAllowedAmou.Location = New System.Drawing.Point(16, 426)
        Me.lblWeekTotalProAllowedAmou.Name = "lblWeekTotalProAllowedAmou"
        Me.lblWeekTotalProAllowedAmou.Size = New System.Drawing.Size(66, 13)
        Me.lblWeekTotalProAllowedAmou.SkipBackColorOverride = False
        Me.lblWeekTotalProAllowedAmou.SkipFontOverride = False
        Me.lblWeekTotalProAllowedAmou.SkipForeColorOverride = False
        Me.lblWeekTotalProAllowedAmou.TabIndex = 125
        Me.lblWeekTotalProAllowedAmou.Text = "Total Allowed  Amt(Rs)"
        Me.lblWeekTotalProAllowedAmou.Visible = False
        '
        'lblWeekTotalProOptinAmount
        '
        Me.lblWeekTotalProOptinAmount.AutoSize = True
        Me.lblWeekTotalProOptinAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeekTotalProOptinAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeekTotalProOptinAmount.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblWeekTotalProOptinAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWeekTotalProOptinAmount.Location = New System.Drawing.Point(16, 450)
        Me.lblWeekTotalProOptinAmount.Name = "lblWeekTotalProOptinAmount"
        Me.lblWeekTotalProOptinAmount.Size = New System.Drawing.Size(66, 13)
        Me.lblWeekTotalProOptinAmount.SkipBackColorOverride = False
        Me.lblWeekTotalProOptinAmount.SkipFontOverride = False
        Me.lblWeekTotalProOptinAmount.SkipForeColorOverride = False
        Me.lblWeekTotalProOptinAmount.TabIndex = 124
        Me.lblWeekTotalProOptinAmount.Text = "Total Optin Amt(Rs)"
        Me.lblWeekTotalProOptinAmount.Visible = False
        '
        'lblMonthTotalProAllowedAmo
        '
        Me.lblMonthTotalProAllowedAmo.AutoSize = True
        Me.lblMonthTotalProAllowedAmo.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonthTotalProAllowedAmo.Enabled = False
        Me.lblMonthTotalProAllowedAmo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMonthTotalProAllowedAmo.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblMonthTotalProAllowedAmo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMonthTotalProAllowedAmo.Location = New System.Drawing.Point(304, 450)
        Me.lblMonthTotalProAllowedAmo.Name = "lblMonthTotalProAllowedAmo"
        Me.lblMonthTotalProAllowedAmo.Size = New System.Drawing.Size(65, 13)
        Me.lblMonthTotalProAllowedAmo.SkipBackColorOverride = False
        Me.lblMonthTotalProAllowedAmo.SkipFontOverride = False
        Me.lblMonthTotalProAllowedAmo.SkipForeColorOverride = False
        Me.lblMonthTotalProAllowedAmo.TabIndex = 119
        Me.lblMonthTotalProAllowedAmo.Text = "Total Allowed Amt"
        Me.lblMonthTotalProAllowedAmo.Visible = False
        '
        'lblMonthTotalProOptinAmoun
        '
        Me.lblMonthTotalProOptinAmoun.AutoSize = True
        Me.lblMonthTotalProOptinAmoun.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonthTotalProOptinAmoun.Enabled = False
        Me.lblMonthTotalProOptinAmoun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMonthTotalProOptinAmoun.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblMonthTotalProOptinAmoun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMonthTotalProOptinAmoun.Location = New System.Drawing.Point(304, 393)
        Me.lblMonthTotalProOptinAmoun.Name = "lblMonthTotalProOptinAmoun"
        Me.lblMonthTotalProOptinAmoun.Size = New System.Drawing.Size(87, 13)
        Me.lblMonthTotalProOptinAmoun.SkipBackColorOverride = False
        Me.lblMonthTotalProOptinAmoun.SkipFontOverride = False
        Me.lblMonthTotalProOptinAmoun.SkipForeColorOverride = False
        Me.lblMonthTotalProOptinAmoun.TabIndex = 118
        Me.lblMonthTotalProOptinAmoun.Text = "Total Optin Amount"
        Me.lblMonthTotalProOptinAmoun.Visible = False
        '
        'lblDayMaxProOptinAmounts
        '
        Me.lblDayMaxProOptinAmounts.AutoSize = True
        Me.lblDayMaxProOptinAmounts.BackColor = System.Drawing.SystemColors.Control
        Me.lblDayMaxProOptinAmounts.Enabled = False
        Me.lblDayMaxProOptinAmounts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDayMaxProOptinAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblDayMaxProOptinAmounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDayMaxProOptinAmounts.Location = New System.Drawing.Point(456, 426)
        Me.lblDayMaxProOptinAmounts.Name = "lblDayMaxProOptinAmounts"
        Me.lblDayMaxProOptinAmounts.Size = New System.Drawing.Size(61, 13)
        Me.lblDayMaxProOptinAmounts.SkipBackColorOverride = False
        Me.lblDayMaxProOptinAmounts.SkipFontOverride = False
        Me.lblDayMaxProOptinAmounts.SkipForeColorOverride = False
        Me.lblDayMaxProOptinAmounts.TabIndex = 117
        Me.lblDayMaxProOptinAmounts.Text = "Day(in Rs)"
        Me.lblDayMaxProOptinAmounts.Visible = False
        '
        'lblDayMaxProAllowedAmounts
        '
        Me.lblDayMaxProAllowedAmounts.AutoSize = True
        Me.lblDayMaxProAllowedAmounts.BackColor = System.Drawing.SystemColors.Control
        Me.lblDayMaxProAllowedAmounts.Enabled = False
        Me.lblDayMaxProAllowedAmounts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDayMaxProAllowedAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblDayMaxProAllowedAmounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDayMaxProAllowedAmounts.Location = New System.Drawing.Point(456, 395)
        Me.lblDayMaxProAllowedAmounts.Name = "lblDayMaxProAllowedAmounts"
        Me.lblDayMaxProAllowedAmounts.Size = New System.Drawing.Size(61, 13)
        Me.lblDayMaxProAllowedAmounts.SkipBackColorOverride = False
        Me.lblDayMaxProAllowedAmounts.SkipFontOverride = False
        Me.lblDayMaxProAllowedAmounts.SkipForeColorOverride = False
        Me.lblDayMaxProAllowedAmounts.TabIndex = 116
        Me.lblDayMaxProAllowedAmounts.Text = "Day(in Rs)"
        Me.lblDayMaxProAllowedAmounts.Visible = False
        '
        'lblWeekMaxProOptinAmounts
        '
        Me.lblWeekMaxProOptinAmounts.AutoSize = True
        Me.lblWeekMaxProOptinAmounts.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeekMaxProOptinAmounts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeekMaxProOptinAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblWeekMaxProOptinAmounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWeekMaxProOptinAmounts.Location = New System.Drawing.Point(176, 402)
        Me.lblWeekMaxProOptinAmounts.Name = "lblWeekMaxProOptinAmounts"
        Me.lblWeekMaxProOptinAmounts.Size = New System.Drawing.Size(57, 13)
        Me.lblWeekMaxProOptinAmounts.SkipBackColorOverride = False
        Me.lblWeekMaxProOptinAmounts.SkipFontOverride = False
        Me.lblWeekMaxProOptinAmounts.SkipForeColorOverride = False
        Me.lblWeekMaxProOptinAmounts.TabIndex = 114
        Me.lblWeekMaxProOptinAmounts.Text = "Week(in Rs)"
        Me.lblWeekMaxProOptinAmounts.Visible = False
        '
        'lblWeekMaxProAllowedAmount
        '
        Me.lblWeekMaxProAllowedAmount.AutoSize = True
        Me.lblWeekMaxProAllowedAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblWeekMaxProAllowedAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWeekMaxProAllowedAmount.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblWeekMaxProAllowedAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWeekMaxProAllowedAmount.Location = New System.Drawing.Point(152, 378)
        Me.lblWeekMaxProAllowedAmount.Name = "lblWeekMaxProAllowedAmount"
        Me.lblWeekMaxProAllowedAmount.Size = New System.Drawing.Size(78, 13)
        Me.lblWeekMaxProAllowedAmount.SkipBackColorOverride = False
        Me.lblWeekMaxProAllowedAmount.SkipFontOverride = False
        Me.lblWeekMaxProAllowedAmount.SkipForeColorOverride = False
        Me.lblWeekMaxProAllowedAmount.TabIndex = 112
        Me.lblWeekMaxProAllowedAmount.Text = "Week(in Rs)"
        Me.lblWeekMaxProAllowedAmount.Visible = False
        '
        'lblMonthMaxProOptinAmounts
        '
        Me.lblMonthMaxProOptinAmounts.AutoSize = True
        Me.lblMonthMaxProOptinAmounts.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonthMaxProOptinAmounts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMonthMaxProOptinAmounts.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblMonthMaxProOptinAmounts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMonthMaxProOptinAmounts.Location = New System.Drawing.Point(176, 426)
        Me.lblMonthMaxProOptinAmounts.Name = "lblMonthMaxProOptinAmounts"
        Me.lblMonthMaxProOptinAmounts.Size = New System.Drawing.Size(58, 13)
        Me.lblMonthMaxProOptinAmounts.SkipBackColorOverride = False
        Me.lblMonthMaxProOptinAmounts.SkipFontOverride = False
        Me.lblMonthMaxProOptinAmounts.SkipForeColorOverride = False
        Me.lblMonthMaxProOptinAmounts.TabIndex = 108
        Me.lblMonthMaxProOptinAmounts.Text = "Month(in Rs)"
        Me.lblMonthMaxProOptinAmounts.Visible = False
        '
        'lblMonthMaxProAllowedAmoun
        '
        Me.lblMonthMaxProAllowedAmoun.AutoSize = True
        Me.lblMonthMaxProAllowedAmoun.BackColor = System.Drawing.SystemColors.Control
        Me.lblMonthMaxProAllowedAmoun.Enabled = False
        Me.lblMonthMaxProAllowedAmoun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMonthMaxProAllowedAmoun.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblMonthMaxProAllowedAmoun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMonthMaxProAllowedAmoun.Location = New System.Drawing.Point(304, 419)
        Me.lblMonthMaxProAllowedAmoun.Name = "lblMonthMaxProAllowedAmoun"
        Me.lblMonthMaxProAllowedAmoun.Size = New System.Drawing.Size(77, 13)
        Me.lblMonthMaxProAllowedAmoun.SkipBackColorOverride = False
        Me.lblMonthMaxProAllowedAmoun.SkipFontOverride = False
        Me.lblMonthMaxProAllowedAmoun.SkipForeColorOverride = False
        Me.lblMonthMaxProAllowedAmoun.TabIndex = 105
        Me.lblMonthMaxProAllowedAmoun.Text = "Month(in Rs)"
        Me.lblMonthMaxProAllowedAmoun.Visible = False
        '
        'btnAddExclusion
        '
        Me.btnAddExclusion.AutoSize = True
        Me.btnAddExclusion.ChangeBackGroundImageAtRunTime = False
        Me.btnAddExclusion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddExclusion.Location = New System.Drawing.Point(301, 349)
        Me.btnAddExclusion.Name = "btnAddExclusion"
        Me.btnAddExclusion.OverrideForeColor = False
        Me.btnAddExclusion.Size = New System.Drawing.Size(68, 24)
        Me.btnAddExclusion.TabIndex = 15
        Me.btnAddExclusion.Text = "Add"
        Me.btnAddExclusion.UseVisualStyleBackColor = False
        '
        'tbExclusion
        '
        Me.tbExclusion.BackColor = System.Drawing.Color.White
        Me.tbExclusion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbExclusion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbExclusion.Location = New System.Drawing.Point(528, 419)
        Me.tbExclusion.Name = "tbExclusion"
        Me.tbExclusion.Size = New System.Drawing.Size(48, 20)
        Me.tbExclusion.TabIndex = 130
        Me.tbExclusion.Visible = False
        '
        'pnlExclusion
        '
        Me.pnlExclusion.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExclusion.Controls.Add(Me.txtScripsRestrictedForTrad)
        Me.pnlExclusion.Controls.Add(Me.lblRestrictions)
        Me.pnlExclusion.Controls.Add(Me.lblSpecificExclusion)
        Me.pnlExclusion.Controls.Add(Me.lblExchangeExclusion)
        Me.pnlExclusion.Controls.Add(Me.tbProfitWithdrawalLimit)
        Me.pnlExclusion.Controls.Add(Me.lblProfitWithdrawalLimit)
        Me.pnlExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExclusion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlExclusion.Location = New System.Drawing.Point(-8, 95)
        Me.pnlExclusion.Name = "pnlExclusion"
        Me.pnlExclusion.Size = New System.Drawing.Size(483, 32)
        Me.pnlExclusion.SkipBackColorOverride = False
        Me.pnlExclusion.SkipForeColorOverride = False
        Me.pnlExclusion.TabIndex = 11
        '
        'txtScripsRestrictedForTrad
        '
        Me.txtScripsRestrictedForTrad.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtScripsRestrictedForTrad.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtScripsRestrictedForTrad.BackColor = System.Drawing.Color.White
        Me.txtScripsRestrictedForTrad.Choices = New String(-1) {}
        Me.txtScripsRestrictedForTrad.ChoiceswithBlank = New String(-1) {}
        Me.txtScripsRestrictedForTrad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtScripsRestrictedForTrad.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.txtScripsRestrictedForTrad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtScripsRestrictedForTrad.IS_ReadOnly = False
        Me.txtScripsRestrictedForTrad.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtScripsRestrictedForTrad.Location = New System.Drawing.Point(290, 7)
        Me.txtScripsRestrictedForTrad.MaxLength = 2
        Me.txtScripsRestrictedForTrad.Name = "txtScripsRestrictedForTrad"
        Me.txtScripsRestrictedForTrad.Size = New System.Drawing.Size(192, 21)
        Me.txtScripsRestrictedForTrad.SkipOverride = False
        Me.txtScripsRestrictedForTrad.TabIndex = 1
        '
        'lblRestrictions
        '
        Me.lblRestrictions.AutoSize = True
        Me.lblRestrictions.BackColor = System.Drawing.SystemColors.Control
        Me.lblRestrictions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRestrictions.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblRestrictions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRestrictions.Location = New System.Drawing.Point(165, 12)
        Me.lblRestrictions.Name = "lblRestrictions"
        Me.lblRestrictions.Size = New System.Drawing.Size(100, 13)
        Me.lblRestrictions.SkipBackColorOverride = False
        Me.lblRestrictions.SkipFontOverride = False
        Me.lblRestrictions.SkipForeColorOverride = False
        Me.lblRestrictions.TabIndex = 3
        Me.lblRestrictions.Text = "Restriction Scrip"
        '
        'lblSpecificExclusion
        '
        Me.lblSpecificExclusion.AutoSize = True
        Me.lblSpecificExclusion.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpecificExclusion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpecificExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblSpecificExclusion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSpecificExclusion.Location = New System.Drawing.Point(176, 112)
        Me.lblSpecificExclusion.Name = "lblSpecificExclusion"
        Me.lblSpecificExclusion.Size = New System.Drawing.Size(36, 13)
        Me.lblSpecificExclusion.SkipBackColorOverride = False
        Me.lblSpecificExclusion.SkipFontOverride = False
        Me.lblSpecificExclusion.SkipForeColorOverride = False
        Me.lblSpecificExclusion.TabIndex = 135
        Me.lblSpecificExclusion.Text = "Scrip "
        '
        'lblExchangeExclusion
        '
        Me.lblExchangeExclusion.AutoSize = True
        Me.lblExchangeExclusion.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchangeExclusion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchangeExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblExchangeExclusion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchangeExclusion.Location = New System.Drawing.Point(24, 112)
        Me.lblExchangeExclusion.Name = "lblExchangeExclusion"
        Me.lblExchangeExclusion.Size = New System.Drawing.Size(41, 13)
        Me.lblExchangeExclusion.SkipBackColorOverride = False
        Me.lblExchangeExclusion.SkipFontOverride = False
        Me.lblExchangeExclusion.SkipForeColorOverride = False
        Me.lblExchangeExclusion.TabIndex = 4
        Me.lblExchangeExclusion.Text = "Exchange "
        Me.lblExchangeExclusion.Visible = False
        '
        'tbProfitWithdrawalLimit
        '
        Me.tbProfitWithdrawalLimit.BackColor = System.Drawing.Color.White
        Me.tbProfitWithdrawalLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbProfitWithdrawalLimit.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbProfitWithdrawalLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tbProfitWithdrawalLimit.Location = New System.Drawing.Point(61, 8)
        Me.tbProfitWithdrawalLimit.MaxLength = 10
        Me.tbProfitWithdrawalLimit.Name = "tbProfitWithdrawalLimit"
        Me.tbProfitWithdrawalLimit.Size = New System.Drawing.Size(104, 20)
        Me.tbProfitWithdrawalLimit.TabIndex = 0
        '
        'lblProfitWithdrawalLimit
        '
        Me.lblProfitWithdrawalLimit.AutoSize = True
        Me.lblProfitWithdrawalLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblProfitWithdrawalLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProfitWithdrawalLimit.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblProfitWithdrawalLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProfitWithdrawalLimit.Location = New System.Drawing.Point(13, 12)
        Me.lblProfitWithdrawalLimit.Name = "lblProfitWithdrawalLimit"
        Me.lblProfitWithdrawalLimit.Size = New System.Drawing.Size(41, 13)
        Me.lblProfitWithdrawalLimit.SkipBackColorOverride = False
        Me.lblProfitWithdrawalLimit.SkipFontOverride = False
        Me.lblProfitWithdrawalLimit.SkipForeColorOverride = False
        Me.lblProfitWithdrawalLimit.TabIndex = 2
        Me.lblProfitWithdrawalLimit.Text = "Exchange "
        '
        'btnAddSpecificScrip
        '
        Me.btnAddSpecificScrip.AutoSize = True
        Me.btnAddSpecificScrip.ChangeBackGroundImageAtRunTime = False
        Me.btnAddSpecificScrip.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddSpecificScrip.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddSpecificScrip.Location = New System.Drawing.Point(475, 99)
        Me.btnAddSpecificScrip.Name = "btnAddSpecificScrip"
        Me.btnAddSpecificScrip.OverrideForeColor = False
        Me.btnAddSpecificScrip.Size = New System.Drawing.Size(107, 24)
        Me.btnAddSpecificScrip.TabIndex = 12
        Me.btnAddSpecificScrip.Text = "Add Exchange"
        Me.btnAddSpecificScrip.UseVisualStyleBackColor = False
        '
        'btnAddExchangeExclusion
        '
        Me.btnAddExchangeExclusion.AutoSize = True
        Me.btnAddExchangeExclusion.ChangeBackGroundImageAtRunTime = False
        Me.btnAddExchangeExclusion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddExchangeExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddExchangeExclusion.Location = New System.Drawing.Point(700, 99)
        Me.btnAddExchangeExclusion.Name = "btnAddExchangeExclusion"
        Me.btnAddExchangeExclusion.OverrideForeColor = False
        Me.btnAddExchangeExclusion.Size = New System.Drawing.Size(112, 24)
        Me.btnAddExchangeExclusion.TabIndex = 10
        Me.btnAddExchangeExclusion.Text = "Add Exchange"
        Me.btnAddExchangeExclusion.UseVisualStyleBackColor = False
        '
        'btnRemoveSpecificScrip
        '
        Me.btnRemoveSpecificScrip.AutoSize = True
        Me.btnRemoveSpecificScrip.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveSpecificScrip.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRemoveSpecificScrip.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveSpecificScrip.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveSpecificScrip.Location = New System.Drawing.Point(375, 349)
        Me.btnRemoveSpecificScrip.Name = "btnRemoveSpecificScrip"
        Me.btnRemoveSpecificScrip.OverrideForeColor = False
        Me.btnRemoveSpecificScrip.Size = New System.Drawing.Size(68, 24)
        Me.btnRemoveSpecificScrip.TabIndex = 16
        Me.btnRemoveSpecificScrip.Text = "Remove"
        Me.btnRemoveSpecificScrip.UseVisualStyleBackColor = False
        '
        'tbSpecificScripException
        '
        Me.tbSpecificScripException.BackColor = System.Drawing.Color.White
        Me.tbSpecificScripException.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSpecificScripException.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbSpecificScripException.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbSpecificScripException.Location = New System.Drawing.Point(453, 5)
        Me.tbSpecificScripException.Name = "tbSpecificScripException"
        Me.tbSpecificScripException.Size = New System.Drawing.Size(125, 20)
        Me.tbSpecificScripException.TabIndex = 2
        '
        'btnRemoveExclusion
        '
        Me.btnRemoveExclusion.AutoSize = True
        Me.btnRemoveExclusion.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveExclusion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveExclusion.Location = New System.Drawing.Point(589, 99)
        Me.btnRemoveExclusion.Name = "btnRemoveExclusion"
        Me.btnRemoveExclusion.OverrideForeColor = False
        Me.btnRemoveExclusion.Size = New System.Drawing.Size(104, 24)
        Me.btnRemoveExclusion.TabIndex = 9
        Me.btnRemoveExclusion.Text = "Remove"
        Me.btnRemoveExclusion.UseVisualStyleBackColor = False
        '
        'cmbExclusion
        '
        Me.cmbExclusion.BackColor = System.Drawing.Color.White
        Me.cmbExclusion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExclusion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExclusion.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.cmbExclusion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExclusion.IS_ReadOnly = False
        Me.cmbExclusion.Location = New System.Drawing.Point(416, 40)
        Me.cmbExclusion.Name = "cmbExclusion"
        Me.cmbExclusion.Size = New System.Drawing.Size(125, 21)
        Me.cmbExclusion.SkipOverride = False
        Me.cmbExclusion.TabIndex = 6
        '
        'lblTradingStatusMsg
        '
        Me.lblTradingStatusMsg.AutoSize = True
        Me.lblTradingStatusMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingStatusMsg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradingStatusMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTradingStatusMsg.Location = New System.Drawing.Point(369, 44)
        Me.lblTradingStatusMsg.Name = "lblTradingStatusMsg"
        Me.lblTradingStatusMsg.Size = New System.Drawing.Size(40, 13)
        Me.lblTradingStatusMsg.SkipBackColorOverride = False
        Me.lblTradingStatusMsg.SkipFontOverride = True
        Me.lblTradingStatusMsg.SkipForeColorOverride = False
        Me.lblTradingStatusMsg.TabIndex = 136
        Me.lblTradingStatusMsg.Text = "Status"
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.AutoSize = True
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ByPassSymChange = False
        Me.ctlContractSelector.CallFromSetControl = False
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = ""
        Me.ctlContractSelector.ContractDetail = Nothing
        Me.ctlContractSelector.ContractSelectorResize = True
        Me.ctlContractSelector.ContractSymbol = New String(-1) {}
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = ""
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = True
        Me.ctlContractSelector.Location = New System.Drawing.Point(57, 68)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.NewToken = 0
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.RollOver = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.SelectFirstSymbol = -1
        Me.ctlContractSelector.SetContractSelectorOwner = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowNameInSymbol = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(546, 24)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 8
        '
        'dtpODINAllowedTill
        '
        Me.dtpODINAllowedTill.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpODINAllowedTill.Location = New System.Drawing.Point(629, 211)
        Me.dtpODINAllowedTill.Name = "dtpODINAllowedTill"
        Me.dtpODINAllowedTill.Size = New System.Drawing.Size(128, 20)
        Me.dtpODINAllowedTill.TabIndex = 138
        Me.dtpODINAllowedTill.Visible = False
        '
        'tbODINMessage
        '
        Me.tbODINMessage.BackColor = System.Drawing.Color.White
        Me.tbODINMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbODINMessage.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbODINMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbODINMessage.Location = New System.Drawing.Point(629, 237)
        Me.tbODINMessage.Name = "tbODINMessage"
        Me.tbODINMessage.Size = New System.Drawing.Size(128, 20)
        Me.tbODINMessage.TabIndex = 139
        Me.tbODINMessage.Visible = False
        '
        'lboxRestrictedScrips
        '
        Me.lboxRestrictedScrips.Location = New System.Drawing.Point(629, 263)
        Me.lboxRestrictedScrips.Name = "lboxRestrictedScrips"
        Me.lboxRestrictedScrips.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lboxRestrictedScrips.Size = New System.Drawing.Size(128, 30)
        Me.lboxRestrictedScrips.TabIndex = 140
        Me.lboxRestrictedScrips.Visible = False
        '
        'cmbBCtype
        '
        Me.cmbBCtype.BackColor = System.Drawing.Color.White
        Me.cmbBCtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBCtype.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbBCtype.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.cmbBCtype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBCtype.IS_ReadOnly = False
        Me.cmbBCtype.Location = New System.Drawing.Point(58, 5)
        Me.cmbBCtype.Name = "cmbBCtype"
        Me.cmbBCtype.Size = New System.Drawing.Size(125, 21)
        Me.cmbBCtype.SkipOverride = False
        Me.cmbBCtype.TabIndex = 0
        '
        'lblActiveStatus
        '
        Me.lblActiveStatus.AutoSize = True
        Me.lblActiveStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblActiveStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblActiveStatus.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.lblActiveStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblActiveStatus.Location = New System.Drawing.Point(8, 8)
        Me.lblActiveStatus.Name = "lblActiveStatus"
        Me.lblActiveStatus.Size = New System.Drawing.Size(67, 13)
        Me.lblActiveStatus.SkipBackColorOverride = False
        Me.lblActiveStatus.SkipFontOverride = False
        Me.lblActiveStatus.SkipForeColorOverride = False
        Me.lblActiveStatus.TabIndex = 142
        Me.lblActiveStatus.Text = "Trading Active"
        '
        'tbMaxCutoff
        '
        Me.tbMaxCutoff.BackColor = System.Drawing.Color.White
        Me.tbMaxCutoff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbMaxCutoff.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbMaxCutoff.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tbMaxCutoff.Location = New System.Drawing.Point(72, 5)
        Me.tbMaxCutoff.Name = "tbMaxCutoff"
        Me.tbMaxCutoff.Size = New System.Drawing.Size(125, 20)
        Me.tbMaxCutoff.TabIndex = 0
        '
        'btnDetails
        '
        Me.btnDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDetails.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDetails.Location = New System.Drawing.Point(200, 5)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.OverrideForeColor = False
        Me.btnDetails.Size = New System.Drawing.Size(16, 20)
        Me.btnDetails.TabIndex = 144
        Me.btnDetails.Text = "..."
        Me.btnDetails.UseVisualStyleBackColor = False
        '
        'cmbTradingRights
        '
        Me.cmbTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.cmbTradingRights.Controls.Add(Me.tbMaxCutoff)
        Me.cmbTradingRights.Controls.Add(Me.lblActiveStatus)
        Me.cmbTradingRights.Controls.Add(Me.btnDetails)
        Me.cmbTradingRights.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbTradingRights.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbTradingRights.Location = New System.Drawing.Point(608, 2)
        Me.cmbTradingRights.Name = "cmbTradingRights"
        Me.cmbTradingRights.Size = New System.Drawing.Size(224, 32)
        Me.cmbTradingRights.SkipBackColorOverride = False
        Me.cmbTradingRights.SkipForeColorOverride = False
        Me.cmbTradingRights.TabIndex = 3
        '
        'cmbValidityStatus
        '
        Me.cmbValidityStatus.BackColor = System.Drawing.Color.White
        Me.cmbValidityStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbValidityStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbValidityStatus.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.cmbValidityStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbValidityStatus.IS_ReadOnly = False
        Me.cmbValidityStatus.Location = New System.Drawing.Point(61, 40)
        Me.cmbValidityStatus.Name = "cmbValidityStatus"
        Me.cmbValidityStatus.Size = New System.Drawing.Size(125, 21)
        Me.cmbValidityStatus.SkipOverride = False
        Me.cmbValidityStatus.TabIndex = 4
        '
        'lblValidityStatus
        '
        Me.lblValidityStatus.AutoSize = True
        Me.lblValidityStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblValidityStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValidityStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblValidityStatus.Location = New System.Drawing.Point(3, 44)
        Me.lblValidityStatus.Name = "lblValidityStatus"
        Me.lblValidityStatus.Size = New System.Drawing.Size(49, 13)
        Me.lblValidityStatus.SkipBackColorOverride = False
        Me.lblValidityStatus.SkipFontOverride = True
        Me.lblValidityStatus.SkipForeColorOverride = False
        Me.lblValidityStatus.TabIndex = 147
        Me.lblValidityStatus.Text = "Validity"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStartDate.Location = New System.Drawing.Point(11, 8)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(33, 13)
        Me.lblStartDate.SkipBackColorOverride = False
        Me.lblStartDate.SkipFontOverride = True
        Me.lblStartDate.SkipForeColorOverride = False
        Me.lblStartDate.TabIndex = 148
        Me.lblStartDate.Text = "Start "
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEndDate.Location = New System.Drawing.Point(2, 137)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.SkipBackColorOverride = False
        Me.lblEndDate.SkipFontOverride = True
        Me.lblEndDate.SkipForeColorOverride = False
        Me.lblEndDate.TabIndex = 149
        Me.lblEndDate.Text = "End date"
        '
        'tbODINEndDate
        '
        Me.tbODINEndDate.BackColor = System.Drawing.Color.White
        Me.tbODINEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbODINEndDate.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbODINEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbODINEndDate.Location = New System.Drawing.Point(57, 135)
        Me.tbODINEndDate.MaxLength = 100
        Me.tbODINEndDate.Multiline = True
        Me.tbODINEndDate.Name = "tbODINEndDate"
        Me.tbODINEndDate.Size = New System.Drawing.Size(446, 23)
        Me.tbODINEndDate.TabIndex = 11
        '
        'tbODINStartDate
        '
        Me.tbODINStartDate.BackColor = System.Drawing.Color.White
        Me.tbODINStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbODINStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tbODINStartDate.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.tbODINStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbODINStartDate.IS_ReadOnly = False
        Me.tbODINStartDate.Location = New System.Drawing.Point(598, 40)
        Me.tbODINStartDate.Name = "tbODINStartDate"
        Me.tbODINStartDate.Size = New System.Drawing.Size(125, 21)
        Me.tbODINStartDate.SkipOverride = False
        Me.tbODINStartDate.TabIndex = 150
        '
        'tbPrevFields
        '
        Me.tbPrevFields.AutoSize = True
        Me.tbPrevFields.BackColor = System.Drawing.SystemColors.Control
        Me.tbPrevFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tbPrevFields.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tbPrevFields.Location = New System.Drawing.Point(548, 44)
        Me.tbPrevFields.Name = "tbPrevFields"
        Me.tbPrevFields.Size = New System.Drawing.Size(44, 13)
        Me.tbPrevFields.SkipBackColorOverride = False
        Me.tbPrevFields.SkipFontOverride = True
        Me.tbPrevFields.SkipForeColorOverride = False
        Me.tbPrevFields.TabIndex = 151
        Me.tbPrevFields.Text = "Status"
        '
        'TradingRights
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.tbODINStartDate)
        Me.Controls.Add(Me.tbPrevFields)
        Me.Controls.Add(Me.tbODINEndDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cmbValidityStatus)
        Me.Controls.Add(Me.lblValidityStatus)
        Me.Controls.Add(Me.cmbTradingRights)
        Me.Controls.Add(Me.cmbBCtype)
        Me.Controls.Add(Me.lboxRestrictedScrips)
        Me.Controls.Add(Me.tbODINMessage)
        Me.Controls.Add(Me.dtpODINAllowedTill)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.cmbExclusion)
        Me.Controls.Add(Me.lblTradingStatusMsg)
        Me.Controls.Add(Me.btnRemoveExclusion)
        Me.Controls.Add(Me.tbSpecificScripException)
        Me.Controls.Add(Me.tbExclusion)
        Me.Controls.Add(Me.txtDayMaxProAllowedAmounts)
        Me.Controls.Add(Me.txtWeekMaxProAllowedAmount)
        Me.Controls.Add(Me.txtDayMaxProOptinAmounts)
        Me.Controls.Add(Me.txtDayTotalProOptinAmount)
        Me.Controls.Add(Me.txtMonthTotalProOptinAmoun)
        Me.Controls.Add(Me.txtWeekTotalProOptinAmount)
        Me.Controls.Add(Me.txtDayTotalProAllowedAmoun)
        Me.Controls.Add(Me.txtWeekMaxProOptinAmounts)
        Me.Controls.Add(Me.txtMonthMaxProAllowedAmoun)
        Me.Controls.Add(Me.txtWeekTotalProAllowedAmou)
        Me.Controls.Add(Me.txtMonthMaxProOptinAmounts)
        Me.Controls.Add(Me.tbSModeOptionPricePercentageinNonMaxOI)
        Me.Controls.Add(Me.tbEquityPowerLimits)
        Me.Controls.Add(Me.btnRemoveSpecificScrip)
        Me.Controls.Add(Me.btnAddExchangeExclusion)
        Me.Controls.Add(Me.btnAddSpecificScrip)
        Me.Controls.Add(Me.pnlExclusion)
        Me.Controls.Add(Me.btnAddExclusion)
        Me.Controls.Add(Me.lblDayTotalProAllowedAmoun)
        Me.Controls.Add(Me.lblDayTotalProOptinAmount)
        Me.Controls.Add(Me.lblWeekTotalProAllowedAmou)
        Me.Controls.Add(Me.lblWeekTotalProOptinAmount)
        Me.Controls.Add(Me.lblMonthTotalProAllowedAmo)
        Me.Controls.Add(Me.lblMonthTotalProOptinAmoun)
        Me.Controls.Add(Me.lblDayMaxProOptinAmounts)
        Me.Controls.Add(Me.lblDayMaxProAllowedAmounts)
        Me.Controls.Add(Me.lblWeekMaxProOptinAmounts)
        Me.Controls.Add(Me.lblWeekMaxProAllowedAmount)
        Me.Controls.Add(Me.lblMonthMaxProOptinAmounts)
        Me.Controls.Add(Me.lblMonthMaxProAllowedAmoun)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cmbTradingStatusMsg)
        Me.Controls.Add(Me.cmbApprovalStatus)
        Me.Controls.Add(Me.gbTradingPermissions)
        Me.Controls.Add(Me.lblClientID)
        Me.Controls.Add(Me.lblMaxCutoff)
        Me.Controls.Add(Me.lblProOptin)
        Me.Controls.Add(Me.lblProAllowed)
        Me.Controls.Add(Me.txtMonthTotalProAllowedAmo)
        Me.Font = New System.Drawing.Font(Define.FONT_NAME, 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "TradingRights"
        Me.Size = New System.Drawing.Size(915, 482)
        Me.SkipOverride = True
        '
        'The controls the code of this page names that the layout above does not place; the
        'permission boxes are those of gbTradingPermissions.
        '
        Me.cbCM = New System.Windows.Forms.ComboBox()
        Me.cbCM.Name = "cbCM"
        Me.cbCMBSE = New System.Windows.Forms.ComboBox()
        Me.cbCMBSE.Name = "cbCMBSE"
        Me.cbEMSExchange = New System.Windows.Forms.ComboBox()
        Me.cbEMSExchange.Name = "cbEMSExchange"
        Me.cbEMSMarket = New System.Windows.Forms.ComboBox()
        Me.cbEMSMarket.Name = "cbEMSMarket"
        Me.cbEMSSegment = New System.Windows.Forms.ComboBox()
        Me.cbEMSSegment.Name = "cbEMSSegment"
        Me.cbExchange = New System.Windows.Forms.ComboBox()
        Me.cbExchange.Name = "cbExchange"
        Me.cbFM = New System.Windows.Forms.ComboBox()
        Me.cbFM.Name = "cbFM"
        Me.cbFMBSE = New System.Windows.Forms.ComboBox()
        Me.cbFMBSE.Name = "cbFMBSE"
        Me.cbInstrument = New System.Windows.Forms.ComboBox()
        Me.cbInstrument.Name = "cbInstrument"
        Me.cbMarket = New System.Windows.Forms.ComboBox()
        Me.cbMarket.Name = "cbMarket"
        Me.cbMode = New System.Windows.Forms.ComboBox()
        Me.cbMode.Name = "cbMode"
        Me.cbProfileList = New System.Windows.Forms.ComboBox()
        Me.cbProfileList.Name = "cbProfileList"
        Me.cbSegment = New System.Windows.Forms.ComboBox()
        Me.cbSegment.Name = "cbSegment"
        Me.cbxCMIdTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxCMIdTIFO.Name = "cbxCMIdTIFO"
        Me.cbxCheckLevelTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxCheckLevelTIFO.Name = "cbxCheckLevelTIFO"
        Me.cbxClearingMemberTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxClearingMemberTIFO.Name = "cbxClearingMemberTIFO"
        Me.cbxExIdTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxExIdTIFO.Name = "cbxExIdTIFO"
        Me.cbxExchangeTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxExchangeTIFO.Name = "cbxExchangeTIFO"
        Me.cbxSegmentCodeTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxSegmentCodeTIFO.Name = "cbxSegmentCodeTIFO"
        Me.cbxSegmentIdTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxSegmentIdTIFO.Name = "cbxSegmentIdTIFO"
        Me.cbxSegmentTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxSegmentTIFO.Name = "cbxSegmentTIFO"
        Me.cbxSeriesTIFO = New System.Windows.Forms.ComboBox()
        Me.cbxSeriesTIFO.Name = "cbxSeriesTIFO"
        Me.cmbColorCode = New GUI.cmpCombobox()
        Me.cmbColorCode.Name = "cmbColorCode"
        Me.cmbDealer = New System.Windows.Forms.ComboBox()
        Me.cmbDealer.Name = "cmbDealer"
        Me.cmbInstrumentType = New System.Windows.Forms.ComboBox()
        Me.cmbInstrumentType.Name = "cmbInstrumentType"
        Me.cmbLowerStrikePrice = New GUI.cmpCombobox()
        Me.cmbLowerStrikePrice.Name = "cmbLowerStrikePrice"
        Me.cmbProfileProduct = New GUI.cmpCombobox()
        Me.cmbProfileProduct.Name = "cmbProfileProduct"
        Me.cmbProfileTargetCategory = New System.Windows.Forms.ComboBox()
        Me.cmbProfileTargetCategory.Name = "cmbProfileTargetCategory"
        Me.cmbProfileTargetExchange = New GUI.cmpCombobox()
        Me.cmbProfileTargetExchange.Name = "cmbProfileTargetExchange"
        Me.cmbProfileTargetGroup = New System.Windows.Forms.ComboBox()
        Me.cmbProfileTargetGroup.Name = "cmbProfileTargetGroup"
        Me.cmbProfileTargetMarket = New GUI.cmpCombobox()
        Me.cmbProfileTargetMarket.Name = "cmbProfileTargetMarket"
        Me.cmbProfileTargetProduct = New System.Windows.Forms.ComboBox()
        Me.cmbProfileTargetProduct.Name = "cmbProfileTargetProduct"
        Me.cmbProfileTargetSegment = New GUI.cmpCombobox()
        Me.cmbProfileTargetSegment.Name = "cmbProfileTargetSegment"
        Me.cmpOptionFilter = New System.Windows.Forms.ComboBox()
        Me.cmpOptionFilter.Name = "cmpOptionFilter"
        Me.cmbStrikePrice = New ContractSelector.ContractSelector()
        Me.cmbStrikePrice.Name = "cmbStrikePrice"
        Me.cMarket = New ContractSelector.ContractSelector()
        Me.cMarket.Name = "cMarket"
        Me.cntProfileTargetScript = New ContractSelector.ContractSelector()
        Me.cntProfileTargetScript.Name = "cntProfileTargetScript"
        Me.txtContractTIFO = New ContractSelector.ContractSelector()
        Me.txtContractTIFO.Name = "txtContractTIFO"
        Me.cmdLowerStrikePrice = New System.Windows.Forms.Button()
        Me.cmdLowerStrikePrice.Name = "cmdLowerStrikePrice"
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOTR = New System.Windows.Forms.Button()
        Me.cmdOTR.Name = "cmdOTR"
        Me.cmdProfileTarFetchBOID = New System.Windows.Forms.Button()
        Me.cmdProfileTarFetchBOID.Name = "cmdProfileTarFetchBOID"
        Me.cmdUpperStrikePrice = New GUI.cmpButton()
        Me.cmdUpperStrikePrice.Name = "cmdUpperStrikePrice"
        Me.butAccept = New System.Windows.Forms.Button()
        Me.butAccept.Name = "butAccept"
        Me.chkProdPerm = New System.Windows.Forms.CheckBox()
        Me.chkProdPerm.Name = "chkProdPerm"
        Me.dompProfTarget = New System.Windows.Forms.CheckBox()
        Me.dompProfTarget.Name = "dompProfTarget"
        Me.dtpProfileTarExpiry = New System.Windows.Forms.DateTimePicker()
        Me.dtpProfileTarExpiry.Name = "dtpProfileTarExpiry"
        Me.grpTradingRightsDetail = New System.Windows.Forms.GroupBox()
        Me.grpTradingRightsDetail.Name = "grpTradingRightsDetail"
        Me.grpLoader = Me.gbTradingPermissions
        Me.tvPermissions = Me.gbTradingPermissions
        Me.lblBasicReadOnlyClm1TxtBox = New System.Windows.Forms.Label()
        Me.lblBasicReadOnlyClm1TxtBox.Name = "lblBasicReadOnlyClm1TxtBox"
        Me.lblDailyReadOnlyTxtBox = New System.Windows.Forms.Label()
        Me.lblDailyReadOnlyTxtBox.Name = "lblDailyReadOnlyTxtBox"
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.lblGroup.Name = "lblGroup"
        Me.lblProfileTargetExpDate = New System.Windows.Forms.Label()
        Me.lblProfileTargetExpDate.Name = "lblProfileTargetExpDate"
        Me.lblProfileTargetInstName = New System.Windows.Forms.Label()
        Me.lblProfileTargetInstName.Name = "lblProfileTargetInstName"
        Me.lblProfileTargetStrPrice = New System.Windows.Forms.Label()
        Me.lblProfileTargetStrPrice.Name = "lblProfileTargetStrPrice"
        Me.lblProfileTargetTargetScrip = New System.Windows.Forms.Label()
        Me.lblProfileTargetTargetScrip.Name = "lblProfileTargetTargetScrip"
        Me.lstRights = New System.Windows.Forms.ListBox()
        Me.lstRights.Name = "lstRights"
        Me.lvTradingRightRestrictions = New System.Windows.Forms.ListBox()
        Me.lvTradingRightRestrictions.Name = "lvTradingRightRestrictions"
        Me.rbProfile = New System.Windows.Forms.RadioButton()
        Me.rbProfile.Name = "rbProfile"
        Me.rdbAllStrikePrice = New GUI.cmpRadioButton()
        Me.rdbAllStrikePrice.Name = "rdbAllStrikePrice"
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.txtAccount.Name = "txtAccount"
        Me.txtBackOfficeIdTIFO = New System.Windows.Forms.TextBox()
        Me.txtBackOfficeIdTIFO.Name = "txtBackOfficeIdTIFO"
        Me.txtDealerCode = New System.Windows.Forms.TextBox()
        Me.txtDealerCode.Name = "txtDealerCode"
        Me.txtExchange = New System.Windows.Forms.TextBox()
        Me.txtExchange.Name = "txtExchange"
        Me.txtExpiry = New System.Windows.Forms.TextBox()
        Me.txtExpiry.Name = "txtExpiry"
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.txtFrom.Name = "txtFrom"
        Me.txtInstrument = New System.Windows.Forms.TextBox()
        Me.txtInstrument.Name = "txtInstrument"
        Me.txtLoginIdTIFO = New System.Windows.Forms.TextBox()
        Me.txtLoginIdTIFO.Name = "txtLoginIdTIFO"
        Me.txtOptionTypeMask = New System.Windows.Forms.TextBox()
        Me.txtOptionTypeMask.Name = "txtOptionTypeMask"
        Me.txtProfileIdTIFO = New System.Windows.Forms.TextBox()
        Me.txtProfileIdTIFO.Name = "txtProfileIdTIFO"
        Me.txtProfileNameTIFO = New System.Windows.Forms.TextBox()
        Me.txtProfileNameTIFO.Name = "txtProfileNameTIFO"
        Me.txtProfileNewBOID = New System.Windows.Forms.TextBox()
        Me.txtProfileNewBOID.Name = "txtProfileNewBOID"
        Me.txtProfileNewBankAcNo = New System.Windows.Forms.TextBox()
        Me.txtProfileNewBankAcNo.Name = "txtProfileNewBankAcNo"
        Me.txtProfileOldBOID = New System.Windows.Forms.TextBox()
        Me.txtProfileOldBOID.Name = "txtProfileOldBOID"
        Me.txtProfileOldBankAcNo = New System.Windows.Forms.TextBox()
        Me.txtProfileOldBankAcNo.Name = "txtProfileOldBankAcNo"
        Me.txtProfileTarNewBOID = New System.Windows.Forms.TextBox()
        Me.txtProfileTarNewBOID.Name = "txtProfileTarNewBOID"
        Me.txtProfileTarNewBankAcNo = New System.Windows.Forms.TextBox()
        Me.txtProfileTarNewBankAcNo.Name = "txtProfileTarNewBankAcNo"
        Me.txtProfileTarOldBOID = New System.Windows.Forms.TextBox()
        Me.txtProfileTarOldBOID.Name = "txtProfileTarOldBOID"
        Me.txtProfileTarOldBankAcNo = New System.Windows.Forms.TextBox()
        Me.txtProfileTarOldBankAcNo.Name = "txtProfileTarOldBankAcNo"
        Me.txtProfileTargetOldTraderId = New System.Windows.Forms.TextBox()
        Me.txtProfileTargetOldTraderId.Name = "txtProfileTargetOldTraderId"
        Me.txtProfileTargetScrip = New System.Windows.Forms.TextBox()
        Me.txtProfileTargetScrip.Name = "txtProfileTargetScrip"
        Me.txtSymbolTIFO = New System.Windows.Forms.TextBox()
        Me.txtSymbolTIFO.Name = "txtSymbolTIFO"
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.txtText.Name = "txtText"
        Me.txtUserIdTIFO = New System.Windows.Forms.TextBox()
        Me.txtUserIdTIFO.Name = "txtUserIdTIFO"
        Me.txtUserMode = New System.Windows.Forms.TextBox()
        Me.txtUserMode.Name = "txtUserMode"
        Me.cmbExchange = New GUI.cmpCombobox()
        Me.cmbExchange.Name = "cmbExchange"
        Me.cmbSegment = New GUI.cmpCombobox()
        Me.cmbSegment.Name = "cmbSegment"
        Me.txtOptType = New GUI.cmpTextbox()
        Me.txtOptType.Name = "txtOptType"
        Me.txtStrikePrice = New GUI.cmpTextbox()
        Me.txtStrikePrice.Name = "txtStrikePrice"
        Me.txtInstrumentName = New GUI.cmpTextbox()
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtOrderType = New GUI.cmpTextbox()
        Me.txtOrderType.Name = "txtOrderType"
        Me.txtBrokerId = New GUI.cmpTextbox()
        Me.txtBrokerId.Name = "txtBrokerId"
        Me.txtUserLevel = New GUI.cmpTextbox()
        Me.txtUserLevel.Name = "txtUserLevel"
        Me.txtSecurityGroup = New GUI.cmpTextbox()
        Me.txtSecurityGroup.Name = "txtSecurityGroup"
        Me.txtExpiryDate = New GUI.cmpTextbox()
        Me.txtExpiryDate.Name = "txtExpiryDate"
        Me.txtSymbol = New GUI.cmpTextbox()
        Me.txtSymbol.Name = "txtSymbol"
        Me.cmdClose = New GUI.cmpButton()
        Me.cmdClose.Name = "cmdClose"
        Me.cmbMarket = New GUI.cmpCombobox()
        Me.cmbMarket.Name = "cmbMarket"
        Me.ChkTradRightsAll = New GUI.cmpCheckbox()
        Me.ChkTradRightsAll.Name = "ChkTradRightsAll"
        Me.Controls.Add(Me.cbCM)
        Me.Controls.Add(Me.cbCMBSE)
        Me.Controls.Add(Me.cbEMSExchange)
        Me.Controls.Add(Me.cbEMSMarket)
        Me.Controls.Add(Me.cbEMSSegment)
        Me.Controls.Add(Me.cbExchange)
        Me.Controls.Add(Me.cbFM)
        Me.Controls.Add(Me.cbFMBSE)
        Me.Controls.Add(Me.cbInstrument)
        Me.Controls.Add(Me.cbMarket)
        Me.Controls.Add(Me.cbMode)
        Me.Controls.Add(Me.cbProfileList)
        Me.Controls.Add(Me.cbSegment)
        Me.Controls.Add(Me.cbxCMIdTIFO)
        Me.Controls.Add(Me.cbxCheckLevelTIFO)
        Me.Controls.Add(Me.cbxClearingMemberTIFO)
        Me.Controls.Add(Me.cbxExIdTIFO)
        Me.Controls.Add(Me.cbxExchangeTIFO)
        Me.Controls.Add(Me.cbxSegmentCodeTIFO)
        Me.Controls.Add(Me.cbxSegmentIdTIFO)
        Me.Controls.Add(Me.cbxSegmentTIFO)
        Me.Controls.Add(Me.cbxSeriesTIFO)
        Me.Controls.Add(Me.cmbColorCode)
        Me.Controls.Add(Me.cmbDealer)
        Me.Controls.Add(Me.cmbInstrumentType)
        Me.Controls.Add(Me.cmbLowerStrikePrice)
        Me.Controls.Add(Me.cmbProfileProduct)
        Me.Controls.Add(Me.cmbProfileTargetCategory)
        Me.Controls.Add(Me.cmbProfileTargetExchange)
        Me.Controls.Add(Me.cmbProfileTargetGroup)
        Me.Controls.Add(Me.cmbProfileTargetMarket)
        Me.Controls.Add(Me.cmbProfileTargetProduct)
        Me.Controls.Add(Me.cmbProfileTargetSegment)
        Me.Controls.Add(Me.cmpOptionFilter)
        Me.Controls.Add(Me.cmbStrikePrice)
        Me.Controls.Add(Me.cMarket)
        Me.Controls.Add(Me.cntProfileTargetScript)
        Me.Controls.Add(Me.txtContractTIFO)
        Me.Controls.Add(Me.cmdLowerStrikePrice)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdOTR)
        Me.Controls.Add(Me.cmdProfileTarFetchBOID)
        Me.Controls.Add(Me.cmdUpperStrikePrice)
        Me.Controls.Add(Me.butAccept)
        Me.Controls.Add(Me.chkProdPerm)
        Me.Controls.Add(Me.dompProfTarget)
        Me.Controls.Add(Me.dtpProfileTarExpiry)
        Me.Controls.Add(Me.grpTradingRightsDetail)
        Me.Controls.Add(Me.lblBasicReadOnlyClm1TxtBox)
        Me.Controls.Add(Me.lblDailyReadOnlyTxtBox)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblProfileTargetExpDate)
        Me.Controls.Add(Me.lblProfileTargetInstName)
        Me.Controls.Add(Me.lblProfileTargetStrPrice)
        Me.Controls.Add(Me.lblProfileTargetTargetScrip)
        Me.Controls.Add(Me.lstRights)
        Me.Controls.Add(Me.lvTradingRightRestrictions)
        Me.Controls.Add(Me.rbProfile)
        Me.Controls.Add(Me.rdbAllStrikePrice)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.txtBackOfficeIdTIFO)
        Me.Controls.Add(Me.txtDealerCode)
        Me.Controls.Add(Me.txtExchange)
        Me.Controls.Add(Me.txtExpiry)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.txtInstrument)
        Me.Controls.Add(Me.txtLoginIdTIFO)
        Me.Controls.Add(Me.txtOptionTypeMask)
        Me.Controls.Add(Me.txtProfileIdTIFO)
        Me.Controls.Add(Me.txtProfileNameTIFO)
        Me.Controls.Add(Me.txtProfileNewBOID)
        Me.Controls.Add(Me.txtProfileNewBankAcNo)
        Me.Controls.Add(Me.txtProfileOldBOID)
        Me.Controls.Add(Me.txtProfileOldBankAcNo)
        Me.Controls.Add(Me.txtProfileTarNewBOID)
        Me.Controls.Add(Me.txtProfileTarNewBankAcNo)
        Me.Controls.Add(Me.txtProfileTarOldBOID)
        Me.Controls.Add(Me.txtProfileTarOldBankAcNo)
        Me.Controls.Add(Me.txtProfileTargetOldTraderId)
        Me.Controls.Add(Me.txtProfileTargetScrip)
        Me.Controls.Add(Me.txtSymbolTIFO)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.txtUserIdTIFO)
        Me.Controls.Add(Me.txtUserMode)
        Me.Controls.Add(Me.cmbExchange)
        Me.Controls.Add(Me.cmbSegment)
        Me.Controls.Add(Me.txtOptType)
        Me.Controls.Add(Me.txtStrikePrice)
        Me.Controls.Add(Me.txtInstrumentName)
        Me.Controls.Add(Me.txtOrderType)
        Me.Controls.Add(Me.txtBrokerId)
        Me.Controls.Add(Me.txtUserLevel)
        Me.Controls.Add(Me.txtSecurityGroup)
        Me.Controls.Add(Me.txtExpiryDate)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmbMarket)
        Me.Controls.Add(Me.ChkTradRightsAll)
        Me.gbTradingPermissions.ResumeLayout(False)
        Me.gbTradingPermissions.PerformLayout()
        Me.pnlExclusion.ResumeLayout(False)
        Me.pnlExclusion.PerformLayout()
        Me.cmbTradingRights.ResumeLayout(False)
        Me.cmbTradingRights.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
