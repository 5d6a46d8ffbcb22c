<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractMargin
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlContractMargin As UserConfiguration.ContractMargin
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlContractMargin = New UserConfiguration.ContractMargin()
        Me.SuspendLayout()
        '
        'ctlContractMargin
        '
        Me.ctlContractMargin.AutoScroll = True
        Me.ctlContractMargin.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractMargin.CallingForm = Nothing
        Me.ctlContractMargin.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlContractMargin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ctlContractMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractMargin.Id = -1
        Me.ctlContractMargin.IsMdiChild = False
        Me.ctlContractMargin.ListContractMargin = Nothing
        Me.ctlContractMargin.Location = New System.Drawing.Point(0, 19)
        Me.ctlContractMargin.Name = "ctlContractMargin"
        Me.ctlContractMargin.ProfileId = Nothing
        Me.ctlContractMargin.ProfileName = Nothing
        Me.ctlContractMargin.ProfileVisible = True
        Me.ctlContractMargin.Size = New System.Drawing.Size(834, 330)
        Me.ctlContractMargin.SkipOverride = False
        Me.ctlContractMargin.TabIndex = 3
        Me.ctlContractMargin.UseAcceptButton = True
        Me.ctlContractMargin.UseCancelButton = True
        '
        'frmContractMargin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(834, 375)
        Me.Controls.Add(Me.ctlContractMargin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(682, 378)
        Me.MyText = "Contract Margin"
        Me.Name = "frmContractMargin"
        Me.Text = "Contract Margin"
        Me.Controls.SetChildIndex(Me.ctlContractMargin, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
