' Writes per-security trade statistics (tokens, names, prices, volumes, audit columns) into a SQL
' Server table named by General.TABLE_SECURITY_BY_MINUTE. OpenTable and CreateTable make sure the
' table exists, building its column definitions by position. SetScripRates splits a delimited text
' stream into records and copies each record's fields into m_values_table. GetInsertQuery then
' pairs that array with the column names from GetKeys to build one INSERT per record. The enum
' values are the shared index scheme for column definitions, keys, values and record field
' positions, so positions 1 to 32 must line up in all four, while GetMAXId reads back the highest
' stored Id.
Imports System.Data.SqlClient
Imports Constants
Imports Utilities
Imports Infrastructure

Namespace ZALRORO
''' <summary>
''' The Shared members handle table setup and the Id lookup. SetScripRates needs an instance because
''' the per-record values live in the instance field m_values_table.
''' </summary>
Public Class SecurityByMinute
    ''' <summary>
    ''' Values start at 1, so slot 0 of every 0 To 33 array below stays empty, and TotalFields (33)
    ''' only marks the end and has no column. Inserting or reordering a member shifts every later
    ''' index in CreateTable, GetKeys, GetInsertQuery and the record field positions read by
    ''' SetScripRates.
    ''' </summary>
    Private Enum enmSecurityByMinuteFields
        Id = 1
        ExId
        SegmentId
        Token
        NseToken
        ZalvitroToken
        InstrumentName
        Symbol
        Series
        ExpiryDate
        StrikePrice
        OptionType
        VolumeTradedToday
        ValueTradedToday
        AverageTradePrice
        LastTradePrice
        OpenPrice
        ClosePrice
        HighPrice
        LowPrice
        Day
        PercentageChangeInPrice
        NumberOfTradesToday
        CreatedBy
        CreatedAt
        LastUpdatedBy
        LastUpdatedAt
        Field1
        Field2
        Field3
        Field4
        ''' <summary>
        ''' RowState is 32, the last real column and the highest record field position SetScripRates
        ''' copies.
        ''' </summary>
        RowState
        TotalFields
    End Enum
    ''' <summary>
    ''' When pblnCheckTable is False it returns True at once without opening or checking anything.
    ''' Otherwise it may open the connection, which flows back to the caller through ByRef, and
    ''' creates the table if it is missing.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                ' A connection is opened only when the caller passed Nothing; an existing
                ' connection is used as it is.
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "")
                End If
                ' If opening left the connection as Nothing, control falls through to the Return
                ' False below.
                If Not pobjConnection Is Nothing Then
                    'Check whether the table exists
                    If LocalDbUtilitySQL.DoesTableExist(General.TABLE_SECURITY_BY_MINUTE, pobjConnection) = False Then
                        'Create the table
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
                Return False
            End If
            ' Reached only when pblnCheckTable is False.
            Return True
        Catch objExcp As Exception
            ' Failures in opening, the existence check or table creation all end up here and are
            ' reported as False rather than thrown.
            Logger.WriteLog("Error in SecurityByMinute.OpenTable: " & objExcp.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds one "column type" definition per enum position and hands the array to GetCreateQuery,
    ''' then creates the table through the user-specific helper.
    ''' </summary>
    Private Shared Function CreateTable(ByRef objConnection As SqlClient.SqlConnection, ByVal lngUserIdForConnection As Long) As Boolean
        ' 34 slots indexed by enum value; slots 0 and 33 are never filled.
        Dim strFields(0 To 33) As String
        Dim strReturn As String
        strFields(enmSecurityByMinuteFields.Id) = Constants.SecurityByMinute.f_Id & " integer"
        strFields(enmSecurityByMinuteFields.ExId) = Constants.SecurityByMinute.f_ExId & " varchar(10)"
        strFields(enmSecurityByMinuteFields.SegmentId) = Constants.SecurityByMinute.f_SegmentId & " varchar(10)"
        strFields(enmSecurityByMinuteFields.Token) = Constants.SecurityByMinute.f_Token & " varchar(20)"
        strFields(enmSecurityByMinuteFields.NseToken) = Constants.SecurityByMinute.f_NseToken & " varchar(20)"
        strFields(enmSecurityByMinuteFields.ZalvitroToken) = Constants.SecurityByMinute.f_ZalvitroToken & " varchar(20)"
        strFields(enmSecurityByMinuteFields.InstrumentName) = Constants.SecurityByMinute.f_InstrumentName & " nvarchar(50)"
        strFields(enmSecurityByMinuteFields.Symbol) = Constants.SecurityByMinute.f_Symbol & " nvarchar(50)"
        strFields(enmSecurityByMinuteFields.Series) = Constants.SecurityByMinute.f_Series & " nvarchar(50)"
        ' ExpiryDate and StrikePrice are integer columns; GetInsertQuery formats their values with
        ' the numeric helper.
        strFields(enmSecurityByMinuteFields.ExpiryDate) = Constants.SecurityByMinute.f_ExpiryDate & " integer"
        strFields(enmSecurityByMinuteFields.StrikePrice) = Constants.SecurityByMinute.f_StrikePrice & " integer"
        strFields(enmSecurityByMinuteFields.OptionType) = Constants.SecurityByMinute.f_OptionType & " varchar(10)"
        strFields(enmSecurityByMinuteFields.VolumeTradedToday) = Constants.SecurityByMinute.f_VolumeTradedToday & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.ValueTradedToday) = Constants.SecurityByMinute.f_ValueTradedToday & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.AverageTradePrice) = Constants.SecurityByMinute.f_AverageTradePrice & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.LastTradePrice) = Constants.SecurityByMinute.f_LastTradePrice & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.OpenPrice) = Constants.SecurityByMinute.f_OpenPrice & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.ClosePrice) = Constants.SecurityByMinute.f_ClosePrice & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.HighPrice) = Constants.SecurityByMinute.f_HighPrice & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.LowPrice) = Constants.SecurityByMinute.f_LowPrice & " numeric(18,2)"
        ' Day and the other datetime columns get their values through GetSQLITEDateValue in
        ' GetInsertQuery.
        strFields(enmSecurityByMinuteFields.Day) = Constants.SecurityByMinute.f_Day & " datetime"
        strFields(enmSecurityByMinuteFields.PercentageChangeInPrice) = Constants.SecurityByMinute.f_PercentageChangeInPrice & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.NumberOfTradesToday) = Constants.SecurityByMinute.f_NumberOfTradesToday & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.CreatedBy) = Constants.SecurityByMinute.f_CreatedBy & " integer"
        strFields(enmSecurityByMinuteFields.CreatedAt) = Constants.SecurityByMinute.f_CreatedAt & " datetime"
        strFields(enmSecurityByMinuteFields.LastUpdatedBy) = Constants.SecurityByMinute.f_LastUpdatedBy & " integer"
        strFields(enmSecurityByMinuteFields.LastUpdatedAt) = Constants.SecurityByMinute.f_LastUpdatedAt & " datetime"
        strFields(enmSecurityByMinuteFields.Field1) = Constants.SecurityByMinute.f_Field1 & " numeric(18,2)"
        strFields(enmSecurityByMinuteFields.Field2) = Constants.SecurityByMinute.f_Field2 & " datetime"
        strFields(enmSecurityByMinuteFields.Field3) = Constants.SecurityByMinute.f_Field3 & " varchar(50)"
        strFields(enmSecurityByMinuteFields.Field4) = Constants.SecurityByMinute.f_Field4 & " varchar(50)"
        strFields(enmSecurityByMinuteFields.RowState) = Constants.SecurityByMinute.f_RowState & " integer"
        Try
            ' The same 33 is passed to GetInsertQuery, so both helpers receive arrays laid out
            ' identically.
            strReturn = LocalDbUtilitySQL.GetCreateQuery(General.TABLE_SECURITY_BY_MINUTE, strFields, 33)
            ' An empty query from GetCreateQuery counts as failure and returns False without
            ' touching the database.
            If Not strReturn = "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(objConnection, lngUserIdForConnection, strReturn, General.DATABASE_TRANSACTION, General.TABLE_SECURITY_BY_MINUTE)
            End If
            Return False
        Catch excp As Exception
            Logger.WriteLog("Error in SecurityByMinute.CreateTable: " & excp.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the largest Id in the table, or 0 when the table is empty or the query fails. The
    ''' caller owns the connection, which must already be open.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlClient.SqlConnection) As Long
        Dim strSql As New System.Text.StringBuilder
        Dim objCommand As SqlCommand = Nothing
        Dim objValue As Object
        Dim strValue As String
        Try
            ' MAX is an aggregate, so even an empty table yields one row, holding NULL.
            strSql.Append("SELECT MAX(").Append(Constants.SecurityByMinute.f_Id).Append(") FROM ").Append(Constants.General.TABLE_SECURITY_BY_MINUTE)
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = strSql.ToString
            objValue = objCommand.ExecuteScalar
            ' An empty table gives DBNull, which becomes the string "0".
            If objValue Is DBNull.Value Then
                strValue = 0
            Else
                ' Implicit conversion to String; a stored 42 becomes "42" and is parsed back to 42
                ' on return.
                strValue = objValue
            End If
        Catch objExcp As Exception
            Logger.WriteLog("Error in SecurityByMinute.GetMAXId: " & objExcp.Message)
            ' Any failure, including a Nothing connection or a missing table, is logged and yields
            ' 0.
            strValue = 0
        Finally
            ' The command is disposed whether or not the query failed; the connection is left open
            ' for the caller.
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
        End Try
        Return Long.Parse(strValue)
    End Function
    ''' <summary>
    ''' Per-record values indexed by enum position. SetScripRates replaces it with a fresh array for
    ''' each record before GetInsertQuery reads it, so GetInsertQuery is only meaningful after that
    ''' fill, and two calls running at once on one instance would overwrite each other's record.
    ''' </summary>
    Dim m_values_table() As String
    ''' <summary>
    ''' Formats each value in m_values_table according to its column kind and passes names and
    ''' values, index for index, to the shared insert builder. Returns "" on failure.
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim strKeys(0 To 33) As String
        Dim strValues(0 To 33) As String
        ' The array allocated just above is replaced by the one GetKeys returns.
        strKeys = GetKeys()
        Try
            ' Index i of strValues must pair with index i of strKeys, so each assignment uses the
            ' same enum member on both sides.
            strValues(enmSecurityByMinuteFields.Id) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.Id))
            strValues(enmSecurityByMinuteFields.ExId) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.ExId))
            strValues(enmSecurityByMinuteFields.SegmentId) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.SegmentId))
            strValues(enmSecurityByMinuteFields.Token) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.Token))
            strValues(enmSecurityByMinuteFields.NseToken) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.NseToken))
            strValues(enmSecurityByMinuteFields.ZalvitroToken) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.ZalvitroToken))
            ' InstrumentName, Symbol, Series, OptionType, Field3 and Field4 are the only values
            ' formatted by the string helper.
            strValues(enmSecurityByMinuteFields.InstrumentName) = LocalDbUtilitySQL.GetSQLStringValue(m_values_table(enmSecurityByMinuteFields.InstrumentName))
            strValues(enmSecurityByMinuteFields.Symbol) = LocalDbUtilitySQL.GetSQLStringValue(m_values_table(enmSecurityByMinuteFields.Symbol))
            strValues(enmSecurityByMinuteFields.Series) = LocalDbUtilitySQL.GetSQLStringValue(m_values_table(enmSecurityByMinuteFields.Series))
            strValues(enmSecurityByMinuteFields.ExpiryDate) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.ExpiryDate))
            strValues(enmSecurityByMinuteFields.StrikePrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.StrikePrice))
            strValues(enmSecurityByMinuteFields.OptionType) = LocalDbUtilitySQL.GetSQLStringValue(m_values_table(enmSecurityByMinuteFields.OptionType))
            strValues(enmSecurityByMinuteFields.VolumeTradedToday) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.VolumeTradedToday))
            strValues(enmSecurityByMinuteFields.ValueTradedToday) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.ValueTradedToday))
            strValues(enmSecurityByMinuteFields.AverageTradePrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.AverageTradePrice))
            strValues(enmSecurityByMinuteFields.LastTradePrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.LastTradePrice))
            strValues(enmSecurityByMinuteFields.OpenPrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.OpenPrice))
            strValues(enmSecurityByMinuteFields.ClosePrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.ClosePrice))
            strValues(enmSecurityByMinuteFields.HighPrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.HighPrice))
            strValues(enmSecurityByMinuteFields.LowPrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.LowPrice))
            ' Day, CreatedAt, LastUpdatedAt and Field2 are the values formatted by the date
            ' helper.
            strValues(enmSecurityByMinuteFields.Day) = LocalDbUtilitySQL.GetSQLITEDateValue(m_values_table(enmSecurityByMinuteFields.Day))
            strValues(enmSecurityByMinuteFields.PercentageChangeInPrice) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.PercentageChangeInPrice))
            strValues(enmSecurityByMinuteFields.NumberOfTradesToday) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.NumberOfTradesToday))
            strValues(enmSecurityByMinuteFields.CreatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.CreatedBy))
            strValues(enmSecurityByMinuteFields.CreatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(m_values_table(enmSecurityByMinuteFields.CreatedAt))
            strValues(enmSecurityByMinuteFields.LastUpdatedBy) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.LastUpdatedBy))
            strValues(enmSecurityByMinuteFields.LastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(m_values_table(enmSecurityByMinuteFields.LastUpdatedAt))
            strValues(enmSecurityByMinuteFields.Field1) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.Field1))
            strValues(enmSecurityByMinuteFields.Field2) = LocalDbUtilitySQL.GetSQLITEDateValue(m_values_table(enmSecurityByMinuteFields.Field2))
            strValues(enmSecurityByMinuteFields.Field3) = LocalDbUtilitySQL.GetSQLStringValue(m_values_table(enmSecurityByMinuteFields.Field3))
            strValues(enmSecurityByMinuteFields.Field4) = LocalDbUtilitySQL.GetSQLStringValue(m_values_table(enmSecurityByMinuteFields.Field4))
            strValues(enmSecurityByMinuteFields.RowState) = LocalDbUtilitySQL.GetSQLNumericValue(m_values_table(enmSecurityByMinuteFields.RowState))
            ' Uses the same 33 as CreateTable, so keys and values stay aligned with the table
            ' definition.
            Return LocalDbUtilitySQL.GetInsertQuery(General.TABLE_SECURITY_BY_MINUTE, strKeys, strValues, 33, True)
        Catch excp As Exception
            ' After logging, execution falls through to return "", which SetScripRates treats as a
            ' bad record and skips.
            Logger.WriteLog("Error in SecurityByMinute.GetInsertQuery: " & excp.Message)
        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Column names by enum position, matching the definitions in CreateTable. It is Shared and
    ''' uses no instance state.
    ''' </summary>
    Private Shared Function GetKeys() As String()
        Dim strKeys(0 To 33) As String
        strKeys(enmSecurityByMinuteFields.Id) = Constants.SecurityByMinute.f_Id
        strKeys(enmSecurityByMinuteFields.ExId) = Constants.SecurityByMinute.f_ExId
        strKeys(enmSecurityByMinuteFields.SegmentId) = Constants.SecurityByMinute.f_SegmentId
        strKeys(enmSecurityByMinuteFields.Token) = Constants.SecurityByMinute.f_Token
        strKeys(enmSecurityByMinuteFields.NseToken) = Constants.SecurityByMinute.f_NseToken
        strKeys(enmSecurityByMinuteFields.ZalvitroToken) = Constants.SecurityByMinute.f_ZalvitroToken
        strKeys(enmSecurityByMinuteFields.InstrumentName) = Constants.SecurityByMinute.f_InstrumentName
        strKeys(enmSecurityByMinuteFields.Symbol) = Constants.SecurityByMinute.f_Symbol
        strKeys(enmSecurityByMinuteFields.Series) = Constants.SecurityByMinute.f_Series
        strKeys(enmSecurityByMinuteFields.ExpiryDate) = Constants.SecurityByMinute.f_ExpiryDate
        strKeys(enmSecurityByMinuteFields.StrikePrice) = Constants.SecurityByMinute.f_StrikePrice
        strKeys(enmSecurityByMinuteFields.OptionType) = Constants.SecurityByMinute.f_OptionType
        strKeys(enmSecurityByMinuteFields.VolumeTradedToday) = Constants.SecurityByMinute.f_VolumeTradedToday
        strKeys(enmSecurityByMinuteFields.ValueTradedToday) = Constants.SecurityByMinute.f_ValueTradedToday
        strKeys(enmSecurityByMinuteFields.AverageTradePrice) = Constants.SecurityByMinute.f_AverageTradePrice
        strKeys(enmSecurityByMinuteFields.LastTradePrice) = Constants.SecurityByMinute.f_LastTradePrice
        strKeys(enmSecurityByMinuteFields.OpenPrice) = Constants.SecurityByMinute.f_OpenPrice
        strKeys(enmSecurityByMinuteFields.ClosePrice) = Constants.SecurityByMinute.f_ClosePrice
        strKeys(enmSecurityByMinuteFields.HighPrice) = Constants.SecurityByMinute.f_HighPrice
        strKeys(enmSecurityByMinuteFields.LowPrice) = Constants.SecurityByMinute.f_LowPrice
        strKeys(enmSecurityByMinuteFields.Day) = Constants.SecurityByMinute.f_Day
        strKeys(enmSecurityByMinuteFields.PercentageChangeInPrice) = Constants.SecurityByMinute.f_PercentageChangeInPrice
        strKeys(enmSecurityByMinuteFields.NumberOfTradesToday) = Constants.SecurityByMinute.f_NumberOfTradesToday
        strKeys(enmSecurityByMinuteFields.CreatedBy) = Constants.SecurityByMinute.f_CreatedBy
        strKeys(enmSecurityByMinuteFields.CreatedAt) = Constants.SecurityByMinute.f_CreatedAt
        strKeys(enmSecurityByMinuteFields.LastUpdatedBy) = Constants.SecurityByMinute.f_LastUpdatedBy
        strKeys(enmSecurityByMinuteFields.LastUpdatedAt) = Constants.SecurityByMinute.f_LastUpdatedAt
        strKeys(enmSecurityByMinuteFields.Field1) = Constants.SecurityByMinute.f_Field1
        strKeys(enmSecurityByMinuteFields.Field2) = Constants.SecurityByMinute.f_Field2
        strKeys(enmSecurityByMinuteFields.Field3) = Constants.SecurityByMinute.f_Field3
        strKeys(enmSecurityByMinuteFields.Field4) = Constants.SecurityByMinute.f_Field4
        strKeys(enmSecurityByMinuteFields.RowState) = Constants.SecurityByMinute.f_RowState
        Return strKeys
    End Function
    ''' <summary>
    ''' Parses a stream of records and inserts one row per record whose first field is present. It
    ''' opens the user's database through the ByRef connection first.
    ''' </summary>
    Public Sub SetScripRates(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrScripRatesStream As String)
        Dim lngIndex, intIndex As Integer
        Dim strQuery As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try
            ' When opening reports False, CreateTable is tried with whatever connection is now
            ' held; its result does not change what happens next.
            If LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "") = False Then
                If CreateTable(pobjConnection, plngUserIdForConnection) = False Then
                End If
            End If
            ' A stream beginning with "XX" and the column separator carries a leading header
            ' record; everything up to and including the first record separator is dropped. If no
            ' record separator exists, IndexOf gives -1 and Substring(0) keeps the whole stream.
            If pstrScripRatesStream.StartsWith("XX" & Constants.StockConstants.COLUMNSEPARATOR) Then
                intIndex = pstrScripRatesStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
                pstrScripRatesStream = pstrScripRatesStream.Substring(intIndex + 1)
            End If
            ' RecordHelper splits the remaining text into records and fields.
            objRecordHelper = New RecordSplitter.RecordHelper(pstrScripRatesStream)
            ' The bound is evaluated once, so there is one pass per record present when the loop
            ' starts.
            For lngIndex = 0 To objRecordHelper.getRecords.Length - 1
                ' A fresh array keeps values from the previous record out of fields the current
                ' record lacks.
                m_values_table = New String(0 To 33) {}
                ' Records whose field 1 (the Id position) is Nothing are skipped silently, with no
                ' insert and no message.
                If Not objRecordHelper.getField(lngIndex, 1) Is Nothing Then
                    ' Field position n goes to slot n, which is enum member n; for example field
                    ' 16 lands in LastTradePrice and field 21 in Day. Slot 33 is never set.
                    m_values_table(1) = objRecordHelper.getField(lngIndex, 1)
                    m_values_table(2) = objRecordHelper.getField(lngIndex, 2)
                    m_values_table(3) = objRecordHelper.getField(lngIndex, 3)
                    m_values_table(4) = objRecordHelper.getField(lngIndex, 4)
                    m_values_table(5) = objRecordHelper.getField(lngIndex, 5)
                    m_values_table(6) = objRecordHelper.getField(lngIndex, 6)
                    m_values_table(7) = objRecordHelper.getField(lngIndex, 7)
                    m_values_table(8) = objRecordHelper.getField(lngIndex, 8)
                    m_values_table(9) = objRecordHelper.getField(lngIndex, 9)
                    m_values_table(10) = objRecordHelper.getField(lngIndex, 10)
                    m_values_table(11) = objRecordHelper.getField(lngIndex, 11)
                    m_values_table(12) = objRecordHelper.getField(lngIndex, 12)
                    m_values_table(13) = objRecordHelper.getField(lngIndex, 13)
                    m_values_table(14) = objRecordHelper.getField(lngIndex, 14)
                    m_values_table(15) = objRecordHelper.getField(lngIndex, 15)
                    m_values_table(16) = objRecordHelper.getField(lngIndex, 16)
                    m_values_table(17) = objRecordHelper.getField(lngIndex, 17)
                    m_values_table(18) = objRecordHelper.getField(lngIndex, 18)
                    m_values_table(19) = objRecordHelper.getField(lngIndex, 19)
                    m_values_table(20) = objRecordHelper.getField(lngIndex, 20)
                    m_values_table(21) = objRecordHelper.getField(lngIndex, 21)
                    m_values_table(22) = objRecordHelper.getField(lngIndex, 22)
                    m_values_table(23) = objRecordHelper.getField(lngIndex, 23)
                    m_values_table(24) = objRecordHelper.getField(lngIndex, 24)
                    m_values_table(25) = objRecordHelper.getField(lngIndex, 25)
                    m_values_table(26) = objRecordHelper.getField(lngIndex, 26)
                    m_values_table(27) = objRecordHelper.getField(lngIndex, 27)
                    m_values_table(28) = objRecordHelper.getField(lngIndex, 28)
                    m_values_table(29) = objRecordHelper.getField(lngIndex, 29)
                    m_values_table(30) = objRecordHelper.getField(lngIndex, 30)
                    m_values_table(31) = objRecordHelper.getField(lngIndex, 31)
                    m_values_table(32) = objRecordHelper.getField(lngIndex, 32)
                    ' Built from the array just filled for this record.
                    strQuery = GetInsertQuery()
                    If strQuery <> "" Then
                        ' Each record is its own statement, so rows inserted earlier stay even if
                        ' a later record fails.
                        Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery)
                    Else
                        ' An empty query means GetInsertQuery failed; the loop goes on to the next
                        ' record.
                        Console.WriteLine("Error in SecurityByMinute record")
                    End If
                End If
            Next
        Catch objExcp As Exception
            ' An exception from any step ends the whole loop, leaving earlier inserts in place.
            ' The message goes to the console, not to Logger.
            Console.WriteLine(objExcp.Message)
        End Try
    End Sub
End Class
End Namespace
