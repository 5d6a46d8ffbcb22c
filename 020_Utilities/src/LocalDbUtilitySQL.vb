' Shared helpers for a SQL Server store reached through SqlClient. They turn .NET values and
' screen text into SQL literal text, format stored values for display, and build CREATE, INSERT
' and UPDATE text from parallel name and value arrays. They also create, open and probe per-user
' databases. The literal helpers make the value text that GetInsertQuery and GetUpdateQuery splice
' in as is, and ExecuteInsertQuery or ExecuteUpdateQuery then run it. checkNCreateDataBase creates
' a missing per-user database and its files, which OpenUserSpecificDatabase then connects to; both
' read the shared instance name and credentials, so those must be set first.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Threading

Imports Constants
Imports Infrastructure.Logger
<Serializable()> _
Public Class LocalDbUtilitySQL

#Region "Private Constants"
    Private Const DATE_TIME_FORMAT As String = "yyyy-MM-dd hh:mm:ss"
#End Region

#Region "Public Declarations  "
    ''' <summary>
    ''' Shared by every caller in the process because it is Shared.
    ''' </summary>
    Public Shared mstrApplicationPath As String
#End Region

#Region "Private Declarations  "
    ''' <summary>
    ''' When non-empty, replaces LOCAL_DB_INSTANCE_NAME in the connection strings built by
    ''' OpenDatabase and checkNCreateDataBase. Both methods read its Length, so setting it to
    ''' Nothing makes them throw.
    ''' </summary>
    Public Shared mstrZALROROInstanceName As String = Constants.General.BLANK
    ''' <summary>
    ''' Backing store for DataBaseUserName. It is read each time a connection string is built, so a
    ''' change affects only connections opened after it.
    ''' </summary>
    Private Shared _strZALROROUserName As String = Constants.SQLiteUtilitySQL.USER_NAME
    Private Shared _strZALROROPassword As String = Constants.SQLiteUtilitySQL.PASSWORD

#End Region

#Region "Public Functions  "
    ''' <summary>
    ''' Dispatches on the exact runtime type, so subclasses and other numeric types fall through.
    ''' DBNull gives NULL_VALUE. A String is wrapped in DELIMITER with each single quote doubled, so
    ''' ab'c becomes ab''c. Short, Integer and Long are returned as plain text. A DateTime is
    ''' wrapped in DELIMITER using its current-culture ToString. Anything else, such as Double or
    ''' Boolean, gives BLANK. Passing Nothing raises NullReferenceException from GetType.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        If Object.ReferenceEquals(pobjValue, System.DBNull.Value) Then
            Return Constants.SQLiteUtilitySQL.NULL_VALUE
        Else
            If Object.ReferenceEquals(pobjValue.GetType(), GetType(String)) Then
                Return Constants.SQLiteUtilitySQL.DELIMITER & Replace(CType(pobjValue, String), "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER
            ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(Short)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(Integer)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(Long)) Then
                ' The boxed integer is converted to the String return type by implicit conversion,
                ' with no delimiter, so it reaches the SQL as a bare number.
                Return pobjValue
            ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(DateTime)) Then
                Return Constants.SQLiteUtilitySQL.DELIMITER & pobjValue & Constants.SQLiteUtilitySQL.DELIMITER
            Else
                Return Constants.General.BLANK
            End If
        End If
    End Function

    ''' <summary>
    ''' Nothing, empty and all-blank input all map to NULL_VALUE. Otherwise the text is trimmed and
    ''' upper-cased before quotes are doubled. For example, " ab'c " becomes ABC with the quote
    ''' doubled, as AB''C, wrapped in DELIMITER.
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = Constants.General.BLANK
        If pstrValue.Trim = Constants.General.BLANK Then
            Return Constants.SQLiteUtilitySQL.NULL_VALUE
        Else
            Return Constants.SQLiteUtilitySQL.DELIMITER & Replace(pstrValue.Trim.ToUpper, "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER
        End If
    End Function

    ''' <summary>
    ''' The text is only validated and never reformatted. When it parses with NumberStyles.Float
    ''' under the invariant culture, the original untrimmed string is returned. So "1e3" and " -2.5
    ''' " pass through unchanged, while "1,000" fails the parse and gives NULL_VALUE, as does blank
    ''' or Nothing input.
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = Constants.General.BLANK
        If pstrValue.Trim = Constants.General.BLANK Then
            Return Constants.SQLiteUtilitySQL.NULL_VALUE
        Else
            Dim dblParsed As Double
            If Double.TryParse(pstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, dblParsed) Then
                Return pstrValue
            End If
            Return Constants.SQLiteUtilitySQL.NULL_VALUE
        End If
    End Function

    ''' <summary>
    ''' Parses with DateTime.Parse under the current culture and rewrites the value in
    ''' SQLITE_DATE_FORMAT inside DELIMITER. Unparsable text throws inside the inner Try. That
    ''' exception is swallowed, and control falls through to the final NULL_VALUE return.
    ''' </summary>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        Try
            Try
                If pstrValue Is Nothing Then pstrValue = Constants.General.BLANK
                If pstrValue.Trim = Constants.General.BLANK Then
                    Return Constants.SQLiteUtilitySQL.NULL_VALUE
                Else
                    Return Constants.SQLiteUtilitySQL.DELIMITER & DateTime.Parse(pstrValue).ToString(SQLiteUtilitySQL.SQLITE_DATE_FORMAT) & Constants.SQLiteUtilitySQL.DELIMITER
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        Return Constants.SQLiteUtilitySQL.NULL_VALUE
    End Function

    ''' <summary>
    ''' Differs from GetSQLDateValue in that the input must match PARSE_DATE_FORMAT exactly under
    ''' the invariant culture. Any mismatch throws, is swallowed, and ends in NULL_VALUE. Blank or
    ''' Nothing input also returns NULL_VALUE.
    ''' </summary>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String
        Dim dtDate As DateTime
        Try
            Try
                If pstrValue Is Nothing Then pstrValue = Constants.General.BLANK
                If pstrValue.Trim = Constants.General.BLANK Then
                    Return Constants.SQLiteUtilitySQL.NULL_VALUE
                Else
                    dtDate = DateTime.ParseExact(pstrValue, SQLiteUtilitySQL.PARSE_DATE_FORMAT, System.Globalization.CultureInfo.InvariantCulture)
                    Return SQLiteUtilitySQL.DELIMITER & Format(dtDate, SQLiteUtilitySQL.SQLITE_DATE_FORMAT) & SQLiteUtilitySQL.DELIMITER
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Return Constants.SQLiteUtilitySQL.NULL_VALUE
        End Try
        Return Constants.SQLiteUtilitySQL.NULL_VALUE
    End Function

    ''' <summary>
    ''' Turns a stored value into display text by data type, with each type block tested in turn.
    ''' strValue starts as BLANK, so any type that no block handles, or any swallowed conversion
    ''' error, yields BLANK. pstrField3 carries per-type extra data: decimal places for doubles and
    ''' the VBAR_CHAR-separated labels for booleans.
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String
        Dim strValue As String = Constants.General.BLANK
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is System.DBNull.Value Then
                strValue = Constants.General.BLANK
            Else
                ' Implicit conversion to String; a non-string object is converted through late
                ' binding.
                strValue = pobjValue
            End If
        End If
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            ' Nothing, DBNull and non-numeric input all end up as ZERO, so numeric columns never
            ' display blank.
            If (pobjValue Is Nothing) Then
                Return Constants.General.ZERO
            Else
                If Object.ReferenceEquals(pobjValue, System.DBNull.Value) Then pobjValue = Constants.General.ZERO
            End If

            If Not IsNumeric(pobjValue) Then
                strValue = Constants.General.ZERO
            Else
                strValue = pobjValue
            End If

            ' The stored number is an integer scaled by 10 to the power of pintPresion. Zero is
            ' skipped so it keeps its plain ZERO text.
            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE AndAlso pintPresion > 0 Then
                If CDbl(strValue) = 0 Then
                Else
                    ' The divisor is 1 followed by pintPresion zeros, built as text and converted
                    ' with Convert.ToDouble. Example: 12345 with precision 2 divides by 100 and
                    ' gives 123.45.
                    Dim nPresion As Double = Convert.ToDouble(Constants.General.ONE & StrDup(pintPresion, Constants.General.ZERO))
                    ' Converting the Double quotient back to text uses the current culture, which
                    ' decides whether DOT is found in the next step.
                    strValue = Convert.ToDouble(strValue) / nPresion
                    Dim nDecimalIndex As Integer
                    nDecimalIndex = strValue.IndexOf(Constants.General.DOT)
                    ' Whole results have no DOT yet, so one is appended to give PadRight an
                    ' anchor. For example, 1200 at precision 2 gives 12, then 12 followed by DOT,
                    ' then two ZERO_CHAR are padded after it.
                    If nDecimalIndex = -1 Then
                        strValue += Constants.General.DOT
                        nDecimalIndex = strValue.IndexOf(Constants.General.DOT)
                    End If
                    ' Pads only; a result with more digits after DOT than pintPresion is left as
                    ' it is.
                    strValue = strValue.PadRight(nDecimalIndex + pintPresion + 1, Constants.General.ZERO_CHAR)
                End If
            Else
                If IsNumeric(pobjValue) Then strValue = pobjValue
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                ' A numeric pstrField3 sets the digit count for FormatNumber, which overrides the
                ' padding above and applies the current culture's grouping and decimal rules.
                If strValue.Length > 0 And Not pstrField3 = Constants.General.BLANK Then
                    If IsNumeric(pstrField3) Then
                        strValue = FormatNumber(strValue, Int32.Parse(pstrField3), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    End If
                End If
            End If
        End If
        ' These types store seconds after 1 January 1980. DBNull, zero and negative values show as
        ' blank. For example, 86400 becomes 2 January 1980, shown as a short date, a full
        ' date-time or a time depending on the type.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
            If ((pobjValue Is System.DBNull.Value) OrElse (pobjValue <= 0)) Then
                strValue = Constants.General.BLANK
            Else
                Try
                    Dim tmpDt As DateTime
                    tmpDt = New DateTime(1980, 1, 1)
                    tmpDt = tmpDt.AddSeconds(pobjValue)
                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        strValue = tmpDt.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        strValue = tmpDt.ToString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        strValue = tmpDt.ToLocalTime
                        ' Keeps only the text after the first FIELD_SEPERATOR_CHAR in the
                        ' converted local time. If the character is absent, IndexOf gives -1 and
                        ' the whole string is kept.
                        strValue = strValue.Substring(strValue.IndexOf(Constants.talteriaConstants.FIELD_SEPERATOR_CHAR) + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        strValue = tmpDt.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        ' Errors from AddSeconds, such as a value too large, are swallowed and
                        ' leave strValue as BLANK.
                        strValue = tmpDt.ToString()
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        'Convert time value to date format for Expiry Date
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            ' Unlike the date block above, zero or negative values are not blanked here, so 0
            ' formats as 1 January 1980.
            If pobjValue Is System.DBNull.Value Then
                strValue = Constants.General.BLANK 'Set to blank string 
            Else
                Try
                    Dim tmpDt As DateTime
                    tmpDt = New DateTime(1980, 1, 1)
                    tmpDt = tmpDt.AddSeconds(pobjValue)
                    strValue = tmpDt.Date.ToString(Constants.General.EXPIRY_DATE_FORMAT)
                Catch ex As Exception
                End Try
            End If
        End If


        ' pstrField3 lists labels separated by VBAR_CHAR, indexed by the value. With labels
        ' No|Yes, a value of 1 or VALUE_TRUE_STRING gives Yes. A numeric value indexes directly,
        ' so 2 with only two labels throws; that exception is swallowed and gives BLANK.
        ' Unrecognised text returns BLANK at once. A blank pstrField3 leaves the result BLANK.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If Not pstrField3 = Constants.General.BLANK Then
                    Dim arrVal() As String = pstrField3.Split(Constants.General.VBAR_CHAR)
                    Dim nIndex As Integer
                    If IsNumeric(pobjValue) Then
                        nIndex = pobjValue
                    Else
                        If CType(pobjValue, String).ToUpper = Constants.SQLiteUtilitySQL.VALUE_FALSE_STRING Then
                            nIndex = 0
                        ElseIf CType(pobjValue, String).ToUpper = Constants.SQLiteUtilitySQL.VALUE_TRUE_STRING Then
                            nIndex = 1
                        Else
                            Return Constants.General.BLANK
                        End If
                    End If
                    strValue = arrVal(nIndex)
                End If
            Catch Ex As Exception

            End Try
        End If
        Return strValue
    End Function


    ''' <summary>
    ''' Converts a value to text by its exact runtime type. Single, Double, String, the integer
    ''' types and DateTime go through implicit conversion, and Boolean becomes ONE or ZERO. Other
    ''' types such as Decimal, and DBNull, give BLANK. Nothing makes GetType throw; the exception is
    ''' logged and the method returns BLANK.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try
            If Object.ReferenceEquals(pobjValue, System.DBNull.Value) Then
                If Object.ReferenceEquals(pobjValue.GetType(), GetType(String)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(DateTime)) Then
                    Return Constants.General.BLANK
                ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(Short)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(Integer)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(Long)) Then
                    Return Constants.General.ZERO
                Else
                    Return Constants.General.BLANK
                End If
            Else
                If Object.ReferenceEquals(pobjValue.GetType(), GetType(Single)) Then
                    Return pobjValue
                ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(Double)) Then
                    Return pobjValue
                ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(String)) Then
                    Return pobjValue
                ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(Short)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(Integer)) Or Object.ReferenceEquals(pobjValue.GetType(), GetType(Long)) Then
                    Return pobjValue
                ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(DateTime)) Then
                    Return pobjValue
                ElseIf Object.ReferenceEquals(pobjValue.GetType(), GetType(Boolean)) Then
                    ' Boolean.Parse receives the boxed value converted to its string form, "True"
                    ' or "False", which it accepts.
                    If Boolean.Parse(pobjValue) Then
                        Return Constants.General.ONE
                    Else
                        Return Constants.General.ZERO
                    End If
                End If
            End If
        Catch ex As Exception
            WriteLog("Error:" & ex.Message)
        End Try
        Return Constants.General.BLANK

    End Function

    ''' <summary>
    ''' pdblDate counts seconds after 1 January 1980; zero or negative returns BLANK. For example,
    ''' 3600 gives 1 January 1980 01:00:00 in the current culture's default format. An overflow from
    ''' DateAdd is caught and also returns BLANK.
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Try
            If pdblDate <= 0 Then
                Return Constants.General.BLANK
            Else
                'Get the date and add it to Jan 1, 1980
                Return DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1)).ToString
            End If
        Catch ex As Exception
            Return Constants.General.BLANK
        End Try
    End Function

#Region "  Buy Sell Formating"

    ''' <summary>
    ''' The comparison ignores case on both sides, so "buy", "Buy" and "BUY" all map to BUY_VALUE.
    ''' Text that matches neither gives BLANK. Nothing is not handled, so ToUpper raises
    ''' NullReferenceException to the caller.
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Select Case pstrBuySell.ToUpper
            Case Constants.General.BUY.ToUpper
                Return Constants.General.BUY_VALUE
            Case Constants.General.SELL.ToUpper
                Return Constants.General.SELL_VALUE
            Case Else
                Return Constants.General.BLANK
        End Select
    End Function

    ''' <summary>
    ''' The reverse of GetBuySellId. The IsNumeric gate returns BLANK for non-numeric text before
    ''' any comparison. The match itself is an exact text comparison, so a numeric string written
    ''' differently from BUY_VALUE or SELL_VALUE also returns BLANK.
    ''' </summary>
    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String
        If Not IsNumeric(pstrBuySellId) Then Return Constants.General.BLANK
        Select Case pstrBuySellId
            Case Constants.General.BUY_VALUE
                Return Constants.General.BUY
            Case Constants.General.SELL_VALUE
                Return Constants.General.SELL
            Case Else
                Return Constants.General.BLANK
        End Select
    End Function

#End Region

#End Region

#Region "Properties"

#Region " Database UserName"
    ''' <summary>
    ''' Shared login name placed into every connection string built by OpenDatabase and
    ''' checkNCreateDataBase. Set it before opening, because connections that are already open keep
    ''' the old value.
    ''' </summary>
    Public Shared Property DataBaseUserName() As String
        Get
            Return _strZALROROUserName
        End Get
        Set(ByVal Value As String)
            _strZALROROUserName = Value
        End Set
    End Property
#End Region

#Region " Database Password"
    ''' <summary>
    ''' Shared password used in the same connection strings as DataBaseUserName, with the same rule
    ''' that only later connections see a change.
    ''' </summary>
    Public Shared Property DataBasePassword() As String
        Get
            Return _strZALROROPassword
        End Get
        Set(ByVal Value As String)
            _strZALROROPassword = Value
        End Set
    End Property
#End Region

#End Region

#Region "Shared Functions  "

    ''' <summary>
    ''' Opens a connection only when the reference is Nothing or not Open. An already open
    ''' connection is returned as is, even if it points at a different database. A non-open
    ''' connection is replaced by a new SqlConnection rather than reopened. The return is True on
    ''' success; failures never return False and always rethrow after cleanup.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SqlConnection, ByVal pstrDataSource As String, Optional ByVal pstrAppPath As String = Constants.General.BLANK) As Boolean
        Try
            If pobjConnection Is Nothing OrElse (Not pobjConnection Is Nothing AndAlso Not pobjConnection.State = ConnectionState.Open) Then
                pobjConnection = New SqlConnection
                Dim strZALROROInstanceName As String = Constants.SQLiteUtilitySQL.LOCAL_DB_INSTANCE_NAME
                ' A non-empty mstrZALROROInstanceName overrides the default LocalDB instance name for
                ' every connection built in this class.
                If mstrZALROROInstanceName.Length > 0 Then strZALROROInstanceName = mstrZALROROInstanceName

                ' The string is built from the five FILE_CHECK parts, with the instance name, the
                ' database name in pstrDataSource, and the shared user name and password inserted
                ' between them.
                pobjConnection.ConnectionString = Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART1 & strZALROROInstanceName & _
                                                Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART2 & pstrDataSource & _
                                                Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART3 & _strZALROROUserName & _
                                                Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART4 & _strZALROROPassword & _
                                                Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART5
                pobjConnection.Open()
            End If
            Return True
        Catch ex As Exception
            If Not pobjConnection Is Nothing Then
                If Not pobjConnection.State = ConnectionState.Closed Then
                    pobjConnection.Close()
                End If
            End If
            ' Clearing the ByRef reference makes the caller see Nothing, so a later call starts a
            ' fresh connection instead of reusing a broken one.
            pobjConnection = Nothing
            WriteLog(Constants.SQLiteUtilitySQL.SQL_CHECK_ERROR_LOG & ex.Message)
            WriteLog(Constants.SQLiteUtilitySQL.SQL_CHECK_ERROR_LOG & ex.StackTrace)
            ' The exception is rethrown after logging its message and stack, so callers must catch
            ' it.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The database name is pstrDatabaseName with the user id appended, so Main and 7 connect to
    ''' Main7, matching the name checkNCreateDataBase creates. Because OpenDatabase rethrows, this
    ''' wrapper is what turns an open failure into False.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, Optional ByVal pstrAppPath As String = Constants.General.BLANK, Optional ByVal pstrZALROROInstanceNm As String = Constants.General.BLANK) As Boolean
        Try
            Return OpenDatabase(pobjConnection, pstrDatabaseName & plngUserIdForConnection, pstrZALROROInstanceNm)
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Opens the user's database only when no connection is passed in; a supplied connection is
    ''' used as is. Returns True when the table already exists or the create query succeeds. Returns
    ''' False when opening or running the query fails. A failed existence check counts as absent, so
    ''' a create is then attempted.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        Dim strSQLquery As String
        Dim objSqlCmd As SqlCommand = Nothing
        Try
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase, Constants.General.BLANK, Constants.General.BLANK) Then
                    Return False
                End If
            End If
            If Not pobjConnection Is Nothing Then
                If DoesTableExist(pstrTable, pobjConnection) Then
                Else
                    strSQLquery = pstrCreateQuery
                    objSqlCmd = pobjConnection.CreateCommand
                    objSqlCmd.CommandText = strSQLquery
                    objSqlCmd.ExecuteNonQuery()
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not objSqlCmd Is Nothing Then objSqlCmd = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reads column definitions from pstrNames(1) to pstrNames(pintNumberOfColumns), so index 0 is
    ''' ignored. Blank entries are skipped. The separator is written after an entry unless its index
    ''' is the last one. For example, names a, b, c with a count of 3 give CREATE_TABLE_INIT_PART,
    ''' the table, OPEN_BRACE_CHAR, then a, b, c joined by FIELD_QUERY_SEPARATOR, then QUERY_END. A
    ''' short array throws and is caught, so the result is BLANK.
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pintNumberOfColumns As Integer _
                                         ) As String
        Dim objStringBuilder As StringBuilder
        objStringBuilder = New StringBuilder
        Try
            objStringBuilder.Append(SQLiteUtilitySQL.CREATE_TABLE_INIT_PART & pstrTableName & Constants.General.OPEN_BRACE_CHAR)
            For intCount = 1 To pintNumberOfColumns
                If Not pstrNames(intCount) = Constants.General.BLANK Then
                    objStringBuilder.Append(pstrNames(intCount))
                    If Not intCount = pintNumberOfColumns Then
                        objStringBuilder.Append(Constants.SQLiteUtilitySQL.FIELD_QUERY_SEPARATOR)
                    End If
                End If
            Next
            objStringBuilder.Append(Constants.SQLiteUtilitySQL.QUERY_END)
            Return objStringBuilder.ToString
        Catch ex As Exception
            Return Constants.General.BLANK
        End Try
    End Function


    ''' <summary>
    ''' pstrNames and pstrValues are parallel arrays, and values are spliced in unquoted, so each
    ''' must already be SQL literal text such as the output of GetSQLStringValue. With
    ''' pblnStartFromOne True, indexes 1 through N are used; with False, 0 through N-1 are used.
    ''' Both write N columns. Any index error returns BLANK.
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintNumberOfColumns As Integer, _
                                          Optional ByVal pblnStartFromOne As Boolean = True _
                                         ) As String
        Dim intCount As Integer
        Dim intStartingIndex As Integer
        Dim objStringBuilder As StringBuilder
        objStringBuilder = New StringBuilder
        Try
            If Not pblnStartFromOne Then
                intStartingIndex = 0
                ' Shifts the upper bound so a zero-based array still writes exactly
                ' pintNumberOfColumns entries.
                pintNumberOfColumns = pintNumberOfColumns - 1
            Else
                intStartingIndex = 1
            End If

            objStringBuilder.Append(SQLiteUtilitySQL.INSERT_TABLE_INIT_PART & pstrTableName & Constants.General.OPEN_BRACE_CHAR)
            For intCount = intStartingIndex To pintNumberOfColumns
                objStringBuilder.Append(pstrNames(intCount))
                If Not intCount = pintNumberOfColumns Then
                    objStringBuilder.Append(Constants.SQLiteUtilitySQL.FIELD_QUERY_SEPARATOR)
                End If
            Next
            objStringBuilder.Append(Constants.General.CLOSE_BRACE_CHAR & Constants.SQLiteUtilitySQL.INSERT_VALUES_INIT_PART)

            For intCount = intStartingIndex To pintNumberOfColumns
                objStringBuilder.Append(pstrValues(intCount))
                If Not intCount = pintNumberOfColumns Then
                    objStringBuilder.Append(Constants.SQLiteUtilitySQL.FIELD_QUERY_SEPARATOR)
                End If
            Next

            objStringBuilder.Append(Constants.SQLiteUtilitySQL.QUERY_END)

            Return objStringBuilder.ToString
        Catch ex As Exception
            Return Constants.General.BLANK
        End Try
    End Function

    ''' <summary>
    ''' Writes every column except the key into SET, then adds a WHERE on the key column. For
    ''' example, names id, a, b at indexes 1 to 3 with key 1 give SET a=value, b=value and then
    ''' UPDATE_INDEX_PART with id=value. Values must already be SQL literals. A key outside the
    ''' looped range is still used in the WHERE clause.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex As Integer, _
                                          ByVal pintNumberOfColumns As Integer, _
                                          Optional ByVal pblnStartFromOne As Boolean = True _
                                         ) As String
        Dim intCount As Integer
        Dim intStartingIndex As Integer
        Dim objStringBuilder As StringBuilder
        objStringBuilder = New StringBuilder
        Try
            If Not pblnStartFromOne Then
                intStartingIndex = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            Else
                intStartingIndex = 1
            End If
            objStringBuilder.Append(SQLiteUtilitySQL.UPDATE_TABLE_INIT_PART & pstrTableName & SQLiteUtilitySQL.UPDATE_SET_PART)
            ' Records where the assignment list begins, so a separator goes only between
            ' assignments. The key can be at any position without leaving a leading separator.
            Dim intSetStart As Integer = objStringBuilder.Length
            For intCount = intStartingIndex To pintNumberOfColumns
                If Not pintUpdateKeyIndex = intCount Then
                    If objStringBuilder.Length > intSetStart Then
                        objStringBuilder.Append(Constants.SQLiteUtilitySQL.FIELD_QUERY_SEPARATOR)
                    End If
                    objStringBuilder.Append(pstrNames(intCount) & Constants.SQLiteUtilitySQL.FIELD_VALUE_EQUALITY_CHAR & pstrValues(intCount))
                End If
            Next
            objStringBuilder.Append(Constants.SQLiteUtilitySQL.UPDATE_INDEX_PART & pstrNames(pintUpdateKeyIndex) & Constants.SQLiteUtilitySQL.FIELD_VALUE_EQUALITY_CHAR & pstrValues(pintUpdateKeyIndex))
            Return objStringBuilder.ToString
        Catch ex As Exception
            Return Constants.General.BLANK
        End Try
    End Function

    ''' <summary>
    ''' Same as the single-key overload, but every index in pintUpdateKeyIndex is left out of SET
    ''' and added to the WHERE clause. The WHERE terms are joined with AND_STRING in the array's
    ''' order. A repeated key index makes Hashtable.Add throw, which is caught and returns BLANK.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex() As Integer, _
                                          ByVal pintNumberOfColumns As Integer, _
                                          Optional ByVal pblnStartFromOne As Boolean = True _
                                         ) As String
        Dim intCount As Integer
        Dim intStartingIndex As Integer
        Dim objStringBuilder As StringBuilder
        Dim ht As Hashtable
        objStringBuilder = New StringBuilder
        ht = New Hashtable
        Try
            If Not pblnStartFromOne Then
                intStartingIndex = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            Else
                intStartingIndex = 1
            End If
            For intCount = 0 To pintUpdateKeyIndex.Length - 1
                ' Keys are stored as Integer, which is what Contains checks against the Integer
                ' loop counter. The Int32.Parse call goes through the number's string form and
                ' gives back the same value.
                ht.Add(Int32.Parse(pintUpdateKeyIndex(intCount)), pintUpdateKeyIndex(intCount))
            Next
            objStringBuilder.Append(SQLiteUtilitySQL.UPDATE_TABLE_INIT_PART & pstrTableName & SQLiteUtilitySQL.UPDATE_SET_PART)
            Dim intSetStart As Integer = objStringBuilder.Length
            For intCount = intStartingIndex To pintNumberOfColumns
                If Not ht.Contains(intCount) Then
                    If objStringBuilder.Length > intSetStart Then
                        objStringBuilder.Append(Constants.SQLiteUtilitySQL.FIELD_QUERY_SEPARATOR)
                    End If
                    objStringBuilder.Append(pstrNames(intCount) & Constants.SQLiteUtilitySQL.FIELD_VALUE_EQUALITY_CHAR & pstrValues(intCount))
                End If
            Next
            objStringBuilder.Append(Constants.SQLiteUtilitySQL.UPDATE_INDEX_PART)
            For intCount = 0 To pintUpdateKeyIndex.Length - 1
                If intCount > 0 Then
                    objStringBuilder.Append(SQLiteUtilitySQL.AND_STRING)
                End If
                objStringBuilder.Append(pstrNames(Int32.Parse(pintUpdateKeyIndex(intCount))) & Constants.SQLiteUtilitySQL.FIELD_VALUE_EQUALITY_CHAR & pstrValues(Int32.Parse(pintUpdateKeyIndex(intCount))))

            Next
            Return objStringBuilder.ToString
        Catch ex As Exception
            Return Constants.General.BLANK
        End Try
    End Function


    ''' <summary>
    ''' Makes sure the database and its data and log files exist, and creates them if needed. The
    ''' name gets the user id appended when pnlgUsID is above 0. The file path is pstrAppPath,
    ''' PATH_SEPARATOR, the id, PATH_SEPARATOR and the name, with extensions added later.
    ''' pblnIs_DataBaseCreated is set only on paths that attempt a create. The return is True when
    ''' the database exists with both files or a create succeeds.
    ''' </summary>
    Public Shared Function checkNCreateDataBase(ByVal pstrDataBaseName As String, ByVal pnlgUsID As Long, ByVal pstrAppPath As String, Optional ByRef pblnIs_DataBaseCreated As Boolean = False, Optional ByVal pblnIncreasedDataBaseSize As Boolean = False) As Boolean
        Dim sqlConn As SqlConnection = Nothing
        Dim sqlCmd As SqlCommand = Nothing
        Dim blnDbCreate As Boolean = False
        Dim objDbExists As Object
        Dim strDBName As String
        Dim strDbFilePath As New StringBuilder()
        Dim strZALROROInstanceName As String = Constants.SQLiteUtilitySQL.LOCAL_DB_INSTANCE_NAME
        If mstrZALROROInstanceName.Length > 0 Then strZALROROInstanceName = mstrZALROROInstanceName
        If pnlgUsID > 0 Then
            strDBName = (pstrDataBaseName & CType(pnlgUsID, String))
            strDbFilePath.Append(pstrAppPath).Append(Constants.SQLiteUtilitySQL.PATH_SEPARATOR).Append(pnlgUsID).Append(Constants.SQLiteUtilitySQL.PATH_SEPARATOR).Append(strDBName)
        Else
            strDBName = (pstrDataBaseName)
            strDbFilePath.Append(pstrAppPath).Append(Constants.SQLiteUtilitySQL.PATH_SEPARATOR).Append(strDBName)
        End If

        Try
            ' PART2 and the database name are left out, so this connects to the instance itself,
            ' which the existence check and CREATE DATABASE need.
            sqlConn = New SqlConnection(Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART1 & strZALROROInstanceName & Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART3 & _strZALROROUserName & Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART4 & _strZALROROPassword & Constants.SQLiteUtilitySQL.FILE_CHECK_CONNECTION_STRING_PART5)
            sqlCmd = sqlConn.CreateCommand()
            sqlCmd.CommandText = Constants.SQLiteUtilitySQL.DB_EXISTENCE_CHECK_CMD & Replace(strDBName, "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER 'For     --->      select count(*) from sys.databases where name = '" & strDBName & "'"
            sqlCmd.CommandType = Data.CommandType.Text
            sqlConn.Open()
            objDbExists = sqlCmd.ExecuteScalar
            ' An existing database whose files are missing or incomplete is detached and
            ' recreated. An existing database with both files is accepted without change. A count
            ' of zero leads straight to creation.
            If Not objDbExists Is Nothing Then
                If objDbExists > 0 Then
                    ' dbFilesExistence deletes a lone data or log file as a side effect, so the
                    ' create that follows starts with neither file present.
                    If Not dbFilesExistence(strDbFilePath.ToString()) Then
                        Try
                            sqlCmd.CommandText = Constants.SQLiteUtilitySQL.DETACH_DATABASE_IF_EXIST_PART1 & strDBName & Constants.SQLiteUtilitySQL.DETACH_DATABASE_IF_EXIST_PART2 & strDBName & Constants.SQLiteUtilitySQL.DETACH_DATABASE_IF_EXIST_PART3
                            sqlCmd.ExecuteNonQuery()
                        Catch Ex As Exception
                            ' A failed detach is only noted. Creation is still attempted, and its
                            ' outcome decides the result.
                            WriteLog(General.BLANK)
                        End Try
                        blnDbCreate = CreateDataBase(sqlConn, sqlCmd, strDBName, strDbFilePath.ToString, pblnIncreasedDataBaseSize)
                        pblnIs_DataBaseCreated = blnDbCreate
                    Else
                        blnDbCreate = True
                    End If
                Else
                    blnDbCreate = CreateDataBase(sqlConn, sqlCmd, strDBName, strDbFilePath.ToString, pblnIncreasedDataBaseSize)
                    pblnIs_DataBaseCreated = blnDbCreate
                End If
            Else
                blnDbCreate = False
            End If
        Catch Ex As Exception
            blnDbCreate = False
            WriteLog(Constants.SQLiteUtilitySQL.DB_CREATION_ERROR_LOG & strDBName & Constants.SQLiteUtilitySQL.DB_CREATION_ERROR_DESC_SEPARATION_CHAR & Ex.Message)
            WriteLog(Constants.SQLiteUtilitySQL.DB_CREATION_ERROR_LOG & strDBName & Constants.SQLiteUtilitySQL.DB_CREATION_ERROR_DESC_SEPARATION_CHAR & Ex.StackTrace)
        Finally
            If Not sqlCmd Is Nothing Then
                sqlCmd.Dispose()
            End If
            objDbExists = Nothing
            If Not sqlConn Is Nothing Then
                sqlConn.Dispose()
            End If
            strDbFilePath = Nothing
        End Try
        Return blnDbCreate
    End Function
    ''' <summary>
    ''' Runs on the caller's command, whose connection must already be open on the instance. Any
    ''' existing data and log files at pstrDbFilePath are deleted first, so those files are gone
    ''' even if the create then fails. Returns True only when the CREATE DATABASE statement runs;
    ''' failures are logged and give False.
    ''' </summary>
    Public Shared Function CreateDataBase(ByRef pobjsqlconn As SqlConnection, ByRef pobjSqlCmd As SqlCommand, ByVal pstrDBName As String, ByVal pstrDbFilePath As String, Optional ByVal pblnIncreasedDatabaseSize As Boolean = False) As Boolean
        Try
            Dim objQry As New StringBuilder()
            Dim blnDBCreated As Boolean = False
            Try
                'Removing DB files that are already present at the data base file location
                DeleteDatabaseFiles(pstrDbFilePath)

                objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART1).Append(pstrDBName)
                ' The logical data file name is the database name, and its physical file is
                ' pstrDbFilePath with DB_DATA_FILE_EXTN. The size clause is chosen by
                ' pblnIncreasedDatabaseSize.
                objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART2).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(pstrDBName).Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART3).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(Constants.SQLiteUtilitySQL.SINGLE_QUOTE)
                objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART4).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(pstrDbFilePath).Append(Constants.SQLiteUtilitySQL.DB_DATA_FILE_EXTN).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(Constants.SQLiteUtilitySQL.SINGLE_QUOTE)
                If pblnIncreasedDatabaseSize Then
                    objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART5_INC_SIZE)
                Else
                    objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART5_REG_SIZE)
                End If
                objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART6).Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART7).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(pstrDBName).Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART8).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(Constants.SQLiteUtilitySQL.SINGLE_QUOTE)
                ' The log file gets its own trailing option part, PART12 for the larger size and
                ' PART11 otherwise. The data and log files always share the same base path.
                If pblnIncreasedDatabaseSize Then
                    objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART9).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(pstrDbFilePath).Append(Constants.SQLiteUtilitySQL.DB_LOG_FILE_EXTN).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(Constants.SQLiteUtilitySQL.SINGLE_QUOTE).Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART12)
                Else
                    objQry.Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART9).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(pstrDbFilePath).Append(Constants.SQLiteUtilitySQL.DB_LOG_FILE_EXTN).Append(Constants.SQLiteUtilitySQL.DELIMITER).Append(Constants.SQLiteUtilitySQL.SINGLE_QUOTE).Append(Constants.SQLiteUtilitySQL.CREATE_DATABASE_PART11)
                End If
                pobjSqlCmd.CommandText = objQry.ToString()
                pobjSqlCmd.ExecuteNonQuery()

                blnDBCreated = True
            Catch ex As Exception
                blnDBCreated = False
                WriteLog(Constants.SQLiteUtilitySQL.DB_CREATION_ERROR & ex.Message)
                WriteLog(Constants.SQLiteUtilitySQL.DB_CREATION_ERROR & ex.StackTrace)
            Finally
                objQry = Nothing
            End Try
            Return blnDBCreated
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.DB_CREATION_ERROR_LOG & ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Deletes the data file and then the log file, each only if present. An exception is logged
    ''' and swallowed. If deleting the data file throws, the log file is not attempted.
    ''' </summary>
    Private Shared Sub DeleteDatabaseFiles(ByVal pstrDbFilePath As String)
        Try
            Dim objFiDataFile As New FileInfo(pstrDbFilePath & Constants.SQLiteUtilitySQL.DB_DATA_FILE_EXTN)
            Dim objFiDataFileLog As New FileInfo(pstrDbFilePath & Constants.SQLiteUtilitySQL.DB_LOG_FILE_EXTN)
            If objFiDataFile.Exists Then
                objFiDataFile.Delete()
            End If
            If objFiDataFileLog.Exists Then
                objFiDataFileLog.Delete()
            End If
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.DB_DATA_FILE_DELETION_ERROR & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when both the data and log files exist. If exactly one exists, it is
    ''' deleted and False is returned so the caller recreates both. If neither exists, False is
    ''' returned. If the file checks themselves throw, the error is logged and True is returned, so
    ''' the database is treated as present.
    ''' </summary>
    Private Shared Function dbFilesExistence(ByVal pstrDbFilePath As String) As Boolean
        Try
            Dim blnDataFileExist As Boolean = True
            Dim blnDataFileLogExist As Boolean = True
            Dim objFiDataFile As New FileInfo(pstrDbFilePath & Constants.SQLiteUtilitySQL.DB_DATA_FILE_EXTN)
            Dim objFiDataFileLog As New FileInfo(pstrDbFilePath & Constants.SQLiteUtilitySQL.DB_LOG_FILE_EXTN)
            If Not objFiDataFile.Exists Then
                blnDataFileExist = False
            End If
            If Not objFiDataFileLog.Exists Then
                blnDataFileLogExist = False
            End If

            If blnDataFileExist = True AndAlso blnDataFileLogExist = False Then
                objFiDataFile.Delete()
                Return False
            ElseIf blnDataFileExist = False AndAlso blnDataFileLogExist = True Then
                objFiDataFileLog.Delete()
                Return False
            ElseIf blnDataFileExist = False AndAlso blnDataFileLogExist = False Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.DB_DATA_FILE_EXISTENCE_ERROR & ex.Message)
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Counts matching table names with quotes in the name doubled. A count above zero means True;
    ''' no result, zero, or any error means False. The connection must be open. Errors are logged
    ''' with the table name and the connection's database before False is returned.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Dim objSqlCmd As SqlCommand = Nothing
        Dim objTableCount As Object

        Try
            objSqlCmd = pobjConnection.CreateCommand
            objSqlCmd.CommandText = Constants.SQLiteUtilitySQL.TABLE_EXISTENCE_QUERY_SELECT_PART & Replace(pstrTableName, "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER 'For --> SELECT COUNT(*) as tbCount from sys.tables where name = 'pstrTableName';
            objTableCount = objSqlCmd.ExecuteScalar
            If objTableCount Is Nothing Then
                Return False
            ElseIf objTableCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.TABLE_EXISTENCE_FAILURE & pstrTableName)
            WriteLog(Constants.SQLiteUtilitySQL.TABLE_EXISTENCE_FAILURE & pobjConnection.Database)

            WriteLog(ex.Message)
            WriteLog(ex.StackTrace)
            Return False
        Finally
            If Not objSqlCmd Is Nothing Then
                objSqlCmd.Dispose()
            End If
            objSqlCmd = Nothing
            objTableCount = Nothing
            objSqlCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same count-and-compare pattern as DoesTableExist, run with VIEW_EXISTENCE_QUERY_SELECT_PART.
    ''' Query errors are logged without the stack trace and give False.
    ''' </summary>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Dim objSqlCmd As SqlCommand = Nothing
        Dim objTableCount As Object
        Try
            objSqlCmd = pobjConnection.CreateCommand
            objSqlCmd.CommandText = Constants.SQLiteUtilitySQL.VIEW_EXISTENCE_QUERY_SELECT_PART & Replace(pstrViewName, "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER
            objTableCount = objSqlCmd.ExecuteScalar
            If objTableCount Is Nothing Then
                Return False
            ElseIf objTableCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.VIEW_EXISTENCE_FAILURE & pstrViewName)
            WriteLog(Constants.SQLiteUtilitySQL.VIEW_EXISTENCE_FAILURE & pobjConnection.Database)
            WriteLog(ex.Message)
            Return False
        Finally
            If Not objSqlCmd Is Nothing Then
                objSqlCmd.Dispose()
            End If
            objSqlCmd = Nothing
            objTableCount = Nothing
            objSqlCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for stored procedures. Quotes in the name are doubled before it goes into the
    ''' query text, and any failure is reported as False.
    ''' </summary>
    Public Shared Function DoesProcedureExist(ByVal pstrProcedureName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Dim objSqlCmd As SqlCommand = Nothing
        Dim objProcCount As Object

        Try
            objSqlCmd = pobjConnection.CreateCommand
            objSqlCmd.CommandText = Constants.SQLiteUtilitySQL.PROCEDURE_EXISTENCE_QUERY_SELECT_PART & Replace(pstrProcedureName, "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER 'For --> SELECT COUNT(*) as procCount from sys.procedures where name = 'pstrProcedureName';
            objProcCount = objSqlCmd.ExecuteScalar
            If objProcCount Is Nothing Then
                Return False
            ElseIf objProcCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.PROCEDURE_EXISTENCE_FAILURE & pstrProcedureName)
            WriteLog(Constants.SQLiteUtilitySQL.PROCEDURE_EXISTENCE_FAILURE & pobjConnection.Database)
            WriteLog(ex.Message)
            Return False
        Finally
            If Not objSqlCmd Is Nothing Then
                objSqlCmd.Dispose()
            End If
            objSqlCmd = Nothing
            objProcCount = Nothing
            objSqlCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for functions, using FUNCTION_EXISTENCE_QUERY_SELECT_PART. The connection must
    ''' be open for a True result.
    ''' </summary>
    Public Shared Function DoesFunctionExist(ByVal pstrFunctionName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Dim objSqlCmd As SqlCommand = Nothing
        Dim objFunCount As Object

        Try
            objSqlCmd = pobjConnection.CreateCommand
            objSqlCmd.CommandText = Constants.SQLiteUtilitySQL.FUNCTION_EXISTENCE_QUERY_SELECT_PART & Replace(pstrFunctionName, "'", "''") & Constants.SQLiteUtilitySQL.DELIMITER
            objFunCount = objSqlCmd.ExecuteScalar
            If objFunCount Is Nothing Then
                Return False
            ElseIf objFunCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.FUNCTION_EXISTENCE_FAILURE & pstrFunctionName)
            WriteLog(Constants.SQLiteUtilitySQL.FUNCTION_EXISTENCE_FAILURE & pobjConnection.Database)
            WriteLog(ex.Message)
            Return False
        Finally
            If Not objSqlCmd Is Nothing Then
                objSqlCmd.Dispose()
            End If
            objSqlCmd = Nothing
            objFunCount = Nothing
            objSqlCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Convenience form that always makes its own command and passes isTrade as False.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SqlConnection, _
                                              ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing, False)
    End Function

    ''' <summary>
    ''' Runs the statement while holding a lock on the connection object, so calls that share a
    ''' connection run one at a time. A closed connection is reopened first. A caller-supplied
    ''' command is used and then disposed in Finally, so the caller should not reuse it. The lock is
    ''' taken outside the Try, so a Nothing connection throws to the caller.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SqlConnection, _
                                              ByVal pstrInsertQuery As String, _
                                              ByRef pobjCommand As SqlCommand, _
                                              Optional ByVal isTrade As Boolean = False _
                                             ) As Boolean
        Dim lobjCommand As SqlCommand = Nothing
        Dim lblnFlag As Boolean = False
        SyncLock pobjConnection
            Try
                'Create SQLCommandObject
                If pobjCommand Is Nothing Then
                    lobjCommand = pobjConnection.CreateCommand
                Else
                    lobjCommand = pobjCommand
                End If
                'Check CommandText Value
                lobjCommand.CommandText = pstrInsertQuery
                'Does insert
                If pobjConnection.State = ConnectionState.Closed Then
                    pobjConnection.Open()
                End If
                lobjCommand.ExecuteNonQuery()
                lblnFlag = True
            Catch ex As Exception
                lblnFlag = False
                ' Checks whether the error message contains DB_LOCKED_STRING. If it does, the
                ' method waits 10 ms and retries once, and that result becomes the return value.
                ' The failure line below is logged in every caught case, including after a
                ' successful retry.
                If UCase(ex.Message.IndexOf(Constants.SQLiteUtilitySQL.DB_LOCKED_STRING)) > -1 Then
                    WriteLog(Constants.SQLiteUtilitySQL.INSERT_STR & pstrInsertQuery)
                    Thread.Sleep(10)
                    lblnFlag = executeQueryWithNewConnection(pobjConnection, pstrInsertQuery)
                    WriteLog(Constants.SQLiteUtilitySQL.EXECUTION_END)
                End If
                WriteLog(Constants.SQLiteUtilitySQL.FAILURE & Constants.SQLiteUtilitySQL.INSERT_FAILURE & pstrInsertQuery & ex.Message)
            Finally
                If Not lobjCommand Is Nothing Then
                    lobjCommand.Dispose()
                End If
            End Try
        End SyncLock
        Return lblnFlag
    End Function

    ''' <summary>
    ''' Retries on the same connection object with a fresh command, reopening it if closed. Any
    ''' error returns False without logging.
    ''' </summary>
    Private Shared Function executeQueryWithNewConnection(ByRef pobjConnection As SqlConnection, ByVal pstrInsertQuery As String) As Boolean
        Try
            'Create SQLCommandObject
            Dim objSqlCmd As SqlCommand
            objSqlCmd = pobjConnection.CreateCommand
            'Check CommandText Value
            objSqlCmd.CommandText = pstrInsertQuery
            'Does insert
            If pobjConnection.State = ConnectionState.Closed Then
                pobjConnection.Open()
            End If
            objSqlCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' pobjMastersDetails must hold at least two elements, or indexing throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Shared Sub CopyMastersTables(ByVal pobjMastersDetails() As String, _
                                      ByVal pobjTableData As ArrayList)

        Dim strDestinationDB As String = pobjMastersDetails(0)
        Dim strSourceDB As String = pobjMastersDetails(1)

    End Sub


    ''' <summary>
    ''' Drops everything up to and including the first OPEN_BRACE_CHAR and the final character, then
    ''' splits on COMMA_CHAR. For example, table t with a INT,b TEXT inside the braces gives a INT
    ''' and b TEXT. Spaces after commas are kept in the entries. A comma inside a type, as in a
    ''' decimal precision and scale, splits that column into two entries.
    ''' </summary>
    Public Shared Function GetTableStructure(ByVal pstrCreateQuery As String) As String()
        Dim strCreateQuery As String
        Dim strCreateQueryArray() As String

        strCreateQuery = pstrCreateQuery
        strCreateQuery = strCreateQuery.Remove(0, strCreateQuery.IndexOf(Constants.General.OPEN_BRACE_CHAR) + 1)
        strCreateQuery = strCreateQuery.Remove(strCreateQuery.Length - 1, 1)
        strCreateQueryArray = strCreateQuery.Split(Constants.General.COMMA_CHAR)
        Return strCreateQueryArray
    End Function

    ''' <summary>
    ''' Rewrites each column's type into a family type and keeps the prefix up to the first
    ''' OPEN_BRACE_CHAR. Each column becomes its name, SPACE_CHAR and the mapped type; anything
    ''' after the type, such as key constraints, is dropped. The trailing comma is removed and
    ''' QUERY_END appended. Unlike most methods here, errors are not caught, so a column with only a
    ''' name throws IndexOutOfRangeException to the caller.
    ''' </summary>
    Public Shared Function ModifiedCreateQuery(ByVal pstrCreateQuery As String) As String
        Dim objStringBuffer As StringBuilder
        Dim strCreateQuery() As String
        Dim strField() As String
        Dim strModFieldType, strFieldType As String
        Dim strFieldName As String

        objStringBuffer = New StringBuilder
        objStringBuffer.Append(pstrCreateQuery.Substring(0, pstrCreateQuery.IndexOf(Constants.General.OPEN_BRACE_CHAR) + 1))
        pstrCreateQuery = pstrCreateQuery.Remove(0, pstrCreateQuery.IndexOf(Constants.General.OPEN_BRACE_CHAR) + 1)
        pstrCreateQuery = pstrCreateQuery.Remove(pstrCreateQuery.Length - 1, 1)
        strCreateQuery = pstrCreateQuery.Split(Constants.General.COMMA_CHAR)
        For intCount = 0 To strCreateQuery.Length - 1
            strField = strCreateQuery(intCount).Trim.Split(General.SPACE_CHAR)
            strFieldName = strField(0)
            strFieldType = strField(1)
            ' Extra spaces make empty tokens from Split, so the type is taken from the first
            ' non-empty token after the name.
            If strFieldType.Trim.Length = 0 Then
                For count = 2 To strField.Length - 1
                    strFieldType = strField(count).Trim
                    If strFieldType.Trim.Length > 0 Then
                        Exit For
                    End If
                Next
            End If

            strModFieldType = Constants.General.BLANK
            ' The checks run in order and the first match wins. Types starting with INTEGER_TYPE
            ' map to INT_TYPE. VARCHAR, CHAR and TEXT types map to TEXT_TYPE. NUMERIC, DOUBLE and
            ' FLOAT map to REAL_TYPE. BIT maps to BOOLEAN_TYPE, and DATE maps to DATETIME_TYPE.
            ' Any other type leaves the type blank.
            If strFieldType.Trim.ToUpper.StartsWith(Constants.SQLiteUtilitySQL.INTEGER_TYPE) Then
                strModFieldType = Constants.SQLiteUtilitySQL.INT_TYPE
            ElseIf strFieldType.Trim.ToUpper.StartsWith(Constants.SQLiteUtilitySQL.VARCHAR_TYPE) OrElse strFieldType.Trim.ToUpper.StartsWith(Constants.SQLiteUtilitySQL.CHAR_TYPE) OrElse strFieldType.Trim.ToUpper = Constants.SQLiteUtilitySQL.TEXT_TYPE Then
                strModFieldType = Constants.SQLiteUtilitySQL.TEXT_TYPE
            ElseIf strFieldType.Trim.ToUpper.StartsWith(Constants.SQLiteUtilitySQL.NUMERIC_TYPE) OrElse strFieldType.Trim.ToUpper = Constants.SQLiteUtilitySQL.DOUBLE_TYPE OrElse strFieldType.Trim.ToUpper = Constants.SQLiteUtilitySQL.FLOAT_TYPE Then
                strModFieldType = Constants.SQLiteUtilitySQL.REAL_TYPE
            ElseIf strFieldType.Trim.ToUpper = Constants.SQLiteUtilitySQL.BIT_TYPE Then
                strModFieldType = Constants.SQLiteUtilitySQL.BOOLEAN_TYPE
            ElseIf strFieldType.Trim.ToUpper = Constants.SQLiteUtilitySQL.DATE_TYPE Then
                strModFieldType = Constants.SQLiteUtilitySQL.DATETIME_TYPE
            ElseIf strFieldType.Trim.ToUpper.StartsWith(Constants.SQLiteUtilitySQL.DECIMAL_TYPE) Then
                For count = 1 To strField.Length - 1
                    strModFieldType = strModFieldType & strField(count)
                Next
            End If
            objStringBuffer.Append(strFieldName)
            objStringBuffer.Append(Constants.General.SPACE_CHAR)
            objStringBuffer.Append(strModFieldType)
            objStringBuffer.Append(Constants.General.COMMA_CHAR)
        Next

        objStringBuffer.Remove(objStringBuffer.Length - 1, 1)
        objStringBuffer.Append(Constants.SQLiteUtilitySQL.QUERY_END)
        Return objStringBuffer.ToString
    End Function


    ''' <summary>
    ''' Runs the statement while holding a lock on the connection, with the caller's command or a
    ''' new one. Unlike ExecuteInsertQuery, it does not reopen a closed connection and has no retry.
    ''' Any error, including a Nothing connection, is logged with the query and returns False.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SqlConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SqlCommand) As Boolean
        Try
            SyncLock pobjConnection
                Dim objSqlCmd As SqlCommand
                'Create SQLCommandObject
                If pobjCommand Is Nothing Then
                    objSqlCmd = pobjConnection.CreateCommand
                Else
                    objSqlCmd = pobjCommand
                End If
                'Check CommandText Value
                objSqlCmd.CommandText = pstrUpdateQuery
                'Does Update
                objSqlCmd.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.UPDATE_FAILURE & pstrUpdateQuery)
            WriteLog(Constants.SQLiteUtilitySQL.FAILURE & ex.Message)
            Return False
        End Try

    End Function


#Region " getDatabaseVersion "



    Private Shared Function getDatabaseVersion(ByRef pobjConnection As SqlConnection, ByVal pstrDatabaseName As String) As String
        Dim objSqlCmd As SqlCommand = Nothing
        Dim objDataReader As SqlDataReader = Nothing
        Dim strversion As String
        Try
            SyncLock pobjConnection

                If OpenDatabase(pobjConnection, pstrDatabaseName) Then
                    objSqlCmd = pobjConnection.CreateCommand
                    objSqlCmd.CommandText = SQLiteUtilitySQL.PRAGMA_USER_VERSION_QUERY
                    objDataReader = objSqlCmd.ExecuteReader()

                    If objDataReader.Read() Then
                        Dim lngVersion As Long = CType(objDataReader(SQLiteUtilitySQL.USER_VERSION), Long)
                        strversion = CType(lngVersion, String)
                        Return strversion
                    End If
                End If
            End SyncLock
            Return General.ZERO
        Catch ex As Exception
            Return General.ZERO
        Finally
            If Not objDataReader Is Nothing Then
                objDataReader.Close()
                objDataReader = Nothing
            End If
            If Not objSqlCmd Is Nothing Then
                objSqlCmd = Nothing
            End If
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Returns the maximum of pstrColumnName in pstrTableName. An empty table makes the aggregate
    ''' DBNull, which gives 0. A failure, including a value too large for Integer, is logged and
    ''' gives -1. Callers can therefore tell an empty table from a failed query.
    ''' </summary>
    Public Shared Function GetMaxId(ByRef pobjConnection As SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Try
            SyncLock pobjConnection
                Dim objSqlCmd As SqlCommand = pobjConnection.CreateCommand
                objSqlCmd.CommandText = Constants.SQLiteUtilitySQL.MAXID_SELECT_PART & pstrColumnName & Constants.SQLiteUtilitySQL.MAXID_FROM_PART & pstrTableName
                Dim objResault As Object = objSqlCmd.ExecuteScalar
                If objResault Is Nothing OrElse Object.ReferenceEquals(objResault, DBNull.Value) Then
                    Return 0
                Else
                    Return CType(objResault, Integer)
                End If
            End SyncLock

        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.MAXID_FAILURE & ex.Message)
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' Same as GetMaxId, but the query adds WHERE_STR so that only rows whose f_MwId column equals
    ''' plngMarketWatchId are counted. It likewise returns 0 when no row matches and -1 on failure.
    ''' </summary>
    Public Shared Function GetMaxRowID(ByRef pobjConnection As SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String, ByVal plngMarketWatchId As Integer) As Integer
        Try
            SyncLock pobjConnection
                Dim objSqlCmd As SqlCommand = pobjConnection.CreateCommand
                objSqlCmd.CommandText = Constants.SQLiteUtilitySQL.MAXID_SELECT_PART & pstrColumnName & Constants.SQLiteUtilitySQL.MAXID_FROM_PART & pstrTableName & Constants.SQLiteUtilitySQL.WHERE_STR & Constants.MarketWatchTokenBean.f_MwId & Constants.SQLiteUtilitySQL.EQUAL & plngMarketWatchId
                Dim objResault As Object = objSqlCmd.ExecuteScalar
                If objResault Is Nothing OrElse Object.ReferenceEquals(objResault, DBNull.Value) Then
                    Return 0
                Else
                    Return CType(objResault, Integer)
                End If
            End SyncLock

        Catch ex As Exception
            WriteLog(Constants.SQLiteUtilitySQL.MAXID_FAILURE & ex.Message)
            Return -1
        End Try
    End Function


#End Region


End Class
