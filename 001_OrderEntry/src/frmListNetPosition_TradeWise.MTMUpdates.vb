' Keeps live mark-to-market figures for a trade-wise net position list, and filters incoming
' records against the user's criteria. StartMTMPLThread registers the selected rows by sending one
' price request per distinct token, exchange id and token type key, and SendCloseMessage later
' sends the matching requests with the flag set to False and then drops the keys. Broadcast
' messages arrive through UpdateMTM and UpdateUnique_MTM and are queued in a synchronized
' hashtable that holds only the latest message per instrument key. A background thread started by
' StartMtMDataThread drains that queue every 5 ms, finds the matching list rows, refreshes them
' and adjusts the running net total shown on the status label. StartMtMDataThread must run before
' any broadcast is queued, because it creates the synchronized wrappers that the queueing code
' locks on.
Imports Constants
Imports SocketConnection
Imports InheritedList
Imports GUI
Imports System.ComponentModel
Imports System.Threading
Imports System.Text
Imports System.Runtime.InteropServices
Imports Infrastructure

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm

#Region "Member Variables"

    ''' <summary>
    ''' Filter criteria by position: 0 exchange, 1 scrip, 2 underlying, 3 instrument name, 4 option
    ''' type; a Nothing or blank entry disables that criterion.
    ''' </summary>
    Private mstrFilterValues As String()

    ''' <summary>
    ''' Used as a field index, not a count: field 32 of the record is compared against the scrip
    ''' filter.
    ''' </summary>
    Private Const COLUMNTOGET_ENDOFDATA As Integer = 32
    ''' <summary>
    ''' Keys whose registration request returned a non-empty response during the current
    ''' StartMTMPLThread call; it is used only to avoid sending the same key twice in one pass.
    ''' </summary>
    Private padcollTempTokenColl As ArrayList
    ''' <summary>
    ''' Registered keys in the form token, exchange id, token type. FillCollectedDataInList ignores
    ''' any broadcast whose key is not in here, and once this is set to Nothing, incoming updates
    ''' stop changing the list.
    ''' </summary>
    Private padcollTokenColl As ArrayList
    Private mobjThread As Thread
    ''' <summary>
    ''' Stop flag for the drain loop; when it is True the loop clears both synchronized tables and
    ''' exits.
    ''' </summary>
    Private IsNFEODExit As Boolean
    ''' <summary>
    ''' Synchronized view over htMtMData that holds pending broadcast text per instrument key;
    ''' producers and the drain thread also SyncLock on it for compound operations.
    ''' </summary>
    Private MtMHash As Hashtable
    Private htMtMData As Hashtable
    ''' <summary>
    ''' Synchronized view over htUniqueMTM that maps an instrument key to its last token value;
    ''' UpdateUnique_MTM uses it to skip unchanged messages.
    ''' </summary>
    Private htMTM As Hashtable
    Private htUniqueMTM As Hashtable
    ''' <summary>
    ''' List column indexes; a negative value means the column is absent, and each read below is
    ''' guarded by a less-than-zero check.
    ''' </summary>
    Private mintCustodyQtyColumnNo, mintFutureValueColumnNo, mintValuePriceColumnNo, mintFuturePriceColumnNo, mintExchangeIdColumnNo As Int16
    ''' <summary>
    ''' Running net MTM total, adjusted by the change in each refreshed row's value column rather
    ''' than summed again from scratch.
    ''' </summary>
    Private mdblNetMTMPL As Double


#End Region

#Region "Filter Value"

    ''' <summary>
    ''' Returns False as soon as any active criterion fails, but every criterion is still evaluated;
    ''' if an exception occurs, the flag as computed so far is returned.
    ''' </summary>
    Private Function FilterIndividualScripPerTradeWise(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean

        Dim blnFilterFlag As Boolean = True

        Dim strExchange As String = CommonFunctions.BLANK
        Dim strFilterExch1 As String = CommonFunctions.BLANK
        Dim strSegmentId As String = CommonFunctions.BLANK
        Dim strExchangeMarketId As String = CommonFunctions.BLANK
        Dim strInstrumentName As String = CommonFunctions.BLANK
        Dim lngStrikePrice As String = CommonFunctions.BLANK
        Dim strBookType As String = CommonFunctions.BLANK

        Try

            strExchange = pobjRecordHelper.getField(0, 3).Trim().ToUpper()
            strFilterExch1 = GetExchangeId(strExchange)
            strInstrumentName = pobjRecordHelper.getField(0, 5).Trim()
            strSegmentId = GetSegmentId(pobjRecordHelper.getField(0, 4).Trim())
            strExchangeMarketId = GetMarketIDBasedOnSegmentNInstrumentName(strSegmentId, pobjRecordHelper.getField(0, 35).Trim())
            lngStrikePrice = pobjRecordHelper.getField(0, COLUMNTOGET_ENDOFDATA).Trim()
            strBookType = pobjRecordHelper.getField(0, 17).Trim()


            ' 0 - Exchange 
            If (mstrFilterValues(0) IsNot Nothing AndAlso mstrFilterValues(0).Trim.Length > 0) Then
                ' The "all" combo option counts as no exchange filter.
                If UCase(mstrFilterValues(0)) <> AppendAllOptionInCombos() Then
                    If strExchange <> mstrFilterValues(0).Trim.ToUpper() Then
                        blnFilterFlag = False
                    End If
                End If
            End If

            ' The scrip criterion is skipped entirely for records in the SLB market.
            If strExchangeMarketId <> General.MKT_SLB_VALUE Then
                ' 1 - Scrip
                If (UserType = UserBean.USER_TYPE_EMPLOYEE) Then
                    If (mstrFilterValues(1) IsNot Nothing) Then
                        ' For employees the row is also rejected when field 17 differs from the
                        ' assigned branches option, even when the scrip filter is blank, as long
                        ' as the filter entry is not Nothing.
                        If (mstrFilterValues(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, COLUMNTOGET_ENDOFDATA).Trim.ToUpper <> mstrFilterValues(1).Trim.ToUpper) OrElse (gblnAssignedBranchesOption.ToUpper() <> strBookType.ToUpper()) Then
                            blnFilterFlag = False
                        End If
                    End If
                Else
                    ' For clients 
                    If (mstrFilterValues(1) IsNot Nothing) Then
                        If (mstrFilterValues(1).Trim.Length > 0) Then
                            ' For clients a record whose scrip field holds the "all" value passes
                            ' whatever scrip was chosen.
                            If ((pobjRecordHelper.getField(0, COLUMNTOGET_ENDOFDATA).Trim.ToUpper <> mstrFilterValues(1).Trim.ToUpper) AndAlso (pobjRecordHelper.getField(0, COLUMNTOGET_ENDOFDATA).Trim.ToUpper <> AppendAllOptionInCombos())) Then
                                blnFilterFlag = False
                            End If
                        End If
                    End If
                End If
            End If

            ' 2 - Underlying
            If (mstrFilterValues(2) IsNot Nothing) Then
                If (mstrFilterValues(2).Trim.Length > 0) Then
                    '
                    ' As we changed the value in tag 36 to underlying by putting .NF/.NI for INDICES/INDICES FUTURES
                    ' we should search Underlying value in COMMODITIES segment else we should search for indexof
                    '
                    If (strExchangeMarketId = General.MKT_COMMODITIES_VALUE) Then
                        If (pobjRecordHelper.getField(0, 36).Trim.ToUpper() <> mstrFilterValues(2).Trim.ToUpper()) Then
                            blnFilterFlag = False
                        End If
                    Else
                        ' Substring match: a filter "ABC" accepts an underlying field "ABC.NF",
                        ' whereas the commodities branch above needs the whole value to match.
                        If (pobjRecordHelper.getField(0, 36).Trim.ToUpper().IndexOf(mstrFilterValues(2).Trim.ToUpper()) = -1) Then
                            blnFilterFlag = False
                        End If
                    End If
                End If
            End If

            ' 3 -  Instrument name                        

            If (mstrFilterValues(3) IsNot Nothing) Then
                If (mstrFilterValues(3).Trim.Length > 0) Then
                    If (pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterValues(3).Trim.ToUpper) Then
                        blnFilterFlag = False
                    End If
                End If
            End If

            ' 4 -  Option Type
            If (mstrFilterValues(4) IsNot Nothing) Then
                If (mstrFilterValues(4).Trim.Length > 0) Then
                    ' Option type filtering applies only when field 39 is numeric and greater than
                    ' zero; blank, non-numeric or zero values let the record through this
                    ' criterion.
                    If (pobjRecordHelper.getField(0, 39).Trim.Length > 0) Then
                        If IsNumeric(pobjRecordHelper.getField(0, 39)) Then
                            If (CDbl(pobjRecordHelper.getField(0, 39)) > 0) Then
                                ' The comparison is on text, so field "100" against filter
                                ' "100.00" fails even though the numbers are equal.
                                If (pobjRecordHelper.getField(0, 39).Trim.ToUpper <> mstrFilterValues(4).Trim.ToUpper()) Then
                                    blnFilterFlag = False
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            Return blnFilterFlag

        Catch ex As Exception

        End Try
        Return blnFilterFlag
    End Function

    ''' <summary>
    ''' Exposes the live key list itself, not a copy; it is Nothing after SendCloseMessage.
    ''' </summary>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return padcollTokenColl
        End Get
    End Property

    ''' <summary>
    ''' Runs on the calling thread despite its name. It rebuilds both key lists from the current
    ''' selection and sends one registration request per distinct key, passing each non-empty
    ''' response to MainForm.HandleMTMRecord at once.
    ''' </summary>
    Private Sub StartMTMPLThread()

        Dim arrSelectedToken() As String
        Dim arrSelectedTokenType() As String
        Dim arrSelectedExchange() As String

        Try

            arrSelectedExchange = lstNetPosition.GetAllTheSelectedValues(CommonFunctions.EXCHANGE)
            arrSelectedTokenType = lstNetPosition.GetAllTheSelectedValues(CommonFunctions.TOKEN_TYPE)
            arrSelectedToken = lstNetPosition.GetAllTheSelectedValues(CommonFunctions.TOKEN)

            ' All three selections are needed; if any is missing or empty, nothing is registered
            ' and the previous key lists are kept.
            If arrSelectedExchange Is Nothing OrElse arrSelectedExchange.Length = 0 OrElse arrSelectedTokenType Is Nothing OrElse arrSelectedTokenType.Length = 0 OrElse arrSelectedToken Is Nothing OrElse arrSelectedToken.Length = 0 Then Return

            padcollTempTokenColl = New ArrayList()
            padcollTokenColl = New ArrayList()
            Dim strKey As String
            Dim strValueToSend As String
            Dim intExchangeId As Integer
            Dim intTokenType As Integer
            '
            For indexOfTokenArray As Integer = 0 To arrSelectedExchange.Length - 1
                '
                If Not String.IsNullOrWhiteSpace(arrSelectedExchange(indexOfTokenArray)) Then
                    '
                    If Not String.IsNullOrWhiteSpace(arrSelectedTokenType(indexOfTokenArray)) Then
                        '
                        If Not String.IsNullOrWhiteSpace(arrSelectedToken(indexOfTokenArray)) Then
                            ' 
                            intExchangeId = GetExchangeId(arrSelectedExchange(indexOfTokenArray))
                            ' Implicit string-to-integer conversion; a non-numeric token type
                            ' throws and ends the loop through the logging catch below.
                            intTokenType = arrSelectedTokenType(indexOfTokenArray)
                            '
                            strKey = arrSelectedToken(indexOfTokenArray) & MTM_TOKEN_DELIMITER & intExchangeId & MTM_TOKEN_DELIMITER & intTokenType
                            ' The request payload carries the exchange as text, while the key
                            ' carries its numeric id.
                            strValueToSend = arrSelectedTokenType(indexOfTokenArray) & BP_INSTR_DELIMITER1_NC & arrSelectedToken(indexOfTokenArray) & BP_INSTR_DELIMITER1_NC & arrSelectedExchange(indexOfTokenArray)
                            '
                            If Not padcollTokenColl.Contains(strKey.Trim()) Then
                                ' The key is registered even when the request below gets an empty
                                ' response, so a later close request is still sent for it.
                                padcollTokenColl.Add(strKey.Trim())
                            End If

                            ' The key is recorded only after a non-empty response, so a failed key
                            ' would be requested again if it came up later in the same pass.
                            If Not padcollTempTokenColl.Contains(strKey) Then
                                '
                                Dim sip1Response As String = MainForm.SIP1Send(MainForm.eRequestCodes.FUTURECOMPPRICE, True, strValueToSend)
                                '
                                If Not String.IsNullOrWhiteSpace(sip1Response) Then
                                    '
                                    MainForm.HandleMTMRecord(sip1Response)
                                    padcollTempTokenColl.Add(strKey)
                                    '
                                End If
                                '
                            End If
                            '
                        End If
                        '
                    End If
                    '
                End If
                '
            Next
            '
        Catch ex As Exception

            Logger.WriteLog("frmListNetPosition_TradeWise StartMTMPLThread  : " & ex.Message.ToString())
            Logger.WriteLog("frmListNetPosition_TradeWise StartMTMPLThread  : " & ex.StackTrace)

        End Try
        Return
    End Sub


    ''' <summary>
    ''' Sends the counterpart request for every registered key, feeds each non-empty response back
    ''' to MainForm.HandleMTMRecord, then drops both key lists so later broadcasts are ignored.
    ''' </summary>
    Public Sub SendCloseMessage()
        Try

            If padcollTokenColl IsNot Nothing AndAlso padcollTokenColl.Count > 0 Then
                '
                Dim pstrKey As String
                Dim pstrValueToSend As String
                Dim pstrResponse As String
                Dim arrKeys() As String
                Dim pstrTokenType As String
                Dim pstrToken As String
                Dim pstrExchangeId As String
                '
                For indexOfTokenArray As Integer = 0 To padcollTokenColl.Count - 1
                    '
                    pstrKey = padcollTokenColl(indexOfTokenArray)
                    '
                    If Not String.IsNullOrWhiteSpace(pstrKey) Then
                        '
                        arrKeys = pstrKey.Split(New Char() {"^"c})
                        ' Key layout is token, exchange id, token type, as built in
                        ' StartMTMPLThread; a key with fewer than three parts throws and is
                        ' logged.
                        pstrToken = arrKeys(0)
                        pstrExchangeId = arrKeys(1)
                        pstrTokenType = arrKeys(2)
                        '
                        pstrValueToSend = pstrTokenType & BP_INSTR_DELIMITER1_NC & pstrToken & BP_INSTR_DELIMITER1_NC & GetExchangeString(pstrExchangeId)
                        pstrResponse = MainForm.SIP1Send(MainForm.eRequestCodes.FUTURECOMPPRICE, False, pstrValueToSend)
                        '
                        If Not String.IsNullOrWhiteSpace(pstrResponse) Then
                            MainForm.HandleMTMRecord(pstrResponse)
                            '
                        End If
                        '
                    End If
                    '
                Next
                '
            End If

            ' Cleared even when a request fails part way only if the exception is raised after
            ' this point; an earlier exception leaves both lists as they were.
            padcollTempTokenColl = Nothing
            padcollTokenColl = Nothing

        Catch ex As Exception

            Logger.WriteLog("frmListNetPosition_TradeWise SendCloseMessage  : " & ex.Message.ToString())

        End Try
    End Sub


    ''' <summary>
    ''' Hashtable.Synchronized throws for a Nothing table, so htMtMData and htUniqueMTM must exist
    ''' before this is called. The flag is reset first so a restarted loop does not exit at once.
    ''' </summary>
    Private Sub StartMtMDataThread()
        IsNFEODExit = False
        MtMHash = Hashtable.Synchronized(htMtMData)
        htMTM = Hashtable.Synchronized(htUniqueMTM)
        mobjThread = New Thread(AddressOf InsertMTMInHashtable)
        mobjThread.Name = FORMNAME_THREADNAME
        mobjThread.Start()

    End Sub
    ''' <summary>
    ''' Parses a raw broadcast and queues it; any parsing or queueing exception is swallowed, and
    ''' the message is dropped.
    ''' </summary>
    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        Try
            Dim prhHelper As RecordSplitter.RecordHelper
            prhHelper = New RecordSplitter.RecordHelper(pstrBroadCastMsg)
            UpdateUnique_MTM(prhHelper)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the instrument key from fields 4, 2 and 3 of record 0, the same layout
    ''' FillCollectedDataInList uses, and queues the message unless htMTM already holds the same
    ''' field-8 token for that key.
    ''' </summary>
    Public Sub UpdateUnique_MTM(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim strMTM As New StringBuilder
        strMTM.Append(pobjRecordHelper.getField(0, 4))
        strMTM.Append(BP_INSTR_DELIMITER1)
        strMTM.Append(pobjRecordHelper.getField(0, 2))
        strMTM.Append(BP_INSTR_DELIMITER1)
        strMTM.Append(pobjRecordHelper.getField(0, 3))
        Dim nfToken As String
        nfToken = pobjRecordHelper.getField(0, 8)
        If htMTM.Contains(strMTM.ToString()) Then
            ' The stored value is compared with the trimmed token, so a stored value with padding
            ' never matches and the message is always queued.
            If htMTM.Item(strMTM.ToString()) <> nfToken.Trim() Then
                UpdateMtMInHashtable(strMTM.ToString(), pobjRecordHelper.GetActualData())
            End If
        Else
            UpdateMtMInHashtable(strMTM.ToString(), pobjRecordHelper.GetActualData())
        End If


    End Sub

    ''' <summary>
    ''' Last write wins: a newer message for a key still waiting in the queue replaces the older
    ''' one, so the drain thread handles only the latest state per key.
    ''' </summary>
    Private Sub UpdateMtMInHashtable(ByVal pstrSymbolKey As String, ByVal pstrData As String)
        SyncLock MtMHash
            If Not MtMHash.Contains(pstrSymbolKey) Then
                MtMHash.Add(pstrSymbolKey, pstrData)
            Else
                MtMHash.Item(pstrSymbolKey) = pstrData
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' Polling consumer loop. It snapshots the keys under the lock, then takes and removes each
    ''' entry under the lock and processes it outside the lock so producers are not blocked during
    ''' list updates.
    ''' </summary>
    Private Sub InsertMTMInHashtable()

        Try
            ' Lets this worker thread touch form controls directly, which FillCollectedDataInList
            ' relies on when it updates the list.
            Control.CheckForIllegalCrossThreadCalls = False
            While True
                If IsNFEODExit Then
                    MtMHash.Clear()
                    htMTM.Clear()
                    Exit While
                End If
                Try
                    If MtMHash IsNot Nothing AndAlso MtMHash.Count > 0 Then
                        Dim arrKeys As String()
                        SyncLock MtMHash
                            ' ReDim sizes to Count plus one, so the trailing slot stays Nothing
                            ' and the IsNullOrEmpty check below skips it.
                            ReDim arrKeys(MtMHash.Keys.Count)
                            MtMHash.Keys.CopyTo(arrKeys, 0)
                        End SyncLock
                        For indexOfArray As Integer = 0 To arrKeys.Length - 1
                            If String.IsNullOrEmpty(arrKeys(indexOfArray)) = False Then
                                Dim strPendingData As String
                                SyncLock MtMHash
                                    ' A key added by a producer after the snapshot is picked up on
                                    ' the next pass; any exception in a pass is swallowed and the
                                    ' loop carries on.
                                    strPendingData = MtMHash.Item(arrKeys(indexOfArray))
                                    MtMHash.Remove(arrKeys(indexOfArray))
                                End SyncLock
                                FillCollectedDataInList(strPendingData)
                            End If
                        Next

                    End If

                Catch ex As Exception

                End Try
                ' The 5 ms pause sets the polling rate when the queue is empty.
                Thread.Sleep(5)
            End While
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Turns one queued message into list updates for the rows whose key is registered and adds
    ''' each row's value change to the net total. SyncLock Me serializes this with any other code
    ''' locking the form.
    ''' </summary>
    Private Sub FillCollectedDataInList(ByVal pstrData As String)
        Dim objRecord As RecordSplitter.RecordHelper
        Dim strInstrumentType As String
        If Not String.IsNullOrWhiteSpace(pstrData) Then
            SyncLock Me
                Try

                    ' After the prefix is added, the fields are read from record 2 of the combined
                    ' text instead of record 0.
                    pstrData = CARIBUS & pstrData
                    objRecord = New RecordSplitter.RecordHelper(pstrData)

                    Dim dblQty As Double = 1
                    Dim dblLotSize As Double = 1

                    Dim strMTMKeys As New StringBuilder

                    strMTMKeys.Append(objRecord.getField(2, 4))
                    strMTMKeys.Append(BP_INSTR_DELIMITER1)
                    strMTMKeys.Append(objRecord.getField(2, 2))
                    strMTMKeys.Append(BP_INSTR_DELIMITER1)
                    strMTMKeys.Append(objRecord.getField(2, 3))

                    ' The key must equal a registered key from StartMTMPLThread for the list to be
                    ' touched.
                    Dim strKey As String = strMTMKeys.ToString()
                    Dim intExchangeType As Integer = CType(objRecord.getField(2, 3), Integer)
                    Dim strToken2 As String = objRecord.getField(2, 8)

                    ' Quantity is scaled to lots only for 67-field records outside the equity
                    ' market, e.g. field 65 = 150 and field 66 = 50 give 3; otherwise it stays 1.
                    If objRecord.numberOfFields(2) = 67 Then

                        If Not intExchangeType = General.MKT_EQUITY_VALUE Then
                            dblQty = CType(objRecord.getField(2, 65), Double)
                            dblLotSize = CType(objRecord.getField(2, 66), Double)
                            dblQty = dblQty / dblLotSize
                        End If

                    End If

                    strInstrumentType = objRecord.getField(2, 64)

                    ' A blank option type defaults to COMM_OPTION_SEGMENT in the currency market
                    ' and to OPTION_TYPE_CA elsewhere.
                    If (strInstrumentType IsNot Nothing AndAlso strInstrumentType.Trim.Length = 0) OrElse strInstrumentType = OPTION_TYPE_BLANK Then
                        If intExchangeType = General.MKT_CURRENCY_VALUE Then
                            strInstrumentType = COMM_OPTION_SEGMENT
                        Else
                            '
                            strInstrumentType = OPTION_TYPE_CA
                            '
                        End If

                    End If


                    If padcollTokenColl IsNot Nothing AndAlso padcollTokenColl.Contains(strKey) Then

                        SetMtMsInListView()
                        Dim intListIndex2 As Integer
                        Dim arrIndexes() As Integer = Nothing

                        ' The exact-match search (flag False) is tried first; the second search
                        ' with flag True runs only when it finds no rows.
                        If mintExchangeIdColumnNo >= 0 Then arrIndexes = lstNetPosition.FindTextMatchsInRange(strKey, 0, mintExchangeIdColumnNo, False)

                        Dim dblPrice As Double
                        Dim dblValue As Double

                        If Not arrIndexes Is Nothing AndAlso arrIndexes.Length > 0 Then

                            For i As Integer = 0 To arrIndexes.Length - 1

                                intListIndex2 = arrIndexes(i)

                                ' A row is refreshed only when both column pairs pass, the custody
                                ' quantity and value pair and then the future value and price
                                ' pair.
                                If CheckForQtyInPortolioColumn(intListIndex2, strToken2, True, False) Then
                                    If CheckForQtyInPortolioColumn(intListIndex2, strToken2, False, False) Then

                                        Dim blnProcessedForQty As Boolean = False
                                        If Not mintFuturePriceColumnNo < 0 Then
                                            dblPrice = lstNetPosition.GetItemAt(intListIndex2, mintFuturePriceColumnNo)
                                        End If
                                        If Not mintValuePriceColumnNo < 0 Then
                                            dblValue = lstNetPosition.GetItemAt(intListIndex2, mintValuePriceColumnNo)
                                        End If
                                        ' The net total takes the row's change: the old value is
                                        ' subtracted here and the value read after UpdateMTM is
                                        ' added back. For example, 150 before and 210 after raise
                                        ' the total by 60.
                                        mdblNetMTMPL -= dblValue

                                        UpdateMTM(strToken2, intListIndex2, strInstrumentType, intExchangeType, strKey.ToString, dblQty, False)

                                        If Not mintFuturePriceColumnNo < 0 Then
                                            dblPrice = lstNetPosition.GetItemAt(intListIndex2, mintFuturePriceColumnNo)
                                        End If
                                        If Not mintValuePriceColumnNo < 0 Then
                                            dblValue = lstNetPosition.GetItemAt(intListIndex2, mintValuePriceColumnNo)
                                        End If
                                        mdblNetMTMPL += dblValue
                                    End If
                                End If

                            Next

                        Else
                            ' Rows found by this fallback search are refreshed with the final
                            ' argument True, but mdblNetMTMPL is not adjusted for them.
                            If mintExchangeIdColumnNo >= 0 Then arrIndexes = lstNetPosition.FindTextMatchsInRange(strKey, 0, mintExchangeIdColumnNo, True)

                            If arrIndexes IsNot Nothing AndAlso arrIndexes.Length > 0 Then
                                '
                                For i As Integer = 0 To arrIndexes.Length - 1
                                    intListIndex2 = arrIndexes(i)
                                    '
                                    If CheckForQtyInPortolioColumnNew(intListIndex2, strToken2, True) AndAlso CheckForQtyInPortolioColumnNew(intListIndex2, strToken2, False) Then

                                        Dim blnProcessedForQty As Boolean = False
                                        UpdateMTM(strToken2, intListIndex2, strInstrumentType, intExchangeType, strKey.ToString, dblQty, True)

                                    End If
                                    '
                                Next
                                '
                            End If
                        End If

                        Dim dblTotNetMTMPL As Double = 0
                        dblTotNetMTMPL = mdblNetMTMPL

                        ' The total is shown even when no row matched, which simply repeats the
                        ' current figure.
                        ShowMTMPLThreadSafe(dblTotNetMTMPL)

                        dblTotNetMTMPL = Nothing

                    End If

                Catch ex As Exception

                    Logger.WriteLog("frmListNetPosition_TradeWise formate data fn : " & ex.Message.ToString())

                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Marshals to the UI thread with BeginInvoke, so the call returns before the label changes.
    ''' The last FormatNumber argument controls digit grouping: with blnShowNetPosFigures set,
    ''' 1234.5 shows as 1,234.50, otherwise as 1234.50.
    ''' </summary>
    Public Sub ShowMTMPLThreadSafe(ByVal ldblNetMTMPL As Double)
        If tslblNetMTMPL.GetCurrentParent().InvokeRequired Then
            Dim d As New UpdateMTMPLegOnControlDelegate(AddressOf ShowMTMPLThreadSafe)
            tslblNetMTMPL.GetCurrentParent().BeginInvoke(d, New Object() {ldblNetMTMPL})
        Else
            If MainForm.blnShowNetPosFigures Then
                tslblNetMTMPL.Text = MTM & FormatNumber(ldblNetMTMPL, 2, TriState.True, TriState.UseDefault, TriState.True)
            Else
                tslblNetMTMPL.Text = MTM & FormatNumber(ldblNetMTMPL, 2, TriState.True, TriState.UseDefault, TriState.False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums the value column over every list row, reading blank cells as 0 and rounding the running
    ''' total to 2 decimals after each row. It returns 0 when the list has no rows.
    ''' </summary>
    Public Function GetTotMTM() As Double
        If lstNetPosition.GetItemCount() > 0 Then
            Dim token As Object
            Dim CalcFutureValue As Integer = 2
            Dim intcount As Integer = 0
            Dim strNetPL As String
            Dim dblNetPL As Double
            Dim dblTotMTM As Double
            For intcount = 0 To lstNetPosition.GetItemCount() - 1
                With lstNetPosition
                    token = lstNetPosition.GetModelObject(intcount)
                    ' -999 marks the value column as not configured, so no cell is read for that
                    ' row.
                    If mintValuePriceColumnNo <> -999 Then
                        strNetPL = .GetValueOfObjectAt(token, mintValuePriceColumnNo).Trim
                        dblNetPL = IIf(strNetPL.Length > 0, strNetPL, 0)
                    End If
                    dblTotMTM = FormatNumber(dblTotMTM + dblNetPL, CalcFutureValue)
                End With
            Next
            Return FormatNumber(dblTotMTM, CalcFutureValue)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Returns True when the first column is a non-zero number, or when it is numerically zero and
    ''' the second column is a non-zero number. For example, custody "0" with value "125.5" gives
    ''' True, and "0" with "0" or a blank first column gives False. The custody flag picks custody
    ''' quantity and value price; otherwise future value and future price are used.
    ''' </summary>
    Private Function CheckForQtyInPortolioColumn(intIndex As Integer, strInstrumentName As String, Optional blnCheckCustodyQty As Boolean = False, Optional blnGetValuePrice As Boolean = False) As Boolean

        Dim strCalcuValue2 As String
        Dim strCalcuValue1 As String

        If blnCheckCustodyQty Then

            If Not mintCustodyQtyColumnNo < 0 Then strCalcuValue1 = lstNetPosition.GetItemAt(intIndex, mintCustodyQtyColumnNo)
            If Not mintValuePriceColumnNo < 0 Then strCalcuValue2 = lstNetPosition.GetItemAt(intIndex, mintValuePriceColumnNo)

        Else

            If Not mintFutureValueColumnNo < 0 Then strCalcuValue1 = lstNetPosition.GetItemAt(intIndex, mintFutureValueColumnNo)
            If Not mintFuturePriceColumnNo < 0 Then strCalcuValue2 = lstNetPosition.GetItemAt(intIndex, mintFuturePriceColumnNo)

        End If

        If strCalcuValue1.Length > 0 AndAlso IsNumeric(strCalcuValue1.Trim) AndAlso Not CType(strCalcuValue1.Trim, Double) = 0 Then
            Return True
        ElseIf strCalcuValue1.Length > 0 AndAlso IsNumeric(strCalcuValue1.Trim) AndAlso CType(strCalcuValue1.Trim, Double) = 0 AndAlso IsNumeric(strCalcuValue2.Trim) AndAlso Not CType(strCalcuValue2.Trim, Double) = 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same rule as CheckForQtyInPortolioColumn, but it reads cells through GetItemAtNew and
    ''' defaults the first value to ZERO_VALUE, so a missing first column can pass only through a
    ''' non-zero second column.
    ''' </summary>
    Private Function CheckForQtyInPortolioColumnNew(intIndex As Integer, strInstrumentType As String, Optional booGetOrSet As Boolean = False) As Boolean

        Dim strValuePrice As String

        Dim strCustodyQty As String = ZERO_VALUE

        If booGetOrSet Then

            If Not mintCustodyQtyColumnNo < 0 Then strCustodyQty = lstNetPosition.GetItemAtNew(intIndex, mintCustodyQtyColumnNo)
            If Not mintValuePriceColumnNo < 0 Then strValuePrice = lstNetPosition.GetItemAtNew(intIndex, mintValuePriceColumnNo)

        Else

            If Not mintFutureValueColumnNo < 0 Then strCustodyQty = lstNetPosition.GetItemAtNew(intIndex, mintFutureValueColumnNo)
            If Not mintFuturePriceColumnNo < 0 Then strValuePrice = lstNetPosition.GetItemAtNew(intIndex, mintFuturePriceColumnNo)

        End If

        If strCustodyQty.Length > 0 AndAlso IsNumeric(strCustodyQty.Trim) AndAlso Not CType(strCustodyQty.Trim, Double) = 0 Then
            Return True
        ElseIf strCustodyQty.Length > 0 AndAlso IsNumeric(strCustodyQty.Trim) AndAlso CType(strCustodyQty.Trim, Double) = 0 AndAlso IsNumeric(strValuePrice.Trim) AndAlso Not CType(strValuePrice.Trim, Double) = 0 Then
            Return True
        End If
        Return False
    End Function
End Class
