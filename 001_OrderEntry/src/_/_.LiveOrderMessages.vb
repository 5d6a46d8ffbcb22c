' Turns delimited reply records into fixed-slot messages and puts them on the shared outgoing
' queue, one message per reply row. The row field names come from the hashtables on frmListOrders
' and frmListNetPosition, and each hashtable value is the slot a field lands in. The module also
' builds acknowledgement messages and routes text from client socket connections, either starting
' Excel order-entry threads or updating each connection's tag. It keeps two parallel arrays of
' request field names and defaults, serializes the session business logic to a file under the
' startup path, and relaunches an external process that is tracked by its id.
#Region "Imports"

Imports System.Threading
Imports Constants
Imports SocketConnection
Imports RecordSplitter
Imports System.IO
Imports System.Text.RegularExpressions
Imports Utilities
Imports Infrastructure

#End Region


Namespace 큕
Partial Module 퀭


#Region "Global Public Variables"

    ''' <summary>
    ''' Id of the process started by 큨. Zero means no process is tracked, and 큨 sets it back to zero
    ''' when looking up the old process fails.
    ''' </summary>
    Private 퀔큪 As Integer

    Public gobjClientServerSocket As ServerSocket
    Public 퀎큖 As frmMultiLegMW_1
    ''' <summary>
    ''' Every producer in this module checks this queue for Nothing before enqueuing. While it is
    ''' unset, messages are silently dropped rather than raising an error.
    ''' </summary>
    Public gobjOutgoingMessageQueue As Queue




    ''' <summary>
    ''' Holds pairs taken from reply rows, one field's value as key and another field's value as the
    ''' value. The live order and live trade handlers only write to it when it has been created.
    ''' </summary>
    Public 퀔퀨 As Hashtable
    Public gobjSessionBusinessLogic As Utilities.BusinessLogic

    ''' <summary>
    ''' Indexed by EnumRequestData values and kept aligned with mstrRequestFieldDefaults, so the
    ''' same index gives a field's name and its default.
    ''' </summary>
    Private mstrRequestFieldNames() As String
    Private mstrRequestFieldDefaults() As String

#End Region

    ''' <summary>
    ''' method which handle liveorders messages.it update the collection and inform the work window to update.
    ''' </summary>
    Public Sub QueueLiveOrderMessages(ByVal a_strVal As String)


        Try
            Dim objMessage As MessageArrivedEventArgs
            ' Indexes 0 to 73, so 74 slots. Each slot starts at the same filler value, so any slot
            ' no hashtable entry maps to is sent with that filler.
            Dim strMessage(73) As String
            Dim lCount As Integer

            For lCount = 0 To 73 Step +1
                strMessage(lCount) = a.fn.퀈()
            Next
            ' Row 0 of the reply is a header: field 0 is compared with the success flag and field
            ' 2 drives the row count below. Data rows are read from index + 5.
            Dim objRs As RecordHelper = New RecordHelper(a_strVal)
            
            ' A reply whose status is not the success flag produces no messages at all.
            If Not (objRs.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then Return

            strMessage(EnumMessageFields.MessageLength) = 75
            strMessage(EnumMessageFields.ScriptCode) = 2073

            ' Runs from 0 to the header count minus 2. For example, a count of 3 reads rows 5 and
            ' 6, and a count of 1 gives an upper bound of -1, so nothing is queued.
            For index As Integer = 0 To CInt(objRs.getField(0, 2) - 2)

                ' The same array is reused for every row. Each row overwrites the slots the
                ' hashtable maps to, and the two fixed header slots set above carry over
                ' unchanged.
                For Each myEntry As DictionaryEntry In frmListOrders.OrderLocationHash

                    ' Entries whose stored slot is below 2 are skipped, so this loop never writes
                    ' those positions.
                    If myEntry.Value >= 2 Then
                        If myEntry.Key = a.fn.큱퀪() Then

                            strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = gobjSessionEMS.GetExchangeId(objRs.getFieldByName(index + 5, myEntry.Key, 1))

                        ElseIf myEntry.Key = a.fn.퀽큐() Then
                            ' When the segment resolves to the futures value, a second field picks
                            ' between the currency and derivative market values. Every other
                            ' segment keeps the resolved segment id.
                            If gobjSessionEMS.GetSegmentId(objRs.getFieldByName(index + 5, myEntry.Key, 1)) = Constants.General.SGT_FUTURES_VALUE Then
                                If objRs.getFieldByName(index + 5, a.fn.퀽퀤(), 1).Trim().ToUpper() = a.fn.퀽퀛() Then
                                    strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = Constants.General.MKT_CURRENCY_VALUE
                                Else
                                    strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = Constants.General.MKT_DERIVATIVE_VALUE
                                End If
                            Else
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = gobjSessionEMS.GetSegmentId(objRs.getFieldByName(index + 5, myEntry.Key, 1))
                            End If

                        ElseIf myEntry.Key = a.fn.큳큇() Then
                            ' The price is scaled by 10000 for the EX_USE exchange and by 100
                            ' otherwise. For example, "12.5" becomes 125000 in the first case and
                            ' 1250 in the second. A non-numeric field makes CDbl throw and ends
                            ' the whole batch.
                            If (objRs.getFieldByName(index + 5, a.fn.큱퀪(), 1).ToUpper() = Constants.General.EX_USE.ToUpper()) Then
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = CDbl((CDbl(objRs.getFieldByName(index + 5, myEntry.Key, 1))) * 10000)
                            Else
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = CDbl((CDbl(objRs.getFieldByName(index + 5, myEntry.Key, 1))) * 100)
                            End If
                        ElseIf (myEntry.Key.ToString.Contains(a.fn.퀽퀗)) Then
                            ' In Visual Basic a string compared with Nothing is also equal when it
                            ' is empty, so both a missing field and an empty field get the
                            ' replacement value.
                            If objRs.getFieldByName(index + 5, myEntry.Key, 1) = Nothing Then
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = a.fn.퀒()
                            Else
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                            End If
                        ElseIf (myEntry.Key.ToString.Contains(a.fn.퀽큂)) Then
                            If objRs.getFieldByName(index + 5, myEntry.Key, 1) = Nothing Then
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = a.fn.퀒()
                            Else
                                strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                            End If
                        Else
                            strMessage(CInt(frmListOrders.OrderLocationHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                        End If

                        ' Hashtable.Add throws on a duplicate key, so an existing key is
                        ' overwritten instead. This leaves the latest row's value for each key.
                        If myEntry.Key.ToString.Contains(a.fn.퀽퀧) And (Not 퀔퀨 Is Nothing) Then
                            If (Not 퀔퀨.ContainsKey(objRs.getFieldByName(index + 5, myEntry.Key, 1))) Then
                                퀔퀨.Add(objRs.getFieldByName(index + 5, myEntry.Key, 1), objRs.getFieldByName(index + 5, a.fn.클퀽(), 1))
                            Else
                                퀔퀨.Item(objRs.getFieldByName(index + 5, myEntry.Key, 1)) = objRs.getFieldByName(index + 5, a.fn.클퀽(), 1)
                            End If
                        End If


                    End If
                Next
                ' The slots are joined with the module's delimiter into one string, so the slot
                ' order is the wire order.
                objMessage = New MessageArrivedEventArgs(String.Join(a.fn.큄(), strMessage))
                If (Not gobjOutgoingMessageQueue Is Nothing) Then gobjOutgoingMessageQueue.Enqueue(objMessage)
                ' Pauses 5 ms after each row, so a reply with 100 rows takes at least half a
                ' second to queue.
                Thread.Sleep(5)

            Next

        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽큖() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' method which handle liveTrades messages.it update the collection and inform the work window to update.
    ''' </summary>
    Public Sub QueueLiveTradeMessages(ByVal a_strVal As String)

        Try


            Dim objMessage As MessageArrivedEventArgs
            ' Same layout as the order handler but with 51 slots (0 to 50), and script code 2222
            ' instead of 2073.
            Dim strMessage(50) As String
            Dim lCount As Integer

            For lCount = 0 To 50 Step +1
                strMessage(lCount) = a.fn.퀈()
            Next

            Dim objRs As RecordHelper = New RecordHelper(a_strVal)

            If Not (objRs.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then Return

            strMessage(EnumMessageFields.MessageLength) = 75
            strMessage(EnumMessageFields.ScriptCode) = 2222


            ' Same row rule as the order handler: the header count minus 2 is the last index, and
            ' data starts at row 5.
            For index As Integer = 0 To CInt(objRs.getField(0, 2) - 2)
                For Each myEntry As DictionaryEntry In frmListOrders.TradeLocationHash


                    If myEntry.Value >= 2 Then
                        If myEntry.Key = a.fn.큱퀪() Then

                            strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = gobjSessionEMS.GetExchangeId(objRs.getFieldByName(index + 5, myEntry.Key, 1))

                        ElseIf myEntry.Key = a.fn.퀽큐() Then
                            If gobjSessionEMS.GetSegmentId(objRs.getFieldByName(index + 5, myEntry.Key, 1)) = Constants.General.SGT_FUTURES_VALUE Then
                                If objRs.getFieldByName(index + 5, a.fn.퀽퀤(), 1).Trim().ToUpper() = a.fn.퀽퀛() Then
                                    strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = Constants.General.MKT_CURRENCY_VALUE
                                Else
                                    strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = Constants.General.MKT_DERIVATIVE_VALUE
                                End If
                            Else
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = gobjSessionEMS.GetSegmentId(objRs.getFieldByName(index + 5, myEntry.Key, 1))
                            End If

                        ElseIf myEntry.Key = a.fn.큳큇() Then
                            If (objRs.getFieldByName(index + 5, a.fn.큱퀪(), 1).ToUpper() = Constants.General.EX_USE.ToUpper()) Then
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = CDbl((CDbl(objRs.getFieldByName(index + 5, myEntry.Key, 1))) * 10000)
                            Else
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = CDbl((CDbl(objRs.getFieldByName(index + 5, myEntry.Key, 1))) * 100)
                            End If
                        ElseIf (myEntry.Key.ToString.Contains(a.fn.퀽큂)) Then
                            If objRs.getFieldByName(index + 5, myEntry.Key, 1) = Nothing Then
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = a.fn.퀒()
                            Else
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                            End If

                        ElseIf (myEntry.Key.ToString.Contains(a.fn.퀽큂)) Then
                            If objRs.getFieldByName(index + 5, myEntry.Key, 1) = Nothing Then
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = a.fn.퀒()
                            Else
                                strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                            End If
                        Else
                            strMessage(CInt(frmListOrders.TradeLocationHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                        End If


                        ' Keys the shared hashtable on the trade-side field instead of the
                        ' order-side one. The Add-or-replace logic is the same, for the same
                        ' duplicate-key reason.
                        If myEntry.Key.ToString.Contains(a.fn.큎큵) And (Not 퀔퀨 Is Nothing) Then
                            If (Not 퀔퀨.ContainsKey(objRs.getFieldByName(index + 5, myEntry.Key, 1))) Then
                                퀔퀨.Add(objRs.getFieldByName(index + 5, myEntry.Key, 1), objRs.getFieldByName(index + 5, a.fn.큎큓(), 1))
                            Else
                                퀔퀨.Item(objRs.getFieldByName(index + 5, myEntry.Key, 1)) = objRs.getFieldByName(index + 5, a.fn.큎큓(), 1)
                            End If
                        End If
                    End If

                Next
                objMessage = New MessageArrivedEventArgs(String.Join(a.fn.큄(), strMessage))
                If (Not gobjOutgoingMessageQueue Is Nothing) Then gobjOutgoingMessageQueue.Enqueue(objMessage)
                Thread.Sleep(5)
            Next


        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽퀁() & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' method which handle livenetposition messages.it update the collection and inform the work window to update.
    ''' </summary>
    Public Sub QueueLiveNetPositionMessages(ByVal a_strVal As String)
        Try

            Dim objMessage As MessageArrivedEventArgs
            ' 61 slots with message length 82. No script code is set here, so that slot keeps its
            ' filler unless the hashtable maps a field to it.
            Dim strMessage(60) As String
            Dim lCount As Integer

            For lCount = 0 To 60 Step +1
                strMessage(lCount) = a.fn.퀈()
            Next

            Dim objRs As RecordHelper = New RecordHelper(a_strVal)
            If Not (objRs.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then Return

            strMessage(EnumMessageFields.MessageLength) = 82


            For index As Integer = 0 To CInt(objRs.getField(0, 2) - 2)
                For Each myEntry As DictionaryEntry In frmListNetPosition.NetPositionHash
                    ' Unlike the order and trade handlers, slot 1 is also filled here, because the
                    ' threshold is 1.
                    If myEntry.Value >= 1 Then
                        ' These two hashtable keys are filled from a different column of the row
                        ' than their own name. Every other key reads the column of the same name.
                        If myEntry.Key.ToString = a.fn.퀽큢() Then

                            strMessage(CInt(frmListNetPosition.NetPositionHash(myEntry.Key))) = objRs.getFieldByName(index + 5, a.fn.퀽퀖(), 1)

                        ElseIf myEntry.Key.ToString = a.fn.퀽큋() Then

                            strMessage(CInt(frmListNetPosition.NetPositionHash(myEntry.Key))) = objRs.getFieldByName(index + 5, a.fn.퀽퀻(), 1)

                        Else
                            strMessage(CInt(frmListNetPosition.NetPositionHash(myEntry.Key))) = objRs.getFieldByName(index + 5, myEntry.Key, 1)
                        End If
                    End If
                Next

                objMessage = New MessageArrivedEventArgs(String.Join(a.fn.큄(), strMessage))
                If (Not gobjOutgoingMessageQueue Is Nothing) Then gobjOutgoingMessageQueue.Enqueue(objMessage)
                Thread.Sleep(5)

            Next


        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽큟() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' method which handle order acknowledgement messages.
    ''' </summary>
    Public Sub QueueOrderAcknowledgement(ByVal a_strConnectionID As String, ByVal a_lOrderNum As Integer, ByVal a_iMessageLength As Integer, ByVal a_lScriptCode As Integer)
        Dim ack As String
        ' The fields are a fixed prefix, then connection id, order number, message length and
        ' script code, separated by the module's delimiter, in that order.
        ack = a.fn.퀽퀱() & a_strConnectionID & a.fn.큄() & CStr(a_lOrderNum) & a.fn.큄() & CStr(a_iMessageLength) & a.fn.큄() & CStr(a_lScriptCode)
        If (Not gobjOutgoingMessageQueue Is Nothing) Then gobjOutgoingMessageQueue.Enqueue(New MessageArrivedEventArgs(ack))
    End Sub


    ''' <summary>
    ''' method which handle message receive for each client.send it to multileg socket collection.
    ''' </summary>
    Public Sub ClientServerSocketMessageReceived(ByVal clientText As String, ByVal gState As clsgState)

        Dim stMessageReceived As String
        stMessageReceived = clientText

        Logger.WriteLog(a.fn.퀽퀄() & clientText.ToString)

        Try
            If (Not stMessageReceived Is Nothing) AndAlso (stMessageReceived.Trim().Length > 0) Then
                If stMessageReceived.StartsWith(a.fn.퀽큯()) Then

                    Dim listData As String()
                    Dim msgStartingString() As String


                    ' Expects at least three '~'-separated parts: part 1 is a comma list and part
                    ' 2 the connection id passed to the new thread. Fewer parts throw and are
                    ' logged by the handler below.
                    msgStartingString = stMessageReceived.Split("~"c)

                    Dim connectedId As Object

                    connectedId = msgStartingString(2)
                    listData = msgStartingString(1).ToString().Split(","c)

                    ' With four items, a thread starts only when item 2 >= item 3 and item 0 <=
                    ' MaxRow + 1. For example, "5,0,3,2" with MaxRow 10 passes because 3 >= 2 and
                    ' 5 <= 11. A single item starts the thread with no checks, and any other count
                    ' does nothing.
                    If listData.Length = 4 Then
                        If (CInt(listData(2)) >= CInt(listData(3))) AndAlso (CDbl(listData(0)) <= (퀎큖.퀭().MaxRow + 1)) Then
                            Dim objExcelThread As New Thread(AddressOf StartExcelOrderEntry)
                            objExcelThread.Name = a.fn.퀽큇()
                            ' The apartment state must be set before Start is called, which is why
                            ' it comes before Start here.
                            objExcelThread.SetApartmentState(ApartmentState.STA)
                            objExcelThread.Start(connectedId)
                            퀎큖.SetExcelValue(msgStartingString(1).ToString())
                        End If
                    ElseIf listData.Length = 1 Then
                        Dim objExcelThread As New Thread(AddressOf StartExcelOrderEntry)
                        objExcelThread.Name = a.fn.퀽큇()
                        objExcelThread.SetApartmentState(ApartmentState.STA)
                        objExcelThread.Start(connectedId)
                    End If

                ElseIf stMessageReceived.StartsWith(a.fn.퀽퀸()) Then
                    Dim data As String()
                    Dim x As String
                    Dim listData As String()
                    data = stMessageReceived.Split("~"c)
                    x = data(1)

                    ' The part after '~' is '|'-separated: item 0 selects the action and item 3 is
                    ' passed to it, so at least four items are needed.
                    listData = x.Split("|"c)
                    If (listData(0).Trim().ToUpper() = a.fn.퀽큆()) Then
                        ' Finds the socket entry by matching intIndex rather than by position,
                        ' then tags both that entry and the caller's state object so the two
                        ' agree.
                        For i As Integer = 0 To (gobjClientServerSocket.gobjList.Count() - 1)
                            If (gobjClientServerSocket.gobjList.Item(i).intIndex = gState.intIndex) Then
                                gobjClientServerSocket.gobjList.Item(i).sTag = a.fn.퀽큙()
                                Exit For
                            End If
                        Next
                        gState.sTag = a.fn.퀽큙()

                        쿼(listData(3))
                    ElseIf (listData(0).Trim().ToUpper() = a.fn.퀽큤()) Then

                        큵(listData(3))

                    ElseIf (listData(0).Trim().ToUpper() = a.fn.퀽퀔()) Then
                        For i As Integer = 0 To (gobjClientServerSocket.gobjList.Count() - 1)
                            If (gobjClientServerSocket.gobjList.Item(i).intIndex = gState.intIndex) Then
                                gobjClientServerSocket.gobjList.Item(i).sTag = a.fn.퀽큙()
                                Exit For
                            End If
                        Next
                        gState.sTag = a.fn.퀽큙()

                        쿼(listData(3))
                    ElseIf (listData(0).Trim().ToUpper() = a.fn.퀽퀚()) Then

                        큵(listData(3))
                    End If
                ElseIf stMessageReceived.StartsWith(a.fn.퀽퀡()) Then
                    ' This branch and the two below index gobjList by gState.intIndex directly, so
                    ' they rely on each entry's intIndex being its position in the list.
                    gobjClientServerSocket.gobjList.Item(gState.intIndex).sTag = a.fn.퀽퀡()

                ElseIf stMessageReceived.StartsWith(a.fn.퀽퀒()) Then

                    gobjClientServerSocket.gobjList.Item(gState.intIndex).sTag = a.fn.퀽퀒()
                    Logger.WriteLog(a.fn.퀽큈() & gState.intIndex & stMessageReceived)
                ElseIf stMessageReceived.StartsWith(a.fn.퀽큍()) Then

                    ' Sets a default tag only when the connection has none yet, so a tag set by an
                    ' earlier message is kept.
                    If gobjClientServerSocket.gobjList.Item(gState.intIndex).sTag Is Nothing Then
                        gobjClientServerSocket.gobjList.Item(gState.intIndex).sTag = a.fn.퀽퀡()

                    End If
                End If

            End If

        Catch ex As Exception
            ' Logs the raw message with the error, which covers malformed messages that fail on a
            ' missing split part or a bad number.
            Logger.WriteLog(a.fn.퀽퀶() & stMessageReceived)
            Logger.WriteLog(a.fn.퀽퀣() & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Entry point for the STA threads started above. It receives the connection id as Object,
    ''' builds an order-entry object from it and subscribes 퀏 to its ForceFullOrderSent event.
    ''' </summary>
    Private Sub StartExcelOrderEntry(ByVal p_obj As Object)
        Dim loOE As New OrderEntry.ExcelOrderEntry(CStr(p_obj))
        AddHandler loOE.ForceFullOrderSent, AddressOf 퀏
    End Sub

    ''' <summary>
    ''' The array has no size where it is declared, so it must be dimensioned to cover every
    ''' EnumRequestData value before this runs. Otherwise the first assignment fails.
    ''' </summary>
    Private Sub FillRequestFieldNames()

        mstrRequestFieldNames(EnumRequestData.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrRequestFieldNames(EnumRequestData.Segment) = Constants.SearchConstants.PARAMSEGMENT
        mstrRequestFieldNames(EnumRequestData.Symbol) = Constants.SearchConstants.PARAMSYMBOL
        mstrRequestFieldNames(EnumRequestData.Token) = Constants.SearchConstants.PARAMTOKEN
        mstrRequestFieldNames(EnumRequestData.Market) = Constants.SearchConstants.PARAMMARKET
        mstrRequestFieldNames(EnumRequestData.Series) = Constants.SearchConstants.PARAMSERIES
        mstrRequestFieldNames(EnumRequestData.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrRequestFieldNames(EnumRequestData.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrRequestFieldNames(EnumRequestData.User) = Constants.SearchConstants.PARAMUSER
        mstrRequestFieldNames(EnumRequestData.Account) = Constants.SearchConstants.PARAMACCOUNT
        mstrRequestFieldNames(EnumRequestData.Intraday) = Constants.SearchConstants.PARAMINTRADAY
        mstrRequestFieldNames(EnumRequestData.BuySellIndicator) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrRequestFieldNames(EnumRequestData.Group) = Constants.SearchConstants.PARAMGROUP
        mstrRequestFieldNames(EnumRequestData.BookType) = Constants.OrderBean.f_BookType
        mstrRequestFieldNames(EnumRequestData.Aggregate) = Constants.SearchConstants.PARAMAGGREGATE
        mstrRequestFieldNames(EnumRequestData.Status) = Constants.OrderBean.f_Status
        mstrRequestFieldNames(EnumRequestData.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrRequestFieldNames(EnumRequestData.OrderNumber) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrRequestFieldNames(EnumRequestData.ApplicableMarginBuy) = a.fn.퀽퀮()
        mstrRequestFieldNames(EnumRequestData.ApplicableMarginSell) = a.fn.퀽큩()

    End Sub

    ''' <summary>
    ''' Default values for the same positions as the names set in FillRequestFieldNames. The two arrays must stay
    ''' aligned.
    ''' </summary>
    Private Sub FillRequestFieldDefaults()

        ' The numeric zero is stored in the string array as the text "0" by implicit conversion.
        mstrRequestFieldDefaults(EnumRequestData.Exchange) = 0
        mstrRequestFieldDefaults(EnumRequestData.Segment) = 0
        mstrRequestFieldDefaults(EnumRequestData.Symbol) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.Token) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.Market) = 0
        mstrRequestFieldDefaults(EnumRequestData.Series) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.InstrumentType) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.OptionType) = a.fn.퀈()
        ' The user and account defaults both take the current login id, so the login details must
        ' be loaded before this is called.
        mstrRequestFieldDefaults(EnumRequestData.User) = gobjSessionLoginDetails.UserLoginId
        mstrRequestFieldDefaults(EnumRequestData.Account) = gobjSessionLoginDetails.UserLoginId
        mstrRequestFieldDefaults(EnumRequestData.Intraday) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.BuySellIndicator) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.Group) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.BookType) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.Aggregate) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.Status) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.ExpiryDate) = a.fn.퀈()
        mstrRequestFieldDefaults(EnumRequestData.OrderNumber) = a.fn.퀈()
        ' For the two margin entries the default is the same value used as the field name in
        ' FillRequestFieldNames.
        mstrRequestFieldDefaults(EnumRequestData.ApplicableMarginBuy) = a.fn.퀽퀮()
        mstrRequestFieldDefaults(EnumRequestData.ApplicableMarginSell) = a.fn.퀽큩()
    End Sub

    ''' <summary>
    ''' Write the business logic collection to file
    ''' </summary>
    Public Sub WriteBusinessLogicToFile()
        Try
            ' FileMode.Create creates the file or truncates an existing one, so each call replaces
            ' the previous contents completely.
            Dim fs As System.IO.FileStream = New System.IO.FileStream(Application.StartupPath & a.fn.퀽큄(), System.IO.FileMode.Create)
            Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' This is the same object as the session global, not a copy, so the RemotingFormat
            ' change below also applies to the live session object.
            Dim objBusinessLogic As Utilities.BusinessLogic = gobjSessionBusinessLogic
            ' Setting the table's remoting format to Binary makes BinaryFormatter store that table
            ' in binary form rather than as XML.
            objBusinessLogic.ScriptDetails.DTEXMKTINSTNMwise.RemotingFormat = SerializationFormat.Binary
            formatter.Serialize(fs, objBusinessLogic)
            fs.Close()
        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽큏() & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the client server, rewrites the business logic file, ends any process tracked from an
    ''' earlier call and then starts the external program with p_data as its arguments.
    ''' </summary>
    Public Sub 큨(Optional ByVal p_data As String = "")
        Dim com As Process = Nothing
        Try
            StartClientServer()

            ' The old file is removed and rewritten before the process starts, so the file
            ' reflects the current business logic when the new process launches.
            If File.Exists(Application.StartupPath & a.fn.퀽큄()) Then
                File.Delete(Application.StartupPath & a.fn.퀽큄())
            End If
            WriteBusinessLogicToFile()
            ' GetProcessById throws when no process has that id. The catch then clears the id and
            ' com stays Nothing, so a fresh Process is created below.
            If 퀔큪 > 0 Then
                Try
                    com = Process.GetProcessById(퀔큪)
                    If Not com Is Nothing Then
                        com.Kill()
                    Else
                        퀔큪 = 0
                    End If
                Catch ex As Exception
                    퀔큪 = 0
                End Try

            End If
            ' After a successful kill, the same Process object is reused and started again with
            ' new start info.
            If com Is Nothing Then
                com = New Process
            End If

            com.StartInfo.FileName = a.fn.퀽큚()

            com.StartInfo.WorkingDirectory = Application.StartupPath
            com.StartInfo.Arguments = p_data
            com.Start()
            ' The new id is recorded only when at least one process with the given name is
            ' running. If none is found, 퀔큪 keeps its earlier value.
            Dim p_aProcess As Process() = Process.GetProcessesByName(a.fn.큺큃())
            If p_aProcess.Length > 0 Then 퀔큪 = com.Id

        Catch ex As Exception
            Logger.WriteLog(a.fn.퀽퀃() & ex.Message)
            Logger.WriteLog(a.fn.퀽퀃() & ex.StackTrace)
            ' The working directory is logged only when a Process object was created and its
            ' working directory was set, which helps when the start fails.
            If Not com Is Nothing AndAlso Not com.StartInfo.WorkingDirectory Is Nothing Then Logger.WriteLog(a.fn.퀽퀼() & com.StartInfo.WorkingDirectory.ToString())
        End Try
    End Sub


End Module
End Namespace
