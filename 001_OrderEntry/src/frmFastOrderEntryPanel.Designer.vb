Public Partial Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CmpPanel1 = New System.Windows.Forms.Panel()
        Me.pnlTriggerPrice = New System.Windows.Forms.Panel()
        Me.txtTriggerPrice = New System.Windows.Forms.TextBox()
        Me.lblTriggerPrice = New System.Windows.Forms.Label()
        Me.pnlLimit = New System.Windows.Forms.Panel()
        Me.cboLimitsUpOrDowan = New System.Windows.Forms.ComboBox()
        Me.lblLimit = New System.Windows.Forms.Label()
        Me.pnlDisclosedVolume = New System.Windows.Forms.Panel()
        Me.txtDisclosedVolume = New System.Windows.Forms.TextBox()
        Me.lblDisclosedVolume = New System.Windows.Forms.Label()
        Me.pnlPrice = New System.Windows.Forms.Panel()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.pnlQuantity = New System.Windows.Forms.Panel()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.CmpPanel2 = New System.Windows.Forms.Panel()
        Me.AmendOrderbutton = New GUI.cmpButton(Me.components)
        Me.AllOrNoneCheckBox = New System.Windows.Forms.CheckBox()
        Me.cmbFastOrdEntrydBackOffice = New GUI.cmpButton(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPortfolio = New System.Windows.Forms.Label()
        Me.BackOffice1 = New LoginBackOfficeIdControl.BackOffice()
        Me.CheckVAT = New System.Windows.Forms.CheckBox()
        Me.pnlDiscloseQuantity = New System.Windows.Forms.Panel()
        Me.CMBDisclosedVolumePercent = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PnlQuantityModify = New System.Windows.Forms.Panel()
        Me.chkBoxRemainQty = New System.Windows.Forms.CheckBox()
        Me.CmpPanel1.SuspendLayout()
        Me.pnlTriggerPrice.SuspendLayout()
        Me.pnlLimit.SuspendLayout()
        Me.pnlDisclosedVolume.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlDiscloseQuantity.SuspendLayout()
        Me.PnlQuantityModify.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.Color.Transparent
        Me.CmpPanel1.Controls.Add(Me.pnlTriggerPrice)
        Me.CmpPanel1.Controls.Add(Me.pnlLimit)
        Me.CmpPanel1.Controls.Add(Me.pnlDisclosedVolume)
        Me.CmpPanel1.Controls.Add(Me.pnlPrice)
        Me.CmpPanel1.Controls.Add(Me.pnlQuantity)
        Me.CmpPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmpPanel1.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CmpPanel1.Name = My.Resources.ResourceFilter3
        Me.CmpPanel1.Size = New System.Drawing.Size(574, 33)
        Me.CmpPanel1.TabIndex = 0
        '
        'pnlTriggerPrice
        '
        Me.pnlTriggerPrice.BackColor = System.Drawing.Color.Transparent
        Me.pnlTriggerPrice.Controls.Add(Me.txtTriggerPrice)
        Me.pnlTriggerPrice.Controls.Add(Me.lblTriggerPrice)
        Me.pnlTriggerPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTriggerPrice.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTriggerPrice.Location = New System.Drawing.Point(407, 0)
        Me.pnlTriggerPrice.Name = My.Resources.ResourceDisclosedVolume
        Me.pnlTriggerPrice.Size = New System.Drawing.Size(167, 33)
        Me.pnlTriggerPrice.TabIndex = 4
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font(My.Resources.ResourcePriceFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTriggerPrice.Location = New System.Drawing.Point(62, 8)
        Me.txtTriggerPrice.MaxLength = 11
        Me.txtTriggerPrice.Name = My.Resources.ResourceDisVolume
        Me.txtTriggerPrice.Size = New System.Drawing.Size(87, 21)
        Me.txtTriggerPrice.TabIndex = 0
        Me.txtTriggerPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTriggerPrice
        '
        Me.lblTriggerPrice.AutoSize = True
        Me.lblTriggerPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblTriggerPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTriggerPrice.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.lblTriggerPrice.ForeColor = System.Drawing.Color.White
        Me.lblTriggerPrice.Location = New System.Drawing.Point(13, 11)
        Me.lblTriggerPrice.Name = My.Resources.ResourceLblDisVolume
        Me.lblTriggerPrice.Size = New System.Drawing.Size(42, 13)
        Me.lblTriggerPrice.TabIndex = 0
        Me.lblTriggerPrice.Text = My.Resources.ResourceDisVolume2
        Me.lblTriggerPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLimit
        '
        Me.pnlLimit.BackColor = System.Drawing.Color.Transparent
        Me.pnlLimit.Controls.Add(Me.cboLimitsUpOrDowan)
        Me.pnlLimit.Controls.Add(Me.lblLimit)
        Me.pnlLimit.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLimit.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlLimit.Location = New System.Drawing.Point(296, 0)
        Me.pnlLimit.Name = My.Resources.ResourceLimit
        Me.pnlLimit.Size = New System.Drawing.Size(111, 33)
        Me.pnlLimit.TabIndex = 3
        '
        'cboLimitsUpOrDowan
        '
        Me.cboLimitsUpOrDowan.BackColor = System.Drawing.Color.White
        Me.cboLimitsUpOrDowan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLimitsUpOrDowan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboLimitsUpOrDowan.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.cboLimitsUpOrDowan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboLimitsUpOrDowan.Location = New System.Drawing.Point(39, 8)
        Me.cboLimitsUpOrDowan.Name = My.Resources.ResourceCmbLimit
        Me.cboLimitsUpOrDowan.Size = New System.Drawing.Size(70, 21)
        Me.cboLimitsUpOrDowan.TabIndex = 0
        '
        'lblLimit
        '
        Me.lblLimit.AutoSize = True
        Me.lblLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLimit.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.lblLimit.ForeColor = System.Drawing.Color.White
        Me.lblLimit.Location = New System.Drawing.Point(-1, 11)
        Me.lblLimit.Name = My.Resources.ResourceLblLimit
        Me.lblLimit.Size = New System.Drawing.Size(32, 13)
        Me.lblLimit.TabIndex = 0
        Me.lblLimit.Text = My.Resources.ResourceLimit1
        Me.lblLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDisclosedVolume
        '
        Me.pnlDisclosedVolume.BackColor = System.Drawing.Color.Transparent
        Me.pnlDisclosedVolume.Controls.Add(Me.txtDisclosedVolume)
        Me.pnlDisclosedVolume.Controls.Add(Me.lblDisclosedVolume)
        Me.pnlDisclosedVolume.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDisclosedVolume.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDisclosedVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlDisclosedVolume.Location = New System.Drawing.Point(208, 0)
        Me.pnlDisclosedVolume.Name = My.Resources.ResourceValidity
        Me.pnlDisclosedVolume.Size = New System.Drawing.Size(88, 33)
        Me.pnlDisclosedVolume.TabIndex = 2
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.BackColor = System.Drawing.Color.White
        Me.txtDisclosedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedVolume.Font = New System.Drawing.Font(My.Resources.ResourcePriceFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisclosedVolume.ForeColor = System.Drawing.Color.Black
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(33, 8)
        Me.txtDisclosedVolume.MaxLength = 9
        Me.txtDisclosedVolume.Name = My.Resources.ResourceDtpValidity
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(48, 21)
        Me.txtDisclosedVolume.TabIndex = 0
        Me.txtDisclosedVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDisclosedVolume
        '
        Me.lblDisclosedVolume.AutoSize = True
        Me.lblDisclosedVolume.BackColor = System.Drawing.Color.Transparent
        Me.lblDisclosedVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclosedVolume.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.lblDisclosedVolume.ForeColor = System.Drawing.Color.White
        Me.lblDisclosedVolume.Location = New System.Drawing.Point(3, 11)
        Me.lblDisclosedVolume.Name = My.Resources.ResourceLblValidity
        Me.lblDisclosedVolume.Size = New System.Drawing.Size(23, 13)
        Me.lblDisclosedVolume.TabIndex = 0
        Me.lblDisclosedVolume.Text = My.Resources.ResourceValidity1
        Me.lblDisclosedVolume.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.Color.Transparent
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPrice.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPrice.Location = New System.Drawing.Point(81, 0)
        Me.pnlPrice.Name = My.Resources.ResourceSideFilter
        Me.pnlPrice.Size = New System.Drawing.Size(127, 33)
        Me.pnlPrice.TabIndex = 1
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font(My.Resources.ResourcePriceFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.ForeColor = System.Drawing.Color.Black
        Me.txtPrice.Location = New System.Drawing.Point(30, 8)
        Me.txtPrice.MaxLength = 11
        Me.txtPrice.Name = My.Resources.ResourceQty
        Me.txtPrice.Size = New System.Drawing.Size(87, 21)
        Me.txtPrice.TabIndex = 0
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.Color.White
        Me.lblPrice.Location = New System.Drawing.Point(2, 11)
        Me.lblPrice.Name = My.Resources.ResourceLblQty
        Me.lblPrice.Size = New System.Drawing.Size(23, 13)
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = My.Resources.ResourceQty1
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlQuantity
        '
        Me.pnlQuantity.BackColor = System.Drawing.Color.Transparent
        Me.pnlQuantity.Controls.Add(Me.txtVolume)
        Me.pnlQuantity.Controls.Add(Me.lblQuantity)
        Me.pnlQuantity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlQuantity.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlQuantity.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuantity.Name = My.Resources.Resource__Price_Extension
        Me.pnlQuantity.Size = New System.Drawing.Size(81, 33)
        Me.pnlQuantity.TabIndex = 0
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font(My.Resources.ResourcePriceFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolume.ForeColor = System.Drawing.Color.Black
        Me.txtVolume.Location = New System.Drawing.Point(30, 8)
        Me.txtVolume.MaxLength = 9
        Me.txtVolume.Name = My.Resources.ResourceTxtVolume
        Me.txtVolume.Size = New System.Drawing.Size(47, 21)
        Me.txtVolume.TabIndex = 0
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.Color.White
        Me.lblQuantity.Location = New System.Drawing.Point(2, 11)
        Me.lblQuantity.Name = My.Resources.ResourceLblQuantity
        Me.lblQuantity.Size = New System.Drawing.Size(23, 13)
        Me.lblQuantity.TabIndex = 1
        Me.lblQuantity.Text = My.Resources.ResourceQuantity
        Me.lblQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpPanel2
        '
        Me.CmpPanel2.BackColor = System.Drawing.Color.Transparent
        Me.CmpPanel2.Controls.Add(Me.AmendOrderbutton)
        Me.CmpPanel2.Controls.Add(Me.AllOrNoneCheckBox)
        Me.CmpPanel2.Controls.Add(Me.cmbFastOrdEntrydBackOffice)
        Me.CmpPanel2.Controls.Add(Me.Panel2)
        Me.CmpPanel2.Controls.Add(Me.pnlDiscloseQuantity)
        Me.CmpPanel2.Controls.Add(Me.PnlQuantityModify)
        Me.CmpPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmpPanel2.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel2.Location = New System.Drawing.Point(0, 33)
        Me.CmpPanel2.Name = My.Resources.ResourceCmpPanel2
        Me.CmpPanel2.Size = New System.Drawing.Size(574, 33)
        Me.CmpPanel2.TabIndex = 1
        '
        'AmendOrderbutton
        '
        Me.AmendOrderbutton.ChangeBackGroundImageAtRunTime = False
        Me.AmendOrderbutton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AmendOrderbutton.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.AmendOrderbutton.Location = New System.Drawing.Point(495, 5)
        Me.AmendOrderbutton.Name = My.Resources.ResourcOrderButton
        Me.AmendOrderbutton.OverrideForeColor = False
        Me.AmendOrderbutton.Size = New System.Drawing.Size(66, 25)
        Me.AmendOrderbutton.TabIndex = 5
        Me.AmendOrderbutton.Text = My.Resources.ResourcOrder
        Me.AmendOrderbutton.Visible = True
        Me.AmendOrderbutton.UseVisualStyleBackColor = True
        '
        'AllOrNoneCheckBox
        '
        Me.AllOrNoneCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AllOrNoneCheckBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.AllOrNoneCheckBox.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.AllOrNoneCheckBox.ForeColor = System.Drawing.Color.White
        Me.AllOrNoneCheckBox.Location = New System.Drawing.Point(369, 0)
        Me.AllOrNoneCheckBox.Name = My.Resources.ResourceCheckAON
        Me.AllOrNoneCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.AllOrNoneCheckBox.Size = New System.Drawing.Size(58, 33)
        Me.AllOrNoneCheckBox.TabIndex = 3
        Me.AllOrNoneCheckBox.Text = My.Resources.ResourceChkAON
        Me.AllOrNoneCheckBox.UseVisualStyleBackColor = False
        '
        'cmbFastOrdEntrydBackOffice
        '
        Me.cmbFastOrdEntrydBackOffice.ChangeBackGroundImageAtRunTime = False
        Me.cmbFastOrdEntrydBackOffice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFastOrdEntrydBackOffice.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmbFastOrdEntrydBackOffice.Location = New System.Drawing.Point(428, 5)
        Me.cmbFastOrdEntrydBackOffice.Name = My.Resources.ResourceCancelButton
        Me.cmbFastOrdEntrydBackOffice.OverrideForeColor = False
        Me.cmbFastOrdEntrydBackOffice.Size = New System.Drawing.Size(62, 25)
        Me.cmbFastOrdEntrydBackOffice.TabIndex = 4
        Me.cmbFastOrdEntrydBackOffice.Text = My.Resources.ResourceCancelOrder
        Me.cmbFastOrdEntrydBackOffice.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblPortfolio)
        Me.Panel2.Controls.Add(Me.BackOffice1)
        Me.Panel2.Controls.Add(Me.CheckVAT)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(143, 0)
        Me.Panel2.Name = My.Resources.ResourceFilter4
        Me.Panel2.Size = New System.Drawing.Size(226, 33)
        Me.Panel2.TabIndex = 2
        '
        'lblPortfolio
        '
        Me.lblPortfolio.AutoSize = True
        Me.lblPortfolio.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPortfolio.ForeColor = System.Drawing.Color.White
        Me.lblPortfolio.Location = New System.Drawing.Point(17, 9)
        Me.lblPortfolio.Name = My.Resources.ResourceLblBackOffice
        Me.lblPortfolio.Size = New System.Drawing.Size(26, 13)
        Me.lblPortfolio.TabIndex = 2
        Me.lblPortfolio.Text = My.Resources.ResourceLblPortfolio
        '
        'BackOffice1
        '
        Me.BackOffice1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.BackOffice1.BackColor = System.Drawing.Color.Transparent
        Me.BackOffice1.CheckInstrumentFlag = False
        Me.BackOffice1.CurrentDMA_Broker = Nothing
        Me.BackOffice1.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.BackOffice1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BackOffice1.Location = New System.Drawing.Point(55, 7)
        Me.BackOffice1.LoginDetails = Nothing
        Me.BackOffice1.Name = My.Resources.ResourceBackOffice
        Me.BackOffice1.SearchInstitutionalClientsOnly = False
        Me.BackOffice1.ShowAccountPrefix = False
        Me.BackOffice1.Size = New System.Drawing.Size(164, 21)
        Me.BackOffice1.SkipOverride = False
        Me.BackOffice1.TabIndex = 1
        Me.BackOffice1.UserId = 0
        '
        'CheckVAT
        '
        Me.CheckVAT.BackColor = System.Drawing.Color.Transparent
        Me.CheckVAT.Dock = System.Windows.Forms.DockStyle.Left
        Me.CheckVAT.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.CheckVAT.ForeColor = System.Drawing.Color.White
        Me.CheckVAT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckVAT.Location = New System.Drawing.Point(0, 0)
        Me.CheckVAT.Name = My.Resources.ResourceCheckVAT
        Me.CheckVAT.Size = New System.Drawing.Size(49, 33)
        Me.CheckVAT.TabIndex = 0
        Me.CheckVAT.Text = My.Resources.ResourceLblPortfolio
        Me.CheckVAT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckVAT.UseVisualStyleBackColor = False
        Me.CheckVAT.Visible = False
        '
        'pnlDiscloseQuantity
        '
        Me.pnlDiscloseQuantity.BackColor = System.Drawing.Color.Transparent
        Me.pnlDiscloseQuantity.Controls.Add(Me.CMBDisclosedVolumePercent)
        Me.pnlDiscloseQuantity.Controls.Add(Me.Label1)
        Me.pnlDiscloseQuantity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDiscloseQuantity.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDiscloseQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlDiscloseQuantity.Location = New System.Drawing.Point(49, 0)
        Me.pnlDiscloseQuantity.Name = My.Resources.ResourcePnlDisc
        Me.pnlDiscloseQuantity.Size = New System.Drawing.Size(94, 33)
        Me.pnlDiscloseQuantity.TabIndex = 1
        Me.pnlDiscloseQuantity.Visible = False
        '
        'CMBDisclosedVolumePercent
        '
        Me.CMBDisclosedVolumePercent.BackColor = System.Drawing.Color.White
        Me.CMBDisclosedVolumePercent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBDisclosedVolumePercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CMBDisclosedVolumePercent.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.CMBDisclosedVolumePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CMBDisclosedVolumePercent.Location = New System.Drawing.Point(48, 7)
        Me.CMBDisclosedVolumePercent.Name = My.Resources.ResourceCmbDisc
        Me.CMBDisclosedVolumePercent.Size = New System.Drawing.Size(46, 21)
        Me.CMBDisclosedVolumePercent.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(2, 11)
        Me.Label1.Name = My.Resources.ResourceLabel1
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = My.Resources.ResourceDisQty
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlQuantityModify
        '
        Me.PnlQuantityModify.BackColor = System.Drawing.Color.Transparent
        Me.PnlQuantityModify.Controls.Add(Me.chkBoxRemainQty)
        Me.PnlQuantityModify.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlQuantityModify.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!, System.Drawing.FontStyle.Bold)
        Me.PnlQuantityModify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PnlQuantityModify.Location = New System.Drawing.Point(0, 0)
        Me.PnlQuantityModify.Name = My.Resources.ResourcePnlQtyModify
        Me.PnlQuantityModify.Size = New System.Drawing.Size(49, 33)
        Me.PnlQuantityModify.TabIndex = 0
        '
        'chkBoxRemainQty
        '
        Me.chkBoxRemainQty.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkBoxRemainQty.BackColor = System.Drawing.Color.Transparent
        Me.chkBoxRemainQty.Font = New System.Drawing.Font(My.Resources.ResourceCurrentFont, 8.25!)
        Me.chkBoxRemainQty.ForeColor = System.Drawing.Color.White
        Me.chkBoxRemainQty.Location = New System.Drawing.Point(5, 9)
        Me.chkBoxRemainQty.Name = My.Resources.ResourceRemainingQty
        Me.chkBoxRemainQty.Size = New System.Drawing.Size(51, 19)
        Me.chkBoxRemainQty.TabIndex = 0
        Me.chkBoxRemainQty.Text = My.Resources.ResourceQty2
        Me.chkBoxRemainQty.UseVisualStyleBackColor = False
        '
        'frmFastOrderEntryPanel
        '
        Me.AcceptButton = Me.cmbFastOrdEntrydBackOffice
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 68)
        Me.Controls.Add(Me.CmpPanel2)
        Me.Controls.Add(Me.CmpPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(590, 107)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(487, 90)
        Me.Name = My.Resources.ImagesResourceFrmFastOrderEntryPanel
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CmpPanel1.ResumeLayout(False)
        Me.pnlTriggerPrice.ResumeLayout(False)
        Me.pnlTriggerPrice.PerformLayout()
        Me.pnlLimit.ResumeLayout(False)
        Me.pnlLimit.PerformLayout()
        Me.pnlDisclosedVolume.ResumeLayout(False)
        Me.pnlDisclosedVolume.PerformLayout()
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlPrice.PerformLayout()
        Me.pnlQuantity.ResumeLayout(False)
        Me.pnlQuantity.PerformLayout()
        Me.CmpPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlDiscloseQuantity.ResumeLayout(False)
        Me.pnlDiscloseQuantity.PerformLayout()
        Me.PnlQuantityModify.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmpPanel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDisclosedVolume As System.Windows.Forms.Panel
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedVolume As System.Windows.Forms.Label
    Friend WithEvents pnlPrice As System.Windows.Forms.Panel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents pnlQuantity As System.Windows.Forms.Panel
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents pnlTriggerPrice As System.Windows.Forms.Panel
    Friend WithEvents AllOrNoneCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AmendOrderbutton As GUI.cmpButton
    Friend WithEvents BackOffice1 As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cboLimitsUpOrDowan As System.Windows.Forms.ComboBox
    Friend WithEvents CheckVAT As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxRemainQty As System.Windows.Forms.CheckBox
    Friend WithEvents CMBDisclosedVolumePercent As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFastOrdEntrydBackOffice As GUI.cmpButton
    Friend WithEvents CmpPanel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLimit As System.Windows.Forms.Label
    Friend WithEvents lblPortfolio As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDiscloseQuantity As System.Windows.Forms.Panel
    Friend WithEvents pnlLimit As System.Windows.Forms.Panel
    Friend WithEvents PnlQuantityModify As System.Windows.Forms.Panel
End Class
