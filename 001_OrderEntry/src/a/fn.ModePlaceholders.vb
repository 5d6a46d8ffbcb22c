Namespace a
''' <summary>
''' Members of the string table that the bank account screen reads and the table lacks: each
''' returns a fixed placeholder made from its own name.
''' </summary>
Partial Friend Class fn

    Public Shared Function getNone() As String
        Return "getNone"
    End Function

    Public Shared Function getAdd() As String
        Return "getAdd"
    End Function

    Public Shared Function getEdit() As String
        Return "getEdit"
    End Function

End Class
End Namespace
