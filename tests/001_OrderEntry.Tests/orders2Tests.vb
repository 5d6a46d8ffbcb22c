Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The multi-leg order window, the manual quote entry and the debt order window, each reached as
''' the program reaches it, against the stand-in trading server.
''' </summary>
Public Class orders2Tests

    ''' <summary>Runs SQL on the masters beside the program.</summary>
    Private Shared Sub Masters(ByVal pstrSql As String)
        Dim lobjConnection As Finisar.SQLite.SQLiteConnection = Nothing
        Utilities.LocalDbUtility.OpenDatabase(lobjConnection, Constants.General.DATABASE_MASTERS)
        Using lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = pstrSql
            lobjCommand.ExecuteNonQuery()
        End Using
        lobjConnection.Close()
        If Utilities.UtilitiesHelper.UtilityScript.MastersConnection IsNot Nothing Then Utilities.UtilitiesHelper.UtilityScript.MastersConnection.Close()
        Utilities.UtilitiesHelper.UtilityScript.MastersConnection = Nothing
    End Sub

    ''' <summary>
    ''' A watch with the masters' spread contract (token above 50000000) chosen, and the ribbon's multi-leg order.
    ''' </summary>
    Private Shared Sub SpreadFromWatch(ByVal pobjUser As ProgramRun.User)
        pobjUser.Add("the watch and the ribbon's multi-leg order", Function(m)
                                                                      ProgramRun.OpenWatch(m, "2", "50000001", "ACME")
                                                                      m.BeginInvoke(New System.Action(AddressOf m.OpenMultiLegOrder))
                                                                      Return True
                                                                  End Function)
    End Sub

    ''' <summary>Types the quantity and each shown leg's price (the first leg's first) and the client, and presses the order button.</summary>
    Private Shared Sub LegOrder(ByVal pobjUser As ProgramRun.User, ByVal ParamArray parrPrices As String())
        pobjUser.Add("the multi-leg order window's legs", Function(m)
                                                             Dim lobjWindow As frmMultilegOrderEntryPanel = Application.OpenForms.OfType(Of frmMultilegOrderEntryPanel)().FirstOrDefault(Function(f) f.Visible)
                                                             If lobjWindow Is Nothing Then Return False
                                                             Dim lobjLegs = lobjWindow.pnlBase.Controls.OfType(Of MultiLegOrderEntryControl)().Where(Function(l) l.Visible).Reverse().ToList()
                                                             For lintLeg As Integer = 0 To lobjLegs.Count - 1
                                                                 lobjLegs(lintLeg).Qty = "100"
                                                                 lobjLegs(lintLeg).Rate = parrPrices(lintLeg)
                                                             Next
                                                             lobjWindow.txtBackOfficeId.SetTxtBackOfficeId = "DEMO"
                                                             lobjWindow.BeginInvoke(New System.Action(AddressOf lobjWindow.btnSubmit.PerformClick))
                                                             Return True
                                                         End Function)
    End Sub

    ' The ribbon's multi-leg order with a spread contract chosen in a watch: the window's first two
    ' legs take the contract, buy and sell; the quantity, price and client typed and the order
    ' button pressed send the two legs as one contract order, whose legs the server places, and the
    ' window shows their order numbers.
    <Fact>
    Public Sub ATwoLegSpreadOrderGetsTheServersOrderNumbers()
        Dim lobjUser As New ProgramRun.User(True)
        SpreadFromWatch(lobjUser)
        LegOrder(lobjUser, "1010", "1010")
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains("1001,1002", lobjMessages(0))
    End Sub

    ' A spread's legs must have the same price: the window refuses the order and sends nothing (the
    ' order sent next takes the server's first numbers).
    <Fact>
    Public Sub TheSpreadsLegsOfDifferentPricesAreRefusedByTheWindow()
        Dim lobjUser As New ProgramRun.User(True)
        SpreadFromWatch(lobjUser)
        LegOrder(lobjUser, "1010", "1015")
        lobjUser.WaitForMessage(1)
        LegOrder(lobjUser, "1010", "1010")
        lobjUser.WaitForMessage(2)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(frmMultilegOrderEntryPanel.LSTT1345, lobjMessages(0))
        Assert.Contains("1001,1002", lobjMessages(1))
    End Sub

    ''' <summary>Calls the main window's handler of a ribbon item, as the ribbon does.</summary>
    Private Shared Sub Ribbon(ByVal pobjMain As frmMDI, ByVal pstrHandler As String)
        Dim lobjHandler As Reflection.MethodInfo = GetType(frmMDI).GetMethod(pstrHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, Type.EmptyTypes, Nothing)
        pobjMain.BeginInvoke(New System.Action(Sub() lobjHandler.Invoke(pobjMain, Nothing)))
    End Sub

    ' The ribbon's manual quote entry: the exchange, market and scrip chosen, the quantity, buy and
    ' sell prices and client typed and its order button pressed send the quote's buy and sell
    ' entries as orders, and the window shows the server's reply.
    <Fact>
    Public Sub AQuoteSendsItsBuyAndSellOrdersAndShowsTheServersReply()
        Dim lobjUser As New ProgramRun.User(True)
        lobjUser.Add("the ribbon's manual quote entry", Function(m)
                                                           Ribbon(m, "ManualQuoteEntryToolStripMenuItem_Click")
                                                           Return True
                                                       End Function)
        lobjUser.Add("the quote entry window", Function(m)
                                                   Dim lobjWindow As frmQuoteOrderEntry = Application.OpenForms.OfType(Of frmQuoteOrderEntry)().FirstOrDefault(Function(f) f.Visible)
                                                   If lobjWindow Is Nothing Then Return False
                                                   Assert.True(lobjWindow.Height > 300, "the quote window's height: " & lobjWindow.Height)
                                                   lobjWindow.cmbOrderType.Text = Constants.General.EX_NSE
                                                   lobjWindow.cmbValidity.Text = Constants.General.MKT_EQUITY
                                                   lobjWindow.txtMinQty.Text = "ACME"
                                                   lobjWindow.txtQty.Text = "10"
                                                   lobjWindow.txtPrice.Text = "101"
                                                   lobjWindow.txtTriggerPrice.Text = "102"
                                                   lobjWindow.BackOfficeControl1.SetTxtBackOfficeId = "DEMO"
                                                   lobjWindow.BeginInvoke(New System.Action(AddressOf lobjWindow.btnBuy.PerformClick))
                                                   Return True
                                               End Function)
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        ' The buy goes first, so the sell shown has the server's second number.
        Assert.Contains(Constants.General.SELL & " 10 @ 102 : 1002", lobjMessages(0))
    End Sub

    ' A quote strategy's order that is refused (a zero quantity) gives the refusal back to the
    ' strategy's round, which ends the run on it.
    <Fact>
    Public Sub AQuoteStrategysRefusedOrderGivesItsReasonBack()
        Dim lobjOrder As New OrderEntry.CashOrderEntry()
        lobjOrder.Exchange = Constants.General.EX_NSE : lobjOrder.Volume = "0" : lobjOrder.BuySellIndicator = Constants.General.BUY
        Dim lobjStrategy As New Strategy(New ArrayList({lobjOrder}), "Quote", 1, 0, 0, "A^B^C", 0)
        Dim larrArgs As Object() = {"", Constants.General.BUY}
        GetType(Strategy).GetMethod("PlaceOrder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjStrategy, larrArgs)
        Assert.Equal(Constants.General.QUANTITY_ZERO_MSG, larrArgs(0))
    End Sub

    ' The change of a debt order, as the books' modify hands its id to the main window: the order
    ' is read from the server (its pre-edit), and the debt order window shows it, its quantity,
    ' price and client, with the bond of the masters; its deal sends the new quantity, and the
    ' server's book holds it.
    <Fact>
    Public Sub ADebtOrderChangedInTheDebtOrderWindowIsChangedOnTheServer()
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("a debt order and its change from the book", Function(m)
                                                                     Masters("DELETE FROM WDMContracts WHERE WDMScriptCode = 7001;" &
                                                                         "INSERT INTO WDMContracts VALUES (7001, 7001, 'BOND', 'GOVT30', 1451606400, 0, '', 'Wholesale', '01Jan2030', 1, 1, '5', '1000', 'ExternalIRR')")
                                                                     Dim lstrReply As String = modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER,
                                                                         {Constants.OrderBean.f_Exchange, Constants.OrderBean.f_Market, Constants.OrderBean.f_Token, Constants.OrderBean.f_Symbol, Constants.OrderBean.f_BuySellIndicator, Constants.OrderBean.f_Volume, Constants.OrderBean.f_Price, "", ""},
                                                                         {Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_DEBT_VALUE, "7001", "GOVT30", Constants.General.BUY, "10", "101", "", ""})
                                                                     Dim llngOrder As Long = CLng(New RecordSplitter.RecordHelper(lstrReply).getField(0, 1))
                                                                     m.BeginInvoke(New System.Action(Sub() m.EditOrder(llngOrder)))
                                                                     Return True
                                                                 End Function)
        lobjUser.Add("the debt order window", Function(m)
                                                  Dim lobjWindow As frmDeptOrderEntryPanel = Application.OpenForms.OfType(Of frmDeptOrderEntryPanel)().FirstOrDefault(Function(f) f.Visible)
                                                  If lobjWindow Is Nothing Then Return False
                                                  Assert.Equal("10", lobjWindow.txtQty.Text)
                                                  Assert.Equal(FormatNumber(101, 4), lobjWindow.txtSpread.Text)
                                                  Assert.Equal("DEMO", lobjWindow.backofficeClientCombobox.MyTextData)
                                                  lobjWindow.txtQty.Text = "20"
                                                  lobjWindow.BeginInvoke(New System.Action(AddressOf lobjWindow.btnBuySell.PerformClick))
                                                  Return True
                                              End Function)
        lobjUser.WaitForMessage(1)
        lobjUser.Add("the changed order in the server's book", Function(m)
                                                                  Dim lobjBook As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.OrderConstants.URL_LIST_ORDER, {"", ""}, {"", ""}))
                                                                  Assert.Equal("20", lobjBook.getFieldByName(Constants.General.ROW_DATA_START, "VOLUME"))
                                                                  Return True
                                                              End Function)
        lobjUser.Run()
    End Sub

    ' Up in the debt order window's quantity of an equity bond steps by the bond's face value, a
    ' quantity that the window takes: 500 becomes 600 with face 100 and tick 5.
    <Fact>
    Public Sub UpInTheQuantityOfAnEquityBondStepsByItsFaceValue()
        Dim lobjBond As Utilities.BOND = CType(Activator.CreateInstance(GetType(Utilities.BOND), True), Utilities.BOND)
        lobjBond.Segment = "EQUITY"
        lobjBond.FaceValue = "100"
        lobjBond.ActualTickSize = "5"
        Using lobjWindow As New frmDeptOrderEntryPanel()
            Dim lenuFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            GetType(frmDeptOrderEntryPanel).GetField("mobjDeptOrderEntry", lenuFlags).SetValue(lobjWindow, New OrderEntry.DeptOrderEntry With {.DeptContract = lobjBond})
            lobjWindow.txtQty.Text = "500"
            GetType(frmDeptOrderEntryPanel).GetMethod("txtQty_KeyUp", lenuFlags).Invoke(lobjWindow, {lobjWindow.txtQty, New KeyEventArgs(Keys.Up)})
            Assert.Equal("600", lobjWindow.txtQty.Text)
        End Using
    End Sub

End Class
