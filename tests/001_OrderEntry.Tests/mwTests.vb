Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The market watch after the login: a watch made on the server with a scrip opens in the
''' multi-leg window (its WinForms grid, 027's), which asks the feed for its scrips; the stand-in
''' server's broadcast over HTTP (the program's settings) reaches the open watches through the
''' main window's broadcast handler.
''' </summary>
Public Class mwTests

    ' The requests the watch screens send: a single-leg watch showing the token and the last
    ' price of its leg, then (unless told not to) a row of one scrip (NIFTY future 35001,
    ' derivatives).
    Friend Shared Function MakeWatch(ByVal pstrName As String, Optional ByVal pblnWithRow As Boolean = True) As Integer
        Dim lstrReply As String = modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH,
            {Constants.MarketWatchBean.f_Name, Constants.MarketWatchBean.f_NoOfLegs, Constants.MarketWatchBean.f_Field4, Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS,
             Constants.MarketWatchFieldBean.f_FieldId & "0", Constants.MarketWatchFieldBean.f_LegId & "0", Constants.MarketWatchFieldBean.f_FMId & "0",
             Constants.MarketWatchFieldBean.f_FieldId & "1", Constants.MarketWatchFieldBean.f_LegId & "1", Constants.MarketWatchFieldBean.f_FMId & "1", "", ""},
            {pstrName, "1", "^2^2", "2", "1", "0", "0", "3", "0", "0", "", ""})
        Dim lintId As Integer = CInt(New RecordSplitter.RecordHelper(lstrReply).getField(1, 0))
        If Not pblnWithRow Then Return lintId
        Dim lobjValues As New List(Of String) From {"1", lintId.ToString(), "2", "2", "35001", "NIFTY", "", "FUTIDX", "", "", "", "0", "0", "", ""}
        modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS, lobjValues.Select(Function(v, i) "p" & i).ToArray(), lobjValues.ToArray())
        Return lintId
    End Function

    ' A buy and a sell of the NSE scrip (derivatives unless another market is given) at one price
    ' trade on the server, whose feed sends the scrip's touchline to the sessions that asked for it.
    Friend Shared Sub Trade(ByVal pstrToken As String, ByVal pstrPrice As String, Optional ByVal pstrMarket As String = "2")
        For Each lstrSide As String In {Constants.General.BUY, Constants.General.SELL}
            modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER,
                {Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Constants.OrderBean.f_Token, Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Market, "", ""},
                {lstrSide, "50", pstrPrice, pstrToken, "2", pstrMarket, "", ""})
        Next
    End Sub

    ' A watch opened with a scrip shows the scrip's row; a trade of that scrip changes the row's
    ' last price from the broadcast, while a trade of a scrip the watch does not hold changes
    ' nothing.
    <Fact>
    Public Sub ABroadcastOfTheWatchsScripChangesItsRow()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lstrBefore As String = Nothing, lstrAfterOther As String = Nothing, lstrAfter As String = Nothing
        Dim lintStep As Integer = 0
        Dim lobjClock As Diagnostics.Stopwatch = Nothing
        Dim lobjError As Exception = Nothing
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Try
                        Select Case lintStep
                            Case 0
                                ' As the watch list opens a multi-leg watch (frmMasters.OpenMarketWatch).
                                Dim lintId As Integer = MakeWatch("Futures")
                                lobjWatch = New frmMultiLegMW_1()
                                lobjWatch.MarketWatchId = lintId
                                lobjWatch.Text = "Futures"
                                lobjWatch.MdiParent = main
                                lobjWatch.Show()
                                lobjWatch.LoadMultiLegMW(lintId)
                                lstrBefore = lobjWatch.ctlMarketWatch.GetCellData(0, 1)
                                Trade("35002", "99.50")
                                lobjClock = Diagnostics.Stopwatch.StartNew()
                                lintStep = 1
                            Case 1
                                If lobjClock.Elapsed.TotalSeconds < 3 Then Return False
                                lstrAfterOther = lobjWatch.ctlMarketWatch.GetCellData(0, 1)
                                Trade("35001", "105.25")
                                lobjClock.Restart()
                                lintStep = 2
                            Case 2
                                lstrAfter = lobjWatch.ctlMarketWatch.GetCellData(0, 1)
                                If lstrAfter <> "10525" AndAlso Not lobjWait.Over("the row's last price 10525") Then Return False
                                ' The watch closes as the user closes it, the window that its close
                                ' opens answered as the user answers it.
                                main.BeginInvoke(New MethodInvoker(AddressOf lobjWatch.Close))
                                lintStep = 3
                            Case 3
                                Dim lobjQuestion As Form = ProgramRun.Question()
                                If lobjQuestion IsNot Nothing Then ProgramRun.Answer(lobjQuestion)
                                Return lobjWatch.IsDisposed OrElse Not lobjWatch.Visible OrElse lobjWait.Over("the watch to close")
                        End Select
                    Catch ex As Exception
                        lobjError = ex
                        Return True
                    End Try
                    Return False
                End Function)
        End Using
        Assert.Null(lobjError)
        lobjWait.Check()
        Assert.Equal(1, lobjWatch.ctlMarketWatch.MaxRow)
        Assert.Equal("35001", lobjWatch.ctlMarketWatch.GetCellData(0, 0))
        Assert.Equal("0", lstrBefore)
        Assert.Equal("0", lstrAfterOther)
        Assert.Equal("10525", lstrAfter)
    End Sub

    ' The watch closes as the user closes it, the window that its close opens answered as the user
    ' answers it; True when it has closed.
    Friend Shared Function CloseWatch(ByVal pobjMain As frmMDI, ByVal pobjWatch As Form) As Boolean
        Dim lobjQuestion As Form = ProgramRun.Question()
        If lobjQuestion IsNot Nothing Then
            ProgramRun.Answer(lobjQuestion)
        ElseIf pobjWatch.Visible AndAlso Not pobjWatch.IsDisposed AndAlso pobjWatch.Tag Is Nothing Then
            pobjWatch.Tag = "closing"
            pobjMain.BeginInvoke(New MethodInvoker(AddressOf pobjWatch.Close))
        End If
        Return pobjWatch.IsDisposed OrElse Not pobjWatch.Visible
    End Function

    ' A user with two saved watches, the second his default, logs in again: the login opens the
    ' default watch (the login's records 2 and 3) with its row, and no other.
    <Fact>
    Public Sub TheLoginOpensTheUsersDefaultWatchWithItsRows()
        Dim lintDefault As Integer
        Dim lobjOpen As List(Of frmMultiLegMW_1) = Nothing
        Dim lobjClock As Diagnostics.Stopwatch = Nothing
        Dim lobjTexts As New List(Of String)
        Dim lstrHeaderMenu As String = Nothing
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    MakeWatch("Futures")
                    lintDefault = MakeWatch("Second")
                    modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, {Constants.MarketwatchConstants.MARKETWATCHID, "", ""}, {lintDefault.ToString(), "", ""})
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    If lobjClock Is Nothing Then lobjClock = Diagnostics.Stopwatch.StartNew()
                    lobjTexts = texts
                    If lobjOpen Is Nothing Then
                        Dim lobjWatches As List(Of frmMultiLegMW_1) = Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                        If lobjWatches.Count = 0 OrElse lobjWatches(0).ctlMarketWatch.MaxRow = 0 OrElse lobjWatches(0).ctlMarketWatch.GetCellData(0, 0) = "" Then Return lobjClock.Elapsed.TotalSeconds > 60
                        lobjOpen = lobjWatches
                        lstrHeaderMenu = lobjWatches(0).mnuHeader.Text
                    End If
                    Return lobjOpen.All(Function(w) CloseWatch(main, w)) OrElse lobjClock.Elapsed.TotalSeconds > 90
                End Function)
        End Using
        Assert.True(lobjOpen IsNot Nothing, "no watch with its rows opened within a minute of the login, the windows saying: " & String.Join(" # ", lobjTexts))
        Assert.Equal(1, lobjOpen.Count)
        Assert.Equal(lintDefault, CInt(lobjOpen(0).MarketWatchId))
        Assert.Equal("Second", lobjOpen(0).Text)
        Assert.Equal(1, lobjOpen(0).ctlMarketWatch.MaxRow)
        Assert.Equal("35001", lobjOpen(0).ctlMarketWatch.GetCellData(0, 0))
        ' The user's header setting (shown, unless saved hidden) reaches the watch: its menu offers to hide it.
        Assert.Equal(frmMultiLegMW_1.HIDE_HEADER, lstrHeaderMenu)
    End Sub

    ' A watch's request with direct broadcast on, split as SendMessagesOverSocket splits it: the
    ' main feed's keys stay in the main request, the relay's (ZALVITRO equity) go to the relay's
    ' request each with its token from the downloaded masters (0 for a scrip that they don't hold,
    ' 509), and a request with none of the relay's keys leaves the relay nothing to send.
    <Fact>
    Public Sub TheRelaysRequestHoldsOnlyItsOwnKeysEachWithItsToken()
        Dim lobjUser As New ProgramRun.User(True)
        Dim lobjSplit As Func(Of String, String()) = Function(pstrMessage)
                                                         Dim lstrRelay As String = ""
                                                         Dim lblnBoltPlus, lblnOpen As Boolean
                                                         modMDI.AppendActualTokenToMessage(pstrMessage, lstrRelay, lblnBoltPlus, lblnOpen)
                                                         Return {pstrMessage, lstrRelay}
                                                     End Function
        Dim lstrOnlyMain As String() = Nothing, lstrBoth As String() = Nothing
        lobjUser.Add("the watch's requests, split", Function(m)
                                                        lstrOnlyMain = lobjSplit("OPEN|DEMO|KEY1|2|35001^2^2")
                                                        lstrBoth = lobjSplit("OPEN|DEMO|KEY1|1|500^1^1~509^1^1~35001^2^2")
                                                        Return True
                                                    End Function)
        lobjUser.Run()
        Assert.Equal({"OPEN|DEMO|KEY1|2|35001^2^2", ""}, lstrOnlyMain)
        Assert.Equal({"OPEN|DEMO|KEY1|1|35001^2^2", "OPEN|DEMO|KEY1|1|500^1^1^500~509^1^1^0"}, lstrBoth)
    End Sub

    ' The broadcast store finds a quote by a key laid out as the quote itself (exchange, market and
    ' token at their places in the message).
    <Fact>
    Public Sub TheBroadcastStoreFindsAQuoteByItsMessage()
        Dim lobjStore As New MWBroadcastMsgColl()
        Dim lstrQuote As String = "60|0915|" & Constants.General.EX_NSE_VALUE & "|1|500|0|0|100|10150"
        lobjStore.Add(lstrQuote)
        Dim larrFound As String() = Nothing
        Assert.True(lobjStore.GetBroadcastMessages(lstrQuote, larrFound))
        Assert.Single(larrFound)
    End Sub

End Class
