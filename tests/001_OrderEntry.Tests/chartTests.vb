Imports Xunit

''' <summary>
''' The chart of the main window, reached as the ribbon reaches it, against the stand-in trading
''' server: the chart window of the scrip chosen in the active market watch.
''' </summary>
Public Class chartTests

    ' A watch with the ACME futures contract chosen (its row's key 35001^2^2), and the ribbon's chart:
    ' the chart window opens on the contract's key as the chart reads it (token^exchange^market), and
    ' its browser is sent to the chart address on the session's server, with the contract's symbol
    ' and, last, its token.
    <Fact>
    Public Sub TheChartOpensOnTheScripChosenInTheWatch()
        Dim lobjUser As New ProgramRun.User(True)
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lstrChartKey As String = Nothing, lstrAddress As String = Nothing, lstrServer As String = Nothing
        lobjUser.Add("the watch", Function(m)
                                      lobjWatch = ProgramRun.OpenWatch(m, "2", "35001", "ACME")
                                      Return True
                                  End Function)
        lobjUser.Add("the watch's row to carry the contract", Function(m) lobjWatch.ctlMarketWatch.GetCurrentKey().StartsWith("35001"))
        lobjUser.Add("the ribbon's chart", ProgramRun.Menu("mntCharts_Click"))
        lobjUser.Add("the chart window's address", Function(m)
                                                       Dim lobjChart As frmChart = ProgramRun.Open(Of frmChart)()
                                                       If lobjChart Is Nothing OrElse lobjChart.ctlWebBrowser.LocationURL = "" Then Return False
                                                       lstrChartKey = lobjChart.Key
                                                       lstrAddress = lobjChart.ctlWebBrowser.LocationURL
                                                       lstrServer = HTTPRequestHelper.HTTPHelper.ServerCurrent
                                                       Return True
                                                   End Function)
        lobjUser.Run()
        Assert.Equal("35001^2^2", lstrChartKey)
        Assert.Contains(lstrServer, lstrAddress)
        Assert.Contains("ACME", lstrAddress)
        Assert.EndsWith("35001", lstrAddress)
    End Sub

End Class
