' Filters keystrokes in the price box, rearranges the price, trigger and disclosed controls when
' the order type changes, and builds and sends a derivatives buy/sell request. All three read the
' same form fields: exchange id, contract group, the broker, client and contract ids, and the
' message header pieces. Those fields must be set before a handler fires or a request is built.
' The order type handler copies a price from ocDerOrderInfo or ocCash depending on the contract
' group. Send_Buy_Sell_Request appends fields from ocDerOrderInfo in a fixed order, then sends the
' text over InformationBroadcastSocket and returns whether it was sent.
Imports System.Text
Imports Infrastructure.Interface

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Cash order whose Price fills the price and trigger boxes when m_ContractGroup is not above
    ''' MKT_EQUITY_VALUE.
    ''' </summary>
    Private ocCash As OrderEntry.CashOrderInfo
    ''' <summary>
    ''' Derivatives order that supplies nearly every field of the request, and the price for the
    ''' boxes when m_ContractGroup is above MKT_EQUITY_VALUE.
    ''' </summary>
    Private ocDerOrderInfo As OrderEntry.DerivativesOrderInfo
    ''' <summary>
    ''' Compared with the MKT_* constants. The handlers rely on numeric order here, since a value
    ''' greater than MKT_EQUITY_VALUE selects ocDerOrderInfo over ocCash.
    ''' </summary>
    Private m_ContractGroup As Integer
    Private m_ExchangeId As Integer
    ''' <summary>
    ''' Only its length is read, in the key press handler, where a length below 6 selects the branch
    ''' with the duplicate dot check.
    ''' </summary>
    Private _m_StringOperations As String
    ''' <summary>
    ''' Form-level mode, separate from ocDerOrderInfo.Mode; in the request it decides only the two
    ''' remarks fields.
    ''' </summary>
    Private m_Mode As OrderEntry.BuySellCashControl.MODES
    ''' <summary>
    ''' When set, ZALVITRO derivatives accept the same wider key set as ZALVITRO and USE currency,
    ''' which adds dash and slash.
    ''' </summary>
    Private derivativesZalvitroRemarksFlag As Boolean
    ''' <summary>
    ''' Header pieces such as this one are appended as they stand, with no padding or separator, so
    ''' their lengths carry straight into the message.
    ''' </summary>
    Private _messagecode As String
    Private _m_transaction As String
    Private m_BrokerID As String
    Private m_OrderBrokerID As String
    Private m_ClientID As String
    Private m_ContractID As String
    ''' <summary>
    ''' Send_Buy_Sell_Request overwrites this with OrderType_SLM for DGCX commodities, and the new
    ''' value stays in the field for later calls.
    ''' </summary>
    Private _OrderType As String
    Private m_PunchStatus As String
    Private _mActionCode As String
    Private m_DC As String
    Private _messageType As String
    Private _messageSubType As String

#Region " Event Handlers "

    ' *************************************************************************************************************************************************
    ' -> Summary: Event Handler For Price Text box
    '             Used To Disallow Invalid Keys In Price TextBoxes
    ' -> Parameters: Sender object , Event object
    ' -> Returns: Nothing
    ' *************************************************************************************************************************************************
    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' AndAlso binds tighter than OrElse, so this reads as (USE or ZALVITRO, and the contract group
        ' equal to MKT_CURRENCY_VALUE) OrElse (ZALVITRO derivatives with derivativesZalvitroRemarksFlag
        ' set). Add parentheses to the whole line before changing it.
        If (m_ExchangeId = Constants.General.EX_USE_VALUE OrElse m_ExchangeId = Constants.General.EX_ZALVITRO_VALUE) AndAlso m_ContractGroup = Constants.General.MKT_CURRENCY_VALUE OrElse (m_ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso m_ContractGroup = Constants.General.MKT_DERIVATIVE_VALUE AndAlso derivativesZalvitroRemarksFlag) Then

            ' A keystroke already handled elsewhere is left alone. Otherwise it is rejected first
            ' and reopened below only for allowed characters.
            If Not e.Handled Then
                e.Handled = True

                ' Digits, backspace, dot, tab, slash and dash are allowed here. IsNumeric on a
                ' single character is true only for digits.
                If (IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c) OrElse (e.KeyChar = "-"c) Then
                    e.Handled = False

                    ' A dash never enters this branch, so its duplicate test is done in the Else
                    ' part below.
                    If _m_StringOperations.Length < 6 AndAlso Not e.KeyChar = "-"c Then

                        e.Handled = False
                        If e.KeyChar = "."c Then
                            ' A second dot is refused. For example, text "12.5" plus "." is
                            ' rejected, while "125" plus "." is accepted.
                            If InStr(CType(sender, TextBox).Text, Constants.Values.stringConstantString.FullStopCharacter) > 0 Then
                                e.Handled = True
                            End If
                        End If
                        If e.KeyChar = "-"c Then
                            If InStr(CType(sender, TextBox).Text, Constants.Values.stringConstantString.DashCharacter) > 0 Then
                                e.Handled = True
                            End If
                        End If

                    Else

                        ' A dash is refused once the text holds one: "-12" plus "-" is rejected,
                        ' "12" plus "-" is accepted. In this branch a dot skips the duplicate
                        ' check used above.
                        If (e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, Constants.Values.stringConstantString.DashCharacter) > 0) Then
                            e.Handled = True
                        End If
                    End If

                End If

            End If

        Else

            If Not e.Handled Then
                e.Handled = True

                ' Outside those exchange and market cases the dash is not in the allowed set, so
                ' negative prices cannot be typed.
                If (IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab) OrElse (e.KeyChar = "/"c) Then
                    e.Handled = False

                    If e.KeyChar = "."c Then
                        If InStr(CType(sender, TextBox).Text, Constants.Values.stringConstantString.FullStopCharacter) > 0 Then
                            e.Handled = True
                        End If
                    End If

                End If

            End If

        End If

    End Sub

    ' *************************************************************************************************************************************************
    ' -> Summary: Event Handler For Order Type DropDown
    '             Used To Set Controls' Properties When Order Type Is Selected
    ' -> Parameters: Sender object , Event object
    ' -> Returns: Nothing
    ' *************************************************************************************************************************************************
    Private Sub cmbOrderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The price box is enabled first, and only the market branch for SLB disables it again.
        txtPrice.Enabled = True

        'If Selected Item Is Limit
        If cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_LIMIT.ToUpper) Then

            'Disable Trigger Price 
            txtTrig.Enabled = False
            ' The trigger is cleared and disabled first, and the exchange branches below may
            ' enable it again.
            txtTrig.Text = Constants.OrderConstants.DefaultZero

            'case ZalvitroMarket Flow
            If m_ExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse m_ExchangeId = OrderEntry.BuySellCashControl.GetExchangeId(Constants.General.EX_USE) Then

                ' True when the percent box shows no offset, meaning empty, PercentageBlank, or a
                ' number equal to zero. "0.00" gives True, "1.5" gives False, and a bare "-" also
                ' gives False because the dash is excluded before CDbl. The same test is repeated
                ' in later branches.
                If (Not ((txtPercent.Text.Trim.Length <> 0) AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.PercentageBlank)) OrElse (txtPercent.Text.Trim.Length > 0 AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.DashCharacter) AndAlso Math.Abs(CDbl(txtPercent.Text.Trim)) = 0)) Then

                    ' With no percent offset, SLB keeps the trigger disabled, while other contract
                    ' groups clear disclosed and allow a trigger.
                    If m_ContractGroup = Constants.General.MKT_SLB_VALUE Then

                        txtTrig.Enabled = False
                    Else
                        cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
                        txtTrig.Enabled = True

                    End If
                Else

                    ' With a percent offset, SLB again gets a cleared disclosed field and a
                    ' disabled trigger.
                    If m_ContractGroup = Constants.General.MKT_SLB_VALUE Then

                        cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
                        txtTrig.Enabled = False

                    Else

                        ' A price that is empty, zero, PARAMORDERDAY or PercentageBlank leaves the
                        ' trigger editable. Any real price keeps the trigger visible but disabled.
                        If ((txtPrice.Text = Constants.OrderConstants.DefaultZero OrElse txtPrice.Text = Constants.OrderConstants.PARAMORDERDAY) OrElse txtPrice.Text.Trim.Length = 0) OrElse (txtPrice.Text.Trim = Constants.Values.stringConstantString.PercentageBlank) Then

                            cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
                            txtTrig.Text = Constants.OrderConstants.DefaultZero
                            cmbDisclosed.Visible = True
                            txtTrig.Visible = True
                            txtTrig.Enabled = True
                            lblTriggerPrice.Enabled = True
                            lblTriggerPrice.Visible = True

                        Else
                            cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
                            txtTrig.Text = Constants.OrderConstants.DefaultZero
                            cmbDisclosed.Visible = True
                            cmbDisclosed.Enabled = True
                            txtTrig.Visible = True
                            txtTrig.Enabled = False
                            lblTriggerPrice.Enabled = False
                            lblTriggerPrice.Visible = True

                        End If

                    End If

                End If

            ElseIf m_ExchangeId = Constants.General.EX_DGCX_VALUE Then

                ' On DGCX a limit order takes no trigger and a zero disclosed value.
                cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
                txtTrig.Enabled = False

            End If

        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_MKT.ToUpper) Then

            txtTrig.Enabled = True
            ' Market orders carry a zero price, set before the trigger and SLB rules below.
            txtPrice.Text = Constants.OrderConstants.DefaultZero

            ' Outside ZALVITRO and USE, a currency order with no percent offset disables the trigger.
            ' In every other case the trigger is reset to zero instead.
            If m_ExchangeId <> Constants.General.EX_ZALVITRO_VALUE AndAlso m_ExchangeId <> OrderEntry.BuySellCashControl.GetExchangeId(Constants.General.EX_USE) AndAlso (m_ContractGroup = Constants.General.MKT_CURRENCY_VALUE) AndAlso (Not ((txtPercent.Text.Trim.Length <> 0) AndAlso Not ((txtPercent.Text.Trim = Constants.Values.stringConstantString.PercentageBlank))) OrElse (txtPercent.Text.Trim.Length > 0 AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.DashCharacter) AndAlso Math.Abs(CDbl(txtPercent.Text.Trim)) = 0)) Then
                cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
                txtTrig.Enabled = False

            Else
                'Set Trigger Price To Zero If Market Price Is Selected
                txtTrig.Text = Constants.OrderConstants.DefaultZero
                cmbDisclosed.Text = Constants.OrderConstants.DefaultZero

            End If

            'if SLB then make the Price txtbox as readonly
            If m_ContractGroup = Constants.General.MKT_SLB_VALUE Then
                ' SLB market orders have a fixed zero price that cannot be edited.
                txtPrice.Text = Constants.OrderConstants.DefaultZero
                txtPrice.Enabled = False
            Else
                txtPrice.Enabled = True
            End If

            If m_ContractGroup = Constants.General.MKT_CURRENCY_VALUE Then
                ' This runs after the zero above, so currency market orders end with
                ' DefaultTriggerPrice in the price box.
                txtPrice.Text = Constants.OrderConstants.DefaultTriggerPrice
            End If


        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.RETEN_IOC.ToUpper) Then
            cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
            txtTrig.Text = Constants.OrderConstants.DefaultZero
            ' These controls stay hidden until a later selection sets Visible back to True, for
            ' example OCO, SL or RL with no percent offset.
            cmbDisclosed.Visible = False
            txtTrig.Visible = False
            lblTriggerPrice.Enabled = False
            lblTriggerPrice.Visible = False


        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_STOPLOSS_CONV.ToUpper) Then

            ' Stop loss conv gets no trigger, while the non-conv branch below enables one.
            txtTrig.Enabled = False
            txtTrig.Text = Constants.OrderConstants.DefaultZero


        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper) Then

            'Enable Trigger Price 
            txtTrig.Enabled = True
            cmbDisclosed.Text = Constants.OrderConstants.DefaultZero

        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_RL.ToUpper) Then

            ' RL shows the trigger fields only when the percent box has no offset, using the same
            ' test as above.
            cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
            txtTrig.Text = Constants.OrderConstants.DefaultZero

            If Not ((txtPercent.Text.Trim.Length <> 0) AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.PercentageBlank)) OrElse (txtPercent.Text.Trim.Length > 0 AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.DashCharacter) AndAlso Math.Abs(CDbl(txtPercent.Text.Trim)) = 0) Then
                cmbDisclosed.Visible = True
                txtTrig.Visible = True
                txtTrig.Enabled = True
                lblTriggerPrice.Enabled = True
                lblTriggerPrice.Visible = True
            Else
                cmbDisclosed.Visible = False
                txtTrig.Visible = False
                txtTrig.Enabled = False
                lblTriggerPrice.Enabled = False
                lblTriggerPrice.Visible = False

            End If

        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_OCO.ToUpper) Then
            cmbDisclosed.Visible = True
            txtTrig.Enabled = True
            txtTrig.Visible = True
            lblTriggerPrice.Enabled = True
            lblTriggerPrice.Visible = True
            ' OCO is the only branch that fills disclosed with DefaultZeroOco.
            cmbDisclosed.Text = Constants.OrderConstants.DefaultZeroOco

        ElseIf cmbOrderType.Text.Trim.ToUpper = (Constants.General.ORDER_TYPE_SL.ToUpper) Then

            cmbDisclosed.Visible = True
            txtTrig.Enabled = True
            txtTrig.Visible = True
            lblTriggerPrice.Enabled = True
            lblTriggerPrice.Visible = True
            cmbDisclosed.Text = Constants.OrderConstants.DefaultZero
            ' SL starts its trigger at the current order price, taken from the derivatives or cash
            ' order depending on the contract group.
            If m_ContractGroup > Constants.General.MKT_EQUITY_VALUE Then
                txtTrig.Text = ocDerOrderInfo.Price
            Else
                txtTrig.Text = ocCash.Price
            End If

        Else
            'In All Other Cases Enable Trigger Price Control
            cmbDisclosed.Visible = True
            txtTrig.Visible = True
            txtTrig.Enabled = True
            lblTriggerPrice.Enabled = True
            lblTriggerPrice.Visible = True
        End If

        'If OrderType Not Market Then Change Value to Price
        If cmbOrderType.Text.Trim.ToUpper = ((Constants.General.ORDER_TYPE_MKT.ToUpper)) Then
        Else
            'set Price Of Orderinfo Into Price Box
            If Not ((txtPercent.Text.Trim.Length <> 0) AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.PercentageBlank)) OrElse (txtPercent.Text.Trim.Length > 0 AndAlso Not (txtPercent.Text.Trim = Constants.Values.stringConstantString.DashCharacter) AndAlso Math.Abs(CDbl(txtPercent.Text.Trim)) = 0) Then
                ' For every type except market, having no percent offset refills the price box
                ' from the order info, overwriting what the branches above set.
                If m_ContractGroup > Constants.General.MKT_EQUITY_VALUE Then
                    txtPrice.Text = ocDerOrderInfo.Price
                Else
                    txtPrice.Text = ocCash.Price
                End If
            End If
        End If

        'Manage IOC for ZALVITRO CF Order
        If (m_ContractGroup = Constants.General.MKT_CURRENCY_VALUE OrElse m_ContractGroup = Constants.General.MKT_DERIVATIVE_VALUE) AndAlso m_ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
            ' This runs last, so for ZALVITRO currency and derivatives it overrides the visibility
            ' chosen above. Disclosed text equal to DefaultZero (ignoring surrounding spaces)
            ' hides the trigger fields.
            If (cmbDisclosed.Text.ToString.Trim = Constants.OrderConstants.DefaultZero) Then
                cmbDisclosed.Visible = False
                txtTrig.Visible = False
                lblTriggerPrice.Enabled = False
                lblTriggerPrice.Visible = False
            Else
                cmbDisclosed.Visible = True
                txtTrig.Visible = True
                lblTriggerPrice.Enabled = True
                lblTriggerPrice.Visible = True

            End If
        End If

    End Sub

#End Region

    '<UserNotes>
    '    Send_Buy_Sell_Request Procedure Is Used To Send Newly Placed Buy/Sell Request To Server.
    '    The Request Is Built From The Derivatives Order Info And Sent Over The Socket.
    '</UserNotes>
    Private Function Send_Buy_Sell_Request() As Boolean

        Try

            Dim strBuySellMessage As New StringBuilder
            ' Destination, exchange, market and segment are turned into trimmed id strings. embst
            ' and emst are later compared with constants and passed to CInt.
            Dim esubtype As String = OrderEntry.BuySellCashControl.GetExchangeId(ocDerOrderInfo.Destination).Trim
            Dim embst As String = OrderEntry.BuySellCashControl.GetExchangeId(ocDerOrderInfo.Exchange).Trim
            Dim emst As String = OrderEntry.BuySellCashControl.GetMarketId(ocDerOrderInfo.Market).Trim
            Dim essg As String = OrderEntry.BuySellCashControl.GetSegmentId(ocDerOrderInfo.Segment).Trim

            ' Check For DGCX Exchange and Commodities Market if it is then set Order Type =SL_M
            If embst = Constants.General.EX_DGCX_VALUE AndAlso emst = Constants.General.MKT_COMMODITIES_VALUE Then
                ' Forcing SL_M here changes the shared field, so the order type in the header
                ' reflects it.
                _OrderType = Constants.OrderConstants.OrderType_SLM
            End If

            ' Start Appending Buy/Sell Request Every Time
            strBuySellMessage.Append(_messagecode)
            strBuySellMessage.Append(_m_transaction)
            ' Edits send the broker recorded on the order, while new orders send the current
            ' broker id.
            If ocDerOrderInfo.Mode = OrderModes.Edit Then
                strBuySellMessage.Append(m_OrderBrokerID)
            Else
                strBuySellMessage.Append(m_BrokerID)
            End If
            strBuySellMessage.Append(m_ClientID)
            ' The contract id is padded to 10 and appended again, padded the same way, after the
            ' subtype further down.
            strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(CStr(ocDerOrderInfo.ContractInfo.Id), 10))
            strBuySellMessage.Append(m_ContractID) '537
            strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(ocDerOrderInfo.InstrumentName.Trim, 10))
            strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(ocDerOrderInfo.Symbol.Trim, 20))
            strBuySellMessage.Append(_OrderType)

            Dim lng_ExpiryDate As String
            Dim lng_StrikePrice As String
            ' Both branches build the expiry the same way. They differ only in which helper
            ' converts the strike price: the SQL-based one when derivatives or currency are
            ' activated.
            If Constants.Values.Flags.DERIVATIVE_ACTIVATED OrElse Constants.Values.Flags.CURRENCY_ACTIVATED Then
                lng_ExpiryDate = OrderEntry.BuySellCashControl.GetLongExpiryDateForScript(CInt(embst), ocDerOrderInfo.ExpiryDate, emst)
                strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(lng_ExpiryDate, 10))
                lng_StrikePrice = Utilities.UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(ocDerOrderInfo.StrikePrice, CInt(emst))
            Else
                lng_ExpiryDate = OrderEntry.BuySellCashControl.GetLongExpiryDateForScript(CInt(embst), ocDerOrderInfo.ExpiryDate, emst)
                strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(lng_ExpiryDate, 10))
                lng_StrikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(ocDerOrderInfo.StrikePrice, CInt(emst))
            End If

            ' The strike is padded to 20 and the option type to 10, like the other fixed-width
            ' fields above.
            strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(lng_StrikePrice, 20))
            strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(ocDerOrderInfo.OptionType.Trim, 10))
            strBuySellMessage.Append(m_PunchStatus)
            strBuySellMessage.Append(emst)
            strBuySellMessage.Append(essg)
            strBuySellMessage.Append(_mActionCode)

            ' New orders send the destination exchange id as the source. Edits send the source
            ' stored on the order. The destination id follows in both cases.
            If ocDerOrderInfo.Mode = OrderModes.[New] Then '570
                strBuySellMessage.Append(esubtype)
            Else
                strBuySellMessage.Append(ocDerOrderInfo.Source.Trim) '570
            End If

            strBuySellMessage.Append(esubtype)  '571
            strBuySellMessage.Append(OrderEntry.BuySellCashControl.GetPaddedString(CStr(ocDerOrderInfo.ContractInfo.Id), 10))  '4192
            strBuySellMessage.Append(m_DC)
            strBuySellMessage.Append(_messageType)
            strBuySellMessage.Append(_messageSubType)

            If ocDerOrderInfo.Mode = OrderModes.Edit Then '605
                ' For edits the order id fills this field. New orders send just a separator, which
                ' leaves the field empty.
                strBuySellMessage.Append(ocDerOrderInfo.OrderId + m_stringSeparator)
            Else
                strBuySellMessage.Append(m_stringSeparator) '605
            End If

            strBuySellMessage.Append(m_NullInfo) 'Order Category

            strBuySellMessage.Append(m_NullInfo)  ' Branch Code
            strBuySellMessage.Append(m_stringSeparator)

            ' Marks the request as fresh or as a modification, based on the order's own mode.
            If ocDerOrderInfo.Mode = OrderModes.[New] Then
                strBuySellMessage.Append(m_FreshInfo)
            Else
                strBuySellMessage.Append(m_ModificationInfo)
            End If

            strBuySellMessage.Append(m_BookType)

            Dim iproclientind As Boolean
            iproclientind = ocDerOrderInfo.ProClientIndicator
            ' A new pro-client order leaves the user id empty. Every edit, and every client order,
            ' sends the order's UserId.
            If iproclientind = True AndAlso ocDerOrderInfo.Mode = OrderModes.[New] Then
                strBuySellMessage.Append(m_NullInfo)
            Else
                strBuySellMessage.Append(ocDerOrderInfo.UserId + m_stringSeparator)
            End If

            ' MCX and DGCX send the participant code. ZALVITRO and every other exchange send an empty
            ' field.
            If embst = Constants.General.EX_MCX_VALUE OrElse embst = Constants.General.EX_DGCX_VALUE Then
                strBuySellMessage.Append(ocDerOrderInfo.ParticipantCode + m_stringSeparator)
            ElseIf embst = Constants.General.EX_ZALVITRO_VALUE Then
                strBuySellMessage.Append(m_stringSeparator)
            Else
                strBuySellMessage.Append(m_stringSeparator)
            End If
            strBuySellMessage.Append(m_specialFlag)

            ' For a modification the previous order number is sent, otherwise the field is left empty.
            If ocDerOrderInfo.Mode = OrderModes.[New] Then ' Order No
                strBuySellMessage.Append(m_NullInfo)
            Else
                strBuySellMessage.Append(ocDerOrderInfo.OrderNumber + m_stringSeparator)
            End If

            strBuySellMessage.Append(ocDerOrderInfo.OrderType + m_stringSeparator)

            ' CASE: TRANSACTION TYPE
            If ocDerOrderInfo.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                ' BuySellIndicator is compared with BUY ignoring case. Any other text, including
                ' an empty string, is sent as SELL_VALUE.
                strBuySellMessage.Append(Constants.General.BUY_VALUE + m_stringSeparator)
            Else
                strBuySellMessage.Append(Constants.General.SELL_VALUE + m_stringSeparator)
            End If

            strBuySellMessage.Append(ocDerOrderInfo.Volume + m_stringSeparator)
            strBuySellMessage.Append(ocDerOrderInfo.VolumeRemaining + m_stringSeparator)
            ' Disclosed volume ends with the ThreeThousandFiftyTwo constant instead of the
            ' separator. The same constant appears again as its own field and before the trader
            ' id.
            strBuySellMessage.Append(ocDerOrderInfo.DisclosedVolume + Constants.Values.stringConstantString.ThreeThousandFiftyTwo) ' disclosedvolumeremain


            strBuySellMessage.Append(m_NullInfo) ' cur order value

            strBuySellMessage.Append(ocDerOrderInfo.Price + m_stringSeparator)

            ' An empty trigger price sends an empty field rather than a bare separator.
            If ocDerOrderInfo.TriggerPrice.Length = 0 Then
                strBuySellMessage.Append(m_NullInfo)
            Else
                strBuySellMessage.Append(ocDerOrderInfo.TriggerPrice + m_stringSeparator)
            End If ' trigger

            strBuySellMessage.Append(m_NullInfo) ' Good Till Date
            strBuySellMessage.Append(m_BookType)

            ' user remarks
            If m_Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                strBuySellMessage.Append(ocDerOrderInfo.OrderRemarks + m_stringSeparator)
            Else
                strBuySellMessage.Append(m_NullInfo)
            End If


            strBuySellMessage.Append(m_NullInfo)

            If ocDerOrderInfo.ProClientIndicator Then '40 boc
                ' Pro-client orders send the default back office id in place of the order's
                ' BackOfficeId.
                strBuySellMessage.Append(m_DefaultBOID) ' 40
            Else
                strBuySellMessage.Append(ocDerOrderInfo.BackOfficeId)
            End If

            strBuySellMessage.Append(Constants.Values.stringConstantString.ThreeThousandFiftyTwo)  ' participant type
            If embst = Constants.General.EX_ZALVITRO_VALUE AndAlso (emst = Constants.General.MKT_DERIVATIVE_VALUE OrElse emst = Constants.General.MKT_CURRENCY_VALUE) AndAlso ocDerOrderInfo.OrderType = Constants.General.ORDER_TYPE_MKT_VALUE Then '98 Capital Protection
                ' Order of precedence: the contract's default protection, if enabled, numeric and
                ' above zero; then the global ZALVITRO value, if above zero; otherwise zero. This
                ' applies only to ZALVITRO derivative or currency market orders.
                If ocDerOrderInfo.ContractInfo.IsDefaultOrdSettings AndAlso IsNumeric(ocDerOrderInfo.ContractInfo.defaultProtPer) AndAlso CDbl(ocDerOrderInfo.ContractInfo.defaultProtPer) > 0 Then
                    ' The percentage is scaled by 100000000 and appended with the default Double
                    ' text and no separator. For example, defaultProtPer "2.5" becomes 250000000.
                    strBuySellMessage.Append(CDbl(ocDerOrderInfo.ContractInfo.defaultProtPer) * 100000000.0) ' 98
                ElseIf (Constants.General.ZALVITRO_CF_CapProtection_FOR_ORDER > 0) Then
                    ' The global setting uses the same scaling, so a value of 0.5 sends 50000000.
                    strBuySellMessage.Append(Constants.General.ZALVITRO_CF_CapProtection_FOR_ORDER * 100000000.0) ' 98
                Else
                    strBuySellMessage.Append(Constants.OrderConstants.DefaultZero) ' 98
                End If
            Else
                strBuySellMessage.Append(Constants.OrderConstants.DefaultZero) ' 98
            End If


            strBuySellMessage.Append(m_NullInfo)  ' 159 exchange remarks
            strBuySellMessage.Append(m_NullInfo)  ' 183

            strBuySellMessage.Append(m_SettlorCode + m_stringSeparator)  ' 229

            ' Settlor follows the same pattern as the order number: empty for new orders, the
            ' stored value with a separator otherwise.
            If ocDerOrderInfo.Mode = OrderModes.[New] Then ' settlor
                strBuySellMessage.Append(m_NullInfo)
            Else
                strBuySellMessage.Append(ocDerOrderInfo.Settlor + m_stringSeparator)
            End If

            If ocDerOrderInfo.ProClientIndicator Then   ' traderid 244
                ' Pro-client orders send the default account id in this position. Client orders
                ' send m_specialFlag.
                strBuySellMessage.Append(m_DefaultAccID)
            Else
                strBuySellMessage.Append(m_specialFlag)
            End If

            strBuySellMessage.Append(m_NullInfo)     '428
            ' Only ZALVITRO sends an account type derived from the client type. Other exchanges send an
            ' empty field.
            If embst = Constants.General.EX_ZALVITRO_VALUE Then
                If ocDerOrderInfo.ClientType = Constants.General.INSTITUTION Then ' DSP account type
                    ' Institution, SPLCLI and all other client types each map to a different fixed
                    ' string constant.
                    strBuySellMessage.Append(Constants.Values.stringConstantString.TwoHundredThirtyNine)
                ElseIf ocDerOrderInfo.ClientType = Constants.General.SPLCLI Then
                    strBuySellMessage.Append(Constants.Values.stringConstantString.OneHundredEightyFive)
                Else
                    strBuySellMessage.Append(Constants.Values.stringConstantString.OneHundredEightySeven)
                End If
            Else
                strBuySellMessage.Append(m_stringSeparator)
            End If

            strBuySellMessage.Append(Constants.Values.stringConstantString.ThreeThousandThree)     ' pin number  303
            strBuySellMessage.Append(ocDerOrderInfo.AdminUsId + m_stringSeparator)

            ' The form being in Edit mode sends empty user remarks. Otherwise the remarks are
            ' followed by the FourHundredThirtyNine constant.
            If m_Mode = OrderEntry.BuySellCashControl.MODES.Edit Then
                strBuySellMessage.Append(m_stringSeparator)
            Else
                strBuySellMessage.Append(ocDerOrderInfo.UserRemarks + Constants.Values.stringConstantString.FourHundredThirtyNine)
            End If
            Dim stIOCValue As String
            If embst = Constants.General.EX_ZALVITRO_VALUE Then
                ' On ZALVITRO this field is a fixed constant that depends on whether the market is
                ' SLB.
                If (emst = Constants.General.MKT_SLB_VALUE) Then
                    strBuySellMessage.Append(Constants.Values.stringConstantString.TwoHundredAndSixtyTwo)
                Else
                    strBuySellMessage.Append(Constants.Values.stringConstantString.ThreeThousandSixtyNine)
                End If
            Else
                ' Outside ZALVITRO, the logged-in user id is sent as the trader id.
                Dim stNewtraderid As String = String.Empty
                stNewtraderid = CStr(gobjUtilityLoginDetails.UserId)
                strBuySellMessage.Append(Constants.Values.stringConstantString.ThreeThousandFiftyTwo + stNewtraderid + Constants.Values.stringConstantString.FiveHundredFortyTwo)
            End If
            ' CStr on DateTime.Now uses the current culture's date format, so the text of this
            ' field varies with regional settings.
            strBuySellMessage.Append(CStr(gobjUtilityLoginDetails.UserId) + m_stringSeparator + CStr(System.DateTime.Now) + Constants.Values.stringConstantString.TwoHundredEightyFour)

            ' OrderType is sent a second time here, followed by an empty field.
            strBuySellMessage.Append(ocDerOrderInfo.OrderType + m_stringSeparator)
            strBuySellMessage.Append(m_stringSeparator)


            If cknRul.Checked Then
                ' The cknRul checkbox sets OrderKindFlagYes or OrderKindFlagNo.
                strBuySellMessage.Append(Constants.OrderConstants.OrderKindFlagYes)
            Else
                strBuySellMessage.Append(Constants.OrderConstants.OrderKindFlagNo)
            End If
            strBuySellMessage.Append(m_stringSeparator)

            If ocDerOrderInfo.Mode = OrderModes.Edit Then
                ' Only edits carry the order's RowState.
                strBuySellMessage.Append(ocDerOrderInfo.RowState + m_stringSeparator)
            Else
                strBuySellMessage.Append(m_NullInfo)
            End If

            ' The validity defaults to day. For ZALVITRO outside the currency market, the
            ' ImmediateOrCancel flag decides. Elsewhere, GoodTillCancel equal to PARAMORDERIOC
            ' selects the IOC request. DGCX then inverts this: PARAMORDERIOC sends day and
            ' anything else sends the IOC request.
            stIOCValue = Constants.OrderConstants.PARAMORDERDAY
            ' Send Commodities IOC/Delay ON Request
            If embst = Constants.General.EX_ZALVITRO_VALUE AndAlso Not emst = Constants.General.MKT_CURRENCY_VALUE Then
                If ocDerOrderInfo.ImmediateOrCancel Then
                    stIOCValue = Constants.OrderConstants.PARAMORDERIOCREQ
                Else
                    stIOCValue = Constants.OrderConstants.PARAMORDERDAY
                End If

            Else
                ' For example, an MCX order whose GoodTillCancel, trimmed and upper-cased, equals
                ' PARAMORDERIOC gets PARAMORDERIOCREQ. The same DGCX order is flipped back to
                ' PARAMORDERDAY below. ZALVITRO currency orders also use this branch.
                If ocDerOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                    stIOCValue = Constants.OrderConstants.PARAMORDERIOCREQ
                End If
                If embst = Constants.General.EX_DGCX_VALUE Then
                    If ocDerOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                        stIOCValue = Constants.OrderConstants.PARAMORDERDAY
                    Else
                        stIOCValue = Constants.OrderConstants.PARAMORDERIOCREQ
                    End If

                End If

            End If
            strBuySellMessage.Append(stIOCValue + m_stringSeparator)
            strBuySellMessage.Append(m_stringSeparator) '698 
            strBuySellMessage.Append(Constants.OrderConstants.OrderKindFlagNo)
            ' GoodTillCancel is sent untrimmed here, after a fixed flag. The last price and the
            ' login key close the message, and the key has no separator after it.
            strBuySellMessage.Append(ocDerOrderInfo.GoodTillCancel + m_stringSeparator) '699
            strBuySellMessage.Append(ocDerOrderInfo.LTP + m_stringSeparator)
            strBuySellMessage.Append(gobjUtilityConnParameters.LoginKeyValue)

            ' Called before the connection check, so it runs even when nothing is sent.
            SetRetainClient()
            'Send Request To Socket
            If Not InformationBroadcastSocket Is Nothing AndAlso m_SocketStatus AndAlso InformationBroadcastSocket.ConnectedToServer Then
                InformationBroadcastSocket.send(strBuySellMessage.ToString(), True)
                Infrastructure.Logger.WriteLog(Constants.OrderConstants.DerivativeVerbos + System.DateTime.Now.ToString(Constants.Exceptional.dateTimeFormat))
                strBuySellMessage.Length = 0

                Return True
            End If
            Return False
        Catch ex As Exception
            ' Any exception while building or sending, such as CInt on a non-numeric id or Trim on
            ' a Nothing field, ends here. Nothing is sent and the exception is logged; the caller
            ' only sees False.
            Infrastructure.Logger.WriteLog(ex.ToString())
            Return False
        End Try


    End Function

End Class
