Partial Class frmUserLicence
    Inherits GUI.cmpForm
#Region "Windows Form Designer generated code"

    ''' <summary> 
    ''' Required method for Designer support. 
    ''' Do not change the contents of this method 
    '''     with the code editor. 
    ''' </summary> 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlListUserLicence = New UserConfiguration.ListUserLicences()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 439)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(664, 22)
        '
        'ctlListUserLicence
        '
        Me.ctlListUserLicence.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListUserLicence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListUserLicence.Font = New System.Drawing.Font(a.fn.쿼(), 8.25!)
        Me.ctlListUserLicence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListUserLicence.Location = New System.Drawing.Point(0, 0)
        Me.ctlListUserLicence.Name = a.fn.큤퀦()
        Me.ctlListUserLicence.Size = New System.Drawing.Size(664, 461)
        Me.ctlListUserLicence.SkipOverride = False
        Me.ctlListUserLicence.TabIndex = 0
        Me.ctlListUserLicence.TabStop = False
        Me.ctlListUserLicence.UseAcceptButton = True
        Me.ctlListUserLicence.UseCancelButton = True
        '
        'frmUserLicence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 461)
        Me.Controls.Add(Me.ctlListUserLicence)
        Me.MyText = a.fn.큤큎()
        Me.Name = a.fn.큤퀓()
        Me.Text = a.fn.큤큎()
        Me.Controls.SetChildIndex(Me.ctlListUserLicence, 0)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents ctlListUserLicence As UserConfiguration.ListUserLicences
    Private components As System.ComponentModel.IContainer
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
