<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExchangeTime
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlTimer As System.Windows.Forms.Timer
    Friend WithEvents lblTime As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PnlTime = New System.Windows.Forms.Panel
        Me.lblTime = New System.Windows.Forms.Label
        Me.PnlTime.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlTimer
        '
        Me.ctlTimer.Interval = 1000
        '
        'PnlTime
        '
        Me.PnlTime.AutoScroll = True
        Me.PnlTime.AutoScrollMargin = New System.Drawing.Size(5, 5)
        Me.PnlTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.PnlTime.Controls.Add(Me.lblTime)
        Me.PnlTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTime.Location = New System.Drawing.Point(0, 0)
        Me.PnlTime.Name = "PnlTime"
        Me.PnlTime.Size = New System.Drawing.Size(134, 44)
        Me.PnlTime.TabIndex = 0
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.BackColor = System.Drawing.Color.Black
        Me.lblTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTime.Font = New System.Drawing.Font("Modern No. 20", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(0, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(55, 24)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Text = "00:00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExchangeTime
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.PnlTime)
        Me.Name = "ExchangeTime"
        Me.Size = New System.Drawing.Size(134, 44)
        Me.PnlTime.ResumeLayout(False)
        Me.PnlTime.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlTime As System.Windows.Forms.Panel

End Class
