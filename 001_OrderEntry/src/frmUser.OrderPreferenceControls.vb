' Declares the control fields of the order-preference part of the frmUser form, which derives from
' cmpForm: checkboxes, group boxes, labels, one radio button, one panel, one button and one
' textbox, most typed from the imported GUI namespace.
Imports GUI

Partial Public Class frmUser
    Inherits cmpForm

    ''' <summary>
    ''' Because these fields are Friend and WithEvents, any part of frmUser can attach handlers with
    ''' Handles clauses that name them, and other code in the same assembly can reach them.
    ''' Assigning a different control to a field moves those handlers from the old control to the
    ''' new one.
    ''' </summary>
    Friend WithEvents chkDisableIOC As cmpCheckbox
    Friend WithEvents chkDisableDayOrders As cmpCheckbox
    Friend WithEvents grpDisableOrder As cmpGroupBox
    Friend WithEvents grpDepthBy As cmpGroupBox
    Friend WithEvents radDepthByPrice As cmpRadioButton
    Friend WithEvents chkBlockOddLotorders As cmpCheckbox
    Friend WithEvents grpUserLimits As cmpGroupBox
    Friend WithEvents btnClearPositions As cmpButton
    Friend WithEvents lblSelectScreen As cmpLabel
    Friend WithEvents txtSelectScreen As cmpTextbox
    Friend WithEvents chkByPassPrompt As cmpCheckbox
    Friend WithEvents chkProductLong As cmpCheckbox
    Friend WithEvents chkProductBO As cmpCheckbox
    Friend WithEvents chkMarginBo As cmpCheckbox
    Friend WithEvents chkMarginProduct As cmpCheckbox
    ''' <summary>
    ''' Unlike the other fields, this one is typed as Label rather than a cmp control. Only Label
    ''' members can be reached through it, and changing its type changes what code that uses it may
    ''' call.
    ''' </summary>
    Friend WithEvents lblOrderValidityPreferences As Label
    Friend WithEvents grpPCTorder As cmpGroupBox
    Friend WithEvents pnlShowStopLoss As cmpPanel
    Friend WithEvents lblFutOrders As cmpLabel
    Friend WithEvents lblSOrders As cmpLabel
    Friend WithEvents lblOptOrders As cmpLabel
    Friend WithEvents lblDefaultProductType As cmpLabel
    Friend WithEvents grpDefaultProducType As cmpGroupBox
    Friend WithEvents chkTifday As cmpCheckbox
    Friend WithEvents chkTifmtl As cmpCheckbox
    Friend WithEvents chkTmponderate As cmpCheckbox
    Friend WithEvents chkLngate As cmpCheckbox
    Friend WithEvents chkDefaultBuyorders As cmpCheckbox
    Friend WithEvents chkDefaultSellorders As cmpCheckbox
    Friend WithEvents chkmarginoff As cmpCheckbox
    Friend WithEvents chkTimeonperiodMTL As cmpCheckbox
    Friend WithEvents chkTimeonperiodDay As cmpCheckbox
    Friend WithEvents chkPriceCirtuitBrkr As cmpCheckbox
    Friend WithEvents chkClosePosition As cmpCheckbox
    Friend WithEvents chkOrderDefaultProtection As cmpCheckbox
    Friend WithEvents chkPictureMTL As cmpCheckbox
    Friend WithEvents chkRelease As cmpCheckbox
    Friend WithEvents chkConversion As cmpCheckbox
    Friend WithEvents chkAdvancedCheck As cmpCheckbox
    Friend WithEvents chkOptQryBarOnline As cmpCheckbox
    Friend WithEvents chkOptQryBarStopLossOrders As cmpCheckbox
    Friend WithEvents chkFutOrdersStopLossQryBarOnline As cmpCheckbox
    Friend WithEvents chkFutQryBarOnline As cmpCheckbox
    Friend WithEvents chkDefaultBOOrder As cmpCheckbox
    Friend WithEvents chkBranchReportingExApplicable As cmpCheckbox
    Friend WithEvents chkShowStopLoss As cmpCheckbox

End Class
