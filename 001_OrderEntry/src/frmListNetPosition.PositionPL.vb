' Recomputes the profit and loss figures of one row in the net position list when a new last
' traded price arrives for it. UpdatePositionPL reads the row's token, quantities, average prices,
' amounts and product type from the list control. It then fetches the start-of-day position for
' the client, user, exchange, market and token, and folds the carried net position into one side
' to get blended average prices. From these it derives an unrealised P&L on the blended position,
' plus a second figure built from today's quantities and the row's own average prices. It writes
' the scaled price, both figures and the total P&L back to the row, in the columns named by the
' column index fields. The start-of-day fields are overwritten by each call, so they hold the
' values of the row processed last.
Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm


#Region " Variables "

    ''' <summary>
    ''' Tab index compared with 3, together with the intraday split setting and the NSE exchange, to
    ''' send the LTP, unrealised, MTM and total figures to the intraday columns instead of the
    ''' regular ones.
    ''' </summary>
    Private mintActiveTab As Integer
    ''' <summary>
    ''' Token of the row being processed, read from the token column at the start of each update and
    ''' used for both the multiplier lookup and the start-of-day query.
    ''' </summary>
    Private mstrToken As String
    ''' <summary>
    ''' Lot size used for averages and P&amp;L outside NSE or ZALVITRO derivatives.
    ''' </summary>
    Private mlngLotSize As Long
    ''' <summary>
    ''' Client and user are passed, with exchange, market, token and product type, to the
    ''' start-of-day position query.
    ''' </summary>
    Private mstrClientId As String
    Private mstrUserId As String
    ''' <summary>
    ''' Start-of-day buy and sell quantities and amounts returned for the current row; replaced on
    ''' every update.
    ''' </summary>
    Private msdValues As ZALRORO.StartOfDayPositions.SDvalues
    ''' <summary>
    ''' Start-of-day buy amount minus sell amount, in the unscaled unit of the query; it is
    ''' multiplied by 0.0001 when added to today's amount.
    ''' </summary>
    Private mdblSDNetAmount As Double
    ''' <summary>
    ''' Start-of-day buy minus sell quantity; its sign decides whether the carried position is
    ''' folded into the buy side (zero or above) or the sell side (below zero).
    ''' </summary>
    Private mlngSDNetQty As Long
    ''' <summary>
    ''' Token column index, read with no sentinel check, unlike every other column index here.
    ''' </summary>
    Private mintTokenCol As Short
    ''' <summary>
    ''' This and the following quantity, amount and average price column indexes use -999 to mean
    ''' the column is absent, in which case the matching value keeps its default of 0 or empty text.
    ''' </summary>
    Private mintProductTypeCol As Short
    Private mintBuyQtyCol As Short
    Private mintBuyAmountCol As Short
    Private mintSellQtyCol As Short
    Private mintSellAmountCol As Short
    Private mintBuyAvgPriceCol As Short
    Private mintSellAvgPriceCol As Short
    ''' <summary>
    ''' Column indexes from here on are tested with less than zero: any negative value skips reading
    ''' or writing that cell.
    ''' </summary>
    Private mintRealizedPLCol As Short
    Private mintTotalPLCol As Short
    ''' <summary>
    ''' Intraday columns replace their regular counterparts only when the intraday split setting is
    ''' on, the exchange is NSE and the active tab is 3.
    ''' </summary>
    Private mintTotalPLIntradayCol As Short
    Private mintUnrealizedPLCol As Short
    Private mintUnrealizedPLIntradayCol As Short
    Private mintLTPCol As Short
    Private mintLTPIntradayCol As Short
    Private mintMTMCol As Short
    Private mintMTMIntradayCol As Short
    Private mintNetValueCol As Short


    ''' <summary>
    ''' Updates the P&amp;L cells of row pintRow from the raw price pdblLTP, which is scaled inside
    ''' before use. pblnNewRecord switches the realised P&amp;L read and every write to the list
    ''' control's New methods, while the token, quantity, price and amount cells are read with
    ''' GetItemAt in both cases. Any exception is swallowed by the catch at the end and stops the
    ''' update at that point.
    ''' </summary>
    Private Sub UpdatePositionPL(ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pdblLTP As Double, ByVal pintRow As Short, ByVal pintX As Integer, ByVal pintY As Integer, Optional ByVal pblnNewRecord As Boolean = False)

        Try
            Dim SDAvgPrice As Double = 0.0
            Dim SDAvgPrice_Physical As Double = 0.0
            Dim strMultiplier As String = ""
            mstrToken = GetListControl().GetItemAt(pintRow, mintTokenCol)
            ' The multiplier comes back as text and is converted with CInt at each use. Every
            ' market path calls CInt before the first cell is written, so a non-numeric multiplier
            ' throws there and no cell of the row changes.
            strMultiplier = Global.AppCommon.GlobalData.objMultiplierHash.GetMultiplierFromHash(mstrToken, pstrExchange, pstrMarket)

            ' MCX commodities use a multiplier of 1 whatever the lookup returned; the integer is
            ' stored as the text "1".
            If pstrExchange = Constants.General.EX_MCX_VALUE AndAlso pstrMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                strMultiplier = 1
            End If
            Dim strRealizedPL As String = ""
            ' Realised P&L stays as text; it only enters the total when IsNumeric accepts it.
            If Not mintRealizedPLCol < 0 Then
                If pblnNewRecord Then
                    strRealizedPL = GetListControl().GetItemAtNew(pintRow, mintRealizedPLCol)
                Else
                    strRealizedPL = GetListControl().GetItemAt(pintRow, mintRealizedPLCol)
                End If
            End If
            Dim strNetValue As String
            If Not mintNetValueCol < 0 Then
                If pblnNewRecord Then
                    strNetValue = GetListControl().GetItemAtNew(pintRow, mintNetValueCol)
                Else
                    strNetValue = GetListControl().GetItemAt(pintRow, mintNetValueCol)
                End If
            End If

            ' SBQty and SSQty hold today's quantities, kept at zero unless positive, and SBPrice
            ' and SSPrice hold the row's own average prices; together they feed the MTM figure.
            ' lngAvgBQty, lngAvgSQty, dblBuyAmount and dblSellAmount start from today's cells, may
            ' absorb the carried position, and feed BPL, SPL and the unrealised figure.
            Dim SBQty As Integer = 0
            Dim SSQty As Integer = 0
            Dim SBPrice As Double = 0.0
            Dim SSPrice As Double = 0.0

            Dim lngAvgBQty As Integer = 0
            Dim dblBuyAmount As Double = 0.0
            Dim strBuyAvgPrice As String = ""
            Dim BPL As Double = 0.0
            Dim lngAvgSQty As Integer = 0
            Dim dblSellAmount As Double = 0.0
            Dim strSellAvgPrice As String = ""
            Dim SPL As Double = 0.0
            Dim strBuyQty As String = ""
            Dim strSellQty As String = ""
            Dim strProductType As String = ""
            Dim strBuyAmount As String = ""
            Dim strSellAmount As String = ""

            ' A non-numeric quantity cell leaves the quantity at 0. A negative one is kept in
            ' lngAvgBQty but is not copied to SBQty.
            If Not mintBuyQtyCol = -999 Then
                strBuyQty = GetListControl().GetItemAt(pintRow, mintBuyQtyCol)
                If IsNumeric(strBuyQty) Then
                    lngAvgBQty = CInt(strBuyQty.Trim())
                End If

                If IsNumeric(lngAvgBQty) AndAlso lngAvgBQty > 0 Then
                    SBQty = lngAvgBQty
                End If
            End If

            ' Average price cells are taken as they stand; further below they are cut or rounded
            ' to 4 decimals for currency or 2 decimals otherwise.
            If Not mintBuyAvgPriceCol = -999 Then
                strBuyAvgPrice = GetListControl().GetItemAt(pintRow, mintBuyAvgPriceCol)
                If IsNumeric(strBuyAvgPrice) Then
                    SBPrice = CDbl(strBuyAvgPrice.Trim())
                End If
            End If

            If Not mintSellQtyCol = -999 Then
                strSellQty = GetListControl().GetItemAt(pintRow, mintSellQtyCol)
                If IsNumeric(strSellQty) Then
                    lngAvgSQty = CInt(strSellQty.Trim())
                End If

                If IsNumeric(lngAvgSQty) AndAlso lngAvgSQty > 0 Then
                    SSQty = lngAvgSQty
                End If

            End If

            If Not mintSellAvgPriceCol = -999 Then
                strSellAvgPrice = GetListControl().GetItemAt(pintRow, mintSellAvgPriceCol)
                If IsNumeric(strSellAvgPrice) Then
                    SSPrice = CDbl(strSellAvgPrice.Trim())
                End If
            End If

            If Not mintProductTypeCol = -999 Then
                strProductType = GetListControl().GetItemAt(pintRow, mintProductTypeCol)
            End If

            ' The product type narrows the start-of-day query; when the column is absent or the
            ' cell is empty, an empty string is passed.
            If strProductType = "" Then
                msdValues = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(mstrClientId, pstrExchange, pstrMarket, mstrToken, mstrUserId, "")
            Else
                msdValues = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(mstrClientId, pstrExchange, pstrMarket, mstrToken, mstrUserId, strProductType)
            End If

            ' Example: a start of day of 10 bought for 120000000 and 4 sold for 50000000 gives a
            ' net quantity of 6 and a net amount of 70000000, which becomes 7000 after the 0.0001
            ' scaling below.
            mdblSDNetAmount = msdValues.SDBuyAmount - msdValues.SDSellAmount

            mlngSDNetQty = msdValues.SDBuyQuantity - msdValues.SDSellQuantity

            ' Amount cells are trimmed text. An empty or non-numeric amount leaves that side's
            ' amount at 0, so its average comes out as 0 rather than raising an error.
            If Not mintBuyAmountCol = -999 Then
                strBuyAmount = GetListControl().GetItemAt(pintRow, mintBuyAmountCol).Trim()
            End If

            If Not mintSellAmountCol = -999 Then
                strSellAmount = GetListControl().GetItemAt(pintRow, mintSellAmountCol).Trim()
            End If
            ' A carried long position (net quantity zero or above) is folded into the buy side
            ' only, and only when today's buy quantity is positive. Otherwise BPL stays 0.
            ' Example: today 5 bought for 5000, carried net 6 for 66000000 (6600 once scaled by
            ' 0.0001), giving 11 for 11600, so
            ' the derivative BPL is 11600 / 11 ≈ 1054.55.
            If Not mlngSDNetQty < 0 Then
                If IsNumeric(lngAvgBQty) AndAlso lngAvgBQty > 0 Then
                    lngAvgBQty += mlngSDNetQty
                    If IsNumeric(strBuyAmount) AndAlso CDbl(strBuyAmount) > 0 Then
                        dblBuyAmount = CDbl(strBuyAmount) + mdblSDNetAmount * 0.0001
                    End If

                    If pstrMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                        If lngAvgBQty > 0 Then
                            BPL = dblBuyAmount / lngAvgBQty
                        End If
                    Else
                        If lngAvgBQty > 0 Then
                            BPL = dblBuyAmount / (lngAvgBQty * mlngLotSize)
                        End If
                    End If
                End If

                ' With a carried long position the sell side uses today's sells only: amount
                ' divided by quantity for derivatives, and by quantity times lot size elsewhere.
                If IsNumeric(lngAvgSQty) AndAlso lngAvgSQty > 0 Then
                    lngAvgSQty = lngAvgSQty
                    If IsNumeric(strSellAmount) AndAlso CDbl(strSellAmount) > 0 Then
                        dblSellAmount = CDbl(strSellAmount)
                    End If

                    If pstrMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                        If lngAvgSQty > 0 Then
                            SPL = dblSellAmount / lngAvgSQty
                        End If
                    Else
                        If lngAvgSQty > 0 Then
                            SPL = dblSellAmount / (lngAvgSQty * mlngLotSize)
                        End If
                    End If
                End If
            ElseIf mlngSDNetQty < 0 Then
                If IsNumeric(lngAvgSQty) AndAlso (lngAvgSQty >= 0) Then

                    lngAvgSQty += Math.Abs(mlngSDNetQty)
                    If IsNumeric(strSellAmount) AndAlso CDbl(strSellAmount) >= 0 Then
                        dblSellAmount = CDbl(strSellAmount) + Math.Abs(mdblSDNetAmount * 0.0001)
                    End If

                    If pstrMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                        If lngAvgSQty > 0 Then
                            SPL = dblSellAmount / lngAvgSQty
                        End If
                    Else
                        If lngAvgSQty > 0 Then
                            SPL = dblSellAmount / (lngAvgSQty * mlngLotSize)
                        End If
                    End If
                End If

                ' In the short case the buy side keeps today's buys only, averaged the same way as
                ' above.
                If IsNumeric(lngAvgBQty) AndAlso lngAvgBQty > 0 Then
                    lngAvgBQty = lngAvgBQty
                    If IsNumeric(strBuyAmount) AndAlso CDbl(strBuyAmount) > 0 Then
                        dblBuyAmount = CDbl(strBuyAmount)
                    End If

                    If pstrMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                        If lngAvgBQty > 0 Then
                            BPL = dblBuyAmount / lngAvgBQty
                        End If
                    Else
                        If lngAvgBQty > 0 Then
                            BPL = dblBuyAmount / (lngAvgBQty * mlngLotSize)
                        End If
                    End If
                End If
            End If
            ' Currency rows scale the raw price by 0.001 / 1000, that is by 0.000001, and later
            ' show it with 4 decimals.
            If pstrMarket = Constants.General.MKT_CURRENCY_VALUE Then
                pdblLTP = pdblLTP * 0.001 / 1000

                ' Unrealised P&L on the blended position: the larger side decides the sign, and
                ' equal sides give 0 because the quantity difference is 0. Example: blended buy
                ' 10, sell 4, lot size 1000, multiplier 1, scaled LTP 83.25 and BPL 83.10 give 6 *
                ' 1000 * 1 * 0.15 = 900.
                If Not lngAvgBQty < lngAvgSQty Then
                    SDAvgPrice = ((lngAvgBQty - lngAvgSQty) * mlngLotSize * CInt(strMultiplier)) * (pdblLTP - BPL)
                Else
                    SDAvgPrice = ((lngAvgSQty - lngAvgBQty) * mlngLotSize * CInt(strMultiplier)) * (SPL - pdblLTP)
                End If

                ' Only the row's own averages are cut or rounded here, to 4 decimals according to
                ' the global truncation setting; BPL and SPL are used unrounded.
                If Global.AppCommon.GlobalData.blnTruncatePrices Then
                    SBPrice = TruncateNumber(SBPrice, 4)
                    SSPrice = TruncateNumber(SSPrice, 4)
                Else
                    SBPrice = FormatNumber(SBPrice, 4)
                    SSPrice = FormatNumber(SSPrice, 4)
                End If

                ' Second figure, built from today's quantities and the row's averages with the
                ' same larger-side rule; it goes to the MTM column.
                If Not SBQty < SSQty Then
                    SDAvgPrice_Physical = ((SBQty - SSQty) * mlngLotSize * CInt(strMultiplier)) * (pdblLTP - SBPrice)
                Else
                    SDAvgPrice_Physical = ((SSQty - SBQty) * mlngLotSize * CInt(strMultiplier)) * (SSPrice - pdblLTP)
                End If
            Else

                ' Every other market scales the raw price by 0.0001 and cuts or rounds the row
                ' averages to 2 decimals.
                pdblLTP = pdblLTP * 0.0001
                If Global.AppCommon.GlobalData.blnTruncatePrices Then
                    SBPrice = TruncateNumber(SBPrice, 2)
                    SSPrice = TruncateNumber(SSPrice, 2)
                Else
                    SBPrice = FormatNumber(SBPrice, 2)
                    SSPrice = FormatNumber(SSPrice, 2)
                End If
                ' NSE and ZALVITRO derivatives leave the lot size out of both P&L figures. Every other
                ' exchange and market combination multiplies by mlngLotSize.
                If Not (pstrExchange = Constants.General.EX_NSE_VALUE OrElse pstrExchange = Constants.General.EX_ZALVITRO_VALUE) OrElse pstrMarket <> Constants.General.MKT_DERIVATIVE_VALUE Then

                    ' Example: bought 3, sold 1, lot size 50, multiplier 1, scaled LTP 210.00 and
                    ' BPL 200.00 give 2 * 50 * 1 * 10 = 1000. In the NSE or ZALVITRO derivative
                    ' branch below, the same figures give 2 * 1 * 10 = 20.
                    If Not lngAvgBQty < lngAvgSQty Then
                        SDAvgPrice = ((lngAvgBQty - lngAvgSQty) * mlngLotSize * CInt(strMultiplier)) * (pdblLTP - BPL)
                    Else
                        SDAvgPrice = ((lngAvgSQty - lngAvgBQty) * mlngLotSize * CInt(strMultiplier)) * (SPL - pdblLTP)
                    End If
                    If Not SBQty < SSQty Then
                        SDAvgPrice_Physical = ((SBQty - SSQty) * mlngLotSize * CInt(strMultiplier)) * (pdblLTP - SBPrice)
                    Else
                        SDAvgPrice_Physical = ((SSQty - SBQty) * mlngLotSize * CInt(strMultiplier)) * (SSPrice - pdblLTP)
                    End If
                Else

                    If Not lngAvgBQty < lngAvgSQty Then
                        SDAvgPrice = ((lngAvgBQty - lngAvgSQty) * CInt(strMultiplier)) * (pdblLTP - BPL)
                    Else
                        SDAvgPrice = ((lngAvgSQty - lngAvgBQty) * CInt(strMultiplier)) * (SPL - pdblLTP)
                    End If
                    If Not SBQty < SSQty Then
                        SDAvgPrice_Physical = ((SBQty - SSQty) * CInt(strMultiplier)) * (pdblLTP - SBPrice)
                    Else
                        SDAvgPrice_Physical = ((SSQty - SBQty) * CInt(strMultiplier)) * (SSPrice - pdblLTP)
                    End If
                End If
            End If

            ' Only the LTP cell uses this precision; every P&L cell is written with 2 decimals.
            Dim intDecimals As Integer = 2
            If pstrMarket = Constants.General.MKT_CURRENCY_VALUE Then
                intDecimals = 4
            End If

            ' When all three routing conditions hold, the intraday LTP, unrealised and MTM columns
            ' are written; otherwise the regular ones are. Each write picks the New method for a
            ' new record. It passes TriState.True or TriState.False as FormatNumber's group-digits
            ' argument according to the global grouping setting, and negatives follow the default
            ' parenthesis setting.
            If Global.AppCommon.GlobalData.blnSplitIntradayColumns AndAlso pstrExchange = Constants.General.EX_NSE_VALUE AndAlso mintActiveTab = 3 Then
                If Not mintLTPIntradayCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintLTPIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintLTPIntradayCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintLTPIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintLTPIntradayCol, False, True)
                        End If
                    End If
                End If

                ' The unrealised column receives SDAvgPrice, the figure for the blended position.
                If Not mintUnrealizedPLIntradayCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintUnrealizedPLIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintUnrealizedPLIntradayCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintUnrealizedPLIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintUnrealizedPLIntradayCol, False, True)
                        End If
                    End If
                End If

                ' The MTM column receives SDAvgPrice_Physical, the figure from today's quantities
                ' and the row's averages.
                If Not mintMTMIntradayCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintMTMIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintMTMIntradayCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintMTMIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintMTMIntradayCol, False, True)
                        End If
                    End If
                End If

            Else

                ' Regular columns, filled with the same values and formatting rules as the
                ' intraday branch above.
                If Not mintLTPCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintLTPCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintLTPCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintLTPCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(pdblLTP, intDecimals, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintLTPCol, False, True)
                        End If
                    End If
                End If

                If Not mintUnrealizedPLCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintUnrealizedPLCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintUnrealizedPLCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintUnrealizedPLCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintUnrealizedPLCol, False, True)
                        End If
                    End If
                End If

                If Not mintMTMCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintMTMCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintMTMCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintMTMCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(SDAvgPrice_Physical, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintMTMCol, False, True)
                        End If
                    End If
                End If
            End If

            ' If the realised cell is empty or not numeric, the total is the unrealised P&L alone.
            mdblTotalPL = SDAvgPrice
            ' Example: an unrealised figure of 900 plus a realised cell of "-150.50" gives a total
            ' of 749.50.
            If IsNumeric(strRealizedPL) Then
                mdblTotalPL = SDAvgPrice + CDbl(strRealizedPL)
            End If

            ' The total follows the same column routing as the other figures, so when the intraday
            ' split applies it goes to the intraday total column and the regular total cell is
            ' left as it was.
            If Global.AppCommon.GlobalData.blnSplitIntradayColumns AndAlso pstrExchange = Constants.General.EX_NSE_VALUE AndAlso mintActiveTab = 3 Then
                If Not mintTotalPLIntradayCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLIntradayCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLIntradayCol, False, True)
                        End If
                    End If
                End If
            Else
                ' Regular total column, used whenever any routing condition fails, for example on
                ' any exchange other than NSE.
                If Not mintTotalPLCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLCol, False, True)
                        End If
                    End If
                End If
            End If
            If IsNumeric(strRealizedPL) Then
                mdblTotalPL = SDAvgPrice + CDbl(strRealizedPL)
            End If

            If Global.AppCommon.GlobalData.blnSplitIntradayColumns AndAlso pstrExchange = Constants.General.EX_NSE_VALUE AndAlso mintActiveTab = 3 Then
                If Not mintTotalPLIntradayCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLIntradayCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLIntradayCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLIntradayCol, False, True)
                        End If
                    End If
                End If
            Else
                If Not mintTotalPLCol < 0 Then
                    If pblnNewRecord Then
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecordNew(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLCol, False, True)
                        End If
                    Else
                        If Global.AppCommon.GlobalData.blnGroupDigits Then
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), pintRow, mintTotalPLCol, False, True)
                        Else
                            GetListControl().SetModifiedValueToRecord(FormatNumber(mdblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), pintRow, mintTotalPLCol, False, True)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
