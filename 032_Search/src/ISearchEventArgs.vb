''' <summary>
''' Contract for event data holding a script collection, caller object and function-name string.
''' </summary>
Public Interface ISearchEventArgs
    Property Script As Utilities.ScriptCollection
    Property Caller As Object
    Property ReceiveScripFuncName() As String

End Interface
