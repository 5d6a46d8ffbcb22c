Partial Class frmAbout
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer

#Region " Winform Designer Generated Code "

    Friend WithEvents btnOk As GUI.cmpButton
    Friend WithEvents lblViewHttpRequestResponse As GUI.cmpLabel
    Friend WithEvents lblPerformanceMonitor As GUI.cmpLabel
    Friend WithEvents lblReleaseDate As GUI.cmpLabel
    Friend WithEvents lblMyLink As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCertificateDetails As GUI.cmpButton
    Friend WithEvents lblForceLoggingNGHttpLoggingON As GUI.cmpLabel
    Friend WithEvents lblBroadcastLogOn As GUI.cmpLabel
    Friend WithEvents lblInteractiveLoggingOn As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents lblVersionNumber As GUI.cmpLabel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        lblPerformanceMonitor = New GUI.cmpLabel(components)
        btnOk = New GUI.cmpButton(components)
        lblViewHttpRequestResponse = New GUI.cmpLabel(components)
        lblReleaseDate = New GUI.cmpLabel(components)
        lblMyLink = New System.Windows.Forms.LinkLabel()
        btnCertificateDetails = New GUI.cmpButton(components)
        lblVersionNumber = New GUI.cmpLabel(components)
        lblForceLoggingNGHttpLoggingON = New GUI.cmpLabel(components)
        lblBroadcastLogOn = New GUI.cmpLabel(components)
        lblInteractiveLoggingOn = New GUI.cmpLabel(components)
        CmpLabel4 = New GUI.cmpLabel(components)
        CmpLabel5 = New GUI.cmpLabel(components)
        CmpLabel6 = New GUI.cmpLabel(components)
        CmpLabel7 = New GUI.cmpLabel(components)
        CmpLabel8 = New GUI.cmpLabel(components)
        SuspendLayout()
        ' 
        ' lblPerformanceMonitor
        ' 
        lblPerformanceMonitor.AutoSize = True
        lblPerformanceMonitor.BackColor = SystemColors.Control
        lblPerformanceMonitor.FlatStyle = FlatStyle.Flat
        lblPerformanceMonitor.ForeColor = SystemColors.ControlText
        lblPerformanceMonitor.Location = New Point(24, 10)
        lblPerformanceMonitor.Name = "lblPerformanceMonitor"
        lblPerformanceMonitor.Size = New Size(71, 14)
        lblPerformanceMonitor.SkipBackColorOverride = False
        lblPerformanceMonitor.SkipFontOverride = True
        lblPerformanceMonitor.SkipForeColorOverride = False
        lblPerformanceMonitor.TabIndex = 3
        lblPerformanceMonitor.Text = "Release Date"
        lblPerformanceMonitor.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' btnOk
        ' 
        btnOk.ChangeBackGroundImageAtRunTime = False
        btnOk.DialogResult = DialogResult.Cancel
        btnOk.FlatStyle = FlatStyle.Popup
        btnOk.Font = New Font("Verdana", 8.25F, FontStyle.Bold)
        btnOk.Location = New Point(243, 216)
        btnOk.Name = "btnOk"
        btnOk.OverrideForeColor = False
        btnOk.Size = New Size(124, 22)
        btnOk.TabIndex = 1
        btnOk.Text = "Close"
        ' 
        ' lblViewHttpRequestResponse
        ' 
        lblViewHttpRequestResponse.AutoSize = True
        lblViewHttpRequestResponse.BackColor = SystemColors.Control
        lblViewHttpRequestResponse.FlatStyle = FlatStyle.Flat
        lblViewHttpRequestResponse.Font = New Font("verdana", 8.25F)
        lblViewHttpRequestResponse.ForeColor = SystemColors.ControlText
        lblViewHttpRequestResponse.Location = New Point(24, 35)
        lblViewHttpRequestResponse.Name = "lblViewHttpRequestResponse"
        lblViewHttpRequestResponse.Size = New Size(44, 14)
        lblViewHttpRequestResponse.SkipBackColorOverride = False
        lblViewHttpRequestResponse.SkipFontOverride = True
        lblViewHttpRequestResponse.SkipForeColorOverride = False
        lblViewHttpRequestResponse.TabIndex = 6
        lblViewHttpRequestResponse.Text = "Performance Monitor"
        lblViewHttpRequestResponse.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblReleaseDate
        ' 
        lblReleaseDate.AutoSize = True
        lblReleaseDate.BackColor = SystemColors.Control
        lblReleaseDate.FlatStyle = FlatStyle.Flat
        lblReleaseDate.Font = New Font("verdana", 8.25F)
        lblReleaseDate.ForeColor = SystemColors.ControlText
        lblReleaseDate.Location = New Point(127, 8)
        lblReleaseDate.Name = "lblReleaseDate"
        lblReleaseDate.Size = New Size(0, 14)
        lblReleaseDate.SkipBackColorOverride = False
        lblReleaseDate.SkipFontOverride = True
        lblReleaseDate.SkipForeColorOverride = False
        lblReleaseDate.TabIndex = 7
        lblReleaseDate.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' lblMyLink
        ' 
        lblMyLink.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) _
                    Or AnchorStyles.Left) _
                    Or AnchorStyles.Right, AnchorStyles)
        lblMyLink.AutoSize = True
        lblMyLink.Font = New Font("Verdana", 20.25F, CType((FontStyle.Bold Or FontStyle.Italic), FontStyle), GraphicsUnit.Point, CByte(0))
        lblMyLink.LinkBehavior = LinkBehavior.HoverUnderline
        lblMyLink.Location = New Point(4, 204)
        lblMyLink.Name = "lblMyLink"
        lblMyLink.Size = New Size(0, 33)
        lblMyLink.TabIndex = 8
        lblMyLink.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' btnCertificateDetails
        ' 
        btnCertificateDetails.CausesValidation = False
        btnCertificateDetails.ChangeBackGroundImageAtRunTime = False
        btnCertificateDetails.FlatStyle = FlatStyle.Popup
        btnCertificateDetails.Font = New Font("Verdana", 8.25F, FontStyle.Bold)
        btnCertificateDetails.Location = New Point(243, 189)
        btnCertificateDetails.Name = "btnCertificateDetails"
        btnCertificateDetails.OverrideForeColor = False
        btnCertificateDetails.Size = New Size(124, 22)
        btnCertificateDetails.TabIndex = 0
        btnCertificateDetails.Text = "Certificate Details"
        ' 
        ' lblVersionNumber
        ' 
        lblVersionNumber.AutoSize = True
        lblVersionNumber.BackColor = SystemColors.Control
        lblVersionNumber.FlatStyle = FlatStyle.Flat
        lblVersionNumber.Font = New Font("verdana", 8.25F)
        lblVersionNumber.ForeColor = SystemColors.ControlText
        lblVersionNumber.Location = New Point(136, 40)
        lblVersionNumber.Name = "lblVersionNumber"
        lblVersionNumber.Size = New Size(0, 14)
        lblVersionNumber.SkipBackColorOverride = False
        lblVersionNumber.SkipFontOverride = True
        lblVersionNumber.SkipForeColorOverride = False
        lblVersionNumber.TabIndex = 10
        lblVersionNumber.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblForceLoggingNGHttpLoggingON
        ' 
        lblForceLoggingNGHttpLoggingON.AutoSize = True
        lblForceLoggingNGHttpLoggingON.BackColor = SystemColors.Control
        lblForceLoggingNGHttpLoggingON.FlatStyle = FlatStyle.Flat
        lblForceLoggingNGHttpLoggingON.Font = New Font("verdana", 8.25F)
        lblForceLoggingNGHttpLoggingON.ForeColor = SystemColors.ControlText
        lblForceLoggingNGHttpLoggingON.Location = New Point(14, 155)
        lblForceLoggingNGHttpLoggingON.Name = "lblForceLoggingNGHttpLoggingON"
        lblForceLoggingNGHttpLoggingON.Size = New Size(366, 14)
        lblForceLoggingNGHttpLoggingON.SkipBackColorOverride = False
        lblForceLoggingNGHttpLoggingON.SkipFontOverride = True
        lblForceLoggingNGHttpLoggingON.SkipForeColorOverride = False
        lblForceLoggingNGHttpLoggingON.TabIndex = 11
        lblForceLoggingNGHttpLoggingON.Text = "Set 'IS_BROADCAST_MARKET_DEPTH_LOG' in config file to 'true' for enable log"
        lblForceLoggingNGHttpLoggingON.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblBroadcastLogOn
        ' 
        lblBroadcastLogOn.AutoSize = True
        lblBroadcastLogOn.BackColor = SystemColors.Control
        lblBroadcastLogOn.FlatStyle = FlatStyle.Flat
        lblBroadcastLogOn.Font = New Font("verdana", 8.25F)
        lblBroadcastLogOn.ForeColor = SystemColors.ControlText
        lblBroadcastLogOn.Location = New Point(17, 169)
        lblBroadcastLogOn.Name = "lblBroadcastLogOn"
        lblBroadcastLogOn.Size = New Size(287, 14)
        lblBroadcastLogOn.SkipBackColorOverride = False
        lblBroadcastLogOn.SkipFontOverride = True
        lblBroadcastLogOn.SkipForeColorOverride = False
        lblBroadcastLogOn.TabIndex = 12
        lblBroadcastLogOn.Text = "Set 'LOG_INTERACTIVE_SERVICES' in config file to 'true' for enable log"
        lblBroadcastLogOn.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblInteractiveLoggingOn
        ' 
        lblInteractiveLoggingOn.AutoSize = True
        lblInteractiveLoggingOn.BackColor = SystemColors.Control
        lblInteractiveLoggingOn.FlatStyle = FlatStyle.Flat
        lblInteractiveLoggingOn.Font = New Font("verdana", 8.25F)
        lblInteractiveLoggingOn.ForeColor = SystemColors.ControlText
        lblInteractiveLoggingOn.Location = New Point(16, 183)
        lblInteractiveLoggingOn.Name = "lblInteractiveLoggingOn"
        lblInteractiveLoggingOn.Size = New Size(187, 14)
        lblInteractiveLoggingOn.SkipBackColorOverride = False
        lblInteractiveLoggingOn.SkipFontOverride = True
        lblInteractiveLoggingOn.SkipForeColorOverride = False
        lblInteractiveLoggingOn.TabIndex = 13
        lblInteractiveLoggingOn.Text = "Set 'ForceLogging' property to 'True'"
        lblInteractiveLoggingOn.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CmpLabel4
        ' 
        CmpLabel4.AutoSize = True
        CmpLabel4.BackColor = SystemColors.Control
        CmpLabel4.FlatStyle = FlatStyle.Flat
        CmpLabel4.Font = New Font("verdana", 8.25F)
        CmpLabel4.ForeColor = SystemColors.ControlText
        CmpLabel4.Location = New Point(18, 62)
        CmpLabel4.Name = "CmpLabel4"
        CmpLabel4.Size = New Size(333, 14)
        CmpLabel4.SkipBackColorOverride = False
        CmpLabel4.SkipFontOverride = True
        CmpLabel4.SkipForeColorOverride = False
        CmpLabel4.TabIndex = 14
        CmpLabel4.Text = "Set  'IS_INTRACTIVE_SERVICE_MODULE_ON' in config file to 'true' for enable log"
        CmpLabel4.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CmpLabel5
        ' 
        CmpLabel5.AutoSize = True
        CmpLabel5.BackColor = SystemColors.Control
        CmpLabel5.FlatStyle = FlatStyle.Flat
        CmpLabel5.Font = New Font("verdana", 8.25F)
        CmpLabel5.ForeColor = SystemColors.ControlText
        CmpLabel5.Location = New Point(19, 78)
        CmpLabel5.Name = "CmpLabel5"
        CmpLabel5.Size = New Size(335, 14)
        CmpLabel5.SkipBackColorOverride = False
        CmpLabel5.SkipFontOverride = True
        CmpLabel5.SkipForeColorOverride = False
        CmpLabel5.TabIndex = 15
        CmpLabel5.Text = "Set 'NG_WINDSOCK_EVENT_LOG_REQUIRED' in config file to 'true' for enable log"
        CmpLabel5.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CmpLabel6
        ' 
        CmpLabel6.AutoSize = True
        CmpLabel6.BackColor = SystemColors.Control
        CmpLabel6.FlatStyle = FlatStyle.Flat
        CmpLabel6.Font = New Font("verdana", 8.25F)
        CmpLabel6.ForeColor = SystemColors.ControlText
        CmpLabel6.Location = New Point(19, 94)
        CmpLabel6.Name = "CmpLabel6"
        CmpLabel6.Size = New Size(349, 14)
        CmpLabel6.SkipBackColorOverride = False
        CmpLabel6.SkipFontOverride = True
        CmpLabel6.SkipForeColorOverride = False
        CmpLabel6.TabIndex = 16
        CmpLabel6.Text = "Set 'LOG_LRM_SERVICE' in config file to 'true' for enable log"
        CmpLabel6.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CmpLabel7
        ' 
        CmpLabel7.AutoSize = True
        CmpLabel7.BackColor = SystemColors.Control
        CmpLabel7.FlatStyle = FlatStyle.Flat
        CmpLabel7.Font = New Font("verdana", 8.25F)
        CmpLabel7.ForeColor = SystemColors.ControlText
        CmpLabel7.Location = New Point(17, 110)
        CmpLabel7.Name = "CmpLabel7"
        CmpLabel7.Size = New Size(322, 14)
        CmpLabel7.SkipBackColorOverride = False
        CmpLabel7.SkipFontOverride = True
        CmpLabel7.SkipForeColorOverride = False
        CmpLabel7.TabIndex = 17
        CmpLabel7.Text = "Set 'LOG_SIGNAL_BROADCAST_MESSAGE' in config file to 'true' for enable log"
        CmpLabel7.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CmpLabel8
        ' 
        CmpLabel8.AutoSize = True
        CmpLabel8.BackColor = SystemColors.Control
        CmpLabel8.FlatStyle = FlatStyle.Flat
        CmpLabel8.Font = New Font("verdana", 8.25F)
        CmpLabel8.ForeColor = SystemColors.ControlText
        CmpLabel8.Location = New Point(19, 126)
        CmpLabel8.Name = "CmpLabel8"
        CmpLabel8.Size = New Size(76, 14)
        CmpLabel8.SkipBackColorOverride = False
        CmpLabel8.SkipFontOverride = True
        CmpLabel8.SkipForeColorOverride = False
        CmpLabel8.TabIndex = 18
        CmpLabel8.Text = "Check Memory"
        CmpLabel8.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' frmAbout
        ' 
        AutoScaleBaseSize = New Size(5, 13)
        CancelButton = btnOk
        ClientSize = New Size(430, 266)
        Controls.Add(CmpLabel8)
        Controls.Add(CmpLabel7)
        Controls.Add(CmpLabel6)
        Controls.Add(CmpLabel5)
        Controls.Add(CmpLabel4)
        Controls.Add(lblInteractiveLoggingOn)
        Controls.Add(lblBroadcastLogOn)
        Controls.Add(lblForceLoggingNGHttpLoggingON)
        Controls.Add(lblVersionNumber)
        Controls.Add(btnCertificateDetails)
        Controls.Add(lblMyLink)
        Controls.Add(lblReleaseDate)
        Controls.Add(lblViewHttpRequestResponse)
        Controls.Add(btnOk)
        Controls.Add(lblPerformanceMonitor)
        FormBorderStyle = FormBorderStyle.FixedDialog
        IS_OpenInTab = False
        MaximizeBox = False
        MinimizeBox = False
        MyText = "About Us"
        Name = "frmAbout"
        Text = "About Us"
        Controls.SetChildIndex(lblPerformanceMonitor, 0)
        Controls.SetChildIndex(btnOk, 0)
        Controls.SetChildIndex(lblViewHttpRequestResponse, 0)
        Controls.SetChildIndex(lblReleaseDate, 0)
        Controls.SetChildIndex(lblMyLink, 0)
        Controls.SetChildIndex(btnCertificateDetails, 0)
        Controls.SetChildIndex(lblVersionNumber, 0)
        Controls.SetChildIndex(lblForceLoggingNGHttpLoggingON, 0)
        Controls.SetChildIndex(lblBroadcastLogOn, 0)
        Controls.SetChildIndex(lblInteractiveLoggingOn, 0)
        Controls.SetChildIndex(CmpLabel4, 0)
        Controls.SetChildIndex(CmpLabel5, 0)
        Controls.SetChildIndex(CmpLabel6, 0)
        Controls.SetChildIndex(CmpLabel7, 0)
        Controls.SetChildIndex(CmpLabel8, 0)
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
