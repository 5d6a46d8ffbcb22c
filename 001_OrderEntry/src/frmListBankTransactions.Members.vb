''' <summary>
''' Members that the files of frmListBankTransactions use and no file declares.
''' </summary>
Partial Public Class frmListBankTransactions

    Friend Sub CalculateTotalAmount(ByVal ParamArray args() As Object)
    End Sub

    Friend Const CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER As String = "CANCELLING_THE_REMAINING_AS_PART_OF_OCO_ORDER"

    Friend cmpList1 As Object

    Friend CombinedListView As Object

    Friend Sub CombinedPageDataRetriever(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub ConfirmAndClose(ByVal ParamArray args() As Object)
    End Sub

    Friend Const CR As String = "CR"

    Friend ctlbank As Object

    Friend ctrlSearch As Object

    Friend ddlstStatus As Object

    Friend Const DEFAULT_LONG_VALUE As String = "DEFAULT_LONG_VALUE"

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend ExchangeMaster As Object

    Friend FastTrade As Object

    Friend Const FILLER As String = "FILLER"

    Friend Const FS As String = "FS"

    Friend gblnConfirmBeforeClose As Object

    Friend gcolOpenForms As Object

    Friend gConnectionStatus As Object

    Friend GetofUserId As Object

    Friend Function getOrdersListView(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend gInactiveForms As Object

    Friend gMDIForm As Object

    Friend Const GS As String = "GS"

    Friend gSendOrderSktConnection As Object

    Friend gStrSetFilterSeparator As Object

    Friend gUserInfo As Object

    Friend HaveBackOfficeConn As Object

    Friend insCaller As Object

    Friend IntoMSClientConnStatusForCurrentLoggedInUser As Object

    Friend IsClearQtyAndNet As Object

    Friend Const LBL_AUTHORIZE_PLACING_NEW As String = "LBL_AUTHORIZE_PLACING_NEW"

    Friend Const LBL_GROSS_AMOUNT As String = "LBL_GROSS_AMOUNT"

    Friend Const LBL_GROSS_QUANTITY As String = "LBL_GROSS_QUANTITY"

    Friend Const LBL_NET_QUANTITY As String = "LBL_NET_QUANTITY"

    Friend Const LBL_RECORD_COUNT As String = "LBL_RECORD_COUNT"

    Friend listView As Object

    Friend MarketStatus As Object

    Friend Const MSG_SUMMARY As String = "MSG_SUMMARY"

    Friend msgBranchAndUserId As Object

    Friend msgPendingQty As Object

    Friend msgTotalQty As Object

    Friend msgTotalValue As Object

    Friend msgTransTotalValue As Object

    Friend Const NOTES As String = "NOTES"

    Friend objUserInput As Object

    Friend Const PARAMALL_KEY_KEY As String = "PARAMALL_KEY_KEY"

    Friend Const PARAMUSERPASSWORD As String = "PARAMUSERPASSWORD"

    Friend Function PlaceLog(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend POSITION_4 As Object

    Friend POSITION_7 As Object

    Friend Sub RefreshFooter(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub RefreshScreen(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub RefreshSummary(ByVal ParamArray args() As Object)
    End Sub

    Friend Const RS As String = "RS"

    Friend sbarCount As Object

    Friend sbarSpring As Object

    Friend sbarTurnover As Object

    Friend sbarValue As Object

    Friend sbarVolume As Object

    Friend SearchTextbox As Object

    Friend Const SEL_CHCK_BOX As String = "SEL_CHCK_BOX"

    Friend Const SEL_ITEM As String = "SEL_ITEM"

    Friend Sub SelectSearchOnEmptyData(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetIsScreenShown(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetLctBlabelsWithValues(ByVal ParamArray args() As Object)
    End Sub

    Friend ShowCreditRecord As Object

    Friend Function ShowCustomDialog(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend ShowDebitRecord As Object

    Friend Sub showEmptyRecords(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SwitchToNextWindow(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub ToggleSearchPanel(ByVal ParamArray args() As Object)
    End Sub

    Friend TOTAL_GROSS_QUANTITY As Object

    Friend Sub UpdateWindowList(ByVal ParamArray args() As Object)
    End Sub

    Friend uscSearch As Object

    Friend Sub virtualListFillDataCache(ByVal ParamArray args() As Object)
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

End Class
