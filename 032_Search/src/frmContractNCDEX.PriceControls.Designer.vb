Partial Class frmContractNCDEX

#Region "control definition"

    Friend WithEvents txtFCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtFCBuyValue As GUI.cmpTextbox
    Friend WithEvents txtFCSellValue As GUI.cmpTextbox
    Friend WithEvents txtFCUnderlying As GUI.cmpTextbox
    Friend WithEvents txtFCChngInOI As GUI.cmpTextbox
    Friend WithEvents txtFCVolume As GUI.cmpTextbox
    Friend WithEvents txtFCOpenInterest As GUI.cmpTextbox
    Friend WithEvents txtFCLow As GUI.cmpTextbox
    Friend WithEvents txtFCHigh As GUI.cmpTextbox
    Friend WithEvents txtFCClose As GUI.cmpTextbox
    Friend WithEvents txtFCOpen As GUI.cmpTextbox
    Friend WithEvents txtFCLastPrice As GUI.cmpTextbox
    Friend WithEvents txtFCPrevClose As GUI.cmpTextbox
    Friend WithEvents pnlFuturePrice As GUI.cmpPanel
    Friend WithEvents tpFuturePrice As GUI.cmpTabPage
    Friend WithEvents txtFPClose As GUI.cmpTextbox
    Friend WithEvents lblClose As GUI.cmpLabel
    Friend WithEvents lblFPLow As GUI.cmpLabel
    Friend WithEvents lblFPHigh As GUI.cmpLabel
    Friend WithEvents lblFPBuyValue As GUI.cmpLabel
    Friend WithEvents lblFPSellValue As GUI.cmpLabel
    Friend WithEvents lblFPUnderlying As GUI.cmpLabel
    Friend WithEvents lblFPChngInOI As GUI.cmpLabel
    Friend WithEvents lblFPVolume As GUI.cmpLabel
    Friend WithEvents lblFPOpenInterest As GUI.cmpLabel
    Friend WithEvents lblFPExpiryDate As GUI.cmpLabel
    Friend WithEvents chkFPClose As GUI.cmpCheckbox
    Friend WithEvents chkFPHigh As GUI.cmpCheckbox
    Friend WithEvents chkFPLow As GUI.cmpCheckbox
    Friend WithEvents chkFPBuyValue As GUI.cmpCheckbox
    Friend WithEvents chkFPSellValue As GUI.cmpCheckbox
    Friend WithEvents txtFPExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtFPUnderlying As GUI.cmpTextbox
    Friend WithEvents txtFPChngInOI As GUI.cmpTextbox
    Friend WithEvents txtFPVolume As GUI.cmpTextbox
    Friend WithEvents txtFPOpenInterest As GUI.cmpTextbox
    Friend WithEvents txtFPBuyValue As GUI.cmpTextbox
    Friend WithEvents txtFPSellValue As GUI.cmpTextbox
    Friend WithEvents txtFPLow As GUI.cmpTextbox
    Friend WithEvents txtFPHigh As GUI.cmpTextbox
    Friend WithEvents txtPremTurnOver As GUI.cmpTextbox
    Friend WithEvents txtConTurnOver As GUI.cmpTextbox
    Friend WithEvents lblPremTurnOver As GUI.cmpLabel
    Friend WithEvents lblConTurnOver As GUI.cmpLabel
    Friend WithEvents txtPutPremTurnOverC As GUI.cmpTextbox
    Friend WithEvents txtPutConTurnOverC As GUI.cmpTextbox
    Friend WithEvents lblPutConTurnOverC As GUI.cmpLabel
    Friend WithEvents txtHighC As GUI.cmpTextbox
    Friend WithEvents lblPutPremTurnOverC As GUI.cmpLabel
    Friend WithEvents txtLowC As GUI.cmpTextbox
    Friend WithEvents lblLowC As GUI.cmpLabel
    Friend WithEvents txtOpenC As GUI.cmpTextbox
    Friend WithEvents lblHighC As GUI.cmpLabel
    Friend WithEvents txtCloseC As GUI.cmpTextbox
    Friend WithEvents lblOpenC As GUI.cmpLabel
    Friend WithEvents txtVolumeC As GUI.cmpTextbox
    Friend WithEvents lblCloseC As GUI.cmpLabel
    Friend WithEvents lblVolumeC As GUI.cmpLabel
    Friend WithEvents lblOpenInterestC As GUI.cmpLabel
    Friend WithEvents txtOpenInterestC As GUI.cmpTextbox

#End Region

End Class
