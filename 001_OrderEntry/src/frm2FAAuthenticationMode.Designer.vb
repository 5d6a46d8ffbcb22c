<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm2FAAuthenticationMode
    Inherits GUI.cmpForm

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
        Me.components = New System.ComponentModel.Container()
        Me.AuthMode = New GUI.cmpLabel(Me.components)
        Me.CmpRadOTP = New GUI.cmpRadioButton(Me.components)
        Me.cmpBtnAuthLogin = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'AuthMode
        '
        Me.AuthMode.AutoSize = True
        Me.AuthMode.Location = New System.Drawing.Point(22, 10)
        Me.AuthMode.Name = "AuthMode"
        Me.AuthMode.Size = New System.Drawing.Size(144, 13)
        Me.AuthMode.TabIndex = 0
        Me.AuthMode.Text = "Select Authorisation Mode"
        '
        'CmpRadOTP
        '
        Me.CmpRadOTP.AutoSize = True
        Me.CmpRadOTP.BackColor = System.Drawing.SystemColors.Control
        Me.CmpRadOTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpRadOTP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Utilities.LabelForeColorRed, Byte), Integer), CType(CType(Utilities.LabelForeColorGreen, Byte), Integer), CType(CType(Utilities.LabelForeColorBlue, Byte), Integer))
        Me.CmpRadOTP.Location = New System.Drawing.Point(22, 41)
        Me.CmpRadOTP.Name = "CmpRadOTP"
        Me.CmpRadOTP.Size = New System.Drawing.Size(160, 17)
        Me.CmpRadOTP.SkipBackColorOverride = False
        Me.CmpRadOTP.SkipFontOverride = False
        Me.CmpRadOTP.SkipForeColorOverride = True
        Me.CmpRadOTP.TabIndex = 1
        Me.CmpRadOTP.TabStop = True
        Me.CmpRadOTP.Text = "OTP"
        Me.CmpRadOTP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CmpRadOTP.UseVisualStyleBackColor = False
        '
        'cmpBtnAuthLogin
        '
        Me.cmpBtnAuthLogin.ChangeBackGroundImageAtRunTime = False
        Me.cmpBtnAuthLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpBtnAuthLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpBtnAuthLogin.Location = New System.Drawing.Point(22, 75)
        Me.cmpBtnAuthLogin.Name = "cmpBtnAuthLogin"
        Me.cmpBtnAuthLogin.OverrideForeColor = False
        Me.cmpBtnAuthLogin.Size = New System.Drawing.Size(243, 23)
        Me.cmpBtnAuthLogin.TabIndex = 2
        Me.cmpBtnAuthLogin.Text = "Continue Login"
        Me.cmpBtnAuthLogin.UseVisualStyleBackColor = True
        '
        'frm2FAAuthenticationMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 109)
        Me.Controls.Add(Me.cmpBtnAuthLogin)
        Me.Controls.Add(Me.CmpRadOTP)
        Me.Controls.Add(Me.AuthMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm2FAAuthenticationMode"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Two Factor Authorisation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AuthMode As GUI.cmpLabel
    Friend WithEvents CmpRadOTP As GUI.cmpRadioButton
    Friend WithEvents cmpBtnAuthLogin As GUI.cmpButton
End Class
