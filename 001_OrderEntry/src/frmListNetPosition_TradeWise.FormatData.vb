' Builds one display row for the trade-wise net position grid from a single trade record. The row
' merges the trade with the grid's current totals for the same position and with start-of-day
' figures. The column-index fields tell FormatDepthDataListNP which grid cells to read back. A
' negative index skips that read, and key_column set to -999 stops the function before any grid
' lookup. The function first reads record fields and builds a composite key. It then finds the
' matching grid row, computes net, open and break-even figures, and writes one cell per grid
' header in header order.
Imports System.Text
Imports Constants.General
Imports Utilities
Imports ZALRORO.StartOfDayPositions
Imports RecordSplitter
Imports Infrastructure

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Used only as a record field index: the TOKEN column is read from field 32 of the record.
    ''' </summary>
    Private Const PACKET_DATA_LEN As Integer = 32
    ''' <summary>
    ''' Each *_column field holds a grid column index; a negative value makes the function skip
    ''' reading that cell, so the matching total stays at zero.
    ''' </summary>
    Private buy_rate_column As Short
    Private buy_quantity_column As Short
    Private buy_value_column As Short
    Private sell_rate_column As Short
    Private sell_quantity_column As Short
    Private sell_value_column As Short
    Private net_rate_column As Short
    Private net_quantity_column As Short
    Private net_value_column As Short
    Private open_quantity_column As Short
    Private open_value_column As Short
    ''' <summary>
    ''' Column searched for the composite position key; the value -999 makes the function return
    ''' EMPTY right after the key is built.
    ''' </summary>
    Private key_column As Short


#Region "Format Data"
    ''' <summary>
    ''' Builds the net position row for a trade record
    ''' </summary>
    Private Function FormatDepthDataListNP(ByVal ar As RecordHelper, ByRef row_idx As Long) As String
        ' Builds one display row from a trade record. It merges the trade with any existing grid
        ' row for the same key and with start-of-day positions. Output is "#<column count>|<header
        ' string>|" followed by the cells in header order, joined by RECORD_SEPERATOR. If the grid
        ' has no headers, it returns Nothing. If an exception is thrown, it is logged and EMPTY
        ' is returned. row_idx receives the matching grid row, or a negative
        ' value when there is none.
        Dim buy_qty, sell_qty As Long
        ' These totals stay at zero when no grid row matches, or when a cell is blank or
        ' non-numeric, so later sums need no separate new-row handling for them.
        Dim buy_value, sell_value, buy_rate, sell_rate As Double
        Dim prev_net_qty As Long
        Dim prev_net_value, avg_cover_rate, open_value As Double
        Dim open_qty As Long
        Dim is_exist As Boolean
        Dim output_str As New StringBuilder
        Dim exc As String = EMPTY
        Dim market_id As String = EMPTY
        Dim segment_id As String = EMPTY
        Dim symbol_name As String = EMPTY
        Dim trans_type As String = EMPTY
        Dim product_code As String = EMPTY
        Dim product_type_str As String = EMPTY
        Dim product_matched As Boolean = False
        Dim buy_sell_str As String
        Dim is_buy As Boolean
        Dim trade_rate As Double
        Dim trade_qty As Long
        Dim trade_value, actual_rate, prev_net_rate, net_rate, net_qty, net_value, bep_rate, bep_qty, bep_value As Double
        Dim order_nr As Long
        Dim token_str As String
        Dim sdbsq_values As SDvalues
        Dim sdb_sq_value1, sdb_sq_quan As Long
        Dim net_value_str As New StringBuilder
        Dim order_key As String
        Dim expiry_dt As String = EMPTY
        Dim col_headers As String()
        Dim col_count As Integer
        Dim header_str, cell_str As String
        Dim last_rate As Double = 0
        Try
            ' All inputs come from row 0 of the record. A non-numeric rate, quantity, value or
            ' order field makes CDbl/CLng throw, which ends in the catch block and an EMPTY
            ' result.
            exc = GetExchangeId(ar.getField(0, 3))
            market_id = CStr(GetMarketIDBasedOnSegmentNInstrumentName(GetSegmentId(ar.getField(0, 4)),
                                                              ar.getField(0, 35)))
            symbol_name = ar.getField(0, 5)
            segment_id = GetSegmentId(ar.getField(0, 4).Trim)
            token_str = ar.getField(0, 31)
            trans_type = ar.getField(0, 16)
            expiry_dt = ar.getField(0, 29)
            trade_rate = CDbl(ar.getField(0, 10))
            trade_qty = CLng(ar.getField(0, 9))
            trade_value = CDbl(ar.getField(0, 43))
            order_nr = CLng(ar.getField(0, 44))
            buy_sell_str = ar.getField(0, 41)

            ' Any side other than BUY after trimming and upper-casing, blank included, is treated
            ' as a sell.
            If buy_sell_str.Trim.ToUpper = BUY Then
                is_buy = True
            Else
                is_buy = False
            End If
            ' The trade rate doubles as the last traded price for the actual-price cell and both
            ' MTM calculations.
            last_rate = trade_rate

            ' Only an exact case-insensitive MIS (not trimmed, so " MIS" does not match) maps to
            ' the MIS product; every other value, empty included, is normalised to NRML.
            product_type_str = ar.getField(0, 42)
            If product_type_str.ToUpper = MIS Then
                product_matched = True
                product_code = PROD_TYPE_MIS
                product_type_str = MIS
            Else
                product_matched = False
                product_code = PROD_TYPE_NRML
                product_type_str = NRML
            End If
            ' order_key keeps only symbol, exchange and market, e.g. ABC<sep>1<sep>2. The search
            ' key extends it with segment, token, product code and transaction type, so the same
            ' instrument under MIS and NRML lands on separate rows.
            net_value_str.Append(symbol_name)
            net_value_str.Append(KEY_SEPERATOR_CHR)
            net_value_str.Append(exc)
            net_value_str.Append(KEY_SEPERATOR_CHR)
            net_value_str.Append(market_id)
            order_key = net_value_str.ToString

            net_value_str.Append(KEY_SEPERATOR_CHR)
            net_value_str.Append(segment_id)

            net_value_str.Append(KEY_SEPERATOR_CHR)
            net_value_str.Append(token_str)

            net_value_str.Append(KEY_SEPERATOR_CHR)
            net_value_str.Append(product_code)

            net_value_str.Append(KEY_SEPERATOR_CHR)
            net_value_str.Append(trans_type)
            ' This check comes after the key is built but before any grid access, and it leaves
            ' row_idx as the caller passed it.
            If key_column = -999 Then
                Return EMPTY
            End If
            ' The trimmed key is searched from row 0 in key_column; a negative result means the
            ' trade opens a new row.
            row_idx = GetListView().FindTextMatchInRange(net_value_str.ToString.Trim, 0, key_column, True)
            ' Each stored total is read back only if its column exists and the cell parses as a
            ' number, otherwise it stays at zero.
            If row_idx > -1 Then
                is_exist = True
                If Not buy_quantity_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), buy_quantity_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then buy_qty = CLng(cell_str)
                End If
                If Not buy_value_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), buy_value_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then buy_value = CDbl(cell_str)
                End If
                If Not sell_quantity_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), sell_quantity_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then sell_qty = CLng(cell_str)
                End If
                If Not sell_value_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), sell_value_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then sell_value = CDbl(cell_str)
                End If
                If Not buy_rate_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), buy_rate_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then buy_rate = CDbl(cell_str)
                End If
                If Not sell_rate_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), sell_rate_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then sell_rate = CDbl(cell_str)
                End If
                If Not net_quantity_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), net_quantity_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then prev_net_qty = CLng(cell_str)
                End If
                If Not net_value_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), net_value_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then prev_net_value = CDbl(cell_str)
                End If
                If Not net_rate_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), net_rate_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then prev_net_rate = CDbl(cell_str)
                End If
                If Not open_value_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), open_value_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then open_value = CDbl(cell_str)
                End If
                If Not open_quantity_column < 0 Then
                    cell_str = GetListView().GetItemAtNew(CInt(row_idx), open_quantity_column)
                    If Not String.IsNullOrWhiteSpace(cell_str) AndAlso IsNumeric(cell_str) Then open_qty = CLng(cell_str)
                End If
            End If

            ' Per-unit price of this trade, rounded to 4 decimals for the currency market and 2
            ' otherwise. Example: value 1000, quantity 3 gives 333.33. The FormatNumber string is
            ' parsed back with CDbl so later sums use the rounded figure.
            If market_id = MKT_CURRENCY_VALUE Then
                actual_rate = CDbl(FormatNumber(trade_value / trade_qty, 4, TriState.UseDefault, TriState.UseDefault,
                                                TriState.UseDefault))
            Else
                actual_rate = CDbl(FormatNumber(trade_value / trade_qty, 2, TriState.UseDefault, TriState.UseDefault,
                                                TriState.UseDefault))
            End If

            ' Buys add to the stored net and sells subtract. Example: stored net qty 10, value
            ' 1000, then a sell of 4 worth 440 gives net qty 6 and net value 560. With no row the
            ' same result follows from a zero base.
            If (is_exist = True) Then
                If (is_buy = True) Then
                    net_value = trade_value + prev_net_value
                Else
                    net_value = prev_net_value - trade_value
                End If
            Else
                If (is_buy = True) Then
                    net_value = trade_value
                Else
                    net_value = -trade_value
                End If
            End If
            If (is_exist = True) Then
                If (is_buy = True) Then
                    net_qty = trade_qty + prev_net_qty
                Else
                    net_qty = prev_net_qty - trade_qty
                End If
            Else
                If (is_buy = True) Then
                    net_qty = trade_qty
                Else
                    net_qty = -trade_qty
                End If
            End If
            ' An existing row gets a net rate of net value divided by net quantity. A new row uses
            ' the raw trade rate rather than the rounded actual_rate. A flat position gets zero.
            If (is_exist = True) Then
                ' Continuing the example, 560 / 6 gives a net rate of 93.33 outside the currency
                ' market. A sell that takes the quantity to exactly 0 yields a rate of 0 instead
                ' of dividing by zero.
                If net_qty = 0 Then
                    net_rate = 0
                ElseIf market_id = MKT_CURRENCY_VALUE Then
                    net_rate = CDbl(FormatNumber((net_value / net_qty), 4, TriState.UseDefault, TriState.UseDefault,
                                                 TriState.UseDefault))
                Else
                    net_rate = CDbl(FormatNumber((net_value / net_qty), 2, TriState.UseDefault, TriState.UseDefault,
                                                 TriState.UseDefault))
                End If
            Else
                net_rate = trade_rate
            End If
            ' The start-of-day lookup always passes the NRML product code, whatever product this
            ' trade carries.
            sdbsq_values = getSDBSQtyNAmnt(token_str, exc, market_id, symbol_name, trans_type, PROD_TYPE_NRML)

            ' The value and the quantity are both buy minus sell, so the two carry the same sign.
            sdb_sq_value1 = sdbsq_values.SDBuyAmount - sdbsq_values.SDSellAmount
            sdb_sq_quan = sdbsq_values.SDBuyQuantity - sdbsq_values.SDSellQuantity
            ' The cover rate is set only for a positive start-of-day net quantity and otherwise
            ' stays 0. Outside the currency market the value is scaled by 100 first. Example:
            ' value 5000, quantity 10 gives 5000 * 100 / 10 = 50000.
            If sdb_sq_quan > 0 Then
                avg_cover_rate = sdb_sq_value1
                If market_id <> MKT_CURRENCY_VALUE Then avg_cover_rate *= 100
                avg_cover_rate = Math.Abs(avg_cover_rate / sdb_sq_quan)
            End If
            ' A new row starts its open position from the start-of-day net; an existing row
            ' continues from the open value and quantity already shown in the grid.
            If is_exist = False Then
                open_value = sdb_sq_value1
                open_qty = sdb_sq_quan
            End If

            ' Example: open qty 10 worth 1000 plus a buy of 5 worth 600 gives qty 15 and value
            ' 1600, so the break-even rate is 106.67. The rate is always shown unsigned via
            ' Math.Abs.
            If (is_buy = True) Then
                bep_value = open_value + trade_value
                bep_qty = open_qty + trade_qty
            Else
                bep_value = open_value - trade_value
                bep_qty = open_qty - trade_qty
            End If
            ' A flat break-even quantity also zeroes the value, so a closed position shows no
            ' residual amount.
            If bep_qty = 0 Then
                bep_value = 0
                bep_rate = 0
            Else
                bep_rate = Math.Abs(bep_value / bep_qty)
            End If
            ' Missing header data returns Nothing, which differs from the EMPTY returned on a -999
            ' key column or an exception.
            header_str = GetListView().GetHeaderString()
            col_headers = GetListView().GetColumnHeaders()
            If col_headers Is Nothing OrElse header_str Is Nothing Then Return Nothing
            col_count = col_headers.Length

            output_str.Append("#")
            output_str.Append(col_count)
            output_str.Append("|")
            output_str.Append(header_str)
            output_str.Append("|")
            ' Headers are matched after trimming and upper-casing. An unrecognised header still
            ' produces an empty cell, so the cell count always equals col_count and cells stay
            ' aligned with the header string.
            For indx = 0 To col_headers.Length - 1
                Select Case col_headers(indx).Trim.ToUpper
                    Case EXCHANGE
                        output_str.Append(GetExchangeString(exc))
                    Case MARKET
                        output_str.Append(GetMarketString(market_id))
                    Case TOKEN
                        ' This cell takes field 32 of the record, while INSTRUMENT_TOKEN below
                        ' emits field 31.
                        output_str.Append(ar.getField(0, PACKET_DATA_LEN))
                    Case SELECTED_INSTRUMENT
                        output_str.Append(ar.getField(0, 36))
                    Case PRODUCT_TYPE
                        output_str.Append(product_type_str)
                    ' These three headers receive, in order, the start-of-day cover rate, net
                    ' quantity and net value.
                    Case COVER_MIS_QUANTITY
                        output_str.Append(avg_cover_rate)
                    Case COVER_MIS_RATE
                        output_str.Append(sdb_sq_quan)
                    Case COVER_NRML_QUANTITY
                        output_str.Append(sdb_sq_value1)

                    ' On a buy the cell shows the average buy price including this trade. Example:
                    ' stored buy value 1000 over 10 plus a trade of 550 over 5 gives 1550 / 15 =
                    ' 103.33. With no row or a zero stored value it shows this trade's price. A
                    ' sell leaves the stored buy rate unchanged.
                    Case COVER_NRML_RATE
                        If (is_buy = True) Then
                            If ((is_exist = True) AndAlso (buy_value > 0)) Then
                                If (market_id = MKT_CURRENCY_VALUE) Then
                                    output_str.Append(FormatNumber(((trade_value + buy_value) / (trade_qty + buy_qty)),
                                                                   4, TriState.UseDefault, TriState.UseDefault,
                                                                   TriState.UseDefault))
                                Else
                                    output_str.Append(FormatNumber(((trade_value + buy_value) / (trade_qty + buy_qty)),
                                                                   2, TriState.UseDefault, TriState.UseDefault,
                                                                   TriState.UseDefault))
                                End If
                            Else
                                output_str.Append(actual_rate)
                            End If
                        Else
                            output_str.Append(buy_rate)
                        End If
                    ' The cumulative buy quantity grows only on a buy; a sell re-emits the stored
                    ' figure.
                    Case NET_COVER_QTY_COLUMN
                        If (is_buy = True) Then
                            output_str.Append(trade_qty + buy_qty)
                        Else
                            output_str.Append(buy_qty)
                        End If
                    ' The cumulative buy value follows the same rule; with no matching row the
                    ' stored value is zero, so the trade value alone is shown.
                    Case NET_COVER_VALUE_COLUMN
                        If (is_buy = True) Then
                            If (is_exist = True) Then
                                output_str.Append(trade_value + buy_value)
                            Else
                                output_str.Append(trade_value)
                            End If
                        Else
                            output_str.Append(buy_value)
                        End If
                    ' Mirror of the buy-side average for sells: a sell folds the trade into the
                    ' stored sell value and quantity, and a buy re-emits the stored sell rate.
                    Case NET_COVER_VALUE_NRML_COLUMN
                        If (is_buy = True) Then
                            output_str.Append(sell_rate)
                        Else
                            If (is_exist = True AndAlso sell_value > 0) Then
                                If (market_id = MKT_CURRENCY_VALUE) Then
                                    output_str.Append(FormatNumber(((trade_value + sell_value) / (trade_qty + sell_qty)),
                                                                   4, TriState.UseDefault, TriState.UseDefault,
                                                                   TriState.UseDefault))
                                Else
                                    output_str.Append(FormatNumber(((trade_value + sell_value) / (trade_qty + sell_qty)),
                                                                   2, TriState.UseDefault, TriState.UseDefault,
                                                                   TriState.UseDefault))
                                End If
                            Else
                                output_str.Append(actual_rate)
                            End If
                        End If

                    ' The cumulative sell quantity grows only on a sell.
                    Case BUY_SELL_COLUMN
                        If (is_buy = True) Then
                            output_str.Append(sell_qty)
                        Else
                            output_str.Append(trade_qty + sell_qty)
                        End If
                    ' The cumulative sell value grows only on a sell; a buy keeps the stored
                    ' figure.
                    Case BUY_SELL_NRML_COLUMN
                        If (is_buy = True) Then
                            output_str.Append(sell_value)
                        Else
                            If (is_exist = True) Then
                                output_str.Append(trade_value + sell_value)
                            Else
                                output_str.Append(trade_value)
                            End If
                        End If

                    ' Net quantity is written unformatted and keeps its sign, so a short position
                    ' shows a negative number.
                    Case NET_QTY_COLUMN
                        output_str.Append(net_qty)

                    Case NET_VALUE_COLUMN
                        If (market_id = MKT_CURRENCY_VALUE) Then
                            output_str.Append(FormatNumber(net_value, 4, TriState.UseDefault, TriState.UseDefault,
                                                           TriState.UseDefault))
                        Else
                            output_str.Append(FormatNumber(net_value, 2, TriState.UseDefault, TriState.UseDefault,
                                                           TriState.UseDefault))
                        End If
                    ' The rate is shown unsigned, so a short position shows the same magnitude as
                    ' a long one.
                    Case NET_RATE_COLUMN
                        If (market_id = MKT_CURRENCY_VALUE) Then
                            output_str.Append(FormatNumber(Math.Abs(net_rate), 4, TriState.UseDefault,
                                                           TriState.UseDefault, TriState.UseDefault))
                        Else
                            output_str.Append(FormatNumber(Math.Abs(net_rate), 2, TriState.UseDefault,
                                                           TriState.UseDefault, TriState.UseDefault))
                        End If
                    Case BEP
                        If (market_id = MKT_CURRENCY_VALUE) Then
                            output_str.Append(FormatNumber(bep_rate, 4, TriState.UseDefault,
                                                           TriState.UseDefault, TriState.UseDefault))
                        Else
                            output_str.Append(FormatNumber(bep_rate, 2, TriState.UseDefault,
                                                           TriState.UseDefault, TriState.UseDefault))
                        End If
                    Case NET_QTY_SP1_COLUMN
                        output_str.Append(bep_qty)
                    Case NET_QTY_VALUE_COLUMN
                        If (market_id = MKT_CURRENCY_VALUE) Then
                            output_str.Append(FormatNumber(bep_value, 4, TriState.UseDefault,
                                                           TriState.UseDefault, TriState.UseDefault))
                        Else
                            output_str.Append(FormatNumber(bep_value, 2, TriState.UseDefault,
                                                           TriState.UseDefault, TriState.UseDefault))
                        End If
                    Case COVERAGE_ACTUAL_PRICE
                        output_str.Append(last_rate)
                    ' MTM is computed from the break-even quantity and rate at the last traded
                    ' price. CInt on the exchange id or on a quantity outside the Int32 range
                    ' throws, and the whole row then comes back as EMPTY.
                    Case MTM_OVER_VALUE
                        If (market_id = MKT_CURRENCY_VALUE) Then
                            output_str.Append(
                                FormatNumber(CalculateNetValue(CInt(exc), market_id, last_rate, CInt(bep_qty),
                                                                bep_rate, order_nr), 4, TriState.UseDefault,
                                             TriState.UseDefault, TriState.UseDefault))
                        Else
                            output_str.Append(
                                FormatNumber(CalculateNetValue(CInt(exc), market_id, last_rate, CInt(bep_qty),
                                                                bep_rate, order_nr), 2, TriState.UseDefault,
                                             TriState.UseDefault, TriState.UseDefault))
                        End If
                    ' Same MTM calculation, but based on the running net quantity and net rate
                    ' instead of the break-even figures.
                    Case MTM_OVER_VALUE_NRML
                        If (market_id = MKT_CURRENCY_VALUE) Then
                            output_str.Append(
                                FormatNumber(CalculateNetValue(CInt(exc), market_id, last_rate, CInt(net_qty),
                                                                net_rate, order_nr), 4, TriState.UseDefault,
                                             TriState.UseDefault, TriState.UseDefault))
                        Else
                            output_str.Append(
                                FormatNumber(CalculateNetValue(CInt(exc), market_id, last_rate, CInt(net_qty),
                                                                net_rate, order_nr), 2, TriState.UseDefault,
                                             TriState.UseDefault, TriState.UseDefault))
                        End If

                    Case INSTRUMENT_TOKEN
                        output_str.Append(token_str)
                    Case TRANSACTION_TYPE
                        output_str.Append(trans_type)
                    Case SEGMENT_CONST
                        output_str.Append(market_id)
                    Case SYMBOL
                        output_str.Append(symbol_name)
                    ' This emits the three-part order key, while SEARCH_STRING emits the full key
                    ' whose trimmed form was used for the row lookup.
                    Case PRODUCT_TOKEN
                        output_str.Append(order_key)
                    Case SEARCH_STRING
                        output_str.Append(net_value_str.ToString)
                    Case EXPIRY_DATE_COLUMN
                        output_str.Append(expiry_dt)
                    Case Else
                        output_str.Append(EMPTY)
                End Select
                ' A separator follows every cell, including the last one.
                output_str.Append(RECORD_SEPERATOR)
            Next

            ' The single trailing separator character is removed; with no headers the output ends
            ' with the header string and its "|".
            If (col_count > 0) Then
                output_str.Remove(output_str.Length - 1, 1)
            End If
        Catch ex As Exception
            ' The exception is logged and no partial row reaches the caller.
            Logger.WriteLog("Exception in format depth data" & ex.Message)
            ' row_idx may already hold the looked-up row when this path is taken.
            Return EMPTY
        End Try
        ' Reached only after a full pass over the headers; the early returns above bypass it.
        Return output_str.ToString

    End Function
#End Region


End Class
