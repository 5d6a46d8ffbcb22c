' Cancels orders shown in lvwItems, either the checked or selected rows through CancelOrderNew or
' every listed row through CancelAllOrderNew. On each call the code chooses one of two routes. It
' can send the cancel over the market data adapter's connection through CancelParams, or post it
' to the delete-order or cancel-all servlet through CurrentSession.requestData or
' requestQueuedData. Order identifiers come from the trade-number column of lvwItems, and the
' broadcast message is built from the mStrCancel* segment fields in a fixed order.
' CancelAllOrderNew also uses a shared stopwatch so that a repeat call arriving too soon after the
' previous one does nothing.
#Region "Imports"
Imports System.util
Imports System.io
Imports GUI
Imports InheritedList
Imports System.Text
Imports System.Runtime.InteropServices
Imports FasTradeCommon
Imports FasTradeListview
Imports RecordSplitter
Imports Downloads
Imports Utilities
Imports OrderEntry
Imports Infrastructure
#End Region

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

#Region "Common Functions Section"

    'Added For Creating Cancel Request.
    Dim mStrCancelAllHeaders() As String
    ''' <summary>
    ''' Header and value arrays for the cancel-all servlet request. Each call overwrites value slots
    ''' 0 and 1 with the delete message and SERVLET_ORDER_DELETE_All, and the headers are passed as
    ''' they stand, so the arrays must already hold at least two slots.
    ''' </summary>
    Dim mStrCancelAllValues() As String
    ''' <summary>
    ''' Debounce state for CancelAllOrderNew. The stopwatch is restarted when a call ends, and the
    ''' next call compares its elapsed time with mintDoubleClickCheck to decide whether to do
    ''' anything.
    ''' </summary>
    Dim mintDoubleClickCheck As Integer
    Dim mBlnDoubleClicked As Boolean
    Dim mStopWatch As Stopwatch
    ''' <summary>
    ''' Fixed segments of the broadcast cancel message. CancelParams and ConstructFieldsForDeleteAll
    ''' append them in the same order around the user id, the order ids and the login key, so
    ''' changing one segment changes both messages.
    ''' </summary>
    Dim mStrCancelOrderToken As String
    Dim mStrCancelVolumeFilled As String
    Dim mStrCancelOrderVolume As String
    Dim mStrCancelQtyLeft As String
    Dim mStrBuySellLeaveQty As String
    Dim mstrQuantity As String
    Dim mStrOpenClose As String
    Dim mStrTransNo As String
    Dim mStrTradeSource As String



#Region "Public Cancel All Orders Method Common"

    ''' <summary>
    ''' 'This function cancels all the OutStdInvNotExpSelectedRecord's of the current instance
    ''' </summary>
    Public Sub CancelOrderNew(Optional pblnIsCalledFromOutSide As Boolean = False)
        ' Six slots are declared, but only the first three (id, transaction code, trade mode) are
        ' filled, and the whole arrays go to the request call.
        Dim stdFields(5) As String
        Dim stdFieldValues(5) As String
        Dim strResult As String = Nothing
        Dim strDivivedData() As String
        Dim itemCount As Integer
        Dim firstItemFound As ListViewItem = Nothing
        Dim blnBulkDeletion As Boolean = False
        Dim lstSizeToCheck As IList
        ' 256 and 0 are MessageBoxDefaultButton.Button2 and Button1, so this setting picks which
        ' of the Yes/No buttons starts focused in the confirmation below.
        Dim intDefBtn As Integer = 256

        If CurrentSession.ShowDefaultYesOnCancelDialog = False Then
            intDefBtn = 0
        End If

        ' With check boxes shown, the checked rows are the target, otherwise the selected rows.
        ' firstItemFound is the first of these and is used later for the blank-row check.
        If lvwItems.CheckBoxes Then
            itemCount = lvwItems.CheckedItems.Count
            If lvwItems.CheckedItems.Count > 0 Then firstItemFound = lvwItems.CheckedItems(0)

            lstSizeToCheck = lvwItems.CheckedItems
        Else
            itemCount = lvwItems.SelectedItems.Count
            If lvwItems.SelectedItems.Count > 0 Then firstItemFound = lvwItems.SelectedItems(0)

            lstSizeToCheck = lvwItems.SelectedItems
        End If

        Dim blnDisplayMsg As Boolean = False

        'Action is taken on a row basis.
        If pblnIsCalledFromOutSide Then
            ' An outside call with nothing chosen falls back to the first row, which is focused
            ' and selected and becomes the only row cancelled. An outside call that already has
            ' rows chosen asks no confirmation at all, because blnDisplayMsg stays False and the
            ' later dialog excludes outside calls.
            If itemCount = 0 AndAlso lvwItems.GetItemCount > 0 Then
                lvwItems.SetFocusNSelection(0, True)
                firstItemFound = lvwItems.Items(0)
                itemCount = 1

                Dim intExchangeCode, intMarketCode, intBSIndex As Int16

                intExchangeCode = -999
                intMarketCode = -999
                intBSIndex = -999

                ' The exchange, market and buy/sell columns form the key into
                ' HashStocksDetailsInfo: the exchange id, the market id and either BUY_VALUE or
                ' SELL_VALUE, joined by strKey_Pipe.
                intExchangeCode = lvwItems.GetColumnIndex(strKey_EXCHANGE)
                intMarketCode = lvwItems.GetColumnIndex(strKey_MARKET)
                intBSIndex = lvwItems.GetColumnIndex(strKey_BS)

                Dim strExchange As String = CurrentSession.objOMC.GetExchangeId(firstItemFound.SubItems(intExchangeCode).Text.Trim)
                Dim strMkt As String = CurrentSession.objOMC.GetMarketId(firstItemFound.SubItems(intMarketCode).Text.Trim)
                Dim strBS As String = firstItemFound.SubItems(intBSIndex).Text.Trim
                Dim strSymbol As String = strExchange & strKey_Pipe & strMkt & strKey_Pipe

                If strBS = Constants.General.BUY Then
                    strSymbol = strSymbol & Constants.General.BUY_VALUE
                Else
                    strSymbol = strSymbol & Constants.General.SELL_VALUE
                End If

                ' The symbol's 31 settings are copied into a local array. A non-blank entry at
                ' position 15 is read as a Boolean and decides whether a confirmation is asked
                ' here, and answering anything but Yes ends the call.
                Dim stockInfo(30) As String
                stockInfo.Copy(CurrentSession.HashStocksDetailsInfo(strSymbol), stockInfo, 31)
                If String.IsNullOrEmpty(stockInfo(15).Trim) = False Then blnDisplayMsg = CBool(stockInfo(15))

                If blnDisplayMsg = True Then
                    If Not (CurrentSession.ShowMessage(Me, Constants.General.CANCEL_CONFIRMATION, CurrentSession.ApplicationTitle, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' Without an outside call, the confirmation flag is looked up only when exactly one
            ' row is chosen. With two or more rows, blnDisplayMsg stays False and the cancel goes
            ' ahead without asking.
            itemCount = lstSizeToCheck.Count

            If itemCount = 1 Then

                Dim intExchangeCode, intMarketCode, intBSIndex As Int16

                intExchangeCode = -999
                intMarketCode = -999
                intBSIndex = -999

                intExchangeCode = lvwItems.GetColumnIndex(strKey_EXCHANGE)
                intMarketCode = lvwItems.GetColumnIndex(strKey_MARKET)
                intBSIndex = lvwItems.GetColumnIndex(strKey_BS)

                Dim strToken As String = strKey_Empty
                Dim intToken As Int16 = -999

                intToken = lvwItems.GetColumnIndex(strKey_Token)

                Dim strTokenOfSelectedItem As String = strKey_Empty
                Dim strPrevToken As String = strKey_Empty

                ' The row is read only when none of the three column indices is still -999.
                If intExchangeCode <> -999 AndAlso intMarketCode <> -999 AndAlso intBSIndex <> -999 Then
                    For Each selItem As ListViewItem In lstSizeToCheck

                        Dim strExchange As String = CurrentSession.objOMC.GetExchangeId(selItem.SubItems(intExchangeCode).Text.Trim)
                        Dim strMkt As String = CurrentSession.objOMC.GetMarketId(selItem.SubItems(intMarketCode).Text.Trim)
                        Dim strBS As String = selItem.SubItems(intBSIndex).Text.Trim
                        Dim strSymbol As String = strExchange & strKey_Pipe & strMkt & strKey_Pipe

                        If strBS = Constants.General.BUY Then
                            strSymbol = strSymbol & Constants.General.BUY_VALUE
                        Else
                            strSymbol = strSymbol & Constants.General.SELL_VALUE
                        End If

                        If intToken <> -999 Then
                            strTokenOfSelectedItem = selItem.SubItems(intToken).Text.Trim
                        End If

                        ' A row whose token differs from the previous row's token stops the cancel
                        ' with the FAIL message. The first row has no previous token to compare,
                        ' so it always passes.
                        If intToken <> -999 AndAlso strPrevToken.Trim <> strKey_Empty AndAlso strTokenOfSelectedItem.Trim <> strPrevToken Then
                            CurrentSession.ShowMessage(Me, Constants.General.FAIL, CurrentSession.ApplicationTitle, Text, MessageBoxIcon.Information)

                            Me.Cursor = Cursors.Default

                            Exit Sub
                        End If

                        strPrevToken = strTokenOfSelectedItem

                        ' Thirty-one strKey_Space entries give the copy its 31 slots. The entry at
                        ' DisplayCancelMessage, if non-blank, is read as a Boolean into
                        ' blnDisplayMsg.
                        Dim stockInfo As Object = New String() {strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space, strKey_Space}
                        stockInfo.Copy(CurrentSession.HashStocksDetailsInfo(strSymbol), stockInfo, 31)
                        If String.IsNullOrEmpty(stockInfo(Constants.General.OrdSettingParamsCode.DisplayCancelMessage).Trim) = False Then blnDisplayMsg = CBool(stockInfo(Constants.General.OrdSettingParamsCode.DisplayCancelMessage))
                    Next
                End If
            End If

        End If

        ' No rows at all, even after the outside-call fallback, ends the call with a prompt to
        ' select an order.
        If itemCount = 0 Then
            MessageBox.Show(CurrentSession.HostForm, Constants.ErrorMessages.SELECT_VALID_ORDER, CurrentSession.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A chosen row whose first column is blank cannot be cancelled.
        If firstItemFound.SubItems(0).Text.Trim = strKey_Empty Then
            MessageBox.Show(CurrentSession.HostForm, Constants.ErrorMessages.C_CANCEL_NOT_ALLOWED, CurrentSession.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The confirmation is skipped when gblnIsCashtamizerOn is set, no row asks for it, or it
        ' was already asked for an outside call.
        If Not CurrentSession.gblnIsCashtamizerOn AndAlso blnDisplayMsg AndAlso Not pblnIsCalledFromOutSide Then
            ' Declining ends the call here, before any control is disabled.
            If MessageBox.Show(Me, Constants.Orders.CANCEL_ORDER, CurrentSession.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, CType(intDefBtn, MessageBoxDefaultButton)) = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' From here the form is busy: the toolbar tag is set, controls are disabled and the wait
        ' cursor is shown until the end of the method restores them.
        tbtnCancelOrder.Tag = Constants.General.SPACE_CHARACTOR.ToUpper
        EnableDisableControls(False)

        Me.Cursor = Cursors.WaitCursor

        'bulk cancellation of orders
        If cmbTradePosition.Text.Trim.ToUpper <> Constants.General.OUTSTANDING_REPORT.Trim.ToUpper Then

            Dim strTemp As String = strKey_Empty 'Traanno to be passed for cancellation.

            ' When broadcast cancelling is on and the adapter is connected, the chosen rows' trade
            ' numbers (intBsCode holds that column's index) are joined, each followed by
            ' strKey_Pipe, and passed to CancelParams. Success marks the cancel as bulk and clears
            ' strTemp, so no servlet request follows.
            If CurrentSession.gblnCancelOrderOnBrodcast AndAlso CurrentSession.mMarketDataProviderAdapter IsNot Nothing AndAlso CurrentSession.mMarketDataProviderAdapter.ConnectedToServer Then
                Dim intBsCode, intSymbolIndex, intExchangeCode, intMarketCode As Int16

                intBsCode = -999
                intSymbolIndex = -999
                intExchangeCode = -999
                intMarketCode = -999

                intBsCode = lvwItems.GetColumnIndex(strKey_TRADE_NO)
                intSymbolIndex = lvwItems.GetColumnIndex(strKey_SYMBOL)
                intExchangeCode = lvwItems.GetColumnIndex(strKey_EXCHANGE)
                intMarketCode = lvwItems.GetColumnIndex(strKey_MARKET)

                If intBsCode <> -999 AndAlso intSymbolIndex <> -999 AndAlso intExchangeCode <> -999 AndAlso intMarketCode <> -999 Then
                    For Each selItem As ListViewItem In lstSizeToCheck
                        strTemp = strTemp & selItem.SubItems(intBsCode).Text.Trim & strKey_Pipe
                    Next

                    'Try to cancel in bulk only if trade no is available.
                    If CancelParams(strTemp, strKey_Empty) Then
                        blnBulkDeletion = True
                        strTemp = strKey_Empty
                    End If
                Else
                    blnBulkDeletion = False
                End If
            End If

            ' This block is reached only when blnBulkDeletion is False, because strTemp is always
            ' empty when it is True. The id sent is therefore the message from
            ' BuildDELMessage(False). The trailing separator is trimmed first, so "A|B|" becomes
            ' "A|B".
            If blnBulkDeletion = False OrElse Not String.IsNullOrEmpty(strTemp) Then
                If Not String.IsNullOrEmpty(strTemp) AndAlso strTemp.LastIndexOf(strKey_Pipe) <> 0 Then
                    strTemp = strTemp.Remove(strTemp.Length - 1, 1)
                End If

                stdFields(0) = Constants.Orders.OE_ID
                stdFieldValues(0) = CStr(IIf(blnBulkDeletion = False, BuildDELMessage(False), strTemp))

                stdFields(1) = Constants.Orders.OE_TRANSCODE
                stdFieldValues(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE

                stdFields(2) = Constants.TradeExecutionStrings.TRADE_MODE
                stdFieldValues(2) = strKey_No

                ' With reliability enabled the request is queued through requestQueuedData.
                ' Otherwise requestData returns the server's reply, which is parsed below.
                If CurrentSession.blnEnableReliability Then
                    'queued.
                    strResult = CurrentSession.requestQueuedData(Constants.Orders.SERVLET_NAME_DELETE_ORDER, stdFields, stdFieldValues, False, Nothing, False, strKey_Empty)
                Else
                    'result returned by server directly.
                    strResult = CurrentSession.requestData(Constants.Orders.SERVLET_NAME_DELETE_ORDER, stdFields, stdFieldValues, False, Nothing, False, strKey_Empty)
                End If
            End If
        Else
            ' Slot 0 carries the delete message and slot 1 the cancel-all action, while
            ' mStrCancelAllHeaders is sent unchanged.
            mStrCancelAllValues(0) = BuildDELMessage(False)
            mStrCancelAllValues(1) = Constants.Orders.SERVLET_ORDER_DELETE_All
            strResult = CurrentSession.requestData(Constants.TradeExecutionStrings.SERVLET_NAME_CANCEL_ALL_ORDERS, mStrCancelAllHeaders, mStrCancelAllValues, False, Nothing, False, strKey_Empty)
        End If

        ' The reply is examined only for servlet cancels. A cancel sent over the broadcast
        ' connection leaves strResult as Nothing and shows no result here.
        If blnBulkDeletion = False Then
            Dim recHelper As RecordHelper = New RecordHelper(strResult)

            ' A first field equal to strKey_Zero counts as accepted. Any other value has its
            ' second field shown as the message.
            If recHelper.getField(0, 0) = strKey_Zero Then

                If CurrentSession.enableBroadCasting Then

                    ' With broadcasting on, the BS value from GetValue picks the flag for the
                    ' placed-cancel notice: strKey_No when it equals strKey_BUY,
                    ' SELL_BROADCAST_FLAG otherwise, and strKey_Empty when GetValue returns
                    ' Nothing.
                    Dim objBS As Object = GetValue(strKey_BS)

                    If objBS IsNot Nothing Then
                        If CStr(objBS).Trim.ToUpper = strKey_BUY Then
                            CurrentSession.HostForm.OrderSentShowBroadCastMsg(MSG_NOTIFICATION_CANCEL_ORDER_PLACED, strKey_No)
                        Else
                            CurrentSession.HostForm.OrderSentShowBroadCastMsg(MSG_NOTIFICATION_CANCEL_ORDER_PLACED, Constants.TradeExecutionStrings.SELL_BROADCAST_FLAG)
                        End If

                    Else
                        CurrentSession.HostForm.OrderSentShowBroadCastMsg(MSG_NOTIFICATION_CANCEL_ORDER_PLACED, strKey_Empty)
                    End If
                End If

                Try
                    Dim indexSelected As Integer = cmbTradePosition.SelectedIndex

                    ' A position list with no selection is treated as index 1 when reading
                    ' mStrStatus.
                    If indexSelected = -1 Then
                        indexSelected = 1
                    End If

                    ' A reply equal to strKey_Failure_No_Record is replaced by
                    ' strKey_Order_Success_Message before it is split.
                    If strResult IsNot Nothing AndAlso strResult.Trim.Length > 0 Then
                        If strResult.Trim = strKey_Failure_No_Record Then
                            strResult = strKey_Order_Success_Message
                        End If
                    End If

                    ' The reply is split on strKey_Pipe, and its first part is compared with
                    ' SUCCESS_FLAG. On a mismatch the second part is shown. On a match, the
                    ' cancelled notice and a ListOrder refresh follow only when the selected
                    ' position's mStrStatus entry is 5. Errors here, such as a reply with no
                    ' second part, are only logged.
                    strDivivedData = strResult.Split(CChar(strKey_Pipe))

                    If strDivivedData(0) <> Constants.General.SUCCESS_FLAG Then
                        CurrentSession.ShowMessage(Me, strDivivedData(1).ToString(), CurrentSession.ApplicationTitle, Text, MessageBoxIcon.Information)
                    Else
                        If mStrStatus(indexSelected, 0) = 5 Then
                            CurrentSession.HostForm.OrderSentShowBroadCastMsg(Constants.ErrorMessages.ORDER_CANCELLED_SUCCESSFULLY & DateTime.Now.ToString, strKey_Empty)

                            ListOrder(True, True, True, strKey_Empty, strKey_Empty, strKey_Empty, strKey_Empty, strKey_Empty, strKey_Empty, Nothing)
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteLog(Constants.MPC_Constant.LOG_ERR & ex.Message)
                End Try

                Me.Cursor = Cursors.Default
            Else
                CurrentSession.ShowMessage(Me, recHelper.getField(0, 1), CurrentSession.ApplicationTitle, Text, MessageBoxIcon.Information)
            End If
        End If

        EnableDisableControls(True)
        lvwItems.Focus()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' This function builds cancel params with traanno and maxtrdindex
    ''' </summary>
    ''' <param name="strTraAnno"></param>
    ''' <param name="strMaxTrdIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CancelParams(ByVal strTraAnno As String, ByVal strMaxTrdIndex As String) As Boolean
        ' Builds the broadcast cancel message from the mStrCancel* segments, strKey_Zero before
        ' mstrQuantity, the user id and strKey_Pipe, mStrTransNo, the order ids, mStrTradeSource
        ' and the login key, then sends it through mMarketDataProviderAdapter. It returns True
        ' only when the message was sent. An empty id list, a missing or disconnected adapter, or
        ' any exception returns False, and the callers then use the servlet.
        Try
            If String.IsNullOrEmpty(strTraAnno) Then Return False

            Dim sbCancel As StringBuilder = New StringBuilder()
            sbCancel.Append(mStrCancelOrderToken)
            sbCancel.Append(mStrCancelVolumeFilled)
            sbCancel.Append(mStrCancelOrderVolume)
            sbCancel.Append(mStrCancelQtyLeft)
            sbCancel.Append(mStrBuySellLeaveQty)
            sbCancel.Append(strKey_Zero + mstrQuantity)
            sbCancel.Append(mStrOpenClose)
            sbCancel.Append(CurrentSession.objUserinfo.UserId & strKey_Pipe)
            sbCancel.Append(mStrTransNo)
            sbCancel.Append(strTraAnno + strKey_Pipe)
            sbCancel.Append(mStrTradeSource)
            sbCancel.Append(strKey_LoginKey)
            sbCancel.Append(CurrentSession.objUserinfo.LoginKeyValue)

            'cancel broadcast
            If CurrentSession.gblnCancelOrderOnBrodcast AndAlso CurrentSession.mMarketDataProviderAdapter IsNot Nothing AndAlso CurrentSession.mMarketDataProviderAdapter.ConnectedToServer Then
                CurrentSession.mMarketDataProviderAdapter.send(sbCancel.ToString, True)

                Logger.WriteLog(Constants.Order_Module.REQUEST_SENT + DateTime.Now.ToString(Constants.DATE_FORMAT_SECONDS))
                sbCancel.Length = 0

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 'Checks params of cancell all
    ''' </summary>
    ''' <param name="pStrTraAnno"></param>
    ''' <param name="pIntMaxTrdIndex"></param>
    Private Function CheckParams(ByVal pStrTraAnno As String, ByVal pIntMaxTrdIndex As String) As Boolean
        ' Returns True only when both strings are non-empty; Nothing and "" both count as missing.
        If (Not String.IsNullOrEmpty(pStrTraAnno) AndAlso Not String.IsNullOrEmpty(pIntMaxTrdIndex)) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Public Cancel All Orders Method Common"

    ''' <summary>
    ''' This function cancels all the OutStdInvNotExpSelectedRecord's of the current instance
    ''' Done in following ways:
    ''' 1.Supports socket connection
    ''' 2.Supports servlet based requests.
    ''' </summary>
    Public Sub CancelAllOrderNew()
        ' An empty list, or a first row with a blank first column, ends the call with a notice.
        ' The Finally block still restarts the debounce stopwatch.
        Try
            If lvwItems.Items.Count = 0 OrElse lvwItems.Items(0).SubItems(0).Text = strKey_Empty Then
                CurrentSession.ShowMessage(Me, Constants.Orders.NO_ORDERS_TO_CANCEL, Text, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' The Finally block restarts the stopwatch at the end of every call, so
            ' ElapsedMilliseconds is the time since the previous call finished. For example, with
            ' mintDoubleClickCheck at 500, a call 300 ms later is flagged as a double click and
            ' skips all work below. The stopwatch is stopped and reset either way.
            If mStopWatch.IsRunning AndAlso mStopWatch.ElapsedMilliseconds < mintDoubleClickCheck Then
                mBlnDoubleClicked = True
            Else
                mBlnDoubleClicked = False
            End If

            mStopWatch.[Stop]()
            mStopWatch.Reset()

            Dim intDefBtn As Integer = 256
            If CurrentSession.ShowDefaultYesOnCancelDialog = False Then
                intDefBtn = 0
            End If

            If lvwItems.GetItemCount > 0 AndAlso mBlnDoubleClicked = False Then
                Dim response As String
                Dim intBsCode As Int16 = -999

                Me.Cursor = Cursors.WaitCursor

                'bulk cancellation of orders
                Dim blnBulkDeletion As Boolean = False

                ' The confirmation is skipped when gblnIsCashtamizerOn is set. Answering No
                ' restores the cursor and ends the call.
                If CurrentSession.gblnIsCashtamizerOn = False Then
                    If MessageBox.Show(Me, Constants.Orders.CANCEL_ALL_ORDERS, CurrentSession.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, CType(intDefBtn, MessageBoxDefaultButton)) = DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
                tbtnCancelAllOrders.Tag = Constants.ErrorMessages.CANCEL_ALL.ToUpper

                Dim intSymbolIndex As Int16 = -999
                Dim intExchangeCode As Int16 = -999
                Dim intMarketCode As Int16 = -999

                intBsCode = lvwItems.GetColumnIndex(strKey_TRADE_NO)
                intSymbolIndex = lvwItems.GetColumnIndex(strKey_SYMBOL)
                intExchangeCode = lvwItems.GetColumnIndex(strKey_EXCHANGE)
                intMarketCode = lvwItems.GetColumnIndex(strKey_MARKET)

                ' Nothing is cancelled unless the list has a trade-number column.
                If intBsCode <> -999 Then

                    ' itemcnt is the last row index. Above 100, the chunk count is itemcnt / 100 +
                    ' 1 rounded by CShort: 250 rows give itemcnt 249, then 3.49, then 3. The
                    ' arrays then have indices 0 to 7, enough for the trade-number chunks followed
                    ' by the transaction code and trade mode.
                    Dim itemcnt As Integer = lvwItems.GetItemCount - 1
                    Dim intarrSize As Int16 = 0

                    If itemcnt > 100 Then
                        intarrSize = CShort((itemcnt / 100) + 1)
                    Else
                        intarrSize = 1
                    End If

                    Dim strOrderHDR(intarrSize + 4) As String
                    Dim strOrderValues(intarrSize + 4) As String

                    Dim iFinalCounter As Int16 = 0
                    Dim strder As New StringBuilder()

                    If cmbTradePosition.Text.Trim.ToUpper <> Constants.General.OUTSTANDING_REPORT.Trim.ToUpper Then

                        Dim strTraAnno As String = strKey_Empty

                        ' Same broadcast route as in CancelOrderNew, but the trade numbers of
                        ' every row are joined.
                        If CurrentSession.gblnCancelOrderOnBrodcast AndAlso CurrentSession.mMarketDataProviderAdapter IsNot Nothing AndAlso CurrentSession.mMarketDataProviderAdapter.ConnectedToServer Then
                            If intBsCode <> -999 AndAlso intSymbolIndex <> -999 AndAlso intExchangeCode <> -999 AndAlso intMarketCode <> -999 Then
                                For index As Integer = 0 To itemcnt
                                    strTraAnno = strTraAnno & lvwItems.GetItemAt(index, intBsCode).Trim() & strKey_Pipe
                                Next

                                If CancelParams(strTraAnno, strKey_Empty) Then
                                    blnBulkDeletion = True
                                    strTraAnno = strKey_Empty
                                End If
                            Else
                                blnBulkDeletion = False
                            End If
                        End If

                        ' The chunked servlet request is built only when nothing went over the
                        ' broadcast connection and no trade-number list is waiting. If
                        ' CancelParams failed, strTraAnno still holds the list, and the single
                        ' request further down is sent instead.
                        If blnBulkDeletion = False AndAlso String.IsNullOrEmpty(strTraAnno) Then

                            ' Each non-blank trade number is appended with strKey_Pipe, and a
                            ' chunk is closed after rows 100, 200 and so on. The first chunk
                            ' therefore holds rows 0 to 100 and later chunks 100 rows each; for
                            ' example, 250 rows give chunks of 101, 100 and 49. A blank trade
                            ' number is logged and skipped.
                            For itmCntr As Integer = 0 To itemcnt
                                If lvwItems.GetItemAt(itmCntr, intBsCode).Trim.Length > 0 Then
                                    strder.Append(lvwItems.GetItemAt(itmCntr, intBsCode)).Append(strKey_Pipe)

                                    If itmCntr <> 0 AndAlso itmCntr Mod 100 = 0 Then
                                        ' Each chunk is keyed by strKey_TRADE_NO followed by its
                                        ' index: 0, 1, 2 and so on.
                                        strOrderHDR(iFinalCounter) = strKey_TRADE_NO & CStr(CInt(iFinalCounter))
                                        strOrderValues(iFinalCounter) = strder.ToString
                                        strder.Length = 0
                                        iFinalCounter += 1
                                    End If

                                Else
                                    Logger.WriteLog(Constants.Orders.TRANSANO_NOT_AVAILABLE)
                                End If
                            Next

                            If strder.Length > 0 Then
                                strOrderHDR(iFinalCounter) = strKey_TRADE_NO & CStr(CInt(iFinalCounter))
                                strOrderValues(iFinalCounter) = strder.ToString
                            End If

                            strOrderHDR(iFinalCounter + 1) = Constants.Orders.OE_TRANSCODE
                            strOrderValues(iFinalCounter + 1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE

                            strOrderHDR(iFinalCounter + 2) = Constants.TradeExecutionStrings.TRADE_MODE
                            strOrderValues(iFinalCounter + 2) = strKey_No

                            ' The reply is not read. blnBulkDeletion is set to True afterwards so
                            ' that the single-request block below is skipped.
                            EnableDisableControls(False)

                            Dim intIndexSelected As Integer = cmbTradePosition.SelectedIndex
                            If intIndexSelected = -1 Then
                                intIndexSelected = 1
                            End If

                            If mStrStatus(intIndexSelected, 0) = 5 Then
                                CancelQueuedRequest(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strOrderHDR, strOrderValues, False, Constants.ErrorMessages.CANCEL_ALL, strKey_Empty)
                            Else
                                CurrentSession.requestData(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strOrderHDR, strOrderValues, False, Nothing, False, strKey_Empty)
                            End If

                            blnBulkDeletion = True

                        End If

                        ' Reached only when CancelParams returned False. The pipe-joined list,
                        ' without its trailing strKey_Pipe, is sent as OE_ID in one request, with
                        ' the arrays resized to six slots.
                        If Not blnBulkDeletion OrElse (Not String.IsNullOrEmpty(strTraAnno)) Then
                            If Not String.IsNullOrEmpty(strTraAnno) AndAlso strTraAnno.LastIndexOf(strKey_Pipe) <> 0 Then
                                strTraAnno = strTraAnno.Remove(strTraAnno.Length - 1, 1)
                            End If

                            ReDim strOrderHDR(5) : ReDim strOrderValues(5)

                            strOrderHDR(0) = Constants.Orders.OE_ID
                            strOrderValues(0) = strTraAnno

                            strOrderHDR(1) = Constants.Orders.OE_TRANSCODE
                            strOrderValues(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE

                            strOrderHDR(2) = Constants.TradeExecutionStrings.TRADE_MODE
                            strOrderValues(2) = strKey_No

                            If CurrentSession.blnEnableReliability Then
                                response = CurrentSession.requestQueuedData(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strOrderHDR, strOrderValues, False, Nothing, False, strKey_Empty)
                            Else
                                response = CurrentSession.requestData(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strOrderHDR, strOrderValues, False, Nothing, False, strKey_Empty)
                            End If

                        End If
                    Else
                        'Cancel All Outstanding Orders
                        mStrCancelAllValues(0) = BuildDELMessage(True)
                        ' For the outstanding report the delete message comes from
                        ' BuildDELMessage(True), and the same header and value arrays go both to
                        ' requestData and to CancelQueuedRequest.
                        mStrCancelAllValues(1) = Constants.Orders.SERVLET_ORDER_DELETE_All

                        response = CurrentSession.requestData(Constants.TradeExecutionStrings.SERVLET_NAME_CANCEL_ALL_ORDERS, mStrCancelAllHeaders, mStrCancelAllValues, False, Nothing, False, strKey_Empty)
                        CancelQueuedRequest(Constants.TradeExecutionStrings.SERVLET_NAME_CANCEL_ALL_ORDERS, mStrCancelAllHeaders, mStrCancelAllValues, CBool(strKey_False), strKey_Empty, strKey_Empty)
                    End If

                    ' The placed-cancel notice with the current time is shown on every path that
                    ' passed the confirmation, without checking any reply.
                    If CurrentSession.enableBroadCasting Then
                        CurrentSession.HostForm.OrderSentShowBroadCastMsg(Constants.ErrorMessages.CANCEL_ALL_ORDER_PLACED & DateTime.Now.ToString, strKey_Empty)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Exceptions are only logged; the Finally block still runs.
            Logger.WriteLog(Constants.MPC_Constant.LOG_ERR & ex.Message)
        Finally
            ' Restarting the stopwatch here, even after an early exit or an error, gives the next
            ' call's double-click check its starting point.
            mStopWatch.Start()
            mBlnDoubleClicked = True
        End Try

        ' These lines run only when no Exit Sub was taken. Those exits happen before the controls
        ' are disabled.
        EnableDisableControls(True)
        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Server Related Methods"

    ''' <summary>
    ''' Sends the cancel-all request of the orders over the broadcast connection
    ''' </summary>
    ''' <returns>
    ''' True if the request was sent
    ''' </returns>
    Private Function ConstructFieldsForDeleteAll() As Boolean
        ' Uses the same broadcast message layout as CancelParams, but the BuildDELMessage(False)
        ' result and strKey_Pipe fill the order-id slot. The message is sent only when broadcast
        ' cancelling is on and the adapter is connected. Otherwise, or on any exception, the
        ' function returns False.
        Try
            'Create query params
            Dim requestBuilder As StringBuilder = New StringBuilder()
            requestBuilder.Append(mStrCancelOrderToken)
            requestBuilder.Append(mStrCancelVolumeFilled)
            requestBuilder.Append(mStrCancelOrderVolume)
            requestBuilder.Append(mStrCancelQtyLeft)
            requestBuilder.Append(mStrBuySellLeaveQty)

            'Fetch traanno from orders
            Dim strTraNo As String = GetTraAnno(False)

            requestBuilder.Append(strKey_Zero + mstrQuantity)
            requestBuilder.Append(mStrOpenClose)
            requestBuilder.Append(CurrentSession.objUserinfo.UserId & strKey_Pipe)
            requestBuilder.Append(mStrTransNo)

            requestBuilder.Append(BuildDELMessage(False) + strKey_Pipe)

            requestBuilder.Append(mStrTradeSource)

            requestBuilder.Append(strKey_LoginKey)
            requestBuilder.Append(CurrentSession.objUserinfo.LoginKeyValue)

            If CurrentSession.gblnCancelOrderOnBrodcast AndAlso CurrentSession.mMarketDataProviderAdapter IsNot Nothing AndAlso CurrentSession.mMarketDataProviderAdapter.ConnectedToServer Then
                CurrentSession.mMarketDataProviderAdapter.send(requestBuilder.ToString, True)

                Logger.WriteLog(Constants.Order_Module.REQUEST_SENT + DateTime.Now.ToString(Constants.DATE_FORMAT_SECONDS))
                requestBuilder.Length = 0

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#End Region

End Class
