''' <summary>
''' The string table the rights and limits page's designer reads its texts from. Its encoded
''' data is not in the source, so each slot returns a fixed placeholder made from the member's
''' name and the slot number, the same on every call.
''' </summary>
Friend NotInheritable Class clsEncDec
    Friend Shared Function AlternativeContent(ByVal pintSlot As Integer) As String
        Return "AlternativeContent" & pintSlot
    End Function
End Class
