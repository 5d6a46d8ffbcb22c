Imports Constants

Namespace OrderEntry

    ''' <summary>
    ''' The modes an order entry works in: a new order, or the change of an order already pending
    ''' at the exchange.
    ''' </summary>
    Public Enum OrderMode
        Add = 1
        Modify = 2
        EditPending = 2
    End Enum

    ''' <summary>
    ''' Where an order entry stands: still to be checked, checked and waiting for the user's
    ''' confirmation, or sent to the server.
    ''' </summary>
    Public Enum EnumOrderEntryState
        NewOrder = 1
        Confirm = 2
        Submitted = 3
    End Enum

    Public Enum EnumOrderMode
        NewOrder = 1
        Modify = 2
        Arbitrage = 3
    End Enum

    ''' <summary>
    ''' Posts an order of the order-entry classes to the application server's order servlets under
    ''' the OrderBean field names and reads the reply: status, then the message or the order number.
    ''' </summary>
    Friend Module OrderEntryServer

        ''' <summary>
        ''' The fields every order carries, whatever its market. A price that is no number (a market
        ''' order) goes as 0.
        ''' </summary>
        Friend Sub AddCommonFields(ByVal pobjOrder As OrderInfo, ByVal pobjKeys As List(Of String), ByVal pobjValues As List(Of String))
            Dim lstrPrice As String = If(IsNumeric(pobjOrder.Price), pobjOrder.Price, General.FNUMERICZERO)
            Dim larrFields(,) As String = {
                {OrderBean.f_Id, pobjOrder.OrderId},
                {OrderBean.f_OrderNumber, pobjOrder.OrderNumber},
                {OrderBean.f_RowState, pobjOrder.RowState},
                {OrderBean.f_Exchange, CStr(pobjOrder.ExchangeID)},
                {OrderBean.f_Market, CStr(pobjOrder.MarketID)},
                {OrderBean.f_Token, CStr(pobjOrder.Token)},
                {OrderBean.f_BuySellIndicator, pobjOrder.BuySellIndicator},
                {OrderBean.f_Volume, pobjOrder.Volume},
                {OrderBean.f_DisclosedVolume, pobjOrder.DisclosedVolume},
                {OrderBean.f_Price, lstrPrice},
                {OrderBean.f_TriggerPrice, pobjOrder.TriggerPrice},
                {OrderBean.f_BookType, pobjOrder.BookType},
                {OrderBean.f_GoodTillDate, pobjOrder.OrderRetentionStatus},
                {OrderBean.f_USBackOfficeId, pobjOrder.BackOfficeId},
                {OrderBean.f_UsId, pobjOrder.UserId},
                {OrderBean.f_AdminUsId, pobjOrder.AdminUsId},
                {OrderBean.f_TransactionCode, pobjOrder.TransactionCode},
                {OrderBean.f_Remarks, pobjOrder.OrderRemarks}}
            For lintIndex As Integer = 0 To larrFields.GetUpperBound(0)
                pobjKeys.Add(larrFields(lintIndex, 0))
                pobjValues.Add(If(larrFields(lintIndex, 1), String.Empty))
            Next
        End Sub

        ''' <summary>
        ''' Sends the fields to the servlet. The two slots added at the end carry the login key and
        ''' the thick-client flag, which GetDataFromServer fills.
        ''' </summary>
        Friend Function Post(ByVal pstrServlet As String, ByVal pobjKeys As List(Of String), ByVal pobjValues As List(Of String)) As RecordSplitter.RecordHelper
            Dim larrKeys As String() = pobjKeys.Concat({String.Empty, String.Empty}).ToArray()
            Dim larrValues As String() = pobjValues.Concat({String.Empty, String.Empty}).ToArray()
            Return New RecordSplitter.RecordHelper(GetDataFromServer(pstrServlet, larrKeys, larrValues))
        End Function

        ''' <summary>
        ''' Sends a new order (mode other than Modify) or the change of a pending one. On success the
        ''' order number of the reply is kept on the order and the message names it; a refusal gives
        ''' its reason and the error code that follows it in the reply (5 asks the order row for the
        ''' surveillance confirmation), or 0 where it carries none.
        ''' </summary>
        Friend Function SendOrder(ByVal pobjOrder As OrderInfo, ByVal pobjKeys As List(Of String), ByVal pobjValues As List(Of String), ByRef pstrMessage As String,
                                  Optional ByRef pintErrorCode As Integer = 0) As Boolean
            Dim lstrServlet As String = If(pobjOrder.Mode = OrderMode.Modify, OrderConstants.URL_EDIT_ORDER, OrderConstants.URL_ADD_ORDER)
            Dim lobjReply As RecordSplitter.RecordHelper = Post(lstrServlet, pobjKeys, pobjValues)
            If lobjReply.getField(0, 0).Trim() <> General.SUCCESS_FLAG Then
                pstrMessage = lobjReply.getField(0, 1)
                Integer.TryParse(lobjReply.getField(0, 2), pintErrorCode)
                Return False
            End If
            pobjOrder.OrderNumber = lobjReply.getField(0, 1)
            If pobjOrder.OrderId.Length = 0 Then pobjOrder.OrderId = pobjOrder.OrderNumber
            pstrMessage = pobjOrder.BuySellIndicator & " " & pobjOrder.Volume & " @ " & pobjOrder.Price & " : " & pobjOrder.OrderNumber
            Return True
        End Function

    End Module

End Namespace
