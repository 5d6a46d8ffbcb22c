' Loads and filters the trade list shown by this form. GetAllData is the main path: it builds the
' name-to-position map once, then either asks a lazily created ScreenSQL for the filtered list or,
' offline, formats a single incoming record into the same delimited layout. It hands the text to
' lstOrders and then re-reads column indexes and totals. When one trade record arrives,
' RecordHelperForUpdate decides whether it matches the current filter fields before anything is
' redrawn. The property setters push symbol, series, instrument, exchange and expiry selections
' into the left panel and contract selector.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.Text
Imports System.Runtime.InteropServices
Imports Constants
Imports BoltClientPlus
Imports BoltClientPlus.SharedData
Imports InheritedList
Imports BoltClientPlus.Constants.StockConstants
Imports Infrastructure
Imports BoltFrontEnd.Messages.StockQueries
Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Filter values by fixed position; GetRequestFilterParams reads indexes 0 to 6 and 8 to 20, so
    ''' the array needs at least 21 elements when it runs.
    ''' </summary>
    Private arrstrInputParams() As String
    ''' <summary>
    ''' Created on the first online or bhav-copy load in GetAllData and reused afterwards, so its
    ''' event hookups happen only once.
    ''' </summary>
    Private objScreenSql As LocalDb.ScreenSQL
    ''' <summary>
    ''' Upper-case column name to field position within a trade record, filled once by
    ''' InitializeConstants and shared with ScreenSQL; -1 means the column has no source field and
    ''' is written blank.
    ''' </summary>
    Private p_objNameLocationMap As Hashtable
    ''' <summary>
    ''' Cleared by the import callback once it delivers non-blank data.
    ''' </summary>
    Dim isImportFromFSCalled As Boolean
    ''' <summary>
    ''' Filter values compared against an incoming record by RecordHelperForUpdate; positions 0 to 6
    ''' are read, so it needs at least seven elements or the check fails.
    ''' </summary>
    Private arrstrFields() As String
    ''' <summary>
    ''' While true, GetAllData returns at once without loading or locking.
    ''' </summary>
    Private p_blnIsGettingTrade As Boolean
    Dim p_blnIsOwnFiltered As Boolean
    Private m_lngPrevFilter As Long
    'Keymap Constants and is variable
    Private p_intExchange As Short
    Private p_intPOA As Short
    Private p_intSeries As Short
    Private p_intTrdValue As Short
    Private p_intCover As Short
    Private p_intTrdUserId As Short
    Private p_intCurrency As Short
    Private p_intExpiryDate As Short
    Private p_intRiskFreeIntRate As Short
    Private p_intTotalQty As Short
    Private p_intTrdOrderNum As Short
    Private p_intTrdTime As Short
    Private p_intSettlor As Short
    Private p_intMarket As Short
    Private p_intToken As Short
    Private p_intChangeInOi As Short
    Private p_intTotalValue As Short
    Private p_intTotalAmount As Short
    Private p_intProductType As Short
    Private p_intUserUniqueID As Short
    Private p_intKey As Short
    Private p_intOpenQty As Short
    Private p_intClientType As Short
    Private p_intInstName As Short
    Private p_intTickSize As Short


    Property IsOwnFiltered() As Boolean
        Get
            Return p_blnIsOwnFiltered
        End Get
        Set(ByVal value As Boolean)
            p_blnIsOwnFiltered = value
        End Set
    End Property

    Public Property PrevFilter() As Int64
        Get
            Return m_lngPrevFilter
        End Get
        Set(ByVal value As Int64)
            m_lngPrevFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Setting a value also switches on the matching ContractSelector display flag; the series,
    ''' instrument and exchange setters do the same.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            mLeftPnlCtrl.SelectedSymbol = value
            ContractSelector.ShowSymbol = True
        End Set
    End Property

    Public ReadOnly Property GetSymbol() As String
        Get
            Return mLeftPnlCtrl.SelectedSymbol
        End Get
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ContractSelector.SelectedSeries = value
            ContractSelector.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            mLeftPnlCtrl.SelectedInstrumentName = value
            ContractSelector.ShowInstrumentType = True
        End Set
    End Property

    Public ReadOnly Property GetInstrumentName() As String
        Get
            Return mLeftPnlCtrl.SelectedInstrumentName
        End Get
    End Property

    ''' <summary>
    ''' The exchange is stored twice, as an id from GetExchangeId and as the text given, and
    ''' GetExchange returns the text form.
    ''' </summary>
    Public WriteOnly Property SetExchange() As String
        Set(ByVal value As String)
            mLeftPnlCtrl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(value)
            mLeftPnlCtrl.selectedExchange = value
            ContractSelector.ShowExchange = True
        End Set
    End Property

    Public ReadOnly Property GetExchange() As String
        Get
            Return mLeftPnlCtrl.selectedExchange
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other setters this one changes no ContractSelector display flag.
    ''' </summary>
    Public WriteOnly Property SetExpiry() As String
        Set(ByVal value As String)
            mLeftPnlCtrl.SelectedDisplayExpiryDate = value
        End Set
    End Property

    Public ReadOnly Property GetExpiry() As String
        Get
            Return mLeftPnlCtrl.SelectedDisplayExpiryDate
        End Get
    End Property

    ''' <summary>
    ''' Online or in bhav-copy mode this reloads through FindTrade without re-reading the filter
    ''' controls; offline it only refreshes the cached column indexes. It is also attached to column
    ''' resize and reposition, so moving a column re-queries the list.
    ''' </summary>
    Private Sub RefreshForm()
        If IsOnline OrElse IsBhavCopyMode Then
            FindTrade(False, True, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, Nothing)
        Else
            GetAllTrades()
        End If
    End Sub

    ''' <summary>
    ''' Fetches no data: it looks up where each tracked column now sits in lstOrders and caches the
    ''' index.
    ''' </summary>
    Private Sub GetAllTrades()
        Dim objlistview As InheritedVirtualListfast = lstOrders
        p_intExchange = objlistview.GetColumnIndex(FIELDEXCHANGEID)
        p_intPOA = objlistview.GetColumnIndex(FIELDPOA)
        p_intSeries = objlistview.GetColumnIndex(FIELDSERIES)
        p_intTrdValue = objlistview.GetColumnIndex(FIELDTRDVALUE)
        p_intCover = objlistview.GetColumnIndex(FIELDCOVER)
        p_intTrdUserId = objlistview.GetColumnIndex(FIELDTrdUserId)
        p_intCurrency = objlistview.GetColumnIndex(FIELDCURRENCY)
        p_intExpiryDate = objlistview.GetColumnIndex(FIELDEXPIRYDATE)
        p_intRiskFreeIntRate = objlistview.GetColumnIndex(FIELDRISKFREEINTRATE)
        p_intTotalQty = objlistview.GetColumnIndex(FIELDTOTALQTY)
        p_intTrdOrderNum = objlistview.GetColumnIndex(FIELDTrdOrderNum)
        p_intTrdTime = objlistview.GetColumnIndex(FIELDTrdTime)
        p_intSettlor = objlistview.GetColumnIndex(FieldSettlor)
        p_intMarket = objlistview.GetColumnIndex(FIELDMARKET)
        p_intToken = objlistview.GetColumnIndex(FIELDTOKEN)
        p_intChangeInOi = objlistview.GetColumnIndex(FIELDCHANGEINOI)
        ' Total value and total amount are found through the key map, whose FormColumnMap gives
        ' the actual column name; the direct cast raises an exception if the entry is missing or
        ' of another type.
        p_intTotalValue = CShort(objlistview.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, String.Empty), KeyMaps.FormColumnMap).ActualColumnName))
        p_intTotalAmount = CShort(objlistview.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, String.Empty), KeyMaps.FormColumnMap).ActualColumnName))
        p_intProductType = CShort(lstOrders.GetColumnIndex(FIELDPRODUCTTYPE))
        p_intUserUniqueID = CShort(lstOrders.GetColumnIndex(FIELDUSERUNIQUEID))
        p_intKey = CShort(lstOrders.GetColumnIndex(FIELDKEY))
        p_intOpenQty = CShort(objlistview.GetColumnIndex(FIELDOPENQTY))
        p_intClientType = CShort(objlistview.GetColumnIndex(FieldClientType))
        p_intInstName = CShort(objlistview.GetColumnIndex(FIELDINSTRNAME))
        p_intTickSize = CShort(objlistview.GetColumnIndex(FIELDTICKSIZE))

        objlistview = Nothing
    End Sub

    ''' <summary>
    ''' Copies the back-office account prefix into the account box only when asked and when the
    ''' prefix is not blank, so an empty prefix leaves the current account as it is.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length() > 0 Then
                ContractSelector.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public entry that forwards every argument unchanged to FindTrades.
    ''' </summary>
    Public Sub FindTrade(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        FindTrades(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Maps the positional input array onto a request object; position 7 is not read, TradeNo comes
    ''' from 17 and RecordType from 20, while the user id and security descriptor come from the
    ''' login details rather than the array.
    ''' </summary>
    Private Function GetRequestFilterParams() As FilterParams
        Dim objFilterParams As FilterParams = New FilterParams
        objFilterParams.CallerScreen = ScreenConstants.SCREEN_LIST_TRADES
        objFilterParams.Account = arrstrInputParams(0)
        objFilterParams.Series = arrstrInputParams(1)
        objFilterParams.Pcl = arrstrInputParams(2)
        objFilterParams.Exchange = arrstrInputParams(3)
        objFilterParams.TradeRefNo = arrstrInputParams(4)
        objFilterParams.OrderNo = arrstrInputParams(5)
        objFilterParams.Segment = arrstrInputParams(6)
        objFilterParams.AccountType = arrstrInputParams(8)
        objFilterParams.UserID = CStr(gobjUtilityLoginDetails.UserId)
        objFilterParams.LegRefNo = arrstrInputParams(9)
        objFilterParams.Symbol = arrstrInputParams(10)
        objFilterParams.StrikePrice = arrstrInputParams(11)
        objFilterParams.ExpiryDate = arrstrInputParams(12)
        objFilterParams.InstrumentName = arrstrInputParams(13)
        objFilterParams.Token = arrstrInputParams(14)
        objFilterParams.ClientCode = arrstrInputParams(15)
        objFilterParams.OptionType = arrstrInputParams(16)
        objFilterParams.RecordType = arrstrInputParams(20)
        objFilterParams.TradeNo = arrstrInputParams(17)
        objFilterParams.ColFunc = arrstrInputParams(18)
        objFilterParams.ControlCharacter = arrstrInputParams(19)
        objFilterParams.SecurityDescriptor = gobjUtilityLoginDetails.LoginKeyValue

        Return objFilterParams
    End Function

    ''' <summary>
    ''' Loads the list either in full or for one record: with no record helper the whole text
    ''' replaces the list; with one it is first checked against the filters and then either merged
    ''' through RefreshTrades or followed by a full reload.
    ''' </summary>
    Private Sub GetAllData(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        If Not p_blnIsGettingTrade Then
            ' Serialises loads on the form so two refreshes cannot interleave their writes to
            ' lstOrders and the cached indexes.
            SyncLock Me
                Try
                    ' The map must exist before ScreenSQL receives it below and before the offline
                    ' formatter reads it.
                    InitializeConstants()
                    If pblnGetValuesFromControl = True Then
                        ' Blank arguments make SetInputParameter take the filter values from the
                        ' screen controls.
                        SetInputParameter(String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
                    End If
                    Dim strOutputString As String
                    If IsBhavCopyMode OrElse IsOnline Then
                        If objScreenSql Is Nothing Then
                            objScreenSql = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_LIST_TRADES), LocalStore, LocalArchive)
                            AddHandler objScreenSql.GetDatabaseConnection, AddressOf GetDatabaseConnectionEventHandler
                            ' Removing before adding keeps RefreshForm attached exactly once even
                            ' if this block runs again.
                            RemoveHandler lstOrders.ColumnResizePositionComplete, AddressOf RefreshForm
                            AddHandler lstOrders.ColumnResizePositionComplete, AddressOf RefreshForm
                            objScreenSql.NameLocationMap = p_objNameLocationMap
                        End If
                        ' The explicit trade, user, exchange, token and order arguments are folded
                        ' into the filter text, so a single-trade lookup and a full refresh share
                        ' this path.
                        Dim strFilterText As String = BuildFilter(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                        objScreenSql.ProcessHeaderData(strFilterText, pobjRecordHelper)
                        strOutputString = objScreenSql.FullData
                    Else
                        strOutputString = GetTradeDataOffline(pobjRecordHelper)
                    End If

                    ' Nothing from either source ends the load and leaves the list as it was.
                    If strOutputString Is Nothing Then
                        Exit Sub
                    End If

                    If pobjRecordHelper IsNot Nothing Then
                        ' A record that fails any filter field is dropped silently: nothing is
                        ' redrawn.
                        If RecordHelperForUpdate(pobjRecordHelper) = True Then
                            ' The message code in field 1 picks the path: modification
                            ' confirmations and intraday-to-delivery conversions are merged with
                            ' the record helper, other codes either refresh by trade-order number
                            ' or reload everything.
                            If CDbl(pobjRecordHelper.getField(0, 1)) <> StockConstants.TRADE_MODIFICATION_CONFIRMATION AndAlso CDbl(pobjRecordHelper.getField(0, 1)) <> StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                                If pstrTrdOrdNum.Length > 0 Then
                                    RefreshTrades(strOutputString, Nothing)
                                Else
                                    InitializeConstants()
                                    lstOrders.SetMessage(strOutputString)
                                    GetAllTrades()
                                    ShowTotals(Nothing)
                                End If
                            Else
                                RefreshTrades(strOutputString, pobjRecordHelper)
                            End If
                        End If
                    Else
                        ' Full reload order matters: the text is set first so GetAllTrades reads
                        ' the new column layout before ShowTotals uses those indexes.
                        InitializeConstants()
                        lstOrders.SetMessage(strOutputString)
                        GetAllTrades()
                        ShowTotals(Nothing)
                    End If
                Catch ex As Exception
                    ' Any failure is logged and swallowed, so callers never see an exception and
                    ' the list keeps its previous contents.
                    Logger.WriteLog(OrdCons24 & ex.Message)
                Finally
                End Try
            End SyncLock
        End If

    End Sub

    ''' <summary>
    ''' Builds the same text layout ScreenSQL returns, from one record. For headers Symbol (mapped
    ''' to 5) and Price (mapped to -1) the result is FRMTSCOL, "2", FRMTSROW, the header, FRMTSROW,
    ''' field 5, a delimiter and an empty cell, with the final delimiter removed.
    ''' </summary>
    Private Function GetTradeDataOffline(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim strOutFromZALRORO As String
        Dim objStringBuilderoffline As StringBuilder = New StringBuilder
        Dim strHeader As String = lstOrders.GetHeaderString()
        ' No header or no column list means nothing can be laid out, so Nothing is returned and
        ' GetAllData stops.
        If (strHeader Is Nothing) Then Return Nothing
        Dim strColumnHeaders() As String = lstOrders.GetColumnHeaders
        If (strColumnHeaders Is Nothing OrElse strColumnHeaders Is Nothing) Then Return Nothing
        Dim intTmp As Integer
        Dim intColCount As Integer
        intColCount = strColumnHeaders.Length
        objStringBuilderoffline.Append(FRMTSCOL)
        objStringBuilderoffline.Append(intColCount)
        objStringBuilderoffline.Append(FRMTSROW)
        objStringBuilderoffline.Append(strHeader)
        objStringBuilderoffline.Append(FRMTSROW)
        Dim intValue As Integer
        For intTmp = 0 To strColumnHeaders.Length - 1
            ' A header absent from the map gives Nothing from the Hashtable, which CInt turns into
            ' 0, so such a column is filled from field 0.
            intValue = CInt(p_objNameLocationMap(strColumnHeaders(intTmp).Trim.ToUpper()))
            If intValue = -1 Then
                objStringBuilderoffline.Append(String.Empty)
            Else
                ' Position 4 is shown as a market string unless the column is the segment itself;
                ' a failed conversion leaves the cell empty.
                If (intValue = 4 AndAlso strColumnHeaders(intTmp).Trim.ToUpper <> FIELDSEGMENT) Then
                    Try
                        objStringBuilderoffline.Append(gobjUtilityEMS.GetMarketString(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData()).getField(0, intValue)))
                    Catch
                    End Try
                ElseIf strColumnHeaders(intTmp).Trim.ToUpper() = FIELDKEY.ToUpper() Then
                    ' The key column is a composite of fields 8 and 5, the exchange id of field 3,
                    ' field 4 and the reference message number, joined with "|~|", so one cell
                    ' identifies the trade row.
                    objStringBuilderoffline.Append(pobjRecordHelper.getField(0, 8))
                    objStringBuilderoffline.Append("|~|")
                    objStringBuilderoffline.Append(pobjRecordHelper.getField(0, 5))
                    objStringBuilderoffline.Append("|~|")
                    objStringBuilderoffline.Append(gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3)))
                    objStringBuilderoffline.Append("|~|")
                    objStringBuilderoffline.Append(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData()).getField(0, 4))
                    objStringBuilderoffline.Append("|~|")
                    objStringBuilderoffline.Append(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData()).getField(0, CInt(p_objNameLocationMap(FIELDREFERENCEMSGNUMBER))))
                Else
                    objStringBuilderoffline.Append(pobjRecordHelper.getField(0, intValue))
                End If
            End If
            objStringBuilderoffline.Append(COLUMN_DELIMITTER)
        Next
        ' Each cell is followed by a delimiter; one trailing character is removed when there is at
        ' least one column.
        If (intColCount > 0) Then
            objStringBuilderoffline.Remove(objStringBuilderoffline.Length - 1, 1)
        End If
        strOutFromZALRORO = objStringBuilderoffline.ToString
        Return strOutFromZALRORO
    End Function

    ''' <summary>
    ''' Handles the import result once: on non-blank data it detaches itself and redraws with the
    ''' data, and in every case restores the default cursor.
    ''' </summary>
    Private Sub ObjectiveImportFromZalroroCompleted(ByVal strData As String, ByRef objImportFromZalroro As FetchDataFromZALRORO, ByRef currentThread As Thread)
        If (strData IsNot Nothing AndAlso strData.Trim.Length > 0) Then
            isImportFromFSCalled = False
            RemoveHandler objImportFromZalroro.ReturnZALROROData, AddressOf ObjectiveImportFromZalroroCompleted
            RefreshForm(strData)
        End If
        Cursor = System.Windows.Forms.Cursors.Default
        Try
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks every filter field against the record and returns true only if all match; mismatches
    ''' clear the result but checking continues, and any exception, including a missing record or
    ''' filter array, returns False.
    ''' </summary>
    Private Function RecordHelperForUpdate(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim blnReturnVal As Boolean = True
        Dim lstrExchange As String = String.Empty
        Dim lstrExchangeSegment As String = String.Empty
        Dim lstrMarket As String = String.Empty
        Dim lstrCurrentExchangeSegment As String = String.Empty
        Try
            lstrCurrentExchangeSegment = pobjRecordHelper.getField(0, 3).Trim.ToUpper

            lstrExchange = gobjUtilityEMS.GetExchangeId(lstrCurrentExchangeSegment)
            lstrExchangeSegment = pobjRecordHelper.getField(0, 5).Trim

            ' Blank or FILTERALL in position 0 accepts any exchange; otherwise field 3 must equal
            ' it, ignoring case.
            If (arrstrFields(0) IsNot Nothing AndAlso arrstrFields(0).Length > 0) AndAlso (UCase(arrstrFields(0)) <> FILTERALL) Then
                If lstrCurrentExchangeSegment <> arrstrFields(0).Trim.ToUpper Then
                    blnReturnVal = False
                End If
            End If
            ' When field 32 holds one of the three market markers, filter 1 is compared with field
            ' 17 instead of field 32.
            If (pobjRecordHelper.getField(0, 32).Trim.ToUpper = FRAMEMARKET OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = SYSTEMMARKET) OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = BLKDEAL Then
                If (arrstrFields(1) IsNot Nothing AndAlso arrstrFields(1).Trim.Length > 0) Then
                    If pobjRecordHelper.getField(0, 17).Trim.ToUpper <> arrstrFields(1).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            Else
                If (arrstrFields(1) IsNot Nothing AndAlso arrstrFields(1).Trim.Length > 0) Then
                    If pobjRecordHelper.getField(0, 32).Trim.ToUpper <> arrstrFields(1).Trim.ToUpper Then
                        blnReturnVal = False
                    End If
                End If
            End If


            ' Field 36 must contain filter 2 as a substring, and this comparison is
            ' case-sensitive.
            If (arrstrFields(2) IsNot Nothing AndAlso arrstrFields(2).Length > 0) Then
                If (pobjRecordHelper.getField(0, 36).Trim.IndexOf(arrstrFields(2)) = -1) Then
                    blnReturnVal = False
                End If
            End If
            If (arrstrFields(3) IsNot Nothing AndAlso arrstrFields(3).Length > 0) Then
                If (pobjRecordHelper.getField(0, 38).Trim.ToUpper <> arrstrFields(3).Trim.ToUpper) Then
                    blnReturnVal = False
                End If
            End If
            ' The market filter in position 6 is applied only when the record's exchange differs
            ' from the one FILTERNSECD resolves to; the market is derived from the segment of
            ' field 4 and the instrument in field 35.
            If lstrExchange <> gobjUtilityEMS.GetExchangeId(FILTERNSECD) Then
                Dim lstrSegmentId As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
                lstrMarket = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentId, pobjRecordHelper.getField(0, 35).Trim))

                If (arrstrFields(6) IsNot Nothing AndAlso arrstrFields(6).Trim.Length > 0) Then
                    If (UCase(arrstrFields(6)) <> FILTERALL) Then
                        If gobjUtilityEMS.GetMarketString(lstrMarket).Trim.ToUpper <> arrstrFields(6).Trim.ToUpper Then
                            blnReturnVal = False
                        End If
                    End If
                End If
            End If
            ' Field 4 must start with filter 5, ignoring case, so a short filter matches every
            ' longer value beginning with it.
            If (arrstrFields(5) IsNot Nothing AndAlso arrstrFields(5).Trim.Length > 0) Then
                If (UCase(arrstrFields(5)) <> FILTERALL) Then
                    If Not pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(arrstrFields(5).Trim.ToUpper) Then
                        blnReturnVal = False
                    End If
                End If
            End If
            ' Compares by decimal value, so "100" and "100.00" match; the check is skipped unless
            ' the filter and field 39 are both numeric.
            If (arrstrFields(4) IsNot Nothing AndAlso arrstrFields(4).Trim.Length > 0 AndAlso IsNumeric(arrstrFields(4))) Then
                If (pobjRecordHelper.getField(0, 39).Trim.Length > 0) AndAlso (IsNumeric(pobjRecordHelper.getField(0, 39))) Then
                    ' With Option Strict Off the string is converted for this comparison; a zero
                    ' or negative field 39 skips the check and passes.
                    If pobjRecordHelper.getField(0, 39) > 0 Then
                        If CDec(pobjRecordHelper.getField(0, 39).Trim.ToUpper) <> CDec(arrstrFields(4).Trim.ToUpper) Then
                            blnReturnVal = False
                        End If
                    End If
                End If
            End If

            Return blnReturnVal
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Builds the map only on first use. Hashtable.Add throws on a repeated key, so every constant
    ''' must be distinct after upper-casing; lookups upper-case the header, so the two entries added
    ''' without ToUpper match only when the constant is already upper case.
    ''' </summary>
    Private Sub InitializeConstants()
        If p_objNameLocationMap Is Nothing Then
            p_objNameLocationMap = New Hashtable
            p_objNameLocationMap.Add(FIELDTOKEN.ToUpper, 2)
            p_objNameLocationMap.Add(FIELDPRICE.ToUpper, -1)
            p_objNameLocationMap.Add(FIELDBUYSELL.ToUpper, -1)
            p_objNameLocationMap.Add(FIELDSYMBOL.ToUpper, 5)
            p_objNameLocationMap.Add(FIELDMARKET.ToUpper, 35)
            p_objNameLocationMap.Add(FIELDEXPIRYDATE.ToUpper, 36)
            p_objNameLocationMap.Add(FieldSettlementValue.ToUpper, 37)
            p_objNameLocationMap.Add(FIELDTOTALQTY.ToUpper, 39)
            p_objNameLocationMap.Add(FIELDOPENQTY.ToUpper, 40)
            p_objNameLocationMap.Add(FIELDEXCHANGEID.ToUpper, 3)
            p_objNameLocationMap.Add(FIELDSERIES.ToUpper, 4)
            p_objNameLocationMap.Add(FIELDINSTRNAME.ToUpper, 46)
            p_objNameLocationMap.Add(FIELDTrdOrderNum.ToUpper, 8)
            p_objNameLocationMap.Add(FIELDTrdUserId.ToUpper, 32)
            p_objNameLocationMap.Add(FIELDTrdTime.ToUpper, 41)
            p_objNameLocationMap.Add(FIELDTRDVALUE.ToUpper, 9)
            p_objNameLocationMap.Add(FIELDTRADEREFERENCENO.ToUpper, 10)
            p_objNameLocationMap.Add(FIELDTRADENUMBER, 11)
            p_objNameLocationMap.Add(FIELDTRADEDDATE.ToUpper, 47)
            p_objNameLocationMap.Add(FIELDTRADEDQTY.ToUpper, 48)
            p_objNameLocationMap.Add(FieldSettAccType.ToUpper, -1)
            p_objNameLocationMap.Add(FieldClientType.ToUpper, 45)
            p_objNameLocationMap.Add(FIELDUSERUNIQUEID.ToUpper(), 42)
            p_objNameLocationMap.Add(FIELDCOVER.ToUpper(), 43)
            p_objNameLocationMap.Add(FIELDORDERNO, 17)
            p_objNameLocationMap.Add(FIELDREMARKS.ToUpper(), 2)
            p_objNameLocationMap.Add(FIELDPRODUCTTYPE.ToUpper(), 24)
            p_objNameLocationMap.Add((FIELDRISKFREEINTRATE.ToUpper), 38)
            p_objNameLocationMap.Add(FILTERKEY.ToUpper(), -1)
            p_objNameLocationMap.Add((FieldSettlor.ToUpper), 44)
            p_objNameLocationMap.Add((FIELDPOA.ToUpper), 4)
            p_objNameLocationMap.Add((FieldMarginText.ToUpper), 34)
            p_objNameLocationMap.Add((FieldMarginType.ToUpper), 49)
            p_objNameLocationMap.Add((FieldDematId.ToUpper), 50)
            p_objNameLocationMap.Add((FIELDTrdDebitValue.ToUpper), 51)
            p_objNameLocationMap.Add((FIELDTICKSIZE.ToUpper), 52)
            p_objNameLocationMap.Add((FieldNnfField.ToUpper), 53)
            p_objNameLocationMap.Add((FIELDPRICEFLAG.ToUpper), 54)
            p_objNameLocationMap.Add((FIELDPARTPROQUANTITYREMAINING.ToUpper), 55)
            p_objNameLocationMap.Add((FieldPAN.ToUpper), 56)
            p_objNameLocationMap.Add(FieldMemberPan.ToUpper, 57)
            p_objNameLocationMap.Add(FieldSystemTime.ToUpper, 58)
            p_objNameLocationMap.Add(FieldMTMSetFlag.ToUpper, 29)
        End If
    End Sub
End Class
