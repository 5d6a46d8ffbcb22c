' Keeps the trade-wise net position grid current as ticks and position responses arrive.
' LoadColumnIndices caches grid column positions into the Short fields, but only after
' RefreshNetPositions or a first-load response in UpdateRecord has set mblnReloadColumnIndices.
' ApplyTickToRow relies on those cached indexes to read value and quantity cells, compute two
' profit or loss amounts and write them with the price. UpdateRecord and UpdateDetachedRecord
' parse a RecordHelper response under a lock on the list view and overwrite a known row; only the
' detached path can also insert a new one. While the list is filtered, the ItemsChanged handler to
' CalcIncomingTick is detached around grid edits. GetLastTradedPrice and CalculateNetValue are
' standalone helpers that turn market data into a price or a net value.
Imports Infrastructure

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm

    ''' <summary>
    ''' mblnReloadColumnIndices is set by RefreshNetPositions and cleared only after LoadColumnIndices has reread every
    ''' column index, so indexes are refreshed once per reload.
    ''' </summary>
    Private mblnReloadColumnIndices As Boolean
    ''' <summary>
    ''' Keyed by the tokenKey passed to ApplyTickToRow, with the raw price string of the latest tick
    ''' as the value; each tick replaces the earlier entry, so there is one entry per key.
    ''' </summary>
    Private mobjLastTickPrices As Hashtable
    ''' <summary>
    ''' This field and the Short fields after it, through 퀤퀸, are filled by LoadColumnIndices from
    ''' GetColumnIndex and hold 0 before the first load. ApplyTickToRow tests the ones it uses for
    ''' &gt;= 0 and skips any column whose index is negative.
    ''' </summary>
    Private 퀤퀙 As Short
    Private 퀤큙 As Short
    Private mshtMarketColumnIndex As Short
    Private 퀤큳 As Short
    Private 퀤큪 As Short
    Private 퀤퀽 As Short
    Private 퀤큈 As Short
    Private 퀤큘 As Short
    Private 퀤퀕 As Short
    Private 퀤퀡 As Short
    Private mshtBuyQtyColumnIndex As Short
    Private mshtBuyValueColumnIndex As Short
    Private 퀤퀜 As Short
    Private mshtSellQtyColumnIndex As Short
    Private mshtSellValueColumnIndex As Short
    Private 퀤퀝 As Short
    Private 퀤퀠 As Short
    Private 퀤큐 As Short
    Private 퀤퀤 As Short
    Private 퀤퀛 As Short
    Private 퀤퀗 As Short
    Private mshtPriceColumnIndex As Short
    Private mshtMTMColumnIndex As Short
    Private 퀤큖 As Short
    Private 퀤퀁 As Short
    Private 퀤큢 As Short
    Private 퀤퀖 As Short
    Private 퀤큋 As Short
    Private 퀤퀻 As Short
    Private 퀤큟 As Short
    Private 퀤퀱 As Short
    Private 퀤퀄 As Short
    Private 퀤큯 As Short
    Private 퀤큇 As Short
    Private 퀤퀸 As Short

    ''' <summary>
    ''' Win32 SendMessageW from user32, declared with 32-bit wParam and lParam, so any argument
    ''' passed through it must fit in an Int32.
    ''' </summary>
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll")>
    Private Shared Function SendMessageW(ByVal hWnd As System.IntPtr, ByVal wMsg As System.UInt32, ByVal wParam As System.Int32, ByVal lParam As System.Int32) As System.Int32
    End Function
    ''' <summary>
    ''' Set by both update methods to field (5,0) of the latest response; an empty value makes them
    ''' skip the grid update entirely.
    ''' </summary>
    Private 퀤퀶 As String
    ''' <summary>
    ''' Record count of the last response that passed the checks for a grid update in either update
    ''' method.
    ''' </summary>
    Private mshtResponseRecordCount As Short

    ''' <summary>
    ''' Writes a tick into one row: the price goes to column mshtPriceColumnIndex, and two profit or loss amounts go
    ''' to columns 퀤큖 and mshtMTMColumnIndex. A non-numeric price leaves the row untouched. isNewRecord switches
    ''' both the read and the writes to the ...New variants, so they must stay paired.
    ''' </summary>
    Private Sub ApplyTickToRow(price As String, rowIndex As Integer, lotSize As String, marketType As String, tokenKey As String, multiplier As Double, Optional isNewRecord As Boolean = False)
        ' These start at 0, so a column whose index is negative contributes 0, and a zero quantity
        ' later forces the matching profit to 0.
        Dim secondQty, secondValue, firstValue, firstQty As Double
        Dim obj As Object
        Dim useNew As Boolean = False
        Dim cpvalue As String = a.fn.퀒()
        Dim cpmktType As Integer = 0
        ' Price decimals default to PRICE_DECIMALS and become 4 only when column mshtMarketColumnIndex holds the
        ' currency market type. Profit or loss is always formatted with 2 decimals.
        Dim mktvalue As Integer = PRICE_DECIMALS
        ' The Catch is empty, so a failure after the price cell is written leaves the new price in
        ' place while the profit cells and RefreshRow are skipped.
        Try
            'подмена значений при тиках
            Dim listView As InheritedList.InheritedVirtualListfast = Me.FastUltraWebListView
            ' Checked before any cell is read, so a non-numeric tick also leaves
            ' mobjLastTickPrices untouched.
            If IsNumeric(price) = False Then
                Exit Sub
            End If
            ' useNew records which store the row was read from, so every write below goes to the
            ' matching SetModifiedValueToRecord or SetModifiedValueToRecordNew.
            If isNewRecord Then
                useNew = True
                obj = Me.FastUltraWebListView.GetModelObjectNew(rowIndex)
            Else
                obj = Me.FastUltraWebListView.GetModelObject(rowIndex)
            End If
            ' A row with no model object is skipped completely, including the price cache update
            ' and RefreshRow.
            If Not obj Is Nothing Then
                mktvalue = PRICE_DECIMALS
                ' With the currency type the price shows 4 decimals, so 82.7525 stays 82.7525
                ' instead of being rounded to PRICE_DECIMALS; a non-numeric market cell leaves
                ' cpmktType at 0.
                cpvalue = listView.GetValueOfObjectAt(obj, mshtMarketColumnIndex)
                If IsNumeric(cpvalue) Then
                    cpmktType = CInt(cpvalue)
                End If
                If cpmktType = Constants.General.MKT_CURRENCY_VALUE Then
                    mktvalue = 4
                End If
                ' Each read is converted implicitly to Double; a cell that cannot convert throws,
                ' and the Catch then ends the method before anything is written.
                If 퀤퀤 >= 0 Then
                    firstValue = listView.GetValueOfObjectAt(obj, 퀤퀤)
                End If
                If 퀤퀛 >= 0 Then
                    firstQty = listView.GetValueOfObjectAt(obj, 퀤퀛)
                End If
                If 퀤퀝 >= 0 Then
                    secondValue = listView.GetValueOfObjectAt(obj, 퀤퀝)
                End If
                If 퀤퀠 >= 0 Then
                    secondQty = listView.GetValueOfObjectAt(obj, 퀤퀠)
                End If
                ' The formula is chosen by the row's own market cell, not by the marketType
                ' argument that selects the write branch below. Non-derivative rows scale the
                ' price gap by |qty| times lotSize times multiplier: price 105, value 100, qty 10,
                ' lot 2, multiplier 1 gives (105-100)*10*2*1 = 100, and qty -10 gives
                ' (100-105)*10*2 = -100.
                If listView.GetValueOfObjectAt(obj, mshtMarketColumnIndex) <> Constants.General.MKT_DERIVATIVE_VALUE Then
                    If firstQty > 0 Then
                        firstValue = ((CDbl(price) - firstValue) * Math.Abs(firstQty) * CDbl(lotSize)) * multiplier
                    ElseIf firstQty < 0 Then
                        firstValue = ((firstValue - CDbl(price)) * Math.Abs(firstQty) * CDbl(lotSize)) * multiplier
                    End If
                    If secondQty > 0 Then
                        secondValue = ((CDbl(price) - secondValue) * Math.Abs(secondQty) * CDbl(lotSize)) * multiplier
                    ElseIf secondQty < 0 Then
                        secondValue = ((secondValue - CDbl(price)) * Math.Abs(secondQty) * CDbl(lotSize)) * multiplier
                    End If
                Else
                    ' Derivative rows leave out lotSize and multiplier, so the same numbers give
                    ' (105-100)*10 = 50, and qty -10 gives -50.
                    If firstQty > 0 Then
                        firstValue = ((CDbl(price) - firstValue) * Math.Abs(firstQty))
                    ElseIf firstQty < 0 Then
                        firstValue = ((firstValue - CDbl(price)) * Math.Abs(firstQty))
                    End If
                    If secondQty > 0 Then
                        secondValue = ((CDbl(price) - secondValue) * Math.Abs(secondQty))
                    ElseIf secondQty < 0 Then
                        secondValue = ((secondValue - CDbl(price)) * Math.Abs(secondQty))
                    End If
                End If
                ' Without this reset, a zero quantity would leave the raw cell value read above,
                ' not a profit, to be written into the profit column.
                If firstQty = 0 Then
                    firstValue = 0.0
                End If
                If secondQty = 0 Then
                    secondValue = 0.0
                End If
                ' The last FormatNumber argument is digit grouping and follows USE_DETACHED_LIST:
                ' 1234.5 with 2 decimals becomes "1,234.50" when it is True and "1234.50" when it
                ' is False. The leading digit is always kept, so 0.5 shows as "0.50".
                If mshtPriceColumnIndex >= 0 Then
                    If useNew Then
                        If USE_DETACHED_LIST Then
                            listView.SetModifiedValueToRecordNew(FormatNumber(CDbl(price), mktvalue, TriState.True, , TriState.True), rowIndex, mshtPriceColumnIndex, False, True)
                        Else
                            listView.SetModifiedValueToRecordNew(FormatNumber(CDbl(price), mktvalue, TriState.True, , TriState.False), rowIndex, mshtPriceColumnIndex, False, True)
                        End If
                    Else
                        If USE_DETACHED_LIST Then
                            listView.SetModifiedValueToRecord(FormatNumber(CDbl(price), mktvalue, TriState.True, , TriState.True), rowIndex, mshtPriceColumnIndex, False, True)
                        Else
                            listView.SetModifiedValueToRecord(FormatNumber(CDbl(price), mktvalue, TriState.True, , TriState.False), rowIndex, mshtPriceColumnIndex, False, True)
                        End If
                    End If
                End If
                'Find Hashtable Item
                If mobjLastTickPrices.Contains(tokenKey) Then
                    ' The cache is written only after the price cell and only for rows that had a
                    ' model object, so it holds the last price actually applied to the grid for
                    ' this key.
                    mobjLastTickPrices(tokenKey) = price
                Else
                    mobjLastTickPrices.Add(tokenKey, price)
                End If
                ' Detaching the handler while filtered stops the cell writes below from raising
                ' CalcIncomingTick; it is attached again only if the list is still filtered after
                ' the writes.
                If Me.FastUltraWebListView.Filtered Then
                    RemoveHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                End If
                ' Both arms write firstValue to column 퀤큖 and secondValue to column
                ' mshtMTMColumnIndex with 2 decimals, with grouping following USE_DETACHED_LIST as
                ' it does for the price.
                If marketType = Constants.General.MKT_CURRENCY_VALUE Then
                    If useNew Then
                        If 퀤큖 >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecordNew(FormatNumber(firstValue, 2, TriState.True, , TriState.True), rowIndex, 퀤큖, False, True)
                            Else
                                listView.SetModifiedValueToRecordNew(FormatNumber(firstValue, 2, TriState.True, , TriState.False), rowIndex, 퀤큖, False, True)
                            End If
                        End If
                        If mshtMTMColumnIndex >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecordNew(FormatNumber(secondValue, 2, TriState.True, , TriState.True), rowIndex, mshtMTMColumnIndex, False, True)
                            Else
                                listView.SetModifiedValueToRecordNew(FormatNumber(secondValue, 2, TriState.True, , TriState.False), rowIndex, mshtMTMColumnIndex, False, True)
                            End If
                        End If
                    Else
                        If 퀤큖 >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecord(FormatNumber(firstValue, 2, TriState.True, , TriState.True), rowIndex, 퀤큖, False, True)
                            Else
                                listView.SetModifiedValueToRecord(FormatNumber(firstValue, 2, TriState.True, , TriState.False), rowIndex, 퀤큖, False, True)
                            End If
                        End If
                        If mshtMTMColumnIndex >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecord(FormatNumber(secondValue, 2, TriState.True, , TriState.True), rowIndex, mshtMTMColumnIndex, False, True)
                            Else
                                listView.SetModifiedValueToRecord(FormatNumber(secondValue, 2, TriState.True, , TriState.False), rowIndex, mshtMTMColumnIndex, False, True)
                            End If
                        End If
                    End If
                Else
                    If useNew Then
                        If 퀤큖 >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecordNew(FormatNumber(firstValue, 2, TriState.True, , TriState.True), rowIndex, 퀤큖, False, True)
                            Else
                                listView.SetModifiedValueToRecordNew(FormatNumber(firstValue, 2, TriState.True, , TriState.False), rowIndex, 퀤큖, False, True)
                            End If
                        End If
                        If mshtMTMColumnIndex >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecordNew(FormatNumber(secondValue, 2, TriState.True, , TriState.True), rowIndex, mshtMTMColumnIndex, False, True)
                            Else
                                listView.SetModifiedValueToRecordNew(FormatNumber(secondValue, 2, TriState.True, , TriState.False), rowIndex, mshtMTMColumnIndex, False, True)
                            End If
                        End If
                    Else
                        If 퀤큖 >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecord(FormatNumber(firstValue, 2, TriState.True, , TriState.True), rowIndex, 퀤큖, False, True)
                            Else
                                listView.SetModifiedValueToRecord(FormatNumber(firstValue, 2, TriState.True, , TriState.False), rowIndex, 퀤큖, False, True)
                            End If
                        End If
                        If mshtMTMColumnIndex >= 0 Then
                            If USE_DETACHED_LIST Then
                                listView.SetModifiedValueToRecord(FormatNumber(secondValue, 2, TriState.True, , TriState.True), rowIndex, mshtMTMColumnIndex, False, True)
                            Else
                                listView.SetModifiedValueToRecord(FormatNumber(secondValue, 2, TriState.True, , TriState.False), rowIndex, mshtMTMColumnIndex, False, True)
                            End If
                        End If
                    End If
                End If
                If Me.FastUltraWebListView.Filtered Then
                    AddHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                End If
                ' Repaints the row once, after every cell for this tick has been written.
                Me.FastUltraWebListView.RefreshRow(rowIndex)
            End If
            listView = Nothing
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The flag is set before the mode check, so even when neither cash-margin mode is on, the next
    ''' LoadColumnIndices call still rereads the indexes.
    ''' </summary>
    Private Sub RefreshNetPositions()
        mblnReloadColumnIndices = True
        If CASH_MARGIN_ONE_FILE OrElse CASH_MARGIN_DIFF_FILE Then
            ListNetPositions(False, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless mblnReloadColumnIndices is set. mshtMarketColumnIndex and 퀤퀖 are looked up with the same name getter, so they
    ''' always hold the same index.
    ''' </summary>
    Private Sub LoadColumnIndices()
        ' There is no Try here, so an exception from GetColumnIndex propagates with the flag still
        ' set, and the next call retries the whole lookup.
        If mblnReloadColumnIndices Then
            Dim listIndexGetter As InheritedList.InheritedVirtualListfast = Me.FastUltraWebListView
            퀤퀙 = listIndexGetter.GetColumnIndex(a.fn.퀈큑())
            퀤큙 = listIndexGetter.GetColumnIndex(a.fn.큓퀧())
            mshtMarketColumnIndex = listIndexGetter.GetColumnIndex(a.fn.퀈큪())
            퀤큳 = listIndexGetter.GetColumnIndex(a.fn.쿼큷())
            퀤큪 = listIndexGetter.GetColumnIndex(a.fn.퀈큷())
            퀤퀽 = listIndexGetter.GetColumnIndex(a.fn.큖퀻())
            퀤큈 = listIndexGetter.GetColumnIndex(a.fn.퀖큪())
            퀤큘 = listIndexGetter.GetColumnIndex(a.fn.퀖큳())
            퀤퀕 = listIndexGetter.GetColumnIndex(a.fn.퀖퀽())
            퀤퀡 = listIndexGetter.GetColumnIndex(a.fn.퀖퀕())
            mshtBuyQtyColumnIndex = listIndexGetter.GetColumnIndex(a.fn.퀖큘())
            mshtBuyValueColumnIndex = listIndexGetter.GetColumnIndex(a.fn.큋퀔())
            퀤퀜 = listIndexGetter.GetColumnIndex(a.fn.퀖퀴())
            mshtSellQtyColumnIndex = listIndexGetter.GetColumnIndex(a.fn.퀖퀡())
            mshtSellValueColumnIndex = listIndexGetter.GetColumnIndex(a.fn.큋퀚())
            퀤퀝 = listIndexGetter.GetColumnIndex(a.fn.퀻퀐())
            퀤퀠 = listIndexGetter.GetColumnIndex(a.fn.퀻큺())
            퀤큐 = listIndexGetter.GetColumnIndex(a.fn.퀻큲())
            퀤퀤 = listIndexGetter.GetColumnIndex(a.fn.큱큄())
            퀤퀛 = listIndexGetter.GetColumnIndex(a.fn.큱큏())
            퀤퀗 = listIndexGetter.GetColumnIndex(a.fn.퀖큹())
            ' ApplyTickToRow reads columns 퀤퀤, 퀤퀛, 퀤퀝 and 퀤퀠 and writes columns
            ' mshtPriceColumnIndex, 퀤큖 and mshtMTMColumnIndex; GetLastTradedPrice also reads
            ' mshtPriceColumnIndex. A reorder of grid columns needs a reload before these are
            ' used.
            mshtPriceColumnIndex = listIndexGetter.GetColumnIndex(a.fn.큱큚())
            mshtMTMColumnIndex = listIndexGetter.GetColumnIndex(a.fn.퀻퀭())
            퀤큖 = listIndexGetter.GetColumnIndex(a.fn.큱퀮())
            퀤퀁 = listIndexGetter.GetColumnIndex(a.fn.퀢())
            퀤큢 = listIndexGetter.GetColumnIndex(a.fn.큱퀼())
            퀤퀖 = listIndexGetter.GetColumnIndex(a.fn.퀈큪())
            퀤큋 = listIndexGetter.GetColumnIndex(a.fn.큋큐())
            퀤퀻 = listIndexGetter.GetColumnIndex(a.fn.큖퀖())
            퀤큟 = listIndexGetter.GetColumnIndex(a.fn.퀻퀲())
            퀤퀱 = listIndexGetter.GetColumnIndex(a.fn.퀻퀷())
            퀤퀄 = listIndexGetter.GetColumnIndex(a.fn.퀻큨())
            퀤큯 = listIndexGetter.GetColumnIndex(a.fn.퀻큜())
            퀤큇 = listIndexGetter.GetColumnIndex(a.fn.퀻퀰())
            퀤퀸 = listIndexGetter.GetColumnIndex(a.fn.퀻큊())
            listIndexGetter = Nothing
            mblnReloadColumnIndices = False
        End If
    End Sub

    Private Sub UpdateDetachedRecord(response As String, exchange As String, market As String, token As String, Optional rowIndex As Long = -1)
        Dim updateExisting As Boolean
        ' Locks the list view itself, so this method and UpdateRecord, which takes the same lock,
        ' never edit the grid at the same time.
        SyncLock Me.FastUltraWebListView
            Try
                Dim rhTotal As New RecordSplitter.RecordHelper(response)
                ' The response must pass three checks: the success flag in field (0,0), at least 5
                ' records and a non-empty field (5,0). Failing any one returns with the grid
                ' unchanged.
                If rhTotal.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    If rhTotal.numberOfRecords >= 5 Then
                        Try
                            퀤퀶 = rhTotal.getField(5, 0)
                            If 퀤퀶.Length > 0 Then
                                Try
                                    Try
                                        'added to prevent underlying icher collection from messing
                                        If Me.FastUltraWebListView.Filtered Then
                                            RemoveHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                                        End If
                                        Dim lastUltrawebRow As Integer = 0
                                        lastUltrawebRow = Me.FastUltraWebListView.GetItemCount() - 1
                                        mshtResponseRecordCount = rhTotal.numberOfRecords
                                        ' The default rowIndex of -1 selects the insert path; 0 or
                                        ' more overwrites that existing row in the New store.
                                        If rowIndex > -1 Then
                                            updateExisting = True
                                        End If
                                        If updateExisting Then
                                            ' stopFlicker is set only on the update path, and the
                                            ' Finally below clears it on every path.
                                            Me.FastUltraWebListView.stopFlicker = True
                                            Me.FastUltraWebListView.SuspendLayout()
                                            Me.FastUltraWebListView.BeginUpdate()
                                            Try
                                                ' Any error while writing the row is swallowed here,
                                                ' so EndUpdate and ResumeLayout still run and the
                                                ' layout is not left suspended.
                                                Me.FastUltraWebListView.SetModifiedValueToRecordNew(rhTotal, rowIndex)
                                                If Me.FastUltraWebListView.GetItemCount() > 0 Then
                                                    Me.FastUltraWebListView.CheckSetNRemoveFocusNSelection(rowIndex, Me.FastUltraWebListView.SelectedIndices)
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            Me.FastUltraWebListView.EndUpdate()
                                            Me.FastUltraWebListView.ResumeLayout(True)
                                            If Me.FastUltraWebListView.Filtered Then
                                                AddHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                                            End If
                                        Else
                                            If Me.FastUltraWebListView.Filtered Then
                                                RemoveHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                                            End If
                                            Me.FastUltraWebListView.SuspendLayout()
                                            Me.FastUltraWebListView.BeginUpdate()
                                            ' After the insert, RowIndexOfTotals moves to the last
                                            ' item index, but only when something is selected.
                                            Me.FastUltraWebListView.insertItem(rhTotal, 5, Nothing)
                                            If Me.FastUltraWebListView.SelectedIndices.Count > 0 Then
                                                Me.FastUltraWebListView.RowIndexOfTotals = Me.FastUltraWebListView.GetItemCount() - 1
                                                Me.FastUltraWebListView.CheckSetNRemoveFocusNSelection(rowIndex, Me.FastUltraWebListView.SelectedIndices)
                                            End If
                                            Me.FastUltraWebListView.EndUpdate()
                                            Me.FastUltraWebListView.ResumeLayout(True)
                                            If Me.FastUltraWebListView.Filtered Then
                                                AddHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                                            Else
                                                ' Totals are recomputed here only when the list is
                                                ' not filtered; in filtered mode the reattached
                                                ' handler is left to react to later changes.
                                                UpdateTotals(rhTotal, rowIndex)
                                            End If
                                        End If
                                    Catch ex As Exception
                                        ' Each nesting level logs the exception message and stops
                                        ' the update at that level, so a failure never reaches the
                                        ' caller.
                                        Logger.WriteLog(a.fn.퀻큰() & ex.Message.ToString)
                                    End Try
                                Finally
                                    Me.FastUltraWebListView.stopFlicker = False
                                End Try
                                Me.FastUltraWebListView.EndUpdate()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog(a.fn.퀻큰() & ex.Message.ToString)
                        End Try
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.퀻큰() & ex.Message.ToString)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' rowIndex is ByRef, so after the first-load path the caller sees it reset to 0.
    ''' </summary>
    Private Sub UpdateRecord(response As String, exchange As String, market As String, token As String, Optional ByRef rowIndex As Long = -1)
        Dim updateExisting As Boolean
        SyncLock Me.FastUltraWebListView
            Try
                Dim rhTotal As New RecordSplitter.RecordHelper(response)
                If rhTotal.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    If rhTotal.numberOfRecords >= 5 Then
                        ' When both the list and its New store are empty, the response is treated
                        ' as a first load and passed to SetMessage. Column indexes are reloaded
                        ' only when the record count is not exactly 6, and even then only if the
                        ' reload flag is set.
                        If (Me.FastUltraWebListView.GetItemCount() = 0) AndAlso (Me.FastUltraWebListView.GetItemCountNew = 0) Then
                            If rhTotal.numberOfRecords = 6 Then
                                Me.FastUltraWebListView.SetMessage(rhTotal)
                                rowIndex = 0
                                Logger.WriteLog(a.fn.퀻퀯() & rhTotal.GetActualData)
                            Else
                                Me.FastUltraWebListView.SetMessage(rhTotal)
                                rowIndex = 0
                                Logger.WriteLog(a.fn.퀻큸() & rhTotal.GetActualData)
                                Call Me.LoadColumnIndices()
                            End If
                            ' AdjustAvgPrcDecimal and ResetListState run after either first-load
                            ' branch.
                            AdjustAvgPrcDecimal()
                            Call ResetListState()
                        Else
                            Try
                                퀤퀶 = rhTotal.getField(5, 0)
                                If 퀤퀶.Length > 0 Then
                                    Try
                                        Try
                                            'added to prevent underlying icher collection from messing
                                            If Me.FastUltraWebListView.Filtered Then
                                                RemoveHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                                            End If
                                            Dim lastUltrawebRow As Integer = 0
                                            lastUltrawebRow = Me.FastUltraWebListView.GetItemCount() - 1
                                            mshtResponseRecordCount = rhTotal.numberOfRecords
                                            ' Unlike UpdateDetachedRecord, a negative rowIndex
                                            ' inserts nothing here; the else branch only writes a
                                            ' log line.
                                            If rowIndex > -1 Then
                                                updateExisting = True
                                            End If
                                            If updateExisting Then
                                                Me.FastUltraWebListView.stopFlicker = True
                                                Me.FastUltraWebListView.SuspendLayout()
                                                Me.FastUltraWebListView.BeginUpdate()
                                                Try
                                                    ' UpdateTotals runs before SetModifiedValueToRecord,
                                                    ' so it sees the row as it was before the new values
                                                    ' are written.
                                                    UpdateTotals(rhTotal, rowIndex)
                                                    Me.FastUltraWebListView.SetModifiedValueToRecord(rhTotal, rowIndex)
                                                    Logger.WriteLog(a.fn.퀻큱() & rowIndex)
                                                    ' The row is repainted only when rowIndex does not
                                                    ' exceed the item count: with 10 items, rowIndex 3
                                                    ' is refreshed and 12 is not.
                                                    If Not Me.FastUltraWebListView.GetItemCount() < rowIndex Then
                                                        Me.FastUltraWebListView.RefreshRow(rowIndex)
                                                    End If
                                                    If Me.FastUltraWebListView.GetItemCount() > 0 Then
                                                        Me.FastUltraWebListView.CheckSetNRemoveFocusNSelection(rowIndex, Me.FastUltraWebListView.SelectedIndices)
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                                ' This runs outside the inner Try, so the decimals
                                                ' are adjusted even when the row write failed.
                                                AdjustAvgPrcDecimal()
                                                Me.FastUltraWebListView.EndUpdate()
                                                Me.FastUltraWebListView.ResumeLayout(True)
                                                If Me.FastUltraWebListView.Filtered Then
                                                    AddHandler Me.FastUltraWebListView.ItemsChanged, AddressOf CalcIncomingTick
                                                End If
                                            Else
                                                Logger.WriteLog(a.fn.퀻퀟() & updateExisting)
                                            End If
                                        Catch ex As Exception
                                            Logger.WriteLog(a.fn.퀻큶() & ex.Message.ToString)
                                            Logger.WriteLog(a.fn.퀻큶() & ex.StackTrace.ToString)
                                        End Try
                                    Finally
                                        Me.FastUltraWebListView.stopFlicker = False
                                    End Try
                                    Me.FastUltraWebListView.EndUpdate()
                                End If
                            Catch ex As Exception
                                Logger.WriteLog(a.fn.퀻퀹() & ex.Message.ToString)
                            End Try
                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.퀻퀌() & ex.Message.ToString)
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' Appends one pair of pieces per field, with the field count taken from field (0,3): a count
    ''' of 3 appends six pieces, and 0 or a negative count returns an empty string. There is no Try,
    ''' so a count that cannot convert to Integer throws to the caller.
    ''' </summary>
    Private Function BuildBlankTotals(ByVal data As RecordSplitter.RecordHelper) As String
        Dim totals As New Text.StringBuilder
        Dim noOfFields As Integer = data.getField(0, 3)
        For i As Integer = 0 To noOfFields - 1
            totals.Append(a.fn.퀈())
            totals.Append(a.fn.큄())
        Next
        Return totals.ToString()
    End Function

    ''' <summary>
    ''' In either cash-margin mode the price comes from the local market store. If that yields 0, or
    ''' neither mode is on, the value in column mshtPriceColumnIndex is used instead, which is the cell ApplyTickToRow
    ''' writes prices to. An exception is logged and 0, or whatever was read before it, is returned.
    ''' </summary>
    Private Function GetLastTradedPrice(ByVal token As String, ByVal exchange As String, ByVal market As String, ByVal rowIndex As Short) As Double
        Dim ltp As Double
        Dim arOfCellVal As Double
        Try
            If CASH_MARGIN_ONE_FILE OrElse CASH_MARGIN_DIFF_FILE Then
                ' The market store is queried only in the cash-margin modes, and
                ' CASH_MARGIN_ONE_FILE is passed on so the store can tell the two modes apart.
                ltp = CDbl(ZALRORO.CurrentMarketByPrice.GetLTP(APPLICATION_PATH, CurrentUserInfo.UserId, exchange, market, token, CASH_MARGIN_ONE_FILE).LTP)
            End If
            If ltp = 0.0 Then
                ' The grid fallback also covers a store that returns 0. rowIndex is a Short, so
                ' rows above 32767 cannot be read this way.
                arOfCellVal = Me.FastUltraWebListView.GetItemAt(rowIndex, mshtPriceColumnIndex)
                ltp = arOfCellVal
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀻퀍() & ex.Message)
        End Try
        Return ltp
    End Function
    ''' <summary>
    ''' For the currency market type, a long position earns when the price rises and a short
    ''' position earns when it falls. Example: close 82.50, current 82.75, qty -1000 gives
    ''' (82.50-82.75)*1000 = -250. For all other types the result is (current - close) * qty, so
    ''' a short position loses when the price rises. Example: current 110, close 100, qty -5 gives
    ''' -50. Zero quantity always gives 0.
    ''' </summary>
    Private Function CalculateNetValue(ByVal exchangeCode As Integer, ByVal marketType As String, ByVal currentPrice As Double, ByVal netQty As Integer, ByVal beforeClose As Double, ByVal counter As Long) As Double
        Dim netValue As Double = 0.0
        Try
            If marketType = Constants.General.MKT_CURRENCY_VALUE Then
                If netQty <> 0 Then
                    If netQty > 0 Then
                        ' Flipping the order for shorts equals (current - close) * netQty, so
                        ' numerically this branch matches the other market types. Math.Abs on
                        ' Integer.MinValue overflows, and the Catch then returns 0.
                        netValue = ((currentPrice - beforeClose) * Math.Abs(netQty))
                    Else
                        netValue = ((beforeClose - currentPrice) * Math.Abs(netQty))
                    End If
                Else
                    netValue = 0.0
                End If
            Else
                ' Both inner branches use the same formula, so exchangeCode does not change the
                ' result, and the sign of netQty alone decides whether a price rise gains or
                ' loses.
                If exchangeCode <> Constants.General.EX_NSE_VALUE OrElse marketType <> Constants.General.MKT_DERIVATIVE_VALUE Then
                    If netQty <> 0 Then
                        netValue = ((currentPrice - beforeClose) * netQty)
                    Else
                        netValue = 0.0
                    End If
                Else
                    If netQty <> 0 Then
                        netValue = ((currentPrice - beforeClose) * netQty)
                    Else
                        netValue = 0.0
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception is logged and netValue is returned as set before it, which is 0 when
            ' nothing was computed.
            Logger.WriteLog(a.fn.퀻퀦() & ex.Message)
        End Try
        Return netValue
    End Function

End Class
