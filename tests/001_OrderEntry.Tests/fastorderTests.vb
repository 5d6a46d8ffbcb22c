Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The order windows besides the floating one, each reached as the program reaches it, against the
''' stand-in trading server: the fast order panel from a market watch's buy with fast order entry
''' set, the multi-leg order window, the manual quote entry and the debt order window.
''' </summary>
Public Class fastorderTests

    Private Shared Function FastPanel() As frmFastOrderEntryPanel
        Return Application.OpenForms.OfType(Of frmFastOrderEntryPanel)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>
    ''' With fast order entry set (as the user settings window sets it), a watch of one scrip
    ''' (market, token), its row chosen, and the key map's buy of the market pressed.
    ''' </summary>
    Private Shared Sub FastBuyFromWatch(ByVal pobjUser As ProgramRun.User, ByVal pstrMarket As String, ByVal pstrToken As String, ByVal pobjBuy As Action(Of frmMDI))
        pobjUser.Add("the watch", Function(m)
                                      modMDI.gblnShowFastOrderEntryPanel = True
                                      ProgramRun.OpenWatch(m, pstrMarket, pstrToken, "ACME")
                                      pobjBuy(m)
                                      Return True
                                  End Function)
    End Sub

    ''' <summary>Types the quantity, price and client into the fast order panel and presses its order button.</summary>
    Private Shared Sub FastOrder(ByVal pobjUser As ProgramRun.User, ByVal pstrQuantity As String, ByVal pstrPrice As String, ByVal pstrClient As String)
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
        Dim lobjUser As New ProgramRun.User(True)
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
        Dim lobjUser As New ProgramRun.User(True)
        FastBuyFromWatch(lobjUser, "1", "500", Sub(m) m.CMBuyOrder(Nothing))
        FastOrder(lobjUser, "10", "101.5", "")
        lobjUser.WaitForMessage(1)
        FastOrder(lobjUser, "0", "101.5", "DEMO")
        lobjUser.WaitForMessage(2)
        FastOrder(lobjUser, "10", "101.5", "DEMO")
        lobjUser.WaitForMessage(3)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains("Back Office Id can not be Blank", lobjMessages(0))
        Assert.Contains("The quantity should be between 1 and 9999999999", lobjMessages(1))
        Assert.Contains(": 1001", lobjMessages(2))
    End Sub

    ' With an order value limit in the order settings (slot 4), an order typed without a price is
    ' not valued but goes on through the checks, and the refusal of its missing price is shown.
    <Fact>
    Public Sub AFastOrderWithoutPriceUnderAValueLimitGetsTheRefusalOfItsPrice()
        Dim lobjUser As New ProgramRun.User(True)
        FastBuyFromWatch(lobjUser, "1", "500", Sub(m)
                                                  For Each larrSettings As String() In modMDI.gstrOrdSettings.Values
                                                      larrSettings(4) = "1000000"
                                                  Next
                                                  m.CMBuyOrder(Nothing)
                                              End Sub)
        FastOrder(lobjUser, "10", "", "DEMO")
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains("A limit order needs a price", lobjMessages(0))
    End Sub

    ' The same for a futures contract of the watch: the derivative set-up of the panel, the order
    ' with the contract's fields, the server's number.
    <Fact>
    Public Sub AFastFuturesBuyOrderFromTheWatchGetsTheServersOrderNumber()
        Dim lobjUser As New ProgramRun.User(True)
        FastBuyFromWatch(lobjUser, "2", "35001", Sub(m) m.FNOBuyOrder(Nothing))
        FastOrder(lobjUser, "50", "1010", "DEMO")
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(Constants.General.BUY & " 50 @ 1010 : 1001", lobjMessages(0))
    End Sub

End Class
