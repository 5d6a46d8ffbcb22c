Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The special order screens, summaries and logs of the main window, run from the logged-in
''' program against the stand-in trading server: each job is reached through the handler that the
''' ribbon's menu event calls, and its window is filled and its buttons pressed as the user does.
''' </summary>
Public Class specialTests

    ''' <summary>
    ''' A job as steps, each tried on the program's thread after a tick (outside the timer, whose
    ''' tick does not come again while it runs) until it returns True. A message that opens over
    ''' the program meanwhile is read (its texts go to the texts of the run) and answered Yes or OK.
    ''' </summary>
    Private Shared Function Steps(ByVal ParamArray pobjSteps() As Func(Of frmMDI, Boolean)) As Func(Of frmMDI, List(Of String), Boolean)
        Dim lintStep As Integer = 0
        Dim lblnBusy As Boolean
        Return Function(main, texts)
                   Dim lobjModal As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
                   If lobjModal IsNot Nothing Then
                       texts.Add(String.Join(" ", ProgramRun.Texts(lobjModal)))
                       Dim lobjButtons As List(Of Button) = ProgramRun.Buttons(lobjModal).ToList()
                       Dim lobjAnswer As Button = lobjButtons.FirstOrDefault(Function(b) b.Text = "&Yes" OrElse b.Text = "&OK")
                       If lobjAnswer Is Nothing Then lobjModal.Close() Else lobjAnswer.PerformClick()
                       Return False
                   End If
                   If lblnBusy Then Return False
                   If lintStep >= pobjSteps.Length Then Return True
                   lblnBusy = True
                   main.BeginInvoke(New System.Action(Sub()
                                                   Try
                                                       If pobjSteps(lintStep)(main) Then lintStep += 1
                                                   Finally
                                                       lblnBusy = False
                                                   End Try
                                               End Sub))
                   Return False
               End Function
    End Function

    ' Bulk upload: two orders typed into the sheet are sent in one upload; the server places both
    ' and its answer, shown to the user, names its order numbers.
    <Fact>
    Public Sub ABulkUploadPlacesEveryOrderOfTheSheet()
        Using New ProgramRun.StandInSetup()
            Dim lobjTexts As List(Of String) = ProgramRun.LogIn("DEMO", "demo123", False, Steps(
                ProgramRun.Menu("mntUploadBulkOrder_Click"),
                Function(main)
                    Dim lobjSheet As frmUploadBulkOrders = ProgramRun.Open(Of frmUploadBulkOrders)()
                    If lobjSheet Is Nothing Then Return False
                    lobjSheet.grdOrders.Rows.Add("NSE", "1", "22", "ACC", "BUY", "10", "100.50", "DEMO")
                    lobjSheet.grdOrders.Rows.Add("NSE", "1", "22", "ACC", "SELL", "4", "100.50", "DEMO")
                    lobjSheet.btnUpload.PerformClick()
                    Return True
                End Function))
            Assert.Contains(lobjTexts, Function(t) t.Contains("2 orders placed: 1001, 1002"))
            Assert.Contains("6|4", ProgramRun.Post(Constants.OrderConstants.URL_LIST_ORDER).Split("~"c).Select(Function(r) String.Join("|", r.Split("|"c).Skip(9).Take(2))))
        End Using
    End Sub

    ''' <summary>
    ''' A last step that waits, a minute at most, until the windows of the given types are all open.
    ''' </summary>
    Private Shared Function AllOpen(ByVal pobjWait As ProgramRun.Wait, ByVal ParamArray pobjTypes() As Type) As Func(Of frmMDI, Boolean)
        Return Function(main)
                   Dim lblnOpen As Boolean = pobjTypes.All(Function(t) Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Visible AndAlso t.IsInstanceOfType(f)))
                   Return lblnOpen OrElse pobjWait.Over("the open windows " & String.Join(", ", pobjTypes.Select(Function(t) t.Name)))
               End Function
    End Function

    ' OFS: the bid window left with Cancel opens again from the menu (the main window kept the
    ' closed window and only looked for it among the open ones).
    <Fact>
    Public Sub TheOFSWindowOpensAgainAfterItWasCancelled()
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, Steps(
                ProgramRun.Menu("OFS_Clicked"),
                Function(main)
                    Dim lobjBid As frmOFS = ProgramRun.Open(Of frmOFS)()
                    If lobjBid Is Nothing Then Return False
                    lobjBid.btnCancel.PerformClick()
                    Return True
                End Function,
                Function(main) ProgramRun.Open(Of frmOFS)() Is Nothing,
                ProgramRun.Menu("OFS_Clicked"),
                AllOpen(lobjWait, GetType(frmOFS))))
        End Using
        lobjWait.Check()
    End Sub

    ' The browser windows of the group (ELRANIX stocks, SLB market data) open from their menu
    ' items: their designers read the browser's saved state from the window's resources.
    <Fact>
    Public Sub TheBrowserWindowsOpenFromTheirMenuItems()
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, Steps(
                ProgramRun.Menu("ELRANIXStocksToolStripMenuItem_Click"),
                ProgramRun.Menu("mnuMySLBMktData_Click"),
                AllOpen(lobjWait, GetType(frmELRANIXStocks), GetType(frmSLBMarketData))))
        End Using
        lobjWait.Check()
    End Sub

    ' The activity log (and the message log, which opens it) lists what happened to the user's
    ' orders as the server tells it: the entry of a buy and of a crossing sell, then their trade.
    <Fact>
    Public Sub TheActivityLogListsTheEntriesAndTradesOfTheOrders()
        Dim lobjRows As New List(Of String)
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, Steps(
                Function(main)
                    ProgramRun.Post(Constants.OrderConstants.URL_UPLOAD_BULK_ORDERS, Constants.OrderConstants.PARAMBULKORDERMODE, Constants.OrderConstants.PARAMBULKORDERMODEUPLOAD,
                         Constants.OrderConstants.PARAMBULKORDERFILEDATA, "NSE,1,22,ACC,BUY,10,100" & vbLf & "NSE,1,22,ACC,SELL,4,99")
                    Return True
                End Function,
                ProgramRun.Menu("mntMessageLog_click"),
                Function(main)
                    Dim lobjLog As frmListActivityLog = ProgramRun.Open(Of frmListActivityLog)()
                    If lobjLog Is Nothing OrElse lobjLog.ctlList.Items.Count = 0 Then Return False
                    For Each lobjItem As ListViewItem In lobjLog.ctlList.Items
                        lobjRows.Add(String.Join("|", lobjItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)))
                    Next
                    Return True
                End Function))
        End Using
        Assert.Equal({"1001|ENTRY|BUY|10|100.00", "1001|TRADE|BUY|4|100.00", "1002|ENTRY|SELL|4|99.00", "1002|TRADE|SELL|4|100.00"},
                     lobjRows.Select(Function(r) String.Join("|", r.Split("|"c).Where(Function(f, i) i = 0 OrElse i = 2 OrElse i >= 6))).OrderBy(Function(r) r))
    End Sub

End Class
