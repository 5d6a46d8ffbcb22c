Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents lblProtPercent As GUI.cmpLabel
    Friend WithEvents txtProtPercent As GUI.cmpTextbox
    Friend WithEvents txtDisclosedVolume As GUI.cmpTextbox
    Friend WithEvents txtTriggerPrice As GUI.cmpTextbox
    Friend WithEvents lblProdType As GUI.cmpLabel
    Friend WithEvents cboProdType As GUI.cmpCombobox
    Friend WithEvents lblValidity As GUI.cmpLabel
    Friend WithEvents lblProClient As GUI.cmpLabel
    Friend WithEvents cboProClient As GUI.cmpCombobox
    Friend WithEvents chkIsSOR As GUI.cmpCheckbox
    Friend WithEvents lblParticipantCode As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents lblOrdType As GUI.cmpLabel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblScripCode As GUI.cmpLabel
    Friend WithEvents pnlBkOfficeId As GUI.cmpPanel
    Friend WithEvents btnBrokerage As GUI.cmpButton
    Friend WithEvents btnSaveOrder As GUI.cmpButton

End Class
End Namespace
