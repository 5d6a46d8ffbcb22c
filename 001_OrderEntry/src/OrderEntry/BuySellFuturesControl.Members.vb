Namespace OrderEntry

''' <summary>
''' Members that the files of BuySellFuturesControl use and no file declares.
''' </summary>
Partial Class BuySellFuturesControl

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
            Return BackOffice
        End Get
    End Property

    Friend BackOfficeIdControl As Object

    Friend Const BFO_STOPLOSS_MSG As String = "BFO_STOPLOSS_MSG"

    Friend Sub BindCombobox(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend blnGlobalScriptDetailsLoaded As Boolean

    Friend blnUseGlobalScriptDetails As Boolean

    Friend BOLTAuthenticate As Object

    Friend WithEvents BrokersComboBox As New GUI.cmpCombobox

    Friend WithEvents btnBrokerage As New GUI.cmpButton

    Friend WithEvents btnBuySell As New GUI.cmpButton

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

    Friend WithEvents cbExchanges As New GUI.cmpCombobox

    Friend ReadOnly Property cboExchange As GUI.cmpCombobox
        Get
            Return cbExchanges
        End Get
    End Property

    Friend WithEvents cboExDestination As New GUI.cmpCombobox

    Friend WithEvents cboExpiry As New GUI.cmpCombobox

    Friend ReadOnly Property cboOrderType As GUI.cmpCombobox
        Get
            Return cmbOrderType
        End Get
    End Property

    Friend ReadOnly Property cboProductType As GUI.cmpCombobox
        Get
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

    Friend WithEvents cmbInstrumentType As New ContractSelector.ContractSelector

    Friend WithEvents cmbInternalCPCode As New GUI.cmpCombobox

    Friend WithEvents cmbIsProFuturesOn As New GUI.cmpCombobox

    Friend WithEvents cmbMarket As New GUI.cmpCombobox

    Friend WithEvents cmbMarketSegment As New GUI.cmpCombobox

    Friend WithEvents cmbOrderType As New GUI.cmpCombobox

    Friend WithEvents cmbParameterOrder As New GUI.cmpCombobox

    Friend WithEvents cmbParticipantCode As New GUI.cmpCombobox

    Friend WithEvents cmbPortfolio As New GUI.cmpCombobox

    Friend WithEvents cmbPriceType As New GUI.cmpCombobox

    Friend WithEvents cmbProClientIndicator As New GUI.cmpCombobox

    Friend WithEvents cmbProdType As New GUI.cmpCombobox

    Friend WithEvents cmbProduct As New GUI.cmpCombobox

    Friend WithEvents cmbProductType As New GUI.cmpCombobox

    Friend WithEvents cmbProductTypes As New GUI.cmpCombobox

    Friend WithEvents cmbSearchBackOfficeId As New GUI.cmpCombobox

    Friend WithEvents cmbSqOff As New GUI.cmpCombobox

    Friend WithEvents cmbSubUser As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents cmbValidity As New GUI.cmpCombobox

    Friend WithEvents cmbValidityDate As New GUI.cmpCombobox

    Friend WithEvents cmdClear As New GUI.cmpTextbox

    Friend WithEvents cmdSend As New GUI.cmpTextbox

    ''' <summary>
    ''' The contract selector of the designer, under the name the entry code reads it by.
    ''' </summary>
    Friend ReadOnly Property CntrlSelector As ContractSelector.ContractSelector
        Get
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

    Friend CONSPLUS As Object

    Friend Const constZeroDecimalDigits As String = "constZeroDecimalDigits"

    ''' <summary>
    ''' The contract selector of the designer, under the name the panel's set-up code reads it by.
    ''' </summary>
    Friend ReadOnly Property ContractControl As ContractSelector.ContractSelector
        Get
            Return cmpContractSelector
        End Get
    End Property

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

    Friend Sub EmptyPriceQtyField()
    End Sub

    Friend EMS As Object

    Friend Const ENABLE_INTRADAY As String = "ENABLE_INTRADAY"

    Friend Sub enableControls(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub EnableDisablePanel(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub EnableOrderTypeControls(Optional ByVal p1 As Object = Nothing)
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

    Friend Sub GrpContract_Leave(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const GUI_FRM_COL_SETTING_RESET As String = "GUI_FRM_COL_SETTING_RESET"

    Friend GUIMain As Object

    Friend Sub HandleDerivativesOptionChain(ByVal pobjMode As Object)
    End Sub

    Friend HashMap As Hashtable = New Hashtable

    Friend htOrderPreferences As Object() = New Object(99) {}

    Friend Function InitialisePage() As Object
        Return Nothing
    End Function

    Friend Const INVALID_PRICE_MODIFICATION_MSG As String = "INVALID_PRICE_MODIFICATION_MSG"

    Friend Const INVALID_STOPLOSS_MSG As String = "INVALID_STOPLOSS_MSG"

    Friend Const IS_MODI_ENABLED As String = "IS_MODI_ENABLED"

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

    Friend Const LIMIT_ORDER_CONFIRMATION As String = "LIMIT_ORDER_CONFIRMATION"

    Friend WithEvents LoginBackOfficeId As New LoginBackOfficeIdControl.BackOffice

    ''' <summary>The exchange tables and the signed-in user, from the control's business logic.</summary>
    Friend ReadOnly Property LoginInfo As Utilities.BusinessLogic
        Get
            Return m_objBusinessLogic
        End Get
    End Property

    ''' <summary>The latest quotes of the broadcast.</summary>
    Private ReadOnly Property MarketWatchHashTable As MarketQuotes
        Get
            Return MarketQuotes.Instance
        End Get
    End Property

    Friend mdiBoltPlus As Object

    Friend Const MODIFIED_ORDER_TAB As String = "MODIFIED_ORDER_TAB"

    Friend modUtility As Object

    Friend Const MultiLeg As String = "MultiLeg"

    Friend Const MY_ORDERBOOK As String = "MY_ORDERBOOK"

    Friend Const NSE_PRICE As String = "NSE_PRICE"

    Friend objBuySellRowData As Object

    Friend objEMS As Object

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

    Friend Sub OrderSentHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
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

    Friend Const REMEMBER_LAST_ORDERTYPE As String = "REMEMBER_LAST_ORDERTYPE"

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

    Friend Sub SetFirstTimeFlag(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetOrderPrefrences()
    End Sub

    Friend Sub SetOrdTypeBasedOnExchSegment(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub SetupCreditCRDR()
    End Sub

    Friend Sub ShowSubUser()
    End Sub

    Friend strCurrentKey As String = String.Empty

    Friend ReadOnly Property tbDiscQty As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend ReadOnly Property tbPrice As GUI.cmpTextbox
        Get
            Return txtPrice
        End Get
    End Property

    Friend WithEvents tbProtection As New GUI.cmpTextbox

    Friend WithEvents tbTrgPrice As New GUI.cmpTextbox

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
            Return tbProtection
        End Get
    End Property

    Friend ReadOnly Property TxtBxQty As GUI.cmpTextbox
        Get
            Return txtQuantity
        End Get
    End Property

    Friend ReadOnly Property TxtBxRemarks As GUI.cmpTextbox
        Get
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

    Friend WithEvents txtDisclosedVolume As New GUI.cmpTextbox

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

    Friend WithEvents txtQuantity As New GUI.cmpTextbox

    Friend WithEvents txtRemarks As New GUI.cmpTextbox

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

    Friend Sub ValidateFuturesOptionsOrder()
    End Sub

    Friend Const VALIDATION_BANNED_QUERY_MSG As String = "VALIDATION_BANNED_QUERY_MSG"

    Friend Const VOLUME As String = "VOLUME"

    Friend Const VSAtMKT_COMMPRICE_FORMAT0 As String = "VSAtMKT_COMMPRICE_FORMAT0"

    Friend Const VSAtMKT_COMMPRICE_FORMAT1 As String = "VSAtMKT_COMMPRICE_FORMAT1"

    Friend Const VSAtMKT_COMMPRICE_FORMAT2 As String = "VSAtMKT_COMMPRICE_FORMAT2"

    Friend Const VSAtMKT_CURPRICE As String = "VSAtMKT_CURPRICE"

    Friend WithEvents 쿼 As New GUI.cmpCombobox

    Friend WithEvents 퀏 As New GUI.cmpTextbox

    Friend WithEvents 퀐 As New GUI.cmpTextbox

    Friend WithEvents 퀲 As New GUI.cmpTextbox

    Friend WithEvents 퀵 As New GUI.cmpTextbox

    Friend WithEvents 큣 As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents 큱 As New GUI.cmpTextbox

    Friend WithEvents 큲 As New GUI.cmpTextbox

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
        objDOrdEntry = objDerivOrdEntry
        If objDOrdEntry Is Nothing Then Exit Sub
        objDOrdEntry.InstrumentName = cmpContractSelector.InstrumentName
        objDOrdEntry.ExpiryDate = cmpContractSelector.ExpiryDate
        objDOrdEntry.StrikePrice = cmpContractSelector.DisplayStrikePrice
        objDOrdEntry.OptionType = cmpContractSelector.OptionType
    End Sub

    Friend WithEvents BackOffice As LoginBackOfficeIdControl.BackOffice

    ''' <summary>The exchange list that the commodity and currency checks read.</summary>
    Friend WithEvents 큕 As New GUI.cmpCombobox

    ''' <summary>
    ''' The form of the good-till base date, which CDate reads back: the day as the masters show
    ''' dates (for example 29-Apr-2019).
    ''' </summary>
    Friend Const DateFormat As String = "dd-MMM-yyyy"

End Class

End Namespace
