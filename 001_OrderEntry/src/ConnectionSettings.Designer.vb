Public Class ConnectionSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblConnType = New System.Windows.Forms.Label()
        Me.cboConnType = New GUI.cmpCombobox(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.grpCompression = New GUI.cmpGroupBox(Me.components)
        Me.lblSocketCompression = New GUI.cmpLabel(Me.components)
        Me.cboSocketCompression = New GUI.cmpCombobox(Me.components)
        Me.chkHTTPCompression = New GUI.cmpCheckbox(Me.components)
        Me.grpLockDownSettings = New GUI.cmpGroupBox(Me.components)
        Me.CmpButton1 = New GUI.cmpButton(Me.components)
        Me.chkUseSecureHTTP = New GUI.cmpCheckbox(Me.components)
        Me.txtLogOutTime = New GUI.cmpTextbox(Me.components)
        Me.lblLogOutTime = New GUI.cmpLabel(Me.components)
        Me.txtLockDownTime = New GUI.cmpTextbox(Me.components)
        Me.lblLockDownTime = New GUI.cmpLabel(Me.components)
        Me.lblHTTPTimeOut = New GUI.cmpLabel(Me.components)
        Me.txtHTTPTimeOut = New GUI.cmpTextbox(Me.components)
        Me.chkCombinedMBP = New GUI.cmpCheckbox(Me.components)
        Me.grpProxyServerSettings = New GUI.cmpGroupBox(Me.components)
        Me.txtProxyPassword = New GUI.cmpTextbox(Me.components)
        Me.txtProxyUser = New GUI.cmpTextbox(Me.components)
        Me.lblProxyPassword = New GUI.cmpLabel(Me.components)
        Me.lblProxyUser = New GUI.cmpLabel(Me.components)
        Me.txtProxyServerPort = New GUI.cmpTextbox(Me.components)
        Me.txtProxyServerSocksPort = New GUI.cmpTextbox(Me.components)
        Me.txtProxyServerIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblProxyPort = New GUI.cmpLabel(Me.components)
        Me.lblProxySocksPort = New GUI.cmpLabel(Me.components)
        Me.lblProxyServer = New GUI.cmpLabel(Me.components)
        Me.grpBroadcastSettings = New GUI.cmpGroupBox(Me.components)
        Me.btnMulticastSettnings = New GUI.cmpButton(Me.components)
        Me.chkBroadcastoverHTTP = New GUI.cmpCheckbox(Me.components)
        Me.grpForLocalLAN = New GUI.cmpGroupBox(Me.components)
        Me.optUDP = New GUI.cmpRadioButton(Me.components)
        Me.optMulticast = New GUI.cmpRadioButton(Me.components)
        Me.grpConnectionType = New GUI.cmpGroupBox(Me.components)
        Me.optDialUp = New GUI.cmpRadioButton(Me.components)
        Me.optLeasedLine = New GUI.cmpRadioButton(Me.components)
        Me.optVSAT = New GUI.cmpRadioButton(Me.components)
        Me.optLocalLAN = New GUI.cmpRadioButton(Me.components)
        Me.txtReceiveIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblBroadRecieveIP = New GUI.cmpLabel(Me.components)
        Me.txtServerIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblBroadServerIP = New GUI.cmpLabel(Me.components)
        Me.grpInteractiveSettings = New GUI.cmpGroupBox(Me.components)
        Me.chkIntOrdResponse = New GUI.cmpCheckbox(Me.components)
        Me.txtInteractiveIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblInteractiveIp = New GUI.cmpLabel(Me.components)
        Me.grpMainServerSettings = New GUI.cmpGroupBox(Me.components)
        Me.txtMainServerIP1 = New GUI.cmpTextbox(Me.components)
        Me.lblMainIP = New GUI.cmpLabel(Me.components)
        Me.btnOpenSortIPs = New GUI.cmpButton(Me.components)
        Me.grpCompression.SuspendLayout()
        Me.grpLockDownSettings.SuspendLayout()
        Me.grpProxyServerSettings.SuspendLayout()
        Me.grpBroadcastSettings.SuspendLayout()
        Me.grpForLocalLAN.SuspendLayout()
        Me.grpConnectionType.SuspendLayout()
        Me.grpInteractiveSettings.SuspendLayout()
        Me.grpMainServerSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblConnType
        '
        Me.lblConnType.AutoSize = True
        Me.lblConnType.BackColor = System.Drawing.Color.Transparent
        Me.lblConnType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConnType.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(intLabelColorRed, Byte), Integer), CType(CType(intLabelColorGreen, Byte), Integer), CType(CType(intLabelColorBlue, Byte), Integer))
        Me.lblConnType.Location = New System.Drawing.Point(8, 3)
        Me.lblConnType.Name = "lblConnType"
        Me.lblConnType.Size = New System.Drawing.Size(138, 13)
        Me.lblConnType.TabIndex = 72
        Me.lblConnType.Text = ""
        Me.lblConnType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboConnType
        '
        Me.cboConnType.BackColor = System.Drawing.Color.White
        Me.cboConnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboConnType.Font = New System.Drawing.Font("", 8.25!)
        Me.cboConnType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboConnType.IS_ReadOnly = False
        Me.cboConnType.ItemHeight = 13
        Me.cboConnType.Items.AddRange(New Object() {"", "", "", "", ""})
        Me.cboConnType.Location = New System.Drawing.Point(144, 3)
        Me.cboConnType.Name = "cboConnType"
        Me.cboConnType.Size = New System.Drawing.Size(133, 21)
        Me.cboConnType.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(379, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 20)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = ""
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(307, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(68, 20)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = ""
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'grpCompression
        '
        Me.grpCompression.BackColor = System.Drawing.SystemColors.Control
        Me.grpCompression.Controls.Add(Me.lblSocketCompression)
        Me.grpCompression.Controls.Add(Me.cboSocketCompression)
        Me.grpCompression.Controls.Add(Me.chkHTTPCompression)
        Me.grpCompression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCompression.Font = New System.Drawing.Font("", 8.25!)
        Me.grpCompression.ForeColor = System.Drawing.SystemColors.Control
        Me.grpCompression.Location = New System.Drawing.Point(0, 333)
        Me.grpCompression.Name = "grpCompression"
        Me.grpCompression.Size = New System.Drawing.Size(448, 39)
        Me.grpCompression.SkipBackColorOverride = False
        Me.grpCompression.SkipFontOverride = True
        Me.grpCompression.SkipForeColorOverride = False
        Me.grpCompression.TabIndex = 68
        Me.grpCompression.TabStop = False
        Me.grpCompression.Text = ""
        '
        'lblSocketCompression
        '
        Me.lblSocketCompression.AutoSize = True
        Me.lblSocketCompression.BackColor = System.Drawing.SystemColors.Control
        Me.lblSocketCompression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSocketCompression.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSocketCompression.ForeColor = System.Drawing.SystemColors.Control
        Me.lblSocketCompression.Location = New System.Drawing.Point(8, 15)
        Me.lblSocketCompression.Name = "lblSocketCompression"
        Me.lblSocketCompression.Size = New System.Drawing.Size(104, 13)
        Me.lblSocketCompression.SkipBackColorOverride = False
        Me.lblSocketCompression.SkipFontOverride = True
        Me.lblSocketCompression.SkipForeColorOverride = False
        Me.lblSocketCompression.TabIndex = 60
        Me.lblSocketCompression.Text = ""
        '
        'cboSocketCompression
        '
        Me.cboSocketCompression.BackColor = System.Drawing.Color.White
        Me.cboSocketCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSocketCompression.Enabled = False
        Me.cboSocketCompression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSocketCompression.Font = New System.Drawing.Font("", 8.25!)
        Me.cboSocketCompression.ForeColor = System.Drawing.SystemColors.Control
        Me.cboSocketCompression.IS_ReadOnly = False
        Me.cboSocketCompression.ItemHeight = 13
        Me.cboSocketCompression.Location = New System.Drawing.Point(131, 12)
        Me.cboSocketCompression.Name = "cboSocketCompression"
        Me.cboSocketCompression.Size = New System.Drawing.Size(133, 21)
        Me.cboSocketCompression.TabIndex = 0
        '
        'chkHTTPCompression
        '
        Me.chkHTTPCompression.BackColor = System.Drawing.SystemColors.Control
        Me.chkHTTPCompression.Enabled = False
        Me.chkHTTPCompression.Font = New System.Drawing.Font("", 8.25!)
        Me.chkHTTPCompression.ForeColor = System.Drawing.SystemColors.Control
        Me.chkHTTPCompression.Location = New System.Drawing.Point(278, 15)
        Me.chkHTTPCompression.Name = "chkHTTPCompression"
        Me.chkHTTPCompression.Size = New System.Drawing.Size(160, 20)
        Me.chkHTTPCompression.SkipBackColorOverride = False
        Me.chkHTTPCompression.SkipFontOverride = True
        Me.chkHTTPCompression.SkipForeColorOverride = False
        Me.chkHTTPCompression.TabIndex = 1
        Me.chkHTTPCompression.Text = ""
        Me.chkHTTPCompression.UseVisualStyleBackColor = False
        '
        'grpLockDownSettings
        '
        Me.grpLockDownSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpLockDownSettings.Controls.Add(Me.CmpButton1)
        Me.grpLockDownSettings.Controls.Add(Me.chkUseSecureHTTP)
        Me.grpLockDownSettings.Controls.Add(Me.txtLogOutTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblLogOutTime)
        Me.grpLockDownSettings.Controls.Add(Me.txtLockDownTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblLockDownTime)
        Me.grpLockDownSettings.Controls.Add(Me.lblHTTPTimeOut)
        Me.grpLockDownSettings.Controls.Add(Me.txtHTTPTimeOut)
        Me.grpLockDownSettings.Controls.Add(Me.chkCombinedMBP)
        Me.grpLockDownSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLockDownSettings.Font = New System.Drawing.Font("", 8.25!)
        Me.grpLockDownSettings.ForeColor = System.Drawing.SystemColors.Control
        Me.grpLockDownSettings.Location = New System.Drawing.Point(0, 378)
        Me.grpLockDownSettings.Name = "grpLockDownSettings"
        Me.grpLockDownSettings.Size = New System.Drawing.Size(447, 56)
        Me.grpLockDownSettings.SkipBackColorOverride = False
        Me.grpLockDownSettings.SkipFontOverride = True
        Me.grpLockDownSettings.SkipForeColorOverride = False
        Me.grpLockDownSettings.TabIndex = 69
        Me.grpLockDownSettings.TabStop = False
        '
        'CmpButton1
        '
        Me.CmpButton1.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpButton1.Location = New System.Drawing.Point(299, 32)
        Me.CmpButton1.Name = "CmpButton1"
        Me.CmpButton1.OverrideForeColor = False
        Me.CmpButton1.Size = New System.Drawing.Size(132, 20)
        Me.CmpButton1.TabIndex = 48
        Me.CmpButton1.Text = ""
        Me.CmpButton1.UseVisualStyleBackColor = False
        '
        'chkUseSecureHTTP
        '
        Me.chkUseSecureHTTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseSecureHTTP.Font = New System.Drawing.Font("", 8.25!)
        Me.chkUseSecureHTTP.ForeColor = System.Drawing.SystemColors.Control
        Me.chkUseSecureHTTP.Location = New System.Drawing.Point(4, 34)
        Me.chkUseSecureHTTP.Name = "chkUseSecureHTTP"
        Me.chkUseSecureHTTP.Size = New System.Drawing.Size(128, 16)
        Me.chkUseSecureHTTP.SkipBackColorOverride = False
        Me.chkUseSecureHTTP.SkipFontOverride = True
        Me.chkUseSecureHTTP.SkipForeColorOverride = False
        Me.chkUseSecureHTTP.TabIndex = 4
        Me.chkUseSecureHTTP.Text = ""
        Me.chkUseSecureHTTP.UseVisualStyleBackColor = False
        '
        'txtLogOutTime
        '
        Me.txtLogOutTime.BackColor = System.Drawing.Color.White
        Me.txtLogOutTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLogOutTime.Font = New System.Drawing.Font("", 8.25!)
        Me.txtLogOutTime.ForeColor = System.Drawing.SystemColors.Control
        Me.txtLogOutTime.Location = New System.Drawing.Point(400, 12)
        Me.txtLogOutTime.MaxLength = 10
        Me.txtLogOutTime.Name = "txtLogOutTime"
        Me.txtLogOutTime.Size = New System.Drawing.Size(43, 20)
        Me.txtLogOutTime.TabIndex = 3
        '
        'lblLogOutTime
        '
        Me.lblLogOutTime.AutoSize = True
        Me.lblLogOutTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblLogOutTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLogOutTime.Font = New System.Drawing.Font("", 8.25!)
        Me.lblLogOutTime.ForeColor = System.Drawing.SystemColors.Control
        Me.lblLogOutTime.Location = New System.Drawing.Point(294, 15)
        Me.lblLogOutTime.Name = "lblLogOutTime"
        Me.lblLogOutTime.Size = New System.Drawing.Size(90, 13)
        Me.lblLogOutTime.SkipBackColorOverride = False
        Me.lblLogOutTime.SkipFontOverride = False
        Me.lblLogOutTime.SkipForeColorOverride = False
        Me.lblLogOutTime.TabIndex = 47
        Me.lblLogOutTime.Text = ""
        '
        'txtLockDownTime
        '
        Me.txtLockDownTime.BackColor = System.Drawing.Color.White
        Me.txtLockDownTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLockDownTime.Font = New System.Drawing.Font("", 8.25!)
        Me.txtLockDownTime.ForeColor = System.Drawing.SystemColors.Control
        Me.txtLockDownTime.Location = New System.Drawing.Point(250, 12)
        Me.txtLockDownTime.MaxLength = 10
        Me.txtLockDownTime.Name = "txtLockDownTime"
        Me.txtLockDownTime.Size = New System.Drawing.Size(43, 20)
        Me.txtLockDownTime.TabIndex = 2
        '
        'lblLockDownTime
        '
        Me.lblLockDownTime.AutoSize = True
        Me.lblLockDownTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblLockDownTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLockDownTime.Font = New System.Drawing.Font("", 8.25!)
        Me.lblLockDownTime.ForeColor = System.Drawing.SystemColors.Control
        Me.lblLockDownTime.Location = New System.Drawing.Point(132, 14)
        Me.lblLockDownTime.Name = "lblLockDownTime"
        Me.lblLockDownTime.Size = New System.Drawing.Size(79, 13)
        Me.lblLockDownTime.SkipBackColorOverride = False
        Me.lblLockDownTime.SkipFontOverride = True
        Me.lblLockDownTime.SkipForeColorOverride = False
        Me.lblLockDownTime.TabIndex = 1
        Me.lblLockDownTime.Text = ""
        '
        'lblHTTPTimeOut
        '
        Me.lblHTTPTimeOut.AutoSize = True
        Me.lblHTTPTimeOut.BackColor = System.Drawing.SystemColors.Control
        Me.lblHTTPTimeOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHTTPTimeOut.Font = New System.Drawing.Font("", 8.25!)
        Me.lblHTTPTimeOut.ForeColor = System.Drawing.SystemColors.Control
        Me.lblHTTPTimeOut.Location = New System.Drawing.Point(130, 36)
        Me.lblHTTPTimeOut.Name = "lblHTTPTimeOut"
        Me.lblHTTPTimeOut.Size = New System.Drawing.Size(105, 13)
        Me.lblHTTPTimeOut.SkipBackColorOverride = False
        Me.lblHTTPTimeOut.SkipFontOverride = True
        Me.lblHTTPTimeOut.SkipForeColorOverride = False
        Me.lblHTTPTimeOut.TabIndex = 8
        Me.lblHTTPTimeOut.Text = ""
        '
        'txtHTTPTimeOut
        '
        Me.txtHTTPTimeOut.BackColor = System.Drawing.Color.White
        Me.txtHTTPTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHTTPTimeOut.Font = New System.Drawing.Font("", 8.25!)
        Me.txtHTTPTimeOut.ForeColor = System.Drawing.SystemColors.Control
        Me.txtHTTPTimeOut.Location = New System.Drawing.Point(250, 33)
        Me.txtHTTPTimeOut.MaxLength = 5
        Me.txtHTTPTimeOut.Name = "txtHTTPTimeOut"
        Me.txtHTTPTimeOut.Size = New System.Drawing.Size(43, 20)
        Me.txtHTTPTimeOut.TabIndex = 5
        '
        'chkCombinedMBP
        '
        Me.chkCombinedMBP.BackColor = System.Drawing.SystemColors.Control
        Me.chkCombinedMBP.Font = New System.Drawing.Font("", 8.25!)
        Me.chkCombinedMBP.ForeColor = System.Drawing.SystemColors.Control
        Me.chkCombinedMBP.Location = New System.Drawing.Point(4, 14)
        Me.chkCombinedMBP.Name = "chkCombinedMBP"
        Me.chkCombinedMBP.Size = New System.Drawing.Size(115, 16)
        Me.chkCombinedMBP.SkipBackColorOverride = False
        Me.chkCombinedMBP.SkipFontOverride = True
        Me.chkCombinedMBP.SkipForeColorOverride = False
        Me.chkCombinedMBP.TabIndex = 0
        Me.chkCombinedMBP.Text = ""
        Me.chkCombinedMBP.UseVisualStyleBackColor = False
        '
        'grpProxyServerSettings
        '
        Me.grpProxyServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyPassword)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyUser)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyPassword)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyUser)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerPort)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerSocksPort)
        Me.grpProxyServerSettings.Controls.Add(Me.txtProxyServerIP1)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyPort)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxySocksPort)
        Me.grpProxyServerSettings.Controls.Add(Me.lblProxyServer)
        Me.grpProxyServerSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpProxyServerSettings.Font = New System.Drawing.Font("", 8.25!)
        Me.grpProxyServerSettings.ForeColor = System.Drawing.SystemColors.Control
        Me.grpProxyServerSettings.Location = New System.Drawing.Point(0, 266)
        Me.grpProxyServerSettings.Name = "grpProxyServerSettings"
        Me.grpProxyServerSettings.Size = New System.Drawing.Size(448, 65)
        Me.grpProxyServerSettings.SkipBackColorOverride = False
        Me.grpProxyServerSettings.SkipFontOverride = True
        Me.grpProxyServerSettings.SkipForeColorOverride = False
        Me.grpProxyServerSettings.TabIndex = 64
        Me.grpProxyServerSettings.TabStop = False
        Me.grpProxyServerSettings.Text = ""
        '
        'txtProxyPassword
        '
        Me.txtProxyPassword.BackColor = System.Drawing.Color.White
        Me.txtProxyPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyPassword.Font = New System.Drawing.Font("", 8.25!)
        Me.txtProxyPassword.ForeColor = System.Drawing.SystemColors.Control
        Me.txtProxyPassword.Location = New System.Drawing.Point(276, 40)
        Me.txtProxyPassword.MaxLength = 50
        Me.txtProxyPassword.Name = "txtProxyPassword"
        Me.txtProxyPassword.PasswordChar = "*"c
        Me.txtProxyPassword.Size = New System.Drawing.Size(88, 20)
        Me.txtProxyPassword.TabIndex = 8
        '
        'txtProxyUser
        '
        Me.txtProxyUser.BackColor = System.Drawing.Color.White
        Me.txtProxyUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyUser.Font = New System.Drawing.Font("", 8.25!)
        Me.txtProxyUser.ForeColor = System.Drawing.SystemColors.Control
        Me.txtProxyUser.Location = New System.Drawing.Point(78, 40)
        Me.txtProxyUser.MaxLength = 50
        Me.txtProxyUser.Name = "txtProxyUser"
        Me.txtProxyUser.Size = New System.Drawing.Size(133, 20)
        Me.txtProxyUser.TabIndex = 6
        '
        'lblProxyPassword
        '
        Me.lblProxyPassword.AutoSize = True
        Me.lblProxyPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyPassword.Font = New System.Drawing.Font("", 8.25!)
        Me.lblProxyPassword.ForeColor = System.Drawing.SystemColors.Control
        Me.lblProxyPassword.Location = New System.Drawing.Point(214, 43)
        Me.lblProxyPassword.Name = "lblProxyPassword"
        Me.lblProxyPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblProxyPassword.SkipBackColorOverride = False
        Me.lblProxyPassword.SkipFontOverride = True
        Me.lblProxyPassword.SkipForeColorOverride = False
        Me.lblProxyPassword.TabIndex = 7
        Me.lblProxyPassword.Text = ""
        Me.lblProxyPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProxyUser
        '
        Me.lblProxyUser.AutoSize = True
        Me.lblProxyUser.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyUser.Font = New System.Drawing.Font("", 8.25!)
        Me.lblProxyUser.ForeColor = System.Drawing.SystemColors.Control
        Me.lblProxyUser.Location = New System.Drawing.Point(8, 43)
        Me.lblProxyUser.Name = "lblProxyUser"
        Me.lblProxyUser.Size = New System.Drawing.Size(29, 13)
        Me.lblProxyUser.SkipBackColorOverride = False
        Me.lblProxyUser.SkipFontOverride = True
        Me.lblProxyUser.SkipForeColorOverride = False
        Me.lblProxyUser.TabIndex = 7
        Me.lblProxyUser.Text = ""
        Me.lblProxyUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProxyServerPort
        '
        Me.txtProxyServerPort.BackColor = System.Drawing.Color.White
        Me.txtProxyServerPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerPort.Font = New System.Drawing.Font("", 8.25!)
        Me.txtProxyServerPort.ForeColor = System.Drawing.SystemColors.Control
        Me.txtProxyServerPort.Location = New System.Drawing.Point(277, 15)
        Me.txtProxyServerPort.MaxLength = 5
        Me.txtProxyServerPort.Name = "txtProxyServerPort"
        Me.txtProxyServerPort.Size = New System.Drawing.Size(48, 20)
        Me.txtProxyServerPort.TabIndex = 5
        '
        'txtProxyServerSocksPort
        '
        Me.txtProxyServerSocksPort.BackColor = System.Drawing.Color.White
        Me.txtProxyServerSocksPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerSocksPort.Font = New System.Drawing.Font("", 8.25!)
        Me.txtProxyServerSocksPort.ForeColor = System.Drawing.SystemColors.Control
        Me.txtProxyServerSocksPort.Location = New System.Drawing.Point(399, 15)
        Me.txtProxyServerSocksPort.MaxLength = 5
        Me.txtProxyServerSocksPort.Name = "txtProxyServerSocksPort"
        Me.txtProxyServerSocksPort.Size = New System.Drawing.Size(48, 20)
        Me.txtProxyServerSocksPort.TabIndex = 5
        '
        'txtProxyServerIP1
        '
        Me.txtProxyServerIP1.BackColor = System.Drawing.Color.White
        Me.txtProxyServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProxyServerIP1.Font = New System.Drawing.Font("", 8.25!)
        Me.txtProxyServerIP1.ForeColor = System.Drawing.SystemColors.Control
        Me.txtProxyServerIP1.Location = New System.Drawing.Point(78, 17)
        Me.txtProxyServerIP1.Name = "txtProxyServerIP1"
        Me.txtProxyServerIP1.Size = New System.Drawing.Size(133, 20)
        Me.txtProxyServerIP1.TabIndex = 0
        '
        'lblProxyPort
        '
        Me.lblProxyPort.AutoSize = True
        Me.lblProxyPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyPort.Font = New System.Drawing.Font("", 8.25!)
        Me.lblProxyPort.ForeColor = System.Drawing.SystemColors.Control
        Me.lblProxyPort.Location = New System.Drawing.Point(214, 21)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.Size = New System.Drawing.Size(58, 13)
        Me.lblProxyPort.SkipBackColorOverride = False
        Me.lblProxyPort.SkipFontOverride = True
        Me.lblProxyPort.SkipForeColorOverride = False
        Me.lblProxyPort.TabIndex = 4
        Me.lblProxyPort.Text = ""
        Me.lblProxyPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProxySocksPort
        '
        Me.lblProxySocksPort.AutoSize = True
        Me.lblProxySocksPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxySocksPort.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxySocksPort.Font = New System.Drawing.Font("", 8.25!)
        Me.lblProxySocksPort.ForeColor = System.Drawing.SystemColors.Control
        Me.lblProxySocksPort.Location = New System.Drawing.Point(324, 20)
        Me.lblProxySocksPort.Name = "lblProxySocksPort"
        Me.lblProxySocksPort.Size = New System.Drawing.Size(65, 13)
        Me.lblProxySocksPort.SkipBackColorOverride = False
        Me.lblProxySocksPort.SkipFontOverride = True
        Me.lblProxySocksPort.SkipForeColorOverride = False
        Me.lblProxySocksPort.TabIndex = 4
        Me.lblProxySocksPort.Text = ""
        Me.lblProxySocksPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProxyServer
        '
        Me.lblProxyServer.AutoSize = True
        Me.lblProxyServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxyServer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProxyServer.Font = New System.Drawing.Font("", 8.25!)
        Me.lblProxyServer.ForeColor = System.Drawing.SystemColors.Control
        Me.lblProxyServer.Location = New System.Drawing.Point(8, 21)
        Me.lblProxyServer.Name = "lblProxyServer"
        Me.lblProxyServer.Size = New System.Drawing.Size(58, 13)
        Me.lblProxyServer.SkipBackColorOverride = False
        Me.lblProxyServer.SkipFontOverride = True
        Me.lblProxyServer.SkipForeColorOverride = False
        Me.lblProxyServer.TabIndex = 0
        Me.lblProxyServer.Text = ""
        Me.lblProxyServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpBroadcastSettings
        '
        Me.grpBroadcastSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpBroadcastSettings.Controls.Add(Me.btnMulticastSettnings)
        Me.grpBroadcastSettings.Controls.Add(Me.chkBroadcastoverHTTP)
        Me.grpBroadcastSettings.Controls.Add(Me.grpForLocalLAN)
        Me.grpBroadcastSettings.Controls.Add(Me.grpConnectionType)
        Me.grpBroadcastSettings.Controls.Add(Me.txtReceiveIP1)
        Me.grpBroadcastSettings.Controls.Add(Me.lblBroadRecieveIP)
        Me.grpBroadcastSettings.Controls.Add(Me.txtServerIP1)
        Me.grpBroadcastSettings.Controls.Add(Me.lblBroadServerIP)
        Me.grpBroadcastSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBroadcastSettings.Font = New System.Drawing.Font("", 8.25!)
        Me.grpBroadcastSettings.ForeColor = System.Drawing.SystemColors.Control
        Me.grpBroadcastSettings.Location = New System.Drawing.Point(0, 133)
        Me.grpBroadcastSettings.Name = "grpBroadcastSettings"
        Me.grpBroadcastSettings.Size = New System.Drawing.Size(448, 130)
        Me.grpBroadcastSettings.SkipBackColorOverride = False
        Me.grpBroadcastSettings.SkipFontOverride = True
        Me.grpBroadcastSettings.SkipForeColorOverride = False
        Me.grpBroadcastSettings.TabIndex = 66
        Me.grpBroadcastSettings.TabStop = False
        Me.grpBroadcastSettings.Text = ""
        '
        'btnMulticastSettnings
        '
        Me.btnMulticastSettnings.ChangeBackGroundImageAtRunTime = False
        Me.btnMulticastSettnings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMulticastSettnings.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMulticastSettnings.Location = New System.Drawing.Point(318, 10)
        Me.btnMulticastSettnings.Name = "btnMulticastSettnings"
        Me.btnMulticastSettnings.OverrideForeColor = False
        Me.btnMulticastSettnings.Size = New System.Drawing.Size(114, 20)
        Me.btnMulticastSettnings.TabIndex = 49
        Me.btnMulticastSettnings.Text = ""
        Me.btnMulticastSettnings.UseVisualStyleBackColor = False
        Me.btnMulticastSettnings.Visible = False
        '
        'chkBroadcastoverHTTP
        '
        Me.chkBroadcastoverHTTP.BackColor = System.Drawing.SystemColors.Control
        Me.chkBroadcastoverHTTP.Font = New System.Drawing.Font("", 8.25!)
        Me.chkBroadcastoverHTTP.ForeColor = System.Drawing.SystemColors.Control
        Me.chkBroadcastoverHTTP.Location = New System.Drawing.Point(8, 17)
        Me.chkBroadcastoverHTTP.Name = "chkBroadcastoverHTTP"
        Me.chkBroadcastoverHTTP.Size = New System.Drawing.Size(136, 23)
        Me.chkBroadcastoverHTTP.SkipBackColorOverride = False
        Me.chkBroadcastoverHTTP.SkipFontOverride = True
        Me.chkBroadcastoverHTTP.SkipForeColorOverride = False
        Me.chkBroadcastoverHTTP.TabIndex = 22
        Me.chkBroadcastoverHTTP.Text = ""
        Me.chkBroadcastoverHTTP.UseVisualStyleBackColor = False
        '
        'grpForLocalLAN
        '
        Me.grpForLocalLAN.BackColor = System.Drawing.SystemColors.Control
        Me.grpForLocalLAN.Controls.Add(Me.optUDP)
        Me.grpForLocalLAN.Controls.Add(Me.optMulticast)
        Me.grpForLocalLAN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpForLocalLAN.Font = New System.Drawing.Font("", 8.25!)
        Me.grpForLocalLAN.ForeColor = System.Drawing.SystemColors.Control
        Me.grpForLocalLAN.Location = New System.Drawing.Point(296, 37)
        Me.grpForLocalLAN.Name = "grpForLocalLAN"
        Me.grpForLocalLAN.Size = New System.Drawing.Size(136, 40)
        Me.grpForLocalLAN.SkipBackColorOverride = False
        Me.grpForLocalLAN.SkipFontOverride = False
        Me.grpForLocalLAN.SkipForeColorOverride = False
        Me.grpForLocalLAN.TabIndex = 28
        Me.grpForLocalLAN.TabStop = False
        Me.grpForLocalLAN.Text = ""
        '
        'optUDP
        '
        Me.optUDP.BackColor = System.Drawing.SystemColors.Control
        Me.optUDP.Font = New System.Drawing.Font("", 8.25!)
        Me.optUDP.ForeColor = System.Drawing.SystemColors.Control
        Me.optUDP.Location = New System.Drawing.Point(8, 17)
        Me.optUDP.Name = "optUDP"
        Me.optUDP.Size = New System.Drawing.Size(48, 21)
        Me.optUDP.SkipBackColorOverride = False
        Me.optUDP.SkipFontOverride = True
        Me.optUDP.SkipForeColorOverride = False
        Me.optUDP.TabIndex = 0
        Me.optUDP.TabStop = True
        Me.optUDP.Text = ""
        Me.optUDP.UseVisualStyleBackColor = False
        '
        'optMulticast
        '
        Me.optMulticast.BackColor = System.Drawing.SystemColors.Control
        Me.optMulticast.Font = New System.Drawing.Font("", 8.25!)
        Me.optMulticast.ForeColor = System.Drawing.SystemColors.Control
        Me.optMulticast.Location = New System.Drawing.Point(58, 17)
        Me.optMulticast.Name = "optMulticast"
        Me.optMulticast.Size = New System.Drawing.Size(72, 21)
        Me.optMulticast.SkipBackColorOverride = False
        Me.optMulticast.SkipFontOverride = True
        Me.optMulticast.SkipForeColorOverride = False
        Me.optMulticast.TabIndex = 1
        Me.optMulticast.TabStop = True
        Me.optMulticast.Text = ""
        Me.optMulticast.UseVisualStyleBackColor = False
        '
        'grpConnectionType
        '
        Me.grpConnectionType.BackColor = System.Drawing.SystemColors.Control
        Me.grpConnectionType.Controls.Add(Me.optDialUp)
        Me.grpConnectionType.Controls.Add(Me.optLeasedLine)
        Me.grpConnectionType.Controls.Add(Me.optVSAT)
        Me.grpConnectionType.Controls.Add(Me.optLocalLAN)
        Me.grpConnectionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpConnectionType.Font = New System.Drawing.Font("", 8.25!)
        Me.grpConnectionType.ForeColor = System.Drawing.SystemColors.Control
        Me.grpConnectionType.Location = New System.Drawing.Point(3, 37)
        Me.grpConnectionType.Name = "grpConnectionType"
        Me.grpConnectionType.Size = New System.Drawing.Size(285, 40)
        Me.grpConnectionType.SkipBackColorOverride = False
        Me.grpConnectionType.SkipFontOverride = False
        Me.grpConnectionType.SkipForeColorOverride = False
        Me.grpConnectionType.TabIndex = 23
        Me.grpConnectionType.TabStop = False
        Me.grpConnectionType.Text = ""
        '
        'optDialUp
        '
        Me.optDialUp.BackColor = System.Drawing.SystemColors.Control
        Me.optDialUp.Checked = True
        Me.optDialUp.Font = New System.Drawing.Font("", 8.25!)
        Me.optDialUp.ForeColor = System.Drawing.SystemColors.Control
        Me.optDialUp.Location = New System.Drawing.Point(145, 15)
        Me.optDialUp.Name = "optDialUp"
        Me.optDialUp.Size = New System.Drawing.Size(60, 22)
        Me.optDialUp.SkipBackColorOverride = False
        Me.optDialUp.SkipFontOverride = True
        Me.optDialUp.SkipForeColorOverride = False
        Me.optDialUp.TabIndex = 2
        Me.optDialUp.TabStop = True
        Me.optDialUp.Text = ""
        Me.optDialUp.UseVisualStyleBackColor = False
        '
        'optLeasedLine
        '
        Me.optLeasedLine.BackColor = System.Drawing.SystemColors.Control
        Me.optLeasedLine.Font = New System.Drawing.Font("", 8.25!)
        Me.optLeasedLine.ForeColor = System.Drawing.SystemColors.Control
        Me.optLeasedLine.Location = New System.Drawing.Point(60, 17)
        Me.optLeasedLine.Name = "optLeasedLine"
        Me.optLeasedLine.Size = New System.Drawing.Size(85, 23)
        Me.optLeasedLine.SkipBackColorOverride = False
        Me.optLeasedLine.SkipFontOverride = True
        Me.optLeasedLine.SkipForeColorOverride = False
        Me.optLeasedLine.TabIndex = 1
        Me.optLeasedLine.Text = ""
        Me.optLeasedLine.UseVisualStyleBackColor = False
        Me.optLeasedLine.Visible = False
        '
        'optVSAT
        '
        Me.optVSAT.BackColor = System.Drawing.SystemColors.Control
        Me.optVSAT.Font = New System.Drawing.Font("", 8.25!)
        Me.optVSAT.ForeColor = System.Drawing.SystemColors.Control
        Me.optVSAT.Location = New System.Drawing.Point(4, 17)
        Me.optVSAT.Name = "optVSAT"
        Me.optVSAT.Size = New System.Drawing.Size(59, 18)
        Me.optVSAT.SkipBackColorOverride = False
        Me.optVSAT.SkipFontOverride = True
        Me.optVSAT.SkipForeColorOverride = False
        Me.optVSAT.TabIndex = 0
        Me.optVSAT.Text = ""
        Me.optVSAT.UseVisualStyleBackColor = False
        '
        'optLocalLAN
        '
        Me.optLocalLAN.BackColor = System.Drawing.SystemColors.Control
        Me.optLocalLAN.Font = New System.Drawing.Font("", 8.25!)
        Me.optLocalLAN.ForeColor = System.Drawing.SystemColors.Control
        Me.optLocalLAN.Location = New System.Drawing.Point(207, 15)
        Me.optLocalLAN.Name = "optLocalLAN"
        Me.optLocalLAN.Size = New System.Drawing.Size(74, 22)
        Me.optLocalLAN.SkipBackColorOverride = False
        Me.optLocalLAN.SkipFontOverride = True
        Me.optLocalLAN.SkipForeColorOverride = False
        Me.optLocalLAN.TabIndex = 3
        Me.optLocalLAN.Text = ""
        Me.optLocalLAN.UseVisualStyleBackColor = False
        '
        'txtReceiveIP1
        '
        Me.txtReceiveIP1.BackColor = System.Drawing.Color.White
        Me.txtReceiveIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReceiveIP1.Font = New System.Drawing.Font("", 8.25!)
        Me.txtReceiveIP1.ForeColor = System.Drawing.SystemColors.Control
        Me.txtReceiveIP1.Location = New System.Drawing.Point(122, 104)
        Me.txtReceiveIP1.Name = "txtReceiveIP1"
        Me.txtReceiveIP1.Size = New System.Drawing.Size(200, 20)
        Me.txtReceiveIP1.TabIndex = 1
        '
        'lblBroadRecieveIP
        '
        Me.lblBroadRecieveIP.AutoSize = True
        Me.lblBroadRecieveIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblBroadRecieveIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBroadRecieveIP.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBroadRecieveIP.ForeColor = System.Drawing.SystemColors.Control
        Me.lblBroadRecieveIP.Location = New System.Drawing.Point(4, 104)
        Me.lblBroadRecieveIP.Name = "lblBroadRecieveIP"
        Me.lblBroadRecieveIP.Size = New System.Drawing.Size(101, 13)
        Me.lblBroadRecieveIP.SkipBackColorOverride = False
        Me.lblBroadRecieveIP.SkipFontOverride = True
        Me.lblBroadRecieveIP.SkipForeColorOverride = False
        Me.lblBroadRecieveIP.TabIndex = 12
        Me.lblBroadRecieveIP.Text = ""
        Me.lblBroadRecieveIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServerIP1
        '
        Me.txtServerIP1.BackColor = System.Drawing.Color.White
        Me.txtServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServerIP1.Font = New System.Drawing.Font("", 8.25!)
        Me.txtServerIP1.ForeColor = System.Drawing.SystemColors.Control
        Me.txtServerIP1.Location = New System.Drawing.Point(122, 80)
        Me.txtServerIP1.Name = "txtServerIP1"
        Me.txtServerIP1.Size = New System.Drawing.Size(200, 20)
        Me.txtServerIP1.TabIndex = 0
        '
        'lblBroadServerIP
        '
        Me.lblBroadServerIP.AutoSize = True
        Me.lblBroadServerIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblBroadServerIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBroadServerIP.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBroadServerIP.ForeColor = System.Drawing.SystemColors.Control
        Me.lblBroadServerIP.Location = New System.Drawing.Point(4, 80)
        Me.lblBroadServerIP.Name = "lblBroadServerIP"
        Me.lblBroadServerIP.Size = New System.Drawing.Size(92, 13)
        Me.lblBroadServerIP.SkipBackColorOverride = False
        Me.lblBroadServerIP.SkipFontOverride = True
        Me.lblBroadServerIP.SkipForeColorOverride = False
        Me.lblBroadServerIP.TabIndex = 4
        Me.lblBroadServerIP.Text = ""
        Me.lblBroadServerIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpInteractiveSettings
        '
        Me.grpInteractiveSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpInteractiveSettings.Controls.Add(Me.chkIntOrdResponse)
        Me.grpInteractiveSettings.Controls.Add(Me.txtInteractiveIP1)
        Me.grpInteractiveSettings.Controls.Add(Me.lblInteractiveIp)
        Me.grpInteractiveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpInteractiveSettings.Font = New System.Drawing.Font("", 8.25!)
        Me.grpInteractiveSettings.ForeColor = System.Drawing.SystemColors.Control
        Me.grpInteractiveSettings.Location = New System.Drawing.Point(0, 67)
        Me.grpInteractiveSettings.Name = "grpInteractiveSettings"
        Me.grpInteractiveSettings.Size = New System.Drawing.Size(448, 60)
        Me.grpInteractiveSettings.SkipBackColorOverride = False
        Me.grpInteractiveSettings.SkipFontOverride = True
        Me.grpInteractiveSettings.SkipForeColorOverride = False
        Me.grpInteractiveSettings.TabIndex = 65
        Me.grpInteractiveSettings.TabStop = False
        Me.grpInteractiveSettings.Text = ""
        '
        'chkIntOrdResponse
        '
        Me.chkIntOrdResponse.BackColor = System.Drawing.SystemColors.Control
        Me.chkIntOrdResponse.Font = New System.Drawing.Font("", 8.25!)
        Me.chkIntOrdResponse.ForeColor = System.Drawing.SystemColors.Control
        Me.chkIntOrdResponse.Location = New System.Drawing.Point(9, 32)
        Me.chkIntOrdResponse.Name = "chkIntOrdResponse"
        Me.chkIntOrdResponse.Size = New System.Drawing.Size(198, 24)
        Me.chkIntOrdResponse.SkipBackColorOverride = False
        Me.chkIntOrdResponse.SkipFontOverride = True
        Me.chkIntOrdResponse.SkipForeColorOverride = False
        Me.chkIntOrdResponse.TabIndex = 61
        Me.chkIntOrdResponse.Text = ""
        Me.chkIntOrdResponse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkIntOrdResponse.UseVisualStyleBackColor = False
        '
        'txtInteractiveIP1
        '
        Me.txtInteractiveIP1.BackColor = System.Drawing.Color.White
        Me.txtInteractiveIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInteractiveIP1.Font = New System.Drawing.Font("", 8.25!)
        Me.txtInteractiveIP1.ForeColor = System.Drawing.SystemColors.Control
        Me.txtInteractiveIP1.Location = New System.Drawing.Point(122, 14)
        Me.txtInteractiveIP1.Name = "txtInteractiveIP1"
        Me.txtInteractiveIP1.Size = New System.Drawing.Size(200, 20)
        Me.txtInteractiveIP1.TabIndex = 0
        '
        'lblInteractiveIp
        '
        Me.lblInteractiveIp.AutoSize = True
        Me.lblInteractiveIp.BackColor = System.Drawing.SystemColors.Control
        Me.lblInteractiveIp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInteractiveIp.Font = New System.Drawing.Font("", 8.25!)
        Me.lblInteractiveIp.ForeColor = System.Drawing.SystemColors.Control
        Me.lblInteractiveIp.Location = New System.Drawing.Point(8, 15)
        Me.lblInteractiveIp.Name = "lblInteractiveIp"
        Me.lblInteractiveIp.Size = New System.Drawing.Size(58, 13)
        Me.lblInteractiveIp.SkipBackColorOverride = False
        Me.lblInteractiveIp.SkipFontOverride = True
        Me.lblInteractiveIp.SkipForeColorOverride = False
        Me.lblInteractiveIp.TabIndex = 0
        Me.lblInteractiveIp.Text = ""
        '
        'grpMainServerSettings
        '
        Me.grpMainServerSettings.BackColor = System.Drawing.SystemColors.Control
        Me.grpMainServerSettings.Controls.Add(Me.txtMainServerIP1)
        Me.grpMainServerSettings.Controls.Add(Me.lblMainIP)
        Me.grpMainServerSettings.Controls.Add(Me.btnOpenSortIPs)
        Me.grpMainServerSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMainServerSettings.Font = New System.Drawing.Font("", 8.25!)
        Me.grpMainServerSettings.ForeColor = System.Drawing.SystemColors.Control
        Me.grpMainServerSettings.Location = New System.Drawing.Point(0, 25)
        Me.grpMainServerSettings.Name = "grpMainServerSettings"
        Me.grpMainServerSettings.Size = New System.Drawing.Size(448, 40)
        Me.grpMainServerSettings.SkipBackColorOverride = False
        Me.grpMainServerSettings.SkipFontOverride = True
        Me.grpMainServerSettings.SkipForeColorOverride = False
        Me.grpMainServerSettings.TabIndex = 63
        Me.grpMainServerSettings.TabStop = False
        Me.grpMainServerSettings.Text = ""
        '
        'txtMainServerIP1
        '
        Me.txtMainServerIP1.BackColor = System.Drawing.Color.White
        Me.txtMainServerIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMainServerIP1.Font = New System.Drawing.Font("", 8.25!)
        Me.txtMainServerIP1.ForeColor = System.Drawing.SystemColors.Control
        Me.txtMainServerIP1.Location = New System.Drawing.Point(122, 15)
        Me.txtMainServerIP1.Name = "txtMainServerIP1"
        Me.txtMainServerIP1.Size = New System.Drawing.Size(199, 20)
        Me.txtMainServerIP1.TabIndex = 0
        '
        'lblMainIP
        '
        Me.lblMainIP.AutoSize = True
        Me.lblMainIP.BackColor = System.Drawing.SystemColors.Control
        Me.lblMainIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMainIP.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMainIP.ForeColor = System.Drawing.SystemColors.Control
        Me.lblMainIP.Location = New System.Drawing.Point(8, 15)
        Me.lblMainIP.Name = "lblMainIP"
        Me.lblMainIP.Size = New System.Drawing.Size(58, 13)
        Me.lblMainIP.SkipBackColorOverride = False
        Me.lblMainIP.SkipFontOverride = True
        Me.lblMainIP.SkipForeColorOverride = False
        Me.lblMainIP.TabIndex = 0
        Me.lblMainIP.Text = ""
        Me.lblMainIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenSortIPs
        '
        Me.btnOpenSortIPs.ChangeBackGroundImageAtRunTime = False
        Me.btnOpenSortIPs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenSortIPs.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOpenSortIPs.Location = New System.Drawing.Point(336, 16)
        Me.btnOpenSortIPs.Name = "btnOpenSortIPs"
        Me.btnOpenSortIPs.OverrideForeColor = False
        Me.btnOpenSortIPs.Size = New System.Drawing.Size(16, 20)
        Me.btnOpenSortIPs.TabIndex = 1
        Me.btnOpenSortIPs.Text = ""
        Me.btnOpenSortIPs.UseVisualStyleBackColor = False
        Me.btnOpenSortIPs.Visible = False
        '
        'ConnectionSettings
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.cboConnType)
        Me.Controls.Add(Me.lblConnType)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpProxyServerSettings)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.grpCompression)
        Me.Controls.Add(Me.grpLockDownSettings)
        Me.Controls.Add(Me.grpBroadcastSettings)
        Me.Controls.Add(Me.grpInteractiveSettings)
        Me.Controls.Add(Me.grpMainServerSettings)
        Me.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Name = "ConnectionSettings"
        Me.Size = New System.Drawing.Size(456, 442)
        Me.grpCompression.ResumeLayout(False)
        Me.grpCompression.PerformLayout()
        Me.grpLockDownSettings.ResumeLayout(False)
        Me.grpLockDownSettings.PerformLayout()
        Me.grpProxyServerSettings.ResumeLayout(False)
        Me.grpProxyServerSettings.PerformLayout()
        Me.grpBroadcastSettings.ResumeLayout(False)
        Me.grpBroadcastSettings.PerformLayout()
        Me.grpForLocalLAN.ResumeLayout(False)
        Me.grpConnectionType.ResumeLayout(False)
        Me.grpInteractiveSettings.ResumeLayout(False)
        Me.grpInteractiveSettings.PerformLayout()
        Me.grpMainServerSettings.ResumeLayout(False)
        Me.grpMainServerSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents grpCompression As GUI.cmpGroupBox
    Friend WithEvents lblSocketCompression As GUI.cmpLabel
    Friend WithEvents cboSocketCompression As GUI.cmpCombobox
    Friend WithEvents chkHTTPCompression As GUI.cmpCheckbox
    Friend WithEvents grpLockDownSettings As GUI.cmpGroupBox
    Friend WithEvents txtLockDownTime As GUI.cmpTextbox
    Friend WithEvents lblLockDownTime As GUI.cmpLabel
    Friend WithEvents lblHTTPTimeOut As GUI.cmpLabel
    Friend WithEvents txtHTTPTimeOut As GUI.cmpTextbox
    Friend WithEvents chkCombinedMBP As GUI.cmpCheckbox
    Friend WithEvents grpProxyServerSettings As GUI.cmpGroupBox
    Friend WithEvents txtProxyPassword As GUI.cmpTextbox
    Friend WithEvents txtProxyUser As GUI.cmpTextbox
    Friend WithEvents lblProxyPassword As GUI.cmpLabel
    Friend WithEvents lblProxyUser As GUI.cmpLabel
    Friend WithEvents txtProxyServerPort As GUI.cmpTextbox
    Friend WithEvents txtProxyServerIP1 As GUI.cmpTextbox
    Friend WithEvents lblProxyPort As GUI.cmpLabel
    Friend WithEvents lblProxySocksPort As GUI.cmpLabel
    Friend WithEvents txtProxyServerSocksPort As GUI.cmpTextbox
    Friend WithEvents lblProxyServer As GUI.cmpLabel
    Friend WithEvents grpBroadcastSettings As GUI.cmpGroupBox
    Friend WithEvents grpForLocalLAN As GUI.cmpGroupBox
    Friend WithEvents optUDP As GUI.cmpRadioButton
    Friend WithEvents optMulticast As GUI.cmpRadioButton
    Friend WithEvents grpConnectionType As GUI.cmpGroupBox
    Friend WithEvents optDialUp As GUI.cmpRadioButton
    Friend WithEvents optLeasedLine As GUI.cmpRadioButton
    Friend WithEvents optVSAT As GUI.cmpRadioButton
    Friend WithEvents optLocalLAN As GUI.cmpRadioButton
    Friend WithEvents txtReceiveIP1 As GUI.cmpTextbox
    Friend WithEvents lblBroadRecieveIP As GUI.cmpLabel
    Friend WithEvents txtServerIP1 As GUI.cmpTextbox
    Friend WithEvents lblBroadServerIP As GUI.cmpLabel
    Friend WithEvents grpInteractiveSettings As GUI.cmpGroupBox
    Friend WithEvents txtInteractiveIP1 As GUI.cmpTextbox
    Friend WithEvents lblInteractiveIp As GUI.cmpLabel
    Friend WithEvents grpMainServerSettings As GUI.cmpGroupBox
    Friend WithEvents txtMainServerIP1 As GUI.cmpTextbox
    Friend WithEvents lblMainIP As GUI.cmpLabel
    Friend WithEvents btnOpenSortIPs As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents txtLogOutTime As GUI.cmpTextbox
    Friend WithEvents lblLogOutTime As GUI.cmpLabel
    Friend WithEvents chkBroadcastoverHTTP As GUI.cmpCheckbox
    Friend WithEvents lblConnType As System.Windows.Forms.Label
    Friend WithEvents cboConnType As GUI.cmpCombobox
    Friend WithEvents CmpButton1 As GUI.cmpButton
    Friend WithEvents btnMulticastSettnings As GUI.cmpButton
    Friend WithEvents chkIntOrdResponse As GUI.cmpCheckbox
    Friend WithEvents chkUseSecureHTTP As GUI.cmpCheckbox
End Class
