Namespace UtilitiesHelper

    Partial Public Class UtilityScript

        ''' <summary>
        ''' Adds to pobjScripts the contracts of a symbol in an exchange and market; with
        ''' pblnByInstrument only those whose instrument name starts with pstrInstrument (FUT, OPT).
        ''' </summary>
        Public Sub GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                             ByRef pobjScripts As ScriptCollection, ByVal pstrInstrument As String, ByVal pblnByInstrument As Boolean)
            GetScrips(pintExchangeId, pintMarketId, pstrSymbol, 0, pobjScripts, pstrInstrument, pblnByInstrument)
        End Sub

        ''' <summary>As above, only the contracts of an expiry (the stored number) when it is not 0.</summary>
        Public Sub GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal plngExpiryDate As Long, _
                             ByRef pobjScripts As ScriptCollection, ByVal pstrInstrument As String, ByVal pblnByInstrument As Boolean)
            If pobjScripts Is Nothing Then pobjScripts = New ScriptCollection
            For Each lobjScript As IScript In SearchScripts(pintExchangeId, pintMarketId, pstrSymbol)
                Dim lobjContract As ContractBase = TryCast(lobjScript, ContractBase)
                If pblnByInstrument AndAlso (lobjContract Is Nothing OrElse lobjContract.InstrumentName Is Nothing OrElse _
                        Not lobjContract.InstrumentName.StartsWith(pstrInstrument, StringComparison.OrdinalIgnoreCase)) Then Continue For
                If plngExpiryDate <> 0 AndAlso (lobjContract Is Nothing OrElse CLng(lobjContract.ExpiryDate) <> plngExpiryDate) Then Continue For
                pobjScripts.Add(lobjScript)
            Next
        End Sub

    End Class

End Namespace
