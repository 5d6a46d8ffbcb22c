Partial Class UserConfigurationDetails
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents Label13 As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents Label4 As GUI.cmpLabel
    Friend WithEvents Label5 As GUI.cmpLabel
    Friend WithEvents grpCharts As GUI.cmpGroupBox
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents Label15 As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblApplicationServer As GUI.cmpLabel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents btnUserSearch As GUI.cmpButton
    Friend WithEvents lblProfileName As GUI.cmpLabel
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents lblLevel As GUI.cmpLabel
    Friend WithEvents cboUserProfileLevel As GUI.cmpCombobox
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents pnlBackOfficeID As GUI.cmpPanel
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents txtUCUsId As GUI.cmpTextbox
    Friend WithEvents txtUCPFId As GUI.cmpTextbox
    Friend WithEvents chkUCBSETicker As GUI.cmpCheckbox
    Friend WithEvents chkUCNSETicker As GUI.cmpCheckbox
    Friend WithEvents chkUCHTTPCompressed As GUI.cmpCheckbox
    Friend WithEvents chkUCShowCharts As GUI.cmpCheckbox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents txtprofile As GUI.cmpTextbox
    Friend WithEvents txtUCServerURL As GUI.cmpTextbox
    Friend WithEvents txtUCInteractiveIP As GUI.cmpTextbox
    Friend WithEvents txtUCBroadCastIP As GUI.cmpTextbox
    Friend WithEvents txtUCJSPBroadcastServerIP As GUI.cmpTextbox
    Friend WithEvents txtUCBroadCastReceiveIP As GUI.cmpTextbox
    Friend WithEvents txtUCBroadcastKeepAliveTime As GUI.cmpTextbox
    Friend WithEvents txtUCBroadCastReceivePort As GUI.cmpTextbox
    Friend WithEvents txtUCFTPServerIP As GUI.cmpTextbox
    Friend WithEvents txtUCFTPUserName As GUI.cmpTextbox
    Friend WithEvents txtUCFTPPath As GUI.cmpTextbox
    Friend WithEvents txtUCFTPPassword As GUI.cmpTextbox
    Friend WithEvents txtUCChartsServerIP As GUI.cmpTextbox
    Friend WithEvents txtUCMaximumMarketWatch As GUI.cmpTextbox
    Friend WithEvents txtUCTokensPerMarketWatch As GUI.cmpTextbox
    Friend WithEvents grpFTP As GUI.cmpGroupBox
    Friend WithEvents grpHTTP As GUI.cmpGroupBox
    Friend WithEvents cboUCBroadcastMode As GUI.cmpCombobox
    Friend WithEvents txtUCId As GUI.cmpTextbox
    Friend WithEvents txtUCROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtUCChartsBroadcastIP As GUI.cmpTextbox
    Friend WithEvents lblFTPPath As GUI.cmpLabel
    Friend WithEvents txtUCHttpDownloadURL As GUI.cmpTextbox
    Friend WithEvents chkUCSocketCompressed As GUI.cmpCheckbox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.Label13 = New GUI.cmpLabel(Me.components)
        Me.lblApplicationServer = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.Label4 = New GUI.cmpLabel(Me.components)
        Me.Label5 = New GUI.cmpLabel(Me.components)
        Me.grpCharts = New GUI.cmpGroupBox(Me.components)
        Me.txtUCChartsServerIP = New GUI.cmpTextbox(Me.components)
        Me.txtUCChartsBroadcastIP = New GUI.cmpTextbox(Me.components)
        Me.Label14 = New GUI.cmpLabel(Me.components)
        Me.Label15 = New GUI.cmpLabel(Me.components)
        Me.txtUCTokensPerMarketWatch = New GUI.cmpTextbox(Me.components)
        Me.txtUCMaximumMarketWatch = New GUI.cmpTextbox(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.chkUCShowCharts = New GUI.cmpCheckbox(Me.components)
        Me.chkUCBSETicker = New GUI.cmpCheckbox(Me.components)
        Me.chkUCNSETicker = New GUI.cmpCheckbox(Me.components)
        Me.chkUCHTTPCompressed = New GUI.cmpCheckbox(Me.components)
        Me.lblFTPPath = New GUI.cmpLabel(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.btnUserSearch = New GUI.cmpButton(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.pnlBackOfficeID = New GUI.cmpPanel(Me.components)
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.txtUCUsId = New GUI.cmpTextbox(Me.components)
        Me.pnlProfile = New GUI.cmpPanel(Me.components)
        Me.txtUCPFId = New GUI.cmpTextbox(Me.components)
        Me.lblProfileName = New GUI.cmpLabel(Me.components)
        Me.btnProfileSearch = New GUI.cmpButton(Me.components)
        Me.txtprofile = New GUI.cmpTextbox(Me.components)
        Me.lblLevel = New GUI.cmpLabel(Me.components)
        Me.cboUserProfileLevel = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.txtUCServerURL = New GUI.cmpTextbox(Me.components)
        Me.txtUCInteractiveIP = New GUI.cmpTextbox(Me.components)
        Me.txtUCBroadCastIP = New GUI.cmpTextbox(Me.components)
        Me.txtUCJSPBroadcastServerIP = New GUI.cmpTextbox(Me.components)
        Me.txtUCBroadCastReceiveIP = New GUI.cmpTextbox(Me.components)
        Me.txtUCBroadcastKeepAliveTime = New GUI.cmpTextbox(Me.components)
        Me.txtUCBroadCastReceivePort = New GUI.cmpTextbox(Me.components)
        Me.txtUCFTPServerIP = New GUI.cmpTextbox(Me.components)
        Me.txtUCFTPUserName = New GUI.cmpTextbox(Me.components)
        Me.txtUCFTPPath = New GUI.cmpTextbox(Me.components)
        Me.txtUCFTPPassword = New GUI.cmpTextbox(Me.components)
        Me.txtUCHttpDownloadURL = New GUI.cmpTextbox(Me.components)
        Me.grpFTP = New GUI.cmpGroupBox(Me.components)
        Me.grpHTTP = New GUI.cmpGroupBox(Me.components)
        Me.cboUCBroadcastMode = New GUI.cmpCombobox(Me.components)
        Me.txtUCId = New GUI.cmpTextbox(Me.components)
        Me.txtUCROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.chkUCSocketCompressed = New GUI.cmpCheckbox(Me.components)
        Me.grpCharts.SuspendLayout()
        Me.pnlBackOfficeID.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        Me.grpFTP.SuspendLayout()
        Me.grpHTTP.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(320, 462)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 24)
        Me.btnSave.TabIndex = 27
        Me.btnSave.Text = "Save"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Window
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(0, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = True
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Interactive IP"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Window
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(0, 123)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 13)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = True
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Broadcast IP"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Window
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(0, 148)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 13)
        Me.Label12.SkipBackColorOverride = False
        Me.Label12.SkipFontOverride = True
        Me.Label12.SkipForeColorOverride = False
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Receive IP / Port"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Window
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(0, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 13)
        Me.Label13.SkipBackColorOverride = False
        Me.Label13.SkipFontOverride = True
        Me.Label13.SkipForeColorOverride = False
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Broadcast Mode"
        '
        'lblApplicationServer
        '
        Me.lblApplicationServer.AutoSize = True
        Me.lblApplicationServer.BackColor = System.Drawing.SystemColors.Window
        Me.lblApplicationServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblApplicationServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblApplicationServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApplicationServer.Location = New System.Drawing.Point(0, 45)
        Me.lblApplicationServer.Name = "lblApplicationServer"
        Me.lblApplicationServer.Size = New System.Drawing.Size(93, 13)
        Me.lblApplicationServer.SkipBackColorOverride = False
        Me.lblApplicationServer.SkipFontOverride = True
        Me.lblApplicationServer.SkipForeColorOverride = False
        Me.lblApplicationServer.TabIndex = 3
        Me.lblApplicationServer.Text = "Application Server"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(392, 462)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Window
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = False
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "FTP Server"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.SkipBackColorOverride = False
        Me.Label4.SkipFontOverride = False
        Me.Label4.SkipForeColorOverride = False
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "FTP Password"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(269, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 13)
        Me.Label5.SkipBackColorOverride = False
        Me.Label5.SkipFontOverride = False
        Me.Label5.SkipForeColorOverride = False
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "FTP User Name"
        '
        'grpCharts
        '
        Me.grpCharts.BackColor = System.Drawing.SystemColors.Window
        Me.grpCharts.Controls.Add(Me.txtUCChartsServerIP)
        Me.grpCharts.Controls.Add(Me.txtUCChartsBroadcastIP)
        Me.grpCharts.Controls.Add(Me.Label14)
        Me.grpCharts.Controls.Add(Me.Label15)
        Me.grpCharts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCharts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpCharts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpCharts.Location = New System.Drawing.Point(8, 357)
        Me.grpCharts.Name = "grpCharts"
        Me.grpCharts.Size = New System.Drawing.Size(480, 72)
        Me.grpCharts.SkipBackColorOverride = False
        Me.grpCharts.SkipFontOverride = True
        Me.grpCharts.SkipForeColorOverride = False
        Me.grpCharts.TabIndex = 20
        Me.grpCharts.TabStop = False
        Me.grpCharts.Text = "Charts"
        '
        'txtUCChartsServerIP
        '
        Me.txtUCChartsServerIP.BackColor = System.Drawing.Color.White
        Me.txtUCChartsServerIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCChartsServerIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCChartsServerIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCChartsServerIP.Location = New System.Drawing.Point(138, 43)
        Me.txtUCChartsServerIP.Name = "txtUCChartsServerIP"
        Me.txtUCChartsServerIP.Size = New System.Drawing.Size(192, 20)
        Me.txtUCChartsServerIP.TabIndex = 3
        '
        'txtUCChartsBroadcastIP
        '
        Me.txtUCChartsBroadcastIP.BackColor = System.Drawing.Color.White
        Me.txtUCChartsBroadcastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCChartsBroadcastIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCChartsBroadcastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCChartsBroadcastIP.Location = New System.Drawing.Point(138, 16)
        Me.txtUCChartsBroadcastIP.Name = "txtUCChartsBroadcastIP"
        Me.txtUCChartsBroadcastIP.Size = New System.Drawing.Size(192, 20)
        Me.txtUCChartsBroadcastIP.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Window
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 43)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 13)
        Me.Label14.SkipBackColorOverride = False
        Me.Label14.SkipFontOverride = False
        Me.Label14.SkipForeColorOverride = False
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Charts Server IP"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Window
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(107, 13)
        Me.Label15.SkipBackColorOverride = False
        Me.Label15.SkipFontOverride = False
        Me.Label15.SkipForeColorOverride = False
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Charts Broadcast IP"
        '
        'txtUCTokensPerMarketWatch
        '
        Me.txtUCTokensPerMarketWatch.BackColor = System.Drawing.Color.White
        Me.txtUCTokensPerMarketWatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCTokensPerMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCTokensPerMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCTokensPerMarketWatch.Location = New System.Drawing.Point(136, 458)
        Me.txtUCTokensPerMarketWatch.Name = "txtUCTokensPerMarketWatch"
        Me.txtUCTokensPerMarketWatch.Size = New System.Drawing.Size(104, 20)
        Me.txtUCTokensPerMarketWatch.TabIndex = 24
        '
        'txtUCMaximumMarketWatch
        '
        Me.txtUCMaximumMarketWatch.BackColor = System.Drawing.Color.White
        Me.txtUCMaximumMarketWatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCMaximumMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCMaximumMarketWatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCMaximumMarketWatch.Location = New System.Drawing.Point(136, 432)
        Me.txtUCMaximumMarketWatch.Name = "txtUCMaximumMarketWatch"
        Me.txtUCMaximumMarketWatch.Size = New System.Drawing.Size(104, 20)
        Me.txtUCMaximumMarketWatch.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 459)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = True
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Tokens / Market Watch"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 432)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = True
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Max Market Watches"
        '
        'chkUCShowCharts
        '
        Me.chkUCShowCharts.BackColor = System.Drawing.SystemColors.Window
        Me.chkUCShowCharts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUCShowCharts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCShowCharts.Location = New System.Drawing.Point(8, 338)
        Me.chkUCShowCharts.Name = "chkUCShowCharts"
        Me.chkUCShowCharts.Size = New System.Drawing.Size(128, 16)
        Me.chkUCShowCharts.SkipBackColorOverride = False
        Me.chkUCShowCharts.SkipFontOverride = True
        Me.chkUCShowCharts.SkipForeColorOverride = False
        Me.chkUCShowCharts.TabIndex = 19
        Me.chkUCShowCharts.Text = "Show Charts"
        Me.chkUCShowCharts.UseVisualStyleBackColor = False
        '
        'chkUCBSETicker
        '
        Me.chkUCBSETicker.BackColor = System.Drawing.SystemColors.Window
        Me.chkUCBSETicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUCBSETicker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCBSETicker.Location = New System.Drawing.Point(376, 435)
        Me.chkUCBSETicker.Name = "chkUCBSETicker"
        Me.chkUCBSETicker.Size = New System.Drawing.Size(96, 16)
        Me.chkUCBSETicker.SkipBackColorOverride = False
        Me.chkUCBSETicker.SkipFontOverride = True
        Me.chkUCBSETicker.SkipForeColorOverride = False
        Me.chkUCBSETicker.TabIndex = 26
        Me.chkUCBSETicker.Text = "ZALVITRO Ticker"
        Me.chkUCBSETicker.UseVisualStyleBackColor = False
        Me.chkUCBSETicker.Visible = False
        '
        'chkUCNSETicker
        '
        Me.chkUCNSETicker.BackColor = System.Drawing.SystemColors.Window
        Me.chkUCNSETicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUCNSETicker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCNSETicker.Location = New System.Drawing.Point(280, 435)
        Me.chkUCNSETicker.Name = "chkUCNSETicker"
        Me.chkUCNSETicker.Size = New System.Drawing.Size(80, 16)
        Me.chkUCNSETicker.SkipBackColorOverride = False
        Me.chkUCNSETicker.SkipFontOverride = True
        Me.chkUCNSETicker.SkipForeColorOverride = False
        Me.chkUCNSETicker.TabIndex = 25
        Me.chkUCNSETicker.Text = "NSE Ticker"
        Me.chkUCNSETicker.UseVisualStyleBackColor = False
        Me.chkUCNSETicker.Visible = False
        '
        'chkUCHTTPCompressed
        '
        Me.chkUCHTTPCompressed.BackColor = System.Drawing.SystemColors.Window
        Me.chkUCHTTPCompressed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUCHTTPCompressed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCHTTPCompressed.Location = New System.Drawing.Point(352, 16)
        Me.chkUCHTTPCompressed.Name = "chkUCHTTPCompressed"
        Me.chkUCHTTPCompressed.Size = New System.Drawing.Size(123, 16)
        Me.chkUCHTTPCompressed.SkipBackColorOverride = False
        Me.chkUCHTTPCompressed.SkipFontOverride = False
        Me.chkUCHTTPCompressed.SkipForeColorOverride = False
        Me.chkUCHTTPCompressed.TabIndex = 2
        Me.chkUCHTTPCompressed.Text = "HTTP Compressed"
        Me.chkUCHTTPCompressed.UseVisualStyleBackColor = False
        '
        'lblFTPPath
        '
        Me.lblFTPPath.AutoSize = True
        Me.lblFTPPath.BackColor = System.Drawing.SystemColors.Window
        Me.lblFTPPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFTPPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPPath.Location = New System.Drawing.Point(269, 48)
        Me.lblFTPPath.Name = "lblFTPPath"
        Me.lblFTPPath.Size = New System.Drawing.Size(52, 13)
        Me.lblFTPPath.SkipBackColorOverride = False
        Me.lblFTPPath.SkipFontOverride = False
        Me.lblFTPPath.SkipForeColorOverride = False
        Me.lblFTPPath.TabIndex = 6
        Me.lblFTPPath.Text = "FTP Path"
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(88, 8)
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(112, 20)
        Me.txtUSBackOfficeId.TabIndex = 1
        '
        'btnUserSearch
        '
        Me.btnUserSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnUserSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUserSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUserSearch.Location = New System.Drawing.Point(208, 8)
        Me.btnUserSearch.Name = "btnUserSearch"
        Me.btnUserSearch.OverrideForeColor = False
        Me.btnUserSearch.Size = New System.Drawing.Size(24, 20)
        Me.btnUserSearch.TabIndex = 2
        Me.btnUserSearch.Text = "..."
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(12, 10)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(49, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 0
        Me.lblBackOfficeId.Text = "User"
        '
        'pnlBackOfficeID
        '
        Me.pnlBackOfficeID.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBackOfficeID.Controls.Add(Me.txtUSLOGINID)
        Me.pnlBackOfficeID.Controls.Add(Me.txtUCUsId)
        Me.pnlBackOfficeID.Controls.Add(Me.lblBackOfficeId)
        Me.pnlBackOfficeID.Controls.Add(Me.btnUserSearch)
        Me.pnlBackOfficeID.Controls.Add(Me.txtUSBackOfficeId)
        Me.pnlBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBackOfficeID.Location = New System.Drawing.Point(248, 6)
        Me.pnlBackOfficeID.Name = "pnlBackOfficeID"
        Me.pnlBackOfficeID.Size = New System.Drawing.Size(240, 35)
        Me.pnlBackOfficeID.SkipBackColorOverride = False
        Me.pnlBackOfficeID.SkipForeColorOverride = False
        Me.pnlBackOfficeID.TabIndex = 2
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(312, 8)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(80, 20)
        Me.txtUSLOGINID.TabIndex = 79
        Me.txtUSLOGINID.Visible = False
        '
        'txtUCUsId
        '
        Me.txtUCUsId.BackColor = System.Drawing.Color.White
        Me.txtUCUsId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCUsId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCUsId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCUsId.Location = New System.Drawing.Point(248, 8)
        Me.txtUCUsId.Name = "txtUCUsId"
        Me.txtUCUsId.Size = New System.Drawing.Size(56, 20)
        Me.txtUCUsId.TabIndex = 78
        Me.txtUCUsId.Visible = False
        '
        'pnlProfile
        '
        Me.pnlProfile.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProfile.Controls.Add(Me.txtUCPFId)
        Me.pnlProfile.Controls.Add(Me.lblProfileName)
        Me.pnlProfile.Controls.Add(Me.btnProfileSearch)
        Me.pnlProfile.Controls.Add(Me.txtprofile)
        Me.pnlProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlProfile.Location = New System.Drawing.Point(248, 6)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(240, 35)
        Me.pnlProfile.SkipBackColorOverride = False
        Me.pnlProfile.SkipForeColorOverride = False
        Me.pnlProfile.TabIndex = 2
        '
        'txtUCPFId
        '
        Me.txtUCPFId.BackColor = System.Drawing.Color.White
        Me.txtUCPFId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCPFId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCPFId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCPFId.Location = New System.Drawing.Point(248, 8)
        Me.txtUCPFId.Name = "txtUCPFId"
        Me.txtUCPFId.Size = New System.Drawing.Size(64, 20)
        Me.txtUCPFId.TabIndex = 78
        Me.txtUCPFId.Visible = False
        '
        'lblProfileName
        '
        Me.lblProfileName.AutoSize = True
        Me.lblProfileName.BackColor = System.Drawing.SystemColors.Window
        Me.lblProfileName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProfileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProfileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProfileName.Location = New System.Drawing.Point(16, 8)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Size = New System.Drawing.Size(67, 13)
        Me.lblProfileName.SkipBackColorOverride = False
        Me.lblProfileName.SkipFontOverride = False
        Me.lblProfileName.SkipForeColorOverride = False
        Me.lblProfileName.TabIndex = 0
        Me.lblProfileName.Text = "Profile"
        '
        'btnProfileSearch
        '
        Me.btnProfileSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnProfileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProfileSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProfileSearch.Location = New System.Drawing.Point(208, 8)
        Me.btnProfileSearch.Name = "btnProfileSearch"
        Me.btnProfileSearch.OverrideForeColor = False
        Me.btnProfileSearch.Size = New System.Drawing.Size(24, 20)
        Me.btnProfileSearch.TabIndex = 2
        Me.btnProfileSearch.Text = "..."
        '
        'txtprofile
        '
        Me.txtprofile.BackColor = System.Drawing.Color.White
        Me.txtprofile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtprofile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtprofile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtprofile.Location = New System.Drawing.Point(88, 8)
        Me.txtprofile.Name = "txtprofile"
        Me.txtprofile.Size = New System.Drawing.Size(112, 20)
        Me.txtprofile.TabIndex = 1
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(0, 16)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(92, 13)
        Me.lblLevel.SkipBackColorOverride = False
        Me.lblLevel.SkipFontOverride = True
        Me.lblLevel.SkipForeColorOverride = False
        Me.lblLevel.TabIndex = 0
        Me.lblLevel.Text = "Level"
        '
        'cboUserProfileLevel
        '
        Me.cboUserProfileLevel.BackColor = System.Drawing.Color.White
        Me.cboUserProfileLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserProfileLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserProfileLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserProfileLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserProfileLevel.IS_ReadOnly = False
        Me.cboUserProfileLevel.Location = New System.Drawing.Point(152, 14)
        Me.cboUserProfileLevel.Name = "cboUserProfileLevel"
        Me.cboUserProfileLevel.Size = New System.Drawing.Size(88, 21)
        Me.cboUserProfileLevel.TabIndex = 1
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(0, 175)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(116, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = True
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 12
        Me.CmpLabel3.Text = "JSP Broadcast Server"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Window
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(5, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 13)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = False
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "HTTP Download URL"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Window
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(0, 200)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(129, 13)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = True
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Broadcast Keep Alive Time"
        '
        'txtUCServerURL
        '
        Me.txtUCServerURL.BackColor = System.Drawing.Color.White
        Me.txtUCServerURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCServerURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCServerURL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCServerURL.Location = New System.Drawing.Point(152, 44)
        Me.txtUCServerURL.Name = "txtUCServerURL"
        Me.txtUCServerURL.Size = New System.Drawing.Size(175, 20)
        Me.txtUCServerURL.TabIndex = 4
        '
        'txtUCInteractiveIP
        '
        Me.txtUCInteractiveIP.BackColor = System.Drawing.Color.White
        Me.txtUCInteractiveIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCInteractiveIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCInteractiveIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCInteractiveIP.Location = New System.Drawing.Point(152, 70)
        Me.txtUCInteractiveIP.Name = "txtUCInteractiveIP"
        Me.txtUCInteractiveIP.Size = New System.Drawing.Size(175, 20)
        Me.txtUCInteractiveIP.TabIndex = 6
        '
        'txtUCBroadCastIP
        '
        Me.txtUCBroadCastIP.BackColor = System.Drawing.Color.White
        Me.txtUCBroadCastIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCBroadCastIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCBroadCastIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCBroadCastIP.Location = New System.Drawing.Point(152, 122)
        Me.txtUCBroadCastIP.Name = "txtUCBroadCastIP"
        Me.txtUCBroadCastIP.Size = New System.Drawing.Size(175, 20)
        Me.txtUCBroadCastIP.TabIndex = 8
        '
        'txtUCJSPBroadcastServerIP
        '
        Me.txtUCJSPBroadcastServerIP.BackColor = System.Drawing.Color.White
        Me.txtUCJSPBroadcastServerIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCJSPBroadcastServerIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCJSPBroadcastServerIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCJSPBroadcastServerIP.Location = New System.Drawing.Point(152, 175)
        Me.txtUCJSPBroadcastServerIP.Name = "txtUCJSPBroadcastServerIP"
        Me.txtUCJSPBroadcastServerIP.Size = New System.Drawing.Size(175, 20)
        Me.txtUCJSPBroadcastServerIP.TabIndex = 13
        '
        'txtUCBroadCastReceiveIP
        '
        Me.txtUCBroadCastReceiveIP.BackColor = System.Drawing.Color.White
        Me.txtUCBroadCastReceiveIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCBroadCastReceiveIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCBroadCastReceiveIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCBroadCastReceiveIP.Location = New System.Drawing.Point(152, 149)
        Me.txtUCBroadCastReceiveIP.Name = "txtUCBroadCastReceiveIP"
        Me.txtUCBroadCastReceiveIP.Size = New System.Drawing.Size(120, 20)
        Me.txtUCBroadCastReceiveIP.TabIndex = 10
        '
        'txtUCBroadcastKeepAliveTime
        '
        Me.txtUCBroadcastKeepAliveTime.BackColor = System.Drawing.Color.White
        Me.txtUCBroadcastKeepAliveTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCBroadcastKeepAliveTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCBroadcastKeepAliveTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCBroadcastKeepAliveTime.Location = New System.Drawing.Point(152, 200)
        Me.txtUCBroadcastKeepAliveTime.Name = "txtUCBroadcastKeepAliveTime"
        Me.txtUCBroadcastKeepAliveTime.Size = New System.Drawing.Size(120, 20)
        Me.txtUCBroadcastKeepAliveTime.TabIndex = 15
        '
        'txtUCBroadCastReceivePort
        '
        Me.txtUCBroadCastReceivePort.BackColor = System.Drawing.Color.White
        Me.txtUCBroadCastReceivePort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCBroadCastReceivePort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCBroadCastReceivePort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCBroadCastReceivePort.Location = New System.Drawing.Point(264, 149)
        Me.txtUCBroadCastReceivePort.Name = "txtUCBroadCastReceivePort"
        Me.txtUCBroadCastReceivePort.Size = New System.Drawing.Size(48, 20)
        Me.txtUCBroadCastReceivePort.TabIndex = 11
        '
        'txtUCFTPServerIP
        '
        Me.txtUCFTPServerIP.BackColor = System.Drawing.Color.White
        Me.txtUCFTPServerIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCFTPServerIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCFTPServerIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCFTPServerIP.Location = New System.Drawing.Point(128, 16)
        Me.txtUCFTPServerIP.Name = "txtUCFTPServerIP"
        Me.txtUCFTPServerIP.Size = New System.Drawing.Size(120, 20)
        Me.txtUCFTPServerIP.TabIndex = 1
        '
        'txtUCFTPUserName
        '
        Me.txtUCFTPUserName.BackColor = System.Drawing.Color.White
        Me.txtUCFTPUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCFTPUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCFTPUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCFTPUserName.Location = New System.Drawing.Point(362, 16)
        Me.txtUCFTPUserName.Name = "txtUCFTPUserName"
        Me.txtUCFTPUserName.Size = New System.Drawing.Size(104, 20)
        Me.txtUCFTPUserName.TabIndex = 3
        '
        'txtUCFTPPath
        '
        Me.txtUCFTPPath.BackColor = System.Drawing.Color.White
        Me.txtUCFTPPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCFTPPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCFTPPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCFTPPath.Location = New System.Drawing.Point(362, 43)
        Me.txtUCFTPPath.Name = "txtUCFTPPath"
        Me.txtUCFTPPath.Size = New System.Drawing.Size(104, 20)
        Me.txtUCFTPPath.TabIndex = 7
        '
        'txtUCFTPPassword
        '
        Me.txtUCFTPPassword.BackColor = System.Drawing.Color.White
        Me.txtUCFTPPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCFTPPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCFTPPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCFTPPassword.Location = New System.Drawing.Point(128, 43)
        Me.txtUCFTPPassword.Name = "txtUCFTPPassword"
        Me.txtUCFTPPassword.PasswordChar = "*"c
        Me.txtUCFTPPassword.Size = New System.Drawing.Size(120, 20)
        Me.txtUCFTPPassword.TabIndex = 5
        '
        'txtUCHttpDownloadURL
        '
        Me.txtUCHttpDownloadURL.BackColor = System.Drawing.Color.White
        Me.txtUCHttpDownloadURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCHttpDownloadURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCHttpDownloadURL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCHttpDownloadURL.Location = New System.Drawing.Point(128, 16)
        Me.txtUCHttpDownloadURL.Name = "txtUCHttpDownloadURL"
        Me.txtUCHttpDownloadURL.Size = New System.Drawing.Size(184, 20)
        Me.txtUCHttpDownloadURL.TabIndex = 1
        '
        'grpFTP
        '
        Me.grpFTP.BackColor = System.Drawing.SystemColors.Window
        Me.grpFTP.Controls.Add(Me.Label3)
        Me.grpFTP.Controls.Add(Me.txtUCFTPServerIP)
        Me.grpFTP.Controls.Add(Me.Label4)
        Me.grpFTP.Controls.Add(Me.txtUCFTPPassword)
        Me.grpFTP.Controls.Add(Me.Label5)
        Me.grpFTP.Controls.Add(Me.txtUCFTPUserName)
        Me.grpFTP.Controls.Add(Me.lblFTPPath)
        Me.grpFTP.Controls.Add(Me.txtUCFTPPath)
        Me.grpFTP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpFTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFTP.Location = New System.Drawing.Point(8, 222)
        Me.grpFTP.Name = "grpFTP"
        Me.grpFTP.Size = New System.Drawing.Size(480, 70)
        Me.grpFTP.SkipBackColorOverride = False
        Me.grpFTP.SkipFontOverride = True
        Me.grpFTP.SkipForeColorOverride = False
        Me.grpFTP.TabIndex = 17
        Me.grpFTP.TabStop = False
        Me.grpFTP.Text = "FTP"
        '
        'grpHTTP
        '
        Me.grpHTTP.BackColor = System.Drawing.SystemColors.Window
        Me.grpHTTP.Controls.Add(Me.Label6)
        Me.grpHTTP.Controls.Add(Me.txtUCHttpDownloadURL)
        Me.grpHTTP.Controls.Add(Me.chkUCHTTPCompressed)
        Me.grpHTTP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpHTTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpHTTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpHTTP.Location = New System.Drawing.Point(8, 293)
        Me.grpHTTP.Name = "grpHTTP"
        Me.grpHTTP.Size = New System.Drawing.Size(480, 45)
        Me.grpHTTP.SkipBackColorOverride = False
        Me.grpHTTP.SkipFontOverride = True
        Me.grpHTTP.SkipForeColorOverride = False
        Me.grpHTTP.TabIndex = 18
        Me.grpHTTP.TabStop = False
        Me.grpHTTP.Text = "HTTP"
        '
        'cboUCBroadcastMode
        '
        Me.cboUCBroadcastMode.BackColor = System.Drawing.Color.White
        Me.cboUCBroadcastMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUCBroadcastMode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUCBroadcastMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUCBroadcastMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUCBroadcastMode.IS_ReadOnly = False
        Me.cboUCBroadcastMode.Location = New System.Drawing.Point(152, 96)
        Me.cboUCBroadcastMode.Name = "cboUCBroadcastMode"
        Me.cboUCBroadcastMode.Size = New System.Drawing.Size(104, 21)
        Me.cboUCBroadcastMode.TabIndex = 6
        '
        'txtUCId
        '
        Me.txtUCId.BackColor = System.Drawing.Color.White
        Me.txtUCId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCId.Location = New System.Drawing.Point(376, 88)
        Me.txtUCId.Name = "txtUCId"
        Me.txtUCId.Size = New System.Drawing.Size(64, 20)
        Me.txtUCId.TabIndex = 109
        Me.txtUCId.Visible = False
        '
        'txtUCROWSTATE
        '
        Me.txtUCROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtUCROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCROWSTATE.Location = New System.Drawing.Point(376, 112)
        Me.txtUCROWSTATE.Name = "txtUCROWSTATE"
        Me.txtUCROWSTATE.Size = New System.Drawing.Size(64, 20)
        Me.txtUCROWSTATE.TabIndex = 110
        Me.txtUCROWSTATE.Visible = False
        '
        'chkUCSocketCompressed
        '
        Me.chkUCSocketCompressed.BackColor = System.Drawing.SystemColors.Window
        Me.chkUCSocketCompressed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUCSocketCompressed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCSocketCompressed.Location = New System.Drawing.Point(344, 200)
        Me.chkUCSocketCompressed.Name = "chkUCSocketCompressed"
        Me.chkUCSocketCompressed.Size = New System.Drawing.Size(128, 16)
        Me.chkUCSocketCompressed.SkipBackColorOverride = False
        Me.chkUCSocketCompressed.SkipFontOverride = True
        Me.chkUCSocketCompressed.SkipForeColorOverride = False
        Me.chkUCSocketCompressed.TabIndex = 16
        Me.chkUCSocketCompressed.Text = "Socket Compressed"
        Me.chkUCSocketCompressed.UseVisualStyleBackColor = False
        '
        'UserConfigurationDetails
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.chkUCSocketCompressed)
        Me.Controls.Add(Me.txtUCROWSTATE)
        Me.Controls.Add(Me.txtUCId)
        Me.Controls.Add(Me.cboUCBroadcastMode)
        Me.Controls.Add(Me.grpHTTP)
        Me.Controls.Add(Me.grpFTP)
        Me.Controls.Add(Me.txtUCBroadCastReceivePort)
        Me.Controls.Add(Me.txtUCBroadcastKeepAliveTime)
        Me.Controls.Add(Me.txtUCBroadCastReceiveIP)
        Me.Controls.Add(Me.txtUCJSPBroadcastServerIP)
        Me.Controls.Add(Me.txtUCBroadCastIP)
        Me.Controls.Add(Me.txtUCInteractiveIP)
        Me.Controls.Add(Me.txtUCServerURL)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmpLabel3)
        Me.Controls.Add(Me.cboUserProfileLevel)
        Me.Controls.Add(Me.lblLevel)
        Me.Controls.Add(Me.chkUCNSETicker)
        Me.Controls.Add(Me.chkUCBSETicker)
        Me.Controls.Add(Me.grpCharts)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblApplicationServer)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkUCShowCharts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtUCTokensPerMarketWatch)
        Me.Controls.Add(Me.txtUCMaximumMarketWatch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pnlBackOfficeID)
        Me.Controls.Add(Me.pnlProfile)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "UserConfigurationDetails"
        Me.Size = New System.Drawing.Size(504, 496)
        Me.grpCharts.ResumeLayout(False)
        Me.grpCharts.PerformLayout()
        Me.pnlBackOfficeID.ResumeLayout(False)
        Me.pnlBackOfficeID.PerformLayout()
        Me.pnlProfile.ResumeLayout(False)
        Me.pnlProfile.PerformLayout()
        Me.grpFTP.ResumeLayout(False)
        Me.grpFTP.PerformLayout()
        Me.grpHTTP.ResumeLayout(False)
        Me.grpHTTP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
