' Turns one raw order-stream record, a string array of positional fields, into one line of
' human-readable text. SetOrderMessage copies and converts the positions it needs into private
' fields. It also replaces several empty numeric fields with ZERO_VALUE_STRING in the caller's own
' array. GetMessage then builds the text from those fields with GetMessageCodeString,
' GetOrderScripString and GetDateFromDayNumber. SetOrderMessage must run first: with the fields at
' their defaults the originator code is 0, which matches no message code, so GetMessage returns an
' empty string.
Imports Constants.OrderTradeMessages
Imports Constants.General
Imports Utilities.LocalDbUtilitySQL
Imports InfoRecods
Imports System.Text
Imports Constants
Imports Constants.Global_Variables
Imports Utilities.ScreensConstants

Namespace ZALRORO
Public Class OrderMessageProcessor

 
    ''' <summary>
    ''' Comes from field 3. It decides whether the ZALVITRO date handling applies, and GetMessage
    ''' passes it as text to PoplulateGlobal.Ems.GetExchangeString.
    ''' </summary>
    Dim _lngOrderType As Int32
    ''' <summary>
    ''' Holds a Long converted from field 1 on assignment, so a non-numeric field 1 throws in
    ''' SetOrderMessage. GetMessageCodeString matches this value against MessageCode.
    ''' </summary>
    Dim _strOriginatorId As Long
    Dim _strBookType As String
    Dim _strDateTime As String
    Dim _lngFilledQty As Long
    Dim _dblLimitPrice As Double
    Dim _lngModifiedDate As Long
    Dim _lngOderQty As Long
    Dim _strDate As String
    Dim _strOrderStatus As String
    Dim _strNnfValue As String
    Dim _strSeries As String
    ''' <summary>
    ''' Field 24, used in GetMessage as an index into _ordTypes.
    ''' </summary>
    Dim _lngBOSegment As Int32
    Dim _lngExchangeNumber As Int32
    Dim _strClientCode As String
    Dim _strScripName As String
    Dim _strAction As String
    Dim _lngDisclosedQty As Long
    Dim _strOrderNumber As String
    Dim _lngRemainingQty As Long
    Dim _dblOrderPrice As Double
    Dim _strOrderType As String = EMPTY_STRING
    ''' <summary>
    ''' Positions 1 to 4 match the OrderSide values, and slot 0 is empty so an index of 0 adds no
    ''' side text. An index below 0 or above 4 throws IndexOutOfRangeException in GetMessage.
    ''' </summary>
    Dim _ordTypes() As String = New String() {EMPTY_STRING, OrderTypeConstants.ORDER_TYPE_BUY, OrderTypeConstants.ORDER_TYPE_SELL, OrderTypeConstants.ORDER_TYPE_SHORT_SELL, OrderTypeConstants.ORDER_TYPE_SHORT_COVER}
    ''' <summary>
    ''' Expects at least 69 elements because field 68 is read last; a shorter array throws
    ''' IndexOutOfRangeException. An array is passed as a reference, so the empty-to-zero defaults
    ''' written below also change the caller's array.
    ''' </summary>
    Public Sub SetOrderMessage(ByVal pstrOrderMsgArr() As String)

        ' Numeric fields here convert implicitly from the returned string, so a non-numeric value
        ' throws InvalidCastException and stops the call with the earlier fields already
        ' overwritten.
        _lngBOSegment = GetStringValue(pstrOrderMsgArr(24))
        _lngOrderType = GetStringValue(pstrOrderMsgArr(3))

        ' Kept local because it only decides the decimal places of the two prices below.
        Dim strCurrency As String = GetStringValue(pstrOrderMsgArr(4))

        _lngExchangeNumber = GetStringValue(pstrOrderMsgArr(5))
        _strClientCode = GetStringValue(pstrOrderMsgArr(11))
        _strScripName = GetStringValue(pstrOrderMsgArr(12))
        _strAction = GetStringValue(pstrOrderMsgArr(13))
        ' Empty quantity fields are set to ZERO_VALUE_STRING before Long.Parse, which throws on an
        ' empty string; an empty field therefore becomes 0.
        If GetStringValue(pstrOrderMsgArr(14)) = EMPTY_STRING Then
            pstrOrderMsgArr(14) = ZERO_VALUE_STRING
        End If
        _lngDisclosedQty = Long.Parse(GetStringValue(pstrOrderMsgArr(14)))
        _strOrderNumber = GetStringValue(pstrOrderMsgArr(16))
        If GetStringValue(pstrOrderMsgArr(15)) = EMPTY_STRING Then
            pstrOrderMsgArr(15) = ZERO_VALUE_STRING
        End If
        If GetStringValue(pstrOrderMsgArr(15)) = EMPTY_STRING Then
            pstrOrderMsgArr(15) = ZERO_VALUE_STRING
        End If
        _lngRemainingQty = Long.Parse(GetStringValue(pstrOrderMsgArr(15)))



        If GetStringValue(pstrOrderMsgArr(32)) = EMPTY_STRING Then
            pstrOrderMsgArr(32) = ZERO_VALUE_STRING
        End If
        ' A price gets 4 decimal places when the currency field equals MKT_CURRENCY_VALUE, and 2
        ' otherwise. The limit price from field 31 follows the same rule.
        If strCurrency = MKT_CURRENCY_VALUE Then
            _dblOrderPrice = GetFormattedValue(pstrOrderMsgArr(32), DataType.DATA_TYPE_DOUBLE, 4, EMPTY_STRING)
        Else
            _dblOrderPrice = GetFormattedValue(pstrOrderMsgArr(32), DataType.DATA_TYPE_DOUBLE, 2, EMPTY_STRING)
        End If
        _strOrderStatus = GetStringValue(pstrOrderMsgArr(58))

        _strNnfValue = GetStringValue(pstrOrderMsgArr(20))
        _strSeries = GetStringValue(pstrOrderMsgArr(20))

        _strOriginatorId = GetStringValue(pstrOrderMsgArr(1))
        _strBookType = GetStringValue(pstrOrderMsgArr(22))
        ' For ZALVITRO orders, field 39 is parsed as a number and shifted by EXPIRY_DATE_OFFSET and by
        ' 19800 before formatting. It is not defaulted when empty, so an empty value throws here.
        If _lngOrderType = StockConstants.ZALVITRO Then
            _strDateTime = GetFormattedValue(Long.Parse(pstrOrderMsgArr(39)) - StockConstants.EXPIRY_DATE_OFFSET + 19800, DataType.DATA_TYPE_DATE_TIME, 0, EMPTY_STRING)
        Else
            _strDateTime = GetFormattedValue(pstrOrderMsgArr(39), DataType.DATA_TYPE_DATE_TIME, 0, EMPTY_STRING)
        End If
        ' Field 25 is defaulted so that the implicit conversion to Long gives 0 for an empty
        ' value.
        If GetStringValue(pstrOrderMsgArr(25)) = EMPTY_STRING Then
            pstrOrderMsgArr(25) = ZERO_VALUE_STRING
        End If
        _lngFilledQty = GetStringValue(pstrOrderMsgArr(25))
        If pstrOrderMsgArr(4) = MKT_CURRENCY_VALUE Then
            _dblLimitPrice = GetFormattedValue(pstrOrderMsgArr(31), DataType.DATA_TYPE_DOUBLE, 4, EMPTY_STRING)
        Else
            _dblLimitPrice = GetFormattedValue(pstrOrderMsgArr(31), DataType.DATA_TYPE_DOUBLE, 2, EMPTY_STRING)
        End If


        If GetStringValue(pstrOrderMsgArr(27)) = EMPTY_STRING Then
            pstrOrderMsgArr(27) = ZERO_VALUE_STRING
        End If
        ' GetMessage appends this number as it is, not formatted as a date, and only when it is
        ' above 0.
        _lngModifiedDate = Long.Parse(GetStringValue(pstrOrderMsgArr(27)))

        If GetStringValue(pstrOrderMsgArr(48)) = EMPTY_STRING Then
            pstrOrderMsgArr(48) = ZERO_VALUE_STRING
        End If
        ' GetMessage gives this two roles: exactly 1 marks a cancel request, and on exchange 2 any
        ' other positive value is read as a day number.
        _lngOderQty = Long.Parse(GetStringValue(pstrOrderMsgArr(48)))

        _strDate = GetStringValue(pstrOrderMsgArr(68))
        _strOrderType = GetStringValue(pstrOrderMsgArr(59))
    End Sub
    ''' <summary>
    ''' Builds text only when the originator code maps to a known message; otherwise it returns an
    ''' empty string. Example: field 1 = 2073 gives the exchange string, MSG_ORDER_CONFIRMATION and
    ''' the side, then the exchange string again with book type and time. The scrip part follows,
    ''' then the filled quantity at the limit price, the optional parts, and finally the NNF value,
    ''' series and order type separated by slashes.
    ''' </summary>
    Public Function GetMessage() As String
        Dim mystr = New StringBuilder
        Dim s = GetMessageCodeString(_strOriginatorId)
        If s.Trim.Length > 0 Then
            mystr.Append(PoplulateGlobal.Ems.GetExchangeString(_lngOrderType.ToString))
            mystr.Append(SPACE_Separator)
            mystr.Append(GetMessageCodeString(_strOriginatorId))

            mystr.Append(SPACE_Separator)
            mystr.Append(_ordTypes(_lngBOSegment))
            mystr.Append(SPACE_Separator)

            mystr.Append(PoplulateGlobal.Ems.GetExchangeString(_lngOrderType.ToString))
            mystr.Append(SPACE_HYPHON_SPACE_SEPARATOR)
            mystr.Append(_strBookType)
            mystr.Append(SPACE_AT_SPACE_SEPARATOR)
            mystr.Append(_strDateTime)
            mystr.Append(SPACE_HYPHON_SPACE_SEPARATOR)

            mystr.Append(GetOrderScripString)
            mystr.Append(SPACE_SLASH_SPACE_SEPARATOR)
            mystr.Append(_lngFilledQty)
            mystr.Append(SPACE_AT_SPACE_SEPARATOR)
            mystr.Append(_dblLimitPrice)
            mystr.Append(MARKET_ORDER)
            ' Each optional part is appended only when present: original price above 0, modified
            ' date above 0, and status when it is non-empty and differs from the series value.
            If _dblOrderPrice > 0 Then
                mystr.Append(SPACE_Orig_Price_COLON_SEPARATOR)
                mystr.Append(_dblOrderPrice)
            End If
            If _lngModifiedDate > 0 Then
                mystr.Append(SPACE_Modified_Date_Colon_SEPARATOR)
                mystr.Append(_lngModifiedDate)
            End If
            ' Example: _lngOderQty = 1 appends the cancel-request text on any exchange, including
            ' exchange 2. With _lngExchangeNumber = 2 and _lngOderQty = 5, the date four days
            ' after Order.SERVER_DATE is appended instead. CInt throws OverflowException beyond
            ' Integer range.
            If _lngOderQty = 1 Then
                mystr.Append(SPACE_CancelReq_Separator)
            ElseIf _lngExchangeNumber = 2 And _lngOderQty > 0 Then
                mystr.Append(SPACE_BracketOpen_OrigQty_SPACE)
                mystr.Append(GetDateFromDayNumber(CInt(_lngOderQty)))
            End If
            mystr.Append(_strDate)
            If Not _strOrderStatus = EMPTY_STRING Then
                If Not _strOrderStatus = _strSeries Then
                    mystr.Append(SPACE_Status_COLON_SEPARATOR)
                    mystr.Append(_strOrderStatus)
                    mystr.Append(MARKET_ORDER)
                End If
            End If


            mystr.Append(SPACE_HYPHON_SPACE_SEPARATOR)
            mystr.Append(_strNnfValue)
            mystr.Append(SPACE_SLASH_SPACE_SEPARATOR)
            mystr.Append(_strSeries)
            mystr.Append(SPACE_SLASH_SPACE_SEPARATOR)
            mystr.Append(_strOrderType)
        End If
        Return mystr.ToString
    End Function
    ''' <summary>
    ''' Day 1 is Order.SERVER_DATE itself, so day n becomes SERVER_DATE plus n-1 days, formatted
    ''' with CUSTOM_DATE_FORMAT. Zero or a negative number gives an empty string.
    ''' </summary>
    Private Shared Function GetDateFromDayNumber(ByVal pintDayNumber As Integer) As String
        If Not pintDayNumber > 0 Then
            Return EMPTY_STRING
        Else
            Dim dtDate As Date = Order.SERVER_DATE
            dtDate = dtDate.AddDays(pintDayNumber - 1)
            Return Format(dtDate, CUSTOM_DATE_FORMAT)
        End If
    End Function
    ''' <summary>
    ''' Ten codes are recognised, and both OrderError and LocalOrderError map to MSG_ORDER_ERROR.
    ''' Every other value, including the remaining MessageCode members, yields an empty string, and
    ''' GetMessage then returns nothing.
    ''' </summary>
    Private Shared Function GetMessageCodeString(ByVal plngMessageCode As Long) As String
        Select Case plngMessageCode
            Case MessageCode.OrderEntry
                Return MSG_ORDER_ENTRY
            Case MessageCode.OrderError
                Return MSG_ORDER_ERROR
            Case MessageCode.OrderConfirmation
                Return MSG_ORDER_CONFIRMATION
            Case MessageCode.OrderModificationConfirmation
                Return MSG_ORDER_MODIFICATION_CONFIRMATION
            Case MessageCode.OrderModificationReject
                Return MSG_ORDER_MODIFICATION_REJECT
            Case MessageCode.OrderCancellationConfirmation
                Return MSG_ORDER_CANCELLATION_CONFIRMATION
            Case MessageCode.OrderCancellationReject
                Return MSG_ORDER_CANCELLATION_REJECT
            Case MessageCode.PriceConfirmation
                Return MSG_PRICE_CONFIRMATION
            Case MessageCode.FreezeToControl
                Return MSG_FREEZE_TO_CONTROL
            Case MessageCode.LocalOrderError
                Return MSG_ORDER_ERROR
            Case Else
                Return EMPTY_STRING
        End Select
    End Function
    ''' <summary>
    ''' Exchange 1 gives the scrip name, plus the action when it is set. Any other exchange starts
    ''' with client code and scrip name. It then adds GetStringDate of the disclosed quantity if
    ''' non-empty, the remaining quantity if above 0, and the order number if non-empty, each after
    ''' DELIMITER_BLANK_SPACE_COMMA.
    ''' </summary>
    Private Function GetOrderScripString() As String
        Dim outputStr As String
        If _lngExchangeNumber = 1 Then
            If Not _strAction = EMPTY_STRING Then
                outputStr = _strScripName & DELIMITER_BLANK_SPACE_COMMA & _strAction
            Else
                outputStr = _strScripName
            End If
        Else
            outputStr = _strClientCode & DELIMITER_BLANK_SPACE_COMMA & _strScripName
            If Not GetStringDate(_lngDisclosedQty) = EMPTY_STRING Then
                outputStr = outputStr & DELIMITER_BLANK_SPACE_COMMA & GetStringDate(_lngDisclosedQty)
            End If
            If _lngRemainingQty > 0 Then
                outputStr = outputStr & DELIMITER_BLANK_SPACE_COMMA & _lngRemainingQty
            End If
            If Not _strOrderNumber = EMPTY_STRING Then
                outputStr = outputStr & DELIMITER_BLANK_SPACE_COMMA & _strOrderNumber
            End If
        End If
        Return outputStr
    End Function
    ''' <summary>
    ''' Values 1 to 4 match the positions of the side texts in _ordTypes.
    ''' </summary>
    Private Enum OrderSide As Integer
        Buy = 1
        Sell = 2
        ShortSell = 3
        ShortCover = 4
    End Enum
    ''' <summary>
    ''' Several names share one value (2101, 2118, 2102, 2222), so they are aliases of one code and
    ''' cannot be told apart once converted to a number.
    ''' </summary>
    Private Enum MessageCode As Integer
        OrderEntry = 2000
        OrderError = 2231
        OrderConfirmation = 2073
        PriceConfirmation = 2012
        OrderModification = 2040
        OrderModificationReject = 2042
        OrderModificationConfirmation = 2074
        OrderCancellation = 2070
        OrderCancellationReject = 2072
        OrderCancellationConfirmation = 2075
        TradeModification = 2101
        TradeModificationRequest = 2101
        TradeModificationIn = 2101
        TradeCancellation = 2118
        TradeCancellationRequest = 2118
        TradeCancellationIn = 2118
        TradeModificationConfirmation = 2102
        TradeModificationResponse = 2102
        TradeModificationOut = 2102
        FreezeToControl = 2170
        TradeConfirmation = 2222
        TradeError = 2212
        TradeConfirmationOut = 2222
        KeepAlive = 63
        LocalOrderError = 9999
        InvalidCode = 65535
    End Enum
    Private Enum SegmentType As Integer
        Equity = 1
        Derivatives = 2
        Currency = 3
        Commodity = 4
        NotDefined = -1
    End Enum
End Class
End Namespace
