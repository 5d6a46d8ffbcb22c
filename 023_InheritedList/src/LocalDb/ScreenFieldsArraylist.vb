' An ArrayList of screen fields that can look up a field's position by its display name, ignoring
' case and surrounding spaces.
Imports System.Collections
Namespace LocalDb
Public Class ScreenFieldsArraylist
	Inherits ArrayList

	Public Overloads Sub Add(ByVal lobjObject As Object)

		MyBase.Add(lobjObject)

	End Sub

	Public Function FetchPositionBasedOnName(ByVal lstrFieldDisplayName As String) As Integer

		For i As Integer = 0 To Count - 1

			If CType(Me(i), Screen.ScreenField).DisplayName.Trim.ToUpper = lstrFieldDisplayName.Trim.ToUpper Then

				Return CType(Me(i), Screen.ScreenField).Position

			End If

		Next

		' No matching name returns 0.
		Return 0

	End Function

End Class
End Namespace
