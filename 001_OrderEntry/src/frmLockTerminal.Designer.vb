Imports GUI

Partial Class frmLockTerminal
    Inherits cmpForm

    'Form overrides dispose to clean Up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnLogin As cmpButton
    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents txtPassword As cmpTextbox

    'NOTE: The following procedure Is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do Not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.btnLogin = New cmpButton(components)
        Me.btnCancel = New cmpButton(components)
        Me.txtPassword = New cmpTextbox(components)
        MyBase.SuspendLayout()
        sbarStatusStrip.Location = New System.Drawing.Point(0, 22)
        sbarStatusStrip.Size = New System.Drawing.Size(254, 22)
        btnLogin.ChangeBackGroundImageAtRunTime = False
        btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnLogin.Font = New System.Drawing.Font(ApplicationFontName.Name, 8.25!, System.Drawing.FontStyle.Bold)
        btnLogin.Location = New System.Drawing.Point(146, 9)
        btnLogin.Name = "btnLogin"
        btnLogin.OverrideForeColor = False
        btnLogin.Size = New System.Drawing.Size(47, 25)
        btnLogin.TabIndex = 1
        btnLogin.Text = "OK"
        btnCancel.ChangeBackGroundImageAtRunTime = False
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnCancel.Font = New System.Drawing.Font(ApplicationFontName.Name, 8.25!, System.Drawing.FontStyle.Bold)
        btnCancel.Location = New System.Drawing.Point(198, 9)
        btnCancel.Name = "btnCancel"
        btnCancel.OverrideForeColor = False
        btnCancel.Size = New System.Drawing.Size(47, 25)
        btnCancel.TabIndex = 2
        btnCancel.Text = "Logout"
        txtPassword.BackColor = System.Drawing.Color.White
        txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtPassword.Font = New System.Drawing.Font(ApplicationFontName.Name, 8.25!)
        txtPassword.ForeColor = System.Drawing.SystemColors.ControlText
        txtPassword.Location = New System.Drawing.Point(8, 11)
        txtPassword.Name = "txtPassword"
        txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        txtPassword.Size = New System.Drawing.Size(128, 20)
        txtPassword.TabIndex = 0
        txtPassword.Text = ""
        Me.AcceptButton = btnLogin
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = btnCancel
        Me.ClientSize = New System.Drawing.Size(254, 44)
        Me.Controls.Add(txtPassword)
        Me.Controls.Add(btnLogin)
        Me.Controls.Add(btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Lock Terminal"
        Me.Name = "TransactionPwd"
        Me.Text = "Lock Terminal"
        Me.Controls.SetChildIndex(btnCancel, 0)
        Me.Controls.SetChildIndex(btnLogin, 0)
        Me.Controls.SetChildIndex(txtPassword, 0)
        MyBase.ResumeLayout(False)
        MyBase.PerformLayout()
    End Sub
End Class
