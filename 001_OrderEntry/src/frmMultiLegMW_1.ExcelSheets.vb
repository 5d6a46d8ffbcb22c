' Puts this form's order, trade and net-position books into an Excel workbook and requests their
' data from the gateway, and adds a market-by-price sheet after dropping this screen's
' subscriptions. Each book method takes the workbook as a late-bound object, which relies on
' Option Strict Off. It adds or renames one worksheet for the book, switches back to the sheet
' named by m_sSheetNumber, fills a pair of parallel name and value arrays, and hands them to
' HTTPRequestHelper to build a URL and fetch the book. The arrays are shared fields that the set*
' helpers overwrite on each call, and any exception is only logged.
Option Strict Off
#Region "Imports "

Imports System.Runtime.InteropServices
Imports GUI
Imports Constants
Imports Infrastructure
Imports InteractiveDataBroadCast
Imports InitialDataBroadCast


#End Region
Partial Public Class frmMultiLegMW_1
    Inherits cmpForm
    Implements IBaseForm

#Region "Private Variables"
    ''' <summary>
    ''' Holds the "~"-separated keys returned by the listener manager in UnloadDataOnCancel, or
    ''' VIEW_ALL when the manager returns Nothing.
    ''' </summary>
    Private m_sListenerKeys As String
    ''' <summary>
    ''' Suffix appended to "Sheet" to name the worksheet that is activated again after each book
    ''' sheet is added or renamed.
    ''' </summary>
    Private m_sSheetNumber As String
    ''' <summary>
    ''' Filter names for the order request. setOrderColumns writes indexes 0 to 19, so this array
    ''' and orderColumnValues need at least 20 elements. The value for a name sits at the same index
    ''' in orderColumnValues.
    ''' </summary>
    Private orderColumnNames() As String
    Private orderColumnValues() As String
    ''' <summary>
    ''' Trade filter names and values use indexes 0 to 20, so each array needs at least 21 elements.
    ''' </summary>
    Private tradeColumnNames() As String
    Private tradeColumnValues() As String
    ''' <summary>
    ''' Net-position filter names and values use indexes 0 to 15, so each array needs at least 16
    ''' elements.
    ''' </summary>
    Private netPositionColumnNames() As String
    Private netPositionColumnValues() As String
#End Region
#Region " Create Orders in Excel Sheet"
    ''' <summary>
    ''' Create Orders Book in Excel Sheet
    ''' </summary>
    Public Sub SetOrderBookInExcelSheet(ByRef oWB As Object)
        Dim oPkg As Object = Nothing
        Try
            If oWB IsNot Nothing Then
                ' With two sheets, the count 2 passes the test and a third sheet named Orders is
                ' added after the last one. With three or more sheets, the existing "Sheet2" is
                ' renamed instead.
                If oWB.Worksheets().Count <= 2 Then
                    oPkg = oWB.Worksheets.Add(After:=oWB.Worksheets(oWB.Worksheets.Count))
                    oPkg.Name = "Orders"
                    ' Switches back to the sheet chosen by m_sSheetNumber, so adding or renaming
                    ' Orders does not leave it active.
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                Else
                    ' If the workbook has no sheet named "Sheet2", this throws, the Catch logs it,
                    ' and no order request is sent.
                    oWB.Worksheets("Sheet2").Activate()
                    oPkg = oWB.ActiveSheet
                    oPkg.Name = "Orders"
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                End If
            End If
            ' Runs even when oWB is Nothing, so the gateway request still goes out without any
            ' sheet being prepared.
            setOrderColumns()
            setOrderValue()
            Dim urlBuilder As String
            ' GetURLString combines the name/value pairs with URL_LIST_ORDER. The trailing
            ' arguments are the same fixed False, Nothing, False, "" used by the trade and
            ' net-position requests.
            urlBuilder = HTTPRequestHelper.GetURLString(OrderConstants.URL_LIST_ORDER, orderColumnNames, orderColumnValues, False, Nothing, False, "")
            HTTPRequestHelper.getOrdersFromGateway(urlBuilder)

        Catch ex As Exception
            Logger.WriteLog("MWMTV->LoadMyOrder()" + ex.Message)
        End Try
    End Sub
    Private Sub setOrderColumns()
        orderColumnNames(0) = SearchConstants.PARAMEXCHANGE
        orderColumnNames(1) = SearchConstants.PARAMSEGMENT
        orderColumnNames(2) = SearchConstants.PARAMSYMBOL
        ' The token is written out of order at index 15. Only the index matters, because it must
        ' match orderColumnValues(15).
        orderColumnNames(15) = SearchConstants.PARAMTOKEN
        orderColumnNames(3) = SearchConstants.PARAMMARKET
        orderColumnNames(4) = SearchConstants.PARAMSERIES
        orderColumnNames(5) = SearchConstants.PARAMINSTRUMENTTYPE
        orderColumnNames(6) = SearchConstants.PARAMOPTIONTYPE
        orderColumnNames(7) = SearchConstants.PARAMUSER
        orderColumnNames(8) = SearchConstants.PARAMACCOUNT
        orderColumnNames(9) = SearchConstants.PARAMINTRADAY
        orderColumnNames(10) = SearchConstants.PARAMBUYSELLINDICATOR
        orderColumnNames(11) = SearchConstants.PARAMGROUP
        orderColumnNames(12) = OrderBean.f_BookType
        orderColumnNames(13) = SearchConstants.PARAMAGGREGATE
        orderColumnNames(14) = OrderBean.f_Status
        orderColumnNames(16) = SearchConstants.PARAMEXPIRYDATE
        orderColumnNames(17) = SearchConstants.PARAMORDERNUMBER
        orderColumnNames(18) = "OpTimeTicks"
        orderColumnNames(19) = "SystemTime"
    End Sub
    Private Sub setOrderValue()
        ' Exchange, segment and market are sent as "0", while the other filters use
        ' Constants.General.VIEW_ALL.
        orderColumnValues(0) = CStr(0)
        orderColumnValues(1) = CStr(0)
        orderColumnValues(2) = Constants.General.VIEW_ALL
        orderColumnValues(15) = Constants.General.VIEW_ALL
        orderColumnValues(3) = CStr(0)
        orderColumnValues(4) = Constants.General.VIEW_ALL
        orderColumnValues(5) = Constants.General.VIEW_ALL
        orderColumnValues(6) = Constants.General.VIEW_ALL
        orderColumnValues(7) = Constants.General.VIEW_ALL
        orderColumnValues(8) = Constants.General.VIEW_ALL
        orderColumnValues(9) = Constants.General.VIEW_ALL
        orderColumnValues(10) = Constants.General.VIEW_ALL
        orderColumnValues(11) = Constants.General.VIEW_ALL
        orderColumnValues(12) = Constants.General.VIEW_ALL
        orderColumnValues(13) = Constants.General.VIEW_ALL
        orderColumnValues(14) = Constants.General.VIEW_ALL
        orderColumnValues(16) = Constants.General.VIEW_ALL
        orderColumnValues(17) = Constants.General.VIEW_ALL
        ' The last two values are the column names themselves, not a "0" or VIEW_ALL filter.
        orderColumnValues(18) = "OpTimeTicks"
        orderColumnValues(19) = "SystemTime"
    End Sub
#End Region

#Region "Trade Book"
    ''' <summary>
    ''' Create Trade Book in Excel Sheet
    ''' </summary>
    Public Sub SetTradeBookInExcelSheet(ByRef oWB As Object)
        Dim oPkg As Object = Nothing
        Try
            If oWB IsNot Nothing Then
                ' Same pattern as the order book, one sheet later. Three or fewer sheets add
                ' "Trades" at the end; otherwise the existing "Sheet3" is renamed.
                If oWB.Worksheets().Count <= 3 Then
                    oPkg = oWB.Worksheets.Add(After:=oWB.Worksheets(oWB.Worksheets.Count))
                    oPkg.Name = "Trades"
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                Else
                    oWB.Worksheets("Sheet3").Activate()
                    oPkg = oWB.ActiveSheet
                    oPkg.Name = "Trades"
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                End If
            End If
            setTradeColumns()
            setTradeValue()
            Dim urlBuilder As String
            urlBuilder = HTTPRequestHelper.GetURLString(OrderConstants.URL_LIST_TRADE, tradeColumnNames, tradeColumnValues, False, Nothing, False, "")
            HTTPRequestHelper.getTradeFromGateway(urlBuilder)

        Catch ex As Exception
            Logger.WriteLog("MWMTV->LoadMyTrade()" + ex.Message)
        End Try
    End Sub
    Private Sub setTradeColumns()
        tradeColumnNames(0) = SearchConstants.PARAMEXCHANGE
        tradeColumnNames(1) = SearchConstants.PARAMSEGMENT
        tradeColumnNames(14) = SearchConstants.PARAMTOKEN
        tradeColumnNames(2) = SearchConstants.PARAMSYMBOL
        tradeColumnNames(4) = SearchConstants.PARAMSERIES
        tradeColumnNames(3) = SearchConstants.PARAMMARKET
        tradeColumnNames(5) = SearchConstants.PARAMINSTRUMENTTYPE
        tradeColumnNames(6) = SearchConstants.PARAMOPTIONTYPE
        tradeColumnNames(7) = SearchConstants.PARAMUSER
        tradeColumnNames(8) = SearchConstants.PARAMACCOUNT
        tradeColumnNames(9) = SearchConstants.PARAMINTRADAY
        tradeColumnNames(10) = SearchConstants.PARAMBUYSELLINDICATOR
        tradeColumnNames(11) = SearchConstants.PARAMGROUP
        tradeColumnNames(12) = TradeBean.f_BookType
        tradeColumnNames(13) = SearchConstants.PARAMAGGREGATE
        tradeColumnNames(15) = SearchConstants.PARAMEXPIRYDATE
        tradeColumnNames(16) = SearchConstants.PARAMORDERNUMBER
        tradeColumnNames(17) = TradeBean.f_Number
        tradeColumnNames(18) = SearchConstants.PARAMTRADETIME
        tradeColumnNames(19) = "TradeSystemTime"
        tradeColumnNames(20) = SearchConstants.PARAMSTRIKEPRICE
    End Sub
    Private Sub setTradeValue()
        ' As in the order request, exchange, segment and market (indexes 0, 1 and 3) are "0".
        ' Every other trade filter, including trade time and strike price, is VIEW_ALL.
        tradeColumnValues(0) = CStr(0)
        tradeColumnValues(1) = CStr(0)
        tradeColumnValues(14) = Constants.General.VIEW_ALL
        tradeColumnValues(2) = Constants.General.VIEW_ALL
        tradeColumnValues(4) = Constants.General.VIEW_ALL
        tradeColumnValues(3) = CStr(0)
        tradeColumnValues(5) = Constants.General.VIEW_ALL
        tradeColumnValues(6) = Constants.General.VIEW_ALL
        tradeColumnValues(7) = Constants.General.VIEW_ALL
        tradeColumnValues(8) = Constants.General.VIEW_ALL
        tradeColumnValues(9) = Constants.General.VIEW_ALL
        tradeColumnValues(10) = Constants.General.VIEW_ALL
        tradeColumnValues(11) = Constants.General.VIEW_ALL
        tradeColumnValues(12) = Constants.General.VIEW_ALL
        tradeColumnValues(13) = Constants.General.VIEW_ALL
        tradeColumnValues(15) = Constants.General.VIEW_ALL
        tradeColumnValues(16) = Constants.General.VIEW_ALL
        tradeColumnValues(17) = Constants.General.VIEW_ALL
        tradeColumnValues(18) = Constants.General.VIEW_ALL
        tradeColumnValues(19) = Constants.General.VIEW_ALL
        tradeColumnValues(20) = Constants.General.VIEW_ALL

    End Sub
#End Region
#Region "NetPosition"

    ''' <summary>
    ''' Create NetPosition Book in Excel Sheet
    ''' </summary>
    Public Sub SetNetPositionInExcelSheet(ByRef oWB As Object)
        Dim oPkg As Object = Nothing
        Try
            If oWB IsNot Nothing Then
                ' Four or fewer sheets add "NetPosition" at the end; otherwise "Sheet4" is
                ' renamed. The URL constant for this request comes from HTTPRequestHelper rather
                ' than OrderConstants.
                If oWB.Worksheets().Count <= 4 Then
                    oPkg = oWB.Worksheets.Add(After:=oWB.Worksheets(oWB.Worksheets.Count))
                    oPkg.Name = "NetPosition"
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                Else
                    oWB.Worksheets("Sheet4").Activate()
                    oPkg = oWB.ActiveSheet
                    oPkg.Name = "NetPosition"
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                End If
            End If
            setNetPositionColumns()
            setNetPositionValue()
            Dim urlBuilder As String
            urlBuilder = HTTPRequestHelper.GetURLString(HTTPRequestHelper.URL_LIST_NETPOSITION_TRADE, netPositionColumnNames, netPositionColumnValues, False, Nothing, False, "")
            HTTPRequestHelper.getNetPositionFromGateway(urlBuilder)

        Catch ex As Exception
            Logger.WriteLog("MWMTV->LoadMyOrder()" + ex.Message)
        End Try
    End Sub
    Private Sub setNetPositionColumns()
        netPositionColumnNames(0) = SearchConstants.PARAMEXCHANGE
        ' Market is at index 1 and segment at index 2, the reverse of the order and trade arrays,
        ' so the values in setNetPositionValue must follow this layout.
        netPositionColumnNames(1) = SearchConstants.PARAMMARKET
        netPositionColumnNames(2) = SearchConstants.PARAMSEGMENT

        netPositionColumnNames(11) = SearchConstants.PARAMTOKEN
        netPositionColumnNames(3) = SearchConstants.PARAMSYMBOL
        netPositionColumnNames(4) = SearchConstants.PARAMSERIES
        netPositionColumnNames(5) = SearchConstants.PARAMINTRADAY
        netPositionColumnNames(6) = SearchConstants.PARAMINSTRUMENTTYPE
        netPositionColumnNames(7) = SearchConstants.PARAMOPTIONTYPE
        netPositionColumnNames(8) = UserBean.f_BackOfficeId
        netPositionColumnNames(9) = SearchConstants.PARAMGROUP
        netPositionColumnNames(10) = SearchConstants.PARAMAGGREGATE
        netPositionColumnNames(12) = NetPositionBean.f_BookType
        netPositionColumnNames(13) = DerivedTradeBean.f_Number
        netPositionColumnNames(14) = NetPositionBean.f_UniqueIdentifier
        netPositionColumnNames(15) = SearchConstants.PARAMUSERID
    End Sub
    ''' <summary>
    ''' To set the values of Columns in the net position request
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setNetPositionValue()
        ' Exchange, market and segment are sent as "-1" here, not the "0" used by the order and
        ' trade requests.
        netPositionColumnValues(0) = "-1"
        netPositionColumnValues(1) = "-1"
        netPositionColumnValues(2) = "-1"

        netPositionColumnValues(11) = Constants.General.VIEW_ALL
        netPositionColumnValues(3) = Constants.General.VIEW_ALL
        netPositionColumnValues(4) = Constants.General.VIEW_ALL
        netPositionColumnValues(5) = Constants.General.VIEW_ALL
        netPositionColumnValues(6) = Constants.General.VIEW_ALL
        netPositionColumnValues(7) = Constants.General.VIEW_ALL
        ' The back-office id slot is filled with the login id of the current user, so the request
        ' is limited to that user while the other filters stay open.
        netPositionColumnValues(8) = GlobalTCPModules.UserLoginId
        netPositionColumnValues(9) = "ALL"
        netPositionColumnValues(10) = "-1"
        ' Asks for net rows only; group, number and identifier use the literal "ALL" instead of
        ' Constants.General.VIEW_ALL.
        netPositionColumnValues(12) = "NET"
        netPositionColumnValues(13) = "ALL"
        netPositionColumnValues(14) = "ALL"
        netPositionColumnValues(15) = Constants.General.VIEW_ALL

    End Sub
#End Region
#Region "MarketByPrice"
    ''' <summary>
    ''' To call Mbp Book
    ''' </summary>
    Public Sub SetMarketByPriceInExcelSheet(ByRef oWB As Object)
        Dim oPkg As Object = Nothing
        Try
            If oWB IsNot Nothing Then
                ' Acts only when the workbook has five or fewer sheets. There is no rename branch
                ' and no gateway request, and the screen's subscriptions are dropped before the
                ' sheet is added.
                If oWB.Worksheets().Count <= 5 Then
                    UnloadDataOnCancel()
                    oPkg = oWB.Worksheets.Add(After:=oWB.Worksheets(oWB.Worksheets.Count))
                    oPkg.Name = "MarketByPrice"
                    oWB.Worksheets("Sheet" + m_sSheetNumber).Activate()
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("MWMTV->SetBlankSheetInWorkBook()" + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Unsubscribes the listener keys of this screen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UnloadDataOnCancel()
        ' GetKeys(-1, -1) returns the keys as one "~"-separated string. For example, "K1~K2"
        ' splits into two keys and sends two unsubscribe requests.
        m_sListenerKeys = GetListenerManager().GetKeys(-1, -1)
        If m_sListenerKeys Is Nothing Then m_sListenerKeys = Constants.General.VIEW_ALL

        If m_sListenerKeys <> Constants.General.VIEW_ALL Then
            Dim listnerkeysplit() As String
            Dim num As Integer
            Dim unsubsriberequeststring As String
            listnerkeysplit = m_sListenerKeys.Split(New Char() {"~"c})
            For num = 0 To listnerkeysplit.Length - 1
                unsubsriberequeststring = Constants.General.VIEW_ALL
                ' Each key becomes an info request string, which is then wrapped in a mod-info
                ' request with DONT_CARE and True before ClearListnerKeys receives it.
                unsubsriberequeststring = ConInfo.GetInfoRequestString(listnerkeysplit(num))
                unsubsriberequeststring = Conn.GetModInfoRequest(GlobalTCPModules.DONT_CARE, True, unsubsriberequeststring)
                ClearListnerKeys(unsubsriberequeststring)
            Next
        Else
            ' When the manager returned no keys, there is nothing to unsubscribe.
            Exit Sub
        End If

    End Sub

    Private Sub MediaServerModuleFmtScreenSetPatchCtrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the bulk order upload through BoltPlusApp, passing Nothing as its argument.
        BoltPlusApp.OpenUploadBulkOrders(Nothing)
    End Sub
#End Region

End Class
