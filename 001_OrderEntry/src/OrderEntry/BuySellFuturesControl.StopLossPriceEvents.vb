' Steps a price typed into a futures order text box when arrow keys are pressed, then rewrites the
' text in a format that depends on the market. The key handler first settles which contract it is
' working on. It either reuses the contract info held by the BLOrderEntry field when its symbol
' matches ScriptCode, or reloads it through SetScriptInfoDetails. From that contract's TickSize
' and the market and exchange ids returned by _BusinessLogic.EMS it derives a tick increment,
' moves the price by one tick or four with Ctrl, and replaces non-positive results with a floor
' text chosen by market and exchange. A last pass snaps or pads the decimals, any exception is
' swallowed, and two small Enter handlers select the whole text of the limit and trigger price
' boxes.
Imports 큕
Imports Utilities
Imports Constants.General
Imports MultiLegMW

Namespace OrderEntry
Partial Public Class BuySellFuturesControl

    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Buy Sell Control Module Level Variables"

    ''' <summary>
    ''' Read only through its EMS member, which maps BLOrderEntry.Market and BLOrderEntry.Exchange
    ''' to ids compared against the Constants.General values. It must be set before a key reaches
    ''' the handler, because a Nothing here raises inside the Try and the key press is then ignored.
    ''' </summary>
    Private _BusinessLogic As BusinessLogic

    ''' <summary>
    ''' Holds the order being entered: the cached ContractInfo (TickSize, DecimalLocator,
    ''' NegativeFlag, IsSpreadContract) and the Market, Exchange and Symbol strings the handler
    ''' tests. It is read on every key and, for bulk orders, its script fields are overwritten from
    ''' ScriptCode.
    ''' </summary>
    Private BLOrderEntry As DerivativesOrderEntry

#End Region

#Region "Event Handlers for Buy Sell Controls"

    ''' <summary>
    ''' Works in three stages that share the locals below: derive incrementValue from the contract,
    ''' apply an arrow-key step with floor rules for non-positive results, then reformat the text.
    ''' Keys other than Up and Down still pass through the contract lookup and the formatting stage,
    ''' so any key can trigger a contract reload.
    ''' </summary>
    Private Sub SoppedePriceLoss_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Every failure below lands in the empty Catch, for example a non-numeric box text in a
        ' CType or a symbol too short for Substring. The box then keeps whatever text had been
        ' written before the failure.
        Try
            ' Stays 0 only when TickSize is 0; a zero increment skips the stepping block at the
            ' guard below, while the formatting stage still runs.
            Dim incrementValue As Double = 0
            Dim stopLossPrice As Double = 0
            ' Set only by the step branches; the currency and commodity formatting branches
            ' require it, so text that was not stepped falls through to the later branches.
            Dim isUpDownArrowUsed As Boolean = False
            ' True only for a currency contract on the cached path. It lets Ctrl+Down step from
            ' exactly one tick, skips the one-tick reset after Ctrl+Down, and keeps the second
            ' negative-price pass from running.
            Dim isNegativeTickApplied As Boolean = False
            Dim isArrowUsed As Boolean = False
            Dim instrumentname As String = Globals.fn.deftext
            ' A sender that is not a TextBox makes this cast throw, and the catch then ends the
            ' handler with nothing changed.
            Dim priceTextBox As TextBox = CType(sender, TextBox)
            ' The cached contract is reused only when both symbols match after trimming and
            ' upper-casing, so " nifty" and "NIFTY " match. A different symbol or a Nothing
            ' ContractInfo sends control to the reload branch.
            If Not BLOrderEntry.ContractInfo Is Nothing AndAlso BLOrderEntry.ContractInfo.Symbol.Trim.ToUpper = Me.ScriptCode.Symbol.Trim.ToUpper Then

                If BLOrderEntry.ContractInfo.IsSpreadContract = True Then
                    If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then
                        e.Handled = True
                    End If
                End If
                ' Backspace is marked handled only on this cached path; the reload branch has no
                ' such check.
                If e.KeyCode = Keys.Back Then
                    e.Handled = True
                End If

                'this tick validation already applied for commodities
                If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE _
             AndAlso Not BLOrderEntry.ContractInfo Is Nothing _
            AndAlso Not BLOrderEntry.ContractInfo.NegativeFlag Is Nothing _
            AndAlso BLOrderEntry.ContractInfo.NegativeFlag = Globals.fn.cOT Then
                    If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then
                        e.Handled = True
                    End If
                End If

                ' Each branch divides the parsed TickSize by a scale chosen by market. For a
                ' currency contract a TickSize of 25000 gives 25000 / 10,000,000 = 0.0025.
                If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_CURRENCY_VALUE Then

                    ' Double.Parse reads TickSize's string form, so a value that does not print as
                    ' a number throws and the catch drops the key.
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 10000000
                    instrumentname = BLOrderEntry.ContractInfo.InstrumentName
                    isNegativeTickApplied = True

                ElseIf _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE AndAlso _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                    ' ZALVITRO commodities scale by 10,000, so a TickSize of 100 gives a step of 0.01.
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 10000
                ElseIf _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NSE_VALUE AndAlso _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                    ' Same scale as the ZALVITRO case, so an NSE commodity TickSize of 100 also
                    ' gives a 0.01 step.
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 10000
                Else
                    ' Every other market divides by 100, so a TickSize of 5 gives a step of 0.05.
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 100
                End If
            Else

                'Spot to future order convert
                If BLOrderEntry.UsedForBulkOrders = True Then
                    BLOrderEntry.InstrumentName = Me.ScriptCode.InstrumentName
                    BLOrderEntry.Exchange = CType(Me.cmbExchange, ComboBox).Text

                    ' This comparison runs before Symbol is overwritten below, so the quantity box
                    ' is cleared only when the script actually changes. Moving it after the
                    ' assignment would mean it never clears.
                    If Not BLOrderEntry.Symbol = Me.ScriptCode.Symbol Then
                        CType(Me.txtQuantity, TextBox).Text = Globals.fn.emptytext
                    End If

                    BLOrderEntry.Symbol = Me.ScriptCode.Symbol
                    BLOrderEntry.Token = -1
                    BLOrderEntry.Market = CStr(Me.ScriptCode.MarketId)
                    BLOrderEntry.ExpiryDate = Me.ScriptCode.ExpiryDate
                    BLOrderEntry.StrikePrice = Me.ScriptCode.DisplayStrikePrice
                    BLOrderEntry.OptionType = Me.ScriptCode.OptionType
                End If

                BLOrderEntry.SetScriptInfoDetails()
                ' If the reload still finds no contract, the handler leaves without stepping or
                ' formatting, so the box keeps the text the user typed.
                If BLOrderEntry.ContractInfo Is Nothing Then Exit Sub
                If BLOrderEntry.ContractInfo.IsSpreadContract = True Then
                    If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then
                        e.Handled = True
                    End If
                End If
                If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                    ' In this reload path, as in the cached path above, both ZALVITRO and NSE
                    ' commodities divide the tick size by 10,000.
                    ' isNegativeTickApplied is also set only in the cached path, so a currency
                    ' contract reloaded here follows the non-currency rules below.
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 10000000
                ElseIf (_BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE OrElse _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NSE_VALUE) AndAlso _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                    ' One condition covers both exchanges here, giving the same 10,000 scale as
                    ' the two separate cached-path branches.
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 10000
                Else
                    incrementValue = Double.Parse(BLOrderEntry.ContractInfo.TickSize.ToString) / 100
                End If
            End If

            ' An empty box or one equal to Globals.fn.zerotext counts as 0. Any other non-numeric
            ' text throws in the CType, and the catch ends the handler.
            If priceTextBox.Text.Trim.Length = 0 OrElse priceTextBox.Text.Trim = Globals.fn.zerotext Then
                stopLossPrice = 0
            Else
                stopLossPrice = CType(priceTextBox.Text, Double)
            End If
            If Not Math.Abs(stopLossPrice) = stopLossPrice Then
                isArrowUsed = True
            End If
            If incrementValue > 0 Then
                ' Modifiers must equal Control alone. Ctrl+Shift+Down fails this test and reaches
                ' the plain Down branch, which steps one tick instead of four.
                If e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                    ' The four-tick step is skipped when the price is exactly one tick, except for
                    ' cached currency contracts. With a 0.05 tick, 0.10 becomes -0.10 on a symbol
                    ' over 6 characters, while a shorter symbol keeps 0.10 because only a positive
                    ' result is written.
                    If (stopLossPrice <> incrementValue) OrElse isNegativeTickApplied Then
                        If ScriptCode.Symbol.Length > 6 Then
                            priceTextBox.Text = CStr(stopLossPrice - (incrementValue * 4))
                        Else
                            If stopLossPrice - (incrementValue * 4) > 0 Then
                                priceTextBox.Text = CStr(stopLossPrice - (incrementValue * 4))
                            End If
                        End If
                        isUpDownArrowUsed = True
                    End If

                    ' Outside cached currency, a negative result from the four-tick step is
                    ' replaced by one tick, so the -0.10 above ends as 0.05.
                    If isNegativeTickApplied = False Then
                        If CType(priceTextBox.Text.Trim, Double) < 0 Then
                            priceTextBox.Text = CStr(incrementValue)
                        End If
                    End If

                ElseIf e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    ' Ctrl+Up adds four ticks with no upper limit, so 100 with a 0.05 tick becomes
                    ' 100.2.
                    priceTextBox.Text = CStr(stopLossPrice + (incrementValue * 4))
                    isUpDownArrowUsed = True
                ElseIf e.KeyCode = Keys.Down Then

                    ' ZALVITRO derivative symbols ending in Globals.fn.ss only step down when the
                    ' symbol is longer than 6 characters. A symbol shorter than 3 characters
                    ' throws in Substring, and the catch leaves the box as it was.
                    If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_DERIVATIVE_VALUE AndAlso _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE AndAlso ScriptCode.Symbol.Substring((ScriptCode.Symbol.Length - 3)) = Globals.fn.ss Then
                        'Adding if condition for ZALVITRO Equity scripts.
                        If ScriptCode.Symbol.Length > 6 Then
                            priceTextBox.Text = CStr(stopLossPrice - incrementValue)
                        End If
                    ElseIf Not ((stopLossPrice = incrementValue) AndAlso isNegativeTickApplied = False) OrElse BLOrderEntry.ContractInfo.IsSpreadContract = True Then
                        If ScriptCode.Symbol.Length > 6 Then
                            priceTextBox.Text = CStr(stopLossPrice - incrementValue)
                        Else
                            priceTextBox.Text = CStr(stopLossPrice - incrementValue)
                        End If

                        ' After the step, an empty or non-positive result on a non-spread contract
                        ' is checked for a floor. The inner test lets a negative value stand only
                        ' when NegativeFlag equals Globals.fn.cOT.
                        If priceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) <= 0 AndAlso BLOrderEntry.ContractInfo.IsSpreadContract = False) Then
                            If priceTextBox.Text.Trim.Length = 0 _
                                OrElse (IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) = 0) _
                                OrElse (IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) < 0 AndAlso (BLOrderEntry.ContractInfo Is Nothing OrElse BLOrderEntry.ContractInfo.NegativeFlag Is Nothing OrElse BLOrderEntry.ContractInfo.NegativeFlag <> Globals.fn.cOT)) Then
                                ' Currency drops to the tick price, and other markets drop to the
                                ' zero price text. ZALVITRO and NSE commodities use the zero text
                                ' instead.
                                If isNegativeTickApplied = True Then
                                    priceTextBox.Text = Globals.fn.TickPrice
                                Else
                                    If Not _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                                        'if it is not commodities then price increase and decrease by tick size
                                        priceTextBox.Text = Globals.fn.zeroprice
                                    Else ''''''For commodities Silver script price increment and decrement should be increament and decrement value
                                        If _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_MCX_VALUE OrElse _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NCDEX_VALUE Then
                                            priceTextBox.Text = Globals.fn.zeroprice
                                        Else
                                            'For Nse and zalvitro stop loss in the future segment
                                            priceTextBox.Text = Globals.fn.zeroasstring
                                        End If

                                    End If
                                End If
                            End If
                        End If
                        ' Set even when a floor text was written, but the formatting branches
                        ' still test the value against 0 before changing it.
                        isUpDownArrowUsed = True
                    Else
                        ' In this price-equals-one-tick case only a ZALVITRO currency contract,
                        ' which reaches it through the reload path, still steps. So 0.0025 with a
                        ' 0.0025 tick becomes 0, and the formatting stage then leaves it as "0".
                        If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_CURRENCY_VALUE AndAlso _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                            priceTextBox.Text = CStr(stopLossPrice - incrementValue)
                            isUpDownArrowUsed = True
                        End If
                    End If

                    ' This is a second pass for negative results. It leaves ZALVITRO derivative ss
                    ' symbols, spread contracts and cOT commodities negative, and resets every
                    ' other contract to its market's minimum price.
                    If isNegativeTickApplied = False Then
                        ' Runs after every Down step without the currency flag, including the
                        ' symbol branch above, and acts only on a numeric negative text.
                        If IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) < 0 Then
                            If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_DERIVATIVE_VALUE AndAlso _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE AndAlso ScriptCode.Symbol.Substring((ScriptCode.Symbol.Length - 3)) = Globals.fn.ss Then
                            ElseIf Not BLOrderEntry.ContractInfo.IsSpreadContract = True Then
                                ' Commodities whose NegativeFlag equals Globals.fn.cOT keep a
                                ' negative price through this empty branch, as do the symbols
                                ' matched by the empty branch just above.
                                If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (Not BLOrderEntry.ContractInfo Is Nothing AndAlso Not BLOrderEntry.ContractInfo.NegativeFlag Is Nothing AndAlso BLOrderEntry.ContractInfo.NegativeFlag = Globals.fn.cOT) Then
                                Else
                                    If isNegativeTickApplied = True Then
                                        priceTextBox.Text = Globals.fn.TickPrice
                                    Else
                                        If Not _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                                            'if it is not commodities then price increase and decrease by tick size
                                            priceTextBox.Text = Globals.fn.zeroprice
                                        Else ''''''For commodities Silver script price increment and decrement should be increament and decrement value
                                            ' Same exchange split as the first floor block:
                                            ' EX_MCX_VALUE and EX_NCDEX_VALUE commodities get
                                            ' Globals.fn.zeroprice, and the other commodity
                                            ' exchanges get Globals.fn.zeroasstring.
                                            If _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_MCX_VALUE OrElse _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NCDEX_VALUE Then
                                                priceTextBox.Text = Globals.fn.zeroprice
                                            Else
                                                'For Nse and zalvitro stop loss in the future segment
                                                priceTextBox.Text = Globals.fn.zeroasstring
                                            End If

                                        End If
                                    End If
                                End If
                            Else
                                'Spread contracts buying and selling
                            End If
                        End If
                    End If

                ElseIf e.KeyCode = Keys.Up Then
                    'Increment the stopLossPrice by one tick.
                    priceTextBox.Text = CStr(stopLossPrice + incrementValue)
                    ' Plain Up also has no upper limit, so 0 with a 0.05 tick becomes 0.05.
                    isUpDownArrowUsed = True
                End If
            End If

            'Handled Up and Down arrow Key
            If Not String.IsNullOrWhiteSpace(priceTextBox.Text) Then
                ' Formatting applies only after an arrow step produced a non-zero value. Currency
                ' is handled first, then ZALVITRO and NSE commodities, then the rest.
                If CType(priceTextBox.Text.Trim, Double) <> 0 AndAlso isUpDownArrowUsed = True AndAlso _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_CURRENCY_VALUE Then

                    ' Snaps the value to a whole number of ticks and rounds to 4 places. With a
                    ' 0.0025 tick, 1.2376 / 0.0025 = 495.04 rounds to 495 ticks, giving 1.2375; a
                    ' midpoint such as 495.5 ticks rounds away from zero to 496.
                    priceTextBox.Text = CStr(Math.Round((Math.Round(CType(priceTextBox.Text, Double) / incrementValue, MidpointRounding.AwayFromZero) * incrementValue), 4))
                    If Not priceTextBox.Text.IndexOf(Globals.fn.strng) > 0 Then
                        priceTextBox.Text = priceTextBox.Text + Globals.fn.two_zeros
                    Else
                        'We get the string after the decimal point and then,
                        'the switch

                        If priceTextBox.Text.Trim.Split("."c)(1).Length = 3 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                        End If
                        If priceTextBox.Text.Trim.Split("."c)(1).Length = 2 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.onezeroseriesasstring
                        End If
                        If priceTextBox.Text.Trim.Split("."c)(1).Length = 1 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.twofivesix
                        End If
                    End If
                ElseIf CType(priceTextBox.Text.Trim, Double) <> 0 AndAlso isUpDownArrowUsed = True AndAlso (_BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE OrElse _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NSE_VALUE) AndAlso _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                    If priceTextBox.Text.IndexOf(Globals.fn.strng) > 0 Then
                        If priceTextBox.Text.Trim.Split("."c)(1).Length = 1 Then
                            If BLOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.onezeroseriesasstring
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.twofivesix
                            End If
                        ElseIf priceTextBox.Text.Trim.Split("."c)(1).Length = 2 Then
                            If BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.onezeroseriesasstring
                            End If
                        ElseIf priceTextBox.Text.Trim.Split("."c)(1).Length = 3 Then
                            If BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                            End If
                        End If
                    Else
                        ' Text where Globals.fn.strng is not found past the first character gets a
                        ' suffix chosen by DecimalLocator alone, and nothing for values outside 1
                        ' to 4.
                        If BLOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.FiveZeros
                        ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.four_zeros
                        ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.Three_zeros
                        ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.two_zeros
                        End If
                    End If
                ElseIf (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso _
                    (_BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_ZALVITRO_VALUE OrElse _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NSE_VALUE) AndAlso _
                    _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                    'pricetoround_arrow_key_comm
                    If Not CType(priceTextBox.Text.Trim, Double) = 0 Then
                        ' Down here applies the one-tick step the step stage skipped. With a 0.05
                        ' tick, a box of 0.05 becomes Math.Round(0, 2) = 0, and its text "0" then
                        ' takes the DecimalLocator suffix below.
                        If e.KeyCode = Keys.Down Then
                            ' Down steps one tick and rounds to 2 decimals, like Up below.
                            priceTextBox.Text = CStr(Math.Round(stopLossPrice - incrementValue, 2))
                        Else
                            ' Up snaps the current text to the tick grid and rounds to 2 places,
                            ' as the currency branch does with 4.
                            priceTextBox.Text = CStr(Math.Round((Math.Round(CType(priceTextBox.Text, Double) / incrementValue, MidpointRounding.AwayFromZero) * incrementValue), 2))
                        End If

                        If Not priceTextBox.Text.IndexOf(Globals.fn.strng) > 0 Then
                            If BLOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.FiveZeros
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.four_zeros
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.Three_zeros
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.two_zeros
                            End If
                        Else
                            'We get the string after the decimal point and then,
                            'the switch

                            If priceTextBox.Text.Trim.Split("."c)(1).Length = 1 Then
                                If BLOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                                ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    priceTextBox.Text = priceTextBox.Text + Globals.fn.onezeroseriesasstring
                                ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    priceTextBox.Text = priceTextBox.Text + Globals.fn.twofivesix
                                End If
                            ElseIf priceTextBox.Text.Trim.Split("."c)(1).Length = 2 Then
                                If BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                                ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    priceTextBox.Text = priceTextBox.Text + Globals.fn.onezeroseriesasstring
                                End If
                            ElseIf priceTextBox.Text.Trim.Split("."c)(1).Length = 3 Then
                                If BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                                End If
                            End If
                        End If
                    Else
                        ' This repeats the test at the start of the branch, so a zero text is
                        ' padded whenever DecimalLocator is 1 to 4.
                        If CType(priceTextBox.Text.Trim, Double) = 0 Then
                            If BLOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.FiveZeros
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.four_zeros
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.Three_zeros
                            ElseIf BLOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.two_zeros
                            End If
                        End If
                    End If
                    'pricetoround_arrow_key_end_comm
                Else
                    ' Every remaining market, including currency text that was not stepped, snaps
                    ' to the tick grid and rounds to 2 places. With a 0.05 tick, 101.07 / 0.05 =
                    ' 2021.4 rounds to 2021 ticks, giving 101.05.
                    If CType(priceTextBox.Text.Trim, Double) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                        priceTextBox.Text = CStr(System.Math.Round((System.Math.Round(CType(priceTextBox.Text, Double) / incrementValue, MidpointRounding.AwayFromZero) * incrementValue), 2))
                        ' Text where Globals.fn.strng is not found past the first character gets
                        ' four_zeros. Otherwise a single digit after the first '.' is padded with
                        ' zeroasstring.
                        If Not priceTextBox.Text.IndexOf(Globals.fn.strng) > 0 Then
                            priceTextBox.Text = priceTextBox.Text + Globals.fn.four_zeros
                        Else
                            'We get the string after the decimal point and then,
                            'the switch
                            If priceTextBox.Text.Trim.Split("."c)(1).Length = 1 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.zeroasstring
                            End If
                            If priceTextBox.Text.Trim.Split("."c)(1).Length = 0 Then
                                priceTextBox.Text = priceTextBox.Text + Globals.fn.onezeroseriesasstring
                            End If
                        End If
                    Else
                        ' Reached on Up only when the value is 0. For example, a non-commodity box
                        ' of -0.05 with a 0.05 tick steps to 0 and is then replaced by
                        ' Globals.fn.zeroprice.
                        If e.KeyCode = Keys.Up Then
                            If priceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) <= 0) Then
                                If priceTextBox.Text.Trim.Length = 0 _
                                    OrElse (IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) = 0) _
                                    OrElse (IsNumeric(priceTextBox.Text.Trim) AndAlso CType(priceTextBox.Text.Trim, Double) < 0 AndAlso (BLOrderEntry.ContractInfo Is Nothing OrElse BLOrderEntry.ContractInfo.NegativeFlag Is Nothing OrElse BLOrderEntry.ContractInfo.NegativeFlag <> Globals.fn.cOT)) Then
                                    ' The floor follows the same market and exchange split as the
                                    ' Down floors, except that any currency market gets
                                    ' Globals.fn.TickPrice here, not only cached currency
                                    ' contracts.
                                    If _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                                        priceTextBox.Text = Globals.fn.TickPrice
                                    Else
                                        If Not _BusinessLogic.EMS.GetMarketId(BLOrderEntry.Market) = MKT_COMMODITIES_VALUE Then
                                            'if it is not commodities then price increase and decrease by tick size
                                            priceTextBox.Text = Globals.fn.zeroprice
                                        Else ''''''For commodities Silver script price increment and decrement should be increament and decrement value

                                            If _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_MCX_VALUE OrElse _BusinessLogic.EMS.GetExchangeId(BLOrderEntry.Exchange) = EX_NCDEX_VALUE Then
                                                priceTextBox.Text = Globals.fn.zeroprice
                                            Else
                                                'For Nse and zalvitro stop loss in the future segment
                                                priceTextBox.Text = Globals.fn.zeroasstring
                                            End If

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            'End of handling Up and Down Key

        Catch ex As Exception
            ''No treatment desired for the exceptions in this method
            Dim caughtException As Exception = ex
        End Try

    End Sub

    ''' <summary>
    ''' Selects all of txtPrice whatever the sender, so typing after focus enters replaces the whole
    ''' limit price.
    ''' </summary>
    Private Sub SopLimitPrice_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ''Merged From VB6 code as It is
        CType(Me.txtPrice, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Selects all of txtTriggerPrice the same way, so a new trigger price replaces the old text
    ''' instead of being appended to it.
    ''' </summary>
    Private Sub SopTriggerPrice_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ''Merged from VB6 code as It is
        CType(Me.txtTriggerPrice, TextBox).SelectAll()
    End Sub

#End Region

End Class
End Namespace
