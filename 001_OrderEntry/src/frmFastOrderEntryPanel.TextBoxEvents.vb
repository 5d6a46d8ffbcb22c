' Handles the text-box events of the fast order entry form: it reacts to price edits, steps
' quantity and price with arrow keys, works out a disclosed quantity and places the selection on
' focus or double-click. Every handler reads shared form fields such as exchange id, market, lot
' size, tick size, symbol name, derivative contract info and order settings, so these need values
' before the events fire. A price edit drives the order-type combo and the trigger-price panel. A
' price key-down moves the price by ticks, snaps it to the tick and pads its decimals to the
' market's or contract's precision. The price and quantity handlers catch exceptions, while
' SetDisclosedQty and the double-click handler have no Try.
Imports System.Text
Imports System.Data.SqlClient

Imports Constants.Enumerations
Imports Utilities
Imports KeyMaps
Imports OrderEntry
Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Contract details for a derivative order. When Nothing, SetDisclosedQty takes its
    ''' non-derivative path. The ZALVITRO/NSE commodity paths of the double-click and key-down
    ''' handlers read ContractInfo.DecimalLocator and TickSize from it, so it must be set there.
    ''' </summary>
    Dim _DerivativesOrderInfo As DerivativesOrderInfo
    ''' <summary>
    ''' Exchange code, compared throughout against the Constants.General *_VALUE ids.
    ''' </summary>
    Dim _ExchangeId As Integer
    ''' <summary>
    ''' Market code, compared against the MKT_*_VALUE ids; SetDisclosedQty also tests it numerically
    ''' against MKT_EQUITY_VALUE.
    ''' </summary>
    Dim _Market As Integer
    ''' <summary>
    ''' Quantity step used by the quantity arrow keys; txtQty_KeyPress forces it to 1 for several
    ''' exchange/market pairs and never restores it.
    ''' </summary>
    Dim _LotSize As Int64
    ''' <summary>
    ''' Raw tick value; TxtPrice_KeyDown divides it by a market-specific factor before stepping
    ''' prices.
    ''' </summary>
    Dim EquityTickSize As Double
    ''' <summary>
    ''' The price handlers compare its length with 6 and its last three characters with
    ''' PE_OPTION_FULLFORM, so it must not be Nothing; a symbol shorter than three characters makes
    ''' Substring throw inside the key-down handler's Try.
    ''' </summary>
    Dim symbolname As String
    ''' <summary>
    ''' Only the Edit mode is tested: in Edit mode, a non-zero price leaves the trigger price as it
    ''' is.
    ''' </summary>
    Dim _sourceScreen As BuySellCashControl.MODES
    ''' <summary>
    ''' While True, the price TextChanged handler returns at once, so code can reset the price
    ''' without the order-type and trigger logic running.
    ''' </summary>
    Dim _IsPriceResetTextChanged As Boolean
    ''' <summary>
    ''' When True, TxtPrice_KeyDown swallows the Add/Subtract keys in any market, lets Down step
    ''' below one tick, and keeps negative results instead of resetting them to MCX_ZERO.
    ''' </summary>
    Dim _isCurrencyTwoTicksDisabled As Boolean
    ''' <summary>
    ''' When True and the market is commodities, Add/Subtract are swallowed and a negative stepped
    ''' price is kept.
    ''' </summary>
    Dim _isCommodityTwoTicksDisabled As Boolean
    ''' <summary>
    ''' Order settings by position; only element 19 is read here, as a percentage in
    ''' SetDisclosedQty.
    ''' </summary>
    Dim _orderSettings() As String

    ''' <summary>
    ''' Runs on each price edit. It strips a second decimal point, then, for the two exchanges
    ''' handled below, picks market or limit order type and shows, enables or blanks the trigger
    ''' price. Exceptions from CDbl on partial text are swallowed by the empty Catch, so the rest of
    ''' the handler is skipped for that keystroke.
    ''' </summary>
    Private Sub Txt_Price_TextChanged_Handler(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _IsPriceResetTextChanged Then
            Try
                ' A price equal to the blank placeholder is left alone entirely, so neither the
                ' order type nor the trigger controls change.
                If txtPrice.Text.Trim() <> GetBlankPrice() Then
                    ' More than two parts after splitting on '.' means a second point was typed.
                    ' Example: "12.5." splits into three parts, so the last character is removed,
                    ' giving "12.5", and the caret moves to the end.
                    If txtPrice.Text.Length <> 0 AndAlso txtPrice.Text.Split("."c).Length > 2 Then
                        txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1)
                        txtPrice.Select(txtPrice.Text.Length, txtPrice.Text.Length)
                    End If
                    ' Only ZALVITRO and the exchange mapped from EX_USE get order-type and trigger
                    ' handling; every other exchange just clears the trigger label.
                    If _ExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _ExchangeId = KeyMapSettings.ExchangeManager.GetExchangeId(Constants.General.EX_USE) Then
                        ' The order type changes only in the currency market: an empty,
                        ' CurrencyPrice-equal or zero price means a market order, and any other
                        ' price means a limit order.
                        If _Market = Constants.General.MKT_CURRENCY_VALUE Then
                            ' The test is true when the text is empty or equals CurrencyPrice, or
                            ' when it is non-blank and numerically zero. A non-numeric text makes
                            ' CDbl throw into the swallowed Catch.
                            If Not (txtPrice.Text.Trim.Length <> 0 AndAlso txtPrice.Text.Trim <> CurrencyPrice) OrElse (txtPrice.Text.Trim.Length > 0 AndAlso (Not txtPrice.Text.Trim = GetBlankPrice()) AndAlso Math.Abs(CDbl(txtPrice.Text.Trim)) = 0) Then
                                ' Only symbols shorter than 6 characters are switched to market;
                                ' longer ones keep their current type.
                                If symbolname.Length < 6 Then
                                    ' On EX_USE_VALUE only a LIMIT order is switched to MKT; other
                                    ' types such as stop-loss are kept. On the other exchange any
                                    ' type becomes MKT.
                                    If _ExchangeId = Constants.General.EX_USE_VALUE Then
                                        If cmbOType.Text = Constants.General.ORDER_TYPE_LIMIT Then
                                            cmbOType.Text = Constants.General.ORDER_TYPE_MKT
                                        End If
                                    Else
                                        cmbOType.Text = Constants.General.ORDER_TYPE_MKT
                                    End If
                                End If
                            Else
                                ' A real price switches a MKT order back to LIMIT; other types are
                                ' left alone.
                                If cmbOType.Text = Constants.General.ORDER_TYPE_MKT Then
                                    cmbOType.Text = Constants.General.ORDER_TYPE_LIMIT
                                End If
                            End If
                        End If
                        ' The same zero-or-empty price test as above, now for every market on
                        ' these exchanges, deciding the trigger-price state.
                        If Not (txtPrice.Text.Trim.Length <> 0 AndAlso txtPrice.Text.Trim <> CurrencyPrice) OrElse (txtPrice.Text.Trim.Length > 0 AndAlso (Not txtPrice.Text.Trim = GetBlankPrice()) AndAlso Math.Abs(CDbl(txtPrice.Text.Trim)) = 0) Then
                            ' For stop-loss and OCO types only the label is cleared; the trigger
                            ' text and its enabled state are kept for the user's trigger.
                            If cmbOType.Text = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV OrElse cmbOType.Text = Constants.General.ORDER_TYPE_SL Then
                                lblTriggerPrice.Text = ""
                            Else
                                If cmbOType.Text = Constants.General.ORDER_TYPE_OCO Then
                                    lblTriggerPrice.Text = ""
                                Else
                                    ' Other order types get a blank trigger price. It is enabled
                                    ' only when the price is empty, blank, MCX_ZERO or
                                    ' CurrencyPrice. A zero price written in some other form, such
                                    ' as extra decimals, reaches the else branch, which shows the
                                    ' trigger but disables it.
                                    lblTriggerPrice.Text = ""
                                    txtTriggerPrice.Text = GetBlankPrice()
                                    If Not (txtPrice.Text <> GetBlankPrice() AndAlso txtPrice.Text <> Constants.General.MCX_ZERO AndAlso txtPrice.Text.Trim.Length <> 0) OrElse txtPrice.Text.Trim = CurrencyPrice Then
                                        lblTriggerPrice.Visible = True
                                        txtTriggerPrice.Visible = True
                                        txtTriggerPrice.Enabled = True
                                        pnlTriggerPrice.Enabled = True
                                        pnlTriggerPrice.Visible = True
                                    Else
                                        lblTriggerPrice.Visible = True
                                        txtTriggerPrice.Visible = True
                                        txtTriggerPrice.Enabled = False
                                        pnlTriggerPrice.Enabled = False
                                        pnlTriggerPrice.Visible = True
                                    End If
                                End If
                            End If
                        Else
                            ' With a real price and outside Edit mode, any type other than
                            ' stop-loss or limit loses its trigger: it is blanked and disabled. In
                            ' Edit mode the existing trigger is kept.
                            If _sourceScreen <> BuySellCashControl.MODES.Edit AndAlso cmbOType.Text <> Constants.General.ORDER_TYPE_STOPLOSS_NONCONV AndAlso cmbOType.Text <> Constants.General.ORDER_TYPE_SL AndAlso cmbOType.Text <> Constants.General.ORDER_TYPE_LIMIT Then
                                txtTriggerPrice.Text = GetBlankPrice()
                                txtTriggerPrice.Enabled = False
                            End If
                        End If
                    Else
                        lblTriggerPrice.Text = ""
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole text on focus lets the first keystroke replace the disclosed quantity.
    ''' </summary>
    Private Sub Txt_DisclosedQty_GotFocus_Handler(ByVal sender As Object, ByVal e As System.EventArgs)

        txtDisclosedQty.SelectAll()
    End Sub

    ''' <summary>
    ''' Same as above for the quantity box, so typing replaces the old quantity.
    ''' </summary>
    Private Sub txt_Qty_GotFocus_Handler(ByVal sender As Object, ByVal e As System.EventArgs)

        txtQty.SelectAll()
    End Sub

    ''' <summary>
    ''' Despite its name this takes KeyEventArgs and acts on Up/Down. It steps the quantity of the
    ''' sending box by whole lots, rounding the current value to a lot multiple. Any conversion
    ''' error, such as Up on an empty box, is logged and the box is left unchanged.
    ''' </summary>
    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim qtyBox As TextBox
            ' Implicit cast of the sender, so the handler works on whichever text box raised it.
            qtyBox = sender

            ' For currency, MCX commodities and ZALVITRO commodities, quantities step one unit at a
            ' time. This overwrites the _LotSize field, so the value stays 1 for later calls too.
            If (_ExchangeId = Constants.General.EX_MCX_VALUE OrElse _ExchangeId = Constants.General.EX_DGCX_VALUE OrElse _ExchangeId = Constants.General.EX_NSE_VALUE OrElse _ExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _ExchangeId = Constants.General.EX_USE_VALUE) AndAlso _Market = Constants.General.MKT_CURRENCY_VALUE OrElse (_ExchangeId = Constants.General.EX_MCX_VALUE AndAlso _Market = Constants.General.MKT_COMMODITIES_VALUE) OrElse (_ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso _Market = Constants.General.MKT_COMMODITIES_VALUE) Then
                _LotSize = 1
            End If

            ' Down on an empty box does nothing. Down at exactly one lot also does nothing, so the
            ' arrows never go below one lot.
            If e.KeyCode = Keys.Down Then
                If qtyBox.Text.Trim.Length > 0 Then
                    If Not CInt(qtyBox.Text) = _LotSize Then
                        ' CInt rounds half to even. Example with lot 50: 120 gives 2.4 - 1 = 1.4,
                        ' then 1, then 50. 125 gives 2.5 - 1 = 1.5, then 2, then 100.
                        qtyBox.Text = CInt((CInt(qtyBox.Text) / _LotSize) - 1) * _LotSize
                    End If
                    ' A result below zero is reset to one lot.
                    If CInt(qtyBox.Text) < 0 Then
                        qtyBox.Text = _LotSize
                    End If
                End If


            ElseIf e.KeyCode = Keys.Up Then
                ' Example with lot 50: 120 gives 2.4 + 1 = 3.4, then 3, then 150. 125 gives 3.5,
                ' which CInt rounds to 4, then 200.
                qtyBox.Text = CInt((CInt(qtyBox.Text) / _LotSize) + 1) * _LotSize
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error at frmfastorderentry-Qty_key_press():" & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills txtDisclosedQty with a percentage of txtQty taken from _orderSettings(19). For
    ''' derivatives the result is rounded up to the contract lot and kept below the full quantity.
    ''' Without a Try, a missing or non-numeric setting or quantity raises out of the handler.
    ''' </summary>
    Private Sub SetDisclosedQty(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.VisibleChanged
        Dim GridRows As Integer = 0
        Dim DeductPrice As Integer = 1

        Dim QtyLot As Integer = 1

        ' An empty setting leaves the percentage at 0. The derivative path then leaves the
        ' disclosed box untouched, while the other path blanks it.
        If Not String.IsNullOrEmpty(_orderSettings(19).Trim) Then
            GridRows = CLng(_orderSettings(19))
        End If
        Dim CompareQty As Integer = 1

        ' Derivative orders round to the contract lot: BoardLotQuantity for MCX and ZALVITRO
        ' commodities, TradingLot for NSE commodities, and 1 for everything else.
        If Not _DerivativesOrderInfo Is Nothing AndAlso _Market > Constants.General.MKT_EQUITY_VALUE Then
            If _DerivativesOrderInfo.Exchange = Constants.General.EX_MCX OrElse (_DerivativesOrderInfo.Exchange = Constants.General.EX_ZALVITRO AndAlso _DerivativesOrderInfo.Market = Constants.General.MKT_COMMODITIES) Then
                CompareQty = _DerivativesOrderInfo.ContractInfo.BoardLotQuantity
            ElseIf _DerivativesOrderInfo.Exchange = Constants.General.EX_NSE AndAlso _DerivativesOrderInfo.Market = Constants.General.MKT_COMMODITIES Then
                CompareQty = _DerivativesOrderInfo.ContractInfo.TradingLot
            End If
            If GridRows > 0 Then
                If Not String.IsNullOrEmpty(txtQty.Text.Trim) Then
                    DeductPrice = CLng(txtQty.Text)
                    QtyLot = CLng(txtQty.Text)
                    ' Example: quantity 1000 at 25 percent gives Ceiling(250) = 250. Quantity 7 at
                    ' 10 percent gives Ceiling(0.7) = 1.
                    QtyLot = CInt(Math.Ceiling(DeductPrice * (GridRows / 100)))
                    If Not (QtyLot > 0) Then QtyLot = CInt(txtQty.Text)
                    Dim Diff As Integer = 0
                    ' Rounds the share up to the next lot multiple. Example with lot 100: 250 has
                    ' remainder 50, so 250 + 50 = 300. A share below one lot, such as 15, becomes
                    ' exactly 100.
                    Diff = QtyLot Mod CompareQty
                    If Diff <> 0 Then
                        If QtyLot < CompareQty Then
                            QtyLot = CompareQty
                        Else
                            QtyLot += CompareQty - Diff
                        End If
                    End If
                    ' The rounded share is used only if it is at least one lot and below the full
                    ' quantity. Example: quantity 1000 and share 300 gives 300. Quantity 150 at 10
                    ' percent with lot 100 gives 15, then 100, which is below 150, so 100.
                    If QtyLot >= CompareQty AndAlso QtyLot < CLng(txtQty.Text) Then
                        txtDisclosedQty.Text = CStr(QtyLot)
                    Else
                        ' Otherwise: a quantity under one lot, such as 80 with lot 100, gives 0.
                        ' Any other quantity discloses the full amount, as when the rounded share
                        ' reaches or passes it.
                        If (CLng(txtQty.Text) < CompareQty) Then
                            txtDisclosedQty.Text = CStr(0)
                        Else
                            txtDisclosedQty.Text = CStr(CLng(txtQty.Text))
                        End If
                    End If
                End If
            End If
        Else

            ' Non-derivative path: a blank quantity counts as 0, which blanks the disclosed box
            ' below.
            Dim Qty As Integer = 0
            If Not txtQty.Text.Trim = GetBlankPrice() Then
                Qty = CInt(txtQty.Text)
            End If

            If GridRows > 0 AndAlso Qty > 0 Then


                Dim TriggerPrice As Integer = 0
                ' No lot rounding here. Example: quantity 7 at 10 percent gives Ceiling(0.7) = 1,
                ' and quantity 1000 at 25 percent gives 250.
                TriggerPrice = CInt(Math.Ceiling(Qty * (GridRows / 100)))
                If TriggerPrice > 0 Then
                    txtDisclosedQty.Text = CStr(TriggerPrice)
                Else
                    txtDisclosedQty.Text = CStr(Qty)
                End If
            Else
                txtDisclosedQty.Text = GetBlankPrice()

            End If
        End If


    End Sub

    ''' <summary>
    ''' On focus, rebuilds the text as GetBlankPrice() followed by every numeric piece between '.'
    ''' and '-' characters, so points and minus signs are dropped. Example: with prefix P, "12.50"
    ''' becomes P &amp; "1250". Empty pieces, such as one before a leading '-', fail IsNumeric and
    ''' are skipped.
    ''' </summary>
    Private Sub Txt_Number_GotFocus_Handler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim no As System.Windows.Forms.TextBox
        Dim buildNumber() As String
        Dim SplitChar() As Char = New Char() {"."c, "-"c}
        Dim strNumber As New StringBuilder
        strNumber.Append(GetBlankPrice())
        no = CType(sender, System.Windows.Forms.TextBox)
        buildNumber = no.Text.Split(SplitChar)
        For i As Integer = 0 To buildNumber.Length - 1
            If (IsNumeric(buildNumber(i))) Then
                strNumber.Append(buildNumber(i))
            End If
        Next
        no.Text = strNumber.ToString()
    End Sub

    ''' <summary>
    ''' On double-click, selects the trailing part of the price that users usually change, or the
    ''' whole text when no such part can be chosen.
    ''' </summary>
    Private Sub Txt_Price_DoubleClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)
        If _Market = Constants.General.MKT_CURRENCY_VALUE Then
            If txtPrice.Text.Length > 5 Then
                ' Currency: the last EQSymbolLength characters are selected only when the setting
                ' is positive and the text is at least that long and longer than 5. Otherwise the
                ' whole text is selected.
                If txtPrice.Text.Length > 5 AndAlso KeyMapSettings.EQSymbolLength > 0 AndAlso Not txtPrice.Text.Length < KeyMapSettings.EQSymbolLength Then
                    txtPrice.Select(txtPrice.Text.Length - KeyMapSettings.EQSymbolLength, KeyMapSettings.EQSymbolLength)
                Else
                    txtPrice.SelectAll()
                End If
            Else
                txtPrice.SelectAll()
            End If
        ElseIf _Market = Constants.General.MKT_COMMODITIES_VALUE AndAlso _ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
            ' ZALVITRO commodities: an empty box just takes focus. A blank or zero price is fully
            ' selected.
            If Not String.IsNullOrEmpty(txtPrice.Text.Trim) Then
                If Not txtPrice.Text.Trim() = GetBlankPrice() AndAlso Math.Abs(CDbl(txtPrice.Text.Trim)) > 0 Then

                    If KeyMapSettings.COSymbolLength > 0 Then
                        ' AndAlso binds tighter than OrElse, so this is scaled tick < 1, or scaled
                        ' tick > 1 with a decimal character present. A scaled tick of exactly 1
                        ' always goes to the else branch.
                        If ((_DerivativesOrderInfo.ContractInfo.TickSize / 10000) < 1 OrElse (_DerivativesOrderInfo.ContractInfo.TickSize / 10000) > 1 AndAlso txtPrice.Text.IndexOf(Constants.General.EOD_DECIMAL_CHAR) > 0) Then
                            ' Both branches select the smaller of COSymbolLength and
                            ' DecimalLocator, counted here from the end of the text.
                            If KeyMapSettings.COSymbolLength > _DerivativesOrderInfo.ContractInfo.DecimalLocator Then
                                txtPrice.Select(txtPrice.Text.Length - _DerivativesOrderInfo.ContractInfo.DecimalLocator, _DerivativesOrderInfo.ContractInfo.DecimalLocator)
                            Else
                                txtPrice.Select(txtPrice.Text.Length - KeyMapSettings.COSymbolLength, KeyMapSettings.COSymbolLength)
                            End If
                        Else
                            ' This branch counts back from the decimal character, or from the end
                            ' if there is none. Example: "1234.50" with a count of 2 has the
                            ' character at index 4 and selects "34".
                            Dim intposition As Integer = txtPrice.Text.IndexOf(Constants.General.EOD_DECIMAL_CHAR)
                            If intposition < 0 Then intposition = txtPrice.Text.Length
                            If KeyMapSettings.COSymbolLength > _DerivativesOrderInfo.ContractInfo.DecimalLocator Then
                                txtPrice.Select(intposition - _DerivativesOrderInfo.ContractInfo.DecimalLocator, _DerivativesOrderInfo.ContractInfo.DecimalLocator)
                            Else
                                txtPrice.Select(intposition - KeyMapSettings.COSymbolLength, KeyMapSettings.COSymbolLength)
                            End If
                        End If
                    Else
                        txtPrice.SelectAll()
                    End If
                Else
                    txtPrice.SelectAll()
                End If

            Else
                txtPrice.Focus()
            End If
        Else
            txtPrice.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' Up/Down move the price one tick; Ctrl+Up/Down move four ticks. The result is then snapped to
    ''' the tick and padded to the market's decimal places. Any exception, such as CDbl on
    ''' non-numeric text or missing contract info, is logged with GetDetailsOfTxtPriceKeyDown() as
    ''' prefix.
    ''' </summary>
    Private Sub TxtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim txtPriceVal As TextBox
            txtPriceVal = sender
            Dim doubleTickSize As Double = 0

            Dim doublePriceVal As Double = 0
            Dim isCurrency As Boolean = False


            Dim textEventAllow As Boolean = False
            Dim helpingKeyPressed As Boolean = False
            ' Setting Handled only marks the Add/Subtract key event handled; the rest of the
            ' method still runs for these keys.
            If _isCurrencyTwoTicksDisabled AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                e.Handled = True
            End If
            If _Market = Constants.General.MKT_COMMODITIES_VALUE AndAlso _isCommodityTwoTicksDisabled AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                e.Handled = True
            End If
            If _Market = Constants.General.MKT_CURRENCY_VALUE Then

                ' The raw tick is scaled per market: divided by 10000000 for currency, 10000 for
                ' ZALVITRO and NSE commodities, and 100 otherwise. A raw tick of 5 on the last path
                ' steps 0.05.
                doubleTickSize = Double.Parse(EquityTickSize) / 10000000
                isCurrency = True
            ElseIf (_ExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _ExchangeId = Constants.General.EX_NSE_VALUE) AndAlso _Market = Constants.General.MKT_COMMODITIES_VALUE Then
                doubleTickSize = Double.Parse(EquityTickSize) / 10000
            Else
                doubleTickSize = Double.Parse(EquityTickSize) / 100
            End If
            ' An empty, CurrencyPrice-equal or non-numeric price is stepped from 0.
            If txtPriceVal.Text.Trim.Length = 0 OrElse txtPriceVal.Text.Trim = CurrencyPrice OrElse Not IsNumeric(txtPriceVal.Text) Then
                doublePriceVal = 0
            Else
                doublePriceVal = CDbl(txtPriceVal.Text)
            End If
            If Not (System.Math.Abs(doublePriceVal) = doublePriceVal) Then
                helpingKeyPressed = True
            End If

            ' Ctrl+Down is skipped when a non-currency price equals exactly one tick. Symbols of 6
            ' characters or fewer only step when the result stays above zero. Example: tick 0.05
            ' and price 0.15 gives -0.05, so the text is unchanged, though textEventAllow is still
            ' set.
            If doubleTickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                If Not doublePriceVal = doubleTickSize OrElse isCurrency Then
                    If symbolname.Length > 6 Then
                        txtPriceVal.Text = doublePriceVal - (doubleTickSize * 4)
                    Else
                        If doublePriceVal - (doubleTickSize * 4) > 0 Then
                            txtPriceVal.Text = doublePriceVal - (doubleTickSize * 4)
                        End If
                    End If
                    textEventAllow = True
                End If
            ElseIf doubleTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then

                txtPriceVal.Text = doublePriceVal + (doubleTickSize * 4)
                textEventAllow = True
            ElseIf doubleTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                ' A ZALVITRO derivative PE symbol steps down only when longer than 6 characters,
                ' and textEventAllow stays False. Its later formatting is done by the final
                ' branch, which snaps to two decimals.
                If _Market = Constants.General.MKT_DERIVATIVE_VALUE AndAlso _ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso symbolname.Substring(symbolname.Length - 3) = Constants.General.PE_OPTION_FULLFORM Then
                    If symbolname.Length > 6 Then
                        txtPriceVal.Text = doublePriceVal - doubleTickSize
                    End If

                ElseIf _Market = Constants.General.MKT_CURRENCY_VALUE AndAlso _ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    txtPriceVal.Text = doublePriceVal - doubleTickSize
                    textEventAllow = True
                ElseIf Not (doublePriceVal = doubleTickSize AndAlso Not isCurrency) OrElse _isCurrencyTwoTicksDisabled Then
                    If symbolname.Length > 6 Then
                        txtPriceVal.Text = doublePriceVal - doubleTickSize
                    Else
                        If doublePriceVal - doubleTickSize > 0 Then
                            txtPriceVal.Text = doublePriceVal - doubleTickSize
                        End If
                    End If
                    textEventAllow = True
                End If
                ' Non-currency prices that end up negative reset to MCX_ZERO. The exceptions are
                ' ZALVITRO PE option symbols, _isCurrencyTwoTicksDisabled being set, and commodities
                ' with two ticks disabled.
                If isCurrency = False Then
                    If CDbl(txtPriceVal.Text.Trim) < 0 Then

                        If _Market = Constants.General.MKT_DERIVATIVE_VALUE AndAlso _ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso symbolname.Substring(symbolname.Length - 3) = Constants.General.PE_OPTION_FULLFORM Then
                        ElseIf Not _isCurrencyTwoTicksDisabled Then
                            If _Market = Constants.General.MKT_COMMODITIES_VALUE AndAlso _isCommodityTwoTicksDisabled Then
                            Else
                                txtPriceVal.Text = Constants.General.MCX_ZERO
                            End If


                        End If
                    End If
                End If
            ElseIf doubleTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                txtPriceVal.Text = doublePriceVal + doubleTickSize

                textEventAllow = True

            End If
            ' ZALVITRO currency and derivative prices that went negative are reset to MCX_ZERO,
            ' again unless _isCurrencyTwoTicksDisabled is set.
            If _ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (_Market = Constants.General.MKT_CURRENCY_VALUE OrElse _Market = Constants.General.MKT_DERIVATIVE_VALUE) AndAlso (Not _isCurrencyTwoTicksDisabled AndAlso IsNumeric(txtPriceVal.Text.Trim)) AndAlso CDbl(txtPriceVal.Text.Trim) < 0 Then

                txtPriceVal.Text = Constants.General.MCX_ZERO

            End If
            ' Formatting: only the currency and ZALVITRO/NSE commodity branches require that a
            ' step happened. The last branches act on any Up/Down key.
            If Not String.IsNullOrWhiteSpace(txtPriceVal.Text) Then
                If (CDbl(txtPriceVal.Text.Trim) <> 0 AndAlso textEventAllow <> False) AndAlso _Market = Constants.General.MKT_CURRENCY_VALUE Then

                    ' Snaps to the nearest tick and keeps 4 decimals. Example: tick 0.0025 and
                    ' 1.2361 after Up gives 1.2386, divided by the tick 495.44, rounded to 495,
                    ' giving 1.2375. The fraction is then padded according to how many digits it
                    ' has.
                    txtPriceVal.Text = CStr(Math.Round(Math.Round(CDbl(txtPriceVal.Text) / doubleTickSize, MidpointRounding.AwayFromZero) * doubleTickSize, 4))

                    If txtPriceVal.Text.IndexOf(Constants.General.EOD_DECIMAL_CHAR) > 0 Then
                        If txtPriceVal.Text.Trim.Split("."c)(1).Length = 3 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                        ElseIf txtPriceVal.Text.Trim.Split("."c)(1).Length = 2 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_2DIGIT_FORMAT
                        ElseIf txtPriceVal.Text.Trim.Split("."c)(1).Length = 1 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_7DIGIT_FORMAT
                        End If
                    Else

                        txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_FOUR_TIMES
                    End If
                ElseIf (CDbl(txtPriceVal.Text.Trim) <> 0 AndAlso textEventAllow <> False) AndAlso ((_ExchangeId = Constants.General.EX_ZALVITRO_VALUE OrElse _ExchangeId = Constants.General.EX_NSE_VALUE) AndAlso _Market = Constants.General.MKT_COMMODITIES_VALUE) Then
                    ' ZALVITRO and NSE commodity prices are not tick-rounded here; they are only padded
                    ' to the contract's DecimalLocator, 1 to 4. Any other locator leaves the text
                    ' as it is.
                    If txtPriceVal.Text.IndexOf(Constants.General.EOD_DECIMAL_CHAR) > 0 Then
                        If txtPriceVal.Text.Trim.Split("."c)(1).Length = 1 Then

                            If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 2 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                            ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_2DIGIT_FORMAT
                            ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_7DIGIT_FORMAT
                            End If

                        ElseIf txtPriceVal.Text.Trim.Split("."c)(1).Length = 2 Then
                            If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                            ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_2DIGIT_FORMAT
                            End If
                        ElseIf txtPriceVal.Text.Trim.Split("."c)(1).Length = 3 Then
                            If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                            End If

                        End If
                    Else
                        If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 1 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_POINT
                        ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 2 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_TWICE
                        ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_THRICE
                        ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_FOUR_TIMES
                        End If
                    End If
                ElseIf (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso (_ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso _Market = Constants.General.MKT_COMMODITIES_VALUE) Then
                    If Not (CDbl(txtPriceVal.Text.Trim) = 0) Then

                        If e.KeyCode = Keys.Down Then
                            ' Math.Round without digits rounds to a whole number, half to even,
                            ' before padding.
                            txtPriceVal.Text = Math.Round(doublePriceVal - doubleTickSize)
                        Else
                            ' Up snaps to the nearest tick with two decimals before padding by
                            ' DecimalLocator.
                            txtPriceVal.Text = Math.Round(Math.Round(CDbl(txtPriceVal.Text) / doubleTickSize, MidpointRounding.AwayFromZero) * doubleTickSize, 2)
                        End If
                        If txtPriceVal.Text.IndexOf(Constants.General.EOD_DECIMAL_CHAR) > 0 Then
                            If txtPriceVal.Text.Trim.Split("."c)(1).Length = 1 Then

                                If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 2 Then
                                    txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                                ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                                    txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_2DIGIT_FORMAT
                                ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_7DIGIT_FORMAT
                                End If

                            ElseIf txtPriceVal.Text.Trim.Split("."c)(1).Length = 2 Then
                                If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                                    txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                                ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_2DIGIT_FORMAT
                                End If
                            ElseIf txtPriceVal.Text.Trim.Split("."c)(1).Length = 3 Then
                                If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                                End If

                            End If
                        Else
                            If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 1 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_POINT
                            ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 2 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_TWICE
                            ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_THRICE
                            ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_FOUR_TIMES
                            End If
                        End If
                    ElseIf CDbl(txtPriceVal.Text.Trim) = 0 Then
                        If _DerivativesOrderInfo.ContractInfo.DecimalLocator = 1 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_POINT
                        ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 2 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_TWICE
                        ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 3 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_THRICE
                        ElseIf _DerivativesOrderInfo.ContractInfo.DecimalLocator = 4 Then
                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_FOUR_TIMES
                        End If
                    End If
                Else
                    ' Every other case, including currency prices that did not step or stepped to
                    ' zero: a non-zero price after Up/Down is snapped to the tick at two decimals.
                    ' Example: tick 0.05 and 100.12 after Up gives 100.17, which is 2003.4 ticks,
                    ' rounded to 2003, giving 100.15.
                    If CDbl(txtPriceVal.Text.Trim) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then

                        txtPriceVal.Text = CStr(Math.Round(Math.Round(CDbl(txtPriceVal.Text) / doubleTickSize, MidpointRounding.AwayFromZero) * doubleTickSize, 2))

                        ' CStr drops trailing zeros, so "100.1" gets MCX_ZERO appended and a whole
                        ' number gets INCLUDES_DECIMAL_TWICE.
                        If txtPriceVal.Text.IndexOf(Constants.General.EOD_DECIMAL_CHAR) > 0 Then
                            If txtPriceVal.Text.Trim.Split("."c)(1).Length = 1 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.MCX_ZERO
                            End If
                            If txtPriceVal.Text.Trim.Split("."c)(1).Length = 0 Then
                                txtPriceVal.Text = txtPriceVal.Text + Constants.General.OP_CURRENCY_2DIGIT_FORMAT
                            End If
                        Else


                            txtPriceVal.Text = txtPriceVal.Text + Constants.General.INCLUDES_DECIMAL_TWICE

                        End If
                    End If
                    ' A price that lands on zero is replaced by the blank placeholder:
                    ' GetCurrencyBlankPrice() for currency, GetBlankPrice() otherwise.
                    If CDbl(txtPriceVal.Text.Trim) = 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                        If _Market = Constants.General.MKT_CURRENCY_VALUE Then
                            txtPriceVal.Text = GetCurrencyBlankPrice()
                        Else
                            txtPriceVal.Text = GetBlankPrice()

                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(GetDetailsOfTxtPriceKeyDown() & ex.Message)
        End Try
    End Sub

End Class
