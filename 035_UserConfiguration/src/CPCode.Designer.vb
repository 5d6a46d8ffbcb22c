Partial Class CPCode
    Inherits GUI.cmpUserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents btnView As GUI.cmpButton
    Friend WithEvents grpEdit As GUI.cmpGroupBox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnRemove As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents grpCPCode As GUI.cmpGroupBox
    Friend WithEvents grpSelCPCode As GUI.cmpGroupBox
    Friend WithEvents lstSelCPCode As System.Windows.Forms.ListBox
    Friend WithEvents lstCPCode As System.Windows.Forms.ListBox
    Friend WithEvents pnlBackOfficeID As GUI.cmpPanel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents ttpCpCode As System.Windows.Forms.ToolTip
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents lblDefaultCPCode As GUI.cmpLabel
    Friend WithEvents cboSetDefault As GUI.cmpCheckbox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents lblChangeDefaultCPCode As GUI.cmpLabel
    Friend WithEvents btnAddINST As GUI.cmpButton
    Friend WithEvents lblCpCode As GUI.cmpLabel
    Friend WithEvents txtCpCode As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpLevel As GUI.cmpGroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.grpLevel = New GUI.cmpGroupBox(components)
        Me.txtCpCode = New System.Windows.Forms.TextBox
        Me.lblCpCode = New GUI.cmpLabel(components)
        Me.pnlBackOfficeID = New GUI.cmpPanel(components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.lblBackOfficeId = New GUI.cmpLabel(components)
        Me.cboMarket = New GUI.cmpCombobox(components)
        Me.lblMarket = New GUI.cmpLabel(components)
        Me.cboExchange = New GUI.cmpCombobox(components)
        Me.lblExchange = New GUI.cmpLabel(components)
        Me.btnView = New GUI.cmpButton(components)
        Me.grpEdit = New GUI.cmpGroupBox(components)
        Me.btnAddINST = New GUI.cmpButton(components)
        Me.btnSave = New GUI.cmpButton(components)
        Me.btnRemove = New GUI.cmpButton(components)
        Me.btnAdd = New GUI.cmpButton(components)
        Me.grpCPCode = New GUI.cmpGroupBox(components)
        Me.lstCPCode = New System.Windows.Forms.ListBox
        Me.grpSelCPCode = New GUI.cmpGroupBox(components)
        Me.lstSelCPCode = New System.Windows.Forms.ListBox
        Me.ttpCpCode = New System.Windows.Forms.ToolTip(components)
        Me.CmpGroupBox1 = New GUI.cmpGroupBox(components)
        Me.CmpLabel2 = New GUI.cmpLabel(components)
        Me.lblChangeDefaultCPCode = New GUI.cmpLabel(components)
        Me.CmpLabel1 = New GUI.cmpLabel(components)
        Me.lblDefaultCPCode = New GUI.cmpLabel(components)
        Me.cboSetDefault = New GUI.cmpCheckbox(components)
        Me.grpLevel.SuspendLayout()
        Me.pnlBackOfficeID.SuspendLayout()
        Me.grpEdit.SuspendLayout()
        Me.grpCPCode.SuspendLayout()
        Me.grpSelCPCode.SuspendLayout()
        Me.CmpGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLevel
        '
        Me.grpLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpLevel.Controls.Add(Me.txtCpCode)
        Me.grpLevel.Controls.Add(Me.lblCpCode)
        Me.grpLevel.Controls.Add(Me.pnlBackOfficeID)
        Me.grpLevel.Controls.Add(Me.cboMarket)
        Me.grpLevel.Controls.Add(Me.lblMarket)
        Me.grpLevel.Controls.Add(Me.cboExchange)
        Me.grpLevel.Controls.Add(Me.lblExchange)
        Me.grpLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpLevel.Location = New System.Drawing.Point(6, 0)
        Me.grpLevel.Name = "grpLevel"
        Me.grpLevel.Size = New System.Drawing.Size(806, 49)
        Me.grpLevel.SkipBackColorOverride = False
        Me.grpLevel.SkipFontOverride = True
        Me.grpLevel.SkipForeColorOverride = False
        Me.grpLevel.TabIndex = 0
        Me.grpLevel.TabStop = False
        '
        'txtCpCode
        '
        Me.txtCpCode.Location = New System.Drawing.Point(651, 15)
        Me.txtCpCode.Name = "txtCpCode"
        Me.txtCpCode.Size = New System.Drawing.Size(143, 20)
        Me.txtCpCode.TabIndex = 18
        '
        'lblCpCode
        '
        Me.lblCpCode.AutoSize = True
        Me.lblCpCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblCpCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCpCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCpCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCpCode.Location = New System.Drawing.Point(596, 20)
        Me.lblCpCode.Name = "lblCpCode"
        Me.lblCpCode.Size = New System.Drawing.Size(49, 13)
        Me.lblCpCode.SkipBackColorOverride = False
        Me.lblCpCode.SkipFontOverride = False
        Me.lblCpCode.SkipForeColorOverride = False
        Me.lblCpCode.TabIndex = 16
        Me.lblCpCode.Text = "CP Code"
        '
        'pnlBackOfficeID
        '
        Me.pnlBackOfficeID.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlBackOfficeID.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlBackOfficeID.Controls.Add(Me.lblBackOfficeId)
        Me.pnlBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBackOfficeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlBackOfficeID.Location = New System.Drawing.Point(9, 8)
        Me.pnlBackOfficeID.Name = "pnlBackOfficeID"
        Me.pnlBackOfficeID.Size = New System.Drawing.Size(194, 35)
        Me.pnlBackOfficeID.SkipBackColorOverride = False
        Me.pnlBackOfficeID.SkipForeColorOverride = False
        Me.pnlBackOfficeID.TabIndex = 15
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(58, 9)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(123, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 1
        Me.ctlBackOfficeId.UserId = 0
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBackOfficeId.Location = New System.Drawing.Point(3, 12)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(49, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 0
        Me.lblBackOfficeId.Text = "Login ID"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(444, 15)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(134, 21)
        Me.cboMarket.TabIndex = 4
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(400, 20)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 13
        Me.lblMarket.Text = "Market"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(269, 17)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(123, 21)
        Me.cboExchange.TabIndex = 3
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(209, 20)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 11
        Me.lblExchange.Text = "Exchange"
        '
        'btnView
        '
        Me.btnView.ChangeBackGroundImageAtRunTime = False
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnView.Location = New System.Drawing.Point(851, 17)
        Me.btnView.Name = "btnView"
        Me.btnView.OverrideForeColor = False
        Me.btnView.Size = New System.Drawing.Size(56, 20)
        Me.btnView.TabIndex = 5
        Me.btnView.Text = "View"
        '
        'grpEdit
        '
        Me.grpEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpEdit.Controls.Add(Me.btnAddINST)
        Me.grpEdit.Controls.Add(Me.btnSave)
        Me.grpEdit.Controls.Add(Me.btnRemove)
        Me.grpEdit.Controls.Add(Me.btnAdd)
        Me.grpEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpEdit.Location = New System.Drawing.Point(265, 131)
        Me.grpEdit.Name = "grpEdit"
        Me.grpEdit.Size = New System.Drawing.Size(127, 136)
        Me.grpEdit.SkipBackColorOverride = False
        Me.grpEdit.SkipFontOverride = True
        Me.grpEdit.SkipForeColorOverride = False
        Me.grpEdit.TabIndex = 30
        Me.grpEdit.TabStop = False
        '
        'btnAddINST
        '
        Me.btnAddINST.ChangeBackGroundImageAtRunTime = False
        Me.btnAddINST.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddINST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddINST.Location = New System.Drawing.Point(8, 51)
        Me.btnAddINST.Name = "btnAddINST"
        Me.btnAddINST.OverrideForeColor = False
        Me.btnAddINST.Size = New System.Drawing.Size(111, 20)
        Me.btnAddINST.TabIndex = 9
        Me.btnAddINST.Text = "Add (>)"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.Enabled = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(10, 104)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(111, 20)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save"
        '
        'btnRemove
        '
        Me.btnRemove.ChangeBackGroundImageAtRunTime = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(10, 78)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.OverrideForeColor = False
        Me.btnRemove.Size = New System.Drawing.Size(111, 20)
        Me.btnRemove.TabIndex = 7
        Me.btnRemove.Text = "(<) Remove"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(10, 24)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(111, 20)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Add (>)"
        '
        'grpCPCode
        '
        Me.grpCPCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpCPCode.Controls.Add(Me.lstCPCode)
        Me.grpCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpCPCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpCPCode.Location = New System.Drawing.Point(6, 58)
        Me.grpCPCode.Name = "grpCPCode"
        Me.grpCPCode.Size = New System.Drawing.Size(251, 358)
        Me.grpCPCode.SkipBackColorOverride = False
        Me.grpCPCode.SkipFontOverride = True
        Me.grpCPCode.SkipForeColorOverride = False
        Me.grpCPCode.TabIndex = 31
        Me.grpCPCode.TabStop = False
        Me.grpCPCode.Text = "CP Code(s)"
        '
        'lstCPCode
        '
        Me.lstCPCode.FormattingEnabled = True
        Me.lstCPCode.Location = New System.Drawing.Point(9, 18)
        Me.lstCPCode.Name = "lstCPCode"
        Me.lstCPCode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCPCode.Size = New System.Drawing.Size(232, 329)
        Me.lstCPCode.TabIndex = 0
        '
        'grpSelCPCode
        '
        Me.grpSelCPCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpSelCPCode.Controls.Add(Me.lstSelCPCode)
        Me.grpSelCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSelCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSelCPCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpSelCPCode.Location = New System.Drawing.Point(401, 61)
        Me.grpSelCPCode.Name = "grpSelCPCode"
        Me.grpSelCPCode.Size = New System.Drawing.Size(251, 358)
        Me.grpSelCPCode.SkipBackColorOverride = False
        Me.grpSelCPCode.SkipFontOverride = True
        Me.grpSelCPCode.SkipForeColorOverride = False
        Me.grpSelCPCode.TabIndex = 32
        Me.grpSelCPCode.TabStop = False
        Me.grpSelCPCode.Text = "Selected CP Code(s)"
        '
        'lstSelCPCode
        '
        Me.lstSelCPCode.FormattingEnabled = True
        Me.lstSelCPCode.Location = New System.Drawing.Point(9, 18)
        Me.lstSelCPCode.Name = "lstSelCPCode"
        Me.lstSelCPCode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSelCPCode.Size = New System.Drawing.Size(232, 329)
        Me.lstSelCPCode.TabIndex = 0
        '
        'ttpCpCode
        '
        Me.ttpCpCode.ShowAlways = True
        '
        'CmpGroupBox1
        '
        Me.CmpGroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpGroupBox1.Controls.Add(Me.CmpLabel2)
        Me.CmpGroupBox1.Controls.Add(Me.lblChangeDefaultCPCode)
        Me.CmpGroupBox1.Controls.Add(Me.CmpLabel1)
        Me.CmpGroupBox1.Controls.Add(Me.lblDefaultCPCode)
        Me.CmpGroupBox1.Controls.Add(Me.cboSetDefault)
        Me.CmpGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpGroupBox1.Location = New System.Drawing.Point(658, 156)
        Me.CmpGroupBox1.Name = "CmpGroupBox1"
        Me.CmpGroupBox1.Size = New System.Drawing.Size(458, 97)
        Me.CmpGroupBox1.SkipBackColorOverride = False
        Me.CmpGroupBox1.SkipFontOverride = True
        Me.CmpGroupBox1.SkipForeColorOverride = False
        Me.CmpGroupBox1.TabIndex = 33
        Me.CmpGroupBox1.TabStop = False
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(3, 21)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(86, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 17
        Me.CmpLabel2.Text = "Default CP Code"
        '
        'lblChangeDefaultCPCode
        '
        Me.lblChangeDefaultCPCode.AutoSize = True
        Me.lblChangeDefaultCPCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblChangeDefaultCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblChangeDefaultCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblChangeDefaultCPCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblChangeDefaultCPCode.Location = New System.Drawing.Point(142, 44)
        Me.lblChangeDefaultCPCode.Name = "lblChangeDefaultCPCode"
        Me.lblChangeDefaultCPCode.Size = New System.Drawing.Size(0, 13)
        Me.lblChangeDefaultCPCode.SkipBackColorOverride = False
        Me.lblChangeDefaultCPCode.SkipFontOverride = False
        Me.lblChangeDefaultCPCode.SkipForeColorOverride = False
        Me.lblChangeDefaultCPCode.TabIndex = 16
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(2, 45)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(126, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 15
        Me.CmpLabel1.Text = "Current Default CP Code"
        '
        'lblDefaultCPCode
        '
        Me.lblDefaultCPCode.AutoSize = True
        Me.lblDefaultCPCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblDefaultCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDefaultCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDefaultCPCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDefaultCPCode.Location = New System.Drawing.Point(102, 21)
        Me.lblDefaultCPCode.Name = "lblDefaultCPCode"
        Me.lblDefaultCPCode.Size = New System.Drawing.Size(0, 13)
        Me.lblDefaultCPCode.SkipBackColorOverride = False
        Me.lblDefaultCPCode.SkipFontOverride = False
        Me.lblDefaultCPCode.SkipForeColorOverride = False
        Me.lblDefaultCPCode.TabIndex = 14
        '
        'cboSetDefault
        '
        Me.cboSetDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cboSetDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSetDefault.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboSetDefault.Location = New System.Drawing.Point(7, 66)
        Me.cboSetDefault.Name = "cboSetDefault"
        Me.cboSetDefault.Size = New System.Drawing.Size(128, 24)
        Me.cboSetDefault.SkipBackColorOverride = False
        Me.cboSetDefault.SkipFontOverride = False
        Me.cboSetDefault.SkipForeColorOverride = False
        Me.cboSetDefault.TabIndex = 2
        Me.cboSetDefault.Text = "Set as Default"
        Me.cboSetDefault.UseVisualStyleBackColor = False
        '
        'CPCode
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.CmpGroupBox1)
        Me.Controls.Add(Me.grpSelCPCode)
        Me.Controls.Add(Me.grpCPCode)
        Me.Controls.Add(Me.grpEdit)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.grpLevel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "CPCode"
        Me.Size = New System.Drawing.Size(1128, 519)
        Me.SkipOverride = True
        Me.grpLevel.ResumeLayout(False)
        Me.grpLevel.PerformLayout()
        Me.pnlBackOfficeID.ResumeLayout(False)
        Me.pnlBackOfficeID.PerformLayout()
        Me.grpEdit.ResumeLayout(False)
        Me.grpCPCode.ResumeLayout(False)
        Me.grpSelCPCode.ResumeLayout(False)
        Me.CmpGroupBox1.ResumeLayout(False)
        Me.CmpGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
