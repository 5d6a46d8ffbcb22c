''' <summary>
''' Members that the files of frmListNetPosition_TradeWise use and no file declares: the form's list and search
''' control under the other names its partial files use, and the fields, constants and helpers
''' that stand nowhere else (texts as placeholders made from each name).
''' </summary>
Partial Public Class frmListNetPosition_TradeWise

    ''' <summary>
    ''' Builds the window, joins its handlers to the window's, its buttons' and its list's events
    ''' and puts the totals' panels on its status strip.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The handlers are attached after InitializeComponent, so they attach to controls that
        ' exist by then. Each pair of an event and a handler is added once per window, so each
        ' handler runs once for each time its event is raised.
        AddHandler Me.Load, AddressOf frmListNetPosition_TradeWise_Load
        AddHandler Me.Closing, AddressOf frmListNetPosition_TradeWise_Closing
        AddHandler Me.Closed, AddressOf frmListNetPosition_TradeWise_Closed
        AddHandler Me.Activated, AddressOf frmListNetPosition_TradeWise_Activated
        AddHandler Me.Deactivate, AddressOf frmListNetPosition_Deactivate
        AddHandler Me.KeyDown, AddressOf frmListNetPosition_TradeWise_KeyDown
        ' The Refresh button lists the positions again, and the Close button goes to
        ' CloseList_Click. Both buttons are read here, so any code that replaces them later leaves
        ' the new instances without these handlers.
        AddHandler btnRefresh.Click, AddressOf btnRefresh_Click
        AddHandler btnClose.Click, AddressOf CloseList_Click
        ' OnItemsChanged runs each time the list raises ItemsChanged, which covers every change
        ' made to the list's contents through that event.
        AddHandler lstNetPosition.ItemsChanged, AddressOf OnItemsChanged
        ' AddStatusBarItems fills the strip first. A ToolStrip lays out its items in the order of
        ' its Items collection, so the net MTM label added next comes after every panel added
        ' here.
        AddStatusBarItems()
        sbarStatusStrip.Items.Add(tslblNetMTMPL)
    End Sub

    ''' <summary>
    ''' Sets the selection to the given account, exchange, market, segment and contract, then
    ''' lists the positions.
    ''' </summary>
    Private Sub OnClickMenuItemPF(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrExtra As String)
        ' Only arguments that are neither Nothing nor empty overwrite the search control's
        ' selection. For example, a call with exchange "1" and an empty symbol changes the
        ' exchange and keeps the symbol the control already shows.
        With uc_SearchControl
            ' The account, exchange, market and segment are set in this order before the symbol
            ' and the buy/sell side.
            If Not String.IsNullOrEmpty(pstrBackOfficeId) Then .SelectedAccount = pstrBackOfficeId
            If Not String.IsNullOrEmpty(pstrExchangeId) Then .SelectedExchangeId = pstrExchangeId
            If Not String.IsNullOrEmpty(pstrMarketId) Then .SelectedMarketId = pstrMarketId
            If Not String.IsNullOrEmpty(pstrSegmentId) Then .SelectedSegmentId = pstrSegmentId
            If Not String.IsNullOrEmpty(pstrSymbol) Then .SelectedSymbol = pstrSymbol
            If Not String.IsNullOrEmpty(pstrBuySellIndicator) Then .SelectedBuySell = pstrBuySellIndicator
        End With
        ' The parameterless overload then lists the positions with the selection as it now stands.
        ' It runs even when no argument was applied.
        OnClickMenuItemPF()
    End Sub

    ''' <summary>
    ''' Recalculates a row's profit or loss at the price of a broadcast; the quantity counted in
    ''' lots multiplies it.
    ''' </summary>
    Private Sub UpdateMTM(ByVal pstrPrice As String, ByVal pintRowIndex As Integer, ByVal pstrInstrumentType As String, ByVal pintMarketType As Integer, ByVal pstrTokenKey As String, ByVal pdblLots As Double, ByVal pblnIsNew As Boolean)
        ' The market type goes on as text. For example, 2 becomes "2". The lots and the new-row
        ' flag pass through unchanged, so the row's result scales with pdblLots.
        ApplyTickToRow(pstrPrice, pintRowIndex, "1", CStr(pintMarketType), pstrTokenKey, pdblLots, pblnIsNew)
    End Sub

    Private Delegate Sub bg(ByVal pRecordResult As String, ByVal selectedTab As String)
    Private Delegate Sub DelegateExecuteBSOMW()
    Private Delegate Sub UpdateMTMPLegOnControlDelegate(ByVal ldblNetMTMPL As Double)

    ''' <summary>
    ''' Field initialisers run before the constructor body, so this combo box exists before
    ''' InitializeComponent runs and is never Nothing.
    ''' </summary>
    Friend WithEvents cmbPortfolio As New GUI.cmpCombobox
    ''' <summary>
    ''' The three view names are the texts of their own names. Code that compares a view name with
    ''' one of these compares against that text.
    ''' </summary>
    Friend Const VIEW_VVNETPOSITON As String = "VIEW_VVNETPOSITON"
    Friend Const VIEW_VVCLIENTWISENETPOSITION As String = "VIEW_VVCLIENTWISENETPOSITION"
    Friend Const VIEW_VVSCRIPTWISENETPOSITION As String = "VIEW_VVSCRIPTWISENETPOSITION"
    ''' <summary>
    ''' This combo box is created when the window is built, so it is never Nothing.
    ''' </summary>
    Friend WithEvents cmbSearchByType As New GUI.cmpCombobox

    ''' <summary>
    ''' The string table a.fn as this window's files read it (fn.X), ahead of the ZALRORO
    ''' namespace's table of the same name that their import of ZALRORO also reaches.
    ''' </summary>
    Private NotInheritable Class fn
        Inherits a.fn
    End Class

    ''' <summary>Lists the positions of the key user^exchange^token.</summary>
    Private Sub ProcessListNetPositionsData(ByVal pstrKey As String)
        ' The two extra carets guarantee at least three parts. "U1^2" becomes "U1^2^^", which
        ' gives {"U1","2","",""}, so the token is "" rather than an index error. Nothing & "^^" is
        ' "^^" in VB, which gives three empty parts. Any parts after the third are ignored.
        Dim strParts() As String = (pstrKey & "^^").Split("^"c)
        ' The user, exchange and token are passed on, followed by Nothing and an empty text for
        ' the last two arguments.
        ProcessListNetPositionsData(strParts(0), strParts(1), strParts(2), Nothing, "")
    End Sub

    Friend Const APPLICATION_PATH As String = "APPLICATION_PATH"

    Friend NotInheritable Class All_GUI_Operations
        Public Shared Function ShowSysMenu(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Private Function AppendAllOptionInCombos(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class ApplicationFactory
        Public Shared Instance As Object
    End Class

    Private Function AssignControlValues(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const BEP As String = "BEP"

    ''' <summary>
    ''' A Boolean field starts as False until some code sets it.
    ''' </summary>
    Friend BOLTMode As Boolean

    Friend Const BP_INSTR_DELIMITER1 As String = "BP_INSTR_DELIMITER1"

    Friend Const BP_INSTR_DELIMITER1_NC As String = "BP_INSTR_DELIMITER1_NC"

    Friend Const BUY As String = "BUY"

    Friend Const CARIBUS As String = "CARIBUS"

    Friend Const CASH_MARGIN_DIFF_FILE As String = "CASH_MARGIN_DIFF_FILE"

    Friend Const CASH_MARGIN_ONE_FILE As String = "CASH_MARGIN_ONE_FILE"

    ''' <summary>The number a text holds; 0 for a text that holds none.</summary>
    Private Function CDouble(ByVal pobjValue As Object) As Double
        ' IsNumeric reads the text by the current culture. For example, "12.5" gives 12.5. "abc",
        ' "", Nothing and DBNull all fail the test and give 0. A text "0" and a text with no
        ' number therefore give the same result.
        If IsNumeric(pobjValue) Then Return CDbl(pobjValue)
        Return 0
    End Function

    Friend NotInheritable Class COMMON_CONSTANTS
        Public Shared ExchCurrencyDecimalPositions As Object
        Public Shared ThousandSeparator As Object
        Public Shared TruncateDecimalAppSetting As Object
    End Class

    Friend Const COMM_OPTION_SEGMENT As String = "COMM_OPTION_SEGMENT"

    Private Sub CalcIncomingTick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub


    Private Function CheckFilterChanging(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function CheckFinalData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function CkeckOn(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function Clear(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' This field holds a text, not a constant, so code can change it at run time.
    ''' </summary>
    Friend ComboText As String = "ComboText"

    Friend NotInheritable Class ConfigurationConstants
        Public Const ENABLE_FUTURES_CONTRACT_NETPOS As String = "ENABLE_FUTURES_CONTRACT_NETPOS"
    End Class

    Private Function CreateSingleRequest(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class CurrentUserInfo
        Public Shared UserId As Object
    End Class

    ''' <summary>
    ''' DEFAULT_ZERO is the text "0", not the number 0.
    ''' </summary>
    Friend Const DEFAULT_ZERO As String = "0"

    Friend Const ENTITLEMENT_MARKET_LEVEL As String = "ENTITLEMENT_MARKET_LEVEL"

    ''' <summary>Enables or disables the window's controls while a request is under way.</summary>
    Private Sub EnableControls(ByVal pblnEnable As Boolean)
        ' The loop reaches only the form's direct children. A child inside a disabled container is
        ' shown disabled with its container.
        For Each objControl As Control In Me.Controls
            ' Passing True enables every direct child, including one that was disabled before the
            ' request began. The earlier state is not kept.
            objControl.Enabled = pblnEnable
        Next
    End Sub

    Private Function ExtractFinalLastTradeDamageData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ExtractFinalListData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const FIELD_ASIYMBOL As String = "FIELD_ASIYMBOL"

    Friend Const FIELD_BOOKTYPE As String = "FIELD_BOOKTYPE"

    Friend Const FIELD_BUYCARRYFWDQTY As String = "FIELD_BUYCARRYFWDQTY"

    Friend Const FIELD_PRODUCTID As String = "FIELD_PRODUCTID"

    Friend Const FIELD_PRODUCTIDFUT As String = "FIELD_PRODUCTIDFUT"

    Friend Const FIELD_SELLCARRYFWDQTY As String = "FIELD_SELLCARRYFWDQTY"

    Friend Const FIELD_SYMBOL As String = "FIELD_SYMBOL"

    Friend Const FIELD_XWSCRIP As String = "FIELD_XWSCRIP"

    Friend Const FORMNAME_THREADNAME As String = "FORMNAME_THREADNAME"

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property FastUltraWebListView As InheritedList.InheritedVirtualListfast
        Get
            ' This property and each of the other list accessors return the same lstNetPosition
            ' instance. Anything done through one name is seen through all the others.
            Return lstNetPosition
        End Get
    End Property

    Private Function FillList(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>Hands the screen layout the net positions database.</summary>
    Private Sub GetDatabaseConnectionEventHandler(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' The connection is written to the caller's variable through ByRef. The screen id is not
        ' read, so every screen gets the same positions connection.
        pobjDatabaseConn = mstrNetPositiondbconn
    End Sub

    Private Function GetExchangeId(ByVal pstrExchange As String) As String
        ' The exchange lookups are passed to gobjUtilityEMS unchanged. Its result, including the
        ' result for an unknown name, is returned as is.
        Return gobjUtilityEMS.GetExchangeId(pstrExchange)
    End Function

    Private Function GetExchangeString(ByVal pstrExchangeId As String) As String
        Return gobjUtilityEMS.GetExchangeString(pstrExchangeId)
    End Function

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetListControl() As InheritedList.InheritedVirtualListfast
        ' This returns the same object as GetListView, GetNetPositionList and each list property.
        Return lstNetPosition
    End Function

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetListView() As InheritedList.InheritedVirtualListfast
        Return lstNetPosition
    End Function

    Private Function GetMarketIDBasedOnSegmentNInstrumentName(ByVal pstrSegmentId As String, ByVal pstrInstrumentName As String) As Integer
        ' The segment id and instrument name are passed through in this order. The market id comes
        ' back as an Integer, not as text.
        Return gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(pstrSegmentId, pstrInstrumentName)
    End Function

    Private Function GetMarketString(ByVal pstrMarketId As String) As String
        Return gobjUtilityEMS.GetMarketString(pstrMarketId)
    End Function

    Private Function GetMemoryData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function GetSegmentId(ByVal pstrSegment As String) As String
        Return gobjUtilityEMS.GetSegmentId(pstrSegment)
    End Function

    Friend Const IFO_MI_ID As String = "IFO_MI_ID"

    Friend Const IFO_XN_ID As String = "IFO_XN_ID"

    Friend Const IO_SR_BUY_BS_ID As String = "IO_SR_BUY_BS_ID"

    Private Function IO_SR_SELL_BS_Name(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend IntraDayAll As String = "IntraDayAll"

    Private Function IsFromMemoryStock(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const KEY_SEPARATOR As String = "KEY_SEPARATOR"

    Friend Const LABELS_CLIENT_NAME As String = "LABELS_CLIENT_NAME"

    Friend Const LABEL_AVERAGE_BOUGHT_PRICE As String = "LABEL_AVERAGE_BOUGHT_PRICE"

    Friend Const LABEL_AVERAGE_COST As String = "LABEL_AVERAGE_COST"

    Friend Const LABEL_AVG_COST_PRICE As String = "LABEL_AVG_COST_PRICE"

    Friend Const LABEL_BALANCE_AMT As String = "LABEL_BALANCE_AMT"

    Friend Const LABEL_BALANCE_QTY As String = "LABEL_BALANCE_QTY"

    Friend Const LABEL_BUYSELL As String = "LABEL_BUYSELL"

    Friend LABEL_Bull As Object

    Friend Const LABEL_CLOSINGRATE As String = "LABEL_CLOSINGRATE"

    Friend Const LABEL_EXCHANGE As String = "LABEL_EXCHANGE"

    Friend Const LABEL_LOT As String = "LABEL_LOT"

    Friend Const LABEL_MARKET As String = "LABEL_MARKET"

    Friend Const LABEL_MTM_NTMCM_AMT As String = "LABEL_MTM_NTMCM_AMT"

    Friend Const LABEL_MTM_NTMCM_AVERAGE_COST_PRICE As String = "LABEL_MTM_NTMCM_AVERAGE_COST_PRICE"

    Friend Const LABEL_MTM_NTMCM_NETAMT As String = "LABEL_MTM_NTMCM_NETAMT"

    Friend Const LABEL_MTM_NTMCM_NETQTY As String = "LABEL_MTM_NTMCM_NETQTY"

    Friend Const LABEL_MTM_NTMCM_QTY As String = "LABEL_MTM_NTMCM_QTY"

    Friend Const LABEL_MTM_NTMCM_SCRIPCODE As String = "LABEL_MTM_NTMCM_SCRIPCODE"

    Friend Const LABEL_NARRATION As String = "LABEL_NARRATION"

    Friend Const LABEL_NETPRICE As String = "LABEL_NETPRICE"

    Friend Const LABEL_NT_AMT As String = "LABEL_NT_AMT"

    Friend Const LABEL_NT_QTY As String = "LABEL_NT_QTY"

    Friend Const LABEL_ORDER_TYPE As String = "LABEL_ORDER_TYPE"

    Friend Const LABEL_PRODUCT_TYPE As String = "LABEL_PRODUCT_TYPE"

    Friend Const LABEL_SELL_NT_AMT As String = "LABEL_SELL_NT_AMT"

    Friend Const LABEL_SELL_NT_QTY As String = "LABEL_SELL_NT_QTY"

    Friend Const LABEL_TMPROFIT As String = "LABEL_TMPROFIT"

    Friend Const LABEL_TRADE_PRICE As String = "LABEL_TRADE_PRICE"

    Friend LastRecordMessageIndicator As String = "LastRecordMessageIndicator"

    Private Function LoadMessage(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend LoginId As String = "LoginId"

    ''' <summary>
    ''' A Const may only take a constant expression, so Constants.General.MKT_CURRENCY_VALUE is
    ''' itself a compile-time constant.
    ''' </summary>
    Friend Const MKT_CURRENCY_VALUE As String = Constants.General.MKT_CURRENCY_VALUE

    Friend Const MTM As String = "MTM"

    Friend Const MTM_TOKEN_DELIMITER As String = "MTM_TOKEN_DELIMITER"

    Friend NetPosTempName As String = "NetPosTempName"

    Friend NetPositionScriptFilter As String = "NetPositionScriptFilter"

    Friend NotAuthorizedMessage As String = "NotAuthorizedMessage"

    ''' <summary>The search control's text for a field that does not apply.</summary>
    Friend NotAvailable As String = "NA"

    Friend Const OPTION_TYPE_BLANK As String = "OPTION_TYPE_BLANK"

    Friend Const OPTION_TYPE_CA As String = "OPTION_TYPE_CA"

    ''' <summary>A partial download has ended: the positions are listed again.</summary>
    Private Sub OnRefreshNetPositionBookAfterPartialDownload()
        ' A partial download, a column move and a column resize all make this same
        ' ListNetPositions call, with False, True, True, three empty texts, Nothing and an empty
        ' text. Changing the arguments in one place and not the others would make these refreshes
        ' behave differently.
        ListNetPositions(False, True, True, STR_EMPTY, STR_EMPTY, STR_EMPTY, Nothing, STR_EMPTY)
    End Sub

    Private Function OrderSummry(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const PIECOUNT As String = "PIECOUNT"

    Friend Const PRICE_DECIMALS As String = "PRICE_DECIMALS"

    Friend Const PRODUCT_DELIVERY As String = "PRODUCT_DELIVERY"

    Friend Const PRODUCT_INTRADAY As String = "PRODUCT_INTRADAY"

    Friend Const PS As String = "PS"

    Friend Const RECLMT As String = "RECLMT"

    Friend Const RS As String = "RS"

    Friend RecentAll As String = "RecentAll"

    Private Function RemoveFormToCollection(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ResetListState(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const SF As String = "SF"

    Friend Const SP As String = "SP"

    Friend Const STR_ALL_EXCHANGE As String = "STR_ALL_EXCHANGE"

    Friend Const STR_ALL_MARKET As String = "STR_ALL_MARKET"

    Friend Const STR_ALL_SEGMENT As String = "STR_ALL_SEGMENT"

    ''' <summary>
    ''' STR_BLANK and STR_EMPTY are both the empty string, so either name gives the same comparisons
    ''' and results.
    ''' </summary>
    Friend Const STR_BLANK As String = ""

    Friend Const STR_EMPTY As String = ""

    Friend Const STR_INTEREST_RATE As String = "STR_INTEREST_RATE"

    Friend Const STR_NOCONTRACT As String = "STR_NOCONTRACT"

    Friend Const STR_SELECT_CHANGELIST As String = "STR_SELECT_CHANGELIST"

    ''' <summary>The program's scrip master under this name.</summary>
    Friend NotInheritable Class ScriptMasterManager
        Public Shared Function GetScript(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer) As Utilities.IScript
            ' The exchange, token and market are passed on in the order received, so a caller must
            ' give the token as a Long between two Integer ids.
            Return Global.큕.Globals.gobjScriptMaster.GetScript(pintExchangeId, plngToken, pintMarketId)
        End Function
    End Class

    Friend SelectText As String = "SelectText"

    Private Function SendDataToExtractFinalData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function SendLastTradeDamageDataToExtractFinalData(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend SeriesAll As String = "SeriesAll"

    ''' <summary>
    ''' SetAlwaysOnTop starts as False.
    ''' </summary>
    Friend SetAlwaysOnTop As Boolean

    Private Function SetColumns(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function SetDefaultSettings(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function SetFormLocationOnCurrentScreen(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function SetListColumns(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function SetMtMsInListView(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ShowDetailView(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function ShowRecords(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend Const USE_DETACHED_LIST As String = "USE_DETACHED_LIST"

    Private Function UpdateMemoryAndListForAutoRefresh(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function UpdateTotals(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend UserType As Object

    Friend Const ZERO_VALUE As String = "ZERO_VALUE"

    Friend WithEvents btnGo As New GUI.cmpButton

    Friend WithEvents cboIntradayFilter As New GUI.cmpCombobox

    Private Function clearLabels(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private Function clearRecordStoredInDbList(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Friend NotInheritable Class clsOrderWindowConstants
        Public Const EXCHCODE As String = "EXCHCODE"
        Public Const PARAMQTY As String = "PARAMQTY"
        Public Const PARAMSEGMENT_ID As String = "PARAMSEGMENT_ID"
        Public Const PARAMSERIES As String = "PARAMSERIES"
        Public Const TOKEN_NO As String = "TOKEN_NO"
        Public Const m_strClientCode As String = "m_strClientCode"
    End Class

    Friend NotInheritable Class eMemory
        Public Const RealTime As String = "RealTime"
    End Class

    Friend gblnAssignedBranchesOption As String = ""

    ''' <summary>The login details of the session.</summary>
    Private ReadOnly Property gobjLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            ' Each read returns whatever the global login details hold at that moment. A later
            ' change to the global is seen here at once.
            Return Global.큕.Globals.gobjLoginDetails
        End Get
    End Property

    Private Function listReturned(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>A column moved or resized: the positions are listed again in the new layout.</summary>
    Private Sub lstNetPosition_ColumnResizePositionComplete()
        ' This runs the same refresh as the partial-download handler and
        ' ucrlNPListV_SaveColumnPositionSize.
        ListNetPositions(False, True, True, STR_EMPTY, STR_EMPTY, STR_EMPTY, Nothing, STR_EMPTY)
    End Sub

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property lvwStocks As InheritedList.InheritedVirtualListfast
        Get
            Return lstNetPosition
        End Get
    End Property

    Private Sub lvwStocks_ItemsChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend NotInheritable Class m_obgMessagingFramework
        Public Shared Function SetLastTime(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    ''' <summary>The form's search control, under the name this code uses.</summary>
    Private ReadOnly Property m_objSDK As SearchControl.SearchControl
        Get
            ' The search control is reached by this name and by ucrlTop. Both return
            ' uc_SearchControl, so a selection set through one is read through the other.
            Return uc_SearchControl
        End Get
    End Property

    Friend NotInheritable Class modGlobal
        ''' <summary>
        ''' The flag is Shared, so one value serves every instance of the window in the process.
        ''' </summary>
        Public Shared blnIsNetPositionTradeWiseOpen As Boolean
        Public Shared ReadOnly Property ZALROROConnection As SqlClient.SqlConnection
            Get
                ' The connection is the global one, so closing or replacing it affects every user
                ' of gconZALRORO.
                Return Global.큕.Globals.gconZALRORO
            End Get
        End Property
        Public Shared ReadOnly Property LoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return Global.큕.Globals.gobjLoginDetails
            End Get
        End Property
        Public Shared ReadOnly Property objMDI As frmMDI
            Get
                ' objMDI and modVariables.MainForm both read the same global main form.
                Return Global.큕.Globals.MainForm
            End Get
        End Property
        Public Shared Function CanSaveToZALRORO(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SetDockManager(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SetSplitterPanelState(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' The session state the window reads under this name: the main window, the logged-in user
    ''' and the transaction database are the program's own; the rest are this window's modes.
    ''' </summary>
    Friend NotInheritable Class modVariables
        Public Shared ReadOnly Property MainForm As frmMDI
            Get
                Return Global.큕.Globals.MainForm
            End Get
        End Property
        Public Shared ReadOnly Property LoggedUser As Object
            Get
                Return Global.큕.Globals.gobjLoginDetails
            End Get
        End Property
        ''' <summary>
        ''' The setter writes the global, so assigning here changes the transaction connection for
        ''' all code that reads gconTransaction.
        ''' </summary>
        Public Shared Property cnnTransaction As SqlClient.SqlConnection
            Get
                Return Global.큕.Globals.gconTransaction
            End Get
            Set(ByVal value As SqlClient.SqlConnection)
                Global.큕.Globals.gconTransaction = value
            End Set
        End Property
        Public Shared ActiveScreen As String = ""
        Public Shared ClearAccountOnActivate As Boolean
        Public Shared ClientMode As Boolean
        Public Shared FilterTimeOut As Integer
        Public Shared FormHasFocus As Boolean
        Public Shared IsBackOffice As Boolean
        ''' <summary>
        ''' MdiMode starts as True, unlike the other Boolean modes, which start as False.
        ''' </summary>
        Public Shared MdiMode As Boolean = True
        Public Shared MultiLegMode As Boolean
        ''' <summary>
        ''' One list is created for the whole process and is shared by every window instance.
        ''' </summary>
        Public Shared OpenForms As New List(Of Form)
        Public Shared TabbedMode As Boolean
        Public Shared bShowSOD As Boolean
        Public Shared showOrderErrorMessage As String = "showOrderErrorMessage"
        Public Shared Function ActivateMainWindow(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        ''' <summary>Sends the positions request to the application server and returns its reply.</summary>
        Public Shared Function RequestListNetPosition(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            ' All seven arguments go to modMDI.GetDataFromServer unchanged and in the same order.
            ' Whatever text it returns, the caller receives as is.
            Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
        Public Shared Function SetWindowFocus(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function ShowErrorMessage(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function SwitchWindow(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
        Public Shared Function ToggleSelectionPanel(ParamArray ByVal args() As Object) As Object
            Return Nothing
        End Function
    End Class

    Private ReadOnly Property mstrNetPositiondbconn As SqlClient.SqlConnection
        Get
            ' mstrNetPositiondbconn and mstrScreenDB return the same global positions connection,
            ' so opening or closing it through one name changes it for the other.
            Return Global.큕.Globals.gconPositions
        End Get
    End Property

    Private ReadOnly Property mstrScreenDB As SqlClient.SqlConnection
        Get
            Return Global.큕.Globals.gconPositions
        End Get
    End Property

    Private ReadOnly Property mstrZALRORO As SqlClient.SqlConnection
        Get
            ' The connection is read from the global each time, so it follows any replacement of
            ' gconZALRORO.
            Return Global.큕.Globals.gconZALRORO
        End Get
    End Property

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property olvNetPosition As InheritedList.InheritedVirtualListfast
        Get
            Return lstNetPosition
        End Get
    End Property

    Friend NotInheritable Class orbxNest
        ''' <summary>
        ''' Controller is a Shared field holding a text, so a change to it is seen by every
        ''' instance.
        ''' </summary>
        Public Shared Controller As String = "Controller"
        Public Shared FormMap As Object
        Public Shared IsSaveSearchCriteria As Boolean
        Public Shared IsUpdateUI As Boolean
        Public Shared LoginDetails As Object
        Public Shared ReadOnly Property ScriptManager As Utilities.UtilitiesHelper.UtilityScript
            Get
                ' This is the same script master that ScriptMasterManager.GetScript reads.
                Return Global.큕.Globals.gobjScriptMaster
            End Get
        End Property
        Public Shared ReadOnly Property UtilityEMS As Object
            Get
                ' The result is typed Object, so member calls made on it are late-bound and
                ' resolved only at run time.
                Return modMDI.gobjUtilityEMS
            End Get
        End Property
        Public Shared formCollection As Object
        Public Shared tabContol As Object
    End Class

    Friend tokenUnderlyingSeperator As String = "tokenUnderlyingSeperator"

    ''' <summary>
    ''' The label is created with the window and then appended to the status strip by the
    ''' constructor.
    ''' </summary>
    Friend WithEvents tslblNetMTMPL As New System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property ucrlNPListV As InheritedList.InheritedVirtualListfast
        Get
            ' This returns the same lstNetPosition as every other list name on the window.
            Return lstNetPosition
        End Get
    End Property

    ''' <summary>A column moved or resized: the positions are listed again in the new layout.</summary>
    Private Sub ucrlNPListV_SaveColumnPositionSize()
        ' A change of column layout triggers the same full refresh as a partial download, so the
        ' list is rebuilt in the new layout.
        ListNetPositions(False, True, True, STR_EMPTY, STR_EMPTY, STR_EMPTY, Nothing, STR_EMPTY)
    End Sub

    ''' <summary>The form's search control, under the name this code uses.</summary>
    Private ReadOnly Property ucrlTop As SearchControl.SearchControl
        Get
            ' This returns the same control as m_objSDK.
            Return uc_SearchControl
        End Get
    End Property

    ''' <summary>The form's list, under the name this code uses.</summary>
    Private ReadOnly Property vobjNetPositionList As InheritedList.InheritedVirtualListfast
        Get
            Return lstNetPosition
        End Get
    End Property

    ''' <summary>The panels of the status strip that the totals are written to, under the names the window's code reads them by.</summary>
    Private ReadOnly Property BuyQtyStatusLabel As New ToolStripStatusLabel

    ''' <summary>
    ''' Each of these auto-implemented read-only properties creates its label once per window. None
    ''' of them can be reassigned, so code that writes totals always reaches the same label object.
    ''' </summary>
    Private ReadOnly Property NetQtyStatusLabel As New ToolStripStatusLabel

    Private Function 퀔(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    ''' <summary>The form's list, under the name this code calls.</summary>
    Private Function GetNetPositionList() As InheritedList.InheritedVirtualListfast
        Return lstNetPosition
    End Function

    Friend 퀰 As Object

    Private ReadOnly Property NetValueStatusLabel As New ToolStripStatusLabel

    Private Function 퀿(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private ReadOnly Property 큃 As New ToolStripStatusLabel

    Private Function 큕(ParamArray ByVal args() As Object) As Object
        Return Nothing
    End Function

    Private ReadOnly Property BuyValueStatusLabel As New ToolStripStatusLabel

    Private ReadOnly Property SellValueStatusLabel As New ToolStripStatusLabel

    Private ReadOnly Property 클 As New ToolStripStatusLabel

    Private ReadOnly Property SellQtyStatusLabel As New ToolStripStatusLabel

    ''' <summary>The blank text and the column names of the selected rows' exchange and token.</summary>
    Friend NotInheritable Class CommonFunctions
        ''' <summary>
        ''' BLANK is the empty string, the same value as STR_EMPTY and STR_BLANK.
        ''' </summary>
        Public Const BLANK As String = ""
        Public Const EXCHANGE As String = "EXCHANGE"
        Public Const TOKEN As String = "TOKEN"
        Public Const TOKEN_TYPE As String = "TOKEN_TYPE"
    End Class

End Class

Namespace Global.LocalDb
    ''' <summary>The field names of the start-of-day position rows of the local database.</summary>
    Friend NotInheritable Class ResultField
        ''' <summary>
        ''' A namespace declared with Global. sits at the top level, outside the project's root
        ''' namespace, so these names are reached as LocalDb.ResultField. Each constant is the text
        ''' of its own name.
        ''' </summary>
        Public Const EXCHANGE As String = "EXCHANGE"
        Public Const MARKET As String = "MARKET"
        Public Const PRODUCT_TYPE As String = "PRODUCT_TYPE"
        Public Const SEGMENTID As String = "SEGMENTID"
        Public Const TOKEN As String = "TOKEN"
        Public Const USERID As String = "USERID"
    End Class
End Namespace
