' Handles keyboard and focus events on the futures order-entry price box. The key-down handler
' first works out the contract and a per-market tick size. It then moves the price by one tick on
' Up or Down, or by four with Ctrl, and applies floors or per-market default values when the price
' reaches zero or goes negative. It finishes by snapping the text to the tick and padding it to
' the contract's decimal places. The key-press handler caps typed digits at 100 for two exchanges,
' and the focus handler sets the text and enabled state of the GetNegoCheckControl control
' depending on whether the price still holds a placeholder. All three read contract, market and
' exchange from the shared derivatives form, with market and exchange strings turned into ids
' through the EMS object; key-down may first rewrite the form's scrip fields when the form serves
' bulk orders.
Imports Constants
Imports OrderEntry
Imports RecordSplitter
Imports Utilities

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Private Variables "


    ''' <summary>
    ''' Its EMS turns the form's Market and Exchange strings into ids. Every tick-size,
    ''' default-value and padding choice in the key-down handler is made by comparing those ids with
    ''' Constants.General values.
    ''' </summary>
    Private m_BusinessLogic As BusinessLogic
    ''' <summary>
    ''' Shared source of ContractInfo, Market, Exchange and OrderPrefSettings for all handlers here.
    ''' The key-down handler also writes scrip fields back into it when it is used for bulk orders.
    ''' </summary>
    Private m_derivativesOEForm As DerivativesOrderEntry
    ''' <summary>
    ''' While True, the focus handler does nothing and leaves both the price box and the
    ''' GetNegoCheckControl control as they are.
    ''' </summary>
    Private m_auctionConfirm As Boolean


#End Region


#Region "Order value change methods"


    ''' <summary>
    ''' Moves the price in the sending text box on arrow keys. It gets a tick size, reloading the
    ''' contract when it does not match the selected scrip, then reads the price, applies the step
    ''' and any floor or default reset, and finally snaps and pads the text. checkBoxChecked records
    ''' that a step was written and chooses the formatting branch. Any exception, including a failed
    ''' Double conversion of non-numeric text, ends the handler silently with whatever text was
    ''' already written.
    ''' </summary>
    Private Sub PriceText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try
            Dim tickSize As Double = 0
            Dim actualPrice As Double = 0
            Dim priceTextIsNegative As Boolean = False
            Dim isCurrencyContract As Boolean = False
            Dim priceValueText As TextBox
            Dim checkBoxChecked As Boolean
            ' Ctrl with an arrow moves four ticks instead of one; with a 0.05 tick, Ctrl+Up on 100
            ' gives 100.2.
            Const TickMultiply As Integer = 4
            Dim quotationLotUnit As String = Constants.General.LBL_RUPEES

            ' The sender is cast rather than a fixed control being used, so a sender that is not a
            ' TextBox throws and ends in the Catch.
            priceValueText = DirectCast(sender, TextBox)

            ' The loaded contract is reused only when it exists and its symbol matches the
            ' selected scrip's symbol, ignoring case and surrounding spaces; otherwise the Else
            ' branch reloads it.
            If m_derivativesOEForm.ContractInfo IsNot Nothing AndAlso m_derivativesOEForm.ContractInfo.Symbol.Trim.ToUpper() = Me.GetCurrentScripInfo().Symbol.Trim.ToUpper() Then
                ' Numeric keypad plus and minus are marked handled on spread contracts.
                If m_derivativesOEForm.ContractInfo.IsSpreadContract AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                    e.Handled = True
                End If
                ' Backspace is marked handled only in this branch; after a contract reload it is
                ' not.
                If e.KeyCode = Keys.Back Then
                    e.Handled = True
                End If

                If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    ' Tick sizes are stored as whole numbers and scaled per market. Currency
                    ' divides by 10,000,000, ZALVITRO or NSE commodities by 10,000, and everything else
                    ' by 100. A stored 25000 on currency gives 0.0025, and a stored 5 elsewhere
                    ' gives 0.05.
                    tickSize = Double.Parse(m_derivativesOEForm.ContractInfo.TickSize.ToString()) / 10000000
                    quotationLotUnit = m_derivativesOEForm.ContractInfo.InstrumentName
                    ' isCurrencyContract is set only here. When the contract is reloaded in the
                    ' Else branch, a currency market still leaves it False, which changes the
                    ' Down-key floors and makes the currency ZALVITRO branch further down
                    ' reachable.
                    isCurrencyContract = True

                ElseIf (m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                    tickSize = Double.Parse(m_derivativesOEForm.ContractInfo.TickSize.ToString()) / 10000
                Else
                    tickSize = Double.Parse(m_derivativesOEForm.ContractInfo.TickSize.ToString()) / 100
                End If
            Else

                ' The scrip code box is cleared only when the symbol changes, so this comparison
                ' has to run before Symbol is overwritten below.
                If m_derivativesOEForm.UsedForBulkOrders = True Then
                    m_derivativesOEForm.InstrumentName = Me.GetCurrentScripInfo().InstrumentName
                    m_derivativesOEForm.Exchange = CType(Me.GetExchangeControl(), ComboBox).Text
                    If m_derivativesOEForm.Symbol <> Me.GetCurrentScripInfo().Symbol Then
                        CType(Me.GetScripCodeControl(), TextBox).Text = Constants.General.EMPTY_STRING
                    End If
                    m_derivativesOEForm.Symbol = Me.GetCurrentScripInfo().Symbol
                    m_derivativesOEForm.Token = -1
                    m_derivativesOEForm.Market = Me.GetCurrentScripInfo.MarketId
                    m_derivativesOEForm.ExpiryDate = GetCurrentScripInfo().ExpiryDate
                    m_derivativesOEForm.StrikePrice = GetCurrentScripInfo().DisplayStrikePrice
                    m_derivativesOEForm.OptionType = GetCurrentScripInfo().OptionType
                End If
                'set the scrip input fields for the user input symbol
                m_derivativesOEForm.SetScriptInfoDetails()

                ' If SetScriptInfoDetails still leaves no contract, the key does nothing, since no
                ' tick size can be derived.
                If m_derivativesOEForm.ContractInfo Is Nothing Then
                    Exit Sub
                End If

                If m_derivativesOEForm.ContractInfo.IsSpreadContract AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                    e.Handled = True
                End If

                ' Same scaling as the first branch, but quotationLotUnit and isCurrencyContract
                ' are left untouched here.
                If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    tickSize = Double.Parse(m_derivativesOEForm.ContractInfo.TickSize.ToString()) / 10000000
                ElseIf (m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                    tickSize = Double.Parse(m_derivativesOEForm.ContractInfo.TickSize.ToString()) / 10000
                Else
                    tickSize = Double.Parse(m_derivativesOEForm.ContractInfo.TickSize.ToString()) / 100
                End If
            End If

            ' A blank box or EMPTY_PRICE_VALUE counts as price 0, so Up on an empty box with a
            ' 0.05 tick writes 0.05 before formatting.
            If priceValueText.Text.Trim.Length = 0 OrElse priceValueText.Text.Trim = Constants.General.EMPTY_PRICE_VALUE Then
                actualPrice = 0
            Else
                ' CType parses the raw text using the current culture and throws on anything
                ' non-numeric.
                actualPrice = CType(priceValueText.Text, Double)
            End If


            ' True exactly when Math.Abs changes the value; zero counts as not negative.
            If Math.Abs(actualPrice) <> actualPrice Then
                priceTextIsNegative = True
            End If

            ' e.Modifiers must equal Control alone, so Ctrl+Shift+Down is not a four-tick step and
            ' falls through to the one-tick Down branch.
            If tickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                ' Skipped when the price already equals one tick on a non-currency contract.
                ' Symbols longer than six characters step with no floor, and shorter ones step
                ' only when the result stays above zero. With tick 0.05 and price 0.15, a short
                ' symbol keeps 0.15, while a long one goes to -0.05 and is reset to 0.05 below.
                If actualPrice <> tickSize OrElse isCurrencyContract = True Then
                    If Me.GetCurrentScripInfo.Symbol.Length > 6 Then
                        priceValueText.Text = CType(actualPrice - (tickSize * TickMultiply), String)
                    Else
                        If actualPrice - (tickSize * TickMultiply) > 0 Then
                            priceValueText.Text = CType(actualPrice - (tickSize * TickMultiply), String)
                        End If
                    End If
                    checkBoxChecked = True
                End If
                ' Non-currency prices that went below zero are reset to one tick. This reads the
                ' text back, so a blank box throws here.
                If isCurrencyContract = False Then
                    If CType(priceValueText.Text.Trim, Double) < 0 Then
                        priceValueText.Text = CType(tickSize, String)
                    End If
                End If
            ElseIf tickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                ' Up has no ceiling; with tick 0.0025, Ctrl+Up on 74.1250 gives 74.1350.
                priceValueText.Text = CType(actualPrice + (tickSize * TickMultiply), String)
                checkBoxChecked = True

            ElseIf tickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                ' Substring(Length - 3) throws for symbols under three characters, which ends the
                ' handler through the empty Catch. ZALVITRO derivatives ending in ZALVITRO_BANKEX_DETAIL
                ' step down only when the symbol is longer than six characters, and no floor is
                ' applied afterwards.
                If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso Me.GetCurrentScripInfo().Symbol.Substring((Me.GetCurrentScripInfo().Symbol.Length - 3)) = Constants.General.ZALVITRO_BANKEX_DETAIL Then
                    If Me.GetCurrentScripInfo().Symbol.Length > 6 Then
                        priceValueText.Text = CType(actualPrice - tickSize, String)
                    End If
                ElseIf Not (actualPrice = tickSize AndAlso isCurrencyContract = False) OrElse m_derivativesOEForm.ContractInfo.IsSpreadContract Then
                    If Me.GetCurrentScripInfo.Symbol.Length > 6 Then
                        priceValueText.Text = CType(actualPrice - tickSize, String)
                    Else
                        If actualPrice - tickSize >= 0 Then
                            priceValueText.Text = CType(actualPrice - tickSize, String)
                        Else
                            If m_derivativesOEForm.ContractInfo IsNot Nothing AndAlso m_derivativesOEForm.ContractInfo.NegativeFlag IsNot Nothing Then
                                If m_derivativesOEForm.ContractInfo.NegativeFlag = Constants.General.FLAG_Y Then
                                    priceValueText.Text = CType(actualPrice - tickSize, String)
                                End If
                            End If
                        End If
                    End If

                    ' AndAlso binds tighter than OrElse, so this reads as blank text, or a numeric
                    ' zero on a non-spread contract. The reset value is chosen by market: currency
                    ' gets DefaultCurrencyLimitValue, non-commodity markets and MCX or NCDEX
                    ' commodities get DEFAULT_LIMIT_VALUE, and other commodities get VALUE_ZERO.
                    If priceValueText.Text.Trim.Length = 0 OrElse IsNumeric(priceValueText.Text.Trim) AndAlso CType(priceValueText.Text.Trim, Double) = 0 AndAlso m_derivativesOEForm.ContractInfo.IsSpreadContract = False Then
                        If priceValueText.Text.Trim.Length = 0 OrElse (IsNumeric(priceValueText.Text.Trim) AndAlso CType(priceValueText.Text.Trim, Double) = 0) OrElse (IsNumeric(priceValueText.Text.Trim) AndAlso CType(priceValueText.Text.Trim, Double) < 0 AndAlso If(m_derivativesOEForm.ContractInfo IsNot Nothing AndAlso m_derivativesOEForm.ContractInfo.NegativeFlag IsNot Nothing, m_derivativesOEForm.ContractInfo.NegativeFlag <> Constants.General.FLAG_Y, True)) Then
                            If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                                priceValueText.Text = Constants.General.DefaultCurrencyLimitValue
                            ElseIf m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                priceValueText.Text = Constants.General.DEFAULT_LIMIT_VALUE
                            ElseIf m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_MCX_VALUE OrElse m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NCDEX_VALUE Then
                                priceValueText.Text = Constants.General.DEFAULT_LIMIT_VALUE
                            Else
                                priceValueText.Text = Constants.General.VALUE_ZERO
                            End If
                        End If
                    End If
                    checkBoxChecked = True

                ElseIf m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE AndAlso m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
                    priceValueText.Text = CType(actualPrice - tickSize, String)

                    checkBoxChecked = True
                End If

                ' Negative results on non-currency contracts are reset with the same market table
                ' as above when NegativeFlag is missing or not FLAG_Y. Two cases are exempt: a
                ' symbol with the ZALVITRO_BANKEX_DETAIL suffix on the ZALVITRO derivative market,
                ' whose empty branch keeps the negative price, and spread contracts.
                If isCurrencyContract = False Then
                    If CType(priceValueText.Text.Trim, Double) < 0 Then
                        If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso Me.GetCurrentScripInfo().Symbol.Substring((Me.GetCurrentScripInfo().Symbol.Length - 3)) = Constants.General.ZALVITRO_BANKEX_DETAIL Then
                        ElseIf m_derivativesOEForm.ContractInfo.IsSpreadContract = False Then
                            If priceValueText.Text.Trim.Length = 0 OrElse (IsNumeric(priceValueText.Text.Trim) AndAlso CType(priceValueText.Text.Trim, Double) = 0) OrElse (m_derivativesOEForm.ContractInfo Is Nothing OrElse m_derivativesOEForm.ContractInfo.NegativeFlag Is Nothing OrElse m_derivativesOEForm.ContractInfo.NegativeFlag <> Constants.General.FLAG_Y) Then
                                If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                                    priceValueText.Text = Constants.General.DefaultCurrencyLimitValue
                                ElseIf m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                    priceValueText.Text = Constants.General.DEFAULT_LIMIT_VALUE
                                ElseIf m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_MCX_VALUE OrElse m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NCDEX_VALUE Then
                                    priceValueText.Text = Constants.General.DEFAULT_LIMIT_VALUE
                                Else
                                    priceValueText.Text = Constants.General.VALUE_ZERO
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf tickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                ' One-tick Up with no ceiling: 99.95 plus 0.05 gives 100 before formatting.
                priceValueText.Text = CType(actualPrice + tickSize, String)

                checkBoxChecked = True

            End If

            ' Formatting also runs when no step happened, for example after any other key. The
            ' branch is chosen by checkBoxChecked, the market and the exchange.
            If Not String.IsNullOrWhiteSpace(priceValueText.Text) Then

                ' Currency prices are snapped to the nearest tick multiple, midpoint away from
                ' zero, and rounded to four places, which also removes floating-point noise left
                ' by the subtraction. With tick 0.0025, 74.1274 is 29650.96 ticks, rounds to
                ' 29651, and gives 74.1275. The fraction is then padded toward four digits.
                If CType(priceValueText.Text.Trim, Double) <> 0 AndAlso checkBoxChecked AndAlso m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    priceValueText.Text = Math.Round(Math.Round((CType(priceValueText.Text, Double) / tickSize), MidpointRounding.AwayFromZero) * tickSize, 4)
                    If priceValueText.Text.IndexOf(Constants.General.NUMBER_DECIMALSEPARATOR) > 0 Then
                        If (priceValueText.Text.Trim.Split("."c))(1).Length = 3 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                        End If
                        If (priceValueText.Text.Trim.Split("."c))(1).Length = 2 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                        End If
                        If (priceValueText.Text.Trim.Split("."c))(1).Length = 1 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                        End If
                    Else
                        ' With no decimal separator, the text becomes the GetPriceRequestControl
                        ' box's text plus constZeroDecimalDigits, not priceValueText's own text.
                        priceValueText.Text = (CType(Me.GetPriceRequestControl(), TextBox)).Text & constZeroDecimalDigits
                    End If
                ElseIf CType(priceValueText.Text.Trim, Double) <> 0 AndAlso checkBoxChecked AndAlso (m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse (m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NSE_VALUE AndAlso m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_COMMODITIES_VALUE)) Then
                    If priceValueText.Text.IndexOf(Constants.General.NUMBER_DECIMALSEPARATOR) > 0 Then
                        If (priceValueText.Text.Trim.Split("."c))(1).Length = 1 Then
                            If m_derivativesOEForm.ContractInfo.DecimalLocator = 2 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                            ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                            ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                            End If
                        ElseIf (priceValueText.Text.Trim.Split("."c))(1).Length = 2 Then
                            If m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                            ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                            End If
                        ElseIf (priceValueText.Text.Trim.Split("."c))(1).Length = 3 Then
                            If m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                            End If
                        End If
                    Else
                        If m_derivativesOEForm.ContractInfo.DecimalLocator = 1 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZEROZERO
                        ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 2 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                        ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                        ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                        End If
                    End If
                ElseIf (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso ((m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                    If CType(priceValueText.Text.Trim, Double) <> 0 Then
                        If e.KeyCode = Keys.Down Then
                            priceValueText.Text = CType(Math.Round((actualPrice - tickSize)), String)
                        Else
                            ' Up is snapped to the tick and rounded to two places, then padded by
                            ' DecimalLocator like the branch above.
                            priceValueText.Text = Math.Round(Math.Round((CType(priceValueText.Text, Double) / tickSize), MidpointRounding.AwayFromZero) * tickSize, 2)
                        End If
                        If priceValueText.Text.IndexOf(Constants.General.NUMBER_DECIMALSEPARATOR) > 0 Then
                            If (priceValueText.Text.Trim.Split("."c))(1).Length = 1 Then
                                If m_derivativesOEForm.ContractInfo.DecimalLocator = 2 Then
                                    priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                                ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                                    priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                                ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                    priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                                End If
                            ElseIf (priceValueText.Text.Trim.Split("."c))(1).Length = 2 Then
                                If m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                                    priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                                ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                    priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                                End If
                            ElseIf (priceValueText.Text.Trim.Split("."c))(1).Length = 3 Then
                                If m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                    priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                                End If
                            End If
                        Else
                            If m_derivativesOEForm.ContractInfo.DecimalLocator = 1 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZEROZERO
                            ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 2 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                            ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                            ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                            End If
                        End If
                    ElseIf CType(priceValueText.Text.Trim, Double) = 0 Then
                        If m_derivativesOEForm.ContractInfo.DecimalLocator = 1 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZEROZERO
                        ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 2 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                        ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 3 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                        ElseIf m_derivativesOEForm.ContractInfo.DecimalLocator = 4 Then
                            priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZEROZERO
                        End If
                    End If
                Else
                    ' For other markets, nonzero text after an arrow key is snapped to the tick
                    ' and rounded to two places, then padded to two decimals. With tick 0.05,
                    ' 99.97 is 1999.4 ticks, rounds to 1999, and gives 99.95.
                    If CType(priceValueText.Text.Trim, Double) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                        priceValueText.Text = Math.Round(Math.Round((CType(priceValueText.Text, Double) / tickSize), MidpointRounding.AwayFromZero) * tickSize, 2)
                        If priceValueText.Text.IndexOf(Constants.General.NUMBER_DECIMALSEPARATOR) > 0 Then
                            If (priceValueText.Text.Trim.Split("."c))(1).Length = 1 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZERO
                            End If
                            If (priceValueText.Text.Trim.Split("."c))(1).Length = 0 Then
                                priceValueText.Text = priceValueText.Text & Constants.General.VALUE_ZEROZERO
                            End If
                        Else
                            ' Whole numbers get constZeroDecimalDigits appended, as after Up from
                            ' 99.95 to 100.
                            priceValueText.Text = priceValueText.Text & constZeroDecimalDigits
                        End If
                    ElseIf priceValueText.Text.Trim.Length = 0 OrElse IsNumeric(priceValueText.Text.Trim) AndAlso CType(priceValueText.Text.Trim, Double) <= 0 Then
                        If e.KeyCode = Keys.Up Then
                            If priceValueText.Text.Trim.Length = 0 OrElse (IsNumeric(priceValueText.Text.Trim) AndAlso CType(priceValueText.Text.Trim, Double) = 0) OrElse (m_derivativesOEForm.ContractInfo Is Nothing OrElse m_derivativesOEForm.ContractInfo.NegativeFlag Is Nothing OrElse m_derivativesOEForm.ContractInfo.NegativeFlag <> Constants.General.FLAG_Y) Then
                                If m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                                    priceValueText.Text = Constants.General.DefaultCurrencyLimitValue
                                ElseIf m_BusinessLogic.EMS.GetMarketId(m_derivativesOEForm.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                    priceValueText.Text = Constants.General.DEFAULT_LIMIT_VALUE
                                ElseIf m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_MCX_VALUE OrElse m_BusinessLogic.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_NCDEX_VALUE Then
                                    priceValueText.Text = Constants.General.DEFAULT_LIMIT_VALUE
                                Else
                                    priceValueText.Text = Constants.General.VALUE_ZERO
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub PriceText_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Applies only to ZALVITRO and to the exchange whose id matches EX_USE, and only while the
        ' order type is blank or ORDER_TYPE_LIMIT.
        If ((CommonObjects.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = Constants.General.EX_ZALVITRO_VALUE) OrElse (CommonObjects.EMS.GetExchangeId(m_derivativesOEForm.Exchange) = CommonObjects.EMS.GetExchangeId(Constants.General.EX_USE))) Then
            If CType(Me.GetOrderPriceTypeControl(), ComboBox).Text.Trim().Length = 0 OrElse CType(Me.GetOrderPriceTypeControl(), ComboBox).Text = Constants.General.ORDER_TYPE_LIMIT Then
                ' Checks only digit keystrokes, and only while the GetPriceControl box, not the
                ' sender, already holds a number. The test appends the digit at the end of the
                ' text rather than at the caret: with "10", typing 5 gives 105 and is blocked,
                ' while typing 0 gives 100 and is allowed.
                If (CType(Me.GetPriceControl(), TextBox).Text.Trim.Length > 0) AndAlso IsNumeric(CType(Me.GetPriceControl(), TextBox).Text) AndAlso IsNumeric(e.KeyChar) Then
                    ' CLng rounds fractional text to a whole number with round-half-to-even before
                    ' comparing, so "99.4" followed by 9 reads as 99 and is allowed.
                    If (CLng(CType(Me.GetPriceControl(), TextBox).Text) < 0L) OrElse (CLng(CType(Me.GetPriceControl(), TextBox).Text & e.KeyChar) > 100L) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tidies the GetPriceRequestControl box on focus and sets the GetNegoCheckControl control.
    ''' That control is enabled only for non-currency instruments whose price still holds a
    ''' placeholder; a real price or a currency instrument shows BUY_BUTTON_TEXT with the control
    ''' disabled. Exceptions end the handler silently.
    ''' </summary>
    Private Sub PriceText_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.m_auctionConfirm Then

            Try

                ' A price equal to EMPTY_PRICE_VALUE skips everything and leaves the control as it
                ' was.
                If CType(Me.GetPriceRequestControl(), TextBox).Text.Trim() <> Constants.General.EMPTY_PRICE_VALUE Then

                    'code to not allow more than one decimal point in priceText
                    If CType(Me.GetPriceRequestControl(), TextBox).Text.Length <> 0 AndAlso CType(Me.GetPriceRequestControl(), TextBox).Text.Split("."c).Length > 2 Then
                        CType(Me.GetPriceRequestControl(), TextBox).Text = CType(Me.GetPriceRequestControl(), TextBox).Text.Substring(0, CType(Me.GetPriceRequestControl(), TextBox).Text.Length - 1)
                        CType(Me.GetPriceRequestControl(), TextBox).Select(CType(Me.GetPriceRequestControl(), TextBox).Text.Length, CType(Me.GetPriceRequestControl(), TextBox).Text.Length)
                    End If

                    If Not (CType(Me.GetPriceRequestControl(), TextBox).Text.Trim.Length <> 0 AndAlso CType(Me.GetPriceRequestControl(), TextBox).Text.Trim() <> Constants.General.EMPTY_PRICE_VALUE) OrElse (CType(Me.GetPriceRequestControl(), TextBox).Text.Trim.Length > 0 OrElse (CType(Me.GetPriceRequestControl(), TextBox).Text.Trim() <> Constants.General.EMPTY_PRICE_VALUE AndAlso Math.Abs(CType(CType(Me.GetPriceRequestControl(), TextBox).Text.Trim, Double)) = 0)) Then
                        ' Contracts whose NegativeFlag is FLAG_Y get BUY_BUTTON_TEXT without any
                        ' change to Enabled.
                        If m_derivativesOEForm.ContractInfo IsNot Nothing AndAlso m_derivativesOEForm.ContractInfo.NegativeFlag = Constants.General.FLAG_Y Then
                            CType(Me.GetNegoCheckControl(), TextBox).Text = Constants.General.BUY_BUTTON_TEXT
                        Else
                            Dim quotationLotUnit As String = Constants.General.BUY_BUTTON_TEXT
                            ' Slot 21 of OrderPrefSettings replaces the default text when
                            ' non-empty; a Nothing entry throws on Trim and ends in the Catch.
                            If Not String.IsNullOrEmpty(m_derivativesOEForm.OrderPrefSettings(21).Trim()) Then
                                quotationLotUnit = m_derivativesOEForm.OrderPrefSettings(21).Trim()
                            End If

                            ' Instrument names containing INST_TYPE_CURR always get
                            ' BUY_BUTTON_TEXT and a disabled control.
                            If Not Me.GetCurrentScripInfo().InstrumentName.Contains(Constants.General.INST_TYPE_CURR) Then
                                ' True when the untrimmed text equals DEFAULT_LIMIT_VALUE,
                                ' VALUE_ZERO or DefaultCurrencyLimitValue, is blank after
                                ' trimming, or equals EMPTY_PRICE_VALUE. The control is then
                                ' enabled and shows the preference text; if the preference is
                                ' still BUY_BUTTON_TEXT, the control's previous text is kept.
                                If Not (CType(Me.GetPriceRequestControl(), TextBox).Text <> Constants.General.DEFAULT_LIMIT_VALUE AndAlso CType(Me.GetPriceRequestControl(), TextBox).Text <> Constants.General.VALUE_ZERO AndAlso CType(Me.GetPriceRequestControl(), TextBox).Text <> Constants.General.DefaultCurrencyLimitValue AndAlso CType(Me.GetPriceRequestControl(), TextBox).Text.Trim.Length <> 0) OrElse CType(Me.GetPriceRequestControl(), TextBox).Text.Trim() = Constants.General.EMPTY_PRICE_VALUE Then
                                    Me.GetNegoCheckControl().Enabled = True
                                    If quotationLotUnit <> Constants.General.BUY_BUTTON_TEXT Then
                                        CType(Me.GetNegoCheckControl(), TextBox).Text = quotationLotUnit
                                    End If
                                Else

                                    CType(Me.GetNegoCheckControl(), TextBox).Text = Constants.General.BUY_BUTTON_TEXT
                                    Me.GetNegoCheckControl().Enabled = False

                                End If
                            Else
                                CType(Me.GetNegoCheckControl(), TextBox).Text = Constants.General.BUY_BUTTON_TEXT
                                Me.GetNegoCheckControl().Enabled = False

                            End If
                        End If
                    Else
                        CType(Me.GetNegoCheckControl(), TextBox).Text = Constants.General.BUY_BUTTON_TEXT
                        Me.GetNegoCheckControl().Enabled = False
                    End If
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Passes both strings unchanged to ForceFullOrderSent subscribers.
    ''' </summary>
    Private Sub OnForceFullOrderSent(ByVal args As String, ByVal fields As String)
        RaiseEvent ForceFullOrderSent(args, fields)
    End Sub
#End Region
End Class
End Namespace
