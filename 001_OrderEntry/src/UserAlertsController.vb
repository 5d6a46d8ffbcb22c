' Keeps the current user's alerts in memory, loaded from the user-specific SQLite alert database,
' and routes incoming market-by-price and concise index messages to the UserAlertThread that
' checks each alert. The constructor opens the database, reads alerts and their detail rows into
' mhtAlertsToCheck, builds one UserAlertThread per alert in mhtAlerts, and starts a pump thread.
' Producers call AddBroadcast; the pump hands each queued message to BroadCastExecution, which
' turns it into a key with GetKey and calls CheckValues on the matching threads. Hits come back
' through the AlertHit event to AlertHitNotification, which adds them to gobjUserAlertsHit.
' AlertAdded, AlertEdited and AlertDeleted keep the tables in step with database changes and send
' open and close MBP messages over the socket, and every database command here runs under SyncLock
' on gobjUserAlertConnection.
Imports Utilities
Imports System.Text
Imports Utilities.UtilitiesHelper
Imports RecordSplitter.RecordHelper
Imports BroadcastHelper
Imports ZALRORO
Imports Finisar.SQLite
Imports Infrastructure

''' <summary>
''' Both mhtAlertsToCheck and mhtAlerts are keyed by UserAlert.ToString(), while BroadCastExecution
''' looks threads up by the key GetKey builds from a message. An alert is therefore checked only
''' when its ToString() equals that message key: Security (60), exchange, market and token joined by
''' HASH, or Index (69) and the index id.
''' </summary>
Public Class UserAlertsController

#Region "Declarations"

    ''' <summary>
    ''' Alert key to the UserAlertThread that checks that alert. LoadAlerts and AlertAdded add
    ''' entries, AlertEdited replaces existing ones, and AlertDeleted removes them.
    ''' </summary>
    Private mhtAlerts As Hashtable = New Hashtable()
    ''' <summary>
    ''' Alert key to the UserAlert with its detail list. TokenColl, IndicesColl, AlertColl,
    ''' IS_AlertAddedForScrip and GetAlertID_FromKey all read from this table.
    ''' </summary>
    Private mhtAlertsToCheck As Hashtable = New Hashtable()

    ''' <summary>
    ''' Second routing table for equity arbitrage alerts. It maps the opposite exchange's security
    ''' key to the same UserAlertThread object held in mhtAlerts, and BroadCastExecution consults it
    ''' after mhtAlerts.
    ''' </summary>
    Private mhtMessagesFromMBP_Securities As Hashtable = New Hashtable()

    ''' <summary>
    ''' Plain queue behind mconcyBroadcastShared; after creation it is reached only through that
    ''' wrapper.
    ''' </summary>
    Private mconcyBroadcast As Queue
    ''' <summary>
    ''' Queue.Synchronized wrapper shared by AddBroadcast, which enqueues from calling threads, and
    ''' the pump, which dequeues. It stays Nothing when the constructor cannot open the database.
    ''' </summary>
    Private mconcyBroadcastShared As Queue

    Private mthrdBroadcast As Threading.Thread
    Private mthrdMultipleAlertCheck As Threading.Thread

    ''' <summary>
    ''' Message the pump is currently handling; only the pump thread writes it.
    ''' </summary>
    Private mstr_Message As String

#End Region


    ''' <summary>
    ''' First field of every routing key, telling security keys (60) from index keys (69). The
    ''' comma-separated MBP message keys use the same numbers in their first part, and the open and
    ''' close senders compare that part with Security to choose a builder.
    ''' </summary>
    Public Enum Security_Index As Integer
        Security = 60
        Index = 69
    End Enum


#Region "Loading Alerts "


    ''' <summary>
    ''' Order matters. LoadAlertDetails fills mhtAlertsToCheck, and LoadAlerts builds threads only
    ''' from that table. The queue and pump are created last, so no message is processed before the
    ''' tables exist.
    ''' </summary>
    Public Sub New()

        Try
            ' When the database cannot be opened, no alert is loaded and no queue is created, so
            ' AddBroadcast then drops every message.
            If LocalDbUtility.OpenUserSpecificDatabase(gobjUserAlertConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_ALERTS, False) Then
                LoadAlertDetails()
                OpenAlertTable()
                LoadAlerts()
                CreateQueueAndBroadcastThreadIfNot()
            Else
                Console.WriteLine("UserAlertsController: Unable to open user database, cannot create User alerts controller")
                Logger.WriteLog("UserAlertsController: Unable to open user database, cannot create User alerts controller")
            End If
        Catch oEx As Exception
            ' Any exception is logged and the constructor returns normally, keeping whatever
            ' entries were filled before the failure.
            Logger.WriteLog("UserAlertsController : Loading all active alerts " & oEx.Message)
            Logger.WriteLog("UserAlertsController : Loading all active alerts " & oEx.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Reads all alert detail rows for the current date and groups them into UserAlert objects in
    ''' mhtAlertsToCheck, one UserAlertDetails per row. It does not create threads; LoadAlerts does
    ''' that next.
    ''' </summary>
    Private Sub LoadAlertDetails()
        SyncLock gobjUserAlertConnection
            Dim cmd As SQLiteCommand = Nothing
            Dim da As SQLiteDataAdapter = Nothing
            Dim oDs As New DataSet
            Dim oDr As DataRow
            Dim intAlertId As Integer
            Try
                cmd = gobjUserAlertConnection.CreateCommand()
                cmd.CommandType = CommandType.Text
                ' The formatted current date is appended after the constant and closed with "';",
                ' so the query constant has to end inside an open SQL string literal.
                cmd.CommandText = Constants.UserAlertsController.SqliteLoadAlertDetailsQuery &
                                            DateTime.Now.ToString(Constants.UserAlertsController.DateFormat) & "';"
                da = New SQLiteDataAdapter(cmd)
                da.Fill(oDs)
                Dim oAlert As UserAlert = Nothing
                For intRowIndex As Integer = 0 To oDs.Tables(0).Rows.Count - 1
                    oDr = oDs.Tables(0).Rows(intRowIndex)
                    ' A new UserAlert starts whenever the alert id differs from the previous
                    ' row's, so rows of one alert must be adjacent. For example, rows with ids 5,
                    ' 5, 7 give two alerts, the first with two details and the second with one.
                    ' intAlertId starts at 0, so the first row always starts an alert unless its
                    ' id is 0.
                    If intAlertId <> oDr(Constants.UserAlertsController.AlertIdColName) Then
                        oAlert = New UserAlert()
                        intAlertId = oDr(Constants.UserAlertsController.AlertIdColName)
                        oAlert.AlertId = intAlertId
                        oAlert.UserId = oDr(Constants.UserAlertsController.UserIdColName)
                        oAlert.ExchangeId = oDr(Constants.UserAlertsController.ExchangeIdColName)
                        oAlert.MarketId = oDr(Constants.UserAlertsController.MarketIdColName)
                        oAlert.Token = oDr(Constants.UserAlertsController.TokenColName)
                        oAlert.Symbol = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.SymbolColName))
                        oAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(oDr(Constants.UserAlertsController.ZALVITROTokenColName), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        oAlert.NSEToken = LocalDbUtility.GetFormattedValue(oDr(Constants.UserAlertsController.NSETokenColName), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        oAlert.IndexName = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.IndexNameColName))
                        oAlert.Count = oDr(Constants.UserAlertsController.CountColName)
                        oAlert.Interval = oDr(Constants.UserAlertsController.IntervalColName)
                        oAlert.ValidUpTo = oDr(Constants.UserAlertsController.ValidUpToColName)
                        oAlert.Remarks = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.RemarksColName))
                        ' When two alerts yield the same key, the first one keeps the slot. Detail
                        ' rows of the later one still go to that unstored object.
                        If Not mhtAlertsToCheck.Contains(oAlert.ToString()) Then
                            mhtAlertsToCheck.Add(oAlert.ToString(), oAlert)
                        End If
                    End If
                    Dim oAlertDetails As UserAlertDetails = New UserAlertDetails()
                    oAlertDetails.AlertID = oDr(Constants.UserAlertsController.AlertIdColName)
                    oAlertDetails.PriceType = oDr(Constants.UserAlertsController.PriceTypeColName)
                    oAlertDetails.Type = oDr(Constants.UserAlertsController.AlertTypeColName)
                    oAlertDetails.ValueType = oDr(Constants.UserAlertsController.AlertValueTypeColName)
                    oAlertDetails.Value = oDr(Constants.UserAlertsController.AlertValueColName)
                    ' Hit counts are carried over from the database here, whereas AlertEdited
                    ' resets them to 0.
                    oAlertDetails.NoOfTimesHit = oDr(Constants.UserAlertsController.NumberOfTimesHitColName)
                    oAlert.UserAlertDetails.Add(oAlertDetails)
                Next
            Catch oEx As Exception
                ' An exception stops the row loop, and alerts already added stay in the table.
                Logger.WriteLog(Constants.UserAlertsController.LoadAlertDetailsException & oEx.Message)
            Finally
                If da IsNot Nothing Then
                    da = Nothing
                End If
                If oDs IsNot Nothing Then
                    oDs = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs one non-query built from four fragments, with the current date inserted twice and the
    ''' user id once, and ignores its result. Failures are only logged, so the constructor goes on
    ''' to LoadAlerts.
    ''' </summary>
    Private Sub OpenAlertTable()
        SyncLock gobjUserAlertConnection
            Dim cmd As SQLiteCommand = gobjUserAlertConnection.CreateCommand()
            Try
                cmd.CommandType = CommandType.Text
                cmd.CommandText = Constants.UserAlertsController.SqlLiteOpenAlertTablesQuery1 & DateTime.Now.ToString(Constants.UserAlertsController.DateFormat) &
                                   Constants.UserAlertsController.SqlLiteOpenAlertTablesQuery2 & gobjUtilityLoginDetails.UserId &
                                   Constants.UserAlertsController.SqlLiteOpenAlertTablesQuery3 & DateTime.Now.ToString(Constants.UserAlertsController.DateFormat) &
                                   Constants.UserAlertsController.SqlLiteOpenAlertTablesQuery4
                cmd.ExecuteNonQuery()
            Catch oEx As Exception
                Logger.WriteLog(Constants.UserAlertsController.OpenAlertsTableException & oEx.Message)
            Finally
                If cmd IsNot Nothing Then
                    cmd = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Creates one UserAlertThread per loaded alert and subscribes AlertHitNotification to its
    ''' AlertHit event, so every thread reports hits through this controller.
    ''' </summary>
    Private Sub LoadAlerts()
        Dim eventAlert As UserAlertThread
        Dim dblMsgKey As String = Constants.General.EMPTY_STRING
        For Each alertKey As Object In mhtAlertsToCheck.Keys
            Dim userAlert As UserAlert = CType(mhtAlertsToCheck(alertKey), UserAlert)
            eventAlert = New UserAlertThread(userAlert)
            AddHandler eventAlert.AlertHit, AddressOf AlertHitNotification
            ' Keys come from mhtAlertsToCheck, so a duplicate here would only arise from an
            ' earlier entry; in that case the new thread is not stored.
            If Not mhtAlerts.Contains(alertKey) Then
                mhtAlerts.Add(alertKey, eventAlert)
            End If
            ' Equity arbitrage alerts are also registered under the opposite exchange's key, so
            ' depth messages from either exchange reach the same UserAlertThread. For example, a
            ' ZALVITRO alert with NSEToken 2885 is also stored under Security (60), the NSE exchange
            ' value, its market id and 2885, joined by HASH.
            If (userAlert.Is_Arbitrage = True) AndAlso userAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim mbpMsg As New StringBuilder()
                mbpMsg.Append(CInt(Security_Index.Security))
                mbpMsg.Append(Constants.General.HASH)
                If userAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    mbpMsg.Append(Constants.General.EX_NSE_VALUE)
                    mbpMsg.Append(Constants.General.HASH)
                    mbpMsg.Append(userAlert.MarketId)
                    mbpMsg.Append(Constants.General.HASH)
                    mbpMsg.Append(userAlert.NSEToken)
                    dblMsgKey = mbpMsg.ToString()
                ElseIf userAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                    mbpMsg.Append(Constants.General.EX_ZALVITRO_VALUE)
                    mbpMsg.Append(Constants.General.HASH)
                    mbpMsg.Append(userAlert.MarketId)
                    mbpMsg.Append(Constants.General.HASH)
                    mbpMsg.Append(userAlert.ZALVITROToken)
                    dblMsgKey = mbpMsg.ToString()
                End If
                ' When two alerts map to the same opposite-exchange key, the first thread keeps
                ' the entry.
                If Not mhtMessagesFromMBP_Securities.Contains(dblMsgKey) Then
                    mhtMessagesFromMBP_Securities.Add(dblMsgKey, eventAlert)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handler for UserAlertThread.AlertHit. It passes the hit on unchanged, except that for the
    ''' three index price types it replaces the index label with the one held in gobjIndicesById.
    ''' </summary>
    Private Sub AlertHitNotification(ByVal pdblUniqueMessageKey As String, ByVal pintPriceType As String, ByVal pintValueType As String, ByVal pintUserAlertId As String, ByVal pintExchangeId As String, ByVal pintToken As String, ByVal pintAlertId As String, ByVal pintUserId As String, ByVal pintType As String, ByVal pintValue As String, ByVal pdblMessageKey As String, ByVal pintIndexLabel As String)
        ' Hits are dropped silently while gobjUserAlertsHit is Nothing.
        If (gobjUserAlertsHit IsNot Nothing) Then
            Try
                If (pintPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE OrElse pintPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE OrElse pintPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE) Then
                    Dim indData As Indices
                    ' Index hit keys must carry the index id as the second HASH-separated field. A
                    ' key without HASH throws here, and the hit is logged and not forwarded.
                    Dim arr_IndexMessage As String() = pdblMessageKey.Split(Constants.General.HASH)
                    indData = DirectCast(gobjUtilityScript.gobjIndicesById(arr_IndexMessage(1)), Indices)
                    ' If no index matches the id, the label received from the thread is forwarded
                    ' as it is.
                    If (Not indData Is Nothing) Then
                        pintIndexLabel = indData.Label
                    End If
                End If
                gobjUserAlertsHit.Add(New UserAlertHitNotification(pdblUniqueMessageKey, pintPriceType, pintValueType, pintUserAlertId, pintExchangeId, pintToken, pintAlertId, pintUserId, pintType, pintValue, pdblMessageKey, pintIndexLabel))
            Catch oEx As Exception
                Logger.WriteLog(Constants.UserAlertsController.AlertHitException & oEx.Message)
            End Try
        End If
    End Sub

#End Region

#Region "Broadcast Messages"
    ''' <summary>
    ''' Setting this to True ends the pump loop at the start of its next pass.
    ''' </summary>
    Public Property StopBroadcastPump() As Boolean

    ''' <summary>
    ''' Entry point for feed messages. Null or whitespace messages are ignored, and so is everything
    ''' while the queue does not exist.
    ''' </summary>
    Public Sub AddBroadcast(ByVal pstrMsg As String)
        Try
            If (mconcyBroadcastShared IsNot Nothing) AndAlso Not String.IsNullOrWhiteSpace(pstrMsg) Then
                mconcyBroadcastShared.Enqueue(pstrMsg)
            End If
        Catch oEx As Exception
            Logger.WriteLog(Constants.UserAlertsController.AddBroadcastException & oEx.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a fresh queue, its synchronized wrapper and the pump thread each time it runs; the
    ''' constructor is its only caller here.
    ''' </summary>
    Private Sub CreateQueueAndBroadcastThreadIfNot()
        mconcyBroadcast = New Queue()
        mconcyBroadcastShared = Queue.Synchronized(mconcyBroadcast)
        mthrdBroadcast = New Threading.Thread(AddressOf ExecuteBroadcast)
        mthrdBroadcast.Name = Constants.UserAlertsController.ExecuteBroadcastThread
        ' A thread created this way is a foreground thread, so it keeps the process alive until
        ' StopBroadcastPump is set to True and the loop exits.
        mthrdBroadcast.Start()
    End Sub


    ''' <summary>
    ''' Polling loop of the pump thread. Exceptions from one message are logged and the loop carries
    ''' on with the next pass.
    ''' </summary>
    Private Sub ExecuteBroadcast()
        While True
            Try
                If StopBroadcastPump Then
                    Exit While
                End If
                ' The pump is the only consumer, so the item seen by the Count check is still
                ' there when Dequeue runs.
                If mconcyBroadcastShared.Count > 0 Then
                    mstr_Message = CType(mconcyBroadcastShared.Dequeue(), String)
                    If (mstr_Message IsNot Nothing AndAlso mstr_Message.Trim().Length > 0) Then
                        BroadCastExecution(mstr_Message)
                        mstr_Message = Constants.General.EMPTY_STRING
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(Constants.UserAlertsController.ExecuteBroadcastException & ex.Message)
            End Try
            ' Each pass sleeps 100 ms even after handling a message, so at most one message is
            ' handled per pass, about ten a second.
            Threading.Thread.Sleep(100)
        End While
    End Sub


    ''' <summary>
    ''' Sends one message to every thread registered under its key. The alert's own thread is looked
    ''' up in mhtAlerts, then an arbitrage alert on the other exchange is looked up in
    ''' mhtMessagesFromMBP_Securities, so one message can drive two threads.
    ''' </summary>
    Private Sub BroadCastExecution(ByVal pstrMBPOrIndexMessage As String)
        Try
            Dim sb As New Text.StringBuilder()
            Dim strKey As String = Constants.General.EMPTY_STRING
            strKey = GetKey(pstrMBPOrIndexMessage)
            ' Messages of any other type give an empty key, the lookups find nothing, and the
            ' message is ignored.
            Dim eventAlert As UserAlertThread = DirectCast(mhtAlerts(strKey), UserAlertThread)
            If eventAlert IsNot Nothing Then
                eventAlert.CheckValues(strKey, pstrMBPOrIndexMessage)
            End If
            eventAlert = DirectCast(mhtMessagesFromMBP_Securities(strKey), UserAlertThread)
            If eventAlert IsNot Nothing Then
                eventAlert.CheckValues(strKey, pstrMBPOrIndexMessage)
            End If
        Catch oEx As Exception
            Logger.WriteLog(Constants.UserAlertsController.BroadCastExecutionException_1 & oEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the routing key from a raw message. For a market-by-price message it joins Security
    ''' (60) with fields 2, 3 and 4 of record 0 using HASH; for example, field values 1, 2 and 2885
    ''' give 60, 1, 2 and 2885 joined by HASH. For a concise index message it joins Index (69) with
    ''' field 1.
    ''' </summary>
    Public Function GetKey(ByVal pstrMBPOrIndexMessage As String) As String
        Dim sb As New System.Text.StringBuilder()
        Dim strKey As String = Constants.General.EMPTY_STRING
        Dim helper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(pstrMBPOrIndexMessage)
        If helper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
            sb.Append(CInt(Security_Index.Security))
            sb.Append(Constants.General.HASH)
            sb.Append(helper.getField(0, 2))
            sb.Append(Constants.General.HASH)
            sb.Append(helper.getField(0, 3))
            sb.Append(Constants.General.HASH)
            sb.Append(helper.getField(0, 4))
            strKey = sb.ToString()
        ElseIf helper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_Concise_Index Then
            sb.Append(CInt(Security_Index.Index))
            sb.Append(Constants.General.HASH)
            sb.Append(helper.getField(0, 1))
            strKey = sb.ToString()
        End If
        ' Any other message type returns the empty string.
        Return strKey
    End Function

    ''' <summary>
    ''' Tells whether a message belongs to any loaded alert, either as the alert's own key or as an
    ''' arbitrage opposite-exchange key.
    ''' </summary>
    Public Function IS_AlertAddedForScrip(ByVal pstrMBPOrIndexMessage As String) As Boolean
        Dim IS_Added As Boolean
        Dim strKey As String = Constants.General.EMPTY_STRING
        strKey = GetKey(pstrMBPOrIndexMessage)
        If mhtAlertsToCheck(strKey) IsNot Nothing Then
            IS_Added = True
        End If
        If Not IS_Added Then
            If mhtMessagesFromMBP_Securities IsNot Nothing AndAlso mhtMessagesFromMBP_Securities(strKey) IsNot Nothing Then
                IS_Added = True
            End If
        End If
        Return IS_Added
    End Function

    ''' <summary>
    ''' Returns -1 when no alert is stored under the key.
    ''' </summary>
    Public Function GetAlertID_FromKey(ByVal pstrKey As String) As Integer
        Dim intAlertID As Integer = (-1)
        Dim obj_UserAlert As UserAlert = DirectCast(mhtAlertsToCheck(pstrKey), UserAlert)
        If Not obj_UserAlert Is Nothing Then
            intAlertID = obj_UserAlert.AlertId
        End If
        Return intAlertID
    End Function

    ''' <summary>
    ''' Reorders a caret-separated key into the alert key form: parts 1 and 2 come first and part 0
    ''' comes last. For example, "2885^1^2" becomes 60, 1, 2 and 2885 joined by HASH. A key with
    ''' fewer than three parts throws IndexOutOfRangeException.
    ''' </summary>
    Public Function ConvertMWKeyTo_AlertKey(ByVal pstrKey As String) As String
        Dim sb As New Text.StringBuilder()
        Dim arr_Key As String() = pstrKey.Split("^"c)
        sb.Append(CInt(Security_Index.Security))
        sb.Append(Constants.General.HASH)
        sb.Append(arr_Key(1))
        sb.Append(Constants.General.HASH)
        sb.Append(arr_Key(2))
        sb.Append(Constants.General.HASH)
        sb.Append(arr_Key(0))
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Lists token, exchange and market joined by HASH for each non-index alert. This order differs
    ''' from the alert key order.
    ''' </summary>
    Public Function TokenColl() As ArrayList
        Dim obj_TokenColl As New ArrayList
        For Each KeyStr As Object In mhtAlertsToCheck.Keys
            Try
                Dim obj_UserAlert As UserAlert = DirectCast(mhtAlertsToCheck(KeyStr), UserAlert)
                If (obj_UserAlert.Is_IndexAlert = False) Then
                    Dim sb As New StringBuilder()
                    sb.Append(obj_UserAlert.Token)
                    sb.Append(Constants.General.HASH)
                    sb.Append(obj_UserAlert.ExchangeId)
                    sb.Append(Constants.General.HASH)
                    sb.Append(obj_UserAlert.MarketId)
                    obj_TokenColl.Add(sb.ToString())
                End If
            Catch ex As Exception
                ' A failing alert is logged and skipped, and the rest are still listed.
                Logger.WriteLog(Constants.UserAlertsController.TokenCollException & ex.Message)
            End Try
        Next
        Return obj_TokenColl
    End Function

    ''' <summary>
    ''' Lists only the Token of each index alert, without exchange or market.
    ''' </summary>
    Public Function IndicesColl() As ArrayList
        Dim obj_IndicesTokenColl As New ArrayList
        For Each KeyStr As Object In mhtAlertsToCheck.Keys
            Try
                Dim obj_UserAlert As UserAlert = DirectCast(mhtAlertsToCheck(KeyStr), UserAlert)
                If (obj_UserAlert.Is_IndexAlert = True) Then
                    obj_IndicesTokenColl.Add(obj_UserAlert.Token)
                End If
            Catch Ex As Exception
                Logger.WriteLog(Constants.UserAlertsController.IndicesCollException & Ex.Message)
            End Try
        Next
        Return obj_IndicesTokenColl
    End Function

    ''' <summary>
    ''' Collects the distinct MBP message keys of all alerts, including each non-empty arbitrage
    ''' key, for the open and close senders. Each key is comma-separated: its first part is 60 for a
    ''' security, and its second part is passed on to the message builders.
    ''' </summary>
    Private Function AlertColl() As ArrayList
        Dim obj_AlertsMessageKeyColl As New ArrayList
        For Each KeyStr As Object In mhtAlertsToCheck.Keys
            Try
                Dim obj_UserAlert As UserAlert = DirectCast(mhtAlertsToCheck(KeyStr), UserAlert)
                If Not obj_AlertsMessageKeyColl.Contains(obj_UserAlert.MBPMessageKey) Then
                    obj_AlertsMessageKeyColl.Add(obj_UserAlert.MBPMessageKey)
                End If
                If Not String.IsNullOrWhiteSpace(obj_UserAlert.ArbitrageMBPKey) Then
                    If (Not obj_AlertsMessageKeyColl.Contains(obj_UserAlert.ArbitrageMBPKey)) Then
                        obj_AlertsMessageKeyColl.Add(obj_UserAlert.ArbitrageMBPKey)
                    End If
                End If
            Catch Ex As Exception
                Logger.WriteLog(Constants.UserAlertsController.TokenCollException & Ex.Message)
            End Try
        Next
        Return obj_AlertsMessageKeyColl
    End Function

    ''' <summary>
    ''' Appends an open message for every alert key to the two parallel lists. The parameter names
    ''' are MessageHash followed by the running pintCount. Because pintCount is ByRef, numbering
    ''' continues from the caller's value and the caller sees the final count.
    ''' </summary>
    Public Sub GetAllMessageString(ByRef pobjParameters As ArrayList, ByRef pobjValues As ArrayList, ByRef pintCount As Integer)
        Dim strMessageKey As String
        Dim arr_Message As String()
        Dim obj_AllMBPMessage As ArrayList = AlertColl()
        If obj_AllMBPMessage IsNot Nothing AndAlso obj_AllMBPMessage.Count > 0 Then
            For intIndex As Integer = 0 To obj_AllMBPMessage.Count - 1
                arr_Message = CType(obj_AllMBPMessage(intIndex), String).Split(","c)
                If CType(arr_Message(0), Double) = Security_Index.Security Then
                    strMessageKey = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, True, arr_Message(1))
                Else
                    ' Forced, so index open messages are built here even when
                    ' CheckifIndexMessageAlreadySent reports one as already sent.
                    strMessageKey = GetOpenMBPMessageStringForIndices(True, arr_Message(1), True)
                End If
                ' Empty strings, such as those from a skipped index message, are not added and do
                ' not advance the count.
                If Not String.IsNullOrWhiteSpace(strMessageKey) Then
                    pobjParameters.Add(Constants.UserAlertsController.MessageHash & pintCount)
                    pobjValues.Add(strMessageKey)
                    pintCount = pintCount + 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends open messages for all alert keys, or for the single given key. It does nothing when
    ''' pblnOpenAll is False and no key is given.
    ''' </summary>
    Public Sub SendOpenMBPMessage(ByVal pblnOpenAll As Boolean, Optional ByVal pstrMBPMessageKey As String = Nothing)
        Dim obj_MessageValues As ArrayList

        If (pblnOpenAll) Then
            obj_MessageValues = AlertColl()
        ElseIf pstrMBPMessageKey IsNot Nothing Then
            obj_MessageValues = New ArrayList()
            obj_MessageValues.Add(pstrMBPMessageKey)
        Else
            Exit Sub
        End If

        If obj_MessageValues IsNot Nothing AndAlso obj_MessageValues.Count > 0 Then
            For intIndex As Integer = 0 To obj_MessageValues.Count - 1
                Dim arr_Message As String() = CType(obj_MessageValues(intIndex), String).Split(","c)
                ' A first part that is not numeric makes CType throw, and this method does not
                ' catch it.
                If CType(arr_Message(0), Double) = Security_Index.Security Then
                    Dim strOpenMBPMsg As String = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, True, arr_Message(1))
                    SendMessagesOverSocket(strOpenMBPMsg)
                Else
                    ' Not forced, so an index already reported as sent yields an empty string, and
                    ' that string is still passed to SendMessagesOverSocket.
                    Dim strOpenMBPMsg As String = GetOpenMBPMessageStringForIndices(True, arr_Message(1), False)
                    SendMessagesOverSocket(strOpenMBPMsg)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SendOpenMBPMessage that builds close messages. AlertDeleted calls it with single
    ''' keys.
    ''' </summary>
    Private Sub SendCloseMBPMessage(ByVal pblnCloseAll As Boolean, Optional ByVal pstrMBPMessageKey As String = Nothing)
        Dim obj_MessageValues As ArrayList

        If (pblnCloseAll) Then
            obj_MessageValues = AlertColl()
        ElseIf pstrMBPMessageKey IsNot Nothing Then
            obj_MessageValues = New ArrayList()
            obj_MessageValues.Add(pstrMBPMessageKey)
        Else
            Exit Sub
        End If

        If obj_MessageValues IsNot Nothing AndAlso obj_MessageValues.Count > 0 Then
            For intIndex As Integer = 0 To obj_MessageValues.Count - 1
                Dim arr_Message As String() = CType(obj_MessageValues(intIndex), String).Split(","c)
                If CType(arr_Message(0), Double) = Security_Index.Security Then
                    Dim strOpenMBPMsg As String = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, False, arr_Message(1))
                    SendMessagesOverSocket(strOpenMBPMsg)
                Else
                    ' Index close messages are forced only when closing all. For a single key, the
                    ' close is built only if CheckifIndexMessageAlreadySent returns False.
                    Dim strOpenMBPMsg As String = GetOpenMBPMessageStringForIndices(False, arr_Message(1), pblnCloseAll)
                    SendMessagesOverSocket(strOpenMBPMsg)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds MSG_2 for open or MSG_3 for close, followed by user id, login key and token, each
    ''' preceded by a tilde. It returns the empty string when the message is skipped.
    ''' </summary>
    Private Function GetOpenMBPMessageStringForIndices(ByVal pblnOpen As Boolean, ByVal pstrToken As String, Optional ByVal blnForceClose As Boolean = False) As String
        Dim sbMsg As StringBuilder = New StringBuilder()
        ' OrElse short-circuits, so the token is converted to Integer only when not forced; a
        ' non-numeric token throws only in that case.
        If blnForceClose OrElse Not CheckifIndexMessageAlreadySent(MBPMessageCalledFrom.UserAlert, CType(pstrToken, Integer)) Then
            If (pblnOpen) Then
                sbMsg.Append(Constants.General.MSG_2)
            Else
                sbMsg.Append(Constants.General.MSG_3)
            End If
            sbMsg.Append(Constants.General.TildeSymbol)
            sbMsg.Append(gobjUtilityLoginDetails.UserId)
            sbMsg.Append(Constants.General.TildeSymbol)
            sbMsg.Append(gobjUtilityConnParameters.LoginKeyValue)
            sbMsg.Append(Constants.General.TildeSymbol)
            sbMsg.Append(pstrToken)
        End If
        Return sbMsg.ToString()
    End Function

#End Region
    ''' <summary>
    ''' Reloads one alert from the database after it was added. It stores or replaces the UserAlert
    ''' and its thread, registers the arbitrage key, and sends open MBP messages for it.
    ''' </summary>
    Public Sub AlertAdded(ByVal plngAlertId As Long)

        SyncLock gobjUserAlertConnection
            Dim cmd As SQLiteCommand = Nothing
            Dim da As SQLiteDataAdapter = Nothing
            Dim oDs As New DataSet
            Dim oDr As DataRow
            Dim intAlertId As Integer
            Dim oAlert As UserAlert = Nothing
            Dim oAlertDetails As UserAlertDetails = Nothing
            Try
                cmd = gobjUserAlertConnection.CreateCommand()
                cmd.CommandType = CommandType.Text

                ' The alert id goes between the first two fragments and today's date between the
                ' last two.
                cmd.CommandText = Constants.UserAlertsController.SqliteLoadAlertQuery1 &
                                    plngAlertId &
                                    Constants.UserAlertsController.SqliteLoadAlertQuery2 &
                                    DateTime.Now.ToString(Constants.UserAlertsController.DateFormat) & Constants.UserAlertsController.SqliteLoadAlertQuery3


                da = New SQLiteDataAdapter(cmd)
                da.Fill(oDs)

                For intRowIndex As Integer = 0 To oDs.Tables(0).Rows.Count - 1
                    oDr = oDs.Tables(0).Rows(intRowIndex)
                    If intAlertId <> oDr(Constants.UserAlertsController.AlertIdColName) Then
                        oAlert = New UserAlert()
                        intAlertId = oDr(Constants.UserAlertsController.AlertIdColName)
                        oAlert.AlertId = intAlertId
                        oAlert.UserId = oDr(Constants.UserAlertsController.UserIdColName)
                        oAlert.ExchangeId = oDr(Constants.UserAlertsController.ExchangeIdColName)
                        oAlert.MarketId = oDr(Constants.UserAlertsController.MarketIdColName)
                        oAlert.Symbol = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.SymbolColName))
                        oAlert.Token = oDr(Constants.UserAlertsController.TokenColName)
                        oAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(oDr(Constants.UserAlertsController.ZALVITROTokenColName), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        oAlert.NSEToken = LocalDbUtility.GetFormattedValue(oDr(Constants.UserAlertsController.NSETokenColName), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        oAlert.IndexName = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.IndexNameColName))
                        oAlert.Count = oDr(Constants.UserAlertsController.CountColName)
                        oAlert.Interval = oDr(Constants.UserAlertsController.IntervalColName)
                        oAlert.ValidUpTo = oDr(Constants.UserAlertsController.ValidUpToColName)
                        oAlert.Remarks = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.RemarksColName))

                        ' Unlike LoadAlertDetails, an existing entry is replaced, so a re-added
                        ' alert takes the new definition.
                        If Not mhtAlertsToCheck.Contains(oAlert.ToString()) Then
                            mhtAlertsToCheck.Add(oAlert.ToString(), oAlert)
                        Else
                            mhtAlertsToCheck(oAlert.ToString()) = oAlert
                        End If
                    End If
                    oAlertDetails = New UserAlertDetails()
                    oAlertDetails.AlertID = oDr(Constants.UserAlertsController.AlertIdColName)
                    oAlertDetails.PriceType = oDr(Constants.UserAlertsController.PriceTypeColName)
                    oAlertDetails.Type = oDr(Constants.UserAlertsController.AlertTypeColName)
                    oAlertDetails.ValueType = oDr(Constants.UserAlertsController.AlertValueTypeColName)
                    oAlertDetails.Value = oDr(Constants.UserAlertsController.AlertValueColName)
                    oAlertDetails.NoOfTimesHit = oDr(Constants.UserAlertsController.NumberOfTimesHitColName)
                    oAlert.UserAlertDetails.Add(oAlertDetails)
                Next
                ' oAlertDetails stays Nothing when the query returns no rows, and then nothing is
                ' registered or opened.
                If (oAlertDetails IsNot Nothing) Then
                    Dim eventAlert As UserAlertThread
                    Dim dblMsgKey As String = Constants.General.EMPTY_STRING
                    ' Registration covers only the alert built last from the rows.
                    eventAlert = New UserAlertThread(oAlert)
                    AddHandler eventAlert.AlertHit, AddressOf AlertHitNotification
                    If Not mhtAlerts.Contains(oAlert.ToString()) Then
                        mhtAlerts.Add(oAlert.ToString(), eventAlert)
                    Else
                        ' The replaced thread is no longer reached through mhtAlerts, since
                        ' BroadCastExecution routes to the new one.
                        mhtAlerts(oAlert.ToString()) = eventAlert
                    End If
                    If (oAlert.Is_Arbitrage = True) AndAlso oAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        Dim mbpMsg As New StringBuilder()
                        mbpMsg.Append(CInt(Security_Index.Security))
                        mbpMsg.Append(Constants.General.HASH)
                        If oAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            mbpMsg.Append(Constants.General.EX_NSE_VALUE)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.MarketId)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.NSEToken)
                            dblMsgKey = mbpMsg.ToString()
                        ElseIf oAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                            mbpMsg.Append(Constants.General.EX_ZALVITRO_VALUE)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.MarketId)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.ZALVITROToken)
                            dblMsgKey = mbpMsg.ToString()
                        End If
                        ' The arbitrage feed is opened only when its opposite-exchange key is new.
                        ' An existing entry keeps its thread and gets no open message.
                        If Not mhtMessagesFromMBP_Securities.Contains(dblMsgKey) Then
                            mhtMessagesFromMBP_Securities.Add(dblMsgKey, eventAlert)
                            SendOpenMBPMessage(False, oAlert.ArbitrageMBPKey)
                        End If

                    End If
                    ' The alert's own MBP key is opened every time an alert is added.
                    SendOpenMBPMessage(False, oAlert.MBPMessageKey)

                End If
            Catch oEx As Exception
                Logger.WriteLog(Constants.UserAlertsController.AlertAddedException & oEx.Message)
            Finally
                If da IsNot Nothing Then
                    da = Nothing
                End If
                If oDs IsNot Nothing Then
                    oDs = Nothing
                End If
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reloads an edited alert. It only updates alerts already loaded, resets hit counts, and sends
    ''' no open or close messages.
    ''' </summary>
    Public Sub AlertEdited(ByVal plngAlertId As Long)
        SyncLock gobjUserAlertConnection

            Dim cmd As SQLiteCommand = Nothing
            Dim da As SQLiteDataAdapter = Nothing
            Dim oDs As New DataSet
            Dim oDr As DataRow
            Dim intAlertId As Integer
            Dim oAlert As UserAlert = Nothing
            Dim oAlertDetails As UserAlertDetails = Nothing

            Try
                cmd = gobjUserAlertConnection.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = Constants.UserAlertsController.SqliteEditAlertQuery1 &
                                   plngAlertId &
                                    Constants.UserAlertsController.SqliteEditAlertQuery2 &
                                    DateTime.Now.ToString(Constants.UserAlertsController.DateFormat) & Constants.UserAlertsController.SqliteEditAlertQuery3

                da = New SQLiteDataAdapter(cmd)
                da.Fill(oDs)

                For intRowIndex As Integer = 0 To oDs.Tables(0).Rows.Count - 1

                    oDr = oDs.Tables(0).Rows(intRowIndex)
                    If intAlertId <> oDr(Constants.UserAlertsController.AlertIdColName) Then
                        oAlert = New UserAlert()
                        intAlertId = oDr(Constants.UserAlertsController.AlertIdColName)
                        oAlert.AlertId = intAlertId
                        oAlert.UserId = oDr(Constants.UserAlertsController.UserIdColName)
                        oAlert.ExchangeId = oDr(Constants.UserAlertsController.ExchangeIdColName)
                        oAlert.MarketId = oDr(Constants.UserAlertsController.MarketIdColName)
                        oAlert.Symbol = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.SymbolColName))
                        oAlert.Token = oDr(Constants.UserAlertsController.TokenColName)
                        oAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(oDr(Constants.UserAlertsController.ZALVITROTokenColName), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        oAlert.NSEToken = LocalDbUtility.GetFormattedValue(oDr(Constants.UserAlertsController.NSETokenColName), ScreensConstants.DataType.DATA_TYPE_INTEGER, 0, Nothing)
                        oAlert.IndexName = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.IndexNameColName))
                        oAlert.Count = oDr(Constants.UserAlertsController.CountColName)
                        oAlert.Interval = oDr(Constants.UserAlertsController.IntervalColName)
                        oAlert.ValidUpTo = oDr(Constants.UserAlertsController.ValidUpToColName)
                        oAlert.Remarks = LocalDbUtility.GetStringValue(oDr(Constants.UserAlertsController.RemarksColName))
                        ' An edited alert that is not in mhtAlertsToCheck ends the loop. When that
                        ' happens on the first row, oAlertDetails stays Nothing and nothing below
                        ' runs.
                        If (mhtAlertsToCheck.Contains(oAlert.ToString())) Then
                            mhtAlertsToCheck(oAlert.ToString()) = oAlert
                        Else
                            Exit For
                        End If
                    End If
                    oAlertDetails = New UserAlertDetails()
                    oAlertDetails.AlertID = oDr(Constants.UserAlertsController.AlertIdColName)
                    oAlertDetails.PriceType = oDr(Constants.UserAlertsController.PriceTypeColName)
                    oAlertDetails.Type = oDr(Constants.UserAlertsController.AlertTypeColName)
                    oAlertDetails.ValueType = oDr(Constants.UserAlertsController.AlertValueTypeColName)
                    oAlertDetails.Value = oDr(Constants.UserAlertsController.AlertValueColName)
                    ' Hit counts restart from zero after an edit, unlike the loads, which read
                    ' NumberOfTimesHit.
                    oAlertDetails.NoOfTimesHit = 0
                    oAlert.UserAlertDetails.Add(oAlertDetails)

                Next

                If (oAlertDetails IsNot Nothing) Then
                    Dim eventAlert As UserAlertThread
                    Dim dblMsgKey As String = Constants.General.EMPTY_STRING
                    eventAlert = New UserAlertThread(oAlert)
                    AddHandler eventAlert.AlertHit, AddressOf AlertHitNotification

                    ' The thread is replaced only when a thread is already registered under the
                    ' key; otherwise the new thread is not stored in mhtAlerts.
                    If (mhtAlerts.Contains(oAlert.ToString())) Then
                        mhtAlerts(oAlert.ToString()) = eventAlert
                    End If
                    If (oAlert.Is_Arbitrage = True) AndAlso oAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                        Dim mbpMsg As New StringBuilder()
                        mbpMsg.Append(CInt(Security_Index.Security))
                        mbpMsg.Append(Constants.General.HASH)
                        If oAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            mbpMsg.Append(Constants.General.EX_NSE_VALUE)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.MarketId)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.NSEToken)
                            dblMsgKey = mbpMsg.ToString()
                        ElseIf oAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                            mbpMsg.Append(Constants.General.EX_ZALVITRO_VALUE)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.MarketId)
                            mbpMsg.Append(Constants.General.HASH)
                            mbpMsg.Append(oAlert.ZALVITROToken)
                            dblMsgKey = mbpMsg.ToString()
                        End If
                        ' The opposite-exchange entry is always pointed at the new thread, even
                        ' when another alert registered it first.
                        If Not mhtMessagesFromMBP_Securities.Contains(dblMsgKey) Then
                            mhtMessagesFromMBP_Securities.Add(dblMsgKey, eventAlert)
                        Else
                            mhtMessagesFromMBP_Securities(dblMsgKey) = eventAlert
                        End If
                    End If

                End If

            Catch oEx As Exception
                Logger.WriteLog(Constants.UserAlertsController.AlertEditedException & oEx.Message)
            Finally
                If da IsNot Nothing Then
                    da = Nothing
                End If
                If oDs IsNot Nothing Then
                    oDs = Nothing
                End If
            End Try

        End SyncLock
    End Sub

    ''' <summary>
    ''' Closes the MBP feeds of the first alert with the given id and removes it from all routing
    ''' tables. An unknown id changes nothing.
    ''' </summary>
    Public Sub AlertDeleted(ByVal plngAlertId As Long)
        Dim oAlert As UserAlert
        Dim dblMsgKey As String = Constants.General.EMPTY_STRING
        If (mhtAlertsToCheck IsNot Nothing) Then
            For Each oAlert In mhtAlertsToCheck.Values
                If oAlert IsNot Nothing Then
                    If oAlert.AlertId = plngAlertId Then
                        ' The close messages go out before removal, while the alert's keys are
                        ' still available.
                        SendCloseMBPMessage(False, oAlert.MBPMessageKey)
                        If oAlert.Is_Arbitrage AndAlso Not oAlert.Is_IndexAlert Then
                            SendCloseMBPMessage(False, oAlert.ArbitrageMBPKey)
                        End If
                        ' An equity arbitrage alert's thread also stands under the opposite
                        ' exchange's key, as LoadAlerts and AlertAdded register it.
                        If oAlert.Is_Arbitrage AndAlso oAlert.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                            If oAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                                dblMsgKey = CInt(Security_Index.Security) & Constants.General.HASH & Constants.General.EX_NSE_VALUE & Constants.General.HASH & oAlert.MarketId & Constants.General.HASH & oAlert.NSEToken
                            ElseIf oAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                                dblMsgKey = CInt(Security_Index.Security) & Constants.General.HASH & Constants.General.EX_ZALVITRO_VALUE & Constants.General.HASH & oAlert.MarketId & Constants.General.HASH & oAlert.ZALVITROToken
                            End If
                            ' The opposite-exchange entry is removed only when it holds the same
                            ' thread object as this alert's mhtAlerts entry. A slot owned by
                            ' another alert's thread stays in place.
                            If mhtMessagesFromMBP_Securities(dblMsgKey) Is mhtAlerts(oAlert.ToString()) Then mhtMessagesFromMBP_Securities.Remove(dblMsgKey)
                        End If
                        mhtAlerts.Remove(oAlert.ToString())
                        mhtAlertsToCheck.Remove(oAlert.ToString())
                        ' Leaving the loop is required: removing entries from mhtAlertsToCheck
                        ' while its Values are enumerated invalidates the enumerator, and the next
                        ' iteration would throw.
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Trims the input, keeps the text before its first space and appends Time000. For example, a
    ''' date followed by a time part returns the date with Time000 in place of the time.
    ''' </summary>
    Public Function ConvertDateTime(ByVal pstrDateString As String) As String
        Dim arrWord As String() = pstrDateString.Trim().Split(" "c)
        pstrDateString = arrWord(0) & Constants.UserAlertsController.Time000
        Return pstrDateString
    End Function
End Class
