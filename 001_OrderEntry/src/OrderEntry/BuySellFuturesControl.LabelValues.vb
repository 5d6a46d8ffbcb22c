' Builds the futures order-entry form's exchange, back-office and contract-detail fields for the
' current Order, reading and updating its state through tsExchange_OnSelectedIndexChanged and
' AssignLabelValues. The handler runs in one of two modes. With lbnIsSameMkt False it resets and
' repopulates the exchange and order-type controls, fills the price and lot labels, and finally
' applies modify-mode and bulk-order enabling rules. With lbnIsSameMkt True it only sets the
' back-office and DMA controls. AssignLabelValues repeats the label-filling step on its own, and
' its exchange and market test matches the handler's.
Imports LoginBackOfficeIdControl
Imports Utilities
Imports Constants
Imports INLogin
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    ''' <summary>
    ''' Every use below first checks that both this object and its LoginDetails are not Nothing.
    ''' </summary>
    Private bL As Utilities.BusinessLogic
    ''' <summary>
    ''' Order Entity
    ''' </summary>
    ''' <remarks></remarks>
    Private Order As DerivativesOrderEntry

    ''' <summary>
    ''' Flag to interest whether the 'cmbExchange_OnSelectedIndexChanged' SUB (in BuySellBaseControl)
    ''' will be executed or not
    ''' </summary>
    ''' <remarks></remarks>
    Public lbInitialiseControls As Boolean

    ''' <summary>
    ''' When True outside modify mode, the handler keeps the current controls instead of clearing
    ''' and rebuilding them, and calls ExpirySrike_Click directly.
    ''' </summary>
    Public mlbnIsSameMkt As Boolean

    ''' <summary>
    ''' Shared, so setting it affects every instance of this control; it only has an effect together
    ''' with a non-empty DEFAULT_EXCHANGE.
    ''' </summary>
    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean

    Public Shared DEFAULT_EXCHANGE As String


    ''' <summary>
    ''' The boolean e is only used by being passed on to AssignLabelformodify_OrCopy, while
    ''' lbnIsSameMkt selects between the full rebuild path and the back-office-only path.
    ''' </summary>
    Private Sub tsExchange_OnSelectedIndexChanged(ByVal e As Boolean, Optional ByVal lbnIsSameMkt As Boolean = False)

        If lbnIsSameMkt = False Then

            ' Modify mode always forces a rebuild, even when the market is unchanged.
            If Me.mlbnIsSameMkt = False OrElse Order.Mode = OrderEntryMode.ORDER_MODIFY Then

                Me.ClearControls()

                Me.lbInitialiseControls = False

                'Populate the Exchange drop-down with the parameter 
                'passed (if any)
                If ALWAYS_USE_DEFAULT_EXCHANGE AndAlso DEFAULT_EXCHANGE.Length > 0 Then

                    'Set Default Exchange only if it is available in a List
                    If Order.Exchange = General.GetExchangeName Then
                        ' The default replaces the exchange only when the order still holds the
                        ' value returned by General.GetExchangeName; any other exchange on the
                        ' order wins.
                        Equity_tsExchange.Text = DEFAULT_EXCHANGE
                    Else
                        Equity_tsExchange.Text = Order.Exchange
                    End If
                Else
                    Equity_tsExchange.Text = Order.Exchange
                End If

                If ClientMaster.blnDisableControlsOnSnSFutureControl AndAlso Not Order.UsedForBulkOrders Then
                    'Disable the Exchange ComboBox
                    Equity_tsExchange.Enabled = False
                End If


                ' Passes the order's market on, so that dependent controls are reloaded for that
                ' market.
                Me.tsExchange_OnSelectedIndexChanged(Order.Market)

                Me.lbInitialiseControls = True

            ElseIf ClientMaster.blnDisableControlsOnSnSFutureControl AndAlso Not Order.UsedForBulkOrders Then

                'Disable the Exchange ComboBox
                Equity_tsExchange.Enabled = False
                ' On this path the quantity box is also locked, unlike in the rebuild branch
                ' above.
                txtQty.Enabled = False

            End If

            If Me.mlbnIsSameMkt = False OrElse Order.Mode = OrderEntryMode.ORDER_MODIFY Then
                'Disable (greyed out) all the fields created till now
                'e.g. dtExpiry, scStrike and dgPrice
                If Equity_tsDropDown.Items.Count = 1 OrElse (Not Order.ContractInfo Is Nothing AndAlso Order.ContractInfo.IsSpreadContract) Then
                    Me.ExpirySrike_Click(Order.Exchange.Trim.ToUpper, General.GetExchangeName)
                End If

                'Set the cursor in the symbol textbox
                Me.SetEqtyTextBox()

                'If the page if Modify, Copy page etc then 
                'Initialize all controls so that only minimum necessary controls are visible in page
                Me.InitialisePage()
            Else
                Me.ExpirySrike_Click(Order.Exchange.Trim.ToUpper, General.GetExchangeName)
            End If

            If Order.ExchangeID = General.EX_NSE_VALUE AndAlso Order.MarketID = General.MKT_DERIVATIVE_VALUE Then
                txtSymbol.Text = General.GetExchangeName
                txtSymbol.Enabled = False
            End If

            If Not bL Is Nothing Then
                If Not bL.LoginDetails Is Nothing Then
                    lgnBackOfficeId.LoginDetails = bL.LoginDetails

                    If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                        If Not bL.LoginDetails.DMA_Brokers Is Nothing _
                        AndAlso bL.LoginDetails.DMA_Brokers.Length > 0 Then
                            ' The broker list is filled only once; later calls just clear the
                            ' selection, so repeated calls do not add duplicate brokers.
                            If cmbDMABrokers.Items.Count = 0 Then
                                cmbDMABrokers.Items.AddRange(bL.LoginDetails.DMA_Brokers)
                            Else
                                cmbDMABrokers.SelectedIndex = -1
                            End If
                        End If
                    End If
                End If
            End If

            ' In modify mode the price box is left in whatever state it already has.
            If Order.Mode <> OrderEntryMode.ORDER_MODIFY Then
                txtPrice.Enabled = True
            End If

            ' Commodity exchanges, NSE or ZALVITRO commodities, and any currency market get live
            ' contract details. This condition must stay in step with the one in
            ' AssignLabelValues.
            If Order.Exchange.Trim.ToUpper = General.EX_MCX OrElse Order.Exchange.Trim.ToUpper = General.EX_NCDEX OrElse (Order.Exchange.Trim.ToUpper = General.EX_NSE AndAlso Order.Market.Trim.ToUpper = General.MKT_COMMODITIES.Trim.ToUpper) OrElse (Order.Exchange.Trim.ToUpper = General.EX_ZALVITRO AndAlso Order.Market.Trim.ToUpper = General.MKT_COMMODITIES.Trim.ToUpper) OrElse Order.Market.Trim.ToUpper = General.MKT_CURRENCY.Trim.ToUpper Then

                Order.SetScriptInfoDetails()


                lbLTP.Text = GenerateLTP()
                lbNetChangePercent.Text = GeneratenetPercentage()
                txtupcase.Text = GenerateBasePrice()
                lbllotSize.Text = Generatelotsize()

                ' For currency markets the trading-unit and quotation-unit suffixes are skipped,
                ' so both labels keep their plain generated text.
                If Order.Market.Trim.ToUpper <> General.MKT_CURRENCY.Trim.ToUpper Then
                    lbllotSize.Text = Generatelotsize()
                    If Not Order.ContractInfo Is Nothing Then
                        lbllotSize.Text = lbllotSize.Text & GenerateTradingUnit() & Order.ContractInfo.TradingUnitDisplay & Generateend()
                    End If
                    If Not Order.ContractInfo Is Nothing AndAlso Order.ContractInfo.QuotationUnit <> 0 Then
                        ' The suffix is added only when QuotationUnit is non-zero; with a unit of
                        ' 0 the label shows just the net-change text.
                        lbNetChangePercent.Text = lbNetChangePercent.Text & GenerateQuatationUnit() & Order.ContractInfo.QuotationUnit & GenerateQuatationUnitMetric() & Order.ContractInfo.QuotationMetric & Generateend()
                    End If
                End If

                lbNetChangePercent.TextAlign = Drawing.ContentAlignment.TopLeft
                lbllotSize.AutoSize = True
                lbllotSize.TextAlign = Drawing.ContentAlignment.TopLeft

                Me.txtupcase.Enabled = False

            Else

                ' Exchanges and markets outside the test above get the not-available texts, and
                ' the lot size and net-change labels get no contract suffixes.
                lbLTP.Text = GenerateLTP_NA()
                txtupcase.Text = GenerateBasePrice_NA()
                Me.txtupcase.Enabled = False
                lbllotSize.Text = Generatelotsize()
                lbNetChangePercent.Text = GeneratenetPercentage()
                lbNetChangePercent.AutoSize = True

            End If

            Call AssignLabelformodify_OrCopy(e)

            ' In modify mode, NSE derivative orders always get an editable order type; other
            ' markets get one only when the current type is SL or OCO.
            If Order.Mode = OrderEntryMode.ORDER_MODIFY Then
                If ClientMaster.objINLogin.GetExchangeId(Order.Exchange) = General.EX_NSE_VALUE AndAlso ClientMaster.objINLogin.GetMarketId(Order.Market) = General.MKT_DERIVATIVE_VALUE Then
                    Equity_tsDropDown.Enabled = True
                Else
                    If Equity_tsDropDown.Text.ToUpper = General.ORDER_TYPE_SL.ToUpper OrElse Equity_tsDropDown.Text.ToUpper = General.ORDER_TYPE_OCO.ToUpper Then
                        Equity_tsDropDown.Enabled = True
                    End If
                End If

                ' NSE currency orders are also re-enabled, even when the SL/OCO test above did not
                ' match.
                If ClientMaster.objINLogin.GetMarketId(Order.Market) = General.MKT_CURRENCY_VALUE Then
                    If ClientMaster.objINLogin.GetExchangeId(Order.Exchange) = General.EX_NSE_VALUE Then Equity_tsDropDown.Enabled = True
                End If
            End If

            ' Applied last, so bulk orders always end with the exchange locked, whatever the
            ' earlier branches set.
            If Order.UsedForBulkOrders Then
                Equity_tsExchange.Enabled = False
            End If

        Else

            ' In DMA mode the manual BO-ID combo is locked and the broker combo is editable except
            ' when modifying; otherwise the reverse holds.
            If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                'disable because user cannot manually input BO-ID in DMA
                cmbBackOfficeId.Enabled = False

                If Order.Mode = OrderEntryMode.ORDER_MODIFY Then
                    cmbDMABrokers.Enabled = False
                Else
                    cmbDMABrokers.Enabled = True
                End If
            Else
                'Diplay drop down for manual BO-ID
                cmbBackOfficeId.Enabled = True
                'hide drop down for DMA when not req
                cmbDMABrokers.Enabled = False
            End If

            If ClientMaster.IVRS_LOGIN Then
                ' IVRS logins get a fixed back-office ID that the user cannot edit.
                lgnBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                lgnBackOfficeId.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Unlike the handler, this adds the trading-unit and quotation-unit suffixes for currency
    ''' markets as well.
    ''' </summary>
    Private Sub AssignLabelValues()
        If Order.Exchange.Trim.ToUpper = General.EX_MCX OrElse Order.Exchange.Trim.ToUpper = General.EX_NCDEX OrElse (Order.Exchange.Trim.ToUpper = General.EX_NSE AndAlso Order.Market.Trim.ToUpper = General.MKT_COMMODITIES.Trim.ToUpper) OrElse (Order.Exchange.Trim.ToUpper = General.EX_ZALVITRO AndAlso Order.Market.Trim.ToUpper = General.MKT_COMMODITIES.Trim.ToUpper) OrElse Order.Market.Trim.ToUpper = General.MKT_CURRENCY.Trim.ToUpper Then

            Order.SetScriptInfoDetails()


            lbLTP.Text = GenerateLTP()
            txtupcase.Text = GenerateBasePrice()
            lbllotSize.Text = Generatelotsize()

            ' Without ContractInfo the lot size label keeps just the generated lot size text.
            If Not Order.ContractInfo Is Nothing Then
                lbllotSize.Text = lbllotSize.Text & GenerateTradingUnit() & Order.ContractInfo.TradingUnitDisplay & Generateend()
            End If
            lbNetChangePercent.Text = GeneratenetPercentage()
            If Not Order.ContractInfo Is Nothing AndAlso Order.ContractInfo.QuotationUnit <> 0 Then
                lbNetChangePercent.Text = lbNetChangePercent.Text & GenerateQuatationUnit() & Order.ContractInfo.QuotationUnit & GenerateQuatationUnitMetric() & Order.ContractInfo.QuotationMetric & Generateend()
            End If

            lbNetChangePercent.TextAlign = Drawing.ContentAlignment.TopLeft
            lbllotSize.AutoSize = True
            lbllotSize.TextAlign = Drawing.ContentAlignment.TopLeft
            Me.txtupcase.Enabled = False

        Else

            lbLTP.Text = GenerateLTP_NA()
            txtupcase.Text = GenerateBasePrice_NA()
            Me.txtupcase.Enabled = False

            lbllotSize.Text = Generatelotsize()
            lbNetChangePercent.Text = GeneratenetPercentage()
            lbNetChangePercent.AutoSize = True

        End If

    End Sub

End Class
End Namespace
