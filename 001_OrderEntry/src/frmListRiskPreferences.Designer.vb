Option Explicit On
Option Strict On

Imports Utilities.Classes
Imports UserConfiguration


Partial Class frmListRiskPreferences
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlListRiskPreferences As ListRiskPreferences

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then

            If components IsNot Nothing Then
                components.Dispose()
            End If

        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlListRiskPreferences = New ListRiskPreferences()
        Me.SuspendLayout()
        '
        'ctlListRiskPreferences
        '
        Me.ctlListRiskPreferences.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListRiskPreferences.BackofficeId = Nothing
        Me.ctlListRiskPreferences.CalledForm = Nothing
        Me.ctlListRiskPreferences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRiskPreferences.Font = New System.Drawing.Font(gstrZENRORIO_DEFAULT_FONT, 8.25!)
        Me.ctlListRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListRiskPreferences.IsMdiChild = False
        Me.ctlListRiskPreferences.Location = New System.Drawing.Point(0, 0)
        Me.ctlListRiskPreferences.LoginId = Nothing
        Me.ctlListRiskPreferences.MakeDockableSearchPnl = False
        Me.ctlListRiskPreferences.Name = "ctlListRiskPreferences"
        Me.ctlListRiskPreferences.ProfileId = Nothing
        Me.ctlListRiskPreferences.ProfileName = Nothing
        Me.ctlListRiskPreferences.ProfileVisible = False
        Me.ctlListRiskPreferences.RiskPreferences = Nothing
        Me.ctlListRiskPreferences.ShowRiskPreferences = False
        Me.ctlListRiskPreferences.Size = New System.Drawing.Size(632, 370)
        Me.ctlListRiskPreferences.SkipOverride = False
        Me.ctlListRiskPreferences.TabIndex = 3
        Me.ctlListRiskPreferences.UseAcceptButton = True
        Me.ctlListRiskPreferences.UseCancelButton = True
        '
        'frmListRiskPreferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 392)
        Me.Controls.Add(Me.ctlListRiskPreferences)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.MyText = gstrZENRORIO_RISK_PREFERENCES
        Me.Name = "frmListRiskPreferences"
        Me.Text = gstrZENRORIO_RISK_PREFERENCES
        Me.Controls.SetChildIndex(Me.ctlListRiskPreferences, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
