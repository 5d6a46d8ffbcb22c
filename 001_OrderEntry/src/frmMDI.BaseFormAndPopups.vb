' Part of the main form class. It keeps the fast order entry panel's OrderSent event wired to the
' broadcast-message handler, and turns a "~"-separated list of scrip keys into order info objects
' for order entry. GetCurrentlySelectedScriptPF works out the keys from its argument, from a
' market-id default or from a predefined fallback. It looks each one up in the scrip container
' board's details and fills a cash or derivatives order info with symbol, lot and price data,
' alternating buy and sell across entries. It reads the shared g_objCache, g_insScripBoard and
' g_insScripContainerBoard, so these must be set before supported keys are processed.
Option Strict Off
Option Explicit On
Imports Utilities
Imports ScripSearch
Imports Constants
Imports ContractSearch.ContractSearch
Imports BOCache.ScripDetailsCache
Imports CommonDialog
Imports GUI
Imports UserConfiguration
Imports LoginApp.modCommon

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "IBaseForm Interface"
    ''' <summary>
    ''' Re-subscribes the form's OrderSent handler on the shared fast order entry panel, so
    ''' g_frmFastOrderEntryPanel must already exist when this is called.
    ''' </summary>
    Public Sub EditFromListOrderForFastOrdEntry()
        ' Removing before adding keeps repeated calls from stacking copies. Without it, one sent
        ' order would run OrderSentShowBroadCastMsg once per call made here.
        RemoveHandler g_frmFastOrderEntryPanel.OrderSent, AddressOf OrderSentShowBroadCastMsg
        AddHandler g_frmFastOrderEntryPanel.OrderSent, AddressOf OrderSentShowBroadCastMsg

    End Sub


#End Region

#Region "Menu Popup System"

    ''' <summary>
    ''' Builds one order info per usable scrip key, in key order. Each key is split on "^" into
    ''' token, exchange id and market id, and needs at least these three parts or the indexing below
    ''' throws. Quantity and price arrive as strings and are assigned as given.
    ''' </summary>
    Public Function GetCurrentlySelectedScriptPF(Optional ByVal pstrKeysTEM As String = Nothing, Optional ByVal pintBuySellIndicator As Integer = 0, Optional ByVal pintMarketId As Integer = 0, Optional ByVal pstrquantitty As String = "0", Optional ByVal pstrprc As String = "0") As ArrayList

        Dim arrScripInfo As String()

        Dim arrScrips As String()
        Dim strToken As String
        Dim strExchangeS As String
        Dim strMarketId As String

        Dim objSec As Utilities.SecurityBase
        Dim objCont As Utilities.ContractBase
        Dim objOrderInfo As OrderEntry.OrderInfo = Nothing
        Dim arrOrders As ArrayList

        Dim lngBuySellIndicator As Integer


        ' A zero side means none was asked for, so the first order defaults to buy.
        If pintBuySellIndicator = 0 Then
            lngBuySellIndicator = Constants.General.BUY_VALUE
        Else
            lngBuySellIndicator = pintBuySellIndicator
        End If

        ' An empty string is treated like Nothing, so the keys fall back to the market-id default.
        If pstrKeysTEM IsNot Nothing AndAlso pstrKeysTEM.Length > 0 Then
            arrScrips = pstrKeysTEM.Split("~"c)
        Else
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                ' Equity markets use the NSE/ZALVITRO exchange id and derivative or commodity markets
                ' use the NFO/MCX one. Any other market id leaves the keys unchanged.
                pstrKeysTEM = VNC & Constants.Delimiter.SCRIPCODEDELIMSTR & g_objCache.GetExchangeId(EX_NSE_ZALVITRO_CAPS) & Constants.Delimiter.SCRIPCODEDELIMSTR & pintMarketId
            ElseIf pintMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse pintMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                pstrKeysTEM = FC & Constants.Delimiter.SCRIPCODEDELIMSTR & g_objCache.GetExchangeId(EX_NFO_MCX) & Constants.Delimiter.SCRIPCODEDELIMSTR & pintMarketId
            End If
            ' Market ids other than equity, derivative or commodity leave the keys Nothing here,
            ' which sends control to the predefined fallback below.
            If pstrKeysTEM IsNot Nothing Then
                arrScrips = pstrKeysTEM.Split("~"c)
            End If
        End If


        arrOrders = New ArrayList
        ' The fallback key is split on "|" rather than "~", so it yields a single entry unless its
        ' text contains that character.
        If arrScrips Is Nothing OrElse Not arrScrips.Length > 0 Then
            Dim strToConcat As String = Constants.PredefinedTradingNBSECash &
                                        Constants.Delimiter.SCRIPCODEDELIMSTR &
                                        EX_NSE &
                                        Constants.Delimiter.SCRIPCODEDELIMSTR &
                                        pintMarketId
            arrScrips = strToConcat.Split("|"c)
        End If
        If Not arrScrips Is Nothing Then
            If arrScrips.Length > 0 Then
                For iLoop As Integer = 0 To arrScrips.Length - 1
                    ' Blank or whitespace-only entries, such as those left by a trailing "~", are
                    ' skipped without taking a buy or sell side.
                    If arrScrips(iLoop) IsNot Nothing AndAlso arrScrips(iLoop).Trim.Length > 0 Then
                        arrScripInfo = arrScrips(iLoop).Split("^"c)

                        If Not arrScripInfo Is Nothing AndAlso arrScripInfo.Length > 0 Then
                            strToken = arrScripInfo(0)
                            strExchangeS = arrScripInfo(1)
                            strMarketId = arrScripInfo(2)

                            Dim strBuySellIndInv As String
                            Dim strmarketsw As String
                            Dim strscripstr As String
                            Dim strprice As String


                            If lngBuySellIndicator = Constants.General.BUY_VALUE Then
                                strBuySellIndInv = Constants.General.SELL
                            ElseIf lngBuySellIndicator = Constants.General.SELL_VALUE Then
                                strBuySellIndInv = Constants.General.BUY
                            End If

                            If Not g_insScripBoard Is Nothing Then

                                If g_insScripBoard.MarketWatchType = Constants.MarketWatchType.NormalWatchType Then
                                    strmarketsw = g_objCache.GetExchangeString(strExchangeS)
                                Else
                                    strmarketsw = Constants.EMPTY
                                End If

                                strscripstr = Constants.Delimiter.SCRIPCODEDELIMSTR & strMarketId & Constants.Delimiter.SCRIPCODEDELIMSTR & strToken & Constants.Delimiter.SCRIPCODEDELIMSTR & strExchangeS


                                Try
                                    strprice = pstrprc
                                Catch ex As Exception
                                    strprice = Constants.EMPTY
                                End Try
                            End If

                            ' With Option Strict Off, the trimmed market id text is compared with
                            ' the numeric market constants by conversion. Exchange and market ids
                            ' must parse as integers for the lookup, or Integer.Parse throws.
                            If strMarketId.Trim() = Constants.General.MKT_EQUITY_VALUE Then
                                objSec = CType(g_insScripContainerBoard.ScriptDetails.GetScript(Integer.Parse(strExchangeS), strToken, Integer.Parse(strMarketId)), Utilities.SecurityBase)
                                objOrderInfo = New OrderEntry.CashOrderInfo
                                CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo = objSec
                            ElseIf strMarketId.Trim() = Constants.General.MKT_DERIVATIVE_VALUE OrElse strMarketId.Trim() = Constants.General.MKT_COMMODITIES_VALUE Then
                                objCont = CType(g_insScripContainerBoard.ScriptDetails.GetScript(Integer.Parse(strExchangeS), strToken, Integer.Parse(strMarketId)), Utilities.ContractBase)
                                objOrderInfo = New OrderEntry.DerivativesOrderInfo
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo = objCont
                            Else
                                ' Keys for any other market add nothing and skip the side flip
                                ' below, so the next usable key takes the side this one would have
                                ' had.
                                Continue For
                            End If
                            objOrderInfo.Exchange = strExchangeS
                            objOrderInfo.Market = strMarketId
                            objOrderInfo.Token = strToken
                            ' The exact-type check means a subclass of either order info type
                            ' would get none of the fields filled below.
                            If objOrderInfo.GetType Is GetType(OrderEntry.CashOrderInfo) Then
                                If Not CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo Is Nothing Then
                                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Symbol = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Symbol
                                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Series = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Series
                                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Token = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Id
                                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Volume = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.BoardLotQuantity
                                Else
                                    ' A missing security gives a message only when the token
                                    ' parses to a positive number; the order is still added,
                                    ' without symbol or series. A non-numeric token makes
                                    ' Long.Parse throw.
                                    If strToken.Trim.Length > 0 AndAlso Long.Parse(strToken.Trim) > 0 Then
                                        MyMessage.Show(Constants.MessegeStrings.InvalidToken, g_objMessageCache, Text, CustomDialogIcons.Information)
                                    End If
                                End If
                                ' The quantity argument always replaces the board-lot volume set
                                ' above, so with the default "0" a cash order ends with volume
                                ' "0".
                                CType(objOrderInfo, OrderEntry.CashOrderInfo).Volume = pstrquantitty
                                CType(objOrderInfo, OrderEntry.CashOrderInfo).Price = pstrprc
                            ElseIf objOrderInfo.GetType Is GetType(OrderEntry.DerivativesOrderInfo) Then
                                If Not CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo Is Nothing Then
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).InstrumentName = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Symbol = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Name = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Name
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ExpiryDate = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.DisplayExpiryDate
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).StrikePrice = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.StrikePrice
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).OptionType = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType
                                    'Donot set volume in case of mcx as we are doing cash calculations for this
                                    If objOrderInfo.Exchange.Trim.ToUpper = Constants.General.EX_MCX.Trim.ToUpper Then
                                        CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Volume = 1
                                    Else
                                        ' Other derivative exchanges take the contract's board
                                        ' lot, and the quantity argument is never applied to
                                        ' derivative orders.
                                        CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Volume = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.BoardLotQuantity
                                    End If
                                Else
                                    ' As with cash orders, the entry is kept with empty contract
                                    ' fields when the lookup finds nothing.
                                    If strToken.Trim.Length > 0 AndAlso Long.Parse(strToken.Trim) > 0 Then
                                        MyMessage.Show(Constants.MessegeStrings.InvalidContractToken, g_objMessageCache, Text, CustomDialogIcons.Information)
                                    End If
                                End If
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = pstrprc
                            End If

                            ' The requested side applies to the first added order only, because
                            ' the argument is cleared here. For example, a sell request over three
                            ' keys gives sell, buy, sell, and no request gives buy, sell, buy.
                            If pintBuySellIndicator > 0 Then
                                lngBuySellIndicator = pintBuySellIndicator
                                pintBuySellIndicator = 0
                            End If
                            ' A side value that is neither buy nor sell is not set on the order
                            ' and never flips, so every later order is left without a side too.
                            If lngBuySellIndicator = Constants.General.BUY_VALUE Then
                                objOrderInfo.BuySellIndicator = lngBuySellIndicator
                                lngBuySellIndicator = Constants.General.SELL_VALUE
                            ElseIf lngBuySellIndicator = Constants.General.SELL_VALUE Then
                                objOrderInfo.BuySellIndicator = lngBuySellIndicator
                                lngBuySellIndicator = Constants.General.BUY_VALUE
                            End If

                            arrOrders.Add(objOrderInfo)
                        End If
                    End If
                Next iLoop
            End If
        End If

        ' The list can be empty, for example when every key names an unsupported market.
        Return arrOrders

    End Function

#End Region


End Class
