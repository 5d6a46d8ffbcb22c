''' <summary>
''' Declares an action's Long id, name and function name as read-write properties.
''' </summary>
Public Interface IAction
    Property ActionId As Long
    Property Name As String
    Property FunctionName As String

End Interface
