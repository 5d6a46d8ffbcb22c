' Applies incoming contract responses to the trades list and keeps its running totals in step.
' 거래목록_체결응답 parses a delimited response into records. New trades are inserted from record 5, while
' a trade book message updates the matching existing row instead. createImcomingString supplies
' filler records when a sixth record must be built. After each insert, 거래목록_계산 adds the trade to
' the list's totals row and to the buy, sell and net status bar panels, whose own text holds the
' running sum; AdjustAvgPrcDecimal then reformats the numeric columns of every row. The column
' index fields must be set before any response arrives, and both the handler and the totals step
' lock lstOrders.
#Region "Imports"

Imports System.Runtime.InteropServices
Imports FasTradeListview
Imports Core

#End Region

Partial Public Class frmListTrades
    Inherits GUI.cmpForm

#Region "Variable Declaarations"

    ''' <summary>
    ''' Maps upper-cased column name constants to field positions; the trade book branch looks up
    ''' the trade number and modify/cancel status positions here.
    ''' </summary>
    Private hshTradeColToIndex As Hashtable

    ''' <summary>
    ''' Net of buy minus sell quantities across trades: buys add and sells subtract, but only while
    ''' the matching status bar quantity panel already shows a figure.
    ''' </summary>
    Private dblNetQuantity As Double

    ''' <summary>
    ''' Column indices into the list, also used as field positions within record 5 of a response.
    ''' Most checks treat -999 as an absent column; colOrderNumber is tested with &gt; -1 and
    ''' colModifyStatus with &lt;&gt; 0.
    ''' </summary>
    Private colSymbol As Short
    Private colMarket As Short
    Private colQuantity As Short
    Private colTradeValue As Short
    Private colModifyStatus As Short
    Private colTradeNumber As Short
    Private colBuySell As Short
    Private colMultiplier As Short
    Private colInstrument As Short
    Private colScripCode As Short
    Private colDeliveryMarginDays As Short
    Private colInitialMargin As Short
    Private colOrderNumber As Short
    Private colSettlementType As Short
    ''' <summary>
    ''' Running sums of multiplier times quantity for buys and sells; they divide the status bar
    ''' value totals to give the average prices, so they must grow in step with those panels.
    ''' </summary>
    Private lngTotalBuyQuantity As Long
    Private lngTotalSellQuantity As Long

#End Region

#Region "Totals"


    ''' <summary>
    ''' Handles a contract response string e, with responseRec set only for a trade book message.
    ''' Everything runs under a lock on lstOrders. Any exception is logged rather than raised, so a
    ''' bad response can leave the list partly updated but never reaches the caller.
    ''' </summary>
    Private Sub 거래목록_체결응답(ByVal e As String, Optional ByVal responseRec As RecordSplitter.RecordHelper = Nothing)
        Dim contractResponse As RecordSplitter.RecordHelper
        Dim lvItem As ListViewItem
        Dim greatestNVinSearchRange As Short
        Dim sorder As String
        Dim sAtpPack As String
        Dim sec As Utilities.IScript
        Dim retResult As String
        Dim Instrum As String
        Dim market As String
        Dim exch As String
        Dim isRecFound_Other As Boolean

        Try
            SyncLock lstOrders

                ' Parsed from e on every call, even in the trade book branch, which reads only
                ' responseRec.
                contractResponse = New RecordSplitter.RecordHelper(e)
                lvItem = Nothing

                ' Default settlement text for a new row; it stays Constants.General.ZERO unless
                ' the equity lookup below replaces it.
                sAtpPack = Constants.General.ZERO

                Infrastructure.Logger.WriteLog(Constants.ReqResp.PxhPack & e.ToString)

                If responseRec Is Nothing Then
                    ' A first header field equal to 1 skips the whole insert path, leaving only
                    ' the invalidate and log at the end; a non-numeric field makes CDbl throw into
                    ' the outer handler.
                    If Not CDbl(contractResponse.getField(0, 0)) = 1 Then

                        Me.RefreshTradesAsync()

                        ' Responses with fewer than five records get only the refresh above; every
                        ' field read below comes from record 5.
                        If contractResponse.numberOfRecords >= 5 Then

                            retResult = contractResponse.getFieldByName(5, constForTXT.FIELD_SCRIP_CODE, 1)
                            Instrum = contractResponse.getFieldByName(5, constForTXT.FIELD_TOKEN, 1)
                            market = contractResponse.getFieldByName(5, constForTXT.FIELD_MARKET, 1)
                            exch = contractResponse.getFieldByName(5, constForTXT.FIELD_EXCHANGE, 1)

                            ' Settlement type is derived only for equity trades. T1SettlementType
                            ' 0 gives ATP and 1 gives ATS; any other value, or a script that is
                            ' not found, leaves Constants.General.ZERO.
                            If market = Constants.General.MKT_EQUITY Then
                                sec = gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(exch)), CLng(Instrum), CInt(gobjUtilityEMS.GetMarketId(market)))

                                If Not sec Is Nothing Then

                                    If exch = Constants.General.EX_ZALVITRO Then

                                        If CType(sec, Utilities.ZALVITROSecurity).T1SettlementType = 0 Then
                                            sAtpPack = constForTXT.ATP

                                        ElseIf CType(sec, Utilities.ZALVITROSecurity).T1SettlementType = 1 Then
                                            sAtpPack = constForTXT.ATS

                                        End If
                                    ElseIf exch = Constants.General.EX_NSE Then

                                        If CType(sec, Utilities.NSESecurity).T1SettlementType = 0 Then
                                            sAtpPack = constForTXT.ATP

                                        ElseIf CType(sec, Utilities.NSESecurity).T1SettlementType = 1 Then
                                            sAtpPack = constForTXT.ATS

                                        End If
                                    End If
                                End If

                            End If

                            ' Three cases follow: an empty list, a list holding only one blank
                            ' row, and a list with real rows. The first two pass the whole
                            ' response to SetMessage; only the third inserts record 5 through
                            ' insertItem, with a duplicate check on the order number.
                            If lstOrders.FullListCount = 0 Then
                                ' A six-record response gets extra handling only when an intraday
                                ' margin flag is on; any other response is set once, refreshed and
                                ' totalled.
                                If contractResponse.numberOfRecords = 6 Then
                                    lstOrders.SetMessage(contractResponse)

                                    RefreshTradesAsync()
                                    거래목록_계산(5, contractResponse)

                                    '------------------------InstantMargins----------------

                                    If gActivateMarginForIntraDayBuy OrElse gActivateMarginForIntraDaySell Then
                                        ' Rebuilds the response from e plus the filler records
                                        ' from createImcomingString, so that record 6 can exist to
                                        ' receive copies of record 5's quantity and trade value
                                        ' before the second SetMessage. Header fields 2 and 4 are
                                        ' then overwritten with 2 and 1.
                                        contractResponse = New RecordSplitter.RecordHelper(e & Constants.ReqResp.FS & createImcomingString(contractResponse))

                                        contractResponse.setField(0, 2, 2)
                                        contractResponse.setField(0, 4, 1)

                                        contractResponse.setField(6, colQuantity, contractResponse.getField(5, colQuantity))
                                        contractResponse.setField(6, colTradeValue, contractResponse.getField(5, colTradeValue))

                                        lstOrders.SetMessage(contractResponse)
                                        Infrastructure.Logger.WriteLog(Constants.ReqResp.ETO & contractResponse.GetActualData)

                                        RefreshTradesAsync()

                                    End If
                                Else
                                    lstOrders.SetMessage(contractResponse)

                                    Infrastructure.Logger.WriteLog(Constants.ReqResp.ETP & contractResponse.GetActualData)
                                    RefreshTradesAsync()
                                    거래목록_계산(5, contractResponse)

                                End If

                                ' Both seeding cases clear the pending trade response once this
                                ' response has been handed to the list.
                                SetPendingTradeResponse(Nothing)
                            ElseIf CType(lstOrders, VirtualObjectListView).GetItemCount = 1 AndAlso (lstOrders.GetItemAt(0, 0) Is Nothing OrElse lstOrders.GetItemAt(0, 0).Length = 0) Then

                                ' Reached when the list holds one row whose first cell is empty.
                                ' Here a six-record response is always rebuilt with filler
                                ' records, without checking the margin flags, and the original
                                ' response goes to SetMessage only while the list still has no
                                ' columns.
                                If contractResponse.numberOfRecords = 6 Then
                                    If CType(lstOrders, ObjectListView).Columns.Count = 0 Then
                                        lstOrders.SetMessage(contractResponse)
                                    End If

                                    contractResponse = New RecordSplitter.RecordHelper(e & Constants.ReqResp.FS & createImcomingString(contractResponse))

                                    contractResponse.setField(0, 2, 2)
                                    contractResponse.setField(0, 4, 1)

                                    contractResponse.setField(6, colQuantity, contractResponse.getField(5, colQuantity))
                                    contractResponse.setField(6, colTradeValue, contractResponse.getField(5, colTradeValue))
                                    '------------------------ InstantMargins--------------------------------------------
                                    lstOrders.SetMessage(contractResponse)
                                    RefreshTradesAsync()
                                    거래목록_계산(5, contractResponse)
                                Else
                                    lstOrders.SetMessage(contractResponse)

                                    RefreshTradesAsync()
                                    거래목록_계산(5, contractResponse)
                                End If

                                SetPendingTradeResponse(Nothing)
                            Else
                                sorder = String.Empty

                                ' The order number is read only when its column exists; with no
                                ' order number, the Else branch below inserts the row without a
                                ' duplicate check.
                                If colOrderNumber > -1 Then
                                    sorder = contractResponse.getField(5, colOrderNumber)
                                End If

                                If sorder.Length > 0 Then

                                    Try

                                        greatestNVinSearchRange = -1

                                        ' Searches the order number column from row 0. A hit marks
                                        ' the trade as already listed, and nothing is inserted. A
                                        ' miss sets the index to 0, the row the settlement type
                                        ' and totals are then applied to. An index above
                                        ' Short.MaxValue makes CShort throw, and the empty catch
                                        ' below drops the response without logging.
                                        greatestNVinSearchRange = CShort(lstOrders.FindTextMatchInRange(sorder, 0, colOrderNumber, False))

                                        If greatestNVinSearchRange > -1 Then
                                            isRecFound_Other = True
                                        Else
                                            greatestNVinSearchRange = 0
                                        End If

                                        If isRecFound_Other = False Then

                                            Try
                                                ' While the list is filtered, the ItemsChanged
                                                ' handler is detached around the insert and
                                                ' reattached afterwards, so
                                                ' frmListTrades_ItemsChanged does not fire for this
                                                ' insert.
                                                If CType(lstOrders, ObjectListView).Filtered Then
                                                    RemoveHandler CType(lstOrders, ObjectListView).ItemsChanged, AddressOf frmListTrades_ItemsChanged
                                                End If
                                                ' insertItem takes the trade from record 5; when it
                                                ' returns False, no settlement type, totals or
                                                ' selection work is done.
                                                If lstOrders.insertItem(contractResponse, 5, Nothing) Then

                                                    If Not colSettlementType = -999 Then
                                                        ' Writes the settlement type into row 0, the same
                                                        ' row index that is passed on to the totals step.
                                                        lstOrders.SetModifiedValueToRecord(sAtpPack, 0, colSettlementType, False, True)
                                                    End If

                                                    거래목록_계산(greatestNVinSearchRange, contractResponse)

                                                    ' When rows are selected, selection and focus are
                                                    ' adjusted around the inserted row, and the totals
                                                    ' row index is reset to the last row.
                                                    If CType(lstOrders, ListView).SelectedIndices.Count > 0 Then
                                                        lstOrders.CheckSetNRemoveFocusNSelection(greatestNVinSearchRange, CType(lstOrders, ListView).SelectedIndices)

                                                        lstOrders.RowIndexOfTotals = CType(lstOrders, VirtualObjectListView).GetItemCount - 1
                                                    End If
                                                End If

                                                If CType(lstOrders, ObjectListView).Filtered Then
                                                    AddHandler CType(lstOrders, ObjectListView).ItemsChanged, AddressOf frmListTrades_ItemsChanged
                                                End If

                                            Catch ex As Exception
                                                Infrastructure.Logger.WriteLog(constForTXT.CONTRACT_RESPONSE_INSERTION_ERROR & ex.Message)
                                            End Try
                                        End If
                                    Catch ex As Exception

                                    Finally
                                        lvItem = Nothing
                                    End Try

                                Else
                                    Try

                                        ' Without an order number, greatestNVinSearchRange keeps
                                        ' its default of 0. Totals are added and the settlement
                                        ' type is written for row 0, here in the opposite order
                                        ' from the branch above.
                                        If lstOrders.insertItem(contractResponse, 5, Nothing) Then

                                            거래목록_계산(greatestNVinSearchRange, contractResponse)
                                            If Not colSettlementType = -999 Then
                                                lstOrders.SetModifiedValueToRecord(sAtpPack, greatestNVinSearchRange, colSettlementType, False, True)
                                            End If

                                            If CType(lstOrders, ListView).SelectedIndices.Count > 0 Then
                                                lstOrders.CheckSetNRemoveFocusNSelection(greatestNVinSearchRange, CType(lstOrders, ListView).SelectedIndices)

                                                lstOrders.RowIndexOfTotals = CType(lstOrders, VirtualObjectListView).GetItemCount - 1
                                            End If

                                        End If

                                    Catch ex As Exception
                                        Infrastructure.Logger.WriteLog(constForTXT.CONTRACT_RESPONSE_ERROR & ex.Message)
                                    End Try
                                End If
                            End If

                            ' Runs after every insert path, so rows added above get the same
                            ' number formatting as existing ones.
                            AdjustAvgPrcDecimal()
                        End If
                    End If
                Else
                    '' Trd bk msg.
                    Dim tradeNumber As String = responseRec.getField(0, hshTradeColToIndex.Item(constForTXT.TRD_NUMBER.ToUpper))
                    ' The trade number and modify/cancel status are found by column name through
                    ' hshTradeColToIndex; quantity, scrip code, delivery margin days and initial
                    ' margins come from fixed field positions 2, 11, 27 and 42 of record 0.
                    Dim modCancStatus As String = responseRec.getField(0, hshTradeColToIndex.Item(constForTXT.TRD_MOD_CANCEL_STATUS.ToUpper))

                    Dim qty As String = responseRec.getField(0, 2)
                    Dim scripCode As String = responseRec.getField(0, 11).Trim
                    Dim deliveryMarginDays As String = responseRec.getField(0, 27).Trim
                    ' Drops the first character of the trimmed field 27. An empty field makes
                    ' Remove throw into the outer handler, which logs it, and no row is updated.
                    deliveryMarginDays = deliveryMarginDays.Remove(0, 1).Trim
                    Dim initialmargins As String = responseRec.getField(0, 42)
                    Dim msg_array As Integer()
                    Dim trade_arr_len As Integer
                    Dim i As Integer

                    ' Returns every row whose trade number column matches; the loop below updates
                    ' the first of them whose scrip code also matches, then stops.
                    msg_array = lstOrders.FindTextMatchsInRange(tradeNumber, 0, colTradeNumber, False)
                    trade_arr_len = msg_array.Length - 1

                    For i = 0 To trade_arr_len

                        If scripCode = lstOrders.GetItemAt(msg_array(i), colScripCode) Then
                            ' With colModifyStatus equal to 0, the row is left unchanged and the
                            ' loop moves on to the next match.
                            If colModifyStatus <> 0 Then
                                Try
                                    ' Field 1 of record 0 selects the update. A modification
                                    ' confirmation sets the status column; an intraday-to-delivery
                                    ' conversion sets the delivery margin days and initial margin
                                    ' columns; any other value changes only column 0 below.
                                    If responseRec.getField(0, 1) = Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                                        lstOrders.SetModifiedValueToRecord(modCancStatus, msg_array(i), colModifyStatus, False, True)
                                    ElseIf responseRec.getField(0, 1) = Constants.StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                                        lstOrders.SetModifiedValueToRecord(deliveryMarginDays, msg_array(i), colDeliveryMarginDays, False, True)
                                        lstOrders.SetModifiedValueToRecord(initialmargins, msg_array(i), colInitialMargin, False, True)
                                    End If

                                    ' Writes field 2 into column 0 for every message type. Errors
                                    ' in these writes are swallowed, but the row is still
                                    ' refreshed.
                                    lstOrders.SetModifiedValueToRecord(qty, msg_array(i), 0, False, True)  ' **** Setting Trade price ****
                                Catch ex As Exception

                                End Try
                                lstOrders.RefreshRow(msg_array(i))
                                Exit For
                            End If
                        End If
                    Next

                    AdjustAvgPrcDecimal()
                End If

                ' Repaints the list and its children on both branches, including when a response
                ' was skipped.
                CType(lstOrders, Control).Invalidate(True)
                Infrastructure.Logger.WriteLog(Constants.ReqResp.Ptp)
            End SyncLock
            Return

        Catch ex As Exception
            ' Logs message and stack trace under the same prefix; SyncLock has already released
            ' the lock as the exception left it.
            Infrastructure.Logger.WriteLog(constForTXT.CONTRACT_RESPONSE_ERROR2 & ex.Message)
            Infrastructure.Logger.WriteLog(constForTXT.CONTRACT_RESPONSE_ERROR2 & ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "AdjustAverage Price DecimalPlaces"

    ''' <summary>
    ''' Reformats numeric cells in rows 0 to GetItemCount - 1, writing values back through
    ''' SetModifiedValueToRecord and then clearing the virtual list cache so the new text is shown.
    ''' Trade value and price are rounded before formatting, and gblnMiscFormat chooses whether
    ''' digits are grouped. It always returns True.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim trade As Object
        Dim stockTradePrice As String = Constants.General.ZERO
        Dim stockTradeQuantity As String = Constants.General.ZERO
        Dim avgPrcChgFlgForStock As String = Constants.TRADE_RESP_PROGRESSIVE
        Dim vtransDelimitter As String = Constants.General.ZERO
        Dim columnIndexTRADEPRICE As Short = -999
        Dim decimalCount As Integer = 2

        ' Looked up by name on each call; a result of -999 skips both price steps below.
        columnIndexTRADEPRICE = CShort(lstOrders.GetColumnIndex(Constants.avgPRICE))

        For itemCount As Integer = 0 To CType(lstOrders, VirtualObjectListView).GetItemCount - 1

            With lstOrders
                trade = CType(lstOrders, VirtualObjectListView).GetModelObject(itemCount)

                ' Without a market column the flag stays Constants.TRADE_RESP_PROGRESSIVE, so
                ' every price gets the two-decimal format.
                If Not colMarket = -999 Then
                    avgPrcChgFlgForStock = .GetValueOfObjectAt(trade, colMarket).Trim
                End If

                If Not colTradeValue = -999 Then
                    stockTradeQuantity = .GetValueOfObjectAt(trade, colTradeValue).Trim
                    If IsNumeric(stockTradeQuantity) Then
                        ' Rounded to 2 places and shown with 2 decimals and a leading zero:
                        ' 1234.567 becomes 1234.57, shown as "1,234.57" with grouping in a
                        ' comma-grouping culture or "1234.57" without.
                        Dim tradeQuantityText As String = Math.Round(CDbl(stockTradeQuantity), 2)
                        If gblnMiscFormat Then
                            tradeQuantityText = FormatNumber(tradeQuantityText, 2, TriState.True, TriState.UseDefault, TriState.True)
                        Else
                            tradeQuantityText = FormatNumber(tradeQuantityText, 2, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                        lstOrders.SetModifiedValueToRecord(tradeQuantityText, itemCount, colTradeValue, False, True)
                    End If

                End If

                If Not colQuantity = -999 Then
                    Dim checkQuantityValue As String = Constants.General.NO
                    checkQuantityValue = .GetValueOfObjectAt(trade, colQuantity).Trim
                    ' Quantities get no decimals: 1500 shows as "1,500" with grouping or "1500"
                    ' without, and FormatNumber rounds 12.6 to "13".
                    If IsNumeric(checkQuantityValue) Then
                        If gblnMiscFormat Then
                            checkQuantityValue = FormatNumber(checkQuantityValue, 0, TriState.True, TriState.UseDefault, TriState.True)

                        Else
                            checkQuantityValue = FormatNumber(checkQuantityValue, 0, TriState.True, TriState.UseDefault, TriState.False)

                        End If
                        lstOrders.SetModifiedValueToRecord(checkQuantityValue, itemCount, colQuantity, False, True)  'Setting  Quantity
                    End If
                End If
                If Not colMultiplier = -999 Then
                    vtransDelimitter = .GetValueOfObjectAt(trade, colMultiplier).Trim
                    If IsNumeric(vtransDelimitter) Then
                        ' CInt rounds the multiplier to a whole number, so "10.00" is written back
                        ' as "10"; Visual Basic rounds halves to even, so "2.5" becomes "2".
                        Dim dblTransId As Long = CInt(vtransDelimitter)
                        lstOrders.SetModifiedValueToRecord(CStr(dblTransId), itemCount, colMultiplier, False, True)
                    End If
                End If

                ' Currency rows keep four decimals, so 74.123456 shows as 74.1235. Every other
                ' market uses decimalCount, fixed at 2, so 101.456 shows as 101.46.
                If avgPrcChgFlgForStock = Constants.General.MKT_CURRENCY Then
                    If Not columnIndexTRADEPRICE = -999 Then
                        stockTradePrice = .GetValueOfObjectAt(trade, columnIndexTRADEPRICE).Trim

                        If IsNumeric(stockTradePrice) Then
                            Dim tradePriceText As String = Math.Round(CDbl(stockTradePrice), 4)
                            If gblnMiscFormat Then
                                tradePriceText = FormatNumber(tradePriceText, 4, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                tradePriceText = FormatNumber(tradePriceText, 4, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                            lstOrders.SetModifiedValueToRecord(tradePriceText, itemCount, columnIndexTRADEPRICE, False, True)  ' For Currency

                        End If
                    End If
                Else

                    If Not columnIndexTRADEPRICE = -999 Then
                        stockTradePrice = .GetValueOfObjectAt(trade, columnIndexTRADEPRICE).Trim

                        If IsNumeric(stockTradePrice) Then
                            Dim tradePriceText As String = Math.Round(CDbl(stockTradePrice), decimalCount)

                            If gblnMiscFormat Then
                                tradePriceText = FormatNumber(tradePriceText, 2, TriState.True, TriState.UseDefault, TriState.True)

                            Else
                                tradePriceText = FormatNumber(tradePriceText, 2, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                            lstOrders.SetModifiedValueToRecord(tradePriceText, itemCount, columnIndexTRADEPRICE, False, True)

                        End If
                    End If

                End If
            End With
        Next itemCount

        ' ClearCache between BeginUpdate and EndUpdate makes the virtual list fetch the rewritten
        ' values again instead of showing cached text.
        CType(lstOrders, System.Windows.Forms.ListView).BeginUpdate()
        CType(lstOrders, VirtualObjectListView).ClearCache()
        CType(lstOrders, System.Windows.Forms.ListView).EndUpdate()

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Builds the filler records appended to a contract response.
    ''' </summary>
    ''' <param name="contractResponse"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function createImcomingString(ByVal contractResponse As RecordSplitter.RecordHelper) As String
        Dim tmp As New System.Text.StringBuilder
        ' Header field 3 gives the filler count. A count of 3 yields Constants.General.ZERO followed by FS
        ' three times, and 0 or less yields an empty string.
        Dim num_of_records As Integer = CInt(contractResponse.getField(0, 3))
        ' A non-numeric header field 3 makes CInt throw into the calling handler, which logs it.
        For idx As Integer = 0 To num_of_records - 1
            tmp.Append(Constants.General.ZERO)
            tmp.Append(Constants.ReqResp.FS)
        Next
        Return tmp.ToString
    End Function

    ''' <summary>
    ''' Adds the trade in record 5 of recObj to the list's totals row and to the status bar totals.
    ''' Each panel holds a label followed by its running figure, so each update reads the number
    ''' after the colon, adds the trade and writes the label plus the new sum back. Any exception,
    ''' such as a non-integer quantity, is logged and ends the update part way through.
    ''' </summary>
    Private Sub 거래목록_계산(ByVal t_nvOrderNoIndexInRec As Integer, ByVal recObj As RecordSplitter.RecordHelper)
        Dim listaddLvw As InheritedList.InheritedVirtualListfast
        Dim fdIsSellNBuy As Boolean
        Dim calValue1 As Double
        Dim totQty As Integer
        Dim dblTotPrice As Double

        ' Called while 거래목록_체결응답 already holds this lock; SyncLock is reentrant on the same
        ' thread, so this does not block.
        SyncLock lstOrders
            Try
                listaddLvw = lstOrders

                ' The last row is taken to be the totals row.
                Dim totalRowIndex As Integer = CType(listaddLvw, VirtualObjectListView).GetItemCount - 1

                ' Integer.Parse rejects decimal or empty quantities, so such trades throw and skip
                ' every total.
                Dim tradeQuantity As Integer = Integer.Parse(recObj.getField(5, colQuantity))
                Dim tradeValue As Double = CDbl(recObj.getField(5, colTradeValue))
                Dim initMargin As String = recObj.getField(5, colMultiplier)
                Dim newQty As String = listaddLvw.GetItemAt(totalRowIndex, colQuantity)   'Quantity of the totals row
                Dim newQtyonTrd As String = listaddLvw.GetItemAt(totalRowIndex, colTradeValue)
                Dim instrument As String = recObj.getField(5, colInstrument)
                Dim companyName As String = recObj.getField(5, colSymbol)
                Dim market As String = recObj.getField(5, colMarket)

                ' The multiplier field seeds initMargin, which getInitialMarginPrice may replace.
                ' An empty result or Constants.General.NO falls back to 1, and Integer.Parse then
                ' requires a whole number.
                initMargin = getInitialMarginPrice(companyName, market, initMargin)

                If String.IsNullOrEmpty(initMargin) OrElse initMargin = Constants.General.NO Then
                    initMargin = 1
                End If

                Dim dblMargin As Integer = Integer.Parse(initMargin)

                ' The totals row changes only when the list includes one and its cell is numeric:
                ' a total quantity of 500 plus a trade of 100 becomes 600, and the value cell adds
                ' tradeValue the same way.
                If CType(lstOrders, VirtualObjectListView).IsTotalIncluded AndAlso newQty.Trim.Length > 0 AndAlso IsNumeric(newQty) Then
                    listaddLvw.SetModifiedValueToRecord(CStr(CInt(newQty) + tradeQuantity), totalRowIndex, colQuantity, True, True)                  'QUANTITY
                End If

                If CType(lstOrders, VirtualObjectListView).IsTotalIncluded AndAlso newQtyonTrd.Trim.Length > 0 AndAlso IsNumeric(newQtyonTrd) Then
                    listaddLvw.SetModifiedValueToRecord(CStr(CDbl(newQtyonTrd) + tradeValue), totalRowIndex, colTradeValue, True, True)
                End If

                ' A side that is neither BUY nor SELL leaves fdIsSellNBuy at False, so the trade
                ' is counted as a sell.
                If recObj.getField(5, colBuySell).Trim.ToUpper = Constants.General.BUY Then
                    fdIsSellNBuy = True
                ElseIf recObj.getField(5, colBuySell).Trim.ToUpper = Constants.General.SELL Then
                    fdIsSellNBuy = False
                End If

                ' The count is GetItemCount, so it includes a totals row when the list has one.
                sbarTotal.Text = constForTXT.CTRL_TOTAL & CType(listaddLvw, VirtualObjectListView).GetItemCount

                If fdIsSellNBuy Then

                    '====================BUY=========================

                    Dim Qr_BuyQty As String
                    Dim Qr_BuyPrice As String
                    Dim Qr_BuyQtyOosp As String

                    Qr_BuyQty = String.Empty
                    Qr_BuyPrice = String.Empty
                    Qr_BuyQtyOosp = String.Empty

                    If sbarTotalBuy.Text.Trim.Length > 0 Then
                        ' Takes the text after the first colon, so "Buy Qty:1500" gives "1500";
                        ' without a colon IndexOf returns -1 and the whole text is taken.
                        Qr_BuyQty = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf(constForTXT.CTRL_COLON) + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf(constForTXT.CTRL_COLON))
                    End If

                    If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                        Qr_BuyPrice = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf(constForTXT.CTRL_COLON) + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf(constForTXT.CTRL_COLON))
                    End If

                    If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                        Qr_BuyQtyOosp = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf(constForTXT.CTRL_COLON) + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf(constForTXT.CTRL_COLON))
                    End If

                    ' A panel is updated only when it already shows a figure. An empty quantity
                    ' panel stays empty and the net quantity is left unchanged.
                    If Qr_BuyQty IsNot Nothing AndAlso Qr_BuyQty.Trim.Length > 0 Then

                        sbarTotalBuy.Text = constForTXT.CTRL_BUY_QUANTITY
                        totQty = CInt(Qr_BuyQty) + tradeQuantity
                        sbarTotalBuy.Text &= totQty

                        ' Buys add: a net of 150 and a buy of 50 give 200.
                        dblNetQuantity = dblNetQuantity + tradeQuantity
                        sbarNetQty.Text = constForTXT.CTRL_NET_QUANTITY & dblNetQuantity
                    End If

                    If Qr_BuyPrice IsNot Nothing AndAlso Qr_BuyPrice.Trim.Length > 0 Then
                        sbarTotalBuyValue.Text = constForTXT.CTRL_BUY_VALUE
                        ' dblTotPrice stays 0 when the value panel is empty, which then makes the
                        ' average below 0.
                        dblTotPrice = CDbl(Qr_BuyPrice) + tradeValue
                        sbarTotalBuyValue.Text &= CDbl(Qr_BuyPrice) + tradeValue
                    End If

                    ' Grows on every buy, even when the panels are skipped: multiplier 2 and
                    ' quantity 50 add 100.
                    lngTotalBuyQuantity = lngTotalBuyQuantity + CInt(initMargin) * tradeQuantity

                    ' Average is total value over weighted quantity: 15000 over 150 gives 100.
                    ' FormatNumber's text goes back through CDbl, so "100.0000" is shown as 100.
                    If Qr_BuyQtyOosp IsNot Nothing AndAlso Qr_BuyQtyOosp.Trim.Length > 0 Then

                        If initMargin IsNot Nothing AndAlso initMargin.Trim.Length > 0 AndAlso IsNumeric(initMargin) Then
                            ' Instruments whose text contains KEEP_TWO_DECIMALS round the average
                            ' to 2 places; others round it to 4.
                            If Not String.IsNullOrEmpty(instrument) AndAlso instrument.Contains(constForTXT.KEEP_TWO_DECIMALS) Then

                                calValue1 = CDbl(FormatNumber((dblTotPrice / lngTotalBuyQuantity), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            Else

                                calValue1 = CDbl(FormatNumber((dblTotPrice / lngTotalBuyQuantity), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            End If
                        Else
                            calValue1 = CDbl(FormatNumber((dblTotPrice / lngTotalBuyQuantity), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        End If
                        sbpBuyAvgPrc.Text = constForTXT.CTRL_BUY_AVERAGEPRICE
                        sbpBuyAvgPrc.Text &= calValue1
                    End If

                Else

                    '====================SELL=========================

                    Dim Qr_SellQty As String
                    Dim Qr_SellPrice As String
                    Dim Qr_SellQtyOosp As String

                    Qr_SellQty = String.Empty
                    Qr_SellPrice = String.Empty
                    Qr_SellQtyOosp = String.Empty

                    If sbarTotalSell.Text.Trim.Length > 0 Then
                        ' The sell side mirrors the buy side, with the same colon parsing and the
                        ' same rule that empty panels stay untouched.
                        Qr_SellQty = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf(constForTXT.CTRL_COLON) + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf(constForTXT.CTRL_COLON))
                    End If

                    If sbarTotalSellValue.Text.Trim.Length > 0 Then
                        Qr_SellPrice = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf(constForTXT.CTRL_COLON) + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf(constForTXT.CTRL_COLON))
                    End If

                    If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                        Qr_SellQtyOosp = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf(constForTXT.CTRL_COLON) + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf(constForTXT.CTRL_COLON))
                    End If

                    If Not Qr_SellQty Is Nothing AndAlso Qr_SellQty.Trim.Length > 0 Then

                        sbarTotalSell.Text = constForTXT.CTRL_SELL_QUANTITY
                        totQty = CInt(Qr_SellQty) + tradeQuantity
                        sbarTotalSell.Text &= totQty

                        ' Sells subtract: a net of 200 after a sell of 50 becomes 150.
                        dblNetQuantity = dblNetQuantity - tradeQuantity
                        sbarNetQty.Text = constForTXT.CTRL_NET_QUANTITY & dblNetQuantity
                    End If

                    If Not Qr_SellPrice Is Nothing AndAlso Qr_SellPrice.Trim.Length > 0 Then
                        sbarTotalSellValue.Text = constForTXT.CTRL_SELL_VALUE
                        dblTotPrice = CDbl(Qr_SellPrice) + tradeValue
                        sbarTotalSellValue.Text &= dblTotPrice
                    End If

                    ' Sell-side weighted quantity divides the sell value total the same way the
                    ' buy sum divides the buy value total.
                    lngTotalSellQuantity = lngTotalSellQuantity + CInt(initMargin) * tradeQuantity

                    If Not Qr_SellQtyOosp Is Nothing AndAlso Qr_SellQtyOosp.Trim.Length > 0 Then

                        If Not initMargin Is Nothing AndAlso initMargin.Trim.Length > 0 AndAlso IsNumeric(initMargin) Then

                            If Not String.IsNullOrEmpty(instrument) AndAlso instrument.Contains(constForTXT.KEEP_TWO_DECIMALS) Then

                                calValue1 = CDbl(FormatNumber((dblTotPrice / lngTotalSellQuantity), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            Else

                                calValue1 = CDbl(FormatNumber((dblTotPrice / lngTotalSellQuantity), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            End If
                        Else
                            calValue1 = CDbl(FormatNumber((dblTotPrice / lngTotalSellQuantity), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        End If
                        sbpSellAvgPrc.Text = constForTXT.CTRL_SELL_AVERAGEPRICE
                        sbpSellAvgPrc.Text &= calValue1

                    End If
                End If

                listaddLvw = Nothing

                ' Controls are re-enabled only when every step above succeeded; an exception skips
                ' this line.
                EnableControls(True)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(constForTXT.TOTALS & ex.Message)
            End Try
        End SyncLock
    End Sub

End Class
