''' <summary>
''' The controls that the screen's code works with and that no designer file of it declares, each
''' made when the screen is.
''' </summary>
Partial Public Class frmUserDeposit

    ''' <summary>
    ''' Each control is created when the form object is constructed, because the field is declared
    ''' As New. WithEvents attaches any Handles-clause handler, and assigning another instance to a
    ''' field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents btnAccept As New GUI.cmpButton
    Friend WithEvents cboLowerDeposit As New GUI.cmpCombobox
    Friend WithEvents cboPrimaryDeposit As New GUI.cmpCombobox
    Friend WithEvents cmbFirst As New GUI.cmpCombobox
    Friend WithEvents cmbSecond As New GUI.cmpCombobox
    Friend WithEvents lblBackOffice As New GUI.cmpLabel
    Friend WithEvents lblBackofficeIdTitle As New GUI.cmpLabel
    ''' <summary>
    ''' The eleven bottom-column labels are separate fields, not an array like the row arrays, so
    ''' code reaches each one by its own name.
    ''' </summary>
    Friend WithEvents lblBottomCol1 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol10 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol11 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol2 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol3 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol4 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol5 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol6 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol7 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol8 As New GUI.cmpLabel
    Friend WithEvents lblBottomCol9 As New GUI.cmpLabel
    Friend WithEvents lblBottomExtra1 As New GUI.cmpLabel
    Friend WithEvents lblBottomExtra2 As New GUI.cmpLabel
    Friend WithEvents lblBottomExtra3 As New GUI.cmpLabel
    Friend WithEvents lblBottomValue1 As New GUI.cmpLabel
    Friend WithEvents lblBottomValue2 As New GUI.cmpLabel
    Friend WithEvents lblCaption As New GUI.cmpLabel
    Friend WithEvents lblDefAutoPurchase As New GUI.cmpLabel
    Friend WithEvents lblDefAutoPurchaseUS As New GUI.cmpLabel
    Friend WithEvents lblDefAutoSell As New GUI.cmpLabel
    Friend WithEvents lblDefAutoSellUS As New GUI.cmpLabel
    Friend WithEvents lblDepositLimit As New GUI.cmpLabel
    Friend WithEvents lblDepositLimitUS As New GUI.cmpLabel
    Friend WithEvents lblDetailTitle As New GUI.cmpLabel
    Friend WithEvents lblDetailUS As New GUI.cmpLabel
    Friend WithEvents lblFirst As New GUI.cmpLabel
    Friend WithEvents lblLowerDepositLevel As New GUI.cmpLabel
    Friend WithEvents lblMinimumWithdrawal As New GUI.cmpLabel
    Friend WithEvents lblMinimumWithdrawalUS As New GUI.cmpLabel
    Friend WithEvents lblPrimaDepositLevel As New GUI.cmpLabel
    Friend WithEvents lblSecond As New GUI.cmpLabel
    Friend WithEvents lblSection As New GUI.cmpLabel
    ''' <summary>
    ''' The top-column labels follow the same pattern as the bottom ones.
    ''' </summary>
    Friend WithEvents lblTopCol1 As New GUI.cmpLabel
    Friend WithEvents lblTopCol10 As New GUI.cmpLabel
    Friend WithEvents lblTopCol11 As New GUI.cmpLabel
    Friend WithEvents lblTopCol2 As New GUI.cmpLabel
    Friend WithEvents lblTopCol3 As New GUI.cmpLabel
    Friend WithEvents lblTopCol4 As New GUI.cmpLabel
    Friend WithEvents lblTopCol5 As New GUI.cmpLabel
    Friend WithEvents lblTopCol6 As New GUI.cmpLabel
    Friend WithEvents lblTopCol7 As New GUI.cmpLabel
    Friend WithEvents lblTopCol8 As New GUI.cmpLabel
    Friend WithEvents lblTopCol9 As New GUI.cmpLabel
    Friend WithEvents lblTopExtra1 As New GUI.cmpLabel
    Friend WithEvents lblTopExtra2 As New GUI.cmpLabel
    Friend WithEvents lblTopExtra3 As New GUI.cmpLabel
    Friend WithEvents lblTopValue1 As New GUI.cmpLabel
    Friend WithEvents lblTopValue2 As New GUI.cmpLabel
    Friend WithEvents lblWithdrawalLimit As New GUI.cmpLabel
    Friend WithEvents lblWithdrawalLimitUS As New GUI.cmpLabel
    ''' <summary>
    ''' This is a plain Windows Forms ListBox, not a GUI library control.
    ''' </summary>
    Friend WithEvents lstHidden As New ListBox
    ''' <summary>
    ''' Despite its txt prefix, this field is a LoginBackOfficeIdControl.BackOffice, not a
    ''' GUI.cmpTextbox.
    ''' </summary>
    Friend WithEvents txtAssignedUser As New LoginBackOfficeIdControl.BackOffice
    ''' <summary>
    ''' These two boxes have no "_" in their names, so they must not be wired to the row handlers.
    ''' For "txtHidden", IndexOf returns -1, Substring(0) yields the whole name, and Convert.ToInt16
    ''' throws a FormatException.
    ''' </summary>
    Friend WithEvents txtBackOfficeId As New GUI.cmpTextbox
    Friend WithEvents txtHidden As New GUI.cmpTextbox

End Class
