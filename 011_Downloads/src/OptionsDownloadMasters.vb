' Refreshes a local SQLite masters database from one server download. DoDownloadMastersDB opens
' the connection, reads the current row count of each table, closes the connection and sends the
' counts to GetDataFromServer. The reply starts with a '|'-separated header that holds a status
' and a row count for each section, followed by '~'-separated rows of comma-separated fields. When
' the user confirms, MakeStocksDending reopens the database and walks the rows section by section
' in a fixed order. For each row it queries whether field 0 already exists, then runs the text
' from that table's Update_ builder when it does, or from the other builder when it does not,
' committing in batches. OpenConnection, OpenDb and CheckSchema share mDbConnection, which
' CloseConnection releases in MakeStocksDending's Finally block.
Imports App.Strings
Imports CommonDialog
Imports Constants.General
Imports Finisar.SQLite
Imports Infrastructure
Imports Utilities

''' <summary>
''' Holds one SQLite connection to the DATABASE_MASTERS file together with the download helper, and
''' turns one server reply into commands against up to eleven sections of tables.
''' </summary>
Friend Class OptionsDownloadMasters

#Region "General Variables and Methods"
#Region "Variable Declaration"
    ''' <summary>
    ''' Set by the constructor only when a non-Nothing helper is passed. If it stays Nothing, the
    ''' GetDataFromServer call in DoDownloadMastersDB throws, and that method's outer Catch logs the
    ''' error.
    ''' </summary>
    Private mGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mIsAutorun As Boolean = False

    ''' <summary>
    ''' Shared by every count, schema and batch method. Nothing means no connection is held;
    ''' OpenConnection creates or reopens it and CloseConnection closes it and resets it to Nothing.
    ''' </summary>
    Private mDbConnection As SQLiteConnection
    ''' <summary>
    ''' Folder used by OpenDb when it builds the connection string. It is derived from the assembly
    ''' path in the constructor and can be replaced through DbFolderLocation before the connection
    ''' is first created.
    ''' </summary>
    Private mDbFolderLocation As String
#End Region

#Region "Property Declarations"
    ''' <summary>
    ''' Exposes the field directly. A connection assigned here is non-Nothing, so OpenConnection
    ''' only reopens it and never passes it through OpenDb, which means CheckSchema does not run for
    ''' it.
    ''' </summary>
    Public Property DbConnection() As SQLiteConnection
        Get
            Return mDbConnection
        End Get
        Set(ByVal Value As SQLiteConnection)
            mDbConnection = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Derives the database folder from the running assembly's path before storing the helper, so
    ''' the folder is set even when inGfs is Nothing and the constructor returns early.
    ''' </summary>
    Public Sub New(ByVal inGfs As DataForStocks.GetDataForStocks)
        mDbFolderLocation = System.Reflection.Assembly.GetExecutingAssembly.Location.ToString()
        ' Splits on backslash; the last element is the assembly's file name, for example "app.exe"
        ' from "C:\x\app.exe".
        Dim mPathSplit() As String = mDbFolderLocation.Split("\"c)
        ' Replaces the 뿱 table string plus that file name with the 쀓 table string everywhere in
        ' the path, then logs the result.
        mDbFolderLocation = mDbFolderLocation.Replace(StringTable.뿱() & mPathSplit(mPathSplit.Length - 1), StringTable.쀓())
        Logger.WriteLog(StringTable.쁅() & mDbFolderLocation)

        ' When inGfs is Nothing, any helper already held is kept and the constructor simply
        ' returns.
        If Not inGfs Is Nothing Then
            mGetDataForStocks = inGfs
        Else
            Return
        End If
    End Sub

    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return mGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores Nothing, empty and all-blank values. Otherwise it stores the trimmed
    ''' value and guarantees that it ends with the 뿱 table string, appending it only when it is
    ''' missing. For example, " D:\data " is stored as "D:\data" followed by 뿱.
    ''' </summary>
    Public Property DbFolderLocation() As String
        Get
            Return mDbFolderLocation
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing AndAlso Value.Trim.Length > 0 Then
                If Not Value.Trim.EndsWith(StringTable.뿱()) Then
                    mDbFolderLocation = Value.Trim & StringTable.뿱()
                Else
                    mDbFolderLocation = Value.Trim
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Closes a connection that is not already Closed and drops the reference, so the next
    ''' OpenConnection goes through OpenDb and CheckSchema again. It returns True when there is no
    ''' connection at all, and False only when Close throws.
    ''' </summary>
    Private Function CloseConnection() As Boolean
        Try
            If Not mDbConnection Is Nothing Then
                If Not mDbConnection.State = System.Data.ConnectionState.Closed Then
                    mDbConnection.Close()
                End If
                mDbConnection = Nothing
            End If
            Return True
        Catch e As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True once mDbConnection holds a connection, and False when OpenDb throws. Failures
    ''' inside OpenDb reach the Catch here because OpenDb rethrows them.
    ''' </summary>
    Private Function OpenConnection() As Boolean
        Try
            If mDbConnection Is Nothing Then
                ' OpenDb receives the field ByRef, so the connection it creates, or the Nothing it
                ' sets on failure, lands directly in mDbConnection.
                OpenDb(mDbConnection, DATABASE_MASTERS, False)
            Else
                ' A connection that is merely Closed is reopened in place, without rebuilding the
                ' connection string or checking the schema.
                If mDbConnection.State = System.Data.ConnectionState.Closed Then
                    mDbConnection.Open()
                End If

                ' If the connection is still not Open after that step, for example because it is
                ' in a broken state, the reference is dropped. One recursive call then takes the
                ' OpenDb branch; its Boolean result is not used, and this call returns True.
                If Not mDbConnection.State = System.Data.ConnectionState.Open Then
                    mDbConnection = Nothing
                    OpenConnection()
                End If
            End If
            Return True
        Catch exc As Exception
            ' Any exception leaves the field as Nothing, so a later call starts from a fresh
            ' connection.
            mDbConnection = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds, opens and schema-checks a new connection, but only when the ByRef argument is
    ''' Nothing. A connection that is passed in is only schema-checked, and only if it is already
    ''' Open. It returns True on success; on failure it closes the connection, sets the caller's
    ''' variable to Nothing and rethrows.
    ''' </summary>
    Private Function OpenDb(ByRef ioDbConnection As SQLiteConnection,
                            ByVal inDbName As String,
                           Optional ByVal inReadOnly As Boolean = False
                           ) As Boolean

        Try
            ' The default password table string applies to read-write opens. A read-only open
            ' swaps in a different table string.
            Dim mPwd As String = StringTable.쁊()
            If ioDbConnection Is Nothing Then
                ioDbConnection = New SQLiteConnection()
                If inReadOnly = True Then
                    mPwd = StringTable.뿭()
                End If
                ' The connection string is the concatenation of a table prefix, the folder, the 뿱
                ' table string, the database name, a password key piece, the password and a
                ' closing piece. A folder set through DbFolderLocation already ends in 뿱, so 뿱
                ' appears twice at that joint.
                ioDbConnection.ConnectionString = StringTable.뿯() & mDbFolderLocation _
                    & StringTable.뿱() & inDbName _
                    & StringTable.쀷() & mPwd & StringTable.뿢()

                ioDbConnection.Open()

            End If
            ' The schema check runs against every connection that reaches this point Open, whether
            ' it was created here or passed in.
            If ioDbConnection.State = ConnectionState.Open Then
                CheckSchema(ioDbConnection)
            End If
            Return True
        Catch exc As Exception
            ' Cleanup runs before the rethrow so that the caller never keeps a half-opened
            ' connection: its ByRef variable ends up as Nothing.
            If Not ioDbConnection Is Nothing Then
                If Not ioDbConnection.State = ConnectionState.Closed Then
                    ioDbConnection.Close()
                End If
            End If
            ioDbConnection = Nothing
            Throw exc
        End Try
    End Function

    ''' <summary>
    ''' Makes sure the table named by the 뿛 table string exists. When IsSchemaStored reports it
    ''' missing, one non-query from the 쀹 table string is run. It returns False if the connection is
    ''' not Open or if that command throws, and True otherwise; OpenDb ignores the result.
    ''' </summary>
    Private Function CheckSchema(ByRef ioDbConnection As SQLiteConnection) As Boolean
        Dim mSqlCommand As SQLiteCommand
        Try
            If Not ioDbConnection.State = ConnectionState.Open Then Return False

            ' A failed probe inside IsSchemaStored also reports False, so in that case the 쀹
            ' command runs as well.
            If Not IsSchemaStored(StringTable.뿛(), ioDbConnection) Then

                mSqlCommand = ioDbConnection.CreateCommand
                mSqlCommand.CommandText = StringTable.쀹()
                mSqlCommand.ExecuteNonQuery()
                mSqlCommand.Dispose()
                mSqlCommand = Nothing

            End If
            Return True

        Catch exc As Exception
            If Not mSqlCommand Is Nothing Then mSqlCommand.Dispose()
            mSqlCommand = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a scalar query built as 쁏 + table name + 쁁 and treats any positive result as "present".
    ''' It returns False for a Nothing result, for zero, and for any exception. On an exception it
    ''' logs both the table name and the connection string.
    ''' </summary>
    Private Function IsSchemaStored(ByVal inTableName As String, ByRef ioDbConnection As SQLiteConnection) As Boolean
        Dim lSqlCommand As SQLiteCommand = Nothing
        Dim objCount As Object
        Try
            lSqlCommand = ioDbConnection.CreateCommand

            lSqlCommand.CommandText = StringTable.쁏() & inTableName & StringTable.쁁()

            objCount = lSqlCommand.ExecuteScalar()

            If objCount Is Nothing Then Return False
            ' The scalar comes back as Object and is compared late-bound with 0, so a numeric 1
            ' gives True and a numeric 0 gives False.
            If objCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿡() & inTableName)
            Logger.WriteLog(StringTable.쀊() & ioDbConnection.ConnectionString)
            Return False
        Finally
            ' The Finally block disposes the command on every path, including the early Return
            ' False when the scalar is Nothing.
            If Not lSqlCommand Is Nothing Then
                lSqlCommand.Dispose()
            End If
            lSqlCommand = Nothing
            objCount = Nothing
            lSqlCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the command text used when a stocks row does not exist yet, from exactly fields 0 to
    ''' 14; fewer than 15 fields throws IndexOutOfRangeException to the caller. Fields 2, 3, 5, 7,
    ''' 10, 11 and 12 are trimmed and enclosed between 쀝 and 쀒. The other fields are appended
    ''' untrimmed and followed by 쀕, except field 13, which is followed by 뿻, and field 14, which
    ''' closes the text with 쁈.
    ''' </summary>
    Private Function GetEntryAsString_Stocks(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쀾())
        lSb.Append(inFields(0) & StringTable.쀕())
        lSb.Append(inFields(1) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
        lSb.Append(inFields(4) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
        lSb.Append(inFields(6) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
        lSb.Append(inFields(8) & StringTable.쀕())
        lSb.Append(inFields(9) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(10).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(12).Trim() & StringTable.쀒())
        lSb.Append(inFields(13) & StringTable.뿻())
        lSb.Append(inFields(14) & StringTable.쁈())
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the command text for a stocks row that already exists. Fields 1 to 14 each get their
    ''' own leading table piece. Untrimmed fields are followed by 쁐 and trimmed ones by 뿝, with 뿻
    ''' after field 13 and 뿙 after field 14. Field 0 comes last with nothing after it; it is the
    ''' same value MakeStocksDending appends to its existence query.
    ''' </summary>
    Private Function GetEntryAsString_Update_Stocks(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿟())
        lSb.Append(StringTable.뿦() & inFields(1) & StringTable.쁐())
        lSb.Append(StringTable.쀯() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿔() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿨() & inFields(4) & StringTable.쁐())
        lSb.Append(StringTable.뿑() & inFields(5).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿶() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.쀋() & inFields(7).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀐() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.뿵() & inFields(9) & StringTable.쁐())
        lSb.Append(StringTable.쀎() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀙() & inFields(11) & StringTable.쁐())
        lSb.Append(StringTable.뿮() & inFields(12) & StringTable.쁐())
        lSb.Append(StringTable.쀼() & inFields(13) & StringTable.뿻())
        lSb.Append(StringTable.뿺() & inFields(14) & StringTable.뿙())
        lSb.Append(StringTable.쀑() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Returns the scalar from the 쀭 text as an Integer, or 0 when the 쀻 table does not exist or
    ''' the query throws; failures are logged with the message. DoDownloadMastersDB puts this value
    ''' into slot 1 of the counts it sends.
    ''' </summary>
    Private Function CountRows_Stocks() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쀻(), mDbConnection) Then
                Dim lSql As String = StringTable.쀭()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                ' The Object returned by ExecuteScalar is converted implicitly to Integer, so a
                ' non-numeric or DBNull result throws and ends in the Catch with the count still
                ' 0.
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.쀡() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for a new financial totals row from fields 0 to 13. Fields 1, 2, 3, 10, 11
    ''' and 12 are trimmed and enclosed between 뿖 and 뿝. The others are followed by 뿻, except field
    ''' 13, which is followed directly by the closing 쁄. Any exception, such as fewer than 14
    ''' fields, is logged and the 쀓 table string is returned, and the caller then runs that as the
    ''' command.
    ''' </summary>
    Private Function GetEntryAsString_FinancialTotals(ByRef inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        Try
            lSb.Append(StringTable.쀿())
            lSb.Append(inFields(0) & StringTable.뿻())
            lSb.Append(StringTable.뿖() & inFields(1).Trim() & StringTable.뿝())
            lSb.Append(StringTable.뿖() & inFields(2).Trim() & StringTable.뿝())
            lSb.Append(StringTable.뿖() & inFields(3).Trim() & StringTable.뿝())
            lSb.Append(inFields(4) & StringTable.뿻())
            lSb.Append(inFields(5) & StringTable.뿻())
            lSb.Append(inFields(6) & StringTable.뿻())
            lSb.Append(inFields(7) & StringTable.뿻())
            lSb.Append(inFields(8) & StringTable.뿻())
            lSb.Append(inFields(9) & StringTable.뿻())
            lSb.Append(StringTable.뿖() & inFields(10).Trim() & StringTable.뿝())
            If Not IsDBNull(inFields(11)) Then
                Dim s As String = inFields(11)
                ' Before field 11 is trimmed and enclosed, every occurrence of the 쀝 table string
                ' in it is replaced by the 쀽 table string.
                s = s.Replace(StringTable.쀝(), StringTable.쀽())
                lSb.Append(StringTable.뿖() & s.Trim() & StringTable.뿝())
            Else
                lSb.Append(StringTable.뿗())
            End If
            lSb.Append(StringTable.뿖() & inFields(12).Trim() & StringTable.뿝())
            lSb.Append(inFields(13))
            lSb.Append(StringTable.쁄())
            Return lSb.ToString

        Catch exc As Exception
            Logger.WriteLog(exc.Message)
        End Try
        Return StringTable.쀓()
    End Function

    ''' <summary>
    ''' Builds the text for an existing financial totals row: fields 1 to 13 each get their own
    ''' leading piece, with 뿝 after trimmed fields, 뿻 after raw ones and 뿽 after field 13. Field 0
    ''' comes last, matching the value used in the existence query. Unlike the insert builder, this
    ''' one has no Try, so a short row throws to MakeStocksDending.
    ''' </summary>
    Private Function GetEntryAsString_Update_FinancialTotals(ByRef inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿣())
        lSb.Append(StringTable.쀴() & inFields(1).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀖() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀍() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀵() & inFields(4) & StringTable.뿻())
        lSb.Append(StringTable.쀪() & inFields(5) & StringTable.뿻())
        lSb.Append(StringTable.쀧() & inFields(6) & StringTable.뿻())
        lSb.Append(StringTable.뿚() & inFields(7) & StringTable.뿻())
        lSb.Append(StringTable.뿒() & inFields(8) & StringTable.뿻())
        lSb.Append(StringTable.쀅() & inFields(9) & StringTable.뿻())
        lSb.Append(StringTable.쀁() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀄() & inFields(11).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀞() & inFields(12).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀔() & inFields(13) & StringTable.뿽())
        lSb.Append(StringTable.뿧() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Same pattern as CountRows_Stocks: if the 쀌 table exists, the 뿓 scalar is returned as an
    ''' Integer; otherwise, or on error, it returns 0. Its result goes into slot 0 of the counts.
    ''' </summary>
    Private Function CountRows_FinancialTotals() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쀌(), mDbConnection) Then
                Dim lSql As String = StringTable.뿓()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿘() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Gated on the 쀦 table and running the 뿸 scalar, it returns 0 when the table is missing or the
    ''' query fails. DoDownloadMastersDB places this value in slot 3, after the AMEX history count.
    ''' </summary>
    Private Function CountRows_StocksAmex() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쀦(), mDbConnection) Then
                Dim lSql As String = StringTable.뿸()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.쁎() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing AMEX stocks row from fields 1 to 19, each with its own
    ''' leading piece. Raw fields are followed by 쁐 and trimmed fields by 뿝; fields 2 and 5 are
    ''' followed by 뿝 without being trimmed, and 뿙 follows field 19. Field 0 is appended last, so
    ''' rows need at least 20 fields.
    ''' </summary>
    Private Function GetEntryAsString_Update_StocksAmex(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿠())
        lSb.Append(StringTable.쁃() & inFields(1) & StringTable.쁐())
        lSb.Append(StringTable.뿤() & inFields(2) & StringTable.뿝())
        lSb.Append(StringTable.뿾() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쁇() & inFields(4) & StringTable.쁐())
        lSb.Append(StringTable.쀲() & inFields(5) & StringTable.뿝())
        lSb.Append(StringTable.쀠() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.뿼() & inFields(7).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀀() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.쀇() & inFields(9) & StringTable.쁐())
        lSb.Append(StringTable.쀮() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀫() & inFields(11) & StringTable.쁐())
        lSb.Append(StringTable.쀸() & inFields(12) & StringTable.쁐())
        lSb.Append(StringTable.쁌() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.뿬() & inFields(14) & StringTable.쁐())
        lSb.Append(StringTable.뿷() & inFields(15).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀃() & inFields(16).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿫() & inFields(17).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀏() & inFields(18) & StringTable.쁐())
        lSb.Append(StringTable.쀰() & inFields(19) & StringTable.뿙())
        lSb.Append(StringTable.쀆() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new AMEX stocks row from fields 0 to 19. It follows the layout of the
    ''' stocks insert for fields 0 to 12, but uses 뿻 after fields 13 and 14. Fields 15, 16 and 17
    ''' are trimmed and enclosed, field 18 is followed by 쀕, and field 19 closes the text with 쁈.
    ''' </summary>
    Private Function GetEntryAsString_StocksAmex(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쁍())
        lSb.Append(inFields(0) & StringTable.쀕())
        lSb.Append(inFields(1) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
        lSb.Append(inFields(4) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
        lSb.Append(inFields(6) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
        lSb.Append(inFields(8) & StringTable.쀕())
        lSb.Append(inFields(9) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(10).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(12).Trim() & StringTable.쀒())
        lSb.Append(inFields(13) & StringTable.뿻())
        lSb.Append(inFields(14) & StringTable.뿻())
        lSb.Append(StringTable.쀝() & inFields(15).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(16).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(17).Trim() & StringTable.쀒())
        lSb.Append(inFields(18) & StringTable.쀕())
        lSb.Append(inFields(19) & StringTable.쁈())
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Gated on the 쁀 table and running the 쀶 scalar, it returns 0 on a missing table or an error.
    ''' DoDownloadMastersDB places this value in slot 2, ahead of the AMEX stocks count, even though
    ''' MakeStocksDending handles AMEX stocks first.
    ''' </summary>
    Private Function CountRows_AmexHistory() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쁀(), mDbConnection) Then
                Dim lSql As String = StringTable.쀶()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.쁋() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing AMEX history row from fields 1 to 19, with field 0 appended
    ''' last. Fields 3 and 4 share the same leading piece, 쀗. Fields 6 and 7 are followed by 뿝
    ''' without being trimmed, fields 12 and 13 by 뿻, and field 19 by 뿙.
    ''' </summary>
    Private Function GetEntryAsString_Update_AmexHistory(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쀤())
        lSb.Append(StringTable.쀱() & inFields(1) & StringTable.쁐())
        lSb.Append(StringTable.뿿() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀗() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀗() & inFields(4).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿩() & inFields(5) & StringTable.쁐())
        lSb.Append(StringTable.쀜() & inFields(6) & StringTable.뿝())
        lSb.Append(StringTable.뿴() & inFields(7) & StringTable.뿝())
        lSb.Append(StringTable.쁉() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.쁆() & inFields(9).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀓() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿜() & inFields(11).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀉() & inFields(12) & StringTable.뿻())
        lSb.Append(StringTable.뿜뿪() & inFields(13) & StringTable.뿻())
        lSb.Append(StringTable.뿜뿥() & inFields(14) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀳() & inFields(15) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀥() & inFields(16) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀨() & inFields(17) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿞() & inFields(18) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿲() & inFields(19) & StringTable.뿙())
        lSb.Append(StringTable.뿜쀣() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new AMEX history row from fields 0 to 19. Fields 2, 3, 4, 6, 7, 9, 11
    ''' and 14 to 17 are trimmed and enclosed between 쀝 and 쀒. Field 18 is followed by 뿻 and field
    ''' 19 by the closing 쁈.
    ''' </summary>
    Private Function GetEntryAsString_AmexHistory(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜뿱())
        lSb.Append(inFields(0) & StringTable.쀕())
        lSb.Append(inFields(1) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(4).Trim() & StringTable.쀒())
        lSb.Append(inFields(5) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(6).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
        lSb.Append(inFields(8) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(9).Trim() & StringTable.쀒())
        ' Field 10 is enclosed like its neighbours but is not trimmed, so leading or trailing
        ' blanks reach the command text unchanged.
        lSb.Append(StringTable.쀝() & inFields(10) & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.쀒())
        lSb.Append(inFields(12) & StringTable.쀕())
        lSb.Append(inFields(13) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(14).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(15).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(16).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(17).Trim() & StringTable.쀒())
        lSb.Append(inFields(18) & StringTable.뿻())
        lSb.Append(inFields(19) & StringTable.쁈())
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Gated on the 뿜쀈 table and running the 뿜뿕 scalar, it returns 0 on a missing table or an
    ''' error; the result goes into slot 4 of the counts.
    ''' </summary>
    Private Function CountRows_BatsEdgx() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.뿜쀈(), mDbConnection) Then
                Dim lSql As String = StringTable.뿜뿕()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀟() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing BATS/EDGX row using only fields 0 to 14, in the order 3, 2,
    ''' then 4 to 14, then 1. Field 4 is trimmed yet followed by 쁐. The final piece, 뿜뿭, is followed
    ''' by field 0, which is also the key used in the existence query.
    ''' </summary>
    Private Function GetEntryAsString_Update_BatsEdgx(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜쀢())
        lSb.Append(StringTable.뿜뿰() & inFields(3) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀚() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀂() & inFields(4).Trim() & StringTable.쁐())
        lSb.Append(StringTable.뿜쀛() & inFields(5).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀩() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀺() & inFields(7).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿹() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀬() & inFields(9).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿳() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쁂() & inFields(11).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿽() & inFields(12).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀘() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.뿜쁅() & inFields(14) & StringTable.쁐())
        ' Field 1 is moved to the end, followed by 뿙. The same leading piece, 뿜쁊, is reused in the
        ' builder for existing financial-totals-from-AMEX rows.
        lSb.Append(StringTable.뿜쁊() & inFields(1) & StringTable.뿙())
        lSb.Append(StringTable.뿜뿭() & inFields(0))

        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new BATS/EDGX row from fields 0 to 14, taken in the order 0, 3, 2, 4
    ''' to 14, then 1, so field 1 is last before the closing 쁈. Field 7 is enclosed without being
    ''' trimmed.
    ''' </summary>
    Private Function GetEntryAsString_BatsEdgx(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜뿯())
        lSb.Append(inFields(0) & StringTable.쀕())
        lSb.Append(inFields(3) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
        lSb.Append(inFields(4) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
        lSb.Append(inFields(6) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(7) & StringTable.쀒())
        lSb.Append(inFields(8) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(9).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(10).Trim() & StringTable.쀒())
        ' Field 11 is the only enclosed field in this builder that closes with 뿜쀷 instead of 쀒.
        lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.뿜쀷())
        lSb.Append(StringTable.쀝() & inFields(12).Trim() & StringTable.쀒())
        lSb.Append(inFields(13) & StringTable.쀕())
        lSb.Append(inFields(14) & StringTable.쀕())
        lSb.Append(inFields(1) & StringTable.쁈())
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Gated on the 뿜뿢 table and running the 뿜뿛 scalar, it returns 0 on a missing table or an
    ''' error; the result goes into slot 5 of the counts.
    ''' </summary>
    Private Function CountRows_FinancialTotalsHistory() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.뿜뿢(), mDbConnection) Then
                Dim lSql As String = StringTable.뿜뿛()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀹() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing financial totals history row from fields 1 to 19, with field
    ''' 0 appended last. Fields 2 to 4, 6, 7, 9, 10 and 14 to 17 are trimmed and followed by 뿝. The
    ''' other fields are followed by 쁐, and field 19 by 뿙.
    ''' </summary>
    Private Function GetEntryAsString_Update_FinancialTotalsHistory(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜쁏())
        lSb.Append(StringTable.뿜쁁() & inFields(1) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿡() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀊() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀾() & inFields(4).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀕() & inFields(5) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀝() & inFields(6).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀒() & inFields(7).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿻() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.뿜쁈() & inFields(9).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿟() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿦() & inFields(11) & StringTable.쁐())
        lSb.Append(StringTable.뿜쁐() & inFields(12) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀯() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿝() & inFields(14).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿔() & inFields(15).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿨() & inFields(16).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿑() & inFields(17).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿶() & inFields(18) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀋() & inFields(19) & StringTable.뿙())
        lSb.Append(StringTable.뿜쀐() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new financial totals history row from fields 0 to 19. Fields 10, 15
    ''' and 17 are enclosed without being trimmed. A short row or any other exception is logged and
    ''' yields the 쀓 table string instead of throwing.
    ''' </summary>
    Private Function GetEntryAsString_FinancialTotalsHistory(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        Try
            lSb.Append(StringTable.뿜뿵())
            lSb.Append(inFields(0) & StringTable.쀕())
            lSb.Append(inFields(1) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(4).Trim() & StringTable.쀒())
            lSb.Append(inFields(5) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(6).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
            lSb.Append(inFields(8) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(9).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(10) & StringTable.쀒())
            lSb.Append(inFields(11) & StringTable.쀕())
            lSb.Append(inFields(12) & StringTable.쀕())
            lSb.Append(inFields(13) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(14).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(15) & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(16).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(17) & StringTable.쀒())
            lSb.Append(inFields(18) & StringTable.뿻())
            lSb.Append(inFields(19) & StringTable.쁈())
            Return lSb.ToString
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀎() & exc.Message)
        End Try
        Return StringTable.쀓()
    End Function

    ''' <summary>
    ''' Gated on the 뿜쀙 table and running the 뿜뿮 scalar, it returns 0 on a missing table or an
    ''' error; the result goes into slot 6 of the counts.
    ''' </summary>
    Private Function CountRows_MutualFund() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.뿜쀙(), mDbConnection) Then
                Dim lSql As String = StringTable.뿜뿮()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀼() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing mutual fund row from fields 2 to 19, then field 1 followed
    ''' by 뿙, then field 0 last. Fields 7 and 9 are not trimmed, and field 7 is followed by 뿝 while
    ''' field 9 is followed by 쁐. Field 18 is followed by 뿻.
    ''' </summary>
    Private Function GetEntryAsString_Update_MutualFund(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜뿺())
        lSb.Append(StringTable.뿜뿙() & inFields(2) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀑() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀻() & inFields(4).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀭() & inFields(5).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀡() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀿() & inFields(7) & StringTable.뿝())
        lSb.Append(StringTable.뿜뿖() & inFields(8).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀽() & inFields(9) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿗() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쁄() & inFields(11).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿣() & inFields(12) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀴() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀖() & inFields(14) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀍() & inFields(15).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀵() & inFields(16).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀪() & inFields(17).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀧() & inFields(18) & StringTable.뿻())
        lSb.Append(StringTable.뿜뿚() & inFields(19) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿒() & inFields(1) & StringTable.뿙())
        lSb.Append(StringTable.뿜쀅() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new mutual fund row in the order 0, 2 to 19, then 1, so field 1 sits
    ''' just before the closing 쁈. Fields 10 and 16 are enclosed without being trimmed. Failures are
    ''' logged and return the 쀓 table string.
    ''' </summary>
    Private Function GetEntryAsString_MutualFund(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        Try
            lSb.Append(StringTable.뿜쀁())
            lSb.Append(inFields(0) & StringTable.쀕())
            lSb.Append(inFields(2) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(4).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
            lSb.Append(inFields(6) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(8).Trim() & StringTable.쀒())
            lSb.Append(inFields(9) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(10) & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.쀒())
            lSb.Append(inFields(12) & StringTable.쀕())
            lSb.Append(inFields(13) & StringTable.쀕())
            lSb.Append(inFields(14) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(15).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(16) & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(17).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(18).Trim() & StringTable.쀒())
            lSb.Append(inFields(19) & StringTable.뿻())
            lSb.Append(inFields(1) & StringTable.쁈())
            Return lSb.ToString
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀄() & exc.Message)
            Return StringTable.쀓()
        End Try
    End Function

    ''' <summary>
    ''' Gated on the 뿜쀞 table and running the 뿜쀔 scalar, it returns 0 on a missing table or an
    ''' error; the result goes into slot 10 of the counts.
    ''' </summary>
    Private Function CountRows_BatsEdgxHistory() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.뿜쀞(), mDbConnection) Then
                Dim lSql As String = StringTable.뿜쀔()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜뿧() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing BATS/EDGX history row with the same field order as the
    ''' mutual fund update builder (2 to 19, then 1, then 0) but with its own leading pieces, so a
    ''' row needs at least 20 fields.
    ''' </summary>
    Private Function GetEntryAsString_Update_BatsEdgxHistory(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜쀌())
        lSb.Append(StringTable.뿜뿓() & inFields(2) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿘() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀦() & inFields(4).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿸() & inFields(5).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쁎() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿠() & inFields(7) & StringTable.뿝())
        lSb.Append(StringTable.뿜쁃() & inFields(8).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜뿤() & inFields(9) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿾() & inFields(10).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쁇() & inFields(11).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀲() & inFields(12) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀠() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿼() & inFields(14) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀀() & inFields(15).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀇() & inFields(16).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀮() & inFields(17).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀫() & inFields(18) & StringTable.뿻())
        lSb.Append(StringTable.뿜쀸() & inFields(19) & StringTable.쁐())
        lSb.Append(StringTable.뿜쁌() & inFields(1) & StringTable.뿙())
        lSb.Append(StringTable.뿜뿬() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new BATS/EDGX history row in the order 0, 2 to 19, then 1, with the
    ''' same trimming and separators as the mutual fund insert builder. Errors are logged and return
    ''' the 쀓 table string.
    ''' </summary>
    Private Function GetEntryAsString_BatsEdgxHistory(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        Try
            lSb.Append(StringTable.뿜뿷())
            lSb.Append(inFields(0) & StringTable.쀕())
            lSb.Append(inFields(2) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(4).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
            lSb.Append(inFields(6) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(8).Trim() & StringTable.쀒())
            lSb.Append(inFields(9) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(10) & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.쀒())
            lSb.Append(inFields(12) & StringTable.쀕())
            lSb.Append(inFields(13) & StringTable.쀕())
            lSb.Append(inFields(14) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(15).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(16) & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(17).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(18).Trim() & StringTable.쀒())
            lSb.Append(inFields(19) & StringTable.뿻())
            lSb.Append(inFields(1) & StringTable.쁈())
            Return lSb.ToString
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀃() & exc.Message)
            Return StringTable.쀓()
        End Try
    End Function

    ''' <summary>
    ''' Checks the same 쀌 table as CountRows_FinancialTotals but runs a different scalar, 뿜뿫. Its
    ''' result fills slot 7 of the counts, which is the position where MakeStocksDending later
    ''' handles sector list rows.
    ''' </summary>
    Private Function CountRows_FinancialTotals2() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쀌(), mDbConnection) Then
                Dim lSql As String = StringTable.뿜뿫()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.뿜쀏() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing sector list row from fields 1 to 12, with 뿙 after field 12
    ''' and field 0 appended last. Only fields 3, 4, 6 and 8 are trimmed; they are followed by 뿝,
    ''' and all other fields by 쁐.
    ''' </summary>
    Private Function GetEntryAsString_Update_SectorList(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.뿜쀰())
        lSb.Append(StringTable.뿜쀆() & inFields(1) & StringTable.쁐())
        lSb.Append(StringTable.뿜쁍() & inFields(2) & StringTable.쁐())
        lSb.Append(StringTable.뿜쁀() & inFields(3).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀶() & inFields(4).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쁋() & inFields(5) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀤() & inFields(6).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀱() & inFields(7) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿿() & inFields(8).Trim() & StringTable.뿝())
        lSb.Append(StringTable.뿜쀗() & inFields(9) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿩() & inFields(10) & StringTable.쁐())
        lSb.Append(StringTable.뿜쀜() & inFields(11) & StringTable.쁐())
        lSb.Append(StringTable.뿜뿴() & inFields(12) & StringTable.뿙())
        lSb.Append(StringTable.뿜쁉() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new sector list row from exactly fields 0 to 12. Fields 3, 4, 6 and 8
    ''' are trimmed and enclosed, field 10 is followed by 뿻, and field 12 by the closing 쁈. Failures
    ''' are logged and return the 쀓 table string.
    ''' </summary>
    Private Function GetEntryAsString_SectorList(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        Try
            lSb.Append(StringTable.뿜쁆())
            lSb.Append(inFields(0) & StringTable.쀕())
            lSb.Append(inFields(1) & StringTable.쀕())
            lSb.Append(inFields(2) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(3).Trim() & StringTable.쀒())
            lSb.Append(StringTable.쀝() & inFields(4).Trim() & StringTable.쀒())
            lSb.Append(inFields(5) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(6).Trim() & StringTable.쀒())
            lSb.Append(inFields(7) & StringTable.쀕())
            lSb.Append(StringTable.쀝() & inFields(8).Trim() & StringTable.쀒())
            lSb.Append(inFields(9) & StringTable.쀕())
            lSb.Append(inFields(10) & StringTable.뿻())
            lSb.Append(inFields(11) & StringTable.쀕())
            lSb.Append(inFields(12) & StringTable.쁈())
            Return lSb.ToString
        Catch exc As Exception
            Logger.WriteLog(StringTable.쀉쀓() & exc.Message)
            Return StringTable.쀓()
        End Try
    End Function

    ''' <summary>
    ''' Gated on the 쀉뿜 table and running the 쀉쀉 scalar, it returns 0 on a missing table or an
    ''' error; the result goes into slot 8 of the counts.
    ''' </summary>
    Private Function CountRows_Stocks2() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쀉뿜(), mDbConnection) Then
                Dim lSql As String = StringTable.쀉쀉()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.쀉뿪() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing Stocks2 row in the order 3, 2, 4 to 14, then 1, then 0, like
    ''' the BATS/EDGX update. Fields 10 and 12 are not trimmed but are followed by 뿝.
    ''' </summary>
    Private Function GetEntryAsString_Update_Stocks2(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쀉뿥())
        lSb.Append(StringTable.쀉쀳() & inFields(3) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀥() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉쀨() & inFields(4) & StringTable.쁐())
        lSb.Append(StringTable.쀉뿞() & inFields(5).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉뿲() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀣() & inFields(7).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉뿱() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀈() & inFields(9).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉뿕() & inFields(10) & StringTable.뿝())
        lSb.Append(StringTable.쀉쀟() & inFields(11).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉쀢() & inFields(12) & StringTable.뿝())
        lSb.Append(StringTable.쀉뿰() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀚() & inFields(14) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀂() & inFields(1) & StringTable.뿙())
        lSb.Append(StringTable.쀉쀛() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new Stocks2 row with the same field order as the BATS/EDGX insert (0,
    ''' 3, 2, 4 to 14, 1). Here, every enclosed field, including 7 and 11, is trimmed and closed
    ''' with 쀒.
    ''' </summary>
    Private Function GetEntryAsString_Stocks2(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쀉쀩())
        lSb.Append(inFields(0) & StringTable.쀕())
        lSb.Append(inFields(3) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
        lSb.Append(inFields(4) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
        lSb.Append(inFields(6) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
        lSb.Append(inFields(8) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(9).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(10).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(11).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(12).Trim() & StringTable.쀒())
        lSb.Append(inFields(13) & StringTable.쀕())
        lSb.Append(inFields(14) & StringTable.쀕())
        lSb.Append(inFields(1) & StringTable.쁈())
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Gated on the 쀉쀺 table and running the 쀉뿹 scalar, it returns 0 on a missing table or an
    ''' error. Its result fills slot 9 of the counts, the position of the financial-totals-from-AMEX
    ''' section in MakeStocksDending.
    ''' </summary>
    Private Function CountRows_StocksAmexHistory() As Integer
        Dim lCount As Integer = 0
        Dim lCmd As SQLiteCommand
        Try
            If LocalDbUtility.DoesTableExist(StringTable.쀉쀺(), mDbConnection) Then
                Dim lSql As String = StringTable.쀉뿹()
                lCmd = New SQLiteCommand(lSql, mDbConnection)
                lCount = lCmd.ExecuteScalar
            End If
        Catch exc As Exception
            Logger.WriteLog(StringTable.쀉쀬() & exc.Message)
        Finally
            If Not lCmd Is Nothing Then lCmd.Dispose()
            lCmd = Nothing
        End Try
        Return lCount
    End Function

    ''' <summary>
    ''' Builds the text for an existing financial-totals-from-AMEX row from fields 3, 2 and 4 to 15,
    ''' then field 1 and then field 0, so rows need at least 16 fields. Fields 10 and 12 are
    ''' followed by 뿝 without being trimmed.
    ''' </summary>
    Private Function GetEntryAsString_Update_FinancialTotalsFromStocksAmex(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쀉뿳())
        lSb.Append(StringTable.쀉쁂() & inFields(3) & StringTable.쁐())
        lSb.Append(StringTable.쀉뿽() & inFields(2).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉쀘() & inFields(4) & StringTable.쁐())
        lSb.Append(StringTable.쀉쁅() & inFields(5).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉쁊() & inFields(6) & StringTable.쁐())
        lSb.Append(StringTable.쀉뿭() & inFields(7).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉뿯() & inFields(8) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀷() & inFields(9).Trim() & StringTable.뿝())
        lSb.Append(StringTable.쀉뿢() & inFields(10) & StringTable.뿝())
        lSb.Append(StringTable.쀉뿛() & inFields(11) & StringTable.쁐())
        lSb.Append(StringTable.쀉쀹() & inFields(12) & StringTable.뿝())
        lSb.Append(StringTable.쀉쁏() & inFields(13) & StringTable.쁐())
        lSb.Append(StringTable.쀉쁁() & inFields(14) & StringTable.쁐())
        lSb.Append(StringTable.쀉뿡() & inFields(15).Trim() & StringTable.뿝())
        ' Reuses the 뿜쁊 piece from the BATS/EDGX update builder in front of field 1.
        lSb.Append(StringTable.뿜쁊() & inFields(1) & StringTable.뿙())
        lSb.Append(StringTable.쀉쀊() & inFields(0))
        Return lSb.ToString
    End Function

    ''' <summary>
    ''' Builds the text for a new financial-totals-from-AMEX row in the order 0, 3, 2, 4 to 15, then
    ''' 1. Fields 2, 5, 7, 9, 10, 12 and 15 are trimmed and enclosed, and field 1 is followed by the
    ''' closing 쁈.
    ''' </summary>
    Private Function GetEntryAsString_FinancialTotalsFromStocksAmex(ByVal inFields() As String) As String
        Dim lSb As New System.Text.StringBuilder

        lSb.Append(StringTable.쀉쀾())
        lSb.Append(inFields(0) & StringTable.쀕())
        lSb.Append(inFields(3) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(2).Trim() & StringTable.쀒())
        lSb.Append(inFields(4) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(5).Trim() & StringTable.쀒())
        lSb.Append(inFields(6) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(7).Trim() & StringTable.쀒())
        lSb.Append(inFields(8) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(9).Trim() & StringTable.쀒())
        lSb.Append(StringTable.쀝() & inFields(10).Trim() & StringTable.쀒())
        lSb.Append(inFields(11) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(12).Trim() & StringTable.쀒())
        lSb.Append(inFields(13) & StringTable.쀕())
        lSb.Append(inFields(14) & StringTable.쀕())
        lSb.Append(StringTable.쀝() & inFields(15).Trim() & StringTable.쀒())
        lSb.Append(inFields(1) & StringTable.쁈())
        Return lSb.ToString
    End Function

#End Region

#Region "Business Methods"

    ''' <summary>
    ''' Applies the downloaded rows to the database in eleven fixed sections. Each count argument
    ''' says how many consecutive rows belong to its section, so the counts must add up to no more
    ''' than the number of rows. For each row it runs the existence query, builds the matching text
    ''' and adds the affected-row count to lInserted, committing whenever that total is a multiple
    ''' of the batch size. Connection failure returns silently; any other exception escapes after
    ''' the command is disposed and the connection closed.
    ''' </summary>
    Private Sub MakeStocksDending(ByVal inContents As String,
                                  ByVal inRowsFinancialTotals As Integer,
                                  ByVal inRowsStocks As Integer,
                                  ByVal inRowsStocksAmex As Integer,
                                  ByVal inRowsAmexHistory As Integer,
                                  ByVal inRowsBatsEdgx As Integer,
                                  ByVal inRowsFinancialTotalsHistory As Integer,
                                  ByVal inRowsMutualFund As Integer,
                                  ByVal inRowsSectorList As Integer,
                                  ByVal inRowsStocks2 As Integer,
                                  ByVal inRowsFinancialTotalsFromStocksAmex As Integer,
                                  ByVal inRowsBatsEdgxHistory As Integer)

        Dim lRows() As String
        Dim lFields() As String
        Dim j As Integer
        Dim lSqliteCommand As SQLiteCommand
        Dim lExistsSql As String
        Dim lCountOfTotalRows As Integer
        Dim lContents As String = StringTable.쀓()
        Dim lIndex As Integer = -1
        Dim lStartingCountTotalRows As Integer
        Dim lInserted As Integer = 0
        Dim lCommitTransaction As Boolean = False

        Try
            ' Removes characters 0 through lIndex, so everything before the first occurrence of
            ' the 쀉쀕 marker is dropped along with the marker's first character. When the marker is
            ' missing or sits at position 0, lContents keeps its initial 쀓 value.
            lIndex = inContents.IndexOf(StringTable.쀉쀕())
            If lIndex > 0 Then lContents = inContents.Remove(0, lIndex + 1)
            ' Rows are separated by '~', and each row is split on ',' below. A field that itself
            ' contains a comma would therefore shift every later field index.
            lRows = lContents.Split("~"c)

            ' The early Return still passes through the Finally block, which disposes the command
            ' (still Nothing here) and calls CloseConnection.
            If Not OpenConnection() Then
                Return
            End If

            ' One command object is reused for every existence query and every write in all
            ' sections; only its CommandText changes.
            lSqliteCommand = mDbConnection.CreateCommand
            lSqliteCommand.CommandType = CommandType.Text

            'Financial totals
            If LocalDbUtility.DoesTableExist(StringTable.쀌(), mDbConnection) Then
                ' The transaction is begun on the connection, and the commits below go through
                ' lSqliteCommand.Transaction. Each commit is immediately followed by a new
                ' BeginTransaction, so one transaction is always left open for the next section.
                mDbConnection.BeginTransaction()
                ' Financial totals rows are always the first inRowsFinancialTotals rows, starting
                ' at index 0.
                For j = 0 To inRowsFinancialTotals - 1
                    lFields = lRows(j).Split(","c)
                    ' A two-argument If returns its first operand unless that operand is Nothing.
                    ' A string concatenation is never Nothing, so the existence query is always
                    ' the 쀉쀝 table string followed by field 0.
                    lExistsSql = If(StringTable.쀉쀝() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        ' A positive scalar selects the builder for an existing row, and zero
                        ' selects the other builder. A failing query skips both branches and lands
                        ' in the outer Catch, which logs 쀉쀒.
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_FinancialTotals(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_FinancialTotals(lFields)
                            End If
                            ' A failed build or write is only logged, and lInserted keeps its
                            ' previous total, so the batch check below can still fire for that
                            ' row.
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try
                        ' The batch check is a modulus on the running total of affected rows. With
                        ' one row per write, commits fall after rows 100, 200 and so on. While the
                        ' total is still 0, for example when every earlier write failed, 0 Mod 100
                        ' is also 0, so a commit happens on that row as well.
                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉쀒())
                    End Try
                Next
                ' Commits whatever is left of the section and opens the transaction the next
                ' section writes into. An exception here is swallowed.
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            ' The affected-row total restarts for each section. The row offset advances by the
            ' section's count whether or not the table existed, so later sections still start at
            ' the right row.
            lInserted = 0
            lStartingCountTotalRows += inRowsFinancialTotals

            'Stocks
            If LocalDbUtility.DoesTableExist(StringTable.쀻(), mDbConnection) Then
                ' For example, with 120 financial totals rows and 3000 stocks rows, this loop
                ' covers indexes 120 to 3119. This section begins no transaction of its own and
                ' continues the one opened after the previous section's closing commit.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsStocks - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿻() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_Stocks(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_Stocks(lFields)
                            End If
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        ' Stocks commit every 10000 affected rows; every other section uses 100.
                        If (lInserted Mod 10000) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉쁈())
                    End Try
                Next
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            ' Row offset after stocks: the financial totals and stocks counts added together.
            lStartingCountTotalRows += inRowsStocks

            'Stocks AMEX
            If LocalDbUtility.DoesTableExist(StringTable.쀦(), mDbConnection) Then
                ' AMEX stocks rows come third in the download, after stocks and before AMEX
                ' history.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsStocksAmex - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿟() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_StocksAmex(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_StocksAmex(lFields)
                            End If
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsStocksAmex

            'AMEX history
            If LocalDbUtility.DoesTableExist(StringTable.쁀(), mDbConnection) Then
                ' AMEX history rows follow AMEX stocks. Its catch-all log message is the same 쀉뿦
                ' string used by every later section.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsAmexHistory - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉쁐() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_AmexHistory(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_AmexHistory(lFields)
                            End If
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsAmexHistory

            'BATS / EDGX
            If LocalDbUtility.DoesTableExist(StringTable.뿜쀈(), mDbConnection) Then
                ' BATS/EDGX rows follow AMEX history; their existence query appends field 0 to the
                ' 쀉쀯 table string.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsBatsEdgx - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉쀯() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_BatsEdgx(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_BatsEdgx(lFields)
                            End If
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsBatsEdgx

            'Financial totals history
            If LocalDbUtility.DoesTableExist(StringTable.뿜뿢(), mDbConnection) Then
                ' Financial totals history uses a different error split from the other sections: a
                ' failed existence query skips the row with Continue For before any write or
                ' commit is tried. The batch commit has its own Try, so a failing commit is logged
                ' and the loop carries on.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsFinancialTotalsHistory - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿝() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                        Continue For
                    End Try
                    Try
                        If lCountOfTotalRows > 0 Then
                            lSqliteCommand.CommandText = GetEntryAsString_Update_FinancialTotalsHistory(lFields)
                        Else
                            lSqliteCommand.CommandText = GetEntryAsString_FinancialTotalsHistory(lFields)
                        End If
                        lInserted += lSqliteCommand.ExecuteNonQuery()
                    Catch exc As Exception
                        Logger.WriteLog(exc.Message)
                    End Try

                    ' This commit check also runs after a write that failed, because it sits
                    ' outside the write's Try. It uses the same modulus rule as the other
                    ' sections.
                    If (lInserted Mod 100) = 0 Then
                        Try
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        Catch exc As Exception
                            Logger.WriteLog(StringTable.쀉뿦())
                        End Try
                    End If
                Next
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsFinancialTotalsHistory

            'Mutual funds
            If LocalDbUtility.DoesTableExist(StringTable.뿜쀙(), mDbConnection) Then
                ' lCommitTransaction is set to True only once a command text has been built for
                ' some row in the section. The closing commit below is then skipped when no row
                ' ever got that far.
                lCommitTransaction = False
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsMutualFund - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿔() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_MutualFund(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_MutualFund(lFields)
                            End If
                            ' The flag is set before ExecuteNonQuery, so a write that throws still
                            ' counts as reaching this point.
                            lCommitTransaction = True
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next

                Try
                    ' When the flag is False, no closing commit or new BeginTransaction happens,
                    ' and the next section continues in whatever transaction is open.
                    If lCommitTransaction Then
                        lSqliteCommand.Transaction.Commit()
                        mDbConnection.BeginTransaction()
                    End If
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsMutualFund

            'Sector list
            If LocalDbUtility.DoesTableExist(StringTable.쀉뿨(), mDbConnection) Then
                ' Sector list rows follow mutual funds and use the same flag-guarded closing
                ' commit. The table checked here is 쀉뿨, not the 쀌 table whose second count fills
                ' this slot in DoDownloadMastersDB.
                lCommitTransaction = False
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsSectorList - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿑() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_SectorList(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_SectorList(lFields)
                            End If
                            lCommitTransaction = True
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
                Try
                    If lCommitTransaction Then
                        lSqliteCommand.Transaction.Commit()
                        mDbConnection.BeginTransaction()
                    End If
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsSectorList

            'Stocks2
            If LocalDbUtility.DoesTableExist(StringTable.쀉뿜(), mDbConnection) Then
                ' Stocks2 rows follow the sector list and commit every 100 affected rows, unlike
                ' the first stocks section, which commits every 10000.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsStocks2 - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿶() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_Stocks2(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_Stocks2(lFields)
                            End If
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
                Try
                    lSqliteCommand.Transaction.Commit()
                    mDbConnection.BeginTransaction()
                Catch exc As Exception
                End Try
            End If
            lInserted = 0
            lStartingCountTotalRows += inRowsStocks2

            'Financial totals from AMEX stocks
            If LocalDbUtility.DoesTableExist(StringTable.쀉쀋(), mDbConnection) Then
                ' Financial-totals-from-AMEX rows follow Stocks2; existence is checked with field
                ' 0 appended to the 쀉쀐 table string.
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsFinancialTotalsFromStocksAmex - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉쀐() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_FinancialTotalsFromStocksAmex(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_FinancialTotalsFromStocksAmex(lFields)
                            End If
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
            End If
            ' This section has no closing commit of its own. Rows after its last batch boundary
            ' stay in the open transaction until the commit after the BATS/EDGX history section.
            lInserted = 0
            lStartingCountTotalRows += inRowsFinancialTotalsFromStocksAmex

            'BATS / EDGX history
            If LocalDbUtility.DoesTableExist(StringTable.뿜쀞(), mDbConnection) Then
                ' BATS/EDGX history is the last section. Its loop ends without a commit, so the
                ' final commit below covers both it and the uncommitted tail of the previous
                ' section.
                lCommitTransaction = False
                For j = lStartingCountTotalRows To (lStartingCountTotalRows + inRowsBatsEdgxHistory - 1)
                    lFields = lRows(j).Split(","c)
                    lExistsSql = If(StringTable.쀉뿵() & lFields(0), StringTable.쀓())

                    Try
                        lSqliteCommand.CommandText = lExistsSql
                        lCountOfTotalRows = CInt(lSqliteCommand.ExecuteScalar)
                        Try
                            If lCountOfTotalRows > 0 Then
                                lSqliteCommand.CommandText = GetEntryAsString_Update_BatsEdgxHistory(lFields)
                            Else
                                lSqliteCommand.CommandText = GetEntryAsString_BatsEdgxHistory(lFields)
                            End If
                            lCommitTransaction = True
                            lInserted += lSqliteCommand.ExecuteNonQuery()
                        Catch exc As Exception
                            Logger.WriteLog(exc.Message)
                        End Try

                        If (lInserted Mod 100) = 0 Then
                            lSqliteCommand.Transaction.Commit()
                            mDbConnection.BeginTransaction()
                        End If
                    Catch exc As Exception
                        Logger.WriteLog(StringTable.쀉뿦())
                    End Try
                Next
            End If

            Try
                ' The final commit covers whatever transaction is still open. Errors are ignored
                ' so that the completion message is still shown.
                If Not lSqliteCommand Is Nothing AndAlso Not lSqliteCommand.Transaction Is Nothing Then lSqliteCommand.Transaction.Commit()
            Catch ex As Exception
            End Try

            ' The informational message appears after every run that got past opening the
            ' connection, even when individual rows failed and were only logged.
            MyMessage.Show(StringTable.쀉쀎(),
                           GUI.Constants.MY_TITLE,
                           GUI.Constants.MY_TITLE,
                           CommonDialog.CustomDialogIcons.Information)
        Catch exx As Exception
            ' Rethrows to DoDownloadMastersDB, whose outer Catch logs the message.
            Throw exx
        Finally
            ' Runs on every exit, including the early Return, so the connection is closed and
            ' mDbConnection reset to Nothing after each batch.
            If Not lSqliteCommand Is Nothing Then lSqliteCommand.Dispose()
            CloseConnection()
        End Try
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Entry point for the masters refresh. It reads local row counts, sends them to the server,
    ''' parses the reply header into eleven section counts and, only when at least one is positive
    ''' and the user answers Yes, passes the whole reply to MakeStocksDending. Every exception,
    ''' including header conversion errors and a Nothing helper, is logged and swallowed here.
    ''' </summary>
    Public Sub DoDownloadMastersDB()
        Dim mResult As String = StringTable.쀓()
        Dim lRecs() As String = Nothing
        ' Both arrays have upper bound 13, so they hold 14 slots. Only slots 0 to 10 are filled,
        ' and slots 11 to 13 are sent as Nothing.
        Dim lDl(13) As String
        Dim lTotals(13) As String

        Dim lTotalRowsFromFinancialTotals As Integer
        Dim lTotalRowsFromStocks As Integer
        Dim lTotalRowsFromStocksAmex As Integer
        Dim lTotalRowsFromAmexHistory As Integer
        Dim lTotalRowsFromBatsEdgx As Integer
        Dim lTotalRowsFromFinancialTotalsHistory As Integer
        Dim lTotalRowsFromMutualFund As Integer
        Dim lTotalRowsFromSectorList As Integer
        Dim lTotalRowsFromStocks2 As Integer
        Dim lTotalRowsFinancialTotalsFromStocksAmex As Integer
        Dim lTotalRowsBatsEdgxHistory As Integer
        Dim lIndex As Integer = -1
        Try

            ' The result is not checked. If opening fails, every CountRows call below catches its
            ' own error and reports 0.
            OpenConnection()

            ' The request names in lDl line up by index with the counts in lTotals; both arrays
            ' are passed positionally to GetDataFromServer.
            lDl(0) = StringTable.쀉쀙()
            lDl(1) = StringTable.쀉뿮()
            lDl(2) = StringTable.쀉쀼()
            lDl(3) = StringTable.쀉뿺()
            lDl(4) = StringTable.쀉뿙()
            lDl(5) = StringTable.쀉쀑()
            lDl(6) = StringTable.쀉쀻()
            lDl(7) = StringTable.쀉쀭()
            lDl(8) = StringTable.쀉쀡()
            lDl(9) = StringTable.쀉쀿()
            lDl(10) = StringTable.쀉뿖()

            ' Slot order is 0 financial totals, 1 stocks, 2 AMEX history, 3 AMEX stocks, 4
            ' BATS/EDGX, 5 financial totals history, 6 mutual fund, 7 the second financial totals
            ' count, 8 Stocks2, 9 AMEX stocks history and 10 BATS/EDGX history.
            lTotals(0) = CStr(CountRows_FinancialTotals())
            lTotals(1) = CStr(CountRows_Stocks())
            lTotals(2) = CStr(CountRows_AmexHistory())
            lTotals(3) = CStr(CountRows_StocksAmex())
            lTotals(4) = CStr(CountRows_BatsEdgx())
            lTotals(5) = CStr(CountRows_FinancialTotalsHistory())
            lTotals(6) = CStr(CountRows_MutualFund())
            lTotals(7) = CStr(CountRows_FinancialTotals2())
            lTotals(8) = CStr(CountRows_Stocks2())
            lTotals(9) = CStr(CountRows_StocksAmexHistory())
            lTotals(10) = CStr(CountRows_BatsEdgxHistory())

            ' The connection is closed before the server call, so none is held during the
            ' download; MakeStocksDending opens its own.
            CloseConnection()
            ' The timeout is set through the type name, so it is a Shared member and applies to
            ' the helper class as a whole, not only to mGetDataForStocks.
            DataForStocks.GetDataForStocks.HttpTimeOut = 500000
            ' The False and Nothing arguments are passed as they stand; the reply string is used
            ' both for the header parsed here and for the row data in MakeStocksDending.
            mResult = mGetDataForStocks.GetDataFromServer(StringTable.쀉쀽(), lDl, lTotals, False, Nothing)

            ' The header is everything before the first 쀉쀕 marker; without the marker, the whole
            ' reply is treated as header.
            lIndex = mResult.IndexOf(StringTable.쀉쀕())

            Dim mResult2 As String
            If Not lIndex < 0 Then
                mResult2 = mResult.Substring(0, lIndex)
            Else
                mResult2 = mResult
            End If
            If Not mResult2 Is Nothing AndAlso mResult2.Length > 0 Then
                ' For example, a header of "0|ok|120|3000" splits into four fields: a status of 0,
                ' a message, 120 financial totals rows and 3000 stocks rows.
                lRecs = mResult2.Split("|"c)
            End If
            ' An empty or Nothing header leaves lRecs as Nothing, and the method returns without a
            ' message.
            If lRecs Is Nothing OrElse lRecs.Length < 1 Then Return
            ' A status other than 0 means failure: field 1 is logged and nothing is written. A
            ' non-numeric status makes CDbl throw, and the outer Catch logs the error.
            If Not CDbl(lRecs(0)) = 0 Then
                Logger.WriteLog(lRecs(1).ToString)
                Return
            End If

            ' Fields 2 and 3 are required; a header with fewer than four fields throws here and is
            ' only logged.
            lTotalRowsFromFinancialTotals = CInt(lRecs(2))
            lTotalRowsFromStocks = CInt(lRecs(3))
            ' Fields 4 to 12 are optional and are read only when present and not blank, so a
            ' shorter header from the server leaves the later section counts at 0. With the
            ' four-field example above, only financial totals and stocks get counts.
            If lRecs.Length >= 5 AndAlso lRecs(4).Trim.Length > 0 Then lTotalRowsFromStocksAmex = CInt(lRecs(4))
            If lRecs.Length >= 6 AndAlso lRecs(5).Trim.Length > 0 Then lTotalRowsFromAmexHistory = CInt(lRecs(5))
            If lRecs.Length >= 7 AndAlso lRecs(6).Trim.Length > 0 Then lTotalRowsFromBatsEdgx = CInt(lRecs(6))
            If lRecs.GetLength(0) >= 8 AndAlso lRecs(7).Trim.Length > 0 Then lTotalRowsFromFinancialTotalsHistory = CInt(lRecs(7))
            If lRecs.GetLength(0) >= 9 AndAlso lRecs(8).Trim.Length > 0 Then lTotalRowsFromMutualFund = CInt(lRecs(8))
            If lRecs.GetLength(0) >= 10 AndAlso lRecs(9).Trim.Length > 0 Then lTotalRowsFromSectorList = CInt(lRecs(9))
            If lRecs.GetLength(0) >= 11 AndAlso lRecs(10).Trim.Length > 0 Then lTotalRowsFromStocks2 = CInt(lRecs(10))
            If lRecs.GetLength(0) >= 12 AndAlso lRecs(11).Trim.Length > 0 Then lTotalRowsFinancialTotalsFromStocksAmex = CInt(lRecs(11))
            If lRecs.GetLength(0) >= 13 AndAlso lRecs(12).Trim.Length > 0 Then lTotalRowsBatsEdgxHistory = CInt(lRecs(12))

            ' The whole condition is true exactly when at least one of the eleven counts is
            ' positive. With 120 and 3000 from the example it is true, and with all zeros the else
            ' branch shows the 쀉쀁 message instead.
            If Not (lTotalRowsFromFinancialTotals <= 0 _
            AndAlso lTotalRowsFromStocks <= 0 _
            AndAlso lTotalRowsFromStocksAmex <= 0 _
            AndAlso lTotalRowsFromAmexHistory <= 0 _
            AndAlso lTotalRowsFromBatsEdgx <= 0 _
            AndAlso lTotalRowsFromFinancialTotalsHistory <= 0 _
            AndAlso lTotalRowsFromMutualFund <= 0 _
            AndAlso lTotalRowsFromSectorList <= 0 _
            AndAlso lTotalRowsFromStocks2 <= 0 _
            AndAlso lTotalRowsFinancialTotalsFromStocksAmex <= 0) OrElse lTotalRowsBatsEdgxHistory > 0 Then

                Dim lSb As New System.Text.StringBuilder

                ' The prompt lists only the positive counts, each followed by its own table
                ' string, and the 쀉쀅 table string is appended at the end.
                If lTotalRowsFromFinancialTotals > 0 Then lSb.Append(lTotalRowsFromFinancialTotals & StringTable.쀉뿗())
                If lTotalRowsFromStocks > 0 Then lSb.Append(lTotalRowsFromStocks & StringTable.쀉쁄())
                If lTotalRowsFromStocksAmex > 0 Then lSb.Append(lTotalRowsFromStocksAmex & StringTable.쀉뿣())
                If lTotalRowsFromAmexHistory > 0 Then lSb.Append(lTotalRowsFromAmexHistory & StringTable.쀉쀴())
                If lTotalRowsFromBatsEdgx > 0 Then lSb.Append(lTotalRowsFromBatsEdgx & StringTable.쀉쀖())
                If lTotalRowsFromFinancialTotalsHistory > 0 Then lSb.Append(lTotalRowsFromFinancialTotalsHistory & StringTable.쀉쀍())
                If lTotalRowsFromMutualFund > 0 Then lSb.Append(lTotalRowsFromMutualFund & StringTable.쀉쀵())
                If lTotalRowsFromSectorList > 0 Then lSb.Append(lTotalRowsFromSectorList & StringTable.쀉쀪())
                If lTotalRowsFromStocks2 > 0 Then lSb.Append(lTotalRowsFromStocks2 & StringTable.쀉쀧())
                If lTotalRowsFinancialTotalsFromStocksAmex > 0 Then lSb.Append(lTotalRowsFinancialTotalsFromStocksAmex & StringTable.쀉뿚())
                If lTotalRowsBatsEdgxHistory > 0 Then lSb.Append(lTotalRowsBatsEdgxHistory & StringTable.쀉뿒())

                Dim lResult As CommonDialog.CustomDialogResults
                lResult = MyMessage.Show(lSb.ToString & StringTable.쀉쀅(),
                                   GUI.Constants.MY_TITLE,
                                   GUI.Constants.MY_TITLE,
                                   CommonDialog.CustomDialogButtons.YesNo,
                                   CommonDialog.CustomDialogIcons.Question)
                If lResult = CommonDialog.CustomDialogResults.Yes Then
                    ' The full reply, not just the header, is passed on; MakeStocksDending finds
                    ' the marker again to locate the rows and uses the counts in this argument
                    ' order.
                    Me.MakeStocksDending(mResult, lTotalRowsFromFinancialTotals, lTotalRowsFromStocks, lTotalRowsFromStocksAmex,
                                         lTotalRowsFromAmexHistory, lTotalRowsFromBatsEdgx, lTotalRowsFromFinancialTotalsHistory,
                                         lTotalRowsFromMutualFund, lTotalRowsFromSectorList, lTotalRowsFromStocks2,
                                         lTotalRowsFinancialTotalsFromStocksAmex, lTotalRowsBatsEdgxHistory)
                End If
            Else
                MyMessage.Show(StringTable.쀉쀁(),
                         GUI.Constants.MY_TITLE,
                         GUI.Constants.MY_TITLE,
                         CommonDialog.CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            ' Only the message is logged; the user sees no dialog for errors raised in this method
            ' or rethrown from MakeStocksDending.
            Logger.WriteLog(ex.Message)
        End Try

    End Sub

#End Region
End Class
