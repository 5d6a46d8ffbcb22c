' Keeps the application-wide connection, login and window references, and builds the broadcast
' traffic sent to the server over HTTP. SendBroadcastRegistration gathers one message from each
' open window and posts them all on one request, while SendBroadcastRequest posts a single
' message. GetTokenMessage and GetAllTokensMessage build token subscription strings. The first
' drops any token that another window still uses; the second unites the tokens of every open
' window. All of these read the globals declared at the top, so gobjConnParameters,
' gobjLoginDetails and gfrmMDI must be set before any of these methods runs.
Imports Constants
Imports GUI
Imports Utilities
Imports System.Text

Namespace MiteVia
Partial Module modMain

#Region " Main Constants & Variables "

    '  Create Global objects that will be accessible in ModMain and all forms and
    '   classes in this application.
    '*-----------------------------------------------------------------------*
    Public gobjConnParameters As UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Its UserId leads the user message and every token message. The two request builders send
    ''' gobjConnParameters.UserId instead.
    ''' </summary>
    Public gobjLoginDetails As UtilitiesHelper.UtilityLoginDetails
    ''' <summary>
    ''' Maps the exchange field of a token string to the exchange id that GetTokenMessage puts
    ''' inside a token key.
    ''' </summary>
    Public gobjEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Holds the name-to-index lookup that IsIndexInUse reads and the secure-servlet list handed to
    ''' the data-for-stocks instance. It may be Nothing, which GetDataForStocksInstance allows for.
    ''' </summary>
    Public gobjScript As UtilitiesHelper.UtilityScript

    ''' <summary>
    ''' Contributes its tokens and indices to the in-use checks and its own entries to the
    ''' registration. Most uses test it for Nothing, but IsIndexInUse reads it directly.
    ''' </summary>
    Public gobjUserAlertsDic As UserAlertsController

    ''' <summary>
    ''' Its mobjTokenList counts as a token user in GetTokenMessage whenever this reference is set,
    ''' whether or not the window is visible.
    ''' </summary>
    Public gfrmMultilegOrderEntry_Broadcast As frmMultilegOrderEntryPanel
    ''' <summary>
    ''' Its TokenColl is consulted only while gblnIsMTMOpen is True, and GetMTMOpenMessage reads the
    ''' window only while it is visible.
    ''' </summary>
    Public gfrmMTM_Broadcast_Browser As frmMTMPL
    ''' <summary>
    ''' Chooses the protocol branch in both request builders, together with the servlet check.
    ''' </summary>
    Public gblnUseHttps As Boolean
    ''' <summary>
    ''' Gates every read of the quote strategies token collection in the token builders.
    ''' </summary>
    Public gblnIsQuoteStrategiesLoaded As Boolean

    ''' <summary>
    ''' GetTokenMessage treats a token key found in either dictionary as still in use, so only the
    ''' keys of these dictionaries matter here.
    ''' </summary>
    Public gDictLimit_CircuitPrice As Dictionary(Of String, String)
    Public gDictToken_SeriesInstCode As Dictionary(Of String, String)

#End Region

    ''' <summary>
    ''' The window or feature that asks for a token's broadcast. A token stays subscribed while
    ''' some other source still uses it.
    ''' </summary>
    Public Enum eTokenSource
        ''' <summary>
        ''' GetTokenMessage and IsIndexInUse skip the check for the value passed in, so a window
        ''' releasing a token is not counted as still using it.
        ''' </summary>
        INDEX_BAR
        ALERTS
        MARKET_BY_PRICE
        NET_POSITION
        NET_POSITION_TRADEWISE
        MTM
        QUOTE_STRATEGIES
        ORDER_SLICING
        MULTILEG_ORDER_ENTRY
        LIMIT_CIRCUIT_PRICE
    End Enum

    ''' <summary>
    ''' Its MdiChildren are scanned for multileg, index and auction watches, and its indices panel
    ''' and concise index messages feed the in-use check and the registration.
    ''' </summary>
    Public gfrmMDI As frmMDI
    ''' <summary>
    ''' TokenString holds up to two entries split on '~'. The window counts as a token user only
    ''' while it is visible.
    ''' </summary>
    Public gfrmMarketByPrice_Broadcast As frmMarketByPrice
    ''' <summary>
    ''' When this window is visible, SendTokenMessage sends its message as a separate second send.
    ''' </summary>
    Public gfrmCombinedMBP As frmCombinedMBP

    ''' <summary>
    ''' This field is only tested for Nothing; the token collection itself is read through the
    ''' frmQuoteStrategies type name.
    ''' </summary>
    Public gfrmQuoteStrategies As frmQuoteStrategies

    '-----------------------------------------
    Public Declare Auto Function Beep Lib "kernel32.dll" (ByVal dwFrequency As Integer, ByVal dwDuration As Integer) As Boolean

    ''' <summary>
    ''' Win32 SetFocus takes a window handle and returns the handle of the window that had focus
    ''' before.
    ''' </summary>
    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr

    ''' <summary>
    ''' The token builders fetch the two net-position lists from this table by fixed keys.
    ''' GetMarketByPriceMessages and GetNetPositionMessages scan its values by form type, so every
    ''' value must be a cmpForm.
    ''' </summary>
    Public gobjNetPositionFormList As Hashtable
    ''' <summary>
    ''' Must be True for any net-position token to count, even when the list window is present in
    ''' the table.
    ''' </summary>
    Public gblnIsNetPositionOpen As Boolean
    Public gblnIsMTMOpen As Boolean
    ''' <summary>
    ''' Copied onto each HTTP helper's CompressData.
    ''' </summary>
    Public gblnCompressData As Boolean

    ''' <summary>
    ''' Posts one message as parallel keys and values, with the message under the key numbered 0 and
    ''' a count value of 1. With a callback, the delegate is hooked to OnHTTPResponseCompleted and
    ''' sendThread is used; without one, send() is called. Exceptions are logged and not rethrown,
    ''' including a callback that cannot be cast to ResponseReturned, so the caller gets no failure
    ''' signal.
    ''' </summary>
    Public Sub SendBroadcastRequest(ByVal callback As [Delegate], ByVal message As String, Optional ByVal isSecure As Boolean = False)
        Dim strLoginKeyValue As String
        Dim arrKeys As New ArrayList
        Dim arrValues As New ArrayList
        Dim objHttpHelper As HTTPRequestHelper.HTTPHelper
        Dim intCount As Integer = 0

        ' A new helper is created on each call, so settings from one request do not carry into the
        ' next.
        objHttpHelper = New HTTPRequestHelper.HTTPHelper
        ' The optional isSecure argument is overwritten here, so the protocol branch depends only
        ' on the servlet check and gblnUseHttps.
        isSecure = IsSecureServlet(BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If isSecure OrElse gblnUseHttps Then
            objHttpHelper.Protocol = ""
        Else
            objHttpHelper.Protocol = ""
        End If
        objHttpHelper.Method = ""
        objHttpHelper.Server = gobjConnParameters.SERVER
        objHttpHelper.Servlet = BroadcastMessageBean.URL_BROADCAST_SERVLET
        objHttpHelper.CompressData = gblnCompressData
        ' Proxy host and port are set together when a proxy server is configured. Credentials are
        ' added separately, and only when the proxy user name is non-empty.
        If gobjConnParameters.PROXYSERVER IsNot Nothing Then
            objHttpHelper.ProxyServer = gobjConnParameters.PROXYSERVER
            objHttpHelper.ProxyPort = gobjConnParameters.PROXYPORT
        End If
        If gobjConnParameters.PROXYUSER IsNot Nothing AndAlso gobjConnParameters.PROXYUSER <> "" Then
            objHttpHelper.ProxyUserId = gobjConnParameters.PROXYUSER
            objHttpHelper.ProxyUserPassword = gobjConnParameters.PROXYPASSWORD
        End If
        ' A missing login key value is replaced by a literal rather than sent as Nothing.
        If gobjConnParameters.LoginKeyValue Is Nothing Then
            strLoginKeyValue = ""
        Else
            strLoginKeyValue = gobjConnParameters.LoginKeyValue
        End If

        ' Keys and values are added in lockstep because setValues pairs them by position. Every
        ' Add to one list needs a matching Add to the other.
        arrKeys.Add(UserBean.f_Id)
        arrValues.Add(CStr(gobjConnParameters.UserId))
        arrKeys.Add("")
        arrValues.Add("")
        ' Message keys end in a running number; intCount is then advanced and sent as the count
        ' value, here 1.
        arrKeys.Add("" & CStr(intCount))
        arrValues.Add(message)
        intCount += 1
        arrKeys.Add("")
        arrValues.Add(intCount.ToString())
        arrKeys.Add(gobjConnParameters.LoginKeyName)
        arrValues.Add(strLoginKeyValue)
        arrKeys.Add(gobjConnParameters.ThickClientParameter)
        arrValues.Add(gobjConnParameters.ThickClientValue)

        ' setValues runs outside the Try, so a failure while converting the lists reaches the
        ' caller; only the send is guarded.
        objHttpHelper.setValues(CType(arrKeys.ToArray(GetType(String)), String()), CType(arrValues.ToArray(GetType(String)), String()))
        Try
            If callback IsNot Nothing Then
                AddHandler objHttpHelper.OnHTTPResponseCompleted, CType(callback, HTTPRequestHelper.HTTPHelper.ResponseReturned)
                objHttpHelper.sendThread()
            Else
                objHttpHelper.send()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the caller's helper with one request carrying the user message and a message for each
    ''' open broadcast window, then starts it with sendThread. Returns Nothing when the send starts
    ''' without an exception, or the exception text wrapped in literals. The helper is configured in
    ''' place, so the caller's object is the one that is sent.
    ''' </summary>
    Public Function SendBroadcastRegistration(ByRef objHttpHelper As HTTPRequestHelper.HTTPHelper, Optional ByVal isSecure As Boolean = False) As String
        Dim strLoginKeyValue As String
        Dim strError As String = Nothing
        Dim arrKeys As New ArrayList
        Dim arrValues As New ArrayList
        Dim strMessage As String
        Dim intCount As Integer = 0

        isSecure = IsSecureServlet(BroadcastMessageBean.URL_BROADCAST_SERVLET)
        If isSecure OrElse gblnUseHttps Then
            objHttpHelper.Protocol = ""
        Else
            objHttpHelper.Protocol = ""
        End If
        objHttpHelper.Method = ""
        objHttpHelper.Server = gobjConnParameters.SERVER
        objHttpHelper.Servlet = BroadcastMessageBean.URL_BROADCAST_SERVLET
        objHttpHelper.CompressData = gblnCompressData
        If gobjConnParameters.PROXYSERVER IsNot Nothing Then
            objHttpHelper.ProxyServer = gobjConnParameters.PROXYSERVER
            objHttpHelper.ProxyPort = gobjConnParameters.PROXYPORT
        End If
        If gobjConnParameters.PROXYUSER IsNot Nothing AndAlso gobjConnParameters.PROXYUSER <> "" Then
            objHttpHelper.ProxyUserId = gobjConnParameters.PROXYUSER
            objHttpHelper.ProxyUserPassword = gobjConnParameters.PROXYPASSWORD
        End If
        If gobjConnParameters.LoginKeyValue Is Nothing Then
            strLoginKeyValue = ""
        Else
            strLoginKeyValue = gobjConnParameters.LoginKeyValue
        End If

        arrKeys.Add(UserBean.f_Id)
        arrValues.Add(CStr(gobjConnParameters.UserId))
        arrKeys.Add("")
        arrValues.Add("")
        ' The user message goes under its own fixed key, outside the numbered run, which is why
        ' numbering restarts at 1.
        arrKeys.Add("")
        arrValues.Add(GetUserMessageString())
        intCount = 1

        ' Each source appends under the next number. For example, two visible multileg watches
        ' take 1 and 2 and one market-by-price message takes 3. If nothing else adds, MTM takes 4
        ' and the count value sent is 5.
        For Each strMessage In GetMultiLegMWMessages()
            arrKeys.Add("" & CStr(intCount))
            arrValues.Add(strMessage)
            intCount += 1
        Next

        For Each strMessage In GetMarketByPriceMessages()
            arrKeys.Add("" & CStr(intCount))
            arrValues.Add(strMessage)
            intCount += 1
        Next

        ' These index messages come from the MDI window itself rather than from a child form.
        For Each strMessage In gfrmMDI.GetConcizeIndexMessageString(True)
            arrKeys.Add("" & CStr(intCount))
            arrValues.Add(strMessage)
            intCount += 1
        Next

        For Each strMessage In GetIndicesMessages()
            arrKeys.Add("" & CStr(intCount))
            arrValues.Add(strMessage)
            intCount += 1
        Next

        For Each strMessage In GetAuctionMarketWatchMessages()
            arrKeys.Add("" & CStr(intCount))
            arrValues.Add(strMessage)
            intCount += 1
        Next

        ' Net-position messages are added only while the flag is set, even if list windows exist
        ' in the table.
        If gblnIsNetPositionOpen Then
            For Each strMessage In GetNetPositionMessages()
                arrKeys.Add("" & CStr(intCount))
                arrValues.Add(strMessage)
                intCount += 1
            Next
        End If

        ' The alerts controller appends its own keys and values to both lists, with numbering
        ' starting from intCount.
        If gobjUserAlertsDic IsNot Nothing Then gobjUserAlertsDic.GetAllMessageString(arrKeys, arrValues, intCount)

        ' The MTM entry is added even when the window is hidden or absent; it then carries
        ' GetMTMOpenMessage's fallback value.
        arrKeys.Add("" & CStr(intCount))
        arrValues.Add(GetMTMOpenMessage())
        intCount += 1

        ' Sent after every message so it carries the final intCount.
        arrKeys.Add("")
        arrValues.Add(intCount.ToString())
        arrKeys.Add(gobjConnParameters.LoginKeyName)
        arrValues.Add(strLoginKeyValue)
        arrKeys.Add(gobjConnParameters.ThickClientParameter)
        arrValues.Add(gobjConnParameters.ThickClientValue)

        objHttpHelper.setValues(CType(arrKeys.ToArray(GetType(String)), String()), CType(arrValues.ToArray(GetType(String)), String()))
        ' Only the start of the send is guarded. A failing source above throws to the caller
        ' instead of coming back as error text.
        Try
            objHttpHelper.sendThread()
        Catch ex As Exception
            strError = "" & ex.Message & ""
        End Try
        Return strError
    End Function

    ''' <summary>
    ''' Joins the login user id and the login key value between fixed literals. Registration sends
    ''' this first, ahead of the numbered messages.
    ''' </summary>
    Public Function GetUserMessageString() As String
        Dim sbMessage As New StringBuilder
        sbMessage.Append("" & CStr(gobjLoginDetails.UserId) & "" & gobjConnParameters.LoginKeyValue & "")
        Return sbMessage.ToString()
    End Function

    ''' <summary>
    ''' Builds one message per visible frmMultiLegMW_1 child, joined by
    ''' StockConstants.COLUMNSEPARATOR: a lead field, user id, login key value, market watch id and
    ''' its securities list. Any exception returns Nothing rather than a partial array, including an
    ''' MDI child that is not a cmpForm.
    ''' </summary>
    Public Function GetMultiLegMWMessages() As String()
        Try
            Dim sbMessage As StringBuilder
            Dim arrMessages As New ArrayList
            For Each objForm As cmpForm In gfrmMDI.MdiChildren
                If objForm.GetType() Is GetType(frmMultiLegMW_1) AndAlso objForm.Visible Then
                    Dim frmMultiLegMW As frmMultiLegMW_1 = CType(objForm, frmMultiLegMW_1)
                    sbMessage = New StringBuilder
                    sbMessage.Append("").Append(StockConstants.COLUMNSEPARATOR).Append(gobjConnParameters.UserId).Append(StockConstants.COLUMNSEPARATOR).Append(gobjConnParameters.LoginKeyValue).Append(StockConstants.COLUMNSEPARATOR).Append(frmMultiLegMW.MarketWatchId).Append(StockConstants.COLUMNSEPARATOR).Append(frmMultiLegMW.GetAllSecurities())
                    arrMessages.Add(sbMessage.ToString())
                End If
            Next
            Return CType(arrMessages.ToArray(GetType(String)), String())
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tells whether any source other than the asking one still shows the index. The index bar is
    ''' checked unless it is the asker, then the alerts' index list unless alerts is the asker.
    ''' Every control in the indices panel must be an IndexInfoControl, or the cast throws to the
    ''' caller.
    ''' </summary>
    Public Function IsIndexInUse(ByVal eFrom As eTokenSource, ByVal indexId As Integer) As Boolean
        If eFrom <> eTokenSource.INDEX_BAR Then
            Dim ctlIndex As IndexInfoControl
            Dim objIndices As UtilitiesHelper.Indices
            For intCtr As Integer = 0 To gfrmMDI.GetIndicesPanel().Controls.Count - 1
                ctlIndex = CType(gfrmMDI.GetIndicesPanel().Controls(intCtr), IndexInfoControl)
                If ctlIndex.IndiceNameTag IsNot Nothing AndAlso ctlIndex.IndiceNameTag.Trim().Length > 0 Then
                    ' Tags are matched by trimmed upper-case name; a tag with no entry in the
                    ' lookup is skipped.
                    objIndices = CType(gobjScript.gobjIndicesByName(ctlIndex.IndiceNameTag.Trim().ToUpper()), UtilitiesHelper.Indices)
                    If objIndices IsNot Nothing Then
                        ' The stored Id goes through CDbl before it is compared with the integer
                        ' argument, so an Id of 25 matches indexId 25.
                        If CDbl(objIndices.Id) = indexId Then Return True
                    End If
                End If
            Next
        End If
        If eFrom <> eTokenSource.ALERTS Then
            ' gobjUserAlertsDic must be set before this block runs, because it is not tested for
            ' Nothing here.
            Dim arrIndices As ArrayList = gobjUserAlertsDic.IndicesColl()
            If arrIndices IsNot Nothing AndAlso arrIndices.Count > 0 Then
                For intCtr As Integer = 0 To arrIndices.Count - 1
                    ' ArrayList items are Object, so this comparison with the integer is
                    ' late-bound.
                    If indexId = arrIndices(intCtr) Then Return True
                Next
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Asks the market-by-price window only while it exists and is visible; otherwise the scrip
    ''' counts as absent.
    ''' </summary>
    Public Function IsScripPresentInMBP(ByVal intToken As Integer, ByVal intExchange As Integer, ByVal intSegment As Integer) As Boolean
        If gfrmMarketByPrice_Broadcast IsNot Nothing AndAlso gfrmMarketByPrice_Broadcast.Visible Then
            Return gfrmMarketByPrice_Broadcast.Is_ScripPresent(intToken, intExchange, intSegment)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds the message for the one or two tokens in strTokenString, dropping each token that
    ''' another source still uses. Each leg is '|'-separated, with the token in field 0, segment in
    ''' field 2 and exchange in field 4. Its key joins segment, exchange id and token. Every source
    ''' except eFrom is checked in turn. blnIsAdd selects which of two prefixes leads the result,
    ''' and any exception is logged.
    ''' </summary>
    Public Function GetTokenMessage(ByVal eFrom As eTokenSource, Optional ByVal blnIsAdd As Boolean = True, Optional ByVal strTokenString As String = "") As String
        Try
            Dim strToken1 As String = ""
            Dim strToken2 As String = ""
            Dim strTokens As String = ""
            Dim strToken, strSegment, strExchangeId As String
            Dim arrFields(), arrTokens() As String
            Dim strPrefix As String = ""

            ' A leg with fewer than five fields throws IndexOutOfRangeException, which the outer
            ' handler catches and logs.
            If strTokenString.Trim().Length > 0 Then
                arrTokens = strTokenString.Split(New Char() {"~"c})
                arrFields = arrTokens(0).Split(New Char() {"|"c})
                strToken = arrFields(0)
                strSegment = arrFields(2)
                strExchangeId = gobjEMS.GetExchangeId(arrFields(4))
                strToken1 = strSegment & "" & strExchangeId & "" & strToken
                strTokens = strToken1
                ' The second leg is read only when there are exactly two parts; with three or
                ' more, only the first leg is kept.
                If arrTokens.Length = 2 Then
                    arrFields = arrTokens(1).Split(New Char() {"|"c})
                    strToken = arrFields(0)
                    strSegment = arrFields(2)
                    strExchangeId = gobjEMS.GetExchangeId(arrFields(4))
                    strToken2 = strSegment & "" & strExchangeId & "" & strToken
                    strTokens = strTokens & "" & strToken2
                End If
            End If

            ' Only the first leg's key is compared, against either of the window's two entries. A
            ' match clears both legs and the whole token list.
            If eFrom <> eTokenSource.MARKET_BY_PRICE Then
                If gfrmMarketByPrice_Broadcast IsNot Nothing AndAlso gfrmMarketByPrice_Broadcast.Visible Then
                    arrTokens = gfrmMarketByPrice_Broadcast.TokenString.Split(New Char() {"~"c})
                    If strToken1 = GetTokenKey(arrTokens(0)) Then
                        strToken1 = ""
                        strToken2 = ""
                        strTokens = ""
                    End If
                    If arrTokens.Length > 1 Then
                        If strToken1 = GetTokenKey(arrTokens(1)) Then
                            strToken1 = ""
                            strToken2 = ""
                            strTokens = ""
                        End If
                    End If
                End If
            End If

            ' Each block below blanks a leg still held by that source and rebuilds strTokens from
            ' what survives, so a leg cleared earlier stays cleared.
            If eFrom <> eTokenSource.NET_POSITION Then
                If gblnIsNetPositionOpen Then
                    Try
                        ' The list is fetched by a fixed key and cast. A failure there is
                        ' swallowed by this inner Try, so the remaining sources are still checked.
                        If gobjNetPositionFormList IsNot Nothing AndAlso gobjNetPositionFormList.ContainsKey("") Then
                            Dim frmNetPosition As frmListNetPosition = CType(gobjNetPositionFormList(""), frmListNetPosition)
                            If frmNetPosition IsNot Nothing AndAlso frmNetPosition.Visible Then
                                If frmNetPosition.TokenColl IsNot Nothing Then
                                    If frmNetPosition.TokenColl.Contains(strToken1) Then strToken1 = ""
                                    If frmNetPosition.TokenColl.Contains(strToken2) Then strToken2 = ""
                                End If
                                ' strTokens is rebuilt only when the list window is visible.
                                strTokens = strToken1 & "" & strToken2
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            If eFrom <> eTokenSource.NET_POSITION_TRADEWISE Then
                If gblnIsNetPositionOpen Then
                    Try
                        If gobjNetPositionFormList IsNot Nothing AndAlso gobjNetPositionFormList.ContainsKey("") Then
                            Dim frmNetPositionTradeWise As frmListNetPosition_TradeWise = CType(gobjNetPositionFormList(""), frmListNetPosition_TradeWise)
                            If frmNetPositionTradeWise IsNot Nothing AndAlso frmNetPositionTradeWise.Visible Then
                                If frmNetPositionTradeWise.TokenColl IsNot Nothing Then
                                    If frmNetPositionTradeWise.TokenColl.Contains(strToken1) Then strToken1 = ""
                                    If frmNetPositionTradeWise.TokenColl.Contains(strToken2) Then strToken2 = ""
                                End If
                                strTokens = strToken1 & "" & strToken2
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            If eFrom <> eTokenSource.MTM Then
                If gblnIsMTMOpen Then
                    Try
                        If gfrmMTM_Broadcast_Browser IsNot Nothing AndAlso gfrmMTM_Broadcast_Browser.TokenColl IsNot Nothing Then
                            If gfrmMTM_Broadcast_Browser.TokenColl.Contains(strToken1) Then strToken1 = ""
                            If gfrmMTM_Broadcast_Browser.TokenColl.Contains(strToken2) Then strToken2 = ""
                            strTokens = strToken1 & "" & strToken2
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            If eFrom <> eTokenSource.QUOTE_STRATEGIES Then
                If gblnIsQuoteStrategiesLoaded Then
                    Try
                        ' The field is only tested for Nothing; the collection is read through the
                        ' form's type name.
                        If gfrmQuoteStrategies IsNot Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then
                            If frmQuoteStrategies.TokenColl.Contains(strToken1) Then strToken1 = ""
                            If frmQuoteStrategies.TokenColl.Contains(strToken2) Then strToken2 = ""
                            strTokens = strToken1 & "" & strToken2
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' For example, with legs A and B where an alert holds B, B is blanked here and the
            ' final list carries only A.
            If eFrom <> eTokenSource.ALERTS Then
                If gobjUserAlertsDic IsNot Nothing AndAlso gobjUserAlertsDic.TokenColl().Count > 0 Then
                    If gobjUserAlertsDic.TokenColl().Contains(strToken1) Then strToken1 = ""
                    If gobjUserAlertsDic.TokenColl().Contains(strToken2) Then strToken2 = ""
                    strTokens = strToken1 & "" & strToken2
                End If
            End If

            If eFrom <> eTokenSource.ORDER_SLICING Then
                ' The order-slicing collection is read through the form's type name, with no
                ' open-window flag, so it counts whenever it holds entries.
                If frmOrderSlicing.TokenColl() IsNot Nothing AndAlso frmOrderSlicing.TokenColl().Count > 0 Then
                    If frmOrderSlicing.TokenColl().Contains(strToken1) Then strToken1 = ""
                    If frmOrderSlicing.TokenColl().Contains(strToken2) Then strToken2 = ""
                    strTokens = strToken1 & "" & strToken2
                End If
            End If

            If eFrom <> eTokenSource.MULTILEG_ORDER_ENTRY Then
                ' This window counts while its reference is set, visible or not.
                If gfrmMultilegOrderEntry_Broadcast IsNot Nothing Then
                    If gfrmMultilegOrderEntry_Broadcast.mobjTokenList IsNot Nothing AndAlso gfrmMultilegOrderEntry_Broadcast.mobjTokenList.Count > 0 Then
                        If gfrmMultilegOrderEntry_Broadcast.mobjTokenList.Contains(strToken1) Then strToken1 = ""
                        If gfrmMultilegOrderEntry_Broadcast.mobjTokenList.Contains(strToken2) Then strToken2 = ""
                        strTokens = strToken1 & "" & strToken2
                    End If
                End If
            End If

            ' Both limit/circuit dictionaries are consulted. strTokens is rebuilt here whenever
            ' this source is not the asker, even if neither dictionary exists.
            If eFrom <> eTokenSource.LIMIT_CIRCUIT_PRICE Then
                If gDictToken_SeriesInstCode IsNot Nothing Then
                    If gDictToken_SeriesInstCode.ContainsKey(strToken1) Then strToken1 = ""
                    If gDictToken_SeriesInstCode.ContainsKey(strToken2) Then strToken2 = ""
                End If
                If gDictLimit_CircuitPrice IsNot Nothing Then
                    If gDictLimit_CircuitPrice.ContainsKey(strToken1) Then strToken1 = ""
                    If gDictLimit_CircuitPrice.ContainsKey(strToken2) Then strToken2 = ""
                End If
                strTokens = strToken1 & "" & strToken2
            End If

            ' Only a non-blank strTokens yields a message: prefix, login user id, login key value,
            ' then the surviving keys.
            If Not String.IsNullOrWhiteSpace(strTokens) Then
                If blnIsAdd Then
                    strPrefix = ""
                Else
                    strPrefix = ""
                End If
                Return strPrefix & CStr(gobjLoginDetails.UserId) & "" & gobjConnParameters.LoginKeyValue & "" & strTokens
            End If
            ' Reached when no leg survives the checks; the event is logged.
            Infrastructure.Logger.WriteLog("")
            Return ""
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message.ToString())
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds one message covering every token in use by the market-by-price window, both
    ''' net-position lists, MTM, quote strategies and alerts. Each distinct token is added once,
    ''' followed by a separator literal. The list is led by the prefix chosen by blnIsAdd, the login
    ''' user id and the login key value.
    ''' </summary>
    Private Function GetAllTokensMessage(ByVal blnIsAdd As Boolean) As String
        Try
            Dim strPrefix As String = ""
            Dim arrTokens As New ArrayList

            If gfrmMarketByPrice_Broadcast IsNot Nothing AndAlso gfrmMarketByPrice_Broadcast.Visible Then
                If gfrmMarketByPrice_Broadcast.TokenString IsNot Nothing Then
                    ' Market-by-price entries pass through GetTokenKey, the same form
                    ' GetTokenMessage compares against.
                    Dim arrTokenString() As String = gfrmMarketByPrice_Broadcast.TokenString.Split(New Char() {"~"c})
                    Dim strToken As String
                    For intCtr As Integer = 0 To arrTokenString.Length - 1
                        strToken = GetTokenKey(arrTokenString(intCtr))
                        ' arrTokens holds tokens and separators interleaved; the Contains test
                        ' keeps a token from being added twice.
                        If Not arrTokens.Contains(strToken) Then
                            arrTokens.Add(strToken)
                            arrTokens.Add("")
                        End If
                    Next
                End If
            End If

            If gblnIsNetPositionOpen Then
                Try
                    If gobjNetPositionFormList IsNot Nothing AndAlso gobjNetPositionFormList.ContainsKey("") Then
                        Dim frmNetPosition As frmListNetPosition = CType(gobjNetPositionFormList(""), frmListNetPosition)
                        If frmNetPosition IsNot Nothing AndAlso frmNetPosition.Visible Then
                            If frmNetPosition.TokenColl IsNot Nothing Then
                                For intCtr As Integer = 0 To frmNetPosition.TokenColl.Count - 1
                                    ' Net-position and MTM tokens are trimmed and upper-cased
                                    ' before the duplicate test, so " abc " and "ABC" count as
                                    ' one.
                                    If Not arrTokens.Contains(CStr(frmNetPosition.TokenColl(intCtr)).Trim().ToUpper()) Then
                                        arrTokens.Add(CStr(frmNetPosition.TokenColl(intCtr)).Trim().ToUpper())
                                        arrTokens.Add("")
                                    End If
                                Next
                            End If
                        End If
                    End If
                    ' The trade-wise list shares a Try with the plain list, so an exception from
                    ' the first skips the second.
                    If gobjNetPositionFormList IsNot Nothing AndAlso gobjNetPositionFormList.ContainsKey("") Then
                        Dim frmNetPositionTradeWise As frmListNetPosition_TradeWise = CType(gobjNetPositionFormList(""), frmListNetPosition_TradeWise)
                        If frmNetPositionTradeWise IsNot Nothing AndAlso frmNetPositionTradeWise.Visible Then
                            If frmNetPositionTradeWise.TokenColl IsNot Nothing Then
                                For intCtr As Integer = 0 To frmNetPositionTradeWise.TokenColl.Count - 1
                                    If Not arrTokens.Contains(CStr(frmNetPositionTradeWise.TokenColl(intCtr)).Trim().ToUpper()) Then
                                        arrTokens.Add(CStr(frmNetPositionTradeWise.TokenColl(intCtr)).Trim().ToUpper())
                                        arrTokens.Add("")
                                    End If
                                Next
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            If gblnIsMTMOpen Then
                Try
                    If gfrmMTM_Broadcast_Browser IsNot Nothing AndAlso gfrmMTM_Broadcast_Browser.TokenColl IsNot Nothing Then
                        For intCtr As Integer = 0 To gfrmMTM_Broadcast_Browser.TokenColl.Count - 1
                            If Not arrTokens.Contains(CStr(gfrmMTM_Broadcast_Browser.TokenColl(intCtr)).Trim().ToUpper()) Then
                                arrTokens.Add(CStr(gfrmMTM_Broadcast_Browser.TokenColl(intCtr)).Trim().ToUpper())
                                arrTokens.Add("")
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try
            End If

            If gblnIsQuoteStrategiesLoaded Then
                Try
                    If gfrmQuoteStrategies IsNot Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then
                        For intCtr As Integer = 0 To frmQuoteStrategies.TokenColl.Count - 1
                            ' Quote strategy tokens are added as stored, without trimming or case
                            ' folding.
                            If Not arrTokens.Contains(frmQuoteStrategies.TokenColl(intCtr)) Then
                                arrTokens.Add(frmQuoteStrategies.TokenColl(intCtr))
                                arrTokens.Add("")
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Alerts are not gated by an open flag; the collection is read whenever the controller
            ' exists.
            If gobjUserAlertsDic IsNot Nothing AndAlso gobjUserAlertsDic.TokenColl() IsNot Nothing Then
                For intCtr As Integer = 0 To gobjUserAlertsDic.TokenColl().Count - 1
                    If Not arrTokens.Contains(CStr(gobjUserAlertsDic.TokenColl()(intCtr))) Then
                        arrTokens.Add(CStr(gobjUserAlertsDic.TokenColl()(intCtr)).Trim().ToUpper())
                        arrTokens.Add("")
                    End If
                Next
            End If

            If arrTokens.Count > 0 Then
                If blnIsAdd Then
                    strPrefix = ""
                Else
                    strPrefix = ""
                End If
                Dim sbMessage As New StringBuilder
                sbMessage.Append(strPrefix)
                sbMessage.Append(gobjLoginDetails.UserId)
                sbMessage.Append("")
                sbMessage.Append(gobjConnParameters.LoginKeyValue)
                sbMessage.Append("")
                ' Tokens and separators are appended in insertion order, so the order of the
                ' sources is kept in the message.
                For intCtr As Integer = 0 To arrTokens.Count - 1
                    sbMessage.Append(arrTokens(intCtr))
                Next
                Return sbMessage.ToString()
            End If
            Return ""
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("" & ex.Message.ToString())
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends the combined token message first. Then, when the combined market-by-price window is
    ''' visible, it sends that window's own message as a second send, built with True whatever
    ''' blnIsAdd is.
    ''' </summary>
    Public Sub SendTokenMessage(ByVal blnIsAdd As Boolean)
        Dim strMessage As String = GetAllTokensMessage(blnIsAdd)
        SendTokenMessage(strMessage)
        If gfrmCombinedMBP IsNot Nothing Then
            If gfrmCombinedMBP.Visible Then
                strMessage = gfrmCombinedMBP.GetMessageString(True, gfrmCombinedMBP.TokenString)
                SendTokenMessage(strMessage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans gobjNetPositionFormList, not the MDI children, for visible frmMarketByPrice forms and
    ''' asks each for its message. Returns a zero-length array when the table is missing or empty.
    ''' </summary>
    Public Function GetMarketByPriceMessages() As String()
        Dim arrMessages As New ArrayList
        If gobjNetPositionFormList IsNot Nothing AndAlso gobjNetPositionFormList.Count > 0 Then
            Dim objForm As cmpForm
            For Each objForm In gobjNetPositionFormList.Values
                If objForm.GetType() Is GetType(frmMarketByPrice) AndAlso objForm.Visible Then
                    Dim frmMBP As frmMarketByPrice = CType(objForm, frmMarketByPrice)
                    arrMessages.Add(frmMBP.GetMessageString(True, ""))
                End If
            Next
        End If
        Return CType(arrMessages.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' The exact type test means trade-wise lists add nothing here; only visible frmListNetPosition
    ''' forms do.
    ''' </summary>
    Public Function GetNetPositionMessages() As String()
        Dim arrMessages As New ArrayList
        If gobjNetPositionFormList IsNot Nothing AndAlso gobjNetPositionFormList.Count > 0 Then
            Dim objForm As cmpForm
            For Each objForm In gobjNetPositionFormList.Values
                If objForm.GetType() Is GetType(frmListNetPosition) AndAlso objForm.Visible Then
                    Dim frmNetPosition As frmListNetPosition = CType(objForm, frmListNetPosition)
                    arrMessages.Add(frmNetPosition.GetMessageString())
                End If
            Next
        End If
        Return CType(arrMessages.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Returns the fallback literal when the MTM window is absent or hidden; registration still
    ''' sends it as an entry.
    ''' </summary>
    Public Function GetMTMOpenMessage() As String
        If gfrmMTM_Broadcast_Browser IsNot Nothing AndAlso gfrmMTM_Broadcast_Browser.Visible Then
            Return gfrmMTM_Broadcast_Browser.GetOpenMessage()
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Collects the message of each visible frmIndices child. There is no Try, so an MDI child that
    ''' is not a cmpForm throws to the caller.
    ''' </summary>
    Public Function GetIndicesMessageList() As String()
        Dim arrMessages As New ArrayList
        Dim objForm As cmpForm
        For Each objForm In gfrmMDI.MdiChildren
            If objForm.GetType() Is GetType(frmIndices) AndAlso objForm.Visible Then
                Dim frmIndex As frmIndices = CType(objForm, frmIndices)
                arrMessages.Add(frmIndex.GetMessageString(True))
            End If
        Next
        Return CType(arrMessages.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Gives the same result as GetIndicesMessageList; registration calls this one.
    ''' </summary>
    Public Function GetIndicesMessages() As String()
        Dim arrMessages As New ArrayList
        Dim objForm As cmpForm
        For Each objForm In gfrmMDI.MdiChildren
            If objForm.GetType() Is GetType(frmIndices) AndAlso objForm.Visible Then
                Dim frmIndex As frmIndices = CType(objForm, frmIndices)
                arrMessages.Add(frmIndex.GetMessageString(True))
            End If
        Next
        Return CType(arrMessages.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Adds one entry per visible auction watch child, with each entry produced by calling
    ''' GetMessageString through the type name.
    ''' </summary>
    Public Function GetAuctionMarketWatchMessages() As String()
        Dim arrMessages As New ArrayList
        For Each objForm As cmpForm In gfrmMDI.MdiChildren
            If objForm.GetType() Is GetType(frmNSEAuctionMarketWatch) AndAlso objForm.Visible Then
                arrMessages.Add(frmNSEAuctionMarketWatch.GetMessageString(True))
            End If
        Next
        Return CType(arrMessages.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Returns the shared GetInstance object after initializing it with the connection parameters
    ''' and the secure-servlet list, or Nothing when the script has none. Initialization runs on
    ''' every call. Any exception yields Nothing, so callers must test the result.
    ''' </summary>
    Public Function GetDataForStocksInstance() As DataForStocks.GetDataForStocks
        Try
            Dim objDataForStocks As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            If gobjScript Is Nothing OrElse gobjScript.SecureServlets Is Nothing Then
                objDataForStocks.InitializeGetDataForStock(gobjConnParameters, Nothing)
            Else
                objDataForStocks.InitializeGetDataForStock(gobjConnParameters, gobjScript.SecureServlets)
            End If
            Return objDataForStocks
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Both request builders call this with the broadcast servlet name; its result joins
    ''' gblnUseHttps in choosing the protocol branch.
    ''' </summary>
    Private Function IsSecureServlet(ByVal strServlet As String) As Boolean
        Dim blnIsSecure As Boolean
        Try
            blnIsSecure = False
        Catch ex As Exception
            blnIsSecure = False
        End Try
        Return blnIsSecure
    End Function

End Module
End Namespace
