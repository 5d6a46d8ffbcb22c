Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

    Friend WithEvents txtNCDAssetLocation As GUI.cmpTextbox
    Friend WithEvents txtNCDSalesTaxIncluded As GUI.cmpTextbox
End Class
