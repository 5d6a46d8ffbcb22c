' Applies one order-execution message to the lvItems summary list, which holds a main row
' collection and a second collection reached through its ...New methods. Raw message text is
' parsed into records, with record 5 carrying the order row: it loads an empty list, rewrites the
' row that matches on symbol, user, terminal and order-book ID, or removes that row and inserts
' the merged record. A pre-split record instead patches cells of the matching row for trade,
' on-stop and order-price messages. Form state such as lTotalOrderNewQty, lblTotalOrder,
' gbGroupDigits and the l_ column indexes is shared with other code.
#Region "Imports"

Imports FasTradeListview
Imports GUI
Imports Infrastructure
#End Region

Partial Public Class frmOrderExecutionSummary
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' EText is read only when oSplitRecord is Nothing; once a pre-split record is passed, both
    ''' EText and sOriginalCommand are ignored. msSymbol is the text searched in the l_Symbol
    ''' column. sOriginalCommand is only compared with the cancellation-confirmation constant.
    ''' </summary>
    Private Sub UpdateOrderExecution(ByVal EText As String, ByVal msSymbol As String, Optional ByVal sOriginalCommand As String = "", Optional ByVal oSplitRecord As RecordSplitter.RecordHelper = Nothing)
        ' Records whether ItemsChanged is currently detached. The Finally block re-attaches it
        ' only while this is True, so an early Return, Exit Sub or exception still restores the
        ' handler, and the normal path clears it so the handler is not added twice.
        Dim bItemsChangedDetached As Boolean = False
        Try
            ' Callers that also lock lvItems wait until the whole read, remove and insert sequence
            ' has finished, so they never see row indices shift halfway through an update.
            SyncLock lvItems
                Dim lvi As System.Windows.Forms.ListViewItem = Nothing
                Dim sOrderNo As String
                Dim iRowHandle As Short
                ' The flags take their meaning from how they are set below. bIsRecordFoundInNew is
                ' set when the symbol matched only in the New collection. bIsInsertNewRecord marks
                ' a matched main row that is rewritten in place, and in the split-record path it
                ' simply means a main row matched. bIsUpdateInNew does the same for the New
                ' collection.
                Dim bIsInsertNewRecord As Boolean
                Dim bIsRecordFoundInNew As Boolean
                Dim bIsUpdateInNew As Boolean

                bIsInsertNewRecord = False
                bIsRecordFoundInNew = False
                bIsUpdateInNew = False

                ' While the list is filtered, lvItems_ItemsChanged is detached for the whole
                ' update. It is re-attached when the update ends, however it ends.
                If lvItems.Filtered Then
                    ' A new delegate for the same method on the same form instance compares equal
                    ' to one added earlier, so RemoveHandler can detach it without keeping the
                    ' original delegate object.
                    RemoveHandler lvItems.ItemsChanged, New EventHandler(Of ItemsChangedEventArgs)(AddressOf lvItems_ItemsChanged)
                    bItemsChangedDetached = True
                End If
                ' Splits the method in two. The text path can load, replace or re-insert whole
                ' rows. The split-record path only overwrites individual cells of an existing row.
                If oSplitRecord Is Nothing Then
                    ' Messages whose header field (0, 0) equals 1, or that parse into fewer than
                    ' five records, match none of the branches below, so only the filtered refresh
                    ' at the end of the method runs for them.
                    Dim _RecordsMD As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(EText)
                    If _RecordsMD.getField(0, 0) <> 1 _
                    AndAlso _RecordsMD.numberOfRecords() >= 5 _
                    Then
                        ' First load: both collections are empty, and the message is anything
                        ' other than a cancellation confirmation.
                        If lvItems.GetItemCount() = 0 _
                        AndAlso lvItems.GetItemCountNew() = 0 _
                        AndAlso sOriginalCommand <> Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION _
                        Then

                            '20240301 保存最原始Qty 留作加Qty用
                            If _RecordsMD.records.Length() > 5 _
                            Then
                                Try
                                    ' Keeps only the text from the last fn.RecordHeader onward and
                                    ' wraps it in a fresh header and trailer. If EText contains no
                                    ' header, LastIndexOf returns -1 and Substring throws. The
                                    ' empty Catch then leaves both total quantities unchanged, and
                                    ' the message still loads.
                                    Dim _RecordsMDF As String = fn.RecordHeader + EText.Substring(EText.LastIndexOf(fn.RecordHeader), EText.Length() - EText.LastIndexOf(fn.RecordHeader)) + fn.RecordTrailer
                                    Dim lastRecordsMD As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(_RecordsMDF)
                                    ' The reparsed tail replaces the full message's record 1 with
                                    ' its own. Record 5 is then filled from the tail's record 2,
                                    ' so the quantity read next comes from that record.
                                    lastRecordsMD.records(1) = _RecordsMD.getRecord(1)
                                    lastRecordsMD.records(5) = lastRecordsMD.records(2)
                                    ' IIf evaluates both arguments, so the quantity field is read
                                    ' twice. A blank value gives 0. This figure is the base that
                                    ' trade-confirmation fills later add to.
                                    lTotalOrderNewQty = IIf(lastRecordsMD.getFieldByName(5, fn.QuantityFieldName, 1) <> fn.BlankText, lastRecordsMD.getFieldByName(5, fn.QuantityFieldName, 1), 0)
                                    lTotalOrderOrigQty = lTotalOrderNewQty
                                Catch ex As Exception

                                End Try
                            End If
                            ' SetMessage receives the whole parsed message, not only record 5,
                            ' because the list is empty and this is its initial content.
                            lvItems.SetMessage(_RecordsMD)
                        ElseIf lvItems.GetItemCount() = 0 _
                        AndAlso lvItems.GetItemCountNew() = 0 _
                        AndAlso (lvItems.GetItemAt(0, 0) Is Nothing _
                        OrElse lvItems.GetItemAt(0, 0).Length = 0) _
                        Then
                            ' Reached only when both collections are empty and the message is a
                            ' cancellation confirmation, because every other message on an empty
                            ' list takes the first branch. Cell (0, 0) must also be missing or
                            ' empty.
                            _RecordsMD = New RecordSplitter.RecordHelper(EText)
                            'Push on too many order in 1 millisecon will make this process triger twice, check the record again to make sure the order is definelly not exists.
                            '20221212
                            If sOriginalCommand = Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION _
                            AndAlso _RecordsMD.getField(5, 0).Trim.Length() = 0 _
                            Then
                                ' A cancellation whose record 5 has a blank first field has no
                                ' order to show. The method returns here, and the Finally block
                                ' still re-attaches ItemsChanged.
                                Logger.WriteLog(fn.MsgCancelWithoutOrder)
                                Return
                            End If
                            ' Rebuilds the message with one more record produced by
                            ' ReturnUpdateString from the parsed message. This gives the message a
                            ' record 6, which the following lines adjust before it is loaded.
                            _RecordsMD = New RecordSplitter.RecordHelper(EText & fn.RecordHeader & ReturnUpdateString(_RecordsMD))
                            _RecordsMD.setField(0, 2, 2)
                            _RecordsMD.setField(0, 4, 1)
                            ' Record 6 copies the executed and outstanding quantities from record
                            ' 5, so both records carry the same figures when SetMessage loads
                            ' them.
                            _RecordsMD.setField(6, l_ExecutedQty, _RecordsMD.getField(5, l_ExecutedQty))
                            _RecordsMD.setField(6, l_OutstandingQty, _RecordsMD.getField(5, l_OutstandingQty))
                            lvItems.SetMessage(_RecordsMD)
                            ' Runs only after the single cancelled order has been loaded into the
                            ' otherwise empty list, and the log line that follows records the
                            ' resulting row count.
                            CheckInsertDummyTotal()
                            Logger.WriteLog(fn.MsgFirstRecordInserted & lvItems.GetItemCount())
                        Else
                            ' The list already has rows. A blank order number does not stop
                            ' matching, but later it limits the update to the status and time
                            ' cells.
                            sOrderNo = _RecordsMD.getField(5, l_OrderNo)
                            Dim lTotalOrderIdxNo As Integer = lvItems.GetColumnIndex(fn.ColTotalOrder)
                            Dim lTotalOrderLCountIdxNo As Integer = lvItems.GetColumnIndex(fn.ColTotalOrderCount)
                            Dim lTotalOrderLNameIdxNo As Integer = lvItems.GetColumnIndex(fn.ColTotalOrderName)
                            Dim lTotalOrderLQuantityIdxNo As Integer = lvItems.GetColumnIndex(fn.ColTotalOrderQuantity)
                            Try
                                iRowHandle = 0
                                Dim idxs As Integer()
                                ' The main collection is searched first. The New collection is
                                ' searched only when no main row has this symbol, so a symbol
                                ' present in both collections is always handled in the main one.
                                idxs = lvItems.FindTextMatchsInRange(msSymbol, 0, l_Symbol, False)
                                If idxs.Length() = 0 Then
                                    idxs = lvItems.FindTextMatchsInRange(msSymbol, 0, l_Symbol, True)
                                    If idxs.Length() > 0 Then
                                        bIsRecordFoundInNew = True
                                    End If
                                End If

                                If Not bIsRecordFoundInNew Then
                                    For tempCounter As Integer = 0 To idxs.Length() - 1
                                        Dim sUserID As String = lvItems.GetItemAt(idxs(tempCounter), l_UserID)
                                        Dim sTerminalID As String = lvItems.GetItemAt(idxs(tempCounter), l_TerminalID)
                                        Dim sOBookID As String = lvItems.GetItemAt(idxs(tempCounter), l_OBookID)

                                        ' Record 5 is indexed with the list's own column positions
                                        ' (l_UserID and so on). IDs are compared trimmed and
                                        ' upper-cased, so "ab1 " matches "AB1".
                                        If sUserID.Trim().ToUpper = _RecordsMD.records(5)(l_UserID).ToString.Trim().ToUpper _
                                        AndAlso sTerminalID.Trim().ToUpper = _RecordsMD.records(5)(l_TerminalID).ToString.Trim().ToUpper _
                                        AndAlso sOBookID.Trim().ToUpper = _RecordsMD.records(5)(l_OBookID).ToString.Trim().ToUpper Then
                                            ' The loop does not exit on a match. If several rows
                                            ' match, the last one decides iRowHandle and the
                                            ' flags.
                                            iRowHandle = idxs(tempCounter)

                                            ' A matched row other than row 0 is removed here and
                                            ' re-inserted later as a new row. Row 0, or any match
                                            ' while the order number is blank, is kept and
                                            ' rewritten in place. For example, a match at row 3 is
                                            ' removed, but a match at row 0 is updated where it
                                            ' stands.
                                            If sOrderNo.Length > 0 AndAlso iRowHandle > 0 Then
                                                ' Called with False just before the row disappears.
                                                ' The True calls come after a row has been written
                                                ' or inserted.
                                                UpdateDummyTotal(iRowHandle, False)
                                                Try
                                                    Dim sExecQty As String = lvItems.GetItemAt(iRowHandle, l_ExecutedQty)
                                                    Dim sAvgPrice As String = lvItems.GetItemAt(iRowHandle, l_AvgPrice)
                                                    Dim sStatus As String = lvItems.GetItemAt(iRowHandle, l_Status)

                                                    ' Carries fills already shown in the row into record
                                                    ' 5, so the rewrite does not reset them. For
                                                    ' example, a row showing 300 executed at 10.10
                                                    ' overrides a message that shows 0 executed. CInt
                                                    ' throws on a blank or non-numeric cell, and the
                                                    ' Catch logs it, leaving record 5's own values in
                                                    ' place.
                                                    If CInt(sExecQty) > 0 _
                                                    Then
                                                        _RecordsMD.setField(5, l_ExecutedQty, sExecQty)
                                                        _RecordsMD.setField(5, l_AvgPrice, sAvgPrice)
                                                        _RecordsMD.setField(5, l_Status, sStatus)
                                                    End If
                                                Catch ex As System.Exception
                                                    Logger.WriteLog(fn.MsgReadRowError + ex.Message)
                                                End Try

                                                ' Removal shifts the rows below, so the remaining
                                                ' indices above the removed row are moved up by one.
                                                lvItems.RemoveObjectAt(iRowHandle)
                                                For k As Integer = tempCounter + 1 To idxs.Length() - 1
                                                    If idxs(k) > iRowHandle Then idxs(k) -= 1
                                                Next
                                                bIsInsertNewRecord = False
                                            Else
                                                ' True sends this row to the in-place rewrite below,
                                                ' which for row 0 is where the executed quantity,
                                                ' price and status are carried forward.
                                                bIsInsertNewRecord = True
                                            End If
                                        Else
                                            ' Logs a symbol match whose IDs differ. iRowHandle
                                            ' still holds 0 or an earlier match at this point.
                                            Logger.WriteLog(fn.MsgRowNotMatched & iRowHandle & fn.MsgOrderNo & sOrderNo)
                                        End If
                                    Next
                                ElseIf bIsRecordFoundInNew Then
                                    ' Mirrors the main-collection loop on the New collection,
                                    ' reading cells through GetItemAtNew. There is no
                                    ' UpdateDummyTotal call and no index adjustment.
                                    For tempCounter As Integer = 0 To idxs.Length() - 1
                                        Dim sUserID As String = lvItems.GetItemAtNew(idxs(tempCounter), l_UserID)
                                        Dim sTerminalID As String = lvItems.GetItemAtNew(idxs(tempCounter), l_TerminalID)
                                        Dim sOBookID As String = lvItems.GetItemAtNew(idxs(tempCounter), l_OBookID)

                                        If sUserID.Trim().ToUpper = _RecordsMD.records(5)(l_UserID).ToString.Trim().ToUpper _
                                        AndAlso sTerminalID.Trim().ToUpper = _RecordsMD.records(5)(l_TerminalID).ToString.Trim().ToUpper _
                                        AndAlso sOBookID.Trim().ToUpper = _RecordsMD.records(5)(l_OBookID).ToString.Trim().ToUpper Then
                                            iRowHandle = idxs(tempCounter)

                                            If sOrderNo.Length > 0 AndAlso iRowHandle > 0 Then
                                                Try
                                                    Dim sExecQty As String = lvItems.GetItemAtNew(iRowHandle, l_ExecutedQty)
                                                    Dim sAvgPrice As String = lvItems.GetItemAtNew(iRowHandle, l_AvgPrice)
                                                    Dim sStatus As String = lvItems.GetItemAtNew(iRowHandle, l_Status)

                                                    If CInt(sExecQty) > 0 _
                                                    Then
                                                        _RecordsMD.setField(5, l_ExecutedQty, sExecQty)
                                                        _RecordsMD.setField(5, l_AvgPrice, sAvgPrice)
                                                        _RecordsMD.setField(5, l_Status, sStatus)
                                                    End If
                                                Catch ex As Exception
                                                    Logger.WriteLog(fn.MsgReadRowError + ex.Message)
                                                End Try

                                                lvItems.RemoveObjectAt(iRowHandle)
                                                bIsUpdateInNew = False
                                            Else
                                                ' True routes this match to the in-place rewrite of
                                                ' the New row below.
                                                bIsUpdateInNew = True
                                            End If
                                        Else
                                            Logger.WriteLog(fn.MsgRowNotMatched & iRowHandle & fn.MsgOrderNo & sOrderNo)
                                        End If
                                    Next
                                End If

                                ' With an order number present, record 5 is written either over
                                ' the kept row or as a freshly inserted row.
                                If sOrderNo.Length > 0 Then
                                    If bIsInsertNewRecord Then
                                        ' If the main collection has emptied, the whole message is
                                        ' loaded and the method exits. This skips the filtered
                                        ' refresh at the end, but the Finally block still
                                        ' re-attaches ItemsChanged.
                                        If lvItems.GetItemCount() = 0 Then
                                            lvItems.SetMessage(_RecordsMD)
                                            Exit Sub
                                        End If

                                        ' UpdateDummyTotal runs after this block only when
                                        ' SetModifiedValueToRecord has completed, so a failed
                                        ' write leaves the totals untouched.
                                        Dim bIsRowWritten As Boolean = False
                                        lvItems.stopFlicker = True
                                        lvItems.SuspendLayout()
                                        lvItems.BeginUpdate()
                                        Try
                                            Try
                                                ' For row 0 the carry-forward in the loop was
                                                ' skipped, so the row's executed quantity, average
                                                ' price and status are merged into record 5 here,
                                                ' just before the whole record overwrites the row.
                                                Dim sExecQty As String = lvItems.GetItemAt(iRowHandle, l_ExecutedQty)
                                                Dim sAvgPrice As String = lvItems.GetItemAt(iRowHandle, l_AvgPrice)
                                                Dim sStatus As String = lvItems.GetItemAt(iRowHandle, l_Status)

                                                If CInt(sExecQty) > 0 _
                                                Then
                                                    _RecordsMD.setField(5, l_ExecutedQty, sExecQty)
                                                    _RecordsMD.setField(5, l_AvgPrice, sAvgPrice)
                                                    _RecordsMD.setField(5, l_Status, sStatus)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog(fn.MsgReadRowError + ex.Message)
                                            End Try
                                            lvItems.SetModifiedValueToRecord(_RecordsMD, iRowHandle)
                                            bIsRowWritten = True
                                            lvItems.RefreshRow(iRowHandle)
                                            If lvItems.GetItemCount() > 0 Then
                                                ' Selection is adjusted only while the main
                                                ' collection still has rows, and the current
                                                ' selected indices are passed along.
                                                lvItems.CheckSetNRemoveFocusNSelection(iRowHandle, lvItems.SelectedIndices())
                                            End If
                                        Catch ex As Exception
                                            Logger.WriteLog(ex.Message + ex.StackTrace)
                                        End Try
                                        ' Both inner exceptions are caught and logged, so
                                        ' EndUpdate and ResumeLayout always run and the list is
                                        ' never left suspended.
                                        lvItems.EndUpdate()
                                        lvItems.ResumeLayout(True)
                                        If bIsRowWritten Then UpdateDummyTotal(iRowHandle, True)
                                    ElseIf bIsUpdateInNew Then
                                        ' With the New collection empty, the whole message is
                                        ' loaded and the method exits, with the same effect on the
                                        ' handler as the main-collection case above.
                                        If lvItems.GetItemCountNew() = 0 _
                                        Then
                                            lvItems.SetMessage(_RecordsMD)
                                            Exit Sub
                                        End If

                                        lvItems.stopFlicker = True
                                        lvItems.SuspendLayout()
                                        lvItems.BeginUpdate()
                                        Try
                                            Try
                                                Dim sExecQty As String = lvItems.GetItemAtNew(iRowHandle, l_ExecutedQty)
                                                Dim sAvgPrice As String = lvItems.GetItemAtNew(iRowHandle, l_AvgPrice)
                                                Dim sStatus As String = lvItems.GetItemAtNew(iRowHandle, l_Status)

                                                If CInt(sExecQty) > 0 _
                                                Then
                                                    _RecordsMD.setField(5, l_ExecutedQty, sExecQty)
                                                    _RecordsMD.setField(5, l_AvgPrice, sAvgPrice)
                                                    _RecordsMD.setField(5, l_Status, sStatus)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog(fn.MsgReadRowError + ex.Message)
                                            End Try
                                            ' Whole-record overwrite of the New row. Unlike the
                                            ' main path, no refresh, selection or total update
                                            ' follows.
                                            lvItems.SetModifiedValueToRecordNew(_RecordsMD, iRowHandle)
                                        Catch ex As Exception
                                            Logger.WriteLog(fn.MsgUpdateNewError + ex.Message + ex.StackTrace)
                                        End Try
                                        lvItems.EndUpdate()
                                        lvItems.ResumeLayout(True)
                                    Else
                                        ' Reached when no row matched, or when the matching row
                                        ' was removed by the loop above. For example, a match at
                                        ' row 3 was removed there and comes back here as a new row
                                        ' built from record 5.
                                        Logger.WriteLog(fn.MsgInsertRow & iRowHandle & fn.MsgOrderNo & sOrderNo & fn.MsgItemCount & lvItems.GetItemCount())
                                        lvItems.SuspendLayout()
                                        lvItems.BeginUpdate()
                                        Try
                                            ' Only record 5 of the parsed message is inserted, as
                                            ' one row.
                                            lvItems.insertItem(_RecordsMD, 5, Nothing)
                                            ' The inserted row is treated as row 0 for the
                                            ' selection and total updates that follow.
                                            iRowHandle = 0

                                            ' When nothing is selected, row 0 receives focus and
                                            ' selection.
                                            If lvItems.SelectedIndices.Count > 0 Then
                                                lvItems.CheckSetNRemoveFocusNSelection(iRowHandle, lvItems.SelectedIndices)
                                            Else
                                                lvItems.SetFocusNSelection(0, True)
                                            End If
                                        Catch ex As System.Exception
                                            Logger.WriteLog(fn.MsgInsertError + ex.Message)
                                            Logger.WriteLog(fn.MsgInsertError + ex.StackTrace)
                                        End Try
                                        lvItems.EndUpdate()
                                        lvItems.ResumeLayout(True)
                                        ' Totals are updated only if the symbol can now be found
                                        ' in the main collection.
                                        If lvItems.FindTextMatchInRange(msSymbol, 0, l_Symbol, False) >= 0 Then
                                            UpdateDummyTotal(iRowHandle, True)
                                        End If
                                    End If
                                Else
                                    ' With a blank order number only the status becomes
                                    ' fn.StatusUpdated and the time cell takes record 5's time.
                                    ' Every other field of the message is discarded.
                                    If bIsInsertNewRecord Then
                                        If lvItems.GetItemCount() > 0 Then
                                            lvItems.SetModifiedValueToRecord(fn.StatusUpdated, iRowHandle, l_Status, False, True)
                                            UpdateDummyTotal(iRowHandle, True)
                                            If l_Time > -1 Then lvItems.SetModifiedValueToRecord(_RecordsMD.records(5)(l_Time).ToString, iRowHandle, l_Time, False, True)
                                            lvItems.RefreshRow(iRowHandle)
                                        Else
                                            ' No main rows are left to update, so the list is
                                            ' simply redrawn.
                                            lvItems.Refresh()
                                        End If
                                    ElseIf bIsUpdateInNew Then
                                        If lvItems.GetItemCountNew() > 0 Then
                                            ' Same status and time update on the New row, without
                                            ' UpdateDummyTotal or a row refresh.
                                            lvItems.SetModifiedValueToRecordNew(fn.StatusUpdated, iRowHandle, l_Status, False, True)
                                            If l_Time > -1 Then lvItems.SetModifiedValueToRecordNew(_RecordsMD.records(5)(l_Time).ToString, iRowHandle, l_Time, False, True)
                                        End If
                                    Else
                                        ' No row of either collection matched, so the message is
                                        ' only logged.
                                        Logger.WriteLog(fn.MsgSymbolNotFound & msSymbol)
                                    End If
                                End If
                            Catch ex As System.Exception
                                Logger.WriteLog(ex.Message + ex.StackTrace)
                            End Try
                        End If
                    End If
                Else
                    Dim insertNewRecord As Boolean = True
                    Dim bIsRecordFound As Boolean = False
                    Try
                        ' The order number always comes from field 30 of record 0, whatever the
                        ' message type. If it is blank, the split-record path changes nothing.
                        sOrderNo = oSplitRecord.getField(0, 30)
                        Dim sUserID As String = fn.BlankText
                        Dim sTerminalID As String = fn.BlankText
                        Dim sOBookID As String = fn.BlankText
                        ' Each message type keeps its IDs at different field positions. The
                        ' hashtables map a key name to a position. Any other message type leaves
                        ' all three IDs at fn.BlankText.
                        If oSplitRecord.getField(0, 1) = Constants.StockConstants.TRADE_CONFIRMATION _
                          Then
                            sUserID = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyUserID)).ToString.Trim.ToUpper
                            sTerminalID = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyTerminalID)).ToString.Trim.ToUpper
                            sOBookID = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyOrderBookID)).ToString.Trim.ToUpper
                        ElseIf oSplitRecord.getField(0, 1) = Constants.StockConstants.ON_STOP_NOTIFICATION _
                        Then
                            ' On-stop notifications take user and terminal from fixed positions 3
                            ' and 4, but the order-book ID from the trade-confirmation map.
                            sUserID = oSplitRecord.getField(0, 3).ToString.Trim.ToUpper
                            sTerminalID = oSplitRecord.getField(0, 4).ToString.Trim.ToUpper
                            sOBookID = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyOrderBookID)).ToString.Trim.ToUpper
                        ElseIf oSplitRecord.getField(0, 1) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION _
                        Then
                            sUserID = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyUserID)).ToString.Trim.ToUpper
                            sTerminalID = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyTerminalID)).ToString.Trim.ToUpper
                            sOBookID = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyOrderBookID)).ToString.Trim.ToUpper
                        End If
                        Dim idxs As Integer()
                        ' Only the main collection is searched here. The New collection is tried
                        ' further down, and only if no main row matched.
                        idxs = lvItems.FindTextMatchsInRange(msSymbol, 0, l_Symbol, False)
                        Dim lvUserID As String
                        Dim lvTerminalID As String
                        Dim lvOBookID As String

                        For i As Integer = 0 To idxs.Length() - 1
                            lvUserID = lvItems.GetItemAt(idxs(i), l_UserID).Trim.ToUpper
                            lvTerminalID = lvItems.GetItemAt(idxs(i), l_TerminalID).Trim.ToUpper
                            lvOBookID = lvItems.GetItemAt(idxs(i), l_OBookID).Trim.ToUpper

                            ' The message IDs were already trimmed and upper-cased above, so only
                            ' the row side needs normalising. The last match wins, as in the text
                            ' path.
                            If sUserID = lvUserID AndAlso sTerminalID = lvTerminalID AndAlso sOBookID = lvOBookID Then
                                bIsInsertNewRecord = True
                                iRowHandle = idxs(i)
                            End If
                        Next

                        If sOrderNo.Length > 0 Then
                            If bIsInsertNewRecord Then
                                ' A match implies the collection has rows, so this check also
                                ' guards the cell reads and writes below against an emptied list.
                                If lvItems.GetItemCount() > 0 Then
                                    If oSplitRecord.getField(0, 1) = Constants.StockConstants.TRADE_CONFIRMATION _
                                    Then
                                        ' A column index of -1 means the list has no
                                        ' outstanding-quantity column, and in that case the trade
                                        ' confirmation is ignored.
                                        If l_OutstandingQty > -1 Then
                                            Dim sOutstandingQty As String = lvItems.GetItemAt(iRowHandle, l_OutstandingQty)
                                            Dim sNewQty As String
                                            Dim sTotalQty As String = lvItems.GetItemAt(iRowHandle, l_ExecutedQty)
                                            ' The fill quantity and fill price come from the
                                            ' message. Outstanding quantity, executed quantity and
                                            ' average price come from the matched row.
                                            sNewQty = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyExecutedQty))
                                            Dim sAvgPrice As String = lvItems.GetItemAt(iRowHandle, l_AvgPrice)
                                            Dim sNewPrice As String = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyExecutedPrice))

                                            Dim dNewAvgPrice As Double
                                            ' Weighted average of the earlier fills and this one.
                                            ' For example, 100 at 10.00 plus a new fill of 50 at
                                            ' 10.30 gives (50 × 10.30 + 100 × 10.00) / 150 =
                                            ' 10.10. With no earlier fill the new price is used as
                                            ' is. A blank quantity or price throws here, before
                                            ' any cell is written, and the outer handler logs
                                            ' it, so the row stays unchanged.
                                            If CInt(sTotalQty) > 0 _
                                            Then
                                                ' The string cells take part in the arithmetic
                                                ' through Visual Basic's implicit conversion, so a
                                                ' non-numeric average price throws here as well.
                                                Dim dTotalAmount As Double = (CInt(sTotalQty) * sAvgPrice)
                                                dNewAvgPrice = (CInt(sNewQty) * sNewPrice + dTotalAmount) _
                                                / (CInt(sTotalQty) + CInt(sNewQty))
                                            Else
                                                dNewAvgPrice = sNewPrice
                                            End If

                                            ' Decides between a partial and a full fill. For
                                            ' example, outstanding 300 with a fill of 100 leaves
                                            ' 200, a partial fill. A fill of 100 on 100
                                            ' outstanding leaves 0, and a fill of 120 leaves -20;
                                            ' both go to the full-fill branch, where outstanding
                                            ' is shown as zero rather than negative.
                                            If CInt(sOutstandingQty) - CInt(sNewQty) > 0 _
                                            Then
                                                lvItems.SuspendLayout()
                                                lvItems.BeginUpdate()
                                                Try
                                                    If gbGroupDigits Then
                                                        ' Zero decimals, with a leading zero kept, and digit
                                                        ' grouping only when gbGroupDigits is set. For
                                                        ' example, 1200 shows as 1,200 under a culture that
                                                        ' groups with commas, or as 1200 otherwise.
                                                        lvItems.SetModifiedValueToRecord(FormatNumber(CStr(CInt(sOutstandingQty) - CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_OutstandingQty, False, True)
                                                        lvItems.SetModifiedValueToRecord(FormatNumber(CStr(CInt(sTotalQty) + CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecutedQty, False, True)
                                                    Else
                                                        lvItems.SetModifiedValueToRecord(FormatNumber(CStr(CInt(sOutstandingQty) - CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_OutstandingQty, False, True)
                                                        lvItems.SetModifiedValueToRecord(FormatNumber(CStr(CInt(sTotalQty) + CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecutedQty, False, True)
                                                    End If
                                                    ' The market is read from the matched row. A
                                                    ' currency market shows the average price with 4
                                                    ' decimals, anything else with 2; for example, 10.1
                                                    ' becomes 10.1000 or 10.10.
                                                    Dim sMDPMarketID As String = lvItems.GetItemAt(iRowHandle, l_MarketID)
                                                    Dim sNewTotalOrderQty As String
                                                    If sMDPMarketID = Constants.General.MKT_CURRENCY Then
                                                        If gbGroupDigits Then
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                        Else
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                        End If
                                                    Else
                                                        If gbGroupDigits Then
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                        Else
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                        End If
                                                    End If
                                                    lvItems.SetModifiedValueToRecord(fn.StatusPartiallyFilled, iRowHandle, l_Status, False, True)
                                                    If l_Time > -1 Then lvItems.SetModifiedValueToRecord(oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyTradeTime.ToUpper)), iRowHandle, l_Time, False, True)
                                                    ' The row's order number is replaced by the one from
                                                    ' this confirmation.
                                                    lvItems.SetModifiedValueToRecord(sOrderNo, iRowHandle, l_OrderNo, False, True)

                                                    ' The form-level total grows by each fill. For
                                                    ' example, 500 plus a fill of 100 gives 600. A
                                                    ' non-numeric total is left as it is, and a result
                                                    ' that is not positive resets the total to 0.
                                                    sNewTotalOrderQty = lTotalOrderNewQty
                                                    If sNewTotalOrderQty.Trim.Length > 0 AndAlso IsNumeric(sNewTotalOrderQty) Then
                                                        sNewTotalOrderQty = CDbl(sNewTotalOrderQty) + CInt(sNewQty)
                                                        If CDbl(sNewTotalOrderQty) > 0 Then lTotalOrderNewQty = sNewTotalOrderQty Else lTotalOrderNewQty = 0
                                                    End If

                                                    lvItems.RefreshRow(iRowHandle)
                                                Catch ex As Exception
                                                    Logger.WriteLog(fn.MsgPartialFillError & ex.Message)
                                                    Logger.WriteLog(fn.MsgPartialFillError & ex.StackTrace)
                                                End Try
                                                lvItems.ResumeLayout()
                                                lvItems.EndUpdate()
                                            Else
                                                lvItems.SuspendLayout()
                                                lvItems.BeginUpdate()
                                                Try
                                                    ' Outstanding is set to fn.ZeroQuantity for any fill
                                                    ' that reaches or exceeds the remaining quantity.
                                                    lvItems.SetModifiedValueToRecord(fn.ZeroQuantity, iRowHandle, l_OutstandingQty, False, True)
                                                    If gbGroupDigits Then
                                                        lvItems.SetModifiedValueToRecord(FormatNumber(CInt(sTotalQty) + CInt(sNewQty), 0, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecutedQty, False, True)
                                                    Else
                                                        lvItems.SetModifiedValueToRecord(FormatNumber(CInt(sTotalQty) + CInt(sNewQty), 0, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecutedQty, False, True)
                                                    End If
                                                    Dim sMDPMarketID As String = lvItems.GetItemAt(iRowHandle, l_MarketID)
                                                    If sMDPMarketID = Constants.General.MKT_CURRENCY Then
                                                        If gbGroupDigits Then
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                        Else
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                        End If
                                                    Else
                                                        If gbGroupDigits Then
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                        Else
                                                            lvItems.SetModifiedValueToRecord(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                        End If
                                                    End If
                                                    lvItems.SetModifiedValueToRecord(fn.StatusFilled, iRowHandle, l_Status, False, True)
                                                    If l_Time > -1 Then lvItems.SetModifiedValueToRecord(oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyTradeTime.ToUpper)), iRowHandle, l_Time, False, True)
                                                    lvItems.RefreshRow(iRowHandle)

                                                    ' Same running-total update as the partial fill.
                                                    ' Only a full fill also writes the total to
                                                    ' lblTotalOrder, and only when the total is
                                                    ' positive.
                                                    Dim sNewTotalOrderQty As String = lTotalOrderNewQty
                                                    If sNewTotalOrderQty.Trim.Length > 0 AndAlso IsNumeric(sNewTotalOrderQty) Then
                                                        sNewTotalOrderQty = CDbl(sNewTotalOrderQty) + CInt(sNewQty)
                                                        If CDbl(sNewTotalOrderQty) > 0 Then
                                                            lTotalOrderNewQty = sNewTotalOrderQty
                                                            lblTotalOrder.Text = "Orders:" & lTotalOrderNewQty
                                                        Else
                                                            lTotalOrderNewQty = 0
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                    Logger.WriteLog(fn.MsgFullFillError & ex.Message)
                                                    Logger.WriteLog(fn.MsgFullFillError & ex.StackTrace)
                                                End Try
                                                lvItems.ResumeLayout()
                                                lvItems.EndUpdate()
                                                ' After a full fill, focus and selection move to row
                                                ' 0 whenever the main collection has rows.
                                                If lvItems.GetItemCount() > 0 Then
                                                    lvItems.SetFocusNSelection(0, True)
                                                End If
                                            End If
                                        End If
                                    ElseIf oSplitRecord.getField(0, 1) = Constants.StockConstants.ON_STOP_NOTIFICATION _
                                    Then
                                        ' Only the order number changes. It is taken from field
                                        ' 30, the same field as sOrderNo.
                                        If l_OrderNo > -1 Then
                                            lvItems.SetModifiedValueToRecord(oSplitRecord.getField(0, 30), iRowHandle, l_OrderNo, False, True)
                                        End If
                                        lvItems.RefreshRow(iRowHandle)
                                    ElseIf oSplitRecord.getField(0, 1) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION _
                                    Then
                                        If l_OrderNo > -1 Then
                                            lvItems.SetModifiedValueToRecord(
                                                oSplitRecord.getField(0, htOrderPriceFields(fn.KeyOrderNo.ToUpper)),
                                                iRowHandle, l_OrderNo, False, True)
                                        End If
                                        ' The time and order-number keys come from the order-price
                                        ' map, not the trade-confirmation map.
                                        If l_Time > -1 Then lvItems.SetModifiedValueToRecord(oSplitRecord.getField(0, htOrderPriceFields(fn.KeyOrderTime.ToUpper)), iRowHandle, l_Time, False, True)

                                        If l_ExecPrice > -1 Then
                                            ' Here the market comes from the message, not from the
                                            ' row, so the price's decimals follow the confirmed
                                            ' order's market.
                                            Dim sMarketID As String = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyMarketID.ToUpper))
                                            Dim sPrice As String = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyPrice.ToUpper))
                                            If sMarketID = Constants.General.MKT_CURRENCY Then
                                                If gbGroupDigits Then
                                                    lvItems.SetModifiedValueToRecord(FormatNumber(sPrice, 4, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecPrice, False, True)
                                                Else
                                                    lvItems.SetModifiedValueToRecord(FormatNumber(sPrice, 4, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecPrice, False, True)
                                                End If
                                            Else
                                                If gbGroupDigits Then
                                                    lvItems.SetModifiedValueToRecord(FormatNumber(sPrice, 2, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecPrice, False, True)
                                                Else
                                                    lvItems.SetModifiedValueToRecord(FormatNumber(sPrice, 2, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecPrice, False, True)
                                                End If
                                            End If
                                        End If

                                        lvItems.RefreshRow(iRowHandle)
                                    End If

                                    If insertNewRecord Then
                                    End If
                                End If
                            Else
                                ' Reached only when no main row matched. The New collection is
                                ' searched with the IDs read from the message above.
                                idxs = lvItems.FindTextMatchsInRange(msSymbol, 0, l_Symbol, True)

                                For i As Integer = 0 To idxs.Length() - 1
                                    lvUserID = lvItems.GetItemAtNew(idxs(i), l_UserID).Trim.ToUpper
                                    lvTerminalID = lvItems.GetItemAtNew(idxs(i), l_TerminalID).Trim.ToUpper
                                    lvOBookID = lvItems.GetItemAtNew(idxs(i), l_OBookID).Trim.ToUpper

                                    If sUserID = lvUserID AndAlso sTerminalID = lvTerminalID AndAlso sOBookID = lvOBookID Then
                                        bIsRecordFound = True
                                        iRowHandle = idxs(i)
                                    End If
                                Next

                                If bIsRecordFound Then
                                    If lvItems.GetItemCountNew() > 0 Then
                                        If oSplitRecord.getField(0, 1) = Constants.StockConstants.TRADE_CONFIRMATION _
                                        Then
                                            ' Mirrors the main-collection trade math on the New
                                            ' row, but it does not change lTotalOrderNewQty or
                                            ' lblTotalOrder, refresh the row, or move the
                                            ' selection.
                                            If l_OutstandingQty > -1 Then
                                                Dim sOutstandingQty As String = lvItems.GetItemAtNew(iRowHandle, l_OutstandingQty)
                                                Dim sNewQty As String
                                                Dim sTotalQty As String = lvItems.GetItemAtNew(iRowHandle, l_ExecutedQty)
                                                sNewQty = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyExecutedQty))
                                                Dim sAvgPrice As String = lvItems.GetItemAtNew(iRowHandle, l_AvgPrice)
                                                Dim sNewPrice As String = oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyExecutedPrice))

                                                Dim dNewAvgPrice As Double
                                                If CInt(sTotalQty) > 0 _
                                                Then
                                                    Dim dTotalAmount As Double = (CInt(sTotalQty) * sAvgPrice)
                                                    dNewAvgPrice = (CInt(sNewQty) * sNewPrice + dTotalAmount) _
                                                    / (CInt(sTotalQty) + CInt(sNewQty))
                                                Else
                                                    dNewAvgPrice = sNewPrice
                                                End If

                                                If CInt(sOutstandingQty) - CInt(sNewQty) > 0 _
                                                Then
                                                    lvItems.SuspendLayout()
                                                    lvItems.BeginUpdate()
                                                    Try
                                                        If gbGroupDigits Then
                                                            lvItems.SetModifiedValueToRecordNew(FormatNumber(CStr(CInt(sOutstandingQty) - CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_OutstandingQty, False, True)
                                                            lvItems.SetModifiedValueToRecordNew(FormatNumber(CStr(CInt(sTotalQty) + CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecutedQty, False, True)
                                                        Else
                                                            lvItems.SetModifiedValueToRecordNew(FormatNumber(CStr(CInt(sOutstandingQty) - CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_OutstandingQty, False, True)
                                                            lvItems.SetModifiedValueToRecordNew(FormatNumber(CStr(CInt(sTotalQty) + CInt(sNewQty)), 0, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecutedQty, False, True)
                                                        End If
                                                        ' The market used for decimals is read from the
                                                        ' matched row of the New collection.
                                                        Dim sMDPMarketID As String = lvItems.GetItemAtNew(iRowHandle, l_MarketID)
                                                        If sMDPMarketID = Constants.General.MKT_CURRENCY Then
                                                            If gbGroupDigits Then
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                            Else
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                            End If
                                                        Else
                                                            If gbGroupDigits Then
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                            Else
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                            End If
                                                        End If
                                                        lvItems.SetModifiedValueToRecordNew(fn.StatusPartiallyFilled, iRowHandle, l_Status, False, True)
                                                        If l_Time > -1 Then lvItems.SetModifiedValueToRecordNew(oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyTradeTime.ToUpper)), iRowHandle, l_Time, False, True)
                                                        ' The partial-fill branch writes the order number
                                                        ' into the New row. The full-fill branch below does
                                                        ' not.
                                                        lvItems.SetModifiedValueToRecordNew(sOrderNo, iRowHandle, l_OrderNo, False, True)
                                                    Catch ex As Exception
                                                        Logger.WriteLog(fn.MsgPartialFillError & ex.Message)
                                                        Logger.WriteLog(fn.MsgPartialFillError & ex.StackTrace)
                                                    End Try
                                                    lvItems.ResumeLayout()
                                                    lvItems.EndUpdate()
                                                Else
                                                    lvItems.SuspendLayout()
                                                    lvItems.BeginUpdate()
                                                    Try
                                                        lvItems.SetModifiedValueToRecordNew(fn.ZeroQuantity, iRowHandle, l_OutstandingQty, False, True)
                                                        If gbGroupDigits Then
                                                            lvItems.SetModifiedValueToRecordNew(FormatNumber(CInt(sTotalQty) + CInt(sNewQty), 0, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecutedQty, False, True)
                                                        Else
                                                            lvItems.SetModifiedValueToRecordNew(FormatNumber(CInt(sTotalQty) + CInt(sNewQty), 0, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecutedQty, False, True)
                                                        End If
                                                        Dim sMDPMarketID As String = lvItems.GetItemAtNew(iRowHandle, l_MarketID)
                                                        If sMDPMarketID = Constants.General.MKT_CURRENCY Then
                                                            If gbGroupDigits Then
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                            Else
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 4, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                            End If
                                                        Else
                                                            If gbGroupDigits Then
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_AvgPrice, False, True)
                                                            Else
                                                                lvItems.SetModifiedValueToRecordNew(FormatNumber(dNewAvgPrice, 2, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_AvgPrice, False, True)
                                                            End If
                                                        End If
                                                        lvItems.SetModifiedValueToRecordNew(fn.StatusFilled, iRowHandle, l_Status, False, True)
                                                        If l_Time > -1 Then lvItems.SetModifiedValueToRecordNew(oSplitRecord.getField(0, htTradeConfirmFields(fn.KeyTradeTime.ToUpper)), iRowHandle, l_Time, False, True)
                                                    Catch ex As Exception
                                                        Logger.WriteLog(fn.MsgFullFillError & ex.Message)
                                                        Logger.WriteLog(fn.MsgFullFillError & ex.StackTrace)
                                                    End Try
                                                    lvItems.ResumeLayout()
                                                    lvItems.EndUpdate()
                                                End If
                                            End If
                                        ElseIf oSplitRecord.getField(0, 1) = Constants.StockConstants.ON_STOP_NOTIFICATION _
                                        Then
                                            ' The on-stop order number is written to the New row
                                            ' without a refresh.
                                            If l_OrderNo > -1 Then
                                                lvItems.SetModifiedValueToRecordNew(oSplitRecord.getField(0, 30), iRowHandle, l_OrderNo, False, True)
                                            End If
                                        ElseIf oSplitRecord.getField(0, 1) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION _
                                        Then
                                            If l_OrderNo > -1 Then
                                                lvItems.SetModifiedValueToRecordNew(
                                                    oSplitRecord.getField(0, htOrderPriceFields(fn.KeyOrderNo.ToUpper)),
                                                    iRowHandle, l_OrderNo, False, True)
                                            End If
                                            If l_Time > -1 Then lvItems.SetModifiedValueToRecordNew(oSplitRecord.getField(0, htOrderPriceFields(fn.KeyOrderTime.ToUpper)), iRowHandle, l_Time, False, True)

                                            If l_ExecPrice > -1 Then
                                                Dim sMarketID As String = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyMarketID.ToUpper))
                                                Dim sPrice As String = oSplitRecord.getField(0, htOrderPriceFields(fn.KeyPrice.ToUpper))
                                                If sMarketID = Constants.General.MKT_CURRENCY Then
                                                    If gbGroupDigits Then
                                                        lvItems.SetModifiedValueToRecordNew(FormatNumber(sPrice, 4, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecPrice, False, True)
                                                    Else
                                                        lvItems.SetModifiedValueToRecordNew(FormatNumber(sPrice, 4, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecPrice, False, True)
                                                    End If
                                                Else
                                                    If gbGroupDigits Then
                                                        lvItems.SetModifiedValueToRecordNew(FormatNumber(sPrice, 2, TriState.True, GroupDigits:=TriState.True), iRowHandle, l_ExecPrice, False, True)
                                                    Else
                                                        lvItems.SetModifiedValueToRecordNew(FormatNumber(sPrice, 2, TriState.True, GroupDigits:=TriState.False), iRowHandle, l_ExecPrice, False, True)
                                                    End If
                                                End If
                                            End If

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As System.Exception
                        Logger.WriteLog(ex.Message + ex.StackTrace)
                    End Try
                End If

                ' A filtered view is refreshed and refiltered, and the sums are recomputed, before
                ' ItemsChanged is re-attached, so these redraws do not raise that handler.
                If lvItems.Filtered _
                Then
                    lvItems.Refresh()
                    lvItems.UpdateColumnFiltering()
                    ShowSum()
                    AddHandler lvItems.ItemsChanged, New EventHandler(Of ItemsChangedEventArgs)(AddressOf lvItems_ItemsChanged)
                    ' Cleared so that the Finally block does not add the same handler a second
                    ' time.
                    bItemsChangedDetached = False
                End If
            End SyncLock
        Catch ex As System.Exception
        Finally
            ' Re-attaches ItemsChanged only if the end-of-method step did not run, for example
            ' after an early return or an exception, which the empty Catch above swallows.
            If bItemsChangedDetached Then AddHandler lvItems.ItemsChanged, New EventHandler(Of ItemsChangedEventArgs)(AddressOf lvItems_ItemsChanged)
        End Try
    End Sub

End Class
