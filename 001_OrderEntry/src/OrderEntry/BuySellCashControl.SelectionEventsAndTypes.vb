' Handles the selection, keyboard and focus events of the cash buy/sell order entry control, fills
' its counterparty, delivery and segment lists, and resolves a typed token into a security. Most
' selection handlers do nothing until lbInitialiseControls is True, and then refresh or reset the
' order controls. The resolved security is written both into the shared CashOrderEntry and back
' into the symbol, group/series and token boxes. ValidateOrder validates for brokerage, fills a
' missing price from the cached feed through GetPrice, shows the shared brokerage details form and
' locks the buy button for about three seconds. ChangedSubscribeMode sends feed subscribe or
' unsubscribe messages keyed by token, exchange and market.
Imports System.Text.RegularExpressions

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    ''' <summary>
    ''' Business logic holder whose login details decide which segments BindSegmentCombo lists.
    ''' </summary>
    Private _objBL As Utilities.BusinessLogic
    ''' <summary>
    ''' Order being edited; the token lookups, price fill and subscription key all read from or
    ''' write to this object.
    ''' </summary>
    Private _objOrderEntry As CashOrderEntry
    ''' <summary>
    ''' Kept equal to _objOrderEntry.Token by both token lookups, and set to 0 when the lookup finds
    ''' nothing.
    ''' </summary>
    Private _Token As Integer
    ''' <summary>
    ''' Both token lookups run only while this flag is True; when it is False they leave the order
    ''' and the boxes untouched.
    ''' </summary>
    Private mblDisableTokenChange As Boolean
    ''' <summary>
    ''' Last token|exchange|market key sent to the feed, used with mblSubscribeMode to skip sending
    ''' the same request twice.
    ''' </summary>
    Private mstrRawKey As String
    Private mblSubscribeMode As Boolean
    ''' <summary>
    ''' Non-Nothing only while the buy button is held disabled after a brokerage check;
    ''' ValidateOrder will not start a second timer while one exists.
    ''' </summary>
    Private objTimer As Timer
#Region "Events"
    ''' <summary>
    ''' Returns True only when the id is positive and both the portfolio number and client code
    ''' still have characters after trimming; for example id 5 with a client code of spaces gives
    ''' False.
    ''' </summary>
    Private Function ValidatePortfolioId(ByVal intPortfolioId As Integer, ByVal pstrPortfolioNumber As String, ByVal pstrPMSClientCode As String) As Boolean
        Dim lblnValidatePortfolio As Boolean
        If intPortfolioId <= 0 Then
            lblnValidatePortfolio = False
        ElseIf (pstrPortfolioNumber.Trim.Length = 0 OrElse pstrPMSClientCode.Trim.Length = 0) Then
            lblnValidatePortfolio = False
        Else
            lblnValidatePortfolio = True
        End If
        Return lblnValidatePortfolio
    End Function

    ''' <summary>
    ''' Closing a custom drop-down refreshes the order controls, but only once lbInitialiseControls
    ''' is True.
    ''' </summary>
    Private Sub BuySellCashControl_CloseCustomComboDropDownList(ByVal sender As Object, ByVal e As System.EventArgs)
        If lbInitialiseControls = True Then
            RefreshOrderControls()
        End If
    End Sub

    ''' <summary>
    ''' A selection change resets the order controls rather than refreshing them, again only once
    ''' lbInitialiseControls is True.
    ''' </summary>
    Private Sub BuySellCashControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If lbInitialiseControls = True Then
            ResetOrderControls()
        End If
    End Sub

    ''' <summary>
    ''' Passes the left value straight to the back-office box; its signature matches
    ''' SetBackOfficeTextCallback.
    ''' </summary>
    Private Sub OnLeaveTxtBackOffice(ByVal pstrValue As String)
        txtBackOffice.SetTxtBackOfficeId = pstrValue
    End Sub

    ''' <summary>
    ''' Sets the counterparty to CLIENT when the sub-user detail is neither DotBoth nor DotBlank.
    ''' The institution-client check picks a branch, but both branches apply the same rule.
    ''' </summary>
    Private Sub SelectBrokerTypeClient()
        If txtBackOffice.SubUserDetail <> Constants.General.DotBoth Then
            If LoginBackOfficeIdControl.User.mobjInstClient.Contains(txtBackOffice.SubUserBackOfficeId) Then
                If txtBackOffice.SubUserDetail <> Constants.General.DotBlank Then
                    cmbBroker_Trader.Text = Constants.General.CLIENT
                End If
            Else
                If txtBackOffice.SubUserDetail <> Constants.General.DotBlank Then
                    cmbBroker_Trader.Text = Constants.General.CLIENT
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the back-office id is locked application-wide, the box disables itself on the first
    ''' focus it receives.
    ''' </summary>
    Private Sub TxtBackOffice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If MainApp.IsBackOfficeIdLocked AndAlso txtBackOffice.Enabled Then
            txtBackOffice.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any key whose character matches RegExNumeric is marked handled, so that key press is
    ''' suppressed in the box.
    ''' </summary>
    Private Sub txtBackOffice_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Regex.IsMatch(e.KeyChar.ToString, Constants.General.RegExNumeric) Then
            e.Handled = True
        End If
    End Sub

    Private Sub BuySellCashControl_MarketSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If lbInitialiseControls = True Then
            RefreshOrderControls()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the counterparty list from empty: PRO is added first only for institution-type
    ''' logins, and CLIENT is always added last.
    ''' </summary>
    Private Sub BindCounterPartyCombo()
        cmbBroker_Trader.Items.Clear()
        If MainApp.IsInstitutionType Then
            cmbBroker_Trader.Items.Add(Constants.General.PRO)
        End If

        cmbBroker_Trader.Items.Add(Constants.General.CLIENT)
    End Sub

    Private Sub BindDeliveryTypeCombo()
        cmbDelivery.Items.Clear()
        cmbDelivery.Items.Add(Constants.General.GOOD_FOR_DAY)
        ' End-of-session retention is listed only for ZALVITRO. The market name is compared without
        ' regard to case. The list order is good-for-day, then end-of-session, then IOC.
        If cmbMarket.Text.ToUpper = Constants.General.EX_ZALVITRO.ToUpper Then
            cmbDelivery.Items.Add(Constants.General.RETEN_EOSSES)
        End If
        cmbDelivery.Items.Add(Constants.General.RETEN_IOC)
    End Sub

    ''' <summary>
    ''' Intraday is listed for administrators and for users with sub-users whatever the flag; other
    ''' users, employees included, get it only when MainApp.IsProductTypeIntraday is set. Any market
    ''' other than MKT_EGR then gets CNC, plus MTF and PTST by their own flags. An MKT_EGR order for
    ''' a user without the intraday flag ends with an empty list.
    ''' </summary>
    Private Sub BindSegmentCombo()
        cmbSegment.Items.Clear()
        If _objBL.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso _objBL.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso _objBL.LoginDetails.HasSubUsers = False Then
            If MainApp.IsProductTypeIntraday Then
                cmbSegment.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
            End If
        Else
            If _objBL.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                If MainApp.IsProductTypeIntraday Then
                    cmbSegment.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
                End If
            Else
                cmbSegment.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
            End If
        End If
        ' MKT_EGR orders get none of the CNC, MTF or PTST products, whatever the flags say.
        If _objOrderEntry.Market <> Constants.General.MKT_EGR Then
            cmbSegment.Items.Add(Constants.General.PRODUCT_TYPE_CNC)
            If MainApp.IsProductTypeMTF Then
                cmbSegment.Items.Add(Constants.General.PRODUCT_TYPE_MTF)
            End If
            If MainApp.IsProductTypePTST Then
                cmbSegment.Items.Add(Constants.General.PRODUCT_TYPE_PTST)
            End If
        End If

    End Sub

    ''' <summary>
    ''' With IOC delivery the trigger price and disclosed quantity are blanked and disabled. This
    ''' handler never re-enables them when another delivery is chosen.
    ''' </summary>
    Private Sub BuySellCashControl_SegmentSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DoubleBuffered = True
        If Me.cmbDelivery.Text = Constants.General.RETEN_IOC Then
            txtTriggerPrice.Text = Constants.General.DotBlank
            txtTriggerPrice.Enabled = False

            txtDiscQty.Text = Constants.General.DotBlank
            txtDiscQty.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A book type change re-resolves the token, so the order's token and symbol follow the current
    ''' market and token box.
    ''' </summary>
    Private Sub BuySellCashControl_BookTypeSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeTokenValue()
    End Sub

    ''' <summary>
    ''' Closing these controls runs the symbol-plus-series lookup rather than the plain token
    ''' lookup.
    ''' </summary>
    Private Sub BuySellCashControl_CloseControlsValueChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeTokenAndReturnScript()
    End Sub

    Private Sub BuySellCashControl_ControlValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Looks the security up by the token box and the exchange of the selected market, using the
    ''' search service when token search is enabled and otherwise the equity service with the equity
    ''' or EGR market value. Nothing happens unless the exchange id and the token are both positive.
    ''' A token box that is not numeric makes CDbl throw, and the catch only logs it.
    ''' </summary>
    Private Sub ChangetokenValue()
        If mblDisableTokenChange = True Then
            Dim objScriptEq As Utilities.SecurityBase
            Dim lintExchangeId As Integer = MainApp.BL.GetExchangeId(cmbMarket.Text)
            Dim lintExchangeSegment As Integer = lintExchangeId
            Try
                If lintExchangeId > 0 AndAlso CDbl(txttoken.Text) > 0 Then
                    If MainApp.IsSearchByToken OrElse MainApp.IsSearchByTokenAll Then
                        objScriptEq = MainApp.BLSearch.GetScriptByToken(lintExchangeId, txttoken.Text, Constants.General.MKT_EQUITY_VALUE)
                    Else
                        If _objOrderEntry.Market = Constants.General.MKT_EQUITY Then
                            objScriptEq = MainApp.BLEquity.GetScriptByToken(lintExchangeId, txttoken.Text, Constants.General.MKT_EQUITY_VALUE, False)
                        Else
                            objScriptEq = MainApp.BLEquity.GetScriptByToken(lintExchangeId, txttoken.Text, Constants.General.MKT_EGR_VALUE, False)
                        End If
                    End If
                    ' On a hit the order takes the security's Id as its token and the box is
                    ' rewritten with the security's own Token. On a miss the token is zeroed and
                    ' the box cleared, so a later send has no security.
                    If (objScriptEq IsNot Nothing) Then
                        _Token = objScriptEq.Id
                        _objOrderEntry.Token = objScriptEq.Id
                        _objOrderEntry.Symbol = objScriptEq.Symbol
                        If lintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            cmbSymbolZALVITRO.Text = objScriptEq.Symbol
                            ' ZALVITRO securities carry a group, while NSE securities carry a series.
                            ' Both are shown in the same box.
                            txtGroupSeries.Text = CType(objScriptEq, Utilities.ZALVITROSecurity).Group
                        ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE Then
                            cmbSymbolNSE.Text = objScriptEq.Symbol
                            txtGroupSeries.Text = objScriptEq.Series
                        End If
                        txtToken.Text = objScriptEq.Token
                    Else
                        _Token = 0
                        _objOrderEntry.Token = 0
                        txtToken.Text = Constants.General.DotBlank
                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(Constants.Helper.BUY_SELL_CASH_CONT + ex.Message)
                Infrastructure.Logger.WriteLog(Constants.Helper.BUY_SELL_CASH_CONT + ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same write-back as ChangetokenValue, but it runs only for the EX_NSE_VALUE exchange with a
    ''' non-empty group/series box. Outside token search mode it looks the security up by symbol,
    ''' series and token together, and only for MKT_EQUITY orders; otherwise objScriptEq stays
    ''' Nothing and the token is cleared.
    ''' </summary>
    Private Sub ChangeTokenAndReturnScript()
        Dim objScriptEq As Utilities.SecurityBase = Nothing
        If mblDisableTokenChange = True Then
            Dim lintExchangeId As Integer = MainApp.BL.GetExchangeId(cmbMarket.Text)
            Dim lintExchangeSegment As Integer = lintExchangeId
            Try
                If lintExchangeId > 0 AndAlso lintExchangeId = Constants.General.EX_NSE_VALUE AndAlso txtGroupSeries.Text.Length > 0 Then
                    If MainApp.IsSearchByToken OrElse MainApp.IsSearchByTokenAll Then
                        objScriptEq = MainApp.BLSearch.GetScriptByToken(lintExchangeId, txttoken.Text, Constants.General.MKT_EQUITY_VALUE)
                    Else
                        If _objOrderEntry.Market = Constants.General.MKT_EQUITY Then
                            objScriptEq = MainApp.BLEquity.GetScriptSecurity(lintExchangeId, Constants.General.MKT_EQUITY_VALUE, cmbSymbolNSE.Text.Trim, txtGroupSeries.Text.Trim, txttoken.Text.Trim)
                        End If
                    End If

                    If (objScriptEq IsNot Nothing) Then
                        _Token = objScriptEq.Id
                        _objOrderEntry.Token = objScriptEq.Id
                        _objOrderEntry.Symbol = objScriptEq.Symbol
                        If lintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            cmbSymbolZALVITRO.Text = objScriptEq.Symbol
                            txtGroupSeries.Text = CType(objScriptEq, Utilities.ZALVITROSecurity).Group
                        ElseIf lintExchangeId = Constants.General.EX_NSE_VALUE Then
                            cmbSymbolNSE.Text = objScriptEq.Symbol
                            txtGroupSeries.Text = objScriptEq.Series
                        End If
                        txtToken.Text = objScriptEq.Token
                    Else
                        _Token = 0
                        _objOrderEntry.Token = 0
                        txtToken.Text = Constants.General.DotBlank
                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(Constants.Helper.BUY_SELL_CASH_CONT + ex.Message)
                Infrastructure.Logger.WriteLog(Constants.Helper.BUY_SELL_CASH_CONT + ex.StackTrace)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' On double-click, selects the last N characters of the price, where N is order preference 20.
    ''' Example: price "1234.50" and N = 2 selects "50". The whole text is selected when the price
    ''' is blank, N is not positive, or N or the security's DecimalLocator is larger than the text
    ''' length.
    ''' </summary>
    Private Sub PriceBox_MouseDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lintToSelectMin As Integer = 0
        ' Preference 20 is converted to an integer by implicit conversion from the trimmed string.
        If Not String.IsNullOrEmpty(_objOrderEntry.OrderPrefSettings(20).Trim) Then
            lintToSelectMin = _objOrderEntry.OrderPrefSettings(20).Trim
        End If

        If Not String.IsNullOrEmpty(txtPrice.Text.Trim) Then
            If lintToSelectMin > 0 Then
                Dim lintTextLen As Integer
                lintTextLen = txtPrice.Text.Length
                If lintTextLen > 0 AndAlso _objOrderEntry.SecurityInfo IsNot Nothing Then
                    If lintToSelectMin > lintTextLen OrElse _objOrderEntry.SecurityInfo.DecimalLocator > lintTextLen Then
                        Me.txtPrice.SelectAll()
                    Else
                        If Me.txtPrice.Text.Length > lintToSelectMin Then
                            Me.txtPrice.Select((Me.txtPrice.Text.Length - lintToSelectMin), lintToSelectMin)
                        Else
                            Me.txtPrice.SelectAll()
                        End If
                    End If
                End If
            Else
                Me.txtPrice.SelectAll()
            End If
        Else
            Me.txtPrice.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Symbol changes refresh the order controls only from the symbol box that is currently
    ''' visible, so the hidden exchange's box cannot trigger a refresh.
    ''' </summary>
    Private Sub BuySellCashControl_SymbolNSESelectedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If lbInitialiseControls = True Then
            If cmbSymbolNSE.Visible Then
                RefreshOrderControls()
            End If
        End If
    End Sub

    Private Sub BuySellCashControl_SymbolZALVITROSelectedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If lbInitialiseControls = True Then
            If cmbSymbolZALVITRO.Visible Then
                RefreshOrderControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the key as token, exchange id and market id joined by DotBar. It returns at once when
    ''' that key and mode match the last call; otherwise it stores them and sends the subscribe or
    ''' unsubscribe message.
    ''' </summary>
    Private Sub ChangedSubscribeMode(Optional pblnSubscribeMode As Boolean = True)
        Dim Mkcd = _objOrderEntry.Token & Constants.Helper.DotBar & _objOrderEntry.ExchangeId & Constants.Helper.DotBar & _objOrderEntry.MarketID
        ' The key and mode are stored before anything is sent, so a repeat call with the same
        ' arguments never resends, even if the first send failed.
        If mstrRawKey = Mkcd AndAlso mblSubscribeMode = pblnSubscribeMode Then
            Return
        Else
            mstrRawKey = Mkcd
            mblSubscribeMode = pblnSubscribeMode
        End If
        Dim lstrExchnage As String = Constants.General.DotBlank
        Dim mktdepth As New System.Text.StringBuilder
        If Not String.IsNullOrWhiteSpace(mstrRawKey) Then
            mktdepth.Append(mstrRawKey)
            mktdepth.Append(Constants.General.NewLineString)
        End If
        Dim sendstring As String
        If pblnSubscribeMode = True Then
            If Not String.IsNullOrWhiteSpace(mktdepth.ToString) Then
                ' Message layout: the feed command, the user id, the login key, then the key and a
                ' newline, the parts joined by DotDelimeter.
                sendstring = Constants.Helper.FEED_SUBSCRIBE & MainApp.BLLogin.UserId & Constants.Helper.DotDelimeter & MainApp.SndHshk.LoginKeyValue & Constants.Helper.DotDelimeter & mktdepth.ToString
                MainApp.SendData(sendstring)
            End If
        Else
            If Not String.IsNullOrWhiteSpace(mktdepth.ToString) Then
                sendstring = Constants.Helper.FEED_UNSUBSCRIBE & MainApp.BLLogin.UserId & Constants.Helper.DotDelimeter & MainApp.SndHshk.LoginKeyValue & Constants.Helper.DotDelimeter & mktdepth.ToString
                MainApp.SendData(sendstring)
            End If
        End If
    End Sub

#Region "Send and Modify Order Instructions"

    ''' <summary>
    ''' Order of steps: the modify check runs first when the state asks for it, then the brokerage
    ''' check. A failed check shows its message. A pass fills a placeholder price from the feed,
    ''' builds the brokerage text and shows it in the shared details form.
    ''' </summary>
    Private Sub ValidateOrder(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lblnValidationFlag As Boolean
        Dim lstrValidationMess As String = String.Empty
        If _objOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
            ValidateModifyOrder()
        End If
        lblnValidationFlag = _objOrderEntry.ValidateOrderForBrokerage(lstrValidationMess)
        If Not lblnValidationFlag Then
            CommonDialog.MyMessage.Show(lstrValidationMess, MainApp.ApplicationTitle, MainApp.ApplicationTitle, CommonDialog.CustomDialogIcons.Error)
        Else
            ' Market, below-zero, blank and the DotDecVal placeholder all count as "no price", so
            ' GetPrice sets a feed price before the brokerage text is built.
            If txtPrice.Text = Constants.General.Market OrElse txtPrice.Text = Constants.General.PriceLessThanZero OrElse txtPrice.Text = Constants.General.DotBlank OrElse txtPrice.Text.Trim = Constants.General.DotDecVal Then
                GetPrice()
            End If
            Dim lstrBrokerageMessage As String = _objOrderEntry.GetBrokerageDetails
            ' One details form is shared through MainApp and reused. It is created only the first
            ' time, when a wait cursor is shown around its first display and any exception from
            ' Show is swallowed.
            If MainApp.brkDetails IsNot Nothing Then
                If MainApp.mblnIsFormsMoveStartSet Then
                    If MainApp.brkDetails.Owner Is Nothing Then
                        MainApp.brkDetails.Owner = MainApp.frmRef
                    End If
                End If
                MainApp.brkDetails.SetFormDetails()
                MainApp.brkDetails.lstrMessage = lstrBrokerageMessage
                MainApp.brkDetails.Show()
                MainApp.brkDetails.BringToFront()
            Else
                Me.Cursor = Cursors.WaitCursor
                MainApp.brkDetails = New frmBrokerageDetails()
                If MainApp.mblnIsFormsMoveStartSet Then
                    If MainApp.brkDetails.Owner Is Nothing Then
                        MainApp.brkDetails.Owner = MainApp.frmRef
                    End If
                End If
                MainApp.brkDetails.SetFormDetails()
                Try
                    MainApp.brkDetails.lstrMessage = lstrBrokerageMessage
                    MainApp.brkDetails.Show()
                Catch cursorEx As Exception
                    'Do Nothing only for Capture Exception
                End Try
                MainApp.brkDetails.Focus()
                Me.Cursor = Cursors.Default
            End If

            ' Disables the buy button and starts a 3000 ms timer whose first tick re-enables it,
            ' so a second send within about three seconds of the check is blocked.
            If objTimer Is Nothing Then
                btnBuy.Enabled = False
                objTimer = New Timer
                objTimer.Interval = 3000
                objTimer.Start()
                AddHandler objTimer.Tick, AddressOf EnableDisableWhantsApp
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first tick re-enables the buy button and stops, disposes and clears the timer, so it
    ''' fires once per brokerage check.
    ''' </summary>
    Private Sub EnableDisableWhantsApp(sender As Object, e As EventArgs)
        btnBuy.Enabled = True
        If objTimer IsNot Nothing Then
            objTimer.Stop()
            objTimer.Dispose()
            objTimer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Picks the first positive cached price for the order's token, exchange and market. Buys try
    ''' ask, bid, last traded and close; sells try bid, ask, last traded and close. Example: a sell
    ''' with no bid but ask 101.5 gets 101.5. If none is positive the order price becomes 0.
    ''' </summary>
    Public Sub GetPrice()
        Dim ldblPrice As Double = 0
        Try
            ' Anything not equal to upper-case BUY is priced as a sell.
            If _objOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                If MainApp.frmRef.GetAskPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetAskPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                ElseIf MainApp.frmRef.GetBidPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetBidPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                ElseIf MainApp.frmRef.GetLTPFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetLTPFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                ElseIf MainApp.frmRef.GetClosePriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetClosePriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                End If
                _objOrderEntry.Price = ldblPrice
            Else
                If MainApp.frmRef.GetBidPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetBidPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                ElseIf MainApp.frmRef.GetAskPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetAskPriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                ElseIf MainApp.frmRef.GetLTPFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetLTPFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                ElseIf MainApp.frmRef.GetClosePriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID) > 0 Then
                    ldblPrice = MainApp.frmRef.GetClosePriceFromHash(_objOrderEntry.Token, _objOrderEntry.ExchangeID, _objOrderEntry.MarketID)
                End If
                _objOrderEntry.Price = ldblPrice
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(Constants.Helper.BUY_SELL_CASH_GET_PRICE + ex.Message.ToString)
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Snapshot of an order's editable values, converted to strings when built. A Nothing order
    ''' leaves every property Nothing.
    ''' </summary>
    Public Structure ChangedOrderDetails
        Private mstrVolume As String
        Private mstrPrice As String
        Private mstrOrderType As String
        Private mstrDisclosedVolume As String
        Private mstrTriggerPrice As String
        Private mstrDelivery As String
        Private mstrMode As String

        Public Sub New(ByVal pobjOrderEntry As CashOrderEntry)
            If pobjOrderEntry IsNot Nothing Then
                mstrVolume = pobjOrderEntry.Volume
                mstrPrice = pobjOrderEntry.Price
                mstrOrderType = pobjOrderEntry.BookType
                mstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                mstrTriggerPrice = pobjOrderEntry.TriggerPrice
                mstrDelivery = pobjOrderEntry.Delivery
                mstrMode = pobjOrderEntry.Mode
            End If
        End Sub

        Public ReadOnly Property Volume As String
            Get
                Return mstrVolume
            End Get
        End Property

        Public ReadOnly Property Price As String
            Get
                Return mstrPrice
            End Get
        End Property

        Public ReadOnly Property OrderType As String
            Get
                Return mstrOrderType
            End Get
        End Property

        Public ReadOnly Property DisclosedVolume As String
            Get
                Return mstrDisclosedVolume
            End Get
        End Property

        Public ReadOnly Property TriggerPrice As String
            Get
                Return mstrTriggerPrice
            End Get
        End Property

        Public ReadOnly Property Delivery As String
            Get
                Return mstrDelivery
            End Get
        End Property

        Public ReadOnly Property Mode As String
            Get
                Return mstrMode
            End Get
        End Property
    End Structure

    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    Public Enum MODES As Integer
        None = 0
        Add = 1
        Edit = 2
        Arbitrage = 3
    End Enum

    ''' <summary>
    ''' ValidationRequired makes ValidateOrder run ValidateModifyOrder before the brokerage check.
    ''' </summary>
    Public Enum ORDER_ENTRY_STATE As Integer
        ValidationRequired = 1
        SendForConfirmation = 2
    End Enum

    Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues() As String)

    Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As System.Windows.Forms.Keys)

    Public Delegate Sub SetFocusToOrderBookEventHandler()

    Private Delegate Sub SetBackOfficeTextCallback(ByVal pstrValue As String)

    ''' <summary>
    ''' Sixteen consecutive field indexes, 0 through 15.
    ''' </summary>
    Private Enum OrderEntryFields As Integer
        Field0 = 0
        Field1 = 1
        Field2 = 2
        Field3 = 3
        Field4 = 4
        Field5 = 5
        Field6 = 6
        Field7 = 7
        Field8 = 8
        Field9 = 9
        Field10 = 10
        Field11 = 11
        Field12 = 12
        Field13 = 13
        Field14 = 14
        Field15 = 15
    End Enum

End Class
End Namespace
