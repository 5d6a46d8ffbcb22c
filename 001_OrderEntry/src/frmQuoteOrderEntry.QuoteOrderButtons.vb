' Runs the strategy (quote order) entry form: on load it fills the exchange and market combos,
' attaches numeric key filters and sets the controls by mshtMode, copying an existing strategy
' into the fields when one is being shown. Trade validates with SaveStrategy, copies the form into
' a StrategyDetails object and raises SaveStrategyDetails. Pause and Stop find the running
' Strategy in gdctStratagy by a key built from user id, exchange, market and token. Modify
' validates again, then GetCurrentlySelectedScript builds a buy and a sell order info for the
' selected script and CreateBuySellEntries wraps them as order entries. When mblnIsModifyOrderSent
' is set, SendBuySellOrders saves those entries and handles confirmation, resend and focus;
' mshtMode is the state that most handlers read or change.
Imports GUI
Imports Utilities.CommonLibrary
Imports Utilities
Imports CommonDialog
Imports Infrastructure
Imports ZALRORO.LoadXMLBuySell
Imports System.Security.Permissions
Imports System.Windows.Forms.UserControl
Imports ContractSelector
Imports SearchControl
Imports Utilities.UtilitiesHelper

Partial Public Class frmQuoteOrderEntry
    Inherits cmpForm

#Region "Private delegates / Events"

#End Region

#Region "Variables and property Decalarations"

    ''' <summary>
    ''' Exchange, market and token parts of the gdctStratagy key built by the pause and stop
    ''' handlers; this file only reads these fields.
    ''' </summary>
    Dim mintExchangeId As Integer
    Dim mintMarketId As Integer
    Dim mstrInstrumentName As String
    Dim mlngToken As Long
    ''' <summary>
    ''' Order entries built by CreateBuySellEntries: exactly two after a successful script lookup,
    ''' buy at index 0 and sell at index 1, which is why SendBuySellOrders reads index 1 for state,
    ''' mode and confirmation.
    ''' </summary>
    Private marrBuySellEntries As ArrayList
    ''' <summary>
    ''' When set, the form clears its controls on load, ModifyStartegy resets mintTotalQty, and
    ''' CreateBuySellEntries sends the built orders at once; when clear, Modify only marks the
    ''' strategy as modified.
    ''' </summary>
    Private mblnIsModifyOrderSent As Boolean
    ''' <summary>
    ''' Form mode: 1 makes Trade create a new StrategyDetails and makes Modify refuse; 2 is set by
    ''' Pause; 3 is set after a changed modify; 4 is what mode 1 becomes after a successful Trade,
    ''' so the form stays open and Modify is then allowed.
    ''' </summary>
    Private mshtMode As Short

    ''' <summary>
    ''' Reset to 0 by ModifyStartegy before the entries are rebuilt for a modify order that is sent.
    ''' </summary>
    Private mintTotalQty As Integer
    ''' <summary>
    ''' Set once the last entry saved in SendBuySellOrders reports order entry state 3; nothing in
    ''' this file clears it.
    ''' </summary>
    Private mblnIsOrderConfirmed As Boolean
    ''' <summary>
    ''' Order entry state of the last entry that SaveOrder was called on in SendBuySellOrders' first
    ''' loop, which stops at the first failed save.
    ''' </summary>
    Private mintOrderEntryState As Integer

#End Region

#Region "Event Handlers for 'Home Tab'"

    Private Sub frmNewOrderEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Combos are filled before the exchange is selected by id, and the regular-lot combo is
        ' set to its first item so it never starts blank.
        FormLoad()
        pnl_quantity_order_details.Visible = False
        UtilityEMS.FillExchangeCombo(cmb_exch_quote_order, False)
        UtilityEMS.FillMarketCombo(cmb_market_quote_order, False)
        UtilityEMS.SetExchangeId(cmb_exch_quote_order, UtilityEMS.GetExchangeId(gExchange))
        ctlSelectAccount_order.LoginDetails = gLoginDetails
        CType(cmb_regularLot_quoteOrder, ComboBox).SelectedIndex = 0
        ' Quantity, maximum and rounds boxes accept plain numeric keys, while the two price limits
        ' and the price difference use the filter that also allows minus and plus signs.
        AddHandler txt_totalQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txt_buy_price_lmt.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txt_max_valid_qty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txt_no_of_rounds.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txt_sell_price_lmt.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txt_price_diff.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign

        ' A form reused after a modify order was sent starts cleared; otherwise mshtMode decides
        ' which controls stay editable.
        If mblnIsModifyOrderSent Then
            ClearControls(MyBase.Controls)
        Else
            If mshtMode = 3 Then

                ' Mode 3 locks all entry controls and the trade-only controls, then shows the
                ' stored strategy read-only.
                EnableDisableControls(False)
                disableEnableOnlyTrade(False)
                Me.FillDetailsFromReceivedStrategyInfo()

            ElseIf mshtMode = 2 Then
                ' Mode 2 leaves the price and quantity fields editable but locks trade, modify,
                ' account, pro/client and lot selection.
                btn_trade_quote_order.Enabled = False
                btn_modify_quote_order.Enabled = False
                ctlSelectAccount_order.Enabled = False
                chkProClient_quote_order.Enabled = False
                cmb_regularLot_quoteOrder.Enabled = False
                Me.FillDetailsFromReceivedStrategyInfo()

            Else
                EnableDisableControls(True)
                disableEnableOnlyTrade(True)
                txt_trader_name_quoteOrder.Focus()
                ' New entry: pro/client is pre-checked only when both DefaultProClient and
                ' gIsBloombergUser are True.
                If DefaultProClient = True Then
                    If gIsBloombergUser = True Then
                        chkProClient_quote_order.Checked = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies objStrategyDetails into the form; does nothing when it is Nothing, so every caller
    ''' may invoke it unconditionally.
    ''' </summary>
    Private Sub FillDetailsFromReceivedStrategyInfo()
        If Not objStrategyDetails Is Nothing Then
            txt_trader_name_quoteOrder.Text = objStrategyDetails.Strategy_Name
            cmb_exch_quote_order.Text = objStrategyDetails.ExchangeString
            cmb_market_quote_order.Text = objStrategyDetails.MarketString
            chkProClient_quote_order.Checked = IsProClient(objStrategyDetails.Pro_Cli)
            ctlSelectAccount_order.SetTxtBackOfficeId = objStrategyDetails.User_For_Strategy
            txt_user_id_quote_order.Text = objStrategyDetails.UserId

            txt_totalQty.Text = objStrategyDetails.Qty
            txt_buy_price_lmt.Text = objStrategyDetails.Buy_Price_lmt
            txt_price_diff.Text = objStrategyDetails.Price_diff
            txt_sell_price_lmt.Text = objStrategyDetails.Sell_Price_lmt
            cmb_regularLot_quoteOrder.Text = GetFrequecyString(objStrategyDetails.Frequency)
            txt_no_of_rounds.Text = objStrategyDetails.No_of_Rounds
            ' Duration_In_Min is divided by 10000 for display, so a stored 150000 shows as 15.
            txt_max_valid_qty.Text = objStrategyDetails.Duration_In_Min / 10000
            lbl_status_quote_order.Text = objStrategyDetails.Status
            chk_refresh_update_quote_order.Checked = objStrategyDetails.IsAutoUpdateQuote
            ' Equity strategies show the symbol and series fields; any other market shows the
            ' derivative contract selector instead.
            If objStrategyDetails.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                DERIVATIVE_COMBO_SELECTED.Visible = False
                EQUITY_SYMBOLS_FILTERED.Visible = True
                cmb_symboleName_EQT_quote_order.Text = objStrategyDetails.Symbol
                txt_series_EQT_quote_order.Text = objStrategyDetails.Series
            Else
                DERIVATIVE_COMBO_SELECTED.Visible = True
                EQUITY_SYMBOLS_FILTERED.Visible = False
                ' The five contract fields are set between DoNotFireAnyEvents = True and False, so
                ' the selector is told not to raise events while only some of them are updated.
                CTL_Derivative_Contract_Selection_combo_filter.DoNotFireAnyEvents = True
                CTL_Derivative_Contract_Selection_combo_filter.InstrumentName = objStrategyDetails.Instrument
                CTL_Derivative_Contract_Selection_combo_filter.ExpiryDate = objStrategyDetails.Expiry_Dt
                CTL_Derivative_Contract_Selection_combo_filter.DisplayStrikePrice = objStrategyDetails.Strike_prc
                CTL_Derivative_Contract_Selection_combo_filter.OptionType = objStrategyDetails.Option_type
                CTL_Derivative_Contract_Selection_combo_filter.Symbol = objStrategyDetails.Symbol
                CTL_Derivative_Contract_Selection_combo_filter.DoNotFireAnyEvents = False
            End If
            ' Executed and pending quantities and rounds are each shown for the buy and the sell
            ' side, and the quantity calculation runs only after all eight values are in place.
            ShowOnlyBookForStrategy(Constants.General.BUY_VALUE, objStrategyDetails.Lv_Executed_Buy_Qty)
            ShowOnlyBookForStrategy(Constants.General.SELL_VALUE, objStrategyDetails.Lv_Executed_Sell_Qty)
            ShowOnlyBookLiveBuy(Constants.General.BUY_VALUE, objStrategyDetails.Lv_Pending_Buy_Qty)
            ShowOnlyBookLiveBuy(Constants.General.SELL_VALUE, objStrategyDetails.Lv_Pending_Sell_Qty)
            ShowOnlyBookRound(Constants.General.BUY_VALUE, objStrategyDetails.Lv_Executed_Buy_Rounds)
            ShowOnlyBookRound(Constants.General.SELL_VALUE, objStrategyDetails.Lv_Executed_Sell_Rounds)
            ShowOnlyBookLiveRound(Constants.General.BUY_VALUE, objStrategyDetails.Lv_Pending_Buy_Rounds)
            ShowOnlyBookLiveRound(Constants.General.SELL_VALUE, objStrategyDetails.Lv_Pending_Sell_Rounds)
            DoCalculationForqty()
        End If

    End Sub

    ''' <summary>
    ''' DoCalculationForqty runs before validation, as it does in the pause, stop and modify paths.
    ''' </summary>
    Private Sub btn_trade_quote_order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim errorMessage As String = String.Empty

        DoCalculationForqty()
        ' SaveStrategy fills errorMessage on failure, and that text is shown without the
        ' entry-error prefix.
        If SaveStrategy(errorMessage) Then
            ' Only mode 1 gets a fresh StrategyDetails; other modes overwrite the object already
            ' loaded, keeping its Strategy_Id for the event.
            If mshtMode = 1 Then
                objStrategyDetails = New ZALRORO.StrategyDetails
            End If
            SaveStrategyDetailsValues(objStrategyDetails)
            btn_cancel_quote_order.Enabled = True
            ' errorMessage is checked after the event, so a non-blank value is shown with
            ' STRATEGY_ENTRY_ERROR_MESSAGE_PREFIX and the form stays open with its controls
            ' enabled.
            RaiseEvent SaveStrategyDetails(objStrategyDetails, errorMessage, objStrategyDetails.Strategy_Id)
            If Not errorMessage Is Nothing AndAlso errorMessage.Trim.Length > 0 Then
                MyMessage.Show(Constants.General.STRATEGY_ENTRY_ERROR_MESSAGE_PREFIX & errorMessage, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
            Else
                RaiseEvent RefreshBook()
                MyMessage.Show(Constants.General.STRATEGY_ENTRY_SUCCESSFUL_MESSAGE, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
                EnableDisableControls(False)
                ' Existing strategies close the form after saving; a new one switches to mode 4 so
                ' the same form can then be used to modify it.
                If mshtMode <> 1 Then
                    Me.Hide()
                Else
                    mshtMode = 4
                End If
            End If
        Else
            MyMessage.Show(errorMessage, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Pauses the Strategy which is currenly selected
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btn_pause_quote_order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With an empty gdctStratagy the click does nothing and shows no message.
        If gdctStratagy.Count > 0 Then
            DoCalculationForqty()
            'Pick the selected strategy info key
            Dim strKey As String = txt_user_id_quote_order.Text & mstrSeparator & mintExchangeId & mstrSeparator & mintMarketId & mstrSeparator & mlngToken
            Dim objStrategy As Strategy
            ' Key is user id, exchange, market and token joined by mstrSeparator, so user "U1",
            ' exchange 1, market 2, token 500 gives "U1", "1", "2", "500" with the separator
            ' between; only a strategy stored under that exact key is found.
            objStrategy = gdctStratagy.Item(strKey)
            If Not objStrategy Is Nothing Then
                ' After suspending, mode 2 makes a later load lock the trade and modify buttons.
                objStrategy.SuspendThread()
                mshtMode = 2
                lbl_status_quote_order.Text = GetStatusString(Constants.STRATEGY_STATUS.SUSPENDED)
                MyMessage.Show("Strategy Paused Successfully", ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show("No Strategy Selected in the book", ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops The placement of Orders of a Selected running strategy and deletes it from the book
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btn_stop_quote_order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' As in pause, nothing happens when gdctStratagy is empty.
        If gdctStratagy.Count > 0 Then
            DoCalculationForqty()
            'Pick the selected strategy info key
            Dim strKey As String = txt_user_id_quote_order.Text & mstrSeparator & mintExchangeId & mstrSeparator & mintMarketId & mstrSeparator & mlngToken
            Dim objStrategy As Strategy
            objStrategy = gdctStratagy.Item(strKey)
            If Not objStrategy Is Nothing Then
                ' The thread is stopped and KillAllStratagies runs for the same key before the
                ' entry is removed from gdctStratagy, so the strategy is still reachable by key
                ' during shutdown.
                objStrategy.StopThread()
                Strategy.KillAllStratagies(strKey)
                MyMessage.Show("Strategy Stopped", ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)

                lbl_status_quote_order.Text = GetStatusString(Constants.STRATEGY_STATUS.KILLED)
                gdctStratagy.Remove(strKey)
                objStrategy = Nothing
                Me.Hide()
            Else
                MyMessage.Show("No Strategy Selected in the book", ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub

    Private Sub btn_modify_quote_order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModifyStartegy()
    End Sub

    Private Sub btn_clear_quote_order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hides rather than closes, so the form instance and its fields remain for the next show.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Modifies the Current Strategy
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ModifyStartegy()
        ' Mode 1 has no saved strategy yet, so modify is refused with NO_VOLUME_ERROR_MESSAGE.
        If Not (mshtMode = 1) Then
            Dim strError As String = String.Empty
            ' Unlike the other handlers, this calls DoCalculationForqty with True before
            ' validating.
            DoCalculationForqty(True)
            If SaveStrategy(strError) Then

                If mblnIsModifyOrderSent Then
                    mintTotalQty = 0
                End If
                ' Entries are always rebuilt from the current fields; they are sent only inside
                ' CreateBuySellEntries when mblnIsModifyOrderSent is set.
                CreateBuySellEntries()
                If Not mblnIsModifyOrderSent Then
                    ' Without a sent order, status moves to MODIFIED and mode to 3 only when
                    ' IsStrategyChanged reports a change, so an unchanged strategy gives no
                    ' message.
                    If IsStrategyChanged() Then
                        mshtMode = 3
                        lbl_status_quote_order.Text = GetStatusString(Constants.STRATEGY_STATUS.MODIFIED)
                        MyMessage.Show("Strategy Modified Successfully", ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
                    End If
                End If
            Else

                MyMessage.Show(strError, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)

            End If
        Else
            MyMessage.Show(Constants.General.NO_VOLUME_ERROR_MESSAGE, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Creates the buy and sell order entries of the currently selected script
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateBuySellEntries()
        ' Builds one order entry per order info, taking the script from the account's trimmed
        ' sub-user back-office id and the selected exchange, market and contract fields.
        Dim alOrderInfo As ArrayList = GetCurrentlySelectedScript(ctlSelectAccount_order.SubUserBackOfficeId.Trim(), mintSelectedExchangeID, mintSelectedMarket, mstrInstrument, mstrExpiryDate, mstrStrike, mstrOptionType, mstrSymbol, mstrSeries)
        Dim objOrderInfo As OrderEntry.OrderInfo
        Dim objCashOrderEntry As OrderEntry.CashOrderEntry
        Dim objDerivativesOrderEntry As OrderEntry.DerivativesOrderEntry
        ' A list is always returned, and it is empty when the script was not found:
        ' marrBuySellEntries is then left empty and nothing is sent.
        marrBuySellEntries = New ArrayList
        ' alOrderInfo holds either no items or the buy info then the sell info, so entries keep
        ' that order.
        If alOrderInfo IsNot Nothing AndAlso alOrderInfo.Count > 0 Then
            For Each objOrderInfo In alOrderInfo
                ' Both branches set Volume from the total quantity and Price from the buy limit
                ' when the indicator equals BUY, otherwise from the sell limit, then wrap the info
                ' in Mode 1 with gBusinessLogic.
                If mintSelectedMarket = Constants.General.MKT_EQUITY_VALUE Then
                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Volume = txt_totalQty.Text
                    If objOrderInfo.BuySellIndicator = Constants.General.BUY Then
                        CType(objOrderInfo, OrderEntry.CashOrderInfo).Price = txt_buy_price_lmt.Text
                    Else
                        CType(objOrderInfo, OrderEntry.CashOrderInfo).Price = txt_sell_price_lmt.Text
                    End If
                    objCashOrderEntry = New OrderEntry.CashOrderEntry(CType(objOrderInfo, OrderEntry.CashOrderInfo))
                    objCashOrderEntry.Mode = 1
                    objCashOrderEntry.BusinessLogic = gBusinessLogic
                    objCashOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                    ' The class-wide CONTROL_ON_ORDER_ENTRY is copied only on the equity path,
                    ' before the entry is added.
                    OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                    ' Removing before adding keeps exactly one OnOrderSent subscription per entry.
                    RemoveHandler objCashOrderEntry.OrderSent, AddressOf OnOrderSent
                    AddHandler objCashOrderEntry.OrderSent, AddressOf OnOrderSent
                    SetOrderEntryPrice(objCashOrderEntry, CType(objOrderInfo, OrderEntry.CashOrderInfo).Price)
                    marrBuySellEntries.Add(objCashOrderEntry)
                Else
                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Volume = txt_totalQty.Text
                    If objOrderInfo.BuySellIndicator = Constants.General.BUY Then
                        CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = txt_buy_price_lmt.Text
                    Else
                        CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = txt_sell_price_lmt.Text
                    End If
                    objDerivativesOrderEntry = New OrderEntry.DerivativesOrderEntry(CType(objOrderInfo, OrderEntry.DerivativesOrderInfo))
                    objDerivativesOrderEntry.Mode = 1
                    objDerivativesOrderEntry.BusinessLogic = gBusinessLogic
                    objDerivativesOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                    RemoveHandler objDerivativesOrderEntry.OrderSent, AddressOf OnOrderSent
                    AddHandler objDerivativesOrderEntry.OrderSent, AddressOf OnOrderSent
                    SetOrderEntryPrice(objDerivativesOrderEntry, CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price)
                    marrBuySellEntries.Add(objDerivativesOrderEntry)
                End If
            Next
            ' Orders go out only for a modify that is sent; otherwise the list is just kept in
            ' marrBuySellEntries.
            If mblnIsModifyOrderSent Then
                SendBuySellOrders()
            End If
        Else
            Infrastructure.Logger.WriteLog("")
        End If
    End Sub

    ''' <summary>
    ''' Saves the buy and sell orders of the strategy
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SendBuySellOrders()
        ' Saves each entry in list order, stops at the first failure, then handles a resend
        ' prompt, the retain-client id, the confirmation panel, messages and focus, mostly by
        ' reading the sell entry at index 1.
        Dim blnSaved As Boolean
        Dim strMessage As String = String.Empty
        Dim intErrorCode As Integer
        Dim blnMessageShown As Boolean
        Dim intIndex As Integer

        ' Equity entries call SaveOrder with six arguments and derivatives with seven; strMessage
        ' and intErrorCode are shared by all calls and read after the loop.
        For intIndex = 0 To marrBuySellEntries.Count - 1
            If marrBuySellEntries(intIndex).GetType() Is GetType(OrderEntry.CashOrderEntry) Then
                blnSaved = CType(marrBuySellEntries(intIndex), OrderEntry.CashOrderEntry).SaveOrder(CType(Me.Parent, Form), strMessage, intErrorCode, False, False, False)
                mintOrderEntryState = CType(marrBuySellEntries(intIndex), OrderEntry.CashOrderEntry).OrderEntryState
            Else
                blnSaved = CType(marrBuySellEntries(intIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(CType(Me.Parent, Form), strMessage, intErrorCode, False, False, True, False)
                mintOrderEntryState = CType(marrBuySellEntries(intIndex), OrderEntry.DerivativesOrderEntry).OrderEntryState
            End If
            If Not blnSaved Then
                Exit For
            End If
        Next
        ' Uses the state of the last entry reached, so if the buy entry fails the sell state is
        ' never checked.
        If mintOrderEntryState = 3 Then
            mblnIsOrderConfirmed = True
        End If

        ' Error code 9 with a quantity entered and a non-empty message asks the user whether to
        ' resend.
        If intErrorCode = 9 AndAlso txt_totalQty.Text.Length > 0 Then
            If Not strMessage Is Nothing AndAlso strMessage.Length > 0 AndAlso Not UCase(strMessage).IndexOf("") < 0 Then
                If MyMessage.Show(strMessage & "", ORDERENTRY_CAPTION, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Information) = CustomDialogResults.Yes Then
                    Dim intResendIndex As Integer
                    ' On Yes, every entry is saved again, equity entries with the fourth argument
                    ' now True and derivative arguments unchanged; blnSaved ends up as the last
                    ' entry's result.
                    For intResendIndex = 0 To marrBuySellEntries.Count - 1
                        If marrBuySellEntries(intResendIndex).GetType() Is GetType(OrderEntry.CashOrderEntry) Then
                            blnSaved = CType(marrBuySellEntries(intResendIndex), OrderEntry.CashOrderEntry).SaveOrder(CType(Me.Parent, Form), strMessage, intErrorCode, True, False, False)
                        Else
                            blnSaved = CType(marrBuySellEntries(intResendIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(CType(Me.Parent, Form), strMessage, intErrorCode, False, False, True, False)
                        End If
                    Next
                    ' Both answers mark the message as shown, so it is not displayed a second time
                    ' further down.
                    blnMessageShown = True
                Else
                    blnMessageShown = True
                End If
            End If
        End If

        ' With RETAIN_CLIENT on and a new order, the checkbox keeps the first remembered
        ' back-office id until it is unchecked, which clears the remembered value.
        If RETAIN_CLIENT Then
            ' Index 1 is safe here because this method runs only when the list holds both entries.
            If marrBuySellEntries(1).Mode = MODES.Add Then
                If chk_retain_client_quote_order.Checked Then
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" Then
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = CType(marrBuySellEntries(1), OrderEntry.OrderInfo).BackOfficeId
                    End If
                Else
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                End If
            End If
        End If

        ' A saved order awaiting confirmation locks the controls unless it is an edit, shows the
        ' confirmation panel and gives it focus.
        If blnSaved AndAlso marrBuySellEntries(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso marrBuySellEntries(1).IsConfirmed = False Then
            If marrBuySellEntries(1).Mode <> MODES.Edit Then
                EnableDisableControls(False)
            End If
            ' The panel text uses gConfirmKey when a custom non-empty key is set; otherwise it
            ' uses the default text if gIsDefaultConfirmKey is set.
            If gIsCustomConfirmKey AndAlso gConfirmKey <> "" Then
                pnl_quantity_order_details.Text = "" & gConfirmKey & ""
            ElseIf gIsDefaultConfirmKey Then
                pnl_quantity_order_details.Text = ""
            End If
            pnl_quantity_order_details.Visible = True
            pnl_quantity_order_details.Focus()
        ElseIf Not blnSaved AndAlso marrBuySellEntries(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
            If marrBuySellEntries(1).Mode <> MODES.Edit Then
                EnableDisableControls(True)
            End If
            pnl_quantity_order_details.Visible = False
        End If

        ' Warning icon for error code 0, information icon for any other code.
        If Not blnMessageShown AndAlso Not strMessage Is Nothing AndAlso strMessage.Length > 0 Then
            If intErrorCode = 0 Then
                MyMessage.Show(strMessage, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Warning)
            Else
                MyMessage.Show(strMessage, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
            End If
        End If

        ' Once the order is entered the form hides; for new orders focus goes to the active
        ' registered form, else the active MDI child, else the main window.
        If marrBuySellEntries(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
            Me.Hide()
            If marrBuySellEntries(1).Mode <> MODES.Edit Then
                If gdctOpenForms IsNot Nothing Then
                    ' Exit Sub stops the fallbacks below once a visible registered form with a
                    ' real handle has focus.
                    Dim frmActive As Form = CType(gdctOpenForms(gstrActiveFormKey), cmpForm)
                    If frmActive IsNot Nothing AndAlso frmActive.Visible AndAlso frmActive.Handle <> IntPtr.Zero Then
                        SetFocus(frmActive.Handle)
                        Exit Sub
                    End If
                End If
                If gMainForm.ActiveMdiChild IsNot Nothing AndAlso gMainForm.ActiveMdiChild.Visible AndAlso gMainForm.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    SetFocus(gMainForm.ActiveMdiChild.Handle)
                Else
                    SetFocus(gMainForm.Handle)
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Return the currently selected script object.
    ''' </summary>
    ''' <returns>Returns the buy and sell order info of the script which is selected from the script combo.</returns>
    ''' <remarks></remarks>
    Public Overloads Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String) As ArrayList
        ' Returns either an empty list or exactly two order infos for the same script, buy first
        ' and sell second; callers rely on that order and count.
        Dim objScript As Utilities.IScript
        Dim objOrderEntry1, objOrderEntry2 As OrderEntry.OrderInfo
        Dim alToReturn As ArrayList = New ArrayList
        ' With gUseDBSeriesScript set, the lookup uses gDictionaryScripts; otherwise it uses
        ' gDictionaryScriptsAsTradingSymbol with the same arguments.
        If gUseDBSeriesScript OrElse gUseDBSeriesScript Then
            objScript = gDictionaryScripts.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        Else
            objScript = gDictionaryScriptsAsTradingSymbol.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)

        End If

        If objScript IsNot Nothing Then

            ' Equity builds CashOrderInfo with Delivery False and the script as SecurityInfo; any
            ' other market builds DerivativesOrderInfo with the script as ContractInfo, and each
            ' copies its fields from that object.
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                objOrderEntry1 = New OrderEntry.CashOrderInfo
                objOrderEntry2 = New OrderEntry.CashOrderInfo
                CType(objOrderEntry1, OrderEntry.CashOrderInfo).Delivery = False
                CType(objOrderEntry2, OrderEntry.CashOrderInfo).Delivery = False
                CType(objOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo = CType(objScript, SecurityBase)
                CType(objOrderEntry2, OrderEntry.CashOrderInfo).SecurityInfo = CType(objScript, SecurityBase)
                CType(objOrderEntry1, OrderEntry.CashOrderInfo).BuySellIndicator = Constants.General.BUY_VALUE
                CType(objOrderEntry2, OrderEntry.CashOrderInfo).BuySellIndicator = Constants.General.SELL_VALUE
                CType(objOrderEntry1, OrderEntry.CashOrderInfo).Symbol = CType(objOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo.Symbol
                CType(objOrderEntry2, OrderEntry.CashOrderInfo).Symbol = CType(objOrderEntry2, OrderEntry.CashOrderInfo).SecurityInfo.Symbol
                CType(objOrderEntry1, OrderEntry.CashOrderInfo).Series = CType(objOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo.Series
                CType(objOrderEntry2, OrderEntry.CashOrderInfo).Series = CType(objOrderEntry2, OrderEntry.CashOrderInfo).SecurityInfo.Series
                CType(objOrderEntry1, OrderEntry.CashOrderInfo).Token = CType(objOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo.Id
                CType(objOrderEntry2, OrderEntry.CashOrderInfo).Token = CType(objOrderEntry2, OrderEntry.CashOrderInfo).SecurityInfo.Id
            Else
                objOrderEntry1 = New OrderEntry.DerivativesOrderInfo
                objOrderEntry2 = New OrderEntry.DerivativesOrderInfo
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo = CType(objScript, ContractBase)
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo = CType(objScript, ContractBase)
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).BuySellIndicator = Constants.General.BUY_VALUE
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).BuySellIndicator = Constants.General.SELL_VALUE
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).Symbol = CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).Symbol = CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).InstrumentName = CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).InstrumentName = CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ExpiryDate = CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.ExpiryDate
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ExpiryDate = CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo.ExpiryDate
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).StrikePrice = CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.StrikePrice
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).StrikePrice = CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo.StrikePrice
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).OptionType = CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).OptionType = CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType
                CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).Token = CType(objOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.Id
                CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).Token = CType(objOrderEntry2, OrderEntry.DerivativesOrderInfo).ContractInfo.Id
            End If
            ' Login id and back-office id both come from pstrBackOfficeId.
            objOrderEntry1.LoginId = pstrBackOfficeId
            objOrderEntry2.LoginId = pstrBackOfficeId

            objOrderEntry1.BackOfficeId = pstrBackOfficeId
            objOrderEntry2.BackOfficeId = pstrBackOfficeId

            objOrderEntry1.Exchange = pintExchangeId
            objOrderEntry2.Exchange = pintExchangeId
            objOrderEntry1.Market = pintMarketId
            objOrderEntry2.Market = pintMarketId
            ' Token is set again from the script itself, which is the same object assigned as
            ' SecurityInfo or ContractInfo above.
            objOrderEntry1.Token = objScript.Id
            objOrderEntry2.Token = objScript.Id
            alToReturn.Add(objOrderEntry1)
            alToReturn.Add(objOrderEntry2)
        Else
            ' An unknown script is reported here, and the empty list that follows makes
            ' CreateBuySellEntries leave marrBuySellEntries empty.
            MyMessage.Show(Constants.General.INVALID_SCRIPT_MESSAGE, ORDERENTRY_CAPTION, Me.Text, CustomDialogIcons.Information)
        End If
        Return alToReturn
    End Function

End Class
