' Converts server result strings for the order book, trade book and net position into
' pipe-delimited messages, and queues them on the shared Excel/chart queue
' `gobjSync_ExcelAndChartMsgQueue`. It also builds order-status messages, dispatches commands that
' arrive on the server socket, fills the order-search name/value arrays and writes the
' business-logic object to disk. Each converter runs the same way. It parses the result with
' `RecordHelper` and checks the success flag. For every data row it fills a field array, placing
' each column at the position held in a form-level hash, and then enqueues the joined row. Socket
' commands are routed by prefix: Excel order requests go to a new STA thread, chart requests go to
' the chart handlers, and identification messages tag the connection in
' `gobjServerSocket.gobjList`.
Imports OrderEntry
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports RecordSplitter
Imports SocketConnection
Imports System.Threading
Imports Utilities
Imports Utilities.UtilitiesHelper

Partial Module modMDI

    ''' <summary>
    ''' Process the SCB Result.
    ''' </summary>
    Public Sub ConvertServeletResponseToSocketResponse(ByVal pstrResult As String)
        Try


            ' The upper bound 75 - 2 gives 74 slots (0..73); every position stored in
            ' `OrderLocationHash` must fall inside that range. A larger position throws, the
            ' exception is logged, and the remaining rows are dropped.
            Dim lstrFieldArray(75 - 2) As String
            Dim llngFieldCounter As Integer
            For llngFieldCounter = 0 To 75 - 2
                lstrFieldArray(llngFieldCounter) = ""
            Next

            ' Record 0 is treated as a header: field 0 holds the success flag and field 2 a count;
            ' data rows are read from record 5 onward.
            Dim lobjRecordHelper As New RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then

                ' Slots 0 and 1 carry the message code pair "75" and "2073", which is why the loop
                ' below only writes hash positions of 2 and above.
                lstrFieldArray(0) = 75
                lstrFieldArray(1) = "2073"

                ' Worked example: a header count of 7 gives 5, so the loop visits rows 0 to 5 (six
                ' rows) and reads records 5 to 10. A count of 1 gives -1 and no row is emitted.
                Dim TotalRowCount As Integer = CInt(CDbl(lobjRecordHelper.getField(0, 2)) - 2)

                Dim lcntr As Integer
                ' The field array is not cleared between rows, so a slot that no key writes for
                ' the current row still holds the value from the previous row.
                For lcntr = 0 To TotalRowCount
                    ' Hash keys double as column names in the result, so each key both selects the
                    ' source column and, through its value, the slot it fills.
                    For Each lstrKey As String In frmListOrders.OrderLocationHash.Keys
                        Dim lintValue As Integer = CInt(frmListOrders.OrderLocationHash.Item(lstrKey))
                        If lintValue >= 2 Then
                            Select Case lstrKey
                                Case "EXCH"

                                    ' The exchange name from the row is translated into its
                                    ' numeric id before it is sent.
                                    lstrFieldArray(lintValue) = gobjUtilityEMS.getExchangeId(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1))
                                Case "SEGMENT"
                                    ' Futures rows are split further by instrument type. "FUTCUR"
                                    ' becomes the currency market value and any other futures row
                                    ' becomes the derivative market value; non-futures rows send
                                    ' the segment id itself.
                                    If gobjUtilityEMS.getSegmentId(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) = SGT_FUTURES_VALUE Then
                                        If lobjRecordHelper.getFieldByName(lcntr + 5, "INST TYPE", 1).Trim.ToUpper = "FUTCUR" Then
                                            lstrFieldArray(lintValue) = MKT_CURRENCY_VALUE
                                        Else
                                            lstrFieldArray(lintValue) = MKT_DERIVATIVE_VALUE
                                        End If
                                    Else
                                        lstrFieldArray(lintValue) = gobjUtilityEMS.getSegmentId(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1))
                                    End If
                                Case "PRICE"
                                    ' Prices are scaled to integer units. For the `EX_USE`
                                    ' exchange 1.2345 becomes 12345 (times 10000); for any other
                                    ' exchange 12.34 becomes 1234 (times 100). A non-numeric price
                                    ' makes `CDbl` throw, which ends the whole conversion.
                                    If lobjRecordHelper.getFieldByName(lcntr + 5, "EXCH", 1).ToUpper = EX_USE.ToUpper Then
                                        lstrFieldArray(lintValue) = CDbl(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) * 10000
                                    Else
                                        lstrFieldArray(lintValue) = CDbl(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) * 100
                                    End If
                                Case Else
                                    If lstrKey.ToString.Contains("VOLUME") Then
                                        ' In VB a string compared with Nothing using = is also
                                        ' true for an empty string, so both a missing and a blank
                                        ' volume are sent as "0".
                                        If lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1) = Nothing Then
                                            lstrFieldArray(lintValue) = "0"
                                        Else
                                            lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                                        End If
                                    ElseIf lstrKey.ToString.Contains("QTY") Then
                                        If lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1) = Nothing Then
                                            lstrFieldArray(lintValue) = "0"
                                        Else
                                            lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                                        End If
                                    Else
                                        lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                                    End If
                            End Select

                            ' While an Excel order collection exists, each exchange order number
                            ' is mapped to the row's OEID. An existing key is overwritten rather
                            ' than duplicated, so the latest row wins.
                            If lstrKey.ToString.Contains("EX. ORDER NO") And gobjExcelOrderColl IsNot Nothing Then
                                If Not gobjExcelOrderColl.ContainsKey(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) Then
                                    gobjExcelOrderColl.Add(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1), lobjRecordHelper.getFieldByName(lcntr + 5, "OEID", 1))
                                Else
                                    gobjExcelOrderColl.Item(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) = lobjRecordHelper.getFieldByName(lcntr + 5, "OEID", 1)
                                End If
                            End If
                        End If
                    Next

                    ' The row is sent as one string with fields joined by "|", including the empty
                    ' slots, so positions stay fixed for the receiver.
                    Dim e As New MessageArrivedEventArgs(String.Join("|", lstrFieldArray))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(e)
                    End If
                    ' Each enqueued row costs a 5 ms pause on the calling thread, so for example
                    ' 200 rows block it for at least one second.
                    Thread.Sleep(5)

                Next

            End If
        Catch ex As Exception
            ' Any failure stops processing at the current row. Rows already enqueued stay queued
            ' and the caller gets no error back.
            Logger.WriteLog("Error In ConvertServeletResponseToSocketResponse : " & ex.Message)
        End Try
    End Sub
    Public Sub ConvertTradeBookServeletResponseToSocketResponse(ByVal pstrResult As String)
        Try


            ' Declared with upper bound 50, so the trade message has 51 slots (0..50), and
            ' `TradeLocationHash` positions must stay within them.
            Dim lstrFieldArray(50) As String
            Dim llngFieldCounter As Integer
            For llngFieldCounter = 0 To 50
                lstrFieldArray(llngFieldCounter) = ""
            Next

            Dim lobjRecordHelper As New RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then

                lstrFieldArray(0) = 75
                ' "2222" in slot 1 marks a trade-book row, in contrast to "2073" for order-book
                ' rows.
                lstrFieldArray(1) = "2222"

                Dim TotalRowCount As Integer = CInt(CDbl(lobjRecordHelper.getField(0, 2)) - 2)

                Dim lcntr As Integer
                For lcntr = 0 To TotalRowCount
                    ' Trade rows follow the same column rules as the order conversion: exchange
                    ' ids, segment-to-market mapping, price scaling and "0" for blank quantities.
                    For Each lstrKey As String In frmListOrders.TradeLocationHash.Keys
                        Dim lintValue As Integer = CInt(frmListOrders.TradeLocationHash.Item(lstrKey))
                        If lintValue >= 2 Then
                            Select Case lstrKey
                                Case "EXCH"

                                    lstrFieldArray(lintValue) = gobjUtilityEMS.getExchangeId(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1))
                                Case "SEGMENT"
                                    If gobjUtilityEMS.getSegmentId(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) = SGT_FUTURES_VALUE Then
                                        If lobjRecordHelper.getFieldByName(lcntr + 5, "INST TYPE", 1).Trim.ToUpper = "FUTCUR" Then
                                            lstrFieldArray(lintValue) = MKT_CURRENCY_VALUE
                                        Else
                                            lstrFieldArray(lintValue) = MKT_DERIVATIVE_VALUE
                                        End If
                                    Else
                                        lstrFieldArray(lintValue) = gobjUtilityEMS.getSegmentId(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1))
                                    End If
                                Case "PRICE"
                                    If lobjRecordHelper.getFieldByName(lcntr + 5, "EXCH", 1).ToUpper = EX_USE.ToUpper Then
                                        lstrFieldArray(lintValue) = CDbl(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) * 10000

                                    Else
                                        lstrFieldArray(lintValue) = CDbl(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) * 100
                                    End If
                                Case Else
                                    If lstrKey.ToString.Contains("QTY") Then
                                        If lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1) = Nothing Then
                                            lstrFieldArray(lintValue) = "0"
                                        Else
                                            lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                                        End If
                                    ElseIf lstrKey.ToString.Contains("QTY") Then
                                        If lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1) = Nothing Then
                                            lstrFieldArray(lintValue) = "0"
                                        Else
                                            lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                                        End If
                                    Else
                                        lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                                    End If
                            End Select

                            ' Here the key is the order number, mapped to the row's TRID instead
                            ' of OEID, sharing the same collection used by the order conversion.
                            If lstrKey.ToString.Contains("ORD. NO") And gobjExcelOrderColl IsNot Nothing Then
                                If Not gobjExcelOrderColl.ContainsKey(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) Then
                                    gobjExcelOrderColl.Add(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1), lobjRecordHelper.getFieldByName(lcntr + 5, "TRID", 1))
                                Else
                                    gobjExcelOrderColl.Item(lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)) = lobjRecordHelper.getFieldByName(lcntr + 5, "TRID", 1)
                                End If
                            End If
                        End If
                    Next

                    Dim e As New MessageArrivedEventArgs(String.Join("|", lstrFieldArray))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(e)
                    End If
                    Thread.Sleep(5)

                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error In ConvertTradeServeletResponseToSocketResponse : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Process the SCB Result.
    ''' </summary>
    Public Sub ConvertNetPositionServeletResponseToSocketResponse(ByVal pstrResult As String)
        Try

            ' 62 - 2 gives 61 slots (0..60) for net position rows.
            Dim lstrFieldArray(62 - 2) As String
            Dim llngFieldCounter As Integer
            For llngFieldCounter = 0 To 62 - 2
                lstrFieldArray(llngFieldCounter) = ""
            Next

            Dim lobjRecordHelper As New RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then

                ' Only slot 0 carries a fixed code ("82"), so hash positions from 1 upward are
                ' filled here, unlike the threshold of 2 in the order and trade conversions.
                lstrFieldArray(0) = 82
                Dim TotalRowCount As Integer = CInt(CDbl(lobjRecordHelper.getField(0, 2)) - 2)

                Dim lcntr As Integer
                For lcntr = 0 To TotalRowCount
                    For Each lstrKey As String In frmListNetPosition.NetPositionHash.Keys
                        Dim lintValue As Integer = CInt(frmListNetPosition.NetPositionHash.Item(lstrKey))

                        If lintValue >= 1 Then
                            ' The display names "BUY VALUE" and "SELL VALUE" do not match the
                            ' result's column names, so they are read from "B. Val" and "S. Val";
                            ' every other key is read under its own name.
                            If lstrKey.ToString = "BUY VALUE" Then
                                lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, "B. Val", 1)
                            ElseIf lstrKey.ToString = "SELL VALUE" Then
                                lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, "S. Val", 1)
                            Else
                                lstrFieldArray(lintValue) = lobjRecordHelper.getFieldByName(lcntr + 5, lstrKey, 1)
                            End If
                        End If

                    Next

                    Dim e As New MessageArrivedEventArgs(String.Join("|", lstrFieldArray))
                    If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
                        gobjSync_ExcelAndChartMsgQueue.Enqueue(e)
                    End If
                    Thread.Sleep(5)

                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error In ConvertNetPositionServeletResponseToSocketResponse : " & ex.Message)
        End Try
    End Sub

    Public Sub SendOrderStatusToExcel(ByVal pstrMarketWatchName As String, ByVal pRow As Integer, ByVal pCol As Integer, ByVal pVal As Integer)
        ' Example: market watch "MW1", row 3, column 5, value 1 gives "810|MW1|3|5|1".
        Dim pstrMsg As String = "810|" & pstrMarketWatchName & "|" & pRow & "|" & pCol & "|" & pVal
        Dim e As New MessageArrivedEventArgs(pstrMsg)
        If gobjSync_ExcelAndChartMsgQueue IsNot Nothing Then
            gobjSync_ExcelAndChartMsgQueue.Enqueue(e)
        End If
    End Sub

    ''' <summary>
    ''' Message Receive Callback Handler.
    ''' </summary>
    Public Sub ServerSocketMessageReceived(ByVal pstrData As String, ByVal pobjStateObject As SocketConnection.clsgState)
        Dim lstrData As [String] = pstrData

        Logger.WriteLog("Excel Data Receive : " & pstrData.ToString)

        Try
            ' Null or whitespace-only data is ignored. Prefix checks below are case-sensitive and
            ' tested in order, so only the first matching branch runs.
            If lstrData IsNot Nothing AndAlso lstrData.Trim.Length > 0 Then
                If (lstrData.StartsWith("EXCEL~")) Then
                    ' Expected shape is "EXCEL~a,b,c,d~payload": part 1 holds comma-separated
                    ' values and part 2 is handed to the order pump thread.
                    Dim lstrData1 As String() = lstrData.Split(New [Char]() {"~"c})

                    Dim lobjMarketWatch As Object = lstrData1(2)
                    Dim lstrNetPosition() As String = lstrData1(1).ToString.Split(","c)
                    ' With four values the order is pumped only when value 2 is at least value 3
                    ' and value 0 is no more than one past the active market watch's `MaxRow`. For
                    ' example, "3,2,5,5" passes when `MaxRow` is 2 or more.
                    If lstrNetPosition.Length = 4 Then
                        If CInt(lstrNetPosition(2)) >= CInt(lstrNetPosition(3)) Then
                            If CDbl(lstrNetPosition(0)) <= gfrmActiveMarketWatch.ctlMarketWatchControl.MaxRow + 1 Then
                                Dim lthrExcelOrderPump As New Thread(AddressOf PumpExcelOrder)
                                lthrExcelOrderPump.Name = "Excel Order Pump"
                                ' The apartment state has to be set before `Start`; the thread
                                ' runs `PumpExcelOrder` with part 2 as its argument.
                                lthrExcelOrderPump.SetApartmentState(ApartmentState.STA)
                                lthrExcelOrderPump.Start(lobjMarketWatch)
                                ' This call runs right after the pump thread starts, so it may run
                                ' before or after the thread creates its order entry.
                                gfrmActiveMarketWatch.SetExcelValue(lstrData1(1).ToString)
                            End If
                        End If
                    ElseIf lstrNetPosition.Length = 1 Then
                        ' A single value skips the row and count checks and only starts the pump;
                        ' any other value count is ignored.
                        Dim lthrExcelOrderPump As New Thread(AddressOf PumpExcelOrder)
                        lthrExcelOrderPump.Name = "Excel Order Pump"
                        lthrExcelOrderPump.SetApartmentState(ApartmentState.STA)
                        lthrExcelOrderPump.Start(lobjMarketWatch)
                    End If


                ElseIf lstrData.StartsWith("CHART~") Then
                    Dim sMBPData As String()
                    ' Expected shape is "CHART~COMMAND|x|y|arg": the command is field 0 and field
                    ' 3 is passed to the chart handlers.
                    sMBPData = lstrData.Split(New [Char]() {"~"c})
                    Dim strCurrentMsg As [String] = sMBPData(1)
                    Dim sMBPMsg As String()
                    sMBPMsg = strCurrentMsg.Split(New [Char]() {"|"c})


                    If sMBPMsg(0).Trim.ToUpper = "OPENMBP" Then
                        ' Marks this connection as a chart client in both the shared list entry
                        ' with the matching `intIndex` and the state object itself.
                        For j As Integer = 0 To gobjServerSocket.gobjList.Count() - 1
                            If gobjServerSocket.gobjList.Item(j).intIndex = pobjStateObject.intIndex Then
                                gobjServerSocket.gobjList.Item(j).sTag = "CHART"
                                Exit For
                            End If
                        Next
                        pobjStateObject.sTag = "CHART"
                        HandleChartsOPENMessage(sMBPMsg(3))
                    ElseIf sMBPMsg(0).Trim.ToUpper = "CLOSEMBP" Then
                        ' Close commands only call the handler and leave the connection's tag
                        ' unchanged.
                        HandleChartsCloseMessage(sMBPMsg(3))

                    ElseIf sMBPMsg(0).Trim.ToUpper = "OPENINDEX" Then

                        For j As Integer = 0 To gobjServerSocket.gobjList.Count() - 1
                            If gobjServerSocket.gobjList.Item(j).intIndex = pobjStateObject.intIndex Then
                                gobjServerSocket.gobjList.Item(j).sTag = "CHART"
                                Exit For
                            End If
                        Next
                        pobjStateObject.sTag = "CHART"
                        HandleChartsOPENMessage(sMBPMsg(3))
                    ElseIf sMBPMsg(0).Trim.ToUpper = "CLOSEINDEX" Then
                        HandleChartsCloseMessage(sMBPMsg(3))

                    End If
                ElseIf (lstrData.StartsWith("ExcelId")) Then
                    ' Unlike the chart branches, which search the list for a matching `intIndex`,
                    ' this branch and the two below use `intIndex` directly as the list position.
                    gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "ExcelId"


                ElseIf (lstrData.StartsWith("AlgoTrading")) Then
                    gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "AlgoTrading"
                    Logger.WriteLog("Connection Req receive from : " & pobjStateObject.intIndex & lstrData)
                ElseIf (lstrData.StartsWith("EXCELTIME")) Then
                    ' The tag is set only when none exists yet, so a connection already tagged as
                    ' chart or algo client keeps its tag.
                    If gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag Is Nothing Then
                        gobjServerSocket.gobjList.Item(pobjStateObject.intIndex).sTag = "ExcelId"
                    End If
                End If
            End If
        Catch ex As Exception
            ' The raw message is logged separately from the exception text so that the failing
            ' input can be matched to the error.
            Logger.WriteLog("Error while receiving data in ServerSideSocket. Message " & lstrData)
            Logger.WriteLog("Error while receiving data in ServerSideSocket" & ex.Message)
        End Try
    End Sub

    Private Sub PumpExcelOrder(ByVal pstrMessage As Object)
        ' Runs on the Excel order pump thread; the message object is converted to a string and
        ' handed to a new `ExcelOrderEntry`.
        Dim lobjExcelOrderEntry As New ExcelOrderEntry(CStr(pstrMessage))
        ' The handler is attached after the constructor returns, so it only receives
        ' `ForceFullOrderSent` events raised after that point.
        AddHandler lobjExcelOrderEntry.ForceFullOrderSent, AddressOf ForceFullExcelOrderSentHandler
    End Sub

#Region "Search Parameters Handling"

    ''' <summary>
    ''' Each slot pairs by index with the same slot in `mstrOrderValuesParameters`, so a name and
    ''' its value must always share an index. Slot 15 is filled out of order but still occupies
    ''' position 15.
    ''' </summary>
    Private Sub SetOrderNameParameters()
        mstrOrderNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrOrderNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrOrderNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrOrderNameParameters(15) = SearchConstants.PARAMTOKEN
        mstrOrderNameParameters(3) = SearchConstants.PARAMMARKET
        mstrOrderNameParameters(4) = SearchConstants.PARAMSERIES
        mstrOrderNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrOrderNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrOrderNameParameters(7) = SearchConstants.PARAMUSER
        mstrOrderNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrOrderNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrOrderNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrOrderNameParameters(11) = SearchConstants.PARAMGROUP
        mstrOrderNameParameters(12) = OrderBean.f_BookType
        mstrOrderNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrOrderNameParameters(14) = OrderBean.f_Status
        mstrOrderNameParameters(16) = SearchConstants.PARAMEXPIRYDATE
        mstrOrderNameParameters(17) = SearchConstants.PARAMORDERNUMBER
        mstrOrderNameParameters(18) = "StartTime"
        mstrOrderNameParameters(19) = "EndTime"

    End Sub

    Private Sub SetOrdersValueParameters()
        ' Exchange, segment and market default to 0; string filters default to empty.
        mstrOrderValuesParameters(0) = CInt(0)
        mstrOrderValuesParameters(1) = CInt(0)
        mstrOrderValuesParameters(2) = ""
        mstrOrderValuesParameters(15) = ""
        mstrOrderValuesParameters(3) = CInt(0)
        mstrOrderValuesParameters(4) = ""
        mstrOrderValuesParameters(5) = ""
        mstrOrderValuesParameters(6) = ""
        ' User and account slots are both filled with the logged-in user's id.
        mstrOrderValuesParameters(7) = gobjUtilityLoginDetails.UserLoginId
        mstrOrderValuesParameters(8) = gobjUtilityLoginDetails.UserLoginId
        mstrOrderValuesParameters(9) = ""
        mstrOrderValuesParameters(10) = ""
        mstrOrderValuesParameters(11) = ""
        mstrOrderValuesParameters(12) = ""
        mstrOrderValuesParameters(13) = ""
        mstrOrderValuesParameters(14) = ""
        mstrOrderValuesParameters(16) = ""
        mstrOrderValuesParameters(17) = ""
        ' Slots 18 and 19 hold the same literal text as their names in `SetOrderNameParameters`.
        mstrOrderValuesParameters(18) = "StartTime"
        mstrOrderValuesParameters(19) = "EndTime"
    End Sub


#End Region

    Public Sub SerializeBO()
        Try
            ' `FileMode.Create` replaces any existing file at the startup path plus
            ' `CHART_EXE_BO_FILE_NAME`.
            Dim lFileStream As New IO.FileStream(Application.StartupPath & CHART_EXE_BO_FILE_NAME, IO.FileMode.Create)
            Dim lBinaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Dim order As Utilities.BusinessLogic = gobjBusinessLogic
            ' The table's `RemotingFormat` is set to binary so that it is written in the compact
            ' binary form, not as XML, when the formatter serializes the whole object.
            order.ScriptDetails.DTEXMKTINSTNMwise.RemotingFormat = Data.SerializationFormat.Binary
            ' The whole `gobjBusinessLogic` object graph is written with `BinaryFormatter`, so
            ' every object it references must be serializable or this call throws and the error is
            ' logged.
            lBinaryFormatter.Serialize(lFileStream, order)
            lFileStream.Close()
        Catch ex As Exception
            Logger.WriteLog("Error in SerializeBO " & ex.Message)
        End Try
    End Sub

End Module
