Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper

''' <summary>
''' Members that the files of frmOFSBulkOrderModificationBook use and no file declares.
''' </summary>
Partial Class frmOFSBulkOrderModificationBook

#Region "The form's controls under the names of the other files"
    ''' <summary>The filter (search) control of the book.</summary>
    Private ReadOnly Property DefaultControl() As SearchControl.SearchControl
        Get
            Return SearchControlProduct
        End Get
    End Property

    Private ReadOnly Property GetFilterWindowControl() As SearchControl.SearchControl
        Get
            Return SearchControlProduct
        End Get
    End Property

    ''' <summary>The list of the orders.</summary>
    Private ReadOnly Property GetOrderVirtualListView() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    Private ReadOnly Property OrderListView() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    Private ReadOnly Property objOrderList() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    Private ReadOnly Property objFastTradeListview() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    Private ReadOnly Property objOrder() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    Private ReadOnly Property lstOrders() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    Private ReadOnly Property FillHere() As InheritedList.InheritedVirtualListfast
        Get
            Return VirtualListFast1
        End Get
    End Property

    ''' <summary>The list of the trades (the filler list below the orders).</summary>
    Private ReadOnly Property GetTradeVirtualListView() As InheritedList.InheritedVirtualListfast
        Get
            Return m_Filler
        End Get
    End Property

    Private ReadOnly Property objTrade() As InheritedList.InheritedVirtualListfast
        Get
            Return m_Filler
        End Get
    End Property

    Private ReadOnly Property lstView() As InheritedList.InheritedVirtualListfast
        Get
            Return m_Filler
        End Get
    End Property

    Friend WithEvents cmbOrderStatus As New GUI.cmpCombobox
    Friend WithEvents cmbBookType As New GUI.cmpCombobox
    Friend WithEvents cmbModifyType As New GUI.cmpCombobox

    Private ReadOnly Property GetOrderStatusCombo() As GUI.cmpCombobox
        Get
            Return cmbOrderStatus
        End Get
    End Property

    Private ReadOnly Property GetBookTypeCombo() As GUI.cmpCombobox
        Get
            Return cmbBookType
        End Get
    End Property

    ''' <summary>The price the bulk modification applies.</summary>
    Private ReadOnly Property txtpriceBack() As GUI.cmpTextbox
        Get
            Return txtPrice
        End Get
    End Property

    Friend WithEvents txtSearch As New GUI.cmpTextbox
    Friend WithEvents txtOrderFilter As New GUI.cmpTextbox
    Friend WithEvents Recordcount As New GUI.cmpLabel
    Friend WithEvents Rupees As New GUI.cmpLabel
    Friend WithEvents cmpCombinedOB As New GUI.cmpPanel
    Friend WithEvents GetDeleteSavedOrdersButton As New GUI.cmpButton
    Friend WithEvents GetDeleteAllSavedOrdersButton As New GUI.cmpButton

    Private ReadOnly Property GetFilterPanel() As GUI.cmpPanel
        Get
            Return panelLeftBulkOrderMain1
        End Get
    End Property

    Private Function AccountSelectorContainer() As Control
        Return SearchControlProduct
    End Function

    Private Function AccountSelector() As SearchControl.SearchControl
        Return SearchControlProduct
    End Function

    Private Sub MultiSelect(ByVal pblnMultiSelect As Boolean)
        VirtualListFast1.MultiSelect = pblnMultiSelect
    End Sub
#End Region

#Region "Globals of the program under the names of these files"
    ''' <summary>The login of the session.</summary>
    Private Shared ReadOnly Property LoginDetails() As UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    Private Shared ReadOnly Property ServerProxy() As UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    Private Shared ReadOnly Property objLoginInfo() As UtilityLoginDetails
        Get
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The main window, which shows the order messages.</summary>
    Private Shared ReadOnly Property objBaseForm() As frmMDI
        Get
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    Private Shared ReadOnly Property _objBackOfficeConnection() As frmMDI
        Get
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    Private NotInheritable Class MyGlobalDeclarations
        Public Shared ReadOnly Property formDisplayMDI() As frmMDI
            Get
                Return modMDI.gfrmMDIMain
            End Get
        End Property
        Public Shared objZALRORO_splitter As Object
        Public Shared objZALRORO_IDX_Config As Object
        Public Shared Function GetSessionInfo() As UtilityLoginDetails
            Return modMDI.gobjUtilityLoginDetails
        End Function
    End Class

    ''' <summary>The exchange, market and segment names and ids.</summary>
    Private NotInheritable Class Router
        Public Shared ReadOnly Property [Object]() As UtilityEMS
            Get
                Return modMDI.gobjUtilityEMS
            End Get
        End Property
        ''' <summary>True when the contract's exchange, market and instrument are valid ones.</summary>
        Public Shared Function TokenApplicableForFilter(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pintInstrumentId As Integer) As Boolean
            Return Not (modMDI.gobjUtilityEMS.IsValidExchange(CStr(pintExchangeId)) AndAlso modMDI.gobjUtilityEMS.IsValidMarket(CStr(pintMarketId)))
        End Function
    End Class

    Private Shared ReadOnly Property g_objCmnServer() As UtilityEMS
        Get
            Return modMDI.gobjUtilityEMS
        End Get
    End Property

    Private Shared ReadOnly Property g_objScpSelector() As UtilityScript
        Get
            Return modMDI.gobjUtilityScript
        End Get
    End Property

    Private NotInheritable Class CF_MasterBank
        Public Shared DiscloseQty_Enabled As Boolean
        Public Shared AllOrNone_Enabled As Boolean
        Public Shared objOrderBook As InheritedList.InheritedVirtualListfast
        Public Shared SbWql As Object
        Public Shared Broadcastor As Object
    End Class

    Private NotInheritable Class Token
        Public Const INVALID_TOKEN As String = "-1"
    End Class

    Private Shared g_colWindows As New List(Of Form)
    Private Shared ShowBroadCastMsg As Boolean = True
    Private Shared BackOfficeApp As Boolean
    Private ReadOnly mRecordLock As New Object
    Private ReadOnly gstrAll As String = GUI.Constants.ALL
#End Region

#Region "Constants"
    Private NotInheritable Class FasTradeConstants
        Public Const FontName As String = FontConstants.FontFamilyName
        Public Const FFO As String = ""
        Public Const vbNullString As String = Nothing
        Public Const BulkOrder_Modification As String = "BulkOrder_Modification"
        Public Const OFSBulkOrderEntry As String = "OFSBulkOrderEntry"
        Public Const frmOFSBulkOrderModificationBook As String = "frmOFSBulkOrderModificationBook"
        Public NotInheritable Class OF_Bulk_Modification
            Public Const vbtoBulkBook As String = "OF_Bulk_Modification"
        End Class
    End Class

    Private NotInheritable Class OBJ_RESOURCES
        Public Const EMPTY_STR As String = ""
        Public Const CANCEL As String = "CANCEL"
        Public Const LBL_TOTAL_ORDER_VALUE As String = "LBL_TOTAL_ORDER_VALUE"
        Public Const ORDER_COUNT_LBL As String = "ORDER_COUNT_LBL"
        Public Const PENDING_QTY As String = "PENDING_QTY"
        Public Const SELECTED_TRD_CNT As String = "SELECTED_TRD_CNT"
        Public Const TOTAL_ORDER As String = "TOTAL_ORDER"
        Public Const TOTAL_TRADE As String = "TOTAL_TRADE"
    End Class

    Private NotInheritable Class TimeConstants
        Public Const DateFormatWithHour As String = "dd-MM-yyyy HH:mm:ss"
    End Class

    ''' <summary>The separator of a message's records.</summary>
    Private Const VT As String = RecordSplitter.Delimiters.RecordDelimiter
    Private Const KeyDelimiter As String = "_"
    Private Const STR_PIPE As String = "|"
    Private Const SEMI_COLON As String = ";"
    Private Const DEFAULTVALUE As String = ""
    Private Shared ReadOnly MSG_TITLE As String = GUI.Constants.MY_TITLE
    Private Shared ReadOnly g_ntfDefaultType As String = GUI.Constants.MY_TITLE
    Private Const BuySell As String = "BuySell"
    Private Const CANCEL_ALL_ORDERS As String = "CANCEL_ALL_ORDERS"

    Private Shared Function AppendEndVt() As String
        Return VT
    End Function
#End Region

#Region "Routines"
    Private Overloads Function ShowMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, penmButtons, penmIcon)
    End Function

    Private Overloads Function ShowMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, MessageBoxButtons.OK, penmIcon)
    End Function

    Private Overloads Function ShowNotification(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, penmButtons, penmIcon)
    End Function

    Private Overloads Function ShowNotification(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, MessageBoxButtons.OK, penmIcon)
    End Function

    Private mobjTransactionConnection As SqlClient.SqlConnection

    ''' <summary>The user's transaction database, which the screen's record reader reads the orders from.</summary>
    Private Sub GetDatabaseConnection(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If mobjTransactionConnection Is Nothing OrElse mobjTransactionConnection.State <> ConnectionState.Open Then
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjTransactionConnection, LoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, NULL_STRING)
        End If
        pobjConnection = mobjTransactionConnection
    End Sub

    Private Sub GetTradeDatabaseConnection(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        GetDatabaseConnection(pobjConnection, pintScreenId)
    End Sub
#End Region

#Region "Called by the files and written nowhere: typed from their calls"
    Friend NotInheritable Class ScreenMessage
        Public Const ALL_ORDERS_CANCEL As String = "ALL_ORDERS_CANCEL"
        Public Const CANCEL_NEGO_ORDERS As String = "CANCEL_NEGO_ORDERS"
        Public Const CANCEL_ORDER_SENT As String = "CANCEL_ORDER_SENT"
        Public Const ORD_MODIFY_FAIL As String = "ORD_MODIFY_FAIL"
        Public Const QTY_BAL_OPEN As String = "QTY_BAL_OPEN"
        Public Const REMOVE_ALL_ORDERS As String = "REMOVE_ALL_ORDERS"
        Public Const USER_ROWS_MODIFY As String = "USER_ROWS_MODIFY"
        Public Const USER_SEL_REC As String = "USER_SEL_REC"
        Public Const USER_SEL_ROW As String = "USER_SEL_ROW"
        Public Const USER_SEL_ROWS As String = "USER_SEL_ROWS"
        Public Const USER_SURE_MODIFY As String = "USER_SURE_MODIFY"
        Public Const VALIDATION_IND_ORD_APPROVE As String = "VALIDATION_IND_ORD_APPROVE"
        Public Const VALIDATION_IND_ORD_COLUMN_SESSION As String = "VALIDATION_IND_ORD_COLUMN_SESSION"
        Public Const VALIDATION_IND_ORD_ROW_SELECT As String = "VALIDATION_IND_ORD_ROW_SELECT"
        Public Const VALIDATION_IND_ORD_TITLE As String = "VALIDATION_IND_ORD_TITLE"
    End Class
    Friend NotInheritable Class OrderBookConstants
        Public Const DEFAULTDATAATSTART As String = "DEFAULTDATAATSTART"
        Public Const EXCEPTION_FILLFROMLDB As String = "EXCEPTION_FILLFROMLDB"
        Public Const FORMLOADERROR As String = "FORMLOADERROR"
        Public Const FORMLOADSTART As String = "FORMLOADSTART"
        Public Const INTRADAYSETTINGS As String = "INTRADAYSETTINGS"
        Public Const ORDERMODIFICATION_BOOK As String = "ORDERMODIFICATION_BOOK"
        Public Const REFRESHSETTINGS As String = "REFRESHSETTINGS"
        Public Const REFRESHSTATUS As String = "REFRESHSTATUS"
        Public Const STARTTIME As String = "STARTTIME"
        Public Const STRHIDEINTRADAYFLAG As String = "STRHIDEINTRADAYFLAG"
        Public Const STRWHICHTABDATALOADATSTART As String = "STRWHICHTABDATALOADATSTART"
        Public Const STR_FIELD_SEPARATOR As String = "STR_FIELD_SEPARATOR"
        Public Const STR_HEADER_COUNT_PREFIX As String = "STR_HEADER_COUNT_PREFIX"
        Public Const STR_RECORD_SEPARATOR As String = "STR_RECORD_SEPARATOR"
        Public Const TIMERMILLISEC As String = "TIMERMILLISEC"
    End Class
    Friend NotInheritable Class enumOrderList
        Public Const BOOK_COL_KEY As String = "BOOK_COL_KEY"
        Public Const ENONOTIFICATION_COL_KEY As String = "ENONOTIFICATION_COL_KEY"
        Public Const ENTRYDATETIME_COL_KEY As String = "ENTRYDATETIME_COL_KEY"
        Public Const GOOD_TILL_DATE_COL_KEY As String = "GOOD_TILL_DATE_COL_KEY"
        Public Const NOTIF_ID_MESSAGE_COL_KEY As String = "NOTIF_ID_MESSAGE_COL_KEY"
        Public Const ORDERRECORDTYPE_DISPLAY As String = "ORDERRECORDTYPE_DISPLAY"
        Public Const ORDER_NUM_COL_KEY As String = "ORDER_NUM_COL_KEY"
        Public Const ORDER_STATUS_COL_KEY As String = "ORDER_STATUS_COL_KEY"
        Public Const OrderType_COL_KEY As String = "OrderType_COL_KEY"
        Public Const PLACED_BY_COL_KEY As String = "PLACED_BY_COL_KEY"
        Public Const Series_COL_KEY As String = "Series_COL_KEY"
        Public Const Symbol_COL_KEY As String = "Symbol_COL_KEY"
        Public Const TRANSACTIONCODE_COL_KEY As String = "TRANSACTIONCODE_COL_KEY"
    End Class
    Friend _objConnectionToServer As Object
    Friend ALGOSignalConnection As Object
    Friend NotInheritable Class BOBroadCastMsgType
        Public Const BULK_CANCEL_ORDER_SUCCESS As String = "BULK_CANCEL_ORDER_SUCCESS"
    End Class
    Friend WithEvents chkAutoRefreshOrderBook As New GUI.cmpCheckbox
    Friend blnHasZALROROSettings As Boolean
    Friend blnIsPresetZALROROSettings As Boolean
    Friend Const TRADE_PRICE_FIX As String = "TRADE_PRICE_FIX"
    Friend Function RemoveAltOrderItem(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const SELECT_ALL_ORDERS_FOR_MODIFY As String = "SELECT_ALL_ORDERS_FOR_MODIFY"
    Friend Function enableDisableOrderBook(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend WithEvents cmbOrderTypes As New GUI.cmpCombobox
    Friend Function getSelectedOrdersIds(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function MProcessQueue(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend gstrUnSolicitedTrade As String = String.Empty
    Friend Function DisableControls(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function GetListFromASP(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const ACCOUNT_ID As String = "ACCOUNT_ID"
    Friend Const ORDER_TRADED_QTY_FIX As String = "ORDER_TRADED_QTY_FIX"
    Friend Function SetEditGridValueHolder(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const HT_MARKET_NAME As String = "HT_MARKET_NAME"
    Friend WithEvents lblOrderCount As New GUI.cmpLabel
    Friend WithEvents lblTotalPendingQty As New GUI.cmpLabel
    Friend WithEvents lblTotalValue As New GUI.cmpLabel
    Friend IsALGOSignalConn As Boolean
    Friend Const SUCCESS_FLAG As String = "SUCCESS_FLAG"
    Friend IsConnectedToServer As Boolean
    Friend WithEvents chkTotals As New GUI.cmpCheckbox
    Friend NotInheritable Class ImageConstants
        Public Const STR_TICKENABLED As String = "STR_TICKENABLED"
    End Class
    Friend NotInheritable Class OMSConstants
        Public Const STR_BOOKTYPECOMBO As String = "STR_BOOKTYPECOMBO"
        Public Const URL_LIST_OMSORDER As String = "URL_LIST_OMSORDER"
    End Class
    Friend Function HasDatabaseSettings(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function AutoOrderRefresh(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function FillListPopups(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const CONTRACT_DESCRIPTION As String = "CONTRACT_DESCRIPTION"
    Friend Const REQ_ACTION As String = "REQ_ACTION"
    Friend Const PRICE As String = "PRICE"
    Friend Const MARKET_TYPE As String = "MARKET_TYPE"
    Friend Const ORDER_TOTAL_QTY_FIX As String = "ORDER_TOTAL_QTY_FIX"
    Friend Function RefreshOrderBookTotals() As Object
        Return Nothing
    End Function
    Friend Const HT_ORDER_LOCALNO As String = "HT_ORDER_LOCALNO"
    Friend Const INSTRUMENT_ID_FIX_STRING As String = "INSTRUMENT_ID_FIX_STRING"
    Friend WithEvents txtTradedValue As New GUI.cmpTextbox
    Friend WithEvents chkCombinedBooklImprove As New GUI.cmpCheckbox
    Friend WithEvents lblBidImprove As New GUI.cmpLabel
    Friend WithEvents cmbCombinedOBSystemImprove As New GUI.cmpCombobox
    Friend WithEvents cmbCombinedOBOpenImprove As New GUI.cmpCombobox
    Friend WithEvents lblTradeCount As New GUI.cmpLabel
    Friend Const SELECT_ITEM_FOR_CANCEL As String = "SELECT_ITEM_FOR_CANCEL"
    Friend Const AVOID_COPY_TRADE_BULKMODIFY As String = "AVOID_COPY_TRADE_BULKMODIFY"
    Friend WithEvents cmdMktOrderBook As New GUI.cmpButton
    Friend IsBackOfficeId As Boolean
    Friend Function httpServerCallNoBackOfficeId(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const CANCEL_QUERY_TYPE As String = "CANCEL_QUERY_TYPE"
    Friend Const DTC_ORDER_MODIFICATION As String = "DTC_ORDER_MODIFICATION"
    Friend NotInheritable Class KeyMapConst
        Public Const ORDER_ENTRY_SOURCE As String = "ORDER_ENTRY_SOURCE"
    End Class
    Friend Const IS_FROM_ALGO_MODULE As String = "IS_FROM_ALGO_MODULE"
    Friend Const STR_BOLTONWEB As String = "STR_BOLTONWEB"
    Friend Const CANCEL_ORDER_ERROR As String = "CANCEL_ORDER_ERROR"
    Friend Const ERROR_IN_CANCEL_ORDER As String = "ERROR_IN_CANCEL_ORDER"
    Friend Const ORDER_CANCELLED_AT As String = "ORDER_CANCELLED_AT"
    Friend WithEvents lblTradeTotal As New GUI.cmpLabel
    Friend Function SendRequestToBackOffice(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend WithEvents ucSearchQuotes As New System.Windows.Forms.UserControl
    Friend WithEvents btnSearch As New GUI.cmpButton
    Friend WithEvents grpSearch As New System.Windows.Forms.GroupBox
    Friend WithEvents ucBOOkRadios As New System.Windows.Forms.UserControl
    Friend WithEvents tbSSONumber As New GUI.cmpTextbox
    Friend Function GetAllOrderIdAsCSV(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend strBackOfficeLoginId As String = String.Empty
    Friend WithEvents txtOrderNumber As New GUI.cmpTextbox
    Friend WithEvents txtTotalQuantity As New GUI.cmpTextbox
    Friend Function FillFromLDBorASPNavigate(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const SYMBOL_DISPLAY As String = "SYMBOL_DISPLAY"
    Friend Const SERIES As String = "SERIES"
    Friend Const VOLUME As String = "VOLUME"
    Friend Const DISCLOSED_VOLUME As String = "DISCLOSED_VOLUME"
    Friend Function UpdateRecordSummary(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function ResetOrderBook() As Object
        Return Nothing
    End Function
    Friend Const ORDER_QUANTITY_FIX As String = "ORDER_QUANTITY_FIX"
    Friend Const ENTER_TRADED_QTY_FIX As String = "ENTER_TRADED_QTY_FIX"
    Friend WithEvents txtTradedQty As New GUI.cmpTextbox
    Friend WithEvents txtDisclosedQty As New GUI.cmpTextbox
    Friend Const ORDER_STATUS_RELASED As String = "ORDER_STATUS_RELASED"
    Friend NotInheritable Class OFSConstants
        Public Const STOP_LOSS_ORDER_VALIDITY As String = "STOP_LOSS_ORDER_VALIDITY"
    End Class
    Friend NotInheritable Class ORDER_AFTER_MARKET_ORDER_FIX
        Public Const ToUpper As String = "ToUpper"
    End Class
    Friend NotInheritable Class ORDER_GROSS_ORDER_EXCHANGE_VALUE_ESCAPED
        Public Const ToUpper As String = "ToUpper"
    End Class
    Friend Const EXECPTION_IN As String = "EXECPTION_IN"
    Friend Const EXECPTION_IN_APPLY_SCRIPWISE_MODIFY As String = "EXECPTION_IN_APPLY_SCRIPWISE_MODIFY"
    Friend IsFromAlgoModule As Boolean
    Friend Function CancelAlgoOrdersBulkFromOrderBook() As Object
        Return Nothing
    End Function
    Friend Const EXCHANGE As String = "EXCHANGE"
    Friend Const ORDER_ID As String = "ORDER_ID"
    Friend Const STRATEGY_ID As String = "STRATEGY_ID"
    Friend Const EXG_SEG As String = "EXG_SEG"
    Friend Const ALGO_MODIFY_ORDER_TYPE As String = "ALGO_MODIFY_ORDER_TYPE"
    Friend Const LOGGER_ENTRY_TIME_FORMAT As String = "LOGGER_ENTRY_TIME_FORMAT"
    Friend Const LOGGER_INDICATION_ALGO_OB_ORDER_REQ_INFO As String = "LOGGER_INDICATION_ALGO_OB_ORDER_REQ_INFO"
    Friend Const MOCL_EXG_SEG As String = "MOCL_EXG_SEG"
    Friend Const CLO_EXG_SEG As String = "CLO_EXG_SEG"
    Friend NotInheritable Class ConstantsBase
        Public Const CancelNegotiateAllOrderFlag As String = "CancelNegotiateAllOrderFlag"
    End Class
    Friend BackOfficeConnected As Boolean
    Friend IsInvokedFromMinimised As Boolean
    Friend NewRequest As Boolean
    Friend IsMarketOrderExecuter As Boolean
    Friend Function ShowMessageOnBackOfficeEnabled() As Object
        Return Nothing
    End Function
    Friend Function CheckCancelAndDeleteLogic(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function CheckRemarksForBoToBO(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend g_TradeLayoutDefault As Object
    Friend Function MakeHttpAPIRequest(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function CancelAllOrder(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend NotInheritable Class LayoutTypes
        Public Const frmOfsOrderBook As String = "frmOfsOrderBook"
    End Class
    Friend g_cstCurrentLayout As Object
    Friend g_blnDefaultAccountManagement As Boolean
    Friend g_blnhasOrderBook As Boolean
    Friend Const frmMultilegs As String = "frmMultilegs"
    Friend Const TradeSelectionContainsNoSymbols As String = "TradeSelectionContainsNoSymbols"
    Friend Const CaptionSelection As String = "CaptionSelection"
    Friend Const OrdeBookNoRow As String = "OrdeBookNoRow"
    Friend Const OrdeBook As String = "OrdeBook"
    Friend g_blnOnClose As Boolean
    Friend Function CloseApplication(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend NotInheritable Class GetFilterDropdownControl
        Public Const Tag As String = "Tag"
    End Class
    Friend NotInheritable Class GetFilterContainer
        Public Const Tag As String = "Tag"
    End Class
    Friend WithEvents tsbltCheckBoxRefresh As New System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbNoBackGroundOrder As New System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbLoadOrderWindow As New System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbltCheckBox As New System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbltText As New System.Windows.Forms.ToolStripLabel
    Friend Const BOUSERTYPEADMIN As String = "BOUSERTYPEADMIN"
    Friend strBackOfficeLoginSuffix As String = String.Empty
    Friend Const BOUSERTYPEDEALER As String = "BOUSERTYPEDEALER"
    Friend NotInheritable Class ProvisionalPosition
        Public Const STR_OMS As String = "STR_OMS"
    End Class
    Friend NotInheritable Class ExchangeResponseCode
        Public Const EXCH_RESP_CD_SQ_0 As String = "EXCH_RESP_CD_SQ_0"
    End Class
    Friend NotInheritable Class CmbConstants
        Public Const savedOrder As String = "savedOrder"
    End Class
    Friend Function GetSearchButton() As Object
        Return Nothing
    End Function
    Friend Function SetDockUndockDataGrid(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend blnCheckZALROROBeforeASP As Boolean
    Friend Function IsScreenDataInZALRORO(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function GetWhereClauseForZALRORO(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function ModifyExistingRowInOrder(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function ClearOrderList() As Object
        Return Nothing
    End Function
    Friend mEnOrderBookTypeMessage As Object
    Friend Function GetOrderBeanFromLocalDb(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function GetTradeWhereClauseFields(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function ModifyExistingRowsInTrade(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function RefreshTradeList(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function GetTradeBeanFromLocalDB(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function SetNextValueFlag(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function FillAfterLoad(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
#End Region

End Class
