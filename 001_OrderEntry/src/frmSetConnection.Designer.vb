Partial Class frmSetConnection

    'Required by the Windows Form Designer
    Private components As ComponentModel.IContainer
    Friend WithEvents grpInteractiveSettings As GUI.cmpGroupBox
    Friend WithEvents grpBroadcastSettings As GUI.cmpGroupBox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents grpConnectionType As GUI.cmpGroupBox
    Friend WithEvents optVSAT As GUI.cmpRadioButton
    Friend WithEvents optLeasedLine As GUI.cmpRadioButton
    Friend WithEvents optDialUp As GUI.cmpRadioButton
    Friend WithEvents optLocalLAN As GUI.cmpRadioButton
    Friend WithEvents txtInteractiveIP1 As GUI.cmpTextbox
    Friend WithEvents txtReceiveIP1 As GUI.cmpTextbox
    Friend WithEvents txtServerIP1 As GUI.cmpTextbox
    Friend WithEvents grpForLocalLAN As GUI.cmpGroupBox
    Friend WithEvents optUDP As GUI.cmpRadioButton
    Friend WithEvents optMulticast As GUI.cmpRadioButton
    Friend WithEvents grpMainServerSettings As GUI.cmpGroupBox
    Friend WithEvents txtMainServerIP1 As GUI.cmpTextbox
    Friend WithEvents grpProxyServerSettings As GUI.cmpGroupBox
    Friend WithEvents txtProxyServerIP4 As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP3 As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP2 As GUI.cmpTextbox
    Friend WithEvents txtProxyServerPort As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP1 As GUI.cmpTextbox
    Friend WithEvents txtProxyUser As GUI.cmpTextbox
    Friend WithEvents txtProxyPassword As GUI.cmpTextbox
    Friend WithEvents txtFTPPassword As GUI.cmpTextbox
    Friend WithEvents txtFTPUserName As GUI.cmpTextbox
    Friend WithEvents lblFTPPassword As GUI.cmpLabel
    Friend WithEvents lblFTPUserName As GUI.cmpLabel
    Friend WithEvents lblFTPServer As GUI.cmpLabel
    Friend WithEvents grpFTPSettings As GUI.cmpGroupBox
    Friend WithEvents grpLockDownSettings As GUI.cmpGroupBox
    Friend WithEvents txtLockDownTime As GUI.cmpTextbox
    Friend WithEvents lblLockDownTime As GUI.cmpLabel
    Friend WithEvents lblInteractiveIp As GUI.cmpLabel
    Friend WithEvents lblBroadServerIP As GUI.cmpLabel
    Friend WithEvents lblMainIP As GUI.cmpLabel
    Friend WithEvents lblProxyPassword As GUI.cmpLabel
    Friend WithEvents lblProxyUser As GUI.cmpLabel
    Friend WithEvents lblProxyPort As GUI.cmpLabel
    Friend WithEvents lblProxyServer As GUI.cmpLabel
    Friend WithEvents lblBroadRecieveIP As GUI.cmpLabel
    Friend WithEvents lblHTTPTimeOut As GUI.cmpLabel
    Friend WithEvents txtHTTPTimeOut As GUI.cmpTextbox
    Friend WithEvents chkHTTPCompression As System.Windows.Forms.CheckBox
    Friend WithEvents chkCombinedMBP As System.Windows.Forms.CheckBox
    Friend WithEvents cboSocketCompression As GUI.cmpCombobox
    Friend WithEvents lblSocketCompression As System.Windows.Forms.Label
    Friend WithEvents btnOpenSortIPs As GUI.cmpButton
    Friend WithEvents txtFTPServerIp As GUI.cmpTextbox

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Me.grpInteractiveSettings = New GUI.cmpGroupBox(components)
        Me.txtInteractiveIP1 = New GUI.cmpTextbox(components)
        Me.lblInteractiveIp = New GUI.cmpLabel(components)
        Me.grpBroadcastSettings = New GUI.cmpGroupBox(components)
        Me.grpForLocalLAN = New GUI.cmpGroupBox(components)
        Me.optUDP = New GUI.cmpRadioButton(components)
        Me.optMulticast = New GUI.cmpRadioButton(components)
        Me.grpConnectionType = New GUI.cmpGroupBox(components)
        Me.optLocalLAN = New GUI.cmpRadioButton(components)
        Me.optDialUp = New GUI.cmpRadioButton(components)
        Me.optLeasedLine = New GUI.cmpRadioButton(components)
        Me.optVSAT = New GUI.cmpRadioButton(components)
        Me.txtReceiveIP1 = New GUI.cmpTextbox(components)
        Me.lblBroadRecieveIP = New GUI.cmpLabel(components)
        Me.txtServerIP1 = New GUI.cmpTextbox(components)
        Me.lblBroadServerIP = New GUI.cmpLabel(components)
        Me.btnCancel = New GUI.cmpButton(components)
        Me.btnSave = New GUI.cmpButton(components)
        Me.grpMainServerSettings = New GUI.cmpGroupBox(components)
        Me.txtMainServerIP1 = New GUI.cmpTextbox(components)
        Me.lblMainIP = New GUI.cmpLabel(components)
        Me.grpProxyServerSettings = New GUI.cmpGroupBox(components)
        Me.txtProxyPassword = New GUI.cmpTextbox(components)
        Me.txtProxyUser = New GUI.cmpTextbox(components)
        Me.lblProxyPassword = New GUI.cmpLabel(components)
        Me.lblProxyUser = New GUI.cmpLabel(components)
        Me.txtProxyServerIP4 = New GUI.cmpTextbox(components)
        Me.txtProxyServerIP3 = New GUI.cmpTextbox(components)
        Me.txtProxyServerIP2 = New GUI.cmpTextbox(components)
        Me.txtProxyServerPort = New GUI.cmpTextbox(components)
        Me.txtProxyServerIP1 = New GUI.cmpTextbox(components)
        Me.lblProxyPort = New GUI.cmpLabel(components)
        Me.lblProxyServer = New GUI.cmpLabel(components)
        Me.grpFTPSettings = New GUI.cmpGroupBox(components)
        Me.txtFTPPassword = New GUI.cmpTextbox(components)
        Me.txtFTPUserName = New GUI.cmpTextbox(components)
        Me.lblFTPPassword = New GUI.cmpLabel(components)
        Me.lblFTPUserName = New GUI.cmpLabel(components)
        Me.txtFTPServerIp = New GUI.cmpTextbox(components)
        Me.lblFTPServer = New GUI.cmpLabel(components)
        Me.grpLockDownSettings = New GUI.cmpGroupBox(components)
        Me.txtLockDownTime = New GUI.cmpTextbox(components)
        Me.lblLockDownTime = New GUI.cmpLabel(components)
        Me.lblHTTPTimeOut = New GUI.cmpLabel(components)
        Me.txtHTTPTimeOut = New GUI.cmpTextbox(components)
        Me.chkHTTPCompression = New System.Windows.Forms.CheckBox()
        Me.chkCombinedMBP = New System.Windows.Forms.CheckBox()
        Me.cboSocketCompression = New GUI.cmpCombobox(components)
        Me.lblSocketCompression = New System.Windows.Forms.Label()
        Me.btnOpenSortIPs = New GUI.cmpButton(components)
        Me.grpInteractiveSettings.SuspendLayout()
        Me.grpBroadcastSettings.SuspendLayout()
        Me.grpForLocalLAN.SuspendLayout()
        Me.grpConnectionType.SuspendLayout()
        Me.grpMainServerSettings.SuspendLayout()
        Me.grpProxyServerSettings.SuspendLayout()
        Me.grpFTPSettings.SuspendLayout()
        Me.grpLockDownSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 484)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(450, 22)
        '
        'grpInteractiveSettings
        '
        Me.grpInteractiveSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpInteractiveSettings.Controls.Add(Me.txtInteractiveIP1)
        Me.grpInteractiveSettings.Controls.Add(Me.lblInteractiveIp)
        Me.grpInteractiveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpInteractiveSettings.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpInteractiveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpInteractiveSettings.Location = New System.Drawing.Point(8, 132)
        Me.grpInteractiveSettings.Name = "grpInteractiveSettings"
        Me.grpInteractiveSettings.Size = New System.Drawing.Size(320, 44)
        Me.grpInteractiveSettings.SkipBackColorOverride = False
        Me.grpInteractiveSettings.SkipFontOverride = False
        Me.grpInteractiveSettings.SkipForeColorOverride = False
        Me.grpInteractiveSettings.TabIndex = 2
        Me.grpInteractiveSettings.TabStop = False
        Me.grpInteractiveSettings.Text = "Interactive Settings"
        '
        'txtInteractiveIP1
        '
        Me.txtInteractiveIP1.BackColor = System.Drawing.Color.White
        Me.txtInteractiveIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInteractiveIP1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtInteractiveIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInteractiveIP1.Location = New System.Drawing.Point(80, 17)
        Me.txtInteractiveIP1.Name = "txtInteractiveIP1"
        Me.txtInteractiveIP1.Size = New System.Drawing.Size(224, 20)
        Me.txtInteractiveIP1.TabIndex = 1
        Me.txtInteractiveIP1.Text = ""
        '
        'lblInteractiveIp
        '
        Me.lblInteractiveIp.AutoSize = True
        Me.lblInteractiveIp.BackColor = System.Drawing.SystemColors.Control
        Me.lblInteractiveIp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInteractiveIp.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblInteractiveIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInteractiveIp.Location = New System.Drawing.Point(8, 17)
        Me.lblInteractiveIp.Name = "lblInteractiveIp"
        Me.lblInteractiveIp.Size = New System.Drawing.Size(59, 16)
        Me.lblInteractiveIp.SkipBackColorOverride = False
        Me.lblInteractiveIp.SkipFontOverride = False
        Me.lblInteractiveIp.SkipForeColorOverride = False
        Me.lblInteractiveIp.TabIndex = 0
        Me.lblInteractiveIp.Text = "Server IP:"
        '
        'grpBroadcastSettings
        '
        Me.grpBroadcastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpBroadcastSettings.Controls.Add(Me.grpForLocalLAN)
        Me.grpBroadcastSettings.Controls.Add(Me.grpConnectionType)
        Me.grpBroadcastSettings.Controls.Add(Me.txtReceiveIP1)
        Me.grpBroadcastSettings.Controls.Add(Me.lblBroadRecieveIP)
        Me.grpBroadcastSettings.Controls.Add(Me.txtServerIP1)
        Me.grpBroadcastSettings.Controls.Add(Me.lblBroadServerIP)
        Me.grpBroadcastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBroadcastSettings.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpBroadcastSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBroadcastSettings.Location = New System.Drawing.Point(8, 178)
        Me.grpBroadcastSettings.Name = "grpBroadcastSettings"
        Me.grpBroadcastSettings.Size = New System.Drawing.Size(440, 110)
        Me.grpBroadcastSettings.SkipBackColorOverride = False
        Me.grpBroadcastSettings.SkipFontOverride = False
        Me.grpBroadcastSettings.SkipForeColorOverride = False
        Me.grpBroadcastSettings.TabIndex = 3
        Me.grpBroadcastSettings.TabStop = False
        Me.grpBroadcastSettings.Text = "Broadcast Settings"
        '
        'grpForLocalLAN
        '
        Me.grpForLocalLAN.BackColor = System.Drawing.SystemColors.Control
        Me.grpForLocalLAN.Controls.Add(Me.optUDP)
        Me.grpForLocalLAN.Controls.Add(Me.optMulticast)
        Me.grpForLocalLAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpForLocalLAN.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpForLocalLAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpForLocalLAN.Location = New System.Drawing.Point(304, 15)
        Me.grpForLocalLAN.Name = "grpForLocalLAN"
        Me.grpForLocalLAN.Size = New System.Drawing.Size(132, 35)
        Me.grpForLocalLAN.SkipBackColorOverride = False
        Me.grpForLocalLAN.SkipFontOverride = False
        Me.grpForLocalLAN.SkipForeColorOverride = False
        Me.grpForLocalLAN.TabIndex = 27
        Me.grpForLocalLAN.TabStop = False
        Me.grpForLocalLAN.Text = "For Local LAN"
        '
        'optUDP
        '
        Me.optUDP.BackColor = System.Drawing.SystemColors.Control
        Me.optUDP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.optUDP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUDP.Location = New System.Drawing.Point(8, 16)
        Me.optUDP.Name = "optUDP"
        Me.optUDP.Size = New System.Drawing.Size(48, 16)
        Me.optUDP.SkipBackColorOverride = False
        Me.optUDP.SkipFontOverride = False
        Me.optUDP.SkipForeColorOverride = False
        Me.optUDP.TabIndex = 0
        Me.optUDP.TabStop = True
        Me.optUDP.Text = "UDP"
        '
        'optMulticast
        '
        Me.optMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.optMulticast.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.optMulticast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMulticast.Location = New System.Drawing.Point(56, 16)
        Me.optMulticast.Name = "optMulticast"
        Me.optMulticast.Size = New System.Drawing.Size(72, 16)
        Me.optMulticast.SkipBackColorOverride = False
        Me.optMulticast.SkipFontOverride = False
        Me.optMulticast.SkipForeColorOverride = False
        Me.optMulticast.TabIndex = 1
        Me.optMulticast.TabStop = True
        Me.optMulticast.Text = "TCP"
        '
        'grpConnectionType
        '
        Me.grpConnectionType.BackColor = System.Drawing.SystemColors.Control
        Me.grpConnectionType.Controls.Add(Me.optLocalLAN)
        Me.grpConnectionType.Controls.Add(Me.optDialUp)
        Me.grpConnectionType.Controls.Add(Me.optLeasedLine)
        Me.grpConnectionType.Controls.Add(Me.optVSAT)
        Me.grpConnectionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpConnectionType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpConnectionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpConnectionType.Location = New System.Drawing.Point(6, 15)
        Me.grpConnectionType.Name = "grpConnectionType"
        Me.grpConnectionType.Size = New System.Drawing.Size(296, 35)
        Me.grpConnectionType.SkipBackColorOverride = False
        Me.grpConnectionType.SkipFontOverride = False
        Me.grpConnectionType.SkipForeColorOverride = False
        Me.grpConnectionType.TabIndex = 22
        Me.grpConnectionType.TabStop = False
        Me.grpConnectionType.Text = "Connection Type"
        '
        'optLocalLAN
        '
        Me.optLocalLAN.BackColor = System.Drawing.SystemColors.Control
        Me.optLocalLAN.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.optLocalLAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocalLAN.Location = New System.Drawing.Point(214, 15)
        Me.optLocalLAN.Name = "optLocalLAN"
        Me.optLocalLAN.Size = New System.Drawing.Size(80, 16)
        Me.optLocalLAN.SkipBackColorOverride = False
        Me.optLocalLAN.SkipFontOverride = False
        Me.optLocalLAN.SkipForeColorOverride = False
        Me.optLocalLAN.TabIndex = 3
        Me.optLocalLAN.Text = "Local LAN"
        '
        'optDialUp
        '
        Me.optDialUp.BackColor = System.Drawing.SystemColors.Control
        Me.optDialUp.Checked = True
        Me.optDialUp.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.optDialUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDialUp.Location = New System.Drawing.Point(153, 15)
        Me.optDialUp.Name = "optDialUp"
        Me.optDialUp.Size = New System.Drawing.Size(60, 16)
        Me.optDialUp.SkipBackColorOverride = False
        Me.optDialUp.SkipFontOverride = False
        Me.optDialUp.SkipForeColorOverride = False
        Me.optDialUp.TabIndex = 2
        Me.optDialUp.TabStop = True
        Me.optDialUp.Text = "Dial Up"
        '
        'optLeasedLine
        '
        Me.optLeasedLine.BackColor = System.Drawing.SystemColors.Control
        Me.optLeasedLine.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.optLeasedLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLeasedLine.Location = New System.Drawing.Point(65, 15)
        Me.optLeasedLine.Name = "optLeasedLine"
        Me.optLeasedLine.Size = New System.Drawing.Size(85, 16)
        Me.optLeasedLine.SkipBackColorOverride = False
        Me.optLeasedLine.SkipFontOverride = False
        Me.optLeasedLine.SkipForeColorOverride = False
        Me.optLeasedLine.TabIndex = 1
        Me.optLeasedLine.Text = "Leased Line"
        '
        'optVSAT
        '
        Me.optVSAT.BackColor = System.Drawing.SystemColors.Control
        Me.optVSAT.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.optVSAT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVSAT.Location = New System.Drawing.Point(8, 15)
        Me.optVSAT.Name = "optVSAT"
        Me.optVSAT.Size = New System.Drawing.Size(56, 16)
        Me.optVSAT.SkipBackColorOverride = False
        Me.optVSAT.SkipFontOverride = False
        Me.optVSAT.SkipForeColorOverride = False
        Me.optVSAT.TabIndex = 0
        Me.optVSAT.Text = "VSAT"
        '
        'txtReceiveIP1
        '
        Me.txtReceiveIP1.BackColor = System.Drawing.Color.White
        Me.txtReceiveIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReceiveIP1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtReceiveIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtReceiveIP1.Location = New System.Drawing.Point(112, 80)
        Me.txtReceiveIP1.Name = "txtReceiveIP1"
        Me.txtReceiveIP1.Size = New System.Drawing.Size(200, 20)
        Me.txtReceiveIP1.TabIndex = 1
        Me.txtReceiveIP1.Text = ""
        '
        'lblBroadRecieveIP
        '
        Me.lblBroadRecieveIP.AutoSize = True
        Me.lblBroadRecieveIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblBroadRecieveIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBroadRecieveIP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblBroadRecieveIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBroadRecieveIP.Location = New System.Drawing.Point(8, 80)
        Me.lblBroadRecieveIP.Name = "lblBroadRecieveIP"
        Me.lblBroadRecieveIP.Size = New System.Drawing.Size(103, 16)
        Me.lblBroadRecieveIP.SkipBackColorOverride = False
        Me.lblBroadRecieveIP.SkipFontOverride = False
        Me.lblBroadRecieveIP.SkipForeColorOverride = False
        Me.lblBroadRecieveIP.TabIndex = 12
        Me.lblBroadRecieveIP.Text = "Receive IP Address:"
        '
        'txtServerIP1
        '
        Me.txtServerIP1.BackColor = System.Drawing.Color.White
        Me.txtServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServerIP1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtServerIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtServerIP1.Location = New System.Drawing.Point(112, 56)
        Me.txtServerIP1.Name = "txtServerIP1"
        Me.txtServerIP1.Size = New System.Drawing.Size(200, 20)
        Me.txtServerIP1.TabIndex = 0
        Me.txtServerIP1.Text = ""
        '
        'lblBroadServerIP
        '
        Me.lblBroadServerIP.AutoSize = True
        Me.lblBroadServerIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblBroadServerIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBroadServerIP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblBroadServerIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBroadServerIP.Location = New System.Drawing.Point(8, 56)
        Me.lblBroadServerIP.Name = "lblBroadServerIP"
        Me.lblBroadServerIP.Size = New System.Drawing.Size(96, 16)
        Me.lblBroadServerIP.SkipBackColorOverride = False
        Me.lblBroadServerIP.SkipFontOverride = False
        Me.lblBroadServerIP.SkipForeColorOverride = False
        Me.lblBroadServerIP.TabIndex = 4
        Me.lblBroadServerIP.Text = "Server IP:"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(372, 424)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(288, 424)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 20)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        '
        'grpMainServerSettings
        '
        Me.grpMainServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpMainServerSettings.Controls.Add(Me.txtMainServerIP1)
        Me.grpMainServerSettings.Controls.Add(Me.lblMainIP)
        Me.grpMainServerSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMainServerSettings.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpMainServerSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMainServerSettings.Location = New System.Drawing.Point(8, 22)
        Me.grpMainServerSettings.Name = "grpMainServerSettings"
        Me.grpMainServerSettings.Size = New System.Drawing.Size(320, 42)
        Me.grpMainServerSettings.SkipBackColorOverride = False
        Me.grpMainServerSettings.SkipFontOverride = False
        Me.grpMainServerSettings.SkipForeColorOverride = False
        Me.grpMainServerSettings.TabIndex = 0
        Me.grpMainServerSettings.TabStop = False
        Me.grpMainServerSettings.Text = "Main Server Settings"
        '
        'txtMainServerIP1
        '
        Me.txtMainServerIP1.BackColor = System.Drawing.Color.White
        Me.txtMainServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMainServerIP1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtMainServerIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMainServerIP1.Location = New System.Drawing.Point(80, 15)
        Me.txtMainServerIP1.Name = "txtMainServerIP1"
        Me.txtMainServerIP1.Size = New System.Drawing.Size(224, 20)
        Me.txtMainServerIP1.TabIndex = 0
        Me.txtMainServerIP1.Text = ""
        '
        'lblMainIP
        '
        Me.lblMainIP.AutoSize = True
        Me.lblMainIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMainIP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblMainIP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMainIP.Location = New System.Drawing.Point(8, 15)
        Me.lblMainIP.Name = "lblMainIP"
        Me.lblMainIP.Size = New System.Drawing.Size(59, 16)
        Me.lblMainIP.SkipBackColorOverride = False
        Me.lblMainIP.SkipFontOverride = False
        Me.lblMainIP.SkipForeColorOverride = False
        Me.lblMainIP.TabIndex = 0
        Me.lblMainIP.Text = "Server IP:"
        '
        'grpProxyServerSettings
        '
        Me.grpProxyServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyPassword)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyUser)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyPassword)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyUser)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP4)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP3)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP2)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerPort)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP1)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyPort)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyServer)
        Me.grpProxyServerSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpProxyServerSettings.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpProxyServerSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpProxyServerSettings.Location = New System.Drawing.Point(8, 64)
        Me.grpProxyServerSettings.Name = "grpProxyServerSettings"
        Me.grpProxyServerSettings.Size = New System.Drawing.Size(320, 68)
        Me.grpProxyServerSettings.SkipBackColorOverride = False
        Me.grpProxyServerSettings.SkipFontOverride = False
        Me.grpProxyServerSettings.SkipForeColorOverride = False
        Me.grpProxyServerSettings.TabIndex = 1
        Me.grpProxyServerSettings.TabStop = False
        Me.grpProxyServerSettings.Text = "Proxy Server Settings"
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.BackColor = System.Drawing.Color.White
        Me.txtProxyPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyPassword.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyPassword.Location = New System.Drawing.Point(224, 41)
        Me.txtProxyPassword.MaxLength = 16
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtProxyPassword.Size = New System.Drawing.Size(88, 20)
        Me.txtProxyPassword.TabIndex = 7
        Me.txtProxyPassword.Text = ""
        '
        'txtProxyUser
        '
        Me.txtProxyUser.BackColor = System.Drawing.Color.White
        Me.txtProxyUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyUser.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyUser.Location = New System.Drawing.Point(80, 41)
        Me.txtProxyUser.MaxLength = 16
        Me.txtProxyUser.Name = "txtProxyUser"
        Me.txtProxyUser.Size = New System.Drawing.Size(72, 20)
        Me.txtProxyUser.TabIndex = 6
        Me.txtProxyUser.Text = ""
        '
        'lblProxyPassword
        '
        Me.lblProxyPassword.AutoSize = True
        Me.lblProxyPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyPassword.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProxyPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyPassword.Location = New System.Drawing.Point(160, 41)
        Me.lblProxyPassword.Name = "lblProxyPassword"
        Me.lblProxyPassword.Size = New System.Drawing.Size(54, 16)
        Me.lblProxyPassword.SkipBackColorOverride = False
        Me.lblProxyPassword.SkipFontOverride = False
        Me.lblProxyPassword.SkipForeColorOverride = False
        Me.lblProxyPassword.TabIndex = 8
        Me.lblProxyPassword.Text = "Pass:"
        '
        'lblProxyUser
        '
        Me.lblProxyUser.AutoSize = True
        Me.lblProxyUser.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyUser.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProxyUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyUser.Location = New System.Drawing.Point(8, 41)
        Me.lblProxyUser.Name = "lblProxyUser"
        Me.lblProxyUser.Size = New System.Drawing.Size(28, 16)
        Me.lblProxyUser.SkipBackColorOverride = False
        Me.lblProxyUser.SkipFontOverride = False
        Me.lblProxyUser.SkipForeColorOverride = False
        Me.lblProxyUser.TabIndex = 7
        Me.lblProxyUser.Text = "User:"
        '
        'txtProxyServerIP4
        '
        Me.txtProxyServerIP4.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyServerIP4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP4.Location = New System.Drawing.Point(176, 18)
        Me.txtProxyServerIP4.MaxLength = 3
        Me.txtProxyServerIP4.Name = "txtProxyServerIP4"
        Me.txtProxyServerIP4.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP4.TabIndex = 3
        Me.txtProxyServerIP4.Text = ""
        '
        'txtProxyServerIP3
        '
        Me.txtProxyServerIP3.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyServerIP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP3.Location = New System.Drawing.Point(144, 18)
        Me.txtProxyServerIP3.MaxLength = 3
        Me.txtProxyServerIP3.Name = "txtProxyServerIP3"
        Me.txtProxyServerIP3.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP3.TabIndex = 2
        Me.txtProxyServerIP3.Text = ""
        '
        'txtProxyServerIP2
        '
        Me.txtProxyServerIP2.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyServerIP2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP2.Location = New System.Drawing.Point(112, 18)
        Me.txtProxyServerIP2.MaxLength = 3
        Me.txtProxyServerIP2.Name = "txtProxyServerIP2"
        Me.txtProxyServerIP2.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP2.TabIndex = 1
        Me.txtProxyServerIP2.Text = ""
        '
        'txtProxyServerPort
        '
        Me.txtProxyServerPort.BackColor = System.Drawing.Color.White
        Me.txtProxyServerPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerPort.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyServerPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerPort.Location = New System.Drawing.Point(264, 18)
        Me.txtProxyServerPort.MaxLength = 5
        Me.txtProxyServerPort.Name = "txtProxyServerPort"
        Me.txtProxyServerPort.Size = New System.Drawing.Size(48, 20)
        Me.txtProxyServerPort.TabIndex = 5
        Me.txtProxyServerPort.Text = ""
        '
        'txtProxyServerIP1
        '
        Me.txtProxyServerIP1.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProxyServerIP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProxyServerIP1.Location = New System.Drawing.Point(80, 18)
        Me.txtProxyServerIP1.MaxLength = 3
        Me.txtProxyServerIP1.Name = "txtProxyServerIP1"
        Me.txtProxyServerIP1.Size = New System.Drawing.Size(32, 20)
        Me.txtProxyServerIP1.TabIndex = 0
        Me.txtProxyServerIP1.Text = ""
        '
        'lblProxyPort
        '
        Me.lblProxyPort.AutoSize = True
        Me.lblProxyPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyPort.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProxyPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyPort.Location = New System.Drawing.Point(224, 18)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.Size = New System.Drawing.Size(25, 16)
        Me.lblProxyPort.SkipBackColorOverride = False
        Me.lblProxyPort.SkipFontOverride = False
        Me.lblProxyPort.SkipForeColorOverride = False
        Me.lblProxyPort.TabIndex = 4
        Me.lblProxyPort.Text = "Port:"
        '
        'lblProxyServer
        '
        Me.lblProxyServer.AutoSize = True
        Me.lblProxyServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyServer.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProxyServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxyServer.Location = New System.Drawing.Point(8, 18)
        Me.lblProxyServer.Name = "lblProxyServer"
        Me.lblProxyServer.Size = New System.Drawing.Size(59, 16)
        Me.lblProxyServer.SkipBackColorOverride = False
        Me.lblProxyServer.SkipFontOverride = False
        Me.lblProxyServer.SkipForeColorOverride = False
        Me.lblProxyServer.TabIndex = 0
        Me.lblProxyServer.Text = "Server IP:"
        '
        'grpFTPSettings
        '
        Me.grpFTPSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpFTPSettings.Controls.Add(Me.txtFTPPassword)
        Me.grpFTPSettings.Controls.Add(Me.txtFTPUserName)
        Me.grpFTPSettings.Controls.Add(Me.lblFTPPassword)
        Me.grpFTPSettings.Controls.Add(Me.lblFTPUserName)
        Me.grpFTPSettings.Controls.Add(Me.txtFTPServerIp)
        Me.grpFTPSettings.Controls.Add(Me.lblFTPServer)
        Me.grpFTPSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFTPSettings.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpFTPSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpFTPSettings.Location = New System.Drawing.Point(8, 288)
        Me.grpFTPSettings.Name = "grpFTPSettings"
        Me.grpFTPSettings.Size = New System.Drawing.Size(392, 65)
        Me.grpFTPSettings.SkipBackColorOverride = False
        Me.grpFTPSettings.SkipFontOverride = False
        Me.grpFTPSettings.SkipForeColorOverride = False
        Me.grpFTPSettings.TabIndex = 4
        Me.grpFTPSettings.TabStop = False
        Me.grpFTPSettings.Text = "FTP Settings"
        '
        'txtFTPPassword
        '
        Me.txtFTPPassword.BackColor = System.Drawing.Color.White
        Me.txtFTPPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTPPassword.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtFTPPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFTPPassword.Location = New System.Drawing.Point(232, 39)
        Me.txtFTPPassword.MaxLength = 16
        Me.txtFTPPassword.Name = "txtFTPPassword"
        Me.txtFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFTPPassword.Size = New System.Drawing.Size(88, 20)
        Me.txtFTPPassword.TabIndex = 2
        Me.txtFTPPassword.Text = ""
        '
        'txtFTPUserName
        '
        Me.txtFTPUserName.BackColor = System.Drawing.Color.White
        Me.txtFTPUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTPUserName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtFTPUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFTPUserName.Location = New System.Drawing.Point(80, 39)
        Me.txtFTPUserName.MaxLength = 16
        Me.txtFTPUserName.Name = "txtFTPUserName"
        Me.txtFTPUserName.Size = New System.Drawing.Size(80, 20)
        Me.txtFTPUserName.TabIndex = 1
        Me.txtFTPUserName.Text = ""
        '
        'lblFTPPassword
        '
        Me.lblFTPPassword.AutoSize = True
        Me.lblFTPPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblFTPPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPPassword.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblFTPPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPPassword.Location = New System.Drawing.Point(176, 41)
        Me.lblFTPPassword.Name = "lblFTPPassword"
        Me.lblFTPPassword.Size = New System.Drawing.Size(54, 16)
        Me.lblFTPPassword.SkipBackColorOverride = False
        Me.lblFTPPassword.SkipFontOverride = False
        Me.lblFTPPassword.SkipForeColorOverride = False
        Me.lblFTPPassword.TabIndex = 8
        Me.lblFTPPassword.Text = "Pass:"
        '
        'lblFTPUserName
        '
        Me.lblFTPUserName.AutoSize = True
        Me.lblFTPUserName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFTPUserName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPUserName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblFTPUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPUserName.Location = New System.Drawing.Point(8, 41)
        Me.lblFTPUserName.Name = "lblFTPUserName"
        Me.lblFTPUserName.Size = New System.Drawing.Size(58, 16)
        Me.lblFTPUserName.SkipBackColorOverride = False
        Me.lblFTPUserName.SkipFontOverride = False
        Me.lblFTPUserName.SkipForeColorOverride = False
        Me.lblFTPUserName.TabIndex = 7
        Me.lblFTPUserName.Text = "User:"
        '
        'txtFTPServerIp
        '
        Me.txtFTPServerIp.BackColor = System.Drawing.Color.White
        Me.txtFTPServerIp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFTPServerIp.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtFTPServerIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFTPServerIp.Location = New System.Drawing.Point(80, 16)
        Me.txtFTPServerIp.MaxLength = 20
        Me.txtFTPServerIp.Name = "txtFTPServerIp"
        Me.txtFTPServerIp.Size = New System.Drawing.Size(120, 20)
        Me.txtFTPServerIp.TabIndex = 0
        Me.txtFTPServerIp.Text = ""
        '
        'lblFTPServer
        '
        Me.lblFTPServer.AutoSize = True
        Me.lblFTPServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblFTPServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFTPServer.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblFTPServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFTPServer.Location = New System.Drawing.Point(8, 18)
        Me.lblFTPServer.Name = "lblFTPServer"
        Me.lblFTPServer.Size = New System.Drawing.Size(62, 16)
        Me.lblFTPServer.SkipBackColorOverride = False
        Me.lblFTPServer.SkipFontOverride = False
        Me.lblFTPServer.SkipForeColorOverride = False
        Me.lblFTPServer.TabIndex = 0
        Me.lblFTPServer.Text = "Server IP:"
        '
        'grpLockDownSettings
        '
        Me.grpLockDownSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpLockDownSettings.Controls.Add(Me.txtLockDownTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblLockDownTime)
        Me.grpLockDownSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLockDownSettings.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpLockDownSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpLockDownSettings.Location = New System.Drawing.Point(8, 360)
        Me.grpLockDownSettings.Name = "grpLockDownSettings"
        Me.grpLockDownSettings.Size = New System.Drawing.Size(200, 38)
        Me.grpLockDownSettings.SkipBackColorOverride = False
        Me.grpLockDownSettings.SkipFontOverride = False
        Me.grpLockDownSettings.SkipForeColorOverride = False
        Me.grpLockDownSettings.TabIndex = 5
        Me.grpLockDownSettings.TabStop = False
        Me.grpLockDownSettings.Text = "Computer Lock Settings"
        '
        'txtLockDownTime
        '
        Me.txtLockDownTime.BackColor = System.Drawing.Color.White
        Me.txtLockDownTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLockDownTime.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtLockDownTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLockDownTime.Location = New System.Drawing.Point(112, 12)
        Me.txtLockDownTime.MaxLength = 10
        Me.txtLockDownTime.Name = "txtLockDownTime"
        Me.txtLockDownTime.Size = New System.Drawing.Size(72, 20)
        Me.txtLockDownTime.TabIndex = 0
        Me.txtLockDownTime.Text = ""
        '
        'lblLockDownTime
        '
        Me.lblLockDownTime.AutoSize = True
        Me.lblLockDownTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblLockDownTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLockDownTime.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblLockDownTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLockDownTime.Location = New System.Drawing.Point(8, 14)
        Me.lblLockDownTime.Name = "lblLockDownTime"
        Me.lblLockDownTime.Size = New System.Drawing.Size(82, 16)
        Me.lblLockDownTime.SkipBackColorOverride = False
        Me.lblLockDownTime.SkipFontOverride = False
        Me.lblLockDownTime.SkipForeColorOverride = False
        Me.lblLockDownTime.TabIndex = 15
        Me.lblLockDownTime.Text = "Lock Time:"
        '
        'lblHTTPTimeOut
        '
        Me.lblHTTPTimeOut.AutoSize = True
        Me.lblHTTPTimeOut.BackColor = System.Drawing.SystemColors.Control
        Me.lblHTTPTimeOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHTTPTimeOut.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblHTTPTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHTTPTimeOut.Location = New System.Drawing.Point(8, 400)
        Me.lblHTTPTimeOut.Name = "lblHTTPTimeOut"
        Me.lblHTTPTimeOut.Size = New System.Drawing.Size(108, 16)
        Me.lblHTTPTimeOut.SkipBackColorOverride = False
        Me.lblHTTPTimeOut.SkipFontOverride = False
        Me.lblHTTPTimeOut.SkipForeColorOverride = False
        Me.lblHTTPTimeOut.TabIndex = 8
        Me.lblHTTPTimeOut.Text = "Lock Time(Mins):"
        '
        'txtHTTPTimeOut
        '
        Me.txtHTTPTimeOut.BackColor = System.Drawing.Color.White
        Me.txtHTTPTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTTPTimeOut.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtHTTPTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHTTPTimeOut.Location = New System.Drawing.Point(120, 400)
        Me.txtHTTPTimeOut.MaxLength = 3
        Me.txtHTTPTimeOut.Name = "txtHTTPTimeOut"
        Me.txtHTTPTimeOut.Size = New System.Drawing.Size(72, 20)
        Me.txtHTTPTimeOut.TabIndex = 7
        Me.txtHTTPTimeOut.Text = ""
        '
        'chkHTTPCompression
        '
        Me.chkHTTPCompression.Location = New System.Drawing.Point(216, 384)
        Me.chkHTTPCompression.Name = "chkHTTPCompression"
        Me.chkHTTPCompression.Size = New System.Drawing.Size(150, 16)
        Me.chkHTTPCompression.TabIndex = 8
        Me.chkHTTPCompression.Text = "HTTP Compression"
        '
        'chkCombinedMBP
        '
        Me.chkCombinedMBP.Location = New System.Drawing.Point(216, 400)
        Me.chkCombinedMBP.Name = "chkCombinedMBP"
        Me.chkCombinedMBP.Size = New System.Drawing.Size(150, 16)
        Me.chkCombinedMBP.TabIndex = 10
        Me.chkCombinedMBP.Text = "Combined LTP,Empty"
        '
        'cboSocketCompression
        '
        Me.cboSocketCompression.BackColor = System.Drawing.Color.White
        Me.cboSocketCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSocketCompression.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboSocketCompression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSocketCompression.Location = New System.Drawing.Point(320, 360)
        Me.cboSocketCompression.Name = "cboSocketCompression"
        Me.cboSocketCompression.Size = New System.Drawing.Size(120, 21)
        Me.cboSocketCompression.TabIndex = 6
        '
        'lblSocketCompression
        '
        Me.lblSocketCompression.AutoSize = True
        Me.lblSocketCompression.Location = New System.Drawing.Point(216, 360)
        Me.lblSocketCompression.Name = "lblSocketCompression"
        Me.lblSocketCompression.Size = New System.Drawing.Size(109, 16)
        Me.lblSocketCompression.TabIndex = 60
        Me.lblSocketCompression.Text = "Socket Compression:"
        Me.lblSocketCompression.ForeColor = System.Drawing.Color.FromArgb(CType(CType(73, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(193, Byte), Integer))
        '
        'btnOpenSortIPs
        '
        Me.btnOpenSortIPs.ChangeBackGroundImageAtRunTime = False
        Me.btnOpenSortIPs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenSortIPs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOpenSortIPs.Location = New System.Drawing.Point(333, 37)
        Me.btnOpenSortIPs.Name = "btnOpenSortIPs"
        Me.btnOpenSortIPs.OverrideForeColor = False
        Me.btnOpenSortIPs.Size = New System.Drawing.Size(16, 20)
        Me.btnOpenSortIPs.TabIndex = 1
        Me.btnOpenSortIPs.Text = "..."
        Me.btnOpenSortIPs.Visible = False
        '
        'frmSetConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(450, 447)
        Me.Controls.Add(Me.btnOpenSortIPs)
        Me.Controls.Add(Me.cboSocketCompression)
        Me.Controls.Add(Me.chkHTTPCompression)
        Me.Controls.Add(Me.grpLockDownSettings)
        Me.Controls.Add(Me.grpFTPSettings)
        Me.Controls.Add(Me.grpProxyServerSettings)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpBroadcastSettings)
        Me.Controls.Add(Me.grpInteractiveSettings)
        Me.Controls.Add(Me.grpMainServerSettings)
        Me.Controls.Add(Me.lblHTTPTimeOut)
        Me.Controls.Add(Me.txtHTTPTimeOut)
        Me.Controls.Add(Me.chkCombinedMBP)
        Me.Controls.Add(Me.lblSocketCompression)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(456, 512)
        Me.MyText = "Set Connection"
        Me.Name = "frmSetConnection"
        Me.Text = "Set Connection"
        Me.grpInteractiveSettings.ResumeLayout(False)
        Me.grpBroadcastSettings.ResumeLayout(False)
        Me.grpForLocalLAN.ResumeLayout(False)
        Me.grpConnectionType.ResumeLayout(False)
        Me.grpMainServerSettings.ResumeLayout(False)
        Me.grpProxyServerSettings.ResumeLayout(False)
        Me.grpFTPSettings.ResumeLayout(False)
        Me.grpLockDownSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
