' Keeps a per-user local SQL Server table of deposit records in step with delimited text streams
' from a server. OpenTable and OpenUDTable create the table from column definitions indexed by the
' eUDS enum. SetUserDeposit splits a stream into records, checks whether each record's Id already
' exists, and writes an update or an insert built by GetAssetStockInsertQueryDynamic, all inside
' one transaction. PerformDeltaDownload requests batches from the server and feeds them to
' SetUserDeposit. Each new request starts from the sequence id of the last record stored. The
' instance field marrUDData carries the current record between these methods, so the per-record
' copy must happen before the query is built, and the field still holds the last record
' afterwards.
#Region " Imports "
Imports Constants
Imports Constants.General
Imports Constants.StockConstants
Imports Constants.UserConstants
Imports Utilities
Imports Infrastructure
Imports CommonDialog
#End Region

Namespace ZALRORO
Public Class UserDeposit
#Region " Enums "
    ''' <summary>
    ''' Field positions of a deposit record, shared by the stream layout, the column definitions,
    ''' the name list and the value list. Numbering starts at 1, so slot 0 of every array sized with
    ''' mintUDCOLUMNS stays unused. A new column needs a member here, a matching mintUDCOLUMNS and
    ''' an entry in OpenUDTable, GetUDITEMSArray, GetAssetStockInsertQueryDynamic and the copy block
    ''' in SetUserDeposit.
    ''' </summary>
    Public Enum eUDS As Integer
        UDID = 1
        UDSEQUENCEID
        UDUSID
        UDUSBackOfficeID
        UDPFID
        UDExchange
        UDMARKET
        UDSEGMENT
        UDOrderType
        UDDeposit
        UDDepositLevel
        UDBankTransferAmount
        UDLedgerAmount
        UDNonCashComponent
        UDAmount1
        UDAmount2
        UDAmount3
        UDMarkToMarketFactor
        UDValidTill
        UDCreatedBy
        UDCreatedByLogin
        UDCreatedAt
        UDLastUpdatedBy
        UDLastUpdatedByLogin
        UDLastUpdatedAt
        UDFIELD1
        UDFIELD2
        UDFIELD3
        UDFIELD4
        UDROWSTATE
    End Enum
#End Region

    ''' <summary>
    ''' Leading codes of a stream whose first record is a header. SetUserDeposit drops that header
    ''' when the stream starts with one of these codes, or with REQUEST_FUTURE_EXPIRY, followed by
    ''' the column separator.
    ''' </summary>
    Public Const NO_USER_DEPOSIT_DOWNLOAD As Integer = 9
    Public Const DELTA_USER_DEPOSIT_DOWNLOAD As Integer = 10
    Public Const FULL_USER_DEPOSIT_DOWNLOAD As Integer = 11
    ''' <summary>
    ''' Equals the highest eUDS value (UDROWSTATE = 30). Arrays use it as their upper bound, which
    ''' gives 31 slots with indices 1 to 30 in use.
    ''' </summary>
    Private Shared mintUDCOLUMNS As Integer = 30

    ''' <summary>
    ''' Field strings of the record being stored, indexed by eUDS. SetUserDeposit fills it anew for
    ''' each record, and GetAssetStockInsertQueryDynamic, UDSequenceId and PerformDeltaDownload read
    ''' it afterwards, so after a batch it holds the last record with a non-blank Id.
    ''' </summary>
    Dim marrUDData() As String
    ''' <summary>
    ''' Cleared at the start of SetUserDeposit and PerformDeltaDownload and set from the exception
    ''' message on failure; read back through getErrorMessage.
    ''' </summary>
    Private mstrErrorMessage As String

    ''' <summary>
    ''' Creates the deposit table on the given connection. Each slot gets a column name joined to
    ''' its type clause, and the array together with its column count is turned into a CREATE
    ''' statement. Returns False when that statement comes back empty or any step throws; the
    ''' exception is swallowed without logging.
    ''' </summary>
    Private Shared Function OpenUDTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim blnReturn As Boolean
        Dim mstrTableCreationQuery() As String
        Dim mstrCreateQuery As String

        ' Upper bound 30 gives slots 0 to 30; slot 0 stays empty and the helper is told the column
        ' count separately.
        ReDim mstrTableCreationQuery(mintUDCOLUMNS)

        mstrTableCreationQuery(eUDS.UDID) = UserDepositBean.f_Id & CREATEQUERY_ID
        mstrTableCreationQuery(eUDS.UDSEQUENCEID) = UserDepositBean.f_SequenceId & CREATEQUERY_NUMERICDEFAULT0
        mstrTableCreationQuery(eUDS.UDUSID) = UserDepositBean.f_UsId & CREATEQUERY_NUMERICDEFAULT0
        mstrTableCreationQuery(eUDS.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId & CREATEQUERY_STRING30
        mstrTableCreationQuery(eUDS.UDPFID) = UserDepositBean.f_ProfileId & CREATEQUERY_NUMERIC
        mstrTableCreationQuery(eUDS.UDExchange) = UserDepositBean.f_Exchange & CREATEQUERY_NUMERIC
        mstrTableCreationQuery(eUDS.UDMARKET) = UserDepositBean.f_Market & CREATEQUERY_NUMERIC
        mstrTableCreationQuery(eUDS.UDSEGMENT) = UserDepositBean.f_Segment & CREATEQUERY_NUMERIC
        mstrTableCreationQuery(eUDS.UDOrderType) = UserDepositBean.f_OrderType & CREATEQUERY_STRING10
        ' Assigned before UDDeposit, but the slot index, not the statement order, fixes where each
        ' definition sits in the array.
        mstrTableCreationQuery(eUDS.UDDepositLevel) = UserDepositBean.f_DepositLevel & CREATEQUERY_INTEGER
        mstrTableCreationQuery(eUDS.UDDeposit) = UserDepositBean.f_Deposit & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDLedgerAmount) = UserDepositBean.f_LedgerAmount & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDNonCashComponent) = UserDepositBean.f_NonCashComponent & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDAmount1) = UserDepositBean.f_Amount1 & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDAmount2) = UserDepositBean.f_Amount2 & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDAmount3) = UserDepositBean.f_Amount3 & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDValidTill) = UserDepositBean.f_ValidTill & CREATEQUERY_DATE
        mstrTableCreationQuery(eUDS.UDCreatedBy) = UserDepositBean.f_CreatedBy & CREATEQUERY_NUMERICDEFAULT0
        mstrTableCreationQuery(eUDS.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin & CREATEQUERY_STRING30
        mstrTableCreationQuery(eUDS.UDCreatedAt) = UserDepositBean.f_CreatedAt & CREATEQUERY_DATETIME
        mstrTableCreationQuery(eUDS.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy & CREATEQUERY_NUMERIC
        mstrTableCreationQuery(eUDS.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin & CREATEQUERY_STRING50
        mstrTableCreationQuery(eUDS.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt & CREATEQUERY_DATE
        mstrTableCreationQuery(eUDS.UDFIELD1) = UserDepositBean.f_Field1 & CREATEQUERY_DYNAMICTYPENUMERIC
        mstrTableCreationQuery(eUDS.UDFIELD2) = UserDepositBean.f_Field2 & CREATEQUERY_DATE
        mstrTableCreationQuery(eUDS.UDFIELD3) = UserDepositBean.f_Field3 & CREATEQUERY_STRING255
        mstrTableCreationQuery(eUDS.UDFIELD4) = UserDepositBean.f_Field4 & CREATEQUERY_STRING20
        mstrTableCreationQuery(eUDS.UDROWSTATE) = UserDepositBean.f_RowState & CREATEQUERY_NUMERICDEFAULT0

        Try
            mstrCreateQuery = LocalDbUtilitySQL.GetCreateQuery(Constants.General.TABLE_USER_DEPOSITS, mstrTableCreationQuery, mintUDCOLUMNS)
            If mstrCreateQuery <> NULL_STRING Then
                blnReturn = LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, mstrCreateQuery, DATABASE_TRANSACTION, Constants.General.TABLE_USER_DEPOSITS)
            Else
                blnReturn = False
            End If

        Catch ex As System.Exception
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Does nothing and returns True unless pblnCheckTable is set. When it is set, it opens the
    ''' user database if no connection is passed, then creates the table only if it is missing. A
    ''' connection that is still Nothing after the open attempt also yields True; an exception is
    ''' logged and yields False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Dim blnReturn As Boolean

        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, NULL_STRING)
                End If
                If Not pobjConnection Is Nothing Then
                    If Not LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_USER_DEPOSITS, pobjConnection) Then
                        blnReturn = OpenUDTable(pobjConnection, plngUserIdForConnection)
                    Else
                        blnReturn = True
                    End If
                Else
                    blnReturn = True
                End If
            Else
                blnReturn = True
            End If
        Catch ex As Exception
            Logger.WriteLog("Error : " & ex.Message)
            blnReturn = False
        End Try

        Return blnReturn
    End Function

    ''' <summary>
    ''' Builds the SQL text that writes marrUDData to the table. Each field is converted to a
    ''' literal by the helper for its column kind (numeric, string or date) and paired with the
    ''' names from GetUDITEMSArray. The result is an INSERT when blnAdd is True, otherwise an UPDATE
    ''' keyed by the UDID slot. Any exception yields NULL_STRING, which SetUserDeposit skips. The
    ''' converter chosen for each slot must agree with the type given to that column in OpenUDTable.
    ''' </summary>
    Private Function GetAssetStockInsertQueryDynamic(ByVal blnAdd As Boolean) As String
        Dim mstrInsertQuery As String
        Dim marrUDFieldsNames() As String
        Dim marrUDFieldValue() As String

        ' The names array is replaced by GetUDITEMSArray's result, so only the values array keeps
        ' this allocation.
        ReDim marrUDFieldsNames(mintUDCOLUMNS)
        ReDim marrUDFieldValue(mintUDCOLUMNS)

        Try
            marrUDFieldsNames = GetUDITEMSArray()

            marrUDFieldValue(eUDS.UDID) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDID))
            marrUDFieldValue(eUDS.UDSEQUENCEID) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDSEQUENCEID))
            marrUDFieldValue(eUDS.UDUSID) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDUSID))
            marrUDFieldValue(eUDS.UDUSBackOfficeID) = LocalDbUtilitySQL.GetSQLStringValue(Me.marrUDData(eUDS.UDUSBackOfficeID))
            marrUDFieldValue(eUDS.UDPFID) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDPFID))
            marrUDFieldValue(eUDS.UDExchange) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDExchange))
            marrUDFieldValue(eUDS.UDMARKET) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDMARKET))
            marrUDFieldValue(eUDS.UDSEGMENT) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDSEGMENT))
            marrUDFieldValue(eUDS.UDOrderType) = LocalDbUtilitySQL.GetSQLStringValue(Me.marrUDData(eUDS.UDOrderType))
            marrUDFieldValue(eUDS.UDDeposit) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDDeposit))
            marrUDFieldValue(eUDS.UDDepositLevel) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDDepositLevel))
            marrUDFieldValue(eUDS.UDBankTransferAmount) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDBankTransferAmount))
            marrUDFieldValue(eUDS.UDLedgerAmount) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDLedgerAmount))
            marrUDFieldValue(eUDS.UDNonCashComponent) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDNonCashComponent))
            marrUDFieldValue(eUDS.UDAmount1) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDAmount1))
            marrUDFieldValue(eUDS.UDAmount2) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDAmount2))
            marrUDFieldValue(eUDS.UDAmount3) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDAmount3))
            marrUDFieldValue(eUDS.UDMarkToMarketFactor) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDMarkToMarketFactor))
            ' ValidTill, CreatedAt, LastUpdatedAt and FIELD2 all go through the same date
            ' converter, even though CreatedAt is created as a date-time column.
            marrUDFieldValue(eUDS.UDValidTill) = LocalDbUtilitySQL.GetSQLITEDateValue(Me.marrUDData(eUDS.UDValidTill))
            marrUDFieldValue(eUDS.UDCreatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDCreatedBy))
            marrUDFieldValue(eUDS.UDCreatedByLogin) = LocalDbUtilitySQL.GetSQLStringValue(Me.marrUDData(eUDS.UDCreatedByLogin))
            marrUDFieldValue(eUDS.UDCreatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(Me.marrUDData(eUDS.UDCreatedAt))
            marrUDFieldValue(eUDS.UDLastUpdatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDLastUpdatedBy))
            marrUDFieldValue(eUDS.UDLastUpdatedByLogin) = LocalDbUtilitySQL.GetSQLStringValue(Me.marrUDData(eUDS.UDLastUpdatedByLogin))
            marrUDFieldValue(eUDS.UDLastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(Me.marrUDData(eUDS.UDLastUpdatedAt))
            marrUDFieldValue(eUDS.UDFIELD1) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDFIELD1))
            marrUDFieldValue(eUDS.UDFIELD2) = LocalDbUtilitySQL.GetSQLITEDateValue(Me.marrUDData(eUDS.UDFIELD2))
            marrUDFieldValue(eUDS.UDFIELD3) = LocalDbUtilitySQL.GetSQLStringValue(Me.marrUDData(eUDS.UDFIELD3))
            marrUDFieldValue(eUDS.UDFIELD4) = LocalDbUtilitySQL.GetSQLStringValue(Me.marrUDData(eUDS.UDFIELD4))
            marrUDFieldValue(eUDS.UDROWSTATE) = LocalDbUtilitySQL.GetSQLNumericValue(Me.marrUDData(eUDS.UDROWSTATE))

            If blnAdd Then
                mstrInsertQuery = LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_USER_DEPOSITS, marrUDFieldsNames, marrUDFieldValue, mintUDCOLUMNS, True)
            Else
                ' Passing eUDS.UDID marks the Id column as the row key for the UPDATE.
                mstrInsertQuery = LocalDbUtilitySQL.GetUpdateQuery(Constants.General.TABLE_USER_DEPOSITS, marrUDFieldsNames, marrUDFieldValue, eUDS.UDID, mintUDCOLUMNS, True)
            End If
        Catch ex As Exception
            mstrInsertQuery = NULL_STRING
        End Try

        Return mstrInsertQuery
    End Function

    'This function returns a list of field names in the user deposit table
    Private Shared Function GetUDITEMSArray() As String()
        ' Names sit at the same eUDS positions as the values built in
        ' GetAssetStockInsertQueryDynamic, with slot 0 left empty, so the two arrays pair up index
        ' by index.
        Dim marrUDFieldsNames() As String

        ReDim marrUDFieldsNames(mintUDCOLUMNS)

        marrUDFieldsNames(eUDS.UDID) = UserDepositBean.f_Id
        marrUDFieldsNames(eUDS.UDSEQUENCEID) = UserDepositBean.f_SequenceId
        marrUDFieldsNames(eUDS.UDUSID) = UserDepositBean.f_UsId
        marrUDFieldsNames(eUDS.UDUSBackOfficeID) = UserDepositBean.f_UsBackOfficeId
        marrUDFieldsNames(eUDS.UDPFID) = UserDepositBean.f_ProfileId
        marrUDFieldsNames(eUDS.UDExchange) = UserDepositBean.f_Exchange
        marrUDFieldsNames(eUDS.UDMARKET) = UserDepositBean.f_Market
        marrUDFieldsNames(eUDS.UDSEGMENT) = UserDepositBean.f_Segment
        marrUDFieldsNames(eUDS.UDOrderType) = UserDepositBean.f_OrderType
        marrUDFieldsNames(eUDS.UDDeposit) = UserDepositBean.f_Deposit
        marrUDFieldsNames(eUDS.UDDepositLevel) = UserDepositBean.f_DepositLevel
        marrUDFieldsNames(eUDS.UDBankTransferAmount) = UserDepositBean.f_BankTransferAmount
        marrUDFieldsNames(eUDS.UDLedgerAmount) = UserDepositBean.f_LedgerAmount
        marrUDFieldsNames(eUDS.UDNonCashComponent) = UserDepositBean.f_NonCashComponent
        marrUDFieldsNames(eUDS.UDAmount1) = UserDepositBean.f_Amount1
        marrUDFieldsNames(eUDS.UDAmount2) = UserDepositBean.f_Amount2
        marrUDFieldsNames(eUDS.UDAmount3) = UserDepositBean.f_Amount3
        marrUDFieldsNames(eUDS.UDMarkToMarketFactor) = UserDepositBean.f_MarkToMarketFactor
        marrUDFieldsNames(eUDS.UDValidTill) = UserDepositBean.f_ValidTill
        marrUDFieldsNames(eUDS.UDCreatedBy) = UserDepositBean.f_CreatedBy
        marrUDFieldsNames(eUDS.UDCreatedByLogin) = UserDepositBean.f_CreatedByLogin
        marrUDFieldsNames(eUDS.UDCreatedAt) = UserDepositBean.f_CreatedAt
        marrUDFieldsNames(eUDS.UDLastUpdatedBy) = UserDepositBean.f_LastUpdatedBy
        marrUDFieldsNames(eUDS.UDLastUpdatedByLogin) = UserDepositBean.f_LastUpdatedByLogin
        marrUDFieldsNames(eUDS.UDLastUpdatedAt) = UserDepositBean.f_LastUpdatedAt
        marrUDFieldsNames(eUDS.UDFIELD1) = UserDepositBean.f_Field1
        marrUDFieldsNames(eUDS.UDFIELD2) = UserDepositBean.f_Field2
        marrUDFieldsNames(eUDS.UDFIELD3) = UserDepositBean.f_Field3
        marrUDFieldsNames(eUDS.UDFIELD4) = UserDepositBean.f_Field4
        marrUDFieldsNames(eUDS.UDROWSTATE) = UserDepositBean.f_RowState

        Return marrUDFieldsNames
    End Function

    ''' <summary>
    ''' Overload that discards the count of written records.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByVal pstrAppPath As String) As Boolean
        Dim mlngCount As Long
        Return SetUserDeposit(pobjConnection, plngUserIdForConnection, pstrUserDepositStream, mlngCount, pstrAppPath)
    End Function

    ''' <summary>
    ''' Stores every record of a deposit stream in one transaction. Each record with a non-blank Id
    ''' is copied into marrUDData, looked up by Id, and written as an update when found or as an
    ''' insert when not. plngCount rises by one per statement executed and is never reset here, so
    ''' it accumulates across calls. Any exception rolls back all records of the stream, stores the
    ''' message and returns False.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrUserDepositStream As String, ByRef plngCount As Long, ByVal pstrAppPath As String) As Boolean
        Dim mobjSqlTransaction As SqlClient.SqlTransaction = Nothing
        Dim myRecordSplitter As RecordSplitter.RecordHelper

        Dim mstrQuery As String
        Dim mstrUDInsertQuery As String
        Dim mblnReturn As Boolean

        Dim mintIndex As Integer

        Dim mobjReader As SqlClient.SqlDataReader
        Dim mobjSqlCommand As SqlClient.SqlCommand

        mblnReturn = False
        mstrErrorMessage = Nothing

        Try
            ' When opening reports False, it tries to create the table on the connection; either
            ' outcome carries on to the stream processing.
            If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, NULL_STRING) Then
                If Not OpenUDTable(pobjConnection, plngUserIdForConnection) Then
                End If
            End If

            ' Drops a header record. Example: a stream starting with 10, the column separator,
            ' header fields, the record separator and then two deposit rows is cut down to just
            ' the two rows. A matching stream with no record separator becomes empty and so stores
            ' nothing.
            If pstrUserDepositStream.StartsWith(CStr(NO_USER_DEPOSIT_DOWNLOAD) & COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(CStr(DELTA_USER_DEPOSIT_DOWNLOAD) & COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(CStr(FULL_USER_DEPOSIT_DOWNLOAD) & COLUMNSEPARATOR) Or pstrUserDepositStream.StartsWith(REQUEST_FUTURE_EXPIRY & COLUMNSEPARATOR) Then
                mintIndex = pstrUserDepositStream.IndexOf(General.RECORDSEPARATOR)
                If mintIndex < 0 Then
                    pstrUserDepositStream = NULL_STRING
                Else
                    pstrUserDepositStream = pstrUserDepositStream.Substring(mintIndex + 1)
                End If
            End If
            myRecordSplitter = New RecordSplitter.RecordHelper(pstrUserDepositStream)
            ' All lookups and writes below run inside this one transaction, so a failure part-way
            ' leaves the table as it was.
            mobjSqlTransaction = pobjConnection.BeginTransaction()
            For count As Integer = 0 To (myRecordSplitter.getRecords.Length - 1)
                ' Records are read by eUDS position, so field 0 of each record is never used.
                ' Records with a missing or blank Id are skipped without counting.
                If myRecordSplitter.getField(count, eUDS.UDID) IsNot Nothing Then
                    If myRecordSplitter.getField(count, eUDS.UDID).Trim() <> NULL_STRING Then
                        ' A fresh array per record keeps a short record from inheriting fields of
                        ' the previous one.
                        marrUDData = New String(mintUDCOLUMNS) {}

                        marrUDData(eUDS.UDID) = myRecordSplitter.getField(count, eUDS.UDID)
                        marrUDData(eUDS.UDSEQUENCEID) = myRecordSplitter.getField(count, eUDS.UDSEQUENCEID)
                        marrUDData(eUDS.UDUSID) = myRecordSplitter.getField(count, eUDS.UDUSID)
                        marrUDData(eUDS.UDUSBackOfficeID) = myRecordSplitter.getField(count, eUDS.UDUSBackOfficeID)
                        marrUDData(eUDS.UDPFID) = myRecordSplitter.getField(count, eUDS.UDPFID)
                        marrUDData(eUDS.UDExchange) = myRecordSplitter.getField(count, eUDS.UDExchange)
                        marrUDData(eUDS.UDMARKET) = myRecordSplitter.getField(count, eUDS.UDMARKET)
                        marrUDData(eUDS.UDSEGMENT) = myRecordSplitter.getField(count, eUDS.UDSEGMENT)
                        marrUDData(eUDS.UDOrderType) = myRecordSplitter.getField(count, eUDS.UDOrderType)
                        marrUDData(eUDS.UDDeposit) = myRecordSplitter.getField(count, eUDS.UDDeposit)
                        marrUDData(eUDS.UDDepositLevel) = myRecordSplitter.getField(count, eUDS.UDDepositLevel)
                        marrUDData(eUDS.UDBankTransferAmount) = myRecordSplitter.getField(count, eUDS.UDBankTransferAmount)
                        marrUDData(eUDS.UDLedgerAmount) = myRecordSplitter.getField(count, eUDS.UDLedgerAmount)
                        marrUDData(eUDS.UDNonCashComponent) = myRecordSplitter.getField(count, eUDS.UDNonCashComponent)
                        marrUDData(eUDS.UDAmount1) = myRecordSplitter.getField(count, eUDS.UDAmount1)
                        marrUDData(eUDS.UDAmount2) = myRecordSplitter.getField(count, eUDS.UDAmount2)
                        marrUDData(eUDS.UDAmount3) = myRecordSplitter.getField(count, eUDS.UDAmount3)
                        marrUDData(eUDS.UDMarkToMarketFactor) = myRecordSplitter.getField(count, eUDS.UDMarkToMarketFactor)
                        marrUDData(eUDS.UDValidTill) = myRecordSplitter.getField(count, eUDS.UDValidTill)
                        marrUDData(eUDS.UDCreatedBy) = myRecordSplitter.getField(count, eUDS.UDCreatedBy)
                        marrUDData(eUDS.UDCreatedByLogin) = myRecordSplitter.getField(count, eUDS.UDCreatedByLogin)
                        marrUDData(eUDS.UDCreatedAt) = myRecordSplitter.getField(count, eUDS.UDCreatedAt)
                        marrUDData(eUDS.UDLastUpdatedBy) = myRecordSplitter.getField(count, eUDS.UDLastUpdatedBy)
                        marrUDData(eUDS.UDLastUpdatedByLogin) = myRecordSplitter.getField(count, eUDS.UDLastUpdatedByLogin)
                        marrUDData(eUDS.UDLastUpdatedAt) = myRecordSplitter.getField(count, eUDS.UDLastUpdatedAt)
                        marrUDData(eUDS.UDFIELD1) = myRecordSplitter.getField(count, eUDS.UDFIELD1)
                        marrUDData(eUDS.UDFIELD2) = myRecordSplitter.getField(count, eUDS.UDFIELD2)
                        marrUDData(eUDS.UDFIELD3) = myRecordSplitter.getField(count, eUDS.UDFIELD3)
                        marrUDData(eUDS.UDFIELD4) = myRecordSplitter.getField(count, eUDS.UDFIELD4)
                        marrUDData(eUDS.UDROWSTATE) = myRecordSplitter.getField(count, eUDS.UDROWSTATE)

                        ' The Id is bound as a parameter rather than joined into the query text.
                        mstrQuery = SELECT_ & UserDepositBean.f_Id & _FROM_ & Constants.General.TABLE_USER_DEPOSITS & _WHERE_ & UserDepositBean.f_Id & EQUAL_TO & "@Id"

                        mobjSqlCommand = pobjConnection.CreateCommand
                        mobjSqlCommand.Transaction = mobjSqlTransaction
                        mobjSqlCommand.CommandText = mstrQuery
                        mobjSqlCommand.Parameters.AddWithValue("@Id", marrUDData(eUDS.UDID))
                        mobjReader = mobjSqlCommand.ExecuteReader()

                        ' Any row means the Id exists, so an update follows. The reader is drained
                        ' and closed before the write, because SqlClient by default allows only
                        ' one open reader per connection, and the write uses the same connection.
                        If mobjReader.Read Then
                            While mobjReader.Read
                            End While
                            mobjReader.Close()
                            mstrUDInsertQuery = GetAssetStockInsertQueryDynamic(False)
                        Else
                            mobjReader.Close()
                            mstrUDInsertQuery = GetAssetStockInsertQueryDynamic(True)
                        End If

                        If mstrUDInsertQuery <> NULL_STRING Then
                            ' Receives the command that already carries the transaction.
                            LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, mstrUDInsertQuery, mobjSqlCommand)
                            plngCount += 1
                        Else
                            ' A record whose statement could not be built is skipped, and the rest
                            ' of the stream still commits.
                            System.Console.WriteLine("Error in Set User Deposit")
                        End If
                    End If
                End If
            Next

            mobjSqlTransaction.Commit()
            mblnReturn = True

        Catch ex As Exception
            System.Console.WriteLine(ex.Message)
            mstrErrorMessage = ex.Message
            ' Rollback only happens once BeginTransaction has been reached; a failure while
            ' opening or splitting leaves nothing to undo.
            If mobjSqlTransaction IsNot Nothing Then
                mobjSqlTransaction.Rollback()
            End If
        Finally
            If mobjSqlTransaction IsNot Nothing Then
                mobjSqlTransaction = Nothing
            End If
        End Try

        Return mblnReturn
    End Function

    ''' <summary>
    ''' Returns every SequenceId in the table joined by COMMADELIMITER; for example, rows 5, 7 and 9
    ''' give 5,7,9. An empty table gives NULL_STRING. Errors are shown in a dialog rather than
    ''' thrown and also yield NULL_STRING.
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlClient.SqlConnection) As String
        Dim mobjSqlCommand As SqlClient.SqlCommand = Nothing
        Dim mobjSQLiteReader As SqlClient.SqlDataReader = Nothing
        Dim mstrBuilder As New System.Text.StringBuilder
        Dim lstrReturnValue As String = NULL_STRING

        Try
            mobjSqlCommand = pobjConnection.CreateCommand
            mobjSqlCommand.CommandText = SELECT_ & UserDepositBean.f_SequenceId & _FROM_ & Constants.General.TABLE_USER_DEPOSITS

            mobjSQLiteReader = mobjSqlCommand.ExecuteReader()

            While mobjSQLiteReader.Read()
                mstrBuilder.Append(CStr(mobjSQLiteReader.GetValue(0))).Append(COMMADELIMITER)
            End While

            If mstrBuilder.Length() > 0 Then
                ' Cuts the trailing delimiter after the last value. Only one character is removed,
                ' so this relies on COMMADELIMITER being a single character.
                lstrReturnValue = mstrBuilder.ToString().Substring(0, mstrBuilder.Length() - 1)
            End If

        Catch ex As Exception
            MyMessage.Show(FAILED_TO_GET_USERDEPOSIT_IDS & ex.Message, NULL_STRING, FAILED_DIALOG_CAPTION, CommonDialog.CustomDialogIcons.Error)
            Return lstrReturnValue
        Finally
            If mobjSqlCommand IsNot Nothing Then
                mobjSqlCommand = Nothing
            End If
            ' Runs even after the Return in the Catch block. Any reader still open is drained and
            ' closed so the connection can take further commands.
            If mobjSQLiteReader IsNot Nothing Then
                If Not mobjSQLiteReader.IsClosed Then
                    While mobjSQLiteReader.Read()
                    End While
                    mobjSQLiteReader.Close()
                End If
                mobjSQLiteReader = Nothing
            End If
        End Try

        Return lstrReturnValue
    End Function

    ''' <summary>
    ''' Returns the largest SequenceId, or 0 when the table is empty (MAX yields DBNull) or the
    ''' query throws. The scalar is turned into text and then parsed as a Long outside the Try, so
    ''' text that isn't a whole number throws to the caller.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlClient.SqlConnection) As Long
        Dim mstrSelect As New System.Text.StringBuilder
        Dim mobjSqlCommand As SqlClient.SqlCommand = Nothing
        Dim mstrMaxId As String
        Dim mobjValue As Object

        Try
            mstrSelect.Append(SELECT_ & MAX_).Append(UserDepositBean.f_SequenceId).Append(CLOSEROUNDBRACKET & _FROM_).Append(Constants.General.TABLE_USER_DEPOSITS)

            mobjSqlCommand = pobjConnection.CreateCommand()
            mobjSqlCommand.CommandText = mstrSelect.ToString()
            mobjValue = mobjSqlCommand.ExecuteScalar()
            If mobjValue Is DBNull.Value Then
                mstrMaxId = CStr(0)
            Else
                mstrMaxId = CType(mobjValue, String)
            End If
        Catch ex As Exception
            Logger.WriteLog(FAILED_TO_DELETE_USERDEPOSIT_BY_ID & ex.Message)
            mstrMaxId = CStr(0)
        Finally
            If mobjSqlCommand IsNot Nothing Then
                mobjSqlCommand.Dispose()
            End If
            mobjSqlCommand = Nothing
        End Try

        Return Long.Parse(mstrMaxId)
    End Function

    ''' <summary>
    ''' Sequence id of the record last loaded into marrUDData. Returns 0 when there is no record,
    ''' the array is too short, or the field is missing or blank. A non-numeric value makes
    ''' Long.Parse throw.
    ''' </summary>
    Public ReadOnly Property UDSequenceId() As Long
        Get
            Dim mlngSequenceId As Long
            If marrUDData IsNot Nothing Then
                If marrUDData.Length >= mintUDCOLUMNS Then
                    If marrUDData(eUDS.UDSEQUENCEID) IsNot Nothing Then
                        If marrUDData(eUDS.UDSEQUENCEID).Trim.Length > 0 Then
                            mlngSequenceId = Long.Parse(Me.marrUDData(eUDS.UDSEQUENCEID))
                        Else
                            mlngSequenceId = 0
                        End If
                    Else
                        mlngSequenceId = 0
                    End If
                Else
                    mlngSequenceId = 0
                End If
            Else
                mlngSequenceId = 0
            End If
            Return mlngSequenceId
        End Get
    End Property

    ''' <summary>
    ''' Delta download with no exclude list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlClient.SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, NULL_STRING, plngCount)
    End Function

    ''' <summary>
    ''' Downloads deposits in batches and stores each batch through SetUserDeposit until a batch
    ''' comes back short. Each request sends the start and last sequence ids, the batch size and an
    ''' exclusion list; only the first four of the six parameter slots are filled. Returns the
    ''' result of the last SetUserDeposit call, or False when the response lacks the expected
    ''' header.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlClient.SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartUserDepositIndex As String, ByVal pstrLastUserDepositIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
        Dim mstrParamName(5) As String
        Dim mstrParamValue(5) As String

        Dim mstrDownloadedData As String
        Dim mobjRecordHelper As RecordSplitter.RecordHelper

        Dim mblnReturn As Boolean = False
        Dim mblnSuccess As Boolean = False
        Dim mintRetries As Integer = RETRY_ATTEMPTS
        mstrErrorMessage = Nothing
        Try
            mstrParamName(0) = UserDepositBean.f_SequenceId
            mstrParamName(1) = NEXT_ & UserDepositBean.f_SequenceId
            mstrParamName(2) = PARAMDELTABATCHSIZE
            mstrParamName(3) = EXCLUDE_ & UserDepositBean.f_SequenceId

            mstrParamValue(0) = pstrStartUserDepositIndex
            mstrParamValue(1) = pstrLastUserDepositIndex
            mstrParamValue(2) = CStr(BATCH_SIZE)
            mstrParamValue(3) = pstrExcludeList

            While mblnSuccess = False
                Try
                    mstrDownloadedData = pobjGetDataForStocks.GetDataFromServer(URL_DELTA_DOWNLOAD_USER_DEPOSITS, mstrParamName, mstrParamValue, False, Nothing)
                    ' The retry budget counts consecutive failures only, because each successful
                    ' server call restores it. With three attempts allowed, three exceptions in a
                    ' row end the loop, while isolated ones do not.
                    mintRetries = RETRY_ATTEMPTS
                    mobjRecordHelper = New RecordSplitter.RecordHelper(mstrDownloadedData)
                    ' The first field of the first record must be the REQUEST_FUTURE_EXPIRY
                    ' marker. SetUserDeposit recognises the same marker and strips this header
                    ' before storing.
                    If mobjRecordHelper.getField(0, 0).Equals(REQUEST_FUTURE_EXPIRY) Then
                        mblnReturn = SetUserDeposit(pobjConnection, plngUserId, mstrDownloadedData, plngCount, NULL_STRING)
                        ' Stops on a failed store, a zero BATCH_SIZE, or a header count in field 2
                        ' below BATCH_SIZE. Example: with BATCH_SIZE 500, a count of 500 asks for
                        ' the next batch, while 120 ends the loop. Or does not short-circuit, so
                        ' the count is parsed even when BATCH_SIZE is 0, and a non-numeric count
                        ' goes to the retry path. mintRetries was just restored, so its test holds
                        ' only when RETRY_ATTEMPTS is 0.
                        If Not mblnReturn OrElse (BATCH_SIZE = 0 Or Integer.Parse(mobjRecordHelper.getField(0, 2)) < BATCH_SIZE Or mintRetries = 0) Then
                            mblnSuccess = True
                        Else
                            ' marrUDData still holds the last record SetUserDeposit copied, so its
                            ' sequence id becomes the start of the next request.
                            mstrParamValue(0) = marrUDData(eUDS.UDSEQUENCEID)
                        End If
                    Else
                        mblnReturn = False
                        mblnSuccess = True
                    End If
                Catch ex As Exception
                    ' A failed request, parse or store leaves the parameters unchanged, so the
                    ' same batch is requested again; mblnReturn keeps its previous value.
                    mintRetries = mintRetries - 1
                    If mintRetries <= 0 Then
                        mblnSuccess = True
                    End If
                End Try
            End While
        Catch ex As Exception
            Logger.WriteLog(FAILED_TO_DOWNLOAD_INSTRUMENTS & ex.Message)
            mstrErrorMessage = ex.Message
        End Try

        Return mblnReturn
    End Function

    ''' <summary>
    ''' Stores each cached stream in turn. And (not AndAlso) keeps calling SetUserDeposit after a
    ''' failure, so the result is True only when every item succeeded, and True for an empty
    ''' collection. Each call clears the error message first, so getErrorMessage reflects only the
    ''' last item.
    ''' </summary>
    Public Function SetUserDeposit(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjUserDepositCache As Collection) As Boolean
        Dim i As Integer
        Dim mstrUserDeposit As String
        Dim mblnReturn As Boolean = True

        For i = 1 To pobjUserDepositCache.Count()
            mstrUserDeposit = CStr(pobjUserDepositCache.Item(i))
            mblnReturn = mblnReturn And SetUserDeposit(pobjConnection, plngUserIdForConnection, mstrUserDeposit, NULL_STRING)
        Next

        ' The caller's collection is replaced by an empty one even when some items failed, so
        ' those streams are not kept for another try.
        pobjUserDepositCache = New Collection

        Return mblnReturn
    End Function
    ''' <summary>
    ''' Nothing after a call that succeeded, since SetUserDeposit and PerformDeltaDownload both
    ''' clear it first. PerformDeltaDownload clears it before calling SetUserDeposit, so a store
    ''' failure during a download is still reported here.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function
End Class
End Namespace
