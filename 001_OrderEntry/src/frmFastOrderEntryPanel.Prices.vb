' Validates and pre-fills values for orders on the fast order entry form.
' ValidateOrderCashForBrokerage checks the cash order in objCashOrderInfo against the current
' intOrderType and intExchange. It stops at the first failed check, moves focus to the control
' that needs correcting and passes a message back through its ByRef argument. GetPriceCash and
' GetPriceContract fill the price of the cash or contract order from the market watch cache,
' taking the first positive quote in an order that depends on the buy or sell side. All three read
' the order's token, exchange and market IDs, so the order objects must be set before they are
' called.
Imports System.Drawing.Drawing2D
Imports Microsoft
Imports System.Windows.Threading

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Contract order whose price GetPriceContract fills. If it is Nothing, that method throws
    ''' inside its Try, and the error is only logged.
    ''' </summary>
    Private objContractOrderInfo As OrderEntry.DerivativesOrderInfo
    ''' <summary>
    ''' Market segment code, compared with the Constants.General MKT_* values. It decides whether
    ''' cash validation runs at all and how many price decimals are allowed.
    ''' </summary>
    Private intOrderType As Integer
    ''' <summary>
    ''' Exchange code, compared with the Constants.General EX_* values. It decides whether the token
    ''' limit and the board-lot multiple check apply.
    ''' </summary>
    Private intExchange As Integer

    ''' <summary>
    ''' Handler signature that takes a reason and a buy/sell indicator, both as strings.
    ''' </summary>
    Public Delegate Sub OrderSentEventHandler(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)

    ''' <summary>
    ''' The method verifies whether the paramaters specified for the Cash order type exists or not as per the premises 
    ''' Validating Volume
    ''' Validating Price
    ''' Validating For Integer Multiples
    ''' Validating BackOfficeID is exists or not.
    ''' </summary>
    Public Function ValidateOrderCashForBrokerage(Optional ByRef pstrReturnMessage As String = "") As Boolean
        Try
            SetFocusOut()
            ' AndAlso binds tighter than OrElse, so this block runs when the type is none of
            ' derivative, currency or commodities, or when it is SLB. For any other type the
            ' method returns True without checking anything.
            If intOrderType <> Constants.General.MKT_DERIVATIVE_VALUE AndAlso intOrderType <> Constants.General.MKT_CURRENCY_VALUE AndAlso intOrderType <> Constants.General.MKT_COMMODITIES_VALUE OrElse intOrderType = Constants.General.MKT_SLB_VALUE Then
                ' Currency orders skip the token limit.
                If intOrderType <> Constants.General.MKT_CURRENCY_VALUE Then
                    If intExchange = Constants.General.EX_USE_VALUE OrElse intExchange = Constants.General.EX_ZALVITRO_VALUE Then
                        ' On USE and ZALVITRO, tokens of 10,000,000 or more (eight or more digits) are
                        ' rejected before any other check.
                        If objCashOrderInfo.Token >= 10000000 Then
                            pstrReturnMessage = MarketWatch.LanguageConstants.MsgTokenNotValid
                            Return False
                        End If
                    End If
                End If
                Dim strReturnMessage As String
                ' Volume must lie between 1 and 9999999999. The validator returns text, and
                ' success means that text, trimmed, matches MsgValidVolume ignoring case.
                strReturnMessage = Utilities.UtilityValidateChar.ValidateVolume(objCashOrderInfo.Volume, 9999999999L, 1L, 0, False)
                If strReturnMessage.Trim.ToUpper <> MarketWatch.LanguageConstants.MsgValidVolume.ToUpper Then
                    ' The volume failure text is passed back with the MsgVolume prefix, unlike the
                    ' price failure below.
                    pstrReturnMessage = MarketWatch.LanguageConstants.MsgVolume & strReturnMessage
                    QuantityTextBox.Focus()
                    Return False
                End If
                ' Currency prices may carry 4 decimals and all other prices 2, within plus or
                ' minus 9999999999.
                If intOrderType = Constants.General.MKT_CURRENCY_VALUE Then
                    strReturnMessage = Utilities.UtilityValidateChar.ValidatePrice(objCashOrderInfo.Price, 9999999999.0, -9999999999.0, 4, True)
                Else
                    strReturnMessage = Utilities.UtilityValidateChar.ValidatePrice(objCashOrderInfo.Price, 9999999999.0, -9999999999.0, 2, True)
                End If
                ' Any text other than the success text is a failure and is passed back unprefixed.
                If strReturnMessage.Trim.ToUpper <> MarketWatch.LanguageConstants.MsgValidVolume.ToUpper Then
                    PriceTextBoxRate.Focus()
                    pstrReturnMessage = strReturnMessage
                    Return False
                End If

                ' The board-lot multiple check is skipped on MCX, DGCX and USE, and for currency
                ' orders.
                If intExchange <> Constants.General.EX_MCX_VALUE AndAlso intExchange <> Constants.General.EX_DGCX_VALUE Then
                    If intExchange <> Constants.General.EX_USE_VALUE AndAlso intOrderType <> Constants.General.MKT_CURRENCY_VALUE Then
                        Dim decQty As Decimal = CDec(objCashOrderInfo.Volume)
                        Dim decBoardLot As Decimal = CDec(objCashOrderInfo.SecurityInfo.BoardLotQuantity)
                        ' With a board lot of 100, a quantity of 150 leaves 50 and is rejected
                        ' with a message ending in 100, while 200 passes. A board lot of 0 makes
                        ' Decimal Mod throw DivideByZeroException, which the Catch turns into a
                        ' False result.
                        If decQty Mod decBoardLot <> 0 Then
                            strReturnMessage = MarketWatch.LanguageConstants.MsgQtyMulBlot & CStr(decBoardLot)
                            QuantityTextBox.Focus()
                            pstrReturnMessage = strReturnMessage
                            Return False
                        End If
                    End If
                End If
                ' An empty or whitespace-only back office ID is rejected. A Nothing ID throws on
                ' Trim and ends in the Catch.
                If objCashOrderInfo.BackOfficeId.Trim.Length = 0 Then
                    strReturnMessage = MarketWatch.LanguageConstants.MsgEmptyBackOfficeID
                    pstrReturnMessage = strReturnMessage
                    ' UserAccountInfoFast is cast to Control so that Focus can be called on it.
                    CType(UserAccountInfoFast, System.Windows.Forms.Control).Focus()
                    Return False
                End If
            End If
        Catch ex As System.Exception
            ' Conversion and null errors from any check end here. The detail goes only to the log,
            ' and the caller gets the generic text.
            Infrastructure.Logger.WriteLog(MarketWatch.LanguageConstants.MsgErrInverifyingCashOrder & ex.Message.ToString)
            pstrReturnMessage = MarketWatch.LanguageConstants.MsgErrInverifyingCashOrder
            Return False
        End Try
        ' This is also reached when the order type skips every check.
        Return True
    End Function


    ''' <summary>
    ''' This method is used to get price if in case user does not enters any price 
    ''' Take the ask price of a security by default if user does not enters the price for the specified filter. 
    ''' </summary>
    Public Sub GetPriceCash()
        ' The price stays 0 when no source is positive, so the order price becomes "0".
        Dim dblPriceFetched As Double = 0
        Try
            ' The comparison with the upper-cased BUY is case-sensitive. Any other value,
            ' including a lower-case buy, takes the sell path.
            If objCashOrderInfo.BuySellIndicator = Constants.General.BUY.ToUpper Then
                ' For a buy the order of preference is ask, bid, last traded, then close. Each
                ' source is read once to test that it is positive and again to assign it.
                If CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                End If
                ' The chosen price is stored on the order as text.
                objCashOrderInfo.Price = CStr(dblPriceFetched)
            Else
                ' For a sell the order of preference is bid, ask, last traded, then close.
                If CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objCashOrderInfo.Token), CStr(objCashOrderInfo.ExchangeID), CStr(objCashOrderInfo.MarketID)))
                End If
                objCashOrderInfo.Price = CStr(dblPriceFetched)
            End If
        Catch ex As Exception
            ' An exception before the assignment, such as CDbl on non-numeric cache text, leaves
            ' the order price unchanged.
            Infrastructure.Logger.WriteLog(MarketWatch.LanguageConstants.MsgErrInSelectingPriceCash & ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This method is used to get price if in case user does not enters any price 
    ''' Take the ask price of a security by default if user does not enters the price for the specified filter. 
    ''' </summary>
    Public Sub GetPriceContract()
        ' The price stays 0 when no source is positive, so the contract price becomes "0".
        Dim dblPriceFetched As Double = 0
        Try
            ' As in GetPriceCash, only an exact match with the upper-cased BUY takes the buy path.
            If objContractOrderInfo.BuySellIndicator = Constants.General.BUY.ToUpper Then
                ' Buy preference: ask, bid, last traded, close, each read twice.
                If CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                End If
                ' The chosen value is written back to the contract order as text.
                objContractOrderInfo.Price = CStr(dblPriceFetched)
            Else
                ' Sell preference: bid, ask, last traded, close.
                If CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetBidPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetAskPriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetLTPFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                ElseIf CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID))) > 0 Then
                    dblPriceFetched = CDbl(MarketWatch.MarketWatchHash.GetClosePriceFromHash(CStr(objContractOrderInfo.Token), CStr(objContractOrderInfo.ExchangeID), CStr(objContractOrderInfo.MarketID)))
                End If
                objContractOrderInfo.Price = CStr(dblPriceFetched)
            End If
        Catch ex As Exception
            ' Failures are logged with the contract-specific message, and the contract price keeps
            ' its earlier value.
            Infrastructure.Logger.WriteLog(MarketWatch.LanguageConstants.MsgErrInSelectingPriceContract & ex.Message.ToString)
        End Try
    End Sub

End Class
