' Runs continuous order slicing and keeps the form in step with it. A worker method reads the
' order list, quantities, time window and interval from shared fields. In dry-run mode it only
' reports a preview of the slices. In live mode it repeatedly resizes, reprices and sends each
' order, paced by a stopwatch. Results leave through private events carrying slice records, wait
' triggers and status text, while helper methods move table updates, row removal and status
' dialogs onto the UI thread with BeginInvoke. The remaining handlers step a price text box, block
' list-box keys and enable the input fields that fit the chosen slicing type.
#Region "Import"
Imports System.Threading
Imports GUI.Utilities
Imports GUI.Constants
Imports Infrastructure
Imports MyColorConfiguration
#End Region

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

#Region "Declaration"

#Region "Enums"

    ''' <summary>
    ''' Form modes with explicit values starting at 1.
    ''' </summary>
    Enum MODES
        Add = 1
        Edit = 2
        View = 3
        SavedAfterAdd = 4
    End Enum
#End Region

#Region "Delegates"
    ''' <summary>
    ''' The delegates take a single argument, so the same signatures serve both the private events
    ''' and the BeginInvoke marshalling below.
    ''' </summary>
    Private Delegate Sub writeCallback(ByVal p0 As String)
    Private Delegate Sub AddMessageDelegate(ByVal p0 As String)
    Private Delegate Sub waitForTriggerCallback(ByVal p0 As Long)
    Private Delegate Sub ReportStatusDelegate(ByVal p0 As String)

    ''' <summary>
    ''' Raised by the slicing worker with slice record strings; the first record is prefixed with a
    ''' header built from the count.
    ''' </summary>
    Private Event writeMessage As writeCallback
    Private Event UpdateReportStatus As ReportStatusDelegate
    ''' <summary>
    ''' Raised once per sent message in the message-count mode, carrying that message's running
    ''' number.
    ''' </summary>
    Private Event writeWaitTrigger As waitForTriggerCallback
#End Region

    ''' <summary>
    ''' Only written into the log lines of the message-count mode.
    ''' </summary>
    Private mvarMessageType As String
    ''' <summary>
    ''' Orders to slice; each element is cast to OrderInfo to read Market, then to CashOrderEntry or
    ''' DerivativesOrderEntry, and is mutated in place before every send.
    ''' </summary>
    Private mArlOrdInfo As ArrayList
    ''' <summary>
    ''' Total quantity that the message-count mode spreads over plngRQTY messages.
    ''' </summary>
    Private plngTotalQuantity As Long

    ''' <summary>
    ''' Step added or subtracted by the Up and Down keys in the price text box; stepping is off
    ''' while it is zero or less.
    ''' </summary>
    Private pdblPrice As Decimal

    ''' <summary>
    ''' Start and end of the live window in the time-duration mode; their difference in whole
    ''' seconds also sizes the preview.
    ''' </summary>
    Private pdtmStartTime As DateTime
    Private pdtmEndTime As DateTime

    ''' <summary>
    ''' Seconds to wait between slices; zero means slices are sent back to back.
    ''' </summary>
    Private pintMinimumTimeToUpdate As Long

    ''' <summary>
    ''' Number of messages the message-count mode sends; also the divisor for the per-message
    ''' quantity.
    ''' </summary>
    Private plngRQTY As Long


#End Region

#Region "Methods"

#Region "Event Handlers"

    ''' <summary>
    ''' Worker for the slicing type in p0; p1 False gives a preview through status or message
    ''' events, p1 True places real orders, mutating each entry of mArlOrdInfo and calling
    ''' PlaceSliceOrders for each slice, and ends by raising the thread-ended status.
    ''' </summary>
    Private Sub ProcessContinuousSlicing(ByVal p0 As String,
                                         ByVal p1 As Boolean)
        Dim lngLoopCount As Long
        Dim pdtmTempDate As DateTime
        Dim strB As New System.Text.StringBuilder
        Dim intSliceQty As Integer
        Dim decSlicePrice As Decimal
        Dim obj_Stopwatch As System.Diagnostics.Stopwatch = Nothing

        Try

            Select Case p0

                Case CONTINUOUS_SLICCINGE_TYPE_TIME_DURATION

                    ' Whole seconds between start and end, e.g. 10:00:00 to 10:01:00 gives 60.
                    Dim intTimeDuration As Long = DateDiff(DateInterval.Second, pdtmStartTime, pdtmEndTime)
                    If p1 = False Then
                        ' With no interval, the preview counts how many spins of an empty loop fit
                        ' in one second and scales that by the duration.
                        If pintMinimumTimeToUpdate = 0 Then
                            obj_Stopwatch = New System.Diagnostics.Stopwatch()
                            obj_Stopwatch.Start()

                            'For Ist Message
                            Do
                                lngLoopCount += 1
                                If obj_Stopwatch.ElapsedMilliseconds >= 1000 Then
                                    obj_Stopwatch.Restart()
                                    Exit Do
                                End If
                            Loop

                            obj_Stopwatch.Stop()
                            obj_Stopwatch = Nothing
                            ' E.g. 2,000,000 spins in one second over 60 seconds gives
                            ' 120,000,000.
                            lngLoopCount = lngLoopCount * intTimeDuration

                            RaiseEvent UpdateReportStatus(OUT_RIGHT_SLICING_SUCCESS_MESSAGE)

                        Else
                            ' "/" is floating division, so 60 seconds at a 10-second interval
                            ' gives 6 steps, and pdtmTempDate ends at start plus 60 seconds.
                            For lngLoopCount = 1 To intTimeDuration / pintMinimumTimeToUpdate
                                If lngLoopCount = 1 Then pdtmTempDate = pdtmStartTime
                                pdtmTempDate = pdtmTempDate.AddSeconds(pintMinimumTimeToUpdate)
                            Next

                            ' E.g. the status text carries 6 messages and 10 seconds for the case
                            ' above.
                            RaiseEvent UpdateReportStatus(CONTINUOUS_SLICING_MESSAGE_COUNT & (intTimeDuration / pintMinimumTimeToUpdate) & CONTINUOUS_SLICING_INTERVAL & pintMinimumTimeToUpdate & SECONDS_SUFFIX)

                        End If

                    Else

                        ' Live sending happens only if the start time is still ahead at the moment
                        ' of the call; otherwise control drops straight to the thread-ended
                        ' status.
                        If pdtmStartTime > Now Then

                            If pintMinimumTimeToUpdate = 0 Then
                                ' Spins until the start time, then each pass of the For sends one
                                ' slice per order with no pause, until the end time passes or no
                                ' quantity is left.
                                Do Until Now > pdtmEndTime
                                    If pdtmStartTime <= Now Then

                                        For intCount2 As Integer = 0 To mArlOrdInfo.Count - 1
                                            ' A result of zero or less means the quantity is used
                                            ' up and stops the whole run.
                                            intSliceQty = GetNextSliceQuantity()
                                            If intSliceQty > 0 Then
                                                lngLoopCount += 1
                                                ' Market picks the concrete order type: equity
                                                ' orders are CashOrderEntry and take the tag in
                                                ' Reason, others are DerivativesOrderEntry and take
                                                ' it in UserRemarks.
                                                If CType(mArlOrdInfo(intCount2), OrderEntry.OrderInfo).Market = Constants.General.MKT_EQUITY Then

                                                    ' GetPrice receives the running slice number and the
                                                    ' price already stored on the order, which after the
                                                    ' first slice is the previous slice's price, so the
                                                    ' prices chain from slice to slice.
                                                    decSlicePrice = New Decimal(GetPrice(lngLoopCount, CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price))
                                                    CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price = decSlicePrice
                                                    CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Volume = intSliceQty
                                                    CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Reason = FORCE_FULL_ORDER_REASON & intCount2
                                                Else
                                                    decSlicePrice = New Decimal(GetPrice(lngLoopCount, CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price))
                                                    CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price = decSlicePrice
                                                    CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Volume = intSliceQty
                                                    CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).UserRemarks = FORCE_FULL_ORDER_REASON & intCount2
                                                End If

                                                PlaceSliceOrders()

                                                ' Only the first record carries the header prefix.
                                                If lngLoopCount = 1 Then
                                                    RaiseEvent writeMessage(RSplitterC13(CInt(lngLoopCount)) & RSplitterC13(lngLoopCount, intSliceQty, Now, decSlicePrice))
                                                Else
                                                    RaiseEvent writeMessage(RSplitterC13(lngLoopCount, intSliceQty, Now, decSlicePrice))
                                                End If
                                            Else
                                                ' Exit Do leaves both the For and the Do, ending the
                                                ' run.
                                                Exit Do
                                            End If
                                        Next
                                    End If
                                Loop
                            Else
                                ' The stopwatch starts before the wait for the start time, but the
                                ' first slice is not held back because lngLoopCount is still 0
                                ' then.
                                obj_Stopwatch = New System.Diagnostics.Stopwatch()
                                obj_Stopwatch.Start()

                                Do Until Now > pdtmEndTime
                                    If pdtmStartTime <= Now Then

                                        For intCount2 As Integer = 0 To mArlOrdInfo.Count - 1
                                            ' E.g. with a 5-second interval, slice 1 goes out at
                                            ' the start time, and each later slice goes out once 5
                                            ' seconds have passed since the previous restart.
                                            If lngLoopCount = 0 OrElse (obj_Stopwatch.ElapsedMilliseconds / 1000) >= pintMinimumTimeToUpdate Then
                                                intSliceQty = GetNextSliceQuantity()
                                                If intSliceQty > 0 Then
                                                    lngLoopCount += 1

                                                    If CType(mArlOrdInfo(intCount2), OrderEntry.OrderInfo).Market = Constants.General.MKT_EQUITY Then
                                                        decSlicePrice = New Decimal(GetPrice(lngLoopCount, CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price))
                                                        CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price = decSlicePrice
                                                        CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Volume = intSliceQty
                                                        CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Reason = FORCE_FULL_ORDER_REASON & intCount2
                                                    Else
                                                        decSlicePrice = New Decimal(GetPrice(lngLoopCount, CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price))
                                                        CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price = decSlicePrice
                                                        CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Volume = intSliceQty
                                                        CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).UserRemarks = FORCE_FULL_ORDER_REASON & intCount2
                                                    End If

                                                    PlaceSliceOrders()

                                                    ' Restarting after each send measures the interval
                                                    ' from the last slice, not from the start.
                                                    obj_Stopwatch.Restart()

                                                    If lngLoopCount = 1 Then
                                                        RaiseEvent writeMessage(RSplitterC13(CInt(lngLoopCount)) & RSplitterC13(lngLoopCount, intSliceQty, Now, decSlicePrice))
                                                    Else
                                                        RaiseEvent writeMessage(RSplitterC13(lngLoopCount, intSliceQty, Now, decSlicePrice))
                                                    End If
                                                Else
                                                    Exit Do
                                                End If

                                            End If


                                        Next



                                    End If
                                Loop
                                obj_Stopwatch.Stop()
                                obj_Stopwatch = Nothing

                            End If
                        End If


                    End If


                Case CONTINUOUS_SLICCINGE_TYPE_NO_OF_MESSAGE


                    If p1 = False Then

                        ' Preview: one record per message, built without placing anything.
                        For lngLoopCount = 1 To plngRQTY
                            If lngLoopCount = 1 Then
                                ' Timestamps are offsets from midnight today, e.g. 00:00:00,
                                ' 00:00:10, 00:00:20 for a 10-second interval.
                                pdtmTempDate = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0, 0)
                            Else
                                pdtmTempDate = pdtmTempDate.AddSeconds(pintMinimumTimeToUpdate)
                            End If

                            ' Floating division here, so 10 over 3 messages shows 3.333... per
                            ' row, and every row uses the same quantity.
                            strB.Append(RSplitterC13(lngLoopCount, plngTotalQuantity / plngRQTY, pdtmTempDate, FORCE_FULL_ORDER_DELTA))

                            strB.Append(Constants.General.RECORD_DELIMITER)

                        Next

                        ' Drops the delimiter after the last record, assuming the delimiter is one
                        ' character.
                        strB.Remove(strB.Length - 1, 1)

                        ' After the For, lngLoopCount is plngRQTY + 1, so the header gets the
                        ' message count.
                        RaiseEvent writeMessage(RSplitterC13(lngLoopCount - 1) & strB.ToString)
                    Else

                        obj_Stopwatch = New System.Diagnostics.Stopwatch()
                        obj_Stopwatch.Start()
                        ' Message numbers run from 1 to plngRQTY, shared across all orders in the
                        ' list.
                        lngLoopCount = 1

                        While True
                            If lngLoopCount > plngRQTY Then
                                Exit While
                            End If
                            ' The counter advances inside this loop, so within one pass each order
                            ' gets the next message number rather than the same one.
                            For intCount2 As Integer = 0 To mArlOrdInfo.Count - 1
                                ' The repeated bound check stops mid-pass once the last message is
                                ' sent; message 1 goes out immediately and the rest wait
                                ' pintMinimumTimeToUpdate seconds after the previous send.
                                If lngLoopCount <= plngRQTY AndAlso (lngLoopCount = 1 OrElse (obj_Stopwatch.ElapsedMilliseconds / 1000) >= pintMinimumTimeToUpdate) Then

                                    Logger.WriteLog("Time Elapsed From retry attempt = ")
                                    Logger.WriteLog("index = " & mvarMessageType & ", Order Recieved from MessageReceiver")
                                    Logger.WriteLog("Has message Id = " & lngLoopCount)
                                    Logger.WriteLog("System TickCount = " & obj_Stopwatch.ElapsedMilliseconds)
                                    Logger.WriteLog("Time Elapsed In seconds = " & obj_Stopwatch.ElapsedMilliseconds / 1000)
                                    Logger.WriteLog(pintMinimumTimeToUpdate)
                                    Logger.WriteLog("Ticket Counter," & "Gross counter" & "," & "TranTypeCounter" & "," & "Time Limit (Sec)" & "," & "Time Elapsed (Sec)" & "," & "Avg(Sec)" & ",")
                                    Logger.WriteLog("Logging Successful")

                                    If CType(mArlOrdInfo(intCount2), OrderEntry.OrderInfo).Market = Constants.General.MKT_EQUITY Then

                                        CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price = GetPrice(lngLoopCount, CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price)
                                        ' Integer division spreads the total exactly: for 10 over
                                        ' 3, message 1 gets 3-0=3, message 2 gets 6-3=3 and
                                        ' message 3 gets 10-6=4, which sums to 10.
                                        CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Volume = (plngTotalQuantity * lngLoopCount) \ plngRQTY - (plngTotalQuantity * (lngLoopCount - 1)) \ plngRQTY
                                        CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Reason = FORCE_FULL_ORDER_REASON & intCount2

                                    Else


                                        CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price = GetPrice(lngLoopCount, CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price)
                                        CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Volume = (plngTotalQuantity * lngLoopCount) \ plngRQTY - (plngTotalQuantity * (lngLoopCount - 1)) \ plngRQTY
                                        CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).UserRemarks = FORCE_FULL_ORDER_REASON & intCount2
                                    End If

                                    PlaceSliceOrders()

                                    ' The interval is measured from the last send.
                                    obj_Stopwatch.Restart()

                                    RaiseEvent writeWaitTrigger(lngLoopCount)
                                    lngLoopCount += 1
                                End If

                            Next
                        End While
                        obj_Stopwatch.Stop()
                        obj_Stopwatch = Nothing


                    End If

                ' Sends slices until GetNextSliceQuantity runs out, with no end time.
                Case CONTINUOUS_SLICCINGE_TYPE_NO_SLICE

                    If p1 = False Then

                        ' The preview only reports whether sends are spaced by an interval or sent
                        ' at once.
                        If pintMinimumTimeToUpdate > 0 Then

                            RaiseEvent UpdateReportStatus(FORCE_FULL_ORDER_SENDDELTA & pintMinimumTimeToUpdate & SECONDS_SUFFIX)
                        Else
                            RaiseEvent UpdateReportStatus(FORCE_FULL_ORDER_SEND)
                        End If

                    Else

                        obj_Stopwatch = New System.Diagnostics.Stopwatch()
                        obj_Stopwatch.Start()
                        While True
                            For intCount2 As Integer = 0 To mArlOrdInfo.Count - 1
                                ' The first slice also waits a full interval, since the stopwatch
                                ' starts at zero, e.g. it goes out about 5 s after the start for a
                                ' 5-second interval; with an interval of 0 there is no wait.
                                If (obj_Stopwatch.ElapsedMilliseconds / 1000) >= pintMinimumTimeToUpdate Then

                                    intSliceQty = GetNextSliceQuantity()
                                    If intSliceQty > 0 Then
                                        lngLoopCount += 1

                                        If CType(mArlOrdInfo(intCount2), OrderEntry.OrderInfo).Market = Constants.General.MKT_EQUITY Then

                                            ' The price index here is the order's list position
                                            ' plus one, not the running slice count.
                                            decSlicePrice = New Decimal(GetPrice(intCount2 + 1, CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price))
                                            CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Price = decSlicePrice
                                            CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Volume = intSliceQty
                                            CType(mArlOrdInfo(intCount2), OrderEntry.CashOrderEntry).Reason = FORCE_FULL_ORDER_REASON & intCount2
                                        Else

                                            decSlicePrice = New Decimal(GetPrice(intCount2 + 1, CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price))
                                            CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Price = decSlicePrice
                                            CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).Volume = intSliceQty
                                            CType(mArlOrdInfo(intCount2), OrderEntry.DerivativesOrderEntry).UserRemarks = FORCE_FULL_ORDER_REASON & intCount2
                                        End If

                                        PlaceSliceOrders()
                                        obj_Stopwatch.Restart()

                                        If lngLoopCount = 1 Then
                                            RaiseEvent writeMessage(RSplitterC13(CInt(lngLoopCount)) & RSplitterC13(lngLoopCount, intSliceQty, Now, decSlicePrice))
                                        Else
                                            RaiseEvent writeMessage(RSplitterC13(lngLoopCount, intSliceQty, Now, decSlicePrice))
                                        End If
                                    Else
                                        Exit While
                                    End If
                                End If
                            Next

                        End While
                        obj_Stopwatch.Stop()
                        obj_Stopwatch = Nothing

                    End If

            End Select
        Catch ThreadAbortEx As ThreadAbortException

        Catch ex As Exception
            ' Any other failure ends the run and is logged; the status step after the Try still
            ' runs.
            Logger.WriteLog("Exception During Force Full " & ex.Message)
        Finally
            ' Stops a stopwatch left running by an exception.
            If Not obj_Stopwatch Is Nothing Then
                obj_Stopwatch.Stop()
                obj_Stopwatch = Nothing
            End If
        End Try


        ' Runs after normal completion or a logged exception; a ThreadAbortException is raised
        ' again at the end of its catch block, so an aborted thread skips this step.
        If p1 Then
            RaiseEvent UpdateReportStatus(FORCE_FULL_ORDER_CONTINUOUS_SLICING_THREAD_ENDED)
        Else

            ' Disables the cross-thread check for all controls, then queues the UI reset on the
            ' form's thread.
            Control.CheckForIllegalCrossThreadCalls = False
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub()
                                                                      lstbxMessages.Enabled = True
                                                                      infProgress.Visible = False
                                                                  End Sub))


        End If

    End Sub


    ''' <summary>
    ''' KeyDown handler that steps the box's value by pdblPrice with the Up and Down keys and
    ''' suppresses Delete.
    ''' </summary>
    Private Sub frmOrderSlicing_TextBoxStepUpDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim pdblValue As Double
        Dim strTextBox As TextBox

        strTextBox = CType(sender, TextBox)

        ' Empty text or a lone decimal point counts as 0.
        If strTextBox.Text.Trim.Length = 0 OrElse strTextBox.Text.Trim = "." Then
            pdblValue = 0
        Else
            pdblValue = CDbl(strTextBox.Text)
        End If

        If pdblPrice > 0 AndAlso e.KeyCode = System.Windows.Forms.Keys.Down Then


            ' Down with step 0.05 turns 0.10 into 0.05, and 0.03 becomes "0", since the value may
            ' not go below zero.
            If (pdblValue >= CDbl(pdblPrice)) Then
                strTextBox.Text = pdblValue - CDbl(pdblPrice)
            End If

            If (pdblValue - CDbl(pdblPrice) < 0) Then
                strTextBox.Text = "0"
            End If

        ElseIf pdblPrice > 0 AndAlso e.KeyCode = System.Windows.Forms.Keys.Up Then
            ' Up has no upper limit.
            strTextBox.Text = pdblValue + CDbl(pdblPrice)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Marks Delete as handled.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Always queues onto the UI thread asynchronously, even when already on it, so the worker is
    ''' never blocked by table drawing.
    ''' </summary>
    Private Sub AddMessageToTable(ByVal p0 As String)
        Me.BeginInvoke(New AddMessageDelegate(AddressOf UpdateMessageTable), New Object() {p0})
    End Sub

    ''' <summary>
    ''' Must run on the UI thread; parses p0 into records and updates the grid inside a
    ''' Suspend/Begin pair closed by End/Resume.
    ''' </summary>
    Private Sub UpdateMessageTable(ByVal p0 As String)
        Dim mObjReceiver As RecordSplitter.RecordHelper
        mObjReceiver = New RecordSplitter.RecordHelper(p0)
        Me.hsdTable.SuspendLayout()
        Me.hsdTable.BeginUpdate()
        ' A single record is inserted at the top as one new row; several records replace the
        ' table's contents through SetMessage.
        If mObjReceiver.getRecords().Length = 1 Then
            Me.hsdTable.insertItem(mObjReceiver, 0, Nothing)
        Else
            Me.hsdTable.SetMessage(mObjReceiver)
        End If

        Me.hsdTable.EndUpdate()

        'Resume Layout call
        Me.hsdTable.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' Re-queues itself onto the UI thread when called from another thread, then shows p0 in an
    ''' information dialog.
    ''' </summary>
    Private Sub ShowReportStatus(ByVal p0 As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ReportStatusDelegate(AddressOf ShowReportStatus), New Object() {p0})
            Return
        End If
        Control.CheckForIllegalCrossThreadCalls = False

        CommonDialog.MyMessage.Show(FORCE_FULL_ORDER_DELTA, FORCE_FULL_ORDER_MESSAGE_CAPTION, p0, CommonDialog.CustomDialogButtons.OK, CommonDialog.CustomDialogIcons.Information)

        ' On the thread-ended text, hides progress, disables the message list and Save, and
        ' re-enables Start and Stop.
        If p0 = FORCE_FULL_ORDER_CONTINUOUS_SLICING_THREAD_ENDED Then


            infProgress.Visible = False

            Me.lstbxMessages.Enabled = False
            cmdStart.Enabled = True
            cmdStop.Enabled = True

            cmdSave.Enabled = False
        End If

    End Sub

    Private Sub frmOrderSlicing_ListBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Key Down on the List Box shud be disabled
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Marshals onto the UI thread when needed, then removes the row the grid finds for p0; a
    ''' negative index means no match, and nothing is removed.
    ''' </summary>
    Private Sub RemoveMessage(ByVal p0 As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New AddMessageDelegate(AddressOf RemoveMessage), New Object() {p0})
        Else
            Dim intIndex As Integer
            intIndex = hsdTable.FindTextMatchInRange(p0, 0, 0, False)
            If intIndex >= 0 Then
                hsdTable.RemoveObjectAt(intIndex)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns the key collection of TokenDictionary.
    ''' </summary>
    Public Shared Function TokenColl() As ICollection(Of String)
        Return TokenDictionary.Keys
    End Function

    ''' <summary>
    ''' The no-slice type resets the message count to 0 and enables it and the time field, leaving
    ''' the time text as it is; other types zero and disable both.
    ''' </summary>
    Private Sub frmOrderSlicing_cmbSlicing_SelectChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If cmbSlicing.Text = FORCE_FULL_ORDER_SLICING_TYPE_NOSLICE Then
            txtMessagesQty.Text = "0"
            txtMessagesQty.Enabled = True
            txtTimeDuration.Enabled = True
        Else
            txtMessagesQty.Text = "0"
            txtMessagesQty.Enabled = False
            txtTimeDuration.Text = "0"
            txtTimeDuration.Enabled = False
        End If

    End Sub


#End Region
#End Region

    ''' <summary>
    ''' Groups one slice run's parameters: type, price mode, quantity, price range and step,
    ''' interval, and message, slice and sent counts.
    ''' </summary>
    Private Class SliceSettings

        Public Property SliceType() As Short
        Public Property PriceType() As Short
        Public Property Quantity() As Long
        Public Property StartPrice() As Decimal
        Public Property EndPrice() As Decimal
        Public Property PriceStep() As Decimal
        Public Property TimeInterval() As Long
        Public Property MessageCount() As Long
        Public Property SliceCount() As Long
        Public Property SentCount() As Long
    End Class

End Class
