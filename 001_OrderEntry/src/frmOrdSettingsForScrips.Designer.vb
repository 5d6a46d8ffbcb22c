Partial Class frmOrdSettingsForScrips
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.pnlvalues = New System.Windows.Forms.Panel
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.txtDefaultProtPer = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.txtDefaultPrc = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtDefaultQty = New GUI.cmpTextbox(Me.components)
        Me.lblDefaultDQ = New GUI.cmpLabel(Me.components)
        Me.txtDefaultDQ = New GUI.cmpTextbox(Me.components)
        Me.pnlScrip = New System.Windows.Forms.Panel
        Me.pnlSeries = New GUI.cmpPanel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.pnlCompanyName = New GUI.cmpPanel(Me.components)
        Me.txtCompanyName = New GUI.AutoCompleteTextBox
        Me.lblCompanyName = New GUI.cmpLabel(Me.components)
        Me.pnlContract = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.CmpPanel2 = New GUI.cmpPanel(Me.components)
        Me.CmpCombobox1 = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpPanel3 = New GUI.cmpPanel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpCombobox2 = New GUI.cmpCombobox(Me.components)
        Me.CmpTextbox1 = New GUI.cmpTextbox(Me.components)
        Me.CmpPanel4 = New GUI.cmpPanel(Me.components)
        Me.CmpPanel5 = New GUI.cmpPanel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpPanel6 = New GUI.cmpPanel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpCombobox3 = New GUI.cmpCombobox(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlMarket = New GUI.cmpPanel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlExchange = New GUI.cmpPanel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.lvwSearchedContracts = New InheritedList.InheritedList
        Me.pnlvalues.SuspendLayout()
        Me.pnlScrip.SuspendLayout()
        Me.pnlSeries.SuspendLayout()
        Me.pnlCompanyName.SuspendLayout()
        Me.pnlContract.SuspendLayout()
        Me.ctlContractSelector.SuspendLayout()
        Me.CmpPanel1.SuspendLayout()
        Me.CmpPanel2.SuspendLayout()
        Me.CmpPanel3.SuspendLayout()
        Me.CmpPanel5.SuspendLayout()
        Me.CmpPanel6.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlMarket.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlvalues
        '
        Me.pnlvalues.Controls.Add(Me.btnClose)
        Me.pnlvalues.Controls.Add(Me.btnDelete)
        Me.pnlvalues.Controls.Add(Me.btnAdd)
        Me.pnlvalues.Controls.Add(Me.btnEdit)
        Me.pnlvalues.Controls.Add(Me.btnSave)
        Me.pnlvalues.Controls.Add(Me.CmpLabel3)
        Me.pnlvalues.Controls.Add(Me.txtDefaultProtPer)
        Me.pnlvalues.Controls.Add(Me.CmpLabel2)
        Me.pnlvalues.Controls.Add(Me.txtDefaultPrc)
        Me.pnlvalues.Controls.Add(Me.CmpLabel1)
        Me.pnlvalues.Controls.Add(Me.txtDefaultQty)
        Me.pnlvalues.Controls.Add(Me.lblDefaultDQ)
        Me.pnlvalues.Controls.Add(Me.txtDefaultDQ)
        Me.pnlvalues.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlvalues.Location = New System.Drawing.Point(0, 32)
        Me.pnlvalues.Name = "pnlvalues"
        Me.pnlvalues.Size = New System.Drawing.Size(936, 36)
        Me.pnlvalues.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(860, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(65, 19)
        Me.btnClose.TabIndex = 112
        Me.btnClose.Text = ""
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(794, 8)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 19)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = ""
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(595, 8)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(65, 19)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = ""
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(728, 8)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(65, 19)
        Me.btnEdit.TabIndex = 5
        Me.btnEdit.Text = ""
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(662, 8)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(65, 19)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = ""
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(414, 12)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(95, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 111
        Me.CmpLabel3.Text = ""
        '
        'txtDefaultProtPer
        '
        Me.txtDefaultProtPer.BackColor = System.Drawing.Color.White
        Me.txtDefaultProtPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultProtPer.Font = New System.Drawing.Font("", 8.25!)
        Me.txtDefaultProtPer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultProtPer.Location = New System.Drawing.Point(525, 8)
        Me.txtDefaultProtPer.MaxLength = 3
        Me.txtDefaultProtPer.Name = "txtDefaultProtPer"
        Me.txtDefaultProtPer.Size = New System.Drawing.Size(60, 20)
        Me.txtDefaultProtPer.TabIndex = 3
        Me.txtDefaultProtPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(272, 12)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(68, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 111
        Me.CmpLabel2.Text = C_PRICE
        '
        'txtDefaultPrc
        '
        Me.txtDefaultPrc.BackColor = System.Drawing.Color.White
        Me.txtDefaultPrc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultPrc.Font = New System.Drawing.Font("", 8.25!)
        Me.txtDefaultPrc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultPrc.Location = New System.Drawing.Point(348, 8)
        Me.txtDefaultPrc.MaxLength = 8
        Me.txtDefaultPrc.Name = "txtDefaultPrc"
        Me.txtDefaultPrc.Size = New System.Drawing.Size(60, 20)
        Me.txtDefaultPrc.TabIndex = 2
        Me.txtDefaultPrc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(136, 12)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 111
        Me.CmpLabel1.Text = ""
        '
        'txtDefaultQty
        '
        Me.txtDefaultQty.BackColor = System.Drawing.Color.White
        Me.txtDefaultQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultQty.Font = New System.Drawing.Font("", 8.25!)
        Me.txtDefaultQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultQty.Location = New System.Drawing.Point(204, 8)
        Me.txtDefaultQty.MaxLength = 8
        Me.txtDefaultQty.Name = "txtDefaultQty"
        Me.txtDefaultQty.Size = New System.Drawing.Size(60, 20)
        Me.txtDefaultQty.TabIndex = 1
        Me.txtDefaultQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDefaultDQ
        '
        Me.lblDefaultDQ.AutoSize = True
        Me.lblDefaultDQ.BackColor = System.Drawing.SystemColors.Control
        Me.lblDefaultDQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDefaultDQ.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDefaultDQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefaultDQ.Location = New System.Drawing.Point(3, 12)
        Me.lblDefaultDQ.Name = "lblDefaultDQ"
        Me.lblDefaultDQ.Size = New System.Drawing.Size(60, 13)
        Me.lblDefaultDQ.SkipBackColorOverride = False
        Me.lblDefaultDQ.SkipFontOverride = False
        Me.lblDefaultDQ.SkipForeColorOverride = False
        Me.lblDefaultDQ.TabIndex = 111
        Me.lblDefaultDQ.Text = C_DQ
        '
        'txtDefaultDQ
        '
        Me.txtDefaultDQ.BackColor = System.Drawing.Color.White
        Me.txtDefaultDQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultDQ.Font = New System.Drawing.Font("", 8.25!)
        Me.txtDefaultDQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDefaultDQ.Location = New System.Drawing.Point(72, 8)
        Me.txtDefaultDQ.MaxLength = 8
        Me.txtDefaultDQ.Name = "txtDefaultDQ"
        Me.txtDefaultDQ.Size = New System.Drawing.Size(60, 20)
        Me.txtDefaultDQ.TabIndex = 0
        Me.txtDefaultDQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlScrip
        '
        Me.pnlScrip.Controls.Add(Me.pnlSeries)
        Me.pnlScrip.Controls.Add(Me.pnlCompanyName)
        Me.pnlScrip.Controls.Add(Me.pnlContract)
        Me.pnlScrip.Controls.Add(Me.pnlSymbol)
        Me.pnlScrip.Controls.Add(Me.pnlMarket)
        Me.pnlScrip.Controls.Add(Me.pnlExchange)
        Me.pnlScrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScrip.Location = New System.Drawing.Point(0, 0)
        Me.pnlScrip.Name = "pnlScrip"
        Me.pnlScrip.Size = New System.Drawing.Size(936, 32)
        Me.pnlScrip.TabIndex = 0
        '
        'pnlSeries
        '
        Me.pnlSeries.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeries.Controls.Add(Me.lblSeries)
        Me.pnlSeries.Controls.Add(Me.txtSeries)
        Me.pnlSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeries.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeries.Location = New System.Drawing.Point(1208, 0)
        Me.pnlSeries.Name = "pnlSeries"
        Me.pnlSeries.Size = New System.Drawing.Size(96, 32)
        Me.pnlSeries.SkipBackColorOverride = False
        Me.pnlSeries.SkipForeColorOverride = False
        Me.pnlSeries.TabIndex = 16
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(6, 9)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 0
        Me.lblSeries.Text = C_SERIES
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(48, 6)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 4
        '
        'pnlCompanyName
        '
        Me.pnlCompanyName.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCompanyName.Controls.Add(Me.txtCompanyName)
        Me.pnlCompanyName.Controls.Add(Me.lblCompanyName)
        Me.pnlCompanyName.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCompanyName.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlCompanyName.Location = New System.Drawing.Point(1028, 0)
        Me.pnlCompanyName.Name = "pnlCompanyName"
        Me.pnlCompanyName.Size = New System.Drawing.Size(180, 32)
        Me.pnlCompanyName.SkipBackColorOverride = False
        Me.pnlCompanyName.SkipForeColorOverride = False
        Me.pnlCompanyName.TabIndex = 14
        Me.pnlCompanyName.Visible = False
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BackColor = System.Drawing.Color.White
        Me.txtCompanyName.Choices = New String(-1) {}
        Me.txtCompanyName.ChoiceswithBlank = New String(-1) {}
        Me.txtCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompanyName.Font = New System.Drawing.Font("", 8.25!)
        Me.txtCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyName.Items.AddRange(New Object() {""})
        Me.txtCompanyName.Location = New System.Drawing.Point(56, 6)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(114, 21)
        Me.txtCompanyName.TabIndex = 0
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompanyName.Font = New System.Drawing.Font("", 8.25!)
        Me.lblCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyName.Location = New System.Drawing.Point(-1, 9)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(51, 13)
        Me.lblCompanyName.SkipBackColorOverride = False
        Me.lblCompanyName.SkipFontOverride = False
        Me.lblCompanyName.SkipForeColorOverride = False
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = ""
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlContract
        '
        Me.pnlContract.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContract.Controls.Add(Me.ctlContractSelector)
        Me.pnlContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContract.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContract.Location = New System.Drawing.Point(380, 0)
        Me.pnlContract.Name = "pnlContract"
        Me.pnlContract.Size = New System.Drawing.Size(648, 32)
        Me.pnlContract.SkipBackColorOverride = False
        Me.pnlContract.SkipForeColorOverride = False
        Me.pnlContract.TabIndex = 18
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = ""
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.Controls.Add(Me.CmpPanel1)
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = ""
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, 7)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 32)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 2
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.CmpPanel2)
        Me.CmpPanel1.Controls.Add(Me.CmpPanel3)
        Me.CmpPanel1.Controls.Add(Me.CmpPanel4)
        Me.CmpPanel1.Controls.Add(Me.CmpPanel5)
        Me.CmpPanel1.Controls.Add(Me.CmpPanel6)
        Me.CmpPanel1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(696, 6)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.SkipForeColorOverride = False
        Me.CmpPanel1.TabIndex = 51
        '
        'CmpPanel2
        '
        Me.CmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel2.Controls.Add(Me.CmpCombobox1)
        Me.CmpPanel2.Controls.Add(Me.CmpLabel4)
        Me.CmpPanel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpPanel2.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel2.Location = New System.Drawing.Point(541, 0)
        Me.CmpPanel2.Name = "CmpPanel2"
        Me.CmpPanel2.Size = New System.Drawing.Size(110, 6)
        Me.CmpPanel2.SkipBackColorOverride = False
        Me.CmpPanel2.SkipForeColorOverride = False
        Me.CmpPanel2.TabIndex = 4
        '
        'CmpCombobox1
        '
        Me.CmpCombobox1.BackColor = System.Drawing.Color.White
        Me.CmpCombobox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpCombobox1.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpCombobox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox1.Items.AddRange(New Object() {"", "", ""})
        Me.CmpCombobox1.Location = New System.Drawing.Point(53, 6)
        Me.CmpCombobox1.Name = "CmpCombobox1"
        Me.CmpCombobox1.Size = New System.Drawing.Size(45, 21)
        Me.CmpCombobox1.TabIndex = 1
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(2, 6)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(51, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 0
        Me.CmpLabel4.Text = ""
        Me.CmpLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpPanel3
        '
        Me.CmpPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel3.Controls.Add(Me.CmpLabel5)
        Me.CmpPanel3.Controls.Add(Me.CmpCombobox2)
        Me.CmpPanel3.Controls.Add(Me.CmpTextbox1)
        Me.CmpPanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpPanel3.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel3.Location = New System.Drawing.Point(413, 0)
        Me.CmpPanel3.Name = "CmpPanel3"
        Me.CmpPanel3.Size = New System.Drawing.Size(128, 6)
        Me.CmpPanel3.SkipBackColorOverride = False
        Me.CmpPanel3.SkipForeColorOverride = False
        Me.CmpPanel3.TabIndex = 3
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(2, 6)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 0
        Me.CmpLabel5.Text = ""
        Me.CmpLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpCombobox2
        '
        Me.CmpCombobox2.BackColor = System.Drawing.Color.White
        Me.CmpCombobox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpCombobox2.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpCombobox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox2.Location = New System.Drawing.Point(67, 6)
        Me.CmpCombobox2.Name = "CmpCombobox2"
        Me.CmpCombobox2.Size = New System.Drawing.Size(58, 21)
        Me.CmpCombobox2.TabIndex = 1
        Me.CmpCombobox2.Visible = False
        '
        'CmpTextbox1
        '
        Me.CmpTextbox1.BackColor = System.Drawing.Color.White
        Me.CmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox1.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpTextbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpTextbox1.Location = New System.Drawing.Point(67, 6)
        Me.CmpTextbox1.MaxLength = 10
        Me.CmpTextbox1.Name = "CmpTextbox1"
        Me.CmpTextbox1.Size = New System.Drawing.Size(58, 20)
        Me.CmpTextbox1.TabIndex = 3
        '
        'CmpPanel4
        '
        Me.CmpPanel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpPanel4.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel4.Location = New System.Drawing.Point(277, 0)
        Me.CmpPanel4.Name = "CmpPanel4"
        Me.CmpPanel4.Size = New System.Drawing.Size(136, 6)
        Me.CmpPanel4.SkipBackColorOverride = False
        Me.CmpPanel4.SkipForeColorOverride = False
        Me.CmpPanel4.TabIndex = 2
        '
        'CmpPanel5
        '
        Me.CmpPanel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel5.Controls.Add(Me.CmpLabel7)
        Me.CmpPanel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpPanel5.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel5.Location = New System.Drawing.Point(136, 0)
        Me.CmpPanel5.Name = "CmpPanel5"
        Me.CmpPanel5.Size = New System.Drawing.Size(141, 6)
        Me.CmpPanel5.SkipBackColorOverride = False
        Me.CmpPanel5.SkipForeColorOverride = False
        Me.CmpPanel5.TabIndex = 1
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(1, 9)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(41, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 0
        Me.CmpLabel7.Text = C_SYMBOL
        Me.CmpLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpPanel6
        '
        Me.CmpPanel6.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel6.Controls.Add(Me.CmpLabel8)
        Me.CmpPanel6.Controls.Add(Me.CmpCombobox3)
        Me.CmpPanel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpPanel6.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel6.Location = New System.Drawing.Point(0, 0)
        Me.CmpPanel6.Name = "CmpPanel6"
        Me.CmpPanel6.Size = New System.Drawing.Size(136, 6)
        Me.CmpPanel6.SkipBackColorOverride = False
        Me.CmpPanel6.SkipForeColorOverride = False
        Me.CmpPanel6.TabIndex = 0
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(2, 6)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(55, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 0
        Me.CmpLabel8.Text = ""
        Me.CmpLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpCombobox3
        '
        Me.CmpCombobox3.BackColor = System.Drawing.Color.White
        Me.CmpCombobox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpCombobox3.Font = New System.Drawing.Font("", 8.25!)
        Me.CmpCombobox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpCombobox3.Location = New System.Drawing.Point(64, 6)
        Me.CmpCombobox3.Name = "CmpCombobox3"
        Me.CmpCombobox3.Size = New System.Drawing.Size(70, 21)
        Me.CmpCombobox3.TabIndex = 1
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.lblSymbol)
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(220, 0)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(160, 32)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.SkipForeColorOverride = False
        Me.pnlSymbol.TabIndex = 15
        Me.pnlSymbol.Visible = False
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Items.AddRange(New Object() {""})
        Me.txtSymbol.Location = New System.Drawing.Point(56, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(96, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 9)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = C_SYMBOL
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMarket
        '
        Me.pnlMarket.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMarket.Controls.Add(Me.cboMarket)
        Me.pnlMarket.Controls.Add(Me.lblMarket)
        Me.pnlMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMarket.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMarket.Location = New System.Drawing.Point(104, 0)
        Me.pnlMarket.Name = "pnlMarket"
        Me.pnlMarket.Size = New System.Drawing.Size(116, 32)
        Me.pnlMarket.SkipBackColorOverride = False
        Me.pnlMarket.SkipForeColorOverride = False
        Me.pnlMarket.TabIndex = 13
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(32, 6)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(80, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(5, 9)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(25, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 0
        Me.lblMarket.Text = ""
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExchange.Controls.Add(Me.cboExchange)
        Me.pnlExchange.Controls.Add(Me.lblExchange)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExchange.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(104, 32)
        Me.pnlExchange.SkipBackColorOverride = False
        Me.pnlExchange.SkipForeColorOverride = False
        Me.pnlExchange.TabIndex = 12
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(40, 6)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(64, 21)
        Me.cboExchange.TabIndex = 2
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(5, 9)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(31, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = ""
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(2, 8)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(38, 16)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 0
        Me.CmpLabel6.Text = ""
        Me.CmpLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwSearchedContracts
        '
        Me.lvwSearchedContracts.AllowColumnReorder = True
        Me.lvwSearchedContracts.AllowTextFileSaveOption = False
        Me.lvwSearchedContracts.AutoAdjustSize = False
        Me.lvwSearchedContracts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvwSearchedContracts.ControlIndex = CType(1, Short)
        Me.lvwSearchedContracts.DisableRightClick = False
        Me.lvwSearchedContracts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSearchedContracts.FetchNSaveToZALRORO = False
        Me.lvwSearchedContracts.ForeColor = System.Drawing.Color.Black
        Me.lvwSearchedContracts.FullRowSelect = True
        Me.lvwSearchedContracts.GridLines = True
        Me.lvwSearchedContracts.HideSelection = False
        Me.lvwSearchedContracts.Location = New System.Drawing.Point(0, 68)
        Me.lvwSearchedContracts.MultiSelect = False
        Me.lvwSearchedContracts.Name = "lvwSearchedContracts"
        Me.lvwSearchedContracts.RowIndexOfTotals = -1
        Me.lvwSearchedContracts.SaveCheckBoxColumn = False
        Me.lvwSearchedContracts.ScreenId = Nothing
        Me.lvwSearchedContracts.ShowGetColumnsWidth = False
        Me.lvwSearchedContracts.ShowSaveSettings = False
        Me.lvwSearchedContracts.ShowSaveToTextFile = True
        Me.lvwSearchedContracts.ShowSelectColumns = False
        Me.lvwSearchedContracts.Size = New System.Drawing.Size(936, 175)
        Me.lvwSearchedContracts.stopFlicker = False
        Me.lvwSearchedContracts.TabIndex = 2
        Me.lvwSearchedContracts.Title = ""
        Me.lvwSearchedContracts.TotalIncluded = False
        Me.lvwSearchedContracts.UseCompatibleStateImageBehavior = False
        Me.lvwSearchedContracts.View = System.Windows.Forms.View.Details
        '
        'frmOrdSettingsForScrips
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(936, 270)
        Me.Controls.Add(Me.lvwSearchedContracts)
        Me.Controls.Add(Me.pnlvalues)
        Me.Controls.Add(Me.pnlScrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(952, 304)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(952, 304)
        Me.MyText = ""
        Me.Name = "frmOrdSettingsForScrips"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.pnlScrip, 0)
        Me.Controls.SetChildIndex(Me.pnlvalues, 0)
        Me.Controls.SetChildIndex(Me.lvwSearchedContracts, 0)
        Me.pnlvalues.ResumeLayout(False)
        Me.pnlvalues.PerformLayout()
        Me.pnlScrip.ResumeLayout(False)
        Me.pnlSeries.ResumeLayout(False)
        Me.pnlSeries.PerformLayout()
        Me.pnlCompanyName.ResumeLayout(False)
        Me.pnlCompanyName.PerformLayout()
        Me.pnlContract.ResumeLayout(False)
        Me.ctlContractSelector.ResumeLayout(False)
        Me.ctlContractSelector.PerformLayout()
        Me.CmpPanel1.ResumeLayout(False)
        Me.CmpPanel2.ResumeLayout(False)
        Me.CmpPanel2.PerformLayout()
        Me.CmpPanel3.ResumeLayout(False)
        Me.CmpPanel3.PerformLayout()
        Me.CmpPanel5.ResumeLayout(False)
        Me.CmpPanel5.PerformLayout()
        Me.CmpPanel6.ResumeLayout(False)
        Me.CmpPanel6.PerformLayout()
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlSymbol.PerformLayout()
        Me.pnlMarket.ResumeLayout(False)
        Me.pnlMarket.PerformLayout()
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlvalues As System.Windows.Forms.Panel
    Friend WithEvents txtDefaultDQ As GUI.cmpTextbox
    Friend WithEvents lblDefaultDQ As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtDefaultQty As GUI.cmpTextbox
    Friend WithEvents txtDefaultPrc As GUI.cmpTextbox
    Friend WithEvents txtDefaultProtPer As GUI.cmpTextbox
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents pnlScrip As System.Windows.Forms.Panel
    Friend WithEvents pnlSeries As GUI.cmpPanel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents pnlCompanyName As GUI.cmpPanel
    Friend WithEvents txtCompanyName As GUI.AutoCompleteTextBox
    Friend WithEvents lblCompanyName As GUI.cmpLabel
    Friend WithEvents pnlContract As GUI.cmpPanel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpPanel3 As GUI.cmpPanel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpCombobox2 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents CmpPanel4 As GUI.cmpPanel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpPanel5 As GUI.cmpPanel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpPanel6 As GUI.cmpPanel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpCombobox3 As GUI.cmpCombobox
    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents pnlMarket As GUI.cmpPanel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents pnlExchange As GUI.cmpPanel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lvwSearchedContracts As InheritedList.InheritedList
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
End Class
