Partial Class frmOrderSlicing
    Inherits GUI.cmpForm

    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents ctlSeries As GUI.AutoCompleteTextBox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents pnlScheme As GUI.cmpPanel
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents cboOrderType As GUI.cmpCombobox
    Friend WithEvents txtTriggerPrice As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblOrderType As GUI.cmpLabel
    Friend WithEvents lblFrequency As GUI.cmpLabel
    Friend WithEvents cboSliceType As GUI.cmpCombobox
    Friend WithEvents lblNoOfRounds As GUI.cmpLabel
    Friend WithEvents txtRounds As GUI.cmpTextbox
    Friend WithEvents btnPlace As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents btnStop As GUI.cmpButton
    Friend WithEvents btnSlice As GUI.cmpButton
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents ctlLoginBackOfficeID As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnQuotelDetails As GUI.cmpPanel
    Friend WithEvents pnlScripSearch As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
End Class
