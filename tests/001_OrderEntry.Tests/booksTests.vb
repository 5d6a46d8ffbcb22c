Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The books of the main window (order book, trade book, net position, MTM, margins) through the
''' program's own start against the stand-in trading server: orders are sent as the order entry
''' sends them, the book is opened by the handler that the ribbon calls, and what it lists is read.
''' </summary>
Public Class booksTests

    ''' <summary>A cash order of the scrip 2885 of NSE, sent through the order entry's own class; its number as the server gave it.</summary>
    Private Shared Function Place(ByVal pstrSide As String, ByVal pstrQuantity As String, ByVal pstrPrice As String) As String
        Dim lobjOrder As New OrderEntry.CashOrderEntry() With {.Exchange = Constants.General.EX_NSE, .Token = 2885, .Symbol = "RELIANCE",
            .BuySellIndicator = pstrSide, .Volume = pstrQuantity, .Price = pstrPrice, .BackOfficeId = "DEMO"}
        Dim lstrMessage As String = "", lintError As Integer
        Assert.True(lobjOrder.SaveOrder(Nothing, lstrMessage, lintError, True, True, False), lstrMessage)
        Return lobjOrder.OrderNumber
    End Function

    ''' <summary>
    ''' The rows that a book's list draws, each as its cells by column name: the list is drawn
    ''' afresh, and each row of its virtual size is read from the item that the list makes for it
    ''' while it draws; a row that it doesn't draw is left out.
    ''' </summary>
    Private Shared Function Rows(ByVal pobjList As InheritedList.InheritedVirtualListfast) As List(Of Dictionary(Of String, String))
        Dim lobjItems As New Dictionary(Of Integer, ListViewItem)
        Dim lobjDrawn As RetrieveVirtualItemEventHandler = Sub(s, e) lobjItems(e.ItemIndex) = e.Item
        AddHandler pobjList.RetrieveVirtualItem, lobjDrawn
        pobjList.Invalidate(True)
        Application.DoEvents()
        RemoveHandler pobjList.RetrieveVirtualItem, lobjDrawn
        Dim lobjRows As New List(Of Dictionary(Of String, String))
        For lintRow As Integer = 0 To pobjList.VirtualListSize - 1
            If Not lobjItems.ContainsKey(lintRow) Then Continue For
            Dim lobjRow As New Dictionary(Of String, String)
            For lintColumn As Integer = 0 To pobjList.Columns.Count - 1
                lobjRow(pobjList.Columns(lintColumn).Text) = lobjItems(lintRow).SubItems(lintColumn).Text
            Next
            lobjRows.Add(lobjRow)
        Next
        Return lobjRows
    End Function

    <DllImport("libX11")>
    Private Shared Function XQueryTree(ByVal pptrDisplay As IntPtr, ByVal pptrWindow As IntPtr, ByRef pptrRoot As IntPtr, ByRef pptrParent As IntPtr, ByRef pptrChildren As IntPtr, ByRef pintCount As Integer) As Integer
    End Function
    <DllImport("libX11")>
    Private Shared Function XFree(ByVal pptrData As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The place of a window among the screen's windows, the lowest first (the X server's stacking
    ''' order, asked on the program's own X connection): its X window is climbed up to the child of
    ''' the root that holds it.
    ''' </summary>
    Private Shared Function StackPlace(ByVal pobjForm As Form) As Integer
        Dim lptrDisplay As IntPtr = CType(GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("DisplayHandle", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), IntPtr)
        Dim lptrWindow As IntPtr = pobjForm.Handle, lptrRoot, lptrParent, lptrChildren As IntPtr, lintCount As Integer
        Do
            XQueryTree(lptrDisplay, lptrWindow, lptrRoot, lptrParent, lptrChildren, lintCount)
            XFree(lptrChildren)
            If lptrParent = lptrRoot Then Exit Do
            lptrWindow = lptrParent
        Loop
        XQueryTree(lptrDisplay, lptrRoot, lptrRoot, lptrParent, lptrChildren, lintCount)
        StackPlace = Enumerable.Range(0, lintCount).First(Function(i) Marshal.ReadIntPtr(lptrChildren, i * IntPtr.Size) = lptrWindow)
        XFree(lptrChildren)
    End Function

    ''' <summary>
    ''' Logs in, sends a buy of 10 at 100 and a crossing sell of 4 at 99, opens the book and waits
    ''' (a minute at most) until its list draws the rows expected. Returns the two order numbers
    ''' and the rows.
    ''' </summary>
    Private Shared Function OpenBook(ByVal pobjOpen As Action(Of frmMDI), ByVal pobjList As Func(Of frmMDI, InheritedList.InheritedVirtualListfast), ByVal pintRows As Integer, ByRef pstrBuy As String, ByRef pstrSell As String) As List(Of Dictionary(Of String, String))
        Dim lobjRows As List(Of Dictionary(Of String, String)) = Nothing
        Dim lstrBuy As String = Nothing, lstrSell As String = Nothing
        Dim lintTicks As Integer
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    lintTicks += 1
                    If lintTicks = 1 Then
                        lstrBuy = Place(Constants.General.BUY, "10", "100")
                        lstrSell = Place(Constants.General.SELL, "4", "99")
                        pobjOpen(pobjMain)
                        Return False
                    End If
                    Dim lobjList As InheritedList.InheritedVirtualListfast = pobjList(pobjMain)
                    lobjRows = If(lobjList Is Nothing, New List(Of Dictionary(Of String, String)), Rows(lobjList))
                    Return lobjRows.Count >= pintRows OrElse lobjWait.Over(pintRows & " rows in the book")
                End Function)
        End Using
        lobjWait.Check()
        pstrBuy = lstrBuy
        pstrSell = lstrSell
        Return lobjRows
    End Function

    ' F3, the order book: both orders with the numbers the server gave them, the buy partly traded
    ' (6 of 10 pending) and the sell traded in full.
    <Fact>
    Public Sub TheOrderBookListsTheOrdersWithTheServersNumbers()
        Dim lstrBuy As String = Nothing, lstrSell As String = Nothing
        Dim lobjRows = OpenBook(Sub(m) m.mntOrders_Click(), Function(m) 큕.Globals.gfrmOrders.vsvlistOrders, 2, lstrBuy, lstrSell)
        Assert.Equal(2, lobjRows.Count)
        Dim lobjBuy = lobjRows.Single(Function(r) r("OEID") = lstrBuy)
        Dim lobjSell = lobjRows.Single(Function(r) r("OEID") = lstrSell)
        Assert.Equal({"BUY", "10", "6", "4"}, {lobjBuy("BUY/SELL"), lobjBuy("VOLUME"), lobjBuy("PENDING QTY"), lobjBuy("TRADED QTY")})
        Assert.Equal({"SELL", "4", "0", "4"}, {lobjSell("BUY/SELL"), lobjSell("VOLUME"), lobjSell("PENDING QTY"), lobjSell("TRADED QTY")})
    End Sub

    ' F8, the trade book: the crossing buy and sell give one trade of 4 on each side, at the price
    ' of the order that rested in the book (the buy at 100), and the list draws both rows (filled
    ' on the request's thread, it draws none under Mono).
    <Fact>
    Public Sub ACrossingBuyAndSellShowInTheTradeBook()
        Dim lstrBuy As String = Nothing, lstrSell As String = Nothing
        Dim lobjRows = OpenBook(Sub(m) m.mntTrades_Click(), Function(m) 큕.Globals.gfrmTrades.lstOrders, 2, lstrBuy, lstrSell)
        Assert.Equal(2, lobjRows.Count)
        Dim lobjBuy = lobjRows.Single(Function(r) r("ORD. NO") = lstrBuy)
        Dim lobjSell = lobjRows.Single(Function(r) r("ORD. NO") = lstrSell)
        Assert.Equal({"BUY", "4", "100.00"}, {lobjBuy("BUY/SELL"), lobjBuy("QTY"), lobjBuy("PRICE")})
        Assert.Equal({"SELL", "4", "100.00"}, {lobjSell("BUY/SELL"), lobjSell("QTY"), lobjSell("PRICE")})
    End Sub

    ' F8, then F3: the order book, made hidden at the login before the trade book, comes to the
    ' front of the trade book opened before it (under Mono without a window manager a window shown
    ' again keeps its place behind the windows made after it, unless it is raised).
    <Fact>
    Public Sub TheOrderBookOpenedAfterTheTradeBookComesToTheFront()
        Dim lintOrders, lintTrades As Integer
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    pobjMain.mntTrades_Click()
                    pobjMain.mntOrders_Click()
                    lintOrders = StackPlace(큕.Globals.gfrmOrders)
                    lintTrades = StackPlace(큕.Globals.gfrmTrades)
                    Return True
                End Function)
        End Using
        Assert.True(lintOrders > lintTrades, "order book at " & lintOrders & ", trade book at " & lintTrades)
    End Sub

    ' The order book's status filter: with TRADED chosen (row 3 of its status table), opening the
    ' book again lists only the sell that traded in full, not the partly traded buy (waited for a
    ' minute at most).
    <Fact>
    Public Sub TheOrderBooksStatusFilterListsOnlyTheOrdersOfThatStatus()
        Dim lstrBuy As String = Nothing, lstrSell As String = Nothing
        Dim lintOpened As Integer
        Dim lobjRows = OpenBook(Sub(m) m.mntOrders_Click(),
            Function(m)
                lintOpened += 1
                If lintOpened = 5 Then
                    큕.Globals.gfrmOrders.cmplblcombosubtype.SelectedIndex = 3
                    m.mntOrders_Click()
                End If
                Return If(lintOpened > 5 AndAlso 큕.Globals.gfrmOrders.vsvlistOrders.GetItemCountNew() = 1, 큕.Globals.gfrmOrders.vsvlistOrders, Nothing)
            End Function, 1, lstrBuy, lstrSell)
        Assert.Equal({lstrSell}, lobjRows.Select(Function(r) r("OEID")).ToArray())
    End Sub

End Class
