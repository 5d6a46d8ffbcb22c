Imports Constants
Imports Constants.Trace
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Data.Odbc
Imports Finisar.SQLite
Imports System.Text
Imports Infrastructure
Imports System.Security.AccessControl

<Serializable()> _
Public Class LocalDbUtility

    Private Const SHORT_DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    Private Shared mFileAttributes As IO.FileAttributes = IO.FileAttributes.Normal

#Region " Public Methods "

    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String

        If pobjValue Is DBNull.Value Then
            Return CB_BLANK
        Else
            If pobjValue.GetType() Is GetType(String) Then
                Return SINGLE_QUOTE & Replace(Replace(CType(pobjValue, String), DOUBLE_QUOTE, SINGLE_QUOTE), SINGLE_QUOTE, SINGLE_QUOTE & SINGLE_QUOTE) & SINGLE_QUOTE
            ElseIf pobjValue.GetType() Is GetType(Short) Or pobjValue.GetType() Is GetType(Integer) Or pobjValue.GetType() Is GetType(Long) Then
                Return CType(pobjValue, String)
            ElseIf pobjValue.GetType() Is GetType(Date) Then
                Return SINGLE_QUOTE & pobjValue & SINGLE_QUOTE
            Else
                Return CType(pobjValue, String)
            End If
        End If

    End Function

    ''' <summary>
    ''' Marked a character as a string value 
    ''' </summary>
    ''' <param name="pstrValue">Data value which needs to be marked as a string 
    ''' value.</param>
    ''' <returns>Whether to return SQL Null value, i.e NULL</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String

        Dim strResult As String

        strResult = ""

        '-----------------------------------------------------------------------------
        ' Check For a string value which is empty or not given.
        '-----------------------------------------------------------------------------
        If pstrValue Is Nothing Then
            pstrValue = ScreensConstants.GeneralConstants.EMPTY
        End If

        If pstrValue.Trim() = ScreensConstants.GeneralConstants.EMPTY Then
            strResult = CB_BLANK
        Else
            strResult = SINGLE_QUOTE + Replace(pstrValue.Trim().ToUpper(), SINGLE_QUOTE, SINGLE_QUOTE & SINGLE_QUOTE) + SINGLE_QUOTE
        End If

        Return strResult

    End Function

    ''' <summary>
    ''' Marks a value as a number.
    ''' </summary>
    ''' <param name="pstrValue">Data field which needs to be marked as a numeric 
    ''' field.</param>
    ''' <returns>Marks a value as a number.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String

        Dim strResult As String

        strResult = ""

        '-----------------------------------------------------------------------------
        ' Check For a numeric value which is empty or not given.
        '-----------------------------------------------------------------------------
        If pstrValue Is Nothing Then
            pstrValue = ScreensConstants.GeneralConstants.EMPTY
        End If

        If pstrValue.Trim() = ScreensConstants.GeneralConstants.EMPTY Then
            strResult = CB_BLANK
        Else
            strResult = pstrValue
        End If

        Return strResult

    End Function

    ''' <summary>
    ''' Marks a value as a date value.
    ''' </summary>
    ''' <param name="pstrValue">Data field which needs to be marked as a date 
    ''' field.</param>
    ''' <returns>Marks a value as a date value.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String

        Dim strResult As String

        Try
            Try
                strResult = ""

                '-----------------------------------------------------------------------------
                ' Check For a date value which is empty or not given.
                '-----------------------------------------------------------------------------
                If pstrValue Is Nothing Then
                    pstrValue = ScreensConstants.GeneralConstants.EMPTY
                End If

                If pstrValue.Trim() = ScreensConstants.GeneralConstants.EMPTY Then
                    strResult = CB_BLANK
                Else
                    strResult = SINGLE_QUOTE + DateTime.Parse(pstrValue).ToString("yyyy-MM-dd") + SINGLE_QUOTE

                End If
            Catch pobjException As Exception
                strResult = LocalDbUtility.GetSQLValue(pstrValue)

            End Try
        Catch objException As Exception
            strResult = CB_BLANK
        End Try

        Return strResult

    End Function

    ''' <summary>
    ''' Marks a value as a date value in SQLITE format.
    ''' </summary>
    ''' <param name="pstrValue">Data field which needs to be marked as a date 
    ''' field.</param>
    ''' <returns>Marks a value as a date value.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String

        Dim strResult As String

        Try
            Try
                strResult = ""

                '-----------------------------------------------------------------------------
                ' Check For a date value which is empty or not given.
                '-----------------------------------------------------------------------------
                If pstrValue Is Nothing Then
                    pstrValue = ScreensConstants.GeneralConstants.EMPTY
                End If

                If pstrValue.Trim() = ScreensConstants.GeneralConstants.EMPTY Then
                    strResult = CB_BLANK
                Else

                    Dim datConvertedDate As DateTime

                    datConvertedDate = DateTime.ParseExact(pstrValue, SHORT_DATE_FORMAT, CultureInfo.InvariantCulture)

                    strResult = DOUBLE_QUOTE + Format(datConvertedDate, ScreensConstants.GeneralConstants.SHORT_DB_TIME_FORMAT) + DOUBLE_QUOTE

                End If
            Catch pobjException As Exception
                strResult = LocalDbUtility.GetSQLValue(pstrValue)

            End Try
        Catch objException As Exception
            strResult = CB_BLANK
        End Try

        Return strResult

    End Function

    ''' <summary>
    ''' This function will return formatted value as per data type of a table column.
    ''' Such as if data type is number or float then set 0 instead of blank or empty value. 
    ''' </summary>
    ''' <param name="pobjValue">object, Expected value of column to be displayed.</param>
    ''' <param name="pintDataType">integer, data type of a column.</param>
    ''' <param name="pintPresion">integer, Presion for numeric data. In other case it is blank string.</param>
    ''' <returns>String, Formatted value as per applicable rule and data type.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String

        Dim strResult As String = ScreensConstants.GeneralConstants.EMPTY

        '-------------------------------------------------------------------------------
        'Set formated value for numeric and string data
        '-------------------------------------------------------------------------------
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                strResult = ScreensConstants.GeneralConstants.EMPTY
            Else
                strResult = CStr(pobjValue)
            End If
        End If

        '-------------------------------------------------------------------------------
        'Set formated value for numeric data and float data with presion
        '-------------------------------------------------------------------------------
        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER) Or _
            (pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) Then
            'If value is nothing then return ZERO(0) value
            If pobjValue Is Nothing Then
                Return ScreensConstants.GeneralConstants.ZERO
            End If

            'Set zero if DBNull value found
            If pobjValue Is DBNull.Value Then
                pobjValue = ScreensConstants.GeneralConstants.ZERO
            End If

            'If value is not a number then Set a ZERO(0) value
            If Not IsNumeric(pobjValue) Then
                strResult = ScreensConstants.GeneralConstants.ZERO
            Else
                strResult = CStr(pobjValue)
            End If

            'If data type is presion data and presion is greater than zero then set a value after presion division.
            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE AndAlso pintPresion > 0 Then
                If CDbl(strResult) <> 0 Then
                    Dim intPresionValue As Long = Convert.ToInt64(ScreensConstants.GeneralConstants.ONE & _
                                                                    StrDup(pintPresion, ScreensConstants.GeneralConstants.ZERO))

                    strResult = CStr(Double.Parse(Convert.ToDouble(strResult) / intPresionValue))
                    Dim intIndex As Integer = strResult.IndexOf(ScreensConstants.GeneralConstants.DOT)

                    If intIndex = -1 Then
                        strResult = strResult + ScreensConstants.GeneralConstants.DOT
                        intIndex = strResult.IndexOf(ScreensConstants.GeneralConstants.DOT)
                    End If

                    strResult = strResult.PadRight(intIndex + pintPresion + 1, "0"c)

                End If
            ElseIf IsNumeric(pobjValue) Then
                strResult = CStr(pobjValue)
            End If

            '-------------------------------------------------------------------------------
            'When the data type is double and format is given then apply formatting otherwise not
            '-------------------------------------------------------------------------------
            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                If strResult.Length > 0 And pstrField3 <> ScreensConstants.GeneralConstants.EMPTY Then
                    If IsNumeric(pstrField3) Then
                        strResult = FormatNumber(strResult, Integer.Parse(pstrField3))
                    End If
                End If
            End If
        End If

        '-------------------------------------------------------------------------------
        'Convert seconds into date or short date value according to data type
        '-------------------------------------------------------------------------------
        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Or _
           (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) Or _
           (pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME) Or _
           (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE) Or _
           (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME) Then
            If (pobjValue Is DBNull.Value) OrElse pobjValue <= 0 Then
                strResult = ScreensConstants.GeneralConstants.EMPTY
            Else
                Dim datUnix As Date
                Dim datOrignal As Date
                Try
                    datUnix = New Date(1980, 1, 1)
                    datOrignal = datUnix.AddSeconds(pobjValue)

                    If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Then
                        strResult = datOrignal.ToShortDateString
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) Then
                        strResult = datOrignal.ToString
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME) Then
                        strResult = datOrignal.ToLocalTime
                        strResult = strResult.Substring(strResult.IndexOf(ScreensConstants.GeneralConstants.SPACE) + 1)
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE) Then
                        strResult = datOrignal.ToShortDateString
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME) Then
                        strResult = datOrignal.ToString
                    End If
                Catch objException As Exception

                End Try
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is DBNull.Value Then
                strResult = ScreensConstants.GeneralConstants.EMPTY
            Else
                Dim datUnix As Date
                Dim datOrignal As Date
                Try
                    datUnix = New Date(1980, 1, 1)
                    datOrignal = datUnix.AddSeconds(pobjValue)
                    strResult = datOrignal.Date()
                Catch objException As Exception

                End Try
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If pstrField3 <> ScreensConstants.GeneralConstants.EMPTY Then
                    Dim strBoolStrings() As String = pstrField3.Split("|"c)
                    Dim intIndex As Integer

                    If IsNumeric(pobjValue) Then
                        intIndex = CInt(pobjValue)
                    Else
                        If CStr(pobjValue).ToUpper = ScreensConstants.GeneralConstants.FALSE_VALUE Then
                            intIndex = 0
                        ElseIf CStr(pobjValue).ToUpper = ScreensConstants.GeneralConstants.TRUE_VALUE Then
                            intIndex = 1
                        Else
                            Return ScreensConstants.GeneralConstants.EMPTY
                        End If
                    End If
                    strResult = strBoolStrings(intIndex)
                End If
            Catch objException As Exception

            End Try
        End If

        Return strResult

    End Function

    ''' <summary>
    ''' This function will return 'safe' value of parameter pobjValue. Safe 
    ''' value means that this value can be safely used anywhere. With safe 
    ''' value, it will not get 
    ''' 1. NullReferenceExceptions, 
    ''' 2. Specified cast is invalid, 
    ''' and during all such exceptions, it will just return empty string.
    ''' 
    ''' 'Available as of Security framework 1.0
    ''' </summary>
    ''' <param name="pobjValue">Incoming value, from database.</param>
    ''' <returns>A string value of pobjValue.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try
            If pobjValue Is DBNull.Value Then
                If pobjValue.GetType() Is GetType(String) Or _
                    pobjValue.GetType() Is GetType(Date) Then
                    Return ScreensConstants.GeneralConstants.EMPTY
                ElseIf pobjValue.GetType() Is GetType(Short) Or _
                     pobjValue.GetType() Is GetType(Integer) Or _
                     pobjValue.GetType() Is GetType(Long) Then
                    Return ScreensConstants.GeneralConstants.ZERO
                Else
                    Return ScreensConstants.GeneralConstants.EMPTY
                End If
            Else
                If pobjValue.GetType() Is GetType(String) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType() Is GetType(Short) Or _
                    pobjValue.GetType() Is GetType(Integer) Or _
                    pobjValue.GetType() Is GetType(Long) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType() Is GetType(Date) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType() Is GetType(Single) Or _
                    pobjValue.GetType() Is GetType(Double) Or _
                    pobjValue.GetType() Is GetType(Decimal) Then
                    Return Convert.ToString(pobjValue, CultureInfo.InvariantCulture)
                ElseIf pobjValue.GetType() Is GetType(Boolean) Then
                    If Boolean.Parse(CStr(pobjValue)) Then
                        Return ScreensConstants.GeneralConstants.ONE
                    Else
                        Return ScreensConstants.GeneralConstants.ZERO
                    End If
                End If
            End If
        Catch objException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_FROM_GETSTRINGVALUE & objException.Message)
        End Try
        Return ScreensConstants.GeneralConstants.EMPTY
    End Function

    ''' <summary>
    ''' Creating a date according to un-codified date from system.
    ''' </summary>
    ''' <param name="pdblDate">Double, representing bit-distinguished date value.</param>
    ''' <returns>String, representing a date according to a fixed point number of seconds after 1-1-1980.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String

        Try
            If pdblDate <= 0 Then
                Return ScreensConstants.GeneralConstants.EMPTY
            Else
                Return DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1)).ToString
            End If
        Catch pobjException As Exception
            Return ScreensConstants.GeneralConstants.EMPTY
        End Try

    End Function

    ''' <summary>
    ''' This function accepts BUY and SELL and returns buy_val and sell_val.
    ''' </summary>
    ''' <param name="pstrBuySell">String, BUY or SELL.</param>
    ''' <returns>String, buy_val or sell_val.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Select Case pstrBuySell.ToUpper
            Case Constants.General.BUY.ToUpper
                Return Constants.General.BUY_VALUE
            Case Constants.General.SELL.ToUpper
                Return Constants.General.SELL_VALUE
            Case Else
                Return ScreensConstants.GeneralConstants.EMPTY
        End Select
    End Function

    ''' <summary>
    ''' This function accepts buy_val and sell_val and returns BUY or SELL.
    ''' </summary>
    ''' <param name="pstrBuySellId">String, buy_val or sell_val.</param>
    ''' <returns>String, BUY or SELL.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String
        If Not IsNumeric(pstrBuySellId) Then
            Return ScreensConstants.GeneralConstants.EMPTY
        End If

        Select Case pstrBuySellId
            Case Constants.General.BUY_VALUE
                Return Constants.General.BUY
            Case Constants.General.SELL_VALUE
                Return Constants.General.SELL
            Case Else
                Return ScreensConstants.GeneralConstants.EMPTY
        End Select
    End Function

    ''' <summary>
    ''' Return bunch of tables attached into the database. Tables will be returned as Collection of ids.
    ''' </summary>
    ''' <param name="pobjConnection">SQLLiteConnection, instance of SQLLiteConnection.</param>
    ''' <returns>Collection of table id.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataBaseDetails(ByVal pobjConnection As SQLiteConnection) As ArrayList
        Dim objArList As New ArrayList
        Dim objCommand As New Finisar.SQLite.SQLiteCommand
        Dim objReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Try
            objCommand.Connection = pobjConnection
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = ConstantsLocalDb.QUERY_GET_DATABASE_DETAILS
            objReader = objCommand.ExecuteReader()
            While objReader.Read
                objArList.Add(objReader.GetString(0) + ScreensConstants.GeneralConstants.COMMA + _
                              objReader.GetString(1) + ScreensConstants.GeneralConstants.COMMA + _
                              objReader.GetString(2))
            End While
        Catch objException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_2 & objException.Message)
        Finally
            If objReader IsNot Nothing Then
                objReader.Close()
                objReader = Nothing
            End If
            objCommand = Nothing
        End Try
        Return objArList
    End Function

    ''' <summary>
    ''' This function will convert all the data of a table into array list where each index will be format like, 
    ''' <COLUMN VALUE1>~<COLUMN VALUE 2>~...
    ''' </summary>
    ''' <param name="pstrTableName">String, Name of the table to be copied.</param>
    ''' <param name="pobjConnection">SQLiteConnection, instance of SQLiteConnection class which connectes to table to be migrated.</param>
    ''' <returns>Object of ArrayList. Each index of this ArrayList will have delemeter, DELEMETER_FOR_MIGRATION separated column value.</returns>
    ''' <remarks></remarks>
    Public Shared Function FetchAllRowFromTable(ByVal pstrTableName As String, ByVal pobjConnection As SQLiteConnection) As ArrayList
        Dim objResults As New ArrayList
        Dim objCommand As SQLiteCommand
        Dim objReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Dim objAppender As Text.StringBuilder
        Dim intTotalColumnCount As Integer
        Dim intColumnCounter As Integer
        Dim intStartColumn As Integer

        Try
            objCommand = New SQLiteCommand
            objCommand.Connection = pobjConnection
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = ConstantsLocalDb.QUERY_SELECT_FOR_MIGRATION & pstrTableName
            objReader = objCommand.ExecuteReader
            intTotalColumnCount = objReader.FieldCount
            While objReader.Read
                objAppender = New StringBuilder
                intStartColumn = intTotalColumnCount
                intColumnCounter = intTotalColumnCount - intStartColumn
                Try
                    While intColumnCounter <> intTotalColumnCount
                        Try
                            objAppender.Append(LocalDbUtility.GetStringValue(objReader(intColumnCounter)))
                            objAppender.Append(ScreensConstants.GeneralConstants.DELEMETER_FOR_MIGRATION)
                        Catch oException As Exception
                        End Try
                        intStartColumn -= 1
                        intColumnCounter = intTotalColumnCount - intStartColumn
                    End While
                Catch pobjException As Exception
                End Try
                If objAppender.Length > 0 Then
                    objAppender.Remove(objAppender.Length - 1, 1)
                    objResults.Add(objAppender.ToString)
                End If
            End While
        Catch pobjException As Exception
        Finally
            If objReader IsNot Nothing Then
                objReader.Close()
                objReader = Nothing
            End If
            objCommand = Nothing
        End Try
        Return objResults
    End Function

    ''' <summary>
    ''' This function will create a single insert query against isert statement for a table
    ''' </summary>
    ''' <param name="pstrTableName">String, name of a table</param>
    ''' <param name="pstrColumnStructure">Array, array of string which contains column name and its type</param>
    ''' <param name="pstrRowData">String, string contains all values</param>
    ''' <returns>String, insert query of a row</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateInsertQueryForMigration(ByVal pstrTableName As String, _
                                                         ByVal pstrColumnStructure() As String, _
                                                         ByVal pstrRowData As String) As String
        Dim varSplittedString() As String
        Dim strColumnName As String
        Dim strColumnType As String
        Dim appdInsert As Text.StringBuilder
        Dim appdValues As Text.StringBuilder
        Dim varRowData() As String
        Dim intIndex As Integer
        Dim strIndex As String

        appdInsert = New Text.StringBuilder
        appdValues = New Text.StringBuilder
        varRowData = pstrRowData.Split(","c)

        appdInsert.Append(ConstantsLocalDb.QUERY_INSERT_INTO)
        appdInsert.Append(pstrTableName)
        appdInsert.Append(ScreensConstants.GeneralConstants.FIRST_PARA_BRACE)

        For intIndex = 0 To pstrColumnStructure.Length - 1
            strIndex = pstrColumnStructure(intIndex).Trim
            'use the index to get the column name and its type
            varSplittedString = strIndex.Trim.Split(" "c)
            strColumnName = varSplittedString(0)
            strColumnType = varSplittedString(1)
            If strColumnType.Trim.Length = 0 Then
                If varSplittedString.Length > 1 Then
                    For intIndexForColumnType As Integer = 2 To varSplittedString.Length - 1
                        strColumnType = varSplittedString(intIndexForColumnType)
                        If strColumnType.Trim.Length > 0 Then
                            Exit For
                        End If
                    Next intIndexForColumnType
                End If
            End If
            appdInsert.Append(strColumnName)
            appdInsert.Append(ScreensConstants.GeneralConstants.COMMA)

            appdValues.Append(FormatValueAsPerDataType(strColumnType, varRowData(intIndex)))
            appdValues.Append(ScreensConstants.GeneralConstants.COMMA)
        Next intIndex

        appdInsert.Remove(appdInsert.Length - 1, 1)
        appdValues.Remove(appdValues.Length - 1, 1)

        appdInsert.Append(ConstantsLocalDb.QUERY_SECOND_PARA_BRACE)
        appdInsert.Append(appdValues.ToString)
        appdInsert.Append(ConstantsLocalDb.QUERY_END_BRACE)

        Return appdInsert.ToString
    End Function

    ''' <summary>
    ''' This function will return formated data as per its data type to be used at insert query in sqllite.
    ''' </summary>
    ''' <param name="pstrDataType">String, data type of its sqlbase.</param>
    ''' <param name="pstrRowElement">String, value of column.</param>
    ''' <returns>String, formated data element to be used in query.</returns>
    ''' <remarks></remarks>
    Public Shared Function FormatValueAsPerDataType(ByVal pstrDataType As String, ByVal pstrRowElement As String) As String

        Dim strValue As String

        strValue = ScreensConstants.GeneralConstants.EMPTY

        If pstrDataType.Trim.ToUpper.StartsWith(ConstantsLocalDb.QUERY_TEXT) Then
            If pstrRowElement.Trim.Length = 0 Then
                strValue = ConstantsLocalDb.QUERY_NULL_VALUE
            Else
                strValue = DOUBLE_QUOTE & CorrectStringDataValue(pstrRowElement) & DOUBLE_QUOTE
            End If
        ElseIf pstrDataType.Trim.ToUpper.StartsWith(ConstantsLocalDb.QUERY_INT) OrElse _
                pstrDataType.Trim.ToUpper.StartsWith(ConstantsLocalDb.QUERY_REAL) OrElse _
                pstrDataType.Trim.ToUpper = ConstantsLocalDb.QUERY_BOOL Then
            If pstrRowElement.Trim.Length = 0 Then
                strValue = ConstantsLocalDb.QUERY_NULL_VALUE
            Else
                strValue = pstrRowElement
            End If
        ElseIf pstrDataType.Trim.ToUpper.StartsWith(ConstantsLocalDb.QUERY_CHAR) OrElse _
                pstrDataType.Trim.ToUpper = ConstantsLocalDb.QUERY_CURRENCY OrElse _
                pstrDataType.Trim.ToUpper = ConstantsLocalDb.QUERY_VARCHAR Then
            strValue = DOUBLE_QUOTE & CorrectStringDataValue(pstrRowElement) & DOUBLE_QUOTE
        ElseIf pstrDataType.Trim.ToUpper = ConstantsLocalDb.QUERY_DATE Then
            strValue = DOUBLE_QUOTE & pstrRowElement & DOUBLE_QUOTE
        ElseIf pstrDataType.Trim.ToUpper = ConstantsLocalDb.QUERY_TIME Then
            strValue = DOUBLE_QUOTE & pstrRowElement & DOUBLE_QUOTE
        ElseIf pstrDataType.Trim.ToUpper = ConstantsLocalDb.QUERY_TIMESTAMP Then
            strValue = pstrRowElement
        End If

        Return strValue
    End Function

    ''' <summary>
    ''' This fucntion will correct string value before insert into database.
    ''' </summary>
    ''' <param name="pstrValue">String, to be corrected</param>
    ''' <returns>String, corrected string by converting double quote to single quote</returns>
    ''' <remarks></remarks>
    Private Shared Function CorrectStringDataValue(ByVal pstrValue As String) As String
        If pstrValue IsNot Nothing AndAlso pstrValue.Trim.Length > 0 Then
            If pstrValue.IndexOf(DOUBLE_QUOTE) > -1 Then
                Return pstrValue.Replace(DOUBLE_QUOTE, SINGLE_QUOTE)
            Else
                Return pstrValue
            End If
        Else
            Return ScreensConstants.GeneralConstants.EMPTY
        End If
    End Function

#End Region

#Region " Database Operations"

    ''' <summary>
    ''' Open a database.
    ''' </summary>
    ''' <param name="pstrDataSource">String containing path of the database.</param>
    ''' <returns>True if successful else false.</returns>
    ''' <remarks></remarks>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, _
                                        ByVal pstrDataSource As String, _
                                        Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean

        Try

            Dim strPassword As String = ConstantsLocalDb.DB_PASSWORD

            If pobjConnection Is Nothing OrElse _
               (Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Open) Then

                pobjConnection = New SQLiteConnection()
                pobjConnection.ConnectionString = ConstantsLocalDb.ENCODING_CONNECTION_STRING_1 _
                                        + Application.StartupPath + ConstantsLocalDb.ENCODING_CONNECTION_STRING_2 _
                                        + pstrDataSource + ConstantsLocalDb.ENCODING_CONNECTION_STRING_3 _
                                        + strPassword + ConstantsLocalDb.ENCODING_CONNECTION_STRING_4
                pobjConnection.Open()
            End If

            If pblnCreateNewFile AndAlso pobjConnection.State = ConnectionState.Open Then
                CreateMisscelaneousTable(pobjConnection)
            End If

            Return True
        Catch pobjException As Exception
            If pobjConnection IsNot Nothing Then
                If pobjConnection.State <> ConnectionState.Closed Then
                    pobjConnection.Close()
                End If
            End If
            pobjConnection = Nothing
            Throw
        End Try

    End Function

    ''' <summary>
    ''' This function will create a user specific database file if not existing and returns
    ''' true or false.
    ''' </summary>
    ''' <param name="plngUserIdForConnection">long, user id for which db file wil be 
    ''' created</param>
    ''' <param name="pstrDatabaseName">string, db file name format should be DATABASENAME.DB
    ''' </param>
    ''' <returns>boolean, if true then file exist or creation success else creation fail
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, _
                                                    ByVal plngUserIdForConnection As Long, _
                                                    ByVal pstrDatabaseName As String, _
                                                    Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            Dim strFileName As String
            Dim strFullPathForCorrectFile As String

            strFileName = Application.StartupPath + ConstantsLocalDb.SLASH + _
                            pstrDatabaseName + ConstantsLocalDb.DB_EXTENSION
            strFullPathForCorrectFile = _
                Application.StartupPath + ConstantsLocalDb.SLASH + CStr(plngUserIdForConnection) + _
                ConstantsLocalDb.SLASH + pstrDatabaseName + _
                ConstantsLocalDb.DB_EXTENSION

            'create a folder with user id if does not exist
            If Not System.IO.Directory.Exists(Application.StartupPath + ConstantsLocalDb.SLASH + CStr(plngUserIdForConnection)) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath + ConstantsLocalDb.SLASH + CStr(plngUserIdForConnection))
            End If

            If Not System.IO.File.Exists(strFullPathForCorrectFile) Then
                System.IO.File.Copy(strFileName, strFullPathForCorrectFile)
            End If

            If System.IO.File.Exists(strFullPathForCorrectFile) Then
                Return OpenDatabase(pobjConnection, _
                                    CStr(plngUserIdForConnection) + ConstantsLocalDb.SLASH + pstrDatabaseName, _
                                    pblnCreateNewFile)
            Else
                Return OpenDatabase(pobjConnection, _
                                   CStr(plngUserIdForConnection) + ConstantsLocalDb.SLASH + pstrDatabaseName, _
                                   True)
            End If


        Catch objException As Exception
            Return False
        End Try

    End Function

    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, _
                                                   ByVal plngUserIdForConnection As Long, _
                                                   ByVal pstrCreateQuery As String, _
                                                   ByVal pstrDatabase As String, _
                                                   ByVal pstrTable As String) As Boolean
        Dim strQuerytoCreate As String
        Dim objCreateCommand As SQLiteCommand = Nothing

        Try
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, _
                                                plngUserIdForConnection, _
                                                pstrDatabase, _
                                                False) Then
                    Return False
                End If
            End If

            If Not pobjConnection Is Nothing Then

                ' check whether the table exists in the user specific db file
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    strQuerytoCreate = pstrCreateQuery

                    objCreateCommand = pobjConnection.CreateCommand()
                    objCreateCommand.CommandText = strQuerytoCreate
                    objCreateCommand.ExecuteNonQuery()
                End If
            End If

            Return True

        Catch objException As Exception
            Return False
        Finally
            If Not objCreateCommand Is Nothing Then
                objCreateCommand = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' This function will procide create query string as per table name, column names and 
    ''' number of columns
    ''' </summary>
    ''' <param name="pstrTableName">string, table name for which query creation required
    ''' </param>
    ''' <param name="pstrNames">array/collection, fields array</param>
    ''' <param name="pintNumberOfColumns">int, number of columns</param>
    ''' <returns>string if success or empty if exception occured.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pintNumberOfColumns As Integer) As String
        Dim appdCreateQuery As StringBuilder
        Dim intCounter As Integer

        appdCreateQuery = New StringBuilder
        Try
            appdCreateQuery.Append(ConstantsLocalDb.QUERY_CREATE_TABLE & pstrTableName & ConstantsLocalDb.QUERY_FIRST_PARAN)
            For intCounter = 1 To pintNumberOfColumns

                If pstrNames(intCounter) <> ScreensConstants.GeneralConstants.EMPTY Then
                    appdCreateQuery.Append(pstrNames(intCounter))
                    If intCounter <> pintNumberOfColumns Then
                        appdCreateQuery.Append(ConstantsLocalDb.QUERY_COMMA)
                    End If
                End If
            Next intCounter

            appdCreateQuery.Append(ConstantsLocalDb.QUERY_LAST_PARAN)

            Return appdCreateQuery.ToString

        Catch pobjException As Exception
            Return ScreensConstants.GeneralConstants.EMPTY
        End Try

    End Function

    ''' <summary>
    ''' This function will procide insert query string as per table name, column names, number according to
    ''' provided value as well as should start from one or not.
    ''' </summary>
    ''' <param name="pstrTableName">String, table name for which query creation required.</param>
    ''' <param name="pstrNames">String array, field names array [In case of migration, 
    ''' pstrNames will contain values which should be mapped to columbs 
    ''' code and description.]</param>
    ''' <param name="pintNumberOfColumns">int, number of columns [In case of migration, this parameter will contain
    ''' number of values which should be mapped to columns code and description.]</param>
    ''' <returns>string if success or empty if exception occured.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintNumberOfColumns As Integer, _
                                          Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim appdCreateQuery As StringBuilder
        Dim intCounter As Integer
        Dim intIterationStartFrom As Integer

        appdCreateQuery = New StringBuilder

        Try

            If pblnStartFromOne Then
                intIterationStartFrom = 1
            Else
                intIterationStartFrom = 0
                pintNumberOfColumns -= 1
            End If

            appdCreateQuery.Append(ConstantsLocalDb.QUERY_INSERT_INTO & pstrTableName & ConstantsLocalDb.QUERY_FIRST_PARAN)
            For intCounter = intIterationStartFrom To pintNumberOfColumns
                appdCreateQuery.Append(pstrNames(intCounter))
                If intCounter <> pintNumberOfColumns Then
                    appdCreateQuery.Append(ConstantsLocalDb.QUERY_COMMA)
                End If
            Next intCounter

            appdCreateQuery.Append(ConstantsLocalDb.QUERY_SECOND_PARAN)
            For intCounter = intIterationStartFrom To pintNumberOfColumns
                appdCreateQuery.Append(pstrValues(intCounter))
                If intCounter <> pintNumberOfColumns Then
                    appdCreateQuery.Append(ConstantsLocalDb.QUERY_COMMA)
                End If
            Next intCounter

            appdCreateQuery.Append(ConstantsLocalDb.QUERY_LAST_PARAN)

            Return appdCreateQuery.ToString

        Catch pobjException As Exception
            Return ScreensConstants.GeneralConstants.EMPTY
        End Try

    End Function

    ''' <summary>
    ''' This function will return update query as per passed parameter but with single
    ''' key set affected field
    ''' </summary>
    ''' <param name="pstrTableName">string, table name for which update query will get 
    ''' formed</param>
    ''' <param name="pstrNames">array/collection, field names where index(plngUpdateKeyIndex) 
    ''' field will use as where condition as well as affected column.
    ''' [In case of migration, plngUpdateKeyIndex will be the column index where codes 
    ''' should be updated with existing code id.]</param>
    ''' <param name="pintUpdateKeyIndex">int, index of array where affected updated will
    ''' be performed, same index field will be used as where parameter.
    ''' [In case of migration, pintUpdateKeyIndex, will be column index, so codes 
    ''' will be updated.]</param>
    ''' <param name="pintNumberOfColumns">int, Total number of coumns</param>
    ''' <param name="pblnStartFromOne">boolean, Initial index of parameterized arrya to 
    ''' get values</param>
    ''' <returns>string, update query, on error, empty string</returns>
    ''' <remarks></remarks>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex As Integer, _
                                          ByVal pintNumberOfColumns As Integer, _
                                          Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim appdCreateQuery As StringBuilder
        Dim intCounter As Integer
        Dim intIterationStartFrom As Integer

        appdCreateQuery = New StringBuilder
        Try
            If pblnStartFromOne Then
                intIterationStartFrom = 1
            Else
                intIterationStartFrom = 0
                pintNumberOfColumns -= 1
            End If

            Dim blnHasSetColumn As Boolean = False
            appdCreateQuery.Append(ConstantsLocalDb.QUERY_UPDATE_TABLE & pstrTableName & ConstantsLocalDb.QUERY_SET)
            For intCounter = intIterationStartFrom To pintNumberOfColumns
                If pintUpdateKeyIndex <> intCounter Then
                    If blnHasSetColumn Then
                        appdCreateQuery.Append(ConstantsLocalDb.QUERY_COMMA)
                    End If
                    appdCreateQuery.Append(pstrNames(intCounter) & ConstantsLocalDb.QUERY_EQUAL & pstrValues(intCounter))
                    blnHasSetColumn = True
                End If
            Next intCounter

            appdCreateQuery.Append(ConstantsLocalDb.QUERY_WHERE & pstrNames(pintUpdateKeyIndex) & _
                                    ConstantsLocalDb.QUERY_EQUAL & pstrValues(pintUpdateKeyIndex))
            appdCreateQuery.Append(ConstantsLocalDb.QUERY_END)

            Return appdCreateQuery.ToString

        Catch pobjException As Exception
            Return ScreensConstants.GeneralConstants.EMPTY
        End Try

    End Function

    ''' <summary>
    ''' This function will return update query as per passed parameter but with multiple
    ''' key set affected field
    ''' </summary>
    ''' <param name="pstrTableName">string, table name for which update query will get 
    ''' formed</param>
    ''' <param name="pstrNames">array/collection, fields array</param>
    ''' <param name="pstrValues">array/collection, values array</param>
    ''' <param name="pintUpdateKeyIndex">int, index of array where affected updated will
    ''' be performed, same index field will be used as where parameter.</param>
    ''' <param name="pintNumberOfColumns">int, total number of coumns</param>
    ''' <param name="pblnStartFromOne">boolean, initial index of parameterized arrya to 
    ''' get values</param>
    ''' <returns>string, update query, on error, empty string</returns>
    ''' <remarks></remarks>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex() As Integer, _
                                          ByVal pintNumberOfColumns As Integer, _
                                          Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim appdCreateQuery As StringBuilder
        Dim intCounter As Integer
        Dim intIterationStartFrom As Integer
        Dim hasObjKeys As Hashtable

        appdCreateQuery = New StringBuilder
        hasObjKeys = New Hashtable
        Try
            If pblnStartFromOne Then
                intIterationStartFrom = 1
            Else
                intIterationStartFrom = 0
                pintNumberOfColumns -= 1
            End If

            For intCounter = 0 To pintUpdateKeyIndex.Length - 1
                hasObjKeys.Add(Int32.Parse(pintUpdateKeyIndex(intCounter)), pintUpdateKeyIndex(intCounter))
            Next

            Dim blnHasSetColumn As Boolean = False
            appdCreateQuery.Append(ConstantsLocalDb.QUERY_UPDATE_TABLE & pstrTableName & ConstantsLocalDb.QUERY_SET)
            For intCounter = intIterationStartFrom To pintNumberOfColumns
                If Not hasObjKeys.Contains(intCounter) Then
                    If blnHasSetColumn Then
                        appdCreateQuery.Append(ConstantsLocalDb.QUERY_COMMA)
                    End If
                    appdCreateQuery.Append(pstrNames(intCounter) & ConstantsLocalDb.QUERY_EQUAL & pstrValues(intCounter))
                    blnHasSetColumn = True
                End If
            Next intCounter

            appdCreateQuery.Append(ConstantsLocalDb.QUERY_WHERE)
            For intCounter = 0 To pintUpdateKeyIndex.Length - 1
                If intCounter > 0 Then
                    appdCreateQuery.Append(ConstantsLocalDb.QUERY_AND)
                End If
                appdCreateQuery.Append(pstrNames(Int32.Parse(pintUpdateKeyIndex(intCounter))) & _
                                            ConstantsLocalDb.QUERY_EQUAL & _
                                            pstrValues(Int32.Parse(pintUpdateKeyIndex(intCounter))))
            Next

            Return appdCreateQuery.ToString
        Catch pobjException As Exception
            Return ScreensConstants.GeneralConstants.EMPTY
        End Try

    End Function

    ''' <summary>
    ''' Check if a table exists
    ''' </summary>
    ''' <param name="pstrTableName">String specifying a table name</param>
    ''' <param name="pobjConnection">SQLiteDataReader object containing database 
    ''' with existing table to populate into SQLite database.</param>
    ''' <returns>True if table exists otherwise false.</returns>
    ''' <remarks></remarks>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, _
                                   ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean
        Dim objCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objResult As Object

        Try

            If pobjConnection Is Nothing Then
                Return False
            End If

            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = ConstantsLocalDb.QUERY_COUNT_FROM_SQLITE_MASTER & Replace(pstrTableName, "'", "''") & ConstantsLocalDb.QUERY_SINGLE_QUOTE


            objResult = objCommand.ExecuteScalar()

            If objResult Is Nothing Then
                Return False
            End If

            If (objResult > 0) Then
                Return True
            Else
                Return False
            End If

        Catch pobjException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_5 & pstrTableName)
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_6 & Replace(pobjConnection.ConnectionString(), ConstantsLocalDb.DB_PASSWORD, "****"))
            Infrastructure.Logger.WriteLog(pobjException.Message)
            Infrastructure.Logger.WriteLog(pobjException.StackTrace)
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
                objCommand = Nothing
            End If

            objResult = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Check if a view exists
    ''' </summary>
    ''' <param name="pstrViewName">String specifying a view name</param>
    ''' <param name="pobjConnection">SQLiteDataReader object containing database 
    ''' with existing table to populate into SQLite database.</param>
    ''' <returns>True if view exists otherwise false.</returns>
    ''' <remarks></remarks>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, _
                                         ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean
        Dim objCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objResult As Object

        Try
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = ConstantsLocalDb.QUERY_COUNT_FROM_SQLITE_MASTER_FOR_VIEW & Replace(pstrViewName, "'", "''") & ConstantsLocalDb.QUERY_SINGLE_QUOTE
            objResult = objCommand.ExecuteScalar()
            If objResult Is Nothing Then
                Return False
            End If
            If (objResult > 0) Then
                Return True
            Else
                Return False
            End If
        Catch pobjException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_7 & pstrViewName)
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_8 & Replace(pobjConnection.ConnectionString(), ConstantsLocalDb.DB_PASSWORD, "****"))
            Infrastructure.Logger.WriteLog(pobjException.Message)
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
            objResult = Nothing
            objCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Execute the insert query
    ''' </summary>
    ''' <param name="pstrInsertQuery">Insert query as a string</param>
    ''' <returns>True if execution is successful</returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                              ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' Execute the insert query
    ''' </summary>
    ''' <param name="pstrInsertQuery">Insert query as a string</param>
    ''' <returns>True if execution is successful</returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                              ByVal pstrInsertQuery As String, _
                                              ByRef pobjCommand As Finisar.SQLite.SQLiteCommand) As Boolean
        Dim objCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim blnResult As Boolean

        blnResult = False
        Try
            SyncLock pobjConnection

                If pobjCommand Is Nothing Then
                    objCommand = pobjConnection.CreateCommand
                Else
                    objCommand = pobjCommand
                End If

                objCommand.CommandText = pstrInsertQuery
                objCommand.ExecuteNonQuery()

            End SyncLock

            blnResult = True
        Catch pobjException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_9 & pstrInsertQuery)
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_10 & pobjException.Message)
            blnResult = False
        Finally
            If pobjCommand Is Nothing AndAlso objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Execute the update query
    ''' </summary>
    ''' <param name="pstrUpdateQuery">Update query as a string</param>
    ''' <returns>True if execution is successful</returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                              ByVal pstrUpdateQuery As String, _
                                              ByRef pobjCommand As Finisar.SQLite.SQLiteCommand) As Boolean
        Dim objCommand As Finisar.SQLite.SQLiteCommand = Nothing

        Try

            SyncLock pobjConnection

                If pobjCommand Is Nothing Then
                    objCommand = pobjConnection.CreateCommand
                Else
                    objCommand = pobjCommand
                End If

                objCommand.CommandText = pstrUpdateQuery
                objCommand.ExecuteNonQuery()

            End SyncLock

            Return True
        Catch pobjException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_11 & pstrUpdateQuery)
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_12 & pobjException.Message)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
        End Try
    End Function



    ''' <summary>
    ''' Create a misscelaneous table for 
    ''' <li>User Settings</li>
    ''' </summary>
    ''' <param name="pobjConnection">Database connection</param>
    ''' <returns>Returns false.</returns>
    ''' <remarks></remarks>
    Private Shared Function CreateMisscelaneousTable(ByRef pobjConnection As SQLiteConnection) As Boolean

        Dim objCommand As SQLiteCommand
        Dim blnResult As Boolean
        blnResult = False
        Try
            SyncLock pobjConnection
                If pobjConnection.State = ConnectionState.Open Then
                    If Not DoesTableExist(ConstantsLocalDb.TABLE_USER_MASTER, pobjConnection) Then

                        objCommand = pobjConnection.CreateCommand()
                        objCommand.CommandText = ConstantsLocalDb.QUERY_CREATE_TABLE_FOR_USER_MASTER
                        objCommand.ExecuteNonQuery()
                        objCommand = Nothing
                    End If
                    blnResult = True
                End If
            End SyncLock
        Catch pobjException As Exception
            objCommand = Nothing
            Return False
        End Try
        Return False
    End Function

#Region " GetMaxId "

    ''' <summary>
    ''' Get maximum id for a particular column
    ''' </summary>
    ''' <param name="pobjConnection">Connection object</param>
    ''' <param name="pstrTableName">Name of table</param>
    ''' <param name="pstrColumnName">String column name</param>
    ''' <returns>Interger value as maximum id for a column</returns>
    ''' <remarks></remarks>
    Public Shared Function GetMaxId(ByRef pobjConnection As SQLiteConnection, _
                                    ByVal pstrTableName As String, _
                                    ByVal pstrColumnName As String) As Integer
        Dim objCommand As SQLiteCommand
        Dim objResult As Object
        Try
            SyncLock pobjConnection
                objCommand = pobjConnection.CreateCommand()
                objCommand.CommandText = ConstantsLocalDb.QUERY_GET_MAX_ID_FROM_TABLE & pstrColumnName & ConstantsLocalDb.QUERY_SELECT_FROM & pstrTableName
                objResult = objCommand.ExecuteScalar
                If Not (objResult Is Nothing) AndAlso objResult IsNot System.DBNull.Value Then
                    Return CInt(objResult)
                Else
                    Return 0
                End If
            End SyncLock
        Catch pobjException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_14 & pobjException.Message)
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Get maximum id for a particular column
    ''' </summary>
    ''' <param name="pobjConnection">Connection object</param>
    ''' <param name="pstrTableName">Name of table</param>
    ''' <param name="pstrColumnName">String column name</param>
    ''' <returns>Interger value as maximum id for a column</returns>
    ''' <remarks></remarks>
    Public Shared Function GetMaxRowID(ByRef pobjConnection As SQLiteConnection, _
                                    ByVal pstrTableName As String, _
                                    ByVal pstrColumnName As String, _
                                    ByVal plngMarketWatchId As Integer) As Integer
        Dim objCommand As SQLiteCommand
        Dim objResult As Object
        Try
            SyncLock pobjConnection
                objCommand = pobjConnection.CreateCommand()
                objCommand.CommandText = ConstantsLocalDb.QUERY_GET_MAX_ID_FROM_TABLE & pstrColumnName & ConstantsLocalDb.QUERY_SELECT_FROM & pstrTableName & _
                                            ConstantsLocalDb.QUERY_WHERE_WITHOUT_SPACE & Constants.MarketWatchTokenBean.f_MwId & ConstantsLocalDb.QUERY_EQUAL & plngMarketWatchId

                objResult = objCommand.ExecuteScalar
                If Not (objResult Is Nothing) AndAlso objResult IsNot System.DBNull.Value Then
                    Return CInt(objResult)
                Else
                    Return 0
                End If
            End SyncLock
        Catch pobjException As Exception
            Infrastructure.Logger.WriteLog(ConstantsLocalDb.ERROR_POINT_14 & pobjException.Message)
        End Try
        Return -1
    End Function
#End Region

#End Region

#Region " Security "

    ''' <summary>
    ''' Provides folder permissions 
    ''' </summary>
    ''' <param name="pstrFolder"></param>
    ''' <returns></returns>
    ''' <remarks>added for Security Framework 
    ''' Available as of Security framework 2.0</remarks>
    Public Shared Function ApplySecurityAccess(ByVal pstrFolder As String) As Boolean
        Try
            'Get the User
            Dim securityIdentifier As New System.Security.Principal.SecurityIdentifier _
                       (System.Security.Principal.WellKnownSidType.AuthenticatedUserSid, Nothing)

            Dim objFolderRule As FileSystemAccessRule = New FileSystemAccessRule(securityIdentifier, FileSystemRights.FullControl, AccessControlType.Allow)
            Dim objSecurityInfo As DirectorySecurity = System.IO.Directory.GetAccessControl(pstrFolder)
            objSecurityInfo.AddAccessRule(objFolderRule)
            System.IO.Directory.SetAccessControl(pstrFolder, objSecurityInfo)
            'Changing the properties of the files 
            ChangeFolderProperty(pstrFolder)
        Catch objException As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Provides files and subfolder permissions 
    ''' </summary>
    ''' <param name="pstrFolder"></param>
    ''' <remarks>added for Security Framework 
    ''' Available as of Security framework 2.0</remarks>
    Private Shared Sub ChangeFolderProperty(ByVal pstrFolder As String)
        Try
            Dim objDirectoryInfo As New System.IO.DirectoryInfo(pstrFolder)
            objDirectoryInfo.Attributes = mFileAttributes
            Dim strSubDirectories As String() = System.IO.Directory.GetDirectories(pstrFolder, "*", System.IO.SearchOption.AllDirectories)
            For Each pstrSubFolder As String In strSubDirectories
                objDirectoryInfo = New System.IO.DirectoryInfo(pstrSubFolder)
                objDirectoryInfo.Attributes = mFileAttributes
            Next
        Catch objException As Exception
        End Try
    End Sub

#Region "Added on 10 Jan 2007"
    ''' <summary>
    ''' This functions sets the permissions to full control in the local account folder
    ''' </summary>
    ''' <param name="pstrPath">string, path to be set full access</param>
    ''' <returns>boolean, true when sete else false</returns>
    ''' <remarks></remarks>
    Public Shared Function SetNormalAcl(ByVal pstrPath As String) As Boolean
        Try
            Dim objAccessFileRight As FileSystemRights = CType(0, FileSystemRights)
            Dim objAccessControl As FileSystemAccessRule
            objAccessFileRight = FileSystemRights.FullControl
            Dim objAuthenticatedUsers As New System.Security.Principal.SecurityIdentifier _
                       (System.Security.Principal.WellKnownSidType.AuthenticatedUserSid, Nothing)
            objAccessControl = New FileSystemAccessRule(objAuthenticatedUsers, objAccessFileRight, InheritanceFlags.None, PropagationFlags.NoPropagateInherit, AccessControlType.Allow)
            Dim objDirectoryInfo As New System.IO.DirectoryInfo(pstrPath)
            Dim objDirectorySecurity As DirectorySecurity

            objDirectorySecurity = objDirectoryInfo.GetAccessControl(AccessControlSections.Access)
            Dim blnIsAccessGranted As Boolean = False
            objDirectorySecurity.ModifyAccessRule(AccessControlModification.Set, objAccessControl, blnIsAccessGranted)
            If blnIsAccessGranted = False Then
                Return False
            End If

            Dim objInheritanceFlags As InheritanceFlags = InheritanceFlags.ObjectInherit
            objInheritanceFlags = InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit
            objAccessControl = New FileSystemAccessRule(objAuthenticatedUsers, objAccessFileRight, objInheritanceFlags, PropagationFlags.InheritOnly, AccessControlType.Allow)
            blnIsAccessGranted = False
            objDirectorySecurity.ModifyAccessRule(AccessControlModification.Add, objAccessControl, blnIsAccessGranted)
            If blnIsAccessGranted = False Then
                Return False
            End If

            objDirectoryInfo.SetAccessControl(objDirectorySecurity)
            Return True
        Catch objException As Exception
            Logger.WriteLog(ScreensConstants.Screens.Security.ERROR_SET_NORMAL_ACL_FAILURE & objException.Message)
            Return False
        End Try
    End Function
#End Region
#End Region

End Class
