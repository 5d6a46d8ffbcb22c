Partial Class frmRightsLimits
    Inherits GUI.cmpForm

#Region "Dispose"

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Controls"

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ctlRightsLimits As UserConfiguration.RightsLimits

#End Region

#Region "InitializeComponent"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlRightsLimits = New UserConfiguration.RightsLimits
        Me.SuspendLayout()
        '
        'ctlRightsLimits
        '
        Me.ctlRightsLimits.AutoScroll = True
        Me.ctlRightsLimits.BackColor = System.Drawing.SystemColors.Control
        Me.ctlRightsLimits.CallingForm = Nothing
        Me.ctlRightsLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlRightsLimits.Font = New System.Drawing.Font(ZALRORO.fn.ㆍㅓ(), 8.25!)
        Me.ctlRightsLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRightsLimits.GetCallerName = Nothing
        Me.ctlRightsLimits.Id = -1
        Me.ctlRightsLimits.IsMdiChild = False
        Me.ctlRightsLimits.Level = 0
        Me.ctlRightsLimits.ListRightLimits = Nothing
        Me.ctlRightsLimits.Location = New System.Drawing.Point(0, 0)
        Me.ctlRightsLimits.Name = ZALRORO.fn.ퟳퟭퟯ
        Me.ctlRightsLimits.ProfileId = Nothing
        Me.ctlRightsLimits.ProfileName = Nothing
        Me.ctlRightsLimits.ProfileVisible = False
        Me.ctlRightsLimits.Size = New System.Drawing.Size(755, 424)
        Me.ctlRightsLimits.SkipOverride = False
        Me.ctlRightsLimits.TabIndex = 3
        Me.ctlRightsLimits.UseAcceptButton = True
        Me.ctlRightsLimits.UseCancelButton = True
        '
        'frmRightsLimits
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(750, 446)
        Me.Controls.Add(Me.ctlRightsLimits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(752, 448)
        Me.MyText = ZALRORO.fn.ㆍㅏ()
        Me.Name = ZALRORO.fn.ퟳퟮퟯ
        Me.Text = ZALRORO.fn.ㆍㅏ()
        Me.Controls.SetChildIndex(Me.ctlRightsLimits, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
