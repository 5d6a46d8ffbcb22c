Namespace MiteVia
    Partial Module modMain

        ''' <summary>
        ''' The key of one entry of a token string, built as GetTokenMessage builds its tokens: the
        ''' segment, the exchange id and the token, from fields 2, 4 and 0 of the entry.
        ''' </summary>
        Private Function GetTokenKey(ByVal pstrTokenEntry As String) As String
            Dim arrFields() As String = pstrTokenEntry.Split(New Char() {"|"c})
            If arrFields.Length < 5 Then Return pstrTokenEntry
            Return arrFields(2) & "" & gobjEMS.GetExchangeId(arrFields(4)) & "" & arrFields(0)
        End Function

    End Module
End Namespace
