Partial Public Class frmCPCode
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ctlCPCode As UserConfiguration.CPCode
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlCPCode = New UserConfiguration.CPCode
        Me.SuspendLayout()
        '
        'ctlCPCode
        '
        Me.ctlCPCode.AutoScroll = True
        Me.ctlCPCode.BackColor = System.Drawing.SystemColors.Control
        Me.ctlCPCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlCPCode.CallingForm = Nothing
        Me.ctlCPCode.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.ctlCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlCPCode.IsINSTClient = False
        Me.ctlCPCode.IsMdiChild = False
        Me.ctlCPCode.IsNotCalledFromTab = False
        Me.ctlCPCode.Location = New System.Drawing.Point(0, 0)
        Me.ctlCPCode.Name = "ctlCPCode"
        Me.ctlCPCode.Size = New System.Drawing.Size(1150, 474)
        Me.ctlCPCode.SkipOverride = False
        Me.ctlCPCode.strUSLoginID = Nothing
        Me.ctlCPCode.TabIndex = 1
        '
        'frmCPCode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1150, 474)
        Me.Controls.Add(Me.ctlCPCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(1150, 378)
        Me.MyText = "CPCode"
        Me.Name = "frmCPCode"
        Me.Text = "CPCode"
        Me.Controls.SetChildIndex(Me.ctlCPCode, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
