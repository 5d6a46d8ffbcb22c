''' <summary>
''' Texts the screens compare their fields with and show after a save: the empty text, zero, the
''' combos' "select" entry, the option type and instrument prefix of a future, and the
''' messages of a record saved or updated.
''' </summary>
Public NotInheritable Class MyConstants
    Public Const BLANK As String = ""
    Public Const NULL_STRING As String = ""
    Public Const ZERO As String = "0"
    Public Const SELECT_TEXT As String = "--Select--"
    Public Const OPTION_TYPE_FUTURE As String = "XX"
    Public Const FUTURES As String = "FUT"
    Public Const SUCCESS_SAVE As String = "Record saved successfully"
    Public Const SUCCESS_UPDATE As String = "Record updated successfully"
End Class
