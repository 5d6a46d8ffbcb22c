' Keeps the status-bar totals of the trade-wise net position list up to date and controls which of
' its columns are collapsed. Totals change in one of two ways: ApplyTradeRecord adjusts the
' running fields for one trade record, and CalculateTotals (reached from the list's items-changed
' event through RefreshTotals) rescans every row and replaces them. Both paths end in ShowTotals,
' which formats the labels and works out net value and net quantity. ResetHiddenColumns rebuilds
' the list of header texts, and HideColumns then sets the width of each matching column to zero.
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
    ''' <summary>
    ''' Header texts of the columns that HideColumns collapses. ResetHiddenColumns clears this list
    ''' and LoadHiddenColumns fills it again.
    ''' </summary>
    Private marrHiddenColumnNames As ArrayList
    Private 퀤퀔 As Thread
    Private 퀤퀚 As Boolean


    ''' <summary>
    ''' CalculateTotals sets this to the list's item count and ResetTotals sets it to zero.
    ''' ApplyTradeRecord does not use it and passes the live count to ShowTotals instead.
    ''' </summary>
    Dim mintItemCount As Integer

    ''' <summary>
    ''' Running totals shown in the status bar: buy value, sell value, buy quantity, sell quantity,
    ''' and in mdblTotalMTM the mark-to-market sum. Quantities are held as Double here even though rows carry
    ''' them as Long.
    ''' </summary>
    Dim mdblTotalBuyValue As Double
    Dim mdblTotalSellValue As Double
    Dim mdblTotalBuyQty As Double
    Dim mdblTotalSellQty As Double
    Dim 퀤큧 As Double
    Dim mdblTotalMTM As Double

    ''' <summary>
    ''' Adjusts the running totals incrementally instead of rescanning the list. When plngRowIndex is a row
    ''' index, that row's old figures come off first and the record's new ones go on, so a changed
    ''' trade is not counted twice.
    ''' </summary>
    Private Sub ApplyTradeRecord(ByVal pobjTradeRecord As RecordSplitter.RecordHelper, Optional ByVal plngRowIndex As Long = -1)
        ' Each new* figure is read from the record through getField with first argument 5. Each
        ' old* figure comes from the list row at plngRowIndex, using the same column index.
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
            Dim lastIndex As Integer = Me.GetNetPositionList().GetItemCount - 1
            ' A column index below zero means that column is not present, so the figure stays 0
            ' and changes no total. If a conversion throws, the empty Catch swallows it: totals
            ' already adjusted stay adjusted and the status bar is not refreshed.
            If Me.퀤큘 >= 0 Then newQty1 = CLng(pobjTradeRecord.getField(5, Me.퀤큘))
            If Me.퀤퀕 >= 0 Then newValue1 = CDbl(pobjTradeRecord.getField(5, Me.퀤퀕))
            If Me.mshtBuyQtyColumnIndex >= 0 Then newBuyQty = CLng(pobjTradeRecord.getField(5, Me.mshtBuyQtyColumnIndex))
            If Me.mshtBuyValueColumnIndex >= 0 Then newBuyValue = CDbl(pobjTradeRecord.getField(5, Me.mshtBuyValueColumnIndex))
            If Me.mshtSellQtyColumnIndex >= 0 Then newSellQty = CLng(pobjTradeRecord.getField(5, Me.mshtSellQtyColumnIndex))
            If Me.mshtSellValueColumnIndex >= 0 Then newSellValue = CDbl(pobjTradeRecord.getField(5, Me.mshtSellValueColumnIndex))
            If Me.퀤퀠 >= 0 Then newQty4 = CLng(pobjTradeRecord.getField(5, Me.퀤퀠))
            If Me.퀤큐 >= 0 Then newValue4 = CDbl(pobjTradeRecord.getField(5, Me.퀤큐))
            If Me.퀤퀛 >= 0 Then newQty5 = CLng(pobjTradeRecord.getField(5, Me.퀤퀛))
            If Me.퀤퀗 >= 0 Then newValue5 = CDbl(pobjTradeRecord.getField(5, Me.퀤퀗))
            If Me.mshtMTMColumnIndex >= 0 Then newMtm = CDbl(pobjTradeRecord.getField(5, Me.mshtMTMColumnIndex))
            If Me.퀤큖 >= 0 Then newValue6 = CDbl(pobjTradeRecord.getField(5, Me.퀤큖))
            ' The old figures come from the displayed row, so that row must still hold its earlier
            ' values when this runs.
            If Me.퀤큘 >= 0 Then oldQty1 = CLng(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤큘))
            If Me.퀤퀕 >= 0 Then oldValue1 = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤퀕))
            If Me.mshtBuyQtyColumnIndex >= 0 Then oldBuyQty = CLng(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.mshtBuyQtyColumnIndex))
            If Me.mshtBuyValueColumnIndex >= 0 Then oldBuyValue = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.mshtBuyValueColumnIndex))
            If Me.mshtSellQtyColumnIndex >= 0 Then oldSellQty = CLng(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.mshtSellQtyColumnIndex))
            If Me.mshtSellValueColumnIndex >= 0 Then oldSellValue = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.mshtSellValueColumnIndex))
            If Me.퀤퀠 >= 0 Then oldQty4 = CLng(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤퀠))
            If Me.퀤큐 >= 0 Then oldValue4 = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤큐))
            If Me.퀤퀛 >= 0 Then oldQty5 = CLng(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤퀛))
            If Me.퀤퀗 >= 0 Then oldValue5 = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤퀗))
            If Me.mshtMTMColumnIndex >= 0 Then oldMtm = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.mshtMTMColumnIndex))
            If Me.퀤큖 >= 0 Then oldValue6 = CDbl(Me.GetNetPositionList().GetItemAt(CInt(plngRowIndex), Me.퀤큖))
            ' With the default plngRowIndex of -1 nothing is subtracted, so the record is treated as an added
            ' trade.
            If plngRowIndex > -1 Then
                runQty1 -= oldQty1
                runValue1 -= oldValue1
                Me.mdblTotalBuyQty -= oldBuyQty
                Me.mdblTotalBuyValue -= oldBuyValue
                Me.mdblTotalSellQty -= oldSellQty
                Me.mdblTotalSellValue -= oldSellValue
                runQty4 -= oldQty4
                runValue4 -= oldValue4
                runQty5 -= oldQty5
                runValue5 -= oldValue5
                Me.mdblTotalMTM -= oldMtm
                runValue6 -= oldValue6
            End If
            ' Example: totals of buy qty 1000 and buy value 20000, a row showing 100 and 5000, and
            ' a record carrying 150 and 7600. The result is 1000-100+150 = 1050 and
            ' 20000-5000+7600 = 22600.
            Me.mdblTotalBuyQty += newBuyQty
            Me.mdblTotalBuyValue += newBuyValue
            Me.mdblTotalSellQty += newSellQty
            Me.mdblTotalSellValue += newSellValue
            Me.mdblTotalMTM += newMtm
            Me.GetNetPositionList().SuspendLayout()
            Me.GetNetPositionList().BeginUpdate()
            Dim mtm As Double = Nothing
            mtm = Me.mdblTotalMTM
            ' The item count is read from the list at this moment rather than taken from
            ' mintItemCount.
            Me.ShowTotals(Me.GetNetPositionList().GetItemCount, Me.mdblTotalBuyValue, Me.mdblTotalBuyQty, Me.mdblTotalSellValue, Me.mdblTotalSellQty, mtm)
            mtm = Nothing
        Catch ex As Exception

        End Try
        ' EndUpdate and ResumeLayout sit after the Try block, so they still run when ShowTotals
        ' throws.
        Me.GetNetPositionList().EndUpdate()
        Me.GetNetPositionList().ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Each label is a prefix from a.fn followed by a number. Values use FormatNumber with two
    ''' decimals and a leading digit, while quantities print as plain Double text. Net value is buy
    ''' minus sell: 22600 and 18000 give 4600.00. Net quantity 1050-800 gives 250. MTM is passed to
    ''' ShowMTMPLThreadSafe and is not set on a label here.
    ''' </summary>
    Private Sub ShowTotals(ByVal pintItemCount As Integer, ByVal pdblBuyValue As Double, ByVal pdblBuyQty As Double, ByVal pdblSellValue As Double, ByVal pdblSellQty As Double, ByVal pdblMTM As Double)
        Me.sbarTotal.Text = a.fn.큋큑() & pintItemCount
        Me.BuyValueStatusLabel().Text = a.fn.퀻퀆() & FormatNumber(pdblBuyValue, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
        Me.BuyQtyStatusLabel().Text = a.fn.큋큧() & pdblBuyQty
        Me.SellValueStatusLabel().Text = a.fn.퀻큠() & FormatNumber(pdblSellValue, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
        Me.SellQtyStatusLabel().Text = a.fn.큋퀪() & pdblSellQty
        Me.NetValueStatusLabel().Text = a.fn.큋퀢() & FormatNumber(pdblBuyValue - pdblSellValue, 2, TriState.True, TriState.UseDefault, TriState.UseDefault)
        Me.NetQtyStatusLabel().Text = a.fn.큋퀊() & (pdblBuyQty - pdblSellQty)
        Me.ShowMTMPLThreadSafe(pdblMTM)
    End Sub

    ''' <summary>
    ''' The labels go on the strip in this order: buy qty, buy value, sell qty, sell value, net
    ''' value, net qty, then the two remaining items.
    ''' </summary>
    Private Sub AddStatusBarItems()
        Me.sbarStatusStrip.Items.Add(Me.BuyQtyStatusLabel())
        Me.sbarStatusStrip.Items.Add(Me.BuyValueStatusLabel())
        Me.sbarStatusStrip.Items.Add(Me.SellQtyStatusLabel())
        Me.sbarStatusStrip.Items.Add(Me.SellValueStatusLabel())
        Me.sbarStatusStrip.Items.Add(Me.NetValueStatusLabel())
        Me.sbarStatusStrip.Items.Add(Me.NetQtyStatusLabel())
        Me.sbarStatusStrip.Items.Add(Me.큃())
        Me.sbarStatusStrip.Items.Add(Me.클())
    End Sub

    ''' <summary>
    ''' Does nothing when the current call stack text contains the a.fn.퀻큎() string, so calls that
    ''' arrive through that path are ignored.
    ''' </summary>
    Private Sub HandleNewTradeReceived(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objStackTrace As StackTrace = New StackTrace
        If objStackTrace.ToString.IndexOf(a.fn.퀻큎()) < 0 Then
            ' 퀔 runs at once only when the form is visible and 퀤퀔 is either Nothing or in a state
            ' other than Running. In any other case the handler sets 퀤퀚 instead.
            If Me.Visible AndAlso (Me.퀤퀔 Is Nothing OrElse Me.퀤퀔.ThreadState <> System.Threading.ThreadState.Running) Then
                Me.퀔()
            Else
                Me.퀤퀚 = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' ListNetPositions runs only when 퀤퀐 is set, but the hidden-column list is rebuilt either way.
    ''' </summary>
    Private Sub HandlePositionsRefresh(ByVal sender As Object, ByVal e As EventArgs)
        If Me.퀤퀐 Then
            Me.ListNetPositions(True, True, True, a.fn.퀈(), a.fn.퀈(), a.fn.퀈(), Nothing, a.fn.퀈())
        End If
        Me.ResetHiddenColumns()
    End Sub
    ''' <summary>
    ''' Clearing first stops names from being added twice across refreshes. LoadHiddenColumns
    ''' receives Not 퀰.Checked, so the six names are added only when 퀰 is checked.
    ''' </summary>
    Private Sub ResetHiddenColumns()
        Me.marrHiddenColumnNames.Clear()
        Me.LoadHiddenColumns(Not Me.퀰.Checked)
    End Sub

    ''' <summary>
    ''' When e is False, six header texts from a.fn are appended. When e is True the list is left as
    ''' it is. Any exception is logged and not rethrown.
    ''' </summary>
    Private Sub LoadHiddenColumns(ByVal e As Boolean)
        Try
            If Not e Then
                Me.marrHiddenColumnNames.Add(a.fn.퀖큳())
                Me.marrHiddenColumnNames.Add(a.fn.퀖큪())
                Me.marrHiddenColumnNames.Add(a.fn.퀖퀽())
                Me.marrHiddenColumnNames.Add(a.fn.큱큏())
                Me.marrHiddenColumnNames.Add(a.fn.큱큄())
                Me.marrHiddenColumnNames.Add(a.fn.퀖큹())
            End If
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀻퀓() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Matching uses the exact header text. Columns are narrowed to width 0 rather than removed, so
    ''' the column indexes used by the totals code still point at the same data. Widths of columns
    ''' that have left the list are not restored here.
    ''' </summary>
    Private Sub HideColumns()
        If (Not Me.marrHiddenColumnNames Is Nothing AndAlso Me.marrHiddenColumnNames.Count > 0) Then
            Dim n As System.Windows.Forms.ColumnHeader
            For Each n In Me.GetNetPositionList.Columns
                If (Me.marrHiddenColumnNames.Contains(n.Text)) Then
                    n.Width = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Also sets 퀤큧 to zero, which nothing in these methods assigns again.
    ''' </summary>
    Private Sub ResetTotals()
        Me.mintItemCount = 0
        Me.mdblTotalBuyQty = 0
        Me.mdblTotalBuyValue = 0
        Me.mdblTotalSellQty = 0
        Me.mdblTotalSellValue = 0
        Me.mdblTotalMTM = 0
        Me.퀤큧 = 0
    End Sub
    ''' <summary>
    ''' Any change to the list's items starts a full recount rather than an incremental adjustment.
    ''' </summary>
    Private Sub OnItemsChanged(ByVal sender As System.Object, ByVal e As FasTradeListview.ItemsChangedEventArgs)
        Me.RefreshTotals()
    End Sub
    Private Sub RefreshTotals()
        Me.CalculateTotals()
    End Sub
    ''' <summary>
    ''' After column filtering is reset, Filtered is flipped to its opposite and back, so the list
    ''' reapplies its filter state. Filtered ends with the value it started with.
    ''' </summary>
    Private Sub ResetFilters(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.GetNetPositionList.ResetColumnFiltering()
        If Me.GetNetPositionList.Filtered Then
            Me.GetNetPositionList.Filtered = False
            Me.GetNetPositionList.Filtered = True
        Else
            Me.GetNetPositionList.Filtered = True
            Me.GetNetPositionList.Filtered = False
        End If
        Logger.WriteLog(a.fn.퀻쿾())
    End Sub

    ''' <summary>
    ''' Passes a simulated Escape key press, with a Nothing sender, to 큕.
    ''' </summary>
    Private Sub ClearFilterClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.큕(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Escape))
    End Sub

    ''' <summary>
    ''' 퀿 runs first. Each row's cell text is read through its model object, trimmed and converted.
    ''' Quantities add up as Long and values as Double, so rows with buy qty "100 " and "250" give
    ''' 350. If any cell fails to convert, for example empty text, the Catch swallows the error and
    ''' the earlier totals and labels stay unchanged.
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
            Dim j As Integer = Me.GetNetPositionList.GetItemCount - 1
            For k = 0 To j
                With Me.GetNetPositionList
                    o = .GetModelObject(k)
                    If Me.mshtBuyQtyColumnIndex >= 0 Then
                        Dim buyQtyText As String = .GetValueOfObjectAt(o, Me.mshtBuyQtyColumnIndex).Trim
                        buyQty += CType(buyQtyText, Long)
                    End If
                    If Me.mshtSellQtyColumnIndex >= 0 Then
                        Dim sellQtyText As String = .GetValueOfObjectAt(o, Me.mshtSellQtyColumnIndex).Trim
                        sellQty += CType(sellQtyText, Long)
                    End If
                    If Me.mshtBuyValueColumnIndex >= 0 Then
                        buyValue += CType(.GetValueOfObjectAt(o, Me.mshtBuyValueColumnIndex).Trim, Double)
                    End If
                    If Me.mshtSellValueColumnIndex >= 0 Then
                        sellValue += CType(.GetValueOfObjectAt(o, Me.mshtSellValueColumnIndex).Trim, Double)
                    End If
                    If Me.mshtMTMColumnIndex >= 0 Then
                        mtmTotal += CType(.GetValueOfObjectAt(o, Me.mshtMTMColumnIndex).Trim, Double)
                    End If
                End With
            Next
            ' Stored totals are replaced only after every row has been summed, so a scan that
            ' fails partway never leaves half-updated totals.
            Me.ResetTotals()
            Me.mintItemCount = Me.GetNetPositionList.GetItemCount
            Me.mdblTotalBuyQty = buyQty
            Me.mdblTotalBuyValue = buyValue
            Me.mdblTotalSellQty = sellQty
            Me.mdblTotalSellValue = sellValue
            Me.mdblTotalMTM = mtmTotal
            Dim y As Double = Nothing
            y = Me.mdblTotalMTM
            Me.ShowTotals(Me.mintItemCount, Me.mdblTotalBuyValue, Me.mdblTotalBuyQty, Me.mdblTotalSellValue, Me.mdblTotalSellQty, y)
            ' Logs the stored MTM total, the copy passed to ShowTotals, and the MTM column index,
            ' each after a prefix from a.fn.
            Logger.WriteLog(a.fn.퀻퀔() & Me.mdblTotalMTM & a.fn.큋퀺() & y & a.fn.큋큮() & Me.mshtMTMColumnIndex)
            y = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
