Imports GUI

Partial Class frmListRightLimits
    Inherits cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ctlListRightLimits As UserConfiguration.ListRightLimits

#Region "Windows Form Designer generated code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlListRightLimits = New UserConfiguration.ListRightLimits
        Me.SuspendLayout()
        '
        'ctlListRightLimits
        '
        Me.ctlListRightLimits.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListRightLimits.BackofficeId = Nothing
        Me.ctlListRightLimits.CalledForm = Nothing
        Me.ctlListRightLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRightLimits.Font = New System.Drawing.Font(FONT_NAME, 8.25!)
        Me.ctlListRightLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListRightLimits.IsMdiChild = False
        Me.ctlListRightLimits.Location = New System.Drawing.Point(0, 0)
        Me.ctlListRightLimits.LoginId = Nothing
        Me.ctlListRightLimits.MakeDockableSearchPnl = False
        Me.ctlListRightLimits.Name = "ctlListRightLimits"
        Me.ctlListRightLimits.ProfileId = Nothing
        Me.ctlListRightLimits.ProfileName = Nothing
        Me.ctlListRightLimits.ProfileVisible = False
        Me.ctlListRightLimits.RightsLimits = Nothing
        Me.ctlListRightLimits.ShowRightsLimits = False
        Me.ctlListRightLimits.Size = New System.Drawing.Size(632, 370)
        Me.ctlListRightLimits.SkipOverride = False
        Me.ctlListRightLimits.TabIndex = 3
        Me.ctlListRightLimits.UseAcceptButton = True
        Me.ctlListRightLimits.UseCancelButton = True
        '
        'frmListRightLimits
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 392)
        Me.Controls.Add(Me.ctlListRightLimits)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.MyText = MDI_TRADING_LIMIT_SETTING
        Me.Name = "frmListRightLimits"
        Me.Text = MDI_TRADING_LIMIT_SETTING
        Me.Controls.SetChildIndex(Me.ctlListRightLimits, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
