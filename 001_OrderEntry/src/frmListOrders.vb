' Shows a list of orders, filters incoming order records against the user's search criteria, and
' writes the visible list out as one delimited line. Raw data comes from a FetchDataFromZALRORO
' fetcher through two callbacks: the first-load callback hands it to LoadOrderBookFirstTime and
' the refresh callback hands it to RefreshForm. Each callback detaches ReturnDataCallBackFunction
' once it gets a non-blank payload. Two row predicates read an incoming record at fixed field
' positions and test it against m_strCurrentSearchCriteria, and each can narrow rows to the
' current user when IsOwnFiltered is set. The shared order map that FormatDataForPDF uses to turn
' column headers into record field positions is built by PopulateOrderNameLocationMapColl, and the
' cached column indexes hold whatever positions the list had when setColumnOrder last ran.
Imports GUI
Imports System.Threading
Imports KeyMaps
Imports System.Text
Imports System.Runtime.InteropServices
Imports Constants
Imports ContractSelector
Imports SearchControl
Imports Infrastructure
Imports Infrastructure.CompositionRoot
Imports UserConfiguration
Imports Utilities


Imports Infrastructure.Configuration
Imports Infrastructure.Configuration.FastTradeConfiguration

Imports Vs2010Renderers

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Positional values for the current order status; GetBroadCastCriteria reads entries 0 to 6
    ''' and 8 to 20, so the array must hold at least 21 entries before that call.
    ''' </summary>
    Private m_arrCurrentOrderStatus() As String
    Public Event EditOrderEvent As EditOrderEventEventHandler
    Private m_blnSearchInProgress As Boolean
    ''' <summary>
    ''' Shared by every instance: maps an upper-cased column header to a field position in an order
    ''' record, where -1 marks a column with no backing field. It stays Nothing until
    ''' PopulateOrderNameLocationMapColl builds it.
    ''' </summary>
    Private Shared m_objOrderLocationHash As Hashtable
    ''' <summary>
    ''' Shared map from upper-cased header to record field position, used by FormatDataForPDF when
    ''' the ETIRecentOrders list is exported.
    ''' </summary>
    Private Shared m_hashTradeLocation As Hashtable
    ''' <summary>
    ''' Cleared by ReturnDataCallBackFunction each time a non-blank payload arrives.
    ''' </summary>
    Private m_blnIsAlreadyFetched As Boolean
    ''' <summary>
    ''' Criteria indexed by position and read by both row predicates: 0 is an exchange name or
    ''' STR_ALL, 4 is a number, 5 is a prefix matched against record field 4, and 6 is a market
    ''' string or STR_ALL. Entries 1 to 3 are compared with predicate-specific fields. A Nothing or
    ''' blank entry turns off that test, but the array itself must hold at least seven entries.
    ''' </summary>
    Private m_strCurrentSearchCriteria() As String
    Private m_blnIsOwnFiltered As Boolean
    ''' <summary>
    ''' Set to 2 when rows are narrowed to the current user and to 1 otherwise, on every call of
    ''' SearchCriteria_InRunningMode.
    ''' </summary>
    Private m_lngPrevFilter As Long
    Private blnFullOrderDownload As Boolean
    ''' <summary>
    ''' Column positions in the order list, from here down to the last index field; all are filled
    ''' together by setColumnOrder and are valid only for the column layout in place at that time.
    ''' </summary>
    Private m_OrigOrdDuIndex As Int16
    Private m_OrdValueIndex As Int16
    Private m_SchedulNoIndex As Int16
    Private m_TotalValueMatchedIndex As Int16
    Private m_BuySellIndex As Int16
    Private m_ValidUptoIndex As Int16
    Private m_ProdTypeIndex As Int16
    Private m_ContractNumberIndex As Int16
    Private m_UserIdIndex As Int16
    Private m_ExchangeIndex As Int16
    Private m_AccTypeIndex As Int16
    Private m_SymbolIndex As Int16
    Private m_SeriesIndex As Int16
    Private m_SctypeIndex As Int16
    Private m_TotalMatchedQuantityIndex As Int16
    Private m_TotalQuantityIndex As Int16
    Private m_IsptWarrantNameIndex As Int16
    Private m_ChangeBitIndex As Int16
    Private m_ExchangeOrderNoIndex As Int16
    Private m_ModifiedByIndex As Int16
    Private m_AmendIndex As Int16
    Private m_ExDateIndex As Int16
    Private m_ExPriceIndex As Int16
    Private m_OrderTimeIndex As Int16
    Private m_ExchangeOrderNumIndex As Int16
    Private m_RqstNumIndex As Int16
    Private m_UCCCodeIndex As Int16
    Private m_StrikeIndex As Int16
    Private m_InstrumentTypeIndex As Int16
    Private m_OrderSTgyIndex As Int16
    Private m_GoodDaysIndex As Int16
    Private m_IPaddressIndex As Int16
    Private m_ChannelIndex As Int16
    Private m_ClintCodeIndex As Int16
    Private m_StopLossTriggerIndex As Int16
    Private m_LastUpdtTimeIndex As Int16
    ''' <summary>
    ''' While this is False, ProcessCmdKey swallows the Delete key.
    ''' </summary>
    Private m_blnFormLoadComplete As Boolean

    Private Declare Function SetFocus Lib "user32" (ByVal hwnd As IntPtr) As IntPtr

    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function


    ''' <summary>
    ''' Returns Nothing until PopulateOrderNameLocationMapColl has run; that method also uses this
    ''' Nothing check as its build-once guard.
    ''' </summary>
    Public Shared ReadOnly Property OrderLocationHash() As Hashtable
        Get
            Return m_objOrderLocationHash
        End Get
    End Property


    Public Shared ReadOnly Property TradeLocationHash() As Hashtable
        Get
            Return m_hashTradeLocation
        End Get
    End Property


    Public Property FullOrderDownload() As Boolean
        Get
            Return blnFullOrderDownload
        End Get
        Set(ByVal value As Boolean)
            blnFullOrderDownload = value
        End Set
    End Property

    Public Property IsOwnFiltered() As Boolean
        Get
            Return m_blnIsOwnFiltered
        End Get
        Set(ByVal value As Boolean)
            m_blnIsOwnFiltered = value
        End Set
    End Property

    ''' <summary>
    ''' Holds 1 or 2 as written by SearchCriteria_InRunningMode; other values come only from outside
    ''' callers.
    ''' </summary>
    Public Property PrevFilter() As Long
        Get
            Return m_lngPrevFilter
        End Get
        Set(ByVal value As Long)
            m_lngPrevFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Looks up each needed column by name in the list once and caches its position, so per-row
    ''' code can index cells directly. The three totals columns are not looked up by a fixed name:
    ''' their key is resolved through the form's key map for the F&amp;O product type, and that
    ''' entry's ActualColumnName is used. For example, TOTALQTY resolves to whichever displayed
    ''' column name the map holds.
    ''' </summary>
    Private Sub setColumnOrder()
        Dim objHelper As InheritedList.InheritedVirtualListfast
        objHelper = getFasttraderlist()
        m_UserIdIndex = objHelper.GetColumnIndex(FIELD_NAME_USER_ID)
        m_TotalValueMatchedIndex = objHelper.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALVALUE, PRODUCT_TYPE_F_AND_O), KeyMaps.FormColumnMap).ActualColumnName)
        m_TotalMatchedQuantityIndex = objHelper.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALQTY, PRODUCT_TYPE_F_AND_O), KeyMaps.FormColumnMap).ActualColumnName)
        m_TotalQuantityIndex = objHelper.GetColumnIndex(CType(MyBase.GetValue(KeyMapConstants.TOTALPENDINGQTY, PRODUCT_TYPE_F_AND_O), KeyMaps.FormColumnMap).ActualColumnName)
        m_OrigOrdDuIndex = objHelper.GetColumnIndex(COL_INDEX_ORIG_ORD_DU)
        m_OrdValueIndex = objHelper.GetColumnIndex(FIELD_NAME_ORD_VALUE)
        m_SchedulNoIndex = objHelper.GetColumnIndex(FIELD_NAME_SCHEDULAR_NO)
        m_ExchangeIndex = objHelper.GetColumnIndex(FIELD_NAME_EXCHANGE_ID)
        m_ContractNumberIndex = objHelper.GetColumnIndex(FIELD_NAME_INSTRUMENT_NAME)
        m_BuySellIndex = objHelper.GetColumnIndex(FIELD_NAME_BUY_SELL)
        m_ValidUptoIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_VALIDUPTO)
        m_ProdTypeIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_PRODTYPE)
        m_AccTypeIndex = Me.getFasttraderlist().GetColumnIndex(COL_INDEX_NAME_ACCTYPE)
        m_SymbolIndex = objHelper.GetColumnIndex(FIELD_NAME_SYMBOL)
        m_SeriesIndex = objHelper.GetColumnIndex(FIELD_NAME_SERIES)
        ' The segment, action-code, exchange-order-number and modified-by names are upper-cased
        ' before the lookup, unlike most of the other names here.
        m_SctypeIndex = objHelper.GetColumnIndex(FIELD_NAME_SEGMENT_ID.ToUpper())
        m_IsptWarrantNameIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_ISPT_WARRANT_NAME)
        m_ChangeBitIndex = objHelper.GetColumnIndex(COL_INDEX_ACTION_CODE.ToUpper())
        m_ExchangeOrderNoIndex = objHelper.GetColumnIndex(COL_INDEX_EXCHANGE_ORDER_NO.ToUpper())
        m_ModifiedByIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_MODIFIED_BY.ToUpper())
        m_AmendIndex = objHelper.GetColumnIndex(FIELD_NAME_AMEND)
        m_ExDateIndex = objHelper.GetColumnIndex(FIELD_NAME_EXPIRY_DATE)
        m_ExPriceIndex = objHelper.GetColumnIndex(FIELD_NAME_EXERCISE_PRICE)
        m_OrderTimeIndex = objHelper.GetColumnIndex(FIELD_NAME_ORDER_TIME)
        m_ExchangeOrderNumIndex = objHelper.GetColumnIndex(FIELD_NAME_EXCHANGE_ORDER_NUM)
        m_RqstNumIndex = objHelper.GetColumnIndex(FIELD_NAME_RQST_NUM)
        m_UCCCodeIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_UCCCODE)
        m_StrikeIndex = objHelper.GetColumnIndex(FD_COL_NAME_STRIKE_PRICE)
        m_InstrumentTypeIndex = objHelper.GetColumnIndex(COL_INDEX_INSTRUMENT_TYPE)
        m_OrderSTgyIndex = objHelper.GetColumnIndex(FIELD_NAME_ORDERSTRATEGY)
        m_GoodDaysIndex = objHelper.GetColumnIndex(FIELD_NAME_GTD_DAYS)
        m_IPaddressIndex = objHelper.GetColumnIndex(FIELD_NAME_IP_ADDRESS)
        m_ChannelIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_CHANNEL_NUMBER)
        m_ClintCodeIndex = objHelper.GetColumnIndex(FIELD_NAME_CLIENT_CODE)
        m_StopLossTriggerIndex = objHelper.GetColumnIndex(COL_INDEX_NAME_STOPLOSS_TRIGGER)
        m_LastUpdtTimeIndex = objHelper.GetColumnIndex(COL_INDEX_TIMESTAMP)
        objHelper = Nothing
    End Sub
    ''' <summary>
    ''' Write-only setters: each one stores a value on the search control and also turns on that
    ''' field's visibility, so setting a value always shows it.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            UcSearchByList.SelectedSymbol = value
            UcSearchByList.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            UcSearchByList.SelectedSeries = value
            UcSearchByList.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            UcSearchByList.SelectedInstrumentName = value
            UcSearchByList.ShowInstrumentType = True
        End Set
    End Property
    Public WriteOnly Property SetExchange() As String
        Set(ByVal Value As String)
            ' Keeps both forms of the exchange on the search control: the id derived through
            ' GetExchangeId and the name exactly as given.
            UcSearchByList.SelectedExchangeId = COMMON_FUNCTION.GetExchangeId(Value)
            UcSearchByList.selectedExchange = Value
            UcSearchByList.ShowExchange = True
        End Set
    End Property
    Private m_blnDockSearchPanelLeft As Boolean
    Public Property DockSearchPanelLeft() As Boolean
        Get
            Return m_blnDockSearchPanelLeft
        End Get
        Set(ByVal value As Boolean)
            m_blnDockSearchPanelLeft = value
        End Set
    End Property

    ''' <summary>
    ''' Tags both view panels with the F&amp;O product type and moves the totals labels and the
    ''' group item into the status strip. It also hides user-type selection on the search control.
    ''' </summary>
    Private Sub setViewProperties()
        pnlViewSetting.Tag = PRODUCT_TYPE_F_AND_O
        pnlScreenView.Tag = PRODUCT_TYPE_F_AND_O
        sbarStatusStrip.Visible = True

        Me.sbarStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {lblStrategyTotal, lblPendingQty, lblTotalMatchQty, lblTotalOrdQty, tlbGroup})
        UcSearchByList.ShowUserTypeSelection = False
    End Sub
    Private Sub backOfficeId_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Resets the shared back-office-id change flag each time the control gains focus.
        IS_BACKOFFICE_ID_CHANGED = False
    End Sub

    ''' <summary>
    ''' Returning True reports the key as handled, so Delete has no effect until loading completes.
    ''' Every other key, and Delete after loading, goes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Delete Then
            If Not m_blnFormLoadComplete Then
                Return True
            End If
        End If
        Return (MyBase.ProcessCmdKey(msg, keyData))
    End Function
    ''' <summary>
    ''' Copies the back-office account prefix into the search control only when the flag is True and
    ''' the prefix is not blank after trimming. The untrimmed prefix is what gets stored.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                UcSearchByList.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds broadcast criteria for the order-list screen from m_arrCurrentOrderStatus by fixed
    ''' position. ProductTypeValue and CurrentPrefix come from the session rather than from the
    ''' array.
    ''' </summary>
    Private Function GetBroadCastCriteria() As BroadCastCriteria
        Dim objBCC As New BroadCastCriteria
        objBCC.BroadCastScreen = SCREEN_LIST_ORDER
        objBCC.BroadCastTag = m_arrCurrentOrderStatus(0)
        objBCC.InstrumentCode = m_arrCurrentOrderStatus(1)
        objBCC.InstrumentName = m_arrCurrentOrderStatus(2)
        objBCC.ExchangeString = m_arrCurrentOrderStatus(3)
        objBCC.ExchangeId = m_arrCurrentOrderStatus(4)
        objBCC.SymbolString = m_arrCurrentOrderStatus(5)
        objBCC.SegmentString = m_arrCurrentOrderStatus(6)
        objBCC.ProductTypeString = m_arrCurrentOrderStatus(8)
        objBCC.ProductTypeValue = USER_BEAN.UserId
        objBCC.SeriesString = m_arrCurrentOrderStatus(9)
        objBCC.ExpiryDate = m_arrCurrentOrderStatus(10)
        objBCC.OptionType = m_arrCurrentOrderStatus(11)
        objBCC.StrikePriceString = m_arrCurrentOrderStatus(12)
        objBCC.OrderStatusString = m_arrCurrentOrderStatus(13)
        objBCC.BuySellString = m_arrCurrentOrderStatus(14)
        objBCC.QuantityString = m_arrCurrentOrderStatus(15)
        objBCC.PriceString = m_arrCurrentOrderStatus(16)
        objBCC.Location = m_arrCurrentOrderStatus(17)
        objBCC.MarketValue = m_arrCurrentOrderStatus(18)
        objBCC.MarketTypeString = m_arrCurrentOrderStatus(19)
        objBCC.GnType = m_arrCurrentOrderStatus(20)
        objBCC.CurrentPrefix = CURRENT_PREFIX()
        Return objBCC
    End Function
    ''' <summary>
    ''' This builds one export line. With 3 columns the layout is RECORD_DIVIDER, "3",
    ''' FIELD_DIVIDER, the header string, FIELD_DIVIDER, then "a b c". Only record 0 of objZalroroHelper
    ''' is read. It returns Nothing when the list has no headers.
    ''' </summary>
    Private Function FormatDataForPDF(objZalroroHelper As RecordSplitter.RecordHelper, blnShowAll As Boolean) As String
        Dim arrShowColumns() As String
        Dim strAllLocationString As New StringBuilder
        Dim intKeyColumnIndex As Integer
        Dim intColCount As Integer
        Dim intLoc As Integer
        Dim strHeaders As String
        ' The form's own list is exported through the shared order map; the ETIRecentOrders list
        ' is exported through the trade map.
        If Not blnShowAll Then
            strHeaders = getFasttraderlist().GetHeaderString
            arrShowColumns = getFasttraderlist().GetColumnHeaders
        Else
            strHeaders = ETIRecentOrders.GetHeaderString
            arrShowColumns = ETIRecentOrders.GetColumnHeaders
        End If
        ' Either a missing header array or a missing header string ends the export with Nothing
        ' rather than an empty line.
        If arrShowColumns Is Nothing OrElse strHeaders Is Nothing Then
            Return Nothing
        End If
        intColCount = arrShowColumns.Length
        strAllLocationString.Append(RECORD_DIVIDER)
        strAllLocationString.Append(intColCount)
        strAllLocationString.Append(FIELD_DIVIDER)
        strAllLocationString.Append(strHeaders)
        strAllLocationString.Append(FIELD_DIVIDER)
        ' One value per shown column, each followed by a space. For example, with columns mapped
        ' to 2 and to -1 and a record whose field 2 is "X", the loop appends "X " and then " ",
        ' and the trailing-space removal below leaves "X ".
        For intLoc = 0 To arrShowColumns.Length - 1
            If Not blnShowAll Then
                ' A header with no entry in the map is treated as plain, so an empty value is
                ' written for it.
                intKeyColumnIndex = If(m_objOrderLocationHash.ContainsKey(arrShowColumns(intLoc).Trim().ToUpper()), m_objOrderLocationHash(arrShowColumns(intLoc).Trim().ToUpper()), -1)

            Else
                ' For the trade list, the header's value is taken straight from the trade map
                ' without the ContainsKey guard used for the order list.
                intKeyColumnIndex = m_hashTradeLocation(arrShowColumns(intLoc).Trim().ToUpper())
            End If
            ''-1 represents plain
            If intKeyColumnIndex = -1 Then
                strAllLocationString.Append(EMPTY_STRING)
            Else
                ' Only record 0 of the helper is read, so a payload holding several records yields
                ' values for the first one only.
                strAllLocationString.Append(objZalroroHelper.getField(0, intKeyColumnIndex))
            End If
            strAllLocationString.Append(SPACE)
        Next
        ' Drops the space added after the last value; when there are no columns nothing was added,
        ' so nothing is removed.
        If intColCount > 0 Then
            strAllLocationString.Remove(strAllLocationString.Length - 1, 1)
        End If
        Return strAllLocationString.ToString()
    End Function
    ''' <summary>
    ''' Refresh callback from the fetcher. A Nothing or blank payload is ignored and leaves the
    ''' handler attached, so a later raise can still deliver data. On real data, the handler
    ''' detaches itself before RefreshForm runs, so the same fetcher cannot re-enter during the
    ''' refresh. Exceptions raised during the refresh are caught here and do not reach the fetcher.
    ''' </summary>
    Private Sub ReturnDataCallBackFunction(ByVal pstrData As String, ByRef pobjFetchZALRORO As FetchDataFromZALRORO, ByRef pobjThreadThatFetchedTheData As Thread)
        Try
            If Not pstrData Is Nothing AndAlso pstrData.Trim().Length > 0 Then
                m_blnIsAlreadyFetched = False
                RemoveHandler pobjFetchZALRORO.ReturnZALROROData, AddressOf ReturnDataCallBackFunction
                RefreshForm(pstrData, PRODUCT_TYPE_F_AND_O)
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' First-load callback. On a non-blank payload it ends the search-in-progress state, detaches
    ''' ReturnDataCallBackFunction from the fetcher and builds the order book through
    ''' LoadOrderBookFirstTime. The fetching thread is then aborted whether or not data came, and
    ''' any exception from the abort is caught.
    ''' </summary>
    Private Sub GetOrderStatus(ByVal pstrData As String, ByRef pobjFetchZALRORO As FetchDataFromZALRORO, ByRef pobjThreadThatFetchedTheData As Thread)

        If Not pstrData Is Nothing AndAlso pstrData.Trim.Length > 0 Then
            m_blnSearchInProgress = False
            RemoveHandler pobjFetchZALRORO.ReturnZALROROData, AddressOf ReturnDataCallBackFunction
            LoadOrderBookFirstTime(pstrData)
            Me.Cursor = Cursors.Default

        End If
        Try
            If pobjThreadThatFetchedTheData IsNot Nothing Then
                pobjThreadThatFetchedTheData.Abort()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Row predicate. The result starts True and each active criterion can only turn it False, so a
    ''' row passes only when every non-blank criterion matches. Each call also writes PrevFilter and
    ''' the form caption from IsOwnFiltered. Any exception, including a failed numeric conversion of
    ''' a field, is logged and makes the row fail.
    ''' </summary>
    Private Function SearchCriteria_InRunningMode(ByVal pobjData As RecordSplitter.RecordHelper) As Boolean
        Dim mblnReturnValue As Boolean = True

        Dim strExchangeId As String = EMPTY_STRING
        Dim strExchangeString As String = EMPTY_STRING
        Dim strSegmentId As String = EMPTY_STRING
        Dim strProdType As String = EMPTY_STRING
        Try
            strExchangeString = pobjData.getField(0, 3).Trim().ToUpper()
            strExchangeId = COMMON_FUNCTION.GetExchangeId(strExchangeString)
            strProdType = pobjData.getField(0, 5).Trim()

            ' A second helper is built over the same raw data to read the segment id at field 4
            ' and the customer id at field 29.
            Dim pobjOrderHelper As New RecordSplitter.RecordHelper(pobjData.GetActualData())
            strSegmentId = pobjOrderHelper.getField(0, 4)
            ' The implicit conversion to Long throws when field 29 is blank or non-numeric, which
            ' the catch turns into a False result.
            Dim iCustId As Long = pobjOrderHelper.getField(0, 29)

            If IsOwnFiltered Then
                PrevFilter = 2
            Else
                PrevFilter = 1
            End If

            If IsOwnFiltered Then
                Me.MyText = MENU_ITEM_DISPLAY_SELF_ORDERS
            Else
                Me.MyText = MENU_ITEM_DISPLAY_ALL_ORDERS
            End If



            If Not m_strCurrentSearchCriteria(0) Is Nothing AndAlso m_strCurrentSearchCriteria(0).Trim.Length > 0 Then
                ' The exchange test is skipped when the criterion is STR_ALL in any letter case;
                ' otherwise it needs an exact case-insensitive match with field 3.
                If UCase(m_strCurrentSearchCriteria(0)) <> STR_ALL AndAlso m_strCurrentSearchCriteria(0).Trim.ToUpper <> strExchangeString Then '' If Exchange is All then don't check
                    mblnReturnValue = False
                End If
            End If


            If Not m_strCurrentSearchCriteria(1) Is Nothing AndAlso m_strCurrentSearchCriteria(1).Trim.Length > 0 Then
                ' Criterion 1 fails only when all three checks miss: field 53 differs from the
                ' criterion, the current user differs from field 30, and field 53 is not
                ' PENDING_TRADE_ENTRY_ID.
                If pobjData.getField(0, 53).Trim().ToUpper() <> m_strCurrentSearchCriteria(1).Trim().ToUpper AndAlso CURRENT_USER_ID.ToUpper() <> pobjData.getField(0, 30).Trim().ToUpper AndAlso pobjData.getField(0, 53).Trim().ToUpper() <> PENDING_TRADE_ENTRY_ID Then
                    mblnReturnValue = False
                End If
            End If

            If Not m_strCurrentSearchCriteria(2) Is Nothing AndAlso m_strCurrentSearchCriteria(2).Trim.Length > 0 Then
                ' Commodity rows need an exact match on field 55, while other segments accept a
                ' substring. For example, criterion "ABC" against "XABCY" passes for a
                ' non-commodity row and fails for a commodity row.
                If strSegmentId = MKT_COMMODITIES_VALUE Then
                    If pobjData.getField(0, 55).Trim().ToUpper() <> m_strCurrentSearchCriteria(2).Trim().ToUpper Then
                        mblnReturnValue = False
                    End If
                Else
                    If pobjData.getField(0, 55).Trim.ToUpper.IndexOf(m_strCurrentSearchCriteria(2).Trim().ToUpper) = -1 Then
                        mblnReturnValue = False
                    End If

                End If

            End If
            If Not m_strCurrentSearchCriteria(3) Is Nothing AndAlso m_strCurrentSearchCriteria(3).Trim.Length > 0 Then
                If pobjData.getField(0, 57).Trim.ToUpper() <> m_strCurrentSearchCriteria(3).Trim.ToUpper Then
                    mblnReturnValue = False
                End If
            End If

            ' Rows whose field 56 equals PENDING_STATUS_INDEX accept a market criterion of
            ' STR_ALL, the normal market string or the spot market string. Other rows compare the
            ' criterion with the market string derived from their segment id.
            If pobjData.getField(0, 56) = PENDING_STATUS_INDEX Then
                If Not m_strCurrentSearchCriteria(6) Is Nothing AndAlso m_strCurrentSearchCriteria(6).Trim.Length > 0 Then
                    If UCase(m_strCurrentSearchCriteria(6)) <> STR_ALL AndAlso MKT_STRING_NORMAL.Trim.ToUpper() <> m_strCurrentSearchCriteria(6).Trim.ToUpper AndAlso MKT_STRING_SPOT.Trim().ToUpper() <> m_strCurrentSearchCriteria(6).Trim().ToUpper Then


                        mblnReturnValue = False
                    End If
                End If
            Else
                If Not m_strCurrentSearchCriteria(6) Is Nothing AndAlso m_strCurrentSearchCriteria(6).Trim.Length > 0 Then
                    If UCase(m_strCurrentSearchCriteria(6)) <> STR_ALL AndAlso COMMON_FUNCTION.GetMarketString(strSegmentId).Trim.ToUpper() <> m_strCurrentSearchCriteria(6).Trim.ToUpper Then
                        mblnReturnValue = False
                    End If
                End If
            End If

            If Not m_strCurrentSearchCriteria(5) Is Nothing AndAlso m_strCurrentSearchCriteria(5).Trim.Length > 0 Then
                ' Criterion 5 is a case-insensitive prefix of record field 4; for example, "NS"
                ' matches "NSE".
                If UCase(m_strCurrentSearchCriteria(5)) <> STR_ALL AndAlso pobjData.getField(0, 4).Trim.ToUpper.StartsWith(m_strCurrentSearchCriteria(5).Trim.ToUpper) = False Then
                    mblnReturnValue = False
                End If
            End If

            ' The value test applies only when both the criterion and field 58 are numeric and
            ' field 58 is above zero. Because both sides are compared as Decimal, "10" and "10.00"
            ' match. A blank, non-numeric or zero field 58 never fails this test.
            If Not m_strCurrentSearchCriteria(4) Is Nothing AndAlso m_strCurrentSearchCriteria(4).Trim.Length > 0 Then
                If IsNumeric(m_strCurrentSearchCriteria(4)) Then
                    If pobjData.getField(0, 58).Trim.Length > 0 Then
                        If IsNumeric(pobjData.getField(0, 58).Trim()) Then
                            ' The string field is converted implicitly for this numeric
                            ' comparison.
                            If pobjData.getField(0, 58) > 0 Then
                                If CType(pobjData.getField(0, 58).Trim.ToUpper(), Decimal) <> CType(m_strCurrentSearchCriteria(4).Trim.ToUpper, Decimal) Then
                                    mblnReturnValue = False

                                End If
                            End If
                        End If

                    End If
                End If

            End If
            ' Outside OMNI mode, own filtering drops any row whose customer id is not the user's
            ' id. In OMNI mode it applies only for normal users with final confirmation enabled,
            ' and then it drops only rows in ORDER_ENTRY_CONFIRMATION status placed for another
            ' customer.
            If Not IS_OMNI Then
                If IsOwnFiltered AndAlso iCustId <> USER_BEAN.UserId Then
                    mblnReturnValue = False
                End If
            ElseIf USER_BEAN.UserType = USER_TYPE_NORMAL AndAlso IsOrderFinalConfirmationEnabled Then ''check for uncofirmed orders placed on behalf of normal users
                Dim intOrderStatus As Integer = 0
                ' CInt throws on a non-numeric status, which sends the row to the catch and makes
                ' it fail.
                intOrderStatus = CInt(pobjData.getField(0, 1).Trim().ToUpper())

                If IsOwnFiltered AndAlso intOrderStatus = ORDER_ENTRY_CONFIRMATION AndAlso iCustId <> USER_BEAN.UserId Then
                    mblnReturnValue = False
                End If
            End If
            Return mblnReturnValue
        Catch eX As Exception
            Logger.WriteLog(POSTFIX_ERROR & eX.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Second row predicate, reading its own set of field positions. Unlike the first predicate, it
    ''' compares the value criterion as text, so "10" does not match "10.00". An exception is not
    ''' logged here, and the result built up to that point is returned instead of False.
    ''' </summary>
    Private Function SearchCriteria_InRunningMode_Fno(ByVal pobjData As RecordSplitter.RecordHelper) As Boolean
        Dim mblnReturnValue As Boolean = True
        Dim strExchangeId As String = EMPTY_STRING
        Dim strExchangeString As String = EMPTY_STRING
        Dim strMktType As String = EMPTY_STRING
        Dim strProdType As String = EMPTY_STRING
        Try
            strExchangeString = pobjData.getField(0, 3).Trim().ToUpper()
            strExchangeId = COMMON_FUNCTION.GetExchangeId(strExchangeString)
            strProdType = pobjData.getField(0, 5).Trim()

            If Not m_strCurrentSearchCriteria(0) Is Nothing AndAlso m_strCurrentSearchCriteria(0).Trim.Length > 0 Then
                If UCase(m_strCurrentSearchCriteria(0)) <> STR_ALL AndAlso m_strCurrentSearchCriteria(0).Trim.ToUpper <> strExchangeString Then '' If Exchange is All then don't check
                    mblnReturnValue = False
                End If

            End If
            'Symbol Level caption display as Group Name
            If Not (pobjData.getField(0, 32).Trim().ToUpper() <> PENDING_TRADE_ENTRY_ID AndAlso pobjData.getField(0, 32).Trim().ToUpper() <> STR_Y) OrElse pobjData.getField(0, 32).Trim().ToUpper() = strGroupEntity Then
                If Not m_strCurrentSearchCriteria(1) Is Nothing AndAlso m_strCurrentSearchCriteria(1).Trim.Length > 0 Then
                    If pobjData.getField(0, 17).Trim.ToUpper() <> m_strCurrentSearchCriteria(1).Trim.ToUpper Then
                        mblnReturnValue = False
                    End If
                End If
            Else
                If Not m_strCurrentSearchCriteria(1) Is Nothing AndAlso m_strCurrentSearchCriteria(1).Trim.Length > 0 Then
                    If pobjData.getField(0, 32).Trim.ToUpper() <> m_strCurrentSearchCriteria(1).Trim.ToUpper Then
                        mblnReturnValue = False
                    End If
                End If
            End If
            If Not m_strCurrentSearchCriteria(2) Is Nothing AndAlso m_strCurrentSearchCriteria(2).Trim.Length > 0 Then
                ' Criterion 2 matches as a case-insensitive substring of field 36, and criterion 3
                ' needs an exact case-insensitive match with field 38.
                If pobjData.getField(0, 36).Trim.ToUpper.IndexOf(m_strCurrentSearchCriteria(2).Trim().ToUpper) = -1 Then
                    mblnReturnValue = False
                End If
            End If
            If Not m_strCurrentSearchCriteria(3) Is Nothing AndAlso m_strCurrentSearchCriteria(3).Trim.Length > 0 Then
                If pobjData.getField(0, 38).Trim.ToUpper() <> m_strCurrentSearchCriteria(3).Trim.ToUpper Then
                    mblnReturnValue = False
                End If
            End If

            '' Start of List order changes
            Dim strSegmentID As String = COMMON_FUNCTION.GetSegmentId(pobjData.getField(0, 4).Trim())

            ' The market type comes from the segment id derived from field 4 together with the
            ' instrument name in field 35. Criterion 6 is then compared with that market type's
            ' string form.
            strMktType = COMMON_FUNCTION.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentID, pobjData.getField(0, 35).Trim())

            '' Start Of Annexure changes
            '' Regarding annexure column :- Please take string value of market segment instead of value compare, ie 1,2 instead of F&O...
            If Not m_strCurrentSearchCriteria(6) Is Nothing AndAlso m_strCurrentSearchCriteria(6).Trim.Length > 0 Then
                If UCase(m_strCurrentSearchCriteria(6)) <> STR_ALL AndAlso COMMON_FUNCTION.GetMarketString(strMktType).Trim.ToUpper() <> m_strCurrentSearchCriteria(6).Trim.ToUpper Then
                    mblnReturnValue = False
                End If
            End If
            '' End Of Annexure changes

            If Not m_strCurrentSearchCriteria(5) Is Nothing AndAlso m_strCurrentSearchCriteria(5).Trim.Length > 0 Then
                If UCase(m_strCurrentSearchCriteria(5)) <> STR_ALL AndAlso pobjData.getField(0, 4).Trim.ToUpper.StartsWith(m_strCurrentSearchCriteria(5).Trim.ToUpper) = False Then
                    mblnReturnValue = False
                End If
            End If

            '' Start of order detail changes
            If Not m_strCurrentSearchCriteria(4) Is Nothing AndAlso m_strCurrentSearchCriteria(4).Trim.Length > 0 Then
                ' As in the other predicate, a blank, non-numeric or zero field 39 leaves the
                ' value test passing.
                If pobjData.getField(0, 39).Trim.Length > 0 Then
                    If IsNumeric(pobjData.getField(0, 39)) Then
                        If pobjData.getField(0, 39) > 0 Then
                            If pobjData.getField(0, 39).Trim.ToUpper() <> m_strCurrentSearchCriteria(4).Trim.ToUpper Then
                                mblnReturnValue = False
                            End If
                        End If
                    End If

                End If

            End If
            Dim onlyOrderOwer As Long

            ' The owner id at field 16 is converted implicitly to Long; a conversion failure sends
            ' control to the catch.
            onlyOrderOwer = pobjData.getField(0, 16)
            If IsOwnFiltered AndAlso onlyOrderOwer <> USER_BEAN.UserId Then
                mblnReturnValue = False
            End If
            Return mblnReturnValue
        Catch eX As Exception
        End Try
        Return mblnReturnValue
    End Function
    ''' <summary>
    ''' Builds a four-slot filter array for ETIRecentOrders and fills only slot 2, with a prefix
    ''' match on the current user id, when own filtering is on. The column used is the one found
    ''' under FIELD_NAME_GTD_DAYS, and its chosen filter values are set to the current user id.
    ''' FilterData is called in both cases, so with own filtering off it gets an array of four
    ''' Nothing entries. A list with no columns returns before any filtering, and all exceptions are
    ''' caught.
    ''' </summary>
    Private Sub FilterByPortFolio()

        Try

            Dim arrColFilterlst(3) As FasTradeListview.TextMatchFilter
            If ETIRecentOrders.Columns.Count = 0 Then
                Exit Sub
            End If

            Dim intOrdStatusIndex As Integer = ETIRecentOrders.GetColumnIndex(FIELD_NAME_GTD_DAYS)

            If IsOwnFiltered Then

                Dim colData = CType(ETIRecentOrders.Columns(intOrdStatusIndex), FasTradeListview.OLVColumn)
                Dim applyFilterList As New ArrayList
                applyFilterList = New Global.System.Collections.ArrayList()
                applyFilterList.Add(CURRENT_USER_ID)
                colData.ValuesChosenForFiltering = applyFilterList
                colData.Searchable = True
                arrColFilterlst(2) = FasTradeListview.TextMatchFilter.Prefix(ETIRecentOrders, CURRENT_USER_ID)

            End If

            ETIRecentOrders.FilterData(arrColFilterlst)

        Catch eX As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the shared header-to-field map only once per process, since later calls find it
    ''' non-Nothing and return. Keys are upper-cased names, except the exchange id key, which is
    ''' added as given. Values are field positions read by record helpers, or -1 for columns that
    ''' FormatDataForPDF writes as empty. Hashtable.Add throws on a duplicate key, so two names that
    ''' are equal after upper-casing stop the build partway. Because the table is already assigned
    ''' by then, a later call will not rebuild it.
    ''' </summary>
    Public Shared Sub PopulateOrderNameLocationMapColl()
        'Load it on demand
        'Load when first login is done and one time whenever synop is modified
        If OrderLocationHash Is Nothing Then
            m_objOrderLocationHash = New Hashtable
            m_objOrderLocationHash.Add(FIELD_NAME_EXCHANGE_ID, 2)
            m_objOrderLocationHash.Add(FIELD_NAME_BUY_SELL.ToUpper(), 3)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_PRODTYPE.ToUpper(), 4)
            m_objOrderLocationHash.Add(FIELD_NAME_CONTRACT_DESC.ToUpper(), -1)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_LOCATION_NATION.ToUpper(), -1)
            m_objOrderLocationHash.Add(FIELD_NAME_INSTRUMENT_NAME.ToUpper(), 5)
            m_objOrderLocationHash.Add(FIELD_NAME_USER_ID.ToUpper(), 54)
            m_objOrderLocationHash.Add(FIELD_NAME_AMEND.ToUpper(), 55)
            m_objOrderLocationHash.Add(FIELD_NAME_OPEN.ToUpper(), 56)
            m_objOrderLocationHash.Add(FIELD_NAME_EXPIRY_DATE.ToUpper(), 57)
            m_objOrderLocationHash.Add(FIELD_NAME_EXERCISE_PRICE.ToUpper(), 58)
            m_objOrderLocationHash.Add(FIELD_NAME_ORDER_TIME.ToUpper(), 59)
            m_objOrderLocationHash.Add(FIELD_NAME_BROKER.ToUpper(), 67)
            m_objOrderLocationHash.Add(FIELD_NAME_ADJ_PRICE.ToUpper(), 1)
            m_objOrderLocationHash.Add(COL_INDEX_ORD_STATUS.ToUpper(), 7)
            m_objOrderLocationHash.Add(FD_COL_NAME_STRATEGY_MESSAGE.ToUpper(), 45)
            m_objOrderLocationHash.Add(FIELD_NAME_CLIENT_CODE.ToUpper(), 53)
            m_objOrderLocationHash.Add(FD_COL_NAME_ROUT.ToUpper(), -1)
            m_objOrderLocationHash.Add(FIELD_NAME_SERIES.ToUpper(), 8)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_ACCTYPE.ToUpper(), 9)
            m_objOrderLocationHash.Add(COL_INDEX_INSTRUMENT_TYPE.ToUpper(), 60)
            m_objOrderLocationHash.Add(COL_INDEX_ORIG_ORD_DU.ToUpper(), 10)
            m_objOrderLocationHash.Add(FIELD_NAME_ORD_VALUE.ToUpper(), 11)
            m_objOrderLocationHash.Add(FIELD_NAME_RQST_NUM.ToUpper(), 12)
            m_objOrderLocationHash.Add(COL_INDEX_MULTILEG_INDICATOR.ToUpper(), 13)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_MKT_LOC.ToUpper(), -1)
            m_objOrderLocationHash.Add(COL_INDEX_TIMESTAMP.ToUpper(), 14)

            m_objOrderLocationHash.Add(FIELD_NAME_SYMBOL.ToUpper(), 15)
            m_objOrderLocationHash.Add(FIELD_NAME_SEGMENT_ID.ToUpper(), 16)
            m_objOrderLocationHash.Add(FIELD_NAME_LOCATION_NATION.ToUpper(), 18)
            m_objOrderLocationHash.Add(FIELD_NAME_SESSION_ID.ToUpper(), 19)
            m_objOrderLocationHash.Add(FIELD_NAME_TOTAL_QUANYIY.ToUpper(), 20)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_ICEBERG_STATUS.ToUpper(), 61)
            m_objOrderLocationHash.Add(COL_INDEX_WAP.ToUpper(), 68)
            m_objOrderLocationHash.Add(COL_INDEX_WA_TRADE_VALUE.ToUpper(), 69)
            m_objOrderLocationHash.Add(FIELD_NAME_QUANTITY_MATCHED.ToUpper(), 26)

            m_objOrderLocationHash.Add(COL_INDEX_NAME_LEG_QTY_VALUE.ToUpper(), 62)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_CHANNEL_NUMBER.ToUpper(), 27)
            m_objOrderLocationHash.Add(FD_COL_NAME_PENDINGS.ToUpper(), 63)
            m_objOrderLocationHash.Add(FD_COL_NAME_STRIKE_PRICE.ToUpper(), 28)


            m_objOrderLocationHash.Add(FIELD_NAME_GTD_DAYS.ToUpper(), 30)
            m_objOrderLocationHash.Add(FIELD_NAME_IP_ADDRESS.ToUpper(), 31)
            m_objOrderLocationHash.Add(FIELD_NAME_BACKOFFICE_ID.ToUpper(), 32)

            '' Start Of Annexure changes

            m_objOrderLocationHash.Add(FIELD_NAME_ORDERSTRATEGY.ToUpper(), 70)
            ' Parent order number has no backing field, so it always exports as an empty value.
            m_objOrderLocationHash.Add(FIELD_NAME_PARENT_ORDER_NUMBER.ToUpper(), -1)
            m_objOrderLocationHash.Add(FIELD_NAME_ORDER_NUMBER.ToUpper(), 65)
            m_objOrderLocationHash.Add(FIELD_NAME_EXCHANGE_ORDER_NUM.ToUpper(), 66)
            m_objOrderLocationHash.Add(FIELD_NAME_SCHEDULAR_NO.ToUpper(), 64)

            '' End Of Annexure changes

            m_objOrderLocationHash.Add(COL_INDEX_NAME_VALIDUPTO.ToUpper(), 71)

            m_objOrderLocationHash.Add(COL_INDEX_NAME_UCCCODE.ToUpper(), 72)

            '' Start Of market data changes

            m_objOrderLocationHash.Add(FIELD_NAME_PIN.ToUpper(), 35)

            '' End of market data changes

            m_objOrderLocationHash.Add(COL_INDEX_NAME_TTD.ToUpper(), 73)
            m_objOrderLocationHash.Add(FIELD_NAME_TTD.ToUpper(), 74)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_ISPT_TRADE.ToUpper(), 75)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_ISPT_WARRANT_NAME.ToUpper(), 76)

            m_objOrderLocationHash.Add(COL_INDEX_NAME_STOPLOSS_TRIGGER.ToUpper(), 77)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_STOPLOSS_PRICE.ToUpper(), 78)




            m_objOrderLocationHash.Add(COL_INDEX_NAME_UNDERLYING_ORDER_NO.ToUpper(), 79)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_NEW_UNDERLYING_PRICE.ToUpper(), 80)
            m_objOrderLocationHash.Add(COL_INDEX_EXCHANGE_ORDER_NO.ToUpper(), 81)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_MODIFIED_BY.ToUpper(), 82)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_NEW_UNDERLYING_ORDER_NO.ToUpper(), 83)
            ''Incremental research || Power Trader
            m_objOrderLocationHash.Add(COL_INDEX_NAME_COMPREHENSIVE_STATUS_OR_ERROR.ToUpper(), 21)
            m_objOrderLocationHash.Add(COL_INDEX_IS_EXCHANGE_SWITCH_NO.ToUpper(), 37)
            m_objOrderLocationHash.Add(COL_INDEX_NAME_IS_FREEZED.ToUpper(), 85)


        End If
    End Sub

End Class
