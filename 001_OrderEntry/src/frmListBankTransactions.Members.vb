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
        AddHandler MyBase.Load, AddressOf frmListTransactions_Load
    End Sub

    Friend Shared Sub CalculateTotalAmount(ByVal ParamArray args() As Object)
    End Sub

    Friend Const CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER As String = "CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER"

    Friend Shared cmpList1 As Object

    Friend Shared CombinedListView As Object

    Friend Shared Sub CombinedPageDataRetriever(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ConfirmAndClose(ByVal ParamArray args() As Object)
    End Sub

    Friend Const CR As String = "CR"

    Friend Shared ctlbank As Object

    Friend Shared ctrlSearch As Object

    Friend Shared ddlstStatus As Object

    Friend Const DEFAULT_LONG_VALUE As String = "DEFAULT_LONG_VALUE"

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend Shared ExchangeMaster As Object

    Friend Shared FastTrade As Object

    Friend Const FILLER As String = "FILLER"

    Friend Const FS As String = "FS"

    Friend Shared gblnConfirmBeforeClose As Object

    Friend Shared gcolOpenForms As Object

    Friend Shared gConnectionStatus As Object

    Friend Shared GetofUserId As Object

    Friend Shared Function getOrdersListView(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared gInactiveForms As Object

    Friend Shared gMDIForm As Object

    Friend Const GS As String = "GS"

    Friend Shared gSendOrderSktConnection As Object

    Friend Shared gStrSetFilterSeparator As Object

    Friend Shared gUserInfo As Object

    Friend Shared HaveBackOfficeConn As Object

    Friend Shared insCaller As Object

    Friend Shared IntoMSClientConnStatusForCurrentLoggedInUser As Object

    Friend Shared IsClearQtyAndNet As Object

    Friend Const LBL_AUTHORIZE_PLACING_NEW As String = "LBL_AUTHORIZE_PLACING_NEW"

    Friend Const LBL_GROSS_AMOUNT As String = "LBL_GROSS_AMOUNT"

    Friend Const LBL_GROSS_QUANTITY As String = "LBL_GROSS_QUANTITY"

    Friend Const LBL_NET_QUANTITY As String = "LBL_NET_QUANTITY"

    Friend Const LBL_RECORD_COUNT As String = "LBL_RECORD_COUNT"

    Friend Shared listView As Object

    Friend Shared MarketStatus As Object

    Friend Const MSG_SUMMARY As String = "MSG_SUMMARY"

    Friend Shared msgBranchAndUserId As Object

    Friend Shared msgPendingQty As Object

    Friend Shared msgTotalQty As Object

    Friend Shared msgTotalValue As Object

    Friend Shared msgTransTotalValue As Object

    Friend Const NOTES As String = "NOTES"

    Friend Shared objUserInput As Object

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

    Friend Shared sbarCount As Object

    Friend Shared sbarSpring As Object

    Friend Shared sbarTurnover As Object

    Friend Shared sbarValue As Object

    Friend Shared sbarVolume As Object

    Friend Shared SearchTextbox As Object

    Friend Const SEL_CHCK_BOX As String = "SEL_CHCK_BOX"

    Friend Const SEL_ITEM As String = "SEL_ITEM"

    Friend Shared Sub SelectSearchOnEmptyData(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetIsScreenShown(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetLctBlabelsWithValues(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared ShowCreditRecord As Object

    Friend Shared Function ShowCustomDialog(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared ShowDebitRecord As Object

    Friend Shared Sub showEmptyRecords(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SwitchToNextWindow(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ToggleSearchPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared TOTAL_GROSS_QUANTITY As Object

    Friend Shared Sub UpdateWindowList(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared uscSearch As Object

    Friend Shared Sub virtualListFillDataCache(ByVal ParamArray args() As Object)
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
        Public Const EMPTY As String = "EMPTY"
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
