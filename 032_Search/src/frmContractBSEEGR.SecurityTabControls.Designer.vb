Partial Class frmContractBSEEGR
    Inherits GUI.cmpForm

    Friend WithEvents lblNSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCEligibilityIndicators As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCRemarks As GUI.cmpLabel
    Friend WithEvents lblNSCSCID As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD1 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD4 As GUI.cmpLabel
    Friend WithEvents tapZALVITROSecurity As GUI.cmpTabPage
    Friend WithEvents txtSPTBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtSPTBoardLot As GUI.cmpTextbox
    Friend WithEvents txtSPTNonDisclosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtSPTFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtSPTScriptName As GUI.cmpTextbox
    Friend WithEvents txtSPTFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtSPTFaceValue As GUI.cmpTextbox
    Friend WithEvents txtSPTISIN As GUI.cmpTextbox
    Friend WithEvents txtSPTNonDisclosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtSPTGroupName As GUI.cmpTextbox
    Friend WithEvents txtSPTScriptId As GUI.cmpTextbox
    Friend WithEvents txtSPTScripCode As GUI.cmpTextbox
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblQuotationUnit As GUI.cmpLabel
    Friend WithEvents lblBSCISIN As GUI.cmpLabel
    Friend WithEvents lblSingleOrderMaxLot As GUI.cmpLabel
    Friend WithEvents lblClosePrice As GUI.cmpLabel
    Friend WithEvents lblQuotationQty As GUI.cmpLabel
    Friend WithEvents lblBSCGroupName As GUI.cmpLabel
    Friend WithEvents lblBSCScriptName As GUI.cmpLabel
    Friend WithEvents lblBSCSciptId As GUI.cmpLabel
    Friend WithEvents lblBSCBoardLot As GUI.cmpLabel
    Friend WithEvents lblBSCScripCode As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD1 As GUI.cmpLabel
    Friend WithEvents chkSPTSuspendedStatus As GUI.cmpCheckbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
End Class
