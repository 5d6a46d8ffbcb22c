Partial Class frmFloatingOrder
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

    Friend WithEvents ctlBuySellControl As OrderEntry.BuySellControl
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ctlBuySellControl = New OrderEntry.BuySellControl()
        SuspendLayout()
        '
        'ctlBuySellControl
        '
        ctlBuySellControl.BusinessLogic = Nothing
        ctlBuySellControl.Dock = DockStyle.Fill
        ctlBuySellControl.Font = New Font(BOLTPlusWS.HelperFunctions.FontName, 11.0F, FontStyle.Bold, GraphicsUnit.Pixel, CByte(0))
        ctlBuySellControl.Location = New Point(0, 0)
        ctlBuySellControl.Name = "ctlBuySellControl"
        ctlBuySellControl.Size = New Size(1054, 74)
        ctlBuySellControl.TabIndex = 27

        '
        'frmFloatingOrder
        '
        AutoScaleBaseSize = New Size(5, 13)
        ClientSize = New Size(1054, 96)
        Controls.Add(ctlBuySellControl)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        KeyPreview = True
        MaximizeBox = False
        MaximumSize = New Size(1060, 125)
        MinimizeBox = False
        MyText = BOLTPlusWS.HelperFunctions.FloatingOrder
        Name = BOLTPlusWS.HelperFunctions.frmFloatingOrder
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Text = BOLTPlusWS.HelperFunctions.FloatingOrder
        Controls.SetChildIndex(ctlBuySellControl, 0)
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
