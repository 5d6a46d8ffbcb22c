' Keeps the net position list's totals in step with its rows. Each row's figures are read from the
' list's cells into per-row fields, only from columns whose index is zero or above.
' UpdateTotalsForItem then adds or subtracts that single row in the running sums. CalculateTotals
' calls ResetTotals, sums every row into the recount fields and copies them into the running
' fields, so it sets the baseline that later single-row updates move from. Sums are rounded
' through FormatNumber to 2 decimals, or 4 for the currency market, and mdblRunningMTMPL is only
' touched inside SyncLock on lObjLck.
Imports System.Runtime.InteropServices
Imports GUI
Imports Infrastructure
Imports InheritedList

Partial Public Class frmListNetPosition
	Inherits cmpForm
	Implements IBaseForm

#Region "Private Variables"
	''' <summary>
	''' Set by MarkColumnsChanged together with the list's own ColumnsChanged flag.
	''' </summary>
	Private mblnColumnsChanged As Boolean
	''' <summary>
	''' Item count recorded by the recalculate path of UpdateTotalsForItem and at the end of
	''' CalculateTotals.
	''' </summary>
	Private mintItemCount As Integer
	''' <summary>
	''' Running sums that UpdateTotalsForItem moves one row at a time and CalculateTotals overwrites
	''' with its recount sums.
	''' </summary>
	Private mdblRunningBuyValue As Double
	Private mdblRunningSellValue As Double
	''' <summary>
	''' Quantities are held as Double here although the per-row quantities they add are Integer.
	''' </summary>
	Private mdblRunningBuyQty As Double
	Private mdblRunningSellQty As Double
	Private 큐큺 As Double
	''' <summary>
	''' Read and written only inside SyncLock lObjLck in this file.
	''' </summary>
	Private mdblRunningMTMPL As Double
	''' <summary>
	''' Figures of the last row read. A field is overwritten only when its column index is zero or
	''' above, so ResetTotals zeroes them first.
	''' </summary>
	Private mintRowBuyQty As Integer
	Private mdblRowBuyValue As Double
	Private mintRowSellQty As Integer
	Private mdblRowSellValue As Double
	Private mintRowCFQty As Integer
	Private mdblRowCFValue As Double
	Private mintRowBFQty As Integer
	Private mdblRowBFValue As Double
	Private mdblRowProfitLoss As Double
	Private mdblRowM2M As Double
	Private mdblRowMTMPL As Double
	Private mdblRowM2MNSE As Double
	Private mdblRowMTMPLNSE As Double
	''' <summary>
	''' Sums built by one CalculateTotals pass. ResetTotals zeroes them before the pass starts.
	''' </summary>
	Private mintRecountBuyQty As Integer
	Private mdblRecountBuyValue As Double
	Private mintRecountSellQty As Integer
	Private mdblRecountSellValue As Double
	Private mdblRecountProfitLoss As Double
	Private mdblRecountM2M As Double
	Private mdblRecountMTMPL As Double
	''' <summary>
	''' Grows only when Global.큕.퀭.퀿큵 is true, and only from the two NSE columns.
	''' </summary>
	Private mdblTotalM2MNSE As Double
	Private mdblTotalMTMPLNSE As Double
	Private mintRecountCFQty As Integer
	Private mdblRecountCFValue As Double
	Private mintRecountBFQty As Integer
	Private mdblRecountBFValue As Double
	''' <summary>
	''' Backing field for CurrentValue.
	''' </summary>
	Private mstrCurrentValue As String
#End Region


#Region "GRID VIEW / FIND "

	''' <summary>
	''' Adds one row's figures to the running totals, or subtracts them when bRemove is set; with
	''' bRecalculate it adds unrounded figures instead. nIndex is Short, so rows past 32767 can't be
	''' passed in.
	''' </summary>
	Private Sub UpdateTotalsForItem(ByVal nIndex As Short, ByVal bRemove As Boolean, Optional ByVal bRecalculate As Boolean = False)
		' Every read and sum is inside this Try, so a failure stops partway and leaves the totals
		' as they stood at that point.
		Try
			Dim strQty1, strValue1, strQty2, strValue2, strQty3, strValue3, strAmount1, strAmount2, strAmount3, strExtra1, strExtra2 As String
			Dim objRow As Object
			Dim strMarketType As String = ""
			Dim strExchange As String = ""
			Dim nDecimals As Integer = 2
			' The list is fetched once for all cell reads. The item count passed on later is
			' fetched again.
			Dim lstView As InheritedVirtualListfast = GetNetPositionList()
			objRow = lstView.GetModelObject(nIndex)
			' With no model object at that index, the method returns before any total changes.
			If objRow Is Nothing Then Exit Sub
			' A column index below zero means the column isn't in the list, so its figure is left
			' as it was.
			If Not mshtExchangeColumnIndex < 0 Then strExchange = lstView.GetValueOfObjectAt(objRow, mshtExchangeColumnIndex).Trim()
			If Not mshtMarketColumnIndex < 0 Then
				strMarketType = lstView.GetValueOfObjectAt(objRow, mshtMarketColumnIndex).Trim()
				' Currency rows keep 4 decimals in the sums; every other market rounds to 2.
				If strMarketType = Constants.General.MKT_CURRENCY_VALUE Then nDecimals = 4
			End If
			' An empty cell counts as 0. Text that Integer.Parse rejects, such as "12.5", throws
			' before any total changes, so the row adds nothing.
			If Not mshtBuyQtyColumnIndex < 0 Then
				strQty1 = lstView.GetValueOfObjectAt(objRow, mshtBuyQtyColumnIndex).Trim()
				' IIf evaluates both arms, then CStr(0) gives "0", which Integer.Parse reads as 0.
				mintRowBuyQty = Integer.Parse(CStr(IIf(strQty1.Length > 0, strQty1, 0)))
			End If
			If Not mshtBuyValueColumnIndex < 0 Then
				strValue1 = lstView.GetValueOfObjectAt(objRow, mshtBuyValueColumnIndex).Trim()
				' CDbl parses the cell text under the current culture, the same culture
				' FormatNumber uses when the sums are rounded.
				mdblRowBuyValue = CDbl(IIf(strValue1.Length > 0, strValue1, 0))
			End If
			If Not mshtSellQtyColumnIndex < 0 Then
				strQty2 = lstView.GetValueOfObjectAt(objRow, mshtSellQtyColumnIndex).Trim()
				mintRowSellQty = Integer.Parse(CStr(IIf(strQty2.Length > 0, strQty2, 0)))
			End If
			If Not mshtSellValueColumnIndex < 0 Then
				strValue2 = lstView.GetValueOfObjectAt(objRow, mshtSellValueColumnIndex).Trim()
				mdblRowSellValue = CDbl(IIf(strValue2.Length > 0, strValue2, 0))
			End If
			If Not mshtCFQtyColumnIndex < 0 Then
				strQty3 = lstView.GetValueOfObjectAt(objRow, mshtCFQtyColumnIndex).Trim()
				mintRowCFQty = Integer.Parse(CStr(IIf(strQty3.Length > 0, strQty3, 0)))
			End If
			If Not mshtCFValueColumnIndex < 0 Then
				strValue3 = lstView.GetValueOfObjectAt(objRow, mshtCFValueColumnIndex).Trim()
				mdblRowCFValue = CDbl(IIf(strValue3.Length > 0, strValue3, 0))
			End If
			If Not mshtProfitLossColumnIndex < 0 Then
				strAmount1 = lstView.GetValueOfObjectAt(objRow, mshtProfitLossColumnIndex).Trim()
				mdblRowProfitLoss = CDbl(IIf(strAmount1.Length > 0, strAmount1, 0))
			End If
			If Not mshtM2MColumnIndex < 0 Then
				strAmount2 = lstView.GetValueOfObjectAt(objRow, mshtM2MColumnIndex).Trim()
				mdblRowM2M = CDbl(IIf(strAmount2.Length > 0, strAmount2, 0))
			End If
			If Not mshtMTMPLColumnIndex < 0 Then
				strAmount3 = lstView.GetValueOfObjectAt(objRow, mshtMTMPLColumnIndex).Trim()
				mdblRowMTMPL = CDbl(IIf(strAmount3.Length > 0, strAmount3, 0))
			End If
			' These two extra figures are read only for NSE rows, and only when 퀠큋 is 3.
			If Global.큕.퀭.퀿큵 AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso 퀠큋 = 3 Then
				If Not mshtM2MNSEColumnIndex < 0 Then
					strExtra1 = lstView.GetValueOfObjectAt(objRow, mshtM2MNSEColumnIndex).Trim()
					mdblRowM2MNSE = CDbl(IIf(strExtra1.Length > 0, strExtra1, 0))
				End If
				If Not mshtMTMPLNSEColumnIndex < 0 Then
					strExtra2 = lstView.GetValueOfObjectAt(objRow, mshtMTMPLNSEColumnIndex).Trim()
					mdblRowMTMPLNSE = CDbl(IIf(strExtra2.Length > 0, strExtra2, 0))
				End If
			End If
			lstView = Nothing
			' Only this branch rounds each sum and adjusts mdblRunningMTMPL. The recalculate
			' branch adds raw figures.
			If Not bRecalculate Then
				' Each sum is rounded by formatting it and parsing it back to Double. For example,
				' 1234.5 + 0.256 = 1234.756 becomes "1,234.76" and then 1234.76. CDbl reads the
				' group separators back under the same culture.
				If Not bRemove Then
					' Quantity sums need no rounding, since row quantities are whole numbers.
					mdblRunningBuyQty += mintRowBuyQty
					mdblRunningBuyValue = CDbl(FormatNumber(mdblRunningBuyValue + mdblRowBuyValue, nDecimals, TriState.True))
					mdblRunningSellQty += mintRowSellQty
					mdblRunningSellValue = CDbl(FormatNumber(mdblRunningSellValue + mdblRowSellValue, nDecimals, TriState.True))
					Dim dblTotal As Double = 0
					' mdblRunningMTMPL is also guarded by lObjLck elsewhere. Copying it inside the lock passes a
					' value that can't change halfway through the call. lObjLck must be assigned
					' first, because SyncLock on Nothing throws into the catch below.
					SyncLock lObjLck
						mdblRunningMTMPL = CDbl(FormatNumber(mdblRunningMTMPL + mdblRowMTMPL, nDecimals, TriState.True))
						dblTotal = mdblRunningMTMPL
					End SyncLock
					' Passes the current item count and the updated sums to 큕, with the MTM figure
					' taken from the locked copy.
					Me.큕(GetNetPositionList().GetItemCount(), mdblRunningBuyValue, mdblRunningBuyQty, mdblRunningSellValue, mdblRunningSellQty, dblTotal)
					dblTotal = 0
				Else
					' Removal subtracts the same figures the add path added but does not call 큕,
					' so no totals are passed on after a removal.
					mdblRunningBuyQty -= mintRowBuyQty
					mdblRunningBuyValue = CDbl(FormatNumber(mdblRunningBuyValue - mdblRowBuyValue, nDecimals, TriState.True))
					mdblRunningSellQty -= mintRowSellQty
					mdblRunningSellValue = CDbl(FormatNumber(mdblRunningSellValue - mdblRowSellValue, nDecimals, TriState.True))
					SyncLock lObjLck
						mdblRunningMTMPL = CDbl(FormatNumber(mdblRunningMTMPL - mdblRowMTMPL, nDecimals, TriState.True))
					End SyncLock
				End If
			Else
				' The count is taken before the sums change, and it is what this path passes to 큕.
				mintItemCount = GetNetPositionList().GetItemCount()
				mdblRunningBuyQty += mintRowBuyQty
				mdblRunningBuyValue += mdblRowBuyValue
				mdblRunningSellQty += mintRowSellQty
				mdblRunningSellValue += mdblRowSellValue
				Dim dblTotal As Double = 0
				' Reads mdblRunningMTMPL under the same lock as the add and remove paths.
				SyncLock lObjLck
					큐큺 += mdblRowMTMPL
					dblTotal = mdblRunningMTMPL
				End SyncLock
				Me.큕(mintItemCount, mdblRunningBuyValue, mdblRunningBuyQty, mdblRunningSellValue, mdblRunningSellQty, dblTotal)
				dblTotal = 0
				' The NSE totals are only accumulated on this path, never on the add or remove
				' path.
				If Global.큕.퀭.퀿큵 Then
					mdblTotalM2MNSE = CDbl(FormatNumber(mdblTotalM2MNSE + mdblRowM2MNSE, nDecimals, TriState.True))
					mdblTotalMTMPLNSE = CDbl(FormatNumber(mdblTotalMTMPLNSE + mdblRowMTMPLNSE, nDecimals, TriState.True))
				End If
			End If
		Catch ex As Exception
			' Logs the message and then the stack trace as two separate entries.
			Logger.WriteLog("" & ex.Message)
			Logger.WriteLog("" & ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Clears the recount sums and the per-row figures, so a column missing from the list adds 0
	''' rather than a value left over from an earlier call.
	''' </summary>
	Private Sub ResetTotals()
		mintRecountBuyQty = 0
		mdblRecountBuyValue = 0
		mintRecountSellQty = 0
		mdblRecountSellValue = 0
		mintRecountCFQty = 0
		mdblRecountCFValue = 0
		mintRecountBFQty = 0
		mdblRecountBFValue = 0
		mdblRecountProfitLoss = 0
		mdblRecountM2M = 0
		mdblRecountMTMPL = 0
		mintRowBuyQty = 0
		mdblRowBuyValue = 0
		mintRowSellQty = 0
		mdblRowSellValue = 0
		mintRowCFQty = 0
		mdblRowCFValue = 0
		mdblRowProfitLoss = 0
		mdblRowM2M = 0
		mdblRowMTMPL = 0
		' These grid totals are cleared here too, so every recount also starts them from zero.
		mintTotalRowCount = 0
		mdblTotalMTM = 0
		mdblTotalBuyValue = 0
		mdblTotalBookedPL = 0
		mdblTotalSellValue = 0
		mdblTotalPL = 0
		mdblTotalDayMTM = 0
	End Sub

	''' <summary>
	''' Rebuilds every total from all rows, then copies the recount sums into the running totals so
	''' later single-row adds and removes start from them.
	''' </summary>
	Private Sub CalculateTotals()
		' Must run first: the loop adds into the recount fields, and leftover row figures would be
		' added for any absent column.
		ResetTotals()
		Dim strQty1, strValue1, strQty2, strValue2, strQty3, strValue3, strQty4, strValue4, strAmount1, strAmount2, strAmount3, strExtra1, strExtra2 As String
		Dim objRow As Object
		Dim strMarketType As String = ""
		Dim strExchange As String = ""
		Dim nDecimals As Integer = 2
		Dim nIndex As Integer = 0
		Try
			' The upper bound is read once, so rows added during the loop are not counted.
			For nIndex = 0 To GetNetPositionList().GetItemCount() - 1
				' The list is fetched again for each row and released at the end of the iteration.
				Dim lstView As InheritedVirtualListfast = GetNetPositionList()
				objRow = lstView.GetModelObject(nIndex)
				If Not mshtExchangeColumnIndex < 0 Then strExchange = lstView.GetValueOfObjectAt(objRow, mshtExchangeColumnIndex).Trim()
				If Not mshtMarketColumnIndex < 0 Then strMarketType = lstView.GetValueOfObjectAt(objRow, mshtMarketColumnIndex).Trim()
				' Once a currency row sets 4 decimals, later rows in the same pass keep 4.
				If strMarketType = Constants.General.MKT_CURRENCY_VALUE Then nDecimals = 4
				If Not mshtBuyQtyColumnIndex < 0 Then
					strQty1 = lstView.GetValueOfObjectAt(objRow, mshtBuyQtyColumnIndex).Trim()
					mintRowBuyQty = Integer.Parse(CStr(IIf(strQty1.Length > 0, strQty1, 0)))
				End If
				If Not mshtBuyValueColumnIndex < 0 Then
					strValue1 = lstView.GetValueOfObjectAt(objRow, mshtBuyValueColumnIndex).Trim()
					mdblRowBuyValue = CDbl(IIf(strValue1.Length > 0, strValue1, 0))
				End If
				If Not mshtSellQtyColumnIndex < 0 Then
					strQty2 = lstView.GetValueOfObjectAt(objRow, mshtSellQtyColumnIndex).Trim()
					mintRowSellQty = Integer.Parse(CStr(IIf(strQty2.Length > 0, strQty2, 0)))
				End If
				If Not mshtSellValueColumnIndex < 0 Then
					strValue2 = lstView.GetValueOfObjectAt(objRow, mshtSellValueColumnIndex).Trim()
					mdblRowSellValue = CDbl(IIf(strValue2.Length > 0, strValue2, 0))
				End If
				If Not mshtCFQtyColumnIndex < 0 Then
					strQty3 = lstView.GetValueOfObjectAt(objRow, mshtCFQtyColumnIndex).Trim()
					mintRowCFQty = Integer.Parse(CStr(IIf(strQty3.Length > 0, strQty3, 0)))
				End If
				If Not mshtCFValueColumnIndex < 0 Then
					strValue3 = lstView.GetValueOfObjectAt(objRow, mshtCFValueColumnIndex).Trim()
					mdblRowCFValue = CDbl(IIf(strValue3.Length > 0, strValue3, 0))
				End If
				If Not mshtBFQtyColumnIndex < 0 Then
					strQty4 = lstView.GetValueOfObjectAt(objRow, mshtBFQtyColumnIndex).Trim()
					mintRowBFQty = Integer.Parse(CStr(IIf(strQty4.Length > 0, strQty4, 0)))
				End If
				If Not mshtBFValueColumnIndex < 0 Then
					strValue4 = lstView.GetValueOfObjectAt(objRow, mshtBFValueColumnIndex).Trim()
					mdblRowBFValue = CDbl(IIf(strValue4.Length > 0, strValue4, 0))
				End If
				If Not mshtProfitLossColumnIndex < 0 Then
					strAmount1 = lstView.GetValueOfObjectAt(objRow, mshtProfitLossColumnIndex).Trim()
					mdblRowProfitLoss = CDbl(IIf(strAmount1.Length > 0, strAmount1, 0))
				End If
				If Not mshtM2MColumnIndex < 0 Then
					strAmount2 = lstView.GetValueOfObjectAt(objRow, mshtM2MColumnIndex).Trim()
					mdblRowM2M = CDbl(IIf(strAmount2.Length > 0, strAmount2, 0))
				End If
				If Not mshtMTMPLColumnIndex < 0 Then
					strAmount3 = lstView.GetValueOfObjectAt(objRow, mshtMTMPLColumnIndex).Trim()
					mdblRowMTMPL = CDbl(IIf(strAmount3.Length > 0, strAmount3, 0))
				End If
				If Global.큕.퀭.퀿큵 AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso 퀠큋 = 3 Then
					If Not mshtM2MNSEColumnIndex < 0 Then
						strExtra1 = lstView.GetValueOfObjectAt(objRow, mshtM2MNSEColumnIndex).Trim()
						mdblRowM2MNSE = CDbl(IIf(strExtra1.Length > 0, strExtra1, 0))
					End If
					If Not mshtMTMPLNSEColumnIndex < 0 Then
						strExtra2 = lstView.GetValueOfObjectAt(objRow, mshtMTMPLNSEColumnIndex).Trim()
						mdblRowMTMPLNSE = CDbl(IIf(strExtra2.Length > 0, strExtra2, 0))
					End If
				End If
				' Each row adds into the recount sums with rounding. For example, 10.004 + 10.004
				' gives 20.008, which is stored as 20.01 at 2 decimals.
				mintRecountBuyQty += mintRowBuyQty
				mdblRecountBuyValue = CDbl(FormatNumber(mdblRecountBuyValue + mdblRowBuyValue, nDecimals, TriState.True))
				mintRecountSellQty += mintRowSellQty
				mdblRecountSellValue = CDbl(FormatNumber(mdblRecountSellValue + mdblRowSellValue, nDecimals, TriState.True))
				mintRecountCFQty += mintRowCFQty
				mdblRecountCFValue = CDbl(FormatNumber(mdblRecountCFValue + mdblRowCFValue, nDecimals, TriState.True))
				mintRecountBFQty += mintRowBFQty
				' Brought-forward figures are summed only here, not in UpdateTotalsForItem.
				mdblRecountBFValue = CDbl(FormatNumber(mdblRecountBFValue + mdblRowBFValue, nDecimals, TriState.True))
				mdblRecountProfitLoss = CDbl(FormatNumber(mdblRecountProfitLoss + mdblRowProfitLoss, nDecimals, TriState.True))
				mdblRecountM2M = CDbl(FormatNumber(mdblRecountM2M + mdblRowM2M, nDecimals, TriState.True))
				mdblRecountMTMPL = CDbl(FormatNumber(mdblRecountMTMPL + mdblRowMTMPL, nDecimals, TriState.True))
				' NSE totals are not zeroed by ResetTotals, so they add on top of their earlier
				' values.
				If Global.큕.퀭.퀿큵 Then
					mdblTotalM2MNSE = CDbl(FormatNumber(mdblTotalM2MNSE + mdblRowM2MNSE, nDecimals, TriState.True))
					mdblTotalMTMPLNSE = CDbl(FormatNumber(mdblTotalMTMPLNSE + mdblRowMTMPLNSE, nDecimals, TriState.True))
				End If
				lstView = Nothing
			Next
			' After the loop, the recount sums become the running totals that UpdateTotalsForItem
			' adjusts later.
			mintItemCount = GetNetPositionList().GetItemCount()
			mdblRunningBuyValue = mdblRecountBuyValue
			mdblRunningBuyQty = mintRecountBuyQty
			mdblRunningSellQty = mintRecountSellQty
			mdblRunningSellValue = mdblRecountSellValue
			' Writes mdblRunningMTMPL under the lock shared with UpdateTotalsForItem.
			SyncLock lObjLck
				mdblRunningMTMPL = mdblRecountMTMPL
			End SyncLock
			' Passes the recount sums to 큕, with the row count read again after the loop.
			Me.큕(GetNetPositionList().GetItemCount(), mdblRecountBuyValue, mintRecountBuyQty, mdblRecountSellValue, mintRecountSellQty, mdblRecountMTMPL)
		Catch ex As Exception
			' Only the message is logged here. A failure midway leaves the running totals
			' unchanged, because they are copied only after the loop ends.
			Logger.WriteLog("" & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' The order of these calls sets the left-to-right order of the status strip panels.
	''' </summary>
	Private Sub AddStatusStripItems()
		sbarStatusStrip.Items.Add(퀐())
		sbarStatusStrip.Items.Add(큲())
		sbarStatusStrip.Items.Add(큺())
		sbarStatusStrip.Items.Add(퀭())
		sbarStatusStrip.Items.Add(큃())
		sbarStatusStrip.Items.Add(퀲())
		sbarStatusStrip.Items.Add(퀵())
	End Sub

	''' <summary>
	''' Signature matches an EventHandler, so it can be attached to a column-change event.
	''' </summary>
	Private Sub MarkColumnsChanged(ByVal sender As Object, ByVal e As EventArgs)
		GetNetPositionList().ColumnsChanged = True
		mblnColumnsChanged = True
	End Sub

	''' <summary>
	''' Reads and writes mstrCurrentValue with no checks.
	''' </summary>
	Private Property CurrentValue() As String
		Get
			Return mstrCurrentValue
		End Get
		Set(ByVal value As String)
			mstrCurrentValue = value
		End Set
	End Property

#End Region

End Class
