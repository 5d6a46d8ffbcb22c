Namespace a
    ''' <summary>
    ''' A member of the string table that the order and trade summary reads and the table lacks: a
    ''' fixed placeholder made from its name, the same on every call.
    ''' </summary>
    Partial Friend Class fn
        Public Shared Function Empty() As String
            Return "Empty"
        End Function
    End Class
End Namespace
