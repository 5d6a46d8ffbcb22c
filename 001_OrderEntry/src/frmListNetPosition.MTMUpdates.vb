' Keeps the net-position grid's mark-to-market profit and its running total up to date from
' streamed quote messages. UpdateMTM and UpdateUnique_MTM run on the caller's thread and only
' queue the latest message for each exchange/token/scrip key in a synchronized table. A worker
' thread started by PL_uPDATER_THREAD drains that table every few milliseconds and passes each
' message to ProcessData. ProcessData recomputes matching basket rows through SetNewNetMTMPL and
' shifts mdblNetMTMPL by each row's change under lObjLck, while UpdateMarketwatchQuotesLogic
' rebuilds the total from every row using cached quotes. ProcessData drops messages until
' UpdateMarketwatchQuotesLogic has set mlbIsInMemoryDataUpdated to True.
Imports My.Resources
Imports System.Threading
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Constants.General
Imports System.Text
Imports Infrastructure
Imports GUI

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm
    'Class members for autoupdate quotes
    Private mintMultilegStrategy As Integer
    ''' <summary>
    ''' Only cleared by SendCloseMessage in this part of the class.
    ''' </summary>
    Private marrListNetPostion As ArrayList
    ''' <summary>
    ''' Basket entries. SendCloseMessage splits them on "^" as token^segment^exchange, while
    ''' ProcessData and UpdateMarketwatchQuotesLogic test membership with an exchange/token/scrip
    ''' trade key. Once it is Nothing, neither method updates any row.
    ''' </summary>
    Private marrBasketInformation As ArrayList
    ''' <summary>
    ''' Synchronized wrapper over mhshUniqueMTM, created in PL_uPDATER_THREAD. It maps each trade
    ''' key to the newest unprocessed raw message and is drained by the worker thread.
    ''' </summary>
    Private mhshTableToBeProcessed As Hashtable
    ''' <summary>
    ''' Backing table for mhshTableToBeProcessed. Code here always goes through the wrapper.
    ''' </summary>
    Private mhshUniqueMTM As Hashtable
    ''' <summary>
    ''' Synchronized wrapper over mhshAddedPositionToMW, also created in PL_uPDATER_THREAD. It maps
    ''' a trade key to a net MTM string, and UpdateUnique_MTM skips a quote whose field 8 equals
    ''' that string.
    ''' </summary>
    Private mhshTransactionprocess As Hashtable
    Private mhshAddedPositionToMW As Hashtable
    ''' <summary>
    ''' Guards mdblNetMTMPL between ProcessData, UpdateMarketwatchQuotesLogic and readers. SyncLock
    ''' throws if it is Nothing, so it must be assigned before quotes are processed.
    ''' </summary>
    Public lObjLck As Object
    ''' <summary>
    ''' Gate for ProcessData. It is False while UpdateMarketwatchQuotesLogic rebuilds the total and
    ''' True after the rebuild completes.
    ''' </summary>
    Public mlbIsInMemoryDataUpdated As Boolean
    ''' <summary>
    ''' Running net MTM P&amp;L total shown in tsslNetMTMPL. It is read and written under lObjLck.
    ''' </summary>
    Private mdblNetMTMPL As Double
    ''' <summary>
    ''' The mint* Short fields below are column indexes into ljvPositionBook. Wherever the code
    ''' checks -999, that value means the column is absent and the read is skipped.
    ''' </summary>
    Private mintExchange As Short
    Private mintToken As Short
    Private mintScripCode As Short
    Private mintbuyQty As Short
    Private mintBuyAvgRate As Short
    Private mintmktPl As Short
    Private mintmktPreviousClose As Short
    Private mintTotalBuyQtyForoptions As Short
    Private mintTotalBuyQtyForNSE As Short
    Private mintTotalPreviousPL As Short
    Private mintMultiLegNetPrice As Short
    Private mintmktLot As Short
    Private mintSellQty As Short
    Private mintTotalSellQtyForOptions As Short
    Private mintTotalSellQtyForNSE As Short
    Private mintSellAvgRate As Short


    ''' <summary>
    ''' Reports baskets the server still considers open, then forgets all baskets. Each entry
    ''' "T^S^E" yields the key E + DELIMETER + T + DELIMETER + GetExchangeString(S). Entries for
    ''' which CancelIfExists returns a non-blank string are joined with TRADE_ROW_DELIMETER into one
    ''' message: USER_DELIMETER, user id, LOGIN_DELIMETER, login key, LOGIN_DELIMETER, then the
    ''' rows. An entry with fewer than three parts throws inside the Try. The failure is logged, the
    ''' remaining entries are not sent, and both lists keep their values.
    ''' </summary>
    Public Sub SendCloseMessage()
        Try
            If (marrBasketInformation IsNot Nothing AndAlso marrBasketInformation.Count > 0) Then
                Dim lstrBasketInformation, lstrExchange, lstrSegment, lstrToken As String
                Dim larrBasketInformationSplitted As String()
                Dim lstrTradeKey As String
                Dim lstrSendString As String
                Dim lstrBasketToBeClosed As New StringBuilder
                Dim lintCount As Integer
                For lintCount = 0 To marrBasketInformation.Count - 1
                    lstrBasketInformation = marrBasketInformation(lintCount)
                    If (String.IsNullOrWhiteSpace(lstrBasketInformation)) Then Continue For
                    larrBasketInformationSplitted = lstrBasketInformation.Split("^"c)
                    lstrToken = larrBasketInformationSplitted(0)
                    lstrSegment = larrBasketInformationSplitted(1)
                    lstrExchange = larrBasketInformationSplitted(2)
                    ' Entries whose token equals QueryReply.OUTLOOK are never reported.
                    If (lstrToken = QueryReply.OUTLOOK) Then Continue For
                    lstrTradeKey = lstrExchange + ActiveUser.DELIMETER + lstrToken + ActiveUser.DELIMETER + ClsGeneralizedMethods.GetExchangeString(lstrSegment)
                    lstrSendString = ClsInternalSocketHelper2.CancelIfExists(TransactionType.verifyBasketStatus, False, lstrTradeKey)
                    If (Not (String.IsNullOrWhiteSpace(lstrSendString))) Then
                        lstrBasketToBeClosed.Append(lstrBasketInformation)
                        lstrBasketToBeClosed.Append(LineLevelDelimiters.TRADE_ROW_DELIMETER)
                    End If
                Next
                ' At most one message is sent, and only when at least one basket qualified.
                If (Not (String.IsNullOrWhiteSpace(lstrBasketToBeClosed.ToString))) Then
                    Dim lstrMessage = LineLevelDelimiters.USER_DELIMETER + CStr(MyUserConfiguration.UserId) + LineLevelDelimiters.LOGIN_DELIMETER + MyLoginConfiguration.LoginKeyValue + LineLevelDelimiters.LOGIN_DELIMETER + lstrBasketToBeClosed.ToString
                    ClsInternalSocketHelper2.SendMessage(lstrMessage)
                End If
            End If
            ' Both lists are dropped even when nothing was sent. From then on, ProcessData and
            ' UpdateMarketwatchQuotesLogic find no basket rows to update.
            marrListNetPostion = Nothing
            marrBasketInformation = Nothing
        Catch expException As Exception
            Logger.WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + expException.Message.ToString())
        End Try
    End Sub
    Private mobjThreadAutoUpdateData As Threading.Thread
    ''' <summary>
    ''' Polled by the worker on every pass. Setting it True makes the worker clear both tables and
    ''' end within roughly one pass plus 5 ms.
    ''' </summary>
    Public Property IsStopAutoupdateThread As Boolean
    ''' <summary>
    ''' Must run before the first UpdateMTM, because UpdateUnique_MTM dereferences
    ''' mhshTransactionprocess. It resets the stop flag, wraps both tables and starts one worker.
    ''' Calling it again starts another worker that shares the same tables.
    ''' </summary>
    Private Sub PL_uPDATER_THREAD()
        IsStopAutoupdateThread = False
        mhshTableToBeProcessed = Hashtable.Synchronized(mhshUniqueMTM)
        mhshTransactionprocess = Hashtable.Synchronized(mhshAddedPositionToMW)
        mobjThreadAutoUpdateData = New Threading.Thread(AddressOf autoUpdate_DataToListviewByHash)
        mobjThreadAutoUpdateData.Name = QueryReply.QueryStringsFromResourceManager()
        mobjThreadAutoUpdateData.Start()
    End Sub

    ''' <summary>
    ''' Entry point for each broadcast quote. Parsing happens here, but the grid is touched only
    ''' later, on the worker thread.
    ''' </summary>
    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        ' Any failure here is logged and the quote is lost. That includes the tables not having
        ' been created yet.
        Try
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrBroadCastMsg)

            UpdateUnique_MTM(lobjRecordHelper)

        Catch expException As Exception
            Logger.WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name + expException.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Builds the key field4 + DELIMETER + field2 + DELIMETER + field3 from record 0 and queues the
    ''' whole message. A quote is not queued only when the key is already in mhshTransactionprocess
    ''' with a value equal to the trimmed field 8.
    ''' </summary>
    Public Sub UpdateUnique_MTM(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lstrNetMTM As String

        Dim lsubTradekey As New System.Text.StringBuilder

        lsubTradekey.Append(pobjRecordHelper.getField(0, 4))
        lsubTradekey.Append(ActiveUser.DELIMETER)
        lsubTradekey.Append(pobjRecordHelper.getField(0, 2))
        lsubTradekey.Append(ActiveUser.DELIMETER)
        lsubTradekey.Append(pobjRecordHelper.getField(0, 3))

        ' Field 8 is the value compared against mhshTransactionprocess.
        lstrNetMTM = pobjRecordHelper.getField(0, 8)

        If pobjRecordHelper.getField(0, 2) = EX_MCX_VALUE Then
            If (IsNumeric(lstrNetMTM)) Then
                ' For MCX, a field 8 of exactly -2 * 10^7 (that is, -20000000) is compared as "0".
                ' So "-20000000" matches a stored "0" and is not queued. Non-numeric text is
                ' compared unchanged.
                If CDbl(lstrNetMTM) = -2 * (10 ^ 7) Then
                    lstrNetMTM = 0
                End If
            End If

        End If

        If mhshTransactionprocess.Contains(lsubTradekey.ToString()) Then

            If (mhshTransactionprocess(lsubTradekey.ToString()) <> lstrNetMTM.Trim()) Then
                StoreMsgInLocalHash(lsubTradekey.ToString(), pobjRecordHelper.GetActualData())
            End If
        Else
            StoreMsgInLocalHash(lsubTradekey.ToString(), pobjRecordHelper.GetActualData())
        End If
    End Sub

    ''' <summary>
    ''' Inserts or overwrites under the table's lock, so the table holds one message per key. If two
    ''' quotes for the same key arrive before the worker drains it, only the second is processed.
    ''' </summary>
    Private Sub StoreMsgInLocalHash(ByVal strkey As String, ByVal requiredMsg As String)
        SyncLock mhshTableToBeProcessed
            If Not mhshTableToBeProcessed.Contains(strkey) Then
                mhshTableToBeProcessed.Add(strkey, requiredMsg)
            Else
                mhshTableToBeProcessed(strkey) = requiredMsg
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Worker loop: snapshot the keys, take and remove each message under the lock, process it
    ''' outside the lock, then sleep 5 ms. An exception in one pass is swallowed and the loop
    ''' continues. An exception outside the inner Try ends the thread silently.
    ''' </summary>
    Private Sub autoUpdate_DataToListviewByHash()

        Try
            ' This setting is process-wide, not limited to this form. ProcessData updates grid
            ' rows from this non-UI thread, and only the status label is marshalled, through
            ' ShowMTMPLThreadSafe.
            Control.CheckForIllegalCrossThreadCalls = False
            While (1 = 1)
                If IsStopAutoupdateThread = True Then
                    ' On stop, pending quotes and the mhshTransactionprocess entries are discarded
                    ' rather than processed.
                    mhshTableToBeProcessed.Clear()
                    mhshTransactionprocess.Clear()
                    Exit While
                End If
                Try
                    If (mhshTableToBeProcessed IsNot Nothing AndAlso mhshTableToBeProcessed.Count > 0) Then
                        Dim larrKeys As String()

                        SyncLock mhshTableToBeProcessed
                            ' ReDim takes an upper bound, so Count 3 gives four slots (0 to 3).
                            ' The last slot stays Nothing and is skipped by the IsNullOrEmpty
                            ' check below.
                            ReDim larrKeys(mhshTableToBeProcessed.Keys.Count)
                            mhshTableToBeProcessed.Keys.CopyTo(larrKeys, 0)
                        End SyncLock

                        ' The loop runs on the key snapshot, outside the lock, so UpdateUnique_MTM
                        ' can keep storing meanwhile. Each key is removed before ProcessData
                        ' runs, whether or not the message is used.
                        For lintCounter As Integer = 0 To larrKeys.Length - 1
                            If Not String.IsNullOrEmpty(larrKeys(lintCounter)) Then
                                Dim lstrMsg As String
                                SyncLock mhshTableToBeProcessed
                                    ' A key taken from the snapshot is removed only here, so it is
                                    ' normally still present. A missing key would read as Nothing,
                                    ' and ProcessData ignores blank messages.
                                    lstrMsg = mhshTableToBeProcessed(larrKeys(lintCounter))
                                    mhshTableToBeProcessed.Remove(larrKeys(lintCounter))
                                End SyncLock
                                ' Each message is processed after the table lock is released, so
                                ' ProcessData's own SyncLock Me and lObjLck are never held
                                ' together with the table lock.
                                ProcessData(lstrMsg)
                            End If
                        Next
                    End If
                Catch exThread As Exception
                End Try

                System.Threading.Thread.Sleep(5)
            End While
        Catch expException As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the whole total from cached quotes rather than from a message. For every grid
    ''' row, it takes LTP, multiplier and market lot from ClsQuotesHash. Rows whose trade key is in
    ''' marrBasketInformation and that pass AlterMktlotMultiplier are recalculated by
    ''' SetNewNetMTMPL. Their resulting row P&amp;L values are summed, and that sum replaces
    ''' mdblNetMTMPL. Example: two qualifying rows ending at 100 and -40 give 60. If the old total
    ''' was already 60, the label is not refreshed.
    ''' </summary>
    Private Sub UpdateMarketwatchQuotesLogic()

        'checking old multiplier and Mktlot changes

        Dim lstrExchange As String = QueryReply.STRING_EMPTY
        Dim lstrToken As String = QueryReply.STRING_EMPTY
        Dim lstrScripCode As String = QueryReply.STRING_EMPTY
        Dim lstrLTP As String = QueryReply.STRING_EMPTY
        Dim ldblActualMultiplier As Double = 1.0
        Dim stkMktLot As String = MathFunctions.AsNumber
        Dim ldblNetPL As Double = 0
        Dim ldblNetMTMPL As Double = 0
        Dim ldblNetPreviousDaysPL As Double = 0
        Dim ldblLiveNetPL As Double = 0
        Dim ldblLiveTotalNetPreviousDaysPL As Double = 0
        Dim ldblLiveNetMTMPL As Double = 0
        Dim ldblQty As Double = 0
        Dim ldblAvgRate As Double = 0.0
        Dim ldblPreviousDaysPL As Double = 0.0
        Dim lblnIsRowUpdated As Boolean
        Dim ldblMultiplier As Double = 0.0
        Dim lblnIsMesgRefreshed As Boolean = False
        Dim ldblOldNetMTMPL As Double = mdblNetMTMPL
        Dim ldblNetMTMPL_NEW As Double = 0

        ' ProcessData drops every message while this is False. If an exception escapes the loop,
        ' for example from CInt on a non-numeric exchange, the flag stays False.
        mlbIsInMemoryDataUpdated = False
        Dim lstrTradeKey As String = STRING_EMPTY
        Dim lintCounter As Integer

        For lintCounter = 0 To ljvPositionBook.GetItemCount() - 1
            lstrToken = ljvPositionBook.GetItemAt(lintCounter, mintToken)
            lstrScripCode = ljvPositionBook.GetItemAt(lintCounter, mintScripCode)
            lstrExchange = ljvPositionBook.GetItemAt(lintCounter, mintExchange)
            lstrLTP = ClsQuotesHash.GetLTPFromHash(lstrExchange, lstrToken, lstrScripCode)
            ldblActualMultiplier = ClsQuotesHash.GetMultiplierFromHash(lstrExchange, lstrToken, lstrScripCode)
            stkMktLot = ClsQuotesHash.GetMktlotFromHash(lstrExchange, lstrToken, lstrScripCode)

            ' MCX commodity rows always use a multiplier of 1, whatever the cache holds.
            If (lstrExchange = EX_MCX_VALUE AndAlso lstrScripCode = MKT_COMMODITIES_VALUE) Then
                ldblActualMultiplier = 1.0
            End If

            ' When the cache has no lot, currency rows fall back to the default contract size and
            ' all other rows fall back to MathFunctions.AsNumber.
            If String.IsNullOrWhiteSpace(stkMktLot) OrElse stkMktLot.Trim() = QueryReply.STRING_EMPTY Then
                If (lstrScripCode = MKT_CURRENCY_VALUE) Then
                    stkMktLot = CurrencyMktLot.DEFAULT_CURRENCY_CONTRACT_SIZE
                Else
                    stkMktLot = MathFunctions.AsNumber
                End If
            End If


            Dim lsbTradeKey As New StringBuilder

            lsbTradeKey.Append(lstrExchange)
            lsbTradeKey.Append(ActiveUser.DELIMETER)
            lsbTradeKey.Append(lstrToken)
            lsbTradeKey.Append(ActiveUser.DELIMETER)
            lsbTradeKey.Append(lstrScripCode)

            lstrTradeKey = lsbTradeKey.ToString()

            ' For currency rows, a numeric value in the row's own market lot column overrides both
            ' the cache and the default.
            If (lstrScripCode = MKT_CURRENCY_VALUE) Then
                If (mintmktLot > 0) Then
                    Dim lstrTmpMktLot As String = ljvPositionBook.GetItemAt(lintCounter, mintmktLot)
                    If (Not String.IsNullOrWhiteSpace(lstrTmpMktLot) AndAlso IsNumeric(lstrTmpMktLot)) Then
                        stkMktLot = lstrTmpMktLot
                    End If
                End If
            End If

            If Not marrBasketInformation Is Nothing AndAlso marrBasketInformation.Contains(lstrTradeKey) Then

                CleanUp()

                ' The LTP string is passed as the second argument, which AlterMktlotMultiplier
                ' does not read. Rows with no non-zero quantity or average are left out of the new
                ' total.
                If AlterMktlotMultiplier(lintCounter, lstrLTP, CInt(lstrExchange)) Then
                    lblnIsRowUpdated = False

                    ' Reads the row's P&L before SetNewNetMTMPL. It is used only in the log line.
                    If mintmktPl <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lintCounter, mintmktPl)) Then
                        ldblNetPL = ljvPositionBook.GetItemAt(lintCounter, mintmktPl)
                    End If

                    SetNewNetMTMPL(lstrLTP, lintCounter, stkMktLot, lstrScripCode, lstrToken, lstrTradeKey.ToString(), ldblActualMultiplier, False)

                    ldblNetMTMPL = 0
                    ' Reads the P&L that SetNewNetMTMPL left in the row. This is the value summed
                    ' into the new total.
                    If mintmktPl <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lintCounter, mintmktPl)) Then
                        ldblNetMTMPL = ljvPositionBook.GetItemAt(lintCounter, mintmktPl)
                    End If

                    ldblNetMTMPL_NEW += ldblNetMTMPL

                    Logger.WriteLog(RowLevelDelimiters.DOUBLEDOT + lstrTradeKey + RowLevelDelimiters.COMMA_VALUE + lstrLTP + RowLevelDelimiters.OLD_PL_DELIMETER + CStr(ldblNetPL) + RowLevelDelimiters.NEW_PL_DELIMETER + CStr(ldblNetMTMPL) + RowLevelDelimiters.NEW_TOTAL_DELIMETER + CStr(ldblNetMTMPL_NEW))
                End If
            End If
        Next

        ' The total is replaced and shown only when it changed. Writing it under lObjLck keeps it
        ' consistent with the delta updates done by ProcessData.
        If Not ldblOldNetMTMPL = ldblNetMTMPL_NEW Then

            Dim ldblNetMTMPL_Update As Double = 0.0

            SyncLock lObjLck
                mdblNetMTMPL = ldblNetMTMPL_NEW
                ldblNetMTMPL_Update = mdblNetMTMPL
            End SyncLock

            ShowMTMPLThreadSafe(ldblNetMTMPL_Update)

        End If

        mlbIsInMemoryDataUpdated = True
    End Sub


    ''' <summary>
    ''' Applies one queued message to the grid. It prepends MarketWatch.miQueryMessageFail and reads
    ''' record 2, taking key, exchange, scrip type and field 8 from the same field positions
    ''' UpdateUnique_MTM used on record 0. Only basket keys are processed. Matching rows are
    ''' recomputed and mdblNetMTMPL is shifted by each row's P&amp;L change. Errors are logged, and
    ''' any changes already made to rows or to the total are kept.
    ''' </summary>
    Private Sub ProcessData(ByVal pstrMsg As String)
        'Exit If In Memory Data Not Updated
        If Not (mlbIsInMemoryDataUpdated) Then
            Logger.WriteLog(BSEOUTPUTPORTFOLIO_IN_MEMORY_DATA_IS_NOT_UPDATED)
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(pstrMsg) Then Exit Sub

        ' Serializes message processing per form instance, so two messages never interleave their
        ' row reads and SetNewNetMTMPL calls.
        SyncLock Me

            Try

                pstrMsg = MarketWatch.miQueryMessageFail + pstrMsg

                Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrMsg)

                Dim lintExchange, lintStockName As Integer
                Dim lstrTradeKey As String = STRING_EMPTY
                Dim lstrToken As String = QueryReply.STRING_EMPTY
                Dim ldblMultiplier As Double = 1.0
                Dim ldblFactor As Double = 1.0
                Dim lblnIsRowUpdated As Boolean = False
                Dim lblnHasDifference As Boolean
                Dim lstrMktLot As String

                Dim lsubTradekey As New System.Text.StringBuilder
                lsubTradekey.Append(objRecordHelper.getField(2, 4))
                lsubTradekey.Append(ActiveUser.DELIMETER)
                lsubTradekey.Append(objRecordHelper.getField(2, 2))
                lsubTradekey.Append(ActiveUser.DELIMETER)
                lsubTradekey.Append(objRecordHelper.getField(2, 3))
                lstrTradeKey = lsubTradekey.ToString()

                ' CInt throws on a non-numeric exchange or scrip field. The Catch logs the error
                ' and the message is lost.
                lintExchange = CInt(objRecordHelper.getField(2, 2))
                lintStockName = CInt(objRecordHelper.getField(2, 3))
                ' Despite its name, lstrToken holds field 8, which is passed on as the price
                ' argument to AlterMktlotMultiplier and SetNewNetMTMPL.
                lstrToken = objRecordHelper.getField(2, 8)


                ' Same MCX rule as in UpdateUnique_MTM: exactly -20000000 becomes "0".
                If (lintExchange = EX_MCX_VALUE AndAlso IsNumeric(lstrToken)) Then
                    If CDbl(lstrToken) = -2 * (10 ^ 7) Then
                        lstrToken = 0
                    End If

                End If

                ' The multiplier is taken from the message only when record 2 has exactly 67
                ' fields and the instrument is not equity. It is field 65 divided by field 66, for
                ' example 1000 / 100 = 10; otherwise it stays 1. Both are Doubles, so a zero field
                ' 66 yields Infinity or NaN rather than an exception.
                If objRecordHelper.numberOfFields(2) = 67 Then
                    If Not (lintStockName = MKT_EQUITY_VALUE) Then
                        ldblMultiplier = CDbl(objRecordHelper.getField(2, 65))
                        ldblFactor = CDbl(objRecordHelper.getField(2, 66))
                        ldblMultiplier = ldblMultiplier / ldblFactor
                    End If
                End If

                ' This check comes after the 67-field rule, so MCX commodities end with a
                ' multiplier of 1 even when the message carries one.
                If (lintExchange = EX_MCX_VALUE AndAlso lintStockName = MKT_COMMODITIES_VALUE) Then
                    ldblMultiplier = 1.0
                End If

                ' Field 64 is the lot, with the same empty-value defaults as in
                ' UpdateMarketwatchQuotesLogic.
                lstrMktLot = objRecordHelper.getField(2, 64)
                If String.IsNullOrWhiteSpace(lstrMktLot) OrElse lstrMktLot.Trim() = QueryReply.STRING_EMPTY Then
                    If (lintStockName = MKT_CURRENCY_VALUE) Then
                        lstrMktLot = CurrencyMktLot.DEFAULT_CURRENCY_CONTRACT_SIZE
                    Else
                        lstrMktLot = MathFunctions.AsNumber
                    End If
                End If

                If marrBasketInformation IsNot Nothing AndAlso marrBasketInformation.Contains(lstrTradeKey) Then
                    Dim ldblQuantity As Double = 0.0
                    Dim ldblNetPL As Double = 0
                    Dim ldblOldNetMTMPL As Double = 0.0
                    Dim ldblLegNetPL As Double = 0.0
                    Dim ldblPreviousNetPL As Double = 0.0
                    Dim ldblMultiLegLastPreviousDayPL As Double = 0.0
                    Dim ldblMultiLegLastPreviousClosePL As Double = 0.0
                    Dim ldblTotalSellValue As Double = 0.0
                    Dim ldblTotalBuyValue As Double = 0.0
                    Dim lRowIndex As Integer
                    Dim larrMultiLegRows As Integer()

                    CleanUp()

                    Dim larrResultRows As Integer() = Nothing


                    ' When mintTotalPreviousPL is -999 no search is made, larrResultRows stays
                    ' Nothing, and the fallback branch below searches nothing either.
                    If mintTotalPreviousPL <> -999 Then
                        larrResultRows = ljvPositionBook.FindTextMatchsInRange(lstrTradeKey, 0, mintTotalPreviousPL, False)
                    End If
                    If Not larrResultRows Is Nothing AndAlso (larrResultRows.Length > 0) Then
                        For lintCounter As Integer = 0 To larrResultRows.Length - 1
                            lRowIndex = larrResultRows(lintCounter)
                            If AlterMktlotMultiplier(lRowIndex, lstrToken, lintExchange) Then
                                lblnIsRowUpdated = True
                                lblnHasDifference = False
                                ldblNetPL = 0
                                ' Captures the row's P&L before recalculation. This is the amount
                                ' removed from the total.
                                If mintmktPl <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lRowIndex, mintmktPl)) Then
                                    ldblNetPL = ljvPositionBook.GetItemAt(lRowIndex, mintmktPl)
                                End If

                                Dim ldblOldPL As Double = 0.0
                                ldblOldPL = ldblNetPL
                                Dim ldblOldMTMPL As Double = mdblNetMTMPL

                                ' The currency lot is re-read per row, and a later row without a
                                ' numeric lot keeps the previous row's override.
                                If (lintStockName = MKT_CURRENCY_VALUE AndAlso mintmktLot > 0) Then
                                    Dim lstrTmpMktLot As String = ljvPositionBook.GetItemAt(lRowIndex, mintmktLot)
                                    If (Not String.IsNullOrWhiteSpace(lstrTmpMktLot) AndAlso IsNumeric(lstrTmpMktLot)) Then
                                        lstrMktLot = lstrTmpMktLot
                                    End If
                                End If

                                SetNewNetMTMPL(lstrToken, lRowIndex, lstrMktLot, lintStockName, lintExchange, lstrTradeKey.ToString(), ldblMultiplier, False)
                                ldblOldNetMTMPL = 0
                                If mintmktPl <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lRowIndex, mintmktPl)) Then
                                    ldblOldNetMTMPL = ljvPositionBook.GetItemAt(lRowIndex, mintmktPl)
                                End If
                                ' Delta update under lObjLck: subtract the old row P&L and add the
                                ' new one. Example: total 500, row 120 → 150 gives 530. It is
                                ' skipped when the row is unchanged or when a rebuild has reset
                                ' the gate meanwhile.
                                SyncLock lObjLck
                                    If Not ldblNetPL = ldblOldNetMTMPL Then
                                        If mlbIsInMemoryDataUpdated Then

                                            mdblNetMTMPL -= ldblNetPL
                                            lblnIsRowUpdated = True
                                            mdblNetMTMPL += ldblOldNetMTMPL

                                        End If
                                    End If
                                End SyncLock
                                Logger.WriteLog(RowLevelDelimiters.DOUBLEDOT + lstrTradeKey + RowLevelDelimiters.COMMA_TOKEN + lstrToken + RowLevelDelimiters.OLD_TOTAL_DELIMETER + CStr(ldblOldMTMPL) + RowLevelDelimiters.OLD_PL_DELIMETER + CStr(ldblOldPL) + RowLevelDelimiters.NEW_PL_DELIMETER + CStr(ldblOldNetMTMPL) + RowLevelDelimiters.UPDATED_TOTAL_DELIMETER + CStr(mdblNetMTMPL))
                            End If
                        Next
                        ' Set for every row that passed AlterMktlotMultiplier, so the label is
                        ' refreshed even when no delta was applied.
                        If lblnIsRowUpdated Then
                            Dim ldblNetMTMPL As Double = 0.0
                            SyncLock lObjLck
                                ldblNetMTMPL = mdblNetMTMPL
                            End SyncLock
                            ShowMTMPLThreadSafe(ldblNetMTMPL)
                        End If
                    Else
                        ' Fallback when the first search found no rows: it searches with the flag
                        ' set to True and uses the GetItemAtNew-based check. Rows are recalculated
                        ' with the last argument True, but mdblNetMTMPL and the label are not
                        ' touched here.
                        If mintTotalPreviousPL <> -999 Then
                            larrResultRows = ljvPositionBook.FindTextMatchsInRange(lstrTradeKey, 0, mintTotalPreviousPL, True)
                        End If
                        If Not larrResultRows Is Nothing AndAlso (larrResultRows.Length > 0) Then
                            For lintCounter As Integer = 0 To larrResultRows.Length - 1
                                lRowIndex = larrResultRows(lintCounter)
                                If AlterMktlotMultiplierNew(lRowIndex, lstrToken, lintExchange) Then
                                    If (lintStockName = MKT_CURRENCY_VALUE AndAlso mintmktLot > 0) Then
                                        Dim lstrTmpMktLot As String = ljvPositionBook.GetItemAt(lRowIndex, mintmktLot)
                                        If (Not String.IsNullOrWhiteSpace(lstrTmpMktLot) AndAlso IsNumeric(lstrTmpMktLot)) Then
                                            lstrMktLot = lstrTmpMktLot
                                        End If
                                    End If

                                    SetNewNetMTMPL(lstrToken, lRowIndex, lstrMktLot, lintStockName, lintExchange, lstrTradeKey.ToString(), ldblMultiplier, True)
                                End If
                            Next
                        End If
                    End If

                    lRowIndex = -1
                    ' Extra pass only for NSE when IsFinalNetgetactivate is set and
                    ' mintMultilegStrategy is 3. larrMultiLegRows stays Nothing when
                    ' mintMultiLegNetPrice is -999, and the IsNot Nothing check then skips the
                    ' pass.
                    If (IsFinalNetgetactivate AndAlso lintExchange = EX_NSE_VALUE AndAlso mintMultilegStrategy = 3) Then
                        If mintMultiLegNetPrice <> -999 Then
                            larrMultiLegRows = ljvPositionBook.FindTextMatchsInRange(lstrTradeKey, 0, mintMultiLegNetPrice, False)
                        End If

                        If larrMultiLegRows IsNot Nothing AndAlso larrMultiLegRows.Length > 0 Then

                            ' The starting values come from the grid's last row, at the
                            ' mintTotalBuyQtyForNSE and mintmktPreviousClose columns.
                            If mintTotalBuyQtyForNSE <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(ljvPositionBook.GetItemCount() - 1, mintTotalBuyQtyForNSE)) Then
                                ldblMultiLegLastPreviousDayPL = CDbl(ljvPositionBook.GetItemAt(ljvPositionBook.GetItemCount() - 1, mintTotalBuyQtyForNSE))
                            End If

                            If mintmktPreviousClose <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(ljvPositionBook.GetItemCount() - 1, mintmktPreviousClose)) Then
                                ldblMultiLegLastPreviousClosePL = CDbl(ljvPositionBook.GetItemAt(ljvPositionBook.GetItemCount() - 1, mintmktPreviousClose))
                            End If

                            For lintcounter As Integer = 0 To larrMultiLegRows.Length - 1
                                lRowIndex = larrMultiLegRows(lintcounter)
                                If AlterMktlotMultiplier(lRowIndex, lstrToken, lintExchange) Then
                                    lblnHasDifference = False

                                    If mintTotalBuyQtyForNSE <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lRowIndex, mintTotalBuyQtyForNSE)) Then
                                        ldblLegNetPL = CDbl(ljvPositionBook.GetItemAt(lRowIndex, mintTotalBuyQtyForNSE))
                                    End If

                                    If mintmktPreviousClose <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lRowIndex, mintmktPreviousClose)) Then
                                        ldblPreviousNetPL = CDbl(ljvPositionBook.GetItemAt(lRowIndex, mintmktPreviousClose))
                                    End If

                                    ' Each leg's old values are subtracted before SetNewNetMTMPL
                                    ' and its new values added after. Example: start 1000, leg 200
                                    ' → 260 ends at 1060. A non-numeric cell keeps the value read
                                    ' for the previous leg.
                                    ldblMultiLegLastPreviousDayPL -= ldblLegNetPL
                                    ldblMultiLegLastPreviousClosePL -= ldblPreviousNetPL

                                    If (lintStockName = MKT_CURRENCY_VALUE AndAlso mintmktLot > 0) Then
                                        Dim lstrTmpMktLot As String = ljvPositionBook.GetItemAt(lRowIndex, mintmktLot)
                                        If (Not String.IsNullOrWhiteSpace(lstrTmpMktLot) AndAlso IsNumeric(lstrTmpMktLot)) Then
                                            lstrMktLot = lstrTmpMktLot
                                        End If
                                    End If

                                    SetNewNetMTMPL(lstrToken, lRowIndex, lstrMktLot, lintStockName, lintExchange, lstrTradeKey.ToString(), ldblMultiplier, False)

                                    If mintTotalBuyQtyForNSE <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lRowIndex, mintTotalBuyQtyForNSE)) Then
                                        ldblLegNetPL = CDbl(ljvPositionBook.GetItemAt(lRowIndex, mintTotalBuyQtyForNSE))
                                    End If

                                    If mintmktPreviousClose <> -999 AndAlso IsNumeric(ljvPositionBook.GetItemAt(lRowIndex, mintmktPreviousClose)) Then
                                        ldblPreviousNetPL = CDbl(ljvPositionBook.GetItemAt(lRowIndex, mintmktPreviousClose))
                                    End If

                                    ldblMultiLegLastPreviousDayPL += ldblLegNetPL
                                    ldblMultiLegLastPreviousClosePL += ldblPreviousNetPL

                                End If


                            Next

                        End If

                    End If

                End If


            Catch objException As Exception
                Logger.WriteLog(NETMTMPL_UPDATE_FROM_QUOTES & objException.Message.ToString())
                Logger.WriteLog(NETMTMPL_UPDATE_FROM_QUOTES & objException.StackTrace.ToString())
            End Try
        End SyncLock


    End Sub

    ''' <summary>
    ''' Writes the total into the status label on the UI thread. From another thread it re-posts
    ''' itself with BeginInvoke and returns without waiting. It does nothing while the form is
    ''' hidden, so a total computed then is not shown later unless the method is called again.
    ''' </summary>
    Public Sub ShowMTMPLThreadSafe(ByVal ldblNetMTMPL As Double)
        If Me.Visible Then
            If (tsslNetMTMPL.GetCurrentParent().InvokeRequired) Then
                Dim d As New SetTextCallback(AddressOf ShowMTMPLThreadSafe)
                tsslNetMTMPL.GetCurrentParent().BeginInvoke(d, New Object() {ldblNetMTMPL})
            Else
                ' Four decimals, a leading zero, no digit grouping and regional settings for
                ' negatives: 1234.5 shows as 1234.5000 after the NETMTMPL prefix.
                tsslNetMTMPL.Text = NETMTMPL & FormatNumber(ldblNetMTMPL, 4, TriState.True, TriState.UseDefault, TriState.False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Decides whether a row has any activity worth recalculating. It returns True on the first of
    ''' these that is non-zero: buy quantity; total buy when buy quantity is exactly 0; buy average;
    ''' sell quantity; total sell when sell quantity is exactly 0; sell average. Empty or
    ''' non-numeric cells count as absent. Example: buy "0" with total buy "50" gives True; all
    ''' cells "0" or empty give False.
    ''' </summary>
    Private Function AlterMktlotMultiplier(ByVal pintCurrentRowNo As Integer, ByVal pstrSymbol As String, ByVal pintExchange As Integer) As Boolean
        Try
            Dim lstrBuyQty As String = STRING_EMPTY
            Dim lstrSellQty As String = STRING_EMPTY
            Dim lstrBuyAvg As String = STRING_EMPTY
            Dim lstrSellAvg As String = STRING_EMPTY
            Dim lstrTotalBuyQty As String = STRING_EMPTY
            Dim lstrTotalSellQty As String = STRING_EMPTY

            If mintbuyQty <> -999 Then
                lstrBuyQty = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintbuyQty)
            End If
            If mintSellQty <> -999 Then
                lstrSellQty = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintSellQty)
            End If
            If mintBuyAvgRate <> -999 Then
                lstrBuyAvg = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintBuyAvgRate)
            End If
            If mintSellAvgRate <> -999 Then
                lstrSellAvg = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintSellAvgRate)
            End If

            ' Total quantities come from the NSE-specific columns only for the multi-leg strategy
            ' 3 case on NSE. Every other case uses the options columns.
            If (IsFinalNetgetactivate AndAlso mintMultilegStrategy = 3 AndAlso pintExchange = EX_NSE_VALUE) Then

                If mintTotalBuyQtyForNSE <> -999 Then
                    lstrTotalBuyQty = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintTotalBuyQtyForNSE)
                End If
                If mintTotalSellQtyForNSE <> -999 Then
                    lstrTotalSellQty = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintTotalSellQtyForNSE)
                End If

            Else
                If mintTotalBuyQtyForoptions <> -999 Then
                    lstrTotalBuyQty = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintTotalBuyQtyForoptions)
                End If
                If mintTotalSellQtyForOptions <> -999 Then
                    lstrTotalSellQty = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintTotalSellQtyForOptions)
                End If

            End If

            If Not lstrBuyQty Is Nothing AndAlso lstrBuyQty.Length > 0 AndAlso IsNumeric(lstrBuyQty.Trim) AndAlso Not CDbl(lstrBuyQty.Trim()) = 0 Then
                Return True
            End If
            ' A total quantity is consulted only when the day quantity is present, numeric and
            ' exactly zero.
            If Not lstrBuyQty Is Nothing AndAlso lstrBuyQty.Length > 0 AndAlso IsNumeric(lstrBuyQty.Trim) AndAlso CDbl(lstrBuyQty.Trim()) = 0 Then
                If Not lstrTotalBuyQty Is Nothing AndAlso IsNumeric(lstrTotalBuyQty.Trim) AndAlso Not CDbl(lstrTotalBuyQty.Trim()) = 0 Then
                    Return True
                End If
            End If
            If Not lstrBuyAvg Is Nothing AndAlso IsNumeric(lstrBuyAvg.Trim) AndAlso Not CDbl(lstrBuyAvg.Trim()) = 0 Then
                Return True
            End If
            If Not lstrSellQty Is Nothing AndAlso lstrSellQty.Length > 0 AndAlso IsNumeric(lstrSellQty.Trim) AndAlso Not CDbl(lstrSellQty.Trim()) = 0 Then
                Return True
            End If
            If Not lstrSellQty Is Nothing AndAlso lstrSellQty.Length > 0 AndAlso IsNumeric(lstrSellQty.Trim) AndAlso CDbl(lstrSellQty.Trim()) = 0 Then
                If Not lstrTotalSellQty Is Nothing AndAlso IsNumeric(lstrTotalSellQty.Trim) AndAlso Not CDbl(lstrTotalSellQty.Trim()) = 0 Then
                    Return True
                End If
            End If
            If Not lstrSellAvg Is Nothing AndAlso IsNumeric(lstrSellAvg.Trim) AndAlso Not CDbl(lstrSellAvg.Trim()) = 0 Then
                Return True
            End If


        Catch expException As Exception
            Logger.WriteLog(NETMTMPL_UPDATE_FROM_QUOTES & expException.Message.ToString())
            Logger.WriteLog(NETMTMPL_UPDATE_FROM_QUOTES & expException.StackTrace.ToString())
        End Try
        ' Reached when no test passed or when reading a cell threw. Both cases exclude the row
        ' from recalculation.
        Return False

    End Function

    ''' <summary>
    ''' Same tests and order as AlterMktlotMultiplier. The difference is that quantities and totals
    ''' are read with GetItemAtNew, while averages still come from GetItemAt. ProcessData uses it
    ''' only for rows found by the fallback search.
    ''' </summary>
    Private Function AlterMktlotMultiplierNew(ByVal pintCurrentRowNo As Integer, ByVal pstrSymbol As String, ByVal pintExchange As Integer) As Boolean
        Try
            Dim lstrBuyQty As String = STRING_EMPTY
            Dim lstrSellQty As String = STRING_EMPTY
            Dim lstrBuyAvg As String = STRING_EMPTY
            Dim lstrSellAvg As String = STRING_EMPTY
            Dim lstrTotalBuyQty As String = STRING_EMPTY
            Dim lstrTotalSellQty As String = STRING_EMPTY

            ' Each quantity and total read below is skipped when its column index is -999, leaving
            ' STRING_EMPTY, which fails IsNumeric and so counts as absent.
            If mintbuyQty <> -999 Then
                lstrBuyQty = ljvPositionBook.GetItemAtNew(pintCurrentRowNo, mintbuyQty)
            End If
            If mintSellQty <> -999 Then
                lstrSellQty = ljvPositionBook.GetItemAtNew(pintCurrentRowNo, mintSellQty)
            End If
            If mintBuyAvgRate <> -999 Then
                lstrBuyAvg = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintBuyAvgRate)
            End If
            If mintSellAvgRate <> -999 Then
                lstrSellAvg = ljvPositionBook.GetItemAt(pintCurrentRowNo, mintSellAvgRate)
            End If

            If (IsFinalNetgetactivate AndAlso mintMultilegStrategy = 3 AndAlso pintExchange = EX_NSE_VALUE) Then

                If mintTotalBuyQtyForNSE <> -999 Then
                    lstrTotalBuyQty = ljvPositionBook.GetItemAtNew(pintCurrentRowNo, mintTotalBuyQtyForNSE)
                End If
                If mintTotalSellQtyForNSE <> -999 Then
                    lstrTotalSellQty = ljvPositionBook.GetItemAtNew(pintCurrentRowNo, mintTotalSellQtyForNSE)
                End If

            Else
                If mintTotalBuyQtyForoptions <> -999 Then
                    lstrTotalBuyQty = ljvPositionBook.GetItemAtNew(pintCurrentRowNo, mintTotalBuyQtyForoptions)
                End If
                If mintTotalSellQtyForOptions <> -999 Then
                    lstrTotalSellQty = ljvPositionBook.GetItemAtNew(pintCurrentRowNo, mintTotalSellQtyForOptions)
                End If

            End If

            If Not lstrBuyQty Is Nothing AndAlso lstrBuyQty.Length > 0 AndAlso IsNumeric(lstrBuyQty.Trim) AndAlso Not CDbl(lstrBuyQty.Trim()) = 0 Then
                Return True
            End If
            If Not lstrBuyQty Is Nothing AndAlso lstrBuyQty.Length > 0 AndAlso IsNumeric(lstrBuyQty.Trim) AndAlso CDbl(lstrBuyQty.Trim()) = 0 Then
                If Not lstrTotalBuyQty Is Nothing AndAlso IsNumeric(lstrTotalBuyQty.Trim) AndAlso Not CDbl(lstrTotalBuyQty.Trim()) = 0 Then
                    Return True
                End If
            End If
            If Not lstrBuyAvg Is Nothing AndAlso IsNumeric(lstrBuyAvg.Trim) AndAlso Not CDbl(lstrBuyAvg.Trim()) = 0 Then
                Return True
            End If
            If Not lstrSellQty Is Nothing AndAlso lstrSellQty.Length > 0 AndAlso IsNumeric(lstrSellQty.Trim) AndAlso Not CDbl(lstrSellQty.Trim()) = 0 Then
                Return True
            End If
            If Not lstrSellQty Is Nothing AndAlso lstrSellQty.Length > 0 AndAlso IsNumeric(lstrSellQty.Trim) AndAlso CDbl(lstrSellQty.Trim()) = 0 Then
                If Not lstrTotalSellQty Is Nothing AndAlso IsNumeric(lstrTotalSellQty.Trim) AndAlso Not CDbl(lstrTotalSellQty.Trim()) = 0 Then
                    Return True
                End If
            End If
            If Not lstrSellAvg Is Nothing AndAlso IsNumeric(lstrSellAvg.Trim) AndAlso Not CDbl(lstrSellAvg.Trim()) = 0 Then
                Return True
            End If


        Catch expException As Exception
            Logger.WriteLog(NETMTMPL_UPDATE_FROM_QUOTES & expException.Message)
            Logger.WriteLog(NETMTMPL_UPDATE_FROM_QUOTES & expException.StackTrace)
        End Try
        Return False

    End Function

End Class
