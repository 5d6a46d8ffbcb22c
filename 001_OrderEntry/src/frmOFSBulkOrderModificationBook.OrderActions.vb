' Cancels, modifies and approves orders shown in the order grid of this bulk order modification
' form, by building key/value arrays or a delimited message and sending them to the server or back
' office. CancelAllOrderNew is the main bulk path: it reads order ids from every grid row, picks a
' normal or negotiated cancel by the modify-type combo box, and sends one request, or a set of
' 100-row chunks. GetOrderId and GetOrderId1 turn the checked rows (in checkbox mode) or selected
' rows into a delimiter-joined id string, and they clear the Tag of txtOrderFilter and txtSearch
' as a side effect. CancelSingleOrder and CancelMultipleOrder build a raw cancel message from the
' mStrOrd header fields and send it over the live server connection. The negotiated approve,
' reject and cancel methods each act on the first checked or selected row and update its
' initial-status cell when the server replies OK.
Option Explicit On

Imports System.Text
Imports MiteVia
Imports GUI
Imports Infrastructure
Imports Utilities

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits cmpForm : Implements IBaseForm

    ''' <summary>
    ''' Key names for the negotiated bulk cancel request; indexes match arrStrCancelOrderValues.
    ''' Both arrays must already be allocated before CancelAllOrderNew takes the negotiated branch,
    ''' because only their contents are written here.
    ''' </summary>
    Private arrStrCancelOrder() As String
    ''' <summary>
    ''' Values paired with arrStrCancelOrder; slot 0 gets all grid order ids and slot 1 the bulk
    ''' cancel code each time the negotiated branch runs.
    ''' </summary>
    Private arrStrCancelOrderValues() As String

    ''' <summary>
    ''' Used by OrderListener without a null check, so it must be set before that listener fires.
    ''' </summary>
    Private objScreenDB As LocalDb.ScreenSQL
    ''' <summary>
    ''' Used by OrderHistoryListener, which checks it for Nothing first.
    ''' </summary>
    Private mobjScreenDB As LocalDb.ScreenSQL
    ''' <summary>
    ''' Cancels every order in the grid. If modify type is not negotiated cancel, it collects OE ids
    ''' row by row and sends one delete request; if no ids could be collected that way, it falls
    ''' back to sending all ids in chunks. If modify type is negotiated cancel, it sends the whole
    ''' id list to the negotiated cancel servlet.
    ''' </summary>
    Public Sub CancelAllOrderNew()
        Try
            ' An empty grid, or a first row whose first cell is blank, counts as nothing to
            ' cancel; the user is told to select records and the method exits before MultiSelect
            ' or the cursor are touched again.
            If (CType(objOrderList, FasTradeListview.ObjectListView).Items.Count = 0 OrElse CType(objOrderList, FasTradeListview.ObjectListView).Items.Item(0).SubItems(0).Text = Constants.General.EMPTY_STRING) Then
                ShowMessage(Me, ScreenMessage.USER_SEL_REC, Me.Text, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            If CType(objOrderList, FasTradeListview.VirtualObjectListView).GetItemCount() > 0 Then
                Dim strRemoveOrderResponse As String
                ' -999 is the value every column lookup here is compared with to mean the column
                ' is not in the grid.
                Dim intOeId As Short = -999
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Ends up True when either a row was held back by CheckRemarksForBoToBO or the
                ' chunked fallback has already sent the request; the block at the end uses it to
                ' skip a second send.
                Dim isfromSearchControl As Boolean = False
                'Avoiding Confirmation form if this event is invoked from Minimised control

                If (Not IsInvokedFromMinimised) Then
                    ' Any answer other than Yes leaves with no request sent; the confirmation is
                    ' skipped when the call comes from the minimised control.
                    If (ShowMessage(Me, ScreenMessage.REMOVE_ALL_ORDERS, ApplicationName, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes) Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                End If
                ' Marks the search box as an all-orders operation; GetOrderId and
                ' CancelMultipleOrder reset this Tag to empty.
                CType(txtSearch, Control).Tag = "ALL".ToUpper()
                Dim intIntExchangeId As Short = -999
                Dim intIntStatusId As Short = -999
                Dim intIntValidityId As Short = -999
                intOeId = objOrderList.GetColumnIndex(Constants.Orders.OE_ID)
                intIntExchangeId = objOrderList.GetColumnIndex(Constants.Orders.INT_ORDER_REF_ID)
                intIntStatusId = objOrderList.GetColumnIndex(Constants.Orders.INT_STATUS_ID)
                intIntValidityId = objOrderList.GetColumnIndex(Constants.Orders.INT_VALIDITY_ID)
                If intOeId <> -999 Then
                    ' max is the last row index, so a grid of 251 rows gives max = 250.
                    Dim max As Integer = CType(objOrderList, FasTradeListview.VirtualObjectListView).GetItemCount() - 1
                    Dim oeIds As Short = 0
                    If max > 100 Then
                        ' VB "/" divides as floating point and the Short assignment rounds: max =
                        ' 250 gives 2.5 + 1 = 3.5, stored as 4; max = 150 gives 2.5 rounded to 2.
                        oeIds = (max / 100) + 1
                    Else
                        oeIds = 1
                    End If
                    ' Each array has oeIds + 5 slots: one per 100-row chunk plus room for the
                    ' transcode and screen-id pairs written after the last chunk.
                    Dim oeIdKeyArray(oeIds + 4) As String
                    Dim oeIdValueArray(oeIds + 4) As String
                    Dim counter As Short = 0
                    Dim sOeIds As New StringBuilder
                    Dim blnRequestSent As Boolean = False
                    ' The combo text is compared trimmed and upper-cased with the
                    ' negotiated-cancel entry, so case or padding in either side does not change
                    ' the branch.
                    If (CType(cmbModifyType, ComboBox).Text.Trim().ToUpper() <> ScreenMessage.CANCEL_NEGO_ORDERS.Trim().ToUpper()) Then
                        Dim strOeIdValue As String = Constants.General.EMPTY_STRING
                        ' The per-row collection only happens with a live server connection;
                        ' otherwise strOeIdValue stays empty and the chunked fallback below is
                        ' taken.
                        If (IsConnectedToServer AndAlso Not IsNothing(_objConnectionToServer) _
                         AndAlso _objConnectionToServer.ConnectedToServer) Then
                            ' All four columns are needed because each row's status, validity,
                            ' reference id and OE id feed the two checks.
                            If (intOeId <> -999 AndAlso intIntExchangeId <> -999 AndAlso intIntStatusId <> -999 AndAlso intIntValidityId <> -999) Then
                                For iRowCount = 0 To max
                                    ' A row is added when CheckCancelAndDeleteLogic returns False
                                    ' for its status and validity, or when it returns True and
                                    ' CheckRemarksForBoToBO returns False for its reference and OE
                                    ' id; a row for which both return True is left out and sets
                                    ' isfromSearchControl.
                                    If CheckCancelAndDeleteLogic(objOrderList.GetItemAt(iRowCount, intIntStatusId).Trim(), objOrderList.GetItemAt(iRowCount, intIntValidityId).Trim()) Then
                                        If Not CheckRemarksForBoToBO(objOrderList.GetItemAt(iRowCount, intIntExchangeId).Trim(), objOrderList.GetItemAt(iRowCount, intOeId).Trim()) Then
                                            ' Each id is followed by the delimiter, so three rows
                                            ' give "id1|id2|id3|" with a delimiter of "|"; the
                                            ' trailing one is removed before sending.
                                            strOeIdValue = strOeIdValue & objOrderList.GetItemAt(iRowCount, intOeId).Trim() & Constants.General.VALUES_DELIMITER
                                        Else
                                            isfromSearchControl = True
                                        End If
                                    Else
                                        strOeIdValue = strOeIdValue & objOrderList.GetItemAt(iRowCount, intOeId).Trim() & Constants.General.VALUES_DELIMITER
                                    End If
                                Next
                            Else
                                isfromSearchControl = False
                            End If
                        End If
                        ' Reached only when nothing was collected and no row was held back, i.e.
                        ' the server connection check failed or a column was missing; every
                        ' non-blank OE id is then sent in chunks.
                        If (Not isfromSearchControl AndAlso String.IsNullOrEmpty(strOeIdValue)) Then
                            Dim intStatusIndex As Integer
                            For intIndex As Integer = 0 To max Step 1
                                If (objOrderList.GetItemAt(intIndex, intOeId).Trim().Length > 0) Then
                                    ' The id is appended untrimmed, while the blank test uses the
                                    ' trimmed value.
                                    sOeIds.Append(objOrderList.GetItemAt(intIndex, intOeId)).Append(Constants.General.VALUES_DELIMITER)

                                    If (intIndex <> 0) Then
                                        ' A chunk is closed at every nonzero row index divisible
                                        ' by 100, so the first chunk holds rows 0 to 100 (101 ids)
                                        ' and later ones 100 each; for max = 250 the keys are
                                        ' OE_ID0 (rows 0-100), OE_ID1 (101-200) and OE_ID2
                                        ' (201-250).
                                        If ((intIndex Mod 100) = 0) Then
                                            oeIdKeyArray(counter) = Constants.Orders.OE_ID & CStr(counter)
                                            oeIdValueArray(counter) = sOeIds.ToString()
                                            sOeIds.Length = 0
                                            counter = counter + 1
                                        End If
                                    End If
                                Else
                                    ' A blank id is logged and skipped; because chunk closing sits
                                    ' inside the non-blank branch, a blank row at index 100 means
                                    ' no chunk is closed there and the next close happens at 200.
                                    Logger.WriteLog("Error while cancelling all orders, Order Id is blank.")
                                End If
                            Next
                            ' Stores the remaining ids after the last full hundred; with the
                            ' example above this writes slot 2.
                            If (sOeIds.Length > 0) Then
                                oeIdKeyArray(counter) = Constants.Orders.OE_ID & CStr(counter)
                                oeIdValueArray(counter) = sOeIds.ToString()
                            End If
                            ' The transcode and screen-id pairs go directly after the last chunk
                            ' (slots 3 and 4 in the example); later slots stay Nothing.
                            oeIdKeyArray(counter + 1) = Constants.Orders.OE_TRANSCODE
                            oeIdValueArray(counter + 1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                            oeIdKeyArray(counter + 2) = Constants.General.SCREEN_ID
                            oeIdValueArray(counter + 2) = Constants.Orders.STATUS_APPROVED
                            ' Multi-select is turned off while the request is sent and turned back
                            ' on at the end of the method.
                            MultiSelect(False)
                            intStatusIndex = CType(cmbModifyType, ComboBox).SelectedIndex
                            ' With no combo selection, row 1 of mStrStatus is used for the check
                            ' below.
                            If (intStatusIndex = -1) Then
                                intStatusIndex = 1
                            End If
                            ' The status table's first column decides which send routine is used;
                            ' only the form-level one is given the "ALL" argument.
                            If (mStrStatus(intStatusIndex, 0) = 5) Then
                                SendRequestToServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, oeIdKeyArray, oeIdValueArray, False, "ALL", Constants.General.EMPTY_STRING)
                            Else
                                general.SendRequestToServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, oeIdKeyArray, oeIdValueArray, False, Nothing, False, Constants.General.EMPTY_STRING)
                            End If
                            ' Setting the flag with strOeIdValue still empty makes the next block
                            ' skip, so the chunked request is the only one sent.
                            isfromSearchControl = True
                            blnRequestSent = True
                        End If

                        ' Runs when the per-row loop collected ids; when it held back every row
                        ' and collected none, both this block and the fallback are skipped and no
                        ' request goes out.
                        If (Not isfromSearchControl OrElse (Not String.IsNullOrEmpty(strOeIdValue))) Then
                            If (Not String.IsNullOrEmpty(strOeIdValue) AndAlso strOeIdValue.LastIndexOf(Constants.General.VALUES_DELIMITER) <> 0) Then
                                ' Removes one trailing character, the delimiter appended after the
                                ' last id, so "101|102|" becomes "101|102".
                                strOeIdValue = strOeIdValue.Remove(strOeIdValue.Length - 1, 1)
                            End If
                            ' ReDim throws away any chunk arrays and sends a single OE_ID entry
                            ' holding all collected ids; only slots 0 to 2 are filled.
                            ReDim oeIdKeyArray(5), oeIdValueArray(5)
                            oeIdKeyArray(0) = Constants.Orders.OE_ID
                            oeIdValueArray(0) = strOeIdValue
                            oeIdKeyArray(1) = Constants.Orders.OE_TRANSCODE
                            oeIdValueArray(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE
                            oeIdKeyArray(2) = Constants.General.SCREEN_ID
                            oeIdValueArray(2) = Constants.Orders.STATUS_APPROVED
                            ' A back-office application routes the delete through
                            ' SendRequestToBackOffice, otherwise through the general server call.
                            If (BackOfficeApp) Then
                                strRemoveOrderResponse = SendRequestToBackOffice(Constants.Orders.SERVLET_NAME_DELETE_ORDER, oeIdKeyArray, oeIdValueArray, False, Nothing, False, Constants.General.EMPTY_STRING)
                            Else
                                strRemoveOrderResponse = general.SendRequestToServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, oeIdKeyArray, oeIdValueArray, False, Nothing, False, Constants.General.EMPTY_STRING)
                            End If
                            blnRequestSent = True

                        End If
                    Else
                        ' GetOrderId(True) joins the OE id of every grid row, not just the
                        ' selection, and also clears the filter and search tags.
                        arrStrCancelOrderValues(0) = GetOrderId(True)
                        arrStrCancelOrderValues(1) = Constants.Orders.RMS_BULK_CANCEL_ORDER
                        strRemoveOrderResponse = general.SendRequestToServer(Constants.NegotiatedOrder.CANCEL_NEG_SERVLET_NAME, arrStrCancelOrder, arrStrCancelOrderValues, False, Nothing, False, Constants.General.EMPTY_STRING)
                        ' A second send to the same servlet with the same arrays follows, through
                        ' the form-level routine with the flag from
                        ' ConstantsBase.CancelNegotiateAllOrderFlag.
                        SendRequestToServer(Constants.NegotiatedOrder.CANCEL_NEG_SERVLET_NAME, arrStrCancelOrder, arrStrCancelOrderValues, CBool(ConstantsBase.CancelNegotiateAllOrderFlag), Constants.General.EMPTY_STRING, Constants.General.EMPTY_STRING)
                        blnRequestSent = True
                    End If
                    ' blnRequestSent is True on every path that reached a send call, so only the
                    ' early exits and the path where no request went out skip the broadcast.
                    If (BackOfficeConnected AndAlso blnRequestSent) Then
                        ' The broadcast is shown only when a request was sent and a back-office
                        ' connection exists, and it is appended with the current time.
                        _objBackOfficeConnection.OrderSentShowBroadCastMsg(ScreenMessage.ALL_ORDERS_CANCEL & System.DateTime.Now.ToString(), Constants.General.EMPTY_STRING)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, including unallocated field arrays on the negotiated branch, is logged
            ' and shown, and execution continues to restore multi-select and the cursor.
            Logger.WriteLog("Error while cancelling all orders, " & ex.Message)
            ShowMessage(Me, ex.Message, ApplicationName, Me.Text, MessageBoxIcon.Error)
        End Try
        ' Runs after normal completion or a caught exception; the early Exit Sub paths inside the
        ' Try return before this and reset only the cursor.
        MultiSelect(True)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#Region "Order Construction "

    ''' <summary>
    ''' Fragments of the raw cancel message; CancelSingleOrder and CancelMultipleOrder append them,
    ''' in declaration order with the ids and keys between, so the message layout depends on both
    ''' the values and that order.
    ''' </summary>
    Private mStrOrdStartOrdSetHdr As String
    Private mStrOrdStartOrder As String
    Private mStrOrdTc As String
    Private mStrOrdUserID As String
    Private mStrOrdOid As String
    Private mStrOrdEndOrder As String
    Private mStrOrdEndOrderSetHdr As String
    Private mStrOrdOeIdHdr As String
    ''' <summary>
    ''' Written just before the key-value marker and the login key, closing the message.
    ''' </summary>
    Private mStrServerKey As String

    ''' <summary>
    ''' Sends one raw cancel message for the current selection and returns True only when it was
    ''' handed to a connected server; a missing connection or any exception gives False.
    ''' </summary>
    Private Function CancelSingleOrder() As Boolean

        Try
            Dim strBuilder As New StringBuilder
            strBuilder.Append(mStrOrdStartOrdSetHdr)
            strBuilder.Append(mStrOrdStartOrder)
            strBuilder.Append(mStrOrdTc)
            strBuilder.Append(mStrOrdUserID)
            strBuilder.Append(mStrOrdOid)
            ' GetOrderId1(False) returns the reference id only when exactly one row is checked or
            ' selected; with none or several it returns empty and Constants.General.OK is written
            ' in its place.
            Dim strSingleorderId As String = GetOrderId1(False)
            strBuilder.Append(IIf(String.IsNullOrEmpty(strSingleorderId), Constants.General.OK, strSingleorderId) & mStrOrdEndOrder)
            strBuilder.Append(mStrOrdEndOrderSetHdr)
            strBuilder.Append(ServerProxy.UserId & Constants.OrderBean.f_FieldDelimiter) 'user_id
            strBuilder.Append(mStrOrdOeIdHdr)
            ' The OE id part is every selected row's id joined by the delimiter, so a multi-row
            ' selection puts several ids here while the reference slot holds OK.
            strBuilder.Append(GetOrderId(False) & Constants.OrderBean.f_FieldDelimiter) 'oe_id
            strBuilder.Append(mStrServerKey)
            strBuilder.Append(Constants.OrderBean.f_KeyValue)
            strBuilder.Append(ServerProxy.LoginKeyValue)
            If (IsConnectedToServer AndAlso Not IsNothing(_objConnectionToServer) AndAlso _objConnectionToServer.ConnectedToServer) Then
                ' The message goes out only if the form flag, the connection object and its own
                ' connected state all agree.
                _objConnectionToServer.send(strBuilder.ToString(), True)
                Logger.WriteLog(ScreenMessage.CANCEL_ORDER_SENT & System.DateTime.Now.ToString(DateFormat.FRADE_DATE_FORMAT_SHORT))
                strBuilder.Length = 0
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sends one raw cancel message per grid row, using that row's reference id and OE id, then
    ''' clears the filter and search tags and returns True.
    ''' </summary>
    Private Function CancelMultipleOrder() As Boolean
        Try
            Dim intCheckedItems As Integer
            Dim objSelectList As System.Collections.IList

            Dim intstrGridColumnIndex As Short = -999
            Dim intstrGridRecordIndex As Short = -999

            ' Checked or selected items are counted here, but the loop below walks every row of
            ' the grid regardless of the selection.
            If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                intCheckedItems = objOrderList.CheckedItems.Count
                objSelectList = objOrderList.CheckedItems
            Else
                intCheckedItems = objOrderList.SelectedItems.Count
                objSelectList = objOrderList.SelectedItems
            End If

            Dim aryOrderId(intCheckedItems) As String
            Dim intLoop As Integer = 0
            Dim stOrderId As String = String.Empty
            Dim strOrderIds As String = String.Empty

            intstrGridColumnIndex = objOrderList.GetColumnIndex(Constants.Orders.OE_ID)
            intstrGridRecordIndex = objOrderList.GetColumnIndex(Constants.Orders.INT_ORDER_REF_ID)

            ' Both the OE id and reference id columns must exist, otherwise nothing is sent and
            ' False is returned.
            If intstrGridColumnIndex <> -999 AndAlso intstrGridRecordIndex <> -999 Then

                'Single Orders
                For intCount As Integer = 0 To CType(objOrderList, FasTradeListview.VirtualObjectListView).GetItemCount() - 1 Step 1

                    Dim strBuilder As New StringBuilder
                    Dim strSingleorderId As String = GetOrderId1(False)

                    strBuilder.Append(mStrOrdStartOrdSetHdr)
                    strBuilder.Append(mStrOrdStartOrder)
                    strBuilder.Append(mStrOrdTc)
                    strBuilder.Append(mStrOrdUserID)
                    strBuilder.Append(mStrOrdOid)
                    ' An empty reference cell is replaced with Constants.General.OK, matching
                    ' CancelSingleOrder.
                    strBuilder.Append(IIf(String.IsNullOrEmpty(objOrderList.GetItemAt(intCount, intstrGridRecordIndex)), Constants.General.OK, objOrderList.GetItemAt(intCount, intstrGridRecordIndex)) & mStrOrdEndOrder)
                    strBuilder.Append(mStrOrdEndOrderSetHdr)
                    strBuilder.Append(ServerProxy.UserId & Constants.OrderBean.f_FieldDelimiter) 'user_id
                    strBuilder.Append(mStrOrdOeIdHdr)
                    strBuilder.Append(objOrderList.GetItemAt(intCount, intstrGridColumnIndex) & Constants.OrderBean.f_FieldDelimiter) 'oe_id
                    strBuilder.Append(mStrServerKey)
                    strBuilder.Append(Constants.OrderBean.f_KeyValue)
                    strBuilder.Append(ServerProxy.LoginKeyValue)

                    If (IsConnectedToServer AndAlso Not IsNothing(_objConnectionToServer) AndAlso _objConnectionToServer.ConnectedToServer) Then
                        _objConnectionToServer.send(strBuilder.ToString(), True)
                        Logger.WriteLog(ScreenMessage.CANCEL_ORDER_SENT & System.DateTime.Now.ToString(DateFormat.FRADE_DATE_FORMAT_SHORT))
                        strBuilder.Length = 0
                    Else
                        ' Losing the connection stops at the current row and returns False; rows
                        ' already sent stay sent.
                        Return False
                    End If
                Next
            Else
                Return False

            End If

            'To handle single process order cancel in delta
            CType(txtOrderFilter, Control).Tag = Constants.General.EMPTY_STRING
            ' Reached only after every row was sent; clearing both tags resets the "ALL" marker
            ' set by CancelAllOrderNew.
            CType(txtSearch, Control).Tag = Constants.General.EMPTY_STRING
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns OE ids joined by the delimiter, from the checked rows in checkbox mode or the
    ''' selected rows otherwise, or from all rows when boolIsAllCancel is True. Returns empty when
    ''' the OE id column is missing or nothing is selected, and clears both search tags whenever it
    ''' returns ids.
    ''' </summary>
    Private Function GetOrderId(ByVal boolIsAllCancel As Boolean) As String
        Dim intCheckedItems As Integer
        Dim objSelectList As System.Collections.IList

        Dim intstrGridColumnIndex As Short = -999

        If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            intCheckedItems = objOrderList.CheckedItems.Count
            objSelectList = objOrderList.CheckedItems
        Else
            intCheckedItems = objOrderList.SelectedItems.Count
            objSelectList = objOrderList.SelectedItems
        End If

        ' The array has one slot more than the selection count; the join loop stops one short of
        ' the end, so the spare empty slot is never joined.
        Dim aryOrderId(intCheckedItems) As String
        Dim intLoop As Integer = 0
        Dim oItem As ListViewItem
        Dim stOrderId As String = Constants.General.EMPTY_STRING

        intstrGridColumnIndex = objOrderList.GetColumnIndex(Constants.Orders.OE_ID)
        If (intstrGridColumnIndex <> -999) Then
            If Not boolIsAllCancel Then
                If intCheckedItems = 0 Then
                    'nothing selected, return without doing anything
                    Return Constants.General.EMPTY_STRING
                End If
                For Each oItem In objSelectList
                    aryOrderId(intLoop) = oItem.SubItems(intstrGridColumnIndex).Text.Trim()
                    intLoop = intLoop + 1
                Next
                stOrderId = aryOrderId(0)
                ' With three checked rows the array has 4 slots and the loop runs 1 to 2, giving
                ' "a|b|c" with a delimiter of "|".
                For intLoop = 1 To aryOrderId.GetLength(0) - 2
                    stOrderId += Constants.General.VALUES_DELIMITER & aryOrderId(intLoop)

                Next

                CType(txtOrderFilter, Control).Tag = Constants.General.EMPTY_STRING
                CType(txtSearch, Control).Tag = Constants.General.EMPTY_STRING
                Return stOrderId
            ElseIf boolIsAllCancel Then
                ' Sized item count + 1 so the same "length - 2" join bound covers exactly every
                ' row; with five rows the loop joins indexes 1 to 4 after index 0.
                Dim strOrderIdArr(objOrderList.GetItemCount() - 1 + 1) As String
                Dim intRowCount As Integer
                For intRowCount = 0 To objOrderList.GetItemCount() - 1
                    ' Cell values are taken as stored, without trimming, unlike the selection
                    ' branch.
                    strOrderIdArr(intLoop) = objOrderList.GetItemAt(intRowCount, intstrGridColumnIndex)
                    intLoop = intLoop + 1
                Next
                stOrderId = strOrderIdArr(0)
                For intLoop = 1 To strOrderIdArr.GetLength(0) - 2
                    stOrderId += Constants.General.VALUES_DELIMITER & strOrderIdArr(intLoop)
                Next
                CType(txtOrderFilter, Control).Tag = Constants.General.EMPTY_STRING
                CType(txtSearch, Control).Tag = Constants.General.EMPTY_STRING
                Return stOrderId
            End If
        Else
            'nothing selected, return without doing anything
            Return Constants.General.EMPTY_STRING
        End If

    End Function

    ''' <summary>
    ''' Same joining rules as GetOrderId but on the reference id column, and in selection mode it
    ''' returns an id only when exactly one row is checked or selected, so its result is a single
    ''' reference id or empty.
    ''' </summary>
    Private Function GetOrderId1(ByVal boolIsAllCancel As Boolean) As String
        Dim intCheckedItems As Integer
        Dim objSelectList As System.Collections.IList

        Dim intstrGridColumnIndex As Short = -999

        If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            intCheckedItems = objOrderList.CheckedItems.Count
            objSelectList = objOrderList.CheckedItems
        Else
            intCheckedItems = objOrderList.SelectedItems.Count
            objSelectList = objOrderList.SelectedItems
        End If

        Dim aryOrderId(intCheckedItems) As String
        Dim intLoop As Integer = 0
        Dim oItem As ListViewItem
        Dim stOrderId As String = Constants.General.EMPTY_STRING

        intstrGridColumnIndex = objOrderList.GetColumnIndex(Constants.Orders.INT_ORDER_REF_ID)
        If (intstrGridColumnIndex <> -999) Then
            If Not boolIsAllCancel Then
                ' Zero or several selected rows both return empty; callers substitute
                ' Constants.General.OK in that case.
                If intCheckedItems = 0 OrElse intCheckedItems > 1 Then
                    'nothing selected, return without doing anything
                    Return Constants.General.EMPTY_STRING
                End If
                For Each oItem In objSelectList
                    aryOrderId(intLoop) = oItem.SubItems(intstrGridColumnIndex).Text.Trim()
                    intLoop = intLoop + 1
                Next
                stOrderId = aryOrderId(0)
                For intLoop = 1 To aryOrderId.GetLength(0) - 2
                    stOrderId += Constants.General.VALUES_DELIMITER & aryOrderId(intLoop)

                Next

                CType(txtOrderFilter, Control).Tag = Constants.General.EMPTY_STRING
                CType(txtSearch, Control).Tag = Constants.General.EMPTY_STRING
                Return stOrderId
            ElseIf boolIsAllCancel Then
                ' Declared with item count as upper bound, giving the same count + 1 slots as in
                ' GetOrderId.
                Dim strOrderIdArr(objOrderList.GetItemCount()) As String
                Dim intRowCount As Integer
                For intRowCount = 0 To objOrderList.GetItemCount() - 1
                    strOrderIdArr(intLoop) = objOrderList.GetItemAt(intRowCount, intstrGridColumnIndex)
                    intLoop = intLoop + 1
                Next
                stOrderId = strOrderIdArr(0)
                For intLoop = 1 To strOrderIdArr.GetLength(0) - 2
                    stOrderId += Constants.General.VALUES_DELIMITER & strOrderIdArr(intLoop)
                Next
                CType(txtOrderFilter, Control).Tag = Constants.General.EMPTY_STRING
                CType(txtSearch, Control).Tag = Constants.General.EMPTY_STRING
                Return stOrderId
            End If
        Else
            'nothing selected, return without doing anything
            Return Constants.General.EMPTY_STRING
        End If

    End Function
#End Region

    ''' <summary>
    ''' Refreshes the order list on a thread-pool task; the caller does not wait for it, and the
    ''' work runs off the UI thread.
    ''' </summary>
    Private Sub OrderListener()

        Task.Factory.StartNew(Sub()
                                  ' For a new request or a market order executor the column
                                  ' settings are reloaded and ListOrder is called with False as
                                  ' its first argument; otherwise ListOrder gets True and the
                                  ' back-office message check follows.
                                  If (NewRequest OrElse IsMarketOrderExecuter) Then
                                      objScreenDB.ColumnSettingChanged()
                                      ListOrder(False, True, "", "", "", "", "", "", Nothing)
                                  Else
                                      ListOrder(True, True, "", "", "", "", "", "", Nothing)
                                      ShowMessageOnBackOfficeEnabled()
                                  End If
                              End Sub)

    End Sub

    ''' <summary>
    ''' Reloads column settings on mobjScreenDB when it exists; any exception is caught and
    ''' discarded so the listener never throws to its caller.
    ''' </summary>
    Private Sub OrderHistoryListener()
        Try
            If (Not mobjScreenDB Is Nothing) Then
                mobjScreenDB.ColumnSettingChanged()
            End If
        Catch ex As Exception

        End Try
    End Sub

    'For approving the Negotiated Order
    Public Sub ApproveNegotiatingOrder()
        ' Despite its name this holds the OE id column index; the value read from it is what is
        ' sent to the server.
        Dim intExchangeSymbol As Integer = objOrderList.GetColumnIndex(Constants.Orders.OE_ID)
        Dim intActionColIndex As Integer = objOrderList.GetColumnIndex(Constants.Orders.ACTION)
        Dim intColIndeinitialStatus As Integer = objOrderList.GetColumnIndex(Constants.Orders.INITIAL_STATUS)
        If (intExchangeSymbol <> -999 AndAlso intActionColIndex <> -999 AndAlso intColIndeinitialStatus <> -999) Then
            Dim objOrderItem As ListViewItem = Nothing
            ' Four slots are declared but only indexes 0 and 1 are filled: OE_ID with the order's
            ' id and the change key with the new status.
            Dim arrStrModifyOrdIndividual(3) As String
            Dim arrStrModifyOrdIndividualFlag(3) As String
            Dim strExchangeSymbol As String = Constants.General.EMPTY_STRING
            Dim strAction As String = Constants.General.EMPTY_STRING
            Dim strCurrentStatus As String = Constants.General.EMPTY_STRING
            If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems(0)
                End If
            Else
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).SelectedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).SelectedItems(0)
                End If
            End If
            If (Not objOrderItem Is Nothing) Then
                ' The row is located by searching the OE id column for the item's text; only the
                ' first match is used, and index 0 is read without checking that a match exists.
                Dim intArrIndexArr() As Integer = objOrderList.FindTextMatchsInRange(objOrderItem.Text, 0, intExchangeSymbol, False)
                strExchangeSymbol = objOrderList.GetItemAt(intArrIndexArr(0), intExchangeSymbol).Trim()
                strAction = objOrderList.GetItemAt(intArrIndexArr(0), intActionColIndex).Trim()
                strCurrentStatus = objOrderList.GetItemAt(intArrIndexArr(0), intColIndeinitialStatus).Trim()
                arrStrModifyOrdIndividual(0) = Constants.Orders.OE_ID
                arrStrModifyOrdIndividual(1) = Constants.General.MESSAGE_CHANGE
                arrStrModifyOrdIndividualFlag(0) = strExchangeSymbol

                'here we are placing check on Action wheather its buy or sell(buy/sell)
                If (strAction = Constants.MarketWatch.MARKET_BUY) Then
                    arrStrModifyOrdIndividualFlag(1) = Constants.Orders.STATUS_APPROVED
                    Dim strResponseStr As String = general.SendRequestToServer(Constants.Orders.APPROVE_REJECT_NEGO_SERVLET_NAME, arrStrModifyOrdIndividual, arrStrModifyOrdIndividualFlag, False, Nothing, False, Constants.General.EMPTY_STRING)

                    'Response Starts with OK after successfull updation on server
                    If strResponseStr.StartsWith(Constants.General.OK) Then
                        ' A reply starting with OK marks the initial-status cell with the
                        ' approved-by-trader value and redraws that row; any other reply is shown
                        ' to the user as is.
                        objOrderList.SetModifiedValueToRecord(Constants.Orders.MODIFIED_VAL_STS_APPROVED_BY_TRADER, intArrIndexArr(0), intColIndeinitialStatus, False, True)
                        objOrderList.RefreshRow(intArrIndexArr(0))
                    Else
                        ShowMessage(Me, strResponseStr, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Else
                    ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_APPROVE, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ' Shown when nothing is checked (in checkbox mode) or selected (otherwise).
                ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_ROW_SELECT, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_COLUMN_SESSION, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    'For rejecting the Negotiated Order
    Public Sub RejectNegotiatingOrder()
        Dim intExchangeSymbol As Integer = objOrderList.GetColumnIndex(Constants.Orders.OE_ID)
        Dim intActionColIndex As Integer = objOrderList.GetColumnIndex(Constants.Orders.ACTION)
        Dim intColIndeinitialStatus As Integer = objOrderList.GetColumnIndex(Constants.Orders.INITIAL_STATUS)
        If (intExchangeSymbol <> -999 AndAlso intActionColIndex <> -999 AndAlso intColIndeinitialStatus <> -999) Then
            Dim objOrderItem As ListViewItem = Nothing
            Dim arrStrModifyOrdIndividual(3) As String
            Dim arrStrModifyOrdIndividualFlag(3) As String
            Dim strExchangeSymbol As String = Constants.General.EMPTY_STRING
            Dim strAction As String = Constants.General.EMPTY_STRING
            Dim strCurrentStatus As String = Constants.General.EMPTY_STRING
            If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems(0)
                End If
            Else
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).SelectedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).SelectedItems(0)
                End If
            End If
            If (Not objOrderItem Is Nothing) Then
                Dim intArrIndexArr() As Integer = objOrderList.FindTextMatchsInRange(objOrderItem.Text, 0, intExchangeSymbol, False)
                strExchangeSymbol = objOrderList.GetItemAt(intArrIndexArr(0), intExchangeSymbol).Trim()
                strAction = objOrderList.GetItemAt(intArrIndexArr(0), intActionColIndex).Trim()
                strCurrentStatus = objOrderList.GetItemAt(intArrIndexArr(0), intColIndeinitialStatus).Trim()
                arrStrModifyOrdIndividual(0) = Constants.Orders.OE_ID
                arrStrModifyOrdIndividual(1) = Constants.General.MESSAGE_CHANGE
                arrStrModifyOrdIndividualFlag(0) = strExchangeSymbol

                'here we are placing check on Action wheather its buy or sell(buy/sell)
                If (strAction = Constants.MarketWatch.MARKET_BUY) Then
                    ' The reject status is sent, yet a successful reply writes the same
                    ' approved-by-trader marker as approval does.
                    arrStrModifyOrdIndividualFlag(1) = Constants.Orders.STATUS_REJECT
                    Dim strResponseStr As String = general.SendRequestToServer(Constants.Orders.APPROVE_REJECT_NEGO_SERVLET_NAME, arrStrModifyOrdIndividual, arrStrModifyOrdIndividualFlag, False, Nothing, False, Constants.General.EMPTY_STRING)
                    'Response Starts with OK after successfull updation on server
                    If strResponseStr.StartsWith(Constants.General.OK) Then
                        objOrderList.SetModifiedValueToRecord(Constants.Orders.MODIFIED_VAL_STS_APPROVED_BY_TRADER, intArrIndexArr(0), intColIndeinitialStatus, False, True)
                        objOrderList.RefreshRow(intArrIndexArr(0))
                    Else
                        ShowMessage(Me, strResponseStr, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Else
                    ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_APPROVE, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_ROW_SELECT, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_COLUMN_SESSION, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    'For cancelling the Negotiated Order
    Public Sub CancelNegotiatingOrder()
        Dim intExchangeSymbol As Integer = objOrderList.GetColumnIndex(Constants.Orders.OE_ID)
        Dim intActionColIndex As Integer = objOrderList.GetColumnIndex(Constants.Orders.ACTION)
        Dim intColIndeinitialStatus As Integer = objOrderList.GetColumnIndex(Constants.Orders.INITIAL_STATUS)
        If (intExchangeSymbol <> -999 AndAlso intActionColIndex <> -999 AndAlso intColIndeinitialStatus <> -999) Then
            Dim objOrderItem As ListViewItem = Nothing
            Dim arrStrModifyOrdIndividual(3) As String
            Dim arrStrModifyOrdIndividualFlag(3) As String
            Dim strExchangeSymbol As String = Constants.General.EMPTY_STRING
            Dim strAction As String = Constants.General.EMPTY_STRING
            Dim strCurrentStatus As String = Constants.General.EMPTY_STRING
            If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems(0)
                End If
            Else
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).SelectedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).SelectedItems(0)
                End If
            End If
            If (Not objOrderItem Is Nothing) Then
                Dim intArrIndexArr() As Integer = objOrderList.FindTextMatchsInRange(objOrderItem.Text, 0, intExchangeSymbol, False)
                strExchangeSymbol = objOrderList.GetItemAt(intArrIndexArr(0), intExchangeSymbol).Trim()
                strAction = objOrderList.GetItemAt(intArrIndexArr(0), intActionColIndex).Trim()
                strCurrentStatus = objOrderList.GetItemAt(intArrIndexArr(0), intColIndeinitialStatus).Trim()
                arrStrModifyOrdIndividual(0) = Constants.Orders.OE_ID
                arrStrModifyOrdIndividual(1) = Constants.General.MESSAGE_CHANGE
                arrStrModifyOrdIndividualFlag(0) = strExchangeSymbol

                'here we are placing check on Action wheather its buy or sell(buy/sell)
                If (strAction = Constants.MarketWatch.MARKET_BUY) Then
                    arrStrModifyOrdIndividualFlag(1) = Constants.Orders.STATUS_NEGOTIABLE_CANCELLED
                    Dim strResponseStr As String = general.SendRequestToServer(Constants.Orders.APPROVE_REJECT_NEGO_SERVLET_NAME, arrStrModifyOrdIndividual, arrStrModifyOrdIndividualFlag, False, Nothing, False, Constants.General.EMPTY_STRING)
                    'Response Starts with OK after successfull updation on server
                    If strResponseStr.StartsWith(Constants.General.OK) Then
                        ' A successful cancel writes the same approved-by-trader marker into the
                        ' status cell as approve and reject.
                        objOrderList.SetModifiedValueToRecord(Constants.Orders.MODIFIED_VAL_STS_APPROVED_BY_TRADER, intArrIndexArr(0), intColIndeinitialStatus, False, True)
                        objOrderList.RefreshRow(intArrIndexArr(0))
                    Else
                        ShowMessage(Me, strResponseStr, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Else
                    ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_APPROVE, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_ROW_SELECT, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            ShowMessage(Me, ScreenMessage.VALIDATION_IND_ORD_COLUMN_SESSION, ApplicationName, ScreenMessage.VALIDATION_IND_ORD_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub


#Region "Event Handlers"
    ''' <summary>
    ''' Event handler that only forwards to CancelAllOrderNew, so the same confirmation and checks
    ''' apply.
    ''' </summary>
    Public Sub CancelAllOrders(ByVal sender As Object, ByVal e As System.EventArgs)
        CancelAllOrderNew()
    End Sub

    Private Sub EditOrderForm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty price box stops the edit before any selection check or confirmation.
        If String.IsNullOrEmpty(CType(txtpriceBack, TextBox).Text) Then
            ShowMessage(Me, ScreenMessage.QTY_BAL_OPEN, Text, ApplicationName, MessageBoxIcon.Asterisk)
            Exit Sub
        Else
            EditOrder()
        End If
    End Sub

#End Region
#Region "Edit Order"

    ''' <summary>
    ''' Sends the price from txtpriceBack as the new price for every checked order. It works only in
    ''' checkbox mode, asks for confirmation, and reads the server reply as "flag|message".
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)
        Dim intCheckedItems As Integer
        Dim arrStrEditOrdIndividual(5) As String
        Dim arrStrEditOrdIndividualVal(5) As String
        Dim strRecordId As String = Nothing
        Try
            Dim objOrderItem As ListViewItem = Nothing
            ' In non-checkbox mode the method refuses outright, even if rows are selected.
            If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckBoxes Then
                intCheckedItems = objOrderList.CheckedItems.Count
                If CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems.Count > 0 Then
                    objOrderItem = CType(objOrderList, FasTradeListview.VirtualObjectListView).CheckedItems.Item(0)
                End If
            Else
                ShowMessage(Me, ScreenMessage.USER_SEL_ROW, ApplicationName, Me.Text, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            If intCheckedItems = 0 Then
                ShowMessage(Me, ScreenMessage.USER_SEL_ROWS, ApplicationName, Me.Text, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            Dim intOption As DialogResult = ShowMessage(Me, ScreenMessage.USER_SURE_MODIFY, Me.Text, ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intOption = DialogResult.Yes Then
                arrStrEditOrdIndividual(0) = Constants.Orders.ORDER_ID
                ' GetOrderId(False) joins the OE ids of all checked rows, so several orders get
                ' the same price in one request.
                arrStrEditOrdIndividualVal(0) = GetOrderId(False)
                arrStrEditOrdIndividual(1) = Constants.OrderBean.f_Price
                arrStrEditOrdIndividualVal(1) = CType(txtpriceBack, TextBox).Text.ToString()
                ' An empty id string sends nothing and shows no message.
                If Not String.IsNullOrEmpty(arrStrEditOrdIndividualVal(0)) Then
                    If BackOfficeApp Then
                        strRecordId = SendRequestToBackOffice(Constants.Orders.SERVLET_NAME_EDIT_ORDER, arrStrEditOrdIndividual, arrStrEditOrdIndividualVal, False, Nothing, False, Constants.General.EMPTY_STRING)
                    Else
                        strRecordId = general.SendRequestToServer(Constants.Orders.SERVLET_NAME_EDIT_ORDER, arrStrEditOrdIndividual, arrStrEditOrdIndividualVal, False, Nothing, False, Constants.General.EMPTY_STRING)
                    End If
                    ' The reply is split on "|": a first field equal to SUCCESS_FLAG counts as
                    ' success, otherwise the second field is shown, e.g. "E|Price out of range"
                    ' shows "Price out of range".
                    Dim strArrResponse As String() = strRecordId.Split("|"c)
                    If Not strArrResponse(0) = Constants.General.SUCCESS_FLAG Then
                        ' A failing reply with no "|" has no second field; the resulting exception
                        ' is caught below and shown with the modify-failed text.
                        ShowMessage(Me, strArrResponse(1).ToString(), ApplicationName, Me.Text, MessageBoxIcon.Exclamation)
                    Else
                        ShowMessage(Me, ScreenMessage.USER_ROWS_MODIFY, ApplicationName, Me.Text, MessageBoxIcon.Asterisk)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one from the send routines, ends in this single error
            ' message with the exception text appended.
            ShowMessage(Me, ScreenMessage.ORD_MODIFY_FAIL & ex.Message.ToString(), ApplicationName, Me.Text, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
