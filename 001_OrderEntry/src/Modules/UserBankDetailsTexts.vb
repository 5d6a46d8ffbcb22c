''' <summary>
''' The states of a user's bank account, as the bank details screens offer them and the server
''' keeps them.
''' </summary>
Public Module UserBankDetailsTexts
    Public Const USER_BANKDETAILS_STATUS_Active As String = "ACTIVE"
    Public Const USER_BANKDETAILS_STATUS_InActive As String = "INACTIVE"
    Public Const USER_BANKDETAILS_STATUS_Suspended As String = "SUSPENDED"
End Module
