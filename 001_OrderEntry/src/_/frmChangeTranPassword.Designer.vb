Namespace 큕
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeTranPassword
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblConfirmTransPwd = New GUI.cmpLabel(Me.components)
        Me.lblNewTransPwd = New GUI.cmpLabel(Me.components)
        Me.txtNewTransPwd = New GUI.cmpTextbox(Me.components)
        Me.txtConfirmTransPwd = New GUI.cmpTextbox(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblConfirmTransPwd
        '
        Me.lblConfirmTransPwd.AutoSize = True
        Me.lblConfirmTransPwd.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblConfirmTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirmTransPwd.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblConfirmTransPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblConfirmTransPwd.Location = New System.Drawing.Point(33, 71)
        Me.lblConfirmTransPwd.Name = a.fn.퀀큊()
        Me.lblConfirmTransPwd.Size = New System.Drawing.Size(91, 13)
        Me.lblConfirmTransPwd.SkipBackColorOverride = False
        Me.lblConfirmTransPwd.SkipFontOverride = False
        Me.lblConfirmTransPwd.SkipForeColorOverride = False
        Me.lblConfirmTransPwd.TabIndex = 3
        Me.lblConfirmTransPwd.Text = a.fn.퀀큰()
        '
        'lblNewTransPwd
        '
        Me.lblNewTransPwd.AutoSize = True
        Me.lblNewTransPwd.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblNewTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewTransPwd.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.lblNewTransPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNewTransPwd.Location = New System.Drawing.Point(33, 34)
        Me.lblNewTransPwd.Name = a.fn.퀀퀯()
        Me.lblNewTransPwd.Size = New System.Drawing.Size(78, 13)
        Me.lblNewTransPwd.SkipBackColorOverride = False
        Me.lblNewTransPwd.SkipFontOverride = False
        Me.lblNewTransPwd.SkipForeColorOverride = False
        Me.lblNewTransPwd.TabIndex = 4
        Me.lblNewTransPwd.Text = a.fn.퀀큸()
        '
        'txtNewTransPwd
        '
        Me.txtNewTransPwd.BackColor = System.Drawing.Color.White
        Me.txtNewTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewTransPwd.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtNewTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewTransPwd.Location = New System.Drawing.Point(166, 32)
        Me.txtNewTransPwd.Name = a.fn.퀀큱()
        Me.txtNewTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtNewTransPwd.TabIndex = 5
        Me.txtNewTransPwd.Tag = a.fn.퀀퀟()
        '
        'txtConfirmTransPwd
        '
        Me.txtConfirmTransPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmTransPwd.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.txtConfirmTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmTransPwd.Location = New System.Drawing.Point(166, 71)
        Me.txtConfirmTransPwd.Name = a.fn.퀀큶()
        Me.txtConfirmTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtConfirmTransPwd.TabIndex = 6
        Me.txtConfirmTransPwd.Tag = a.fn.퀀퀹()
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.Enabled = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.ForeColor = System.Drawing.Color.White
        Me.btnSubmit.Location = New System.Drawing.Point(36, 112)
        Me.btnSubmit.Name = a.fn.퀀퀌()
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(72, 19)
        Me.btnSubmit.TabIndex = 7
        Me.btnSubmit.Text = a.fn.퀀퀍()
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(145, 112)
        Me.btnExit.Name = a.fn.퀀퀦()
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 19)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = a.fn.퀀큎()
        '
        'frmChangeTranPassword
        '
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(320, 188)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.txtConfirmTransPwd)
        Me.Controls.Add(Me.txtNewTransPwd)
        Me.Controls.Add(Me.lblNewTransPwd)
        Me.Controls.Add(Me.lblConfirmTransPwd)
        Me.Name = a.fn.퀀퀓()
        Me.Text = a.fn.퀀퀆()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConfirmTransPwd As GUI.cmpLabel
    Friend WithEvents lblNewTransPwd As GUI.cmpLabel
    Friend WithEvents txtNewTransPwd As GUI.cmpTextbox
    Friend WithEvents txtConfirmTransPwd As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
End Class
End Namespace
