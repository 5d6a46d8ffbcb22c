' Declares the controls of a contract search form built on cmpForm: text boxes that take search
' criteria, a ListView for results, and labels that show one contract's fields. Every field is
' Friend and WithEvents, so code elsewhere in the assembly can reach the controls, and methods of
' this partial class can attach to their events with a Handles clause. Declaring a field does not
' create its control; each stays Nothing until assigned.
Imports GUI

Partial Public Class frmContract
    Inherits cmpForm
    Friend WithEvents txtSearchCode As cmpTextbox
    Friend WithEvents txtCustomerCode As cmpTextbox
    Friend WithEvents txtSerialCode As cmpTextbox
    Friend WithEvents txtSearchCustomer As cmpTextbox
    Friend WithEvents txtStartDate As cmpTextbox
    Friend WithEvents lblSearchCode As cmpLabel
    Friend WithEvents lblCustomerCode As cmpLabel
    Friend WithEvents lblSearchCustomer As cmpLabel
    Friend WithEvents lblSearchObject As cmpLabel
    Friend WithEvents lblLoan As cmpLabel
    Friend WithEvents lblAmount As cmpLabel
    Friend WithEvents lblSerialCode As cmpLabel
    Friend WithEvents lblSearchBy As cmpLabel
    Friend WithEvents lblRate As cmpLabel
    Friend WithEvents lblStartDate As cmpLabel
    Friend WithEvents lblEndDate As cmpLabel
    Friend WithEvents lblReceive As cmpLabel
    Friend WithEvents lblCount As cmpLabel
    Friend WithEvents lblContractCode As cmpLabel
    ''' <summary>
    ''' Labels come in caption and Value pairs by name, such as lblContractCode and
    ''' lblContractCodeValue, one pair per contract field.
    ''' </summary>
    Friend WithEvents lblContractCodeValue As cmpLabel
    Friend WithEvents lblCustomerName As cmpLabel
    Friend WithEvents lblCustomerNameValue As cmpLabel
    Friend WithEvents lblAddress As cmpLabel
    Friend WithEvents lblAddressValue As cmpLabel
    Friend WithEvents lblPhone As cmpLabel
    Friend WithEvents lblPhoneValue As cmpLabel
    Friend WithEvents lblObjectName As cmpLabel
    Friend WithEvents lblObjectNameValue As cmpLabel
    Friend WithEvents lblLoanValue As cmpLabel
    Friend WithEvents lblAmountValue As cmpLabel
    Friend WithEvents lblRateValue As cmpLabel
    Friend WithEvents lblStartDateValue As cmpLabel
    Friend WithEvents lblEndDateValue As cmpLabel
    Friend WithEvents lblReceiveValue As cmpLabel
    Friend WithEvents lblInterest As cmpLabel
    Friend WithEvents lblInterestValue As cmpLabel
    Friend WithEvents lblStatus As cmpLabel
    Friend WithEvents lblStatusValue As cmpLabel
    Friend WithEvents lblWeight As cmpLabel
    Friend WithEvents lblWeightValue As cmpLabel
    Friend WithEvents lblNote As cmpLabel
    Friend WithEvents lblNoteValue As cmpLabel
    Friend WithEvents lblStaff As cmpLabel
    Friend WithEvents lblStaffValue As cmpLabel
    Friend WithEvents lblPaidDate As cmpLabel
    Friend WithEvents lblPaidDateValue As cmpLabel
    Friend WithEvents lblDays As cmpLabel
    Friend WithEvents lblDaysValue As cmpLabel
    Friend WithEvents lblSearchTitle As cmpLabel
    ''' <summary>
    ''' lstResult is the only control here of the standard ListView type rather than one of the cmp
    ''' types.
    ''' </summary>
    Friend WithEvents lstResult As ListView
    Friend WithEvents lblResult As cmpLabel
    Friend WithEvents lblBranch As cmpLabel
    Friend WithEvents lblOldContract As cmpLabel
    Friend WithEvents txtManageli As cmpTextbox
    Friend WithEvents lblManageli As cmpLabel
    Friend WithEvents txtBranch As cmpTextbox
    Friend WithEvents txtOldContract As cmpTextbox
    Friend WithEvents txtEndDate As cmpTextbox
    ''' <summary>
    ''' These two boxes, like txtStartDate and txtEndDate, are separate fields with no link declared
    ''' between them.
    ''' </summary>
    Friend WithEvents txtFromAmount As cmpTextbox
    Friend WithEvents txtToAmount As cmpTextbox
End Class
