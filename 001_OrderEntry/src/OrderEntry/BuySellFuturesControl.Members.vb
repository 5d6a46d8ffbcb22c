' Gives BuySellFuturesControl the members its order code reads by name, most of them read-only
' properties that point those names at the designer's controls, so several names reach one control
' (cbExchanges, cboExchange, cmbExchange and ddcExchange all end at cmbCDLocation). The
' constructor builds the designer layout and then attaches the order type, exchange and market
' handlers to those controls. SetOrderPrefrences fills the row from m_objOrderEntry,
' OrderType_SelectedIndexChanged opens or locks the price and trigger boxes as the user works, and
' ValidateFuturesOptionsOrder with GrpContract_Leave copies the screen back into m_objOrderEntry.
' Both order buttons call SaveOrder. Quotes and exchange tables come from shared instances
' (MarketQuotes.Instance and UtilityEMS.GetInstance), so every control reading them sees the same
' data.
Namespace OrderEntry

''' <summary>
''' Members that the files of BuySellFuturesControl use and no file declares.
''' </summary>
Partial Class BuySellFuturesControl

    ''' <summary>Lays the row out as its designer says and points the order code's names at its controls.</summary>
    Public Sub New()
        InitializeComponent()
        ' JoinDesignerControls has to run after InitializeComponent: the properties it goes
        ' through (cmbOrderType, cbExchanges, cmbMarket) return the designer's fields, which are
        ' Nothing until InitializeComponent creates them, and AddHandler on Nothing throws a
        ' NullReferenceException.
        JoinDesignerControls()
    End Sub

    ''' <summary>
    ''' The designer makes the row's controls under other names than the order code reads them by:
    ''' each name is pointed at its control by the role its Name tells, and the order button sends
    ''' the order.
    ''' </summary>
    Private Sub JoinDesignerControls()
        ' These handlers are attached by AddHandler rather than a Handles clause because
        ' cmbOrderType, cbExchanges and cmbMarket are read-only properties, and Handles only
        ' accepts WithEvents fields. Each property is read once here, so the handler stays on the
        ' control it returned at this moment.
        AddHandler cmbOrderType.SelectedIndexChanged, AddressOf OrderType_SelectedIndexChanged
        AddHandler cbExchanges.SelectedIndexChanged, AddressOf Exchange_SelectedIndexChanged
        ' Exchange and market changes share one handler because the contract selector needs both
        ' ids together; a change to either reloads the selector with the pair as it now stands.
        AddHandler cmbMarket.SelectedIndexChanged, AddressOf Exchange_SelectedIndexChanged
    End Sub

    ''' <summary>The order button sends the order (a new one, or the change of one).</summary>
    Private Sub SubmitOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmpBtnSubmitOrder.Click, cmpBtnModify.Click
        ' One handler serves both buttons; EnableDisablePanel shows the submit button for a new
        ' order and the modify button for a change, hiding the other, so the click reaches
        ' SaveOrder from whichever mode the panel is in.
        SaveOrder()
    End Sub

    ''' <summary>The contract selector lists the contracts of the exchange and market chosen.</summary>
    Private Sub Exchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The names in the two combos are turned into ids through objEMS; Val reads the leading
        ' number of what comes back and CInt turns it into an Integer, so an id of 12 reaches the
        ' selector as 12, while a result that does not start with a number reaches it as 0.
        ContractControl.SetExchangeMarket(CInt(Val(objEMS.GetExchangeId(cbExchanges.Text))), CInt(Val(objEMS.GetMarketId(cmbMarket.Text))))
    End Sub

    ''' <summary>
    ''' The order type decides the boxes open to the user: a market order has no price, a stop loss
    ''' order (SL, SLM) takes a trigger price and a stop loss market order no price.
    ''' </summary>
    Private Sub OrderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim lstrType As String = cmbOrderType.Text
        ' The two flags come from the order type text alone: LIMIT gives price open and trigger
        ' shut, MKT both shut, SL both open, SLM price shut and trigger open; any other text,
        ' empty included, falls to price open and trigger shut.
        Dim lblnPrice As Boolean = lstrType <> Constants.General.ORDER_TYPE_MKT AndAlso lstrType <> Constants.General.ORDER_TYPE_SLM
        Dim lblnTrigger As Boolean = lstrType = Constants.General.ORDER_TYPE_SL OrElse lstrType = Constants.General.ORDER_TYPE_SLM
        ' A box that the type shuts is emptied first, so no price from an earlier type stays
        ' behind in a disabled box; ValidateFuturesOptionsOrder also reads a disabled box as
        ' empty.
        If Not lblnPrice Then txtPrice.Text = EMPTY_STRING
        If Not lblnTrigger Then txtTriggerPrice.Text = EMPTY_STRING
        ' Each box is also tied to the quantity box: while txtVolume is disabled, both price boxes
        ' stay disabled whatever the type, which is why EnableDisablePanel sets txtVolume.Enabled
        ' before calling this handler.
        txtPrice.Enabled = lblnPrice AndAlso txtVolume.Enabled
        txtTriggerPrice.Enabled = lblnTrigger AndAlso txtVolume.Enabled
    End Sub

    ''' <summary>
    ''' Nested constant holder; the constant's value is its own name as text.
    ''' </summary>
    Friend NotInheritable Class ApplicationStartup
        Public Const Current As String = "Current"
    End Class

    Friend Sub AssignLabelformodify_OrCopy(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub AssignValue(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Delegate Sub ControlHandlerDelegate(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub HandleControlEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub AttachControlHandlers(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>The designer's back-office id box, under the name the default back-office setting fills it by.</summary>
    Friend ReadOnly Property BackOfficeId As LoginBackOfficeIdControl.BackOffice
        Get
            ' Returns the BackOffice field, declared WithEvents without New, so this property
            ' gives Nothing until that field is assigned; cmbSubUser and txtSearchBackOfficeId
            ' return the same field.
            Return BackOffice
        End Get
    End Property

    Friend BackOfficeIdControl As Object

    ''' <summary>
    ''' Like most text constants declared directly in the class, its value is its own name, so code
    ''' that looks text up by this constant looks up the name itself.
    ''' </summary>
    Friend Const BFO_STOPLOSS_MSG As String = "BFO_STOPLOSS_MSG"

    Friend Sub BindCombobox(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend blnGlobalScriptDetailsLoaded As Boolean

    Friend blnUseGlobalScriptDetails As Boolean

    Friend BOLTAuthenticate As Object

    ''' <summary>
    ''' Fields declared WithEvents with New, like this one, are created with every instance: VB runs
    ''' field initialisers in the constructor after the base class constructor and before
    ''' InitializeComponent, so they exist before the designer's controls do.
    ''' </summary>
    Friend WithEvents BrokersComboBox As New GUI.cmpCombobox

    Friend WithEvents btnBrokerage As New GUI.cmpButton

    Friend WithEvents btnBuySell As New GUI.cmpButton

    ''' <summary>
    ''' Shared fields belong to the nested class, not to a control instance, so every
    ''' BuySellFuturesControl reads and writes the same ExchangeLookup and MWSnapshot.
    ''' </summary>
    Friend NotInheritable Class BuySellFutures
        Public Shared ExchangeLookup As Object
        Public Const IsIVRSLogin As String = "IsIVRSLogin"
        Public Const IsSymbolFromWatchList As String = "IsSymbolFromWatchList"
        Public Const LeaveQtyBlank As String = ""
        Public Shared MWSnapshot As Object
        Public Const NO_BACK_OFFICE_ID_REQUIRED As String = "NO_BACK_OFFICE_ID_REQUIRED"
    End Class

    Friend Sub CancelOrder()
    End Sub

    ''' <summary>The exchange of the order.</summary>
    Friend ReadOnly Property cbExchanges As GUI.cmpCombobox
        Get
            ' cbExchanges is the root of the exchange names: cboExchange, cmbExchange and
            ' ddcExchange return cbExchanges, which returns the designer's cmbCDLocation, so all
            ' four are one combo.
            Return cmbCDLocation
        End Get
    End Property

    Friend ReadOnly Property cboExchange As GUI.cmpCombobox
        Get
            ' Goes through cbExchanges rather than straight to cmbCDLocation, so pointing
            ' cbExchanges at another control moves this name with it.
            Return cbExchanges
        End Get
    End Property

    Friend WithEvents cboExDestination As New GUI.cmpCombobox

    Friend WithEvents cboExpiry As New GUI.cmpCombobox

    Friend ReadOnly Property cboOrderType As GUI.cmpCombobox
        Get
            ' cboOrderType and CmbbxOrderType reach cmbCDOrderType through cmbOrderType, and
            ' cmbPriceType returns cmbCDOrderType directly; all four read the one combo that
            ' OrderType_SelectedIndexChanged watches.
            Return cmbOrderType
        End Get
    End Property

    Friend ReadOnly Property cboProductType As GUI.cmpCombobox
        Get
            ' cboProductType returns cmbProductType, a combo this class creates with New, not a
            ' designer control.
            Return cmbProductType
        End Get
    End Property

    Friend WithEvents chkbxAtMarket As New GUI.cmpCheckbox

    Friend WithEvents chkGoodTillCancel As New GUI.cmpCheckbox

    Friend Function ClearControls() As Object
        Return Nothing
    End Function

    Friend Sub ClearInputFields()
    End Sub

    Friend Const CLIENT_TYPE As String = "CLIENT_TYPE"

    ''' <summary>
    ''' Shared members, so one value holds for all instances of the control.
    ''' </summary>
    Friend NotInheritable Class ClientMaster
        Public Const IVRS_LOGIN As String = "IVRS_LOGIN"
        Public Shared blnDisableControlsOnSnSFutureControl As Object
        Public Shared objINLogin As Object
    End Class

    Friend clsBusinessLogic As Object

    Friend WithEvents cmbBackOfficeId As New GUI.cmpCombobox

    Friend WithEvents CmbbxBrnchCde As New GUI.cmpCombobox

    Friend WithEvents CmbbxClntType As New GUI.cmpCombobox

    Friend WithEvents CmbBxExch As New GUI.cmpTextbox

    Friend WithEvents CmbbxGtc As New GUI.cmpCombobox

    Friend ReadOnly Property CmbbxOrderType As GUI.cmpCombobox
        Get
            Return cmbOrderType
        End Get
    End Property

    Friend WithEvents CmbbxPartCode As New GUI.cmpCombobox

    Friend WithEvents CmbbxPrdtType As New GUI.cmpCombobox

    Friend WithEvents cmbDMABrokers As New GUI.cmpCombobox

    Friend ReadOnly Property cmbExchange As GUI.cmpCombobox
        Get
            Return cbExchanges
        End Get
    End Property

    Friend WithEvents cmbExpiryDate As New GUI.cmpCombobox

    Friend WithEvents cmbExpiryType As New GUI.cmpCombobox

    Friend WithEvents cmbGoodTillCancel As New GUI.cmpCombobox

    Friend WithEvents cmbInstrumentName As New GUI.cmpCombobox

    ''' <summary>
    ''' A second ContractSelector instance of its own; ContractControl, CntrlSelector and ScriptCode
    ''' all return the designer's cmpContractSelector instead, and only that one is read by
    ''' GrpContract_Leave and SetOrderObjectAttributes.
    ''' </summary>
    Friend WithEvents cmbInstrumentType As New ContractSelector.ContractSelector

    Friend WithEvents cmbInternalCPCode As New GUI.cmpCombobox

    Friend WithEvents cmbIsProFuturesOn As New GUI.cmpCombobox

    ''' <summary>The market of the order (derivatives, currency, commodities).</summary>
    Friend ReadOnly Property cmbMarket As GUI.cmpCombobox
        Get
            ' The market is the designer's ExchageMarginGroup combo under this name; the
            ' constructor's AddHandler through this property puts Exchange_SelectedIndexChanged on
            ' it.
            Return ExchageMarginGroup
        End Get
    End Property

    Friend WithEvents cmbMarketSegment As New GUI.cmpCombobox

    ''' <summary>The order type (limit, market, stop loss...).</summary>
    Friend ReadOnly Property cmbOrderType As GUI.cmpCombobox
        Get
            Return cmbCDOrderType
        End Get
    End Property

    Friend WithEvents cmbParameterOrder As New GUI.cmpCombobox

    Friend WithEvents cmbParticipantCode As New GUI.cmpCombobox

    Friend WithEvents cmbPortfolio As New GUI.cmpCombobox

    ''' <summary>The order type, under the name the save reads it by.</summary>
    Friend ReadOnly Property cmbPriceType As GUI.cmpCombobox
        Get
            Return cmbCDOrderType
        End Get
    End Property

    ''' <summary>Pro or client.</summary>
    Friend ReadOnly Property cmbProClientIndicator As GUI.cmpCombobox
        Get
            ' ValidateFuturesOptionsOrder turns this combo's text into a Boolean: True only when
            ' it equals Constants.General.PRO, so any other text, empty included, records False.
            Return cmbCDProClient
        End Get
    End Property

    Friend WithEvents cmbProdType As New GUI.cmpCombobox

    Friend WithEvents cmbProduct As New GUI.cmpCombobox

    Friend WithEvents cmbProductType As New GUI.cmpCombobox

    Friend WithEvents cmbProductTypes As New GUI.cmpCombobox

    Friend WithEvents cmbSearchBackOfficeId As New GUI.cmpCombobox

    Friend WithEvents cmbSqOff As New GUI.cmpCombobox

    ''' <summary>The client's back-office id.</summary>
    Friend ReadOnly Property cmbSubUser As LoginBackOfficeIdControl.BackOffice
        Get
            ' cmbSubUser, BackOfficeId and txtSearchBackOfficeId all return the BackOffice field;
            ' SetOrderPrefrences writes the id through SetTxtBackOfficeId and
            ' ValidateFuturesOptionsOrder reads it back through SubUserBackOfficeId.
            Return BackOffice
        End Get
    End Property

    ''' <summary>The validity of the order.</summary>
    Friend ReadOnly Property cmbValidity As GUI.cmpCombobox
        Get
            ' The validity is the designer's cmbCDTimeCondition; SetOrderPrefrences writes it only
            ' when the order has a retention status, so an empty one leaves the combo's current
            ' text, which ValidateFuturesOptionsOrder then copies into the order.
            Return cmbCDTimeCondition
        End Get
    End Property

    Friend WithEvents cmbValidityDate As New GUI.cmpCombobox

    Friend WithEvents cmdClear As New GUI.cmpTextbox

    Friend WithEvents cmdSend As New GUI.cmpTextbox

    ''' <summary>
    ''' The contract selector of the designer, under the name the entry code reads it by.
    ''' </summary>
    Friend ReadOnly Property CntrlSelector As ContractSelector.ContractSelector
        Get
            ' CntrlSelector, ContractControl and ScriptCode are three names for
            ' cmpContractSelector, so a contract set through one is the contract read through the
            ' others.
            Return cmpContractSelector
        End Get
    End Property

    Friend Sub ComboExpiry_SelectedIndexChanged(ByVal pstrExchange As String, ByVal pstrExpiry As String)
    End Sub

    Friend Sub ComboInstrumentName_SelectedIndexChanged(ByVal pstrExchange As String, ByVal pstrMarket As String)
    End Sub

    Friend Sub ComboSettlements_SelectedIndexChanged(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend NotInheritable Class CommonObjects
        Public Shared EMS As Object
    End Class

    ''' <summary>The texts the row compares with and clears to: the two sides and the empty text.</summary>
    Friend NotInheritable Class CONSPLUS
        Public Const BUY As String = Constants.General.BUY, SELL As String = Constants.General.SELL, NULL As String = Constants.General.BLANK
    End Class

    Friend Const constZeroDecimalDigits As String = "constZeroDecimalDigits"

    ''' <summary>
    ''' The contract selector of the designer, under the name the panel's set-up code reads it by.
    ''' </summary>
    Friend ReadOnly Property ContractControl As ContractSelector.ContractSelector
        Get
            Return cmpContractSelector
        End Get
    End Property

    ''' <summary>
    ''' A field of its own, separate from ContractControl.CurrentContract, which is what
    ''' GrpContract_Leave reads.
    ''' </summary>
    Friend currentContract As Object

    Friend Function CurrentDepthControl() As Object
        Return Nothing
    End Function

    Friend dataSender As Object

    Friend WithEvents DatePickerGtd As New GUI.cmpTextbox

    Friend WithEvents ddcCPCode As New GUI.cmpCombobox

    Friend ReadOnly Property ddcExchange As GUI.cmpCombobox
        Get
            Return cbExchanges
        End Get
    End Property

    Friend NotInheritable Class DefaultFocus
        Public Const AddToWatchList As String = "AddToWatchList"
        Public Const BackOfficeId As String = "BackOfficeId"
        Public Const Price As String = "Price"
        Public Const StopLoss As String = "StopLoss"
        Public Const Volume As String = "Volume"
    End Class

    Friend Const DefaultValueString As String = "DefaultValueString"

    Friend Sub DetachControlHandlers(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const DISPLAY_MEMBER As String = "DISPLAY_MEMBER"

    Friend WithEvents dtpExpiryDate As New DateTimePicker

    ''' <summary>Empties the quantity, price, trigger price and disclosed quantity for the next order.</summary>
    Friend Sub EmptyPriceQtyField()
        ' Goes through the alias chains: txtVolume ends at txtCDTotalQty, txtTriggerPrice at
        ' txtCDOrdQty and txtDisclosedVolume at txtCDQty. Only the texts are cleared; the order
        ' type and the enabled state of each box stay as they were.
        txtVolume.Text = EMPTY_STRING
        txtPrice.Text = EMPTY_STRING
        txtTriggerPrice.Text = EMPTY_STRING
        txtDisclosedVolume.Text = EMPTY_STRING
    End Sub

    Friend EMS As Object

    Friend Const ENABLE_INTRADAY As String = "ENABLE_INTRADAY"

    Friend Sub enableControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' Opens the exchange, market and contract for a new order, or locks them for the change of one;
    ''' the quantity and price stay open. pblnKeepPriceAndQuantity keeps what the user typed in them.
    ''' </summary>
    Friend Sub EnableDisablePanel(ByVal pblnEnable As Boolean, ByVal pblnKeepPriceAndQuantity As Boolean)
        ' With pblnEnable False the modify button replaces the submit button, which is how a
        ' change of an order reaches SaveOrder through the modify click.
        cbExchanges.Enabled = pblnEnable
        cmbMarket.Enabled = pblnEnable
        ContractControl.Enabled = pblnEnable
        ' The quantity box is always opened, and before the order type handler runs, because that
        ' handler opens price and trigger only while txtVolume is enabled; the handler may also
        ' empty a price or trigger box that the current type shuts.
        txtVolume.Enabled = True
        cmpBtnSubmitOrder.Visible = pblnEnable
        cmpBtnModify.Visible = Not pblnEnable
        OrderType_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>Opens or locks the order type.</summary>
    Friend Sub EnableOrderTypeControls(ByVal pblnEnable As Boolean)
        cmbOrderType.Enabled = pblnEnable
    End Sub

    Friend WithEvents Equity_tsDropDown As New GUI.cmpCombobox

    Friend WithEvents Equity_tsExchange As New GUI.cmpTextbox

    Friend WithEvents ExchangeComboBox As New GUI.cmpTextbox

    Friend Sub ExpirySrike_Click(ByVal pstrExchange As String, ByVal pstrExchangeName As String)
    End Sub

    Friend Sub FillRETCombo(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend fn_EMS As Object

    Friend fn_Form As Object

    Friend fn_Order As Object

    Friend fn_Series As Object

    ''' <summary>The main window, whose members are bound when called.</summary>
    Friend ReadOnly Property frmMain As Object
        Get
            ' Typed as Object, so calls through frmMain are late-bound: the member named is looked
            ' up on gfrmMDIMain at run time, and a name it lacks throws then, not at compile.
            Return gfrmMDIMain
        End Get
    End Property

    Friend Function GenerateBasePrice() As Object
        Return Nothing
    End Function

    Friend Function GenerateBasePrice_NA() As Object
        Return Nothing
    End Function

    Friend Function Generateend() As Object
        Return Nothing
    End Function

    Friend Function Generatelotsize() As Object
        Return Nothing
    End Function

    Friend Function GenerateLTP() As Object
        Return Nothing
    End Function

    Friend Function GenerateLTP_NA() As Object
        Return Nothing
    End Function

    Friend Function GeneratenetPercentage() As Object
        Return Nothing
    End Function

    Friend Function GenerateQuatationUnit() As Object
        Return Nothing
    End Function

    Friend Function GenerateQuatationUnitMetric() As Object
        Return Nothing
    End Function

    Friend Function GenerateTradingUnit() As Object
        Return Nothing
    End Function

    Friend Function GetAmtDiscDescription() As Object
        Return Nothing
    End Function

    Friend Function GetBlankString() As Object
        Return Nothing
    End Function

    Friend Function GetCurrentScripInfo() As Object
        Return Nothing
    End Function

    Friend Function GetExchangeControl() As Object
        Return Nothing
    End Function

    Friend Function GetExchangeId(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub GetFUTOPTInfoForOpt(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Function GetNegoCheckControl() As Object
        Return Nothing
    End Function

    Friend Function GetOrderPriceTypeControl() As Object
        Return Nothing
    End Function

    Friend Function GetOrderTypeValue(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function GetOrdTypeAsString(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function GetPriceControl() As Object
        Return Nothing
    End Function

    Friend Function GetPriceRequestControl() As Object
        Return Nothing
    End Function

    Friend Function GetQuantityControlName() As Object
        Return Nothing
    End Function

    Friend Function GetRetentionCombo() As Object
        Return Nothing
    End Function

    Friend Function GetScripCodeControl() As Object
        Return Nothing
    End Function

    Friend Function GetUserLoginDetailProvider() As Object
        Return Nothing
    End Function

    Friend Function GetZeroString() As Object
        Return Nothing
    End Function

    Friend GLOBAL_OrderCPCodes As Object

    Friend NotInheritable Class GlobalConstants
        Public Const DEFAULT_ZERO As String = "0"
        Public Const Day_GoodTillAfter As String = "Day_GoodTillAfter"
        Public Const HYPEN As String = "HYPEN"
        Public Const QUESTION_MARK As String = "QUESTION_MARK"
    End Class

    ''' <summary>
    ''' The contract chosen in the selector becomes the order's: its token, symbol, instrument, expiry,
    ''' strike and option type, and the contract itself (lot, tick).
    ''' </summary>
    Friend Sub GrpContract_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' TryCast gives Nothing when the selector holds no contract or something that is not a
        ' ContractBase; the method then returns and the order keeps whatever contract fields it
        ' had.
        Dim lobjContract As Utilities.ContractBase = TryCast(ContractControl.CurrentContract, Utilities.ContractBase)
        If lobjContract Is Nothing Then Return
        With m_objOrderEntry
            ' ValidateFuturesOptionsOrder clears Token and ContractInfo before calling here, so
            ' for a new order with no contract chosen the order goes with token 0 and no
            ' ContractInfo, while Symbol, expiry and the rest keep their earlier values.
            .Token = lobjContract.Token
            .Symbol = lobjContract.Symbol
            .InstrumentName = lobjContract.InstrumentName
            ' CStr turns the contract's expiry and strike into the text the order entry keeps.
            .ExpiryDate = CStr(lobjContract.ExpiryDate)
            .StrikePrice = CStr(lobjContract.StrikePrice)
            .OptionType = lobjContract.OptionType
            .ContractInfo = lobjContract
        End With
    End Sub

    Friend Const GUI_FRM_COL_SETTING_RESET As String = "GUI_FRM_COL_SETTING_RESET"

    Friend GUIMain As Object

    Friend Sub HandleDerivativesOptionChain(ByVal pobjMode As Object)
    End Sub

    ''' <summary>
    ''' One Hashtable per control instance, created with it, so it is empty rather than Nothing from
    ''' construction.
    ''' </summary>
    Friend HashMap As Hashtable = New Hashtable

    ''' <summary>The user's order settings of an exchange, market and side.</summary>
    Friend ReadOnly Property htOrderPreferences(ByVal pstrKey As String) As String()
        Get
            ' A read-only indexed property: each read passes the key straight to
            ' BuySellControl.OrderSettings and returns its String array; nothing is cached here.
            Return BuySellControl.OrderSettings(pstrKey)
        End Get
    End Property

    Friend Function InitialisePage() As Object
        Return Nothing
    End Function

    Friend Const INVALID_PRICE_MODIFICATION_MSG As String = "INVALID_PRICE_MODIFICATION_MSG"

    Friend Const INVALID_STOPLOSS_MSG As String = "INVALID_STOPLOSS_MSG"

    Friend IS_MODI_ENABLED As Boolean

    Friend kendoGoodTillDate As Object

    Friend Const KEY_MTW As String = "KEY_MTW"

    Friend Const KEY_OPTIONCHAIN As String = "KEY_OPTIONCHAIN"

    Friend Const KEY_QUICKORDER As String = "KEY_QUICKORDER"

    Friend Const KEY_QUOTE_CONTROL As String = "KEY_QUOTE_CONTROL"

    Friend Const Label_QUANTITY_TEXT As String = "Label_QUANTITY_TEXT"

    Friend Const Label_TRADE_VALUE_WITHOUT_BRACK As String = "Label_TRADE_VALUE_WITHOUT_BRACK"

    Friend Sub LaunchonKeyStroke(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents lblDisclosedVolume As New GUI.cmpLabel

    Friend WithEvents lbllotSize As New GUI.cmpTextbox

    Friend WithEvents lblPriceDesc As New GUI.cmpLabel

    Friend WithEvents lbLTP As New GUI.cmpLabel

    Friend WithEvents lbNetChangePercent As New GUI.cmpLabel

    Friend WithEvents lbtxtBackOfficeId As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents lgnBackOfficeId As New LoginBackOfficeIdControl.BackOffice

    Friend LIMIT_ORDER_CONFIRMATION As Boolean

    Friend WithEvents LoginBackOfficeId As New LoginBackOfficeIdControl.BackOffice

    ''' <summary>The exchange tables and the signed-in user, from the control's business logic.</summary>
    Friend ReadOnly Property LoginInfo As Utilities.BusinessLogic
        Get
            ' Returns the control's own m_objBusinessLogic.
            Return m_objBusinessLogic
        End Get
    End Property

    ''' <summary>The latest quotes of the broadcast.</summary>
    Private ReadOnly Property MarketWatchHashTable As MarketQuotes
        Get
            ' MarketWatchHashTable, QuoteUtils and UtilityGetPriceFromRows all return
            ' MarketQuotes.Instance, so the three names read one shared quote store.
            Return MarketQuotes.Instance
        End Get
    End Property

    Friend mdiBoltPlus As Object

    Friend Const MODIFIED_ORDER_TAB As String = "MODIFIED_ORDER_TAB"

    Friend modUtility As Object

    Friend MultiLeg As Boolean

    Friend MY_ORDERBOOK As Boolean

    Friend Const NSE_PRICE As String = "NSE_PRICE"

    Friend objBuySellRowData As Object

    ''' <summary>The exchange and market tables of the user.</summary>
    Friend ReadOnly Property objEMS As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' objEMS, QuoteUtilsNew and EnumConversion all return UtilityEMS.GetInstance, the same
            ' shared exchange and market tables.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>
    ''' VB array bounds give the upper index, so New Object(99) makes 100 slots, indexes 0 through
    ''' 99, all Nothing at first.
    ''' </summary>
    Friend objNameToForm As Object() = New Object(99) {}

    Friend WithEvents objQuickPlaceOrderWindow As New GUI.cmpTextbox

    Friend objScriptDetails As Object

    Friend objUserBusinessLogicInterface As Object

    Friend objUserDetailRowDetails As Object

    Friend NotInheritable Class OrderEntries
        Public Const FromTo As String = "FromTo"
        Public Const QuestionMark As String = "QuestionMark"
        Public Const WantChange As String = "WantChange"
    End Class

    Friend NotInheritable Class OrderEntryConstants
        Public Const BUY_BLUE_COLOR As String = "BUY_BLUE_COLOR"
        Public Const FUNCTION_NAME_FOR_BULKORDER_LOAD_SEARCH As String = "FUNCTION_NAME_FOR_BULKORDER_LOAD_SEARCH"
        Public Const SELL_RED_COLOR As String = "SELL_RED_COLOR"
        Public Const SPREAD As String = "SPREAD"
    End Class

    Friend NotInheritable Class OrderEntryLabels
        Public Const LBL_SPREAD_BUY As String = "LBL_SPREAD_BUY"
        Public Const LBL_SPREAD_SELL As String = "LBL_SPREAD_SELL"
    End Class

    Friend NotInheritable Class OrderEntryMode
        Public Const ORDER_MODIFY As String = "ORDER_MODIFY"
    End Class

    Friend NotInheritable Class OrderEntryModeEnum
        Public Const EnumCancel As String = "EnumCancel"
        Public Const EnumExecute As String = "EnumExecute"
        Public Const EnumInsert As String = "EnumInsert"
    End Class

    ''' <summary>
    ''' Each constant's value is its own name, e.g. OrdType is "OrdType" and DefaultQty is
    ''' "DefaultQty", so keys built from these are the field names as text.
    ''' </summary>
    Friend NotInheritable Class OrderPrefFieldSequence
        Public Const BackOfficeId As String = "BackOfficeId"
        Public Const ClientType As String = "ClientType"
        Public Const DefaultBackOfficeId As String = "DefaultBackOfficeId"
        Public Const DefaultDisclosedQualPer As String = "DefaultDisclosedQualPer"
        Public Const DefaultLotSize As String = "DefaultLotSize"
        Public Const DefaultOrderRetention As String = "DefaultOrderRetention"
        Public Const DefaultProtectionPerc As String = "DefaultProtectionPerc"
        Public Const DefaultQty As String = "DefaultQty"
        Public Const OrdType As String = "OrdType"
        Public Const ProClient As String = "ProClient"
        Public Const ProClientId As String = "ProClientId"
        Public Const ProductType As String = "ProductType"
    End Class

    ''' <summary>The order went: its window shows the message (the order number) on the main window.</summary>
    Friend Sub OrderSentHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' Handlers of ForceFullOrderSent get the message and the buy or sell indicator unchanged;
        ' with no handler attached, RaiseEvent does nothing.
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    Friend NotInheritable Class PinFrameWork
        Public Shared MyTextData As Object
        Public Const SubSelectedUserID As String = "SubSelectedUserID"
        Public Const SubUserBackOfficeId As String = "SubUserBackOfficeId"
        Public Const SubUserDetail As String = "SubUserDetail"
    End Class

    Friend PlusOrderEntryData As Object

    Friend WithEvents pnlTriggerPrice As New GUI.cmpPanel

    Friend NotInheritable Class PreferenceType
        Public Const QtyPlusPercent As String = "QtyPlusPercent"
    End Class

    Friend WithEvents QuantityPlusPercentTextBox As New GUI.cmpTextbox

    Friend WithEvents QuantityTextBox As New GUI.cmpTextbox

    Friend Const QUEST_PLACE_ORDER As String = "QUEST_PLACE_ORDER"

    ''' <summary>The latest quotes of the broadcast.</summary>
    Private ReadOnly Property QuoteUtils As MarketQuotes
        Get
            Return MarketQuotes.Instance
        End Get
    End Property

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property QuoteUtilsNew As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend Sub RadiobuttonCheckedChanged(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub RegisterControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend REMEMBER_LAST_ORDERTYPE As Boolean

    Friend Const REMEMBER_LAST_ORDERTYPE_TEXT As String = "REMEMBER_LAST_ORDERTYPE_TEXT"

    Friend Sub ResetOnSymbolChange()
    End Sub

    Friend Const ROLLOVER_SUFFIX As String = "ROLLOVER_SUFFIX"

    Friend NotInheritable Class ScripInfo
        Public Const Symbol As String = "Symbol"
    End Class

    ''' <summary>
    ''' The chosen contract, read from the designer's contract selector.
    ''' </summary>
    Friend ReadOnly Property ScriptCode As ContractSelector.ContractSelector
        Get
            Return cmpContractSelector
        End Get
    End Property

    Friend Sub SetClientType()
    End Sub

    Friend Sub SetControlState(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Function SetDisclosedQuantityIndex(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub setDisplayDetails()
    End Sub

    Friend Function SetEqtyTextBox() As Object
        Return Nothing
    End Function

    Friend Sub SetExchangeMarket(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub SetFirstTimeFlag(ByVal pblnFirstTime As Boolean)
        ' Only stores the flag in IsFirstTimeFlag.
        IsFirstTimeFlag = pblnFirstTime
    End Sub

    ''' <summary>
    ''' Shows the order in the row: the user's derivative exchanges and markets with the order's chosen,
    ''' the contracts of those in the selector (the order's contract when it has one), the order types,
    ''' quantity, price, trigger price, disclosed quantity, validity and client.
    ''' </summary>
    Friend Sub SetOrderPrefrences()
        ' FillExchangeCombo fills the exchange list first; the loop then adds NCDEX, NMCE, MCX and
        ' DGCX only when missing, so calling this again does not list an exchange twice.
        FillExchangeCombo()
        For Each lstrExchange As String In {Constants.General.EX_NCDEX, Constants.General.EX_NMCE, Constants.General.EX_MCX, Constants.General.EX_DGCX}
            If Not cbExchanges.Items.Contains(lstrExchange) Then cbExchanges.Items.Add(lstrExchange)
        Next
        ' The market list is cleared and refilled on every call, always with the same three
        ' markets in the same order.
        cmbMarket.Items.Clear()
        cmbMarket.Items.AddRange(New Object() {Constants.General.MKT_DERIVATIVE, Constants.General.MKT_CURRENCY, Constants.General.MKT_COMMODITIES})
        With m_objOrderEntry
            cmbMarket.Text = .Market
            ' An empty exchange on the order leaves whatever the combo already shows.
            If .Exchange.Length > 0 Then cbExchanges.Text = .Exchange
            ' The selector is pointed at the order's stored ExchangeID and MarketID, not at ids
            ' read back from the combo texts; the token is set only when positive, so an order
            ' with token 0 leaves the selector's current contract.
            ContractControl.SetExchangeMarket(.ExchangeID, .MarketID)
            If .Token > 0 Then ContractControl.CurrentToken = .Token
            cmbOrderType.Items.Clear()
            cmbOrderType.Items.AddRange(New Object() {Constants.General.ORDER_TYPE_LIMIT, Constants.General.ORDER_TYPE_MKT, Constants.General.ORDER_TYPE_SL, Constants.General.ORDER_TYPE_SLM})
            ' A book type that is not one of the four listed falls back to LIMIT: an order with
            ' BookType SL keeps SL, one with an empty or unknown type shows LIMIT.
            cmbOrderType.Text = If(cmbOrderType.Items.Contains(.BookType), .BookType, Constants.General.ORDER_TYPE_LIMIT)
            ' Quantity and prices are written after the order type, so if setting
            ' cmbOrderType.Text raises the type change handler, its emptying of the boxes happens
            ' before these values land.
            txtVolume.Text = .Volume
            txtPrice.Text = .Price
            txtTriggerPrice.Text = .TriggerPrice
            txtDisclosedVolume.Text = .DisclosedVolume
            ' Validity and back-office id are written only when the order has them; an empty value
            ' leaves the control's current content.
            If .OrderRetentionStatus.Length > 0 Then cmbValidity.Text = .OrderRetentionStatus
            If .BackOfficeId.Length > 0 Then cmbSubUser.SetTxtBackOfficeId = .BackOfficeId
        End With
    End Sub

    Friend Sub SetOrdTypeBasedOnExchSegment(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub SetupCreditCRDR()
    End Sub

    Friend Sub ShowSubUser()
    End Sub

    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so reading its length or comparing it before any
    ''' assignment does not throw.
    ''' </summary>
    Friend strCurrentKey As String = String.Empty

    Friend ReadOnly Property tbDiscQty As GUI.cmpTextbox
        Get
            ' tbDiscQty, txtDisclosedQty, txtDisclosedQuantity and txtDiscQty all return
            ' txtDisclosedVolume, which is the designer's txtCDQty.
            Return txtDisclosedVolume
        End Get
    End Property

    Friend ReadOnly Property tbPrice As GUI.cmpTextbox
        Get
            Return txtPrice
        End Get
    End Property

    Friend WithEvents tbProtection As New GUI.cmpTextbox

    ''' <summary>The trigger price box of a stop loss order.</summary>
    Friend ReadOnly Property tbTrgPrice As GUI.cmpTextbox
        Get
            ' tbTrgPrice is the designer's txtCDOrdQty; txtTriggerPrice, tbTriggerPrice and
            ' txtStoploss all reach that box through it.
            Return txtCDOrdQty
        End Get
    End Property

    Friend ReadOnly Property tbTriggerPrice As GUI.cmpTextbox
        Get
            Return tbTrgPrice
        End Get
    End Property

    Friend WithEvents txtBackOfficeId As New GUI.cmpTextbox

    Friend WithEvents txtBoxDisclosedQuantity As New GUI.cmpTextbox

    Friend WithEvents txtBoxLots As New GUI.cmpTextbox

    Friend WithEvents txtBoxQuantity As New GUI.cmpTextbox

    Friend WithEvents TxtBxDQty As New GUI.cmpTextbox

    Friend WithEvents TxtBxGtd As New GUI.cmpTextbox

    Friend ReadOnly Property TxtBxPrice As GUI.cmpTextbox
        Get
            Return txtPrice
        End Get
    End Property

    Friend ReadOnly Property TxtBxProtection As GUI.cmpTextbox
        Get
            ' Returns tbProtection, a box this class creates with New, not a designer control.
            Return tbProtection
        End Get
    End Property

    Friend ReadOnly Property TxtBxQty As GUI.cmpTextbox
        Get
            ' TxtBxQty, txtQty and txtVolume all return txtQuantity, which is the designer's
            ' txtCDTotalQty.
            Return txtQuantity
        End Get
    End Property

    Friend ReadOnly Property TxtBxRemarks As GUI.cmpTextbox
        Get
            ' The remarks are the designer's txtCDOrderValidity; ValidateFuturesOptionsOrder
            ' copies its text to UserRemarks.
            Return txtRemarks
        End Get
    End Property

    Friend WithEvents TxtbxTrigPrice As New GUI.cmpTextbox

    Friend WithEvents txtCoverOrderPrice As New GUI.cmpTextbox

    Friend ReadOnly Property txtDisclosedQty As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend ReadOnly Property txtDisclosedQuantity As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    ''' <summary>The disclosed quantity box.</summary>
    Friend ReadOnly Property txtDisclosedVolume As GUI.cmpTextbox
        Get
            Return txtCDQty
        End Get
    End Property

    Friend ReadOnly Property txtDiscQty As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend WithEvents txtGoodTillDate As New GUI.cmpTextbox

    Friend WithEvents txtMarketProtection As New GUI.cmpTextbox

    Friend WithEvents txtMinFillVolume As New GUI.cmpTextbox

    Friend Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend WithEvents txtProtectionPercentage As New GUI.cmpTextbox

    Friend ReadOnly Property txtQty As GUI.cmpTextbox
        Get
            Return txtQuantity
        End Get
    End Property

    ''' <summary>The quantity box.</summary>
    Friend ReadOnly Property txtQuantity As GUI.cmpTextbox
        Get
            Return txtCDTotalQty
        End Get
    End Property

    ''' <summary>The remarks of the order.</summary>
    Friend ReadOnly Property txtRemarks As GUI.cmpTextbox
        Get
            Return txtCDOrderValidity
        End Get
    End Property

    ''' <summary>The designer's back-office id box, under the name the order preferences fill and focus it by.</summary>
    Friend ReadOnly Property txtSearchBackOfficeId As LoginBackOfficeIdControl.BackOffice
        Get
            Return BackOffice
        End Get
    End Property

    Friend ReadOnly Property txtStoploss As GUI.cmpTextbox
        Get
            Return tbTrgPrice
        End Get
    End Property

    Friend WithEvents txtSymbol As New GUI.cmpTextbox

    Friend WithEvents txtTotalOrderValue As New GUI.cmpTextbox

    Friend ReadOnly Property txtTriggerPrice As GUI.cmpTextbox
        Get
            Return tbTrgPrice
        End Get
    End Property

    Friend WithEvents txtTriggerPriceFO As New GUI.cmpTextbox

    Friend WithEvents txtTrigPrice As New GUI.cmpTextbox

    Friend WithEvents txtupcase As New GUI.cmpTextbox

    Friend WithEvents txtUserComments As New GUI.cmpTextbox

    Friend ReadOnly Property txtVolume As GUI.cmpTextbox
        Get
            Return txtQuantity
        End Get
    End Property

    Friend UIConstants As Object

    Friend Const USE_IN_PRO_MODE As String = "USE_IN_PRO_MODE"

    Friend Const USER_SUB_ID As String = "USER_SUB_ID"

    ''' <summary>The latest quotes of the broadcast.</summary>
    Private ReadOnly Property UtilityGetPriceFromRows As MarketQuotes
        Get
            Return MarketQuotes.Instance
        End Get
    End Property

    Friend UtilityOrderDetails As Object

    ''' <summary>
    ''' Takes what the user entered into the order before it is checked and sent: the exchange, market and
    ''' contract (not for a change of an order), quantity, price (none for a market order), trigger price,
    ''' disclosed quantity, order type, validity, pro or client and the client's back-office id.
    ''' </summary>
    Friend Sub ValidateFuturesOptionsOrder()
        With m_objOrderEntry
            ' For a change of an order, exchange, market and contract are left as the order
            ' already holds them, matching EnableDisablePanel locking those controls in that mode.
            If .Mode <> OrderMode.Modify Then
                .Exchange = cbExchanges.Text
                .Market = cmbMarket.Text
                ' The token and contract are cleared before GrpContract_Leave refills them, so a
                ' contract from the previous order is not carried into a new one when nothing is
                ' chosen in the selector.
                .Token = 0
                .ContractInfo = Nothing
                GrpContract_Leave(Nothing, Nothing)
            End If
            .Volume = txtVolume.Text
            ' A disabled box records an empty price: MKT and SLM orders, or any order while the
            ' quantity is locked, go with no price; the trigger price likewise stays empty unless
            ' the type is SL or SLM and the quantity box is open.
            .Price = If(txtPrice.Enabled, txtPrice.Text, String.Empty)
            .TriggerPrice = If(txtTriggerPrice.Enabled, txtTriggerPrice.Text, String.Empty)
            .DisclosedVolume = txtDisclosedVolume.Text
            ' An empty order type leaves the order's earlier BookType in place.
            If cmbOrderType.Text.Length > 0 Then .BookType = cmbOrderType.Text
            .OrderRetentionStatus = cmbValidity.Text
            .ProClientIndicator = cmbProClientIndicator.Text = Constants.General.PRO
            ' The back-office id is read through SubUserBackOfficeId of the BackOffice field.
            .BackOfficeId = cmbSubUser.SubUserBackOfficeId
            .UserRemarks = txtRemarks.Text
        End With
    End Sub

    Friend Const VALIDATION_BANNED_QUERY_MSG As String = "VALIDATION_BANNED_QUERY_MSG"

    Friend Const VOLUME As String = "VOLUME"

    Friend Const VSAtMKT_COMMPRICE_FORMAT0 As String = "VSAtMKT_COMMPRICE_FORMAT0"

    Friend Const VSAtMKT_COMMPRICE_FORMAT1 As String = "VSAtMKT_COMMPRICE_FORMAT1"

    Friend Const VSAtMKT_COMMPRICE_FORMAT2 As String = "VSAtMKT_COMMPRICE_FORMAT2"

    Friend Const VSAtMKT_CURPRICE As String = "VSAtMKT_CURPRICE"

    Friend WithEvents 쿼 As New GUI.cmpCombobox

    Friend WithEvents LotSizeTextBox As New GUI.cmpTextbox

    Friend WithEvents RemainingQuantityTextBox As New GUI.cmpTextbox

    Friend WithEvents ClientTypeTextBox As New GUI.cmpTextbox

    Friend WithEvents QuantityFromLotsTextBox As New GUI.cmpTextbox

    Friend WithEvents 큣 As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents QuantityCaptionTextBox As New GUI.cmpTextbox

    Friend WithEvents ProductTypeTextBox As New GUI.cmpTextbox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboExchg As New GUI.cmpCombobox
    Friend WithEvents cboTimeFrc As New GUI.cmpCombobox
    Friend WithEvents cmbScripType As New GUI.cmpCombobox
    Friend WithEvents dtExpireDt As New DateTimePicker
    Friend WithEvents txtTimeFrceDate As New GUI.cmpTextbox
    Friend WithEvents buyPrice As New GUI.cmpTextbox
    Friend WithEvents txtTtlTrdQty As New GUI.cmpTextbox
    Friend WithEvents txtMktPro As New GUI.cmpTextbox
    Friend WithEvents txtDisQty As New GUI.cmpTextbox
    Friend WithEvents txtPin As New GUI.cmpTextbox
    Friend WithEvents txtOrdNum As New GUI.cmpTextbox
    Friend WithEvents txtEOS As New GUI.cmpTextbox
    Friend WithEvents txtPortfName As New GUI.cmpTextbox
    Friend WithEvents mtxtQuantity As New GUI.cmpTextbox
    Friend WithEvents btnAmend As New GUI.cmpButton

    ''' <summary>
    ''' Least time in milliseconds between two accepted submit keys.
    ''' </summary>
    Friend delayValueTime As Long

    ''' <summary>
    ''' Exchange and market ids from their names.
    ''' </summary>
    Private ReadOnly Property EnumConversion As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>
    ''' Brings the order object of the submit path up to the screen: the entry the control works
    ''' on, with the contract chosen in the selector.
    ''' </summary>
    Private Sub SetOrderObjectAttributes()
        ' objDOrdEntry takes the entry from objDerivOrdEntry; when that is Nothing the method
        ' stops before reading the selector.
        objDOrdEntry = objDerivOrdEntry
        If objDOrdEntry Is Nothing Then Exit Sub
        objDOrdEntry.InstrumentName = cmpContractSelector.InstrumentName
        objDOrdEntry.ExpiryDate = cmpContractSelector.ExpiryDate
        ' The strike is taken as the selector's DisplayStrikePrice, its shown form, whereas
        ' GrpContract_Leave writes CStr of the contract's StrikePrice.
        objDOrdEntry.StrikePrice = cmpContractSelector.DisplayStrikePrice
        objDOrdEntry.OptionType = cmpContractSelector.OptionType
    End Sub

    ''' <summary>
    ''' Declared WithEvents with no New, unlike the other controls here, so it is Nothing until
    ''' assigned; BackOfficeId, cmbSubUser and txtSearchBackOfficeId read it.
    ''' </summary>
    Friend WithEvents BackOffice As LoginBackOfficeIdControl.BackOffice

    ''' <summary>The exchange list that the commodity and currency checks read.</summary>
    Friend WithEvents ExchangeListComboBox As New GUI.cmpCombobox

    ''' <summary>
    ''' The form of the good-till base date, which CDate reads back: the day as the masters show
    ''' dates (for example 29-Apr-2019).
    ''' </summary>
    Friend Const DateFormat As String = "dd-MMM-yyyy"

End Class

End Namespace
