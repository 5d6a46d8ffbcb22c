' Builds, maps and validates a contract (derivatives) order for the fast order entry form, with
' all methods sharing the ContractOrderInfo object and the exchange, industry, mode and
' order-value fields. SetDeriivativeEntryValues copies the form controls into ContractOrderInfo
' according to its Add or Modify mode, using GetOrderTypeIdContract to turn the retention or
' order-type text into a type id. GetValuesContract then flattens ContractOrderInfo into a
' positional string array whose slots depend on the exchange id, the industry type and the entry
' mode. ValidateOrderContract runs SetDeriivativeEntryValues first, so the validation sees the
' typed values, then reconciles the client remarks slot and shows any message. ContractOrderInfo
' must be assigned before any of these methods runs.
Imports Constants
Imports Infrastructure
Imports ZALRORO

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' The order being built or edited; every method here reads or writes it, so it must be set
    ''' before any of them is called.
    ''' </summary>
    Private ContractOrderInfo As OrderEntry.DerivativesOrderInfo
    ''' <summary>
    ''' Industry type id, compared with the MKT_*_VALUE constants; it decides whether slot 18 is
    ''' zeroed and whether slot 36 can be filled.
    ''' </summary>
    Private pintIndustryType As Integer
    ''' <summary>
    ''' Numeric exchange id compared with the EX_*_VALUE constants, whereas the IOC logic compares
    ''' the order's own Exchange text.
    ''' </summary>
    Private pintExchange As Integer
    ''' <summary>
    ''' Buy or sell text, copied into BuySellIndicator only in Add mode.
    ''' </summary>
    Private pstrBuySell As String
    ''' <summary>
    ''' Edit mode makes GetValuesContract copy the existing order's identity fields; every other
    ''' mode blanks them.
    ''' </summary>
    Private pintOrderEntryMode As OrderEntry.BuySellCashControl.MODES
    ''' <summary>
    ''' Order values read by ValidateOrderContract at indexes 1, 22, 23 and 24, where index 24 holds
    ''' the client remarks and may be overwritten.
    ''' </summary>
    Private pstrOrderValues() As String


    ''' <summary>
    ''' Returns an array with indices 0 to 42; slots never assigned stay Nothing. On any exception
    ''' the error is logged and the partly filled array is still returned, so callers get whatever
    ''' slots were set before the failure.
    ''' </summary>
    Public Function GetValuesContract() As String()
        Dim lstrValues(42) As String
        Try
            ' Slots 0 to 3 hold contract id, token, exchange id and market id, which identify and
            ' route the contract.
            lstrValues(0) = ContractOrderInfo.ContractInfo.Id
            lstrValues(1) = ContractOrderInfo.ContractInfo.Token
            lstrValues(2) = pintExchange
            lstrValues(3) = ContractOrderInfo.MarketID
            ' Slot 5 holds the token for EX_DGCX_VALUE and the symbol for every other exchange.
            If (pintExchange = Constants.General.EX_DGCX_VALUE) Then
                lstrValues(5) = ContractOrderInfo.ContractInfo.Token
            Else
                lstrValues(5) = ContractOrderInfo.Symbol
            End If
            lstrValues(32) = ContractOrderInfo.Name
            lstrValues(4) = ContractOrderInfo.InstrumentName
            lstrValues(30) = ContractOrderInfo.DisclosedVolume
            ''''''''''''''''START'''''''''''''''''MOD-20081006-For Not displaying warning messege while minimizing AddEditOrderScreen after entering the order through order screen'''''''''''''''
            If ((Settings.IsTodateExpiry) OrElse (Settings.IsTodateStrikePrice)) Then
                If (ContractOrderInfo.UsedForBulkOrders = False) Then
                    lstrValues(6) = ContractOrderInfo.ContractInfo.ExpiryDate
                Else
                    lstrValues(6) = ContractOrderInfo.ContractInfo.ExpiryDate
                End If
                lstrValues(7) = ContractOrderInfo.ContractInfo.StrikePrice
            Else
                If ContractOrderInfo.UsedForBulkOrders = False Then
                    lstrValues(6) = ContractOrderInfo.ContractInfo.ExpiryDate
                Else
                    lstrValues(6) = ContractOrderInfo.ContractInfo.ExpiryDate
                End If
                lstrValues(7) = ContractOrderInfo.ContractInfo.StrikePrice
            End If
            lstrValues(8) = ContractOrderInfo.OptionType

            ' Slots 9 and 13 hold total and remaining volume, slot 10 the price and slot 11 the
            ' trigger price.
            lstrValues(9) = (ContractOrderInfo.Volume)
            lstrValues(13) = ContractOrderInfo.VolumeRemaining
            lstrValues(10) = ContractOrderInfo.Price
            lstrValues(11) = ContractOrderInfo.TriggerPrice
            ' For every exchange except EX_NSE_VALUE, slots 12 and 18 first take the retention
            ' status and good-till text; the exchange block below may replace them.
            If pintExchange <> Constants.General.EX_NSE_VALUE Then
                lstrValues(12) = ContractOrderInfo.OrderRetentionStatus
                lstrValues(18) = ContractOrderInfo.GoodTillCancel
            End If
            ' Buy is compared case-insensitively but sell exactly, so a sell indicator in
            ' different letter case leaves slot 14 as Nothing.
            If ContractOrderInfo.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                lstrValues(14) = Constants.General.BUY_VALUE
            ElseIf ContractOrderInfo.BuySellIndicator = Constants.General.SELL Then
                lstrValues(14) = Constants.General.SELL_VALUE
            End If

            ' Slot 17 takes the order's back office id, which a pro order replaces below with
            ' mstrBackOfficeId.
            lstrValues(17) = ContractOrderInfo.BackOfficeId
            ' For these six exchanges slot 12 is reset to 0 and slot 18 to 0 except in the
            ' currency industry, then both are rebuilt from the GoodTillCancel text; a blank
            ' retention keeps these defaults.
            If (pintExchange = Constants.General.EX_NCDEX_VALUE OrElse pintExchange = Constants.General.EX_NMCE_VALUE OrElse pintExchange = Constants.General.EX_MCX_VALUE OrElse pintExchange = Constants.General.EX_DGCX_VALUE OrElse pintExchange = Constants.General.EX_ZALVITRO_VALUE) OrElse pintExchange = Constants.General.EX_USE_VALUE Then
                lstrValues(12) = 0
                If pintIndustryType <> Constants.General.MKT_CURRENCY_VALUE Then
                    lstrValues(18) = 0
                End If
                If ContractOrderInfo.GoodTillCancel.Trim = Constants.General.BLANK Then
                ElseIf ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.General.GOOD_TILL_DAYS.ToUpper Then
                    lstrValues(12) = ContractOrderInfo.GoodTillDate.Trim
                    lstrValues(18) = 0
                ElseIf ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.General.GOOD_TILL_DATE.ToUpper Then
                    lstrValues(12) = ContractOrderInfo.GoodTillDate.Trim
                    lstrValues(18) = 0
                ElseIf ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.General.GOOD_TILL_CANCEL.ToUpper Then
                    ' The inner list is the outer one minus EX_NCDEX_VALUE, so only EX_NCDEX_VALUE
                    ' gets 0 in slot 12 for good-till-cancel; the other five get -1.
                    If (pintExchange = Constants.General.EX_NMCE_VALUE OrElse pintExchange = Constants.General.EX_MCX_VALUE OrElse pintExchange = Constants.General.EX_DGCX_VALUE OrElse pintExchange = Constants.General.EX_ZALVITRO_VALUE) OrElse pintExchange = Constants.General.EX_USE_VALUE Then
                        lstrValues(12) = -1
                        lstrValues(18) = mstrGOOD_TILL_CANCEL
                    Else
                        lstrValues(12) = 0
                        lstrValues(18) = mstrGOOD_TILL_CANCEL
                    End If

                ElseIf ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.General.GOOD_FOR_A_DAY.ToUpper Then
                    ' For good-for-a-day, EX_DGCX_VALUE gets the fixed value 2 in slot 12, while
                    ' the others use the trimmed GoodTillDate.
                    If pintExchange = Constants.General.EX_DGCX_VALUE Then
                        lstrValues(12) = 2
                    Else
                        lstrValues(12) = ContractOrderInfo.GoodTillDate.Trim
                    End If
                    lstrValues(18) = mstrGOOD_FOR_A_DAY
                ElseIf ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.General.EOSESS.ToUpper Then
                    ' End-of-session and cancel-on-logout store text constants in slot 12 and the
                    ' good-for-a-day text in slot 18.
                    lstrValues(12) = mstrGOOD_TILL_CANCEL
                    lstrValues(18) = mstrGOOD_FOR_A_DAY
                ElseIf ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.General.CANCEL_ON_LOGOUT.ToUpper Then
                    lstrValues(12) = mstrCANCEL_ON_LOGOUT
                    lstrValues(18) = mstrGOOD_FOR_A_DAY
                End If
            End If

            ' The IOC flag in slot 19 is decided in three passes, and each later pass overrides
            ' the earlier ones. The default is zero, then IOC retention text sets one, then DGCX
            ' reverses the rule, then ZALVITRO non-currency follows only the ImmediateOrCancel flag.
            lstrValues(19) = Constants.General.ZERO

            If ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                lstrValues(19) = Constants.General.ONE
            End If

            ' This test and the ZALVITRO test below use the order's exchange name, not pintExchange.
            If ContractOrderInfo.Exchange = General.EX_DGCX Then
                ' Example: an EX_DGCX order with IOC retention ends with slot 19 at zero, and one
                ' with good-for-a-day retention ends with one.
                If ContractOrderInfo.GoodTillCancel.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                    lstrValues(19) = Constants.General.ZERO
                Else
                    lstrValues(19) = Constants.General.ONE
                End If
            End If

            If ContractOrderInfo.Exchange = General.EX_ZALVITRO Then
                If ContractOrderInfo.Market <> General.MKT_CURRENCY Then
                    ' ImmediateOrCancel is set by SetDeriivativeEntryValues when the IOC retention
                    ' is chosen; in the currency market the earlier result stands.
                    If ContractOrderInfo.ImmediateOrCancel Then
                        lstrValues(19) = Constants.General.ONE
                    Else
                        lstrValues(19) = Constants.General.ZERO
                    End If
                End If
            End If

            ' A pro order puts mstrPRO in slot 20, replaces slot 17 with the form's
            ' mstrBackOfficeId and marks slot 28 as pro internal entry; a client order puts "0"
            ' and its client type there.
            If ContractOrderInfo.ProClientIndicator Then
                lstrValues(20) = mstrPRO
                'Added For NSE OrderControl Changes
                lstrValues(17) = mstrBackOfficeId

                lstrValues(28) = mstrPRO_INTERNAL_ORDER_ENTRY
            Else
                lstrValues(20) = "0"
                lstrValues(28) = ContractOrderInfo.ClientType
            End If
            If (pintExchange = Constants.General.EX_NMCE_VALUE OrElse pintExchange = Constants.General.EX_ZALVITRO_VALUE) OrElse pintExchange = Constants.General.EX_USE_VALUE Then
                ' Slot 27 carries the order type for these exchanges; MCX and DGCX ids also fill
                ' remarks slot 31 and participant slot 21, and other exchanges leave all three as
                ' Nothing.
                lstrValues(27) = ContractOrderInfo.OrderType 'Order Type
            ElseIf (pintExchange = Constants.General.EX_MCX_VALUE) OrElse (pintExchange = Constants.General.EX_DGCX_VALUE) Then 'For MCX Orders in Participation
                lstrValues(27) = ContractOrderInfo.OrderType 'Order Type
                lstrValues(31) = ContractOrderInfo.UserRemarks
                lstrValues(21) = ContractOrderInfo.ParticipantCode 'CR_MCX
            End If

            'Added for AIS Changes
            If cmbAssetType.Visible Then
                ' Slot 38 is written only while the asset-type control is visible; otherwise it
                ' stays Nothing.
                If cmbAssetType.Checked Then
                    lstrValues(38) = Constants.General.ON
                Else
                    lstrValues(38) = Constants.General.OFF
                End If
            End If
            'Added for AIS Changes
            If (pintOrderEntryMode = OrderEntry.BuySellCashControl.MODES.Edit) Then
                ' Edit mode copies the existing order's transaction code, ids, source, row state,
                ' settlor, user and login into their slots and blanks remarks slot 33.
                lstrValues(33) = Constants.General.BLANK
                lstrValues(22) = ContractOrderInfo.TransactionCode
                lstrValues(23) = ContractOrderInfo.OrderId
                lstrValues(24) = ContractOrderInfo.OrderNumber
                lstrValues(25) = ContractOrderInfo.Source
                lstrValues(26) = ContractOrderInfo.RowState
                lstrValues(29) = ContractOrderInfo.Settlor
                lstrValues(15) = ContractOrderInfo.UserId
                lstrValues(16) = ContractOrderInfo.LoginId
                'Added for Order Remarks Enhancement(Fastorder and Add Edit Order )
            Else
                ' Outside edit mode slot 33 holds the remarks plus mstrUnderscore; since
                ' SetDeriivativeEntryValues clears remarks, this is usually just the underscore.
                lstrValues(33) = ContractOrderInfo.UserRemarks & mstrUnderscore
                lstrValues(22) = Constants.General.BLANK
                lstrValues(23) = Constants.General.BLANK
                ' The two checks together treat both Nothing and BLANK as no order number, so slot
                ' 24 is never left Nothing here.
                If ContractOrderInfo.OrderNumber <> Constants.General.BLANK AndAlso (Not String.IsNullOrEmpty(ContractOrderInfo.OrderNumber)) Then
                    lstrValues(24) = ContractOrderInfo.OrderNumber
                Else
                    lstrValues(24) = Constants.General.BLANK
                End If
                lstrValues(25) = Constants.General.BLANK
                lstrValues(26) = Constants.General.BLANK
                lstrValues(29) = Constants.General.BLANK
                lstrValues(15) = Constants.General.BLANK
                lstrValues(16) = Constants.General.BLANK
            End If
            ' The Excel flag goes in the slot at index NO_OF_PARAMETERS.
            lstrValues(NO_OF_PARAMETERS) = ContractOrderInfo.ExcelFlag
            'MOD-20080909-For ZALVITRO individual stock margin condition added with exch=12 and type = 5
            If pintExchange = General.EX_ZALVITRO_VALUE AndAlso (pintIndustryType = General.MKT_DERIVATIVE_VALUE OrElse pintIndustryType = General.MKT_CURRENCY_VALUE) Then
                ' Slot 36 is filled only for ZALVITRO derivative or currency market orders with default
                ' order settings. In every other case it is blank.
                If ContractOrderInfo.OrderType = General.ORDER_TYPE_MKT_VALUE Then
                    If ContractOrderInfo.ContractInfo.IsDefaultOrdSettings Then
                        ' AndAlso makes the zero test run only on numeric text. Example: a
                        ' defaultProtPer of "2.5" gives 2.5 × 100000000 = 250000000 in slot 36,
                        ' while "0" or non-numeric text gives blank.
                        If IsNumeric(ContractOrderInfo.ContractInfo.defaultProtPer) AndAlso ContractOrderInfo.ContractInfo.defaultProtPer > 0 Then
                            lstrValues(36) = CDbl(ContractOrderInfo.ContractInfo.defaultProtPer) * 100000000
                        Else
                            lstrValues(36) = Constants.General.BLANK
                        End If
                    Else
                        lstrValues(36) = Constants.General.BLANK
                    End If
                Else
                    lstrValues(36) = Constants.General.BLANK
                End If
            Else
                'MOD-20080326-For ZALVITRO individual stock orders (exch=12 and type = 5), only 12 orders to be passed
                lstrValues(36) = Constants.General.BLANK
            End If
            'END-20080326
            'Added for Removing Carry Over or Carry Forward From the Order Remarks.
            If ((pintExchange = Constants.General.EX_DGCX_VALUE) AndAlso (pintIndustryType = Constants.General.MKT_COMMODITIES_VALUE)) Then
                ' Slot 34 is blanked only for EX_DGCX_VALUE commodities; in every other case this
                ' method leaves it Nothing.
                lstrValues(34) = Constants.General.BLANK
            End If
            'Added for Remarks in the Add/Edit Order Book.
            SetRetainClient()
        Catch ex As Exception
            ' The caller still receives the array after this log line.
            Logger.WriteLog(Constants.General.GET_VALUES_OF_CONTRACT & ex.Message)
        End Try
        Return lstrValues
    End Function

    ''' <summary>
    ''' Copies the form into ContractOrderInfo for the Add and Modify order modes only; any other
    ''' mode leaves it unchanged. Failures are logged and not rethrown.
    ''' </summary>
    Private Sub SetDeriivativeEntryValues()
        Try
            If ContractOrderInfo.Mode = OrderEntry.OrderMode.Add Then
                ContractOrderInfo.Volume = txtVolume.Text.Trim
                ContractOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim
                ContractOrderInfo.BuySellIndicator = pstrBuySell
                ContractOrderInfo.Price = txrPrice.Text.Trim
                ' The last traded price is looked up under the order key with underscores turned
                ' into hyphens; a missing table or key leaves LTP as it was.
                If CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing Then
                    If CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(ContractOrderInfo.Key.Replace(mstrUnderscore, mstrHyphen)) Then
                        ContractOrderInfo.LTP = CurrentMarketByPrice.mobjLTPDataHash(ContractOrderInfo.Key.Replace(mstrUnderscore, mstrHyphen)).LTP
                    End If
                End If
                ContractOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim

                ' When the sub-user detail equals the typed account text, the sub-user's back
                ' office id is used; otherwise the typed text itself becomes the back office id.
                If ubtAccountId.SubUserDetail = ubtAccountId.MyTextData Then
                    ContractOrderInfo.BackOfficeId = ubtAccountId.SubUserBackOfficeId
                Else
                    ContractOrderInfo.BackOfficeId = ubtAccountId.MyTextData
                End If
                ContractOrderInfo.UserId = ubtAccountId.SubSelectedUserID
                'Fastorder is updated with USId.
                ContractOrderInfo.AdminUsId = AccountsConfiguration.UserId
                ' The GoodTillCancel set here is replaced by the retention step below, so for
                ' derivative and currency markets only the cleared retention status and
                ' GoodTillDate remain.
                If ContractOrderInfo.Market.Trim.ToUpper = General.MKT_DERIVATIVE.ToUpper OrElse ContractOrderInfo.Market.Trim.ToUpper = General.MKT_CURRENCY.ToUpper Then
                    ContractOrderInfo.GoodTillCancel = General.GOOD_FOR_A_DAY
                    ContractOrderInfo.OrderRetentionStatus = General.BLANK
                    ContractOrderInfo.GoodTillDate = Constants.General.BLANK
                ElseIf ContractOrderInfo.Market.Trim.ToUpper = General.MKT_COMMODITIES.ToUpper Then
                    ContractOrderInfo.GoodTillCancel = General.GOOD_FOR_A_DAY

                End If
                ContractOrderInfo.ProClientIndicator = chkProClient.Checked
                ContractOrderInfo.ClientType = cmbClientType.Text.Trim
                'Chn:20071027 - For Immediate or Cancel option available only for ZALVITRO
                If cmbOrderRetention.Text = General.RETEN_IOC Then
                    ContractOrderInfo.GoodTillCancel = cmbOrderRetention.Text
                Else
                    ContractOrderInfo.GoodTillCancel = General.GOOD_FOR_A_DAY
                End If
                ' ZALVITRO IOC marks the order immediate-or-cancel with order type zero. Every other
                ' case maps the combo text to a type id.
                If (ContractOrderInfo.Exchange = General.EX_ZALVITRO) AndAlso (cmbOrderRetention.Text = General.RETEN_IOC) Then
                    ContractOrderInfo.ImmediateOrCancel = True
                    ContractOrderInfo.OrderType = General.ZERO
                Else
                    ContractOrderInfo.OrderType = GetOrderTypeIdContract(cmbOrderRetention.Text.Trim)
                End If 'Chn:20071027-End
                ' Clearing remarks and participant code here is why slot 33 later becomes just
                ' mstrUnderscore and slot 21 blank.
                ContractOrderInfo.UserRemarks = General.BLANK
                ContractOrderInfo.ParticipantCode = Constants.General.BLANK

            ElseIf ContractOrderInfo.Mode = OrderEntry.OrderMode.Modify Then
                ' Modify mode leaves buy/sell and back office id untouched and then forces
                ' GoodTillCancel to good for a day, overriding the market branch; only the cleared
                ' retention status for derivative and currency remains from it.
                ContractOrderInfo.Volume = txtVolume.Text.Trim
                ContractOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim

                ContractOrderInfo.Price = txrPrice.Text.Trim
                If CurrentMarketByPrice.mobjLTPDataHash IsNot Nothing Then
                    If CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(ContractOrderInfo.Key.Replace(mstrUnderscore, mstrHyphen)) Then
                        ContractOrderInfo.LTP = CurrentMarketByPrice.mobjLTPDataHash(ContractOrderInfo.Key.Replace(mstrUnderscore, mstrHyphen)).LTP
                    End If
                End If
                ContractOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim
                If ContractOrderInfo.Market.Trim.ToUpper = General.MKT_DERIVATIVE.ToUpper OrElse ContractOrderInfo.Market.Trim.ToUpper = General.MKT_CURRENCY.ToUpper Then
                    ContractOrderInfo.GoodTillCancel = Constants.General.BLANK
                    ContractOrderInfo.OrderRetentionStatus = Constants.General.BLANK
                ElseIf ContractOrderInfo.Market.Trim.ToUpper = General.MKT_COMMODITIES.ToUpper Then
                    ContractOrderInfo.GoodTillCancel = General.GOOD_FOR_A_DAY
                End If
                ContractOrderInfo.ProClientIndicator = chkProClient.Checked
                ContractOrderInfo.ClientType = cmbClientType.Text.Trim
                ContractOrderInfo.GoodTillCancel = General.GOOD_FOR_A_DAY
                'Chn:20071027 - For Immediate or Cancel option available only for ZALVITRO
                If (ContractOrderInfo.Exchange = General.EX_ZALVITRO) AndAlso (cmbOrderRetention.Text = General.RETEN_IOC) Then
                    ' In modify mode ZALVITRO IOC leaves OrderType unchanged.
                    ContractOrderInfo.ImmediateOrCancel = True
                Else
                    ContractOrderInfo.OrderType = GetOrderTypeIdContract(cmbOrderRetention.Text.Trim)
                End If
                'Chn:20071027 - End
                ContractOrderInfo.UserRemarks = Constants.General.BLANK
                ContractOrderInfo.ParticipantCode = Constants.General.BLANK
                'Added for Remarks in the Add/Edit Order Book in the FastOrder Screen.
                ContractOrderInfo.UserId = ubtAccountId.SubSelectedUserID
                ContractOrderInfo.AdminUsId = AccountsConfiguration.UserId
                'Added for Remarks in the Add/Edit Order Book.
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in SetContractEntryValues." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Matching is case-insensitive on trimmed text. Limit, market and block deal all give
    ''' ORDER_TYPE_LIMIT_VALUE, SL and SLM share ORDER_TYPE_SL_VALUE, RL gives "0", and unknown text
    ''' is returned as passed.
    ''' </summary>
    Public Shared Function GetOrderTypeIdContract(ByVal pstrOrderType As String) As String
        Try
            Select Case (pstrOrderType.Trim.ToUpper)
                Case General.ORDER_TYPE_LIMIT.ToUpper
                    Return General.ORDER_TYPE_LIMIT_VALUE
                Case General.ORDER_TYPE_MKT.ToUpper
                    Return General.ORDER_TYPE_LIMIT_VALUE
                Case General.ORDER_TYPE_BLOCKDEAL.ToUpper
                    Return General.ORDER_TYPE_LIMIT_VALUE
                Case General.RETEN_IOC.ToUpper
                    Return General.RETEN_IOC_VALUE
                Case General.ORDER_TYPE_STOPLOSS_CONV.ToUpper
                    Return General.ORDER_TYPE_STOPLOSS_CON_VALUE
                Case General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
                    Return General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                Case General.ORDER_TYPE_RL.ToUpper
                    Return "0"
                Case General.ORDER_TYPE_SL.ToUpper
                    Return General.ORDER_TYPE_SL_VALUE
                Case General.ORDER_TYPE_SLM.ToUpper
                    Return General.ORDER_TYPE_SL_VALUE
                Case General.ORDER_TYPE_OCO.ToUpper
                    Return General.ORDER_TYPE_OCO_VALUE
                Case Else
                    Return pstrOrderType
            End Select
        Catch ex As Exception
            ' A Nothing input makes Trim throw, so the function returns Nothing here.
            Return pstrOrderType
        End Try
    End Function

    ''' <summary>
    ''' Fills ContractOrderInfo from the form, then returns the result of the validation overload;
    ''' the rest only adjusts remarks and shows a message.
    ''' </summary>
    Public Function ValidateOrderContract() As Boolean
        Dim lstrMessage As String = General.BLANK, lintCount As Integer = General.ZERO
        SetDeriivativeEntryValues()
        ValidateOrderContract = ValidateOrderContract(lstrMessage, lintCount, False, False, True)
        Dim lblnIsFromOrderBook As Boolean = False
        Dim lstrUserRemarks As String = General.BLANK
        Dim lstrTransationCode As String = General.BLANK
        ' Index 23 is parsed with CBool as the from-order-book flag; indexes 22 to 24 must exist
        ' and hold non-Nothing text, or Trim throws and there is no handler here.
        If Not String.IsNullOrEmpty(pstrOrderValues(23).Trim) Then
            lblnIsFromOrderBook = CBool(pstrOrderValues(23).Trim)
        End If
        If Not String.IsNullOrEmpty(pstrOrderValues(22).Trim) Then
            lstrTransationCode = (pstrOrderValues(22).Trim)
        End If
        lstrUserRemarks = pstrOrderValues(24).Trim
        ' The stored order row is looked up by the value at index 1 and may be Nothing or too
        ' short, which the checks below guard.
        Dim lstrOrderVal As String() = gradV2Orderentry(pstrOrderValues(1))
        If lblnIsFromOrderBook Then
            If (pintOrderEntryMode = OrderEntry.BuySellCashControl.MODES.Add OrElse pintOrderEntryMode = OrderEntry.BuySellCashControl.MODES.Arbitrage) Then
                ' From the order book in Add or Arbitrage mode, remarks equal to both the sub-user
                ' detail and mstrRETAIN_CLIENT are kept; any other value is replaced by the
                ' sub-user detail in both arrays and pushed through UserSettings.ApplyvalueToAll.
                If (lstrUserRemarks <> General.BLANK AndAlso lstrUserRemarks = ubtAccountId.SubUserDetail) AndAlso lstrUserRemarks = mstrRETAIN_CLIENT Then
                Else
                    pstrOrderValues(24) = ubtAccountId.SubUserDetail
                    If lstrOrderVal IsNot Nothing AndAlso lstrOrderVal.Length > 1 Then
                        lstrOrderVal(24) = ubtAccountId.SubUserDetail
                        UserSettings.ApplyvalueToAll(23, "0", 24, ubtAccountId.SubUserDetail)
                    End If
                End If
            End If
        Else
            ' Outside the order book, a disabled pro-client checkbox clears the remarks in both
            ' arrays.
            If chkProClient.Enabled = False Then
                pstrOrderValues(24) = General.BLANK
                If lstrOrderVal IsNot Nothing AndAlso lstrOrderVal.Length > 1 Then
                    lstrOrderVal(24) = General.BLANK
                End If
            End If
        End If
        If (lstrMessage IsNot Nothing AndAlso lstrMessage.Length > General.ZERO) Then
            ' A zero count shows the message with the exclamation icon, and any other count with
            ' the asterisk icon.
            If lintCount = General.ZERO Then
                ShowMessageBox(Me, lstrMessage, ApplicationTitle, General.BLANK, MessageBoxIcon.Exclamation)
            Else
                ShowMessageBox(Me, lstrMessage, ApplicationTitle, General.BLANK, MessageBoxIcon.Asterisk)
            End If
        End If
    End Function


End Class
