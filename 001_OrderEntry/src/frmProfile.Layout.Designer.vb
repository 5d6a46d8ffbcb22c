Imports GUI
Imports UserConfiguration

Partial Class frmProfile
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlBottom = New GUI.cmpPanel(Me.components)
        Me.pnlLeftList = New GUI.cmpPanel(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.btnSimulate = New GUI.cmpButton(Me.components)
        Me.btnFavourite = New GUI.cmpButton(Me.components)
        Me.cmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.cmpTextbox1 = New GUI.cmpTextbox(Me.components)
        Me.splFavourite = New System.Windows.Forms.Splitter()
        Me.LVAccounts = New System.Windows.Forms.ListView()
        Me.pnlCenter = New GUI.cmpPanel(Me.components)
        Me.tcAccountDetails = New GUI.cmpTabControl(Me.components)
        Me.tbusrDetails = New GUI.cmpTabPage(Me.components)
        Me.pnlUserID = New GUI.cmpPanel(Me.components)
        Me.lblUserId = New GUI.cmpLabel(Me.components)
        Me.txtUserId = New GUI.cmpTextbox(Me.components)
        Me.btnEnable = New GUI.cmpButton(Me.components)
        Me.btnDisable = New GUI.cmpButton(Me.components)
        Me.btnGenPassword = New GUI.cmpButton(Me.components)
        Me.txtPass2 = New GUI.cmpTextbox(Me.components)
        Me.lblPass2 = New GUI.cmpLabel(Me.components)
        Me.txtPass1 = New GUI.cmpTextbox(Me.components)
        Me.lblPass1 = New GUI.cmpLabel(Me.components)
        Me.btnGenPass = New GUI.cmpButton(Me.components)
        Me.lblUserName = New GUI.cmpLabel(Me.components)
        Me.txtUserName = New GUI.cmpTextbox(Me.components)
        Me.tbflowchart = New GUI.cmpTabPage(Me.components)
        Me.pnlflowchart = New GUI.cmpPanel(Me.components)
        Me.ListRightLimits1 = New UserConfiguration.ListRightLimits()
        Me.tbSubSelectors = New GUI.cmpTabPage(Me.components)
        Me.pnlSubSelector = New GUI.cmpPanel(Me.components)
        Me.ListContractMargins1 = New UserConfiguration.ListContractMargin()
        Me.tbTradingRights = New GUI.cmpTabPage(Me.components)
        Me.pnlTRights = New GUI.cmpPanel(Me.components)
        Me.ListTradingRights1 = New UserConfiguration.ListTradingRights()
        Me.tbMarkToMarket = New GUI.cmpTabPage(Me.components)
        Me.pnlMarkToMarket = New GUI.cmpPanel(Me.components)
        Me.ListMarkToMarket1 = New UserConfiguration.ListMarkToMarket()
        Me.tbAccount1 = New GUI.cmpTabPage(Me.components)
        Me.usrdetails = New UserConfiguration.UserConfigurationDetails()
        Me.chkPasswordNCreate = New GUI.cmpCheckbox(Me.components)
        Me.txtCreatePassword = New GUI.cmpTextbox(Me.components)
        Me.txtRepeatPassword = New GUI.cmpTextbox(Me.components)
        Me.cmbCurrency = New GUI.cmpCombobox(Me.components)
        Me.grpSettlementBanker = New GUI.cmpGroupBox(Me.components)
        Me.lblSttlmntBnk = New GUI.cmpLabel(Me.components)
        Me.txtSettlementBanker = New GUI.cmpTextbox(Me.components)
        Me.chkQuoteDealer = New GUI.cmpCheckbox(Me.components)
        Me.grpUserCategory = New GUI.cmpGroupBox(Me.components)
        Me.lblClCat = New GUI.cmpLabel(Me.components)
        Me.txtClCat = New GUI.cmpTextbox(Me.components)
        Me.lblBranchCode = New GUI.cmpLabel(Me.components)
        Me.txtBranchCode = New GUI.cmpTextbox(Me.components)
        Me.lblClGroup = New GUI.cmpLabel(Me.components)
        Me.txtClGroup = New GUI.cmpTextbox(Me.components)
        Me.lblRelationManager = New GUI.cmpLabel(Me.components)
        Me.txtRelationManager = New GUI.cmpTextbox(Me.components)
        Me.txtOrderCont = New GUI.cmpTextbox(Me.components)
        Me.txtClStartDt = New GUI.cmpTextbox(Me.components)
        Me.txtClAddress = New GUI.cmpTextbox(Me.components)
        Me.txtClEmail = New GUI.cmpTextbox(Me.components)
        Me.txtClIdDiffOn = New GUI.cmpTextbox(Me.components)
        Me.txtClExch = New GUI.cmpTextbox(Me.components)
        Me.txtAccountStatus = New GUI.cmpTextbox(Me.components)
        Me.lblClStartDt = New GUI.cmpLabel(Me.components)
        Me.lblClEmail = New GUI.cmpLabel(Me.components)
        Me.cmbAuthMethod = New GUI.cmpCombobox(Me.components)
        Me.lblAuthMethod = New GUI.cmpLabel(Me.components)
        Me.chkAutoLogIn = New GUI.cmpCheckbox(Me.components)
        Me.chkLock = New GUI.cmpCheckbox(Me.components)
        Me.grpEmail = New GUI.cmpGroupBox(Me.components)
        Me.txtCopyOfEmail = New GUI.cmpTextbox(Me.components)
        Me.txtEmailAddress = New GUI.cmpTextbox(Me.components)
        Me.lblCopyEmail = New GUI.cmpLabel(Me.components)
        Me.lblEmailAddress = New GUI.cmpLabel(Me.components)
        Me.btnPrintNSaveAccount = New GUI.cmpButton(Me.components)
        Me.lblAccountStatus = New GUI.cmpLabel(Me.components)
        Me.lblCurrency = New GUI.cmpLabel(Me.components)
        Me.lblClAddress = New GUI.cmpLabel(Me.components)
        Me.lblClIdDiffOn = New GUI.cmpLabel(Me.components)
        Me.lblClExch = New GUI.cmpLabel(Me.components)
        Me.btnPrintNew = New GUI.cmpButton(Me.components)
        Me.chkPrintNewClientForm = New GUI.cmpCheckbox(Me.components)
        Me.lblPortfolio = New GUI.cmpLabel(Me.components)
        Me.txtPortfolio = New GUI.cmpTextbox(Me.components)
        Me.txtClClass = New GUI.cmpTextbox(Me.components)
        Me.lblClClass = New GUI.cmpLabel(Me.components)
        Me.pnlAddressBook = New GUI.cmpPanel(Me.components)
        Me.txtClLName = New GUI.cmpTextbox(Me.components)
        Me.txtClFName = New GUI.cmpTextbox(Me.components)
        Me.lblAddressBook = New GUI.cmpLabel(Me.components)
        Me.btnSearchAddressBook = New GUI.cmpButton(Me.components)
        Me.txtSearchAddressBook = New GUI.cmpTextbox(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.txtSearchId = New GUI.cmpTextbox(Me.components)
        Me.lblSearch = New GUI.cmpLabel(Me.components)
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.txtSearch = New GUI.cmpTextbox(Me.components)
        Me.pnlClAddressbook = New GUI.cmpPanel(Me.components)
        Me.btnClEnable = New GUI.cmpButton(Me.components)
        Me.btnClDisable = New GUI.cmpButton(Me.components)
        Me.btnClOK = New GUI.cmpButton(Me.components)
        Me.btnClCancel = New GUI.cmpButton(Me.components)
        Me.btnClAdd = New GUI.cmpButton(Me.components)
        Me.btnClSearch = New GUI.cmpButton(Me.components)
        Me.btnBkSearch = New GUI.cmpButton(Me.components)
        Me.btnClLock = New GUI.cmpButton(Me.components)
        Me.btnClUnlock = New GUI.cmpButton(Me.components)
        Me.btnBk2 = New GUI.cmpButton(Me.components)
        Me.btnClEnable2 = New GUI.cmpButton(Me.components)
        Me.btnClDisable2 = New GUI.cmpButton(Me.components)
        Me.btnClOK2 = New GUI.cmpButton(Me.components)
        Me.btnClCancel2 = New GUI.cmpButton(Me.components)
        Me.btnClAdd2 = New GUI.cmpButton(Me.components)
        Me.btnBk4 = New GUI.cmpButton(Me.components)
        Me.cmbClExch = New GUI.cmpCombobox(Me.components)
        Me.cmbClCurr = New GUI.cmpCombobox(Me.components)
        Me.lblClStatus = New GUI.cmpLabel(Me.components)
        Me.btnClActivate = New GUI.cmpButton(Me.components)
        Me.btnBk1 = New GUI.cmpButton(Me.components)
        Me.btnBk3 = New GUI.cmpButton(Me.components)
        Me.btnClDisable4 = New GUI.cmpButton(Me.components)
        Me.lblClEnable = New GUI.cmpLabel(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.pnlLeftList.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        Me.tcAccountDetails.SuspendLayout()
        Me.tbusrDetails.SuspendLayout()
        Me.pnlUserID.SuspendLayout()
        Me.tbflowchart.SuspendLayout()
        Me.pnlflowchart.SuspendLayout()
        Me.tbSubSelectors.SuspendLayout()
        Me.pnlSubSelector.SuspendLayout()
        Me.tbTradingRights.SuspendLayout()
        Me.pnlTRights.SuspendLayout()
        Me.tbMarkToMarket.SuspendLayout()
        Me.pnlMarkToMarket.SuspendLayout()
        Me.tbAccount1.SuspendLayout()
        Me.usrdetails.SuspendLayout()
        Me.grpSettlementBanker.SuspendLayout()
        Me.grpUserCategory.SuspendLayout()
        Me.grpEmail.SuspendLayout()
        Me.pnlAddressBook.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 548)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(952, 22)
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.Controls.Add(Me.pnlLeftList)
        Me.pnlBottom.Controls.Add(Me.splFavourite)
        Me.pnlBottom.Controls.Add(Me.LVAccounts)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBottom.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBottom.Location = New System.Drawing.Point(0, 19)
        Me.pnlBottom.Name = a.fn.퀍큖()
        Me.pnlBottom.Size = New System.Drawing.Size(190, 529)
        Me.pnlBottom.SkipBackColorOverride = False
        Me.pnlBottom.TabIndex = 3
        '
        'pnlLeftList
        '
        Me.pnlLeftList.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLeftList.Controls.Add(Me.Splitter2)
        Me.pnlLeftList.Controls.Add(Me.btnSimulate)
        Me.pnlLeftList.Controls.Add(Me.btnFavourite)
        Me.pnlLeftList.Controls.Add(Me.cmpLabel1)
        Me.pnlLeftList.Controls.Add(Me.cmpTextbox1)
        Me.pnlLeftList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLeftList.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLeftList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLeftList.Location = New System.Drawing.Point(0, 313)
        Me.pnlLeftList.Name = a.fn.큜큪()
        Me.pnlLeftList.Size = New System.Drawing.Size(189, 216)
        Me.pnlLeftList.SkipBackColorOverride = False
        Me.pnlLeftList.TabIndex = 0
        '
        'Splitter2
        '
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 0)
        Me.Splitter2.Name = a.fn.큸퀓()
        Me.Splitter2.Size = New System.Drawing.Size(189, 1)
        Me.Splitter2.TabIndex = 37
        Me.Splitter2.TabStop = False
        '
        'btnSimulate
        '
        Me.btnSimulate.ChangeBackGroundImageAtRunTime = False
        Me.btnSimulate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSimulate.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSimulate.Location = New System.Drawing.Point(72, 96)
        Me.btnSimulate.Name = a.fn.퀍퀁()
        Me.btnSimulate.OverrideForeColor = False
        Me.btnSimulate.Size = New System.Drawing.Size(104, 20)
        Me.btnSimulate.TabIndex = 3
        Me.btnSimulate.Text = a.fn.퀍큢()
        '
        'btnFavourite
        '
        Me.btnFavourite.ChangeBackGroundImageAtRunTime = False
        Me.btnFavourite.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFavourite.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFavourite.Location = New System.Drawing.Point(8, 96)
        Me.btnFavourite.Name = a.fn.퀍퀖()
        Me.btnFavourite.OverrideForeColor = False
        Me.btnFavourite.Size = New System.Drawing.Size(58, 20)
        Me.btnFavourite.TabIndex = 2
        Me.btnFavourite.Text = a.fn.퀍큋()
        '
        'cmpLabel1
        '
        Me.cmpLabel1.AutoSize = True
        Me.cmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel1.Location = New System.Drawing.Point(6, 48)
        Me.cmpLabel1.Name = a.fn.퀍퀻()
        Me.cmpLabel1.Size = New System.Drawing.Size(70, 16)
        Me.cmpLabel1.SkipBackColorOverride = False
        Me.cmpLabel1.SkipFontOverride = False
        Me.cmpLabel1.SkipForeColorOverride = False
        Me.cmpLabel1.TabIndex = 34
        Me.cmpLabel1.Text = a.fn.퀍큟()
        '
        'cmpTextbox1
        '
        Me.cmpTextbox1.AcceptsReturn = True
        Me.cmpTextbox1.BackColor = System.Drawing.Color.White
        Me.cmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmpTextbox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmpTextbox1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmpTextbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpTextbox1.Location = New System.Drawing.Point(78, 48)
        Me.cmpTextbox1.Name = a.fn.퀍퀱()
        Me.cmpTextbox1.Size = New System.Drawing.Size(88, 20)
        Me.cmpTextbox1.TabIndex = 1
        Me.cmpTextbox1.Text = a.fn.퀈()
        '
        'splFavourite
        '
        Me.splFavourite.Dock = System.Windows.Forms.DockStyle.Right
        Me.splFavourite.Location = New System.Drawing.Point(189, 0)
        Me.splFavourite.Name = a.fn.큱큉()
        Me.splFavourite.Size = New System.Drawing.Size(1, 529)
        Me.splFavourite.TabIndex = 1
        Me.splFavourite.TabStop = False
        '
        'LVAccounts
        '
        Me.LVAccounts.Font = New System.Drawing.Font(a.fn.쿼(), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.LVAccounts.FullRowSelect = True
        Me.LVAccounts.HideSelection = False
        Me.LVAccounts.Location = New System.Drawing.Point(0, 0)
        Me.LVAccounts.Name = a.fn.퀍퀄()
        Me.LVAccounts.Size = New System.Drawing.Size(192, 338)
        Me.LVAccounts.TabIndex = 1
        Me.LVAccounts.View = System.Windows.Forms.View.Details
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCenter.Controls.Add(Me.tcAccountDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCenter.Location = New System.Drawing.Point(190, 19)
        Me.pnlCenter.Name = a.fn.퀍큯()
        Me.pnlCenter.Size = New System.Drawing.Size(762, 529)
        Me.pnlCenter.SkipBackColorOverride = False
        Me.pnlCenter.TabIndex = 4
        '
        'tcAccountDetails
        '
        Me.tcAccountDetails.BackColor = System.Drawing.SystemColors.Control
        Me.tcAccountDetails.Controls.Add(Me.tbusrDetails)
        Me.tcAccountDetails.Controls.Add(Me.tbflowchart)
        Me.tcAccountDetails.Controls.Add(Me.tbSubSelectors)
        Me.tcAccountDetails.Controls.Add(Me.tbTradingRights)
        Me.tcAccountDetails.Controls.Add(Me.tbMarkToMarket)
        Me.tcAccountDetails.Controls.Add(Me.tbAccount1)
        Me.tcAccountDetails.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.tcAccountDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tcAccountDetails.Location = New System.Drawing.Point(0, 8)
        Me.tcAccountDetails.Name = a.fn.퀍큇()
        Me.tcAccountDetails.SelectedIndex = 0
        Me.tcAccountDetails.Size = New System.Drawing.Size(768, 544)
        Me.tcAccountDetails.TabIndex = 0
        '
        'tbusrDetails
        '
        Me.tbusrDetails.BackColor = System.Drawing.SystemColors.Control
        Me.tbusrDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbusrDetails.Controls.Add(Me.pnlUserID)
        Me.tbusrDetails.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbusrDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbusrDetails.Location = New System.Drawing.Point(4, 25)
        Me.tbusrDetails.MyText = a.fn.퀍퀸()
        Me.tbusrDetails.Name = a.fn.퀍큍()
        Me.tbusrDetails.ShowCloseButton = False
        Me.tbusrDetails.Size = New System.Drawing.Size(760, 515)
        Me.tbusrDetails.TabIndex = 4
        Me.tbusrDetails.Text = a.fn.퀍퀸()
        '
        'pnlUserID
        '
        Me.pnlUserID.BackColor = System.Drawing.SystemColors.Control
        Me.pnlUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserID.Controls.Add(Me.lblUserId)
        Me.pnlUserID.Controls.Add(Me.txtUserId)
        Me.pnlUserID.Controls.Add(Me.btnEnable)
        Me.pnlUserID.Controls.Add(Me.btnDisable)
        Me.pnlUserID.Controls.Add(Me.btnGenPassword)
        Me.pnlUserID.Controls.Add(Me.txtPass2)
        Me.pnlUserID.Controls.Add(Me.lblPass2)
        Me.pnlUserID.Controls.Add(Me.txtPass1)
        Me.pnlUserID.Controls.Add(Me.lblPass1)
        Me.pnlUserID.Controls.Add(Me.btnGenPass)
        Me.pnlUserID.Controls.Add(Me.lblUserName)
        Me.pnlUserID.Controls.Add(Me.txtUserName)
        Me.pnlUserID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUserID.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlUserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlUserID.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserID.Name = a.fn.퀍퀶()
        Me.pnlUserID.Size = New System.Drawing.Size(760, 515)
        Me.pnlUserID.SkipBackColorOverride = False
        Me.pnlUserID.TabIndex = 0
        '
        'lblUserId
        '
        Me.lblUserId.AutoSize = True
        Me.lblUserId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserId.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserId.Location = New System.Drawing.Point(104, 328)
        Me.lblUserId.Name = a.fn.퀍퀣()
        Me.lblUserId.Size = New System.Drawing.Size(66, 16)
        Me.lblUserId.SkipBackColorOverride = False
        Me.lblUserId.SkipFontOverride = False
        Me.lblUserId.SkipForeColorOverride = False
        Me.lblUserId.TabIndex = 49
        Me.lblUserId.Text = a.fn.퀍퀮()
        Me.lblUserId.Visible = False
        '
        'txtUserId
        '
        Me.txtUserId.BackColor = System.Drawing.Color.White
        Me.txtUserId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserId.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserId.Location = New System.Drawing.Point(184, 328)
        Me.txtUserId.Name = a.fn.퀍큩()
        Me.txtUserId.TabIndex = 48
        Me.txtUserId.Text = a.fn.퀈()
        Me.txtUserId.Visible = False
        '
        'btnEnable
        '
        Me.btnEnable.ChangeBackGroundImageAtRunTime = False
        Me.btnEnable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEnable.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEnable.Location = New System.Drawing.Point(280, 240)
        Me.btnEnable.Name = a.fn.퀍큄()
        Me.btnEnable.OverrideForeColor = False
        Me.btnEnable.Size = New System.Drawing.Size(68, 20)
        Me.btnEnable.TabIndex = 47
        Me.btnEnable.Text = a.fn.퀫퀁()
        '
        'btnDisable
        '
        Me.btnDisable.ChangeBackGroundImageAtRunTime = False
        Me.btnDisable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisable.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDisable.Location = New System.Drawing.Point(136, 240)
        Me.btnDisable.Name = a.fn.퀍큏()
        Me.btnDisable.OverrideForeColor = False
        Me.btnDisable.Size = New System.Drawing.Size(68, 20)
        Me.btnDisable.TabIndex = 46
        Me.btnDisable.Text = a.fn.큵퀕()
        '
        'btnGenPassword
        '
        Me.btnGenPassword.ChangeBackGroundImageAtRunTime = False
        Me.btnGenPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGenPassword.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGenPassword.Location = New System.Drawing.Point(208, 240)
        Me.btnGenPassword.Name = a.fn.퀍큚()
        Me.btnGenPassword.OverrideForeColor = False
        Me.btnGenPassword.Size = New System.Drawing.Size(68, 20)
        Me.btnGenPassword.TabIndex = 45
        Me.btnGenPassword.Text = a.fn.큜퀽()
        '
        'txtPass2
        '
        Me.txtPass2.BackColor = System.Drawing.Color.White
        Me.txtPass2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPass2.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtPass2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPass2.Location = New System.Drawing.Point(152, 136)
        Me.txtPass2.Name = a.fn.퀍퀃()
        Me.txtPass2.Size = New System.Drawing.Size(144, 20)
        Me.txtPass2.TabIndex = 44
        Me.txtPass2.Text = a.fn.퀈()
        '
        'lblPass2
        '
        Me.lblPass2.AutoSize = True
        Me.lblPass2.BackColor = System.Drawing.SystemColors.Control
        Me.lblPass2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPass2.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblPass2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPass2.Location = New System.Drawing.Point(64, 136)
        Me.lblPass2.Name = a.fn.퀍퀼()
        Me.lblPass2.Size = New System.Drawing.Size(61, 16)
        Me.lblPass2.SkipBackColorOverride = False
        Me.lblPass2.SkipFontOverride = False
        Me.lblPass2.SkipForeColorOverride = False
        Me.lblPass2.TabIndex = 43
        Me.lblPass2.Text = a.fn.퀍큀()
        '
        'txtPass1
        '
        Me.txtPass1.BackColor = System.Drawing.Color.White
        Me.txtPass1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPass1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtPass1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPass1.Location = New System.Drawing.Point(152, 96)
        Me.txtPass1.MaxLength = 30
        Me.txtPass1.Name = a.fn.퀍퀑()
        Me.txtPass1.Size = New System.Drawing.Size(144, 20)
        Me.txtPass1.TabIndex = 42
        Me.txtPass1.Text = a.fn.퀈()
        '
        'lblPass1
        '
        Me.lblPass1.AutoSize = True
        Me.lblPass1.BackColor = System.Drawing.SystemColors.Control
        Me.lblPass1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPass1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblPass1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPass1.Location = New System.Drawing.Point(64, 96)
        Me.lblPass1.Name = a.fn.퀍큷()
        Me.lblPass1.Size = New System.Drawing.Size(34, 16)
        Me.lblPass1.SkipBackColorOverride = False
        Me.lblPass1.SkipFontOverride = False
        Me.lblPass1.SkipForeColorOverride = False
        Me.lblPass1.TabIndex = 41
        Me.lblPass1.Text = a.fn.퀏큵()
        '
        'btnGenPass
        '
        Me.btnGenPass.ChangeBackGroundImageAtRunTime = False
        Me.btnGenPass.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGenPass.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGenPass.Location = New System.Drawing.Point(64, 240)
        Me.btnGenPass.Name = a.fn.퀍큑()
        Me.btnGenPass.OverrideForeColor = False
        Me.btnGenPass.Size = New System.Drawing.Size(68, 20)
        Me.btnGenPass.TabIndex = 40
        Me.btnGenPass.Text = a.fn.큵퀎()
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserName.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserName.Location = New System.Drawing.Point(64, 56)
        Me.lblUserName.Name = a.fn.퀍퀩()
        Me.lblUserName.Size = New System.Drawing.Size(52, 16)
        Me.lblUserName.SkipBackColorOverride = False
        Me.lblUserName.SkipFontOverride = False
        Me.lblUserName.SkipForeColorOverride = False
        Me.lblUserName.TabIndex = 39
        Me.lblUserName.Text = a.fn.퀍큧()
        Me.lblUserName.Visible = False
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.White
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserName.Location = New System.Drawing.Point(152, 56)
        Me.txtUserName.Name = a.fn.퀍큫()
        Me.txtUserName.Size = New System.Drawing.Size(104, 20)
        Me.txtUserName.TabIndex = 38
        Me.txtUserName.Text = a.fn.퀈()
        Me.txtUserName.Visible = False
        '
        'tbflowchart
        '
        Me.tbflowchart.BackColor = System.Drawing.SystemColors.Control
        Me.tbflowchart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbflowchart.Controls.Add(Me.pnlflowchart)
        Me.tbflowchart.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbflowchart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbflowchart.Location = New System.Drawing.Point(4, 25)
        Me.tbflowchart.MyText = a.fn.퀍퀪()
        Me.tbflowchart.Name = a.fn.퀍퀢()
        Me.tbflowchart.ShowCloseButton = False
        Me.tbflowchart.Size = New System.Drawing.Size(760, 515)
        Me.tbflowchart.TabIndex = 5
        Me.tbflowchart.Text = a.fn.퀍퀪()
        '
        'pnlflowchart
        '
        Me.pnlflowchart.BackColor = System.Drawing.SystemColors.Control
        Me.pnlflowchart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlflowchart.Controls.Add(Me.ListRightLimits1)
        Me.pnlflowchart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlflowchart.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlflowchart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlflowchart.Location = New System.Drawing.Point(0, 0)
        Me.pnlflowchart.Name = a.fn.퀍퀊()
        Me.pnlflowchart.Size = New System.Drawing.Size(760, 515)
        Me.pnlflowchart.SkipBackColorOverride = False
        Me.pnlflowchart.TabIndex = 51
        '
        'ListRightLimits1
        '
        Me.ListRightLimits1.BackColor = System.Drawing.SystemColors.Control
        Me.ListRightLimits1.BackofficeId = Nothing
        Me.ListRightLimits1.CalledForm = Nothing
        Me.ListRightLimits1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListRightLimits1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ListRightLimits1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListRightLimits1.IsMdiChild = False
        Me.ListRightLimits1.Location = New System.Drawing.Point(0, 0)
        Me.ListRightLimits1.LoginId = Nothing
        Me.ListRightLimits1.MakeDockableSearchPnl = True
        Me.ListRightLimits1.Name = a.fn.큊퀂()
        Me.ListRightLimits1.ProfileId = Nothing
        Me.ListRightLimits1.ProfileName = Nothing
        Me.ListRightLimits1.ProfileVisible = False
        Me.ListRightLimits1.RightsLimits = Nothing
        Me.ListRightLimits1.ShowRightsLimits = False
        Me.ListRightLimits1.Size = New System.Drawing.Size(758, 513)
        Me.ListRightLimits1.SkipOverride = False
        Me.ListRightLimits1.TabIndex = 0
        Me.ListRightLimits1.UseAcceptButton = True
        Me.ListRightLimits1.UseCancelButton = True
        '
        'tbSubSelectors
        '
        Me.tbSubSelectors.BackColor = System.Drawing.SystemColors.Control
        Me.tbSubSelectors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSubSelectors.Controls.Add(Me.pnlSubSelector)
        Me.tbSubSelectors.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbSubSelectors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbSubSelectors.Location = New System.Drawing.Point(4, 25)
        Me.tbSubSelectors.MyText = a.fn.큲퀓()
        Me.tbSubSelectors.Name = a.fn.퀍퀥()
        Me.tbSubSelectors.ShowCloseButton = False
        Me.tbSubSelectors.Size = New System.Drawing.Size(760, 515)
        Me.tbSubSelectors.TabIndex = 3
        Me.tbSubSelectors.Text = a.fn.큲퀓()
        '
        'pnlSubSelector
        '
        Me.pnlSubSelector.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSubSelector.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSubSelector.Controls.Add(Me.ListContractMargins1)
        Me.pnlSubSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSubSelector.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSubSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSubSelector.Location = New System.Drawing.Point(0, 0)
        Me.pnlSubSelector.Name = a.fn.퀍퀨()
        Me.pnlSubSelector.Size = New System.Drawing.Size(760, 515)
        Me.pnlSubSelector.SkipBackColorOverride = False
        Me.pnlSubSelector.TabIndex = 51
        '
        'ListContractMargins1
        '
        Me.ListContractMargins1.BackColor = System.Drawing.SystemColors.Control
        Me.ListContractMargins1.BackofficeId = Nothing
        Me.ListContractMargins1.CalledForm = Nothing
        Me.ListContractMargins1.ContractMargin = Nothing
        Me.ListContractMargins1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListContractMargins1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ListContractMargins1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListContractMargins1.IsMdiChild = False
        Me.ListContractMargins1.Location = New System.Drawing.Point(0, 0)
        Me.ListContractMargins1.LoginId = Nothing
        Me.ListContractMargins1.MakeSearchPnlDockable = True
        Me.ListContractMargins1.Name = a.fn.큜큹()
        Me.ListContractMargins1.ProfileId = Nothing
        Me.ListContractMargins1.ProfileName = Nothing
        Me.ListContractMargins1.ProfileVisible = False
        Me.ListContractMargins1.ShowContractMargin = False
        Me.ListContractMargins1.Size = New System.Drawing.Size(758, 513)
        Me.ListContractMargins1.SkipOverride = False
        Me.ListContractMargins1.TabIndex = 0
        Me.ListContractMargins1.UseAcceptButton = True
        Me.ListContractMargins1.UseCancelButton = True
        '
        'tbTradingRights
        '
        Me.tbTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.tbTradingRights.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbTradingRights.Controls.Add(Me.pnlTRights)
        Me.tbTradingRights.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbTradingRights.Location = New System.Drawing.Point(4, 25)
        Me.tbTradingRights.MyText = a.fn.큊퀐()
        Me.tbTradingRights.Name = a.fn.퀍퀾()
        Me.tbTradingRights.ShowCloseButton = False
        Me.tbTradingRights.Size = New System.Drawing.Size(760, 515)
        Me.tbTradingRights.TabIndex = 1
        Me.tbTradingRights.Text = a.fn.큊퀐()
        '
        'pnlTRights
        '
        Me.pnlTRights.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTRights.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTRights.Controls.Add(Me.ListTradingRights1)
        Me.pnlTRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTRights.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTRights.Location = New System.Drawing.Point(0, 0)
        Me.pnlTRights.Name = a.fn.퀍큥()
        Me.pnlTRights.Size = New System.Drawing.Size(760, 515)
        Me.pnlTRights.SkipBackColorOverride = False
        Me.pnlTRights.TabIndex = 51
        '
        'ListTradingRights1
        '
        Me.ListTradingRights1.BackColor = System.Drawing.SystemColors.Control
        Me.ListTradingRights1.BackOfficeId = Nothing
        Me.ListTradingRights1.CalledForm = Nothing
        Me.ListTradingRights1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListTradingRights1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ListTradingRights1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListTradingRights1.IsMdiChild = False
        Me.ListTradingRights1.Location = New System.Drawing.Point(0, 0)
        Me.ListTradingRights1.LoginId = Nothing
        Me.ListTradingRights1.MakeSearchPnlDockable = True
        Me.ListTradingRights1.Name = a.fn.큊퀏()
        Me.ListTradingRights1.ProfileId = Nothing
        Me.ListTradingRights1.ProfileName = Nothing
        Me.ListTradingRights1.ProfileVisible = False
        Me.ListTradingRights1.ShowTradingRights = False
        Me.ListTradingRights1.Size = New System.Drawing.Size(758, 513)
        Me.ListTradingRights1.SkipOverride = False
        Me.ListTradingRights1.TabIndex = 0
        Me.ListTradingRights1.TradingRights = Nothing
        Me.ListTradingRights1.UseAcceptButton = True
        Me.ListTradingRights1.UseCancelButton = True
        '
        'tbMarkToMarket
        '
        Me.tbMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.tbMarkToMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbMarkToMarket.Controls.Add(Me.pnlMarkToMarket)
        Me.tbMarkToMarket.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbMarkToMarket.Location = New System.Drawing.Point(4, 25)
        Me.tbMarkToMarket.MyText = a.fn.퀰큁()
        Me.tbMarkToMarket.Name = a.fn.퀍큔()
        Me.tbMarkToMarket.ShowCloseButton = False
        Me.tbMarkToMarket.Size = New System.Drawing.Size(760, 515)
        Me.tbMarkToMarket.TabIndex = 2
        Me.tbMarkToMarket.Text = a.fn.퀰큁()
        '
        'pnlMarkToMarket
        '
        Me.pnlMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMarkToMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMarkToMarket.Controls.Add(Me.ListMarkToMarket1)
        Me.pnlMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMarkToMarket.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarkToMarket.Name = a.fn.퀍퀳()
        Me.pnlMarkToMarket.Size = New System.Drawing.Size(760, 515)
        Me.pnlMarkToMarket.SkipBackColorOverride = False
        Me.pnlMarkToMarket.TabIndex = 51
        '
        'ListMarkToMarket1
        '
        Me.ListMarkToMarket1.BackColor = System.Drawing.SystemColors.Control
        Me.ListMarkToMarket1.BackofficeId = Nothing
        Me.ListMarkToMarket1.CalledForm = Nothing
        Me.ListMarkToMarket1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListMarkToMarket1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ListMarkToMarket1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListMarkToMarket1.IsMdiChild = False
        Me.ListMarkToMarket1.Location = New System.Drawing.Point(0, 0)
        Me.ListMarkToMarket1.LoginId = Nothing
        Me.ListMarkToMarket1.MarkToMarket = Nothing
        Me.ListMarkToMarket1.Name = a.fn.퀰큦()
        Me.ListMarkToMarket1.ProfileId = Nothing
        Me.ListMarkToMarket1.ProfileName = Nothing
        Me.ListMarkToMarket1.ProfileVisible = False
        Me.ListMarkToMarket1.ShowMarkToMarket = False
        Me.ListMarkToMarket1.Size = New System.Drawing.Size(758, 513)
        Me.ListMarkToMarket1.SkipOverride = False
        Me.ListMarkToMarket1.TabIndex = 0
        Me.ListMarkToMarket1.UseAcceptButton = True
        Me.ListMarkToMarket1.UseCancelButton = True
        '
        'tbAccount1
        '
        Me.tbAccount1.BackColor = System.Drawing.SystemColors.Control
        Me.tbAccount1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbAccount1.Controls.Add(Me.usrdetails)
        Me.tbAccount1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbAccount1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbAccount1.Location = New System.Drawing.Point(4, 25)
        Me.tbAccount1.MyText = a.fn.큊퀛()
        Me.tbAccount1.Name = a.fn.퀍쿽()
        Me.tbAccount1.ShowCloseButton = False
        Me.tbAccount1.Size = New System.Drawing.Size(760, 515)
        Me.tbAccount1.TabIndex = 0
        Me.tbAccount1.Text = a.fn.큊퀛()
        '
        'usrdetails
        '
        Me.usrdetails.AutoScroll = True
        Me.usrdetails.BackColor = System.Drawing.SystemColors.Control
        Me.usrdetails.BackofficeId = Nothing
        Me.usrdetails.BusinessLayer = Nothing
        Me.usrdetails.CallingForm = Nothing
        Me.usrdetails.ConnectionParameters = Nothing
        Me.usrdetails.Controls.Add(Me.chkPasswordNCreate)
        Me.usrdetails.Controls.Add(Me.txtCreatePassword)
        Me.usrdetails.Controls.Add(Me.txtRepeatPassword)
        Me.usrdetails.Controls.Add(Me.cmbCurrency)
        Me.usrdetails.Controls.Add(Me.grpSettlementBanker)
        Me.usrdetails.Controls.Add(Me.grpUserCategory)
        Me.usrdetails.Controls.Add(Me.txtOrderCont)
        Me.usrdetails.Controls.Add(Me.txtClStartDt)
        Me.usrdetails.Controls.Add(Me.txtClAddress)
        Me.usrdetails.Controls.Add(Me.txtClEmail)
        Me.usrdetails.Controls.Add(Me.txtClIdDiffOn)
        Me.usrdetails.Controls.Add(Me.txtClExch)
        Me.usrdetails.Controls.Add(Me.txtAccountStatus)
        Me.usrdetails.Controls.Add(Me.lblClStartDt)
        Me.usrdetails.Controls.Add(Me.lblClEmail)
        Me.usrdetails.Controls.Add(Me.cmbAuthMethod)
        Me.usrdetails.Controls.Add(Me.lblAuthMethod)
        Me.usrdetails.Controls.Add(Me.chkAutoLogIn)
        Me.usrdetails.Controls.Add(Me.chkLock)
        Me.usrdetails.Controls.Add(Me.grpEmail)
        Me.usrdetails.Controls.Add(Me.btnPrintNSaveAccount)
        Me.usrdetails.Controls.Add(Me.lblAccountStatus)
        Me.usrdetails.Controls.Add(Me.lblCurrency)
        Me.usrdetails.Controls.Add(Me.lblClAddress)
        Me.usrdetails.Controls.Add(Me.lblClIdDiffOn)
        Me.usrdetails.Controls.Add(Me.lblClExch)
        Me.usrdetails.Controls.Add(Me.btnPrintNew)
        Me.usrdetails.Controls.Add(Me.chkPrintNewClientForm)
        Me.usrdetails.Controls.Add(Me.lblPortfolio)
        Me.usrdetails.Controls.Add(Me.txtPortfolio)
        Me.usrdetails.Controls.Add(Me.txtClClass)
        Me.usrdetails.Controls.Add(Me.lblClClass)
        Me.usrdetails.Controls.Add(Me.pnlAddressBook)
        Me.usrdetails.Controls.Add(Me.pnlSearch)
        Me.usrdetails.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.usrdetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.usrdetails.GetDataFromServer = Nothing
        Me.usrdetails.Id = Nothing
        Me.usrdetails.IsMdiChild = False
        Me.usrdetails.ListUserConfiguration = Nothing
        Me.usrdetails.Location = New System.Drawing.Point(16, 8)
        Me.usrdetails.LoginId = Nothing
        Me.usrdetails.Name = a.fn.퀍크()
        Me.usrdetails.ProfileId = Nothing
        Me.usrdetails.ProfileName = Nothing
        Me.usrdetails.ProfileVisible = True
        Me.usrdetails.Size = New System.Drawing.Size(648, 504)
        Me.usrdetails.SkipOverride = False
        Me.usrdetails.TabIndex = 0
        Me.usrdetails.UseAcceptButton = True
        Me.usrdetails.UseCancelButton = True
        Me.usrdetails.UserId = Nothing
        '
        'chkPasswordNCreate
        '
        Me.chkPasswordNCreate.BackColor = System.Drawing.SystemColors.Control
        Me.chkPasswordNCreate.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.chkPasswordNCreate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Global.큕.퀭.gintThemeFontR, Byte), Integer), CType(CType(Global.큕.퀭.gintThemeFontG, Byte), Integer), CType(CType(Global.큕.퀭.gintThemeFontB, Byte), Integer))
        Me.chkPasswordNCreate.Location = New System.Drawing.Point(344, 200)
        Me.chkPasswordNCreate.Name = a.fn.퀍쿻()
        Me.chkPasswordNCreate.Size = New System.Drawing.Size(128, 16)
        Me.chkPasswordNCreate.SkipBackColorOverride = False
        Me.chkPasswordNCreate.SkipFontOverride = False
        Me.chkPasswordNCreate.SkipForeColorOverride = False
        Me.chkPasswordNCreate.TabIndex = 16
        Me.chkPasswordNCreate.Text = a.fn.퀫퀱()
        '
        'txtCreatePassword
        '
        Me.txtCreatePassword.BackColor = System.Drawing.Color.White
        Me.txtCreatePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCreatePassword.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtCreatePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCreatePassword.Location = New System.Drawing.Point(376, 112)
        Me.txtCreatePassword.Name = a.fn.퀐퀏()
        Me.txtCreatePassword.Size = New System.Drawing.Size(64, 20)
        Me.txtCreatePassword.TabIndex = 110
        Me.txtCreatePassword.Text = a.fn.퀈()
        Me.txtCreatePassword.Visible = False
        '
        'txtRepeatPassword
        '
        Me.txtRepeatPassword.BackColor = System.Drawing.Color.White
        Me.txtRepeatPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRepeatPassword.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtRepeatPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRepeatPassword.Location = New System.Drawing.Point(376, 88)
        Me.txtRepeatPassword.Name = a.fn.퀐큊()
        Me.txtRepeatPassword.Size = New System.Drawing.Size(64, 20)
        Me.txtRepeatPassword.TabIndex = 109
        Me.txtRepeatPassword.Text = a.fn.퀈()
        Me.txtRepeatPassword.Visible = False
        '
        'cmbCurrency
        '
        Me.cmbCurrency.BackColor = System.Drawing.Color.White
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCurrency.Items.AddRange(New Object() {a.fn.퀘큠(), a.fn.퀫퀬()})
        Me.cmbCurrency.Location = New System.Drawing.Point(136, 96)
        Me.cmbCurrency.Name = a.fn.퀐큃()
        Me.cmbCurrency.Size = New System.Drawing.Size(104, 21)
        Me.cmbCurrency.TabIndex = 6
        '
        'grpSettlementBanker
        '
        Me.grpSettlementBanker.BackColor = System.Drawing.SystemColors.Control
        Me.grpSettlementBanker.Controls.Add(Me.lblSttlmntBnk)
        Me.grpSettlementBanker.Controls.Add(Me.txtSettlementBanker)
        Me.grpSettlementBanker.Controls.Add(Me.chkQuoteDealer)
        Me.grpSettlementBanker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSettlementBanker.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.grpSettlementBanker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSettlementBanker.Location = New System.Drawing.Point(8, 293)
        Me.grpSettlementBanker.Name = a.fn.퀈퀰()
        Me.grpSettlementBanker.Size = New System.Drawing.Size(480, 45)
        Me.grpSettlementBanker.SkipBackColorOverride = False
        Me.grpSettlementBanker.SkipFontOverride = False
        Me.grpSettlementBanker.SkipForeColorOverride = False
        Me.grpSettlementBanker.TabIndex = 18
        Me.grpSettlementBanker.TabStop = False
        Me.grpSettlementBanker.Text = a.fn.퀍큒()
        '
        'lblSttlmntBnk
        '
        Me.lblSttlmntBnk.AutoSize = True
        Me.lblSttlmntBnk.BackColor = System.Drawing.SystemColors.Control
        Me.lblSttlmntBnk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSttlmntBnk.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblSttlmntBnk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSttlmntBnk.Location = New System.Drawing.Point(5, 16)
        Me.lblSttlmntBnk.Name = a.fn.쿾()
        Me.lblSttlmntBnk.Size = New System.Drawing.Size(113, 16)
        Me.lblSttlmntBnk.SkipBackColorOverride = False
        Me.lblSttlmntBnk.SkipFontOverride = False
        Me.lblSttlmntBnk.SkipForeColorOverride = False
        Me.lblSttlmntBnk.TabIndex = 0
        Me.lblSttlmntBnk.Text = a.fn.퀍퀇()
        '
        'txtSettlementBanker
        '
        Me.txtSettlementBanker.BackColor = System.Drawing.Color.White
        Me.txtSettlementBanker.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSettlementBanker.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtSettlementBanker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSettlementBanker.Location = New System.Drawing.Point(128, 16)
        Me.txtSettlementBanker.Name = a.fn.퀐큰()
        Me.txtSettlementBanker.Size = New System.Drawing.Size(184, 20)
        Me.txtSettlementBanker.TabIndex = 1
        Me.txtSettlementBanker.Text = a.fn.퀈()
        '
        'chkQuoteDealer
        '
        Me.chkQuoteDealer.BackColor = System.Drawing.SystemColors.Control
        Me.chkQuoteDealer.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.chkQuoteDealer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkQuoteDealer.Location = New System.Drawing.Point(352, 16)
        Me.chkQuoteDealer.Name = a.fn.퀍퀋()
        Me.chkQuoteDealer.Size = New System.Drawing.Size(123, 16)
        Me.chkQuoteDealer.SkipBackColorOverride = False
        Me.chkQuoteDealer.SkipFontOverride = False
        Me.chkQuoteDealer.SkipForeColorOverride = False
        Me.chkQuoteDealer.TabIndex = 2
        Me.chkQuoteDealer.Text = a.fn.퀍큗()
        '
        'grpUserCategory
        '
        Me.grpUserCategory.BackColor = System.Drawing.SystemColors.Control
        Me.grpUserCategory.Controls.Add(Me.lblClCat)
        Me.grpUserCategory.Controls.Add(Me.txtClCat)
        Me.grpUserCategory.Controls.Add(Me.lblBranchCode)
        Me.grpUserCategory.Controls.Add(Me.txtBranchCode)
        Me.grpUserCategory.Controls.Add(Me.lblClGroup)
        Me.grpUserCategory.Controls.Add(Me.txtClGroup)
        Me.grpUserCategory.Controls.Add(Me.lblRelationManager)
        Me.grpUserCategory.Controls.Add(Me.txtRelationManager)
        Me.grpUserCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpUserCategory.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.grpUserCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpUserCategory.Location = New System.Drawing.Point(8, 222)
        Me.grpUserCategory.Name = a.fn.퀍큅()
        Me.grpUserCategory.Size = New System.Drawing.Size(480, 70)
        Me.grpUserCategory.SkipBackColorOverride = False
        Me.grpUserCategory.SkipFontOverride = False
        Me.grpUserCategory.SkipForeColorOverride = False
        Me.grpUserCategory.TabIndex = 17
        Me.grpUserCategory.TabStop = False
        Me.grpUserCategory.Text = a.fn.퀘퀄()
        '
        'lblClCat
        '
        Me.lblClCat.AutoSize = True
        Me.lblClCat.BackColor = System.Drawing.SystemColors.Control
        Me.lblClCat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClCat.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClCat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClCat.Location = New System.Drawing.Point(8, 16)
        Me.lblClCat.Name = a.fn.큓퀠()
        Me.lblClCat.Size = New System.Drawing.Size(62, 16)
        Me.lblClCat.SkipBackColorOverride = False
        Me.lblClCat.SkipFontOverride = False
        Me.lblClCat.SkipForeColorOverride = False
        Me.lblClCat.TabIndex = 0
        Me.lblClCat.Text = a.fn.퀍퀞()
        '
        'txtClCat
        '
        Me.txtClCat.BackColor = System.Drawing.Color.White
        Me.txtClCat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClCat.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClCat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClCat.Location = New System.Drawing.Point(128, 16)
        Me.txtClCat.Name = a.fn.퀐퀟()
        Me.txtClCat.Size = New System.Drawing.Size(120, 20)
        Me.txtClCat.TabIndex = 1
        Me.txtClCat.Text = a.fn.퀈()
        '
        'lblBranchCode
        '
        Me.lblBranchCode.AutoSize = True
        Me.lblBranchCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBranchCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBranchCode.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblBranchCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBranchCode.Location = New System.Drawing.Point(8, 40)
        Me.lblBranchCode.Name = a.fn.큓큭()
        Me.lblBranchCode.Size = New System.Drawing.Size(78, 16)
        Me.lblBranchCode.SkipBackColorOverride = False
        Me.lblBranchCode.SkipFontOverride = False
        Me.lblBranchCode.SkipForeColorOverride = False
        Me.lblBranchCode.TabIndex = 4
        Me.lblBranchCode.Text = a.fn.퀍쿿()
        '
        'txtBranchCode
        '
        Me.txtBranchCode.BackColor = System.Drawing.Color.White
        Me.txtBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchCode.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtBranchCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBranchCode.Location = New System.Drawing.Point(128, 43)
        Me.txtBranchCode.Name = a.fn.퀐큠()
        Me.txtBranchCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBranchCode.Size = New System.Drawing.Size(120, 20)
        Me.txtBranchCode.TabIndex = 5
        Me.txtBranchCode.Text = a.fn.퀈()
        '
        'lblClGroup
        '
        Me.lblClGroup.AutoSize = True
        Me.lblClGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblClGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClGroup.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClGroup.Location = New System.Drawing.Point(272, 16)
        Me.lblClGroup.Name = a.fn.퀂퀂()
        Me.lblClGroup.Size = New System.Drawing.Size(86, 16)
        Me.lblClGroup.SkipBackColorOverride = False
        Me.lblClGroup.SkipFontOverride = False
        Me.lblClGroup.SkipForeColorOverride = False
        Me.lblClGroup.TabIndex = 2
        Me.lblClGroup.Text = a.fn.퀍퀺()
        '
        'txtClGroup
        '
        Me.txtClGroup.BackColor = System.Drawing.Color.White
        Me.txtClGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClGroup.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClGroup.Location = New System.Drawing.Point(360, 16)
        Me.txtClGroup.Name = a.fn.퀍큮()
        Me.txtClGroup.Size = New System.Drawing.Size(104, 20)
        Me.txtClGroup.TabIndex = 3
        Me.txtClGroup.Text = a.fn.퀈()
        '
        'lblRelationManager
        '
        Me.lblRelationManager.AutoSize = True
        Me.lblRelationManager.BackColor = System.Drawing.SystemColors.Control
        Me.lblRelationManager.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRelationManager.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblRelationManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelationManager.Location = New System.Drawing.Point(272, 48)
        Me.lblRelationManager.Name = a.fn.퀂큣()
        Me.lblRelationManager.Size = New System.Drawing.Size(52, 16)
        Me.lblRelationManager.SkipBackColorOverride = False
        Me.lblRelationManager.SkipFontOverride = False
        Me.lblRelationManager.SkipForeColorOverride = False
        Me.lblRelationManager.TabIndex = 6
        Me.lblRelationManager.Text = a.fn.퀍퀉()
        '
        'txtRelationManager
        '
        Me.txtRelationManager.BackColor = System.Drawing.Color.White
        Me.txtRelationManager.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRelationManager.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtRelationManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRelationManager.Location = New System.Drawing.Point(360, 43)
        Me.txtRelationManager.Name = a.fn.퀍큦()
        Me.txtRelationManager.Size = New System.Drawing.Size(104, 20)
        Me.txtRelationManager.TabIndex = 7
        Me.txtRelationManager.Text = a.fn.퀈()
        '
        'txtOrderCont
        '
        Me.txtOrderCont.BackColor = System.Drawing.Color.White
        Me.txtOrderCont.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderCont.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtOrderCont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderCont.Location = New System.Drawing.Point(264, 149)
        Me.txtOrderCont.Name = a.fn.퀍큁()
        Me.txtOrderCont.Size = New System.Drawing.Size(48, 20)
        Me.txtOrderCont.TabIndex = 11
        Me.txtOrderCont.Text = a.fn.퀈()
        '
        'txtClStartDt
        '
        Me.txtClStartDt.BackColor = System.Drawing.Color.White
        Me.txtClStartDt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClStartDt.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClStartDt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClStartDt.Location = New System.Drawing.Point(136, 200)
        Me.txtClStartDt.Name = a.fn.퀍퀬()
        Me.txtClStartDt.Size = New System.Drawing.Size(120, 20)
        Me.txtClStartDt.TabIndex = 15
        Me.txtClStartDt.Text = a.fn.퀈()
        '
        'txtClAddress
        '
        Me.txtClAddress.BackColor = System.Drawing.Color.White
        Me.txtClAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClAddress.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClAddress.Location = New System.Drawing.Point(136, 149)
        Me.txtClAddress.Name = a.fn.퀍퀅()
        Me.txtClAddress.Size = New System.Drawing.Size(120, 20)
        Me.txtClAddress.TabIndex = 10
        Me.txtClAddress.Text = a.fn.퀈()
        '
        'txtClEmail
        '
        Me.txtClEmail.BackColor = System.Drawing.Color.White
        Me.txtClEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClEmail.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClEmail.Location = New System.Drawing.Point(136, 175)
        Me.txtClEmail.Name = a.fn.퀍큌()
        Me.txtClEmail.Size = New System.Drawing.Size(175, 20)
        Me.txtClEmail.TabIndex = 13
        Me.txtClEmail.Text = a.fn.퀈()
        '
        'txtClIdDiffOn
        '
        Me.txtClIdDiffOn.BackColor = System.Drawing.Color.White
        Me.txtClIdDiffOn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClIdDiffOn.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClIdDiffOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClIdDiffOn.Location = New System.Drawing.Point(136, 122)
        Me.txtClIdDiffOn.Name = a.fn.퀍큉()
        Me.txtClIdDiffOn.Size = New System.Drawing.Size(175, 20)
        Me.txtClIdDiffOn.TabIndex = 8
        Me.txtClIdDiffOn.Text = a.fn.퀈()
        '
        'txtClExch
        '
        Me.txtClExch.BackColor = System.Drawing.Color.White
        Me.txtClExch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClExch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClExch.Location = New System.Drawing.Point(136, 70)
        Me.txtClExch.Name = a.fn.퀍큝()
        Me.txtClExch.Size = New System.Drawing.Size(175, 20)
        Me.txtClExch.TabIndex = 6
        Me.txtClExch.Text = a.fn.퀈()
        '
        'txtAccountStatus
        '
        Me.txtAccountStatus.BackColor = System.Drawing.Color.White
        Me.txtAccountStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountStatus.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtAccountStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccountStatus.Location = New System.Drawing.Point(136, 44)
        Me.txtAccountStatus.Name = a.fn.퀍큭()
        Me.txtAccountStatus.Size = New System.Drawing.Size(175, 20)
        Me.txtAccountStatus.TabIndex = 4
        Me.txtAccountStatus.Text = a.fn.퀈()
        '
        'lblClStartDt
        '
        Me.lblClStartDt.AutoSize = True
        Me.lblClStartDt.BackColor = System.Drawing.SystemColors.Control
        Me.lblClStartDt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClStartDt.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClStartDt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClStartDt.Location = New System.Drawing.Point(8, 200)
        Me.lblClStartDt.Name = a.fn.퀂퀏()
        Me.lblClStartDt.Size = New System.Drawing.Size(136, 16)
        Me.lblClStartDt.SkipBackColorOverride = False
        Me.lblClStartDt.SkipFontOverride = False
        Me.lblClStartDt.SkipForeColorOverride = False
        Me.lblClStartDt.TabIndex = 14
        Me.lblClStartDt.Text = a.fn.퀦큕()
        '
        'lblClEmail
        '
        Me.lblClEmail.AutoSize = True
        Me.lblClEmail.BackColor = System.Drawing.SystemColors.Control
        Me.lblClEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClEmail.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClEmail.Location = New System.Drawing.Point(8, 175)
        Me.lblClEmail.Name = a.fn.퀂큲()
        Me.lblClEmail.Size = New System.Drawing.Size(120, 16)
        Me.lblClEmail.SkipBackColorOverride = False
        Me.lblClEmail.SkipFontOverride = False
        Me.lblClEmail.SkipForeColorOverride = False
        Me.lblClEmail.TabIndex = 12
        Me.lblClEmail.Text = a.fn.퀦퀫()
        '
        'cmbAuthMethod
        '
        Me.cmbAuthMethod.BackColor = System.Drawing.Color.White
        Me.cmbAuthMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuthMethod.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.cmbAuthMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbAuthMethod.Items.AddRange(New Object() {a.fn.퀈(), a.fn.퀦퀘(), a.fn.퀫퀭()})
        Me.cmbAuthMethod.Location = New System.Drawing.Point(136, 14)
        Me.cmbAuthMethod.Name = a.fn.퀐퀵()
        Me.cmbAuthMethod.Size = New System.Drawing.Size(88, 21)
        Me.cmbAuthMethod.TabIndex = 1
        '
        'lblAuthMethod
        '
        Me.lblAuthMethod.AutoSize = True
        Me.lblAuthMethod.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuthMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAuthMethod.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblAuthMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuthMethod.Location = New System.Drawing.Point(8, 16)
        Me.lblAuthMethod.Name = a.fn.퀂퀷()
        Me.lblAuthMethod.Size = New System.Drawing.Size(94, 16)
        Me.lblAuthMethod.SkipBackColorOverride = False
        Me.lblAuthMethod.SkipFontOverride = False
        Me.lblAuthMethod.SkipForeColorOverride = False
        Me.lblAuthMethod.TabIndex = 0
        Me.lblAuthMethod.Text = a.fn.퀦퀈()
        '
        'chkAutoLogIn
        '
        Me.chkAutoLogIn.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoLogIn.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.chkAutoLogIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoLogIn.Location = New System.Drawing.Point(280, 435)
        Me.chkAutoLogIn.Name = a.fn.퀦퀀()
        Me.chkAutoLogIn.Size = New System.Drawing.Size(80, 16)
        Me.chkAutoLogIn.SkipBackColorOverride = False
        Me.chkAutoLogIn.SkipFontOverride = False
        Me.chkAutoLogIn.SkipForeColorOverride = False
        Me.chkAutoLogIn.TabIndex = 25
        Me.chkAutoLogIn.Text = a.fn.퀦큓()
        '
        'chkLock
        '
        Me.chkLock.BackColor = System.Drawing.SystemColors.Control
        Me.chkLock.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.chkLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLock.Location = New System.Drawing.Point(376, 435)
        Me.chkLock.Name = a.fn.퀦퀂()
        Me.chkLock.Size = New System.Drawing.Size(96, 16)
        Me.chkLock.SkipBackColorOverride = False
        Me.chkLock.SkipFontOverride = False
        Me.chkLock.SkipForeColorOverride = False
        Me.chkLock.TabIndex = 26
        Me.chkLock.Text = a.fn.퀦클()
        '
        'grpEmail
        '
        Me.grpEmail.BackColor = System.Drawing.SystemColors.Control
        Me.grpEmail.Controls.Add(Me.txtCopyOfEmail)
        Me.grpEmail.Controls.Add(Me.txtEmailAddress)
        Me.grpEmail.Controls.Add(Me.lblCopyEmail)
        Me.grpEmail.Controls.Add(Me.lblEmailAddress)
        Me.grpEmail.Enabled = False
        Me.grpEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpEmail.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.grpEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEmail.Location = New System.Drawing.Point(8, 357)
        Me.grpEmail.Name = a.fn.퀹큓()
        Me.grpEmail.Size = New System.Drawing.Size(480, 72)
        Me.grpEmail.SkipBackColorOverride = False
        Me.grpEmail.SkipFontOverride = False
        Me.grpEmail.SkipForeColorOverride = False
        Me.grpEmail.TabIndex = 20
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = a.fn.퀦큞()
        '
        'txtCopyOfEmail
        '
        Me.txtCopyOfEmail.BackColor = System.Drawing.Color.White
        Me.txtCopyOfEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCopyOfEmail.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtCopyOfEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCopyOfEmail.Location = New System.Drawing.Point(128, 43)
        Me.txtCopyOfEmail.Name = a.fn.퀦큣()
        Me.txtCopyOfEmail.Size = New System.Drawing.Size(192, 20)
        Me.txtCopyOfEmail.TabIndex = 3
        Me.txtCopyOfEmail.Text = a.fn.퀈()
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.BackColor = System.Drawing.Color.White
        Me.txtEmailAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmailAddress.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEmailAddress.Location = New System.Drawing.Point(128, 16)
        Me.txtEmailAddress.Name = a.fn.퀦쿼()
        Me.txtEmailAddress.Size = New System.Drawing.Size(192, 20)
        Me.txtEmailAddress.TabIndex = 1
        Me.txtEmailAddress.Text = a.fn.퀈()
        '
        'lblCopyEmail
        '
        Me.lblCopyEmail.AutoSize = True
        Me.lblCopyEmail.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCopyEmail.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblCopyEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyEmail.Location = New System.Drawing.Point(8, 43)
        Me.lblCopyEmail.Name = a.fn.퀂퀯()
        Me.lblCopyEmail.Size = New System.Drawing.Size(88, 16)
        Me.lblCopyEmail.SkipBackColorOverride = False
        Me.lblCopyEmail.SkipFontOverride = False
        Me.lblCopyEmail.SkipForeColorOverride = False
        Me.lblCopyEmail.TabIndex = 2
        Me.lblCopyEmail.Text = a.fn.퀦큵()
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblEmailAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEmailAddress.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmailAddress.Location = New System.Drawing.Point(8, 19)
        Me.lblEmailAddress.Name = a.fn.퀂퀰()
        Me.lblEmailAddress.Size = New System.Drawing.Size(113, 16)
        Me.lblEmailAddress.SkipBackColorOverride = False
        Me.lblEmailAddress.SkipFontOverride = False
        Me.lblEmailAddress.SkipForeColorOverride = False
        Me.lblEmailAddress.TabIndex = 0
        Me.lblEmailAddress.Text = a.fn.퀦큃()
        '
        'btnPrintNSaveAccount
        '
        Me.btnPrintNSaveAccount.ChangeBackGroundImageAtRunTime = False
        Me.btnPrintNSaveAccount.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrintNSaveAccount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrintNSaveAccount.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPrintNSaveAccount.Location = New System.Drawing.Point(392, 464)
        Me.btnPrintNSaveAccount.Name = a.fn.퀫큍()
        Me.btnPrintNSaveAccount.OverrideForeColor = False
        Me.btnPrintNSaveAccount.Size = New System.Drawing.Size(68, 20)
        Me.btnPrintNSaveAccount.TabIndex = 28
        Me.btnPrintNSaveAccount.Text = a.fn.큓큡()
        '
        'lblAccountStatus
        '
        Me.lblAccountStatus.AutoSize = True
        Me.lblAccountStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccountStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccountStatus.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblAccountStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccountStatus.Location = New System.Drawing.Point(8, 45)
        Me.lblAccountStatus.Name = a.fn.퀂퀟()
        Me.lblAccountStatus.Size = New System.Drawing.Size(96, 16)
        Me.lblAccountStatus.SkipBackColorOverride = False
        Me.lblAccountStatus.SkipFontOverride = False
        Me.lblAccountStatus.SkipForeColorOverride = False
        Me.lblAccountStatus.TabIndex = 3
        Me.lblAccountStatus.Text = a.fn.퀦퀵()
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrency.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurrency.Location = New System.Drawing.Point(8, 97)
        Me.lblCurrency.Name = a.fn.퀂퀓()
        Me.lblCurrency.Size = New System.Drawing.Size(87, 16)
        Me.lblCurrency.SkipBackColorOverride = False
        Me.lblCurrency.SkipFontOverride = False
        Me.lblCurrency.SkipForeColorOverride = False
        Me.lblCurrency.TabIndex = 5
        Me.lblCurrency.Text = a.fn.퀦퀏()
        '
        'lblClAddress
        '
        Me.lblClAddress.AutoSize = True
        Me.lblClAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblClAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClAddress.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClAddress.Location = New System.Drawing.Point(8, 148)
        Me.lblClAddress.Name = a.fn.퀂쿾()
        Me.lblClAddress.Size = New System.Drawing.Size(99, 16)
        Me.lblClAddress.SkipBackColorOverride = False
        Me.lblClAddress.SkipFontOverride = False
        Me.lblClAddress.SkipForeColorOverride = False
        Me.lblClAddress.TabIndex = 9
        Me.lblClAddress.Text = a.fn.퀦퀐()
        '
        'lblClIdDiffOn
        '
        Me.lblClIdDiffOn.AutoSize = True
        Me.lblClIdDiffOn.BackColor = System.Drawing.SystemColors.Control
        Me.lblClIdDiffOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClIdDiffOn.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClIdDiffOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClIdDiffOn.Location = New System.Drawing.Point(8, 123)
        Me.lblClIdDiffOn.Name = a.fn.퀂큤()
        Me.lblClIdDiffOn.Size = New System.Drawing.Size(92, 16)
        Me.lblClIdDiffOn.SkipBackColorOverride = False
        Me.lblClIdDiffOn.SkipFontOverride = False
        Me.lblClIdDiffOn.SkipForeColorOverride = False
        Me.lblClIdDiffOn.TabIndex = 7
        Me.lblClIdDiffOn.Text = a.fn.퀦큺()
        '
        'lblClExch
        '
        Me.lblClExch.AutoSize = True
        Me.lblClExch.BackColor = System.Drawing.SystemColors.Control
        Me.lblClExch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClExch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClExch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClExch.Location = New System.Drawing.Point(8, 70)
        Me.lblClExch.Name = a.fn.퀐퀔()
        Me.lblClExch.Size = New System.Drawing.Size(93, 16)
        Me.lblClExch.SkipBackColorOverride = False
        Me.lblClExch.SkipFontOverride = False
        Me.lblClExch.SkipForeColorOverride = False
        Me.lblClExch.TabIndex = 5
        Me.lblClExch.Text = a.fn.퀦큲()
        '
        'btnPrintNew
        '
        Me.btnPrintNew.ChangeBackGroundImageAtRunTime = False
        Me.btnPrintNew.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrintNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrintNew.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPrintNew.Location = New System.Drawing.Point(320, 464)
        Me.btnPrintNew.Name = a.fn.퀐큺()
        Me.btnPrintNew.OverrideForeColor = False
        Me.btnPrintNew.Size = New System.Drawing.Size(68, 20)
        Me.btnPrintNew.TabIndex = 27
        Me.btnPrintNew.Text = a.fn.큓큙()
        '
        'chkPrintNewClientForm
        '
        Me.chkPrintNewClientForm.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintNewClientForm.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.chkPrintNewClientForm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintNewClientForm.Location = New System.Drawing.Point(8, 338)
        Me.chkPrintNewClientForm.Name = a.fn.퀦퀭()
        Me.chkPrintNewClientForm.Size = New System.Drawing.Size(128, 16)
        Me.chkPrintNewClientForm.SkipBackColorOverride = False
        Me.chkPrintNewClientForm.SkipFontOverride = False
        Me.chkPrintNewClientForm.SkipForeColorOverride = False
        Me.chkPrintNewClientForm.TabIndex = 19
        Me.chkPrintNewClientForm.Text = a.fn.퀦퀲()
        '
        'lblPortfolio
        '
        Me.lblPortfolio.AutoSize = True
        Me.lblPortfolio.BackColor = System.Drawing.SystemColors.Control
        Me.lblPortfolio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPortfolio.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblPortfolio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPortfolio.Location = New System.Drawing.Point(8, 459)
        Me.lblPortfolio.Name = a.fn.퀂퀠()
        Me.lblPortfolio.Size = New System.Drawing.Size(108, 16)
        Me.lblPortfolio.SkipBackColorOverride = False
        Me.lblPortfolio.SkipFontOverride = False
        Me.lblPortfolio.SkipForeColorOverride = False
        Me.lblPortfolio.TabIndex = 23
        Me.lblPortfolio.Text = a.fn.퀦퀷()
        '
        'txtPortfolio
        '
        Me.txtPortfolio.BackColor = System.Drawing.Color.White
        Me.txtPortfolio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPortfolio.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtPortfolio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPortfolio.Location = New System.Drawing.Point(136, 458)
        Me.txtPortfolio.Name = a.fn.퀦큨()
        Me.txtPortfolio.Size = New System.Drawing.Size(104, 20)
        Me.txtPortfolio.TabIndex = 24
        Me.txtPortfolio.Text = a.fn.퀈()
        '
        'txtClClass
        '
        Me.txtClClass.BackColor = System.Drawing.Color.White
        Me.txtClClass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClClass.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClClass.Location = New System.Drawing.Point(136, 432)
        Me.txtClClass.Name = a.fn.퀦큜()
        Me.txtClClass.Size = New System.Drawing.Size(104, 20)
        Me.txtClClass.TabIndex = 22
        Me.txtClClass.Text = a.fn.퀈()
        '
        'lblClClass
        '
        Me.lblClClass.AutoSize = True
        Me.lblClClass.BackColor = System.Drawing.SystemColors.Control
        Me.lblClClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClClass.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblClClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClClass.Location = New System.Drawing.Point(8, 432)
        Me.lblClClass.Name = a.fn.퀂큡()
        Me.lblClClass.Size = New System.Drawing.Size(110, 16)
        Me.lblClClass.SkipBackColorOverride = False
        Me.lblClClass.SkipFontOverride = False
        Me.lblClClass.SkipForeColorOverride = False
        Me.lblClClass.TabIndex = 21
        Me.lblClClass.Text = a.fn.퀦퀰()
        '
        'pnlAddressBook
        '
        Me.pnlAddressBook.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAddressBook.Controls.Add(Me.txtClLName)
        Me.pnlAddressBook.Controls.Add(Me.txtClFName)
        Me.pnlAddressBook.Controls.Add(Me.lblAddressBook)
        Me.pnlAddressBook.Controls.Add(Me.btnSearchAddressBook)
        Me.pnlAddressBook.Controls.Add(Me.txtSearchAddressBook)
        Me.pnlAddressBook.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAddressBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAddressBook.Location = New System.Drawing.Point(248, 6)
        Me.pnlAddressBook.Name = a.fn.퀐큶()
        Me.pnlAddressBook.Size = New System.Drawing.Size(240, 35)
        Me.pnlAddressBook.SkipBackColorOverride = False
        Me.pnlAddressBook.TabIndex = 2
        '
        'txtClLName
        '
        Me.txtClLName.BackColor = System.Drawing.Color.White
        Me.txtClLName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClLName.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClLName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClLName.Location = New System.Drawing.Point(312, 8)
        Me.txtClLName.Name = a.fn.퀦큊()
        Me.txtClLName.Size = New System.Drawing.Size(80, 20)
        Me.txtClLName.TabIndex = 79
        Me.txtClLName.Text = a.fn.퀈()
        Me.txtClLName.Visible = False
        '
        'txtClFName
        '
        Me.txtClFName.BackColor = System.Drawing.Color.White
        Me.txtClFName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClFName.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtClFName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtClFName.Location = New System.Drawing.Point(248, 8)
        Me.txtClFName.Name = a.fn.퀦큰()
        Me.txtClFName.Size = New System.Drawing.Size(56, 20)
        Me.txtClFName.TabIndex = 78
        Me.txtClFName.Text = a.fn.퀈()
        Me.txtClFName.Visible = False
        '
        'lblAddressBook
        '
        Me.lblAddressBook.AutoSize = True
        Me.lblAddressBook.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddressBook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAddressBook.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblAddressBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddressBook.Location = New System.Drawing.Point(12, 10)
        Me.lblAddressBook.Name = a.fn.퀦퀯()
        Me.lblAddressBook.Size = New System.Drawing.Size(68, 16)
        Me.lblAddressBook.SkipBackColorOverride = False
        Me.lblAddressBook.SkipFontOverride = False
        Me.lblAddressBook.SkipForeColorOverride = False
        Me.lblAddressBook.TabIndex = 0
        Me.lblAddressBook.Text = a.fn.퀵큕()
        '
        'btnSearchAddressBook
        '
        Me.btnSearchAddressBook.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchAddressBook.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchAddressBook.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchAddressBook.Location = New System.Drawing.Point(208, 8)
        Me.btnSearchAddressBook.Name = a.fn.퀐큲()
        Me.btnSearchAddressBook.OverrideForeColor = False
        Me.btnSearchAddressBook.Size = New System.Drawing.Size(24, 20)
        Me.btnSearchAddressBook.TabIndex = 2
        Me.btnSearchAddressBook.Text = a.fn.퀘큊()
        '
        'txtSearchAddressBook
        '
        Me.txtSearchAddressBook.BackColor = System.Drawing.Color.White
        Me.txtSearchAddressBook.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchAddressBook.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtSearchAddressBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchAddressBook.Location = New System.Drawing.Point(88, 8)
        Me.txtSearchAddressBook.Name = a.fn.퀦큸()
        Me.txtSearchAddressBook.Size = New System.Drawing.Size(112, 20)
        Me.txtSearchAddressBook.TabIndex = 1
        Me.txtSearchAddressBook.Text = a.fn.퀈()
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearch.Controls.Add(Me.txtSearchId)
        Me.pnlSearch.Controls.Add(Me.lblSearch)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(248, 6)
        Me.pnlSearch.Name = a.fn.퀷퀤()
        Me.pnlSearch.Size = New System.Drawing.Size(240, 35)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 2
        '
        'txtSearchId
        '
        Me.txtSearchId.BackColor = System.Drawing.Color.White
        Me.txtSearchId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearchId.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtSearchId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchId.Location = New System.Drawing.Point(248, 8)
        Me.txtSearchId.Name = a.fn.퀦큱()
        Me.txtSearchId.Size = New System.Drawing.Size(64, 20)
        Me.txtSearchId.TabIndex = 78
        Me.txtSearchId.Text = a.fn.퀈()
        Me.txtSearchId.Visible = False
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.SystemColors.Control
        Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(16, 8)
        Me.lblSearch.Name = a.fn.퀦퀟()
        Me.lblSearch.Size = New System.Drawing.Size(70, 16)
        Me.lblSearch.SkipBackColorOverride = False
        Me.lblSearch.SkipFontOverride = False
        Me.lblSearch.SkipForeColorOverride = False
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = a.fn.퀍큟()
        '
        'btnSearch
        '
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(208, 8)
        Me.btnSearch.Name = a.fn.퀐퀷()
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(24, 20)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = a.fn.퀘큊()
        '
        'txtSearch
        '
        Me.txtSearch.BackColor = System.Drawing.Color.White
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearch.Location = New System.Drawing.Point(88, 8)
        Me.txtSearch.Name = a.fn.퀦큶()
        Me.txtSearch.Size = New System.Drawing.Size(112, 20)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.Text = a.fn.퀈()
        '
        'pnlClAddressbook
        '
        Me.pnlClAddressbook.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlClAddressbook.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlClAddressbook.ForeColor = System.Drawing.Color.Black
        Me.pnlClAddressbook.Location = New System.Drawing.Point(-189, -244)
        Me.pnlClAddressbook.Name = a.fn.퀦퀹()
        Me.pnlClAddressbook.Size = New System.Drawing.Size(730, 528)
        Me.pnlClAddressbook.SkipBackColorOverride = False
        Me.pnlClAddressbook.TabIndex = 51
        '
        'btnClEnable
        '
        Me.btnClEnable.ChangeBackGroundImageAtRunTime = False
        Me.btnClEnable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClEnable.Location = New System.Drawing.Point(579, 40)
        Me.btnClEnable.Name = a.fn.퀐큨()
        Me.btnClEnable.OverrideForeColor = False
        Me.btnClEnable.Size = New System.Drawing.Size(50, 20)
        Me.btnClEnable.TabIndex = 6
        Me.btnClEnable.Text = a.fn.큜퀽()
        '
        'btnClDisable
        '
        Me.btnClDisable.ChangeBackGroundImageAtRunTime = False
        Me.btnClDisable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClDisable.Location = New System.Drawing.Point(527, 40)
        Me.btnClDisable.Name = a.fn.퀐큜()
        Me.btnClDisable.OverrideForeColor = False
        Me.btnClDisable.Size = New System.Drawing.Size(50, 20)
        Me.btnClDisable.TabIndex = 3
        Me.btnClDisable.Text = a.fn.퀫퀖()
        '
        'btnClOK
        '
        Me.btnClOK.ChangeBackGroundImageAtRunTime = False
        Me.btnClOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClOK.Location = New System.Drawing.Point(475, 16)
        Me.btnClOK.Name = a.fn.퀐퀰()
        Me.btnClOK.OverrideForeColor = False
        Me.btnClOK.Size = New System.Drawing.Size(75, 20)
        Me.btnClOK.TabIndex = 1
        Me.btnClOK.Text = a.fn.클클()
        '
        'btnClCancel
        '
        Me.btnClCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnClCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClCancel.Location = New System.Drawing.Point(554, 16)
        Me.btnClCancel.Name = a.fn.퀦퀌()
        Me.btnClCancel.OverrideForeColor = False
        Me.btnClCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnClCancel.TabIndex = 4
        Me.btnClCancel.Text = a.fn.퀀퀣()
        '
        'btnClAdd
        '
        Me.btnClAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnClAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClAdd.Location = New System.Drawing.Point(475, 40)
        Me.btnClAdd.Name = a.fn.퀦퀍()
        Me.btnClAdd.OverrideForeColor = False
        Me.btnClAdd.Size = New System.Drawing.Size(50, 20)
        Me.btnClAdd.TabIndex = 2
        Me.btnClAdd.Text = a.fn.큵퀎()
        '
        'btnClSearch
        '
        Me.btnClSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnClSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClSearch.Location = New System.Drawing.Point(552, 40)
        Me.btnClSearch.Name = a.fn.퀦퀦()
        Me.btnClSearch.OverrideForeColor = False
        Me.btnClSearch.Size = New System.Drawing.Size(50, 20)
        Me.btnClSearch.TabIndex = 9
        Me.btnClSearch.Text = a.fn.큓큈()
        '
        'btnBkSearch
        '
        Me.btnBkSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnBkSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBkSearch.Location = New System.Drawing.Point(448, 16)
        Me.btnBkSearch.Name = a.fn.퀦큎()
        Me.btnBkSearch.OverrideForeColor = False
        Me.btnBkSearch.Size = New System.Drawing.Size(75, 20)
        Me.btnBkSearch.TabIndex = 0
        Me.btnBkSearch.Text = a.fn.퀀퀒()
        '
        'btnClLock
        '
        Me.btnClLock.ChangeBackGroundImageAtRunTime = False
        Me.btnClLock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClLock.Location = New System.Drawing.Point(500, 40)
        Me.btnClLock.Name = a.fn.퀦퀓()
        Me.btnClLock.OverrideForeColor = False
        Me.btnClLock.Size = New System.Drawing.Size(50, 20)
        Me.btnClLock.TabIndex = 2
        Me.btnClLock.Text = a.fn.큃퀳()
        '
        'btnClUnlock
        '
        Me.btnClUnlock.ChangeBackGroundImageAtRunTime = False
        Me.btnClUnlock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClUnlock.Location = New System.Drawing.Point(448, 40)
        Me.btnClUnlock.Name = a.fn.퀦퀆()
        Me.btnClUnlock.OverrideForeColor = False
        Me.btnClUnlock.Size = New System.Drawing.Size(50, 20)
        Me.btnClUnlock.TabIndex = 1
        Me.btnClUnlock.Text = a.fn.큓큋()
        '
        'btnBk2
        '
        Me.btnBk2.ChangeBackGroundImageAtRunTime = False
        Me.btnBk2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBk2.Location = New System.Drawing.Point(527, 16)
        Me.btnBk2.Name = a.fn.퀦큠()
        Me.btnBk2.OverrideForeColor = False
        Me.btnBk2.Size = New System.Drawing.Size(75, 20)
        Me.btnBk2.TabIndex = 3
        Me.btnBk2.Text = a.fn.퀫큶()
        '
        'btnClEnable2
        '
        Me.btnClEnable2.ChangeBackGroundImageAtRunTime = False
        Me.btnClEnable2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClEnable2.Location = New System.Drawing.Point(579, 40)
        Me.btnClEnable2.Name = a.fn.퀦쿾()
        Me.btnClEnable2.OverrideForeColor = False
        Me.btnClEnable2.Size = New System.Drawing.Size(50, 20)
        Me.btnClEnable2.TabIndex = 6
        Me.btnClEnable2.Text = a.fn.큜퀽()
        '
        'btnClDisable2
        '
        Me.btnClDisable2.ChangeBackGroundImageAtRunTime = False
        Me.btnClDisable2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClDisable2.Location = New System.Drawing.Point(527, 40)
        Me.btnClDisable2.Name = a.fn.퀦퀔()
        Me.btnClDisable2.OverrideForeColor = False
        Me.btnClDisable2.Size = New System.Drawing.Size(50, 20)
        Me.btnClDisable2.TabIndex = 2
        Me.btnClDisable2.Text = a.fn.퀫퀖()
        '
        'btnClOK2
        '
        Me.btnClOK2.ChangeBackGroundImageAtRunTime = False
        Me.btnClOK2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClOK2.Location = New System.Drawing.Point(475, 16)
        Me.btnClOK2.Name = a.fn.퀦퀚()
        Me.btnClOK2.OverrideForeColor = False
        Me.btnClOK2.Size = New System.Drawing.Size(75, 20)
        Me.btnClOK2.TabIndex = 1
        Me.btnClOK2.Text = a.fn.클클()
        '
        'btnClCancel2
        '
        Me.btnClCancel2.ChangeBackGroundImageAtRunTime = False
        Me.btnClCancel2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClCancel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClCancel2.Location = New System.Drawing.Point(554, 16)
        Me.btnClCancel2.Name = a.fn.퀦퀎()
        Me.btnClCancel2.OverrideForeColor = False
        Me.btnClCancel2.Size = New System.Drawing.Size(75, 20)
        Me.btnClCancel2.TabIndex = 4
        Me.btnClCancel2.Text = a.fn.퀀퀣()
        '
        'btnClAdd2
        '
        Me.btnClAdd2.ChangeBackGroundImageAtRunTime = False
        Me.btnClAdd2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClAdd2.Location = New System.Drawing.Point(475, 40)
        Me.btnClAdd2.Name = a.fn.퀦퀿()
        Me.btnClAdd2.OverrideForeColor = False
        Me.btnClAdd2.Size = New System.Drawing.Size(50, 20)
        Me.btnClAdd2.TabIndex = 3
        Me.btnClAdd2.Text = a.fn.큵퀎()
        '
        'btnBk4
        '
        Me.btnBk4.ChangeBackGroundImageAtRunTime = False
        Me.btnBk4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBk4.Location = New System.Drawing.Point(727, 40)
        Me.btnBk4.Name = a.fn.퀦큆()
        Me.btnBk4.OverrideForeColor = False
        Me.btnBk4.Size = New System.Drawing.Size(50, 20)
        Me.btnBk4.TabIndex = 19
        Me.btnBk4.Text = a.fn.큜퀽()
        '
        'cmbClExch
        '
        Me.cmbClExch.BackColor = System.Drawing.Color.White
        Me.cmbClExch.DisplayMember = a.fn.퀨()
        Me.cmbClExch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClExch.ForeColor = System.Drawing.Color.Black
        Me.cmbClExch.Location = New System.Drawing.Point(512, 40)
        Me.cmbClExch.Name = a.fn.퀐퀐()
        Me.cmbClExch.Size = New System.Drawing.Size(104, 21)
        Me.cmbClExch.TabIndex = 16
        '
        'cmbClCurr
        '
        Me.cmbClCurr.BackColor = System.Drawing.Color.White
        Me.cmbClCurr.DisplayMember = a.fn.퀨()
        Me.cmbClCurr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClCurr.ForeColor = System.Drawing.Color.Black
        Me.cmbClCurr.Location = New System.Drawing.Point(512, 16)
        Me.cmbClCurr.Name = a.fn.퀐큱()
        Me.cmbClCurr.Size = New System.Drawing.Size(104, 21)
        Me.cmbClCurr.TabIndex = 15
        '
        'lblClStatus
        '
        Me.lblClStatus.AutoSize = True
        Me.lblClStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClStatus.ForeColor = System.Drawing.Color.Black
        Me.lblClStatus.Location = New System.Drawing.Point(448, 40)
        Me.lblClStatus.Name = a.fn.퀦큤()
        Me.lblClStatus.Size = New System.Drawing.Size(60, 16)
        Me.lblClStatus.SkipBackColorOverride = False
        Me.lblClStatus.SkipFontOverride = False
        Me.lblClStatus.SkipForeColorOverride = False
        Me.lblClStatus.TabIndex = 17
        Me.lblClStatus.Text = a.fn.퀦퀙()
        Me.lblClStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClActivate
        '
        Me.btnClActivate.ChangeBackGroundImageAtRunTime = False
        Me.btnClActivate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClActivate.Location = New System.Drawing.Point(623, 40)
        Me.btnClActivate.Name = a.fn.퀦큙()
        Me.btnClActivate.OverrideForeColor = False
        Me.btnClActivate.Size = New System.Drawing.Size(50, 20)
        Me.btnClActivate.TabIndex = 10
        Me.btnClActivate.Text = a.fn.큵퀎()
        '
        'btnBk1
        '
        Me.btnBk1.ChangeBackGroundImageAtRunTime = False
        Me.btnBk1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBk1.Location = New System.Drawing.Point(623, 16)
        Me.btnBk1.Name = a.fn.퀦큡()
        Me.btnBk1.OverrideForeColor = False
        Me.btnBk1.Size = New System.Drawing.Size(75, 20)
        Me.btnBk1.TabIndex = 6
        Me.btnBk1.Text = a.fn.클클()
        '
        'btnBk3
        '
        Me.btnBk3.ChangeBackGroundImageAtRunTime = False
        Me.btnBk3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBk3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBk3.Location = New System.Drawing.Point(701, 16)
        Me.btnBk3.Name = a.fn.퀦큳()
        Me.btnBk3.OverrideForeColor = False
        Me.btnBk3.Size = New System.Drawing.Size(75, 20)
        Me.btnBk3.TabIndex = 9
        Me.btnBk3.Text = a.fn.퀀퀣()
        '
        'btnClDisable4
        '
        Me.btnClDisable4.ChangeBackGroundImageAtRunTime = False
        Me.btnClDisable4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClDisable4.Location = New System.Drawing.Point(675, 40)
        Me.btnClDisable4.Name = a.fn.퀦큪()
        Me.btnClDisable4.OverrideForeColor = False
        Me.btnClDisable4.Size = New System.Drawing.Size(50, 20)
        Me.btnClDisable4.TabIndex = 8
        Me.btnClDisable4.Text = a.fn.퀫퀖()
        '
        'lblClEnable
        '
        Me.lblClEnable.AutoSize = True
        Me.lblClEnable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClEnable.ForeColor = System.Drawing.Color.Black
        Me.lblClEnable.Location = New System.Drawing.Point(472, 16)
        Me.lblClEnable.Name = a.fn.퀦퀽()
        Me.lblClEnable.Size = New System.Drawing.Size(31, 16)
        Me.lblClEnable.SkipBackColorOverride = False
        Me.lblClEnable.SkipFontOverride = False
        Me.lblClEnable.SkipForeColorOverride = False
        Me.lblClEnable.TabIndex = 18
        Me.lblClEnable.Text = a.fn.퀦큈()
        Me.lblClEnable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmProfile
        '
        Me.AcceptButton = Me.btnPrintNew
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnPrintNSaveAccount
        Me.ClientSize = New System.Drawing.Size(952, 570)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlBottom)
        Me.MyText = a.fn.퀦큘()
        Me.Name = a.fn.퀦퀕()
        Me.Text = a.fn.퀦큘()
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlCenter, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlLeftList.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.tcAccountDetails.ResumeLayout(False)
        Me.tbusrDetails.ResumeLayout(False)
        Me.pnlUserID.ResumeLayout(False)
        Me.tbflowchart.ResumeLayout(False)
        Me.pnlflowchart.ResumeLayout(False)
        Me.tbSubSelectors.ResumeLayout(False)
        Me.pnlSubSelector.ResumeLayout(False)
        Me.tbTradingRights.ResumeLayout(False)
        Me.pnlTRights.ResumeLayout(False)
        Me.tbMarkToMarket.ResumeLayout(False)
        Me.pnlMarkToMarket.ResumeLayout(False)
        Me.tbAccount1.ResumeLayout(False)
        Me.usrdetails.ResumeLayout(False)
        Me.grpSettlementBanker.ResumeLayout(False)
        Me.grpUserCategory.ResumeLayout(False)
        Me.grpEmail.ResumeLayout(False)
        Me.pnlAddressBook.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlBottom As GUI.cmpPanel
    Friend WithEvents pnlLeftList As GUI.cmpPanel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents btnSimulate As GUI.cmpButton
    Friend WithEvents btnFavourite As GUI.cmpButton
    Friend WithEvents cmpLabel1 As GUI.cmpLabel
    Friend WithEvents cmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents splFavourite As System.Windows.Forms.Splitter
    Friend WithEvents LVAccounts As System.Windows.Forms.ListView
    Friend WithEvents pnlCenter As GUI.cmpPanel
    Friend WithEvents tcAccountDetails As GUI.cmpTabControl
    Friend WithEvents tbusrDetails As GUI.cmpTabPage
    Friend WithEvents pnlUserID As GUI.cmpPanel
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents txtUserId As GUI.cmpTextbox
    Friend WithEvents btnEnable As GUI.cmpButton
    Friend WithEvents btnDisable As GUI.cmpButton
    Friend WithEvents btnGenPassword As GUI.cmpButton
    Friend WithEvents txtPass2 As GUI.cmpTextbox
    Friend WithEvents lblPass2 As GUI.cmpLabel
    Friend WithEvents txtPass1 As GUI.cmpTextbox
    Friend WithEvents lblPass1 As GUI.cmpLabel
    Friend WithEvents btnGenPass As GUI.cmpButton
    Friend WithEvents tbflowchart As GUI.cmpTabPage
    Friend WithEvents pnlflowchart As GUI.cmpPanel
    Friend WithEvents ListRightLimits1 As UserConfiguration.ListRightLimits
    Friend WithEvents tbSubSelectors As GUI.cmpTabPage
    Friend WithEvents pnlSubSelector As GUI.cmpPanel
    Friend WithEvents ListContractMargins1 As UserConfiguration.ListContractMargin
    Friend WithEvents tbTradingRights As GUI.cmpTabPage
    Friend WithEvents pnlTRights As GUI.cmpPanel
    Friend WithEvents ListTradingRights1 As UserConfiguration.ListTradingRights
    Friend WithEvents tbMarkToMarket As GUI.cmpTabPage
    Friend WithEvents ListMarkToMarket1 As UserConfiguration.ListMarkToMarket
    Friend WithEvents tbAccount1 As GUI.cmpTabPage
    Friend WithEvents usrdetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents chkPasswordNCreate As GUI.cmpCheckbox
    Friend WithEvents txtCreatePassword As GUI.cmpTextbox
    Friend WithEvents txtRepeatPassword As GUI.cmpTextbox
    Friend WithEvents cmbCurrency As GUI.cmpCombobox
    Friend WithEvents grpSettlementBanker As GUI.cmpGroupBox
    Friend WithEvents lblSttlmntBnk As GUI.cmpLabel
    Friend WithEvents txtSettlementBanker As GUI.cmpTextbox
    Friend WithEvents chkQuoteDealer As GUI.cmpCheckbox
    Friend WithEvents grpUserCategory As GUI.cmpGroupBox
    Friend WithEvents lblClCat As GUI.cmpLabel
    Friend WithEvents txtClCat As GUI.cmpTextbox
    Friend WithEvents lblBranchCode As GUI.cmpLabel
    Friend WithEvents txtBranchCode As GUI.cmpTextbox
    Friend WithEvents lblClGroup As GUI.cmpLabel
    Friend WithEvents txtClGroup As GUI.cmpTextbox
    Friend WithEvents lblRelationManager As GUI.cmpLabel
    Friend WithEvents txtRelationManager As GUI.cmpTextbox
    Friend WithEvents txtOrderCont As GUI.cmpTextbox
    Friend WithEvents txtClStartDt As GUI.cmpTextbox
    Friend WithEvents txtClAddress As GUI.cmpTextbox
    Friend WithEvents txtClEmail As GUI.cmpTextbox
    Friend WithEvents txtClIdDiffOn As GUI.cmpTextbox
    Friend WithEvents txtClExch As GUI.cmpTextbox
    Friend WithEvents txtAccountStatus As GUI.cmpTextbox
    Friend WithEvents lblClStartDt As GUI.cmpLabel
    Friend WithEvents lblClEmail As GUI.cmpLabel
    Friend WithEvents cmbAuthMethod As GUI.cmpCombobox
    Friend WithEvents lblAuthMethod As GUI.cmpLabel
    Friend WithEvents chkAutoLogIn As GUI.cmpCheckbox
    Friend WithEvents chkLock As GUI.cmpCheckbox
    Friend WithEvents grpEmail As GUI.cmpGroupBox
    Friend WithEvents txtCopyOfEmail As GUI.cmpTextbox
    Friend WithEvents txtEmailAddress As GUI.cmpTextbox
    Friend WithEvents lblCopyEmail As GUI.cmpLabel
    Friend WithEvents lblEmailAddress As GUI.cmpLabel
    Friend WithEvents btnPrintNSaveAccount As GUI.cmpButton
    Friend WithEvents lblAccountStatus As GUI.cmpLabel
    Friend WithEvents lblCurrency As GUI.cmpLabel
    Friend WithEvents lblClAddress As GUI.cmpLabel
    Friend WithEvents lblClIdDiffOn As GUI.cmpLabel
    Friend WithEvents lblClExch As GUI.cmpLabel
    Friend WithEvents btnPrintNew As GUI.cmpButton
    Friend WithEvents chkPrintNewClientForm As GUI.cmpCheckbox
    Friend WithEvents lblPortfolio As GUI.cmpLabel
    Friend WithEvents txtPortfolio As GUI.cmpTextbox
    Friend WithEvents txtClClass As GUI.cmpTextbox
    Friend WithEvents lblClClass As GUI.cmpLabel
    Friend WithEvents pnlAddressBook As GUI.cmpPanel
    Friend WithEvents txtClLName As GUI.cmpTextbox
    Friend WithEvents txtClFName As GUI.cmpTextbox
    Friend WithEvents lblAddressBook As GUI.cmpLabel
    Friend WithEvents btnSearchAddressBook As GUI.cmpButton
    Friend WithEvents txtSearchAddressBook As GUI.cmpTextbox
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents txtSearchId As GUI.cmpTextbox
    Friend WithEvents lblSearch As GUI.cmpLabel
    Friend WithEvents txtSearch As GUI.cmpTextbox
    Friend WithEvents pnlClAddressbook As GUI.cmpPanel
    Friend WithEvents btnClEnable As GUI.cmpButton
    Friend WithEvents btnClDisable As GUI.cmpButton
    Friend WithEvents btnClOK As GUI.cmpButton
    Friend WithEvents btnClCancel As GUI.cmpButton
    Friend WithEvents btnClAdd As GUI.cmpButton
    Friend WithEvents btnClSearch As GUI.cmpButton
    Friend WithEvents btnBkSearch As GUI.cmpButton
    Friend WithEvents btnClLock As GUI.cmpButton
    Friend WithEvents btnClUnlock As GUI.cmpButton
    Friend WithEvents btnBk2 As GUI.cmpButton
    Friend WithEvents btnClEnable2 As GUI.cmpButton
    Friend WithEvents btnClDisable2 As GUI.cmpButton
    Friend WithEvents btnClOK2 As GUI.cmpButton
    Friend WithEvents btnClCancel2 As GUI.cmpButton
    Friend WithEvents btnClAdd2 As GUI.cmpButton
    Friend WithEvents btnBk4 As GUI.cmpButton
    Friend WithEvents cmbClExch As GUI.cmpCombobox
    Friend WithEvents cmbClCurr As GUI.cmpCombobox
    Friend WithEvents lblClStatus As GUI.cmpLabel
    Friend WithEvents btnClActivate As GUI.cmpButton
    Friend WithEvents btnBk1 As GUI.cmpButton
    Friend WithEvents btnBk3 As GUI.cmpButton
    Friend WithEvents btnClDisable4 As GUI.cmpButton
    Friend WithEvents lblClEnable As GUI.cmpLabel
End Class
