Partial Class frmListTradingRights
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ctlListTradingRights As UserConfiguration.ListTradingRights
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.ctlListTradingRights = New UserConfiguration.ListTradingRights
        Me.Timer1 = New System.Windows.Forms.Timer(components)
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Size = New System.Drawing.Size(782, 22)
        '
        'ListTradingRights
        '
        Me.ctlListTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListTradingRights.BackOfficeId = Nothing
        Me.ctlListTradingRights.CalledForm = Nothing
        Me.ctlListTradingRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListTradingRights.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ctlListTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListTradingRights.IsMdiChild = False
        Me.ctlListTradingRights.Location = New System.Drawing.Point(0, 19)
        Me.ctlListTradingRights.LoginId = Nothing
        Me.ctlListTradingRights.Name = a.fn.큊퀏()
        Me.ctlListTradingRights.ProfileId = Nothing
        Me.ctlListTradingRights.ProfileName = Nothing
        Me.ctlListTradingRights.ProfileVisible = False
        Me.ctlListTradingRights.ShowTradingRights = False
        Me.ctlListTradingRights.Size = New System.Drawing.Size(782, 351)
        Me.ctlListTradingRights.SkipOverride = False
        Me.ctlListTradingRights.TabIndex = 3
        Me.ctlListTradingRights.TradingRights = Nothing
        Me.ctlListTradingRights.UseAcceptButton = True
        Me.ctlListTradingRights.UseCancelButton = True
        Me.ctlListTradingRights.MakeSearchPnlDockable = False
        '
        'frmListTradingRights
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(782, 392)
        Me.Controls.Add(Me.ctlListTradingRights)
        Me.MinimumSize = New System.Drawing.Size(790, 400)
        Me.MyText = a.fn.큊퀐()
        Me.Text = a.fn.큊퀐()
        Me.Name = a.fn.큊큺()
        Me.Controls.SetChildIndex(Me.ctlListTradingRights, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
