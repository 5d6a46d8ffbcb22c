Imports GUI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm2FAOTPChgPwdVerification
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
        Me.cmpBtnOTPChgPwdResend = New GUI.cmpButton(Me.components)
        Me.cmpBtnOTPChgPwdVerify = New GUI.cmpButton(Me.components)
        Me.CmpOTPText = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'cmpBtnOTPChgPwdResend
        '
        Me.cmpBtnOTPChgPwdResend.ChangeBackGroundImageAtRunTime = False
        Me.cmpBtnOTPChgPwdResend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpBtnOTPChgPwdResend.Font = New System.Drawing.Font(BOLTConstantName.fn.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpBtnOTPChgPwdResend.Location = New System.Drawing.Point(160, 64)
        Me.cmpBtnOTPChgPwdResend.Name = BOLTConstantName.fn.ResendButtonName()
        Me.cmpBtnOTPChgPwdResend.OverrideForeColor = False
        Me.cmpBtnOTPChgPwdResend.Size = New System.Drawing.Size(95, 25)
        Me.cmpBtnOTPChgPwdResend.TabIndex = 3
        Me.cmpBtnOTPChgPwdResend.Text = BOLTConstantName.fn.ResendButtonText()
        Me.cmpBtnOTPChgPwdResend.UseVisualStyleBackColor = True
        '
        'cmpBtnOTPChgPwdVerify
        '
        Me.cmpBtnOTPChgPwdVerify.ChangeBackGroundImageAtRunTime = False
        Me.cmpBtnOTPChgPwdVerify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpBtnOTPChgPwdVerify.Font = New System.Drawing.Font(BOLTConstantName.fn.FontName(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpBtnOTPChgPwdVerify.Location = New System.Drawing.Point(49, 64)
        Me.cmpBtnOTPChgPwdVerify.Name = BOLTConstantName.fn.VerifyButtonName()
        Me.cmpBtnOTPChgPwdVerify.OverrideForeColor = False
        Me.cmpBtnOTPChgPwdVerify.Size = New System.Drawing.Size(96, 25)
        Me.cmpBtnOTPChgPwdVerify.TabIndex = 2
        Me.cmpBtnOTPChgPwdVerify.Text = BOLTConstantName.fn.VerifyButtonText()
        Me.cmpBtnOTPChgPwdVerify.UseVisualStyleBackColor = True
        '
        'CmpOTPText
        '
        Me.CmpOTPText.BackColor = System.Drawing.Color.White
        Me.CmpOTPText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpOTPText.Font = New System.Drawing.Font(BOLTConstantName.fn.FontName(), 8.25!)
        Me.CmpOTPText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpOTPText.Location = New System.Drawing.Point(157, 28)
        Me.CmpOTPText.MaxLength = 6
        Me.CmpOTPText.Name = BOLTConstantName.fn.OTPTextName()
        Me.CmpOTPText.Size = New System.Drawing.Size(133, 20)
        Me.CmpOTPText.TabIndex = 1
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font(BOLTConstantName.fn.FontName(), 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(11, 31)
        Me.CmpLabel1.Name = BOLTConstantName.fn.LabelName()
        Me.CmpLabel1.Size = New System.Drawing.Size(136, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = BOLTConstantName.fn.LabelText()
        '
        'frm2FAOTPChgPwdVerification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(303, 120)
        Me.Controls.Add(Me.cmpBtnOTPChgPwdResend)
        Me.Controls.Add(Me.cmpBtnOTPChgPwdVerify)
        Me.Controls.Add(Me.CmpOTPText)
        Me.Controls.Add(Me.CmpLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = BOLTConstantName.fn.FormText()
        Me.Name = BOLTConstantName.fn.FormName()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = BOLTConstantName.fn.FormText()
        Me.Controls.SetChildIndex(Me.CmpLabel1, 0)
        Me.Controls.SetChildIndex(Me.CmpOTPText, 0)
        Me.Controls.SetChildIndex(Me.cmpBtnOTPChgPwdVerify, 0)
        Me.Controls.SetChildIndex(Me.cmpBtnOTPChgPwdResend, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents CmpOTPText As cmpTextbox
    Friend WithEvents cmpBtnOTPChgPwdVerify As cmpButton
    Friend WithEvents cmpBtnOTPChgPwdResend As cmpButton
End Class
