Partial Class frmContractNseCurrency
    Inherits GUI.cmpForm

    Friend WithEvents txtNCCOptRangeLowPrice As GUI.cmpTextbox
    Friend WithEvents txtNCCOptRangeHighPrice As GUI.cmpTextbox
    Friend WithEvents chkNCCEligibilityAuctionMarket As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilitySpotMarket As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilityOddLot As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilityNormalMarket As GUI.cmpCheckbox
    Friend WithEvents txtNCCTradingStatusNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusOddLot As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusSpotMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusAuvtionMarket As GUI.cmpTextbox
    Friend WithEvents txtNSECorporatePurposeIntrestDividend As GUI.cmpTextbox
    Friend WithEvents txtNCCEligibilityNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCWarningQty As GUI.cmpTextbox
    Friend WithEvents txtNCCVolFreezeQty As GUI.cmpTextbox
    Friend WithEvents txtNCCBoardLotQty As GUI.cmpTextbox
    Friend WithEvents txtNCCUnderlyingAssetSymbol As GUI.cmpTextbox
    Friend WithEvents NCCAdmissionDate As GUI.cmpLabel
End Class
