' Builds the subscription strings that the client sends over its socket, such as "OPEN", "OPENMBP"
' and "CLOSEMBP", by walking visible MDI children and the popup windows held in gfrmPopupWinColl
' and reading their token collections. GetMBPMessageString starts from one window's one or two
' legs and removes any leg that another live subscriber already holds, so that opening or closing
' one window does not duplicate or cancel another window's feed. GetAllMBP_MessageString instead
' merges the tokens of every subscriber into one message, which SendMBPMessageForALL sends
' together with the combined window's own message. The other Get...Message functions return each
' visible window's own open message for reconnects. The validate and get-contract wrappers turn
' contract-selector fields into calls on gobjUtilityScript. Several builders catch exceptions and
' return Nothing or an empty string instead of raising.
Imports System.Collections.Generic
Imports System.Management
Imports Constants
Imports Constants.StockConstants
Imports Utilities
Imports System.Text
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports GUI
Imports ContractSelector
Imports SearchControl
Imports System.Collections
Imports Infrastructure

Module modMDI


    ''' <summary>
    ''' Supplies the UserId and LoginKeyValue that go into every message built here; it has no
    ''' initializer, so it must be assigned before any builder runs.
    ''' </summary>
    Public gobjUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Obtained once from GETInstance; its UserId heads the OPENMBP/CLOSEMBP messages, while
    ''' GetOpenMWMessage takes the user id from gobjUtilityConnParameters instead.
    ''' </summary>
    Public gobjUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance

    ''' <summary>
    ''' Read in two ways: IndicesColl gives index ids for CheckifIndexMessageAlreadySent, and
    ''' TokenColl gives tokens that the message builders treat as already subscribed.
    ''' </summary>
    Public gobjUserAlertController As UserAlertsController
    Public gobjfrmmultilegorderEntry As frmMultilegOrderEntryPanel
    Public gfrmOnlineMTMPL As frmMTMPL
    ''' <summary>
    ''' When True, the tokens of frmQuoteStrategies count as subscribed: GetMBPMessageString drops
    ''' them and GetAllMBP_MessageString includes them.
    ''' </summary>
    Public gblnAutoQuoteEntry As Boolean
    ''' <summary>
    ''' Its keys are compared with legs in the "expiry^exchangeId^token" form; a leg found here is
    ''' dropped unless the caller is SensexFileLog.
    ''' </summary>
    Public gdctcollNSEIndices As Dictionary(Of String, String)
    ''' <summary>
    ''' Checked the same way as gdctcollNSEIndices, before it, by key only; the values are not read
    ''' in this module.
    ''' </summary>
    Public gdctcollZALVITROIndices As Dictionary(Of String, String)

    ''' <summary>
    ''' Also serves as the lock object in getformattedDate, so other code that runs commands on this
    ''' connection should lock on it as well to keep the commands from overlapping.
    ''' </summary>
    Public gobjTransactionConn As SqlConnection

    'Declare global variables for every screen

    Public gfrmMarketByPrice As frmMarketByPrice
    ''' <summary>
    ''' Not part of the merged token list; SendMBPMessageForALL sends this window's own message
    ''' separately.
    ''' </summary>
    Public gfrmCombinedMarketByPrice As frmCombinedMBP
    Public gobjfrmQuoteStrategies As frmQuoteStrategies


    ''' ----------------------------------------------------------------
    ''' <summary>
    '''     Gets the open message of every visible market watch
    ''' </summary>
    ''' ----------------------------------------------------------------
    Public Function GetOpenMWMessage() As String()
        ' Any exception, including an MDI child that cannot be cast to GUI.cmpForm, ends in
        ' Nothing rather than a partial array.
        Try
            ' Collects one message per visible market watch: "OPEN", user id, login key, market
            ' watch id and the window's securities, each separated by COLUMNSEPARATOR.
            Dim objList As New ArrayList()

            Dim objFrmMWNew As frmMultiLegMW_1
            Dim sb As StringBuilder

            For Each cForm As GUI.cmpForm In gfrmMDIMain.MdiChildren()
                ' GetType Is compares exact runtime types, so subclasses of frmMultiLegMW_1 and
                ' hidden windows are skipped.
                If cForm.GetType Is GetType(frmMultiLegMW_1) AndAlso cForm.Visible = True Then

                    objFrmMWNew = DirectCast(cForm, frmMultiLegMW_1)
                    sb = New StringBuilder
                    sb.Append("OPEN").Append(COLUMNSEPARATOR)
                    sb.Append(gobjUtilityConnParameters.UserId).Append(COLUMNSEPARATOR)
                    sb.Append(gobjUtilityConnParameters.LoginKeyValue).Append(COLUMNSEPARATOR)
                    sb.Append(objFrmMWNew.MarketWatchId).Append(COLUMNSEPARATOR)
                    sb.Append(objFrmMWNew.GetAllSecurities)
                    objList.Add(sb.ToString)

                End If
            Next

            ' Returns an empty String array, not Nothing, when no market watch is visible.
            Return objList.ToArray(GetType(String))

        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Check if message Alert already sent for Index</summary>
    ''' <param name="pobjCalledFrom"></param>
    ''' <param name="pintIndexID"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function CheckifIndexMessageAlreadySent(ByVal pobjCalledFrom As MBPMessageCalledFrom, ByVal pintIndexID As Integer) As Boolean

        ' Each of the two sources is skipped when it is the caller, so a caller never finds its
        ' own subscription. Example: called from IndexControl with id 5, the panel loop is skipped
        ' and a user alert list of [3, 5] returns True.
        If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.IndexControl Then

            Dim objIndexInfoControl As IndexInfoControl
            Dim objIndices As UtilitiesHelper.Indices

            ' Every control in pnlIndicesContainer is cast to IndexInfoControl, so the panel must
            ' hold only that control type.
            For intCounter As Integer = 0 To gfrmMDIMain.pnlIndicesContainer.Controls.Count - 1

                objIndexInfoControl = CType(gfrmMDIMain.pnlIndicesContainer.Controls.Item(intCounter), IndexInfoControl)

                If Not objIndexInfoControl.IndiceNameTag Is Nothing AndAlso objIndexInfoControl.IndiceNameTag.Trim.Length > 0 Then

                    ' The tag is trimmed and upper-cased to form the key into gobjIndicesByName;
                    ' an unknown name gives Nothing and is skipped by the check below.
                    objIndices = CType(gobjUtilityScript.gobjIndicesByName(objIndexInfoControl.IndiceNameTag.Trim().ToUpper()), UtilitiesHelper.Indices)

                    ' The first panel index whose Id matches ends the search with True.
                    If Not objIndices Is Nothing AndAlso objIndices.Id = pintIndexID Then

                        Return True

                    End If

                End If
            Next

        End If

        If pobjCalledFrom <> modMDI.MBPMessageCalledFrom.UserAlert Then

            ' This list holds the index ids of user alerts; a Nothing or empty list means no alert
            ' uses any index.
            Dim objList As ArrayList = gobjUserAlertController.IndicesColl()

            If (Not objList Is Nothing AndAlso objList.Count > 0) Then
                For intCnt As Integer = 0 To objList.Count - 1

                    ' Each ArrayList item is compared with the id by value; the comparison is
                    ' late-bound because the items are Objects.
                    If pintIndexID = objList.Item(intCnt) Then

                        Return True

                    End If
                Next
            End If

        End If

        ' Reached only when neither the index panel nor the user alerts hold the id.
        Return False

    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Check if token present in MBP</summary>
    ''' <param name="pintExchangeID"></param>
    ''' <param name="pintMarketID"></param>
    ''' <param name="pintToken"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function CheckIfScripPresentInMBP(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pintToken As Integer) As Boolean

        'Check if window is visible and then search it
        If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible = True Then

            ' A hidden or absent window reports False even if it still holds the scrip.
            Return gfrmMarketByPrice.Is_ScripPresent(pintExchangeID, pintMarketID, pintToken)

        Else
            Return False
        End If


    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Builds the MBP subscription message for the tokens not yet subscribed elsewhere</summary>
    ''' <param name="pobjCalledFrom"></param>
    ''' <param name="pblnOpen"></param>
    ''' <param name="pstrTokenString"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function GetMBPMessageString(ByVal pobjCalledFrom As MBPMessageCalledFrom, Optional ByVal pblnOpen As Boolean = True, Optional ByVal pstrTokenString As String = "") As String

        ' Outer handler: any uncaught failure is logged and gives "", which callers receive the
        ' same as "nothing left to subscribe".
        Try

            Dim strToken1 As String = ""
            Dim strToken2 As String = ""
            Dim strToken As String = ""
            Dim strArray As String()
            Dim strMessage As String = ""

            Dim strScripExpiry As String
            Dim intExchID As String

            Dim strSubExp As String
            Dim strSubToken As String()
            Dim strSubScripToken As String

            ' pstrTokenString holds one or two legs separated by "~"; each leg has "|" fields
            ' where 0 is the scrip token, 2 the expiry and 4 the exchange name. Example:
            ' "1234|a|E1|b|EX" becomes "E1^7^1234" if GetExchangeId("EX") returns 7. An empty
            ' input leaves every leg blank, so the method logs and returns "".
            If pstrTokenString.Trim().Length > 0 Then
                strSubExp = pstrTokenString.Split("~"c)(0)

                strSubToken = strSubExp.Split("|"c)
                strSubScripToken = strSubToken(0)
                strScripExpiry = strSubToken(2)
                intExchID = gobjUtilityEMS.GetExchangeId(strSubToken(4))
                strToken1 = strScripExpiry & "^" & intExchID & "^" & strSubScripToken
                strToken = strToken1

                strArray = pstrTokenString.Split("~"c)

                ' The second leg is read only when the split gives exactly two pieces; with three
                ' or more pieces only the first leg is used.
                If strArray.Length = 2 Then

                    strSubExp = pstrTokenString.Split("~"c)(1)

                    strSubToken = strSubExp.Split("|"c)
                    strSubScripToken = strSubToken(0)
                    strScripExpiry = strSubToken(2)
                    intExchID = gobjUtilityEMS.GetExchangeId(strSubToken(4))
                    strToken2 = strScripExpiry & "^" & intExchID & "^" & strSubScripToken

                    ' strToken now reads "leg1~leg2"; the blocks below rebuild it whenever they
                    ' blank a leg.
                    strToken = strToken & "~" & strToken2

                End If

            End If

            ' Each following block runs only when the caller is not that subscriber, so a window
            ' never filters out its own tokens, and each block clears the legs that the subscriber
            ' already holds.
            If pobjCalledFrom <> MBPMessageCalledFrom.MBP Then
                'check if MBP already subscribed
                If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible = True Then

                    ' TokenString uses the frmMarketByPrice window's own key format, so each entry
                    ' is converted with GetTEMKeyFormatKeyFrom_MBP_Key before it is compared.
                    strArray = gfrmMarketByPrice.TokenString.Split("~"c)

                    ' Only the first leg is compared with the window's first two entries, and a
                    ' match clears both legs and the joined string.
                    If strToken1 = GetTEMKeyFormatKeyFrom_MBP_Key(strArray(0)) Then
                        strToken1 = ""
                        strToken2 = ""
                        strToken = ""
                    End If

                    If (strArray.Length > 1) Then

                        If strToken1 = GetTEMKeyFormatKeyFrom_MBP_Key(strArray(1)) Then
                            strToken1 = ""
                            strToken2 = ""
                            strToken = ""
                        End If

                    End If

                End If
            End If

            'To check if a scrip is already subscribed in netposition
            If pobjCalledFrom <> MBPMessageCalledFrom.NetPosition Then

                ' Net position tokens count only while gblnRefreshMTM is True and the window is
                ' registered in gfrmPopupWinColl under this key and visible.
                If gblnRefreshMTM = True Then
                    Try
                        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                            Dim objFrm As frmListNetPosition
                            objFrm = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)

                            If Not objFrm Is Nothing AndAlso objFrm.Visible = True Then
                                If Not objFrm.TokenColl Is Nothing Then
                                    If objFrm.TokenColl.Contains(strToken1) Then
                                        strToken1 = ""
                                    End If
                                    If objFrm.TokenColl.Contains(strToken2) Then
                                        strToken2 = ""
                                    End If

                                End If
                                ' Rebuilding keeps an empty slot for a dropped leg, for example
                                ' "~E2^7^99" when leg one is held elsewhere, or "E1^7^1234~" for a
                                ' one-leg request.
                                strToken = strToken1 & "~" & strToken2
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            'To check if a scrip is already subscribed in netposition trade wise
            If pobjCalledFrom <> MBPMessageCalledFrom.NetPosition_TradeWise Then

                If gblnRefreshMTM = True Then
                    ' Failures in this lookup are swallowed here, so the remaining checks still
                    ' run with the legs as they stand.
                    Try
                        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition_TradeWise") Then
                            Dim objTradeWise As frmListNetPosition_TradeWise
                            objTradeWise = CType(gfrmPopupWinColl.Item("frmListNetPosition_TradeWise"), frmListNetPosition_TradeWise)

                            If Not objTradeWise Is Nothing AndAlso objTradeWise.Visible = True Then
                                If Not objTradeWise.TokenColl Is Nothing Then
                                    If objTradeWise.TokenColl.Contains(strToken1) Then
                                        strToken1 = ""
                                    End If
                                    If objTradeWise.TokenColl.Contains(strToken2) Then
                                        strToken2 = ""
                                    End If

                                End If
                                ' Same rebuild as for frmListNetPosition, here applied after the
                                ' trade-wise window's tokens are removed.
                                strToken = strToken1 & "~" & strToken2
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            If pobjCalledFrom <> MBPMessageCalledFrom.OnlineMTMPL Then

                If gblnOnlineMTMPL Then


                    Try
                        ' Unlike the net position blocks, no visibility check is made; a
                        ' non-Nothing window with a token collection is enough.
                        If (Not gfrmOnlineMTMPL Is Nothing AndAlso gfrmOnlineMTMPL.TokenColl IsNot Nothing) Then

                            If gfrmOnlineMTMPL.TokenColl.Contains(strToken1) Then
                                strToken1 = ""
                            End If

                            If gfrmOnlineMTMPL.TokenColl.Contains(strToken2) Then
                                strToken2 = ""
                            End If

                            strToken = strToken1 & "~" & strToken2


                        End If

                    Catch ex As Exception

                    End Try

                End If

            End If


            If pobjCalledFrom <> MBPMessageCalledFrom.QuoteEntry Then

                If gblnAutoQuoteEntry Then
                    'To check if a scrip is already subscribed in Trade Capture
                    Try

                        ' The instance is checked for Nothing, but the tokens are read from
                        ' frmQuoteStrategies at type level, not from gobjfrmQuoteStrategies.
                        If Not gobjfrmQuoteStrategies Is Nothing AndAlso frmQuoteStrategies.TokenColl IsNot Nothing Then

                            If Not frmQuoteStrategies.TokenColl Is Nothing Then
                                If frmQuoteStrategies.TokenColl.Contains(strToken1) Then
                                    strToken1 = ""
                                End If
                                If frmQuoteStrategies.TokenColl.Contains(strToken2) Then
                                    strToken2 = ""
                                End If

                            End If
                            strToken = strToken1 & "~" & strToken2

                        End If

                    Catch ex As Exception
                    End Try
                End If
            End If


            If pobjCalledFrom <> MBPMessageCalledFrom.UserAlert Then

                ' An empty TokenColl skips the block, so strToken is not rebuilt here.
                If Not gobjUserAlertController Is Nothing AndAlso gobjUserAlertController.TokenColl().Count > 0 Then
                    If gobjUserAlertController.TokenColl().Contains(strToken1) Then
                        strToken1 = ""
                    End If
                    If gobjUserAlertController.TokenColl().Contains(strToken2) Then
                        strToken2 = ""
                    End If

                    strToken = strToken1 & "~" & strToken2
                End If

            End If

            If pobjCalledFrom <> MBPMessageCalledFrom.OrderSlicing Then

                ' Read at type level with no visibility check and no inner Try, so an exception
                ' here goes to the outer handler and the method returns "".
                If Not frmOrderSlicing.TokenColl() Is Nothing AndAlso frmOrderSlicing.TokenColl().Count > 0 Then
                    If frmOrderSlicing.TokenColl().Contains(strToken1) Then
                        strToken1 = ""
                    End If
                    If frmOrderSlicing.TokenColl().Contains(strToken2) Then
                        strToken2 = ""
                    End If

                    strToken = strToken1 & "~" & strToken2
                End If

            End If

            If pobjCalledFrom <> MBPMessageCalledFrom.MultiLegOrderEntry Then

                If Not gobjfrmmultilegorderEntry Is Nothing Then
                    ' The multi-leg entry form holds its subscribed legs in mobjTokenList; nothing
                    ' is removed while that list is Nothing or empty.
                    If Not gobjfrmmultilegorderEntry.mobjTokenList Is Nothing AndAlso gobjfrmmultilegorderEntry.mobjTokenList.Count > 0 Then
                        If gobjfrmmultilegorderEntry.mobjTokenList.Contains(strToken1) Then
                            strToken1 = ""
                        End If
                        If gobjfrmmultilegorderEntry.mobjTokenList.Contains(strToken2) Then
                            strToken2 = ""
                        End If

                        strToken = strToken1 & "~" & strToken2
                    End If
                End If
            End If

            ' Unlike the other blocks, this one rebuilds strToken even when both dictionaries are
            ' Nothing, so for every caller except SensexFileLog the result is always taken from
            ' the current legs.
            If pobjCalledFrom <> MBPMessageCalledFrom.SensexFileLog Then

                If Not gdctcollZALVITROIndices Is Nothing Then

                    If gdctcollZALVITROIndices.ContainsKey(strToken1) Then
                        strToken1 = ""
                    End If
                    If gdctcollZALVITROIndices.ContainsKey(strToken2) Then
                        strToken2 = ""
                    End If

                End If
                If Not gdctcollNSEIndices Is Nothing Then
                    If gdctcollNSEIndices.ContainsKey(strToken1) Then
                        strToken1 = ""
                    End If
                    If gdctcollNSEIndices.ContainsKey(strToken2) Then
                        strToken2 = ""
                    End If
                End If

                strToken = strToken1 & "~" & strToken2

            End If

            ' Trim("~"c) strips the separators, so "~" or "~~" count as blank, while "~E2^7^99" is
            ' kept and sent with its leading separator.
            If Not String.IsNullOrWhiteSpace(strToken.Trim("~"c)) Then


                If pblnOpen = True Then
                    strMessage = "OPENMBP|"
                Else
                    strMessage = "CLOSEMBP|"
                End If
                ' Result: "OPENMBP|" or "CLOSEMBP|", then user id, login key and the one or two
                ' remaining legs, for example "OPENMBP|u|k|E1^7^1234~E2^7^99".
                Return strMessage & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & strToken
            Else
                Logger.WriteLog("Some how MBPTokenString  is blank in GetMessageString Function")
                Return ""

            End If

        Catch ex As Exception
            Logger.WriteLog("Error While creating Message string in MBP " & ex.Message.ToString)
        End Try


        Return ""
    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>AutoRefreshAfterDisconnect, AutoRefresh after reconnect to avoid fetch already closed window
    ''' this function will return Issubscription message for all already subscribed windows.</summary>
    ''' <param name="pblnOpen"></param>
    ''' ------------------------------------------------------------------------- 
    Private Function GetAllMBP_MessageString(ByVal pblnOpen As Boolean) As String
        ' Unlike GetMBPMessageString, no subscriber is excluded; the tokens of all live
        ' subscribers are merged into one message.
        Try


            Dim strToken1 As String = ""
            Dim strToken2 As String = ""
            Dim strToken As String = ""
            Dim strMessage As String = ""
            ' Alternates token and "~" entries, so the joined message ends with a trailing
            ' separator, for example "A~B~".
            Dim objTokenList As New ArrayList()
            Dim objTokenFromForm As Utilities.IScript = Nothing

            '
            '*** Check if MBP already subscribed
            '
            If Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible = True Then
                ' Retreive all the tokens from the Scripts List in the Grid and concatenate

                If Not gfrmMarketByPrice.TokenString Is Nothing Then

                    Dim strScriptsTokens As String()
                    Dim strToken4 As String

                    strScriptsTokens = gfrmMarketByPrice.TokenString.Split("~"c)

                    For i As Integer = 0 To strScriptsTokens.Length - 1

                        ' Keys from the frmMarketByPrice window are converted but not trimmed or
                        ' upper-cased, unlike the keys from the other sources.
                        strToken4 = GetTEMKeyFormatKeyFrom_MBP_Key(strScriptsTokens(i))
                        ' The Contains check keeps each token once in the list, so a scrip shared
                        ' by several windows appears once.
                        If Not objTokenList.Contains(strToken4) Then
                            objTokenList.Add(strToken4)
                            objTokenList.Add("~")
                        End If
                    Next
                End If
            End If

            '
            '*** Check if a scrip is already subscribed in netposition
            '
            If gblnRefreshMTM = True Then
                ' Both net position windows share this Try, so an exception from the first window
                ' also skips the trade-wise window.
                Try
                    If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                        Dim objFrm As frmListNetPosition
                        objFrm = CType(gfrmPopupWinColl.Item("frmListNetPosition"), frmListNetPosition)

                        If Not objFrm Is Nothing AndAlso objFrm.Visible = True Then

                            'Adding all the security ID's
                            If Not objFrm.TokenColl Is Nothing Then
                                For i As Integer = 0 To objFrm.TokenColl.Count - 1

                                    ' Tokens are trimmed and upper-cased before the duplicate
                                    ' check, so entries that differ only in case or spacing merge.
                                    If Not objTokenList.Contains(CType(objFrm.TokenColl(i), String).Trim().ToUpper()) Then
                                        objTokenList.Add(CType(objFrm.TokenColl(i), String).Trim().ToUpper())
                                        objTokenList.Add("~")
                                    End If

                                Next

                            End If


                        End If

                    End If

                    If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition_TradeWise") Then
                        Dim objFrm As frmListNetPosition_TradeWise
                        objFrm = CType(gfrmPopupWinColl.Item("frmListNetPosition_TradeWise"), frmListNetPosition_TradeWise)

                        If Not objFrm Is Nothing AndAlso objFrm.Visible = True Then

                            'Adding all the security ID's
                            If Not objFrm.TokenColl Is Nothing Then
                                For i As Integer = 0 To objFrm.TokenColl.Count - 1

                                    If Not objTokenList.Contains(CType(objFrm.TokenColl(i), String).Trim().ToUpper()) Then
                                        objTokenList.Add(CType(objFrm.TokenColl(i), String).Trim().ToUpper())
                                        objTokenList.Add("~")
                                    End If

                                Next

                            End If


                        End If

                    End If

                Catch ex As Exception
                End Try
            End If

            '
            '*** Check if a scrip is already subscribed in OnlineMTM and P&L
            '
            If gblnOnlineMTMPL = True Then
                Try

                    ' No visibility check is made here, and the window counts only while
                    ' gblnOnlineMTMPL is True.
                    If Not gfrmOnlineMTMPL Is Nothing AndAlso gfrmOnlineMTMPL.TokenColl IsNot Nothing Then


                        'Adding all the security ID's
                        For i As Integer = 0 To gfrmOnlineMTMPL.TokenColl.Count - 1

                            If Not objTokenList.Contains(CType(gfrmOnlineMTMPL.TokenColl(i), String).Trim().ToUpper()) Then
                                objTokenList.Add(CType(gfrmOnlineMTMPL.TokenColl(i), String).Trim().ToUpper())
                                objTokenList.Add("~")
                            End If

                        Next


                    End If

                Catch ex As Exception

                End Try
            End If

            '
            '*** Check if a scrip is already subscribed in Trade Capture
            '
            If gblnAutoQuoteEntry = True Then
                Try

                    If Not gobjfrmQuoteStrategies Is Nothing AndAlso Not frmQuoteStrategies.TokenColl Is Nothing Then

                        'Adding all the security ID's
                        For i As Integer = 0 To frmQuoteStrategies.TokenColl.Count - 1
                            ' These tokens are added as they stand, without trimming or
                            ' upper-casing, so they merge with other sources only on an exact
                            ' match.
                            If Not objTokenList.Contains(frmQuoteStrategies.TokenColl(i)) Then
                                objTokenList.Add(frmQuoteStrategies.TokenColl(i))
                                objTokenList.Add("~")
                            End If

                        Next

                    End If

                Catch ex As Exception
                End Try
            End If

            '
            '*** Check if a scrip is already subscribed in UserAlerts
            '
            If Not gobjUserAlertController Is Nothing AndAlso Not gobjUserAlertController.TokenColl() Is Nothing Then

                'Adding all the security ID's
                For i As Integer = 0 To gobjUserAlertController.TokenColl().Count - 1

                    ' User alert tokens are not gated by any flag; they are included whenever the
                    ' controller and its collection exist.
                    If Not objTokenList.Contains(CType(gobjUserAlertController.TokenColl()(i), String).Trim().ToUpper()) Then
                        objTokenList.Add(CType(gobjUserAlertController.TokenColl()(i), String).Trim().ToUpper())
                        objTokenList.Add("~")
                    End If

                Next

            End If

            ' Any token makes the list non-empty; with no live subscriber the result is "" and no
            ' message header is built.
            If objTokenList.Count > 0 Then
                If pblnOpen = True Then
                    strMessage = "OPENMBP|"
                Else
                    strMessage = "CLOSEMBP|"
                End If

                Dim sb As New StringBuilder

                sb.Append(strMessage)
                sb.Append(gobjUtilityLoginDetails.UserId)
                sb.Append("|")
                sb.Append(gobjUtilityConnParameters.LoginKeyValue)
                sb.Append("|")
                For i As Integer = 0 To objTokenList.Count - 1

                    ' The list already holds the separators, so items are appended with nothing
                    ' between them.
                    sb.Append(objTokenList.Item(i))

                Next
                Return sb.ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            ' The message is logged and "" is returned, the same as when there are no tokens.
            Logger.WriteLog("Error in AutoRefreshAfterDisconnect " & ex.Message.ToString)
        End Try

        Return ""

    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>send Openmbp message for All MBP.</summary>
    ''' <param name="pblnOpen"></param>
    ''' ------------------------------------------------------------------------- 
    Public Sub SendMBPMessageForALL(ByVal pblnOpen As Boolean)
        ' The merged string is passed to SendMessagesOverSocket even when GetAllMBP_MessageString
        ' returned "".
        Dim strmessage As String
        strmessage = modMDI.GetAllMBP_MessageString(pblnOpen)
        SendMessagesOverSocket(strmessage)
        If Not gfrmCombinedMarketByPrice Is Nothing Then
            If gfrmCombinedMarketByPrice.Visible = True Then
                ' The combined window's message is always built with True, whatever pblnOpen is,
                ' and only while the window is visible.
                strmessage = gfrmCombinedMarketByPrice.GetMessageString(True, gfrmCombinedMarketByPrice.TokenString)
                SendMessagesOverSocket(strmessage)
            End If
        End If   'Conditional MBP

    End Sub

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Gets the GetOpenMBPMessage for OpenMBPMsg collection</summary>
    ''' <returns>String()</returns>
    ''' ------------------------------------------------------------------------- 
    Public Function GetOpenMBPMessage() As String()

        ' Searches gfrmPopupWinColl values, not the MDI children; each visible frmMarketByPrice
        ' adds GetMessageString(True, ""). There is no handler, so a value that is not a cmpForm
        ' raises to the caller.
        Dim objList As New ArrayList()

        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then

            Dim cmpForm As GUI.cmpForm
            For Each objCollection As Object In gfrmPopupWinColl.Values
                cmpForm = CType(objCollection, GUI.cmpForm)
                If cmpForm.GetType Is GetType(frmMarketByPrice) AndAlso cmpForm.Visible = True Then
                    Dim objFrmMBP As frmMarketByPrice = DirectCast(cmpForm, frmMarketByPrice)
                    objList.Add(objFrmMBP.GetMessageString(True, ""))
                End If
            Next

        End If

        Return objList.ToArray(GetType(String))


    End Function

    'This Function is used for Send messageString over socket for multiple Net Position windows
    Public Function GetOpenMBPMsgFromNetposition() As String()
        ' Same popup-collection scan, for visible frmListNetPosition windows only; the trade-wise
        ' window is not included.
        Dim objList As New ArrayList()
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.Count > 0 Then
            Dim cmpForm As GUI.cmpForm
            For Each objCollection As Object In gfrmPopupWinColl.Values
                cmpForm = CType(objCollection, GUI.cmpForm)
                If cmpForm.GetType Is GetType(frmListNetPosition) AndAlso cmpForm.Visible = True Then
                    Dim objFrmNetPosition As frmListNetPosition = DirectCast(cmpForm, frmListNetPosition)
                    objList.Add(objFrmNetPosition.GetMessageString())
                End If
            Next
        End If

        Return objList.ToArray(GetType(String))
    End Function

#Region "OnlineMTMPL"
    Public Function GetOpenMTMMsg() As String

        ' Returns "" when the window is absent or hidden, so callers must tolerate an empty
        ' message.
        If Not gfrmOnlineMTMPL Is Nothing AndAlso gfrmOnlineMTMPL.Visible = True Then

            Return gfrmOnlineMTMPL.GetOpenMessage()
        End If

        Return ""
    End Function
#End Region

#Region "Indices"

    ''' ------------------------------------------------------------------------- 
    ''' <summary>GetOpenIndicesMessage is called during reconnect to resend the Indices Subscription</summary>
    ''' <returns>String()</returns>
    ''' ------------------------------------------------------------------------- 
    Public Function GetOpenIndicesMessage() As String()

        ' Each MDI child is converted to GUI.cmpForm by the loop; each visible frmIndices adds its
        ' open message.
        Dim objList As New ArrayList()
        Dim cmpForm As GUI.cmpForm
        For Each cmpForm In gfrmMDIMain.MdiChildren()
            If cmpForm.GetType Is GetType(frmIndices) AndAlso cmpForm.Visible = True Then
                Dim objFrmIndices As frmIndices = DirectCast(cmpForm, frmIndices)
                objList.Add(objFrmIndices.GetMessageString(True))
            End If
        Next

        Return objList.ToArray(GetType(String))

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''    Returns opening string of all Indexes markets one by one 
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetOpenIndexFormMessage() As String()

        ' Follows the same steps as GetOpenIndicesMessage and returns the same result for the same
        ' windows.
        Dim objList As New ArrayList()
        Dim cmpForm As GUI.cmpForm
        For Each cmpForm In gfrmMDIMain.MdiChildren()
            If cmpForm.GetType Is GetType(frmIndices) AndAlso cmpForm.Visible = True Then
                Dim objFrmIndices As frmIndices = DirectCast(cmpForm, frmIndices)
                objList.Add(objFrmIndices.GetMessageString(True))
            End If
        Next

        Return objList.ToArray(GetType(String))

    End Function


#End Region
    ''' ------------------------------------------------------------------------- 
    ''' <summary>Gets the open market watch message to be sent to the server for getting updates for Auction</summary>
    ''' <returns>String()</returns>
    ''' ------------------------------------------------------------------------- 
    Public Function GetOpenAuctionMessage() As String()

        ' Each visible frmNSEAuctionMarketWatch child adds its open message; an empty array means
        ' there is none.
        Dim objList As New ArrayList()
        Dim cmpForm As GUI.cmpForm

        For Each cmpForm In gfrmMDIMain.MdiChildren()
            If cmpForm.GetType Is GetType(frmNSEAuctionMarketWatch) AndAlso cmpForm.Visible = True Then
                Dim objSecurityAutoCollapse As frmNSEAuctionMarketWatch = DirectCast(cmpForm, frmNSEAuctionMarketWatch)
                objList.Add(objSecurityAutoCollapse.GetMessageString(True))
            End If
        Next

        Return objList.ToArray(GetType(String))

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the DataForStocks object initialized with the connection parameters
    ''' and the secure servlets.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function GetNewDataForStocksObject() As DataForStocks.GetDataForStocks


        ' Each call re-initializes the object from GetInstance with the current
        ' gobjUtilityConnParameters; the servlets are passed as Nothing when gobjUtilityScript or
        ' its SecureServlets is missing. Any failure returns Nothing, so callers must check for
        ' it.
        Try
            Dim ObjDataForStocks As DataForStocks.GetDataForStocks
            ObjDataForStocks = DataForStocks.GetDataForStocks.GetInstance

            If gobjUtilityScript Is Nothing OrElse gobjUtilityScript.SecureServlets Is Nothing Then
                ObjDataForStocks.InitializeGetDataForStock(gobjUtilityConnParameters, Nothing)
            Else
                ObjDataForStocks.InitializeGetDataForStock(gobjUtilityConnParameters, gobjUtilityScript.SecureServlets)
            End If

            Return ObjDataForStocks
        Catch ex As Exception
        End Try

        Return Nothing

    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Checks if the servlet is servletInSecureList</summary>
    ''' <param name="pstrServlet"></param>
    ''' ------------------------------------------------------------------------- 
    Friend Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean
        Try

            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

#Region " SearchControl Defaults "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Initializes the search control, fills the expiry dates of the default exchange
    ''' </summary>
    ''' <param name="pobjSearchControl">Reference to the Search Control</param>
    ''' -----------------------------------------------------------------------------
    Public Sub FillSearchControlDefaults(ByVal pobjSearchControl As SearchControl.SearchControl)
        ' The default exchange name is converted to an id, and expiry dates are fetched only if
        ' gobjUtilityEMS accepts that id; errors are logged and the control keeps its previous
        ' dates.
        Try

            If gobjUtilityEMS.IsValidExchange(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange)) Then
                'Fill expiry dates
                pobjSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(gstrDefaultExchange), "")
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in FillSearchControlDefaults : " & ex.Message)
        End Try
    End Sub

#End Region

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Returns the current date formatted by the database server</summary>
    ''' -------------------------------------------------------------------------
    Public Function getformattedDate() As String
        ' The SyncLock is outside the Try, so a Nothing connection raises to the caller, and
        ' ExecuteScalar needs the connection to be open.
        Dim strReturnValue As String = ""
        Dim objCommand As SqlCommand = Nothing
        SyncLock gobjTransactionConn
            Try
                objCommand = gobjTransactionConn.CreateCommand()
                ' Style 109 cut to varchar(11) keeps only the month abbreviation, day and year of
                ' the server's current time.
                objCommand.CommandText = "select convert(varchar(11),getdate(),109)"
                ' Any failure is swallowed and gives "", and the Finally block disposes the
                ' command whether or not the query succeeded.
                strReturnValue = CStr(objCommand.ExecuteScalar())

            Catch ex As Exception
            Finally
                If Not objCommand Is Nothing Then
                    objCommand.Dispose()
                End If
            End Try
        End SyncLock
        Return strReturnValue
    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Checks if the Scriptis valid for the selected Exchange and Market.</summary>
    ''' <param name="pobjContractSelector"></param>
    ''' <param name="pintExchangeId"></param>
    ''' <param name="pintMarketId"></param>
    ''' -------------------------------------------------------------------------
    Public Function ValidateContractBasedOnExchangeNMarket1(ByVal pobjContractSelector As ContractSelector.ContractSelectorNew, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        ' Exchange, market and all contract fields come from the selector itself; pintExchangeId
        ' and pintMarketId are not read. The displayed strike and the expiry are converted to the
        ' forms ValidateScript takes, and the last two arguments are Nothing.
        Dim mstrScript As String = pobjContractSelector.Symbol
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), mstrActualStrike, pobjContractSelector.OptionType, mstrScript, Nothing, Nothing)
    End Function


    ''' <summary>
    ''' Unlike the version above, the pintMarketId argument replaces the selector's market for the
    ''' strike conversion, the expiry conversion and the validation, while the exchange still comes
    ''' from the selector.
    ''' </summary>
    Public Function ValidateContractBasedOnExchangeNMarket200(ByVal pobjContractSelector As ContractSelector.ContractSelectorNew, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean

        Dim mstrScript As String = pobjContractSelector.Symbol
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pintMarketId)
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pintMarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pintMarketId), mstrActualStrike, pobjContractSelector.OptionType, mstrScript, Nothing, Nothing)

    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Validates for the selected Exchange and Market.</summary>
    ''' <param name="pobjSLBContractSelector"></param>
    ''' <param name="pintExchangeId"></param>
    ''' <param name="pintMarketId"></param>
    ''' -------------------------------------------------------------------------
    Public Function ValidateContractBasedOnExchangeNMarketForSLB(ByVal pobjSLBContractSelector As ContractSelector.SLBContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean

        ' Same steps as ValidateContractBasedOnExchangeNMarket1, reading the SLB selector's own
        ' exchange and market and ignoring both id arguments.
        Dim mstrScript As String = pobjSLBContractSelector.Symbol
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjSLBContractSelector.DisplayStrikePrice, pobjSLBContractSelector.MarketId)
        Return gobjUtilityScript.ValidateScript(pobjSLBContractSelector.ExchangeId, pobjSLBContractSelector.MarketId, pobjSLBContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjSLBContractSelector.ExchangeId, pobjSLBContractSelector.ExpiryDate, pobjSLBContractSelector.MarketId), mstrActualStrike, pobjSLBContractSelector.OptionType, mstrScript, Nothing, Nothing)

    End Function

    ''' ------------------------------------------------------------------------- 
    ''' <summary>Validates for the selected Exchange and Market.</summary>
    ''' <param name="pobjContractSelector"></param>
    ''' <param name="pintExchangeId"></param>
    ''' <param name="pintMarketId"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function ValidateContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        ' Same steps for the plain ContractSelector, passing its Symbol directly.
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        Return gobjUtilityScript.ValidateScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pobjContractSelector.ExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), mstrActualStrike, pobjContractSelector.OptionType, pobjContractSelector.Symbol, Nothing, Nothing)

    End Function


    ''' ------------------------------------------------------------------------- 
    ''' <summary>Validates for the selected Exchange and Market.</summary>
    ''' <param name="pobjContractSelector"></param>
    ''' <param name="pintExchangeId"></param>
    ''' <param name="pintMarketId"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function ValidateRepoContractBasedOnExchangeNMarket(ByVal pobjContractSelector As ContractSelector.REPOContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        ' Repo contracts are checked by security type, settlement type, repo type, tenure and
        ' integer maturity date instead of strike and expiry; the id arguments are not read.
        Return gobjUtilityScript.ValidateRepoScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.SecurityType, pobjContractSelector.Symbol, pobjContractSelector.SettlementType, pobjContractSelector.RepoType, pobjContractSelector.RepoTenure, pobjContractSelector.GetIntMaturityDate)
    End Function
    ''' ------------------------------------------------------------------------- 
    ''' <summary>Gets the script for the selected Exchange and the Market.</summary>
    ''' <param name="pobjSLBContractSelector"></param>
    ''' <param name="pintExchangeId"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function GetContractBasedOnExchangeSLB(ByVal pobjSLBContractSelector As ContractSelector.SLBContractSelector, ByVal pintExchangeId As Integer) As ContractBase

        ' The expiry is converted with the pintExchangeId argument, while GetScript receives the
        ' selector's ExchangeId. GetScript takes the symbol third, unlike ValidateScript, so keep
        ' this argument order when editing.
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjSLBContractSelector.DisplayStrikePrice, pobjSLBContractSelector.MarketId)
        Return gobjUtilityScript.GetScript(pobjSLBContractSelector.ExchangeId, pobjSLBContractSelector.MarketId, pobjSLBContractSelector.Symbol, pobjSLBContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjSLBContractSelector.ExpiryDate, pobjSLBContractSelector.MarketId), mstrActualStrike, pobjSLBContractSelector.OptionType)


    End Function


    ''' ------------------------------------------------------------------------- 
    ''' <summary>Gets the script for the selected Exchange and the Market.</summary>
    ''' <param name="pobjContractSelector"></param>
    ''' <param name="pintExchangeId"></param>
    ''' ------------------------------------------------------------------------- 
    Public Function GetContractBasedOnExchange1(ByVal pobjContractSelector As ContractSelector.ContractSelectorNew, ByVal pintExchangeId As Integer) As ContractBase
        ' Same lookup for ContractSelectorNew; it returns whatever GetScript returns for the
        ' converted strike and expiry.
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        Dim mobjScript As ContractBase = gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, pobjContractSelector.MarketId), mstrActualStrike, pobjContractSelector.OptionType)

        Return mobjScript

    End Function

    Public Function GetContractBasedOnExchange200(ByVal pobjContractSelector As ContractSelector.ContractSelectorNew, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As ContractBase
        ' pintMarketId replaces the selector's market for the strike conversion, the expiry
        ' conversion and the lookup, while the exchange for GetScript still comes from the
        ' selector.
        Dim mstrActualStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pintMarketId)
        Dim mobjScript As ContractBase = gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pintMarketId, pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, pintMarketId), mstrActualStrike, pobjContractSelector.OptionType)

        Return mobjScript

    End Function

End Module
