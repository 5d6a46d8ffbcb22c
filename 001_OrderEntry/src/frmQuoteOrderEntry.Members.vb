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

    Friend Sub btnMarketWatchSend_Click()
    End Sub

    Friend Sub btnOrderFormSend_Click()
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

    Friend WithEvents cmb_exch_quote_order As New GUI.cmpCombobox

    Friend WithEvents cmb_market_quote_order As New GUI.cmpCombobox

    Friend WithEvents cmb_regularLot_quoteOrder As New GUI.cmpCombobox

    Friend WithEvents cmb_symboleName_EQT_quote_order As New GUI.cmpCombobox

    Friend WithEvents cmbCshSymbol As New GUI.AutoCompleteTextBox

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

    Friend WithEvents ctlSelectAccount_order As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents DERIVATIVE_COMBO_SELECTED As New GUI.cmpTextbox

    Friend Sub disableEnableOnlyTrade(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub DoCalculationForqty(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub EnableDisableControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents EQUITY_SYMBOLS_FILTERED As New GUI.cmpTextbox

    Friend WithEvents ExpMonthTextBox As New GUI.cmpTextbox

    Friend Sub FormLoad()
    End Sub

    Friend gblnIsLeanMode As Boolean

    Friend gblnIsTradeMode As Boolean

    Friend gBusinessLogic As Object

    Friend gCommonMsg As Object

    Friend gConfirmKey As Object

    Friend gdctOpenForms As Object() = New Object(99) {}

    Friend gdctStratagy As New ArrayList

    Friend gDefaultInstitution As Object

    Friend gDictionaryScripts As Object

    Friend gDictionaryScriptsAsTradingSymbol As Object

    Friend gDigitsAfterDecimalPoint As Object

    Friend gDL1Connected As Object

    Friend gDL2Connected As Object

    Friend gExchange As Object

    Friend gFullScreen As Object

    Friend gHotkeyMarketWatch As String = String.Empty

    Friend gHotkeyOrderForm As String = String.Empty

    Friend gIsBloombergUser As Boolean

    Friend gIsCustomConfirmKey As Boolean

    Friend gIsDefaultConfirmKey As Boolean

    Friend NotInheritable Class GlobalModule
        Public Shared g_strNSEEquitiesIncludingETFs As Object
        Public Shared g_strZALVITROEquitiesIncludingETFs As Object
    End Class

    Friend gLoginDetails As Object

    Friend gMainForm As Object

    Friend gObjLeanScriptMap As Object

    Friend gObjScriptKeyMap As Object

    Friend gObjUserInfo As Object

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

    Friend Shared LIMIT As String = String.Empty

    Friend mainChild As Object

    Friend mainMDI As Object

    Friend mstrSeparator As String = String.Empty

    Friend WithEvents mucSubId As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents nudProfitDisplay As New GUI.cmpTextbox

    ''' <summary>The scrip master read while the order links are down: the local masters.</summary>
    Friend ReadOnly Property objOfflineScript As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property

    Friend Sub OnOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    End Sub

    Friend Const ORDERENTRY_CAPTION As String = "ORDERENTRY_CAPTION"

    Friend WithEvents pnl_quantity_order_details As New GUI.cmpPanel

    Friend WithEvents pnlBottomButtons As New GUI.cmpPanel

    Friend WithEvents pnlCashStrip As New GUI.cmpPanel

    Friend WithEvents pnlDerivStrip As New GUI.cmpPanel

    Friend WithEvents pnlStrategyDetail As New GUI.cmpPanel

    Friend WithEvents pnlStrategyStrip As New GUI.cmpPanel

    Friend WithEvents pnlTotalTradedVolume As New GUI.cmpPanel

    Friend WithEvents pnlVolumeYetToBeTraded As New GUI.cmpPanel

    Friend SaveStrategy As Object() = New Object(99) {}

    Friend Sub SaveStrategyDetailsValues(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetOrderEntryPrice(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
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

    Friend Shared STARTEGY_BID As String = String.Empty

    Friend Const STR_ZERO As String = "0"

    Friend WithEvents StrategyComboBox As New GUI.cmpTextbox

    Friend WithEvents txt_buy_price_lmt As New GUI.cmpTextbox

    Friend WithEvents txt_max_valid_qty As New GUI.cmpTextbox

    Friend WithEvents txt_no_of_rounds As New GUI.cmpTextbox

    Friend WithEvents txt_price_diff As New GUI.cmpTextbox

    Friend WithEvents txt_sell_price_lmt As New GUI.cmpTextbox

    Friend WithEvents txt_series_EQT_quote_order As New GUI.cmpTextbox

    Friend WithEvents txt_totalQty As New GUI.cmpTextbox

    Friend WithEvents txt_trader_name_quoteOrder As New GUI.cmpTextbox

    Friend WithEvents txt_user_id_quote_order As New GUI.cmpTextbox

    Friend WithEvents txtAddAmount As New GUI.cmpTextbox

    Friend WithEvents txtAddPosition As New GUI.cmpTextbox

    Friend WithEvents txtBook As New GUI.cmpTextbox

    Friend WithEvents txtBuyExecutedQty As New GUI.cmpTextbox

    Friend WithEvents txtBuyExecutedRounds As New GUI.cmpTextbox

    Friend WithEvents txtBuyPendingQty As New GUI.cmpTextbox

    Friend WithEvents txtBuyPendingRounds As New GUI.cmpTextbox

    Friend WithEvents txtCshPrice As New GUI.cmpTextbox

    Friend WithEvents txtCshQty As New GUI.cmpTextbox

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

    Friend WithEvents ucDrvContractSelector As New ContractSelector.ContractSelector

    Friend WithEvents UnderlyingTextBox As New GUI.cmpTextbox

    ''' <summary>The exchange and market tables.</summary>
    Private ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

End Class
