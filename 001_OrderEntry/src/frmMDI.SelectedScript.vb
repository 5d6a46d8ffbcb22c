' Turns a selection of scrips into prefilled order-entry objects, one per non-blank entry of a
' '~'-separated list whose entries read instrument^exchange^market. For each entry the method
' reads a live price from a source chosen by caller flags and the active MDI child. It then loads
' the security or contract master record from the store picked by mblnIsFromMongoDB and applies
' any scrip-wise default order settings. It builds a cash, derivatives, debt or repo order object
' from the result. Buy and sell sides alternate from entry to entry, starting from the caller's
' side. When a net position, trade-wise net position or user stocks window is active, its selected
' row may then rewrite side, volume, back office id and delivery.
#Region "Imports"

Imports System.Web.HttpUtility

Imports ZALRORO.General
Imports AxSHDocVw
Imports OrderEntry
Imports OrderEntry.MDIRMSReport
Imports CommonDialog.MyMessage
Imports OrderEntry.General
Imports CommonDialog
Imports RecordSplitter
Imports System.Web

#End Region

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

#Region " GetCurrentlySelectedScript "

    ''' <summary>
    ''' Returns an ArrayList with one OrderInfo subtype per non-blank '~' entry of pstrKeysTEM, in
    ''' entry order. It returns Nothing as soon as any cash or other-market entry has no master
    ''' record. pintBuySellIndicator sets the first entry's side, where 0 means buy, and
    ''' pintMarketId is used only when no keys are given. The Boolean flags pick the price source
    ''' and which open window may rewrite the order. pstrKey reaches only the arbitrage price
    ''' lookup. With pblnFetchBuyNSell both sides are read and the second lands in TriggerPrice.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(Optional ByVal pstrKeysTEM As String = Nothing _
                                             , Optional ByVal pintBuySellIndicator As Integer = 0 _
                                             , Optional ByVal pintMarketId As Integer = 0 _
                                             , Optional ByVal pblnScripFromMBP As Boolean = False _
                                             , Optional ByVal pstrKey As String = "" _
                                             , Optional ByVal pblnFetchBuyNSell As Boolean = False _
                                             , Optional ByVal pblnScripFromCombMBP As Boolean = False _
                                             , Optional ByVal lblnScripFromNetPos As Boolean = False _
                                             , Optional ByVal lblnScripFromOrdBook As Boolean = False _
                                             , Optional ByVal lblnScripFromTrdBooK As Boolean = False _
                                             , Optional ByVal lblnScripFromStockList As Boolean = False _
                                             , Optional ByVal lblnScripOrderExecutionSummary As Boolean = False) As ArrayList

        ' Contract record for markets other than equity, EGR, debt and repo. It is reset to
        ' Nothing for each entry, so a failed lookup is never masked by the previous entry's
        ' contract.
        Dim cntBase As Utilities.ContractBase
        Dim strKeys() As String
        Dim strExchange As String
        Dim strInstrument As String
        Dim strMarket As String
        Dim lstrRow As String()
        Dim lstrContractKey As String
        Dim objScript As Utilities.SecurityBase
        Dim lobjOrderInfo As OrderInfo
        Dim lstOrderInfo As ArrayList
        ' Index into strKeys. Besides driving the loop, it is the leg number passed to the
        ' arbitrage price lookup and stored as MWLegID, so blank entries still use up an index.
        Dim I As Integer
        ' Running side for the current entry. It is flipped after each entry so legs alternate,
        ' and it also chooses which side's price is read for the next entry.
        Dim lintBuySellIndicator As Integer

#Region "Comments"
        ' Date :     24 Oct 2012 
        ' Comments : TO Return Active Scripe in given market and script details can be appended


#End Region

        ' Zero means buy. Any other caller value is kept as given. A value that is neither
        ' BUY_VALUE nor SELL_VALUE leaves the price side Nothing below and sets no side on the
        ' order.
        If pintBuySellIndicator = 0 Then
            lintBuySellIndicator = Constants.General.BUY_VALUE
        Else
            lintBuySellIndicator = pintBuySellIndicator
        End If


        ' Caller keys take priority. Each '~' piece must hold at least three '^' fields, because
        ' the loop reads indexes 0 to 2 without checking the count and a shorter entry throws.
        If Not pstrKeysTEM Is Nothing AndAlso pstrKeysTEM.Length > 0 Then
            strKeys = pstrKeysTEM.Split("~"c)
        Else
            ' With no keys, a single entry is built from the market id. The equity market uses
            ' Key_TimeStamp with the CashORFO exchange id; every other market uses Key_MBPUpdate
            ' with the DerivativeORFO exchange id. The pieces are joined by
            ' gstrSocketConnectionDelimiter and then pass through the same '~' and '^' splits as
            ' caller keys.
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                pstrKeysTEM = Key_TimeStamp & gstrSocketConnectionDelimiter & ExchangeDictionary.GetExchangeId(CashORFO) _
                              & gstrSocketConnectionDelimiter & pintMarketId
            Else
                pstrKeysTEM = Key_MBPUpdate & gstrSocketConnectionDelimiter & ExchangeDictionary.GetExchangeId(DerivativeORFO) _
                              & gstrSocketConnectionDelimiter & pintMarketId
            End If

            strKeys = pstrKeysTEM.Split("~"c)
        End If

        ' Created before any entry is read, so input whose entries are all blank returns an empty
        ' list, not Nothing.
        lstOrderInfo = New ArrayList
        If strKeys Is Nothing OrElse Not strKeys.Length > 0 Then
            Dim lstrMWKeys As String = gstrNSEFON001 & gstrSocketConnectionDelimiter & gstrNSEExchangeId _
                        & gstrSocketConnectionDelimiter & pintMarketId

            strKeys = lstrMWKeys.Split("|"c)
        End If
        If Not strKeys Is Nothing AndAlso strKeys.Length > 0 Then
            For I = 0 To strKeys.Length - 1
                If Not strKeys(I) Is Nothing AndAlso strKeys(I).Trim.Length > 0 Then
                    lstrRow = strKeys(I).Split("^"c)
                    If Not lstrRow Is Nothing AndAlso lstrRow.Length > 0 Then
                        ' Field order is instrument, exchange, market, and any fields after the
                        ' third are ignored here.
                        strInstrument = lstrRow(0)
                        strExchange = lstrRow(1)
                        strMarket = lstrRow(2)
                        Dim lstrExchange As String
                        lstrContractKey = Nothing
                        Dim strprice As String = Nothing
                        Dim strTriggerPrice As String = Nothing
                        Dim lstrTriggerPriceSellEntry As String = Nothing
                        ' Outside repo, a buy ticket reads the SELL side price and a sell ticket
                        ' reads the BUY side. In repo the running side itself is flipped, and the
                        ' price side matches the side before the flip. For example, a buy request
                        ' becomes a SELL_VALUE ticket priced from the BUY side.
                        If strMarket <> Constants.General.MKT_REPO_VALUE Then
                            If lintBuySellIndicator = Constants.General.BUY_VALUE Then
                                lstrTriggerPriceSellEntry = Constants.General.SELL
                            ElseIf lintBuySellIndicator = Constants.General.SELL_VALUE Then
                                lstrTriggerPriceSellEntry = Constants.General.BUY
                            End If
                        Else
                            If lintBuySellIndicator = Constants.General.BUY_VALUE Then
                                lintBuySellIndicator = Constants.General.SELL_VALUE
                                lstrTriggerPriceSellEntry = Constants.General.BUY
                            ElseIf lintBuySellIndicator = Constants.General.SELL_VALUE Then
                                lintBuySellIndicator = Constants.General.BUY_VALUE
                                lstrTriggerPriceSellEntry = Constants.General.SELL
                            End If
                        End If
                        ' Without mobjZalroro no price is read, and strprice stays Nothing.
                        If Not mobjZalroro Is Nothing Then
                            ' Key for mobjZalroro price lookups: delimiter, market, delimiter,
                            ' instrument, delimiter, exchange. It is trimmed at each use and is
                            ' not used by the depth provider calls.
                            lstrContractKey = gstrContractKeyDelimiter & strMarket & gstrContractKeyDelimiter & strInstrument & gstrContractKeyDelimiter & strExchange

                            ' Any exception from any price source is caught here, and both prices
                            ' become NA_VALUE. A failed price lookup therefore never stops the
                            ' order object from being built.
                            Try

                                If pblnFetchBuyNSell = False Then


                                    ' The first flag that is set wins, checked from order book
                                    ' onwards. The trade book and stock list branches read no
                                    ' price at all, which leaves strprice Nothing.
                                    If lblnScripFromOrdBook = True Then
                                        lstrExchange = ExchangeDictionary.GetExchangeString(strExchange)

                                        strprice = mobjZalroro.GetPrice(lstrTriggerPriceSellEntry, lstrExchange, lstrContractKey.Trim)

                                    ElseIf lblnScripFromTrdBooK = True Then

                                    Else
                                        If Not ActiveMdiChild Is Nothing AndAlso ActiveMdiChild.[GetType]() Is GetType(frmMultiLegMW) AndAlso Not gblnIsCodal AndAlso Not pblnScripFromMBP AndAlso Not pblnScripFromCombMBP AndAlso Not lblnScripFromStockList AndAlso Not lblnScripOrderExecutionSummary Then
                                            If pstrKey = Constants.General.NA_VALUE Then
                                                strprice = mobjZalroro.GetArbitragPrice(lstrTriggerPriceSellEntry, I, Constants.General.NA_VALUE)
                                            Else
                                                strprice = mobjZalroro.GetArbitragPrice(lstrTriggerPriceSellEntry, I, pstrKey)
                                            End If

                                        ElseIf pblnScripFromMBP Then
                                            ' The depth providers take the ticket side value,
                                            ' while mobjZalroro.GetPrice takes the opposite side name.
                                            strprice = mobjMBPCMDataProviders.GetPrice(strInstrument, ExchangeDictionary.GetExchangeString(strExchange), strMarket, lintBuySellIndicator)

                                        ElseIf pblnScripFromCombMBP Then
                                            ' Combined depth uses a different provider but the
                                            ' same arguments as the single depth branch, including
                                            ' the numeric running side.
                                            strprice = mobjMBPDataProvider.GetPrice(strInstrument, ExchangeDictionary.GetExchangeString(strExchange), strMarket, lintBuySellIndicator)

                                        ElseIf lblnScripFromStockList Then

                                        Else


                                            ' Only MarketWatchType 2 passes a real exchange string
                                            ' to GetPrice; any other type passes NA_VALUE in its
                                            ' place.
                                            If mobjZalroro.MarketWatchType = 2 Then
                                                lstrExchange = ExchangeDictionary.GetExchangeString(strExchange)

                                            Else
                                                lstrExchange = Constants.General.NA_VALUE

                                            End If
                                            strprice = mobjZalroro.GetPrice(lstrTriggerPriceSellEntry, lstrExchange, lstrContractKey.Trim)
                                        End If

                                    End If
                                Else

                                    ' Both sides are read here whatever the running side: strprice
                                    ' gets the BUY price and strTriggerPrice the SELL price. Only
                                    ' the single depth flag has its own source. Every other
                                    ' caller, including order book and combined depth, reads from
                                    ' mobjZalroro.
                                    If pblnScripFromMBP Then
                                        strprice = mobjMBPCMDataProviders.GetPrice(strInstrument, ExchangeDictionary.GetExchangeString(strExchange), strMarket, Constants.General.BUY)
                                        strTriggerPrice = mobjMBPCMDataProviders.GetPrice(strInstrument, ExchangeDictionary.GetExchangeString(strExchange), strMarket, Constants.General.SELL)

                                    Else

                                        If mobjZalroro.MarketWatchType = 2 Then
                                            lstrExchange = ExchangeDictionary.GetExchangeString(strExchange)

                                        Else
                                            lstrExchange = Constants.General.NA_VALUE

                                        End If
                                        strprice = mobjZalroro.GetPrice(Constants.General.BUY, lstrExchange, lstrContractKey.Trim)
                                        strTriggerPrice = mobjZalroro.GetPrice(Constants.General.SELL, lstrExchange, lstrContractKey.Trim)


                                    End If

                                End If

                            Catch ex As Exception

                                strprice = Constants.General.NA_VALUE
                                strTriggerPrice = Constants.General.NA_VALUE


                            End Try

                        End If


                        ' Stays at its default values unless a scrip-wise settings entry is found.
                        ' Its values are copied onto the record only when IsDefaultOrdSettings is
                        ' True.
                        Dim lstructOrdValues As New DefaultOrderSettings.structOrdValues

                        ' Equity and EGR markets build a CashOrderInfo. The record comes from
                        ' mMongoDBDetails when mblnIsFromMongoDB is set, otherwise from mobjSqlDB.
                        ' Each store is paired with its own scrip-wise settings dictionary, so
                        ' settings held in one are not consulted when the other store is in use.
                        If strMarket.Trim = Constants.General.MKT_EQUITY_VALUE OrElse strMarket.Trim = Constants.General.MKT_EGR_VALUE Then

                            If mblnIsFromMongoDB OrElse mblnIsFromMongoDB Then

                                ' Exchange and market must be integer strings and instrument must
                                ' convert to Long. Otherwise the parse throws outside the Try
                                ' above and the whole call fails.
                                objScript = mMongoDBDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), Int32.Parse(strMarket))

                                If Not objScript Is Nothing Then
                                    ' The settings lookup uses the current '~'-separated entry as
                                    ' the key. When the caller passed no keys, it is the key built
                                    ' above.
                                    If DefaultOrderSettings.mobjScripWiseOrdSett.ContainsKey(strKeys(I)) Then

                                        objScript.IsDefaultOrdSettings = True
                                        lstructOrdValues = DefaultOrderSettings.mobjScripWiseOrdSett(strKeys(I))

                                    Else
                                        objScript.IsDefaultOrdSettings = False
                                    End If
                                End If


                            Else
                                objScript = mobjSqlDB.ScriptDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), Int32.Parse(strMarket))


                                If Not objScript Is Nothing Then
                                    If DefaultOrderSettingsSqlite.mobjScripWiseOrdSett.ContainsKey(strKeys(I)) Then

                                        objScript.IsDefaultOrdSettings = True
                                        lstructOrdValues = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett(strKeys(I))

                                    Else
                                        objScript.IsDefaultOrdSettings = False
                                    End If
                                End If
                            End If
                            ' A missing record ends the whole call with Nothing and discards
                            ' entries already built. Callers must therefore test for Nothing, not
                            ' only for an empty list.
                            If objScript Is Nothing Then Return Nothing
                            ' Only scrips with saved settings get DQ, QTY, PRICE and PROTPER
                            ' copied from those settings onto the record.
                            If objScript.IsDefaultOrdSettings = True Then
                                objScript.defaultDQ = lstructOrdValues.DQ
                                objScript.defaultQTY = lstructOrdValues.QTY
                                objScript.defaultPrice = lstructOrdValues.PRICE
                                objScript.defaultProtPer = lstructOrdValues.PROTPER
                            End If
                            lobjOrderInfo = New CashOrderInfo
                            CType(lobjOrderInfo, CashOrderInfo).SecurityInfo = objScript

                        ElseIf strMarket.Trim = Constants.General.MKT_DEBT_VALUE Then
                            ' Debt entries use only the instrument token, read the bond from
                            ' mobjMemDB, get no scrip-wise settings, and are wrapped in a
                            ' DeptOrderEntry.
                            Dim objDeptBond As Utilities.BOND
                            objDeptBond = mobjMemDB.GetDeptBond(CLng(strInstrument))

                            Dim lobjdeptorderentry As New DeptOrderEntry
                            lobjdeptorderentry.DeptContract = objDeptBond
                            lobjOrderInfo = lobjdeptorderentry
                        ElseIf strMarket.Trim = Constants.General.MKT_REPO_VALUE Then
                            ' Repo entries always use the SQL script details, whatever
                            ' mblnIsFromMongoDB holds, and get no default order settings.
                            Dim lobjRepoContract As Utilities.BSEREPOContract = mobjSqlDB.ScriptDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), Int32.Parse(strMarket))
                            Dim lobjrepoorderentry As New RepoOrderEntry
                            lobjrepoorderentry.RepoContract = lobjRepoContract
                            lobjOrderInfo = lobjrepoorderentry

                        Else
                            cntBase = Nothing
                            ' An entry whose exchange, instrument or market equals NA_VALUE is not
                            ' looked up. cntBase stays Nothing, so the call returns Nothing below.
                            If strExchange <> Constants.General.NA_VALUE AndAlso strInstrument <> Constants.General.NA_VALUE AndAlso strMarket <> Constants.General.NA_VALUE Then
                                If mblnIsFromMongoDB OrElse mblnIsFromMongoDB Then

                                    cntBase = mMongoDBDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), Int32.Parse(strMarket))

                                    If Not cntBase Is Nothing Then
                                        ' The dictionary is keyed by the untrimmed entry text. An
                                        ' entry with extra spaces or trailing fields will not
                                        ' match its saved settings.
                                        If DefaultOrderSettings.mobjScripWiseOrdSett.ContainsKey(strKeys(I)) Then

                                            cntBase.IsDefaultOrdSettings = True
                                            lstructOrdValues = DefaultOrderSettings.mobjScripWiseOrdSett(strKeys(I))

                                        Else
                                            cntBase.IsDefaultOrdSettings = False
                                        End If
                                    End If

                                Else
                                    ' SQL lookups of large NSE tokens replace the market argument.
                                    ' An NSE derivative token above 50000000 is looked up with
                                    ' market 200, and an NSE currency token above 70000000 with
                                    ' market 400. For example, token 50000123 on NSE derivatives
                                    ' calls GetScript(exchange, 50000123, 200). The IIf repeats
                                    ' the test that led here, so it always yields the replacement.
                                    ' Other tokens, and the MongoDB path, use the parsed market.
                                    If CLng(strInstrument) > 50000000 AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso strMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                                        cntBase = mobjSqlDB.ScriptDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), CInt(IIf(CLng(strInstrument) > 50000000 AndAlso strMarket = Constants.General.MKT_DERIVATIVE_VALUE, 200, Int32.Parse(strMarket))))
                                    ElseIf CLng(strInstrument) > 70000000 AndAlso strExchange = Constants.General.EX_NSE_VALUE AndAlso strMarket = Constants.General.MKT_CURRENCY_VALUE Then
                                        cntBase = mobjSqlDB.ScriptDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), CInt(IIf(CLng(strInstrument) > 70000000 AndAlso strMarket = Constants.General.MKT_CURRENCY_VALUE, 400, Int32.Parse(strMarket))))
                                    Else
                                        cntBase = mobjSqlDB.ScriptDetails.GetScript(Int32.Parse(strExchange), CLng(strInstrument), Int32.Parse(strMarket))
                                    End If

                                    If Not cntBase Is Nothing Then
                                        If DefaultOrderSettingsSqlite.mobjScripWiseOrdSett.ContainsKey(strKeys(I)) Then

                                            cntBase.IsDefaultOrdSettings = True
                                            lstructOrdValues = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett(strKeys(I))

                                        Else
                                            cntBase.IsDefaultOrdSettings = False
                                        End If
                                    End If
                                End If
                            End If
                            ' Same rule as the cash path: a missing contract makes the whole call
                            ' return Nothing.
                            If cntBase Is Nothing Then Return Nothing
                            If cntBase.IsDefaultOrdSettings = True Then
                                cntBase.defaultDQ = lstructOrdValues.DQ
                                cntBase.defaultQTY = lstructOrdValues.QTY
                                cntBase.defaultPrice = lstructOrdValues.PRICE
                                cntBase.defaultProtPer = lstructOrdValues.PROTPER
                            End If
                            lobjOrderInfo = New DerivativesOrderInfo
                            CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo = cntBase

                        End If


                        ' These common fields come straight from the entry text. For cash orders,
                        ' Token is then replaced by the security's Id.
                        lobjOrderInfo.Exchange = strExchange
                        lobjOrderInfo.Market = strMarket
                        lobjOrderInfo.Token = CLng(strInstrument)

                        ' These are exact type tests, so each order object falls into the one
                        ' branch matching the class created above.
                        If lobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                            If Not CType(lobjOrderInfo, CashOrderInfo).SecurityInfo Is Nothing Then
                                CType(lobjOrderInfo, CashOrderInfo).Symbol = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Symbol
                                CType(lobjOrderInfo, CashOrderInfo).Series = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Series
                                CType(lobjOrderInfo, CashOrderInfo).Token = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Id
                                ' Cash volume starts at one board lot. The net position or stock
                                ' list steps below may replace it.
                                CType(lobjOrderInfo, CashOrderInfo).Volume = CStr(CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.BoardLotQuantity)
                                CType(lobjOrderInfo, CashOrderInfo).ISIN = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.ISIN
                            ElseIf strInstrument.Trim.Length > 0 AndAlso Long.Parse(strInstrument.Trim) > 0 Then
                                MyMessage.Show(UI_MSG_SECURITY_NOT_ACTIVE, gstrMessageTitle, Text, CustomDialogIcons.Information)
                            End If
                            ' Price is set whatever happened above, so it may be Nothing (no
                            ' source ran, or mobjZalroro is Nothing), NA_VALUE (the lookup threw)
                            ' or the price string. TriggerPrice is only touched when both sides
                            ' were fetched.
                            CType(lobjOrderInfo, CashOrderInfo).Price = strprice
                            If pblnFetchBuyNSell Then
                                CType(lobjOrderInfo, CashOrderInfo).TriggerPrice = strTriggerPrice
                            End If
                            ' MWLegID records the entry's position in the '~' list, counting any
                            ' skipped blank entries.
                            CType(lobjOrderInfo, CashOrderInfo).MWLegID = CStr(I)

                        ElseIf lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then

                            If Not CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo Is Nothing Then
                                CType(lobjOrderInfo, DerivativesOrderInfo).InstrumentName = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName
                                CType(lobjOrderInfo, DerivativesOrderInfo).Symbol = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol
                                CType(lobjOrderInfo, DerivativesOrderInfo).Name = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Name
                                CType(lobjOrderInfo, DerivativesOrderInfo).NegativeFlag = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.NegativeFlag
                                CType(lobjOrderInfo, DerivativesOrderInfo).ExpiryDate = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.DisplayExpiryDate
                                CType(lobjOrderInfo, DerivativesOrderInfo).StrikePrice = CStr(CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.DisplayStrikePrice)
                                CType(lobjOrderInfo, DerivativesOrderInfo).OptionType = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType

                                ' AndAlso binds tighter than OrElse, so this reads as (exchange is
                                ' none of MCX, DGCX, NSE, USE) OrElse (market is not currency).
                                ' The outer Else, which sets volume to 1 instead of the board lot,
                                ' is taken only for a currency contract on one of those four
                                ' exchanges. ZALVITRO and MCX commodities also get 1 from the inner
                                ' checks. Every other contract gets its board lot quantity.
                                If ExchangeDictionary.GetExchangeId(lobjOrderInfo.Exchange) <> Constants.General.EX_MCX_VALUE AndAlso ExchangeDictionary.GetExchangeId(lobjOrderInfo.Exchange) <> Constants.General.EX_DGCX_VALUE AndAlso ExchangeDictionary.GetExchangeId(lobjOrderInfo.Exchange) <> Constants.General.EX_NSE_VALUE AndAlso ExchangeDictionary.GetExchangeId(lobjOrderInfo.Exchange) <> ExchangeDictionary.GetExchangeId(Constants.General.EX_USE) OrElse ExchangeDictionary.GetMarketId(lobjOrderInfo.Market) <> Constants.General.MKT_CURRENCY_VALUE Then
                                    If ExchangeDictionary.GetExchangeId(lobjOrderInfo.Exchange) <> Constants.General.EX_ZALVITRO_VALUE OrElse ExchangeDictionary.GetMarketId(lobjOrderInfo.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                        If Not (ExchangeDictionary.GetExchangeId(lobjOrderInfo.Exchange) = Constants.General.EX_MCX_VALUE AndAlso ExchangeDictionary.GetMarketId(lobjOrderInfo.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                                            CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.BoardLotQuantity)
                                        Else
                                            CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(1)

                                        End If
                                    Else
                                        CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(1)
                                    End If


                                Else
                                    CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(1)
                                End If
                            ElseIf strInstrument.Trim.Length > 0 AndAlso Long.Parse(strInstrument.Trim) > 0 Then
                                MyMessage.Show(UI_MSG_CONTRACT_NOT_ACTIVE, gstrMessageTitle, Text, CustomDialogIcons.Information)
                            End If
                            ' Currency prices are reformatted to four decimals with FormatNumber,
                            ' so "74.5" becomes "74.5000". An NA_VALUE price is not assigned, so
                            ' Price keeps its prior value. Other markets take the price string as
                            ' read.
                            If ExchangeDictionary.GetMarketId(lobjOrderInfo.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                                If strprice <> Constants.General.NA_VALUE Then CType(lobjOrderInfo, DerivativesOrderInfo).Price = FormatNumber(strprice, 4)
                                If pblnFetchBuyNSell Then
                                    If strTriggerPrice <> Constants.General.NA_VALUE Then CType(lobjOrderInfo, DerivativesOrderInfo).TriggerPrice = FormatNumber(strTriggerPrice, 4)
                                End If
                            Else
                                CType(lobjOrderInfo, DerivativesOrderInfo).Price = strprice
                                If pblnFetchBuyNSell Then
                                    CType(lobjOrderInfo, DerivativesOrderInfo).TriggerPrice = strTriggerPrice
                                End If
                            End If

                            CType(lobjOrderInfo, DerivativesOrderInfo).MWLegID = CStr(I)


                        ElseIf lobjOrderInfo.GetType Is GetType(DeptOrderEntry) Then
                            ' Debt and repo orders take only the price from this block. Neither
                            ' gets a trigger price, even when both sides were fetched.
                            CType(lobjOrderInfo, DeptOrderEntry).Price = strprice
                        ElseIf lobjOrderInfo.GetType Is GetType(RepoOrderEntry) Then
                            CType(lobjOrderInfo, RepoOrderEntry).Price = strprice
                        End If
                        ' An explicit caller side applies to the first built entry only and is
                        ' then cleared, so later entries follow the alternation. Because it is
                        ' applied after the price was read, it undoes the repo flip for that
                        ' entry. A buy request on a repo entry gives a BUY_VALUE ticket priced
                        ' from the BUY side.
                        If pintBuySellIndicator > 0 Then
                            lintBuySellIndicator = pintBuySellIndicator
                            pintBuySellIndicator = 0
                        End If
                        ' The numeric side is stored as text, then flipped for the next entry. A
                        ' sell request over three entries gives SELL, BUY, SELL. The flipped value
                        ' also picks the next entry's price side.
                        If lintBuySellIndicator = Constants.General.BUY_VALUE Then
                            lobjOrderInfo.BuySellIndicator = CStr(lintBuySellIndicator)
                            lintBuySellIndicator = Constants.General.SELL_VALUE
                        ElseIf lintBuySellIndicator = Constants.General.SELL_VALUE Then
                            lobjOrderInfo.BuySellIndicator = CStr(lintBuySellIndicator)
                            lintBuySellIndicator = Constants.General.BUY_VALUE
                        End If

                        ' Net position source. The window must be the active MDI entry, be
                        ' visible, and have IsShiftF1 set before its selected row turns this order
                        ' into a reverse order. The row is read with RecordHelper as field 0
                        ' volume, field 1 back office id and field 2 product type.
                        If lblnScripFromNetPos = True Then
                            If mblnNetPosition = True AndAlso Not mobjNetPosition Is Nothing AndAlso ActiveMDI = Constants.General.FrmNetPosition Then
                                If Not mobjNetPosition(Constants.General.FrmNetPosition) Is Nothing AndAlso CType(mobjNetPosition(Constants.General.FrmNetPosition), frmListNetPosition).Visible Then
                                    Dim frmobj As frmListNetPosition : frmobj = CType(mobjNetPosition(Constants.General.FrmNetPosition), frmListNetPosition)
                                    If frmobj.IsShiftF1 Then
                                        Dim lstrReverseData As String = frmobj.GetReverseOrderData
                                        Dim lstrBOId As String = Constants.General.NA_VALUE
                                        Dim lstrVol As String = Constants.General.NA_VALUE
                                        Dim lstrProdType As String = Constants.General.NA_VALUE

                                        Dim objFinalCol As New RecordHelper(lstrReverseData)


                                        lstrBOId = objFinalCol.getField(0, 1)
                                        lstrVol = objFinalCol.getField(0, 0)
                                        lstrProdType = objFinalCol.getField(0, 2)

                                        ' When the user has sub-users, a back office id equal to
                                        ' the user's own login id is replaced by BACK_OFFICE_ID.
                                        ' Otherwise the row's id is used as it stands.
                                        If mobjUserDetails.NumberOfSubUsers > 0 AndAlso lstrBOId = mobjUserDetails.UserLoginId Then
                                            lobjOrderInfo.BackOfficeId = Constants.General.BACK_OFFICE_ID
                                        Else
                                            lobjOrderInfo.BackOfficeId = lstrBOId
                                        End If


                                        ' A positive volume reverses with a SELL of the same
                                        ' volume text, so "50" gives SELL 50. A negative volume
                                        ' reverses with a BUY of its absolute value. Zero or
                                        ' non-numeric volume leaves side and volume as built,
                                        ' though the back office id is still set. The side here is
                                        ' the SELL or BUY constant, not the numeric value used
                                        ' above.
                                        If IsNumeric(lstrVol) AndAlso CLng(lstrVol) > 0 Then
                                            lobjOrderInfo.BuySellIndicator = Constants.General.SELL
                                            If (lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo)) Then
                                                CType(lobjOrderInfo, DerivativesOrderInfo).Volume = lstrVol
                                                CType(lobjOrderInfo, DerivativesOrderInfo).ReverseOrder = True

                                                ' Delivery is True only when the upper-cased product
                                                ' type equals PRODUCT_TYPE_CNC. NA_VALUE or any
                                                ' other type gives False.
                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = False

                                                End If
                                            Else
                                                CType(lobjOrderInfo, CashOrderInfo).Volume = lstrVol
                                                CType(lobjOrderInfo, CashOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = False

                                                End If

                                            End If

                                        ElseIf IsNumeric(lstrVol) AndAlso CLng(lstrVol) < 0 Then
                                            ' A negative volume goes through Decimal to Integer,
                                            ' so "-75" becomes -75 and then 75. A value beyond
                                            ' Integer range throws.
                                            Dim lintVol As Integer = CInt(CDec(lstrVol))

                                            lobjOrderInfo.BuySellIndicator = Constants.General.BUY
                                            If (lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo)) Then
                                                CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(System.Math.Abs(lintVol))
                                                CType(lobjOrderInfo, DerivativesOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = False

                                                End If

                                            Else
                                                CType(lobjOrderInfo, CashOrderInfo).Volume = CStr(System.Math.Abs(lintVol))
                                                CType(lobjOrderInfo, CashOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = False

                                                End If
                                            End If

                                        End If
                                        ' IsShiftF1 is cleared after the first entry that uses it.
                                        ' Only that entry in this call becomes a reverse order,
                                        ' and the next call starts without the flag.
                                        frmobj.IsShiftF1 = False
                                    End If
                                End If
                            End If
                            ' Trade-wise net position window: the same field reading and the same
                            ' back office, side, volume and delivery rules as the block above,
                            ' keyed on its own ActiveMDI value and form.
                            If mblnNetPosition_TradeWise = True AndAlso Not mobjNetPosition Is Nothing AndAlso ActiveMDI = Constants.General.FrmNetPosition_TradeWise Then
                                If Not mobjNetPosition(Constants.General.FrmNetPosition_TradeWise) Is Nothing AndAlso CType(mobjNetPosition(Constants.General.FrmNetPosition_TradeWise), frmListNetPosition_TradeWise).Visible Then
                                    Dim frmTradeWise As frmListNetPosition_TradeWise : frmTradeWise = CType(mobjNetPosition(Constants.General.FrmNetPosition_TradeWise), frmListNetPosition_TradeWise)
                                    If frmTradeWise.IsShiftF1 Then
                                        Dim lstrReverseData As String = frmTradeWise.GetReverseOrderData
                                        Dim lstrBOId As String = Constants.General.NA_VALUE
                                        Dim lstrVol As String = Constants.General.NA_VALUE
                                        Dim lstrProdType As String = Constants.General.NA_VALUE

                                        Dim objFinalCol As New RecordHelper(lstrReverseData)


                                        lstrBOId = objFinalCol.getField(0, 1)
                                        lstrVol = objFinalCol.getField(0, 0)
                                        lstrProdType = objFinalCol.getField(0, 2)

                                        If mobjUserDetails.NumberOfSubUsers > 0 AndAlso lstrBOId = mobjUserDetails.UserLoginId Then
                                            lobjOrderInfo.BackOfficeId = Constants.General.BACK_OFFICE_ID
                                        Else
                                            lobjOrderInfo.BackOfficeId = lstrBOId
                                        End If


                                        If IsNumeric(lstrVol) AndAlso CLng(lstrVol) > 0 Then
                                            lobjOrderInfo.BuySellIndicator = Constants.General.SELL
                                            If (lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo)) Then
                                                CType(lobjOrderInfo, DerivativesOrderInfo).Volume = lstrVol
                                                CType(lobjOrderInfo, DerivativesOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = False

                                                End If
                                            Else
                                                CType(lobjOrderInfo, CashOrderInfo).Volume = lstrVol
                                                CType(lobjOrderInfo, CashOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = False

                                                End If

                                            End If

                                        ElseIf IsNumeric(lstrVol) AndAlso CLng(lstrVol) < 0 Then
                                            Dim lintVol As Integer = CInt(CDec(lstrVol))

                                            lobjOrderInfo.BuySellIndicator = Constants.General.BUY
                                            If (lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo)) Then
                                                CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(System.Math.Abs(lintVol))
                                                CType(lobjOrderInfo, DerivativesOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, DerivativesOrderInfo).Delivery = False

                                                End If

                                            Else
                                                CType(lobjOrderInfo, CashOrderInfo).Volume = CStr(System.Math.Abs(lintVol))
                                                CType(lobjOrderInfo, CashOrderInfo).ReverseOrder = True

                                                If lstrProdType <> Constants.General.NA_VALUE AndAlso lstrProdType.ToUpper = Constants.General.PRODUCT_TYPE_CNC Then
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = True

                                                Else
                                                    CType(lobjOrderInfo, CashOrderInfo).Delivery = False

                                                End If
                                            End If

                                        End If
                                        ' Cleared the same way, so this window's selected row is
                                        ' used for one entry only.
                                        frmTradeWise.IsShiftF1 = False

                                    End If
                                End If
                            End If
                        ElseIf lblnScripFromStockList = True Then
                            ' User stocks source. The active child is matched by form Name, and
                            ' its order data has a different field order: field 0 is the back
                            ' office id and field 1 the volume. The side keeps the alternation
                            ' value.
                            If Not Me.ActiveMdiChild Is Nothing AndAlso CType(ActiveMdiChild, Form).Name = Constants.General.MY_USERSTOCKS Then
                                Dim lfrmUserStocks As frmUserStocks
                                lfrmUserStocks = CType(ActiveMdiChild, frmUserStocks)
                                Dim lstrReverseData As String = lfrmUserStocks.GetOrderData
                                Dim lstrBOId As String = Constants.General.NA_VALUE
                                Dim lstrVol As String = Constants.General.NA_VALUE
                                Dim lstrProdType As String = Constants.General.NA_VALUE

                                Dim objFinalCol As New RecordHelper(lstrReverseData)


                                lstrBOId = objFinalCol.getField(0, 0)
                                lstrVol = objFinalCol.getField(0, 1)

                                If (lobjOrderInfo.GetType Is GetType(DerivativesOrderInfo)) Then
                                    ' CLng normalises the volume text, so "010" becomes "10", and
                                    ' it throws on non-numeric data. Only cash orders are flagged
                                    ' as DP orders.
                                    CType(lobjOrderInfo, DerivativesOrderInfo).Volume = CStr(CLng(lstrVol))
                                    CType(lobjOrderInfo, DerivativesOrderInfo).BackOfficeId = lstrBOId
                                Else
                                    CType(lobjOrderInfo, CashOrderInfo).Volume = CStr(CLng(lstrVol))
                                    CType(lobjOrderInfo, CashOrderInfo).BackOfficeId = lstrBOId
                                    CType(lobjOrderInfo, CashOrderInfo).DPOrder = True
                                End If
                            End If

                        End If
                        ' One object is added per non-blank entry. List positions line up with '~'
                        ' positions only when no blank entries were skipped.
                        lstOrderInfo.Add(lobjOrderInfo)
                    End If
                End If
            Next

        End If

        ' Reached only when every cash and other-market entry found its master record.
        Return lstOrderInfo
    End Function

#End Region

End Class
