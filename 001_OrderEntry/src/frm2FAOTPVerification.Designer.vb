<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm2FAOTPVerification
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
        Me.cmpBtnOTPResend = New GUI.cmpButton(Me.components)
        Me.cmpBtnOTPVerify = New GUI.cmpButton(Me.components)
        Me.CmpOTPText = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'cmpBtnOTPResend
        '
        Me.cmpBtnOTPResend.ChangeBackGroundImageAtRunTime = False
        Me.cmpBtnOTPResend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpBtnOTPResend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpBtnOTPResend.Location = New System.Drawing.Point(160, 64)
        Me.cmpBtnOTPResend.Name = "cmpBtnOTPResend"
        Me.cmpBtnOTPResend.OverrideForeColor = False
        Me.cmpBtnOTPResend.Size = New System.Drawing.Size(95, 25)
        Me.cmpBtnOTPResend.TabIndex = 3
        Me.cmpBtnOTPResend.Text = "Resend OTP"
        Me.cmpBtnOTPResend.UseVisualStyleBackColor = True
        '
        'cmpBtnOTPVerify
        '
        Me.cmpBtnOTPVerify.ChangeBackGroundImageAtRunTime = False
        Me.cmpBtnOTPVerify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpBtnOTPVerify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpBtnOTPVerify.Location = New System.Drawing.Point(49, 64)
        Me.cmpBtnOTPVerify.Name = "cmpBtnOTPVerify"
        Me.cmpBtnOTPVerify.OverrideForeColor = False
        Me.cmpBtnOTPVerify.Size = New System.Drawing.Size(96, 25)
        Me.cmpBtnOTPVerify.TabIndex = 2
        Me.cmpBtnOTPVerify.Text = "Verify and Login"
        Me.cmpBtnOTPVerify.UseVisualStyleBackColor = True
        '
        'CmpOTPText
        '
        Me.CmpOTPText.BackColor = System.Drawing.Color.White
        Me.CmpOTPText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpOTPText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpOTPText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpOTPText.Location = New System.Drawing.Point(157, 28)
        Me.CmpOTPText.MaxLength = 6
        Me.CmpOTPText.Name = "CmpOTPText"
        Me.CmpOTPText.Size = New System.Drawing.Size(133, 20)
        Me.CmpOTPText.TabIndex = 1
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(Utilities.LabelForeColorRed, Byte), Integer), CType(CType(Utilities.LabelForeColorGreen, Byte), Integer), CType(CType(Utilities.LabelForeColorBlue, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(11, 31)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(148, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = True
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = "Enter Your OTP Number :"
        '
        'frm2FAOTPVerification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(303, 120)
        Me.Controls.Add(Me.cmpBtnOTPResend)
        Me.Controls.Add(Me.cmpBtnOTPVerify)
        Me.Controls.Add(Me.CmpOTPText)
        Me.Controls.Add(Me.CmpLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm2FAOTPVerification"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "OTP Verification"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpOTPText As GUI.cmpTextbox
    Friend WithEvents cmpBtnOTPVerify As GUI.cmpButton
    Friend WithEvents cmpBtnOTPResend As GUI.cmpButton
End Class
