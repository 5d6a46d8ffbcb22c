Namespace GUI

    ''' <summary>
    ''' The string table that designer files read their texts through (ec of an encoded text). Its
    ''' decoder is not in the source, so ec returns a fixed placeholder made from its slot: "ec"
    ''' and the code points of the text it is given, the same on every call.
    ''' </summary>
    Public NotInheritable Class enText
        Public Shared Function ec(ByVal pstrSlot As String) As String
            Dim strResult As String = "ec"
            For Each chrSlot As Char In pstrSlot
                strResult &= Hex(AscW(chrSlot))
            Next
            Return strResult
        End Function
    End Class

End Namespace
