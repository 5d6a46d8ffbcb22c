' Fills in and steps the price, protection and trigger-price fields of a cash order entry form.
' SetDefaultOrderValues has an event-handler signature. It reads the selected order type, mode,
' buy/sell side, security defaults, preference settings and live quotes through
' mobjCashOrderEntry, and for each order type decides what every text box holds and whether it is
' enabled. The two KeyDown handlers move PriceTextBox or TriggerPriceTextBox by one tick on Up and
' Down, taking the tick from SecurityInfo.TickSize, then round the value onto the tick grid. All
' three methods read the shared mobjCashOrderEntry. Each wraps its work in Try/Catch and logs
' through Infrastructure.Logger instead of rethrowing, so a failure leaves the fields in whatever
' state had been reached.
Namespace OrderEntry
    Partial Public Class BuySellCashControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        ''' <summary>
        ''' Shared state for all three handlers: mode, side, token, exchange and market IDs, price,
        ''' preference settings and SecurityInfo all come from here. It is not assigned in this file
        ''' and must already be set when any handler runs.
        ''' </summary>
        Private mobjCashOrderEntry As OrderEntry.CashOrderEntry

        ''' <summary>
        ''' Fills PriceTextBox, ProtectionTextBox and TriggerPriceTextBox for the selected order type. In Mode 1 the price comes from the first
        ''' source that applies: the security's defaultPrice (only when IsDefaultOrdSettings is set
        ''' and the value is nonzero), then the live ask for a buy or the bid for a sell, then
        ''' mobjCashOrderEntry.Price, then a.fn.큨(). Protection follows the same pattern: defaultProtPer under the
        ''' same rule, then preference setting 21 if it is nonzero, then a.fn.퀈().
        ''' </summary>
        Private Sub SetDefaultOrderValues(
            ByVal sender As Object,
            ByVal e As System.EventArgs
        )

            Dim objStackTrace As New System.Diagnostics.StackTrace()
            ' This is set on every call, before the early exit, so it takes effect even when no
            ' field is filled.
            Me.DoubleBuffered = True
            Try
                ' The captured call stack is turned into text and searched for the value of
                ' a.fn.퀮퀱(). When it is found, the method returns before touching any control, so
                ' those callers get no defaults at all.
                If Not objStackTrace.ToString.IndexOf(a.fn.퀮퀱()) = -1 Then
                    Exit Sub
                End If

                ' The label is reset on every call. The OCO branch below replaces this text, and
                ' the next call for any other order type puts it back.
                CType(퀘(), System.Windows.Forms.Label).Text = a.fn.퀮쿾()
                ' Preference 21 becomes the fallback protection. Blank or whitespace text leaves
                ' it at 0.0, which every later test treats as not set, so a setting that converts
                ' to zero behaves the same as a blank one.
                Dim dblDefaultProtection As Double = 0.0
                If Not (String.IsNullOrEmpty(mobjCashOrderEntry.OrderPrefSettings(21).Trim())) Then
                    ' The untrimmed string is converted implicitly to Double. Non-numeric text
                    ' throws here, and the Catch then ends the method before any text box has
                    ' changed.
                    dblDefaultProtection = mobjCashOrderEntry.OrderPrefSettings(21)
                End If

                ' The combo text is trimmed and upper-cased and compared with upper-cased
                ' constants, so letter case and surrounding spaces in the selection do not matter.
                ' Limit, market and block deal share this branch. Every other type goes to the
                ' Else branch.
                If (CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper) OrElse
                (CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_MKT.ToUpper) OrElse
                CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_BLOCKDEAL.ToUpper Then

                    ' Market orders take a.fn.큨() in PriceTextBox and lock the field; limit and block deal
                    ' leave it editable.
                    If CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_MKT.ToUpper Then
                        CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                        PriceTextBox().Enabled = False
                    Else
                        PriceTextBox().Enabled = True
                    End If

                    ' Text <> 0 converts the text to a number at run time. Checking IsNumeric
                    ' first with AndAlso keeps non-numeric text from throwing. This test reads PriceTextBox
                    ' before the Mode 1 default price below is written, so the enable state
                    ' follows the earlier text.
                    If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text <> 0 Then
                        ' With a numeric, nonzero price, protection is cleared to a.fn.퀈() and
                        ' locked. Market orders reach this test with the a.fn.큨() value written
                        ' just above.
                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                        ProtectionTextBox().Enabled = False
                    Else
                        ProtectionTextBox().Enabled = True
                    End If

                    If mobjCashOrderEntry.Mode = 1 Then
                        ' If PriceTextBox is zero and SecurityInfo exists but neither the security default
                        ' nor preference 21 applies, ProtectionTextBox keeps its existing text. The a.fn.퀈() reset
                        ' below runs only when SecurityInfo is Nothing or PriceTextBox is non-numeric or
                        ' nonzero, and the preference did not apply.
                        If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 AndAlso Not mobjCashOrderEntry.SecurityInfo Is Nothing Then

                            ' AndAlso keeps CDec from running on blank or non-numeric
                            ' defaultProtPer, so such text falls through to preference 21 without
                            ' throwing. Example: defaultProtPer "3", IsDefaultOrdSettings True and
                            ' price "0" give Protection "3" even when setting 21 is "2".
                            If Not mobjCashOrderEntry.SecurityInfo Is Nothing AndAlso Not (String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultProtPer)) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                'Protection % should be taken always
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultProtPer

                            Else
                                If Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                    CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                                End If

                            End If

                        ElseIf Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                            ' Reached when SecurityInfo is Nothing but PriceTextBox holds numeric
                            ' zero. The Double preference is turned back into text in the current
                            ' culture, so 2.5 is written as "2.5".
                            CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                        Else
                            CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                        End If
                        ' Mode 1 resets TriggerPriceTextBox here and Mode 2 does the same below. Other modes leave
                        ' its text as it is, but the field is disabled in every case.
                        CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()

                    ElseIf mobjCashOrderEntry.Mode = 2 Then
                        ' In Mode 2 only the trigger is reset. Protection keeps whatever the
                        ' enable test and earlier text left it with.
                        CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                    End If
                    ' Limit, market and block deal never take a trigger price, so the field is
                    ' locked in every mode.
                    TriggerPriceTextBox().Enabled = False

                    If mobjCashOrderEntry.Mode = 1 Then

                        ' Only limit gets a default price. Market was fixed above, and block deal
                        ' keeps what PriceTextBox already holds.
                        If CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_LIMIT.ToUpper Then
                            Dim dblMarketPrice As Double = 0.0
                            ' The indicator is compared case-sensitively with the upper-cased BUY
                            ' constant, so only an exact upper-case match reads the ask. Any other
                            ' value, including a lower-case buy, reads the bid.
                            If mobjCashOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                ' A zero or negative quote leaves dblMarketPrice at 0, so the
                                ' chain below falls through to mobjCashOrderEntry.Price.
                                If CDbl(MarketQuotes.Instance.GetAskPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID)) > 0.0 Then
                                    dblMarketPrice = CDbl(MarketQuotes.Instance.GetAskPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID))
                                End If
                            Else
                                If CDbl(MarketQuotes.Instance.GetBidPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID)) > 0.0 Then
                                    dblMarketPrice = CDbl(MarketQuotes.Instance.GetBidPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID))
                                End If
                            End If

                            ' Example: defaultPrice "250" with IsDefaultOrdSettings True writes
                            ' "250" whatever the quotes are. With IsDefaultOrdSettings False, a
                            ' sell with a bid of 249.5 writes "249.5". With no positive quote and
                            ' a Price of "248", it writes "248".
                            If Not mobjCashOrderEntry.SecurityInfo Is Nothing AndAlso Not (String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultPrice)) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultPrice
                            ElseIf dblMarketPrice > 0 Then
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = dblMarketPrice
                            ElseIf IsNumeric(mobjCashOrderEntry.Price) AndAlso CDbl(mobjCashOrderEntry.Price) > 0.0 Then
                                ' Price is written as it stands, untrimmed and unrounded, once
                                ' IsNumeric and a positive CDbl confirm it.
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.Price
                            Else
                                'If Moficiation Mkt Type Allow
                                'Marketprice should be set
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                            End If
                        End If
                    End If
                Else
                    ' SL-M locks PriceTextBox to a.fn.큨() and resets ProtectionTextBox first. Protection is then enabled only
                    ' when PriceTextBox ends up zero or non-numeric.
                    If (CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper) = Constants.General.ORDER_TYPE_SLM.ToUpper Then
                        CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                        PriceTextBox().Enabled = False
                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                        ProtectionTextBox().Enabled = True

                        ' This test reads the price that was locked just above, not the text the
                        ' user had before, so any earlier price has no effect on SL-M protection.
                        If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text <> 0 Then
                            ProtectionTextBox().Enabled = False
                        Else
                            ProtectionTextBox().Enabled = True

                            ' Unlike the limit branch, these protection defaults are not gated by
                            ' Mode, so they apply to SL-M in every mode.
                            If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 AndAlso Not mobjCashOrderEntry.SecurityInfo Is Nothing Then

                                If Not mobjCashOrderEntry.SecurityInfo Is Nothing AndAlso Not (String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultProtPer)) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    'Protection % should be taken always
                                    CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultProtPer

                                Else
                                    If Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                                    End If

                                End If

                            ElseIf Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                            Else
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                            End If
                        End If

                    ElseIf (CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper) = Constants.General.ORDER_TYPE_OCO.ToUpper Then
                        ' The shared label gets an OCO-specific text, which the start of the next
                        ' call replaces.
                        CType(퀘(), System.Windows.Forms.Label).Text = a.fn.퀮퀄()
                        ' OCO keeps the price editable and clears protection before any default
                        ' price is chosen. This order matters because the protection rules below
                        ' read the new price.
                        PriceTextBox().Enabled = True
                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                        Dim dblMarketPrice As Double = 0.0
                        ' Only Mode 1 gets the default-price chain. In other modes PriceTextBox
                        ' keeps its current text, and only the protection rules below run.
                        If mobjCashOrderEntry.Mode = 1 Then

                            If mobjCashOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                If CDbl(MarketQuotes.Instance.GetAskPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID)) > 0.0 Then
                                    dblMarketPrice = CDbl(MarketQuotes.Instance.GetAskPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID))
                                End If
                            Else
                                If CDbl(MarketQuotes.Instance.GetBidPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID)) > 0.0 Then
                                    dblMarketPrice = CDbl(MarketQuotes.Instance.GetBidPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID))
                                End If
                            End If

                            If Not mobjCashOrderEntry.SecurityInfo Is Nothing AndAlso Not (String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultPrice)) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultPrice
                            ElseIf dblMarketPrice > 0 Then
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = dblMarketPrice
                            ElseIf IsNumeric(mobjCashOrderEntry.Price) AndAlso CDbl(mobjCashOrderEntry.Price) > 0.0 Then
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.Price
                            Else
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                            End If

                        End If
                        ' Here the enable test runs after the default price is written, unlike the
                        ' limit branch. Example: Mode 1, a buy with an ask of 101.5 and no
                        ' security default writes "101.5", so Protection is then locked.
                        If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text <> 0 Then
                            ProtectionTextBox().Enabled = False
                        Else
                            ProtectionTextBox().Enabled = True

                            If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 AndAlso Not mobjCashOrderEntry.SecurityInfo Is Nothing Then

                                If Not mobjCashOrderEntry.SecurityInfo Is Nothing AndAlso Not (String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultProtPer)) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    'Protection % should be taken always
                                    CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultProtPer

                                Else
                                    If Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                                    End If

                                End If

                            ElseIf Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                            Else
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                            End If

                        End If

                    Else

                        ' This branch takes SL and every order type not matched above. In each of
                        ' them the price stays editable.
                        PriceTextBox().Enabled = True
                        ' For SL and the remaining types, ProtectionTextBox is reset without condition. It is then
                        ' enabled only when PriceTextBox is zero or non-numeric.
                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                        ' For SL, this enable decision uses the price text from before the SL
                        ' default below is written, and the later protection rules never change
                        ' Enabled. Example: an old price "0" enables Protection. Mode 1 then
                        ' writes an ask of 101.5, and the final Else clears Protection to a.fn.퀈()
                        ' while leaving it enabled.
                        If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text <> 0 Then
                            ProtectionTextBox().Enabled = False
                        Else
                            ProtectionTextBox().Enabled = True
                        End If
                        ' Only SL gets a default price here; any other type in this branch keeps
                        ' the current PriceTextBox text.
                        If CType(OrderTypeComboBox(), System.Windows.Forms.ComboBox).Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper Then
                            Dim dblMarketPrice As Double = 0.0
                            ' Outside Mode 1 the SL price keeps its text, but the protection rules
                            ' below still run against it.
                            If mobjCashOrderEntry.Mode = 1 Then

                                If mobjCashOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                                    If CDbl(MarketQuotes.Instance.GetAskPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID)) > 0.0 Then
                                        dblMarketPrice = CDbl(MarketQuotes.Instance.GetAskPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID))
                                    End If
                                Else
                                    If CDbl(MarketQuotes.Instance.GetBidPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID)) > 0.0 Then
                                        dblMarketPrice = CDbl(MarketQuotes.Instance.GetBidPriceFromHash(mobjCashOrderEntry.Token, mobjCashOrderEntry.ExchangeID, mobjCashOrderEntry.MarketID))
                                    End If
                                End If

                                If Not mobjCashOrderEntry.SecurityInfo Is Nothing AndAlso Not (String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultPrice)) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultPrice) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultPrice
                                ElseIf dblMarketPrice > 0 Then
                                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = dblMarketPrice
                                ElseIf IsNumeric(mobjCashOrderEntry.Price) AndAlso CDbl(mobjCashOrderEntry.Price) > 0.0 Then
                                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.Price
                                Else
                                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                                End If


                            End If
                            ' Protection defaults for SL are applied in every mode, after the
                            ' price is settled. This outer test guarantees SecurityInfo exists, so
                            ' the inner condition omits the Nothing check.
                            If IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 AndAlso Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                                If Not String.IsNullOrWhiteSpace(mobjCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso IsNumeric(mobjCashOrderEntry.SecurityInfo.defaultProtPer) AndAlso CDec(mobjCashOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso mobjCashOrderEntry.SecurityInfo.IsDefaultOrdSettings Then
                                    'Protection % should be taken always
                                    CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = mobjCashOrderEntry.SecurityInfo.defaultProtPer
                                Else
                                    ' Here the price is already known to be numeric zero, so only
                                    ' a nonzero preference 21 changes the text. A zero preference
                                    ' leaves ProtectionTextBox as it was.
                                    If Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                        CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                                    End If
                                End If

                            ElseIf Not dblDefaultProtection = 0.0 AndAlso IsNumeric(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) AndAlso CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = 0 Then
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = dblDefaultProtection
                            Else
                                CType(ProtectionTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀈()
                            End If

                        End If
                    End If

                    ' Every order type outside limit, market and block deal gets an editable
                    ' trigger.
                    TriggerPriceTextBox().Enabled = True
                    ' Mode 2 keeps the trigger text it already has. Every other mode resets it to
                    ' a.fn.큨() on each call.
                    If Not mobjCashOrderEntry.Mode = 2 Then
                        CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                    End If
                End If
            Catch ex As Exception
                ' Only the message is logged. Controls already written before the exception keep
                ' their new values and enable states.
                Infrastructure.Logger.WriteLog(a.fn.퀮큯() & ex.Message)

            End Try
        End Sub

        ''' <summary>
        ''' Steps PriceTextBox by one tick on Up or Down, then snaps it to the tick grid. TickSize is divided
        ''' by 100: a TickSize of 5 gives a step of 0.05.
        ''' </summary>
        Private Sub PriceTextBox_KeyDown(
            ByVal sender As Object,
            ByVal e As System.Windows.Forms.KeyEventArgs
        )
            ' This stays 0 when no SecurityInfo can be obtained, and both step branches require a
            ' positive tick, so Up and Down then change nothing.
            Dim dblTickSize As Double = 0
            Try
                If Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                    ' TickSize goes through ToString and Double.Parse, so it is read in the
                    ' current culture before the division by 100.
                    dblTickSize = Double.Parse(mobjCashOrderEntry.SecurityInfo.TickSize.ToString()) / 100
                Else
                    ' SecurityInfo is loaded on demand here, and the result is checked again
                    ' because the load may still leave it Nothing.
                    mobjCashOrderEntry.SetScriptInfoDetails()
                    If Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                        dblTickSize = Double.Parse(mobjCashOrderEntry.SecurityInfo.TickSize.ToString()) / 100
                    End If
                End If

                Dim dblPrice As Double

                ' Blank text and the a.fn.큓쿼() value both start stepping from zero. Any other
                ' non-numeric text makes CDbl throw, and the key press only logs.
                If CType(PriceTextBox(), System.Windows.Forms.TextBox).Text.Trim.Length = 0 OrElse CType(PriceTextBox(), System.Windows.Forms.TextBox).Text.Trim = a.fn.큓쿼() Then
                    dblPrice = 0
                Else
                    dblPrice = CDbl(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text)
                End If


                ' Down subtracts one tick from the parsed value. Example: 100.10 with a tick of
                ' 0.05 becomes 100.05, and any floating-point residue is removed by the rounding
                ' step further down.
                If dblTickSize > 0 AndAlso (e.KeyCode = Keys.Down) Then
                    If (dblPrice <> dblTickSize OrElse (dblPrice = dblTickSize)) Then   'condition added 
                        CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = CDbl(dblPrice - dblTickSize)
                    End If
                    ' This test uses the price from before the subtraction, so the a.fn.큨() reset
                    ' happens only when the starting value was already zero or negative, or when
                    ' the result text equals a.fn.퀒().
                    If ((dblPrice <= 0) OrElse (CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀒())) Then
                        CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                    End If
                ElseIf dblTickSize > 0 AndAlso (e.KeyCode = Keys.Up) Then
                    ' Up has no upper limit. It always adds one tick to the parsed value.
                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = CDbl(dblPrice + dblTickSize)
                ElseIf (e.KeyCode = Keys.Delete) Then
                    ' Delete is only marked handled. No value is computed for it, and the snapping
                    ' below runs only for Up and Down.
                    e.Handled = True
                End If


                ' Snapping runs only after an Up or Down press that leaves a nonzero number. A
                ' zero result keeps whatever text the step produced.
                If Not String.IsNullOrWhiteSpace(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) Then
                    If CDbl(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text.Trim) <> 0 Then
                        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                            ' The text is snapped only when it contains a.fn.퀈퀞() after its first
                            ' character; otherwise a.fn.퀕퀥() is appended. Snap example with a tick
                            ' of 0.05: 100.07 / 0.05 = 2001.4, which rounds to 2001, and 2001 ×
                            ' 0.05 rounded to 2 places gives 100.05.
                            If CType(PriceTextBox(), System.Windows.Forms.TextBox).Text.IndexOf(a.fn.퀈퀞()) > 0 Then
                                'round the value sent by exchange to valid
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = Math.Round(CDbl(Math.Round(CDbl(CType(PriceTextBox(), System.Windows.Forms.TextBox).Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize), 2)
                                ' Rounding to 2 places drops trailing zeros, so a result such as
                                ' 100.1 has a one-digit fraction and gets a.fn.퀒() appended. A
                                ' result of 100.05 keeps its two digits untouched.
                                If CType(PriceTextBox(), System.Windows.Forms.TextBox).Text.Trim.Split("."c)(1).Length = 1 Then
                                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = CType(PriceTextBox(), System.Windows.Forms.TextBox).Text & a.fn.퀒()
                                End If
                                If CType(PriceTextBox(), System.Windows.Forms.TextBox).Text.Trim.Split("."c)(1).Length = 0 Then
                                    CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = CType(PriceTextBox(), System.Windows.Forms.TextBox).Text & a.fn.큃퀒()
                                End If
                            Else
                                CType(PriceTextBox(), System.Windows.Forms.TextBox).Text = CType(PriceTextBox(), System.Windows.Forms.TextBox).Text + a.fn.퀕퀥()
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                ' The log carries the message, the security token when SecurityInfo exists, and
                ' the tick in use. The field keeps whatever text it held when the exception hit.
                Infrastructure.Logger.WriteLog(a.fn.퀮큇() & ex.Message)
                If Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                    Infrastructure.Logger.WriteLog(a.fn.퀮퀸() & CStr(mobjCashOrderEntry.SecurityInfo.Token))
                End If
                Infrastructure.Logger.WriteLog(a.fn.퀌큔() & CStr(dblTickSize))
            End Try
        End Sub

        ''' <summary>
        ''' Same stepping and snapping as the price handler, applied to TriggerPriceTextBox. Empty text is not mapped
        ''' to zero here, so CDbl throws on it and the key press only logs.
        ''' </summary>
        Private Sub TriggerPriceTextBox_KeyDown(
            ByVal sender As Object,
            ByVal e As System.Windows.Forms.KeyEventArgs
        )
            ' The tick is resolved exactly as in the price handler, including the on-demand
            ' SetScriptInfoDetails load, so a missing SecurityInfo leaves the tick at 0 and
            ' disables stepping.
            Dim dblTickSize As Double = 0
            Try
                If Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                    dblTickSize = Double.Parse(mobjCashOrderEntry.SecurityInfo.TickSize.ToString()) / 100
                Else
                    mobjCashOrderEntry.SetScriptInfoDetails()
                    If Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                        dblTickSize = Double.Parse(mobjCashOrderEntry.SecurityInfo.TickSize.ToString()) / 100
                    End If
                End If

                Dim dblTriggerPrice As Double
                ' Only the a.fn.큓쿼() value maps to zero. Blank or other non-numeric text throws in
                ' CDbl on any key, so the Catch runs even for keys that are not Up or Down.
                If CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text.Trim = a.fn.큓쿼() Then
                    dblTriggerPrice = 0
                Else
                    dblTriggerPrice = CDbl(CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text)
                End If

                If dblTickSize > 0 AndAlso (e.KeyCode = Keys.Down) Then
                    If (dblTriggerPrice <> dblTickSize OrElse (dblTriggerPrice = dblTickSize)) Then   'condition added 
                        CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = CDbl(dblTriggerPrice - dblTickSize)
                    End If
                    ' As in the price handler, the pre-step value decides the reset. Example: a
                    ' trigger of 0 with a tick of 0.05 steps to -0.05 and is then replaced by
                    ' a.fn.큨().
                    If dblTriggerPrice <= 0 OrElse (CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.퀒()) Then
                        CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = a.fn.큨()
                    End If
                ElseIf dblTickSize > 0 AndAlso (e.KeyCode = Keys.Up) Then
                    CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = CDbl(dblTriggerPrice + dblTickSize)
                ElseIf (e.KeyCode = Keys.Delete) Then
                    e.Handled = True
                End If


                If Not String.IsNullOrWhiteSpace(CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text) Then
                    If CDbl(CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text.Trim) <> 0 Then
                        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                            ' The snapping and padding match the price handler. Example: 55.12
                            ' with a tick of 0.05 gives 1102.4, which rounds to 1102, and 1102 ×
                            ' 0.05 gives 55.1, which then has a.fn.퀒() appended as a one-digit
                            ' fraction.
                            If CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text.IndexOf(a.fn.퀈퀞()) > 0 Then
                                'round the value sent by exchange to valid
                                CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = Math.Round(CDbl(Math.Round(CDbl(CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize), 2)
                                If CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text.Trim.Split("."c)(1).Length = 1 Then
                                    CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text & a.fn.퀒()
                                End If
                                If CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text.Trim.Split("."c)(1).Length = 0 Then
                                    CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text & a.fn.큃퀒()
                                End If
                            Else
                                CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text = CType(TriggerPriceTextBox(), System.Windows.Forms.TextBox).Text + a.fn.퀕퀥()
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                ' A separate message prefix marks trigger failures, while the token and tick lines
                ' match the price handler, so the two can be told apart in the log.
                Infrastructure.Logger.WriteLog(a.fn.퀮큍() & ex.Message)
                If Not mobjCashOrderEntry.SecurityInfo Is Nothing Then
                    Infrastructure.Logger.WriteLog(a.fn.퀮퀸() & CStr(mobjCashOrderEntry.SecurityInfo.Token))
                End If
                Infrastructure.Logger.WriteLog(a.fn.퀌큔() & CStr(dblTickSize))
            End Try
        End Sub

    End Class
End Namespace
