' Works out which scrip the user has selected across the MDI child windows, and supplies its
' price, last traded price and quantity, and a portfolio order entry. GetCurrentKeys walks a fixed
' priority list of source windows. It returns a key for the selection and reports where it came
' from through ByRef flags and the shared mblnOrderFromMW field. getLTPForProtectionPercn and
' getLTQ read mblnOrderFromMW to choose between the multi-leg market watch and the market-by-price
' window, so they depend on GetCurrentKeys having run for the same selection.
' GetCurrentlySelectedScriptPrice asks for arbitrage prices only while the multi-leg window is
' active, and PlaceOrderPF loads orders into the portfolio form and shows it.
Imports MiteVia

Partial Public Class frmMDI
    Inherits Form

    ''' <summary>
    ''' Set by GetCurrentKeys. It is True when the key came from the main market watch, or when the
    ''' order book was asked but returned NewOrderMsg, and False for the other window sources.
    ''' getLTPForProtectionPercn and getLTQ use it to pick their data source.
    ''' </summary>
    Public mblnOrderFromMW As Boolean
    ''' <summary>
    ''' Multi-leg market watch asked for arbitrage LTP and LTQ when mblnOrderFromMW is True. If this
    ''' reference is Nothing, the resulting exception is turned into UserNotAvailable by those
    ''' methods.
    ''' </summary>
    Private frmMultiLegMW As frmMultiLegMW_1
    ''' <summary>
    ''' Option chain view. GetCurrentKeys consults it only while it is active, and its check-box
    ''' state picks which key helper runs.
    ''' </summary>
    Private frmOptionFutureChain As CommonFrontEnd.View.Option_Chain.OptionChain

    ''' <summary>
    ''' Returns a price for a "~"-separated list of keys. Each non-blank key overwrites the result,
    ''' so only the last one counts. A price is requested only when the active child is
    ''' frmMultiLegMW_1; otherwise the result is UserNotAvailable, and a failing lookup gives
    ''' NewOrderMsg. With no keys the loop is skipped and UserNotAvailable is returned.
    ''' </summary>
    Public Function GetCurrentlySelectedScriptPrice(Optional ByVal pstrKeysTEM As String = Nothing, Optional ByVal pintBuySellIndicator As Integer = 0) As String
        Dim lintCount As Integer
        Dim lstrLTP As String
        Dim lintBuySellIndicator As Integer


        Dim lstrTokens As String()
        lstrLTP = UserNotAvailable
        ' Zero means the caller gave no side, so the price is taken as for a buy.
        If pintBuySellIndicator = 0 Then
            lintBuySellIndicator = Constants.General.BUY_VALUE
        Else
            lintBuySellIndicator = pintBuySellIndicator
        End If
        ' lstrTokens stays Nothing for a null or empty argument, and the next check treats that as
        ' no keys.
        If pstrKeysTEM IsNot Nothing AndAlso pstrKeysTEM.Length > 0 = True Then
            lstrTokens = pstrKeysTEM.Split("~")
        End If

        If lstrTokens IsNot Nothing AndAlso lstrTokens.Length > 0 = True Then
            For lintCount = 0 To lstrTokens.Length - 1
                If lstrTokens(lintCount) IsNot Nothing AndAlso lstrTokens(lintCount).Trim.Length > 0 Then
                    Dim FinalKey As String = Nothing
                    Dim lstrOppBuySellIndicator As String = Nothing
                    ' The lookup uses the opposite side: a buy is priced against sells and a sell
                    ' against buys. Any other indicator leaves the side as Nothing.
                    If lintBuySellIndicator = Constants.General.BUY_VALUE Then
                        lstrOppBuySellIndicator = Constants.General.SELL
                    ElseIf lintBuySellIndicator = Constants.General.SELL_VALUE Then
                        lstrOppBuySellIndicator = Constants.General.BUY
                    End If
                    '** F3/F2 from arbitrage screen should call a different GetLTP function
                    If (objOrderCommonMethods IsNot Nothing) Then
                        Try
                            If (Me.ActiveMdiChild IsNot Nothing) AndAlso (Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW_1)) Then
                                ' The key's position in the list is passed as a string along with
                                ' the key itself, e.g. the second key goes with "1".
                                lstrLTP = objOrderCommonMethods.GetArbitragPrice(lstrOppBuySellIndicator, CStr(lintCount), lstrTokens(lintCount))
                            Else
                                lstrLTP = UserNotAvailable
                            End If

                        Catch ex As Exception
                            '** Handle the error while getting the ltp
                            lstrLTP = NewOrderMsg
                        End Try
                    End If
                End If
            Next
        End If
        Return lstrLTP
    End Function

    ''' <summary>
    ''' Finds the key of the scrip selected in whichever window the user is working in. A passed-in
    ''' key wins over all windows. Otherwise the sources are tried in a fixed order: order book,
    ''' trade book, net position, trade-wise net position, activity log, execution summary, MBP,
    ''' combined MBP, stock list, option chain, depth detail, then the main market watch. The first
    ''' source whose flag, objOrderType and visible form all match is used. Errors are logged and
    ''' the key built so far, initially NewOrderMsg, is returned.
    ''' </summary>
    Public Function GetCurrentKeys(ByVal pstrKey As String, ByRef pintMarketId As Integer, Optional ByRef pblnScripFromMBP As Boolean = False, Optional ByRef pblnScripFromCombMBP As Boolean = False, Optional ByRef pblnScripFromNetPos As Boolean = False, Optional ByRef pblnScripFromOrdBook As Boolean = False, Optional ByRef pblnScripFromTrdBooK As Boolean = False, Optional ByRef pblnScripFromStockList As Boolean = False, Optional ByRef pblnScripFromOrderExecutionSummary As Boolean = False) As String
        Dim lstrKey As String = NewOrderMsg
        Try

            ' Bulk upload has no single selected scrip, so the method returns NewOrderMsg without
            ' touching any flag.
            If ActiveMdiChild IsNot Nothing AndAlso ActiveMdiChild.GetType Is GetType(frmUploadBulkOrders) Then
                Return NewOrderMsg
            End If

            ' Only a Nothing key starts the window search; an empty string is passed straight
            ' through by the Else branch.
            If pstrKey Is Nothing Then
                '' If order book is selected, then execute following code
                If gblnGetKeysOrderBook = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmOrderBook AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmOrderBook) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmOrderBook), frmListOrders).Visible Then

                    Dim objOrders As frmListOrders = Nothing
                    objOrders = DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmOrderBook), frmListOrders)
                    lstrKey = objOrders.GetCurrentKey

                    ' A blank key from the order book resets objOrderType to NewOrderMsg and sets
                    ' mblnOrderFromMW True. After that no objOrderType-based branch below can
                    ' match, so the search falls through to the stock list, option chain, depth or
                    ' market watch branches.
                    If lstrKey.Trim = NewOrderMsg Then
                        pblnScripFromOrdBook = False
                        pblnScripFromTrdBooK = False
                        pblnScripFromMBP = False
                        pblnScripFromCombMBP = False
                        mblnOrderFromMW = True
                        objOrderType = NewOrderMsg
                    Else
                        pblnScripFromOrdBook = True
                        pblnScripFromTrdBooK = False
                        pblnScripFromMBP = False
                        pblnScripFromCombMBP = False
                        mblnOrderFromMW = False
                    End If

                End If
                ' Repeats the order-book test. It only matches when a real key was read above, and
                ' then it stops the other branches from overwriting that key.
                If gblnGetKeysOrderBook = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmOrderBook AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmOrderBook) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmOrderBook), frmListOrders).Visible AndAlso lstrKey.Trim <> NewOrderMsg AndAlso pblnScripFromOrdBook = True AndAlso mblnOrderFromMW = False Then
                    pblnScripFromOrdBook = True
                    pblnScripFromTrdBooK = False
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False
                ElseIf gblnGetKeysTradeBook = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmTradeBook AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmTradeBook) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmTradeBook), frmListTrades).Visible Then
                    Dim objTrades As frmListTrades = DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmTradeBook), frmListTrades)
                    lstrKey = objTrades.GetCurrentKey

                    pblnScripFromOrdBook = False
                    pblnScripFromTrdBooK = True
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False
                    If lstrKey = NewOrderMsg Then
                        objOrderType = NewOrderMsg
                    End If
                    Infrastructure.Logger.WriteLog("frmMDI GetKeys " & lstrKey)
                ElseIf gblnGetKeysNetPosition = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmNetPosition AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmNetPosition) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmNetPosition), frmListNetPosition).Visible Then
                    Dim objNetPosition As frmListNetPosition = DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmNetPosition), frmListNetPosition)
                    lstrKey = objNetPosition.GetCurrentKey

                    pblnScripFromOrdBook = False
                    pblnScripFromTrdBooK = False
                    pblnScripFromNetPos = True
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False
                    If lstrKey = NewOrderMsg Then
                        objOrderType = NewOrderMsg
                    End If
                ElseIf gblnGetKeysNetPositionTradeWise = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmMarketWatchNetPosition AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmMarketWatchNetPosition) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmMarketWatchNetPosition), frmListNetPosition_TradeWise).Visible Then

                    Dim objNetPosition As frmListNetPosition_TradeWise = DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmMarketWatchNetPosition), frmListNetPosition_TradeWise)
                    lstrKey = objNetPosition.GetCurrentKey

                    pblnScripFromOrdBook = False
                    pblnScripFromTrdBooK = False
                    pblnScripFromNetPos = True
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False

                    If lstrKey = NewOrderMsg Then
                        objOrderType = NewOrderMsg
                    End If

                ElseIf gblnGetKeysActivityLog = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmActivityLog AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmActivityLog) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmActivityLog), frmListActivityLog).Visible Then

                    Dim objActivityLog As frmListActivityLog = DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmActivityLog), frmListActivityLog)
                    lstrKey = objActivityLog.GetCurrentKey

                    pblnScripFromOrdBook = False
                    pblnScripFromTrdBooK = False
                    pblnScripFromNetPos = True
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False
                ElseIf gblnGetKeysOrderExecSummary = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmOrderExecutionSummary AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmOrderExecutionSummary) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmOrderExecutionSummary), frmOrderExecutionSummary).Visible Then

                    Dim objOrderExecSummary As frmOrderExecutionSummary = DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmOrderExecutionSummary), frmOrderExecutionSummary)
                    lstrKey = objOrderExecSummary.GetCurrentKey

                    pblnScripFromOrdBook = False
                    pblnScripFromOrderExecutionSummary = True
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False

                ElseIf gblnGetKeysMBP = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmMarketByPrice AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmMarketByPrice) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmMarketByPrice), frmMarketByPrice).Visible Then
                    Dim lintCount As Integer = 0
                    Dim lstrToken As String()
                    Dim lstrExchange As String
                    Dim lstrScriptCode As String
                    Dim lstrMarket As String
                    Dim lstrTokens As String()

                    ' Of the three MBP windows, the first with IsF1F2 set wins, and its flag is
                    ' cleared so the request is used only once. If none is set, the first window
                    ' whose TokenString is not NewOrderMsg is used. If no window qualifies,
                    ' lstrTokens stays Nothing and neither the key nor the flags change.
                    If objFrmMBP IsNot Nothing AndAlso objFrmMBP.IsF1F2 Then
                        objFrmMBP.IsF1F2 = False
                        lstrTokens = objFrmMBP.TokenString.Split("~")
                    ElseIf objMBPwithLTQ IsNot Nothing AndAlso objMBPwithLTQ.IsF1F2 Then
                        objMBPwithLTQ.IsF1F2 = False
                        lstrTokens = objMBPwithLTQ.TokenString.Split("~")
                    ElseIf objFivelevelMBPwithLTQ IsNot Nothing AndAlso objFivelevelMBPwithLTQ.IsF1F2 Then
                        objFivelevelMBPwithLTQ.IsF1F2 = False
                        lstrTokens = objFivelevelMBPwithLTQ.TokenString.Split("~")
                    Else
                        If objFrmMBP IsNot Nothing AndAlso objFrmMBP.TokenString.Trim <> NewOrderMsg Then
                            objFrmMBP.IsF1F2 = False
                            lstrTokens = objFrmMBP.TokenString.Split("~")
                        ElseIf objMBPwithLTQ IsNot Nothing AndAlso objMBPwithLTQ.TokenString.Trim <> NewOrderMsg Then
                            objMBPwithLTQ.IsF1F2 = False
                            lstrTokens = objMBPwithLTQ.TokenString.Split("~")
                        ElseIf objFivelevelMBPwithLTQ IsNot Nothing AndAlso objFivelevelMBPwithLTQ.TokenString.Trim <> NewOrderMsg Then
                            objFivelevelMBPwithLTQ.IsF1F2 = False
                            lstrTokens = objFivelevelMBPwithLTQ.TokenString.Split("~")
                        End If
                    End If
                    If lstrTokens IsNot Nothing AndAlso lstrTokens.Length > 0 Then
                        ' Only the first "~" entry is read, since lintCount stays 0. Its "|"
                        ' fields give the scrip code at 0, the exchange at 2, and a value at 4
                        ' that GetExchangeId turns into the market part. E.g. "A|B|C|D|E" gives C,
                        ' strTILDA, GetExchangeId("E"), strTILDA, A. An entry with fewer than five
                        ' fields throws and ends in the Catch.
                        lstrToken = lstrTokens(lintCount).Split("|")
                        lstrScriptCode = lstrToken(0)
                        lstrExchange = lstrToken(2)
                        lstrMarket = objGeneralProperties.GetExchangeId(lstrToken(4))

                        ' A blank exchange leaves the key unchanged, yet pblnScripFromMBP is still
                        ' set True below.
                        If lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 Then
                            lstrKey = lstrExchange & Constants.Controls.strTILDA & lstrMarket & Constants.Controls.strTILDA & lstrScriptCode
                        End If

                        pblnScripFromMBP = True
                        mblnOrderFromMW = False
                    End If

                ElseIf gblnGetKeysMBP = True AndAlso dicDynamicFormCollection IsNot Nothing AndAlso objOrderType = Constants.Messages.frmCombined_MBP AndAlso dicDynamicFormCollection.Item(Constants.Messages.frmCombined_MBP) IsNot Nothing AndAlso DirectCast(dicDynamicFormCollection.Item(Constants.Messages.frmCombined_MBP), frmCombinedMBP).Visible Then

                    Dim lstrToken As String()
                    Dim lstrExchange As String
                    Dim lstrScriptCode As String
                    Dim lstrMarket As String
                    Dim lstrTokens As String()

                    Dim lintShift As Integer = 0
                    Dim lblnf1f2 As Boolean = False
                    ' Stores the combined MBP form in the shared objCombinedMBPFrm field before
                    ' reading its token string.
                    objCombinedMBPFrm = CType(dicDynamicFormCollection.Item(Constants.Messages.frmCombined_MBP), frmCombinedMBP)
                    lstrTokens = objCombinedMBPFrm.TokenString.Split("~")

                    lblnf1f2 = objCombinedMBPFrm.IsShiftF1F2
                    ' The second entry is used only when the form reports IsShiftF1F2 and there
                    ' are at least two entries. E.g. two entries with IsShiftF1F2 True pick index
                    ' 1, while a single entry always picks index 0.
                    If lstrTokens.Length > 1 Then
                        If lblnf1f2 = True Then
                            lintShift = 1
                        End If
                    End If
                    ' Parsed the same way as in the MBP branch, from fields 0, 2 and 4.
                    lstrToken = lstrTokens(lintShift).Split("|")
                    lstrScriptCode = lstrToken(0)
                    lstrExchange = lstrToken(2)
                    lstrMarket = objGeneralProperties.GetExchangeId(lstrToken(4))

                    If lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 Then
                        lstrKey = lstrExchange & Constants.Controls.strTILDA & lstrMarket & Constants.Controls.strTILDA & lstrScriptCode
                    End If

                    pblnScripFromCombMBP = True
                    mblnOrderFromMW = False

                    '' This section is for handling the selection of scrips from the stocklist
                ElseIf ActiveMdiChild IsNot Nothing AndAlso ActiveMdiChild.Name = Constants.Messages.frmUserStocks Then
                    pblnScripFromStockList = True
                    pblnScripFromOrdBook = False
                    pblnScripFromTrdBooK = False
                    pblnScripFromNetPos = False
                    pblnScripFromMBP = False
                    pblnScripFromCombMBP = False
                    mblnOrderFromMW = False
                    lstrKey = DirectCast(ActiveMdiChild, frmUserStocks).GetCurrentKeys(0)
                ElseIf frmOptionFutureChain IsNot Nothing AndAlso frmOptionFutureChain.IsActive Then
                    ' A future selection uses GetCurrentKeysCOV, and a call or put uses
                    ' GetCurrentKeysCOV1. If none is checked, the key is left as it was.
                    If frmOptionFutureChain.objOptionChainVM.isFutureChecked = True Then
                        lstrKey = GetCurrentKeysCOV

                    ElseIf (frmOptionFutureChain.objOptionChainVM.isCallChecked Or frmOptionFutureChain.objOptionChainVM.isPutChecked) Then
                        lstrKey = GetCurrentKeysCOV1
                    End If

                ElseIf frmDepthDtl IsNot Nothing AndAlso frmDepthDtl.IsActive Then

                    ' When the depth detail window is active, its key comes from
                    ' GetCurrentKeysCOV3.
                    lstrKey = GetCurrentKeysCOV3

                Else
                    ' The main market watch is the fallback. If frmMainMW is Nothing, the key is
                    ' left as it is and no flag changes.
                    If frmMainMW IsNot Nothing Then
                        Dim lstrTemp As String()
                        lstrTemp = frmMainMW.getCurrentKeys
                        If lstrTemp IsNot Nothing AndAlso lstrTemp.Length > 0 Then
                            ' With several rows selected under multi-select, the last character of
                            ' the current column's SortMemberPath becomes an index into the first
                            ' key split on "~". E.g. a path ending in "2" picks the third part. A
                            ' path that does not end in a digit throws and is caught below.
                            If gblnIsMultiSelect = True AndAlso lstrTemp.Length > 1 Then
                                Dim lstrSelectedColumnPath = frmMainMW.mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString
                                lstrKey = frmMainMW.getCurrentKeys()(0).Split("~")(Convert.ToInt32(Convert.ToDecimal(lstrSelectedColumnPath(lstrSelectedColumnPath.Length - 1).ToString)))
                            Else
                                Dim objRecordhelper As RecordSplitter.RecordHelper
                                Dim strSingleRecord As String
                                ' For a single selection, the first record is stripped of strTILDA
                                ' and parsed so that field 2 can be read as the market id.
                                strSingleRecord = lstrTemp(0)
                                strSingleRecord = strSingleRecord.Replace(Constants.Controls.strTILDA, Constants.Controls.strBLANK)
                                objRecordhelper = New RecordSplitter.RecordHelper(strSingleRecord)
                                Dim intMarketId As Integer = CInt(objRecordhelper.getField(2, 0))
                                ' For market ids other than 9 and 8, every returned entry is
                                ' concatenated with strBLANK; for 9 or 8 only the first entry is
                                ' used.
                                If Not intMarketId = 9 AndAlso Not intMarketId = 8 Then
                                    lstrKey = String.Join(Constants.Controls.strBLANK, lstrTemp)
                                Else
                                    lstrKey = lstrTemp(0)
                                End If

                                ' pintMarketId is cleared only on this single-selection path; the
                                ' other branches leave the caller's value.
                                pintMarketId = 0
                            End If
                        End If
                        ' mblnOrderFromMW becomes True whenever the market watch exists, even if
                        ' it returned no keys.
                        pblnScripFromMBP = False
                        mblnOrderFromMW = True
                    End If
                End If
            Else
                ' A caller-supplied key is returned as given. Only pblnScripFromMBP is reset, and
                ' mblnOrderFromMW keeps its value.
                pblnScripFromMBP = False
                lstrKey = pstrKey
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmMDI GetCurrentKeys ErrorMessage :" & ex.StackTrace & ex.Message)
        End Try
        Return lstrKey
    End Function
    '' GetCurrentLtp from selected token.
    Public Function getLTPForProtectionPercn(ByVal pstrtoken As String, ByVal pstrExch As String, ByVal pstrMkt As String, ByVal pstrMWLegID As String) As String
        Dim lstrMasterKey As New Text.StringBuilder
        Dim lstrLTP As String

        Try
            If mblnOrderFromMW Then
                lstrLTP = Me.frmMultiLegMW.GetArbitragLTP(pstrMWLegID, lstrMasterKey.Append(pstrtoken).Append(Constants.Controls.strTILDA).Append(objGeneralProperties.GetExchangeId(pstrExch)).Append(Constants.Controls.strTILDA).Append((objGeneralProperties.GetMarketId(pstrMkt))).ToString)
            Else
                lstrLTP = objFrmMBP.GetLTP(pstrtoken, pstrExch, objGeneralProperties.GetMarketId(pstrMkt))
            End If

        Catch ex As Exception
            lstrLTP = UserNotAvailable
        End Try
        Return lstrLTP
    End Function

    '' GetCurrentLtq from selected token.
    Public Function getLTQ(ByVal pstrtoken As String, ByVal pstrExch As String, ByVal pstrMkt As String, ByVal pstrMWLegID As String) As String
        Dim lstrLTQ As String
        Dim lstrMasterKey As New Text.StringBuilder
        Try
            If mblnOrderFromMW Then
                lstrLTQ = Me.frmMultiLegMW.GetArbitragLTQ(pstrMWLegID, lstrMasterKey.Append(pstrtoken).Append(Constants.Controls.strTILDA).Append(objGeneralProperties.GetExchangeId(pstrExch)).Append(Constants.Controls.strTILDA).Append((objGeneralProperties.GetMarketId(pstrMkt))).ToString)
            Else
                lstrLTQ = objFrmMBP.GetLTQ(pstrtoken, pstrExch, objGeneralProperties.GetMarketId(pstrMkt))
            End If
        Catch ex As Exception
            lstrLTQ = UserNotAvailable
        End Try
        Return lstrLTQ
    End Function

    ''' <summary>
    ''' Loads orders for the given key into the portfolio form objFrmPF and shows it. Orders come
    ''' from GetCurrentlySelectedScriptPF; if it returns none, one blank order for the market is
    ''' created instead. The side is then applied to the orders in the list, and the form is shown
    ''' and focused. No exception is caught in this method.
    ''' </summary>
    Public Sub PlaceOrderPF(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, ByVal pstrKey As String, ByVal pstrQty As String, ByVal pstrPrice As String)

        Dim lstrExchangeId As String = NewOrderMsg
        Dim lstrMktId As String = NewOrderMsg
        Dim lstrMKey As String = NewOrderMsg
        Dim larlstOrderInfo As ArrayList

        Dim lstrSplitKeys As String()
        Dim lstrKey As String = Nothing

        ' lstrMKey holds the integer market id converted to a string and is compared with the
        ' market constants in the loop.
        lstrMKey = pintMarketId

        ' The form is cleared first so earlier orders are not mixed with the new ones.
        objFrmPF.ClearControls()

        If pstrKey Is Nothing Then
        Else
            lstrKey = pstrKey

        End If
        ' The key is split on "^", and part 1 becomes the exchange of a newly created equity order
        ' in the loop.
        lstrSplitKeys = lstrKey.Split("^")

        larlstOrderInfo = GetCurrentlySelectedScriptPF(lstrKey, pintBuySellIndicator, pintMarketId, pstrQty, pstrPrice)

        Dim obj As OrderEntry.OrderInfo
        ' The fallback order type follows the market: CashOrderInfo for equity and
        ' DerivativesOrderInfo for derivatives and commodities. Other market ids create no object.
        If larlstOrderInfo Is Nothing OrElse larlstOrderInfo.Count = 0 Then
            obj = Nothing
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                obj = New OrderEntry.CashOrderInfo
            ElseIf pintMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                obj = New OrderEntry.DerivativesOrderInfo
            ElseIf pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                obj = New OrderEntry.DerivativesOrderInfo
            End If

            obj.BuySellIndicator = pintBuySellIndicator
            obj.Market = pintMarketId

            larlstOrderInfo = New ArrayList
            larlstOrderInfo.Add(obj)
        End If
        ' AddOrder receives the list before the loop below sets the side; the loop casts and
        ' changes the same objects held in the list.
        objFrmPF.AddOrder(larlstOrderInfo)

        frmMDIndicator.Visible = True
        objFrmPF.Visible = True
        ' Each entry is cast to the order type for the market, and its BuySellIndicator is set to
        ' the requested side.
        For lintCount As Integer = 0 To larlstOrderInfo.Count - 1
            Dim lobjOrder As OrderEntry.OrderInfo = CType(larlstOrderInfo(lintCount), OrderEntry.OrderInfo)
            lstrMKey = pintMarketId
            If lstrMKey = Constants.General.MKT_EQUITY_VALUE Then

                Dim lobjEquity As New OrderEntry.CashOrderInfo
                If lobjOrder IsNot Nothing Then
                    lobjEquity = CType(lobjOrder, OrderEntry.CashOrderInfo)
                Else

                    lobjEquity.Market = Constants.General.MKT_EQUITY
                    lobjEquity.Exchange = lstrSplitKeys(1)
                End If
                lobjEquity.BuySellIndicator = pintBuySellIndicator
                objFrmPF.Visible = True
                frmMDIndicator.Visible = True
            ElseIf lstrMKey = Constants.General.MKT_DERIVATIVE_VALUE OrElse lstrMKey = Constants.General.MKT_COMMODITIES_VALUE Then
                Dim lobjFO As New OrderEntry.DerivativesOrderInfo
                If lobjOrder IsNot Nothing Then
                    lobjFO = CType(lobjOrder, OrderEntry.DerivativesOrderInfo)
                Else
                    lobjFO.Market = lstrMKey
                    lobjFO.Exchange = lstrExchangeId
                End If
                lobjFO.BuySellIndicator = pintBuySellIndicator

                objFrmPF.Visible = True
                frmMDIndicator.Visible = True
            End If
        Next

        ' The form is shown and focused after the loop, so it takes input with all orders loaded.
        frmMDIndicator.Visible = True
        objFrmPF.Visible = True
        objFrmPF.Focus()
    End Sub

End Class
