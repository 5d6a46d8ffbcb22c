' Builds the bulk order window: a grid whose columns come from mstrColumns, filled from a chosen
' comma-separated file or from orders passed to DisplayOrderControl. Calling setExchangeMarket
' first supplies the exchange and market that orders without their own take. On Upload, FileData
' turns each filled row into one comma-separated line, the lines go to the server in a single
' request, the reply's message is shown, and the grid is emptied only on success.
Imports CommonDialog
Imports Constants
Imports RecordSplitter

''' <summary>
''' Bulk order upload: a sheet of orders, one a row (exchange, market, token, symbol, buy or sell,
''' quantity, price, account), filled from a comma-separated file or from the scrips the main
''' window hands over, and sent to the server in one upload as comma-separated lines.
''' </summary>
Public Class frmUploadBulkOrders
    Inherits GUI.cmpForm

    ''' <summary>
    ''' A column's name drops the slash, so "Buy/Sell" is named BuySell but keeps its header. The
    ''' array's length also caps the fields a file line can fill.
    ''' </summary>
    Private Shared ReadOnly mstrColumns() As String = {"Exchange", "Market", "Token", "Symbol", "Buy/Sell", "Quantity", "Price", "Account"}

    Friend WithEvents grdOrders As DataGridView
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnOpenFile As GUI.cmpButton
    Friend WithEvents btnUpload As GUI.cmpButton
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents btnClose As GUI.cmpButton

    Private mstrExchange As String = ""
    Private mstrMarket As String = ""

    Public Sub New()
        grdOrders = New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = True}
        For Each lstrColumn As String In mstrColumns
            grdOrders.Columns.Add(lstrColumn.Replace("/", ""), lstrColumn)
        Next
        pnlButtons = New GUI.cmpPanel With {.Dock = DockStyle.Bottom, .Height = 34}
        btnOpenFile = NewButton("&Open File")
        btnUpload = NewButton("&Upload")
        btnClear = NewButton("C&lear")
        btnClose = NewButton("&Close")
        Controls.Add(grdOrders)
        Controls.Add(pnlButtons)
        grdOrders.BringToFront()
        Name = "frmUploadBulkOrders"
        MyText = "Bulk Order Upload"
        ClientSize = New Size(760, 360)
    End Sub

    Private Function NewButton(ByVal pstrText As String) As GUI.cmpButton
        ' The panel's controls are counted before this button is added, so the buttons sit 96
        ' pixels apart: x 6, 102, 198, then 294.
        Dim lobjButton As New GUI.cmpButton With {.Text = pstrText, .Size = New Size(90, 24), .Location = New Point(6 + pnlButtons.Controls.Count * 96, 5)}
        pnlButtons.Controls.Add(lobjButton)
        Return lobjButton
    End Function

    ''' <summary>
    ''' The exchange and market of the scrip selected in the main window ("EXCHANGE-MARKET"), which
    ''' new rows take.
    ''' </summary>
    Public Sub setExchangeMarket(ByVal pstrExchangeMarket As String)
        ' For "A-B" the exchange is A and the market B. With no dash the market is blank, Nothing
        ' counts as an empty string, and any part after a second dash is dropped.
        Dim lstrParts() As String = If(pstrExchangeMarket, "").Split("-"c)
        mstrExchange = lstrParts(0).Trim
        mstrMarket = If(lstrParts.Length > 1, lstrParts(1).Trim, "")
    End Sub

    ''' <summary>
    ''' Adds a row for each order the main window built from its selected scrips.
    ''' </summary>
    Public Sub DisplayOrderControl(ByVal pblnShow As Boolean, ByVal pobjOrders As ArrayList)
        If Not pblnShow OrElse pobjOrders Is Nothing Then Return
        For Each lobjOrder As OrderEntry.OrderInfo In pobjOrders
            ' The order's own exchange and market win, and the stored ones fill in only when
            ' blank. A zero token shows as an empty cell, and any indicator other than SELL_VALUE
            ' shows as a buy.
            grdOrders.Rows.Add(If(lobjOrder.Exchange <> "", lobjOrder.Exchange, mstrExchange), If(lobjOrder.Market <> "", lobjOrder.Market, mstrMarket),
                               If(lobjOrder.Token = 0, "", CStr(lobjOrder.Token)), lobjOrder.ScripCode,
                               If(lobjOrder.BuySellIndicator = General.SELL_VALUE, General.SELL, General.BUY), lobjOrder.Volume, lobjOrder.Price, lobjOrder.BackOfficeId)
        Next
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenFile.Click
        Using lobjDialog As New OpenFileDialog With {.Filter = "Order files (*.csv;*.txt)|*.csv;*.txt|All files (*.*)|*.*"}
            If lobjDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            For Each lstrLine As String In IO.File.ReadAllLines(lobjDialog.FileName)
                ' Each non-blank line is split on commas and kept to eight fields. Extra fields
                ' are dropped, and a short line leaves its last cells empty.
                If lstrLine.Trim.Length > 0 Then grdOrders.Rows.Add(lstrLine.Split(","c).Take(mstrColumns.Length).ToArray())
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The sheet as the upload carries it: one comma-separated line a filled row.
    ''' </summary>
    Public Function FileData() As String
        Dim lobjText As New Text.StringBuilder
        For Each lobjRow As DataGridViewRow In grdOrders.Rows
            ' AllowUserToAddRows keeps a blank entry row at the grid's end, and skipping it keeps
            ' an empty line out of the upload.
            If lobjRow.IsNewRow Then Continue For
            lobjText.AppendLine(String.Join(",", lobjRow.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")).Trim)))
        Next
        Return lobjText.ToString()
    End Function

    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpload.Click
        Dim lstrData As String = FileData()
        If lstrData.Length = 0 Then
            MyMessage.Show("There are no orders to upload.", Text, Text, CustomDialogIcons.Information)
            Return
        End If
        Cursor = Cursors.WaitCursor
        ' Field 0 of the reply's first record is the flag and field 1 is the text to show. A
        ' failed upload leaves the rows in place so they can be sent again.
        Dim lobjReply As New RecordHelper(GetDataFromServer(OrderConstants.URL_UPLOAD_BULK_ORDERS,
            New String() {OrderConstants.PARAMBULKORDERMODE, OrderConstants.PARAMBULKORDERFILEDATA, "", ""},
            New String() {OrderConstants.PARAMBULKORDERMODEUPLOAD, lstrData, "", ""}))
        Cursor = Cursors.Default
        MyMessage.Show(lobjReply.getField(0, 1), Text, Text, If(lobjReply.getField(0, 0) = General.SUCCESS_FLAG, CustomDialogIcons.Information, CustomDialogIcons.Exclamation))
        If lobjReply.getField(0, 0) = General.SUCCESS_FLAG Then grdOrders.Rows.Clear()
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        grdOrders.Rows.Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
