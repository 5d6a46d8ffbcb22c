''' <summary>
''' Members that the files of frmListBankTransactions use and no file declares.
''' </summary>
Partial Public Class frmListBankTransactions

    ''' <summary>
    ''' The screen is built from its designer's layout when it is made, and its load (the lists,
    ''' the status strip, the settings and the search parameters) joined.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The request's names and values (the search parameters, then the two slots that the
        ' program's request routine fills with the session's key), the filters last asked for and
        ' the book types of the order book whose screen this one copies.
        ReDim marrstrSearchParamNames(22) : ReDim marrstrSearchParamValues(22) : ReDim 퀡퀁(22) : ReDim marrstrSelectedFilters(7)
        mStrBookType = New String(,) {{Constants.General.FILTER_ANY_VALUE, Constants.General.ALL}, {Constants.General.ORDER_TYPE_RL_SEARCH_STATUS_VALUE, Constants.General.ORDER_TYPE_RL}, {Constants.General.ORDER_TYPE_SL_SEARCH_STATUS_VALUE, Constants.General.ORDER_TYPE_SL}}
        AddHandler MyBase.Load, AddressOf frmListTransactions_Load
    End Sub

    ''' <summary>The designer's lists and search control.</summary>
    Friend WithEvents listView As InheritedList.InheritedVirtualListfast
    Friend WithEvents cmpList1 As InheritedList.InheritedVirtualListfast
    Friend WithEvents SearchTextbox As SearchControl.SearchControl

    ''' <summary>The designer's list under the other names the screen's files give it.</summary>
    Private ReadOnly Property CombinedListView As InheritedList.InheritedVirtualListfast
        Get
            Return listView
        End Get
    End Property
    Private Function getOrdersListView() As InheritedList.InheritedVirtualListfast
        Return listView
    End Function
    Private ReadOnly Property lvBankTrans As InheritedList.InheritedVirtualListfast
        Get
            Return listView
        End Get
    End Property
    Private ReadOnly Property lvOrders As InheritedList.InheritedVirtualListfast
        Get
            Return listView
        End Get
    End Property

    ''' <summary>The designer's search control under the other names the screen's files give it.</summary>
    Private ReadOnly Property uscSearch As SearchControl.SearchControl
        Get
            Return SearchTextbox
        End Get
    End Property
    Private ReadOnly Property objUserInput As SearchControl.SearchControl
        Get
            Return SearchTextbox
        End Get
    End Property
    Private ReadOnly Property ctlbank As SearchControl.SearchControl
        Get
            Return SearchTextbox
        End Get
    End Property
    Private ReadOnly Property ctrlSearch As SearchControl.SearchControl
        Get
            Return SearchTextbox
        End Get
    End Property

    ''' <summary>The designer's status filter under the other names the screen's files give it.</summary>
    Private ReadOnly Property cmbTrnsStatus As GUI.cmpCombobox
        Get
            Return cmpCombobox3
        End Get
    End Property
    Private ReadOnly Property ddlstStatus As GUI.cmpCombobox
        Get
            Return cmpCombobox3
        End Get
    End Property

    ''' <summary>The designer's status strip labels, in the order the strip shows them.</summary>
    Private ReadOnly Property sbarCount As ToolStripStatusLabel
        Get
            Return statusBarPnl1
        End Get
    End Property
    Private ReadOnly Property sbarSpring As ToolStripStatusLabel
        Get
            Return statusBarPnl6
        End Get
    End Property
    Private ReadOnly Property sbarVolume As ToolStripStatusLabel
        Get
            Return statusBarPnl5
        End Get
    End Property
    Private ReadOnly Property sbarTurnover As ToolStripStatusLabel
        Get
            Return statusBarPnl4
        End Get
    End Property
    Private ReadOnly Property sbarValue As ToolStripStatusLabel
        Get
            Return statusBarPnl3
        End Get
    End Property

    ''' <summary>The login details of the session.</summary>
    Private Shared ReadOnly Property gUserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property
    ''' <summary>The user's own account, which the search parameters send as the login id.</summary>
    Private Shared ReadOnly Property GetofUserId As String
        Get
            Return gobjUtilityLoginDetails.UserBackOfficeId
        End Get
    End Property

    ''' <summary>Whether the program runs with the back office server (the IS_SP_BACKOFFICE setting), whose accounts are users.</summary>
    Private Shared ReadOnly Property HaveBackOfficeConn As Boolean
        Get
            Return 큕.Globals.IsSpBackOffice
        End Get
    End Property
    Private Shared ReadOnly Property IntoMSClientConnStatusForCurrentLoggedInUser As Boolean
        Get
            Return 큕.Globals.IsSpBackOffice
        End Get
    End Property

    ''' <summary>
    ''' The session's objects under the names the book's files read them by: the exchange tables,
    ''' the scrips, the login details and the book windows in the order they were opened. Read
    ''' late, as the book's files also read under this name members of another program's screens
    ''' that this program has not.
    ''' </summary>
    Private Shared ReadOnly FastTrade As Object = New SessionObjects
    Friend NotInheritable Class SessionObjects
        Public ReadOnly Property UtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return gobjUtilityEMS
            End Get
        End Property
        Public ReadOnly Property Scripts As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
        Public ReadOnly Property objLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
        Public ReadOnly Property CharacteristicFastTradeList As List(Of Form)
            Get
                Return frmMDI.openedForms
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The screen's requests, messages and local tables: a request goes through the program's
    ''' request routine, whose reply comes to the delegate given; an error is shown in the
    ''' program's message box; the book's remarks are the session's; the local tables are opened by
    ''' the screen's own routines.
    ''' </summary>
    Private NotInheritable Class insCaller
        Public NotInheritable Class PresentScreenInWatchItem
            Public Shared blnLoadStreaming As Boolean
            Public Shared tblOrder As New System.Data.SqlClient.SqlConnection
            Public Shared tblTransaction As System.Data.SqlClient.SqlConnection
            Public Shared tblDefaultSettings As System.Data.SqlClient.SqlConnection
            Public Shared ReadOnly Property objUserConfiguration As Utilities.UtilitiesHelper.UtilityLoginDetails
                Get
                    Return gobjUtilityLoginDetails
                End Get
            End Property
            Public Shared ReadOnly Property tblOrderBook As List(Of String)
                Get
                    Return Global.큕.퀭.gobjOrderRemarks
                End Get
            End Property
            Public Shared ReadOnly Property MsgBoxTitle As String
                Get
                    Return gstrMyTitle
                End Get
            End Property
            Public Shared Sub SendRequest(ByVal pstrServlet As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String)
                GetDataFromServer(pstrServlet, pstrNames, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
            End Sub
            Public Shared Sub SendStreamingRequest(ByVal pstrServlet As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String)
                SendRequest(pstrServlet, pstrNames, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
            End Sub
            Public Shared Sub ShowErrorMessage(ByVal pobjForm As Form, ByVal pstrMessage As String, ByVal pstrCaption As String, ByVal pstrTitle As String, ByVal pobjIcon As MessageBoxIcon)
                Global.큕.퀭.ShowMessageAndRefocus(pobjForm, pstrMessage, pstrCaption, pstrTitle, pobjIcon)
            End Sub
        End Class
    End Class

    ''' <summary>Marks whether the list shows the reply of the last request (cleared as a request is sent).</summary>
    Private Sub SetIsScreenShown(ByVal pblnShown As Boolean)
        _isScreenShown = pblnShown
    End Sub

    ''' <summary>The search parameters the book is opened with are the request's values.</summary>
    Private Sub CombinedPageDataRetriever(ByVal stdUser As String, ByVal stdExchange As String, ByVal stdMkt As String, ByVal stdSeg As String, ByVal stdAuthorizedBy As String,
                                          ByVal stdSymbol As String, ByVal stdSeries As String, ByVal stdProduct As String, ByVal stdExpiryDate As String, ByVal stdStrikePrice As String,
                                          ByVal stdOption As String, ByVal stdBuySell As String, ByVal stdDay As String, ByVal stdGroup As String, ByVal stdTrType As String, ByVal stdAgg As String,
                                          ByVal stdStatus As String, ByVal stdLongExpiryDate As String, ByVal stdSerialNo As String, ByVal stdOrderId As String, ByVal stdOrderType As String)
        CallListBankTransactions(stdUser, stdExchange, stdMkt, stdSeg, stdAuthorizedBy, stdSymbol, stdSeries, stdProduct, stdExpiryDate, stdStrikePrice, stdOption, stdBuySell, stdDay, stdGroup,
                                 stdTrType, stdAgg, stdStatus, stdLongExpiryDate, stdSerialNo, stdOrderId, stdOrderType)
    End Sub

    ''' <summary>The list's rows are built again from the objects it holds.</summary>
    Private Sub virtualListFillDataCache()
        listView.BuildList(True)
    End Sub

    ''' <summary>A refused request leaves the list empty.</summary>
    Private Sub showEmptyRecords(ByVal pobjRecord As RecordSplitter.RecordHelper)
        listView.ClearObjects()
    End Sub

    Friend Shared Sub CalculateTotalAmount(ByVal ParamArray args() As Object)
    End Sub

    Friend Const CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER As String = "CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER"

    Friend Shared Sub ConfirmAndClose(ByVal ParamArray args() As Object)
    End Sub

    Friend Const CR As String = "CR"

    Friend Const DEFAULT_LONG_VALUE As String = "DEFAULT_LONG_VALUE"

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend Shared ExchangeMaster As Object

    Friend Const FILLER As String = "FILLER"

    Friend Const FS As String = "FS"

    Friend Shared gblnConfirmBeforeClose As Object

    Friend Shared gcolOpenForms As Object

    Friend Shared gConnectionStatus As Object

    Friend Shared gInactiveForms As Object

    Friend Shared gMDIForm As Object

    Friend Const GS As String = "GS"

    Friend Shared gSendOrderSktConnection As Object

    Friend Shared gStrSetFilterSeparator As Object

    Friend Shared IsClearQtyAndNet As Object

    Friend Const LBL_AUTHORIZE_PLACING_NEW As String = "LBL_AUTHORIZE_PLACING_NEW"

    Friend Const LBL_GROSS_AMOUNT As String = "LBL_GROSS_AMOUNT"

    Friend Const LBL_GROSS_QUANTITY As String = "LBL_GROSS_QUANTITY"

    Friend Const LBL_NET_QUANTITY As String = "LBL_NET_QUANTITY"

    Friend Const LBL_RECORD_COUNT As String = "LBL_RECORD_COUNT"

    Friend Shared MarketStatus As Object

    Friend Const MSG_SUMMARY As String = "MSG_SUMMARY"

    Friend Shared msgTransTotalValue As Object

    Friend Const NOTES As String = "NOTES"

    Friend Const PARAMALL_KEY_KEY As String = "PARAMALL_KEY_KEY"

    Friend Const PARAMUSERPASSWORD As String = "PARAMUSERPASSWORD"

    Friend Shared Function PlaceLog(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared POSITION_4 As Object

    Friend Shared POSITION_7 As Object

    Friend Shared Sub RefreshFooter(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub RefreshScreen(ByVal pstrResponse As String)
    End Sub

    Friend Shared Sub RefreshSummary(ByVal ParamArray args() As Object)
    End Sub

    Friend Const RS As String = "RS"

    Friend Const SEL_CHCK_BOX As String = "SEL_CHCK_BOX"

    Friend Const SEL_ITEM As String = "SEL_ITEM"

    Friend Shared Sub SelectSearchOnEmptyData(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetLctBlabelsWithValues(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared ShowCreditRecord As Object

    Friend Shared Function ShowCustomDialog(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared ShowDebitRecord As Object

    Friend Shared Sub SwitchToNextWindow(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ToggleSearchPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared TOTAL_GROSS_QUANTITY As Object

    Friend Shared Sub UpdateWindowList(ByVal ParamArray args() As Object)
    End Sub

    Friend Const ZERO As String = "ZERO"

    Friend NotInheritable Class FieldHashLiteral
        Public Const DEBIT_AMOUNT As String = "DEBIT_AMOUNT"
        Public Const GROSS_AMOUNT As String = "GROSS_AMOUNT"
        Public Const TRADED_QUANTITY As String = "TRADED_QUANTITY"
        Public Const TRANSACTION_NUMBER As String = "TRANSACTION_NUMBER"
        Public Const TRANSACTION_STATUS As String = "TRANSACTION_STATUS"
    End Class

    Friend NotInheritable Class FunctionODNO
        Public Const DATE_FORMAT As String = "DATE_FORMAT"
        Public Const EMPTY As String = Constants.General.EMPTY
        Public Const PARAMALL_KEY As String = "PARAMALL_KEY"
        Public Const PARAMALL_VALUE As String = "PARAMALL_VALUE"
        Public Const PARAMDEFAULTGROUP As String = "PARAMDEFAULTGROUP"
        Public Const PARAMFILLQTY As String = "PARAMFILLQTY"
        Public Const PARAMREQUEST As String = "PARAMREQUEST"
        Public Const PARAMTOTALQTY As String = "PARAMTOTALQTY"
    End Class

    Private Delegate Sub FirstLoginDelegate(ByVal isFirstLogin As Boolean)
    Private Delegate Sub VoidDelegate()

End Class

''' <summary>The colours of the screens' notices: the red, green and blue parts of each.</summary>
Friend NotInheritable Class FormColors
    Friend NotInheritable Class Palette
        Public Const NoticeRed As Byte = 192
        Public Const NoticeGreen As Byte = 0
        Public Const NoticeBlue As Byte = 0
    End Class
End Class
