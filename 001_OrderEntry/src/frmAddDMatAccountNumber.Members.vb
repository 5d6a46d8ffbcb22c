''' <summary>
''' Members that the files of frmAddDMatAccountNumber use and no file declares.
''' </summary>
Partial Public Class frmAddDMatAccountNumber

    Friend Const ADD_SUCCESS As String = "ADD_SUCCESS"

    Friend Shared CAccountNumber As Object

    Friend Shared CDosAccountId As Object

    Friend Shared CDosAccountNo As Object

    Friend Shared CIsMainDmat As Object

    Friend Const EDIT_SUCCESS As String = "EDIT_SUCCESS"

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend Shared enuParamIndex As Object

    Friend Const RECORD_SEPARATOR As String = "RECORD_SEPARATOR"

    Friend Const REQUESTNAME As String = "REQUESTNAME"

    Friend Const SELECT_ACCOUNT As String = "SELECT_ACCOUNT"

    Friend Const SELECT_ACCOUNTS As String = "SELECT_ACCOUNTS"

End Class
