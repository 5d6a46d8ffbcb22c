Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblAlertStatus = New GUI.cmpLabel(Me.components)
        Me.cmbStatus = New GUI.cmpCombobox(Me.components)
        Me.cmbDepth = New GUI.cmpCombobox(Me.components)
        Me.lblDepth = New GUI.cmpLabel(Me.components)
        Me.optCumulative = New GUI.cmpRadioButton(Me.components)
        Me.optParticular = New GUI.cmpRadioButton(Me.components)
        Me.GroupBox1 = New GUI.cmpPanel(Me.components)
        Me.cmbCompany = New GUI.AutoCompleteTextBox
        Me.txtDpId = New GUI.cmpTextbox(Me.components)
        Me.lblDpId = New GUI.cmpLabel(Me.components)
        Me.lblCompany = New GUI.cmpLabel(Me.components)
        Me.GroupBox9 = New GUI.cmpPanel(Me.components)
        Me.chkCOPETO = New GUI.cmpCheckbox(Me.components)
        Me.txtCOPETOamount = New GUI.cmpTextbox(Me.components)
        Me.cmbCOPETOcompare = New GUI.cmpCombobox(Me.components)
        Me.cmbCOPEFROMCompare = New GUI.cmpLabel(Me.components)
        Me.Label8 = New GUI.cmpLabel(Me.components)
        Me.Label7 = New GUI.cmpLabel(Me.components)
        Me.Label13 = New GUI.cmpLabel(Me.components)
        Me.chkCOPEFROM = New GUI.cmpCheckbox(Me.components)
        Me.rdbFrom = New GUI.cmpCheckbox(Me.components)
        Me.rdbTo = New GUI.cmpCheckbox(Me.components)
        Me.chkCOPETO1 = New GUI.cmpCheckbox(Me.components)
        Me.chkMarginFROM = New GUI.cmpCheckbox(Me.components)
        Me.chkMarginTO = New GUI.cmpCheckbox(Me.components)
        Me.chknotional = New GUI.cmpCheckbox(Me.components)
        Me.chkCondition = New GUI.cmpCheckbox(Me.components)
        Me.Panel3 = New GUI.cmpPanel(Me.components)
        Me.optCopeTOP = New GUI.cmpRadioButton(Me.components)
        Me.optCOPEAvg = New GUI.cmpRadioButton(Me.components)
        Me.Panel2 = New GUI.cmpPanel(Me.components)
        Me.optQty = New GUI.cmpRadioButton(Me.components)
        Me.optQtyTO = New GUI.cmpRadioButton(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.txtqtyFROM = New GUI.cmpTextbox(Me.components)
        Me.txtCopeFrom = New GUI.cmpTextbox(Me.components)
        Me.txtMarginFROM = New GUI.cmpTextbox(Me.components)
        Me.ntlFrom = New GUI.cmpTextbox(Me.components)
        Me.txtsymbolname = New GUI.cmpTextbox(Me.components)
        Me.txtqty = New GUI.cmpTextbox(Me.components)
        Me.CopeTO = New GUI.cmpTextbox(Me.components)
        Me.marginTO = New GUI.cmpCombobox(Me.components)
        Me.ntlTO = New GUI.cmpCombobox(Me.components)
        Me.cmbStatsType = New GUI.cmpCombobox(Me.components)
        Me.cmbSegment1 = New GUI.cmpCombobox(Me.components)
        Me.cmbSymbolName = New GUI.cmpCombobox(Me.components)
        Me.cmbTypeOft = New GUI.cmpCombobox(Me.components)
        Me.Panel1 = New GUI.cmpPanel(Me.components)
        Me.Label9 = New GUI.cmpLabel(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.GroupBox8 = New GUI.cmpLabel(Me.components)
        Me.GroupBox13 = New GUI.cmpLabel(Me.components)
        Me.chkInverse = New GUI.cmpCheckbox(Me.components)
        Me.chkCycle = New GUI.cmpCheckbox(Me.components)
        Me.txtValue2 = New GUI.cmpTextbox(Me.components)
        Me.cmbSegment = New GUI.cmpCombobox(Me.components)
        Me.Panel4 = New GUI.cmpPanel(Me.components)
        Me.optCor = New GUI.cmpRadioButton(Me.components)
        Me.optPrice = New GUI.cmpRadioButton(Me.components)
        Me.txtValue1 = New GUI.cmpTextbox(Me.components)
        Me.cmbCompare1 = New GUI.cmpCombobox(Me.components)
        Me.Label3 = New GUI.cmpLabel(Me.components)
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.cmbSymbolType = New GUI.cmpCombobox(Me.components)
        Me.txtLotSize = New GUI.cmpTextbox(Me.components)
        Me.Label6 = New GUI.cmpLabel(Me.components)
        Me.Label10 = New GUI.cmpLabel(Me.components)
        Me.cmdSelect = New GUI.cmpButton(Me.components)
        Me.cmdClear = New GUI.cmpButton(Me.components)
        Me.Label2 = New GUI.cmpLabel(Me.components)
        Me.cmbSegments2 = New GUI.cmpCombobox(Me.components)
        Me.GroupBox2 = New GUI.cmpGroupBox(Me.components)
        Me.ContractSelector1 = New ContractSelector.ContractSelector
        Me.Time1 = New GUI.cmpTextbox(Me.components)
        Me.minutes1 = New GUI.cmpTextbox(Me.components)
        Me.seconds1 = New GUI.cmpTextbox(Me.components)
        Me.Label11 = New GUI.cmpLabel(Me.components)
        Me.Label14 = New GUI.cmpLabel(Me.components)
        Me.Label17 = New GUI.cmpLabel(Me.components)
        Me.Label18 = New GUI.cmpLabel(Me.components)
        Me.txtIndockIdTBS = New GUI.cmpTextbox(Me.components)
        Me.cmpRichtextbox = New System.Windows.Forms.RichTextBox
        Me.Label12 = New GUI.cmpLabel(Me.components)
        Me.Panel5 = New GUI.cmpPanel(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAlertStatus
        '
        Me.lblAlertStatus.AutoSize = True
        Me.lblAlertStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblAlertStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAlertStatus.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.lblAlertStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlertStatus.Location = New System.Drawing.Point(19, 54)
        Me.lblAlertStatus.Name = My.Resources.FGres.XX52810463377
        Me.lblAlertStatus.Size = New System.Drawing.Size(55, 14)
        Me.lblAlertStatus.SkipBackColorOverride = False
        Me.lblAlertStatus.SkipFontOverride = True
        Me.lblAlertStatus.SkipForeColorOverride = False
        Me.lblAlertStatus.TabIndex = 3
        Me.lblAlertStatus.Text = My.Resources.FGres.XX20510265078
        '
        'cmbStatus
        '
        Me.cmbStatus.BackColor = System.Drawing.Color.White
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStatus.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbStatus.IS_ReadOnly = False
        Me.cmbStatus.Location = New System.Drawing.Point(81, 53)
        Me.cmbStatus.Name = My.Resources.FGres.XX16668448062
        Me.cmbStatus.Size = New System.Drawing.Size(67, 22)
        Me.cmbStatus.TabIndex = 4
        '
        'cmbDepth
        '
        Me.cmbDepth.BackColor = System.Drawing.Color.White
        Me.cmbDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDepth.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDepth.IS_ReadOnly = False
        Me.cmbDepth.Location = New System.Drawing.Point(199, 53)
        Me.cmbDepth.Name = My.Resources.FGres.XX36159836155
        Me.cmbDepth.Size = New System.Drawing.Size(88, 22)
        Me.cmbDepth.TabIndex = 5
        '
        'lblDepth
        '
        Me.lblDepth.AutoSize = True
        Me.lblDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepth.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.lblDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepth.Location = New System.Drawing.Point(153, 54)
        Me.lblDepth.Name = My.Resources.FGres.XX40212995583
        Me.lblDepth.Size = New System.Drawing.Size(39, 14)
        Me.lblDepth.SkipBackColorOverride = False
        Me.lblDepth.SkipFontOverride = True
        Me.lblDepth.SkipForeColorOverride = False
        Me.lblDepth.TabIndex = 6
        Me.lblDepth.Text = My.Resources.FGres.XX10109095113
        '
        'optCumulative
        '
        Me.optCumulative.BackColor = System.Drawing.SystemColors.Control
        Me.optCumulative.Checked = True
        Me.optCumulative.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optCumulative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCumulative.Location = New System.Drawing.Point(5, 13)
        Me.optCumulative.Name = My.Resources.FGres.XX54284496888
        Me.optCumulative.Size = New System.Drawing.Size(84, 16)
        Me.optCumulative.SkipBackColorOverride = False
        Me.optCumulative.SkipFontOverride = False
        Me.optCumulative.SkipForeColorOverride = False
        Me.optCumulative.TabIndex = 7
        Me.optCumulative.TabStop = True
        Me.optCumulative.Text = My.Resources.FGres.XX53010038247
        Me.optCumulative.UseVisualStyleBackColor = False
        '
        'optParticular
        '
        Me.optParticular.BackColor = System.Drawing.SystemColors.Control
        Me.optParticular.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optParticular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParticular.Location = New System.Drawing.Point(95, 13)
        Me.optParticular.Name = My.Resources.FGres.XX34155597983
        Me.optParticular.Size = New System.Drawing.Size(70, 16)
        Me.optParticular.SkipBackColorOverride = False
        Me.optParticular.SkipFontOverride = False
        Me.optParticular.SkipForeColorOverride = False
        Me.optParticular.TabIndex = 8
        Me.optParticular.Text = My.Resources.FGres.XX23224904873
        Me.optParticular.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.cmbCompany)
        Me.GroupBox1.Controls.Add(Me.txtDpId)
        Me.GroupBox1.Controls.Add(Me.lblDpId)
        Me.GroupBox1.Controls.Add(Me.lblCompany)
        Me.GroupBox1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(17, 106)
        Me.GroupBox1.Name = My.Resources.FGres.XX49893634418
        Me.GroupBox1.Size = New System.Drawing.Size(295, 34)
        Me.GroupBox1.SkipBackColorOverride = False
        Me.GroupBox1.SkipForeColorOverride = False
        Me.GroupBox1.TabIndex = 67
        '
        'cmbCompany
        '
        Me.cmbCompany.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbCompany.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbCompany.BackColor = System.Drawing.Color.White
        Me.cmbCompany.Choices = New String() {}
        Me.cmbCompany.ChoiceswithBlank = New String() {}
        Me.cmbCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCompany.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCompany.IS_ReadOnly = False
        Me.cmbCompany.Items.AddRange(New Object() {My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281, My.Resources.FGres.XX46687901281})
        Me.cmbCompany.Location = New System.Drawing.Point(51, 5)
        Me.cmbCompany.Name = My.Resources.FGres.XX17785239805
        Me.cmbCompany.Size = New System.Drawing.Size(135, 22)
        Me.cmbCompany.TabIndex = 0
        '
        'txtDpId
        '
        Me.txtDpId.BackColor = System.Drawing.Color.White
        Me.txtDpId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDpId.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtDpId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDpId.Location = New System.Drawing.Point(234, 5)
        Me.txtDpId.Name = My.Resources.FGres.XX13488695291
        Me.txtDpId.Size = New System.Drawing.Size(42, 20)
        Me.txtDpId.TabIndex = 1
        '
        'lblDpId
        '
        Me.lblDpId.AutoSize = True
        Me.lblDpId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDpId.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.lblDpId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDpId.Location = New System.Drawing.Point(192, 7)
        Me.lblDpId.Name = My.Resources.FGres.XX18135597549
        Me.lblDpId.Size = New System.Drawing.Size(43, 14)
        Me.lblDpId.SkipBackColorOverride = False
        Me.lblDpId.SkipFontOverride = True
        Me.lblDpId.SkipForeColorOverride = False
        Me.lblDpId.TabIndex = 57
        Me.lblDpId.Text = My.Resources.FGres.XX44373980971
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompany.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.lblCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompany.Location = New System.Drawing.Point(6, 7)
        Me.lblCompany.Name = My.Resources.FGres.XX39379994390
        Me.lblCompany.Size = New System.Drawing.Size(48, 14)
        Me.lblCompany.SkipBackColorOverride = False
        Me.lblCompany.SkipFontOverride = True
        Me.lblCompany.SkipForeColorOverride = False
        Me.lblCompany.TabIndex = 60
        Me.lblCompany.Text = My.Resources.FGres.XX15098592300
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.chkCOPETO)
        Me.GroupBox9.Controls.Add(Me.txtCOPETOamount)
        Me.GroupBox9.Controls.Add(Me.cmbCOPETOcompare)
        Me.GroupBox9.Controls.Add(Me.cmbCOPEFROMCompare)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.chkCOPEFROM)
        Me.GroupBox9.Controls.Add(Me.rdbFrom)
        Me.GroupBox9.Controls.Add(Me.rdbTo)
        Me.GroupBox9.Controls.Add(Me.chkCOPETO1)
        Me.GroupBox9.Controls.Add(Me.chkMarginFROM)
        Me.GroupBox9.Controls.Add(Me.chkMarginTO)
        Me.GroupBox9.Controls.Add(Me.chknotional)
        Me.GroupBox9.Controls.Add(Me.chkCondition)
        Me.GroupBox9.Controls.Add(Me.Panel3)
        Me.GroupBox9.Controls.Add(Me.Panel2)
        Me.GroupBox9.Controls.Add(Me.txtPrice)
        Me.GroupBox9.Controls.Add(Me.txtqtyFROM)
        Me.GroupBox9.Controls.Add(Me.txtCopeFrom)
        Me.GroupBox9.Controls.Add(Me.txtMarginFROM)
        Me.GroupBox9.Controls.Add(Me.ntlFrom)
        Me.GroupBox9.Controls.Add(Me.txtsymbolname)
        Me.GroupBox9.Controls.Add(Me.txtqty)
        Me.GroupBox9.Controls.Add(Me.CopeTO)
        Me.GroupBox9.Controls.Add(Me.marginTO)
        Me.GroupBox9.Controls.Add(Me.ntlTO)
        Me.GroupBox9.Controls.Add(Me.cmbStatsType)
        Me.GroupBox9.Controls.Add(Me.cmbSegment1)
        Me.GroupBox9.Controls.Add(Me.cmbSymbolName)
        Me.GroupBox9.Controls.Add(Me.cmbTypeOft)
        Me.GroupBox9.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox9.Location = New System.Drawing.Point(15, 144)
        Me.GroupBox9.Name = My.Resources.FGres.XX16279487548
        Me.GroupBox9.Size = New System.Drawing.Size(640, 259)
        Me.GroupBox9.SkipBackColorOverride = False
        Me.GroupBox9.SkipForeColorOverride = False
        Me.GroupBox9.TabIndex = 70
        '
        'chkCOPETO
        '
        Me.chkCOPETO.BackColor = System.Drawing.SystemColors.Control
        Me.chkCOPETO.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkCOPETO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCOPETO.Location = New System.Drawing.Point(15, 147)
        Me.chkCOPETO.Name = My.Resources.FGres.XX31609105221
        Me.chkCOPETO.Size = New System.Drawing.Size(96, 16)
        Me.chkCOPETO.SkipBackColorOverride = False
        Me.chkCOPETO.SkipFontOverride = True
        Me.chkCOPETO.SkipForeColorOverride = False
        Me.chkCOPETO.TabIndex = 108
        Me.chkCOPETO.Text = My.Resources.FGres.XX36361104456
        Me.chkCOPETO.UseVisualStyleBackColor = False
        '
        'txtCOPETOamount
        '
        Me.txtCOPETOamount.BackColor = System.Drawing.Color.White
        Me.txtCOPETOamount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCOPETOamount.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtCOPETOamount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCOPETOamount.Location = New System.Drawing.Point(295, 147)
        Me.txtCOPETOamount.Name = My.Resources.FGres.XX54347256131
        Me.txtCOPETOamount.Size = New System.Drawing.Size(112, 20)
        Me.txtCOPETOamount.TabIndex = 107
        '
        'cmbCOPETOcompare
        '
        Me.cmbCOPETOcompare.BackColor = System.Drawing.Color.White
        Me.cmbCOPETOcompare.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCOPETOcompare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCOPETOcompare.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbCOPETOcompare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCOPETOcompare.IS_ReadOnly = False
        Me.cmbCOPETOcompare.Location = New System.Drawing.Point(127, 147)
        Me.cmbCOPETOcompare.Name = My.Resources.FGres.XX55008369608
        Me.cmbCOPETOcompare.Size = New System.Drawing.Size(104, 22)
        Me.cmbCOPETOcompare.TabIndex = 106
        '
        'cmbCOPEFROMCompare
        '
        Me.cmbCOPEFROMCompare.AutoSize = True
        Me.cmbCOPEFROMCompare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCOPEFROMCompare.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbCOPEFROMCompare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCOPEFROMCompare.Location = New System.Drawing.Point(328, 5)
        Me.cmbCOPEFROMCompare.Name = My.Resources.FGres.XX39168120221
        Me.cmbCOPEFROMCompare.Size = New System.Drawing.Size(40, 14)
        Me.cmbCOPEFROMCompare.SkipBackColorOverride = False
        Me.cmbCOPEFROMCompare.SkipFontOverride = True
        Me.cmbCOPEFROMCompare.SkipForeColorOverride = False
        Me.cmbCOPEFROMCompare.TabIndex = 105
        Me.cmbCOPEFROMCompare.Text = My.Resources.FGres.XX19074539410
        Me.cmbCOPEFROMCompare.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label8.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(471, 5)
        Me.Label8.Name = My.Resources.FGres.XX15416119066
        Me.Label8.Size = New System.Drawing.Size(66, 14)
        Me.Label8.SkipBackColorOverride = False
        Me.Label8.SkipFontOverride = True
        Me.Label8.SkipForeColorOverride = False
        Me.Label8.TabIndex = 104
        Me.Label8.Text = My.Resources.FGres.XX36766367608
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(153, 5)
        Me.Label7.Name = My.Resources.FGres.XX25367334813
        Me.Label7.Size = New System.Drawing.Size(36, 14)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = True
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 103
        Me.Label7.Text = My.Resources.FGres.XX12125334311
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(6, 5)
        Me.Label13.Name = My.Resources.FGres.XX47114335817
        Me.Label13.Size = New System.Drawing.Size(64, 14)
        Me.Label13.SkipBackColorOverride = False
        Me.Label13.SkipFontOverride = True
        Me.Label13.SkipForeColorOverride = False
        Me.Label13.TabIndex = 102
        Me.Label13.Text = My.Resources.FGres.XX41775851926
        '
        'chkCOPEFROM
        '
        Me.chkCOPEFROM.BackColor = System.Drawing.SystemColors.Control
        Me.chkCOPEFROM.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkCOPEFROM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCOPEFROM.Location = New System.Drawing.Point(15, 194)
        Me.chkCOPEFROM.Name = My.Resources.FGres.XX56494478189
        Me.chkCOPEFROM.Size = New System.Drawing.Size(96, 16)
        Me.chkCOPEFROM.SkipBackColorOverride = False
        Me.chkCOPEFROM.SkipFontOverride = True
        Me.chkCOPEFROM.SkipForeColorOverride = False
        Me.chkCOPEFROM.TabIndex = 101
        Me.chkCOPEFROM.Text = My.Resources.FGres.XX45941083740
        Me.chkCOPEFROM.UseVisualStyleBackColor = False
        '
        'rdbFrom
        '
        Me.rdbFrom.BackColor = System.Drawing.SystemColors.Control
        Me.rdbFrom.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.rdbFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbFrom.Location = New System.Drawing.Point(15, 170)
        Me.rdbFrom.Name = My.Resources.FGres.XX42407087131
        Me.rdbFrom.Size = New System.Drawing.Size(96, 16)
        Me.rdbFrom.SkipBackColorOverride = False
        Me.rdbFrom.SkipFontOverride = True
        Me.rdbFrom.SkipForeColorOverride = False
        Me.rdbFrom.TabIndex = 100
        Me.rdbFrom.Text = My.Resources.FGres.XX27825387224
        Me.rdbFrom.UseVisualStyleBackColor = False
        '
        'rdbTo
        '
        Me.rdbTo.BackColor = System.Drawing.SystemColors.Control
        Me.rdbTo.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.rdbTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbTo.Location = New System.Drawing.Point(15, 123)
        Me.rdbTo.Name = My.Resources.FGres.XX20109156305
        Me.rdbTo.Size = New System.Drawing.Size(96, 16)
        Me.rdbTo.SkipBackColorOverride = False
        Me.rdbTo.SkipFontOverride = True
        Me.rdbTo.SkipForeColorOverride = False
        Me.rdbTo.TabIndex = 99
        Me.rdbTo.Text = My.Resources.FGres.XX15150998990
        Me.rdbTo.UseVisualStyleBackColor = False
        '
        'chkCOPETO1
        '
        Me.chkCOPETO1.BackColor = System.Drawing.SystemColors.Control
        Me.chkCOPETO1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkCOPETO1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCOPETO1.Location = New System.Drawing.Point(15, 218)
        Me.chkCOPETO1.Name = My.Resources.FGres.XX55684327952
        Me.chkCOPETO1.Size = New System.Drawing.Size(105, 21)
        Me.chkCOPETO1.SkipBackColorOverride = False
        Me.chkCOPETO1.SkipFontOverride = True
        Me.chkCOPETO1.SkipForeColorOverride = False
        Me.chkCOPETO1.TabIndex = 98
        Me.chkCOPETO1.Text = My.Resources.FGres.XX37805800429
        Me.chkCOPETO1.UseVisualStyleBackColor = False
        '
        'chkMarginFROM
        '
        Me.chkMarginFROM.BackColor = System.Drawing.SystemColors.Control
        Me.chkMarginFROM.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkMarginFROM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMarginFROM.Location = New System.Drawing.Point(15, 99)
        Me.chkMarginFROM.Name = My.Resources.FGres.XX41030252902
        Me.chkMarginFROM.Size = New System.Drawing.Size(88, 16)
        Me.chkMarginFROM.SkipBackColorOverride = False
        Me.chkMarginFROM.SkipFontOverride = True
        Me.chkMarginFROM.SkipForeColorOverride = False
        Me.chkMarginFROM.TabIndex = 97
        Me.chkMarginFROM.Text = My.Resources.FGres.XX25961216534
        Me.chkMarginFROM.UseVisualStyleBackColor = False
        '
        'chkMarginTO
        '
        Me.chkMarginTO.BackColor = System.Drawing.SystemColors.Control
        Me.chkMarginTO.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkMarginTO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMarginTO.Location = New System.Drawing.Point(15, 74)
        Me.chkMarginTO.Name = My.Resources.FGres.XX21536126828
        Me.chkMarginTO.Size = New System.Drawing.Size(88, 16)
        Me.chkMarginTO.SkipBackColorOverride = False
        Me.chkMarginTO.SkipFontOverride = True
        Me.chkMarginTO.SkipForeColorOverride = False
        Me.chkMarginTO.TabIndex = 96
        Me.chkMarginTO.Text = My.Resources.FGres.XX22832476109
        Me.chkMarginTO.UseVisualStyleBackColor = False
        '
        'chknotional
        '
        Me.chknotional.BackColor = System.Drawing.SystemColors.Control
        Me.chknotional.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chknotional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chknotional.Location = New System.Drawing.Point(15, 50)
        Me.chknotional.Name = My.Resources.FGres.XX25706596005
        Me.chknotional.Size = New System.Drawing.Size(96, 16)
        Me.chknotional.SkipBackColorOverride = False
        Me.chknotional.SkipFontOverride = True
        Me.chknotional.SkipForeColorOverride = False
        Me.chknotional.TabIndex = 95
        Me.chknotional.Text = My.Resources.FGres.XX45518955397
        Me.chknotional.UseVisualStyleBackColor = False
        '
        'chkCondition
        '
        Me.chkCondition.BackColor = System.Drawing.SystemColors.Control
        Me.chkCondition.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCondition.Location = New System.Drawing.Point(15, 25)
        Me.chkCondition.Name = My.Resources.FGres.XX33071548916
        Me.chkCondition.Size = New System.Drawing.Size(64, 16)
        Me.chkCondition.SkipBackColorOverride = False
        Me.chkCondition.SkipFontOverride = True
        Me.chkCondition.SkipForeColorOverride = False
        Me.chkCondition.TabIndex = 94
        Me.chkCondition.Text = My.Resources.FGres.XX48150937722
        Me.chkCondition.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.optCopeTOP)
        Me.Panel3.Controls.Add(Me.optCOPEAvg)
        Me.Panel3.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel3.Location = New System.Drawing.Point(439, 215)
        Me.Panel3.Name = My.Resources.FGres.XX54427803125
        Me.Panel3.Size = New System.Drawing.Size(185, 24)
        Me.Panel3.SkipBackColorOverride = False
        Me.Panel3.SkipForeColorOverride = False
        Me.Panel3.TabIndex = 87
        '
        'optCopeTOP
        '
        Me.optCopeTOP.BackColor = System.Drawing.SystemColors.Control
        Me.optCopeTOP.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optCopeTOP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCopeTOP.Location = New System.Drawing.Point(92, 2)
        Me.optCopeTOP.Name = My.Resources.FGres.XX38259383161
        Me.optCopeTOP.Size = New System.Drawing.Size(90, 19)
        Me.optCopeTOP.SkipBackColorOverride = False
        Me.optCopeTOP.SkipFontOverride = True
        Me.optCopeTOP.SkipForeColorOverride = False
        Me.optCopeTOP.TabIndex = 83
        Me.optCopeTOP.Text = My.Resources.FGres.XX18410181711
        Me.optCopeTOP.UseVisualStyleBackColor = False
        '
        'optCOPEAvg
        '
        Me.optCOPEAvg.BackColor = System.Drawing.SystemColors.Control
        Me.optCOPEAvg.Checked = True
        Me.optCOPEAvg.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optCOPEAvg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCOPEAvg.Location = New System.Drawing.Point(12, 1)
        Me.optCOPEAvg.Name = My.Resources.FGres.XX47603346329
        Me.optCOPEAvg.Size = New System.Drawing.Size(77, 21)
        Me.optCOPEAvg.SkipBackColorOverride = False
        Me.optCOPEAvg.SkipFontOverride = True
        Me.optCOPEAvg.SkipForeColorOverride = False
        Me.optCOPEAvg.TabIndex = 82
        Me.optCOPEAvg.TabStop = True
        Me.optCOPEAvg.Text = My.Resources.FGres.XX17882689192
        Me.optCOPEAvg.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.optQty)
        Me.Panel2.Controls.Add(Me.optQtyTO)
        Me.Panel2.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(439, 45)
        Me.Panel2.Name = My.Resources.FGres.XX38007299473
        Me.Panel2.Size = New System.Drawing.Size(185, 26)
        Me.Panel2.SkipBackColorOverride = False
        Me.Panel2.SkipForeColorOverride = False
        Me.Panel2.TabIndex = 86
        '
        'optQty
        '
        Me.optQty.BackColor = System.Drawing.SystemColors.Control
        Me.optQty.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQty.Location = New System.Drawing.Point(92, 1)
        Me.optQty.Name = My.Resources.FGres.XX49399525816
        Me.optQty.Size = New System.Drawing.Size(90, 22)
        Me.optQty.SkipBackColorOverride = False
        Me.optQty.SkipFontOverride = True
        Me.optQty.SkipForeColorOverride = False
        Me.optQty.TabIndex = 83
        Me.optQty.Text = My.Resources.FGres.XX18410181711
        Me.optQty.UseVisualStyleBackColor = False
        '
        'optQtyTO
        '
        Me.optQtyTO.BackColor = System.Drawing.SystemColors.Control
        Me.optQtyTO.Checked = True
        Me.optQtyTO.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optQtyTO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQtyTO.Location = New System.Drawing.Point(9, 1)
        Me.optQtyTO.Name = My.Resources.FGres.XX21325120923
        Me.optQtyTO.Size = New System.Drawing.Size(80, 22)
        Me.optQtyTO.SkipBackColorOverride = False
        Me.optQtyTO.SkipFontOverride = True
        Me.optQtyTO.SkipForeColorOverride = False
        Me.optQtyTO.TabIndex = 82
        Me.optQtyTO.TabStop = True
        Me.optQtyTO.Text = My.Resources.FGres.XX17882689192
        Me.optQtyTO.UseVisualStyleBackColor = False
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(295, 194)
        Me.txtPrice.Name = My.Resources.FGres.XX24450625356
        Me.txtPrice.Size = New System.Drawing.Size(112, 20)
        Me.txtPrice.TabIndex = 81
        Me.txtPrice.Visible = False
        Me.txtPrice.WordWrap = False
        '
        'txtqtyFROM
        '
        Me.txtqtyFROM.BackColor = System.Drawing.Color.White
        Me.txtqtyFROM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtqtyFROM.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtqtyFROM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtqtyFROM.Location = New System.Drawing.Point(295, 170)
        Me.txtqtyFROM.Name = My.Resources.FGres.XX22104595826
        Me.txtqtyFROM.Size = New System.Drawing.Size(112, 20)
        Me.txtqtyFROM.TabIndex = 80
        Me.txtqtyFROM.Visible = False
        Me.txtqtyFROM.WordWrap = False
        '
        'txtCopeFrom
        '
        Me.txtCopeFrom.BackColor = System.Drawing.Color.White
        Me.txtCopeFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCopeFrom.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtCopeFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCopeFrom.Location = New System.Drawing.Point(295, 123)
        Me.txtCopeFrom.Name = My.Resources.FGres.XX24564116876
        Me.txtCopeFrom.Size = New System.Drawing.Size(112, 20)
        Me.txtCopeFrom.TabIndex = 79
        '
        'txtMarginFROM
        '
        Me.txtMarginFROM.BackColor = System.Drawing.Color.White
        Me.txtMarginFROM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMarginFROM.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtMarginFROM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMarginFROM.Location = New System.Drawing.Point(295, 218)
        Me.txtMarginFROM.Name = My.Resources.FGres.XX15647285734
        Me.txtMarginFROM.Size = New System.Drawing.Size(112, 20)
        Me.txtMarginFROM.TabIndex = 78
        '
        'ntlFrom
        '
        Me.ntlFrom.BackColor = System.Drawing.Color.White
        Me.ntlFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ntlFrom.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.ntlFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ntlFrom.Location = New System.Drawing.Point(295, 99)
        Me.ntlFrom.Name = My.Resources.FGres.XX31515088194
        Me.ntlFrom.Size = New System.Drawing.Size(112, 20)
        Me.ntlFrom.TabIndex = 77
        '
        'txtsymbolname
        '
        Me.txtsymbolname.BackColor = System.Drawing.Color.White
        Me.txtsymbolname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtsymbolname.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtsymbolname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtsymbolname.Location = New System.Drawing.Point(295, 74)
        Me.txtsymbolname.Name = My.Resources.FGres.XX21716966862
        Me.txtsymbolname.Size = New System.Drawing.Size(112, 20)
        Me.txtsymbolname.TabIndex = 76
        '
        'txtqty
        '
        Me.txtqty.BackColor = System.Drawing.Color.White
        Me.txtqty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtqty.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtqty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtqty.Location = New System.Drawing.Point(295, 50)
        Me.txtqty.Name = My.Resources.FGres.XX44926725848
        Me.txtqty.Size = New System.Drawing.Size(111, 20)
        Me.txtqty.TabIndex = 75
        '
        'CopeTO
        '
        Me.CopeTO.BackColor = System.Drawing.Color.White
        Me.CopeTO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopeTO.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.CopeTO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CopeTO.Location = New System.Drawing.Point(295, 25)
        Me.CopeTO.Name = My.Resources.FGres.XX45744449251
        Me.CopeTO.Size = New System.Drawing.Size(112, 20)
        Me.CopeTO.TabIndex = 74
        '
        'marginTO
        '
        Me.marginTO.BackColor = System.Drawing.Color.White
        Me.marginTO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.marginTO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.marginTO.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.marginTO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.marginTO.IS_ReadOnly = False
        Me.marginTO.Location = New System.Drawing.Point(128, 25)
        Me.marginTO.Name = My.Resources.FGres.XX44351330032
        Me.marginTO.Size = New System.Drawing.Size(104, 22)
        Me.marginTO.TabIndex = 73
        '
        'ntlTO
        '
        Me.ntlTO.BackColor = System.Drawing.Color.White
        Me.ntlTO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ntlTO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ntlTO.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.ntlTO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ntlTO.IS_ReadOnly = False
        Me.ntlTO.Location = New System.Drawing.Point(127, 123)
        Me.ntlTO.Name = My.Resources.FGres.XX56283067297
        Me.ntlTO.Size = New System.Drawing.Size(104, 22)
        Me.ntlTO.TabIndex = 70
        '
        'cmbStatsType
        '
        Me.cmbStatsType.BackColor = System.Drawing.Color.White
        Me.cmbStatsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatsType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStatsType.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbStatsType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbStatsType.IS_ReadOnly = False
        Me.cmbStatsType.Location = New System.Drawing.Point(127, 218)
        Me.cmbStatsType.Name = My.Resources.FGres.XX13591997692
        Me.cmbStatsType.Size = New System.Drawing.Size(104, 22)
        Me.cmbStatsType.TabIndex = 69
        '
        'cmbSegment1
        '
        Me.cmbSegment1.BackColor = System.Drawing.Color.White
        Me.cmbSegment1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegment1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSegment1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbSegment1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegment1.IS_ReadOnly = False
        Me.cmbSegment1.Location = New System.Drawing.Point(127, 99)
        Me.cmbSegment1.Name = My.Resources.FGres.XX56248761753
        Me.cmbSegment1.Size = New System.Drawing.Size(104, 22)
        Me.cmbSegment1.TabIndex = 68
        '
        'cmbSymbolName
        '
        Me.cmbSymbolName.BackColor = System.Drawing.Color.White
        Me.cmbSymbolName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSymbolName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSymbolName.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbSymbolName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSymbolName.IS_ReadOnly = False
        Me.cmbSymbolName.Location = New System.Drawing.Point(127, 74)
        Me.cmbSymbolName.Name = My.Resources.FGres.XX49248201281
        Me.cmbSymbolName.Size = New System.Drawing.Size(104, 22)
        Me.cmbSymbolName.TabIndex = 67
        '
        'cmbTypeOft
        '
        Me.cmbTypeOft.BackColor = System.Drawing.Color.White
        Me.cmbTypeOft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeOft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTypeOft.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbTypeOft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTypeOft.IS_ReadOnly = False
        Me.cmbTypeOft.Location = New System.Drawing.Point(127, 50)
        Me.cmbTypeOft.Name = My.Resources.FGres.XX39637422918
        Me.cmbTypeOft.Size = New System.Drawing.Size(104, 22)
        Me.cmbTypeOft.TabIndex = 66
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GroupBox8)
        Me.Panel1.Controls.Add(Me.GroupBox13)
        Me.Panel1.Controls.Add(Me.chkInverse)
        Me.Panel1.Controls.Add(Me.chkCycle)
        Me.Panel1.Controls.Add(Me.txtValue2)
        Me.Panel1.Controls.Add(Me.cmbSegment)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.txtValue1)
        Me.Panel1.Controls.Add(Me.cmbCompare1)
        Me.Panel1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(16, 194)
        Me.Panel1.Name = My.Resources.FGres.XX47654243345
        Me.Panel1.Size = New System.Drawing.Size(640, 128)
        Me.Panel1.SkipBackColorOverride = False
        Me.Panel1.SkipForeColorOverride = False
        Me.Panel1.TabIndex = 72
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(287, 5)
        Me.Label9.Name = My.Resources.FGres.XX32337596476
        Me.Label9.Size = New System.Drawing.Size(37, 14)
        Me.Label9.SkipBackColorOverride = False
        Me.Label9.SkipFontOverride = False
        Me.Label9.SkipForeColorOverride = False
        Me.Label9.TabIndex = 109
        Me.Label9.Text = My.Resources.FGres.XX19074539410
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(463, 5)
        Me.Label1.Name = My.Resources.FGres.XX18435696178
        Me.Label1.Size = New System.Drawing.Size(60, 14)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 108
        Me.Label1.Text = My.Resources.FGres.XX36766367608
        '
        'GroupBox8
        '
        Me.GroupBox8.AutoSize = True
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox8.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox8.Location = New System.Drawing.Point(127, 5)
        Me.GroupBox8.Name = My.Resources.FGres.XX50436749005
        Me.GroupBox8.Size = New System.Drawing.Size(33, 14)
        Me.GroupBox8.SkipBackColorOverride = False
        Me.GroupBox8.SkipFontOverride = False
        Me.GroupBox8.SkipForeColorOverride = False
        Me.GroupBox8.TabIndex = 107
        Me.GroupBox8.Text = My.Resources.FGres.XX12125334311
        Me.GroupBox8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox13
        '
        Me.GroupBox13.AutoSize = True
        Me.GroupBox13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox13.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.GroupBox13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox13.Location = New System.Drawing.Point(15, 5)
        Me.GroupBox13.Name = My.Resources.FGres.XX40395488053
        Me.GroupBox13.Size = New System.Drawing.Size(57, 14)
        Me.GroupBox13.SkipBackColorOverride = False
        Me.GroupBox13.SkipFontOverride = False
        Me.GroupBox13.SkipForeColorOverride = False
        Me.GroupBox13.TabIndex = 106
        Me.GroupBox13.Text = My.Resources.FGres.XX41775851926
        '
        'chkInverse
        '
        Me.chkInverse.BackColor = System.Drawing.SystemColors.Control
        Me.chkInverse.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkInverse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInverse.Location = New System.Drawing.Point(15, 77)
        Me.chkInverse.Name = My.Resources.FGres.XX32722425999
        Me.chkInverse.Size = New System.Drawing.Size(104, 16)
        Me.chkInverse.SkipBackColorOverride = False
        Me.chkInverse.SkipFontOverride = False
        Me.chkInverse.SkipForeColorOverride = False
        Me.chkInverse.TabIndex = 95
        Me.chkInverse.Text = My.Resources.FGres.XX22673501189
        Me.chkInverse.UseVisualStyleBackColor = False
        '
        'chkCycle
        '
        Me.chkCycle.BackColor = System.Drawing.SystemColors.Control
        Me.chkCycle.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.chkCycle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCycle.Location = New System.Drawing.Point(15, 37)
        Me.chkCycle.Name = My.Resources.FGres.XX23430262394
        Me.chkCycle.Size = New System.Drawing.Size(96, 16)
        Me.chkCycle.SkipBackColorOverride = False
        Me.chkCycle.SkipFontOverride = False
        Me.chkCycle.SkipForeColorOverride = False
        Me.chkCycle.TabIndex = 94
        Me.chkCycle.Text = My.Resources.FGres.XX10260180412
        Me.chkCycle.UseVisualStyleBackColor = False
        '
        'txtValue2
        '
        Me.txtValue2.BackColor = System.Drawing.Color.White
        Me.txtValue2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue2.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtValue2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtValue2.Location = New System.Drawing.Point(295, 77)
        Me.txtValue2.Name = My.Resources.FGres.XX27364019585
        Me.txtValue2.Size = New System.Drawing.Size(111, 20)
        Me.txtValue2.TabIndex = 93
        '
        'cmbSegment
        '
        Me.cmbSegment.BackColor = System.Drawing.Color.White
        Me.cmbSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSegment.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegment.IS_ReadOnly = False
        Me.cmbSegment.Location = New System.Drawing.Point(127, 77)
        Me.cmbSegment.Name = My.Resources.FGres.XX19847263051
        Me.cmbSegment.Size = New System.Drawing.Size(104, 22)
        Me.cmbSegment.TabIndex = 92
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.optCor)
        Me.Panel4.Controls.Add(Me.optPrice)
        Me.Panel4.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel4.Location = New System.Drawing.Point(439, 69)
        Me.Panel4.Name = My.Resources.FGres.XX44410166183
        Me.Panel4.Size = New System.Drawing.Size(168, 27)
        Me.Panel4.SkipBackColorOverride = False
        Me.Panel4.SkipForeColorOverride = False
        Me.Panel4.TabIndex = 90
        '
        'optCor
        '
        Me.optCor.BackColor = System.Drawing.SystemColors.Control
        Me.optCor.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optCor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCor.Location = New System.Drawing.Point(76, 3)
        Me.optCor.Name = My.Resources.FGres.XX53992952301
        Me.optCor.Size = New System.Drawing.Size(90, 22)
        Me.optCor.SkipBackColorOverride = False
        Me.optCor.SkipFontOverride = False
        Me.optCor.SkipForeColorOverride = False
        Me.optCor.TabIndex = 83
        Me.optCor.Text = My.Resources.FGres.XX18410181711
        Me.optCor.UseVisualStyleBackColor = False
        '
        'optPrice
        '
        Me.optPrice.BackColor = System.Drawing.SystemColors.Control
        Me.optPrice.Checked = True
        Me.optPrice.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.optPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrice.Location = New System.Drawing.Point(12, 3)
        Me.optPrice.Name = My.Resources.FGres.XX48541378112
        Me.optPrice.Size = New System.Drawing.Size(77, 21)
        Me.optPrice.SkipBackColorOverride = False
        Me.optPrice.SkipFontOverride = False
        Me.optPrice.SkipForeColorOverride = False
        Me.optPrice.TabIndex = 82
        Me.optPrice.TabStop = True
        Me.optPrice.Text = My.Resources.FGres.XX17882689192
        Me.optPrice.UseVisualStyleBackColor = False
        '
        'txtValue1
        '
        Me.txtValue1.BackColor = System.Drawing.Color.White
        Me.txtValue1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtValue1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtValue1.Location = New System.Drawing.Point(295, 37)
        Me.txtValue1.Name = My.Resources.FGres.XX36590418273
        Me.txtValue1.Size = New System.Drawing.Size(111, 20)
        Me.txtValue1.TabIndex = 89
        '
        'cmbCompare1
        '
        Me.cmbCompare1.BackColor = System.Drawing.Color.White
        Me.cmbCompare1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompare1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCompare1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbCompare1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCompare1.IS_ReadOnly = False
        Me.cmbCompare1.Location = New System.Drawing.Point(127, 37)
        Me.cmbCompare1.Name = My.Resources.FGres.XX41267309854
        Me.cmbCompare1.Size = New System.Drawing.Size(104, 22)
        Me.cmbCompare1.TabIndex = 88
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(477, 54)
        Me.Label3.Name = My.Resources.FGres.XX18641015985
        Me.Label3.Size = New System.Drawing.Size(60, 14)
        Me.Label3.SkipBackColorOverride = False
        Me.Label3.SkipFontOverride = True
        Me.Label3.SkipForeColorOverride = False
        Me.Label3.TabIndex = 75
        Me.Label3.Text = My.Resources.FGres.XX39242494837
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = My.Resources.FGres.XX12442025650
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(551, 52)
        Me.DateTimePicker1.MinDate = New Date(2012, 4, 23, 0, 0, 0, 0)
        Me.DateTimePicker1.Name = My.Resources.FGres.XX45508542477
        Me.DateTimePicker1.Size = New System.Drawing.Size(170, 20)
        Me.DateTimePicker1.TabIndex = 76
        Me.DateTimePicker1.Value = New Date(2012, 4, 23, 0, 0, 0, 0)
        '
        'cmbSymbolType
        '
        Me.cmbSymbolType.BackColor = System.Drawing.Color.White
        Me.cmbSymbolType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSymbolType.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbSymbolType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSymbolType.IS_ReadOnly = False
        Me.cmbSymbolType.Location = New System.Drawing.Point(346, 52)
        Me.cmbSymbolType.Name = My.Resources.FGres.XX30294133133
        Me.cmbSymbolType.Size = New System.Drawing.Size(54, 22)
        Me.cmbSymbolType.TabIndex = 77
        '
        'txtLotSize
        '
        Me.txtLotSize.BackColor = System.Drawing.Color.White
        Me.txtLotSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotSize.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtLotSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLotSize.Location = New System.Drawing.Point(443, 52)
        Me.txtLotSize.Name = My.Resources.FGres.XX33399140738
        Me.txtLotSize.Size = New System.Drawing.Size(32, 20)
        Me.txtLotSize.TabIndex = 78
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(404, 55)
        Me.Label6.Name = My.Resources.FGres.XX40929170641
        Me.Label6.Size = New System.Drawing.Size(35, 14)
        Me.Label6.SkipBackColorOverride = False
        Me.Label6.SkipFontOverride = True
        Me.Label6.SkipForeColorOverride = False
        Me.Label6.TabIndex = 79
        Me.Label6.Text = My.Resources.FGres.XX41735178014
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(296, 54)
        Me.Label10.Name = My.Resources.FGres.XX21200817219
        Me.Label10.Size = New System.Drawing.Size(42, 14)
        Me.Label10.SkipBackColorOverride = False
        Me.Label10.SkipFontOverride = True
        Me.Label10.SkipForeColorOverride = False
        Me.Label10.TabIndex = 80
        Me.Label10.Text = My.Resources.FGres.XX26628279086
        '
        'cmdSelect
        '
        Me.cmdSelect.ChangeBackGroundImageAtRunTime = False
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSelect.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSelect.Location = New System.Drawing.Point(463, 439)
        Me.cmdSelect.Name = My.Resources.FGres.XX34168819076
        Me.cmdSelect.OverrideForeColor = False
        Me.cmdSelect.Size = New System.Drawing.Size(80, 24)
        Me.cmdSelect.TabIndex = 81
        Me.cmdSelect.Text = My.Resources.FGres.XX22660874476
        '
        'cmdClear
        '
        Me.cmdClear.ChangeBackGroundImageAtRunTime = False
        Me.cmdClear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClear.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClear.Location = New System.Drawing.Point(551, 439)
        Me.cmdClear.Name = My.Resources.FGres.XX31559142895
        Me.cmdClear.OverrideForeColor = False
        Me.cmdClear.Size = New System.Drawing.Size(88, 24)
        Me.cmdClear.TabIndex = 82
        Me.cmdClear.Text = My.Resources.FGres.XX38248968879
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(2, 6)
        Me.Label2.Name = My.Resources.FGres.XX43021001187
        Me.Label2.Size = New System.Drawing.Size(41, 14)
        Me.Label2.SkipBackColorOverride = False
        Me.Label2.SkipFontOverride = False
        Me.Label2.SkipForeColorOverride = False
        Me.Label2.TabIndex = 83
        Me.Label2.Text = My.Resources.FGres.XX23224904873
        Me.Label2.Visible = False
        '
        'cmbSegments2
        '
        Me.cmbSegments2.BackColor = System.Drawing.Color.White
        Me.cmbSegments2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegments2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSegments2.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.cmbSegments2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegments2.IS_ReadOnly = False
        Me.cmbSegments2.Location = New System.Drawing.Point(50, 6)
        Me.cmbSegments2.Name = My.Resources.FGres.XX31690682923
        Me.cmbSegments2.Size = New System.Drawing.Size(120, 22)
        Me.cmbSegments2.TabIndex = 84
        Me.cmbSegments2.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optCumulative)
        Me.GroupBox2.Controls.Add(Me.optParticular)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 7)
        Me.GroupBox2.Name = My.Resources.FGres.XX13486101459
        Me.GroupBox2.Size = New System.Drawing.Size(171, 40)
        Me.GroupBox2.SkipBackColorOverride = False
        Me.GroupBox2.SkipFontOverride = True
        Me.GroupBox2.SkipForeColorOverride = False
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = My.Resources.FGres.XX56302818332
        '
        'ContractSelector1
        '
        Me.ContractSelector1.BackColor = System.Drawing.SystemColors.Control
        Me.ContractSelector1.ChangeStrikeNOptionOnExpiryDate = My.Resources.FGres.XX13519088579
        Me.ContractSelector1.ContractSelectorResize = False
        Me.ContractSelector1.CurrentToken = 0
        Me.ContractSelector1.DisplayStrikePrice = My.Resources.FGres.XX35917185287
        Me.ContractSelector1.ExpiryDate = My.Resources.FGres.XX46687901281
        Me.ContractSelector1.ExpiryDates = Nothing
        Me.ContractSelector1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.ContractSelector1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ContractSelector1.InstrumentName = My.Resources.FGres.XX46687901281
        Me.ContractSelector1.InstrumentNames = Nothing
        Me.ContractSelector1.IsBlankExpiryAllow = False
        Me.ContractSelector1.Location = New System.Drawing.Point(15, 79)
        Me.ContractSelector1.MakeLablesBold = False
        Me.ContractSelector1.Name = My.Resources.FGres.XX29120346829
        Me.ContractSelector1.OptionType = My.Resources.FGres.XX46687901281
        Me.ContractSelector1.SelectFirstExpiryDate = False
        Me.ContractSelector1.ShowExpiryDate = True
        Me.ContractSelector1.ShowInstrumentName = True
        Me.ContractSelector1.ShowMultipleStrikePrice = False
        Me.ContractSelector1.ShowNameInSymbol = False
        Me.ContractSelector1.ShowOptionType = True
        Me.ContractSelector1.ShowStrikePrice = True
        Me.ContractSelector1.ShowSymbol = True
        Me.ContractSelector1.Size = New System.Drawing.Size(650, 40)
        Me.ContractSelector1.SkipOverride = False
        Me.ContractSelector1.StrikePrices = Nothing
        Me.ContractSelector1.Symbol = My.Resources.FGres.XX46687901281
        Me.ContractSelector1.TabIndex = 86
        '
        'Time1
        '
        Me.Time1.BackColor = System.Drawing.Color.White
        Me.Time1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Time1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Time1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Time1.Location = New System.Drawing.Point(79, 781)
        Me.Time1.Name = My.Resources.FGres.XX28559195469
        Me.Time1.Size = New System.Drawing.Size(104, 20)
        Me.Time1.TabIndex = 93
        Me.Time1.Visible = False
        '
        'minutes1
        '
        Me.minutes1.BackColor = System.Drawing.Color.White
        Me.minutes1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.minutes1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.minutes1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.minutes1.Location = New System.Drawing.Point(527, 781)
        Me.minutes1.Name = My.Resources.FGres.XX22278825861
        Me.minutes1.Size = New System.Drawing.Size(104, 20)
        Me.minutes1.TabIndex = 98
        Me.minutes1.Visible = False
        '
        'seconds1
        '
        Me.seconds1.BackColor = System.Drawing.Color.White
        Me.seconds1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.seconds1.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.seconds1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.seconds1.Location = New System.Drawing.Point(287, 781)
        Me.seconds1.Name = My.Resources.FGres.XX45544725202
        Me.seconds1.Size = New System.Drawing.Size(104, 20)
        Me.seconds1.TabIndex = 97
        Me.seconds1.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label11.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(15, 781)
        Me.Label11.Name = My.Resources.FGres.XX42842175153
        Me.Label11.Size = New System.Drawing.Size(58, 14)
        Me.Label11.SkipBackColorOverride = False
        Me.Label11.SkipFontOverride = False
        Me.Label11.SkipForeColorOverride = False
        Me.Label11.TabIndex = 101
        Me.Label11.Text = My.Resources.FGres.XX13510664577
        Me.Label11.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(223, 781)
        Me.Label14.Name = My.Resources.FGres.XX18525339867
        Me.Label14.Size = New System.Drawing.Size(40, 14)
        Me.Label14.SkipBackColorOverride = False
        Me.Label14.SkipFontOverride = False
        Me.Label14.SkipForeColorOverride = False
        Me.Label14.TabIndex = 106
        Me.Label14.Text = My.Resources.FGres.XX30731355294
        Me.Label14.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label17.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(415, 781)
        Me.Label17.Name = My.Resources.FGres.XX36411631939
        Me.Label17.Size = New System.Drawing.Size(97, 14)
        Me.Label17.SkipBackColorOverride = False
        Me.Label17.SkipFontOverride = False
        Me.Label17.SkipForeColorOverride = False
        Me.Label17.TabIndex = 110
        Me.Label17.Text = My.Resources.FGres.XX26895199600
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label18.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(174, 10)
        Me.Label18.Name = My.Resources.FGres.XX18428492746
        Me.Label18.Size = New System.Drawing.Size(44, 14)
        Me.Label18.SkipBackColorOverride = False
        Me.Label18.SkipFontOverride = False
        Me.Label18.SkipForeColorOverride = False
        Me.Label18.TabIndex = 118
        Me.Label18.Text = My.Resources.FGres.XX22107268322
        Me.Label18.Visible = False
        '
        'txtIndockIdTBS
        '
        Me.txtIndockIdTBS.BackColor = System.Drawing.Color.White
        Me.txtIndockIdTBS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIndockIdTBS.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.txtIndockIdTBS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtIndockIdTBS.Location = New System.Drawing.Point(219, 7)
        Me.txtIndockIdTBS.Name = My.Resources.FGres.XX21382325207
        Me.txtIndockIdTBS.Size = New System.Drawing.Size(56, 20)
        Me.txtIndockIdTBS.TabIndex = 117
        Me.txtIndockIdTBS.Visible = False
        '
        'cmpRichtextbox
        '
        Me.cmpRichtextbox.Location = New System.Drawing.Point(143, 407)
        Me.cmpRichtextbox.MaxLength = 254
        Me.cmpRichtextbox.Name = My.Resources.FGres.XX18215217926
        Me.cmpRichtextbox.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.cmpRichtextbox.Size = New System.Drawing.Size(281, 68)
        Me.cmpRichtextbox.TabIndex = 119
        Me.cmpRichtextbox.Text = My.Resources.FGres.XX46687901281
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!)
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(42, 424)
        Me.Label12.Name = My.Resources.FGres.XX15102700691
        Me.Label12.Size = New System.Drawing.Size(49, 14)
        Me.Label12.SkipBackColorOverride = False
        Me.Label12.SkipFontOverride = True
        Me.Label12.SkipForeColorOverride = False
        Me.Label12.TabIndex = 120
        Me.Label12.Text = My.Resources.FGres.XX47578237616
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.txtIndockIdTBS)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.cmbSegments2)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Font = New System.Drawing.Font(My.Resources.FGres.XX37228972181, 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel5.Location = New System.Drawing.Point(16, 107)
        Me.Panel5.Name = My.Resources.FGres.XX40138879706
        Me.Panel5.Size = New System.Drawing.Size(294, 34)
        Me.Panel5.SkipBackColorOverride = False
        Me.Panel5.SkipForeColorOverride = False
        Me.Panel5.TabIndex = 124
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(849, 55)
        Me.TextBox1.Name = My.Resources.FGres.XX25913087646
        Me.TextBox1.Size = New System.Drawing.Size(39, 20)
        Me.TextBox1.TabIndex = 125
        Me.TextBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(849, 118)
        Me.TextBox2.Name = My.Resources.FGres.XX21167054356
        Me.TextBox2.Size = New System.Drawing.Size(39, 20)
        Me.TextBox2.TabIndex = 126
        Me.TextBox2.Visible = False
        '
        'frmUserAlerts
        '
        Me.AcceptButton = Me.cmdSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClear
        Me.ClientSize = New System.Drawing.Size(733, 487)
        Me.Controls.Add(Me.txtLotSize)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmpRichtextbox)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.minutes1)
        Me.Controls.Add(Me.seconds1)
        Me.Controls.Add(Me.Time1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbSymbolType)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.lblDepth)
        Me.Controls.Add(Me.cmbDepth)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.lblAlertStatus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.ContractSelector1)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MyText = My.Resources.FGres.XX57155810209
        Me.Name = My.Resources.FGres.XX45221044168
        Me.Text = My.Resources.FGres.XX57155810209
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox9, 0)
        Me.Controls.SetChildIndex(Me.ContractSelector1, 0)
        Me.Controls.SetChildIndex(Me.Panel5, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.lblAlertStatus, 0)
        Me.Controls.SetChildIndex(Me.cmbStatus, 0)
        Me.Controls.SetChildIndex(Me.cmbDepth, 0)
        Me.Controls.SetChildIndex(Me.lblDepth, 0)
        Me.Controls.SetChildIndex(Me.cmdSelect, 0)
        Me.Controls.SetChildIndex(Me.cmdClear, 0)
        Me.Controls.SetChildIndex(Me.cmbSymbolType, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.DateTimePicker1, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Time1, 0)
        Me.Controls.SetChildIndex(Me.seconds1, 0)
        Me.Controls.SetChildIndex(Me.minutes1, 0)
        Me.Controls.SetChildIndex(Me.Label11, 0)
        Me.Controls.SetChildIndex(Me.Label14, 0)
        Me.Controls.SetChildIndex(Me.Label17, 0)
        Me.Controls.SetChildIndex(Me.cmpRichtextbox, 0)
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.TextBox1, 0)
        Me.Controls.SetChildIndex(Me.TextBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.txtLotSize, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAlertStatus As GUI.cmpLabel
    Friend WithEvents cmbStatus As GUI.cmpCombobox
    Friend WithEvents cmbDepth As GUI.cmpCombobox
    Friend WithEvents lblDepth As GUI.cmpLabel
    Friend WithEvents optCumulative As GUI.cmpRadioButton
    Friend WithEvents optParticular As GUI.cmpRadioButton
    Friend WithEvents GroupBox1 As GUI.cmpPanel
    Friend WithEvents cmbCompany As GUI.AutoCompleteTextBox
    Friend WithEvents txtDpId As GUI.cmpTextbox
    Friend WithEvents lblDpId As GUI.cmpLabel
    Friend WithEvents lblCompany As GUI.cmpLabel
    Friend WithEvents GroupBox9 As GUI.cmpPanel
    Friend WithEvents chkCOPETO As GUI.cmpCheckbox
    Friend WithEvents txtCOPETOamount As GUI.cmpTextbox
    Friend WithEvents cmbCOPETOcompare As GUI.cmpCombobox
    Friend WithEvents cmbCOPEFROMCompare As GUI.cmpLabel
    Friend WithEvents Label8 As GUI.cmpLabel
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents Label13 As GUI.cmpLabel
    Friend WithEvents chkCOPEFROM As GUI.cmpCheckbox
    Friend WithEvents rdbFrom As GUI.cmpCheckbox
    Friend WithEvents rdbTo As GUI.cmpCheckbox
    Friend WithEvents chkCOPETO1 As GUI.cmpCheckbox
    Friend WithEvents chkMarginFROM As GUI.cmpCheckbox
    Friend WithEvents chkMarginTO As GUI.cmpCheckbox
    Friend WithEvents chknotional As GUI.cmpCheckbox
    Friend WithEvents chkCondition As GUI.cmpCheckbox
    Friend WithEvents Panel3 As GUI.cmpPanel
    Friend WithEvents optCopeTOP As GUI.cmpRadioButton
    Friend WithEvents optCOPEAvg As GUI.cmpRadioButton
    Friend WithEvents Panel2 As GUI.cmpPanel
    Friend WithEvents optQty As GUI.cmpRadioButton
    Friend WithEvents optQtyTO As GUI.cmpRadioButton
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtqtyFROM As GUI.cmpTextbox
    Friend WithEvents txtCopeFrom As GUI.cmpTextbox
    Friend WithEvents txtMarginFROM As GUI.cmpTextbox
    Friend WithEvents ntlFrom As GUI.cmpTextbox
    Friend WithEvents txtsymbolname As GUI.cmpTextbox
    Friend WithEvents txtqty As GUI.cmpTextbox
    Friend WithEvents CopeTO As GUI.cmpTextbox
    Friend WithEvents marginTO As GUI.cmpCombobox
    Friend WithEvents ntlTO As GUI.cmpCombobox
    Friend WithEvents cmbStatsType As GUI.cmpCombobox
    Friend WithEvents cmbSegment1 As GUI.cmpCombobox
    Friend WithEvents cmbSymbolName As GUI.cmpCombobox
    Friend WithEvents cmbTypeOft As GUI.cmpCombobox
    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents Label9 As GUI.cmpLabel
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents GroupBox8 As GUI.cmpLabel
    Friend WithEvents GroupBox13 As GUI.cmpLabel
    Friend WithEvents chkInverse As GUI.cmpCheckbox
    Friend WithEvents chkCycle As GUI.cmpCheckbox
    Friend WithEvents txtValue2 As GUI.cmpTextbox
    Friend WithEvents cmbSegment As GUI.cmpCombobox
    Friend WithEvents Panel4 As GUI.cmpPanel
    Friend WithEvents optCor As GUI.cmpRadioButton
    Friend WithEvents txtValue1 As GUI.cmpTextbox
    Friend WithEvents cmbCompare1 As GUI.cmpCombobox
    Friend WithEvents Label3 As GUI.cmpLabel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbSymbolType As GUI.cmpCombobox
    Friend WithEvents txtLotSize As GUI.cmpTextbox
    Friend WithEvents Label6 As GUI.cmpLabel
    Friend WithEvents Label10 As GUI.cmpLabel
    Friend WithEvents cmdSelect As GUI.cmpButton
    Friend WithEvents cmdClear As GUI.cmpButton
    Friend WithEvents Label2 As GUI.cmpLabel
    Friend WithEvents cmbSegments2 As GUI.cmpCombobox
    Friend WithEvents GroupBox2 As GUI.cmpGroupBox
    Friend WithEvents ContractSelector1 As ContractSelector.ContractSelector
    Friend WithEvents Time1 As GUI.cmpTextbox
    Friend WithEvents minutes1 As GUI.cmpTextbox
    Friend WithEvents seconds1 As GUI.cmpTextbox
    Friend WithEvents Label11 As GUI.cmpLabel
    Friend WithEvents Label14 As GUI.cmpLabel
    Friend WithEvents Label17 As GUI.cmpLabel
    Friend WithEvents Label18 As GUI.cmpLabel
    Friend WithEvents txtIndockIdTBS As GUI.cmpTextbox
    Friend WithEvents cmpRichtextbox As System.Windows.Forms.RichTextBox
    Friend WithEvents Label12 As GUI.cmpLabel
    Friend WithEvents Panel5 As GUI.cmpPanel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
End Class
