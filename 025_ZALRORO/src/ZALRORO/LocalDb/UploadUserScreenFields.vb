' Rebuilds a user's screen-field table in a per-user SQLite database. OnUploadUserScreenFields
' makes sure a folder named by the user id exists beside the executing assembly and opens the
' user's screen-fields database on the held connection. It then calls CreateSQLiteTables to drop
' and recreate the table, and PopulateTables to fill it. PopulateTables splits the pipe-delimited
' text from GetUserScreenFieldsFile into records and turns each one into an INSERT through
' CreateSQLInsertstring, committing in batches of ten. Progress goes out through
' ProcessUserScreenFieldsMessage, while errors and the final summary go through DisplayMessage.
Option Explicit On

Imports Infrastructure
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Data.Odbc
Imports Microsoft.VisualBasic

Namespace ZALRORO.LocalDb
Public Class UploadUserScreenFields

    ''' <summary>
    ''' Each member's ordinal, 0 for LineId through 14 for UserModified, is the index of that value
    ''' in a split record. The order must match the column order in CreateSQLiteTables, because the
    ''' INSERT names no columns and fills them by position.
    ''' </summary>
    Private Enum enumFieldPositionsInScreenFieldsFile
        LineId
        ScreenName
        X
        Y
        Width
        Height
        Position
        DisplayName
        PreferredMinWidth
        HorizontalAlignment
        PreferredDecimalPlaces
        ComputerModified
        DateModified
        TimeModified
        UserModified
    End Enum

    Private mlngUserId As Long
    ''' <summary>
    ''' This one connection is shared by opening, table creation and population, and the
    ''' transactions begin and commit on it.
    ''' </summary>
    Private mobjAccessLocalDBConn As Finisar.SQLite.SQLiteConnection
    Private mblnCreateNewFile As Boolean

    Public Event DisplayMessage(ByVal pstrMessage As String)
    Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)

    ''' <summary>
    ''' Folder of the running assembly; the per-user subfolder is named by the user id and created
    ''' under it.
    ''' </summary>
    Private mstrLogPath As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)

    ''' <summary>
    ''' Stores the user id and the connection only; the database is not opened until
    ''' OnUploadUserScreenFields runs.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, _
                   ByRef pobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection, _
                   Optional ByVal pblnCreateNewScreensFile As Boolean = False)

        mlngUserId = plngUserId
        mobjAccessLocalDBConn = pobjUserScreenFieldsConn

    End Sub

    Public WriteOnly Property CreateNewFile() As Boolean
        Set(value As Boolean)
            mblnCreateNewFile = value
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()

    End Sub

    Public Sub OnUnloadUserScreenFields()

    End Sub

    Public Function OnUploadUserScreenFields() As Boolean

        Dim lstrOutput As String
        Dim lintIdx As Integer

        lintIdx = 0
        ' An empty message clears any earlier progress text before a new upload starts.
        RaiseEvent ProcessUserScreenFieldsMessage("")

        ' A failure to create the folder or open the database is only reported; execution goes on,
        ' and CreateSQLiteTables then returns False if the connection is not open.
        Try
            If Not Directory.Exists(mstrLogPath & "\" & mlngUserId) Then
                Directory.CreateDirectory(mstrLogPath & "\" & mlngUserId)
            End If
            If File.Exists(mstrLogPath & "\" & mlngUserId & "\" & Constants.General.DATABASE_USER_SCREEN_FIELDS & ".sqlite") Then
                Utilities.LocalDbUtility.OpenUserSpecificDatabase(mobjAccessLocalDBConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            Else
                Utilities.LocalDbUtility.OpenUserSpecificDatabase(mobjAccessLocalDBConn, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            End If
        Catch ex As Exception
            RaiseEvent DisplayMessage(ex.Message)
        End Try

        ' The result is True whenever the table was created, even if PopulateTables returned an
        ' empty string after an error. A non-empty summary is also raised through DisplayMessage.
        If CreateSQLiteTables() Then
            lstrOutput = PopulateTables(mlngUserId)
            If lstrOutput <> "" Then
                lintIdx = lintIdx + 1
                RaiseEvent DisplayMessage(lstrOutput)
            End If
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Returns True only after the table has been recreated on an open connection. If the
    ''' connection is not open it does nothing and returns False; on any exception it rolls back any
    ''' transaction and returns False.
    ''' </summary>
    Private Function CreateSQLiteTables() As Boolean
        Dim hComm As Finisar.SQLite.SQLiteCommand = Nothing
        Try
            If mobjAccessLocalDBConn.State = ConnectionState.Open Then
                mobjAccessLocalDBConn.BeginTransaction()
                hComm = mobjAccessLocalDBConn.CreateCommand

                ' Any existing table is dropped first, so each upload replaces all earlier rows
                ' for this user rather than appending to them.
                If Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_USER_SCREEN_FIELDS, mobjAccessLocalDBConn) Then
                    hComm.CommandText = "DROP TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS
                    hComm.ExecuteNonQuery()
                    If hComm.Transaction IsNot Nothing Then
                        hComm.Transaction.Commit()
                    End If
                End If

                ' Column order here is the contract for CreateSQLInsertstring, which supplies
                ' values in the same order as enumFieldPositionsInScreenFieldsFile.
                Dim stringSQL = "CREATE TABLE " & Constants.General.TABLE_USER_SCREEN_FIELDS & " (" &
                                "LineId Integer, " &
                                "ScreenName Char COLLATE NOCASE, " &
                                "X Integer, " &
                                "Y Integer, " &
                                "Width Integer, " &
                                "Height Integer, " &
                            "Position Integer, " &
                            "DisplayName Char COLLATE NOCASE, " &
                            "PreferredMinWidth Integer, " &
                            "HorizontalAlignment Integer, " &
                            "PreferredDecimalPlaces Integer, " &
                            "ComputerModified Char COLLATE NOCASE, " &
                            "DateModified Date, " &
                            "TimeModified Char COLLATE NOCASE, " &
                            "UserModified Integer " &
                            ");"
                hComm.CommandText = stringSQL
                hComm.ExecuteNonQuery()

                If hComm.Transaction IsNot Nothing Then
                    hComm.Transaction.Commit()
                End If

                hComm = Nothing
                Return True
            End If

        Catch ex As Exception
            If Not hComm Is Nothing Then
                If Not hComm.Transaction Is Nothing Then
                    hComm.Transaction.Rollback()
                End If
                hComm = Nothing
            End If
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the summary text, or an empty string if an error escapes the inner handlers. Inserts
    ''' run in transactions committed after every tenth successful insert and once more at the end.
    ''' </summary>
    Private Function PopulateTables(ByVal plngUserId As Long) As String
        Dim hComm As Finisar.SQLite.SQLiteCommand = Nothing
        Dim lintNumRecs As Integer
        Dim lintNumRecsAffected As Integer

        Try
            lintNumRecs = 0

            Infrastructure.Logger.WriteLog("-----------------------")
            Infrastructure.Logger.WriteLog("UPLOAD LOG")
            Infrastructure.Logger.WriteLog("WRITING STARTS -" & DateAndTime.Now)
            Dim lstrFeedbackMessage As String
            ' The content starts with the PARTY_ID_USER constant and the row count, followed by
            ' the rows. This is the text that RecordHelper splits into records.
            Dim lstrContents As String = GetUserScreenFieldsFile(plngUserId)

            'writing to the TABLE_USER_SCREEN_FIELDS table
            Dim hRS As New RecordSplitter.RecordHelper(lstrContents)
            Dim lintNumberOfRecords As Integer = hRS.numberOfRecords()

            mobjAccessLocalDBConn.BeginTransaction()
            hComm = mobjAccessLocalDBConn.CreateCommand

            ' Starts at index 1, so record 0 is never inserted.
            For i As Integer = 1 To lintNumberOfRecords - 1

                hComm.CommandText = CreateSQLInsertstring(hRS.getRecord(i))
                ' A failed insert is counted in lintNumRecsAffected and its SQL is logged, and the
                ' loop moves on to the next record.
                Try
                    hComm.ExecuteNonQuery()
                    lintNumRecs += 1
                Catch ex As Exception
                    lintNumRecsAffected += 1
                    Infrastructure.Logger.WriteLog(hComm.CommandText)
                End Try

                ' lintNumRecs grows only on success, so a failed insert leaves it unchanged. The
                ' check fires again whenever the count sits on a multiple of ten, 0 included. For
                ' example, after the 10th and 20th successful inserts the batch is committed, a
                ' new transaction begins and progress is raised.
                If lintNumRecs Mod 10 = 0 Then
                    Try
                        hComm.Transaction.Commit()
                        mobjAccessLocalDBConn.BeginTransaction()
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog(hComm.CommandText)
                    End Try
                    lstrFeedbackMessage = CStr(lintNumRecs) & " records saved," & CStr(lintNumRecsAffected) & " records are affected."
                    RaiseEvent ProcessUserScreenFieldsMessage(lstrFeedbackMessage)
                End If
            Next i

            ' Commits the last partial batch. With 25 successes the commits happen at 10 and 20,
            ' and this one writes the remaining 5. The message then reads "25 records saved,0
            ' records are affected."
            Try
                hComm.Transaction.Commit()
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(hComm.CommandText)
            End Try

            Logger.WriteLog("WRITING ENDS -" & CStr(DateAndTime.Now))
            lstrFeedbackMessage = CStr(lintNumRecs) & " records saved," & CStr(lintNumRecsAffected) & " records are affected."
            RaiseEvent ProcessUserScreenFieldsMessage(lstrFeedbackMessage)
            Return lstrFeedbackMessage

        Catch ex As Exception
            If Not hComm Is Nothing Then
                If Not hComm.Transaction Is Nothing Then
                    hComm.Transaction.Rollback()
                End If
                hComm = Nothing
            End If
            ' An unexpected error rolls back the open batch only; batches committed earlier stay
            ' in the table.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Builds "INSERT INTO table SELECT v1, ..., v15;" from one split record. Numeric columns are
    ''' formatted by GetSQLNumericValue and text and date columns by GetSQLStringValue.
    ''' </summary>
    Private Function CreateSQLInsertstring(ByRef pastrRecordContents() As String) As String
        Dim stringSQL As New StringBuilder
        Try
            stringSQL.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " SELECT ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.LineId)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLStringValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.ScreenName)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.X)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.Y)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.Width)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.Height)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.Position)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLStringValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.DisplayName)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.PreferredMinWidth)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.HorizontalAlignment)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.PreferredDecimalPlaces)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLStringValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.ComputerModified)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLStringValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.DateModified)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLStringValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.TimeModified)))
            stringSQL.Append(", ")
            stringSQL.Append(Utilities.LocalDbUtility.GetSQLNumericValue(pastrRecordContents(enumFieldPositionsInScreenFieldsFile.UserModified)))
            stringSQL.Append("; ")

            'write to local sqlite db
            Return stringSQL.ToString
        Catch ex As Exception
            ' Any exception, such as a record with fewer than 15 elements causing an out-of-range
            ' index, yields an empty string instead of SQL.
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' On any exception it closes the reader if one exists and returns an empty string.
    ''' </summary>
    Private Function GetUserScreenFieldsFile(plngUserId As Long) As String
        Dim hRs As OdbcDataReader = Nothing
        Dim lstrOut As New StringBuilder
        Dim lintRecsCount As Integer
        Dim strSQL As String

        Try

            strSQL = "select * from UserScreenFields where UserId = " & CStr(plngUserId)

            ' Each row begins with a literal "|" and its fields are joined by the PIPE constant,
            ' with no separator after the last field. For rows (1,A,2) and (2,B,3), the appended
            ' text is "|1", PIPE, "A", PIPE, "2|2", PIPE, "B", PIPE, "3".
            Do While hRs.Read()
                lstrOut.Append("|")
                For i As Integer = 0 To hRs.FieldCount - 2
                    lstrOut.Append(hRs(i))
                    lstrOut.Append(Constants.Characters.PIPE)
                Next i
                lstrOut.Append(hRs(hRs.FieldCount - 1))
                lintRecsCount += 1
            Loop

            hRs.Close()
            hRs = Nothing

            ' The row count follows the PARTY_ID_USER constant directly and comes before the first
            ' row's leading "|".
            Return Constants.General.PARTY_ID_USER & lintRecsCount & lstrOut.ToString

        Catch ex As Exception
            If Not hRs Is Nothing Then
                hRs.Close()
                hRs = Nothing
            End If
            Return ""
        End Try
    End Function

End Class
End Namespace
