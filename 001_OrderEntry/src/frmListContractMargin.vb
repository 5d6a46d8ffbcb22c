''' <summary>
''' The list of the contracts' margins that the main window's menu opens: 035's list control with
''' its detail window (frmContractMargin), joined as the other list windows of 035's controls are.
''' </summary>
Public Class frmListContractMargin
    Inherits GUI.cmpForm

    Friend WithEvents ctlListContractMargin As UserConfiguration.ListContractMargin
    Private ReadOnly mobjDetails As frmContractMargin

    Public Sub New()
        ctlListContractMargin = New UserConfiguration.ListContractMargin() With {.Dock = DockStyle.Fill}
        Text = "Contract Margin"
        Name = "frmListContractMargin"
        ClientSize = New Size(632, 392)
        Controls.Add(ctlListContractMargin)

        ctlListContractMargin.GetParentForm = Me
        ctlListContractMargin.IsMdiChild = True
        ctlListContractMargin.ProfileVisible = EAPack.ProfileManagement
        ' The list and the detail window hold references to each other.
        mobjDetails = New frmContractMargin()
        ctlListContractMargin.CalledForm = mobjDetails
        mobjDetails.ListContractMargin = ctlListContractMargin
        ctlListContractMargin.ContractMargin = mobjDetails.ctlContractMargin
    End Sub

    ''' <summary>The list hears the close first, then its detail window is closed.</summary>
    Private Sub frmListContractMargin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ctlListContractMargin.MainFormIsActuallyClosed()
        mobjDetails.ParentFormClosing()
    End Sub

End Class
