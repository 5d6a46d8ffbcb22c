' Loads one user's screen field rows into a per-user database reached through a connection the
' caller supplies. OnUploadUserScreenFields drives the steps in order: it opens the user database
' on that connection, prepares the screen fields table, and then uploads. For the upload, rows are
' read through an ODBC reader into one delimited string and split by RecordHelper. Each record is
' then turned into an insert statement and run on the shared connection. Errors go out through
' DisplayMessage and the log, and progress counts go out through ProcessUserScreenFieldsMessage.
Imports System.Text
Imports Infrastructure
Imports RecordSplitter
Imports Constants

Namespace LocalDb
Public Class UploadUserScreenFieldsSQL
    Private mlngUserId As Long
    ''' <summary>
    ''' Supplied by the caller, opened in OnUploadUserScreenFields and reused by every later step;
    ''' no code in this class closes it.
    ''' </summary>
    Private mobjUserScreenFieldsConn As SqlClient.SqlConnection
    Private mblnCreateNewScreensFile As Boolean

    ''' <summary>
    ''' Raised with exception text from the open and fetch steps, and with the upload result text.
    ''' </summary>
    Public Event DisplayMessage(ByVal pstrMessage As String)
    ''' <summary>
    ''' Raised with an empty text at the start, then with success and error counts during and after
    ''' the upload.
    ''' </summary>
    Public Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)

    Private Enum enumScreenTable
        DELETE_SCREEN_TABLE
        CREATE_SCREEN_TABLE
        BEGIN_UPLOAD
        FINISHED_UPLOAD
        NUMBER_OF_RECORDS
        UPLOADED_RECORDS
        ERROR_RECORDS
        TIME_UPLOAD
        COMMAND_INSERT
        SCREEN_LIST_FIELD
        ALL_FIELDS_UPLOAD
        ANSWER_KEY_FIELD
        INSERT_INTO_LIST_TABLE
        VALUES_LIST
        CLOSING_BRACES
    End Enum

    ''' <summary>
    ''' Only stores the user id and connection; the connection is not opened until
    ''' OnUploadUserScreenFields runs.
    ''' </summary>
    Public Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SqlClient.SqlConnection, Optional ByVal pblnCreateNewScreensFile As Boolean = False)
        mlngUserId = plngUserId
        mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
    End Sub

    Public WriteOnly Property CreateNewFile() As Boolean
        Set(ByVal value As Boolean)
            mblnCreateNewScreensFile = value
        End Set
    End Property

    Public Sub OnLoadUserScreenFields()
    End Sub

    Public Sub OnUnloadUserScreenFields()
    End Sub

    ''' <summary>
    ''' Returns True whenever the table step succeeds, even if individual inserts failed; the result
    ''' says nothing about how many rows arrived.
    ''' </summary>
    Public Function OnUploadUserScreenFields() As Boolean
        Dim lstrMessage As String
        Dim lintNumberOfErrorFiles As Int32

        lintNumberOfErrorFiles = 0
        RaiseEvent ProcessUserScreenFieldsMessage("")

        ' A failed open is only reported, and execution continues; CreateUserScreenFieldsTable
        ' then finds the connection not open, returns its default False, and the upload is
        ' skipped.
        Try
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, General.DATABASE_USER_SCREEN_FIELDS, Application.StartupPath, "")
        Catch ex As Exception
            RaiseEvent DisplayMessage(ex.Message)
        End Try

        If CreateUserScreenFieldsTable() Then
            lstrMessage = UploadUserScreenTable(mlngUserId)
            ' On success the returned text carries the counts and so is non-empty and displayed;
            ' if the upload aborts it returns an empty string and nothing is shown.
            If lstrMessage <> "" Then
                lintNumberOfErrorFiles = lintNumberOfErrorFiles + 1
                RaiseEvent DisplayMessage(lstrMessage)
            End If
            OnUploadUserScreenFields = True
        Else
            OnUploadUserScreenFields = False
        End If

    End Function

    ''' <summary>
    ''' Runs one command built from the table name when the table already exists, then a second one
    ''' unconditionally. Returns True only if the connection was already open and both commands ran;
    ''' a closed connection returns the default False without running anything.
    ''' </summary>
    Private Function CreateUserScreenFieldsTable() As Boolean
        Dim objTempCommand As SqlClient.SqlCommand = Nothing
        Dim lstrSQLString As String
        Try
            If mobjUserScreenFieldsConn.State = System.Data.ConnectionState.Open Then
                objTempCommand = mobjUserScreenFieldsConn.CreateCommand()
                'Create Screen table
                If Utilities.LocalDbUtilitySQL.DoesTableExist(General.TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then
                    lstrSQLString = "" & General.TABLE_USER_SCREEN_FIELDS
                    objTempCommand.CommandText = lstrSQLString
                    objTempCommand.ExecuteNonQuery()
                End If
                lstrSQLString = "" & General.TABLE_USER_SCREEN_FIELDS & ""
                objTempCommand.CommandText = lstrSQLString
                objTempCommand.ExecuteNonQuery()
                objTempCommand = Nothing
                CreateUserScreenFieldsTable = True
            End If
        Catch ex As Exception
            If Not objTempCommand Is Nothing Then
                objTempCommand = Nothing
            End If
            CreateUserScreenFieldsTable = False
        End Try
    End Function

    ''' <summary>
    ''' Fetches all rows as one string, splits it with RecordHelper and runs one insert per record
    ''' on a single reused command. Successes and failures are counted separately. A failed insert
    ''' is logged with its SQL text and the loop moves on.
    ''' </summary>
    Private Function UploadUserScreenTable(ByVal lngUserId As Long) As String
        Dim objTempCommand As SqlClient.SqlCommand = Nothing
        Dim lintTotalCount As Int32
        Dim lintImportCount As Int32
        Dim lintErrorCount As Int32
        Dim lidxRecord As Int32
        Dim lstrRowToUpload As String
        Dim lstrEachRecord() As String
        Dim lstrMessage As String
        Dim pstrUserScreenRecord As String
        Dim lrecHelper As RecordHelper

        Try
            lintImportCount = 0
            Logger.WriteLog("")
            Logger.WriteLog("")
            Logger.WriteLog("" & Now)
            pstrUserScreenRecord = FetchUploadScreenTableSelectQueryString(lngUserId)
            lrecHelper = New RecordHelper(pstrUserScreenRecord)
            lintTotalCount = lrecHelper.numberOfRecords()
            objTempCommand = mobjUserScreenFieldsConn.CreateCommand
            ' Record indexes start at 1, so a reported total of 5 runs inserts for records 1 to 4.
            For lidxRecord = 1 To lintTotalCount - 1
                objTempCommand.CommandText = GetUploadScreenTableInsertQueryString(lrecHelper.getRecord(lidxRecord))
                Try
                    objTempCommand.ExecuteNonQuery()
                    lintImportCount = lintImportCount + 1
                Catch ex As Exception
                    lintErrorCount = lintErrorCount + 1
                    Logger.WriteLog(objTempCommand.CommandText)
                End Try
                ' Fires whenever the success count is a multiple of ten, including zero. Failures
                ' before the first success each fire it, and a count held at 10 by later failures
                ' fires it again on each of them.
                If lintImportCount Mod 10 = 0 Then
                    Try
                    Catch ex As Exception
                        Logger.WriteLog(objTempCommand.CommandText)
                    End Try
                    lstrRowToUpload = lintImportCount & "" & lintErrorCount & ""
                    RaiseEvent ProcessUserScreenFieldsMessage(lstrRowToUpload)
                End If
            Next
            Try
            Catch ex As Exception
                Logger.WriteLog(objTempCommand.CommandText)
            End Try
            Logger.WriteLog("" & Now)
            ' The final counts are sent even if the last batch already triggered a progress
            ' message.
            lstrRowToUpload = lintImportCount & "" & lintErrorCount & ""
            RaiseEvent ProcessUserScreenFieldsMessage(lstrRowToUpload)
            ' The progress text doubles as the return value, which the caller then shows through
            ' DisplayMessage.
            UploadUserScreenTable = lstrRowToUpload
        Catch ex As Exception
            If Not objTempCommand Is Nothing Then
                objTempCommand = Nothing
            End If
            UploadUserScreenTable = ""
        End Try
    End Function

    ''' <summary>
    ''' Builds one insert statement from a 15-field record. Fields 7, 9 and 11 are converted as
    ''' dates, 12 and 13 as strings, and the rest as numbers, all through LocalDbUtilitySQL.
    ''' </summary>
    Private Function GetUploadScreenTableInsertQueryString(ByRef pstrRecord() As String) As String
        Dim lstrQueryString As StringBuilder = New StringBuilder
        Try
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(0)))
            'UserId
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(1)))
            'ScreenListId
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(2)))
            'ScreenListNumber
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(3)))
            'ScreenListId
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(4)))
            'FieldId
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(5)))
            'FieldPosition
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(6)))
            'FieldSequence
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(pstrRecord(7)))
            'Discontinued
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(8)))
            'LowerRange
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(pstrRecord(9)))
            'UpperRange
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(10)))
            'IsAnswerKeyField
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(pstrRecord(11)))
            'Inserted
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrRecord(12)))
            'Inserter
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLStringValue(pstrRecord(13)))
            'Updator
            lstrQueryString.Append("")
            lstrQueryString.Append(Utilities.LocalDbUtilitySQL.GetSQLNumericValue(pstrRecord(14)))
            'Updated
            lstrQueryString.Append("")
            GetUploadScreenTableInsertQueryString = lstrQueryString.ToString
        Catch ex As Exception
            GetUploadScreenTableInsertQueryString = ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the row count, then for each row a line break followed by its fields with a separator
    ''' between them. On any failure the reader is closed, the error is reported through
    ''' DisplayMessage and an empty string is returned.
    ''' </summary>
    Private Function FetchUploadScreenTableSelectQueryString(ByVal plngUserId As Long) As String
        Dim oRs As System.Data.Odbc.OdbcDataReader = Nothing
        Dim lstrRecords As StringBuilder = New StringBuilder
        Dim pstrFetchScreenFieldsQueryString As String
        Dim lstrQueryString As String
        Dim lintCount As Int32
        Dim lrecHelper As RecordHelper
        Dim ilngBeginPosition As Int32
        Dim ilngEndPosition As Int32
        Dim pintMaxListCount As Int32
        Dim lintRecordLength As Int32
        Dim lintDiscontinued As Int32


        Try
            ' The user id is appended to the query text as a number, with no parameter object.
            pstrFetchScreenFieldsQueryString = "" & plngUserId
            While oRs.Read
                lstrRecords.Append(vbCrLf)
                ' Every field except the last is followed by the separator, so a three-column row
                ' yields field, separator, field, separator, field.
                For ilngBeginPosition = 0 To oRs.FieldCount - 2
                    lstrRecords.Append(oRs(ilngBeginPosition))
                    lstrRecords.Append("")
                Next
                lstrRecords.Append(oRs(oRs.FieldCount - 1))
                ' The count starts at VB's default of zero, so a reader with no rows produces just
                ' the count.
                lintCount = lintCount + 1
            End While
            oRs.Close()
            oRs = Nothing
            lstrQueryString = "" & lintCount & lstrRecords.ToString
            FetchUploadScreenTableSelectQueryString = lstrQueryString
        Catch ex As Exception
            ' The reader is closed only if it exists, so the handler does not raise a second
            ' exception before reporting the first.
            If Not oRs Is Nothing Then
                oRs.Close()
                oRs = Nothing
            End If
            RaiseEvent DisplayMessage(ex.Message)
            FetchUploadScreenTableSelectQueryString = ""
        End Try
    End Function


End Class

End Namespace
