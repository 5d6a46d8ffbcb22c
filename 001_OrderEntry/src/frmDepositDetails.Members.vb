''' <summary>
''' Members that the files of frmDepositDetails use and no file declares.
''' </summary>
Partial Public Class frmDepositDetails

    Friend Shared ConfigKeys As Object

    Friend Shared WorkOrder As Object

    Friend NotInheritable Class CommonConstants
        Public Const DOUBLE_ZERO As String = "DOUBLE_ZERO"
        Public Const EMPTY_STRING As String = "EMPTY_STRING"
    End Class

    Friend NotInheritable Class ErrorMessages
        Public Const DEPOSIT_DETAILS As String = "DEPOSIT_DETAILS"
        Public Const ERROR_OCCURED_DEPOSIT As String = "ERROR_OCCURED_DEPOSIT"
    End Class

End Class
