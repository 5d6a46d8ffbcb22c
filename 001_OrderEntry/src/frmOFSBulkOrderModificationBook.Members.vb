' Supplies the members that the form's other code calls by name. It wires the form's events in the
' constructor, exposes the order list, the trade list, the search control and several combos under
' many alias properties, and forwards the session, server and main-window objects from modMDI's
' globals. Data comes back from a servlet as a reply string or a RecordHelper and is set into the
' order or trade list with SetMessage. RefreshOrderBookTotals then copies the order list's row
' count into lblOrderCount and sbarTotal. Shared state is the cached transaction connection,
' CF_MasterBank's reference to the order list, and the shared flags that every instance of the
' form sees.
Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper

''' <summary>
''' Members that the files of frmOFSBulkOrderModificationBook use and no file declares.
''' </summary>
Partial Class frmOFSBulkOrderModificationBook

#Region "Start"
    ''' <summary>Lays out the form and joins its handlers, which no Handles clause names.</summary>
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the master bank holds the same list instance
        ' that every order-list property below returns. CF_MasterBank is already non-Nothing here
        ' because field initializers run after the base constructor call and before the rest of
        ' this body.
        CF_MasterBank.objOrderBook = VirtualListFast1
        ' Each AddHandler attaches its handler once per form instance. Attaching the same handler
        ' again anywhere else would make it run twice for every event.
        AddHandler Me.Load, AddressOf frmOrderBook_Load
        AddHandler Me.Activated, AddressOf frmOfsOrderBook_Activated
        AddHandler Me.KeyDown, AddressOf FormKeyDown
        ' Closing is raised before the form goes away and carries CancelEventArgs, so OnClosed
        ' runs while the close can still be cancelled.
        AddHandler Me.Closing, AddressOf OnClosed
        AddHandler buttonCancel.Click, AddressOf QuitClicked
        ' The save button starts the bulk edit through EditOrderForm_Click; a click on the order
        ' list goes to OrderList_Click.
        AddHandler buttonSave.Click, AddressOf EditOrderForm_Click
        AddHandler VirtualListFast1.Click, AddressOf OrderList_Click
        ' chkCombinedBooklImprove is created by its own New in its field declaration, so it exists
        ' before this line attaches CheckedChanged.
        AddHandler chkCombinedBooklImprove.CheckedChanged, AddressOf ChkCombinedBooklImprove_CheckedChanged
    End Sub
#End Region

#Region "The form's controls under the names of the other files"
    ''' <summary>The filter (search) control of the book.</summary>
    Private ReadOnly Property DefaultControl() As SearchControl.SearchControl
        Get
            Return SearchControlProduct
        End Get
    End Property

    ''' <summary>
    ''' Returns the same SearchControlProduct as DefaultControl. A setting changed through either
    ''' name is seen through the other.
    ''' </summary>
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

    ''' <summary>
    ''' This property and the five after it all return VirtualListFast1, the instance
    ''' CF_MasterBank.objOrderBook also holds. Clearing or filling the list through any of these
    ''' names changes the one order list.
    ''' </summary>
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

    ''' <summary>
    ''' Returns VirtualListFast1, the order list, not m_Filler.
    ''' </summary>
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
            ' m_Filler is the list that GetListFromASP and RefreshTradeList fill when the reply is
            ' for trades.
            Return m_Filler
        End Get
    End Property

    ''' <summary>
    ''' This property and lstView both return m_Filler, the same instance as
    ''' GetTradeVirtualListView.
    ''' </summary>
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

    ''' <summary>
    ''' Each WithEvents field in this region is created by its own New, so it is never Nothing after
    ''' construction. Any Handles clause on one of these fields binds to that instance, and
    ''' reassigning the field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents cmbOrderStatus As New GUI.cmpCombobox
    Friend WithEvents cmbBookType As New GUI.cmpCombobox
    Friend WithEvents cmbModifyType As New GUI.cmpCombobox

    ''' <summary>
    ''' Returns cmbOrderStatus. The combo and this property name the same object.
    ''' </summary>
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
            ' Returns txtPrice itself, not a copy, so text written through this name shows in that
            ' box.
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

    ''' <summary>
    ''' Returns panelLeftBulkOrderMain1, which SetDockUndockCDD can make visible.
    ''' </summary>
    Private ReadOnly Property GetFilterPanel() As GUI.cmpPanel
        Get
            Return panelLeftBulkOrderMain1
        End Get
    End Property

    ''' <summary>Refills the book when the main window has stored a partial download of the orders.</summary>
    Private Sub FillAfterPartialDownload(ByVal sender As Object, ByVal e As EventArgs)
        ' The (Object, EventArgs) shape lets this routine be attached as an EventHandler; the
        ' refill itself is done by ListOrder.
        ListOrder()
    End Sub

    ''' <summary>
    ''' These delegate types match a parameterless Sub and a Sub taking one Boolean, such as
    ''' DisableControls or enableDisableOrderBook.
    ''' </summary>
    Private Delegate Sub DelOrderCount()
    Private Delegate Sub DelControlsEnable(ByVal booVal As Boolean)

    ''' <summary>
    ''' With no explicit values, Order is 0 and Trade is 1.
    ''' </summary>
    Private Enum BookType
        Order
        Trade
    End Enum

    Private UserControlTempMDI As Object

    ''' <summary>Docks the filter panel of a book in the main window's dock manager (the panel stays in the form).</summary>
    Private Sub SetDockUndockCDD(ByVal pobjForm As Form, ByVal pobjPanel As Control, ByVal pstrTitle As String, ByVal penmBookType As BookType, ByVal pobjTempMDI As Object, ByVal pobjDockManager As Object)
        ' Only pobjPanel.Visible changes. The panel is not reparented, so it keeps its place in
        ' this form's layout.
        pobjPanel.Visible = True
    End Sub

    Private Function AccountSelectorContainer() As Control
        ' Returns the search control typed as a plain Control, the same object AccountSelector
        ' returns as a SearchControl.
        Return SearchControlProduct
    End Function

    Private Function AccountSelector() As SearchControl.SearchControl
        Return SearchControlProduct
    End Function

    Private Sub MultiSelect(ByVal pblnMultiSelect As Boolean)
        ' OrderNumbers reads SelectedIndices when the list shows no check boxes. Only with
        ' MultiSelect True can that collection hold more than one row.
        VirtualListFast1.MultiSelect = pblnMultiSelect
    End Sub
#End Region

#Region "Globals of the program under the names of these files"
    ''' <summary>The login of the session.</summary>
    Private Shared ReadOnly Property LoginDetails() As UtilityLoginDetails
        Get
            ' The global is read on every access, not cached, so these properties return whatever
            ' modMDI.gobjUtilityLoginDetails holds at that moment.
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>
    ''' This property and objLoginInfo return the same login object as LoginDetails.
    ''' </summary>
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
            ' This property and _objBackOfficeConnection both return modMDI.gfrmMDIMain, the same
            ' form reference, which follows any reassignment of that global.
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    Private Shared ReadOnly Property _objBackOfficeConnection() As frmMDI
        Get
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    ''' <summary>
    ''' A nested class of shared members only. Its two Object fields start as Nothing and are shared
    ''' by every instance of the form.
    ''' </summary>
    Private NotInheritable Class MyGlobalDeclarations
        Public Shared ReadOnly Property formDisplayMDI() As frmMDI
            Get
                Return modMDI.gfrmMDIMain
            End Get
        End Property
        Public Shared objZALRORO_splitter As Object
        Public Shared objZALRORO_IDX_Config As Object
        Public Shared Function GetSessionInfo() As String
            ' The session key is read from the current login object at each call. The call throws
            ' NullReferenceException if modMDI.gobjUtilityLoginDetails is Nothing.
            Return modMDI.gobjUtilityLoginDetails.LoginKeyValue
        End Function
    End Class

    ''' <summary>The exchange, market and segment names and ids.</summary>
    Private NotInheritable Class Router
        ''' <summary>
        ''' The brackets let the keyword Object serve as the property name. Callers write
        ''' Router.[Object] or Router.Object.
        ''' </summary>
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

    ''' <summary>
    ''' This property returns the same UtilityEMS global as Router.[Object] and
    ''' MasterBank.Broadcastor.
    ''' </summary>
    Private Shared ReadOnly Property g_objCmnServer() As UtilityEMS
        Get
            Return modMDI.gobjUtilityEMS
        End Get
    End Property

    ''' <summary>
    ''' Returns modMDI.gobjUtilityScript, read at each access.
    ''' </summary>
    Private Shared ReadOnly Property g_objScpSelector() As UtilityScript
        Get
            Return modMDI.gobjUtilityScript
        End Get
    End Property

    ''' <summary>The order book the incoming orders are written to, with its remarks and its order entry options.</summary>
    Private NotInheritable Class MasterBank
        ''' <summary>
        ''' These fields belong to each MasterBank instance. Because CF_MasterBank is per form, each
        ''' form has its own option flags. The flags start as False, and SbWql starts as an empty
        ''' list.
        ''' </summary>
        Public DiscloseQty_Enabled As Boolean
        Public AllOrNone_Enabled As Boolean
        Public objOrderBook As InheritedList.InheritedVirtualListfast
        Public SbWql As New List(Of String)
        ''' <summary>The exchange and market ids of the broadcasts.</summary>
        Public ReadOnly Property Broadcastor() As UtilityEMS
            Get
                ' An instance property that still returns the shared global, so every MasterBank
                ' sees the same UtilityEMS object.
                Return modMDI.gobjUtilityEMS
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ReadOnly fixes only the reference: the bank's fields can still be set, as the constructor
    ''' does with objOrderBook.
    ''' </summary>
    Private ReadOnly CF_MasterBank As New MasterBank

    Private NotInheritable Class Token
        ''' <summary>
        ''' The invalid token is the text "-1", so it matches string comparisons only, not the
        ''' integer -1.
        ''' </summary>
        Public Const INVALID_TOKEN As String = "-1"
    End Class

    ''' <summary>
    ''' These Shared fields are common to every open instance of this form. For example, setting
    ''' ShowBroadCastMsg to False in one instance turns it off for all of them.
    ''' </summary>
    Private Shared g_colWindows As New List(Of Form)
    Private Shared ShowBroadCastMsg As Boolean = True
    Private Shared BackOfficeApp As Boolean
    ''' <summary>
    ''' One lock object per form instance, so SyncLock on it in one form never blocks another form.
    ''' </summary>
    Private ReadOnly mRecordLock As New Object
    Private ReadOnly gstrAll As String = GUI.Constants.ALL
#End Region

#Region "Constants"
    Private NotInheritable Class FasTradeConstants
        ''' <summary>
        ''' FontConstants.FontFamilyName must itself be a constant for this Const to compile, so the
        ''' font name is fixed at build time.
        ''' </summary>
        Public Const FontName As String = FontConstants.FontFamilyName
        Public Const FFO As String = ""
        Public Const vbNullString As String = Nothing
        ''' <summary>
        ''' These constants, like those in OBJ_RESOURCES, each hold their own name as their value.
        ''' </summary>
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
        ''' <summary>
        ''' The pattern gives a two-digit day, a two-digit month, a four-digit year and a 24-hour
        ''' time. An order at 2 p.m. therefore shows 14, not 02. DateFormat.FRADE_DATE_FORMAT_SHORT
        ''' holds the same pattern.
        ''' </summary>
        Public Const DateFormatWithHour As String = "dd-MM-yyyy HH:mm:ss"
    End Class

    ''' <summary>The separator of a message's records.</summary>
    Private Const VT As String = RecordSplitter.Delimiters.RecordDelimiter
    Private Const KeyDelimiter As String = "_"
    ''' <summary>
    ''' getSelectedOrdersIds joins order numbers with this character. An order number that itself
    ''' contains a pipe would therefore read as two numbers to anyone splitting the result.
    ''' </summary>
    Private Const STR_PIPE As String = "|"
    Private Const SEMI_COLON As String = ";"
    Private Const DEFAULTVALUE As String = ""
    ''' <summary>
    ''' This field and g_ntfDefaultType are Shared ReadOnly rather than Const. Each takes
    ''' GUI.Constants.MY_TITLE when the class is first initialised.
    ''' </summary>
    Private Shared ReadOnly MSG_TITLE As String = GUI.Constants.MY_TITLE
    Private Shared ReadOnly g_ntfDefaultType As String = GUI.Constants.MY_TITLE
    Private Const BuySell As String = "BuySell"
    Private Const CANCEL_ALL_ORDERS As String = "CANCEL_ALL_ORDERS"

    Private NotInheritable Class DateFormat
        Public Const FRADE_DATE_FORMAT_SHORT As String = "dd-MM-yyyy HH:mm:ss"
    End Class

    ''' <summary>
    ''' Returns the record delimiter, for a caller to append after a record.
    ''' </summary>
    Private Shared Function AppendEndVt() As String
        Return VT
    End Function
#End Region

#Region "Routines"
    ''' <summary>
    ''' MessageBox.Show receives the owner, message, caption, buttons and icon. The title bar shows
    ''' pstrCaption, and pstrTitle does not reach the dialog.
    ''' </summary>
    Private Overloads Function ShowMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, penmButtons, penmIcon)
    End Function

    ''' <summary>
    ''' The dialog offers only an OK button, so a caller reading the result gets DialogResult.OK
    ''' when the user closes it.
    ''' </summary>
    Private Overloads Function ShowMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, MessageBoxButtons.OK, penmIcon)
    End Function

    ''' <summary>
    ''' Both ShowNotification overloads open the same modal MessageBox as ShowMessage, so the caller
    ''' waits until the user closes it.
    ''' </summary>
    Private Overloads Function ShowNotification(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, penmButtons, penmIcon)
    End Function

    Private Overloads Function ShowNotification(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, MessageBoxButtons.OK, penmIcon)
    End Function

    ''' <summary>
    ''' One connection is cached per form. GetDatabaseConnection and GetTradeDatabaseConnection both
    ''' hand out this same object.
    ''' </summary>
    Private mobjTransactionConnection As SqlClient.SqlConnection

    ''' <summary>The user's transaction database, which the screen's record reader reads the orders from.</summary>
    Private Sub GetDatabaseConnection(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' The database is reopened when no connection exists or its State is anything but Open,
        ' for example Closed after an earlier Close or Broken after an error. The field is passed
        ' ByRef, so the helper can put a new connection into it.
        If mobjTransactionConnection Is Nothing OrElse mobjTransactionConnection.State <> ConnectionState.Open Then
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjTransactionConnection, LoginDetails.UserId, Constants.General.DATABASE_TRANSACTION, Application.StartupPath, String.Empty)
        End If
        ' The caller receives the cached field itself. Closing it through the returned reference
        ' makes the next call open it again.
        pobjConnection = mobjTransactionConnection
    End Sub

    Private Sub GetTradeDatabaseConnection(ByRef pobjConnection As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' Trades are read through the same transaction database and the same cached connection as
        ' orders.
        GetDatabaseConnection(pobjConnection, pintScreenId)
    End Sub
    ''' <summary>The form's own sender: posts the fields to the servlet and returns the reply.</summary>
    Private Function SendRequestToServer(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnBulk As Boolean, ByVal pstrAction As String, ByVal pstrOrderNumber As String) As String
        ' This sender calls HTTPRequestHelper.POSTRequest with only the servlet, field names and
        ' values. It is a different helper method from the HttpPostRequest that PostRequest uses.
        Return HTTPRequestHelper.POSTRequest(pstrServlet, pstrFields, pstrValues)
    End Function

    ''' <summary>The program's request sender, as the order servlets are called through it.</summary>
    Private NotInheritable Class RequestSender
        ''' <summary>
        ''' An instance method, called through the general field below. It forwards all seven
        ''' arguments to HttpPostRequest, the same call PostRequest makes.
        ''' </summary>
        Public Function SendRequestToServer(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return HTTPRequestHelper.HttpPostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
    End Class

    Private ReadOnly general As New RequestSender
    ' ---- Routines whose work the callers and names show ----

    ''' <summary>Posts the fields to a servlet and returns the reply (the program's one request path).</summary>
    Private Function PostRequest(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        ' All seven arguments pass unchanged to HTTPRequestHelper.HttpPostRequest, and its reply
        ' string is returned as is.
        Return HTTPRequestHelper.HttpPostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>
    ''' This routine and the three after it forward every argument unchanged to PostRequest, so they
    ''' all take the same HTTP path.
    ''' </summary>
    Private Function MProcessQueue(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return PostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Private Function httpServerCallNoBackOfficeId(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return PostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Private Function SendRequestToBackOffice(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return PostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Private Function MakeHttpAPIRequest(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return PostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    Private Function CancelAllOrder(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pstrAction As String, ByVal pstrOrderNumber As String) As String
        ' The cancel request is posted with no delegate and with the order-book flag False.
        ' pstrAction is not sent.
        Return PostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, Nothing, False, pstrOrderNumber)
    End Function

    ''' <summary>Asks the server for a list and shows the reply in the trade or the order list.</summary>
    Private Sub GetListFromASP(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnIsTrade As Boolean, ByVal pstrAction As String, ByVal pstrOrderNumber As String)
        ' The reply is always requested unsecured, and the order-book flag is the opposite of
        ' pblnIsTrade. A trade request (True) therefore passes False, and an order request passes
        ' True.
        Dim lstrReply As String = PostRequest(pstrServlet, pstrFields, pstrValues, False, Nothing, Not pblnIsTrade, pstrOrderNumber)
        ' On an empty or Nothing reply the routine returns before touching either list or the
        ' totals, so the lists keep their previous rows.
        If String.IsNullOrEmpty(lstrReply) Then Exit Sub
        If pblnIsTrade Then
            GetTradeVirtualListView.SetMessage(lstrReply)
        Else
            GetOrderVirtualListView.SetMessage(lstrReply)
            ' SetIndices is called only when the order list has just received a message, and
            ' before the totals are read.
            SetIndices()
        End If
        ' The count comes from the order list, so after a trade reply the labels still show the
        ' order count.
        RefreshOrderBookTotals()
    End Sub

    ''' <summary>Shows the orders read from the local store or the server in the order list.</summary>
    Private Sub FillFromLDBorASPNavigate(ByVal pstrData As String, ByVal pstrOrderNumber As String, ByVal pstrTransactionCode As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        ' A RecordHelper takes precedence over the string. When neither is given, the list keeps
        ' its rows, but the totals are still recomputed.
        If pobjRecordHelper IsNot Nothing Then
            GetOrderVirtualListView.SetMessage(pobjRecordHelper)
        ElseIf Not String.IsNullOrEmpty(pstrData) Then
            GetOrderVirtualListView.SetMessage(pstrData)
        End If
        RefreshOrderBookTotals()
    End Sub

    Private Sub RefreshForm(ByVal pstrRecord As String, ByVal pstrOrderNumber As String)
        ' RefreshForm and FillAfterLoad pass no RecordHelper, so the order list is filled from the
        ' record string when it is not empty.
        FillFromLDBorASPNavigate(pstrRecord, pstrOrderNumber, String.Empty, Nothing)
    End Sub

    Private Sub FillAfterLoad(ByVal pstrRecord As String)
        FillFromLDBorASPNavigate(pstrRecord, String.Empty, String.Empty, Nothing)
    End Sub

    Private Sub RefreshTradeList(ByVal pstrData As String)
        ' An empty string leaves the trade list unchanged. Unlike GetListFromASP, this routine
        ' does not refresh the order totals.
        If Not String.IsNullOrEmpty(pstrData) Then GetTradeVirtualListView.SetMessage(pstrData)
    End Sub

    Private Sub ClearOrderList()
        GetOrderVirtualListView.ClearObjects()
    End Sub

    Private Sub ResetOrderBook()
        ' The list is cleared first, so the refreshed labels read 0.
        ClearOrderList()
        RefreshOrderBookTotals()
    End Sub

    ''' <summary>The order count of the book in its labels and status bar.</summary>
    Private Sub RefreshOrderBookTotals()
        ' The status bar copies the label's text rather than counting again. With 37 rows in the
        ' order list, both show "37".
        lblOrderCount.Text = CStr(GetOrderVirtualListView.GetItemCount())
        sbarTotal.Text = lblOrderCount.Text
    End Sub

    Private Sub UpdateRecordSummary(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        ' The totals come from the order list's row count; the RecordHelper passed in is not
        ' consulted.
        RefreshOrderBookTotals()
    End Sub

    ''' <summary>The order numbers of the selected rows (the checked rows where the list shows check boxes) or of every row, separated by pipes.</summary>
    Private Function getSelectedOrdersIds(ByVal pblnAll As Boolean) As String
        ' For rows whose order numbers read "101" and "102", the result is "101|102". With no rows
        ' chosen, the result is an empty string.
        Return String.Join(STR_PIPE, OrderNumbers(pblnAll))
    End Function

    ''' <summary>The order numbers of the selected rows (the checked rows where the list shows check boxes) or of every row, separated by commas.</summary>
    Private Function GetAllOrderIdAsCSV(ByVal pblnAll As Boolean) As String
        ' The same numbers as getSelectedOrdersIds, joined by commas without quoting: "101,102".
        Return String.Join(",", OrderNumbers(pblnAll))
    End Function

    ''' <summary>
    ''' Each value is read from the srtIndice_OrderNumber column and trimmed, so " 101 " becomes
    ''' "101". With pblnAll True, every row is read in order from 0 to GetItemCount - 1, and an
    ''' empty list gives an empty result. Otherwise only the checked rows, or the selected rows, are
    ''' read.
    ''' </summary>
    Private Function OrderNumbers(ByVal pblnAll As Boolean) As List(Of String)
        Dim lobjNumbers As New List(Of String)
        Dim lobjList As InheritedList.InheritedVirtualListfast = GetOrderVirtualListView
        If pblnAll Then
            For lintRow As Integer = 0 To lobjList.GetItemCount() - 1
                lobjNumbers.Add(lobjList.GetItemAt(lintRow, srtIndice_OrderNumber).Trim)
            Next
        Else
            ' When the list shows check boxes, CheckedIndices is used and a row that is
            ' highlighted but unchecked is ignored. Otherwise SelectedIndices is used. The cast to
            ' IEnumerable lets If() return either collection.
            For Each lintRow As Integer In If(lobjList.CheckBoxes, CType(lobjList.CheckedIndices, IEnumerable), lobjList.SelectedIndices)
                lobjNumbers.Add(lobjList.GetItemAt(lintRow, srtIndice_OrderNumber).Trim)
            Next
        End If
        Return lobjNumbers
    End Function

    Private Sub enableDisableOrderBook(ByVal pblnEnable As Boolean)
        ' Disabling the list blocks clicks on it, including those that reach OrderList_Click.
        GetOrderVirtualListView.Enabled = pblnEnable
    End Sub

    Private Sub DisableControls(ByVal pblnEnable As Boolean)
        ' Passing True enables all three buttons and False disables them, whatever the routine's
        ' name suggests.
        buttonSave.Enabled = pblnEnable
        buttonCancel.Enabled = pblnEnable
        buttonCancelModification.Enabled = pblnEnable
    End Sub

    ''' <summary>Whether the book refills itself as order messages arrive.</summary>
    Private Sub AutoOrderRefresh(ByVal pblnRefresh As Boolean)
        ' The order flag and the trade flag are always set to the same value here.
        mblnAllowordertorefresh = pblnRefresh
        mblnAllowtradetorefresh = pblnRefresh
    End Sub

    ''' <summary>The program keeps no local copy of the screens' data, so the books read the server.</summary>
    Private Function HasDatabaseSettings(ByVal pstrUserId As String, ByVal pstrBackOfficeId As String) As Boolean
        ' Returns False for any user and back-office id, so any caller that branches on it takes
        ' the path without local settings.
        Return False
    End Function

    Private Function IsScreenDataInZALRORO(ByVal pobjScreenInfo As Object) As Boolean
        ' Returns False for every screen object passed.
        Return False
    End Function

    ''' <summary>
    ''' A shared flag that starts False and is common to every instance of the form.
    ''' </summary>
    Private Shared ShowMessageBox As Boolean
#End Region

#Region "Called by the files and written nowhere: typed from their calls"
    ''' <summary>
    ''' Each constant in this class, as in OrderBookConstants and enumOrderList, holds its own name
    ''' as its value. No two constants therefore share a value, and a value shows which constant
    ''' produced it.
    ''' </summary>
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
    ''' <summary>
    ''' enumOrderList is a class of string constants, not an Enum, so its members cannot be iterated
    ''' or type-checked as enumeration values.
    ''' </summary>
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
    ''' <summary>
    ''' Both Object fields start as Nothing, as do the other Object fields in this region.
    ''' </summary>
    Friend _objConnectionToServer As Object
    Friend ALGOSignalConnection As Object
    Friend NotInheritable Class BOBroadCastMsgType
        Public Const BULK_CANCEL_ORDER_SUCCESS As String = "BULK_CANCEL_ORDER_SUCCESS"
    End Class
    ''' <summary>
    ''' This check box, chkTotals and the labels below are each created by their own New.
    ''' lblOrderCount is the label that RefreshOrderBookTotals writes the count into.
    ''' </summary>
    Friend WithEvents chkAutoRefreshOrderBook As New GUI.cmpCheckbox
    Friend blnHasZALROROSettings As Boolean
    Friend blnIsPresetZALROROSettings As Boolean
    Friend Const TRADE_PRICE_FIX As String = "TRADE_PRICE_FIX"
    Friend Function RemoveAltOrderItem(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const SELECT_ALL_ORDERS_FOR_MODIFY As String = "SELECT_ALL_ORDERS_FOR_MODIFY"
    Friend WithEvents cmbOrderTypes As New GUI.cmpCombobox
    ''' <summary>
    ''' The field starts as String.Empty rather than Nothing, as do strBackOfficeLoginId and
    ''' strBackOfficeLoginSuffix.
    ''' </summary>
    Friend gstrUnSolicitedTrade As String = String.Empty
    Friend Const ACCOUNT_ID As String = "ACCOUNT_ID"
    Friend Const ORDER_TRADED_QTY_FIX As String = "ORDER_TRADED_QTY_FIX"
    Friend Function SetEditGridValueHolder(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const HT_MARKET_NAME As String = "HT_MARKET_NAME"
    ''' <summary>
    ''' RefreshOrderBookTotals sets this label's text and then copies it into sbarTotal.
    ''' </summary>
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
    Friend Function FillListPopups(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Const CONTRACT_DESCRIPTION As String = "CONTRACT_DESCRIPTION"
    Friend Const REQ_ACTION As String = "REQ_ACTION"
    Friend Const PRICE As String = "PRICE"
    Friend Const MARKET_TYPE As String = "MARKET_TYPE"
    Friend Const ORDER_TOTAL_QTY_FIX As String = "ORDER_TOTAL_QTY_FIX"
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
    Friend WithEvents ucSearchQuotes As New System.Windows.Forms.UserControl
    ''' <summary>
    ''' These controls are created here with New, so each field is non-Nothing even before any
    ''' layout code runs.
    ''' </summary>
    Friend WithEvents btnSearch As New GUI.cmpButton
    Friend WithEvents grpSearch As New System.Windows.Forms.GroupBox
    Friend WithEvents ucBOOkRadios As New System.Windows.Forms.UserControl
    Friend WithEvents tbSSONumber As New GUI.cmpTextbox
    Friend strBackOfficeLoginId As String = String.Empty
    Friend WithEvents txtOrderNumber As New GUI.cmpTextbox
    Friend WithEvents txtTotalQuantity As New GUI.cmpTextbox
    Friend Const SYMBOL_DISPLAY As String = "SYMBOL_DISPLAY"
    Friend Const SERIES As String = "SERIES"
    Friend Const VOLUME As String = "VOLUME"
    Friend Const DISCLOSED_VOLUME As String = "DISCLOSED_VOLUME"
    Friend Const ORDER_QUANTITY_FIX As String = "ORDER_QUANTITY_FIX"
    Friend Const ENTER_TRADED_QTY_FIX As String = "ENTER_TRADED_QTY_FIX"
    Friend WithEvents txtTradedQty As New GUI.cmpTextbox
    Friend WithEvents txtDisclosedQty As New GUI.cmpTextbox
    Friend Const ORDER_STATUS_RELASED As String = "ORDER_STATUS_RELASED"
    Friend NotInheritable Class OFSConstants
        Public Const STOP_LOSS_ORDER_VALIDITY As String = "STOP_LOSS_ORDER_VALIDITY"
    End Class
    Friend Const ORDER_AFTER_MARKET_ORDER_FIX As String = "ORDER_AFTER_MARKET_ORDER_FIX"
    Friend Const ORDER_GROSS_ORDER_EXCHANGE_VALUE_ESCAPED As String = "ORDER_GROSS_ORDER_EXCHANGE_VALUE_ESCAPED"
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
    ''' <summary>
    ''' Application.Exit asks every open form of the application to close, not just this one.
    ''' Passing False leaves everything open.
    ''' </summary>
    Private Sub CloseApplication(ByVal pblnClose As Boolean)
        If pblnClose Then Application.Exit()
    End Sub
    Friend WithEvents GetFilterDropdownControl As New GUI.cmpCombobox
    Friend WithEvents GetFilterContainer As New GUI.cmpPanel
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
    Friend Function GetWhereClauseForZALRORO(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function ModifyExistingRowInOrder(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' A per-instance list that starts empty for each form.
    ''' </summary>
    Private mEnOrderBookTypeMessage As New List(Of String)
    Friend Function GetOrderBeanFromLocalDb(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function GetTradeWhereClauseFields(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function ModifyExistingRowsInTrade(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function GetTradeBeanFromLocalDB(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
    Friend Function SetNextValueFlag(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function
#End Region

End Class
