' Wraps one SQLite connection behind IDataAccess and turns table names, column lists and value
' lists into SQL text for insert, update, delete and select. GetInstance hands out one shared
' instance. OpenDatabase must succeed before any query, because each query path checks the
' connection and otherwise returns False, 0 or Nothing. The builder methods format each value by
' its runtime type and pass the finished text to FireQuery or FireSelectQuery, holding LockObject
' while they do. Errors are caught and written to Trace rather than thrown, so callers see only
' the failure return value.
Imports Finisar.SQLite
Imports System.Text
''' <summary>
''' The constructor is private and GetInstance creates the object on its first call, so every caller
''' shares the same connection and lock.
''' </summary>
Public Class SQLiteDataAccess
    Implements IDataAccess

    ''' <summary>
    ''' Nothing until OpenDatabase succeeds, and again after DisConnectDataBase or a failed open.
    ''' FireQuery, FireSelectQuery and SelectMaxID test it and return their failure value while it
    ''' is Nothing.
    ''' </summary>
    Private Property mobjConnection As SQLiteConnection = Nothing
    ''' <summary>
    ''' The SQL-building methods hold this for the whole build-and-run step. FireQuery and
    ''' FireSelectQuery do not take it, so SQL sent to them directly runs outside it.
    ''' </summary>
    Private LockObject As New Object
    Private Shared mobjSQLiteDataAccess As SQLiteDataAccess
    Private Sub New()

    End Sub
    ''' <summary>
    ''' Creates the instance on the first call and returns that same object afterwards.
    ''' </summary>
    Public Shared Function GetInstance() As IDataAccess
        If (mobjSQLiteDataAccess Is Nothing) Then
            mobjSQLiteDataAccess = New SQLiteDataAccess
        End If
        Return mobjSQLiteDataAccess
    End Function


    Public Property Is_Stop As Boolean Implements IDataAccess.Is_Stop
    ''' <summary>
    ''' Closing and clearing the field means the next OpenDatabase builds a fresh connection instead
    ''' of finding this one.
    ''' </summary>
    Public Sub DisConnectDataBase() Implements IDataAccess.DisConnectDataBase
        If mobjConnection IsNot Nothing Then mobjConnection.Close()
        mobjConnection = Nothing
    End Sub

    ''' <summary>
    ''' Returns True when a connection is open afterwards, whether it was already open or opened
    ''' now. On any failure the half-made connection is closed, the field is cleared and False is
    ''' returned.
    ''' </summary>
    Function OpenDatabase(ByVal pstrDataSource As String) As Boolean Implements IDataAccess.OpenDatabase
        Try
            Dim lstrCreateNewDB As String = "False"
            ' An already open connection is kept as is. An absent or non-open one falls to the
            ' Else branch and is replaced by a new connection.
            If mobjConnection IsNot Nothing AndAlso (mobjConnection Is Nothing OrElse mobjConnection.State = ConnectionState.Open) Then
            Else
                mobjConnection = New SQLiteConnection()
                ' The path is the application's base directory, then the given name, then .db, so
                ' a name like news points at news.db beside the program. New takes lstrCreateNewDB
                ' and the remaining options are fixed.
                mobjConnection.ConnectionString = "Data Source=" & AppDomain.CurrentDomain.BaseDirectory + pstrDataSource & ".db" & ";New=" + lstrCreateNewDB & ";Compress=True;Synchronous=False"
                mobjConnection.Open()
            End If
            Return True
        Catch ex As Exception
            If mobjConnection IsNot Nothing Then If Not mobjConnection.State = ConnectionState.Closed Then mobjConnection.Close()
            mobjConnection = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the largest value in the column, or 0 when there is no connection or the query
    ''' fails.
    ''' </summary>
    Function SelectMaxID(ByVal pTableName As String, ByVal pColumnName As String) As Integer Implements IDataAccess.SelectMaxID

        SyncLock LockObject
            Try
                If mobjConnection IsNot Nothing Then
                    Dim lobjCommand As SQLiteCommand
                    lobjCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandText = "SELECT MAX(" & pColumnName & ") FROM  " & pTableName

                    ' On an empty table MAX yields NULL, so ExecuteScalar returns DBNull and CInt
                    ' throws. The Catch traces it and 0 is returned, the same result as a table
                    ' whose maximum really is 0.
                    Return CInt(lobjCommand.ExecuteScalar())
                End If
            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.SelectMaxID." & ex.Message)
            End Try
            Return 0
        End SyncLock
    End Function

    ''' <summary>
    ''' Columns and values are paired by position, so both lists must have the same length and
    ''' order. Example: columns Title and Views with values It's and 3 give INSERT INTO [News] (
    ''' Title,Views ) VALUES ('It''s',3 ), with the spacing simplified.
    ''' </summary>
    Function InsertDataIntoTable(ByVal pTableName As String, ByVal pColumnName As ArrayList, ByVal pValues As ArrayList) As Boolean Implements IDataAccess.InsertDataIntoTable
        SyncLock LockObject
            Try
                Dim lsbQuery As New StringBuilder
                lsbQuery.Append("INSERT INTO  [" & pTableName & "]  ")
                lsbQuery.Append(" ( ")
                For i As Integer = 0 To pColumnName.Count - 1
                    lsbQuery.Append(pColumnName(i))
                    ' The last column closes the list. An empty column list leaves it open, so
                    ' SQLite rejects the text and False comes back.
                    If i = pColumnName.Count - 1 Then lsbQuery.Append(" ) ") Else lsbQuery.Append(",")
                Next
                lsbQuery.Append(" VALUES ")
                lsbQuery.Append("(")
                For i As Integer = 0 To pValues.Count - 1

                    ' Types are told apart by runtime type name. Strings are quoted with
                    ' apostrophes doubled, DateTime goes through GetDateValue, and anything else
                    ' is appended through its ToString. A Nothing entry throws at GetType and the
                    ' method returns False.
                    If pValues(i).GetType().Name = "String" Then

                        lsbQuery.Append("'")
                        lsbQuery.Append(CStr(pValues(i)).Replace("'", "''"))
                        lsbQuery.Append("'")
                    ElseIf pValues(i).GetType().Name = "DateTime" Then

                        lsbQuery.Append(GetDateValue(pValues(i)))

                    Else
                        lsbQuery.Append(pValues(i))
                    End If
                    If i = pValues.Count - 1 Then lsbQuery.Append(" ) ") Else lsbQuery.Append(",")
                Next
                ' The result is FireQuery's: True once the statement ran without error, whatever
                ' the number of rows it touched.
                Return FireQuery(lsbQuery.ToString)
            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.InsertDataIntoTable.  " & ex.Message)
            End Try
            Return False
        End SyncLock
    End Function

    ''' <summary>
    ''' Takes a String, so a DateTime from the builders is turned into text and parsed back by
    ''' CDate. Nothing or blank text gives the bare keyword Null padded with spaces, and so does
    ''' text CDate cannot read. Anything else becomes a quoted yyyy-MM-dd HH:mm:ss literal.
    ''' </summary>
    Function GetDateValue(ByVal pstrValue As String) As String Implements IDataAccess.GetDateValue
        ' SyncLock is re-entrant on the same thread, so the builders can call this while they
        ' already hold LockObject.
        SyncLock LockObject
            Try
                If pstrValue Is Nothing Then pstrValue = ""
                If pstrValue.Trim = "" Then Return " Null "
                Dim ldtDate As Date = CDate(pstrValue)
                Return "'" & Format(ldtDate, "yyyy-MM-dd HH:mm:ss") & "'"
            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.GetDateValue.  " & ex.Message)
            End Try
            Return " Null "
        End SyncLock
    End Function

    ''' <summary>
    ''' Parses text shaped like MMM d yyyy h:mm:ss followed by AM or PM into a Date, or returns the
    ''' current time if any step fails.
    ''' </summary>
    Function GetDate(ByVal pstrValue As String) As Date Implements IDataAccess.GetDate
        Try
            ' Double spaces are collapsed before the space is added ahead of AM or PM, so the
            ' split indices below depend on this order.
            pstrValue = pstrValue.Replace("  ", " ")
            pstrValue = pstrValue.Replace("AM", " AM").Replace("PM", " PM")
            ' Trace for MMM d yyyy h:mm:ss PM: adding the space leaves two spaces before PM. The
            ' split then gives month, day, year, hour, minute and second at indices 0 to 5, an
            ' empty item at 6 and PM at 7. If the marker is glued to the seconds it lands at 6
            ' instead, and item 7 is then out of range.
            Dim lstrItems() = pstrValue.Split(New Char() {" "c, ":"c})
            ' The string items are converted implicitly to the Integer arguments. An unparsable
            ' number or an unknown month ends in the Catch.
            Return New Date(lstrItems(2), GetMonth(lstrItems(0)), lstrItems(1), GetHour(lstrItems(3), lstrItems(7)), lstrItems(4), lstrItems(5))

        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.GetDate.  " & ex.Message)
        End Try
        Return Now
    End Function

    ''' <summary>
    ''' Parses the same way as GetDate, but returns the yyyy-MM-dd HH:mm:ss text without the quotes
    ''' GetDateValue adds. On failure it returns the text Null instead of Now.
    ''' </summary>
    Function GetDateValueFromAnnouncement(ByVal pstrValue As String) As String Implements IDataAccess.GetDateValueFromAnnouncement
        Try
            pstrValue = pstrValue.Replace("  ", " ")
            pstrValue = pstrValue.Replace("AM", " AM").Replace("PM", " PM")
            Dim lstrItems() = pstrValue.Split(New Char() {" "c, ":"c})
            Dim ldtDate As Date = New Date(lstrItems(2), GetMonth(lstrItems(0)), lstrItems(1), GetHour(lstrItems(3), lstrItems(7)), lstrItems(4), lstrItems(5))
            Return Format(ldtDate, "yyyy-MM-dd HH:mm:ss")
        Catch ex As Exception
            Trace.WriteLine("Error in SQLDataAccess.GetDateValue.  " & ex.Message)
        End Try
        Return " Null "
    End Function

    ''' <summary>
    ''' Turns a 12-hour reading into 24-hour form: 3 PM gives 15, 12 PM stays 12 and 12 AM gives 0.
    ''' Any other marker leaves the hour unchanged.
    ''' </summary>
    Private Function GetHour(ByVal pintHour As Integer, ByRef pstrAMPM As String) As Integer
        If pstrAMPM = "PM" AndAlso pintHour < 12 Then pintHour = 12 + pintHour
        If pstrAMPM = "AM" AndAlso pintHour = 12 Then pintHour = 0
        Return pintHour
    End Function

    ''' <summary>
    ''' Matches three-letter English month abbreviations in any case, so Jan, JAN and jan all give
    ''' 1. Any other text falls through to the Integer default 0, which the Date constructor
    ''' rejects, sending the callers into their Catch.
    ''' </summary>
    Private Function GetMonth(ByVal pstrMonthInString As String) As Integer
        If pstrMonthInString.ToUpper = "JAN" Then
            Return 1
        ElseIf pstrMonthInString.ToUpper = "FEB" Then
            Return 2
        ElseIf pstrMonthInString.ToUpper = "MAR" Then
            Return 3
        ElseIf pstrMonthInString.ToUpper = "APR" Then
            Return 4
        ElseIf pstrMonthInString.ToUpper = "MAY" Then
            Return 5
        ElseIf pstrMonthInString.ToUpper = "JUN" Then
            Return 6
        ElseIf pstrMonthInString.ToUpper = "JUL" Then
            Return 7
        ElseIf pstrMonthInString.ToUpper = "AUG" Then
            Return 8
        ElseIf pstrMonthInString.ToUpper = "SEP" Then
            Return 9
        ElseIf pstrMonthInString.ToUpper = "OCT" Then
            Return 10
        ElseIf pstrMonthInString.ToUpper = "NOV" Then
            Return 11
        ElseIf pstrMonthInString.ToUpper = "DEC" Then
            Return 12
        End If
    End Function

    ''' <summary>
    ''' Builds UPDATE [table] SET col = value,... WHERE 1 = 1, followed by one AND col = value per
    ''' condition. The 1 = 1 lets each condition start with AND, so with pColCondition Nothing every
    ''' row is updated. pConditionValue needs an entry for each condition column; otherwise the
    ''' index fails and False is returned.
    ''' </summary>
    Function UpdateDataIntoTable(ByVal pTableName As String, ByVal pColumnName As ArrayList, ByVal pValues As ArrayList, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing) As Boolean Implements IDataAccess.UpdateDataIntoTable
        SyncLock LockObject
            Try
                Dim lsbQuery As New StringBuilder
                lsbQuery.Append("UPDATE  [" & pTableName & "]  ")
                lsbQuery.Append(" SET ")
                For i As Integer = 0 To pColumnName.Count - 1
                    lsbQuery.Append(pColumnName(i))
                    lsbQuery.Append(" = ")
                    ' Only strings are quoted, with apostrophes doubled, and DateTime values go
                    ' through GetDateValue. Every other value is appended as its ToString text.
                    If pValues(i).GetType().Name = "String" Then
                        lsbQuery.Append("'")
                        lsbQuery.Append(CStr(pValues(i)).Replace("'", "''"))
                        lsbQuery.Append("'")
                    ElseIf pValues(i).GetType().Name = "DateTime" Then
                        lsbQuery.Append(GetDateValue(pValues(i)))
                    Else
                        lsbQuery.Append(pValues(i))
                    End If
                    ' Commas go only between assignments, so the last one is followed directly by
                    ' the WHERE clause.
                    If Not i = pColumnName.Count - 1 Then lsbQuery.Append(",")
                Next
                lsbQuery.Append(" WHERE 1 = 1 ")
                If pColCondition IsNot Nothing Then
                    For i As Integer = 0 To pColCondition.Count - 1
                        lsbQuery.Append(" AND ")
                        lsbQuery.Append(pColCondition(i))
                        lsbQuery.Append(" = ")
                        If pConditionValue(i).GetType().Name = "String" Then
                            lsbQuery.Append("'")
                            lsbQuery.Append(CStr(pConditionValue(i)).Replace("'", "''"))
                            lsbQuery.Append("'")
                        ElseIf pConditionValue(i).GetType().Name = "DateTime" Then
                            lsbQuery.Append(GetDateValue(pConditionValue(i)))
                        Else
                            lsbQuery.Append(pConditionValue(i))
                        End If
                    Next
                End If
                Return FireQuery(lsbQuery.ToString)

            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.UpdateDataIntoTable.  " & ex.Message)
            End Try
            Return False
        End SyncLock
    End Function

    ''' <summary>
    ''' The loop runs over pConditionValue, so leaving it Nothing throws and no row is deleted;
    ''' deleting every row needs empty lists instead. pstrComparisonSymbol is placed unchanged
    ''' between each column and value, so ' &lt; ' with Id and 10 gives AND Id &lt; 10, and the same
    ''' symbol applies to all conditions.
    ''' </summary>
    Function DeleteRecords(ByVal pTableName As String, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrComparisonSymbol As String = " = ") As Boolean Implements IDataAccess.DeleteRecords
        SyncLock LockObject
            Try
                Dim lsbQuery As New StringBuilder
                lsbQuery.Append("DELETE FROM  [" & pTableName & "]  ")
                lsbQuery.Append(" WHERE 1 = 1 ")

                For i As Integer = 0 To pConditionValue.Count - 1
                    lsbQuery.Append(" AND ")
                    lsbQuery.Append(pColCondition(i))
                    lsbQuery.Append(pstrComparisonSymbol)
                    If pConditionValue(i).GetType().Name = "String" Then
                        lsbQuery.Append("'")
                        lsbQuery.Append(CStr(pConditionValue(i)).Replace("'", "''"))
                        lsbQuery.Append("'")
                    ElseIf pConditionValue(i).GetType().Name = "DateTime" Then
                        lsbQuery.Append(GetDateValue(pConditionValue(i)))
                    Else
                        lsbQuery.Append(pConditionValue(i))
                    End If
                Next

                Return FireQuery(lsbQuery.ToString)

            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.DeleteRecords.  " & ex.Message)
            End Try
            Return False
        End SyncLock
    End Function

    ''' <summary>
    ''' Builds SELECT cols FROM table WHERE 1 = 1 plus the conditions, using * when pColumnName is
    ''' Nothing. Returns an empty DataTable when no row matches, and Nothing when the connection is
    ''' missing or anything throws.
    ''' </summary>
    Function SelectDataFromTable(ByVal pTableName As String, Optional ByVal pColumnName As ArrayList = Nothing, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable Implements IDataAccess.SelectDataFromTable
        SyncLock LockObject
            Try
                Dim lsbQuery As New StringBuilder
                lsbQuery.Append("SELECT ")
                If pColumnName IsNot Nothing Then
                    For i As Integer = 0 To pColumnName.Count - 1
                        lsbQuery.Append(pColumnName(i))
                        If Not i = pColumnName.Count - 1 Then lsbQuery.Append(",")
                    Next
                Else
                    lsbQuery.Append(" * ")
                End If

                lsbQuery.Append(" FROM  " & pTableName)
                lsbQuery.Append(" WHERE 1 = 1 ")

                If pColCondition IsNot Nothing Then
                    ' OR mode wraps the terms as AND ( 1 = 0 OR a = x OR b = y ). The false seed
                    ' lets each term begin with OR, and an empty condition list then matches no
                    ' rows.
                    If pblnIsORCondition Then
                        lsbQuery.Append(" AND ( 1 = 0 ")
                        For i As Integer = 0 To pColCondition.Count - 1
                            lsbQuery.Append(" OR ")
                            lsbQuery.Append(pColCondition(i))
                            lsbQuery.Append(" = ")
                            If pConditionValue(i).GetType().Name = "String" Then
                                lsbQuery.Append("'")
                                lsbQuery.Append(CStr(pConditionValue(i)).Replace("'", "''"))
                                lsbQuery.Append("'")
                            ElseIf pConditionValue(i).GetType().Name = "DateTime" Then
                                lsbQuery.Append(GetDateValue(pConditionValue(i)))
                            Else
                                lsbQuery.Append(pConditionValue(i))
                            End If
                        Next
                        lsbQuery.Append(" ) ")
                    Else
                        For i As Integer = 0 To pColCondition.Count - 1
                            lsbQuery.Append(" AND ")
                            lsbQuery.Append(pColCondition(i))
                            lsbQuery.Append(" = ")
                            If pConditionValue(i).GetType().Name = "String" Then
                                lsbQuery.Append("'")
                                lsbQuery.Append(CStr(pConditionValue(i)).Replace("'", "''"))
                                lsbQuery.Append("'")
                            ElseIf pConditionValue(i).GetType().Name = "DateTime" Then
                                lsbQuery.Append(GetDateValue(pConditionValue(i)))
                            Else
                                lsbQuery.Append(pConditionValue(i))
                            End If
                        Next
                    End If
                End If
                ' The order text is appended unchanged, so it may name several columns or include
                ' DESC. Passing Nothing instead of the empty default makes Length throw and the
                ' method return Nothing.
                If pstrOrderByColumn.Length > 0 Then
                    lsbQuery.Append(" ORDER BY ")
                    lsbQuery.Append(pstrOrderByColumn)
                End If
                Return FireSelectQuery(lsbQuery.ToString)
            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.SelectDataFromTable.  " & ex.Message)
            End Try
            Return Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' Builds the query the same way as SelectDataFromTable and adds a row cap last.
    ''' </summary>
    Function SelectLimitedRecordFromTable(ByVal pTableName As String, ByVal pintNoOfRecordToBeSelect As Integer, Optional ByVal pColumnName As ArrayList = Nothing, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable Implements IDataAccess.SelectLimitedRecordFromTable
        SyncLock LockObject
            Try
                Dim lsbQuery As New StringBuilder
                lsbQuery.Append("SELECT ")
                If pColumnName IsNot Nothing Then
                    For i As Integer = 0 To pColumnName.Count - 1
                        lsbQuery.Append(pColumnName(i))
                        If Not i = pColumnName.Count - 1 Then lsbQuery.Append(",")
                    Next
                Else
                    lsbQuery.Append(" * ")
                End If

                lsbQuery.Append(" FROM  " & pTableName)
                lsbQuery.Append(" WHERE 1 = 1 ")

                If pColCondition IsNot Nothing Then
                    If pblnIsORCondition Then
                        lsbQuery.Append(" AND ( 1 = 0 ")
                        For i As Integer = 0 To pColCondition.Count - 1
                            lsbQuery.Append(" OR ")
                            lsbQuery.Append(pColCondition(i))
                            lsbQuery.Append(" = ")
                            If pConditionValue(i).GetType().Name = "String" Then
                                lsbQuery.Append("'")
                                lsbQuery.Append(CStr(pConditionValue(i)).Replace("'", "''"))
                                lsbQuery.Append("'")
                            ElseIf pConditionValue(i).GetType().Name = "DateTime" Then
                                lsbQuery.Append(GetDateValue(pConditionValue(i)))
                            Else
                                lsbQuery.Append(pConditionValue(i))
                            End If
                        Next
                        lsbQuery.Append(" ) ")
                    Else
                        For i As Integer = 0 To pColCondition.Count - 1
                            lsbQuery.Append(" AND ")
                            lsbQuery.Append(pColCondition(i))
                            lsbQuery.Append(" = ")
                            If pConditionValue(i).GetType().Name = "String" Then
                                lsbQuery.Append("'")
                                lsbQuery.Append(CStr(pConditionValue(i)).Replace("'", "''"))
                                lsbQuery.Append("'")
                            ElseIf pConditionValue(i).GetType().Name = "DateTime" Then
                                lsbQuery.Append(GetDateValue(pConditionValue(i)))
                            Else
                                lsbQuery.Append(pConditionValue(i))
                            End If
                        Next
                    End If
                End If
                If pstrOrderByColumn.Length > 0 Then
                    lsbQuery.Append(" ORDER BY ")
                    lsbQuery.Append(pstrOrderByColumn)
                End If

                ' LIMIT goes after ORDER BY, where SQLite expects it, so 10 yields ORDER BY col
                ' Limit 10. A count of zero or less adds no limit and returns every match.
                If pintNoOfRecordToBeSelect > 0 Then
                    lsbQuery.Append(" Limit ")
                    lsbQuery.Append(pintNoOfRecordToBeSelect)
                End If

                Return FireSelectQuery(lsbQuery.ToString)
            Catch ex As Exception
                Trace.WriteLine("Error in SQLiteDataAccess.SelectLimitedRecordsFormTable.  " & ex.Message)
            End Try
            Return Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows. True means only that no exception occurred, not that
    ''' any row changed. False means there was no connection or an error, and the error is traced.
    ''' </summary>
    Function FireQuery(ByVal pstrQuery As String) As Boolean Implements IDataAccess.FireQuery
        Try
            If mobjConnection IsNot Nothing Then
                Using lobjCommand As SQLiteCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandText = pstrQuery
                    lobjCommand.ExecuteNonQuery()
                End Using
                Return True
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLiteDataAccess.FireQuery " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fills a new DataTable through a data adapter. The command and adapter are disposed on
    ''' leaving, while the connection stays open for later calls.
    ''' </summary>
    Function FireSelectQuery(ByVal pstrQuery As String) As DataTable Implements IDataAccess.FireSelectQuery
        Try
            If mobjConnection IsNot Nothing Then
                Dim ldtData As New DataTable
                Using lobjCommand As SQLiteCommand = mobjConnection.CreateCommand()
                    lobjCommand.CommandText = pstrQuery
                    Using adapter As SQLiteDataAdapter = New SQLiteDataAdapter(lobjCommand)
                        adapter.Fill(ldtData)
                    End Using
                End Using
                Return ldtData
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in SQLiteDataAccess FireSelectQuery." & ex.Message)
        End Try
        Return Nothing
    End Function

    Function SelectDataViaStoreProc(ByVal StoreProcName As String) As DataTable Implements IDataAccess.SelectDataViaStoreProc
        Return Nothing
    End Function
End Class
