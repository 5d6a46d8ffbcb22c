<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeAuthenticationImage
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
        Me.btnChangeAuthImage = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'btnChangeAuthImage
        '
        Me.btnChangeAuthImage.ChangeBackGroundImageAtRunTime = False
        Me.btnChangeAuthImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChangeAuthImage.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnChangeAuthImage.Location = New System.Drawing.Point(12, 16)
        Me.btnChangeAuthImage.Name = "btnChangeAuthImage"
        Me.btnChangeAuthImage.OverrideForeColor = False
        Me.btnChangeAuthImage.Size = New System.Drawing.Size(251, 23)
        Me.btnChangeAuthImage.TabIndex = 0
        Me.btnChangeAuthImage.Text = "Change Authentication Image"
        Me.btnChangeAuthImage.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(282, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmChangeAuthenticationImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 56)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnChangeAuthImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Change Authentication Image"
        Me.Name = "frmChangeAuthenticationImage"
        Me.Text = "Change Authentication Image"
        Me.Controls.SetChildIndex(Me.btnChangeAuthImage, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnChangeAuthImage As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
End Class
