' Opens the trade book and order book windows from this order-entry form, reusing an already open
' window or creating one, and filters it to the form's current strategy, series, contract and
' stored selection fields. When the underlying box holds a positive number, the strategy's start
' and end times are also passed. They come from the shared strategy collection, under a key built
' from the applied price, series, contract and strategy id. CurrentSummary keeps executed and
' pending rounds and quantities for one buy/sell side and raises a change event from every setter.
Imports GUI
Imports GUI.clsGUIUtility
Imports System.Timers
Imports GUI.frmConfirmTrade


Imports Constants
Imports ZALRORO
Imports GUI.frmOptionsPosition
Imports GUI.GUIMain
Imports UserConfiguration
Imports Infrastructure

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Series and contract number are both joined into the strategy collection key and passed as
    ''' text to the book windows.
    ''' </summary>
    Private mintSeries As Integer
    Private mintContractNo As Integer

    Public Delegate Sub SaveStrategyDetailsEventHandler(ByRef pobjStrategyDetails As ZALRORO.StrategyDetails, ByRef pstrErrorMessage As String, ByVal plngStrategyId As Long)

    ''' <summary>
    ''' These six values go unchanged, in this order, into the filter arguments of OpenTradeBook and
    ''' OpenOrderBook.
    ''' </summary>
    Private mstrUnderlying As String,
              mstrExpMonth As String,
    mstrOptType As String,
    mstrStrategy As String,
    mstrStrikePrice As String,
    mstrBuySell As String

    ''' <summary>
    ''' Only Add has an explicit value, so Edit, View and SavedAfterAdd take 2, 3 and 4.
    ''' </summary>
    Public Enum MODES
        Add = 1
        Edit
        View
        SavedAfterAdd
    End Enum

    ''' <summary>
    ''' Strategy id is the last segment of the strategy collection key.
    ''' </summary>
    Private mlngStrategyId As Long

    ''' <summary>
    ''' Shows trade book and opens in a new window, if not exists.
    ''' </summary>
    Private Sub tradeBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim x As frmListTrades
            ' If a trade book window is already open it is refreshed and refiltered here, and the
            ' method returns before anything new is created.
            If GUIMain.oMainForm.IsFormAlreadyOpen(GetType(frmListTrades), True, False, False) Then
                ' The lookup by type can return Nothing, so the form is then fetched from the
                ' open-forms table under the trade book key.
                x = GUIMain.GetOpenForm(GetType(frmListTrades))

                If x Is Nothing Then
                    x = CType(GUIMain.oOpenForms(KEY_TRADES_BOOK), cmpForm)
                End If

                x.RefreshControls()
                x.Show()
                x.Visible = True
                Invalidate()
                Invalidate()

                ' AndAlso keeps CInt from running on blank text. Text such as "abc" makes CInt
                ' throw into the outer Catch, where it is only logged. An input of "0" takes the
                ' Else branch without start and end times.
                If UnderlyingTextBox.Text.Trim.Length > 0 AndAlso CInt(UnderlyingTextBox.Text) > 0 AndAlso ExpMonthTextBox.Text.Trim.Length > 0 Then
                    ' With applied price text A, series 3, contract 7 and strategy id 42, the key
                    ' is A, 3, 7 and 42 joined by KEY_DELIMETER.
                    Dim key As String = AppliedPriceComboBox.Text & KEY_DELIMETER & mintSeries & KEY_DELIMETER & mintContractNo & KEY_DELIMETER & mlngStrategyId
                    Dim objStrategyDetails As Strategy = GUIMain.oStrategyCollection(key)
                    x.OpenTradeBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, objStrategyDetails.StartTime, objStrategyDetails.EndTime)
                Else
                    ' This overload passes no start and end times, so the book is filtered only by
                    ' the text fields.
                    x.OpenTradeBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING)
                End If
                ' Returning here skips the wait cursor, but Finally still resets the cursor to the
                ' default.
                Return
            End If
            ' The wait cursor is shown only while a new window is built, and Finally clears it on
            ' every exit.
            Me.Cursor = Cursors.WaitCursor

            x = New frmListTrades

            ' The main form becomes the owner only when the single-taskbar setting is on. The
            ' order book below sets the owner whatever that setting is.
            If GUIMain.gblnSingleTaskBar Then
                If x.Owner Is Nothing Then
                    x.Owner = GUIMain.oMainForm
                End If
            End If
            ' Failures in SetFormDetails or Show are ignored, so the new window is still filtered
            ' below.
            Try
                x.SetFormDetails()
                x.Visible = True
                x.Show()
            Catch ex As Exception
            End Try
            If UnderlyingTextBox.Text.Trim.Length > 0 AndAlso CInt(UnderlyingTextBox.Text) > 0 AndAlso ExpMonthTextBox.Text.Trim.Length > 0 Then
                Dim key As String = AppliedPriceComboBox.Text & KEY_DELIMETER & mintSeries & KEY_DELIMETER & mintContractNo & KEY_DELIMETER & mlngStrategyId
                Dim objStrategyDetails As Strategy = GUIMain.oStrategyCollection(key)
                x.OpenTradeBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, objStrategyDetails.StartTime, objStrategyDetails.EndTime)
            Else
                x.OpenTradeBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING)
            End If
        Catch ex As Exception
            ' Every error in the handler ends here, logged as message then stack trace, and no
            ' message is shown to the user.
            Logger.WriteLog(ex.Message)
            Logger.WriteLog(ex.StackTrace)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows order book and opens in a new window, if not exists.
    ''' </summary>
    Private Sub orderBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If GUIMain.oMainForm.IsFormAlreadyOpen(GetType(frmListOrders), True, False, False) Then
                Dim lobjlistOrderObj As frmListOrders
                ' Unlike the trade book, the open order book is taken only from the open-forms
                ' table under the order book key.
                lobjlistOrderObj = CType(GUIMain.oOpenForms(KEY_ORDERS_BOOK), cmpForm)

                lobjlistOrderObj.Show()
                lobjlistOrderObj.Visible = True
                Me.Invalidate()
                ' Here the refresh runs after the window is shown, before the order book is
                ' refiltered.
                lobjlistOrderObj.RefreshControls()

                If UnderlyingTextBox.Text.Trim.Length > 0 AndAlso CInt(UnderlyingTextBox.Text) > 0 AndAlso ExpMonthTextBox.Text.Trim.Length > 0 Then
                    Dim key As String = AppliedPriceComboBox.Text & KEY_DELIMETER & mintSeries & KEY_DELIMETER & mintContractNo & KEY_DELIMETER & mlngStrategyId
                    Dim objStrategyDetails As Strategy = GUIMain.oStrategyCollection(key)
                    lobjlistOrderObj.OpenOrderBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, objStrategyDetails.StartTime, objStrategyDetails.EndTime)
                Else
                    lobjlistOrderObj.OpenOrderBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING)
                End If
                Return
            End If
            ' The order book's creation path starts here, so only this path shows the wait cursor.
            Cursor = Cursors.WaitCursor

            Dim lobjListOrders = New frmListOrders

            If lobjListOrders.Owner Is Nothing Then
                lobjListOrders.Owner = GUIMain.oMainForm
            End If
            ' Setup and Show each have their own empty Catch, so a failure in one still lets the
            ' other run.
            Try
                lobjListOrders.SetFormDetails()
                lobjListOrders.Visible = True
            Catch ex As Exception
            End Try
            Try
                lobjListOrders.Show()
            Catch ex As Exception
            End Try
            ' This check omits the expiry-month test used elsewhere, so an empty expiry month
            ' still takes the key lookup path.
            If UnderlyingTextBox.Text.Trim.Length > 0 AndAlso CInt(UnderlyingTextBox.Text) > 0 Then
                Dim key As String = AppliedPriceComboBox.Text & KEY_DELIMETER & mintSeries & KEY_DELIMETER & mintContractNo & KEY_DELIMETER & mlngStrategyId
                Dim objStrategyDetails As Strategy = GUIMain.oStrategyCollection(key)
                lobjListOrders.OpenOrderBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, objStrategyDetails.StartTime, objStrategyDetails.EndTime)
            Else
                lobjListOrders.OpenOrderBook(StrategyComboBox.Text, CStr(mintSeries), CStr(mintContractNo), BLANK_STRING, BLANK_STRING, mstrUnderlying, mstrExpMonth, mstrOptType, mstrStrategy, mstrStrikePrice, mstrBuySell, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING)
            End If

            ' Only a newly created order book gets grid focus, because the reuse path has already
            ' returned.
            lobjListOrders.FocusOnGrid.Focus()

        Catch ex As Exception
            Logger.WriteLog(ex.Message)
            Logger.WriteLog(ex.StackTrace)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Delegate signatures declared for strategy status, forced full-order and book refresh
    ''' notifications.
    ''' </summary>
    Public Delegate Sub StrategyStatusChangedEventHandler(ByVal lobjStrategyDetails As ZALRORO.StrategyDetails, ByVal pblnInsertNew As Boolean)
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    Public Delegate Sub RefreshBookEventHandler()

End Class

''' <summary>
''' Running totals for one side of a strategy. The side indicator is fixed when the object is built
''' and sent with every change event.
''' </summary>
Public Class CurrentSummary

    ''' <summary>
    ''' Each event carries the side indicator, so one handler can serve both a buy and a sell
    ''' summary.
    ''' </summary>
    Public Event ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Event PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Event ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Event PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)

    ''' <summary>
    ''' Start and end dates are plain storage and raise no event.
    ''' </summary>
    Private mdatStartDate As Date
    Private mdatEndDate As Date

    Private mlngExecutedRounds As Long
    Private mlngPendingRounds As Long


    Private mlngExecutedQty As Long
    Private mlngPendingQty As Long
    Private mintBuySellIndicator As Short

    ''' <summary>
    ''' Only the two quantity setters take this lock. The getters and the rounds setters run
    ''' unsynchronised.
    ''' </summary>
    Private objLock As New Object

    Public Sub New(ByVal pintBuySellIndicator As Short)
        mintBuySellIndicator = pintBuySellIndicator
    End Sub

    Public Property StartDate() As Date
        Get
            Return mdatStartDate
        End Get
        Set(ByVal Value As Date)
            mdatStartDate = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return mdatEndDate
        End Get
        Set(ByVal Value As Date)
            mdatEndDate = Value
        End Set
    End Property

    Public Property ExecutedRounds() As Long
        Get
            Return mlngExecutedRounds
        End Get
        Set(ByVal Value As Long)
            mlngExecutedRounds = Value
            ' The event fires on every assignment, even when the new value equals the old one.
            RaiseEvent ExecutedRoundsChanged(mintBuySellIndicator, mlngExecutedRounds)
        End Set
    End Property

    Public Property PendingRounds() As Long
        Get
            Return mlngPendingRounds
        End Get
        Set(ByVal Value As Long)
            ' Pending rounds raise their event after the field is stored, so handlers reading the
            ' property see the new value.
            mlngPendingRounds = Value
            RaiseEvent PendingRoundsChanged(mintBuySellIndicator, mlngPendingRounds)
        End Set
    End Property

    Public Property ExecutedQty() As Long
        Get
            Return mlngExecutedQty
        End Get
        Set(ByVal Value As Long)
            ' Assigning and notifying happen inside the lock, so on other threads a second
            ' quantity update waits until the current handlers return.
            SyncLock objLock
                Try
                    mlngExecutedQty = Value
                    ' Any exception from a handler is swallowed, and the new quantity stays
                    ' assigned.
                    RaiseEvent ExecutedQtyChanged(mintBuySellIndicator, mlngExecutedQty)
                Catch ex As Exception
                End Try
            End SyncLock
        End Set
    End Property

    Public Property PendingQty() As Long
        Get
            Return mlngPendingQty
        End Get
        Set(ByVal Value As Long)
            ' PendingQty shares ExecutedQty's lock, so the two quantity updates and their events
            ' never interleave.
            SyncLock objLock
                Try
                    mlngPendingQty = Value
                    RaiseEvent PendingQtyChanged(mintBuySellIndicator, mlngPendingQty)
                Catch ex As Exception
                End Try
            End SyncLock
        End Set
    End Property
End Class
