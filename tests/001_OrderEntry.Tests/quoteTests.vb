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

    ' A watch with a ZALVITRO equity scrip that the masters don't hold, its row chosen and the
    ' watch's Price: no chart opens, and the watch goes on.
    <Fact>
    Public Sub ThePriceOfAScripTheMastersDontHoldOpensNoChart()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        lobjUser.Add("the watch", Function(m)
                                      Dim lintId As Integer = mwTests.MakeWatch("Equity", False)
                                      Dim lobjValues As New List(Of String) From {"1", lintId.ToString(), Constants.General.MKT_EQUITY_VALUE, Constants.General.EX_ZALVITRO_VALUE, "999", "NONE", "", "", "", "", "", "0", "0", "", ""}
                                      modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS, lobjValues.Select(Function(v, i) "p" & i).ToArray(), lobjValues.ToArray())
                                      lobjWatch = New frmMultiLegMW_1() With {.MarketWatchId = lintId, .MdiParent = m}
                                      lobjWatch.Show()
                                      lobjWatch.LoadMultiLegMW(lintId)
                                      Return True
                                  End Function)
        lobjUser.Add("the watch's row", Function(m) lobjWatch.ctlMarketWatch.GetKeys(0, 0) = "999^1^1")
        lobjUser.Add("the row chosen and the watch's Price", Function(m)
                                                                 lobjWatch.ctlMarketWatch.OnItemClicked(0, 1)
                                                                 lobjWatch.MarketWatchMenuPrice.PerformClick()
                                                                 Return True
                                                             End Function)
        lobjUser.Add("the watch still open", Function(m) lobjWatch.Visible AndAlso ProgramRun.Open(Of frmZALVITROCharts)() Is Nothing)
        lobjUser.Run()
    End Sub

End Class
