' Event handlers for a futures and derivatives buy/sell order-entry control. They select the
' editable digits of the price on focus, filter and clean numeric text, step quantities by lot
' size, and reload preferences and dependent combos when the instrument type changes. They also
' queue snap-quote subscribe and unsubscribe messages and open a single shared brokerage-details
' window. Most handlers read and write the shared `_objOrderEntry` state, and several depend on
' `OrderPrefSettings` having been filled first by `cmbInstrumentType_SelectedIndexChanged`. The
' brokerage button is locked for three seconds by a timer that `btnBuySell_Click` creates and
' `_FO_Timer_Tick` disposes.
Imports System.Text.RegularExpressions
Imports CommonDialog
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    ''' <summary>
    ''' Supplies the EMS market and exchange lookups. When it is Nothing, `PriceFO_GotFocus` falls
    ''' through to its generic selection branch.
    ''' </summary>
    Private _objBusinessLogic As Utilities.BusinessLogic
    Private _objOrderEntry As DerivativesOrderEntry
    ''' <summary>
    ''' Last subscription token sent by `SendMessageForSnapQuoteSubscription`, in the form
    ''' "Token:ExchangeID:MarketID". It is kept with the matching flag below so that a repeated
    ''' identical request is skipped.
    ''' </summary>
    Private _strBuySellComboToken As String
    ''' <summary>
    ''' Subscribe or unsubscribe flag that went with `_strBuySellComboToken` in the last queued
    ''' message.
    ''' </summary>
    Private _blnIsHeaderSpecial As Boolean
    ''' <summary>
    ''' Non-Nothing only while the brokerage button is locked. It is created in `btnBuySell_Click`
    ''' and cleared in `_FO_Timer_Tick`, so only one lock timer exists at a time.
    ''' </summary>
    Private _objFormattedMessageFO As Timer

    ''' <summary>
    ''' Selects the part of the price a user usually edits. Preference slot 20 holds the
    ''' fraction-digit count, and the branch taken depends on the market and on whether
    ''' `_objBusinessLogic` exists.
    ''' </summary>
    Private Sub PriceFO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintFractionDigit As Integer = 0
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(20).Trim) Then
            lintFractionDigit = CInt(_objOrderEntry.OrderPrefSettings(20))
        End If
        ' In the currency market, prices longer than five characters have their last fraction
        ' digits selected. For example, "74.2500" with 4 fraction digits gives Select(3, 4), which
        ' highlights "2500".
        If (fn_EMS.GetMarketId(_objOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
            If (txtPrice.Text.Length > 5) Then
                If (txtPrice.Text.Length > 5 AndAlso lintFractionDigit > 0 AndAlso Not txtPrice.Text.Length < lintFractionDigit) Then
                    txtPrice.Select(txtPrice.Text.Length - (lintFractionDigit), lintFractionDigit)
                Else
                    txtPrice.SelectAll()
                End If
            Else
                txtPrice.SelectAll()
            End If
        ElseIf (Not (_objBusinessLogic Is Nothing)) Then
            If (_objBusinessLogic.EMS.GetMarketId(_objOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                If Not String.IsNullOrEmpty(txtPrice.Text.Trim) Then
                    ' A price that is only the amount separator is treated like an empty one, and
                    ' all of it is selected.
                    If (txtPrice.Text.Trim <> fn_Form.GetAmtSep()) Then
                        If (lintFractionDigit > 0) Then
                            ' With a tick size under 10000, the ratio is below 1 and the selection
                            ' is counted from the end of the text. For example, a DecimalLocator
                            ' of 2 with 4 fraction digits on "1234.5600" selects the final "00". A
                            ' ratio of exactly 1, or above 1 with no separator, goes to the
                            ' separator-based branch.
                            If (_objOrderEntry.ContractInfo.TickSize / 10000 < 1 OrElse (_objOrderEntry.ContractInfo.TickSize / 10000 > 1 AndAlso txtPrice.Text.IndexOf(fn_Form.GetDotSep()) > 0)) Then
                                If (_objOrderEntry.ContractInfo.DecimalLocator <> 0) AndAlso (lintFractionDigit > _objOrderEntry.ContractInfo.DecimalLocator) Then
                                    ' `Math.Max` keeps the start at zero or above when the text is
                                    ' shorter than the digit count.
                                    txtPrice.Select(Math.Max(0, txtPrice.Text.Length - _objOrderEntry.ContractInfo.DecimalLocator), _objOrderEntry.ContractInfo.DecimalLocator)
                                Else
                                    txtPrice.Select(Math.Max(0, txtPrice.Text.Length - lintFractionDigit), lintFractionDigit)
                                End If
                            Else
                                ' Counts back from the decimal separator instead of the end. For
                                ' example, "1234.00" with locator 2 has the separator at index 4,
                                ' so Select(2, 2) highlights "34".
                                Dim lintDotSepIndex As Integer = txtPrice.Text.IndexOf(fn_Form.GetDotSep())
                                If (lintDotSepIndex > 0) Then
                                    If (_objOrderEntry.ContractInfo.DecimalLocator > 0) AndAlso (lintFractionDigit > _objOrderEntry.ContractInfo.DecimalLocator) Then
                                        txtPrice.Select(Math.Max(0, lintDotSepIndex - _objOrderEntry.ContractInfo.DecimalLocator), _objOrderEntry.ContractInfo.DecimalLocator)
                                    Else
                                        txtPrice.Select(Math.Max(0, txtPrice.Text.Length - lintFractionDigit), lintFractionDigit)
                                    End If
                                Else
                                    txtPrice.SelectAll()
                                End If
                            End If
                        Else
                            txtPrice.SelectAll()
                        End If
                    Else
                        txtPrice.SelectAll()
                    End If
                Else
                    txtPrice.SelectAll()
                End If
            Else
                ' Markets other than commodities (currency is handled above) take focus and select
                ' the whole price.
                txtPrice.Focus()
                txtPrice.SelectAll()
            End If
        Else
            ' Generic branch: the last fraction digits are selected only when a separator appears
            ' after the first character and the text is longer than the digit count.
            If Not String.IsNullOrEmpty(txtPrice.Text.Trim) Then
                If (txtPrice.Text.Trim <> fn_Form.GetAmtSep()) Then
                    If (lintFractionDigit > 0) Then
                        Dim lintDotSepIndex As Integer = txtPrice.Text.IndexOf(fn_Form.GetDotSep())
                        If (lintDotSepIndex > 0) Then
                            If (txtPrice.Text.Length > lintFractionDigit) Then
                                txtPrice.Select(txtPrice.Text.Length - lintFractionDigit, lintFractionDigit)
                            Else
                                txtPrice.SelectAll()
                            End If
                        Else
                            txtPrice.SelectAll()
                        End If
                    Else
                        txtPrice.SelectAll()
                    End If
                Else
                    txtPrice.SelectAll()
                End If
            Else
                txtPrice.SelectAll()
            End If
        End If
    End Sub

    Private Sub cmbQuantityType1FO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SetBackOfficeId(ByVal strBackOfficeId As String)
        lbtxtBackOfficeId.SetTxtBackOfficeId = strBackOfficeId
    End Sub

    ''' <summary>
    ''' Outside mode 2, switches the pro/client combo to CLIENT when the sub-user back-office id is
    ''' set, is found in the login user's institutional client collection, and differs from the
    ''' user's own back-office id. Otherwise the combo is left alone.
    ''' </summary>
    Private Sub ComboTypeFO_SelectedIndexChanged()
        If (_objOrderEntry.Mode <> 2) Then
            If (lbtxtBackOfficeId.SubUserBackOfficeId <> fn_Form.GetEmpty) Then
                If LoginBackOfficeIdControl.User.mobjInstClient.Contains(lbtxtBackOfficeId.SubUserBackOfficeId) Then
                    If (lbtxtBackOfficeId.SubUserBackOfficeId <> UserSettings.GetBackOfficeId) Then
                        cmbIsProFuturesOn.Text = Constants.General.CLIENT
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmbCheckBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' For broker users the back-office id box is disabled on the first change and stays
        ' disabled.
        If (UserSettings.IsUserBroker() AndAlso lbtxtBackOfficeId.Enabled) Then
            lbtxtBackOfficeId.Enabled = False
        End If
    End Sub

    Private Sub ScriptSearch_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Setting Handled suppresses any typed character that matches the form's non-numeric
        ' pattern.
        If (Regex.IsMatch(e.KeyChar.ToString(), fn_Form.GetNonNumericPattern)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' Selects the trigger price text whatever control raised the event.
        txtTriggerPriceFO.SelectAll()
    End Sub

    ''' <summary>
    ''' Although named for the mouse wheel, it reacts to the Down key. The board-lot size comes from
    ''' the cached contract when its symbol matches the chosen instrument, ignoring case and
    ''' whitespace, or else from a reload. Non-numeric text makes `CInt` throw, and that error is
    ''' caught and shown.
    ''' </summary>
    Private Sub IncrementAndDecrement_MouseWheel(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            Dim lintBoardLotQuantity As Long = 0
            Dim txtBoxQuantityLots As TextBox = DirectCast(sender, TextBox)
            If Not _objOrderEntry.ContractInfo Is Nothing AndAlso _objOrderEntry.ContractInfo.Symbol.Trim().ToUpper() = cmbInstrumentType.Symbol.Trim().ToUpper() Then
                lintBoardLotQuantity = _objOrderEntry.ContractInfo.BoardLotQuantity
            Else
                ' The cached contract belongs to another symbol, so script details are refreshed.
                ' If no contract results, nothing happens.
                _objOrderEntry.SetScriptInfoDetails()
                If _objOrderEntry.ContractInfo Is Nothing Then
                    Return
                End If
                lintBoardLotQuantity = _objOrderEntry.ContractInfo.BoardLotQuantity
            End If
            ' Currency contracts on the listed exchanges, and MCX commodities, are stepped one
            ' unit at a time instead of by the board lot.
            If ((_objBusinessLogic.EMS.GetExchangeId(cmbExchange.Text) = Constants.General.EX_MCX_VALUE OrElse _objBusinessLogic.EMS.GetExchangeId(cmbExchange.Text) = Constants.General.EX_DGCX_VALUE OrElse _objBusinessLogic.EMS.GetExchangeId(cmbExchange.Text) = Constants.General.EX_NSE_VALUE OrElse _objBusinessLogic.EMS.GetExchangeId(cmbExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse _objBusinessLogic.EMS.GetExchangeId(cmbExchange.Text) = fn_EMS.GetExchangeId(Constants.General.EX_USE)) AndAlso _objBusinessLogic.EMS.GetMarketId(_objOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) OrElse (_objBusinessLogic.EMS.GetExchangeId(cmbExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso _objBusinessLogic.EMS.GetMarketId(_objOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                lintBoardLotQuantity = 1
            End If
            If e.KeyCode = Keys.Down Then
                If txtBoxQuantityLots.Text.Trim.Length > 0 Then
                    If CInt(txtBoxQuantityLots.Text) <> lintBoardLotQuantity Then
                        ' Steps down to the previous lot boundary. With a lot of 25, "75" and
                        ' "60" become 50. A value exactly equal to one lot is left alone.
                        txtBoxQuantityLots.Text = (CInt(Math.Ceiling(CInt(txtBoxQuantityLots.Text) / lintBoardLotQuantity) - 1) * lintBoardLotQuantity)
                    End If
                    ' A value that steps to zero or below is reset to a single lot. For
                    ' example, "10" with a lot of 25 gives 0, which becomes 25.
                    If CInt(txtBoxQuantityLots.Text) <= 0 Then txtBoxQuantityLots.Text = lintBoardLotQuantity
                End If
            ElseIf e.KeyCode = Keys.Up Then
            End If
        Catch objException As Exception
            ' Any failure, such as unparsable quantity text, is shown to the user instead of being
            ' propagated.
            MessageBox.Show(objException.Message)
        End Try
    End Sub

    Private Sub txtTriggerPriceFO_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            ' On Enter, the disclosed quantity is set to the price value times the board lot,
            ' converted with `CInt`. A price of only the amount separator is skipped, and
            ' unparsable text ends in the catch.
            If e.KeyCode = Keys.Enter Then
                If (txtPrice.Text.Trim <> fn_Form.GetAmtSep() AndAlso Math.Abs(CDbl(txtPrice.Text.Trim)) >= 0) Then
                    txtBoxDisclosedQuantity.Text = CInt(CDbl(txtPrice.Text.Trim) * _objOrderEntry.ContractInfo.BoardLotQuantity)
                End If
            End If
        Catch objException As Exception
            MessageBox.Show(objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only the numeric pieces of the text between '.' and '-' characters and joins them. For
    ''' example, "ab-12" becomes "12", and "12.50" becomes "1250".
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim lstrStringArray() As String
            Dim lcharString() As Char = {"."c, "-"c}
            Dim lstrPassword As New System.Text.StringBuilder
            lstrPassword.Append(fn_Form.GetEmpty())
            Dim lstrTextBox As TextBox = DirectCast(sender, TextBox)
            lstrStringArray = lstrTextBox.Text.Split(lcharString)
            For lintCount As Integer = 0 To lstrStringArray.Length - 1
                ' Empty pieces, such as those left by a leading '-', fail `IsNumeric` and are
                ' dropped.
                If (IsNumeric(lstrStringArray(lintCount))) Then
                    lstrPassword.Append(lstrStringArray(lintCount))
                End If
            Next
            lstrTextBox.Text = lstrPassword.ToString()
        Catch objException As Exception
            MessageBox.Show(objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the order state for a new instrument type. It sets the market first, because the
    ''' later calls read `_objOrderEntry.Market`.
    ''' </summary>
    Private Sub cmbInstrumentType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DoubleBuffered = True
        _objOrderEntry.Market = cmbMarket.Text.Trim()
        Dim lintExchangeId As Integer = CInt(fn_EMS.GetExchangeId(cmbExchange.Text))
        Dim lintMarketId As Integer = CInt(fn_EMS.GetMarketId(cmbMarket.Text))
        Dim lstrKey As String = fn_Form.GetEmpty()
        ' The preference key is "exchangeId|marketId|side", and it is built only when both ids are
        ' positive. Otherwise the key stays empty and the current preferences are kept.
        If lintExchangeId > 0 AndAlso lintMarketId > 0 Then
            lstrKey = CStr(lintExchangeId) & fn_Form.GetPipe() & CStr(lintMarketId) & fn_Form.GetPipe()
            If _objOrderEntry.BuySellIndicator = Constants.General.BUY Then
                lstrKey = lstrKey & Constants.General.BUY_VALUE
            Else
                lstrKey = lstrKey & Constants.General.SELL_VALUE
            End If
        End If
        If (lstrKey.Trim() <> fn_Form.GetEmpty()) Then
            ' `Array.Copy` takes the first 31 entries of the stored preference array for this key
            ' and copies them over `OrderPrefSettings`.
            _objOrderEntry.OrderPrefSettings.Copy(ApplicationStartup.Current.htblIBOrderEntryDetails(lstrKey), _objOrderEntry.OrderPrefSettings, 31)
        End If
        cmbInstrumentType.SetExchangeMarket(CStr(lintExchangeId), CStr(lintMarketId), fn_Form.GetEmpty)
        ' Dependent combos are refreshed in the order instrument name, expiry, settlements. The
        ' order type is reset between them only while controls are being initialised.
        Me.ComboInstrumentName_SelectedIndexChanged(cmbExchange.Text.Trim, _objOrderEntry.Market)
        Me.ComboExpiry_SelectedIndexChanged(cmbExchange.Text.Trim, fn_Form.GetEmpty)
        If lbInitialiseControls Then
            cmbOrderType.SelectedIndex = 0
        End If
        ComboSettlements_SelectedIndexChanged(cmbExchange.Text.Trim, _objOrderEntry.Market)
        ' The button caption depends on the side. The SLB market uses its borrow/lend wording.
        If _objOrderEntry.BuySellIndicator.ToUpper() = Constants.General.BUY.ToUpper Then
            If (_objOrderEntry.Market = Constants.General.MKT_SLB) Then
                btnBuySell.Text = fn_Order.GetBuyToBorrow()
            Else
                btnBuySell.Text = fn_Order.GetBuy()
            End If
        Else
            If (_objOrderEntry.Market = Constants.General.MKT_SLB) Then
                btnBuySell.Text = fn_Order.GetSellToLend()
            Else
                btnBuySell.Text = fn_Order.GetSell()
            End If
        End If
        ' During initialisation outside mode 2, the first instrument name is preselected so the
        ' form starts with a contract.
        If (lbInitialiseControls AndAlso cmbInstrumentName.Items.Count > 0 AndAlso _objOrderEntry.Mode <> 2) Then
            cmbInstrumentName.SelectedIndex = 0
            cmbInstrumentType.SelectFirstInstrumentName()
        End If
    End Sub

    ''' <summary>
    ''' Resets the entry fields after an order for non-dealer, non-broker users, and re-applies
    ''' preference-driven title and back-office id settings. Preference slots read: 23 show user id,
    ''' 24 back-office id, 25 pro back-office id, 12 transaction code, 10 templates on, 8 header
    ''' order type.
    ''' </summary>
    Private Sub SetControlsAfterDisclosedQuantity()
        If (ApplicationStartup.Current.IsUserDealerOrBroker) Then
            Exit Sub
        End If
        If (cmbOrderType.Text = Constants.General.ORDER_TYPE_SLM OrElse cmbOrderType.Text = Constants.General.ORDER_TYPE_MKT) Then
            ' Both order-type branches reset the price to the same default price string.
            txtPrice.Text = fn_Order.GetPriceString()
        Else
            txtPrice.Text = fn_Order.GetPriceString()
        End If
        txtBoxQuantity.Text = fn_Form.GetEmpty()
        txtBoxLots.Text = fn_Form.GetEmpty()
        txtTriggerPriceFO.Text = fn_Form.GetEmpty()
        Me.SetDisclosedQuantityIndex(True)
        Dim lblnShowUserIDOnRegister As Boolean = False
        Dim lstrBackOfficeId As String = fn_Form.GetEmpty()
        Dim lstrSubBrkBackOfficeId As String = fn_Form.GetEmpty()
        Dim lstrProBackOfficeId As String = fn_Form.GetEmpty()
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(23).Trim) Then
            lblnShowUserIDOnRegister = CBool(_objOrderEntry.OrderPrefSettings(23).Trim)
        End If
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(24).Trim) Then
            lstrBackOfficeId = _objOrderEntry.OrderPrefSettings(24).Trim
        End If
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(25).Trim) Then
            lstrProBackOfficeId = _objOrderEntry.OrderPrefSettings(25).Trim
        End If
        Dim lstrTransCode As String = fn_Form.GetEmpty()
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(12).Trim) Then
            lstrTransCode = _objOrderEntry.OrderPrefSettings(12).Trim
        End If
        Dim lblnIsTemplatesOn As Boolean = False
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(10).Trim) Then
            lblnIsTemplatesOn = CBool(_objOrderEntry.OrderPrefSettings(10).Trim)
        End If
        Dim lblnIsHeaderOrderType As Boolean = False
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(8).Trim) Then
            lblnIsHeaderOrderType = CBool(_objOrderEntry.OrderPrefSettings(8).Trim)
        End If
        ' Removes the " (transCode)" suffix, or the header spacer when templates are off, from the
        ' grandparent window title. When the title contains it, `Remove` drops as many trailing
        ' characters as the suffix has.
        If lblnIsTemplatesOn AndAlso lstrTransCode <> fn_Form.GetEmpty Then
            Dim lstrString As String = fn_Form.GetEmpty()
            lstrString = fn_Form.GetSpaceLeftPara() & lstrTransCode & fn_Form.GetRightPara()
            If (MyBase.Parent.Parent.Text.Contains(lstrString)) Then
                MyBase.Parent.Parent.Text = MyBase.Parent.Parent.Text.TrimEnd(New Char() {}).Remove(MyBase.Parent.Parent.Text.Length - lstrString.Length)
            End If
        ElseIf lblnIsHeaderOrderType Then
            Dim lstrString As String = fn_Form.GetEmpty()
            lstrString = fn_Form.GetSpaceParas()
            If (MyBase.Parent.Parent.Text.Contains(lstrString)) Then
                MyBase.Parent.Parent.Text = MyBase.Parent.Parent.Text.TrimEnd(New Char() {}).Remove(MyBase.Parent.Parent.Text.Length - lstrString.Length)
            End If
        End If
        ' Outside PRO, the stored back-office id is shown only when the show-user-id preference is
        ' true and the id is non-empty and differs from the user's own. In every other non-PRO
        ' case the box is cleared. Under PRO it is left unchanged.
        If (cmbIsProFuturesOn.Text <> Constants.General.PRO AndAlso lblnShowUserIDOnRegister <> False AndAlso lstrBackOfficeId.Trim <> fn_Form.GetEmpty AndAlso lstrBackOfficeId.Trim <> UserSettings.GetBackOfficeId) Then
            lbtxtBackOfficeId.SetTxtBackOfficeId = lstrBackOfficeId
        ElseIf (cmbIsProFuturesOn.Text <> Constants.General.PRO) Then
            lbtxtBackOfficeId.SetTxtBackOfficeId = fn_Form.GetEmpty()
        End If
    End Sub

    ''' <summary>
    ''' Queues a snap-quote request or delete message for the current token. The message is the
    ''' prefix, then UserId|LoginKey|tokens, with a trailing comma syntax after the token list.
    ''' </summary>
    Private Sub SendMessageForSnapQuoteSubscription(Optional ByVal blnIsSubscribed As Boolean = True)

        Dim lstrSubscriptionToken As String = CStr(_objOrderEntry.Token) & fn_Form.GetColon() & _
            CStr(_objOrderEntry.ExchangeID) & fn_Form.GetColon() & _
            CStr(_objOrderEntry.MarketID)

        ' An identical token with the same subscribe flag as last time sends nothing. Otherwise
        ' the pair is recorded before the message is queued, so a repeat call is suppressed.
        If (_strBuySellComboToken = lstrSubscriptionToken AndAlso _blnIsHeaderSpecial = blnIsSubscribed) Then
            Exit Sub
        Else
            _strBuySellComboToken = lstrSubscriptionToken
            _blnIsHeaderSpecial = blnIsSubscribed
        End If

        Dim lstrTokens As System.Text.StringBuilder = New System.Text.StringBuilder()
        If Not String.IsNullOrWhiteSpace(lstrSubscriptionToken) Then
            lstrTokens.Append(lstrSubscriptionToken)
            lstrTokens.Append(fn_Series.GetCommaSyntax())
        End If

        Dim lstrMessageToSend As String
        If blnIsSubscribed Then
            If Not String.IsNullOrWhiteSpace(lstrTokens.ToString()) Then
                lstrMessageToSend = fn_Form.GetRequestSQForScripts() & CStr(UserSettings.UserId) & fn_Form.GetPipe() & UserSettings.LoginKeyValue & fn_Form.GetPipe() & lstrTokens.ToString()
                ApplicationStartup.Current.AddDistinct(lstrMessageToSend)
            End If
        Else
            If Not String.IsNullOrWhiteSpace(lstrTokens.ToString()) Then
                lstrMessageToSend = fn_Form.GetDeleteSQForScripts() & CStr(UserSettings.UserId) & fn_Form.GetPipe() & UserSettings.LoginKeyValue & fn_Form.GetPipe() & lstrTokens.ToString()
                ApplicationStartup.Current.AddDistinct(lstrMessageToSend)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the order for brokerage and shows brokerage details in a single shared window.
    ''' Then it locks the brokerage button for three seconds.
    ''' </summary>
    Private Sub btnBuySell_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lstrMsg As String = String.Empty
        Dim lblnValidateOrder As Boolean

        ' State 1 resets symbol-dependent data before script details are reloaded.
        If (_objOrderEntry.OrderEntryState = 1) Then
            ResetOnSymbolChange()
        End If

        _objOrderEntry.SetScriptInfoDetails()

        lblnValidateOrder = _objOrderEntry.ValidateOrderForBrokerage(lstrMsg)
        ' A failed brokerage validation shows its message and stops before any window opens.
        If Not lblnValidateOrder Then
            MyMessage.Show(lstrMsg, UserSettings.DisplayMessage(), UserSettings.DisplayMessage(), CustomDialogIcons.Information)
            Exit Sub
        End If

        ' The price is fetched when the box holds the price or trigger placeholder, is empty, or
        ' holds the market-price string.
        If Not (txtPrice.Text <> fn_Order.GetPriceString() AndAlso txtPrice.Text <> fn_Order.GetTriggerPriceString() AndAlso txtPrice.Text <> fn_Form.GetEmpty()) OrElse txtPrice.Text.Trim = fn_Order.GetMarketPriceString Then
            GetPrice()
        End If
        Dim lstrTagFirstPart As String = _objOrderEntry.GetBrokerageDetails()
        ' The existing window instance is reused and refreshed. For dealers and brokers the main
        ' form owns it, so it stays with the main window.
        If (frmBrokerageDetails.instance IsNot Nothing) Then
            If (ApplicationStartup.Current.IsUserDealerOrBroker) Then
                If (frmBrokerageDetails.instance.Owner Is Nothing) Then
                    frmBrokerageDetails.instance.Owner = frmMain.Current
                End If
            End If
            frmBrokerageDetails.instance.SetFormDetails()
            frmBrokerageDetails.instance.lstrMessage = lstrTagFirstPart
            frmBrokerageDetails.instance.Show()
            frmBrokerageDetails.instance.BringToFront()
        Else
            Me.Cursor = Cursors.WaitCursor
            frmBrokerageDetails.instance = New frmBrokerageDetails()
            If (ApplicationStartup.Current.IsUserDealerOrBroker) Then
                If (frmBrokerageDetails.instance.Owner Is Nothing) Then
                    frmBrokerageDetails.instance.Owner = frmMain.Current
                End If
            End If
            frmBrokerageDetails.instance.SetFormDetails()
            ' Errors while showing a newly created window are swallowed, so the cursor is still
            ' restored.
            Try
                frmBrokerageDetails.instance.lstrMessage = lstrTagFirstPart
                frmBrokerageDetails.instance.Show()
            Catch objException As Exception
            End Try
            frmBrokerageDetails.instance.Focus()
            Me.Cursor = Cursors.Default
        End If
        ' The timer is created only when none is running, so repeated clicks during the lock do
        ' not stack timers.
        If _objFormattedMessageFO Is Nothing Then
            btnBrokerage.Enabled = False
            _objFormattedMessageFO = New Timer()
            _objFormattedMessageFO.Interval = 3000
            _objFormattedMessageFO.Start()
            AddHandler _objFormattedMessageFO.Tick, AddressOf _FO_Timer_Tick
        End If
    End Sub

    ''' <summary>
    ''' Ends the three-second lock: it re-enables the button, then stops and disposes the timer and
    ''' clears the field so the next click can start a new one.
    ''' </summary>
    Private Sub _FO_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.btnBrokerage.Enabled = True
        If _objFormattedMessageFO IsNot Nothing Then
            _objFormattedMessageFO.Stop()
            _objFormattedMessageFO.Dispose()
            _objFormattedMessageFO = Nothing
        End If
    End Sub

End Class
End Namespace
