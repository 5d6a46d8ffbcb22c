Partial Class frmSecurity
    Inherits GUI.cmpForm

    Friend WithEvents txtBSCAdditionalVolatilityBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCBoardLot As GUI.cmpTextbox
    Friend WithEvents txtBSCScripCode As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD1 As GUI.cmpTextbox
    Friend WithEvents chkBSCSuspendedStatus As GUI.cmpCheckbox
    Friend WithEvents chkBSCNonDisclosureFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCAdditionalVolatilityFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCBroadCast As GUI.cmpCheckbox
    Friend WithEvents chkBSCBuyMarginFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCSellMarginFlag As GUI.cmpCheckbox
    Friend WithEvents btnZALVITROMapping As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents lvwSecurity As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblCompanyName As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents txtSCID As GUI.cmpTextbox
    Friend WithEvents txtSCROWSTATE As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtNSCSeries As GUI.cmpTextbox
    Friend WithEvents txtNSCPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNSCListingDate As GUI.cmpTextbox
    Friend WithEvents txtNSCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtBSCNonDisclosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCSpotEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtBSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCSpotStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCNonDisclosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCScriptId As GUI.cmpTextbox
    Friend WithEvents lblNSCFaceValue As GUI.cmpLabel
    Friend WithEvents txtNSCFaceValue As GUI.cmpTextbox
    Friend WithEvents txtNSCInstrumentType As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel

End Class
