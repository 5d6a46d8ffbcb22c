Imports Xunit

''' <summary>
''' The items of a market watch that read the key of the chosen row (token^exchange^market, the
''' key its rows are joined by and the broadcast's records are matched with).
''' </summary>
Public Class quoteTests

    ' A watch with the NIFTY future 35001 of NSE derivatives, whose row follows the broadcast, its
    ' row chosen and the watch's market info: the quote (market by price) window opens on the
    ' scrip's key, and a trade of the scrip afterwards still reaches the row's last price.
    <Fact>
    Public Sub TheQuoteOfTheChosenRowOpensOnItsScripWhileTheRowFollowsTheBroadcast()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lstrQuote As String = Nothing
        lobjUser.Add("the watch", Function(m)
                                      Dim lintId As Integer = mwTests.MakeWatch("Futures")
                                      lobjWatch = New frmMultiLegMW_1() With {.MarketWatchId = lintId, .MdiParent = m}
                                      lobjWatch.Show()
                                      lobjWatch.LoadMultiLegMW(lintId)
                                      Return True
                                  End Function)
        lobjUser.Add("the watch's row", Function(m) lobjWatch.ctlMarketWatch.GetKeys(0, 0) = "35001^2^2")
        lobjUser.Add("a trade of the scrip", Function(m)
                                                 mwTests.Trade("35001", "101.00")
                                                 Return True
                                             End Function)
        lobjUser.Add("the row's last price 10100", Function(m) lobjWatch.ctlMarketWatch.GetCellData(0, 1) = "10100")
        lobjUser.Add("the row chosen and the watch's market info", Function(m)
                                                                       lobjWatch.ctlMarketWatch.OnItemClicked(0, 1)
                                                                       lobjWatch.MarketWatchMenuMarketInfo.PerformClick()
                                                                       Return True
                                                                   End Function)
        lobjUser.Add("the quote window", Function(m)
                                             Dim lobjQuote As frmMarketByPrice = ProgramRun.Open(Of frmMarketByPrice)()
                                             If lobjQuote Is Nothing Then Return False
                                             lstrQuote = lobjQuote.TokenString
                                             mwTests.Trade("35001", "105.25")
                                             Return True
                                         End Function)
        lobjUser.Add("the row's last price 10525", Function(m) lobjWatch.ctlMarketWatch.GetCellData(0, 1) = "10525")
        lobjUser.Run()
        Assert.Equal("35001^2^2", lstrQuote)
    End Sub

End Class
