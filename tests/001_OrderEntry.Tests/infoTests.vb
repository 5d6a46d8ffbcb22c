Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The market information jobs of the main window (statistics, alerts), each run from the handler
''' the ribbon calls, against the stand-in trading server; then the rules the alerts rest on.
''' </summary>
Public Class infoTests

    ''' <summary>Calls the main window's handler of a menu item, as the ribbon does.</summary>
    Private Shared Sub Menu(ByVal pobjMain As frmMDI, ByVal pstrHandler As String)
        GetType(frmMDI).GetMethod(pstrHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, Type.EmptyTypes, Nothing).Invoke(pobjMain, Nothing)
    End Sub

    ''' <summary>
    ''' Another session of the stand-in sells and buys the quantity of NSE equity token at each
    ''' price in turn, so that the scrip trades there.
    ''' </summary>
    Private Shared Sub Trade(ByVal pintPort As Integer, ByVal pstrToken As String, ByVal pintQuantity As Integer, ParamArray ByVal parrPrices() As String)
        Using lobjClient As New WebClient()
            Dim Post As Func(Of String, String, String) = Function(pstrServlet, pstrFields)
                                                             lobjClient.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                                                             Return lobjClient.UploadString("http://127.0.0.1:" & pintPort & "/" & pstrServlet, pstrFields)
                                                         End Function
            Dim lstrKey As String = Post("UrlLogin", "a=&b=DEMO&c=demo123&d=tx123").Split("~"c)(1).Split("|"c)(1)
            For Each lstrPrice As String In parrPrices
                For Each lstrSide As String In {Constants.General.SELL, Constants.General.BUY}
                    Post(Constants.OrderConstants.URL_ADD_ORDER, String.Join("&", Constants.OrderBean.f_BuySellIndicator & "=" & lstrSide, Constants.OrderBean.f_Volume & "=" & pintQuantity,
                         Constants.OrderBean.f_Price & "=" & lstrPrice, Constants.OrderBean.f_Token & "=" & pstrToken, Constants.OrderBean.f_Exchange & "=" & Constants.General.EX_NSE,
                         Constants.OrderBean.f_Market & "=" & Constants.General.MKT_EQUITY_VALUE, "key=" & lstrKey))
                Next
            Next
        End Using
    End Sub

    ''' <summary>A control of the window by its name.</summary>
    Private Shared Function Control(Of T)(ByVal pobjForm As Form, ByVal pstrName As String) As T
        Return CType(pobjForm.GetType().GetProperty(pstrName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(pobjForm), T)
    End Function

    ' Three scrips trade up 10 % (20 shares), down 5 % (60) and up 3 % (40) from their first trade.
    ' Each scanner of the menu, asked for NSE equity (Find), lists the scrips it finds in its order:
    ' the top gainers those that rose, the top losers those that fell, the most active by volume
    ' and by value all of them.
    <Theory>
    <InlineData("mnuTopGainers_Click", GetType(frmListTopGainers), "% CHANGE", "500 10.00|502 3.00")>
    <InlineData("TopLosersToolStripMenuItemClick", GetType(frmListTopLosers), "% CHANGE", "501 -5.00")>
    <InlineData("mostActiveByVolumeToolStripMenuItem_Click", GetType(frmListMostActiveByVolume), "VOLUME", "501 60|502 40|500 20")>
    <InlineData("mnuMostActiveByValue_Click", GetType(frmListMostActiveByValue), "VALUE", "501 5850.00|502 4060.00|500 2100.00")>
    Public Sub AScannerListsTheScripsItFindsInItsOrder(ByVal pstrHandler As String, ByVal pobjWindow As Type, ByVal pstrColumn As String, ByVal pstrExpected As String)
        Using lobjSetup As New ProgramRun.StandInSetup()
            Trade(lobjSetup.Port, "500", 10, "100", "110")
            Trade(lobjSetup.Port, "501", 30, "100", "95")
            Trade(lobjSetup.Port, "502", 20, "100", "103")
            Dim lobjRows As New List(Of String)
            Dim lblnOpened, lblnFound As Boolean
            Dim lobjWait As New ProgramRun.Wait()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    If Not lblnOpened Then Menu(pobjMain, pstrHandler) : lblnOpened = True
                    Dim lobjForm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType() Is pobjWindow)
                    If lobjForm Is Nothing Then Return lobjWait.Over("the window " & pobjWindow.Name)
                    Dim lobjList As InheritedList.InheritedVirtualListfast = Control(Of InheritedList.InheritedVirtualListfast)(lobjForm, "ctlInheritedList")
                    If Not lblnFound Then
                        lblnFound = True
                        Dim lobjExchange As ComboBox = Control(Of ComboBox)(lobjForm, "cboExchange"), lobjMarket As ComboBox = Control(Of ComboBox)(lobjForm, "cboMarket")
                        lobjExchange.SelectedIndex = lobjExchange.FindStringExact(Constants.General.EX_NSE)
                        lobjMarket.SelectedIndex = lobjMarket.FindStringExact(Constants.General.MKT_EQUITY)
                        Control(Of Button)(lobjForm, "btnFind").PerformClick()
                        Return False
                    End If
                    If lobjList.GetItemCountNew() = 0 AndAlso Not lobjWait.Over("the rows that Find lists in " & pobjWindow.Name) Then Return False
                    Dim lintToken As Integer = lobjList.GetColumnIndex("TOKEN"), lintValue As Integer = lobjList.GetColumnIndex(pstrColumn)
                    For lintRow As Integer = 0 To lobjList.GetItemCountNew() - 1
                        lobjRows.Add(lobjList.GetItemAtNew(lintRow, lintToken) & " " & lobjList.GetItemAtNew(lintRow, lintValue))
                    Next
                    Return True
                End Function)
            lobjWait.Check()
            Assert.Equal(pstrExpected, String.Join("|", lobjRows))
        End Using
    End Sub

    ' The login writes the session (its login and masters) beside the program for the chart
    ' program, which reads it back.
    <Fact>
    Public Sub TheLoginWritesTheSessionForTheChartProgram()
        Dim lstrFile As String = Application.StartupPath & CHART_EXE_BO_FILE_NAME
        Using lobjSetup As New ProgramRun.StandInSetup()
            Try
                File.Delete(lstrFile)
                ProgramRun.LogIn("DEMO", "demo123", False)
                Using lobjStream As New FileStream(lstrFile, FileMode.Open)
                    Dim lobjSession As Utilities.BusinessLogic = CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(lobjStream), Utilities.BusinessLogic)
                    Assert.Equal(1001L, CLng(lobjSession.LoginDetails.UserId))
                    Assert.Equal("DEMO", lobjSession.LoginDetails.UserLoginId)
                End Using
            Finally
                File.Delete(lstrFile)
            End Try
        End Using
    End Sub

    ' The user's alert (the last price of NSE equity token 500 at or above 101) stands in the
    ' user's alerts database that the login opens; the alert details of the menu list it, and it
    ' leaves the list when deleted.
    <Fact>
    Public Sub TheAlertDetailsListTheUsersAlerts()
        Using lobjSetup As New ProgramRun.StandInSetup()
            Dim lstrFolder As String = Path.Combine(Application.StartupPath, "1001")
            Directory.CreateDirectory(lstrFolder)
            File.Copy(Path.Combine(Application.StartupPath, "DATABASE_USER_ALERTS.db"), Path.Combine(lstrFolder, "DATABASE_USER_ALERTS.db"), True)
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & Path.Combine(lstrFolder, "DATABASE_USER_ALERTS.db") & ";New=False")
                lobjConnection.Open()
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "INSERT INTO UserAlert VALUES (7, 1001, 2, 1, '500', '-1', '-1', 'ACME', '', 1, 0, '" & DateTime.Now.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss") & "', 'breakout');" &
                    "INSERT INTO UserAlertDetail (UADUAID, UADPRICETYPE, UADTYPE, UADVALUETYPE, UADVALUE, UADCOUNT) VALUES (7, 1, 1, 1, 1010000, 0)"
                lobjCommand.ExecuteNonQuery()
            End Using
            Dim lobjRows As New List(Of String)
            Dim lintLeft As Integer = -1
            ' The run starts as the program's process does: without the alerts controller and
            ' database an earlier run's login opened.
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
            gobjUserAlertController = Nothing : gobjUserAlertConnection = Nothing
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    Menu(pobjMain, "mntUserAlertDetails_Click")
                    Dim lobjList As frmListUserAlerts = Application.OpenForms.OfType(Of frmListUserAlerts)().First()
                    For Each lobjItem As ListViewItem In lobjList.lvwAlerts.Items
                        lobjRows.Add(String.Join("|", lobjItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)))
                    Next
                    ' The alert window's delete takes it out of the database and the list.
                    frmListUserAlerts.DeleteAlert("7")
                    lintLeft = lobjList.lvwAlerts.Items.Count
                    lobjList.cmdClose.PerformClick()
                    Return True
                End Function)
            Assert.Equal(1, lobjRows.Count)
            Assert.StartsWith("7|", lobjRows(0))
            Assert.Contains("|500|ACME|", lobjRows(0))
            Assert.Equal(0, lintLeft)
        End Using
    End Sub

    ' A last price alert (at or above 101, twice at most, 60 seconds apart) hits when the market
    ' picture of its scrip crosses the price, not below it, not for another scrip, and not again
    ' within its interval.
    <Fact>
    Public Sub APriceAlertHitsWhenItsScripCrossesThePriceOncePerInterval()
        Dim lobjAlert As New UserAlert With {.AlertId = 7, .ExchangeId = 2, .MarketId = 1, .Token = 500, .Count = 2, .Interval = 60, .Symbol = "ACME"}
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.AlertID = 7, .PriceType = Constants.UserAlertDetailBean.PRICETYPE_LTP_VALUE,
                                       .Type = Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE, .ValueType = 1, .Value = 1010000})
        Dim lobjThread As New UserAlertThread(lobjAlert)
        Dim lobjHits As New List(Of String)
        AddHandler lobjThread.AlertHit, Sub(pstrId, pstrPriceType, pstrType, pstrValueType, pstrValue, pstrValueHit, pstrCount, pstrTimes, pstrLast, pstrRemarks, pstrKey, pstrSymbol) lobjHits.Add(pstrValueHit & "/" & pstrTimes)
        Dim lstrKey As String = lobjAlert.ToString()
        Dim Picture As Func(Of String, String, String) = Function(pstrToken, pstrLast) "60|10:00:00|2|1|" & pstrToken & "|" & pstrToken & "|" & pstrToken & "|10|" & pstrLast & "|+|0|0|10"
        lobjThread.CheckValues(lstrKey, Picture("500", "100.95"))
        lobjThread.CheckValues("60#2#1#501", Picture("501", "150.00"))
        Assert.Empty(lobjHits)
        lobjThread.CheckValues(lstrKey, Picture("500", "101.00"))
        lobjThread.CheckValues(lstrKey, Picture("500", "102.50"))
        Assert.Equal({"1010000/1"}, lobjHits)
        Assert.Equal(1, lobjAlert.UserAlertDetails(0).NoOfTimesHit)
    End Sub

    ' An index change alert (at or above 10 per cent) takes the change against the previous close,
    ' the index less its change: 100 on an index of 1200 is 9.09 per cent and doesn't hit, 100 on
    ' 1100 is 10 per cent and hits.
    <Fact>
    Public Sub AnIndexChangePercentAlertTakesTheChangeAgainstThePreviousClose()
        Dim lobjAlert As New UserAlert With {.AlertId = 9, .Token = 1, .Count = 1, .Interval = 60, .Symbol = "INDEX"}
        lobjAlert.UserAlertDetails.Add(New UserAlertDetails With {.AlertID = 9, .PriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE,
                                       .Type = Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE, .ValueType = 1, .Value = 100000})
        Dim lobjThread As New UserAlertThread(lobjAlert)
        Dim lobjHits As New List(Of String)
        AddHandler lobjThread.AlertHit, Sub(pstrId, pstrPriceType, pstrType, pstrValueType, pstrValue, pstrValueHit, pstrCount, pstrTimes, pstrLast, pstrRemarks, pstrKey, pstrSymbol) lobjHits.Add(pstrValueHit)
        lobjThread.CheckValues(lobjAlert.ToString(), "69|1|1200|100")
        Assert.Empty(lobjHits)
        lobjThread.CheckValues(lobjAlert.ToString(), "69|1|1100|100")
        Assert.Equal({"100000"}, lobjHits)
    End Sub

End Class
