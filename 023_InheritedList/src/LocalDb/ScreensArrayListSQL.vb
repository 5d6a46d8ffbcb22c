' Keeps screen field objects in an untyped ArrayList and looks up a field's stored position by
' matching its display name.
Namespace LocalDb
Public Class ScreenFieldsArraylistSQL
    Inherits ArrayList
    Sub New()
    End Sub
    Public Overloads Sub Add(ByVal lobjObject As Object)
        MyBase.Add(lobjObject)
    End Sub
    Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
        Dim lidxScreen As Integer
        Dim lobjScreenField As ScreenSQL.ScreenField
        For lidxScreen = 0 To Count - 1
            lobjScreenField = Item(lidxScreen)
            ' Case and surrounding spaces are ignored on both sides, so " price " matches "PRICE",
            ' and the first match in list order wins; each item must convert to
            ' ScreenSQL.ScreenField or this assignment throws.
            If lobjScreenField.DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                FetchPositionBasedOnName = lobjScreenField.Position
                Exit Function
            End If
        Next lidxScreen
        ' Zero means no match, so a caller cannot tell a miss from a field whose Position is zero.
        FetchPositionBasedOnName = 0
    End Function
End Class
End Namespace

