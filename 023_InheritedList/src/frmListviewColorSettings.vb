''' <summary>
''' The colour rules of one list's form: the colour settings control of MyColorConfiguration, in a
''' dialog of its own.
''' </summary>
Public Class frmListviewColorSettings
    Inherits Form

    Public WithEvents csitMain As New MyColorConfiguration.ColorSettingInfoTemp

    Public Sub New()
        Text = mntListviewColorSettingsText
        ClientSize = New Size(csitMain.Width, csitMain.Height)
        csitMain.Dock = DockStyle.Fill
        Controls.Add(csitMain)
    End Sub

    Private Const mntListviewColorSettingsText As String = "Form Color Settings"
End Class
