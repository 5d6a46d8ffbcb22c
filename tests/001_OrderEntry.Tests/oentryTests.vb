Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The order entry jobs of the main window, each from the handler its menu item calls, against the
''' stand-in trading server: the user fills the order window and presses its order button; the order
''' goes to the server, and the message the window shows is read.
''' </summary>
Public Class oentryTests

    ''' <summary>
    ''' Plays the user one step a tick (a step returns False to be called again); a message box that
    ''' opens meanwhile is read and closed with its first button first.
    ''' </summary>
    Private NotInheritable Class User
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Steps As New List(Of Func(Of frmMDI, Boolean))
        Public ReadOnly Wait As New ProgramRun.Wait()
        Private mintStep As Integer

        Public Function Tick(ByVal pobjMain As frmMDI, ByVal pobjTexts As List(Of String)) As Boolean
            Dim lobjBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
            If lobjBox IsNot Nothing Then
                Messages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                ProgramRun.Buttons(lobjBox).First().PerformClick()
                Return False
            End If
            If mintStep < Steps.Count AndAlso Steps(mintStep)(pobjMain) Then mintStep += 1
            ' A step that waits more than a minute ends the job, which fails with it.
            Return mintStep >= Steps.Count OrElse Wait.Over("step " & (mintStep + 1) & " of " & Steps.Count & " of the user")
        End Function

        ''' <summary>Waits until the window shows its n-th message.</summary>
        Public Function Shown(ByVal pintCount As Integer) As Func(Of frmMDI, Boolean)
            Return Function(m) Messages.Count >= pintCount
        End Function
    End Class

    ''' <summary>The cash order row of the open order window.</summary>
    Private Shared Function CashRow() As OrderEntry.BuySellCashControl
        Dim lobjWindow As frmFloatingOrder = Application.OpenForms.OfType(Of frmFloatingOrder)().FirstOrDefault(Function(f) f.Visible)
        If lobjWindow Is Nothing Then Return Nothing
        Return lobjWindow.ctlBuySellControl.Controls.OfType(Of OrderEntry.BuySellCashControl)().FirstOrDefault(Function(c) c.Visible)
    End Function

    ''' <summary>
    ''' Types a cash order into the row (exchange, scrip, quantity, price, order type, client) and
    ''' presses its order button.
    ''' </summary>
    Friend Shared Function CashOrder(ByVal pstrScrip As String, ByVal pstrQuantity As String, ByVal pstrPrice As String,
                                      Optional ByVal pstrType As String = Constants.General.ORDER_TYPE_LIMIT, Optional ByVal pstrTrigger As String = "",
                                      Optional ByVal pstrDisclosed As String = "", Optional ByVal pstrClient As String = "DEMO") As Func(Of frmMDI, Boolean)
        Return Function(m)
                   Dim lobjRow As OrderEntry.BuySellCashControl = CashRow()
                   If lobjRow Is Nothing Then Return False
                   lobjRow.cmbExchange.Text = Constants.General.EX_NSE
                   lobjRow.cmbOrderType.SelectedItem = pstrType
                   lobjRow.CompName.Text = pstrScrip
                   lobjRow.QTY.Text = pstrQuantity
                   lobjRow.PRC.Text = pstrPrice
                   lobjRow.TRIGVAL.Text = pstrTrigger
                   lobjRow.txtDisclosedQuantity.Text = pstrDisclosed
                   lobjRow.txtBackOffice.SetTxtBackOfficeId = pstrClient
                   lobjRow.BeginInvoke(New System.Action(AddressOf lobjRow.btnSaveOrder.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>The derivative order row of the open order window.</summary>
    Private Shared Function FuturesRow() As OrderEntry.BuySellFuturesControl
        Dim lobjWindow As frmFloatingOrder = Application.OpenForms.OfType(Of frmFloatingOrder)().FirstOrDefault(Function(f) f.Visible)
        If lobjWindow Is Nothing Then Return Nothing
        Return lobjWindow.ctlBuySellControl.Controls.OfType(Of OrderEntry.BuySellFuturesControl)().FirstOrDefault(Function(c) c.Visible)
    End Function

    ''' <summary>
    ''' Picks a contract in the derivative row (instrument, symbol, expiry), types the quantity and
    ''' price and the client, and presses its order button.
    ''' </summary>
    Private Shared Function FuturesOrder(ByVal pstrSymbol As String, ByVal pstrQuantity As String, ByVal pstrPrice As String) As Func(Of frmMDI, Boolean)
        Return Function(m)
                   Dim lobjRow As OrderEntry.BuySellFuturesControl = FuturesRow()
                   If lobjRow Is Nothing Then Return False
                   lobjRow.cbExchanges.Text = Constants.General.EX_NSE
                   lobjRow.ContractControl.InstrumentName = "FUTSTK"
                   lobjRow.ContractControl.Symbol = pstrSymbol
                   lobjRow.ContractControl.ExpiryDate = lobjRow.ContractControl.ExpiryDates.FirstOrDefault()
                   lobjRow.ContractControl.OptionType = "XX"
                   lobjRow.txtVolume.Text = pstrQuantity
                   lobjRow.txtPrice.Text = pstrPrice
                   lobjRow.BackOffice.SetTxtBackOfficeId = "DEMO"
                   lobjRow.BeginInvoke(New System.Action(AddressOf lobjRow.cmpBtnSubmitOrder.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Opens the order window in edit mode on the order the server numbered, as the order book's
    ''' modify does (its exchange, market, side, scrip, quantity, price, numbers and client), types
    ''' the new quantity and price and presses the row's order button.
    ''' </summary>
    Private Shared Function ModifyCashOrder(ByVal pstrOrderNumber As String, ByVal pstrQuantity As String, ByVal pstrPrice As String) As Func(Of frmMDI, Boolean)
        Return Function(m)
                   Dim lobjWindow As frmFloatingOrder = Application.OpenForms.OfType(Of frmFloatingOrder)().First()
                   Dim lobjOrder As New OrderEntry.CashOrderInfo With {.Exchange = Constants.General.EX_NSE, .Market = Constants.General.MKT_EQUITY,
                       .BuySellIndicator = Constants.General.BUY, .Symbol = "ACME", .Volume = "10", .Price = "100", .BookType = Constants.General.ORDER_TYPE_LIMIT,
                       .OrderNumber = pstrOrderNumber, .OrderId = pstrOrderNumber, .BackOfficeId = "DEMO", .Mode = OrderEntry.OrderMode.Modify}
                   lobjWindow.EditOrder(lobjOrder)
                   lobjWindow.Visible = True
                   Dim lobjRow As OrderEntry.BuySellCashControl = CashRow()
                   lobjRow.QTY.Text = pstrQuantity
                   lobjRow.PRC.Text = pstrPrice
                   lobjRow.BeginInvoke(New System.Action(AddressOf lobjRow.btnSaveOrder.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Runs the program with the user; the order windows, which only hide when closed, go with the
    ''' run.
    ''' </summary>
    Private Shared Function Run(ByVal pobjUser As User, Optional ByVal pblnMasters As Boolean = False) As List(Of String)
        Using New ProgramRun.StandInSetup(pblnMasters)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf pobjUser.Tick)
        End Using
        For Each lobjWindow As frmFloatingOrder In Application.OpenForms.OfType(Of frmFloatingOrder)().ToList()
            lobjWindow.Dispose()
        Next
        Assert.True(pobjUser.Wait.Failure Is Nothing, pobjUser.Wait.Failure & "; the messages shown: " & String.Join(" / ", pobjUser.Messages))
        Return pobjUser.Messages
    End Function

    ' Buy (the menu's cash buy): an order for one scrip, then for another in the same row; the
    ' server takes each and the window shows the order number it gave, one after the other.
    <Fact>
    Public Sub ABuyOrderForTwoScripsIsAcceptedWithTheServersOrderNumbers()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "10", "101.5"), lobjUser.Shown(1), CashOrder("ZENITH", "5", "20"), lobjUser.Shown(2)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Equal(2, lobjMessages.Count)
        Assert.Contains(Constants.General.BUY & " 10 @ 101.5 : 1001", lobjMessages(0))
        Assert.Contains(Constants.General.BUY & " 5 @ 20 : 1002", lobjMessages(1))
    End Sub

    ' A zero quantity is caught by the row's own check: nothing goes to the server, whose first
    ' order number goes to the order sent next.
    <Fact>
    Public Sub AZeroQuantityIsRefusedByTheFormsOwnCheck()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "0", "100"), lobjUser.Shown(1), CashOrder("ACME", "10", "100"), lobjUser.Shown(2)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Contains(Constants.General.QUANTITY_ZERO_MSG, lobjMessages(0))
        Assert.Contains(": 1001", lobjMessages(1))
    End Sub

    ' The row's rules on what it sends: a disclosed quantity above the quantity is refused by the
    ' row itself; a market order goes without the price typed before the type was chosen.
    <Fact>
    Public Sub TheRowRefusesADisclosedQuantityAboveTheQuantityAndSendsAMarketOrderWithoutPrice()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "10", "100", pstrDisclosed:="20"), lobjUser.Shown(1),
                                 CashOrder("ACME", "10", "100", Constants.General.ORDER_TYPE_MKT), lobjUser.Shown(2)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Contains(Constants.General.QUANTITY_GREATER_MSG, lobjMessages(0))
        Assert.Contains(Constants.General.BUY & " 10 @  : 1001", lobjMessages(1))
    End Sub

    ' What the row lets through and the server refuses comes back with the server's reason, which
    ' the row shows: a limit order without a price, a buy stop loss triggered above its price.
    <Fact>
    Public Sub TheServersRefusalOfALimitOrderWithoutPriceOrAWrongTriggerIsShown()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "10", ""), lobjUser.Shown(1),
                                 CashOrder("ACME", "10", "100", Constants.General.ORDER_TYPE_SL, "105"), lobjUser.Shown(2),
                                 CashOrder("ACME", "10", "100", Constants.General.ORDER_TYPE_SL, "95"), lobjUser.Shown(3)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Contains("A limit order needs a price", lobjMessages(0))
        Assert.Contains("must not be above its price", lobjMessages(1))
        Assert.Contains(Constants.General.BUY & " 10 @ 100 : 1001", lobjMessages(2))
    End Sub

    ' A row that changed an order and then takes a new one treats it as new: asked to keep what the
    ' user typed, it keeps the quantity typed and not the new order's.
    <Fact>
    Public Sub ARowThatChangedAnOrderKeepsTheQuantityTypedForTheNewOrderItTakes()
        Dim lstrQuantity As String = Nothing
        Dim lobjEditThenAdd As Func(Of frmMDI, Boolean) =
            Function(m)
                Dim lobjRow As OrderEntry.BuySellCashControl = CashRow()
                If lobjRow Is Nothing Then Return False
                lobjRow.EditOrder(New OrderEntry.CashOrderInfo With {.Exchange = Constants.General.EX_NSE, .Market = Constants.General.MKT_EQUITY, .BuySellIndicator = Constants.General.BUY,
                                  .Symbol = "ACME", .Volume = "10", .Price = "100", .OrderNumber = "1001", .OrderId = "1001", .BackOfficeId = "DEMO"}, "")
                lobjRow.QTY.Text = "25"
                lobjRow.AddOrder(New OrderEntry.CashOrderInfo With {.Exchange = Constants.General.EX_NSE, .Market = Constants.General.MKT_EQUITY, .BuySellIndicator = Constants.General.BUY,
                                 .Symbol = "ACME", .Volume = "10", .Price = "100"}, "", True)
                lstrQuantity = lobjRow.QTY.Text
                Return True
            End Function
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), lobjEditThenAdd})
        Run(lobjUser)
        Assert.Equal("25", lstrQuantity)
    End Sub

    ' Buy F&O (the menu's derivative buy): a futures order for a contract of the masters goes with
    ' its token and symbol and gets the server's order number.
    <Fact>
    Public Sub AFuturesBuyOrderIsAcceptedWithTheServersOrderNumber()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuyFNO_Click"), FuturesOrder("ACME", "50", "1010"), lobjUser.Shown(1)})
        Dim lobjMessages As List(Of String) = Run(lobjUser, True)
        Assert.Contains(": 1001", lobjMessages(0))
    End Sub

    ' Modify from the order book: the order window in edit mode sends the new quantity and price
    ' of the order the server numbered, and the server confirms the change of that order.
    <Fact>
    Public Sub AnOrderModifiedFromTheOrderBookIsChangedOnTheServer()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "10", "100"), lobjUser.Shown(1), ModifyCashOrder("1001", "20", "99"), lobjUser.Shown(2)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Contains(": 1001", lobjMessages(0))
        Assert.Contains(Constants.General.BUY & " 20 @ 99 : 1001", lobjMessages(1))
    End Sub

    ' The rules of a change: a change to quantity zero is caught by the row's own check, and the
    ' change of an order the server does not hold comes back with the server's reason.
    <Fact>
    Public Sub AChangeToZeroQuantityOrOfAnUnknownOrderIsRefused()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "10", "100"), lobjUser.Shown(1), ModifyCashOrder("1001", "0", "100"), lobjUser.Shown(2),
                                 ModifyCashOrder("999", "20", "100"), lobjUser.Shown(3)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Contains(Constants.General.QUANTITY_ZERO_MSG, lobjMessages(1))
        Assert.Contains("No open order 999", lobjMessages(2))
    End Sub

    ' The row's checks of what it sends: a price that is no number, and an order without the
    ' client it is for, are refused by the row and not sent.
    <Fact>
    Public Sub APriceThatIsNoNumberOrAnOrderWithoutClientIsRefusedByTheRow()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({ProgramRun.Menu("mntBuy_Click"), CashOrder("ACME", "10", "1O0"), lobjUser.Shown(1),
                                 CashOrder("ACME", "10", "100", pstrClient:=""), lobjUser.Shown(2), CashOrder("ACME", "10", "100"), lobjUser.Shown(3)})
        Dim lobjMessages As List(Of String) = Run(lobjUser)
        Assert.Contains(Constants.General.PRICE_ZERO_MSG, lobjMessages(0))
        Assert.Contains(Constants.General.MSG_INVALID_BACKOFFICEID, lobjMessages(1))
        Assert.Contains(": 1001", lobjMessages(2))
    End Sub

End Class
