Imports System.Runtime.InteropServices
Imports GUI
Imports Infrastructure
Imports InheritedList

Partial Public Class frmListNetPosition
	Inherits cmpForm
	Implements IBaseForm

#Region "Private Variables"
	Private 퀠퀼 As Boolean
	Private 큐큵 As Integer
	Private 큐큃 As Double
	Private 큐퀵 As Double
	Private 큐퀏 As Double
	Private 큐퀐 As Double
	Private 큐큺 As Double
	Private 큐퀭 As Double
	Private 큐퀛 As Integer
	Private 큐퀗 As Double
	Private 큐큂 As Integer
	Private 큐퀧 As Double
	Private 큐큖 As Integer
	Private 큐퀁 As Double
	Private 큐큢 As Integer
	Private 큐퀖 As Double
	Private 큐큋 As Double
	Private 큐퀻 As Double
	Private 큐큟 As Double
	Private 큐퀄 As Double
	Private 큐큯 As Double
	Private 큐큍 As Integer
	Private 큐퀶 As Double
	Private 큐퀣 As Integer
	Private 큐퀮 As Double
	Private 큐큩 As Double
	Private 큐큄 As Double
	Private 큐큏 As Double
	Private 큐큚 As Double
	Private 큐퀃 As Double
	Private 큐퀼 As Integer
	Private 큐큀 As Double
	Private 큐퀑 As Integer
	Private 큐큷 As Double
	Private 큐쿻 As String
#End Region


#Region "GRID VIEW / FIND "

	''' <summary>
	''' Adds one row's figures to the running totals, or subtracts them when bRemove is set; with
	''' bRecalculate it adds unrounded figures instead. nIndex is Short, so rows past 32767 can't be
	''' passed in.
	''' </summary>
	Private Sub UpdateTotalsForItem(ByVal nIndex As Short, ByVal bRemove As Boolean, Optional ByVal bRecalculate As Boolean = False)
		Try
			Dim strQty1, strValue1, strQty2, strValue2, strQty3, strValue3, strAmount1, strAmount2, strAmount3, strExtra1, strExtra2 As String
			Dim objRow As Object
			Dim strMarketType As String = ""
			Dim strExchange As String = ""
			Dim nDecimals As Integer = 2
			Dim lstView As InheritedVirtualListfast = 퀯()
			objRow = lstView.GetModelObject(nIndex)
			If objRow Is Nothing Then Exit Sub
			' A column index below zero means the column isn't in the list, so its figure is left
			' as it was.
			If Not 큐퀷 < 0 Then strExchange = lstView.GetValueOfObjectAt(objRow, 큐퀷).Trim()
			If Not 큐큨 < 0 Then
				strMarketType = lstView.GetValueOfObjectAt(objRow, 큐큨).Trim()
				' Currency rows keep 4 decimals in the sums; every other market rounds to 2.
				If strMarketType = Constants.General.MKT_CURRENCY_VALUE Then nDecimals = 4
			End If
			' An empty cell counts as 0. Text that Integer.Parse rejects, such as "12.5", throws
			' before any total changes, so the row adds nothing.
			If Not 큐큰 < 0 Then
				strQty1 = lstView.GetValueOfObjectAt(objRow, 큐큰).Trim()
				큐퀛 = Integer.Parse(CStr(IIf(strQty1.Length > 0, strQty1, 0)))
			End If
			If Not 큐퀯 < 0 Then
				strValue1 = lstView.GetValueOfObjectAt(objRow, 큐퀯).Trim()
				큐퀗 = CDbl(IIf(strValue1.Length > 0, strValue1, 0))
			End If
			If Not 큐큸 < 0 Then
				strQty2 = lstView.GetValueOfObjectAt(objRow, 큐큸).Trim()
				큐큂 = Integer.Parse(CStr(IIf(strQty2.Length > 0, strQty2, 0)))
			End If
			If Not 큐큱 < 0 Then
				strValue2 = lstView.GetValueOfObjectAt(objRow, 큐큱).Trim()
				큐퀧 = CDbl(IIf(strValue2.Length > 0, strValue2, 0))
			End If
			If Not 큐퀟 < 0 Then
				strQty3 = lstView.GetValueOfObjectAt(objRow, 큐퀟).Trim()
				큐큖 = Integer.Parse(CStr(IIf(strQty3.Length > 0, strQty3, 0)))
			End If
			If Not 큐큶 < 0 Then
				strValue3 = lstView.GetValueOfObjectAt(objRow, 큐큶).Trim()
				큐퀁 = CDbl(IIf(strValue3.Length > 0, strValue3, 0))
			End If
			If Not 큐퀦 < 0 Then
				strAmount1 = lstView.GetValueOfObjectAt(objRow, 큐퀦).Trim()
				큐큋 = CDbl(IIf(strAmount1.Length > 0, strAmount1, 0))
			End If
			If Not 큐퀆 < 0 Then
				strAmount2 = lstView.GetValueOfObjectAt(objRow, 큐퀆).Trim()
				큐퀻 = CDbl(IIf(strAmount2.Length > 0, strAmount2, 0))
			End If
			If Not 큐큎 < 0 Then
				strAmount3 = lstView.GetValueOfObjectAt(objRow, 큐큎).Trim()
				큐큟 = CDbl(IIf(strAmount3.Length > 0, strAmount3, 0))
			End If
			' These two extra figures are read only for NSE rows, and only when 퀠큋 is 3.
			If Global.큕.퀭.퀿큵 AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso 퀠큋 = 3 Then
				If Not 큐큠 < 0 Then
					strExtra1 = lstView.GetValueOfObjectAt(objRow, 큐큠).Trim()
					큐퀄 = CDbl(IIf(strExtra1.Length > 0, strExtra1, 0))
				End If
				If Not 큐퀓 < 0 Then
					strExtra2 = lstView.GetValueOfObjectAt(objRow, 큐퀓).Trim()
					큐큯 = CDbl(IIf(strExtra2.Length > 0, strExtra2, 0))
				End If
			End If
			lstView = Nothing
			If Not bRecalculate Then
				' Each sum is rounded by formatting it and parsing it back to Double. For example,
				' 1234.5 + 0.256 = 1234.756 becomes "1,234.76" and then 1234.76. CDbl reads the
				' group separators back under the same culture.
				If Not bRemove Then
					큐퀏 += 큐퀛
					큐큃 = CDbl(FormatNumber(큐큃 + 큐퀗, nDecimals, TriState.True))
					큐퀐 += 큐큂
					큐퀵 = CDbl(FormatNumber(큐퀵 + 큐퀧, nDecimals, TriState.True))
					Dim dblTotal As Double = 0
					' 큐퀭 is also guarded by lObjLck elsewhere. Copying it inside the lock passes a
					' value that can't change halfway through the call. lObjLck must be assigned
					' first, because SyncLock on Nothing throws into the catch below.
					SyncLock lObjLck
						큐퀭 = CDbl(FormatNumber(큐퀭 + 큐큟, nDecimals, TriState.True))
						dblTotal = 큐퀭
					End SyncLock
					Me.큕(퀯().GetItemCount(), 큐큃, 큐퀏, 큐퀵, 큐퀐, dblTotal)
					dblTotal = 0
				Else
					큐퀏 -= 큐퀛
					큐큃 = CDbl(FormatNumber(큐큃 - 큐퀗, nDecimals, TriState.True))
					큐퀐 -= 큐큂
					큐퀵 = CDbl(FormatNumber(큐퀵 - 큐퀧, nDecimals, TriState.True))
					SyncLock lObjLck
						큐퀭 = CDbl(FormatNumber(큐퀭 - 큐큟, nDecimals, TriState.True))
					End SyncLock
				End If
			Else
				큐큵 = 퀯().GetItemCount()
				큐퀏 += 큐퀛
				큐큃 += 큐퀗
				큐퀐 += 큐큂
				큐퀵 += 큐퀧
				Dim dblTotal As Double = 0
				' Reads 큐퀭 under the same lock as the add and remove paths.
				SyncLock lObjLck
					큐큺 += 큐큟
					dblTotal = 큐퀭
				End SyncLock
				Me.큕(큐큵, 큐큃, 큐퀏, 큐퀵, 큐퀐, dblTotal)
				dblTotal = 0
				If Global.큕.퀭.퀿큵 Then
					큐큚 = CDbl(FormatNumber(큐큚 + 큐퀄, nDecimals, TriState.True))
					큐퀃 = CDbl(FormatNumber(큐퀃 + 큐큯, nDecimals, TriState.True))
				End If
			End If
		Catch ex As Exception
			Logger.WriteLog("" & ex.Message)
			Logger.WriteLog("" & ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Clears the recount sums and the per-row figures, so a column missing from the list adds 0
	''' rather than a value left over from an earlier call.
	''' </summary>
	Private Sub ResetTotals()
		큐큍 = 0
		큐퀶 = 0
		큐퀣 = 0
		큐퀮 = 0
		큐퀼 = 0
		큐큀 = 0
		큐퀑 = 0
		큐큷 = 0
		큐큩 = 0
		큐큄 = 0
		큐큏 = 0
		큐퀛 = 0
		큐퀗 = 0
		큐큂 = 0
		큐퀧 = 0
		큐큖 = 0
		큐퀁 = 0
		큐큋 = 0
		큐퀻 = 0
		큐큟 = 0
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
		ResetTotals()
		Dim strQty1, strValue1, strQty2, strValue2, strQty3, strValue3, strQty4, strValue4, strAmount1, strAmount2, strAmount3, strExtra1, strExtra2 As String
		Dim objRow As Object
		Dim strMarketType As String = ""
		Dim strExchange As String = ""
		Dim nDecimals As Integer = 2
		Dim nIndex As Integer = 0
		Try
			' The upper bound is read once, so rows added during the loop are not counted.
			For nIndex = 0 To 퀯().GetItemCount() - 1
				Dim lstView As InheritedVirtualListfast = 퀯()
				objRow = lstView.GetModelObject(nIndex)
				If Not 큐퀷 < 0 Then strExchange = lstView.GetValueOfObjectAt(objRow, 큐퀷).Trim()
				If Not 큐큨 < 0 Then strMarketType = lstView.GetValueOfObjectAt(objRow, 큐큨).Trim()
				If strMarketType = Constants.General.MKT_CURRENCY_VALUE Then nDecimals = 4
				If Not 큐큰 < 0 Then
					strQty1 = lstView.GetValueOfObjectAt(objRow, 큐큰).Trim()
					큐퀛 = Integer.Parse(CStr(IIf(strQty1.Length > 0, strQty1, 0)))
				End If
				If Not 큐퀯 < 0 Then
					strValue1 = lstView.GetValueOfObjectAt(objRow, 큐퀯).Trim()
					큐퀗 = CDbl(IIf(strValue1.Length > 0, strValue1, 0))
				End If
				If Not 큐큸 < 0 Then
					strQty2 = lstView.GetValueOfObjectAt(objRow, 큐큸).Trim()
					큐큂 = Integer.Parse(CStr(IIf(strQty2.Length > 0, strQty2, 0)))
				End If
				If Not 큐큱 < 0 Then
					strValue2 = lstView.GetValueOfObjectAt(objRow, 큐큱).Trim()
					큐퀧 = CDbl(IIf(strValue2.Length > 0, strValue2, 0))
				End If
				If Not 큐퀟 < 0 Then
					strQty3 = lstView.GetValueOfObjectAt(objRow, 큐퀟).Trim()
					큐큖 = Integer.Parse(CStr(IIf(strQty3.Length > 0, strQty3, 0)))
				End If
				If Not 큐큶 < 0 Then
					strValue3 = lstView.GetValueOfObjectAt(objRow, 큐큶).Trim()
					큐퀁 = CDbl(IIf(strValue3.Length > 0, strValue3, 0))
				End If
				If Not 큐쿾 < 0 Then
					strQty4 = lstView.GetValueOfObjectAt(objRow, 큐쿾).Trim()
					큐큢 = Integer.Parse(CStr(IIf(strQty4.Length > 0, strQty4, 0)))
				End If
				If Not 큐퀔 < 0 Then
					strValue4 = lstView.GetValueOfObjectAt(objRow, 큐퀔).Trim()
					큐퀖 = CDbl(IIf(strValue4.Length > 0, strValue4, 0))
				End If
				If Not 큐퀦 < 0 Then
					strAmount1 = lstView.GetValueOfObjectAt(objRow, 큐퀦).Trim()
					큐큋 = CDbl(IIf(strAmount1.Length > 0, strAmount1, 0))
				End If
				If Not 큐퀆 < 0 Then
					strAmount2 = lstView.GetValueOfObjectAt(objRow, 큐퀆).Trim()
					큐퀻 = CDbl(IIf(strAmount2.Length > 0, strAmount2, 0))
				End If
				If Not 큐큎 < 0 Then
					strAmount3 = lstView.GetValueOfObjectAt(objRow, 큐큎).Trim()
					큐큟 = CDbl(IIf(strAmount3.Length > 0, strAmount3, 0))
				End If
				If Global.큕.퀭.퀿큵 AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso 퀠큋 = 3 Then
					If Not 큐큠 < 0 Then
						strExtra1 = lstView.GetValueOfObjectAt(objRow, 큐큠).Trim()
						큐퀄 = CDbl(IIf(strExtra1.Length > 0, strExtra1, 0))
					End If
					If Not 큐퀓 < 0 Then
						strExtra2 = lstView.GetValueOfObjectAt(objRow, 큐퀓).Trim()
						큐큯 = CDbl(IIf(strExtra2.Length > 0, strExtra2, 0))
					End If
				End If
				큐큍 += 큐퀛
				큐퀶 = CDbl(FormatNumber(큐퀶 + 큐퀗, nDecimals, TriState.True))
				큐퀣 += 큐큂
				큐퀮 = CDbl(FormatNumber(큐퀮 + 큐퀧, nDecimals, TriState.True))
				큐퀼 += 큐큖
				큐큀 = CDbl(FormatNumber(큐큀 + 큐퀁, nDecimals, TriState.True))
				큐퀑 += 큐큢
				큐큷 = CDbl(FormatNumber(큐큷 + 큐퀖, nDecimals, TriState.True))
				큐큩 = CDbl(FormatNumber(큐큩 + 큐큋, nDecimals, TriState.True))
				큐큄 = CDbl(FormatNumber(큐큄 + 큐퀻, nDecimals, TriState.True))
				큐큏 = CDbl(FormatNumber(큐큏 + 큐큟, nDecimals, TriState.True))
				If Global.큕.퀭.퀿큵 Then
					큐큚 = CDbl(FormatNumber(큐큚 + 큐퀄, nDecimals, TriState.True))
					큐퀃 = CDbl(FormatNumber(큐퀃 + 큐큯, nDecimals, TriState.True))
				End If
				lstView = Nothing
			Next
			큐큵 = 퀯().GetItemCount()
			큐큃 = 큐퀶
			큐퀏 = 큐큍
			큐퀐 = 큐퀣
			큐퀵 = 큐퀮
			' Writes 큐퀭 under the lock shared with UpdateTotalsForItem.
			SyncLock lObjLck
				큐퀭 = 큐큏
			End SyncLock
			Me.큕(퀯().GetItemCount(), 큐퀶, 큐큍, 큐퀮, 큐퀣, 큐큏)
		Catch ex As Exception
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

	Private Sub MarkColumnsChanged(ByVal sender As Object, ByVal e As EventArgs)
		퀯().ColumnsChanged = True
		퀠퀼 = True
	End Sub

	Private Property CurrentValue() As String
		Get
			Return 큐쿻
		End Get
		Set(ByVal value As String)
			큐쿻 = value
		End Set
	End Property

#End Region

End Class
