' Turns one pipe-delimited message into an order action: a new order, a change to the quantity and
' price of an existing order, or a cancellation, chosen by the message's first field. New and
' modified orders first fill one shared set of instance fields, from the message for new orders
' and from the stored order record for changes. IsInputDataValid checks those fields.
' ProcessNewOrder then resolves the script through GetCurrentlySelectedScript, wraps it in a
' CashOrderEntry or DerivativesOrderEntry filled by SetEquityData or SetDerivativesData, and
' SendOrder saves it. All work runs inside the constructor under shared locks, and validation or
' save errors are reported through the ForceFullOrderSent event.
Imports RecordSplitter

Imports ZALRORO
Imports Constants
Imports MultiLegMW
Imports Infrastructure
Imports Utilities
Imports Constants.General
Imports Constants.OrderBean
Imports Constants.Orders

Namespace OrderEntry
    Public Class ExcelOrderEntry
        ''' <summary>
        ''' Field positions for modify and cancel messages: type, order id, new quantity, new price.
        ''' CancelOrder reads only the order id.
        ''' </summary>
        Private Enum EXCEL_MODIFY_COLUMN_INDEXES
            TRANSACTION_TYPE = 0
            UNIQUE_ID = 1
            NEW_QUANTITY = 2
            NEW_PRICE = 3
        End Enum

        ''' <summary>
        ''' Field positions for new-order messages. SERIES and DER_INSTRUMENT_NAME share index 5:
        ''' that field is read as the series for the equity market and as the instrument name for
        ''' any other market. PRO_CLIENT and TOKEN are read only when the message is long enough.
        ''' IMMEDIATE_OR_CANCEL is read every time, so a new-order message needs at least 13 fields.
        ''' </summary>
        Private Enum EXCEL_ENTER_ORDER_COLUMN_INDEXES
            TRANSACTION_TYPE = 0
            BUY_OR_SELL = 1
            EXCHANGE = 2
            MARKET = 3
            SYMBOL = 4
            SERIES = 5
            DER_INSTRUMENT_NAME = 5
            DER_EXPIRY_DATE = 6
            DER_CALL_PUT = 7
            DER_STRIKE_PRICE = 8
            VOLUME = 9
            PRICE = 10
            BACK_OFFICE_ID = 11
            IMMEDIATE_OR_CANCEL = 12
            PRO_CLIENT = 13
            TOKEN = 14
        End Enum

        ''' <summary>
        ''' Takes the OrderEntryState of each entry as SendOrder saves it, so after the loop it
        ''' holds the state of the last entry tried.
        ''' </summary>
        Private intOrderEntryState As Integer = 1

        ''' <summary>
        ''' The fields from here on hold the order being built for one message. EnterNewOrder or
        ''' ModifyOrder fills them, and IsInputDataValid, ProcessNewOrder and the Set*Data methods
        ''' read them. Each message gets a new instance, so fields that the chosen path leaves alone
        ''' keep their defaults.
        ''' </summary>
        Private strBuySellIndicator As String
        Private strExchange As String
        Private intExchangeId As Integer
        Private strMarket As String
        Private intMarketId As Integer
        Private strSymbol As String
        Private strInstrumentName As String
        Private strExpiryDate As String
        ''' <summary>
        ''' Expiry in the master collection's long form, used for the script lookup. strExpiryDate
        ''' holds the string form that is copied onto a derivatives entry.
        ''' </summary>
        Private strLongExpiryDate As String
        Private strOptionType As String
        Private strStrikePrice As String
        Private strVolume As String
        Private strTriggerPrice As String
        Private strPrice As String
        Private strSeries As String
        Private strBackOfficeId As String
        Private strImmediateOrCancel As String
        ''' <summary>
        ''' Only ModifyOrder sets this. For a new order it stays Nothing, and SetEquityData keeps
        ''' EOSESS.
        ''' </summary>
        Private strOrderRetentionStatus As String
        Private strInstitutionalClient As String
        ''' <summary>
        ''' strOrderNumber, strRowState and strOrderId are set only by ModifyOrder, and the Set*Data
        ''' methods copy them only when the entry's Mode is 2.
        ''' </summary>
        Private strOrderNumber As String
        Private strRowState As String
        Private strOrderId As String
        ''' <summary>
        ''' Zero unless a token field was parsed or read from the stored order.
        ''' GetCurrentlySelectedScript uses its cache only for a positive token.
        ''' </summary>
        Private lngToken As Long
        ''' <summary>
        ''' Picks the entry Mode in ProcessNewOrder: 1 or 3 gives Mode 1, and 2 gives Mode 2.
        ''' EnterNewOrder sets 1 and ModifyOrder sets 2.
        ''' </summary>
        Private intRowStart As Integer
        ''' <summary>
        ''' Entries built by ProcessNewOrder and walked in order by SendOrder. Each call to
        ''' ProcessNewOrder replaces it with a new list.
        ''' </summary>
        Private intModifiedOrderArrayListIterator As ArrayList
        Private blnProclientIndicator As Boolean
        Private blnImmediateCancel As Boolean

        ''' <summary>
        ''' These locks are Shared, so they serialise work across every instance. The constructor
        ''' takes lobjLock, EnterNewOrder takes lobjAddLock inside it, and ProcessNewOrder takes
        ''' lobjSendOrderLock innermost. Every path here takes them in that same order.
        ''' </summary>
        Public Shared lobjLock As New Object
        Public Shared lobjAddLock As New Object 'Synchronisation object for add lock for Modifying the order entire order array, price entry, if more than one quantity entry goes to modify the same order then synchronisation issue arises
        Public Shared lobjSendOrderLock As New Object
        ''' <summary>
        ''' Carries a validation or save error message. It is raised from inside the constructor's
        ''' processing.
        ''' </summary>
        Public Event ForceFullOrderSent(ByVal pstrMessage As String)

        Public Sub New(ByVal pstrMessage As String)
            ' Only the first field is compared, after trimming and upper-casing. A transaction
            ' type that matches none of the three constants does nothing.
            Dim strArr() As String = pstrMessage.Split("|"c)

            SyncLock lobjLock
                If strArr(EXCEL_ENTER_ORDER_COLUMN_INDEXES.TRANSACTION_TYPE).Trim.ToUpper = ExcelDefaultValues.ENTER_ORDER Then
                    EnterNewOrder(strArr)
                ElseIf strArr(EXCEL_ENTER_ORDER_COLUMN_INDEXES.TRANSACTION_TYPE).Trim.ToUpper = ExcelDefaultValues.MODIFY_ORDER Then
                    ModifyOrder(strArr)
                ElseIf strArr(EXCEL_ENTER_ORDER_COLUMN_INDEXES.TRANSACTION_TYPE).Trim.ToUpper = ExcelDefaultValues.CANCEL_ORDER Then
                    CancelOrder(strArr)
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Reads the message fields into the instance, applies the pro-client and token rules, and
        ''' then validates and processes the order. A Return or an exception inside the SyncLock
        ''' still releases lobjAddLock. Exceptions are only logged, and no event is raised for them.
        ''' </summary>
        Private Sub EnterNewOrder(ByVal pstrArray() As String)
            Try
                SyncLock lobjAddLock
                    'Variables start
                    Dim strErrorMessagesList As String = EMPTY_STRING
                    intRowStart = 1
                    strBuySellIndicator = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.BUY_OR_SELL).ToUpper
                    strExchange = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.EXCHANGE)
                    ' Exchange and market names are turned into ids here, and IsInputDataValid
                    ' later rejects any id of zero or below. Example: an exchange name whose
                    ' lookup gives 0 ends with EXCEL_ERROR_INVALID_EXCHANGE.
                    intExchangeId = CInt(ExchangeCollection.GetExchangeId(strExchange))
                    strMarket = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.MARKET)
                    intMarketId = CInt(ExchangeCollection.GetMarketId(strMarket))
                    strSymbol = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.SYMBOL).Trim.ToUpper

                    ' Takes the text between the first start marker and the first end marker,
                    ' starting one character after the start marker. If the end marker comes
                    ' first, the length is negative and Substring throws. The empty catch then
                    ' keeps the whole symbol.
                    If strSymbol.Contains(SERIES_START) AndAlso strSymbol.Contains(SERIES_END) Then
                        Try
                            strSymbol = strSymbol.Substring(strSymbol.IndexOf(SERIES_START) + 1, strSymbol.IndexOf(SERIES_END) - strSymbol.IndexOf(SERIES_START) - 1)
                        Catch ex As Exception
                        End Try
                    End If
                    strBackOfficeId = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.BACK_OFFICE_ID)
                    strVolume = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.VOLUME)
                    strPrice = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.PRICE)
                    strImmediateOrCancel = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.IMMEDIATE_OR_CANCEL)

                    ' Only a field equal to EXCEL_YES, after trimming and upper-casing, turns
                    ' immediate-or-cancel on. Any other value, including an empty field, turns it
                    ' off.
                    If strImmediateOrCancel.Trim.ToUpper = EXCEL_YES Then
                        blnImmediateCancel = True
                    Else
                        blnImmediateCancel = False
                    End If

                    ' CHANGING CODE DUE TO IC HARDCODED VALUE FROM EXCEL
                    Try
                        ' With a pro-client field, an empty value is rejected. A yes value is
                        ' accepted only when the back office id equals the logged-in user's login
                        ' id. Both rejections post to the message board and end the method without
                        ' raising an event. Without the field, pro is set only in interactive
                        ' order entry for PRO_TRADER_ID. An exception here is only logged, and the
                        ' indicator keeps its current value.
                        If pstrArray.Length > EXCEL_ENTER_ORDER_COLUMN_INDEXES.PRO_CLIENT Then
                            If String.IsNullOrEmpty(pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.PRO_CLIENT)) Then
                                OrderMessageBoardRef.AddMessageToMessageBoard(EXCEL_ERROR_PRO_INVALID)
                                Return
                            Else
                                If pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.PRO_CLIENT).Trim.ToUpper = EXCEL_YES Then
                                    If oprefClientOrderEntrySupport IsNot Nothing AndAlso strBackOfficeId = oprefClientOrderEntrySupport.UserLoginId Then
                                        blnProclientIndicator = True
                                    Else
                                        OrderMessageBoardRef.AddMessageToMessageBoard(EXCEL_ERROR_INVALID_PRO)
                                        Return
                                    End If
                                Else
                                    blnProclientIndicator = False
                                End If
                            End If
                        Else
                            If blnIsInteractiveOrderEntry AndAlso strBackOfficeId.Trim.ToUpper = PRO_TRADER_ID Then
                                blnProclientIndicator = True
                            Else
                                blnProclientIndicator = False
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog(INVALID_PRO_ERROR)
                    End Try

                    Try
                        ' When present, the token field is parsed as Int64. A conversion failure
                        ' is logged and leaves lngToken at zero for a fresh instance, so the
                        ' script is then found by its descriptive fields.
                        If pstrArray.Length > EXCEL_ENTER_ORDER_COLUMN_INDEXES.TOKEN Then
                            If pstrArray.Length <= EXCEL_ENTER_ORDER_COLUMN_INDEXES.TOKEN AndAlso String.IsNullOrEmpty(pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.TOKEN)) Then
                                OrderMessageBoardRef.AddMessageToMessageBoard(EXCEL_ERROR_INVALID_GOOD_TILL_DATE)
                            Else
                                lngToken = Convert.ToInt64(pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.TOKEN).ToString.Trim)
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog(INVALID_GOOD_TILL_DATE_ERROR)
                    End Try
                    'Variables end

                    If intMarketId = MKT_EQUITY_VALUE Then
                        strSeries = (pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.SERIES)).Trim.ToUpper
                    Else
                        strInstrumentName = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.DER_INSTRUMENT_NAME).Trim.ToUpper

                        If blnIsMIMROrderEntry Or blnIsMCXOrderEntry Then
                            strLongExpiryDate = MasterCollection.GetLongExpiryDateForScript(intExchangeId, pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.DER_EXPIRY_DATE), intMarketId.ToString)
                        Else
                            strLongExpiryDate = CDSEQMasterCollection.GetLongExpiryDateForScript(intExchangeId, pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.DER_EXPIRY_DATE), intMarketId.ToString)
                        End If
                        strExpiryDate = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.DER_EXPIRY_DATE)

                        strOptionType = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.DER_CALL_PUT).Trim.ToUpper
                        strStrikePrice = pstrArray(EXCEL_ENTER_ORDER_COLUMN_INDEXES.DER_STRIKE_PRICE)
                    End If

                    ' Validation stops at the first missing value. Its single message goes out
                    ' through OrderSent with a buy/sell argument of 0.
                    If IsInputDataValid(strErrorMessagesList) Then
                        ProcessNewOrder()
                    Else
                        OrderSent(strErrorMessagesList, 0)
                    End If
                End SyncLock
            Catch ex As Exception
                Logger.WriteLog(EXCEL_NEW_ORDER_EXCEPTION & ex.Message)
                Logger.WriteLog(EXCEL_NEW_ORDER_EXCEPTION & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Loads the stored order by id and takes every attribute from it except the new quantity
        ''' and price, which come from the message. A non-numeric id makes CLng throw, and that is
        ''' only logged. An order that is not found is also only logged, with no event raised.
        ''' </summary>
        Private Sub ModifyOrder(ByVal pstrArray() As String)
            Try
                Dim strErrorMessagesList As String = EMPTY_STRING
                strOrderId = pstrArray(EXCEL_MODIFY_COLUMN_INDEXES.UNIQUE_ID)
                Dim strTradeInfo As String = GetTradeInfo(CLng(strOrderId))
                Dim objRecord As New RecordHelper(strTradeInfo)

                ' The first field of the returned record is the status. Order fields are read by
                ' name from ROW_DATA_START.
                If objRecord.getField(0, 0) = SUCCESS_FLAG Then
                    ' Row start 2 gives the entries Mode 2. The Set*Data methods then add the
                    ' modify transaction code and the order's identifiers. Changes always go out
                    ' without immediate-or-cancel.
                    intRowStart = 2
                    blnImmediateCancel = False
                    ' The stored buy/sell code is turned into the BUY/SELL form that
                    ' GetCurrentlySelectedScript compares against. Any other code is kept as it is
                    ' and is then treated as a sell there.
                    strBuySellIndicator = objRecord.getFieldByName(ROW_DATA_START, f_BuySellIndicator)
                    If strBuySellIndicator = ZALROROData.BUY_CR_VALUE Then
                        strBuySellIndicator = ZALROROData.BUY
                    ElseIf strBuySellIndicator = ZALROROData.SELL_CR_VALUE Then
                        strBuySellIndicator = ZALROROData.SELL
                    End If
                    intExchangeId = CInt(objRecord.getFieldByName(ROW_DATA_START, f_Source))
                    strExchange = ExchangeCollection.GetExchangeString(intExchangeId)
                    intMarketId = CInt(objRecord.getFieldByName(ROW_DATA_START, f_Market))
                    strMarket = ExchangeCollection.GetMarketString(intMarketId)
                    strSymbol = objRecord.getFieldByName(ROW_DATA_START, f_Symbol)
                    strVolume = pstrArray(EXCEL_MODIFY_COLUMN_INDEXES.NEW_QUANTITY)
                    strPrice = pstrArray(EXCEL_MODIFY_COLUMN_INDEXES.NEW_PRICE)
                    strBackOfficeId = objRecord.getFieldByName(ROW_DATA_START, f_USBackOfficeId)
                    strOrderNumber = objRecord.getFieldByName(ROW_DATA_START, f_OrderNumber)
                    strRowState = objRecord.getFieldByName(ROW_DATA_START, f_RowState)
                    strOrderRetentionStatus = CashOrderEntry.GetRetentionTypeString(objRecord.getFieldByName(ROW_DATA_START, f_GoodTillDate))
                    strInstitutionalClient = objRecord.getFieldByName(ROW_DATA_START, f_IntuitionalClient)
                    lngToken = CLng(objRecord.getFieldByName(ROW_DATA_START, f_Token))

                    ' The stored pro-client flag uses the same codes as buy/sell: SELL_CR_VALUE
                    ' means pro and BUY_CR_VALUE means not pro. Any other value leaves the
                    ' default, False.
                    If objRecord.getFieldByName(ROW_DATA_START, f_ProClientIndicator).Trim = ZALROROData.SELL_CR_VALUE Then
                        blnProclientIndicator = True
                    ElseIf objRecord.getFieldByName(ROW_DATA_START, f_ProClientIndicator).Trim = ZALROROData.BUY_CR_VALUE Then
                        blnProclientIndicator = False
                    End If

                    If intMarketId = MKT_EQUITY_VALUE Then
                        strSeries = objRecord.getFieldByName(ROW_DATA_START, f_Series)
                    Else
                        strInstrumentName = objRecord.getFieldByName(ROW_DATA_START, f_InstrumentType)
                        ' The stored expiry is already in long form. It is turned into the string
                        ' form here for validation and for the derivatives entry.
                        strLongExpiryDate = objRecord.getFieldByName(ROW_DATA_START, f_ExpiryDate)
                        If blnIsMCXOrderEntry OrElse blnIsMIMROrderEntry Then
                            strExpiryDate = MasterCollection.GetStringExpiryDate(intExchangeId, CLng(strLongExpiryDate), intMarketId)
                        Else
                            strExpiryDate = CDSEQMasterCollection.GetStringExpiryDate(intExchangeId, CLng(strLongExpiryDate), intMarketId)
                        End If

                        strOptionType = objRecord.getFieldByName(ROW_DATA_START, f_OptionType)
                        strStrikePrice = objRecord.getFieldByName(ROW_DATA_START, f_StrikePrice)
                    End If

                    If IsInputDataValid(strErrorMessagesList) Then
                        ProcessNewOrder()
                    Else
                        OrderSent(strErrorMessagesList, 0)
                    End If
                Else
                    Logger.WriteLog(EXCEL_MODIFY_ORDER_NOT_FOUND & pstrArray(EXCEL_MODIFY_COLUMN_INDEXES.UNIQUE_ID))
                End If
            Catch ex As Exception
                Logger.WriteLog(EXCEL_MODIFY_ORDER_EXCEPTION & ex.Message)
                Logger.WriteLog(EXCEL_MODIFY_ORDER_EXCEPTION & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Sends a delete request carrying the order id, the cancellation transaction code and the
        ''' XlDeleteOrder flag. The order is not looked up first, and the response is not checked.
        ''' blnIsLessConnection chooses the timeout variant of the request.
        ''' </summary>
        Private Sub CancelOrder(ByVal pstrArray() As String)
            Try
                Dim ArrKey(6 - 1) As String
                Dim ArrValue(6 - 1) As String

                Dim strOrderNumber As String = pstrArray(EXCEL_MODIFY_COLUMN_INDEXES.UNIQUE_ID)
                ArrKey(0) = Orders.OE_ID
                ArrValue(0) = strOrderNumber
                ArrKey(1) = Orders.OE_TRANSCODE
                ArrValue(1) = ORDER_CANCELLATION_TRANSCODE
                ArrKey(2) = "XlDeleteOrder"
                ArrValue(2) = MINUS_ONE

                If blnIsLessConnection Then
                    SendRequestTimeOut(SERVLET_NAME_DELETE_ORDER, ArrKey, ArrValue, False, Nothing, False, EMPTY_STRING)
                Else
                    SendRequest(SERVLET_NAME_DELETE_ORDER, ArrKey, ArrValue, False, Nothing, False, EMPTY_STRING)
                End If

            Catch ex As Exception
                Logger.WriteLog(EXCEL_CANCEL_ORDER_EXCEPTION & ex.Message)
                Logger.WriteLog(EXCEL_CANCEL_ORDER_EXCEPTION & ex.StackTrace)
            End Try

        End Sub

        ''' <summary>
        ''' The argument is the order id. When ZALRORO is enabled for the user, the pre-edit record
        ''' is read from the local oZALROROOrder table. Otherwise it is requested from the pre-edit
        ''' servlet. On an exception, a dialog is shown and an empty string is returned.
        ''' </summary>
        Private Function GetTradeInfo(ByVal pstrOrderNumber As Long) As String
            Dim strTradeInfo As String = EMPTY_STRING
            Dim ArrKey(4 - 1) As String
            Dim ArrValue(4 - 1) As String
            ArrKey(0) = Orders.OE_ID
            ArrValue(0) = CStr(pstrOrderNumber)
            Try
                If IsZALROROEnabled(oprefClientOrderEntrySupport.UserId, oprefClientOrderEntrySupport.UserBackOfficeId) Then
                    Dim objOrder As New Order
                    ' oZALROROOrder is shared, so opening the table and reading from it stay under one
                    ' lock.
                    SyncLock oZALROROOrder
                        Order.OpenTable(oZALROROOrder, oprefClientOrderEntrySupport.UserId, Application.StartupPath, False)
                        strTradeInfo = objOrder.GetPreEditOrderUsingOrderId(oZALROROOrder, pstrOrderNumber)
                    End SyncLock
                Else
                    strTradeInfo = SendRequest(SERVLET_NAME_PRE_EDIT_ORDER, ArrKey, ArrValue, False, Nothing, False, EMPTY_STRING)
                End If

            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, oparentFormReference, STRING_ORDER_ENTRY, CommonDialog.CustomDialogIcons.Error)
            End Try
            Return strTradeInfo
        End Function

        ''' <summary>
        ''' Checks the fields in a fixed order and returns at the first failure, with exactly one
        ''' message. Example: a valid exchange with market id 0 yields only
        ''' EXCEL_ERROR_INVALID_MARKET. Equity needs a series. Other markets need an instrument
        ''' name, an expiry string and a strike price. The option type is not checked.
        ''' </summary>
        Private Function IsInputDataValid(ByRef pstrErrorMessagesList As String) As Boolean
            If intExchangeId <= 0 Then
                pstrErrorMessagesList = EXCEL_ERROR_INVALID_EXCHANGE
                Return False
            ElseIf intMarketId <= 0 Then
                pstrErrorMessagesList = EXCEL_ERROR_INVALID_MARKET
                Return False
            ElseIf strSymbol Is Nothing OrElse strSymbol.Trim.Length = 0 Then
                pstrErrorMessagesList = EXCEL_ERROR_INVALID_SYMBOL
                Return False
            ElseIf strBackOfficeId Is Nothing OrElse strBackOfficeId.Trim.Length = 0 Then
                pstrErrorMessagesList = EXCEL_ERROR_INVALID_BACKOFFICE_ID
                Return False
            Else
                If intMarketId = MKT_EQUITY_VALUE Then
                    If strSeries Is Nothing OrElse strSeries.Trim.Length = 0 Then
                        pstrErrorMessagesList = EXCEL_ERROR_INVALID_SERIES
                        Return False
                    End If
                Else
                    If strInstrumentName Is Nothing OrElse strInstrumentName.Trim.Length = 0 Then
                        pstrErrorMessagesList = EXCEL_ERROR_INVALID_INSTRUMENT_NAME
                        Return False
                    ElseIf strExpiryDate Is Nothing OrElse strExpiryDate.Trim.Length = 0 Then
                        pstrErrorMessagesList = EXCEL_ERROR_INVALID_EXPIRY_DATE
                        Return False
                    ElseIf strStrikePrice Is Nothing OrElse strStrikePrice.Trim.Length = 0 Then
                        pstrErrorMessagesList = EXCEL_ERROR_INVALID_STRIKE_PRICE
                        Return False
                    End If
                End If
                Return True
            End If
        End Function

        Private Sub ProcessNewOrder()
            SyncLock lobjSendOrderLock
                ' A strike price without PRICE_PERIOD gets PERIOD appended before the lookup. A
                ' Nothing strike price, as for equity, becomes PERIOD alone. The returned list is
                ' empty when no script matches, so the loop adds nothing and SendOrder then saves
                ' nothing.
                Dim objScriptArray As ArrayList = GetCurrentlySelectedScript(strBackOfficeId, intExchangeId, intMarketId, strInstrumentName, strLongExpiryDate, IIf(strStrikePrice IsNot Nothing AndAlso strStrikePrice.Contains(PRICE_PERIOD), strStrikePrice, strStrikePrice & PERIOD), strOptionType, strSymbol, strSeries, lngToken)
                If objScriptArray IsNot Nothing Then
                    intModifiedOrderArrayListIterator = New ArrayList
                    ' GetCurrentlySelectedScript adds at most one OrderInfo, so at most one entry
                    ' is built per message.
                    For Each objOrderInfo As OrderInfo In objScriptArray
                        If intMarketId = MKT_EQUITY_VALUE Then
                            CType(objOrderInfo, CashOrderInfo).Volume = strVolume
                            CType(objOrderInfo, CashOrderInfo).Price = strPrice
                            Dim objCashOrderEntry As New CashOrderEntry(CType(objOrderInfo, CashOrderInfo))
                            ' Mode must be set before SetEquityData, because that method adds the
                            ' modify fields only for Mode 2.
                            If intRowStart = 1 OrElse intRowStart = 3 Then
                                objCashOrderEntry.Mode = 1
                            ElseIf intRowStart = 2 Then
                                objCashOrderEntry.Mode = 2
                            End If
                            objCashOrderEntry.BusinessLogic = oBusinessLogicOrderEntry
                            objCashOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                            ' Removing the handler before adding it keeps the entry at a single
                            ' subscription to OrderSent.
                            RemoveHandler objCashOrderEntry.OrderSent, AddressOf OrderSent
                            AddHandler objCashOrderEntry.OrderSent, AddressOf OrderSent
                            ' SetEquityData assigns OrderRetentionStatus twice, and the later
                            ' value, strOrderRetentionStatus, wins when it is set.
                            SetEquityData(objCashOrderEntry, CType(objOrderInfo, CashOrderInfo).Price)
                            objCashOrderEntry.ExcelFlag = EXCEL_ORDER_ENTRY_FROM_VOICE_ONLY
                            intModifiedOrderArrayListIterator.Add(objCashOrderEntry)
                        Else
                            If intMarketId = MKT_COMMODITIES_VALUE OrElse intMarketId = MKT_CURRENCY_VALUE Then
                                strVolume = strVolume
                            Else
                                ' For derivative markets other than commodities and currency, the
                                ' message quantity counts board lots and is turned into units.
                                ' Example: 2 with a board lot of 50 becomes "100". Commodities and
                                ' currency keep the quantity as given.
                                strVolume = CType(strVolume, Double) * CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.BoardLotQuantity
                            End If
                            CType(objOrderInfo, DerivativesOrderInfo).Volume = strVolume
                            CType(objOrderInfo, DerivativesOrderInfo).Price = strPrice
                            Dim objDerivativesOrderEntry As New DerivativesOrderEntry(CType(objOrderInfo, DerivativesOrderInfo))
                            ' Same mode mapping as the equity branch, and it must also come before
                            ' SetDerivativesData reads Mode.
                            If intRowStart = 1 OrElse intRowStart = 3 Then
                                objDerivativesOrderEntry.Mode = 1
                            ElseIf intRowStart = 2 Then
                                objDerivativesOrderEntry.Mode = 2
                            End If
                            objDerivativesOrderEntry.BusinessLogic = oBusinessLogicOrderEntry
                            objDerivativesOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                            RemoveHandler objDerivativesOrderEntry.OrderSent, AddressOf OrderSent
                            AddHandler objDerivativesOrderEntry.OrderSent, AddressOf OrderSent
                            SetDerivativesData(objDerivativesOrderEntry, CType(objOrderInfo, DerivativesOrderInfo).Price)
                            objDerivativesOrderEntry.ExcelFlag = EXCEL_ORDER_ENTRY_FROM_VOICE_ONLY
                            intModifiedOrderArrayListIterator.Add(objDerivativesOrderEntry)
                        End If
                    Next
                    ' Runs while lobjSendOrderLock is still held, so saves from different messages
                    ' never interleave.
                    SendOrder()
                Else
                    Logger.WriteLog(EXCEL_FOREX_SCRIPT_NULL)
                End If
            End SyncLock
        End Sub

        ''' <summary>
        ''' Saves each built entry in list order. At the first failed SaveOrder, the error message
        ''' is raised through OrderSent and any later entries are not saved. A successful save
        ''' raises nothing here.
        ''' </summary>
        Private Sub SendOrder()

            Dim blnResult As Boolean
            Dim strErrorMessage As String = String.Empty
            Dim intVolumeRemaining As Integer
            ' This local variable hides the field of the same name and holds only the buy/sell of
            ' the entry just saved.
            Dim strBuySellIndicator As String
            For i As Integer = 0 To intModifiedOrderArrayListIterator.Count - 1
                If intModifiedOrderArrayListIterator.Item(i).GetType Is GetType(CashOrderEntry) Then
                    blnResult = DirectCast(intModifiedOrderArrayListIterator.Item(i), CashOrderEntry).SaveOrder(Nothing, strErrorMessage, intVolumeRemaining, False, False, False)
                    intOrderEntryState = DirectCast(intModifiedOrderArrayListIterator.Item(i), CashOrderEntry).OrderEntryState
                    strBuySellIndicator = (DirectCast(intModifiedOrderArrayListIterator.Item(i), CashOrderEntry).BuySellIndicator)
                Else
                    blnResult = DirectCast(intModifiedOrderArrayListIterator.Item(i), DerivativesOrderEntry).SaveOrder(Nothing, strErrorMessage, intVolumeRemaining, False, False, True, False)
                    intOrderEntryState = DirectCast(intModifiedOrderArrayListIterator.Item(i), DerivativesOrderEntry).OrderEntryState
                    strBuySellIndicator = (DirectCast(intModifiedOrderArrayListIterator.Item(i), DerivativesOrderEntry).BuySellIndicator)
                End If
                If blnResult = False Then
                    OrderSent(strErrorMessage, strBuySellIndicator)

                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Finds the script and wraps it in one CashOrderInfo or DerivativesOrderInfo, chosen by
        ''' market. With a cache and a positive token, the key is token, exchange and market joined
        ''' by the separator, e.g. 1234, 1 and 2. On a miss, the script is looked up by token, then
        ''' by its descriptive fields, and the result is stored under that key. A stored Nothing
        ''' just repeats the lookups next time. Without the cache or a token, the lookups run
        ''' uncached.
        ''' </summary>
        Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal plngToken As Long) As ArrayList
            Dim oscript As IScript
            Dim objOrderScripArr As New ArrayList
            If oscriptCache IsNot Nothing AndAlso plngToken > 0 Then
                If oscriptCache.ContainsKey(plngToken & TOKEN_MKTEXCHKEY_SEPERATOR & pintExchangeId & TOKEN_MKTEXCHKEY_SEPERATOR & pintMarketId) Then
                    oscript = oscriptCache(plngToken & TOKEN_MKTEXCHKEY_SEPERATOR & pintExchangeId & TOKEN_MKTEXCHKEY_SEPERATOR & pintMarketId)
                End If
                If oscript Is Nothing Then
                    oscript = CDSEQMasterCollection.GetScript(pintExchangeId, plngToken, pintMarketId)
                    If oscript Is Nothing Then
                        oscript = CDSEQMasterCollection.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
                    End If
                    oscriptCache(plngToken & TOKEN_MKTEXCHKEY_SEPERATOR & pintExchangeId & TOKEN_MKTEXCHKEY_SEPERATOR & pintMarketId) = oscript
                End If
            Else
                oscript = CDSEQMasterCollection.GetScript(pintExchangeId, plngToken, pintMarketId)
                If oscript Is Nothing Then
                    oscript = CDSEQMasterCollection.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
                End If
            End If

            If oscript IsNot Nothing Then
                Dim objOrderInfo As OrderInfo
                If pintMarketId = MKT_EQUITY_VALUE Then
                    objOrderInfo = New CashOrderInfo
                    CType(objOrderInfo, CashOrderInfo).Delivery = False
                    CType(objOrderInfo, CashOrderInfo).SecurityInfo = oscript
                    ' The buy/sell comes from the instance field, not from a parameter. BUY gives
                    ' BUY_VALUE, and any other value gives SELL_VALUE.
                    If strBuySellIndicator = BUY Then
                        CType(objOrderInfo, CashOrderInfo).BuySellIndicator = BUY_VALUE
                    Else
                        CType(objOrderInfo, CashOrderInfo).BuySellIndicator = SELL_VALUE
                    End If
                    CType(objOrderInfo, CashOrderInfo).Symbol = CType(objOrderInfo, CashOrderInfo).SecurityInfo.Symbol
                    CType(objOrderInfo, CashOrderInfo).Series = CType(objOrderInfo, CashOrderInfo).SecurityInfo.Series
                    CType(objOrderInfo, CashOrderInfo).Token = CType(objOrderInfo, CashOrderInfo).SecurityInfo.Id
                    ' The entry's own ImmediateOrCancel is set later from blnImmediateCancel by
                    ' SetEquityData.
                    If strImmediateOrCancel = EXCEL_ORDER_RETENTION_IOC Then
                        CType(objOrderInfo, CashOrderInfo).ImmediateOrCancel = CType(objOrderInfo, CashOrderInfo).ImmediateOrCancel
                    Else
                        CType(objOrderInfo, CashOrderInfo).ImmediateOrCancel = Not CType(objOrderInfo, CashOrderInfo).ImmediateOrCancel
                    End If
                Else
                    objOrderInfo = New DerivativesOrderInfo
                    CType(objOrderInfo, DerivativesOrderInfo).ContractInfo = oscript
                    If strBuySellIndicator = BUY.ToString Then
                        CType(objOrderInfo, DerivativesOrderInfo).BuySellIndicator = BUY_VALUE
                    Else
                        CType(objOrderInfo, DerivativesOrderInfo).BuySellIndicator = SELL_VALUE
                    End If
                    CType(objOrderInfo, DerivativesOrderInfo).Symbol = CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol
                    CType(objOrderInfo, DerivativesOrderInfo).InstrumentName = CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName
                    CType(objOrderInfo, DerivativesOrderInfo).ExpiryDate = CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.ExpiryDate
                    CType(objOrderInfo, DerivativesOrderInfo).StrikePrice = CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice
                    CType(objOrderInfo, DerivativesOrderInfo).OptionType = CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType
                    CType(objOrderInfo, DerivativesOrderInfo).Token = CType(objOrderInfo, DerivativesOrderInfo).ContractInfo.Id
                    ' As in the equity branch, SetDerivativesData later sets the entry's
                    ' ImmediateOrCancel from blnImmediateCancel.
                    If strImmediateOrCancel = EXCEL_ORDER_RETENTION_IOC Then
                        CType(objOrderInfo, DerivativesOrderInfo).ImmediateOrCancel = CType(objOrderInfo, DerivativesOrderInfo).ImmediateOrCancel
                    Else
                        CType(objOrderInfo, DerivativesOrderInfo).ImmediateOrCancel = Not CType(objOrderInfo, DerivativesOrderInfo).ImmediateOrCancel
                    End If
                End If
                ' Login id and back office id both take the back office id, and the token is taken
                ' from the resolved script, whatever token was passed in.
                objOrderInfo.LoginId = pstrBackOfficeId
                objOrderInfo.BackOfficeId = pstrBackOfficeId
                objOrderInfo.Exchange = pintExchangeId
                objOrderInfo.Market = pintMarketId
                objOrderInfo.Token = oscript.Id

                objOrderScripArr.Add(objOrderInfo)
            Else
                ' When no script is found, an error dialog is shown and the empty list is
                ' returned. No OrderSent event is raised for this case.
                CommonDialog.MyMessage.Show(EXCEL_ERROR_INVALID_SCRIPT_SELECTED, oparentFormReference, STRING_ORDER_ENTRY, CommonDialog.CustomDialogIcons.Error)
            End If

            Return objOrderScripArr
        End Function

        ''' <summary>
        ''' Copies the order fields onto the cash entry. The disclosed volume and the disclosed
        ''' volume remaining both equal the full volume, and order type and book type are both
        ''' ORDER_TYPE_RL. The price comes from the OrderInfo built in ProcessNewOrder. Mode must
        ''' already be set, because Mode 2 adds the modify transaction code, row state, order id and
        ''' order number.
        ''' </summary>
        Private Sub SetEquityData(ByRef pobjCashOrderEntry As CashOrderEntry, ByVal pstrPrice As String)
            pobjCashOrderEntry.Exchange = strExchange
            pobjCashOrderEntry.Market = strMarket
            pobjCashOrderEntry.Symbol = strSymbol
            pobjCashOrderEntry.Series = strSeries
            pobjCashOrderEntry.Price = pstrPrice
            pobjCashOrderEntry.Volume = strVolume
            pobjCashOrderEntry.DisclosedVolume = strVolume
            pobjCashOrderEntry.DisclosedVolumeRemaining = strVolume
            pobjCashOrderEntry.OrderRetentionStatus = EOSESS
            pobjCashOrderEntry.InstitutionalClient = strInstitutionalClient
            pobjCashOrderEntry.ParticipantCode = EMPTY_STRING
            pobjCashOrderEntry.Delivery = False
            pobjCashOrderEntry.BackOfficeId = strBackOfficeId
            pobjCashOrderEntry.ActualApproverId = oprefClientOrderEntrySupport.UserId
            pobjCashOrderEntry.AdminUsId = EMPTY_STRING
            pobjCashOrderEntry.BatchOrder = False
            pobjCashOrderEntry.ImmediateOrCancel = blnImmediateCancel
            pobjCashOrderEntry.OrderType = ORDER_TYPE_RL
            pobjCashOrderEntry.BookType = ORDER_TYPE_RL
            If strOrderRetentionStatus IsNot Nothing Then
                pobjCashOrderEntry.OrderRetentionStatus = strOrderRetentionStatus
            End If
            pobjCashOrderEntry.ProClientIndicator = blnProclientIndicator
            If pobjCashOrderEntry.Mode = 2 Then
                pobjCashOrderEntry.TransactionCode = OE_TC_MODIFY
                pobjCashOrderEntry.RowState = strRowState
                pobjCashOrderEntry.OrderId = strOrderId
                pobjCashOrderEntry.OrderNumber = strOrderNumber
            End If
        End Sub

        ''' <summary>
        ''' Copies the order fields onto the derivatives entry, with a trimmed volume, a limit order
        ''' type and an empty trigger price. The entry's market string decides retention. Derivative
        ''' and currency markets clear retention status and good-till-date. Commodities clear only
        ''' good-till-date and keep the entry's retention status. Mode 2 also sets the modify
        ''' transaction code, the identifiers and Source to the exchange id.
        ''' </summary>
        Private Sub SetDerivativesData(ByRef pobjDerivativesOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)
            pobjDerivativesOrderEntry.Exchange = strExchange
            pobjDerivativesOrderEntry.Market = strMarket
            pobjDerivativesOrderEntry.InstrumentName = strInstrumentName
            pobjDerivativesOrderEntry.Symbol = strSymbol
            pobjDerivativesOrderEntry.ExpiryDate = strExpiryDate
            pobjDerivativesOrderEntry.StrikePrice = strStrikePrice
            pobjDerivativesOrderEntry.OptionType = strOptionType
            pobjDerivativesOrderEntry.Volume = strVolume.Trim
            pobjDerivativesOrderEntry.Price = pstrPrice
            pobjDerivativesOrderEntry.TriggerPrice = EMPTY_STRING
            pobjDerivativesOrderEntry.BackOfficeId = strBackOfficeId
            pobjDerivativesOrderEntry.ImmediateOrCancel = blnImmediateCancel

            If pobjDerivativesOrderEntry.Market.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse pobjDerivativesOrderEntry.Market.Trim.ToUpper = MKT_CURRENCY.ToUpper Then
                pobjDerivativesOrderEntry.GoodTillCancel = EMPTY_STRING
                pobjDerivativesOrderEntry.OrderRetentionStatus = EMPTY_STRING
                pobjDerivativesOrderEntry.GoodTillDate = EMPTY_STRING
            ElseIf pobjDerivativesOrderEntry.Market.Trim.ToUpper = MKT_COMMODITIES.ToUpper Then
                pobjDerivativesOrderEntry.GoodTillCancel = EMPTY_STRING
                pobjDerivativesOrderEntry.GoodTillDate = EMPTY_STRING
            End If

            pobjDerivativesOrderEntry.ProClientIndicator = blnProclientIndicator
            pobjDerivativesOrderEntry.ClientType = EMPTY_STRING
            pobjDerivativesOrderEntry.GoodTillCancel = EMPTY_STRING
            pobjDerivativesOrderEntry.OrderType = ORDER_TYPE_LIMIT_VALUE
            pobjDerivativesOrderEntry.UserRemarks = EMPTY_STRING
            pobjDerivativesOrderEntry.ParticipantCode = EMPTY_STRING
            If pobjDerivativesOrderEntry.Mode = 2 Then
                pobjDerivativesOrderEntry.TransactionCode = OE_TC_MODIFY
                pobjDerivativesOrderEntry.RowState = strRowState
                pobjDerivativesOrderEntry.OrderId = strOrderId
                pobjDerivativesOrderEntry.OrderNumber = strOrderNumber
                pobjDerivativesOrderEntry.Source = intExchangeId
            End If
        End Sub

        ''' <summary>
        ''' Used both as the entries' OrderSent handler and for errors raised here directly. Only
        ''' the message is passed on to ForceFullOrderSent.
        ''' </summary>
        Private Sub OrderSent(ByVal pstrMessage As String, ByVal strBuySellIndicator As String)
            RaiseEvent ForceFullOrderSent(pstrMessage)
        End Sub


    End Class

End Namespace
