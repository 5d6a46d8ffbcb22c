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

    ' Watches saved on the server in a login before (the next login's list reads them), the first
    ' the user's default; their ids.
    Private Shared Function SaveWatches(ByVal ParamArray pstrNames() As String) As List(Of Integer)
        Dim lobjIds As New List(Of Integer)
        ProgramRun.LogIn("DEMO", "demo123", False,
            Function(main, texts)
                lobjIds.AddRange(pstrNames.Select(Function(n) mwTests.MakeWatch(n, False)))
                modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, {Constants.MarketwatchConstants.MARKETWATCHID, "", ""}, {lobjIds(0).ToString(), "", ""})
                Return True
            End Function)
        Return lobjIds
    End Function

    ' The watch list opened as the ribbon opens it, the named watch chosen in it (Nothing: none).
    Private Shared Function OpenList(ByVal pobjMain As frmMDI, Optional ByVal pstrWatch As String = Nothing) As frmListMarketWatch
        ProgramRun.Menu("mntMarketWatch_Click")(pobjMain)
        Dim lobjList As frmListMarketWatch = ProgramRun.Open(Of frmListMarketWatch)()
        If pstrWatch IsNot Nothing Then lobjList.cmbMarketWatch.SelectedItem = lobjList.cmbMarketWatch.Items.Cast(Of Object)().First(Function(i) i.ToString() = pstrWatch)
        Return lobjList
    End Function

    Private Shared Function Listed(ByVal pobjList As frmListMarketWatch) As String
        Return String.Join(",", pobjList.cmbMarketWatch.Items.Cast(Of Object)())
    End Function

    ' Delete asks first: No keeps the watch; Yes removes it on the server and from the list, and,
    ' the user's default, as the default (the server's answer to that shows before the list's own
    ' message).
    <Fact>
    Public Sub DeleteAnsweredYesRemovesTheWatchOnTheServerAndFromTheListAndNoKeepsIt()
        Dim lobjList As frmListMarketWatch = Nothing
        Dim lobjMessages As New List(Of String)
        Dim lobjListed As New List(Of String)
        Dim lobjIds As List(Of Integer) = Nothing
        Dim lobjLoaded As New List(Of String)
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            lobjIds = SaveWatches("Futures", "Spreads")
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjBox As Form = ProgramRun.Question()
                    Dim lobjOpened As frmMultiLegMW_1 = ProgramRun.Open(Of frmMultiLegMW_1)()
                    If lobjOpened IsNot Nothing AndAlso lobjList Is Nothing Then
                        ' The default watch that the login opened is closed first.
                        mwTests.CloseWatch(main, lobjOpened)
                    ElseIf lobjBox IsNot Nothing Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ' The first question answered No (its first button), the second Yes.
                        If lobjMessages.Count = 2 Then
                            ProgramRun.Buttons(lobjBox).First(Function(b) b.Text = "&Yes").PerformClick()
                        Else
                            ProgramRun.Answer(lobjBox)
                        End If
                    ElseIf lobjList Is Nothing OrElse lobjMessages.Count = 1 AndAlso lobjListed.Count = 0 Then
                        If lobjList IsNot Nothing Then lobjListed.Add(Listed(lobjList))
                        lobjList = OpenList(main, If(lobjList Is Nothing, "Spreads", "Futures"))
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjList.cmdDelete.PerformClick))
                    ElseIf lobjMessages.Count = 4 Then
                        lobjListed.Add(Listed(lobjList))
                        lobjLoaded.AddRange(lobjIds.Select(Function(i) ProgramRun.Post(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, "USERID", "DEMO", "MARKETWATCHID", i.ToString()).Split("|"c)(0)))
                        Return True
                    End If
                    Return lobjWait.Over("the deletes, the messages: " & String.Join(" / ", lobjMessages))
                End Function)
        End Using
        lobjWait.Check()
        Assert.Equal({"Futures,Spreads", "Spreads"}, lobjListed)
        Assert.Contains("Default market watch saved", lobjMessages(2))
        Assert.Contains(frmListMarketWatch.ProjectConstants.MARKETWATCH_SUCCESSFULLY_DELETED, lobjMessages(3))
        ' The server's answer to a load of each: Futures is gone, Spreads stays.
        Assert.Equal({"1", "0"}, lobjLoaded)
    End Sub

    ' Set Default ticked on a watch and saved shows the server's answer, and the next login opens
    ' that watch.
    <Fact>
    Public Sub AWatchSavedAsTheDefaultIsTheOneTheNextLoginOpens()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjMessages As New List(Of String)
        Dim lobjOpened As New List(Of String)
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            SaveWatches("Futures", "Spreads")
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjBox As Form = ProgramRun.Question()
                    If lobjWatch Is Nothing Then lobjWatch = ProgramRun.Open(Of frmMultiLegMW_1)()
                    If lobjMessages.Count = 1 Then
                        ' The watch that the login opened is closed, as the user ends.
                        Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjWait.Over("the watch to close")
                    ElseIf lobjBox IsNot Nothing Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ProgramRun.Answer(lobjBox)
                    ElseIf ProgramRun.Open(Of frmListMarketWatch)() Is Nothing Then
                        Dim lobjList As frmListMarketWatch = OpenList(main, "Spreads")
                        lobjList.chkSetDefault.Checked = True
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjList.btnSaveDefaultMW.PerformClick))
                    End If
                    Return lobjWait.Over("the default's message")
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjWatches As List(Of frmMultiLegMW_1) = Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                    If lobjOpened.Count = 0 Then lobjOpened = lobjWatches.Select(Function(w) w.Text).ToList()
                    Return lobjWatches.All(Function(w) mwTests.CloseWatch(main, w)) AndAlso lobjOpened.Count > 0 OrElse lobjWait.Over("the login's watch")
                End Function)
        End Using
        lobjWait.Check()
        Assert.Contains("Default market watch saved", Assert.Single(lobjMessages))
        Assert.Equal("Spreads", Assert.Single(lobjOpened))
    End Sub

    ' Edit opens the maintenance window on the chosen watch; a new name and one more field saved
    ' there are the list's name of it, and its open window (the one the login opened) shows the
    ' new column.
    <Fact>
    Public Sub AnEditedWatchIsListedUnderItsNewNameAndItsOpenWindowShowsTheNewColumn()
        Dim lobjWindow As frmMaintainArbritrageMarketWatch = Nothing
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjMessages As New List(Of String)
        Dim lstrListed As String = Nothing
        Dim lobjColumns As List(Of String) = Nothing
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            SaveWatches("Futures")
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjBox As Form = ProgramRun.Question()
                    If lobjWatch Is Nothing Then
                        lobjWatch = ProgramRun.Open(Of frmMultiLegMW_1)()
                        If lobjWatch IsNot Nothing Then main.BeginInvoke(New MethodInvoker(AddressOf OpenList(main, "Futures").cmdEdit.PerformClick))
                    ElseIf lobjWindow Is Nothing AndAlso TypeOf lobjBox Is frmMaintainArbritrageMarketWatch Then
                        lobjWindow = CType(lobjBox, frmMaintainArbritrageMarketWatch)
                        lobjWindow.txtMWName.Text = "Spreads"
                        lobjWindow.plnListView.Controls.OfType(Of ListView)().Single().Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "Volume").Checked = True
                        main.BeginInvoke(New MethodInvoker(AddressOf lobjWindow.cmdSave.PerformClick))
                    ElseIf lstrListed IsNot Nothing Then
                        Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjWait.Over("the watch to close")
                    ElseIf lobjBox IsNot Nothing AndAlso lobjBox IsNot lobjWindow Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ProgramRun.Answer(lobjBox)
                    ElseIf lobjWindow IsNot Nothing AndAlso Not lobjWindow.Visible Then
                        lobjColumns = lobjWatch.ctlMarketWatch.MW_Columns_Array.Select(Function(c) c.Name).ToList()
                        lstrListed = Listed(OpenList(main))
                    End If
                    Return lobjWait.Over("the edit, the messages: " & String.Join(" / ", lobjMessages))
                End Function)
        End Using
        lobjWait.Check()
        Assert.Contains("Market watch saved", Assert.Single(lobjMessages))
        Assert.Equal("Spreads", lstrListed)
        Assert.Contains("Volume", lobjColumns)
    End Sub

    ' A watch's file as the watch's export (frmNewMW's ExportMarketWatch) writes it: the watch (its
    ' user, name, segment, format, legs, type, admin, fields 1 to 4, the fourth its leg as
    ' name^exchange^market, row state, number of columns), its columns (field, leg, formula,
    ' position, four empty fields, row state: the token and the last price) and its row of NSE's
    ' equity scrip 501.
    Private Shared Function ExportedWatch(ByVal pstrName As String) As String
        Dim lstrFile As String = IO.Path.GetTempFileName()
        Dim lobjWatch As XElement =
            <MarketWatch>
                <MWUSID>1001</MWUSID><MWName><%= pstrName %></MWName><MWSegmentId>1</MWSegmentId><MWFormat>0</MWFormat><MWNoOfLegs>1</MWNoOfLegs>
                <MWType>1</MWType><MWAdmin>N</MWAdmin><MWFIELD1/><MWFIELD2/><MWFIELD3/><MWFIELD4>^2^1</MWFIELD4><MWROWSTATE/>
                <numberofmarketwatchfields>2</numberofmarketwatchfields>
                <MarketFields>
                    <%= From f In {1, 3} Select <MarketField><MWFFieldId><%= f %></MWFFieldId><MWFLegId>0</MWFLegId><MWFFMId>0</MWFFMId>
                                                    <MWFPosition><%= If(f = 1, 1, 2) %></MWFPosition><MWFFIELD1/><MWFFIELD2/><MWFFIELD3/><MWFFIELD4/><MWFROWSTATE/></MarketField> %>
                </MarketFields>
                <MarketWatchTokens>
                    <MarketWatchToken><MWTMWID>1</MWTMWID><MWTSegmentId>1</MWTSegmentId><MWTEXID>2</MWTEXID><MWTToken>501</MWTToken><SCSymbol/><SCSeries/>
                        <NCNInstrumentName/><NCNExpiryDate/><NCNStrikePrice/><NCNOptionType/><MWTRowNo>0</MWTRowNo></MarketWatchToken>
                </MarketWatchTokens>
            </MarketWatch>
        lobjWatch.Save(lstrFile)
        Return lstrFile
    End Function

    ' The watch list opened as the ribbon opens it and its Import pressed; the file is typed into
    ' the file dialog's name box and opened, as the user picks it.
    Private Shared Function Import(ByVal pstrFile As String) As Func(Of frmMDI, Boolean)
        Dim lblnPressed As Boolean
        Return Function(main)
                   Dim lobjDialog As Form = ProgramRun.Question()
                   If Not lblnPressed Then
                       ProgramRun.Menu("mntMarketWatch_Click")(main)
                       main.BeginInvoke(New MethodInvoker(AddressOf ProgramRun.Open(Of frmListMarketWatch)().btnImportMw.PerformClick))
                       lblnPressed = True
                   ElseIf lobjDialog IsNot Nothing AndAlso lobjDialog.GetType().DeclaringType Is GetType(System.Windows.Forms.CommonDialog) Then
                       lobjDialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = pstrFile
                       main.BeginInvoke(New MethodInvoker(AddressOf CType(lobjDialog.AcceptButton, Button).PerformClick))
                       Return True
                   End If
                   Return False
               End Function
    End Function

    ' The watch that opens with its row: its name, columns and first cell, then it is closed.
    Private Shared Function Opened(ByVal pobjSeen As List(Of String)) As Func(Of frmMDI, Boolean)
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Return Function(main)
                   If lobjWatch IsNot Nothing Then Return mwTests.CloseWatch(main, lobjWatch)
                   lobjWatch = ProgramRun.Open(Of frmMultiLegMW_1)()
                   If lobjWatch Is Nothing OrElse lobjWatch.ctlMarketWatch.MaxRow <> 1 Then lobjWatch = Nothing : Return False
                   pobjSeen.Add(lobjWatch.Text & ": " & String.Join(" ", lobjWatch.ctlMarketWatch.MW_Columns_Array.Select(Function(c) c.Name)) & ", " & lobjWatch.ctlMarketWatch.GetCellData(0, 0))
                   Return False
               End Function
    End Function

    ' A file as the watch's export writes it, imported from the watch list, becomes the user's watch
    ' on the server: it opens with the file's columns and the row of its scrip, and the watch list
    ' lists it.
    <Fact>
    Public Sub AnImportedWatchFileOpensAsAWatchWithItsColumnsAndRowsAndIsListed()
        Dim lstrFile As String = ExportedWatch("Imported")
        Dim lobjTexts As New List(Of String), lobjSeen As New List(Of String)
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts, Import(lstrFile), Opened(lobjSeen),
                Function(main)
                    ProgramRun.Menu("mntMarketWatch_Click")(main)
                    Dim lobjList As frmListMarketWatch = ProgramRun.Open(Of frmListMarketWatch)()
                    lobjSeen.Add(String.Join(",", lobjList.cmbMarketWatch.Items.Cast(Of Object)()))
                    lobjList.Close()
                    Return True
                End Function))
        End Using
        IO.File.Delete(lstrFile)
        lobjWait.Check()
        Assert.Equal({"Imported: Token LTP, 501", "Imported"}, lobjSeen)
    End Sub

    ' A file whose watch's name the user has already: the import asks whether to rename it, and Yes
    ' saves and opens it under the name with a suffix. A file that isn't XML shows the import's error.
    <Fact>
    Public Sub AnImportedNameThatTheUserHasIsRenamedOnYesAndAFileThatIsNotXmlIsRefused()
        Dim lstrFile As String = ExportedWatch("Equity"), lstrText As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(lstrText, "NSE,EQUITY,501" & vbCrLf)
        Dim lobjTexts As New List(Of String), lobjSeen As New List(Of String)
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts, Import(lstrText), Function(main) lobjTexts.Count = 1,
                Function(main) mwTests.MakeWatch("Equity", False) > 0, Import(lstrFile), Opened(lobjSeen)))
        End Using
        IO.File.Delete(lstrFile) : IO.File.Delete(lstrText)
        lobjWait.Check()
        Assert.Equal(frmListMarketWatch.ProjectConstants.ERROR_WHILE_IMPORTING_MW, lobjTexts(0))
        Assert.Contains(frmListMarketWatch.ProjectConstants.MARKETWATCH_ALREADY_EXIST_O_RRENAME, lobjTexts(1))
        Assert.Matches("^Equity" & frmListMarketWatch.ProjectConstants.DASH & "[0-9]+: Token LTP, 501$", lobjSeen.Single())
    End Sub

    ' The Option Chain tab: Open with no symbol chosen shows the tab's own message; the user then
    ' chooses NSE (its derivative market comes first), ACME, which has a call and a put in the
    ' masters, and their expiry, and Open hands those two options to the temporary watch, not the
    ' future of the same expiry.
    <Fact>
    Public Sub TheOptionChainHandsOnTheSymbolsOptions()
        Dim lobjList As frmListMarketWatch = Nothing
        Dim lstrSeen As String = Nothing
        Dim lobjUser As New ProgramRun.User(True)
        Dim lobjOpen As Func(Of frmMDI, Boolean) = Function(m)
                                                       m.BeginInvoke(New MethodInvoker(AddressOf lobjList.btnOpenOptionChainMW.PerformClick))
                                                       Return True
                                                   End Function
        lobjUser.Add("the watch list's option chain", Function(m)
                                                          ProgramRun.Menu("mntMarketWatch_Click")(m)
                                                          lobjList = ProgramRun.Open(Of frmListMarketWatch)()
                                                          lobjList.tbMarketwatch.SelectedTab = lobjList.tbOptionChain
                                                          Return True
                                                      End Function)
        lobjUser.Add("Open with no symbol", lobjOpen)
        lobjUser.WaitForMessage(1)
        lobjUser.Add("NSE, ACME and its expiry", Function(m)
                                                     lobjList.cboOExchange.SelectedItem = "NSE"
                                                     lobjList.cboOSymbol.SelectedItem = "ACME"
                                                     lobjList.cboOExpiry.SelectedItem = "28Jan2027"
                                                     Return True
                                                 End Function)
        lobjUser.Add("Open", lobjOpen)
        lobjUser.Add("the scrips handed on", Function(m)
                                                 lstrSeen = HandedOn(lobjList)
                                                 Return lstrSeen <> "open"
                                             End Function)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(frmListMarketWatch.ProjectConstants.STR_INDUSTRY_NOT_SELECTED, Assert.Single(lobjMessages))
        Assert.Equal("35002 35003", lstrSeen)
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
    ''' that the list hands on (else "open").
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
                                              lstrScrips = HandedOn(lobjList)
                                              Return True
                                          End Function)
        Return String.Join(" / ", lobjUser.Run().Select(Function(t) t.Trim())) & "|" & lstrScrips
    End Function

    ''' <summary>
    ''' The tokens of the scrips that the list hands to its temporary watch (NewTemporaryMW), read
    ''' once the list has closed; "open" while it is open.
    ''' </summary>
    Private Shared Function HandedOn(ByVal pobjList As frmListMarketWatch) As String
        If pobjList.Visible Then Return "open"
        Dim lobjScrips As Utilities.ScriptCollection = CType(GetType(frmListMarketWatch).GetField("objSearchListCollection", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(pobjList), Utilities.ScriptCollection)
        Return String.Join(" ", lobjScrips.Cast(Of Utilities.IScript)().Select(Function(s) s.Token))
    End Function

End Class
