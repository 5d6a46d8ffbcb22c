Imports Screen

Namespace ZALRORO.LocalDb
Public Class ScreenFieldsArraylist

    Inherits Collections.ArrayList

    Public Sub Add(ByVal lobjObject As Object)
        MyBase.Add(lobjObject)
    End Sub

    ''' <summary>
    ''' Items must be ScreenField, or CType throws InvalidCastException.
    ''' </summary>
    Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer
        'return the position of the field within the underlying file.
        'can be used as the screen field ordering

        For i = 0 To Me.Count - 1
            ' Ignores case and surrounding spaces, and the first match wins.
            If CType(Me.Item(i), ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then
                Return CType(Me.Item(i), ScreenField).Position
            End If
        Next

        ' 0 also means no field matched.
        Return 0

    End Function

End Class
End Namespace
