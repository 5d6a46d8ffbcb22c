' Routes market-data subscription keys between two outgoing messages and relays data to chart and
' spreadsheet clients connected to a local server socket. AppendActualTokenToMessage splits an
' incoming pipe-delimited open, close, remove or index message into a header and tilde-separated
' keys. It passes each key to CreateRequestMessageAsPerSpecificRestrictions and returns one
' message for the main feed and one for direct broadcast, both starting with the same header. The
' key helpers convert between token^exchange^market keys and the market||token||exchange|| layout
' that the chart open and close handlers use to build MBP requests. InitializeServerSocket reads
' the listen address, creates the shared gobjServerSocket, wires its events and starts the message
' pump thread once; until then the socket-based send routines and client checks do nothing. Those
' routines walk gobjServerSocket.gobjList and pick clients by sTag: CHART for charts, ExcelId and
' AlgoTrading for spreadsheet data.
Imports System.Text
Imports System.Threading
Imports System.Configuration
Imports SocketConnection
Imports GUI.Controls
Imports Infrastructure
Imports Infrastructure.ModuleStartUp
Imports Utilities.ModuleNameSpaceImports
Imports RecordSplitter
Imports TMS

Partial Module modMDI

    ''' <summary>
    ''' Both message arguments are overwritten on return: pstrFasTradeMessage becomes the main-feed
    ''' message and pstrDirectBroadcastMessage the direct broadcast one. Both come back empty when
    ''' the input is blank, when its first field is not a handled verb, or when it has fewer than
    ''' four fields. pblnIsOpenMessage is only ever set here, never cleared.
    ''' </summary>
    Public Sub AppendActualTokenToMessage(ByRef pstrFasTradeMessage As String, ByRef pstrDirectBroadcastMessage As String, ByRef pblnIstobeHandledByBoltPlusWay As Boolean, ByRef pblnIsOpenMessage As Boolean)
        Dim lobjDirectbroacastMessage As New StringBuilder
        Dim lobjBoltPlusMessage As New StringBuilder
        Dim lstrFasTradeMessages As String()
        Dim lblnIsRemove As Boolean
        If Not String.IsNullOrWhiteSpace(pstrFasTradeMessage) Then
            ' Fields are verb|feed type|instance id|..., with the keys in the fourth field, or in
            ' the fifth for OPEN and REMOVE, whose fourth field is the message code.
            Dim lstrMessgeParts As String() = pstrFasTradeMessage.Split("|")
            ' The double negative passes exactly the nine verbs OPEN, CLOSE, OPENMBP, CLOSEMBP,
            ' REMOVE, OPENCONCISEINDEX, CLOSECONCISEINDEX, OPENINDEX and CLOSEINDEX, compared
            ' trimmed and upper-cased; any other verb leaves both builders empty.
            If Not (lstrMessgeParts(0).Trim.ToUpper <> "OPEN" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "CLOSE" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "OPENMBP" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "CLOSEMBP" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "REMOVE" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "OPENCONCISEINDEX" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "CLOSECONCISEINDEX" AndAlso lstrMessgeParts(0).Trim.ToUpper <> "OPENINDEX") OrElse lstrMessgeParts(0).Trim.ToUpper = "CLOSEINDEX" Then

                ' Only the plain OPEN verb marks an open message; OPENMBP and the index opens do
                ' not.
                If lstrMessgeParts(0).Trim.ToUpper = "OPEN" Then
                    pblnIsOpenMessage = True
                ElseIf lstrMessgeParts(0).Trim.ToUpper = "REMOVE" Then
                    lblnIsRemove = True
                End If
                If lstrMessgeParts.Length > 3 Then
                    pblnIstobeHandledByBoltPlusWay = True
                    ' A CLOSE message still leaves pblnIstobeHandledByBoltPlusWay True but builds
                    ' nothing, so both outputs come back empty.
                    If lstrMessgeParts(0).Trim.ToUpper <> "CLOSE" Then
                        If pblnIsOpenMessage OrElse lblnIsRemove Then
                            lstrFasTradeMessages = lstrMessgeParts(4).Split("~")
                        Else
                            lstrFasTradeMessages = lstrMessgeParts(3).Split("~")
                        End If

                        ' The header keeps the verb exactly as received, untrimmed, while the
                        ' routing below uses the trimmed upper-case form.
                        lobjBoltPlusMessage.Append(lstrMessgeParts(0)) 'OPEN/CLOSE etc
                        lobjBoltPlusMessage.Append("|")
                        lobjBoltPlusMessage.Append(lstrMessgeParts(1)) 'Feedtype
                        lobjBoltPlusMessage.Append("|")
                        lobjBoltPlusMessage.Append(lstrMessgeParts(2)) 'InstanceId
                        lobjBoltPlusMessage.Append("|")

                        If pblnIsOpenMessage OrElse lblnIsRemove Then
                            lobjBoltPlusMessage.Append(lstrMessgeParts(3)) 'Message_Code (In case of open this is Exchange In case of close this doesn't exist)
                            lobjBoltPlusMessage.Append("|")
                        End If

                        ' The direct broadcast message starts with a copy of the same header, so
                        ' one header length serves both builders.
                        lobjDirectbroacastMessage.Insert(0, lobjBoltPlusMessage.ToString)
                        ' Header length, used after the loop to tell whether any key reached
                        ' either message.
                        Dim lintLengthOfHeaderPlusInstanceId As Short = lobjBoltPlusMessage.Length
                        ' For OPEN|1|7|X|k1~k2 the header is OPEN|1|7|X| (11 characters), and k1
                        ' and k2 are each appended with a trailing tilde to one builder or the
                        ' other; blank entries, such as those from a doubled or trailing tilde,
                        ' are skipped.
                        For lintCount As Integer = 0 To lstrFasTradeMessages.Length - 1
                            If String.IsNullOrWhiteSpace(lstrFasTradeMessages(lintCount)) = False Then
                                CreateRequestMessageAsPerSpecificRestrictions(lstrMessgeParts(0).Trim.ToUpper, lstrFasTradeMessages(lintCount), lobjBoltPlusMessage, lobjDirectbroacastMessage)
                            End If

                        Next
                        ' When no key went to direct broadcast, the bare header is cleared.
                        If lobjDirectbroacastMessage.Length > lintLengthOfHeaderPlusInstanceId Then
                            ' Only a builder longer than its header holds a key, and every entry
                            ' ends with a tilde, so dropping one character removes exactly the
                            ' last separator.
                            lobjDirectbroacastMessage.Remove(lobjDirectbroacastMessage.Length - 1, 1)  'Removing the last tilde
                        Else
                            lobjDirectbroacastMessage.Clear()
                        End If
                        ' The main-feed builder follows the same rule: a bare header becomes an
                        ' empty string.
                        If lobjBoltPlusMessage.Length > lintLengthOfHeaderPlusInstanceId Then
                            lobjBoltPlusMessage.Remove(lobjBoltPlusMessage.Length - 1, 1)  'Removing the last tilde
                        Else
                            lobjBoltPlusMessage.Clear()
                        End If
                    End If
                End If
            End If

        End If
        ' Both strings are written back even when nothing was built, so callers see empty strings
        ' rather than the original message.
        pstrFasTradeMessage = lobjBoltPlusMessage.ToString
        pstrDirectBroadcastMessage = lobjDirectbroacastMessage.ToString()

    End Sub

    ''' <summary>
    ''' Routes one key to the main-feed builder or the direct broadcast builder and appends a tilde
    ''' after each entry. pstrMessageType must already be trimmed and upper-cased, as
    ''' AppendActualTokenToMessage passes it. Keys are token^exchange^market, the order in which the
    ''' GetScript call and GetMBPFormatKeyFrom_TEM_Key read them.
    ''' </summary>
    Public Sub CreateRequestMessageAsPerSpecificRestrictions(ByRef pstrMessageType As String, ByRef pstrKey As String, ByRef pobjFasTradeMessage As StringBuilder, ByRef pobjDirectBroadcastMessage As StringBuilder)
        ' Keys of every non-index verb take this branch; index verbs are handled further down
        ' without a script lookup.
        If pstrMessageType <> "OPENCONCISEINDEX" AndAlso pstrMessageType <> "CLOSECONCISEINDEX" AndAlso pstrMessageType <> "OPENINDEX" AndAlso pstrMessageType <> "CLOSEINDEX" Then
            Dim lstrKey As String() = pstrKey.Split("^")

            ' Only ZALVITRO keys in the equity, derivative, currency or commodities market go to direct
            ' broadcast with a resolved token. Every other key goes to the main feed unchanged.
            If lstrKey(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso (Not (lstrKey(2) <> Constants.General.MKT_EQUITY_VALUE AndAlso lstrKey(2) <> Constants.General.MKT_DERIVATIVE_VALUE AndAlso lstrKey(2) <> Constants.General.MKT_CURRENCY_VALUE) OrElse lstrKey(2) = Constants.General.MKT_COMMODITIES_VALUE) Then

                Dim lobjScript As Utilities.IScript
                Dim lllngSpreadToken As Long
                ' The script is looked up by the exchange, token and market taken from the key. A
                ' non-numeric field makes CInt or CLng throw, and that exception reaches the
                ' caller.
                lobjScript = gobjUtilityScript.GetScript(CInt(lstrKey(1)), CLng(lstrKey(0)), CInt(lstrKey(2)))
                If Not lobjScript Is Nothing Then

                    ' Equity entries become key^token with the script's own token and never carry
                    ' a decimal locator.
                    If lobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        pobjDirectBroadcastMessage.Append(pstrKey)
                        pobjDirectBroadcastMessage.Append("^")
                        pobjDirectBroadcastMessage.Append(lobjScript.Token)
                    Else
                        ' Any exception in this block is swallowed by the empty Catch, and control
                        ' still reaches the tilde at the end, so whatever part of the entry was
                        ' written is closed off as usual.
                        Try
                            ' The cast treats every non-equity script as a ContractBase; a script
                            ' that is not one throws into the Catch below.
                            If CType(lobjScript, Utilities.ContractBase).IsSpreadContract() = True Then
                                ' Spread contracts take their token from
                                ' gobjSpreadScripIDTokenMap, looked up first by exchange^market
                                ' and then by the script's own token.
                                If gobjUtilityScript.gobjSpreadScripIDTokenMap IsNot Nothing AndAlso _
                                gobjUtilityScript.gobjSpreadScripIDTokenMap(lobjScript.ExchangeId & "^" & lobjScript.MarketId) IsNot Nothing Then
                                    ' When the inner map lacks the token, lllngSpreadToken keeps
                                    ' its default of 0, so the entry is written as key^0.
                                    If gobjUtilityScript.gobjSpreadScripIDTokenMap(lobjScript.ExchangeId & "^" & lobjScript.MarketId).ContainsKey(lobjScript.Token) Then
                                        ' For example, a spread script with token 500 whose inner
                                        ' map holds 500 -> 900 is written as key^900.
                                        lllngSpreadToken = gobjUtilityScript.gobjSpreadScripIDTokenMap(lobjScript.ExchangeId & "^" & lobjScript.MarketId).Item(lobjScript.Token)
                                    End If

                                    pobjDirectBroadcastMessage.Append(pstrKey)
                                    pobjDirectBroadcastMessage.Append("^")
                                    pobjDirectBroadcastMessage.Append(lllngSpreadToken)
                                    ' ZALVITRO commodities entries carry the decimal locator as a
                                    ' fourth field: key^token^locator.
                                    If lobjScript.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso _
                                    lobjScript.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                        pobjDirectBroadcastMessage.Append("^")
                                        pobjDirectBroadcastMessage.Append(lobjScript.DecimalLocator)
                                    End If
                                Else
                                    ' Without a map for this exchange^market, the key goes to the
                                    ' main feed instead, and Exit Sub skips the direct broadcast
                                    ' tilde appended below.
                                    pobjFasTradeMessage.Append(pstrKey)
                                    pobjFasTradeMessage.Append("~")
                                    Exit Sub
                                End If
                            Else

                                ' Ordinary contracts use the script's own token, with the same
                                ' ZALVITRO commodities locator rule as spreads.
                                pobjDirectBroadcastMessage.Append(pstrKey)
                                pobjDirectBroadcastMessage.Append("^")
                                pobjDirectBroadcastMessage.Append(lobjScript.Token)
                                If lobjScript.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso _
                               lobjScript.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                    pobjDirectBroadcastMessage.Append("^")
                                    pobjDirectBroadcastMessage.Append(lobjScript.DecimalLocator)
                                End If

                            End If
                        Catch ex As Exception

                        End Try
                    End If

                Else

                    ' When the script is not found, the key is written with 0 as its token.
                    pobjDirectBroadcastMessage.Append(pstrKey)
                    pobjDirectBroadcastMessage.Append("^")
                    pobjDirectBroadcastMessage.Append(0) 'Sending 0 as token in open message
                End If
                ' Every direct broadcast entry from this branch, including the key^0 fallback, is
                ' closed with a tilde that AppendActualTokenToMessage strips from the last entry.
                pobjDirectBroadcastMessage.Append("~")
            Else
                ' Keys from other exchanges or markets go to the main feed unchanged.
                pobjFasTradeMessage.Append(pstrKey)
                pobjFasTradeMessage.Append("~")
            End If
        Else
            ' OPENINDEX and CLOSEINDEX keys always go to direct broadcast whole, without being
            ' split.
            If pstrMessageType = "OPENINDEX" OrElse pstrMessageType = "CLOSEINDEX" Then
                pobjDirectBroadcastMessage.Append(pstrKey)
                pobjDirectBroadcastMessage.Append("~")
            Else
                Dim lstrKey As String() = pstrKey.Split("^")
                ' Concise index keys for ZALVITRO currency or NSE go to the main feed as the token
                ' alone. All other concise keys go to direct broadcast whole.
                If (lstrKey(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso lstrKey(2) = Constants.General.MKT_CURRENCY_VALUE) OrElse lstrKey(1) = Constants.General.EX_NSE_VALUE Then
                    pobjFasTradeMessage.Append(lstrKey(0))
                    pobjFasTradeMessage.Append("~")
                Else
                    pobjDirectBroadcastMessage.Append(pstrKey)
                    pobjDirectBroadcastMessage.Append("~")
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns token^exchange^market into market||token||exchange string||. For example, 500^2^1
    ''' becomes 1||500||X||, where X is what GetExchangeString returns for 2. Only the first three ^
    ''' fields are read, and a key with fewer fields throws.
    ''' </summary>
    Public Function GetMBPFormatKeyFrom_TEM_Key(ByVal pstrKey As String) As String
        Dim lobjStringBulder As New StringBuilder
        Dim larrKey As String() = pstrKey.Split("^")
        lobjStringBulder.Append(larrKey(2))
        lobjStringBulder.Append("||")
        lobjStringBulder.Append(larrKey(0))
        lobjStringBulder.Append("||")
        lobjStringBulder.Append(gobjUtilityEMS.GetExchangeString(larrKey(1)))
        lobjStringBulder.Append("||")
        Return lobjStringBulder.ToString
    End Function

    ''' <summary>
    ''' Builds the same market||token||exchange string|| layout from separate values, so its output
    ''' matches GetMBPFormatKeyFrom_TEM_Key for the same parts.
    ''' </summary>
    Public Function GetMBPFormatKey(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrToken As String)
        Dim lobjStringBulder As New StringBuilder
        lobjStringBulder.Append(pstrMarketId)
        lobjStringBulder.Append("||")
        lobjStringBulder.Append(pstrToken)
        lobjStringBulder.Append("||")
        lobjStringBulder.Append(gobjUtilityEMS.GetExchangeString(pstrExchangeId))
        lobjStringBulder.Append("||")
        Return lobjStringBulder.ToString
    End Function

    ''' <summary>
    ''' Splitting on a single pipe turns each || into an empty field, so market||token||exchange||
    ''' yields the market at index 0, the token at 2 and the exchange string at 4. The result is
    ''' token^exchange id^market, the reverse of GetMBPFormatKeyFrom_TEM_Key's layout.
    ''' </summary>
    Public Function GetTEMKeyFormatKeyFrom_MBP_Key(ByVal pstrMBPKey As String) As String
        Dim lobjStringBuilder As New StringBuilder
        Dim larrMBPKey As String() = pstrMBPKey.Split("|")
        lobjStringBuilder.Append(larrMBPKey(2))
        lobjStringBuilder.Append("^")
        lobjStringBuilder.Append(gobjUtilityEMS.GetExchangeId(larrMBPKey(4)))
        lobjStringBuilder.Append("^")
        lobjStringBuilder.Append(larrMBPKey(0))
        Return lobjStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Builds and sends the chart open MBP request for a key. A key whose last two characters are
    ''' ^0 instead sends an empty message. The key must be at least two characters long, or
    ''' Substring throws.
    ''' </summary>
    Private Sub HandleChartsOPENMessage(ByVal pstrKey As String)

        Dim lstrMBPMessage As String = ""
        If pstrKey.Substring(pstrKey.Length() - 2, 2) = "^0" Then

        Else
            ' Any ^ fields after the third are dropped by the conversion.
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            lstrMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.Chart, True, pstrKey)
        End If
        SendMessagesOverSocket(lstrMBPMessage)

    End Sub

    ''' <summary>
    ''' Mirrors HandleChartsOPENMessage with False as the open flag, so the same ^0 rule and the
    ''' same empty send apply.
    ''' </summary>
    Private Sub HandleChartsCloseMessage(ByVal pstrKey As String)

        Dim lstrMBPMessage As String = ""
        If pstrKey.Substring(pstrKey.Length() - 2, 2) = "^0" Then

        Else
            pstrKey = GetMBPFormatKeyFrom_TEM_Key(pstrKey)
            lstrMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.Chart, False, pstrKey)
        End If
        SendMessagesOverSocket(lstrMBPMessage)

    End Sub

    ''' <summary>
    ''' Sends the data unchanged to every client whose tag equals CHART after trimming and
    ''' upper-casing. It therefore also reaches a client tagged chart or CHART with spaces, unlike
    ''' SendAsynchDataToChart, which needs the exact tag and adds /z. Blank data sends nothing.
    ''' </summary>
    Public Sub PumpDataToChart(ByVal pstrData As String)

        If Not String.IsNullOrEmpty(pstrData) Then

            If Not gobjServerSocket Is Nothing Then

                ' gobjList holds one clsgState per client, and intIndex is the index the socket's
                ' Send call takes.
                Dim lobjListObject As clsgList = gobjServerSocket.gobjList
                Dim lobjState As clsgState
                For lint As Integer = 0 To lobjListObject.Count - 1
                    lobjState = lobjListObject.Item(lint)
                    If Not String.IsNullOrEmpty(lobjState.sTag) AndAlso lobjState.sTag.Trim.ToUpper = "CHART" Then
                        gobjServerSocket.Send(pstrData, lobjState.intIndex)
                    End If

                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the listen address on every call, but creates, wires and starts gobjServerSocket only
    ''' when it is Nothing. That is also the state ServerSocketDisconnect leaves once no client
    ''' remains connected, so a later call builds a fresh listener.
    ''' </summary>
    Public Sub InitializeServerSocket()

        ReadExcelListeningConfigration()
        Try

            If gobjServerSocket Is Nothing Then
                gobjServerSocket = New ServerSocket(gstrServerSocketIP, gstrServerSocketPort)
                ' Handlers are attached before Listen is called, so they are in place for the
                ' first connection.
                AddHandler gobjServerSocket.SocketListen, AddressOf ClientRequestReceive
                AddHandler gobjServerSocket.SocketMessageDataReceive, AddressOf ServerSocketMessageReceived
                AddHandler gobjServerSocket.SocketDisconnect, AddressOf ServerSocketDisconnect
                AddHandler gobjServerSocket.SocketError, AddressOf ServerSocketError
                gobjServerSocket.Listen(gstrServerSocketIP, gstrServerSocketPort)
                ' The queue is created before Start because the pump thread consumes it. The
                ' synchronized wrapper lets the socket handlers and the pump thread share it. A
                ' Thread object can be started only once, so a later pass keeps the running
                ' thread and its queue.
                If (gobjExcelAndChartMsgMessagePumpThread.ThreadState And ThreadState.Unstarted) = ThreadState.Unstarted Then
                    mobjSocketExcelAndChartMsgQueue = New Collections.Queue
                    gobjSync_ExcelAndChartMsgQueue = Queue.Synchronized(mobjSocketExcelAndChartMsgQueue) 'Create the Synchronized Queue
                    gobjExcelAndChartMsgMessagePumpThread.Start() 'Start the Thread
                End If
            End If

        Catch ex As Exception
            ' If Listen fails after construction, gobjServerSocket stays assigned, and later calls
            ' skip creation.
            Logger.WriteLog("Error while creating the Socket for the Excel Market Watch" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' AppSettingsReader throws when a key is missing or cannot be converted, and the failure is
    ''' only logged. An IP read before a failing port keeps its new value while the port keeps its
    ''' old one.
    ''' </summary>
    Private Sub ReadExcelListeningConfigration()
        Try
            Dim lobjappreader As New AppSettingsReader()
            gstrServerSocketIP = CType(lobjappreader.GetValue("ExcelListenIP", GetType(String)), String)
            gstrServerSocketPort = CType(lobjappreader.GetValue("ExcelListenPort", GetType(Integer)), Integer)
        Catch ex As Exception
            Logger.WriteLog("Error while ReadingExcelListeningConfigration" & ex.Message)
        End Try
    End Sub

    Private Sub ServerSocketError(ByVal [error] As String)

    End Sub

    ''' <summary>
    ''' Closes this client's connection. When ConnectedIndex then falls below zero, it also shuts
    ''' the listener and clears gobjServerSocket, after which the send routines and client checks
    ''' find Nothing and do nothing until InitializeServerSocket runs again.
    ''' </summary>
    Private Sub ServerSocketDisconnect(ByVal state As clsgState)
        gobjServerSocket.DisconnectSocket(state.intIndex)
        If gobjServerSocket.ConnectedIndex < 0 Then
            gobjServerSocket.DisconnectSocket()
            gobjServerSocket = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Records the index of the most recently connected client in gintCurrentConnectionIndex; the
    ''' tag that later routes data to that client is not set here.
    ''' </summary>
    Private Sub ClientRequestReceive(ByVal state As clsgState)

        gintCurrentConnectionIndex = state.intIndex
        Logger.WriteLog("Connection Req receive from : " & state.intIndex)


    End Sub

    ''' <summary>
    ''' Returns True as soon as a listed client is non-null, has a tag, has a connected socket and
    ''' is tagged exactly CHART. Case matters here, unlike in PumpDataToChart.
    ''' </summary>
    Public Function Is_ChartsOpen() As Boolean

        Dim lintCountIndex As Integer
        If Not gobjServerSocket Is Nothing Then

            'Checking if Chart is running or not.
            For lintCountIndex = 0 To gobjServerSocket.gobjList.Count - 1
                If Not gobjServerSocket.gobjList.Item(lintCountIndex) Is Nothing Then
                    If Not gobjServerSocket.gobjList.Item(lintCountIndex).sTag Is Nothing Then
                        If gobjServerSocket.gobjList.Item(lintCountIndex).objSocket.Connected Then
                            If gobjServerSocket.gobjList.Item(lintCountIndex).sTag = "CHART" Then
                                Return True
                            End If
                        End If
                    End If
                End If
            Next

        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks the oXL object directly instead of the socket list. It returns True only when
    ''' ActiveWorkbook is not Nothing, False when oXL is Nothing, and True on any exception.
    ''' </summary>
    Public Function Is_ExcelOpen_New() As Boolean
        Dim larrRequestor As Object
        Dim lblanActiveWorkbook As Boolean

        Try
            If oXL IsNot Nothing Then
                ' Polls Ready every 10 ms with no time limit, so the calling thread blocks until
                ' oXL reports ready.
                While oXL.Ready = False
                    System.Threading.Thread.Sleep(10)
                End While

                larrRequestor = oXL.ActiveWorkbook

                If larrRequestor IsNot Nothing Then
                    lblanActiveWorkbook = True
                End If
                Return lblanActiveWorkbook
            Else
                Return False
            End If
        Catch ex As Exception
            Return True
        End Try

    End Function

    ''' <summary>
    ''' Same test as Is_ChartsOpen, but for the exact tag ExcelId; it does not count AlgoTrading
    ''' clients, which SendAsynchDataToExcel also writes to.
    ''' </summary>
    Public Function Is_ExcelOpen() As Boolean
        Dim lintCountIndex As Integer
        If Not gobjServerSocket Is Nothing Then

            'Checking if Excel is running or not.
            For lintCountIndex = 0 To gobjServerSocket.gobjList.Count - 1
                If Not gobjServerSocket.gobjList.Item(lintCountIndex) Is Nothing Then
                    If Not gobjServerSocket.gobjList.Item(lintCountIndex).sTag Is Nothing Then
                        If gobjServerSocket.gobjList.Item(lintCountIndex).objSocket.Connected Then
                            If gobjServerSocket.gobjList.Item(lintCountIndex).sTag = "ExcelId" Then
                                Return True
                            End If
                        End If
                    End If

                End If
            Next
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Re-raises the message as the module's ForceFullExcelOrderSent event for its subscribers.
    ''' </summary>
    Private Sub ForceFullExcelOrderSentHandler(ByVal pstrMessage As String)
        RaiseEvent ForceFullExcelOrderSent(pstrMessage)
    End Sub


    ''' <summary>
    ''' Appends the two characters /z to the data before sending, which PumpDataToChart does not do.
    ''' </summary>
    Public Sub SendDataToChart(ByVal pstrData As String)
        Dim lstrData As String
        lstrData = pstrData & "/z"
        SendAsynchDataToChart(lstrData)
    End Sub

    ''' <summary>
    ''' Sends to every non-null client tagged exactly CHART. Any exception ends the loop early and
    ''' is logged, so clients after the failing one get nothing.
    ''' </summary>
    Private Sub SendAsynchDataToChart(ByVal pstrData As String)


        Try
            If Not gobjServerSocket Is Nothing Then
                Dim lintClientCount As Integer
                For lintClientCount = 0 To gobjServerSocket.gobjList.Count - 1
                    If Not gobjServerSocket.gobjList.Item(lintClientCount) Is Nothing Then
                        If Not gobjServerSocket.gobjList.Item(lintClientCount).sTag Is Nothing Then
                            If gobjServerSocket.gobjList.Item(lintClientCount).sTag = "CHART" Then

                                gobjServerSocket.Send(pstrData, gobjServerSocket.gobjList.Item(lintClientCount).intIndex)
                                Continue For
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In SendAsynchDataToChart : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Message code 60 is rebuilt with script details by AddScripDataToMBPMessage before sending;
    ''' any other code is sent as received.
    ''' </summary>
    Public Sub SendDataToExcel(ByVal pobjMessageString As MessageArrivedEventArgs)

        If pobjMessageString.MessageCode = "60" Then 'This message comes only in beginning of array for dynamic indices
            Dim lobjRecordHelper As New RecordHelper(pobjMessageString.MessageString)
            SendAsynchDataToExcel(AddScripDataToMBPMessage(lobjRecordHelper))

        Else
            SendAsynchDataToExcel(pobjMessageString.MessageString)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the first record of the message. It finds the script using the exchange from field
    ''' 2, the market from field 3 and the token from field 4. Output fields 0 to 6 are copied, 7 to
    ''' 12 are filled from the script, and each later output field k takes input field k-6. The loop
    ''' runs to the input's field count, so for 20 input fields, output fields 13 to 19 hold input
    ''' fields 7 to 13, and input fields 14 to 19 are not copied.
    ''' </summary>
    Private Function AddScripDataToMBPMessage(ByVal pobjRecordHelper As RecordHelper) As String
        Dim lobjStringBuilder As New StringBuilder

        ' The lookup sits outside the Try, so a non-numeric exchange, market or token field throws
        ' to the caller.
        Dim lobjScript As Utilities.IScript = gobjUtilityScript.GetScript(CInt(pobjRecordHelper.getField(0, 2)), CType(pobjRecordHelper.getField(0, 4), Long), CInt(pobjRecordHelper.getField(0, 3)))
        Try
            For lint As Integer = 0 To pobjRecordHelper.numberOfFields(0) - 1
                If lint < 7 Then
                    lobjStringBuilder.Append(pobjRecordHelper.getField(0, lint))
                    lobjStringBuilder.Append("|")
                Else
                    If lint > 12 Then
                        lobjStringBuilder.Append(pobjRecordHelper.getField(0, lint - 6)) 'subtract 6 as the fields after that are shifted to left This is remaining 18-19-20
                        lobjStringBuilder.Append("|")
                    Else
                        If lint = 7 Then 'Instrument Type
                            ' Contract details are written only for markets whose id is above the
                            ' equity id. A missing script leaves each of these fields empty while
                            ' still writing its pipe.
                            If Not lobjScript Is Nothing AndAlso lobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                                lobjStringBuilder.Append(CType(lobjScript, Utilities.ContractBase).InstrumentName())
                                lobjStringBuilder.Append("|")

                            Else
                                lobjStringBuilder.Append("")
                                lobjStringBuilder.Append("|")
                            End If

                        ElseIf lint = 8 Then 'Symbol
                            If Not lobjScript Is Nothing Then
                                lobjStringBuilder.Append(lobjScript.Symbol())
                            Else
                                lobjStringBuilder.Append("")
                            End If
                            lobjStringBuilder.Append("|")
                        ElseIf lint = 9 Then 'Series
                            ' Series is written only for equity scripts and is read through
                            ' SecurityBase.
                            If Not lobjScript Is Nothing AndAlso lobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then

                                lobjStringBuilder.Append(CType(lobjScript, Utilities.SecurityBase).Series())
                                lobjStringBuilder.Append("|")

                            Else
                                lobjStringBuilder.Append("")
                                lobjStringBuilder.Append("|")
                            End If

                        ElseIf lint = 10 Then 'Expiy Date
                            If Not lobjScript Is Nothing AndAlso lobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE Then

                                lobjStringBuilder.Append(CType(lobjScript, Utilities.ContractBase).ExpiryDate())
                                lobjStringBuilder.Append("|")

                            Else
                                lobjStringBuilder.Append("")
                                lobjStringBuilder.Append("|")
                            End If

                        ElseIf lint = 11 Then 'Strike Price
                            If Not lobjScript Is Nothing AndAlso lobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE Then

                                lobjStringBuilder.Append(CType(lobjScript, Utilities.ContractBase).StrikePrice())
                                lobjStringBuilder.Append("|")

                            Else
                                lobjStringBuilder.Append("")
                                lobjStringBuilder.Append("|")
                            End If

                        ElseIf lint = 12 Then 'Option Type
                            If Not lobjScript Is Nothing AndAlso lobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE Then

                                lobjStringBuilder.Append(CType(lobjScript, Utilities.ContractBase).OptionType())
                                lobjStringBuilder.Append("|")

                            Else
                                lobjStringBuilder.Append("")
                                lobjStringBuilder.Append("|")
                            End If

                        End If

                    End If

                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error In Add scriptDataToMBPMessage : " & ex.Message)
        End Try

        ' If an exception occurs partway through the loop, it is logged and the fields built so
        ' far are returned, each ending in a pipe.
        Return lobjStringBuilder.ToString

    End Function

    ''' <summary>
    ''' Sends the data with a trailing newline to every client tagged exactly ExcelId or AlgoTrading
    ''' and logs each payload. An exception stops the loop and is logged, and when there is no
    ''' socket nothing is sent.
    ''' </summary>
    Public Sub SendAsynchDataToExcel(ByVal pstrData As String)

        Try
            If Not gobjServerSocket Is Nothing Then
                Dim lintClientCount As Integer
                For lintClientCount = 0 To gobjServerSocket.gobjList.Count - 1
                    If Not gobjServerSocket.gobjList.Item(lintClientCount) Is Nothing Then
                        If Not gobjServerSocket.gobjList.Item(lintClientCount).sTag Is Nothing Then
                            If gobjServerSocket.gobjList.Item(lintClientCount).sTag = "ExcelId" Then
                                gobjServerSocket.Send(pstrData & vbNewLine, gobjServerSocket.gobjList.Item(lintClientCount).intIndex)
                                Logger.WriteLog("Excel" & pstrData)
                            ElseIf gobjServerSocket.gobjList.Item(lintClientCount).sTag = "AlgoTrading" Then
                                gobjServerSocket.Send(pstrData & vbNewLine, gobjServerSocket.gobjList.Item(lintClientCount).intIndex)
                                Logger.WriteLog("Send Data To AlgoExcel" & pstrData)
                            End If
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            Logger.WriteLog("Error In SendAsynchDataToExcel : " & ex.Message)
        End Try


    End Sub

End Module
