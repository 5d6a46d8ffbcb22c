''' <summary>
''' Members that the files of frmAddDMatAccountNumber use and no file declares.
''' </summary>
Partial Public Class frmAddDMatAccountNumber

    Friend Const ADD_SUCCESS As String = "ADD_SUCCESS"

    ''' <summary>The names of the list's columns, which the requests send as their field names (not in the tree: placeholders made from their names).</summary>
    Friend Const CAccountNumber As String = "CAccountNumber"

    Friend Const CDosAccountId As String = "CDosAccountId"

    Friend Const CDosAccountNo As String = "CDosAccountNo"

    Friend Const CIsMainDmat As String = "CIsMainDmat"

    Friend Const EDIT_SUCCESS As String = "EDIT_SUCCESS"

    Friend Const EMPTY_STRING As String = Constants.General.EMPTY_STRING

    ''' <summary>
    ''' The slots of a request's values, sent beside the column names: the account, the operation
    ''' (1 list, 2 add, 3 change, 4 delete) and its fields; the last two slots are the session's.
    ''' </summary>
    Friend Enum enuParamIndex
        UserId = 0
        Operation = 1
        Field1 = 2
        Field2 = 3
        Field3 = 4
    End Enum

    Friend Const RECORD_SEPARATOR As String = "RECORD_SEPARATOR"

    Friend Const REQUESTNAME As String = "REQUESTNAME"

    Friend Const SELECT_ACCOUNT As String = "SELECT_ACCOUNT"

    Friend Const SELECT_ACCOUNTS As String = "SELECT_ACCOUNTS"

End Class
