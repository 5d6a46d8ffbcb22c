Imports System.Collections

Imports Infrastructure

Namespace UtilitiesHelper

    <Serializable()> _
    Friend Class MySymbols
        Private mobjSymbols As Hashtable

        Public Sub New()
            mobjSymbols = New Hashtable
        End Sub

        'Adds the list of symbols to the internal hash table. 
        'The outer hash table key is the Exchange Id. Its value is another hash table (mhshtMarkets)
        'The inner hash table contains the list of Market Ids as keys and the symbols as values
        Public Sub Add(ByVal pstrSymbols() As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            Dim mhshtMarkets As Hashtable = CType(mobjSymbols(pintExchangeId), Hashtable)
            If mhshtMarkets Is Nothing Then
                mhshtMarkets = New Hashtable
                mobjSymbols.Add(pintExchangeId, mhshtMarkets)
            End If
            ' Adding the same exchange and market again replaces the earlier symbol list rather
            ' than appending to it.
            Dim mstrSyms() As String = CType(mhshtMarkets(pintMarketId), String())
            If mstrSyms Is Nothing Then
                mhshtMarkets.Add(pintMarketId, pstrSymbols)
            Else
                mhshtMarkets(pintMarketId) = pstrSymbols
            End If
        End Sub

        'Returns the list of symbols when the MarketId matches.
        'If MarketId is -1 then returns the symbol (irrespective of Market) if and only if the Exchange has a single symbol.
        Public Function GetSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim mstrSymbols() As String = Nothing
            ' The Hashtable indexer yields Nothing for a missing key, so an unknown exchange goes
            ' straight to the return.
            Dim mhshtMarkets As Hashtable = CType(mobjSymbols(pintExchangeId), Hashtable)

            If mhshtMarkets IsNot Nothing Then
                ' Any id of zero or below, not only -1, takes the single-market path.
                If pintMarketId > 0 Then
                    mstrSymbols = CType(mhshtMarkets(pintMarketId), String())
                Else
                    If mhshtMarkets.Count = 1 Then
                        ' With exactly one entry this loop runs once and picks up that sole
                        ' market's symbols.
                        For Each mintMarketIdInHT As Integer In mhshtMarkets.Keys
                            mstrSymbols = CType(mhshtMarkets(mintMarketIdInHT), String())
                        Next mintMarketIdInHT
                    ElseIf mhshtMarkets.Count > 1 Then
                        Logger.WriteLog(" MySymbols.GetSymbols() : MarketId is Zero. Multiple Symbols exists for this Exchange : " & CStr(pintExchangeId))
                    ElseIf mhshtMarkets.Count = 0 Then
                        Logger.WriteLog(" MySymbols.GetSymbols() : Zero Symbols for this Exchange : " & CStr(pintExchangeId))
                    End If
                End If
            End If
            ' Nothing is returned for an unknown exchange or market, or when no market id is given
            ' and several markets exist.
            Return mstrSymbols

        End Function

    End Class

End Namespace
