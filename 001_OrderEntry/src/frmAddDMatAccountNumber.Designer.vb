Partial Class frmAddDMatAccountNumber
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblUser As GUI.cmpLabel

    Friend WithEvents ctlBackOfficeIdControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnADD As GUI.cmpButton
    Friend WithEvents btnEDIT As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents GroupBox1 As GUI.cmpGroupBox
    Friend WithEvents lstListView As InheritedList.InheritedList
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblAccountNumber As GUI.cmpLabel
    Friend WithEvents txtAccountNumber As GUI.cmpTextbox
    Friend WithEvents grpAdd As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddAccountNo As GUI.cmpButton
    Friend WithEvents btnEditAccountNo As GUI.cmpButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        GroupBox1 = New GUI.cmpGroupBox(components)
        btnDelete = New GUI.cmpButton(components)
        btnEDIT = New GUI.cmpButton(components)
        btnADD = New GUI.cmpButton(components)
        btnClose = New GUI.cmpButton(components)
        btnRefresh = New GUI.cmpButton(components)
        ctlBackOfficeIdControl = New LoginBackOfficeIdControl.BackOffice
        lblUser = New GUI.cmpLabel(components)
        grpAdd = New System.Windows.Forms.GroupBox
        btnEditAccountNo = New GUI.cmpButton(components)
        btnCancel = New GUI.cmpButton(components)
        lblAccountNumber = New GUI.cmpLabel(components)
        txtAccountNumber = New GUI.cmpTextbox(components)
        btnAddAccountNo = New GUI.cmpButton(components)
        lstListView = New InheritedList.InheritedList
        GroupBox1.SuspendLayout()
        grpAdd.SuspendLayout()
        SuspendLayout()
        '
        'GroupBox1
        '
        GroupBox1.BackColor = System.Drawing.SystemColors.Control
        GroupBox1.Controls.Add(btnDelete)
        GroupBox1.Controls.Add(btnEDIT)
        GroupBox1.Controls.Add(btnADD)
        GroupBox1.Controls.Add(btnClose)
        GroupBox1.Controls.Add(btnRefresh)
        GroupBox1.Controls.Add(ctlBackOfficeIdControl)
        GroupBox1.Controls.Add(lblUser)
        GroupBox1.Controls.Add(grpAdd)
        GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        GroupBox1.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        GroupBox1.Location = New System.Drawing.Point(0, 19)
        GroupBox1.Name = fn.큃큥()
        GroupBox1.Size = New System.Drawing.Size(736, 80)
        GroupBox1.SkipBackColorOverride = False
        GroupBox1.SkipFontOverride = False
        GroupBox1.SkipForeColorOverride = False
        GroupBox1.TabIndex = 2
        GroupBox1.TabStop = False
        '
        'btnDelete
        '
        btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnDelete.ChangeBackGroundImageAtRunTime = False
        btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnDelete.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnDelete.Location = New System.Drawing.Point(640, 48)
        btnDelete.Name = fn.큓퀽()
        btnDelete.OverrideForeColor = False
        btnDelete.Size = New System.Drawing.Size(77, 23)
        btnDelete.TabIndex = 6
        btnDelete.Text = fn.큓큈()
        '
        'btnEDIT
        '
        btnEDIT.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnEDIT.ChangeBackGroundImageAtRunTime = False
        btnEDIT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnEDIT.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnEDIT.Location = New System.Drawing.Point(552, 48)
        btnEDIT.Name = fn.큃큔()
        btnEDIT.OverrideForeColor = False
        btnEDIT.Size = New System.Drawing.Size(77, 23)
        btnEDIT.TabIndex = 5
        btnEDIT.Text = fn.큃퀳()
        '
        'btnADD
        '
        btnADD.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnADD.ChangeBackGroundImageAtRunTime = False
        btnADD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnADD.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnADD.Location = New System.Drawing.Point(464, 48)
        btnADD.Name = fn.쿼큢()
        btnADD.OverrideForeColor = False
        btnADD.Size = New System.Drawing.Size(77, 23)
        btnADD.TabIndex = 4
        btnADD.Text = fn.쿼퀖()
        '
        'btnClose
        '
        btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnClose.ChangeBackGroundImageAtRunTime = False
        btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnClose.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnClose.Location = New System.Drawing.Point(640, 16)
        btnClose.Name = fn.퀀퀀()
        btnClose.OverrideForeColor = False
        btnClose.Size = New System.Drawing.Size(77, 23)
        btnClose.TabIndex = 3
        btnClose.Text = fn.퀫큶()
        '
        'btnRefresh
        '
        btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnRefresh.ChangeBackGroundImageAtRunTime = False
        btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnRefresh.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnRefresh.Location = New System.Drawing.Point(552, 16)
        btnRefresh.Name = fn.쿼퀁()
        btnRefresh.OverrideForeColor = False
        btnRefresh.Size = New System.Drawing.Size(77, 23)
        btnRefresh.TabIndex = 2
        btnRefresh.Text = fn.퀀퀒()
        '
        'ctlBackOfficeIdControl
        '
        ctlBackOfficeIdControl.BackColor = System.Drawing.SystemColors.Control
        ctlBackOfficeIdControl.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        ctlBackOfficeIdControl.ForeColor = System.Drawing.SystemColors.ControlText
        ctlBackOfficeIdControl.Location = New System.Drawing.Point(109, 16)
        ctlBackOfficeIdControl.LoginDetails = Nothing
        ctlBackOfficeIdControl.Name = fn.큞큹()
        ctlBackOfficeIdControl.ShowAccountPrefix = False
        ctlBackOfficeIdControl.Size = New System.Drawing.Size(152, 20)
        ctlBackOfficeIdControl.SkipOverride = False
        ctlBackOfficeIdControl.TabIndex = 1
        ctlBackOfficeIdControl.UserId = CType(0, Long)
        '
        'lblUser
        '
        lblUser.AutoSize = True
        lblUser.BackColor = System.Drawing.SystemColors.Control
        lblUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUser.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        lblUser.ForeColor = System.Drawing.SystemColors.ControlText
        lblUser.Location = New System.Drawing.Point(16, 18)
        lblUser.Name = fn.큃쿽()
        lblUser.Size = New System.Drawing.Size(28, 16)
        lblUser.SkipBackColorOverride = False
        lblUser.SkipFontOverride = False
        lblUser.SkipForeColorOverride = False
        lblUser.TabIndex = 0
        lblUser.Text = fn.퀫퀾()
        '
        'grpAdd
        '
        grpAdd.Controls.Add(btnEditAccountNo)
        grpAdd.Controls.Add(btnCancel)
        grpAdd.Controls.Add(lblAccountNumber)
        grpAdd.Controls.Add(txtAccountNumber)
        grpAdd.Controls.Add(btnAddAccountNo)
        grpAdd.Location = New System.Drawing.Point(8, 41)
        grpAdd.Name = fn.큃크()
        grpAdd.Size = New System.Drawing.Size(444, 32)
        grpAdd.TabIndex = 10
        grpAdd.TabStop = False
        grpAdd.Visible = False
        '
        'btnEditAccountNo
        '
        btnEditAccountNo.ChangeBackGroundImageAtRunTime = False
        btnEditAccountNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnEditAccountNo.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnEditAccountNo.Location = New System.Drawing.Point(265, 6)
        btnEditAccountNo.Name = fn.큃쿻()
        btnEditAccountNo.OverrideForeColor = False
        btnEditAccountNo.Size = New System.Drawing.Size(77, 23)
        btnEditAccountNo.TabIndex = 13
        btnEditAccountNo.Text = fn.큓큙()
        '
        'btnCancel
        '
        btnCancel.ChangeBackGroundImageAtRunTime = False
        btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnCancel.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnCancel.Location = New System.Drawing.Point(352, 7)
        btnCancel.Name = fn.퀫큖()
        btnCancel.OverrideForeColor = False
        btnCancel.Size = New System.Drawing.Size(77, 23)
        btnCancel.TabIndex = 12
        btnCancel.Text = fn.큓큡()
        '
        'lblAccountNumber
        '
        lblAccountNumber.AutoSize = True
        lblAccountNumber.BackColor = System.Drawing.SystemColors.Control
        lblAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblAccountNumber.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        lblAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        lblAccountNumber.Location = New System.Drawing.Point(9, 8)
        lblAccountNumber.Name = fn.큃큒()
        lblAccountNumber.Size = New System.Drawing.Size(88, 16)
        lblAccountNumber.SkipBackColorOverride = False
        lblAccountNumber.SkipFontOverride = False
        lblAccountNumber.SkipForeColorOverride = False
        lblAccountNumber.TabIndex = 11
        lblAccountNumber.Text = fn.큃퀇()
        '
        'txtAccountNumber
        '
        txtAccountNumber.BackColor = System.Drawing.Color.White
        txtAccountNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtAccountNumber.Font = New System.Drawing.Font(fn.쿼(), 8.25!)
        txtAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        txtAccountNumber.Location = New System.Drawing.Point(102, 8)
        txtAccountNumber.MaxLength = 16
        txtAccountNumber.Name = fn.큃퀋()
        txtAccountNumber.Size = New System.Drawing.Size(152, 20)
        txtAccountNumber.TabIndex = 10
        txtAccountNumber.Text = fn.퀈()
        '
        'btnAddAccountNo
        '
        btnAddAccountNo.ChangeBackGroundImageAtRunTime = False
        btnAddAccountNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnAddAccountNo.Font = New System.Drawing.Font(fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        btnAddAccountNo.Location = New System.Drawing.Point(265, 6)
        btnAddAccountNo.Name = fn.큃큗()
        btnAddAccountNo.OverrideForeColor = False
        btnAddAccountNo.Size = New System.Drawing.Size(77, 23)
        btnAddAccountNo.TabIndex = 11
        btnAddAccountNo.Text = fn.큓큙()
        '
        'lstListView
        '
        lstListView.AllowColumnReorder = True
        lstListView.AllowTextFileSaveOption = False
        lstListView.AutoAdjustSize = False
        lstListView.BackColor = System.Drawing.Color.WhiteSmoke
        lstListView.CheckBoxes = True
        lstListView.DisableRightClick = False
        lstListView.Dock = System.Windows.Forms.DockStyle.Top
        lstListView.FetchNSaveToZALRORO = False
        lstListView.ForeColor = System.Drawing.Color.Black
        lstListView.FullRowSelect = True
        lstListView.GridLines = True
        lstListView.HideSelection = False
        lstListView.Location = New System.Drawing.Point(0, 99)
        lstListView.Name = fn.큃큅()
        lstListView.SaveCheckBoxColumn = False
        lstListView.ScreenId = Nothing
        lstListView.ShowGetColumnsWidth = False
        lstListView.ShowSaveSettings = True
        lstListView.ShowSaveToTextFile = True
        lstListView.ShowSelectColumns = True
        lstListView.Size = New System.Drawing.Size(736, 384)
        lstListView.TabIndex = 3
        lstListView.TotalIncluded = False
        lstListView.View = System.Windows.Forms.View.Details
        '
        'frmAddDMatAccountNumber
        '
        AcceptButton = btnRefresh
        AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        ClientSize = New System.Drawing.Size(736, 485)
        Controls.Add(lstListView)
        Controls.Add(GroupBox1)
        MyText = fn.큃퀞()
        Name = fn.큃쿿()
        Text = fn.큃퀞()
        Controls.SetChildIndex(GroupBox1, 0)
        Controls.SetChildIndex(lstListView, 0)
        GroupBox1.ResumeLayout(False)
        grpAdd.ResumeLayout(False)
        ResumeLayout(False)

    End Sub

End Class
