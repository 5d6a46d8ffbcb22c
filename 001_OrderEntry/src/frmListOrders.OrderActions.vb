' Runs actions on the order-book grid. Every method reads the checked rows when the list shows
' checkboxes, or the highlighted rows otherwise, and finds columns by name, treating -999 as an
' absent column. GetSelectedOrderNumber and GetChangeList join per-row values with commas.
' PrepareReceiveMailToBackOffice calls GetChangeList and sends one message per row over the
' broadcast socket. The three negotiating-order handlers share one flow: find the first chosen
' row, require its mobile flag, send an action request through ExtractingData and, on success,
' update and redraw that row.
Option Explicit On
Imports ODOTHelper

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Receives column-setting changes through ColumnSettingChanged; while it is Nothing, that call
    ''' does nothing.
    ''' </summary>
    Private oScreenSQL As LocalDb.ScreenSQL
    ''' <summary>
    ''' Message fragments that PrepareReceiveMailToBackOffice concatenates, in a fixed order and
    ''' mixed with per-row values, into each row's outgoing message.
    ''' </summary>
    Private sDoAildExpire As String
    Private sAON As String
    Private sMinQty As String
    Private sQty As String
    Private sLmtPrice As String
    Private sBuySell As String
    Private sIcerbergQty As String
    Private sDiscBuySell As String
    Private sDiscLimitPrice As String

    ''' <summary>
    ''' Returns the 31 no-delete column indexes for the first chosen row's exchange, market and
    ''' side. It falls back to all-default entries when columns are missing or nothing is chosen.
    ''' </summary>
    Private Function GetNoDeleteColumnIndexCollection() As String()
        ' Holds 31 default entries; the copy length of 31 below depends on this count.
        Dim ColumnIndexCollection() As String = {Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX, Constants.General.DEFAULT_COLUMN_INDEX}
        Dim selectedItemsCount As Integer
        Dim selectedItemsCollection As System.Collections.IList
        Dim indexRiskDeptFNO As Short = -999
        Dim indexScripCode As Short = -999
        Dim indexMarketCode As Short = -999
        Dim indexBuyOrSellCode As Short = -999

        ' With checkboxes shown, checked rows count as the selection; otherwise highlighted rows
        ' do. The same rule is repeated in every method here.
        If lvwListOrders.CheckBoxes Then
            selectedItemsCount = lvwListOrders.CheckedItems.Count
            selectedItemsCollection = lvwListOrders.CheckedItems
        Else
            selectedItemsCount = lvwListOrders.SelectedItems.Count
            selectedItemsCollection = lvwListOrders.SelectedItems
        End If

        Dim ColumnCount As Integer = 0
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim strExchangeCode As String = String.Empty
        indexScripCode = CType(lvwListOrders.GetColumnIndex(Constants.General.SCRIP_CODE), Short)
        indexMarketCode = CType(lvwListOrders.GetColumnIndex(Constants.General.MARKET_SEGMENT_CODE), Short)
        indexBuyOrSellCode = CType(lvwListOrders.GetColumnIndex(Constants.General.BSFLAG), Short)
        Dim ExchangeId, strScripCode, strMarketCode, strBuyOrSellCode As String

        ' All three columns must exist; otherwise the defaults come back untouched.
        If indexScripCode <> -999 AndAlso indexMarketCode <> -999 AndAlso indexBuyOrSellCode <> -999 Then

            ' An empty selection also returns the defaults unchanged.
            If selectedItemsCount = 0 Then
                Return ColumnIndexCollection
            End If

            ExchangeId = String.Empty : strScripCode = String.Empty : strMarketCode = String.Empty : strBuyOrSellCode = String.Empty
            ' Both branches return inside the first pass, so only the first chosen row decides the
            ' result.
            For Each lvi In selectedItemsCollection
                strScripCode = lvi.SubItems(CInt(indexScripCode)).Text.Trim
                strMarketCode = lvi.SubItems(CInt(indexMarketCode)).Text.Trim
                strBuyOrSellCode = lvi.SubItems(CInt(indexBuyOrSellCode)).Text.Trim
                Dim lExchangeId As Integer = CInt(FasttradeLok.GetExchangeId(strScripCode))
                Dim lMarketId As Integer = CInt(FasttradeLok.GetMarketId(strMarketCode))
                ' Stays 0 when the side text matches neither BUY nor SELL, so an unknown side
                ' still forms a key.
                Dim lBuyOrSell As Integer = 0
                If strBuyOrSellCode = Constants.General.BUY Then
                    lBuyOrSell = CInt(Constants.General.BUY_VALUE)
                ElseIf strBuyOrSellCode = Constants.General.SELL Then
                    lBuyOrSell = CInt(Constants.General.SELL_VALUE)
                End If
                ' Builds the lookup key from the three numbers separated by DELIMITER_SPACE. For
                ' example, exchange 1, market 2 and side value 1 give 1, 2 and 1 joined by that
                ' delimiter.
                ExchangeId = lExchangeId & Constants.General.DELIMITER_SPACE & lMarketId & Constants.General.DELIMITER_SPACE & lBuyOrSell
                If ExchangeId <> "" Then
                    ' Copy here is the shared Array.Copy. It overwrites the 31 defaults with the
                    ' first 31 entries of the lookup result for this key, and it throws if that
                    ' result holds fewer than 31 entries.
                    ColumnIndexCollection.Copy(ExchangeWiseNoDeletingColumnIndex(ExchangeId), ColumnIndexCollection, 31)
                    If ColumnIndexCollection IsNot Nothing AndAlso ColumnIndexCollection.Length = 31 Then
                        Return ColumnIndexCollection
                    End If
                End If
                Return ColumnIndexCollection
            Next
        End If
        Return ColumnIndexCollection
    End Function

    ''' <summary>
    ''' Sends one message for every grid row, not just the chosen ones. Returns True only when all
    ''' rows were sent; a missing column, a dead socket or any exception gives False.
    ''' </summary>
    Private Function PrepareReceiveMailToBackOffice() As Boolean
        Try
            Dim needToModifyOrders As Integer
            Dim selectedItemsCollection As System.Collections.IList
            Dim indexOrderNumber As Short = -999
            Dim indexMinQtyBoliean As Short = -999

            If lvwListOrders.CheckBoxes Then
                needToModifyOrders = lvwListOrders.CheckedItems.Count
                selectedItemsCollection = lvwListOrders.CheckedItems
            Else
                needToModifyOrders = lvwListOrders.SelectedItems.Count
                selectedItemsCollection = lvwListOrders.SelectedItems
            End If

            Dim listOrderNumber(needToModifyOrders) As String
            Dim j As Integer = 0
            Dim ordernumber As String = String.Empty
            Dim changeList As String = String.Empty
            indexOrderNumber = CType(lvwListOrders.GetColumnIndex(Constants.General.ORDER_NOG), Short)
            indexMinQtyBoliean = CType(lvwListOrders.GetColumnIndex(Constants.General.ISMINIMUMQTYCHG), Short)

            ' Both the order-number column and the flag column are required before anything is
            ' sent.
            If indexOrderNumber <> -999 AndAlso indexMinQtyBoliean <> -999 Then
                For i As Integer = 0 To lvwListOrders.GetItemCount - 1
                    ' A fresh builder per row keeps each message independent of the previous row.
                    Dim AppendMailMessage As New System.Text.StringBuilder
                    AppendMailMessage.Append(sDoAildExpire)
                    AppendMailMessage.Append(sAON)
                    AppendMailMessage.Append(sMinQty)
                    AppendMailMessage.Append(sQty)
                    AppendMailMessage.Append(sLmtPrice)
                    ' GetChangeList(False) returns the single chosen row's flag text, or empty
                    ' when zero or several rows are chosen. It does not depend on i, so every row
                    ' gets the same text here.
                    Dim sPriceChange As String = GetChangeList(False)
                    ' When this row's flag column converts to True, the SUCCESS constant replaces
                    ' sPriceChange. If CBool cannot convert the text it throws, and the Catch
                    ' turns that into False.
                    AppendMailMessage.Append(IIf(CBool(lvwListOrders.GetItemAt(i, CInt(indexMinQtyBoliean))), Constants.SuccessFailure.SUCCESS, sPriceChange) & sBuySell)
                    AppendMailMessage.Append(sIcerbergQty)
                    AppendMailMessage.Append(g_UserConfig.UserId & Constants.General.DELIMITER_SPACE)
                    AppendMailMessage.Append(sDiscBuySell)
                    AppendMailMessage.Append(lvwListOrders.GetItemAt(i, CInt(indexOrderNumber)) & Constants.General.DELIMITER_SPACE)
                    AppendMailMessage.Append(sDiscLimitPrice)
                    AppendMailMessage.Append("Types,")
                    AppendMailMessage.Append(g_UserConfig.LoginKeyValue)
                    ' A missing or disconnected socket stops the loop with False, but messages for
                    ' earlier rows have already gone out.
                    If BroadCastMessage AndAlso Not BroadCastSocket Is Nothing AndAlso BroadCastSocket.ConnectedToServer Then
                        BroadCastSocket.send(AppendMailMessage.ToString(), True)
                        Infrastructure.Logger.WriteLog("Modification Msg Socket sent -" & DateTime.Now.ToString("HH:mm:ss"))
                        AppendMailMessage.Length = 0
                    Else
                        Return False
                    End If
                Next
            Else
                Return False
            End If

            ' The two tags are cleared only after every row was sent.
            txtActualsBuy.Tag = String.Empty
            txtActualsSell.Tag = String.Empty
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Joins order numbers with DELIMITER_COMMA. When e is False it uses the chosen rows; when e is
    ''' True it uses every grid row.
    ''' </summary>
    Private Function GetSelectedOrderNumber(ByVal e As Boolean) As String
        Dim selectedItemsCount As Integer
        Dim selectedItemsCollection As System.Collections.IList
        Dim indexOrderNumber As Short = -999

        If lvwListOrders.CheckBoxes Then
            selectedItemsCount = lvwListOrders.CheckedItems.Count
            selectedItemsCollection = lvwListOrders.CheckedItems
        Else
            selectedItemsCount = lvwListOrders.SelectedItems.Count
            selectedItemsCollection = lvwListOrders.SelectedItems
        End If

        ' The array has one slot more than the count, and the join stops at Length - 2, so the
        ' spare slot is skipped. For example, three chosen rows A, B, C give length 4, j runs 1 to
        ' 2, and the result is A,B,C.
        Dim listOrderNumber(selectedItemsCount) As String
        Dim j As Integer = 0
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim ordernumber As String = String.Empty
        Dim cnt As Integer
        indexOrderNumber = CType(lvwListOrders.GetColumnIndex(Constants.General.ORDER_NOG), Short)

        If indexOrderNumber <> -999 Then
            If Not e Then
                If selectedItemsCount = 0 Then
                    Return String.Empty
                End If
                For Each lvi In selectedItemsCollection
                    ' Order numbers are trimmed before joining.
                    listOrderNumber(j) = lvi.SubItems(CInt(indexOrderNumber)).Text.Trim
                    j = j + 1
                Next
                ordernumber = listOrderNumber(0)
                For j = 1 To listOrderNumber.GetLength(0) - 2
                    ordernumber = ordernumber & Constants.General.DELIMITER_COMMA & listOrderNumber(j)
                Next j

                txtActualsBuy.Tag = String.Empty
                txtActualsSell.Tag = String.Empty
                Return ordernumber
            ElseIf e Then

                ' With an empty grid, ListOrder(0) stays Nothing and the join loop never runs, so
                ' Nothing is returned.
                Dim ListOrder(lvwListOrders.GetItemCount) As String
                For cnt = 0 To lvwListOrders.GetItemCount - 1
                    ' Reads from the grid by row index, so hidden or unchosen rows are included as
                    ' well.
                    ListOrder(j) = lvwListOrders.GetItemAt(cnt, CInt(indexOrderNumber))
                    j = j + 1
                Next

                ordernumber = ListOrder(0)
                For j = 1 To ListOrder.GetLength(0) - 2
                    ordernumber = ordernumber & Constants.General.DELIMITER_COMMA & ListOrder(j)
                Next j

                txtActualsBuy.Tag = String.Empty
                txtActualsSell.Tag = String.Empty
                Return ordernumber
            End If
        End If
        ' Reached only when the order-number column is absent.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns the minimum-quantity-change flag text as a comma-joined list. It uses the chosen row
    ''' when actualModification is False and every grid row when it is True.
    ''' </summary>
    Private Function GetChangeList(ByVal actualModification As Boolean) As String
        Dim selectedItemsCount As Integer
        Dim selectedItemsCollection As System.Collections.IList
        Dim indexMinQtyBoliean As Short = -999

        If lvwListOrders.CheckBoxes Then
            selectedItemsCount = lvwListOrders.CheckedItems.Count
            selectedItemsCollection = lvwListOrders.CheckedItems
        Else
            selectedItemsCount = lvwListOrders.SelectedItems.Count
            selectedItemsCollection = lvwListOrders.SelectedItems
        End If

        Dim listChangeList(selectedItemsCount) As String
        Dim j As Integer = 0
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim changeList As String = String.Empty

        indexMinQtyBoliean = CType(lvwListOrders.GetColumnIndex(Constants.General.ISMINIMUMQTYCHG), Short)

        If indexMinQtyBoliean <> -999 Then
            ' For the selection, only exactly one chosen row yields a value; zero or several give
            ' empty. The join below therefore only ever sees a single entry.
            If Not actualModification Then
                If selectedItemsCount = 0 Then
                    Return String.Empty
                ElseIf selectedItemsCount > 1 Then
                    Return String.Empty
                End If

                For Each lvi In selectedItemsCollection
                    listChangeList(j) = lvi.SubItems(CInt(indexMinQtyBoliean)).Text.Trim
                    j = j + 1
                Next

                changeList = listChangeList(0)
                For j = 1 To listChangeList.GetLength(0) - 2
                    changeList = changeList & Constants.General.DELIMITER_COMMA & listChangeList(j)
                Next j

                txtActualsBuy.Tag = String.Empty
                txtActualsSell.Tag = String.Empty
                Return changeList
            ElseIf actualModification Then
                ' Sized one past the row count, for the same Length - 2 join bound as in
                ' GetSelectedOrderNumber.
                Dim copyArrayChangeList(CInt(lvwListOrders.GetItemCount)) As String
                Dim i As Integer
                For i = 0 To CInt(lvwListOrders.GetItemCount) - 1
                    copyArrayChangeList(j) = lvwListOrders.GetItemAt(i, CInt(indexMinQtyBoliean))
                    j = j + 1
                Next

                ' For example, two rows with True and False give True,False.
                changeList = copyArrayChangeList(0)
                For j = 1 To copyArrayChangeList.GetLength(0) - 2
                    changeList = changeList & Constants.General.DELIMITER_COMMA & copyArrayChangeList(j)
                Next j

                txtActualsBuy.Tag = String.Empty
                txtActualsSell.Tag = String.Empty
                Return changeList
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Forwards to oScreenSQL when it is set; any exception is swallowed so the caller carries on.
    ''' </summary>
    Private Sub ColumnSettingChanged()
        Try
            If Not oScreenSQL Is Nothing Then oScreenSQL.ColumnSettingChanged()
            Return
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends TRUE_VALUE as the action for the first chosen row. RejectNegotiatingOrder and
    ''' CancelNegotiatingOrder repeat these steps and differ only in that second field value.
    ''' </summary>
    Public Sub ApproveNegotiatingOrder()
        Dim colIndexOrderNumber As Integer = lvwListOrders.GetColumnIndex(Constants.General.ORDER_NOG)
        Dim colIndexMobileFlag As Integer = lvwListOrders.GetColumnIndex(Constants.General.MOBILE_FLG)
        Dim colIndexUserNetOrderNumber As Integer = lvwListOrders.GetColumnIndex(Constants.OrderBook.USER_NET_ORDER_NO)

        If colIndexOrderNumber <> -999 AndAlso colIndexMobileFlag <> -999 AndAlso colIndexUserNetOrderNumber <> -999 Then
            Dim orderItem As System.Windows.Forms.ListViewItem = Nothing
            ' Four slots are declared but only indexes 0 and 1 are filled before the call.
            Dim arrFieldNames(3) As String
            Dim arrFieldValues(3) As String
            Dim orderNumber As String = String.Empty
            Dim mobileFlag As String = String.Empty
            Dim userNetOrderNumber As String = String.Empty

            ' Only the first checked or highlighted row is acted on, even when several are chosen.
            If lvwListOrders.CheckBoxes Then
                If lvwListOrders.CheckedItems.Count > 0 Then
                    orderItem = CType(lvwListOrders.CheckedItems(0), System.Windows.Forms.ListViewItem)
                End If
            Else
                If lvwListOrders.SelectedItems.Count > 0 Then
                    orderItem = CType(lvwListOrders.SelectedItems(0), System.Windows.Forms.ListViewItem)
                End If
            End If

            If orderItem IsNot Nothing Then
                ' Finds rows whose order-number column matches the chosen item's text. The first
                ' returned index is then used for every read and for the later update.
                Dim indexes() As Integer = lvwListOrders.FindTextMatchsInRange(orderItem.Text, 0, colIndexOrderNumber, False)

                orderNumber = lvwListOrders.GetItemAt(indexes(0), colIndexOrderNumber).Trim
                mobileFlag = lvwListOrders.GetItemAt(indexes(0), colIndexMobileFlag).Trim
                userNetOrderNumber = lvwListOrders.GetItemAt(indexes(0), colIndexUserNetOrderNumber).Trim

                arrFieldNames(0) = Constants.OrderBook.SCRIP_CODE
                arrFieldNames(1) = Constants.OrderBook.IS_MOBILE_ORDER_FLAG
                ' The order number is sent under the SCRIP_CODE field name.
                arrFieldValues(0) = orderNumber

                ' Only rows flagged MOBILE_YES may be acted on; other rows get the
                ' no-negotiating-order message.
                If mobileFlag = Constants.OrderBook.MOBILE_YES Then

                    arrFieldValues(1) = Constants.General.TRUE_VALUE

                    Dim sRetVal As String = ExtractingData(Constants.OrderBook.MOBILE_ORDER_ACTION, arrFieldNames, arrFieldValues, False, Nothing, False, String.Empty)
                    ' Success is judged by the reply starting with SUCCESS; otherwise the reply
                    ' text itself is shown to the user.
                    If sRetVal.StartsWith(Constants.SuccessFailure.SUCCESS) = True Then
                        ' Passes MOBILE_NO for the matched row and the user-net-order-number
                        ' column, then redraws only that row.
                        lvwListOrders.SetModifiedValueToRecord(Constants.OrderBook.MOBILE_NO, indexes(0), colIndexUserNetOrderNumber, False, True)
                        lvwListOrders.RefreshRow(indexes(0))
                    Else
                        ShowMessageBox(Me, sRetVal, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Else
                    ShowMessageBox(Me, Constants.General.ERROR_NO_NEGOTIATING_ORDER_SELECTED, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ' Shown when no row is checked or highlighted.
                ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            ' Shown when any of the three needed columns is absent from the grid.
            ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED_OR_NEGOTIATING_INVALID, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

    End Sub

    ''' <summary>
    ''' Runs the same steps as ApproveNegotiatingOrder, but sends FALSE_VALUE as the second field.
    ''' </summary>
    Public Sub RejectNegotiatingOrder()
        Dim colIndexOrderNumber As Integer = lvwListOrders.GetColumnIndex(Constants.General.ORDER_NOG)
        Dim colIndexMobileFlag As Integer = lvwListOrders.GetColumnIndex(Constants.General.MOBILE_FLG)
        Dim colIndexUserNetOrderNumber As Integer = lvwListOrders.GetColumnIndex(Constants.OrderBook.USER_NET_ORDER_NO)

        If colIndexOrderNumber <> -999 AndAlso colIndexMobileFlag <> -999 AndAlso colIndexUserNetOrderNumber <> -999 Then
            Dim orderItem As System.Windows.Forms.ListViewItem = Nothing
            Dim arrFieldNames(3) As String
            Dim arrFieldValues(3) As String
            Dim orderNumber As String = String.Empty
            Dim mobileFlag As String = String.Empty
            Dim userNetOrderNumber As String = String.Empty

            If lvwListOrders.CheckBoxes Then
                If lvwListOrders.CheckedItems.Count > 0 Then
                    orderItem = CType(lvwListOrders.CheckedItems(0), System.Windows.Forms.ListViewItem)
                End If
            Else
                If lvwListOrders.SelectedItems.Count > 0 Then
                    orderItem = CType(lvwListOrders.SelectedItems(0), System.Windows.Forms.ListViewItem)
                End If
            End If

            If orderItem IsNot Nothing Then
                Dim indexes() As Integer = lvwListOrders.FindTextMatchsInRange(orderItem.Text, 0, colIndexOrderNumber, False)

                orderNumber = lvwListOrders.GetItemAt(indexes(0), colIndexOrderNumber).Trim
                mobileFlag = lvwListOrders.GetItemAt(indexes(0), colIndexMobileFlag).Trim
                userNetOrderNumber = lvwListOrders.GetItemAt(indexes(0), colIndexUserNetOrderNumber).Trim

                arrFieldNames(0) = Constants.OrderBook.SCRIP_CODE
                arrFieldNames(1) = Constants.OrderBook.IS_MOBILE_ORDER_FLAG
                arrFieldValues(0) = orderNumber

                If mobileFlag = Constants.OrderBook.MOBILE_YES Then

                    ' FALSE_VALUE is the only difference from the approve request.
                    arrFieldValues(1) = Constants.General.FALSE_VALUE

                    Dim sRetVal As String = ExtractingData(Constants.OrderBook.MOBILE_ORDER_ACTION, arrFieldNames, arrFieldValues, False, Nothing, False, String.Empty)
                    If sRetVal.StartsWith(Constants.SuccessFailure.SUCCESS) = True Then
                        lvwListOrders.SetModifiedValueToRecord(Constants.OrderBook.MOBILE_NO, indexes(0), colIndexUserNetOrderNumber, False, True)
                        lvwListOrders.RefreshRow(indexes(0))
                    Else
                        ShowMessageBox(Me, sRetVal, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Else
                    ShowMessageBox(Me, Constants.General.ERROR_NO_NEGOTIATING_ORDER_SELECTED, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED_OR_NEGOTIATING_INVALID, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same steps as ApproveNegotiatingOrder, but sends USER_REJECT as the second field.
    ''' </summary>
    Public Sub CancelNegotiatingOrder()
        Dim colIndexOrderNumber As Integer = lvwListOrders.GetColumnIndex(Constants.General.ORDER_NOG)
        Dim colIndexMobileFlag As Integer = lvwListOrders.GetColumnIndex(Constants.General.MOBILE_FLG)
        Dim colIndexUserNetOrderNumber As Integer = lvwListOrders.GetColumnIndex(Constants.OrderBook.USER_NET_ORDER_NO)

        If colIndexOrderNumber <> -999 AndAlso colIndexMobileFlag <> -999 AndAlso colIndexUserNetOrderNumber <> -999 Then
            Dim orderItem As System.Windows.Forms.ListViewItem = Nothing
            Dim arrFieldNames(3) As String
            Dim arrFieldValues(3) As String
            Dim orderNumber As String = String.Empty
            Dim mobileFlag As String = String.Empty
            Dim userNetOrderNumber As String = String.Empty

            If lvwListOrders.CheckBoxes Then
                If lvwListOrders.CheckedItems.Count > 0 Then
                    orderItem = CType(lvwListOrders.CheckedItems(0), System.Windows.Forms.ListViewItem)
                End If
            Else
                If lvwListOrders.SelectedItems.Count > 0 Then
                    orderItem = CType(lvwListOrders.SelectedItems(0), System.Windows.Forms.ListViewItem)
                End If
            End If

            If orderItem IsNot Nothing Then
                Dim indexes() As Integer = lvwListOrders.FindTextMatchsInRange(orderItem.Text, 0, colIndexOrderNumber, False)

                orderNumber = lvwListOrders.GetItemAt(indexes(0), colIndexOrderNumber).Trim
                mobileFlag = lvwListOrders.GetItemAt(indexes(0), colIndexMobileFlag).Trim
                userNetOrderNumber = lvwListOrders.GetItemAt(indexes(0), colIndexUserNetOrderNumber).Trim

                arrFieldNames(0) = Constants.OrderBook.SCRIP_CODE
                arrFieldNames(1) = Constants.OrderBook.IS_MOBILE_ORDER_FLAG
                arrFieldValues(0) = orderNumber

                If mobileFlag = Constants.OrderBook.MOBILE_YES Then

                    ' USER_REJECT is the only difference from the approve and reject requests.
                    arrFieldValues(1) = Constants.OrderBook.USER_REJECT

                    Dim sRetVal As String = ExtractingData(Constants.OrderBook.MOBILE_ORDER_ACTION, arrFieldNames, arrFieldValues, False, Nothing, False, String.Empty)
                    If sRetVal.StartsWith(Constants.SuccessFailure.SUCCESS) = True Then
                        lvwListOrders.SetModifiedValueToRecord(Constants.OrderBook.MOBILE_NO, indexes(0), colIndexUserNetOrderNumber, False, True)
                        lvwListOrders.RefreshRow(indexes(0))
                    Else
                        ShowMessageBox(Me, sRetVal, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                Else
                    ShowMessageBox(Me, Constants.General.ERROR_NO_NEGOTIATING_ORDER_SELECTED, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Else
            ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED_OR_NEGOTIATING_INVALID, g_AppText, Constants.OrderBook.SCREEN_NAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Event-handler signature that forwards to CancelAllOrderNew; sender and e are ignored.
    ''' </summary>
    Public Sub CancelAllOrders(ByVal sender As Object, ByVal e As System.EventArgs)
        CancelAllOrderNew()
    End Sub

    ''' <summary>
    ''' Event-handler overload that forwards to EditOrder(False); sender and e are ignored.
    ''' </summary>
    Public Sub EditOrder(ByVal sender As Object, ByVal e As System.EventArgs)
        EditOrder(False)
    End Sub

End Class
