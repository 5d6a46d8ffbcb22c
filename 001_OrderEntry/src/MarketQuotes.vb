''' <summary>
''' The latest quote of a scrip as the broadcast keeps it (BroadcastMasterMemory, rates in paise):
''' best ask and bid with their quantities, last and close price. A scrip with no quote gives 0.
''' </summary>
Public Class MarketQuotes

    Public Shared ReadOnly Instance As New MarketQuotes

    ''' <summary>
    ''' Looks the token up in the broadcast's scrip table, narrowed to Integer by CInt; an absent
    ''' token leaves the result Nothing.
    ''' </summary>
    Private Shared Function Quote(ByVal plngToken As Long) As BroadcastReceiver.ScripDetails
        Dim lobjQuote As BroadcastReceiver.ScripDetails = Nothing
        BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.TryGetValue(CInt(plngToken), lobjQuote)
        Return lobjQuote
    End Function

    ''' <summary>
    ''' Reads the first entry of Det, the best level. A missing quote, Det array or first entry
    ''' gives a new BestFive, so callers never see Nothing.
    ''' </summary>
    Private Shared Function Best(ByVal plngToken As Long) As BroadcastReceiver.BestFive
        Dim lobjQuote As BroadcastReceiver.ScripDetails = Quote(plngToken)
        If lobjQuote Is Nothing OrElse lobjQuote.Det Is Nothing OrElse lobjQuote.Det(0) Is Nothing Then Return New BroadcastReceiver.BestFive()
        Return lobjQuote.Det(0)
    End Function

    ''' <summary>
    ''' Rates are held in paise, so 12345 in SellRate_l gives 123.45. The exchange and market ids
    ''' are not read; the token alone picks the quote.
    ''' </summary>
    Public Function GetAskPriceFromHash(ByVal plngToken As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Return Best(plngToken).SellRate_l / 100
    End Function

    Public Function GetBidPriceFromHash(ByVal plngToken As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Return Best(plngToken).BuyRate_l / 100
    End Function

    ''' <summary>
    ''' Quantities come back as held, with no division.
    ''' </summary>
    Public Function GetAskQtyFromHash(ByVal plngToken As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Return Best(plngToken).SellQty_l
    End Function

    Public Function GetBidQtyFromHash(ByVal plngToken As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Return Best(plngToken).BuyQty_l
    End Function

    ''' <summary>
    ''' No quote gives 0; otherwise the last trade rate is divided by 100, as with the best rates.
    ''' </summary>
    Public Function GetLTPFromHash(ByVal plngToken As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Dim lobjQuote As BroadcastReceiver.ScripDetails = Quote(plngToken)
        Return If(lobjQuote Is Nothing, 0, lobjQuote.LastTradeRate_l / 100)
    End Function

    Public Function GetClosePriceFromHash(ByVal plngToken As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Double
        Dim lobjQuote As BroadcastReceiver.ScripDetails = Quote(plngToken)
        Return If(lobjQuote Is Nothing, 0, lobjQuote.CloseRate_l / 100)
    End Function

End Class
