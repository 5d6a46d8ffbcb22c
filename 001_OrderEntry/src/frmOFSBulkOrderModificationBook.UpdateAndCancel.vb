' Keeps the order and trade book labels in step with running totals, and cancels the chosen orders
' in bulk. The totals live in Shared fields. ApplyScripWiseSelection changes them row by row as
' check boxes change. resetLabels and resetTradeLbels blank the labels and zero those totals once
' the matching list is empty. CancelOrder and CancelOrderNew read the checked rows (or the
' selected rows when check boxes are off), confirm with the user, disable the book and send a
' cancel request over the algo link or to the order server, then parse the pipe-separated reply
' and re-enable the book. CancelOrderNew, reached from BtnCancel_Click, splits the rows between
' algo link and server one by one, using the two helper functions below it.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Infrastructure
Imports RecordSplitter

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region "Private Variables"

    ''' <summary>
    ''' Key and value arrays for the cancel-all request. Both cancel methods write the picked order
    ''' ids into slot 0 of strDTCValues and the query type into slot 1, then pass the pair of arrays
    ''' to MProcessQueue, so strDTCValues must hold at least two slots before a cancel-all runs.
    ''' </summary>
    Private strDTCKeys() As String
    Private strDTCValues() As String
#End Region

#Region "Private Variable for Columns of Listview"

    ''' <summary>
    ''' Column indexes read by ApplyScripWiseSelection. The value in column mintTokenIndex moves
    ''' lngTotalQty, mintOrderDetailsIdIndex moves lngTotalPendingQty and mintOrderQtyIndex moves
    ''' decTotalValue. All three columns are parsed before any total changes, so a non-numeric cell
    ''' leaves every total unchanged.
    ''' </summary>
    Private mintTokenIndex As Short
    Private mintOrderDetailsIdIndex As Short
    Private mintOrderQtyIndex As Short
#End Region

    ''' <summary>
    ''' Fragments of the algo cancel request. CancelAlgoOrderOnOrderBookBulkModifyCancelOrder
    ''' appends them in numeric order, putting the order id before part 6, the user id after part 7,
    ''' the exchange after part 8, and the order type and login key after part 9. Their content and
    ''' order therefore fix the request layout.
    ''' </summary>
    Private mstrAlgoReqPart1 As String
    Private mstrAlgoReqPart2 As String
    Private mstrAlgoReqPart3 As String
    Private mstrAlgoReqPart4 As String
    Private mstrAlgoReqPart5 As String
    Private mstrAlgoReqPart6 As String
    Private mstrAlgoReqPart7 As String
    Private mstrAlgoReqPart8 As String
    Private mstrAlgoReqPart9 As String


    ''' <summary>
    ''' These totals are Shared, so every open instance of this form adds into and reads the same
    ''' running sums.
    ''' </summary>
    Private Shared lngTotalQty As Int64
    Private Shared lngTotalPendingQty As Int64
    Private Shared decTotalValue As Decimal
    Private Shared decTotalTradeValue As Decimal

    ''' <summary>
    ''' Blanks the four order labels every time. It zeroes the quantity, pending and value totals
    ''' only when the order list is empty, so totals for rows still listed survive a label reset.
    ''' The trade total is left to resetTradeLbels.
    ''' </summary>
    Private Sub resetLabels()
        lblTotalPendingQty.Text = OBJ_RESOURCES.EMPTY_STR
        lblOrderCount.Text = OBJ_RESOURCES.EMPTY_STR
        sbarTotal.Text = OBJ_RESOURCES.EMPTY_STR
        lblTotalValue.Text = OBJ_RESOURCES.EMPTY_STR
        If objOrder.GetItemCount <= 0 Then
            lngTotalQty = 0
            lngTotalPendingQty = 0
            decTotalValue = 0
        End If
    End Sub

    ''' <summary>
    ''' Trade-side rule: both labels are always blanked, but decTotalTradeValue returns to zero only
    ''' when no trade rows remain.
    ''' </summary>
    Private Sub resetTradeLbels()
        lblTradeCount.Text = OBJ_RESOURCES.EMPTY_STR
        lblTradeTotal.Text = OBJ_RESOURCES.EMPTY_STR
        If objTrade.GetItemCount <= 0 Then
            decTotalTradeValue = 0
        End If
    End Sub

#Region " Modifications "
    ''' <summary>
    ''' Runs after order rows arrive. With at least one row it shows the row count on the status
    ''' bar, refreshes the totals labels and selects the first row; with an empty list it changes
    ''' nothing.
    ''' </summary>
    Private Sub OrderBook_UpdateRecords(ByVal e As RecordHelper)
        If objOrder.GetItemCount > 0 Then
            sbarTotal.Text = OBJ_RESOURCES.TOTAL_ORDER & objOrder.GetItemCount
            sbarTotal.ForeColor = System.Drawing.Color.Black
            showTotals()
            CType(objOrder, FasTradeListview.ObjectListView).Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Trade counterpart. With trade rows present it shows the trade count, rewrites the
    ''' selected-trade label from decTotalTradeValue and selects the first trade row.
    ''' </summary>
    Private Sub trdOrderBook_UpdateRecords(ByVal e As RecordHelper)
        If objTrade.GetItemCount > 0 Then
            lblTradeTotal.Text = OBJ_RESOURCES.TOTAL_TRADE & objTrade.GetItemCount
            resetSelectedOrderCount()
            CType(objTrade, FasTradeListview.ObjectListView).Items(0).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Fills the three totals labels from values fetched by GetValue under the keymap total keys,
    ''' not from the Shared fields. A failure is only logged, and any label not yet written keeps
    ''' its old text.
    ''' </summary>
    Private Sub showTotals()
        Try
            If objOrder.GetItemCount > 0 Then
                lblOrderCount.Text = OBJ_RESOURCES.ORDER_COUNT_LBL & GetValue(KeyMaps.KeyMapConstants.TOTALQTY)
                lblTotalPendingQty.Text = OBJ_RESOURCES.PENDING_QTY & GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY)
                lblTotalValue.Text = OBJ_RESOURCES.LBL_TOTAL_ORDER_VALUE & GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)
            End If

        Catch ex As Exception
            Logger.WriteLog(EXECPTION_IN & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adjusts the running totals for one row when its check box changes; scripCode is the row
    ''' index passed to GetItemAt. A check adds the row's three column values to the totals and an
    ''' uncheck subtracts them, then the status bar and the three totals labels are rewritten.
    ''' Layout is suspended first and resumed after the Try block, so a parse failure still resumes
    ''' drawing.
    ''' </summary>
    Private Sub ApplyScripWiseSelection(ByVal scripCode As Int32, ByVal isCheckboxUnchecked As Boolean)
        Dim strToken As Decimal = 0D
        Dim strOrderDetailsId As Decimal = 0D
        Dim dblOrderQty As Double = 0
        Dim orderQty As Integer = 0
        Dim orderOrderDetailsId As Integer = 0
        Dim tempValue As Double = 0D
        objOrder.SuspendLayout()
        objOrder.BeginUpdate()
        Try
            strToken = Decimal.Parse(objOrder.GetItemAt(scripCode, mintTokenIndex))
            strOrderDetailsId = Decimal.Parse(objOrder.GetItemAt(scripCode, mintOrderDetailsIdIndex))
            dblOrderQty = CDbl(objOrder.GetItemAt(scripCode, mintOrderQtyIndex))
            ' The Int64 totals are narrowed to Integer here. A total outside the Int32 range
            ' throws OverflowException, which the outer Catch logs, leaving every total and label
            ' unchanged.
            orderQty = CInt(lngTotalQty)
            orderOrderDetailsId = CInt(lngTotalPendingQty)

            ' A conversion failure here is ignored and tempValue stays 0, so the value total would
            ' restart from the row's own value.
            Try
                tempValue = Convert.ToDouble(decTotalValue)
            Catch ex As Exception
            End Try

            'decimal accuracy is lost in vb 
            If (Not isCheckboxUnchecked) Then
                ' Integer plus Decimal gives a Decimal, which Convert.ToInt64 rounds to the
                ' nearest whole number, with halves going to the even neighbour. For example, a
                ' total of 100 plus a cell value of 25.5 gives 125.5 and stores 126.
                lngTotalQty = Convert.ToInt64(orderQty + strToken)
                lngTotalPendingQty = Convert.ToInt64(orderOrderDetailsId + strOrderDetailsId)
                decTotalValue = tempValue + dblOrderQty
            ElseIf objOrder.GetItemCount >= 0 Then
                lngTotalQty = Convert.ToInt64(orderQty - strToken)
                lngTotalPendingQty = Convert.ToInt64(orderOrderDetailsId - strOrderDetailsId)
                ' The Double result is stored back into the Decimal field. For example, 500.25
                ' minus a row value of 100.25 stores 400.
                decTotalValue = tempValue - dblOrderQty
            Else
                CType(objOrder, FasTradeListview.ObjectListView).Items.Clear()
                Me.resetLabels()
                Exit Sub
            End If

            ' On an uncheck the shown order count is one less than GetItemCount, so 10 rows
            ' display as 9; a check shows the full count.
            If (isCheckboxUnchecked) Then
                sbarTotal.Text = OBJ_RESOURCES.TOTAL_ORDER & CType(objOrder.GetItemCount - 1, String)
            Else
                sbarTotal.Text = OBJ_RESOURCES.TOTAL_ORDER & CType(objOrder.GetItemCount, String)
            End If

            lblOrderCount.Text = OBJ_RESOURCES.ORDER_COUNT_LBL & lngTotalQty
            lblTotalPendingQty.Text = OBJ_RESOURCES.PENDING_QTY & lngTotalPendingQty
            lblTotalValue.Text = OBJ_RESOURCES.LBL_TOTAL_ORDER_VALUE & decTotalValue
        Catch ex As Exception
            Logger.WriteLog(EXECPTION_IN_APPLY_SCRIPWISE_MODIFY & ex.Message)
        End Try
        objOrder.EndUpdate()
        objOrder.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Writes decTotalTradeValue into the selected-trade label only when trade rows exist;
    ''' otherwise the label keeps its text.
    ''' </summary>
    Private Sub resetSelectedOrderCount()
        If objTrade.GetItemCount > 0 Then
            If objTrade.GetItemCount > 0 Then
                lblTradeCount.Text = OBJ_RESOURCES.SELECTED_TRD_CNT & decTotalTradeValue
            End If
        End If
    End Sub
#End Region

#Region " Cancel Order "

    ''' <summary>
    ''' Cancels the picked orders as one request. Rows come from CheckedItems when check boxes are
    ''' on, otherwise from SelectedItems. Before anything is sent, the first picked row must have a
    ''' non-blank first column. Each Return on a declined prompt comes before the book is disabled.
    ''' With the algo module flag set and the algo link connected, CancelAlgoOrdersBulkFromOrderBook
    ''' is tried first, and a True result skips both the server request and the reply handling.
    ''' </summary>
    Public Sub CancelOrder(Optional pblnIsCalledFromOutSide As Boolean = False)

        Dim strFieldNames(5) As String
        Dim strFieldValues(5) As String
        Dim strOrderCancelOutput As String = Nothing
        Dim strTmpCancelOutput() As String
        Dim intSelectedItems As Integer
        Dim listViewItem As ListViewItem = Nothing
        Dim blnIsCancelOrderFromOrderEntry As Boolean = False
        If CType(objOrder, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            intSelectedItems = objOrder.CheckedItems.Count
            If objOrder.CheckedItems.Count > 0 Then
                listViewItem = CType(objOrder.CheckedItems(0), ListViewItem)
            End If
        Else
            intSelectedItems = objOrder.SelectedItems.Count
            If objOrder.SelectedItems.Count > 0 Then
                listViewItem = CType(objOrder.SelectedItems(0), ListViewItem)
            End If
        End If
        ' From an outside caller with nothing picked but rows listed, the first row is focused,
        ' selected and treated as the single pick, and the user must answer Yes to go on.
        If pblnIsCalledFromOutSide Then
            If intSelectedItems = 0 AndAlso CType(objOrder, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
                CType(objOrder, FasTradeListview.ObjectListView).SetFocusNSelection(0, True)
                listViewItem = CType(objOrder, FasTradeListview.ObjectListView).Items(0)
                intSelectedItems = 1
                If Not ShowMessage(Me, SELECT_ALL_ORDERS_FOR_MODIFY, MSG_TITLE, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Return
                End If
            End If
        End If
        ' Nothing is picked here only when the list is empty or the call came from inside the
        ' form.
        If intSelectedItems = 0 Then
            MessageBox.Show(objBaseForm, SELECT_ITEM_FOR_CANCEL, MSG_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Cursor = Cursors.Default
        Else
            ' A row whose first column is blank is refused with a message, and no request is sent.
            If listViewItem.SubItems(0).Text.Trim = OBJ_RESOURCES.EMPTY_STR Then
                MessageBox.Show(objBaseForm, AVOID_COPY_TRADE_BULKMODIFY, MSG_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Focus()
                Cursor = Cursors.Default
            Else
                If Not ShowMessageBox Then
                    If Not ShowMessage(Me, SELECT_ALL_ORDERS_FOR_MODIFY, MSG_TITLE, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        Return
                    End If
                End If

                ' The market book button's Tag is set to the upper-cased cancel text before the
                ' book is disabled and the wait cursor shown.
                cmdMktOrderBook.Tag = OBJ_RESOURCES.CANCEL.ToUpper()
                enableDisableOrderBook(False)
                Cursor = Cursors.WaitCursor
                ' Any order type other than the cancel-all entry goes through the algo link or the
                ' delete-order servlet; the cancel-all entry uses the DTC modification query in
                ' the Else branch. Both sides are trimmed and upper-cased, so case and padding in
                ' the combo text do not matter.
                If cmbOrderTypes.Text.Trim.ToUpper <> CANCEL_ALL_ORDERS.Trim.ToUpper Then
                    If IsFromAlgoModule AndAlso IsALGOSignalConn AndAlso Not IsNothing(ALGOSignalConnection) AndAlso ALGOSignalConnection.ConnectedToServer Then
                        blnIsCancelOrderFromOrderEntry = CancelAlgoOrdersBulkFromOrderBook()
                    End If
                    If Not blnIsCancelOrderFromOrderEntry Then
                        ' Only slots 0 to 2 of the six-slot arrays are filled, and slots 3 to 5
                        ' stay Nothing. The ids come from getSelectedOrdersIds(False), and the
                        ' user id is sent as the zero string.
                        strFieldNames(0) = Constants.Orders.OE_ID
                        strFieldValues(0) = getSelectedOrdersIds(False)
                        strFieldNames(1) = Constants.Orders.OE_TRANSCODE
                        strFieldValues(1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE)
                        strFieldNames(2) = Constants.General.STR_USRID
                        strFieldValues(2) = Constants.General.STR_Zero_Int
                        ' When IsBackOfficeId is True the request goes through
                        ' httpServerCallNoBackOfficeId, otherwise through MProcessQueue, with the
                        ' same arguments.
                        If Not IsBackOfficeId Then
                            strOrderCancelOutput = MProcessQueue(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strFieldNames, strFieldValues, False, Nothing, False, OBJ_RESOURCES.EMPTY_STR)
                        Else
                            strOrderCancelOutput = httpServerCallNoBackOfficeId(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strFieldNames, strFieldValues, False, Nothing, False, OBJ_RESOURCES.EMPTY_STR)
                        End If
                    End If

                Else
                    strDTCValues(0) = getSelectedOrdersIds(False)
                    strDTCValues(1) = CANCEL_QUERY_TYPE
                    strOrderCancelOutput = MProcessQueue(DTC_ORDER_MODIFICATION, strDTCKeys, strDTCValues, False, Nothing, False, OBJ_RESOURCES.EMPTY_STR)
                End If

                ' Field (0,0) of the parsed reply is the status flag. On any other flag, field
                ' (0,1) is shown as the message.
                If Not blnIsCancelOrderFromOrderEntry Then
                    Dim objPass As New RecordHelper(strOrderCancelOutput)
                    Dim strStatusFlag As String = objPass.getField(0, 0)
                    If (strStatusFlag = SUCCESS_FLAG) Then
                        If ShowBroadCastMsg Then
                            ' The broadcast source tag follows ORDER_ENTRY_SOURCE. The algo module
                            ' value sends the zero string, any other value sends STR_BOLTONWEB,
                            ' and no value sends an empty string.
                            Dim valueModel As Object = GetValue(KeyMapConst.ORDER_ENTRY_SOURCE)
                            If valueModel IsNot Nothing Then
                                If CStr(valueModel).Trim.ToUpper = IS_FROM_ALGO_MODULE Then
                                    objBaseForm.OrderSentShowBroadCastMsg(BOBroadCastMsgType.BULK_CANCEL_ORDER_SUCCESS, Constants.General.STR_Zero_Int)
                                Else
                                    objBaseForm.OrderSentShowBroadCastMsg(BOBroadCastMsgType.BULK_CANCEL_ORDER_SUCCESS, STR_BOLTONWEB)
                                End If
                            Else
                                objBaseForm.OrderSentShowBroadCastMsg(BOBroadCastMsgType.BULK_CANCEL_ORDER_SUCCESS, OBJ_RESOURCES.EMPTY_STR)
                            End If

                        End If

                        Try
                            ' A combo with nothing selected (-1) is looked up in mStrStatus as
                            ' index 1.
                            Dim orderBookTypeReq As Integer = cmbOrderTypes.SelectedIndex
                            If orderBookTypeReq = -1 Then
                                orderBookTypeReq = 1
                            End If


                            ' A reply equal to CANCEL_ORDER_ERROR is swapped for
                            ' ERROR_IN_CANCEL_ORDER, so the split below works on that text
                            ' instead.
                            If Not strOrderCancelOutput Is Nothing AndAlso strOrderCancelOutput.Trim.Length > 0 AndAlso strOrderCancelOutput.Trim = CANCEL_ORDER_ERROR Then
                                strOrderCancelOutput = ERROR_IN_CANCEL_ORDER
                            End If
                            ' A reply with no pipe splits into a single part. Reading part 1 in
                            ' the Else then throws and is only logged, so no message appears.
                            strTmpCancelOutput = strOrderCancelOutput.Split("|"c)
                            If strTmpCancelOutput(0) = Constants.General.SUCCESS_FLAG Then
                                ' Only when the status entry for the chosen order type is 5 is the
                                ' cancel-time broadcast sent and the list reloaded through
                                ' ListOrder. Otherwise the list is not reloaded here.
                                If CType(mStrStatus(orderBookTypeReq, 0), Double) = 5 Then
                                    objBaseForm.OrderSentShowBroadCastMsg(ORDER_CANCELLED_AT & DateTime.Now.ToString(), OBJ_RESOURCES.EMPTY_STR)
                                    ListOrder(True, True, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, Nothing)
                                End If
                            Else
                                ShowMessage(Me, strTmpCancelOutput(1).ToString, MSG_TITLE, Text, MessageBoxIcon.Information)
                            End If

                        Catch exp As Exception
                            Logger.WriteLog("Exception in 'Cancel Order' Method: " & exp.Message)
                        End Try
                        Me.Cursor = Cursors.Default
                    Else
                        ShowMessage(Me, objPass.getField(0, 1), MSG_TITLE, Text, MessageBoxIcon.Information)
                    End If
                End If
                enableDisableOrderBook(True)
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as CancelOrder, but the algo link is tried row by row, without the algo module
    ''' check. A row counts as handled over the algo link when its strategy and segment columns pass
    ''' CancelAlgoOrdersBulkOnOrderBookModifyCancel and its send succeeds. The order ids of all
    ''' other rows are joined, each followed by STR_PIPE. A server request is sent when no row went
    ''' over the algo link, or when leftover ids remain.
    ''' </summary>
    Public Sub CancelOrderNew(Optional pblnIsCalledFromOutSide As Boolean = False)
        Dim strFieldNames(5) As String
        Dim strFieldValues(5) As String
        Dim strOrderCancelOutput As String = Nothing
        Dim strTmpCancelOutput() As String
        Dim intSelectedItems As Integer
        Dim listViewItem As ListViewItem = Nothing
        Dim blnIsCancelOrderFromOrderEntry As Boolean = False
        ' Holds the same collection that was counted, so the per-row loop visits the same checked
        ' or selected rows.
        Dim lstOfSelectedItemOnOB As IList
        If CType(objOrder, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            intSelectedItems = objOrder.CheckedItems.Count
            If objOrder.CheckedItems.Count > 0 Then
                listViewItem = CType(objOrder.CheckedItems(0), ListViewItem)
            End If
            lstOfSelectedItemOnOB = objOrder.CheckedItems
        Else
            intSelectedItems = objOrder.SelectedItems.Count
            If objOrder.SelectedItems.Count > 0 Then
                listViewItem = CType(objOrder.SelectedItems(0), ListViewItem)
            End If
            lstOfSelectedItemOnOB = objOrder.SelectedItems
        End If
        If pblnIsCalledFromOutSide Then
            If intSelectedItems = 0 AndAlso CType(objOrder, FasTradeListview.VirtualObjectListView).GetItemCount > 0 Then
                CType(objOrder, FasTradeListview.ObjectListView).SetFocusNSelection(0, True)
                listViewItem = CType(objOrder, FasTradeListview.ObjectListView).Items(0)
                intSelectedItems = 1
                If Not ShowMessage(Me, SELECT_ALL_ORDERS_FOR_MODIFY, MSG_TITLE, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    Return
                End If
            End If
        End If
        If intSelectedItems = 0 Then
            MessageBox.Show(objBaseForm, SELECT_ITEM_FOR_CANCEL, MSG_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Cursor = Cursors.Default
        Else
            If listViewItem.SubItems(0).Text.Trim = OBJ_RESOURCES.EMPTY_STR Then
                MessageBox.Show(objBaseForm, AVOID_COPY_TRADE_BULKMODIFY, MSG_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Focus()
                Cursor = Cursors.Default
            Else


                If Not ShowMessageBox Then
                    If Not ShowMessage(Me, SELECT_ALL_ORDERS_FOR_MODIFY, MSG_TITLE, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        Return
                    End If
                End If

                cmdMktOrderBook.Tag = OBJ_RESOURCES.CANCEL.ToUpper()
                enableDisableOrderBook(False)
                Cursor = Cursors.WaitCursor
                If cmbOrderTypes.Text.Trim.ToUpper <> CANCEL_ALL_ORDERS.Trim.ToUpper Then
                    Dim strOrderIdsFromOB As String = OBJ_RESOURCES.EMPTY_STR
                    If IsALGOSignalConn AndAlso Not IsNothing(ALGOSignalConnection) AndAlso ALGOSignalConnection.ConnectedToServer Then
                        ' The four looked-up indexes are compared with -999. If any equals it, the
                        ' per-row pass is skipped and the flag stays False, so every picked order
                        ' goes to the server.
                        Dim intExg As Short = -999
                        Dim intOrderId As Short = -999
                        Dim intStrategyId As Short = -999
                        Dim intExgSegment As Short = -999
                        intExg = CShort(objOrder.GetColumnIndex(EXCHANGE))
                        intOrderId = CShort(objOrder.GetColumnIndex(ORDER_ID))
                        intStrategyId = CShort(objOrder.GetColumnIndex(STRATEGY_ID))
                        intExgSegment = CShort(objOrder.GetColumnIndex(EXG_SEG))

                        If intExg <> -999 AndAlso intOrderId <> -999 AndAlso intStrategyId <> -999 AndAlso intExgSegment <> -999 Then
                            For Each objitem As ListViewItem In lstOfSelectedItemOnOB
                                ' The strategy-id column text goes in as the first argument and
                                ' the segment column text as the second. Rows failing that test,
                                ' or whose algo send returns False, add their order id plus
                                ' STR_PIPE to the leftover list.
                                If CancelAlgoOrdersBulkOnOrderBookModifyCancel(objitem.SubItems(intStrategyId).Text.Trim, objitem.SubItems(intExgSegment).Text.Trim) Then
                                    If Not CancelAlgoOrderOnOrderBookBulkModifyCancelOrder(objitem.SubItems(intOrderId).Text.Trim, objitem.SubItems(intExg).Text.Trim) Then
                                        strOrderIdsFromOB = strOrderIdsFromOB & objitem.SubItems(intOrderId).Text.Trim & STR_PIPE
                                    Else
                                        blnIsCancelOrderFromOrderEntry = True
                                    End If
                                Else
                                    strOrderIdsFromOB = strOrderIdsFromOB & objitem.SubItems(intOrderId).Text.Trim & STR_PIPE
                                End If
                            Next
                        Else
                            blnIsCancelOrderFromOrderEntry = False
                        End If
                    End If
                    ' If every row was handled over the algo link, no server request is made and
                    ' strOrderCancelOutput stays Nothing.
                    If Not blnIsCancelOrderFromOrderEntry OrElse Not String.IsNullOrEmpty(strOrderIdsFromOB) Then


                        ' Drops the last character, the trailing separator, unless the only
                        ' separator sits at position 0, as when the list holds a single blank id.
                        If Not String.IsNullOrEmpty(strOrderIdsFromOB) AndAlso strOrderIdsFromOB.LastIndexOf(STR_PIPE) <> 0 Then
                            strOrderIdsFromOB = strOrderIdsFromOB.Remove(strOrderIdsFromOB.Length - 1, 1)
                        End If

                        strFieldNames(0) = Constants.Orders.OE_ID
                        ' IIf evaluates both arguments, so getSelectedOrdersIds(False) is called
                        ' even when the leftover list is used. With no row handled over the algo
                        ' link, all picked ids are sent; otherwise only the leftover ids.
                        strFieldValues(0) = CType(IIf(Not blnIsCancelOrderFromOrderEntry, getSelectedOrdersIds(False), strOrderIdsFromOB), String)
                        strFieldNames(1) = Constants.Orders.OE_TRANSCODE
                        strFieldValues(1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE)
                        strFieldNames(2) = Constants.General.STR_USRID
                        strFieldValues(2) = Constants.General.STR_Zero_Int
                        If Not IsBackOfficeId Then
                            strOrderCancelOutput = MProcessQueue(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strFieldNames, strFieldValues, False, Nothing, False, OBJ_RESOURCES.EMPTY_STR)
                        Else
                            strOrderCancelOutput = httpServerCallNoBackOfficeId(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strFieldNames, strFieldValues, False, Nothing, False, OBJ_RESOURCES.EMPTY_STR)
                        End If
                    End If
                Else
                    strDTCValues(0) = getSelectedOrdersIds(False)
                    strDTCValues(1) = CANCEL_QUERY_TYPE
                    strOrderCancelOutput = MProcessQueue(DTC_ORDER_MODIFICATION, strDTCKeys, strDTCValues, False, Nothing, False, OBJ_RESOURCES.EMPTY_STR)
                End If

                ' When any row went over the algo link, the server reply is parsed here only if a
                ' leftover request was sent above.
                If Not blnIsCancelOrderFromOrderEntry OrElse strOrderCancelOutput IsNot Nothing Then
                    Dim objPass As New RecordHelper(strOrderCancelOutput)
                    Dim strStatusFlag As String = objPass.getField(0, 0)
                    If (strStatusFlag = SUCCESS_FLAG) Then
                        If ShowBroadCastMsg Then
                            Dim valueModel As Object = GetValue(KeyMapConst.ORDER_ENTRY_SOURCE)
                            If valueModel IsNot Nothing Then
                                If CStr(valueModel).Trim.ToUpper = IS_FROM_ALGO_MODULE Then
                                    objBaseForm.OrderSentShowBroadCastMsg(BOBroadCastMsgType.BULK_CANCEL_ORDER_SUCCESS, Constants.General.STR_Zero_Int)
                                Else
                                    objBaseForm.OrderSentShowBroadCastMsg(BOBroadCastMsgType.BULK_CANCEL_ORDER_SUCCESS, STR_BOLTONWEB)
                                End If
                            Else
                                objBaseForm.OrderSentShowBroadCastMsg(BOBroadCastMsgType.BULK_CANCEL_ORDER_SUCCESS, OBJ_RESOURCES.EMPTY_STR)
                            End If

                        End If

                        Try
                            Dim orderBookTypeReq As Integer = cmbOrderTypes.SelectedIndex
                            If orderBookTypeReq = -1 Then
                                orderBookTypeReq = 1
                            End If


                            If Not strOrderCancelOutput Is Nothing AndAlso strOrderCancelOutput.Trim.Length > 0 AndAlso strOrderCancelOutput.Trim = CANCEL_ORDER_ERROR Then
                                strOrderCancelOutput = ERROR_IN_CANCEL_ORDER
                            End If
                            strTmpCancelOutput = strOrderCancelOutput.Split("|"c)
                            If strTmpCancelOutput(0) = Constants.General.SUCCESS_FLAG Then
                                If CType(mStrStatus(orderBookTypeReq, 0), Double) = 5 Then
                                    objBaseForm.OrderSentShowBroadCastMsg(ORDER_CANCELLED_AT & DateTime.Now.ToString(), OBJ_RESOURCES.EMPTY_STR)
                                    ListOrder(True, True, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, OBJ_RESOURCES.EMPTY_STR, Nothing)
                                End If
                            Else
                                ShowMessage(Me, strTmpCancelOutput(1).ToString, MSG_TITLE, Text, MessageBoxIcon.Information)
                            End If

                        Catch exp As Exception
                            Logger.WriteLog("Exception in 'Cancel Order' Method: " & exp.Message)
                        End Try
                        Me.Cursor = Cursors.Default
                    Else
                        ShowMessage(Me, objPass.getField(0, 1), MSG_TITLE, Text, MessageBoxIcon.Information)
                    End If
                End If
                enableDisableOrderBook(True)
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sends one order's cancel over the algo link. It returns True once the request is handed to
    ''' send, which does not confirm the cancel itself. A blank exchange, a down connection or any
    ''' exception returns False, and CancelOrderNew then puts this order on the server list.
    ''' </summary>
    Private Function CancelAlgoOrderOnOrderBookBulkModifyCancelOrder(strOrderId As String, strExg As String) As Boolean
        Try


            If String.IsNullOrEmpty(strExg) Then
                Return False
            Else
                Dim sb As New StringBuilder()
                sb.Append(mstrAlgoReqPart1)
                sb.Append(mstrAlgoReqPart2)
                sb.Append(mstrAlgoReqPart3)
                sb.Append(mstrAlgoReqPart4)
                sb.Append(mstrAlgoReqPart5)
                ' A blank order id is replaced by SUCCESS_FLAG in the request text.
                sb.Append(IIf(String.IsNullOrEmpty(strOrderId), SUCCESS_FLAG, strOrderId) & mstrAlgoReqPart6)
                sb.Append(mstrAlgoReqPart7)
                ' User id, exchange and order type are each closed with SEMI_COLON, while the
                ' login key ends the request with no separator.
                sb.Append(CStr(objLoginInfo.UserId) & SEMI_COLON)
                sb.Append(mstrAlgoReqPart8)
                sb.Append(strExg & SEMI_COLON)
                sb.Append(mstrAlgoReqPart9)
                sb.Append(ALGO_MODIFY_ORDER_TYPE & SEMI_COLON)
                sb.Append(objLoginInfo.LoginKeyValue)
                If IsALGOSignalConn AndAlso Not IsNothing(ALGOSignalConnection) AndAlso ALGOSignalConnection.ConnectedToServer Then
                    ALGOSignalConnection.send(sb.ToString(), True)
                    Logger.WriteLog(LOGGER_INDICATION_ALGO_OB_ORDER_REQ_INFO & DateTime.Now.ToString(LOGGER_ENTRY_TIME_FORMAT))
                    sb.Length = 0
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' CancelOrderNew passes the strategy-id column text as strExg and the exchange-segment column
    ''' text as strSsid.
    ''' </summary>
    Private Function CancelAlgoOrdersBulkOnOrderBookModifyCancel(ByVal strExg As String, ByVal strSsid As String) As Boolean
        If Not String.IsNullOrEmpty(strExg) AndAlso Not String.IsNullOrEmpty(strSsid) Then
            ' True only when strExg equals EX_ZALVITRO and strSsid is one of MKT_EQUITY, MOCL_EXG_SEG,
            ' CLO_EXG_SEG, MKT_DERIVATIVE or MKT_CURRENCY. Null or empty input gives False.
            If strExg = Constants.General.EX_ZALVITRO AndAlso (Not (strSsid <> Constants.General.MKT_EQUITY AndAlso strSsid <> MOCL_EXG_SEG AndAlso strSsid <> CLO_EXG_SEG AndAlso strSsid <> Constants.General.MKT_DERIVATIVE) OrElse strSsid = Constants.General.MKT_CURRENCY) Then
                Return True
            End If
        End If
        Return False
    End Function
#End Region

#Region "Order Book Event Listeners"

    ''' <summary>
    ''' The trade list is cleared through its Items collection. The order list below is a virtual
    ''' list and drops its model objects with ClearObjects instead.
    ''' </summary>
    Private Sub trdOrderBook_Clear(ByVal e As RecordSplitter.RecordHelper)
        CType(objTrade, FasTradeListview.ObjectListView).Items.Clear()
    End Sub

    Private Sub OrderBook_Clear(ByVal e As RecordSplitter.RecordHelper)
        CType(objOrder, FasTradeListview.VirtualObjectListView).ClearObjects()
    End Sub

#End Region
#Region "ClickEvents & function "
    ''' <summary>
    ''' Uses CancelOrderNew with pblnIsCalledFromOutSide False, so a click with nothing picked shows
    ''' the select message instead of auto-selecting the first row.
    ''' </summary>
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs)
        CancelOrderNew(False)
    End Sub

#End Region

End Class
