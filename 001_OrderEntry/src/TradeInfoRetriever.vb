Imports GUI.Constants.FilterConstants
Imports System.Data.SqlClient
Imports BroadcastHelper
Imports Infrastructure


''' <summary>
''' Turns broadcast messages into TradeTickerData. marrOrderFields is filled by GetCurrentOrderInfo
''' and read through GetFieldValue, so both share this instance's state.
''' </summary>
Public Class TradeInfoRetriever

#Region "Private Variables"

    Dim marrTrOrderFields() As String
    Dim marrOrderFields() As String

#End Region

#Region "Constants"

    Private Const NUM_OF_FIELDS_RECD_IN_TICKER As Integer = 3
    Private Const NO_OF_LEGS_IN_MULTI_LEG_SCRIP As Integer = 4
    Private Const NUM_OF_FIELDS_RECD_IN_TICKER_ACK As Integer = 5
    Private Const MAX_ORDER_FIELD As Integer = 79

#End Region


#Region "Constructor"

    Public Sub New()

    End Sub

#End Region

#Region "Methods"

#Region "Public Methods"


#Region "For the Trade Client"

    ''' <summary>
    ''' This method is used as a check i.e. whether the order entered is to be sent to the servers
    ''' </summary>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <param name="pstrTradeMessage"></param>
    ''' <param name="plngCount"></param>
    ''' <param name="pobjCommand"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCurrentTradeInfo(ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByVal plngCount As Long, ByVal pobjCommand As Data.SqlClient.SqlCommand) As TradeTickerData

        ' The arrays are cleared rather than released, so no value from an earlier message reaches
        ' this one. A cleared marrOrderFields keeps its length, and GetFieldValue returns Nothing
        ' for every index until it is refilled.
        If marrTrOrderFields Is Nothing = False Then
            Array.Clear(marrTrOrderFields, 0, marrTrOrderFields.Length)
        End If

        If marrOrderFields Is Nothing = False Then
            Array.Clear(marrOrderFields, 0, marrOrderFields.Length)
        End If

        Dim intPos As Integer

        ' Messages starting with 3, 5, 4 or ORDER_EXEC followed by the column separator carry a
        ' header up to the first record separator, and that header is cut off. Without a record
        ' separator, the message is treated as empty.
        If (pstrTradeMessage.StartsWith(CStr(3) & Constants.StockConstants.COLUMNSEPARATOR) Or pstrTradeMessage.StartsWith(CStr(5) & Constants.StockConstants.COLUMNSEPARATOR) Or pstrTradeMessage.StartsWith(CStr(4) & Constants.StockConstants.COLUMNSEPARATOR) Or pstrTradeMessage.StartsWith(ORDER_EXEC & Constants.StockConstants.COLUMNSEPARATOR)) Then
            intPos = pstrTradeMessage.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
            If intPos < 0 Then
                pstrTradeMessage = ""
            Else
                pstrTradeMessage = pstrTradeMessage.Substring(intPos + 1)
            End If
        End If

        Dim rh As New RecordSplitter.RecordHelper(pstrTradeMessage) 'string contains a message

        Dim lngRecNo As Long

        Dim intExchange As Integer
        Dim intSegment As Integer
        Dim lngToken As Long
        Dim lngOrderNumber As Long
        Dim strOEId As String
        Dim intTransactionCode As Integer
        Dim objTickerData As TradeTickerData

        ' Records with one field or fewer are skipped.
        For i As Integer = 0 To (rh.getRecords().Length - 1)
            If (rh.getRecord(i).Length > 1) Then 'If record has more than one filed that implies that right order.

                ' A ticker record copies at most its first 55 fields (indices 0 to 54), and later
                ' fields are dropped. This record yields no ticker data.
                If rh.getField(i, 0) = TICKER_FID Then

                    ' loop assigns fields to an array for later retrieval.
                    marrTrOrderFields = New String(54) {}

                    For j As Integer = 0 To (rh.getRecord(i).Length - 1)
                        If j <= 54 Then
                            marrTrOrderFields(j) = rh.getField(i, j)
                        End If
                    Next

                Else

                    'retrieving record number
                    lngRecNo = 0

                    If rh.getField(i, 1) = ORDER_ACK_FIELD_ID Then

                        ' These parses sit outside the inner Try, so a non-numeric field throws
                        ' out of the function to the caller.
                        intExchange = Integer.Parse(rh.getField(i, 3))
                        intSegment = Integer.Parse(rh.getField(i, 4))
                        lngToken = Long.Parse(rh.getField(i, 5))
                        lngOrderNumber = Long.Parse(rh.getField(i, 11))
                        strOEId = rh.getField(i, 24)
                        ' The Long result is narrowed into an Integer, and a value beyond Integer
                        ' range throws.
                        intTransactionCode = Long.Parse(rh.getField(i, 1))

                        marrTrOrderFields = New String(54) {}

                        ' Within this call the check always passes: marrOrderFields was cleared at
                        ' the top or is Nothing, and nothing here refills it. For the same reason,
                        ' entries 11, 12 and 24 below get Nothing.
                        If GetFieldValue(2) Is Nothing Then
                            Try
                                marrTrOrderFields(0) = rh.getField(i, 0)
                                marrTrOrderFields(1) = rh.getField(i, 2)
                                marrTrOrderFields(2) = rh.getField(i, 3)
                                marrTrOrderFields(3) = rh.getField(i, 4)
                                marrTrOrderFields(25) = rh.getField(i, 9)
                                marrTrOrderFields(26) = rh.getField(i, 10)
                                marrTrOrderFields(11) = GetFieldValue(12)
                                marrTrOrderFields(12) = GetFieldValue(13)
                                marrTrOrderFields(24) = GetFieldValue(24)

                                objTickerData = New TradeTickerData()
                                ' Price scaling works like this for a raw value of 123456.
                                ' Currency divides by 10000 with 4 decimals, giving 12.3456.
                                ' Commodities on ZALVITRO or NSE divide by 10000 with 2 decimals,
                                ' giving 12.35. Anything else divides by 100, giving 1,234.56. A
                                ' non-numeric value leaves Price unset.
                                If IsNumeric(rh.getField(i, 10)) Then
                                    If intSegment.ToString() = Constants.General.MKT_CURRENCY_VALUE Then
                                        objTickerData.Price = FormatNumber((Double.Parse(rh.getField(i, 10)) / 10000), 4)
                                    ElseIf (intSegment.ToString() = Constants.General.MKT_COMMODITIES_VALUE) AndAlso ((intExchange.ToString() = Constants.General.EX_ZALVITRO_VALUE) OrElse (intExchange.ToString() = Constants.General.EX_NSE_VALUE)) Then
                                        objTickerData.Price = FormatNumber((Double.Parse(rh.getField(i, 10)) / 10000), 2)
                                    Else
                                        objTickerData.Price = FormatNumber((Double.Parse(rh.getField(i, 10)) / 100), 2)
                                    End If
                                End If

                                ' Field positions in the acknowledgement are 9 quantity, 36
                                ' symbol, 3 exchange, 19 client code and 41 side.
                                objTickerData.Quantity = rh.getField(i, 9)
                                objTickerData.Symbol = rh.getField(i, 36)
                                objTickerData.Exchange = gobjUtilityEMS.GetExchangeString(rh.getField(i, 3))
                                objTickerData.ClientCode = rh.getField(i, 19)
                                'Order Side
                                objTickerData.BuySell = rh.getField(i, 41)

                                ' The first acknowledgement that formats returns here; later
                                ' records in the same message are not read.
                                Return objTickerData

                            Catch ex As Exception
                                Logger.WriteLog("Error while formating tradeticker" + ex.Message + Constants.General.HYPHENSEPARATOR + ex.StackTrace)
                                ' A formatting failure is logged and the next record is tried.
                                Continue For
                            End Try
                        End If
                    End If
                End If
            End If

        Next

        ' This is reached when no record produced ticker data, and the caller then adds no label.
        Return Nothing

    End Function

#End Region

#Region "COMMON"
    ''' <summary>
    ''' Function will return the record with the latest order status.
    ''' If the record returned is blank then it indicates that the order is
    ''' still under process.
    ''' </summary>
    ''' <param name="pobjConnection">Connection object</param>
    ''' <param name="plngUserIdForConnection">Useid for which connection was laoded</param>
    ''' <param name="plngUserId">Order place </param>
    ''' <param name="plngOrderNumber">Unique Ordernumber</param>
    ''' <param name="pintExchange">Exchange identifier</param>
    ''' <param name="pintMarket">Segment identifier</param>
    ''' <param name="plngToken">Token identifier</param>
    ''' <remarks></remarks>
    Public Sub GetCurrentOrderInfo(ByRef pobjConnection As Data.SqlClient.SqlConnection, _
                                ByVal plngUserIdForConnection As Long, _
                                ByVal plngUserId As Long, _
                                ByVal plngOrderNumber As Long, _
                                ByVal pintExchange As Integer, _
                                ByVal pintMarket As Integer, _
                                ByVal plngToken As Long, _
                                ByVal pintTransactionCode As Integer, _
                                ByVal pstrOEId As String, _
                                ByVal pstrRemarks As String)

        Dim sbrQuery As New Text.StringBuilder
        Dim objCommand As SqlCommand
        Dim objReader As SqlDataReader = Nothing

        Dim arrPositions(8) As String
        Dim arrValues(8) As String

        Try

            sbrQuery.Append("SELECT * FROM " & Constants.General.TABLE_ORDERS)

            sbrQuery.Append(" WHERE ")
            sbrQuery.Append("" & Constants.OrderBean.f_OrderNumber & Constants.General.EQUALTO & plngOrderNumber)

            sbrQuery.Append(Constants.General.AND_OP)

            ' A user id of 0 or less drops the user filter.
            If plngUserId > 0 Then
                sbrQuery.Append(Constants.OrderBean.f_UsId & Constants.General.EQUALTO & plngUserId)
                sbrQuery.Append(Constants.General.AND_OP)
            End If
            sbrQuery.Append(Constants.OrderBean.f_Source & Constants.General.EQUALTO & pintExchange)

            sbrQuery.Append(Constants.General.AND_OP)
            sbrQuery.Append(Constants.OrderBean.f_Market & Constants.General.EQUALTO & pintMarket)

            sbrQuery.Append(Constants.General.AND_OP)
            sbrQuery.Append(Constants.OrderBean.f_Token & Constants.General.EQUALTO & plngToken)

            ' Sorting by descending id makes the first Read return the latest row for the order.
            sbrQuery.Append(Constants.General.ORDERBYDESC).Append(Constants.OrderBean.f_Id).Append(Constants.General.ENDBRACE)

            objCommand = pobjConnection.CreateCommand()

            objCommand.CommandText = sbrQuery.ToString()

            objReader = objCommand.ExecuteReader()

            If objReader.Read() Then
                Console.WriteLine("order found for" & plngOrderNumber & "getting order details")

                ' The array holds 80 entries. Index 0 stays Nothing and column k-1 goes to index
                ' k, so GetFieldValue(12) returns column 11. GetString needs each of the first 79
                ' columns to be non-null text; otherwise the Catch is reached, the error is logged
                ' and the fields are cleared.
                marrOrderFields = New String(MAX_ORDER_FIELD) {}

                For iIndex As Integer = INT_ONE To MAX_ORDER_FIELD Step INT_ONE
                    marrOrderFields(iIndex) = Convert.ToString(objReader.GetString(iIndex - INT_ONE))
                Next

                ''After reading the record we are closing the reader so that the command can be called again
                If Not objReader.IsClosed Then
                    While objReader.Read
                    End While
                    objReader.Close()
                End If

                objReader = Nothing

            Else

                ''After reading the record we are closing the reader so that the command can be called again
                If Not objReader.IsClosed Then
                    While objReader.Read
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error while reading order details" + ex.Message + Constants.General.HYPHENSEPARATOR + ex.StackTrace)
            marrOrderFields = Nothing
            ''After Raising the exception we are closing the reader so that the command can be called again
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then
                While objReader.Read
                End While
                objReader.Close()
            End If

            objReader = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Positions are shifted by one as filled by GetCurrentOrderInfo. When there is no lookup or
    ''' the index is past the end, the result is Nothing. A negative index passes the length check
    ''' and throws.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String

        If Not marrOrderFields Is Nothing Then
            If marrOrderFields.Length > pintOrderField Then
                Return marrOrderFields(pintOrderField)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function

#End Region

#End Region

#End Region

    ''' <summary>The code of an order execution message, beside the codes 3, 4 and 5.</summary>
    Private Const ORDER_EXEC As String = "ORDER_EXEC"


End Class
