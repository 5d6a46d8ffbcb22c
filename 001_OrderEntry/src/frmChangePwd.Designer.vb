Imports Utilities
Imports CommonDialog
Partial Class frmChangePwd
    Inherits GUI.cmpForm

    'cmpForm overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblOldPwd As GUI.cmpLabel
    Friend WithEvents lblNewPwd As GUI.cmpLabel
    Friend WithEvents lblConfirmPwd As GUI.cmpLabel
    Friend WithEvents txtOldPwd As GUI.cmpTextbox
    Friend WithEvents txtNewPwd As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents lblPwdInfo As GUI.cmpLabel
    Friend WithEvents lblTransPwdInfo As GUI.cmpLabel
    Friend WithEvents lblConfirmTransPwd As GUI.cmpLabel
    Friend WithEvents lblNewTransPwd As GUI.cmpLabel
    Friend WithEvents lblOldTransPwd As GUI.cmpLabel
    Friend WithEvents txtConfirmTransPwd As GUI.cmpTextbox
    Friend WithEvents txtNewTransPwd As GUI.cmpTextbox
    Friend WithEvents txtOldTransPwd As GUI.cmpTextbox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlPwd As GUI.cmpPanel
    Friend WithEvents tbplPwd As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlTransPwd As GUI.cmpPanel
    Friend WithEvents tblpTransPwd As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpPanel1 As GUI.cmpPanel
    Friend WithEvents txtConfirmPwd As GUI.cmpTextbox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblOldPwd = New GUI.cmpLabel(Me.components)
        Me.lblNewPwd = New GUI.cmpLabel(Me.components)
        Me.lblConfirmPwd = New GUI.cmpLabel(Me.components)
        Me.txtOldPwd = New GUI.cmpTextbox(Me.components)
        Me.txtNewPwd = New GUI.cmpTextbox(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.txtConfirmPwd = New GUI.cmpTextbox(Me.components)
        Me.txtConfirmTransPwd = New GUI.cmpTextbox(Me.components)
        Me.lblConfirmTransPwd = New GUI.cmpLabel(Me.components)
        Me.txtNewTransPwd = New GUI.cmpTextbox(Me.components)
        Me.lblPwdInfo = New GUI.cmpLabel(Me.components)
        Me.txtOldTransPwd = New GUI.cmpTextbox(Me.components)
        Me.lblNewTransPwd = New GUI.cmpLabel(Me.components)
        Me.lblOldTransPwd = New GUI.cmpLabel(Me.components)
        Me.lblTransPwdInfo = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlPwd = New GUI.cmpPanel(Me.components)
        Me.tbplPwd = New System.Windows.Forms.TableLayoutPanel
        Me.pnlTransPwd = New GUI.cmpPanel(Me.components)
        Me.tblpTransPwd = New System.Windows.Forms.TableLayoutPanel
        Me.CmpPanel1 = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlPwd.SuspendLayout()
        Me.tbplPwd.SuspendLayout()
        Me.pnlTransPwd.SuspendLayout()
        Me.tblpTransPwd.SuspendLayout()
        Me.CmpPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOldPwd
        '
        Me.lblOldPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOldPwd.AutoSize = True
        Me.lblOldPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOldPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOldPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOldPwd.Location = New System.Drawing.Point(3, 30)
        Me.lblOldPwd.Name = "lblOldPwd"
        Me.lblOldPwd.Size = New System.Drawing.Size(84, 14)
        Me.lblOldPwd.SkipBackColorOverride = False
        Me.lblOldPwd.SkipFontOverride = True
        Me.lblOldPwd.SkipForeColorOverride = False
        Me.lblOldPwd.TabIndex = 1
        Me.lblOldPwd.Text = ""
        '
        'lblNewPwd
        '
        Me.lblNewPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNewPwd.AutoSize = True
        Me.lblNewPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.lblNewPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewPwd.Location = New System.Drawing.Point(3, 55)
        Me.lblNewPwd.Name = "lblNewPwd"
        Me.lblNewPwd.Size = New System.Drawing.Size(90, 14)
        Me.lblNewPwd.SkipBackColorOverride = False
        Me.lblNewPwd.SkipFontOverride = True
        Me.lblNewPwd.SkipForeColorOverride = False
        Me.lblNewPwd.TabIndex = 2
        Me.lblNewPwd.Text = ""
        '
        'lblConfirmPwd
        '
        Me.lblConfirmPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConfirmPwd.AutoSize = True
        Me.lblConfirmPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirmPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.lblConfirmPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirmPwd.Location = New System.Drawing.Point(3, 80)
        Me.lblConfirmPwd.Name = "lblConfirmPwd"
        Me.lblConfirmPwd.Size = New System.Drawing.Size(111, 14)
        Me.lblConfirmPwd.SkipBackColorOverride = False
        Me.lblConfirmPwd.SkipFontOverride = True
        Me.lblConfirmPwd.SkipForeColorOverride = False
        Me.lblConfirmPwd.TabIndex = 3
        Me.lblConfirmPwd.Text = ""
        '
        'txtOldPwd
        '
        Me.txtOldPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOldPwd.BackColor = System.Drawing.Color.White
        Me.txtOldPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.txtOldPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldPwd.Location = New System.Drawing.Point(140, 28)
        Me.txtOldPwd.Name = "txtOldPwd"
        Me.txtOldPwd.PasswordChar = "*"c
        Me.txtOldPwd.Size = New System.Drawing.Size(92, 20)
        Me.txtOldPwd.TabIndex = 0
        Me.txtOldPwd.Tag = ""
        '
        'txtNewPwd
        '
        Me.txtNewPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNewPwd.BackColor = System.Drawing.Color.White
        Me.txtNewPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.txtNewPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewPwd.Location = New System.Drawing.Point(140, 52)
        Me.txtNewPwd.Name = "txtNewPwd"
        Me.txtNewPwd.PasswordChar = "*"c
        Me.txtNewPwd.Size = New System.Drawing.Size(92, 20)
        Me.txtNewPwd.TabIndex = 1
        Me.txtNewPwd.Tag = ""
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(3, 3)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(50, 21)
        Me.btnSubmit.TabIndex = 6
        Me.btnSubmit.Text = ""
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(59, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(51, 21)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = ""
        '
        'txtConfirmPwd
        '
        Me.txtConfirmPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtConfirmPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.txtConfirmPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmPwd.Location = New System.Drawing.Point(140, 78)
        Me.txtConfirmPwd.Name = "txtConfirmPwd"
        Me.txtConfirmPwd.PasswordChar = "*"c
        Me.txtConfirmPwd.Size = New System.Drawing.Size(92, 20)
        Me.txtConfirmPwd.TabIndex = 2
        Me.txtConfirmPwd.Tag = ""
        '
        'txtConfirmTransPwd
        '
        Me.txtConfirmTransPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtConfirmTransPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmTransPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.txtConfirmTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmTransPwd.Location = New System.Drawing.Point(148, 72)
        Me.txtConfirmTransPwd.Name = "txtConfirmTransPwd"
        Me.txtConfirmTransPwd.PasswordChar = "*"c
        Me.txtConfirmTransPwd.Size = New System.Drawing.Size(106, 20)
        Me.txtConfirmTransPwd.TabIndex = 5
        Me.txtConfirmTransPwd.Tag = ""
        '
        'lblConfirmTransPwd
        '
        Me.lblConfirmTransPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConfirmTransPwd.AutoSize = True
        Me.lblConfirmTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirmTransPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.lblConfirmTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirmTransPwd.Location = New System.Drawing.Point(3, 74)
        Me.lblConfirmTransPwd.Name = "lblConfirmTransPwd"
        Me.lblConfirmTransPwd.Size = New System.Drawing.Size(111, 14)
        Me.lblConfirmTransPwd.SkipBackColorOverride = False
        Me.lblConfirmTransPwd.SkipFontOverride = True
        Me.lblConfirmTransPwd.SkipForeColorOverride = False
        Me.lblConfirmTransPwd.Text = ""
        '
        'txtNewTransPwd
        '
        Me.txtNewTransPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtNewTransPwd.BackColor = System.Drawing.Color.White
        Me.txtNewTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewTransPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.txtNewTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewTransPwd.Location = New System.Drawing.Point(148, 49)
        Me.txtNewTransPwd.Name = "txtNewTransPwd"
        Me.txtNewTransPwd.PasswordChar = "*"c
        Me.txtNewTransPwd.Size = New System.Drawing.Size(106, 20)
        Me.txtNewTransPwd.TabIndex = 4
        Me.txtNewTransPwd.Tag = ""
        '
        'lblPwdInfo
        '
        Me.lblPwdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPwdInfo.AutoSize = True
        Me.lblPwdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPwdInfo.Font = New System.Drawing.Font("", 8.25!)
        Me.lblPwdInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPwdInfo.Location = New System.Drawing.Point(3, 5)
        Me.lblPwdInfo.Name = "lblPwdInfo"
        Me.lblPwdInfo.Size = New System.Drawing.Size(131, 14)
        Me.lblPwdInfo.SkipBackColorOverride = False
        Me.lblPwdInfo.SkipFontOverride = True
        Me.lblPwdInfo.SkipForeColorOverride = False
        Me.lblPwdInfo.Text = ""
        '
        'txtOldTransPwd
        '
        Me.txtOldTransPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtOldTransPwd.BackColor = System.Drawing.Color.White
        Me.txtOldTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldTransPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.txtOldTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldTransPwd.Location = New System.Drawing.Point(148, 26)
        Me.txtOldTransPwd.Name = "txtOldTransPwd"
        Me.txtOldTransPwd.PasswordChar = "*"c
        Me.txtOldTransPwd.Size = New System.Drawing.Size(106, 20)
        Me.txtOldTransPwd.TabIndex = 3
        Me.txtOldTransPwd.Tag = ""
        '
        'lblNewTransPwd
        '
        Me.lblNewTransPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNewTransPwd.AutoSize = True
        Me.lblNewTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewTransPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.lblNewTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewTransPwd.Location = New System.Drawing.Point(3, 50)
        Me.lblNewTransPwd.Name = "lblNewTransPwd"
        Me.lblNewTransPwd.Size = New System.Drawing.Size(90, 14)
        Me.lblNewTransPwd.SkipBackColorOverride = False
        Me.lblNewTransPwd.SkipFontOverride = True
        Me.lblNewTransPwd.SkipForeColorOverride = False
        Me.lblNewTransPwd.Text = ""
        '
        'lblOldTransPwd
        '
        Me.lblOldTransPwd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOldTransPwd.AutoSize = True
        Me.lblOldTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOldTransPwd.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOldTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOldTransPwd.Location = New System.Drawing.Point(3, 27)
        Me.lblOldTransPwd.Name = "lblOldTransPwd"
        Me.lblOldTransPwd.Size = New System.Drawing.Size(84, 14)
        Me.lblOldTransPwd.SkipBackColorOverride = False
        Me.lblOldTransPwd.SkipFontOverride = True
        Me.lblOldTransPwd.SkipForeColorOverride = False
        Me.lblOldTransPwd.Text = ""
        '
        'lblTransPwdInfo
        '
        Me.lblTransPwdInfo.AutoSize = True
        Me.lblTransPwdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTransPwdInfo.Font = New System.Drawing.Font("", 8.25!)
        Me.lblTransPwdInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransPwdInfo.Location = New System.Drawing.Point(3, 0)
        Me.lblTransPwdInfo.Name = "lblTransPwdInfo"
        Me.lblTransPwdInfo.Size = New System.Drawing.Size(103, 14)
        Me.lblTransPwdInfo.SkipBackColorOverride = False
        Me.lblTransPwdInfo.SkipFontOverride = True
        Me.lblTransPwdInfo.SkipForeColorOverride = False
        Me.lblTransPwdInfo.Text = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSubmit, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExit, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(366, 99)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(113, 27)
        '
        'pnlPwd
        '
        Me.pnlPwd.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPwd.Controls.Add(Me.tbplPwd)
        Me.pnlPwd.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPwd.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPwd.Location = New System.Drawing.Point(0, 0)
        Me.pnlPwd.Name = "pnlPwd"
        Me.pnlPwd.Size = New System.Drawing.Size(235, 100)
        Me.pnlPwd.SkipBackColorOverride = False
        Me.pnlPwd.SkipForeColorOverride = False
        '
        'tbplPwd
        '
        Me.tbplPwd.ColumnCount = 2
        Me.tbplPwd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.7234!))
        Me.tbplPwd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.2766!))
        Me.tbplPwd.Controls.Add(Me.lblPwdInfo, 0, 0)
        Me.tbplPwd.Controls.Add(Me.lblOldPwd, 0, 1)
        Me.tbplPwd.Controls.Add(Me.lblNewPwd, 0, 2)
        Me.tbplPwd.Controls.Add(Me.lblConfirmPwd, 0, 3)
        Me.tbplPwd.Controls.Add(Me.txtOldPwd, 1, 1)
        Me.tbplPwd.Controls.Add(Me.txtConfirmPwd, 1, 3)
        Me.tbplPwd.Controls.Add(Me.txtNewPwd, 1, 2)
        Me.tbplPwd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbplPwd.Location = New System.Drawing.Point(0, 0)
        Me.tbplPwd.Name = "tbplPwd"
        Me.tbplPwd.RowCount = 4
        Me.tbplPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbplPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 24.0!))
        Me.tbplPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 26.0!))
        Me.tbplPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tbplPwd.Size = New System.Drawing.Size(235, 100)
        Me.tbplPwd.TabIndex = 0
        '
        'pnlTransPwd
        '
        Me.pnlTransPwd.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTransPwd.Controls.Add(Me.tblpTransPwd)
        Me.pnlTransPwd.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlTransPwd.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTransPwd.Location = New System.Drawing.Point(238, 0)
        Me.pnlTransPwd.Name = "pnlTransPwd"
        Me.pnlTransPwd.Size = New System.Drawing.Size(263, 100)
        Me.pnlTransPwd.SkipBackColorOverride = False
        Me.pnlTransPwd.SkipForeColorOverride = False
        '
        'tblpTransPwd
        '
        Me.tblpTransPwd.ColumnCount = 2
        Me.tblpTransPwd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.42023!))
        Me.tblpTransPwd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.57977!))
        Me.tblpTransPwd.Controls.Add(Me.lblTransPwdInfo, 0, 0)
        Me.tblpTransPwd.Controls.Add(Me.txtConfirmTransPwd, 1, 3)
        Me.tblpTransPwd.Controls.Add(Me.lblOldTransPwd, 0, 1)
        Me.tblpTransPwd.Controls.Add(Me.txtNewTransPwd, 1, 2)
        Me.tblpTransPwd.Controls.Add(Me.lblConfirmTransPwd, 0, 3)
        Me.tblpTransPwd.Controls.Add(Me.txtOldTransPwd, 1, 1)
        Me.tblpTransPwd.Controls.Add(Me.lblNewTransPwd, 0, 2)
        Me.tblpTransPwd.Location = New System.Drawing.Point(3, 3)
        Me.tblpTransPwd.Name = "tblpTransPwd"
        Me.tblpTransPwd.RowCount = 4
        Me.tblpTransPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblpTransPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblpTransPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblpTransPwd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblpTransPwd.Size = New System.Drawing.Size(257, 94)
        Me.tblpTransPwd.TabIndex = 0
        '
        'CmpPanel1
        '
        Me.CmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpPanel1.Controls.Add(Me.pnlPwd)
        Me.CmpPanel1.Controls.Add(Me.pnlTransPwd)
        Me.CmpPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmpPanel1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpPanel1.Location = New System.Drawing.Point(0, 0)
        Me.CmpPanel1.Name = "CmpPanel1"
        Me.CmpPanel1.Size = New System.Drawing.Size(501, 100)
        Me.CmpPanel1.SkipBackColorOverride = False
        Me.CmpPanel1.SkipForeColorOverride = False
        '
        'frmChangePwd
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(501, 151)
        Me.Controls.Add(Me.CmpPanel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(254, 180)
        Me.MyText = ""
        Me.Name = "frmChangePwd"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.TableLayoutPanel2, 0)
        Me.Controls.SetChildIndex(Me.CmpPanel1, 0)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.pnlPwd.ResumeLayout(False)
        Me.tbplPwd.ResumeLayout(False)
        Me.tbplPwd.PerformLayout()
        Me.pnlTransPwd.ResumeLayout(False)
        Me.tblpTransPwd.ResumeLayout(False)
        Me.tblpTransPwd.PerformLayout()
        Me.CmpPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
