' Prepares the futures buy/sell order-entry control when it loads by filling in and enabling or
' locking its price, trigger price, protection and disclosed-quantity fields, plus the price label
' and the parameter-order list. It reads the entry context from PlusOrderEntryData: mode, market,
' contract info, buy/sell side and any existing order price. It also reads the live ask or bid
' from QuoteUtils and the current exchange and order-type combo text. The steps run in a fixed
' order: disclosed quantity, the preference default for protection, an optional re-selection of
' the order type, one branch per order type, and last the IOC entry in the parameter list. The
' later steps read field text that the earlier steps wrote.
Imports Constants.Status
Imports Constants.Text
Imports Constants.OrderConstants
Imports Constants.Messages
Imports Constants.InfoText
Imports OrderEntry.Main
Imports MTMSession
Imports GenericSocketLibrary

Imports KeyMaps
Imports Utilities
Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "EventHandlers"

    ''' <summary>
    ''' Runs every step in one pass with no early exit, so each field ends up with whatever the last
    ''' matching step wrote; moving a block earlier or later changes the outcome.
    ''' </summary>
    Private Sub BuySellFuturesControl_Load(sender As Object, e As EventArgs)

        ' Double buffering stops the many text and Enabled changes below from repainting the
        ' control piece by piece.
        Me.DoubleBuffered = True

        ' Price starts editable, and only the market and SLM branches lock it again further down.
        tbPrice.Enabled = True

        ' NSE commodities lock the disclosed quantity only for SL and SLM orders, while NSE
        ' derivatives lock it for every order type; any other exchange or market leaves it
        ' editable with its current text.
        If (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE AndAlso QuoteUtilsNew.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
            ' Trimmed, upper-cased comparison, so " sl " and "SL" both match; the same
            ' normalisation is used for most order-type tests in this method.
            If cmbOrderType.Text.Trim().ToUpper() = ORDER_TYPE_SL.ToUpper() OrElse cmbOrderType.Text.Trim().ToUpper() = ORDER_TYPE_SLM.ToUpper() Then
                tbDiscQty.Text = BuySellControlBase.NSE_PRICE
                tbDiscQty.Enabled = False
            Else
                tbDiscQty.Enabled = True
            End If
        Else
            If (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE AndAlso QuoteUtilsNew.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_DERIVATIVE_VALUE) Then
                tbDiscQty.Text = BuySellControlBase.NSE_PRICE
                tbDiscQty.Enabled = False
            Else
                tbDiscQty.Enabled = True
            End If
        End If

        ' Preference default for protection, used further down as a fallback whenever the contract
        ' supplies no usable default of its own.
        Dim defaultProtection As Double = 0
        ' Slot 21 of OrderPrefSettings is read as text and converted to Double by implicit
        ' conversion, so a non-blank value must be numeric; a blank value leaves the default at 0,
        ' which later means "no preference".
        If Not String.IsNullOrEmpty(PlusOrderEntryData.OrderPrefSettings(21).Trim()) Then
            defaultProtection = PlusOrderEntryData.OrderPrefSettings(21)
        End If

        ' Sets the default label first; the OCO branch overwrites it later.
        lblPriceDesc.Text = GetAmtDiscDescription()
        ' SetOrdTypeBasedOnExchSegment runs before any cmbOrderType test below, so the order type
        ' it picks decides which branch runs. In ModifyOrder mode it is skipped and the combo text
        ' is used as it is.
        If lbInitialiseControls Then
            If Not PlusOrderEntryData.Mode = Constants.OrderEntryModes.ModifyOrder Then

                SetOrdTypeBasedOnExchSegment(cbExchanges.Text.Trim(), cmbMarketSegment.Text.Trim())
            End If
        End If
        ' Reference price shared by the LIMIT, SL and OCO branches; it stays 0 unless a quote or a
        ' contract default replaces it.
        Dim refPrice As Double = 0
        ' LIMIT: the trigger is not used, so it is cleared and locked, and protection starts
        ' editable before its default is chosen.
        If (cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_LIMIT.ToUpper()) Then

            tbTrgPrice.Enabled = False
            tbTrgPrice.Text = BuySellControlBase.NSE_PRICE
            tbProtection.Enabled = True

            ' In the SLB market, protection is always cleared and locked for LIMIT orders,
            ' whatever the contract or preference defaults say.
            If (QuoteUtilsNew.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_SLB_VALUE) Then
                tbProtection.Text = BuySellControlBase.NSE_PRICE
                tbProtection.Enabled = False


            Else
                ' A contract default protection counts only when it is non-blank, numeric and
                ' non-zero. Even then it is written only if IsDefaultOrdSettings is set, and
                ' otherwise the field keeps its current text. Example: if defaultProtPer is "0"
                ' and the preference is 2.5, the else path writes 2.5. If both are zero or blank,
                ' it writes NSE_PRICE.
                If Not PlusOrderEntryData.ContractInfo Is Nothing AndAlso Not String.IsNullOrWhiteSpace(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso IsNumeric(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso Decimal.Compare(PlusOrderEntryData.ContractInfo.defaultProtPer, Decimal.Zero) <> 0 Then
                    If PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings Then
                        tbProtection.Text = PlusOrderEntryData.ContractInfo.defaultProtPer
                    End If
                Else
                    If defaultProtection <> 0 Then
                        tbProtection.Text = defaultProtection
                    Else
                        tbProtection.Text = BuySellControlBase.NSE_PRICE
                    End If
                End If
            End If


            ' A buy takes the ask and a sell takes the bid. A quote at or below zero is accepted
            ' only when the contract's NegativeFlag is N. Example: a buy with ask 101.5 sets
            ' refPrice 101.5. An ask of -2 is taken only with flag N, and otherwise refPrice stays
            ' 0.
            If PlusOrderEntryData.BuySellIndicator = Constants.General.BUY.ToUpper() Then
                If CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) > 0 OrElse (CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)) Then
                    refPrice = CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID))


                End If
            Else
                If CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) > 0 OrElse (CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)) Then
                    refPrice = CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID))

                End If
            End If
            ' When the contract has IsDefaultOrdSettings and a numeric defaultPrice, that price
            ' replaces the quote. The order-type test here compares the raw combo text, without
            ' trim or upper-casing. Example: ask 101.5 with defaultPrice "100" gives refPrice 100.
            If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                If (PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings) Then
                    If (cmbOrderType.Text <> Constants.General.ORDER_TYPE_MKT AndAlso cmbOrderType.Text <> Constants.General.ORDER_TYPE_SLM) Then
                        If IsNumeric(PlusOrderEntryData.ContractInfo.defaultPrice) Then
                            refPrice = PlusOrderEntryData.ContractInfo.defaultPrice
                        End If
                    End If
                End If
            End If

            ' A positive refPrice is always written. Zero or a negative refPrice is written only
            ' for contracts with NegativeFlag N, so with flag N even a zero quote ends up
            ' formatted into the price box.
            If refPrice > 0 OrElse (refPrice <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)) Then
                ' Currency uses the currency format, and ZALVITRO or NSE commodities pick a format
                ' from DecimalLocator. Every other case uses COMMODITY_PRICE_FORMAT2. A
                ' DecimalLocator outside 1 to 4 matches no Case, so tbPrice keeps its previous
                ' text.
                If (PlusOrderEntryData.MarketID = Constants.General.MKT_CURRENCY_VALUE) Then
                    tbPrice.Text = String.Format(BuySellControlBase.CURRENCY_PRICE_FORMAT, refPrice)
                Else
                    If ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then
                        If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                            Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                                Case 1
                                    tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT1, refPrice)
                                Case 2
                                    tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                                Case 3
                                    tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT3, refPrice)
                                Case 4
                                    tbPrice.Text = String.Format(BuySellControlBase.CURRENCY_PRICE_FORMAT, refPrice)
                            End Select

                        Else
                            tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                        End If
                    Else
                        tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                    End If

                End If
                ' Once a reference price has been written, protection is cleared and locked for
                ' LIMIT orders.
                tbProtection.Text = NSE_PRICE
                tbProtection.Enabled = False

            Else
                ' If no reference price was used, the existing order price is copied when it is
                ' numeric and positive, or when it is zero or negative and the flag is N. Unlike
                ' the SL and OCO branches, this test lets a zero price through.
                If ((IsNumeric(PlusOrderEntryData.Price)) AndAlso (CDbl(PlusOrderEntryData.Price) > 0 OrElse (CDbl(PlusOrderEntryData.Price) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)))) Then
                    tbPrice.Text = PlusOrderEntryData.Price
                End If
            End If
            ' Final protection lock for LIMIT. With flag N, protection is locked when the price is
            ' numeric zero or still NSE_PRICE. Without flag N, it is locked for any non-zero
            ' numeric price or for the SLB market. Example: with flag not N and price "0",
            ' protection stays as set above.
            If (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N) Then
                If (IsNumeric(tbPrice.Text) AndAlso CDbl(tbPrice.Text) = 0) OrElse (tbPrice.Text.Trim = NSE_PRICE) Then
                    tbProtection.Text = NSE_PRICE
                    tbProtection.Enabled = False
                End If
            Else
                If (IsNumeric(tbPrice.Text) AndAlso CDbl(tbPrice.Text) <> 0) OrElse PlusOrderEntryData.Market = Constants.General.MKT_SLB Then
                    tbProtection.Text = NSE_PRICE
                    tbProtection.Enabled = False
                End If
            End If

        ElseIf (cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_MKT.ToUpper()) Then

            tbTrgPrice.Text = NSE_PRICE
            tbTrgPrice.Enabled = False
            tbPrice.Enabled = False
            tbProtection.Enabled = True
            ' The price box gets one of the at-market text constants instead of a number. The
            ' constant is chosen the same way as the LIMIT formats: currency, then ZALVITRO or NSE
            ' commodities by DecimalLocator, then FORMAT1 for everything else.
            If (EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
                tbPrice.Text = VSAtMKT_CURPRICE
            Else
                If ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then


                    If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                        Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                            Case 1
                                tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT0
                            Case 2
                                tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                            Case 3
                                tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT2
                            Case 4
                                tbPrice.Text = VSAtMKT_CURPRICE
                        End Select

                    Else
                        tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                    End If
                Else
                    tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                End If

            End If
            ' Same protection default rule as for LIMIT: a usable contract default is written only
            ' under IsDefaultOrdSettings, and otherwise the preference value or NSE_PRICE is
            ' written.
            If Not PlusOrderEntryData.ContractInfo Is Nothing AndAlso Not String.IsNullOrWhiteSpace(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso IsNumeric(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso Decimal.Compare(PlusOrderEntryData.ContractInfo.defaultProtPer, Decimal.Zero) <> 0 Then
                If PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings Then
                    tbProtection.Text = PlusOrderEntryData.ContractInfo.defaultProtPer
                End If
            Else
                If defaultProtection <> 0 Then
                    tbProtection.Text = defaultProtection
                Else
                    tbProtection.Text = BuySellControlBase.NSE_PRICE
                End If
            End If


        ElseIf cmbOrderType.Text.Trim().ToUpper = ORDER_TYPE_STOPLOSS_CONV.ToUpper Then

            tbTrgPrice.Enabled = False
            tbTrgPrice.Text = NSE_PRICE
        ElseIf cmbOrderType.Text.Trim().ToUpper = ORDER_TYPE_STOPLOSS_NONCONV.ToUpper Then

            tbTrgPrice.Enabled = True
        ElseIf (cmbOrderType.Text.Trim().ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper) Then

            tbTrgPrice.Enabled = False
            tbTrgPrice.Text = NSE_PRICE
        ElseIf (cmbOrderType.Text.Trim().ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper) Then

            tbTrgPrice.Enabled = True

            If Not PlusOrderEntryData.Mode = Constants.OrderEntryModes.ModifyOrder Then

                If (tbTrgPrice.Text = BuySellControlBase.NSE_PRICE) Then

                    ' The trigger text is chosen like the price formats: currency first, then
                    ' ZALVITRO or NSE commodities by DecimalLocator, and otherwise FORMAT1. A
                    ' DecimalLocator outside 1 to 4 leaves the trigger as NSE_PRICE.
                    If (EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_CURRENCY_VALUE) Then

                        tbTrgPrice.Text = BuySellControlBase.VSATMKT_CURRTRGPRICE

                    ElseIf ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then
                        If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                            Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                                Case 1
                                    tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT0
                                Case 2
                                    tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT1
                                Case 3
                                    tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT2
                                Case 4
                                    tbTrgPrice.Text = BuySellControlBase.VSATMKT_CURRTRGPRICE

                            End Select

                        Else
                            tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT1
                        End If
                    Else
                        tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT1
                    End If
                End If
            End If
            ' Protection is reset here. Its Enabled state is set now from the price box as it
            ' stands, and set again below after the price is filled in.
            tbProtection.Text = NSE_PRICE

            If (QuoteUtilsNew.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_SLB_VALUE) Then
                tbProtection.Enabled = False
            Else
                ' Protection can be edited only when the price is not a number or is numeric zero.
                ' Example: "0" enables it and "250.00" disables it.
                If (Not IsNumeric(tbPrice.Text) OrElse (IsNumeric(tbPrice.Text) AndAlso CDbl(tbPrice.Text) = 0)) Then
                    tbProtection.Enabled = True
                Else
                    tbProtection.Enabled = False
                End If
            End If
            ' This part repeats the LIMIT price logic for SL: the ask or bid by side, overridden
            ' by the contract default price, then formatted by market and DecimalLocator.
            If cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_SL.ToUpper() Then
                If (PlusOrderEntryData.BuySellIndicator = Constants.General.BUY.ToUpper()) Then
                    If (CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) > 0 OrElse (CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N))) Then
                        refPrice = CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID))

                    End If


                Else
                    If (CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) > 0 OrElse (CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N))) Then
                        refPrice = CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID))

                    End If

                End If
                If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                    If (PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings) Then
                        If (cmbOrderType.Text <> Constants.General.ORDER_TYPE_MKT AndAlso cmbOrderType.Text <> Constants.General.ORDER_TYPE_SLM) Then
                            If IsNumeric(PlusOrderEntryData.ContractInfo.defaultPrice) Then
                                refPrice = PlusOrderEntryData.ContractInfo.defaultPrice
                            End If
                        End If
                    End If
                End If

                ' Same acceptance rule as for LIMIT: zero or a negative reference price is
                ' formatted only when NegativeFlag is N.
                If refPrice > 0 OrElse (refPrice <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)) Then
                    If (PlusOrderEntryData.MarketID = Constants.General.MKT_CURRENCY_VALUE) Then

                        tbPrice.Text = String.Format(BuySellControlBase.CURRENCY_PRICE_FORMAT, refPrice)
                    Else
                        If ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then
                            If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                                Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                                    Case 1
                                        tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT1, refPrice)
                                    Case 2
                                        tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                                    Case 3
                                        tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT3, refPrice)
                                    Case 4
                                        tbPrice.Text = String.Format(BuySellControlBase.CURRENCY_PRICE_FORMAT, refPrice)
                                End Select
                            Else
                                tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                            End If
                        Else
                            tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                        End If
                    End If
                Else


                    ' The numeric check covers both comparisons. The order price is copied when it is
                    ' numeric and positive, or when it is negative and the flag is N. A zero price
                    ' is never copied in this branch.
                    If ((IsNumeric(PlusOrderEntryData.Price)) AndAlso (CDbl(PlusOrderEntryData.Price) > 0 OrElse ((CDbl(PlusOrderEntryData.Price) < 0) AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)))) Then
                        tbPrice.Text = PlusOrderEntryData.Price
                    End If
                End If

                ' SLB locks protection. Otherwise its Enabled state is worked out again from the
                ' price just written, so a filled limit price locks it and a zero or non-numeric
                ' price leaves it open.
                If QuoteUtilsNew.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_SLB_VALUE Then
                    tbProtection.Text = BuySellControlBase.NSE_PRICE
                    tbProtection.Enabled = False
                Else
                    tbProtection.Enabled = (Not IsNumeric(tbPrice.Text) OrElse CDbl(tbPrice.Text) = 0)
                    ' Inside this block ContractInfo is known to be non-null, so the choice rests
                    ' on NegativeFlag. A contract with flag N gets protection cleared and locked,
                    ' and any other flag gets defaultProtPer, provided IsDefaultOrdSettings is
                    ' set.
                    If PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso IsNumeric(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso Decimal.Compare(PlusOrderEntryData.ContractInfo.defaultProtPer, Decimal.Zero) <> 0 Then
                        If PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings Then
                            If PlusOrderEntryData.ContractInfo Is Nothing OrElse PlusOrderEntryData.ContractInfo.NegativeFlag <> Constants.General.N Then
                                tbProtection.Text = PlusOrderEntryData.ContractInfo.defaultProtPer
                            Else
                                tbProtection.Text = BuySellControlBase.NSE_PRICE
                                tbProtection.Enabled = False

                            End If

                        End If

                    Else

                        ' The preference default applies only while the price is numeric zero.
                        ' Even then, it is replaced by a cleared, locked field only when the
                        ' market is SLB and the flag is N. Example: preference 2.5, price "0",
                        ' non-SLB market gives protection 2.5.
                        If defaultProtection <> 0 AndAlso IsNumeric(tbPrice.Text) AndAlso CDbl(tbPrice.Text) = 0 Then
                            If (PlusOrderEntryData.Market <> Constants.General.MKT_SLB OrElse (PlusOrderEntryData.ContractInfo Is Nothing OrElse PlusOrderEntryData.ContractInfo.NegativeFlag <> Constants.General.N)) Then
                                tbProtection.Text = defaultProtection
                            Else
                                tbProtection.Text = BuySellControlBase.NSE_PRICE
                                tbProtection.Enabled = False


                            End If

                        Else
                            ' If there is no preference or the price is non-zero, protection is
                            ' cleared. It is locked only for SLB or a contract with flag N, and in
                            ' every other case it keeps the Enabled state set above.
                            tbProtection.Text = BuySellControlBase.NSE_PRICE
                            If (PlusOrderEntryData.Market = Constants.General.MKT_SLB OrElse (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)) Then
                                tbProtection.Enabled = False
                            End If

                        End If
                    End If
                End If
            End If


        ElseIf cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_SLM.ToUpper() Then

            ' This is the fallback at-market text for markets that are neither currency nor
            ' ZALVITRO/NSE commodities. The lines below overwrite it.
            tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
            ' For currency markets both the price and an unset trigger take the currency at-market
            ' text. The ZALVITRO or NSE commodity formats are applied only in the non-currency
            ' path.
            If (EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_CURRENCY_VALUE) Then

                tbPrice.Text = BuySellControlBase.VSAtMKT_CURPRICE
                If (tbTrgPrice.Text = BuySellControlBase.NSE_PRICE) Then
                    tbTrgPrice.Text = BuySellControlBase.VSAtMKT_CURPRICE
                End If

            Else
                If ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then

                    If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                        Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                            Case 1
                                tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT0
                            Case 2
                                tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                            Case 3
                                tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT2
                            Case 4
                                tbPrice.Text = VSAtMKT_CURPRICE
                        End Select

                    Else
                        tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                    End If
                Else

                    tbPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                End If


                ' The trigger is filled only while it still holds NSE_PRICE. It uses the at-market
                ' price constants instead of the trigger constants used by SL and OCO.
                If (tbTrgPrice.Text = BuySellControlBase.NSE_PRICE) Then

                    If (EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE)) Then

                        If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                            Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                                Case 1
                                    tbTrgPrice.Text = VSAtMKT_COMMPRICE_FORMAT0
                                Case 2
                                    tbTrgPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                                Case 3
                                    tbTrgPrice.Text = VSAtMKT_COMMPRICE_FORMAT2
                                Case 4
                                    tbTrgPrice.Text = VSAtMKT_CURPRICE
                            End Select

                        Else
                            tbTrgPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                        End If
                    Else
                        tbTrgPrice.Text = VSAtMKT_COMMPRICE_FORMAT1
                    End If
                End If
            End If
            ' SLM ends with the price locked, the trigger editable and protection reset and
            ' editable, ready for the default chosen below.
            tbPrice.Enabled = False

            tbTrgPrice.Enabled = True
            tbProtection.Text = NSE_PRICE
            tbProtection.Enabled = True
            If Not PlusOrderEntryData.ContractInfo Is Nothing AndAlso Not String.IsNullOrWhiteSpace(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso IsNumeric(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso Decimal.Compare(PlusOrderEntryData.ContractInfo.defaultProtPer, Decimal.Zero) <> 0 Then
                If PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings Then
                    tbProtection.Text = PlusOrderEntryData.ContractInfo.defaultProtPer
                End If

            Else
                If (defaultProtection <> 0) Then

                    ' The preference default applies only if the price box holds numeric zero; the
                    ' at-market text written above is what gets tested here.
                    If IsNumeric(tbPrice.Text) AndAlso CDbl(tbPrice.Text) = 0 Then
                        tbProtection.Text = defaultProtection
                    Else
                        tbProtection.Text = BuySellControlBase.NSE_PRICE

                    End If

                Else
                    tbProtection.Text = BuySellControlBase.NSE_PRICE

                End If

            End If

        ElseIf (cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_OCO.ToUpper()) Then
            ' OCO: the trigger is editable and is filled with at-market trigger text only while it
            ' still holds NSE_PRICE, using the same choice as SL.
            tbTrgPrice.Enabled = True
            If (tbTrgPrice.Text = BuySellControlBase.NSE_PRICE) Then

                If (EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_CURRENCY_VALUE) Then

                    tbTrgPrice.Text = BuySellControlBase.VSATMKT_CURRTRGPRICE

                ElseIf ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then
                    If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                        Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                            Case 1
                                tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT0
                            Case 2
                                tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT1
                            Case 3
                                tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT2
                            Case 4
                                tbTrgPrice.Text = BuySellControlBase.VSATMKT_CURRTRGPRICE

                        End Select

                    Else
                        tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT1
                    End If
                Else
                    tbTrgPrice.Text = BuySellControlBase.VSATMKT_COMMTRGPRICE_FORMAT1
                End If

            End If
            ' The label set earlier from GetAmtDiscDescription is replaced for OCO.
            lblPriceDesc.Text = "Stop Loss Trigger Price"
            ' The reference price comes from the ask or bid by side, then the contract default
            ' price overrides it, as in LIMIT and SL.
            If (PlusOrderEntryData.BuySellIndicator = Constants.General.BUY.ToUpper()) Then
                If (CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) > 0 OrElse (CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N))) Then
                    refPrice = CDbl(QuoteUtils.GetAskPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID))

                End If

            Else
                If (CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) > 0 OrElse (CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID)) <= 0 AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N))) Then
                    refPrice = CDbl(QuoteUtils.GetBidPriceFromHash(PlusOrderEntryData.Token, PlusOrderEntryData.ExchangeID, PlusOrderEntryData.MarketID))

                End If
            End If
            If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                If (PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings) Then
                    If (cmbOrderType.Text <> Constants.General.ORDER_TYPE_MKT AndAlso cmbOrderType.Text <> Constants.General.ORDER_TYPE_SLM) Then
                        If IsNumeric(PlusOrderEntryData.ContractInfo.defaultPrice) Then
                            refPrice = PlusOrderEntryData.ContractInfo.defaultPrice
                        End If
                    End If
                End If
            End If

            ' Unlike LIMIT and SL, OCO formats only a strictly positive reference price. Example:
            ' with flag N and an ask of -3, refPrice is -3 but is not written, and the existing
            ' order price is copied instead if it is negative.
            If refPrice > 0 Then
                If (PlusOrderEntryData.MarketID = Constants.General.MKT_CURRENCY_VALUE) Then

                    tbPrice.Text = String.Format(BuySellControlBase.CURRENCY_PRICE_FORMAT, refPrice)
                Else
                    If ((EMS.GetMarketId(PlusOrderEntryData.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_ZALVITRO_VALUE) OrElse (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_NSE_VALUE))) Then
                        If PlusOrderEntryData.ContractInfo IsNot Nothing Then
                            Select Case PlusOrderEntryData.ContractInfo.DecimalLocator
                                Case 1
                                    tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT1, refPrice)
                                Case 2
                                    tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                                Case 3
                                    tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT3, refPrice)
                                Case 4
                                    tbPrice.Text = String.Format(BuySellControlBase.CURRENCY_PRICE_FORMAT, refPrice)
                            End Select
                        Else
                            tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                        End If
                    Else
                        tbPrice.Text = String.Format(BuySellControlBase.COMMODITY_PRICE_FORMAT2, refPrice)
                    End If
                End If
            Else


                ' The numeric check covers both comparisons. A positive price is copied, a negative one
                ' only with flag N, and zero never.
                If ((IsNumeric(PlusOrderEntryData.Price)) AndAlso (CDbl(PlusOrderEntryData.Price) > 0 OrElse ((CDbl(PlusOrderEntryData.Price) < 0) AndAlso (PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso PlusOrderEntryData.ContractInfo.NegativeFlag = Constants.General.N)))) Then
                    tbPrice.Text = PlusOrderEntryData.Price
                End If
            End If


            ' Protection stays open for OCO. It takes the contract default, or else the preference
            ' value if the price is numeric zero, and otherwise it is cleared.
            If PlusOrderEntryData.ContractInfo IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso IsNumeric(PlusOrderEntryData.ContractInfo.defaultProtPer) AndAlso Decimal.Compare(PlusOrderEntryData.ContractInfo.defaultProtPer, Decimal.Zero) <> 0 Then
                If PlusOrderEntryData.ContractInfo.IsDefaultOrdSettings Then
                    tbProtection.Text = PlusOrderEntryData.ContractInfo.defaultProtPer
                End If

            Else
                If defaultProtection <> 0 AndAlso IsNumeric(tbPrice.Text) AndAlso CDbl(tbPrice.Text) = 0 Then
                    tbProtection.Text = defaultProtection
                Else

                    tbProtection.Text = BuySellControlBase.NSE_PRICE
                End If

            End If
        Else
            ' Any other order type only has its trigger made editable, and every other field keeps
            ' the values set above.
            tbTrgPrice.Enabled = True

        End If


        ' Taken together, this test is true only for OCO, which makes sure the IOC entry is
        ' present. The Contains checks keep the list free of duplicates when the handler runs more
        ' than once.
        If (cmbOrderType.Text.Trim().ToUpper <> Constants.General.ORDER_TYPE_SLM.ToUpper AndAlso cmbOrderType.Text.Trim().ToUpper <> Constants.General.ORDER_TYPE_SL.ToUpper AndAlso cmbOrderType.Text.Trim().ToUpper = Constants.General.ORDER_TYPE_OCO.ToUpper) Then
            If Not cmbParameterOrder.Items.Contains(Constants.OrderConstants.PARAMORDERIOC) Then
                cmbParameterOrder.Items.Add(Constants.OrderConstants.PARAMORDERIOC)
            End If
        ElseIf (QuoteUtilsNew.GetExchangeId(cbExchanges.Text) = Constants.General.EX_MCX_VALUE AndAlso (cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_SLM.ToUpper OrElse cmbOrderType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_SL.ToUpper)) Then
            If cmbParameterOrder.Items.Contains(Constants.OrderConstants.PARAMORDERIOC) Then
                cmbParameterOrder.Items.Remove(Constants.OrderConstants.PARAMORDERIOC)

            End If
        End If


    End Sub
#End Region

End Class
End Namespace
