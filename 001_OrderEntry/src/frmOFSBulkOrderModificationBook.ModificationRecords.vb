' Keeps an on-screen book of modified orders in step with incoming order messages and
' confirmations, and keeps running totals of traded quantity, disclosed quantity and traded value.
' SetOrderModificationRecord is the entry point: a raw message seeds an empty book, or updates,
' re-inserts or removes the matching row. A supplied RecordHelper is instead applied as a trade,
' stop or price confirmation to a row that already exists. A trade confirmation whose row is not
' yet present is parked in htOrderHolder. It is replayed when a later raw message produces the
' same key. All work runs under mRecordLock, and the shared totals feed the labels at the bottom
' of the form.
Imports System.Text
Imports System.Runtime.InteropServices
Imports GUI
Imports Constants
Imports Constants.StockConstants
Imports Utilities
Imports FasTradeListview
Imports RecordSplitter
Imports Infrastructure

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Supplies the user's screen fields that BoolIsEligible scans for the traded-quantity field.
    ''' </summary>
    Private _objScrSql As LocalDb.ScreenSQL
    ''' <summary>
    ''' Maps upper-case field names to field indexes inside a record. It is used for price
    ''' confirmations and by BoolIsEligible, and it is Shared, so every instance of this form reads
    ''' the same map.
    ''' </summary>
    Private Shared htOrderBook As Hashtable
    ''' <summary>
    ''' Field-name-to-index map used to read trade confirmations and the market field of stop
    ''' notifications. Like htOrderBook, it is Shared across all instances.
    ''' </summary>
    Private Shared htRouteOutwardProperties As Hashtable
    ''' <summary>
    ''' Parked trade confirmations keyed by compare value, exchange id, market id and series joined
    ''' with FS. Entries are added in the confirmation branch and are replayed and removed in the
    ''' raw-message branch.
    ''' </summary>
    Private htOrderHolder As Dictionary(Of String, RecordHelper)
    ''' <summary>
    ''' The column indexes below locate cells in objFastTradeListview. Wherever the code tests a
    ''' column for greater than -1, a value of -1 means that column is not shown and its write is
    ''' skipped.
    ''' </summary>
    Private mintTradedQtyColumn As Short
    Private mintPendingQtyColumn As Short
    Private mintPriceColumn As Short
    Private mintExchangeColumn As Short
    Private mintMarketColumn As Short
    Private mintSegmentColumn As Short
    Private mintSeriesColumn As Short
    Private mintInstrumentColumn As Short
    Private mintOriginColumn As Short
    Private mintStatusColumn As Short
    Private mintGrossValueColumn As Short
    ''' <summary>
    ''' The column searched for pstrField5CompareValue to find candidate rows, which are then
    ''' narrowed by the exchange, segment and instrument columns.
    ''' </summary>
    Private mintCompareColumn As Short
    Private mintValidityColumn As Short
    ''' <summary>
    ''' Handed unchanged to every SetMessageForOrderBook call in this file.
    ''' </summary>
    Private mstrOrderBookTradeMsg As String


    ''' <summary>
    ''' These totals are Shared, so one set serves every open instance of the form. Each reduction
    ''' below floors the result at 0, and the totals are shown as text at the end of the
    ''' trade-confirmation path.
    ''' </summary>
    Private Shared lngTotalTradedQty As Long
    Private Shared lngTotalDisclosedQty As Long
    Private Shared dblTotalTradedValue As Decimal


    ''' <summary>
    ''' With poHelper Nothing, pstrMsg is parsed and applied to the book; otherwise poHelper is
    ''' applied as a confirmation and pstrMsg and pstrField5NewValue are not read. Any exception
    ''' that escapes the inner handlers is swallowed by the outermost Catch, so callers never see a
    ''' failure.
    ''' </summary>
    Private Sub SetOrderModificationRecord(ByVal pstrMsg As String, ByVal pstrField5CompareValue As String, Optional ByVal pstrField5NewValue As String = "", Optional ByVal poHelper As RecordHelper = Nothing)
        Dim orderbookId As Short

        Try

            ' Monitor locks are re-entrant for the owning thread, so the recursive replay call
            ' below does not deadlock. An Exit Sub inside the block still releases the lock.
            SyncLock mRecordLock

                Dim olvi As ListViewItem = Nothing

                Dim strOrigin As String

                Dim blnRecordFound As Boolean = False


                ' Raw-message mode: the book is seeded, updated or cleared from pstrMsg, and then
                ' any parked confirmation for the same order is replayed.
                If poHelper Is Nothing Then


                    Dim objHelper As RecordHelper = New RecordHelper(pstrMsg)

                    ' A header field 0 equal to 1 skips all table work, but the
                    ' parked-confirmation check after these blocks still runs.
                    If Not objHelper.getField(0, 0) = 1 Then
                        ' Messages with fewer than five records leave the table untouched.
                        If Not objHelper.numberOfRecords < 5 Then

                            ' An empty book receives a seed record unless the message is a
                            ' cancellation confirmation.
                            If objFastTradeListview.GetItemCount() = 0 AndAlso pstrField5NewValue <> ORDER_CANCELLATION_CONFIRMATION Then

                                ' With disclosed quantity or all-or-none enabled, a blank record
                                ' is appended as record 6. It takes record 5's traded, pending and
                                ' price values, and header fields 2 and 4 become 2 and 1 before it
                                ' goes to the order book.
                                If CF_MasterBank.DiscloseQty_Enabled OrElse CF_MasterBank.AllOrNone_Enabled Then
                                    ' GetNextRecordString builds one blank record whose field
                                    ' count comes from header field 3.
                                    objHelper = New RecordHelper(pstrMsg & VT & GetNextRecordString(objHelper))
                                    objHelper.setField(0, 2, CStr(2))
                                    objHelper.setField(0, 4, CStr(1))
                                    objHelper.setField(6, mintTradedQtyColumn, objHelper.getField(5, mintTradedQtyColumn))
                                    objHelper.setField(6, mintPendingQtyColumn, objHelper.getField(5, mintPendingQtyColumn))
                                    objHelper.setField(6, mintPriceColumn, objHelper.getField(5, mintPriceColumn))
                                    CF_MasterBank.objOrderBook.SetMessageForOrderBook(objHelper, CF_MasterBank.SbWql, mstrOrderBookTradeMsg)
                                    ' Totals are recomputed only in this padded path; the other
                                    ' seeding path sets them directly below.
                                    RefreshOrderBookTotals()
                                Else

                                    ' Otherwise the shared totals are taken from the message's
                                    ' last VT-delimited segment. That segment is copied into
                                    ' record 5 of a temporary helper, and header record 1 comes
                                    ' from the full message.
                                    If objHelper.records.Length > 5 Then
                                        Try
                                            ' The segment starts with VT, so prefixing one more VT
                                            ' places its fields after two empty leading records.
                                            ' That is why record 2 is copied to record 5 on the
                                            ' next lines.
                                            Dim strMsg As String = VT & pstrMsg.Substring(pstrMsg.LastIndexOf(VT), pstrMsg.Length - pstrMsg.LastIndexOf(VT)) & AppendEndVt()
                                            Dim objTempHelper As New RecordHelper(strMsg)

                                            objTempHelper.records(1) = objHelper.getRecord(1)
                                            objTempHelper.records(5) = objTempHelper.records(2)
                                            ' Each total falls back to 0 when its field reads
                                            ' DEFAULTVALUE. Any failure here is swallowed and
                                            ' leaves the previous totals in place.
                                            lngTotalTradedQty = CType(IIf(objTempHelper.getFieldByName(5, ORDER_TOTAL_QTY_FIX, 1) <> DEFAULTVALUE, objTempHelper.getFieldByName(5, ORDER_TOTAL_QTY_FIX, 1), 0), Long)
                                            lngTotalDisclosedQty = CType(IIf(objTempHelper.getFieldByName(5, ORDER_TRADED_QTY_FIX, 1) <> DEFAULTVALUE, objTempHelper.getFieldByName(5, ORDER_TRADED_QTY_FIX, 1), 0), Long)
                                            dblTotalTradedValue = CType(IIf(objTempHelper.getFieldByName(5, TRADE_PRICE_FIX, 1) <> DEFAULTVALUE, objTempHelper.getFieldByName(5, TRADE_PRICE_FIX, 1), 0), Decimal)

                                        Catch ex As Exception
                                        End Try
                                    End If

                                    CF_MasterBank.objOrderBook.SetMessageForOrderBook(objHelper, CF_MasterBank.SbWql, mstrOrderBookTradeMsg)

                                End If


                                ' Clears the edit-grid holder once the book has been seeded.
                                SetEditGridValueHolder(Nothing)

                            ElseIf objFastTradeListview.GetItemCount() = 1 AndAlso (objFastTradeListview.GetItemAt(0, 0) Is Nothing OrElse objFastTradeListview.GetItemAt(0, 0).Length = 0) Then
                                ' A book holding a single row whose first cell is empty is treated
                                ' as empty and seeded the same way.
                                objHelper = New RecordHelper(pstrMsg)
                                ' A cancellation whose record 5 has a blank first field is
                                ' dropped. Exiting here also skips the parked-confirmation replay
                                ' below.
                                If pstrField5NewValue = ORDER_CANCELLATION_CONFIRMATION AndAlso objHelper.getField(5, 0).Trim.Length = 0 Then
                                    Logger.WriteLog("Not Added Empty Order To Modification Order Book")
                                    Exit Sub
                                End If

                                ' The unpadded message goes to the order book first, then the
                                ' padded copy built below.
                                CF_MasterBank.objOrderBook.SetMessageForOrderBook(objHelper, CF_MasterBank.SbWql, mstrOrderBookTradeMsg)

                                objHelper = New RecordHelper(pstrMsg & VT & GetNextRecordString(objHelper))
                                objHelper.setField(0, 2, CStr(2))
                                objHelper.setField(0, 4, CStr(1))
                                objHelper.setField(6, mintTradedQtyColumn, objHelper.getField(5, mintTradedQtyColumn))
                                objHelper.setField(6, mintPendingQtyColumn, objHelper.getField(5, mintPendingQtyColumn))
                                objHelper.setField(6, mintPriceColumn, objHelper.getField(5, mintPriceColumn))
                                CF_MasterBank.objOrderBook.SetMessageForOrderBook(objHelper, CF_MasterBank.SbWql, mstrOrderBookTradeMsg)
                                RefreshOrderBookTotals()

                                SetEditGridValueHolder(Nothing)
                                Logger.WriteLog("Added existing Order To Modification Order Book " & CStr(objFastTradeListview.GetItemCount))
                            Else
                                ' A non-empty origin keeps the order on screen, updated or
                                ' re-inserted. An empty origin removes the matching row.
                                strOrigin = objHelper.getField(5, mintOriginColumn)
                                Try
                                    orderbookId = 0
                                    Dim arrLineNos() As Integer = objFastTradeListview.FindTextMatchsInRange(pstrField5CompareValue, 0, mintCompareColumn, False)
                                    Dim itmToken As String
                                    Dim itmExchange As String
                                    Dim itmMarket As String
                                    ' Every candidate row is checked, and the last match sets
                                    ' orderbookId. With a non-empty origin, a match beyond row 0
                                    ' is removed at once and blnRecordFound is cleared, so the
                                    ' order is inserted afresh below. A match at row 0, or any
                                    ' match when origin is empty, sets blnRecordFound. Example:
                                    ' origin "X" matching row 3 removes row 3 and inserts the
                                    ' order; the same order matching row 0 is updated in place.
                                    For i As Integer = 0 To arrLineNos.Length - 1
                                        itmToken = objFastTradeListview.GetItemAt(arrLineNos(i), mintExchangeColumn)
                                        itmExchange = objFastTradeListview.GetItemAt(arrLineNos(i), mintSegmentColumn)
                                        itmMarket = objFastTradeListview.GetItemAt(arrLineNos(i), mintInstrumentColumn)

                                        If itmToken.Trim.ToUpper() = objHelper.records(5)(mintExchangeColumn).ToString().Trim().ToUpper() AndAlso itmExchange.Trim.ToUpper() = objHelper.records(5)(mintSegmentColumn).ToString().Trim().ToUpper() AndAlso itmMarket.Trim.ToUpper() = objHelper.records(5)(mintInstrumentColumn).ToString().Trim().ToUpper() Then
                                            orderbookId = CShort(arrLineNos(i))
                                            If strOrigin.Length > 0 AndAlso Not orderbookId <= 0 Then
                                                RemoveAltOrderItem(CInt(orderbookId), True)
                                                objFastTradeListview.RemoveObjectAt(orderbookId)
                                                blnRecordFound = False
                                            Else
                                                blnRecordFound = True
                                            End If
                                        Else
                                            Logger.WriteLog("item not matching" & CStr(CInt(orderbookId)) & " and value:" & strOrigin)
                                        End If
                                    Next

                                    If strOrigin.Length > 0 Then

                                        If blnRecordFound Then

                                            ' The alternate-order entry for the found row is
                                            ' removed first. If that empties the book, the message
                                            ' goes to the order book instead and the method
                                            ' returns.
                                            RemoveAltOrderItem(CInt(orderbookId), True)
                                            If objFastTradeListview.GetItemCount = 0 Then
                                                CF_MasterBank.objOrderBook.SetMessageForOrderBook(objHelper, CF_MasterBank.SbWql, mstrOrderBookTradeMsg)

                                                SetEditGridValueHolder(Nothing)

                                                Exit Sub
                                            End If

                                            ' Redraw is suspended around the write. EndUpdate and
                                            ' ResumeLayout run after the Try even when the update
                                            ' throws.
                                            objFastTradeListview.stopFlicker = True

                                            objFastTradeListview.SuspendLayout()
                                            objFastTradeListview.BeginUpdate()

                                            Try
                                                ' The row's cells are overwritten from the new
                                                ' record and then redrawn.
                                                objFastTradeListview.SetModifiedValueToRecord(objHelper, CInt(orderbookId))
                                                objFastTradeListview.RefreshRow(CInt(orderbookId))
                                                If objFastTradeListview.GetItemCount > 0 Then
                                                    objFastTradeListview.CheckSetNRemoveFocusNSelection(CInt(orderbookId), objFastTradeListview.SelectedIndices)
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            objFastTradeListview.EndUpdate()
                                            objFastTradeListview.ResumeLayout(True)

                                        Else
                                            ' No row to update, so the record is inserted and
                                            ' orderbookId is set to 0 for the selection handling.
                                            Logger.WriteLog("order[" & CStr(CInt(orderbookId)) & " and value:" & strOrigin & "] removing [alternate order]. Orderbook size:" & CStr(objFastTradeListview.GetItemCount))

                                            objFastTradeListview.SuspendLayout()
                                            objFastTradeListview.BeginUpdate()

                                            Try
                                                objFastTradeListview.insertItem(objHelper, 5, Nothing)
                                                orderbookId = 0
                                                If objFastTradeListview.SelectedIndices.Count > 0 Then
                                                    objFastTradeListview.CheckSetNRemoveFocusNSelection(CInt(orderbookId), objFastTradeListview.SelectedIndices)
                                                Else
                                                    objFastTradeListview.SetFocusNSelection(0, True)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("Exception Removing record:" & ex.Message)
                                                Logger.WriteLog("Exception Removing record:" & ex.StackTrace)
                                            End Try

                                            objFastTradeListview.EndUpdate()
                                            objFastTradeListview.ResumeLayout(True)
                                        End If

                                        ' Called after either branch, with the updated row's index
                                        ' or with 0 after an insert.
                                        RemoveAltOrderItem(CInt(orderbookId), False)
                                    Else
                                        ' An empty origin removes the matched row.
                                        ' DecrementRecordCount runs before RemoveObjectAt.
                                        If blnRecordFound Then
                                            If objFastTradeListview.GetItemCount() > 0 Then
                                                Try
                                                    If objFastTradeListview.GetItemCount > 0 Then
                                                        RemoveAltOrderItem(CInt(orderbookId), True)
                                                    End If
                                                    objFastTradeListview.DecrementRecordCount()
                                                    objFastTradeListview.RemoveObjectAt(orderbookId)
                                                    If objFastTradeListview.GetItemCount = 0 Then
                                                        ' When the last row goes, the whole book is reset;
                                                        ' otherwise selection moves to row 0.
                                                        ResetOrderBook()
                                                    Else
                                                        objFastTradeListview.SetFocusNSelection(0, True)
                                                    End If

                                                Catch ex As Exception
                                                    Logger.WriteLog("Exception Case 2 Removing record:" & ex.Message)
                                                    Logger.WriteLog("Exception Case 2 Removing record:" & ex.StackTrace)
                                                End Try

                                                objFastTradeListview.EndUpdate()
                                                objFastTradeListview.ResumeLayout(True)

                                            Else

                                                ' The book is already empty, so the view is only
                                                ' repainted.
                                                objFastTradeListview.Refresh()

                                            End If

                                        Else
                                            Logger.WriteLog("Order not updated in the orderbook with " & pstrField5CompareValue)
                                        End If
                                    End If
                                Catch ex As Exception
                                    Logger.WriteLog("Exception updating modified order:" & ex.Message)
                                    Logger.WriteLog("Exception updating modified order:" & ex.StackTrace)
                                End Try

                            End If
                        End If
                    End If


                    ' Builds the same key that the confirmation branch uses when parking a trade
                    ' confirmation. If one is waiting for this order, it is applied now through a
                    ' recursive call and then dropped. Example: compare value "A1", exchange id 1,
                    ' market id 2 and series "EQ" give "A1" FS "1" FS "2" FS "EQ".
                    If Not htOrderHolder Is Nothing AndAlso htOrderHolder.Count > 0 Then

                        Dim objTempStr As New Text.StringBuilder

                        objTempStr.Append(pstrField5CompareValue.Trim)
                        objTempStr.Append(FS)

                        objTempStr.Append(CF_MasterBank.Broadcastor.GetExchangeId(objHelper.getField(5, mintExchangeColumn)))

                        objTempStr.Append(FS)
                        objTempStr.Append(CF_MasterBank.Broadcastor.GetMarketId(objHelper.getField(5, mintMarketColumn)))

                        objTempStr.Append(FS)

                        objTempStr.Append(objHelper.getField(5, mintSeriesColumn))

                        If htOrderHolder.ContainsKey(objTempStr.ToString) Then
                            Logger.WriteLog("modified order removing since reject confirmation" & objTempStr.ToString)

                            ' poHelper is non-Nothing here, so the recursive call takes the
                            ' confirmation branch. Only pstrField5CompareValue matters there.
                            SetOrderModificationRecord(DEFAULTVALUE, pstrField5CompareValue, DEFAULTVALUE, htOrderHolder.Item(objTempStr.ToString))

                            ' Removing the key after the replay makes each parked confirmation
                            ' apply once.
                            htOrderHolder.Remove(objTempStr.ToString)
                        End If
                    End If
                Else
                    Dim blnItemFound As Boolean = True
                    Try
                        ' The origin comes from header field 30. An empty origin leaves the book
                        ' unchanged in this branch.
                        strOrigin = poHelper.getField(0, 30)
                        Dim strActionType As String = DEFAULTVALUE
                        Dim strExchange As String = DEFAULTVALUE
                        Dim strMarket As String = DEFAULTVALUE

                        ' Three match values are read from header record 0, with indexes chosen by
                        ' message type. Any other type leaves all three at DEFAULTVALUE.
                        If poHelper.getField(0, 1) = TRADE_CONFIRMATION Then

                            ' For trade confirmations, the field indexes come from
                            ' htRouteOutwardProperties.
                            strActionType = poHelper.getField(0, CInt(htRouteOutwardProperties.Item(HT_ORDER_LOCALNO))).ToString.Trim().ToUpper()
                            strExchange = poHelper.getField(0, CInt(htRouteOutwardProperties.Item(INSTRUMENT_ID_FIX_STRING))).ToString.Trim().ToUpper()
                            strMarket = poHelper.getField(0, CInt(htRouteOutwardProperties.Item(HT_MARKET_NAME))).ToString.Trim().ToUpper()

                        ElseIf poHelper.getField(0, 1) = ON_STOP_NOTIFICATION Then

                            ' Stop notifications use fixed fields 3 and 4, and take only the
                            ' market from the mapped index.
                            strActionType = poHelper.getField(0, 3).ToString.Trim().ToUpper()
                            strExchange = poHelper.getField(0, 4).ToString.Trim().ToUpper()
                            strMarket = poHelper.getField(0, CInt(htRouteOutwardProperties.Item(HT_MARKET_NAME))).ToString.Trim().ToUpper()

                        ElseIf poHelper.getField(0, 1) = ORDER_PRICE_CONFIRMATION Then

                            ' Price confirmations take their indexes from htOrderBook.
                            strActionType = poHelper.getField(0, CInt(htOrderBook.Item(HT_ORDER_LOCALNO))).ToString.Trim().ToUpper()
                            strExchange = poHelper.getField(0, CInt(htOrderBook.Item(INSTRUMENT_ID_FIX_STRING))).ToString.Trim().ToUpper()
                            strMarket = poHelper.getField(0, CInt(htOrderBook.Item(HT_MARKET_NAME))).ToString.Trim().ToUpper()

                        End If


                        Dim strTkn As String
                        Dim strEx As String
                        Dim strM As String
                        ' The same row search as the raw path, but nothing is removed during the
                        ' loop and the last match wins.
                        Dim arrLineNos() As Integer = objFastTradeListview.FindTextMatchsInRange(pstrField5CompareValue, 0, mintCompareColumn, False)
                        For i As Integer = 0 To arrLineNos.Length - 1
                            strTkn = objFastTradeListview.GetItemAt(arrLineNos(i), mintExchangeColumn).Trim.ToUpper
                            strEx = objFastTradeListview.GetItemAt(arrLineNos(i), mintSegmentColumn).Trim.ToUpper
                            strM = objFastTradeListview.GetItemAt(arrLineNos(i), mintInstrumentColumn).Trim.ToUpper
                            If strActionType = strTkn AndAlso strExchange = strEx AndAlso strMarket = strM Then
                                blnRecordFound = True
                                orderbookId = CShort(arrLineNos(i))
                            End If
                        Next

                        ' Rows change only when the origin is non-empty, a row matched and the
                        ' book is not empty.
                        If strOrigin.Length > 0 Then
                            If blnRecordFound Then
                                If objFastTradeListview.GetItemCount > 0 Then

                                    If poHelper.getField(0, 1) = TRADE_CONFIRMATION Then

                                        Dim strOQ2, strExchangeNMarket, strTempTestQty, strDisclosedQ As String
                                        Dim str32 As String = DEFAULTVALUE
                                        ' The traded-value total and the message's order-quantity
                                        ' field are held as strings for the numeric checks below.
                                        str32 = CStr(dblTotalTradedValue)
                                        strTempTestQty = poHelper.getField(0, CInt(htRouteOutwardProperties.Item(ORDER_QUANTITY_FIX)))

                                        ' Without a pending-quantity column, a trade confirmation
                                        ' changes nothing and the total labels are not refreshed.
                                        If mintPendingQtyColumn > -1 Then
                                            strOQ2 = objFastTradeListview.GetItemAt(orderbookId, mintPendingQtyColumn)
                                            ' The row's traded-column value is read now because
                                            ' the full-fill path needs it after the row is
                                            ' removed.
                                            strDisclosedQ = objFastTradeListview.GetItemAt(orderbookId, mintTradedQtyColumn)
                                            strExchangeNMarket = poHelper.getField(0, CInt(htRouteOutwardProperties.Item(ENTER_TRADED_QTY_FIX)))


                                            ' Remaining quantity is the pending cell minus the
                                            ' traded quantity in the message. For example, 300 −
                                            ' 100 = 200 keeps the row, while 100 − 100 = 0 removes
                                            ' it. A non-numeric value throws outside the inner Try
                                            ' and is logged by the outer handler.
                                            If CInt(strOQ2) - CInt(strExchangeNMarket) > 0 Then

                                                objFastTradeListview.SuspendLayout()
                                                objFastTradeListview.BeginUpdate()

                                                Try

                                                    ' Writes the remaining quantity into the pending
                                                    ' cell and the origin into column 0.
                                                    objFastTradeListview.SetModifiedValueToRecord(CStr(CInt(strOQ2) - CInt(strExchangeNMarket)), orderbookId, mintPendingQtyColumn, False, True)
                                                    objFastTradeListview.SetModifiedValueToRecord(strOrigin, orderbookId, 0, False, True)

                                                    ' The disclosed total drops by the traded quantity
                                                    ' and is floored at 0. For example, 500 − 100 = 400,
                                                    ' and 80 − 100 gives 0.
                                                    Dim strExchangeNMarket1 As String = CStr(lngTotalDisclosedQty)
                                                    If strExchangeNMarket1.Trim.Length > 0 AndAlso IsNumeric(strExchangeNMarket1) Then
                                                        strExchangeNMarket1 = CStr(CInt(strExchangeNMarket1) - CInt(strExchangeNMarket))
                                                        If CDbl(strExchangeNMarket1) > 0 Then
                                                            lngTotalDisclosedQty = CLng(strExchangeNMarket1)
                                                        Else
                                                            lngTotalDisclosedQty = 0
                                                        End If
                                                    End If

                                                    ' The traded value is reduced by the order-quantity
                                                    ' field and floored at 0. E.g. 500 - 100 = 400;
                                                    ' 50 - 100 gives 0. A fractional total is kept
                                                    ' through the subtraction.
                                                    If str32.Trim.Length > 0 AndAlso IsNumeric(str32) AndAlso strTempTestQty.Trim.Length > 0 AndAlso IsNumeric(strTempTestQty) Then
                                                        str32 = CStr(CDec(str32) - CDec(strTempTestQty))
                                                        If CDbl(str32) > 0 Then
                                                            dblTotalTradedValue = CDec(str32)
                                                        ElseIf CDbl(str32) < 0 Then
                                                            dblTotalTradedValue = 0
                                                        Else
                                                            dblTotalTradedValue = 0
                                                        End If
                                                    End If

                                                    objFastTradeListview.RefreshRow(orderbookId)
                                                Catch ex As Exception
                                                    Logger.WriteLog("Exception while setting qty:" & ex.Message)
                                                    Logger.WriteLog("Exception while setting qty:" & ex.StackTrace)
                                                End Try

                                                objFastTradeListview.ResumeLayout()
                                                objFastTradeListview.EndUpdate()
                                            Else

                                                objFastTradeListview.SuspendLayout()
                                                objFastTradeListview.BeginUpdate()
                                                Try
                                                    ' Fully filled: the record count is decremented and
                                                    ' the row removed before the totals are adjusted.
                                                    objFastTradeListview.DecrementRecordCount()

                                                    objFastTradeListview.RemoveObjectAt(orderbookId)

                                                    ' Same floored reduction of the disclosed total as
                                                    ' in the partial-fill path.
                                                    Dim strExchangeNMarket1 As String = CStr(lngTotalDisclosedQty)
                                                    If strExchangeNMarket1.Trim.Length > 0 AndAlso IsNumeric(strExchangeNMarket1) Then
                                                        strExchangeNMarket1 = CStr(CInt(strExchangeNMarket1) - CInt(strExchangeNMarket))
                                                        If CDbl(strExchangeNMarket1) > 0 Then
                                                            lngTotalDisclosedQty = CLng(strExchangeNMarket1)
                                                        Else
                                                            lngTotalDisclosedQty = 0
                                                        End If
                                                    End If

                                                    ' The traded total drops by the removed row's
                                                    ' traded-column value, floored at 0. For example,
                                                    ' 1000 − 250 = 750.
                                                    Dim strTotalTradedQty As String = CStr(lngTotalTradedQty)
                                                    If strTotalTradedQty.Trim.Length > 0 AndAlso IsNumeric(strTotalTradedQty) Then
                                                        strTotalTradedQty = CStr(CDbl(strTotalTradedQty) - CDbl(strDisclosedQ))
                                                        If CDbl(strTotalTradedQty) > 0 Then
                                                            lngTotalTradedQty = CLng(strTotalTradedQty)
                                                        Else
                                                            lngTotalTradedQty = 0
                                                        End If
                                                    End If

                                                    ' As in the partial-fill path, a negative result
                                                    ' here becomes 0.
                                                    If str32.Trim.Length > 0 AndAlso IsNumeric(str32) AndAlso strTempTestQty.Trim.Length > 0 AndAlso IsNumeric(strTempTestQty) Then
                                                        str32 = CStr(CDec(str32) - CDec(strTempTestQty))
                                                        If CDbl(str32) > 0 Then
                                                            dblTotalTradedValue = CDec(str32)
                                                        Else
                                                            dblTotalTradedValue = 0
                                                        End If
                                                    End If

                                                Catch ex As Exception
                                                    Logger.WriteLog("Exception while removing row:" & ex.Message)
                                                    Logger.WriteLog("Exception while removing row:" & ex.StackTrace)
                                                End Try

                                                objFastTradeListview.ResumeLayout()
                                                objFastTradeListview.EndUpdate()

                                                ' Selection moves to row 0 only if rows remain.
                                                If objFastTradeListview.GetItemCount > 0 Then
                                                    objFastTradeListview.SetFocusNSelection(0, True)
                                                End If

                                            End If

                                            ' The row count and the three shared totals are
                                            ' written to the labels after either path.
                                            sbarTotal.Text = "Total- " & CStr(objFastTradeListview.GetItemCount)
                                            txtTradedQty.Text = "Traded Qty-" & CStr(lngTotalTradedQty)
                                            txtDisclosedQty.Text = "Disclosed Qty-" & CStr(lngTotalDisclosedQty)
                                            txtTradedValue.Text = "Traded Value-" & CStr(dblTotalTradedValue)
                                        End If

                                    ElseIf poHelper.getField(0, 1) = ON_STOP_NOTIFICATION Then

                                        ' A stop notification marks the row released, sets the
                                        ' stop-loss validity and writes the origin, each only
                                        ' where that column is shown.
                                        If mintStatusColumn > -1 Then
                                            objFastTradeListview.SetModifiedValueToRecord(ORDER_STATUS_RELASED, orderbookId, mintStatusColumn, False, True)
                                        End If

                                        If mintValidityColumn > -1 Then
                                            objFastTradeListview.SetModifiedValueToRecord(OFSConstants.STOP_LOSS_ORDER_VALIDITY, orderbookId, mintValidityColumn, False, True)
                                        End If

                                        If mintOriginColumn > -1 Then
                                            objFastTradeListview.SetModifiedValueToRecord(poHelper.getField(0, 30), orderbookId, mintOriginColumn, False, True)
                                        End If

                                        objFastTradeListview.RefreshRow(orderbookId)

                                    ElseIf poHelper.getField(0, 1) = ORDER_PRICE_CONFIRMATION Then

                                        ' A price confirmation copies origin, gross value and
                                        ' price from htOrderBook-mapped fields into the row.
                                        If mintOriginColumn > -1 Then
                                            objFastTradeListview.SetModifiedValueToRecord(poHelper.getField(0, CInt(htOrderBook.Item(ORDER_AFTER_MARKET_ORDER_FIX.ToUpper))), orderbookId, mintOriginColumn, False, True)
                                        End If

                                        If mintGrossValueColumn > -1 Then
                                            objFastTradeListview.SetModifiedValueToRecord(poHelper.getField(0, CInt(htOrderBook.Item(ORDER_GROSS_ORDER_EXCHANGE_VALUE_ESCAPED.ToUpper))), orderbookId, mintGrossValueColumn, False, True)
                                        End If

                                        If mintPriceColumn > -1 Then
                                            objFastTradeListview.SetModifiedValueToRecord(poHelper.getField(0, CInt(htOrderBook.Item(TRADE_PRICE_FIX.ToUpper))), orderbookId, mintPriceColumn, False, True)
                                        End If

                                        objFastTradeListview.RefreshRow(orderbookId)

                                        ' The confirmed price is added to the traded-value total,
                                        ' for example 400 + 12.5 = 412.5. A non-numeric price
                                        ' throws to the outer handler after the row has already
                                        ' been refreshed.
                                        dblTotalTradedValue = CDec(dblTotalTradedValue + poHelper.getField(0, CInt(htOrderBook.Item(TRADE_PRICE_FIX.ToUpper))))
                                        txtTradedValue.Text = "Traded Value-" & dblTotalTradedValue.ToString
                                    End If
                                End If

                            Else
                                ' A row that is not yet on screen: only trade confirmations
                                ' accepted by BoolIsEligible are parked for later replay.
                                If poHelper.getField(0, 1) = TRADE_CONFIRMATION Then
                                    If BoolIsEligible(poHelper) Then

                                        ' This key must equal the one built in the raw-message
                                        ' branch for a replay to happen. There the last part is
                                        ' the series column of record 5; here it is header field
                                        ' 5.
                                        Dim objTempStr As New StringBuilder

                                        objTempStr.Append(pstrField5CompareValue.Trim)
                                        objTempStr.Append(FS)

                                        objTempStr.Append(CF_MasterBank.Broadcastor.GetExchangeId(strActionType))

                                        objTempStr.Append(FS)

                                        objTempStr.Append(CF_MasterBank.Broadcastor.GetMarketIDBasedOnSegmentNInstrumentName(CF_MasterBank.Broadcastor.GetSegmentId(strExchange), strMarket))

                                        objTempStr.Append(FS)

                                        objTempStr.Append(poHelper.getField(0, 5))

                                        Logger.WriteLog("Done for Message: " & objTempStr.ToString)

                                        ' Only the first confirmation per key is parked; later
                                        ' ones with the same key are ignored.
                                        If Not htOrderHolder.ContainsKey(objTempStr.ToString) Then
                                            Logger.WriteLog("modified order setting due to trade confirmation")
                                            htOrderHolder.Add(objTempStr.ToString, poHelper)
                                        End If
                                    End If

                                End If

                            End If
                        End If

                    Catch ex As Exception
                        ' Confirmation errors are logged, and the lock is still released when the
                        ' SyncLock block exits.
                        Logger.WriteLog("Exception applying order confirmation:" & ex.Message)
                        Logger.WriteLog("Exception applying order confirmation:" & ex.StackTrace)
                    End Try
                End If
            End SyncLock

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Returns one blank record made of DEFAULTVALUE-plus-FS pairs, with the count taken from
    ''' header field 3. For example, "3" gives three pairs, and 0 gives an empty string. A
    ''' non-numeric count throws.
    ''' </summary>
    Private Function GetNextRecordString(ByVal poRecordHelper As RecordHelper) As String

        Dim strTemp As New Text.StringBuilder
        Dim intNumberOfFields As Integer = CInt(poRecordHelper.getField(0, 3))

        For i As Integer = 0 To intNumberOfFields - 1
            strTemp.Append(DEFAULTVALUE)
            strTemp.Append(FS)
        Next

        Return strTemp.ToString
    End Function

    ''' <summary>
    ''' Scans the user's screen fields for the traded-quantity field and maps its upper-cased name
    ''' through htOrderBook to a record-5 index. It returns True when that value is DEFAULTVALUE or
    ''' 0, and False when no such field qualifies.
    ''' </summary>
    Private Function BoolIsEligible(ByVal poHelper As RecordHelper) As Boolean

        For Each ObjScreenField As LocalDb.ScreenSQL.ScreenField In _objScrSql.GetUserScreenFields
            If ObjScreenField.DisplayName.Trim.ToUpper = ORDER_TRADED_QTY_FIX.Trim.ToUpper Then
                Dim strMappedRecordNumber As String = CStr(htOrderBook.Item(ObjScreenField.DisplayName.ToUpper))
                If poHelper.getField(5, CInt(strMappedRecordNumber)) = DEFAULTVALUE OrElse poHelper.getField(5, CInt(strMappedRecordNumber)) = 0 Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function


#Region "Checkboxes"


    Private Sub ChkCombinedBooklImprove_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowHideCombinedOrderBookImprove(chkCombinedBooklImprove.Checked)
    End Sub


    ''' <summary>
    ''' The combined book docks to the top so the improve label and combos fit beneath it. When they
    ''' are hidden, it fills the area.
    ''' </summary>
    Private Sub ShowHideCombinedOrderBookImprove(ByVal isCombinedOrder As Boolean)

        If isCombinedOrder Then
            cmpCombinedOB.Dock = DockStyle.Top
            lblBidImprove.Visible = True
            cmbCombinedOBSystemImprove.Visible = True
            cmbCombinedOBOpenImprove.Visible = True

        Else
            lblBidImprove.Visible = False
            cmbCombinedOBSystemImprove.Visible = False
            cmbCombinedOBOpenImprove.Visible = False
            cmpCombinedOB.Dock = DockStyle.Fill
        End If

    End Sub

    ''' <summary>
    ''' Sets the layout and the checkbox together so they agree. If the CheckedChanged handler is
    ''' attached, it re-applies the same layout.
    ''' </summary>
    Public Sub showCombinedBook(ByVal pblnvalue As Boolean)
        ShowHideCombinedOrderBookImprove(pblnvalue)
        chkCombinedBooklImprove.Checked = pblnvalue
    End Sub

#End Region 'Checkboxes

End Class
