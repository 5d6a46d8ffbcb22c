' Builds and sends the cash order message for the fast order-entry panel, and shows brokerage and
' margin details for the order being entered. OrderConfirmationMessageCash reads m_CashOrderInfo
' together with the form's string fields and concatenates one long positional string. It sends
' that string over ClientSocket only when a client connection is up. The GetNames/GetValues pairs
' fill two arrays of 20 slots each, where a name and its value share an index. ShowBrokerage
' passes either the cash pair or the contract pair to ShowMagicInstantly, then shows the result in
' a reused or new brokerage window. It also disables ButtonControl for three seconds through a
' timer that ReEnableButton tears down.
Option Explicit On
Option Strict Off

Imports CommonDialog.MyMessage
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports OrderEntry

Partial Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' The cash order being sent. OrderConfirmationMessageCash and GetValuesCashForBroker both read
    ''' it, so it must be set before either one is called.
    ''' </summary>
    Private m_CashOrderInfo As CashOrderInfo
    Private m_DerivativesOrderInfo As DerivativesOrderInfo
    Private m_lngInstrumentType As Integer
    ''' <summary>
    ''' Compared directly against exchange constants. OrderConfirmationMessageCash also derives
    ''' ex_cur from m_CashOrderInfo.Exchange, so some checks there follow this field and others
    ''' follow the order itself.
    ''' </summary>
    Private m_lngExchange As Integer
    ''' <summary>
    ''' Separate from m_CashOrderInfo.Mode. In the cash message, the remarks slot and the reason
    ''' slot check this field, while the other Add/Edit choices check the order's own Mode.
    ''' </summary>
    Private m_eMode As BuySellCashControl.MODES
    Private m_strLoginId As String
    Private m_strRequestCode As String
    Private m_strNumber As String
    Private m_strOrderNumber As String
    Private m_strOriginalQty As String
    Private m_strSeparator As String
    Private m_strAccountInfo As String
    Private m_strAccountNo As String
    Private m_strExchSegType As String
    Private m_strTxnCode As String
    ''' <summary>
    ''' Holds a timer only while the brokerage button is disabled. ShowBrokerage creates it, and
    ''' ReEnableButton stops it, disposes it and sets it back to Nothing.
    ''' </summary>
    Private m_BrokerageTimer As Timer

    ''' <summary>
    ''' The message is positional: each slot is appended in a fixed order, and most slots end with
    ''' fn.Delimiter, so an empty slot is just the delimiter. Adding, removing or reordering an
    ''' Append shifts every field the receiver reads after it. Returns True only when the string was
    ''' actually handed to the socket.
    ''' </summary>
    Private Function OrderConfirmationMessageCash() As Boolean
        Try
            Dim builder As System.Text.StringBuilder = New System.Text.StringBuilder()

            ' ex_udt comes from the order's Destination and ex_cur from its Exchange. ex_udt is
            ' appended further down, and ex_cur drives the exchange-specific branches.
            Dim ex_udt As String = ExchangeMaster.GetExchangeId(m_CashOrderInfo.Destination).Trim()
            Dim ex_cur As String = ExchangeMaster.GetExchangeId(m_CashOrderInfo.Exchange).Trim()
            Dim mkt_cur As String = ExchangeMaster.GetMarketId(m_CashOrderInfo.Market).Trim()

            Dim strSegment_cur As String = m_CashOrderInfo.SegmentValue
            ' For DGCX commodities orders, the shared m_strAccountInfo field is overwritten as a
            ' side effect of building the message.
            If ex_cur = EX_DGCX_VALUE AndAlso mkt_cur = MKT_COMMODITIES_VALUE Then
                m_strAccountInfo = fn.GetIntAppBankDetType
            End If

            builder.Append(m_strLoginId)
            builder.Append(m_strRequestCode)
            ' An edited order carries its existing order number, while a new order carries
            ' m_strNumber.
            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                builder.Append(m_strOrderNumber)
            Else
                builder.Append(m_strNumber)
            End If

            builder.Append(m_strOriginalQty)
            builder.Append(strfill(m_CashOrderInfo.SecurityInfo.Id, 10))
            builder.Append(m_strSeparator)
            builder.Append(strfill(m_CashOrderInfo.SecurityInfo.Name.Trim(), 10))
            builder.Append(strfill(m_CashOrderInfo.Symbol.Trim(), 20))
            builder.Append(m_CashOrderInfo.Series)
            Dim BankType As String
            Dim SourceType As String
            If IsAllowedCO OrElse IsAllowedBO Then
                BankType = fn.DefaultValue
                builder.Append(strfill(BankType, 10))
                SourceType = fn.DefaultValue
            Else
                BankType = fn.DefaultValue
                builder.Append(strfill(BankType, 10))
                SourceType = fn.DefaultValue
            End If
            builder.Append(strfill(SourceType, 20))

            builder.Append(strfill(fn.DefaultValue, 10))
            builder.Append(m_strMarketType)
            builder.Append(mkt_cur)

            builder.Append(strSegment_cur)

            builder.Append(m_strAccountNo)

            ' A new order sends the destination exchange id in this slot, while an edit resends
            ' the order's recorded Source.
            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                builder.Append(ex_udt)
            Else
                builder.Append(m_CashOrderInfo.Source.Trim())
            End If
            builder.Append(ex_udt)
            ' ZALVITRO puts the market status code before the token, other exchanges the token first.
            ' GetValuesCashForBroker uses the same swap, so change both together.
            If ex_cur = EX_ZALVITRO_VALUE Then
                builder.Append(strfill(fn.GetMarketStatusSecCode, 10))
                builder.Append(strfill(m_CashOrderInfo.SecurityInfo.Token, 10))
            Else
                builder.Append(strfill(m_CashOrderInfo.SecurityInfo.Token, 10))
                builder.Append(strfill(fn.GetMarketStatusSecCode, 10))
            End If
            builder.Append(m_strExchSegType)
            builder.Append(m_strTxnCode)
            ' On Edit the existing OrderId fills this slot. On Add the slot is left empty, which
            ' is just the delimiter.
            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                builder.Append(m_CashOrderInfo.OrderId + fn.Delimiter)
            Else
                builder.Append(fn.Delimiter)
            End If

            builder.Append(fn.BranchCode)
            builder.Append(fn.BranchCode)
            builder.Append(fn.Delimiter)
            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                builder.Append(fn.TradingId)
            Else
                builder.Append(fn.ModifyTradingId)
            End If

            builder.Append(fn.CPCode)
            builder.Append(m_CashOrderInfo.UserId + fn.Delimiter)
            builder.Append(fn.Delimiter)

            builder.Append(fn.ClientCode)
            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                builder.Append(fn.BranchCode)
            Else
                builder.Append(m_CashOrderInfo.OrderNumber + fn.Delimiter)
            End If
            builder.Append(m_CashOrderInfo.OrderType + fn.Delimiter)
            ' The buy check ignores case. Any other indicator, including blank, is sent as
            ' SELL_VALUE.
            If m_CashOrderInfo.BuySellIndicator.ToUpper = BUY.ToUpper Then
                builder.Append(BUY_VALUE + fn.Delimiter)
            Else
                builder.Append(SELL_VALUE + fn.Delimiter)
            End If
            builder.Append(m_CashOrderInfo.Volume + fn.Delimiter)
            builder.Append(m_CashOrderInfo.VolumeRemaining + fn.Delimiter)
            builder.Append(m_CashOrderInfo.DisclosedVolume + fn.SubDelimiter)
            builder.Append(fn.EmptyField)
            builder.Append(m_CashOrderInfo.Price + fn.Delimiter)

            ' An empty trigger price puts fn.BranchCode in this position instead of a trigger
            ' value.
            If m_CashOrderInfo.TriggerPrice.Length = 0 Then
                builder.Append(fn.BranchCode)
            Else
                builder.Append(m_CashOrderInfo.TriggerPrice + fn.Delimiter)
            End If
            builder.Append(fn.BranchCode)
            builder.Append(fn.CPCode)

            If m_eMode = BuySellCashControl.MODES.Edit Then
                builder.Append(m_CashOrderInfo.OrderRemarks + fn.Delimiter)
            Else
                builder.Append(fn.BranchCode)
            End If
            builder.Append(fn.EmptyField)

            ' Pro orders send fn.ProClientCode, and client orders send the order's BackOfficeId.
            If m_CashOrderInfo.ProClientIndicator Then
                builder.Append(fn.ProClientCode)
            Else
                builder.Append(m_CashOrderInfo.BackOfficeId)
            End If
            builder.Append(fn.SubDelimiter)

            ' The protection value is sent only for ZALVITRO equity orders of type RL whose price is
            ' blank or zero. Otherwise the default placeholder goes out. OrElse keeps CDec from
            ' seeing a blank price, but a non-blank non-numeric price throws and the whole message
            ' is abandoned.
            If m_lngExchange = EX_ZALVITRO_VALUE AndAlso m_lngInstrumentType = MKT_EQUITY_VALUE AndAlso (m_CashOrderInfo.Price.Trim().Length() = 0 OrElse CDec(m_CashOrderInfo.Price) = 0) AndAlso m_CashOrderInfo.OrderType = ORDER_TYPE_RL_VALUE Then
                ' Priority is the trigger price first, then the security's default protection
                ' percentage when default settings apply and the value is numeric and above zero,
                ' then SINGLEORDPROTVALUE, and finally the placeholder. Each value is multiplied
                ' by 100000000; for example, a trigger of "1.5" is sent as 150000000. A
                ' non-numeric trigger makes CDbl throw, and the method returns False.
                If Not String.IsNullOrWhiteSpace(m_CashOrderInfo.TriggerPrice) Then
                    builder.Append(CDbl(m_CashOrderInfo.TriggerPrice) * 100000000)
                ElseIf m_CashOrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(m_CashOrderInfo.SecurityInfo.defaultProtPer) AndAlso CDbl(m_CashOrderInfo.SecurityInfo.defaultProtPer) > 0 Then
                    builder.Append(CDbl(m_CashOrderInfo.SecurityInfo.defaultProtPer) * 100000000)
                ElseIf SINGLEORDPROTVALUE > 0 Then
                    builder.Append(SINGLEORDPROTVALUE * 100000000)
                Else
                    builder.Append(fn.DefaultValue)
                End If
            Else
                builder.Append(fn.DefaultValue)
            End If

            builder.Append(fn.OrderRefNo)
            builder.Append(fn.RefSeparator)
            ' NSE gets fn.BranchCode here, and every other exchange gets EOTODY_VALUE followed by
            ' a delimiter.
            If m_lngExchange = EX_NSE_VALUE Then
                builder.Append(fn.BranchCode)
            Else
                builder.Append(EOTODY_VALUE + fn.Delimiter)
            End If

            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Add Then
                builder.Append(fn.BranchCode)
            Else
                builder.Append(fn.Delimiter)
            End If

            ' Pro orders identify with fn.ClientProID, and client orders with fn.ClientCode.
            If m_CashOrderInfo.ProClientIndicator Then
                builder.Append(fn.ClientProID)
            Else
                builder.Append(fn.ClientCode)
            End If
            builder.Append(fn.BranchCode)
            ' Only ZALVITRO carries a client category: institutional, special client or retail.
            If ex_cur = EX_ZALVITRO_VALUE Then
                If m_CashOrderInfo.InstitutionalClient = INSTITUTION Then
                    builder.Append(fn.Institutional)
                ElseIf m_CashOrderInfo.InstitutionalClient = SPLCLI Then
                    builder.Append(fn.SpecialClient)
                Else
                    builder.Append(fn.Retail)
                End If
            Else
                builder.Append(fn.Delimiter)
            End If
            builder.Append(fn.DpBranchCode)
            builder.Append(m_CashOrderInfo.AdminUsId + fn.Delimiter)
            ' Edits leave the reason slot empty, and other modes send Reason followed by
            ' fn.MDSRemarks.
            If m_eMode = BuySellCashControl.MODES.Edit Then
                builder.Append(fn.Delimiter)
            Else
                builder.Append(m_CashOrderInfo.Reason + fn.MDSRemarks)
            End If
            ' ZALVITRO sends counterparty details, while other exchanges send the actual approver
            ' id wrapped in sub-delimiter and approver details.
            If ex_cur = EX_ZALVITRO_VALUE Then
                builder.Append(fn.CounterPartyDetails)
            Else
                builder.Append(fn.SubDelimiter + m_CashOrderInfo.ActualApproverId + fn.ApproverDetails)
            End If

            ' Date.Now is concatenated using the current culture's default date format, so the
            ' text of this slot depends on machine settings.
            builder.Append(LoginUser.UserId & fn.Delimiter & Date.Now & fn.Setl_description)
            builder.Append(m_CashOrderInfo.OrderType + fn.Delimiter)
            builder.Append(fn.Delimiter)
            ' The pro/pro-plus flag comes from the rdgBuy_Proff radio button on the form, not from
            ' m_CashOrderInfo.
            If rdgBuy_Proff.Checked = True Then
                builder.Append(fn.ProPlus)
            Else
                builder.Append(fn.ProOnly)
            End If
            builder.Append(fn.Delimiter)

            If m_CashOrderInfo.Mode = BuySellCashControl.MODES.Edit Then
                builder.Append(m_CashOrderInfo.RowState + fn.Delimiter)
            Else
                builder.Append(fn.Delimiter)
            End If
            ' Time in force defaults to GoodTillDay, and the IOC order type maps to
            ' ImmediateOrCancel. DGCX reverses that mapping. ZALVITRO outside the currency market
            ' ignores the order type and uses only the ImmediateOrCancel flag.
            Dim StrInventoryOrderType As String = fn.GoodTillDay
            If m_CashOrderInfo.OrderType.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                StrInventoryOrderType = fn.ImmediateOrCancel
            End If
            ' Worked case: an IOC order on DGCX is first set to ImmediateOrCancel above and then
            ' overwritten here to GoodTillDay, while any other DGCX order type ends as
            ' ImmediateOrCancel. The order type is compared after Trim and ToUpper.
            If ex_cur = EX_DGCX_VALUE Then
                If m_CashOrderInfo.OrderType.Trim.ToUpper = OrderConstants.PARAMORDERIOC Then
                    StrInventoryOrderType = fn.GoodTillDay
                Else
                    StrInventoryOrderType = fn.ImmediateOrCancel
                End If
            ElseIf ex_cur = EX_ZALVITRO_VALUE AndAlso mkt_cur <> MKT_CURRENCY_VALUE Then
                If (m_CashOrderInfo.ImmediateOrCancel) Then
                    StrInventoryOrderType = fn.ImmediateOrCancel
                Else
                    StrInventoryOrderType = fn.GoodTillDay
                End If
            End If

            builder.Append(StrInventoryOrderType + fn.Delimiter)
            builder.Append(fn.Delimiter)
            builder.Append(fn.ProOnly)
            builder.Append(fn.BranchCode)
            builder.Append(m_CashOrderInfo.LTP + fn.Delimiter)
            builder.Append(LoginUser.LoginKeyValue)
            ' SetRetainClient runs before the connection check, so it happens even when the
            ' message is not sent.
            SetRetainClient()

            ' All three conditions must hold. If any one fails, the method returns False without
            ' sending and without logging.
            If ClientSocket IsNot Nothing AndAlso connectingAsClient AndAlso ClientSocket.ConnectedToServer Then
                ClientSocket.send(builder.ToString, True)
                Logger.WriteLog(fn.orderSend + DateTime.Now.ToString(fn.dateFormat))
                builder.Length = 0
                Return True
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog("OrderConfirmationMessageCash: " + ex.Message.ToString())
            Return False
        End Try
    End Function
    Private Function Get_Orderflag_For_Exch_Seg_Match() As String
        Dim OrderRetentionStatus As String
        Dim GoodTillCancel As String
        If ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) <> EX_NSE_VALUE Then
            OrderRetentionStatus = m_DerivativesOrderInfo.OrderRetentionStatus
            GoodTillCancel = m_DerivativesOrderInfo.GoodTillCancel
        End If
        If ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_NCDEX_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_NMCE_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_MCX_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_DGCX_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_ZALVITRO_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = ExchangeMaster.GetExchangeId(EX_USE) Then
            OrderRetentionStatus = 0
            GoodTillCancel = 0
            If m_DerivativesOrderInfo.GoodTillCancel.Trim = fn.DefaultValue Then
            ElseIf m_DerivativesOrderInfo.GoodTillCancel.Trim.ToUpper = GOOD_TILL_DAYS.ToUpper Then
                OrderRetentionStatus = m_DerivativesOrderInfo.GoodTillDate.Trim
                GoodTillCancel = 0
            ElseIf m_DerivativesOrderInfo.GoodTillCancel.Trim.ToUpper = GOOD_TILL_DATE.ToUpper Then
                OrderRetentionStatus = m_DerivativesOrderInfo.GoodTillDate.Trim
                GoodTillCancel = 0
            ElseIf m_DerivativesOrderInfo.GoodTillCancel.Trim.ToUpper = GOOD_TILL_CANCEL.ToUpper Then
                If ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_NMCE_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_MCX_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_DGCX_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = EX_ZALVITRO_VALUE OrElse ExchangeMaster.GetExchangeId(m_DerivativesOrderInfo.Exchange) = ExchangeMaster.GetExchangeId(EX_USE) Then
                    OrderRetentionStatus = -1
                    GoodTillCancel = fn.ImmediateOrCancel
                Else
                    GoodTillCancel = 0
                    GoodTillCancel = fn.ImmediateOrCancel
                End If

            ElseIf m_DerivativesOrderInfo.GoodTillCancel.Trim.ToUpper = GOOD_FOR_A_DAY.ToUpper Then
                OrderRetentionStatus = m_DerivativesOrderInfo.GoodTillDate.Trim
                GoodTillCancel = fn.GoodTillDay
            ElseIf m_DerivativesOrderInfo.GoodTillCancel.Trim.ToUpper = EOSESS.ToUpper Then
                OrderRetentionStatus = fn.ImmediateOrCancel
                GoodTillCancel = fn.GoodTillDay
            End If
        End If


        Return fn.DefaultValue
    End Function
    Private Function Get_TransactionCode_For_Exch_Seg_Match() As String
        Return Nothing
    End Function
    Public Function GetNamesCashForBroker() As String()
        ' The bound 19 gives 20 slots, 0 to 19. Only 0 to 16 are filled, and the rest stay
        ' Nothing. Each index must hold the name for the value at the same index in
        ' GetValuesCashForBroker.
        Dim names(19) As String

        ' If anything throws, the error is logged and the array is returned as filled so far.
        Try
            names(0) = Brokers.f_UsLoginId
            names(1) = Brokers.f_AdminUsId
            names(2) = OrderBean.f_Token
            names(3) = OrderBean.f_NseToken
            names(4) = OrderBean.f_ZalvitroToken
            names(5) = Brokers.f_Broker
            names(6) = Brokers.f_Exchange
            names(7) = Brokers.f_Market
            names(8) = Brokers.f_Series
            names(9) = Brokers.f_Symbol
            names(10) = Brokers.f_Segment
            names(11) = Brokers.f_InstrumentType
            names(12) = Brokers.f_Product
            names(13) = Brokers.f_BuySellIndicator
            names(14) = Brokers.f_Volume
            names(15) = Brokers.f_Price
            names(16) = fn.RealTransaction

        Catch ex As Exception
            Logger.WriteLog(fn.ExceptionWhileGetNamesCashForBroker + ex.Message.ToString())
        End Try

        Return names
    End Function

    ''' <summary>
    ''' Values line up by index with GetNamesCashForBroker. Slots 5, 10, 11 and 17 to 19 are not
    ''' assigned here, so they stay Nothing.
    ''' </summary>
    Public Function GetValuesCashForBroker() As String()
        Dim values(19) As String

        Try
            values(0) = m_CashOrderInfo.UserId
            values(1) = m_CashOrderInfo.AdminUsId

            values(2) = m_CashOrderInfo.SecurityInfo.Id

            ' Uses the same ZALVITRO swap of token and market status code as the cash message, so
            ' slots 3 and 4 hold the same pair in both places.
            If m_lngExchange = EX_ZALVITRO_VALUE Then
                values(3) = fn.GetMarketStatusSecCode
                values(4) = m_CashOrderInfo.SecurityInfo.Token
            Else
                values(3) = m_CashOrderInfo.SecurityInfo.Token
                values(4) = fn.GetMarketStatusSecCode
            End If
            ' Integer fields are stored into the String array through Option Strict Off implicit
            ' conversion.
            values(6) = m_lngExchange
            values(7) = m_lngInstrumentType
            ' The product slot is 2 for delivery orders and 1 otherwise.
            If m_CashOrderInfo.Delivery Then
                values(12) = 2
            Else
                values(12) = 1
            End If

            values(9) = m_CashOrderInfo.Symbol
            values(8) = m_CashOrderInfo.Series
            ' BUY is matched ignoring case, but SELL must match exactly. Any other indicator
            ' leaves slot 13 as Nothing, unlike the cash message, which treats anything that is
            ' not BUY as a sell.
            If m_CashOrderInfo.BuySellIndicator.ToUpper = BUY.ToUpper Then
                values(13) = BUY_VALUE
            ElseIf m_CashOrderInfo.BuySellIndicator = SELL Then
                values(13) = SELL_VALUE
            End If

            values(14) = m_CashOrderInfo.Volume
            values(15) = m_CashOrderInfo.Price

            ' Pairs with fn.RealTransaction in the names array.
            values(16) = 1
        Catch ex As Exception
            Logger.WriteLog(fn.ExcepWhileGetValuesCashForBroker + ex.Message.ToString())
        End Try

        Return values
    End Function

    ''' <summary>
    ''' Slot 4, the ZALVITRO token, is left empty for contracts, matching GetValuesContractForBroker.
    ''' </summary>
    Public Function GetNamesContractForBroker() As String()
        Dim names(19) As String

        Try
            names(0) = Brokers.f_UsLoginId
            names(1) = Brokers.f_AdminUsId
            names(2) = OrderBean.f_Token ' contractcode
            ' Slot 3 receives ContractInfo.Token in GetValuesContractForBroker.
            names(3) = OrderBean.f_NseToken
            names(5) = Brokers.f_Broker
            names(6) = Brokers.f_Exchange
            names(7) = Brokers.f_Market
            names(8) = Brokers.f_Series
            names(9) = Brokers.f_Symbol
            names(10) = Brokers.f_Segment
            names(11) = Brokers.f_InstrumentType
            names(12) = Brokers.f_Product
            names(13) = Brokers.f_BuySellIndicator
            names(14) = Brokers.f_Volume
            names(15) = Brokers.f_Price
            names(16) = fn.RealTransaction

        Catch ex As Exception
            Logger.WriteLog(fn.ExceptionWhileGetNamesContractForBroker + ex.Message.ToString())
        End Try

        Return names
    End Function

    ''' <summary>
    ''' Values line up by index with GetNamesContractForBroker. Slots 4, 5, 10, 11 and 17 to 19 stay
    ''' Nothing.
    ''' </summary>
    Public Function GetValuesContractForBroker() As String()
        Dim values(19) As String

        Try
            values(0) = m_DerivativesOrderInfo.UserId
            values(1) = m_DerivativesOrderInfo.AdminUsId
            values(2) = m_DerivativesOrderInfo.ContractInfo.Id

            values(3) = m_DerivativesOrderInfo.ContractInfo.Token

            values(6) = m_lngExchange
            values(7) = m_lngInstrumentType
            If m_DerivativesOrderInfo.Delivery Then
                values(12) = 2
            Else
                values(12) = 1
            End If

            ' The contract's InstrumentName fills the series slot 8.
            values(8) = m_DerivativesOrderInfo.InstrumentName
            ' DGCX puts the contract token into the symbol slot, and other exchanges use the
            ' order's Symbol.
            If m_lngExchange = EX_DGCX_VALUE Then
                values(9) = m_DerivativesOrderInfo.ContractInfo.Token
            Else
                values(9) = m_DerivativesOrderInfo.Symbol
            End If

            ' Same buy/sell rule as the cash values: BUY ignores case, SELL must match exactly,
            ' and anything else leaves the slot Nothing.
            If m_DerivativesOrderInfo.BuySellIndicator.ToUpper = BUY.ToUpper Then
                values(13) = BUY_VALUE
            ElseIf m_DerivativesOrderInfo.BuySellIndicator = SELL Then
                values(13) = SELL_VALUE
            End If

            values(14) = m_DerivativesOrderInfo.Volume
            values(15) = m_DerivativesOrderInfo.Price

            values(16) = 1
        Catch ex As Exception
            Logger.WriteLog(fn.ExceptWhileGetValuesContractForBroker + ex.Message.ToString())
        End Try

        Return values
    End Function
    ''' <summary>
    ''' Validates first, and on failure shows the message and stops without touching the window or
    ''' the timer. Watch-list entry uses the cash name/value pair, and other entry uses the contract
    ''' pair. The text returned by ShowMagicInstantly becomes the window's message.
    ''' </summary>
    Private Sub ShowBrokerage(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim message As String = String.Empty
        Dim is_valid = ValidateOrderCashForBrokerage(message)
        If Not is_valid Then
            CommonDialog.MyMessage.Show(message, ApplicationTitle, ApplicationTitle, CommonDialog.CustomDialogIcons.INFORMATION_ICON)
            Exit Sub
        End If
        Dim str As String
        If IsWatchListOrderEntry() Then
            ' When the volume box holds any of these placeholder values, or trims to
            ' fn.ZeroVolume, GetPriceCash is called before the arrays are built.
            If txtVolume.Text = fn.GoodTillDay OrElse txtVolume.Text = fn.BlankVolume OrElse txtVolume.Text = fn.DefaultValue OrElse txtVolume.Text.Trim() = fn.ZeroVolume Then
                GetPriceCash()
            End If
            str = ShowMagicInstantly(fn.BrokerageAndMargin, Me.GetNamesCashForBroker(), Me.GetValuesCashForBroker(), False, Nothing, False, fn.DefaultValue)
        Else
            ' Same placeholder check as the watch-list branch, calling GetPriceContract before the
            ' contract arrays are built.
            If txtVolume.Text = fn.GoodTillDay OrElse txtVolume.Text = fn.BlankVolume OrElse txtVolume.Text = fn.DefaultValue OrElse txtVolume.Text.Trim() = fn.ZeroVolume Then
                GetPriceContract()
            End If
            str = ShowMagicInstantly(fn.BrokerageAndMargin, Me.GetNamesContractForBroker(), Me.GetValuesContractForBroker(), False, Nothing, False, fn.DefaultValue)
        End If

        ' An existing window is reused. Its details are refreshed, its message is replaced and it
        ' is brought to the front. In server mode it gets connectingAsClientPS as owner only if it
        ' has none yet.
        If m_BrokerageWindow IsNot Nothing Then
            If connectingAsServer Then
                If (CType(m_BrokerageWindow, Form).Owner Is Nothing) Then
                    CType(m_BrokerageWindow, Form).Owner = connectingAsClientPS
                End If
            End If
            m_BrokerageWindow.SetFormDetails()
            m_BrokerageWindow.lstrMessage = str
            m_BrokerageWindow.Show()
            m_BrokerageWindow.BringToFront()
        Else
            Me.Cursor = Cursors.WaitCursor
            ' A new window is created under a wait cursor, and the default cursor is restored
            ' after it is shown and focused.
            m_BrokerageWindow = New frmBrokerageDetails()
            If connectingAsServer Then
                If (CType(m_BrokerageWindow, Form).Owner Is Nothing) Then
                    CType(m_BrokerageWindow, Form).Owner = connectingAsClientPS
                End If
            End If
            m_BrokerageWindow.SetFormDetails()
            Try
                m_BrokerageWindow.lstrMessage = str
                m_BrokerageWindow.Show()
            Catch ex As Exception

            End Try
            m_BrokerageWindow.Focus()
            Me.Cursor = Cursors.Default
        End If
        ' A timer is created only when none exists, so clicks while the button is still disabled
        ' do not stack timers. The button stays disabled for 3000 ms, until the first Tick.
        If m_BrokerageTimer Is Nothing Then
            ButtonControl.Enabled = False
            m_BrokerageTimer = New Timer()
            m_BrokerageTimer.Interval = 3000
            m_BrokerageTimer.Start()
            AddHandler m_BrokerageTimer.Tick, AddressOf ReEnableButton
        End If
    End Sub
    ''' <summary>
    ''' Re-enables the brokerage button on the first tick. It then stops and disposes the timer and
    ''' clears the field so the next ShowBrokerage starts a fresh three-second lockout.
    ''' </summary>
    Private Sub ReEnableButton(ByVal sender As Object, ByVal e As System.EventArgs)
        ButtonControl.Enabled = True
        If m_BrokerageTimer IsNot Nothing Then
            m_BrokerageTimer.Stop()
            m_BrokerageTimer.Dispose()
            m_BrokerageTimer = Nothing
        End If
    End Sub

End Class
