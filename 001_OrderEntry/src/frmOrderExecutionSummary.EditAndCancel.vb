' Edits and cancels the orders listed in the execution summary grid. EditOrder picks one checked
' or selected row, or falls back to the first row, checks the row's status column and raises
' EditOrderEvent with the row's order ID. CancelOrderNew works on the chosen rows and
' CancelAllOrderNew on every row. Each tries to send every open row over the live socket through
' SendCancelGrouped, collects the IDs it could not send into a pipe-joined list, and sends that
' list, or a list built by BuildGroupedMessage or by chunking, through SendCancelOverSocket or
' SendCancel with the cancellation transcode. The cancel paths end with CancelOrders(True). The
' column-index fields, the string fields that SendCancelGrouped concatenates and the shared
' quantity counter are state kept across these calls.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Infrastructure

Partial Public Class frmOrderExecutionSummary
    Inherits GUI.cmpForm

#Region "Events"
    ''' <summary>
    ''' Raised only by EditOrder, with the trimmed text of the row's miOEIdOrderId column as the
    ''' order ID; the handler signature is the one declared on frmListOrders.
    ''' </summary>
    Public Event EditOrderEvent As frmListOrders.EditOrderEventEventHandler
#End Region
#Region "Global Variables"
    ''' <summary>
    ''' These are used as sub-item indexes into grid rows: the order ID column, the quantity column
    ''' read by DeleteCheckBoxItems, and the status column that every edit and cancel path compares
    ''' against the closed and deleted status constants. BuildGroupedMessage treats a miOEReason of
    ''' -999 as "no status column".
    ''' </summary>
    Private miOEIdOrderId As Int16
    Private miOETotalQty As Int16
    Dim miOEReason As Int16
    ''' <summary>
    ''' SendCancelGrouped appends these fields in a fixed order to build the socket payload, so the
    ''' order of the appends matters more than the declaration order here; nothing in this part of
    ''' the class assigns them.
    ''' </summary>
    Private mstrLoginName As String
    Private mstrConnectionString As String
    Private mstrObjectName As String
    Private mstrReference As String
    Private mstrTransCode As String
    Private mstrDateRange As String
    Private mstrCriteria As String
    Private mstrCDataInfo As String
    Private mstrKeyValue As String


    ''' <summary>
    ''' Writes the grid's current row count after the TOTAL_ORDER_COUNT prefix into the status bar,
    ''' including a count of zero; a failure is logged, not rethrown.
    ''' </summary>
    Private Sub UpdateTotalOrder()
        Try
            If lstExecSummary.GetItemCount > 0 Then
                sbarTotal.Text = clsConstant.TOTAL_ORDER_COUNT & lstExecSummary.GetItemCount
            Else
                sbarTotal.Text = clsConstant.TOTAL_ORDER_COUNT & lstExecSummary.GetItemCount
            End If
        Catch Excep As Exception
            Logger.WriteLog(clsConstant.UPDATE_TOTAL_ORDER & Excep.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shared, so every instance of this form adjusts the same running total. DeleteCheckBoxItems
    ''' adds or subtracts a Decimal row quantity, and the result is converted to Long on assignment,
    ''' so a fractional quantity is rounded.
    ''' </summary>
    Private Shared mlngCountForLastUpdatedOn As Long
#End Region

    ''' <summary>
    ''' Builds one VALUE_ZERO plus COMMA pair for each row count read from field (0, 3) of the
    ''' record, keeping the trailing comma. For example, a count of 3 gives three pairs, and a count
    ''' of 0 or less gives an empty string.
    ''' </summary>
    Private Function BuildPin(ByVal precRecord As RecordSplitter.RecordHelper) As String
        Dim strTemp As StringBuilder = New StringBuilder
        ' There is no Try here, so a non-numeric field makes CInt throw to the caller.
        Dim intRows As Integer = CInt(precRecord.getField(0, 3))
        Dim i As Integer
        For i = 0 To intRows - 1
            strTemp.Append(clsConstant.VALUE_ZERO)
            strTemp.Append(clsConstant.COMMA)
        Next
        Return strTemp.ToString()
    End Function
    ''' <summary>
    ''' Moves the quantity of row plngRowNo into or out of the shared counter. False subtracts and
    ''' True adds, so with a counter of 500 and a row quantity of 20 the result is 480 or 520. The
    ''' status bar total is then refreshed from the grid's row count.
    ''' </summary>
    Private Sub DeleteCheckBoxItems(ByVal plngRowNo As Integer, ByVal conActualDelete As Boolean)
        Dim dblQty As Decimal

        dblQty = 0.0
        lstExecSummary.SuspendLayout()
        lstExecSummary.BeginUpdate()
        Try
            ' A blank or non-numeric quantity makes Decimal.Parse throw; the catch logs it and
            ' leaves the counter unchanged.
            dblQty = Decimal.Parse(lstExecSummary.GetItemAt(plngRowNo, miOETotalQty))
            If conActualDelete = False Then
                mlngCountForLastUpdatedOn = mlngCountForLastUpdatedOn - dblQty
            Else
                If lstExecSummary.GetItemCount >= 0 Then
                    mlngCountForLastUpdatedOn = mlngCountForLastUpdatedOn + dblQty
                Else
                    lstExecSummary.Items.Clear()
                    BuildGridDisplay()
                    Exit Sub
                End If
            End If

            If conActualDelete = True Then
                sbarTotal.Text = clsConstant.TOTAL_ORDER_COUNT & lstExecSummary.GetItemCount
            Else
                sbarTotal.Text = clsConstant.TOTAL_ORDER_COUNT & lstExecSummary.GetItemCount
            End If
        Catch Excep As Exception
            Logger.WriteLog(clsConstant.ARRAY_INDEX_OUT_OF_RANGE & Excep.Message)
        End Try
        ' These lines sit after the Try block, so the grid is still un-frozen after a caught parse
        ' or index error.
        lstExecSummary.EndUpdate()
        lstExecSummary.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Uses checked rows when the grid shows checkboxes and selected rows otherwise. It goes on
    ''' only when exactly one row is in play, the row is not closed or deleted, and its order ID is
    ''' not VALUE_ZERO.
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)
        Dim iKounter As Integer
        Dim lstSelectedOrder As ListViewItem = Nothing
        If CType(lstExecSummary, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            iKounter = lstExecSummary.CheckedItems.Count
            If lstExecSummary.CheckedItems.Count > 0 Then
                lstSelectedOrder = lstExecSummary.CheckedItems(0)
            End If
        Else
            iKounter = lstExecSummary.SelectedItems.Count
            If lstExecSummary.SelectedItems.Count > 0 Then
                lstSelectedOrder = lstExecSummary.SelectedItems(0)
            End If
        End If
        ' With nothing chosen but rows present, the first row is focused and treated as the single
        ' choice, so an edit request on a non-empty grid never fails for lack of a selection.
        If iKounter = 0 AndAlso CType(lstExecSummary, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
            lstExecSummary.SetFocusNSelection(0, True)

            lstSelectedOrder = lstExecSummary.Items(0)
            iKounter = 1
        End If

        If iKounter = 0 Then
            DisplayMessage(Me, clsConstant.EDIT_ORDER_WITHOUT_SELECTION, ApplicationTitle, Me.Text, MessageBoxIcon.Information)
        ElseIf iKounter > 1 Then
            DisplayMessage(Me, clsConstant.EDIT_MULTIPLE_ORDERS, ApplicationTitle, Me.Text, MessageBoxIcon.Information)
        Else
            ' Closed and deleted rows are compared on trimmed status text; any other status may be
            ' edited.
            If lstSelectedOrder.SubItems(miOEReason).Text.Trim <> clsConstant.ORDER_STATUS_CLOSED AndAlso lstSelectedOrder.SubItems(miOEReason).Text.Trim <> clsConstant.ORDER_STATUS_DELETED Then
                ' A VALUE_ZERO ID means the row has no stored order yet, so the user gets
                ' STORE_EXECUTION_ORDER_PENDING instead of the event.
                If lstSelectedOrder.SubItems(miOEIdOrderId).Text.Trim <> clsConstant.VALUE_ZERO Then
                    RaiseEvent EditOrderEvent(lstSelectedOrder.SubItems(miOEIdOrderId).Text.Trim)
                Else
                    DisplayMessage(Me, clsConstant.STORE_EXECUTION_ORDER_PENDING, ApplicationTitle, Me.Text, MessageBoxIcon.Information)
                End If
            Else
                DisplayMessage(Me, clsConstant.CLOSED_DELETED_BEING_EDITED, ApplicationTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancels the checked or selected rows. When pblnIsCalledFromOutSide is set and nothing is
    ''' chosen, it falls back to the first row after a Yes/No confirmation. Rows that can be sent
    ''' singly go out over the socket; the rest are batched into one delete request whose reply is
    ''' parsed for success or an error text.
    ''' </summary>
    Public Sub CancelOrderNew(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim astrValueArray(5) As String
        Dim astrFieldArray(5) As String
        Dim strchunks As String = Nothing

        Dim iKounter As Int32

        Dim lstSelectedOrder As System.Windows.Forms.ListViewItem = Nothing
        Dim pendingCancel As Boolean = False

        Dim collSelectedItems As IList

        If CType(lstExecSummary, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            iKounter = lstExecSummary.CheckedItems.Count
            If lstExecSummary.CheckedItems.Count > 0 Then
                lstSelectedOrder = lstExecSummary.CheckedItems(0)
            End If
            ' The row collection is captured here, before any first-row fallback below changes the
            ' selection, and it is the collection the send loop walks.
            collSelectedItems = lstExecSummary.CheckedItems
        Else
            iKounter = lstExecSummary.SelectedItems.Count
            If lstExecSummary.SelectedItems.Count > 0 Then
                lstSelectedOrder = lstExecSummary.SelectedItems(0)
            End If
            collSelectedItems = lstExecSummary.SelectedItems

        End If
        ' The first-row fallback happens only for outside callers; an in-form call with nothing
        ' chosen reaches the CANCEL_WITHOUT_SELECTION message.
        If pblnIsCalledFromOutSide Then
            If iKounter = 0 AndAlso CType(lstExecSummary, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
                lstExecSummary.SetFocusNSelection(0, True)

                lstSelectedOrder = lstExecSummary.Items(0)
                iKounter = 1

                If Not DisplayMessage(Me, clsConstant.CANCEL_ALL_QUESTION, ApplicationTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Exit Sub
                End If
            End If
        End If

        If iKounter = 0 Then
            MessageBox.Show(MainForm, clsConstant.CANCEL_WITHOUT_SELECTION, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
        Else
            ' Only the first chosen row is tested here; a VALUE_ZERO in its first column blocks
            ' the whole cancel with CANCEL_CLOSED_ORDER.
            If lstSelectedOrder.SubItems(0).Text.Trim = clsConstant.VALUE_ZERO Then
                MessageBox.Show(MainForm, clsConstant.CANCEL_CLOSED_ORDER, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Focus()
                Me.Cursor = Cursors.Default

            Else

                ' MinimiseToTray skips the confirmation. Otherwise the user is asked here,
                ' including after the outside-caller fallback has already asked once.
                If MinimiseToTray Then
                    GoTo overHere
                End If

                If Not DisplayMessage(Me, clsConstant.CANCEL_ALL_QUESTION, ApplicationTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Exit Sub
                End If

overHere:
                ' The upper-cased tag marks a single cancel in progress; BuildGroupedMessage sets
                ' both cancel buttons' tags back to VALUE_ZERO.
                btnCancel.Tag = clsConstant.BTN_CANCEL_ORDER.ToUpper()
                CancelOrders(False)

                Me.Cursor = Cursors.WaitCursor
                ' This starts empty, so the IsNullOrEmpty tests on it are true until an ID is
                ' appended, and each ID added here is followed by a PIPE.
                Dim pstrFIds As String = String.Empty
                ' Rows are sent one by one only on a connected socket. Otherwise pstrFIds stays
                ' empty and pendingCancel stays False, so the batch send below builds its ID list
                ' with BuildGroupedMessage.
                If blnConnected AndAlso Not socket_Renamed Is Nothing AndAlso socket_Renamed.ConnectedToServer Then
                    Dim iOeId As Short = -999
                    Dim iFriendlyColIndex As Short = -999
                    Dim iAccCodeColIndex As Short = -999
                    Dim iBSColIndex As Short = -999
                    iOeId = CType(lstExecSummary.GetColumnIndex(clsConstant.OE_ID), Short)
                    iFriendlyColIndex = CType(lstExecSummary.GetColumnIndex(clsConstant.FRIENDLY_NAME), Short)
                    iAccCodeColIndex = CType(lstExecSummary.GetColumnIndex(clsConstant.ACC_CODE), Short)
                    iBSColIndex = CType(lstExecSummary.GetColumnIndex(clsConstant.BUY_SELL), Short)
                    ' All four columns must be found, judged against the -999 the locals start
                    ' with; if any is missing, no row is sent singly and the batch path handles
                    ' the selection.
                    If iOeId <> -999 AndAlso iFriendlyColIndex <> -999 AndAlso iAccCodeColIndex <> -999 AndAlso iBSColIndex <> -999 Then
                        Dim lstCurrentItem As ListViewItem
                        ' Example: open rows A sent by socket, B whose send fails and C with a
                        ' blank account code give pendingCancel True and pstrFIds "B|C|". Closed
                        ' and deleted rows are skipped entirely.
                        For Each lstCurrentItem In collSelectedItems
                            If lstCurrentItem.SubItems(miOEReason).Text.Trim <> clsConstant.ORDER_STATUS_CLOSED AndAlso lstCurrentItem.SubItems(miOEReason).Text.Trim <> clsConstant.ORDER_STATUS_DELETED Then
                                If CancelSendByFriendlyName(lstCurrentItem.SubItems(iAccCodeColIndex).Text.Trim, lstCurrentItem.SubItems(iBSColIndex).Text.Trim) Then
                                    Dim strOeid As String = lstCurrentItem.SubItems(iOeId).Text.Trim()
                                    If SendCancelGrouped(strOeid, True) = False Then
                                        pstrFIds = pstrFIds & lstCurrentItem.SubItems(iOeId).Text.Trim & clsConstant.PIPE
                                    Else
                                        pendingCancel = True
                                    End If

                                Else
                                    pstrFIds = pstrFIds & lstCurrentItem.SubItems(iOeId).Text.Trim & clsConstant.PIPE
                                End If
                            End If
                        Next
                    Else
                        pendingCancel = False
                    End If
                End If
                ' The batch request goes out when nothing was sent singly or when some IDs were
                ' left over.
                If pendingCancel = False OrElse String.IsNullOrEmpty(pstrFIds) = False Then

                    ' The trailing PIPE is dropped, turning "B|C|" into "B|C"; a string whose only
                    ' pipe is at index 0 is left as it is.
                    If String.IsNullOrEmpty(pstrFIds) = False AndAlso pstrFIds.LastIndexOf(clsConstant.PIPE) <> 0 Then
                        pstrFIds = pstrFIds.Remove(pstrFIds.Length - 1, 1)
                    End If
                    astrFieldArray(0) = Constants.Orders.OE_ID
                    ' IIf evaluates both arguments, so BuildGroupedMessage(False) runs here every
                    ' time, resetting the button tags, even when the leftover list is the one
                    ' used.
                    astrValueArray(0) = CType(IIf(pendingCancel = False, BuildGroupedMessage(False), pstrFIds), String)

                    astrFieldArray(1) = Constants.Orders.OE_TRANSCODE
                    astrValueArray(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                    astrFieldArray(2) = clsConstant.OE_DETAILS
                    astrValueArray(2) = Constants.CONST_ON
                    ' An empty or Nothing ID value sends nothing. This happens, for example, when
                    ' the only chosen row was closed or deleted, so BuildGroupedMessage left its
                    ' first slot unset.
                    If Not String.IsNullOrEmpty(astrValueArray(0)) Then
                        ' blnFromSocket picks SendCancelOverSocket, otherwise SendCancel, with
                        ' identical arguments.
                        If blnFromSocket Then
                            strchunks = SendCancelOverSocket(Constants.Orders.SERVLET_NAME_DELETE_ORDER, astrFieldArray, _
                                             astrValueArray, False, Nothing, False, clsConstant.VALUE_ZERO)
                        Else
                            strchunks = SendCancel(Constants.Orders.SERVLET_NAME_DELETE_ORDER, astrFieldArray, _
                                        astrValueArray, False, Nothing, False, clsConstant.VALUE_ZERO)
                        End If
                    End If
                End If
                ' The reply is read only when nothing went singly by socket. Field (0, 0) equal to
                ' MESSAGE_TRUE means success; any other value shows field (0, 1) as the message
                ' text.
                If pendingCancel = False AndAlso Not strchunks Is Nothing Then ' all send data is not pending
                    Dim grdRecDeleteOrder As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(strchunks)
                    If grdRecDeleteOrder.getField(0, 0) = Constants.Messages.MESSAGE_TRUE Then

                        If blnMessage Then
                            ' The broadcast flag passed on is CONST_ON when the stored
                            ' BROAD_CAST_STATUS matches BROAD_CAST_ON after trimming and
                            ' upper-casing, BROAD_CAST_OFF for any other value, and VALUE_ZERO
                            ' when no status is stored.
                            Dim enumStatus As Object = GetValue(clsConstant.BROAD_CAST_STATUS)
                            If Not enumStatus Is Nothing Then
                                If CType(enumStatus, String).Trim.ToUpper = clsConstant.BROAD_CAST_ON Then
                                    MainForm.OrderSentShowBroadCastMsg(clsConstant.CANCEL_RECEIVED_BROADCAST, Constants.CONST_ON)
                                Else
                                    MainForm.OrderSentShowBroadCastMsg(clsConstant.CANCEL_RECEIVED_BROADCAST, clsConstant.BROAD_CAST_OFF)
                                End If
                            Else
                                MainForm.OrderSentShowBroadCastMsg(clsConstant.CANCEL_RECEIVED_BROADCAST, clsConstant.VALUE_ZERO)
                            End If
                        End If 'blnMessage

                        Me.Cursor = Cursors.Default
                    Else
                        DisplayMessage(Me, grdRecDeleteOrder.getField(0, 1), ApplicationTitle, Me.Text, MessageBoxIcon.Information)
                    End If
                End If 'chunk not empty

                ' Every path that got past the confirmation reaches this call, whether or not a
                ' request was sent or succeeded.
                CancelOrders(True)
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Concatenates the stored fields with MESSAGE_TRUE before the date range, the user ID and the
    ''' order ID, each followed by COMMA, then the login key. It returns True only when the text was
    ''' handed to a connected socket; an empty ID, no connection or any exception gives False.
    ''' Callers treat False as "add this ID to the batch list".
    ''' </summary>
    Private Function SendCancelGrouped(ByVal strOrderID As String, ByVal pstrGroupMsgCancel As String) As Boolean
        Try
            Dim pstrdata As New StringBuilder
            If String.IsNullOrEmpty(strOrderID) Then
                Return False
            End If

            pstrdata.Append(mstrLoginName)
            pstrdata.Append(mstrConnectionString)
            pstrdata.Append(mstrObjectName)
            pstrdata.Append(mstrReference)
            pstrdata.Append(mstrTransCode)
            pstrdata.Append(Constants.Messages.MESSAGE_TRUE & mstrDateRange)
            pstrdata.Append(mstrCriteria)
            pstrdata.Append(UserInfo.UserId & clsConstant.COMMA)
            pstrdata.Append(mstrCDataInfo)
            pstrdata.Append(strOrderID & clsConstant.COMMA)
            pstrdata.Append(mstrKeyValue)
            pstrdata.Append(clsConstant.LOGIN_KEY_VALUE)
            pstrdata.Append(UserInfo.LoginKeyValue)

            If blnConnected AndAlso Not socket_Renamed Is Nothing AndAlso socket_Renamed.ConnectedToServer Then
                socket_Renamed.send(pstrdata.ToString(), True)
                Logger.WriteLog(" Cancel Order Send " & DateTime.Now.ToString(mstrStringDateFormat24Hr))
                pstrdata.Length = 0
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' True only when both the account code and the buy/sell text are non-empty; rows failing this
    ''' are never sent singly and go into the batch ID list instead.
    ''' </summary>
    Private Function CancelSendByFriendlyName(ByVal strAccCode As String, ByVal strBuySell As String) As Boolean
        If Not String.IsNullOrEmpty(strAccCode) AndAlso Not String.IsNullOrEmpty(strBuySell) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Cancels every open row in the grid after one confirmation, unless MinimiseToTray is set. It
    ''' sends rows singly over the socket when it can; otherwise it falls back to one chunked
    ''' request for all rows, or to one request for the leftover IDs. At most one of these two
    ''' requests is sent, because one needs an empty leftover list and the other a non-empty one.
    ''' </summary>
    Public Sub CancelAllOrderNew()

        Try
            ' An empty grid, or a first row whose first column is VALUE_ZERO, ends the call here,
            ' before CancelOrders(True) at the end is reached.
            If lstExecSummary.Items.Count = 0 OrElse lstExecSummary.Items(0).SubItems(0).Text = clsConstant.VALUE_ZERO Then
                DisplayMessage(Me, clsConstant.CANCEL_CLOSED_ORDER, Me.Text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If CType(lstExecSummary, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
                Dim strchunks As String
                Dim iOeId As Short = -999

                Me.Cursor = Cursors.WaitCursor
                Dim pendingCancel As Boolean = False
                ' Declining the prompt also exits early, after restoring the cursor.
                If MinimiseToTray Then
                    GoTo overHere
                End If

                If Not DisplayMessage(Me, clsConstant.INITATE_CANCEL_ALL, ApplicationTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
overHere:
                btnCancelAll.Tag = clsConstant.BTN_CANCEL_ALL.ToUpper()
                Dim iFriendlyColIndex As Short = -999
                Dim iAccCodeColIndex As Short = -999
                Dim iBSColInd As Short = -999
                ' Columns are looked up by header name; only the OE ID column gates the whole
                ' block, while the send loop needs all four.
                iOeId = CType(lstExecSummary.GetColumnIndex(clsConstant.OE_ID), Short)
                iFriendlyColIndex = CType(lstExecSummary.GetColumnIndex(clsConstant.FRIENDLY_NAME), Short)
                iAccCodeColIndex = CType(lstExecSummary.GetColumnIndex(clsConstant.ACC_CODE), Short)
                iBSColInd = CType(lstExecSummary.GetColumnIndex(clsConstant.BUY_SELL), Short)


                If iOeId <> -999 Then ' OEId
                    ' intNoOrder is the last row index. Example: 250 rows give 249, and 249 / 100
                    ' + 1 = 3.49, which converts to 3 packets. With 100 rows or fewer there is 1
                    ' packet.
                    Dim intNoOrder As Integer = lstExecSummary.GetItemCount - 1
                    Dim shrNoOfPacket As Int16 = 0
                    If intNoOrder > 100 Then
                        shrNoOfPacket = CType((intNoOrder / 100) + 1, Int16)
                    Else
                        shrNoOfPacket = 1
                    End If
                    ' The arrays get packet count + 5 slots, enough for the ID chunks plus the
                    ' transcode and details pairs placed after the last chunk.
                    Dim FIDFieldArray(shrNoOfPacket + 4) As String
                    Dim FIDValueArray(shrNoOfPacket + 4) As String
                    Dim shrCntr As Short = 0
                    Dim sbChunk As New StringBuilder
                    Dim pstrFIds As String = String.Empty
                    If blnConnected AndAlso Not socket_Renamed Is Nothing AndAlso socket_Renamed.ConnectedToServer Then
                        If iOeId <> -999 AndAlso iFriendlyColIndex <> -999 AndAlso iAccCodeColIndex <> -999 AndAlso iBSColInd <> -999 Then
                            ' This is the same per-row rule as in CancelOrderNew, read through
                            ' GetItemAt over every row rather than over a selection.
                            For cnt = 0 To intNoOrder
                                If lstExecSummary.GetItemAt(cnt, miOEReason).Trim.ToString <> clsConstant.ORDER_STATUS_CLOSED AndAlso lstExecSummary.GetItemAt(cnt, miOEReason).ToString.Trim <> clsConstant.ORDER_STATUS_DELETED Then
                                    If CancelSendByFriendlyName(lstExecSummary.GetItemAt(cnt, iAccCodeColIndex).Trim, lstExecSummary.GetItemAt(cnt, iBSColInd).Trim) Then
                                        Dim strOeid As String = lstExecSummary.GetItemAt(cnt, iOeId).ToString.Trim()
                                        If SendCancelGrouped(strOeid, True) = False Then
                                            pstrFIds = pstrFIds & lstExecSummary.GetItemAt(cnt, iOeId).Trim & clsConstant.PIPE
                                        Else
                                            pendingCancel = True
                                        End If
                                    Else
                                        pstrFIds = pstrFIds & lstExecSummary.GetItemAt(cnt, iOeId).Trim & clsConstant.PIPE
                                    End If
                                End If

                            Next
                        Else
                            pendingCancel = False
                        End If
                    End If

                    ' The chunked request is used only when nothing was sent singly and nothing
                    ' was left over: no socket, a missing column, or no open rows.
                    If pendingCancel = False AndAlso String.IsNullOrEmpty(pstrFIds) Then
                        Dim cnt As Integer = intNoOrder
                        For cta = 0 To cnt

                            If lstExecSummary.GetItemAt(cta, miOEReason).Trim.ToString <> clsConstant.ORDER_STATUS_CLOSED AndAlso lstExecSummary.GetItemAt(cta, miOEReason).ToString.Trim <> clsConstant.ORDER_STATUS_DELETED Then
                                If lstExecSummary.GetItemAt(cta, iOeId).Trim.Length > 0 Then
                                    sbChunk.Append(lstExecSummary.GetItemAt(cta, iOeId)).Append(clsConstant.PIPE)
                                    ' A chunk is closed at each open row whose index is a non-zero
                                    ' multiple of 100. With 250 open rows, chunk 0 holds rows 0 to
                                    ' 100, chunk 1 holds rows 101 to 200 and the tail holds rows
                                    ' 201 to 249.
                                    If cta <> 0 Then
                                        If cta Mod 100 = 0 Then
                                            FIDFieldArray(shrCntr) = clsConstant.OE_ID & CStr(shrCntr)
                                            FIDValueArray(shrCntr) = sbChunk.ToString

                                            sbChunk.Length = 0
                                            shrCntr += 1
                                        End If
                                    End If
                                Else
                                    Logger.WriteLog("Invalid Fid for Cancel All")
                                End If
                            End If

                        Next
                        ' The tail chunk takes the current counter slot, and the transcode and
                        ' details go in the next two slots; unused slots stay Nothing.
                        If sbChunk.Length > 0 Then
                            FIDFieldArray(shrCntr) = clsConstant.OE_ID & CStr(shrCntr)
                            FIDValueArray(shrCntr) = sbChunk.ToString
                        End If
                        FIDFieldArray(shrCntr + 1) = Constants.Orders.OE_TRANSCODE
                        FIDValueArray(shrCntr + 1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                        FIDFieldArray(shrCntr + 2) = clsConstant.OE_DETAILS
                        FIDValueArray(shrCntr + 2) = Constants.CONST_ON
                        CancelOrders(False)
                        If blnFromSocket Then
                            strchunks = SendCancelOverSocket(Constants.Orders.SERVLET_NAME_DELETE_ORDER, FIDFieldArray, _
                                                     FIDValueArray, False, Nothing, False, clsConstant.VALUE_ZERO)
                        Else
                            strchunks = SendCancel(Constants.Orders.SERVLET_NAME_DELETE_ORDER, FIDFieldArray, _
                                                      FIDValueArray, False, Nothing, False, clsConstant.VALUE_ZERO)
                        End If
                        pendingCancel = True
                    End If

                    ' Leftover IDs go as a single OE_ID field after the trailing pipe is removed.
                    If String.IsNullOrEmpty(pstrFIds) = False Then
                        If Not String.IsNullOrEmpty(pstrFIds) AndAlso pstrFIds.LastIndexOf(clsConstant.PIPE) <> 0 Then
                            pstrFIds = pstrFIds.Remove(pstrFIds.Length - 1, 1)
                        End If
                        ' ReDim without Preserve discards the chunk arrays and gives six fresh
                        ' slots, of which three are filled.
                        ReDim FIDFieldArray(5)
                        ReDim FIDValueArray(5)
                        FIDFieldArray(0) = Constants.Orders.OE_ID
                        FIDValueArray(0) = pstrFIds

                        FIDFieldArray(1) = Constants.Orders.OE_TRANSCODE
                        FIDValueArray(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                        FIDFieldArray(2) = clsConstant.OE_DETAILS
                        FIDValueArray(2) = Constants.CONST_ON
                        If blnFromSocket Then
                            strchunks = SendCancelOverSocket(Constants.Orders.SERVLET_NAME_DELETE_ORDER, FIDFieldArray, _
                                                 FIDValueArray, False, Nothing, False, clsConstant.VALUE_ZERO)
                        Else
                            strchunks = SendCancel(Constants.Orders.SERVLET_NAME_DELETE_ORDER, FIDFieldArray, _
                                                      FIDValueArray, False, Nothing, False, clsConstant.VALUE_ZERO)
                        End If

                    End If
                    ' The broadcast text carries the current time and always uses VALUE_ZERO as
                    ' its flag; it is shown whether or not a request was sent.
                    If blnMessage Then
                        MainForm.OrderSentShowBroadCastMsg(clsConstant.CANCEL_ALL_RECEIVED_BROADCAST & System.DateTime.Now.ToString, clsConstant.VALUE_ZERO)
                    End If 'blnMessage
                End If 'OEID
            End If

        Catch Excp As Exception
            ' Any failure is logged and shown, then control falls through to the
            ' CancelOrders(True) below.
            Logger.WriteLog("Cancel All failed " & Excp.Message)
            DisplayMessage(Me, Excp.Message, ApplicationTitle, Me.Text, MessageBoxIcon.Error)
        End Try

        CancelOrders(True)
        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Joins order IDs with PIPE, skipping closed and deleted rows. False uses the checked or
    ''' selected rows; True uses every grid row. Example: chosen rows 11, 12 and 13, all open, give
    ''' "11|12|13". It returns VALUE_ZERO when nothing is chosen in False mode or when a needed
    ''' column index is -999. Both real paths reset the two cancel buttons' tags to VALUE_ZERO.
    ''' </summary>
    Private Function BuildGroupedMessage(ByVal pblnSetGroupMsg As Boolean) As String


        Dim intKounter As Integer
        Dim collSelectedList As IList
        Dim iOeid As Short = -999


        If CType(lstExecSummary, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            intKounter = lstExecSummary.CheckedItems.Count
            collSelectedList = lstExecSummary.CheckedItems
        Else
            intKounter = lstExecSummary.SelectedItems.Count
            collSelectedList = lstExecSummary.SelectedItems
        End If

        ' VB sizes the array with upper bound intKounter, one slot more than the row count, and
        ' the join loop stops at Length - 2, so only slots 0 to intKounter - 1 are joined.
        Dim arrGroupOrderIds(intKounter) As String
        Dim i As Integer = 0
        Dim lstCompCodeList As ListViewItem
        Dim strGroupMsg As String = clsConstant.VALUE_ZERO


        iOeid = CType(lstExecSummary.GetColumnIndex(clsConstant.OE_ID), Short)


        ' Both the OE ID column and the status column must be known before any IDs are collected.
        If iOeid <> -999 AndAlso miOEReason <> -999 Then
            If pblnSetGroupMsg = False Then  'when only storing selected Fids in cancelOrder
                If intKounter = 0 Then
                    Return clsConstant.VALUE_ZERO
                Else
                    For Each lstCompCodeList In collSelectedList

                        If lstCompCodeList.SubItems(miOEReason).Text.Trim <> clsConstant.ORDER_STATUS_CLOSED AndAlso lstCompCodeList.SubItems(miOEReason).Text.Trim <> clsConstant.ORDER_STATUS_DELETED Then
                            arrGroupOrderIds(i) = lstCompCodeList.SubItems(iOeid).Text.Trim

                            i += 1
                        End If

                    Next lstCompCodeList
                    strGroupMsg = arrGroupOrderIds(0)
                    For i = 1 To arrGroupOrderIds.GetLength(0) - 2
                        strGroupMsg = strGroupMsg & clsConstant.PIPE & arrGroupOrderIds(i)
                    Next
                    btnCancel.Tag = clsConstant.VALUE_ZERO
                    btnCancelAll.Tag = (clsConstant.VALUE_ZERO)
                    Return strGroupMsg
                End If
            ElseIf pblnSetGroupMsg = True Then ' when all group Fids are stored and sent
                ' In True mode the ID index i continues from 0, because the selection branch above
                ' was not taken.
                Dim arrGroupOrderIds1(lstExecSummary.GetItemCount) As String
                Dim intCnt As Integer
                For intCnt = 0 To lstExecSummary.GetItemCount - 1

                    If lstExecSummary.GetItemAt(intCnt, miOEReason).Trim <> clsConstant.ORDER_STATUS_CLOSED AndAlso lstExecSummary.GetItemAt(intCnt, miOEReason).Trim <> clsConstant.ORDER_STATUS_DELETED Then
                        arrGroupOrderIds1(i) = lstExecSummary.GetItemAt(intCnt, iOeid)
                        i += 1
                    End If

                Next intCnt
                strGroupMsg = arrGroupOrderIds1(0)
                For i = 1 To arrGroupOrderIds1.GetLength(0) - 2
                    strGroupMsg = strGroupMsg & clsConstant.PIPE & arrGroupOrderIds1(i)
                Next
                btnCancel.Tag = clsConstant.VALUE_ZERO
                btnCancelAll.Tag = clsConstant.VALUE_ZERO
                Return strGroupMsg
            End If
        End If
        Return clsConstant.VALUE_ZERO

    End Function

    ''' <summary>
    ''' Follows the same pattern as BuildGroupedMessage but joins the FRIENDLY_NAME column instead
    ''' of IDs and applies no status filter. In False mode exactly one chosen row is required, so
    ''' its result is that row's single value.
    ''' </summary>
    Private Function BuildGroupedMessageForScripCode(ByVal pblnSetGroupMsg As Boolean) As String
        Dim intKounter As Integer
        Dim collSelectedList As IList
        Dim iOeid As Short = -999


        If CType(lstExecSummary, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            intKounter = lstExecSummary.CheckedItems.Count
            collSelectedList = lstExecSummary.CheckedItems
        Else
            intKounter = lstExecSummary.SelectedItems.Count
            collSelectedList = lstExecSummary.SelectedItems
        End If

        Dim arrGroupOrderIds(intKounter) As String
        Dim i As Integer = 0
        Dim lstCompCodeList As ListViewItem
        Dim strGroupMsg As String = clsConstant.VALUE_ZERO


        ' Despite the local's name, the index looked up here is that of the FRIENDLY_NAME column.
        iOeid = CType(lstExecSummary.GetColumnIndex(clsConstant.FRIENDLY_NAME), Short)

        If iOeid <> -999 Then
            If pblnSetGroupMsg = False Then
                ' Zero or several chosen rows both return VALUE_ZERO.
                If intKounter = 0 OrElse intKounter > 1 Then
                    Return clsConstant.VALUE_ZERO
                Else
                    For Each lstCompCodeList In collSelectedList
                        arrGroupOrderIds(i) = lstCompCodeList.SubItems(iOeid).Text.Trim
                        i += 1
                    Next lstCompCodeList
                    strGroupMsg = arrGroupOrderIds(0)
                    For i = 1 To arrGroupOrderIds.GetLength(0) - 2
                        strGroupMsg = strGroupMsg & clsConstant.PIPE & arrGroupOrderIds(i)
                    Next
                    btnCancel.Tag = clsConstant.VALUE_ZERO
                    btnCancelAll.Tag = clsConstant.VALUE_ZERO

                    Return strGroupMsg
                End If
            ElseIf pblnSetGroupMsg = True Then
                Dim arrGroupOrderIds1(lstExecSummary.GetItemCount) As String
                Dim intCnt As Integer
                For intCnt = 0 To lstExecSummary.GetItemCount - 1
                    ' Every row is taken, closed and deleted ones included.
                    arrGroupOrderIds1(i) = lstExecSummary.GetItemAt(intCnt, iOeid)
                    i += 1
                Next intCnt
                strGroupMsg = arrGroupOrderIds1(0)
                For i = 1 To arrGroupOrderIds1.GetLength(0) - 2
                    strGroupMsg = strGroupMsg & clsConstant.PIPE & arrGroupOrderIds1(i)
                Next
                btnCancel.Tag = clsConstant.VALUE_ZERO
                btnCancelAll.Tag = clsConstant.VALUE_ZERO

                Return strGroupMsg
            End If
        End If
        Return clsConstant.VALUE_ZERO

    End Function

End Class
