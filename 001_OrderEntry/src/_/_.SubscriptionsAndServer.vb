' Splits "|"-separated request messages into a header and "~"-separated items, then sorts each
' "^"-separated item (token, exchange, market) into a resolved output or a pending output, using
' gobjSessionScript lookups. It also builds request strings for SendTickRequest and runs the
' client socket server. StartClientServer reads the address and port from app settings, creates
' gobjClientServerSocket once, wires its events, and starts the 퀿큰 thread with a synchronized
' outgoing queue. Outgoing text is fanned out by walking gobjClientServerSocket.gobjList and
' sending to each entry whose sTag matches a given fn value. The server object is shared state:
' the disconnect handler sets it to Nothing once no client remains, and every sender checks it for
' Nothing first.
Imports System.Text

Imports Utilities.IniParser
Imports Microsoft.Win32
Imports MiteVia.MagicLibrary
Imports Utilities.PublicFunction
Imports KeyMaps
Imports MiteVia.Search
Imports Utilities
Imports LoginBackOfficeIdControl
Imports a

Namespace 큕
    Partial Module 퀭



        '*** variables for MarketData broadcast socket communication with Other applcations ***

        Public Sub 큕(ByRef e As String, ByRef m As String, ByRef n As Boolean, ByRef o As Boolean)

            ' resolvedBuilder collects the header plus items that got a token; pendingBuilder
            ' collects the header plus items that were left unresolved. The two become m and e at
            ' the end.
            Dim resolvedBuilder As New StringBuilder
            Dim pendingBuilder As New StringBuilder
            Dim items() As String
            Dim hasExtraField As Boolean

            ' On a blank e, both e and m come back empty, and n and o are left as passed in.
            If Not String.IsNullOrWhiteSpace(e) Then
                Dim fields() As String = e.Split(CChar("|"))
                ' Every comparison trims and upper-cases the first field. Only these nine action
                ' codes produce any output; any other code ends with two empty strings.
                If fields(0).Trim.ToUpper() = fn.큪퀉() OrElse fields(0).Trim.ToUpper() = fn.퀽퀿() OrElse fields(0).Trim.ToUpper() = fn.퀽큆() OrElse fields(0).Trim.ToUpper() = fn.퀽큤() OrElse fields(0).Trim.ToUpper() = fn.퀽퀙() OrElse fields(0).Trim.ToUpper() = fn.퀽큠() OrElse fields(0).Trim.ToUpper() = fn.퀽쿾() OrElse fields(0).Trim.ToUpper() = fn.퀽퀔() OrElse fields(0).Trim.ToUpper() = fn.퀽퀚() Then
                    ' o is only ever set True here, never reset. A True passed in by the caller
                    ' therefore stays True and selects the extended layout below.
                    If fields(0).Trim.ToUpper = fn.큪퀉() Then
                        o = True
                    Else
                        If fields(0).Trim.ToUpper = fn.퀽퀙() Then
                            hasExtraField = True
                        End If
                    End If
                    ' n becomes True whenever there are more than three fields, even for the fn.퀽퀿
                    ' action, which builds nothing.
                    If fields.Length > 3 Then
                        n = True

                        ' In the extended layout (o or hasExtraField), the items sit in field 4,
                        ' so at least five fields are required. Otherwise field 3 holds the items
                        ' and four fields are enough.
                        If fields(0).Trim.ToUpper <> fn.퀽퀿() AndAlso (fields.Length > 4 OrElse Not (o OrElse hasExtraField)) Then

                            If o = True OrElse hasExtraField = True Then
                                items = fields(4).Split(CChar("~"))
                            Else
                                items = fields(3).Split(CChar("~"))
                            End If

                            ' Header layout: fields 0 to 2, each followed by the fn.큄() value,
                            ' plus field 3 in the extended layout. For example, "A|B|C|x~y" gives
                            ' the header A, B, C, each followed by that value.
                            pendingBuilder.Append(fields(0))
                            pendingBuilder.Append(fn.큄())
                            pendingBuilder.Append(fields(1))
                            pendingBuilder.Append(fn.큄())
                            pendingBuilder.Append(fields(2))
                            pendingBuilder.Append(fn.큄())
                            If o = True OrElse hasExtraField = True Then
                                pendingBuilder.Append(fields(3))
                                pendingBuilder.Append(fn.큄())
                            End If

                            ' The same header is put at the front of the resolved output, so both
                            ' outputs start with it.
                            resolvedBuilder.Insert(0, pendingBuilder.ToString)

                            ' The header length is recorded so the code can later tell whether any
                            ' item went to pending. CShort throws if the header exceeds 32767
                            ' characters.
                            Dim headerLength As Int16 = CShort(pendingBuilder.Length)
                            For index As Integer = 0 To items.Length - 1

                                ' Blank items are skipped. Each call appends the item to exactly
                                ' one of the two builders, followed by a terminator.
                                If Not String.IsNullOrWhiteSpace(items(index)) Then
                                    큕(fields(0).Trim.ToUpper(), items(index), pendingBuilder, resolvedBuilder)
                                End If
                            Next

                            ' Drops the final character, which trails the last resolved item. When
                            ' no item was resolved, it cuts the last character of the header
                            ' instead.
                            If resolvedBuilder.Length > 0 Then resolvedBuilder.Remove(resolvedBuilder.Length - 1, 1)
                            ' If nothing was appended after the header, pending is cleared
                            ' entirely, so e comes back empty rather than as a bare header.
                            If pendingBuilder.Length > headerLength Then
                                pendingBuilder.Remove(pendingBuilder.Length - 1, 1) 'removing the unwanted "~" char from end
                            Else
                                pendingBuilder.Clear()
                            End If

                        End If

                    End If ' end of checking message has instrumentNames for requested token
                End If '  end of checking action is subscribe, unsubscribe or Add Token
            End If ' end of checking message has info string or not

            ' Both ByRef inputs are overwritten with the results: e becomes the pending text and m
            ' the resolved text.
            e = pendingBuilder.ToString
            m = resolvedBuilder.ToString

        End Sub

        ''' <summary>
        ''' Routes one item to o (resolved) or n (pending). Going by the GetScript arguments, the
        ''' item's parts are token^exchange^market. Every path appends fn.퀫퀕() after its entry.
        ''' </summary>
        Public Sub 큕(ByRef e As String, ByRef m As String, ByRef n As StringBuilder, ByRef o As StringBuilder)

            Dim script As Utilities.IScript
            Dim fields() As String

            ' Actions other than these four get the full script lookup. The four listed actions
            ' take the lookup-free path further down.
            If e <> fn.퀽큠() AndAlso e <> fn.퀽쿾() AndAlso e <> fn.퀽퀔() AndAlso e <> fn.퀽퀚() Then

                ' The item needs at least three "^" parts; fewer makes the index access throw.
                fields = m.Split(CChar("^"))

                ' Only ZALVITRO items in the four listed markets are looked up; every other item is
                ' appended whole to the pending output.
                If fields(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso (fields(2) = Constants.General.MKT_EQUITY_VALUE OrElse fields(2) = Constants.General.MKT_DERIVATIVE_VALUE OrElse fields(2) = Constants.General.MKT_CURRENCY_VALUE OrElse fields(2) = Constants.General.MKT_COMMODITIES_VALUE) Then

                    ' CInt and CLng throw on non-numeric parts. This is not caught here, so the
                    ' error reaches the caller of the first overload.
                    script = gobjSessionScript.GetScript(CInt(fields(1)), CLng(fields(0)), CInt(fields(2)))

                    ' An unknown script puts "0" into the resolved output in place of the item;
                    ' the item is not moved to pending.
                    If script Is Nothing Then
                        o.Append(0)
                    Else
                        If script.MarketId = Constants.General.MKT_EQUITY_VALUE Then

                            o.Append(m)
                            o.Append(fn.퀈퀾())
                            o.Append(script.Token)

                        Else
                            ' Any error in this block is swallowed, and the terminator below is
                            ' still appended. The resolved output can then hold a partial entry,
                            ' such as the item and fn.퀈퀾() with no token.
                            Try
                                If CType(script, Utilities.ContractBase).IsSpreadContract Then
                                    ' The spread map is keyed by exchange & fn.퀈퀾() & market. Each
                                    ' inner map converts the script's token into the token that is
                                    ' appended.
                                    If gobjSessionScript.gobjSpreadScripIDTokenMap IsNot Nothing AndAlso gobjSessionScript.gobjSpreadScripIDTokenMap.Item(CStr(script.ExchangeId) & fn.퀈퀾() & CStr(script.MarketId)) IsNot Nothing Then

                                        ' token stays 0 when the inner map lacks script.Token, so
                                        ' "0" is appended after the item in that case.
                                        Dim token As Int64

                                        If gobjSessionScript.gobjSpreadScripIDTokenMap.Item(CStr(script.ExchangeId) & fn.퀈퀾() & CStr(script.MarketId)).ContainsKey(script.Token) Then
                                            token = gobjSessionScript.gobjSpreadScripIDTokenMap.Item(CStr(script.ExchangeId) & fn.퀈퀾() & CStr(script.MarketId)).Item(script.Token)
                                        End If

                                        o.Append(m)
                                        o.Append(fn.퀈퀾())

                                        o.Append(token)

                                        ' The decimal locator is appended only for ZALVITRO commodities
                                        ' contracts.
                                        If script.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso script.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                            o.Append(fn.퀈퀾())
                                            o.Append(script.DecimalLocator)
                                        End If


                                    Else

                                        ' A spread contract with no map for its exchange and
                                        ' market goes to pending. Return skips the shared
                                        ' terminator, so it is appended here exactly once.
                                        n.Append(m)
                                        n.Append(fn.퀫퀕())
                                        Return
                                    End If

                                Else

                                    ' A non-spread contract is written like equity (item, fn.퀈퀾(),
                                    ' token), with the decimal locator added only for ZALVITRO
                                    ' commodities.
                                    o.Append(m)
                                    o.Append(fn.퀈퀾())

                                    o.Append(script.Token)

                                    If script.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso script.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                        o.Append(fn.퀈퀾())
                                        o.Append(script.DecimalLocator)
                                    End If

                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ' Terminates every resolved entry, including the "0" placeholder and any
                    ' partial entry left after a caught exception.
                    o.Append(fn.퀫퀕())

                Else

                    n.Append(m)
                    n.Append(fn.퀫퀕())

                End If

            Else

                ' Items for fn.퀽퀔 and fn.퀽퀚 go to the resolved output unchanged, with no script
                ' lookup.
                If e = fn.퀽퀔() OrElse e = fn.퀽퀚() Then
                    o.Append(m)
                    o.Append(fn.퀫퀕())
                Else
                    Dim parts() As String = m.Split(CChar("^"))

                    ' And binds tighter than OrElse, so this means (ZALVITRO and currency) or any NSE
                    ' item. Those items go to the pending output as the token part alone: an NSE
                    ' item "123^x^y" adds just "123".
                    If parts(1) = Constants.General.EX_ZALVITRO_VALUE AndAlso parts(2) = Constants.General.MKT_CURRENCY_VALUE OrElse parts(1) = Constants.General.EX_NSE_VALUE Then
                        n.Append(parts(0))
                        n.Append(fn.퀫퀕())
                    Else
                        o.Append(m)
                        o.Append(fn.퀫퀕())
                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Reorders an item "T^E^M" into M, T, and the exchange string for E, each followed by
        ''' fn.퀈퀋(). The item must have three parts.
        ''' </summary>
        Public Function 큞(ByVal e As String) As String
            Dim m As New StringBuilder
            Dim n() As String = e.Split(CChar("^"))
            m.Append(n(2))
            m.Append(fn.퀈퀋())
            m.Append(n(0))
            m.Append(fn.퀈퀋())
            m.Append(gobjSessionEMS.GetExchangeString(n(1)))
            m.Append(fn.퀈퀋())
            Return m.ToString
        End Function

        ''' <summary>
        ''' Produces the same layout as 큞 from separate arguments: m, n, then the exchange string
        ''' for e. With no As clause, the return type is Object.
        ''' </summary>
        Public Function 큕(ByVal e As String, ByVal m As String, ByVal n As String)
            Dim o As New StringBuilder
            o.Append(m)
            o.Append(fn.퀈퀋())
            o.Append(n)
            o.Append(fn.퀈퀋())
            o.Append(gobjSessionEMS.GetExchangeString(e))
            o.Append(fn.퀈퀋())
            Return o.ToString
        End Function

        ''' <summary>
        ''' Needs at least five "|" fields. For "a|b|c|d|X" it returns c, the exchange ID for X, and
        ''' a, joined by fn.퀈퀾().
        ''' </summary>
        Public Function 큣(ByVal e As String) As String
            Dim m As New StringBuilder
            Dim n() As String = e.Split(CChar("|"))
            m.Append(n(2))
            m.Append(fn.퀈퀾())
            m.Append(gobjSessionEMS.GetExchangeId(n(4)))
            m.Append(fn.퀈퀾())
            m.Append(n(0))
            Return m.ToString
        End Function

#Region "Thread : Handling Subscribe/Unsubscribe getting Script implementation"

        ''' <summary>
        ''' A value whose last two characters equal fn.큪쿾() builds no request, yet SendTickRequest
        ''' is still called with the fn.퀈() value. Input shorter than two characters makes Substring
        ''' throw.
        ''' </summary>
        Private Sub 쿼(ByVal e As String)
            Dim message As String = fn.퀈()
            If e.Substring(e.Length - 2, 2) = fn.큪쿾() Then
                'Do nothing
            Else
                e = 큞(e)
                message = 큕(eo.큋큶, True, e)
            End If
            SendTickRequest(message)
        End Sub
        ''' <summary>
        ''' Same flow as 쿼, except the request is built with the flag set to False.
        ''' </summary>
        Private Sub 큵(ByVal e As String)
            Dim message As String = fn.퀈()
            If e.Substring(e.Length - 2, 2) = fn.큪쿾() Then
                'Do nothing
            Else
                e = 큞(e)
                message = 큕(eo.큋큶, False, e)
            End If
            SendTickRequest(message)
        End Sub

#End Region

#Region "MarketWatch - broadcasting functions and helper methods"

        ''' <summary>
        ''' Sends e to each list entry whose tag, trimmed and upper-cased, equals fn.퀽큙(). 쿾 and 큺
        ''' compare the tag exactly instead. There is no Try here, so a send error reaches the
        ''' caller.
        ''' </summary>
        Public Sub 큃(ByVal e As String)

            If (Not String.IsNullOrEmpty(e)) AndAlso (Not gobjClientServerSocket Is Nothing) Then
                Dim sockList As SocketConnection.clsgList
                sockList = gobjClientServerSocket.gobjList
                Dim cnt As Integer
                Dim objState As SocketConnection.clsgState
                For cnt = 0 To sockList.Count - 1
                    objState = sockList.Item(cnt)
                    If (Not String.IsNullOrEmpty(objState.sTag)) Then
                        If objState.sTag.Trim.ToUpper = fn.퀽큙() Then
                            Call gobjClientServerSocket.Send(e, objState.intIndex)
                        End If
                    End If
                Next
            End If

        End Sub
#End Region

#Region "Server functions and helper methods [Treatment for KMT case specially for Block]"

        '-------------------------------- Functions to listen client requests --Used by both KMT and Block -------
        Public gintLastClientIndex As Integer
        ''' <summary>
        ''' Must be assigned before StartClientServer runs, because that method reads its
        ''' ThreadState. If it is Nothing, the resulting exception is logged after Listen has
        ''' already been called.
        ''' </summary>
        Public 퀿큰 As System.Threading.Thread

        ''' <summary>
        ''' Read only through late-bound CallByName calls in 퀔, so any object exposing the two named
        ''' properties fits.
        ''' </summary>
        Public 쿾큖 As Object
        ''' <summary>
        ''' Settings are read on every call, but the server is created only while gobjClientServerSocket is Nothing.
        ''' Once it is set, later calls do nothing, even if Listen failed.
        ''' </summary>
        Public Sub StartClientServer()
            ' Settings are re-read on each call, before the check for an existing server.
            ReadClientServerSettings()
            Try
                If gobjClientServerSocket Is Nothing Then
                    gobjClientServerSocket = New SocketConnection.ServerSocket(gstrClientServerIP, gintClientServerPort)

                    ' The handlers are attached before Listen so that the first listen and data
                    ' events are not missed.
                    AddHandler gobjClientServerSocket.SocketListen, AddressOf ClientServerSocketListen
                    AddHandler gobjClientServerSocket.SocketMessageDataReceive, AddressOf ClientServerSocketMessageReceived
                    AddHandler gobjClientServerSocket.SocketDisconnect, AddressOf ClientServerSocketDisconnect
                    AddHandler gobjClientServerSocket.SocketError, AddressOf 퀵

                    gobjClientServerSocket.Listen(gstrClientServerIP, gintClientServerPort)

                    ' The queue is recreated and wrapped with Queue.Synchronized before the thread
                    ' starts. Other code should use the wrapper gobjOutgoingMessageQueue, not mobjInnerOutgoingMessageQueue.
                    If Not 퀿큰.ThreadState = Threading.ThreadState.SuspendRequested Then
                        mobjInnerOutgoingMessageQueue = New System.Collections.Queue
                        gobjOutgoingMessageQueue = Queue.Synchronized(mobjInnerOutgoingMessageQueue)
                        퀿큰.Start()
                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(fn.퀽큡() & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' On a missing or malformed setting, the error is logged and gstrClientServerIP and gintClientServerPort keep their previous
        ''' values.
        ''' </summary>
        Private Sub ReadClientServerSettings()
            Try
                Dim asr As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
                gstrClientServerIP = CType(asr.GetValue(fn.퀽큳(), GetType(System.String)), String)
                gintClientServerPort = CType(asr.GetValue(fn.퀽큪(), GetType(System.Int32)), Integer)
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(fn.퀽퀽() & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Handler for SocketError. Its body is empty, so socket error text is discarded.
        ''' </summary>
        Private Sub 퀵(ByVal s As String)
        End Sub

        Private Sub ClientServerSocketDisconnect(ByVal e As SocketConnection.clsgState)
            ' Releases the disconnecting client's slot first, so ConnectedIndex reflects the
            ' clients that remain.
            gobjClientServerSocket.DisconnectSocket(e.intIndex)

            ' Once no client is left connected, the server is closed and cleared, so the next call
            ' to StartClientServer builds a new one.
            If gobjClientServerSocket.ConnectedIndex < 0 Then
                gobjClientServerSocket.DisconnectSocket()
                gobjClientServerSocket = Nothing
            End If
        End Sub

        Private Sub ClientServerSocketListen(ByVal e As SocketConnection.clsgState)
            ' Each new client overwrites this value, so it holds only the most recent index.
            gintLastClientIndex = e.intIndex
            Infrastructure.Logger.WriteLog(fn.퀽큈() & e.intIndex)
        End Sub

        ''' <summary>
        ''' Returns True as soon as one entry has a connected socket and a tag exactly equal to
        ''' fn.퀽큙(). Returns False when there is no server or no entry matches.
        ''' </summary>
        Public Function 쿾() As Boolean
            쿾 = False
            If gobjClientServerSocket IsNot Nothing Then
                For intLoop As Integer = 0 To gobjClientServerSocket.gobjList.Count - 1
                    If (gobjClientServerSocket.gobjList.Item(intLoop) IsNot Nothing) Then
                        If gobjClientServerSocket.gobjList.Item(intLoop).sTag IsNot Nothing AndAlso gobjClientServerSocket.gobjList.Item(intLoop).objSocket.Connected() = True Then
                            If gobjClientServerSocket.gobjList.Item(intLoop).sTag = fn.퀽큙() Then
                                쿾 = True
                                Exit Function
                            End If
                        End If
                    End If
                Next
            End If
        End Function

        ''' <summary>
        ''' Blocks the calling thread in 10 ms steps, with no timeout, until the fn.퀽큘() property
        ''' stops being False. It then returns whether the fn.퀽퀕() property is set. Any exception,
        ''' such as a missing property, returns True.
        ''' </summary>
        Public Function 퀔() As Boolean
            Try
                If 쿾큖 IsNot Nothing Then

                    While CallByName(쿾큖, fn.퀽큘(), CallType.Get) = False
                        System.Threading.Thread.Sleep(10)
                    End While

                    Dim objScript As Object = CallByName(쿾큖, fn.퀽퀕(), CallType.Get)
                    If objScript IsNot Nothing Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Same check as 쿾, but for the fn.퀽퀡() tag, which is one of the two tags that 큲 sends to.
        ''' </summary>
        Public Function 퀚() As Boolean
            퀚 = False
            If gobjClientServerSocket IsNot Nothing Then
                For intLoop As Integer = 0 To gobjClientServerSocket.gobjList.Count - 1
                    If (gobjClientServerSocket.gobjList.Item(intLoop) IsNot Nothing) Then
                        If gobjClientServerSocket.gobjList.Item(intLoop).sTag IsNot Nothing AndAlso gobjClientServerSocket.gobjList.Item(intLoop).objSocket.Connected() = True Then
                            If gobjClientServerSocket.gobjList.Item(intLoop).sTag = fn.퀽퀡() Then
                                퀚 = True
                                Exit Function
                            End If
                        End If
                    End If
                Next
            End If
        End Function

        Public Event MessageRaised As eq

        ''' <summary>
        ''' RaiseEvent runs the MessageRaised handlers synchronously, on the thread that calls 퀏.
        ''' </summary>
        Private Sub 퀏(ByVal e As String)
            RaiseEvent MessageRaised(e)
        End Sub

        ''' <summary>
        ''' Adds the fn.퀽퀴() suffix before broadcasting, so every client receives it at the end of
        ''' s.
        ''' </summary>
        Public Sub 퀐(ByVal s As String)
            큺(s & fn.퀽퀴())
        End Sub
        ''' <summary>
        ''' Sends to entries tagged exactly fn.퀽큙() without checking whether each is connected. The
        ''' first exception stops the loop and is logged, so later clients do not receive s.
        ''' </summary>
        Private Sub 큺(ByVal s As String)
            Try
                If gobjClientServerSocket IsNot Nothing Then

                    For intLoop As Integer = 0 To gobjClientServerSocket.gobjList.Count - 1
                        If (gobjClientServerSocket.gobjList.Item(intLoop) IsNot Nothing) Then
                            If gobjClientServerSocket.gobjList.Item(intLoop).sTag IsNot Nothing Then
                                If gobjClientServerSocket.gobjList.Item(intLoop).sTag = fn.퀽큙() Then
                                    Call gobjClientServerSocket.Send(s, gobjClientServerSocket.gobjList.Item(intLoop).intIndex)
                                End If
                            End If
                        End If
                    Next
                End If

            Catch ex As Exception
                Infrastructure.Logger.WriteLog(fn.퀽큛() & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Only messages whose code equals fn.퀐퀀() are rebuilt with script fields; others are
        ''' forwarded through 큲 as received.
        ''' </summary>
        Public Sub 큕(ByVal e As SocketConnection.MessageArrivedEventArgs)
            If e.MessageCode = fn.퀐퀀() Then
                Dim recordHelper As New RecordSplitter.RecordHelper(e.MessageString)
                큲(큕(recordHelper))
            Else
                큲(e.MessageString)
            End If
        End Sub

        Private Function 큕(ByVal e As RecordSplitter.RecordHelper) As String
            Dim result As StringBuilder = New StringBuilder
            ' The lookup sits outside the Try, so a bad exchange, token or market field throws to
            ' the caller instead of being logged.
            Dim objScrip As Utilities.IScript = gobjSessionScript.GetScript(CInt(e.getField(0, QueryStringParser.messageFields.EXCHANGE)), CType(e.getField(0, QueryStringParser.messageFields.TOKEN), Int64), CInt(e.getField(0, QueryStringParser.messageFields.MARKET_ID)))

            Try
                Dim intLoop As Integer
                ' The output has as many fields as the input. Positions 7 to 12 come from the
                ' script, and later positions copy input field index minus 6. With 15 input
                ' fields, output 13 and 14 come from input 7 and 8, and input 9 to 14 are not
                ' written.
                For intLoop = 0 To e.numberOfFields(0) - 1
                    If intLoop < 7 Then
                        result.Append(e.getField(0, intLoop))
                        result.Append(fn.큄())
                    ElseIf intLoop > 12 Then
                        result.Append(e.getField(0, intLoop - 6))
                        result.Append(fn.큄())
                    Else
                        'to add script relate fields
                        Select Case intLoop
                            Case 7
                                If objScrip IsNot Nothing Then
                                    ' A MarketId above equity means a contract, so contract fields
                                    ' are written. Equity or a missing script gets the fn.퀈()
                                    ' value instead.
                                    If objScrip.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                                        result.Append(CType(objScrip, Utilities.ContractBase).InstrumentName)
                                        result.Append(fn.큄())
                                    Else
                                        result.Append(fn.퀈())
                                        result.Append(fn.큄())
                                    End If
                                Else
                                    result.Append(fn.퀈())
                                    result.Append(fn.큄())
                                End If
                                Exit Select
                            Case 8
                                If objScrip IsNot Nothing Then
                                    result.Append(objScrip.Symbol)
                                Else
                                    result.Append(fn.퀈())
                                End If
                                result.Append(fn.큄())
                                Exit Select
                            Case 9
                                If objScrip IsNot Nothing Then
                                    If objScrip.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                                        ' Series is written only for equity scripts, the reverse
                                        ' of the contract-only fields around it.
                                        result.Append(CType(objScrip, Utilities.SecurityBase).Series)
                                        result.Append(fn.큄())
                                    Else
                                        result.Append(fn.퀈())
                                        result.Append(fn.큄())
                                    End If
                                Else
                                    result.Append(fn.퀈())
                                    result.Append(fn.큄())
                                End If
                                Exit Select
                            Case 10
                                If objScrip IsNot Nothing Then
                                    If objScrip.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                                        result.Append(CType(objScrip, Utilities.ContractBase).ExpiryDate)
                                        result.Append(fn.큄())
                                    Else
                                        result.Append(fn.퀈())
                                        result.Append(fn.큄())
                                    End If
                                Else
                                    result.Append(fn.퀈())
                                    result.Append(fn.큄())
                                End If
                                Exit Select
                            Case 11
                                If objScrip IsNot Nothing Then
                                    If objScrip.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                                        result.Append(CType(objScrip, Utilities.ContractBase).StrikePrice)
                                        result.Append(fn.큄())
                                    Else
                                        result.Append(fn.퀈())
                                        result.Append(fn.큄())
                                    End If
                                Else
                                    result.Append(fn.퀈())
                                    result.Append(fn.큄())
                                End If
                                Exit Select
                            Case 12
                                If objScrip IsNot Nothing Then
                                    If objScrip.MarketId > Constants.General.MKT_EQUITY_VALUE Then
                                        result.Append(CType(objScrip, Utilities.ContractBase).OptionType)
                                        result.Append(fn.큄())
                                    Else
                                        result.Append(fn.퀈())
                                        result.Append(fn.큄())
                                    End If
                                Else
                                    result.Append(fn.퀈())
                                    result.Append(fn.큄())
                                End If
                        End Select
                    End If
                Next
            Catch ex As Exception
                ' After an error the text built so far is still returned, so forwarded messages
                ' can be short of fields.
                Infrastructure.Logger.WriteLog(fn.퀽퀜() & ex.Message)
            End Try
            Return result.ToString
        End Function

        ''' <summary>
        ''' Sends e plus fn.큞퀨() to every entry tagged fn.퀽퀡() or fn.퀽퀒(), and logs each send with a
        ''' prefix chosen by the tag. An exception stops the loop.
        ''' </summary>
        Public Sub 큲(ByVal e As String)
            Try
                If gobjClientServerSocket IsNot Nothing Then

                    For intLoop As Integer = 0 To gobjClientServerSocket.gobjList.Count - 1
                        If (gobjClientServerSocket.gobjList.Item(intLoop) IsNot Nothing) Then
                            If gobjClientServerSocket.gobjList.Item(intLoop).sTag IsNot Nothing Then
                                If gobjClientServerSocket.gobjList.Item(intLoop).sTag = fn.퀽퀡() Then
                                    Call gobjClientServerSocket.Send(e & fn.큞퀨(), gobjClientServerSocket.gobjList.Item(intLoop).intIndex)
                                    Infrastructure.Logger.WriteLog(fn.퀽큹() & e)
                                ElseIf gobjClientServerSocket.gobjList.Item(intLoop).sTag = fn.퀽퀒() Then
                                    Call gobjClientServerSocket.Send(e & fn.큞퀨(), gobjClientServerSocket.gobjList.Item(intLoop).intIndex)
                                    Infrastructure.Logger.WriteLog(fn.퀽퀝() & e)
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(fn.퀽퀠() & ex.Message)
            End Try

        End Sub
#End Region

        '*** For Socket Handlers ***

        Private mobjInnerOutgoingMessageQueue As System.Collections.Queue

        ''' <summary>
        ''' Filled by ReadClientServerSettings, and used by StartClientServer both to create the
        ''' server and to call Listen.
        ''' </summary>
        Public gstrClientServerIP As String 'For Socket creation
        Public gintClientServerPort As Integer    'For Socket creation

    End Module
End Namespace
