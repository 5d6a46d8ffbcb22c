Option Strict Off
Option Explicit On

Imports System.Threading
Imports GUI
Imports Infrastructure
Imports FasTradeListview


Partial Public Class frmListNetPosition_TradeWise
    Inherits cmpForm
    Implements IBaseForm

    Private 퀤퀐 As Boolean
    Private 퀤큸 As ArrayList
    Private 퀤퀔 As Thread
    Private 퀤퀚 As Boolean


    Dim 퀤퀼 As Integer

    ''' <summary>
    ''' Running totals shown in the status bar: buy value, sell value, buy quantity, sell quantity,
    ''' and in 퀤큫 the mark-to-market sum. Quantities are held as Double here even though rows carry
    ''' them as Long.
    ''' </summary>
    Dim 퀤큀 As Double
    Dim 퀤퀑 As Double
    Dim 퀤큷 As Double
    Dim 퀤큑 As Double
    Dim 퀤큧 As Double
    Dim 퀤큫 As Double

    ''' <summary>
    ''' Adjusts the running totals incrementally instead of rescanning the list. When m is a row
    ''' index, that row's old figures come off first and the record's new ones go on, so a changed
    ''' trade is not counted twice.
    ''' </summary>
    Private Sub ApplyTradeRecord(ByVal e As RecordSplitter.RecordHelper, Optional ByVal m As Long = -1)
        Dim newQty1 As Long
        Dim newValue1 As Double
        Dim newBuyQty As Long
        Dim newBuyValue As Double
        Dim newSellQty As Long
        Dim newSellValue As Double
        Dim newQty4 As Long
        Dim newValue4 As Double
        Dim newQty5 As Long
        Dim newValue5 As Double
        Dim newMtm As Double
        Dim newValue6 As Double
        Dim oldQty1 As Long
        Dim oldValue1 As Double
        Dim oldBuyQty As Long
        Dim oldBuyValue As Double
        Dim oldSellQty As Long
        Dim oldSellValue As Double
        Dim oldQty4 As Long
        Dim oldValue4 As Double
        Dim oldQty5 As Long
        Dim oldValue5 As Double
        Dim oldMtm As Double
        Dim oldValue6 As Double
        Dim runQty1 As Long
        Dim runValue1 As Double
        Dim runQty4 As Long
        Dim runValue4 As Double
        Dim runQty5 As Long
        Dim runValue5 As Double
        Dim runValue6 As Double
        Try
            Dim lastIndex As Integer = Me.퀭().GetItemCount - 1
            If Me.퀤큘 >= 0 Then newQty1 = CLng(e.getField(5, Me.퀤큘))
            If Me.퀤퀕 >= 0 Then newValue1 = CDbl(e.getField(5, Me.퀤퀕))
            If Me.퀤퀴 >= 0 Then newBuyQty = CLng(e.getField(5, Me.퀤퀴))
            If Me.퀤큛 >= 0 Then newBuyValue = CDbl(e.getField(5, Me.퀤큛))
            If Me.퀤큹 >= 0 Then newSellQty = CLng(e.getField(5, Me.퀤큹))
            If Me.퀤퀒 >= 0 Then newSellValue = CDbl(e.getField(5, Me.퀤퀒))
            If Me.퀤퀠 >= 0 Then newQty4 = CLng(e.getField(5, Me.퀤퀠))
            If Me.퀤큐 >= 0 Then newValue4 = CDbl(e.getField(5, Me.퀤큐))
            If Me.퀤퀛 >= 0 Then newQty5 = CLng(e.getField(5, Me.퀤퀛))
            If Me.퀤퀗 >= 0 Then newValue5 = CDbl(e.getField(5, Me.퀤퀗))
            If Me.mshtMTMColumnIndex >= 0 Then newMtm = CDbl(e.getField(5, Me.mshtMTMColumnIndex))
            If Me.퀤큖 >= 0 Then newValue6 = CDbl(e.getField(5, Me.퀤큖))
            If Me.퀤큘 >= 0 Then oldQty1 = CLng(Me.퀭().GetItemAt(CInt(m), Me.퀤큘))
            If Me.퀤퀕 >= 0 Then oldValue1 = CDbl(Me.퀭().GetItemAt(CInt(m), Me.퀤퀕))
            If Me.퀤퀴 >= 0 Then oldBuyQty = CLng(Me.퀭().GetItemAt(CInt(m), Me.퀤퀴))
            If Me.퀤큛 >= 0 Then oldBuyValue = CDbl(Me.퀭().GetItemAt(CInt(m), Me.퀤큛))
            If Me.퀤큹 >= 0 Then oldSellQty = CLng(Me.퀭().GetItemAt(CInt(m), Me.퀤큹))
            If Me.퀤퀒 >= 0 Then oldSellValue = CDbl(Me.퀭().GetItemAt(CInt(m), Me.퀤퀒))
            If Me.퀤퀠 >= 0 Then oldQty4 = CLng(Me.퀭().GetItemAt(CInt(m), Me.퀤퀠))
            If Me.퀤큐 >= 0 Then oldValue4 = CDbl(Me.퀭().GetItemAt(CInt(m), Me.퀤큐))
            If Me.퀤퀛 >= 0 Then oldQty5 = CLng(Me.퀭().GetItemAt(CInt(m), Me.퀤퀛))
            If Me.퀤퀗 >= 0 Then oldValue5 = CDbl(Me.퀭().GetItemAt(CInt(m), Me.퀤퀗))
            If Me.mshtMTMColumnIndex >= 0 Then oldMtm = CDbl(Me.퀭().GetItemAt(CInt(m), Me.mshtMTMColumnIndex))
            If Me.퀤큖 >= 0 Then oldValue6 = CDbl(Me.퀭().GetItemAt(CInt(m), Me.퀤큖))
            ' With the default m of -1 nothing is subtracted, so the record is treated as an added
            ' trade.
            If m > -1 Then
                runQty1 -= oldQty1
                runValue1 -= oldValue1
                Me.퀤큷 -= oldBuyQty
                Me.퀤큀 -= oldBuyValue
                Me.퀤큑 -= oldSellQty
                Me.퀤퀑 -= oldSellValue
                runQty4 -= oldQty4
                runValue4 -= oldValue4
                runQty5 -= oldQty5
                runValue5 -= oldValue5
                Me.퀤큫 -= oldMtm
                runValue6 -= oldValue6
            End If
            Me.퀤큷 += newBuyQty
            Me.퀤큀 += newBuyValue
            Me.퀤큑 += newSellQty
            Me.퀤퀑 += newSellValue
            Me.퀤큫 += newMtm
            Me.퀭().SuspendLayout()
            Me.퀭().BeginUpdate()
            Dim mtm As Double = Nothing
            mtm = Me.퀤큫
            Me.ShowTotals(Me.퀭().GetItemCount, Me.퀤큀, Me.퀤큷, Me.퀤퀑, Me.퀤큑, mtm)
            mtm = Nothing
        Catch ex As Exception

        End Try
        ' These sit outside the Try so they run however the Try ends.
        Me.퀭().EndUpdate()
        Me.퀭().ResumeLayout(True)
    End Sub

    Private Sub ShowTotals(ByVal e As Integer, ByVal m As Double, ByVal n As Double, ByVal o As Double, ByVal x As Double, ByVal y As Double)
        Me.sbarTotal.Text = a.fn.큋큑() & e
        Me.큞().Text = a.fn.퀻퀆() & FormatNumber(m, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
        Me.쿼().Text = a.fn.큋큧() & n
        Me.큣().Text = a.fn.퀻큠() & FormatNumber(o, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
        Me.큵().Text = a.fn.큋퀪() & x
        ' Net value is buy value minus sell value, and net quantity is buy minus sell. For
        ' example, a buy of 100 for 5000 and a sell of 40 for 2100 show 2,900.00 and 60.
        Me.퀵().Text = a.fn.큋퀢() & FormatNumber(m - o, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
        Me.퀏().Text = a.fn.큋퀊() & (n - x)
        Me.ShowMTMPLThreadSafe(y)
    End Sub

    Private Sub AddStatusBarItems()
        Me.sbarStatusStrip.Items.Add(Me.쿼())
        Me.sbarStatusStrip.Items.Add(Me.큞())
        Me.sbarStatusStrip.Items.Add(Me.큵())
        Me.sbarStatusStrip.Items.Add(Me.큣())
        Me.sbarStatusStrip.Items.Add(Me.퀵())
        Me.sbarStatusStrip.Items.Add(Me.퀏())
        Me.sbarStatusStrip.Items.Add(Me.큃())
        Me.sbarStatusStrip.Items.Add(Me.클())
    End Sub

    Private Sub HandleNewTradeReceived(ByVal e As System.Object, ByVal m As System.EventArgs)
        Dim n As StackTrace = New StackTrace
        ' The refresh is skipped when the current call stack contains the given text.
        If n.ToString.IndexOf(a.fn.퀻큎()) < 0 Then
            ' A worker that is blocked reports WaitSleepJoin, not Running, so it does not defer
            ' the call. When the form is hidden or the worker is running, only 퀤퀚 is set.
            If Me.Visible AndAlso (Me.퀤퀔 Is Nothing OrElse Me.퀤퀔.ThreadState <> System.Threading.ThreadState.Running) Then
                Me.퀔()
            Else
                Me.퀤퀚 = True
            End If
        End If
    End Sub

    Private Sub HandlePositionsRefresh(ByVal e As Object, ByVal m As EventArgs)
        If Me.퀤퀐 Then
            Me.ListNetPositions(True, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())
        End If
        ' Runs whether or not the list was rebuilt.
        Me.ResetHiddenColumns()
    End Sub
    Private Sub ResetHiddenColumns()
        Me.퀤큸.Clear()
        ' Names are loaded only when 퀰 is checked.
        Me.LoadHiddenColumns(Not Me.퀰.Checked)
    End Sub

    Private Sub LoadHiddenColumns(ByVal e As Boolean)
        Try
            If Not e Then
                Me.퀤큸.Add(a.fn.퀖큳())
                Me.퀤큸.Add(a.fn.퀖큪())
                Me.퀤큸.Add(a.fn.퀖퀽())
                Me.퀤큸.Add(a.fn.큱큏())
                Me.퀤큸.Add(a.fn.큱큄())
                Me.퀤큸.Add(a.fn.퀖큹())
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀻퀓() & ex.Message)
        End Try
    End Sub

    Private Sub HideColumns()
        ' Columns are only narrowed to width 0 and stay in the list. Matching is on exact header
        ' text, so the names must equal the captions.
        If (Not Me.퀤큸 Is Nothing AndAlso Me.퀤큸.Count > 0) Then
            Dim n As System.Windows.Forms.ColumnHeader
            For Each n In Me.퀭.Columns
                If (Me.퀤큸.Contains(n.Text)) Then
                    n.Width = 0
                End If
            Next
        End If
    End Sub

    Private Sub ResetTotals()
        Me.퀤퀼 = 0
        Me.퀤큷 = 0
        Me.퀤큀 = 0
        Me.퀤큑 = 0
        Me.퀤퀑 = 0
        Me.퀤큫 = 0
        Me.퀤큧 = 0
    End Sub
    Private Sub OnItemsChanged(ByVal e As System.Object, ByVal m As FasTradeListview.ItemsChangedEventArgs)
        Me.RefreshTotals()
    End Sub
    Private Sub RefreshTotals()
        Me.CalculateTotals()
    End Sub
    Private Sub ResetFilters(ByVal e As Object, ByVal m As System.EventArgs)
        Me.퀭.ResetColumnFiltering()
        ' Switching Filtered off and on, or on and off, makes the list apply filtering again while
        ' leaving the flag as it was.
        If Me.퀭.Filtered Then
            Me.퀭.Filtered = False
            Me.퀭.Filtered = True
        Else
            Me.퀭.Filtered = True
            Me.퀭.Filtered = False
        End If
        Logger.WriteLog(a.fn.퀻쿾())
    End Sub

    Private Sub ClearFilterClick(ByVal e As Object, ByVal m As System.EventArgs)
        ' Feeds the Escape key to the key handler so clearing goes through the same path as the
        ' keyboard.
        Me.큕(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' Rebuilds every total from the rows. A cell that will not convert, such as an empty one,
    ''' throws and the exception is swallowed.
    ''' </summary>
    Private Sub CalculateTotals()
        Me.퀿()
        Dim buyQty As Long = Nothing
        Dim sellQty As Long = Nothing
        Dim buyValue As Double = Nothing
        Dim sellValue As Double = Nothing
        Dim mtmTotal As Double = Nothing
        Dim o As Object
        Dim k As Integer = 0
        Try
            Dim j As Integer = Me.퀭.GetItemCount - 1
            For k = 0 To j
                With Me.퀭
                    o = .GetModelObject(k)
                    If Me.퀤퀴 >= 0 Then
                        Dim buyQtyText As String = .GetValueOfObjectAt(o, Me.퀤퀴).Trim
                        buyQty += CType(buyQtyText, Long)
                    End If
                    If Me.퀤큹 >= 0 Then
                        Dim sellQtyText As String = .GetValueOfObjectAt(o, Me.퀤큹).Trim
                        sellQty += CType(sellQtyText, Long)
                    End If
                    If Me.퀤큛 >= 0 Then
                        buyValue += CType(.GetValueOfObjectAt(o, Me.퀤큛).Trim, Double)
                    End If
                    If Me.퀤퀒 >= 0 Then
                        sellValue += CType(.GetValueOfObjectAt(o, Me.퀤퀒).Trim, Double)
                    End If
                    If Me.mshtMTMColumnIndex >= 0 Then
                        mtmTotal += CType(.GetValueOfObjectAt(o, Me.mshtMTMColumnIndex).Trim, Double)
                    End If
                End With
            Next
            ' Fields change only after the whole pass succeeds, so a failed row leaves the
            ' previous totals on screen instead of partial sums.
            Me.ResetTotals()
            Me.퀤퀼 = Me.퀭.GetItemCount
            Me.퀤큷 = buyQty
            Me.퀤큀 = buyValue
            Me.퀤큑 = sellQty
            Me.퀤퀑 = sellValue
            Me.퀤큫 = mtmTotal
            Dim y As Double = Nothing
            y = Me.퀤큫
            Me.ShowTotals(Me.퀤퀼, Me.퀤큀, Me.퀤큷, Me.퀤퀑, Me.퀤큑, y)
            Logger.WriteLog(a.fn.퀻퀔() & Me.퀤큫 & a.fn.큋퀺() & y & a.fn.큋큮() & Me.mshtMTMColumnIndex)
            y = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
