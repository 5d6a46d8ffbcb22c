' Gives the order book window its controls, the session's shared objects and its text tables under
' many other names, and each of those names reads the same field or global again on every access,
' so a change made through one name is seen through all of them. A request for the book goes from
' ListOrder to ListOrders. ListOrders moves to the UI thread, makes sure the request arrays exist
' through PrepareRequestFields, reads the filter control when asked, and sends the arrays to the
' list-order URL. RefreshForm and the Process and Perform wrappers hand a reply string to
' PopulateOrdersList or RefreshOrdersList. Small helpers read one column from the checked or
' selected rows and join the values into comma- or pipe-separated id lists for cancellation and
' modification. The constructor fills the status and book type choices before anything can list
' the book.
Imports GUI
Imports Infrastructure
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

''' <summary>
''' The rest of the order book that its partial files read: the controls, lists and windows they
''' name under other names than the ones the layout gives them, the program's session, user and
''' exchange tables under the names these files use, and the fields, texts and column names that
''' no file declared. Made by the designer's pattern: its constructor lays the window out
''' (InitializeComponent), which nothing called.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmListOrders

#Region "Controls under the names the code uses"
    ''' <summary>The order list of the window.</summary>
    Private ReadOnly Property VirtualObjectListView1 As InheritedList.InheritedVirtualListfast
        Get
            ' Every alias from here down to ETIRecentOrders returns the vsvlistOrders control
            ' itself on each read. Selecting, filtering or clearing through any of these names
            ' therefore acts on one and the same list. Pointing one alias at another control would
            ' split callers that rely on sharing that list.
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property lvwListOrders As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property lvwItems As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property lvwOrderList As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property lvwOrders As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property ObjListOrd As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property lstView As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property grdOrderBook As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    Private ReadOnly Property GetLwOrdersList As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    ''' <summary>
    ''' The function forms take no arguments and return the same order list as the properties, so
    ''' call sites written with parentheses reach the same control.
    ''' </summary>
    Private Function GetLwOrdersList1() As InheritedList.InheritedVirtualListfast
        Return vsvlistOrders
    End Function
    Private Function getFasttraderlist() As InheritedList.InheritedVirtualListfast
        Return vsvlistOrders
    End Function
    Private ReadOnly Property ETIRecentOrders As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    ''' <summary>The second list of the window (the list panel's copy).</summary>
    Private ReadOnly Property SnapshotModeControl As InheritedList.InheritedVirtualListfast
        Get
            ' Unlike the aliases above, this one returns vsvlistOrdersCopy, a separate list, so
            ' work done through it does not touch the rows of vsvlistOrders.
            Return vsvlistOrdersCopy
        End Get
    End Property
    ''' <summary>The trade list of the window's trade panel.</summary>
    Private ReadOnly Property lvwTradeList As InheritedList.InheritedVirtualListfast
        Get
            ' The trade list is a third, separate control; nothing read through lvwTradeList
            ' changes the order lists.
            Return ctlTradeInheritedListview
        End Get
    End Property
    ''' <summary>The filter control of the window.</summary>
    Friend ReadOnly Property frmSearchCntrl As SearchControl.SearchControl
        Get
            ' All five filter names return cmpaccntdetails. InitTemplate sets the market through
            ' ucReadLM, so the change lands in the same control that frmSearchCntrl,
            ' UcSearchByList, ctlFilter and GlobalListViewNavigator read.
            Return cmpaccntdetails
        End Get
    End Property
    Friend ReadOnly Property ucReadLM As SearchControl.SearchControl
        Get
            Return cmpaccntdetails
        End Get
    End Property
    Friend ReadOnly Property UcSearchByList As SearchControl.SearchControl
        Get
            Return cmpaccntdetails
        End Get
    End Property
    Friend ReadOnly Property ctlFilter As SearchControl.SearchControl
        Get
            Return cmpaccntdetails
        End Get
    End Property
    Friend ReadOnly Property GlobalListViewNavigator As SearchControl.SearchControl
        Get
            Return cmpaccntdetails
        End Get
    End Property
    ''' <summary>The list, as the windows that filter the book give it the focus.</summary>
    Friend ReadOnly Property FocusOnGrid As InheritedList.InheritedVirtualListfast
        Get
            ' This is Friend rather than Private so that other windows of the same assembly can
            ' reach the list; it returns vsvlistOrders, like the aliases above.
            Return vsvlistOrders
        End Get
    End Property
    ''' <summary>The quick search bar, which the masters window hides when it holds the book.</summary>
    Friend ReadOnly Property pnlFind As GUI.cmpPanel
        Get
            ' This is the same panel that pnlsetbox returns, so hiding it through one name hides
            ' it for both.
            Return cmppnlquicksearch
        End Get
    End Property
    ''' <summary>The combined book check box of the window.</summary>
    Private ReadOnly Property chkCombinedBook As GUI.cmpCheckbox
        Get
            ' chkCombinedBook is the only name that reads chkShowCombinedBook.
            Return chkShowCombinedBook
        End Get
    End Property
    ''' <summary>The main window, which owns the book.</summary>
    Private ReadOnly Property OMSMDI As frmMDI
        Get
            ' All the main window aliases read gfrmMDIMain at the moment of the call, so they
            ' return Nothing while that global is unset. SendFocusBack checks for Nothing before
            ' it calls Activate.
            Return gfrmMDIMain
        End Get
    End Property
    Private ReadOnly Property objMDI As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property
    Private ReadOnly Property frmOrderEntry_Refence As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property
    Private ReadOnly Property MainForm As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property
    ''' <summary>The main window, whose idle timer a refresh of the book resets.</summary>
    Private ReadOnly Property M_OBJLASTREFTIME As frmMDI
        Get
            ' Despite its name, this returns the main window object, the same one as OMSMDI, not a
            ' time value.
            Return gfrmMDIMain
        End Get
    End Property
    Private ReadOnly Property GenericTransfer As frmMDI
        Get
            Return gfrmMDIMain
        End Get
    End Property
    ''' <summary>The logged-in user (id, login id, type, session key, sub users).</summary>
    Private ReadOnly Property GlobalMethods As UtilityLoginDetails
        Get
            ' The user aliases read gobjUtilityLoginDetails on every access, so a replaced login
            ' object is seen at once through all six names.
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private ReadOnly Property TWSBean As UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private ReadOnly Property USER_BEAN As UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private ReadOnly Property M_OBJUSERBEAN As UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private ReadOnly Property objUserBean As UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    Private ReadOnly Property g_UserConfig As UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    ''' <summary>The exchange, market and segment table.</summary>
    Private ReadOnly Property ExchangeManager As UtilityEMS
        Get
            ' Each read calls UtilityEMS.GetInstance, so all six names give whatever instance that
            ' call returns at that moment.
            Return UtilityEMS.GetInstance
        End Get
    End Property
    Private ReadOnly Property oExchangeMaster As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property
    Private ReadOnly Property objExchangeMaster As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property
    Private ReadOnly Property FasttradeLok As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property
    Private ReadOnly Property COMMON_FUNCTION As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property
    Private ReadOnly Property MarketInterface As UtilityEMS
        Get
            Return UtilityEMS.GetInstance
        End Get
    End Property
    ''' <summary>The scrip master.</summary>
    Private ReadOnly Property ScriptMaster As UtilityScript
        Get
            ' The three scrip names read gobjUtilityScript on every access.
            Return gobjUtilityScript
        End Get
    End Property
    Private ReadOnly Property oScripMaster As UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property
    Private ReadOnly Property Scripts As UtilityScript
        Get
            Return gobjUtilityScript
        End Get
    End Property
    ''' <summary>The sockets of the session: the broadcast feed and the order connection.</summary>
    Private ReadOnly Property BroadCastSocket As SocketConnection.SocketHelper
        Get
            ' BroadCastSocket reads gobjReceiveSocket. g_SocketConnection and gobjOrderSocket both
            ' read gobjInteractiveSocket. These are two different sockets, so swapping one name
            ' for another changes which connection a call uses.
            Return gobjReceiveSocket
        End Get
    End Property
    Private ReadOnly Property g_SocketConnection As SocketConnection.SocketHelper
        Get
            Return gobjInteractiveSocket
        End Get
    End Property
    Private ReadOnly Property gobjOrderSocket As SocketConnection.SocketHelper
        Get
            Return gobjInteractiveSocket
        End Get
    End Property
    ''' <summary>The filter's status and book type choices, its order number box and time pickers.</summary>
    Private ReadOnly Property cmbStatus As GUI.cmpCombobox
        Get
            ' cmbStatus, cboStatus, cbxOrdersType and cmbTradePosition all return
            ' cmplblcombosubtype. The constructor fills that control from mStrStatus, so all four
            ' names see the status list.
            Return cmplblcombosubtype
        End Get
    End Property
    Private ReadOnly Property cboStatus As GUI.cmpCombobox
        Get
            Return cmplblcombosubtype
        End Get
    End Property
    Private ReadOnly Property cmbbooktype As GUI.cmpCombobox
        Get
            ' cmbbooktype reads cmplblcombomarket, the control the constructor fills from
            ' mStrBookType.
            Return cmplblcombomarket
        End Get
    End Property
    Private ReadOnly Property cbxOrdersType As GUI.cmpCombobox
        Get
            Return cmplblcombosubtype
        End Get
    End Property
    Private ReadOnly Property cmbTradePosition As GUI.cmpCombobox
        Get
            Return cmplblcombosubtype
        End Get
    End Property
    Private ReadOnly Property TxtOrdNo As GUI.cmpTextbox
        Get
            ' The order number box of the filter is the cmplbltextsugam text box.
            Return cmplbltextsugam
        End Get
    End Property
    Private ReadOnly Property dtpCreatedTime As DateTimePicker
        Get
            ' The created time reads DateTimePicker1 and the modified time reads dtpDateTo; they
            ' are two separate pickers.
            Return DateTimePicker1
        End Get
    End Property
    Private ReadOnly Property dtpModifiedTime As DateTimePicker
        Get
            Return dtpDateTo
        End Get
    End Property
    ''' <summary>The window's panels: the filter, the quick search bar, its container and the list panel.</summary>
    Private ReadOnly Property pnltop As GUI.cmpPanel
        Get
            ' pnltop and pnlViewSetting both return cmppnllistfilter. OnF5Key makes pnltop
            ' visible, which shows the same panel that pnlViewSetting names.
            Return cmppnllistfilter
        End Get
    End Property
    Private ReadOnly Property pnlsetbox As GUI.cmpPanel
        Get
            ' pnlsetbox and pnlFind are one panel. pnlSearch reads its container, a different
            ' control.
            Return cmppnlquicksearch
        End Get
    End Property
    Private ReadOnly Property pnlSearch As GUI.cmpPanel
        Get
            Return cmppnlquicksearchConntainer
        End Get
    End Property
    Private ReadOnly Property pnlListView As GUI.cmpPanel
        Get
            ' pnlListView and pnlScreenView both return cmppnllist.
            Return cmppnllist
        End Get
    End Property
    Private ReadOnly Property pnlScreenView As GUI.cmpPanel
        Get
            Return cmppnllist
        End Get
    End Property
    Private ReadOnly Property pnlViewSetting As GUI.cmpPanel
        Get
            Return cmppnllistfilter
        End Get
    End Property
    Private ReadOnly Property pnlCombBook As GUI.cmpPanel
        Get
            ' pnlCombBook reads cmppnlconnection.
            Return cmppnlconnection
        End Get
    End Property
#End Region

#Region "The session and the program's tables under the names the book uses"
    ''' <summary>The defaults and tables that the book's filter starts from.</summary>
    Private NotInheritable Class GeneralClass
        ''' <summary>An empty filter value.</summary>
        Public Const GetDefaultSeriesString As String = ""
        ''' <summary>No exchange, market, segment or token chosen.</summary>
        Public Const GetDefaultToken As String = "0"
        ''' <summary>
        ''' A Const can only take a compile-time constant, so Constants.General.ALL must itself be
        ''' declared as a constant for this line to compile.
        ''' </summary>
        Public Const GetAllString As String = Constants.General.ALL
        ''' <summary>
        ''' The default and minimum strike are strings, "0" and "-1", so they compare as text and
        ''' not as numbers.
        ''' </summary>
        Public Const GetDefaultStrikeString As String = "0"
        Public Const GetMinStrikeString As String = "-1"
        Public Const GetContractGroupString As String = ""
        ''' <summary>
        ''' The filter error text ends in ": ", so a message appended directly reads, for example,
        ''' "Order list filter: bad date".
        ''' </summary>
        Public Const GetOrderListLogString As String = "Order list opened"
        Public Const GetFilterErrorString As String = "Order list filter: "
        ''' <summary>
        ''' Shared fields hold one value for every book window and default to False; setting the
        ''' flag in one window changes it for all of them.
        ''' </summary>
        Public Shared IsSmarketNseEBSX As Boolean
        ''' <summary>
        ''' objOpenForms and objOpenDtables are created once for the class and shared across
        ''' windows. ArrayList and Hashtable do not lock themselves, so writes from more than one
        ''' thread need outside locking.
        ''' </summary>
        Public Shared objOpenForms As New ArrayList
        Public Shared objOpenDtables As New Hashtable
        ''' <summary>
        ''' The shared properties read the globals again on each access and keep no copy.
        ''' </summary>
        Public Shared ReadOnly Property objUtilityEMS As UtilityEMS
            Get
                Return UtilityEMS.GetInstance
            End Get
        End Property
        Public Shared ReadOnly Property objContracts As UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
        Public Shared ReadOnly Property LoginDetails As UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
    End Class

    ''' <summary>The session: the main window, the user, the server requests and the order socket.</summary>
    Private NotInheritable Class CurrentSession
        ''' <summary>
        ''' These shared flags start False, except enableBroadCasting, which starts True. A change
        ''' to any of them applies to every book window.
        ''' </summary>
        Public Shared ShowDefaultYesOnCancelDialog As Boolean
        Public Shared gblnIsCashtamizerOn As Boolean
        Public Shared gblnCancelOrderOnBrodcast As Boolean
        Public Shared blnEnableReliability As Boolean
        Public Shared enableBroadCasting As Boolean = True
        ''' <summary>
        ''' HashStocksDetailsInfo is one Hashtable shared by all book windows.
        ''' </summary>
        Public Shared HashStocksDetailsInfo As New Hashtable
        Public Shared ReadOnly Property ApplicationTitle As String
            Get
                ' ApplicationTitle returns GUI.Constants.MY_TITLE. The CD helpers and both
                ' OpenMessageBox overloads use it as the caption of every box they show.
                Return GUI.Constants.MY_TITLE
            End Get
        End Property
        Public Shared ReadOnly Property HostForm As frmMDI
            Get
                Return gfrmMDIMain
            End Get
        End Property
        Public Shared ReadOnly Property objUserinfo As UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
        Public Shared ReadOnly Property objOMC As UtilityEMS
            Get
                Return UtilityEMS.GetInstance
            End Get
        End Property
        ''' <summary>
        ''' Despite its name, this returns gobjInteractiveSocket, the order connection, and not the
        ''' broadcast socket.
        ''' </summary>
        Public Shared ReadOnly Property mMarketDataProviderAdapter As SocketConnection.SocketHelper
            Get
                Return gobjInteractiveSocket
            End Get
        End Property
        ''' <summary>
        ''' The two overloads differ only in the buttons argument; text, title and heading go to
        ''' ShowMessageBox unchanged and in the same order.
        ''' </summary>
        Public Shared Function ShowMessage(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
            Return ShowMessageBox(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjButtons, pobjIcon)
        End Function
        Public Shared Function ShowMessage(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon) As DialogResult
            Return ShowMessageBox(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjIcon)
        End Function
        ''' <summary>
        ''' requestData goes to GetDataFromServer, and requestQueuedData below goes to
        ''' GetDataFromInteractiveServer. Both pass every argument through and return the reply
        ''' string.
        ''' </summary>
        Public Shared Function requestData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
        ''' <summary>The same request through the order server.</summary>
        Public Shared Function requestQueuedData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromInteractiveServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
    End Class

    ''' <summary>The local order tables of the user.</summary>
    Private NotInheritable Class AppData
        ''' <summary>
        ''' One SqlConnection, created without a connection string, is shared by every book window.
        ''' Nothing here opens it.
        ''' </summary>
        Public Shared LocalDb As New SqlClient.SqlConnection
        ''' <summary>
        ''' LastLoginId reads UserId from the login object each time it is read.
        ''' </summary>
        Public Shared ReadOnly Property LastLoginId As Long
            Get
                Return gobjUtilityLoginDetails.UserId
            End Get
        End Property
        ''' <summary>
        ''' Inside AppData, ExchangeManager returns the scrip master, whereas the form's own
        ''' ExchangeManager property returns UtilityEMS. The same name gives a different object
        ''' depending on whether it is qualified with AppData.
        ''' </summary>
        Public Shared ReadOnly Property ExchangeManager As UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
        Public Shared ReadOnly Property DictIdToMarket As UtilityEMS
            Get
                Return UtilityEMS.GetInstance
            End Get
        End Property
    End Class
#End Region

#Region "Tables of texts and field names"
    ''' <summary>The theme colours of the window's panels and texts.</summary>
    Private NotInheritable Class ThemeColors
        ''' <summary>
        ''' The colour components are shared, so a change made in one window affects every book
        ''' window. The foreground starts at 0, 0, 0 and the background at 247 for each component.
        ''' </summary>
        Public Shared ForeRed As Integer = 0
        Public Shared ForeGreen As Integer = 0
        Public Shared ForeBlue As Integer = 0
        Public Shared BackRed As Integer = 247
        Public Shared BackGreen As Integer = 247
        Public Shared BackBlue As Integer = 247
    End Class
    ''' <summary>Field names of the order records a notification carries.</summary>
    Private NotInheritable Class MultiLegReferenceFields
        ''' <summary>
        ''' Each field name constant holds its own name as text, so a record lookup matches only a
        ''' field spelled exactly this way.
        ''' </summary>
        Public Const BoardLotQty As String = "BoardLotQty"
        Public Const BranchID As String = "BranchID"
        Public Const LEAVES_QTY As String = "LEAVES_QTY"
        Public Const OrderType As String = "OrderType"
        Public Const QUANTITY As String = "QUANTITY"
        Public Const Q_FIELD1 As String = "Q_FIELD1"
        Public Const Q_FIELD2 As String = "Q_FIELD2"
        Public Const SYMBOL_CODE As String = "SYMBOL_CODE"
        Public Const TOTAL_BUYQTY As String = "TOTAL_BUYQTY"
        Public Const TOTAL_SELLQTY As String = "TOTAL_SELLQTY"
        Public Const TRADED_QTY As String = "TRADED_QTY"
        Public Const TRADE_PRICE As String = "TRADE_PRICE"
    End Class
    ''' <summary>Log texts and field names of the notification handling.</summary>
    Private NotInheritable Class ResStockConstants
        ''' <summary>
        ''' These values equal their names, so a log line shows the key text itself, for example
        ''' "ON_DATA_DONE".
        ''' </summary>
        Public Const DONE_UPDATING_INDICES As String = "DONE_UPDATING_INDICES"
        Public Const ERROR_UPDATING_INDICES As String = "ERROR_UPDATING_INDICES"
        Public Const NO_RECORDS_TO_UPDATE As String = "NO_RECORDS_TO_UPDATE"
        Public Const ON_DATA_DONE As String = "ON_DATA_DONE"
        Public Const ON_DATA_ERROR_NOTIFICATION As String = "ON_DATA_ERROR_NOTIFICATION"
        Public Const ON_DATA_NOTIFICATION_START As String = "ON_DATA_NOTIFICATION_START"
        Public Const ON_DATA_STARTED As String = "ON_DATA_STARTED"
        Public Const ORDER_QTY_FIELD As String = "ORDER_QTY_FIELD"
        Public Const START_UPDATING_INDICES As String = "START_UPDATING_INDICES"
        Public Const SUPERKEY_NON_INITIALIZED As String = "SUPERKEY_NON_INITIALIZED"
        Public Const TOTAL_RECORDS_UPDATED As String = "TOTAL_RECORDS_UPDATED"
        Public Const TRADED_QTY_FIELD As String = "TRADED_QTY_FIELD"
    End Class
    ''' <summary>Trade book texts and field names.</summary>
    Private NotInheritable Class SRMMessages
        Public Const FFVO As String = "FFVO"
        Public Const OrdTyp As String = "OrdTyp"
        Public Const OrderB As String = "OrderB"
        ''' <summary>
        ''' OrderBók holds the prefix "OrderBook: "; the text that follows the colon and space is
        ''' appended to it.
        ''' </summary>
        Public Const OrderBók As String = "OrderBook: "
        Public Const TRADBK_ANTY_A As String = "TRADBK_ANTY_A"
        Public Const TRADBK_ANTY_C As String = "TRADBK_ANTY_C"
    End Class
    ''' <summary>Messages of the bulk release.</summary>
    Private NotInheritable Class LocalizedMessage
        ''' <summary>
        ''' The message constants hold their own names, such as "Message24", and not the message
        ''' text.
        ''' </summary>
        Public Const Message24 As String = "Message24"
        Public Const Message31 As String = "Message31"
        Public Const Message37 As String = "Message37"
        Public Const Message40 As String = "Message40"
        Public Const Message41 As String = "Message41"
        Public Const Message42 As String = "Message42"
        Public Const Message44 As String = "Message44"
    End Class
    ''' <summary>Column names of the order list.</summary>
    Private NotInheritable Class LVOColumn
        ''' <summary>
        ''' The column names hold their own identifiers, so a column is found only if the list names
        ''' it exactly this way.
        ''' </summary>
        Public Const ORDER_COLUMN_BLOCKDEAL As String = "ORDER_COLUMN_BLOCKDEAL"
        Public Const ORDER_COLUMN_CLIENTTYPE As String = "ORDER_COLUMN_CLIENTTYPE"
        Public Const ORDER_COLUMN_DAYFILL_RETENTION_STATUS As String = "ORDER_COLUMN_DAYFILL_RETENTION_STATUS"
        Public Const ORDER_COLUMN_PROTYPE As String = "ORDER_COLUMN_PROTYPE"
    End Class
    ''' <summary>Column names of the order list totals.</summary>
    Private NotInheritable Class OrderListConstants
        ''' <summary>
        ''' column_treprice here matches the form-level constant of the same name and value.
        ''' </summary>
        Public Const column_currency As String = "column_currency"
        Public Const column_status As String = "column_status"
        Public Const column_treprice As String = "column_treprice"
    End Class
    ''' <summary>Log texts.</summary>
    Private NotInheritable Class CommonMessages
        Public Const ERROR_WHILE_SENDING_LOAD_REQUEST As String = "ERROR_WHILE_SENDING_LOAD_REQUEST"
    End Class
    ''' <summary>Status bar captions.</summary>
    Private NotInheritable Class Session
        ''' <summary>
        ''' The captions end in " : " so that a count appended after them reads, for example,
        ''' "Records : 12" or "Net Turnover : 5000".
        ''' </summary>
        Public Const CHANGEINBROKERHASHTBALE As String = "Records : "
        Public Const NET_TRNVR As String = "Net Turnover : "
    End Class
    ''' <summary>Names of the list windows.</summary>
    Private NotInheritable Class ListViewControlNames
        Public Const ListOrderWindowName As String = "ListOrderWindowName"
    End Class
    ''' <summary>Order states.</summary>
    Private NotInheritable Class NewOrderRes
        ''' <summary>
        ''' The state texts are upper case with a space inside, so an ordinal comparison matches
        ''' "PENDING CANCEL" but not "Pending Cancel".
        ''' </summary>
        Public Const OSTT_PEN_CANCEL As String = "PENDING CANCEL"
    End Class
    ''' <summary>Order states and their codes.</summary>
    Private NotInheritable Class MultiLegStatusResource
        ''' <summary>
        ''' CXL_STATUS pairs the text "CANCELLED" with its code "4". A state can be matched either
        ''' by the text a row shows or by the code a record carries.
        ''' </summary>
        Public Const OST_PEN_CNF As String = "PENDING CONFIRMATION"
        Public Const CXL_STATUS As String = "CANCELLED"
        Public Const CXL_STATUS_VALUE As String = "4"
    End Class
    ''' <summary>Separators of a reply.</summary>
    Private NotInheritable Class ASCIIConstants
        ''' <summary>
        ''' Despite its name, TILDE equals Delimiters.RecordDelimiter. LF is vbLf alone, so a reply
        ''' split on it leaves any carriage return at the end of each line.
        ''' </summary>
        Public Const TILDE As String = Delimiters.RecordDelimiter
        Public Const LF As String = vbLf
    End Class
    ''' <summary>Separators of a record.</summary>
    Private NotInheritable Class SystemConstants
        ''' <summary>
        ''' The start token and the end token are the same delimiter, so a record is whatever lies
        ''' between two occurrences of it.
        ''' </summary>
        Public Const RECORD_START_TOKEN As String = Delimiters.RecordDelimiter
        Public Const RECORD_END_TOKEN As String = Delimiters.RecordDelimiter
    End Class
    ''' <summary>Positions of the fields of a notification record.</summary>
    Private NotInheritable Class FieldPosition
        ''' <summary>
        ''' These are zero-based indexes into a record that has been split into fields. For example,
        ''' p_3_RecordData picks the fourth field and p_4_TYPE the fifth.
        ''' </summary>
        Public Const p_0_RecordType As Integer = 0
        Public Const p_1_ID As Integer = 1
        Public Const p_3_RecordData As Integer = 3
        Public Const p_4_TYPE As Integer = 4
    End Class
    ''' <summary>What a refresh does.</summary>
    Private NotInheritable Class OperationTypes
        Public Const RefreshGrid As String = "RefreshGrid"
    End Class
    ''' <summary>Market watch types opened from the book.</summary>
    Private NotInheritable Class DictionaryForm
        ''' <summary>
        ''' The list order market watch type is the text "Default".
        ''' </summary>
        Public Const LISTORDER As String = "Default"
    End Class
    ''' <summary>Order types of a modification.</summary>
    Private NotInheritable Class SpecialConstants
        Public NotInheritable Class OrderTypes
            ''' <summary>
            ''' The modification order types are upper-case words, for example "STOPLIMIT" written
            ''' as one word.
            ''' </summary>
            Public Const Market As String = "MARKET"
            Public Const Limit As String = "LIMIT"
            Public Const StopLimit As String = "STOPLIMIT"
        End Class
    End Class
    ''' <summary>The time of the order server.</summary>
    Private NotInheritable Class GlobalCascardingInfo
        ''' <summary>
        ''' SystemTime returns Date.Now, the local clock, freshly at every read, so two reads a
        ''' moment apart give different values.
        ''' </summary>
        Public Shared ReadOnly Property SystemTime As Date
            Get
                Return Date.Now
            End Get
        End Property
    End Class
#End Region

#Region "Routines the partial files call under other names"
    ''' <summary>
    ''' m_objListView is one more name for vsvlistOrders.
    ''' </summary>
    Private ReadOnly Property m_objListView As InheritedList.InheritedVirtualListfast
        Get
            Return vsvlistOrders
        End Get
    End Property
    ''' <summary>
    ''' COMMA and CHR_COMMA, further down, hold the same text, so joins built with either give
    ''' identical strings.
    ''' </summary>
    Private Const SPACE As String = " "
    Private Const COMMA As String = ","
    ''' <summary>Starts the book's filter from the scrip given: its symbol, series, instrument, exchange and market.</summary>
    Private Sub InitTemplate(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentName As String, ByVal pstrExchange As String, ByVal pstrMarket As String)
        ' The symbol, series and instrument are always set, even to empty text, which clears any
        ' earlier value.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        SetInstrumentName = pstrInstrumentName
        ' The exchange and the market are set only when the text is non-empty, so passing "" keeps
        ' the filter's current choice. The market goes to the filter control through ucReadLM.
        If pstrExchange.Length > 0 Then SetExchange = pstrExchange
        If pstrMarket.Length > 0 Then ucReadLM.selectedMarket = pstrMarket
    End Sub
    ''' <summary>
    ''' These delegate types let a call be handed to the UI thread with BeginInvoke or Invoke, with
    ''' a string argument, a Boolean argument or none.
    ''' </summary>
    Private Delegate Sub SetDelegatedString(ByVal pstrData As String)
    Private Delegate Sub FunctionCallDelegate(ByVal pblnEnable As Boolean)
    Private Delegate Sub InvokeDelegate()
    ''' <summary>Gives the window of the handle the focus.</summary>
    Private Function SetFocus(ByVal plngHandle As Long) As IntPtr
        ' The Long handle is wrapped in an IntPtr. In a 32-bit process the IntPtr constructor
        ' throws OverflowException for a value that does not fit in 32 bits.
        Return SetFocusApi(New IntPtr(plngHandle))
    End Function
    ''' <summary>The list's change event: the same refresh as when the list completes one.</summary>
    Private Sub ObjListOrd_ItemsChanged(ByVal pobjSender As Object, ByVal e As FasTradeListview.ItemsChangedEventArgs)
        ' A change event of the list is forwarded with its sender and arguments to
        ' FormListOrder_RefreshComplete, so both events run the same code.
        FormListOrder_RefreshComplete(pobjSender, e)
    End Sub
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        ' EnableDisableControls and QuantityNCurrencyMarketField both forward to
        ' frmListOrders_EnableDisable with the same Boolean.
        frmListOrders_EnableDisable(pblnEnable)
    End Sub
    Private Sub AdjustQtyAndNavDecimal()
        ' Adjusting the quantity and NAV decimals runs AdjustAvgPrcDecimal.
        AdjustAvgPrcDecimal()
    End Sub
    Private Sub LoadOrderBookFirstTime(ByVal pstrData As String)
        ' The first load and every list reply both end in PopulateOrdersList. Only a modification
        ' reply goes to RefreshOrdersList instead.
        PopulateOrdersList(pstrData)
    End Sub
    ''' <summary>The order list reply of a request: the list is filled from it.</summary>
    Private Sub ProcessListOrdersResponse(ByVal pstrResponse As String)
        PopulateOrdersList(pstrResponse)
    End Sub
    ''' <summary>The reply of a modification sent from the book: the list is refreshed from it.</summary>
    Private Sub PerformOrdModResponse(ByVal pstrResponse As String)
        RefreshOrdersList(pstrResponse)
    End Sub
    ''' <summary>The reply of a request for the book or of an order sent from it.</summary>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        ' Off the UI thread, the call posts itself to the window with the same two arguments and
        ' returns. On the UI thread InvokeRequired is False, so the list is filled. Without the
        ' Return the list would also be filled from the wrong thread.
        If Me.InvokeRequired Then
            ' BeginInvoke does not wait, so the caller continues before the list has been filled
            ' from pstrResult.
            Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), New Object() {pstrResult, pstrOrdNumber})
            Return
        End If
        PopulateOrdersList(pstrResult)
    End Sub
    ''' <summary>A column's values in the chosen rows: the checked ones where asked and the list shows check boxes, else the selected ones.</summary>
    Private Function GetChosenValues(ByVal pstrColumn As String, ByVal pblnChecked As Boolean) As List(Of String)
        ' Returns an empty list rather than Nothing, so callers can join or loop over the result
        ' without checking it.
        Dim lobjValues As New List(Of String)
        Dim lintColumn As Integer = vsvlistOrders.GetColumnIndex(pstrColumn)
        ' Checked rows are used only when pblnChecked is True and the list shows check boxes;
        ' otherwise the selected rows are used. For example, with check boxes off, asking for
        ' checked rows still returns the selected ones.
        Dim lobjItems As ArrayList = If(pblnChecked AndAlso vsvlistOrders.CheckBoxes, vsvlistOrders.CheckedItems, vsvlistOrders.SelectedItems)
        ' An unknown column name gives GetColumnIndex a negative index, and then the result is
        ' empty instead of reading a wrong column.
        If lintColumn < 0 OrElse lobjItems Is Nothing Then Return lobjValues
        For Each lobjItem As ListViewItem In lobjItems
            ' Each value is trimmed, so " 101 " becomes "101" before it is joined into a request.
            lobjValues.Add(lobjItem.SubItems(lintColumn).Text.Trim)
        Next
        Return lobjValues
    End Function
    ''' <summary>The ids of the chosen orders, comma separated.</summary>
    Private Function GetSelectedOEID(ByVal pblnChecked As Boolean) As String
        ' The ids are joined with a comma. Rows holding 101 and 102 give "101,102"; a single row
        ' gives "101" with no comma; no rows give an empty string.
        Return String.Join(CHR_COMMA, GetChosenValues(Constants.Orders.OE_ID, pblnChecked))
    End Function
    ''' <summary>The order ids a cancellation sends: all the orders of the book or the chosen ones.</summary>
    Private Function BuildDELMessage(ByVal pblnAll As Boolean) As String
        ' A cancel-all takes its ids from GetAllOEIDs and ignores what is checked or selected.
        If pblnAll Then Return GetAllOEIDs()
        ' For a chosen cancellation, True asks for the checked rows, or the selected rows when the
        ' list shows no check boxes.
        Return GetSelectedOEID(True)
    End Function
    ''' <summary>The id of the order a cancellation names: the chosen order's.</summary>
    Private Function GetView(ByVal pblnChecked As Boolean) As String
        ' GetView returns the same comma-joined ids as GetSelectedOEID.
        Return GetSelectedOEID(pblnChecked)
    End Function
    ''' <summary>The same requests, sent through the order server.</summary>
    Private Sub AddToIncomingQueue(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pstrAction As String, ByVal pstrOrderNumber As String)
        ' The request goes through the order server with no callback delegate and with the
        ' order-book flag False. Its reply string is discarded.
        GetDataFromInteractiveServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, Nothing, False, pstrOrderNumber)
    End Sub
    Private Sub ApplyCurrentFilters(ByVal pobjSource As Object, ByVal pblnReset As Boolean)
        ' Column filtering is reset first when asked, so ReApplyFilters then starts from
        ' unfiltered columns. It gets EventArgs.Empty as if it had been raised as an event.
        If pblnReset Then vsvlistOrders.ResetColumnFiltering()
        ReApplyFilters(pobjSource, EventArgs.Empty)
    End Sub
    ''' <summary>Gives the focus back to the main window.</summary>
    Private Sub SendFocusBack(ByVal pblnToMainWindow As Boolean)
        ' Nothing happens when pblnToMainWindow is False or when there is no main window yet.
        If pblnToMainWindow AndAlso OMSMDI IsNot Nothing Then OMSMDI.Activate()
    End Sub
    Private Sub CloseTabbedForm(ByVal pblnHide As Boolean)
        ' Hide keeps the window and its list for a later Show, whereas Close ends the window.
        If pblnHide Then Me.Hide() Else Me.Close()
    End Sub
    Private Sub CDOrderNotSelected()
        ' The CD helpers each show one information box, captioned with the application title and
        ' headed with this window's Text.
        ShowMessageBox(Me, Constants.ErrorMessages.SELECT_VALID_ORDER, CurrentSession.ApplicationTitle, Text, MessageBoxIcon.Information)
    End Sub
    Private Sub CDSymbolToModify()
        ShowMessageBox(Me, Constants.General.ERROR_NO_SCRIP_SELECTED, CurrentSession.ApplicationTitle, Text, MessageBoxIcon.Information)
    End Sub
    Private Sub CDTradesNoOrders()
        ShowMessageBox(Me, Constants.Orders.NO_ORDERS_TO_CANCEL, CurrentSession.ApplicationTitle, Text, MessageBoxIcon.Information)
    End Sub
    ''' <summary>Shows the rows of the list after a fill.</summary>
    Private Sub AddRecordsToListview(ByVal pblnRefresh As Boolean)
        ' Invalidate only schedules a repaint of the virtual list. With False the list is not
        ' repainted here.
        If pblnRefresh Then vsvlistOrders.Invalidate()
    End Sub
#End Region

#Region "Listing the book"
    ''' <summary>The filter of the book under the name its openers call it by: the same values as the
    ''' filter control's fill, with the from and to times where they are given.</summary>
    Private Sub SetListOrderFilter(ByVal account As String, ByVal exchange As String, ByVal market As String, ByVal segment As String, ByVal token As String, ByVal symbol As String, ByVal series As String, ByVal instrumentType As String, ByVal displayExpiryDate As String, ByVal strikePrice As String, ByVal optionType As String, ByVal buySell As String, ByVal intraday As String, ByVal group As String, ByVal bookType As String, ByVal aggregate As String, ByVal status As String, ByVal expiryDate As String, ByVal orderNo As String, Optional ByVal pstrStartTime As String = "", Optional ByVal pstrEndTime As String = "")
        ' The arrays must exist before Populate writes into them, so PrepareRequestFields runs
        ' first. A repeat call leaves them as they are.
        PrepareRequestFields()
        ' Populate gets String.Empty for its last two arguments; the times are written separately
        ' afterwards.
        Populate(account, exchange, market, segment, token, symbol, series, instrumentType, displayExpiryDate, strikePrice, optionType, buySell, intraday, group, bookType, aggregate, status, expiryDate, orderNo, String.Empty, String.Empty)
        ' The start and end times go into slots 21 and 22 of userFields only when they are given.
        ' For example, "09:15:00" as the start lands in userFields(21). An empty time leaves
        ' whatever Populate wrote to that slot.
        If pstrStartTime.Length > 0 Then userFields(21) = pstrStartTime
        If pstrEndTime.Length > 0 Then userFields(22) = pstrEndTime
    End Sub

    ''' <summary>The request's field names and value slots, made once.</summary>
    Private Sub PrepareRequestFields()
        ' A non-Nothing strFields marks the arrays as made, so only the first call sizes and fills
        ' them. Later calls keep their contents and do not set mblnFirstTime again.
        If strFields IsNot Nothing Then Return
        ' ReDim with 25 gives 26 elements, indexes 0 to 25, which leaves room for slots 21 and 22
        ' that SetListOrderFilter writes.
        ReDim strFields(25)
        ReDim userFields(25)
        ReDim strNeighbourFields(1)
        ReDim repoNeighbourFields(18)
        ReDim FrontOfficeFields(18)
        ReDim arrdefaultValues(8)
        ' PoputalFields runs after every ReDim, so it fills arrays that already have their final
        ' sizes.
        PoputalFields()
        mblnFirstTime = True
    End Sub

    ''' <summary>Lists the book: clears it first when asked, then lists as ListOrders does.</summary>
    Public Sub ListOrder(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pblnClearList As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        ' The list is cleared only when asked, when no record arrives, and when on the UI thread.
        ' Called from another thread, the clear is skipped and ListOrders moves itself to the UI
        ' thread.
        If pblnClearList AndAlso pobjRecordHelper Is Nothing AndAlso Not Me.InvokeRequired Then EmptyOrdersList()
        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Lists the book: an order's record that arrives is put in the list; otherwise the filter is read
    ''' from the filter control where asked (the order number, account, exchange and token given take
    ''' the control's place) and the order list is asked of the server, whose reply fills the list.
    ''' </summary>
    Public Sub ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)
        ' Off the UI thread, all nine arguments are posted to the window and the method returns at
        ' once; the work runs later on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_ListOrders(AddressOf ListOrders), pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
            Return
        End If
        ' The prefix is set before the branch, so it applies both to an arriving record and to a
        ' server request.
        SetPrefix(pblnSetPrefix)
        ' An arriving record goes straight into the list with SetMessage, and no request is sent
        ' to the server.
        If pobjRecordHelper IsNot Nothing Then
            vsvlistOrders.SetMessage(pobjRecordHelper)
            Return
        End If
        ' The arrays must exist before ListOrderFilter and GetRequestData read or write them.
        PrepareRequestFields()
        ' The filter is read from the control only when asked. The order number, user id, exchange
        ' and token are passed for ListOrderFilter to use.
        If pblnGetValuesFromControl Then ListOrderFilter(pstrOrdNum, pstrUsId, pstrExch, pstrToken)
        ' The field names and user values go to the list-order URL with False as the last
        ' argument.
        GetRequestData(OrderConstants.URL_LIST_ORDER, strFields, userFields, False)
    End Sub
#End Region

#Region "Windows and lists of the session"
    ''' <summary>
    ''' These lists and the form are created for each book window and are not shared between
    ''' windows.
    ''' </summary>
    Private g_colMDIChildWindows As New ArrayList
    Private FormsColl As New ArrayList
    Private objKeyMap As Object
    Private frmViewOrder As New Form
    ''' <summary>The tab bar of the main window; the book opens without one.</summary>
    Private MDITabs As System.Windows.UIElement
    ''' <summary>The client the book is opened for from the investor-wise position.</summary>
    Private NotInheritable Class frmInvestorWisePosition
        ''' <summary>
        ''' CustUserId is shared and starts empty, so one value holds for all book windows.
        ''' </summary>
        Public Shared CustUserId As String = ""
    End Class
    ''' <summary>The order connection and the exchange table of the main window.</summary>
    Private NotInheritable Class FTIWindow
        ''' <summary>
        ''' Each read creates a new FTIWindow. It holds no state, so its answers always come from
        ''' the current globals.
        ''' </summary>
        Public Shared ReadOnly Property CurrentInstance As FTIWindow
            Get
                Return New FTIWindow
            End Get
        End Property
        Public ReadOnly Property ConnectedToServer As Boolean
            Get
                ' ConnectedToServer is False when the interactive socket is Nothing; otherwise it
                ' returns that socket's own connected flag.
                Return gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer
            End Get
        End Property
        Public ReadOnly Property ScripBar As UtilityEMS
            Get
                Return UtilityEMS.GetInstance
            End Get
        End Property
    End Class
#End Region

#Region "More routines the partial files call under other names"
    ''' <summary>The main window, which shows the broadcast line of an order sent from the book.</summary>
    Private ReadOnly Property BroadcastHelper As frmMDI
        Get
            ' The broadcast helper is the main window global, read at the time of each call.
            Return gfrmMDIMain
        End Get
    End Property
    ''' <summary>
    ''' The transcode is an Integer constant; EnableMultiOrdersEdit converts it with CStr before
    ''' sending it as a request value.
    ''' </summary>
    Private ReadOnly Property ORDER_MODIFICATION_TRANSCODE As Integer
        Get
            Return Constants.Orders.ORDER_MODIFICATION_TRANSCODE
        End Get
    End Property
    ''' <summary>Texts of the cancellation.</summary>
    Private NotInheritable Class Resources
        ''' <summary>
        ''' The cancellation texts hold their own names as values.
        ''' </summary>
        Public Const CancelMsg As String = "CancelMsg"
        Public Const NoOrderSelected As String = "NoOrderSelected"
        Public Const ModifyPrevOrderBeforeCncl As String = "ModifyPrevOrderBeforeCncl"
    End Class
    ''' <summary>The confirmation boxes of the book.</summary>
    Private NotInheritable Class CommonDialog
        ''' <summary>
        ''' EnableCommonDialog is shared and starts True for all book windows.
        ''' </summary>
        Public Shared EnableCommonDialog As Boolean = True
        ''' <summary>
        ''' The heading comes last here, but ShowMessageBox takes it before the buttons, so the
        ''' arguments are reordered when passed on.
        ''' </summary>
        Public Shared Function RoutedWPFMsg(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon, ByVal pstrHeading As String) As DialogResult
            Return ShowMessageBox(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjButtons, pobjIcon)
        End Function
    End Class
    ''' <summary>The scrip master of the contract being traded.</summary>
    Private NotInheritable Class Info
        ''' <summary>
        ''' Token is one shared Info instance. CurrentContractInfo returns that same instance, so
        ''' Info.Token.CurrentContractInfo.ScriptDetails reaches gobjUtilityScript.
        ''' </summary>
        Public Shared ReadOnly Token As New Info
        Public ReadOnly Property CurrentContractInfo As Info
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property ScriptDetails As UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
    End Class
    ''' <summary>The book's trade-wise columns that are kept on a deletion, by exchange, market and side.</summary>
    Private ExchangeWiseNoDeletingColumnIndex As New Hashtable
    ''' <summary>The type of an order as the server reply writes it, as the order entry takes it.</summary>
    Private Function MapResponseStringToOrderType(ByVal pstrOrderType As String) As String
        ' The order type text of a reply is translated by GetOrderString.
        Return GetOrderString(pstrOrderType)
    End Function
    ''' <summary>The controls are kept from use while a release is sent.</summary>
    Private Sub QuantityNCurrencyMarketField(ByVal pblnEnable As Boolean)
        frmListOrders_EnableDisable(pblnEnable)
    End Sub
    ''' <summary>The scrips of the chosen orders, for the market watch a search opens.</summary>
    Private Sub [Redim]()
        ' Redim is a keyword, so the method name needs brackets. The call replaces
        ' mlstSearchCollection with the result of SetTradeSubscription.
        mlstSearchCollection = SetTradeSubscription()
    End Sub
    ''' <summary>Escape in the filter gives the list the focus.</summary>
    Private Sub SearchControl_PreviewKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Only Escape is handled; other keys pass through unchanged.
        If e.KeyCode = Keys.Escape Then vsvlistOrders.Focus()
    End Sub
    ''' <summary>Counts a row into the totals of the book.</summary>
    Private Sub SetOrderCount(ByVal pintIndex As Integer, ByVal pblnDecrement As Boolean)
        ' SetOrderCount and UpdateRowState both pass the row index and the direction to
        ' IncrementOrDecrementTotals.
        IncrementOrDecrementTotals(pintIndex, pblnDecrement)
    End Sub
    Private Sub UpdateRowState(ByVal pintIndex As Integer, ByVal pblnDecrement As Boolean)
        IncrementOrDecrementTotals(pintIndex, pblnDecrement)
    End Sub
    ''' <summary>The totals of the rows shown, for a user who is no administrator.</summary>
    Private Sub ResetVisibleTradeStats()
        ' The call without arguments runs the other overload of IncrementOrDecrementTotals, the
        ' one with no row index.
        IncrementOrDecrementTotals()
    End Sub
    ''' <summary>A book that is not closed stays open behind the main window.</summary>
    Private Sub setTaskbarItemClicked(ByVal pblnHide As Boolean)
        ' With True the window is hidden; with False nothing happens and the window stays as it
        ' is.
        If pblnHide Then Me.Hide()
    End Sub
    ''' <summary>The positions of the list's columns are read again when asked.</summary>
    Private Sub InitializeETIScreens(ByVal pblnReadColumns As Boolean)
        ' The column order is read again only when asked.
        If pblnReadColumns Then setColumnOrder()
    End Sub
    ''' <summary>A message of the notification handling, in the window's status bar.</summary>
    Private Sub mDisplayMessage(ByVal pstrMessage As String)
        ' A Nothing message becomes empty text, so the status bar is cleared rather than given
        ' Nothing.
        sbarTotal.Text = If(pstrMessage, String.Empty)
    End Sub
    Private Sub SetScrollTrue()
        ' Turns scrolling of the order list on.
        vsvlistOrders.Scrollable = True
    End Sub
    ''' <summary>Cancels the chosen orders through the broadcast connection by their trade numbers; False when it cannot.</summary>
    Private Function CancelOrderViaSocket() As Boolean
        ' CancelParams gets the trade numbers of the selected rows (False means selected, not
        ' checked) and an empty second argument, and its result is returned.
        Return CancelParams(GetTraAnno(False), strKey_Empty)
    End Function
    ''' <summary>The trade numbers of the chosen orders, each followed by a pipe.</summary>
    Private Function GetTraAnno(ByVal pblnChecked As Boolean) As String
        Dim lobjNumbers As New System.Text.StringBuilder
        ' Each trade number is followed by a pipe. Two rows holding 11 and 12 give "11|12|", one
        ' row gives "11|", and no rows, or no column named strKey_TRADE_NO, give "".
        For Each lstrNumber As String In GetChosenValues(strKey_TRADE_NO, pblnChecked)
            lobjNumbers.Append(lstrNumber).Append(strKey_Pipe)
        Next
        Return lobjNumbers.ToString
    End Function
    ''' <summary>Sends a new limit price for several orders through the order connection; False when it is not connected or the server refuses.</summary>
    Private Function EnableMultiOrdersEdit(ByVal pstrOrderIds As String, ByVal pstrQuantity As String, ByVal pstrLimitPrice As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean
        ' When the order connection is down, the method returns False before building or sending
        ' anything.
        If Not FTIWindow.CurrentInstance.ConnectedToServer Then Return False
        ' The names and values are parallel arrays: each value must stay at the same position as
        ' its name. The ids, the transcode, the quantity and the limit price are sent in that
        ' order.
        Dim lstrNames() As String = {Constants.Orders.OE_ID, Constants.Orders.OE_TRANSCODE, OE_QUANTITY, OE_LIMIT_PRICE}
        Dim lstrValues() As String = {pstrOrderIds, CStr(ORDER_MODIFICATION_TRANSCODE), pstrQuantity, pstrLimitPrice}
        ' The reply string is wrapped in a RecordHelper so that its fields can be read by
        ' position.
        Dim lobjReply As New RecordHelper(GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_EDIT_ORDER, lstrNames, lstrValues))
        ' The result is True only when field (0, 0) of the reply equals the success flag; any
        ' other value there gives False.
        Return lobjReply.getField(0, 0) = SOCKET_FLAG_SUCCESS
    End Function
    ''' <summary>F5 shows the book's filter: the docked contents of the window, or its filter panel where it docks none.</summary>
    Private Sub OnF5Key(ByVal pobjDockManager As Object, ByVal pblnDocked As Boolean)
        ' The dock manager is typed Object, so ShowAllContents is resolved at run time. An object
        ' without that method throws MissingMemberException.
        If pobjDockManager IsNot Nothing Then
            pobjDockManager.ShowAllContents()
        Else
            ' Without a dock manager, only the filter panel is shown.
            pnltop.Visible = True
        End If
    End Sub
    ''' <summary>The account prefix of the broker's back office.</summary>
    Private Function CURRENT_PREFIX() As String
        ' The prefix is read from the back office control on every call, so a change there is seen
        ' at once.
        Return LoginBackOfficeIdControl.BackOffice.AccountPrefix
    End Function
#End Region

#Region "Requests"
    ''' <summary>
    ''' These four functions all pass every argument to GetDataFromServer and return its reply
    ''' unchanged; they differ only in name.
    ''' </summary>
    Private Function SendData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function
    Private Function SendDataToBackOffice(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function
    Private Function SendRequestForImmediateUpdate(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function
    Private Function ExtractingData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function
    ''' <summary>
    ''' ProcessRequest sends the same request but discards the reply.
    ''' </summary>
    Private Sub ProcessRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String)
        GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Sub
    ''' <summary>
    ''' QueueRequest and CancelQueuedRequest go through the order server instead, by way of
    ''' GetDataFromInteractiveServer.
    ''' </summary>
    Private Sub QueueRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String)
        GetDataFromInteractiveServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Sub
    Private Function CancelQueuedRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pstrMessage As String, ByVal pstrOrderNumber As String) As String
        ' CancelQueuedRequest sends no delegate and False for the order-book flag, and returns the
        ' reply.
        Return GetDataFromInteractiveServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, Nothing, False, pstrOrderNumber)
    End Function
#End Region

#Region "Messages"
    ''' <summary>
    ''' g_AppText and MSG_CAPTION both return the application title.
    ''' </summary>
    Private ReadOnly Property g_AppText As String
        Get
            Return CurrentSession.ApplicationTitle
        End Get
    End Property
    Private ReadOnly Property MSG_CAPTION As String
        Get
            Return CurrentSession.ApplicationTitle
        End Get
    End Property
    Private ReadOnly Property M_STRFORMNAME As String
        Get
            ' Text is read at each access, so the name follows any change to the window's caption.
            Return Text
        End Get
    End Property
    ''' <summary>
    ''' Both overloads always use the application title as the caption and differ only in whether
    ''' buttons are passed.
    ''' </summary>
    Private Function OpenMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pobjTitleOwner As Form, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return ShowMessageBox(pobjOwner, pstrText, CurrentSession.ApplicationTitle, pstrHeading, pobjIcon)
    End Function
    Private Function OpenMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pobjTitleOwner As Form, ByVal pstrHeading As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon) As DialogResult
        Return ShowMessageBox(pobjOwner, pstrText, CurrentSession.ApplicationTitle, pstrHeading, pobjButtons, pobjIcon)
    End Function
    ''' <summary>
    ''' NORMAL is 0 and HIGH is 1.
    ''' </summary>
    Private Enum SEVERITY
        NORMAL
        HIGH
    End Enum
    ''' <summary>
    ''' The box is shown the same way whatever the severity.
    ''' </summary>
    Private Sub ShowMessageInMessagePanel(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal penmSeverity As SEVERITY, ByVal pstrHeading As String, ByVal pobjIcon As MessageBoxIcon)
        ShowMessageBox(pobjOwner, pstrText, CurrentSession.ApplicationTitle, pstrHeading, pobjIcon)
    End Sub
    Private Enum ButtonType
        OK
        YesNo
    End Enum
    Private Enum YesNo
        No
        Yes
    End Enum
    Private Function GetButtonData(ByVal penmButtons As ButtonType, ByVal penmYes As YesNo, ByVal penmNo As YesNo) As MessageBoxButtons
        ' YesNo gives Yes and No buttons; every other choice gives an OK button.
        If penmButtons = ButtonType.YesNo Then Return MessageBoxButtons.YesNo
        Return MessageBoxButtons.OK
    End Function
    Private Function RoutedWPFMsg(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrTitle As String, ByVal pobjButtons As MessageBoxButtons, ByVal pobjIcon As MessageBoxIcon, ByVal pstrHeading As String) As DialogResult
        ' The heading is passed before the buttons, in the order ShowMessageBox takes them.
        Return ShowMessageBox(pobjOwner, pstrText, pstrTitle, pstrHeading, pobjButtons, pobjIcon)
    End Function
#End Region

#Region "Texts, separators and column names"
    ''' <summary>Texts, separators and request pieces of the book.</summary>
    Private Const BlankString As String = ""
    ''' <summary>
    ''' Several names hold the same empty string, so any of them compares equal to String.Empty.
    ''' </summary>
    Private Const strKey_Empty As String = ""
    Private Const M_STR_EMPTY As String = ""
    Private Const ConstantsStrValue As String = ""
    Private Const ZALVITROBlank As String = ""
    Private Const constGCStr As String = ""
    Private Const strKey_Space As String = " "
    ''' <summary>
    ''' strKey_Pipe, CHR_PIPE and ValueSeparator all hold "|", which GetTraAnno appends after each
    ''' trade number.
    ''' </summary>
    Private Const strKey_Pipe As String = "|"
    Private Const CHR_PIPE As String = "|"
    Private Const CHR_COMMA As String = ","
    Private Const C_CHARSTAR As String = "*"
    ''' <summary>
    ''' FieldSeparator1 and FIELD_DIVIDER take Delimiters.FieldDelimiter. WrappedRow_Startpos and
    ''' RECORD_DIVIDER take Delimiters.RecordDelimiter.
    ''' </summary>
    Private Const FieldSeparator1 As String = Delimiters.FieldDelimiter
    Private Const WrappedRow_Startpos As String = Delimiters.RecordDelimiter
    ''' <summary>
    ''' FieldSeparator2 is "^", a third separator, distinct from the field and record delimiters.
    ''' </summary>
    Private Const FieldSeparator2 As String = "^"
    Private Const ValueSeparator As String = "|"
    Private Const FIELD_DIVIDER As String = Delimiters.FieldDelimiter
    Private Const RECORD_DIVIDER As String = Delimiters.RecordDelimiter
    ''' <summary>
    ''' strKey_Zero is text, so it matches "0" but not "00" or "0.0".
    ''' </summary>
    Private Const strKey_Zero As String = "0"
    Private Const strKey_No As String = "N"
    Private Const STR_Y As String = Constants.General.STR_Y
    Private Const strKey_False As String = "False"
    Private Const strKey_BUY As String = "BUY"
    Private Const strKey_BS As String = "B/S"
    ''' <summary>
    ''' Three names share Constants.General.SUCCESS_FLAG. EnableMultiOrdersEdit compares the first
    ''' reply field with SOCKET_FLAG_SUCCESS.
    ''' </summary>
    Private Const SUCCESS_CODE As String = Constants.General.SUCCESS_FLAG
    Private Const SOCKET_FLAG_SUCCESS As String = Constants.General.SUCCESS_FLAG
    Private Const SUCCESS_FLAG_DOT As String = Constants.General.SUCCESS_FLAG
    ''' <summary>
    ''' The failure codes are the texts "2" and "1".
    ''' </summary>
    Private Const FAILURE_FLAG_TWO As String = "2"
    Private Const MODIFY_ORDER_ERROR_CODE As String = "1"
    Private Const constGCAll As String = "ALL"
    Private Const ALL_OBJECT As String = "ALL"
    Private Const OWN As String = Constants.General.OWN
    Private Const Customer As String = "CUSTOMER"
    Private Const CODEWH As String = "WH"
    Private Const M_STR_DATAUNAKWN As String = "UNKNOWN"
    Private Const M_STR_DATAUNAVAILABLE As String = "NA"
    Private Const M_STR_BROKER_COMPANY As String = "BROKER"
    ''' <summary>
    ''' The operators carry their own spaces. For example, "(" &amp; "SYMBOL" &amp; LIKE_OPR &amp;
    ''' QUOTE &amp; "INF" &amp; PERCENT &amp; QUOTE &amp; ")" gives "(SYMBOL LIKE 'INF%')" with no
    ''' extra spacing needed.
    ''' </summary>
    Private Const AND_D As String = " AND "
    Private Const AND_OPERATOR As String = " AND "
    Private Const OR_D As String = " OR "
    Private Const EQUALTO As String = " = "
    Private Const QUOTE As String = "'"
    Private Const LIKE_OPR As String = " LIKE "
    Private Const PERCENT As String = "%"
    Private Const OPEN_BRACKET As String = "("
    Private Const constOpenBracket As String = "("
    Private Const constCloseBracket As String = ")"
    Private Const RB As String = ")"
    Private Const NULL_OBJECT As String = " NULL"
    Private Const IS_OPERATOR As String = " IS "
    ''' <summary>
    ''' The comparisons are inclusive, "&gt;=" and "&lt;=", so a row at either bound is kept.
    ''' </summary>
    Private Const GREATERTHAN_OPR As String = " >= "
    Private Const LESSTHAN_OPR As String = " <= "
    ''' <summary>
    ''' These take their values from Constants.General and StringConstants, which must be constants
    ''' there for the Const declarations to compile.
    ''' </summary>
    Private Const MKT_COMMODITIES_VALUE As String = Constants.General.MKT_COMMODITIES_VALUE
    Private Const EX_MCX_VALUE As String = Constants.General.EX_MCX_VALUE
    Private Const EX_DGCX_VALUE As String = Constants.General.EX_DGCX_VALUE
    Private Const EQUITY As String = StringConstants.EQUITY
    Private Const MKT_STRING_NORMAL As String = "NORMAL"
    Private Const MKT_STRING_SPOT As String = "SPOT"
    Private Const PRODUCT_TYPE_F_AND_O As String = "F&O"
    Private Const CDS_PRODUCT_TYPE_CARRYFORWARD As String = "CARRYFORWARD"
    Private Const MPL_BLOCK_ORDER As String = "BLOCK"
    Private Const USER_TYPE As String = "USER_TYPE"
    Private Const PENDING_TRADE_ENTRY_ID As String = "P"
    Private Const MULTIORDEREDIT_TBSCOMBOVALUE As String = "ALL"
    ''' <summary>
    ''' The function codes hold readable names such as "GetPendingOrders".
    ''' </summary>
    Private Const constFuncCodeGetPendingOrd As String = "GetPendingOrders"
    Private Const constFuncCodeGetExecutedOrd As String = "GetExecutedOrders"
    Private Const constFuncCodeGetAuction As String = "GetAuctionOrders"
    Private Const constFuncCodeGetOrdLogFlt As String = "GetOrderLog"
    Private Const _TokenColumnName As String = "TOKEN"
    Private Const OE_QUANTITY As String = "Quantity"
    Private Const OE_LIMIT_PRICE As String = "LimitPrice"
    ''' <summary>
    ''' The pattern uses a 24-hour clock with seconds, so 2:05:09 in the afternoon formats as
    ''' "14:05:09".
    ''' </summary>
    Private Const GetDateFilter As String = "HH:mm:ss"
    Private Const MSG_NOTIFICATION_CANCEL_ORDER_PLACED As String = "Cancellation of the order placed at "
    Private Const ORDERFAILED As String = "Order failed"
    Private Const ORDEREDITENTERED As String = "Order modification entered at "
    Private Const M_STR_ORDER_EDIT_BROKER As String = "B"
    Private Const M_STR_ORDER_EDIT_CLIENT As String = "C"
    Private Const MF_ORDER_RESPONSE As String = ""
    Private Const OrderProperString As String = "Order"
    Private Const TICKERLISTORDER_ERROR_MSG As String = "1"
    ''' <summary>
    ''' The multi-order confirmation is a question, suited to a Yes and No box.
    ''' </summary>
    Private Const EDITALERTMESSAGEMULTIPLE As String = "Modify the selected orders?"
    Private Const strKey_Failure_No_Record As String = "No Record Found"
    Private Const strKey_Order_Success_Message As String = "Order sent"
    ''' <summary>
    ''' The login key text ends in "=", so a key appended directly forms a name=value pair.
    ''' </summary>
    Private Const strKey_LoginKey As String = "LoginKey="
    Private Const ConnectionStatusForCallSynchronously As String = "Order list request: "
    Private Const ExceptionInGettingConnection As String = "Order list request failed: "
    Private Const POSTFIX_ERROR As String = "Order book: "
    Private Const LOG_SEND_EDIT_ORDER_DETAIL_MESSAGE_TO_OWS As String = "Order modification: "
    Private Const MENU_ITEM_DISPLAY_ALL_ORDERS As String = "All Orders"
    Private Const MENU_ITEM_DISPLAY_SELF_ORDERS As String = "My Orders"
    Private Const ClearingHouseAppInstanceLazy As String = ""
    ''' <summary>Column names of the order and trade lists (each its own name).</summary>
    Private Const strKey_EXCHANGE As String = "strKey_EXCHANGE"
    Private Const strKey_MARKET As String = "strKey_MARKET"
    ''' <summary>
    ''' GetTraAnno reads the column named strKey_TRADE_NO. If the list has no column by that exact
    ''' name, the trade number string is empty.
    ''' </summary>
    Private Const strKey_TRADE_NO As String = "strKey_TRADE_NO"
    Private Const strKey_SYMBOL As String = "strKey_SYMBOL"
    Private Const strKey_Token As String = "strKey_Token"
    Private Const FIELD_NAME_GTD_DAYS As String = "FIELD_NAME_GTD_DAYS"
    Private Const COL_INDEX_EXCHANGE_ORDER_NO As String = "COL_INDEX_EXCHANGE_ORDER_NO"
    Private Const COL_INDEX_INSTRUMENT_TYPE As String = "COL_INDEX_INSTRUMENT_TYPE"
    Private Const COL_INDEX_NAME_ACCTYPE As String = "COL_INDEX_NAME_ACCTYPE"
    Private Const COL_INDEX_NAME_CHANNEL_NUMBER As String = "COL_INDEX_NAME_CHANNEL_NUMBER"
    Private Const COL_INDEX_NAME_ISPT_WARRANT_NAME As String = "COL_INDEX_NAME_ISPT_WARRANT_NAME"
    Private Const COL_INDEX_NAME_MODIFIED_BY As String = "COL_INDEX_NAME_MODIFIED_BY"
    Private Const COL_INDEX_NAME_PRODTYPE As String = "COL_INDEX_NAME_PRODTYPE"
    Private Const COL_INDEX_NAME_STOPLOSS_TRIGGER As String = "COL_INDEX_NAME_STOPLOSS_TRIGGER"
    Private Const COL_INDEX_NAME_UCCCODE As String = "COL_INDEX_NAME_UCCCODE"
    Private Const COL_INDEX_NAME_VALIDUPTO As String = "COL_INDEX_NAME_VALIDUPTO"
    Private Const COL_INDEX_ORIG_ORD_DU As String = "COL_INDEX_ORIG_ORD_DU"
    Private Const COL_INDEX_TIMESTAMP As String = "COL_INDEX_TIMESTAMP"
    Private Const FD_COL_NAME_STRIKE_PRICE As String = "FD_COL_NAME_STRIKE_PRICE"
    Private Const FIELD_NAME_AMEND As String = "FIELD_NAME_AMEND"
    Private Const FIELD_NAME_BUY_SELL As String = "FIELD_NAME_BUY_SELL"
    Private Const FIELD_NAME_CLIENT_CODE As String = "FIELD_NAME_CLIENT_CODE"
    Private Const FIELD_NAME_EXCHANGE_ID As String = "FIELD_NAME_EXCHANGE_ID"
    Private Const FIELD_NAME_EXCHANGE_ORDER_NUM As String = "FIELD_NAME_EXCHANGE_ORDER_NUM"
    Private Const FIELD_NAME_EXERCISE_PRICE As String = "FIELD_NAME_EXERCISE_PRICE"
    Private Const FIELD_NAME_EXPIRY_DATE As String = "FIELD_NAME_EXPIRY_DATE"
    Private Const FIELD_NAME_INSTRUMENT_NAME As String = "FIELD_NAME_INSTRUMENT_NAME"
    Private Const FIELD_NAME_IP_ADDRESS As String = "FIELD_NAME_IP_ADDRESS"
    Private Const FIELD_NAME_ORDERSTRATEGY As String = "FIELD_NAME_ORDERSTRATEGY"
    Private Const FIELD_NAME_ORDER_TIME As String = "FIELD_NAME_ORDER_TIME"
    Private Const FIELD_NAME_ORD_VALUE As String = "FIELD_NAME_ORD_VALUE"
    Private Const FIELD_NAME_RQST_NUM As String = "FIELD_NAME_RQST_NUM"
    Private Const FIELD_NAME_SCHEDULAR_NO As String = "FIELD_NAME_SCHEDULAR_NO"
    Private Const FIELD_NAME_SEGMENT_ID As String = "FIELD_NAME_SEGMENT_ID"
    Private Const FIELD_NAME_SERIES As String = "FIELD_NAME_SERIES"
    Private Const FIELD_NAME_SYMBOL As String = "FIELD_NAME_SYMBOL"
    Private Const FIELD_NAME_USER_ID As String = "FIELD_NAME_USER_ID"
    ''' <summary>
    ''' The remaining names, down to column_treprice, each hold their own text, the same pattern as
    ''' the keys above.
    ''' </summary>
    Private Const PrintOrderBookBidAvg As String = "PrintOrderBookBidAvg"
    Private Const Segment As String = "Segment"
    Private Const SourceIdentifier As String = "SourceIdentifier"
    Private Const Brokerage As String = "Brokerage"
    Private Const BuyAverageValue As String = "BuyAverageValue"
    Private Const BuySellIndicator As String = "BuySellIndicator"
    Private Const COL_INDEX_ACTION_CODE As String = "COL_INDEX_ACTION_CODE"
    Private Const COL_INDEX_IS_EXCHANGE_SWITCH_NO As String = "COL_INDEX_IS_EXCHANGE_SWITCH_NO"
    Private Const COL_INDEX_MULTILEG_INDICATOR As String = "COL_INDEX_MULTILEG_INDICATOR"
    Private Const COL_INDEX_NAME_COMPREHENSIVE_STATUS_OR_ERROR As String = "COL_INDEX_NAME_COMPREHENSIVE_STATUS_OR_ERROR"
    Private Const COL_INDEX_NAME_ICEBERG_STATUS As String = "COL_INDEX_NAME_ICEBERG_STATUS"
    Private Const COL_INDEX_NAME_ISPT_TRADE As String = "COL_INDEX_NAME_ISPT_TRADE"
    Private Const COL_INDEX_NAME_IS_FREEZED As String = "COL_INDEX_NAME_IS_FREEZED"
    Private Const COL_INDEX_NAME_LEG_QTY_VALUE As String = "COL_INDEX_NAME_LEG_QTY_VALUE"
    Private Const COL_INDEX_NAME_LOCATION_NATION As String = "COL_INDEX_NAME_LOCATION_NATION"
    Private Const COL_INDEX_NAME_MKT_LOC As String = "COL_INDEX_NAME_MKT_LOC"
    Private Const COL_INDEX_NAME_NEW_UNDERLYING_ORDER_NO As String = "COL_INDEX_NAME_NEW_UNDERLYING_ORDER_NO"
    Private Const COL_INDEX_NAME_NEW_UNDERLYING_PRICE As String = "COL_INDEX_NAME_NEW_UNDERLYING_PRICE"
    Private Const COL_INDEX_NAME_STOPLOSS_PRICE As String = "COL_INDEX_NAME_STOPLOSS_PRICE"
    Private Const COL_INDEX_NAME_TTD As String = "COL_INDEX_NAME_TTD"
    Private Const COL_INDEX_NAME_UNDERLYING_ORDER_NO As String = "COL_INDEX_NAME_UNDERLYING_ORDER_NO"
    Private Const COL_INDEX_ORD_STATUS As String = "COL_INDEX_ORD_STATUS"
    Private Const COL_INDEX_WAP As String = "COL_INDEX_WAP"
    Private Const COL_INDEX_WA_TRADE_VALUE As String = "COL_INDEX_WA_TRADE_VALUE"
    Private Const ClearingCharge As String = "ClearingCharge"
    Private Const ClientCode As String = "ClientCode"
    Private Const EDIT_COLUMN_EVENTSTATUSCODE As String = "EDIT_COLUMN_EVENTSTATUSCODE"
    Private Const EDIT_COLUMN_EXCHANGE As String = "EDIT_COLUMN_EXCHANGE"
    Private Const EDIT_COLUMN_LIMIT_PRICE As String = "EDIT_COLUMN_LIMIT_PRICE"
    Private Const EDIT_COLUMN_MARKET As String = "EDIT_COLUMN_MARKET"
    Private Const EDIT_COLUMN_ORDER_NUMBER As String = "EDIT_COLUMN_ORDER_NUMBER"
    Private Const EDIT_COLUMN_REJECTED_MESSAGE As String = "EDIT_COLUMN_REJECTED_MESSAGE"
    Private Const EducationCess As String = "EducationCess"
    Private Const ExchangeOrderNumber As String = "ExchangeOrderNumber"
    Private Const FD_COL_NAME_PENDINGS As String = "FD_COL_NAME_PENDINGS"
    Private Const FD_COL_NAME_ROUT As String = "FD_COL_NAME_ROUT"
    Private Const FD_COL_NAME_STRATEGY_MESSAGE As String = "FD_COL_NAME_STRATEGY_MESSAGE"
    Private Const FIELD_NAME_ADJ_PRICE As String = "FIELD_NAME_ADJ_PRICE"
    Private Const FIELD_NAME_BACKOFFICE_ID As String = "FIELD_NAME_BACKOFFICE_ID"
    Private Const FIELD_NAME_BROKER As String = "FIELD_NAME_BROKER"
    Private Const FIELD_NAME_CONTRACT_DESC As String = "FIELD_NAME_CONTRACT_DESC"
    Private Const FIELD_NAME_LOCATION_NATION As String = "FIELD_NAME_LOCATION_NATION"
    Private Const FIELD_NAME_OPEN As String = "FIELD_NAME_OPEN"
    Private Const FIELD_NAME_ORDER_NUMBER As String = "FIELD_NAME_ORDER_NUMBER"
    Private Const FIELD_NAME_PARENT_ORDER_NUMBER As String = "FIELD_NAME_PARENT_ORDER_NUMBER"
    Private Const FIELD_NAME_PIN As String = "FIELD_NAME_PIN"
    Private Const FIELD_NAME_QUANTITY_MATCHED As String = "FIELD_NAME_QUANTITY_MATCHED"
    Private Const FIELD_NAME_SESSION_ID As String = "FIELD_NAME_SESSION_ID"
    Private Const FIELD_NAME_TOTAL_QUANYIY As String = "FIELD_NAME_TOTAL_QUANYIY"
    Private Const FIELD_NAME_TTD As String = "FIELD_NAME_TTD"
    Private Const FilledValue As String = "FilledValue"
    Private Const InstrumentName As String = "InstrumentName"
    Private Const MarketSegment As String = "MarketSegment"
    Private Const NetAmount As String = "NetAmount"
    Private Const NetPrice As String = "NetPrice"
    Private Const OrderNumber As String = "OrderNumber"
    Private Const SecuritiesTransactionTax As String = "SecuritiesTransactionTax"
    Private Const ServiceTax As String = "ServiceTax"
    Private Const SettlementNumber As String = "SettlementNumber"
    Private Const StampDuty As String = "StampDuty"
    Private Const TotalCharges As String = "TotalCharges"
    Private Const TradeAccount As String = "TradeAccount"
    Private Const TradeClientType As String = "TradeClientType"
    Private Const TradeDate As String = "TradeDate"
    Private Const TradeExpiryDate As String = "TradeExpiryDate"
    Private Const TradeId As String = "TradeId"
    Private Const TradeInstrument As String = "TradeInstrument"
    Private Const TradeNumber As String = "TradeNumber"
    Private Const TradeOptionType As String = "TradeOptionType"
    Private Const TradeParticipant As String = "TradeParticipant"
    Private Const TradeRemarks As String = "TradeRemarks"
    Private Const TradeSeries As String = "TradeSeries"
    Private Const TradeStatus As String = "TradeStatus"
    Private Const TradeStrikePrice As String = "TradeStrikePrice"
    Private Const TradeSymbol As String = "TradeSymbol"
    Private Const TradeTime As String = "TradeTime"
    Private Const TradeType As String = "TradeType"
    Private Const TradeValue As String = "TradeValue"
    Private Const TradedPrice As String = "TradedPrice"
    Private Const TradedVolume As String = "TradedVolume"
    Private Const TransactionCharge As String = "TransactionCharge"
    Private Const TurnoverFee As String = "TurnoverFee"
    Private Const UnderlyingSymbol As String = "UnderlyingSymbol"
    Private Const UserIdentifier As String = "UserIdentifier"
    Private Const column_treprice As String = "column_treprice"
#End Region

#Region "Column positions"
    ''' <summary>Positions of the list's columns for a modification; -999 where the list has no such column.</summary>
    Private intCodeColBackOfficeID As Integer = -999
    ''' <summary>
    ''' -999 marks a column position that has not been found. Any use of these positions must treat
    ''' a negative value as absent before indexing a row's subitems.
    ''' </summary>
    Private intCodeColDisclosedVolume As Integer = -999
    Private intCodeColVolume As Integer = -999
    Private intCodeColDelivery As Integer = -999
    Private intCodeColTriggerPrice As Integer = -999
    Private colIndexDayFill As Integer = -999
    Private intCodeColLimitPrice As Integer = -999
    Private intCodeColScripStrikePrice As Integer = -999
    Private intCodeColBuySell As Integer = -999
    Private intCodeColDealer As Integer = -999
    Private intCodeColExchangeCode As Integer = -999
    Private intCodeColMarketCode As Integer = -999
    Private intCodeColOrderNo As Integer = -999
    Private intCodeColOrderType As Integer = -999
    Private intCodeColParticipantCode As Integer = -999
    Private intCodeColScripSymbol As Integer = -999
    Private intCodeColScripToken As Integer = -999
    Private colIndexChangeForAMO As Integer = -999
    Private intCodeColAvgFillQty As Integer = -999
    Private intCodeColFillSize As Integer = -999
    Private intCodeColInstrumentName As Integer = -999
    Private intCodeColOptType As Integer = -999
    Private intCodeColOrderId As Integer = -999
    Private intCodeColOrderRemark As Integer = -999
    Private intCodeColOrderStatus As Integer = -999
    Private intCodeColOrderValidity As Integer = -999
    Private intCodeColScripExpiry As Integer = -999
#End Region

#Region "Settings of the session"
    ''' <summary>
    ''' These settings are per window and all start False, except where a value is given below.
    ''' </summary>
    Private IsWhiteLabelEnable As Boolean
    Private IsAutoHideView As Boolean
    Private IsMultiBranchEnable As Boolean
    Private IsSubBrokerPanel As Boolean
    Private IsTabbedMDI As Boolean
    Private isMDITab As Boolean
    Private EnableBroadcast As Boolean
    Private BroadCastMessage As Boolean
    Private checkBroadCastMsg As Boolean
    Private g_IsDealer As Boolean
    Private g_IsSupervisor As Boolean
    Private EnableFastOrderFeature As Boolean
    Private EnableGarbageCollector As Boolean
    Private IS_OMNI As Boolean
    Private IsMarketViewMode As Boolean
    Private IsOrderFinalConfirmationEnabled As Boolean
    Private MultiSession As Boolean
    Private M_BLNMAXDIFFPROFGROUPCHANGED As Boolean
    Private M_BLNMDIFORMREQ As Boolean
    Private M_BLNNOSLGROUPCHANGED As Boolean
    Private forBackoffice As Boolean
    Private forTransalation As Boolean
    Private g_blnConnected As Boolean
    Private gblnCancelViaSocket As Boolean
    Private gblnSetDotDecimal As Boolean
    Private gblnSocketLoggedIn As Boolean
    ''' <summary>
    ''' The list click time starts at 500.
    ''' </summary>
    Private g_ListBookClickTime As Integer = 500
    Private CURRENT_USER_ID As String = ""
    Private strGroupEntity As String = ""
    ''' <summary>
    ''' PENDING_STATUS_INDEX is the text "0", not a number.
    ''' </summary>
    Private PENDING_STATUS_INDEX As String = "0"
    Private ORDER_ENTRY_CONFIRMATION As Integer = 0
    ''' <summary>The names of the NCDEX and ZALVITRO exchanges, as the exchange table sets them at the start.</summary>
    Private ReadOnly Property EX_NCDEX As String
        Get
            ' The exchange names are read from Constants.General on each access.
            Return Constants.General.EX_NCDEX
        End Get
    End Property
    Private ReadOnly Property EX_ZALVITRO As String
        Get
            Return Constants.General.EX_ZALVITRO
        End Get
    End Property
    ''' <summary>
    ''' The user type value and the screen name come from Constants as well.
    ''' </summary>
    Private ReadOnly Property USER_TYPE_NORMAL As Integer
        Get
            Return Constants.UserBean.USER_TYPE_NORMAL
        End Get
    End Property
    Private ReadOnly Property SCREEN_LIST_ORDER As String
        Get
            Return Constants.ScreenConstants.SCREEN_LIST_ORDER
        End Get
    End Property
#End Region

#Region "Controls the layout lacks"
    ''' <summary>
    ''' These controls are created by their field initializers before the constructor body runs.
    ''' Being WithEvents, any handler declared with Handles on them is attached when they are
    ''' assigned.
    ''' </summary>
    Friend WithEvents CmpButton1 As New GUI.cmpButton
    Private WithEvents txtActualsBuy As New GUI.cmpTextbox
    Private WithEvents txtActualsSell As New GUI.cmpTextbox
    Private WithEvents txtEditOrderLock As New GUI.cmpTextbox
    Private WithEvents chkAccountHolder As New GUI.cmpCheckbox
    Private WithEvents chkManualOrder As New GUI.cmpCheckbox
    Private WithEvents chkValidityTime As New GUI.cmpCheckbox
    ''' <summary>
    ''' The status labels and toolbar buttons are made fresh for each window; nothing in this class
    ''' adds them to a status bar or toolbar.
    ''' </summary>
    Private lblQty As New ToolStripStatusLabel
    Private lblPendingQty As New ToolStripStatusLabel
    Private lblValue As New ToolStripStatusLabel
    Private lblTrdPrice As New ToolStripStatusLabel
    Private lblRecords As New ToolStripStatusLabel
    Private lblNAV As New ToolStripStatusLabel
    Private lblTrePrice As New ToolStripStatusLabel
    Private lblNoOreOP As New ToolStripStatusLabel
    Private lblRejOP As New ToolStripStatusLabel
    Private lblStrategyTotal As New ToolStripStatusLabel
    Private lblTotalMatchQty As New ToolStripStatusLabel
    Private lblTotalNet As New ToolStripStatusLabel
    Private lblTotalOrdQty As New ToolStripStatusLabel
    Private lblTotalOrdersOReject As New ToolStripStatusLabel
    Private tlbGroup As New ToolStripStatusLabel
    Private tbtnCancelOrder As New ToolStripButton
    Private tbtnCancelAllOrders As New ToolStripButton
    ''' <summary>
    ''' The labels and combo boxes are likewise new for each window, and no items are put in the
    ''' combos here.
    ''' </summary>
    Private lblAmountValue As New GUI.cmpLabel
    Private lblLotValue As New GUI.cmpLabel
    Private lblBrokerageValue As New GUI.cmpLabel
    Private m_cmbOrdType As New GUI.cmpCombobox
    Private cmbAllBuySell As New GUI.cmpCombobox
    Private cmbAccount As New GUI.cmpCombobox
#End Region

#Region "New"
    ''' <summary>
    ''' The status and book type choices from their tables, the first (all) chosen, from the start:
    ''' the book can be listed before it has loaded.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must come first, because cmbStatus and cmbbooktype read controls
        ' that it creates.
        cmbStatus.Items.Clear()
        ' GetUpperBound(0) is the index of the last row, so every row is added, and each row's
        ' second column (index 1) is the text shown.
        For lintRow As Integer = 0 To mStrStatus.GetUpperBound(0)
            cmbStatus.Items.Add(mStrStatus(lintRow, 1))
        Next
        ' The book type combo is cmplblcombomarket; it is cleared before filling, so only the
        ' mStrBookType rows remain.
        cmbbooktype.Items.Clear()
        For lintRow As Integer = 0 To mStrBookType.GetUpperBound(0)
            cmbbooktype.Items.Add(mStrBookType(lintRow, 1))
        Next
        ' Index 0 is chosen in both combos, so a listing made before the window loads reads the
        ' first entry of each.
        cmbStatus.SelectedIndex = 0
        cmbbooktype.SelectedIndex = 0
    End Sub
#End Region

#Region "Fields"
    ''' <summary>
    ''' The listener and parent-child tables are created empty for each window.
    ''' </summary>
    Private mhshListeners As New Hashtable
    Private htParent_ChildList As New Hashtable
    Private flgIsHeaderClikced As Boolean
    Private flgisrowclick As Boolean
    Private blnflag As Boolean
    Private blnNumberGrouping As Boolean
    Private blnIsLastFocussedContent As Boolean
    Private blnFlagIsReportShown As Boolean
    Private blnFlagOrdHistroyDetlFrm As Boolean
    Private bAllowEditLockedOrder As Boolean
    Private IS_BACKOFFICE_ID_CHANGED As Boolean
    Private IsMrktOpen As Boolean
    Private SizeToFitClicked As Boolean
    Private SelectedOrderExchange As String
    Private strSortedWindow As String
    Private g_blnIsCellEdit As Boolean
    ''' <summary>
    ''' g_blnIsCellEditStarted is an Integer and starts at 0.
    ''' </summary>
    Private g_blnIsCellEditStarted As Integer
    Private frmFastOrderEntry As frmFastOrderEntryPanel
    Private frmFloatingOrder_F As frmFloatingOrder
    Private frmFloatingOrder_Refence As frmFloatingOrder
    ''' <summary>
    ''' Both transaction connections start as Nothing; nothing in this class assigns them.
    ''' </summary>
    Private g_sqlConn_Transaction As SqlClient.SqlConnection
    Private g_sqlConn_Transaction_1 As SqlClient.SqlConnection
#End Region

End Class
