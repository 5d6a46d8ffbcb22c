Partial Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    Friend WithEvents lblGeneralNumerator As GUI.cmpLabel
    Friend WithEvents lblGeneralDenominator As GUI.cmpLabel
    Friend WithEvents lblPriceNumerator As GUI.cmpLabel
    Friend WithEvents lblPriceDenominator As GUI.cmpLabel
    Friend WithEvents txtMCGeneralNumerator As GUI.cmpTextbox
    Friend WithEvents txtMCGeneralDenominator As GUI.cmpTextbox
    Friend WithEvents txtMCPriceDenominator As GUI.cmpTextbox
    Friend WithEvents txtMCPriceNumerator As GUI.cmpTextbox
    Friend WithEvents lblMCBandhaniRange As GUI.cmpLabel
    Friend WithEvents txtMCBandhaniRange As GUI.cmpTextbox
    Friend WithEvents tapMCXCurrencyContract As GUI.cmpTabPage
End Class
