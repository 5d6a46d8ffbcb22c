' Runs an order-slicing strategy for one instrument on a dedicated thread, which is supplied
' through StrategyThread and driven by Run. The caller starts, suspends, resumes and stops that
' thread by setting flags that Run's loop checks after each pass in CheckStrategyStatus. In that
' check the strategy thread suspends itself, and WakeSuspendingThread later resumes it. The round
' count and duration chosen at construction decide whether Run loops until stopped, until the
' executed rounds reach the target, or until EndTime. Entry prices come from the last traded
' price, either cached in LTP or fetched by a market-watch request. Progress counters raised by
' CurrentSummary are copied into the strategy details and re-raised to listeners.
Imports System.Threading
Imports Infrastructure
Imports RecordSplitter

Public Class OrderSlicingStrategy
#Region "Member Variables"
    ''' <summary>
    ''' Source of the executed and pending quantity and round events; the handlers wired in the
    ''' constructor copy each value into objStrategyDetails and re-raise it.
    ''' </summary>
    Private objStrategy As CurrentSummary
    Private objStrategyDetails As ZALRORO.OrderSlicingDetails
    Private thrStrategy As Thread
    ''' <summary>
    ''' Order entries for this strategy; the constructor and DisclosedQty read element 0 as
    ''' OrderEntry.OrderInfo, so the list must not be empty.
    ''' </summary>
    Private objGroupOrderEntry As ArrayList
    Private strClientId As String
    ''' <summary>
    ''' Together with dblDuration this selects Run's mode: both zero runs until stopped, rounds
    ''' alone runs until ExecutedRounds reaches this value, and duration alone runs until EndTime.
    ''' </summary>
    Private lngNoOfRounds As Long
    Private dblDuration As Double
    ''' <summary>
    ''' Written by the controlling thread and read by the strategy thread in CheckStrategyStatus;
    ''' StopThread sets it and nothing in this class clears it.
    ''' </summary>
    Private blnStopStrategy As Boolean
    ''' <summary>
    ''' Suspend request: SuspendThread sets it, while StartThread and WakeSuspendingThread clear it.
    ''' </summary>
    Private blnSuspendStrategy As Boolean
    ''' <summary>
    ''' True only between the strategy thread committing to Suspend and WakeSuspendingThread
    ''' claiming the resume; both sides read and write it under mobjSuspendSync.
    ''' </summary>
    Private blnSuspending As Boolean
    Private mobjSuspendSync As Object = New Object()
    ''' <summary>
    ''' Milliseconds that CheckStrategyStatus sleeps after a pass when the strategy is neither
    ''' suspended nor stopped.
    ''' </summary>
    Private mintPoolFrequency As Integer = 50
    ''' <summary>
    ''' Caret-separated key that the constructor splits into token code, token type and exchange, in
    ''' that order.
    ''' </summary>
    Private mstrToken_Key As String
#End Region
#Region "Constructor"

    ''' <summary>
    ''' The token key needs at least three caret-separated parts and the order list at least one
    ''' element, or the indexing below throws; for a key "X^Y^Z" the code becomes X, the type Y and
    ''' the exchange Z.
    ''' </summary>
    Public Sub New(pobjOrderEntry As ArrayList, pstrStrategyName As String, plngNoOfRounds As Long, plngDuration As Double, plngQty As Long, pstrToken_Key As String, pdblPriceDifference As Double)
        objStrategy = New CurrentSummary(Constants.General.BUY_VALUE)
        AddHandler objStrategy.ExecutedQtyChanged, AddressOf objStrategy_ExecutedQtyChanged
        AddHandler objStrategy.ExecutedRoundsChanged, AddressOf objStrategy_ExecutedRoundsChanged
        AddHandler objStrategy.PendingQtyChanged, AddressOf objStrategy_PendingQtyChanged
        AddHandler objStrategy.PendingRoundsChanged, AddressOf objStrategy_PendingRoundsChanged

        lngNoOfRounds = plngNoOfRounds
        dblDuration = plngDuration
        objGroupOrderEntry = pobjOrderEntry
        mstrToken_Key = pstrToken_Key

        ' Side of the first entry, converted to Integer.
        mintBuySellIndicator = CInt(CType(pobjOrderEntry(0), OrderEntry.OrderInfo).BuySellIndicator)
        Dim strKey() As String = mstrToken_Key.Split("^"c)
        mstrToken_Code = strKey(0)
        mstrToken_Type = strKey(1)
        mstrExchange = strKey(2)
        mdblPriceDifference = pdblPriceDifference

        ' Pending rounds start at the full target; nothing here sets ExecutedRounds, so it starts
        ' at zero unless a caller sets it.
        PendingRounds = lngNoOfRounds


    End Sub
#End Region
#Region "Properties"
    Private mblnStrategyStarted As Boolean

    Public Property StrategyStarted() As Boolean
        Get
            Return mblnStrategyStarted
        End Get
        Set(ByVal value As Boolean)
            mblnStrategyStarted = value
        End Set
    End Property


    Private mobjOrderEntryForm As frmQuoteOrderEntry
    Public Property OrderEntryForm() As frmQuoteOrderEntry
        Get
            Return mobjOrderEntryForm
        End Get
        Set(ByVal value As frmQuoteOrderEntry)
            mobjOrderEntryForm = value
        End Set
    End Property


    Public Property StrategyDetails() As ZALRORO.OrderSlicingDetails
        Get
            Return objStrategyDetails
        End Get
        Set(ByVal value As ZALRORO.OrderSlicingDetails)
            objStrategyDetails = value
        End Set
    End Property
    Private mintBuySellIndicator As Integer = 0

    Public Event Event_ExecutedRoundsChanged As Event_ExecutedRoundsChangedEventHandler

    Public Event Event_PendingRoundsChanged As Event_PendingRoundsChangedEventHandler

    Public Event Event_ExecutedQtyChanged As Event_ExecutedQtyChangedEventHandler

    Public Event Event_PendingQtyChanged As Event_PendingQtyChangedEventHandler

    Public Event ValidationFailed(ByVal pstrValidationMessage As String)

    ''' <summary>
    ''' Delegate bound to UpdateStrategyDetails, which persists the strategy details.
    ''' </summary>
    Private m_Handler As UpdateStrategyHandler = New UpdateStrategyHandler(AddressOf UpdateStrategyDetails)

    Private mdtStartTime As DateTime

    Public Property StartTime() As DateTime
        Get
            Return mdtStartTime
        End Get
        Set(ByVal value As DateTime)
            mdtStartTime = value
        End Set
    End Property
    Private mdtEndTime As DateTime

    Public Property EndTime() As DateTime
        Get
            Return mdtEndTime
        End Get
        Set(ByVal value As DateTime)
            mdtEndTime = value
        End Set
    End Property

    Private mlngPendingRounds As Long
    Public Property PendingRounds() As Long
        Get
            Return mlngPendingRounds
        End Get
        Set(value As Long)
            mlngPendingRounds = value
        End Set
    End Property


    Private mlngPendingQty As Long
    Public Property PendingQty() As Long
        Get
            Return mlngPendingQty
        End Get
        Set(value As Long)
            mlngPendingQty = value
        End Set
    End Property

    Private mlngExecutedQty As Long
    Public Property ExecutedQty() As Long
        Get
            Return mlngExecutedQty
        End Get
        Set(value As Long)
            mlngExecutedQty = value
        End Set
    End Property

    Private mlngExecutedRounds As Long
    Public Property ExecutedRounds() As Long
        Get
            Return mlngExecutedRounds
        End Get
        Set(value As Long)
            mlngExecutedRounds = value
        End Set
    End Property

    Private mstrToken_Code As String
    Private mstrToken_Type As String
    Private mstrExchange As String


    Public ReadOnly Property Token_Key() As String
        Get
            Return mstrToken_Key
        End Get
    End Property

    Private mdblLTP As Double = 0.0
    Private mobjLTPSync As Object = New Object()
    ''' <summary>
    ''' Guarded by mobjLTPSync so that SaveEntry's check-and-fill of a missing price does not
    ''' interleave with writes from other threads.
    ''' </summary>
    Public Property LTP() As Double
        Get
            SyncLock mobjLTPSync
                Return mdblLTP
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock mobjLTPSync
                Try
                    mdblLTP = value
                Catch ex As Exception
                End Try
            End SyncLock
        End Set
    End Property

    Private mdblPriceDifference As Double = 0.0
    Public WriteOnly Property OrderEntry() As ArrayList
        Set(ByVal value As ArrayList)
            objGroupOrderEntry = value
        End Set
    End Property

    Public WriteOnly Property NoOfRounds() As Long
        Set(ByVal value As Long)
            lngNoOfRounds = value
        End Set
    End Property

    Public WriteOnly Property Duration() As Double
        Set(ByVal value As Double)
            dblDuration = value
        End Set
    End Property
    Public WriteOnly Property StrategyThread() As Thread
        Set(ByVal value As Thread)
            thrStrategy = value
        End Set
    End Property

    ''' <summary>
    ''' Volume of the first order entry, narrowed to Integer.
    ''' </summary>
    Private Function DisclosedQty() As Integer
        Return CInt(CType(objGroupOrderEntry(0), OrderEntry.OrderInfo).Volume)
    End Function
    ''' <summary>
    ''' Reports Stopped when no thread is attached, including after StopThread has dropped its
    ''' reference.
    ''' </summary>
    Public ReadOnly Property ThreadState() As ThreadState
        Get
            If Not thrStrategy Is Nothing Then
                Return thrStrategy.ThreadState
            Else
                Return Threading.ThreadState.Stopped
            End If
        End Get
    End Property

    Public WriteOnly Property PoolFrequency() As Integer
        Set(ByVal value As Integer)
            If mintPoolFrequency > 0 Then
                mintPoolFrequency = value
            End If
        End Set
    End Property
#End Region
#Region "Public Methods"
    ''' <summary>
    ''' Only raises the request; the strategy thread suspends itself at its next CheckStrategyStatus
    ''' call, after the current LoopEntries pass returns.
    ''' </summary>
    Public Sub SuspendThread()
        Try
            blnSuspendStrategy = True
        Catch ex As Exception
            Logger.WriteLog(SuspendFailed + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the request, and resumes the strategy thread only if it had already committed to
    ''' suspending.
    ''' </summary>
    Public Sub ResumeThread()
        Try
            WakeSuspendingThread(thrStrategy)
        Catch ex As Exception
            Logger.WriteLog(ResumeFailed + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reports failure through pstrMessage rather than throwing: ClassNotInitialised when no thread
    ''' is attached, or otherwise the exception text, for example when Start is called on a thread
    ''' that was already started.
    ''' </summary>
    Public Sub StartThread(ByRef pstrMessage As String)
        Try
            If Not thrStrategy Is Nothing Then
                ' EndTime is set only for a duration run whose thread is not suspended; a duration
                ' of 30 started at 10:00 gives an EndTime of 10:30.
                If dblDuration > 0 AndAlso thrStrategy.ThreadState <> ThreadState.Suspended AndAlso _
                    thrStrategy.ThreadState <> ThreadState.SuspendRequested Then
                    Me.EndTime = Now.AddMinutes(dblDuration)
                End If
                ' Clears any suspend request left from before the start, so the first
                ' CheckStrategyStatus does not suspend at once.
                blnSuspendStrategy = False
                thrStrategy.Start()
            Else
                pstrMessage = ClassNotInitialised
            End If
        Catch ex As Exception
            pstrMessage = ex.Message
            Logger.WriteLog(StartFailed & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Sets the stop flag first, then wakes a suspended strategy thread so that it returns from
    ''' Suspend, sees the flag and leaves Run; afterwards ThreadState reports Stopped and
    ''' StartThread reports ClassNotInitialised.
    ''' </summary>
    Public Sub StopThread()
        Try
            blnStopStrategy = True
            WakeSuspendingThread(thrStrategy)
        Catch ex As Exception

        End Try
        thrStrategy = Nothing
    End Sub

#End Region
#Region "Private Methods"

#Region "Main Thread Loop"
    ''' <summary>
    ''' Main Loop
    ''' </summary>
    Public Sub Run()
        ' Holds whatever LoopEntries passes back across passes; a non-blank value ends the loop
        ' and is then raised through ValidationFailed.
        Dim pstrValidationMessage As String = ValidationSucess
        ' Passed ByRef to LoopEntries, so any change made in one pass carries into the next.
        Dim pblnCheckOnlyForAmendment As Boolean = True


        ' When both rounds and duration are positive, or either is negative, no branch matches, so
        ' no pass runs and the strategy is marked Completed at once.
        If lngNoOfRounds = 0 AndAlso dblDuration = 0 Then
            'Keep running till user stops the strategy.
            While True
                LoopEntries(pstrValidationMessage, False, pblnCheckOnlyForAmendment)
                If Not pstrValidationMessage Is Nothing AndAlso pstrValidationMessage.Trim.Length > 0 Then
                    Exit While
                End If
                If Not CheckStrategyStatus() Then
                    Exit While
                End If
            End While


        ElseIf lngNoOfRounds > 0 AndAlso dblDuration = 0 Then
            'Process till all rounds is completed. 
            'rounds may be pending from earlier session.

            While ExecutedRounds < lngNoOfRounds
                ' The loop ends only when ExecutedRounds reaches the target, a validation message
                ' appears or CheckStrategyStatus returns False; with 10 rounds and 4 already
                ' executed, passes continue until ExecutedRounds reaches 10.
                LoopEntries(pstrValidationMessage, True, pblnCheckOnlyForAmendment)
                If Not pstrValidationMessage Is Nothing AndAlso pstrValidationMessage.Trim.Length > 0 Then
                    Exit While
                End If
                If Not CheckStrategyStatus() Then
                    Exit While

                End If
            End While

        ElseIf lngNoOfRounds = 0 AndAlso dblDuration > 0 Then
            'Keep running till duration is over


            While Now < Me.EndTime
                ' EndTime is the value StartThread set, and it is checked only before each pass,
                ' so a pass already under way may finish after EndTime.
                LoopEntries(pstrValidationMessage, False, pblnCheckOnlyForAmendment)
                If Not pstrValidationMessage Is Nothing AndAlso pstrValidationMessage.Trim.Length > 0 Then
                    Exit While
                End If
                If Not CheckStrategyStatus() Then
                    Exit While
                End If
            End While
        End If

        'now change the status to Completed.
        CType(Me.objStrategyDetails, ZALRORO.StrategyDetails).Status = StrategyStatus.Completed
        'Now fireup the event to show Validation Message from Start Method.
        RaiseEvent ValidationFailed(pstrValidationMessage)
    End Sub
    ''' <summary>
    ''' Added extra check to handle the Suspend, Stop State of thread
    ''' </summary>

#End Region
    ''' <summary>
    ''' Returns False to end the run loop. While suspended, this call blocks inside Suspend on the
    ''' strategy thread itself until ResumeThread or StopThread wakes it.
    ''' </summary>
    Private Function CheckStrategyStatus() As Boolean
        Dim pblnCheck As Boolean = True

        If blnSuspendStrategy Then
            If Not thrStrategy Is Nothing Then
                ' This is the strategy thread suspending itself; nothing after this line runs
                ' until ResumeThread or StopThread wakes it.
                Dim blnSuspendNow As Boolean
                ' The flag is read again under the lock because ResumeThread may have cleared it
                ' since the outer check; recording blnSuspending in the same lock tells
                ' WakeSuspendingThread whether a Resume is owed, so the thread does not suspend
                ' after its resume was already handled.
                SyncLock mobjSuspendSync
                    blnSuspendNow = blnSuspendStrategy
                    blnSuspending = blnSuspendNow
                End SyncLock
                If blnSuspendNow Then thrStrategy.Suspend()
                ' After waking, a wake caused by StopThread ends the loop, while one caused by
                ' ResumeThread lets it continue.
                pblnCheck = Not blnStopStrategy
            Else
                pblnCheck = False
            End If
        ElseIf blnStopStrategy Then
            If Not thrStrategy Is Nothing Then
                pblnCheck = False
            Else
                pblnCheck = False
            End If
        Else
            If Not thrStrategy Is Nothing Then
                If thrStrategy.ThreadState = ThreadState.Suspended Then
                    thrStrategy.Resume()
                Else
                    ' Adds a pause of mintPoolFrequency milliseconds, 50 by default, between
                    ' passes.
                    Thread.Sleep(mintPoolFrequency)
                End If
            Else
                ' With no thread attached, the loop ends.
                pblnCheck = False
            End If
        End If
        Return pblnCheck
    End Function

    ''' <summary>
    ''' Called from ResumeThread and StopThread on the controlling thread.
    ''' </summary>
    Private Sub WakeSuspendingThread(ByVal pthrStrategy As Thread)
        Dim blnWake As Boolean
        SyncLock mobjSuspendSync
            blnSuspendStrategy = False
            blnWake = blnSuspending
            blnSuspending = False
        End SyncLock
        ' If blnSuspending was False, the strategy thread will read the cleared flag under the
        ' lock and not suspend, so no Resume is needed.
        If blnWake AndAlso Not pthrStrategy Is Nothing Then
            ' The strategy thread may have set blnSuspending without having reached Suspend yet,
            ' and Resume on a thread that is not suspended throws, so this yields until the
            ' Suspended bit appears; ThreadState is a set of flags, so the bitwise test also
            ' matches a thread that is, for example, Suspended and WaitSleepJoin together.
            While (pthrStrategy.ThreadState And Threading.ThreadState.Suspended) <> Threading.ThreadState.Suspended
                Thread.Sleep(0)
            End While
            pthrStrategy.Resume()
        End If
    End Sub
#Region "Loop Entries"
    Private Sub LoopEntries(ByRef pstrValidationMessage As String, ByVal pblnCheckEntry As Boolean, ByRef pblnCheckOnlyForAmendment As Boolean)
    End Sub
    ''' <summary>
    ''' Loop thru entered orders and save
    ''' </summary>
    Private Sub SaveOrders(ByVal pstrValidationMessage As String, Optional ByVal pstrBuySellIndicator As String = "")
        ' pstrValidationMessage is a ByVal parameter, so anything SaveOrder writes to it stays
        ' within this method.
        Dim intOrderNo As Integer
        For intIndex As Integer = 0 To objGroupOrderEntry.Count - 1
            ' Entries whose exact type is CashOrderEntry are saved as cash orders; every other
            ' entry is cast to DerivativesOrderEntry, which throws for any other type.
            If objGroupOrderEntry(intIndex).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                ' A blank side saves every entry; otherwise only entries on that side are saved,
                ' and SaveOrder receives a different set of flags.
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(objGroupOrderEntry(intIndex), OrderEntry.CashOrderEntry).SaveOrder(Nothing, pstrValidationMessage, intOrderNo, False, False, False)
                Else
                    If pstrBuySellIndicator = CType(objGroupOrderEntry(intIndex), OrderEntry.CashOrderEntry).BuySellIndicator Then
                        CType(objGroupOrderEntry(intIndex), OrderEntry.CashOrderEntry).SaveOrder(Nothing, pstrValidationMessage, intOrderNo, False, True, False)
                    End If
                End If
            Else
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(objGroupOrderEntry(intIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(Nothing, pstrValidationMessage, intOrderNo, False, False, True, False)
                Else
                    If pstrBuySellIndicator = CType(objGroupOrderEntry(intIndex), OrderEntry.DerivativesOrderEntry).BuySellIndicator Then
                        CType(objGroupOrderEntry(intIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(Nothing, pstrValidationMessage, intOrderNo, False, False, False, True)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Save Rounds Till Complete
    ''' </summary>
    Private Sub SaveEntry(ByVal pstrBuySellIndicator As String)
        ' Uses the cached price when set; otherwise it fetches the price and caches it, unless
        ' another thread stored a price in the meantime, in which case that stored price is used.
        Dim dblLTP As Double = LTP
        If dblLTP = 0 Then
            dblLTP = LoadLastTradedPrice()
            SyncLock mobjLTPSync
                If mdblLTP = 0 Then mdblLTP = dblLTP Else dblLTP = mdblLTP
            End SyncLock
        End If
        Dim objOrder As OrderEntry.OrderInfo, objEn As IEnumerator
        ' A zero price from a failed fetch leaves every entry's price unchanged.
        If dblLTP > 0 Then
            With objGroupOrderEntry
                objEn = .GetEnumerator
                While objEn.MoveNext
                    objOrder = CType(objEn.Current, OrderEntry.OrderInfo)
                    ' Only the first entry on the requested side is repriced; a buy is priced
                    ' below the last traded price by mdblPriceDifference, so 100.50 with a
                    ' difference of 0.25 gives 100.25, while a sell takes the last traded price
                    ' itself.
                    If objOrder.BuySellIndicator = pstrBuySellIndicator AndAlso pstrBuySellIndicator = Constants.General.BUY Then
                        objOrder.Price = CStr(dblLTP - mdblPriceDifference)
                        Exit While
                    ElseIf objOrder.BuySellIndicator = pstrBuySellIndicator AndAlso pstrBuySellIndicator = Constants.General.SELL Then
                        objOrder.Price = CStr(dblLTP)
                        Exit While
                    End If
                End While
            End With
        End If
    End Sub


    ''' <summary>
    ''' Get the Last traded price for the order instrument
    ''' </summary>
#End Region

#End Region
    Private Function LoadLastTradedPrice() As Double
        Dim strRequestData As String
        Dim objRecordHelper As RecordHelper
        ' Arrays of seven slots, of which only the first three are filled; the rest stay Nothing.
        Dim strParameterName(6) As String
        Dim strParameterVal(6) As String

        strParameterName(0) = RequestMessageTypes.Token
        strParameterVal(0) = mstrToken_Type
        strParameterName(1) = RequestMessageTypes.TokenCode
        strParameterVal(1) = mstrToken_Code
        strParameterName(2) = RequestMessageTypes.Exchange
        strParameterVal(2) = mstrExchange


        ' Requests a market-watch record for this token type, token code and exchange.
        strRequestData = OrderEngine.GetRequestData(RequestPacketTypes.MarketWatch, strParameterName, strParameterVal, False, Nothing, False, ValidationSucess)
        objRecordHelper = New RecordHelper(strRequestData)
        ' The status is read from field (0, 0) and the price from field (5, 14); a failed request
        ' or a blank or non-numeric value gives 0, which SaveEntry treats as no price.
        If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim strLastTradedPrice As String = objRecordHelper.getField(5, 14)
            If (Not strLastTradedPrice Is Nothing AndAlso strLastTradedPrice.Trim.Length > 0 AndAlso _
                IsNumeric(strLastTradedPrice)) Then
                Return CType(strLastTradedPrice, Double)
            End If
        End If
        Return 0
    End Function

#Region "Save Strategy Values"
    ''' <summary>
    ''' Holds the lock on the shared OrderEngine.objDataHandler for the whole write, so it does not
    ''' overlap other code that locks the same object; failures are logged, not thrown.
    ''' </summary>
    Private Sub UpdateStrategyDetails()
        SyncLock OrderEngine.objDataHandler
            Try
                Dim pstrMessage As String = String.Empty
                ZALRORO.AutoQuoteOrder.UpdateStategyValues(OrderEngine.objDataHandler, OrderEngine.CurrentSession.UserId, CType(Me.objStrategyDetails, ZALRORO.StrategyDetails), pstrMessage)
            Catch ex As Exception
                Logger.WriteLog(UpdateStrategyDetailsFailed & ex.Message)
            End Try
        End SyncLock

    End Sub
#End Region

    ''' <summary>
    ''' With the ALL_STRATEGIES key, this stops each registered strategy's thread and then calls the
    ''' store to kill all strategies for the current user; with any other key, it writes Completed
    ''' status for that one strategy without stopping its thread.
    ''' </summary>
    Public Shared Sub KillAllStratagies(Optional ByVal pstrKey As String = "")
        Dim pstrMessage As String = String.Empty
        Dim objStrategy As OrderSlicingStrategy
        Dim objZALROROStrategy As ZALRORO.StrategyDetails = New ZALRORO.StrategyDetails()
        Try
            If pstrKey = Constants.General.ALL_STRATEGIES Then
                For Each objStrategy In OrderEngine.htStrategies.Values
                    ' The three equality tests inside the Not can never all hold at once, so that
                    ' part is always True and every non-Nothing strategy is stopped.
                    If Not objStrategy Is Nothing AndAlso _
                        (Not (objStrategy.ThreadState = ThreadState.Aborted AndAlso _
                        objStrategy.ThreadState = ThreadState.AbortRequested AndAlso _
                        objStrategy.ThreadState = ThreadState.Stopped) OrElse objStrategy.ThreadState <> ThreadState.SuspendRequested) Then
                        objStrategy.StopThread()
                    End If
                    objZALROROStrategy.Strategy_Id = CType(objStrategy.StrategyDetails, ZALRORO.StrategyDetails).Strategy_Id
                    objZALROROStrategy.Status = StrategyStatus.Completed
                Next
                'Clear all pending strategies.
                ZALRORO.AutoQuoteOrder.KillAllStrategies(OrderEngine.objDataHandler, OrderEngine.CurrentSession.UserId)
            Else
                ' If this lookup yields Nothing, the next line throws and the handler below logs
                ' it.
                objStrategy = CType(OrderEngine.htStrategies.Item(pstrKey), OrderSlicingStrategy)
                objZALROROStrategy.Strategy_Id = CType(objStrategy.StrategyDetails, ZALRORO.StrategyDetails).Strategy_Id
                objZALROROStrategy.Status = StrategyStatus.Completed
                ZALRORO.AutoQuoteOrder.UpdateStategyValues(OrderEngine.objDataHandler, OrderEngine.CurrentSession.UserId, objZALROROStrategy, pstrMessage)
            End If
        Catch ex As Exception
            ' Failures are logged twice, once with the message and once with the stack trace, and
            ' are not rethrown.
            Logger.WriteLog(KillAllStrategyFailed & pstrKey & "with message- " & ex.Message)
            Logger.WriteLog(KillAllStrategyFailed & pstrKey & ": Stack Trace- " & ex.StackTrace)
        End Try

    End Sub



#Region "Events"
    ''' <summary>
    ''' Each event carries the side indicator and the new count as raised by CurrentSummary.
    ''' </summary>
    Public Delegate Sub Event_ExecutedRoundsChangedEventHandler(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Delegate Sub Event_PendingRoundsChangedEventHandler(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Delegate Sub Event_ExecutedQtyChangedEventHandler(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Delegate Sub Event_PendingQtyChangedEventHandler(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
    Private Delegate Sub UpdateStrategyHandler()

    ''' <summary>
    ''' Each of these four handlers copies the new value into objStrategyDetails when it is set,
    ''' then re-raises it to this class's listeners; CInt throws OverflowException for counts beyond
    ''' the Integer range, which would also skip the re-raise.
    ''' </summary>
    Private Sub objStrategy_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
        If Not objStrategyDetails Is Nothing Then
            objStrategyDetails.ExecutedRounds = CInt(plngExecutedRounds)
        End If
        RaiseEvent Event_ExecutedRoundsChanged(pintBuySellIndicator, plngExecutedRounds)
    End Sub

    Private Sub objStrategy_PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
        If Not objStrategyDetails Is Nothing Then
            objStrategyDetails.PendingRounds = CInt(plngPendingRounds)
        End If
        RaiseEvent Event_PendingRoundsChanged(pintBuySellIndicator, plngPendingRounds)
    End Sub

    Private Sub objStrategy_ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
        If Not objStrategyDetails Is Nothing Then
            objStrategyDetails.ExecutedQty = CInt(plngExecutedQty)
        End If
        RaiseEvent Event_ExecutedQtyChanged(pintBuySellIndicator, plngExecutedQty)
    End Sub

    Private Sub objStrategy_PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
        If Not objStrategyDetails Is Nothing Then
            objStrategyDetails.PendingQty = CInt(plngPendingQty)
        End If
        RaiseEvent Event_PendingQtyChanged(pintBuySellIndicator, plngPendingQty)
    End Sub
#End Region

End Class
