<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddUserBankDetails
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents lblBackOfficeID As GUI.cmpLabel
    Friend WithEvents lblBankName As GUI.cmpLabel
    Friend WithEvents lblAccNo As GUI.cmpLabel
    Friend WithEvents lblBranchId As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents cboBankName As GUI.cmpCombobox
    Friend WithEvents txtBranchId As GUI.cmpTextbox
    Friend WithEvents txtAccountNo As GUI.cmpTextbox
    Friend WithEvents txtBackOfficeID As GUI.cmpTextbox
    Friend WithEvents btnCancel As GUI.cmpButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel1 = New GUI.cmpPanel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.cboBankName = New GUI.cmpCombobox(Me.components)
        Me.txtBranchId = New GUI.cmpTextbox(Me.components)
        Me.txtAccountNo = New GUI.cmpTextbox(Me.components)
        Me.txtBackOfficeID = New GUI.cmpTextbox(Me.components)
        Me.lblBranchId = New GUI.cmpLabel(Me.components)
        Me.lblAccNo = New GUI.cmpLabel(Me.components)
        Me.lblBankName = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeID = New GUI.cmpLabel(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.cboBankName)
        Me.Panel1.Controls.Add(Me.txtBranchId)
        Me.Panel1.Controls.Add(Me.txtAccountNo)
        Me.Panel1.Controls.Add(Me.txtBackOfficeID)
        Me.Panel1.Controls.Add(Me.lblBranchId)
        Me.Panel1.Controls.Add(Me.lblAccNo)
        Me.Panel1.Controls.Add(Me.lblBankName)
        Me.Panel1.Controls.Add(Me.lblBackOfficeID)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(0, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(231, 159)
        Me.Panel1.SkipBackColorOverride = False
        Me.Panel1.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(160, 136)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(48, 18)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(104, 136)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(48, 18)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "&Save"
        '
        'cboBankName
        '
        Me.cboBankName.BackColor = System.Drawing.Color.White
        Me.cboBankName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBankName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBankName.Location = New System.Drawing.Point(104, 40)
        Me.cboBankName.Name = "cboBankName"
        Me.cboBankName.Size = New System.Drawing.Size(104, 21)
        Me.cboBankName.TabIndex = 10
        '
        'txtBranchId
        '
        Me.txtBranchId.BackColor = System.Drawing.Color.White
        Me.txtBranchId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBranchId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBranchId.Location = New System.Drawing.Point(104, 104)
        Me.txtBranchId.Name = "txtBranchId"
        Me.txtBranchId.Size = New System.Drawing.Size(104, 20)
        Me.txtBranchId.TabIndex = 8
        Me.txtBranchId.Text = ""
        '
        'txtAccountNo
        '
        Me.txtAccountNo.BackColor = System.Drawing.Color.White
        Me.txtAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAccountNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccountNo.Location = New System.Drawing.Point(104, 72)
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(104, 20)
        Me.txtAccountNo.TabIndex = 7
        Me.txtAccountNo.Text = ""
        '
        'txtBackOfficeID
        '
        Me.txtBackOfficeID.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeID.Location = New System.Drawing.Point(104, 8)
        Me.txtBackOfficeID.Name = "txtBackOfficeID"
        Me.txtBackOfficeID.Size = New System.Drawing.Size(104, 20)
        Me.txtBackOfficeID.TabIndex = 5
        Me.txtBackOfficeID.Text = ""
        '
        'lblBranchId
        '
        Me.lblBranchId.AutoSize = True
        Me.lblBranchId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBranchId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBranchId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBranchId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBranchId.Location = New System.Drawing.Point(39, 106)
        Me.lblBranchId.Name = "lblBranchId"
        Me.lblBranchId.Size = New System.Drawing.Size(53, 16)
        Me.lblBranchId.SkipBackColorOverride = False
        Me.lblBranchId.SkipFontOverride = False
        Me.lblBranchId.SkipForeColorOverride = False
        Me.lblBranchId.TabIndex = 3
        Me.lblBranchId.Text = "Branch ID"
        '
        'lblAccNo
        '
        Me.lblAccNo.AutoSize = True
        Me.lblAccNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccNo.Location = New System.Drawing.Point(29, 74)
        Me.lblAccNo.Name = "lblAccNo"
        Me.lblAccNo.Size = New System.Drawing.Size(63, 16)
        Me.lblAccNo.SkipBackColorOverride = False
        Me.lblAccNo.SkipFontOverride = False
        Me.lblAccNo.SkipForeColorOverride = False
        Me.lblAccNo.TabIndex = 2
        Me.lblAccNo.Text = "Account No"
        '
        'lblBankName
        '
        Me.lblBankName.AutoSize = True
        Me.lblBankName.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBankName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankName.Location = New System.Drawing.Point(29, 42)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(63, 16)
        Me.lblBankName.SkipBackColorOverride = False
        Me.lblBankName.SkipFontOverride = False
        Me.lblBankName.SkipForeColorOverride = False
        Me.lblBankName.TabIndex = 1
        Me.lblBankName.Text = "Bank Name"
        '
        'lblBackOfficeID
        '
        Me.lblBackOfficeID.AutoSize = True
        Me.lblBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeID.Location = New System.Drawing.Point(24, 10)
        Me.lblBackOfficeID.Name = "lblBackOfficeID"
        Me.lblBackOfficeID.Size = New System.Drawing.Size(68, 16)
        Me.lblBackOfficeID.SkipBackColorOverride = False
        Me.lblBackOfficeID.SkipFontOverride = False
        Me.lblBackOfficeID.SkipForeColorOverride = False
        Me.lblBackOfficeID.TabIndex = 0
        Me.lblBackOfficeID.Text = "BackOffice ID"
        '
        'frmAddUserBankDetails
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(231, 199)
        Me.Controls.Add(Me.Panel1)
        Me.MyText = "Add Bank Details"
        Me.Name = "frmAddUserBankDetails"
        Me.Text = "Add Bank Details"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
