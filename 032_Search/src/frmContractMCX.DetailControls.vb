' Declares the labels, textboxes and one checkbox that make up the detail controls of the
' frmContractMCX form, which derives from cmpForm. Each control is held in a Friend WithEvents
' field, so event handlers that use Handles clauses stay attached to whichever control instance
' the field currently holds.
Imports GUI

Partial Public Class frmContractMCX
    Inherits cmpForm

    ''' <summary>
    ''' Each of these fields holds Nothing until a control is assigned to it, so touching its
    ''' members before assignment throws a NullReferenceException, and Handles-bound events on it
    ''' fire only after assignment.
    ''' </summary>
    Friend WithEvents lblLegNo2 As cmpLabel
    Friend WithEvents lblStkMgn As cmpLabel
    Friend WithEvents lblStr As cmpLabel
    Friend WithEvents lblNxtSettelment As cmpLabel
    Friend WithEvents lblBasePriceDesc As cmpLabel
    Friend WithEvents lblDelPeriodDesc As cmpLabel
    Friend WithEvents lblSetPeriodDesc As cmpLabel
    Friend WithEvents lblSellClsSetDesc As cmpLabel
    Friend WithEvents lblBuyClsSetDesc As cmpLabel
    Friend WithEvents txtSearchMCX As cmpTextbox
    Friend WithEvents txtLegNo1 As cmpTextbox
    Friend WithEvents txtBookType1 As cmpTextbox
    Friend WithEvents txtOptType1 As cmpTextbox
    Friend WithEvents txtLot1 As cmpTextbox
    Friend WithEvents txtBasePrice As cmpTextbox
    Friend WithEvents txtNxtSettelment As cmpTextbox
    Friend WithEvents txtTickValue As cmpTextbox
    Friend WithEvents txtRoundLot As cmpTextbox
    Friend WithEvents txtRiskFreezeQty As cmpTextbox
    Friend WithEvents txtBuyClsSet As cmpTextbox
    Friend WithEvents txtSellClsSet As cmpTextbox
    Friend WithEvents txtOrdSummary As cmpTextbox
    Friend WithEvents txtStatus As cmpTextbox
    ''' <summary>
    ''' The order of these declarations has no effect on screen layout or tab order, which come from
    ''' each control's own properties such as Location and TabIndex.
    ''' </summary>
    Friend WithEvents txtStkMgn1 As cmpTextbox
    Friend WithEvents lblStkMgn1 As cmpLabel
    Friend WithEvents lblPricNotDiv As cmpLabel
    Friend WithEvents lblNxtSplitRatio As cmpLabel
    Friend WithEvents lblMergerSplit As cmpLabel
    Friend WithEvents lblQtyPrcNotDiv As cmpLabel
    Friend WithEvents txtPriceDiv As cmpTextbox
    Friend WithEvents txtNoPricDiv As cmpTextbox
    Friend WithEvents txtNxtSplitRatio As cmpTextbox
    Friend WithEvents lblPriceLink As cmpLabel
    Friend WithEvents lblRecLot As cmpLabel
    Friend WithEvents lblPermtPrv As cmpLabel
    Friend WithEvents lblMultiplr As cmpLabel
    Friend WithEvents lblArbPermitted As cmpLabel
    Friend WithEvents txtBookClosDate As cmpTextbox
    Friend WithEvents txtOpInterest As cmpTextbox
    ''' <summary>
    ''' This is the only checkbox in this group, and its name uses the cmp prefix rather than the
    ''' lbl or txt prefixes of its neighbours.
    ''' </summary>
    Friend WithEvents cmpChkInActive As cmpCheckbox
    Friend WithEvents lblBookClosDate As cmpLabel
    Friend WithEvents txtFirstTradingUnit As cmpTextbox
    Friend WithEvents txtSecondrTradingUnit As cmpTextbox
    Friend WithEvents txtQDSPortion As cmpTextbox
    Friend WithEvents txtNPR As cmpTextbox
    Friend WithEvents txtCAPERS As cmpTextbox
    Friend WithEvents txtMWL As cmpTextbox
    Friend WithEvents txtCover As cmpTextbox
    Friend WithEvents txtBuyCloValue As cmpTextbox
    Friend WithEvents txtSellCloValue As cmpTextbox
    Friend WithEvents txtOfferVol As cmpTextbox
    Friend WithEvents txtBuySidOrd As cmpTextbox
    Friend WithEvents txtSellSidOrd As cmpTextbox
    Friend WithEvents lblPartyToDef As cmpLabel
    Friend WithEvents lblOpInterest As cmpLabel
    Friend WithEvents lblStkMgn2 As cmpLabel
    Friend WithEvents lblMinQty As cmpLabel
    Friend WithEvents txtMinQty As cmpTextbox
    Friend WithEvents txtTsdSpplNo As cmpTextbox
    Friend WithEvents lblOfferVol As cmpLabel
    Friend WithEvents txtDPRStatus As cmpTextbox
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace this control, not only the
    ''' form itself.
    ''' </summary>
    Friend WithEvents txtULDPRPercentage As cmpTextbox
End Class
