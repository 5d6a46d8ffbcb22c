Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The margins (F10) and auto order slicing jobs of the main window against the stand-in trading
''' server: orders are sent as the order entry sends them, the window is opened by the key map or
''' the handler that the ribbon calls, and what it lists or sends is read.
''' </summary>
Public Class marginsTests

    ''' <summary>A cash order sent through the order entry's own class; its number as the server gave it.</summary>
    Private Shared Function Place(ByVal pstrExchange As String, ByVal pintToken As Integer, ByVal pstrSymbol As String, ByVal pstrQuantity As String, ByVal pstrPrice As String) As String
        Dim lobjOrder As New OrderEntry.CashOrderEntry() With {.Exchange = pstrExchange, .Token = pintToken, .Symbol = pstrSymbol,
            .BuySellIndicator = Constants.General.BUY, .Volume = pstrQuantity, .Price = pstrPrice, .BackOfficeId = "DEMO"}
        Dim lstrMessage As String = "", lintError As Integer
        Assert.True(lobjOrder.SaveOrder(Nothing, lstrMessage, lintError, True, True, False), lstrMessage)
        Return lobjOrder.OrderNumber
    End Function

    ''' <summary>The rows of a list, each as its cells by column name.</summary>
    Private Shared Function Rows(ByVal pobjList As ListView) As List(Of Dictionary(Of String, String))
        Return pobjList.Items.Cast(Of ListViewItem)().Select(Function(i) pobjList.Columns.Cast(Of ColumnHeader)().Where(Function(c) c.Index < i.SubItems.Count).ToDictionary(Function(c) c.Text, Function(c) i.SubItems(c.Index).Text)).ToList()
    End Function

    Private Shared Function MarginWindow() As frmUserMarginDetail
        Return Application.OpenForms.OfType(Of frmUserMarginDetail)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>F10 in the main window (its key map), then the account typed and Refresh pressed in the margin window.</summary>
    Private Shared Sub AskMargins(ByVal pobjUser As ProgramRun.User, ByVal pstrAccount As String)
        pobjUser.Add("F10", Function(m)
                                m.frmMDI_KeyDown(m, New KeyEventArgs(Keys.F10))
                                Return True
                            End Function)
        pobjUser.Add("the margin window", Function(m)
                                              If MarginWindow() Is Nothing Then Return False
                                              MarginWindow().ctlBackOffice.SetTxtBackOfficeId = pstrAccount
                                              MarginWindow().btnRefresh.PerformClick()
                                              Return True
                                          End Function)
    End Sub

    ' F10 after an order: the margin window lists the user's margin on the exchange (the order's
    ' pending quantity at its price) and, below, the scrip's.
    <Fact>
    Public Sub F10ListsTheMarginThatAnOrderTakes()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjSummary, lobjDetails As List(Of Dictionary(Of String, String))
        lobjUser.Add("the order", Function(m) Place(Constants.General.EX_NSE, 2885, "RELIANCE", "10", "100") IsNot Nothing)
        AskMargins(lobjUser, "DEMO")
        lobjUser.Add("the margins listed", Function(m)
                                               lobjSummary = Rows(MarginWindow().lvwDepositDetails)
                                               lobjDetails = Rows(MarginWindow().lvwMarginDetails)
                                               Return lobjDetails.Count > 0
                                           End Function)
        lobjUser.Run()
        Assert.Empty(lobjUser.Messages)
        Assert.Equal({"NSE", "1000.00", "1000.00"}, {lobjSummary.Single()("EXCH"), lobjSummary.Single()("ORDER MARGIN"), lobjSummary.Single()("USED MARGIN")})
        Assert.Equal({"RELIANCE", "10", "1000.00"}, {lobjDetails.Single()("SYMBOL"), lobjDetails.Single()("PENDING QTY"), lobjDetails.Single()("USED MARGIN")})
    End Sub

    ' The summary row chosen picks its exchange's scrips in the detail list: the first is chosen
    ' when the margins come, the other when the user clicks it.
    <Fact>
    Public Sub TheSummaryRowChosenShowsItsExchangesScrips()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjFirst, lobjSecond As List(Of Dictionary(Of String, String))
        lobjUser.Add("the orders", Function(m) Place(Constants.General.EX_NSE, 2885, "RELIANCE", "10", "100") IsNot Nothing AndAlso Place(Constants.General.EX_ZALVITRO, 500325, "RELIND", "5", "20") IsNot Nothing)
        AskMargins(lobjUser, "DEMO")
        lobjUser.Add("two summary rows", Function(m)
                                             If MarginWindow().lvwDepositDetails.Items.Count < 2 OrElse MarginWindow().lvwMarginDetails.Items.Count = 0 Then Return False
                                             lobjFirst = Rows(MarginWindow().lvwMarginDetails)
                                             MarginWindow().lvwDepositDetails.Items(1).Selected = True
                                             lobjSecond = Rows(MarginWindow().lvwMarginDetails)
                                             Return True
                                         End Function)
        lobjUser.Run()
        Assert.Equal({"NSE"}, lobjFirst.Select(Function(r) r("EXCH")).ToArray())
        Assert.Equal({Constants.General.EX_ZALVITRO}, lobjSecond.Select(Function(r) r("EXCH")).ToArray())
    End Sub

    ' The margins of an account that the server does not know come back refused, with its reason.
    <Fact>
    Public Sub TheMarginsOfAnUnknownAccountAreRefused()
        Dim lobjUser As New ProgramRun.User()
        AskMargins(lobjUser, "NOBODY")
        lobjUser.Add("the refusal", Function(m) lobjUser.Messages.Count > 0)
        lobjUser.Run()
        Assert.Contains("No account NOBODY", lobjUser.Messages(0))
    End Sub

    ''' <summary>
    ''' The ribbon's auto order slicing (its handler), then in the slicing window an NSE equity buy
    ''' of the scrip typed, sliced by the number of messages at the price typed.
    ''' </summary>
    Private Shared Sub Slice(ByVal pobjUser As ProgramRun.User, ByVal pstrSymbol As String, ByVal pstrQuantity As String, ByVal pstrPrice As String, ByVal pstrMessages As String)
        pobjUser.Add("the ribbon's slicing", Function(m)
                                                 m.BeginInvoke(New System.Action(Sub() GetType(frmMDI).GetMethod("mntATSAutoOrderSlicing_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(m, Nothing)))
                                                 Return True
                                             End Function)
        pobjUser.Add("the slicing window", Function(m)
                                               Dim lobjWindow As frmOrderSlicing = Application.OpenForms.OfType(Of frmOrderSlicing)().FirstOrDefault(Function(f) f.Visible)
                                               If lobjWindow Is Nothing Then Return False
                                               lobjWindow.cmbExchange.SelectedItem = Constants.General.EX_NSE
                                               lobjWindow.cmbMarket.SelectedItem = Constants.General.MKT_EQUITY
                                               lobjWindow.cmbSymbol.Text = pstrSymbol
                                               lobjWindow.txtBuySel.Text = Constants.General.BUY
                                               lobjWindow.txtQuantity.Text = pstrQuantity
                                               lobjWindow.cmbPriceType.SelectedItem = Constants.General.DEPTHVIEW_BUY_SELL
                                               lobjWindow.txtPrice.Text = pstrPrice
                                               lobjWindow.cmbSlicingType.SelectedItem = frmOrderSlicing.CONTINUOUS_SLICCINGE_TYPE_NO_OF_MESSAGE
                                               lobjWindow.txtMessagesQty.Text = pstrMessages
                                               lobjWindow.ueBroker.SetTxtBackOfficeId = "DEMO"
                                               lobjWindow.BeginInvoke(New System.Action(AddressOf lobjWindow.btnSendSlicing.PerformClick))
                                               Return True
                                           End Function)
    End Sub

    ' Auto order slicing: a buy of 30 sliced into three messages goes to the server as three orders
    ' of 10 at the price typed, which the order book (F3) lists.
    <Fact>
    Public Sub AnOrderSlicedIntoThreeShowsThreeOrdersInTheBook()
        Dim lobjUser As New ProgramRun.User(True)
        Dim lobjRows As New List(Of Dictionary(Of String, String))
        Slice(lobjUser, "ACME", "30", "100", "3")
        lobjUser.Add("three slices sent", Function(m) lobjUser.Messages.Count >= 3)
        lobjUser.Add("F3", Function(m)
                               m.mntOrders_Click()
                               Return True
                           End Function)
        lobjUser.Add("the order book", Function(m)
                                           Dim lobjList As InheritedList.InheritedVirtualListfast = 큕.Globals.gfrmOrders.vsvlistOrders
                                           lobjRows.Clear()
                                           For lintRow As Integer = 0 To lobjList.GetItemCountNew() - 1
                                               lobjRows.Add(Enumerable.Range(0, lobjList.Columns.Count).ToDictionary(Function(c) lobjList.Columns(c).Text, Function(c) lobjList.GetItemAtNew(lintRow, c)))
                                           Next
                                           Return lobjRows.Count >= 3
                                       End Function)
        lobjUser.Run()
        Assert.Equal(3, lobjUser.Messages.Count)
        Assert.All(lobjUser.Messages, Sub(t) Assert.Contains(Constants.General.BUY & " 10 @ 100 : ", t))
        Assert.Equal(3, lobjRows.Count)
        Assert.All(lobjRows, Sub(r) Assert.Equal({"ACME", "10", "100.00"}, {r("SYMBOL"), r("VOLUME"), r("PRICE")}))
    End Sub

    ' A quantity that the number of messages does not divide is sent whole: a buy of 1000 sliced
    ' into six messages goes to the server as six orders of whole quantities that add up to 1000.
    <Fact>
    Public Sub AQuantityThatTheMessagesDoNotDivideIsSentWhole()
        Dim lobjUser As New ProgramRun.User(True)
        Slice(lobjUser, "ACME", "1000", "100", "6")
        lobjUser.WaitForMessage(6)
        lobjUser.Run()
        Assert.Equal(6, lobjUser.Messages.Count)
        Assert.All(lobjUser.Messages, Sub(t) Assert.Matches(Constants.General.BUY & " \d+ @ 100 : ", t))
        Assert.Equal(1000L, lobjUser.Messages.Sum(Function(t) CLng(Text.RegularExpressions.Regex.Match(t, Constants.General.BUY & " (\d+) @ ").Groups(1).Value)))
    End Sub

    ' A scrip that the masters do not hold is refused by the window itself: nothing is sliced.
    <Fact>
    Public Sub AScripThatTheMastersDoNotHoldIsNotSliced()
        Dim lobjUser As New ProgramRun.User(True)
        Slice(lobjUser, "NOSUCH", "30", "100", "3")
        lobjUser.Add("the refusal", Function(m) lobjUser.Messages.Count > 0)
        lobjUser.Run()
        Assert.Contains(Constants.General.ERROR_NO_SCRIP_SELECTED, lobjUser.Messages.Single())
    End Sub

End Class
