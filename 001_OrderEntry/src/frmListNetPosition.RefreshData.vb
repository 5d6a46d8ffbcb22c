' Builds and refreshes the net position list on this form, both for full requests and for
' incremental auto-refresh replies. ListNetPosition moves itself onto the UI thread and gathers
' filter values into marrControlData. When globalsub.StopProcessing returns False it passes a
' pipe-joined user/exchange/token string to _RepDataToListNetPosition; when it returns True it
' builds header data and loads mobjScreenSQL.FullData into vstlListNetPosition. AutoRefreshNetBook
' routes each reply either to _RepDataToListNetPosition or to _processReply, depending on the
' header display flags. mobjScreenSQL is created by whichever path reaches it first, and that
' setup attaches event handlers and the shared marrCol map.
Imports Constants
Imports Globals
Imports Infrastructure
Imports System.Runtime.InteropServices

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Class Variables"
    ''' <summary>
    ''' Filter values held by slot position. GetRequestData reads slots 0 to 14 and slot 16, so the
    ''' array needs at least 17 entries before a request is built.
    ''' </summary>
    Dim marrControlData() As String
    ''' <summary>
    ''' Set to 3 only in ListNetPosition, when the exchange combo shows the select-all text.
    ''' </summary>
    Dim mintMtMode As Integer

    ''' <summary>
    ''' Created lazily in both ListNetPosition and _RepDataToListNetPosition. The Is Nothing check
    ''' keeps its handlers from being attached more than once.
    ''' </summary>
    Dim mobjScreenSQL As LocalDb.ScreenSQL
    Private mblnIsListNetPosOpnd As Boolean

    ''' <summary>
    ''' Shared by every instance of the form. PopulateNetPosColMap fills it, and it is then handed
    ''' to mobjScreenSQL.NameLocationMap.
    ''' </summary>
    Private Shared marrCol As Hashtable 'for mapping names and output locations

    Private mblnIsListNetPosClosed As Boolean

    ''' <summary>
    ''' Slots 0 to 6 are written to the log when _checkEndofFirstTime rejects a reply.
    ''' </summary>
    Dim cArrNetPosRowmap() As String

    ''' <summary>
    ''' Set True at the start of each UI-thread run of ListNetPosition. It is cleared only in the
    ''' Finally of the StopProcessing branch.
    ''' </summary>
    Private mblnIsInProgress As Boolean

    'Columns variables for appending
    Private mt_lngQty_Buy As Long 'Qty_Buy
    Private mt_lngQty_Sell As Long 'Qty_Sell

    Private mt_dblAvgPrc_Buy As Double 'AvgPrice_Buy
    Private mt_dblAvgPrc_Sell As Double 'AvgPrice_Sell

    Private mt_dblTurnover_Buy As Double 'Turnover_Buy
    Private mt_dblTurnover_Sell As Double 'Turnover_Sell

    Private mt_lngCFQty_Buy As Long 'Carry_Fwd_Qty_Buy
    Private mt_lngCFQty_Sell As Long 'Carry_Fwd_Qty_Sell

    Private mt_lngDQty_Buy As Long 'DQty_Buy
    Private mt_dblDAvgPrice_Buy As Double 'DAvgPrice_Buy
    Private mt_dblDTurnover_Buy As Double 'DTurnover_Buy

    Private mt_lngDQty_Sell As Long 'DQty_Sell
    Private mt_dblDAvgPrice_Sell As Double 'DAvgPrice_Sell
    Private mt_dblDTurnover_Sell As Double 'DTurnover_Sell

    Private mt_lngNetQty As Long 'NetQty
    Private mt_dblNetAvgPrc As Double 'NetAvgPrc
    Private mt_dblPLA As Double 'PLA

    Private mt_lngNQty_Buy As Long 'NQty_Buy
    Private mt_dblNAvgPrice_Buy As Double 'NAvgPrice_Buy

    ''' <summary>
    ''' Upper bound of the column range that FilterDataRow searches, starting from column 0.
    ''' </summary>
    Private mshtTokenPosns As Short
    ''' <summary>
    ''' FilterDataRow returns its local match result, not this flag.
    ''' </summary>
    Private mblnUpdateRowAtPosition As Boolean
    ''' <summary>
    ''' Row index of the last FilterDataRow match; a value below 0 means no row matched.
    ''' </summary>
    Private mshtRowUpdateAt As Short
    ''' <summary>
    ''' Assigned only in the single-row branch of _RepDataToListNetPosition.
    ''' </summary>
    Private mobjNewRecordHelper As RecordSplitter.RecordHelper

#End Region

    ''' <summary>
    ''' Entry point for a full list refresh; the arguments either name one user/exchange/token or
    ''' tell it to read the filter controls.
    ''' </summary>
    Public Overloads Sub ListNetPosition(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        If InvokeRequired Then
            ' The delegate type is declared on frmListNetPosition_TradeWise and must match this
            ' seven-parameter signature.
            Dim lDelListNetPosition As New frmListNetPosition_TradeWise.del_ListNetPosition(AddressOf ListNetPosition)
            Dim lar As IAsyncResult
            lar = BeginInvoke(lDelListNetPosition, New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData})
            ' Polls every 5 ms, so the calling thread stays blocked until the UI-thread run
            ' completes before EndInvoke.
            While Not lar.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            EndInvoke(lar)
        Else
            Dim lngEntryTime As Long
            Dim strWatchId As String = FnClFNb()
            SetPrefix(pblnSetPrefix)

            mblnIsInProgress = True
            If Not globalsub.StopProcessing(lngEntryTime, strWatchId) Then
                Try
                    mblnIsListNetPosClosed = True
                    ' Reloads filter slots when told to read the controls or when a specific user
                    ' id is supplied.
                    If pblnGetValuesFromControl OrElse pstrUsID.Length > 0 Then
                        _setControlData(pstrUsID, pstrExch, pstrToken)
                    End If
                    If Not pblnGetValuesFromControl Then
                        ' When all three identifiers equal FnClFNb's result, every filter slot is
                        ' first reset to that same value.
                        If pstrExch = FnClFNb() AndAlso pstrToken = FnClFNb() AndAlso pstrUsID = FnClFNb() Then
                            For lintCounter As Integer = 0 To marrControlData.Length - 1
                                marrControlData(lintCounter) = FnClFNb()
                            Next

                            ' For example, with the all-exchange text selected, mintMtMode becomes
                            ' 3 and slot 10, which GetRequestData sends as SortBy, carries the
                            ' consolidated screen id.
                            If cmbExch.Text.Trim = COMB_SELECT_ALL_EXCH_TXT Then
                                mintMtMode = 3
                                marrControlData(10) = ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED
                            End If

                        End If
                    End If


                    ' A menu-click refresh skips sending once and clears the flag, so the next
                    ' call proceeds normally.
                    If Not FromNetPosMenuClick Then
                        If globalsub.NSEFOIsEntitled Then
                            Dim objScreenParameterDetails As ScreenParameterDetails = GetRequestData()
                            ' With the entitlement, the request goes out only when
                            ' CheckWhetherRespinserequired returns False.
                            If Not globalsub.CheckWhetherRespinserequired(objScreenParameterDetails) Then
                                Call _RepDataToListNetPosition(String.Concat(pstrUsID, DELIMITER_PIPE, pstrExch, DELIMITER_PIPE, pstrToken))
                            End If
                        Else
                            Call _RepDataToListNetPosition(String.Concat(pstrUsID, DELIMITER_PIPE, pstrExch, DELIMITER_PIPE, pstrToken))
                        End If
                    Else
                        FromNetPosMenuClick = False
                    End If
                Catch ex As Exception
                    Logger.WriteLog(Constants.ErrorMsgConstants.ERRMSG_EXCEPTION & ex.Message)
                End Try
            Else
                ' Shares the lock on Me with AutoRefreshNetBook, so rebuilding the display cannot
                ' interleave with an incoming auto-refresh reply.
                SyncLock Me
                    Try
                        mblnIsListNetPosClosed = True

                        If mobjScreenSQL Is Nothing Then
                            mobjScreenSQL = New LocalDb.ScreenSQL(globalsub.objUserPreference.UserId, CInt(ScreenId), globalsub.mobjPendingOrderSQLite, globalsub.mobjTempTradeSQLite)
                            AddHandler mobjScreenSQL.GetDatabaseConnection, AddressOf GetScreenDatabaseConnection
                            AddHandler vstlListNetPosition.ColumnResizePositionComplete, AddressOf VstlListNetPosition_ColumnResizePositionComplete
                            PopulateNetPosColMap()
                            mobjScreenSQL.NameLocationMap = marrCol
                            ZALRORO.NetPositions.mstrAppPath = System.Windows.Forms.Application.StartupPath
                            ZALRORO.NetPositions.CheckViews(globalsub.netPositionsDb, globalsub.objUserPreference.UserId, System.Windows.Forms.Application.StartupPath, CInt(ScreenId), False)
                        End If

                        Dim strHeaderData As String
                        If pblnGetValuesFromControl Then
                            ' Here the control values are read using FnClFNb's result in place of
                            ' explicit identifiers.
                            _setControlData(FnClFNb, FnClFNb, FnClFNb)
                        End If


                        ' The header string is built from the arguments, merged with the record
                        ' helper by ProcessHeaderData, and FullData is then shown in the list.
                        strHeaderData = _getHeaderData(pstrUsID, pstrExch, pstrToken)
                        mobjScreenSQL.ProcessHeaderData(strHeaderData, pobjRecordHelper)
                        Dim strNetBookData As String = mobjScreenSQL.FullData
                        vstlListNetPosition.SetMessage(strNetBookData)

                        'keeps track of number of records in listnetpos for sending close request if needed
                        SendCloseMessage()
                        ' Button, combo and submenu states are recomputed only after the list
                        ' holds the new data, since they depend on it.
                        SetButtonStatus()
                        CheckComboStatus()

                        ChangeSubMenuTextForNetPos()
                        HandleMarketMessage()
                    Catch ex As Exception
                        Logger.WriteLog(Constants.ErrorMsgConstants.ERRMSG_EXCEPTION & ex.Message)
                    Finally
                        mblnIsInProgress = False
                    End Try
                    ' Runs after the Finally, so the cursor is reset even when the refresh threw.
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                End SyncLock
            End If

            ' Focus moves to the list only on a request not carrying a record helper, and only
            ' when the list has rows.
            If Not globalsub.mblnIsLogClkSeg Then
                If pobjRecordHelper Is Nothing Then
                    If vstlListNetPosition.GetItemCount > 0 Then vstlListNetPosition.Focus()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies filter slots into a ScreenParameterDetails. The slot order differs from the setter
    ''' order; for example, Exchange is slot 0, SubBrkr slot 1, Token slot 2 and SelDay slot 16.
    ''' Slot 15 is never read here.
    ''' </summary>
    Private Function GetRequestData() As ScreenParameterDetails
        Dim pobjScreenData As ScreenParameterDetails
        pobjScreenData = New ScreenParameterDetails

        If cmbExch.Text.Trim = COMB_SELECT_ALL_EXCH_TXT Then
            pobjScreenData.SetScreenId(ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED)
        Else
            pobjScreenData.SetScreenId(ScreenConstants.SCREEN_LIST_NETPOSITION)
        End If
        pobjScreenData.SetExchange(marrControlData(0))
        pobjScreenData.SetToken(marrControlData(2))
        pobjScreenData.SetAccNo(marrControlData(3))
        pobjScreenData.SetSubBrkr(marrControlData(1))
        pobjScreenData.SetTM(marrControlData(4))
        pobjScreenData.SetBranch(marrControlData(6))
        pobjScreenData.SetPrd(marrControlData(7))
        pobjScreenData.SetInst(marrControlData(8))
        pobjScreenData.SetUserId(CStr(globalsub.objUserPreference.UserId))
        pobjScreenData.SetConsol(marrControlData(5))
        pobjScreenData.SetScripGroup(marrControlData(9))
        pobjScreenData.SetSortBy(marrControlData(10))
        pobjScreenData.SetDetStat(marrControlData(11))
        pobjScreenData.SetSelDay(marrControlData(16))
        pobjScreenData.SetAction(marrControlData(12))
        pobjScreenData.SetGroupFilter(marrControlData(13))
        pobjScreenData.SetGroupFilterValue(marrControlData(14))
        pobjScreenData.SetPrevClick(globalsub.GetPrevClickTime())
        Return pobjScreenData

    End Function

    ''' <summary>
    ''' Ignores replies until mblnIsListNetPosOpnd is True. Exceptions are logged inside the lock,
    ''' so one bad reply does not stop later ones.
    ''' </summary>
    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        If mblnIsListNetPosOpnd Then
            SyncLock Me
                Try
                    If globalsub.IsFullHeaderDisplay OrElse globalsub.IsConsolHeaderDisplay Then
                        _RepDataToListNetPosition(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    Else
                        _processReply(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(Constants.ErrorMsgConstants.ERRMSG_AUTOLIST_NETPOS_EXCEP & ex.Message)
                End Try
            End SyncLock

        End If
    End Sub

#Region " Method _repDataToListNetPosition()"

    ''' <summary>
    ''' Merges one reply into the list. After the first load, with more than one row present, it
    ''' recalculates and reprocesses. Otherwise it stores the reply, reloads the full data and
    ''' removes the row matching the reply's key.
    ''' </summary>
    Private Sub _RepDataToListNetPosition(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
        If mobjScreenSQL Is Nothing Then
            mobjScreenSQL = New LocalDb.ScreenSQL(globalsub.objUserPreference.UserId, CInt(ScreenId), globalsub.mobjPendingOrderSQLite, globalsub.mobjTempTradeSQLite)
            AddHandler mobjScreenSQL.GetDatabaseConnection, AddressOf GetScreenDatabaseConnection
            AddHandler vstlListNetPosition.ColumnResizePositionComplete, AddressOf VstlListNetPosition_ColumnResizePositionComplete
            PopulateNetPosColMap()
            mobjScreenSQL.NameLocationMap = marrCol
            ZALRORO.NetPositions.mstrAppPath = System.Windows.Forms.Application.StartupPath
            ZALRORO.NetPositions.CheckViews(globalsub.netPositionsDb, globalsub.objUserPreference.UserId, System.Windows.Forms.Application.StartupPath, CInt(ScreenId), False)
        End If


        ' Refreshes the filter slots from the controls before the header is built, so the header
        ' reflects the current filter state.
        _setControlData(FnClFNb, FnClFNb, FnClFNb)

        Dim strHeaderData As String

        strHeaderData = _getHeaderData(pstrUsID, pstrExch, pstrToken)
        ' Replies that fail this check are not applied; instead the row-map quantities are logged
        ' in the Else branch.
        If _checkEndofFirstTime(pobjRecordHelper) Then


            Dim strNetBookData As String = FnClFNb()

            Try
                Dim blnDetStatInFirst As Boolean = False
                Dim blnDetStatInSecond As Boolean = False
                Dim shtConsolMode As Short = 0
                ' If shtConsolMode is 2 after the first ReCalculateValues pass, a second pass with
                ' True runs and is processed the same way.
                If vstlListNetPosition.GetItemCount > 1 Then
                    ' Declared locally, so the mobjNewRecordHelper field is not changed in this
                    ' branch.
                    Dim mobjNewRecordHelper As RecordSplitter.RecordHelper = ReCalculateValues(pstrData, False, shtConsolMode)
                    mobjScreenSQL.ProcessHeaderData(strHeaderData, mobjNewRecordHelper)
                    strNetBookData = mobjScreenSQL.FullData
                    _processReply(strNetBookData, pstrUsID, pstrExch, pstrToken, pstrData, strHeaderData, 1)
                    'for the consolidated case
                    If shtConsolMode = 2 Then
                        'consolidated record with detailed time stamp
                        mobjNewRecordHelper = ReCalculateValues(pstrData, True, shtConsolMode)
                        mobjScreenSQL.ProcessHeaderData(strHeaderData, mobjNewRecordHelper)
                        strNetBookData = mobjScreenSQL.FullData

                        _processReply(strNetBookData, pstrUsID, pstrExch, pstrToken, pstrData, strHeaderData, 1)
                    End If
                Else
                    ' Queues the raw reply in tempTrade1 before ProcessHeaderData runs with no
                    ' helper, so FullData can include it.
                    globalsub.mobjTempTradeQueueSQLite.insertDataIntoTables(pstrData, QueueTables.tempTrade1)
                    mobjScreenSQL.ProcessHeaderData(strHeaderData, Nothing)
                    strNetBookData = mobjScreenSQL.FullData
                    mobjNewRecordHelper = New RecordSplitter.RecordHelper(strNetBookData)

                    vstlListNetPosition.SetMessage(mobjNewRecordHelper)

                    Dim recHelper As New RecordSplitter.RecordHelper(pstrData)
                    ' The key is token, exchange and field (0, 6) of the reply, joined by pipes;
                    ' any matching existing row is removed before row 0 is refreshed.
                    FilterDataRow(pstrToken & DELIMITER_PIPE & pstrExch & DELIMITER_PIPE & recHelper.getField(0, 6), FnClFNb, FnClFNb)
                    recHelper = Nothing

                    vstlListNetPosition.RefreshRow(0)
                End If
            Catch ex As Exception
                Logger.WriteLog(Constants.ErrorMsgConstants.ERRMSG_RECORD_NOTFOUND & pstrData & ex.Message)
            End Try
        Else
            ' Logs the rejected reply, then each cArrNetPosRowmap slot under its label, then the
            ' selected day in upper case.
            Logger.WriteLog(Constants.ErrorMsgConstants.ERRMSG_NOMATCH_NESTEDREC & pstrData)
            Logger.WriteLog(Constants.ErrorMsgConstants.CARRY_FWD_QTY_BUY & cArrNetPosRowmap(0))
            Logger.WriteLog(Constants.ErrorMsgConstants.CARRY_FWD_QTY_SELL & cArrNetPosRowmap(1))
            Logger.WriteLog(Constants.ErrorMsgConstants.DQTY_BUY & cArrNetPosRowmap(2))
            Logger.WriteLog(Constants.ErrorMsgConstants.DQTY_SELL & cArrNetPosRowmap(3))
            Logger.WriteLog(Constants.ErrorMsgConstants.SQUAREUP_QTY & cArrNetPosRowmap(4))
            Logger.WriteLog(Constants.ErrorMsgConstants.TOTAL_QTY_BUY & cArrNetPosRowmap(5))
            Logger.WriteLog(Constants.ErrorMsgConstants.TOTAL_QTY_SELL & cArrNetPosRowmap(6))
            Logger.WriteLog(Constants.ErrorMsgConstants.SCRNACTION & UCase(UserPrefValue.SelectDay))
        End If


    End Sub

#Region "Function FilterDataRow(ByVal pstruniqueKey1 As String)"
    ''' <summary>
    ''' Returns False at once when the key equals FnClFNb's result. Otherwise it searches columns 0
    ''' to mshtTokenPosns and removes the matched row. If RemoveObjectAt throws after a match, True
    ''' is still returned, because selected was set first.
    ''' </summary>
    Private Function FilterDataRow(ByVal pstrUniqueKey As String) As Boolean
        Dim selected As Boolean = False
        Try
            If pstrUniqueKey = FnClFNb() Then Return False
            mshtRowUpdateAt = CType(vstlListNetPosition.FindTextMatchInRange(pstrUniqueKey, 0, mshtTokenPosns, False), Short)
            If mshtRowUpdateAt > -1 Then
                selected = True
                vstlListNetPosition.RemoveObjectAt(mshtRowUpdateAt)
            End If
        Catch ex As Exception
            Logger.WriteLog(Constants.ErrorMsgConstants.ERRMSG_ROW_NOTFOUND & ex.Message)
        End Try
        Return selected
    End Function
#End Region

    ''' <summary>
    ''' Zeroes every mt_ accumulator so the next row's totals start from 0 instead of carrying over
    ''' values from the previous row.
    ''' </summary>
    Private Sub resetValueBuffer()
        'Columns variables for appending
        mt_lngQty_Buy = 0 'Qty_Buy
        mt_lngQty_Sell = 0 'Qty_Sell

        mt_dblAvgPrc_Buy = 0 'AvgPrice_Buy
        mt_dblAvgPrc_Sell = 0 'AvgPrice_Sell

        mt_dblTurnover_Buy = 0 'Turnover_Buy
        mt_dblTurnover_Sell = 0 'Turnover_Sell

        mt_lngCFQty_Buy = 0 'Carry_Fwd_Qty_Buy
        mt_lngCFQty_Sell = 0 'Carry_Fwd_Qty_Sell

        mt_lngDQty_Buy = 0 'DQty_Buy
        mt_dblDAvgPrice_Buy = 0 'DAvgPrice_Buy
        mt_dblDTurnover_Buy = 0 'DTurnover_Buy

        mt_lngDQty_Sell = 0 'DQty_Sell
        mt_dblDAvgPrice_Sell = 0 'DAvgPrice_Sell
        mt_dblDTurnover_Sell = 0 'DTurnover_Sell

        mt_lngNetQty = 0 'NetQty
        mt_dblNetAvgPrc = 0 'NetAvgPrc
        mt_dblPLA = 0 'PLA

        mt_lngNQty_Buy = 0 'NQty_Buy
        mt_dblNAvgPrice_Buy = 0 'NAvgPrice_Buy

    End Sub
#End Region

End Class
