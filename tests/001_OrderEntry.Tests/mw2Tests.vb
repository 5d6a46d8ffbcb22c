Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The scrip bar of a multi-leg watch (F4), the market by price of a watch's scrip, and the
''' watch's own keys and right-click menu, through the program's start against the stand-in server.
''' </summary>
Public Class mw2Tests

    ' One order of 50 of the scrip 35001 on the server.
    Private Shared Sub Order(ByVal pstrSide As String, ByVal pstrPrice As String)
        modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER,
            {Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Constants.OrderBean.f_Token, Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Market, "", ""},
            {pstrSide, "50", pstrPrice, "35001", "2", "2", "", ""})
    End Sub

    ' The rows of the watch as the server keeps them.
    Private Shared Function ServerRows(ByVal pintWatchId As Long) As String
        Return New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH,
            {"USERID", "MARKETWATCHID", "", ""}, {"DEMO", pintWatchId.ToString(), "", ""})).getField(0, 2)
    End Function

    ' The watch opens as the watch list opens it, in the main window.
    Friend Shared Function OpenWatch(ByVal pobjMain As frmMDI, ByVal pintId As Integer) As frmMultiLegMW_1
        Dim lobjWatch As New frmMultiLegMW_1() With {.MarketWatchId = pintId, .Text = "Futures", .MdiParent = pobjMain}
        lobjWatch.Show()
        lobjWatch.LoadMultiLegMW(pintId)
        Return lobjWatch
    End Function

    ' The scrip bar's row: the user picks the exchange, the market and the contract (instrument,
    ' symbol, its first expiry) and presses Enter in the bar.
    Private Shared Sub ChooseInBar(ByVal pobjMain As frmMDI, ByVal pstrSymbol As String)
        Dim lobjRow As ScriptAddControl = modMDI.gfrmScripAdd.ctlScriptAdd.Controls.OfType(Of ScriptAddControl)().First()
        lobjRow.cboExchange.Text = Constants.General.EX_NSE
        lobjRow.cboMarket.Text = Constants.General.MKT_DERIVATIVE
        lobjRow.ctlContractSelector.InstrumentName = "FUTSTK"
        lobjRow.ctlContractSelector.Symbol = pstrSymbol
        lobjRow.ctlContractSelector.ExpiryDate = lobjRow.ctlContractSelector.ExpiryDates.FirstOrDefault()
        lobjRow.ctlContractSelector.OptionType = "XX"
        pobjMain.BeginInvoke(New MethodInvoker(Sub() GetType(frmScripAdd).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(modMDI.gfrmScripAdd, {New Message(), Keys.Enter})))
    End Sub

    ' F4 in a watch opens its scrip bar; a contract of the masters chosen there is added to the
    ' watch on the server and in the window, whose new row follows the next trade; a symbol the
    ' masters don't hold is refused by the bar's own check, with its message, and reaches
    ' neither.
    <Fact>
    Public Sub TheScripBarAddsAContractOfTheMastersToTheWatchAndRefusesOneTheyDontHold()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjSeen As New List(Of String)
        Dim lstrRefusal As String = Nothing
        Dim lintStep As Integer = 0
        Dim lobjClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        modMDI.gfrmScripAdd = Nothing
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjQuestion As Form = ProgramRun.Question()
                    Select Case lintStep
                        Case 0
                            lobjWatch = OpenWatch(main, mwTests.MakeWatch("Futures", False))
                            lintStep = 1
                            GetType(frmMultiLegMW_1).GetMethod("frmMultileg_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjWatch, {lobjWatch, New KeyEventArgs(Keys.F4)})
                            ChooseInBar(main, "ACME")
                        Case 1
                            If (lobjWatch.ctlMarketWatch.MaxRow = 0 OrElse lobjWatch.ctlMarketWatch.GetCellData(0, 0) = "") AndAlso lobjClock.Elapsed.TotalSeconds < 60 Then Return False
                            lobjSeen.Add("row " & lobjWatch.ctlMarketWatch.GetCellData(0, 0) & ", server rows " & ServerRows(lobjWatch.MarketWatchId))
                            mwTests.Trade("35001", "105.25")
                            lobjClock.Restart()
                            lintStep = 2
                        Case 2
                            If lobjWatch.ctlMarketWatch.GetCellData(0, 1) <> "10525" AndAlso lobjClock.Elapsed.TotalSeconds < 60 Then Return False
                            lobjSeen.Add("last " & lobjWatch.ctlMarketWatch.GetCellData(0, 1))
                            ChooseInBar(main, "ZENITH")
                            lobjClock.Restart()
                            lintStep = 3
                        Case 3
                            If lobjQuestion Is Nothing AndAlso lobjClock.Elapsed.TotalSeconds < 60 Then Return False
                            If lobjQuestion IsNot Nothing Then
                                lstrRefusal = String.Join(" ", ProgramRun.Texts(lobjQuestion))
                                ProgramRun.Answer(lobjQuestion)
                            End If
                            lobjSeen.Add("rows " & lobjWatch.ctlMarketWatch.MaxRow & ", server rows " & ServerRows(lobjWatch.MarketWatchId))
                            lintStep = 4
                        Case 4
                            Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjClock.Elapsed.TotalSeconds > 90
                    End Select
                    Return False
                End Function)
        End Using
        Assert.Equal({"row 35001, server rows 1", "last 10525", "rows 1, server rows 1"}, lobjSeen)
        Assert.Contains("Please select a valid contract.", lstrRefusal)
    End Sub

    ' A buy at 100 and a sell at 101 of the watch's scrip rest on the server; the market depth of
    ' the scrip chosen in the watch (the ribbon's market by price) shows them as its best bid and
    ' offer, and a buy that takes the offer empties the sell side.
    <Fact>
    Public Sub TheMarketByPriceOfTheChosenScripShowsTheBestBidAndOfferAndFollowsTheNextTrade()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjSeen As New List(Of String)
        Dim lintStep As Integer = 0
        Dim lobjClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' The best level of each side as the window shows it: quantity and price.
        Dim lobjBest = Function(pobjDepth As MarketDepthControl) If(pobjDepth.Items.Count = 0, "", pobjDepth.Items(0).SubItems(1).Text & " @ " & pobjDepth.Items(0).SubItems(2).Text)
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjDepth As frmMarketByPrice = modMDI.gfrmMarketByPrice
                    Select Case lintStep
                        Case 0
                            Order(Constants.General.BUY, "100")
                            Order(Constants.General.SELL, "101")
                            lobjWatch = OpenWatch(main, mwTests.MakeWatch("Futures"))
                            lintStep = 1
                            ' The user clicks the scrip's row.
                            lobjWatch.ctlMarketWatch.OnItemClicked(0, 0)
                            main.mntMBP_Click()
                        Case 1
                            If (lobjDepth Is Nothing OrElse Not lobjDepth.Visible OrElse lobjBest(lobjDepth.ctlSellDepth) <> "50 @ 101.00") AndAlso lobjClock.Elapsed.TotalSeconds < 60 Then Return False
                            lobjSeen.Add(lobjDepth.Tag & ": " & lobjBest(lobjDepth.ctlBuyDepth) & " / " & lobjBest(lobjDepth.ctlSellDepth))
                            Order(Constants.General.BUY, "101")
                            lobjClock.Restart()
                            lintStep = 2
                        Case 2
                            If lobjBest(lobjDepth.ctlSellDepth) <> "0 @ 0.00" AndAlso lobjClock.Elapsed.TotalSeconds < 60 Then Return False
                            lobjSeen.Add(lobjBest(lobjDepth.ctlBuyDepth) & " / " & lobjBest(lobjDepth.ctlSellDepth))
                            lobjDepth.Close()
                            lintStep = 3
                        Case 3
                            Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjClock.Elapsed.TotalSeconds > 90
                    End Select
                    Return False
                End Function)
        End Using
        Assert.Equal({"35001^2^2: 50 @ 100.00 / 50 @ 101.00", "50 @ 100.00 / 0 @ 0.00"}, lobjSeen)
    End Sub

    ' The user clicks the watch's row: the row is chosen and the grid takes the focus.
    Private Shared Function ChooseRow(ByVal pobjMain As frmMDI) As frmMultiLegMW_1
        Dim lobjWatch As frmMultiLegMW_1 = OpenWatch(pobjMain, mwTests.MakeWatch("Futures"))
        lobjWatch.Activate()
        lobjWatch.ctlMarketWatch.OnItemClicked(0, 0)
        lobjWatch.ctlMarketWatch.Focus()
        Return lobjWatch
    End Function

    ' The watch's keys pressed in its grid reach the watch: Delete asks, and Yes removes the
    ' chosen row from the window and from the watch the server keeps; Escape closes the watch,
    ' whose close opens the watch maintenance window on it.
    <Fact>
    Public Sub DeleteAndEscapePressedInTheGridRemoveTheChosenRowAndCloseTheWatch()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lstrBefore As String = Nothing
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("the row chosen and Delete pressed", Function(m)
                                                               lobjWatch = ChooseRow(m)
                                                               lstrBefore = ServerRows(lobjWatch.MarketWatchId)
                                                               ProgramRun.PressKey(lobjWatch.ctlMarketWatch, Keys.Delete)
                                                               Return True
                                                           End Function)
        lobjUser.Add("the row gone from the window and the server", Function(m) lobjWatch.ctlMarketWatch.MaxRow = 0 AndAlso ServerRows(lobjWatch.MarketWatchId) = "0")
        lobjUser.Add("Escape pressed", Function(m)
                                           ProgramRun.PressKey(lobjWatch.ctlMarketWatch, Keys.Escape)
                                           Return True
                                       End Function)
        lobjUser.Add("the watch closed", Function(m) lobjWatch.IsDisposed OrElse Not lobjWatch.Visible)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Equal("1", lstrBefore)
        ' The question (Mono's message box, whose text no label holds) was asked once; then the
        ' maintenance window showed the watch's name, with no message over it.
        Assert.Equal(2, lobjMessages.Count)
        Assert.Contains("Futures", lobjMessages(1))
    End Sub

    ' A watch closed opens its maintenance window on it; a new name typed there and saved is the
    ' name of the watch that the server keeps, whose legs stay as they were.
    <Fact>
    Public Sub ANameSavedInTheWatchsMaintenanceWindowIsTheServers()
        Dim lobjWindow As frmMaintainArbritrageMarketWatch = Nothing
        Dim lobjSaved As RecordSplitter.RecordHelper = Nothing
        Dim lobjMessages As New List(Of String)
        Dim lintId As Integer
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjBox As Form = ProgramRun.Question()
                    If lintId = 0 Then
                        lintId = mwTests.MakeWatch("Futures")
                        Dim lobjWatch As frmMultiLegMW_1 = OpenWatch(main, lintId)
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjWatch.Close))
                    ElseIf lobjWindow Is Nothing AndAlso TypeOf lobjBox Is frmMaintainArbritrageMarketWatch Then
                        lobjWindow = CType(lobjBox, frmMaintainArbritrageMarketWatch)
                        lobjWindow.txtMWName.Text = "Spreads"
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjWindow.cmdSave.PerformClick))
                    ElseIf lobjBox IsNot Nothing AndAlso lobjBox IsNot lobjWindow Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ProgramRun.Answer(lobjBox)
                    ElseIf lobjWindow IsNot Nothing AndAlso Not lobjWindow.Visible Then
                        lobjSaved = New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH,
                            {"USERID", "MARKETWATCHID", "", ""}, {"DEMO", lintId.ToString(), "", ""}))
                        Return True
                    End If
                    Return lobjWait.Over("the maintenance window to save and close")
                End Function)
        End Using
        Assert.Contains("Market watch saved", Assert.Single(lobjMessages))
        lobjWait.Check()
        ' The watch's row: its name, its legs (name^exchange^market) and their number.
        Assert.Equal({"Spreads", "^2^2", "1"}, {lobjSaved.getField(1, 2), lobjSaved.getField(1, 12), lobjSaved.getField(1, 16)})
    End Sub

    ' A watch deleted on the server meanwhile (as from another login) and then closed: the
    ' maintenance window that its close opens shows the server's refusal (the user, who waits for
    ' it half a minute, then closes the window).
    <Fact>
    Public Sub AWatchGoneFromTheServerOpensItsMaintenanceWindowWithTheServersRefusal()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjClock As Diagnostics.Stopwatch = Nothing
        Dim lblnOpened As Boolean
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("the watch deleted on the server and closed", Function(m)
                                                                        lobjWatch = OpenWatch(m, mwTests.MakeWatch("Futures"))
                                                                        ProgramRun.Post(Constants.MarketwatchConstants.URL_DELETE_MARKET_WATCH, Constants.MarketWatchBean.f_Id, lobjWatch.MarketWatchId.ToString())
                                                                        m.BeginInvoke(New MethodInvoker(AddressOf lobjWatch.Close))
                                                                        lobjClock = Diagnostics.Stopwatch.StartNew()
                                                                        Return True
                                                                    End Function)
        lobjUser.Add("the maintenance window answered", Function(m)
                                                            Dim lobjWindow As frmMaintainArbritrageMarketWatch = ProgramRun.Open(Of frmMaintainArbritrageMarketWatch)()
                                                            lblnOpened = lblnOpened OrElse lobjWindow IsNot Nothing OrElse lobjUser.Messages.Count > 0
                                                            If lobjWindow IsNot Nothing AndAlso lobjClock.Elapsed.TotalSeconds > 30 Then lobjWindow.Close()
                                                            Return lblnOpened AndAlso lobjWindow Is Nothing
                                                        End Function)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(lobjMessages, Function(t) t.Contains("No market watch " & lobjWatch.MarketWatchId))
    End Sub

    ' The menu's Buy on the chosen row opens order entry, where an order typed is accepted with
    ' the server's number.
    <Fact>
    Public Sub TheMenusBuyOpensOrderEntryWhereATypedOrderIsAccepted()
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("the menu's Buy on the chosen row", Function(m)
                                                              Dim lobjWatch As frmMultiLegMW_1 = ChooseRow(m)
                                                              lobjWatch.MarketWatchMenu.Show(lobjWatch.ctlMarketWatch, 10, 30)
                                                              lobjWatch.MarketWatchMenuBuy.PerformClick()
                                                              Return True
                                                          End Function)
        lobjUser.Add("the order typed", oentryTests.CashOrder("ACME", "20", "76"))
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(Constants.General.BUY & " 20 @ 76 : 1001", lobjMessages(0))
    End Sub

    ' The menu's add from a file, the user's file (the dialog offers the watch's setting of it) of
    ' two NSE equity scrips of the masters (exchange, market, token a line), adds both as rows of
    ' the watch on the server and in the window, and a row follows the next trade of its scrip; a
    ' file with a line that the masters don't hold shows the routine's not-found message and adds
    ' nothing.
    <Fact>
    Public Sub TheMenusAddFromAFileAddsTheFilesScripsOfTheMastersToTheWatch()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjSeen As New List(Of String)
        Dim lobjUser As New ProgramRun.User(True)
        My.Settings.MWAddScripts_File_Path = IO.Path.GetTempFileName()
        Dim lobjAddFromFile As Func(Of String, Func(Of frmMDI, Boolean)) =
            Function(pstrLines) Function(m)
                                    IO.File.WriteAllText(My.Settings.MWAddScripts_File_Path, pstrLines)
                                    m.BeginInvoke(New MethodInvoker(AddressOf lobjWatch.mntAddScripsFromFile.PerformClick))
                                    Return True
                                End Function
        lobjUser.Add("the watch", Function(m)
                                      lobjWatch = OpenWatch(m, mwTests.MakeWatch("Equity", False))
                                      Return True
                                  End Function)
        lobjUser.Add("the menu's add from a file", lobjAddFromFile("NSE,EQUITY,501" & vbCrLf & "NSE,EQUITY,502" & vbCrLf))
        lobjUser.Add("the rows of the file's scrips", Function(m) lobjWatch.ctlMarketWatch.MaxRow = 2)
        lobjUser.Add("a trade of ACORN", Function(m)
                                             lobjSeen.Add(lobjWatch.ctlMarketWatch.GetCellData(0, 0) & " " & lobjWatch.ctlMarketWatch.GetCellData(1, 0) & ", server rows " & ServerRows(lobjWatch.MarketWatchId))
                                             mwTests.Trade("501", "42.50", Constants.General.MKT_EQUITY_VALUE)
                                             Return True
                                         End Function)
        lobjUser.Add("ACORN's last price", Function(m) lobjWatch.ctlMarketWatch.GetCellData(0, 1) = "4250")
        lobjUser.Add("a file with a scrip the masters don't hold", lobjAddFromFile("NSE,EQUITY,999" & vbCrLf))
        lobjUser.WaitForMessage(3)
        lobjUser.Add("the watch as it was", Function(m)
                                                lobjSeen.Add("rows " & lobjWatch.ctlMarketWatch.MaxRow & ", server rows " & ServerRows(lobjWatch.MarketWatchId))
                                                Return True
                                            End Function)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        IO.File.Delete(My.Settings.MWAddScripts_File_Path)
        Assert.Equal({"501 502, server rows 2", "rows 2, server rows 2"}, lobjSeen)
        ' The two file dialogs, then the message.
        Assert.Equal(3, lobjMessages.Count)
        Assert.Contains(frmMultiLegMW_1.Language.SearchConstants.CONTRACT_NOT_FOUND, lobjMessages(2))
    End Sub

End Class
