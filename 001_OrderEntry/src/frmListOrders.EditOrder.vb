Imports PortFolioInfo = Utilities.ContractBase
Imports System.Runtime.InteropServices
Imports MiteVia.CommonDialog.CommonDialog
Imports Constants
Imports MiteVia.Downloads
Imports MiteVia.Portfolio
Imports MiteVia.SearchControl
Imports MiteVia.CustomTypes

Imports Infrastructure
Imports GUI
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Web
Imports System.Reflection
Imports MiteVia.BroadcastHelper
Imports System.Configuration
Imports ContractCustom = Utilities.ContractBase
Imports SecurityCustom = Utilities.SecurityBase

Partial Public Class frmListOrders
    Inherits cmpForm

    ''' <summary>
    ''' Edit Order
    ''' </summary>
    ''' <remarks>Da: 08/03/2007</remarks>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)

        Dim selectedItemsCount As Integer
        Dim m_SelectOrder As ListViewItem = Nothing

        Dim blnOrderEditSuccesfull As Boolean = False

        Dim items As IList

        ' Both arrays hold six slots (indexes 0 to 5). The servlet request below fills only slots
        ' 0 to 3.
        Dim strParamNames As String() = New String(5) {}
        Dim strParamValues As String() = New String(5) {}
        Dim strEditOrderResponse As String = Nothing

        ' In checkbox mode the ticked rows are the selection and highlighted rows are ignored.
        ' Otherwise the highlighted rows are used. The first row in either collection is the order
        ' that drives the single-order form and the multi-order dialog title.
        If CType(lvwOrders, FasTradeListview.VirtualObjectListView).CheckBoxes Then
            selectedItemsCount = lvwOrders.CheckedItems.Count()
            If lvwOrders.CheckedItems.Count > 0 Then m_SelectOrder = lvwOrders.CheckedItems(0)
            items = lvwOrders.CheckedItems
        Else
            selectedItemsCount = lvwOrders.SelectedItems.Count()
            If lvwOrders.SelectedItems.Count > 0 Then m_SelectOrder = lvwOrders.SelectedItems(0)
            items = lvwOrders.SelectedItems
        End If

        'even if auto select object is true, there is a bug in VO which shows the selection even if it goes off the
        'volatile listview item object.so this condn is enforced to maintain the selection 
        If selectedItemsCount = 0 AndAlso lvwOrders.GetItemCount() > 0 Then
            ' With nothing selected but rows present, the first row is selected and handled as a
            ' single-order edit. As a result, selectedItemsCount stays 0 below only when the list
            ' is empty.
            lvwOrders.SetFocusNSelection(0, True)
            m_SelectOrder = lvwOrders.Items.Item(0)
            selectedItemsCount = 1
        End If

        Dim aryArguments As String()

        ' Reached only for an empty list, since an empty selection on a non-empty list was turned
        ' into a one-row selection above.
        If selectedItemsCount = 0 Then
            CDOrderNotSelected()
            Return
        ElseIf selectedItemsCount > 1 Then
            'Alert user if he wants to modify mulitple orders
            If Not (CommonDialog.EnableCommonDialog) Then
                Dim result = RoutedWPFMsg(Me, EDITALERTMESSAGEMULTIPLE, MSG_CAPTION, GetButtonData(ButtonType.YesNo, YesNo.Yes, YesNo.No), MessageBoxIcon.Information, Text)
                If result <> System.Windows.Forms.DialogResult.Yes Then Return
            End If

            ' GetColumnIndex returns -999 when a column is not shown in the list. Every later read
            ' of a column is guarded by comparing its index with -999.
            Dim intColOrderNOIndex As Int16 = -999
            Dim intColRejectedMessageIndex As Int16 = -999
            Dim intColEventStatusCodeIndex As Int16 = -999
            Dim intColLimitPriceIndex As Int16 = -999
            Dim intColExchangeIndex As Int16 = -999
            Dim intColMarketIndex As Int16 = -999
            intColLimitPriceIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(EDIT_COLUMN_LIMIT_PRICE)
            intColRejectedMessageIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(EDIT_COLUMN_REJECTED_MESSAGE)
            intColEventStatusCodeIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(EDIT_COLUMN_EVENTSTATUSCODE)
            intColExchangeIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(EDIT_COLUMN_EXCHANGE)
            intColMarketIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(EDIT_COLUMN_MARKET)
            'Pop up through which user can modify multiple order has to be deterministic based on first selected order.
            intColOrderNOIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(EDIT_COLUMN_ORDER_NUMBER)

            Dim strSymbol As String = M_STR_EMPTY
            Dim strAssetClass As String = M_STR_EMPTY

            Dim intColSymbolIndex As Int16 = -999
            intColSymbolIndex = CType(lvwOrders, FasTradeListview.VirtualObjectListView).GetColumnIndex(Constants.SearchConstants.PARAMSYMBOL)
            ' The dialog title takes the form "orderNo|eventStatus|symbol", built from the first
            ' selected row. Editing several orders is refused unless the symbol, order number,
            ' rejected message and event status columns are all present.
            If (intColSymbolIndex <> -999 AndAlso intColOrderNOIndex <> -999 AndAlso intColRejectedMessageIndex <> -999 AndAlso intColEventStatusCodeIndex <> -999) Then
                'Pop up through which user can modify multiple order has to be deterministic based on first selected order.

                strSymbol = m_SelectOrder.SubItems(intColOrderNOIndex).Text.Trim()
                strSymbol = strSymbol & CHR_PIPE
                strSymbol = strSymbol & m_SelectOrder.SubItems(intColEventStatusCodeIndex).Text.Trim()
                strSymbol = strSymbol & CHR_PIPE
                strSymbol = strSymbol & m_SelectOrder.SubItems(intColSymbolIndex).Text.Trim()
            Else
                CDOrderNotSelected()
                Return
            End If

            ' The title is set before the dialog is shown so that it identifies the first selected
            ' order.
            Dim objfrmMultiOrderModify As New frmMultiOrderModify
            objfrmMultiOrderModify.SetTitle = strSymbol
            Dim lngOrderStatus As Int16 = -999
            Dim strExchange As String = M_STR_EMPTY
            Dim strMarket As String = M_STR_EMPTY
            Dim strNewLimitPrice As String = M_STR_EMPTY
            Dim listOfOrderNumber As String
            ' The wait cursor is reset on the mismatch returns and at the end of the multi-order
            ' edit.
            Cursor = Cursors.WaitCursor
            ' Multi-order editing runs only when the status filter differs from
            ' MULTIORDEREDIT_TBSCOMBOVALUE. If the filter equals that value, nothing happens after
            ' the cursor change.
            If cboStatus.Text.Trim().ToUpper() <> MULTIORDEREDIT_TBSCOMBOVALUE.Trim().ToUpper() Then

                '' In case When the user selects "Pending" instead of "All" and Tries to Multi modify Orders..
                '' All Orders and PENDING are included.
                listOfOrderNumber = M_STR_EMPTY

                ' When connected, the orders go through EnableMultiOrdersEdit. The HTTP servlet
                ' path is used only when there is no current window or it is not connected.
                If FTIWindow.CurrentInstance IsNot Nothing AndAlso FTIWindow.CurrentInstance.ConnectedToServer Then

                    ' If any of these five columns is missing, no dialog is shown and no request
                    ' is made on this path.
                    If intColLimitPriceIndex <> -999 AndAlso intColOrderNOIndex <> -999 AndAlso intColSymbolIndex <> -999 AndAlso intColExchangeIndex <> -999 AndAlso intColMarketIndex <> -999 Then
                        For Each objListViewItem As ListViewItem In items
                            ' Order numbers are collected with a trailing comma, for example
                            ' "101,102,". The last comma is removed after the dialog closes.
                            listOfOrderNumber = listOfOrderNumber & objListViewItem.SubItems(intColOrderNOIndex).Text.Trim() & CHR_COMMA
                            strExchange = FTIWindow.CurrentInstance.ScripBar.GetExchangeId(objListViewItem.SubItems(intColExchangeIndex).Text.Trim())
                            strSymbol = objListViewItem.SubItems(intColSymbolIndex).Text.Trim()
                            ' The comparison key is "symbol,market text,limit price,exchange text".
                            ' Rows with symbol X, market M, price 250.50 and exchange E give
                            ' "X,M,250.50,E". All selected rows must produce the same key.
                            strSymbol = strSymbol & CHR_COMMA
                            strMarket = FTIWindow.CurrentInstance.ScripBar.GetMarketId(objListViewItem.SubItems(intColMarketIndex).Text.Trim())
                            strSymbol = strSymbol & objListViewItem.SubItems(intColMarketIndex).Text.Trim()

                            strSymbol = strSymbol & CHR_COMMA
                            strSymbol = strSymbol & objListViewItem.SubItems(intColLimitPriceIndex).Text.Trim()
                            strSymbol = strSymbol & CHR_COMMA & objListViewItem.SubItems(intColExchangeIndex).Text.Trim()

                            '' PH:2 related changes
                            If strAssetClass.Trim() <> BLANK_STRING Then
                                ' The first row only seeds the key, because strAssetClass is still
                                ' blank. Any later row with a different key aborts the whole edit
                                ' before the dialog opens.
                                If strSymbol.Trim() <> strAssetClass Then
                                    CDSymbolToModify()
                                    Cursor = Cursors.Default
                                    Return
                                End If
                            End If

                            strAssetClass = strSymbol

                        Next

                        ' The dialog is shown only after every row matched, so the single new
                        ' price applies to one symbol, market and price.
                        objfrmMultiOrderModify.ShowDialog(Me)

                        If objfrmMultiOrderModify.Status = DialogResult.OK Then
                            strNewLimitPrice = objfrmMultiOrderModify.Price
                            If Not (String.IsNullOrEmpty(listOfOrderNumber)) Then
                                'To remove the last ',' from listOfOrderNumber
                                If (listOfOrderNumber.LastIndexOf(CHR_COMMA) <> 0) Then
                                    ' With a trailing comma, LastIndexOf returns Length - 1, so
                                    ' the last character is removed. For example, "101,102,"
                                    ' becomes "101,102". The list is left as is only when it
                                    ' equals "," (one blank order number).
                                    listOfOrderNumber = listOfOrderNumber.Remove(listOfOrderNumber.Length - 1, 1)
                                End If
                            End If
                            ' strExchange and strMarket hold the ids of the last row in the loop.
                            ' Exchange and market text are part of the key, so every row shares them.
                            If (EnableMultiOrdersEdit(listOfOrderNumber, M_STR_EMPTY, strNewLimitPrice, strExchange, strMarket)) Then
                                blnOrderEditSuccesfull = True
                                listOfOrderNumber = M_STR_EMPTY
                            End If
                        End If
                    Else
                        blnOrderEditSuccesfull = False
                    End If
                ElseIf (Not (blnOrderEditSuccesfull) OrElse Not (String.IsNullOrEmpty(listOfOrderNumber))) Then
                    ' This runs when there is no server connection. At this point
                    ' blnOrderEditSuccesfull is always still False, so the condition always holds.
                    If intColLimitPriceIndex <> -999 AndAlso intColOrderNOIndex <> -999 AndAlso intColSymbolIndex <> -999 AndAlso intColExchangeIndex <> -999 AndAlso intColMarketIndex <> -999 Then
                        For Each objListViewItem As ListViewItem In items

                            '' Getting Order Numbers
                            listOfOrderNumber = listOfOrderNumber & objListViewItem.SubItems(intColOrderNOIndex).Text.Trim() & CHR_COMMA

                            'And Symbol Comparison
                            strSymbol = objListViewItem.SubItems(intColSymbolIndex).Text.Trim()
                            strSymbol = strSymbol & CHR_COMMA
                            strSymbol = strSymbol & objListViewItem.SubItems(intColExchangeIndex).Text.Trim()
                            strSymbol = strSymbol & CHR_COMMA
                            strSymbol = strSymbol & objListViewItem.SubItems(intColLimitPriceIndex).Text.Trim()

                            ' On this path the key is "symbol,exchange text,limit price", using
                            ' exchange instead of market.
                            If strAssetClass.Trim() <> BLANK_STRING Then
                                If strSymbol.Trim() <> strAssetClass Then
                                    CDSymbolToModify()
                                    Cursor = Cursors.Default
                                    Return
                                End If
                            End If

                            strAssetClass = strSymbol
                        Next
                    Else
                        blnOrderEditSuccesfull = False
                    End If

                    ' The dialog opens here even when the column check failed. In that case
                    ' listOfOrderNumber is empty.
                    objfrmMultiOrderModify.ShowDialog(Me)

                    If objfrmMultiOrderModify.Status = DialogResult.OK Then

                        strNewLimitPrice = objfrmMultiOrderModify.Price
                        If Not (String.IsNullOrEmpty(listOfOrderNumber)) Then
                            'To remove the last ',' from listOfOrderNumber
                            If (listOfOrderNumber.LastIndexOf(CHR_COMMA) <> 0) Then
                                listOfOrderNumber = listOfOrderNumber.Remove(listOfOrderNumber.Length - 1, 1)
                            End If
                        End If
                        ' The request carries the comma-separated order ids, the modification
                        ' transcode, an empty quantity and the new limit price.
                        strParamNames(0) = Constants.Orders.OE_ID
                        strParamValues(0) = listOfOrderNumber
                        strParamNames(1) = Constants.Orders.OE_TRANSCODE
                        strParamValues(1) = Constants.Orders.ORDER_MODIFICATION_TRANSCODE
                        strParamNames(2) = OE_QUANTITY
                        strParamValues(2) = M_STR_EMPTY
                        strParamNames(3) = OE_LIMIT_PRICE
                        strParamValues(3) = strNewLimitPrice
                        'Call the Edit servlet
                        If EnableGarbageCollector Then
                            strEditOrderResponse = HTTPRequestHelper.POSTRequest(Constants.Orders.SERVLET_NAME_EDIT_ORDER, strParamNames, strParamValues)
                        Else
                            strEditOrderResponse = HTTPRequestHelper.POSTRequest(Constants.Orders.SERVLET_NAME_EDIT_ORDER, strParamNames, strParamValues)
                        End If
                    End If
                End If
                ' A response is parsed only when one was received and EnableMultiOrdersEdit did
                ' not report success. This covers the servlet response.
                If Not (blnOrderEditSuccesfull) AndAlso strEditOrderResponse IsNot Nothing Then
                    Dim recordHelper As New RecordSplitter.RecordHelper(strEditOrderResponse)
                    ' The first field of the first record decides success. Otherwise the second
                    ' field is shown to the user as the message.
                    If (recordHelper.getField(0, 0) = SOCKET_FLAG_SUCCESS) Then

                        'Send the Order Editing success Message to OWS
                        'If user is a customer then send the OwS messages to display the Updated Status to the Customers.
                        'If user is a Broker/Admin, then do not send the OWS Message.
                        If EnableBroadcast Then
                            ' The user type selects the broadcast text. Broker company gets the
                            ' broker text, any other value gets the client text, and no value
                            ' (admin) gets an empty text.
                            Dim varBrokerFirmorClient As Object = GetValue(USER_TYPE)
                            If Not (varBrokerFirmorClient Is Nothing) Then
                                If (CType(varBrokerFirmorClient, String).Trim().ToUpper() = M_STR_BROKER_COMPANY) Then
                                    'BroadCast message for Broker
                                    BroadcastHelper.OrderSentShowBroadCastMsg(ORDERFAILED, M_STR_ORDER_EDIT_BROKER)

                                Else
                                    'BroadCast message for Customer
                                    BroadcastHelper.OrderSentShowBroadCastMsg(ORDERFAILED, M_STR_ORDER_EDIT_CLIENT)
                                End If
                            Else
                                'BroadCast message for Admin
                                BroadcastHelper.OrderSentShowBroadCastMsg(ORDERFAILED, M_STR_EMPTY)
                            End If
                        End If

                        Try
                            Dim intComboIndex As Int32 = Me.cboStatus.SelectedIndex
                            ' When no filter is selected (-1), row 1 of mStrStatus is used, so the
                            ' status lookup below has a valid index.
                            If intComboIndex = -1 Then
                                intComboIndex = 1
                            End If
                            'CP-41
                            If Not (strEditOrderResponse Is Nothing) Then
                                ' The bare modify error code is replaced by a readable message
                                ' before the split.
                                If ((strEditOrderResponse.Length > 0) AndAlso (strEditOrderResponse.Trim() = MODIFY_ORDER_ERROR_CODE)) Then
                                    strEditOrderResponse = TICKERLISTORDER_ERROR_MSG
                                End If
                            End If

                            ' The response is expected as "flag|message". A response with no pipe
                            ' makes the read of element 1 throw. A Nothing response makes Split
                            ' throw. Both are caught below and only logged.
                            aryArguments = strEditOrderResponse.Split(CHR_PIPE)

                            ' The message is shown only when the flag is not the success flag. The
                            ' order list is refreshed only on success.
                            If (aryArguments(0) <> Constants.General.SUCCESS_FLAG) Then
                                CommonDialog.RoutedWPFMsg(Me, aryArguments(1).ToString(), MSG_CAPTION, GetButtonData(ButtonType.OK, YesNo.Yes, YesNo.No), MessageBoxIcon.Information, Text)
                            Else
                                'Bug EQT00074463 - Multi Order modification screen must not come for the Orders which are not Pending.

                                If (mStrStatus(intComboIndex, 0) = 5) Then

                                    'Send the Open Status Order Broadcast Message so that the orders which are partially filled will come under Pending status.
                                    If EnableBroadcast Then
                                        ' Only when the current filter's status code is 5 is the
                                        ' open-status broadcast sent, with the current time
                                        ' appended, followed by the list refresh.
                                        BroadcastHelper.OrderSentShowBroadCastMsg(ORDEREDITENTERED & DateTime.Now.ToString, M_STR_EMPTY)
                                    End If

                                    'Send the Order Detail Response message to the OWS so that the particular modified order will be updated in the “Open” Status.
                                    ListOrder() 'Refresh the Order Status Window after edited
                                End If
                            End If

                        Catch ex As Exception
                            Logger.WriteLog(LOG_SEND_EDIT_ORDER_DETAIL_MESSAGE_TO_OWS & ex.Message)
                        End Try
                        Me.Cursor = Cursors.Default
                    Else
                        CommonDialog.RoutedWPFMsg(Me, recordHelper.getField(0, 1), MSG_CAPTION, GetButtonData(ButtonType.OK, YesNo.Yes, YesNo.No), MessageBoxIcon.Information, Text)
                    End If
                End If
            End If
            Cursor = Cursors.Default

        ElseIf selectedItemsCount = 1 Then

            ' A value of 0 opens the edit form. A value of 1 raises EditOrderEvent with the fill
            ' size, or reports that there are no trades.
            Dim attemptToEditZalvitroCashOrderFromFO As Integer = 0
            Dim exchange = M_STR_EMPTY
            ' The intCodeCol* fields are form-level column indexes. A value of -999 means the
            ' column is absent.
            If intCodeColExchangeCode <> -999 Then exchange = m_SelectOrder.SubItems(intCodeColExchangeCode).Text.Trim()
            Dim market As String = M_STR_EMPTY
            If intCodeColMarketCode <> -999 Then market = m_SelectOrder.SubItems(intCodeColMarketCode).Text.Trim()
            Dim orderStatus As String = M_STR_EMPTY

            Dim orderNumber As Long = 0
            If (intCodeColOrderNo <> -999) Then
                ' The order number text is converted implicitly to Long. Non-numeric text
                ' throws, and so does a number beyond Int64 range.
                orderNumber = m_SelectOrder.SubItems(intCodeColOrderNo).Text.Trim()
            End If

            'Interactive Orders returns an error if
            '1) Order is a ZALVITRO Cash Order
            'Disable Edit option for ZALVITRO Cash Orders
            If exchange = EX_ZALVITRO AndAlso (market = MKT_EQUITY OrElse market = MKT_EGR) Then
                ' ZALVITRO equity and EGR orders leave without any message.
                Return
            End If


            ' Equity or EGR orders whose status is anything other than CXL, TRD or blank get 1.
            ' Those orders go to the fill-size event. Only CXL, TRD or blank statuses keep 0.
            ' Every other market gets 1.
            If (market = MKT_EQUITY OrElse market = MKT_EGR) Then
                If (intCodeColOrderStatus <> -999) Then orderStatus = m_SelectOrder.SubItems(intCodeColOrderStatus).Text.Trim()

                ' Order can be modified only if the order status is NOT equal to Cancelled or Traded. 
                If Not (orderStatus.Trim = "CXL" OrElse orderStatus.Trim = "TRD" OrElse orderStatus.Trim = BLANK_STRING) Then
                    attemptToEditZalvitroCashOrderFromFO = 1
                Else
                    attemptToEditZalvitroCashOrderFromFO = 0
                End If
            Else
                attemptToEditZalvitroCashOrderFromFO = 1
            End If

            'disable edit option for orders > 50000000
            If orderNumber > 50000000 Then
                ' Order numbers above 50000000 always take the fill-size path.
                attemptToEditZalvitroCashOrderFromFO = 1
            End If


            'Disabling ZALVITRO Cash orders from F&O Multiple Order Modification Screen.
            'I.e if user selects Multiple F&O orders then ZALVITRO Cash should not get displayed in the Modification screen
            'Fixed in the bug EQT00074465
            Dim intComboIndex As Int32
            intComboIndex = Me.cboStatus.SelectedIndex
            ' A selected filter whose status code is 5 also forces the fill-size path. With no
            ' selection (-1) the status lookup is skipped.
            If (intComboIndex <> -1 AndAlso mStrStatus(intComboIndex, 0) = 5) Then
                attemptToEditZalvitroCashOrderFromFO = 1
            End If

            ' objSOrderInfo is replaced by the cash or derivatives instance. Fields set through
            ' either reference therefore land on the same object.
            Dim objSOrderInfo As OrderEntry.OrderInfo = New OrderEntry.OrderInfo()
            Dim objSDeriOrderInfo As OrderEntry.DerivativesOrderInfo = Nothing
            Dim objSCashOrderInfo As OrderEntry.CashOrderInfo = Nothing
            If (attemptToEditZalvitroCashOrderFromFO = 0) Then


                If (market = MKT_EQUITY OrElse market = MKT_EGR) Then
                    objSCashOrderInfo = New OrderEntry.CashOrderInfo()
                    objSOrderInfo = objSCashOrderInfo
                Else
                    objSDeriOrderInfo = New OrderEntry.DerivativesOrderInfo()
                    objSOrderInfo = objSDeriOrderInfo
                End If

                If intCodeColExchangeCode <> -999 Then objSOrderInfo.Exchange = m_SelectOrder.SubItems(intCodeColExchangeCode).Text.Trim()
                If intCodeColMarketCode <> -999 Then objSOrderInfo.Market = m_SelectOrder.SubItems(intCodeColMarketCode).Text.Trim()
                If intCodeColOrderNo <> -999 Then objSOrderInfo.OrderNumber = m_SelectOrder.SubItems(intCodeColOrderNo).Text.Trim()
                If intCodeColOrderId <> -999 Then objSOrderInfo.OrderId = m_SelectOrder.SubItems(intCodeColOrderId).Text.Trim()
                objSOrderInfo.TransactionCode = ORDER_MODIFICATION_TRANSCODE
                objSOrderInfo.RowState = M_STR_EMPTY
                objSOrderInfo.Source = M_STR_EMPTY
                'to pass the AMOUNT remarks for edit order
                If colIndexChangeForAMO <> -999 Then
                    objSOrderInfo.OrderRemarks = m_SelectOrder.SubItems(colIndexChangeForAMO).Text.Trim()
                    ' For NCDEX, the remarks column value also replaces the order number.
                    If objSOrderInfo.Exchange = EX_NCDEX Then
                        objSOrderInfo.OrderNumber = m_SelectOrder.SubItems(colIndexChangeForAMO).Text.Trim()
                    End If
                End If
                'editorder done for both cash and Derivatives
                If (market <> MKT_EQUITY AndAlso market <> MKT_EGR) Then
                    objSDeriOrderInfo.Segment = MKT_DERIVATIVE
                    'PH-B38 :=> ZALVITRO As a Segment was displaying wrong Value
                    'Value contained in Fitoken window.
                    If (intCodeColInstrumentName <> -999) Then objSDeriOrderInfo.InstrumentName = m_SelectOrder.SubItems(intCodeColInstrumentName).Text.Trim()
                    If (intCodeColScripToken <> -999) Then objSDeriOrderInfo.Token = m_SelectOrder.SubItems(intCodeColScripToken).Text.Trim
                    If (intCodeColScripExpiry <> -999) Then objSDeriOrderInfo.ExpiryDate = m_SelectOrder.SubItems(intCodeColScripExpiry).Text.Trim()

                    If intCodeColScripStrikePrice <> -999 Then
                        '' PH:2 related changes
                        If Not (CType(Info.Token.CurrentContractInfo.ScriptDetails.GetScript(Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetExchangeId(objSDeriOrderInfo.Exchange)), objSDeriOrderInfo.Token, Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetMarketId(objSDeriOrderInfo.Market))), PortFolioInfo).FutOpt = EQUITY OrElse CType(Info.Token.CurrentContractInfo.ScriptDetails.GetScript(Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetExchangeId(objSDeriOrderInfo.Exchange)), objSDeriOrderInfo.Token, Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetMarketId(objSDeriOrderInfo.Market))), PortFolioInfo).FutOpt = "C/E") Then
                            If m_SelectOrder.SubItems(intCodeColScripStrikePrice) IsNot Nothing AndAlso m_SelectOrder.SubItems(intCodeColScripStrikePrice).Text <> M_STR_EMPTY Then
                                ' The strike is scaled by 100 unless FutOpt is EQUITY or "C/E".
                                ' For example, "2450.50" is sent as 245050. The unscaled text is
                                ' used in the other case.
                                objSDeriOrderInfo.StrikePrice = m_SelectOrder.SubItems(intCodeColScripStrikePrice).Text.Trim() * 100
                            End If
                        Else
                            objSDeriOrderInfo.StrikePrice = m_SelectOrder.SubItems(intCodeColScripStrikePrice).Text.Trim()
                        End If
                    Else
                        '1 = Strike price not applicable for future i.e. Instrument type 'F'
                        objSDeriOrderInfo.StrikePrice = -1
                    End If


                    If (intCodeColOptType <> -999) Then objSDeriOrderInfo.OptionType = m_SelectOrder.SubItems(intCodeColOptType).Text.Trim()
                    '2 = Option type not applicable for future i.e. Instrument type 'F'
                    If (intCodeColVolume <> -999) Then objSDeriOrderInfo.Volume = m_SelectOrder.SubItems(intCodeColVolume).Text.Trim()
                    If (intCodeColDisclosedVolume <> -999) Then objSDeriOrderInfo.DisclosedVolume = m_SelectOrder.SubItems(intCodeColDisclosedVolume).Text.Trim()
                    If (colIndexDayFill <> -999) Then objSDeriOrderInfo.OrderRetentionStatus = m_SelectOrder.SubItems(colIndexDayFill).Text.Trim()
                    If (intCodeColLimitPrice <> -999) Then objSDeriOrderInfo.Price = m_SelectOrder.SubItems(intCodeColLimitPrice).Text.Trim()

                    If (intCodeColDisclosedVolume <> -999) Then objSDeriOrderInfo.DisclosedVolume = m_SelectOrder.SubItems(intCodeColDisclosedVolume).Text.Trim()
                    If (intCodeColTriggerPrice <> -999) Then
                        Dim strScripTriggerPrice As String = CType(m_SelectOrder.SubItems(intCodeColTriggerPrice).Text.Trim(), String)
                        If (IsNumeric(strScripTriggerPrice)) Then
                            ' IsNumeric accepts grouped digits, so separators are stripped after
                            ' the check. For example, "1,234.50" becomes "1234.50".
                            objSDeriOrderInfo.TriggerPrice = CType(m_SelectOrder.SubItems(intCodeColTriggerPrice).Text.Trim().Replace(COMMA, BLANK_STRING), String)
                        End If
                    End If

                    Dim intColClientTypeIndex As Int32
                    intColClientTypeIndex = -999
                    intColClientTypeIndex = lvwOrders.GetColumnIndex(LVOColumn.ORDER_COLUMN_CLIENTTYPE)
                    If (intColClientTypeIndex <> -999) Then objSDeriOrderInfo.ClientType = m_SelectOrder.SubItems(intColClientTypeIndex).Text.Trim()

                    Dim intColDpTypeIndex As Int32
                    intColDpTypeIndex = -999
                    intColDpTypeIndex = lvwOrders.GetColumnIndex(LVOColumn.ORDER_COLUMN_PROTYPE)

                    'Order Modification popup should show "Participant Registration Num"(BackOffice ID) for Settlement column.
                    If (objSOrderInfo.Exchange <> EX_ZALVITRO) Then
                        If (intColDpTypeIndex <> -999) Then
                            ' For non-ZALVITRO orders with product type OWN, client type is set to
                            ' M_STR_DATAUNAVAILABLE. The check below can then override it.
                            If (m_SelectOrder.SubItems(intColDpTypeIndex).Text.Trim().ToUpper() = OWN) Then
                                objSDeriOrderInfo.ClientType = M_STR_DATAUNAVAILABLE
                            End If
                        End If
                    End If

                    If (intCodeColBackOfficeID <> -999) Then objSDeriOrderInfo.BackOfficeId = m_SelectOrder.SubItems(intCodeColBackOfficeID).Text.Trim()
                    ' Any client type other than OWN or M_STR_DATAUNAKWN that has a real
                    ' back-office id (not blank, not CODEWH) is treated as Customer.
                    If (objSDeriOrderInfo.ClientType <> OWN AndAlso objSDeriOrderInfo.ClientType <> M_STR_DATAUNAKWN AndAlso objSDeriOrderInfo.BackOfficeId <> CODEWH AndAlso objSDeriOrderInfo.BackOfficeId <> String.Empty) Then
                        objSDeriOrderInfo.ClientType = Customer
                    End If

                    If (intCodeColOrderType <> -999) Then
                        objSDeriOrderInfo.OrderType = MapResponseStringToOrderType(m_SelectOrder.SubItems(intCodeColOrderType).Text.Trim())
                        ' Book type always mirrors order type in an edit.
                        objSDeriOrderInfo.BookType = objSDeriOrderInfo.OrderType
                    End If
                    If (intCodeColOrderRemark <> -999) Then objSDeriOrderInfo.UserRemarks = m_SelectOrder.SubItems(intCodeColOrderRemark).Text.Trim()
                    If (intCodeColOrderValidity <> -999) Then

                        Dim strOrderValidity As String = m_SelectOrder.SubItems(intCodeColOrderValidity).Text.Trim()

                        'If Validity for Order is Immediate then GTD will be -1 else clange the DateTime String format to DoubleQuote(Integer) format.
                        Dim strOrderCurrentDateTime As String = String.Empty

                        Dim orderExchangeId As String = FTIWindow.CurrentInstance.ScripBar.GetExchangeId(objSDeriOrderInfo.Exchange)
                        ' MCX and DGCX validity is measured from ClearingHouseAppInstanceLazy.
                        ' Other exchanges use GlobalCascardingInfo.SystemTime.
                        If orderExchangeId = EX_MCX_VALUE OrElse orderExchangeId = EX_DGCX_VALUE Then
                            strOrderCurrentDateTime = ClearingHouseAppInstanceLazy
                        Else
                            strOrderCurrentDateTime = GlobalCascardingInfo.SystemTime
                        End If

                        ' GoodTillDate is the number of seconds from the current time to validity.
                        ' For example, 10:00:00 to 15:30:00 on the same day gives 19800. Blank
                        ' validity leaves it unchanged, and unparseable text makes CDate throw.
                        If Not (strOrderValidity.Trim() = M_STR_EMPTY) Then objSDeriOrderInfo.GoodTillDate = DateDiff(DateInterval.Second, CDate(strOrderCurrentDateTime), CDate(strOrderValidity))
                    End If
                    If (intCodeColBuySell <> -999) Then objSDeriOrderInfo.BuySellIndicator = m_SelectOrder.SubItems(intCodeColBuySell).Text.ToUpper().Trim()
                    If (intCodeColDealer <> -999) Then objSDeriOrderInfo.UserId = m_SelectOrder.SubItems(intCodeColDealer).Text.Trim()
                    If (intCodeColBackOfficeID <> -999) Then objSDeriOrderInfo.LoginId = m_SelectOrder.SubItems(intCodeColBackOfficeID).Text.Trim()
                    ' This runs after LoginId was copied from the back-office id, so clearing
                    ' BackOfficeId for OWN orders does not clear LoginId.
                    If objSDeriOrderInfo.ClientType = Constants.General.OWN.ToUpper Then
                        objSDeriOrderInfo.ProClientIndicator = True
                        objSDeriOrderInfo.BackOfficeId = BLANK_STRING
                    End If
                    If (intCodeColParticipantCode <> -999) Then objSDeriOrderInfo.ParticipantCode = m_SelectOrder.SubItems(intCodeColParticipantCode).Text.Trim()
                    If (objSOrderInfo.Exchange <> BLANK_STRING AndAlso objSOrderInfo.Market <> BLANK_STRING) Then
                        ' The contract is looked up only for a positive token with exchange and
                        ' market set. When found, its symbol replaces the list text.
                        If (objSDeriOrderInfo.Token > 0) Then
                            objSDeriOrderInfo.ContractInfo = CType(Info.Token.CurrentContractInfo.ScriptDetails.GetScript(Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetExchangeId(objSOrderInfo.Exchange)), objSDeriOrderInfo.Token, Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetMarketId(objSOrderInfo.Market))), ContractCustom)
                        End If
                    End If
                    If (intCodeColScripSymbol <> -999) Then objSDeriOrderInfo.Symbol = m_SelectOrder.SubItems(intCodeColScripSymbol).Text.Trim()
                    If (objSDeriOrderInfo.ContractInfo IsNot Nothing) Then objSDeriOrderInfo.Symbol = CType(objSDeriOrderInfo.ContractInfo, ContractCustom).Symbol
                    'CP-30 : Exclude the Product Type MTF from Delivery Flag
                    If (intCodeColDelivery <> -999) Then
                        ' Delivery is True only for the carry-forward product type. Every other
                        ' product, including MTF, gives False.
                        If (m_SelectOrder.SubItems(intCodeColDelivery).Text.ToUpper().Trim() = CDS_PRODUCT_TYPE_CARRYFORWARD) Then
                            objSDeriOrderInfo.Delivery = True
                        Else
                            objSDeriOrderInfo.Delivery = False
                        End If

                    End If

                    objSDeriOrderInfo.AdminUsId = CType(frmInvestorWisePosition.CustUserId, String)
                Else
                    'Cash Order
                    If (intCodeColScripSymbol <> -999) Then objSCashOrderInfo.Symbol = m_SelectOrder.SubItems(intCodeColScripSymbol).Text.Trim()
                    If (intCodeColScripToken <> -999) Then objSCashOrderInfo.Token = m_SelectOrder.SubItems(intCodeColScripToken).Text.Trim()

                    Dim lngVolume As Long = 0
                    'Resolved the issue of Volume field getting displayed as "NANNANNANNAN"
                    'Condition used for checking whether the string received is numeric or not
                    If (intCodeColVolume <> -999) Then
                        ' Volume is copied only when numeric. Otherwise the property keeps its
                        ' prior value.
                        If (IsNumeric(m_SelectOrder.SubItems(intCodeColVolume).Text.Trim())) Then
                            lngVolume = m_SelectOrder.SubItems(intCodeColVolume).Text.Trim()
                            objSCashOrderInfo.Volume = lngVolume.ToString()
                        End If
                    End If

                    Dim lngDisclosed As Long = 0
                    'Resolved the isue of Disclosed Volume fields getting displayed as "NANNANNANNAN"
                    'Condition used for cecking whether the string received is number or not
                    If (intCodeColDisclosedVolume <> -999) Then
                        If (IsNumeric(m_SelectOrder.SubItems(intCodeColDisclosedVolume).Text.Trim())) Then
                            lngDisclosed = CLng(m_SelectOrder.SubItems(intCodeColDisclosedVolume).Text.Trim())
                            objSCashOrderInfo.DisclosedVolume = CType(lngDisclosed, String)
                        End If
                    End If

                    'Disclosed Volume cannot be greateer than Volume
                    If (IsNumeric(objSCashOrderInfo.DisclosedVolume)) Then
                        ' Disclosed volume is capped at volume. For example, volume 100 and
                        ' disclosed 150 become 100.
                        If (Convert.ToInt64(objSCashOrderInfo.DisclosedVolume) > Convert.ToInt64(objSCashOrderInfo.Volume)) Then objSCashOrderInfo.DisclosedVolume = objSCashOrderInfo.Volume

                    End If

                    ' The day-fill column index is looked up again here for cash orders. The
                    ' derivatives path uses the stored value.
                    colIndexDayFill = lvwOrders.GetColumnIndex(LVOColumn.ORDER_COLUMN_DAYFILL_RETENTION_STATUS)
                    If (colIndexDayFill <> -999) Then objSCashOrderInfo.OrderRetentionStatus = m_SelectOrder.SubItems(colIndexDayFill).Text.Trim()
                    If (intCodeColLimitPrice <> -999) Then
                        Dim strScripLimitPrice As String = CType(m_SelectOrder.SubItems(intCodeColLimitPrice).Text.Trim(), String)
                        If (IsNumeric(strScripLimitPrice)) Then
                            objSCashOrderInfo.Price = CType(m_SelectOrder.SubItems(intCodeColLimitPrice).Text.Trim().Replace(COMMA, BLANK_STRING), String)
                        End If
                    End If
                    If (intCodeColTriggerPrice <> -999) Then
                        Dim strScripTriggerPrice As String = CType(m_SelectOrder.SubItems(intCodeColTriggerPrice).Text.Trim(), String)
                        If (IsNumeric(strScripTriggerPrice)) Then
                            objSCashOrderInfo.TriggerPrice = CType(m_SelectOrder.SubItems(intCodeColTriggerPrice).Text.Trim().Replace(COMMA, BLANK_STRING), String)
                        End If
                    End If
                    If (intCodeColBackOfficeID <> -999) Then objSCashOrderInfo.BackOfficeId = m_SelectOrder.SubItems(intCodeColBackOfficeID).Text.Trim()
                    If (intCodeColOrderType <> -999) Then
                        objSCashOrderInfo.OrderType = MapResponseStringToOrderType(m_SelectOrder.SubItems(intCodeColOrderType).Text.Trim())
                        objSCashOrderInfo.BookType = objSCashOrderInfo.OrderType

                        Dim intBlkDealIndex As Int32 = lvwOrders.GetColumnIndex(LVOColumn.ORDER_COLUMN_BLOCKDEAL)
                        Dim strBlkDeal As String = "0"
                        If (intBlkDealIndex <> -999) Then strBlkDeal = CType(m_SelectOrder.SubItems(intBlkDealIndex).Text.Trim(), String)

                        ' Block deal needs both a positive block-deal column value and book type
                        ' MPL_BLOCK_ORDER. "And" evaluates both sides, so non-numeric block-deal
                        ' text throws.
                        If (CType(strBlkDeal, Integer) > 0 And objSCashOrderInfo.BookType.ToUpper = MPL_BLOCK_ORDER) Then
                            objSCashOrderInfo.BlockDeal = True
                        End If
                    End If
                    If (intCodeColBuySell <> -999) Then objSCashOrderInfo.BuySellIndicator = m_SelectOrder.SubItems(intCodeColBuySell).Text.ToUpper().Trim()
                    If (intCodeColDealer <> -999) Then objSCashOrderInfo.UserId = m_SelectOrder.SubItems(intCodeColDealer).Text.Trim()
                    If (intCodeColBackOfficeID <> -999) Then objSCashOrderInfo.LoginId = m_SelectOrder.SubItems(intCodeColBackOfficeID).Text.Trim()

                    Dim intColDpTypeIndex As Int32
                    intColDpTypeIndex = -999
                    intColDpTypeIndex = lvwOrders.GetColumnIndex(LVOColumn.ORDER_COLUMN_PROTYPE)

                    Dim strDpType As String
                    strDpType = M_STR_EMPTY
                    If (intColDpTypeIndex <> -999) Then strDpType = m_SelectOrder.SubItems(intColDpTypeIndex).Text.Trim()


                    'BackOffice ID Mapping
                    Dim intColBackOfficeTypeIndex As Int32
                    intColBackOfficeTypeIndex = -999
                    intColBackOfficeTypeIndex = lvwOrders.GetColumnIndex(LVOColumn.ORDER_COLUMN_CLIENTTYPE)
                    Dim strBackOfficeType As String
                    strBackOfficeType = M_STR_EMPTY


                    ' The pro-client flag depends only on the product-type column equalling OWN.
                    If (strDpType = OWN.ToUpper()) Then
                        objSCashOrderInfo.ProClientIndicator = True
                    Else
                        objSCashOrderInfo.ProClientIndicator = False
                    End If
                    If (intCodeColParticipantCode <> -999) Then objSCashOrderInfo.ParticipantCode = m_SelectOrder.SubItems(intCodeColParticipantCode).Text.Trim()

                    If (objSOrderInfo.Exchange <> BLANK_STRING AndAlso objSOrderInfo.Market <> BLANK_STRING) Then
                        If (objSCashOrderInfo.Token > 0) Then
                            objSCashOrderInfo.SecurityInfo = CType(Info.Token.CurrentContractInfo.ScriptDetails.GetScript(Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetExchangeId(objSOrderInfo.Exchange)), objSCashOrderInfo.Token, Integer.Parse(FTIWindow.CurrentInstance.ScripBar.GetMarketId(objSOrderInfo.Market))), SecurityCustom)
                        End If
                    End If

                    If (Not objSCashOrderInfo.SecurityInfo Is Nothing) Then
                        objSCashOrderInfo.Symbol = CType(objSCashOrderInfo.SecurityInfo, SecurityCustom).Symbol

                        'Series should be defined for ZALVITRO
                        If (objSOrderInfo.Exchange = EX_ZALVITRO) Then
                            ' ZALVITRO always sends the ZALVITROBlank series. Other exchanges take the
                            ' series from the security record, set only when the lookup succeeded.
                            objSCashOrderInfo.Series = ZALVITROBlank
                        Else
                            objSCashOrderInfo.Series = CType(objSCashOrderInfo.SecurityInfo, SecurityCustom).Series
                        End If

                    End If

                    If (intCodeColDelivery <> -999) Then
                        If (m_SelectOrder.SubItems(intCodeColDelivery).Text.ToUpper().Trim() = CDS_PRODUCT_TYPE_CARRYFORWARD) Then
                            objSCashOrderInfo.Delivery = True
                        Else
                            objSCashOrderInfo.Delivery = False
                        End If

                        ' Only MTF and PTST set SegmentValue. Other products leave it unchanged.
                        If m_SelectOrder.SubItems(intCodeColDelivery).Text.ToUpper().Trim() = Constants.General.PRODUCT_TYPE_MTF Then
                            objSCashOrderInfo.SegmentValue = Constants.General.SGT_EQUITY_MTF
                        ElseIf m_SelectOrder.SubItems(intCodeColDelivery).Text.ToUpper().Trim() = Constants.General.PRODUCT_TYPE_PTST Then
                            objSCashOrderInfo.SegmentValue = Constants.General.SGT_EQUITY_PTST
                        End If
                    End If


                    objSCashOrderInfo.AdminUsId = CType(frmInvestorWisePosition.CustUserId, String)
                End If
                Dim lngRemainingVolume As Long = 0
                If (intCodeColVolume <> -999) Then
                    ' Remaining volume is read without a numeric check, unlike the volume read
                    ' above.
                    lngRemainingVolume = m_SelectOrder.SubItems(intCodeColVolume).Text.Trim()
                    objSOrderInfo.VolumeRemaining = lngRemainingVolume.ToString()
                End If

                If (intCodeColAvgFillQty <> -999) Then
                    Dim lngVolumeFilledToday As Long = 0
                    'EQT00072871 : Add fix of JAVA's version of Checking m_SelectOrder.SubItems(intCodeColAvgFillQty).Text is null or blank
                    If (IsNumeric(m_SelectOrder.SubItems(intCodeColAvgFillQty).Text.Trim())) Then
                        lngVolumeFilledToday = CLng(m_SelectOrder.SubItems(intCodeColAvgFillQty).Text.Trim())
                    End If
                    ' VolumeFilledToday is the absolute difference between the fill-quantity
                    ' column and Volume. For example, 30 filled of 100 gives 70.
                    objSOrderInfo.VolumeFilledToday = Math.Abs(lngVolumeFilledToday - CType(objSOrderInfo.Volume(), Double))
                End If

                ' place order form
                If (EnableFastOrderFeature = True) Then

                    ' Open floating order forms are closed first so the edit appears only in the
                    ' fast entry panel.
                    If (frmFloatingOrder IsNot Nothing) Then
                        If (frmFloatingOrder.Visible) Then
                            frmFloatingOrder.Close()
                        End If
                    End If

                    If (frmFloatingOrder_F IsNot Nothing) Then
                        If (frmFloatingOrder_F.Visible) Then
                            frmFloatingOrder_F.Close()
                        End If
                    End If

                    'Unable to Cancel the Orders in Fast Order Entry Feature from Order Window.
                    'Initializing frmFastOrderEntry form before calling the method "EditFromListOrderForFastOrdEntry".
                    If (frmFastOrderEntry Is Nothing OrElse frmFastOrderEntry.IsDisposed) Then
                        ' The panel is created and linked to the order entry form only when
                        ' missing or disposed. Later calls reuse it.
                        frmFastOrderEntry = New frmFastOrderEntryPanel()
                        frmFastOrderEntry.InitializeBackOfficeIDControl()

                        frmOrderEntry_Refence.EditFromListOrderForFastOrdEntry()

                        '18 digits order number is not allowed in Fast order entry feature.
                        'Setting the property AddOwnedForm of frmFastOrderEntry so the Order number textbox value will be 
                        'equal to 18 digits in Fast Order entry Panel.
                        frmOrderEntry_Refence.AddOwnedForm(frmFastOrderEntry)
                    End If

                    ' Mode 2 marks the placed order as a modification.
                    frmFastOrderEntry.SetFormDetails()
                    'Modify Order
                    objSOrderInfo.Mode = 2

                    'To Cancel also from Fast Order Entry Feature from the order window 
                    'I.e If the user selects Cancel Oreder option Menu from Dropdown that should be handled in Fast Order Entry Also.

                    If (CType(objSOrderInfo.MarketID, Double) = Constants.General.MKT_EQUITY_VALUE OrElse CType(objSOrderInfo.MarketID, Double) = Constants.General.MKT_EGR_VALUE) Then
                        ' MarketID chooses the cast. It must agree with the Market text used when
                        ' the instance was created, or the cast throws.
                        frmFastOrderEntry.PlaceOrder(CType(objSOrderInfo, OrderEntry.CashOrderInfo))
                    Else
                        frmFastOrderEntry.PlaceOrder(CType(objSOrderInfo, OrderEntry.DerivativesOrderInfo))
                    End If

                    'Bug EQT00070588 - When order entry screen is visible, “Cancelled” mark is getting fetched in the fast order entry screen.
                    '                  To bring the weight age to the current form  and make it face the user.
                    frmFastOrderEntry.Activate()

                    frmFastOrderEntry.Show()

                    frmFastOrderEntry.setFocusOnControl()
                    Return

                End If
                'Popup form for F&O and Cash given by exchange
                If (objSOrderInfo.Market = MKT_EQUITY OrElse objSOrderInfo.Market = MKT_EGR) Then
                    ' Equity/EGR and derivative orders use separate floating forms. Each is
                    ' created once and owned by this form. frmFloatingOrder_Refence points to the
                    ' one in use.
                    If (frmFloatingOrder Is Nothing) Then
                        frmFloatingOrder = New frmFloatingOrder()
                        MyBase.AddOwnedForm(frmFloatingOrder)
                    End If
                    frmFloatingOrder_Refence = Nothing
                    'EQT00081635 it is decided to use old order entry screen for all CDS & EXCHANGES
                    frmFloatingOrder_Refence = frmFloatingOrder
                Else
                    If (frmFloatingOrder_F Is Nothing) Then
                        frmFloatingOrder_F = New frmFloatingOrder()
                        MyBase.AddOwnedForm(frmFloatingOrder_F)
                    End If
                    frmFloatingOrder_Refence = Nothing
                    'EQT00081635 it is decided to use old order entry screen for all CDS & EXCHANGES
                    frmFloatingOrder_Refence = frmFloatingOrder_F
                End If

                frmFloatingOrder_Refence.EditOrder(objSOrderInfo)
                frmFloatingOrder_Refence.Visible = True
                frmFloatingOrder_Refence.Activate()
                frmFloatingOrder_Refence.SetFocusToControl()
            Else
                'Added for Bug ID EQT00164682
                If (Not m_SelectOrder.SubItems(intCodeColFillSize).Text.Trim() = M_STR_EMPTY) Then
                    ' The exchange is stored before the event is raised, for use by its handlers.
                    SelectedOrderExchange = exchange
                    RaiseEvent EditOrderEvent(m_SelectOrder.SubItems(intCodeColFillSize).Text.Trim())
                Else
                    CDTradesNoOrders()
                End If
            End If
            Return
        End If

    End Sub

End Class 'frmListOrders
