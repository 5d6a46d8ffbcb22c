''' <summary>
''' A sort that the program asks for without a click: the column to sort on, found by its
''' header, sorted as a click on its header sorts it.
''' </summary>
Partial Public Class InheritedList

    ''' <summary>The column that AutoShort sorts on.</summary>
    Public mintSortableColumn As Short

    Public Function GetColumnIndexFromName(ByVal pstrColumnHeader As String) As Integer
        Return GetColumnIndex(pstrColumnHeader)
    End Function

    Public Sub AutoShort()
        If mintSortableColumn < 0 OrElse mintSortableColumn >= Columns.Count Then Exit Sub
        InhtColumnHeader_Click(Me, New ColumnClickEventArgs(mintSortableColumn))
    End Sub

End Class
