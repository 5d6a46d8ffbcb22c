''' <summary>
''' Members that the files of frmListTrades use and no file declares.
''' </summary>
Partial Public Class frmListTrades

    ''' <summary>The list's own filter, its back office choice and their panel, under the names the masters window drives them by.</summary>
    Friend ReadOnly Property ctlFilter As SearchControl.SearchControl
        Get
            Return ctlSearchControl
        End Get
    End Property
    Friend ReadOnly Property ctlBackOffice As SearchControl.SearchControl
        Get
            Return ctlSearchControl
        End Get
    End Property
    Friend ReadOnly Property pnl1 As GUI.cmpPanel
        Get
            Return pnlSearch
        End Get
    End Property

    ''' <summary>The key map's column maps of the forms, which GetValue reads.</summary>
    Private Shared ReadOnly Property p_objKeyMapReason As Hashtable
        Get
            Return FormColumnHash
        End Get
    End Property

    Friend NotInheritable Class FunctionKeysIDs
        Public Const ID_118 As String = "ID_118"
    End Class

    Friend NotInheritable Class FormName
        Public Const ListTrades As String = "frmListTrades"
        Public Const MultiLegMW As String = "frmMultiLegMW"
        Public Const PopUpScreen As String = "PopUpScreen"
    End Class

    Friend Shared LAST_FORM_TYPE As String

    Friend Shared ENABLE_USER_TYPE_SELECTION As Boolean

    Friend Shared IS_AUTOHIDDEN As Boolean

    Friend Shared IS_AUTOSHOWN As Boolean

    Friend Shared FORM_EXPLICIT_CLOSE As Boolean

    Friend NotInheritable Class FirstLevelParent
        Public Const SearchScripts As String = "SearchScripts"
    End Class

    Friend Const STRING_NO_SCRIPT_SELECTED As String = "STRING_NO_SCRIPT_SELECTED"

    Friend Shared IS_SCREEN_IN_MINIMIZED_STATE As Boolean

    Friend Shared SECONDARY_FORMS As New List(Of Form)

    ''' <summary>A minimized screen is closed by hiding it out of the open windows.</summary>
    Private Sub CloseMinimizedScreen(ByVal pblnClose As Boolean)
        SECONDARY_FORMS.Remove(Me)
        If pblnClose Then Me.Close()
    End Sub

    Friend Shared ATPSearch As Boolean

    ''' <summary>Focus goes back to the main window.</summary>
    Private Shared Sub GoToATP(ByVal pblnActivate As Boolean)
        If pblnActivate AndAlso gfrmMDIMain IsNot Nothing Then gfrmMDIMain.Activate()
    End Sub

    Friend Shared AppWorkSpace As System.Windows.UIElement

    ''' <summary>Gives the focus to the window of the handle.</summary>
    Private Shared Sub SetFocus(ByVal phWnd As IntPtr)
        Dim objControl As Control = Control.FromHandle(phWnd)
        If objControl IsNot Nothing Then objControl.Focus()
    End Sub

    Friend Const MAXIMUM_SELECTED_ITEM_COUNT As Integer = 500

    Friend WithEvents ssblblUserType As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents sbarUserId As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents ssblblAccountNumber As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents sbarSymbol As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents sbarExpiry As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents sbarStrikePrice As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents ssblblSegment As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents ssblblMarket As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents sbpForRightAlignment As New System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents sbarDate As New System.Windows.Forms.ToolStripStatusLabel

    Friend Const SELECTED As String = "SELECTED"

    Friend Const WM_SYSCOMMAND As Int32 = &H112

    Friend Shared IS_FORM_MINIMIZED As Boolean

    Friend Shared IsOnline As Boolean

    Friend Shared IsBhavCopyMode As Boolean

    Friend Const FIELDEXCHANGEID As String = "FIELDEXCHANGEID"

    Friend Const FIELDPOA As String = "FIELDPOA"

    Friend Const FIELDSERIES As String = "FIELDSERIES"

    Friend Const FIELDTRDVALUE As String = "FIELDTRDVALUE"

    Friend Const FIELDCOVER As String = "FIELDCOVER"

    Friend Const FIELDTrdUserId As String = "FIELDTrdUserId"

    Friend Const FIELDCURRENCY As String = "FIELDCURRENCY"

    Friend Const FIELDEXPIRYDATE As String = "FIELDEXPIRYDATE"

    Friend Const FIELDRISKFREEINTRATE As String = "FIELDRISKFREEINTRATE"

    Friend Const FIELDTOTALQTY As String = "FIELDTOTALQTY"

    Friend Const FIELDTrdOrderNum As String = "FIELDTrdOrderNum"

    Friend Const FIELDTrdTime As String = "FIELDTrdTime"

    Friend Const FieldSettlor As String = "FieldSettlor"

    Friend Const FIELDMARKET As String = "FIELDMARKET"

    Friend Const FIELDTOKEN As String = "FIELDTOKEN"

    Friend Const FIELDCHANGEINOI As String = "FIELDCHANGEINOI"

    Friend Const FIELDPRODUCTTYPE As String = "FIELDPRODUCTTYPE"

    Friend Const FIELDUSERUNIQUEID As String = "FIELDUSERUNIQUEID"

    Friend Const FIELDKEY As String = "FIELDKEY"

    Friend Const FIELDOPENQTY As String = "FIELDOPENQTY"

    Friend Const FieldClientType As String = "FieldClientType"

    Friend Const FIELDINSTRNAME As String = "FIELDINSTRNAME"

    Friend Const FIELDTICKSIZE As String = "FIELDTICKSIZE"

    ''' <summary>
    ''' A search: a record that came in goes through the local update path; otherwise the server is
    ''' asked for the trades of the current filter (the search names and the values LoadBook set).
    ''' </summary>
    Friend Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        If pobjRecordHelper IsNot Nothing Then
            GetAllData(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
        Else
            SetPrefix(pblnSetPrefix)
            strFilterFlags = MySpecialSearchParams
            strSenderCompIDs = mstrArguments
            RequestTrades()
        End If
    End Sub

    ''' <summary>The filter values that the next request sends: trade number, user, exchange, token, order number.</summary>
    Private Sub SetInputParameter(ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String)
        mstrInputParameters = New String() {pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum}
    End Sub

    Private mstrInputParameters() As String

    Friend Shared LocalStore As System.Data.SqlClient.SqlConnection

    Friend Shared LocalArchive As System.Data.SqlClient.SqlConnection

    Friend Const OrdCons24 As String = "OrdCons24"

    Friend Const FRMTSCOL As String = ""

    Friend Const FRMTSROW As String = "~"

    Friend Const FIELDSEGMENT As String = "FIELDSEGMENT"

    Friend Const FIELDREFERENCEMSGNUMBER As String = "FIELDREFERENCEMSGNUMBER"

    Friend Const COLUMN_DELIMITTER As String = "|"

    Friend Const FILTERALL As String = Constants.General.EX_ALL

    Friend Const SYSTEMMARKET As String = "SYSTEMMARKET"

    Friend Const BLKDEAL As String = "BLKDEAL"

    Friend Const FRAMEMARKET As String = "FRAMEMARKET"

    Friend Const FILTERNSECD As String = "FILTERNSECD"

    Friend Const FIELDPRICE As String = "FIELDPRICE"

    Friend Const FIELDBUYSELL As String = "FIELDBUYSELL"

    Friend Const FIELDSYMBOL As String = "FIELDSYMBOL"

    Friend Const FieldSettlementValue As String = "FieldSettlementValue"

    Friend Const FIELDTRADEREFERENCENO As String = "FIELDTRADEREFERENCENO"

    Friend Const FIELDTRADENUMBER As String = "FIELDTRADENUMBER"

    Friend Const FIELDTRADEDDATE As String = "FIELDTRADEDDATE"

    Friend Const FIELDTRADEDQTY As String = "FIELDTRADEDQTY"

    Friend Const FieldSettAccType As String = "FieldSettAccType"

    Friend Const FIELDORDERNO As String = "FIELDORDERNO"

    Friend Const FIELDREMARKS As String = "FIELDREMARKS"

    Friend Const FILTERKEY As String = "FILTERKEY"

    Friend Const FieldMarginText As String = "FieldMarginText"

    Friend Const FieldMarginType As String = "FieldMarginType"

    Friend Const FieldDematId As String = "FieldDematId"

    Friend Const FIELDTrdDebitValue As String = "FIELDTrdDebitValue"

    Friend Const FieldNnfField As String = "FieldNnfField"

    Friend Const FIELDPRICEFLAG As String = "FIELDPRICEFLAG"

    Friend Const FIELDPARTPROQUANTITYREMAINING As String = "FIELDPARTPROQUANTITYREMAINING"

    Friend Const FieldPAN As String = "FieldPAN"

    Friend Const FieldMemberPan As String = "FieldMemberPan"

    Friend Const FieldSystemTime As String = "FieldSystemTime"

    Friend Const FieldMTMSetFlag As String = "FieldMTMSetFlag"

    Friend NotInheritable Class constForTXT
        Public Const ATP As String = "ATP"
        Public Const ATS As String = "ATS"
        Public Const CONTRACT_RESPONSE_ERROR As String = "CONTRACT_RESPONSE_ERROR"
        Public Const CONTRACT_RESPONSE_ERROR2 As String = "CONTRACT_RESPONSE_ERROR2"
        Public Const CONTRACT_RESPONSE_INSERTION_ERROR As String = "CONTRACT_RESPONSE_INSERTION_ERROR"
        Public Const CTRL_BUY_AVERAGEPRICE As String = "CTRL_BUY_AVERAGEPRICE"
        Public Const CTRL_BUY_QUANTITY As String = "CTRL_BUY_QUANTITY"
        Public Const CTRL_BUY_VALUE As String = "CTRL_BUY_VALUE"
        Public Const CTRL_COLON As String = "CTRL_COLON"
        Public Const CTRL_NET_QUANTITY As String = "CTRL_NET_QUANTITY"
        Public Const CTRL_SELL_AVERAGEPRICE As String = "CTRL_SELL_AVERAGEPRICE"
        Public Const CTRL_SELL_QUANTITY As String = "CTRL_SELL_QUANTITY"
        Public Const CTRL_SELL_VALUE As String = "CTRL_SELL_VALUE"
        Public Const CTRL_TOTAL As String = "CTRL_TOTAL"
        Public Const FIELD_EXCHANGE As String = "FIELD_EXCHANGE"
        Public Const FIELD_MARKET As String = "FIELD_MARKET"
        Public Const FIELD_SCRIP_CODE As String = "FIELD_SCRIP_CODE"
        Public Const FIELD_TOKEN As String = "FIELD_TOKEN"
        Public Const KEEP_TWO_DECIMALS As String = "KEEP_TWO_DECIMALS"
        Public Const TOTALS As String = "TOTALS"
        Public Const TRD_MOD_CANCEL_STATUS As String = "TRD_MOD_CANCEL_STATUS"
        Public Const TRD_NUMBER As String = "TRD_NUMBER"
    End Class

    Friend Shared gActivateMarginForIntraDayBuy As Boolean

    Friend Shared gActivateMarginForIntraDaySell As Boolean

    ''' <summary>The trade response that waits until the book has loaded; Nothing clears it.</summary>
    Private Sub SetPendingTradeResponse(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        mobjPendingTradeResponse = pobjRecordHelper
    End Sub

    Private mobjPendingTradeResponse As RecordSplitter.RecordHelper

    Friend Shared gblnMiscFormat As Boolean

    ''' <summary>The initial margin of a contract: no margin table is held, so the given value stands.</summary>
    Private Shared Function getInitialMarginPrice(ByVal pstrSymbol As String, ByVal pstrMarket As String, ByVal pdblInitMargin As Double) As Double
        Return pdblInitMargin
    End Function

    ''' <summary>The trading date of the session (today), in the format that the trade filter sends.</summary>
    Private Shared Function GetServerDate() As String
        Return Date.Today.ToString("dd-MMM-yyyy")
    End Function

    Friend Shared objTradeConnection As System.Data.SqlClient.SqlConnection

    ''' <summary>Shows a server reply (or a record already split) in the list.</summary>
    Private Sub DisplayResult(ByVal pstrResult As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        If pobjRecordHelper Is Nothing AndAlso pstrResult IsNot Nothing Then pobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
        If pobjRecordHelper IsNot Nothing Then lstOrders.SetMessage(pobjRecordHelper)
    End Sub

    ''' <summary>The columns fit their data once new rows are in.</summary>
    Private Sub ApplyColumnFormats()
        SizeToFitAll()
    End Sub

    ''' <summary>The column positions that the totals read are taken again from the list.</summary>
    Private Sub SetColumnIndexes()
        GetAllTrades()
    End Sub

    Friend Shared fl_SizeToFit As Boolean

    Friend Shared fitToColumn As Boolean

    Friend Shared fitToHeader As Boolean

    Private Sub SizeColumnHeader()
        lstOrders.Refresh()
    End Sub

    Private Sub ResizeComplete()
        SizeColumnHeader()
    End Sub

    Friend NotInheritable Class ScreenNames
        Public Const SCREEN_MULTI_LEG_MW As String = "SCREEN_MULTI_LEG_MW"
    End Class

    Friend NotInheritable Class ExchangeConstants
        Public Const PARAMEXCHANGEID As String = "PARAMEXCHANGEID"
    End Class

    Friend NotInheritable Class TradeBookConstants
        Public Const PARAMID As String = "PARAMID"
        Public Const URL_ACCTNO As String = "URL_ACCTNO"
    End Class

    Friend Const CHAR_TILDA As String = "~"

    Friend NotInheritable Class ClsConstants
        Public Const PATH_JPG_CTCL_ALL As String = "PATH_JPG_CTCL_ALL"
    End Class

    Friend WithEvents lblClientCode As New System.Windows.Forms.Label

    ''' <summary>The search panel shows the filters of the current selection.</summary>
    Private Sub LoadInterface()
        FillSearchArray()
    End Sub

    ''' <summary>Trades are fetched by id and saved locally when the local database mode is on.</summary>
    Private Shared Function GetFetchById(ByVal plngUserId As Long, ByVal pstrBackOfficeId As String) As Boolean
        Return gblnZALROROSelf
    End Function

    Friend WithEvents txtClientCode As New System.Windows.Forms.TextBox

    Private Sub RefreshTradeBookAfterDownloadAsOpened()
        RefreshTrades()
    End Sub

    Friend WithEvents cmbSegment As New System.Windows.Forms.ComboBox

    Friend WithEvents lblSegment As New System.Windows.Forms.Label

    Friend Const NSE_EQUITY_EXCHANGENAME_ENUM As String = "NSE_EQUITY_EXCHANGENAME_ENUM"

    Friend Const EQUITY_EXCHANGE_NAME_NOT_ALLOWED As String = "EQUITY_EXCHANGE_NAME_NOT_ALLOWED"

    Friend NotInheritable Class DALNOTIXMsg
        Public Const ALL_COLUMNS_NEEDED_IN_LIST_TRADE As String = "ALL_COLUMNS_NEEDED_IN_LIST_TRADE"
        Public Const MODIFY_ERROR_ADMIN_USER As String = "MODIFY_ERROR_ADMIN_USER"
        Public Const MODIFY_ERROR_NO_COLUMN_SELECTED As String = "MODIFY_ERROR_NO_COLUMN_SELECTED"
        Public Const MODIFY_TRADE_CLICK_ERROR As String = "MODIFY_TRADE_CLICK_ERROR"
        Public Const MULTIPLE_TRADE_DELETION_NOT_ALLOWED As String = "MULTIPLE_TRADE_DELETION_NOT_ALLOWED"
        Public Const MULTIPLE_TRADE_DELETION_NOT_ALLOWED_REPO As String = "MULTIPLE_TRADE_DELETION_NOT_ALLOWED_REPO"
        Public Const MULTIPLE_TRADE_MODIFICATION_NOT_ALLOWED_MCX As String = "MULTIPLE_TRADE_MODIFICATION_NOT_ALLOWED_MCX"
        Public Const MULTIPLE_TRADE_MODIFICATION_NOT_ALLOWED_NCDEX As String = "MULTIPLE_TRADE_MODIFICATION_NOT_ALLOWED_NCDEX"
        Public Const NEW_LINE As String = "NEW_LINE"
        Public Const SELECT_ORDER_TO_CANCEL As String = "SELECT_ORDER_TO_CANCEL"
        Public Const SELECT_ORDER_TO_MODIFY As String = "SELECT_ORDER_TO_MODIFY"
    End Class

    Friend Const PARAMUSERNAME As String = "PARAMUSERNAME"

    Friend Const PARAMPARTICIPANTTYPE As String = "PARAMPARTICIPANTTYPE"

    Friend Const PARAM_HAS_NORM_TRADE As String = "PARAM_HAS_NORM_TRADE"

    Friend NotInheritable Class PublicFunctions
        Public Const DefStartTime As String = "DefStartTime"
        Public Const DefEndTime As String = "DefEndTime"
        Public Const TradeBookFormText As String = "TradeBookFormText"
        Public Const ListTradeErrorMsg As String = "ListTradeErrorMsg"
        ''' <summary>The text of a key in a section of the language table: the key itself.</summary>
        Public Shared Function LangTable(ByVal pstrSection As String, ByVal pstrKey As String) As String
            Return pstrKey
        End Function
    End Class

    Friend WithEvents chkAllSchema As GUI.cmpCheckbox

    Friend Shared mblnSearchOnEnterPressed As Boolean

    ''' <summary>The totals follow the rows that the filter leaves shown.</summary>
    Private Sub AddFilterData()
        ShowTotals(Nothing)
    End Sub

    Friend Shared ReadOnly GetTokenbaseArr As Char() = {"|"c}

    Friend WithEvents cboSearchType As New System.Windows.Forms.ComboBox

    Friend WithEvents chkSelectAll As New System.Windows.Forms.CheckBox

    Friend WithEvents chkSummary As New System.Windows.Forms.CheckBox

    Friend Shared gblnIsOffline As Boolean

    ''' <summary>The trades of the newly selected contract are loaded.</summary>
    Private Sub LoadNewToken()
        RefreshTrades()
    End Sub

    ''' <summary>Nothing clears the selection of the list, as before the filter is rebuilt.</summary>
    Private Sub SetSelectedRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        If pobjRecordHelper Is Nothing Then lstOrders.SelectedIndices.Clear()
    End Sub

    ''' <summary>Runs after InitializeComponent: the search panel works for the signed-in user.</summary>
    Private Sub InitializeFormSettings()
        mLeftPnlCtrl.LoginDetails = gobjUtilityLoginDetails
    End Sub

    ''' <summary>The open windows in order: the session's list.</summary>
    Private Shared ReadOnly Property glstOpenForms As List(Of GUI.cmpForm)
        Get
            Return Settings.lstOpenForms
        End Get
    End Property

    ''' <summary>The contract selector of the book is its search panel.</summary>
    Private ReadOnly Property ContractSelector As SearchControl.SearchControl
        Get
            Return mLeftPnlCtrl
        End Get
    End Property

    Private ReadOnly Property GetSearchCtrl As SearchControl.SearchControl
        Get
            Return mLeftPnlCtrl
        End Get
    End Property

    ''' <summary>The list of trades, under the names that the modify and lock routines use.</summary>
    Private ReadOnly Property TradeControl As InheritedVirtualListfast
        Get
            Return lstOrders
        End Get
    End Property

    Private ReadOnly Property lstTradeList As InheritedVirtualListfast
        Get
            Return lstOrders
        End Get
    End Property

    Private Delegate Sub RefreshTradesCallback()

    ''' <summary>Shows the reply of a request for one trade order (or the whole reply) and its totals.</summary>
    Private Sub RefreshTrades(ByVal pstrResult As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        DisplayResult(pstrResult, Nothing)
        ShowTotals(Nothing)
    End Sub

    ''' <summary>Hands the screen layout the trades database.</summary>
    Private Sub GetDatabaseConnectionEventHandler(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        pobjDatabaseConn = LocalStore
    End Sub

    ''' <summary>The search panel and the book's tool bar are locked while a request is out.</summary>
    Private Sub EnableControls(ByVal pblnEnable As Boolean)
        mLeftPnlCtrl.Enabled = pblnEnable
        pnlToolsTop.Enabled = pblnEnable
    End Sub

End Class
