''' <summary>
''' The list of the users' configurations that the main window's menu opens: 035's list control
''' with its detail window, joined as the other list windows of 035's controls are.
''' </summary>
Public Class frmListUserConfiguration
    Inherits GUI.cmpForm

    Friend WithEvents ctlListUserConfiguration As UserConfiguration.ListUserConfiguration
    Private ReadOnly mobjDetails As frmUserConfigurationDetails

    Public Sub New()
        ctlListUserConfiguration = New UserConfiguration.ListUserConfiguration() With {.Dock = DockStyle.Fill}
        Text = "User Configuration"
        Name = "frmListUserConfiguration"
        ClientSize = New Size(632, 392)
        Controls.Add(ctlListUserConfiguration)

        ctlListUserConfiguration.GetParentForm = Me
        ctlListUserConfiguration.IsMdiChild = True
        ctlListUserConfiguration.GetDataFromServer = gobjGetDataForStocks
        ctlListUserConfiguration.LoginDetails = gobjUtilityLoginDetails
        ' The list and the detail window hold references to each other.
        mobjDetails = New frmUserConfigurationDetails()
        ctlListUserConfiguration.CalledForm = mobjDetails
        mobjDetails.ListUserConfiguration = ctlListUserConfiguration
        ctlListUserConfiguration.UserConfiguration = mobjDetails.ctlUserConfigurationDetails
    End Sub

    ''' <summary>The list hears the close first, then its detail window is closed.</summary>
    Private Sub frmListUserConfiguration_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ctlListUserConfiguration.MainFormIsActuallyClosed()
        mobjDetails.ParentFormClosing()
    End Sub

End Class
