Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The user's price alerts fired from the broadcast: the login's alerts controller subscribes the
''' market picture of each alert's scrip, and the feed's pictures reach it through the main window's
''' broadcast handler, against the stand-in trading server.
''' </summary>
Public Class alertfeedTests

    ''' <summary>The times the alert's detail has hit, as the user's alerts database records them.</summary>
    Private Shared Function TimesHit(ByVal pstrDatabase As String) As Long
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & pstrDatabase & ";New=False")
            lobjConnection.Open()
            Dim lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = "SELECT UADCOUNT FROM UserAlertDetail WHERE UADUAID = 8"
            Return CLng(lobjCommand.ExecuteScalar())
        End Using
    End Function

    ' A buy and a sell of NSE equity token 500 at one price trade on the server.
    Private Shared Sub Trade(ByVal pstrPrice As String)
        For Each lstrSide As String In {Constants.General.BUY, Constants.General.SELL}
            modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER,
                {Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, Constants.OrderBean.f_Token, Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Market, "", ""},
                {lstrSide, "10", pstrPrice, "500", Constants.General.EX_NSE_VALUE.ToString(), Constants.General.MKT_EQUITY_VALUE.ToString(), "", ""})
        Next
    End Sub

    ' The user's alert on the last price of NSE equity token 500 at or above 101 stands in the
    ' user's alerts database. A trade at 100 leaves it unhit; a trade at 101.50 hits it, and the
    ' hit is recorded in the database.
    <Fact>
    Public Sub APriceAlertFiresWhenATradeCrossesItsPrice()
        Using lobjSetup As New ProgramRun.StandInSetup()
            Dim lstrFolder As String = Path.Combine(Application.StartupPath, "1001")
            Dim lstrDatabase As String = Path.Combine(lstrFolder, "DATABASE_USER_ALERTS.db")
            Directory.CreateDirectory(lstrFolder)
            File.Copy(Path.Combine(Application.StartupPath, "DATABASE_USER_ALERTS.db"), lstrDatabase, True)
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrDatabase & ";New=False")
                lobjConnection.Open()
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "INSERT INTO UserAlert VALUES (8, 1001, 2, 1, '500', '-1', '-1', 'ACME', '', 1, 0, '" & DateTime.Now.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss") & "', 'breakout');" &
                    "INSERT INTO UserAlertDetail (UADUAID, UADPRICETYPE, UADTYPE, UADVALUETYPE, UADVALUE, UADCOUNT) VALUES (8, 1, 1, 1, 1010000, 0)"
                lobjCommand.ExecuteNonQuery()
            End Using
            ' The run starts as the program's process does: without the alerts controller and
            ' database an earlier run's login opened.
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
            gobjUserAlertController = Nothing : gobjUserAlertConnection = Nothing
            Dim lintBefore As Long = -1, lintAfter As Long = -1
            Dim lintStep As Integer = 0
            Dim lobjClock As Diagnostics.Stopwatch = Nothing
            Dim lobjWait As New ProgramRun.Wait()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Select Case lintStep
                        Case 0
                            Trade("100.00")
                            lobjClock = Diagnostics.Stopwatch.StartNew()
                            lintStep = 1
                        Case 1
                            If lobjClock.Elapsed.TotalSeconds < 3 Then Return False
                            lintBefore = TimesHit(lstrDatabase)
                            Trade("101.50")
                            lobjClock.Restart()
                            lintStep = 2
                        Case 2
                            lintAfter = TimesHit(lstrDatabase)
                            Return lintAfter > 0 OrElse lobjWait.Over("the alert's hit in the user's alerts database")
                    End Select
                    Return False
                End Function)
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
            lobjWait.Check()
            Assert.Equal(0L, lintBefore)
            Assert.Equal(1L, lintAfter)
        End Using
    End Sub

    ' An NSE equity alert that is also an arbitrage alert (with its ZALVITRO token 600) is checked
    ' on the other exchange's pictures too; once the user deletes it, neither exchange's pictures
    ' reach it.
    <Fact>
    Public Sub ADeletedArbitrageAlertIsNoLongerCheckedOnTheOtherExchange()
        Using lobjSetup As New ProgramRun.StandInSetup()
            Dim lstrFolder As String = Path.Combine(Application.StartupPath, "1001")
            Dim lstrDatabase As String = Path.Combine(lstrFolder, "DATABASE_USER_ALERTS.db")
            Directory.CreateDirectory(lstrFolder)
            File.Copy(Path.Combine(Application.StartupPath, "DATABASE_USER_ALERTS.db"), lstrDatabase, True)
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrDatabase & ";New=False")
                lobjConnection.Open()
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "INSERT INTO UserAlert VALUES (8, 1001, 2, 1, '500', '500', '600', 'ACME', '', 1, 0, '" & DateTime.Now.AddDays(1).ToString("yyyy-MM-dd HH:mm:ss") & "', 'arbitrage');" &
                    "INSERT INTO UserAlertDetail (UADUAID, UADPRICETYPE, UADTYPE, UADVALUETYPE, UADVALUE, UADCOUNT) VALUES (8, 1, 1, 1, 1010000, 0)"
                lobjCommand.ExecuteNonQuery()
            End Using
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
            gobjUserAlertController = Nothing : gobjUserAlertConnection = Nothing
            Dim lobjMap As FieldInfo = GetType(UserAlertsController).GetField("mhtMessagesFromMBP_Securities", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim lintBefore As Integer = -1, lintAfter As Integer = -1
            Dim lobjWait As New ProgramRun.Wait()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    If gobjUserAlertController Is Nothing Then Return lobjWait.Over("the user's alerts controller")
                    lintBefore = CType(lobjMap.GetValue(gobjUserAlertController), Hashtable).Count
                    frmListUserAlerts.DeleteAlert("8")
                    lintAfter = CType(lobjMap.GetValue(gobjUserAlertController), Hashtable).Count
                    Return True
                End Function)
            If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
            lobjWait.Check()
            Assert.Equal(1, lintBefore)
            Assert.Equal(0, lintAfter)
        End Using
    End Sub

End Class
