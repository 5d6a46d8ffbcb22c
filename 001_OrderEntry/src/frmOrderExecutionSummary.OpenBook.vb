' Opens and refreshes the executed-order summary on this form for a chosen account, contract and
' set of filters. The OpenExecutedOrderBook entry points copy the selection into frmNewOrder's
' selection properties, fill contract details from the market watch, pass everything to the longer
' overload, then show the form and call FindOrderSummary. FindOrderSummary runs under a lock on
' the form. It builds the two shared header-to-field maps on first use, turns an incoming record
' into a separator-joined row with GetOrderNumberSummaryString, and then either updates list items
' or clears and repopulates the list. ValidateContract checks a record against the seven slots of
' m_mstrFilter. Option Strict Off matters throughout, because many string ids are compared with
' numbers and converted implicitly.
Option Strict Off
Option Explicit On
Imports GUI
Imports System.Text
Imports Utilities
Imports Infrastructure
Imports System.Runtime.InteropServices

Partial Public Class frmOrderExecutionSummary
    Inherits cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Filter values that ValidateContract reads by slot: 0 is the exchange type, 1 is compared
    ''' with field 53, 2 with field 55, 3 with field 57, 4 numerically with field 58, 5 as a prefix
    ''' of field 4, and 6 with the market name or the GSLB/SLB header texts. A slot that is Nothing
    ''' or blank adds no condition. If the array itself is unassigned, the indexing throws and
    ''' ValidateContract returns False.
    ''' </summary>
    Private m_mstrFilter() As String

    ''' <summary>
    ''' Shared by every instance of the form. It maps an upper-cased order column header to the
    ''' field index in an incoming record, and -1 means the column has no source field.
    ''' PopulateOrderNameLocationMapColl builds it once.
    ''' </summary>
    Private Shared m_mobjOrderNameLocationMapColl As Hashtable
    ''' <summary>
    ''' Same shape as the order map, but for trade columns; PopulateTradeNameLocationMapColl builds
    ''' it once.
    ''' </summary>
    Private Shared m_mobjTradeNameLocationMapColl As Hashtable

    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function


    ''' <summary>
    ''' Opens the book for a time window. It mirrors the chosen exchange, market, segment and symbol
    ''' into frmNewOrder and fills expiry, option type and strike from the market watch contract
    ''' when one is found. It then settles the account, formats both times with DATETIME_FORMAT and
    ''' passes everything to the longer overload before showing the form and loading rows. Unlike
    ''' the overload without times, it never screens the contract through ValidateContract.
    ''' </summary>
    Public Sub OpenExecutedOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pobjStartTime As Date, ByVal pobjEndTime As Date)

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        ' ALL_STRING is passed through unchanged; any other id is turned into its display name by
        ' SnapQuote, and that name is what frmNewOrder's selection holds.
        If pstrExchangeId = ALL_STRING Then
            frmNewOrder.selectedExchange = ALL_STRING
        Else
            frmNewOrder.selectedExchange = MarketWatch.SnapQuote.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = ALL_STRING Then
            frmNewOrder.selectedMarket = ALL_STRING
        Else
            frmNewOrder.selectedMarket = MarketWatch.SnapQuote.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = ALL_STRING Then
            frmNewOrder.selectedSegment = ALL_STRING
        Else
            frmNewOrder.selectedSegment = MarketWatch.SnapQuote.GetSegmentString(pstrSegmentId)
        End If

        frmNewOrder.SelectedSymbol = pstrSymbol
        ' Contract-specific selections are cleared first, so values from an earlier opening do not
        ' survive when no contract is found below.
        frmNewOrder.SelectedDisplayExpiryDate = ""
        frmNewOrder.SelectedDisplayStrikePrice = ""
        frmNewOrder.SelectedOptionType = ""

        ' These are numeric comparisons under Option Strict Off, so each string is converted to a
        ' number. For example, market id "2" passes > (1) but "1" does not, and only records past
        ' all three tests get a contract lookup.
        If pstrExchangeId > 0 AndAlso pstrMarketId > (1) AndAlso pstrToken > 0 Then
            Dim objContract As ContractBase
            objContract = MarketWatch.MarketWatchColl.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            If Not objContract Is Nothing Then
                frmNewOrder.SelectedDisplayExpiryDate = objContract.DisplayExpiryDate
                frmNewOrder.SelectedOptionType = objContract.OptionType
                ' PRICE_NOT_SET and NULL_VALUE are sentinels; in either case the display strike
                ' price stays blank.
                If objContract.DisplayStrikePrice <> PRICE_NOT_SET AndAlso objContract.DisplayStrikePrice <> NULL_VALUE Then
                    frmNewOrder.SelectedDisplayStrikePrice = objContract.DisplayStrikePrice
                End If
            End If
        End If

        frmNewOrder.LoginDetails = MarketWatch.g_objLoginDetails

        ' A Nothing or whitespace-only account is normalised to NULL_STRING, so the Trim calls
        ' below cannot hit a null reference.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length() = 0 Then
            pstrBackOfficeId = NULL_STRING
        End If
        frmNewOrder.SelectedAccount = pstrBackOfficeId
        ' With no account given, frmNewOrder falls back to the login account prefix while
        ' pstrBackOfficeId itself stays blank for the forwarded call. With an account given, the
        ' value is read back from frmNewOrder.SelectedAccount.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                frmNewOrder.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = frmNewOrder.SelectedAccount
        End If

        ' Both times become strings in DATETIME_FORMAT here; the overload without times passes
        ' NULL_STRING in their place.
        Dim l_startTime As String = pobjStartTime.ToString(DATETIME_FORMAT)
        Dim l_endTime As String = pobjEndTime.ToString(DATETIME_FORMAT)

        ' Passes the contract details as frmNewOrder now holds them, not the caller's expiry,
        ' strike and option arguments; the argument after SelectedLongExpiryDate is Nothing.
        OpenExecutedOrderBook(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, frmNewOrder.SelectedDisplayExpiryDate, frmNewOrder.SelectedStrikePrice, frmNewOrder.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, frmNewOrder.SelectedLongExpiryDate, Nothing, l_startTime, l_endTime)

        ' The form is made visible and repainted before FindOrderSummary fills the list.
        Me.Visible = True
        Me.Invalidate()

        ' pblnCalled is False, so the columns are not rebuilt. With no record and no order number,
        ' FindOrderSummary takes its clear-and-repopulate path.
        FindOrderSummary(False, False)

    End Sub

    ''' <summary>
    ''' Opens the book without a time window. A contract is looked up only when exchange id, token
    ''' and market id are all nonzero. If one is found and fails ValidateContract, the form is only
    ''' shown and activated with its current rows. Otherwise the method follows the same selection
    ''' and account steps as the timed overload and passes NULL_STRING for both times.
    ''' </summary>
    Public Sub OpenExecutedOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)
        Dim objContract As IScript = Nothing

        If pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0 Then
            objContract = MarketWatch.MarketWatchColl.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
        End If

        ' Finding no contract, or having any id equal to zero, counts as a pass, so the book still
        ' loads.
        If objContract Is Nothing OrElse ValidateContract(objContract) Then
            SetSymbol = pstrSymbol
            SetSeries = pstrSeries

            If pstrExchangeId = ALL_STRING Then
                frmNewOrder.selectedExchange = ALL_STRING
            Else
                frmNewOrder.selectedExchange = MarketWatch.SnapQuote.GetExchangeString(pstrExchangeId)
            End If

            If pstrMarketId = ALL_STRING Then
                frmNewOrder.selectedMarket = ALL_STRING
            Else
                frmNewOrder.selectedMarket = MarketWatch.SnapQuote.GetMarketString(pstrMarketId)
            End If

            If pstrSegmentId = ALL_STRING Then
                frmNewOrder.selectedSegment = ALL_STRING
            Else
                frmNewOrder.selectedSegment = MarketWatch.SnapQuote.GetSegmentString(pstrSegmentId)
            End If

            frmNewOrder.SelectedSymbol = pstrSymbol
            frmNewOrder.SelectedDisplayExpiryDate = NULL_STRING
            frmNewOrder.SelectedDisplayStrikePrice = NULL_STRING
            frmNewOrder.SelectedOptionType = NULL_STRING

            If pstrExchangeId > 0 AndAlso pstrMarketId > (1) AndAlso pstrToken > 0 Then
                Dim objSnap As ContractBase
                ' objSnap is the contract found above, or Nothing. Assigning the IScript reference
                ' to a ContractBase variable is a narrowing conversion, so an IScript that is not
                ' a ContractBase throws InvalidCastException here.
                objSnap = objContract
                If Not objSnap Is Nothing Then
                    frmNewOrder.SelectedDisplayExpiryDate = objSnap.DisplayExpiryDate
                    frmNewOrder.SelectedOptionType = objSnap.OptionType
                    If objSnap.DisplayStrikePrice <> PRICE_NOT_SET AndAlso objSnap.DisplayStrikePrice <> NULL_VALUE Then
                        frmNewOrder.SelectedDisplayStrikePrice = objSnap.DisplayStrikePrice
                    End If
                End If
            End If

            frmNewOrder.LoginDetails = MarketWatch.g_objLoginDetails

            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length() = 0 Then
                pstrBackOfficeId = NULL_STRING
            End If
            frmNewOrder.SelectedAccount = pstrBackOfficeId
            If pstrBackOfficeId.Trim.Length = 0 Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                    frmNewOrder.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = frmNewOrder.SelectedAccount
            End If

            OpenExecutedOrderBook(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, frmNewOrder.SelectedDisplayExpiryDate, frmNewOrder.SelectedStrikePrice, frmNewOrder.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, frmNewOrder.SelectedLongExpiryDate, Nothing, NULL_STRING, NULL_STRING)

            Me.Visible = True
            Me.Invalidate()

            FindOrderSummary(False, False)
        Else
            ' The contract failed the filters, so the existing rows are kept and the form is just
            ' brought forward.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Builds the shared order map once; later calls find it non-null and return. Keys are the
    ''' header constants upper-cased (HEADER_SCRIPTCODE is added as it is), and values are the field
    ''' indexes GetOrderNumberSummaryString passes to getField(0, index). Hashtable.Add throws on a
    ''' key already present. Because the table is assigned to the field before the adds, a throwing
    ''' Add leaves a non-null, partly filled map that is never rebuilt. Several headers share index
    ''' 53, and -1 marks headers that produce NULL_STRING.
    ''' </summary>
    Public Shared Sub PopulateOrderNameLocationMapColl()
        If m_mobjOrderNameLocationMapColl Is Nothing Then
            m_mobjOrderNameLocationMapColl = New Hashtable()

            m_mobjOrderNameLocationMapColl.Add(HEADER_SCRIPTCODE, 2)
            m_mobjOrderNameLocationMapColl.Add(HEADER_SYMBOL.ToUpper(), 3)
            m_mobjOrderNameLocationMapColl.Add(HEADER_SERIES.ToUpper(), 4)
            m_mobjOrderNameLocationMapColl.Add(HEADER_EXPIRYDATE.ToUpper(), -1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_DISPLAY_EXPIRYDATE.ToUpper(), -1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_QUANTITY.ToUpper(), 5)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ORDERSTATUS.ToUpper(), 54)
            m_mobjOrderNameLocationMapColl.Add(HEADER_BUYSELLINDICATOR.ToUpper(), 55)
            m_mobjOrderNameLocationMapColl.Add(HEADER_TOTAL_ORIGINAL_QUANTITY.ToUpper(), 56)
            m_mobjOrderNameLocationMapColl.Add(HEADER_LIMIT_RATE.ToUpper(), 57)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ORDER_VALUE.ToUpper(), 58)

            '' Add New Columns 

            m_mobjOrderNameLocationMapColl.Add(HEADER_STOPLOSS_PRICE.ToUpper(), 59)
            m_mobjOrderNameLocationMapColl.Add(HEADER_STOPLOSS_DISCLOSED_QUANTITY.ToUpper(), 67)
            m_mobjOrderNameLocationMapColl.Add(HEADER_TIME.ToUpper(), 1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ACCOUNT.ToUpper(), 7)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ACCOUNT_NUMBER.ToUpper(), 53)
            m_mobjOrderNameLocationMapColl.Add(HEADER_MARKETPROTECTION.ToUpper(), 53)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ACCOUNT_OWNER.ToUpper(), -1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ORDER_NUMBER.ToUpper(), 8)
            m_mobjOrderNameLocationMapColl.Add(HEADER_TRADE_NUMBER.ToUpper(), 9)
            m_mobjOrderNameLocationMapColl.Add(HEADER_GOOD_TILL_DATE.ToUpper(), 60)
            m_mobjOrderNameLocationMapColl.Add(HEADER_BRANCH_ID.ToUpper(), 10)
            m_mobjOrderNameLocationMapColl.Add(HEADER_DEALER_ID.ToUpper(), 11)
            m_mobjOrderNameLocationMapColl.Add(HEADER_EXCHANGE_TYPE.ToUpper(), 12)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ACTIVITY_TYPE.ToUpper(), 13)
            m_mobjOrderNameLocationMapColl.Add(HEADER_PRO_CLIENT.ToUpper(), -1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_CLIENT_TYPE.ToUpper(), 14)
            m_mobjOrderNameLocationMapColl.Add(HEADER_OPEN_CLOSE_FLAG.ToUpper(), 15)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ORDER_FLAGS.ToUpper(), 16)
            m_mobjOrderNameLocationMapColl.Add(HEADER_REMARKS.ToUpper(), 18)
            m_mobjOrderNameLocationMapColl.Add(HEADER_SPREADSCRIPTCODE.ToUpper(), 19)
            m_mobjOrderNameLocationMapColl.Add(HEADER_DISCLOSEDQTY.ToUpper(), 20)
            m_mobjOrderNameLocationMapColl.Add(HEADER_DISCLOSEDQTY_REMAINING.ToUpper(), 61)
            m_mobjOrderNameLocationMapColl.Add(HEADER_STOPLOSS_TRIGGER_PRICE.ToUpper(), 68)
            m_mobjOrderNameLocationMapColl.Add(HEADER_STOPLOSS_ORDER_TYPE.ToUpper(), 69)
            m_mobjOrderNameLocationMapColl.Add(HEADER_FILLNUMBER.ToUpper(), 26)
            m_mobjOrderNameLocationMapColl.Add(HEADER_FILL_SIZE.ToUpper(), 62)
            m_mobjOrderNameLocationMapColl.Add(HEADER_FILL_PRICE.ToUpper(), 27)
            m_mobjOrderNameLocationMapColl.Add(HEADER_FILL_TIME.ToUpper(), 63)
            m_mobjOrderNameLocationMapColl.Add(HEADER_PARTICIPANTCODE.ToUpper(), 28)
            m_mobjOrderNameLocationMapColl.Add(HEADER_COUNTERNO.ToUpper(), 30)
            m_mobjOrderNameLocationMapColl.Add(HEADER_SERIALNO.ToUpper(), 31)
            m_mobjOrderNameLocationMapColl.Add(HEADER_USERID.ToUpper(), 32)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ORDER_ACTIONDATE.ToUpper(), 70)
            m_mobjOrderNameLocationMapColl.Add(HEADER_PRICECONFIRMED.ToUpper(), -1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_COVER_ORDERS_FLAG.ToUpper(), 65)
            m_mobjOrderNameLocationMapColl.Add(HEADER_REAL_ORDERS_FLAG.ToUpper(), 66)
            m_mobjOrderNameLocationMapColl.Add(HEADER_AUCTION_NUMBER.ToUpper(), 64)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ORDER_RESTRICTIONS.ToUpper(), 71)
            m_mobjOrderNameLocationMapColl.Add(HEADER_ACTIVITY_TIME.ToUpper(), 72)
            m_mobjOrderNameLocationMapColl.Add(HEADER_PRO_CLIENT_INDICATOR.ToUpper(), 35)
            m_mobjOrderNameLocationMapColl.Add(HEADER_SOURCE_FLAG.ToUpper(), 73)
            m_mobjOrderNameLocationMapColl.Add(HEADER_CTCLID.ToUpper(), -1)
            m_mobjOrderNameLocationMapColl.Add(HEADER_CLEARING_TRADE_STATUS.ToUpper(), -1)

        End If
    End Sub
    ''' <summary>
    ''' Builds the shared trade map once, in the same lazy way and with the same effect of a
    ''' throwing Add. Keys mix the plain header constants with their FOHeaders counterparts, and the
    ''' indexes differ from the order map. For example, the FOHeaders quantity header maps to 45,
    ''' and index 2 serves both the time header and the remaining disclosed quantity.
    ''' </summary>
    Public Shared Sub PopulateTradeNameLocationMapColl()
        If m_mobjTradeNameLocationMapColl Is Nothing Then
            m_mobjTradeNameLocationMapColl = New Hashtable()

            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_TIME.ToUpper, 2)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_DISPLAY_EXPIRYDATE.ToUpper, -1)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_EXPIRYDATE.ToUpper, -1)
            m_mobjTradeNameLocationMapColl.Add(HEADER_QUANTITY.ToUpper, 5)
            m_mobjTradeNameLocationMapColl.Add(HEADER_ORDERSTATUS.ToUpper, 35)
            m_mobjTradeNameLocationMapColl.Add(HEADER_BUYSELLINDICATOR.ToUpper, 36)
            m_mobjTradeNameLocationMapColl.Add(HEADER_TOTAL_ORIGINAL_QUANTITY.ToUpper, 37)
            m_mobjTradeNameLocationMapColl.Add(HEADER_ORDER_VALUE.ToUpper, 39)
            m_mobjTradeNameLocationMapColl.Add(HEADER_STOPLOSS_PRICE.ToUpper, 40)
            m_mobjTradeNameLocationMapColl.Add(HEADER_SYMBOL.ToUpper, 3)
            m_mobjTradeNameLocationMapColl.Add(HEADER_SERIES.ToUpper, 4)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_QUANTITY.ToUpper, 45)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_ACCOUNT.ToUpper, 8)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_ORDER_NUMBER.ToUpper, 32)
            m_mobjTradeNameLocationMapColl.Add(HEADER_GOOD_TILL_DATE.ToUpper, 41)
            m_mobjTradeNameLocationMapColl.Add(HEADER_BRANCH_ID.ToUpper, 9)
            m_mobjTradeNameLocationMapColl.Add(HEADER_OPEN_CLOSE_FLAG.ToUpper, 10)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_EXCHANGE_TYPE, 11)
            m_mobjTradeNameLocationMapColl.Add(HEADER_REMARKS.ToUpper, -1)
            m_mobjTradeNameLocationMapColl.Add(HEADER_SPREADSCRIPTCODE.ToUpper, -1)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_OPEN_CLOSE_FLAG.ToUpper, -1)
            m_mobjTradeNameLocationMapColl.Add(HEADER_STOPLOSS_DISCLOSED_QUANTITY.ToUpper, 46)
            m_mobjTradeNameLocationMapColl.Add(HEADER_ORDER_ACTIONDATE.ToUpper, 42)
            m_mobjTradeNameLocationMapColl.Add(HEADER_AUCTION_NUMBER.ToUpper, 43)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_GOOD_TILL_DATE.ToUpper, 17)
            m_mobjTradeNameLocationMapColl.Add(HEADER_DISCLOSEDQTY_REMAINING.ToUpper(), 2)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_PARTICIPANTCODE.ToUpper(), 24)
            m_mobjTradeNameLocationMapColl.Add(HEADER_LIMIT_RATE.ToUpper(), 38)
            m_mobjTradeNameLocationMapColl.Add(HEADER_PRICECONFIRMED.ToUpper(), -1)
            m_mobjTradeNameLocationMapColl.Add(FOHeaders.HEADER_TRADE_NUMBER.ToUpper(), 44)
            m_mobjTradeNameLocationMapColl.Add(HEADER_ORDER_RESTRICTIONS.ToUpper(), 4)
        End If
    End Sub



    ''' <summary>
    ''' Loads or updates rows under a lock on the form, so callers on this instance run one at a
    ''' time. A numeric order number of zero or less does nothing except the final FindStartingItem.
    ''' A trade-stream or price-confirmation record goes straight to UpdateListItems. Any other
    ''' record is built into a row string, which is merged under the given order number if the
    ''' record passes ValidateContract. With no order number, the list is cleared and PopulateData
    ''' reloads it.
    ''' </summary>
    Private Sub FindOrderSummary(Optional ByVal pblnCalled As Boolean = True, Optional ByVal pblnWasFrozen As Boolean = True, Optional ByVal pstrOrderNumber As String = "", Optional ByVal pstrAction As String = "", Optional ByVal pstrQty As String = "", Optional ByVal pstrPrice As String = "", Optional ByVal pstrTriggerprice As String = "", Optional ByVal pstrDisclosedQty As String = "", Optional ByVal lobjSpanOrderId As RecordSplitter.RecordHelper = Nothing)
        SyncLock Me
            Try
                Dim pstrSymbolToBeChecked As String = Nothing
                Dim pstrSeriesToBeChecked As String = Nothing

                PopulateOrderNameLocationMapColl()
                PopulateTradeNameLocationMapColl()

                ' When pblnCalled is True, the columns are rebuilt with empty arguments before the
                ' list view's headers are read below.
                If pblnCalled Then
                    AddColumns(NULL_STRING, NULL_STRING, NULL_STRING, NULL_STRING, NULL_STRING)
                End If

                Dim blnFillsFound As Boolean = True

                ' AndAlso lets IsNumeric guard the numeric comparison, so text such as "" never
                ' reaches pstrOrderNumber <= 0. For example, "0" or "-5" land in the empty branch,
                ' while "" or "1204" go on.
                If IsNumeric(pstrOrderNumber) AndAlso pstrOrderNumber <= 0 Then
                Else
                    If Not lobjSpanOrderId Is Nothing Then
                        ' Field (0,0) is compared with the trade-stream identifier and field (0,1)
                        ' with the price-confirmation constant. Either match sends the record to
                        ' UpdateListItems as it is, instead of building a row string.
                        If lobjSpanOrderId.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse lobjSpanOrderId.getField(0, 1) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION Then
                            blnFillsFound = False
                        End If
                    End If

                    If blnFillsFound Then
                        pstrSymbolToBeChecked = GetOrderNumberSummaryString(lobjSpanOrderId, False)
                        If pstrSymbolToBeChecked Is Nothing OrElse pstrSymbolToBeChecked.Trim.Length = 0 Then pstrSymbolToBeChecked = GetOrderNumberSummaryString(lobjSpanOrderId, False)
                        ' Nothing means the list view had no headers. Exit Sub releases the lock
                        ' but also skips FindStartingItem, which sits after the Try.
                        If pstrSymbolToBeChecked Is Nothing Then Exit Sub
                        If pstrOrderNumber.Length > 0 Then
                            ' A record that fails the filters and is not for a subscribed script
                            ' is dropped without touching the list. A Nothing record makes
                            ' ValidateContract return False, so nothing is updated.
                            If ValidateContract(lobjSpanOrderId) Then
                                Call UpdateListItems(pstrSymbolToBeChecked, pstrOrderNumber, pstrDisclosedQty, Nothing)
                            End If
                        Else
                            ClearListItems()
                            PopulateData() 'for filling the data again after removing which getting it new message, else it will just not show any records because stock constant will cahnge but pstrordernumber will not 
                        End If
                    Else
                        ' On this path pstrSymbolToBeChecked is still Nothing, and the record's
                        ' field (0,1) goes where the other path passes the disclosed quantity.
                        Call UpdateListItems(pstrSymbolToBeChecked, pstrOrderNumber, lobjSpanOrderId.getField(0, 1), lobjSpanOrderId)
                    End If
                End If
            Catch ex As Exception
                ' Errors are logged with the summary prefix and swallowed; FindStartingItem still
                ' runs afterwards.
                Logger.WriteLog(ORDER_EXECUTION_SUMMARY & ex.Message)
            End Try
            FindStartingItem(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds one list row as text: ERROR_CODE_PLACEHOLDER, the column count, a comma, the list
    ''' view's header string, a comma, then one value per column joined by FO_RECORD_SEPERATOR. For
    ''' example, three columns holding a, b and c give placeholder + "3," + header + "," + a sep b
    ''' sep c. Values come from the record through m_mobjOrderNameLocationMapColl, so
    ''' PopulateOrderNameLocationMapColl must have run first. Returns Nothing when the list view has
    ''' no headers.
    ''' </summary>
    Private Function GetOrderNumberSummaryString(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pblnIsTradeMsg As Boolean) As String
        Dim lstrbMessage As New System.Text.StringBuilder()

        Dim lintLocation As Integer
        Dim lintNumberOfColumns As Integer
        Dim lstrHeader As String

        Dim lstrColumnHeaders() As String

        lstrHeader = lvwOrderExecSummaryListView.GetHeaderString()
        lstrColumnHeaders = lvwOrderExecSummaryListView.GetColumnHeaders()
        If lstrColumnHeaders Is Nothing OrElse lstrHeader Is Nothing Then Return Nothing

        lintNumberOfColumns = lstrColumnHeaders.Length
        lstrbMessage.Append(ABErrorCodes.ERROR_CODE_PLACEHOLDER)
        lstrbMessage.Append(lintNumberOfColumns)
        lstrbMessage.Append(Constants.STR_COMMA)
        lstrbMessage.Append(lstrHeader)
        lstrbMessage.Append(Constants.STR_COMMA)

        Dim lintCounter As Integer

        For lintCounter = 0 To lstrColumnHeaders.Length - 1

            ' A header missing from the map yields Nothing, which CType turns into 0, so that
            ' column reads field 0 of the record unless a rule below applies.
            lintLocation = CType(m_mobjOrderNameLocationMapColl.Item(lstrColumnHeaders(lintCounter).Trim.ToUpper), Integer)
            ' The test uses Contains on the upper-cased header, so any header with these texts
            ' inside it gets a fixed "0" whatever the map says.
            If lstrColumnHeaders(lintCounter).Trim.ToUpper.Contains("PROORBD") OrElse lstrColumnHeaders(lintCounter).Trim.ToUpper.Contains("FIXEDCONTRACTSTATUS") Then
                lstrbMessage.Append("0")
            ElseIf lstrColumnHeaders(lintCounter).Trim.ToUpper.Contains(FOHeaders.HEADER_LIMIT_RATE) Then
                lstrbMessage.Append(Constants.FIRST_LIMIT_STRING)
            Else
                ' With no record, as on the repopulate path, every column not caught by the rules
                ' above is empty.
                If lintLocation = -1 OrElse pobjRecordHelper Is Nothing Then
                    lstrbMessage.Append(NULL_STRING)
                Else
                    lstrbMessage.Append(pobjRecordHelper.getField(0, lintLocation))
                End If
            End If

            lstrbMessage.Append(FO_RECORD_SEPERATOR)
        Next

        ' Drops the separator added after the last value; this relies on FO_RECORD_SEPERATOR being
        ' one character long.
        If lintNumberOfColumns > 0 Then
            lstrbMessage.Remove(lstrbMessage.Length - 1, 1)
        End If

        Return lstrbMessage.ToString()
    End Function

#Region "Validate"
    ''' <summary>
    ''' Returns True when the record passes every non-blank filter slot, or when it fails one but
    ''' MarketWatch reports its script as subscribed. The exchange type comes from field 3, the
    ''' token from field 5, and the market id from field 4 of a RecordHelper rebuilt from the
    ''' record's actual data. Any exception, including a Nothing record or an unassigned filter
    ''' array, is logged and gives False.
    ''' </summary>
    Private Function ValidateContract(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim lblnValidated As Boolean = True
        Dim lstrExchangeId As String = NULL_STRING
        Dim lstrExchangetype As String = NULL_STRING
        Dim lstrMarketId As String = NULL_STRING
        Dim lstrToken As String = NULL_STRING
        Try
            lstrExchangetype = pobjRecordHelper.getField(0, 3).Trim.ToUpper
            lstrExchangeId = MarketWatch.SnapQuote.GetExchangeId(lstrExchangetype)
            lstrToken = pobjRecordHelper.getField(0, 5).Trim
            lstrMarketId = New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData()).getField(0, 4)

            If m_mstrFilter(0) IsNot Nothing AndAlso m_mstrFilter(0).Trim.Length > 0 Then
                ' ALL in slot 0 accepts every exchange; otherwise the upper-cased field 3 must
                ' equal the trimmed, upper-cased filter.
                If UCase(m_mstrFilter(0)) <> ALL_STRING AndAlso lstrExchangetype <> m_mstrFilter(0).Trim.ToUpper Then
                    lblnValidated = False
                End If
            End If
            If m_mstrFilter(1) IsNot Nothing AndAlso m_mstrFilter(1).Trim.Length > 0 Then
                ' Field 53 may instead hold MKT_PROTECTION_ENABLE, which passes whatever slot 1
                ' holds.
                If pobjRecordHelper.getField(0, 53).Trim.ToUpper <> m_mstrFilter(1).Trim.ToUpper AndAlso pobjRecordHelper.getField(0, 53).Trim.ToUpper <> MKT_PROTECTION_ENABLE Then
                    lblnValidated = False
                End If
            End If
            If m_mstrFilter(2) IsNot Nothing AndAlso m_mstrFilter(2).Trim.Length > 0 Then
                ' Commodity-market records need an exact match on field 55, while others pass if
                ' the filter appears anywhere in it. For example, filter "B" accepts "BUY" for
                ' other markets but only "B" for commodities.
                If lstrMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If pobjRecordHelper.getField(0, 55).Trim.ToUpper <> m_mstrFilter(2).Trim.ToUpper Then lblnValidated = False
                Else
                    If pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(m_mstrFilter(2).Trim.ToUpper) = -1 Then lblnValidated = False
                End If
            End If
            If m_mstrFilter(3) IsNot Nothing AndAlso m_mstrFilter(3).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 57).Trim.ToUpper <> m_mstrFilter(3).Trim.ToUpper Then lblnValidated = False
            End If
            ' Rejection records, where field 56 equals MESSAGE_REJECTION, check slot 6 against two
            ' fixed header texts rather than the record's market. The filter passes when it equals
            ' either text, whatever the record holds.
            If pobjRecordHelper.getField(0, 56) = MESSAGE_REJECTION Then
                If m_mstrFilter(6) IsNot Nothing AndAlso m_mstrFilter(6).Trim.Length > 0 Then
                    If UCase(m_mstrFilter(6)) <> ALL_STRING AndAlso HEADER_GSLB_INDICATOR.Trim.ToUpper <> m_mstrFilter(6).Trim.ToUpper AndAlso HEADER_SLB_INDICATOR.Trim.ToUpper <> m_mstrFilter(6).Trim.ToUpper Then
                        lblnValidated = False
                    End If
                End If
            Else
                If m_mstrFilter(6) IsNot Nothing AndAlso m_mstrFilter(6).Trim.Length > 0 Then
                    ' Other records pass when slot 6 names the record's market as returned by
                    ' GetMarketString.
                    If UCase(m_mstrFilter(6)) <> ALL_STRING AndAlso MarketWatch.SnapQuote.GetMarketString(lstrMarketId).Trim.ToUpper <> m_mstrFilter(6).Trim.ToUpper Then
                        lblnValidated = False
                    End If
                End If
            End If

            If m_mstrFilter(5) IsNot Nothing AndAlso m_mstrFilter(5).Trim.Length > 0 Then
                ' This is a prefix match: filter "NIF" accepts field 4 values such as "NIFTY", and
                ' ALL accepts any value.
                If UCase(m_mstrFilter(5)) <> ALL_STRING AndAlso Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(m_mstrFilter(5).Trim.ToUpper) Then
                    lblnValidated = False
                End If
            End If
            If m_mstrFilter(4) IsNot Nothing AndAlso m_mstrFilter(4).Trim.Length > 0 Then
                ' Slot 4 is compared as a decimal, and only when both sides are numeric and field
                ' 58 is above zero. For example, filter "100" passes "100.00" and fails "99.5",
                ' while "0" or blank in field 58 skips the check.
                If IsNumeric(m_mstrFilter(4)) Then
                    If pobjRecordHelper.getField(0, 58).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 58).Trim) Then
                        If pobjRecordHelper.getField(0, 58) > 0 Then
                            If CDec(pobjRecordHelper.getField(0, 58).Trim.ToUpper) <> CDec(m_mstrFilter(4).Trim.ToUpper) Then
                                lblnValidated = False
                            End If
                        End If
                    End If
                End If
            End If
            ' A subscribed script overrides any failed filter, so records for subscribed contracts
            ' pass.
            If Not lblnValidated Then lblnValidated = MarketWatch.IsScriptSubscribed(lstrExchangeId, lstrMarketId, lstrToken)
            Return lblnValidated

        Catch ex As Exception
            Logger.WriteLog(SUBSCRIPTION_STATUS & ex.Message)
        End Try
        Return False
    End Function
#End Region

End Class
