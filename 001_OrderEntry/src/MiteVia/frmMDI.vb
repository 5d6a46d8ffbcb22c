' Converts a single parsed exchange stream record into display form and routes it to the
' order-entry grids and to streaming clients. Order-stream and trade-stream records take separate
' branches. Each branch first captures raw codes into locals and then overwrites the record's
' fields with display text and scaled prices, so later comparisons and keys depend on those
' captured raw values. StreamMessageDictionary is shared between the branches and drops repeated
' entry and trade confirmations. NumericCorrespondingID maps order numbers to quote IDs for
' clients. Records are handed to objStreamQueue as MessageArrivedEventArgs, and isMessageQueued
' keeps the closing fallback from queuing the same record a second time.
Imports GUI
Imports MiteVia.Helpers.ConstantValues
Imports Constants
Imports Globals.GlobalVariables
Imports Infrastructure
Imports RecordSplitter
Imports SocketConnection
Imports Utilities.UtilitiesHelper

Partial Public Class frmMDI
    Inherits Form

#Region "Event Handlers"
    ''' <summary>
    ''' Converts order and trade stream messages in place by rewriting fields of pobjRecord, updates the
    ''' grids, deduplicates confirmations, and queues messages for streaming clients.
    ''' </summary>
    Private Sub ProcessStreamMessage(ByRef pobjRecord As RecordHelper)
        Dim strRequestMessageType As String
        Dim strOrderNumber As String
        ' Only the trade branch replaces this dummy ID with field 2. Order-stream grid calls pass
        ' GetNAValue in the user position instead.
        Dim strUserID As String = GetDummyUserId()
        Dim strScripCode As String
        Dim strRequestExchange As String
        Dim strRequestMarket As String
        Dim strALPHAOrderNumber As String
        Dim strRequestSegment As String
        Dim strRequestOrderPrice As String
        Dim strbookType As String
        Dim strProduct As String
        Dim modifyRequestID As String
        Dim strQuoteID As String
        Dim strValidTillDate As String = String.Empty
        ' Set when a branch has already enqueued the record, so the forwarding check after the
        ' branches does not enqueue it a second time.
        Dim isMessageQueued As Boolean = False
        ' Field (0,0) is the message identifier that selects the branch. Any other identifier
        ' skips both branches but still reaches the client-forwarding check at the end.
        Dim message As String = pobjRecord.getField(0, 0).Trim()
        Dim strSlbOrderVal As String = String.Empty
        Dim strRepoOrderVal As String = String.Empty

        Try
            ' Nothing is converted unless an order or trade stream is subscribed or streaming is
            ' forced. Otherwise a not-subscribed message is logged, and the forwarding check after
            ' this If still runs.
            If ((IsOrderStreamSubscribed OrElse IsTradeStreamSubscribed) OrElse IsStreamingForced) Then
                ' Field (0,1) is the message type. It is parsed with CDbl in many places below, so
                ' non-numeric text raises an exception that the outer handler logs before the
                ' record is abandoned.
                strRequestMessageType = pobjRecord.getField(0, 1).Trim()

                If (message = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM) Then

                    ' This inner Try swallows any exception from reading field 9 or refreshing the
                    ' odd-lot depth window, so order processing carries on past it.
                    Try
                        ' Odd-lot grab orders end here, before any field conversion, grid update,
                        ' dedup or client queuing.
                        If (pobjRecord.getField(0, 9).Trim() = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE) Then
                            Return
                        End If

                        If (pobjRecord.getField(0, 9).Trim() = Constants.General.ORDER_TYPE_ODDLOTGrab_VALUE OrElse pobjRecord.getField(0, 9).Trim() = Constants.General.ORDER_TYPE_ODDLOT_VALUE) Then
                            ' The depth window is refreshed only if it exists and has not been
                            ' disposed.
                            If (objOddLotDepth IsNot Nothing AndAlso Not objOddLotDepth.IsDisposed) Then
                                objOddLotDepth.RefreshOddLotDepth()
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    ' These raw values are read before fields 3 and 4 are overwritten. Every later
                    ' comparison against the exchange and market constants relies on these
                    ' unconverted codes.
                    strQuoteID = pobjRecord.getField(0, 2).Trim()
                    strOrderNumber = pobjRecord.getField(0, 8).Trim()
                    strScripCode = pobjRecord.getField(0, 52).Trim()
                    strRequestExchange = pobjRecord.getField(0, 3).Trim()
                    ' From here on, field 3 holds the exchange display string, while
                    ' strRequestExchange keeps the raw code used in comparisons and keys.
                    pobjRecord.setField(0, 3, UtilityObj.GetExchangeString(strRequestExchange))
                    strRequestMarket = pobjRecord.getField(0, 4).Trim()
                    strALPHAOrderNumber = pobjRecord.getField(0, 54).Trim()
                    strValidTillDate = pobjRecord.getField(0, 55).Trim()
                    modifyRequestID = pobjRecord.getField(0, 21).Trim()

                    ' For SLB and REPO markets, field 84 carries an order value that can later
                    ' replace the book-type text in field 60.
                    If (strRequestMarket = Constants.General.MKT_SLB_VALUE) Then
                        strSlbOrderVal = pobjRecord.getField(0, 84).Trim()
                    End If

                    If (strRequestMarket = Constants.General.MKT_REPO_VALUE) Then
                        strRepoOrderVal = pobjRecord.getField(0, 84).Trim()
                    End If

                    ' A futures-segment instrument on EX_USE_VALUE is dropped when its valid-till
                    ' text is under 11 characters and its order number is negative. A non-numeric
                    ' order number makes CLng throw into the outer handler.
                    If (strRequestExchange = Constants.General.EX_USE_VALUE AndAlso UtilityEMS.GetSegmentIDBasedonInstrument(strALPHAOrderNumber, GetProductDerivative(), GetNAValue()) = Constants.General.SGT_FUTURES_VALUE) Then
                        If (strValidTillDate.Trim().Length < 11 AndAlso CLng(strOrderNumber) < 0) Then
                            Return
                        End If
                    End If

                    ' Kept untrimmed; the comparisons below trim and upper-case it themselves, and
                    ' field 70 is rewritten from it further down.
                    strProduct = pobjRecord.getField(0, 70)

                    ' Field 4's segment text depends on market and product. REPO gets the
                    ' reverse-repo text. Other non-equity, non-EGR markets derive it from
                    ' instrument, product and exchange. Equity splits by product into cash, SLBM
                    ' or equity, and EGR has its own text.
                    If (strRequestMarket <> Constants.General.MKT_EQUITY_VALUE AndAlso strRequestMarket <> Constants.General.MKT_EGR_VALUE) Then
                        If strRequestMarket = Constants.General.MKT_REPO_VALUE Then
                            pobjRecord.setField(0, 4, GetMarketReverseRepo())
                        Else
                            pobjRecord.setField(0, 4, UtilityObj.GetSegmentString(UtilityEMS.GetSegmentIDBasedonInstrument(strALPHAOrderNumber, strProduct, strRequestExchange)))
                        End If
                    Else
                        If (strRequestMarket = Constants.General.MKT_EQUITY_VALUE) Then
                            If (strProduct.Trim.ToUpper = GetProductNormal()) Then
                                pobjRecord.setField(0, 4, GetSegmentCash())
                            ElseIf (strProduct.Trim.ToUpper = GetProductDAT()) Then
                                pobjRecord.setField(0, 4, GetSegmentSLBM())
                            Else
                                pobjRecord.setField(0, 4, GetSegmentEquity())
                            End If
                        Else
                            pobjRecord.setField(0, 4, GetSegmentEGR())
                        End If
                    End If

                    ' Segment field 5 is never rewritten here, so this raw value feeds the grid
                    ' calls and the dedup key.
                    strRequestSegment = pobjRecord.getField(0, 5).Trim()
                    strRequestOrderPrice = pobjRecord.getField(0, 15).Trim

                    ' The comparison with 0 converts the text to a number. Raw prices are scaled
                    ' integers: currency divides by 10000 to 4 places, ZALVITRO commodities by
                    ' 10000 to 2 places, everything else by 100 to 2 places. For example, a
                    ' currency price of 823450 becomes 82.3450 and an equity price of 12345
                    ' becomes 123.45. A zero price is left unchanged.
                    If (Not strRequestOrderPrice Is Nothing AndAlso strRequestOrderPrice <> 0) Then
                        If (strRequestMarket = Constants.General.MKT_CURRENCY_VALUE) Then
                            pobjRecord.setField(0, 15, FormatNumber(strRequestOrderPrice / 10000, 4))
                        ElseIf (strRequestMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso strRequestExchange = Constants.General.EX_ZALVITRO_VALUE) Then
                            pobjRecord.setField(0, 15, FormatNumber(strRequestOrderPrice / 10000, 2))
                        ElseIf (strRequestMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso strRequestExchange = Constants.General.EX_NSE_VALUE) Then
                            pobjRecord.setField(0, 15, FormatNumber(strRequestOrderPrice / 100, 2))
                        Else
                            pobjRecord.setField(0, 15, FormatNumber(strRequestOrderPrice / 100, 2))
                        End If
                    End If

                    ' The raw book code is kept for the dedup key before field 60 is replaced with
                    ' display text.
                    strbookType = pobjRecord.getField(0, 60).Trim

                    ' For the normal book code, field 60 becomes the ATP text, or the REPO order
                    ' value for REPO. SLB then overwrites it with field 84's value. Unlike the
                    ' other branch, no NA check applies here.
                    If (strbookType = GetNormalExchangeCode()) Then
                        If (strRequestMarket = Constants.General.MKT_REPO_VALUE) Then
                            pobjRecord.setField(0, 60, strRepoOrderVal)
                        Else
                            pobjRecord.setField(0, 60, GetMarketTypeAtp())
                        End If

                        If (strRequestMarket = Constants.General.MKT_SLB_VALUE) Then
                            pobjRecord.setField(0, 60, strSlbOrderVal)
                        End If
                    Else
                        ' On EGR, fields 10 and 11 are divided by 10000 as Decimal and stored
                        ' unformatted; for example, 1525000 becomes 152.5. Field 60 then takes the
                        ' EOD text unless REPO or SLB supply a value other than NA.
                        If (strRequestMarket = Constants.General.MKT_EGR_VALUE) Then
                            Dim Price = CDec(pobjRecord.getField(0, 10).Trim()) / 10000
                            Dim PriceTwo = CDec(pobjRecord.getField(0, 11).Trim()) / 10000

                            pobjRecord.setField(0, 10, Price)
                            pobjRecord.setField(0, 11, PriceTwo)
                        End If
                        If (strRequestMarket = Constants.General.MKT_REPO_VALUE AndAlso strRepoOrderVal <> GetNAValue()) Then
                            pobjRecord.setField(0, 60, strRepoOrderVal)
                        Else
                            pobjRecord.setField(0, 60, GetMarketTypeEOD())
                        End If

                        If (strRequestMarket = Constants.General.MKT_SLB_VALUE AndAlso strSlbOrderVal <> GetNAValue()) Then
                            pobjRecord.setField(0, 60, strSlbOrderVal)
                        End If
                    End If

                    ' The original match-type code is captured once. Both the mapping chain and
                    ' the OFS override then test this raw code rather than the text just written
                    ' into field 9.
                    Dim strSLBnorpalMatchType As String = pobjRecord.getField(0, 9).Trim()
                    ' For the client match type, ZALVITRO SLB maps to the AT match type and other
                    ' markets map to SLB normal.
                    If (strSLBnorpalMatchType = GetNormalExchangeCode()) Then
                        pobjRecord.setField(0, 9, GetATMatchType())
                    ElseIf (strSLBnorpalMatchType = GetSLBMTFTAId()) Then
                        pobjRecord.setField(0, 9, GetSLBMatchTypeFTA())
                    ElseIf (strSLBnorpalMatchType = GetSLBMTBOEId()) Then
                        pobjRecord.setField(0, 9, GetSLBMTBOE())
                    ElseIf (strSLBnorpalMatchType = GetMatchTypeClient()) Then
                        If (strRequestExchange = Constants.General.EX_ZALVITRO_VALUE And strRequestMarket = Constants.General.MKT_SLB_VALUE) Then
                            pobjRecord.setField(0, 9, GetATMatchType())
                        Else
                            pobjRecord.setField(0, 9, GetSLBMatchTypeNormal())
                        End If
                    ElseIf (strSLBnorpalMatchType = GetSLBMTFTDId()) Then
                        pobjRecord.setField(0, 9, GetSLBMTFTD())
                    ElseIf (strSLBnorpalMatchType = GetSLBMTFTTId()) Then
                        pobjRecord.setField(0, 9, GetSLBMatchTypeFTT())
                    ElseIf (strSLBnorpalMatchType = GetSLBMTTSlbId()) Then
                        pobjRecord.setField(0, 9, GetSLBMatchTypeSTMTFTO())
                    End If
                    ' For OFS, the FTA and normal codes get OFS-specific text, replacing whatever
                    ' the chain above wrote. Other codes keep the chain's result.
                    If (strRequestMarket = Constants.General.MKT_OFS_VALUE) Then
                        If (strSLBnorpalMatchType = GetSLBMTFTAId()) Then
                            pobjRecord.setField(0, 9, GetSLBMatchTypeFTAOFS())
                        ElseIf (strSLBnorpalMatchType = GetNormalExchangeCode()) Then
                            pobjRecord.setField(0, 9, GetATMatchTypeOFS())
                        End If
                    End If

                    ' The second price, field 16, uses the same scaling as field 15 but is read
                    ' untrimmed. A blank or missing value is replaced by the normal order-flow
                    ' text instead of a price.
                    strRequestOrderPrice = pobjRecord.getField(0, 16)
                    If (Not strRequestOrderPrice Is Nothing AndAlso strRequestOrderPrice.Trim.Length > 0) Then
                        If (strRequestMarket = Constants.General.MKT_CURRENCY_VALUE) Then
                            pobjRecord.setField(0, 16, FormatNumber(strRequestOrderPrice / 10000, 4))
                        ElseIf (strRequestMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso strRequestExchange = Constants.General.EX_ZALVITRO_VALUE) Then
                            pobjRecord.setField(0, 16, FormatNumber(strRequestOrderPrice / 10000, 2))
                        ElseIf (strRequestMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso strRequestExchange = Constants.General.EX_NSE_VALUE) Then
                            pobjRecord.setField(0, 16, FormatNumber(strRequestOrderPrice / 100, 2))
                        Else
                            pobjRecord.setField(0, 16, FormatNumber(strRequestOrderPrice / 100, 2))
                        End If
                    Else
                        pobjRecord.setField(0, 16, GetOrderFlowNormal())
                    End If

                    ' Only the normal exchange code maps to the DAY text. Every other value,
                    ' including an empty one, becomes the CXL text.
                    Dim strTimeInForce As String = pobjRecord.getField(0, 28).Trim
                    If (strTimeInForce = GetNormalExchangeCode()) Then
                        pobjRecord.setField(0, 28, GetTimeInForceDay())
                    Else
                        pobjRecord.setField(0, 28, GetTimeInForceCXL())
                    End If

                    ' A reserve quantity of -1 is shown as the normal order-flow text. Other
                    ' numbers and non-numeric text are left as received.
                    Dim reserveQty = pobjRecord.getField(0, 58).Trim()

                    If (Not reserveQty Is Nothing AndAlso IsNumeric(reserveQty)) Then
                        If (CInt(reserveQty) = -1) Then
                            pobjRecord.setField(0, 58, GetOrderFlowNormal())
                        End If
                    End If

                    ' Field 70's product code becomes market-type text. An unrecognized product
                    ' gets the EQDA term value, and a blank product leaves the field untouched.
                    If (Not strProduct Is Nothing AndAlso strProduct.Trim.Length > 0) Then

                        If (strProduct.Trim.ToUpper = GetProductDerivative()) Then
                            pobjRecord.setField(0, 70, GetMarketTypeFuture())
                        ElseIf (strProduct.Trim.ToUpper = GetProductNormal()) Then
                            pobjRecord.setField(0, 70, GetMarketTypeCash())
                        ElseIf (strProduct.Trim.ToUpper = GetProductDAT()) Then
                            pobjRecord.setField(0, 70, GetMarketTypeMTF())
                        Else
                            pobjRecord.setField(0, 70, GetEQDATermValue())
                        End If

                    End If

                    ' strRequestMarket is reassigned here to the raw field 71. From this point the
                    ' dedup key and every grid call use field 71's value, not the market code read
                    ' from field 4.
                    strRequestMarket = pobjRecord.getField(0, 71)
                    If (Not strRequestMarket Is Nothing AndAlso strRequestMarket.Trim.Length > 0) Then
                        pobjRecord.setField(0, 71, UtilityObj.GetMarketString(strRequestMarket))
                    End If

                    ' Stays NA for other message types, because only entry confirmations are
                    ' deduplicated. The key joins exchange, market, segment, order number and raw
                    ' book code with GetPipeDelimiter.
                    Dim orderKey As String = GetNAValue()

                    If (CDbl(strRequestMessageType) = StockConstants.ORDER_ENTRY_CONFIRMATION) Then
                        orderKey = strRequestExchange.Trim() & GetPipeDelimiter() & strRequestMarket.Trim() & GetPipeDelimiter() & strRequestSegment.Trim() & GetPipeDelimiter() & strOrderNumber.Trim() & GetPipeDelimiter() & strbookType.Trim()

                        ' A repeated entry confirmation with the same key returns before any grid
                        ' update or client queuing. Keys are never removed here, so a key blocks
                        ' repeats for as long as the dictionary holds it.
                        If (StreamMessageDictionary.ContainsKey(orderKey)) Then
                            Return
                        Else
                            StreamMessageDictionary.Add(orderKey, True)
                        End If

                    End If

                    ' Only these four confirmation types update the order grids and can be
                    ' forwarded to clients. Requests and mirage messages fall through to the type
                    ' switch below.
                    If (CDbl(strRequestMessageType) = StockConstants.ORDER_ENTRY_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.ORDER_MODIFICATION_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.ORDER_CANCELLATION_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.ORDER_PRICE_CONFIRMATION) Then

                        Select Case CDbl(strRequestMessageType)

                            Case StockConstants.ORDER_ENTRY_CONFIRMATION, StockConstants.ORDER_MODIFICATION_CONFIRMATION, StockConstants.ORDER_PRICE_CONFIRMATION

                                Me.UpdateOrderStreamGrid(strRequestMarket, strOrderNumber, strScripCode, strRequestExchange, strRequestSegment, GetNAValue(), strRequestMessageType, pobjRecord)
                                Me.UpdateAtBestOrderStreamGrid(GetOrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, GetNAValue(), strRequestMessageType, pobjRecord, GetNAValue())

                                ' Only new entries reach the open-orders grid, and only while all
                                ' open orders are loaded.
                                If (blnLoadAllOpenOrders = True AndAlso CDbl(strRequestMessageType) = StockConstants.ORDER_ENTRY_CONFIRMATION) Then
                                    Me.UpdateOpenOrdersGrid(pobjRecord)
                                End If

                            Case StockConstants.ORDER_CANCELLATION_CONFIRMATION

                                ' A cancellation sets field 2, the quote ID, to NA before the
                                ' grids see the record. strQuoteID still holds the original value.
                                pobjRecord.setField(0, 2, GetNAValue())
                                Me.UpdateOrderStreamGrid(strRequestMarket, strOrderNumber, strScripCode, strRequestExchange, strRequestSegment, GetNAValue(), strRequestMessageType, pobjRecord)
                                Me.UpdateAtBestOrderStreamGrid(GetOrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, GetNAValue(), strRequestMessageType, pobjRecord, GetNAValue())

                                ' A non-empty field 21 request ID is added to
                                ' lstMarketActionProcessed once. The list is created on first use.
                                If (Not String.IsNullOrEmpty(modifyRequestID)) Then

                                    If (lstMarketActionProcessed IsNot Nothing) Then

                                        If (Not lstMarketActionProcessed.Contains(modifyRequestID)) Then

                                            lstMarketActionProcessed.Add(modifyRequestID)

                                        End If
                                    Else

                                        lstMarketActionProcessed = New List(Of String)()
                                        lstMarketActionProcessed.Add(modifyRequestID)

                                    End If
                                End If
                        End Select

                        ' With numeric corresponding IDs enabled and order streaming on, entry,
                        ' modification and price confirmations add or overwrite the order number's
                        ' quote ID, and cancellations remove it. The converted record is then
                        ' queued for clients.
                        If (CheckEnableNumericCorrespondingID() AndAlso blnSendOrderStream) Then
                            Select Case CDbl(strRequestMessageType)
                                Case StockConstants.ORDER_ENTRY_CONFIRMATION, StockConstants.ORDER_MODIFICATION_CONFIRMATION, StockConstants.ORDER_PRICE_CONFIRMATION
                                    If (NumericCorrespondingID IsNot Nothing) Then

                                        If NumericCorrespondingID.ContainsKey(strOrderNumber) Then
                                            NumericCorrespondingID(strOrderNumber) = strQuoteID
                                        Else
                                            NumericCorrespondingID.Add(strOrderNumber, strQuoteID)
                                        End If

                                    End If

                                Case StockConstants.ORDER_CANCELLATION_CONFIRMATION
                                    NumericCorrespondingID.Remove(strOrderNumber)
                            End Select

                            ' Streaming Passing To Clients
                            Dim orderArrivedEventArgs As New MessageArrivedEventArgs(pobjRecord.GetActualData().ToString())
                            If (objStreamQueue IsNot Nothing) Then
                                isMessageQueued = True
                                objStreamQueue.Enqueue(orderArrivedEventArgs)
                            End If

                        Else
                            ' When the numeric-ID check fails or order streaming is off, the whole
                            ' order-to-quote map is emptied.
                            NumericCorrespondingID.Clear()
                        End If

                    End If

                    ' The transaction confirmation grid receives every order-stream type except
                    ' entry, modification and cancellation requests and mirage messages.
                    Select Case CDbl(strRequestMessageType)

                        Case StockConstants.ORDER_ENTRY_REQUEST, StockConstants.ORDER_MODIFICATION_REQUEST, StockConstants.ORDER_CANCELLATION_REQUEST

                        Case StockConstants.ORDER_MIRAGE

                        Case Else
                            Me.UpdateTransactionConfirmGrid(pobjRecord, strRequestMessageType)

                    End Select

                ElseIf (message = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM) Then

                    ' Trade records use a different field layout from orders, so the order number,
                    ' user, scrip and instrument come from other positions.
                    strOrderNumber = pobjRecord.getField(0, 11).Trim
                    strUserID = pobjRecord.getField(0, 2).Trim
                    strScripCode = pobjRecord.getField(0, 31).Trim()

                    strRequestExchange = pobjRecord.getField(0, 3).Trim()
                    pobjRecord.setField(0, 3, UtilityObj.GetExchangeString(strRequestExchange))
                    strRequestMarket = pobjRecord.getField(0, 4).Trim()
                    strALPHAOrderNumber = pobjRecord.getField(0, 35).Trim()

                    If (strRequestMarket = Constants.General.MKT_SLB_VALUE) Then
                        strSlbOrderVal = pobjRecord.getField(0, 59).Trim()
                    End If

                    ' A blank product field 42 is treated as the derivative product for segment
                    ' and market-type mapping.
                    If (String.IsNullOrWhiteSpace(pobjRecord.getField(0, 42))) Then

                        strProduct = GetProductDerivative()

                    Else
                        strProduct = pobjRecord.getField(0, 42).Trim
                    End If

                    ' REPO gets NA and EGR gets its own segment text. Other markets map by product
                    ' as in the order branch, with products other than cash and SLBM derived from
                    ' instrument, product and exchange.
                    If (strRequestMarket = Constants.General.MKT_REPO_VALUE OrElse strRequestMarket = Constants.General.MKT_EGR_VALUE) Then

                        If (strRequestMarket = Constants.General.MKT_REPO_VALUE) Then

                            pobjRecord.setField(0, 4, GetNAValue())

                        Else

                            pobjRecord.setField(0, 4, GetSegmentEGR())

                        End If
                    Else

                        If (strProduct.Trim.ToUpper = GetProductNormal()) Then

                            pobjRecord.setField(0, 4, GetSegmentCash())

                        ElseIf (strProduct.Trim.ToUpper = GetProductDAT()) Then

                            pobjRecord.setField(0, 4, GetSegmentSLBM())

                        Else

                            pobjRecord.setField(0, 4, UtilityObj.GetSegmentString(UtilityEMS.GetSegmentIDBasedonInstrument(strALPHAOrderNumber, strProduct, strRequestExchange)))

                        End If
                    End If

                    strRequestSegment = pobjRecord.getField(0, 5).Trim()
                    strValidTillDate = pobjRecord.getField(0, 36).Trim

                    strRequestOrderPrice = pobjRecord.getField(0, 10).Trim

                    ' Differs from the order key by ending in the user ID instead of the book
                    ' code. Only trade confirmations are checked, and a repeat returns before
                    ' price, expiry or grid handling.
                    Dim tradeKey As String = GetNAValue()

                    tradeKey = strRequestExchange.Trim() & GetPipeDelimiter() & strRequestMarket.Trim() & GetPipeDelimiter() & strRequestSegment.Trim() & GetPipeDelimiter() & strOrderNumber.Trim() & GetPipeDelimiter() & strUserID.Trim()

                    If CDbl(strRequestMessageType) = StockConstants.TRADE_CONFIRMATION Then

                        If (StreamMessageDictionary.ContainsKey(tradeKey)) Then
                            Return
                        Else
                            StreamMessageDictionary.Add(tradeKey, True)
                        End If

                    End If

                    ' Trade price field 10 uses the same scaling as the order prices: divide by
                    ' 10000 for currency and ZALVITRO commodities, and by 100 otherwise.
                    If (Not strRequestOrderPrice Is Nothing AndAlso strRequestOrderPrice <> 0) Then
                        If (strRequestMarket = Constants.General.MKT_CURRENCY_VALUE) Then
                            pobjRecord.setField(0, 10, FormatNumber(strRequestOrderPrice / 10000, 4))
                        ElseIf (strRequestMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso strRequestExchange = Constants.General.EX_ZALVITRO_VALUE) Then
                            pobjRecord.setField(0, 10, FormatNumber(strRequestOrderPrice / 10000, 2))
                        ElseIf (strRequestMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso strRequestExchange = Constants.General.EX_NSE_VALUE) Then
                            pobjRecord.setField(0, 10, FormatNumber(strRequestOrderPrice / 100, 2))
                        Else
                            pobjRecord.setField(0, 10, FormatNumber(strRequestOrderPrice / 100, 2))
                        End If
                    End If

                    Dim strExpiryDate As String = pobjRecord.getField(0, 6).Trim()
                    ' Field 6 holds the expiry as a number. Only positive values are converted,
                    ' and USE, ZALVITRO, MCX and NCDEX pass True to the converter.
                    If (Not strExpiryDate Is Nothing AndAlso CDbl(strExpiryDate) > 0) Then
                        If (strRequestExchange = Constants.General.EX_USE_VALUE OrElse strRequestExchange = Constants.General.EX_ZALVITRO_VALUE OrElse strRequestExchange = Constants.General.EX_MCX_VALUE) OrElse strRequestExchange = Constants.General.EX_NCDEX_VALUE Then

                            pobjRecord.setField(0, 6, LocalDbUtility.ConvertLongToStringDate(strExpiryDate, True))
                        Else
                            pobjRecord.setField(0, 6, LocalDbUtility.ConvertLongToStringDate(strExpiryDate, False))
                        End If
                    End If

                    ' strProduct is compared untrimmed with the derivative code first. Any product
                    ' that matches none of the first three checks gets the future market type.
                    If (strProduct = GetProductDerivativeCode()) Then
                        pobjRecord.setField(0, 42, GetEQDATermValue())
                    ElseIf (strProduct.Trim.ToUpper = GetProductNormal()) Then
                        pobjRecord.setField(0, 42, GetMarketTypeCash())
                    ElseIf (strProduct.Trim.ToUpper = GetProductDAT()) Then
                        pobjRecord.setField(0, 42, GetMarketTypeMTF())
                    Else
                        pobjRecord.setField(0, 42, GetMarketTypeFuture())
                    End If

                    ' For REPO, the normal book code maps to buy-in EOD and anything else to
                    ' buy-in ATP. Other markets map the normal code to ATP and everything else to
                    ' EOD. SLB then overrides with field 59 when it is not NA.
                    strbookType = pobjRecord.getField(0, 41).Trim()

                    If (strRequestMarket = Constants.General.MKT_REPO_VALUE) Then
                        If (strbookType = GetNormalExchangeCode()) Then
                            pobjRecord.setField(0, 41, GetMarketTypeBuyInEOD())
                        Else
                            pobjRecord.setField(0, 41, GetMarketTypeBuyInATP())
                        End If
                    Else

                        If (strbookType = GetNormalExchangeCode()) Then
                            pobjRecord.setField(0, 41, GetMarketTypeAtp())
                        Else
                            pobjRecord.setField(0, 41, GetMarketTypeEOD())
                        End If
                    End If

                    If (strRequestMarket = Constants.General.MKT_SLB_VALUE AndAlso strSlbOrderVal <> GetNAValue()) Then
                        pobjRecord.setField(0, 41, strSlbOrderVal)
                    End If

                    ' Same rule as the order branch, applied to field 39: -1 becomes the normal
                    ' order-flow text.
                    Dim reserveQty = pobjRecord.getField(0, 39).Trim()

                    If (Not reserveQty Is Nothing AndAlso IsNumeric(reserveQty)) Then
                        If (CInt(reserveQty) = -1) Then
                            pobjRecord.setField(0, 39, GetOrderFlowNormal())
                        End If
                    End If

                    ' The message type is tested numerically against the constants and also as
                    ' text against the intraday-to-delivery string. Any other type skips the trade
                    ' grids and client queuing below.
                    If (CDbl(strRequestMessageType) = StockConstants.TRADE_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.ON_STOP_NOTIFICATION OrElse CDbl(strRequestMessageType) = StockConstants.TRADE_MODIFICATION_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.TRADE_INTRADAY_TO_DELIVERY OrElse strRequestMessageType = GetIntraDayToDelivery()) Then

                        If (CDbl(strRequestMessageType) = StockConstants.TRADE_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.ON_STOP_NOTIFICATION OrElse strRequestMessageType = GetIntraDayToDelivery()) Then

                            ' Stop notifications skip the trade grids and go straight to the
                            ' order-stream updates that follow.
                            If Not (CDbl(strRequestMessageType) = StockConstants.ON_STOP_NOTIFICATION) Then

                                ' USE futures trades with valid-till text longer than 10
                                ' characters and a positive order number update the order, at-best
                                ' and transaction grids, then return. They therefore skip the
                                ' trade grids, scrip summary, net position and client queuing.
                                If (strValidTillDate.Length > 10 AndAlso strRequestExchange = Constants.General.EX_USE_VALUE AndAlso UtilityEMS.GetSegmentIDBasedonInstrument(strALPHAOrderNumber, GetProductDerivative(), GetNAValue()) = Constants.General.SGT_FUTURES_VALUE) Then
                                    If (CLng(strOrderNumber) > 0) Then
                                        Me.UpdateOrderStreamGrid(strRequestMarket, strOrderNumber, strScripCode, strRequestExchange, strRequestSegment, strUserID, strRequestMessageType, pobjRecord)
                                        Me.UpdateAtBestOrderStreamGrid(GetOrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, GetNAValue(), strRequestMessageType, pobjRecord, GetNAValue())
                                        Me.UpdateTransactionConfirmGrid(pobjRecord, strRequestMessageType)
                                        Return
                                    End If
                                End If

                                ' ZALVITRO SLB trades use the dedicated SLB grid and get no at-best
                                ' update.
                                If (strRequestExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso strRequestMarket = Constants.General.MKT_SLB_VALUE) Then
                                    Me.UpdateSLBTradeStreamGrid(strUserID, strScripCode, strRequestExchange, strRequestSegment, strOrderNumber, pobjRecord)
                                Else
                                    Me.UpdateTradeStreamGrid(strUserID, strScripCode, strRequestExchange, strRequestSegment, strOrderNumber, pobjRecord)
                                    Me.UpdateAtBestOrderStreamGrid(GetTrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, strUserID, strRequestMessageType, pobjRecord, GetNAValue())
                                End If

                            End If

                            ' Confirmations, stop notifications and intraday-to-delivery strings
                            ' all refresh the order-stream grids after any trade-grid update.
                            Me.UpdateOrderStreamGrid(strRequestMarket, strOrderNumber, strScripCode, strRequestExchange, strRequestSegment, strUserID, strRequestMessageType, pobjRecord)
                            Me.UpdateAtBestOrderStreamGrid(GetOrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, GetNAValue(), strRequestMessageType, pobjRecord, GetNAValue())

                            ' Only trade confirmations update the scrip summary, the open-orders
                            ' grid (when loaded) and the net position.
                            If (CDbl(strRequestMessageType) = StockConstants.TRADE_CONFIRMATION) Then
                                Me.UpdateScripTradeSummary(strScripCode, strRequestSegment, strRequestExchange, pobjRecord, GetNAValue())
                                If (blnLoadAllOpenOrders) Then
                                    Me.UpdateOpenOrdersGrid(pobjRecord)
                                End If
                                Me.UpdateNetPositionGrid(pobjRecord)
                            End If

                        ElseIf (CDbl(strRequestMessageType) = StockConstants.TRADE_MODIFICATION_CONFIRMATION OrElse CDbl(strRequestMessageType) = StockConstants.TRADE_INTRADAY_TO_DELIVERY) Then

                            ' For modification and intraday-to-delivery confirmations on USE
                            ' futures, the trade grids update only when the valid-till text is 10
                            ' characters or fewer, or the order number is not positive. This is
                            ' the opposite of the condition that returns early above.
                            If (strRequestExchange = Constants.General.EX_USE_VALUE AndAlso UtilityEMS.GetSegmentIDBasedonInstrument(strALPHAOrderNumber, GetProductDerivative(), GetNAValue()) = Constants.General.SGT_FUTURES_VALUE) Then
                                If (strValidTillDate.Length <= 10 OrElse Not (CLng(strOrderNumber) > 0)) Then
                                    Me.UpdateTradeStreamGrid(strUserID, strScripCode, strRequestExchange, strRequestSegment, strOrderNumber, pobjRecord)
                                    Me.UpdateAtBestOrderStreamGrid(GetTrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, strUserID, strRequestMessageType, pobjRecord, GetNAValue())
                                End If
                            Else
                                If (strRequestExchange = Constants.General.EX_ZALVITRO_VALUE AndAlso strRequestMarket = Constants.General.MKT_SLB_VALUE) Then
                                    Me.UpdateSLBTradeStreamGrid(strUserID, strScripCode, strRequestExchange, strRequestSegment, strOrderNumber, pobjRecord)
                                Else
                                    Me.UpdateTradeStreamGrid(strUserID, strScripCode, strRequestExchange, strRequestSegment, strOrderNumber, pobjRecord)
                                    Me.UpdateAtBestOrderStreamGrid(GetTrdStrmAtBest(), strScripCode, strRequestSegment, strRequestExchange, strRequestMarket, strOrderNumber, strUserID, strRequestMessageType, pobjRecord, GetNAValue())
                                End If
                            End If

                        End If

                        ' Trades are queued for clients when numeric IDs are enabled and trade
                        ' streaming is on. Unlike the order branch, NumericCorrespondingID is left
                        ' unchanged here.
                        If (CheckEnableNumericCorrespondingID() AndAlso blnSendTradeStream) Then

                            ' Streaming Passing To Clients
                            Dim tradeArrivedEventArgs As New MessageArrivedEventArgs(pobjRecord.GetActualData().ToString())
                            If (objStreamQueue IsNot Nothing) Then
                                isMessageQueued = True
                                objStreamQueue.Enqueue(tradeArrivedEventArgs)
                            End If

                        End If

                    End If

                    ' Every trade-stream type that reaches this point updates the transaction
                    ' grid, including types not handled above.
                    Me.UpdateTransactionConfirmGrid(pobjRecord, strRequestMessageType)

                    Dim strOrigMessageType As String = String.Empty

                    strOrigMessageType = pobjRecord.getField(0, 60).Trim()

                    If Not String.IsNullOrEmpty(strOrigMessageType) AndAlso strOrigMessageType.Equals(GetTwoLegRequestOrder()) Then

                    End If

                End If
            Else
                Logger.WriteLog(GetStreamNotSubscribedMessage())
            End If

            ' A record no branch queued is forwarded here, as it stands after any conversion, when
            ' client streaming and order streaming are both on. This covers other identifiers,
            ' unsubscribed streams and types the branches did not forward. Otherwise the
            ' order-to-quote map is cleared.
            If (CheckStreamToClients() AndAlso blnSendOrderStream AndAlso Not isMessageQueued) Then
                Dim messageArrivedEventArgs As New MessageArrivedEventArgs(pobjRecord.GetActualData().ToString())
                If (objStreamQueue IsNot Nothing) Then
                    objStreamQueue.Enqueue(messageArrivedEventArgs)
                End If
            ElseIf (Not isMessageQueued) Then
                NumericCorrespondingID.Clear()
            End If

        Catch ex As Exception

            ' A failure logs the message and abandons the rest of the record. Fields already
            ' rewritten keep their new values in the caller's record.
            Logger.WriteLog(GetStreamProcessingErrorMessage() & ex.Message)

        End Try
    End Sub
#End Region

End Class
