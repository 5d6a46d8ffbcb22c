Imports GUI

Partial Public Class frmLogin
    Inherits cmpForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        pnlMain = New cmpPanel(components)
        lblStatus = New cmpLabel(components)
        btnClose = New cmpButton(components)
        TabControl1 = New cmpTabControl(components)
        TabConnection = New cmpTabPage(components)
        GroupBox3 = New GroupBox
        ChkEnableConnectionString = New cmpCheckbox(components)
        Me.chkRemeOn = New cmpCheckbox(components)
        chkReMe = New cmpCheckbox(components)
        Panel1 = New Panel()
        chkDestinationId = New cmpCheckbox(components)
        btnConnectCancel = New cmpButton(components)
        btnConnect = New cmpButton(components)
        Panel8 = New Panel()
        Me.Label11 = New cmpLabel(components)
        Label13 = New cmpLabel(components)
        Panel5 = New Panel()
        TableLayoutPanel1 = New TableLayoutPanel()
        Me.pbLogo = New PictureBox()
        llSignUp = New LinkLabel()
        ConnectButton = New cmpButton(components)
        Panel2 = New Panel()
        ConUsernameTextBox = New cmpTextbox(components)
        lblLabel1 = New cmpLabel(components)
        PanelUsername = New Panel()
        ConUserIdTextBox = New cmpTextbox(components)
        lblUserId = New cmpLabel(components)
        conAppIdTextBox = New cmpTextbox(components)
        Label10 = New cmpLabel(components)
        Panel3 = New Panel()
        ConPasswordTextBox = New cmpTextbox(components)
        lblImposterLogin = New cmpLabel(components)
        TabLogin = New cmpTabPage(components)
        ReConnectSettings = New ConnectionSettings()
        TabConnection2 = New cmpTabPage(components)
        btnCancel1 = New cmpButton(components)
        btnClear1 = New cmpButton(components)
        btnConnect1 = New cmpButton(components)
        btnRegister1 = New cmpButton(components)
        Me.Label19 = New cmpLabel()
        txtLoginId1 = New cmpTextbox(components)
        txtPwd1 = New cmpTextbox(components)
        Me.Label20 = New cmpLabel()
        Me.lblUid = New cmpLabel()
        txtUserName1 = New cmpTextbox(components)
        txtAppId1 = New cmpTextbox(components)
        Me.lblMailAddress = New cmpLabel()
        Me.lblPwd = New cmpLabel()
        Me.txtLoginId2 = New cmpTextbox(components)
        Me.txtPwd2 = New cmpTextbox(components)
        Me.Label15 = New cmpLabel()
        Me.Label16 = New cmpLabel()
        Me.txtUserName2 = New cmpTextbox(components)
        Label21 = New cmpLabel()
        Label17 = New cmpLabel()
        Me.Label14 = New cmpLabel()
        Label18 = New cmpLabel()
        Label23 = New cmpLabel()
        Label24 = New cmpLabel()
        Label25 = New Label()
        Me.TableLayoutPanel2 = New TableLayoutPanel()
        Me.grpServer3 = New cmpGroupBox(components)
        Me.TableLayoutPanel3 = New TableLayoutPanel()
        Me.lblRelated3 = New cmpLabel(components)
        Me.txtSocket3 = New cmpTextbox(components)
        Me.lblAppName3 = New cmpLabel(components)
        Me.lblSocket3 = New cmpLabel(components)
        Me.txtAppName3 = New cmpTextbox(components)
        Me.cmbRelated3 = New cmpCombobox(components)
        Me.grpServer2 = New cmpGroupBox(components)
        Me.TableLayoutPanel4 = New TableLayoutPanel()
        Me.lblRelated2 = New cmpLabel(components)
        Me.txtSocket2 = New cmpTextbox(components)
        Me.lblAppName2 = New cmpLabel(components)
        Me.lblSocket2 = New cmpLabel(components)
        Me.txtAppName2 = New cmpTextbox(components)
        Me.cmbRelated2 = New cmpCombobox(components)
        Me.chkServer1 = New cmpCheckbox(components)
        Me.chkServer2 = New cmpCheckbox(components)
        Me.chkServer3 = New cmpCheckbox(components)
        Me.grpServer1 = New cmpGroupBox(components)
        Me.TableLayoutPanel5 = New TableLayoutPanel()
        Me.lblRelated1 = New cmpLabel(components)
        Me.txtSocket1 = New cmpTextbox(components)
        Me.lblAppName1 = New cmpLabel(components)
        Me.lblSocket1 = New cmpLabel(components)
        Me.txtAppName1 = New cmpTextbox(components)
        Me.cmbRelated1 = New cmpCombobox(components)
        Me.btnSave = New cmpButton(components)
        Me.lblSettings = New cmpLabel(components)
        Me.TableLayoutPanel6 = New TableLayoutPanel()
        Me.lblValue2 = New cmpLabel(components)
        Me.lblValue1 = New cmpLabel(components)
        Me.txtValue1 = New cmpTextbox(components)
        Me.txtValue2 = New cmpTextbox(components)
        TabLogin2 = New cmpTabPage(components)
        TabPage1 = New cmpTabPage(components)
        ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pnlMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabConnection.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelUsername.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabLogin.SuspendLayout()
        Me.TabConnection2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpServer3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.grpServer2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.grpServer1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        pnlMain.BackColor = System.Drawing.SystemColors.Control
        pnlMain.Controls.Add(Me.lblStatus)
        pnlMain.Controls.Add(btnClose)
        pnlMain.Controls.Add(TabControl1)
        pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        pnlMain.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        pnlMain.ForeColor = System.Drawing.SystemColors.ControlText
        pnlMain.Location = New System.Drawing.Point(0, 0)
        pnlMain.Name = a.fn.큊큍()
        pnlMain.Size = New System.Drawing.Size(419, 410)
        pnlMain.SkipBackColorOverride = False
        pnlMain.SkipForeColorOverride = False
        pnlMain.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(0, 373)
        Me.lblStatus.Name = a.fn.큊퀶()
        Me.lblStatus.Size = New System.Drawing.Size(0, 14)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = True
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 41
        '
        'btnClose
        '
        btnClose.ChangeBackGroundImageAtRunTime = False
        btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnClose.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnClose.Location = New System.Drawing.Point(392, 351)
        btnClose.Name = a.fn.퀀큓()
        btnClose.OverrideForeColor = False
        btnClose.Size = New System.Drawing.Size(68, 24)
        btnClose.TabIndex = 40
        btnClose.Text = a.fn.큵퀕()
        '
        'TabControl1
        '
        TabControl1.Active = True
        TabControl1.Controls.Add(TabConnection)
        TabControl1.Controls.Add(TabLogin)
        TabControl1.Controls.Add(TabConnection2)
        TabControl1.Controls.Add(TabLogin2)
        TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        TabControl1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        TabControl1.ForeColor = System.Drawing.SystemColors.ControlText
        TabControl1.HotTrack = True
        TabControl1.ItemSize = New System.Drawing.Size(0, 26)
        TabControl1.Location = New System.Drawing.Point(0, 0)
        TabControl1.Margin = New System.Windows.Forms.Padding(0)
        TabControl1.Name = a.fn.큺퀤()
        TabControl1.Padding = New System.Drawing.Point(0, 0)
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New System.Drawing.Size(419, 373)
        TabControl1.TabIndex = 26
        TabControl1.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'TabConnection
        '
        TabConnection.BackColor = System.Drawing.SystemColors.Control
        TabConnection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TabConnection.Controls.Add(GroupBox3)
        TabConnection.Controls.Add(Panel1)
        TabConnection.Controls.Add(Panel8)
        TabConnection.Controls.Add(Panel5)
        TabConnection.Controls.Add(Panel2)
        TabConnection.Controls.Add(PanelUsername)
        TabConnection.Controls.Add(Panel3)
        TabConnection.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        TabConnection.ForeColor = System.Drawing.SystemColors.ControlText
        TabConnection.Location = New System.Drawing.Point(4, 30)
        TabConnection.MyText = a.fn.큊퀣()
        TabConnection.Name = a.fn.큊퀮()
        TabConnection.ShowCloseButton = False
        TabConnection.Size = New System.Drawing.Size(411, 339)
        TabConnection.TabIndex = 0
        TabConnection.Text = a.fn.큊퀣()
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(ChkEnableConnectionString)
        GroupBox3.Controls.Add(Me.chkRemeOn)
        GroupBox3.Controls.Add(chkReMe)
        GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox3.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        GroupBox3.Location = New System.Drawing.Point(0, 287)
        GroupBox3.Name = a.fn.큃큥()
        GroupBox3.Size = New System.Drawing.Size(409, 79)
        GroupBox3.TabIndex = 33
        GroupBox3.TabStop = False
        GroupBox3.Text = a.fn.큊큩()
        '
        'ChkEnableConnectionString
        '
        ChkEnableConnectionString.AutoSize = True
        ChkEnableConnectionString.BackColor = System.Drawing.SystemColors.Control
        ChkEnableConnectionString.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        ChkEnableConnectionString.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        ChkEnableConnectionString.Location = New System.Drawing.Point(7, 47)
        ChkEnableConnectionString.Name = a.fn.큊큄()
        ChkEnableConnectionString.Size = New System.Drawing.Size(100, 18)
        ChkEnableConnectionString.SkipBackColorOverride = False
        ChkEnableConnectionString.SkipFontOverride = True
        ChkEnableConnectionString.SkipForeColorOverride = False
        ChkEnableConnectionString.TabIndex = 1
        ChkEnableConnectionString.Text = a.fn.큊큏()
        ChkEnableConnectionString.UseVisualStyleBackColor = False
        '
        'chkRemeOn
        '
        Me.chkRemeOn.AutoSize = True
        Me.chkRemeOn.BackColor = System.Drawing.SystemColors.Control
        Me.chkRemeOn.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.chkRemeOn.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.chkRemeOn.Location = New System.Drawing.Point(6, 21)
        Me.chkRemeOn.Name = a.fn.큊큚()
        Me.chkRemeOn.Size = New System.Drawing.Size(100, 18)
        Me.chkRemeOn.SkipBackColorOverride = False
        Me.chkRemeOn.SkipFontOverride = True
        Me.chkRemeOn.SkipForeColorOverride = False
        Me.chkRemeOn.TabIndex = 0
        Me.chkRemeOn.Text = a.fn.큊퀃()
        Me.chkRemeOn.UseVisualStyleBackColor = False
        '
        'chkReMe
        '
        chkReMe.AutoSize = True
        chkReMe.BackColor = System.Drawing.SystemColors.Control
        chkReMe.Checked = True
        chkReMe.CheckState = System.Windows.Forms.CheckState.Checked
        chkReMe.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        chkReMe.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        chkReMe.Location = New System.Drawing.Point(151, 21)
        chkReMe.Name = a.fn.큊퀼()
        chkReMe.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkReMe.Size = New System.Drawing.Size(187, 18)
        chkReMe.SkipBackColorOverride = False
        chkReMe.SkipFontOverride = True
        chkReMe.SkipForeColorOverride = False
        chkReMe.TabIndex = 2
        chkReMe.Text = a.fn.큊큀()
        chkReMe.UseVisualStyleBackColor = False
        chkReMe.Visible = False
        '
        'Panel1
        '
        Panel1.Controls.Add(chkDestinationId)
        Panel1.Controls.Add(btnConnectCancel)
        Panel1.Controls.Add(btnConnect)
        Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Panel1.Location = New System.Drawing.Point(0, 257)
        Panel1.Name = a.fn.퀐클()
        Panel1.Size = New System.Drawing.Size(409, 30)
        Panel1.TabIndex = 32
        '
        'chkDestinationId
        '
        chkDestinationId.AutoSize = True
        chkDestinationId.BackColor = System.Drawing.SystemColors.Control
        chkDestinationId.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        chkDestinationId.ForeColor = System.Drawing.SystemColors.ControlText
        chkDestinationId.Location = New System.Drawing.Point(7, 5)
        chkDestinationId.Name = a.fn.큊퀑()
        chkDestinationId.Size = New System.Drawing.Size(148, 18)
        chkDestinationId.SkipBackColorOverride = False
        chkDestinationId.SkipFontOverride = True
        chkDestinationId.SkipForeColorOverride = False
        chkDestinationId.TabIndex = 2
        chkDestinationId.Text = a.fn.큊큷()
        chkDestinationId.UseVisualStyleBackColor = False
        chkDestinationId.Visible = True
        '
        'btnConnectCancel
        '
        btnConnectCancel.ChangeBackGroundImageAtRunTime = False
        btnConnectCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnConnectCancel.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnConnectCancel.Location = New System.Drawing.Point(278, 2)
        btnConnectCancel.Margin = New System.Windows.Forms.Padding(0)
        btnConnectCancel.Name = a.fn.큊큑()
        btnConnectCancel.OverrideForeColor = False
        btnConnectCancel.Size = New System.Drawing.Size(51, 24)
        btnConnectCancel.TabIndex = 1
        btnConnectCancel.Text = a.fn.큊퀩()
        btnConnectCancel.UseVisualStyleBackColor = False
        '
        'btnConnect
        '
        btnConnect.ChangeBackGroundImageAtRunTime = False
        btnConnect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnConnect.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnConnect.Location = New System.Drawing.Point(222, 2)
        btnConnect.Margin = New System.Windows.Forms.Padding(0)
        btnConnect.Name = a.fn.큊퀁()
        btnConnect.OverrideForeColor = False
        btnConnect.Size = New System.Drawing.Size(51, 24)
        btnConnect.TabIndex = 0
        btnConnect.Text = a.fn.큊큢()
        btnConnect.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Panel8.Controls.Add(Label13)
        Panel8.Controls.Add(Me.Label11)
        Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Panel8.Location = New System.Drawing.Point(0, 205)
        Panel8.Name = a.fn.큊큧()
        Panel8.Size = New System.Drawing.Size(409, 52)
        Panel8.TabIndex = 30
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.BackColor = System.Drawing.SystemColors.Control
        Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Label13.Location = New System.Drawing.Point(56, 30)
        Label13.Name = a.fn.큊큫()
        Label13.Size = New System.Drawing.Size(240, 14)
        Label13.SkipBackColorOverride = False
        Label13.SkipFontOverride = True
        Label13.SkipForeColorOverride = False
        Label13.TabIndex = 2
        Label13.Text = a.fn.큊퀪()
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(3, 8)
        Me.Label11.Name = a.fn.큊퀢()
        Me.Label11.Size = New System.Drawing.Size(269, 14)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = True
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 0
        Me.Label11.Text = a.fn.큊퀊()
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Panel5.Controls.Add(TableLayoutPanel1)
        Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Panel5.Location = New System.Drawing.Point(0, 115)
        Panel5.Name = a.fn.큊퀥()
        Panel5.Size = New System.Drawing.Size(409, 90)
        Panel5.TabIndex = 31
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        TableLayoutPanel1.Controls.Add(Me.pbLogo, 0, 0)
        TableLayoutPanel1.Controls.Add(Me.llSignUp, 1, 1)
        TableLayoutPanel1.Controls.Add(Me.ConnectButton, 1, 0)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel1.Name = a.fn.큊퀨()
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(409, 90)
        TableLayoutPanel1.TabIndex = 0
        '
        'pbLogo
        '
        Me.pbLogo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbLogo.Location = New System.Drawing.Point(213, 12)
        Me.pbLogo.Name = a.fn.큊퀾()
        Me.pbLogo.Size = New System.Drawing.Size(70, 20)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 0
        Me.pbLogo.TabStop = False
        '
        'llSignUp
        '
        Me.llSignUp.AutoSize = True
        Me.llSignUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llSignUp.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llSignUp.LinkColor = System.Drawing.Color.Red
        Me.llSignUp.Location = New System.Drawing.Point(289, 45)
        Me.llSignUp.Name = a.fn.큊큥()
        Me.llSignUp.Size = New System.Drawing.Size(117, 45)
        Me.llSignUp.TabIndex = 2
        Me.llSignUp.TabStop = True
        Me.llSignUp.Text = a.fn.큊큔()
        Me.llSignUp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ConnectButton
        '
        Me.ConnectButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ConnectButton.AutoSize = True
        Me.ConnectButton.ChangeBackGroundImageAtRunTime = False
        Me.ConnectButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConnectButton.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.ConnectButton.Location = New System.Drawing.Point(316, 9)
        Me.ConnectButton.Name = a.fn.큊퀳()
        Me.ConnectButton.OverrideForeColor = False
        Me.ConnectButton.Size = New System.Drawing.Size(62, 26)
        Me.ConnectButton.TabIndex = 1
        Me.ConnectButton.Text = a.fn.큊쿽()
        '
        'Panel2
        '
        Panel2.Controls.Add(ConUsernameTextBox)
        Panel2.Controls.Add(lblLabel1)
        Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Panel2.Location = New System.Drawing.Point(0, 88)
        Panel2.Name = a.fn.큊크()
        Panel2.Size = New System.Drawing.Size(409, 27)
        Panel2.TabIndex = 27
        '
        'ConUsernameTextBox
        '
        ConUsernameTextBox.BackColor = System.Drawing.Color.White
        ConUsernameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ConUsernameTextBox.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        ConUsernameTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        ConUsernameTextBox.Location = New System.Drawing.Point(180, 3)
        ConUsernameTextBox.Name = a.fn.큊쿻()
        ConUsernameTextBox.ReadOnly = True
        ConUsernameTextBox.PasswordChar = "*"c
        ConUsernameTextBox.Size = New System.Drawing.Size(158, 20)
        ConUsernameTextBox.TabIndex = 0
        '
        'lblLabel1
        '
        lblLabel1.AutoSize = True
        lblLabel1.BackColor = System.Drawing.SystemColors.Control
        lblLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        lblLabel1.Location = New System.Drawing.Point(32, 6)
        lblLabel1.Name = a.fn.큊큒()
        lblLabel1.Size = New System.Drawing.Size(130, 14)
        lblLabel1.SkipBackColorOverride = False
        lblLabel1.SkipFontOverride = True
        lblLabel1.SkipForeColorOverride = False
        lblLabel1.TabIndex = 19
        lblLabel1.Text = a.fn.큊퀇()
        '
        'PanelUsername
        '
        PanelUsername.Controls.Add(Me.ConUserIdTextBox)
        PanelUsername.Controls.Add(Me.lblUserId)
        PanelUsername.Controls.Add(Me.conAppIdTextBox)
        PanelUsername.Controls.Add(Me.Label10)
        PanelUsername.Dock = System.Windows.Forms.DockStyle.Top
        PanelUsername.Location = New System.Drawing.Point(0, 31)
        PanelUsername.Name = a.fn.큊퀋()
        PanelUsername.Size = New System.Drawing.Size(409, 57)
        PanelUsername.TabIndex = 26
        PanelUsername.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        '
        'ConUserIdTextBox
        '
        Me.ConUserIdTextBox.BackColor = System.Drawing.Color.White
        Me.ConUserIdTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConUserIdTextBox.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.ConUserIdTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ConUserIdTextBox.Location = New System.Drawing.Point(180, 8)
        Me.ConUserIdTextBox.Name = a.fn.큊큗()
        Me.ConUserIdTextBox.Size = New System.Drawing.Size(158, 20)
        Me.ConUserIdTextBox.TabIndex = 0
        '
        'lblUserId
        '
        Me.lblUserId.AutoSize = True
        Me.lblUserId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserId.Location = New System.Drawing.Point(32, 11)
        Me.lblUserId.Name = a.fn.큊큅()
        Me.lblUserId.Size = New System.Drawing.Size(41, 14)
        Me.lblUserId.SkipBackColorOverride = False
        Me.lblUserId.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblUserId.SkipFontOverride = True
        Me.lblUserId.SkipForeColorOverride = False
        Me.lblUserId.TabIndex = 11
        Me.lblUserId.Text = a.fn.큊퀞()
        '
        'conAppIdTextBox
        '
        Me.conAppIdTextBox.BackColor = System.Drawing.Color.White
        Me.conAppIdTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.conAppIdTextBox.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.conAppIdTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.conAppIdTextBox.Location = New System.Drawing.Point(180, 32)
        Me.conAppIdTextBox.Name = a.fn.큊퀖()
        Me.conAppIdTextBox.ReadOnly = True
        Me.conAppIdTextBox.PasswordChar = "*"c
        Me.conAppIdTextBox.Size = New System.Drawing.Size(158, 20)
        Me.conAppIdTextBox.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(32, 34)
        Me.Label10.Name = a.fn.큊쿿()
        Me.Label10.Size = New System.Drawing.Size(57, 14)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = True
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 12
        Me.Label10.Text = a.fn.퀫퀥()
        '
        'Panel3
        '
        Panel3.Controls.Add(ConPasswordTextBox)
        Panel3.Controls.Add(lblImposterLogin)
        Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Panel3.Location = New System.Drawing.Point(0, 0)
        Panel3.Name = a.fn.큊퀺()
        Panel3.Size = New System.Drawing.Size(409, 31)
        Panel3.TabIndex = 25
        '
        'ConPasswordTextBox
        '
        ConPasswordTextBox.BackColor = System.Drawing.Color.White
        ConPasswordTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ConPasswordTextBox.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        ConPasswordTextBox.ForeColor = System.Drawing.SystemColors.ControlText
        ConPasswordTextBox.Location = New System.Drawing.Point(180, 5)
        ConPasswordTextBox.Name = a.fn.큜큈()
        ConPasswordTextBox.PasswordChar = "*"c
        ConPasswordTextBox.Size = New System.Drawing.Size(158, 20)
        ConPasswordTextBox.TabIndex = 0
        '
        'lblImposterLogin
        '
        lblImposterLogin.AutoSize = True
        lblImposterLogin.BackColor = System.Drawing.SystemColors.Control
        lblImposterLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblImposterLogin.ForeColor = System.Drawing.SystemColors.ControlText
        lblImposterLogin.Location = New System.Drawing.Point(32, 8)
        lblImposterLogin.Name = a.fn.퀏큃()
        lblImposterLogin.Size = New System.Drawing.Size(58, 14)
        lblImposterLogin.SkipBackColorOverride = False
        lblImposterLogin.SkipFontOverride = True
        lblImposterLogin.SkipForeColorOverride = False
        lblImposterLogin.TabIndex = 17
        lblImposterLogin.Text = a.fn.퀏퀵()
        '
        'TabLogin
        '
        TabLogin.BackColor = System.Drawing.SystemColors.Control
        TabLogin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TabLogin.Controls.Add(ReConnectSettings)
        TabLogin.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        TabLogin.ForeColor = System.Drawing.SystemColors.ControlText
        TabLogin.Location = New System.Drawing.Point(4, 30)
        TabLogin.MyText = a.fn.큊큮()
        TabLogin.Name = a.fn.큊퀉()
        TabLogin.ShowCloseButton = False
        TabLogin.Size = New System.Drawing.Size(411, 339)
        TabLogin.TabIndex = 1
        TabLogin.Text = a.fn.큊큮()
        '
        'ReConnectSettings
        '
        ReConnectSettings.BackColor = Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(198, Byte), Integer))
        ReConnectSettings.Location = New System.Drawing.Point(8, 6)
        ReConnectSettings.Name = a.fn.큊큦()
        ReConnectSettings.Size = New System.Drawing.Size(456, 450)
        ReConnectSettings.TabIndex = 66
        '
        'TabConnection2
        '
        TabConnection2.BackColor = System.Drawing.SystemColors.Control
        TabConnection2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TabConnection2.Controls.Add(Me.lblPwd)
        TabConnection2.Controls.Add(Me.lblMailAddress)
        TabConnection2.Controls.Add(Me.lblUid)
        TabConnection2.Controls.Add(btnClear1)
        TabConnection2.Controls.Add(btnRegister1)
        TabConnection2.Controls.Add(txtLoginId1)
        TabConnection2.Controls.Add(txtPwd1)
        TabConnection2.Controls.Add(txtUserName1)
        TabConnection2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        TabConnection2.ForeColor = Color.FromArgb(0, 0, 0)
        TabConnection2.Location = New System.Drawing.Point(4, 30)
        TabConnection2.MyText = a.fn.큊큁()
        TabConnection2.Name = a.fn.큊퀬()
        TabConnection2.ShowCloseButton = False
        TabConnection2.Size = New System.Drawing.Size(411, 339)
        TabConnection2.TabIndex = 2
        TabConnection2.Text = a.fn.큊큁()
        '
        'btnCancel1
        '
        btnCancel1.ChangeBackGroundImageAtRunTime = False
        btnCancel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnCancel1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnCancel1.Location = New System.Drawing.Point(244, 125)
        btnCancel1.Name = a.fn.큊퀅()
        btnCancel1.OverrideForeColor = False
        btnCancel1.Size = New System.Drawing.Size(56, 24)
        btnCancel1.TabIndex = 6
        btnCancel1.Text = a.fn.큊퀩()
        '
        'btnClear1
        '
        btnClear1.ChangeBackGroundImageAtRunTime = False
        btnClear1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnClear1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnClear1.Location = New System.Drawing.Point(244, 87)
        btnClear1.Name = a.fn.큊큌()
        btnClear1.OverrideForeColor = False
        btnClear1.Size = New System.Drawing.Size(56, 24)
        btnClear1.TabIndex = 6
        btnClear1.Text = a.fn.큊퀩()
        '
        'btnConnect1
        '
        btnConnect1.ChangeBackGroundImageAtRunTime = False
        btnConnect1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnConnect1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnConnect1.Location = New System.Drawing.Point(147, 125)
        btnConnect1.Name = a.fn.큊큉()
        btnConnect1.OverrideForeColor = False
        btnConnect1.Size = New System.Drawing.Size(96, 24)
        btnConnect1.TabIndex = 5
        btnConnect1.Text = a.fn.큊큝()
        '
        'btnRegister1
        '
        btnRegister1.ChangeBackGroundImageAtRunTime = False
        btnRegister1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnRegister1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        btnRegister1.Location = New System.Drawing.Point(147, 87)
        btnRegister1.Name = a.fn.큵퀈()
        btnRegister1.OverrideForeColor = False
        btnRegister1.Size = New System.Drawing.Size(96, 24)
        btnRegister1.TabIndex = 5
        btnRegister1.Text = a.fn.큊큭()
        '
        'txtLoginId1
        '
        Me.txtLoginId1.BackColor = System.Drawing.Color.White
        Me.txtLoginId1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtLoginId1.ForeColor = Color.FromArgb(0, 0, 0)
        Me.txtLoginId1.Location = New System.Drawing.Point(147, 10)
        Me.txtLoginId1.MaxLength = 30
        Me.txtLoginId1.Name = a.fn.큰큕()
        Me.txtLoginId1.Size = New System.Drawing.Size(152, 20)
        Me.txtLoginId1.TabIndex = 3
        '
        'txtPwd1
        '
        Me.txtPwd1.BackColor = System.Drawing.Color.White
        Me.txtPwd1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPwd1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtPwd1.ForeColor = Color.FromArgb(0, 0, 0)
        Me.txtPwd1.Location = New System.Drawing.Point(147, 35)
        Me.txtPwd1.MaxLength = 10
        Me.txtPwd1.Name = a.fn.큰퀫()
        Me.txtPwd1.PasswordChar = "*"c
        Me.txtPwd1.Size = New System.Drawing.Size(152, 20)
        Me.txtPwd1.TabIndex = 3
        '
        'txtUserName1
        '
        txtUserName1.BackColor = System.Drawing.Color.White
        txtUserName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUserName1.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        txtUserName1.ForeColor = Color.FromArgb(0, 0, 0)
        txtUserName1.Location = New System.Drawing.Point(147, 62)
        txtUserName1.Name = a.fn.큰퀘()
        txtUserName1.Size = New System.Drawing.Size(152, 20)
        txtUserName1.TabIndex = 3
        '
        'txtAppId1
        '
        txtAppId1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtAppId1.Location = New System.Drawing.Point(0, 0)
        txtAppId1.Name = a.fn.큰퀈()
        txtAppId1.Size = New System.Drawing.Size(100, 20)
        txtAppId1.TabIndex = 0
        '
        'Label17
        '
        Label17.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Label17.ForeColor = Color.FromArgb(0, 0, 0)
        Label17.Location = New System.Drawing.Point(24, 64)
        Label17.Name = a.fn.큰퀀()
        Label17.Size = New System.Drawing.Size(112, 14)
        Label17.TabIndex = 2
        Label17.Text = a.fn.큰큓()
        Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Label18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label18.BackColor = System.Drawing.Color.FromArgb(255, 128, 128)
        Label18.Location = New System.Drawing.Point(3, 113)
        Label18.Name = a.fn.큰퀂()
        Label18.Size = New System.Drawing.Size(0, 12)
        Label18.TabIndex = 4
        Label18.Text = a.fn.큰클()
        Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Label18.Visible = False
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(30, 5)
        Me.Label20.Name = a.fn.큰큞()
        Me.Label20.Size = New System.Drawing.Size(100, 38)
        Me.Label20.SkipFontOverride = True
        Me.Label20.TabIndex = 0
        Me.Label20.Text = a.fn.큰큣()
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Label21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Label21.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label21.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Label21.Location = New System.Drawing.Point(21, 5)
        Label21.Name = a.fn.큰쿼()
        Label21.Size = New System.Drawing.Size(296, 38)
        Label21.TabIndex = 0
        Label21.Text = a.fn.큰큵()
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font(a.fn.큞쿾(), 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Label19.Location = New System.Drawing.Point(94, 36)
        Me.Label19.Name = a.fn.쿿()
        Me.Label19.Size = New System.Drawing.Size(66, 17)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = a.fn.퀞()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.48387!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.51613!))
        Me.TableLayoutPanel2.Controls.Add(Me.grpServer3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.grpServer2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkServer1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkServer2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkServer3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.grpServer1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSettings, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel6, 1, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
        Me.TableLayoutPanel2.Name = a.fn.클큈()
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(341, 392)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'grpServer3
        '
        Me.grpServer3.BackColor = System.Drawing.SystemColors.Control
        Me.grpServer3.Controls.Add(Me.TableLayoutPanel3)
        Me.grpServer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpServer3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpServer3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.grpServer3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpServer3.Location = New System.Drawing.Point(124, 207)
        Me.grpServer3.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpServer3.Name = a.fn.클큫()
        Me.grpServer3.Size = New System.Drawing.Size(211, 96)
        Me.grpServer3.SkipBackColorOverride = False
        Me.grpServer3.SkipFontOverride = False
        Me.grpServer3.SkipForeColorOverride = False
        Me.grpServer3.TabIndex = 5
        Me.grpServer3.TabStop = False
        Me.grpServer3.Text = a.fn.클퀪()
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblRelated3, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSocket3, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblAppName3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblSocket3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtAppName3, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbRelated3, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel3.Name = a.fn.큓큘()
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(205, 77)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblRelated3
        '
        Me.lblRelated3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRelated3.AutoSize = True
        Me.lblRelated3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRelated3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblRelated3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelated3.Location = New System.Drawing.Point(22, 57)
        Me.lblRelated3.Name = a.fn.클퀢()
        Me.lblRelated3.Size = New System.Drawing.Size(62, 13)
        Me.lblRelated3.SkipBackColorOverride = False
        Me.lblRelated3.SkipFontOverride = False
        Me.lblRelated3.SkipForeColorOverride = False
        Me.lblRelated3.TabIndex = 5
        Me.lblRelated3.Text = a.fn.클퀴()
        '
        'txtSocket3
        '
        Me.txtSocket3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSocket3.BackColor = System.Drawing.Color.White
        Me.txtSocket3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSocket3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtSocket3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSocket3.Location = New System.Drawing.Point(90, 28)
        Me.txtSocket3.MaxLength = 6
        Me.txtSocket3.Name = a.fn.클퀊()
        Me.txtSocket3.Size = New System.Drawing.Size(100, 20)
        Me.txtSocket3.TabIndex = 3
        '
        'lblAppName3
        '
        Me.lblAppName3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAppName3.AutoSize = True
        Me.lblAppName3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAppName3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblAppName3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppName3.Location = New System.Drawing.Point(22, 6)
        Me.lblAppName3.Name = a.fn.클퀥()
        Me.lblAppName3.Size = New System.Drawing.Size(62, 13)
        Me.lblAppName3.SkipBackColorOverride = False
        Me.lblAppName3.SkipFontOverride = False
        Me.lblAppName3.SkipForeColorOverride = False
        Me.lblAppName3.TabIndex = 0
        Me.lblAppName3.Text = a.fn.클퀜()
        '
        'lblSocket3
        '
        Me.lblSocket3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSocket3.AutoSize = True
        Me.lblSocket3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSocket3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblSocket3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSocket3.Location = New System.Drawing.Point(13, 31)
        Me.lblSocket3.Name = a.fn.클퀨()
        Me.lblSocket3.Size = New System.Drawing.Size(71, 13)
        Me.lblSocket3.SkipBackColorOverride = False
        Me.lblSocket3.SkipFontOverride = False
        Me.lblSocket3.SkipForeColorOverride = False
        Me.lblSocket3.TabIndex = 1
        Me.lblSocket3.Text = a.fn.클큹()
        '
        'txtAppName3
        '
        Me.txtAppName3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAppName3.BackColor = System.Drawing.Color.White
        Me.txtAppName3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppName3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtAppName3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAppName3.Location = New System.Drawing.Point(90, 3)
        Me.txtAppName3.MaxLength = 15
        Me.txtAppName3.Name = a.fn.클퀾()
        Me.txtAppName3.Size = New System.Drawing.Size(100, 20)
        Me.txtAppName3.TabIndex = 2
        '
        'cmbRelated3
        '
        Me.cmbRelated3.BackColor = System.Drawing.Color.White
        Me.cmbRelated3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelated3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRelated3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.cmbRelated3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbRelated3.FormattingEnabled = True
        Me.cmbRelated3.IS_ReadOnly = False
        Me.cmbRelated3.Location = New System.Drawing.Point(90, 53)
        Me.cmbRelated3.Name = a.fn.클큥()
        Me.cmbRelated3.Size = New System.Drawing.Size(100, 21)
        Me.cmbRelated3.TabIndex = 6
        '
        'grpServer2
        '
        Me.grpServer2.BackColor = System.Drawing.SystemColors.Control
        Me.grpServer2.Controls.Add(Me.TableLayoutPanel4)
        Me.grpServer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpServer2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpServer2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.grpServer2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpServer2.Location = New System.Drawing.Point(124, 105)
        Me.grpServer2.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpServer2.Name = a.fn.클퀤()
        Me.grpServer2.Size = New System.Drawing.Size(211, 96)
        Me.grpServer2.SkipBackColorOverride = False
        Me.grpServer2.SkipFontOverride = False
        Me.grpServer2.SkipForeColorOverride = False
        Me.grpServer2.TabIndex = 4
        Me.grpServer2.TabStop = False
        Me.grpServer2.Text = a.fn.클퀛()
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblRelated2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.txtSocket2, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblAppName2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblSocket2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtAppName2, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbRelated2, 1, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel4.Name = a.fn.큜()
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(205, 77)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lblRelated2
        '
        Me.lblRelated2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRelated2.AutoSize = True
        Me.lblRelated2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRelated2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblRelated2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelated2.Location = New System.Drawing.Point(22, 57)
        Me.lblRelated2.Name = a.fn.클퀗()
        Me.lblRelated2.Size = New System.Drawing.Size(62, 13)
        Me.lblRelated2.SkipBackColorOverride = False
        Me.lblRelated2.SkipFontOverride = False
        Me.lblRelated2.SkipForeColorOverride = False
        Me.lblRelated2.TabIndex = 5
        Me.lblRelated2.Text = a.fn.클퀴()
        '
        'txtSocket2
        '
        Me.txtSocket2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSocket2.BackColor = System.Drawing.Color.White
        Me.txtSocket2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSocket2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtSocket2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSocket2.Location = New System.Drawing.Point(90, 28)
        Me.txtSocket2.MaxLength = 6
        Me.txtSocket2.Name = a.fn.클큂()
        Me.txtSocket2.Size = New System.Drawing.Size(100, 20)
        Me.txtSocket2.TabIndex = 3
        '
        'lblAppName2
        '
        Me.lblAppName2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAppName2.AutoSize = True
        Me.lblAppName2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAppName2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblAppName2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppName2.Location = New System.Drawing.Point(22, 6)
        Me.lblAppName2.Name = a.fn.클퀧()
        Me.lblAppName2.Size = New System.Drawing.Size(62, 13)
        Me.lblAppName2.SkipBackColorOverride = False
        Me.lblAppName2.SkipFontOverride = False
        Me.lblAppName2.SkipForeColorOverride = False
        Me.lblAppName2.TabIndex = 0
        Me.lblAppName2.Text = a.fn.클퀜()
        '
        'lblSocket2
        '
        Me.lblSocket2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSocket2.AutoSize = True
        Me.lblSocket2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSocket2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblSocket2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSocket2.Location = New System.Drawing.Point(13, 31)
        Me.lblSocket2.Name = a.fn.클큖()
        Me.lblSocket2.Size = New System.Drawing.Size(71, 13)
        Me.lblSocket2.SkipBackColorOverride = False
        Me.lblSocket2.SkipFontOverride = False
        Me.lblSocket2.SkipForeColorOverride = False
        Me.lblSocket2.TabIndex = 1
        Me.lblSocket2.Text = a.fn.클큹()
        '
        'txtAppName2
        '
        Me.txtAppName2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAppName2.BackColor = System.Drawing.Color.White
        Me.txtAppName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppName2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtAppName2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAppName2.Location = New System.Drawing.Point(90, 3)
        Me.txtAppName2.MaxLength = 15
        Me.txtAppName2.Name = a.fn.클퀁()
        Me.txtAppName2.Size = New System.Drawing.Size(100, 20)
        Me.txtAppName2.TabIndex = 2
        '
        'cmbRelated2
        '
        Me.cmbRelated2.BackColor = System.Drawing.Color.White
        Me.cmbRelated2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelated2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRelated2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.cmbRelated2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbRelated2.FormattingEnabled = True
        Me.cmbRelated2.IS_ReadOnly = False
        Me.cmbRelated2.Location = New System.Drawing.Point(90, 53)
        Me.cmbRelated2.Name = a.fn.클큢()
        Me.cmbRelated2.Size = New System.Drawing.Size(100, 21)
        Me.cmbRelated2.TabIndex = 6
        '
        'chkServer1
        '
        Me.chkServer1.AutoSize = True
        Me.chkServer1.BackColor = System.Drawing.SystemColors.Control
        Me.chkServer1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.chkServer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkServer1.Location = New System.Drawing.Point(3, 3)
        Me.chkServer1.Name = a.fn.클퀖()
        Me.chkServer1.Size = New System.Drawing.Size(86, 17)
        Me.chkServer1.SkipBackColorOverride = False
        Me.chkServer1.SkipFontOverride = False
        Me.chkServer1.SkipForeColorOverride = False
        Me.chkServer1.TabIndex = 0
        Me.chkServer1.Text = a.fn.큰큃()
        Me.chkServer1.UseVisualStyleBackColor = False
        '
        'chkServer2
        '
        Me.chkServer2.AutoSize = True
        Me.chkServer2.BackColor = System.Drawing.SystemColors.Control
        Me.chkServer2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.chkServer2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkServer2.Location = New System.Drawing.Point(3, 105)
        Me.chkServer2.Name = a.fn.클퀻()
        Me.chkServer2.Size = New System.Drawing.Size(115, 17)
        Me.chkServer2.SkipBackColorOverride = False
        Me.chkServer2.SkipFontOverride = False
        Me.chkServer2.SkipForeColorOverride = False
        Me.chkServer2.TabIndex = 1
        Me.chkServer2.Text = a.fn.큰퀵()
        Me.chkServer2.UseVisualStyleBackColor = False
        '
        'chkServer3
        '
        Me.chkServer3.AutoSize = True
        Me.chkServer3.BackColor = System.Drawing.SystemColors.Control
        Me.chkServer3.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.chkServer3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkServer3.Location = New System.Drawing.Point(3, 207)
        Me.chkServer3.Name = a.fn.클퀩()
        Me.chkServer3.Size = New System.Drawing.Size(113, 17)
        Me.chkServer3.SkipBackColorOverride = False
        Me.chkServer3.SkipFontOverride = False
        Me.chkServer3.SkipForeColorOverride = False
        Me.chkServer3.TabIndex = 2
        Me.chkServer3.Text = a.fn.큰퀏()
        Me.chkServer3.UseVisualStyleBackColor = False
        '
        'grpServer1
        '
        Me.grpServer1.BackColor = System.Drawing.SystemColors.Control
        Me.grpServer1.Controls.Add(Me.TableLayoutPanel5)
        Me.grpServer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpServer1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpServer1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.grpServer1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpServer1.Location = New System.Drawing.Point(124, 3)
        Me.grpServer1.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.grpServer1.Name = a.fn.클퀱()
        Me.grpServer1.Size = New System.Drawing.Size(211, 96)
        Me.grpServer1.SkipBackColorOverride = False
        Me.grpServer1.SkipFontOverride = False
        Me.grpServer1.SkipForeColorOverride = False
        Me.grpServer1.TabIndex = 3
        Me.grpServer1.TabStop = False
        Me.grpServer1.Text = a.fn.클퀄()
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.14286!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblRelated1, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.txtSocket1, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblAppName1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblSocket1, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtAppName1, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cmbRelated1, 1, 2)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel5.Name = a.fn.큞()
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(205, 77)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblRelated1
        '
        Me.lblRelated1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRelated1.AutoSize = True
        Me.lblRelated1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRelated1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblRelated1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelated1.Location = New System.Drawing.Point(22, 57)
        Me.lblRelated1.Name = a.fn.클큯()
        Me.lblRelated1.Size = New System.Drawing.Size(62, 13)
        Me.lblRelated1.SkipBackColorOverride = False
        Me.lblRelated1.SkipFontOverride = False
        Me.lblRelated1.SkipForeColorOverride = False
        Me.lblRelated1.TabIndex = 4
        Me.lblRelated1.Text = a.fn.클퀴()
        '
        'txtSocket1
        '
        Me.txtSocket1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtSocket1.BackColor = System.Drawing.Color.White
        Me.txtSocket1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSocket1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtSocket1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSocket1.Location = New System.Drawing.Point(90, 28)
        Me.txtSocket1.MaxLength = 6
        Me.txtSocket1.Name = a.fn.클큇()
        Me.txtSocket1.Size = New System.Drawing.Size(100, 20)
        Me.txtSocket1.TabIndex = 3
        '
        'lblAppName1
        '
        Me.lblAppName1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAppName1.AutoSize = True
        Me.lblAppName1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAppName1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblAppName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAppName1.Location = New System.Drawing.Point(22, 6)
        Me.lblAppName1.Name = a.fn.클퀸()
        Me.lblAppName1.Size = New System.Drawing.Size(62, 13)
        Me.lblAppName1.SkipBackColorOverride = False
        Me.lblAppName1.SkipFontOverride = False
        Me.lblAppName1.SkipForeColorOverride = False
        Me.lblAppName1.TabIndex = 0
        Me.lblAppName1.Text = a.fn.클퀜()
        '
        'lblSocket1
        '
        Me.lblSocket1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSocket1.AutoSize = True
        Me.lblSocket1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSocket1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblSocket1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSocket1.Location = New System.Drawing.Point(13, 31)
        Me.lblSocket1.Name = a.fn.클큍()
        Me.lblSocket1.Size = New System.Drawing.Size(71, 13)
        Me.lblSocket1.SkipBackColorOverride = False
        Me.lblSocket1.SkipFontOverride = False
        Me.lblSocket1.SkipForeColorOverride = False
        Me.lblSocket1.TabIndex = 1
        Me.lblSocket1.Text = a.fn.클큹()
        '
        'txtAppName1
        '
        Me.txtAppName1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAppName1.BackColor = System.Drawing.Color.White
        Me.txtAppName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAppName1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtAppName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAppName1.Location = New System.Drawing.Point(90, 3)
        Me.txtAppName1.MaxLength = 15
        Me.txtAppName1.Name = a.fn.클퀶()
        Me.txtAppName1.Size = New System.Drawing.Size(100, 20)
        Me.txtAppName1.TabIndex = 2
        '
        'cmbRelated1
        '
        Me.cmbRelated1.BackColor = System.Drawing.Color.White
        Me.cmbRelated1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelated1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRelated1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.cmbRelated1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbRelated1.FormattingEnabled = True
        Me.cmbRelated1.IS_ReadOnly = False
        Me.cmbRelated1.Location = New System.Drawing.Point(90, 53)
        Me.cmbRelated1.Name = a.fn.클퀣()
        Me.cmbRelated1.Size = New System.Drawing.Size(100, 21)
        Me.cmbRelated1.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(124, 364)
        Me.btnSave.Name = a.fn.클큅()
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(77, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = a.fn.클퀞()
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblSettings
        '
        Me.lblSettings.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSettings.AutoSize = True
        Me.lblSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettings.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettings.Location = New System.Drawing.Point(18, 327)
        Me.lblSettings.Name = a.fn.클큔()
        Me.lblSettings.Size = New System.Drawing.Size(100, 13)
        Me.lblSettings.SkipBackColorOverride = False
        Me.lblSettings.SkipFontOverride = False
        Me.lblSettings.SkipForeColorOverride = False
        Me.lblSettings.TabIndex = 7
        Me.lblSettings.Text = a.fn.클퀳()
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.58373!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.41627!))
        Me.TableLayoutPanel6.Controls.Add(Me.lblValue2, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.lblValue1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtValue1, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtValue2, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(124, 309)
        Me.TableLayoutPanel6.Name = a.fn.큓퀡()
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(214, 49)
        Me.TableLayoutPanel6.TabIndex = 8
        '
        'lblValue2
        '
        Me.lblValue2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValue2.AutoSize = True
        Me.lblValue2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValue2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblValue2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValue2.Location = New System.Drawing.Point(31, 30)
        Me.lblValue2.Name = a.fn.클쿽()
        Me.lblValue2.Size = New System.Drawing.Size(57, 13)
        Me.lblValue2.SkipBackColorOverride = False
        Me.lblValue2.SkipFontOverride = False
        Me.lblValue2.SkipForeColorOverride = False
        Me.lblValue2.TabIndex = 7
        Me.lblValue2.Text = a.fn.클크()
        '
        'lblValue1
        '
        Me.lblValue1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValue1.AutoSize = True
        Me.lblValue1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValue1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.lblValue1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValue1.Location = New System.Drawing.Point(40, 5)
        Me.lblValue1.Name = a.fn.클쿻()
        Me.lblValue1.Size = New System.Drawing.Size(48, 13)
        Me.lblValue1.SkipBackColorOverride = False
        Me.lblValue1.SkipFontOverride = False
        Me.lblValue1.SkipForeColorOverride = False
        Me.lblValue1.TabIndex = 6
        Me.lblValue1.Text = a.fn.클큒()
        '
        'txtValue1
        '
        Me.txtValue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtValue1.BackColor = System.Drawing.Color.White
        Me.txtValue1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtValue1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtValue1.Location = New System.Drawing.Point(94, 3)
        Me.txtValue1.MaxLength = 15
        Me.txtValue1.Name = a.fn.클퀇()
        Me.txtValue1.Size = New System.Drawing.Size(100, 20)
        Me.txtValue1.TabIndex = 8
        '
        'txtValue2
        '
        Me.txtValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtValue2.BackColor = System.Drawing.Color.White
        Me.txtValue2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!)
        Me.txtValue2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtValue2.Location = New System.Drawing.Point(94, 27)
        Me.txtValue2.Name = a.fn.클퀋()
        Me.txtValue2.Size = New System.Drawing.Size(100, 20)
        Me.txtValue2.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.MyText = a.fn.큰퀐()
        Me.TabPage1.Name = a.fn.큰큺()
        Me.TabPage1.ShowCloseButton = False
        Me.TabPage1.Size = New System.Drawing.Size(328, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = a.fn.큰퀐()
        '
        'txtLoginId2
        '
        Me.txtLoginId2.BackColor = System.Drawing.Color.White
        Me.txtLoginId2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLoginId2.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtLoginId2.ForeColor = Color.FromArgb(0, 0, 0)
        Me.txtLoginId2.Location = New System.Drawing.Point(147, 50)
        Me.txtLoginId2.Name = a.fn.큰큕()
        Me.txtLoginId2.Size = New System.Drawing.Size(152, 20)
        Me.txtLoginId2.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(24, 50)
        Me.Label15.Name = a.fn.큰큲()
        Me.Label15.Size = New System.Drawing.Size(112, 14)
        Me.Label15.SkipFontOverride = True
        Me.Label15.TabIndex = 2
        Me.Label15.Text = a.fn.큰퀭()
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPwd2
        '
        Me.txtPwd2.BackColor = System.Drawing.Color.White
        Me.txtPwd2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPwd2.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtPwd2.ForeColor = Color.FromArgb(0, 0, 0)
        Me.txtPwd2.Location = New System.Drawing.Point(147, 75)
        Me.txtPwd2.Name = a.fn.큰퀫()
        Me.txtPwd2.Size = New System.Drawing.Size(152, 20)
        Me.txtPwd2.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(24, 75)
        Me.Label16.Name = a.fn.큰퀲()
        Me.Label16.Size = New System.Drawing.Size(112, 14)
        Me.Label16.TabIndex = 2
        Me.Label16.SkipFontOverride = True
        Me.Label16.Text = a.fn.큰퀷()
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName2
        '
        Me.txtUserName2.BackColor = System.Drawing.Color.White
        Me.txtUserName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserName2.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtUserName2.ForeColor = Color.FromArgb(0, 0, 0)
        Me.txtUserName2.Location = New System.Drawing.Point(147, 100)
        Me.txtUserName2.Name = a.fn.큰퀘()
        Me.txtUserName2.Size = New System.Drawing.Size(152, 20)
        Me.txtUserName2.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = Color.FromArgb(CType(CType(42, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(24, 100)
        Me.Label14.Name = a.fn.큰큨()
        Me.Label14.Size = New System.Drawing.Size(112, 14)
        Me.Label14.SkipFontOverride = True
        Me.Label14.TabIndex = 2
        Me.Label14.Text = a.fn.큰큜()
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabLogin2
        '
        Me.TabLogin2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabLogin2.Font = New System.Drawing.Font(a.fn.큞쿾(), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabLogin2.Controls.Add(Me.Label20)
        Me.TabLogin2.Controls.Add(Me.txtLoginId2)
        Me.TabLogin2.Controls.Add(Me.Label15)
        Me.TabLogin2.Controls.Add(Me.txtPwd2)
        Me.TabLogin2.Controls.Add(Me.Label16)
        Me.TabLogin2.Controls.Add(Me.txtUserName2)
        Me.TabLogin2.Controls.Add(Me.Label14)
        Me.TabLogin2.Controls.Add(btnConnect1)
        Me.TabLogin2.Controls.Add(btnCancel1)
        Me.TabLogin2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabLogin2.Location = New System.Drawing.Point(4, 40)
        Me.TabLogin2.MyText = a.fn.큰퀰()
        Me.TabLogin2.Name = a.fn.큰큊()
        Me.TabLogin2.ShowCloseButton = False
        Me.TabLogin2.TabIndex = 3
        Me.TabLogin2.Text = a.fn.큰큰()
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.Name = a.fn.큰퀯()
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(4, 17)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = a.fn.큰큸()
        Me.OpenFileDialog1.Filter = a.fn.큰큱() & "|*.*"
        '
        'lblUid
        '
        Me.lblUid.AutoSize = True
        Me.lblUid.BackColor = Color.FromArgb(221, 236, 254)
        Me.lblUid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUid.ForeColor = Color.FromArgb(0, 0, 0)
        Me.lblUid.Location = New System.Drawing.Point(26, 13)
        Me.lblUid.Name = a.fn.큰퀟()
        Me.lblUid.Size = New System.Drawing.Size(51, 14)
        Me.lblUid.SkipBackColorOverride = False
        Me.lblUid.SkipFontOverride = True
        Me.lblUid.SkipForeColorOverride = False
        Me.lblUid.TabIndex = 12
        Me.lblUid.Text = a.fn.퀵큑()
        '
        'lblMailAddress
        '
        Me.lblMailAddress.AutoSize = True
        Me.lblMailAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMailAddress.ForeColor = Color.FromArgb(0, 0, 0)
        Me.lblMailAddress.Location = New System.Drawing.Point(26, 38)
        Me.lblMailAddress.Name = a.fn.큰퀲()
        Me.lblMailAddress.Size = New System.Drawing.Size(64, 14)
        Me.lblMailAddress.SkipBackColorOverride = False
        Me.lblMailAddress.SkipFontOverride = True
        Me.lblMailAddress.SkipForeColorOverride = False
        Me.lblMailAddress.TabIndex = 13
        Me.lblMailAddress.Text = a.fn.큰큶()
        '
        'lblPwd
        '
        Me.lblPwd.AutoSize = True
        Me.lblPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPwd.ForeColor = Color.FromArgb(0, 0, 0)
        Me.lblPwd.Location = New System.Drawing.Point(26, 65)
        Me.lblPwd.Name = a.fn.큰큨()
        Me.lblPwd.Size = New System.Drawing.Size(49, 14)
        Me.lblPwd.SkipBackColorOverride = False
        Me.lblPwd.SkipFontOverride = True
        Me.lblPwd.SkipForeColorOverride = False
        Me.lblPwd.TabIndex = 14
        Me.lblPwd.Text = a.fn.큰퀹()
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnConnect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(419, 410)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(6, 45)
        Me.MyText = a.fn.퀀퀥()
        Me.Name = a.fn.큰퀌()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = a.fn.퀀퀥()
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabConnection.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelUsername.ResumeLayout(False)
        Me.PanelUsername.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabLogin.ResumeLayout(False)
        Me.TabConnection2.ResumeLayout(False)
        Me.TabConnection2.PerformLayout()
        Me.TabLogin2.ResumeLayout(False)
        Me.TabLogin2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpServer3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.grpServer2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.grpServer1.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        InitializeLoginControls()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkRemeOn As cmpCheckbox
    Friend WithEvents chkServer1 As cmpCheckbox
    Friend WithEvents chkServer2 As cmpCheckbox
    Friend WithEvents chkServer3 As cmpCheckbox
    Friend WithEvents cmbRelated1 As cmpCombobox
    Friend WithEvents cmbRelated2 As cmpCombobox
    Friend WithEvents cmbRelated3 As cmpCombobox
    Friend WithEvents grpServer1 As cmpGroupBox
    Friend WithEvents grpServer2 As cmpGroupBox
    Friend WithEvents grpServer3 As cmpGroupBox
    Friend WithEvents Label11 As cmpLabel
    Friend WithEvents Label14 As cmpLabel
    Friend WithEvents Label15 As cmpLabel
    Friend WithEvents Label16 As cmpLabel
    Friend WithEvents Label19 As cmpLabel
    Friend WithEvents Label20 As cmpLabel
    Friend WithEvents lblAppName1 As cmpLabel
    Friend WithEvents lblAppName2 As cmpLabel
    Friend WithEvents lblAppName3 As cmpLabel
    Friend WithEvents lblMailAddress As cmpLabel
    Friend WithEvents lblPwd As cmpLabel
    Friend WithEvents lblRelated1 As cmpLabel
    Friend WithEvents lblRelated2 As cmpLabel
    Friend WithEvents lblRelated3 As cmpLabel
    Friend WithEvents lblSettings As cmpLabel
    Friend WithEvents lblSocket1 As cmpLabel
    Friend WithEvents lblSocket2 As cmpLabel
    Friend WithEvents lblSocket3 As cmpLabel
    Friend WithEvents lblUid As cmpLabel
    Friend WithEvents lblValue1 As cmpLabel
    Friend WithEvents lblValue2 As cmpLabel
    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents txtAppName1 As cmpTextbox
    Friend WithEvents txtAppName2 As cmpTextbox
    Friend WithEvents txtAppName3 As cmpTextbox
    Friend WithEvents txtLoginId2 As cmpTextbox
    Friend WithEvents txtPwd2 As cmpTextbox
    Friend WithEvents txtSocket1 As cmpTextbox
    Friend WithEvents txtSocket2 As cmpTextbox
    Friend WithEvents txtSocket3 As cmpTextbox
    Friend WithEvents txtUserName2 As cmpTextbox
    Friend WithEvents txtValue1 As cmpTextbox
    Friend WithEvents txtValue2 As cmpTextbox
    Friend WithEvents btnCancel1 As cmpButton
    Friend WithEvents btnClear1 As cmpButton
    Friend WithEvents btnClose As cmpButton
    Friend WithEvents btnConnect As cmpButton
    Friend WithEvents btnConnect1 As cmpButton
    Friend WithEvents btnConnectCancel As cmpButton
    Friend WithEvents btnRegister1 As cmpButton
    Friend WithEvents chkDestinationId As cmpCheckbox
    Friend WithEvents ChkEnableConnectionString As cmpCheckbox
    Friend WithEvents chkReMe As cmpCheckbox
    Friend WithEvents conAppIdTextBox As cmpTextbox
    Friend WithEvents ConnectButton As cmpButton
    Friend WithEvents ConPasswordTextBox As cmpTextbox
    Friend WithEvents ConUserIdTextBox As cmpTextbox
    Friend WithEvents ConUsernameTextBox As cmpTextbox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label10 As cmpLabel
    Friend WithEvents Label13 As cmpLabel
    Friend WithEvents Label17 As cmpLabel
    Friend WithEvents Label18 As cmpLabel
    Friend WithEvents Label21 As cmpLabel
    Friend WithEvents Label23 As cmpLabel
    Friend WithEvents Label24 As cmpLabel
    Friend WithEvents Label25 As Label
    Friend WithEvents lblImposterLogin As cmpLabel
    Friend WithEvents lblLabel1 As cmpLabel
    Friend WithEvents lblStatus As cmpLabel
    Friend WithEvents llSignUp As LinkLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents PanelUsername As Panel
    Friend WithEvents pnlMain As cmpPanel
    Friend WithEvents ReConnectSettings As ConnectionSettings
    Friend WithEvents TabConnection As cmpTabPage
    Friend WithEvents TabConnection2 As cmpTabPage
    Friend WithEvents TabControl1 As cmpTabControl
    Friend WithEvents TabLogin2 As cmpTabPage
    Friend WithEvents TabPage1 As cmpTabPage
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtAppId1 As cmpTextbox
    Friend WithEvents txtLoginId1 As cmpTextbox
    Friend WithEvents txtPwd1 As cmpTextbox
    Friend WithEvents txtUserName1 As cmpTextbox
End Class
