' Filters, loads and refreshes the trade-wise net position list on this form. ListNetPositions
' brings the form forward and hands off to ListNetPosition, which runs on the UI thread. If
' IsFromMemoryStock reports no stored data, ListNetPosition passes the request key on for
' processing; otherwise it rebuilds the list from a local screen database. AutoRefreshNetBook
' sends incoming records through ProcessListNetPositionsData, holding the same lock on the form
' that the memory path uses. CheckCondition decides, for one script, whether it fails the search
' conditions held in mstrSearchConditions.
Imports Utilities
Imports KeyMaps
Imports Constants.CommandConstants
Imports Constants.TokenConstants
Imports Constants
Imports Constants.General
Imports ContractSelector
Imports SearchControl
Imports SearchControl.SearchResultsEventArgs
Imports System.Reflection
Imports RecordSplitter
Imports ZALRORO
Imports Infrastructure
Imports LoginBackOfficeIdControl


Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "WinAPI"
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Created on the first memory-path call of ListNetPosition and reused afterwards, so its event
    ''' handlers are attached only once.
    ''' </summary>
    Private mobjScreenSQL As LocalDb.ScreenSQL
    ''' <summary>
    ''' AutoRefreshNetBook ignores every incoming record while this is False.
    ''' </summary>
    Private mblnIsAlive As Boolean
    Private mblnCheckEnabled As Boolean
    ''' <summary>
    ''' Search filters indexed as listed in CheckCondition: 0 exchange, 1 market, 2 instrument, 3
    ''' expiry, 4 strike, 5 segment, 6 underlying, 7 option type, 8 series.
    ''' </summary>
    Private mstrSearchConditions() As String
    Private mblnGetFromMemory As Boolean
    ''' <summary>
    ''' Token keys in the form token, exchange, market joined by tokenUnderlyingSeperator; each key
    ''' is added at most once.
    ''' </summary>
    Private markSelectedTokens As ArrayList
    ''' <summary>
    ''' Keys of tokens whose real-time memory record has already been applied to the list; a key is
    ''' added only after a non-blank record was found.
    ''' </summary>
    Private markAutoRefreshTokens As ArrayList
    ''' <summary>
    ''' List column indexes read by CalculateNetPositionBookProfit; a negative value means the
    ''' column is skipped.
    ''' </summary>
    Private mintColumnGrossAvg As Int16
    Private mintColumnLP As Int16
    Private mintColumnVol As Int16
#End Region

#Region "GUI function"

    ''Function that check if data is match with search conditions

    Private Function CheckCondition(ByRef dataSB As Utilities.IScript) As Boolean

        'Set array for navtitledisplay order
        'For Checking condition
        '0-index of Exchange
        '1-index of Market
        '2-index of Instrument
        '3-index of ExpirtaionDate
        '4-index of StrikePrice
        '5-index of Segment
        '6-index of Underlying
        '7-index of OptionType
        '8-index of Series

        'Fastrade_BKP_17Oct2012
        Dim blnRemoveFromList As Boolean
        ' These keep their initial values unless dataSB is present, and the series is filled in
        ' only for NSE equity scripts.
        Dim stringExc As String = fn.퀈()
        Dim stringMarket As String = fn.퀈()
        Dim stringSeries As String = fn.퀈()
        Dim securityBaseObj As SecurityBase
        Dim contractBaseObj As ContractBase

        'CHANGES FOR PROBLEM GALVAVO-114

        If dataSB IsNot Nothing Then
            stringExc = gobjUtilityEMS.GetExchangeString(dataSB.ExchangeId)
            stringMarket = gobjUtilityEMS.GetMarketString(dataSB.MarketId)
            ' Only NSE equity scripts are cast to SecurityBase, because series is compared only
            ' for that exchange and market.
            If (stringExc = EX_NSE AndAlso stringMarket = MKT_EQUITY) Then
                securityBaseObj = DirectCast(dataSB, SecurityBase)
                If securityBaseObj IsNot Nothing Then
                    stringSeries = securityBaseObj.Series
                End If
            End If
        End If

        ' The result means "remove from list": every branch below only sets it to True, so once
        ' any condition fails, later checks cannot undo it.
        blnRemoveFromList = False

        'CHANGES FOR PROBLEM GALVAVO-201
        If stringMarket = MKT_EQUITY AndAlso dataSB Is Nothing Then
            ' Returning False keeps the entry; this happens before the Try, so none of the filters
            ' below are applied.
            Return False
        End If
        'CHANGES FOR PROBLEM GALVAVO-201 ENDS

        Try

            ' With no exchange, underlying or instrument filter, the entry is marked for removal
            ' outright.
            If String.IsNullOrWhiteSpace(mstrSearchConditions(0)) AndAlso _
            String.IsNullOrWhiteSpace(mstrSearchConditions(6)) AndAlso String.IsNullOrWhiteSpace(mstrSearchConditions(2)) Then
                blnRemoveFromList = True
            ElseIf UCase(mstrSearchConditions(0)) = "ALL" AndAlso UCase(mstrSearchConditions(6)) = "ALL" AndAlso _
                mstrSearchConditions(2).Trim.Length = 0 AndAlso dataSB IsNot Nothing Then
                blnRemoveFromList = True
            ElseIf Not mstrSearchConditions(0) Is Nothing AndAlso mstrSearchConditions(0).Trim.Length > 0 AndAlso UCase(mstrSearchConditions(0)) <> "ALL" AndAlso _
                stringExc <> mstrSearchConditions(0).Trim.ToUpper Then
                blnRemoveFromList = True
            ElseIf Not mstrSearchConditions(2) Is Nothing AndAlso mstrSearchConditions(2).Trim.Length > 0 AndAlso Not dataSB Is Nothing Then
                If dataSB.MarketId = MKT_COMMODITIES_VALUE Then
                    If dataSB.Symbol.Trim.ToUpper <> mstrSearchConditions(2).Trim.ToUpper Then
                        blnRemoveFromList = True
                    End If
                ElseIf dataSB.MarketId = MKT_EQUITY_VALUE AndAlso dataSB.Symbol.Trim.ToUpper <> mstrSearchConditions(2).Trim.ToUpper Then
                    blnRemoveFromList = True
                ElseIf dataSB.Symbol.Trim.ToUpper <> mstrSearchConditions(2).Trim.ToUpper Then
                    blnRemoveFromList = True
                End If
            End If

            ' This second chain runs independently of the first. If dataSB is Nothing here,
            ' reading Symbol throws, and the Catch returns False, which keeps the entry.
            If Not mstrSearchConditions(2) Is Nothing AndAlso mstrSearchConditions(2).Trim.Length = 0 AndAlso dataSB.Symbol.Trim.Length > 0 Then
                blnRemoveFromList = True
            ElseIf Not mstrSearchConditions(6) Is Nothing AndAlso mstrSearchConditions(6).Trim.Length > 0 AndAlso UCase(mstrSearchConditions(6)) <> "ALL" AndAlso _
                stringMarket.Trim.ToUpper <> mstrSearchConditions(6).Trim.ToUpper Then
                blnRemoveFromList = True
            ElseIf Not mstrSearchConditions(8) Is Nothing AndAlso Not dataSB Is Nothing AndAlso dataSB.MarketId = MKT_EQUITY_VALUE AndAlso stringExc = EX_NSE AndAlso _
                stringSeries.Trim <> mstrSearchConditions(8).Trim Then
                blnRemoveFromList = True
            ElseIf dataSB.MarketId > MKT_EQUITY_VALUE Then
                contractBaseObj = DirectCast(dataSB, ContractBase)

                'PROBLEM GALVAVO 113 START

                If contractBaseObj IsNot Nothing Then

                    If Not mstrSearchConditions(3) Is Nothing AndAlso mstrSearchConditions(3).Trim.Length > 0 Then
                        If contractBaseObj.DisplayExpiryDate.Trim.ToUpper <> mstrSearchConditions(3).Trim.ToUpper Then
                            blnRemoveFromList = True
                        End If
                    End If

                    ' The segment is derived from the contract's instrument name at market
                    ' entitlement level and compared with the filter, unless the filter is ALL.
                    If Not mstrSearchConditions(5) Is Nothing AndAlso mstrSearchConditions(5).Trim.Length > 0 AndAlso UCase(mstrSearchConditions(5)) <> "ALL" AndAlso _
                        gobjUtilityEMS.GetSegmentString(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(contractBaseObj.InstrumentName, ENTITLEMENT_MARKET_LEVEL, fn.퀈())).ToString.Trim.ToUpper <> mstrSearchConditions(5).Trim.ToUpper Then
                        blnRemoveFromList = True
                    End If

                    ' The strike filter applies only when it is numeric. The comparison is
                    ' numeric, so a displayed strike of "100.00" matches a filter of "100".
                    If Not mstrSearchConditions(4) Is Nothing AndAlso mstrSearchConditions(4).Trim.Length > 0 AndAlso IsNumeric(mstrSearchConditions(4)) AndAlso _
                        contractBaseObj.DisplayStrikePrice.ToString.Trim.ToUpper <> CDec(mstrSearchConditions(4).Trim.ToUpper) Then
                        blnRemoveFromList = True
                    End If

                    If Not mstrSearchConditions(7) Is Nothing Then
                        If mstrSearchConditions(7).Trim.Length > 0 Then
                            If Not String.IsNullOrWhiteSpace(contractBaseObj.OptionType) Then

                                ' Only the first character of the contract's option type is tested
                                ' against the start of the filter. With the filter "CE", an option
                                ' type "CA" is kept and "PE" is removed.
                                If mstrSearchConditions(7).Trim.StartsWith(contractBaseObj.OptionType.ToCharArray()(0)) = False Then
                                    blnRemoveFromList = True
                                End If
                            End If
                        End If
                    End If

                End If

            End If

            'PROBLEM GALVAVO 113 END

            Return blnRemoveFromList
        Catch ex As Exception
            ' Any exception is logged and control falls through to return False, keeping the
            ' entry.
            Logger.WriteLog(fn.큋큝() & ex.Message)
        End Try
        Return False
    End Function

    ''CHANGES FOR NEW REQUIREMENT SENSEFUTURE-341 STARTS

    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        ' The account box is overwritten only when the caller asks for it and the back-office
        ' prefix is not blank.
        If pblnSetPrefix = True Then
            If BackOffice.AccountPrefix.Trim().Length > 0 Then
                ucrlTop.SelectedAccount = BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''CHANGES FOR NEW REQUIREMENT SENSEFUTURE-341 ENDS

#End Region


#Region "Net Positions"

    ''' <summary>
    ''' pblnIsGetFromMemory is accepted but not passed on; ListNetPosition decides on its own
    ''' whether to use memory.
    ''' </summary>
    Public Sub ListNetPositions( _
                                    Optional ByVal pblnGetValuesFromControl As Boolean = True, _
                                    Optional ByVal pblnSetPrefix As Boolean = True, _
                                    Optional ByVal pblnIsGetFromMemory As Boolean = True, _
                                            Optional ByVal pstrUsID As String = "", _
                                            Optional ByVal pstrExch As String = "", _
                                            Optional ByVal pstrToken As String = "", _
                                            Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, _
                                            Optional ByVal pstrData As String = "" _
                                            )
        Me.DoubleBuffered = True
        If Me.Visible Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
        End If
        Me.Invalidate()
        ListNetPosition(pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)

    End Sub

    Public Sub ListNetPosition( _
                               ByVal pblnGetValuesFromControl As Boolean, _
                                ByVal pblnSetPrefix As Boolean, _
                                            ByVal pstrUsID As String, _
                                            ByVal pstrExch As String, _
                                            ByVal pstrToken As String, _
                               ByVal pobjRecordHelper As RecordSplitter.RecordHelper _
                               , ByVal pstrData As String _
                               )

        ' Called off the UI thread, the method re-posts itself to the form's thread and polls
        ' every 5 ms until that call completes. EndInvoke then rethrows any exception raised
        ' there.
        If Me.InvokeRequired = True Then
            Dim del As New del_ListNetPosition(AddressOf ListNetPosition)
            Dim objResult As IAsyncResult = Me.BeginInvoke(del, pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
            While objResult.IsCompleted = False
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objResult)
        Else
            Dim lstrMsg As String = fn.퀈()
            Dim llngRequestID As Int64
            ' mblnGetFromMemory is set before IsFromMemoryStock so that the check runs with it on;
            ' only the memory branch clears it, in its Finally.
            SetPrefix(pblnSetPrefix)
            mblnGetFromMemory = True
            Dim blnIsfromMemmory As Boolean = IsFromMemoryStock(llngRequestID, lstrMsg)

            If blnIsfromMemmory = False Then
                Try
                    mblnCheckEnabled = True
                    ' Control values are assigned when requested, or whenever a user id is
                    ' supplied even if pblnGetValuesFromControl is False.
                    If pblnGetValuesFromControl = True OrElse pstrUsID.Length > 0 Then
                        AssignControlValues(pstrUsID, pstrExch, pstrToken)
                    End If

                    Logger.WriteLog(fn.큋큭() & pstrUsID & fn.퀻큕() & pstrExch & fn.퀻퀫() & pstrToken)
                    ' User id, exchange and token are joined with carets into one key for
                    ' processing.
                    ProcessListNetPositionsData(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                Catch ex As Exception
                    Logger.WriteLog(fn.퀻퀘() & ex.Message)
                    Logger.WriteLog(fn.퀻퀘() & ex.StackTrace)
                End Try
            Else
                ' Holds the same lock as AutoRefreshNetBook, so a memory rebuild and an
                ' auto-refresh never interleave on this form.
                SyncLock Me
                    Try
                        mblnCheckEnabled = True
                        ' One-time setup: builds the screen database helper, wires its connection
                        ' event and the column resize save, then prepares the net position views
                        ' for this user.
                        If mobjScreenSQL Is Nothing Then
                            mobjScreenSQL = New LocalDb.ScreenSQL(gobjLoginDetails.UserId, CInt(PIECOUNT), mstrZALRORO, mstrNetPositiondbconn)
                            AddHandler mobjScreenSQL.GetDatabaseConnection, AddressOf GetDatabaseConnectionEventHandler
                            AddHandler ucrlNPListV.ColumnResizePositionComplete, AddressOf ucrlNPListV_SaveColumnPositionSize
                            NetPositions.mstrAppPath = Application.StartupPath
                            NetPositions.CheckViews(mstrScreenDB, gobjLoginDetails.UserId, Application.StartupPath, CInt(PIECOUNT), False)
                        End If
                        If pblnGetValuesFromControl = True Then
                            AssignControlValues(fn.퀈(), fn.퀈(), fn.퀈())
                        End If
                        Dim strHeaderPart As String
                        ' The single request header is processed into the screen database; its
                        ' full data is then handed to the list control.
                        strHeaderPart = CreateSingleRequest(pstrUsID, pstrExch, pstrToken)
                        mobjScreenSQL.ProcessHeaderData(strHeaderPart, pobjRecordHelper)
                        Dim strdata = mobjScreenSQL.FullData
                        ucrlNPListV.SetMessage(strdata)

                        SendCloseMessage()

                        ' Columns are set before FillList so that rows are filled into the current
                        ' layout.
                        SetColumns()
                        FillList()

                    Catch ex As Exception
                        Logger.WriteLog(fn.퀻퀈() & ex.Message)
                    Finally
                        mblnGetFromMemory = False
                    End Try
                    Me.Cursor = Cursors.Default

                End SyncLock
            End If

            ' Focus moves to the list only for calls without a record helper, such as user-driven
            ' ones, and only when the list has rows.
            If pobjRecordHelper Is Nothing Then
                If ucrlNPListV.GetItemCount > 0 Then
                    ucrlNPListV.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub CalculateValue()
        Dim lintCount As Int32 = ucrlNPListV.GetItemCount
        Dim objOptionCalculator As MultiLegMW.OptionCalculator
    End Sub

    Private Sub CalculationOptionCalculator(ByRef pobjscript As Utilities.IScript)

        If pobjscript.Symbol.ToString = "NIFTY" Then
            Dim lobjOptionCalculator As New MultiLegMW.OptionCalculator
            Dim dt As DateTime
            dt = DateTime.Parse(DirectCast(pobjscript, Utilities.ContractBase).DisplayExpiryDate)
        End If
    End Sub

    Private Sub CalculateScript(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
        If pobjRecordHelper.numberOfRecords > 6 Then
            For i As Integer = 0 To pobjRecordHelper.numberOfRecords
            Next
        End If

    End Sub


    Private Sub CalculateNetPositionBookProfit()

        If ucrlNPListV.Items.Count > 1 Then
            'CIF_LAST is for CIF price of last trade = Last traded price
            Dim strUnderlyingCriteria As String = fn.퀈()
            Dim dblLastTradedPrice As Double = 0
            Dim dblDividend As Double = 0
            Dim lobjDerivativeBase As Utilities.ContractBase = Nothing
            Dim llistItem As ListViewItem
            For lintIndex As Integer = 0 To ucrlNPListV.Items.Count - 1
                llistItem = ucrlNPListV.Items(lintIndex)
                If mintColumnGrossAvg >= 0 Then
                    strUnderlyingCriteria = IIf(llistItem.SubItems(mintColumnGrossAvg).Text.Length > 0, llistItem.SubItems(mintColumnGrossAvg).Text.Trim, fn.퀈())
                End If
                If mintColumnLP >= 0 Then
                    dblLastTradedPrice = IIf(llistItem.SubItems(mintColumnLP).Text.Length > 0, llistItem.SubItems(mintColumnLP).Text.Trim, 0)
                End If
                If mintColumnVol >= 0 Then
                    dblDividend = IIf(llistItem.SubItems(mintColumnVol).Text.Length > 0, llistItem.SubItems(mintColumnVol).Text.Trim, 0)
                End If

                llistItem = Nothing

                ' The gross average column text is treated as a caret-separated key. Only keys
                ' with at least three parts whose third part equals the derivative market value
                ' are looked up as contracts.
                Dim strSymbol() As String = strUnderlyingCriteria.Split("^"c)  'Splits the key string
                If strSymbol.Length >= 3 Then
                    If strSymbol(2) = MKT_DERIVATIVE_VALUE Then
                        lobjDerivativeBase = DirectCast(ScriptMasterManager.GetScript(CInt(strSymbol(1)), CLng(strSymbol(0)), CInt(strSymbol(2))), ContractBase)
                        If lobjDerivativeBase IsNot Nothing Then

                            Dim detailCalculation As New MultiLegMW.OptionCalculator()


                            detailCalculation.DividentYield = dblDividend
                            detailCalculation.ActualValue = dblLastTradedPrice
                            detailCalculation.IntrestRate = MultiLegMW.MarketWatchHelper.mintIntrestRate
                            detailCalculation.StrikePrice = lobjDerivativeBase.StrikePrice

                            ' Calculation of time to expiry.

                            detailCalculation.TimeToExpiry = MultiLegMW.CalculatorUtils.CalculateDay(CDate(lobjDerivativeBase.DisplayExpiryDate))
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, _
                              ByVal pstrExch As String, _
                              ByVal pstrToken As String, _
                              ByVal pobjRecordHelper As RecordSplitter.RecordHelper, _
                              ByVal pstrData As String)
        ' Records arriving before the form is marked alive are dropped, not queued.
        If mblnIsAlive = True Then
            SyncLock Me
                Try
                    CkeckOn()
                    ProcessListNetPositionsData(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                Catch ex As Exception
                    Logger.WriteLog(fn.퀻퀀() & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

#End Region


    Private Sub ProcessListNetPositionsData(ByVal pstrUsID As String, _
                           ByVal pstrExch As String, _
                           ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        ' Control values are set from this record's user, exchange and token before CheckFinalData
        ' runs.
        AssignControlValues(pstrUsID, pstrExch, pstrToken)
        If CheckFinalData(pobjRecordHelper) = True Then
            Dim lstrMsg As String = fn.퀈()
            Try
                Dim blnPositiveRec As Boolean = False
                Dim blnZeroRec As Boolean = False
                Dim iDisplayedRecords As Short = 0


                Dim llngTokenNumber As Long = -1
                Dim lintMarketID As Integer
                ' Extraction sets the token number. If it is still -1 afterwards, the record is
                ' tried again as last-trade data.
                lstrMsg = ExtractFinalListData(pobjRecordHelper, llngTokenNumber)
                SendDataToExtractFinalData(lstrMsg, pstrUsID, pstrExch, pstrToken, llngTokenNumber)

                If (llngTokenNumber = -1) Then
                    lstrMsg = ExtractFinalLastTradeDamageData(pobjRecordHelper, llngTokenNumber)
                    SendLastTradeDamageDataToExtractFinalData(lstrMsg, pstrUsID, pstrExch, pstrToken, llngTokenNumber)
                End If

                ' The market id is derived from the segment in field 4 and the instrument name in
                ' field 35 of the first record.
                lintMarketID = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4)), pobjRecordHelper.getField(0, 35).Trim)

                ' lstrSymK (market, token, exchange name joined by RECLMT) is the real-time memory
                ' lookup key. lstrOnlySym (token, exchange, market joined by
                ' tokenUnderlyingSeperator) is the key kept in the two token lists.
                Dim lstrSymK As String = lintMarketID & RECLMT & pstrToken & RECLMT & gobjUtilityEMS.GetExchangeString(pstrExch)
                Dim lstrOnlySym As String = pstrToken & tokenUnderlyingSeperator & pstrExch & tokenUnderlyingSeperator & lintMarketID

                If markAutoRefreshTokens Is Nothing Then markAutoRefreshTokens = New ArrayList()
                If markSelectedTokens Is Nothing Then markSelectedTokens = New ArrayList()

                If markSelectedTokens.Contains(lstrOnlySym.Trim) = False Then
                    markSelectedTokens.Add(lstrOnlySym.Trim)
                End If
                ' A token is refreshed from real-time memory only once. If no record is found yet,
                ' it is not recorded, so the next call for that token tries again.
                If markAutoRefreshTokens.Contains(lstrOnlySym.Trim) = False Then
                    Dim lstrActualRecord As String = GetMemoryData(eMemory.RealTime, True, lstrSymK)

                    If String.IsNullOrWhiteSpace(lstrActualRecord) = False Then
                        UpdateMemoryAndListForAutoRefresh(lstrActualRecord)
                        markAutoRefreshTokens.Add(lstrOnlySym.Trim)
                    End If
                End If

            Catch ex As Exception
                Logger.WriteLog(fn.퀻큓() & ex.Message)
            End Try
        Else
            ' When the record fails CheckFinalData, the raw record and search conditions 0 to 5
            ' are logged.
            Logger.WriteLog(fn.퀻퀂() + pobjRecordHelper.GetActualData)
            Logger.WriteLog(fn.퀝큚() + mstrSearchConditions(0))
            Logger.WriteLog(fn.퀝퀃() + mstrSearchConditions(1))
            Logger.WriteLog(fn.퀝퀼() + mstrSearchConditions(2))
            Logger.WriteLog(fn.퀝큀() + mstrSearchConditions(3))
            Logger.WriteLog(fn.퀝퀑() + mstrSearchConditions(4))
            Logger.WriteLog(fn.퀖큷() + mstrSearchConditions(5))
        End If
    End Sub

End Class
