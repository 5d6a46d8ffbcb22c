' Declares the control fields of frmQuoteOrderEntry, one part of a partial class that derives from
' cmpForm. Every field is Friend WithEvents. Friend lets any code in the same assembly reach the
' control. WithEvents lets methods of the class bind the control's events with Handles clauses.
' Those bindings follow whatever object the field holds, so reassigning a field moves them to the
' new control, and a field still set to Nothing raises no events.
Imports System.Media
Imports Constants
Imports GUI

Partial Public Class frmQuoteOrderEntry
    Inherits cmpForm

#Region " Windows Form Designer generated code "


    Friend WithEvents txtRateR As GUI.cmpTextbox
    ''' <summary>
    ''' ctlContract is typed with ContractSelector.ContractSelector from its own namespace rather
    ''' than with a GUI wrapper.
    ''' </summary>
    Friend WithEvents ctlContract As ContractSelector.ContractSelector
    Friend WithEvents pnlSide As GUI.cmpPanel
    Friend WithEvents pnlOrder As GUI.cmpPanel
    Friend WithEvents lblRqTyp As GUI.cmpLabel
    Friend WithEvents txtQty As GUI.cmpTextbox
    Friend WithEvents txtRate As GUI.cmpTextbox
    Friend WithEvents txtDisQty As GUI.cmpTextbox
    Friend WithEvents txtTrigger As GUI.cmpTextbox
    Friend WithEvents lblAon As GUI.cmpLabel
    Friend WithEvents lblFillOrKill As GUI.cmpLabel
    Friend WithEvents lblTotalCostR As GUI.cmpLabel
    Friend WithEvents cboOrderTypeR As GUI.cmpCombobox
    Friend WithEvents lblCostBasketR As GUI.cmpLabel
    Friend WithEvents txtTimeLeft As GUI.cmpTextbox
    Friend WithEvents lblQtyR As GUI.cmpLabel
    Friend WithEvents btnBShares As GUI.cmpButton
    Friend WithEvents btnSShares As GUI.cmpButton
    Friend WithEvents btnIoc As GUI.cmpButton
    Friend WithEvents btnMkt As GUI.cmpButton
    Friend WithEvents btnStpMkt As GUI.cmpButton
    Friend WithEvents txtTimeS As GUI.cmpTextbox
    Friend WithEvents pnlRate As GUI.cmpPanel
    Friend WithEvents pnlTrigger As GUI.cmpPanel
    ''' <summary>
    ''' From here through lblBuyAVol, the labels use the standard System.Windows.Forms.Label instead
    ''' of GUI.cmpLabel, so they do not get whatever the cmp wrappers add.
    ''' </summary>
    Friend WithEvents lblOrdBuyQty As System.Windows.Forms.Label
    Friend WithEvents lblOrdSellQty As System.Windows.Forms.Label
    Friend WithEvents lblSellAh As System.Windows.Forms.Label
    Friend WithEvents lblBuyAh As System.Windows.Forms.Label
    Friend WithEvents lblBuyAl As System.Windows.Forms.Label
    Friend WithEvents lblSellAl As System.Windows.Forms.Label
    Friend WithEvents lblSellBh As System.Windows.Forms.Label
    Friend WithEvents lblBuyBh As System.Windows.Forms.Label
    Friend WithEvents lblBuyBl As System.Windows.Forms.Label
    Friend WithEvents lblSellBl As System.Windows.Forms.Label
    Friend WithEvents lblSellAcc As System.Windows.Forms.Label
    Friend WithEvents lblBuyAcc As System.Windows.Forms.Label
    Friend WithEvents lblSellBAcc As System.Windows.Forms.Label
    Friend WithEvents lblBuyBAcc As System.Windows.Forms.Label
    Friend WithEvents lblSellAVol As System.Windows.Forms.Label
    Friend WithEvents lblSellBVol As System.Windows.Forms.Label
    Friend WithEvents lblBuyAVol As System.Windows.Forms.Label
    Friend WithEvents btnBook As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents ChkDisQty As GUI.cmpCheckbox
    Friend WithEvents pnlQty As GUI.cmpPanel
    Friend WithEvents pnlgtd As GUI.cmpPanel
    Friend WithEvents lbldate As System.Windows.Forms.Label
    ''' <summary>
    ''' dtDate1 is typed as LoginBackOfficeIdControl.BackOffice, so only that type's members and
    ''' events are available through it.
    ''' </summary>
    Friend WithEvents dtDate1 As LoginBackOfficeIdControl.BackOffice


#End Region

End Class
