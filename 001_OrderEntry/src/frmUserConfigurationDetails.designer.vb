Partial Class frmUserConfigurationDetails
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlUserConfigurationDetails = New UserConfiguration.UserConfigurationDetails()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 481)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(490, 22)
        '
        'ctlUserConfigurationDetails
        '
        Me.ctlUserConfigurationDetails.AutoScroll = True
        Me.ctlUserConfigurationDetails.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUserConfigurationDetails.BackofficeId = Nothing
        Me.ctlUserConfigurationDetails.BusinessLayer = Nothing
        Me.ctlUserConfigurationDetails.CallingForm = Nothing
        Me.ctlUserConfigurationDetails.ConnectionParameters = Nothing
        Me.ctlUserConfigurationDetails.Font = New System.Drawing.Font(My.Resources.Resource.DefaultFontName, 8.25!)
        Me.ctlUserConfigurationDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUserConfigurationDetails.GetDataFromServer = Nothing
        Me.ctlUserConfigurationDetails.Id = My.Resources.Resource.ctlUserConfigurationDetails
        Me.ctlUserConfigurationDetails.IsMdiChild = False
        Me.ctlUserConfigurationDetails.ListUserConfiguration = Nothing
        Me.ctlUserConfigurationDetails.Location = New System.Drawing.Point(-2, -8)
        Me.ctlUserConfigurationDetails.LoginId = Nothing
        Me.ctlUserConfigurationDetails.Name = My.Resources.Resource.ctlUserConfigurationDetails
        Me.ctlUserConfigurationDetails.ProfileId = Nothing
        Me.ctlUserConfigurationDetails.ProfileName = Nothing
        Me.ctlUserConfigurationDetails.ProfileVisible = True
        Me.ctlUserConfigurationDetails.Size = New System.Drawing.Size(488, 496)
        Me.ctlUserConfigurationDetails.SkipOverride = False
        Me.ctlUserConfigurationDetails.TabIndex = 3
        Me.ctlUserConfigurationDetails.UseAcceptButton = True
        Me.ctlUserConfigurationDetails.UseCancelButton = True
        Me.ctlUserConfigurationDetails.UserId = Nothing
        '
        'frmUserConfigurationDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 503)
        Me.Controls.Add(Me.ctlUserConfigurationDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MyText = My.Resources.Resource.frmUserConfigurationDetails
        Me.Name = My.Resources.Resource.frmUserConfigurationDetails
        Me.Text = My.Resources.Resource.frmUserConfigurationDetails
        Me.Controls.SetChildIndex(Me.ctlUserConfigurationDetails, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
