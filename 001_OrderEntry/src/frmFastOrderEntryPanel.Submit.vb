' Submits an order from the form and pre-fills its entry controls from stored order data and a
' settings array. On submit, the order is validated and sent over a live socket when one is
' usable, otherwise over HTTP or the generic request sender; the form is then reset for another
' add or closed. Pre-filling restores stored values in Edit mode, while other modes derive the
' back-office id, quantity, price and disclosed quantity from settings and live quotes. The
' order-type combo is derived per exchange from the stored order type or trigger price, and a
' field-name array is built by fixed slot for the current exchange, market and mode.
' ContractInfo_Renamed, parameters, exchangeId and mode must be set before any of this runs, and
' failures during pre-fill are logged rather than raised.
Imports Constants
Imports Infrastructure
Imports OrderEntry
Imports Utilities.ScreensConstants

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Order and contract data the form is filled from; it is read here without a null check on
    ''' itself, so a Nothing value surfaces as an exception inside the Try blocks that use it.
    ''' </summary>
    Private ContractInfo_Renamed As DerivativesOrderInfo
    ''' <summary>
    ''' Market id; GetNamesContract combines it with exchangeId to decide whether the series field
    ''' name is added.
    ''' </summary>
    Private marketId As Integer
    ''' <summary>
    ''' Exchange id that selects the order-type rules in SetSolicitorIdentifier and the optional
    ''' field names GetNamesContract emits.
    ''' </summary>
    Private exchangeId As Integer
    ''' <summary>
    ''' Settings read by fixed index: 17 quantity source, 18 default quantity, 19 disclosed-quantity
    ''' percentage, 22 to 25 back-office ids and availability flag, 26 pro setting. Entries read
    ''' with Trim throw on Nothing, which SetValuesToControlContract catches and logs.
    ''' </summary>
    Private parameters As String()
    ''' <summary>
    ''' Response handler passed unchanged to both the HTTP and the generic send; btnSubmit_Click
    ''' resets or closes the form right after the send call without looking at any reply itself.
    ''' </summary>
    Private OrderCashResponseCallbackHTTP As HTTPRequestHelper.HTTPHelper.ResponseReturned


    ''' <summary>
    ''' Nothing is sent unless ValidateOrderCash passes. The socket is tried first; ret stays False
    ''' when no socket is usable or ProcessOrderCashNRDWithSocket reports failure, and only then
    ''' does the HTTP or generic path run. After any send, an Add with optional remarks clears the
    ''' form through ResetNRD for the next order, and every other case closes it.
    ''' </summary>
    Private Sub btnSubmit_Click()
        Dim ret As Boolean
        If ValidateOrderCash() Then
            ' AndAlso short-circuits, so Socket is never dereferenced when it is Nothing.
            If BOLT.Socket IsNot Nothing AndAlso BOLT.IsSocketEnabled AndAlso BOLT.Socket.ConnectedToServer Then
                ret = ProcessOrderCashNRDWithSocket()
                If ret Then
                    If Not BOLT.IsRemarksMandatory AndAlso mode = BuySellCashControl.MODES.Add Then
                        ResetNRD()
                        Return
                    Else
                        ' Execution continues past Close to the check below, but ret is True
                        ' there, so no second send happens.
                        Me.Close()
                    End If
                End If
            End If
            ' Reached both when no socket was usable and when the socket send returned False.
            If Not (ret) Then
                If BOLT.IsHTTPConnection Then
                    ' Only Edit mode picks the edit URL here; every other mode, Arbitrage
                    ' included, posts to the add URL.
                    BOLT.SendHTTPRequest(If(mode = BuySellCashControl.MODES.Edit, OrderConstants.URL_EDIT_ORDER, OrderConstants.URL_ADD_ORDER), GetNamesCash(), GetValuesCash(), False, OrderCashResponseCallbackHTTP, False, GeneralConstants.EMPTY)
                    If Not BOLT.IsRemarksMandatory AndAlso mode = BuySellCashControl.MODES.Add Then
                        ResetNRD()
                        Return
                    Else
                        Me.Close()
                    End If
                Else
                    ' Without HTTP only Add and Edit send anything; in any other mode the click
                    ' ends here and the form stays open.
                    If mode = BuySellCashControl.MODES.Add Then
                        BOLT.SendRequest(OrderConstants.URL_ADD_ORDER, GetNamesCash(), GetValuesCash(), False, OrderCashResponseCallbackHTTP, False, GeneralConstants.EMPTY)
                        If Not BOLT.IsRemarksMandatory AndAlso mode = BuySellCashControl.MODES.Add Then
                            ResetNRD()
                            Return
                        Else
                            Me.Close()
                        End If
                    ElseIf mode = BuySellCashControl.MODES.Edit Then
                        BOLT.SendRequest(OrderConstants.URL_EDIT_ORDER, GetNamesCash(), GetValuesCash(), False, OrderCashResponseCallbackHTTP, False, GeneralConstants.EMPTY)
                        ' mode is Edit in this branch, so the test is false and the form closes.
                        If Not BOLT.IsRemarksMandatory AndAlso mode = BuySellCashControl.MODES.Add Then
                            ResetNRD()
                            Return
                        Else
                            Me.Close()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edit mode copies stored values into the controls; every other mode derives them from
    ''' parameters, quotes and contract defaults. An exception at any step is logged with the
    ''' SETVALUESTOCONTROL prefix and leaves the later controls as they were.
    ''' </summary>
    Public Sub SetValuesToControlContract()

        Try

            If mode = BuySellCashControl.MODES.Edit Then
                ' Edit restores what was stored on the order instead of deriving defaults; the
                ' order type comes from SetSolicitorIdentifier.
                ucLoginBackOfficeId.SetTxtBackOfficeId = ContractInfo_Renamed.BackOfficeId

                txtClientType.Text = ContractInfo_Renamed.ClientType

                SetSolicitorIdentifier()

                chkProClient.Checked = ContractInfo_Renamed.ProClientIndicator
                ' Called directly so the handler's effects apply even when Checked already held
                ' this value and no change event fired; the handler must cope with Nothing sender
                ' and arguments.
                chkProClient_CheckedChanged(Nothing, Nothing)
            Else
                Dim BackofficeIdFromSecSetting = GeneralConstants.EMPTY
                ' Only a parameters(26) value equal to PRO marks the client as pro; any other
                ' value, blank included, leaves the box unticked and the back-office id is derived
                ' instead.
                If Not String.IsNullOrEmpty(parameters(26).Trim()) Then
                    BackofficeIdFromSecSetting = parameters(26).Trim()
                End If
                If BackofficeIdFromSecSetting = Constants.General.PRO Then
                    chkProClient.Checked = True
                Else
                    chkProClient.Checked = False
                End If
                If chkProClient.Checked Then
                    ' For a pro client the handler runs directly and the back-office id derivation
                    ' below is skipped entirely.
                    chkProClient_CheckedChanged(Nothing, Nothing)
                Else
                    Dim ucBackofficeAvailable As Boolean = False

                    Dim bsystemBackOfficeID As String = GeneralConstants.EMPTY
                    Dim bInstitutionBackOfficeId As String = GeneralConstants.EMPTY
                    Dim bOthersBackOfficeId As String = GeneralConstants.EMPTY

                    If Not String.IsNullOrEmpty(parameters(23).Trim()) Then
                        ' The trimmed string is converted implicitly to Boolean, so it must be
                        ' convertible, such as True or False; anything else throws into the catch
                        ' and stops the remaining setup.
                        ucBackofficeAvailable = parameters(23).Trim()
                    End If

                    If ucBackofficeAvailable Then
                        If Not String.IsNullOrEmpty(parameters(24).Trim()) Then
                            bsystemBackOfficeID = parameters(24).Trim()
                        End If
                    End If

                    If Not String.IsNullOrEmpty(parameters(25).Trim()) Then
                        bOthersBackOfficeId = parameters(25).Trim()
                    End If

                    If Not String.IsNullOrEmpty(parameters(22).Trim()) Then
                        bInstitutionBackOfficeId = parameters(22).Trim()
                    End If

                    ' Priority: a system id, when the flag is set and the id is not blank, is used
                    ' only if it differs from ZERO and the client type is neither INSTITUTION nor
                    ' OTHERS, else the box is blanked; without a system id the others id wins,
                    ' then the institution id, then blank. Example: flag True, system id ABC,
                    ' client type INSTITUTION gives a blank id, and the institution id is never
                    ' consulted.
                    If (mode = BuySellCashControl.MODES.Add OrElse mode = BuySellCashControl.MODES.Arbitrage) AndAlso Not chkProClient.Checked Then
                        If ucBackofficeAvailable AndAlso Not bsystemBackOfficeID.Trim() = GeneralConstants.EMPTY Then
                            If bsystemBackOfficeID.Trim().ToUpper() <> GeneralConstants.ZERO AndAlso Not txtClientType.Text.Trim = Constants.General.INSTITUTION AndAlso Not txtClientType.Text.Trim = Constants.General.OTHERS Then
                                ucLoginBackOfficeId.SetTxtBackOfficeId = bsystemBackOfficeID
                            Else
                                ucLoginBackOfficeId.SetTxtBackOfficeId = GeneralConstants.EMPTY
                            End If
                        Else
                            If Not bOthersBackOfficeId.Trim() = GeneralConstants.EMPTY Then
                                ucLoginBackOfficeId.SetTxtBackOfficeId = bOthersBackOfficeId
                            Else
                                If bInstitutionBackOfficeId.Trim().Length > 0 Then
                                    ucLoginBackOfficeId.SetTxtBackOfficeId = bInstitutionBackOfficeId
                                Else
                                    ucLoginBackOfficeId.SetTxtBackOfficeId = GeneralConstants.EMPTY
                                End If
                            End If
                        End If
                    End If
                End If

                ' decimals ends up as a lot size: 1 by default, the board lot for derivatives or
                ' NCDEX. It is the fallback quantity and the multiple the disclosed quantity is
                ' rounded to. Example: board lot 50 makes a missing quote give quantity 50.
                Dim decimals As Integer = 1
                If ContractInfo_Renamed.Market = Constants.General.MKT_DERIVATIVE OrElse ContractInfo_Renamed.Exchange = Constants.General.EX_NCDEX Then
                    decimals = ContractInfo_Renamed.ContractInfo.BoardLotQuantity
                End If


                ' NRI users start with both quantity boxes blank.
                If BOLT.IsNRI Then
                    txtLongQty.Text = GeneralConstants.EMPTY
                    txtComboQty.Text = GeneralConstants.EMPTY
                Else

                    If Not (ContractInfo_Renamed.ContractInfo Is Nothing) Then

                        If Not (ContractInfo_Renamed.ContractInfo.IsDefaultOrdSettings) Then

                            ' parameters(17) picks the quantity source: market-watch depth, one
                            ' board lot, or the default in parameters(18). With any other source,
                            ' only ZALVITRO and NSE commodities get 1 and the rest keep the field as
                            ' is.
                            If (parameters(17) = Constants.General.PickfromMktWatch) Then

                                If ContractInfo_Renamed.BuySellIndicator = Constants.General.BUY Then

                                    ' A buy takes the best ask quantity and a sell the best bid; a
                                    ' zero or negative quote falls back to decimals. Example: buy,
                                    ' ask quantity 0, lot 25 gives 25.
                                    If BOLT.QuotesLst.GetAskQtyFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID) > 0 Then

                                        txtLongQty.Text = BOLT.QuotesLst.GetAskQtyFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID)

                                    Else
                                        txtLongQty.Text = decimals
                                    End If
                                Else

                                    If BOLT.QuotesLst.GetBidQtyFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID) > 0 Then

                                        txtLongQty.Text = BOLT.QuotesLst.GetBidQtyFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID)

                                    Else
                                        txtLongQty.Text = decimals
                                    End If
                                End If
                            ElseIf (parameters(17) = Constants.General.PickfromDervMktWatch) Then

                                If Not ContractInfo_Renamed.ContractInfo Is Nothing Then
                                    txtLongQty.Text = ContractInfo_Renamed.ContractInfo.BoardLotQuantity
                                End If

                            ElseIf (parameters(17) = Constants.General.PickfromDefSet) Then

                                ' CDbl throws on a non-numeric setting, which lands in the catch.
                                If Not parameters(18) = GeneralConstants.EMPTY AndAlso CDbl(parameters(18)) > 0 Then
                                    txtLongQty.Text = parameters(18)
                                Else
                                    txtLongQty.Text = decimals
                                End If
                            Else

                                ' With none of the three known sources, only ZALVITRO and NSE
                                ' commodities get quantity 1; other contracts keep the box
                                ' unchanged.
                                If ((ContractInfo_Renamed.ExchangeID = Constants.General.EX_ZALVITRO_VALUE) AndAlso (ContractInfo_Renamed.MarketID = Constants.General.MKT_COMMODITIES_VALUE)) OrElse ((ContractInfo_Renamed.ExchangeID = Constants.General.EX_NSE_VALUE) AndAlso (ContractInfo_Renamed.MarketID = Constants.General.MKT_COMMODITIES_VALUE)) Then
                                    txtLongQty.Text = 1
                                End If
                            End If
                        Else
                            ' Default-settings contracts take defaultQTY as is when numeric and
                            ' otherwise keep the box unchanged.
                            If IsNumeric(ContractInfo_Renamed.ContractInfo.defaultQTY) Then
                                txtLongQty.Text = ContractInfo_Renamed.ContractInfo.defaultQTY
                            End If
                        End If
                    End If

                End If

                'Reset Screen 
                cmbOrderType.SelectedIndex = 0

                ' The stored price goes in first; because the order type was just reset to the
                ' first list entry, the checks below test that entry's text.
                txtPrice.Text = ContractInfo_Renamed.Price

                'SLM changes start here. 
                If Not (ContractInfo_Renamed.ContractInfo Is Nothing) Then

                    If Not (ContractInfo_Renamed.ContractInfo.IsDefaultOrdSettings) Then

                        ' MKT and SLM skip quote lookup and get a fixed placeholder in the else
                        ' branch.
                        If Not (cmbOrderType.Text = Constants.General.ORDER_TYPE_MKT) AndAlso Not (cmbOrderType.Text = Constants.General.ORDER_TYPE_SLM) Then


                            txtPrice.Text = ContractInfo_Renamed.Price
                            ' Only LIMIT and SL, compared without case, look up a quote-based
                            ' price; other types keep the stored price.
                            If (cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_LIMIT.ToUpper() OrElse cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_SL.ToUpper()) Then

                                Dim defprc As Double = 0
                                If ContractInfo_Renamed.BuySellIndicator = Constants.General.BUY.ToUpper Then

                                    ' A quote is taken when positive, or at any value when
                                    ' NegativeFlag is YES; the test below then rejects exactly
                                    ' zero.
                                    If BOLT.QuotesLst.GetAskPriceFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID) > 0 OrElse
                                        (BOLT.QuotesLst.GetAskPriceFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID) <= 0 AndAlso
                                            (ContractInfo_Renamed.ContractInfo IsNot Nothing AndAlso ContractInfo_Renamed.ContractInfo.NegativeFlag = GeneralConstants.YES)) Then


                                        defprc = BOLT.QuotesLst.GetAskPriceFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID)
                                    End If
                                Else

                                    If BOLT.QuotesLst.GetBidPriceFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID) > 0 OrElse
                                        (BOLT.QuotesLst.GetBidPriceFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID) <= 0 AndAlso
                                            (ContractInfo_Renamed.ContractInfo IsNot Nothing AndAlso ContractInfo_Renamed.ContractInfo.NegativeFlag = GeneralConstants.YES)) Then

                                        defprc = BOLT.QuotesLst.GetBidPriceFromHash(ContractInfo_Renamed.Token, ContractInfo_Renamed.ExchangeID, ContractInfo_Renamed.MarketID)
                                    End If
                                End If

                                ' Zero never passes, so a missing quote falls through to the
                                ' stored price. Example: sell, bid 0, NegativeFlag YES gives
                                ' defprc 0 and the stored price is checked instead.
                                If defprc > 0 OrElse (defprc < 0 AndAlso ContractInfo_Renamed.ContractInfo IsNot Nothing AndAlso ContractInfo_Renamed.ContractInfo.NegativeFlag = GeneralConstants.YES) Then
                                    If (ContractInfo_Renamed.MarketID = Constants.General.MKT_CURRENCY_VALUE) Then
                                        ' Currency markets use the currency format; ZALVITRO and
                                        ' NSE commodities pick a format by DecimalLocator 1 to 4,
                                        ' and a locator outside that range keeps the stored price
                                        ' already in the box; everything else uses the SCRIPED
                                        ' format.
                                        txtPrice.Text = String.Format(GeneralConstants.CurrencyFormatPrice, defprc)
                                    Else
                                        If ContractInfo_Renamed.MarketID = Constants.General.MKT_COMMODITIES_VALUE AndAlso (ContractInfo_Renamed.ExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse ContractInfo_Renamed.ExchangeID = Constants.General.EX_NSE_VALUE) Then
                                            If ContractInfo_Renamed.ContractInfo IsNot Nothing Then
                                                If ContractInfo_Renamed.ContractInfo.DecimalLocator = 1 Then
                                                    txtPrice.Text = String.Format(GeneralConstants.CommodityFormatPrice, defprc)
                                                ElseIf ContractInfo_Renamed.ContractInfo.DecimalLocator = 2 Then
                                                    txtPrice.Text = String.Format(GeneralConstants.SCRIPEDFormatPrice, defprc)
                                                ElseIf ContractInfo_Renamed.ContractInfo.DecimalLocator = 3 Then
                                                    txtPrice.Text = String.Format(GeneralConstants.SCRIPSDFormatPrice, defprc)
                                                ElseIf ContractInfo_Renamed.ContractInfo.DecimalLocator = 4 Then
                                                    txtPrice.Text = String.Format(GeneralConstants.CurrencyFormatPrice, defprc)
                                                End If
                                            Else
                                                txtPrice.Text = String.Format(GeneralConstants.SCRIPEDFormatPrice, defprc)
                                            End If
                                        Else
                                            txtPrice.Text = String.Format(GeneralConstants.SCRIPEDFormatPrice, defprc)
                                        End If
                                    End If
                                Else
                                    ' The price must be numeric and either > 0, or < 0 with
                                    ' negatives allowed.
                                    If IsNumeric(ContractInfo_Renamed.Price) AndAlso (CDbl(ContractInfo_Renamed.Price) > 0 OrElse (CDbl(ContractInfo_Renamed.Price) < 0 AndAlso ContractInfo_Renamed.ContractInfo IsNot Nothing AndAlso ContractInfo_Renamed.ContractInfo.NegativeFlag = GeneralConstants.YES)) Then
                                        ' Used as stored, without reformatting.
                                        txtPrice.Text = ContractInfo_Renamed.Price
                                    Else

                                        ' These Constants.General values are written as the box
                                        ' text themselves, not used as format strings.
                                        If (ContractInfo_Renamed.MarketID = Constants.General.MKT_CURRENCY_VALUE) Then
                                            txtPrice.Text = Constants.General.CurrencyFormatPrice
                                        Else
                                            txtPrice.Text = Constants.General.CashFormatPrice
                                        End If
                                    End If
                                End If

                            End If
                        Else

                            ' MKT and SLM orders get the same placeholder text as the failed-price
                            ' fallback.
                            If (ContractInfo_Renamed.MarketID = Constants.General.MKT_CURRENCY_VALUE) Then
                                txtPrice.Text = Constants.General.CurrencyFormatPrice
                            Else
                                txtPrice.Text = Constants.General.CashFormatPrice
                            End If

                        End If
                    Else

                        ' Default-settings contracts take defaultPrice unless the order type is
                        ' MKT, which keeps the stored price.
                        If Not cmbOrderType.Text = Constants.General.ORDER_TYPE_MKT Then
                            If IsNumeric(ContractInfo_Renamed.ContractInfo.defaultPrice) Then
                                txtPrice.Text = ContractInfo_Renamed.ContractInfo.defaultPrice
                            End If
                        End If
                    End If

                End If
                If BOLT.IsNRI Then
                    txtComboQty.Text = GeneralConstants.EMPTY
                Else


                    'SLM Changes Ends here

                    If Not (ContractInfo_Renamed.ContractInfo Is Nothing) Then

                        If Not (ContractInfo_Renamed.ContractInfo.IsDefaultOrdSettings) Then

                            ' Disclosed quantity is a percentage of the order quantity rounded up
                            ' to a whole number of lots; blank or zero percentage leaves
                            ' txtComboQty unchanged.
                            Dim minper As Integer = 0
                            Dim minav As Integer = 1
                            Dim q As Integer = 1
                            Dim incre As Integer = 0

                            If Not String.IsNullOrEmpty(parameters(19).Trim()) Then

                                minper = CLng(parameters(19))
                            End If
                            If minper > 0 Then

                                If Not String.IsNullOrEmpty(txtLongQty.Text.Trim()) Then

                                    minav = CLng(txtLongQty.Text)
                                    q = CLng(txtLongQty.Text)
                                    ' CInt rounds half to even before lot rounding. Example:
                                    ' quantity 1000, 13 percent, lot 25 gives 130, remainder 5, so
                                    ' 150; quantity 50, 10 percent, lot 25 gives 5, below one lot,
                                    ' so 25.
                                    q = CInt(minav * (minper / 100))

                                    ' A board lot of zero makes this Mod throw
                                    ' DivideByZeroException, which ends in the catch.
                                    incre = q Mod decimals

                                    If (Not (incre = 0)) Then

                                        If q < decimals Then
                                            q = decimals
                                        Else
                                            q = q + (decimals - incre)
                                        End If

                                    ElseIf q = 0 Then
                                        ' A computed zero, which always has no remainder, falls
                                        ' back to the full order quantity. Example: quantity 3, 10
                                        ' percent, lot 1 gives 0.3, rounded to 0, so 3.
                                        q = txtLongQty.Text
                                    End If
                                    txtComboQty.Text = q
                                End If

                            End If
                        Else
                            ' Default-settings contracts take defaultDQ when numeric.
                            If IsNumeric(ContractInfo_Renamed.ContractInfo.defaultDQ) Then
                                txtComboQty.Text = ContractInfo_Renamed.ContractInfo.defaultDQ
                            End If
                        End If

                    End If

                End If
                'ReSet Screen Ends Here

            End If
        Catch ex As Exception

            ' Only the message is logged; nothing is rethrown, so the form opens with whatever was
            ' filled before the failure.
            Logger.WriteLog(BOLTMessages.SETVALUESTOCONTROL + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the order-type combo text from the stored order: Add mode clears it, Edit mode
    ''' applies per-exchange rules. Finally writes the text on every path, so an exception yields
    ''' blank and an exchange matched by no branch yields the initial value.
    ''' </summary>
    Private Sub SetSolicitorIdentifier()
        Dim solicitorId As String = String.Empty
        Try
            If mode = BuySellCashControl.MODES.Add Then
                solicitorId = GeneralConstants.EMPTY
            ElseIf mode = BuySellCashControl.MODES.Edit Then

                If (exchangeId = Constants.General.EX_NSE_VALUE OrElse exchangeId = Constants.General.EX_NCDEX_VALUE) _
                  OrElse exchangeId = Constants.General.EX_MCX_VALUE Then
                    ' NSE, NCDEX and MCX decide from the trigger price alone: blank or zero gives
                    ' RL, anything else SL; a non-numeric trigger throws, leaving the combo blank.
                    If ContractInfo_Renamed.TriggerPrice.Trim() = GeneralConstants.EMPTY OrElse CDbl(ContractInfo_Renamed.TriggerPrice.Trim()) = 0 Then
                        solicitorId = Constants.General.ORDER_TYPE_RL
                    Else
                        solicitorId = Constants.General.ORDER_TYPE_SL
                    End If

                ElseIf ((exchangeId = Constants.General.EX_NMCE_VALUE) OrElse (exchangeId = Constants.General.EX_ZALVITRO_VALUE) OrElse (exchangeId = BOLT.ExchangeInfo.GetExchangeId(Constants.General.EX_USE))) Then


                    ' NMCE, ZALVITRO and USE map the stored code first and then adjust it. The order
                    ' matters: a ZALVITRO LL becomes SL and stays SL because the next step skips ZALVITRO,
                    ' while an SL on the other two becomes the non-convertible stop-loss.
                    solicitorId = GetOrderType(ContractInfo_Renamed.OrderType)

                    If (exchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso solicitorId = GeneralConstants.ORDER_TYPE_LL) Then
                        solicitorId = Constants.General.ORDER_TYPE_SL
                    End If

                    If (solicitorId = Constants.General.ORDER_TYPE_SL AndAlso Not exchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                        solicitorId = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV
                    End If

                    If solicitorId = Constants.General.ORDER_TYPE_OCO AndAlso exchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                        solicitorId = Constants.General.ORDER_TYPE_OCO
                    End If

                    ' For these three exchanges RL is finally shown as LIMIT.
                    If solicitorId = Constants.General.ORDER_TYPE_RL Then
                        solicitorId = Constants.General.ORDER_TYPE_LIMIT
                    End If

                ElseIf exchangeId = Constants.General.EX_DGCX_VALUE Then

                    ' DGCX also decides from the trigger price alone, with a set trigger giving
                    ' SL.
                    If ContractInfo_Renamed.TriggerPrice.Trim() = GeneralConstants.EMPTY OrElse CDbl(ContractInfo_Renamed.TriggerPrice.Trim()) = 0 Then
                        If solicitorId = GeneralConstants.EMPTY Then
                            solicitorId = Constants.General.ORDER_TYPE_LIMIT
                        Else
                            solicitorId = Constants.General.ORDER_TYPE_RL
                        End If
                    Else
                        solicitorId = Constants.General.ORDER_TYPE_SL
                    End If
                End If
            End If
        Catch ex As Exception
            solicitorId = GeneralConstants.EMPTY
        Finally
            cmbOrderType.Text = solicitorId
        End Try

    End Sub

    ''' <summary>
    ''' Maps a stored order-type code to its display constant by exact match; unknown codes,
    ''' including values already in display form, are returned unchanged. It is Shared and touches
    ''' no form state.
    ''' </summary>
    Private Shared Function GetOrderType(ByVal orderType As String) As String
        Dim stringOrderType As String


        Select Case orderType

            Case Constants.General.ORDER_TYPE_LIMIT_VALUE
                stringOrderType = Constants.General.ORDER_TYPE_LIMIT
                Exit Select

            Case Constants.General.ORDER_TYPE_MKT_VALUE
                stringOrderType = Constants.General.ORDER_TYPE_MKT
                Exit Select

            Case Constants.General.RETEN_IOC_VALUE
                stringOrderType = Constants.General.RETEN_IOC
                Exit Select

            Case Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE
                stringOrderType = Constants.General.ORDER_TYPE_STOPLOSS_CONV
                Exit Select

            Case Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                stringOrderType = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV
                Exit Select

            Case Constants.General.ORDER_TYPE_OCO_VALUE
                stringOrderType = Constants.General.ORDER_TYPE_OCO
                Exit Select
            Case Else
                stringOrderType = orderType
                Exit Select

        End Select
        Return stringOrderType
    End Function


    ''' <summary>
    ''' Builds a 43-slot array of field names placed by fixed index rather than in sequence; any
    ''' slot no branch fills stays Nothing. The result depends on exchangeId, marketId, mode and
    ''' whether the reserved-order qualifier control is visible.
    ''' </summary>
    Public Function GetNamesContract() As String()
        Dim names(42) As String
        names(0) = Constants.OrderBean.f_Token
        names(1) = Constants.OrderBean.f_NseToken
        names(2) = Constants.OrderBean.f_Destination
        names(3) = Constants.OrderBean.f_Market
        names(5) = Constants.OrderBean.f_Symbol
        names(32) = Constants.OrderBean.f_Name
        names(4) = Constants.OrderBean.f_InstrumentType
        names(6) = Constants.OrderBean.f_ExpiryDate
        names(7) = Constants.OrderBean.f_StrikePrice
        names(8) = Constants.OrderBean.f_OptionType
        names(9) = Constants.OrderBean.f_Volume
        names(10) = Constants.OrderBean.f_Price
        names(11) = Constants.OrderBean.f_TriggerPrice
        names(13) = Constants.OrderBean.f_VolumeRemaining   ' Volume Remaining
        names(14) = Constants.OrderBean.f_BuySellIndicator
        names(17) = Constants.UserBean.f_BackOfficeId
        names(33) = Constants.OrderBean.f_Reason
        names(30) = Constants.OrderBean.f_DisclosedVolume
        ' NSE gets good-till-date and IOC only; the six exchanges in the next branch also get GTC;
        ' any other exchange leaves slots 12, 18 and 19 as Nothing.
        If exchangeId = Constants.General.EX_NSE_VALUE Then
            names(12) = Constants.OrderBean.f_GoodTillDate
            names(19) = Constants.OrderConstants.PARAMORDERIOC
        ElseIf exchangeId = Constants.General.EX_NCDEX_VALUE OrElse exchangeId = Constants.General.EX_NMCE_VALUE OrElse exchangeId = Constants.General.EX_DGCX_VALUE OrElse exchangeId = Constants.General.EX_MCX_VALUE OrElse exchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse exchangeId = Constants.General.EX_USE_VALUE Then
            names(12) = Constants.OrderBean.f_GoodTillDate
            names(18) = Constants.OrderConstants.PARAMORDERGTC
            names(19) = Constants.OrderConstants.PARAMORDERIOC
        End If

        names(20) = Constants.OrderBean.f_ProClientIndicator                'Pro Client Indicator
        names(21) = Constants.OrderBean.f_Settlor

        ' NMCE, ZALVITRO and USE add the institutional client and Field1 names; MCX and DGCX add
        ' remarks at 31 as well.
        If exchangeId = Constants.General.EX_NMCE_VALUE OrElse exchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse exchangeId = Constants.General.EX_USE_VALUE Then
            names(28) = Constants.OrderBean.f_IntuitionalClient
            names(27) = Constants.OrderBean.f_Field1
        ElseIf (exchangeId = Constants.General.EX_MCX_VALUE) OrElse (exchangeId = Constants.General.EX_DGCX_VALUE) Then

            names(28) = Constants.OrderBean.f_IntuitionalClient
            names(27) = Constants.OrderBean.f_Field1
            names(31) = Constants.OrderBean.f_Remarks
        End If

        ' Edit mode names the identifiers of the existing order and user, with settlor repeated at
        ' 29; Add puts EMPTY in those slots so they hold a value rather than Nothing, but keeps
        ' the order number.
        If mode = BuySellCashControl.MODES.Edit Then
            names(22) = Constants.OrderBean.f_TransactionCode
            names(23) = Constants.OrderBean.f_Id
            names(24) = Constants.OrderBean.f_OrderNumber
            names(26) = Constants.OrderBean.f_RowState
            names(25) = Constants.OrderBean.f_Source
            names(29) = Constants.OrderBean.f_Settlor
            names(15) = Constants.UserBean.f_Id
            names(16) = Constants.UserBean.f_LoginId
        Else
            names(22) = GeneralConstants.EMPTY
            names(23) = GeneralConstants.EMPTY
            names(24) = Constants.OrderBean.f_OrderNumber
            names(26) = GeneralConstants.EMPTY
            names(25) = GeneralConstants.EMPTY
            names(29) = GeneralConstants.EMPTY
            names(15) = GeneralConstants.EMPTY
            names(16) = GeneralConstants.EMPTY
        End If
        ' NO_OF_PARAMETERS must be at most 42 or this assignment throws IndexOutOfRangeException;
        ' if it equals an earlier slot, it overwrites that name.
        names(NO_OF_PARAMETERS) = Constants.OrderBean.f_ApproverRemarks
        names(36) = Constants.OrderBean.f_SolicitorPeriod

        If (ucPriceOrderTypeQualifiersReservedOrder.Visible) Then
            ' Field3 is named only while the reserved-order qualifier control is visible.
            names(38) = Constants.OrderBean.f_Field3
        End If

        If ((exchangeId = Constants.General.EX_DGCX_VALUE) AndAlso (marketId = Constants.General.MKT_COMMODITIES_VALUE)) Then
            ' The series field is added only for DGCX in the commodities market.
            names(34) = Constants.OrderBean.f_Series
        End If
        Return names
    End Function
End Class
