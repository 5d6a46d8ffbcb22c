' Declares the fields of a Windows Forms window derived from GUI.cmpForm: a component container,
' the controls the form shows, and a few private helper references. The controls split into a find
' area and a contract tab page. The find area holds a symbol box, an expiry-date control, find,
' clear and select buttons, and a result list. The tab page holds labeled text boxes for contract
' attributes such as margins, limits, dates and record columns. No field has an initializer, so
' every control and helper reference is Nothing until assigned, and the numeric fields start at
' zero.
Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Disposing a container disposes each component added to it, so one Dispose call through this
    ''' field releases every component registered here; it stays Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents lets handlers attach through Handles clauses, and assigning a different
    ''' control to one of these fields moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    ''' <summary>
    ''' Which handlers these buttons drive is set by Handles clauses or AddHandler calls that name
    ''' these fields, not by the declarations themselves.
    ''' </summary>
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in the z-order, so the order in which
    ''' controls are added to its container decides which panel it drags.
    ''' </summary>
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    ''' <summary>
    ''' A standard ListView rather than a GUI wrapper type, unlike most controls declared here.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtMCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtMCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtMCOptionType As GUI.cmpTextbox
    ''' <summary>
    ''' From here on, fields mostly come in lbl and txt pairs with an MC prefix, such as
    ''' lblMCExpiryDate with txtMCExpiryDate.
    ''' </summary>
    Friend WithEvents tapMCXContract As GUI.cmpTabPage
    Friend WithEvents txtMCToken As GUI.cmpTextbox
    Friend WithEvents txtMCContractCode As GUI.cmpTextbox
    ''' <summary>
    ''' Spelled lnlMCToken, not lblMCToken, so code that refers to this label must use that
    ''' spelling.
    ''' </summary>
    Friend WithEvents lnlMCToken As GUI.cmpLabel
    Friend WithEvents lblMCInstrumentName As GUI.cmpLabel
    Friend WithEvents lblMCContractCode As GUI.cmpLabel
    Friend WithEvents lblMCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblMCStrikePrice As GUI.cmpLabel
    Friend WithEvents lblMCOptionType As GUI.cmpLabel
    Friend WithEvents lblInstrumentId As GUI.cmpLabel
    Friend WithEvents txtMCInstrumentId As GUI.cmpTextbox
    Friend WithEvents lblUnderlyingAsset As GUI.cmpLabel
    Friend WithEvents txtMCUnderlyingAsset As GUI.cmpTextbox
    Friend WithEvents lblMCCommodityAsset As GUI.cmpLabel
    Friend WithEvents txtMCCommodityAsset As GUI.cmpTextbox
    Friend WithEvents lblMCCommodityGroup As GUI.cmpLabel
    Friend WithEvents lblMCBasePrice As GUI.cmpLabel
    Friend WithEvents txtMCCommodityGroup As GUI.cmpTextbox
    Friend WithEvents txtMCBasePrice As GUI.cmpTextbox
    Friend WithEvents txtMCContractDescription As GUI.cmpTextbox
    Friend WithEvents lblMCContractDescription As GUI.cmpLabel
    Friend WithEvents lblMCQuotationUnit As GUI.cmpLabel
    Friend WithEvents lblMCQuotationMetric As GUI.cmpLabel
    Friend WithEvents lblMCBoardLot As GUI.cmpLabel
    Friend WithEvents lblMCPriceTick As GUI.cmpLabel
    Friend WithEvents txtMCQuotationUnit As GUI.cmpTextbox
    Friend WithEvents txtMCQuotationMetric As GUI.cmpTextbox
    Friend WithEvents txtMCBoardLot As GUI.cmpTextbox
    Friend WithEvents txtMCPriceTick As GUI.cmpTextbox
    Friend WithEvents lblMCNearMonthContract As GUI.cmpLabel
    Friend WithEvents txtMCNearMonthContract As GUI.cmpTextbox
    Friend WithEvents txtMCFarMonthContract As GUI.cmpTextbox
    Friend WithEvents lblMCFarMonthContract As GUI.cmpLabel
    Friend WithEvents lblMCSpecialBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCRegularSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCRegularBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCMarginIndicator As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderEndDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderStartDate As GUI.cmpLabel
    Friend WithEvents lblMCEndDate As GUI.cmpLabel
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so LBLMCStartDate and lblMCStartDate are one name, and
    ''' adding a field with the lower-case spelling would be a duplicate declaration.
    ''' </summary>
    Friend WithEvents LBLMCStartDate As GUI.cmpLabel
    ''' <summary>
    ''' Eight margin text boxes, a buy and a sell box for each of regular, special, tender and
    ''' delivery. Their eight labels are declared in two runs, before and after this block, so
    ''' declaration order does not follow the pairs.
    ''' </summary>
    Friend WithEvents txtMCDeliverySellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCTenderSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCTenderBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCSpecialSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCSpecialBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCRegularSellMargin As GUI.cmpTextbox
    Friend WithEvents txtMCRegularBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtMCMarginIndicator As GUI.cmpTextbox
    Friend WithEvents txtMCStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCEndDate As GUI.cmpTextbox
    Friend WithEvents txtMCTenderStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCTenderEndDate As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtMCDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents lblMCSpecialSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCTenderBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCTenderSellMargin As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryBuyMargin As GUI.cmpLabel
    Friend WithEvents lblMCDeliverySellMargin As GUI.cmpLabel
    ''' <summary>
    ''' Five limit text boxes whose five labels follow them. The names differ only by words such as
    ''' Only, For and Per, and by Own or Client, so a mistyped name can land on a sibling field.
    ''' </summary>
    Friend WithEvents txtMCLimitOnlyAllOwn As GUI.cmpTextbox
    Friend WithEvents txtMCLimitOnlyAllClient As GUI.cmpTextbox
    Friend WithEvents txtMCLimitForAllClient As GUI.cmpTextbox
    Friend WithEvents lblMCLimitForAllClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitOnlyAllClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitOnlyAllOwn As GUI.cmpLabel
    Friend WithEvents lblMCLimitPerClient As GUI.cmpLabel
    Friend WithEvents lblMCLimitPerOwn As GUI.cmpLabel
    Friend WithEvents txtMCLimitPerClient As GUI.cmpTextbox
    Friend WithEvents txtMCLimitPerOwn As GUI.cmpTextbox
    ''' <summary>
    ''' The only check box among these fields, so the deleted state is read from a checked value
    ''' rather than from text.
    ''' </summary>
    Friend WithEvents chkMCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    Friend WithEvents txtMCRemarks As GUI.cmpTextbox
    ''' <summary>
    ''' The text boxes from txtMCID through txtMCLastUpdatedAt have no label fields among these
    ''' declarations, unlike the attribute boxes above.
    ''' </summary>
    Friend WithEvents txtMCID As GUI.cmpTextbox
    Friend WithEvents txtMCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtMCRowState As GUI.cmpTextbox
    Friend WithEvents txtMCField4 As GUI.cmpTextbox
    Friend WithEvents txtMCField3 As GUI.cmpTextbox
    Friend WithEvents txtMCField2 As GUI.cmpTextbox
    Friend WithEvents txtMCField1 As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtMCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    ''' <summary>
    ''' No text box is named MaxOrderSize or DPR; the related text boxes are txtMCMaxOrderQuantity
    ''' and txtMCDailyPriceRange, so a search by one name misses the other.
    ''' </summary>
    Friend WithEvents lblMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtMCSpecification As GUI.cmpTextbox
    Friend WithEvents txtMCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    Friend WithEvents txtMCMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtMCMaxOrderValue As GUI.cmpTextbox
    ''' <summary>
    ''' Four labels and four text boxes for the general and price numerators and denominators; among
    ''' the text boxes, the price denominator is declared before the price numerator.
    ''' </summary>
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

    ''' <summary>
    ''' Private and without WithEvents, so no Handles clause can attach to events raised through
    ''' this field.
    ''' </summary>
    Private oRecordHelper As RecordSplitter.RecordHelper

    ''' <summary>
    ''' Holds 0 until first assigned, since a Long field starts at its default value.
    ''' </summary>
    Private lngSearchTokenNo As Long
    ''' <summary>
    ''' Holds 0 until first assigned, like any Integer field.
    ''' </summary>
    Private intAccessType As Integer
    ''' <summary>
    ''' Nothing until assigned, so calls through this field before then raise
    ''' NullReferenceException.
    ''' </summary>
    Private getDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' A plain private field, so the one reference it holds once assigned is shared by every method
    ''' of the form rather than created for each call.
    ''' </summary>
    Private utility As Utilities.UtilitiesHelper.UtilityScript
End Class
