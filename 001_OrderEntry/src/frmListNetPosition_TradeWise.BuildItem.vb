' Turns one trade record into a delimited row for the trade-wise net position list, merging it
' with any row already in the list for the same key. BuildItem reads the trade's fields from row 0
' of the record helper. It builds a key from scrip, exchange, market, segment, segment key,
' buy/sell flag and client, then looks that key up in the list control's key column. When a row
' matches, the quantities, amounts and prices stored in it become the running totals; when none
' matches, start-of-day positions from ZALRORO.StartOfDayPositions seed the net figures. The
' output follows the list's current column headers, so the column index fields must point into the
' same layout the list control shows.
Imports RecordSplitter
Imports System.Text
Imports System.Runtime.InteropServices
Imports Utilities
Imports GUI
Imports Constants
Imports SharedFunctions

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm
#Region " Class Variables "

    ''' <summary>
    ''' A field index in the trade record, not a list column. Its value fills the LABEL_MARKET
    ''' column.
    ''' </summary>
    Private Const CTCL_COLUMN_INDEX As Integer = 32

#End Region

    ''' <summary>
    ''' List-control column indexes read back from the matched row. A value of 0 turns off reading
    ''' that column, so no field can ever be read back from column 0.
    ''' </summary>
    Private lBuyPriceColumn As Short, lBuyQtyColumn As Short, lBuyAmountColumn As Short, lSellPriceColumn As Short, lSellQtyColumn As Short, lSellAmountColumn As Short
    ''' <summary>
    ''' lKeyColumn is the column searched for the composite key. The value -999 makes BuildItem
    ''' return STR_BLANK before any lookup.
    ''' </summary>
    Private lClosingRateColumn As Short, lTodayNetQtyColumn As Short, lTodayNetAmountColumn As Short, lNetQtyColumn As Short, lNetAmountColumn As Short, lKeyColumn As Short


    ''' <summary>
    ''' Returns the row text, or Nothing when the list has no header data. On any exception it logs
    ''' and returns whatever had been appended so far. lSearchIndex receives the lookup result, and
    ''' it is left unchanged when the method returns at the key-column check or fails before the
    ''' lookup.
    ''' </summary>
    Private Function BuildItem(ByVal lRecHelper As RecordSplitter.RecordHelper, ByRef lSearchIndex As Long) As String
        Dim lBuilder As New StringBuilder()

        Dim lExchange As String = SP
        Dim lMarket As String = SP
        Dim lSegment As String = SP
        Dim lScrip As String = SP
        Dim lClient As String = SP
        Dim lBSType As String = SP
        Dim lBuySell As String = SP

        Dim lBuySellFlag As Boolean = False
        Dim lBuy As Boolean
        Dim lTradePrice As Double
        Dim lTradeQuantity As Long
        Dim lTradeAmount As Double
        Dim lMultiplier As Long
        Dim lClosingAveragePrice As Double
        Dim lBoughtQuantity, lSoldQuantity As Long
        Dim lBoughtAmount, lSoldAmount As Double
        Dim lBuyAveragePrice, lSellAveragePrice As Double
        Dim lClosingRate As Double
        Dim lOpenQuantity As Long
        Dim lOpenAmount As Double
        Dim lTodayNetQuantity, lTodayNetAmount, lTodayAveragePrice As Double
        Dim lNetAmount As Double
        Dim lNetQuantity As Long
        Dim lNetTurnOver, lNetTotalQuantity, lNetAveragePrice As Double
        Dim lSODValues As ZALRORO.StartOfDayPositions.SDvalues
        Dim lTotalBroughtTurnOver, lTotalBroughtQuantity As Long
        Dim lAveragePrice As Double
        Dim lFound As Boolean

        'open position
        Dim lSearchString As New StringBuilder()
        Dim lPartialKey As String
        Dim lSegmentKey As String
        Dim lTradeInCash As String
        Dim lCallPut As String = STR_BLANK

        Dim lPrice As Double = 0

        Try
            ' All fields come from row 0 of the record. The market id depends on both the segment
            ' and the instrument name in field 35.
            lExchange = GetExchangeId(lRecHelper.getField(0, 3))
            lMarket = GetMarketIDBasedOnSegmentNInstrumentName(GetSegmentId(lRecHelper.getField(0, 4)), lRecHelper.getField(0, 35))
            lScrip = lRecHelper.getField(0, 5)

            lSegment = GetSegmentId(lRecHelper.getField(0, 4).Trim)
            lSegmentKey = lRecHelper.getField(0, 31)

            lClient = lRecHelper.getField(0, 16)
            lCallPut = lRecHelper.getField(0, 29)
            ' CDbl and CLng throw on non-numeric text, which skips the whole row build and lands
            ' in the catch block with an empty builder.
            lTradePrice = CDbl(lRecHelper.getField(0, 10))
            lTradeQuantity = CLng(lRecHelper.getField(0, 9))
            lTradeAmount = CDbl(lRecHelper.getField(0, 43))
            lMultiplier = CLng(lRecHelper.getField(0, 44))
            lTradeInCash = lRecHelper.getField(0, 41)

            ' Field 41 alone decides whether the trade adds to or subtracts from the running
            ' quantities and amounts. Field 42 below only sets the key flag and the displayed
            ' buy/sell text, so the two fields are read independently.
            If lTradeInCash.Trim().ToUpper = BUY Then
                lBuy = True
            Else
                lBuy = False
            End If

            lPrice = lTradePrice

            ' Anything other than the buy id is treated as a sell and gets flag N in the key.
            lBuySell = lRecHelper.getField(0, 42)
            If lBuySell.ToUpper() = IO_SR_BUY_BS_ID Then
                lBuySellFlag = True
                lBSType = "Y"
                lBuySell = IO_SR_BUY_BS_ID
            Else
                lBuySellFlag = False
                lBSType = "N"
                lBuySell = IO_SR_SELL_BS_Name()
            End If

            'creating ID
            lSearchString.Append(lScrip)
            ' Key parts are joined with SF in a fixed order. The list lookup matches this exact
            ' text, so changing the order or the separator stops existing rows from matching.
            lSearchString.Append(SF)
            lSearchString.Append(lExchange)
            lSearchString.Append(SF)
            lSearchString.Append(lMarket)
            ' A snapshot taken after scrip, exchange and market only; it is emitted under
            ' LABEL_PRODUCT_TYPE.
            lPartialKey = lSearchString.ToString()
            lSearchString.Append(SF)
            lSearchString.Append(lSegment)
            lSearchString.Append(SF)
            lSearchString.Append(lSegmentKey)
            lSearchString.Append(SF)
            lSearchString.Append(lBSType)
            lSearchString.Append(SF)
            lSearchString.Append(lClient)

            ' Checked after the key is built but before lSearchIndex is written, so the caller's
            ' value survives this early return.
            If lKeyColumn = -999 Then Return STR_BLANK

            ' Matches the trimmed key in lKeyColumn from row 0 onward; a result above -1 is a row
            ' index.
            lSearchIndex = GetListControl().FindTextMatchInRange(lSearchString.ToString().Trim(), 0, lKeyColumn, False)

            If lSearchIndex > -1 Then
                lFound = True
                ' Each stored column is read only when it is configured and its text is numeric.
                ' Otherwise the running value stays at zero, so a blank cell counts as no prior
                ' position.
                If lBuyQtyColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lBuyQtyColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lBoughtQuantity = CLng(lTempString)
                    End If
                End If

                If lBuyAmountColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lBuyAmountColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lBoughtAmount = CDbl(lTempString)
                    End If
                End If

                If lSellQtyColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lSellQtyColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lSoldQuantity = CLng(lTempString)
                    End If
                End If

                If lSellAmountColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lSellAmountColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lSoldAmount = CDbl(lTempString)
                    End If
                End If

                If lBuyPriceColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lBuyPriceColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lBuyAveragePrice = CDbl(lTempString)
                    End If
                End If

                If lSellPriceColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lSellPriceColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lSellAveragePrice = CDbl(lTempString)
                    End If
                End If

                If lTodayNetQtyColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lTodayNetQtyColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lOpenQuantity = CLng(lTempString)
                    End If
                End If

                If lTodayNetAmountColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lTodayNetAmountColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lOpenAmount = CDbl(lTempString)
                    End If
                End If

                If lClosingRateColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lClosingRateColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lClosingRate = CDbl(lTempString)
                    End If
                End If

                If lNetAmountColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lNetAmountColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lNetAmount = CDbl(lTempString)
                    End If
                End If

                If lNetQtyColumn <> 0 Then
                    Dim lTempString As String = GetListControl().GetItemAt(lSearchIndex, lNetQtyColumn)

                    If Not String.IsNullOrWhiteSpace(lTempString) AndAlso IsNumeric(lTempString) Then
                        lNetQuantity = CLng(lTempString)
                    End If
                End If

            End If
            ' A nonzero quantity converts to True, which guards the division. Currency uses 4
            ' decimals and other markets 2, so amount 1000 over quantity 3 gives 333.33 outside
            ' currency.
            If lTradeQuantity Then
                If lMarket = MKT_CURRENCY_VALUE Then
                    lClosingAveragePrice = FormatNumber((lTradeAmount / lTradeQuantity), 4)
                Else
                    lClosingAveragePrice = FormatNumber((lTradeAmount / lTradeQuantity), 2)
                End If
            End If

            ' The running amount is signed: buys add and sells subtract. With no matched row the
            ' trade alone starts the total, negated for a sell.
            If lFound Then
                If lBuy Then
                    lTodayNetAmount = lTradeAmount + lOpenAmount
                Else
                    lTodayNetAmount = lOpenAmount - lTradeAmount
                End If
            Else
                If lBuy Then
                    lTodayNetAmount = lTradeAmount
                Else
                    lTodayNetAmount = -lTradeAmount
                End If
            End If

            ' Quantity follows the same signed rule. For example, a matched row with open quantity
            ' 10 and amount 1000, plus a sell of 4 for 480, gives quantity 6 and amount 520.
            If lFound Then
                If lBuy Then
                    lTodayNetQuantity = lTradeQuantity + lOpenQuantity
                Else
                    lTodayNetQuantity = lOpenQuantity - lTradeQuantity
                End If
            Else
                If lBuy Then
                    lTodayNetQuantity = lTradeQuantity
                Else
                    lTodayNetQuantity = -lTradeQuantity
                End If
            End If

            ' Continuing that example, 520 / 6 gives 86.67. A net quantity of zero yields 0
            ' instead of dividing.
            If lFound Then
                If lTodayNetQuantity <> 0 Then
                    If lMarket = MKT_CURRENCY_VALUE Then
                        lTodayAveragePrice = FormatNumber((CDbl(lTodayNetAmount / lTodayNetQuantity)), 4)
                    Else
                        lTodayAveragePrice = FormatNumber((CDbl(lTodayNetAmount / lTodayNetQuantity)), 2)
                    End If
                Else
                    lTodayAveragePrice = 0
                End If
            Else
                ' A new row's average is the raw trade price, not amount over quantity.
                lTodayAveragePrice = lTradePrice
            End If

            ' Start-of-day buy and sell totals are fetched on both paths, because the balance
            ' columns and the new-row seeding below both use them.
            lSODValues = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(lSegmentKey, lExchange, lMarket, lScrip, lClient, "N")

            ' Turnover and quantity are both buy minus sell, so the two carry the same sign for a
            ' long position.
            lTotalBroughtTurnOver = lSODValues.SDBuyAmount - lSODValues.SDSellAmount
            lTotalBroughtQuantity = lSODValues.SDBuyQuantity - lSODValues.SDSellQuantity

            ' Only a long carried position gets an average; a flat or short one leaves it at zero.
            If lTotalBroughtQuantity > 0 Then
                ' The result is the absolute start-of-day turnover per unit, times 100 outside the
                ' currency market. For example, turnover 2500 and quantity 5 give 2500, then
                ' 250000, and 50000 after dividing by 5 and taking the absolute value.
                lAveragePrice = lTotalBroughtTurnOver
                If lMarket <> MKT_CURRENCY_VALUE Then
                    lAveragePrice = lAveragePrice * 100.0
                End If
                lAveragePrice = Math.Abs(lAveragePrice / lTotalBroughtQuantity)
            End If

            ' A matched row uses its stored net amount and quantity as they are. Only a new row
            ' seeds them from the start-of-day figures.
            If Not lFound Then
                lNetAmount = lTotalBroughtTurnOver
                lNetQuantity = lTotalBroughtQuantity
            End If

            ' Example for a new row: carried quantity 10 with turnover 2000, then a buy of 5 for
            ' 1100, gives net turnover 3100 and quantity 15. That is an average of 206.67 when
            ' shown with 2 decimals.
            If lBuy Then
                lNetTurnOver = lNetAmount + lTradeAmount
                lNetTotalQuantity = (lNetQuantity + lTradeQuantity)
            Else
                lNetTurnOver = lNetAmount - lTradeAmount
                lNetTotalQuantity = (lNetQuantity - lTradeQuantity)
            End If

            ' A flat position also zeroes the turnover, so a closed position shows no leftover
            ' amount.
            If lNetTotalQuantity = 0 Then
                lNetTurnOver = 0
                lNetAveragePrice = 0
            Else
                lNetAveragePrice = CDbl(lNetTurnOver / lNetTotalQuantity)
            End If

            ' Output columns follow the list's current headers, so the row lines up with whatever
            ' column set is showing.
            Dim lHeader As String = GetListControl().GetHeaderString()
            Dim lColumnHeaders As String() = GetListControl().GetColumnHeaders()

            ' Returns Nothing here, which differs from the STR_BLANK returned when no key column
            ' is set.
            If lColumnHeaders Is Nothing OrElse lHeader Is Nothing Then Return Nothing

            Dim lHeaderLength As Integer = lColumnHeaders.Length

            ' Row layout: PS, the column count, RS, the header string, RS, then one value per
            ' header, each followed by FS.
            lBuilder.Append(PS)
            lBuilder.Append(lHeaderLength)
            lBuilder.Append(RS)
            lBuilder.Append(lHeader)

            lBuilder.Append(RS)

            For i As Integer = 0 To lColumnHeaders.Length - 1
                Dim lCnstVal As String = lColumnHeaders(i).Trim().ToUpper()
                ' Headers are trimmed and upper-cased, then matched against the label constants.
                ' An unmatched header still gets a slot, so values stay aligned with their
                ' columns.
                Select Case lCnstVal
                    Case IFO_XN_ID
                        lBuilder.Append(GetExchangeString(lExchange))

                    Case IFO_MI_ID
                        lBuilder.Append(GetMarketString(lMarket))

                    Case LABEL_MARKET
                        ' A raw record field, not a derived value.
                        lBuilder.Append(lRecHelper.getField(0, CTCL_COLUMN_INDEX))

                    Case LABEL_MTM_NTMCM_SCRIPCODE
                        lBuilder.Append(lRecHelper.getField(0, 36))

                    Case LABEL_BUYSELL
                        lBuilder.Append(lBuySell)

                    ' These start-of-day values are computed above and do not depend on today's
                    ' trades.
                    Case LABEL_AVERAGE_BOUGHT_PRICE
                        lBuilder.Append(lAveragePrice)

                    Case LABEL_BALANCE_QTY
                        lBuilder.Append(lTotalBroughtQuantity)

                    Case LABEL_BALANCE_AMT
                        lBuilder.Append(lTotalBroughtTurnOver)

                    Case LABEL_AVERAGE_COST
                        ' Buy-side average. For a buy on a matched row with a prior bought amount,
                        ' the trade is blended in: 100 units for 10000 plus 50 for 6000 gives
                        ' 16000 / 150 = 106.67. Otherwise a buy shows its own average, and a sell
                        ' re-emits the stored buy average.
                        If lBuy Then
                            ' Average Cost Price
                            If lFound AndAlso lBoughtAmount > 0 Then
                                If lMarket = MKT_CURRENCY_VALUE Then
                                    lBuilder.Append(FormatNumber(CDbl((lTradeAmount + lBoughtAmount) / (lTradeQuantity + lBoughtQuantity)), 4))
                                Else
                                    lBuilder.Append(FormatNumber(CDbl((lTradeAmount + lBoughtAmount) / (lTradeQuantity + lBoughtQuantity)), 2))
                                End If
                            Else
                                lBuilder.Append(lClosingAveragePrice)
                            End If
                        Else
                            lBuilder.Append(lBuyAveragePrice)
                        End If

                    Case LABEL_NT_QTY
                        ' Buy quantity and amount grow only on a buy. A sell re-emits the stored
                        ' values, which are zero for a new row.
                        If lBuy Then
                            lBuilder.Append(lTradeQuantity + lBoughtQuantity)
                        Else
                            lBuilder.Append(lBoughtQuantity)
                        End If

                    Case LABEL_NT_AMT
                        If lBuy Then
                            If lFound Then
                                lBuilder.Append(lTradeAmount + lBoughtAmount)
                            Else
                                lBuilder.Append(lTradeAmount)
                            End If
                        Else
                            lBuilder.Append(lBoughtAmount)
                        End If

                    Case LABEL_AVG_COST_PRICE
                        If lBuy Then
                            lBuilder.Append(lSellAveragePrice)
                        Else
                            ' Mirrors the buy-side average for sells, blending the trade with the
                            ' stored sold amount and quantity.
                            If lFound AndAlso lSoldAmount > 0 Then
                                If lMarket = MKT_CURRENCY_VALUE Then
                                    lBuilder.Append(FormatNumber(CDbl((lTradeAmount + lSoldAmount) / (lTradeQuantity + lSoldQuantity)), 4))
                                Else
                                    lBuilder.Append(FormatNumber(CDbl((lTradeAmount + lSoldAmount) / (lTradeQuantity + lSoldQuantity)), 2))
                                End If
                            Else
                                lBuilder.Append(lClosingAveragePrice)
                            End If
                        End If

                    ' Sell totals mirror the buy totals: only a sell adds to them.
                    Case LABEL_SELL_NT_QTY
                        If lBuy Then
                            lBuilder.Append(lSoldQuantity)
                        Else
                            lBuilder.Append(lTradeQuantity + lSoldQuantity)
                        End If

                    Case LABEL_SELL_NT_AMT
                        If lBuy Then
                            lBuilder.Append(lSoldAmount)
                        Else
                            If lFound Then
                                lBuilder.Append(lTradeAmount + lSoldAmount)
                            Else
                                lBuilder.Append(lTradeAmount)
                            End If
                        End If

                    Case LABEL_MTM_NTMCM_QTY
                        lBuilder.Append(lTodayNetQuantity)

                    Case LABEL_MTM_NTMCM_AMT
                        If lMarket = MKT_CURRENCY_VALUE Then
                            lBuilder.Append(FormatNumber(lTodayNetAmount, 4))
                        Else
                            lBuilder.Append(FormatNumber(lTodayNetAmount, 2))
                        End If

                    ' Today's average is shown as an absolute value. The sign of a short position
                    ' is dropped here but kept in the net quantity and amount columns.
                    Case LABEL_TMPROFIT
                        If lMarket = MKT_CURRENCY_VALUE Then
                            lBuilder.Append(FormatNumber(Math.Abs(lTodayAveragePrice), 4))
                        Else
                            lBuilder.Append(FormatNumber(Math.Abs(lTodayAveragePrice), 2))
                        End If

                    Case LABEL_MTM_NTMCM_AVERAGE_COST_PRICE
                        If lMarket = MKT_CURRENCY_VALUE Then
                            lBuilder.Append(FormatNumber(lNetAveragePrice, 4))
                        Else
                            lBuilder.Append(FormatNumber(lNetAveragePrice, 2))
                        End If

                    Case LABEL_MTM_NTMCM_NETQTY
                        lBuilder.Append(lNetTotalQuantity)

                    Case LABEL_MTM_NTMCM_NETAMT
                        If lMarket = MKT_CURRENCY_VALUE Then
                            lBuilder.Append(FormatNumber(lNetTurnOver, 4))
                        Else
                            lBuilder.Append(FormatNumber(lNetTurnOver, 2))
                        End If

                    ' This is the trade price of this record, not a value read from the list's
                    ' closing rate column.
                    Case LABEL_CLOSINGRATE
                        lBuilder.Append(lPrice)

                    ' Net-position figures go to CalculateNetValue here, and today's figures go to
                    ' it in the trade price column below. CInt on the exchange id throws for
                    ' non-numeric text, which aborts the rest of the row; CInt on the quantity
                    ' rounds the Double.
                    Case LABEL_NETPRICE
                        If lMarket = MKT_CURRENCY_VALUE Then
                            lBuilder.Append(FormatNumber(CalculateNetValue(CInt(lExchange), lMarket, lPrice, CInt(lNetTotalQuantity), lNetAveragePrice, lMultiplier), 4))
                        Else
                            lBuilder.Append(FormatNumber(CalculateNetValue(CInt(lExchange), lMarket, lPrice, CInt(lNetTotalQuantity), lNetAveragePrice, lMultiplier), 2))
                        End If

                    Case LABEL_TRADE_PRICE
                        If lMarket = MKT_CURRENCY_VALUE Then
                            lBuilder.Append(FormatNumber(CalculateNetValue(CInt(lExchange), lMarket, lPrice, CInt(lTodayNetQuantity), lTodayAveragePrice, lMultiplier), 4))
                        Else
                            lBuilder.Append(FormatNumber(CalculateNetValue(CInt(lExchange), lMarket, lPrice, CInt(lTodayNetQuantity), lTodayAveragePrice, lMultiplier), 2))
                        End If

                    ' Emits the segment key read from record field 31.
                    Case LABEL_LOT
                        lBuilder.Append(lSegmentKey)

                    Case LABELS_CLIENT_NAME
                        lBuilder.Append(lClient)

                    ' From here on, these columns emit raw key parts under the labels shown: the
                    ' market id, the scrip, the partial key, the full key and the call/put field.
                    Case LABEL_EXCHANGE
                        lBuilder.Append(lMarket)

                    Case LABEL_Bull
                        lBuilder.Append(lScrip)

                    Case LABEL_PRODUCT_TYPE
                        lBuilder.Append(lPartialKey)

                    ' The full key as built, untrimmed, while the lookup above searches for its
                    ' trimmed form.
                    Case LABEL_ORDER_TYPE
                        lBuilder.Append(lSearchString.ToString())

                    Case LABEL_NARRATION
                        lBuilder.Append(lCallPut)

                    Case Else

                        lBuilder.Append(STR_BLANK) 'For all other unknown ones.
                End Select

                ' A separator goes after every column, including the last one, and the trailing
                ' one is removed after the loop.
                lBuilder.Append(FS)
            Next

            ' Removes the final FS. With zero headers nothing was appended after RS, so nothing is
            ' removed.
            If lHeaderLength > 0 Then
                lBuilder.Remove(lBuilder.Length - 1, 1)
            End If

        Catch ex As Exception
            ' Exceptions are only logged, and the method then returns the builder's partial
            ' contents rather than failing.
            Infrastructure.Logger.WriteLog("Error While Processing CASH FUTURE OPEN POSITION : " & ex.Message)
        End Try

        ' Empty when the failure came before any output, partial when it came mid-row.
        Return lBuilder.ToString
    End Function

End Class
