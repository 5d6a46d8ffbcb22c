' Runs an automated order strategy on its own thread, placing buy-side and sell-side orders from a
' list of order entries in rounds, either for a set number of rounds, until an end time, or with
' no limit until stopped or until an order is refused. Two CurrentSummary objects hold the
' per-side counters. Their change events are copied into StrategyDetails and raised again, and
' after each side is placed, UpdateValues writes StrategyDetails to the client database. Callers
' must set StrategyDetails and StrategyThread before StartThread, because Run and CallRound read
' StrategyDetails without a null check. Suspend, resume and stop only set flags under
' objSuspendSync; the strategy thread acts on them in CheckThreadState between rounds.
Imports ZALRORO
Imports System.Threading
Imports Utilities
Imports OrderEntry
Imports RecordSplitter
Imports Constants
Imports ZALRORO.ClientSocket
Imports MKT = ZALRORO.MarketDataMapping
Imports System.ComponentModel
Imports System.Math
Imports Infrastructure


Public Class Strategy

#Region " Declaration "

    Private Delegate Sub StrategySuccessHandler()

    Private objOrderEntryForm As frmQuoteOrderEntry
    Private objCurrentSummaryBuy As CurrentSummary
    Private objCurrentSummarySell As CurrentSummary
    Private objStrategyDetails As StrategyDetails
    Private objThread As Thread
    Private objOrderEntry As ArrayList
    Private strStrategyName As String
    Private lngNoOfRounds As Long
    Private dblDuration As Double
    Private blnEndThread As Boolean
    ''' <summary>
    ''' Set by SuspendThread and cleared by StartThread and WakeSuspendingThread. CheckThreadState
    ''' reads it again under objSuspendSync before it suspends.
    ''' </summary>
    Private blnSuspend As Boolean
    ''' <summary>
    ''' True only while the strategy thread has committed to suspending itself. WakeSuspendingThread
    ''' uses it to decide whether a Resume is needed.
    ''' </summary>
    Private blnSuspending As Boolean
    Private objSuspendSync As New Object
    ''' <summary>
    ''' Sleep in milliseconds between rounds. PoolFrequency ignores values of zero or less, so the
    ''' value stays positive.
    ''' </summary>
    Private intPoolFrequency As Integer = 50
    Private blnStrategyStarted As Boolean = False
    Private strToken_Key As String
    Private strInstType As String
    Private strCompCode As String
    Private strSymbol As String
    ''' <summary>
    ''' Cached last traded price. UpdateTriggerPrice fetches it only while it is 0, so once it is
    ''' non-zero it is reused until the LTP property replaces it.
    ''' </summary>
    Private dblLtp As Double = 0
    Private dblPriceDifference As Double = 0
    Private strLtpLock As New Object
    ''' <summary>
    ''' Called synchronously on the strategy thread after every order side is placed, so each
    ''' placement waits for the database write in UpdateValues.
    ''' </summary>
    Private objStrategySuccess As New StrategySuccessHandler(AddressOf UpdateValues)

#End Region

#Region " Events "

    Public Event Event_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Event Event_PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Event Event_ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Event Event_PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
    Public Event ValidationFailed(ByVal pstrValidationMessage As String)

#End Region

#Region " Strategy Events "

    ''' <summary>
    ''' Both summaries share these four handlers, so the indicator picks the side. Any indicator
    ''' other than BUY_VALUE is written to the sell fields. The Nothing check covers events raised
    ''' before StrategyDetails is assigned, such as those raised while the constructor sets
    ''' PendingRounds.
    ''' </summary>
    Private Sub objCurrentSummary_Event_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
        If Not objStrategyDetails Is Nothing Then
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then objStrategyDetails.Lv_Executed_Buy_Rounds = plngExecutedRounds Else objStrategyDetails.Lv_Executed_Sell_Rounds = plngExecutedRounds
        End If
        RaiseEvent Event_ExecutedRoundsChanged(pintBuySellIndicator, plngExecutedRounds)
    End Sub

    Private Sub objCurrentSummary_Event_PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
        If Not objStrategyDetails Is Nothing Then
            If pintBuySellIndicator = CInt(Constants.General.BUY_VALUE) Then objStrategyDetails.Lv_Pending_Buy_Rounds = plngPendingRounds Else objStrategyDetails.Lv_Pending_Sell_Rounds = plngPendingRounds
        End If
        RaiseEvent Event_PendingRoundsChanged(pintBuySellIndicator, plngPendingRounds)
    End Sub

    Private Sub objCurrentSummary_Event_ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
        If Not objStrategyDetails Is Nothing Then
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then objStrategyDetails.Lv_Executed_Buy_Qty = plngExecutedQty Else objStrategyDetails.Lv_Executed_Sell_Qty = plngExecutedQty
        End If
        RaiseEvent Event_ExecutedQtyChanged(pintBuySellIndicator, plngExecutedQty)
    End Sub

    Private Sub objCurrentSummary_Event_PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
        If Not objStrategyDetails Is Nothing Then
            If pintBuySellIndicator = CInt(Constants.General.BUY_VALUE) Then objStrategyDetails.Lv_Pending_Buy_Qty = plngPendingQty Else objStrategyDetails.Lv_Pending_Sell_Qty = plngPendingQty
        End If
        RaiseEvent Event_PendingQtyChanged(pintBuySellIndicator, plngPendingQty)
    End Sub

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The token key must contain at least three "^"-separated parts, otherwise strArr(2) throws
    ''' IndexOutOfRangeException. For example, "A^B^C" gives instrument type A, company code B and
    ''' symbol C. The handlers are attached before PendingRounds is set, so the initial pending
    ''' counts go through the same event path.
    ''' </summary>
    Public Sub New(ByVal pobjOrderEntry As ArrayList, ByVal pstrStrategyName As String, ByVal plngNoOfRounds As Long, ByVal plngDuration As Double, ByVal plngQty As Long, ByVal pstrToken_Key As String, ByVal pdblPriceDifference As Double)
        objCurrentSummaryBuy = New CurrentSummary(Constants.General.BUY_VALUE)
        AddHandler objCurrentSummaryBuy.ExecutedQtyChanged, AddressOf objCurrentSummary_Event_ExecutedQtyChanged
        AddHandler objCurrentSummaryBuy.ExecutedRoundsChanged, AddressOf objCurrentSummary_Event_ExecutedRoundsChanged
        AddHandler objCurrentSummaryBuy.PendingQtyChanged, AddressOf objCurrentSummary_Event_PendingQtyChanged
        AddHandler objCurrentSummaryBuy.PendingRoundsChanged, AddressOf objCurrentSummary_Event_PendingRoundsChanged

        objCurrentSummarySell = New CurrentSummary(Constants.General.SELL_VALUE)
        AddHandler objCurrentSummarySell.ExecutedQtyChanged, AddressOf objCurrentSummary_Event_ExecutedQtyChanged
        AddHandler objCurrentSummarySell.ExecutedRoundsChanged, AddressOf objCurrentSummary_Event_ExecutedRoundsChanged
        AddHandler objCurrentSummarySell.PendingQtyChanged, AddressOf objCurrentSummary_Event_PendingQtyChanged
        AddHandler objCurrentSummarySell.PendingRoundsChanged, AddressOf objCurrentSummary_Event_PendingRoundsChanged

        lngNoOfRounds = plngNoOfRounds
        dblDuration = plngDuration
        objOrderEntry = pobjOrderEntry
        strToken_Key = pstrToken_Key
        Dim strArr() As String = strToken_Key.Split("^")
        strInstType = strArr(0)
        strCompCode = strArr(1)
        strSymbol = strArr(2)
        dblPriceDifference = pdblPriceDifference
        ' Both sides start with every round pending. For example, 5 rounds gives pending buy 5 and
        ' pending sell 5.
        Me.PendingRounds(Constants.General.BUY_VALUE) = lngNoOfRounds
        Me.PendingRounds(Constants.General.SELL_VALUE) = lngNoOfRounds
    End Sub

#End Region

#Region " Public Properties "

    Public Property StrategyStarted() As Boolean
        Get
            Return blnStrategyStarted
        End Get
        Set(ByVal Value As Boolean)
            blnStrategyStarted = Value
        End Set
    End Property
    Public Property OrderEntryForm() As frmQuoteOrderEntry
        Get
            Return objOrderEntryForm
        End Get
        Set(ByVal Value As frmQuoteOrderEntry)
            objOrderEntryForm = Value
        End Set
    End Property

    Public Property StrategyDetails() As StrategyDetails
        Get
            Return objStrategyDetails
        End Get
        Set(ByVal Value As StrategyDetails)
            objStrategyDetails = Value
        End Set
    End Property
    WriteOnly Property StrategyThread() As Thread
        Set(ByVal Value As Thread)
            objThread = Value
        End Set
    End Property
    ''' <summary>
    ''' Values of zero or less are ignored, so the default of 50 ms stays in force.
    ''' </summary>
    WriteOnly Property PoolFrequency() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                intPoolFrequency = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start and end times are kept only on the buy summary. The sell summary's dates are never set
    ''' here.
    ''' </summary>
    Public Property StartTime() As Date
        Get
            Return objCurrentSummaryBuy.StartDate
        End Get
        Set(ByVal Value As Date)
            objCurrentSummaryBuy.StartDate = Value
        End Set
    End Property

    Public Property EndTime() As Date
        Get
            Return objCurrentSummaryBuy.EndDate
        End Get
        Set(ByVal Value As Date)
            objCurrentSummaryBuy.EndDate = Value
        End Set
    End Property
    ''' <summary>
    ''' For an indicator that is neither BUY_VALUE nor SELL_VALUE, the getter returns Nothing, which
    ''' is 0 for Long, and the setter does nothing. The other side-indexed properties follow the
    ''' same rule.
    ''' </summary>
    Default Public Property PendingRounds(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                Return objCurrentSummaryBuy.PendingRounds
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                Return objCurrentSummarySell.PendingRounds
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                objCurrentSummaryBuy.PendingRounds = Value
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                objCurrentSummarySell.PendingRounds = Value
            End If
        End Set
    End Property

    Public Property PendingQty(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                Return objCurrentSummaryBuy.PendingQty
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                Return objCurrentSummarySell.PendingQty
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                objCurrentSummaryBuy.PendingQty = Value
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                objCurrentSummarySell.PendingQty = Value
            End If
        End Set
    End Property

    Public Property ExecutedQty(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                Return objCurrentSummaryBuy.ExecutedQty
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                Return objCurrentSummarySell.ExecutedQty
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                objCurrentSummaryBuy.ExecutedQty = Value
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                objCurrentSummarySell.ExecutedQty = Value
            End If
        End Set
    End Property

    Public Property ExecutedRounds(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                Return objCurrentSummaryBuy.ExecutedRounds
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                Return objCurrentSummarySell.ExecutedRounds
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                objCurrentSummaryBuy.ExecutedRounds = Value
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                objCurrentSummarySell.ExecutedRounds = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for an unknown indicator, so callers must check the result before using it.
    ''' </summary>
    Public ReadOnly Property CurrentSummary(ByVal pintBuySellIndicator As Short) As CurrentSummary
        Get
            If pintBuySellIndicator = Constants.General.BUY_VALUE Then
                Return objCurrentSummaryBuy
            ElseIf pintBuySellIndicator = Constants.General.SELL_VALUE Then
                Return objCurrentSummarySell
            End If
            Return Nothing
        End Get
    End Property

    ReadOnly Property Token_Key() As String
        Get
            Return strToken_Key
        End Get
    End Property

    Property LTP() As Double
        Get
            SyncLock strLtpLock
                Return dblLtp
            End SyncLock
        End Get
        Set(ByVal Value As Double)
            SyncLock strLtpLock
                Try
                    dblLtp = Value
                Catch ex As Exception
                End Try
            End SyncLock
        End Set
    End Property

    Public WriteOnly Property OrderEntry() As ArrayList
        Set(ByVal Value As ArrayList)
            objOrderEntry = Value
        End Set
    End Property

    Public WriteOnly Property NoOfRounds() As Long
        Set(ByVal Value As Long)
            lngNoOfRounds = Value
        End Set
    End Property

    Public WriteOnly Property Duration() As Double
        Set(ByVal Value As Double)
            dblDuration = Value
        End Set
    End Property

    ''' <summary>
    ''' Reports Stopped when no thread is assigned, which also covers any call after StopThread has
    ''' cleared objThread.
    ''' </summary>
    Public ReadOnly Property ThreadState() As ThreadState
        Get
            If Not objThread Is Nothing Then
                Return objThread.ThreadState
            End If
            Return System.Threading.ThreadState.Stopped
        End Get
    End Property
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Only raises the flag. The thread suspends itself at its next CheckThreadState, after the
    ''' round in progress has finished.
    ''' </summary>
    Public Sub SuspendThread()
        Try
            blnSuspend = True
        Catch ex As Exception
            Logger.WriteLog(StrategyMessages.Message04 & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The thread is resumed only once it has suspended itself; one that has not seen the flag yet
    ''' runs on. An exception is logged, not passed on.
    ''' </summary>
    Public Sub ResumeThread()
        Try
            WakeSuspendingThread(objThread)
        Catch ex As Exception
            Logger.WriteLog(StrategyMessages.Message05 & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' pstrMessage is set only on failure: Message06 when no thread is assigned, or the exception
    ''' text when Start throws, for example on a thread that was already started. The end time is
    ''' set only in duration mode and not for a suspended thread. For example, a duration of 1.5
    ''' gives an end time 90 seconds from now.
    ''' </summary>
    Public Sub StartThread(ByRef pstrMessage As String)
        Try
            If Not objThread Is Nothing Then
                If dblDuration > 0 Then
                    If Not (objThread.ThreadState = ThreadState.Suspended OrElse objThread.ThreadState = ThreadState.SuspendRequested) Then
                        Me.EndTime = Now.AddMinutes(dblDuration)
                    End If
                End If
                ' Clears any suspend request made before the start, so the first CheckThreadState
                ' does not suspend at once.
                blnSuspend = False
                objThread.Start()
            Else
                pstrMessage = StrategyMessages.Message06
            End If
        Catch ex As Exception
            pstrMessage = ex.Message
            Logger.WriteLog(StrategyMessages.Message07 & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the end flag before waking, so a suspended thread returns False from CheckThreadState
    ''' as soon as it resumes. Clearing objThread afterwards makes every later CheckThreadState path
    ''' return False. Exceptions from the wake are discarded.
    ''' </summary>
    Public Sub StopThread()
        Try
            blnEndThread = True
            WakeSuspendingThread(objThread)
        Catch

        End Try
        objThread = Nothing
    End Sub

#End Region

#Region " Run "

    ''' <summary>
    ''' Exactly one mode is chosen: no rounds and no duration loops until stopped or refused; rounds
    ''' with no duration loops until both sides reach the count; duration with no rounds loops until
    ''' EndTime. Any other combination, such as both being positive, runs no round at all and goes
    ''' straight to the end status.
    ''' </summary>
    Public Sub Run()
        ' Each loop exits as soon as this message is non-blank. If no order is refused, the
        ' initial Message08 is the text passed to ValidationFailed.
        Dim strValidationMessage As String = StrategyMessages.Message08
        Dim blnIsBuy As Boolean = True

        '' Keep running until number of rounds reached
        If lngNoOfRounds = 0 AndAlso dblDuration = 0 Then
            Do While 1
                Me.CallRound(strValidationMessage, False, blnIsBuy)
                If Not strValidationMessage Is Nothing AndAlso strValidationMessage.Trim.Length > 0 Then
                    Exit Do
                End If
                If Not Me.CheckThreadState() Then
                    Exit Do
                End If
            Loop
        ElseIf lngNoOfRounds > 0 AndAlso dblDuration = 0 Then
            ' Example with 2 rounds. Call 1 (isBuy True): the buy is placed because executed buy
            ' is 0, and the sell is placed because its skip test needs isBuy False, giving 1 and
            ' 1. Call 2 (isBuy False): the buy skip needs isBuy True, so the buy is placed, and
            ' the sell count is below 2, so the sell is placed, giving 2 and 2. The loop then
            ' ends.
            Do While ExecutedRounds(Constants.General.BUY_VALUE) < lngNoOfRounds OrElse ExecutedRounds(Constants.General.SELL_VALUE) < lngNoOfRounds
                Me.CallRound(strValidationMessage, True, blnIsBuy)
                If Not strValidationMessage Is Nothing AndAlso strValidationMessage.Trim.Length > 0 Then
                    Exit Do
                End If
                If Not Me.CheckThreadState() Then
                    Exit Do
                End If
            Loop
        ElseIf lngNoOfRounds = 0 AndAlso dblDuration > 0 Then
            Do While Now < EndTime
                Me.CallRound(strValidationMessage, False, blnIsBuy)
                If Not strValidationMessage Is Nothing AndAlso strValidationMessage.Trim.Length > 0 Then
                    Exit Do
                End If
                If Not Me.CheckThreadState() Then
                    Exit Do
                End If
            Loop
        End If
        ' Runs whichever way the loop ended, including a stop or a refused order, so the end
        ' status and the event are always produced. It throws if StrategyDetails was never set.
        objStrategyDetails.Status = StrategyConstants.TA10_END
        RaiseEvent ValidationFailed(strValidationMessage)
    End Sub

#End Region

#Region " Thread Execution "

#Region " Checks for Thread State "

    ''' <summary>
    ''' Returns False to end the Run loop. It runs on the strategy thread, so Suspend blocks right
    ''' here until ResumeThread or StopThread. Otherwise it sleeps intPoolFrequency ms between rounds; the default
    ''' 50 ms allows at most 20 rounds a second, plus the time spent placing orders.
    ''' </summary>
    Private Function CheckThreadState() As Boolean
        Dim blnJobSuccess As Boolean = True

        ' Suspend takes priority over end. After a resume, the loop goes on only if StopThread did
        ' not also ask for an end.
        If blnSuspend Then
            If Not objThread Is Nothing Then
                Dim blnSuspendNow As Boolean
                ' Rereads the flag under the same lock that WakeSuspendingThread uses. Either the
                ' wake clears the flag first, and no suspend happens, or this thread marks itself
                ' as suspending first, and the wake waits for it and resumes it, so no wake is
                ' lost.
                SyncLock objSuspendSync
                    blnSuspendNow = blnSuspend
                    blnSuspending = blnSuspendNow
                End SyncLock
                If blnSuspendNow Then objThread.Suspend()
                blnJobSuccess = Not blnEndThread
            Else
                blnJobSuccess = False
            End If
        ElseIf blnEndThread Then

            If Not objThread Is Nothing Then
                blnJobSuccess = False
            Else
                blnJobSuccess = False
            End If
        Else
            ' Normal path: the caller's round goes on after the poll sleep. A missing thread means
            ' StopThread has run, so the loop ends.
            If Not objThread Is Nothing Then
                If objThread.ThreadState = ThreadState.Suspended Then
                    objThread.Resume()
                Else
                    Thread.Sleep(intPoolFrequency)
                End If
            Else
                blnJobSuccess = False
            End If
        End If
        Return blnJobSuccess
    End Function

    ''' <summary>
    ''' Clears the suspend request. Resume is called only when the strategy thread has already
    ''' committed to suspending, because Thread.Resume throws ThreadStateException on a thread that
    ''' is not suspended. For this reason the wait spins until the Suspended bit is set.
    ''' </summary>
    Private Sub WakeSuspendingThread(ByVal pobjThread As Thread)
        Dim blnWake As Boolean
        SyncLock objSuspendSync
            blnSuspend = False
            blnWake = blnSuspending
            blnSuspending = False
        End SyncLock
        If blnWake AndAlso Not pobjThread Is Nothing Then
            While (pobjThread.ThreadState And Threading.ThreadState.Suspended) <> Threading.ThreadState.Suspended
                Thread.Sleep(0)
            End While
            pobjThread.Resume()
        End If
    End Sub

    ''' <summary>
    ''' Handles one buy side and then one sell side per call. pblnIsBuy flips at the end and is
    ''' carried between calls by Run, so the two sides take turns being allowed to be skipped.
    ''' pblnCheckRounds selects the rounds-limited rules, which also count down PendingRounds.
    ''' </summary>
    Private Sub CallRound(ByRef pstrValidationMessage As String, ByVal pblnCheckRounds As Boolean, ByRef pblnIsBuy As Boolean)
        If pblnCheckRounds Then

            '' Call either BUY or SELL Based on the Round
            If ExecutedRounds(Constants.General.BUY_VALUE) >= lngNoOfRounds AndAlso PendingQty(Constants.General.BUY_VALUE) = 0 AndAlso pblnIsBuy = True Then
                '' Do Nothing and Call Sell order
            Else
                If objStrategyDetails.IsAutoUpdateQuote Then
                    'Increment price
                    UpdateTriggerPrice(Constants.General.BUY)
                End If

                Me.PlaceOrder(pstrValidationMessage, Constants.General.BUY)

                ExecutedRounds(Constants.General.BUY_VALUE) += 1
                PendingRounds(Constants.General.BUY_VALUE) = PendingRounds(Constants.General.BUY_VALUE) - 1
                ' Pending quantity is reset to the first entry's volume after every placement. It
                ' can fall to 0 again only if it is changed outside this method.
                PendingQty(Constants.General.BUY_VALUE) = GetVolume()
                objStrategySuccess.Invoke()
            End If
        Else
            '' Call either BUY or SELL Based on the Round
            If PendingQty(Constants.General.BUY_VALUE) > 0 AndAlso pblnIsBuy = True Then
                '' Do Nothing and Call Sell order

            Else
                'Increment price
                If objStrategyDetails.IsAutoUpdateQuote Then
                    'Increment price
                    UpdateTriggerPrice(Constants.General.BUY)
                End If

                Me.PlaceOrder(pstrValidationMessage, Constants.General.BUY)

                ExecutedRounds(Constants.General.BUY_VALUE) += 1
                PendingQty(Constants.General.BUY_VALUE) = GetVolume()
                objStrategySuccess.Invoke()
            End If
        End If

        ' A refused buy stops the round before any sell is placed. pblnIsBuy is not flipped, and
        ' Run then exits on the same message.
        If Not pstrValidationMessage Is Nothing AndAlso pstrValidationMessage.Trim.Length > 0 Then Return

        If pblnCheckRounds Then
            If ExecutedRounds(Constants.General.SELL_VALUE) >= lngNoOfRounds AndAlso PendingQty(Constants.General.SELL_VALUE) = 0 AndAlso pblnIsBuy = False Then
                '' Do Nothing and Call Sell order
            Else

                If objStrategyDetails.IsAutoUpdateQuote Then
                    'Increment price
                    UpdateTriggerPrice(Constants.General.SELL)
                End If

                Me.PlaceOrder(pstrValidationMessage, Constants.General.SELL)
                ExecutedRounds(Constants.General.SELL_VALUE) += 1
                PendingRounds(Constants.General.SELL_VALUE) = PendingRounds(Constants.General.SELL_VALUE) - 1
                PendingQty(Constants.General.SELL_VALUE) = GetVolume()
                objStrategySuccess.Invoke()
            End If
        Else
            If PendingQty(Constants.General.SELL_VALUE) > 0 AndAlso pblnIsBuy = False Then

            Else
                If objStrategyDetails.IsAutoUpdateQuote Then
                    'Increment price
                    UpdateTriggerPrice(Constants.General.SELL)
                End If

                Me.PlaceOrder(pstrValidationMessage, Constants.General.SELL)
                ExecutedRounds(Constants.General.SELL_VALUE) += 1
                PendingQty(Constants.General.SELL_VALUE) = GetVolume()

                objStrategySuccess.Invoke()
            End If
        End If

        pblnIsBuy = Not pblnIsBuy
    End Sub

    ''' <summary>
    ''' Sends every entry whose BuySellIndicator equals the given side, or all entries when the side
    ''' is empty. The type test is exact, so any entry that is not exactly CashOrderEntry is cast to
    ''' DerivativesOrderEntry. An entry of any other type throws InvalidCastException. The reason of
    ''' an order that is refused comes back in pstrValidationMessage.
    ''' </summary>
    Private Sub PlaceOrder(ByRef pstrValidationMessage As String, Optional ByVal pstrBuySellIndicator As String = "")
        Dim intScripCount As Integer
        Dim strMessage As String = Nothing
        ' strMessage is shared by all entries, and the validation message is only ever overwritten
        ' on failure. The last refused entry therefore wins, and an earlier refusal is never
        ' cleared by a later success.
        For intIndex = 0 To objOrderEntry.Count - 1
            If objOrderEntry(intIndex).GetType Is GetType(CashOrderEntry) Then
                If pstrBuySellIndicator.Trim.Length = 0 Then

                    If Not DirectCast(objOrderEntry(intIndex), CashOrderEntry).SaveOrder(Nothing, strMessage, intScripCount, False, False, False) Then pstrValidationMessage = strMessage

                Else
                    If pstrBuySellIndicator = DirectCast(objOrderEntry(intIndex), CashOrderEntry).BuySellIndicator Then

                        If Not DirectCast(objOrderEntry(intIndex), CashOrderEntry).SaveOrder(Nothing, strMessage, intScripCount, False, True, False) Then pstrValidationMessage = strMessage

                    End If
                End If
            Else
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    If Not DirectCast(objOrderEntry(intIndex), DerivativesOrderEntry).SaveOrder(Nothing, strMessage, intScripCount, False, False, True, False) Then pstrValidationMessage = strMessage
                Else
                    If pstrBuySellIndicator = DirectCast(objOrderEntry(intIndex), DerivativesOrderEntry).BuySellIndicator Then
                        If Not DirectCast(objOrderEntry(intIndex), DerivativesOrderEntry).SaveOrder(Nothing, strMessage, intScripCount, False, False, False, True) Then pstrValidationMessage = strMessage
                    End If
                End If
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' The buy price is the LTP minus the price difference, and the sell price is the LTP itself.
    ''' For example, an LTP of 250.5 with a difference of 0.5 gives a buy price of "250" and a sell
    ''' price of "250.5". Only the first entry matching the side is changed. Every entry must be an
    ''' OrderInfo for the For Each cast.
    ''' </summary>
    Private Sub UpdateTriggerPrice(pstrBuyOrSell As String)

        If dblLtp = 0 Then
            dblLtp = GetLtp()
        End If

        ' If the fetch returns 0, prices stay as they are, and the next call fetches again.
        If dblLtp > 0 Then

            For Each objOrderInstance As OrderInfo In objOrderEntry
                If objOrderInstance.BuySellIndicator = pstrBuyOrSell AndAlso pstrBuyOrSell = Constants.General.BUY Then
                    objOrderInstance.Price = (dblLtp - dblPriceDifference).ToString()
                    Exit For
                ElseIf objOrderInstance.BuySellIndicator = pstrBuyOrSell AndAlso pstrBuyOrSell = Constants.General.SELL Then
                    objOrderInstance.Price = dblLtp.ToString()
                    Exit For
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Uses the first entry's volume for both sides. It throws on an empty list or when that entry
    ''' is not an OrderInfo.
    ''' </summary>
    Private Function GetVolume() As Integer
        Return CInt(DirectCast(objOrderEntry(0), OrderInfo).Volume)
    End Function

#End Region

#Region " DB Methods "

    ''' <summary>
    ''' Locks the shared client connection so that writes from several strategy threads do not
    ''' overlap. Failures are only logged, so the strategy goes on running.
    ''' </summary>
    Private Sub UpdateValues()

        SyncLock modValueStore.ClientDBConnection
            Try
                Dim strMessage As String = String.Empty

                ZALRORO.AutoQuoteOrder.UpdateStategyValues(modValueStore.ClientDBConnection, modValueStore.Client.UserId, objStrategyDetails, strMessage)
            Catch ex As Exception
                Logger.WriteLog(StrategyMessages.Message09 & ex.Message)
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Of the seven parameter slots, only the first three are filled, and the symbol is sent under
    ''' the call-mode parameter. A value is returned only when field (0,0) equals the success flag
    ''' and field (5,14) is numeric; in every other case the result is 0, which UpdateTriggerPrice
    ''' treats as "no price".
    ''' </summary>
    Private Function GetLtp() As Double


        Dim aobjParams(6) As String
        Dim aobjValues(6) As String

        aobjParams(0) = ClientConstants.PROC_CHAR_CMPCODE
        aobjValues(0) = strCompCode
        aobjParams(1) = ClientConstants.PROC_CHAR_Instrument
        aobjValues(1) = strInstType

        aobjParams(2) = ClientConstants.PROC_CHAR_CALLMODE
        aobjValues(2) = strSymbol

        Dim strResponse As String = modValueStore.CallRules(ClientConstants.RULE_FN_AutoQuote_GetLTP, aobjParams, aobjValues, False, Nothing, False, StrategyConstants.TA01_ALL)

        Dim objResponseHelper As New RecordHelper(strResponse)

        If objResponseHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim strLTP As String = objResponseHelper.getField(5, 14)
            If strLTP IsNot Nothing AndAlso strLTP.Trim.Length > 0 Then
                If IsNumeric(strLTP) Then
                    Return CDbl(strLTP)
                End If
            End If
        End If

        Return 0

    End Function


#End Region

#Region " Shared Methods "

    ''' <summary>
    ''' With the TA01_ALL key, it stops the strategies whose state passes the test and then ends
    ''' every strategy of the user in the database in one call. Any other key, including the default
    ''' empty string, looks up one strategy and writes only its end status; that strategy's thread
    ''' is not stopped. Errors are logged twice, once with the message and once with the stack
    ''' trace.
    ''' </summary>
    Public Shared Sub KillAllStratagies(Optional ByVal pstrKey As String = "")

        Dim strMessage As String = String.Empty
        Dim objStrategy As Strategy
        Dim objStrategyDetails As New StrategyDetails
        Try
            If pstrKey = StrategyConstants.TA01_ALL Then
                For Each objStrategy In modValueStore.g_hshStartegies.Values
                    If Not objStrategy Is Nothing Then
                        If Not objStrategy.ThreadState = ThreadState.Aborted AndAlso objStrategy.ThreadState = ThreadState.AbortRequested AndAlso objStrategy.ThreadState = ThreadState.Stopped OrElse objStrategy.ThreadState = ThreadState.SuspendRequested Then
                            objStrategy.StopThread()
                        End If
                    End If
                    objStrategyDetails.Strategy_Id = objStrategy.StrategyDetails.Strategy_Id
                    objStrategyDetails.Status = StrategyConstants.TA10_END
                Next

                ZALRORO.AutoQuoteOrder.KillAllStrategies(modValueStore.ClientDBConnection, modValueStore.Client.UserId)
            Else

                ' A key that is not registered leads to an exception when the strategy is used,
                ' and that exception is caught and logged below.
                objStrategy = modValueStore.g_hshStartegies.Item(pstrKey)
                objStrategyDetails.Strategy_Id = objStrategy.StrategyDetails.Strategy_Id
                objStrategyDetails.Status = StrategyConstants.TA10_END
                ZALRORO.AutoQuoteOrder.UpdateStategyValues(modValueStore.ClientDBConnection, modValueStore.Client.UserId, objStrategyDetails, strMessage)

            End If
        Catch ex As Exception

            Logger.WriteLog(StrategyMessages.Message25(pstrKey) & ex.Message)
            Logger.WriteLog(StrategyMessages.Message25(pstrKey) & ex.StackTrace)
        End Try
    End Sub

#End Region


End Class
