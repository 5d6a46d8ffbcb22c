<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTradingRights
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
    Friend WithEvents ctlTradingRights As UserConfiguration.TradingRights
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlTradingRights = New UserConfiguration.TradingRights
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Size = New System.Drawing.Size(770, 22)
        '
        'ctlTradingRights
        '
        Me.ctlTradingRights.AutoScroll = True
        Me.ctlTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.ctlTradingRights.BrokerId = 0
        Me.ctlTradingRights.CallingForm = Nothing
        Me.ctlTradingRights.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlTradingRights.Id = 0
        Me.ctlTradingRights.IsMdiChild = False
        Me.ctlTradingRights.ListTradingRights = Nothing
        Me.ctlTradingRights.Location = New System.Drawing.Point(0, 0)
        Me.ctlTradingRights.Name = "ctlTradingRights"
        Me.ctlTradingRights.ProfileId = Nothing
        Me.ctlTradingRights.ProfileName = Nothing
        Me.ctlTradingRights.ProfileVisible = False
        Me.ctlTradingRights.SecurityGroup = 0
        Me.ctlTradingRights.Size = New System.Drawing.Size(982, 390)
        Me.ctlTradingRights.SkipOverride = False
        Me.ctlTradingRights.TabIndex = 3
        Me.ctlTradingRights.Type = 0
        Me.ctlTradingRights.UseAcceptButton = True
        Me.ctlTradingRights.UseCancelButton = True
        Me.ctlTradingRights.UserLevel = 0
        '
        'frmTradingRights
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(982, 494)
        Me.Controls.Add(Me.ctlTradingRights)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(706, 425)
        Me.MyText = "Online Profile"
        Me.Name = "frmTradingRights"
        Me.Text = "Online Profile"
        Me.Controls.SetChildIndex(Me.ctlTradingRights, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
