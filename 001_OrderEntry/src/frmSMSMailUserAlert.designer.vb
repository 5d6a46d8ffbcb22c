Partial Class frmSMSMailUserAlert
    Inherits GUI.cmpForm

    Friend WithEvents ctlBackofficeIdControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents lblNote2 As GUI.cmpLabel
    Friend WithEvents lblDisplayLoginID As GUI.cmpLabel
    Friend WithEvents lblLoginID As GUI.cmpLabel
    Friend WithEvents lblEmailId As GUI.cmpLabel
    Friend WithEvents lblMobileNumber As GUI.cmpLabel
    Friend WithEvents lblDisplayMobileNumber As GUI.cmpLabel
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents chkEveryTransactionMail As GUI.cmpCheckbox
    Friend WithEvents chkOrderTransactionMail As GUI.cmpCheckbox
    Friend WithEvents chkEndOfDayMail As GUI.cmpCheckbox
    Friend WithEvents GroupBox2 As GUI.cmpGroupBox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblDisplayEmail As GUI.cmpLabel
    Friend WithEvents chkTradeTransactionMail As GUI.cmpCheckbox
    Friend WithEvents chkEveryTransactionSMS As GUI.cmpCheckbox
    Friend WithEvents chkOrderTransactionSMS As GUI.cmpCheckbox
    Friend WithEvents chkTraderTransactionSMS As GUI.cmpCheckbox

    Private Sub InitializeComponent()
        Me.ctlBackofficeIdControl = New LoginBackOfficeIdControl.BackOffice()
        Me.lblBackOfficeId = New GUI.cmpLabel()
        Me.btnRefresh = New GUI.cmpButton()
        Me.btnClose = New GUI.cmpButton()
        Me.lblNote = New GUI.cmpLabel()
        Me.lblNote2 = New GUI.cmpLabel()
        Me.lblDisplayLoginID = New GUI.cmpLabel()
        Me.lblLoginID = New GUI.cmpLabel()
        Me.lblDisplayEmail = New GUI.cmpLabel()
        Me.lblEmailId = New GUI.cmpLabel()
        Me.lblDisplayMobileNumber = New GUI.cmpLabel()
        Me.lblMobileNumber = New GUI.cmpLabel()
        Me.GroupBox1 = New GUI.cmpGroupBox()
        Me.chkTradeTransactionMail = New GUI.cmpCheckbox()
        Me.chkEndOfDayMail = New GUI.cmpCheckbox()
        Me.chkOrderTransactionMail = New GUI.cmpCheckbox()
        Me.chkEveryTransactionMail = New GUI.cmpCheckbox()
        Me.GroupBox2 = New GUI.cmpGroupBox()
        Me.chkTraderTransactionSMS = New GUI.cmpCheckbox()
        Me.chkOrderTransactionSMS = New GUI.cmpCheckbox()
        Me.chkEveryTransactionSMS = New GUI.cmpCheckbox()
        Me.btnSave = New GUI.cmpButton()
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.SuspendLayout
        '
        'ctlBackofficeIdControl
        '
        Me.ctlBackofficeIdControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackofficeIdControl.Font = New System.Drawing.Font(Global.My.Resources.temp.skFont, 8.25!)
        Me.ctlBackofficeIdControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackofficeIdControl.Location = New System.Drawing.Point(88, 56)
        Me.ctlBackofficeIdControl.LoginDetails = Nothing
        Me.ctlBackofficeIdControl.Name = Global.My.Resources.temp.cansong
        Me.ctlBackofficeIdControl.ShowAccountPrefix = false
        Me.ctlBackofficeIdControl.Size = New System.Drawing.Size(224, 20)
        Me.ctlBackofficeIdControl.SkipOverride = false
        Me.ctlBackofficeIdControl.TabIndex = 0
        Me.ctlBackofficeIdControl.UserId = 0
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.Location = New System.Drawing.Point(8, 56)
        Me.lblBackOfficeId.Name = Global.My.Resources.temp.jingzhong
        Me.lblBackOfficeId.Size = New System.Drawing.Size(72, 23)
        Me.lblBackOfficeId.TabIndex = 1
        Me.lblBackOfficeId.Text = Global.My.Resources.temp.yanmo
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(648, 56)
        Me.btnRefresh.Name = Global.My.Resources.temp.zhuanlz
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = Global.My.Resources.temp.dahuoshn
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(824, 56)
        Me.btnClose.Name = Global.My.Resources.temp.jingji
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = Global.My.Resources.temp.tuijinjd
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(8, 16)
        Me.lblNote.Name = Global.My.Resources.temp.lianduizl
        Me.lblNote.Size = New System.Drawing.Size(424, 23)
        Me.lblNote.TabIndex = 4
        Me.lblNote.Text = Global.My.Resources.temp.huagnfajing
        '
        'lblNote2
        '
        Me.lblNote2.Location = New System.Drawing.Point(360, 88)
        Me.lblNote2.Name = Global.My.Resources.temp.huagnfaxing
        Me.lblNote2.Size = New System.Drawing.Size(168, 23)
        Me.lblNote2.TabIndex = 5
        Me.lblNote2.Text = Global.My.Resources.temp.diliu
        '
        'lblDisplayLoginID
        '
        Me.lblDisplayLoginID.Location = New System.Drawing.Point(232, 120)
        Me.lblDisplayLoginID.Name = Global.My.Resources.temp.huagnfazr
        Me.lblDisplayLoginID.Size = New System.Drawing.Size(64, 23)
        Me.lblDisplayLoginID.TabIndex = 6
        Me.lblDisplayLoginID.Text = Global.My.Resources.temp.jidaotu
        '
        'lblLoginID
        '
        Me.lblLoginID.Location = New System.Drawing.Point(360, 120)
        Me.lblLoginID.Name = Global.My.Resources.temp.huagnhua
        Me.lblLoginID.Size = New System.Drawing.Size(280, 23)
        Me.lblLoginID.TabIndex = 7
        '
        'lblDisplayEmail
        '
        Me.lblDisplayEmail.Location = New System.Drawing.Point(360, 152)
        Me.lblDisplayEmail.Name = Global.My.Resources.temp.huagnhuast
        Me.lblDisplayEmail.Size = New System.Drawing.Size(280, 24)
        Me.lblDisplayEmail.TabIndex = 9
        '
        'lblEmailId
        '
        Me.lblEmailId.Location = New System.Drawing.Point(232, 152)
        Me.lblEmailId.Name = Global.My.Resources.temp.huagnhuauc
        Me.lblEmailId.Size = New System.Drawing.Size(64, 24)
        Me.lblEmailId.TabIndex = 8
        Me.lblEmailId.Text = Global.My.Resources.temp.huagnhuafp
        '
        'lblDisplayMobileNumber
        '
        Me.lblDisplayMobileNumber.Location = New System.Drawing.Point(360, 177)
        Me.lblDisplayMobileNumber.Name = Global.My.Resources.temp.huagnhuahn
        Me.lblDisplayMobileNumber.Size = New System.Drawing.Size(280, 24)
        Me.lblDisplayMobileNumber.TabIndex = 11
        '
        'lblMobileNumber
        '
        Me.lblMobileNumber.Location = New System.Drawing.Point(232, 177)
        Me.lblMobileNumber.Name = Global.My.Resources.temp.zhuanllf
        Me.lblMobileNumber.Size = New System.Drawing.Size(96, 24)
        Me.lblMobileNumber.TabIndex = 10
        Me.lblMobileNumber.Text = Global.My.Resources.temp.zhulianfz
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkTradeTransactionMail)
        Me.GroupBox1.Controls.Add(Me.chkEndOfDayMail)
        Me.GroupBox1.Controls.Add(Me.chkOrderTransactionMail)
        Me.GroupBox1.Controls.Add(Me.chkEveryTransactionMail)
        Me.GroupBox1.Location = New System.Drawing.Point(232, 208)
        Me.GroupBox1.Name = Global.My.Resources.temp.zhuanlm
        Me.GroupBox1.Size = New System.Drawing.Size(416, 96)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = Global.My.Resources.temp.huagnzhua
        '
        'chkTradeTransactionMail
        '
        Me.chkTradeTransactionMail.Location = New System.Drawing.Point(208, 56)
        Me.chkTradeTransactionMail.Name = Global.My.Resources.temp.zhuangtaisc
        Me.chkTradeTransactionMail.Size = New System.Drawing.Size(200, 24)
        Me.chkTradeTransactionMail.TabIndex = 3
        Me.chkTradeTransactionMail.Text = Global.My.Resources.temp.xiala
        '
        'chkEndOfDayMail
        '
        Me.chkEndOfDayMail.Location = New System.Drawing.Point(208, 24)
        Me.chkEndOfDayMail.Name = Global.My.Resources.temp.zhuangtaiyong
        Me.chkEndOfDayMail.Size = New System.Drawing.Size(200, 24)
        Me.chkEndOfDayMail.TabIndex = 2
        Me.chkEndOfDayMail.Text = Global.My.Resources.temp.liebiaois
        '
        'chkOrderTransactionMail
        '
        Me.chkOrderTransactionMail.Location = New System.Drawing.Point(8, 56)
        Me.chkOrderTransactionMail.Name = Global.My.Resources.temp.zhuangtaiweng
        Me.chkOrderTransactionMail.Size = New System.Drawing.Size(200, 24)
        Me.chkOrderTransactionMail.TabIndex = 1
        Me.chkOrderTransactionMail.Text = Global.My.Resources.temp.zhuangtaiwu
        '
        'chkEveryTransactionMail
        '
        Me.chkEveryTransactionMail.Location = New System.Drawing.Point(8, 24)
        Me.chkEveryTransactionMail.Name = Global.My.Resources.temp.liebiaoqi
        Me.chkEveryTransactionMail.Size = New System.Drawing.Size(200, 24)
        Me.chkEveryTransactionMail.TabIndex = 0
        Me.chkEveryTransactionMail.Text = Global.My.Resources.temp.gsgdtx
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkTraderTransactionSMS)
        Me.GroupBox2.Controls.Add(Me.chkOrderTransactionSMS)
        Me.GroupBox2.Controls.Add(Me.chkEveryTransactionSMS)
        Me.GroupBox2.Location = New System.Drawing.Point(232, 312)
        Me.GroupBox2.Name = Global.My.Resources.temp.huagnzhuami
        Me.GroupBox2.Size = New System.Drawing.Size(416, 96)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = Global.My.Resources.temp.jinygfu
        '
        'chkTraderTransactionSMS
        '
        Me.chkTraderTransactionSMS.Location = New System.Drawing.Point(208, 56)
        Me.chkTraderTransactionSMS.Name = Global.My.Resources.temp.huagnzhuamj
        Me.chkTraderTransactionSMS.Size = New System.Drawing.Size(200, 24)
        Me.chkTraderTransactionSMS.TabIndex = 3
        Me.chkTraderTransactionSMS.Text = Global.My.Resources.temp.huagnzhuaml
        '
        'chkOrderTransactionSMS
        '
        Me.chkOrderTransactionSMS.Location = New System.Drawing.Point(8, 56)
        Me.chkOrderTransactionSMS.Name = Global.My.Resources.temp.dafa
        Me.chkOrderTransactionSMS.Size = New System.Drawing.Size(200, 24)
        Me.chkOrderTransactionSMS.TabIndex = 1
        Me.chkOrderTransactionSMS.Text = Global.My.Resources.temp.shiyongfa
        '
        'chkEveryTransactionSMS
        '
        Me.chkEveryTransactionSMS.Location = New System.Drawing.Point(8, 24)
        Me.chkEveryTransactionSMS.Name = Global.My.Resources.temp.huagnzhuand
        Me.chkEveryTransactionSMS.Size = New System.Drawing.Size(200, 24)
        Me.chkEveryTransactionSMS.TabIndex = 0
        Me.chkEveryTransactionSMS.Text = Global.My.Resources.temp.jie
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(736, 56)
        Me.btnSave.Name = Global.My.Resources.temp.baocun
        Me.btnSave.TabIndex = 14
        Me.btnSave.Text = Global.My.Resources.temp.qingshujun
        '
        'frmSMSMailUserAlert
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(904, 437)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblDisplayMobileNumber)
        Me.Controls.Add(Me.lblMobileNumber)
        Me.Controls.Add(Me.lblDisplayEmail)
        Me.Controls.Add(Me.lblEmailId)
        Me.Controls.Add(Me.lblLoginID)
        Me.Controls.Add(Me.lblDisplayLoginID)
        Me.Controls.Add(Me.lblNote2)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.ctlBackofficeIdControl)
        Me.Name = Global.My.Resources.temp.ruogzhia
        Me.Text = Global.My.Resources.temp.zhaunilma
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox2.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
