''' <summary>
''' Members that the files of frmQuoteOrderEntry use and no file declares.
''' </summary>
Partial Class frmQuoteOrderEntry

    Friend Const ACTIVE_STATUS As String = "ACTIVE_STATUS"

    Friend Const ACTIVE_STATUS_ID As String = "ACTIVE_STATUS_ID"

    Friend WithEvents AppliedPriceComboBox As New GUI.cmpTextbox

    Friend Const BLANK_STRING As String = ""

    Friend WithEvents btn_cancel_quote_order As New GUI.cmpButton

    Friend WithEvents btn_modify_quote_order As New GUI.cmpButton

    Friend WithEvents btn_trade_quote_order As New GUI.cmpButton

    ''' <summary>The send of the quote from the market watch: the same as the order form's.</summary>
    Friend Sub btnMarketWatchSend_Click()
        ' Delegates to the order form's send with no extra steps, so any change to the order
        ' form's send path also changes how the market watch sends its quote.
        btnOrderFormSend_Click()
    End Sub

    ''' <summary>
    ''' The order form's send: the scrip shown is taken, the quote's buy and sell entries are made from
    ''' the quantity, the buy and sell prices and the client typed, and they are sent by the program's
    ''' order path; the server's reply is shown.
    ''' </summary>
    Friend Sub btnOrderFormSend_Click()
        ' The three steps run in this order on every send. The scrip, exchange and market are set
        ' first, then the buy and sell entries are built from the typed values, then the entries
        ' are sent.
        SetExchangeMarket()
        CreateBuySellEntries()
        ' AndAlso stops before Count is read when marrBuySellEntries is Nothing. Nothing is sent
        ' when no entries were built or the list is empty, so an input that builds no entry ends
        ' the send silently here.
        If marrBuySellEntries IsNot Nothing AndAlso marrBuySellEntries.Count > 0 Then SendBuySellOrders()
    End Sub

    ''' <summary>
    ''' The designer makes the window's controls under other names than its code reads them by: the
    ''' exchange and market lists are the two lists of its top strip (their changes set the window's
    ''' exchange and market), the quantity, buy price and client boxes those of its order strip, the
    ''' sell price the price box beside the scrip, the scrip the box that completes it, the contract
    ''' the contract selector; the order button sends the quote. The strategy's own controls, which a
    ''' manual entry hides, stay controls of their own.
    ''' </summary>
    Private Sub JoinDesignerControls()
        ' cboExchange and cboMarket are rebound to the designer's cmbOrderType and cmbValidity.
        ' Every property below that returns cboExchange or cboMarket therefore yields these
        ' designer lists once this has run.
        cboExchange = cmbOrderType
        cboMarket = cmbValidity
        ' AddHandler attaches without checking earlier attachments. Calling JoinDesignerControls
        ' twice would run each handler twice per selection change, so this should run once per
        ' window.
        AddHandler cboExchange.SelectedIndexChanged, AddressOf cmbExchange_SelectionChanged
        AddHandler cboMarket.SelectedIndexChanged, AddressOf cmbMarket_SelectedIndexChanged
        chkProClient = chkProClient_quote_order
        btnSave = New GUI.cmpButton
        ' btnOrderFormSend_Click takes no parameters. Visual Basic's relaxed delegate conversion
        ' still lets it handle Click, dropping the sender and event arguments.
        AddHandler btnBuy.Click, AddressOf btnOrderFormSend_Click
    End Sub

    Friend WithEvents btnSquareOff As New GUI.cmpButton

    Friend WithEvents btnStartStrategy As New GUI.cmpButton

    Friend WithEvents btnStopStrategy As New GUI.cmpButton

    Friend WithEvents btnSuspendStrategy As New GUI.cmpButton

    Friend C_ADD_AMT_VALUE As String = String.Empty

    Friend C_ADD_POS_VALUE As String = String.Empty

    Friend C_COMBO_NORMAL As String = String.Empty

    Friend Const C_COMBO_SELECT As String = "C_COMBO_SELECT"

    Friend Const C_DEFAULT_USER_ID As String = "C_DEFAULT_USER_ID"

    Friend Const C_MSG_ADD_AMT_EMPTY As String = ""

    Friend Const C_MSG_ADD_POS_EMPTY As String = ""

    Friend Const C_MSG_DURATION_EMPTY As String = ""

    Friend Const C_MSG_EXPIRY_MONTH_EMPTY As String = ""

    Friend Const C_MSG_EXPIRY_YEAR_EMPTY As String = ""

    Friend Const C_MSG_INCORRECT_SECURITY As String = "C_MSG_INCORRECT_SECURITY"

    Friend Const C_MSG_LIMIT_PRICE_EMPTY As String = ""

    Friend Const C_MSG_LIMIT_PRICE_ZERO As String = "0"

    Friend Const C_MSG_PRICE_1 As String = "C_MSG_PRICE_1"

    Friend Const C_MSG_PRICE_TICK As String = "C_MSG_PRICE_TICK"

    Friend Const C_MSG_QTY_EMPTY As String = ""

    Friend Const C_MSG_SECURITY_EMPTY As String = ""

    Friend Const C_MSG_STOP_PRICE_EMPTY As String = ""

    Friend Const C_MSG_STOP_PRICE_ZERO As String = "0"

    Friend Const C_MSG_STRATEGY_IN_MEMORY As String = "C_MSG_STRATEGY_IN_MEMORY"

    Friend Const C_MSG_STRATEGY_VALIDATION_FAILED As String = "C_MSG_STRATEGY_VALIDATION_FAILED"

    Friend Const C_MSG_STRIKE_PRICE_EMPTY As String = ""

    Friend Const C_MSG_USER_ID_EMPTY As String = ""

    Friend Const C_SEND_CLICK_COUNT As String = "C_SEND_CLICK_COUNT"

    Friend Const C_STATUS_ACTIVE As String = "C_STATUS_ACTIVE"

    Friend Const C_STATUS_STOPPED As String = "C_STATUS_STOPPED"

    Friend Const C_STATUS_SUSPENDED As String = "C_STATUS_SUSPENDED"

    Friend Const C_STR_ERROR_IN_CURRENTKEY As String = "C_STR_ERROR_IN_CURRENTKEY"

    Friend Const C_STR_EXCEPTION_IS As String = "C_STR_EXCEPTION_IS"

    Friend Const C_TOKEN_SEPERATOR As String = "C_TOKEN_SEPERATOR"

    Friend WithEvents chk_refresh_update_quote_order As New GUI.cmpCheckbox

    Friend WithEvents chk_retain_client_quote_order As New GUI.cmpCheckbox

    Friend WithEvents chkAutoUpdateQuote As New GUI.cmpCheckbox

    Friend WithEvents chkbxOptAccount As New GUI.cmpCheckbox

    Friend WithEvents chkProClient_quote_order As New GUI.cmpCheckbox

    Friend WithEvents chkRetainBackOfficeId As New GUI.cmpCheckbox

    Friend Sub ClearControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>The exchange and market lists.</summary>
    Friend ReadOnly Property cmb_exch_quote_order As GUI.cmpCombobox
        Get
            ' The getter reads cboExchange on each call rather than caching it. It therefore
            ' follows the rebinding made in JoinDesignerControls and returns the same list as
            ' cmbExchange.
            Return cboExchange
        End Get
    End Property

    Friend ReadOnly Property cmb_market_quote_order As GUI.cmpCombobox
        Get
            ' Returns the same list as cmbMarket, read at call time.
            Return cboMarket
        End Get
    End Property

    Friend WithEvents cmb_regularLot_quoteOrder As New GUI.cmpCombobox

    Friend WithEvents cmb_symboleName_EQT_quote_order As New GUI.cmpCombobox

    ''' <summary>The scrip box.</summary>
    Friend ReadOnly Property cmbCshSymbol As GUI.AutoCompleteTextBox
        Get
            ' The scrip box is the designer control txtMinQty. Code that reads cmbCshSymbol is
            ' reading that control.
            Return txtMinQty
        End Get
    End Property

    Friend WithEvents cmbDrvSymbol As New GUI.cmpCombobox

    Friend ReadOnly Property cmbExchange As GUI.cmpCombobox
        Get
            Return cboExchange
        End Get
    End Property

    Friend ReadOnly Property cmbMarket As GUI.cmpCombobox
        Get
            Return cboMarket
        End Get
    End Property

    Friend WithEvents cmbMarketCondition As New GUI.cmpCombobox

    Friend WithEvents CStrategy_Key As New GUI.cmpTextbox

    Friend WithEvents CStrategy_Name As New GUI.cmpTextbox

    Friend CTL_Derivative_Contract_Selection_combo_filter As Object

    ''' <summary>The client box.</summary>
    Friend ReadOnly Property ctlSelectAccount_order As LoginBackOfficeIdControl.BackOffice
        Get
            ' ctlSelectAccount_order and mucSubId both return BackOfficeControl1, so both names
            ' reach one client control.
            Return BackOfficeControl1
        End Get
    End Property

    Friend WithEvents DERIVATIVE_COMBO_SELECTED As New GUI.cmpTextbox

    Friend Sub disableEnableOnlyTrade(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub DoCalculationForqty(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub EnableDisableControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents EQUITY_SYMBOLS_FILTERED As New GUI.cmpTextbox

    Friend WithEvents ExpMonthTextBox As New GUI.cmpTextbox

    ''' <summary>The frequencies of a quote are listed.</summary>
    Friend Sub FormLoad()
        ' The loop runs for frequencies 1, 2 and 3 in that order, so the list gets exactly three
        ' entries, indexed 0 to 2. The list is not cleared first, and a second call to FormLoad
        ' would append three more.
        For lintFrequency As Int16 = 1 To 3
            cmb_regularLot_quoteOrder.Items.Add(GetFrequecyString(lintFrequency))
        Next
    End Sub

    Friend gblnIsLeanMode As Boolean

    Friend gblnIsTradeMode As Boolean

    ''' <summary>The session: its exchanges and scrips, its default exchange, its user and main window.</summary>
    Friend ReadOnly Property gBusinessLogic As Utilities.BusinessLogic
        Get
            ' GetInstance is called on every read, and this property keeps no reference of its
            ' own.
            Return Utilities.BusinessLogic.GetInstance
        End Get
    End Property

    Friend gCommonMsg As Object

    Friend gConfirmKey As Object

    ''' <summary>The program's open windows of its own kind, by their name.</summary>
    Friend ReadOnly Property gdctOpenForms As Hashtable
        Get
            ' A new Hashtable is built on each read. Adding to or removing from it has no effect
            ' on the open windows, and a caller holding it will not see windows opened or closed
            ' later.
            Dim lobjForms As New Hashtable
            For Each lobjForm As Form In Application.OpenForms
                ' TypeOf also matches subclasses of cmpForm. Entries are keyed by Name, so two
                ' open windows sharing a Name leave one entry: the one later in
                ' Application.OpenForms replaces the earlier.
                If TypeOf lobjForm Is GUI.cmpForm Then lobjForms(lobjForm.Name) = lobjForm
            Next
            Return lobjForms
        End Get
    End Property

    Friend gdctStratagy As New ArrayList

    Friend gDefaultInstitution As Object

    Friend ReadOnly Property gDictionaryScripts As Utilities.UtilitiesHelper.UtilityScript
        Get
            ' gDictionaryScripts, gDictionaryScriptsAsTradingSymbol, gObjScriptKeyMap and
            ' objOfflineScript all return gobjUtilityScript. A change made through any one of
            ' these names is seen through all the others.
            Return gobjUtilityScript
        End Get
    End Property

    Friend ReadOnly Property gDictionaryScriptsAsTradingSymbol As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property

    Friend gDigitsAfterDecimalPoint As Object

    Friend gDL1Connected As Object

    Friend gDL2Connected As Object

    Friend ReadOnly Property gExchange As String
        Get
            ' gExchange is read-only here and reflects gstrDefaultExchange at the moment of the
            ' read.
            Return gstrDefaultExchange
        End Get
    End Property

    Friend gFullScreen As Object

    Friend gHotkeyMarketWatch As String = String.Empty

    Friend gHotkeyOrderForm As String = String.Empty

    Friend gIsBloombergUser As Boolean

    Friend gIsCustomConfirmKey As Boolean

    Friend gIsDefaultConfirmKey As Boolean

    Friend NotInheritable Class GlobalModule
        ''' <summary>
        ''' Shared fields belong to the nested class, not to any window. One value is seen by every
        ''' frmQuoteOrderEntry.
        ''' </summary>
        Public Shared g_strNSEEquitiesIncludingETFs As Object
        Public Shared g_strZALVITROEquitiesIncludingETFs As Object
    End Class

    Friend ReadOnly Property gLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            ' gLoginDetails and gObjUserInfo return the same gobjUtilityLoginDetails object.
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend ReadOnly Property gMainForm As frmMDI
        Get
            ' gMainForm and mainMDI both return gfrmMDIMain.
            Return gfrmMDIMain
        End Get
    End Property

    Friend gObjLeanScriptMap As Object

    Friend ReadOnly Property gObjScriptKeyMap As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property

    Friend ReadOnly Property gObjUserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend gOrderDetailForm As Object

    Friend gOrderFormRht As New ArrayList

    Friend gstrActiveFormKey As String = String.Empty

    ''' <summary>The running quote strategies, by key.</summary>
    Friend Shared gStrategyColl As New Hashtable

    Friend GUIMain As Object

    Friend gUseDBSeriesScript As Object

    Friend gUserConfig As Object

    Friend Function IsStrategyChanged() As Boolean
        Return Nothing
    End Function

    Friend Const KEY_DELIMETER As String = "KEY_DELIMETER"

    Friend Const KEY_ORDERS_BOOK As String = "KEY_ORDERS_BOOK"

    Friend Const KEY_TRADES_BOOK As String = "KEY_TRADES_BOOK"

    Friend WithEvents lbl_status_quote_order As New GUI.cmpLabel

    Friend WithEvents lblCreatedTime As New GUI.cmpLabel

    Friend WithEvents lblProfit As New GUI.cmpLabel

    Friend WithEvents lblUserIDValue As New GUI.cmpLabel

    Friend Const LIMIT As String = "LIMIT"

    Friend mainChild As Object

    Friend ReadOnly Property mainMDI As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property

    Friend mstrSeparator As String = String.Empty

    Friend ReadOnly Property mucSubId As LoginBackOfficeIdControl.BackOffice
        Get
            Return BackOfficeControl1
        End Get
    End Property

    Friend WithEvents nudProfitDisplay As New GUI.cmpTextbox

    ''' <summary>The scrip master read while the order links are down: the local masters.</summary>
    Friend ReadOnly Property objOfflineScript As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property

    ''' <summary>An entry of the quote sent: the main window is told, as of an order the window sends.</summary>
    Friend Sub OnOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' RaiseEvent does nothing when no handler is attached. Otherwise the handlers run on the
        ' calling thread, in the order they were attached, before this sub returns.
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    Friend Const ORDERENTRY_CAPTION As String = "ORDERENTRY_CAPTION"

    Friend WithEvents pnl_quantity_order_details As New GUI.cmpPanel

    Friend WithEvents pnlBottomButtons As New GUI.cmpPanel

    Friend WithEvents pnlCashStrip As New GUI.cmpPanel

    Friend WithEvents pnlDerivStrip As New GUI.cmpPanel

    Friend WithEvents pnlStrategyDetail As New GUI.cmpPanel

    ''' <summary>The strategy's panels, which the designer does not lay out: they take no room in the window.</summary>
    Friend WithEvents pnlStrategyStrip As New GUI.cmpPanel With {.Height = 0}

    ''' <summary>
    ''' The With initializer sets Height to 0 right after construction. The panel starts with no
    ''' height until code elsewhere gives it one.
    ''' </summary>
    Friend WithEvents pnlTotalTradedVolume As New GUI.cmpPanel With {.Height = 0}

    Friend WithEvents pnlVolumeYetToBeTraded As New GUI.cmpPanel With {.Height = 0}

    ''' <summary>
    ''' Visual Basic sizes arrays by upper bound, so this holds 100 slots, indexes 0 to 99, each
    ''' starting as Nothing.
    ''' </summary>
    Friend SaveStrategy As Object() = New Object(99) {}

    Friend Sub SaveStrategyDetailsValues(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>The entry's order fields from the window, at the price given.</summary>
    Friend Sub SetOrderEntryPrice(ByVal pobjOrder As OrderEntry.CashOrderEntry, ByVal pstrPrice As String)
        ' The overload is picked by the declared type of the entry passed. A cash entry comes
        ' here, a derivatives entry goes to the overload below, and both hand the same price
        ' string to SetCommonValues.
        SetCommonValues(pobjOrder, pstrPrice)
    End Sub

    Friend Sub SetOrderEntryPrice(ByVal pobjOrder As OrderEntry.DerivativesOrderEntry, ByVal pstrPrice As String)
        SetCommonValues(pobjOrder, pstrPrice)
    End Sub

    Friend Sub ShowOnlyBookForStrategy(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub ShowOnlyBookLiveBuy(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub ShowOnlyBookLiveRound(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub ShowOnlyBookRound(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const SPOT_STATUS As String = "SPOT_STATUS"

    Friend Const SPOT_STATUS_ID As String = "SPOT_STATUS_ID"

    Friend Const SQUARED_OFF_STATUS As String = "SQUARED_OFF_STATUS"

    Friend Const SQUARED_OFF_STATUS_ID As String = "SQUARED_OFF_STATUS_ID"

    Friend Const STARTEGY_BID As String = "STARTEGY_BID"

    Friend Const STR_ZERO As String = "0"

    Friend WithEvents StrategyComboBox As New GUI.cmpTextbox

    ''' <summary>The buy price, the sell price and the quantity of the quote.</summary>
    Friend ReadOnly Property txt_buy_price_lmt As GUI.cmpTextbox
        Get
            ' txt_buy_price_lmt and txtCshPrice both return txtPrice, so the buy price and the
            ' cash price are one box.
            Return txtPrice
        End Get
    End Property

    Friend WithEvents txt_max_valid_qty As New GUI.cmpTextbox

    Friend WithEvents txt_no_of_rounds As New GUI.cmpTextbox

    Friend WithEvents txt_price_diff As New GUI.cmpTextbox

    Friend ReadOnly Property txt_sell_price_lmt As GUI.cmpTextbox
        Get
            ' The sell price is the designer's txtTriggerPrice. Writing txt_sell_price_lmt writes
            ' that box.
            Return txtTriggerPrice
        End Get
    End Property

    Friend WithEvents txt_series_EQT_quote_order As New GUI.cmpTextbox

    Friend ReadOnly Property txt_totalQty As GUI.cmpTextbox
        Get
            ' txt_totalQty and txtCshQty both return txtQty, so the quote's quantity and the cash
            ' quantity are one box.
            Return txtQty
        End Get
    End Property

    Friend WithEvents txt_trader_name_quoteOrder As New GUI.cmpTextbox

    Friend WithEvents txt_user_id_quote_order As New GUI.cmpTextbox

    Friend WithEvents txtAddAmount As New GUI.cmpTextbox

    Friend WithEvents txtAddPosition As New GUI.cmpTextbox

    Friend WithEvents txtBook As New GUI.cmpTextbox

    Friend WithEvents txtBuyExecutedQty As New GUI.cmpTextbox

    Friend WithEvents txtBuyExecutedRounds As New GUI.cmpTextbox

    Friend WithEvents txtBuyPendingQty As New GUI.cmpTextbox

    Friend WithEvents txtBuyPendingRounds As New GUI.cmpTextbox

    Friend ReadOnly Property txtCshPrice As GUI.cmpTextbox
        Get
            Return txtPrice
        End Get
    End Property

    Friend ReadOnly Property txtCshQty As GUI.cmpTextbox
        Get
            Return txtQty
        End Get
    End Property

    Friend WithEvents txtCshSeries As New GUI.cmpTextbox

    Friend WithEvents txtLimCount As New GUI.cmpTextbox

    Friend WithEvents txtLimitPrice As New GUI.cmpTextbox

    Friend Sub txtLimitPrice_TextChanged()
    End Sub

    Friend WithEvents txtLmtDuration As New GUI.cmpTextbox

    Friend WithEvents txtPriceDifference As New GUI.cmpTextbox

    Friend WithEvents txtSellExecutedQty As New GUI.cmpTextbox

    Friend WithEvents txtSellExecutedRounds As New GUI.cmpTextbox

    Friend WithEvents txtSellPendingQty As New GUI.cmpTextbox

    Friend WithEvents txtSellPendingRounds As New GUI.cmpTextbox

    Friend WithEvents txtstatus As New GUI.cmpTextbox

    Friend WithEvents txtStopPrice As New GUI.cmpTextbox

    Friend WithEvents txtStrategy As New GUI.cmpTextbox

    ''' <summary>The contract selector.</summary>
    Friend ReadOnly Property ucDrvContractSelector As ContractSelector.ContractSelector
        Get
            ' ucDrvContractSelector is the designer's ContractSelector1, read on each access.
            Return ContractSelector1
        End Get
    End Property

    Friend WithEvents UnderlyingTextBox As New GUI.cmpTextbox

    ''' <summary>The exchange and market tables.</summary>
    Private ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' GetInstance is called on every read. Nothing is stored in this window, so the
            ' exchange and market tables come from that call each time.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

End Class
