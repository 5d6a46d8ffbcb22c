Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The watch list (frmListMarketWatch), opened as the ribbon opens it (the main window's
''' mntMarketWatch_Click), and its buttons, through the program's start against the stand-in server.
''' </summary>
Public Class mwlistTests

    ' The watch list (opened as the ribbon opens it) makes a new watch with its New: the
    ' maintenance window refuses a Save without a name with its own check; with a name and one
    ' field checked besides the default ones the watch is saved on the server (the question whether
    ' to open it now answered No), the watch list lists it, and it opens from there with those columns.
    <Fact>
    Public Sub ANewWatchSavedFromTheWatchListOpensFromItWithItsColumns()
        Dim lobjWindow As frmMaintainArbritrageMarketWatch = Nothing
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjMessages As New List(Of String)
        Dim lstrListed As String = Nothing
        Dim lobjColumns As IEnumerable(Of String) = Nothing
        Dim lintStep As Integer
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjBox As Form = ProgramRun.Question()
                    If lobjBox IsNot Nothing AndAlso lobjBox IsNot lobjWindow AndAlso lintStep <> 1 Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ProgramRun.Answer(lobjBox)
                    ElseIf lintStep = 0 OrElse (lintStep = 3 AndAlso Not lobjWindow.Visible) Then
                        ProgramRun.Menu("mntMarketWatch_Click")(main)
                        Dim lobjList As frmListMarketWatch = ProgramRun.Open(Of frmListMarketWatch)()
                        lstrListed = String.Join(",", lobjList.cmbMarketWatch.Items.Cast(Of Object)())
                        main.BeginInvoke(New MethodInvoker(AddressOf If(lintStep = 0, lobjList.cmdNew, lobjList.cmdOpen).PerformClick))
                        lintStep += 1
                    ElseIf lintStep = 1 AndAlso lobjBox IsNot Nothing Then
                        lobjWindow = CType(lobjBox, frmMaintainArbritrageMarketWatch)
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjWindow.cmdSave.PerformClick))
                        lintStep = 2
                    ElseIf lintStep = 2 AndAlso lobjBox IsNot Nothing AndAlso lobjMessages.Count = 1 Then
                        lobjWindow.txtMWName.Text = "Spreads"
                        lobjWindow.plnListView.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "Volume").Checked = True
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjWindow.cmdSave.PerformClick))
                        lintStep = 3
                    ElseIf lintStep = 4 AndAlso lobjWatch Is Nothing Then
                        lobjWatch = ProgramRun.Open(Of frmMultiLegMW_1)()
                    ElseIf lintStep = 4 Then
                        lobjColumns = lobjWatch.ctlMarketWatch.MW_Columns_Array.Select(Function(c) c.Name).ToList()
                        Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjWait.Over("the watch to close")
                    End If
                    Return lobjWait.Over("step " & lintStep & ", the messages: " & String.Join(" / ", lobjMessages))
                End Function)
        End Using
        lobjWait.Check()
        Assert.Contains("Market watch name cannot be blank", lobjMessages(0))
        Assert.Contains("Market watch saved", lobjMessages(1))
        Assert.Equal("Spreads", lstrListed)
        Assert.Equal({"LTP", "Bid Qty", "Bid", "Ask Qty", "Ask", "Volume"}, lobjColumns)
    End Sub

    ' The predefined lists (the watch list's Predefined tab, the exchange NSE and the market Equity
    ' chosen): the list's button asks the server and hands the scrips of the reply that the masters
    ' hold to a temporary watch (NewTemporaryMW), and the watch list closes. The temporary watch is
    ' not made: its template query in the user's database is a hidden text (a.fn). So the tests read
    ' the scrips that the list hands on.

    ' Top Gainers lists the scrips whose last trade is above their first; before any trade the list
    ' is empty and the window says so with its own message, and stays open.
    <Fact>
    Public Sub TopGainersHandsOnTheGainingScripsAndAnEmptyListSaysSo()
        Assert.Equal("|501", Predefined("btnTopGainers", "501", "100", "501", "110", "502", "100", "502", "90"))
        Assert.Equal("Market Watch List " & frmListMarketWatch.ProjectConstants.MESSAGE_NO_STOCKS_TO_DISPLAY & "|open", Predefined("btnTopGainers"))
    End Sub

    ' My Stocks lists the scrips that the user has traded.
    <Fact>
    Public Sub MyStocksHandsOnTheUsersTradedScrips()
        Assert.Equal("|501 502", Predefined("btnMyStocks", "501", "100", "502", "100"))
    End Sub

    ' The most active lists give the traded scrips in their own order: ACORN traded once at a high
    ' price, the other scrip twice at a low one.
    <Theory>
    <InlineData("btnActiveByVol", "|502 501")>
    <InlineData("btnActiveByVal", "|501 502")>
    Public Sub AMostActiveListHandsOnItsScripsInItsOrder(ByVal pstrButton As String, ByVal pstrExpected As String)
        Assert.Equal(pstrExpected, Predefined(pstrButton, "501", "1000", "502", "100", "502", "100"))
    End Sub

    ''' <summary>
    ''' Runs the program with the masters: the trades given (token, price) are made, then the
    ''' watch list is opened as the ribbon opens it, its predefined tab chosen with NSE and Equity,
    ''' and the list's button clicked. Returns the messages shown, "|", and the tokens of the scrips
    ''' that the list hands to its temporary watch once it has closed (else "open").
    ''' </summary>
    Private Shared Function Predefined(ByVal pstrButton As String, ByVal ParamArray parrTrades() As String) As String
        Dim lobjUser As New ProgramRun.User(True)
        Dim lobjList As frmListMarketWatch = Nothing
        lobjUser.Add("the trades and the list's button", Function(main)
                                                             For lintTrade As Integer = 0 To parrTrades.Length - 1 Step 2
                                                                 mwTests.Trade(parrTrades(lintTrade), parrTrades(lintTrade + 1), Constants.General.MKT_EQUITY_VALUE)
                                                             Next
                                                             ProgramRun.Menu("mntMarketWatch_Click")(main)
                                                             lobjList = ProgramRun.Open(Of frmListMarketWatch)()
                                                             lobjList.tbMarketwatch.SelectedTab = lobjList.tapPredefine
                                                             lobjList.cboExchange.SelectedIndex = lobjList.cboExchange.FindStringExact(Constants.General.EX_NSE)
                                                             lobjList.cboMarket.SelectedIndex = lobjList.cboMarket.FindStringExact(Constants.General.MKT_EQUITY)
                                                             main.BeginInvoke(New MethodInvoker(AddressOf CType(lobjList.tapPredefine.Controls(pstrButton), Button).PerformClick))
                                                             Return True
                                                         End Function)
        Dim lstrScrips As String = Nothing
        lobjUser.Add("the list's answer", Function(m)
                                              If lobjUser.Messages.Count = 0 AndAlso lobjList.Visible Then Return False
                                              Dim lobjScrips As Utilities.ScriptCollection = CType(GetType(frmListMarketWatch).GetField("objSearchListCollection", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjList), Utilities.ScriptCollection)
                                              lstrScrips = If(lobjList.Visible, "open", String.Join(" ", lobjScrips.Cast(Of Utilities.IScript)().Select(Function(s) s.Token)))
                                              Return True
                                          End Function)
        Return String.Join(" / ", lobjUser.Run().Select(Function(t) t.Trim())) & "|" & lstrScrips
    End Function

End Class
