' Converts values between .NET objects, display text and SQL literal text for a local SQLite
' store, and opens and prepares its database files. The value helpers produce delimited or NULL
' literal strings that GetCreateQuery, GetInsertQuery and GetUpdateQuery concatenate into
' statement text, which ExecuteInsertQuery and ExecuteUpdateQuery then run. Dates are stored as
' seconds counted from the start of 1980, and GetFormattedValue and GetStringDate turn them back
' into culture-formatted display text. Connections are passed ByRef: OpenDatabase creates and
' opens one only when the caller's variable is Nothing and then ensures the version table exists,
' and the user-specific methods build on it with one folder per user id under the application
' startup path.
Imports Finisar.SQLite
Imports System.IO
Imports System.Text
Imports Infrastructure

Public Class LocalDbUtility

    ''' <summary>
    ''' Pattern used only by GetSQLDateValue.
    ''' </summary>
    Const DATE_FORMAT As String = "yyyy-MM-dd hh:mm:ss"

    ''' <summary>
    ''' Chooses the literal form by runtime type: DBNull and any type other than String, Short,
    ''' Integer, Long or Date become gstrNULL. Integers come back as their text through implicit
    ''' conversion, and dates are delimited without escaping. The argument must not be Nothing,
    ''' because GetType is called on it.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        If pobjValue Is DBNull.Value Then
            Return gstrNULL
        Else
            If pobjValue.GetType Is GetType(String) Then
                ' Each gstrSQ inside the text is doubled before the text is wrapped in gstrSQ, so
                ' the delimiter cannot end the literal early.
                Return gstrSQ & Replace(pobjValue, gstrSQ, gstrSQ & gstrSQ) & gstrSQ
            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return pobjValue
            ElseIf pobjValue.GetType Is GetType(Date) Then
                ' Concatenation turns the Date into text in the current culture's format, not
                ' DATE_FORMAT.
                Return gstrSQ & pobjValue & gstrSQ
            Else
                Return gstrNULL
            End If
        End If
    End Function

    ''' <summary>
    ''' Nothing and whitespace-only input give gstrNULL. Otherwise the trimmed text is escaped and
    ''' delimited the same way GetSQLValue handles strings, so leading and trailing spaces never
    ''' reach the database.
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        'formats the string value as sql value
        If pstrValue Is Nothing Then pstrValue = gstrBLANK
        If pstrValue.Trim = gstrBLANK Then
            Return gstrNULL
        Else
            Return gstrSQ & Replace(pstrValue.Trim, gstrSQ, gstrSQ & gstrSQ) & gstrSQ
        End If
    End Function

    ''' <summary>
    ''' Non-blank input is returned untrimmed and is not checked for being numeric, so callers must
    ''' pass valid number text.
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        'formats the numeric value as sql value
        If pstrValue Is Nothing Then pstrValue = gstrBLANK
        If pstrValue.Trim = gstrBLANK Then
            Return gstrNULL
        Else
            Return pstrValue
        End If
    End Function

    ''' <summary>
    ''' Date.Parse reads the text using the current culture and throws FormatException on text it
    ''' cannot parse. The parsed date is then rewritten with DATE_FORMAT and delimited.
    ''' </summary>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        'formats the date value as sql value
        If pstrValue Is Nothing Then pstrValue = gstrBLANK
        If pstrValue.Trim = gstrBLANK Then
            Return gstrNULL
        Else
            Return gstrSQ & Date.Parse(pstrValue).ToString(DATE_FORMAT) & gstrSQ
        End If
    End Function

    ''' <summary>
    ''' Builds display text from a stored value according to pintDataType. Each type block is tested
    ''' on its own, and a type matching none of them returns gstrBLANK. For numbers, pintPresion is
    ''' the count of implied decimal places in the stored integer, and pstrField3 is the decimal
    ''' count for FormatNumber. For booleans, pstrField3 instead holds pipe-separated labels.
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String

        Dim strTemp As String = gstrBLANK

        ' DBNull becomes blank, and any other value is converted to text implicitly.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                strTemp = gstrBLANK
            Else
                strTemp = pobjValue
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            ' Nothing returns zero at once, skipping scaling and FormatNumber. DBNull and
            ' non-numeric values go on as zero text.
            If pobjValue Is Nothing Then Return gstrZERO_VALUE
            If pobjValue Is DBNull.Value Then pobjValue = gstrZERO_VALUE
            If Not IsNumeric(pobjValue) Then
                strTemp = gstrZERO_VALUE
            Else
                strTemp = pobjValue
            End If

            ' Zero is not divided, so it keeps its plain text form.
            If pintPresion > 0 Then
                If Not CDbl(strTemp) = 0 Then
                    ' The divisor is 1 followed by pintPresion zeros: precision 2 gives 100, so a
                    ' stored 12345 shows as 123.45. Because the divisor is built with
                    ' Convert.ToInt16, pintPresion must be 1 to 4; larger values throw
                    ' OverflowException, which this method does not catch.
                    Dim ldblValue As Integer = Convert.ToInt16("1" & StrDup(pintPresion, gstrZERO_VALUE))
                    strTemp = Double.Parse(Convert.ToDouble(strTemp) / ldblValue)
                End If
            Else
                ' Without precision the value reverts to pobjValue itself, so the
                ' non-numeric-to-zero replacement above only takes effect when scaling.
                strTemp = pobjValue
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Then
                If strTemp.Length > 0 And pstrField3 <> gstrBLANK Then
                    ' A numeric pstrField3 sets the digits after the decimal point, and
                    ' FormatNumber also adds the culture's grouping separator. For example, 1234.5
                    ' with "2" gives 1,234.50 in an en-US culture.
                    If IsNumeric(pstrField3) Then strTemp = FormatNumber(strTemp, Integer.Parse(pstrField3))
                End If
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
            ' DBNull, zero and negative seconds give blank. The <= comparison is late-bound, so
            ' the value must be convertible to a number.
            If pobjValue Is DBNull.Value Or pobjValue <= 0 Then
                strTemp = gstrBLANK
            Else
                'from date stored in SQLite we need to add it to start date
                'and get local date and time format.
                Try
                    ' Stored seconds are added to the base date, so 86400 shows as the day after
                    ' it. Any conversion error is swallowed, leaving the text blank.
                    Dim dtDate As New DateTime(1980, 1, 1)
                    dtDate = dtDate.AddSeconds(pobjValue)
                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        strTemp = dtDate.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        strTemp = dtDate.ToString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' Only TIME calls ToLocalTime. Because the base date has no kind set, it
                        ' is treated as UTC and shifted to the machine's time zone, while the
                        ' other date types are shown unshifted.
                        strTemp = dtDate.ToLocalTime()
                        ' The culture's full date-time text is cut after its first gstrSPACE,
                        ' which keeps the time part when the date part itself has no space.
                        strTemp = strTemp.Substring(strTemp.IndexOf(gstrSPACE) + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        ' PURE_DATE and PURE_DATE_TIME format exactly as DATE and DATE_TIME.
                        strTemp = dtDate.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        strTemp = dtDate.ToString
                    End If
                Catch ex As Exception
                End Try

            End If
        End If

        ' Expiry dates use the same base but keep only the date portion. Unlike the other date
        ' types, zero and negative values are not blanked, so 0 gives the base date itself.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is DBNull.Value Then
                strTemp = gstrBLANK
            Else
                Try
                    Dim dtDate As New DateTime(1980, 1, 1)
                    dtDate = dtDate.AddSeconds(pobjValue)
                    strTemp = dtDate.Date
                Catch ex As Exception
                End Try
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If pstrField3 <> gstrBLANK Then
                    ' The index is the numeric value, or 0 for strNO and 1 for strYES after
                    ' upper-casing. For example, labels "Off|On" with value 1 give "On". Other
                    ' text returns blank immediately. An index outside the labels is caught and
                    ' leaves blank, and an empty pstrField3 also gives blank.
                    Dim astrValues As String() = pstrField3.Split(CChar(gstrPIPE))
                    Dim intIndex As Integer
                    If IsNumeric(pobjValue) Then
                        intIndex = Convert.ToInt16(pobjValue)
                    Else
                        If CStr(pobjValue).ToUpper = strNO Then
                            intIndex = 0
                        ElseIf CStr(pobjValue).ToUpper = strYES Then
                            intIndex = 1
                        Else
                            Return gstrBLANK
                        End If
                    End If
                    strTemp = astrValues(intIndex)
                End If
            Catch ex As Exception
            End Try
        End If

        Return strTemp
    End Function

    ''' <summary>
    ''' DBNull gives gstrBLANK. Strings, Short, Integer, Long and Date values come back through
    ''' implicit conversion to text, and every other type gives blank. The argument must not be
    ''' Nothing, because GetType is called on it.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        If pobjValue Is DBNull.Value Then
            If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(DateTime) Then
                Return gstrBLANK
            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return gstrZERO_VALUE
            Else
                Return gstrBLANK
            End If
        Else
            If pobjValue.GetType Is GetType(String) Then
                Return pobjValue
            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return pobjValue
            ElseIf pobjValue.GetType Is GetType(Date) Then
                Return pobjValue
            Else
                Return gstrBLANK
            End If
        End If
    End Function

    ''' <summary>
    ''' Uses the same seconds-from-1980 base as GetFormattedValue, but returns the culture's full
    ''' date-time text; for example, 3600 gives one hour past the base. Non-positive input and any
    ''' out-of-range error give blank.
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Dim strTemp As String = gstrBLANK
        Try
            If pdblDate <= 0 Then
                Return gstrBLANK
            Else
                strTemp = DateAdd(DateInterval.Second, pdblDate, #1/1/1980#).ToString
            End If
        Catch ex As Exception
            strTemp = gstrBLANK
        End Try
        Return strTemp
    End Function

    ''' <summary>
    ''' Matches case-insensitively against strBUY and strSELL and returns the matching stored id
    ''' text. GetBuySellString performs the reverse mapping. A Nothing argument throws, because
    ''' ToUpper is called on it.
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Select Case pstrBuySell.ToUpper
            Case strBUY.ToUpper
                Return gstrBUY_VALUE
            Case strSELL.ToUpper
                Return gstrSELL_VALUE
            Case Else
                Return gstrBLANK
        End Select
    End Function

    ''' <summary>
    ''' Non-numeric text returns blank before any comparison. Numeric text must equal gstrBUY_VALUE
    ''' or gstrSELL_VALUE exactly as a string.
    ''' </summary>
    Public Shared Function GetBuySellString(ByVal pstrBuySell As String) As String
        If Not IsNumeric(pstrBuySell) Then
            Return gstrBLANK
        Else
            Select Case pstrBuySell
                Case gstrBUY_VALUE
                    Return strBUY
                Case gstrSELL_VALUE
                    Return strSELL
                Case Else
                    Return gstrBLANK
            End Select
        End If
    End Function

    ''' <summary>
    ''' A new connection is created and opened only when pobjConnection is Nothing; an existing one
    ''' is reused as is. Either way, the version table is checked when the connection is open. The
    ''' data source path is relative to Application.StartupPath, and pblnCreateNewFile becomes the
    ''' New= setting. On any failure the connection is closed, the caller's variable is set to
    ''' Nothing and the exception is rethrown, so this method never returns False.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection,
                                        ByVal pstrDataSource As String,
                                        Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            Dim lstrCreateNewFile As String = "False"
            If pobjConnection Is Nothing Then
                pobjConnection = New SQLiteConnection
                If pblnCreateNewFile Then
                    lstrCreateNewFile = "True"
                End If
                pobjConnection.ConnectionString = _
                    "Data Source=" & Application.StartupPath & gstrBKSLASH & pstrDataSource & _
                    ";Version=3;New=" & lstrCreateNewFile & _
                    ";Compress=True;"
                pobjConnection.Open()
            End If
            'check if the database exists, create it if does not
            If pobjConnection.State = ConnectionState.Open Then
                ' The result of this check is ignored, so a failure to create the version table
                ' does not make OpenDatabase fail.
                CreateIfTableDoesNotExist(pobjConnection)
            End If
            Return True
        Catch ex As Exception
            If Not pobjConnection Is Nothing Then
                If pobjConnection.State <> ConnectionState.Closed Then pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Ensures a folder named after the user id exists. When no file with that name plus
    ''' gstrDB_EXTENSION is found, New=True is forced; otherwise the caller's flag is used. Every
    ''' exception, including those rethrown by OpenDatabase, becomes False.
    ''' </summary>
    Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            If Not Directory.Exists(Application.StartupPath & gstrBKSLASH & plngUserIdForConnection) Then Directory.CreateDirectory(Application.StartupPath & gstrBKSLASH & plngUserIdForConnection)
            If Not File.Exists(Application.StartupPath & gstrBKSLASH & plngUserIdForConnection & gstrBKSLASH & pstrDatabaseName & gstrDB_EXTENSION) Then
                Return OpenDatabase(pobjConnection, CStr(plngUserIdForConnection) & gstrBKSLASH & pstrDatabaseName, True)
            Else
                Return OpenDatabase(pobjConnection, CStr(plngUserIdForConnection) & gstrBKSLASH & pstrDatabaseName, pblnCreateNewFile)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database only when no connection is passed in, then runs pstrCreateQuery
    ''' only if DoesTableExist reports the table missing. Returns True whether the table already
    ''' existed or was just created, and False if opening or executing fails. Because DoesTableExist
    ''' also returns False on its own errors, a failed lookup leads to a creation attempt.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection,
                                                   ByVal plngUserIdForConnection As Long,
                                                   ByVal pstrCreateQuery As String,
                                                   ByVal pstrDatabase As String,
                                                   ByVal pstrTable As String) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Try
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) Then
                    Return False
                End If
            End If
            If Not pobjConnection Is Nothing Then
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    Dim strCommand As String = pstrCreateQuery
                    objCommand = pobjConnection.CreateCommand
                    objCommand.CommandText = strCommand
                    objCommand.ExecuteNonQuery()
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Arrays are read from index 1 through pintNumberOfColumns, so element 0 is ignored and each
    ''' array needs at least pintNumberOfColumns + 1 entries; arrays that are too short are caught
    ''' and give blank. Blank names are skipped. For example, names {"", "a INT", "b TEXT"} with
    ''' count 2 produce the create prefix, the table name, then "a INT", a comma and "b TEXT" inside
    ''' the parentheses.
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim strSqlText As New StringBuilder
        Try
            strSqlText.Append(gstrCREATE_TABLE & pstrTableName & gstrPARANTHESIS1)
            For intIndex As Integer = 1 To pintNumberOfColumns
                If pstrNames(intIndex) <> gstrBLANK Then
                    strSqlText.Append(pstrNames(intIndex))
                    If intIndex <> pintNumberOfColumns Then strSqlText.Append(gstrCOMMA)
                End If
            Next
            strSqlText.Append(gstrPARANTHESIS2)
            Return strSqlText.ToString
        Catch ex As Exception
            Return gstrBLANK
        End Try
    End Function

    ''' <summary>
    ''' Names and values are paired by index, from 1 through pintNumberOfColumns. Values must
    ''' already be SQL literals, for example from GetSQLStringValue, and blank entries are not
    ''' skipped here.
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim strSqlText As New StringBuilder
        Try
            strSqlText.Append(gstrINSERT_INTO & pstrTableName & gstrPARANTHESIS1)
            For intIndex As Integer = 1 To pintNumberOfColumns
                strSqlText.Append(pstrNames(intIndex))
                If intIndex <> pintNumberOfColumns Then strSqlText.Append(gstrCOMMA)
            Next
            strSqlText.Append(gstrPARANTHESIS2 & gstrVALUES & gstrPARANTHESIS1)
            For intIndex As Integer = 1 To pintNumberOfColumns
                strSqlText.Append(pstrValues(intIndex))
                If intIndex <> pintNumberOfColumns Then strSqlText.Append(gstrCOMMA)
            Next
            strSqlText.Append(gstrPARANTHESIS2)
            Return strSqlText.ToString
        Catch ex As Exception
            Return gstrBLANK
        End Try
    End Function

    ''' <summary>
    ''' The column at pintUpdateKeyIndex is left out of SET and used alone in an equality WHERE
    ''' clause. With three columns and key 1, the result is SET name2=value2, name3=value3 WHERE
    ''' name1=value1.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex As Integer, ByVal pintNumberOfColumns As Integer) As String
        Dim strSqlText As New StringBuilder
        Try
            strSqlText.Append(gstrUPDATE & pstrTableName & gstrSET)
            For intIndex As Integer = 1 To pintNumberOfColumns
                If pintUpdateKeyIndex <> intIndex Then
                    strSqlText.Append(pstrNames(intIndex) & gstrEQUAL & pstrValues(intIndex))
                    If intIndex <> pintNumberOfColumns Then strSqlText.Append(gstrCOMMA)
                End If
            Next
            strSqlText.Append(gstrWHERE & pstrNames(pintUpdateKeyIndex) & gstrEQUAL & pstrValues(pintUpdateKeyIndex))
            Return strSqlText.ToString
        Catch ex As Exception
            Return gstrBLANK
        End Try
    End Function

    ''' <summary>
    ''' Builds a count query from gstrSELECT_COUNT, the table name and gstrCOUNT_PRIME, and reports
    ''' True only when the scalar result is above zero. A Nothing result and any error both give
    ''' False, the error after being logged, so callers cannot tell a missing table from a failed
    ''' lookup.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Dim objValue As Object
        Try
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = gstrSELECT_COUNT & pstrTableName & gstrCOUNT_PRIME
            objValue = objCommand.ExecuteScalar
            If objValue Is Nothing Then
                Return False
            ElseIf objValue > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in DoesTableExist method, table name is : " & pstrTableName)
            Logger.WriteLog("Exception in DoesTableExist method, connection is : " & pobjConnection.ConnectionString)
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
            objValue = Nothing
            objCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Passing Nothing makes the other overload create a new command from the connection.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' A supplied command is reused with its CommandText overwritten, and its other settings are
    ''' kept. Failures are logged together with the query text and reported as False instead of
    ''' being thrown, unlike OpenDatabase.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Try
            Dim objCommand As SQLiteCommand
            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrInsertQuery
            objCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Exception in ExecuteInsertQuery : " & ex.Message)
            Logger.WriteLog("pstrInsertQuery :" & pstrInsertQuery)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works the same as ExecuteInsertQuery. Because this method has no overload without a command,
    ''' pass Nothing to get a new one.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Try
            Dim objCommand As SQLiteCommand
            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrUpdateQuery
            objCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Exception in ExecuteUpdateQuery : " & ex.Message)
            Logger.WriteLog("pstrUpdateQuery :" & pstrUpdateQuery)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs gstrCREATE_TABLE_DATABASE only when the gstrVERSION_INFO table is reported missing.
    ''' Returns True for an open connection whether the table was created or already there, and
    ''' False when the connection is not open or the statement fails.
    ''' </summary>
    Private Shared Function CreateIfTableDoesNotExist(ByRef pobjConnection As SQLiteConnection) As Boolean
        'check if the version table exists, create it if does not
        Dim objCommand As SQLiteCommand
        Try
            If pobjConnection.State = ConnectionState.Open Then
                If Not DoesTableExist(gstrVERSION_INFO, pobjConnection) Then
                    objCommand = pobjConnection.CreateCommand
                    objCommand.CommandText = gstrCREATE_TABLE_DATABASE
                    objCommand.ExecuteNonQuery()
                    objCommand = Nothing
                End If
                Return True
            End If
        Catch ex As Exception
            objCommand = Nothing
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Goes through OpenDatabase, which reuses an existing connection, then reads
    ''' gstrDEFAULT_USER_VERSION from the first row of gstrGET_ROW_COUNT as a Long and returns it as
    ''' text. No row, or any error including one rethrown by OpenDatabase, gives gstrZERO_VALUE.
    ''' </summary>
    Private Shared Function GetUserVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDatabase As String) As String
        Dim objReader As SQLiteDataReader = Nothing
        Dim objCommand As SQLiteCommand = Nothing
        Try
            If OpenDatabase(pobjConnection, pstrDatabase) Then
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = gstrGET_ROW_COUNT
                objReader = objCommand.ExecuteReader
                If objReader.Read Then
                    Dim lngValue As Long = objReader(gstrDEFAULT_USER_VERSION)
                    Return lngValue
                End If
            End If
            Return gstrZERO_VALUE
        Catch ex As Exception
            Return gstrZERO_VALUE
        Finally
            If Not objReader Is Nothing Then
                If Not objReader.IsClosed Then
                    ' Remaining rows are read through before the reader is closed.
                    Do While objReader.Read
                    Loop
                    objReader.Close()
                End If
                objReader = Nothing
            End If
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Function

End Class
