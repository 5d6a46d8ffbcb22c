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

    ' The Option Chain tab: Open with no symbol chosen shows the tab's own message; the user then
    ' chooses NSE (its derivative market comes first), ACME, which has a call and a put in the
    ' masters, and their expiry, and Open shows a temporary watch named after the symbol and the
    ' expiry whose rows are those two options (token^exchange^market), not the future of the same
    ' expiry.
    <Fact>
    Public Sub TheOptionChainOpensATemporaryWatchOfTheSymbolsOptions()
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
        lobjUser.Add("the temporary watch", Function(m)
                                                Dim lobjWatch As frmMultiLegMW_1 = ProgramRun.Open(Of frmMultiLegMW_1)()
                                                If lobjWatch Is Nothing OrElse lobjWatch.ctlMarketWatch.MaxRow = 0 Then Return False
                                                lstrSeen = lobjWatch.Text & ": " & lobjWatch.ctlMarketWatch.GetKeys(-1, -1)
                                                Return True
                                            End Function)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(frmListMarketWatch.ProjectConstants.STR_INDUSTRY_NOT_SELECTED, Assert.Single(lobjMessages))
        Assert.Equal(frmListMarketWatch.ProjectConstants.HDR_OPTION_CHAIN & "ACME" & frmListMarketWatch.ProjectConstants.HDR_EXPIRY & "28Jan2027: 35002^2^2,35003^2^2", lstrSeen)
    End Sub

End Class
