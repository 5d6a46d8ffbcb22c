' Applies incoming order-book responses and order notifications to the transaction grid grdList,
' and keeps the form's credit, debit and gross totals and its footer labels in step. RefreshGrid
' takes either a raw response string, which it parses into a RecordHelper whose record 5 is the
' data row, or an already parsed notification in OrderObject. It finds the row by matching three
' cells (exchange code, segment and instrument name), then updates, inserts or removes that row. A
' trade confirmation that arrives before its row exists is parked in delayedBondFinder, and a
' later raw response with a matching four-part key replays it through a recursive RefreshGrid
' call. All grid work runs under a lock on grdList, and emptyRecord supplies the blank extra
' record that the first-row paths append.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Constants
Imports Constants.StockConstants
Imports Globals
Imports Infrastructure

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Variables"

    ''' <summary>
    ''' Shared by every instance. Maps a header name to its field position in record 0 of an
    ''' ORDER_PRICE_CONFIRMATION notification. It is looked up with FieldHashLiteral keys and with
    ''' POSITION_7, POSITION_4 and TOTAL_GROSS_QUANTITY in upper case.
    ''' </summary>
    Private Shared _headerPositions As Hashtable
    ''' <summary>
    ''' Shared like _headerPositions. It gives field positions for TRADE_CONFIRMATION notifications
    ''' and the transaction-number position for ON_STOP_NOTIFICATION.
    ''' </summary>
    Private Shared _headerPositionsNew As Hashtable

    ''' <summary>
    ''' Holds trade confirmations that arrived before their grid row. Each key is key, FS, exchange
    ''' id, FS, market id, FS, stock code. The raw-response path builds a key in the same layout to
    ''' find and replay an entry.
    ''' </summary>
    Private delayedBondFinder As Dictionary(Of String, RecordSplitter.RecordHelper)

    ''' <summary>
    ''' Column positions shared by the grid and by record 5 of a response. Together, the
    ''' exchange-code, segment and instrument-name columns identify a row. Where the code compares
    ''' one of these with -1, a value of -1 makes it skip that column.
    ''' </summary>
    Private _debitSideToModifiedValueIndex As Short
    Private _debitSideFromModifiedValueIndex As Short
    Private _grossQuantityIndex As Short
    Private _exchangeCodeIndex As Short
    Private _marketIndex As Short
    Private _segmentIndex As Short
    Private _stockcodeIndex As Short
    Private _instrumentNameIndex As Short
    Private _orderStatusIndex As Short
    Private _modifiedValueOCOIndex As Short
    Private _modifiedValueQuantityIndex As Short
    Private _symbolIndex As Short
    Private _stopLimitPriceIndex As Short

    ''' <summary>
    ''' Market id passed to every SetMessageForOrderBook call.
    ''' </summary>
    Private _currentMarketId As String

#End Region

#Region "P/Invoke"

#End Region

#Region "Totals"

    ''' <summary>
    ''' Held per instance, so each open form reads and changes only its own totals. Paths that
    ''' apply CInt need them within Int32.
    ''' </summary>
    Private _totalCreditAmount As Long
    ''' <summary>
    ''' Debit total, shown in lblGrossAmount. Trade confirmations reduce it by the traded quantity
    ''' and floor it at 0.
    ''' </summary>
    Private _totalDebitAmount As Long
    ''' <summary>
    ''' Decimal, unlike the other two totals. The price-confirmation path adjusts it with CDec
    ''' arithmetic, while the trade path converts it through CInt. It is shown in lblGrossQuantity.
    ''' </summary>
    Private _totalGrossAmount As Decimal

#End Region

#Region "Member Function"

    ''' <summary>
    ''' Applies one response or notification to grdList. When OrderObject is Nothing, itemData is
    ''' parsed and record 5 is the data row. Otherwise itemData is ignored and record 0 of
    ''' OrderObject carries the fields. key is the text matched against the grid to find candidate
    ''' rows, and currentLevel only matters when it equals ORDER_CANCELLATION_CONFIRMATION. Some
    ''' exceptions are logged and the rest fall into the outer empty Catch, so no failure reaches
    ''' the caller.
    ''' </summary>
    Private Sub RefreshGrid(ByVal itemData As String, ByVal key As String, Optional ByVal currentLevel As String = "", Optional OrderObject As RecordSplitter.RecordHelper = Nothing)
        Dim index As Short
        Try
            ' Serializes grid updates across threads. Monitor locks are re-entrant for the same
            ' thread, so the recursive replay call further down does not block. An Exit Sub inside
            ' the block releases the lock.
            SyncLock grdList

                Logger.WriteLog("frmListBankTransactions : RefreshGrid - Start : " & key.ToString)
                Dim orderCanceled As String
                Dim isAddNewRecord As Boolean = False

                If OrderObject Is Nothing Then
                    Dim record As New RecordSplitter.RecordHelper(itemData)

                    ' Only responses whose header field 0 is not 1 and that hold at least five
                    ' records reach the grid logic.
                    If record.getField(0, 0) <> 1 Then
                        If record.numberOfRecords >= 5 Then

                            ' First case: the grid is empty and this is not a cancellation
                            ' confirmation. An empty grid with a cancellation confirmation falls
                            ' through to the matching branch further down.
                            If grdList.GetItemCount = 0 AndAlso currentLevel <> ORDER_CANCELLATION_CONFIRMATION Then
                                ' When debit or credit rows are shown, a blank record 6 is
                                ' appended. The to-modified, from-modified and gross-quantity
                                ' values are copied into it from record 5, and header fields 2 and
                                ' 4 flag it, so the grid receives the data row together with its
                                ' debit record.
                                If ShowDebitRecord OrElse ShowCreditRecord Then
                                    record = New RecordSplitter.RecordHelper(itemData & RS & emptyRecord(record))
                                    record.setField(0, 2, 2) 'This indicates that its debit record
                                    record.setField(0, 4, 1) 'This indicates that record is a new record

                                    record.setField(6, _debitSideToModifiedValueIndex, record.getField(5, _debitSideToModifiedValueIndex))
                                    record.setField(6, _debitSideFromModifiedValueIndex, record.getField(5, _debitSideFromModifiedValueIndex))
                                    record.setField(6, _grossQuantityIndex, record.getField(5, _grossQuantityIndex))

                                    grdList.SetMessageForOrderBook(record, MarketStatus, _currentMarketId)
                                    RefreshFooter()
                                Else

                                    ' Otherwise the totals are read from the response's last RS
                                    ' segment, but only when it has more than five records. With
                                    ' five or fewer records, the previous totals stay.
                                    If record.records.Length > 5 Then

                                        Try
                                            Const crFormBankCRAmx = "CRFormBankCRAmx"
                                            Const crFormBankDRAmx = "CRFormBankDRAmx"
                                            ' Substring starts at the last RS itself, so with the
                                            ' added leading RS the last segment follows two
                                            ' separators. The code treats records(2) as that
                                            ' segment, copies it into slot 5, and puts record 1 of
                                            ' the full response into slot 1. The getFieldByName
                                            ' lookups below read slot 5 and pass 1 as their last
                                            ' argument.
                                            Dim debitCreditFormatter As String = RS & itemData.Substring(itemData.LastIndexOf(RS), itemData.Length - itemData.LastIndexOf(RS)) & CR & FS
                                            Dim debitCreditRecord As New RecordSplitter.RecordHelper(debitCreditFormatter)
                                            debitCreditRecord.records(1) = record.getRecord(1)
                                            debitCreditRecord.records(5) = debitCreditRecord.records(2)
                                            ' IIf evaluates both branches. A missing field gives
                                            ' 0. A non-numeric value throws, and the Catch logs it
                                            ' and sets all three totals to 0.
                                            _totalCreditAmount = IIf(debitCreditRecord.getFieldByName(5, crFormBankCRAmx, 1) <> EMPTY_STRING, debitCreditRecord.getFieldByName(5, crFormBankCRAmx, 1), 0)
                                            _totalDebitAmount = IIf(debitCreditRecord.getFieldByName(5, crFormBankDRAmx, 1) <> EMPTY_STRING, debitCreditRecord.getFieldByName(5, crFormBankDRAmx, 1), 0)
                                            _totalGrossAmount = IIf(debitCreditRecord.getFieldByName(5, TOTAL_GROSS_QUANTITY, 1) <> EMPTY_STRING, debitCreditRecord.getFieldByName(5, TOTAL_GROSS_QUANTITY, 1), 0)
                                        Catch ex As Exception
                                            _totalCreditAmount = 0
                                            _totalDebitAmount = 0
                                            _totalGrossAmount = 0
                                            Logger.WriteLog("frmListBankTransactions : Totals could not be read : " & ex.Message)
                                        End Try

                                    End If

                                    ' The record goes to the grid whether or not the totals could
                                    ' be read.
                                    grdList.SetMessageForOrderBook(record, MarketStatus, _currentMarketId)
                                End If
                                ' Both first-row variants end by recomputing the totals through
                                ' CalculateTotalAmount.
                                CalculateTotalAmount(Nothing)

                            ElseIf grdList.GetItemCount = 1 AndAlso (grdList.GetItemAt(0, 0) Is Nothing OrElse grdList.GetItemAt(0, 0).Length = 0) Then

                                ' Second case: the grid holds a single row whose first cell is
                                ' empty or Nothing. The plain data row is set first, then sent
                                ' again with the appended debit record, built as in the first
                                ' case.
                                record = New RecordSplitter.RecordHelper(itemData)
                                ' A cancellation confirmation whose record 5 starts with a blank
                                ' field is dropped here. Exit Sub also skips the delayed-response
                                ' check and the exit log.
                                If currentLevel = ORDER_CANCELLATION_CONFIRMATION AndAlso record.getField(5, 0).Trim.Length = 0 Then
                                    Logger.WriteLog("frmListBankTransactions : Empty record received as Orderbook response that too with Cancellation level confirmation. Not added.")
                                    Exit Sub
                                End If
                                grdList.SetMessageForOrderBook(record, MarketStatus, _currentMarketId)

                                record = New RecordSplitter.RecordHelper(itemData & RS & emptyRecord(record))
                                record.setField(0, 2, 2) 'This indicates that its debit record
                                record.setField(0, 4, 1) 'This indicates that record is a new record

                                record.setField(6, _debitSideToModifiedValueIndex, record.getField(5, _debitSideToModifiedValueIndex))
                                record.setField(6, _debitSideFromModifiedValueIndex, record.getField(5, _debitSideFromModifiedValueIndex))
                                record.setField(6, _grossQuantityIndex, record.getField(5, _grossQuantityIndex))

                                grdList.SetMessageForOrderBook(record, MarketStatus, _currentMarketId)
                                RefreshFooter()
                                CalculateTotalAmount(Nothing)
                                Logger.WriteLog("frmListBankTransactions : transfermaster or order confirmation response received in single liner orderbook grid. Record added. Grid size = " & grdList.GetItemCount())
                            Else

                                ' Third case: the grid has rows. A non-empty status in record 5
                                ' keeps and refreshes the matched row, or inserts the record. An
                                ' empty status removes a matched row.
                                orderCanceled = record.getField(5, _orderStatusIndex)

                                Try
                                    index = 0
                                    ' Candidate rows come from FindTextMatchsInRange on key. Each
                                    ' candidate is confirmed by comparing its exchange-code,
                                    ' segment and instrument-name cells with record 5, trimmed and
                                    ' upper-cased. When several rows match, index and
                                    ' isAddNewRecord end with the values from the last match.
                                    Dim itemCollection = grdList.FindTextMatchsInRange(key, 0, _symbolIndex, False)
                                    Dim orderNumber, transactionNumber As String
                                    Dim marketId As String
                                    For itemPos As Integer = 0 To itemCollection.Length - 1
                                        orderNumber = grdList.GetItemAt(itemCollection(itemPos), _exchangeCodeIndex)
                                        transactionNumber = grdList.GetItemAt(itemCollection(itemPos), _segmentIndex)
                                        marketId = grdList.GetItemAt(itemCollection(itemPos), _instrumentNameIndex)

                                        If orderNumber.Trim.ToUpper = record.records(5)(_exchangeCodeIndex).ToString.Trim.ToUpper AndAlso transactionNumber.Trim.ToUpper = record.records(5)(_segmentIndex).ToString.Trim.ToUpper AndAlso marketId.Trim.ToUpper = record.records(5)(_instrumentNameIndex).ToString.Trim.ToUpper Then
                                            index = itemCollection(itemPos)
                                            ' isAddNewRecord True here means the matched row stays
                                            ' and is updated in place. With IsClearQtyAndNet and a
                                            ' non-empty status, the row is instead removed and the
                                            ' record is inserted afresh further down. A match at
                                            ' row 0 is never removed this way.
                                            If orderCanceled.Length > 0 AndAlso index > 0 Then
                                                If IsClearQtyAndNet Then
                                                    grdList.DecrementRecordCount()
                                                    grdList.RemoveObjectAt(index)
                                                    ' Removing a row shifts the later rows up by one, so
                                                    ' candidate indexes above the removed one are
                                                    ' decremented to keep pointing at the same rows.
                                                    ' Example: candidates 2, 5 and 7 with a match at 5
                                                    ' become 2, 5 and 6.
                                                    For laterPos As Integer = itemPos + 1 To itemCollection.Length - 1
                                                        If itemCollection(laterPos) > index Then itemCollection(laterPos) -= 1
                                                    Next
                                                    isAddNewRecord = False
                                                Else
                                                    isAddNewRecord = True
                                                End If
                                            Else
                                                isAddNewRecord = True
                                            End If
                                        Else
                                            ' index here still holds the previous match, or 0 if
                                            ' nothing has matched yet.
                                            Logger.WriteLog("FRM OB Item At Pos : " & index & " =" & orderCanceled)
                                        End If
                                    Next
                                    If orderCanceled.Length > 0 Then
                                        If isAddNewRecord Then
                                            ' If no rows are left, the record goes to
                                            ' SetMessageForOrderBook and the totals are
                                            ' recomputed. The method then ends without the
                                            ' delayed-response check.
                                            If grdList.GetItemCount = 0 Then
                                                grdList.SetMessageForOrderBook(record, MarketStatus, _currentMarketId)
                                                CalculateTotalAmount(Nothing)
                                                Exit Sub
                                            End If
                                            ' Layout and painting are suspended around the
                                            ' in-place update, which overwrites the row at index
                                            ' with the whole record. Exceptions from the update
                                            ' are swallowed so that EndUpdate and ResumeLayout
                                            ' still run.
                                            grdList.stopFlicker = True
                                            grdList.SuspendLayout()
                                            grdList.BeginUpdate()
                                            Try
                                                grdList.SetModifiedValueToRecord(record, index)
                                                grdList.RefreshRow(index)
                                                If IsClearQtyAndNet AndAlso grdList.GetItemCount > 0 Then
                                                    grdList.CheckSetNRemoveFocusNSelection(index, grdList.SelectedIndices)
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            grdList.EndUpdate()
                                            grdList.ResumeLayout(True)
                                        Else
                                            Logger.WriteLog("FRM OB new Item At Pos : " & index & " =" & orderCanceled & " Grid size = " & grdList.GetItemCount())
                                            grdList.SuspendLayout()
                                            grdList.BeginUpdate()
                                            Try
                                                ' Reached when nothing matched or the match was
                                                ' removed above: record 5 becomes a new row and
                                                ' index is reset to 0. With IsClearQtyAndNet the
                                                ' selection goes to row 0, or is re-placed there if
                                                ' something was selected. Otherwise the selection
                                                ' moves one row down from its current position.
                                                grdList.insertItem(record, 5, Nothing)
                                                index = 0
                                                If IsClearQtyAndNet Then
                                                    If grdList.SelectedIndices.Count > 0 Then
                                                        grdList.CheckSetNRemoveFocusNSelectionAnyWhere(index, grdList.SelectedIndices)
                                                    Else
                                                        grdList.SetFocusNSelection(0, True)
                                                    End If
                                                Else
                                                    grdList.CheckSetNRemoveFocusNSelectionAnyWhere(grdList.SelectedIndex + 1, grdList.SelectedIndices)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("FRM insert Item Exception : " & ex.Message)
                                                Logger.WriteLog("FRM insert Item Exception : " & ex.StackTrace)
                                            End Try
                                            grdList.EndUpdate()
                                            grdList.ResumeLayout(True)
                                        End If
                                    Else
                                        ' Status empty: a matched row is removed and the selection
                                        ' re-placed. If the grid has no rows, it is only
                                        ' repainted.
                                        If isAddNewRecord Then
                                            If grdList.GetItemCount > 0 Then
                                                Try
                                                    grdList.DecrementRecordCount()
                                                    grdList.RemoveObjectAt(index)
                                                    ' Selection after removal works like this. An
                                                    ' emptied grid hands off to SelectSearchOnEmptyData.
                                                    ' With IsClearQtyAndNet, row 0 is selected.
                                                    ' Otherwise the selection stays when the removed row
                                                    ' lay below it, and moves up one when the removed
                                                    ' row lay at or above it. Example: selection 4 and
                                                    ' removed row 2 give selection 3.
                                                    If grdList.GetItemCount = 0 Then
                                                        SelectSearchOnEmptyData()
                                                    Else
                                                        If IsClearQtyAndNet Then
                                                            grdList.SetFocusNSelection(0, True)
                                                        Else
                                                            If index > grdList.SelectedIndex Then
                                                                grdList.CheckSetNRemoveFocusNSelectionAnyWhere(grdList.SelectedIndex, grdList.SelectedIndices)
                                                            Else
                                                                grdList.CheckSetNRemoveFocusNSelectionAnyWhere(grdList.SelectedIndex - 1, grdList.SelectedIndices)
                                                            End If
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                    Logger.WriteLog("FRM remove Item Exception : " & ex.Message)
                                                    Logger.WriteLog("FRM remove Item Exception : " & ex.StackTrace)
                                                End Try
                                                grdList.EndUpdate()
                                                grdList.ResumeLayout(True)
                                            Else
                                                grdList.Refresh()
                                            End If
                                        Else
                                            ' No row matched and the status is empty, so nothing
                                            ' changes. The log reports key as the expected value.
                                            Logger.WriteLog("frmListBankTransactions: New record does not have correct Market value, Expected =" & key)
                                        End If
                                    End If
                                Catch ex As Exception
                                    Logger.WriteLog("FRM refresh Item Exception : " & ex.Message)
                                    Logger.WriteLog("FRM refresh Item Exception : " & ex.StackTrace)
                                End Try
                            End If
                        End If
                    End If

                    ' Runs after every raw response that did not leave early. It replays a parked
                    ' trade confirmation whose key, built in the same four-part layout used when
                    ' parking, matches this response's data row. The entry is removed after the
                    ' replay whether or not the replay found its row. Because the replay skips Add
                    ' while the key is still present, each parked entry is replayed at most once.
                    If delayedBondFinder IsNot Nothing AndAlso delayedBondFinder.Count > 0 Then
                        Dim delayResponseOrder As New StringBuilder()
                        delayResponseOrder.Append(key.Trim)
                        delayResponseOrder.Append(FS)
                        delayResponseOrder.Append(ExchangeMaster.GetExchangeId(record.getField(5, _exchangeCodeIndex)))
                        delayResponseOrder.Append(FS)
                        delayResponseOrder.Append(ExchangeMaster.GetMarketId(record.getField(5, _marketIndex)))
                        delayResponseOrder.Append(FS)
                        delayResponseOrder.Append(record.getField(5, _stockcodeIndex))
                        If delayedBondFinder.ContainsKey(delayResponseOrder.ToString) Then
                            Logger.WriteLog("FRM : Delayed response matching with the OB record and is trying to process it =" & delayResponseOrder.ToString)
                            RefreshGrid(EMPTY_STRING, key, EMPTY_STRING, delayedBondFinder(delayResponseOrder.ToString))
                            delayedBondFinder.Remove(delayResponseOrder.ToString)
                        End If
                    End If
                Else
                    Try

                        ' Here record 0 carries everything: field 1 is the message type and field
                        ' 30 the status. Whether the status is empty decides whether any change
                        ' happens.
                        orderCanceled = OrderObject.getField(0, 30)
                        Dim orderNumber, transactionNumber, exchangeCode As String

                        orderNumber = EMPTY_STRING
                        transactionNumber = EMPTY_STRING
                        exchangeCode = EMPTY_STRING

                        ' The three identity values come from positions that depend on the message
                        ' type. TRADE_CONFIRMATION uses _headerPositionsNew,
                        ' ORDER_PRICE_CONFIRMATION uses _headerPositions, and ON_STOP_NOTIFICATION
                        ' uses fixed fields 3 and 4 plus one _headerPositionsNew position. Any
                        ' other type leaves all three empty, so only rows whose three cells are
                        ' blank after Trim can match.
                        If OrderObject.getField(0, 1) = TRADE_CONFIRMATION Then
                            orderNumber = OrderObject.getField(0, _headerPositionsNew(FieldHashLiteral.TRANSACTION_STATUS)).ToString.Trim.ToUpper
                            transactionNumber = OrderObject.getField(0, _headerPositionsNew(FieldHashLiteral.DEBIT_AMOUNT)).ToString.Trim.ToUpper
                            exchangeCode = OrderObject.getField(0, _headerPositionsNew(FieldHashLiteral.TRANSACTION_NUMBER)).ToString.Trim.ToUpper
                        ElseIf OrderObject.getField(0, 1) = ON_STOP_NOTIFICATION Then
                            orderNumber = OrderObject.getField(0, 3).ToString.Trim.ToUpper
                            transactionNumber = OrderObject.getField(0, 4).ToString.Trim.ToUpper
                            exchangeCode = OrderObject.getField(0, _headerPositionsNew(FieldHashLiteral.TRANSACTION_NUMBER)).ToString.Trim.ToUpper
                        ElseIf OrderObject.getField(0, 1) = ORDER_PRICE_CONFIRMATION Then
                            orderNumber = OrderObject.getField(0, _headerPositions(FieldHashLiteral.TRANSACTION_STATUS)).ToString.Trim.ToUpper
                            transactionNumber = OrderObject.getField(0, _headerPositions(FieldHashLiteral.DEBIT_AMOUNT)).ToString.Trim.ToUpper
                            exchangeCode = OrderObject.getField(0, _headerPositions(FieldHashLiteral.TRANSACTION_NUMBER)).ToString.Trim.ToUpper
                        End If

                        ' Same candidate search as the raw path. orderNumber is compared with the
                        ' exchange-code cell, transactionNumber with the segment cell, and
                        ' exchangeCode with the instrument-name cell. The locals debitAmount,
                        ' transactionStatus and transactionNumber1 hold those three cells, and the
                        ' last match sets index.
                        Dim itemCollection = grdList.FindTextMatchsInRange(key, 0, _symbolIndex, False)
                        Dim transactionStatus, debitAmount, transactionNumber1 As String
                        For itemPos As Integer = 0 To itemCollection.Length - 1
                            debitAmount = grdList.GetItemAt(itemCollection(itemPos), _exchangeCodeIndex).Trim.ToUpper
                            transactionStatus = grdList.GetItemAt(itemCollection(itemPos), _segmentIndex).Trim.ToUpper
                            transactionNumber1 = grdList.GetItemAt(itemCollection(itemPos), _instrumentNameIndex).Trim.ToUpper
                            If orderNumber = debitAmount AndAlso transactionNumber = transactionStatus AndAlso exchangeCode = transactionNumber1 Then
                                isAddNewRecord = True
                                index = itemCollection(itemPos)
                            End If
                        Next

                        ' An empty status ignores the notification entirely. With a status, a
                        ' matched row is updated according to the message type, and an unmatched
                        ' trade confirmation is parked.
                        If orderCanceled.Length > 0 Then
                            If isAddNewRecord Then
                                If grdList.GetItemCount > 0 Then
                                    If OrderObject.getField(0, 1) = TRADE_CONFIRMATION Then
                                        Dim ModifiedGrossValue As String
                                        Dim exchangeCodeString As String
                                        Dim transactionNumberString As String
                                        Dim orderNumberString As String
                                        ModifiedGrossValue = EMPTY_STRING
                                        ' ModifiedGrossValue starts as the current gross total in
                                        ' text form. transactionNumberString holds the trade's
                                        ' GROSS_AMOUNT field.
                                        ModifiedGrossValue = _totalGrossAmount
                                        transactionNumberString = OrderObject.getField(0, _headerPositionsNew(FieldHashLiteral.GROSS_AMOUNT))

                                        ' Trade handling needs the from-modified column; without
                                        ' it, only the labels further down are rewritten.
                                        ' debitAmount holds the row's from-modified cell,
                                        ' exchangeCodeString its to-modified cell, and
                                        ' orderNumberString the trade's TRADED_QUANTITY.
                                        If _debitSideFromModifiedValueIndex > -1 Then
                                            debitAmount = grdList.GetItemAt(index, _debitSideFromModifiedValueIndex)
                                            exchangeCodeString = grdList.GetItemAt(index, _debitSideToModifiedValueIndex)
                                            orderNumberString = OrderObject.getField(0, _headerPositionsNew(FieldHashLiteral.TRADED_QUANTITY))

                                            'When Debit Amount is greater than Order Quantity then netQty will decrement
                                            If CInt(debitAmount) - CInt(orderNumberString) > 0 Then

                                                ' Partial fill: the remainder is written back into
                                                ' the from-modified cell and the status into column
                                                ' 0. The debit total then falls by the traded
                                                ' quantity, floored at 0. Example: a cell of 500
                                                ' with 200 traded writes 300, and a debit total of
                                                ' 150 with 200 traded becomes 0.
                                                grdList.SuspendLayout()
                                                grdList.BeginUpdate()
                                                Try

                                                    grdList.SetModifiedValueToRecord((CInt(debitAmount) - CInt(orderNumberString)), index, _debitSideFromModifiedValueIndex, False, True)
                                                    grdList.SetModifiedValueToRecord(orderCanceled, index, 0, False, True)

                                                    Dim debitTotal As String = _totalDebitAmount
                                                    If debitTotal.Trim.Length > 0 AndAlso IsNumeric(debitTotal) Then
                                                        debitTotal = CInt(debitTotal) - CInt(orderNumberString)
                                                        If debitTotal > 0 Then
                                                            _totalDebitAmount = debitTotal
                                                        Else
                                                            _totalDebitAmount = 0
                                                        End If
                                                    End If

                                                    ' The gross total falls by the trade's gross amount.
                                                    ' A negative result floors the total at 0.
                                                    ' Example: 1000 minus 300 gives 700, and 200 minus
                                                    ' 300 gives 0.
                                                    If ModifiedGrossValue.Trim.Length > 0 AndAlso IsNumeric(ModifiedGrossValue) AndAlso transactionNumberString.Trim.Length > 0 AndAlso IsNumeric(transactionNumberString) Then
                                                        ModifiedGrossValue = CInt(ModifiedGrossValue) - CInt(transactionNumberString)
                                                        If ModifiedGrossValue > 0 Then
                                                            _totalGrossAmount = ModifiedGrossValue
                                                        ElseIf ModifiedGrossValue < 0 Then
                                                            _totalGrossAmount = 0
                                                        Else
                                                            _totalGrossAmount = 0
                                                        End If
                                                    End If
                                                    grdList.RefreshRow(index)
                                                Catch ex As Exception
                                                    Logger.WriteLog("FRM update Item Exception : " & ex.Message)
                                                    Logger.WriteLog("FRM update Item Exception : " & ex.StackTrace)
                                                End Try
                                                grdList.ResumeLayout()

                                                grdList.EndUpdate()
                                            Else
                                                ' Full fill, when the traded quantity reaches or
                                                ' exceeds the from-modified value. Example: a cell
                                                ' of 500 with 500 traded gives 0, which is not above
                                                ' 0, so the row goes. The debit total falls by the
                                                ' traded quantity and the credit total by the row's
                                                ' to-modified value, each floored at 0. Because the
                                                ' row is removed before the totals change, a failed
                                                ' conversion leaves the row gone and the later
                                                ' totals unadjusted.
                                                grdList.SuspendLayout()
                                                grdList.BeginUpdate()

                                                Try
                                                    grdList.DecrementRecordCount()
                                                    grdList.RemoveObjectAt(index)
                                                    Dim debitTotal As String = _totalDebitAmount
                                                    If debitTotal.Trim.Length > 0 AndAlso IsNumeric(debitTotal) Then
                                                        debitTotal = CInt(debitTotal) - CInt(orderNumberString)
                                                        If debitTotal > 0 Then
                                                            _totalDebitAmount = debitTotal
                                                        Else
                                                            _totalDebitAmount = 0
                                                        End If
                                                    End If

                                                    Dim creditTotal As String = _totalCreditAmount
                                                    If creditTotal.Trim.Length > 0 AndAlso IsNumeric(creditTotal) Then
                                                        ' creditTotal and exchangeCodeString are both
                                                        ' strings, so the subtraction and the comparison
                                                        ' with 0 rely on late-bound numeric conversion.
                                                        creditTotal = creditTotal - exchangeCodeString
                                                        If creditTotal > 0 Then
                                                            _totalCreditAmount = creditTotal
                                                        Else
                                                            _totalCreditAmount = 0
                                                        End If
                                                    End If

                                                    ' On removal a negative result floors at 0, as in
                                                    ' the update branch above.
                                                    If ModifiedGrossValue.Trim.Length > 0 AndAlso IsNumeric(ModifiedGrossValue) AndAlso transactionNumberString.Trim.Length > 0 AndAlso IsNumeric(transactionNumberString) Then
                                                        ModifiedGrossValue = CInt(ModifiedGrossValue) - CInt(transactionNumberString)
                                                        If ModifiedGrossValue > 0 Then
                                                            _totalGrossAmount = ModifiedGrossValue
                                                        Else
                                                            _totalGrossAmount = 0
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                    Logger.WriteLog("FRM update Item else Exception : " & ex.Message)
                                                    Logger.WriteLog("FRM update Item else Exception : " & ex.StackTrace)
                                                End Try
                                                grdList.ResumeLayout()
                                                grdList.EndUpdate()
                                                ' The selection is re-placed as in the raw removal
                                                ' path. The difference is that an emptied grid keeps
                                                ' no selection and SelectSearchOnEmptyData is not
                                                ' called.
                                                If IsClearQtyAndNet Then
                                                    If grdList.GetItemCount > 0 Then
                                                        grdList.SetFocusNSelection(0, True)
                                                    End If
                                                Else
                                                    If index > grdList.SelectedIndex Then
                                                        grdList.CheckSetNRemoveFocusNSelectionAnyWhere(grdList.SelectedIndex, grdList.SelectedIndices)
                                                    Else
                                                        grdList.CheckSetNRemoveFocusNSelectionAnyWhere(grdList.SelectedIndex - 1, grdList.SelectedIndices)
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' After a trade confirmation on a non-empty grid, the
                                        ' record count and all three totals are redrawn. The
                                        ' credit total goes to lblNetQuantity, the debit total to
                                        ' lblGrossAmount and the gross total to lblGrossQuantity.
                                        sbarTotal.Text = LBL_RECORD_COUNT & grdList.GetItemCount
                                        lblNetQuantity.Text = LBL_NET_QUANTITY & _totalCreditAmount.ToString
                                        lblGrossAmount.Text = LBL_GROSS_AMOUNT & _totalDebitAmount.ToString
                                        lblGrossQuantity.Text = LBL_GROSS_QUANTITY & _totalGrossAmount.ToString

                                    ElseIf OrderObject.getField(0, 1) = ON_STOP_NOTIFICATION Then ' Condition for Stop Conf

                                        ' Stop notification: fixed texts go into the OCO and
                                        ' stop-limit columns, and field 30 goes into the status
                                        ' column. The OCO quantity from field 10 goes into the
                                        ' quantity column only when field 26 holds the OCO order
                                        ' type. Totals are untouched.
                                        If _modifiedValueOCOIndex > -1 Then grdList.SetModifiedValueToRecord(CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER, index, _modifiedValueOCOIndex, False, True)
                                        If _stopLimitPriceIndex > -1 Then grdList.SetModifiedValueToRecord(NOTES, index, _stopLimitPriceIndex, False, True)
                                        If OrderObject.getField(0, 26) = Constants.General.ORDER_TYPE_OCO_VALUE Then grdList.SetModifiedValueToRecord(OrderObject.getField(0, 10), index, _modifiedValueQuantityIndex, False, True)
                                        If _orderStatusIndex > -1 Then grdList.SetModifiedValueToRecord(OrderObject.getField(0, 30), index, _orderStatusIndex, False, True)
                                        grdList.RefreshRow(index)
                                    ElseIf OrderObject.getField(0, 1) = ORDER_PRICE_CONFIRMATION Then
                                        ' Price confirmation: the status, quantity and gross
                                        ' values are looked up by header name in _headerPositions.
                                        ' The row's old gross cell is read before it is
                                        ' overwritten, because the total adjustment below needs
                                        ' it.
                                        If _orderStatusIndex > -1 Then grdList.SetModifiedValueToRecord(OrderObject.getField(0, _headerPositions(POSITION_7.ToUpper)), index, _orderStatusIndex, False, True)
                                        If _modifiedValueQuantityIndex > -1 Then grdList.SetModifiedValueToRecord(OrderObject.getField(0, _headerPositions(POSITION_4.ToUpper)), index, _modifiedValueQuantityIndex, False, True)
                                        Dim previousGross As String = EMPTY_STRING
                                        If _grossQuantityIndex > -1 Then previousGross = grdList.GetItemAt(index, _grossQuantityIndex)
                                        If _grossQuantityIndex > -1 Then grdList.SetModifiedValueToRecord(OrderObject.getField(0, _headerPositions(TOTAL_GROSS_QUANTITY.ToUpper)), index, _grossQuantityIndex, False, True)

                                        grdList.RefreshRow(index)
                                        ' The row's previous gross value is taken off the running
                                        ' total and the confirmation's gross value is added, so a
                                        ' later confirmation for the same row replaces its share.
                                        If previousGross IsNot Nothing AndAlso previousGross.Trim.Length > 0 AndAlso IsNumeric(previousGross) Then _totalGrossAmount = _totalGrossAmount - CDec(previousGross)
                                        ' Example: a total of 1000, an old cell of 300 and a new
                                        ' value of 450 give 1000 minus 300 plus 450, which is
                                        ' 1150. A blank or non-numeric old cell subtracts nothing.
                                        _totalGrossAmount = _totalGrossAmount + OrderObject.getField(0, _headerPositions(TOTAL_GROSS_QUANTITY.ToUpper))
                                        lblGrossQuantity.Text = LBL_GROSS_QUANTITY & _totalGrossAmount.ToString
                                    End If
                                End If
                            Else
                                ' With no matching row, only a trade confirmation is kept. Its key
                                ' is built from key, the exchange id of orderNumber, the market id
                                ' derived from the segment id of transactionNumber and from
                                ' exchangeCode, and field 5. The raw path builds its lookup key in
                                ' this same layout, and all other message types are dropped.
                                If OrderObject.getField(0, 1) = TRADE_CONFIRMATION Then
                                    Dim uniqueMarketId As New StringBuilder()
                                    uniqueMarketId.Append(key.Trim)
                                    uniqueMarketId.Append(FS)
                                    uniqueMarketId.Append(ExchangeMaster.GetExchangeId(orderNumber))
                                    uniqueMarketId.Append(FS)
                                    uniqueMarketId.Append(ExchangeMaster.GetMarketIDBasedOnSegmentNInstrumentName(ExchangeMaster.GetSegmentId(transactionNumber), exchangeCode))
                                    uniqueMarketId.Append(FS)
                                    uniqueMarketId.Append(OrderObject.getField(0, 5))
                                    Logger.WriteLog("frmListBankTransactions : Refurbished Delayed response =" & uniqueMarketId.ToString)
                                    ' While one confirmation with a given key is parked, a second
                                    ' with the same key is not stored.
                                    If Not delayedBondFinder.ContainsKey(uniqueMarketId.ToString) Then
                                        Logger.WriteLog("frmListBankTransactions : Delayed response is stored in Waiting queue")
                                        delayedBondFinder.Add(uniqueMarketId.ToString, OrderObject)
                                    End If
                                End If
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                End If

            End SyncLock

            ' Skipped when an exception reaches the outer Catch or when an Exit Sub path is taken.
            Logger.WriteLog("frmListBankTransactions : RefreshGrid - Exit" & key.ToString)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the text of a blank record by appending EMPTY_STRING followed by GS once for each
    ''' field counted in header field 3. Example: a count of 3 gives three such pairs, and a count
    ''' of 0 or less gives an empty string. Callers append the result after RS, giving the new
    ''' record 6 a field for each counted field before the setField calls.
    ''' </summary>
    Private Function emptyRecord(ByVal record As RecordSplitter.RecordHelper) As String

        Dim resultRecord As New StringBuilder
        Dim fieldslength As Integer = record.getField(0, 3)
        For counter As Integer = 0 To fieldslength - 1 Step 1
            resultRecord.Append(EMPTY_STRING)
            resultRecord.Append(GS)

        Next

        Return resultRecord.ToString

    End Function

#End Region

End Class
