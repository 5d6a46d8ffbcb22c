' Builds the control's layout. Each control is created, configured and nested into its panel or
' group box while layout is suspended, and layout resumes only after everything is placed. Names,
' captions and the font family come from clsEncDec.AlternativeContent by index. A second block
' creates more controls with plain string names and adds them straight to this control. It then
' points several fields at one instance: cmbExchange, cmbRLExchange and cboNetAmount all reach
' cboRLExchange, and ContactSelectorUserCntrl reaches txtBCSearch. Each of those assignments must
' come after its target is created, or the field would be set to Nothing.
Imports GUI
Imports Utilities
Imports Constants
Imports ContractSelector
Partial Public Class RightsLimits
    Inherits cmpUserControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblServer = New GUI.cmpLabel(Me.components)
        Me.txtPowerTraderId = New GUI.cmpTextbox(Me.components)
        Me.lblPowerTraderId = New GUI.cmpLabel(Me.components)
        Me.lblOrgId = New GUI.cmpLabel(Me.components)
        Me.txtOrgId = New GUI.cmpTextbox(Me.components)
        Me.lblMobile = New GUI.cmpLabel(Me.components)
        Me.lblEmail = New GUI.cmpLabel(Me.components)
        Me.txtEmailAddress = New GUI.cmpTextbox(Me.components)
        Me.lblContact = New GUI.cmpLabel(Me.components)
        Me.txtMob = New GUI.cmpTextbox(Me.components)
        Me.lblDivision = New GUI.cmpLabel(Me.components)
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.lblLastName = New GUI.cmpLabel(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.txtContact = New GUI.cmpTextbox(Me.components)
        Me.txtEmail = New GUI.cmpTextbox(Me.components)
        Me.txtFirstName = New GUI.cmpTextbox(Me.components)
        Me.lblFirstName = New GUI.cmpLabel(Me.components)
        Me.txtAlias = New GUI.cmpTextbox(Me.components)
        Me.txtFirstLoginTimeValue = New GUI.cmpTextbox(Me.components)
        Me.txtLoginStatusValue = New GUI.cmpTextbox(Me.components)
        Me.txtLastLoginTimeValue = New GUI.cmpTextbox(Me.components)
        Me.lblLastLoginTime = New GUI.cmpLabel(Me.components)
        Me.txtFirstLoginTime = New GUI.cmpLabel(Me.components)
        Me.txtLoginStatus = New GUI.cmpLabel(Me.components)
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.GroupBox1 = New GUI.cmpGroupBox(Me.components)
        Me.lblSearch = New GUI.cmpCheckbox(Me.components)
        Me.lblClear = New GUI.cmpCheckbox(Me.components)
        Me.optLimits = New GUI.cmpCheckbox(Me.components)
        Me.optRights = New GUI.cmpCheckbox(Me.components)
        Me.chkbxModify = New GUI.cmpCheckbox(Me.components)
        Me.optAdd = New GUI.cmpCheckbox(Me.components)
        Me.chkbxAPPROVE = New GUI.cmpCheckbox(Me.components)
        Me.optView = New GUI.cmpCheckbox(Me.components)
        Me.chkbxView = New GUI.cmpCheckbox(Me.components)
        Me.chkbxAdd = New GUI.cmpCheckbox(Me.components)
        Me.LbxMaxToken = New GUI.cmpCombobox(Me.components)
        Me.LbxMaxQty = New GUI.cmpCombobox(Me.components)
        Me.LbxMaxLot = New GUI.cmpCombobox(Me.components)
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.txtUserID = New GUI.cmpTextbox(Me.components)
        Me.CmbUserType = New GUI.cmpLabel(Me.components)
        Me.pnlLoginMan = New GUI.cmpPanel(Me.components)
        Me.txtSegBucket = New GUI.cmpTextbox(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.txtOrderBucket = New GUI.cmpTextbox(Me.components)
        Me.Label17 = New GUI.cmpLabel(Me.components)
        Me.optDef = New GUI.cmpTextbox(Me.components)
        Me.Label19 = New GUI.cmpLabel(Me.components)
        Me.chkboxERD = New GUI.cmpLabel(Me.components)
        Me.chkboxAPD = New GUI.cmpLabel(Me.components)
        Me.chkboxDDM = New GUI.cmpCheckbox(Me.components)
        Me.chkboxMIS = New GUI.cmpCheckbox(Me.components)
        Me.chkboxBO = New GUI.cmpCheckbox(Me.components)
        Me.chkboxCO = New GUI.cmpCheckbox(Me.components)
        Me.chkboxTM = New GUI.cmpCheckbox(Me.components)
        Me.chkboxCC = New GUI.cmpCheckbox(Me.components)
        Me.chkPermission_ResetMyPassword = New GUI.cmpCheckbox(Me.components)
        Me.chkboxReference_Approve = New GUI.cmpCheckbox(Me.components)
        Me.cmbMarginReport = New GUI.cmpTextbox(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.chkboxCashBankReport = New GUI.cmpCheckbox(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.txtClientId = New GUI.cmpTextbox(Me.components)
        Me.chkboxCashflow_Reference = New GUI.cmpCheckbox(Me.components)
        Me.chkboxRP = New GUI.cmpTextbox(Me.components)
        Me.chkboxBP = New GUI.cmpTextbox(Me.components)
        Me.chkboxCM_Approve = New GUI.cmpCheckbox(Me.components)
        Me.chkboxCM = New GUI.cmpTextbox(Me.components)
        Me.txtMargin_Report = New GUI.cmpTextbox(Me.components)
        Me.chkPermission_ProcessReset = New GUI.cmpCheckbox(Me.components)
        Me.txtMC = New GUI.cmpTextbox(Me.components)
        Me.txtLoginId = New GUI.cmpTextbox(Me.components)
        Me.chkboxRM_Approve = New GUI.cmpTextbox(Me.components)
        Me.chkboxRM = New GUI.cmpTextbox(Me.components)
        Me.lblDealerId = New GUI.cmpLabel(Me.components)
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.chkboxRAPPROVE = New GUI.cmpTextbox(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.chkboxCMODIFY = New GUI.cmpLabel(Me.components)
        Me.chkboxOPM = New GUI.cmpLabel(Me.components)
        Me.chkboxClientId = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.txtMarket_Report = New GUI.cmpTextbox(Me.components)
        Me.chkbaclientID = New GUI.cmpLabel(Me.components)
        Me.chkbxAuthorised_fundActivation = New GUI.cmpTextbox(Me.components)
        Me.Label13 = New GUI.cmpLabel(Me.components)
        Me.txtCash_Report = New GUI.cmpTextbox(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.lblCashflow_Reference = New GUI.cmpLabel(Me.components)
        Me.pnlUserPrevilege = New GUI.cmpPanel(Me.components)
        Me.cboSearchCriteriaClient = New GUI.AutoCompleteTextBox()
        Me.lblSearchCriteriaClient = New GUI.cmpLabel(Me.components)
        Me.txtSrchId = New GUI.cmpTextbox(Me.components)
        Me.lblPnTradeId = New GUI.cmpLabel(Me.components)
        Me.pnlcctype = New GUI.cmpPanel(Me.components)
        Me.txtRadioSearchCriteriaClientdealer = New GUI.cmpTextbox(Me.components)
        Me.lblradioSearchCriteriaClientDealer = New GUI.cmpLabel(Me.components)
        Me.btnSearchLimit = New GUI.cmpButton(Me.components)
        Me.btnSearch1 = New GUI.cmpButton(Me.components)
        Me.txtValueName = New GUI.cmpTextbox(Me.components)
        Me.btnSearchToken = New GUI.cmpButton(Me.components)
        Me.lblLimitDate = New GUI.cmpLabel(Me.components)
        Me.btnBrokerUser = New GUI.cmpButton(Me.components)
        Me.pnltradeprevilege = New GUI.cmpGroupBox(Me.components)
        Me.lblAdditionaDetailsBroker = New GUI.cmpRadioButton(Me.components)
        Me.GroupAddDet_Scripts = New GUI.cmpRadioButton(Me.components)
        Me.btnSearchBranchCC = New GUI.cmpCheckbox(Me.components)
        Me.txtexpensetype = New GUI.cmpTextbox(Me.components)
        Me.btnsearchscript = New GUI.cmpButton(Me.components)
        Me.cmb_Login_Managment = New GUI.cmpCombobox(Me.components)
        Me.LoginType = New GUI.cmpLabel(Me.components)
        Me.lstAuthenRights = New System.Windows.Forms.ListBox()
        Me.txtMultipleBrokerName = New GUI.cmpTextbox(Me.components)
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New GUI.cmpLabel(Me.components)
        Me.txtLOGINIdtxt_Change = New GUI.cmpTextbox(Me.components)
        Me.btnsearchloginid_Change = New GUI.cmpButton(Me.components)
        Me.lblContractName = New ContractSelector.ContractSelector()
        Me.cmbUserName = New GUI.cmpCombobox(Me.components)
        Me.txtBroker_UserIdType = New GUI.cmpTextbox(Me.components)
        Me.cmbUserId = New GUI.cmpCombobox(Me.components)
        Me.pnlUserPrevilege11 = New GUI.cmpPanel(Me.components)
        Me.cmbStatus = New GUI.cmpCombobox(Me.components)
        Me.lblStatus1 = New GUI.cmpLabel(Me.components)
        Me.Label20 = New GUI.cmpLabel(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.pnlLoginMan.SuspendLayout()
        Me.pnlUserPrevilege.SuspendLayout()
        Me.pnlcctype.SuspendLayout()
        Me.pnltradeprevilege.SuspendLayout()
        Me.pnlUserPrevilege11.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.BackColor = System.Drawing.SystemColors.Window
        Me.lblServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblServer.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblServer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblServer.Location = New System.Drawing.Point(395, 18)
        Me.lblServer.Name = clsEncDec.AlternativeContent(1085)
        Me.lblServer.Size = New System.Drawing.Size(49, 13)
        Me.lblServer.SkipBackColorOverride = False
        Me.lblServer.SkipFontOverride = True
        Me.lblServer.SkipForeColorOverride = False
        Me.lblServer.TabIndex = 12
        Me.lblServer.Text = clsEncDec.AlternativeContent(370)
        '
        'txtPowerTraderId
        '
        Me.txtPowerTraderId.BackColor = System.Drawing.Color.White
        Me.txtPowerTraderId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPowerTraderId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtPowerTraderId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPowerTraderId.Location = New System.Drawing.Point(452, 16)
        Me.txtPowerTraderId.MaxLength = 16
        Me.txtPowerTraderId.Name = clsEncDec.AlternativeContent(1101)
        Me.txtPowerTraderId.Size = New System.Drawing.Size(79, 20)
        Me.txtPowerTraderId.TabIndex = 3
        '
        'lblPowerTraderId
        '
        Me.lblPowerTraderId.AutoSize = True
        Me.lblPowerTraderId.BackColor = System.Drawing.SystemColors.Window
        Me.lblPowerTraderId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPowerTraderId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblPowerTraderId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPowerTraderId.Location = New System.Drawing.Point(429, 61)
        Me.lblPowerTraderId.Name = clsEncDec.AlternativeContent(1147)
        Me.lblPowerTraderId.Size = New System.Drawing.Size(44, 13)
        Me.lblPowerTraderId.SkipBackColorOverride = False
        Me.lblPowerTraderId.SkipFontOverride = True
        Me.lblPowerTraderId.SkipForeColorOverride = False
        Me.lblPowerTraderId.TabIndex = 3
        Me.lblPowerTraderId.Text = clsEncDec.AlternativeContent(352)
        '
        'lblOrgId
        '
        Me.lblOrgId.AutoSize = True
        Me.lblOrgId.BackColor = System.Drawing.SystemColors.Window
        Me.lblOrgId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrgId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblOrgId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrgId.Location = New System.Drawing.Point(578, 62)
        Me.lblOrgId.Name = clsEncDec.AlternativeContent(1798)
        Me.lblOrgId.Size = New System.Drawing.Size(51, 13)
        Me.lblOrgId.SkipBackColorOverride = False
        Me.lblOrgId.SkipFontOverride = True
        Me.lblOrgId.SkipForeColorOverride = False
        Me.lblOrgId.TabIndex = 3
        Me.lblOrgId.Text = clsEncDec.AlternativeContent(1211)
        '
        'txtOrgId
        '
        Me.txtOrgId.BackColor = System.Drawing.Color.White
        Me.txtOrgId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrgId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtOrgId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrgId.Location = New System.Drawing.Point(512, 655)
        Me.txtOrgId.Name = clsEncDec.AlternativeContent(1799)
        Me.txtOrgId.Size = New System.Drawing.Size(112, 20)
        Me.txtOrgId.TabIndex = 3
        Me.txtOrgId.Visible = False
        '
        'lblMobile
        '
        Me.lblMobile.AutoSize = True
        Me.lblMobile.BackColor = System.Drawing.SystemColors.Window
        Me.lblMobile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMobile.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblMobile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMobile.Location = New System.Drawing.Point(424, 655)
        Me.lblMobile.Name = clsEncDec.AlternativeContent(1800)
        Me.lblMobile.Size = New System.Drawing.Size(58, 13)
        Me.lblMobile.SkipBackColorOverride = False
        Me.lblMobile.SkipFontOverride = True
        Me.lblMobile.SkipForeColorOverride = False
        Me.lblMobile.TabIndex = 7
        Me.lblMobile.Text = clsEncDec.AlternativeContent(1212)
        Me.lblMobile.Visible = False
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.BackColor = System.Drawing.SystemColors.Window
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEmail.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEmail.Location = New System.Drawing.Point(148, 60)
        Me.lblEmail.Name = clsEncDec.AlternativeContent(1786)
        Me.lblEmail.Size = New System.Drawing.Size(55, 13)
        Me.lblEmail.SkipBackColorOverride = False
        Me.lblEmail.SkipFontOverride = True
        Me.lblEmail.SkipForeColorOverride = False
        Me.lblEmail.TabIndex = 9
        Me.lblEmail.Text = clsEncDec.AlternativeContent(354)
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.BackColor = System.Drawing.Color.White
        Me.txtEmailAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmailAddress.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEmailAddress.Location = New System.Drawing.Point(104, 679)
        Me.txtEmailAddress.Name = clsEncDec.AlternativeContent(1755)
        Me.txtEmailAddress.Size = New System.Drawing.Size(112, 20)
        Me.txtEmailAddress.TabIndex = 1
        Me.txtEmailAddress.Visible = False
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.BackColor = System.Drawing.SystemColors.Window
        Me.lblContact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContact.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblContact.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblContact.Location = New System.Drawing.Point(16, 683)
        Me.lblContact.Name = clsEncDec.AlternativeContent(1756)
        Me.lblContact.Size = New System.Drawing.Size(69, 13)
        Me.lblContact.SkipBackColorOverride = False
        Me.lblContact.SkipFontOverride = True
        Me.lblContact.SkipForeColorOverride = False
        Me.lblContact.TabIndex = 11
        Me.lblContact.Text = clsEncDec.AlternativeContent(932)
        Me.lblContact.Visible = False
        '
        'txtMob
        '
        Me.txtMob.BackColor = System.Drawing.Color.White
        Me.txtMob.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMob.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMob.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtMob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMob.Location = New System.Drawing.Point(104, 511)
        Me.txtMob.Name = clsEncDec.AlternativeContent(1774)
        Me.txtMob.Size = New System.Drawing.Size(104, 20)
        Me.txtMob.TabIndex = 2
        Me.txtMob.Visible = False
        '
        'lblDivision
        '
        Me.lblDivision.AutoSize = True
        Me.lblDivision.BackColor = System.Drawing.SystemColors.Window
        Me.lblDivision.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDivision.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblDivision.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDivision.Location = New System.Drawing.Point(16, 515)
        Me.lblDivision.Name = clsEncDec.AlternativeContent(1757)
        Me.lblDivision.Size = New System.Drawing.Size(48, 13)
        Me.lblDivision.SkipBackColorOverride = False
        Me.lblDivision.SkipFontOverride = True
        Me.lblDivision.SkipForeColorOverride = False
        Me.lblDivision.TabIndex = 13
        Me.lblDivision.Text = clsEncDec.AlternativeContent(355)
        Me.lblDivision.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Window
        Me.lblStatus.Enabled = False
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(16, 539)
        Me.lblStatus.Name = clsEncDec.AlternativeContent(8001)
        Me.lblStatus.Size = New System.Drawing.Size(61, 13)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = True
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 16
        Me.lblStatus.Text = clsEncDec.AlternativeContent(1691)
        Me.lblStatus.Visible = False
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.BackColor = System.Drawing.SystemColors.Window
        Me.lblLastName.Enabled = False
        Me.lblLastName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLastName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblLastName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLastName.Location = New System.Drawing.Point(16, 587)
        Me.lblLastName.Name = clsEncDec.AlternativeContent(8002)
        Me.lblLastName.Size = New System.Drawing.Size(61, 13)
        Me.lblLastName.SkipBackColorOverride = False
        Me.lblLastName.SkipFontOverride = True
        Me.lblLastName.SkipForeColorOverride = False
        Me.lblLastName.TabIndex = 17
        Me.lblLastName.Text = clsEncDec.AlternativeContent(1200)
        Me.lblLastName.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.Enabled = False
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(16, 563)
        Me.Label4.Name = clsEncDec.AlternativeContent(351)
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = True
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 19
        Me.Label4.Text = clsEncDec.AlternativeContent(996)
        Me.Label4.Visible = False
        '
        'txtContact
        '
        Me.txtContact.BackColor = System.Drawing.Color.White
        Me.txtContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContact.Enabled = False
        Me.txtContact.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtContact.Location = New System.Drawing.Point(104, 559)
        Me.txtContact.Name = clsEncDec.AlternativeContent(1761)
        Me.txtContact.Size = New System.Drawing.Size(40, 20)
        Me.txtContact.TabIndex = 9
        Me.txtContact.Visible = False
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEmail.Location = New System.Drawing.Point(104, 535)
        Me.txtEmail.Name = clsEncDec.AlternativeContent(8003)
        Me.txtEmail.Size = New System.Drawing.Size(112, 20)
        Me.txtEmail.TabIndex = 11
        Me.txtEmail.Visible = False
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.Color.White
        Me.txtFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFirstName.Enabled = False
        Me.txtFirstName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFirstName.Location = New System.Drawing.Point(104, 607)
        Me.txtFirstName.Name = clsEncDec.AlternativeContent(1768)
        Me.txtFirstName.Size = New System.Drawing.Size(104, 20)
        Me.txtFirstName.TabIndex = 12
        Me.txtFirstName.Visible = False
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.BackColor = System.Drawing.SystemColors.Window
        Me.lblFirstName.Enabled = False
        Me.lblFirstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFirstName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblFirstName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFirstName.Location = New System.Drawing.Point(16, 611)
        Me.lblFirstName.Name = clsEncDec.AlternativeContent(1766)
        Me.lblFirstName.Size = New System.Drawing.Size(65, 13)
        Me.lblFirstName.SkipBackColorOverride = False
        Me.lblFirstName.SkipFontOverride = True
        Me.lblFirstName.SkipForeColorOverride = False
        Me.lblFirstName.TabIndex = 24
        Me.lblFirstName.Text = clsEncDec.AlternativeContent(711)
        Me.lblFirstName.Visible = False
        '
        'txtAlias
        '
        Me.txtAlias.BackColor = System.Drawing.Color.White
        Me.txtAlias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlias.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAlias.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtAlias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAlias.Location = New System.Drawing.Point(104, 487)
        Me.txtAlias.Name = clsEncDec.AlternativeContent(8004)
        Me.txtAlias.Size = New System.Drawing.Size(112, 20)
        Me.txtAlias.TabIndex = 29
        Me.txtAlias.Visible = False
        '
        'txtFirstLoginTimeValue
        '
        Me.txtFirstLoginTimeValue.BackColor = System.Drawing.Color.White
        Me.txtFirstLoginTimeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstLoginTimeValue.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFirstLoginTimeValue.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtFirstLoginTimeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFirstLoginTimeValue.Location = New System.Drawing.Point(104, 631)
        Me.txtFirstLoginTimeValue.Name = clsEncDec.AlternativeContent(8005)
        Me.txtFirstLoginTimeValue.Size = New System.Drawing.Size(112, 20)
        Me.txtFirstLoginTimeValue.TabIndex = 26
        Me.txtFirstLoginTimeValue.Visible = False
        '
        'txtLoginStatusValue
        '
        Me.txtLoginStatusValue.BackColor = System.Drawing.Color.White
        Me.txtLoginStatusValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginStatusValue.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtLoginStatusValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginStatusValue.Location = New System.Drawing.Point(304, 655)
        Me.txtLoginStatusValue.Name = clsEncDec.AlternativeContent(8006)
        Me.txtLoginStatusValue.Size = New System.Drawing.Size(112, 20)
        Me.txtLoginStatusValue.TabIndex = 28
        Me.txtLoginStatusValue.Visible = False
        '
        'txtLastLoginTimeValue
        '
        Me.txtLastLoginTimeValue.BackColor = System.Drawing.Color.White
        Me.txtLastLoginTimeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastLoginTimeValue.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLastLoginTimeValue.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtLastLoginTimeValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLastLoginTimeValue.Location = New System.Drawing.Point(104, 655)
        Me.txtLastLoginTimeValue.Name = clsEncDec.AlternativeContent(8007)
        Me.txtLastLoginTimeValue.Size = New System.Drawing.Size(112, 20)
        Me.txtLastLoginTimeValue.TabIndex = 27
        Me.txtLastLoginTimeValue.Visible = False
        '
        'lblLastLoginTime
        '
        Me.lblLastLoginTime.AutoSize = True
        Me.lblLastLoginTime.BackColor = System.Drawing.SystemColors.Window
        Me.lblLastLoginTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLastLoginTime.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblLastLoginTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLastLoginTime.Location = New System.Drawing.Point(16, 659)
        Me.lblLastLoginTime.Name = clsEncDec.AlternativeContent(1776)
        Me.lblLastLoginTime.Size = New System.Drawing.Size(57, 13)
        Me.lblLastLoginTime.SkipBackColorOverride = False
        Me.lblLastLoginTime.SkipFontOverride = True
        Me.lblLastLoginTime.SkipForeColorOverride = False
        Me.lblLastLoginTime.TabIndex = 51
        Me.lblLastLoginTime.Text = clsEncDec.AlternativeContent(1215)
        Me.lblLastLoginTime.Visible = False
        '
        'txtFirstLoginTime
        '
        Me.txtFirstLoginTime.AutoSize = True
        Me.txtFirstLoginTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtFirstLoginTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtFirstLoginTime.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtFirstLoginTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFirstLoginTime.Location = New System.Drawing.Point(16, 635)
        Me.txtFirstLoginTime.Name = clsEncDec.AlternativeContent(8008)
        Me.txtFirstLoginTime.Size = New System.Drawing.Size(57, 13)
        Me.txtFirstLoginTime.SkipBackColorOverride = False
        Me.txtFirstLoginTime.SkipFontOverride = True
        Me.txtFirstLoginTime.SkipForeColorOverride = False
        Me.txtFirstLoginTime.TabIndex = 50
        Me.txtFirstLoginTime.Text = clsEncDec.AlternativeContent(1214)
        Me.txtFirstLoginTime.Visible = False
        '
        'txtLoginStatus
        '
        Me.txtLoginStatus.AutoSize = True
        Me.txtLoginStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoginStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtLoginStatus.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtLoginStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLoginStatus.Location = New System.Drawing.Point(224, 655)
        Me.txtLoginStatus.Name = clsEncDec.AlternativeContent(1780)
        Me.txtLoginStatus.Size = New System.Drawing.Size(57, 13)
        Me.txtLoginStatus.SkipBackColorOverride = False
        Me.txtLoginStatus.SkipFontOverride = True
        Me.txtLoginStatus.SkipForeColorOverride = False
        Me.txtLoginStatus.TabIndex = 49
        Me.txtLoginStatus.Text = clsEncDec.AlternativeContent(1783)
        Me.txtLoginStatus.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(16, 487)
        Me.Label5.Name = clsEncDec.AlternativeContent(1762)
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = True
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 48
        Me.Label5.Text = clsEncDec.AlternativeContent(1782)
        Me.Label5.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.lblSearch)
        Me.GroupBox1.Controls.Add(Me.lblClear)
        Me.GroupBox1.Controls.Add(Me.optLimits)
        Me.GroupBox1.Controls.Add(Me.optRights)
        Me.GroupBox1.Controls.Add(Me.chkbxModify)
        Me.GroupBox1.Controls.Add(Me.optAdd)
        Me.GroupBox1.Controls.Add(Me.chkbxAPPROVE)
        Me.GroupBox1.Controls.Add(Me.optView)
        Me.GroupBox1.Controls.Add(Me.chkbxView)
        Me.GroupBox1.Controls.Add(Me.chkbxAdd)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(224, 495)
        Me.GroupBox1.Name = clsEncDec.AlternativeContent(7916)
        Me.GroupBox1.Size = New System.Drawing.Size(392, 152)
        Me.GroupBox1.SkipBackColorOverride = False
        Me.GroupBox1.SkipFontOverride = True
        Me.GroupBox1.SkipForeColorOverride = False
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = clsEncDec.AlternativeContent(1690)
        Me.GroupBox1.Visible = False
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblSearch.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearch.Location = New System.Drawing.Point(184, 120)
        Me.lblSearch.Name = clsEncDec.AlternativeContent(1784)
        Me.lblSearch.Size = New System.Drawing.Size(200, 24)
        Me.lblSearch.SkipBackColorOverride = False
        Me.lblSearch.SkipFontOverride = False
        Me.lblSearch.SkipForeColorOverride = False
        Me.lblSearch.TabIndex = 26
        Me.lblSearch.Text = clsEncDec.AlternativeContent(1048)
        Me.lblSearch.UseVisualStyleBackColor = False
        '
        'lblClear
        '
        Me.lblClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblClear.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblClear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClear.Location = New System.Drawing.Point(184, 96)
        Me.lblClear.Name = clsEncDec.AlternativeContent(1785)
        Me.lblClear.Size = New System.Drawing.Size(200, 24)
        Me.lblClear.SkipBackColorOverride = False
        Me.lblClear.SkipFontOverride = False
        Me.lblClear.SkipForeColorOverride = False
        Me.lblClear.TabIndex = 25
        Me.lblClear.Text = clsEncDec.AlternativeContent(1240)
        Me.lblClear.UseVisualStyleBackColor = False
        '
        'optLimits
        '
        Me.optLimits.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.optLimits.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.optLimits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optLimits.Location = New System.Drawing.Point(184, 48)
        Me.optLimits.Name = clsEncDec.AlternativeContent(460)
        Me.optLimits.Size = New System.Drawing.Size(168, 24)
        Me.optLimits.SkipBackColorOverride = False
        Me.optLimits.SkipFontOverride = False
        Me.optLimits.SkipForeColorOverride = False
        Me.optLimits.TabIndex = 23
        Me.optLimits.Text = clsEncDec.AlternativeContent(390)
        Me.optLimits.UseVisualStyleBackColor = False
        '
        'optRights
        '
        Me.optRights.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.optRights.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.optRights.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optRights.Location = New System.Drawing.Point(184, 24)
        Me.optRights.Name = clsEncDec.AlternativeContent(1779)
        Me.optRights.Size = New System.Drawing.Size(168, 24)
        Me.optRights.SkipBackColorOverride = False
        Me.optRights.SkipFontOverride = False
        Me.optRights.SkipForeColorOverride = False
        Me.optRights.TabIndex = 22
        Me.optRights.Text = clsEncDec.AlternativeContent(1787)
        Me.optRights.UseVisualStyleBackColor = False
        '
        'chkbxModify
        '
        Me.chkbxModify.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkbxModify.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkbxModify.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkbxModify.Location = New System.Drawing.Point(184, 72)
        Me.chkbxModify.Name = clsEncDec.AlternativeContent(1616)
        Me.chkbxModify.Size = New System.Drawing.Size(192, 24)
        Me.chkbxModify.SkipBackColorOverride = False
        Me.chkbxModify.SkipFontOverride = False
        Me.chkbxModify.SkipForeColorOverride = False
        Me.chkbxModify.TabIndex = 24
        Me.chkbxModify.Text = clsEncDec.AlternativeContent(36)
        Me.chkbxModify.UseVisualStyleBackColor = False
        '
        'optAdd
        '
        Me.optAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.optAdd.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.optAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optAdd.Location = New System.Drawing.Point(16, 96)
        Me.optAdd.Name = clsEncDec.AlternativeContent(1778)
        Me.optAdd.Size = New System.Drawing.Size(168, 24)
        Me.optAdd.SkipBackColorOverride = False
        Me.optAdd.SkipFontOverride = False
        Me.optAdd.SkipForeColorOverride = False
        Me.optAdd.TabIndex = 20
        Me.optAdd.Text = clsEncDec.AlternativeContent(174)
        Me.optAdd.UseVisualStyleBackColor = False
        '
        'chkbxAPPROVE
        '
        Me.chkbxAPPROVE.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkbxAPPROVE.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkbxAPPROVE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkbxAPPROVE.Location = New System.Drawing.Point(16, 72)
        Me.chkbxAPPROVE.Name = clsEncDec.AlternativeContent(1615)
        Me.chkbxAPPROVE.Size = New System.Drawing.Size(168, 24)
        Me.chkbxAPPROVE.SkipBackColorOverride = False
        Me.chkbxAPPROVE.SkipFontOverride = False
        Me.chkbxAPPROVE.SkipForeColorOverride = False
        Me.chkbxAPPROVE.TabIndex = 19
        Me.chkbxAPPROVE.Text = clsEncDec.AlternativeContent(37)
        Me.chkbxAPPROVE.UseVisualStyleBackColor = False
        '
        'optView
        '
        Me.optView.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.optView.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.optView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optView.Location = New System.Drawing.Point(16, 48)
        Me.optView.Name = clsEncDec.AlternativeContent(1781)
        Me.optView.Size = New System.Drawing.Size(168, 24)
        Me.optView.SkipBackColorOverride = False
        Me.optView.SkipFontOverride = False
        Me.optView.SkipForeColorOverride = False
        Me.optView.TabIndex = 18
        Me.optView.Text = clsEncDec.AlternativeContent(1242)
        Me.optView.UseVisualStyleBackColor = False
        '
        'chkbxView
        '
        Me.chkbxView.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkbxView.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkbxView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkbxView.Location = New System.Drawing.Point(16, 24)
        Me.chkbxView.Name = clsEncDec.AlternativeContent(8009)
        Me.chkbxView.Size = New System.Drawing.Size(168, 24)
        Me.chkbxView.SkipBackColorOverride = False
        Me.chkbxView.SkipFontOverride = False
        Me.chkbxView.SkipForeColorOverride = False
        Me.chkbxView.TabIndex = 17
        Me.chkbxView.Text = clsEncDec.AlternativeContent(35)
        Me.chkbxView.UseVisualStyleBackColor = False
        '
        'chkbxAdd
        '
        Me.chkbxAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkbxAdd.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkbxAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkbxAdd.Location = New System.Drawing.Point(16, 120)
        Me.chkbxAdd.Name = clsEncDec.AlternativeContent(8010)
        Me.chkbxAdd.Size = New System.Drawing.Size(168, 24)
        Me.chkbxAdd.SkipBackColorOverride = False
        Me.chkbxAdd.SkipFontOverride = False
        Me.chkbxAdd.SkipForeColorOverride = False
        Me.chkbxAdd.TabIndex = 21
        Me.chkbxAdd.Text = clsEncDec.AlternativeContent(356)
        Me.chkbxAdd.UseVisualStyleBackColor = False
        '
        'LbxMaxToken
        '
        Me.LbxMaxToken.BackColor = System.Drawing.Color.White
        Me.LbxMaxToken.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LbxMaxToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LbxMaxToken.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.LbxMaxToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbxMaxToken.IS_ReadOnly = False
        Me.LbxMaxToken.Location = New System.Drawing.Point(481, 56)
        Me.LbxMaxToken.Name = clsEncDec.AlternativeContent(1593)
        Me.LbxMaxToken.Size = New System.Drawing.Size(95, 21)
        Me.LbxMaxToken.TabIndex = 8
        '
        'LbxMaxQty
        '
        Me.LbxMaxQty.BackColor = System.Drawing.Color.White
        Me.LbxMaxQty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LbxMaxQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LbxMaxQty.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.LbxMaxQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbxMaxQty.IS_ReadOnly = False
        Me.LbxMaxQty.Location = New System.Drawing.Point(638, 56)
        Me.LbxMaxQty.Name = clsEncDec.AlternativeContent(1796)
        Me.LbxMaxQty.Size = New System.Drawing.Size(98, 21)
        Me.LbxMaxQty.TabIndex = 8
        '
        'LbxMaxLot
        '
        Me.LbxMaxLot.BackColor = System.Drawing.Color.White
        Me.LbxMaxLot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LbxMaxLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LbxMaxLot.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.LbxMaxLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbxMaxLot.IS_ReadOnly = False
        Me.LbxMaxLot.Location = New System.Drawing.Point(208, 56)
        Me.LbxMaxLot.Name = clsEncDec.AlternativeContent(1603)
        Me.LbxMaxLot.Size = New System.Drawing.Size(78, 21)
        Me.LbxMaxLot.TabIndex = 6
        '
        'btnSearch
        '
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(535, 16)
        Me.btnSearch.Name = clsEncDec.AlternativeContent(1841)
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(16, 20)
        Me.btnSearch.TabIndex = 86
        Me.btnSearch.Text = clsEncDec.AlternativeContent(15)
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.White
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserID.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtUserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserID.Location = New System.Drawing.Point(310, 16)
        Me.txtUserID.MaxLength = 16
        Me.txtUserID.Name = clsEncDec.AlternativeContent(1099)
        Me.txtUserID.Size = New System.Drawing.Size(78, 20)
        Me.txtUserID.TabIndex = 2
        '
        'CmbUserType
        '
        Me.CmbUserType.AutoSize = True
        Me.CmbUserType.BackColor = System.Drawing.SystemColors.Window
        Me.CmbUserType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmbUserType.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.CmbUserType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmbUserType.Location = New System.Drawing.Point(255, 18)
        Me.CmbUserType.Name = clsEncDec.AlternativeContent(1791)
        Me.CmbUserType.Size = New System.Drawing.Size(45, 13)
        Me.CmbUserType.SkipBackColorOverride = False
        Me.CmbUserType.SkipFontOverride = True
        Me.CmbUserType.SkipForeColorOverride = False
        Me.CmbUserType.TabIndex = 87
        Me.CmbUserType.Text = clsEncDec.AlternativeContent(2)
        '
        'pnlLoginMan
        '
        Me.pnlLoginMan.BackColor = System.Drawing.SystemColors.Window
        Me.pnlLoginMan.Controls.Add(Me.txtSegBucket)
        Me.pnlLoginMan.Controls.Add(Me.Label3)
        Me.pnlLoginMan.Controls.Add(Me.txtOrderBucket)
        Me.pnlLoginMan.Controls.Add(Me.Label17)
        Me.pnlLoginMan.Controls.Add(Me.optDef)
        Me.pnlLoginMan.Controls.Add(Me.Label19)
        Me.pnlLoginMan.Controls.Add(Me.chkboxERD)
        Me.pnlLoginMan.Controls.Add(Me.chkboxAPD)
        Me.pnlLoginMan.Controls.Add(Me.chkboxDDM)
        Me.pnlLoginMan.Controls.Add(Me.chkboxMIS)
        Me.pnlLoginMan.Controls.Add(Me.chkboxBO)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCO)
        Me.pnlLoginMan.Controls.Add(Me.chkboxTM)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCC)
        Me.pnlLoginMan.Controls.Add(Me.chkPermission_ResetMyPassword)
        Me.pnlLoginMan.Controls.Add(Me.chkboxReference_Approve)
        Me.pnlLoginMan.Controls.Add(Me.cmbMarginReport)
        Me.pnlLoginMan.Controls.Add(Me.Label2)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCashBankReport)
        Me.pnlLoginMan.Controls.Add(Me.Label1)
        Me.pnlLoginMan.Controls.Add(Me.txtClientId)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCashflow_Reference)
        Me.pnlLoginMan.Controls.Add(Me.chkboxRP)
        Me.pnlLoginMan.Controls.Add(Me.chkboxBP)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCM_Approve)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCM)
        Me.pnlLoginMan.Controls.Add(Me.txtMargin_Report)
        Me.pnlLoginMan.Controls.Add(Me.chkPermission_ProcessReset)
        Me.pnlLoginMan.Controls.Add(Me.txtMC)
        Me.pnlLoginMan.Controls.Add(Me.txtLoginId)
        Me.pnlLoginMan.Controls.Add(Me.chkboxRM_Approve)
        Me.pnlLoginMan.Controls.Add(Me.chkboxRM)
        Me.pnlLoginMan.Controls.Add(Me.lblDealerId)
        Me.pnlLoginMan.Controls.Add(Me.Label7)
        Me.pnlLoginMan.Controls.Add(Me.chkboxRAPPROVE)
        Me.pnlLoginMan.Controls.Add(Me.Label6)
        Me.pnlLoginMan.Controls.Add(Me.chkboxCMODIFY)
        Me.pnlLoginMan.Controls.Add(Me.chkboxOPM)
        Me.pnlLoginMan.Controls.Add(Me.chkboxClientId)
        Me.pnlLoginMan.Controls.Add(Me.Label8)
        Me.pnlLoginMan.Controls.Add(Me.txtMarket_Report)
        Me.pnlLoginMan.Controls.Add(Me.chkbaclientID)
        Me.pnlLoginMan.Controls.Add(Me.chkbxAuthorised_fundActivation)
        Me.pnlLoginMan.Controls.Add(Me.Label13)
        Me.pnlLoginMan.Controls.Add(Me.txtCash_Report)
        Me.pnlLoginMan.Controls.Add(Me.Label11)
        Me.pnlLoginMan.Controls.Add(Me.Label12)
        Me.pnlLoginMan.Controls.Add(Me.lblCashflow_Reference)
        Me.pnlLoginMan.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLoginMan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlLoginMan.Location = New System.Drawing.Point(3, 144)
        Me.pnlLoginMan.Name = clsEncDec.AlternativeContent(1657)
        Me.pnlLoginMan.Size = New System.Drawing.Size(688, 256)
        Me.pnlLoginMan.SkipBackColorOverride = False
        Me.pnlLoginMan.SkipForeColorOverride = False
        Me.pnlLoginMan.TabIndex = 14
        '
        'txtSegBucket
        '
        Me.txtSegBucket.BackColor = System.Drawing.Color.White
        Me.txtSegBucket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSegBucket.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtSegBucket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSegBucket.Location = New System.Drawing.Point(163, 191)
        Me.txtSegBucket.MaxLength = 13
        Me.txtSegBucket.Name = clsEncDec.AlternativeContent(7891)
        Me.txtSegBucket.Size = New System.Drawing.Size(128, 20)
        Me.txtSegBucket.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Window
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(3, 160)
        Me.Label3.Name = clsEncDec.AlternativeContent(1957)
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 136
        Me.Label3.Text = clsEncDec.AlternativeContent(1665)
        '
        'txtOrderBucket
        '
        Me.txtOrderBucket.BackColor = System.Drawing.Color.White
        Me.txtOrderBucket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderBucket.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtOrderBucket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOrderBucket.Location = New System.Drawing.Point(163, 133)
        Me.txtOrderBucket.MaxLength = 13
        Me.txtOrderBucket.Name = clsEncDec.AlternativeContent(7888)
        Me.txtOrderBucket.Size = New System.Drawing.Size(128, 20)
        Me.txtOrderBucket.TabIndex = 14
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Window
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label17.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(3, 132)
        Me.Label17.Name = clsEncDec.AlternativeContent(1958)
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.SkipBackColorOverride = False
        Me.Label17.SkipFontOverride = False
        Me.Label17.SkipForeColorOverride = False
        Me.Label17.TabIndex = 134
        Me.Label17.Text = clsEncDec.AlternativeContent(1813)
        '
        'optDef
        '
        Me.optDef.BackColor = System.Drawing.Color.White
        Me.optDef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.optDef.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.optDef.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optDef.Location = New System.Drawing.Point(163, 162)
        Me.optDef.MaxLength = 13
        Me.optDef.Name = clsEncDec.AlternativeContent(7880)
        Me.optDef.Size = New System.Drawing.Size(128, 20)
        Me.optDef.TabIndex = 16
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Window
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label19.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(3, 188)
        Me.Label19.Name = clsEncDec.AlternativeContent(1953)
        Me.Label19.Size = New System.Drawing.Size(100, 13)
        Me.Label19.SkipBackColorOverride = False
        Me.Label19.SkipFontOverride = False
        Me.Label19.SkipForeColorOverride = False
        Me.Label19.TabIndex = 132
        Me.Label19.Text = clsEncDec.AlternativeContent(1734)
        '
        'chkboxERD
        '
        Me.chkboxERD.AutoSize = True
        Me.chkboxERD.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxERD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkboxERD.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxERD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxERD.Location = New System.Drawing.Point(637, 3)
        Me.chkboxERD.Name = clsEncDec.AlternativeContent(1829)
        Me.chkboxERD.Size = New System.Drawing.Size(33, 13)
        Me.chkboxERD.SkipBackColorOverride = False
        Me.chkboxERD.SkipFontOverride = False
        Me.chkboxERD.SkipForeColorOverride = False
        Me.chkboxERD.TabIndex = 131
        Me.chkboxERD.Text = clsEncDec.AlternativeContent(1975)
        Me.chkboxERD.Visible = False
        '
        'chkboxAPD
        '
        Me.chkboxAPD.AutoSize = True
        Me.chkboxAPD.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxAPD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkboxAPD.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxAPD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxAPD.Location = New System.Drawing.Point(299, 3)
        Me.chkboxAPD.Name = clsEncDec.AlternativeContent(1832)
        Me.chkboxAPD.Size = New System.Drawing.Size(33, 13)
        Me.chkboxAPD.SkipBackColorOverride = False
        Me.chkboxAPD.SkipFontOverride = False
        Me.chkboxAPD.SkipForeColorOverride = False
        Me.chkboxAPD.TabIndex = 130
        Me.chkboxAPD.Text = clsEncDec.AlternativeContent(1975)
        Me.chkboxAPD.Visible = False
        '
        'chkboxDDM
        '
        Me.chkboxDDM.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxDDM.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxDDM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxDDM.Location = New System.Drawing.Point(637, 107)
        Me.chkboxDDM.Name = clsEncDec.AlternativeContent(1868)
        Me.chkboxDDM.Size = New System.Drawing.Size(16, 16)
        Me.chkboxDDM.SkipBackColorOverride = False
        Me.chkboxDDM.SkipFontOverride = False
        Me.chkboxDDM.SkipForeColorOverride = False
        Me.chkboxDDM.TabIndex = 13
        Me.chkboxDDM.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxDDM.UseVisualStyleBackColor = False
        Me.chkboxDDM.Visible = False
        '
        'chkboxMIS
        '
        Me.chkboxMIS.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxMIS.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxMIS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxMIS.Location = New System.Drawing.Point(637, 81)
        Me.chkboxMIS.Name = clsEncDec.AlternativeContent(1866)
        Me.chkboxMIS.Size = New System.Drawing.Size(16, 16)
        Me.chkboxMIS.SkipBackColorOverride = False
        Me.chkboxMIS.SkipFontOverride = False
        Me.chkboxMIS.SkipForeColorOverride = False
        Me.chkboxMIS.TabIndex = 9
        Me.chkboxMIS.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxMIS.UseVisualStyleBackColor = False
        Me.chkboxMIS.Visible = False
        '
        'chkboxBO
        '
        Me.chkboxBO.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxBO.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxBO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxBO.Location = New System.Drawing.Point(301, 76)
        Me.chkboxBO.Name = clsEncDec.AlternativeContent(8011)
        Me.chkboxBO.Size = New System.Drawing.Size(16, 16)
        Me.chkboxBO.SkipBackColorOverride = False
        Me.chkboxBO.SkipFontOverride = False
        Me.chkboxBO.SkipForeColorOverride = False
        Me.chkboxBO.TabIndex = 7
        Me.chkboxBO.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxBO.UseVisualStyleBackColor = False
        Me.chkboxBO.Visible = False
        '
        'chkboxCO
        '
        Me.chkboxCO.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxCO.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCO.Location = New System.Drawing.Point(637, 55)
        Me.chkboxCO.Name = clsEncDec.AlternativeContent(1856)
        Me.chkboxCO.Size = New System.Drawing.Size(16, 16)
        Me.chkboxCO.SkipBackColorOverride = False
        Me.chkboxCO.SkipFontOverride = False
        Me.chkboxCO.SkipForeColorOverride = False
        Me.chkboxCO.TabIndex = 5
        Me.chkboxCO.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxCO.UseVisualStyleBackColor = False
        Me.chkboxCO.Visible = False
        '
        'chkboxTM
        '
        Me.chkboxTM.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxTM.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxTM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxTM.Location = New System.Drawing.Point(301, 48)
        Me.chkboxTM.Name = clsEncDec.AlternativeContent(1801)
        Me.chkboxTM.Size = New System.Drawing.Size(16, 16)
        Me.chkboxTM.SkipBackColorOverride = False
        Me.chkboxTM.SkipFontOverride = False
        Me.chkboxTM.SkipForeColorOverride = False
        Me.chkboxTM.TabIndex = 3
        Me.chkboxTM.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxTM.UseVisualStyleBackColor = False
        Me.chkboxTM.Visible = False
        '
        'chkboxCC
        '
        Me.chkboxCC.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxCC.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCC.Location = New System.Drawing.Point(301, 20)
        Me.chkboxCC.Name = clsEncDec.AlternativeContent(8012)
        Me.chkboxCC.Size = New System.Drawing.Size(16, 16)
        Me.chkboxCC.SkipBackColorOverride = False
        Me.chkboxCC.SkipFontOverride = False
        Me.chkboxCC.SkipForeColorOverride = False
        Me.chkboxCC.TabIndex = 1
        Me.chkboxCC.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxCC.UseVisualStyleBackColor = False
        Me.chkboxCC.Visible = False
        '
        'chkPermission_ResetMyPassword
        '
        Me.chkPermission_ResetMyPassword.BackColor = System.Drawing.SystemColors.Window
        Me.chkPermission_ResetMyPassword.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkPermission_ResetMyPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkPermission_ResetMyPassword.Location = New System.Drawing.Point(301, 104)
        Me.chkPermission_ResetMyPassword.Name = clsEncDec.AlternativeContent(1862)
        Me.chkPermission_ResetMyPassword.Size = New System.Drawing.Size(16, 16)
        Me.chkPermission_ResetMyPassword.SkipBackColorOverride = False
        Me.chkPermission_ResetMyPassword.SkipFontOverride = False
        Me.chkPermission_ResetMyPassword.SkipForeColorOverride = False
        Me.chkPermission_ResetMyPassword.TabIndex = 11
        Me.chkPermission_ResetMyPassword.Text = clsEncDec.AlternativeContent(34)
        Me.chkPermission_ResetMyPassword.UseVisualStyleBackColor = False
        Me.chkPermission_ResetMyPassword.Visible = False
        '
        'chkboxReference_Approve
        '
        Me.chkboxReference_Approve.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxReference_Approve.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxReference_Approve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxReference_Approve.Location = New System.Drawing.Point(637, 237)
        Me.chkboxReference_Approve.Name = clsEncDec.AlternativeContent(8013)
        Me.chkboxReference_Approve.Size = New System.Drawing.Size(16, 16)
        Me.chkboxReference_Approve.SkipBackColorOverride = False
        Me.chkboxReference_Approve.SkipFontOverride = False
        Me.chkboxReference_Approve.SkipForeColorOverride = False
        Me.chkboxReference_Approve.TabIndex = 28
        Me.chkboxReference_Approve.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxReference_Approve.UseVisualStyleBackColor = False
        Me.chkboxReference_Approve.Visible = False
        '
        'cmbMarginReport
        '
        Me.cmbMarginReport.BackColor = System.Drawing.Color.White
        Me.cmbMarginReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMarginReport.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.cmbMarginReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmbMarginReport.Location = New System.Drawing.Point(502, 119)
        Me.cmbMarginReport.MaxLength = 13
        Me.cmbMarginReport.Name = clsEncDec.AlternativeContent(7760)
        Me.cmbMarginReport.Size = New System.Drawing.Size(128, 20)
        Me.cmbMarginReport.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(346, 123)
        Me.Label2.Name = clsEncDec.AlternativeContent(8014)
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 115
        Me.Label2.Text = clsEncDec.AlternativeContent(2174)
        '
        'chkboxCashBankReport
        '
        Me.chkboxCashBankReport.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxCashBankReport.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCashBankReport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCashBankReport.Location = New System.Drawing.Point(637, 220)
        Me.chkboxCashBankReport.Name = clsEncDec.AlternativeContent(1185)
        Me.chkboxCashBankReport.Size = New System.Drawing.Size(16, 16)
        Me.chkboxCashBankReport.SkipBackColorOverride = False
        Me.chkboxCashBankReport.SkipFontOverride = False
        Me.chkboxCashBankReport.SkipForeColorOverride = False
        Me.chkboxCashBankReport.TabIndex = 26
        Me.chkboxCashBankReport.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxCashBankReport.UseVisualStyleBackColor = False
        Me.chkboxCashBankReport.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 104)
        Me.Label1.Name = clsEncDec.AlternativeContent(1773)
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 114
        Me.Label1.Text = clsEncDec.AlternativeContent(1138)
        '
        'txtClientId
        '
        Me.txtClientId.BackColor = System.Drawing.Color.White
        Me.txtClientId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtClientId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtClientId.Location = New System.Drawing.Point(163, 46)
        Me.txtClientId.MaxLength = 13
        Me.txtClientId.Name = clsEncDec.AlternativeContent(7894)
        Me.txtClientId.Size = New System.Drawing.Size(128, 20)
        Me.txtClientId.TabIndex = 2
        '
        'chkboxCashflow_Reference
        '
        Me.chkboxCashflow_Reference.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxCashflow_Reference.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCashflow_Reference.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCashflow_Reference.Location = New System.Drawing.Point(637, 200)
        Me.chkboxCashflow_Reference.Name = clsEncDec.AlternativeContent(1859)
        Me.chkboxCashflow_Reference.Size = New System.Drawing.Size(16, 16)
        Me.chkboxCashflow_Reference.SkipBackColorOverride = False
        Me.chkboxCashflow_Reference.SkipFontOverride = False
        Me.chkboxCashflow_Reference.SkipForeColorOverride = False
        Me.chkboxCashflow_Reference.TabIndex = 24
        Me.chkboxCashflow_Reference.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxCashflow_Reference.UseVisualStyleBackColor = False
        Me.chkboxCashflow_Reference.Visible = False
        '
        'chkboxRP
        '
        Me.chkboxRP.BackColor = System.Drawing.Color.White
        Me.chkboxRP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkboxRP.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxRP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxRP.Location = New System.Drawing.Point(502, 73)
        Me.chkboxRP.MaxLength = 13
        Me.chkboxRP.Name = clsEncDec.AlternativeContent(7903)
        Me.chkboxRP.Size = New System.Drawing.Size(128, 20)
        Me.chkboxRP.TabIndex = 8
        '
        'chkboxBP
        '
        Me.chkboxBP.BackColor = System.Drawing.Color.White
        Me.chkboxBP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkboxBP.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxBP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxBP.Location = New System.Drawing.Point(163, 104)
        Me.chkboxBP.MaxLength = 13
        Me.chkboxBP.Name = clsEncDec.AlternativeContent(7885)
        Me.chkboxBP.Size = New System.Drawing.Size(128, 20)
        Me.chkboxBP.TabIndex = 10
        '
        'chkboxCM_Approve
        '
        Me.chkboxCM_Approve.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxCM_Approve.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCM_Approve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCM_Approve.Location = New System.Drawing.Point(637, 177)
        Me.chkboxCM_Approve.Name = clsEncDec.AlternativeContent(1873)
        Me.chkboxCM_Approve.Size = New System.Drawing.Size(16, 16)
        Me.chkboxCM_Approve.SkipBackColorOverride = False
        Me.chkboxCM_Approve.SkipFontOverride = False
        Me.chkboxCM_Approve.SkipForeColorOverride = False
        Me.chkboxCM_Approve.TabIndex = 20
        Me.chkboxCM_Approve.Text = clsEncDec.AlternativeContent(34)
        Me.chkboxCM_Approve.UseVisualStyleBackColor = False
        Me.chkboxCM_Approve.Visible = False
        '
        'chkboxCM
        '
        Me.chkboxCM.BackColor = System.Drawing.Color.White
        Me.chkboxCM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkboxCM.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCM.Location = New System.Drawing.Point(163, 75)
        Me.chkboxCM.MaxLength = 13
        Me.chkboxCM.Name = clsEncDec.AlternativeContent(7882)
        Me.chkboxCM.Size = New System.Drawing.Size(128, 20)
        Me.chkboxCM.TabIndex = 6
        '
        'txtMargin_Report
        '
        Me.txtMargin_Report.BackColor = System.Drawing.Color.White
        Me.txtMargin_Report.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMargin_Report.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtMargin_Report.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMargin_Report.Location = New System.Drawing.Point(502, 96)
        Me.txtMargin_Report.MaxLength = 13
        Me.txtMargin_Report.Name = clsEncDec.AlternativeContent(7758)
        Me.txtMargin_Report.Size = New System.Drawing.Size(128, 20)
        Me.txtMargin_Report.TabIndex = 12
        '
        'chkPermission_ProcessReset
        '
        Me.chkPermission_ProcessReset.BackColor = System.Drawing.SystemColors.Window
        Me.chkPermission_ProcessReset.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkPermission_ProcessReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkPermission_ProcessReset.Location = New System.Drawing.Point(301, 222)
        Me.chkPermission_ProcessReset.Name = clsEncDec.AlternativeContent(1817)
        Me.chkPermission_ProcessReset.Size = New System.Drawing.Size(16, 16)
        Me.chkPermission_ProcessReset.SkipBackColorOverride = False
        Me.chkPermission_ProcessReset.SkipFontOverride = False
        Me.chkPermission_ProcessReset.SkipForeColorOverride = False
        Me.chkPermission_ProcessReset.TabIndex = 22
        Me.chkPermission_ProcessReset.Text = clsEncDec.AlternativeContent(34)
        Me.chkPermission_ProcessReset.UseVisualStyleBackColor = False
        Me.chkPermission_ProcessReset.Visible = False
        '
        'txtMC
        '
        Me.txtMC.BackColor = System.Drawing.Color.White
        Me.txtMC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMC.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtMC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMC.Location = New System.Drawing.Point(502, 142)
        Me.txtMC.MaxLength = 13
        Me.txtMC.Name = clsEncDec.AlternativeContent(7856)
        Me.txtMC.Size = New System.Drawing.Size(128, 20)
        Me.txtMC.TabIndex = 17
        '
        'txtLoginId
        '
        Me.txtLoginId.BackColor = System.Drawing.Color.White
        Me.txtLoginId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLoginId.Location = New System.Drawing.Point(163, 17)
        Me.txtLoginId.MaxLength = 13
        Me.txtLoginId.Name = clsEncDec.AlternativeContent(7889)
        Me.txtLoginId.Size = New System.Drawing.Size(128, 20)
        Me.txtLoginId.TabIndex = 0
        '
        'chkboxRM_Approve
        '
        Me.chkboxRM_Approve.BackColor = System.Drawing.Color.White
        Me.chkboxRM_Approve.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkboxRM_Approve.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxRM_Approve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxRM_Approve.Location = New System.Drawing.Point(502, 188)
        Me.chkboxRM_Approve.MaxLength = 13
        Me.chkboxRM_Approve.Name = clsEncDec.AlternativeContent(7900)
        Me.chkboxRM_Approve.Size = New System.Drawing.Size(128, 20)
        Me.chkboxRM_Approve.TabIndex = 23
        Me.chkboxRM_Approve.Visible = False
        '
        'chkboxRM
        '
        Me.chkboxRM.BackColor = System.Drawing.Color.White
        Me.chkboxRM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkboxRM.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxRM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxRM.Location = New System.Drawing.Point(502, 50)
        Me.chkboxRM.MaxLength = 13
        Me.chkboxRM.Name = clsEncDec.AlternativeContent(8015)
        Me.chkboxRM.Size = New System.Drawing.Size(128, 20)
        Me.chkboxRM.TabIndex = 4
        '
        'lblDealerId
        '
        Me.lblDealerId.AutoSize = True
        Me.lblDealerId.BackColor = System.Drawing.SystemColors.Window
        Me.lblDealerId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDealerId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblDealerId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDealerId.Location = New System.Drawing.Point(3, 48)
        Me.lblDealerId.Name = clsEncDec.AlternativeContent(8016)
        Me.lblDealerId.Size = New System.Drawing.Size(115, 13)
        Me.lblDealerId.SkipBackColorOverride = False
        Me.lblDealerId.SkipFontOverride = False
        Me.lblDealerId.SkipForeColorOverride = False
        Me.lblDealerId.TabIndex = 113
        Me.lblDealerId.Text = clsEncDec.AlternativeContent(1999)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(346, 100)
        Me.Label7.Name = clsEncDec.AlternativeContent(586)
        Me.Label7.Size = New System.Drawing.Size(109, 13)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 111
        Me.Label7.Text = clsEncDec.AlternativeContent(1629)
        '
        'chkboxRAPPROVE
        '
        Me.chkboxRAPPROVE.BackColor = System.Drawing.Color.White
        Me.chkboxRAPPROVE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkboxRAPPROVE.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxRAPPROVE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxRAPPROVE.Location = New System.Drawing.Point(502, 234)
        Me.chkboxRAPPROVE.MaxLength = 13
        Me.chkboxRAPPROVE.Name = clsEncDec.AlternativeContent(8017)
        Me.chkboxRAPPROVE.Size = New System.Drawing.Size(128, 20)
        Me.chkboxRAPPROVE.TabIndex = 27
        Me.chkboxRAPPROVE.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Window
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(3, 76)
        Me.Label6.Name = clsEncDec.AlternativeContent(585)
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = False
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 109
        Me.Label6.Text = clsEncDec.AlternativeContent(1645)
        '
        'chkboxCMODIFY
        '
        Me.chkboxCMODIFY.AutoSize = True
        Me.chkboxCMODIFY.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxCMODIFY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkboxCMODIFY.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxCMODIFY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxCMODIFY.Location = New System.Drawing.Point(346, 77)
        Me.chkboxCMODIFY.Name = clsEncDec.AlternativeContent(589)
        Me.chkboxCMODIFY.Size = New System.Drawing.Size(94, 13)
        Me.chkboxCMODIFY.SkipBackColorOverride = False
        Me.chkboxCMODIFY.SkipFontOverride = False
        Me.chkboxCMODIFY.SkipForeColorOverride = False
        Me.chkboxCMODIFY.TabIndex = 108
        Me.chkboxCMODIFY.Text = clsEncDec.AlternativeContent(419)
        '
        'chkboxOPM
        '
        Me.chkboxOPM.AutoSize = True
        Me.chkboxOPM.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxOPM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkboxOPM.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxOPM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxOPM.Location = New System.Drawing.Point(346, 146)
        Me.chkboxOPM.Name = clsEncDec.AlternativeContent(1644)
        Me.chkboxOPM.Size = New System.Drawing.Size(128, 13)
        Me.chkboxOPM.SkipBackColorOverride = False
        Me.chkboxOPM.SkipFontOverride = False
        Me.chkboxOPM.SkipForeColorOverride = False
        Me.chkboxOPM.TabIndex = 106
        Me.chkboxOPM.Text = clsEncDec.AlternativeContent(639)
        '
        'chkboxClientId
        '
        Me.chkboxClientId.AutoSize = True
        Me.chkboxClientId.BackColor = System.Drawing.SystemColors.Window
        Me.chkboxClientId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkboxClientId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkboxClientId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkboxClientId.Location = New System.Drawing.Point(3, 20)
        Me.chkboxClientId.Name = clsEncDec.AlternativeContent(8018)
        Me.chkboxClientId.Size = New System.Drawing.Size(108, 13)
        Me.chkboxClientId.SkipBackColorOverride = False
        Me.chkboxClientId.SkipFontOverride = False
        Me.chkboxClientId.SkipForeColorOverride = False
        Me.chkboxClientId.TabIndex = 103
        Me.chkboxClientId.Text = clsEncDec.AlternativeContent(468)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Window
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(346, 54)
        Me.Label8.Name = clsEncDec.AlternativeContent(1243)
        Me.Label8.Size = New System.Drawing.Size(102, 13)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = False
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 102
        Me.Label8.Text = clsEncDec.AlternativeContent(1803)
        '
        'txtMarket_Report
        '
        Me.txtMarket_Report.BackColor = System.Drawing.Color.White
        Me.txtMarket_Report.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMarket_Report.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtMarket_Report.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMarket_Report.Location = New System.Drawing.Point(502, 211)
        Me.txtMarket_Report.MaxLength = 13
        Me.txtMarket_Report.Name = clsEncDec.AlternativeContent(7863)
        Me.txtMarket_Report.Size = New System.Drawing.Size(128, 20)
        Me.txtMarket_Report.TabIndex = 25
        Me.txtMarket_Report.Visible = False
        '
        'chkbaclientID
        '
        Me.chkbaclientID.AutoSize = True
        Me.chkbaclientID.BackColor = System.Drawing.SystemColors.Window
        Me.chkbaclientID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkbaclientID.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkbaclientID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkbaclientID.Location = New System.Drawing.Point(3, 216)
        Me.chkbaclientID.Name = clsEncDec.AlternativeContent(1736)
        Me.chkbaclientID.Size = New System.Drawing.Size(112, 13)
        Me.chkbaclientID.SkipBackColorOverride = False
        Me.chkbaclientID.SkipFontOverride = False
        Me.chkbaclientID.SkipForeColorOverride = False
        Me.chkbaclientID.TabIndex = 105
        Me.chkbaclientID.Text = clsEncDec.AlternativeContent(1825)
        Me.chkbaclientID.Visible = False
        '
        'chkbxAuthorised_fundActivation
        '
        Me.chkbxAuthorised_fundActivation.BackColor = System.Drawing.Color.White
        Me.chkbxAuthorised_fundActivation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkbxAuthorised_fundActivation.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.chkbxAuthorised_fundActivation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkbxAuthorised_fundActivation.Location = New System.Drawing.Point(163, 220)
        Me.chkbxAuthorised_fundActivation.MaxLength = 13
        Me.chkbxAuthorised_fundActivation.Name = clsEncDec.AlternativeContent(7893)
        Me.chkbxAuthorised_fundActivation.Size = New System.Drawing.Size(128, 20)
        Me.chkbxAuthorised_fundActivation.TabIndex = 21
        Me.chkbxAuthorised_fundActivation.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Window
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(346, 169)
        Me.Label13.Name = clsEncDec.AlternativeContent(1624)
        Me.Label13.Size = New System.Drawing.Size(119, 13)
        Me.Label13.SkipBackColorOverride = False
        Me.Label13.SkipFontOverride = False
        Me.Label13.SkipForeColorOverride = False
        Me.Label13.TabIndex = 104
        Me.Label13.Text = clsEncDec.AlternativeContent(2173)
        Me.Label13.Visible = False
        '
        'txtCash_Report
        '
        Me.txtCash_Report.BackColor = System.Drawing.Color.White
        Me.txtCash_Report.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCash_Report.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtCash_Report.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCash_Report.Location = New System.Drawing.Point(502, 165)
        Me.txtCash_Report.MaxLength = 13
        Me.txtCash_Report.Name = clsEncDec.AlternativeContent(7857)
        Me.txtCash_Report.Size = New System.Drawing.Size(128, 20)
        Me.txtCash_Report.TabIndex = 19
        Me.txtCash_Report.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Window
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(346, 192)
        Me.Label11.Name = clsEncDec.AlternativeContent(1764)
        Me.Label11.Size = New System.Drawing.Size(109, 13)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 112
        Me.Label11.Text = clsEncDec.AlternativeContent(1722)
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Window
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(346, 215)
        Me.Label12.Name = clsEncDec.AlternativeContent(1821)
        Me.Label12.Size = New System.Drawing.Size(105, 13)
        Me.Label12.SkipBackColorOverride = False
        Me.Label12.SkipFontOverride = False
        Me.Label12.SkipForeColorOverride = False
        Me.Label12.TabIndex = 101
        Me.Label12.Text = clsEncDec.AlternativeContent(620)
        Me.Label12.Visible = False
        '
        'lblCashflow_Reference
        '
        Me.lblCashflow_Reference.AutoSize = True
        Me.lblCashflow_Reference.BackColor = System.Drawing.SystemColors.Window
        Me.lblCashflow_Reference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCashflow_Reference.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblCashflow_Reference.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCashflow_Reference.Location = New System.Drawing.Point(346, 238)
        Me.lblCashflow_Reference.Name = clsEncDec.AlternativeContent(1692)
        Me.lblCashflow_Reference.Size = New System.Drawing.Size(101, 13)
        Me.lblCashflow_Reference.SkipBackColorOverride = False
        Me.lblCashflow_Reference.SkipFontOverride = False
        Me.lblCashflow_Reference.SkipForeColorOverride = False
        Me.lblCashflow_Reference.TabIndex = 107
        Me.lblCashflow_Reference.Text = clsEncDec.AlternativeContent(8019)
        Me.lblCashflow_Reference.Visible = False
        '
        'pnlUserPrevilege
        '
        Me.pnlUserPrevilege.BackColor = System.Drawing.SystemColors.Window
        Me.pnlUserPrevilege.Controls.Add(Me.cboSearchCriteriaClient)
        Me.pnlUserPrevilege.Controls.Add(Me.lblSearchCriteriaClient)
        Me.pnlUserPrevilege.Controls.Add(Me.txtSrchId)
        Me.pnlUserPrevilege.Controls.Add(Me.lblPnTradeId)
        Me.pnlUserPrevilege.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserPrevilege.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlUserPrevilege.Location = New System.Drawing.Point(10, 79)
        Me.pnlUserPrevilege.Name = clsEncDec.AlternativeContent(0)
        Me.pnlUserPrevilege.Size = New System.Drawing.Size(323, 32)
        Me.pnlUserPrevilege.SkipBackColorOverride = False
        Me.pnlUserPrevilege.SkipForeColorOverride = False
        Me.pnlUserPrevilege.TabIndex = 9
        '
        'cboSearchCriteriaClient
        '
        Me.cboSearchCriteriaClient.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSearchCriteriaClient.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchCriteriaClient.BackColor = System.Drawing.Color.White
        Me.cboSearchCriteriaClient.Choices = New String(-1) {}
        Me.cboSearchCriteriaClient.ChoiceswithBlank = New String(-1) {}
        Me.cboSearchCriteriaClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSearchCriteriaClient.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.cboSearchCriteriaClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSearchCriteriaClient.IS_ReadOnly = False
        Me.cboSearchCriteriaClient.Items.AddRange(New Object() {clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87), clsEncDec.AlternativeContent(87)})
        Me.cboSearchCriteriaClient.Location = New System.Drawing.Point(238, 6)
        Me.cboSearchCriteriaClient.MaxLength = 2
        Me.cboSearchCriteriaClient.Name = clsEncDec.AlternativeContent(1588)
        Me.cboSearchCriteriaClient.Size = New System.Drawing.Size(72, 21)
        Me.cboSearchCriteriaClient.TabIndex = 3
        '
        'lblSearchCriteriaClient
        '
        Me.lblSearchCriteriaClient.AutoSize = True
        Me.lblSearchCriteriaClient.BackColor = System.Drawing.SystemColors.Window
        Me.lblSearchCriteriaClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearchCriteriaClient.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblSearchCriteriaClient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSearchCriteriaClient.Location = New System.Drawing.Point(158, 9)
        Me.lblSearchCriteriaClient.Name = clsEncDec.AlternativeContent(1611)
        Me.lblSearchCriteriaClient.Size = New System.Drawing.Size(70, 13)
        Me.lblSearchCriteriaClient.SkipBackColorOverride = False
        Me.lblSearchCriteriaClient.SkipFontOverride = False
        Me.lblSearchCriteriaClient.SkipForeColorOverride = False
        Me.lblSearchCriteriaClient.TabIndex = 2
        Me.lblSearchCriteriaClient.Text = clsEncDec.AlternativeContent(1608)
        '
        'txtSrchId
        '
        Me.txtSrchId.BackColor = System.Drawing.Color.White
        Me.txtSrchId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSrchId.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSrchId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtSrchId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSrchId.Location = New System.Drawing.Point(58, 6)
        Me.txtSrchId.MaxLength = 10
        Me.txtSrchId.Name = clsEncDec.AlternativeContent(1797)
        Me.txtSrchId.Size = New System.Drawing.Size(98, 20)
        Me.txtSrchId.TabIndex = 1
        '
        'lblPnTradeId
        '
        Me.lblPnTradeId.AutoSize = True
        Me.lblPnTradeId.BackColor = System.Drawing.SystemColors.Window
        Me.lblPnTradeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPnTradeId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblPnTradeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPnTradeId.Location = New System.Drawing.Point(6, 8)
        Me.lblPnTradeId.Name = clsEncDec.AlternativeContent(1159)
        Me.lblPnTradeId.Size = New System.Drawing.Size(41, 13)
        Me.lblPnTradeId.SkipBackColorOverride = False
        Me.lblPnTradeId.SkipFontOverride = False
        Me.lblPnTradeId.SkipForeColorOverride = False
        Me.lblPnTradeId.TabIndex = 0
        Me.lblPnTradeId.Text = clsEncDec.AlternativeContent(8020)
        '
        'pnlcctype
        '
        Me.pnlcctype.BackColor = System.Drawing.SystemColors.Window
        Me.pnlcctype.Controls.Add(Me.txtRadioSearchCriteriaClientdealer)
        Me.pnlcctype.Controls.Add(Me.lblradioSearchCriteriaClientDealer)
        Me.pnlcctype.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlcctype.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlcctype.Location = New System.Drawing.Point(144, 80)
        Me.pnlcctype.Name = clsEncDec.AlternativeContent(1492)
        Me.pnlcctype.Size = New System.Drawing.Size(182, 29)
        Me.pnlcctype.SkipBackColorOverride = False
        Me.pnlcctype.SkipForeColorOverride = False
        Me.pnlcctype.TabIndex = 20
        '
        'txtRadioSearchCriteriaClientdealer
        '
        Me.txtRadioSearchCriteriaClientdealer.AcceptsTab = True
        Me.txtRadioSearchCriteriaClientdealer.BackColor = System.Drawing.Color.White
        Me.txtRadioSearchCriteriaClientdealer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRadioSearchCriteriaClientdealer.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtRadioSearchCriteriaClientdealer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRadioSearchCriteriaClientdealer.Location = New System.Drawing.Point(88, 5)
        Me.txtRadioSearchCriteriaClientdealer.Name = clsEncDec.AlternativeContent(1835)
        Me.txtRadioSearchCriteriaClientdealer.Size = New System.Drawing.Size(80, 20)
        Me.txtRadioSearchCriteriaClientdealer.TabIndex = 8
        '
        'lblradioSearchCriteriaClientDealer
        '
        Me.lblradioSearchCriteriaClientDealer.AutoSize = True
        Me.lblradioSearchCriteriaClientDealer.BackColor = System.Drawing.SystemColors.Window
        Me.lblradioSearchCriteriaClientDealer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblradioSearchCriteriaClientDealer.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblradioSearchCriteriaClientDealer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblradioSearchCriteriaClientDealer.Location = New System.Drawing.Point(8, 12)
        Me.lblradioSearchCriteriaClientDealer.Name = clsEncDec.AlternativeContent(8021)
        Me.lblradioSearchCriteriaClientDealer.Size = New System.Drawing.Size(77, 13)
        Me.lblradioSearchCriteriaClientDealer.SkipBackColorOverride = False
        Me.lblradioSearchCriteriaClientDealer.SkipFontOverride = False
        Me.lblradioSearchCriteriaClientDealer.SkipForeColorOverride = False
        Me.lblradioSearchCriteriaClientDealer.TabIndex = 8
        Me.lblradioSearchCriteriaClientDealer.Text = clsEncDec.AlternativeContent(1626)
        '
        'btnSearchLimit
        '
        Me.btnSearchLimit.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchLimit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSearchLimit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchLimit.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchLimit.Location = New System.Drawing.Point(597, 406)
        Me.btnSearchLimit.Name = clsEncDec.AlternativeContent(1653)
        Me.btnSearchLimit.OverrideForeColor = False
        Me.btnSearchLimit.Size = New System.Drawing.Size(68, 24)
        Me.btnSearchLimit.TabIndex = 16
        Me.btnSearchLimit.Text = clsEncDec.AlternativeContent(365)
        '
        'btnSearch1
        '
        Me.btnSearch1.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch1.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch1.Location = New System.Drawing.Point(510, 406)
        Me.btnSearch1.Name = clsEncDec.AlternativeContent(1740)
        Me.btnSearch1.OverrideForeColor = False
        Me.btnSearch1.Size = New System.Drawing.Size(68, 24)
        Me.btnSearch1.TabIndex = 15
        Me.btnSearch1.Text = clsEncDec.AlternativeContent(328)
        '
        'txtValueName
        '
        Me.txtValueName.BackColor = System.Drawing.Color.White
        Me.txtValueName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValueName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtValueName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtValueName.Location = New System.Drawing.Point(104, 583)
        Me.txtValueName.Name = clsEncDec.AlternativeContent(1125)
        Me.txtValueName.Size = New System.Drawing.Size(100, 20)
        Me.txtValueName.TabIndex = 103
        Me.txtValueName.Visible = False
        '
        'btnSearchToken
        '
        Me.btnSearchToken.AutoSize = True
        Me.btnSearchToken.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchToken.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchToken.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchToken.Location = New System.Drawing.Point(336, 83)
        Me.btnSearchToken.Name = clsEncDec.AlternativeContent(1834)
        Me.btnSearchToken.OverrideForeColor = False
        Me.btnSearchToken.Size = New System.Drawing.Size(103, 24)
        Me.btnSearchToken.TabIndex = 10
        Me.btnSearchToken.Text = clsEncDec.AlternativeContent(8022)
        '
        'lblLimitDate
        '
        Me.lblLimitDate.AutoSize = True
        Me.lblLimitDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblLimitDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLimitDate.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblLimitDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLimitDate.Location = New System.Drawing.Point(17, 402)
        Me.lblLimitDate.Name = clsEncDec.AlternativeContent(1249)
        Me.lblLimitDate.Size = New System.Drawing.Size(151, 13)
        Me.lblLimitDate.SkipBackColorOverride = False
        Me.lblLimitDate.SkipFontOverride = True
        Me.lblLimitDate.SkipForeColorOverride = False
        Me.lblLimitDate.TabIndex = 118
        Me.lblLimitDate.Text = clsEncDec.AlternativeContent(1208)
        '
        'btnBrokerUser
        '
        Me.btnBrokerUser.AutoSize = True
        Me.btnBrokerUser.ChangeBackGroundImageAtRunTime = False
        Me.btnBrokerUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrokerUser.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBrokerUser.Location = New System.Drawing.Point(579, 83)
        Me.btnBrokerUser.Name = clsEncDec.AlternativeContent(1102)
        Me.btnBrokerUser.OverrideForeColor = False
        Me.btnBrokerUser.Size = New System.Drawing.Size(105, 24)
        Me.btnBrokerUser.TabIndex = 12
        Me.btnBrokerUser.Text = clsEncDec.AlternativeContent(1035)
        '
        'pnltradeprevilege
        '
        Me.pnltradeprevilege.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnltradeprevilege.Controls.Add(Me.lblAdditionaDetailsBroker)
        Me.pnltradeprevilege.Controls.Add(Me.GroupAddDet_Scripts)
        Me.pnltradeprevilege.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pnltradeprevilege.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.pnltradeprevilege.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnltradeprevilege.Location = New System.Drawing.Point(1, 3)
        Me.pnltradeprevilege.Name = clsEncDec.AlternativeContent(1554)
        Me.pnltradeprevilege.Size = New System.Drawing.Size(158, 40)
        Me.pnltradeprevilege.SkipBackColorOverride = False
        Me.pnltradeprevilege.SkipFontOverride = True
        Me.pnltradeprevilege.SkipForeColorOverride = False
        Me.pnltradeprevilege.TabIndex = 0
        Me.pnltradeprevilege.TabStop = False
        Me.pnltradeprevilege.Text = clsEncDec.AlternativeContent(550)
        '
        'lblAdditionaDetailsBroker
        '
        Me.lblAdditionaDetailsBroker.AutoSize = True
        Me.lblAdditionaDetailsBroker.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblAdditionaDetailsBroker.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblAdditionaDetailsBroker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAdditionaDetailsBroker.Location = New System.Drawing.Point(58, 17)
        Me.lblAdditionaDetailsBroker.Name = clsEncDec.AlternativeContent(1651)
        Me.lblAdditionaDetailsBroker.Size = New System.Drawing.Size(79, 17)
        Me.lblAdditionaDetailsBroker.SkipBackColorOverride = False
        Me.lblAdditionaDetailsBroker.SkipFontOverride = False
        Me.lblAdditionaDetailsBroker.SkipForeColorOverride = False
        Me.lblAdditionaDetailsBroker.TabIndex = 2
        Me.lblAdditionaDetailsBroker.TabStop = True
        Me.lblAdditionaDetailsBroker.Text = clsEncDec.AlternativeContent(974)
        Me.lblAdditionaDetailsBroker.UseVisualStyleBackColor = False
        '
        'GroupAddDet_Scripts
        '
        Me.GroupAddDet_Scripts.AutoSize = True
        Me.GroupAddDet_Scripts.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GroupAddDet_Scripts.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.GroupAddDet_Scripts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupAddDet_Scripts.Location = New System.Drawing.Point(4, 17)
        Me.GroupAddDet_Scripts.Name = clsEncDec.AlternativeContent(1700)
        Me.GroupAddDet_Scripts.Size = New System.Drawing.Size(47, 17)
        Me.GroupAddDet_Scripts.SkipBackColorOverride = False
        Me.GroupAddDet_Scripts.SkipFontOverride = False
        Me.GroupAddDet_Scripts.SkipForeColorOverride = False
        Me.GroupAddDet_Scripts.TabIndex = 1
        Me.GroupAddDet_Scripts.TabStop = True
        Me.GroupAddDet_Scripts.Text = clsEncDec.AlternativeContent(358)
        Me.GroupAddDet_Scripts.UseVisualStyleBackColor = False
        '
        'btnSearchBranchCC
        '
        Me.btnSearchBranchCC.BackColor = System.Drawing.SystemColors.Window
        Me.btnSearchBranchCC.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.btnSearchBranchCC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSearchBranchCC.Location = New System.Drawing.Point(162, 19)
        Me.btnSearchBranchCC.Name = clsEncDec.AlternativeContent(1709)
        Me.btnSearchBranchCC.Size = New System.Drawing.Size(16, 16)
        Me.btnSearchBranchCC.SkipBackColorOverride = False
        Me.btnSearchBranchCC.SkipFontOverride = False
        Me.btnSearchBranchCC.SkipForeColorOverride = False
        Me.btnSearchBranchCC.TabIndex = 121
        Me.btnSearchBranchCC.UseVisualStyleBackColor = False
        '
        'txtexpensetype
        '
        Me.txtexpensetype.BackColor = System.Drawing.Color.White
        Me.txtexpensetype.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtexpensetype.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtexpensetype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtexpensetype.Location = New System.Drawing.Point(104, 463)
        Me.txtexpensetype.Name = clsEncDec.AlternativeContent(8023)
        Me.txtexpensetype.Size = New System.Drawing.Size(88, 20)
        Me.txtexpensetype.TabIndex = 122
        Me.txtexpensetype.Visible = False
        '
        'btnsearchscript
        '
        Me.btnsearchscript.AutoSize = True
        Me.btnsearchscript.ChangeBackGroundImageAtRunTime = False
        Me.btnsearchscript.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnsearchscript.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnsearchscript.Location = New System.Drawing.Point(460, 83)
        Me.btnsearchscript.Name = clsEncDec.AlternativeContent(1855)
        Me.btnsearchscript.OverrideForeColor = False
        Me.btnsearchscript.Size = New System.Drawing.Size(98, 24)
        Me.btnsearchscript.TabIndex = 11
        Me.btnsearchscript.Text = clsEncDec.AlternativeContent(629)
        '
        'cmb_Login_Managment
        '
        Me.cmb_Login_Managment.BackColor = System.Drawing.Color.White
        Me.cmb_Login_Managment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Login_Managment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_Login_Managment.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.cmb_Login_Managment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb_Login_Managment.IS_ReadOnly = False
        Me.cmb_Login_Managment.Location = New System.Drawing.Point(337, 56)
        Me.cmb_Login_Managment.Name = clsEncDec.AlternativeContent(1605)
        Me.cmb_Login_Managment.Size = New System.Drawing.Size(90, 21)
        Me.cmb_Login_Managment.TabIndex = 7
        '
        'LoginType
        '
        Me.LoginType.AutoSize = True
        Me.LoginType.BackColor = System.Drawing.SystemColors.Window
        Me.LoginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LoginType.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.LoginType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LoginType.Location = New System.Drawing.Point(289, 60)
        Me.LoginType.Name = clsEncDec.AlternativeContent(8024)
        Me.LoginType.Size = New System.Drawing.Size(40, 13)
        Me.LoginType.SkipBackColorOverride = False
        Me.LoginType.SkipFontOverride = True
        Me.LoginType.SkipForeColorOverride = False
        Me.LoginType.TabIndex = 124
        Me.LoginType.Text = clsEncDec.AlternativeContent(385)
        '
        'lstAuthenRights
        '
        Me.lstAuthenRights.Location = New System.Drawing.Point(224, 456)
        Me.lstAuthenRights.Name = clsEncDec.AlternativeContent(1607)
        Me.lstAuthenRights.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAuthenRights.Size = New System.Drawing.Size(128, 30)
        Me.lstAuthenRights.TabIndex = 143
        Me.lstAuthenRights.Visible = False
        '
        'txtMultipleBrokerName
        '
        Me.txtMultipleBrokerName.BackColor = System.Drawing.Color.White
        Me.txtMultipleBrokerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMultipleBrokerName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtMultipleBrokerName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMultipleBrokerName.Location = New System.Drawing.Point(400, 448)
        Me.txtMultipleBrokerName.Name = clsEncDec.AlternativeContent(8025)
        Me.txtMultipleBrokerName.Size = New System.Drawing.Size(128, 20)
        Me.txtMultipleBrokerName.TabIndex = 142
        Me.txtMultipleBrokerName.Visible = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(400, 475)
        Me.DateTimePicker1.Name = clsEncDec.AlternativeContent(8026)
        Me.DateTimePicker1.Size = New System.Drawing.Size(128, 20)
        Me.DateTimePicker1.TabIndex = 141
        Me.DateTimePicker1.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Window
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(0, 16)
        Me.Label15.Name = clsEncDec.AlternativeContent(82)
        Me.Label15.Size = New System.Drawing.Size(67, 13)
        Me.Label15.SkipBackColorOverride = False
        Me.Label15.SkipFontOverride = False
        Me.Label15.SkipForeColorOverride = False
        Me.Label15.TabIndex = 0
        Me.Label15.Text = clsEncDec.AlternativeContent(135)
        '
        'txtLOGINIdtxt_Change
        '
        Me.txtLOGINIdtxt_Change.BackColor = System.Drawing.Color.White
        Me.txtLOGINIdtxt_Change.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLOGINIdtxt_Change.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.txtLOGINIdtxt_Change.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLOGINIdtxt_Change.Location = New System.Drawing.Point(72, 14)
        Me.txtLOGINIdtxt_Change.MaxLength = 16
        Me.txtLOGINIdtxt_Change.Name = clsEncDec.AlternativeContent(93)
        Me.txtLOGINIdtxt_Change.Size = New System.Drawing.Size(77, 20)
        Me.txtLOGINIdtxt_Change.TabIndex = 1
        '
        'btnsearchloginid_Change
        '
        Me.btnsearchloginid_Change.ChangeBackGroundImageAtRunTime = False
        Me.btnsearchloginid_Change.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnsearchloginid_Change.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnsearchloginid_Change.Location = New System.Drawing.Point(160, 14)
        Me.btnsearchloginid_Change.Name = clsEncDec.AlternativeContent(98)
        Me.btnsearchloginid_Change.OverrideForeColor = False
        Me.btnsearchloginid_Change.Size = New System.Drawing.Size(16, 20)
        Me.btnsearchloginid_Change.TabIndex = 2
        Me.btnsearchloginid_Change.Text = clsEncDec.AlternativeContent(15)
        '
        'lblContractName
        '
        Me.lblContractName.BackColor = System.Drawing.SystemColors.Window
        Me.lblContractName.ByPassSymChange = False
        Me.lblContractName.ChangeStrikeNOptionOnExpiryDate = clsEncDec.AlternativeContent(8027)
        Me.lblContractName.ContractDetail = Nothing
        Me.lblContractName.ContractSelectorResize = True
        Me.lblContractName.ContractSymbol = New String(-1) {}
        Me.lblContractName.CurrentToken = 0
        Me.lblContractName.DisplayStrikePrice = clsEncDec.AlternativeContent(383)
        Me.lblContractName.ExpiryDate = clsEncDec.AlternativeContent(87)
        Me.lblContractName.ExpiryDates = Nothing
        Me.lblContractName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblContractName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractName.InstrumentName = clsEncDec.AlternativeContent(87)
        Me.lblContractName.InstrumentNames = Nothing
        Me.lblContractName.IsBlankExpiryAllow = True
        Me.lblContractName.Location = New System.Drawing.Point(12, 117)
        Me.lblContractName.MakeLablesBold = False
        Me.lblContractName.MCFMNF = clsEncDec.AlternativeContent(87)
        Me.lblContractName.Name = clsEncDec.AlternativeContent(2082)
        Me.lblContractName.NewToken = 0
        Me.lblContractName.OptionType = clsEncDec.AlternativeContent(87)
        Me.lblContractName.RollOver = clsEncDec.AlternativeContent(87)
        Me.lblContractName.SelectFirstExpiryDate = False
        Me.lblContractName.SelectFirstSymbol = -1
        Me.lblContractName.SetContractSelectorOwner = False
        Me.lblContractName.ShowExpiryDate = True
        Me.lblContractName.ShowInstrumentName = True
        Me.lblContractName.ShowMultipleStrikePrice = False
        Me.lblContractName.ShowNameInSymbol = False
        Me.lblContractName.ShowOptionType = True
        Me.lblContractName.ShowStrikePrice = True
        Me.lblContractName.ShowSymbol = True
        Me.lblContractName.Size = New System.Drawing.Size(696, 40)
        Me.lblContractName.SkipOverride = False
        Me.lblContractName.StrikePrices = Nothing
        Me.lblContractName.Symbol = clsEncDec.AlternativeContent(87)
        Me.lblContractName.TabIndex = 13
        '
        'cmbUserName
        '
        Me.cmbUserName.BackColor = System.Drawing.Color.White
        Me.cmbUserName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUserName.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmbUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUserName.IS_ReadOnly = False
        Me.cmbUserName.Location = New System.Drawing.Point(480, 8)
        Me.cmbUserName.Name = clsEncDec.AlternativeContent(1597)
        Me.cmbUserName.Size = New System.Drawing.Size(56, 21)
        Me.cmbUserName.TabIndex = 3
        Me.cmbUserName.Visible = False
        '
        'txtBroker_UserIdType
        '
        Me.txtBroker_UserIdType.BackColor = System.Drawing.Color.White
        Me.txtBroker_UserIdType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBroker_UserIdType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBroker_UserIdType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBroker_UserIdType.Location = New System.Drawing.Point(184, 8)
        Me.txtBroker_UserIdType.MaxLength = 10
        Me.txtBroker_UserIdType.Name = clsEncDec.AlternativeContent(8028)
        Me.txtBroker_UserIdType.Size = New System.Drawing.Size(88, 20)
        Me.txtBroker_UserIdType.TabIndex = 1
        '
        'cmbUserId
        '
        Me.cmbUserId.BackColor = System.Drawing.Color.White
        Me.cmbUserId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUserId.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.cmbUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbUserId.IS_ReadOnly = False
        Me.cmbUserId.Location = New System.Drawing.Point(182, 16)
        Me.cmbUserId.Name = clsEncDec.AlternativeContent(1098)
        Me.cmbUserId.Size = New System.Drawing.Size(72, 21)
        Me.cmbUserId.TabIndex = 1
        '
        'pnlUserPrevilege11
        '
        Me.pnlUserPrevilege11.BackColor = System.Drawing.SystemColors.Window
        Me.pnlUserPrevilege11.Controls.Add(Me.Label15)
        Me.pnlUserPrevilege11.Controls.Add(Me.txtLOGINIdtxt_Change)
        Me.pnlUserPrevilege11.Controls.Add(Me.btnsearchloginid_Change)
        Me.pnlUserPrevilege11.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserPrevilege11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlUserPrevilege11.Location = New System.Drawing.Point(552, 3)
        Me.pnlUserPrevilege11.Name = clsEncDec.AlternativeContent(26)
        Me.pnlUserPrevilege11.Size = New System.Drawing.Size(184, 40)
        Me.pnlUserPrevilege11.SkipBackColorOverride = False
        Me.pnlUserPrevilege11.SkipForeColorOverride = False
        Me.pnlUserPrevilege11.TabIndex = 4
        '
        'cmbStatus
        '
        Me.cmbStatus.BackColor = System.Drawing.Color.White
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStatus.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.cmbStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbStatus.IS_ReadOnly = False
        Me.cmbStatus.Location = New System.Drawing.Point(67, 56)
        Me.cmbStatus.Name = clsEncDec.AlternativeContent(1634)
        Me.cmbStatus.Size = New System.Drawing.Size(80, 21)
        Me.cmbStatus.TabIndex = 5
        '
        'lblStatus1
        '
        Me.lblStatus1.AutoSize = True
        Me.lblStatus1.BackColor = System.Drawing.SystemColors.Window
        Me.lblStatus1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus1.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.lblStatus1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus1.Location = New System.Drawing.Point(10, 60)
        Me.lblStatus1.Name = clsEncDec.AlternativeContent(2076)
        Me.lblStatus1.Size = New System.Drawing.Size(49, 13)
        Me.lblStatus1.SkipBackColorOverride = False
        Me.lblStatus1.SkipFontOverride = True
        Me.lblStatus1.SkipForeColorOverride = False
        Me.lblStatus1.TabIndex = 145
        Me.lblStatus1.Text = clsEncDec.AlternativeContent(495)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Window
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(194, 402)
        Me.Label20.Name = clsEncDec.AlternativeContent(8029)
        Me.Label20.Size = New System.Drawing.Size(153, 13)
        Me.Label20.SkipBackColorOverride = False
        Me.Label20.SkipFontOverride = True
        Me.Label20.SkipForeColorOverride = False
        Me.Label20.TabIndex = 146
        Me.Label20.Text = clsEncDec.AlternativeContent(2079)
        '
        'RightsLimits
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.pnlUserPrevilege)
        Me.Controls.Add(Me.pnlLoginMan)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.lblStatus1)
        Me.Controls.Add(Me.pnlUserPrevilege11)
        Me.Controls.Add(Me.cmbUserId)
        Me.Controls.Add(Me.lstAuthenRights)
        Me.Controls.Add(Me.txtMultipleBrokerName)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.cmb_Login_Managment)
        Me.Controls.Add(Me.LoginType)
        Me.Controls.Add(Me.btnsearchscript)
        Me.Controls.Add(Me.txtexpensetype)
        Me.Controls.Add(Me.txtValueName)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.txtAlias)
        Me.Controls.Add(Me.txtFirstLoginTimeValue)
        Me.Controls.Add(Me.txtLoginStatusValue)
        Me.Controls.Add(Me.txtLastLoginTimeValue)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.txtMob)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.txtOrgId)
        Me.Controls.Add(Me.txtPowerTraderId)
        Me.Controls.Add(Me.btnSearchBranchCC)
        Me.Controls.Add(Me.pnltradeprevilege)
        Me.Controls.Add(Me.btnBrokerUser)
        Me.Controls.Add(Me.btnSearchToken)
        Me.Controls.Add(Me.btnSearchLimit)
        Me.Controls.Add(Me.btnSearch1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.LbxMaxLot)
        Me.Controls.Add(Me.LbxMaxToken)
        Me.Controls.Add(Me.LbxMaxQty)
        Me.Controls.Add(Me.lblLastLoginTime)
        Me.Controls.Add(Me.txtFirstLoginTime)
        Me.Controls.Add(Me.txtLoginStatus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblDivision)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblMobile)
        Me.Controls.Add(Me.lblPowerTraderId)
        Me.Controls.Add(Me.lblOrgId)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.CmbUserType)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblLimitDate)
        Me.Controls.Add(Me.lblContractName)
        Me.Controls.Add(Me.pnlcctype)
        Me.Font = New System.Drawing.Font(clsEncDec.AlternativeContent(21), 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = clsEncDec.AlternativeContent(1824)
        Me.Size = New System.Drawing.Size(814, 519)
        '
        'The controls the code of this page names that the layout above does not place. Where
        'its parts name one control under several names, the names share one control.
        '
        Me.lblSegment = New GUI.cmpLabel()
        Me.lblSegment.Name = "lblSegment"
        Me.lblInstrument = New GUI.cmpLabel()
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblExchange = New GUI.cmpLabel()
        Me.lblExchange.Name = "lblExchange"
        Me.txtBranchId = New GUI.cmpTextbox()
        Me.txtBranchId.Name = "txtBranchId"
        Me.txtInstrumentName = New GUI.cmpTextbox()
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtStrikePrice = New GUI.cmpTextbox()
        Me.txtStrikePrice.Name = "txtStrikePrice"
        Me.txtOptionType = New GUI.cmpTextbox()
        Me.txtOptionType.Name = "txtOptionType"
        Me.cboRLSegment = New GUI.cmpCombobox()
        Me.cboRLSegment.Name = "cboRLSegment"
        Me.cboRLExchange = New GUI.cmpCombobox()
        Me.cboRLExchange.Name = "cboRLExchange"
        Me.pnlPermissions = New GUI.cmpGroupBox()
        Me.pnlPermissions.Name = "pnlPermissions"
        Me.txtRLTotalBuyAmount = New GUI.cmpTextbox()
        Me.txtRLTotalBuyAmount.Name = "txtRLTotalBuyAmount"
        Me.txtSymbol = New GUI.cmpTextbox()
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtGroupId = New GUI.cmpTextbox()
        Me.txtGroupId.Name = "txtGroupId"
        Me.btnCancel = New GUI.cmpButton()
        Me.btnCancel.Name = "btnCancel"
        Me.btnSave = New GUI.cmpButton()
        Me.btnSave.Name = "btnSave"
        Me.txtLngExpiryDate = New GUI.cmpTextbox()
        Me.txtLngExpiryDate.Name = "txtLngExpiryDate"
        Me.btnSymbolSearch = New GUI.cmpButton()
        Me.btnSymbolSearch.Name = "btnSymbolSearch"
        Me.btnSearchUser = New GUI.cmpButton()
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.lblUserID = New GUI.cmpLabel()
        Me.lblUserID.Name = "lblUserID"
        Me.txtSearchId = New GUI.cmpTextbox()
        Me.txtSearchId.Name = "txtSearchId"
        Me.txtBackOfficeId = New GUI.cmpTextbox()
        Me.txtBackOfficeId.Name = "txtBackOfficeId"
        Me.cboRLMarket = New GUI.cmpCombobox()
        Me.cboRLMarket.Name = "cboRLMarket"
        Me.lblMarket = New GUI.cmpLabel()
        Me.lblMarket.Name = "lblMarket"
        Me.txtProfileName = New GUI.cmpTextbox()
        Me.txtProfileName.Name = "txtProfileName"
        Me.btnProfileSearch = New GUI.cmpButton()
        Me.btnProfileSearch.Name = "btnProfileSearch"
        Me.txtBCSearch = New ContractSelector.ContractSelector()
        Me.txtBCSearch.Name = "txtBCSearch"
        Me.cmbAddNew = New GUI.cmpCombobox()
        Me.cmbAddNew.Name = "cmbAddNew"
        Me.cboRLCategory = New GUI.cmpCombobox()
        Me.cboRLCategory.Name = "cboRLCategory"
        Me.cboNetQty = New System.Windows.Forms.ComboBox()
        Me.cboNetQty.Name = "cboNetQty"
        Me.cboRLCHN = New System.Windows.Forms.ComboBox()
        Me.cboRLCHN.Name = "cboRLCHN"
        Me.cboRLInstrumentName = New System.Windows.Forms.ComboBox()
        Me.cboRLInstrumentName.Name = "cboRLInstrumentName"
        Me.cboRLLanguages = New System.Windows.Forms.ComboBox()
        Me.cboRLLanguages.Name = "cboRLLanguages"
        Me.cboRLSegGroup = New System.Windows.Forms.ComboBox()
        Me.cboRLSegGroup.Name = "cboRLSegGroup"
        Me.cboRLSymbol = New System.Windows.Forms.ComboBox()
        Me.cboRLSymbol.Name = "cboRLSymbol"
        Me.cboRLTradingDeal = New System.Windows.Forms.ComboBox()
        Me.cboRLTradingDeal.Name = "cboRLTradingDeal"
        Me.cboRLValidTill = New System.Windows.Forms.ComboBox()
        Me.cboRLValidTill.Name = "cboRLValidTill"
        Me.cbolevel2mkt = New System.Windows.Forms.ComboBox()
        Me.cbolevel2mkt.Name = "cbolevel2mkt"
        Me.cbotransactiontype = New System.Windows.Forms.ComboBox()
        Me.cbotransactiontype.Name = "cbotransactiontype"
        Me.cmbBackOffices = New GUI.cmpCombobox()
        Me.cmbBackOffices.Name = "cmbBackOffices"
        Me.cmbBuySell = New System.Windows.Forms.ComboBox()
        Me.cmbBuySell.Name = "cmbBuySell"
        Me.cmbContract = New System.Windows.Forms.ComboBox()
        Me.cmbContract.Name = "cmbContract"
        Me.cmbExpiryDate = New System.Windows.Forms.ComboBox()
        Me.cmbExpiryDate.Name = "cmbExpiryDate"
        Me.cmbInstrumentType = New System.Windows.Forms.ComboBox()
        Me.cmbInstrumentType.Name = "cmbInstrumentType"
        Me.cmbLevel = New System.Windows.Forms.ComboBox()
        Me.cmbLevel.Name = "cmbLevel"
        Me.cmbProductType = New GUI.cmpCombobox()
        Me.cmbProductType.Name = "cmbProductType"
        Me.cmbSeries = New System.Windows.Forms.ComboBox()
        Me.cmbSeries.Name = "cmbSeries"
        Me.cmbStrikePrice = New System.Windows.Forms.ComboBox()
        Me.cmbStrikePrice.Name = "cmbStrikePrice"
        Me.cmbTradeGroup = New System.Windows.Forms.ComboBox()
        Me.cmbTradeGroup.Name = "cmbTradeGroup"
        Me.cmbrl_area_clearing = New System.Windows.Forms.ComboBox()
        Me.cmbrl_area_clearing.Name = "cmbrl_area_clearing"
        Me.ctrlMultiOptionsSelection = New System.Windows.Forms.Panel()
        Me.ctrlMultiOptionsSelection.Name = "ctrlMultiOptionsSelection"
        Me.gpboptcontract = New System.Windows.Forms.GroupBox()
        Me.gpboptcontract.Name = "gpboptcontract"
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.chkAll.Name = "chkAll"
        Me.chkAllOrders = New System.Windows.Forms.CheckBox()
        Me.chkAllOrders.Name = "chkAllOrders"
        Me.chkConfirmedPDF = New System.Windows.Forms.CheckBox()
        Me.chkConfirmedPDF.Name = "chkConfirmedPDF"
        Me.chkEnforcedPDF = New System.Windows.Forms.CheckBox()
        Me.chkEnforcedPDF.Name = "chkEnforcedPDF"
        Me.chkGeneratePDF = New System.Windows.Forms.CheckBox()
        Me.chkGeneratePDF.Name = "chkGeneratePDF"
        Me.chkSentPDF = New System.Windows.Forms.CheckBox()
        Me.chkSentPDF.Name = "chkSentPDF"
        Me.chkSignaturePDF = New System.Windows.Forms.CheckBox()
        Me.chkSignaturePDF.Name = "chkSignaturePDF"
        Me.chkTemplatePDF = New System.Windows.Forms.CheckBox()
        Me.chkTemplatePDF.Name = "chkTemplatePDF"
        Me.chkSpread = New System.Windows.Forms.CheckBox()
        Me.chkSpread.Name = "chkSpread"
        Me.chkSubScript = New System.Windows.Forms.CheckBox()
        Me.chkSubScript.Name = "chkSubScript"
        Me.chkboxRLIstLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLIstLimitHoliday.Name = "chkboxRLIstLimitHoliday"
        Me.chkboxRLIIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLIIndLimitHoliday.Name = "chkboxRLIIndLimitHoliday"
        Me.chkboxRLIIIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLIIIndLimitHoliday.Name = "chkboxRLIIIndLimitHoliday"
        Me.chkboxRLIVIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLIVIndLimitHoliday.Name = "chkboxRLIVIndLimitHoliday"
        Me.chkboxRLVIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLVIndLimitHoliday.Name = "chkboxRLVIndLimitHoliday"
        Me.chkboxRLVIIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLVIIndLimitHoliday.Name = "chkboxRLVIIndLimitHoliday"
        Me.chkboxRLVIIIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLVIIIndLimitHoliday.Name = "chkboxRLVIIIndLimitHoliday"
        Me.chkboxRLIXIndLimitHoliday = New System.Windows.Forms.CheckBox()
        Me.chkboxRLIXIndLimitHoliday.Name = "chkboxRLIXIndLimitHoliday"
        Me.rdoRights = New System.Windows.Forms.RadioButton()
        Me.rdoRights.Name = "rdoRights"
        Me.rdoLimits = New System.Windows.Forms.RadioButton()
        Me.rdoLimits.Name = "rdoLimits"
        Me.rboExpress = New System.Windows.Forms.RadioButton()
        Me.rboExpress.Name = "rboExpress"
        Me.rboLight = New System.Windows.Forms.RadioButton()
        Me.rboLight.Name = "rboLight"
        Me.rboNormal = New System.Windows.Forms.RadioButton()
        Me.rboNormal.Name = "rboNormal"
        Me.rboRush = New System.Windows.Forms.RadioButton()
        Me.rboRush.Name = "rboRush"
        Me.rboSaveComplete = New System.Windows.Forms.RadioButton()
        Me.rboSaveComplete.Name = "rboSaveComplete"
        Me.rboTrader = New System.Windows.Forms.RadioButton()
        Me.rboTrader.Name = "rboTrader"
        Me.btnInclude = New System.Windows.Forms.Button()
        Me.btnInclude.Name = "btnInclude"
        Me.lblBackOfficeId = New System.Windows.Forms.Label()
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblCategoryLimit = New System.Windows.Forms.Label()
        Me.lblCategoryLimit.Name = "lblCategoryLimit"
        Me.lblProductLevel = New System.Windows.Forms.Label()
        Me.lblProductLevel.Name = "lblProductLevel"
        Me.lstSeries = New System.Windows.Forms.ListBox()
        Me.lstSeries.Name = "lstSeries"
        Me.lstSymbolSeries = New System.Windows.Forms.ListBox()
        Me.lstSymbolSeries.Name = "lstSymbolSeries"
        Me.cmeDate = New System.Windows.Forms.TextBox()
        Me.cmeDate.Name = "cmeDate"
        Me.txtAutoTickNo = New System.Windows.Forms.TextBox()
        Me.txtAutoTickNo.Name = "txtAutoTickNo"
        Me.txtContractSizeMax = New System.Windows.Forms.TextBox()
        Me.txtContractSizeMax.Name = "txtContractSizeMax"
        Me.txtContractSizeMin = New System.Windows.Forms.TextBox()
        Me.txtContractSizeMin.Name = "txtContractSizeMin"
        Me.txtContractSymbol = New System.Windows.Forms.TextBox()
        Me.txtContractSymbol.Name = "txtContractSymbol"
        Me.txtDispSP = New System.Windows.Forms.TextBox()
        Me.txtDispSP.Name = "txtDispSP"
        Me.txtExchange = New System.Windows.Forms.TextBox()
        Me.txtExchange.Name = "txtExchange"
        Me.txtExpiryDate = New System.Windows.Forms.TextBox()
        Me.txtExpiryDate.Name = "txtExpiryDate"
        Me.txtInstrument = New System.Windows.Forms.TextBox()
        Me.txtInstrument.Name = "txtInstrument"
        Me.txtInstrumentOpenPositionMax = New System.Windows.Forms.TextBox()
        Me.txtInstrumentOpenPositionMax.Name = "txtInstrumentOpenPositionMax"
        Me.txtMPId = New System.Windows.Forms.TextBox()
        Me.txtMPId.Name = "txtMPId"
        Me.txtMPName = New System.Windows.Forms.TextBox()
        Me.txtMPName.Name = "txtMPName"
        Me.txtMaxAvgTickDepth = New System.Windows.Forms.TextBox()
        Me.txtMaxAvgTickDepth.Name = "txtMaxAvgTickDepth"
        Me.txtMaxTickDepth = New System.Windows.Forms.TextBox()
        Me.txtMaxTickDepth.Name = "txtMaxTickDepth"
        Me.txtOrderPercentOfTurnOver = New System.Windows.Forms.TextBox()
        Me.txtOrderPercentOfTurnOver.Name = "txtOrderPercentOfTurnOver"
        Me.txtQuantityLimit = New System.Windows.Forms.TextBox()
        Me.txtQuantityLimit.Name = "txtQuantityLimit"
        Me.txtValueLimit = New System.Windows.Forms.TextBox()
        Me.txtValueLimit.Name = "txtValueLimit"
        Me.txtRLCorporateCpCodeLimit = New System.Windows.Forms.TextBox()
        Me.txtRLCorporateCpCodeLimit.Name = "txtRLCorporateCpCodeLimit"
        Me.txtRLIndividualCpCodeLimit = New System.Windows.Forms.TextBox()
        Me.txtRLIndividualCpCodeLimit.Name = "txtRLIndividualCpCodeLimit"
        Me.txtRLReportTimePeriod = New System.Windows.Forms.TextBox()
        Me.txtRLReportTimePeriod.Name = "txtRLReportTimePeriod"
        Me.txtRLSessionExpeLimit = New System.Windows.Forms.TextBox()
        Me.txtRLSessionExpeLimit.Name = "txtRLSessionExpeLimit"
        Me.txtSoda = New System.Windows.Forms.TextBox()
        Me.txtSoda.Name = "txtSoda"
        Me.txtSpreadAmountLimit = New System.Windows.Forms.TextBox()
        Me.txtSpreadAmountLimit.Name = "txtSpreadAmountLimit"
        Me.txtSpreadGTCO = New System.Windows.Forms.TextBox()
        Me.txtSpreadGTCO.Name = "txtSpreadGTCO"
        Me.txtSpreadOneTimeUser = New System.Windows.Forms.TextBox()
        Me.txtSpreadOneTimeUser.Name = "txtSpreadOneTimeUser"
        Me.txtSpreadPercentOfTurnOver = New System.Windows.Forms.TextBox()
        Me.txtSpreadPercentOfTurnOver.Name = "txtSpreadPercentOfTurnOver"
        Me.txtSpreadVolumeLimit = New System.Windows.Forms.TextBox()
        Me.txtSpreadVolumeLimit.Name = "txtSpreadVolumeLimit"
        Me.txtTotalOpenPositionMax = New System.Windows.Forms.TextBox()
        Me.txtTotalOpenPositionMax.Name = "txtTotalOpenPositionMax"
        Me.txtTroutWhaleSpreads = New System.Windows.Forms.TextBox()
        Me.txtTroutWhaleSpreads.Name = "txtTroutWhaleSpreads"
        Me.txtTurnoverAmountLimit = New System.Windows.Forms.TextBox()
        Me.txtTurnoverAmountLimit.Name = "txtTurnoverAmountLimit"
        Me.txtTurnoverGTCO = New System.Windows.Forms.TextBox()
        Me.txtTurnoverGTCO.Name = "txtTurnoverGTCO"
        Me.txtTurnoverOneTimeUser = New System.Windows.Forms.TextBox()
        Me.txtTurnoverOneTimeUser.Name = "txtTurnoverOneTimeUser"
        Me.txtTurnoverVolumeLimit = New System.Windows.Forms.TextBox()
        Me.txtTurnoverVolumeLimit.Name = "txtTurnoverVolumeLimit"
        Me.txtrlFixField = New System.Windows.Forms.TextBox()
        Me.txtrlFixField.Name = "txtrlFixField"
        Me.txtrl_base_customer = New System.Windows.Forms.TextBox()
        Me.txtrl_base_customer.Name = "txtrl_base_customer"
        Me.txtrl_branch_number = New System.Windows.Forms.TextBox()
        Me.txtrl_branch_number.Name = "txtrl_branch_number"
        Me.txtrl_cash_balance_limit = New System.Windows.Forms.TextBox()
        Me.txtrl_cash_balance_limit.Name = "txtrl_cash_balance_limit"
        Me.txtrl_risk_limit = New System.Windows.Forms.TextBox()
        Me.txtrl_risk_limit.Name = "txtrl_risk_limit"
        Me.txtrl_staff_symbol_name = New System.Windows.Forms.TextBox()
        Me.txtrl_staff_symbol_name.Name = "txtrl_staff_symbol_name"
        Me.txtrl_symbol = New System.Windows.Forms.TextBox()
        Me.txtrl_symbol.Name = "txtrl_symbol"
        Me.txtrl_totalorderamount = New System.Windows.Forms.TextBox()
        Me.txtrl_totalorderamount.Name = "txtrl_totalorderamount"
        Me.txtrl_unrealized_pl = New System.Windows.Forms.TextBox()
        Me.txtrl_unrealized_pl.Name = "txtrl_unrealized_pl"
        Me.numrl_alert_limit = New System.Windows.Forms.TextBox()
        Me.numrl_alert_limit.Name = "numrl_alert_limit"
        Me.numrl_approve_limit = New System.Windows.Forms.TextBox()
        Me.numrl_approve_limit.Name = "numrl_approve_limit"
        Me.numrl_balance_limit = New System.Windows.Forms.TextBox()
        Me.numrl_balance_limit.Name = "numrl_balance_limit"
        Me.numrl_cbottotalorderquantity = New System.Windows.Forms.TextBox()
        Me.numrl_cbottotalorderquantity.Name = "numrl_cbottotalorderquantity"
        Me.numrl_collateral_percentage = New System.Windows.Forms.TextBox()
        Me.numrl_collateral_percentage.Name = "numrl_collateral_percentage"
        Me.numrl_intraday_limit = New System.Windows.Forms.TextBox()
        Me.numrl_intraday_limit.Name = "numrl_intraday_limit"
        Me.numrl_max_position_exposure_limit = New System.Windows.Forms.TextBox()
        Me.numrl_max_position_exposure_limit.Name = "numrl_max_position_exposure_limit"
        Me.numrl_maximum_order_quantity = New System.Windows.Forms.TextBox()
        Me.numrl_maximum_order_quantity.Name = "numrl_maximum_order_quantity"
        Me.numrl_maximum_order_value = New System.Windows.Forms.TextBox()
        Me.numrl_maximum_order_value.Name = "numrl_maximum_order_value"
        Me.numrl_multiplier_limit = New System.Windows.Forms.TextBox()
        Me.numrl_multiplier_limit.Name = "numrl_multiplier_limit"
        Me.numrl_net_amount_limit = New System.Windows.Forms.TextBox()
        Me.numrl_net_amount_limit.Name = "numrl_net_amount_limit"
        Me.numrl_net_position_limit = New System.Windows.Forms.TextBox()
        Me.numrl_net_position_limit.Name = "numrl_net_position_limit"
        Me.numrl_overnight_limit = New System.Windows.Forms.TextBox()
        Me.numrl_overnight_limit.Name = "numrl_overnight_limit"
        Me.numrl_value_of_pledged_collateral = New System.Windows.Forms.TextBox()
        Me.numrl_value_of_pledged_collateral.Name = "numrl_value_of_pledged_collateral"
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.lblInstrument)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.txtBranchId)
        Me.Controls.Add(Me.txtInstrumentName)
        Me.Controls.Add(Me.txtStrikePrice)
        Me.Controls.Add(Me.txtOptionType)
        Me.Controls.Add(Me.cboRLSegment)
        Me.Controls.Add(Me.cboRLExchange)
        Me.Controls.Add(Me.pnlPermissions)
        Me.Controls.Add(Me.txtRLTotalBuyAmount)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.txtGroupId)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtLngExpiryDate)
        Me.Controls.Add(Me.btnSymbolSearch)
        Me.Controls.Add(Me.btnSearchUser)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.txtSearchId)
        Me.Controls.Add(Me.txtBackOfficeId)
        Me.Controls.Add(Me.cboRLMarket)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.txtProfileName)
        Me.Controls.Add(Me.btnProfileSearch)
        Me.Controls.Add(Me.txtBCSearch)
        Me.Controls.Add(Me.cmbAddNew)
        Me.Controls.Add(Me.cboRLCategory)
        Me.Controls.Add(Me.cboNetQty)
        Me.Controls.Add(Me.cboRLCHN)
        Me.Controls.Add(Me.cboRLInstrumentName)
        Me.Controls.Add(Me.cboRLLanguages)
        Me.Controls.Add(Me.cboRLSegGroup)
        Me.Controls.Add(Me.cboRLSymbol)
        Me.Controls.Add(Me.cboRLTradingDeal)
        Me.Controls.Add(Me.cboRLValidTill)
        Me.Controls.Add(Me.cbolevel2mkt)
        Me.Controls.Add(Me.cbotransactiontype)
        Me.Controls.Add(Me.cmbBackOffices)
        Me.Controls.Add(Me.cmbBuySell)
        Me.Controls.Add(Me.cmbContract)
        Me.Controls.Add(Me.cmbExpiryDate)
        Me.Controls.Add(Me.cmbInstrumentType)
        Me.Controls.Add(Me.cmbLevel)
        Me.Controls.Add(Me.cmbProductType)
        Me.Controls.Add(Me.cmbSeries)
        Me.Controls.Add(Me.cmbStrikePrice)
        Me.Controls.Add(Me.cmbTradeGroup)
        Me.Controls.Add(Me.cmbrl_area_clearing)
        Me.Controls.Add(Me.ctrlMultiOptionsSelection)
        Me.Controls.Add(Me.gpboptcontract)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.chkAllOrders)
        Me.Controls.Add(Me.chkConfirmedPDF)
        Me.Controls.Add(Me.chkEnforcedPDF)
        Me.Controls.Add(Me.chkGeneratePDF)
        Me.Controls.Add(Me.chkSentPDF)
        Me.Controls.Add(Me.chkSignaturePDF)
        Me.Controls.Add(Me.chkTemplatePDF)
        Me.Controls.Add(Me.chkSpread)
        Me.Controls.Add(Me.chkSubScript)
        Me.Controls.Add(Me.chkboxRLIstLimitHoliday)
        Me.Controls.Add(Me.chkboxRLIIndLimitHoliday)
        Me.Controls.Add(Me.chkboxRLIIIndLimitHoliday)
        Me.Controls.Add(Me.chkboxRLIVIndLimitHoliday)
        Me.Controls.Add(Me.chkboxRLVIndLimitHoliday)
        Me.Controls.Add(Me.chkboxRLVIIndLimitHoliday)
        Me.Controls.Add(Me.chkboxRLVIIIndLimitHoliday)
        Me.Controls.Add(Me.chkboxRLIXIndLimitHoliday)
        Me.Controls.Add(Me.rdoRights)
        Me.Controls.Add(Me.rdoLimits)
        Me.Controls.Add(Me.rboExpress)
        Me.Controls.Add(Me.rboLight)
        Me.Controls.Add(Me.rboNormal)
        Me.Controls.Add(Me.rboRush)
        Me.Controls.Add(Me.rboSaveComplete)
        Me.Controls.Add(Me.rboTrader)
        Me.Controls.Add(Me.btnInclude)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblCategoryLimit)
        Me.Controls.Add(Me.lblProductLevel)
        Me.Controls.Add(Me.lstSeries)
        Me.Controls.Add(Me.lstSymbolSeries)
        Me.Controls.Add(Me.cmeDate)
        Me.Controls.Add(Me.txtAutoTickNo)
        Me.Controls.Add(Me.txtContractSizeMax)
        Me.Controls.Add(Me.txtContractSizeMin)
        Me.Controls.Add(Me.txtContractSymbol)
        Me.Controls.Add(Me.txtDispSP)
        Me.Controls.Add(Me.txtExchange)
        Me.Controls.Add(Me.txtExpiryDate)
        Me.Controls.Add(Me.txtInstrument)
        Me.Controls.Add(Me.txtInstrumentOpenPositionMax)
        Me.Controls.Add(Me.txtMPId)
        Me.Controls.Add(Me.txtMPName)
        Me.Controls.Add(Me.txtMaxAvgTickDepth)
        Me.Controls.Add(Me.txtMaxTickDepth)
        Me.Controls.Add(Me.txtOrderPercentOfTurnOver)
        Me.Controls.Add(Me.txtQuantityLimit)
        Me.Controls.Add(Me.txtValueLimit)
        Me.Controls.Add(Me.txtRLCorporateCpCodeLimit)
        Me.Controls.Add(Me.txtRLIndividualCpCodeLimit)
        Me.Controls.Add(Me.txtRLReportTimePeriod)
        Me.Controls.Add(Me.txtRLSessionExpeLimit)
        Me.Controls.Add(Me.txtSoda)
        Me.Controls.Add(Me.txtSpreadAmountLimit)
        Me.Controls.Add(Me.txtSpreadGTCO)
        Me.Controls.Add(Me.txtSpreadOneTimeUser)
        Me.Controls.Add(Me.txtSpreadPercentOfTurnOver)
        Me.Controls.Add(Me.txtSpreadVolumeLimit)
        Me.Controls.Add(Me.txtTotalOpenPositionMax)
        Me.Controls.Add(Me.txtTroutWhaleSpreads)
        Me.Controls.Add(Me.txtTurnoverAmountLimit)
        Me.Controls.Add(Me.txtTurnoverGTCO)
        Me.Controls.Add(Me.txtTurnoverOneTimeUser)
        Me.Controls.Add(Me.txtTurnoverVolumeLimit)
        Me.Controls.Add(Me.txtrlFixField)
        Me.Controls.Add(Me.txtrl_base_customer)
        Me.Controls.Add(Me.txtrl_branch_number)
        Me.Controls.Add(Me.txtrl_cash_balance_limit)
        Me.Controls.Add(Me.txtrl_risk_limit)
        Me.Controls.Add(Me.txtrl_staff_symbol_name)
        Me.Controls.Add(Me.txtrl_symbol)
        Me.Controls.Add(Me.txtrl_totalorderamount)
        Me.Controls.Add(Me.txtrl_unrealized_pl)
        Me.Controls.Add(Me.numrl_alert_limit)
        Me.Controls.Add(Me.numrl_approve_limit)
        Me.Controls.Add(Me.numrl_balance_limit)
        Me.Controls.Add(Me.numrl_cbottotalorderquantity)
        Me.Controls.Add(Me.numrl_collateral_percentage)
        Me.Controls.Add(Me.numrl_intraday_limit)
        Me.Controls.Add(Me.numrl_max_position_exposure_limit)
        Me.Controls.Add(Me.numrl_maximum_order_quantity)
        Me.Controls.Add(Me.numrl_maximum_order_value)
        Me.Controls.Add(Me.numrl_multiplier_limit)
        Me.Controls.Add(Me.numrl_net_amount_limit)
        Me.Controls.Add(Me.numrl_net_position_limit)
        Me.Controls.Add(Me.numrl_overnight_limit)
        Me.Controls.Add(Me.numrl_value_of_pledged_collateral)
        Me.ContactSelectorUserCntrl = Me.txtBCSearch
        Me.controlInsertContractSelector = Me.txtBCSearch
        Me.objRightLimitBean = Me.txtBCSearch
        Me.ucStocks = Me.txtBCSearch
        Me.cboNetAmount = Me.cboRLExchange
        Me.cmbExchange = Me.cboRLExchange
        Me.cmbRLExchange = Me.cboRLExchange
        Me.cboTotalOrdAmt = Me.cboRLMarket
        Me.cmbMarket = Me.cboRLMarket
        Me.cmbSegment = Me.cboRLSegment
        Me.cmbInstrtype = Me.cboRLCategory
        Me.cmbCategory = Me.cboRLCategory
        Me.cmbProductLevel = Me.cmbProductType
        Me.radRights = Me.rdoRights
        Me.radRightsLimits = Me.rdoLimits
        Me.cmdAccept = Me.btnSave
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlLoginMan.ResumeLayout(False)
        Me.pnlLoginMan.PerformLayout()
        Me.pnlUserPrevilege.ResumeLayout(False)
        Me.pnlUserPrevilege.PerformLayout()
        Me.pnlcctype.ResumeLayout(False)
        Me.pnlcctype.PerformLayout()
        Me.pnltradeprevilege.ResumeLayout(False)
        Me.pnlUserPrevilege11.ResumeLayout(False)
        Me.pnlUserPrevilege11.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' These fields are WithEvents so Handles clauses can bind to them; assigning a different
    ''' control to a field moves its handlers onto that control.
    ''' </summary>
    Friend WithEvents lblServer As cmpLabel
    ''' <summary>
    ''' Capped at 16 characters, the same cap as txtUserID.
    ''' </summary>
    Friend WithEvents txtPowerTraderId As cmpTextbox
    Friend WithEvents lblPowerTraderId As cmpLabel
    Friend WithEvents lblOrgId As cmpLabel
    ''' <summary>
    ''' This field and the declarations through Label5 start hidden, except lblEmail. Being hidden
    ''' does not stop ClearControls from clearing them while they are enabled.
    ''' </summary>
    Friend WithEvents txtOrgId As cmpTextbox
    Friend WithEvents lblMobile As cmpLabel
    Friend WithEvents lblEmail As cmpLabel
    Friend WithEvents txtEmailAddress As cmpTextbox
    Friend WithEvents lblContact As cmpLabel
    Friend WithEvents txtMob As cmpTextbox
    Friend WithEvents lblDivision As cmpLabel
    Friend WithEvents lblStatus As cmpLabel
    Friend WithEvents lblLastName As cmpLabel
    Friend WithEvents Label4 As cmpLabel
    ''' <summary>
    ''' txtContact and txtFirstName start disabled, so ClearControls leaves their text unless
    ''' blnClearAll is set.
    ''' </summary>
    Friend WithEvents txtContact As cmpTextbox
    Friend WithEvents txtEmail As cmpTextbox
    Friend WithEvents txtFirstName As cmpTextbox
    Friend WithEvents lblFirstName As cmpLabel
    Friend WithEvents txtAlias As cmpTextbox
    Friend WithEvents txtFirstLoginTimeValue As cmpTextbox
    Friend WithEvents txtLoginStatusValue As cmpTextbox
    Friend WithEvents txtLastLoginTimeValue As cmpTextbox
    Friend WithEvents lblLastLoginTime As cmpLabel
    ''' <summary>
    ''' txtFirstLoginTime and txtLoginStatus are labels; the values they caption go in the matching
    ''' ...Value text boxes.
    ''' </summary>
    Friend WithEvents txtFirstLoginTime As cmpLabel
    Friend WithEvents txtLoginStatus As cmpLabel
    Friend WithEvents Label5 As cmpLabel
    ''' <summary>
    ''' Parent of the ten check boxes declared next, laid out in two columns of five at x 16 and x
    ''' 184.
    ''' </summary>
    Friend WithEvents GroupBox1 As cmpGroupBox
    ''' <summary>
    ''' lblSearch and lblClear are check boxes inside GroupBox1, which starts hidden, so read
    ''' Checked, not Text.
    ''' </summary>
    Friend WithEvents lblSearch As cmpCheckbox
    Friend WithEvents lblClear As cmpCheckbox
    ''' <summary>
    ''' optLimits and optRights are check boxes, so both can be checked at once. Nothing here makes
    ''' them exclusive.
    ''' </summary>
    Friend WithEvents optLimits As cmpCheckbox
    Friend WithEvents optRights As cmpCheckbox
    Friend WithEvents chkbxModify As cmpCheckbox
    Friend WithEvents optAdd As cmpCheckbox
    Friend WithEvents chkbxAPPROVE As cmpCheckbox
    Friend WithEvents optView As cmpCheckbox
    Friend WithEvents chkbxView As cmpCheckbox
    Friend WithEvents chkbxAdd As cmpCheckbox
    ''' <summary>
    ''' The three Lbx combos are drop-down lists, so only loaded items can be chosen; with no items
    ''' there is no selection to read.
    ''' </summary>
    Friend WithEvents LbxMaxToken As cmpCombobox
    Friend WithEvents LbxMaxQty As cmpCombobox
    Friend WithEvents LbxMaxLot As cmpCombobox
    Friend WithEvents btnSearch As GUI.cmpButton
    Friend WithEvents txtUserID As cmpTextbox
    ''' <summary>
    ''' Despite the name this is a label with fixed text, not a combo box; it holds no selection.
    ''' </summary>
    Friend WithEvents CmbUserType As cmpLabel
    ''' <summary>
    ''' Holds the declarations from txtSegBucket through lblCashflow_Reference. Every text box in it
    ''' is capped at 13 characters.
    ''' </summary>
    Friend WithEvents pnlLoginMan As cmpPanel
    Friend WithEvents txtSegBucket As cmpTextbox
    Friend WithEvents Label3 As cmpLabel
    Friend WithEvents txtOrderBucket As cmpTextbox
    Friend WithEvents Label17 As cmpLabel
    ''' <summary>
    ''' A text box, not an option button.
    ''' </summary>
    Friend WithEvents optDef As cmpTextbox
    Friend WithEvents Label19 As cmpLabel
    ''' <summary>
    ''' chkboxERD and chkboxAPD are labels, not check boxes, and both start hidden.
    ''' </summary>
    Friend WithEvents chkboxERD As cmpLabel
    Friend WithEvents chkboxAPD As cmpLabel
    ''' <summary>
    ''' Every check box in pnlLoginMan starts hidden, but ClearControls still unchecks it when it is
    ''' enabled.
    ''' </summary>
    Friend WithEvents chkboxDDM As cmpCheckbox
    Friend WithEvents chkboxMIS As cmpCheckbox
    Friend WithEvents chkboxBO As cmpCheckbox
    Friend WithEvents chkboxCO As cmpCheckbox
    Friend WithEvents chkboxTM As cmpCheckbox
    Friend WithEvents chkboxCC As cmpCheckbox
    Friend WithEvents chkPermission_ResetMyPassword As cmpCheckbox
    Friend WithEvents chkboxReference_Approve As cmpCheckbox
    ''' <summary>
    ''' A text box despite the cmb prefix, so it has no items or selection.
    ''' </summary>
    Friend WithEvents cmbMarginReport As cmpTextbox
    Friend WithEvents Label2 As cmpLabel
    Friend WithEvents chkboxCashBankReport As cmpCheckbox
    Friend WithEvents Label1 As cmpLabel
    Friend WithEvents txtClientId As cmpTextbox
    Friend WithEvents chkboxCashflow_Reference As cmpCheckbox
    ''' <summary>
    ''' chkboxRP, chkboxBP, chkboxCM, chkboxRM, chkboxRM_Approve and chkboxRAPPROVE are text boxes
    ''' capped at 13 characters; read Text, not a checked state.
    ''' </summary>
    Friend WithEvents chkboxRP As cmpTextbox
    Friend WithEvents chkboxBP As cmpTextbox
    Friend WithEvents chkboxCM_Approve As cmpCheckbox
    Friend WithEvents chkboxCM As cmpTextbox
    Friend WithEvents txtMargin_Report As cmpTextbox
    Friend WithEvents chkPermission_ProcessReset As cmpCheckbox
    Friend WithEvents txtMC As cmpTextbox
    Friend WithEvents txtLoginId As cmpTextbox
    Friend WithEvents chkboxRM_Approve As cmpTextbox
    Friend WithEvents chkboxRM As cmpTextbox
    Friend WithEvents lblDealerId As cmpLabel
    Friend WithEvents Label7 As cmpLabel
    Friend WithEvents chkboxRAPPROVE As cmpTextbox
    Friend WithEvents Label6 As cmpLabel
    ''' <summary>
    ''' chkboxCMODIFY, chkboxOPM, chkboxClientId and chkbaclientID are labels. Only their captions
    ''' are set.
    ''' </summary>
    Friend WithEvents chkboxCMODIFY As cmpLabel
    Friend WithEvents chkboxOPM As cmpLabel
    Friend WithEvents chkboxClientId As cmpLabel
    Friend WithEvents Label8 As cmpLabel
    Friend WithEvents txtMarket_Report As cmpTextbox
    Friend WithEvents chkbaclientID As cmpLabel
    Friend WithEvents chkbxAuthorised_fundActivation As cmpTextbox
    Friend WithEvents Label13 As cmpLabel
    Friend WithEvents txtCash_Report As cmpTextbox
    Friend WithEvents Label11 As cmpLabel
    Friend WithEvents Label12 As cmpLabel
    Friend WithEvents lblCashflow_Reference As cmpLabel
    ''' <summary>
    ''' Its bounds overlap those of pnlcctype, so which one shows on top follows the order in which
    ''' they are added to Controls.
    ''' </summary>
    Friend WithEvents pnlUserPrevilege As cmpPanel
    ''' <summary>
    ''' Accepts at most 2 characters and auto-completes only from its own item list.
    ''' </summary>
    Friend WithEvents cboSearchCriteriaClient As GUI.AutoCompleteTextBox
    Friend WithEvents lblSearchCriteriaClient As cmpLabel
    ''' <summary>
    ''' Typed input is upper-cased and capped at 10 characters.
    ''' </summary>
    Friend WithEvents txtSrchId As cmpTextbox
    Friend WithEvents lblPnTradeId As cmpLabel
    Friend WithEvents pnlcctype As cmpPanel
    Friend WithEvents txtRadioSearchCriteriaClientdealer As cmpTextbox
    Friend WithEvents lblradioSearchCriteriaClientDealer As cmpLabel
    ''' <summary>
    ''' DialogResult is Cancel, so on a modal form a click closes that form with Cancel, whatever
    ''' the handler does.
    ''' </summary>
    Friend WithEvents btnSearchLimit As GUI.cmpButton
    Friend WithEvents btnSearch1 As GUI.cmpButton
    Friend WithEvents txtValueName As cmpTextbox
    ''' <summary>
    ''' btnSearchToken, btnsearchscript and btnBrokerUser share the row at y 83 and AutoSize, so a
    ''' longer caption widens them toward each other.
    ''' </summary>
    Friend WithEvents btnSearchToken As GUI.cmpButton
    Friend WithEvents lblLimitDate As cmpLabel
    Friend WithEvents btnBrokerUser As GUI.cmpButton
    ''' <summary>
    ''' The two radio buttons share this group box, so checking one unchecks the other.
    ''' </summary>
    Friend WithEvents pnltradeprevilege As cmpGroupBox
    ''' <summary>
    ''' A radio button despite the lbl prefix.
    ''' </summary>
    Friend WithEvents lblAdditionaDetailsBroker As cmpRadioButton
    Friend WithEvents GroupAddDet_Scripts As cmpRadioButton
    ''' <summary>
    ''' A check box with no text, not a button.
    ''' </summary>
    Friend WithEvents btnSearchBranchCC As cmpCheckbox
    Friend WithEvents txtexpensetype As cmpTextbox
    Friend WithEvents btnsearchscript As cmpButton
    Friend WithEvents cmb_Login_Managment As cmpCombobox
    Friend WithEvents LoginType As cmpLabel
    ''' <summary>
    ''' MultiSimple selection: each click toggles an item, so read SelectedItems rather than
    ''' SelectedItem.
    ''' </summary>
    Friend WithEvents lstAuthenRights As System.Windows.Forms.ListBox
    Friend WithEvents txtMultipleBrokerName As cmpTextbox
    ''' <summary>
    ''' Uses the short date format and starts hidden.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As cmpLabel
    Friend WithEvents txtLOGINIdtxt_Change As cmpTextbox
    Friend WithEvents btnsearchloginid_Change As cmpButton
    ''' <summary>
    ''' A ContractSelector, not a label; it allows a blank expiry and preselects no symbol
    ''' (SelectFirstSymbol is -1).
    ''' </summary>
    Friend WithEvents lblContractName As ContractSelector.ContractSelector
    ''' <summary>
    ''' Its font is 11 pixels rather than 8.25 points like the other controls, and it starts hidden.
    ''' </summary>
    Friend WithEvents cmbUserName As cmpCombobox
    ''' <summary>
    ''' No font is set here. Typed input is upper-cased and capped at 10 characters.
    ''' </summary>
    Friend WithEvents txtBroker_UserIdType As cmpTextbox
    ''' <summary>
    ''' A drop-down list placed just left of txtUserID on the same row.
    ''' </summary>
    Friend WithEvents cmbUserId As cmpCombobox
    Friend WithEvents pnlUserPrevilege11 As cmpPanel
    ''' <summary>
    ''' A drop-down list, so only loaded items can be chosen.
    ''' </summary>
    Friend WithEvents cmbStatus As cmpCombobox
    Friend WithEvents lblStatus1 As cmpLabel
    Friend WithEvents Label20 As cmpLabel
End Class
