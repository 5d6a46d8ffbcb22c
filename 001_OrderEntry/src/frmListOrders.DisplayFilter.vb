' Builds the filter and command strings for an order book list view and applies incoming order
' records to that list. A shared table maps upper-cased column display names to field positions
' inside incoming records; EvaluateTheRecord and UpdateFilledValue look positions up in it, so
' PopulateTradeNameLocationMapColl must run before them. GetOrdersToDisplay composes a get-orders
' command from order ids in the local database, and BuildOrderFilter turns the colNames filter
' values into an AND-joined condition string. updateListView, under a lock on lstView, either
' loads a full record set into an empty list or inserts one row, and keeps a shared running net
' turnover shown in labels. The combined-book toggle shows or hides extra filter controls and
' reapplies the current filters.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Constants
Imports System.Resources
Imports GUI.Utils
Imports RecordSplitter
Imports RecordSplitter.RecordHelper.KeyValuePair
Imports GUI.Interfaces
Imports GUI.FormHelper
Imports FasTradeListview
Imports Infrastructure

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private firstColumnToRead As Short
    ''' <summary>
    ''' Column index whose cell UpdateFilledValue reads as the previous filled value and overwrites
    ''' with the computed difference.
    ''' </summary>
    Private columnEventType As Short
    ''' <summary>
    ''' Column that receives trdNameText after a row is inserted; the value -999 turns that write
    ''' off.
    ''' </summary>
    Private m_orderBookNumCol As Short
    ''' <summary>
    ''' Filter values indexed by position; BuildOrderFilter reads indexes 0 to 6, 8, 10, 15 and 16,
    ''' so the array needs at least 17 elements, or the method returns EMPTY_STRING.
    ''' </summary>
    Private colNames() As String
    ''' <summary>
    ''' Supplies the user's screen fields that EvaluateTheRecord scans for the order type column.
    ''' </summary>
    Private m_ScreenSQL As LocalDb.ScreenSQL
    ''' <summary>
    ''' Shared by all form instances and filled once. Keys are upper-cased names and values are
    ''' field positions in a record, with -1 for a name that has no position.
    ''' </summary>
    Private Shared m_tradeNameLocationMap As Hashtable
    Private Shared m_tradeLocationNameMap As Hashtable
    ''' <summary>
    ''' Shared running net turnover: a full load resets it and each inserted row adds its total
    ''' value column.
    ''' </summary>
    Private Shared decTotalNetTurnover As Decimal



    ''' <summary>
    ''' Fills the map only while it is Nothing, so later calls change nothing. Hashtable.Add rejects
    ''' duplicate keys, so every constant here must stay distinct after upper-casing. A throw part
    ''' way would leave the map non-null and partly filled, and the check above would then never
    ''' refill it.
    ''' </summary>
    Public Shared Sub PopulateTradeNameLocationMapColl()
        If m_tradeNameLocationMap Is Nothing Then
            m_tradeNameLocationMap = New Hashtable
            ' TradeNumber and TradeId both map to position 2, and MarketSegment and Segment both
            ' map to 4, so each pair reads the same field.
            m_tradeNameLocationMap.Add(TradeNumber.ToUpper, 2)
            m_tradeNameLocationMap.Add(TradeParticipant.ToUpper, -1)
            m_tradeNameLocationMap.Add(TradeClientType.ToUpper, -1)
            m_tradeNameLocationMap.Add(Token.ToUpper, 5)
            m_tradeNameLocationMap.Add(TradeSymbol.ToUpper, 35)
            m_tradeNameLocationMap.Add(TradeSeries.ToUpper, 36)
            m_tradeNameLocationMap.Add(TradeInstrument.ToUpper, 37)
            m_tradeNameLocationMap.Add(TradeStrikePrice.ToUpper, 39)
            m_tradeNameLocationMap.Add(TradeOptionType.ToUpper, 40)
            m_tradeNameLocationMap.Add(SourceIdentifier.ToUpper, 3)
            m_tradeNameLocationMap.Add(MarketSegment.ToUpper, 4)
            m_tradeNameLocationMap.Add(TradeExpiryDate.ToUpper, 46)
            m_tradeNameLocationMap.Add(BuySellIndicator.ToUpper, 8)
            m_tradeNameLocationMap.Add(TradedVolume.ToUpper, 32)
            m_tradeNameLocationMap.Add(TradedPrice.ToUpper, 41)
            m_tradeNameLocationMap.Add(TradeDate.ToUpper, 9)
            m_tradeNameLocationMap.Add(TradeTime.ToUpper, 10)
            ' This key is added without ToUpper, so a lookup has to use the constant's own case;
            ' the same holds for UserIdentifier below.
            m_tradeNameLocationMap.Add(TradeAccount, 11)
            m_tradeNameLocationMap.Add(OrderNumber.ToUpper, 47)
            m_tradeNameLocationMap.Add(ExchangeOrderNumber.ToUpper, 48)
            m_tradeNameLocationMap.Add(TradeRemarks.ToUpper, -1)
            m_tradeNameLocationMap.Add(TradeValue.ToUpper, 45)
            m_tradeNameLocationMap.Add(NetPrice.ToUpper, 42)
            m_tradeNameLocationMap.Add(PrintOrderBookBidAvg.ToUpper, 43)
            m_tradeNameLocationMap.Add(UserIdentifier, 17)
            m_tradeNameLocationMap.Add(TradeId.ToUpper, 2)
            m_tradeNameLocationMap.Add(ClientCode.ToUpper, 24)
            m_tradeNameLocationMap.Add(UnderlyingSymbol.ToUpper, 38)
            m_tradeNameLocationMap.Add(TradeStatus.ToUpper, -1)
            m_tradeNameLocationMap.Add(Brokerage.ToUpper, 44)
            m_tradeNameLocationMap.Add(Segment.ToUpper, 4)
            m_tradeNameLocationMap.Add(InstrumentName.ToUpper, 34)
            m_tradeNameLocationMap.Add(TotalCharges.ToUpper, 49)
            m_tradeNameLocationMap.Add(TransactionCharge.ToUpper, 50)
            m_tradeNameLocationMap.Add(StampDuty.ToUpper, 51)
            ' EvaluateTheRecord looks this key up with the same ToUpper call and so gets position
            ' 12.
            m_tradeNameLocationMap.Add(SRMMessages.OrdTyp.ToUpper, 12)
            m_tradeNameLocationMap.Add(ServiceTax.ToUpper, 52)
            m_tradeNameLocationMap.Add(TurnoverFee.ToUpper, 53)
            m_tradeNameLocationMap.Add(EducationCess.ToUpper, 54)
            m_tradeNameLocationMap.Add(SecuritiesTransactionTax.ToUpper, 55)
            m_tradeNameLocationMap.Add(ClearingCharge.ToUpper, 56)
            m_tradeNameLocationMap.Add(NetAmount.ToUpper, 57)
            m_tradeNameLocationMap.Add(SettlementNumber.ToUpper, 58)
            m_tradeNameLocationMap.Add(TradeType.ToUpper, 29)
        End If
    End Sub

    ''' <summary>
    ''' Returns the command, then an id condition, then a transaction-code condition, then a
    ''' remaining-volume condition, with STRING_BARROW between the parts. Any exception yields
    ''' EMPTY_STRING rather than a partial command.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Dim lblrValue As New System.Text.StringBuilder
        Dim lstrOrderFilter As String
        Dim lobjOrder As ZALRORO.Order
        Try
            ' Holding the database lock keeps opening the order table and reading the ids from
            ' interleaving with other users of AppData.LocalDb.
            SyncLock AppData.LocalDb
                lobjOrder = New ZALRORO.Order
                ' The table has to be open for the current login before GetOrderIdsToBeDisplayed
                ' can read the ids from it.
                ZALRORO.Order.OpenTable(AppData.LocalDb, AppData.LastLoginId, Application.StartupPath)
                lstrOrderFilter = ZALRORO.Order.GetOrderIdsToBeDisplayed(AppData.LocalDb)
                lblrValue.Append(StockConstants.COMMAND_GET_ORDERS)

                lblrValue.Append(OrderBean.f_Id).Append(StockConstants.EQUALS).Append(lstrOrderFilter).Append(StockConstants.FORWARD_SLASH)
                lblrValue.Append(StockConstants.STRING_BARROW)
                ' The four confirmation codes are joined with OR_SEPARATOR, and SEMI_COLON closes
                ' the list after the last code.
                lblrValue.Append(OrderBean.f_TransactionCode).Append(StockConstants.EQUALS).Append(StockConstants.ORDER_ENTRY_CONFIRMATION).Append(StockConstants.OR_SEPARATOR)
                lblrValue.Append(StockConstants.ORDER_PRICE_CONFIRMATION).Append(StockConstants.OR_SEPARATOR)
                lblrValue.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION).Append(StockConstants.OR_SEPARATOR)
                lblrValue.Append(StockConstants.ORDER_MIRAGE).Append(StockConstants.SEMI_COLON)
                lblrValue.Append(StockConstants.STRING_BARROW)
                ' Limits the result to orders whose remaining volume is greater than ZERO.
                lblrValue.Append(OrderBean.f_VolumeRemaining).Append(StockConstants.GREATER_THAN).Append(StockConstants.ZERO)

            End SyncLock
            Return lblrValue.ToString
        Catch ex As Exception
        End Try
        Return EMPTY_STRING
    End Function

    ''' <summary>
    ''' Builds each condition as field, operator and value, and adds AND_SEPARATOR only when text
    ''' already exists, so the result never starts with a separator. Symbol and instrument type
    ''' become upper-cased prefix matches. For example, colNames(2) = "infy" alone gives f_Symbol,
    ''' LIKE, quote, "INFY", PERCENTAGE, quote. Empty slots add nothing, so all-empty input returns
    ''' an empty string.
    ''' </summary>
    Private Function BuildOrderFilter(Optional ByVal Token As String = "", Optional ByVal Segment As String = "",
                                                                     Optional ByVal symbol As String = "", Optional ByVal instrumentType As String = "",
                                                                     Optional orderNumber As String = "") As String
        Dim lstrWhereCondition As New System.Text.StringBuilder
        Try
            'colNames Order is(Source,Segment,Symbol,Market,TradingSymbol,Series,OType,StrikePrice,ExpiryDate, Buy / Sell Indicator,
            'Validity, Filled Type, FilledVolume, FilledValue, Date, Time, Active, UnderlyingSym, Reviewstatus, Order Id)            
            If Not colNames(0) Is Nothing AndAlso (colNames(0) <> EMPTY_STRING AndAlso colNames(0) <> StockConstants.ALL AndAlso colNames(0) <> StockConstants.MK_ALL) Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_Source)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(colNames(0))
            End If
            ' Segment is skipped when empty or ALL; unlike source, MK_ALL is not excluded here.
            If (Not colNames(1) Is Nothing AndAlso colNames(1) <> EMPTY_STRING) And colNames(1) <> StockConstants.ALL Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_Segment)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(colNames(1))
            End If
            If Not colNames(2) Is Nothing AndAlso colNames(2) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_Symbol)
                ' LIKE with a trailing PERCENTAGE matches every symbol that starts with the typed
                ' text.
                lstrWhereCondition.Append(StockConstants.LIKE)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
                lstrWhereCondition.Append(colNames(2).ToUpper)
                lstrWhereCondition.Append(StockConstants.PERCENTAGE)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
            End If
            If Not colNames(3) Is Nothing AndAlso colNames(3) <> EMPTY_STRING AndAlso colNames(3) <> StockConstants.ALL AndAlso colNames(3) <> StockConstants.MK_ALL Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_Market)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(colNames(3))
            End If
            If Not colNames(4) Is Nothing AndAlso colNames(4) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                ' Series is compared for equality inside quotes after upper-casing, unlike the
                ' prefix matches.
                lstrWhereCondition.Append(TradeBean.f_Series)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
                lstrWhereCondition.Append(colNames(4).ToUpper)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
            End If
            If Not colNames(5) Is Nothing AndAlso colNames(5) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_InstrumentType)
                lstrWhereCondition.Append(StockConstants.LIKE)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
                lstrWhereCondition.Append(colNames(5).ToUpper)
                lstrWhereCondition.Append(StockConstants.PERCENTAGE)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
            End If
            If Not colNames(6) Is Nothing AndAlso colNames(6) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                ' Option type is compared as typed, without upper-casing.
                lstrWhereCondition.Append(TradeBean.f_OptionType)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
                lstrWhereCondition.Append(colNames(6))
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
            End If
            ' Slot 8 adds an unquoted EXPIRY_DATE condition, while slot 15 below adds a quoted
            ' f_ExpiryDate condition; both apply when both are set. Slots 7 and 9 are never read.
            If Not colNames(8) Is Nothing AndAlso colNames(8) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(StockConstants.EXPIRY_DATE)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(colNames(8))
            End If
            If Not colNames(15) Is Nothing AndAlso colNames(15) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_ExpiryDate)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
                lstrWhereCondition.Append(colNames(15))
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
            End If
            If Not colNames(16) Is Nothing AndAlso colNames(16) <> EMPTY_STRING Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_OrderNumber)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
                lstrWhereCondition.Append(colNames(16))
                lstrWhereCondition.Append(StockConstants.STIRNG_QUOTE)
            End If
            ' The buy/sell value is appended unquoted, and ALL means no filter.
            If (Not colNames(10) Is Nothing AndAlso colNames(10) <> EMPTY_STRING) And colNames(10) <> StockConstants.ALL Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_BuySellindicator)
                lstrWhereCondition.Append(StockConstants.EQUALS)
                lstrWhereCondition.Append(colNames(10))
            End If
            ' A non-empty Token adds five conditions in a fixed order. They map by position, not
            ' by name: Segment goes to f_UsId, symbol to f_Source and instrumentType to f_Token.
            ' orderNumber is appended without trimming.
            If Token.Length > 0 Then
                If (lstrWhereCondition.Length > 0) Then
                    lstrWhereCondition.Append(StockConstants.AND_SEPARATOR)
                End If
                lstrWhereCondition.Append(TradeBean.f_Number + StockConstants.EQUALS + Token)
                lstrWhereCondition.Append(StockConstants.AND_SEPARATOR + TradeBean.f_OrderNumber + StockConstants.EQUALS + orderNumber)
                lstrWhereCondition.Append(StockConstants.AND_SEPARATOR + TradeBean.f_UsId + StockConstants.EQUALS + Segment.Trim)
                lstrWhereCondition.Append(StockConstants.AND_SEPARATOR + TradeBean.f_Source + StockConstants.EQUALS + symbol.Trim)
                lstrWhereCondition.Append(StockConstants.AND_SEPARATOR + TradeBean.f_Token + StockConstants.EQUALS + instrumentType.Trim)
            End If
            ' Assigning to the function name sets the return value; the method still leaves
            ' through End Function.
            BuildOrderFilter = lstrWhereCondition.ToString
        Catch exp As System.Exception
            ' Any exception, such as a missing or short colNames, turns into an empty filter.
            Return EMPTY_STRING
        End Try
    End Function

#Region "Private Methods"
    ''' <summary>
    ''' Header field (0,0) decides whether the record is handled at all. An empty list takes a full
    ''' load through SetMessage, and a non-empty list gets record 5 inserted as one row. Errors are
    ''' logged and never raised to the caller.
    ''' </summary>
    Private Sub updateListView(ByVal pstrRecord As String)

        Try

            ' Locking lstView keeps concurrent calls from interleaving list changes and updates to
            ' the shared turnover total.
            SyncLock lstView
                Dim m_objrecordHelper As New RecordHelper(pstrRecord)
                Dim trdNameText As String = EMPTY_STRING
                ' A header flag of 1 skips the whole update, including AdjustAvgPrcDecimalForTrd.
                ' A non-numeric flag makes CDbl throw, and the outer handler logs it.
                If (CDbl(m_objrecordHelper.getField(0, 0)) <> 1) Then   'This means partial (modified) record is received.

                    ' A record set with fewer than five records is dropped; Exit Sub releases the
                    ' lock as it leaves.
                    If (m_objrecordHelper.numberOfRecords < 5) Then
                        Exit Sub
                    End If
                    If lstView.GetItemCount <= 0 Then
                        ' Header field 4 is set to -1 before the helper is passed to SetMessage.
                        m_objrecordHelper.setField(0, 4, CStr(-1))
                        If m_objrecordHelper.records.Length > 5 Then
                            Dim scrip As Utilities.IScript

                            Dim RecordText As String = m_objrecordHelper.getFieldByName(5, BuyAverageValue, 1)
                            Dim toktext As String = m_objrecordHelper.getFieldByName(5, Token, 1)
                            Dim Exg As String = m_objrecordHelper.getFieldByName(5, Segment, 1)
                            Dim segtext As String = m_objrecordHelper.getFieldByName(5, SourceIdentifier, 1)
                            ' The settlement-type label is looked up only for equity.
                            ' T1SettlementType 0 gives TRADBK_ANTY_A and 1 gives TRADBK_ANTY_C;
                            ' any other value, a missing scrip or another exchange leaves
                            ' trdNameText empty.
                            If (Exg = General.MKT_EQUITY) Then
                                ' CLng throws on a non-numeric token, and the outer handler then
                                ' logs the error and ends the whole update.
                                scrip = AppData.ExchangeManager.GetScript(AppData.DictIdToMarket.GetExchangeId(segtext), CLng(toktext), AppData.DictIdToMarket.GetMarketId(Exg))
                                If Not (scrip Is Nothing) Then
                                    If (segtext = General.EX_ZALVITRO) Then
                                        If (CType(scrip, Utilities.ZALVITROSecurity).T1SettlementType = 0) Then
                                            trdNameText = SRMMessages.TRADBK_ANTY_A
                                        ElseIf (CType(scrip, Utilities.ZALVITROSecurity).T1SettlementType = 1) Then
                                            trdNameText = SRMMessages.TRADBK_ANTY_C
                                        End If
                                    ElseIf (segtext = General.EX_NSE) Then
                                        If (CType(scrip, Utilities.NSESecurity).T1SettlementType = 0) Then
                                            trdNameText = SRMMessages.TRADBK_ANTY_A
                                        ElseIf (CType(scrip, Utilities.NSESecurity).T1SettlementType = 1) Then
                                            trdNameText = SRMMessages.TRADBK_ANTY_C
                                        End If
                                    End If
                                End If
                            End If
                            Dim orderstore As String
                            ' The text from the last RECORD_START_TOKEN to the end is wrapped in a
                            ' start token and an end token. Writing S for start and E for end, "a
                            ' S b S c" becomes "S S c E", because the substring keeps its own
                            ' leading token.
                            orderstore = SystemConstants.RECORD_START_TOKEN & pstrRecord.Substring(pstrRecord.LastIndexOf(SystemConstants.RECORD_START_TOKEN), pstrRecord.Length - pstrRecord.LastIndexOf(SystemConstants.RECORD_START_TOKEN)) & SystemConstants.RECORD_END_TOKEN
                            Dim OrderRecord As RecordHelper = New RecordHelper(orderstore)
                            OrderRecord.records(1) = m_objrecordHelper.getRecord(1)
                            ' Record 1 comes from the original helper, and record 5 is overwritten
                            ' with record 2. The next line therefore reads what arrived as record
                            ' 2, and this only works if the rebuilt helper has at least six
                            ' records.
                            OrderRecord.records(5) = OrderRecord.records(2)
                            ' A full load resets the running total to this record's value instead
                            ' of adding to it.
                            decTotalNetTurnover = CDec(OrderRecord.getFieldByName(5, PrintOrderBookBidAvg, 1))
                        End If
                        lstView.SetMessage(m_objrecordHelper)
                        ' Filters are reapplied after the bulk load so that hidden rows stay
                        ' hidden.
                        ApplyCurrentFilters(Nothing, False)
                    Else
                        Dim trdbkname As String
                        ' Only a record whose field 0 in record 5 is non-empty is inserted.
                        trdbkname = m_objrecordHelper.getField(5, 0)

                        If (trdbkname.Length > 0) Then
                            Try
                                ' Each layout suspend is matched by EndUpdate and ResumeLayout
                                ' after the try, so they also run when insertion or the total
                                ' fails and is logged.
                                lstView.SuspendLayout()
                                lstView.BeginUpdate()
                                ' intCount is never changed, so the total below always reads row
                                ' 0.
                                Dim intCount As Short = 0
                                Try


                                    lstView.insertItem(m_objrecordHelper, 5, Nothing)
                                    If m_orderBookNumCol <> -999 Then
                                        ' Only the empty-list branch assigns trdNameText, so here
                                        ' it still holds EMPTY_STRING.
                                        Me.m_objListView.SetModifiedValueToRecord(trdNameText, 0, m_orderBookNumCol, False, True)
                                    End If
                                Catch ex As System.Exception
                                    Logger.WriteLog("Failed to insert item 2 was:" + ex.Message)
                                    Try
                                        ' A failed insert is retried once with the same arguments.
                                        ' A second failure is only logged, and the total is still
                                        ' updated.
                                        lstView.insertItem(m_objrecordHelper, 5, Nothing)
                                        If m_orderBookNumCol <> -999 Then
                                            Me.m_objListView.SetModifiedValueToRecord(trdNameText, 0, m_orderBookNumCol, False, True)
                                        End If
                                    Catch ex1 As System.Exception
                                        Logger.WriteLog("Failed to again update in order book list with new/modified info")
                                    End Try
                                End Try
                                Dim totalamount As Double
                                Dim totalnetturnover As Integer = lstView.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, EMPTY_STRING), KeyMaps.FormColumnMap).ActualColumnName)
                                totalamount = CDbl(lstView.GetItemAt(intCount, totalnetturnover))
                                ' For example, a total of 1000 and a row value of 250.5 give
                                ' 1250.5, and the labels then show the new row count and this sum.
                                decTotalNetTurnover += totalamount
                                lblRecords.Text = Session.CHANGEINBROKERHASHTBALE & lstView.GetItemCount
                                lblTotalNet.Text = Session.NET_TRNVR & decTotalNetTurnover
                            Catch ex As Exception
                                Logger.WriteLog(SRMMessages.OrderBók + ex.Message)
                                Logger.WriteLog(SRMMessages.OrderBók + ex.StackTrace)
                            End Try
                            lstView.EndUpdate()
                            lstView.ResumeLayout(True)
                        End If
                    End If
                    ' Runs for every record that passes the flag and size checks, in both
                    ' branches.
                    AdjustAvgPrcDecimalForTrd()
                End If
            End SyncLock
        Catch exp As System.Exception
            Logger.WriteLog(SRMMessages.OrderBók + exp.Message)
            Logger.WriteLog(SRMMessages.OrderBók + exp.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the previous filled value from the list cell at pintIndex and the current one from
    ''' record 0 at the position the map gives for FilledValue. The cell is rewritten only when the
    ''' previous value is larger. For example, 500 and 200 make the cell 300, while 500 and 600
    ''' change nothing. CInt rounds fractional text and throws past the Integer range, which is
    ''' logged.
    ''' </summary>
    Private Sub UpdateFilledValue(ByVal pintIndex As Short, ByVal m_objrecordHelper As RecordHelper)
        Try
            Dim lstrPrevFilledValue As String = Me.m_objListView.GetItemAt(pintIndex, columnEventType)
            Dim lstrPrevFilledVolume As String = Me.m_objListView.GetItemAt(pintIndex, firstColumnToRead)
            Dim lstrCurrentFilledValue As String = m_objrecordHelper.getField(0, CInt(m_tradeNameLocationMap(FilledValue)))
            If (IsNumeric(lstrPrevFilledValue) AndAlso IsNumeric(lstrCurrentFilledValue)) Then
                Dim lintFilledValue As Integer = CInt(lstrPrevFilledValue) - CInt(lstrCurrentFilledValue)
                If lintFilledValue > 0 Then
                    Me.m_objListView.SuspendLayout()
                    Me.m_objListView.BeginUpdate()
                    Me.m_objListView.SetModifiedValueToRecord(CStr(CInt(lstrPrevFilledValue) - CInt(lstrCurrentFilledValue)), pintIndex, columnEventType, False, True)
                    ' The row is redrawn so that the new difference shows while updates are
                    ' suspended.
                    Me.m_objListView.RefreshRow(pintIndex)
                    Me.m_objListView.ResumeLayout()
                    Me.m_objListView.EndUpdate()
                End If
            End If
        Catch exp As System.Exception
            Logger.WriteLog(SRMMessages.FFVO + exp.Message)
            Logger.WriteLog(SRMMessages.FFVO + exp.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Header field 3 gives a count n, converted implicitly to Integer. The result is n copies of
    ''' EMPTY_STRING followed by SEMI_COLON, so for n = 3 there are three such pairs and for zero or
    ''' less an empty string. Non-numeric text throws to the caller, since there is no handler here.
    ''' </summary>
    Private Function getOrderFilter(ByVal pproToFilter As RecordHelper) As String
        Dim lstrFilter As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim lintLocalId As Integer
        lintLocalId = pproToFilter.getField(0, 3)
        For lintCount As Integer = 0 To (lintLocalId - 1)
            lstrFilter.Append(EMPTY_STRING)
            lstrFilter.Append(StockConstants.SEMI_COLON)
        Next lintCount
        Return lstrFilter.ToString
    End Function

    ''' <summary>
    ''' Returns True as soon as a screen field named like OrdTyp (trimmed, case-insensitive) is
    ''' present and record 5 holds an empty or zero value at that type's mapped position, 12.
    ''' Otherwise it returns False. The map must already be populated, and a non-numeric value
    ''' throws to the caller.
    ''' </summary>
    Private Function EvaluateTheRecord(ByVal pproToFilter As RecordHelper) As Boolean
        'If there is change in the header(ordertype, validity, buy/sell), record shd not be shown.
        Dim m_objscreenField As LocalDb.ScreenSQL.ScreenField
        Dim lstrIndex As String
        For lCount As Integer = 0 To m_ScreenSQL.GetUserScreenFields.Count - 1
            m_objscreenField = CType(m_ScreenSQL.GetUserScreenFields(lCount), LocalDb.ScreenSQL.ScreenField)
            If (m_objscreenField.DisplayName.Trim.ToUpper = SRMMessages.OrdTyp.Trim.ToUpper) Then
                lstrIndex = m_tradeNameLocationMap(SRMMessages.OrdTyp.ToUpper)
                ' OrElse keeps CDbl from running on an empty field.
                If (pproToFilter.getField(5, CInt(lstrIndex)) = EMPTY_STRING OrElse CDbl(pproToFilter.getField(5, CInt(lstrIndex))) = 0) Then
                    Return True
                End If
            End If
        Next lCount
        Return False
    End Function

    ''' <summary>
    ''' Handles CheckedChanged of chkShowCombinedBook but reads the state of chkCombinedBook.
    ''' </summary>
    Private Sub chkCombinedBook_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowCombinedBook.CheckedChanged
        SetCombinedBookView(chkCombinedBook.Checked)
    End Sub

    ''' <summary>
    ''' When on, the panel docks to the top and the three filter combos are shown before filters are
    ''' reapplied with False. When off, the combos are hidden, the panel fills the form, and the
    ''' filters are reapplied with True.
    ''' </summary>
    Private Sub SetCombinedBookView(ByVal pblnvalue As Boolean)
        If pblnvalue Then
            Me.pnlCombBook.Dock = DockStyle.Top
            Me.m_cmbOrdType.Visible = True
            Me.cmbAllBuySell.Visible = True
            Me.cmbAccount.Visible = True
            ApplyCurrentFilters(Nothing, False)
        Else
            Me.m_cmbOrdType.Visible = False
            Me.cmbAllBuySell.Visible = False
            Me.cmbAccount.Visible = False
            Me.pnlCombBook.Dock = DockStyle.Fill
            ApplyCurrentFilters(Nothing, True)
        End If
    End Sub

    ''' <summary>
    ''' Applies the view first and then sets the check box, so the control shows the state just
    ''' applied.
    ''' </summary>
    Public Sub showCombinedBook(ByVal pblnvalue As Boolean)
        Me.SetCombinedBookView(pblnvalue)
        chkCombinedBook.Checked = pblnvalue
    End Sub

#End Region

End Class
