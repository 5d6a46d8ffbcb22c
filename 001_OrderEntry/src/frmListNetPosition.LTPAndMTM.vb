' Recomputes the price-driven columns of one net-position row in the active list: last traded
' price, mark-to-market (MTM), total P&L and day MTM. UpdateLTPAndMTM reads the row's quantities,
' values and averages through the list's cell accessors. It folds in start-of-day quantities and
' amounts from ZALRORO.StartOfDayPositions, then writes formatted results back into either the
' regular or the NSE-named columns. Column indexes are form fields, and an index of -999 makes
' every read and write of that column skip. Each price is also cached per token in
' htCashNetSquaredVal. RefreshNetPositionForFOSTC raises a form flag and may rebuild the whole
' list through ListNetPositions.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports InheritedList
Imports AppGlobals

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Global Variables of Form ListNetPositions"
    'Variable used to remember eq or opt for the selected index currently.
    Private mnListNetPositionEQorOPT As Integer
    ''' <summary>
    ''' Set to True by RefreshNetPositionForFOSTC; nothing in this file resets it.
    ''' </summary>
    Private mbIsforFOSTCstatus As Boolean


    ''' <summary>
    ''' Buy/sell cell of the row last processed by UpdateLTPAndMTM, overwritten on every call and
    ''' used as part of the start-of-day lookup key.
    ''' </summary>
    Private strLastSelN_F_SL_BuySell As String
    ''' <summary>
    ''' Client cell of the row last processed by UpdateLTPAndMTM, overwritten on every call and
    ''' passed to the start-of-day lookup.
    ''' </summary>
    Private strCallingNFSL_Client As String
    ''' <summary>
    ''' Scrip name of the row last processed by UpdateLTPAndMTM, overwritten on every call and
    ''' passed to the start-of-day lookup.
    ''' </summary>
    Private strLastSelectedScriptName As String
    ''' <summary>
    ''' Start-of-day buy/sell quantities and amounts returned for the last processed row; the two
    ''' delta fields below are derived from it.
    ''' </summary>
    Private sdLastSelectedScriptNameVals As ZALRORO.StartOfDayPositions.SDvalues
    ''' <summary>
    ''' Start-of-day buy amount minus sell amount for the last processed row.
    ''' </summary>
    Private dblDeltaNetAmount As Double
    ''' <summary>
    ''' Start-of-day buy quantity minus sell quantity; its sign decides whether the start-of-day
    ''' position is added to the buy side or the sell side.
    ''' </summary>
    Private lngDeltaNQty As Long

    ''' <summary>
    ''' Latest price string per token number, added or overwritten on each UpdateLTPAndMTM call; it
    ''' must already exist when that method runs, or the Add/Contains call throws into its Catch.
    ''' </summary>
    Dim htCashNetSquaredVal As Hashtable

    Private mintTotalRowCount As Integer
    Private mdblTotalBuyValue As Double
    Private mdblTotalSellValue As Double
    Private mdblTotalMTM As Double
    Private mdblTotalBookedPL As Double
    Private mdblTotalDayMTM As Double
    Private mdblTotalPL As Double

    ''' <summary>
    ''' Column indexes into the active list's rows; UpdateLTPAndMTM tests each against -999 and
    ''' skips reading or writing that column when it matches.
    ''' </summary>
    Private mshtColBuySell As Short
    Private mshtColMktType As Short
    Private mshtColClient As Short
    Private mshtColPositionType As Short
    Private mshtColBuyQty As Short
    Private mshtColBuyValue As Short
    Private mshtColSellQty As Short
    Private mshtColSellValue As Short
    Private mshtColNetQty As Short
    Private mshtColNetValue As Short
    Private mshtColDayBuyAvg As Short
    Private mshtColDaySellAvg As Short
    Private mshtColBookedPL As Short
    Private mshtColTotalPL As Short
    Private mshtColNSETotalPL As Short
    Private mshtColMTM As Short
    Private mshtColNSEMTM As Short
    Private mshtColLTP As Short
    Private mshtColNSELTP As Short
    Private mshtColScripName As Short
    Private mshtColDayMTM As Short
    Private mshtColNSEDayMTM As Short
    Private mshtColDayBookedPL As Short
#End Region


    ''' <summary>
    ''' Recalculates one row from a new price strLTP and writes LTP, MTM, total P&amp;L and day MTM
    ''' back into it. blnIsNew switches both the model lookup and the cell writes to their "New"
    ''' variants and suppresses the final RefreshRow. dblMultiplier scales every MTM figure, and
    ''' strLotSize enters the non-derivative formulas. Any conversion failure, such as a non-numeric
    ''' lot size or booked P&amp;L cell, lands in the Catch, which logs the error and skips the
    ''' remaining writes.
    ''' </summary>
    Private Sub UpdateLTPAndMTM(ByVal strLTP As String, ByVal intRowNo As Integer, ByVal strLotSize As String, ByVal strMktType As String, ByVal strExchange As String, ByVal strTokenNo As String, ByVal dblMultiplier As Double, Optional ByVal blnIsNew As Boolean = False)
        Dim dblMTM As Double = 0
        Dim dblBookedPL As Double = 0
        Dim dblTotalPL As Double = 0
        Dim dblNetValue As Double = 0
        Dim dblNetQty As Double = 0
        Dim strNetValue As String = ""
        Dim strNetQty As String = ""
        Dim objModel As Object
        Dim intIndex As Integer = 0
        Dim dblTemp1 As Double = 0
        Dim strTemp1 As String = ""
        Dim strTemp2 As String = ""
        Dim dblDayMTM As Double = 0
        Dim dblDayBookedPL As Double = 0
        Dim intDayBuyQty As Integer = 0
        Dim intDaySellQty As Integer = 0
        Dim dblDayBuyAvg As Double = 0
        Dim dblDaySellAvg As Double = 0
        Dim dblTemp2 As Double = 0
        Dim dblTemp3 As Double = 0
        Dim intBuyQty As Integer = 0
        Dim dblTemp4 As Double = 0
        Dim strDayBuyAvg As String = ""
        Dim dblBuyAvg As Double = 0
        Dim intSellQty As Integer = 0
        Dim dblTemp5 As Double = 0
        Dim strDaySellAvg As String = ""
        Dim dblSellAvg As Double = 0
        Dim strBuyQty As String = ""
        Dim strSellQty As String = ""
        Dim strPositionType As String = ""
        Dim strMktTypeCode As String = ""
        Dim intMktTypeCode As Integer = 0
        ' Replaced by 2 (or 4) as soon as a row is found, so the global setting only survives when
        ' no model object exists.
        Dim intDecimals As Integer = modGlobal.gintDisplayDecimals
        Dim blnHandlerRemoved As Boolean = False
        Try
            ' A non-numeric price returns before the event handler is touched, so nothing has to
            ' be restored.
            If Not IsNumeric(strLTP) Then Exit Sub
            dblMTM = 0
            Dim lvwList As InheritedVirtualListfast = GetActiveList()
            ' While the list is filtered, ListView_ItemsChanged is detached so it cannot run
            ' during the cell edits below; blnHandlerRemoved records this so the Catch can
            ' reattach it.
            If CType(GetActiveList(), FasTradeListview.ObjectListView).Filtered Then RemoveHandler CType(GetActiveList(), FasTradeListview.ObjectListView).ItemsChanged, AddressOf ListView_ItemsChanged : blnHandlerRemoved = True
            Dim blnNew As Boolean = False
            ' New rows are addressed through GetModelObjectNew, existing ones through
            ' GetModelObject; the same choice is repeated for every write further down.
            If blnIsNew Then
                blnNew = True
                objModel = lvwList.GetModelObjectNew(intRowNo)
            Else
                objModel = lvwList.GetModelObject(intRowNo)
            End If
            If objModel IsNot Nothing Then
                ' MTM and P&L are always written with 2 decimals; only the LTP uses intDecimals,
                ' which becomes 4 when the row's market-type code equals the currency market
                ' constant.
                intDecimals = 2
                strMktTypeCode = lvwList.GetValueOfObjectAt(objModel, mshtColMktType)
                If IsNumeric(strMktTypeCode) Then intMktTypeCode = CInt(strMktTypeCode)
                If intMktTypeCode = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then intDecimals = 4
                If Not (mshtColPositionType = -999) Then strPositionType = lvwList.GetValueOfObjectAt(objModel, mshtColPositionType)
                ' These three cells, with the exchange and market type, form the key for the
                ' start-of-day lookup and remain in form fields after the call.
                strLastSelN_F_SL_BuySell = lvwList.GetValueOfObjectAt(objModel, mshtColBuySell)
                strCallingNFSL_Client = lvwList.GetValueOfObjectAt(objModel, mshtColClient)
                strLastSelectedScriptName = lvwList.GetValueOfObjectAt(objModel, mshtColScripName)
                If strPositionType = "" Then
                    sdLastSelectedScriptNameVals = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(strCallingNFSL_Client, strExchange, strMktType, strLastSelN_F_SL_BuySell, strLastSelectedScriptName, "")
                Else
                    sdLastSelectedScriptNameVals = ZALRORO.StartOfDayPositions.getSDBSQtyNAmnt(strCallingNFSL_Client, strExchange, strMktType, strLastSelN_F_SL_BuySell, strLastSelectedScriptName, "")
                End If
                ' Example: start-of-day buy 30 and sell 10 give lngDeltaNQty = 20, which is later
                ' added to the buy quantity.
                dblDeltaNetAmount = sdLastSelectedScriptNameVals.SDBuyAmount - sdLastSelectedScriptNameVals.SDSellAmount
                lngDeltaNQty = sdLastSelectedScriptNameVals.SDBuyQuantity - sdLastSelectedScriptNameVals.SDSellQuantity
                If Not (mshtColNetValue = -999) Then
                    strNetValue = lvwList.GetValueOfObjectAt(objModel, mshtColNetValue)
                    If IsNumeric(strNetValue) Then dblNetValue = CDbl(strNetValue.Trim())
                End If
                If Not (mshtColNetQty = -999) Then
                    ' The net quantity is only used to zero the MTM when it is 0; an absent or
                    ' non-numeric cell also leaves it at 0.
                    strNetQty = lvwList.GetValueOfObjectAt(objModel, mshtColNetQty)
                    If IsNumeric(strNetQty) Then dblNetQty = CDbl(strNetQty.Trim())
                End If
                Dim strBuyValue As String = ""
                Dim dblBuyValue As Double = 0
                Dim strTemp3 As String = ""
                Dim dblDayBuyValue As Double = 0
                Dim strSellValue As String = ""
                Dim dblSellValue As Double = 0
                Dim strTemp4 As String = ""
                Dim dblDaySellValue As Double = 0
                ' Values are accepted only when numeric and positive, so blank, zero or negative
                ' cells leave both the adjusted value and the day copy at 0.
                If Not (mshtColSellValue = -999) Then
                    strSellValue = lvwList.GetValueOfObjectAt(objModel, mshtColSellValue).Trim()
                    If IsNumeric(strSellValue) AndAlso CDbl(strSellValue) > 0 Then
                        ' The day copies keep the raw cell value, while dblSellValue/dblBuyValue
                        ' may be adjusted by the start-of-day amount below.
                        dblDaySellValue = CDbl(strSellValue)
                        dblSellValue = CDbl(strSellValue)
                    End If
                End If
                If Not (mshtColBuyValue = -999) Then
                    strBuyValue = lvwList.GetValueOfObjectAt(objModel, mshtColBuyValue).Trim()
                    If IsNumeric(strBuyValue) AndAlso CDbl(strBuyValue) > 0 Then
                        dblDayBuyValue = CDbl(strBuyValue)
                        dblBuyValue = CDbl(strBuyValue)
                    End If
                End If
                ' Quantities are read the same way; the day quantities keep the raw counts for the
                ' day MTM, while intBuyQty/intSellQty may absorb the start-of-day delta.
                If Not (mshtColSellQty = -999) Then
                    strSellQty = lvwList.GetValueOfObjectAt(objModel, mshtColSellQty)
                    If IsNumeric(strSellQty) Then intSellQty = CInt(strSellQty.Trim())
                    If IsNumeric(intSellQty) AndAlso intSellQty > 0 Then intDaySellQty = intSellQty
                End If
                If Not (mshtColBuyQty = -999) Then
                    strBuyQty = lvwList.GetValueOfObjectAt(objModel, mshtColBuyQty)
                    If IsNumeric(strBuyQty) Then intBuyQty = CInt(strBuyQty.Trim())
                    If IsNumeric(intBuyQty) AndAlso intBuyQty > 0 Then intDayBuyQty = intBuyQty
                End If
                ' A non-negative start-of-day delta is added to the buy side (quantity and value);
                ' a negative delta is added, as an absolute value, to the sell side. The other
                ' side's average is computed from its own unadjusted figures.
                If Not (lngDeltaNQty < 0) Then
                    If IsNumeric(intBuyQty) AndAlso Not (intBuyQty < 0) Then
                        ' Example: buy quantity 10 with delta 20 becomes 30 before the average is
                        ' computed.
                        intBuyQty = CInt(intBuyQty + lngDeltaNQty)
                        If IsNumeric(strBuyValue) AndAlso CDbl(strBuyValue) >= 0 Then dblBuyValue = CDbl(strBuyValue) + dblDeltaNetAmount * 0.0001
                        ' Derivative rows divide value by quantity alone; other rows divide by
                        ' quantity times lot size. Example: value 50000, quantity 10, lot 50 gives
                        ' an average of 100. A zero quantity or lot leaves the average at 0.
                        If strMktType = Constants.General.MKT_DERIVATIVE_VALUE Then
                            If intBuyQty > 0 Then dblBuyAvg = dblBuyValue / intBuyQty
                        Else
                            If intBuyQty > 0 And CInt(strLotSize) > 0 Then dblBuyAvg = dblBuyValue / (intBuyQty * CInt(strLotSize))
                        End If
                        ' Averages are rounded to 4 decimals before they are used in the MTM.
                        If dblBuyAvg > 0 Then dblBuyAvg = CDbl(FormatNumber(dblBuyAvg, 4))
                    End If
                    If IsNumeric(intSellQty) AndAlso Not (intSellQty < 0) Then
                        intSellQty = intSellQty
                        If strMktType = Constants.General.MKT_DERIVATIVE_VALUE Then
                            If intSellQty > 0 Then dblSellAvg = dblSellValue / intSellQty
                        Else
                            If intSellQty > 0 And CInt(strLotSize) > 0 Then dblSellAvg = dblSellValue / (intSellQty * CInt(strLotSize))
                        End If
                        If dblSellAvg > 0 Then dblSellAvg = CDbl(FormatNumber(dblSellAvg, 4))
                    End If
                Else
                    If IsNumeric(intBuyQty) AndAlso Not (intBuyQty < 0) Then
                        intBuyQty = intBuyQty
                        If strMktType = Constants.General.MKT_DERIVATIVE_VALUE Then
                            If intBuyQty > 0 Then dblBuyAvg = dblBuyValue / intBuyQty
                        Else
                            If intBuyQty > 0 And CInt(strLotSize) > 0 Then dblBuyAvg = dblBuyValue / (intBuyQty * CInt(strLotSize))
                        End If
                        If dblBuyAvg > 0 Then dblBuyAvg = CDbl(FormatNumber(dblBuyAvg, 4))
                    End If
                    If IsNumeric(intSellQty) AndAlso Not (intSellQty < 0) Then
                        ' The absolute value of the negative delta enlarges the sell quantity.
                        ' Example: sell 5 with delta -20 becomes 25.
                        intSellQty = CInt(intSellQty + Math.Abs(lngDeltaNQty))
                        If IsNumeric(strSellValue) AndAlso CDbl(strSellValue) >= 0 Then dblSellValue = CDbl(strSellValue) + Math.Abs(dblDeltaNetAmount * 0.0001)
                        If strMktType = Constants.General.MKT_DERIVATIVE_VALUE Then
                            If intSellQty > 0 Then dblSellAvg = dblSellValue / intSellQty
                        Else
                            If intSellQty > 0 And CInt(strLotSize) > 0 Then dblSellAvg = dblSellValue / (intSellQty * CInt(strLotSize))
                        End If
                        If dblSellAvg > 0 Then dblSellAvg = CDbl(FormatNumber(dblSellAvg, 4))
                    End If
                End If
                ' The day averages come straight from their own columns, not from the values
                ' computed above.
                If Not (mshtColDayBuyAvg = -999) Then
                    strDayBuyAvg = lvwList.GetValueOfObjectAt(objModel, mshtColDayBuyAvg)
                    If IsNumeric(strDayBuyAvg) Then dblDayBuyAvg = CDbl(strDayBuyAvg.Trim())
                End If
                If Not (mshtColDaySellAvg = -999) Then
                    strDaySellAvg = lvwList.GetValueOfObjectAt(objModel, mshtColDaySellAvg)
                    If IsNumeric(strDaySellAvg) Then dblDaySellAvg = CDbl(strDaySellAvg.Trim())
                End If
                If IsNumeric(strLTP) Then
                    ' The formula is chosen by the row's market-type cell, not by the strMktType
                    ' argument used for the averages. Non-derivative rows include the lot size;
                    ' derivative rows do not. The side with the larger quantity sets the sign.
                    ' Example: buy 10, sell 4, lot 50, multiplier 1, LTP 105, buy average 100
                    ' gives 6*50*1*5 = 1500.
                    If mshtColMktType <> -999 AndAlso lvwList.GetValueOfObjectAt(objModel, mshtColMktType) <> Constants.General.MKT_DERIVATIVE_VALUE Then
                        ' Equal quantities take the buy branch, giving 0 * ... = 0.
                        If Not (intBuyQty < intSellQty) Then
                            dblMTM = CLng(intBuyQty - intSellQty) * CDbl(strLotSize) * dblMultiplier * (CDbl(strLTP) - dblBuyAvg)
                        Else
                            ' Net short: profit when the price is below the sell average. Example:
                            ' sell 8, buy 3, lot 1, multiplier 1, sell average 200, LTP 190 gives
                            ' 5*10 = 50.
                            dblMTM = CLng(intSellQty - intBuyQty) * CDbl(strLotSize) * dblMultiplier * (dblSellAvg - CDbl(strLTP))
                        End If
                    Else
                        If Not (intBuyQty < intSellQty) Then
                            dblMTM = CLng(intBuyQty - intSellQty) * dblMultiplier * (CDbl(strLTP) - dblBuyAvg)
                        Else
                            dblMTM = CLng(intSellQty - intBuyQty) * dblMultiplier * (dblSellAvg - CDbl(strLTP))
                        End If
                    End If
                End If
                ' An empty booked P&L cell counts as 0; non-empty text is converted with CDbl.
                If Not (mshtColBookedPL = -999) Then dblBookedPL = CDbl(IIf(lvwList.GetValueOfObjectAt(objModel, mshtColBookedPL).Length > 0, lvwList.GetValueOfObjectAt(objModel, mshtColBookedPL).Trim(), 0))
                ' A zero (or unreadable) net quantity forces MTM to 0, whatever the buy/sell
                ' quantities gave; the day MTM below is not affected.
                If dblNetQty = 0 Then dblMTM = 0
                If IsNumeric(strLTP) Then
                    ' The global option picks truncation or rounding of the day averages to 4
                    ' decimals.
                    If modGlobal.gblnTruncateDecimals Then
                        dblDayBuyAvg = CDbl(TruncateNumber(dblDayBuyAvg, 4))
                        dblDaySellAvg = CDbl(TruncateNumber(dblDaySellAvg, 4))
                    Else
                        dblDayBuyAvg = CDbl(FormatNumber(dblDayBuyAvg, 4))
                        dblDaySellAvg = CDbl(FormatNumber(dblDaySellAvg, 4))
                    End If
                    ' Same structure as the MTM above but built from the raw day quantities and
                    ' column averages, with no start-of-day adjustment. Example: day buy 4, day
                    ' sell 0, lot 25, multiplier 1, LTP 102, day buy average 100 gives 4*25*2 =
                    ' 200.
                    If mshtColMktType <> -999 AndAlso lvwList.GetValueOfObjectAt(objModel, mshtColMktType) <> Constants.General.MKT_DERIVATIVE_VALUE Then
                        If Not (intDayBuyQty < intDaySellQty) Then
                            dblDayMTM = (intDayBuyQty - intDaySellQty) * dblMultiplier * CInt(strLotSize) * (CDbl(strLTP) - dblDayBuyAvg)
                        Else
                            dblDayMTM = (intDaySellQty - intDayBuyQty) * dblMultiplier * CInt(strLotSize) * (dblDaySellAvg - CDbl(strLTP))
                        End If
                    Else
                        If Not (intDayBuyQty < intDaySellQty) Then
                            dblDayMTM = (intDayBuyQty - intDaySellQty) * dblMultiplier * (CDbl(strLTP) - dblDayBuyAvg)
                        Else
                            dblDayMTM = (intDaySellQty - intDayBuyQty) * dblMultiplier * (dblDaySellAvg - CDbl(strLTP))
                        End If
                    End If
                End If
                If Not (mshtColDayBookedPL = -999) Then dblDayBookedPL = CDbl(IIf(lvwList.GetValueOfObjectAt(objModel, mshtColDayBookedPL).Length > 0, lvwList.GetValueOfObjectAt(objModel, mshtColDayBookedPL).Trim(), 0))
                ' The LTP goes to the NSE-named column only when the list mode is 3, the NSE
                ' columns are enabled and the exchange argument is NSE; otherwise it goes to the
                ' regular LTP column.
                If mnListNetPositionEQorOPT = 3 AndAlso modGlobal.gblnShowNSEColumns AndAlso strExchange = Constants.General.EX_NSE_VALUE Then
                    If Not (mshtColNSELTP = -999) Then
                        If blnNew Then
                            ' The digit-grouping option only flips the last FormatNumber argument
                            ' (group digits); a leading zero is always included.
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSELTP, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSELTP, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSELTP, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSELTP, False, True)
                            End If
                        End If
                    End If
                Else
                    If Not (mshtColLTP = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColLTP, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColLTP, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColLTP, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(CDbl(strLTP), intDecimals, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColLTP, False, True)
                            End If
                        End If
                    End If
                End If
                ' The cache is written even when no LTP column exists, so it holds the latest
                ' price for each token seen.
                If htCashNetSquaredVal.Contains(strTokenNo) Then
                    htCashNetSquaredVal(strTokenNo) = strLTP
                Else
                    htCashNetSquaredVal.Add(strTokenNo, strLTP)
                End If
                ' Total P&L is MTM plus booked P&L, so it equals booked P&L whenever MTM was
                ' forced to 0.
                dblTotalPL = dblMTM + dblBookedPL
                ' The same three conditions as for the LTP choose between the NSE-named
                ' MTM/total/day-MTM columns and the regular ones; each column is written only if
                ' its index is not -999.
                If modGlobal.gblnShowNSEColumns AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso mnListNetPositionEQorOPT = 3 Then
                    If Not (mshtColNSEMTM = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSEMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSEMTM, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSEMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSEMTM, False, True)
                            End If
                        End If
                    End If
                    If Not (mshtColNSETotalPL = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSETotalPL, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSETotalPL, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSETotalPL, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSETotalPL, False, True)
                            End If
                        End If
                    End If
                    If Not (mshtColNSEDayMTM = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSEDayMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSEDayMTM, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColNSEDayMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColNSEDayMTM, False, True)
                            End If
                        End If
                    End If
                Else
                    If Not (mshtColMTM = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColMTM, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColMTM, False, True)
                            End If
                        End If
                    End If
                    If Not (mshtColTotalPL = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColTotalPL, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColTotalPL, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColTotalPL, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblTotalPL, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColTotalPL, False, True)
                            End If
                        End If
                    End If
                    If Not (mshtColDayMTM = -999) Then
                        If blnNew Then
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColDayMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecordNew(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColDayMTM, False, True)
                            End If
                        Else
                            If modGlobal.gblnDigitGrouping Then
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.True), intRowNo, mshtColDayMTM, False, True)
                            Else
                                GetActiveList().SetModifiedValueToRecord(FormatNumber(dblDayMTM, 2, TriState.True, TriState.UseDefault, TriState.False), intRowNo, mshtColDayMTM, False, True)
                            End If
                        End If
                    End If
                End If
                ' Only existing rows are repainted, and only when the index is non-negative and
                ' not beyond the item count; new rows get no RefreshRow here.
                If blnNew Then
                Else
                    If intRowNo >= 0 AndAlso Not (CType(GetActiveList(), FasTradeListview.ObjectListView).Items.Count < intRowNo) Then GetActiveList().RefreshRow(intRowNo)
                End If
            End If
            ' The handler is reattached only if the list is still filtered at this point, and the
            ' flag is cleared so the Catch cannot attach it a second time.
            If CType(GetActiveList(), FasTradeListview.ObjectListView).Filtered Then AddHandler CType(GetActiveList(), FasTradeListview.ObjectListView).ItemsChanged, AddressOf ListView_ItemsChanged : blnHandlerRemoved = False
            lvwList = Nothing
        Catch ex As Exception
            ' Errors are only logged; the row keeps whichever cells were written before the
            ' failure.
            Infrastructure.Logger.WriteLog("" & ex.Message.ToString())
            Infrastructure.Logger.WriteLog("" & ex.StackTrace.ToString())
            ' Reattaches the handler detached above so a failure mid-update does not leave the
            ' filtered list without its ItemsChanged handling.
            If blnHandlerRemoved Then AddHandler CType(GetActiveList(), FasTradeListview.ObjectListView).ItemsChanged, AddressOf ListView_ItemsChanged
        End Try
    End Sub


    ''' <summary>
    ''' Sets the form flag on every call, but rebuilds the list through ListNetPositions only when
    ''' one of the two global refresh options is on; otherwise only the flag changes.
    ''' </summary>
    Private Sub RefreshNetPositionForFOSTC()
        mbIsforFOSTCstatus = True
        If modGlobal.gblnRefreshOnFOSTC OrElse modGlobal.gblnRefreshOnFOSTCTrade Then ListNetPositions(False, True, True, "", "", "", Nothing, "")
    End Sub

End Class
