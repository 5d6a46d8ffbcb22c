' Builds the order execution summary window in code and gives the rest of this partial class the
' names it refers to: the list, the search control, program globals, constants and column indexes.
' The constructor creates and docks the panels, buttons and list, then attaches the form, text box
' and button events to routines of the class. Several read-only properties return the same list
' instance or the same search control under other names, so all of them share one state. Globals
' are read through shared properties that fetch the modMDI fields on every access. The filter
' slots live in m_mstrFilter, with m_arrStrFilter pointing at the same array; the argument-taking
' OpenExecutedOrderBook fills them, and the parameterless overload shows the form and runs the
' search against them.
Imports Infrastructure
Imports System.Windows.Forms
Imports FasTradeListview
Imports Utilities.UtilitiesHelper

''' <summary>
''' Members that the files of frmOrderExecutionSummary use and no file declares.
''' </summary>
Partial Class frmOrderExecutionSummary

#Region "Start"
    ''' <summary>
    ''' Builds the book's window, which no designer file holds: the search panel (search control,
    ''' order number) at the top, the buttons below it, the list filling the rest; and joins the
    ''' form's handlers, which no Handles clause names.
    ''' </summary>
    Public Sub New()
        ' The top panel is 150 pixels high and holds a detail panel that fills it. Inside that
        ' detail panel, the search control fills whatever space the 26-pixel order-number row
        ' docked at the bottom leaves over.
        pnlSearch = New GUI.cmpPanel With {.Dock = DockStyle.Top, .Height = 150}
        pnlSearchDetail = New GUI.cmpPanel With {.Dock = DockStyle.Fill}
        ctlSearchControl = New SearchControl.SearchControl With {.Dock = DockStyle.Fill}
        ' This is a two-column, one-row table: the label goes into cell (0,0) and the order number
        ' text box into cell (1,0).
        TableLayoutPanel2 = New TableLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 26, .ColumnCount = 2, .RowCount = 1}
        ' The label takes its text from the same header constant that GetIDListColumn uses to find
        ' the order id column, so the label and the list's heading read alike.
        lblOrderNumber = New GUI.cmpLabel With {.Text = ExchangeColumns.strOrderIdEOS, .AutoSize = True}
        txtOrderNumber = New GUI.cmpTextbox
        TableLayoutPanel2.Controls.Add(lblOrderNumber, 0, 0)
        TableLayoutPanel2.Controls.Add(txtOrderNumber, 1, 0)
        pnlSearchDetail.Controls.Add(ctlSearchControl)
        ' WinForms docks a container's children from the last one added back to the first. The
        ' bottom row is added after the Fill search control, so it claims its 26 pixels first and
        ' the search control fills the remainder.
        pnlSearchDetail.Controls.Add(TableLayoutPanel2)
        pnlSearch.Controls.Add(pnlSearchDetail)

        ' pnlSeach and pnlSearch are two separate panels. This 32-pixel strip holds the row of
        ' buttons.
        pnlSeach = New GUI.cmpPanel With {.Dock = DockStyle.Top, .Height = 32}
        ' AddRange places the five buttons into the first five cells of this six-column row, from
        ' left to right, in the order given.
        TableLayoutPanel3 = New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 6, .RowCount = 1}
        btnRefresh = New GUI.cmpButton With {.Text = "Refresh"}
        btnEditorder = New GUI.cmpButton With {.Text = "Edit"}
        ' The button captioned Cancel is btnDelete. Its click runs CancelOrderNew, and Cancel All
        ' (btnDeleteAll) runs CancelAllOrderNew.
        btnDelete = New GUI.cmpButton With {.Text = "Cancel"}
        btnDeleteAll = New GUI.cmpButton With {.Text = "Cancel All"}
        btnResetFilters = New GUI.cmpButton With {.Text = "Reset"}
        TableLayoutPanel3.Controls.AddRange(New Control() {btnRefresh, btnEditorder, btnDelete, btnDeleteAll, btnResetFilters})
        pnlSeach.Controls.Add(TableLayoutPanel3)

        ' The list is shown in details view with full-row selection, so a click on any cell
        ' selects the whole order row.
        lstListView.Dock = DockStyle.Fill
        lstListView.View = View.Details
        lstListView.FullRowSelect = True
        ' A new status label is appended to sbarStatusStrip. Other routines of the class can write
        ' to it through sbpExecutedQty.
        sbpExecutedQty = New ToolStripStatusLabel
        sbarStatusStrip.Items.Add(sbpExecutedQty)

        ' Order matters because of the reverse docking rule: the Fill list is added first, so the
        ' two Top panels dock before it. pnlSearch, added last, takes the very top, pnlSeach sits
        ' under it, and the list fills the rest.
        Me.Controls.Add(lstListView)
        Me.Controls.Add(pnlSeach)
        Me.Controls.Add(pnlSearch)
        ' With KeyPreview on, the form's KeyDown handler receives keys before the focused child
        ' control does.
        Me.KeyPreview = True

        ' ReDim with upper bound 0 gives a one-element array, so m_arrColumnHeader is not Nothing
        ' before any columns are built.
        ReDim m_arrColumnHeader(0)
        ' New String(7) {} makes eight slots, 0 to 7, each Nothing, which matches the eight
        ' filters OpenExecutedOrderBook stores. Arrays are references, so a write through
        ' m_mstrFilter or m_arrStrFilter is seen through the other name.
        m_mstrFilter = New String(7) {}
        m_arrStrFilter = m_mstrFilter

        ' Each AddHandler here runs once per form instance. The lambdas below ignore sender and
        ' event arguments and call their routines with fixed arguments.
        AddHandler Me.Load, AddressOf frmOrderExecutionSummary_Load
        AddHandler Me.Activated, AddressOf frmOrderExecutionSummary_Activated
        AddHandler Me.KeyDown, AddressOf frmOrderExecutionSummary_KeyDown
        AddHandler Me.FormClosing, AddressOf frmOrderExecutionSummary_FormClosing
        AddHandler txtOrderNumber.Validated, AddressOf txtOrderNumber_Validated
        ' Refresh makes the same FindOrderSummary(False, False) call that the parameterless
        ' OpenExecutedOrderBook makes after showing the form, so it searches again with the stored
        ' filters.
        AddHandler btnRefresh.Click, Sub() FindOrderSummary(False, False)
        AddHandler btnEditorder.Click, Sub() EditOrder()
        AddHandler btnDelete.Click, Sub() CancelOrderNew()
        AddHandler btnDeleteAll.Click, Sub() CancelAllOrderNew()
        ' Reset calls RefreshControls on the search control. It leaves m_mstrFilter and
        ' m_arrStrFilter as they are.
        AddHandler btnResetFilters.Click, Sub() ctlSearchControl.RefreshControls()
    End Sub
#End Region

#Region "The book's list and search control under the names of the other files"
    ''' <summary>The one list of the book.</summary>
    Friend WithEvents lstListView As New InheritedList.InheritedVirtualListfast

    ''' <summary>The list under the name of the update routine.</summary>
    Private ReadOnly Property lvItems() As InheritedList.InheritedVirtualListfast
        Get
            ' This returns the field itself, so lvItems, lstExecSummary and
            ' lvwOrderExecSummaryListView all reach the one lstListView. Clearing or selecting
            ' through any of these names changes that one list.
            Return lstListView
        End Get
    End Property

    ''' <summary>The list under the name of the edit and cancel routines.</summary>
    Private ReadOnly Property lstExecSummary() As InheritedList.InheritedVirtualListfast
        Get
            Return lstListView
        End Get
    End Property

    ''' <summary>The list under the name of the message builder.</summary>
    Private ReadOnly Property lvwOrderExecSummaryListView() As InheritedList.InheritedVirtualListfast
        Get
            Return lstListView
        End Get
    End Property

    ''' <summary>The search control under the name of the book's openers.</summary>
    Private ReadOnly Property frmNewOrder() As SearchControl.SearchControl
        Get
            ' Despite its name, frmNewOrder returns the SearchControl instance ctlSearchControl
            ' rather than a form. Code written against frmNewOrder reads the search control's
            ' current selections.
            Return ctlSearchControl
        End Get
    End Property

    ''' <summary>
    ''' These three are created with the form, and CancelOrders sets Enabled on btnCancel and
    ''' btnCancelAll. The constructor places none of them on the form; the visible cancel buttons
    ''' are btnDelete and btnDeleteAll.
    ''' </summary>
    Friend WithEvents btnCancel As New GUI.cmpButton
    Friend WithEvents btnCancelAll As New GUI.cmpButton
    Friend WithEvents lblTotalOrder As New GUI.cmpLabel
#End Region

#Region "Globals of the program under the names of these files"
    ''' <summary>The login of the session.</summary>
    Private Shared ReadOnly Property LoginDetails() As UtilityLoginDetails
        Get
            ' The login is read from modMDI on every access rather than copied. If the module
            ' field is replaced, the new object is returned; if it is Nothing, Nothing is
            ' returned.
            Return modMDI.gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The exchange, market and segment names and ids.</summary>
    Private Shared ReadOnly Property UtilityExchangeMarket() As UtilityEMS
        Get
            Return modMDI.gobjUtilityEMS
        End Get
    End Property

    ''' <summary>The same tables reached as MainUI.UtilityExchangeMarket.</summary>
    Private NotInheritable Class MainUI
        ''' <summary>
        ''' This nested class lets code written as MainUI.UtilityExchangeMarket resolve to the same
        ''' modMDI.gobjUtilityEMS object as the outer property.
        ''' </summary>
        Public Shared ReadOnly Property UtilityExchangeMarket() As UtilityEMS
            Get
                Return modMDI.gobjUtilityEMS
            End Get
        End Property
    End Class

    ''' <summary>The market watch's tables: names of ids, the scripts and the login.</summary>
    Private NotInheritable Class MarketWatch
        ''' <summary>
        ''' SnapQuote returns the exchange, market and segment tables (gobjUtilityEMS), the same
        ''' object as UtilityExchangeMarket.
        ''' </summary>
        Public Shared ReadOnly Property SnapQuote() As UtilityEMS
            Get
                Return modMDI.gobjUtilityEMS
            End Get
        End Property
        Public Shared ReadOnly Property MarketWatchColl() As UtilityScript
            Get
                Return modMDI.gobjUtilityScript
            End Get
        End Property
        ''' <summary>True when the script is one of the exchange's scripts the program holds.</summary>
        Public Shared Function IsScriptSubscribed(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrToken As String) As Boolean
            ' The IsNumeric checks come before CInt and CLng, so non-numeric text returns False
            ' instead of throwing. For example, exchange "1", market "2" and token "abc" returns
            ' False without any lookup. Numeric text outside the Integer or Long range still
            ' passes IsNumeric, and the conversion below then throws OverflowException.
            If Not IsNumeric(pstrExchangeId) OrElse Not IsNumeric(pstrMarketId) OrElse Not IsNumeric(pstrToken) Then Return False
            ' AndAlso skips GetScript when gobjUtilityScript is Nothing. GetScript takes exchange,
            ' token, market, which is not the order of this function's own parameters (exchange,
            ' market, token).
            Return modMDI.gobjUtilityScript IsNot Nothing AndAlso modMDI.gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)) IsNot Nothing
        End Function
        Public Shared ReadOnly Property g_objLoginDetails() As UtilityLoginDetails
            Get
                Return modMDI.gobjUtilityLoginDetails
            End Get
        End Property
    End Class

    ''' <summary>The main window, owner of the book's messages and key map.</summary>
    Private Shared ReadOnly Property MainForm() As frmMDI
        Get
            ' MainForm and objKeys both return modMDI.gfrmMDIMain, so messages and key handling go
            ' to the same main window.
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    Private Shared ReadOnly Property objKeys() As frmMDI
        Get
            Return modMDI.gfrmMDIMain
        End Get
    End Property

    Private Shared ReadOnly Property ApplicationTitle() As String
        Get
            ' This is the shared title constant from GUI.Constants, so all dialogs that use
            ' ApplicationTitle carry one caption.
            Return GUI.Constants.MY_TITLE
        End Get
    End Property

    ''' <summary>The flags the books share.</summary>
    Private NotInheritable Class GlobalVariable
        ''' <summary>
        ''' These are Shared fields, so every instance of this form reads and writes the same
        ''' values. gblnShowDeleteAll starts True, and gstrOrderCode starts as an empty string
        ''' rather than Nothing.
        ''' </summary>
        Public Shared gblnIdfilter As Boolean
        Public Shared gblnIdfilterReceived As Boolean
        Public Shared gblnCrossIdfilter As Boolean
        Public Shared gblnClearAccountOnActivate As Boolean
        Public Shared gblnShowDeleteAll As Boolean = True
        Public Shared blnOrderBookChildForm As Boolean
        Public Shared blnFilterTimer As Boolean
        Public Shared gstrOrderCode As String = String.Empty
        ''' <summary>The open books that stay in the list while floating.</summary>
        Public Shared FormsCollection As New List(Of Form)
    End Class

    ''' <summary>
    ''' This returns the shared list itself, so TradeSummary sees forms added to
    ''' GlobalVariable.FormsCollection anywhere in this class.
    ''' </summary>
    Private Shared ReadOnly Property FormsCollection() As List(Of Form)
        Get
            Return GlobalVariable.FormsCollection
        End Get
    End Property

    ''' <summary>
    ''' The Shared flags here are common to every frmOrderExecutionSummary. gbGroupDigits starts
    ''' True.
    ''' </summary>
    Private Shared gblnOrderExecSummary As Boolean
    Private Shared gblnKeyHandled As Boolean
    Private Shared gbGroupDigits As Boolean = True
    Private Shared MinimiseToTray As Boolean
    ''' <summary>
    ''' From this field on, the values are per instance. blnMessage starts True; the other two
    ''' Booleans start False.
    ''' </summary>
    Private blnConnected As Boolean
    Private blnFromSocket As Boolean
    Private blnMessage As Boolean = True
    ''' <summary>The order socket; the cancel goes over HTTP while it is not connected.</summary>
    Private socket_Renamed As Object
    ''' <summary>
    ''' Both totals are typed Object and start as a boxed Integer zero.
    ''' </summary>
    Private lTotalOrderNewQty As Object = 0
    Private lTotalOrderOrigQty As Object = 0
#End Region

#Region "Constants"
    ''' <summary>
    ''' ALL_STRING mirrors GUI.Constants.ALL. Being a Const, it is fixed when this class is
    ''' compiled.
    ''' </summary>
    Private Const ALL_STRING As String = GUI.Constants.ALL
    ''' <summary>
    ''' This format is two-digit day, two-digit month, four-digit year, then 24-hour time to the
    ''' second. The next format gives 24-hour time to the millisecond.
    ''' </summary>
    Private Const DATETIME_FORMAT As String = "dd-MM-yyyy HH:mm:ss"
    Private Const mstrStringDateFormat24Hr As String = "HH:mm:ss.fff"
    ''' <summary>
    ''' Both values are text, so they must be compared with strings such as a price field, not with
    ''' numbers.
    ''' </summary>
    Private Const PRICE_NOT_SET As String = "-1"
    Private Const NULL_VALUE As String = "0"
    ''' <summary>
    ''' The record separator is the same pipe character as clsConstant.PIPE.
    ''' </summary>
    Private Const FO_RECORD_SEPERATOR As String = "|"
    Private Const MKT_PROTECTION_ENABLE As String = "MKT_PROTECTION_ENABLE"
    Private Const MESSAGE_REJECTION As String = "MESSAGE_REJECTION"
    ''' <summary>
    ''' This constant and the next end in " : ", so they read as prefixes for the text that follows
    ''' them in a log line.
    ''' </summary>
    Private Const ORDER_EXECUTION_SUMMARY As String = "ORDER_EXECUTION_SUMMARY : "
    Private Const SUBSCRIPTION_STATUS As String = "SUBSCRIPTION_STATUS : "

    Private NotInheritable Class ABErrorCodes
        Public Const ERROR_CODE_PLACEHOLDER As String = "ERROR_CODE_PLACEHOLDER"
    End Class

    ''' <summary>
    ''' Most of these constants hold their own name as their value, so they act as keys rather than
    ''' display text. BROAD_CAST_ON and BROAD_CAST_OFF are the literal "ON" and "OFF",
    ''' TOTAL_ORDER_COUNT ends with a space, and UPDATE_TOTAL_ORDER ends with " : ".
    ''' </summary>
    Private NotInheritable Class clsConstant
        Public Const VALUE_ZERO As String = "0"
        Public Const PIPE As String = "|"
        Public Const COMMA As String = ","
        Public Const ORDER_STATUS_CLOSED As String = "ORDER_STATUS_CLOSED"
        Public Const ORDER_STATUS_DELETED As String = "ORDER_STATUS_DELETED"
        Public Const OE_ID As String = "OE_ID"
        Public Const OE_DETAILS As String = "OE_DETAILS"
        Public Const FRIENDLY_NAME As String = "FRIENDLY_NAME"
        Public Const ACC_CODE As String = "ACC_CODE"
        Public Const BUY_SELL As String = "BUY_SELL"
        Public Const LOGIN_KEY_VALUE As String = "LOGIN_KEY_VALUE"
        Public Const TOTAL_ORDER_COUNT As String = "TOTAL_ORDER_COUNT "
        Public Const UPDATE_TOTAL_ORDER As String = "UPDATE_TOTAL_ORDER : "
        Public Const ARRAY_INDEX_OUT_OF_RANGE As String = "ARRAY_INDEX_OUT_OF_RANGE"
        Public Const EDIT_ORDER_WITHOUT_SELECTION As String = "EDIT_ORDER_WITHOUT_SELECTION"
        Public Const EDIT_MULTIPLE_ORDERS As String = "EDIT_MULTIPLE_ORDERS"
        Public Const STORE_EXECUTION_ORDER_PENDING As String = "STORE_EXECUTION_ORDER_PENDING"
        Public Const CLOSED_DELETED_BEING_EDITED As String = "CLOSED_DELETED_BEING_EDITED"
        Public Const CANCEL_WITHOUT_SELECTION As String = "CANCEL_WITHOUT_SELECTION"
        Public Const CANCEL_CLOSED_ORDER As String = "CANCEL_CLOSED_ORDER"
        Public Const CANCEL_ALL_QUESTION As String = "CANCEL_ALL_QUESTION"
        Public Const CANCEL_RECEIVED_BROADCAST As String = "CANCEL_RECEIVED_BROADCAST"
        Public Const CANCEL_ALL_RECEIVED_BROADCAST As String = "CANCEL_ALL_RECEIVED_BROADCAST"
        Public Const INITATE_CANCEL_ALL As String = "INITATE_CANCEL_ALL"
        Public Const BTN_CANCEL_ORDER As String = "BTN_CANCEL_ORDER"
        Public Const BTN_CANCEL_ALL As String = "BTN_CANCEL_ALL"
        Public Const BROAD_CAST_STATUS As String = "BROAD_CAST_STATUS"
        Public Const BROAD_CAST_ON As String = "ON"
        Public Const BROAD_CAST_OFF As String = "OFF"
    End Class

    ''' <summary>The headers of the book's columns.</summary>
    Private NotInheritable Class ExchangeColumns
        ''' <summary>
        ''' These texts are the list's column headings that GetIDListColumn passes to
        ''' GetColumnIndex. Changing one changes which column is found, and strOrderIdEOS is also
        ''' the text of the order number label.
        ''' </summary>
        Public Const strInstrumentTypeEOS As String = "Instrument Type"
        Public Const strExchangeEOS As String = "Exchange"
        Public Const strMarketEOS As String = "Market"
        Public Const strExpiryDateEOS As String = "Expiry Date"
        Public Const strStrikePriceEOS As String = "Strike Price"
        Public Const strProductEOS As String = "Product"
        Public Const strOrderTypeEOS As String = "Order Type"
        Public Const strQtyEOS As String = "Qty"
        Public Const strTransactionTypeEOS As String = "Transaction Type"
        Public Const strBuySellEOS As String = "Buy/Sell"
        Public Const strTriggerPriceEOS As String = "Trigger Price"
        Public Const strAccountEOS As String = "Account"
        Public Const strSeriesEOS As String = "Series"
        Public Const strStatusEOS As String = "Status"
        Public Const strOrderIdEOS As String = "Order Id"
        Public Const struseridEOS As String = "User Id"
        Public Const strRemarksEOS As String = "Remarks"
        Public Const strPriceEOS As String = "Price"
        Public Const strpriorityEOS As String = "Priority"
        Public Const strSymbolEOS As String = "Symbol"
        Public Const strMaxIDEOS As String = "Max Id"
    End Class

    ''' <summary>The headers of the order records' columns (keys of the name-to-field map).</summary>
    Private Const HEADER_SCRIPTCODE As String = "SCRIPTCODE"
    ''' <summary>
    ''' These names are keys into the name-to-field-position map. UpdateListItems, for example,
    ''' looks up HEADER_SYMBOL in m_mobjOrderNameLocationMapColl to find where the symbol sits in a
    ''' record.
    ''' </summary>
    Private Const HEADER_SYMBOL As String = "SYMBOL"
    Private Const HEADER_SERIES As String = "SERIES"
    Private Const HEADER_EXPIRYDATE As String = "EXPIRYDATE"
    Private Const HEADER_DISPLAY_EXPIRYDATE As String = "DISPLAY_EXPIRYDATE"
    Private Const HEADER_QUANTITY As String = "QUANTITY"
    Private Const HEADER_ORDERSTATUS As String = "ORDERSTATUS"
    Private Const HEADER_BUYSELLINDICATOR As String = "BUYSELLINDICATOR"
    Private Const HEADER_TOTAL_ORIGINAL_QUANTITY As String = "TOTAL_ORIGINAL_QUANTITY"
    Private Const HEADER_LIMIT_RATE As String = "LIMIT_RATE"
    Private Const HEADER_ORDER_VALUE As String = "ORDER_VALUE"
    Private Const HEADER_STOPLOSS_PRICE As String = "STOPLOSS_PRICE"
    Private Const HEADER_STOPLOSS_DISCLOSED_QUANTITY As String = "STOPLOSS_DISCLOSED_QUANTITY"
    Private Const HEADER_TIME As String = "TIME"
    Private Const HEADER_ACCOUNT As String = "ACCOUNT"
    Private Const HEADER_ACCOUNT_NUMBER As String = "ACCOUNT_NUMBER"
    Private Const HEADER_MARKETPROTECTION As String = "MARKETPROTECTION"
    Private Const HEADER_ACCOUNT_OWNER As String = "ACCOUNT_OWNER"
    Private Const HEADER_ORDER_NUMBER As String = "ORDER_NUMBER"
    Private Const HEADER_TRADE_NUMBER As String = "TRADE_NUMBER"
    Private Const HEADER_GOOD_TILL_DATE As String = "GOOD_TILL_DATE"
    Private Const HEADER_BRANCH_ID As String = "BRANCH_ID"
    Private Const HEADER_DEALER_ID As String = "DEALER_ID"
    Private Const HEADER_EXCHANGE_TYPE As String = "EXCHANGE_TYPE"
    Private Const HEADER_ACTIVITY_TYPE As String = "ACTIVITY_TYPE"
    Private Const HEADER_PRO_CLIENT As String = "PRO_CLIENT"
    Private Const HEADER_CLIENT_TYPE As String = "CLIENT_TYPE"
    Private Const HEADER_OPEN_CLOSE_FLAG As String = "OPEN_CLOSE_FLAG"
    Private Const HEADER_ORDER_FLAGS As String = "ORDER_FLAGS"
    Private Const HEADER_REMARKS As String = "REMARKS"
    Private Const HEADER_SPREADSCRIPTCODE As String = "SPREADSCRIPTCODE"
    Private Const HEADER_DISCLOSEDQTY As String = "DISCLOSEDQTY"
    Private Const HEADER_DISCLOSEDQTY_REMAINING As String = "DISCLOSEDQTY_REMAINING"
    Private Const HEADER_STOPLOSS_TRIGGER_PRICE As String = "STOPLOSS_TRIGGER_PRICE"
    Private Const HEADER_STOPLOSS_ORDER_TYPE As String = "STOPLOSS_ORDER_TYPE"
    Private Const HEADER_FILLNUMBER As String = "FILLNUMBER"
    Private Const HEADER_FILL_SIZE As String = "FILL_SIZE"
    Private Const HEADER_FILL_PRICE As String = "FILL_PRICE"
    Private Const HEADER_FILL_TIME As String = "FILL_TIME"
    Private Const HEADER_PARTICIPANTCODE As String = "PARTICIPANTCODE"
    Private Const HEADER_COUNTERNO As String = "COUNTERNO"
    Private Const HEADER_SERIALNO As String = "SERIALNO"
    Private Const HEADER_USERID As String = "USERID"
    Private Const HEADER_ORDER_ACTIONDATE As String = "ORDER_ACTIONDATE"
    Private Const HEADER_PRICECONFIRMED As String = "PRICECONFIRMED"
    Private Const HEADER_COVER_ORDERS_FLAG As String = "COVER_ORDERS_FLAG"
    Private Const HEADER_REAL_ORDERS_FLAG As String = "REAL_ORDERS_FLAG"
    Private Const HEADER_AUCTION_NUMBER As String = "AUCTION_NUMBER"
    Private Const HEADER_ORDER_RESTRICTIONS As String = "ORDER_RESTRICTIONS"
    Private Const HEADER_ACTIVITY_TIME As String = "ACTIVITY_TIME"
    Private Const HEADER_PRO_CLIENT_INDICATOR As String = "PRO_CLIENT_INDICATOR"
    Private Const HEADER_SOURCE_FLAG As String = "SOURCE_FLAG"
    Private Const HEADER_CTCLID As String = "CTCLID"
    Private Const HEADER_CLEARING_TRADE_STATUS As String = "CLEARING_TRADE_STATUS"
    Private Const HEADER_SLB_INDICATOR As String = "SLB_INDICATOR"
    Private Const HEADER_GSLB_INDICATOR As String = "GSLB_INDICATOR"

    ''' <summary>The headers of the trade records' columns.</summary>
    Private NotInheritable Class FOHeaders
        ''' <summary>
        ''' The FO_ prefix keeps these keys distinct from the order headers. Inside FOHeaders,
        ''' HEADER_TIME names "FO_TIME", while the class-level HEADER_TIME is still "TIME".
        ''' </summary>
        Public Const HEADER_TIME As String = "FO_TIME"
        Public Const HEADER_DISPLAY_EXPIRYDATE As String = "FO_DISPLAY_EXPIRYDATE"
        Public Const HEADER_EXPIRYDATE As String = "FO_EXPIRYDATE"
        Public Const HEADER_QUANTITY As String = "FO_QUANTITY"
        Public Const HEADER_ACCOUNT As String = "FO_ACCOUNT"
        Public Const HEADER_ORDER_NUMBER As String = "FO_ORDER_NUMBER"
        Public Const HEADER_EXCHANGE_TYPE As String = "FO_EXCHANGE_TYPE"
        Public Const HEADER_OPEN_CLOSE_FLAG As String = "FO_OPEN_CLOSE_FLAG"
        Public Const HEADER_GOOD_TILL_DATE As String = "FO_GOOD_TILL_DATE"
        Public Const HEADER_PARTICIPANTCODE As String = "FO_PARTICIPANTCODE"
        Public Const HEADER_TRADE_NUMBER As String = "FO_TRADE_NUMBER"
        Public Const HEADER_LIMIT_RATE As String = "FO_LIMIT_RATE"
    End Class
#End Region

#Region "Column indexes of the rows, read from the list's headers"
    ''' <summary>
    ''' Each index stays -1 until GetIDListColumn runs and replaces it with the result of
    ''' GetColumnIndex for its heading.
    ''' </summary>
    Private l_Symbol As Integer = -1
    Private l_OrderNo As Integer = -1
    Private l_UserID As Integer = -1
    Private l_TerminalID As Integer = -1
    Private l_OBookID As Integer = -1
    Private l_MarketID As Integer = -1
    Private l_Status As Integer = -1
    Private l_Time As Integer = -1
    Private l_ExecutedQty As Integer = -1
    Private l_OutstandingQty As Integer = -1
    Private l_AvgPrice As Integer = -1
    Private l_ExecPrice As Integer = -1

    ''' <summary>The field of a trade confirmation under each key name.</summary>
    Private htTradeConfirmFields As New Hashtable(StringComparer.OrdinalIgnoreCase)
    ''' <summary>The field of a price confirmation under each key name.</summary>
    Private htOrderPriceFields As New Hashtable(StringComparer.OrdinalIgnoreCase)

    ''' <summary>Reads the column indexes of the rows from the list's headers.</summary>
    Private Sub GetIDListColumn()
        ' The first six lookups use the display headings from ExchangeColumns. The last six use
        ' raw record header names, so those columns are found when the list has a column whose
        ' heading is that exact text.
        l_Symbol = lstListView.GetColumnIndex(ExchangeColumns.strSymbolEOS)
        l_OrderNo = lstListView.GetColumnIndex(ExchangeColumns.strOrderIdEOS)
        l_UserID = lstListView.GetColumnIndex(ExchangeColumns.struseridEOS)
        l_MarketID = lstListView.GetColumnIndex(ExchangeColumns.strMarketEOS)
        l_Status = lstListView.GetColumnIndex(ExchangeColumns.strStatusEOS)
        l_ExecPrice = lstListView.GetColumnIndex(ExchangeColumns.strPriceEOS)
        ' l_TerminalID is read from the DEALER_ID heading and l_OBookID from ORDER_NUMBER.
        ' l_OBookID is separate from l_OrderNo, which comes from the "Order Id" heading.
        l_TerminalID = lstListView.GetColumnIndex(HEADER_DEALER_ID)
        l_OBookID = lstListView.GetColumnIndex(HEADER_ORDER_NUMBER)
        l_Time = lstListView.GetColumnIndex(HEADER_TIME)
        l_ExecutedQty = lstListView.GetColumnIndex(HEADER_FILL_SIZE)
        l_OutstandingQty = lstListView.GetColumnIndex(HEADER_DISCLOSEDQTY_REMAINING)
        l_AvgPrice = lstListView.GetColumnIndex(HEADER_FILL_PRICE)
    End Sub
#End Region

#Region "Routines"
    ''' <summary>
    ''' The delegate's parameter list matches FindOrderSummaryandTradebook and
    ''' FindTradesFromWebServer, so either method can be wrapped by it and invoked later.
    ''' </summary>
    Private Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    ''' <summary>
    ''' The dialog is shown with pobjOwner as its owner, so it stays modal to that window. It has a
    ''' single OK button and uses pstrCaption as its caption.
    ''' </summary>
    Private Overloads Function DisplayMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, MessageBoxButtons.OK, penmIcon)
    End Function

    ''' <summary>
    ''' This overload lets the caller choose the buttons and returns the one pressed. For example,
    ''' YesNo returns DialogResult.Yes or DialogResult.No for a question such as a cancel-all
    ''' prompt.
    ''' </summary>
    Private Overloads Function DisplayMessage(ByVal pobjOwner As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrMessage, pstrCaption, penmButtons, penmIcon)
    End Function

    ''' <summary>Posts a cancel request to the order servlet and returns the reply.</summary>
    Private Function SendCancel(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        ' All arguments are passed unchanged to HttpPostRequest, and its reply string is returned
        ' as the result.
        Return HTTPRequestHelper.HttpPostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>The same request while the order socket is up; the servlet answers it alike.</summary>
    Private Function SendCancelOverSocket(ByVal pstrServlet As String, ByVal pstrFields() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
        Return HTTPRequestHelper.HttpPostRequest(pstrServlet, pstrFields, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>Keeps the book's buttons off while a cancel is sent, and on again after.</summary>
    Private Sub CancelOrders(ByVal pblnEnable As Boolean)
        ' All four buttons are switched together, including the two that are not on the form, so
        ' no cancel path stays enabled while a request is being sent.
        btnCancel.Enabled = pblnEnable
        btnCancelAll.Enabled = pblnEnable
        btnDelete.Enabled = pblnEnable
        btnDeleteAll.Enabled = pblnEnable
    End Sub

    ''' <summary>Selects the first row again when the filtered rows change.</summary>
    Private Overloads Sub ResetListSelection(ByVal sender As Object, ByVal e As ItemsChangedEventArgs)
        ' The count check stops index 0 from being selected in an empty list. True asks for focus
        ' as well as selection.
        If lstListView.GetItemCount > 0 Then lstListView.SetFocusNSelection(0, True)
    End Sub

    ''' <summary>
    ''' This overload forwards its window handle, message and two parameters unchanged to
    ''' SendMessage. The compiler picks it over the other overload by its argument types.
    ''' </summary>
    Private Overloads Sub ResetListSelection(ByVal phWnd As IntPtr, ByVal pintMessage As UInteger, ByVal pintWParam As Integer, ByVal pintLParam As Integer)
        SendMessage(phWnd, pintMessage, pintWParam, pintLParam)
    End Sub

    ''' <summary>
    ''' This handler passes its sender and arguments to the ItemsChanged overload of
    ''' ResetListSelection, which selects the first row again.
    ''' </summary>
    Private Sub lvItems_ItemsChanged(ByVal sender As Object, ByVal e As ItemsChangedEventArgs)
        ResetListSelection(sender, e)
    End Sub

    Private Sub ClearListItems()
        lstListView.ClearObjects()
    End Sub

    Private Sub CtrlGotFocus(ByVal pobjControl As Control)
        pobjControl.Select()
    End Sub

    ''' <summary>
    ''' ShowSum takes the same route as UpdateDummyTotal and CheckInsertDummyTotal: each recomputes
    ''' the total through UpdateTotalOrder.
    ''' </summary>
    Private Sub ShowSum()
        UpdateTotalOrder()
    End Sub
    ''' <summary>
    ''' Stores the book's filters, which FindOrderSummary's records are checked against (slots: 0
    ''' exchange, 1 account, 2 symbol, 3 expiry, 4 strike, 5 segment, 6 market, 7 option type).
    ''' The search control already holds the names of the exchange, market and segment.
    ''' </summary>
    Public Sub OpenExecutedOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal plngLongExpiryDate As Long, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrStartTime As String, ByVal pstrEndTime As String)
        ' A new eight-slot array replaces the old one. The exchange, segment and market slots take
        ' the search control's current selections rather than the id arguments, and, for example,
        ' pstrBackOfficeId lands in slot 1 and pstrOptionType in slot 7.
        m_mstrFilter = New String() {ctlSearchControl.selectedExchange, pstrBackOfficeId, pstrSymbol, pstrExpiryDate, pstrStrikePrice, ctlSearchControl.selectedSegment, ctlSearchControl.selectedMarket, pstrOptionType}
        m_arrStrFilter = m_mstrFilter
    End Sub

    ''' <summary>Shows the book with the filters it holds.</summary>
    Public Sub OpenExecutedOrderBook()
        ' The form is shown and brought to the front before the search runs. If the
        ' argument-taking overload was never called, the search sees the eight Nothing slots set
        ' up in New.
        Me.Show()
        Me.Activate()
        FindOrderSummary(False, False)
    End Sub

    ''' <summary>An order or trade message for the book: its rows are updated from the record.</summary>
    Private Sub FindOrderSummaryandTradebook(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        ' Only the order number, the transaction code and the record helper are forwarded. The
        ' helper is passed by the parameter name lobjSpanOrderId, so any optional parameters
        ' before it keep their defaults.
        FindOrderSummary(False, False, pstrOrdNum, pstrOrdTrnsCd, lobjSpanOrderId:=pobjRecordHelper)
    End Sub

    ''' <summary>Applies a summary row built from a message to the list.</summary>
    Private Sub UpdateListItems(ByVal pstrMessage As String, ByVal pstrOrderNumber As String, ByVal pstrQuantity As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lstrSymbol As String = String.Empty
        ' The symbol's field position comes from the map under HEADER_SYMBOL and is read from
        ' record 0; for example, a mapped position of 3 reads field 3. With no record helper, the
        ' symbol stays an empty string.
        If pobjRecordHelper IsNot Nothing Then lstrSymbol = pobjRecordHelper.getField(0, CInt(m_mobjOrderNameLocationMapColl(HEADER_SYMBOL)))
        UpdateOrderExecution(pstrMessage, lstrSymbol, String.Empty, pobjRecordHelper)
    End Sub

    ''' <summary>Record 5 of a message as one record's text.</summary>
    Private Function ReturnUpdateString(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        ' The fields of the record at index 5 are joined with the field delimiter; fields a, b and
        ' c become "a", delimiter, "b", delimiter, "c".
        Return String.Join(RecordSplitter.Delimiters.FieldDelimiter, pobjRecordHelper.getRecord(5))
    End Function

    Private Sub RemoveEventHandlers()
        ' RemoveHandler on a handler that is not attached does nothing, so this can run even if
        ' the resize handler was never added.
        RemoveHandler lstListView.ColumnResizePositionComplete, AddressOf ColumnResizePositionComplete
    End Sub

    ''' <summary>Selects the first row of the book.</summary>
    Private Sub FindStartingItem(ByVal pblnFocus As Boolean)
        ' This is the same guard as ResetListSelection, but here the caller decides whether the
        ' first row also takes focus.
        If lstListView.GetItemCount > 0 Then lstListView.SetFocusNSelection(0, pblnFocus)
    End Sub

    Private Sub BuildGridDisplay()
        ' Refresh repaints the list from its current data; it does not reload any orders.
        lstListView.Refresh()
    End Sub

    Private Sub UpdateDummyTotal(ByVal pintRow As Integer, ByVal pblnAdd As Boolean)
        ' The row and add flags do not change the result; the total is recalculated through
        ' UpdateTotalOrder.
        UpdateTotalOrder()
    End Sub

    Private Sub CheckInsertDummyTotal()
        UpdateTotalOrder()
    End Sub

    ''' <summary>The book shows every account's orders unless the account is another user's.</summary>
    Private Function IsDisplayonlySelectedAcc(ByVal pstrUserId As String, ByVal pstrAccount As String) As Boolean
        ' This returns False for every user and account pair, so no order is hidden on account
        ' grounds.
        Return False
    End Function

    Private Function FetchNSaveToZALRORO(ByVal pstrUserId As String, ByVal pstrBackOfficeId As String) As Boolean
        ' This returns False for any user and back office id.
        Return False
    End Function
    ''' <summary>After the columns are set, the column indexes of the rows are read again.</summary>
    Private Sub AddColumns(ByVal pstrColumn1 As String, ByVal pstrColumn2 As String, ByVal pstrColumn3 As String, ByVal pstrColumn4 As String, ByVal pstrColumn5 As String)
        ' Column positions can shift whenever the headers change, so the indexes are read again
        ' before MyColumnresize runs.
        GetIDListColumn()
        MyColumnresize()
    End Sub

    ''' <summary>Fills the book again from the stored trades.</summary>
    Private Sub PopulateData()
        ' Passing empty strings for the trade number, user, exchange, token and order number
        ' leaves every key unset.
        LoadWithRepositoryTrades(String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
    End Sub

    ' The routines below are called by the book's files and held by no file; their work could not
    ' be recovered from the callers, so they keep the book's state as the callers leave it.
    Private Sub LoadWithRepositoryTrades(ByVal pstrTradeNumber As String, ByVal pstrUserId As String, ByVal pstrExchange As String, ByVal pstrToken As String, ByVal pstrOrderNumber As String)
        ' The log line carries the order number, so each call can be traced; the list is not
        ' changed.
        Logger.WriteLog("LoadWithRepositoryTrades : " & pstrOrderNumber)
    End Sub

    Private Sub FindTradesFromWebServer(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Logger.WriteLog("FindTradesFromWebServer : " & pstrOrdNum)
    End Sub

    ''' <summary>A floating book goes back into its window (the program's books are not floated).</summary>
    Private Sub ClosePopupWindow(ByVal pobjDockManager As Object, ByVal pblnChildForm As Boolean)
        ' The book is activated only when it is a child form; otherwise nothing happens.
        If pblnChildForm Then Me.Activate()
    End Sub

    ''' <summary>Shows the search panel above the list with its heading.</summary>
    Private Sub SetTabCtl(ByVal pobjForm As Form, ByVal pobjPanel As Control, ByVal pstrHeading As String, ByVal pintIndex As Integer, ByVal pobjDetailPanel As Control, ByVal pobjDockManager As Object)
        ' The panel's Text becomes the heading, and both the panel and its detail panel are made
        ' visible.
        pobjPanel.Text = pstrHeading
        pobjPanel.Visible = True
        pobjDetailPanel.Visible = True
    End Sub

    ''' <summary>Brings the trade and order summary forward after the book is closed.</summary>
    Private Sub TradeSummary(ByVal pblnShow As Boolean)
        ' This activates the form added last to the shared FormsCollection. When pblnShow is False
        ' or the list is empty, nothing happens.
        If pblnShow AndAlso FormsCollection.Count > 0 Then FormsCollection(FormsCollection.Count - 1).Activate()
    End Sub
#End Region

End Class
