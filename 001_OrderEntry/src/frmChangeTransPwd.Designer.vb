<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeTransPwd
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

    Friend WithEvents lblOldTransPwd As GUI.cmpLabel
    Friend WithEvents lblNewTransPwd As GUI.cmpLabel
    Friend WithEvents lblConfirmTransPwd As GUI.cmpLabel
    Friend WithEvents txtOldTransPwd As GUI.cmpTextbox
    Friend WithEvents txtNewTransPwd As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents txtConfirmTransPwd As GUI.cmpTextbox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblOldTransPwd = New GUI.cmpLabel(components)
        Me.lblNewTransPwd = New GUI.cmpLabel(components)
        Me.lblConfirmTransPwd = New GUI.cmpLabel(components)
        Me.txtOldTransPwd = New GUI.cmpTextbox(components)
        Me.txtNewTransPwd = New GUI.cmpTextbox(components)
        Me.btnSubmit = New GUI.cmpButton(components)
        Me.btnExit = New GUI.cmpButton(components)
        Me.txtConfirmTransPwd = New GUI.cmpTextbox(components)
        Me.SuspendLayout()
        '
        'lblOldTransPwd
        '
        Me.lblOldTransPwd.AutoSize = True
        Me.lblOldTransPwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblOldTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOldTransPwd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblOldTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOldTransPwd.Location = New System.Drawing.Point(23, 10)
        Me.lblOldTransPwd.Name = "lblOldTransPwd"
        Me.lblOldTransPwd.Size = New System.Drawing.Size(72, 13)
        Me.lblOldTransPwd.SkipBackColorOverride = False
        Me.lblOldTransPwd.SkipFontOverride = False
        Me.lblOldTransPwd.SkipForeColorOverride = False
        Me.lblOldTransPwd.TabIndex = 0
        Me.lblOldTransPwd.Text = "Current Password"
        '
        'lblNewTransPwd
        '
        Me.lblNewTransPwd.AutoSize = True
        Me.lblNewTransPwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewTransPwd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblNewTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewTransPwd.Location = New System.Drawing.Point(19, 37)
        Me.lblNewTransPwd.Name = "lblNewTransPwd"
        Me.lblNewTransPwd.Size = New System.Drawing.Size(78, 13)
        Me.lblNewTransPwd.SkipBackColorOverride = False
        Me.lblNewTransPwd.SkipFontOverride = False
        Me.lblNewTransPwd.SkipForeColorOverride = False
        Me.lblNewTransPwd.TabIndex = 1
        Me.lblNewTransPwd.Text = "New Password"
        '
        'lblConfirmTransPwd
        '
        Me.lblConfirmTransPwd.AutoSize = True
        Me.lblConfirmTransPwd.BackColor = System.Drawing.SystemColors.Control
        Me.lblConfirmTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirmTransPwd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lblConfirmTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirmTransPwd.Location = New System.Drawing.Point(6, 65)
        Me.lblConfirmTransPwd.Name = "lblConfirmTransPwd"
        Me.lblConfirmTransPwd.Size = New System.Drawing.Size(91, 13)
        Me.lblConfirmTransPwd.SkipBackColorOverride = False
        Me.lblConfirmTransPwd.SkipFontOverride = False
        Me.lblConfirmTransPwd.SkipForeColorOverride = False
        Me.lblConfirmTransPwd.TabIndex = 2
        Me.lblConfirmTransPwd.Text = "Confirm Password"
        '
        'txtOldTransPwd
        '
        Me.txtOldTransPwd.BackColor = System.Drawing.Color.White
        Me.txtOldTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldTransPwd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtOldTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOldTransPwd.Location = New System.Drawing.Point(104, 8)
        Me.txtOldTransPwd.Name = "txtOldTransPwd"
        Me.txtOldTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtOldTransPwd.TabIndex = 0
        Me.txtOldTransPwd.Tag = "Current Password"
        '
        'txtNewTransPwd
        '
        Me.txtNewTransPwd.BackColor = System.Drawing.Color.White
        Me.txtNewTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewTransPwd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtNewTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewTransPwd.Location = New System.Drawing.Point(104, 36)
        Me.txtNewTransPwd.Name = "txtNewTransPwd"
        Me.txtNewTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtNewTransPwd.TabIndex = 1
        Me.txtNewTransPwd.Tag = "New Password"
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(60, 91)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(72, 19)
        Me.btnSubmit.TabIndex = 3
        Me.btnSubmit.Text = "Save"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(141, 91)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 19)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Cancel"
        '
        'txtConfirmTransPwd
        '
        Me.txtConfirmTransPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmTransPwd.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtConfirmTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmTransPwd.Location = New System.Drawing.Point(104, 63)
        Me.txtConfirmTransPwd.Name = "txtConfirmTransPwd"
        Me.txtConfirmTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtConfirmTransPwd.TabIndex = 2
        Me.txtConfirmTransPwd.Tag = "Confirm New Password"
        '
        'frmChangeTransPwd
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(237, 130)
        Me.Controls.Add(Me.txtConfirmTransPwd)
        Me.Controls.Add(Me.txtNewTransPwd)
        Me.Controls.Add(Me.txtOldTransPwd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.lblConfirmTransPwd)
        Me.Controls.Add(Me.lblNewTransPwd)
        Me.Controls.Add(Me.lblOldTransPwd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Change Transaction Password"
        Me.Name = "frmChangeTransPwd"
        Me.Text = "Change Transaction Password"
        Me.Controls.SetChildIndex(Me.lblOldTransPwd, 0)
        Me.Controls.SetChildIndex(Me.lblNewTransPwd, 0)
        Me.Controls.SetChildIndex(Me.lblConfirmTransPwd, 0)
        Me.Controls.SetChildIndex(Me.btnSubmit, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.txtOldTransPwd, 0)
        Me.Controls.SetChildIndex(Me.txtNewTransPwd, 0)
        Me.Controls.SetChildIndex(Me.txtConfirmTransPwd, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
