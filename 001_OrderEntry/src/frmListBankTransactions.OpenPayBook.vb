' Drives the payment list screen of the transactions form. The screen is opened with a set of
' filters, and the form either reloads it or reuses it: OpenPaymentList and the dated OpenPayBook
' always reload, while the undated OpenPayBook asks IsDublicateScreenOpened whether the current
' filters in marrstrSelectedFilters already cover the requested contract. A reload clears or fills
' objUserInput, calls CombinedPageDataRetriever and then ListPaymnts. GetValue exposes the
' selected row's exchange, market, segment, token, symbol, key and the shared totals to key-mapped
' actions, with column names resolved through the base form's FormColumnMap. The remaining methods
' keep the grid focused with a row selected, gather the selected contracts for an order book
' window, and copy an order number to the clipboard.
#Region "Imports"

Imports System.Runtime.InteropServices
Imports GUI
Imports Utilities
Imports Constants
Imports Search
Imports KeyMaps

#End Region

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Member Variables..."

    ''' <summary>
    ''' Built by SelectedOrdersData from the contracts just gathered, and replaced on each call that
    ''' finds at least one contract.
    ''' </summary>
    Private mobjOrderBookMW As TemporaryMW
    ''' <summary>
    ''' Wraps mobjSelectedScripts for the TemporaryMW constructor and is rebuilt together with
    ''' mobjOrderBookMW.
    ''' </summary>
    Private mobjScriptSearchArgs As SearchEventArgs
    ''' <summary>
    ''' Replaced with a new collection at the start of every GetSelectedOrders call, then filled
    ''' with distinct contracts from the selected rows.
    ''' </summary>
    Private mobjSelectedScripts As Utilities.ScriptCollection

    ''' <summary>
    ''' The Alias binds the user32 SetFocus entry point to a different name, which keeps it apart
    ''' from this form's own public SetFocus method.
    ''' </summary>
    Private Declare Function SetFocusAPI Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

    ''' <summary>
    ''' Shared, so every instance of this form sees the same totals. GetValue returns these only
    ''' when the grid has rows and the matching column index is zero or more.
    ''' </summary>
    Private Shared mlngTotalQty As Long
    Private Shared mlngTotalPendingQty As Long
    Private Shared mdecTotalValue As Decimal

#End Region

#Region " Order Functions..."

#Region " List book "

#Region " List book "

    ''' <summary>
    ''' Opens the list with every filter empty. Val of an empty id is zero, so the undated
    ''' OpenPayBook looks up no contract, takes its reload branch, and sets the exchange, market and
    ''' segment to their ALL_ constants.
    ''' </summary>
    Public Sub OpenPaymentList(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)

        Infrastructure.Logger.WriteLog(PlaceLog(782))

        ' Seventeen string arguments select the overload without start and end times, which is the
        ' one that checks IsDublicateScreenOpened.
        OpenPayBook(Constants.General.EMPTY, _
                   Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY, _
                    Constants.General.EMPTY)

    End Sub

    ''' <summary>
    ''' The dated overload reloads every time without asking IsDublicateScreenOpened. It passes the
    ''' start and end times on as formatted strings. The expiry, strike and option type it hands on
    ''' come from objUserInput, which this method fills from the contract lookup, rather than from
    ''' the matching parameters.
    ''' </summary>
    Public Sub OpenPayBook(ByVal pstrBackOfficeId As String, _
                               ByVal pstrExchangeId As String, _
                               ByVal pstrMarketId As String, _
                               ByVal pstrSegmentId As String, _
                               ByVal pstrToken As String, _
                               ByVal pstrSymbol As String, _
                               ByVal pstrSeries As String, _
                               ByVal pstrInstrumentType As String, _
                               ByVal pstrExpiryDate As String, _
                               ByVal pstrStrikePrice As String, _
                               ByVal pstrOptionType As String, _
                               ByVal pstrBuySellIndicator As String, _
                               ByVal pstrIntraDay As String, _
                               ByVal pstrGroup As String, _
                               ByVal pstrBookType As String, _
                               ByVal pstrAggregate As String, _
                               ByVal pstrStatus As String, _
                               ByVal pobjStartTime As Date, _
                               ByVal pobjEndTime As Date)
        Me.SetSymbol = pstrSymbol
        Me.SetSeries = pstrSeries
        ' An empty id becomes the matching ALL_ constant. Any other id is turned into its display
        ' string by UtilityEMS.
        If pstrExchangeId = Constants.General.EMPTY Then
            Me.objUserInput.selectedExchange = Constants.General.ALL_EXCHANGE
        Else
            Me.objUserInput.selectedExchange = FastTrade.UtilityEMS.GetExchangeString(pstrExchangeId)
        End If
        If pstrMarketId = Constants.General.EMPTY Then
            Me.objUserInput.selectedMarket = Constants.General.ALL_MARKET
        Else
            Me.objUserInput.selectedMarket = FastTrade.UtilityEMS.GetMarketString(pstrMarketId)
        End If
        If pstrSegmentId = Constants.General.EMPTY Then
            Me.objUserInput.selectedSegment = Constants.General.ALL_SEGMENT
        Else
            Me.objUserInput.selectedSegment = FastTrade.UtilityEMS.GetSegmentString(pstrSegmentId)
        End If
        Me.objUserInput.SelectedSymbol = pstrSymbol
        ' Expiry, strike and option type are blanked first, so values from an earlier opening do
        ' not survive when no contract is found below.
        Me.objUserInput.SelectedDisplayExpiryDate = Constants.General.EMPTY
        Me.objUserInput.SelectedDisplayStrikePrice = Constants.General.EMPTY
        Me.objUserInput.SelectedOptionType = Constants.General.EMPTY
        ' Val reads a leading number and gives 0 for empty or non-numeric text, so the lookup
        ' needs exchange > 0, market > 1 and token > 0. For example, exchange "1", market "1",
        ' token "500" skips the lookup, because 1 is not greater than 1.
        If Val(pstrExchangeId) > 0 AndAlso Val(pstrMarketId) > 1 AndAlso Val(pstrToken) > 0 Then
            Dim objScript As ContractBase
            objScript = FastTrade.Scripts.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
            If objScript IsNot Nothing Then
                Me.objUserInput.SelectedDisplayExpiryDate = objScript.DisplayExpiryDate
                Me.objUserInput.SelectedOptionType = objScript.OptionType
                ' The strike is copied only when it is neither DEFAULT_LONG_VALUE nor
                ' NOT_AVILABLE. In those cases SelectedDisplayStrikePrice stays empty.
                If Not objScript.DisplayStrikePrice = DEFAULT_LONG_VALUE AndAlso Not objScript.DisplayStrikePrice = Constants.General.NOT_AVILABLE Then
                    Me.objUserInput.SelectedDisplayStrikePrice = CStr(objScript.DisplayStrikePrice)
                End If
            End If
        End If
        Me.objUserInput.LoginDetails = FastTrade.objLoginDetails
        ' Nothing or whitespace becomes EMPTY first, so the Trim calls that follow never run on
        ' Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = Constants.General.ZERO Then
            pstrBackOfficeId = Constants.General.EMPTY
        End If
        Me.objUserInput.SelectedAccount = pstrBackOfficeId

        ' With no account given, the selected account falls back to the login account prefix when
        ' that prefix is non-blank. The retriever below still receives the empty pstrBackOfficeId.
        If pstrBackOfficeId.Trim.Length = Constants.General.ZERO Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > Constants.General.ZERO Then
                Me.objUserInput.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = Me.objUserInput.SelectedAccount
        End If

        ' Only the time of day of each Date is kept, in DATETIME_HHMMSS_FORMAT. The undated
        ' overload sends EMPTY in these two positions instead.
        Dim strStartTime As String = pobjStartTime.ToString(Constants.General.DATETIME_HHMMSS_FORMAT)
        Dim strEndTime As String = pobjEndTime.ToString(Constants.General.DATETIME_HHMMSS_FORMAT)

        ' The retriever receives SelectedStrikePrice and SelectedLongExpiryDate from objUserInput,
        ' not the display values set above.
        CombinedPageDataRetriever(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, Me.objUserInput.SelectedDisplayExpiryDate, Me.objUserInput.SelectedStrikePrice, Me.objUserInput.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.objUserInput.SelectedLongExpiryDate, Nothing, strStartTime, strEndTime)


        Me.Visible = True
        ' If the form is already in CharacteristicFastTradeList, it is removed and added again, so
        ' it ends up once and as the last entry.
        If FastTrade.CharacteristicFastTradeList IsNot Nothing AndAlso Not FastTrade.CharacteristicFastTradeList.Contains(Me) Then
            FastTrade.CharacteristicFastTradeList.Add(Me)
        Else
            FastTrade.CharacteristicFastTradeList.Remove(Me)
            FastTrade.CharacteristicFastTradeList.Add(Me)
        End If

        Me.Invalidate()

        ' Rows are loaded only after the retriever has been given the filters and the form is
        ' visible.
        Call ListPaymnts(False, False, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Nothing)
    End Sub

    ''' <summary>
    ''' Either clears and reloads the list, or only brings the open screen forward. The choice
    ''' depends on whether a contract was found and on IsDublicateScreenOpened. Only the reuse
    ''' branch moves the form in CharacteristicFastTradeList.
    ''' </summary>
    Public Sub OpenPayBook(ByVal pstrBackOfficeId As String, _
                               ByVal pstrExchangeId As String, _
                               ByVal pstrMarketId As String, _
                               ByVal pstrSegmentId As String, _
                               ByVal pstrToken As String, _
                               ByVal pstrSymbol As String, _
                               ByVal pstrSeries As String, _
                               ByVal pstrInstrumentType As String, _
                               ByVal pstrExpiryDate As String, _
                               ByVal pstrStrikePrice As String, _
                               ByVal pstrOptionType As String, _
                               ByVal pstrBuySellIndicator As String, _
                               ByVal pstrIntraDay As String, _
                               ByVal pstrGroup As String, _
                               ByVal pstrBookType As String, _
                               ByVal pstrAggregate As String, _
                               ByVal pstrStatus As String)
        Dim objScript As IScript = Nothing
        ' The contract is looked up only when exchange, token and market are all non-zero (an
        ' empty one, as the payments list sends them, is zero). Otherwise objScript stays Nothing
        ' and the list is always reloaded.
        If Val(pstrExchangeId) <> 0 AndAlso Val(pstrToken) <> 0 AndAlso Val(pstrMarketId) <> 0 Then
            objScript = FastTrade.Scripts.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
        End If
        ' Despite the variable's name, True means the current filters do not cover the contract.
        ' For example, with slots 0, 2 and 6 of marrstrSelectedFilters all blank, the function
        ' returns True and the screen is reloaded.
        Dim blnDublicateOrder As Boolean = IsDublicateScreenOpened(objScript)

        ' Reload when there is no contract to compare against, or when the filters differ from it.
        ' Otherwise the current rows are kept as they are.
        If IsNothing(objScript) OrElse blnDublicateOrder Then
            Infrastructure.Logger.WriteLog("")

            ' Old rows are removed before the filters change, so rows from the earlier filter set
            ' are not shown next to the new ones.
            CombinedListView.ClearObjects()
            Me.SetSymbol = pstrSymbol
            Me.SetSeries = pstrSeries
            If pstrExchangeId = Constants.General.EMPTY Then
                Me.objUserInput.selectedExchange = Constants.General.ALL_EXCHANGE
            Else
                Me.objUserInput.selectedExchange = FastTrade.UtilityEMS.GetExchangeString(pstrExchangeId)
            End If
            If pstrMarketId = Constants.General.EMPTY Then
                Me.objUserInput.selectedMarket = Constants.General.ALL_MARKET
            Else
                Me.objUserInput.selectedMarket = FastTrade.UtilityEMS.GetMarketString(pstrMarketId)
            End If
            If pstrSegmentId = Constants.General.EMPTY Then
                Me.objUserInput.selectedSegment = Constants.General.ALL_SEGMENT
            Else
                Me.objUserInput.selectedSegment = FastTrade.UtilityEMS.GetSegmentString(pstrSegmentId)
            End If
            Me.objUserInput.SelectedSymbol = pstrSymbol
            Me.objUserInput.SelectedDisplayExpiryDate = Constants.General.EMPTY
            Me.objUserInput.SelectedDisplayStrikePrice = Constants.General.EMPTY
            Me.objUserInput.SelectedOptionType = Constants.General.EMPTY
            ' The objScript reused here came from a lookup that needs only non-zero ids, but
            ' filling expiry and option type also needs market > 1. It relies on the contract
            ' being a ContractBase.
            If Val(pstrExchangeId) > 0 AndAlso Val(pstrMarketId) > 1 AndAlso Val(pstrToken) > 0 Then
                Dim objScript1 As ContractBase = objScript
                If objScript1 IsNot Nothing Then
                    Me.objUserInput.SelectedDisplayExpiryDate = objScript1.DisplayExpiryDate
                    Me.objUserInput.SelectedOptionType = objScript1.OptionType
                    If Not objScript1.DisplayStrikePrice = DEFAULT_LONG_VALUE AndAlso Not objScript1.DisplayStrikePrice = Constants.General.NOT_AVILABLE Then
                        Me.objUserInput.SelectedDisplayStrikePrice = CStr(objScript1.DisplayStrikePrice)
                    End If
                End If
            End If
            Me.objUserInput.LoginDetails = FastTrade.objLoginDetails
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = Constants.General.ZERO Then
                pstrBackOfficeId = Constants.General.EMPTY
            End If
            Me.objUserInput.SelectedAccount = pstrBackOfficeId

            If pstrBackOfficeId.Trim.Length = Constants.General.ZERO Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > Constants.General.ZERO Then
                    Me.objUserInput.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = Me.objUserInput.SelectedAccount
            End If
            ' Empty start and end times are sent here, unlike the dated overload, which formats
            ' its two Date arguments.
            CombinedPageDataRetriever(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, Me.objUserInput.SelectedDisplayExpiryDate, Me.objUserInput.SelectedStrikePrice, Me.objUserInput.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.objUserInput.SelectedLongExpiryDate, Nothing, Constants.General.EMPTY, Constants.General.EMPTY)
            Me.Visible = True
            Me.Invalidate()
            Call ListPaymnts(False, False, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Constants.General.EMPTY, Nothing)

        Else
            ' Reuse path: nothing is reloaded. The form is shown, activated, moved to the end of
            ' CharacteristicFastTradeList, and the grid takes focus.
            Me.Visible = True
            Me.Activate()
            If FastTrade.CharacteristicFastTradeList IsNot Nothing AndAlso Not FastTrade.CharacteristicFastTradeList.Contains(Me) Then
                FastTrade.CharacteristicFastTradeList.Add(Me)
            Else
                FastTrade.CharacteristicFastTradeList.Remove(Me)
                FastTrade.CharacteristicFastTradeList.Add(Me)
            End If

            Me.Invalidate()
            CombinedListView.Focus()

        End If


    End Sub

    ''' <summary>
    ''' Returns True when the filters held in marrstrSelectedFilters do not already cover the given contract, which
    ''' makes the caller clear and reload the list. False means the open screen is reused as it is.
    ''' Slots 0, 2, 3, 4, 5, 6 and 7 are compared against the exchange, symbol, expiry, instrument
    ''' segment, strike, market string and option type. marrstrSelectedFilters must hold at least eight elements.
    ''' </summary>
    Private Function IsDublicateScreenOpened(ByRef pobjScript As IScript) As Boolean
        ' Starts as False. The branches below only ever set it to True, never back to False.
        Dim blnResult As Boolean = False
        Dim strExchange As String = Constants.General.EMPTY
        Dim strSegment As String = Constants.General.EMPTY

        ' Without a contract, both strings stay EMPTY. strSegment holds the market string and is
        ' compared against slot 6.
        If pobjScript IsNot Nothing Then
            strExchange = FastTrade.UtilityEMS.GetExchangeString(pobjScript.ExchangeId)
            strSegment = FastTrade.UtilityEMS.GetMarketString(pobjScript.MarketId)
        End If
        Try

            ' First chain, where the first matching branch wins. A reload is needed when:
            ' exchange, segment and symbol are all blank; or they are ALL, ALL and empty while a
            ' contract is given; or a specific exchange filter differs from the contract's
            ' exchange; or a symbol filter does not match.
            If String.IsNullOrWhiteSpace(marrstrSelectedFilters(0)) AndAlso String.IsNullOrWhiteSpace(marrstrSelectedFilters(6)) AndAlso String.IsNullOrWhiteSpace(marrstrSelectedFilters(2)) Then
                blnResult = True
            ElseIf UCase(marrstrSelectedFilters(0)) = Constants.General.ALL_EXCHANGE AndAlso UCase(marrstrSelectedFilters(6)) = Constants.General.ALL_SEGMENT AndAlso marrstrSelectedFilters(2).Trim.Length = 0 AndAlso        'Symbol is Empty
                    pobjScript IsNot Nothing Then
                blnResult = True
            ElseIf marrstrSelectedFilters(0) IsNot Nothing AndAlso marrstrSelectedFilters(0).Trim.Length > Constants.General.ZERO AndAlso      'Input is exchange
                       UCase(marrstrSelectedFilters(0)) <> Constants.General.ALL_EXCHANGE AndAlso
                       (strExchange) <> marrstrSelectedFilters(0).Trim.ToUpper Then 'Exchange is other than selected in current screen.
                blnResult = True
            ElseIf marrstrSelectedFilters(2) IsNot Nothing AndAlso marrstrSelectedFilters(2).Trim.Length > Constants.General.ZERO AndAlso      'Input is symbol
                       pobjScript IsNot Nothing Then
                ' Commodity contracts must match the symbol filter exactly. Other contracts only
                ' need to contain it. For example, filter "REL" against symbol "RELIANCE" gives
                ' IndexOf 0, so no reload, while symbol "INFY" gives -1, so reload.
                If pobjScript.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then                             'Commodity Homogeneous Token - Search Based on Contract Description
                    If Not pobjScript.Symbol.Trim.ToUpper = marrstrSelectedFilters(2).Trim.ToUpper Then
                        blnResult = True
                    End If
                Else
                    If pobjScript.Symbol.Trim.ToUpper.IndexOf(marrstrSelectedFilters(2).Trim.ToUpper) = -1 Then 'Symbol other than selected in current screen. 
                        blnResult = True
                    End If
                End If
            End If
            ' Second chain, evaluated whatever the first chain decided. An empty symbol filter
            ' facing a contract that has a symbol forces a reload. So does a specific segment
            ' filter that differs from the contract's market string.
            If marrstrSelectedFilters(2) IsNot Nothing AndAlso marrstrSelectedFilters(2).Trim.Length = Constants.General.ZERO AndAlso
                   pobjScript IsNot Nothing AndAlso pobjScript.Symbol.Trim.Length > Constants.General.ZERO Then
                blnResult = True
            ElseIf marrstrSelectedFilters(6) IsNot Nothing AndAlso marrstrSelectedFilters(6).Trim.Length > Constants.General.ZERO AndAlso     'Input is segment
                       UCase(marrstrSelectedFilters(6)) <> Constants.General.ALL_SEGMENT AndAlso
                       (strSegment.Trim.ToUpper) <> marrstrSelectedFilters(6).Trim.ToUpper Then 'Segment other than selected in current screen. 
                blnResult = True
            ElseIf pobjScript IsNot Nothing AndAlso pobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE Then 'Input is Derivative
                Dim objDerivativeScript As ContractBase = pobjScript
                If marrstrSelectedFilters(3) IsNot Nothing AndAlso marrstrSelectedFilters(3).Trim.Length > Constants.General.ZERO AndAlso
                       (objDerivativeScript.DisplayExpiryDate.Trim.ToUpper) <> marrstrSelectedFilters(3).Trim.ToUpper Then  'Expiry other than selected in current screen.
                    blnResult = True
                End If
                If marrstrSelectedFilters(5) IsNot Nothing AndAlso marrstrSelectedFilters(5).Trim.Length > Constants.General.ZERO AndAlso
                       UCase(marrstrSelectedFilters(5)) <> Constants.General.ALL_SEGMENT AndAlso
                       FastTrade.UtilityEMS.GetSegmentString(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objDerivativeScript.InstrumentName, Constants.General.SEGMENT_NONE, Constants.General.EMPTY)).ToString.Trim.ToUpper <> marrstrSelectedFilters(5).Trim.ToUpper Then
                    blnResult = True
                End If
                ' The strike is compared only when slot 4 is numeric. For example, a strike shown
                ' as "100" compared against CDec("100") counts as equal, so no reload.
                If marrstrSelectedFilters(4) IsNot Nothing AndAlso marrstrSelectedFilters(4).Trim.Length > Constants.General.ZERO AndAlso IsNumeric(marrstrSelectedFilters(4)) Then
                    If Not (objDerivativeScript.DisplayStrikePrice.ToString.Trim.ToUpper) = CDec(marrstrSelectedFilters(4).Trim.ToUpper) Then               'Strike other than selected in current screen.
                        blnResult = True
                    End If
                End If
                ' Only the first character of the contract's option type is compared. For example,
                ' filter "CE" against option type "CE" starts with "C" and matches, while option
                ' type "PE" does not and forces a reload.
                If marrstrSelectedFilters(7) IsNot Nothing AndAlso marrstrSelectedFilters(7).Trim.Length > Constants.General.ZERO AndAlso
                     Not String.IsNullOrWhiteSpace(objDerivativeScript.OptionType) AndAlso
                       Not (marrstrSelectedFilters(7).Trim.StartsWith(objDerivativeScript.OptionType.ToCharArray()(0))) Then       'Option Type other than selected in current screen.
                    blnResult = True
                End If
            End If

            Return blnResult
        Catch Ex As Exception
            Infrastructure.Logger.WriteLog(PlaceLog(842) + Ex.Message)
        End Try

        ' Any exception, including a missing or short marrstrSelectedFilters, ends here, so the open screen is reused
        ' rather than reloaded.
        Return False

    End Function


    ''' <summary>
    ''' Returns the value of a named field for the selected grid row, or Nothing. The name is
    ''' resolved to a grid column through the base form's FormColumnMap. A map with a blank
    ''' ActualColumnName makes the lookup return Nothing, and so does FastTrade.FormControlNMethods
    ''' being Nothing.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objValue As Object = Nothing

        Try


            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > Constants.General.ZERO Then
                Dim objControlMap As FormColumnMap
                Dim strColumnName As String = Constants.General.EMPTY
                Dim blnIsNameExist As Boolean = False

                If FastTrade.FormControlNMethods IsNot Nothing Then
                    objControlMap = CType(MyBase.GetValue(pstrName, Constants.General.EMPTY), FormColumnMap)
                    If Not objControlMap Is Nothing Then
                        strColumnName = objControlMap.ActualColumnName
                        If strColumnName.Trim.Length > Constants.General.ZERO Then blnIsNameExist = True
                    Else
                        ' A name with no map entry is used directly as the column name.
                        strColumnName = pstrName
                        blnIsNameExist = True
                    End If
                End If

                If blnIsNameExist Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMapConstants.EXCHANGE.ToUpper    'Exchange
                            ' The exchange text shown in the grid is turned back into an exchange
                            ' id.
                            Dim objText As String = CombinedListView.GetSelectedValue(strColumnName)
                            objValue = FastTrade.UtilityEMS.GetExchangeId(objText)
                            Exit Select
                        Case KeyMapConstants.MARKET.ToUpper    'Market
                            ' The market is rebuilt in two steps: the column text goes to a
                            ' segment id, then the segment id plus the row's instrument name go to
                            ' a market id. A blank segment id leaves objValue as Nothing.
                            Dim objText As String = CombinedListView.GetSelectedValue(strColumnName)
                            objText = FastTrade.UtilityEMS.GetSegmentId(objText)
                            If Not String.IsNullOrWhiteSpace(objText) Then
                                Dim strInstrumentName As String = CombinedListView.GetSelectedValue(KeyMapConstants.INSTRUMENT_NAME)
                                objValue = CStr(FastTrade.UtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(objText, strInstrumentName))
                            End If
                            Exit Select
                        Case KeyMapConstants.SEGMENT.ToUpper    'Segment
                            Dim objText As String = CombinedListView.GetSelectedValue(strColumnName)
                            objValue = FastTrade.UtilityEMS.GetSegmentId(objText)
                            Exit Select
                        Case KeyMapConstants.TOKEN.ToUpper    'Token
                            ' The token is returned as the raw grid text.
                            Dim objText As String = CombinedListView.GetSelectedValue(strColumnName)
                            objValue = objText
                            Exit Select
                        Case KeyMapConstants.SYMBOL.ToUpper    'Symbol
                            ' Derivative rows take the symbol from the contract found by exchange,
                            ' token and market, each read through recursive GetValue calls. Other
                            ' rows use the grid text. If the market cannot be compared or
                            ' converted as a number, the code throws and the Catch also falls back
                            ' to the grid text.
                            Try
                                If CStr(GetValue(KeyMapConstants.MARKET)) > Constants.General.MKT_EQUITY_VALUE Then
                                    Dim objScript As IScript
                                    objScript = FastTrade.Scripts.GetScript(CInt(GetValue(KeyMapConstants.EXCHANGE)), CLng(GetValue(KeyMapConstants.TOKEN)), CInt(GetValue(KeyMapConstants.MARKET)))
                                    If objScript IsNot Nothing Then
                                        objValue = objScript.Symbol
                                    End If
                                Else
                                    objValue = CombinedListView.GetSelectedValue(strColumnName)
                                End If
                            Catch ex As Exception
                                objValue = CombinedListView.GetSelectedValue(strColumnName)
                            End Try
                            Exit Select
                        Case KeyMapConstants.KEY    'Token+Exchange+Market
                            ' Joins token, exchange and market with UNDERSCORE, in the same order
                            ' GetSelectedOrders uses for its keys. For example, "500", "1" and "2"
                            ' become "500", UNDERSCORE, "1", UNDERSCORE, "2". If any part is
                            ' blank, the result is Nothing.
                            Dim strToken As String = CStr(GetValue(KeyMapConstants.TOKEN))
                            Dim strExchange As String = CStr(GetValue(KeyMapConstants.EXCHANGE))
                            Dim strMarket As String = CStr(GetValue(KeyMapConstants.MARKET))

                            If Not strToken Is Nothing AndAlso strToken.Trim.Length > Constants.General.ZERO AndAlso Not strExchange Is Nothing AndAlso strExchange.Trim.Length > Constants.General.ZERO AndAlso Not strMarket Is Nothing AndAlso strMarket.Trim.Length > Constants.General.ZERO Then
                                objValue = strToken & Constants.General.UNDERSCORE & strExchange & Constants.General.UNDERSCORE & strMarket
                            End If
                            'setting value for the key
                            Exit Select
                            'To set the total position Qty
                        Case KeyMapConstants.TOTALQTY

                            ' 0 for an empty grid. For a grid with rows, EMPTY when the total
                            ' column index is negative, otherwise the shared running total. The
                            ' pending-quantity and value cases below follow the same rule.
                            objValue = 0

                            If CombinedListView.GetItemCount > Constants.General.ZERO Then

                                If mshtTotalQtyColumnIndex >= Constants.General.ZERO Then
                                    objValue = mlngTotalQty
                                Else
                                    objValue = Constants.General.EMPTY
                                End If

                            End If

                            Exit Select

                        Case KeyMapConstants.TOTALPENDINGQTY

                            objValue = 0

                            If CombinedListView.GetItemCount > Constants.General.ZERO Then

                                If mshtTotalPendingQtyColumnIndex >= Constants.General.ZERO Then
                                    objValue = mlngTotalPendingQty
                                Else
                                    objValue = Constants.General.EMPTY
                                End If

                            End If

                            Exit Select
                            'To set the total position value

                        Case KeyMapConstants.TOTALVALUE

                            objValue = 0

                            If CombinedListView.GetItemCount > Constants.General.ZERO Then

                                If mshtTotalValueColumnIndex >= Constants.General.ZERO Then
                                    objValue = mdecTotalValue
                                Else
                                    objValue = Constants.General.EMPTY
                                End If

                            End If

                            Exit Select

                        Case Else
                            ' Any other name returns the selected row's text in the resolved
                            ' column.
                            objValue = CombinedListView.GetSelectedValue(strColumnName)
                    End Select

                End If

            End If

        Catch ex As Exception
            ' On any failure, the method returns whatever objValue held when the exception
            ' occurred, often Nothing.
            Infrastructure.Logger.WriteLog(PlaceLog(2088) + ex.Message)
        End Try

        Return objValue

    End Function

    ''' <summary>
    ''' Get AggregateGrid selected column Value.
    ''' </summary> 
    Private Function GetAggregateGridSelectedValue() As String
        ' Counts every row in CombinedListView.Items whose first column is non-blank, whether or
        ' not the row is selected. For example, three rows with two non-blank give ORDERS_SELECTED
        ' followed by 2. No such rows gives EMPTY.
        Dim strValue As String = Constants.General.EMPTY
        Dim intCountSelectedIndex As Integer = Constants.General.ZERO
        Dim lvi As ListViewItem

        For Each lvi In CombinedListView.Items
            If lvi.SubItems(0).Text.Trim.Length > Constants.General.ZERO Then intCountSelectedIndex = intCountSelectedIndex + Constants.General.ONE
        Next

        If intCountSelectedIndex > Constants.General.ZERO Then strValue = Constants.General.ORDERS_SELECTED & intCountSelectedIndex
        Return strValue

    End Function

    Private Sub frmPayBook_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Marks this screen as the current working screen. When the panic option is set, it also
        ' clears the selected account before the grid takes focus.
        FastTrade.CurrentWorkingScreen = FastTrade.ConstantStrings.strScreenPayBook

        If FastTrade.IsPanicChecked Then objUserInput.SelectedAccount = Constants.General.EMPTY

        CombinedListView.Focus()

        ' When the grid has rows but none is selected, the first row is selected, so key actions
        ' always have a current row.
        If CombinedListView.GetItemCount > Constants.General.ZERO AndAlso CombinedListView.SelectedItems.Count = Constants.General.ZERO Then CombinedListView.SetFocusNSelection(Constants.General.ZERO, True)

    End Sub

    ''' <summary>
    ''' Focuses the grid and selects the first row when none is selected. The cancel-order path also
    ''' focuses the grid again when a selection already exists.
    ''' </summary>
    Public Sub SetFocus(Optional ByVal pblnCancelOrder As Boolean = False)

        CombinedListView.Focus()
        If Not pblnCancelOrder Then
            If CombinedListView.GetItemCount > Constants.General.ZERO AndAlso CombinedListView.SelectedItems.Count = Constants.General.ZERO Then CombinedListView.SetFocusNSelection(Constants.General.ZERO, True)
        Else
            If CombinedListView.GetItemCount > Constants.General.ZERO Then
                If CombinedListView.SelectedItems.Count = Constants.General.ZERO Then
                    CombinedListView.SetFocusNSelection(Constants.General.ZERO, True)
                Else
                    CombinedListView.Focus()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Without the modify flag, this only makes sure a row is selected. With it, a grid that
    ''' already has a selection and more than one row triggers ResendReq(False). For example, five
    ''' rows with row two selected resend, while a single selected row does nothing further.
    ''' </summary>
    Public Sub setFocusForModify(Optional ByVal pblnModifyOrder As Boolean = False)
        CombinedListView.Focus()
        If pblnModifyOrder = False Then

            If CombinedListView.GetItemCount > Constants.General.ZERO AndAlso CombinedListView.SelectedItems.Count = Constants.General.ZERO Then

                CombinedListView.SetFocusNSelection(Constants.General.ZERO, True)
            End If

        Else
            If CombinedListView.GetItemCount > Constants.General.ZERO AndAlso CombinedListView.SelectedItems.Count = Constants.General.ZERO Then
                CombinedListView.SetFocusNSelection(Constants.General.ZERO, True)
            Else
                If CombinedListView.GetItemCount > 1 Then
                    ResendReq(False)
                End If

            End If

        End If

    End Sub

#End Region

#End Region
#End Region
    ''' <summary>
    ''' Gathers the selected contracts and opens a TemporaryMW order book window for them. Nothing
    ''' is opened when the grid is empty or no selected row resolves to a contract.
    ''' </summary>
    Private Sub SelectedOrdersData()
        If CombinedListView.GetItemCount > Constants.General.ZERO Then
            GetSelectedOrders()

            If mobjSelectedScripts IsNot Nothing AndAlso mobjSelectedScripts.Count > Constants.General.ZERO Then
                mobjScriptSearchArgs = New SearchEventArgs(mobjSelectedScripts, Nothing, Constants.General.EMPTY)
                Me.mobjOrderBookMW = New TemporaryMW(FastTrade.Menu.Constants.OrderBookWindow, mobjScriptSearchArgs, FastTrade.Menu.Constants.OrderBookWindow, False, False, True)

            End If

        End If
    End Sub

    ''' <summary>
    ''' This fills mobjSelectedScripts as a side effect and always returns Nothing, so callers read mobjSelectedScripts instead of the
    ''' return value.
    ''' </summary>
    Private Function GetSelectedOrders() As ScriptCollection

        Dim objScript As IScript

        'Get Symbol Details from the grid.

        Dim stringArrExchange As String()
        Dim stringArrMarket As String()
        Dim stringArrToken As String()

        Dim strExchange As String
        Dim strMarket As String
        Dim strToken As String

        Dim objSymbolKeys As New ArrayList

        ' The three column names are resolved through the base form's FormColumnMap, the same way
        ' GetValue resolves them. Each call returns the selected rows' values in that column.
        stringArrExchange = CombinedListView.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, Constants.General.EMPTY), FormColumnMap).ActualColumnName)
        stringArrMarket = CombinedListView.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.MARKET, Constants.General.EMPTY), FormColumnMap).ActualColumnName)
        stringArrToken = CombinedListView.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, Constants.General.EMPTY), FormColumnMap).ActualColumnName)

        mobjSelectedScripts = New Utilities.ScriptCollection

        ' mobjSelectedScripts has already been replaced, so a failed selection leaves it empty rather than holding
        ' an earlier selection. The three arrays are read as parallel, indexed by the exchange
        ' array's length.
        If stringArrExchange(0) Is Nothing OrElse stringArrMarket(0) Is Nothing OrElse stringArrToken(0) Is Nothing Then
            ' The first selected row lacks one of the three values, so a message is shown and
            ' nothing is gathered.
            FastTrade.ShowMessageBox(Me, "2126", FastTrade.mobjPopupForm, Text, MessageBoxIcon.Information)
            Return Nothing
        Else
            Dim strCOMPLEXKey As String
            Dim intCounter As Integer
            For intCounter = 0 To stringArrExchange.Length - 1
                ' Rows where any of exchange, market or token is blank are skipped.
                If stringArrExchange(intCounter).Trim.Length > 0 AndAlso stringArrMarket(intCounter).Trim.Length > 0 AndAlso stringArrToken(intCounter).Trim.Length > 0 Then
                    strExchange = FastTrade.UtilityEMS.GetExchangeId(stringArrExchange(intCounter).Trim)
                    ' The market text is converted directly with GetMarketId, unlike GetValue's
                    ' MARKET case, which goes through the segment and the instrument name.
                    strMarket = FastTrade.UtilityEMS.GetMarketId(stringArrMarket(intCounter).Trim)
                    strToken = stringArrToken(intCounter).Trim
                    strCOMPLEXKey = strToken & Constants.General.UNDERSCORE & strExchange & Constants.General.UNDERSCORE & strMarket
                    ' The key removes duplicates. For example, two selected rows for the same
                    ' token, exchange and market add one contract. Keys whose lookup finds no
                    ' contract are still recorded, so they are not looked up again.
                    If Not objSymbolKeys.Contains(strCOMPLEXKey) Then
                        objSymbolKeys.Add(strCOMPLEXKey)
                        objScript = FastTrade.Scripts.GetScript(CInt(strExchange), CLng(strToken), CInt(strMarket))
                        If objScript IsNot Nothing Then
                            mobjSelectedScripts.Add(objScript)
                        End If
                    End If
                End If
            Next
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' mblnTabMouseDown is cleared when the tab gains focus and set on a mouse press.
    ''' </summary>
    Private Sub tabSelectedOrders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        mblnTabMouseDown = False

    End Sub

    Private Sub tabSelectedOrders_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Set on a mouse press on the tab and cleared again when the tab gains focus.
        mblnTabMouseDown = True

    End Sub

    Private Sub tabSelectedOrders_Selected(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Choosing the tab hands focus back to the grid and selects the first row if nothing is
        ' selected.
        CombinedListView.Focus()
        If CombinedListView.GetItemCount > Constants.General.ZERO AndAlso CombinedListView.SelectedItems.Count = Constants.General.ZERO Then CombinedListView.SetFocusNSelection(Constants.General.ZERO, True)

    End Sub

    ''' <summary>
    ''' Retrieves the order number from the listview and stores it in the windows clipboard.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()

        ' Copies the first selected row's value in the order number column. A column index of -1
        ' shows message 3020, no selection shows message 3021, and a blank order number copies
        ' nothing.
        Dim strOrderNumber As String
        If CombinedListView.SelectedItems.Count > Constants.General.ZERO Then
            If mshtOrderNumberColumnIndex > -1 Then
                strOrderNumber = CombinedListView.SelectedItems(0).GetValue(mshtOrderNumberColumnIndex).ToString
                If strOrderNumber IsNot Nothing AndAlso strOrderNumber.Trim.Length > ZERO Then
                    ' Windows Forms clipboard calls need the calling thread to be STA, which holds
                    ' for a form's UI event thread.
                    System.Windows.Forms.Clipboard.SetDataObject(strOrderNumber)
                End If
            Else
                FastTrade.ShowMessageBox(Me, "3020", FastTrade.mobjPopupForm, FastTrade.g_AppName, MessageBoxIcon.Information)
            End If

        Else
            FastTrade.ShowMessageBox(Me, "3021", FastTrade.mobjPopupForm, FastTrade.g_AppName, MessageBoxIcon.Information)
        End If

    End Sub

End Class
