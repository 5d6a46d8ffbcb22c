<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChgPwdBeforeLogin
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

    Friend WithEvents lblNewPwd As GUI.cmpLabel
    Friend WithEvents lblConfirmPwd As GUI.cmpLabel
    Friend WithEvents txtNewPwd As GUI.cmpTextbox
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnExit As GUI.cmpButton
    Friend WithEvents txtConfirmPwd As GUI.cmpTextbox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblNewPwd = New GUI.cmpLabel(Me.components)
        Me.lblConfirmPwd = New GUI.cmpLabel(Me.components)
        Me.txtNewPwd = New GUI.cmpTextbox(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.btnExit = New GUI.cmpButton(Me.components)
        Me.txtConfirmPwd = New GUI.cmpTextbox(Me.components)
        Me.SuspendLayout()
        '
        'lblNewPwd
        '
        Me.lblNewPwd.AutoSize = True
        Me.lblNewPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNewPwd.Font = New System.Drawing.Font(fn.프(), 8.25!)
        Me.lblNewPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNewPwd.Location = New System.Drawing.Point(19, 37)
        Me.lblNewPwd.Name = fn.쿄()
        Me.lblNewPwd.Size = New System.Drawing.Size(78, 13)
        Me.lblNewPwd.SkipBackColorOverride = False
        Me.lblNewPwd.SkipFontOverride = False
        Me.lblNewPwd.SkipForeColorOverride = False
        Me.lblNewPwd.TabIndex = 1
        Me.lblNewPwd.Text = fn.웄()
        '
        'lblConfirmPwd
        '
        Me.lblConfirmPwd.AutoSize = True
        Me.lblConfirmPwd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirmPwd.Font = New System.Drawing.Font(fn.프(), 8.25!)
        Me.lblConfirmPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblConfirmPwd.Location = New System.Drawing.Point(6, 65)
        Me.lblConfirmPwd.Name = fn.벞앐()
        Me.lblConfirmPwd.Size = New System.Drawing.Size(91, 13)
        Me.lblConfirmPwd.SkipBackColorOverride = False
        Me.lblConfirmPwd.SkipFontOverride = False
        Me.lblConfirmPwd.SkipForeColorOverride = False
        Me.lblConfirmPwd.TabIndex = 2
        Me.lblConfirmPwd.Text = fn.파()
        '
        'txtNewPwd
        '
        Me.txtNewPwd.BackColor = System.Drawing.Color.White
        Me.txtNewPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewPwd.Font = New System.Drawing.Font(fn.프(), 8.25!)
        Me.txtNewPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNewPwd.Location = New System.Drawing.Point(104, 36)
        Me.txtNewPwd.Name = fn.넇뤦()
        Me.txtNewPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtNewPwd.TabIndex = 1
        Me.txtNewPwd.Tag = fn.챴()
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font(fn.프(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(60, 91)
        Me.btnSubmit.Name = fn.콾콴()
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(72, 19)
        Me.btnSubmit.TabIndex = 3
        Me.btnSubmit.Text = fn.뀜뀞()
        '
        'btnExit
        '
        Me.btnExit.ChangeBackGroundImageAtRunTime = False
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font(fn.프(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnExit.Location = New System.Drawing.Point(141, 91)
        Me.btnExit.Name = fn.밎뀖()
        Me.btnExit.OverrideForeColor = False
        Me.btnExit.Size = New System.Drawing.Size(72, 19)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = fn.뙚밆()
        '
        'txtConfirmPwd
        '
        Me.txtConfirmPwd.BackColor = System.Drawing.Color.White
        Me.txtConfirmPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfirmPwd.Font = New System.Drawing.Font(fn.프(), 8.25!)
        Me.txtConfirmPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtConfirmPwd.Location = New System.Drawing.Point(104, 63)
        Me.txtConfirmPwd.Name = fn.밎밊()
        Me.txtConfirmPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPwd.Size = New System.Drawing.Size(112, 20)
        Me.txtConfirmPwd.TabIndex = 2
        Me.txtConfirmPwd.Tag = fn.뙘밒()
        '
        'frmChgPwdBeforeLogin
        '
        Me.AcceptButton = Me.btnSubmit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(237, 130)
        Me.Controls.Add(Me.txtConfirmPwd)
        Me.Controls.Add(Me.txtNewPwd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.lblConfirmPwd)
        Me.Controls.Add(Me.lblNewPwd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.IS_MWLinked = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = fn.뫤퀖()
        Me.Name = fn.툪룆()
        Me.Text = fn.뫤퀖()
        Me.Controls.SetChildIndex(Me.lblNewPwd, 0)
        Me.Controls.SetChildIndex(Me.lblConfirmPwd, 0)
        Me.Controls.SetChildIndex(Me.btnSubmit, 0)
        Me.Controls.SetChildIndex(Me.btnExit, 0)
        Me.Controls.SetChildIndex(Me.txtNewPwd, 0)
        Me.Controls.SetChildIndex(Me.txtConfirmPwd, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
