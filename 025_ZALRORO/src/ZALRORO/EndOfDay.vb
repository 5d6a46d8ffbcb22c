' Runs the end-of-day sequence for one user's local SQL Server database and records each finished
' step as an (Action, Date) row in an end-of-day table, so a rerun for the same date skips steps
' already recorded. RunEndOfDay opens the database and asks ActionDone about each step. In order,
' it truncates the trading tables, then pages start-of-day positions, user deposits and margin
' positions down from the server through the GetDataForStocks object, which must be assigned
' before the run. Each step inserts its own marker row only after it succeeds, and ActionDone
' reads those rows back by counting them. OpenTable and CreateTable make sure the marker table
' exists, while CheckForEod separately deletes rows older than a given day.
Imports Constants
Imports DataForStocks
Imports Infrastructure
Imports Utilities
Imports System.Data.SqlClient
Imports System.Globalization
Namespace ZALRORO
Public Class EndOfDay

    Public Const [END_OF_DAY] = "EndOfDay"
    ''' <summary>
    ''' Count of column definitions CreateTable passes to the create-query builder; it must match
    ''' the filled slots of that method's column array.
    ''' </summary>
    Public Const [NUMBER_OF_COLUMNS] = 2
    'Action Ids
    Public Const ACTION_TRUNCATE_TABLES = 1
    Public Const ACTION_DOWNLOAD_START_OF_DAY = 2
    Public Const ACTION_DOWNLOAD_USER_DEPOSIT = 3
    Public Const ACTION_DOWNLOAD_MARGIN_POSITION = 4
    Public Const ACTION_DOWNLOAD_USERS = 5

    ''' <summary>
    ''' Source of server replies for the three download steps; if it is never set, each request
    ''' throws inside the download loop and counts as a failed attempt until the retry budget runs
    ''' out.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mstrErrorMessage As String
    ''' <summary>
    ''' User id handed to the record setters when downloaded batches are stored, separate from the
    ''' connection user id that the methods take as a parameter.
    ''' </summary>
    Private mlngUserId As Long
    Public Property ErrorMessage() As String
        Get
            ErrorMessage = mstrErrorMessage
        End Get
        Set(ByVal Value As String)
            mstrErrorMessage = Value
        End Set
    End Property

    Public Property UserId() As Long
        Get
            UserId = mlngUserId
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property

    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            GetDataForStocks = mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' With pblnCheckTable left False this returns True without touching the connection. Otherwise
    ''' it opens the user's transaction database when no connection is supplied and creates the
    ''' end-of-day table if it is missing. It returns True when the table exists or the connection
    ''' is still Nothing, and any exception is logged and gives False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath)
                End If

                If Not (pobjConnection Is Nothing) Then
                    If Not LocalDbUtilitySQL.DoesTableExist(TABLE_END_OF_DAY, pobjConnection) Then
                        OpenTable = CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        OpenTable = True
                    End If
                Else
                    OpenTable = True
                End If
            Else
                OpenTable = True
            End If
        Catch ex As Exception
            Logger.WriteLog(CANNOT_OPEN_TABLE_END_OF_DAY_TABLE & ex.Message)
            OpenTable = False
        End Try
    End Function


    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        ' Slot 0 stays empty; the two column definitions sit at indices 1 and 2, matching
        ' NUMBER_OF_COLUMNS. Date holds eight characters, the width of a yyyyMMdd string.
        Dim aryColumns(2) As String
        Dim strQuery As String
        aryColumns(1) = "Action Int NOT NULL"
        aryColumns(2) = "Date char(8) NOT NULL"

        Try
            strQuery = LocalDbUtilitySQL.GetCreateQuery(TABLE_END_OF_DAY, aryColumns, NUMBER_OF_COLUMNS)
            ' An empty query means no statement was built, so no table is created and False is
            ' returned.
            If strQuery <> vbNullString Then
                CreateTable = LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strQuery, DATABASE_TRANSACTION, TABLE_END_OF_DAY)
            Else
                CreateTable = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while creating " & TABLE_END_OF_DAY & " table" & ex.Message)
            CreateTable = False
        End Try
    End Function


    ''' <summary>
    ''' Returns False if any step failed, but later steps still run after an earlier one fails, and
    ''' mstrErrorMessage then holds the text for the last failing step.
    ''' </summary>
    Public Function RunEndOfDay(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrForDate As String, ByVal pstrAppPath As String) As Boolean
        Dim objSQLCommand As SqlCommand
        Dim blnRetVal As Boolean = True

        Try
            ' When the database cannot be opened, creating the table is tried, and a failure there
            ' only sets the message. Execution goes on, and a connection left as Nothing makes
            ' CreateCommand throw into the Catch below.
            If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath) Then
                If Not CreateTable(pobjConnection, plngUserIdForConnection) Then
                    mstrErrorMessage = ERROR_OPEN_END_OF_DAY_FILE
                End If
            End If

            ' One command object is shared by every step, and each step overwrites its
            ' CommandText.
            objSQLCommand = pobjConnection.CreateCommand

            ' Truncation comes first so the tables the downloads fill start empty. Once its marker
            ' exists for the date it is skipped, so a rerun does not wipe data already downloaded.
            If Not ActionDone(objSQLCommand, pstrForDate, ACTION_TRUNCATE_TABLES) Then
                If Not TruncateTables(objSQLCommand, pstrForDate) Then
                    mstrErrorMessage = ERROR_TRUNCATING_TABLES
                    blnRetVal = False
                End If
            End If

            If Not ActionDone(objSQLCommand, pstrForDate, ACTION_DOWNLOAD_START_OF_DAY) Then
                ' A False return replaces any detail the step appended to mstrErrorMessage with
                ' this fixed text.
                If Not DownloadStartOfDayPositions(pobjConnection, objSQLCommand, pstrForDate) Then
                    mstrErrorMessage = ERROR_DOWNLOADING_START_OF_DAY_POSITIONS
                    blnRetVal = False
                End If
            End If

            If Not ActionDone(objSQLCommand, pstrForDate, ACTION_DOWNLOAD_USER_DEPOSIT) Then
                If Not DownloadUserDeposits(pobjConnection, objSQLCommand, pstrForDate) Then
                    mstrErrorMessage = ERROR_DOWNLOADING_USER_DEPOSITS
                    blnRetVal = False
                End If
            End If

            If Not ActionDone(objSQLCommand, pstrForDate, ACTION_DOWNLOAD_MARGIN_POSITION) Then
                If Not DownloadMarginPositions(pobjConnection, objSQLCommand, pstrForDate) Then
                    mstrErrorMessage = ERROR_DOWNLOADING_MARGIN_POSITIONS
                    blnRetVal = False
                End If
            End If
        Catch ex As Exception
            ' Unexpected exceptions are appended to whatever message earlier steps left.
            mstrErrorMessage = mstrErrorMessage & ERROR_EOD & ex.Message
            blnRetVal = False
        End Try
        Return blnRetVal
    End Function

    ''' <summary>
    ''' Inserts the marker row for an action and date using the same statement the steps build
    ''' inline. On failure the message is appended and the GoTo lands on the label that returns
    ''' False, while success leaves through Exit Function.
    ''' </summary>
    Public Function UpdateAction(ByRef pobjCommand As SqlCommand, ByVal pstrForDate As String, ByVal pintAction As Integer) As Boolean
        Try
            pobjCommand.CommandText = UPDATE_INTO_END_OF_DAY & pintAction & VALUES_STRING & LocalDbUtilitySQL.GetSQLStringValue(pstrForDate) & INSERT_END
            pobjCommand.ExecuteNonQuery()
            UpdateAction = True
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage & ERROR_UPDATING_END_OF_DAY & ex.Message
            GoTo lErrorHandler
        End Try
        Exit Function
lErrorHandler:
        UpdateAction = False
    End Function

    ''' <summary>
    ''' Counts marker rows for the action and date. A count of 2 makes this return True, so
    ''' RunEndOfDay skips that step, while a count of 0 makes the step run.
    ''' </summary>
    Public Function ActionDone(ByRef pobjCommand As SqlCommand, ByVal pstrForDate As String, ByVal pintAction As Integer) As Boolean
        Dim objSQLBuf As System.Text.StringBuilder = New System.Text.StringBuilder

        Try
            With objSQLBuf
                .Append(SELECT_COUNT_FROM_END_OF_DAY & pintAction & AND_DATE_IS & LocalDbUtilitySQL.GetSQLStringValue(pstrForDate))
                pobjCommand.CommandText = objSQLBuf.ToString
                ' ExecuteScalar returns an Object, and the count is converted implicitly to
                ' Integer here.
                Dim lngRetVal As Integer = pobjCommand.ExecuteScalar
                ActionDone = False
                If lngRetVal = 0 Then
                    ActionDone = True
                End If
            End With
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage & ERROR_GETTING_ACTION_DONE_EOD & ex.Message
            ActionDone = True
        Finally
            objSQLBuf = Nothing
        End Try

        ' The flag is True when the count came back zero or the query failed, so this inversion
        ' makes the function return True only when at least one row exists for this action and
        ' date, meaning the step already ran.
        ActionDone = Not ActionDone
    End Function

    ''' <summary>
    ''' Empties seven tables in a fixed order and writes the truncation marker only after all of
    ''' them succeed. If one truncation throws, the ones after it are skipped, no marker is written
    ''' and False is returned, so the next run repeats the whole step; truncating an already empty
    ''' table is harmless.
    ''' </summary>
    Public Function TruncateTables(ByRef pobjCommand As SqlCommand, ByVal pstrToday As String) As Boolean
        Dim blnSuccess As Boolean = False
        Try
            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_ORDERS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_TRADES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_ORDER_TRADE_MESSAGES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_BROADCAST_MESSAGES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_MARGIN_POSITIONS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_USER_DEPOSITS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = TRUNCATE_TABLE & TABLE_START_OF_DAY_POSITIONS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = UPDATE_INTO_END_OF_DAY & ACTION_TRUNCATE_TABLES & VALUES_STRING & LocalDbUtilitySQL.GetSQLStringValue(pstrToday) & INSERT_END
            pobjCommand.ExecuteNonQuery()
            blnSuccess = True
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage & ERROR_TRUNCATE & ex.Message
        End Try
        Return blnSuccess
    End Function

    ''' <summary>
    ''' Deletes rows dated before the given day from six tables; the start-of-day positions table
    ''' that TruncateTables also clears is not touched here. Errors are swallowed per table, so one
    ''' failing delete does not stop the others.
    ''' </summary>
    Public Sub CheckForEod(ByRef pobjCommand As SqlCommand, ByVal pstrToday As String)
        Try
            ' A yyyyMMdd input is rewritten as yyyy-MM-dd for comparison; if parsing fails, the
            ' original string is kept and used as is.
            Dim dtDate As DateTime = DateTime.ParseExact(pstrToday, "yyyyMMdd", CultureInfo.InvariantCulture)
            pstrToday = Format(dtDate, "yyyy-MM-dd")
        Catch ex As Exception
        End Try
        ' Doubling single quotes keeps the value inside the quoted SQL literal it is concatenated
        ' into.
        pstrToday = Replace(pstrToday, "'", "''")
        Try
            ' Rows are removed when their datumx + tid value compares below the day string.
            pobjCommand.CommandText = "DELETE FROM TBL_ORDER WHERE datumx + tid < '" & pstrToday & _
                        "'"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            pobjCommand.CommandText = "DELETE FROM TBL_TRADE WHERE datumx + tid < '" & pstrToday & _
                        "'"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            pobjCommand.CommandText = "DELETE FROM TBL_ORDER_TRADE_MESSAGE WHERE datumx + tid < '" & pstrToday & _
                        "'"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            pobjCommand.CommandText = "DELETE FROM TBL_BROADCAST_MSG WHERE datumx + tid < '" & pstrToday & _
                        "'"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            pobjCommand.CommandText = "DELETE FROM TBL_MARGIN_POSITION WHERE datumx + tid < '" & pstrToday & _
                        "'"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            pobjCommand.CommandText = "DELETE FROM TBL_USER_DEPOSIT WHERE datumx + tid < '" & pstrToday & _
                        "'"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pages start-of-day positions down from the server in batches of DELTA_BATCH_SIZE, storing
    ''' each reply and sending the key held by the store object as the start of the next request.
    ''' Returns True once at least one batch was stored, even if a later batch failed, and only then
    ''' writes the step's marker row.
    ''' </summary>
    Private Function DownloadStartOfDayPositions(ByRef pobjConnection As SqlConnection, ByRef pobjCommand As SqlCommand, ByVal pstrDate As String) As Boolean
        ' Only slots 0 and 1 are used: the start key, which is empty for the first request, and
        ' the batch size.
        Dim arySearchColumns(3), aryColumnValues(3), strDownLoad As String
        Dim objStartOfDayPositions As StartOfDayPositions, lngTime As Long, blnEndOfDeltaFeed As Boolean = False
        Dim lCounter As Integer = RETRY_COUNT
        DownloadStartOfDayPositions = False
        Try
            arySearchColumns(0) = StartOfDayPositionBean.f_Id
            aryColumnValues(0) = EMPTY
            arySearchColumns(1) = StockConstants.PARAMDELTABATCHSIZE
            aryColumnValues(1) = DELTA_BATCH_SIZE
            lngTime = Date.Now.Ticks
            objStartOfDayPositions = New StartOfDayPositions
            While Not blnEndOfDeltaFeed
                Try
                    strDownLoad = mobjGetDataForStocks.GetDataFromServer(RmsConstants.URL_DOWNLOAD_START_OF_DAY_POSITIONS, arySearchColumns, aryColumnValues, False, Nothing)
                    ' Tick differences are in 100-nanosecond units. The timer restarts after each
                    ' reply, so the next print measures only the storing time.
                    Console.WriteLine("Time taken to get reply from server : " & Date.Now.Ticks - lngTime)
                    lngTime = Date.Now.Ticks
                    Dim objRecordHelper As New RecordSplitter.RecordHelper(strDownLoad)
                    ' A first field equal to EMPTY is taken as a good reply; anything else counts
                    ' as a failed attempt.
                    If objRecordHelper.getField(0, 0).Equals(EMPTY) Then
                        objStartOfDayPositions.SetStartOfDayPositions(pobjConnection, mlngUserId, strDownLoad)
                        ' The retry budget resets after every stored reply, so only RETRY_COUNT
                        ' consecutive failures end the loop.
                        lCounter = RETRY_COUNT
                        Console.WriteLine("Time taken for setting start of day positions : " & Date.Now.Ticks - lngTime)
                        DownloadStartOfDayPositions = True
                        ' The feed ends when batching is off or the reply reports fewer records
                        ' than a full batch; with a batch size of 500, replies reporting 500, 500
                        ' and 120 make three requests. Or does not short-circuit, so Integer.Parse
                        ' always runs, and a non-numeric count throws into the Catch below after
                        ' the batch was stored, so the same start key is requested again.
                        If DELTA_BATCH_SIZE = 0 _
                            Or Integer.Parse(objRecordHelper.getField(0, 2)) < DELTA_BATCH_SIZE _
                            Or lCounter = 0 Then
                            blnEndOfDeltaFeed = True
                        Else
                            aryColumnValues(0) = objStartOfDayPositions.SDId
                        End If
                    Else
                        ' A bad reply uses up one retry without advancing the start key, so the
                        ' same page is asked for again.
                        lCounter = lCounter - 1
                        If lCounter <= 0 Then
                            blnEndOfDeltaFeed = True
                        End If
                    End If
                Catch ex As Exception
                    lCounter = lCounter - 1
                    If lCounter <= 0 Then
                        blnEndOfDeltaFeed = True
                    End If
                End Try
            End While
            ' The marker is written only when something was stored, so a feed that never succeeded
            ' is tried again on the next run.
            If DownloadStartOfDayPositions Then
                pobjCommand.CommandText = UPDATE_INTO_END_OF_DAY & ACTION_DOWNLOAD_START_OF_DAY & VALUES_STRING & LocalDbUtilitySQL.GetSQLStringValue(pstrDate) & INSERT_END
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage & ERROR_DOWNLOADING_START_OF_DAY_POSITIONS & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Same paging and retry loop as the start-of-day download, keyed by deposit sequence id and
    ''' storing each batch with DONT_OVERWRITE. The step's marker row is written only after at least
    ''' one batch was stored.
    ''' </summary>
    Private Function DownloadUserDeposits(ByRef pobjConnection As SqlConnection, ByRef pobjCommand As SqlCommand, ByVal pstrDate As String) As Boolean
        Dim arySearchColumns(3), aryColumnValues(3), strDownLoad As String
        Dim objUserDeposit As UserDeposit, lngTime As Long, blnEndOfDeltaFeed As Boolean = False
        Dim lCounter As Integer = RETRY_COUNT
        DownloadUserDeposits = False
        Try
            arySearchColumns(0) = UserDepositBean.f_SequenceId
            aryColumnValues(0) = EMPTY
            arySearchColumns(1) = StockConstants.PARAMDELTABATCHSIZE
            aryColumnValues(1) = DELTA_BATCH_SIZE
            lngTime = Date.Now.Ticks
            objUserDeposit = New UserDeposit
            While Not blnEndOfDeltaFeed
                Try
                    strDownLoad = mobjGetDataForStocks.GetDataFromServer(UserConstants.URL_DELTA_DOWNLOAD_USER_DEPOSITS, arySearchColumns, aryColumnValues, False, Nothing)
                    Console.WriteLine("Time taken to get reply from server : " & Date.Now.Ticks - lngTime)
                    lngTime = Date.Now.Ticks
                    Dim objRecordHelper As New RecordSplitter.RecordHelper(strDownLoad)
                    If objRecordHelper.getField(0, 0).Equals(EMPTY) Then
                        objUserDeposit.SetUserDeposit(pobjConnection, mlngUserId, strDownLoad, DONT_OVERWRITE)
                        lCounter = RETRY_COUNT
                        Console.WriteLine("Time taken for setting start of day positions : " & Date.Now.Ticks - lngTime)
                        DownloadUserDeposits = True
                        If DELTA_BATCH_SIZE = 0 _
                            Or Integer.Parse(objRecordHelper.getField(0, 2)) < DELTA_BATCH_SIZE _
                            Or lCounter = 0 Then
                            blnEndOfDeltaFeed = True
                        Else
                            ' The deposit store object supplies the sequence id sent as the start
                            ' key of the next batch.
                            aryColumnValues(0) = objUserDeposit.UDSequenceId
                        End If
                    Else
                        lCounter = lCounter - 1
                        If lCounter <= 0 Then
                            blnEndOfDeltaFeed = True
                        End If
                    End If
                Catch ex As Exception
                    lCounter = lCounter - 1
                    If lCounter <= 0 Then
                        blnEndOfDeltaFeed = True
                    End If
                End Try
            End While
            If DownloadUserDeposits Then
                pobjCommand.CommandText = UPDATE_INTO_END_OF_DAY & ACTION_DOWNLOAD_USER_DEPOSIT & VALUES_STRING & LocalDbUtilitySQL.GetSQLStringValue(pstrDate) & INSERT_END
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' Exceptions here are appended under the start-of-day positions error text.
            mstrErrorMessage = mstrErrorMessage & ERROR_DOWNLOADING_START_OF_DAY_POSITIONS & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Same paging and retry loop again, against the margin position feed, keyed by margin sequence
    ''' id and storing with DONT_OVERWRITE; success writes the margin marker row.
    ''' </summary>
    Private Function DownloadMarginPositions(ByRef pobjConnection As SqlConnection, ByRef pobjCommand As SqlCommand, ByVal pstrDate As String) As Boolean
        Dim arySearchColumns(3), aryColumnValues(3), strDownLoad As String
        Dim objMarginPosition As MarginPosition, lngTime As Long, blnEndOfDeltaFeed As Boolean = False
        Dim lCounter As Integer = RETRY_COUNT
        DownloadMarginPositions = False
        Try
            arySearchColumns(0) = MarginPositionBean.f_SequenceId
            aryColumnValues(0) = EMPTY
            arySearchColumns(1) = StockConstants.PARAMDELTABATCHSIZE
            aryColumnValues(1) = DELTA_BATCH_SIZE
            lngTime = Date.Now.Ticks
            objMarginPosition = New MarginPosition
            While Not blnEndOfDeltaFeed
                Try
                    strDownLoad = mobjGetDataForStocks.GetDataFromServer(RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, arySearchColumns, aryColumnValues, False, Nothing)
                    Console.WriteLine("Time taken to get reply from server : " & Date.Now.Ticks - lngTime)
                    lngTime = Date.Now.Ticks
                    Dim objRecordHelper As New RecordSplitter.RecordHelper(strDownLoad)
                    If objRecordHelper.getField(0, 0).Equals(EMPTY) Then
                        objMarginPosition.SetMarginPosition(pobjConnection, mlngUserId, strDownLoad, DONT_OVERWRITE)
                        lCounter = RETRY_COUNT
                        Console.WriteLine("Time taken for setting start of day positions : " & Date.Now.Ticks - lngTime)
                        DownloadMarginPositions = True
                        If DELTA_BATCH_SIZE = 0 _
                            Or Integer.Parse(objRecordHelper.getField(0, 2)) < DELTA_BATCH_SIZE _
                            Or lCounter = 0 Then
                            blnEndOfDeltaFeed = True
                        Else
                            ' The next request starts from the sequence id the margin store object
                            ' reports after this batch.
                            aryColumnValues(0) = objMarginPosition.MPSequenceId
                        End If
                    Else
                        lCounter = lCounter - 1
                        If lCounter <= 0 Then
                            blnEndOfDeltaFeed = True
                        End If
                    End If
                Catch ex As Exception
                    ' A thrown request or parse error costs one retry, just like a bad reply.
                    lCounter = lCounter - 1
                    If lCounter <= 0 Then
                        blnEndOfDeltaFeed = True
                    End If
                End Try
            End While
            If DownloadMarginPositions Then
                pobjCommand.CommandText = UPDATE_INTO_END_OF_DAY & ACTION_DOWNLOAD_MARGIN_POSITION & VALUES_STRING & LocalDbUtilitySQL.GetSQLStringValue(pstrDate) & INSERT_END
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            mstrErrorMessage = mstrErrorMessage & ERROR_DOWNLOADING_START_OF_DAY_POSITIONS & ex.Message
        End Try
    End Function
End Class
End Namespace
