' Saves a batch of prepared orders, checks the entry form, and works out the price and size of
' each slice from cached market data. SpreadOrders saves each cash or derivatives order in
' arlOrderInfo in turn. It then handles a follow-up prompt, the remembered client and the state of
' the entry controls. ValidFields checks the form field by field and, for IOC validity, searches
' for a timeout that divides the quantity evenly. GetLastEnteredPrice stores a DataPoint in
' dicDataPoints under a token, exchange and market key, and GetQuantity prices each slice through
' it. GetTotalCountbasedonPercentage reads that entry with no Nothing check, so a price lookup
' must have run first, and each slice it returns is taken off lTotalQuantity.
Option Explicit On

Imports CommonDialog
Imports Constants.General

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

    Private intExchangeId As Integer
    Private intMarketId As Integer
    Private strSeries As String
    Private strOptionType As String
    Private strInstrumentName As String
    Private strSymbol As String
    Private strExpiryDate As String
    Private strStrikePrice As String
    ''' <summary>
    ''' Together with intExchangeId and intMarketId, forms the dicDataPoints key, the three values
    ''' joined by Constants.General.UNDERSCORE.
    ''' </summary>
    Private lngToken As Long
    Private objContractInfo As Utilities.IScript
    ''' <summary>
    ''' Orders handed to SpreadOrders; element 0 also decides the retain-client and control-state
    ''' steps, and is read there as OrderEntry.OrderInfo.
    ''' </summary>
    Private arlOrderInfo As ArrayList
    Private strBuySellIndicator As String
    ''' <summary>
    ''' Quantity still to be sliced; each call to GetTotalCountbasedonPercentage subtracts the slice
    ''' it returns.
    ''' </summary>
    Private lTotalQuantity As Long
    ''' <summary>
    ''' Upper bound on a single slice; 0 means no bound.
    ''' </summary>
    Private lngMaxQty As Long
    ''' <summary>
    ''' Percentage of the book quantity on the order's side that makes up one slice.
    ''' </summary>
    Private intQuantityPercentage As Integer
    ''' <summary>
    ''' Lot used to round slices down, used as the slice when the book side is empty, and used as
    ''' the divisor in the IOC remainder test in ValidFields.
    ''' </summary>
    Private intLotSize As Integer
    Private strPriceType As String
    Private strOrderType As String
    Private decTriggerPrice As Decimal
    Private decLimitPrice As Decimal
    ''' <summary>
    ''' Step for each later depth-view slice in GetQuantity, taken off the previous price for a buy
    ''' and added for a sell.
    ''' </summary>
    Private decPriceDifference As Decimal
    ''' <summary>
    ''' Grid for the disclosed-quantity check and for midpoint rounding; 0 turns the
    ''' disclosed-quantity check off.
    ''' </summary>
    Private decTickSize As Decimal

    ''' <summary>
    ''' Shared, so the switch and the remembered back-office ID carry over between saves and between
    ''' instances of the form.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String

    Private blnPreferencesSaved As Boolean
    ''' <summary>
    ''' State reported by the last order that SpreadOrders tried to save.
    ''' </summary>
    Private intOrderEntryState As Integer


    ''' <summary>
    ''' Saves every order in arlOrderInfo, then acts on the last result: an optional re-save prompt,
    ''' the retained client ID, reopening the entry controls, and finally the message. Everything
    ''' after the first loop reads element 0, so the list must not be empty.
    ''' </summary>
    Private Sub SpreadOrders()

        Dim blnReturnValue As Boolean
        Dim strMessage As String = String.Empty
        Dim iMessageType As Integer
        Dim blnMessageReturned As Boolean
        '================================================================================================================================================
        'Call the generic save order here. 
        '================================================================================================================================================
        Dim intCounter As Integer
        ' Saving stops at the first order that fails, so the orders before it stay saved, and
        ' intOrderEntryState keeps the state of the order that failed.
        For intCounter = 0 To arlOrderInfo.Count - 1
            ' The exact type is compared, so a subclass of CashOrderEntry goes to the derivatives
            ' branch; anything that is not one of the two types fails the cast there.
            If arlOrderInfo(intCounter).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                blnReturnValue = CType(arlOrderInfo.Item(intCounter), OrderEntry.CashOrderEntry).SaveOrder(Me.Parent, strMessage, iMessageType, True, True, False)
                intOrderEntryState = CType(arlOrderInfo.Item(intCounter), OrderEntry.CashOrderEntry).OrderEntryState
            Else
                blnReturnValue = CType(arlOrderInfo.Item(intCounter), OrderEntry.DerivativesOrderEntry).SaveOrder(Me.Parent, strMessage, iMessageType, True, True, True, False)
                intOrderEntryState = CType(arlOrderInfo.Item(intCounter), OrderEntry.DerivativesOrderEntry).OrderEntryState
            End If
            If blnReturnValue = False Then Exit For
        Next intCounter

        ' Only state 3 marks preferences as saved; any other state leaves the flag as it was.
        If intOrderEntryState = 3 Then
            blnPreferencesSaved = True
        End If
        ' The follow-up prompt appears only for message type 9, a non-blank quantity, and a
        ' message whose upper-cased text contains MESSAGE_CLOSE.
        If iMessageType = 9 AndAlso txtQuantity.Text.Length > 0 Then
            If Not strMessage Is Nothing AndAlso strMessage.Length > 0 AndAlso UCase(strMessage).IndexOf(MESSAGE_CLOSE) >= 0 Then
                If MyMessage.Show(strMessage & MESSAGE_ORDER_QTY_SAVE, APPLICATION_TITLE, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Error_Renamed) = CustomDialogResults.Yes Then

                    ' On Yes every order in the list is saved again, not only the one that failed,
                    ' there is no early exit, and intOrderEntryState is not refreshed.
                    For intCounter = 0 To arlOrderInfo.Count - 1
                        If arlOrderInfo(intCounter).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                            blnReturnValue = CType(arlOrderInfo.Item(intCounter), OrderEntry.CashOrderEntry).SaveOrder(Me.Parent, strMessage, iMessageType, True, True, False)
                        Else
                            blnReturnValue = CType(arlOrderInfo.Item(intCounter), OrderEntry.DerivativesOrderEntry).SaveOrder(Me.Parent, strMessage, iMessageType, True, True, True, False)
                        End If
                    Next intCounter
                    blnMessageReturned = True
                Else
                    ' Both answers mark the message as already shown, which suppresses the closing
                    ' message below.
                    blnMessageReturned = True
                End If
            End If
        End If

        ' Client retention applies only when the shared switch is on and the first order is being
        ' added.
        If RETAIN_CLIENT Then
            If arlOrderInfo(0).Mode = frmOrderSlicing.MODES.Add Then
                If DirectCast(chkRetainClient, CheckBox).Checked Then
                    ' The first retained save sets the ID, and later saves keep it until the box
                    ' is unchecked.
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER = Constants.General.BLANK Then
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = (DirectCast(arlOrderInfo(0), OrderEntry.OrderInfo)).BackOfficeId
                    End If
                Else
                    ' Unchecking the box clears the remembered ID, so the next checked save
                    ' records a new one.
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = Constants.General.BLANK
                End If
            End If
        End If

        ' After a successful save that is waiting for confirmation, with GetBVersionStatus False,
        ' the controls reopen with False; after a failed save that needs validation, they reopen
        ' with True. Edit mode skips both. blnReturnValue is the result of the last SaveOrder
        ' call, which after a Yes re-save is the last order in the list.
        If blnReturnValue AndAlso arlOrderInfo(0).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso arlOrderInfo(0).GetBVersionStatus() = False Then
            If arlOrderInfo(0).Mode <> frmOrderSlicing.MODES.Edit Then
                OpenControl(False)
            End If
        ElseIf blnReturnValue = False AndAlso arlOrderInfo(0).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
            If arlOrderInfo(0).Mode <> frmOrderSlicing.MODES.Edit Then
                OpenControl(True)
            End If
        End If
        ' Message type 0 is shown with the information icon, and any other type with the error
        ' icon.
        If blnMessageReturned = False AndAlso strMessage IsNot Nothing AndAlso strMessage.Length > 0 Then
            If iMessageType = 0 Then
                MyMessage.Show(strMessage, APPLICATION_TITLE, Me.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show(strMessage, APPLICATION_TITLE, Me.Text, CustomDialogIcons.Error_Renamed)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a one-element list holding an order that describes the script in m_iScript, using the
    ''' fields for side, order type and trigger price. The back-office ID fills both LoginId and
    ''' BackOfficeId, and exchange and market are stored as their decimal strings.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, _
                                                ByVal pintExchangeId As Integer, _
                                                ByVal pintMarketId As Integer, _
                                                ByVal pstrInstrumentName As String, _
                                                ByVal pstrExpiryDate As String, _
                                                ByVal pstrStrikePrice As String, _
                                                ByVal pstrOptionType As String, _
                                                ByVal pstrSymbol As String, _
                                                ByVal pstrSeries As String) As ArrayList

        Dim objOrderInfo As OrderEntry.OrderInfo
        ' A new local list, separate from the arlOrderInfo field, which this call leaves
        ' unchanged.
        Dim arlOrderInfo As New ArrayList

        ' The equity market gets a cash order, never for delivery, with symbol, series and token
        ' copied from the script; every other market gets a derivatives order with the contract's
        ' symbol, instrument, expiry, strike, option type and token.
        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            objOrderInfo = New OrderEntry.CashOrderInfo
            CType(objOrderInfo, OrderEntry.CashOrderInfo).Delivery = False
            CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo = m_iScript
            CType(objOrderInfo, OrderEntry.CashOrderInfo).BuySellIndicator = strBuySellIndicator
            CType(objOrderInfo, OrderEntry.CashOrderInfo).Symbol = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Symbol
            CType(objOrderInfo, OrderEntry.CashOrderInfo).Series = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Series
            CType(objOrderInfo, OrderEntry.CashOrderInfo).Token = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Id
        Else
            objOrderInfo = New OrderEntry.DerivativesOrderInfo
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo = m_iScript
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).BuySellIndicator = strBuySellIndicator
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Symbol = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).InstrumentName = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ExpiryDate = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.ExpiryDate
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).StrikePrice = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.StrikePrice
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).OptionType = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType
            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Token = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Id
        End If
        objOrderInfo.LoginId = pstrBackOfficeId
        objOrderInfo.BackOfficeId = pstrBackOfficeId
        objOrderInfo.Exchange = CStr(pintExchangeId)
        objOrderInfo.Market = CStr(pintMarketId)
        ' Token is set again from m_iScript, so it always matches the contract whatever the
        ' branch set.
        objOrderInfo.Token = m_iScript.Id

        objOrderInfo.OrderType = strOrderType
        objOrderInfo.TriggerPrice = decTriggerPrice
        arlOrderInfo.Add(objOrderInfo)
        Return arlOrderInfo
    End Function

#Region "--- Modifed to save order based on FreezeQtyallowed ---"
    ''' <summary>
    ''' Checks the entry form in a fixed order and stops at the first failure, returning False with
    ''' the message in pstrOutput and focus on the offending control. True means every check passed.
    ''' </summary>
    Private Function ValidFields(ByRef pstrOutput As String) As Boolean

        Dim strCurrentMessage As String
        Dim lngLotSize As Long
        Dim objScript As Utilities.IScript
        Dim lngPriceInTicks As Long
        Dim lngTriggerPicesInTicks As Long
        Dim blnStepDestination As Boolean
        Dim blnStepDestChanged As Boolean

        ' The back-office ID is checked first, whatever market is chosen.
        If clEntryContol.SubUserBackOfficeId.Trim.Length = 0 Then
            pstrOutput = MESSAGE_SELECT_BACKOFFICE_ID
            Return False
        End If

        ' Equity checks the symbol and series combos; other markets check symbol, instrument,
        ' expiry and displayed strike on the product control.
        If intMarketId = Constants.General.MKT_EQUITY_VALUE Then
            If String.IsNullOrWhiteSpace(cmbSymbol.Text) Then
                pstrOutput = MESSAGE_SYMBOL_BLANK
                cmbSymbol.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(cmbSeries.Text) Then
                pstrOutput = MESSAGE_SERIES_BLANK
                cmbSeries.Focus()
                Return False
            End If
        Else
            If String.IsNullOrWhiteSpace(clcProduct.Symbol) Then
                pstrOutput = MESSAGE_SYMBOL_BLANK
                hostProduct.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(clcProduct.InstrumentName) Then
                pstrOutput = MESSAGE_INSTRUMENT_BLANK
                hostProduct.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(clcProduct.ExpiryDate) Then
                pstrOutput = MESSAGE_EXPIRY_DATE_BLANK
                hostProduct.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(clcProduct.DisplayStrikePrice) Then
                pstrOutput = MESSAGE_STRIKE_PRICE_BLANK
                hostProduct.Focus()
                Return False
            End If
        End If

        '================================================================================================================================================
        'Validate quantity here
        '================================================================================================================================================
        If FreezeQtyAllowed OrElse BulkQtyAllowed Then
            ' Script validation uses the stored fields, not the combo texts checked above, so
            ' those fields must already hold the current selection. With freeze or bulk quantity
            ' on it goes through LocalScriptMaster, otherwise through ScriptMaster.
            If (Not LocalScriptMaster.ValidateScript(intExchangeId, intMarketId, strInstrumentName, strSymbol, strExpiryDate, strStrikePrice, strSeries, strOptionType)) Then
                pstrOutput = MESSAGE_INVALID_TIMESTAMP
                Return False
            End If
        Else
            If (Not ScriptMaster.ValidateScript(intExchangeId, intMarketId, strInstrumentName, strSymbol, strExpiryDate, strStrikePrice, strSeries, strOptionType, Nothing)) Then
                pstrOutput = MESSAGE_INVALID_TIMESTAMP
                Return False
            End If
        End If
        If String.IsNullOrWhiteSpace(txtQuantity.Text) Then
            pstrOutput = MESSAGE_QUANTITY_NOT_BLANK
            txtQuantity.Focus()
            Return False
        End If
        If String.IsNullOrWhiteSpace(txtQuantity.Text) = False Then
            ' CLng throws on text that is not numeric, so the quantity box must hold a number by
            ' this point.
            If CLng(txtQuantity.Text) = 0 Then
                pstrOutput = MESSAGE_QUANTITY_NOT_ZERO
                txtQuantity.Focus()
                Return False
            End If
            ' The board lot comes from the script master. A lot of 0 skips both multiple checks;
            ' with a lot of 50, a quantity of 120 leaves 20 and fails.
            objScript = ScriptMaster.GetScript(intExchangeId, intMarketId, strSeries, strInstrumentName, strSymbol, strExpiryDate, strStrikePrice, strOptionType)
            lngLotSize = objScript.BoardLotQuantity
            If lngLotSize <> 0 AndAlso CLng(txtQuantity.Text) Mod lngLotSize <> 0 Then
                pstrOutput = "Lot size should be multiple of " & CStr(lngLotSize)
                txtQuantity.Focus()
                Return False
            End If

            ' A slice quantity that is blank or 0 is accepted; any other value must also be a lot
            ' multiple.
            If String.IsNullOrWhiteSpace(txtSliceQuantity.Text) = False Then
                If CLng(txtSliceQuantity.Text) <> 0 Then
                    If lngLotSize <> 0 AndAlso CLng(txtSliceQuantity.Text) Mod lngLotSize <> 0 Then
                        pstrOutput = "Remaining Lot size should be multiple of " & CStr(lngLotSize)
                        txtSliceQuantity.Focus()
                        Return False
                    End If
                End If
            End If
        Else
            pstrOutput = MESSAGE_QUANTITY_NOT_EMPTY
            txtQuantity.Focus()
            Return False
        End If

        ' Stop-loss orders only get a format check of the price against the limits 9999999999.0, 0
        ' and 2. Any result other than MESSAGE_VALID, compared trimmed and upper-cased, is
        ' returned as the error.
        If cmbOrderType.Text = Constants.General.ORDER_TYPE_SL Then
            strCurrentMessage = Utilities.UtilityValidateChar.ValidatePrice(txtPrice.Text, 9999999999.0, 0, 2, True)
            If strCurrentMessage.Trim.ToUpper <> MESSAGE_VALID.ToUpper Then
                txtPrice.Focus()
                pstrOutput = strCurrentMessage
                Return False
            End If
        Else
            ' The price-against-trigger check runs only for exchanges other than
            ' EX_ZALVITRO_VALUE.
            If ExchangeMaster.GetExchangeId(cmbExchange.Text) <> Constants.General.EX_ZALVITRO_VALUE Then
                ' Prices are compared in hundredths. 100.25 becomes 10025, and digits beyond two
                ' decimals are rounded by CLng. A price of 0 or below is rejected, and a blank
                ' trigger or one of 0 skips the side check. A buy fails when price exceeds
                ' trigger, and a sell fails when price is below trigger.
                lngPriceInTicks = CLng(CDbl(txtPrice.Text) * 100)
                If lngPriceInTicks > 0 Then
                    If String.IsNullOrWhiteSpace(txtTrigPrice.Text) = False Then lngTriggerPicesInTicks = CLng(CDbl(txtTrigPrice.Text) * 100)
                    If lngTriggerPicesInTicks <> 0 Then
                        If strBuySellIndicator = Constants.General.BUY Then
                            If lngPriceInTicks > lngTriggerPicesInTicks Then
                                pstrOutput = MESSAGE_TRIGGER_PRICE_FOR_BUY_TRIGGER_PRICE_GREATER_THAN_PRICE
                                txtPrice.Focus()
                                Return False
                            End If
                        Else
                            If lngPriceInTicks < lngTriggerPicesInTicks Then
                                pstrOutput = MESSAGE_TRIGGER_PRICE_FOR_BUY_TRIGGER_PRICE_LESS_THAN_PRICE
                                txtPrice.Focus()
                                Return False
                            End If
                        End If
                    End If
                Else
                    pstrOutput = MESSAGE_INVALID_TRIGGER_PRICE
                    txtPrice.Focus()
                    Return False
                End If
            End If
        End If
        '================================================================================================================================
        If cmbPriceType.Text = Constants.General.DEPTHVIEW_BUY_SELL Then
            ' For depth-view pricing with a non-zero trigger, the disclosed quantity must sit on
            ' the tick grid, using Decimal Mod. With a tick of 0.05, 1.10 passes and 1.12 fails.
            If String.IsNullOrWhiteSpace(txtTrigPrice.Text) = False AndAlso CDec(txtTrigPrice.Text) <> 0 Then
                If String.IsNullOrWhiteSpace(txtDisclosedQty.Text) = False AndAlso decTickSize <> 0 Then
                    If CDec(txtDisclosedQty.Text) Mod decTickSize <> 0 Then
                        pstrOutput = MESSAGE_INVALID_DISCLOSED_QTY & CType(decTickSize, String)
                        txtDisclosedQty.Focus()
                        Return False
                    End If
                End If
            Else
                ' With a blank or zero trigger, the disclosed quantity must be blank or equal to
                ' Constants.General.STOCK.
                If (Not String.IsNullOrWhiteSpace(txtDisclosedQty.Text) AndAlso txtDisclosedQty.Text <> Constants.General.STOCK) Then
                    pstrOutput = MESSAGE_DISC_QTY_CAN_BE_CAN_ONLY_BE_FOR_BLANK_PRICE
                    txtDisclosedQty.Focus()
                    Return False
                End If
            End If
        End If

        '================================================================================================================================

        If cmbValidity.Text.Trim.ToUpper = Constants.General.ORDER_VALIDITY_GTD.Trim.ToUpper AndAlso dtpStartTime.Value >= dtpEndTime.Value Then
            ' GTD validity fails when the start picker is not earlier than the end picker; equal
            ' times fail too.
            pstrOutput = MESSAGE_INVALID_REMOVE_DATE
            cmbValidity.Focus()
            Return False
        End If


        ' The IOC timeout must lie between 1 and 99999. The code then searches for a value that
        ' divides the quantity evenly, only to suggest it in the error message.
        If cmbValidity.Text.Trim.ToUpper = Constants.General.ORDER_VALIDITY_IOC.Trim.ToUpper Then
            If txtTimeOut.Text <= 0 Then
                pstrOutput = MESSAGE_INVALID_TIME_OUT_VALUE
                cmbValidity.Focus()
                Return False
            End If
            If txtTimeOut.Text >= 100000 Then
                pstrOutput = MESSAGE_INVALID_TIME_OUT_VALUE_MAX_LIMIT
                cmbValidity.Focus()
                Return False
            End If
            Dim lngIOCTimeoutValue As Long
            lngIOCTimeoutValue = CLng(txtTimeOut.Text)
            ' Steps is quantity divided by timeout, rounded by CLng. While that exceeds a non-zero
            ' slice quantity, the timeout is raised until it no longer does, and
            ' blnStepDestination records that this happened.
            Dim lngSteps As Long = CLng((CLng(txtQuantity.Text) / lngIOCTimeoutValue))
            If String.IsNullOrWhiteSpace(txtSliceQuantity.Text) = False AndAlso CLng(txtSliceQuantity.Text) <> 0 Then
                If lngSteps > CLng(txtSliceQuantity.Text) Then
                    blnStepDestination = True
                    While lngSteps > CLng(txtSliceQuantity.Text)
                        lngIOCTimeoutValue += 1
                        lngSteps = CLng((CLng(txtQuantity.Text) / lngIOCTimeoutValue))
                    End While
                End If
            End If
            Dim lngRemainingLotSize As Decimal
            ' The remainder is measured as a percentage of intLotSize. At 50 or more, the search
            ' moves the timeout up to the next divisor of the quantity. For quantity 1000, timeout
            ' 300 and lot 100, the remainder 100 is 100 percent, so it climbs to 500.
            lngRemainingLotSize = CLng(txtQuantity.Text) Mod lngIOCTimeoutValue
            If (lngRemainingLotSize * 100) / intLotSize >= 50 Then
                While lngRemainingLotSize <> 0
                    lngIOCTimeoutValue += 1
                    lngRemainingLotSize = CLng(txtQuantity.Text) Mod lngIOCTimeoutValue
                End While
            Else
                ' Below 50 percent the search moves down. For quantity 1000, timeout 300 and lot
                ' 500, the remainder 100 is 20 percent, so it falls to 250. If stepping down
                ' pushes the step count past the slice quantity, the timeout is raised back and
                ' the search continues upward from there.
                While lngRemainingLotSize <> 0
                    If blnStepDestChanged = False Then
                        lngIOCTimeoutValue -= 1
                        lngSteps = CLng((CLng(txtQuantity.Text) / lngIOCTimeoutValue))
                        While String.IsNullOrWhiteSpace(txtSliceQuantity.Text) = False AndAlso CLng(txtSliceQuantity.Text) <> 0 AndAlso lngSteps > CLng(txtSliceQuantity.Text)
                            blnStepDestChanged = True
                            lngIOCTimeoutValue += 1
                            lngSteps = CLng((CLng(txtQuantity.Text) / lngIOCTimeoutValue))
                        End While
                    Else
                        lngIOCTimeoutValue = lngIOCTimeoutValue + 1
                    End If
                    lngRemainingLotSize = CLng(txtQuantity.Text) Mod lngIOCTimeoutValue
                End While
            End If
            ' The error fires only when the entered timeout does not divide the quantity. The
            ' step-specific text is used when the slice limit had already forced the timeout up.
            If (CLng(txtQuantity.Text) Mod CLng(txtTimeOut.Text)) > 0 Then
                If Not blnStepDestination Then
                    pstrOutput = MESSAGE_INVALID_IOC_TIMEOUT_VALUE_QUANTITY & txtTimeOut.Text & MESSAGE_INVALID_IOC_TIMEOUT_VALUE_MAX_QUANTITY & CStr(lngIOCTimeoutValue) & MESSAGE_INVALID_IOC_TIMEOUT_VALUE_OUTPUT
                    txtTimeOut.Focus()
                    Return False
                Else
                    pstrOutput = MESSAGE_INVALID_IOC_STEP_VALUE_OUTPUT & txtSliceQuantity.Text & MESSAGE_INVALID_IOC_STEP_VALUE_QUANTITY & txtTimeOut.Text & MESSAGE_INVALID_IOC_TIMEOUT_VALUE_MAX_QUANTITY & CStr(lngIOCTimeoutValue) & MESSAGE_INVALID_IOC_TIMEOUT_VALUE_OUTPUT
                    txtTimeOut.Focus()
                    Return False
                End If
            End If
        End If
        Return True

    End Function
#End Region

#Region "---- Order Quantity Calculations -----"
    ''' <summary>
    ''' Returns a price for a slice, not a quantity. Outside depth-view pricing, and for the first
    ''' depth-view slice, it is the lookup price. Each later depth-view slice moves strPrice by
    ''' decPriceDifference: with 100.00 and a step of 0.50, a buy gets 99.50 and a sell gets 100.50.
    ''' </summary>
    Private Function GetQuantity(ByVal lngTotalCount As Long, ByVal strPrice As String) As Double
        Dim dblReturnValue As Double
        If strPriceType = Constants.General.DEPTHVIEW_BUY_SELL Then
            If lngTotalCount = 1 Then
                dblReturnValue = GetLastEnteredPrice()
            Else
                If strBuySellIndicator = Constants.General.BUY Then
                    dblReturnValue = CDec(strPrice) - decPriceDifference
                Else
                    dblReturnValue = CDec(strPrice) + decPriceDifference
                End If
            End If
        Else
            dblReturnValue = GetLastEnteredPrice()
        End If
        Return dblReturnValue
    End Function
    ''' <summary>
    ''' Returns the reference price for strPriceType from the cached DataPoint, refreshing it from
    ''' the server when the entry is absent or has no last traded time. It returns 0 when no price
    ''' type matches or no data point is available.
    ''' </summary>
    Private Function GetLastEnteredPrice() As Double

        Dim dblReturnValue As Double
        Dim strValue As String = Constants.General.BLANK
        Dim objDataPoint As DataPoint
        '-------------------------------------------------------------------------------
        '---- Not using consolidated data point
        '-------------------------------------------------------------------------------
        objDataPoint = dicDataPoints(lngToken & Constants.General.UNDERSCORE & CStr(intExchangeId) & Constants.General.UNDERSCORE & CStr(intMarketId))
        ' A fresh DataPoint is built here, so a failed request leaves every price on it at its
        ' default.
        If (objDataPoint Is Nothing OrElse objDataPoint.LastTradedTime = 0) Then
            objDataPoint = New DataPoint
            objDataPoint.Exchange = CShort(intExchangeId)
            objDataPoint.Market = CShort(intMarketId)
            objDataPoint.Token = lngToken
            Dim strResponse As String
            Dim objGetScriptData As RecordSplitter.RecordHelper
            Dim strFieldNames(6) As String
            Dim strFieldValues(6) As String
            strFieldNames(0) = Constants.General.MARKET_ID
            strFieldValues(0) = CStr(intMarketId)
            strFieldNames(1) = Constants.General.EXCHANGE_ID
            strFieldValues(1) = CStr(intExchangeId)
            strFieldNames(2) = Constants.General.TOKEN
            strFieldValues(2) = CStr(lngToken)
            ' Only market, exchange and token are filled in; the remaining array slots stay
            ' Nothing.
            strResponse = ExecuteRequest(Utilities.ApplicationPaths.GET_MW_SCRIPT_DATA_FOR_STOCKS, strFieldNames, strFieldValues, False, Nothing, False, Constants.General.BLANK)
            objGetScriptData = New RecordSplitter.RecordHelper(strResponse)
            ' Row 0, column 0 must equal SUCCESS_FLAG. Row 5 then supplies column 14 for last
            ' traded price, 22 and 37 for buy and sell price, 21 and 36 for buy and sell quantity,
            ' and 51 and 52 for last traded quantity and time, and blank fields keep their
            ' defaults.
            If objGetScriptData.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                strValue = objGetScriptData.getField(5, 14)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.LastTradedPrice = CType(strValue, Decimal)
                End If
                strValue = objGetScriptData.getField(5, 22)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.BuyPrice = CType(strValue, Decimal)
                End If
                strValue = objGetScriptData.getField(5, 37)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.SellPrice = CType(strValue, Decimal)
                End If
                strValue = objGetScriptData.getField(5, 21)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.QuantityBuy = CType(strValue, Long)
                End If
                strValue = objGetScriptData.getField(5, 36)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.QuantitySell = CType(strValue, Long)
                End If
                strValue = objGetScriptData.getField(5, 51)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.LastTradedQuantity = CType(strValue, Long)
                End If
                strValue = objGetScriptData.getField(5, 52)
                If Not String.IsNullOrWhiteSpace(strValue) Then
                    objDataPoint.LastTradedTime = CType(strValue, Long)
                End If
            End If
        End If


        ' The point is stored only when the key is absent. A refreshed point that replaced an
        ' existing entry with a zero time is used for this call but not written back.
        If Not dicDataPoints.ContainsKey(lngToken & Constants.General.UNDERSCORE & CStr(intExchangeId) & Constants.General.UNDERSCORE & CStr(intMarketId)) Then

            dicDataPoints.Add(lngToken & Constants.General.UNDERSCORE & CStr(intExchangeId) & Constants.General.UNDERSCORE & CStr(intMarketId), objDataPoint)
        End If
        '-------------------------------------------------------------------------------
        If Not objDataPoint Is Nothing Then
            ' Depth-view pricing ignores market data and uses decLimitPrice.
            If strPriceType = Constants.General.BUY_PRICE Then
                dblReturnValue = CDbl(objDataPoint.BuyPrice)
            ElseIf strPriceType = Constants.General.SELL_PRICE Then
                dblReturnValue = CDbl(objDataPoint.SellPrice)
            ElseIf strPriceType = Constants.General.BLANK_BUY_SELL Then
                dblReturnValue = CDbl(objDataPoint.LastTradedPrice)
            ElseIf strPriceType = Constants.General.DEPTHVIEW_BUY_SELL Then
                dblReturnValue = CDbl(decLimitPrice)
            ElseIf strPriceType = Constants.General.MIDPOINT Then
                ' With both sides positive, the midpoint is snapped to the nearest tick, halves
                ' going up. With a tick of 5, bid 100 and offer 116 give 108, which rounds up to
                ' 110; bid 100 and offer 104 give 102, which rounds down to 100.
                If objDataPoint.BuyPrice > 0 AndAlso objDataPoint.SellPrice > 0 Then
                    dblReturnValue = (CDbl(objDataPoint.BuyPrice) + CDbl(objDataPoint.SellPrice)) / 2
                    Dim decRemainingAmount As Decimal = CType(dblReturnValue Mod decTickSize, Decimal)
                    Dim decRemainingAmountRoundOff As Decimal = (decRemainingAmount * 100) / (decTickSize)

                    If decRemainingAmountRoundOff < 50 Then
                        dblReturnValue -= decRemainingAmount
                    Else
                        dblReturnValue -= decRemainingAmount
                        dblReturnValue += decTickSize
                    End If
                ElseIf objDataPoint.BuyPrice > 0 AndAlso objDataPoint.SellPrice < 0 Then
                    ' Reached only when the bid is positive and the offer is negative. An offer of
                    ' exactly 0 falls through to the last traded price.
                    dblReturnValue = CDbl(objDataPoint.BuyPrice)
                ElseIf objDataPoint.BuyPrice < 0 AndAlso objDataPoint.SellPrice > 0 Then
                    dblReturnValue = CDbl(objDataPoint.SellPrice)
                Else
                    dblReturnValue = CDbl(objDataPoint.LastTradedPrice)
                End If
            End If
        End If

        Return dblReturnValue
    End Function

    ''' <summary>
    ''' Sizes the next slice as a percentage of the book quantity on the order's side, rounded down
    ''' to whole lots, then capped by the remaining quantity and by lngMaxQty, and finally deducted
    ''' from lTotalQuantity.
    ''' </summary>
    Private Function GetTotalCountbasedonPercentage() As Long
        Dim lngReturnValue As Long
        Dim objDataPoint As DataPoint
        '---------------------------------------------------------------------------------
        '---- Consolidating from data point
        '---------------------------------------------------------------------------------
        objDataPoint = dicDataPoints(lngToken & Constants.General.UNDERSCORE & CStr(intExchangeId) & Constants.General.UNDERSCORE & CStr(intMarketId))
        ' A buy uses QuantityBuy and anything else uses QuantitySell; an empty side gives one lot.
        If strBuySellIndicator = Constants.General.BUY Then
            If objDataPoint.QuantityBuy = 0 Then
                lngReturnValue = intLotSize

            Else
                ' With QuantityBuy 1234 and 10 percent, CLng gives 123. A lot of 25 rounds that
                ' down to 100, and lTotalQuantity drops from 1000 to 900.
                lngReturnValue = CLng((objDataPoint.QuantityBuy * intQuantityPercentage / 100))
            End If

            ' A share smaller than one lot rounds down to 0, so a book side of 150 at 10 percent
            ' with lot 25 yields 0 and takes nothing off the remainder. A share at or above the
            ' remaining quantity takes all of it.
            If lngReturnValue < lTotalQuantity Then
                If lngReturnValue Mod intLotSize > 0 Then
                    If lTotalQuantity - (lngReturnValue - lngReturnValue Mod intLotSize) >= 0 Then
                        lngReturnValue -= lngReturnValue Mod intLotSize
                    Else
                        lngReturnValue = 0
                    End If
                End If
            Else
                lngReturnValue = lTotalQuantity
            End If
        Else
            If objDataPoint.QuantitySell = 0 Then
                lngReturnValue = intLotSize

            Else
                lngReturnValue = CLng((objDataPoint.QuantitySell * intQuantityPercentage / 100))
            End If

            If lngReturnValue < lTotalQuantity Then
                If lngReturnValue Mod intLotSize > 0 Then
                    If lTotalQuantity - (lngReturnValue - lngReturnValue Mod intLotSize) >= 0 Then
                        lngReturnValue -= lngReturnValue Mod intLotSize
                    Else
                        lngReturnValue = 0
                    End If
                End If
            Else
                lngReturnValue = lTotalQuantity
            End If
        End If

        ' The cap is applied after lot rounding, so lngMaxQty should itself be a lot multiple to
        ' keep slices whole.
        If lngMaxQty <> 0 AndAlso lngMaxQty < lngReturnValue Then
            lngReturnValue = lngMaxQty
        End If
        ' This call draws the remainder down, so calling it again sizes the next slice from what
        ' is left.
        lTotalQuantity -= lngReturnValue
        Return lngReturnValue
    End Function
#End Region

#Region "--- Modified to fix random timestamp mismatch ---"
    ''' <summary>
    ''' Whole minutes from the start picker to the end picker, negative when the end is earlier.
    ''' </summary>
    Private Function TimeDifference() As Integer
        Return DateDiff(DateInterval.Minute, dtpStartTime.Value, dtpEndTime.Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
    End Function
#End Region
    ''' <summary>
    ''' Checking the all-accounts box shows ALL_ACCOUNTS and locks the client control. Unchecking
    ''' restores the user's own back-office ID and re-enables the control.
    ''' </summary>
    Private Sub chkAccount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If DirectCast(chkAllAccount, CheckBox).Checked Then
            clEntryContol.SetTxtBackOfficeId = ALL_ACCOUNTS
            DirectCast(clEntryContol, UserControl).Enabled = False
        Else
            clEntryContol.SetTxtBackOfficeId = UserBackOfficeInfo.UserBackOfficeId

            ' If ALL_ACCOUNTS is still held, compared upper-cased, the control is blanked so that
            ' value is not carried into a single-account order.
            If clEntryContol.SubUserBackOfficeId.Trim.ToUpper = ALL_ACCOUNTS OrElse DirectCast(clEntryContol, UserControl).Text.Trim.ToUpper = ALL_ACCOUNTS Then
                clEntryContol.SetTxtBackOfficeId = Constants.General.BLANK
            End If
            DirectCast(clEntryContol, UserControl).Enabled = True

            clEntryContol.ResetControlDisplay = True
        End If

    End Sub

    ''' <summary>
    ''' Escape calls the base Hide instead of closing, so the instance and its fields stay available
    ''' for a later Show.
    ''' </summary>
    Private Sub frmOrderSlicing_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Escape Then
            MyBase.Hide()
        End If
    End Sub
End Class
