Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The order windows besides the floating one, each reached as the program reaches it, against the
''' stand-in trading server: the fast order panel from a market watch's buy with fast order entry
''' set, the multi-leg order window, the manual quote entry and the debt order window.
''' </summary>
Public Class fastorderTests

    ''' <summary>
    ''' Plays the user one step a tick (a step returns False to be called again, for at most a
    ''' minute); a message box that opens meanwhile is read and closed with its first button first.
    ''' </summary>
    Private NotInheritable Class User
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Steps As New List(Of KeyValuePair(Of String, Func(Of frmMDI, Boolean)))
        Public Failure As String
        Private mintStep As Integer
        Private ReadOnly mobjClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()

        Public Sub Add(ByVal pstrWhat As String, ByVal pobjStep As Func(Of frmMDI, Boolean))
            Steps.Add(New KeyValuePair(Of String, Func(Of frmMDI, Boolean))(pstrWhat, pobjStep))
        End Sub

        Public Function Tick(ByVal pobjMain As frmMDI, ByVal pobjTexts As List(Of String)) As Boolean
            Dim lobjBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
            If lobjBox IsNot Nothing Then
                Messages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                ProgramRun.Buttons(lobjBox).First().PerformClick()
                Return False
            End If
            Try
                If Steps(mintStep).Value(pobjMain) Then
                    mintStep += 1 : mobjClock.Restart()
                ElseIf mobjClock.Elapsed.TotalSeconds > 60 Then
                    Failure = "waited a minute for: " & Steps(mintStep).Key
                End If
            Catch ex As Exception
                Failure = Steps(mintStep).Key & ": " & ex.ToString()
            End Try
            If Failure Is Nothing AndAlso mintStep < Steps.Count Then Return False
            ' The watches the test opened end with it (closing one asks whether to save it).
            For Each lobjWatch As Form In Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                lobjWatch.Dispose()
            Next
            Return True
        End Function

        ''' <summary>Waits until the n-th message has shown.</summary>
        Public Sub WaitForMessage(ByVal pintCount As Integer)
            Add("message " & pintCount, Function(m) Messages.Count >= pintCount)
        End Sub

        Public Function Run() As List(Of String)
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, AddressOf Tick)
            End Using
            Assert.True(Failure Is Nothing, Failure)
            Return Messages
        End Function
    End Class

    ''' <summary>NSE equity securities (token and symbol) in the masters beside the program.</summary>
    Private Shared Sub AddMasters()
        Dim lobjConnection As Finisar.SQLite.SQLiteConnection = Nothing
        Utilities.LocalDbUtility.OpenDatabase(lobjConnection, Constants.General.DATABASE_MASTERS)
        Using lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = "DROP TABLE IF EXISTS Securities; CREATE TABLE Securities (Id INTEGER, Symbol TEXT, Series TEXT, CompanyName TEXT, scriptcode INTEGER, " & Constants.NSESecurityBean.f_Token & " INTEGER, " &
                Constants.NSESecurityBean.f_BoardLotQuantity & " INTEGER, " & Constants.NSESecurityBean.f_TickSize & " INTEGER);" &
                "INSERT INTO Securities VALUES (500, 'ACME', 'EQ', 'ACME Ltd', -1, 500, 1, 5);" &
                "CREATE TABLE IF NOT EXISTS Contracts (NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, NCNEXPIRYDATE INTEGER, NCNSTRIKEPRICE INTEGER, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER);" &
                "DELETE FROM Contracts WHERE NCNTOKEN = 35001;" &
                "INSERT INTO Contracts VALUES (35001, 35001, 'FUTSTK', 'ACME', 1451606400, -1, 'XX', '26Jan2027', 50, 5, 'ACME', 1)"
            lobjCommand.ExecuteNonQuery()
        End Using
        lobjConnection.Close()
        If Utilities.UtilitiesHelper.UtilityScript.MastersConnection IsNot Nothing Then Utilities.UtilitiesHelper.UtilityScript.MastersConnection.Close()
        Utilities.UtilitiesHelper.UtilityScript.MastersConnection = Nothing
    End Sub

    ''' <summary>
    ''' A market watch made on the server with one scrip (exchange, market, token), opened as the
    ''' watch list opens it, its row chosen.
    ''' </summary>
    Private Shared Function OpenWatch(ByVal pobjMain As frmMDI, ByVal pstrMarket As String, ByVal pstrToken As String, ByVal pstrSymbol As String) As frmMultiLegMW_1
        Dim lstrReply As String = modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH,
            {Constants.MarketWatchBean.f_Name, Constants.MarketWatchBean.f_NoOfLegs, Constants.MarketWatchBean.f_Field4, Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS,
             Constants.MarketWatchFieldBean.f_FieldId & "0", Constants.MarketWatchFieldBean.f_LegId & "0", Constants.MarketWatchFieldBean.f_FMId & "0", "", ""},
            {"Fast", "1", "^2^2", "1", "1", "0", "0", "", ""})
        Dim lintId As Integer = CInt(New RecordSplitter.RecordHelper(lstrReply).getField(1, 0))
        Dim lobjValues As New List(Of String) From {"1", lintId.ToString(), pstrMarket, "2", pstrToken, pstrSymbol, "", "", "", "", "", "0", "0", "", ""}
        modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS, lobjValues.Select(Function(v, i) "p" & i).ToArray(), lobjValues.ToArray())
        Dim lobjWatch As New frmMultiLegMW_1()
        lobjWatch.MarketWatchId = lintId
        lobjWatch.MdiParent = pobjMain
        lobjWatch.Show()
        lobjWatch.LoadMultiLegMW(lintId)
        lobjWatch.ctlMarketWatch.CurRow = 0
        lobjWatch.Activate()
        Return lobjWatch
    End Function

    Private Shared Function FastPanel() As frmFastOrderEntryPanel
        Return Application.OpenForms.OfType(Of frmFastOrderEntryPanel)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' With fast order entry set (as the user settings window sets it), a watch of one scrip
    ''' (market, token), its row chosen, and the key map's buy of the market pressed.
    ''' </summary>
    Private Shared Sub FastBuyFromWatch(ByVal pobjUser As User, ByVal pstrMarket As String, ByVal pstrToken As String, ByVal pobjBuy As Action(Of frmMDI))
        pobjUser.Add("the watch", Function(m)
                                      AddMasters()
                                      modMDI.gblnShowFastOrderEntryPanel = True
                                      OpenWatch(m, pstrMarket, pstrToken, "ACME")
                                      pobjBuy(m)
                                      Return True
                                  End Function)
    End Sub

    ''' <summary>Types the quantity, price and client into the fast order panel and presses its order button.</summary>
    Private Shared Sub FastOrder(ByVal pobjUser As User, ByVal pstrQuantity As String, ByVal pstrPrice As String, ByVal pstrClient As String)
        pobjUser.Add("the fast order panel", Function(m)
                                                 Dim lobjPanel As frmFastOrderEntryPanel = FastPanel()
                                                 If lobjPanel Is Nothing Then Return False
                                                 lobjPanel.txtVolume.Text = pstrQuantity
                                                 lobjPanel.txtPrice.Text = pstrPrice
                                                 lobjPanel.BackOffice1.SetTxtBackOfficeId = pstrClient
                                                 lobjPanel.BeginInvoke(New System.Action(AddressOf lobjPanel.AmendOrderbutton.PerformClick))
                                                 Return True
                                             End Function)
    End Sub

    ' With fast order entry set, the buy key in a watch of a cash scrip opens the fast order panel
    ' on it; the quantity, price and client typed go to the server as the order, whose number the
    ' panel shows.
    <Fact>
    Public Sub AFastCashBuyOrderFromTheWatchGetsTheServersOrderNumber()
        Dim lobjUser As New User()
        FastBuyFromWatch(lobjUser, "1", "500", Sub(m) m.CMBuyOrder(Nothing))
        FastOrder(lobjUser, "10", "101.5", "DEMO")
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(Constants.General.BUY & " 10 @ 101.5 : 1001", lobjMessages(0))
    End Sub

    ' The panel's own checks: an order without its client, and one of quantity zero, are refused
    ' by the panel and not sent; the server's first number goes to the order sent next.
    <Fact>
    Public Sub TheFastPanelRefusesAnOrderWithoutClientOrQuantity()
        Dim lobjUser As New User()
        FastBuyFromWatch(lobjUser, "1", "500", Sub(m) m.CMBuyOrder(Nothing))
        FastOrder(lobjUser, "10", "101.5", "")
        lobjUser.WaitForMessage(1)
        FastOrder(lobjUser, "0", "101.5", "DEMO")
        lobjUser.WaitForMessage(2)
        FastOrder(lobjUser, "10", "101.5", "DEMO")
        lobjUser.WaitForMessage(3)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains("Back Office Id can not be Blank", lobjMessages(0))
        Assert.Contains("The quantity should be at least 1", lobjMessages(1))
        Assert.Contains(": 1001", lobjMessages(2))
    End Sub

    ' The same for a futures contract of the watch: the derivative set-up of the panel, the order
    ' with the contract's fields, the server's number.
    <Fact>
    Public Sub AFastFuturesBuyOrderFromTheWatchGetsTheServersOrderNumber()
        Dim lobjUser As New User()
        FastBuyFromWatch(lobjUser, "2", "35001", Sub(m) m.FNOBuyOrder(Nothing))
        FastOrder(lobjUser, "50", "1010", "DEMO")
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(Constants.General.BUY & " 50 @ 1010 : 1001", lobjMessages(0))
    End Sub

End Class
