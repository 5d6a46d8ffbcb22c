<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Me.lblConfirmTransPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblConfirmTransPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblConfirmTransPwd.Location = New System.Drawing.Point(33, 71)
        Me.lblConfirmTransPwd.Name = "lblConfirmTransPwd"
        Me.lblConfirmTransPwd.Size = New System.Drawing.Size(91, 13)
        Me.lblConfirmTransPwd.SkipBackColorOverride = False
        Me.lblConfirmTransPwd.SkipFontOverride = False
        Me.lblConfirmTransPwd.SkipForeColorOverride = False
        Me.lblConfirmTransPwd.TabIndex = 3
        Me.lblConfirmTransPwd.Text = "&Confirm Password"
        '
        'lblNewTransPwd
        '
        Me.lblNewTransPwd.AutoSize = True
        Me.lblNewTransPwd.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblNewTransPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewTransPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNewTransPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNewTransPwd.Location = New System.Drawing.Point(33, 34)
        Me.lblNewTransPwd.Name = "lblNewTransPwd"
        Me.lblNewTransPwd.Size = New System.Drawing.Size(78, 13)
        Me.lblNewTransPwd.SkipBackColorOverride = False
        Me.lblNewTransPwd.SkipFontOverride = False
        Me.lblNewTransPwd.SkipForeColorOverride = False
        Me.lblNewTransPwd.TabIndex = 4
        Me.lblNewTransPwd.Text = "&New Password"
        '
        'txtNewTransPwd
        '
        Me.txtNewTransPwd.BackColor = System.Drawing.Color.White
        Me.txtNewTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewTransPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNewTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewTransPwd.Location = New System.Drawing.Point(166, 32)
        Me.txtNewTransPwd.Name = "txtNewTransPwd"
        Me.txtNewTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtNewTransPwd.TabIndex = 5
        Me.txtNewTransPwd.Tag = "New Password"
        '
        'txtConfirmTransPwd
        '
        Me.txtConfirmTransPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmTransPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmTransPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConfirmTransPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmTransPwd.Location = New System.Drawing.Point(166, 71)
        Me.txtConfirmTransPwd.Name = "txtConfirmTransPwd"
        Me.txtConfirmTransPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmTransPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtConfirmTransPwd.TabIndex = 6
        Me.txtConfirmTransPwd.Tag = "Confirm Password"
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.Enabled = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.ForeColor = System.Drawing.Color.White
        Me.btnSubmit.Location = New System.Drawing.Point(36, 112)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(72, 19)
        Me.btnSubmit.TabIndex = 7
        Me.btnSubmit.Text = "&Submit"
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(145, 112)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 19)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        '
        'Form1
        '
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(320, 188)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.txtConfirmTransPwd)
        Me.Controls.Add(Me.txtNewTransPwd)
        Me.Controls.Add(Me.lblNewTransPwd)
        Me.Controls.Add(Me.lblConfirmTransPwd)
        Me.Name = "Form1"
        Me.Text = "Change Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConfirmTransPwd As GUI.cmpLabel
    Friend WithEvents lblNewTransPwd As GUI.cmpLabel
    Friend WithEvents txtNewTransPwd As GUI.cmpTextbox
    Friend WithEvents txtConfirmTransPwd As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
#End Region

End Class
