Partial Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        colOEOrder = New GUI.cmpPanel(components)
        colOEDetail = New GUI.cmpPanel(components)
        cmpOESize = New GUI.cmpCheckbox(components)
        cmpOEPrice = New GUI.cmpPanel(components)
        dtpGTDate = New DateTimePicker()
        txtGTDate = New TextBox()
        colOESettAcc = New GUI.cmpPanel(components)
        cmpOEGTC = New GUI.cmpCombobox(components)
        cmpGTC = New GUI.cmpLabel(components)
        colOEPrice = New GUI.cmpPanel(components)
        cmpSSA = New GUI.cmpCombobox(components)
        cmpSAC = New GUI.cmpLabel(components)
        colCLT = New GUI.cmpPanel(components)
        backofficeClientCombobox = New LoginBackOfficeIdControl.BackOffice()
        cmpCLT = New GUI.cmpPanel(components)
        cmpBLT = New GUI.cmpLabel(components)
        colDPM = New GUI.cmpPanel(components)
        txtDPM = New TextBox()
        cmpDPM = New GUI.cmpLabel(components)
        colICR = New GUI.cmpPanel(components)
        txtICR = New GUI.cmpTextbox(components)
        cmpICR = New GUI.cmpLabel(components)
        colICV = New GUI.cmpPanel(components)
        txtICV = New GUI.cmpTextbox(components)
        cmpICV = New GUI.cmpLabel(components)
        colIDV = New GUI.cmpPanel(components)
        txtIDV = New TextBox()
        cmpIDV = New GUI.cmpLabel(components)
        colTSL = New GUI.cmpPanel(components)
        txtTriggerPrice = New GUI.AutoCompleteTextBox()
        cmpTriggerPrice = New GUI.cmpLabel(components)
        colCNC = New GUI.cmpPanel(components)
        txtClientNarration = New GUI.AutoCompleteTextBox()
        lblClientNarration = New GUI.cmpLabel(components)
        colNar = New GUI.cmpPanel(components)
        dmaBrokerCombobox = New GUI.cmpCombobox(components)
        lblNarration = New GUI.cmpLabel(components)
        colOEType = New GUI.cmpPanel(components)
        colTIF = New GUI.cmpPanel(components)
        cmpToggleDefaultTIF = New Button()
        colTPD = New GUI.cmpPanel(components)
        txtTYPE = New TextBox()
        colTME = New GUI.cmpPanel(components)
        txtTickerSymbol = New GUI.cmpCheckbox(components)
        colTPA = New GUI.cmpPanel(components)
        txtQty = New TextBox()
        cmpQty = New GUI.cmpLabel(components)
        colSPD = New GUI.cmpPanel(components)
        txtSpread = New TextBox()
        cmpSpread = New GUI.cmpLabel(components)
        colPID = New GUI.cmpPanel(components)
        txtConfirm = New TextBox()
        cmpConfirm = New GUI.cmpLabel(components)
        colPUR = New GUI.cmpPanel(components)
        txtPurpose = New TextBox()
        cmpPurpose = New GUI.cmpLabel(components)
        colSID = New GUI.cmpPanel(components)
        txtSubPurpose = New TextBox()
        cmpSubPurpose = New GUI.cmpLabel(components)
        colPPD = New GUI.cmpPanel(components)
        txtPosDedr = New TextBox()
        cmpPosDedr = New GUI.cmpLabel(components)
        colBSP = New GUI.cmpPanel(components)
        cmbBuySell = New GUI.cmpCombobox(components)
        cmpBuySell = New GUI.cmpLabel(components)
        colOEOrder.SuspendLayout()
        colOEDetail.SuspendLayout()
        cmpOEPrice.SuspendLayout()
        colOESettAcc.SuspendLayout()
        colOEPrice.SuspendLayout()
        colCLT.SuspendLayout()
        backofficeClientCombobox.SuspendLayout()
        colDPM.SuspendLayout()
        colICR.SuspendLayout()
        colICV.SuspendLayout()
        colIDV.SuspendLayout()
        colTSL.SuspendLayout()
        colCNC.SuspendLayout()
        colNar.SuspendLayout()
        colOEType.SuspendLayout()
        colTIF.SuspendLayout()
        colTPD.SuspendLayout()
        colTME.SuspendLayout()
        colTPA.SuspendLayout()
        colSPD.SuspendLayout()
        colPID.SuspendLayout()
        colPUR.SuspendLayout()
        colSID.SuspendLayout()
        colPPD.SuspendLayout()
        colBSP.SuspendLayout()
        SuspendLayout()
        ' 
        ' colOEOrder
        ' 
        colOEOrder.BackColor = SystemColors.Control
        colOEOrder.Controls.Add(colOEDetail)
        colOEOrder.Controls.Add(cmpOEPrice)
        colOEOrder.Controls.Add(colOESettAcc)
        colOEOrder.Controls.Add(colOEPrice)
        colOEOrder.Controls.Add(colCLT)
        colOEOrder.Controls.Add(colDPM)
        colOEOrder.Controls.Add(colICR)
        colOEOrder.Controls.Add(colICV)
        colOEOrder.Controls.Add(colIDV)
        colOEOrder.Controls.Add(colTSL)
        colOEOrder.Controls.Add(colCNC)
        colOEOrder.Controls.Add(colNar)
        colOEOrder.Dock = DockStyle.Top
        colOEOrder.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colOEOrder.ForeColor = SystemColors.ControlText
        colOEOrder.Location = New Point(0, 0)
        colOEOrder.Name = fn.큺퀿()
        colOEOrder.Size = New Size(1364, 40)
        colOEOrder.SkipBackColorOverride = False
        colOEOrder.SkipForeColorOverride = False
        colOEOrder.TabIndex = 0
        ' 
        ' colOEDetail
        ' 
        colOEDetail.BackColor = SystemColors.Control
        colOEDetail.CausesValidation = False
        colOEDetail.Controls.Add(cmpOESize)
        colOEDetail.Dock = DockStyle.Left
        colOEDetail.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colOEDetail.ForeColor = SystemColors.ControlText
        colOEDetail.Location = New Point(1438, 0)
        colOEDetail.Name = fn.큘큑()
        colOEDetail.Size = New Size(48, 40)
        colOEDetail.SkipBackColorOverride = False
        colOEDetail.SkipForeColorOverride = False
        colOEDetail.TabIndex = 1
        colOEDetail.Visible = False
        ' 
        ' cmpOESize
        ' 
        cmpOESize.AutoSize = True
        cmpOESize.BackColor = SystemColors.Control
        cmpOESize.Font = New Font(fn.쿼(), 8.25F)
        cmpOESize.ForeColor = SystemColors.ControlText
        cmpOESize.Location = New Point(3, 11)
        cmpOESize.Name = fn.큘퀩()
        cmpOESize.Size = New Size(49, 17)
        cmpOESize.SkipBackColorOverride = False
        cmpOESize.SkipFontOverride = False
        cmpOESize.SkipForeColorOverride = False
        cmpOESize.TabIndex = 0
        cmpOESize.Text = fn.퀶()
        cmpOESize.UseVisualStyleBackColor = False
        ' 
        ' cmpOEPrice
        ' 
        cmpOEPrice.BackColor = SystemColors.Control
        cmpOEPrice.Controls.Add(dtpGTDate)
        cmpOEPrice.Controls.Add(txtGTDate)
        cmpOEPrice.Dock = DockStyle.Left
        cmpOEPrice.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        cmpOEPrice.ForeColor = SystemColors.ControlText
        cmpOEPrice.Location = New Point(1328, 0)
        cmpOEPrice.Name = fn.큘큧()
        cmpOEPrice.Size = New Size(110, 40)
        cmpOEPrice.SkipBackColorOverride = False
        cmpOEPrice.SkipForeColorOverride = False
        cmpOEPrice.TabIndex = 9
        cmpOEPrice.Visible = False
        ' 
        ' dtpGTDate
        ' 
        dtpGTDate.CustomFormat = fn.퀔큙()
        dtpGTDate.Font = New Font(fn.쿼(), 8.25F, FontStyle.Regular, GraphicsUnit.Point, 0)
        dtpGTDate.Format = DateTimePickerFormat.Custom
        dtpGTDate.Location = New Point(8, 8)
        dtpGTDate.Name = fn.큘큫()
        dtpGTDate.Size = New Size(99, 20)
        dtpGTDate.TabIndex = 24
        ' 
        ' txtGTDate
        ' 
        txtGTDate.Location = New Point(8, 8)
        txtGTDate.Name = fn.큘퀪()
        txtGTDate.Size = New Size(45, 20)
        txtGTDate.TabIndex = 24
        txtGTDate.Visible = False
        ' 
        ' colOESettAcc
        ' 
        colOESettAcc.BackColor = SystemColors.Control
        colOESettAcc.Controls.Add(cmpOEGTC)
        colOESettAcc.Controls.Add(cmpGTC)
        colOESettAcc.Dock = DockStyle.Left
        colOESettAcc.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colOESettAcc.ForeColor = SystemColors.ControlText
        colOESettAcc.Location = New Point(1236, 0)
        colOESettAcc.Name = fn.큘퀢()
        colOESettAcc.Size = New Size(92, 40)
        colOESettAcc.SkipBackColorOverride = False
        colOESettAcc.SkipForeColorOverride = False
        colOESettAcc.TabIndex = 8
        ' 
        ' cmpOEGTC
        ' 
        cmpOEGTC.BackColor = Color.White
        cmpOEGTC.DropDownStyle = ComboBoxStyle.DropDownList
        cmpOEGTC.FlatStyle = FlatStyle.Flat
        cmpOEGTC.Font = New Font(fn.쿼(), 8.25F)
        cmpOEGTC.ForeColor = SystemColors.ControlText
        cmpOEGTC.IS_ReadOnly = False
        cmpOEGTC.Location = New Point(31, 8)
        cmpOEGTC.Name = fn.큘퀊()
        cmpOEGTC.Size = New Size(58, 21)
        cmpOEGTC.TabIndex = 0
        ' 
        ' cmpGTC
        ' 
        cmpGTC.AutoSize = True
        cmpGTC.FlatStyle = FlatStyle.Flat
        cmpGTC.Font = New Font(fn.쿼(), 8.25F)
        cmpGTC.ForeColor = SystemColors.ControlText
        cmpGTC.Location = New Point(2, 11)
        cmpGTC.Margin = New Padding(0)
        cmpGTC.Name = fn.큘퀥()
        cmpGTC.Size = New Size(30, 13)
        cmpGTC.SkipBackColorOverride = False
        cmpGTC.SkipFontOverride = False
        cmpGTC.SkipForeColorOverride = False
        cmpGTC.TabIndex = 11
        cmpGTC.Text = fn.큘퀨()
        cmpGTC.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colOEPrice
        ' 
        colOEPrice.BackColor = SystemColors.Control
        colOEPrice.Controls.Add(cmpSSA)
        colOEPrice.Controls.Add(cmpSAC)
        colOEPrice.Dock = DockStyle.Left
        colOEPrice.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colOEPrice.ForeColor = SystemColors.ControlText
        colOEPrice.Location = New Point(1108, 0)
        colOEPrice.Name = fn.퀆퀴()
        colOEPrice.Size = New Size(128, 40)
        colOEPrice.SkipBackColorOverride = False
        colOEPrice.SkipForeColorOverride = False
        colOEPrice.TabIndex = 7
        ' 
        ' cmpSSA
        ' 
        cmpSSA.BackColor = Color.White
        cmpSSA.DropDownStyle = ComboBoxStyle.DropDownList
        cmpSSA.FlatStyle = FlatStyle.Flat
        cmpSSA.Font = New Font(fn.쿼(), 8.25F)
        cmpSSA.ForeColor = SystemColors.ControlText
        cmpSSA.IS_ReadOnly = False
        cmpSSA.Location = New Point(59, 8)
        cmpSSA.Name = fn.퀍()
        cmpSSA.Size = New Size(64, 21)
        cmpSSA.TabIndex = 0
        ' 
        ' cmpSAC
        ' 
        cmpSAC.AutoSize = True
        cmpSAC.FlatStyle = FlatStyle.Flat
        cmpSAC.Font = New Font(fn.쿼(), 8.25F)
        cmpSAC.ForeColor = SystemColors.ControlText
        cmpSAC.Location = New Point(0, 11)
        cmpSAC.Margin = New Padding(0)
        cmpSAC.Name = fn.퀦()
        cmpSAC.Size = New Size(57, 13)
        cmpSAC.SkipBackColorOverride = False
        cmpSAC.SkipFontOverride = False
        cmpSAC.SkipForeColorOverride = False
        cmpSAC.TabIndex = 11
        cmpSAC.Text = fn.퀆큛()
        cmpSAC.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colCLT
        ' 
        colCLT.BackColor = SystemColors.Control
        colCLT.CausesValidation = False
        colCLT.Controls.Add(backofficeClientCombobox)
        colCLT.Controls.Add(cmpBLT)
        colCLT.Dock = DockStyle.Left
        colCLT.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colCLT.ForeColor = SystemColors.ControlText
        colCLT.Location = New Point(897, 0)
        colCLT.Name = fn.퀆큳()
        colCLT.Size = New Size(211, 40)
        colCLT.SkipBackColorOverride = False
        colCLT.SkipForeColorOverride = False
        colCLT.TabIndex = 6
        ' 
        ' backofficeClientCombobox
        ' 
        backofficeClientCombobox.BackColor = SystemColors.Control
        backofficeClientCombobox.CheckInstrumentFlag = False
        backofficeClientCombobox.Controls.Add(cmpCLT)
        backofficeClientCombobox.CurrentDMA_Broker = Nothing
        backofficeClientCombobox.Font = New Font(fn.쿼(), 8.25F)
        backofficeClientCombobox.ForeColor = SystemColors.ControlText
        backofficeClientCombobox.Location = New Point(27, 8)
        backofficeClientCombobox.LoginDetails = Nothing
        backofficeClientCombobox.Name = fn.퀈큭()
        backofficeClientCombobox.SearchInstitutionalClientsOnly = False
        backofficeClientCombobox.ShowAccountPrefix = False
        backofficeClientCombobox.Size = New Size(178, 21)
        backofficeClientCombobox.SkipOverride = False
        backofficeClientCombobox.TabIndex = 0
        backofficeClientCombobox.UserId = 0
        ' 
        ' cmpCLT
        ' 
        cmpCLT.BackColor = SystemColors.Control
        cmpCLT.Enabled = False
        cmpCLT.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        cmpCLT.ForeColor = SystemColors.ControlText
        cmpCLT.Location = New Point(-9, 0)
        cmpCLT.Name = fn.큱()
        cmpCLT.Size = New Size(182, 21)
        cmpCLT.SkipBackColorOverride = False
        cmpCLT.SkipForeColorOverride = False
        cmpCLT.TabIndex = 0
        ' 
        ' cmpBLT
        ' 
        cmpBLT.AutoSize = True
        cmpBLT.FlatStyle = FlatStyle.Flat
        cmpBLT.Font = New Font(fn.쿼(), 8.25F)
        cmpBLT.ForeColor = SystemColors.ControlText
        cmpBLT.Location = New Point(0, 11)
        cmpBLT.Name = fn.퀵큔()
        cmpBLT.Size = New Size(26, 13)
        cmpBLT.SkipBackColorOverride = False
        cmpBLT.SkipFontOverride = False
        cmpBLT.SkipForeColorOverride = False
        cmpBLT.TabIndex = 0
        cmpBLT.Text = fn.퀹퀺()
        cmpBLT.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colDPM
        ' 
        colDPM.BackColor = SystemColors.Control
        colDPM.CausesValidation = False
        colDPM.Controls.Add(txtDPM)
        colDPM.Controls.Add(cmpDPM)
        colDPM.Dock = DockStyle.Left
        colDPM.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colDPM.ForeColor = SystemColors.ControlText
        colDPM.Location = New Point(747, 0)
        colDPM.Name = fn.퀟큛()
        colDPM.Size = New Size(150, 40)
        colDPM.SkipBackColorOverride = False
        colDPM.SkipForeColorOverride = False
        colDPM.TabIndex = 5
        ' 
        ' txtDPM
        ' 
        txtDPM.BackColor = Color.White
        txtDPM.BorderStyle = BorderStyle.FixedSingle
        txtDPM.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtDPM.ForeColor = Color.Black
        txtDPM.Location = New Point(75, 8)
        txtDPM.Name = fn.퀀퀑()
        txtDPM.Size = New Size(72, 21)
        txtDPM.TabIndex = 0
        txtDPM.Text = fn.퀒()
        txtDPM.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpDPM
        ' 
        cmpDPM.AutoSize = True
        cmpDPM.FlatStyle = FlatStyle.Flat
        cmpDPM.Font = New Font(fn.쿼(), 8.25F)
        cmpDPM.ForeColor = SystemColors.ControlText
        cmpDPM.Location = New Point(0, 11)
        cmpDPM.Name = fn.퀀큺()
        cmpDPM.Size = New Size(23, 13)
        cmpDPM.SkipBackColorOverride = False
        cmpDPM.SkipFontOverride = False
        cmpDPM.SkipForeColorOverride = False
        cmpDPM.TabIndex = 0
        cmpDPM.Text = fn.큘퀾()
        cmpDPM.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colICR
        ' 
        colICR.BackColor = SystemColors.Control
        colICR.CausesValidation = False
        colICR.Controls.Add(txtICR)
        colICR.Controls.Add(cmpICR)
        colICR.Dock = DockStyle.Left
        colICR.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colICR.ForeColor = SystemColors.ControlText
        colICR.Location = New Point(661, 0)
        colICR.Name = fn.퀆퀜()
        colICR.Size = New Size(86, 40)
        colICR.SkipBackColorOverride = False
        colICR.SkipForeColorOverride = False
        colICR.TabIndex = 4
        ' 
        ' txtICR
        ' 
        txtICR.BackColor = Color.White
        txtICR.BorderStyle = BorderStyle.FixedSingle
        txtICR.Font = New Font(fn.쿼(), 8.25F)
        txtICR.ForeColor = SystemColors.ControlText
        txtICR.Location = New Point(24, 8)
        txtICR.Name = fn.쿼퀑()
        txtICR.Size = New Size(60, 20)
        txtICR.TabIndex = 0
        txtICR.Text = fn.큈()
        txtICR.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpICR
        ' 
        cmpICR.AutoSize = True
        cmpICR.FlatStyle = FlatStyle.Flat
        cmpICR.Font = New Font(fn.쿼(), 8.25F)
        cmpICR.ForeColor = SystemColors.ControlText
        cmpICR.Location = New Point(0, 11)
        cmpICR.Name = fn.퀌퀲()
        cmpICR.Size = New Size(23, 13)
        cmpICR.SkipBackColorOverride = False
        cmpICR.SkipFontOverride = False
        cmpICR.SkipForeColorOverride = False
        cmpICR.TabIndex = 0
        cmpICR.Text = fn.큢()
        cmpICR.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colICV
        ' 
        colICV.BackColor = SystemColors.Control
        colICV.CausesValidation = False
        colICV.Controls.Add(txtICV)
        colICV.Controls.Add(cmpICV)
        colICV.Dock = DockStyle.Left
        colICV.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colICV.ForeColor = SystemColors.ControlText
        colICV.Location = New Point(524, 0)
        colICV.Name = fn.큘큥()
        colICV.Size = New Size(137, 40)
        colICV.SkipBackColorOverride = False
        colICV.SkipForeColorOverride = False
        colICV.TabIndex = 3
        ' 
        ' txtICV
        ' 
        txtICV.BackColor = Color.White
        txtICV.BorderStyle = BorderStyle.FixedSingle
        txtICV.Font = New Font(fn.쿼(), 8.25F)
        txtICV.ForeColor = SystemColors.ControlText
        txtICV.Location = New Point(41, 8)
        txtICV.Name = fn.큞큤()
        txtICV.Size = New Size(94, 20)
        txtICV.TabIndex = 0
        txtICV.Text = fn.퀒()
        txtICV.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpICV
        ' 
        cmpICV.AutoSize = True
        cmpICV.FlatStyle = FlatStyle.Flat
        cmpICV.Font = New Font(fn.쿼(), 8.25F)
        cmpICV.ForeColor = SystemColors.ControlText
        cmpICV.Location = New Point(1, 11)
        cmpICV.Name = fn.큞퀙()
        cmpICV.Size = New Size(34, 13)
        cmpICV.SkipBackColorOverride = False
        cmpICV.SkipFontOverride = False
        cmpICV.SkipForeColorOverride = False
        cmpICV.TabIndex = 0
        cmpICV.Text = fn.퀐퀶()
        cmpICV.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colIDV
        ' 
        colIDV.BackColor = SystemColors.Control
        colIDV.CausesValidation = False
        colIDV.Controls.Add(txtIDV)
        colIDV.Controls.Add(cmpIDV)
        colIDV.Dock = DockStyle.Left
        colIDV.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colIDV.ForeColor = SystemColors.ControlText
        colIDV.Location = New Point(394, 0)
        colIDV.Name = fn.큘큔()
        colIDV.Size = New Size(130, 40)
        colIDV.SkipBackColorOverride = False
        colIDV.SkipForeColorOverride = False
        colIDV.TabIndex = 2
        ' 
        ' txtIDV
        ' 
        txtIDV.BackColor = Color.White
        txtIDV.BorderStyle = BorderStyle.FixedSingle
        txtIDV.Enabled = False
        txtIDV.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtIDV.ForeColor = Color.Black
        txtIDV.Location = New Point(53, 8)
        txtIDV.Name = fn.큘퀳()
        txtIDV.Size = New Size(74, 21)
        txtIDV.TabIndex = 0
        txtIDV.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpIDV
        ' 
        cmpIDV.AutoSize = True
        cmpIDV.FlatStyle = FlatStyle.Flat
        cmpIDV.Font = New Font(fn.쿼(), 8.25F)
        cmpIDV.ForeColor = SystemColors.ControlText
        cmpIDV.Location = New Point(0, 11)
        cmpIDV.Margin = New Padding(0)
        cmpIDV.Name = fn.큵큱()
        cmpIDV.Size = New Size(49, 13)
        cmpIDV.SkipBackColorOverride = False
        cmpIDV.SkipFontOverride = False
        cmpIDV.SkipForeColorOverride = False
        cmpIDV.TabIndex = 0
        cmpIDV.Text = fn.큵퀩()
        cmpIDV.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colTSL
        ' 
        colTSL.BackColor = SystemColors.Control
        colTSL.CausesValidation = False
        colTSL.Controls.Add(txtTriggerPrice)
        colTSL.Controls.Add(cmpTriggerPrice)
        colTSL.Dock = DockStyle.Left
        colTSL.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colTSL.ForeColor = SystemColors.ControlText
        colTSL.Location = New Point(263, 0)
        colTSL.Name = fn.큘쿽()
        colTSL.Size = New Size(131, 40)
        colTSL.SkipBackColorOverride = False
        colTSL.SkipForeColorOverride = False
        colTSL.TabIndex = 1
        ' 
        ' txtTriggerPrice
        ' 
        txtTriggerPrice.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtTriggerPrice.AutoCompleteSource = AutoCompleteSource.ListItems
        txtTriggerPrice.BackColor = Color.White
        txtTriggerPrice.Choices = New String() {}
        txtTriggerPrice.ChoiceswithBlank = New String() {}
        txtTriggerPrice.FlatStyle = FlatStyle.Flat
        txtTriggerPrice.Font = New Font(fn.쿼(), 8.25F)
        txtTriggerPrice.ForeColor = SystemColors.ControlText
        txtTriggerPrice.IS_ReadOnly = False
        txtTriggerPrice.Items.AddRange(New Object() {fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈()})
        txtTriggerPrice.Location = New Point(30, 8)
        txtTriggerPrice.Name = fn.큘크()
        txtTriggerPrice.Size = New Size(98, 21)
        txtTriggerPrice.TabIndex = 0
        ' 
        ' cmpTriggerPrice
        ' 
        cmpTriggerPrice.AutoSize = True
        cmpTriggerPrice.FlatStyle = FlatStyle.Flat
        cmpTriggerPrice.Font = New Font(fn.쿼(), 8.25F)
        cmpTriggerPrice.ForeColor = SystemColors.ControlText
        cmpTriggerPrice.Location = New Point(2, 11)
        cmpTriggerPrice.Margin = New Padding(0)
        cmpTriggerPrice.Name = fn.큘쿻()
        cmpTriggerPrice.Size = New Size(28, 13)
        cmpTriggerPrice.SkipBackColorOverride = False
        cmpTriggerPrice.SkipFontOverride = False
        cmpTriggerPrice.SkipForeColorOverride = False
        cmpTriggerPrice.TabIndex = 0
        cmpTriggerPrice.Text = fn.퀂큟()
        cmpTriggerPrice.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colCNC
        ' 
        colCNC.BackColor = SystemColors.Control
        colCNC.CausesValidation = False
        colCNC.Controls.Add(txtClientNarration)
        colCNC.Controls.Add(lblClientNarration)
        colCNC.Dock = DockStyle.Left
        colCNC.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colCNC.ForeColor = SystemColors.ControlText
        colCNC.Location = New Point(120, 0)
        colCNC.Name = fn.퀟퀛()
        colCNC.Size = New Size(143, 40)
        colCNC.SkipBackColorOverride = False
        colCNC.SkipForeColorOverride = False
        colCNC.TabIndex = 0
        ' 
        ' txtClientNarration
        ' 
        txtClientNarration.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtClientNarration.AutoCompleteSource = AutoCompleteSource.ListItems
        txtClientNarration.BackColor = Color.White
        txtClientNarration.Choices = New String() {}
        txtClientNarration.ChoiceswithBlank = New String() {}
        txtClientNarration.FlatStyle = FlatStyle.Flat
        txtClientNarration.Font = New Font(fn.쿼(), 8.25F)
        txtClientNarration.ForeColor = SystemColors.ControlText
        txtClientNarration.IS_ReadOnly = False
        txtClientNarration.Items.AddRange(New Object() {fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈()})
        txtClientNarration.Location = New Point(44, 8)
        txtClientNarration.Name = fn.퀈퀣()
        txtClientNarration.Size = New Size(98, 21)
        txtClientNarration.TabIndex = 0
        ' 
        ' lblClientNarration
        ' 
        lblClientNarration.AutoSize = True
        lblClientNarration.FlatStyle = FlatStyle.Flat
        lblClientNarration.Font = New Font(fn.쿼(), 8.25F)
        lblClientNarration.ForeColor = SystemColors.ControlText
        lblClientNarration.Location = New Point(0, 11)
        lblClientNarration.Margin = New Padding(0)
        lblClientNarration.Name = fn.퀈큚()
        lblClientNarration.Size = New Size(41, 13)
        lblClientNarration.SkipBackColorOverride = False
        lblClientNarration.SkipFontOverride = False
        lblClientNarration.SkipForeColorOverride = False
        lblClientNarration.TabIndex = 0
        lblClientNarration.Text = fn.퀈큷()
        lblClientNarration.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colNar
        ' 
        colNar.BackColor = SystemColors.Control
        colNar.CausesValidation = False
        colNar.Controls.Add(dmaBrokerCombobox)
        colNar.Controls.Add(lblNarration)
        colNar.Dock = DockStyle.Left
        colNar.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colNar.ForeColor = SystemColors.ControlText
        colNar.Location = New Point(0, 0)
        colNar.Name = fn.퀍퀓()
        colNar.Size = New Size(120, 40)
        colNar.SkipBackColorOverride = False
        colNar.SkipForeColorOverride = False
        colNar.TabIndex = 10
        ' 
        ' dmaBrokerCombobox
        ' 
        dmaBrokerCombobox.BackColor = Color.White
        dmaBrokerCombobox.FlatStyle = FlatStyle.Flat
        dmaBrokerCombobox.Font = New Font(fn.쿼(), 8.25F)
        dmaBrokerCombobox.ForeColor = SystemColors.ControlText
        dmaBrokerCombobox.IS_ReadOnly = False
        dmaBrokerCombobox.Items.AddRange(New Object() {fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈(), fn.퀈()})
        dmaBrokerCombobox.Location = New Point(40, 8)
        dmaBrokerCombobox.Name = fn.퀈퀽()
        dmaBrokerCombobox.Size = New Size(77, 21)
        dmaBrokerCombobox.TabIndex = 0
        ' 
        ' lblNarration
        ' 
        lblNarration.AutoSize = True
        lblNarration.FlatStyle = FlatStyle.Flat
        lblNarration.Font = New Font(fn.쿼(), 8.25F)
        lblNarration.ForeColor = SystemColors.ControlText
        lblNarration.Location = New Point(0, 11)
        lblNarration.Margin = New Padding(0)
        lblNarration.Name = fn.퀈큳()
        lblNarration.Size = New Size(40, 13)
        lblNarration.SkipBackColorOverride = False
        lblNarration.SkipFontOverride = False
        lblNarration.SkipForeColorOverride = False
        lblNarration.TabIndex = 0
        lblNarration.Text = fn.큵큑()
        lblNarration.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colOEType
        ' 
        colOEType.BackColor = SystemColors.Control
        colOEType.Controls.Add(colTIF)
        colOEType.Controls.Add(colTPD)
        colOEType.Controls.Add(colTME)
        colOEType.Controls.Add(colTPA)
        colOEType.Controls.Add(colSPD)
        colOEType.Controls.Add(colPID)
        colOEType.Controls.Add(colPUR)
        colOEType.Controls.Add(colSID)
        colOEType.Controls.Add(colPPD)
        colOEType.Controls.Add(colBSP)
        colOEType.Dock = DockStyle.Top
        colOEType.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colOEType.ForeColor = SystemColors.ControlText
        colOEType.Location = New Point(0, 40)
        colOEType.Name = fn.큘큒()
        colOEType.Size = New Size(1364, 40)
        colOEType.SkipBackColorOverride = False
        colOEType.SkipForeColorOverride = False
        colOEType.TabIndex = 1
        ' 
        ' colTIF
        ' 
        colTIF.BackColor = SystemColors.Control
        colTIF.CausesValidation = False
        colTIF.Controls.Add(cmpToggleDefaultTIF)
        colTIF.Dock = DockStyle.Left
        colTIF.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colTIF.ForeColor = SystemColors.ControlText
        colTIF.Location = New Point(1106, 0)
        colTIF.Name = fn.큘퀇()
        colTIF.Size = New Size(94, 40)
        colTIF.SkipBackColorOverride = False
        colTIF.SkipForeColorOverride = False
        colTIF.TabIndex = 9
        ' 
        ' cmpToggleDefaultTIF
        ' 
        cmpToggleDefaultTIF.Location = New Point(9, 2)
        cmpToggleDefaultTIF.Name = fn.큘퀋()
        cmpToggleDefaultTIF.Size = New Size(75, 36)
        cmpToggleDefaultTIF.TabIndex = 0
        cmpToggleDefaultTIF.Text = fn.큞크()
        cmpToggleDefaultTIF.UseVisualStyleBackColor = True
        ' 
        ' colTPD
        ' 
        colTPD.BackColor = SystemColors.Control
        colTPD.CausesValidation = False
        colTPD.Controls.Add(txtTYPE)
        colTPD.Dock = DockStyle.Left
        colTPD.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colTPD.ForeColor = SystemColors.ControlText
        colTPD.Location = New Point(985, 0)
        colTPD.Name = fn.큘큗()
        colTPD.Size = New Size(121, 40)
        colTPD.SkipBackColorOverride = False
        colTPD.SkipForeColorOverride = False
        colTPD.TabIndex = 8
        ' 
        ' txtTYPE
        ' 
        txtTYPE.BackColor = Color.White
        txtTYPE.BorderStyle = BorderStyle.FixedSingle
        txtTYPE.Enabled = False
        txtTYPE.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtTYPE.ForeColor = Color.Black
        txtTYPE.Location = New Point(3, 8)
        txtTYPE.Name = fn.큘큅()
        txtTYPE.Size = New Size(117, 21)
        txtTYPE.TabIndex = 0
        txtTYPE.TextAlign = HorizontalAlignment.Right
        ' 
        ' colTME
        ' 
        colTME.BackColor = SystemColors.Control
        colTME.CausesValidation = False
        colTME.Controls.Add(txtTickerSymbol)
        colTME.Dock = DockStyle.Left
        colTME.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colTME.ForeColor = SystemColors.ControlText
        colTME.Location = New Point(906, 0)
        colTME.Name = fn.큘퀞()
        colTME.Size = New Size(79, 40)
        colTME.SkipBackColorOverride = False
        colTME.SkipForeColorOverride = False
        colTME.TabIndex = 7
        ' 
        ' txtTickerSymbol
        ' 
        txtTickerSymbol.AutoSize = True
        txtTickerSymbol.BackColor = SystemColors.Control
        txtTickerSymbol.Font = New Font(fn.쿼(), 8.25F)
        txtTickerSymbol.ForeColor = SystemColors.ControlText
        txtTickerSymbol.Location = New Point(3, 11)
        txtTickerSymbol.Name = fn.큘쿿()
        txtTickerSymbol.Size = New Size(82, 17)
        txtTickerSymbol.SkipBackColorOverride = False
        txtTickerSymbol.SkipFontOverride = False
        txtTickerSymbol.SkipForeColorOverride = False
        txtTickerSymbol.TabIndex = 0
        txtTickerSymbol.Text = fn.큘퀺()
        txtTickerSymbol.UseVisualStyleBackColor = False
        ' 
        ' colTPA
        ' 
        colTPA.BackColor = SystemColors.Control
        colTPA.CausesValidation = False
        colTPA.Controls.Add(txtQty)
        colTPA.Controls.Add(cmpQty)
        colTPA.Dock = DockStyle.Left
        colTPA.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colTPA.ForeColor = SystemColors.ControlText
        colTPA.Location = New Point(773, 0)
        colTPA.Name = fn.큘큮()
        colTPA.Size = New Size(133, 40)
        colTPA.SkipBackColorOverride = False
        colTPA.SkipForeColorOverride = False
        colTPA.TabIndex = 6
        ' 
        ' txtQty
        ' 
        txtQty.BackColor = Color.White
        txtQty.BorderStyle = BorderStyle.FixedSingle
        txtQty.Enabled = False
        txtQty.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtQty.ForeColor = Color.Black
        txtQty.Location = New Point(66, 8)
        txtQty.Name = fn.큘퀉()
        txtQty.Size = New Size(67, 21)
        txtQty.TabIndex = 0
        txtQty.Text = fn.퀒()
        txtQty.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpQty
        ' 
        cmpQty.AutoSize = True
        cmpQty.FlatStyle = FlatStyle.Flat
        cmpQty.Font = New Font(fn.쿼(), 8.25F)
        cmpQty.ForeColor = SystemColors.ControlText
        cmpQty.Location = New Point(-1, 11)
        cmpQty.Name = fn.큘큦()
        cmpQty.Size = New Size(61, 13)
        cmpQty.SkipBackColorOverride = False
        cmpQty.SkipFontOverride = False
        cmpQty.SkipForeColorOverride = False
        cmpQty.TabIndex = 0
        cmpQty.Text = fn.큘큁()
        cmpQty.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colSPD
        ' 
        colSPD.BackColor = SystemColors.Control
        colSPD.CausesValidation = False
        colSPD.Controls.Add(txtSpread)
        colSPD.Controls.Add(cmpSpread)
        colSPD.Dock = DockStyle.Left
        colSPD.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colSPD.ForeColor = SystemColors.ControlText
        colSPD.Location = New Point(616, 0)
        colSPD.Name = fn.큘퀬()
        colSPD.Size = New Size(157, 40)
        colSPD.SkipBackColorOverride = False
        colSPD.SkipForeColorOverride = False
        colSPD.TabIndex = 5
        ' 
        ' txtSpread
        ' 
        txtSpread.BackColor = Color.White
        txtSpread.BorderStyle = BorderStyle.FixedSingle
        txtSpread.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtSpread.ForeColor = Color.Black
        txtSpread.Location = New Point(86, 8)
        txtSpread.Name = fn.큘퀅()
        txtSpread.Size = New Size(69, 21)
        txtSpread.TabIndex = 0
        txtSpread.Text = fn.퀒()
        txtSpread.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpSpread
        ' 
        cmpSpread.AutoSize = True
        cmpSpread.FlatStyle = FlatStyle.Flat
        cmpSpread.Font = New Font(fn.쿼(), 8.25F)
        cmpSpread.ForeColor = SystemColors.ControlText
        cmpSpread.Location = New Point(1, 11)
        cmpSpread.Name = fn.큘큌()
        cmpSpread.Size = New Size(70, 13)
        cmpSpread.SkipBackColorOverride = False
        cmpSpread.SkipFontOverride = False
        cmpSpread.SkipForeColorOverride = False
        cmpSpread.TabIndex = 0
        cmpSpread.Text = fn.큘큉()
        cmpSpread.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colPID
        ' 
        colPID.BackColor = SystemColors.Control
        colPID.CausesValidation = False
        colPID.Controls.Add(txtConfirm)
        colPID.Controls.Add(cmpConfirm)
        colPID.Dock = DockStyle.Left
        colPID.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colPID.ForeColor = SystemColors.ControlText
        colPID.Location = New Point(426, 0)
        colPID.Name = fn.큘큝()
        colPID.Size = New Size(190, 40)
        colPID.SkipBackColorOverride = False
        colPID.SkipForeColorOverride = False
        colPID.TabIndex = 4
        ' 
        ' txtConfirm
        ' 
        txtConfirm.BackColor = Color.White
        txtConfirm.BorderStyle = BorderStyle.FixedSingle
        txtConfirm.Enabled = False
        txtConfirm.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtConfirm.ForeColor = Color.Black
        txtConfirm.Location = New Point(88, 8)
        txtConfirm.Name = fn.큘큭()
        txtConfirm.Size = New Size(98, 21)
        txtConfirm.TabIndex = 0
        txtConfirm.Text = fn.퀒()
        txtConfirm.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpConfirm
        ' 
        cmpConfirm.AutoSize = True
        cmpConfirm.FlatStyle = FlatStyle.Flat
        cmpConfirm.Font = New Font(fn.쿼(), 8.25F)
        cmpConfirm.ForeColor = SystemColors.ControlText
        cmpConfirm.Location = New Point(-1, 11)
        cmpConfirm.Name = fn.퀕큕()
        cmpConfirm.Size = New Size(71, 13)
        cmpConfirm.SkipBackColorOverride = False
        cmpConfirm.SkipFontOverride = False
        cmpConfirm.SkipForeColorOverride = False
        cmpConfirm.TabIndex = 0
        cmpConfirm.Text = fn.퀕퀫()
        cmpConfirm.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colPUR
        ' 
        colPUR.BackColor = SystemColors.Control
        colPUR.CausesValidation = False
        colPUR.Controls.Add(txtPurpose)
        colPUR.Controls.Add(cmpPurpose)
        colPUR.Dock = DockStyle.Left
        colPUR.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colPUR.ForeColor = SystemColors.ControlText
        colPUR.Location = New Point(299, 0)
        colPUR.Name = fn.퀕퀘()
        colPUR.Size = New Size(127, 40)
        colPUR.SkipBackColorOverride = False
        colPUR.SkipForeColorOverride = False
        colPUR.TabIndex = 3
        ' 
        ' txtPurpose
        ' 
        txtPurpose.BackColor = Color.White
        txtPurpose.BorderStyle = BorderStyle.FixedSingle
        txtPurpose.Enabled = False
        txtPurpose.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtPurpose.ForeColor = Color.Black
        txtPurpose.Location = New Point(60, 8)
        txtPurpose.Name = fn.퀕퀈()
        txtPurpose.Size = New Size(64, 21)
        txtPurpose.TabIndex = 0
        txtPurpose.Text = fn.퀒()
        txtPurpose.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpPurpose
        ' 
        cmpPurpose.AutoSize = True
        cmpPurpose.FlatStyle = FlatStyle.Flat
        cmpPurpose.Font = New Font(fn.쿼(), 8.25F)
        cmpPurpose.ForeColor = SystemColors.ControlText
        cmpPurpose.Location = New Point(0, 11)
        cmpPurpose.Name = fn.퀕퀀()
        cmpPurpose.Size = New Size(41, 13)
        cmpPurpose.SkipBackColorOverride = False
        cmpPurpose.SkipFontOverride = False
        cmpPurpose.SkipForeColorOverride = False
        cmpPurpose.TabIndex = 0
        cmpPurpose.Text = fn.퀕큓()
        cmpPurpose.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colSID
        ' 
        colSID.BackColor = SystemColors.Control
        colSID.CausesValidation = False
        colSID.Controls.Add(txtSubPurpose)
        colSID.Controls.Add(cmpSubPurpose)
        colSID.Dock = DockStyle.Left
        colSID.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colSID.ForeColor = SystemColors.ControlText
        colSID.Location = New Point(182, 0)
        colSID.Name = fn.퀕퀂()
        colSID.Size = New Size(117, 40)
        colSID.SkipBackColorOverride = False
        colSID.SkipForeColorOverride = False
        colSID.TabIndex = 2
        ' 
        ' txtSubPurpose
        ' 
        txtSubPurpose.BackColor = Color.White
        txtSubPurpose.BorderStyle = BorderStyle.FixedSingle
        txtSubPurpose.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtSubPurpose.ForeColor = Color.Black
        txtSubPurpose.Location = New Point(40, 8)
        txtSubPurpose.Name = fn.퀕클()
        txtSubPurpose.Size = New Size(73, 21)
        txtSubPurpose.TabIndex = 0
        txtSubPurpose.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpSubPurpose
        ' 
        cmpSubPurpose.AutoSize = True
        cmpSubPurpose.FlatStyle = FlatStyle.Flat
        cmpSubPurpose.Font = New Font(fn.쿼(), 8.25F)
        cmpSubPurpose.ForeColor = SystemColors.ControlText
        cmpSubPurpose.Location = New Point(0, 11)
        cmpSubPurpose.Margin = New Padding(0)
        cmpSubPurpose.Name = fn.퀕큞()
        cmpSubPurpose.Size = New Size(42, 13)
        cmpSubPurpose.SkipBackColorOverride = False
        cmpSubPurpose.SkipFontOverride = False
        cmpSubPurpose.SkipForeColorOverride = False
        cmpSubPurpose.TabIndex = 0
        cmpSubPurpose.Text = fn.퀕큣()
        cmpSubPurpose.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colPPD
        ' 
        colPPD.BackColor = SystemColors.Control
        colPPD.CausesValidation = False
        colPPD.Controls.Add(txtPosDedr)
        colPPD.Controls.Add(cmpPosDedr)
        colPPD.Dock = DockStyle.Left
        colPPD.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colPPD.ForeColor = SystemColors.ControlText
        colPPD.Location = New Point(106, 0)
        colPPD.Name = fn.퀕쿼()
        colPPD.Size = New Size(76, 40)
        colPPD.SkipBackColorOverride = False
        colPPD.SkipForeColorOverride = False
        colPPD.TabIndex = 1
        ' 
        ' txtPosDedr
        ' 
        txtPosDedr.BackColor = Color.White
        txtPosDedr.BorderStyle = BorderStyle.FixedSingle
        txtPosDedr.Font = New Font(fn.큓(), 8.25F, FontStyle.Bold, GraphicsUnit.Point, 0)
        txtPosDedr.ForeColor = Color.Black
        txtPosDedr.Location = New Point(19, 8)
        txtPosDedr.Name = fn.퀕큵()
        txtPosDedr.Size = New Size(57, 21)
        txtPosDedr.TabIndex = 0
        txtPosDedr.TextAlign = HorizontalAlignment.Right
        ' 
        ' cmpPosDedr
        ' 
        cmpPosDedr.AutoSize = True
        cmpPosDedr.FlatStyle = FlatStyle.Flat
        cmpPosDedr.Font = New Font(fn.쿼(), 8.25F)
        cmpPosDedr.ForeColor = SystemColors.ControlText
        cmpPosDedr.Location = New Point(-1, 11)
        cmpPosDedr.Name = fn.퀕큃()
        cmpPosDedr.Size = New Size(23, 13)
        cmpPosDedr.SkipBackColorOverride = False
        cmpPosDedr.SkipFontOverride = False
        cmpPosDedr.SkipForeColorOverride = False
        cmpPosDedr.TabIndex = 0
        cmpPosDedr.Text = fn.퀕퀵()
        cmpPosDedr.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' colBSP
        ' 
        colBSP.BackColor = SystemColors.Control
        colBSP.CausesValidation = False
        colBSP.Controls.Add(cmbBuySell)
        colBSP.Controls.Add(cmpBuySell)
        colBSP.Dock = DockStyle.Left
        colBSP.Font = New Font(fn.쿼(), 8.25F, FontStyle.Bold)
        colBSP.ForeColor = SystemColors.ControlText
        colBSP.Location = New Point(0, 0)
        colBSP.Name = fn.퀕퀏()
        colBSP.Size = New Size(106, 40)
        colBSP.SkipBackColorOverride = False
        colBSP.SkipForeColorOverride = False
        colBSP.TabIndex = 0
        colBSP.Visible = False
        ' 
        ' cmbBuySell
        ' 
        cmbBuySell.BackColor = Color.White
        cmbBuySell.FlatStyle = FlatStyle.Flat
        cmbBuySell.Font = New Font(fn.쿼(), 8.25F)
        cmbBuySell.ForeColor = SystemColors.ControlText
        cmbBuySell.FormattingEnabled = True
        cmbBuySell.IS_ReadOnly = False
        cmbBuySell.Location = New Point(52, 8)
        cmbBuySell.Name = fn.퀕퀐()
        cmbBuySell.Size = New Size(54, 21)
        cmbBuySell.TabIndex = 0
        ' 
        ' cmpBuySell
        ' 
        cmpBuySell.AutoSize = True
        cmpBuySell.FlatStyle = FlatStyle.Flat
        cmpBuySell.Font = New Font(fn.쿼(), 8.25F)
        cmpBuySell.ForeColor = SystemColors.ControlText
        cmpBuySell.Location = New Point(2, 11)
        cmpBuySell.Name = fn.퀕큺()
        cmpBuySell.Size = New Size(53, 13)
        cmpBuySell.SkipBackColorOverride = False
        cmpBuySell.SkipFontOverride = False
        cmpBuySell.SkipForeColorOverride = False
        cmpBuySell.TabIndex = 0
        cmpBuySell.Text = fn.퀕큲()
        cmpBuySell.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' frmDeptOrderEntryPanel
        ' 
        AcceptButton = cmpToggleDefaultTIF
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1364, 81)
        Controls.Add(colOEType)
        Controls.Add(colOEOrder)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        KeyPreview = True
        MinimumSize = New Size(1228, 105)
        MyText = fn.퀕퀭()
        Name = fn.퀕퀲()
        SkipBackColorOverride = True
        SkipForeColorOverride = True
        Text = fn.퀕퀭()
        Controls.SetChildIndex(colOEOrder, 0)
        Controls.SetChildIndex(colOEType, 0)
        colOEOrder.ResumeLayout(False)
        colOEDetail.ResumeLayout(False)
        colOEDetail.PerformLayout()
        cmpOEPrice.ResumeLayout(False)
        cmpOEPrice.PerformLayout()
        colOESettAcc.ResumeLayout(False)
        colOESettAcc.PerformLayout()
        colOEPrice.ResumeLayout(False)
        colOEPrice.PerformLayout()
        colCLT.ResumeLayout(False)
        colCLT.PerformLayout()
        backofficeClientCombobox.ResumeLayout(False)
        colDPM.ResumeLayout(False)
        colDPM.PerformLayout()
        colICR.ResumeLayout(False)
        colICR.PerformLayout()
        colICV.ResumeLayout(False)
        colICV.PerformLayout()
        colIDV.ResumeLayout(False)
        colIDV.PerformLayout()
        colTSL.ResumeLayout(False)
        colTSL.PerformLayout()
        colCNC.ResumeLayout(False)
        colCNC.PerformLayout()
        colNar.ResumeLayout(False)
        colNar.PerformLayout()
        colOEType.ResumeLayout(False)
        colTIF.ResumeLayout(False)
        colTPD.ResumeLayout(False)
        colTPD.PerformLayout()
        colTME.ResumeLayout(False)
        colTME.PerformLayout()
        colTPA.ResumeLayout(False)
        colTPA.PerformLayout()
        colSPD.ResumeLayout(False)
        colSPD.PerformLayout()
        colPID.ResumeLayout(False)
        colPID.PerformLayout()
        colPUR.ResumeLayout(False)
        colPUR.PerformLayout()
        colSID.ResumeLayout(False)
        colSID.PerformLayout()
        colPPD.ResumeLayout(False)
        colPPD.PerformLayout()
        colBSP.ResumeLayout(False)
        colBSP.PerformLayout()
        ResumeLayout(False)
    End Sub
    Private SetSizeForSpreadMenuMobile As Size
    Friend WithEvents backofficeClientCombobox As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cmbBuySell As GUI.cmpCombobox
    Friend WithEvents cmpBLT As GUI.cmpLabel
    Friend WithEvents cmpBuySell As GUI.cmpLabel
    Friend WithEvents cmpCLT As GUI.cmpPanel
    Friend WithEvents cmpConfirm As GUI.cmpLabel
    Friend WithEvents cmpDPM As GUI.cmpLabel
    Friend WithEvents cmpGTC As GUI.cmpLabel
    Friend WithEvents cmpICR As GUI.cmpLabel
    Friend WithEvents cmpICV As GUI.cmpLabel
    Friend WithEvents cmpIDV As GUI.cmpLabel
    Friend WithEvents cmpOEGTC As GUI.cmpCombobox
    Friend WithEvents cmpOEPrice As GUI.cmpPanel
    Friend WithEvents cmpOESize As GUI.cmpCheckbox
    Friend WithEvents cmpPosDedr As GUI.cmpLabel
    Friend WithEvents cmpPurpose As GUI.cmpLabel
    Friend WithEvents cmpQty As GUI.cmpLabel
    Friend WithEvents cmpSAC As GUI.cmpLabel
    Friend WithEvents cmpSpread As GUI.cmpLabel
    Friend WithEvents cmpSSA As GUI.cmpCombobox
    Friend WithEvents cmpSubPurpose As GUI.cmpLabel
    Friend WithEvents cmpToggleDefaultTIF As Button
    Friend WithEvents cmpTriggerPrice As GUI.cmpLabel
    Friend WithEvents colBSP As GUI.cmpPanel
    Friend WithEvents colCLT As GUI.cmpPanel
    Friend WithEvents colCNC As GUI.cmpPanel
    Friend WithEvents colDPM As GUI.cmpPanel
    Friend WithEvents colICR As GUI.cmpPanel
    Friend WithEvents colICV As GUI.cmpPanel
    Friend WithEvents colIDV As GUI.cmpPanel
    Friend WithEvents colNar As GUI.cmpPanel
    Friend WithEvents colOEDetail As GUI.cmpPanel
    Friend WithEvents colOEOrder As GUI.cmpPanel
    Friend WithEvents colOEPrice As GUI.cmpPanel
    Friend WithEvents colOESettAcc As GUI.cmpPanel
    Friend WithEvents colOEType As GUI.cmpPanel
    Friend WithEvents colPID As GUI.cmpPanel
    Friend WithEvents colPPD As GUI.cmpPanel
    Friend WithEvents colPUR As GUI.cmpPanel
    Friend WithEvents colSID As GUI.cmpPanel
    Friend WithEvents colSPD As GUI.cmpPanel
    Friend WithEvents colTIF As GUI.cmpPanel
    Friend WithEvents colTME As GUI.cmpPanel
    Friend WithEvents colTPA As GUI.cmpPanel
    Friend WithEvents colTPD As GUI.cmpPanel
    Friend WithEvents colTSL As GUI.cmpPanel
    Friend WithEvents dmaBrokerCombobox As GUI.cmpCombobox
    Friend WithEvents dtpGTDate As DateTimePicker
    Friend WithEvents lblClientNarration As GUI.cmpLabel
    Friend WithEvents lblNarration As GUI.cmpLabel
    Friend WithEvents txtClientNarration As GUI.AutoCompleteTextBox
    Friend WithEvents txtConfirm As TextBox
    Friend WithEvents txtDPM As TextBox
    Friend WithEvents txtGTDate As TextBox
    Friend WithEvents txtICR As GUI.cmpTextbox
    Friend WithEvents txtICV As GUI.cmpTextbox
    Friend WithEvents txtIDV As TextBox
    Friend WithEvents txtPosDedr As TextBox
    Friend WithEvents txtPurpose As TextBox
    Friend WithEvents txtQty As TextBox
    Friend WithEvents txtSpread As TextBox
    Friend WithEvents txtSubPurpose As TextBox
    Friend WithEvents txtTickerSymbol As GUI.cmpCheckbox
    Friend WithEvents txtTriggerPrice As GUI.AutoCompleteTextBox
    Friend WithEvents txtTYPE As TextBox
End Class
