' Declares the fields of a form derived from GUI.cmpForm: panels, buttons, labels, text boxes, a
' check box, a list view, a splitter and a tab control, plus private helper and position fields.
' Every control field is Friend WithEvents, so methods of the class can attach to its events with
' a Handles clause, and code in the same assembly can reach it directly. Nothing here assigns a
' value. Until something does, each control and helper reference is Nothing and the numeric fields
' are zero. Handles-bound handlers attach only when a control instance is stored in its field, so
' controls must be created before their events reach any handler.
Partial Public Class frmContractDGCX
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Being a reference field with no initializer, it stays Nothing until a container object is
    ''' stored in it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because this field is WithEvents, storing a different panel in it detaches Handles-bound
    ''' handlers from the old instance and attaches them to the new one. The same holds for every
    ''' control field declared below.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    ''' <summary>
    ''' A WinForms Splitter resizes the docked control next to it in the parent's docking order. Its
    ''' effect comes from control order and docking, not from where it is declared here.
    ''' </summary>
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    ''' <summary>
    ''' This control is typed from the ExpiryDateControl namespace rather than GUI. Its members and
    ''' events are those of that type, not of cmpTextbox.
    ''' </summary>
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    ''' <summary>
    ''' This is a plain WinForms ListView rather than a GUI wrapper, so code works with its standard
    ''' Items and SelectedItems collections.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtMCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtGBExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtGBStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtGBOptionType As GUI.cmpTextbox
    ''' <summary>
    ''' Many of the txtGB text boxes below have a label of matching name, but the declaration order
    ''' does not keep each pair together and has no bearing on layout or tab order.
    ''' </summary>
    Friend WithEvents tapDGCXContract As GUI.cmpTabPage
    Friend WithEvents txtGBToken As GUI.cmpTextbox
    Friend WithEvents txtGBContractCode As GUI.cmpTextbox
    ''' <summary>
    ''' The name lnlGBToken is used as it stands. Any Handles clause or reference must spell it the
    ''' same way, apart from letter case.
    ''' </summary>
    Friend WithEvents lnlGBToken As GUI.cmpLabel
    Friend WithEvents lblGBInstrumentName As GUI.cmpLabel
    Friend WithEvents lblGBContractCode As GUI.cmpLabel
    Friend WithEvents lblGBExpiryDate As GUI.cmpLabel
    Friend WithEvents lblGBStrikePrice As GUI.cmpLabel
    Friend WithEvents lblGBOptionType As GUI.cmpLabel
    Friend WithEvents lblInstrumentId As GUI.cmpLabel
    Friend WithEvents txtGBInstrumentId As GUI.cmpTextbox
    Friend WithEvents lblUnderlyingAsset As GUI.cmpLabel
    Friend WithEvents txtGBUnderlyingAsset As GUI.cmpTextbox
    Friend WithEvents lblGBCommodityAsset As GUI.cmpLabel
    Friend WithEvents txtGBCommodityAsset As GUI.cmpTextbox
    Friend WithEvents lblGBCommodityGroup As GUI.cmpLabel
    Friend WithEvents lblGBBasePrice As GUI.cmpLabel
    Friend WithEvents txtGBCommodityGroup As GUI.cmpTextbox
    Friend WithEvents txtGBBasePrice As GUI.cmpTextbox
    Friend WithEvents txtGBContractDescription As GUI.cmpTextbox
    Friend WithEvents lblGBContractDescription As GUI.cmpLabel
    Friend WithEvents lblGBQuotationUnit As GUI.cmpLabel
    Friend WithEvents lblGBQuotationMetric As GUI.cmpLabel
    Friend WithEvents lblGBBoardLot As GUI.cmpLabel
    Friend WithEvents lblGBPriceTick As GUI.cmpLabel
    Friend WithEvents txtGBQuotationUnit As GUI.cmpTextbox
    Friend WithEvents txtGBQuotationMetric As GUI.cmpTextbox
    Friend WithEvents txtGBBoardLot As GUI.cmpTextbox
    Friend WithEvents txtGBPriceTick As GUI.cmpTextbox
    Friend WithEvents lblGBNearMonthContract As GUI.cmpLabel
    Friend WithEvents txtGBNearMonthContract As GUI.cmpTextbox
    Friend WithEvents txtGBFarMonthContract As GUI.cmpTextbox
    Friend WithEvents lblGBFarMonthContract As GUI.cmpLabel
    Friend WithEvents lblGBSpecialBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBRegularSellMargin As GUI.cmpLabel
    Friend WithEvents lblGBRegularBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBMarginIndicator As GUI.cmpLabel
    Friend WithEvents lblGBDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblGBDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblGBTenderEndDate As GUI.cmpLabel
    Friend WithEvents lblGBTenderStartDate As GUI.cmpLabel
    Friend WithEvents lblGBEndDate As GUI.cmpLabel
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so LBLGBStartDate and lblGBStartDate are one
    ''' name and could not both be declared in this class.
    ''' </summary>
    Friend WithEvents LBLGBStartDate As GUI.cmpLabel
    Friend WithEvents txtGBDeliverySellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBDeliveryBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBTenderSellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBTenderBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBSpecialSellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBSpecialBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBRegularSellMargin As GUI.cmpTextbox
    Friend WithEvents txtGBRegularBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtGBMarginIndicator As GUI.cmpTextbox
    Friend WithEvents txtGBStartDate As GUI.cmpTextbox
    Friend WithEvents txtGBEndDate As GUI.cmpTextbox
    Friend WithEvents txtGBTenderStartDate As GUI.cmpTextbox
    Friend WithEvents txtGBTenderEndDate As GUI.cmpTextbox
    Friend WithEvents txtGBDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtGBDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents lblGBSpecialSellMargin As GUI.cmpLabel
    Friend WithEvents lblGBTenderBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBTenderSellMargin As GUI.cmpLabel
    Friend WithEvents lblGBDeliveryBuyMargin As GUI.cmpLabel
    Friend WithEvents lblGBDeliverySellMargin As GUI.cmpLabel
    Friend WithEvents txtGBLimitOnlyAllOwn As GUI.cmpTextbox
    Friend WithEvents txtGBLimitOnlyAllClient As GUI.cmpTextbox
    Friend WithEvents txtGBLimitForAllClient As GUI.cmpTextbox
    Friend WithEvents lblGBLimitForAllClient As GUI.cmpLabel
    Friend WithEvents lblGBLimitOnlyAllClient As GUI.cmpLabel
    Friend WithEvents lblGBLimitOnlyAllOwn As GUI.cmpLabel
    Friend WithEvents lblGBLimitPerClient As GUI.cmpLabel
    Friend WithEvents lblGBLimitPerOwn As GUI.cmpLabel
    Friend WithEvents txtGBLimitPerClient As GUI.cmpTextbox
    Friend WithEvents txtGBLimitPerOwn As GUI.cmpTextbox
    Friend WithEvents chkGBDeleted As GUI.cmpCheckbox
    Friend WithEvents lblGBRemarks As GUI.cmpLabel
    Friend WithEvents txtGBRemarks As GUI.cmpTextbox
    ''' <summary>
    ''' None of the text boxes from txtGBID through txtGBLastUpdatedAt has a matching label field in
    ''' this list.
    ''' </summary>
    Friend WithEvents txtGBID As GUI.cmpTextbox
    Friend WithEvents txtGBSequenceId As GUI.cmpTextbox
    Friend WithEvents txtGBCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtGBCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtGBRowState As GUI.cmpTextbox
    Friend WithEvents txtGBField4 As GUI.cmpTextbox
    Friend WithEvents txtGBField3 As GUI.cmpTextbox
    Friend WithEvents txtGBField2 As GUI.cmpTextbox
    Friend WithEvents txtGBField1 As GUI.cmpTextbox
    Friend WithEvents txtGBLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtGBLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents lblMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtGBSpecification As GUI.cmpTextbox
    Friend WithEvents txtGBDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    ''' <summary>
    ''' This text box's label is lblMaxOrderSize, not a name that matches it, so the label cannot be
    ''' found by swapping the txt prefix for lbl.
    ''' </summary>
    Friend WithEvents txtGBMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtGBMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents lblGeneralNumerator As GUI.cmpLabel
    Friend WithEvents lblGeneralDenominator As GUI.cmpLabel
    Friend WithEvents lblPriceNumerator As GUI.cmpLabel
    Friend WithEvents lblPriceDenominator As GUI.cmpLabel
    Friend WithEvents txtGBGeneralNumerator As GUI.cmpTextbox
    Friend WithEvents txtGBGeneralDenominator As GUI.cmpTextbox
    Friend WithEvents txtGBPriceDenominator As GUI.cmpTextbox
    Friend WithEvents txtGBPriceNumerator As GUI.cmpTextbox
    Friend WithEvents txtGBInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtGBLifeTimePriceRange As GUI.cmpTextbox
    Friend WithEvents lblGBLifeTimePriceRange As GUI.cmpLabel

#Region "Constant & Declaration"
    ''' <summary>
    ''' This helper reference starts as Nothing, so any call through it needs an assignment first,
    ''' or it raises NullReferenceException.
    ''' </summary>
    Private m_RecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' This Long starts at 0 until set, so a zero here cannot be told apart from a value that was
    ''' never assigned.
    ''' </summary>
    Private m_Id As Long
    ''' <summary>
    ''' Like the other helper references, this field is Nothing until a GetDataForStocks instance is
    ''' stored in it.
    ''' </summary>
    Private m_GetDataForStocks As DataForStocks.GetDataForStocks
    Private m_UtilityScript As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' This Integer starts at 0 and is limited to the 32-bit signed range, unlike the Long in m_Id.
    ''' </summary>
    Private m_Index As Integer
#End Region

End Class
