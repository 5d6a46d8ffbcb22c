''' <summary>
''' Holds an action's id, name and function name for IAction, plus an ObjectStatus; the copying
''' constructor copies only the first three, not ObjectStatus.
''' </summary>
Public Class Action
    Implements IAction

    Public Property ObjectStatus As ObjectStatus
    Public Property ActionId As Long Implements IAction.ActionId
    Public Property Name As String Implements IAction.Name
    Public Property FunctionName As String Implements IAction.FunctionName

    Public Sub New()

    End Sub

    Public Sub New(ByVal poAction As Action)
        ActionId = poAction.ActionId
        Name = poAction.Name
        FunctionName = poAction.FunctionName
    End Sub

End Class
