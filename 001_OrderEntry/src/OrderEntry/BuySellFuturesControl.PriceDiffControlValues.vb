' Copies the order-entry form's control values into the shared PriceDiffOrderEntry, branching on
' the entry's Mode; any Mode other than insert, execute or cancel leaves the entry untouched.
' Insert and execute read the instrument from CurrentDepthControl and quantities, prices and
' retention from the form. For NSE and NCDEX orders with a protection percentage, they also swap
' the price for a protected limit built from live ask, bid or LTP and trimmed to the contract tick
' size. Cancel mode copies the editable fields as typed and asks before the participant moves away
' from SubBrokerCode. Both paths cache ContractInfo on the entry and stamp user and back-office
' ids.
Option Strict Off
Option Explicit On

Imports System.Resources
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports Constants.General
Imports Utilities
Imports ZALRORO
Imports Utilities.ScreensConstants

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl
        ''' <summary>
        ''' The entry this class fills; its Mode picks the branch in AsscheckedControlValues, and
        ''' ContractInfo and LTP set on it persist between calls.
        ''' </summary>
        Dim PriceDiffOrderEntry As DerivativesOrderEntry
        ''' <summary>
        ''' Compared in cancel mode with the participant combo; a difference triggers a Yes/No
        ''' prompt, and Nothing here makes the Trim call throw NullReferenceException.
        ''' </summary>
        Dim SubBrokerCode As String

#Region "Assign Control values to Price diff order entry "
        ''' <summary>
        ''' Writes the form state onto PriceDiffOrderEntry in place and returns nothing; callers
        ''' read the entry afterwards, so the fields that are set, and the order they are set in,
        ''' matter.
        ''' </summary>
        Private Sub AsscheckedControlValues()
            ' Stays at its initial text unless a protected price is computed; it only feeds
            ' PriceDiffOrderEntry.Price.
            Dim proTickSizeValue As String = CStr(0)
            Dim price As Double = 0
            ' Left at 0 when the protection box is empty, so the protection block below is
            ' skipped.
            Dim percentageOfProtectionValue As Double
            ' Declared Long so Mod works in whole scaled units; in every branch a zero TickSize
            ' makes that Mod throw.
            Dim tickSizeValue As Long
            ' Insert and execute share one path that rebuilds the whole entry from the form and
            ' the depth control.
            If (PriceDiffOrderEntry.Mode = OrderEntryModeEnum.EnumInsert OrElse PriceDiffOrderEntry.Mode = OrderEntryModeEnum.EnumExecute) Then
                PriceDiffOrderEntry.Exchange = CStr(cmbExchange.Text)
                PriceDiffOrderEntry.InstrumentName = CurrentDepthControl().InstrumentName
                ' A symbol that is Nothing or that trims to DefaultValueString makes both Symbol
                ' and Name DefaultValueString, so Name is never kept without a Symbol.
                If Not CurrentDepthControl().Symbol Is Nothing AndAlso CurrentDepthControl().Symbol.Trim() <> DefaultValueString Then
                    PriceDiffOrderEntry.Symbol = CurrentDepthControl().Symbol
                    PriceDiffOrderEntry.Name = CurrentDepthControl().Name
                Else
                    PriceDiffOrderEntry.Symbol = DefaultValueString
                    PriceDiffOrderEntry.Name = DefaultValueString
                End If
                PriceDiffOrderEntry.ExpiryDate = CurrentDepthControl().ExpiryDate
                PriceDiffOrderEntry.StrikePrice = CurrentDepthControl().DisplayStrikePrice
                PriceDiffOrderEntry.OptionType = CurrentDepthControl().OptionType
                ' Quantities are stored as trimmed text; nothing here checks that they are
                ' numeric.
                PriceDiffOrderEntry.Volume = CStr(txtQuantity.Text).Trim()
                PriceDiffOrderEntry.DisclosedVolume = CStr(txtDisclosedQuantity.Text).Trim()
                ' ContractInfo is loaded only once and then reused on later calls; it must be in
                ' place before the protection block, which reads its NegativeFlag and TickSize.
                If (PriceDiffOrderEntry.ContractInfo Is Nothing) Then
                    Dim contractInfo As ContractBase = UtilityOrderDetails.GetContractInfo(CurrentDepthControl(), GetExchangeId(PriceDiffOrderEntry.Exchange))
                    PriceDiffOrderEntry.ContractInfo = contractInfo
                End If
                ' The typed price is stored first; the protection block may overwrite it, and when
                ' no positive reference price is found the typed text stays.
                PriceDiffOrderEntry.Price = CStr(txtPrice.Text).Trim()
                PriceDiffOrderEntry.TriggerPrice = CStr(txtTriggerPrice.Text).Trim()
                ' LTP is copied only when the hash holds the key, so a missing entry leaves the
                ' entry's previous LTP unchanged.
                If Not CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                    ' The key has the culture's decimal separator swapped for ".", so under a
                    ' comma culture a key containing "1500,5" is looked up as "1500.5".
                    If CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(PriceDiffOrderEntry.Key().Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")) Then
                        PriceDiffOrderEntry.LTP = CStr(CurrentMarketByPrice.mobjLTPDataHash.Item(PriceDiffOrderEntry.Key().Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")).LTP)
                    End If
                End If
                ' The raw text is stored, not the clamped number below, so a value above 100 is
                ' still carried on the entry even though no protection price is computed from it.
                PriceDiffOrderEntry.ProtectionPercentage = CStr(txtProtectionPercentage.Text).Trim
                If Not String.IsNullOrEmpty(txtProtectionPercentage.Text.Trim) Then
                    ' CDbl parses with the current culture and throws on text that is not numeric.
                    percentageOfProtectionValue = CDbl(txtProtectionPercentage.Text.Trim)

                    ' Values above 100 become 0, and negative values stay negative, so only a
                    ' percentage in the range greater than 0 up to 100 reaches the protection
                    ' block.
                    If (percentageOfProtectionValue > 100) Then
                        percentageOfProtectionValue = 0
                    End If
                End If
                ' Protection pricing applies only to NSE and NCDEX; other exchanges keep the typed
                ' price.
                If ((PriceDiffOrderEntry.Exchange = EX_NSE OrElse PriceDiffOrderEntry.Exchange = EX_NCDEX) AndAlso percentageOfProtectionValue > 0) Then
                    ' Protection runs for market orders, or when the price box holds no real price
                    ' (QUESTION_MARK, HYPEN, DEFAULT_ZERO or DefaultValueString); a real limit
                    ' price typed on a limit order is left alone.
                    If Not (cmbOrderType.Text <> ORDER_TYPE_MKT AndAlso txtPrice.Text <> GlobalConstants.QUESTION_MARK AndAlso txtPrice.Text <> GlobalConstants.HYPEN AndAlso txtPrice.Text <> GlobalConstants.DEFAULT_ZERO AndAlso DefaultValueString <> txtPrice.Text) OrElse txtPrice.Text.Trim() = ORDER_TYPE_MKT Then

                        ' A buy uses the first usable reference in this order: ask, then bid, then
                        ' LTP. A value counts as usable when it is positive, or when the
                        ' contract's NegativeFlag allows non-positive prices.
                        If (PriceDiffOrderEntry.BuySellIndicator = BUY.ToUpper()) Then
                            ' A zero or negative price picked through NegativeFlag still fails the
                            ' price > 0 checks below, so in that case the typed price is kept.
                            If (CDbl(UtilityGetPriceFromRows.GetAskPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) > 0 OrElse (CDbl(UtilityGetPriceFromRows.GetAskPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) <= 0 AndAlso PriceDiffOrderEntry.ContractInfo IsNot Nothing AndAlso PriceDiffOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAGYES)) Then
                                price = CDbl(UtilityGetPriceFromRows.GetAskPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID))
                            ElseIf (CDbl(UtilityGetPriceFromRows.GetBidPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) > 0 OrElse (CDbl(UtilityGetPriceFromRows.GetBidPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) <= 0 AndAlso PriceDiffOrderEntry.ContractInfo IsNot Nothing AndAlso PriceDiffOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAGYES)) Then
                                price = CDbl(UtilityGetPriceFromRows.GetBidPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID))
                            ElseIf (CDbl(UtilityGetPriceFromRows.GetLTPFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) > 0 OrElse (CDbl(UtilityGetPriceFromRows.GetLTPFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) <= 0 AndAlso PriceDiffOrderEntry.ContractInfo IsNot Nothing AndAlso PriceDiffOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAGYES)) Then
                                price = CDbl(UtilityGetPriceFromRows.GetLTPFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID))
                            End If
                            ' The currency branch checks MarketID only, so it runs for either
                            ' exchange; commodities below need NSE, and everything else falls
                            ' through to the two-decimal branch.
                            If (PriceDiffOrderEntry.MarketID = MKT_CURRENCY_VALUE) Then
                                If (price > 0) Then
                                    ' The protection amount is price × percentage / 100, rounded
                                    ' to 4 places before it is scaled to TickSize units.
                                    Dim proTickSize As Double = (price / 100) * percentageOfProtectionValue
                                    proTickSize = Math.Round(proTickSize, 4)
                                    tickSizeValue = PriceDiffOrderEntry.ContractInfo.TickSize
                                    ' The remainder is turned back into price units by dividing by
                                    ' 10000000, so TickSize is read in 10^-7 units here. Example:
                                    ' price 82.5 at 1% gives 0.825, scaled 8250000. With TickSize
                                    ' 25000 the remainder is 0, so the price becomes 82.5 + 0.825
                                    ' = 83.325. A TickSize of 0 makes the Long Mod throw.
                                    Dim remainderValue As Double = CLng(UtilityValidateChar.ShiftDecimalInText(proTickSize, 7)) Mod tickSizeValue
                                    If remainderValue <> 0 Then

                                        ' For a positive tick size the remainder is below
                                        ' TickSize, so the amount is trimmed down to a whole
                                        ' number of ticks.
                                        If (remainderValue >= tickSizeValue) Then
                                            proTickSize = proTickSize + (remainderValue / 10000000)
                                        Else
                                            proTickSize = proTickSize - (remainderValue / 10000000)
                                        End If
                                    End If
                                    ' The protected limit is the reference price plus the
                                    ' protection amount.
                                    proTickSizeValue = CStr(price + (proTickSize))
                                    PriceDiffOrderEntry.Price = (proTickSizeValue)
                                End If
                            ElseIf (PriceDiffOrderEntry.Exchange = EX_NSE AndAlso PriceDiffOrderEntry.MarketID = MKT_COMMODITIES_VALUE) Then
                                If (price > 0) Then
                                    ' Same percentage amount as the currency branch, but the
                                    ' scaling to tick units here is by 10^4.
                                    Dim proTickSize As Double = (price / 100) * percentageOfProtectionValue
                                    proTickSize = Math.Round(proTickSize, 4)
                                    tickSizeValue = PriceDiffOrderEntry.ContractInfo.TickSize
                                    ' NSE commodities use 10^-4 units. Example: price 5000 at 0.5%
                                    ' gives 25, scaled 250000. TickSize 100 leaves remainder 0, so
                                    ' the price is 5000 + 25 = 5025.
                                    Dim remainderValue As Double = CLng(UtilityValidateChar.ShiftDecimalInText(proTickSize, 4)) Mod tickSizeValue

                                    If remainderValue <> 0 Then
                                        If (remainderValue >= tickSizeValue) Then
                                            proTickSize = proTickSize + (remainderValue / 10000)
                                        Else
                                            proTickSize = proTickSize - (remainderValue / 10000)
                                        End If
                                    End If
                                    proTickSizeValue = CStr(price + (proTickSize))
                                    PriceDiffOrderEntry.Price = (proTickSizeValue)
                                End If
                            Else
                                ' Markets that are neither currency nor NSE commodities round the
                                ' amount to 2 places and read TickSize in hundredths.
                                If (price > 0) Then
                                    Dim proTickSize As Double = (price / 100) * percentageOfProtectionValue
                                    proTickSize = Math.Round(proTickSize, 2)
                                    tickSizeValue = PriceDiffOrderEntry.ContractInfo.TickSize
                                    ' Here TickSize is in hundredths. Example: price 250 at 1.5%
                                    ' gives 3.75, scaled 375. TickSize 10 leaves remainder 5,
                                    ' which is subtracted as 0.05, giving 3.70 and a price of 250
                                    ' + 3.70 = 253.7.
                                    Dim remainderValue As Double = CLng(UtilityValidateChar.ShiftDecimalInText(proTickSize, 2)) Mod tickSizeValue

                                    If remainderValue <> 0 Then
                                        ' Small tick sizes (5 or less) compare the remainder
                                        ' against 5 rather than against TickSize; the remainder is
                                        ' still subtracted as hundredths.
                                        If tickSizeValue <= 5 Then
                                            If (remainderValue >= 5) Then
                                                proTickSize = proTickSize + (remainderValue / 100)
                                            Else
                                                proTickSize = proTickSize - (remainderValue / 100)
                                            End If
                                        Else
                                            If (remainderValue >= tickSizeValue) Then
                                                proTickSize = proTickSize + (remainderValue / 100)
                                            Else
                                                proTickSize = proTickSize - (remainderValue / 100)
                                            End If
                                        End If

                                    End If
                                    ' CStr formats with the current culture, so under a
                                    ' comma-decimal culture the stored price reads like "253,7".
                                    proTickSizeValue = CStr(price + (proTickSize))
                                    PriceDiffOrderEntry.Price = (proTickSizeValue)
                                End If
                            End If
                        Else
                            ' A sell reverses the preference, using the first usable value in this
                            ' order: bid, then ask, then LTP. Usability is judged by the same
                            ' NegativeFlag rule as for a buy.
                            If (CDbl(UtilityGetPriceFromRows.GetBidPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) > 0 OrElse (CDbl(UtilityGetPriceFromRows.GetBidPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) <= 0 AndAlso PriceDiffOrderEntry.ContractInfo IsNot Nothing AndAlso PriceDiffOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAGYES)) Then
                                price = CDbl(UtilityGetPriceFromRows.GetBidPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID))
                            ElseIf (CDbl(UtilityGetPriceFromRows.GetAskPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) > 0 OrElse (CDbl(UtilityGetPriceFromRows.GetAskPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) <= 0 AndAlso PriceDiffOrderEntry.ContractInfo IsNot Nothing AndAlso PriceDiffOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAGYES)) Then
                                price = CDbl(UtilityGetPriceFromRows.GetAskPriceFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID))
                            ElseIf (CDbl(UtilityGetPriceFromRows.GetLTPFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) > 0 OrElse (CDbl(UtilityGetPriceFromRows.GetLTPFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID)) <= 0 AndAlso PriceDiffOrderEntry.ContractInfo IsNot Nothing AndAlso PriceDiffOrderEntry.ContractInfo.NegativeFlag = NEGATIVE_FLAGYES)) Then
                                price = CDbl(UtilityGetPriceFromRows.GetLTPFromHash(PriceDiffOrderEntry.Token, PriceDiffOrderEntry.ExchangeID, PriceDiffOrderEntry.MarketID))
                            End If


                            ' Sell amounts are computed exactly as for buys but subtracted.
                            ' Example: currency price 82.5 at 1% gives 0.825, and with TickSize
                            ' 25000 the price becomes 82.5 − 0.825 = 81.675.
                            If (PriceDiffOrderEntry.MarketID = MKT_CURRENCY_VALUE) Then
                                If (price > 0) Then
                                    Dim proTickSize As Double = (price / 100) * percentageOfProtectionValue
                                    proTickSize = Math.Round(proTickSize, 4)
                                    tickSizeValue = PriceDiffOrderEntry.ContractInfo.TickSize
                                    Dim remainderValue As Double = CLng(UtilityValidateChar.ShiftDecimalInText(proTickSize, 7)) Mod tickSizeValue
                                    If remainderValue <> 0 Then

                                        If (remainderValue >= tickSizeValue) Then
                                            proTickSize = proTickSize + (remainderValue / 10000000)
                                        Else
                                            proTickSize = proTickSize - (remainderValue / 10000000)
                                        End If

                                    End If
                                    ' Subtracting the amount gives the protected price; it can
                                    ' reach zero or below only if the percentage is 100.
                                    proTickSizeValue = CStr(price - (proTickSize))
                                    PriceDiffOrderEntry.Price = (proTickSizeValue)
                                End If
                            ElseIf (PriceDiffOrderEntry.Exchange = EX_NSE AndAlso PriceDiffOrderEntry.MarketID = MKT_COMMODITIES_VALUE) Then
                                ' Example: an NSE commodity at 5000 with 0.5% protection and
                                ' TickSize 100 gets 5000 − 25 = 4975.
                                If (price > 0) Then
                                    Dim proTickSize As Double = (price / 100) * percentageOfProtectionValue
                                    proTickSize = Math.Round(proTickSize, 4)
                                    tickSizeValue = PriceDiffOrderEntry.ContractInfo.TickSize
                                    Dim remainderValue As Double = CLng(UtilityValidateChar.ShiftDecimalInText(proTickSize, 4)) Mod tickSizeValue
                                    If remainderValue <> 0 Then

                                        If (remainderValue >= tickSizeValue) Then
                                            proTickSize = proTickSize + (remainderValue / 10000)
                                        Else
                                            proTickSize = proTickSize - (remainderValue / 10000)
                                        End If
                                    End If
                                    proTickSizeValue = CStr(price - (proTickSize))
                                    PriceDiffOrderEntry.Price = (proTickSizeValue)
                                End If
                            Else

                                ' Example: price 250 at 1.5% gives 3.75, scaled to 375. With
                                ' TickSize 10 the remainder is 5, trimmed to 3.70, so the sell
                                ' price is 250 − 3.70 = 246.3.
                                If (price > 0) Then
                                    Dim proTickSize As Double = (price / 100) * percentageOfProtectionValue
                                    proTickSize = Math.Round(proTickSize, 2)
                                    tickSizeValue = PriceDiffOrderEntry.ContractInfo.TickSize
                                    Dim remainderValue As Double = CLng(UtilityValidateChar.ShiftDecimalInText(proTickSize, 2)) Mod tickSizeValue

                                    If remainderValue <> 0 Then
                                        If tickSizeValue <= 5 Then
                                            If (remainderValue >= 5) Then
                                                proTickSize = proTickSize + (remainderValue / 100)
                                            Else
                                                proTickSize = proTickSize - (remainderValue / 100)
                                            End If
                                        Else
                                            If (remainderValue >= tickSizeValue) Then
                                                proTickSize = proTickSize + (remainderValue / 100)
                                            Else
                                                proTickSize = proTickSize - (remainderValue / 100)
                                            End If
                                        End If

                                    End If
                                    ' As on the buy side, CStr formats with the current culture,
                                    ' so the stored price text follows that culture's decimal
                                    ' separator.
                                    proTickSizeValue = CStr(price - (proTickSize))
                                    PriceDiffOrderEntry.Price = (proTickSizeValue)
                                End If
                            End If
                        End If
                    End If
                End If
                'Check the modified before Assigning Backofcico Id
                If PinFrameWork.SubUserDetail = PinFrameWork.MyTextData Then
                    ' When the selected sub-user matches MyTextData, the sub-user's back-office id
                    ' is used; otherwise MyTextData itself is stored as the id.
                    PriceDiffOrderEntry.BackOfficeId = PinFrameWork.SubUserBackOfficeId
                Else
                    PriceDiffOrderEntry.BackOfficeId = PinFrameWork.MyTextData
                End If


                ' UserId comes from the selected sub-user, while AdminUsId comes from the
                ' authenticated session, so both identities travel with the order.
                PriceDiffOrderEntry.UserId = PinFrameWork.SubSelectedUserID
                PriceDiffOrderEntry.AdminUsId = BOLTAuthenticate.UserId

                ' Market names are compared trimmed and upper-cased on both sides, so differences
                ' in case or padding in Market do not change the branch.
                If PriceDiffOrderEntry.Market.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse PriceDiffOrderEntry.Market.Trim.ToUpper = MKT_CURRENCY.ToUpper Then
                    PriceDiffOrderEntry.GoodTillCancel = CStr(cmbGoodTillCancel.Text)
                    ' Only derivative and currency clear OrderRetentionStatus; commodities leave
                    ' whatever value it already had.
                    PriceDiffOrderEntry.OrderRetentionStatus = DefaultValueString
                    PriceDiffOrderEntry.GoodTillDate = CStr(txtGoodTillDate.Text).Trim()
                ElseIf PriceDiffOrderEntry.Market.Trim.ToUpper = MKT_COMMODITIES.ToUpper Then
                    PriceDiffOrderEntry.GoodTillCancel = CStr(cmbGoodTillCancel.Text)

                    ' For commodities with GTD retention, GoodTillDate becomes a count of seconds,
                    ' not a date text.
                    If CStr(cmbGoodTillCancel.Text).Trim.ToUpper = RETENTION_GTD.ToUpper Then
                        ' The baseline is today, or today plus Day_GoodTillAfter for MCX and DGCX.
                        ' It is formatted with DateFormat and parsed back by CDate, so DateFormat
                        ' must be readable by CDate.
                        Dim goodTillRange As String = DateAndTime.Today().ToString(DateFormat)
                        If GetExchangeId(PriceDiffOrderEntry.Exchange) = EX_MCX_VALUE.ToUpper OrElse GetExchangeId(PriceDiffOrderEntry.Exchange) = EX_DGCX_VALUE Then
                            goodTillRange = DateAndTime.Today.AddDays(GlobalConstants.Day_GoodTillAfter).ToString(DateFormat)
                        End If
                        ' The result is the seconds from that baseline to the picked date at
                        ' midnight. Example: with a baseline of today and a date two days later,
                        ' GoodTillDate is "172800".
                        PriceDiffOrderEntry.GoodTillDate = CStr(DateDiff(DateInterval.Second, CDate(goodTillRange), CDate(kendoGoodTillDate.Value).Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                    Else : PriceDiffOrderEntry.GoodTillDate = CStr(txtGoodTillDate.Text).Trim()
                    End If
                End If

                ' ProClientIndicator is True only for an exact match with PRO; ClientType keeps
                ' the combo text either way.
                If CStr(cmbProClientIndicator.Text) = PRO Then
                    PriceDiffOrderEntry.ProClientIndicator = True
                Else : PriceDiffOrderEntry.ProClientIndicator = False
                End If
                PriceDiffOrderEntry.ClientType = CStr(cmbProClientIndicator.Text)
                PriceDiffOrderEntry.ParticipantCode = Convert.ToString((cmbParticipantCode.Text)).Trim()
                ' This trimmed assignment runs after the market branches, so it sets the final
                ' GoodTillCancel for every market.
                PriceDiffOrderEntry.GoodTillCancel = CStr(cmbGoodTillCancel.Text).Trim()

                ' A ZALVITRO order with IOC retention is flagged ImmediateOrCancel.
                If (PriceDiffOrderEntry.Exchange = EX_ZALVITRO) AndAlso (CStr(cmbGoodTillCancel.Text) = RETEN_IOC) Then
                    ' The IOC flag is only ever set to True here; a value left True from an
                    ' earlier call is not cleared.
                    PriceDiffOrderEntry.ImmediateOrCancel = True
                    PriceDiffOrderEntry.OrderType = CStr(0)
                End If
                ' OCO maps to its own code, and every other order type is translated by
                ' GetOrderTypeValue from the trimmed combo text.
                If (CStr(cmbOrderType.Text) = ORDER_TYPE_OCO) Then
                    PriceDiffOrderEntry.OrderType = ORDER_TYPE_OCO_VALUE
                Else : PriceDiffOrderEntry.OrderType = GetOrderTypeValue(CStr(cmbOrderType.Text).Trim())
                End If
                PriceDiffOrderEntry.OrderTypeString = CStr(cmbOrderType.Text).Trim()
                PriceDiffOrderEntry.UserRemarks = CStr(txtRemarks.Text)
                ' Delivery is True only for the CNC product type.
                If cmbProductTypes.Text = PRODUCT_TYPE_CNC Then
                    PriceDiffOrderEntry.Delivery = True
                Else : PriceDiffOrderEntry.Delivery = False
                End If
                PriceDiffOrderEntry.ProtectionPercentage = CStr(txtProtectionPercentage.Text).Trim
            ElseIf (PriceDiffOrderEntry.Mode = OrderEntryModeEnum.EnumCancel) Then
                PriceDiffOrderEntry.Volume = CStr(txtQuantity.Text).Trim()
                PriceDiffOrderEntry.DisclosedVolume = CStr(txtDisclosedQuantity.Text).Trim()
                PriceDiffOrderEntry.Price = CStr(txtPrice.Text).Trim()
                PriceDiffOrderEntry.TriggerPrice = CStr(txtTriggerPrice.Text).Trim()
                PriceDiffOrderEntry.ProtectionPercentage = CStr(txtProtectionPercentage.Text).Trim

                If cmbProductTypes.Text = PRODUCT_TYPE_CNC Then
                    PriceDiffOrderEntry.Delivery = True
                Else : PriceDiffOrderEntry.Delivery = False
                End If

                ' The same culture-normalised key lookup as in insert mode refreshes LTP when the
                ' hash has an entry.
                If Not CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                    If CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(PriceDiffOrderEntry.Key().Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")) Then
                        PriceDiffOrderEntry.LTP = CStr(CurrentMarketByPrice.mobjLTPDataHash.Item(PriceDiffOrderEntry.Key().Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")).LTP)
                    End If
                End If

                If PriceDiffOrderEntry.Market.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse PriceDiffOrderEntry.Market.Trim.ToUpper = MKT_CURRENCY.ToUpper Then
                    ' Unlike insert mode, derivative and currency cancels blank GoodTillCancel
                    ' here, though the later assignment from the combo replaces it.
                    PriceDiffOrderEntry.GoodTillCancel = DefaultValueString
                    PriceDiffOrderEntry.OrderRetentionStatus = DefaultValueString
                    PriceDiffOrderEntry.GoodTillDate = CStr(txtGoodTillDate.Text).Trim()
                ElseIf PriceDiffOrderEntry.Market.Trim.ToUpper = MKT_COMMODITIES.ToUpper Then
                    PriceDiffOrderEntry.GoodTillCancel = CStr(cmbGoodTillCancel.Text)
                    If CStr(cmbGoodTillCancel.Text).Trim.ToUpper = RETENTION_GTD.ToUpper Then
                        Dim goodTillRange As String = DateAndTime.Today().ToString(DateFormat)
                        ' The MCX and DGCX baseline shift matches the insert path, so a GTD cancel
                        ' sends the same seconds count for the same picked date.
                        If GetExchangeId(PriceDiffOrderEntry.Exchange) = EX_MCX_VALUE OrElse GetExchangeId(PriceDiffOrderEntry.Exchange) = EX_DGCX_VALUE Then
                            goodTillRange = DateAndTime.Today.AddDays(GlobalConstants.Day_GoodTillAfter).ToString(DateFormat)
                        End If
                        PriceDiffOrderEntry.GoodTillDate = CStr(DateDiff(DateInterval.Second, CDate(goodTillRange), CDate(kendoGoodTillDate.Value).Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                    Else
                        PriceDiffOrderEntry.GoodTillDate = CStr(txtGoodTillDate.Text).Trim()
                    End If
                End If

                ' ContractInfo is loaded after the retention fields in this path; nothing earlier
                ' in the cancel branch reads it.
                If PriceDiffOrderEntry.ContractInfo Is Nothing Then
                    Dim contractInfo As ContractBase = UtilityOrderDetails.GetContractInfo(CurrentDepthControl(), GetExchangeId(PriceDiffOrderEntry.Exchange))
                    PriceDiffOrderEntry.ContractInfo = contractInfo
                End If

                If cmbProClientIndicator.Text = PRO Then
                    PriceDiffOrderEntry.ProClientIndicator = True
                Else : PriceDiffOrderEntry.ProClientIndicator = False
                End If
                ' A PRO client gets DefaultValueString as ClientType in cancel mode, whereas
                ' insert mode stores the combo text.
                If cmbProClientIndicator.Text <> PRO Then
                    PriceDiffOrderEntry.ClientType = CStr(cmbProClientIndicator.Text)
                Else : PriceDiffOrderEntry.ClientType = DefaultValueString
                End If
                ' A participant equal to SubBrokerCode is accepted silently; a different one needs
                ' the user to confirm the change.
                If CStr(SubBrokerCode.Trim) = CStr(cmbParticipantCode.Text.Trim()) Then
                    PriceDiffOrderEntry.ParticipantCode = Convert.ToString((cmbParticipantCode.Text)).Trim()
                Else
                    Dim displayMessage As String = DefaultValueString
                    ' Button2 makes No the default button, so pressing Enter declines the change.
                    Dim iYesNo As Integer = MessageBoxDefaultButton.Button2
                    displayMessage = (OrderEntries.WantChange & SubBrokerCode.Trim() & OrderEntries.FromTo & CStr(cmbParticipantCode.Text.Trim()) & OrderEntries.QuestionMark)
                    Dim result As DialogResult = MessageBox.Show(Me, displayMessage, GeneralConstants.CAPTION_ENTRY, MessageBoxButtons.YesNo, MessageBoxIcon.Information, iYesNo)
                    ' Declining exits at once. The fields already set above stay on the entry,
                    ' while the participant, retention, order type, remarks and user ids are not
                    ' updated.
                    If result = DialogResult.No Then Exit Sub
                    PriceDiffOrderEntry.ParticipantCode = Convert.ToString((cmbParticipantCode.Text)).Trim()
                End If

                PriceDiffOrderEntry.GoodTillCancel = CStr(cmbGoodTillCancel.Text).Trim()
                If (PriceDiffOrderEntry.Exchange = EX_ZALVITRO) AndAlso (CStr(cmbGoodTillCancel.Text) = RETEN_IOC) Then
                    PriceDiffOrderEntry.ImmediateOrCancel = True
                End If
                ' Cancel mode decides OCO from the entry's BookType rather than from the
                ' order-type combo used on the insert path.
                If PriceDiffOrderEntry.BookType = ORDER_TYPE_OCO Then
                    PriceDiffOrderEntry.OrderType = ORDER_TYPE_OCO_VALUE
                Else : PriceDiffOrderEntry.OrderType = GetOrderTypeValue(CStr(cmbOrderType.Text).Trim())
                End If
                PriceDiffOrderEntry.OrderTypeString = CStr(cmbOrderType.Text).Trim()
                PriceDiffOrderEntry.UserRemarks = CStr(txtRemarks.Text)
                ' The user ids are stamped last, so they are set only when the participant prompt
                ' did not end the method.
                PriceDiffOrderEntry.UserId = PinFrameWork.SubSelectedUserID
                PriceDiffOrderEntry.AdminUsId = BOLTAuthenticate.UserId
            End If
        End Sub
#End Region


    End Class
End Namespace
