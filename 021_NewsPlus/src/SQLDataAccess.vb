' Builds and runs SQL Server statements for the data layer through one lazily created instance
' that holds two connections, both built from four application settings. Reads (SelectMaxID, the
' table selects, stored-procedure and raw selects) run on the calling thread against the first
' connection and come back as a DataTable or scalar, with the table-based reads serialized by a
' lock. Inserts, updates, deletes and raw DML become SqlCommand objects bound to the second
' connection and are added to a blocking collection, which a worker loop drains and executes one
' by one, so callers get True once a command is queued, not once it has run. Setting Is_Stop to
' True completes the collection and ends that loop. OpenDatabase has to succeed before any query
' method does work, since each one checks its connection for Nothing first and otherwise returns
' False, Nothing or 0.
Imports System.Data.SqlClient

Public Class SQLDataAccess
    Implements IDataAccess

    ''' <summary>
    ''' Read connection: used synchronously by SelectMaxID, the select methods and the
    ''' stored-procedure call.
    ''' </summary>
    Private Property mobjConnection As SqlConnection

    ''' <summary>
    ''' Write connection: every command placed on the blocking collection is bound to this one and
    ''' executed later by the worker loop, so writes never share the read connection.
    ''' </summary>
    Private Property mobjConnectioninsertUpdate As SqlConnection

    ''' <summary>
    ''' Per-instance lock taken by SelectMaxID, SelectDataFromTable and
    ''' SelectLimitedRecordFromTable; the queued write methods and the raw FireSelectQuery do not
    ''' take it.
    ''' </summary>
    Private LockObject As New Object
    ''' <summary>
    ''' Connection settings are Shared and read only once, on the first GetInstance call; both
    ''' connection strings in OpenDatabase are assembled from these four values.
    ''' </summary>
    Private Shared mstrServerIP As String
    Private Shared mstrDatabaseName As String
    Private Shared mstrUserName As String
    Private Shared mstrPassword As String

    ''' <summary>
    ''' Hand-off queue between the write methods (producers) and InsertUPdateDelete (consumer); once
    ''' CompleteAdding has been called through Is_Stop, further Add calls throw and the producers
    ''' return False.
    ''' </summary>
    Private mobjBlockingCollection As System.Collections.Concurrent.BlockingCollection(Of SqlCommand)

    Private mobjDequeThread As Threading.Thread

    ''' <summary>
    ''' Backing field for Is_Stop; the worker loop reads it before each Take.
    ''' </summary>
    Dim mblnIs_STop As Boolean

    ' Shared variable to store the instance of SQLDataAccess
    Private Shared mobjSQLDataAccess As SQLDataAccess

    Private lobjCancellationToken As Threading.CancellationToken

    ''' <summary>
    ''' Returns the single shared instance, creating it and loading ServerIP, DatabaseName, UserName
    ''' and Password from the application settings on the first call; later calls reuse both the
    ''' instance and the loaded settings.
    ''' </summary>
    Public Shared Function GetInstance() As IDataAccess

        ' The settings are read only inside this branch, so changes to the configuration after the
        ' first call have no effect on this instance.
        If mobjSQLDataAccess Is Nothing Then

            Dim lobjReader As New Configuration.AppSettingsReader

            mstrServerIP = lobjReader.GetValue("ServerIP", GetType(String))
            mstrDatabaseName = lobjReader.GetValue("DatabaseName", GetType(String))
            mstrUserName = lobjReader.GetValue("UserName", GetType(String))
            mstrPassword = lobjReader.GetValue("Password", GetType(String))

            ' The constructor is implicit, so the instance starts with no open connections;
            ' OpenDatabase must be called through the interface before queries do anything.
            mobjSQLDataAccess = New SQLDataAccess
        End If

        Return mobjSQLDataAccess
    End Function

    ''' <summary>
    ''' Property to stop the blocking collection
    ''' </summary>
    ''' <value>0 = False And 1 = True</value>
    ''' <returns>0 = False And 1 = True</returns>
    ''' <remarks>True = stip the blocking queue, False = Start the blocking queue</remarks>
    Private Property Is_Stop() As Boolean Implements IDataAccess.Is_Stop
        Get
            ' Exposed only through IDataAccess because the property itself is Private.
            Return mblnIs_STop
        End Get
        Set(value As Boolean)
            ' The flag is stored before CompleteAdding so that the worker loop, on its next check,
            ' sees True and exits instead of calling Take again.
            mblnIs_STop = value
            ' Only True has an effect on the collection; setting False afterwards does not reopen
            ' it, since a completed BlockingCollection cannot accept items again.
            If mblnIs_STop Then
                mobjBlockingCollection.CompleteAdding()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This method will close the connection to the database and release resources
    ''' </summary>
    Public Sub DisConnectDataBase() Implements IDataAccess.DisConnectDataBase
        ' Closes and releases both connections; the worker loop is not stopped here, so any
        ' command still queued would later run against a closed connection.
        If mobjConnection IsNot Nothing Then
            mobjConnection.Close()
        End If
        mobjConnection = Nothing

        If mobjConnectioninsertUpdate IsNot Nothing Then
            mobjConnectioninsertUpdate.Close()
        End If
        mobjConnectioninsertUpdate = Nothing

    End Sub
    ''' <summary>
    ''' This method will open connectioan to the database
    ''' </summary>
    ''' <param name="pstrDataSource">Connection string</param>
    ''' <returns>True or False</returns>
    Private Function OpenDatabase(ByVal pstrDataSource As String) As Boolean Implements IDataAccess.OpenDatabase
        ' Opens whichever of the two connections is missing or not Open and leaves an already open
        ' one untouched, so calling this repeatedly is harmless while both stay open.
        Try
            Dim lblnResult As String = "False"
            Dim lintresult As Integer
            ' lintresult is 1 when a new read connection is needed and 0 otherwise; the If below
            ' treats any non-zero Integer as True.
            If (mobjConnection Is Nothing) OrElse mobjConnection.State <> ConnectionState.Open Then
                lintresult = 1
            Else
                lintresult = 0
            End If

            If lintresult Then
                mobjConnection = New SqlConnection()
                ' MultipleActiveResultSets lets the adapter fills and scalars on this connection
                ' overlap with other open readers on the same connection.
                mobjConnection.ConnectionString = "Server=" & mstrServerIP + ";Database=" & mstrDatabaseName + ";User Id=" & mstrUserName + ";Password=" & mstrPassword + ";MultipleActiveResultSets=true;Asynchronous Processing=True;"

                mobjConnection.Open()
            End If

            ' Same check for the write connection, done independently so a failure of one
            ' connection does not stop the other from being reused.
            If (mobjConnectioninsertUpdate Is Nothing) OrElse mobjConnectioninsertUpdate.State <> ConnectionState.Open Then
                lintresult = 1
            Else
                lintresult = 0
            End If

            If lintresult Then
                mobjConnectioninsertUpdate = New SqlConnection()
                mobjConnectioninsertUpdate.ConnectionString = "Server=" & mstrServerIP + ";Database=" & mstrDatabaseName + ";User Id=" & mstrUserName + ";Password=" & mstrPassword + ";MultipleActiveResultSets=true;Asynchronous Processing=True;"

                mobjConnectioninsertUpdate.Open()
            End If

            ' True only when both connections are open, because any exception from either Open
            ' jumps to the Catch.
            Return True
        Catch ex As Exception
            ' On failure both connections are closed and set to Nothing, even one that was open
            ' before, so every query and queue method then behaves as if the database were never
            ' opened.
            Trace.WriteLine("Error in SQLDataAccess.OpenDatabase." + ex.Message)
            If mobjConnection IsNot Nothing Then
                If mobjConnection.State <> ConnectionState.Closed Then
                    mobjConnection.Close()
                End If
            End If
            mobjConnection = Nothing
            If mobjConnectioninsertUpdate IsNot Nothing Then
                If mobjConnectioninsertUpdate.State <> ConnectionState.Closed Then
                    mobjConnectioninsertUpdate.Close()
                End If
            End If
            mobjConnectioninsertUpdate = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Get the max ID for a given table name
    ''' </summary>
    ''' <param name="pTableName">Table Name</param>
    ''' <param name="pColumnName">Column Name</param>
    ''' <returns>ID</returns>
    Public Function SelectMaxID(ByVal pTableName As String, ByVal pColumnName As String) As Integer Implements IDataAccess.SelectMaxID
        ' Held for the whole query so that only one locked read at a time uses the shared read
        ' connection.
        SyncLock (LockObject)
            Try
                Dim lobjCommand As SqlCommand
                If mobjConnection IsNot Nothing Then
                    lobjCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandText = "SELECT MAX(" & pColumnName & ") FROM  " & pTableName

                    ' ExecuteScalar returns an Object that is converted to Integer on return; for
                    ' an empty table MAX yields DBNull, the conversion throws, and the Catch lets
                    ' the method fall through to Return Nothing, which is 0 for an Integer.
                    Return lobjCommand.ExecuteScalar()

                End If
            Catch ex As Exception
                Trace.WriteLine("Error in SelectMaxID." + ex.Message)
            End Try
            ' Reached both with no read connection and after any error, so the caller cannot tell
            ' a failure from a zero result; the lock is released whichever Return is taken.
            Return Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' Insert value into the table
    ''' </summary>
    ''' <param name="pTableName">Table Name</param>
    ''' <param name="pColumnName">Column Name</param>
    ''' <param name="pValues">Values</param>
    ''' <returns>True - Success and False Failure</returns>
    Public Function InsertDataIntoTable(ByVal pTableName As String, ByVal pColumnName As ArrayList, ByVal pValues As ArrayList) As Boolean Implements IDataAccess.InsertDataIntoTable

        ' Builds one INSERT from two parallel lists paired by index and queues it; True means only
        ' that the command was queued, and any SQL error surfaces later in the worker loop's
        ' trace.
        Try
            Dim lstrInsertQuery As New Text.StringBuilder
            Dim lobjCommand As New SqlCommand()

            ' Example: table T, columns Title and Count, values "x" and 5 give INSERT INTO  [T]
            ' ( Title,Count )  VALUES (@p0,5 ) with parameter @p0 holding "x". The table name is
            ' bracketed here, while column names are written as given.
            lstrInsertQuery.Append("INSERT INTO  [" & pTableName & "]  ")
            lstrInsertQuery.Append(" ( ")

            ' The closing parenthesis is written only on the last column, so an empty column list
            ' leaves the column list unclosed and the statement fails when the worker executes it.
            For lintCount As Integer = 0 To pColumnName.Count - 1
                lstrInsertQuery.Append(pColumnName(lintCount))
                If lintCount = pColumnName.Count - 1 Then
                    lstrInsertQuery.Append(" ) ")
                Else
                    lstrInsertQuery.Append(",")
                End If
            Next
            lstrInsertQuery.Append(" VALUES ")
            lstrInsertQuery.Append("(")
            ' Values are iterated by their own count, so the two lists must be the same length for
            ' the INSERT to have matching column and value counts.
            For lintCount As Integer = 0 To pValues.Count - 1

                ' The type name, not the value, picks the branch: a String or Char becomes a named
                ' parameter, so its text is sent as data rather than spliced into the SQL.
                If pValues.Item(lintCount).GetType().Name.Trim().ToUpper() = "String".ToUpper() _
                    OrElse pValues.Item(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                    OrElse pValues.Item(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                    lstrInsertQuery.Append(AddValueParameter(lobjCommand, pValues(lintCount)))
                ElseIf pValues(lintCount).GetType().Name = "DateTime" Then
                    ' A DateTime is handed to GetDateValue, which takes a String, so it is
                    ' converted to text and parsed back before being written as a quoted
                    ' yyyy-MM-dd HH:mm:ss literal.
                    lstrInsertQuery.Append(GetDateValue(pValues(lintCount)))
                Else
                    ' Any other type (numbers, Boolean) is appended through its ToString form; a
                    ' Nothing value throws on GetType above and the whole insert returns False.
                    lstrInsertQuery.Append(pValues(lintCount))
                End If

                If lintCount = pValues.Count - 1 Then
                    lstrInsertQuery.Append(" ) ")
                Else
                    lstrInsertQuery.Append(",")
                End If

            Next
            lobjCommand.CommandText = lstrInsertQuery.ToString()
            ' The command was created without a connection; FireCommand binds it to the write
            ' connection before queuing.
            Return FireCommand(lobjCommand)
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.InsertDataIntoTable.  " & ex.Message)
        End Try
        Return False

    End Function
    ''' <summary>
    ''' This method will convert to string value of date to Date
    ''' </summary>
    ''' <param name="pstrValue">string value of date</param>
    ''' <returns>Date</returns>
    Public Function GetDate(ByVal pstrValue As String) As Date Implements IDataAccess.GetDate
        ' Parses text laid out as month abbreviation, day, year, then hour:minute:second:fraction
        ' and an AM/PM suffix, and returns the current time instead of throwing when anything
        ' fails.
        Try
            ' A single pass collapses each pair of spaces, so a run of three spaces still leaves
            ' two and shifts the token positions used below.
            pstrValue = pstrValue.Replace("  ", " ")
            ' Separates AM/PM from the time so the split yields it as its own token; the match is
            ' case-sensitive, so lower-case am/pm is not separated.
            pstrValue = pstrValue.Replace("AM", " AM").Replace("PM", " PM")
            ' After splitting on spaces and colons the tokens are: 0 month, 1 day, 2 year, 3 hour,
            ' 4 minute, 5 second, 6 fraction, 7 AM/PM. The fraction is read but not used, and
            ' without it index 7 does not exist, so the parse fails.
            Dim lstrDateElements() As String = pstrValue.Split(New Char() {" "c, ":"c})
            ' The string tokens are converted implicitly to Integer; an unknown month abbreviation
            ' makes GetMonth return 0, which the Date constructor rejects, so the Catch runs.
            Dim ldteReturnValue = New Date(lstrDateElements(2), GetMonth(lstrDateElements(0)), lstrDateElements(1), GetHour(lstrDateElements(3), lstrDateElements(7)), lstrDateElements(4), lstrDateElements(5))
            Return ldteReturnValue
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.GetDate.  " & ex.Message)
            ' Any parse failure yields Now rather than an error, so callers cannot distinguish a
            ' bad input from the current time.
            Return Now
        End Try

    End Function
    ''' <summary>
    ''' Retun the string value of date to insert in Sql query
    ''' </summary>
    ''' <param name="pstrValue">Date</param>
    ''' <returns>String</returns>
    Public Function GetDateValue(ByVal pstrValue As String) As String Implements IDataAccess.GetDateValue
        ' Produces a SQL literal for an INSERT, UPDATE or WHERE clause: Nothing, empty or blank
        ' text becomes the bare keyword Null, and anything CDate can read becomes a quoted 24-hour
        ' timestamp.
        Try
            If pstrValue Is Nothing Then
                pstrValue = ""
            End If

            ' Nothing was turned into an empty string just above, so both cases reach this check
            ' and return Null without calling CDate.
            If pstrValue.Trim() = "" Then
                Return " Null "
            End If

            ' CDate follows the current culture's date rules, so the same text can parse
            ' differently on machines with different regional settings; unparseable text ends in
            ' the Catch and returns Null.
            Dim ldtePS20Date = CDate(pstrValue)
            Return "'" & Format(ldtePS20Date, "yyyy-MM-dd HH:mm:ss") & "'"
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.GetDateValue.  " & ex.Message)
        End Try
        Return " Null "
    End Function
    ''' <summary>
    ''' Same tokenizing as GetDate, but returns the value as a quoted yyyy-MM-dd HH:mm:ss literal
    ''' for SQL and returns the keyword Null instead of the current time when parsing fails.
    ''' </summary>
    Public Function GetDateValueFromAnnouncement(ByVal pstrValue As String) As String Implements IDataAccess.GetDateValueFromAnnouncement
        Try
            pstrValue = pstrValue.Replace("  ", " ")
            pstrValue = pstrValue.Replace("AM", " AM").Replace("PM", " PM")
            Dim lstrDateElements() As String = pstrValue.Split(New Char() {" "c, ":"c})
            Dim ldteReturnValue = New Date(lstrDateElements(2), GetMonth(lstrDateElements(0)), lstrDateElements(1), GetHour(lstrDateElements(3), lstrDateElements(7)), lstrDateElements(4), lstrDateElements(5))
            ' HH gives a 24-hour hour, so the conversion done by GetHour is kept in the literal.
            Return "'" & Format(ldteReturnValue, "yyyy-MM-dd HH:mm:ss") & "'"
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.GetDateValue.  " & ex.Message)
        End Try
        ' Also reached when pstrValue is Nothing, because the first Replace throws and is caught.
        Return " Null "
    End Function
    ''' <summary>
    ''' This method will convert the hour to business hour
    ''' </summary>
    ''' <param name="pintHour"> hour</param>
    ''' <param name="pstrAMPM"> AM/PM</param>
    ''' <returns>business hour</returns>
    Private Function GetHour(ByVal pintHour As Int32, ByRef pstrAMPM As String) As Int32
        ' Converts a 12-hour clock value to 24-hour: 3 with PM becomes 15, 12 with PM stays 12,
        ' and 12 with AM becomes 0.
        If pstrAMPM = "PM" AndAlso pintHour < 12 Then
            pintHour = 12 + pintHour
        ElseIf pstrAMPM = "AM" AndAlso pintHour = 12 Then
            pintHour = 0
        End If
        Return pintHour
    End Function
    ''' <summary>
    ''' get the month in number
    ''' </summary>
    ''' <param name="pstrMonthInString">3 char month name in string</param>
    ''' <returns>month</returns>
    Private Function GetMonth(ByVal pstrMonthInString As String) As Integer
        ' Compares the upper-cased three-letter abbreviation; any other text, including full month
        ' names, falls past every branch and returns the Integer default 0.
        If pstrMonthInString.ToUpper() = "JAN" Then
            Return 1
        ElseIf pstrMonthInString.ToUpper() = "FEB" Then
            Return 2
        ElseIf pstrMonthInString.ToUpper() = "MAR" Then
            Return 3
        ElseIf pstrMonthInString.ToUpper() = "APR" Then
            Return 4
        ElseIf pstrMonthInString.ToUpper() = "MAY" Then
            Return 5
        ElseIf pstrMonthInString.ToUpper() = "JUN" Then
            Return 6
        ElseIf pstrMonthInString.ToUpper() = "JUL" Then
            Return 7
        ElseIf pstrMonthInString.ToUpper() = "AUG" Then
            Return 8
        ElseIf pstrMonthInString.ToUpper() = "SEP" Then
            Return 9
        ElseIf pstrMonthInString.ToUpper() = "OCT" Then
            Return 10
        ElseIf pstrMonthInString.ToUpper() = "NOV" Then
            Return 11
        ElseIf pstrMonthInString.ToUpper() = "DEC" Then
            Return 12
        End If

    End Function
    ''' <summary>
    ''' Update records into a table
    ''' </summary>
    ''' <param name="pTableName">Table name</param>
    ''' <param name="pColumnName">Column Name</param>
    ''' <param name="pValues">Values to update</param>
    ''' <param name="pColCondition">Condition Column</param>
    ''' <param name="pConditionValue">Condition.  "Id" = 1</param>
    ''' <returns>True - Success and False - Failure</returns>
    Public Function UpdateDataIntoTable(ByVal pTableName As String, ByVal pColumnName As ArrayList, ByVal pValues As ArrayList, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing) As Boolean Implements IDataAccess.UpdateDataIntoTable
        ' Builds one UPDATE from parallel column and value lists plus optional parallel condition
        ' lists, then queues it; True means queued, not applied.
        Try
            Dim lstrDbRecord As New Text.StringBuilder
            Dim lobjCommand As New SqlCommand()

            lstrDbRecord.Append("UPDATE  [" & pTableName & "]  ")
            lstrDbRecord.Append(" SET ")

            ' Example: table T, columns Title and Count, values "x" and 5, condition Id = 3 give
            ' UPDATE  [T]   SET Title = @p0,Count = 5 WHERE 1 = 1  AND Id = 3.
            For lintCount As Integer = 0 To pColumnName.Count - 1
                lstrDbRecord.Append(pColumnName(lintCount))
                lstrDbRecord.Append(" = ")

                ' Only String values become parameters here; DateTime values become quoted
                ' literals, and Char values are written as their text.
                If pValues(lintCount).GetType().Name = "String" Then
                    lstrDbRecord.Append(AddValueParameter(lobjCommand, pValues(lintCount)))
                ElseIf pValues(lintCount).GetType().Name = "DateTime" Then
                    lstrDbRecord.Append(GetDateValue(pValues(lintCount)))
                Else
                    lstrDbRecord.Append(pValues(lintCount))
                End If
                If lintCount <> pColumnName.Count - 1 Then
                    lstrDbRecord.Append(",")
                End If

            Next
            ' The constant true predicate lets every condition be appended with a leading AND;
            ' with no conditions the statement updates every row of the table.
            lstrDbRecord.Append(" WHERE 1 = 1 ")

            ' Only the condition-column list is checked for Nothing, so passing columns without
            ' values throws on the first value and the method returns False.
            If pColCondition IsNot Nothing Then
                For lintCount As Integer = 0 To pColCondition.Count - 1
                    lstrDbRecord.Append(" AND ")
                    lstrDbRecord.Append(pColCondition(lintCount))
                    lstrDbRecord.Append(" = ")

                    ' Parameter names continue from those used in SET because AddValueParameter
                    ' numbers by the current parameter count, so @p0, @p1 and so on never clash
                    ' within one command.
                    If pConditionValue(lintCount).GetType().Name = "String" _
                        OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                        OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                        lstrDbRecord.Append(AddValueParameter(lobjCommand, pConditionValue(lintCount)))
                    ElseIf pConditionValue(lintCount).GetType().Name = "DateTime" Then
                        lstrDbRecord.Append(GetDateValue(pConditionValue(lintCount)))
                    Else
                        lstrDbRecord.Append(pConditionValue(lintCount))
                    End If
                Next
            End If
            lobjCommand.CommandText = lstrDbRecord.ToString()
            Return FireCommand(lobjCommand)
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.UpdateDataIntoTable.  " & ex.Message)
        End Try
        Return False

    End Function
    ''' <summary>
    ''' Delete records from a data base table
    ''' </summary>
    ''' <param name="pTableName">Table Name</param>
    ''' <param name="pColCondition">Condition Column</param>
    ''' <param name="pConditionValue">Condition.  "Id" = 1</param>
    ''' <returns>True - Success, False - Failure</returns>
    Public Function DeleteRecords(ByVal pTableName As String, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrComparisonSymbol As String = " = ") As Boolean Implements IDataAccess.DeleteRecords

        ' Builds one DELETE with AND-joined conditions and queues it; the condition-value list
        ' drives the loop, so leaving it as Nothing throws at its Count, the Catch returns False,
        ' and nothing is deleted.
        Try
            Dim lstrdeleteQuery As New Text.StringBuilder
            Dim lobjCommand As New SqlCommand()

            lstrdeleteQuery.Append("DELETE FROM  [" & pTableName & "]  ")

            ' Same constant-true prefix as UPDATE, so every condition can be added with AND.
            lstrdeleteQuery.Append(" WHERE 1 = 1 ")

            ' Looping by the value count means a longer column list ignores its extra columns,
            ' while a shorter one throws and returns False.
            For lintCount As Integer = 0 To pConditionValue.Count - 1
                lstrdeleteQuery.Append(" AND ")
                lstrdeleteQuery.Append(pColCondition(lintCount))
                ' The same comparison text is used for every condition and is inserted verbatim,
                ' so it must carry its own spaces, as in the default " = ".
                lstrdeleteQuery.Append(pstrComparisonSymbol)

                If pConditionValue(lintCount).GetType().Name = "String" _
                        OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                        OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                    lstrdeleteQuery.Append(AddValueParameter(lobjCommand, pConditionValue(lintCount)))
                ElseIf pConditionValue.Item(lintCount).GetType().Name = "DateTime" Then

                    lstrdeleteQuery.Append(GetDateValue(pConditionValue(lintCount)))
                Else
                    lstrdeleteQuery.Append(pConditionValue(lintCount))
                End If
            Next
            lobjCommand.CommandText = lstrdeleteQuery.ToString()
            Return FireCommand(lobjCommand)
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.DeleteRecords.  " & ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Select records from a table
    ''' </summary>
    ''' <param name="pTableName">Table name</param>
    ''' <param name="pColumnName">Columns to return.  If Nothing all columns will be returned</param>
    ''' <param name="pColCondition">Condition to match.  </param>
    ''' <param name="pConditionValue">Condition values</param>
    ''' <param name="pstrOrderByColumn">Column name by which results should be ordered</param>
    ''' <param name="pblnIsORCondition">True - To choose OR.  False - Choose AND</param>
    ''' <returns>Data Table</returns>
    Public Function SelectDataFromTable(ByVal pTableName As String, Optional ByVal pColumnName As ArrayList = Nothing, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable Implements IDataAccess.SelectDataFromTable
        ' Builds a SELECT over optional columns, optional equality conditions joined by AND or OR,
        ' and an optional ORDER BY, then fills and returns a DataTable under the read lock;
        ' Nothing means an error or no read connection.
        SyncLock (LockObject)
            Try
                Dim lstrSelectQuery As New Text.StringBuilder
                lstrSelectQuery.Append("SELECT ")

                ' A Nothing column list selects all columns; an empty, non-Nothing list writes no
                ' column names at all.
                If pColumnName IsNot Nothing Then
                    For lintCount As Integer = 0 To pColumnName.Count - 1
                        lstrSelectQuery.Append(pColumnName(lintCount))
                        If lintCount <> pColumnName.Count - 1 Then
                            lstrSelectQuery.Append(",")
                        End If
                    Next
                Else
                    lstrSelectQuery.Append(" * ")
                End If

                Dim lobjCommand As New SqlCommand()
                lstrSelectQuery.Append(" FROM  " & pTableName)

                ' Conditions follow the constant-true predicate, so with no conditions every row
                ' is returned.
                lstrSelectQuery.Append(" WHERE 1 = 1 ")
                If pColCondition IsNot Nothing Then
                    ' OR mode joins each condition to the predicate with OR instead of AND; the
                    ' value handling is the same in both branches.
                    If pblnIsORCondition Then
                        For lintCount As Integer = 0 To pColCondition.Count - 1
                            lstrSelectQuery.Append(" OR ")
                            lstrSelectQuery.Append(pColCondition(lintCount))
                            lstrSelectQuery.Append(" = ")

                            If pConditionValue(lintCount).GetType().Name = "String" _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                                lstrSelectQuery.Append(AddValueParameter(lobjCommand, pConditionValue(lintCount)))
                            ElseIf pConditionValue(lintCount).GetType().Name = "DateTime" Then
                                lstrSelectQuery.Append(GetDateValue(pConditionValue(lintCount)))
                            Else
                                lstrSelectQuery.Append(pConditionValue(lintCount))
                            End If
                        Next
                    Else
                        For lintCount As Integer = 0 To pColCondition.Count - 1
                            lstrSelectQuery.Append(" AND ")
                            lstrSelectQuery.Append(pColCondition(lintCount))
                            lstrSelectQuery.Append(" = ")

                            If pConditionValue(lintCount).GetType().Name = "String" _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                                lstrSelectQuery.Append(AddValueParameter(lobjCommand, pConditionValue(lintCount)))
                            ElseIf pConditionValue(lintCount).GetType().Name = "DateTime" Then
                                lstrSelectQuery.Append(GetDateValue(pConditionValue(lintCount)))
                            Else
                                lstrSelectQuery.Append(pConditionValue(lintCount))
                            End If
                        Next
                    End If


                End If

                ' An empty string skips ORDER BY; the text is appended as given, so it may also
                ' carry ASC or DESC. Passing Nothing throws here and the method returns Nothing.
                If pstrOrderByColumn.Length > 0 Then
                    lstrSelectQuery.Append(" ORDER BY ")
                    lstrSelectQuery.Append(pstrOrderByColumn)
                End If

                lobjCommand.CommandText = lstrSelectQuery.ToString()
                ' FireSelectCommand attaches the read connection and fills the table while this
                ' lock is still held.
                Return FireSelectCommand(lobjCommand)
            Catch ex As Exception
                Trace.WriteLine("Error in SQLDataAccess.SelectDataFromTable.  " & ex.Message)
            End Try
            Return Nothing
        End SyncLock

    End Function
    ''' <summary>
    ''' Select records from Store procedure
    ''' </summary>
    ''' <param name="StorepocName">name of the stored procedure</param>
    Public Function SelectDataViaStoreProc(ByVal StorepocName As String) As Object

        ' Public wrapper returning Object around the private method that implements the
        ' interface's stored-procedure select.
        Return FireSelectQueryFromSp(StorepocName)

    End Function
    ''' <summary>
    ''' Select records from Table
    ''' </summary>
    ''' <param name="pTableName">table name</param>
    ''' <param name="pintNoOfRecordToBeSelect">Number of records</param>
    ''' <param name="pColumnName">column names</param>
    ''' <param name="pColCondition">column names for select columns' condition being use</param>
    ''' <param name="pConditionValue">select columns' condition vlaues</param>
    ''' <param name="pstrOrderByColumn">order by column name</param>
    ''' <param name="pblnIsORCondition"> isOrCondition</param>
    Public Function SelectLimitedRecordFromTable(ByVal pTableName As String, ByVal pintNoOfRecordToBeSelect As Integer, Optional ByVal pColumnName As ArrayList = Nothing, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable Implements IDataAccess.SelectLimitedRecordFromTable
        ' Same query building as SelectDataFromTable, with an optional TOP prefix, under the same
        ' read lock.
        SyncLock (LockObject)
            Try
                Dim lstrSelectQuery As New Text.StringBuilder
                lstrSelectQuery.Append("SELECT ")

                ' A count of 0 or less writes no TOP clause, so all matching rows are returned.
                ' Example: 5 with no column list gives SELECT  Top 5 * FROM  T WHERE 1 = 1.
                If pintNoOfRecordToBeSelect > 0 Then
                    lstrSelectQuery.Append(" Top ")
                    lstrSelectQuery.Append(pintNoOfRecordToBeSelect)
                End If

                If pColumnName IsNot Nothing Then
                    For lintCount As Integer = 0 To pColumnName.Count - 1
                        lstrSelectQuery.Append(pColumnName(lintCount))
                        If lintCount <> pColumnName.Count - 1 Then
                            lstrSelectQuery.Append(",")
                        End If
                    Next
                Else
                    ' The spaces around the star also separate it from the TOP count written just
                    ' before.
                    lstrSelectQuery.Append(" * ")
                End If

                Dim lobjCommand As New SqlCommand()
                lstrSelectQuery.Append(" FROM  " & pTableName)

                lstrSelectQuery.Append(" WHERE 1 = 1 ")
                If pColCondition IsNot Nothing Then
                    If pblnIsORCondition Then
                        For lintCount As Integer = 0 To pColCondition.Count - 1
                            lstrSelectQuery.Append(" OR ")
                            lstrSelectQuery.Append(pColCondition(lintCount))
                            lstrSelectQuery.Append(" = ")

                            If pConditionValue(lintCount).GetType().Name = "String" _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                                lstrSelectQuery.Append(AddValueParameter(lobjCommand, pConditionValue(lintCount)))
                            ElseIf pConditionValue(lintCount).GetType().Name = "DateTime" Then
                                lstrSelectQuery.Append(GetDateValue(pConditionValue(lintCount)))
                            Else
                                lstrSelectQuery.Append(pConditionValue(lintCount))
                            End If
                        Next
                    Else
                        For lintCount As Integer = 0 To pColCondition.Count - 1
                            lstrSelectQuery.Append(" AND ")
                            lstrSelectQuery.Append(pColCondition(lintCount))
                            lstrSelectQuery.Append(" = ")

                            If pConditionValue(lintCount).GetType().Name = "String" _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Varchar".ToUpper() _
                                OrElse pConditionValue(lintCount).GetType().Name.Trim().ToUpper() = "Char".ToUpper() Then

                                lstrSelectQuery.Append(AddValueParameter(lobjCommand, pConditionValue(lintCount)))
                            ElseIf pConditionValue(lintCount).GetType().Name = "DateTime" Then
                                lstrSelectQuery.Append(GetDateValue(pConditionValue(lintCount)))
                            Else
                                lstrSelectQuery.Append(pConditionValue(lintCount))
                            End If
                        Next
                    End If


                End If

                If pstrOrderByColumn.Length > 0 Then
                    lstrSelectQuery.Append(" ORDER BY ")
                    lstrSelectQuery.Append(pstrOrderByColumn)
                End If

                lobjCommand.CommandText = lstrSelectQuery.ToString()
                ' Returns the filled table, or Nothing when there is no read connection or any
                ' step throws.
                Return FireSelectCommand(lobjCommand)
            Catch ex As Exception
                Trace.WriteLine("Error in SQLDataAccess.SelectLimitedRecordsFormTable.  " & ex.Message)
            End Try
            Return Nothing
        End SyncLock
    End Function
    ''' <summary>
    ''' This method will be call to run any DML queries
    ''' </summary>
    ''' <param name="pstrQuery">The query</param>
    ''' <returns>True or False</returns>
    Private Function FireQuery(ByVal pstrQuery As String) As Boolean Implements IDataAccess.FireQuery
        Try
            ' Raw DML is queued on the write connection exactly like the built commands, so True
            ' means queued, not executed.
            If mobjConnectioninsertUpdate IsNot Nothing Then
                Dim lobjCommand As SqlCommand = mobjConnectioninsertUpdate.CreateCommand()
                lobjCommand.CommandText = pstrQuery
                ' Once Is_Stop has completed the collection, Add throws, and the Catch returns
                ' False.
                mobjBlockingCollection.Add(lobjCommand) 'This will add the sql command to blocking collection
                Return True
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.FireQuery " + ex.Message)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Runs a raw SELECT synchronously on the read connection without taking the read lock,
    ''' returning Nothing on error or when no read connection exists.
    ''' </summary>
    Private Function FireSelectQuery(ByVal pstrQuery As String) As DataTable Implements IDataAccess.FireSelectQuery
        Try
            If mobjConnection IsNot Nothing Then
                Dim lobjDataTable As New DataTable()
                Dim lobjCommand As SqlCommand = mobjConnection.CreateCommand()
                lobjCommand.CommandText = pstrQuery

                Dim lobjSelectDataAdapter As New SqlDataAdapter(lobjCommand)
                ' Fill opens the connection itself if it is closed and closes it afterwards, but
                ' leaves an already open connection open.
                lobjSelectDataAdapter.Fill(lobjDataTable)

                Return lobjDataTable
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess FireSelectQuery." + ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Calls a stored procedure that takes no parameters on the read connection and returns its
    ''' first result set as a DataTable, or Nothing on error or when no read connection exists.
    ''' </summary>
    Private Function FireSelectQueryFromSp(ByVal StoreProcName As String) As DataTable Implements IDataAccess.SelectDataViaStoreProc
        Try
            If mobjConnection IsNot Nothing Then
                Dim lobjDataTable As New DataTable()
                Dim lobjCommand As SqlCommand = mobjConnection.CreateCommand()
                ' With StoredProcedure, CommandText is the procedure name alone, not an EXEC
                ' statement.
                lobjCommand.CommandType = CommandType.StoredProcedure
                lobjCommand.CommandText = StoreProcName

                Dim lobjSelectDataAdapter As New SqlDataAdapter(lobjCommand)
                lobjSelectDataAdapter.Fill(lobjDataTable)

                Return lobjDataTable
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess FireSelectQuery." + ex.Message)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Adds a value as the next numbered parameter and returns its name for splicing into the SQL
    ''' text, so the value itself never enters the statement text.
    ''' </summary>
    Private Function AddValueParameter(ByVal pobjCommand As SqlCommand, ByVal pobjValue As Object) As String
        ' Names come from the current count: the first call on a command gives @p0, the next @p1,
        ' so names stay unique within one command.
        Dim lstrName As String = "@p" & pobjCommand.Parameters.Count
        ' The value is always sent as text, so the server converts it to the column's type; a Char
        ' becomes a one-character string.
        pobjCommand.Parameters.AddWithValue(lstrName, pobjValue.ToString())
        Return lstrName
    End Function

    ''' <summary>
    ''' Binds a built command to the write connection and hands it to the worker loop; the SQL is
    ''' not checked here, so True means only that the command was queued.
    ''' </summary>
    Private Function FireCommand(ByVal pobjCommand As SqlCommand) As Boolean
        Try
            If mobjConnectioninsertUpdate IsNot Nothing Then
                ' The connection is attached when queued, not when executed, so it must still be
                ' open when the worker reaches this command.
                pobjCommand.Connection = mobjConnectioninsertUpdate
                mobjBlockingCollection.Add(pobjCommand) 'This will add the sql command to blocking collection
                Return True
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.FireQuery " + ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Executes a built SELECT on the read connection and returns the filled table, or Nothing when
    ''' no read connection exists or the fill fails.
    ''' </summary>
    Private Function FireSelectCommand(ByVal pobjCommand As SqlCommand) As DataTable
        Try
            If mobjConnection IsNot Nothing Then
                Dim lobjDataTable As New DataTable()
                pobjCommand.Connection = mobjConnection

                Dim lobjSelectDataAdapter As New SqlDataAdapter(pobjCommand)
                ' Fill returns the rows of the first result set into the table; a query that
                ' matches nothing gives an empty table, not Nothing.
                lobjSelectDataAdapter.Fill(lobjDataTable)

                Return lobjDataTable
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess FireSelectQuery." + ex.Message)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' This method dequeues the commands and calls ExecuteNonQuery API until it is stopped
    ''' </summary>
    Private Sub InsertUPdateDelete()
        ' The Try wraps the whole loop, so the first command that throws ends the loop, and later
        ' queued commands are not executed by it.
        Try
            ' The flag is checked only between commands; a Take already waiting is released by
            ' CompleteAdding, which the Is_Stop setter calls.
            While Not Is_Stop
                ' Take blocks until a command arrives and returns commands in the order they were
                ' added; on a completed, empty collection it throws, which ends the loop through
                ' the Catch.
                Dim lobjCommand As SqlCommand = mobjBlockingCollection.Take()  'It pops out the command from blockingcollection
                ' Commands run one at a time on this loop's thread, so writes reach the database
                ' in the order callers queued them.
                Call lobjCommand.ExecuteNonQuery()
            End While
        Catch ex As Exception
            Trace.WriteLine("Error in InsertUPdateDelete." & ex.Message)
        End Try
    End Sub
End Class
