Partial Class frmContractMCX
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
        InitializeComponent2()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlMain As GUI.cmpPanel
    Friend WithEvents btnFinancialsLastDay As GUI.cmpButton
    Friend WithEvents btnHistoricalDataLastDay As GUI.cmpButton
    Friend WithEvents txtSearch As GUI.AutoCompleteTextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnSearch As GUI.cmpButton
    Friend WithEvents lblInstrumentType As GUI.cmpLabel
    Friend WithEvents txtInstrumentType As GUI.cmpTextbox
    Friend WithEvents ExpiryDateControl1 As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tcExchangeContractInfo As GUI.cmpTabControl
    Friend WithEvents pnlNSE_OD As GUI.cmpPanel
    Friend WithEvents lvMatchedEntries As System.Windows.Forms.ListView
    Friend WithEvents lblFunctionCount As GUI.cmpLabel
    Friend WithEvents lblResultCount As GUI.cmpLabel
    Friend WithEvents txtExpiryYear As GUI.cmpTextbox
    Friend WithEvents lblExpiryYear As GUI.cmpLabel
    Friend WithEvents txtExpiryMonth As GUI.cmpTextbox
    Friend WithEvents pnlCurrencySwap As GUI.cmpPanel
    Friend WithEvents txtPriceConversion As GUI.cmpTextbox
    Friend WithEvents txtMinimumPriceFluctuation As GUI.cmpTextbox
    Friend WithEvents txtInstrumentToken As GUI.cmpTextbox
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents cmpTabPage2 As GUI.cmpTabControl
    Friend WithEvents txtFaceValue As GUI.cmpTextbox
    Friend WithEvents txtLotSize As GUI.cmpTextbox
    Friend WithEvents lblTypeofMargin As GUI.cmpLabel
    Friend WithEvents lblTypeofPosition As GUI.cmpLabel
    Friend WithEvents lblSettlement As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents lblSettlementPeriod As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblLotSize As GUI.cmpLabel
    Friend WithEvents txtBuyCycleLimit As GUI.cmpTextbox
    Friend WithEvents lblBuyCycleLimit As GUI.cmpLabel
    Friend WithEvents txtSellCycleLimit As GUI.cmpTextbox
    Friend WithEvents lblSellCycleLimit As GUI.cmpLabel
    Friend WithEvents txtLegCombinationIndicator2 As GUI.cmpTextbox
    Friend WithEvents lblImportAndExportFacility As GUI.cmpLabel
    Friend WithEvents lblBorrowLendFacility As GUI.cmpLabel
    Friend WithEvents txtImportAndExportFacility As GUI.cmpTextbox
    Friend WithEvents txtBorrowLendFacility As GUI.cmpTextbox
    Friend WithEvents txtTickSize As GUI.cmpTextbox
    Friend WithEvents lblTickSize As GUI.cmpLabel
    Friend WithEvents lblNegChangeStep As GUI.cmpLabel
    Friend WithEvents lblValueofExpiration As GUI.cmpLabel
    Friend WithEvents lblPosChangeStep As GUI.cmpLabel
    Friend WithEvents cmpLabel68 As GUI.cmpLabel
    Friend WithEvents txtExpirationMonth As GUI.cmpTextbox
    Friend WithEvents cmpTextbox63 As GUI.cmpTextbox
    Friend WithEvents txtPosChangeStep As GUI.cmpTextbox
    Friend WithEvents txtNegChangeStep As GUI.cmpTextbox
    Friend WithEvents lblBCPrice As GUI.cmpLabel
    Friend WithEvents txtBCPrice As GUI.cmpTextbox
    Friend WithEvents txtSLPrice As GUI.cmpTextbox
    Friend WithEvents lblExtraSLPrice As GUI.cmpLabel
    Friend WithEvents lblCircBreakLimit As GUI.cmpLabel
    Friend WithEvents lblASPrice As GUI.cmpLabel

End Class
