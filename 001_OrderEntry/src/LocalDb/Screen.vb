' Builds a data grid for one screen as delimited text. The screen's layout comes from two local
' SQLite databases: a screens database that lists the screen and its master fields, and a per-user
' database that holds the columns this user has chosen. ProcessHeaderData drives the work in a
' fixed order: GetScreen, GetScreenFields, CheckIfSummaryTypeTable and UpdateUserSettings,
' LoadUserScreenFields, RemoveUserRemovedFields and GenerateDisplayColumnNames. It then runs
' GenerateSql and GenerateData against a SQL Server connection obtained through the
' GetDatabaseConnection event, and finishes with GetHeaderData. Shared state is mHTData and
' mArrScreenFields for the master fields, mArrDisplayFields for the user's columns, and mdatDBRows
' for the fetched rows. Get/SetPreEditUserScreenFields read and rewrite the user's column layout
' for an editor, and the nested ScreenField decodes each column's metadata from a digit string.
Imports System.Text
Imports Infrastructure
Imports Utilities
Imports InheritedList.LocalDb

Namespace LocalDb
    Public Class Screen

        ''' <summary>
        ''' User id. It goes into every query on the user screen fields table, and each inserted row
        ''' writes it twice. The constructor also uses it to choose which user-specific database
        ''' file to open.
        ''' </summary>
        Private mintUsId As Long
        ''' <summary>
        ''' Fixed at 1 and never changed. Both insert builders write it as the third value of each
        ''' user screen field row.
        ''' </summary>
        Private mintSectionId As Integer = 1
        ''' <summary>
        ''' Screen id. It selects the screens row, the master fields and the user rows.
        ''' GenerateDisplayColumnNames, GenerateData, GenerateSql and the conversion code compare it
        ''' with screen constants to choose their branches.
        ''' </summary>
        Private mintScreenId As Long
        ''' <summary>
        ''' Table expression read from the screens row and passed through
        ''' ConvertFunctionsToSqliteFormat. When it is blank, GetScreen treats the screen as not
        ''' loaded and queries again.
        ''' </summary>
        Private mstrScreensTable As String = ScreensConstants.UtilityConstants.blankString
        ''' <summary>
        ''' Where expression from the screens row. GenerateSql appends it after any caller-supplied
        ''' criteria.
        ''' </summary>
        Private mstrWhereExpr As String
        ''' <summary>
        ''' True only when the screens table has the summary-applicable column. It guards the read
        ''' of that column, so a table without the column leaves mblnSummaryType unchanged.
        ''' </summary>
        Private mblnSummaryTypeFlag As Boolean

        ''' <summary>
        ''' Summary flag, set either from the screens row or through the SummaryType property.
        ''' GetScreenFields reads each field's function type from the default value column only when
        ''' this is True.
        ''' </summary>
        Private mblnSummaryType As Boolean
        ''' <summary>
        ''' True when the screen fields table has the default value column. GetScreenFields checks
        ''' it before reading that column.
        ''' </summary>
        Private mblnDefaultValueFlag As Boolean
        ''' <summary>
        ''' Number of rows in the current output. GenerateData adds one for each data row plus one
        ''' for the footer, the record-helper path sets it to 1, and GetHeaderData writes it into
        ''' the header.
        ''' </summary>
        Private mintRecordCount As Integer
        ''' <summary>
        ''' Connection to the screens database. The caller passes it in and the constructor opens
        ''' it. Reads through it are serialised with SyncLock on the object.
        ''' </summary>
        Private mobjScreensConn As Finisar.SQLite.SQLiteConnection
        ''' <summary>
        ''' Connection to the user-specific database that holds the saved column layout. The
        ''' constructor opens it. Reads, inserts and deletes of user screen field rows all go
        ''' through it.
        ''' </summary>
        Private mobjUserScreenFieldConn As Finisar.SQLite.SQLiteConnection

        ''' <summary>
        ''' SFIds that the user has removed through RemoveUserScreenFields. The list is created on
        ''' first use and holds no duplicates. RemoveUserRemovedFields applies it again on each
        ''' layout rebuild, because LoadUserScreenFields recreates the display list from the
        ''' database.
        ''' </summary>
        Private mArrUserRemovedFields As ArrayList

        ''' <summary>
        ''' Last SELECT statement built by GenerateSql. GenerateData runs it, and GenerateData's
        ''' error handler writes it to the log.
        ''' </summary>
        Private mstrSelectByExpr As String


        ''' <summary>
        ''' Header block from GetHeaderData: a zero, then the record count, column count and record
        ''' count minus one, then the display column block.
        ''' </summary>
        Private mstrHeaderData As String


        ''' <summary>
        ''' Body rows from whichever GenerateData overload ran last. It is blank when no database
        ''' connection was supplied.
        ''' </summary>
        Private mstrData As String
        ''' <summary>
        ''' Header, record separator and body joined together. FullData exposes it.
        ''' </summary>
        Private mstrFullData As String
        ''' <summary>
        ''' Four sections from GenerateDisplayColumnNames, joined by the record separator: names,
        ''' format info, widths and positions.
        ''' </summary>
        Private mstrDisplayColumns As String


        ''' <summary>
        ''' Master fields keyed by the id value read from each screens-field row.
        ''' LoadUserScreenFields and GetPreEditUserScreenFields look fields up here by the SFId
        ''' stored in the user rows.
        ''' </summary>
        Private mHTData As Hashtable = New Hashtable

        ''' <summary>
        ''' Master fields of the screen, in position order, rebuilt by GetScreenFields. The
        ''' ScreenFieldsArray property reloads when this list is empty.
        ''' </summary>
        Private mArrScreenFields As ScreenFieldsArraylist = New ScreenFieldsArraylist()
        ''' <summary>
        ''' The user's visible columns, in saved position order. Each entry is a new ScreenField
        ''' that combines master metadata with the user's width and position. The SELECT list, the
        ''' DataTable columns and every output row follow this order.
        ''' </summary>
        Private mArrDisplayFields As ArrayList = New ArrayList

        ''' <summary>
        ''' Buffer for the rows of the last query. GenerateDisplayColumnNames creates one string
        ''' column per display field, plus four extra columns on the net position view. GenerateData
        ''' refills the rows on every run.
        ''' </summary>
        Private mdatDBRows As System.Data.DataTable = New System.Data.DataTable
        ''' <summary>
        ''' Subtracted from the DataTable column count to get the last display-field index in
        ''' GenerateData. With no extra columns, 6 fields give 6 - 1 = 5. On the net position view,
        ''' 6 fields plus 4 extra columns give 10 - 5 = 5, so the loop still stops at the last
        ''' display field.
        ''' </summary>
        Private mintAddOnCol As Short = 1

        ''' <summary>
        ''' Shared by all Screen instances. The conversion code uses it to turn exchange, market and
        ''' segment ids into strings and to look up the exchange id for EX_USE. It must be assigned
        ''' through UtilityEMS before any of those conversions run.
        ''' </summary>
        Private Shared UtilEMS As Utilities.UtilitiesHelper.UtilityEMS
        ''' <summary>
        ''' Starts True so that the first ProcessHeaderData builds the layout. ColumnSettingChanged
        ''' and a new removal set it again, and ProcessHeaderData clears it after a rebuild.
        ''' </summary>
        Public mblnColumnsSettings_Changed As Boolean = True


        ''' <summary>
        ''' Stores the ids and connections and opens both databases. It loads no screen data; that
        ''' happens lazily through ScreenFieldsArray or ScreenFieldsHash, or when ProcessHeaderData
        ''' or GetPreEditUserScreenFields runs.
        ''' </summary>
        Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As Finisar.SQLite.SQLiteConnection, ByRef pobjUserScreenFieldConn As Finisar.SQLite.SQLiteConnection)
            Me.mintUsId = plngUsId

            Me.mintScreenId = pintScreenId

            Me.mobjScreensConn = pobjScreensConn
            Me.mobjUserScreenFieldConn = pobjUserScreenFieldConn
            LocalDbUtility.OpenDatabase(Me.mobjScreensConn, Constants.General.DATABASE_SCREENS, False)
            ' The user database is opened by user id, so each user has a separate file of column
            ' settings.
            LocalDbUtility.OpenUserSpecificDatabase(Me.mobjUserScreenFieldConn, Me.mintUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        End Sub



        ''' <summary>
        ''' Receives a map from upper-cased field names to field indexes, held as text. Only the
        ''' record-helper overload of GenerateData reads it, so it must be set before
        ''' ProcessHeaderData is called with a record helper.
        ''' </summary>
        Public WriteOnly Property NameLocationMap() As Hashtable
            Set(ByVal value As Hashtable)
                mHTNames = value
            End Set
        End Property
        Private mHTNames As Hashtable

        ''' <summary>
        ''' Forces the layout to be rebuilt from both databases on the next ProcessHeaderData call.
        ''' </summary>
        Public Sub ColumnSettingChanged()
            mblnColumnsSettings_Changed = True
        End Sub


        ''' <summary>
        ''' Setting this before the fields load changes how GetScreenFields fills function types.
        ''' GetScreen overwrites it whenever the screens table has the summary column.
        ''' </summary>
        Public Property SummaryType() As Boolean
            Get
                Return mblnSummaryType
            End Get

            Set(ByVal Value As Boolean)
                Me.mblnSummaryType = Value
            End Set
        End Property


        ''' <summary>
        ''' Loads lazily on first access, or whenever the list is empty.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsArray() As ArrayList
            Get

                ' GetScreen runs first so that mblnSummaryType is known before GetScreenFields
                ' builds the fields. Both still re-query on every call while
                ' gbln_ForceFullDatabase_Search is True.
                If mArrScreenFields Is Nothing OrElse mArrScreenFields.Count = 0 Then
                    Me.GetScreen()
                    Me.GetScreenFields()

                End If

                Return mArrScreenFields
            End Get
        End Property


        ''' <summary>
        ''' Same lazy load as ScreenFieldsArray. It returns the hashtable keyed by field id.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsHash() As Hashtable
            Get
                ' mHTData starts as an empty Hashtable, so the first access always triggers the
                ' load.
                If mHTData Is Nothing OrElse mHTData.Count = 0 Then
                    Me.GetScreen()
                    Me.GetScreenFields()
                End If

                Return mHTData
            End Get
        End Property


        ''' <summary>
        ''' Shared accessor for the helper that maps exchange, market and segment ids to strings.
        ''' </summary>
        Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS

            Get
                Return UtilEMS
            End Get
            Set(ByVal value As Utilities.UtilitiesHelper.UtilityEMS)
                UtilEMS = value
            End Set
        End Property


        ''' <summary>
        ''' Takes a display name, matched trimmed and case-insensitively; for example, " qty "
        ''' matches "QTY". The first match wins. The field is only recorded here, and it leaves the
        ''' grid at the next ProcessHeaderData through RemoveUserRemovedFields.
        ''' </summary>
        Public WriteOnly Property RemoveUserScreenFields() As String

            Set(ByVal Value As String)
                Dim iEnumerator As IDictionaryEnumerator
                Dim iSfId As Integer

                Try
                    ' ScreenFieldsHash may load the screen and its fields if they have not been
                    ' read yet.
                    iEnumerator = Me.ScreenFieldsHash.GetEnumerator

                    While iEnumerator.MoveNext

                        If Value.Trim.ToUpper = CType(CType(iEnumerator.Current, DictionaryEntry).Value, ScreenField).DisplayName.Trim.ToUpper Then

                            iSfId = CType(CType(iEnumerator.Current, DictionaryEntry).Value, ScreenField).SFId
                            Exit While
                        End If

                    End While
                    ' iSfId stays 0 when no name matches, so an unknown name changes nothing.
                    If iSfId > 0 Then

                        If mArrUserRemovedFields Is Nothing Then
                            mArrUserRemovedFields = New ArrayList
                        End If
                        ' Removing the same field twice neither adds a duplicate nor marks the
                        ' layout as changed again.
                        If Not mArrUserRemovedFields.Contains(iSfId) Then
                            mArrUserRemovedFields.Add(iSfId)
                            mblnColumnsSettings_Changed = True
                        End If
                    End If
                Catch e As Exception
                    ' Any failure, such as a Nothing value hitting Trim, is written to the log and
                    ' not thrown.
                    Logger.WriteLog(ScreensConstants.LogMessageConstants.SCREENS_UTILS + e.Message)
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Output of the last ProcessHeaderData. It is Nothing before the first call, and it keeps
        ''' its previous value if a later call fails before assigning it.
        ''' </summary>
        Public ReadOnly Property FullData() As String
            Get
                Return mstrFullData
            End Get
        End Property

        ''' <summary>
        ''' Example: 3 data rows plus the footer give mintRecordCount 4. With 5 display fields the
        ''' header is 0, record separator, 4, column separator, 5, column separator, 3, record
        ''' separator, then the display column block. It reads mintRecordCount, so it must run after
        ''' GenerateData.
        ''' </summary>
        Private Function GetHeaderData() As Boolean
            Dim iStrBuf As StringBuilder = New StringBuilder

            iStrBuf.Append(0)
            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)
            iStrBuf.Append(Me.mintRecordCount)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(Me.mArrDisplayFields.Count)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(Me.mintRecordCount - 1)
            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)
            iStrBuf.Append(Me.mstrDisplayColumns)

            Me.mstrHeaderData = iStrBuf.ToString

            Return True
        End Function

        ''' <summary>
        ''' Rebuilds the layout if it has changed, then fills the body. With no record helper, it
        ''' queries the database with the optional where clause. With a record helper, it builds a
        ''' single row from that record. Exceptions are logged and leave FullData unchanged.
        ''' </summary>
        Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
            Dim iobjDatabaseConn As SqlClient.SqlConnection = Nothing

            Try
                ' The rebuild order matters. GetScreen sets the summary flag that GetScreenFields
                ' uses. LoadUserScreenFields needs mHTData from GetScreenFields. Removal must come
                ' after LoadUserScreenFields, which recreates the display list.
                ' GenerateDisplayColumnNames runs last so the header and DataTable columns reflect
                ' the removals.
                If mblnColumnsSettings_Changed Then
                    ' GetScreen returns False when it skips or fails, and then GetScreenFields is
                    ' not called either.
                    If Me.GetScreen() Then Me.GetScreenFields()
                    ' CheckIfSummaryTypeTable returns True when the user already has active rows
                    ' for this screen. Defaults are written only when it returns False, which
                    ' includes a failed count query.
                    If Not Me.CheckIfSummaryTypeTable() Then Me.UpdateUserSettings()
                    Me.LoadUserScreenFields()
                    Me.RemoveUserRemovedFields()
                    Me.GenerateDisplayColumnNames()
                    ' Cleared even if a step failed, because each step catches and logs its own
                    ' exceptions.
                    mblnColumnsSettings_Changed = False
                End If

                If pobjRecordHelper Is Nothing Then

                    ' Reset before GenerateSql so that a failed build leaves a blank statement,
                    ' not the previous query.
                    Me.mstrSelectByExpr = ""
                    mstrSelectByExpr = Me.GenerateSql(pstrWhereClause)

                    ' Any handler is expected to assign the ByRef connection for this screen id.
                    ' With no handler, or with Nothing assigned, the body is blank and the header
                    ' reports whatever record count was left from before.
                    RaiseEvent GetDatabaseConnection(iobjDatabaseConn, CInt(mintScreenId))
                    mstrData = ""

                    If Not iobjDatabaseConn Is Nothing Then
                        mstrData = GenerateData(iobjDatabaseConn)
                    Else
                        mstrData = ""
                    End If
                Else


                    ' Record-helper path: a single data row and no footer, so the header reports 1
                    ' record.
                    Me.mstrData = GenerateData(pobjRecordHelper)

                    mintRecordCount = 1
                End If

                GetHeaderData()
                ' The header and body are always separated by a record separator, even when the
                ' body is blank.
                Me.mstrFullData = Me.mstrHeaderData + ScreensConstants.DisplayColumnNamesConstants.recordSeparator + Me.mstrData

            Catch e As Exception
                Logger.WriteLog(ScreensConstants.LogMessageConstants.PROCESSING_HEADER_DATA_OF_SCREEN + e.Message)
            End Try
        End Sub

        ''' <summary>
        ''' For each display field, it looks up the upper-cased display name (or the name, if the
        ''' display name is blank) in mHTNames to get a field index. It then reads that field from
        ''' record 0. For example, a map entry QTY to "4" produces getField(0, 4). Columns are
        ''' joined by the column separator with none after the last.
        ''' </summary>
        Private Function GenerateData(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
            Dim iStrBuf As StringBuilder = New StringBuilder
            Dim iStrValues As String
            Dim iStrFieldName As String
            ' With no display fields, the upper bound is -1, the loop is skipped and the result is
            ' blank.
            Dim intLastIndex As Short = CShort(mArrDisplayFields.Count - 1)

            For i As Integer = 0 To intLastIndex
                Try

                    iStrFieldName = CType(mArrDisplayFields.Item(i), ScreenField).DisplayName.ToUpper

                    If iStrFieldName Is Nothing OrElse iStrFieldName.Trim.Length = 0 Then iStrFieldName = CType(mArrDisplayFields.Item(i), ScreenField).Name.ToUpper
                    iStrValues = CStr(mHTNames.Item(iStrFieldName.ToUpper))

                    ' Text that is not a positive number, such as "0", adds a blank cell.
                    ' Non-numeric text makes CInt throw, which is logged, and that column's
                    ' separator is then skipped.
                    If Not iStrValues Is Nothing AndAlso iStrValues.Trim.Length > 0 AndAlso CInt(iStrValues) > 0 Then
                        iStrBuf.Append(pobjRecordHelper.getField(0, CInt(iStrValues)))
                    Else
                        'Pad with empty data
                        iStrBuf.Append(ScreensConstants.UtilityConstants.blankString)
                    End If
                    If i <> intLastIndex Then
                        iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.columnSeparator)
                    End If
                Catch e As Exception
                    Logger.WriteLog(ScreensConstants.LogMessageConstants.GENERATING_SCREEN_DATA_FROM_NEW_FILE + e.Message)
                End Try
            Next

            Return iStrBuf.ToString
        End Function

        ''' <summary>
        ''' For each removed SFId, it deletes the first display field with that id. An id that is
        ''' not on the display list is ignored.
        ''' </summary>
        Private Sub RemoveUserRemovedFields()
            If Not mArrDisplayFields Is Nothing Then

                If Not mArrUserRemovedFields Is Nothing Then
                    For i As Integer = 0 To mArrUserRemovedFields.Count - 1
                        For j As Integer = 0 To mArrDisplayFields.Count - 1
                            If CType(mArrDisplayFields(j), ScreenField).SFId = mArrUserRemovedFields(i) Then
                                ' Exit For is needed because RemoveAt shifts the later items down
                                ' while the inner loop's bound was fixed at its start.
                                mArrDisplayFields.RemoveAt(j)
                                Exit For
                            End If
                        Next
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds four parallel lists, each joined by the record delimiter, and resets the
        ''' DataTable columns to match. For example, fields A and B with widths 80 and 60 give names
        ''' A,B then their format info, then 80,60, then their positions, with the four sections
        ''' joined by the record separator.
        ''' </summary>
        Private Sub GenerateDisplayColumnNames()
            Dim iScreenField As ScreenField
            Dim iIntCol As Integer
            Dim strDisplayColumns As StringBuilder = New StringBuilder
            Dim strFormatInfo As StringBuilder = New StringBuilder
            Dim strColumnWidth As StringBuilder = New StringBuilder
            Dim strPositionInfo As StringBuilder = New StringBuilder
            Dim strDisplayCols As StringBuilder = New StringBuilder
            Dim intNumDisplayFields As Integer
            'COLUMN List

            intNumDisplayFields = mArrDisplayFields.Count

            If Me.mdatDBRows Is Nothing = False Then
                ' Columns are cleared so the DataTable follows the current display list. Each
                ' display field then adds one string column named by its display name.
                Me.mdatDBRows.Columns.Clear()
            End If
            For iIntCol = 0 To intNumDisplayFields - 1
                Try
                    iScreenField = mArrDisplayFields.Item(iIntCol)
                    strDisplayColumns.Append(iScreenField.DisplayName)
                    strFormatInfo.Append(iScreenField.FormatInfo)
                    strColumnWidth.Append(iScreenField.Width)
                    strPositionInfo.Append(iScreenField.Position)
                    If intNumDisplayFields - 1 <> iIntCol Then
                        strDisplayColumns.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        strFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        strColumnWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        strPositionInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    End If
                    ' After the clear, the count is below the field total on every pass, so each
                    ' field adds one column. A repeated display name makes Columns.Add throw; this
                    ' is logged, and the table ends up with fewer columns than the header lists.
                    If mdatDBRows.Columns.Count <> intNumDisplayFields Then
                        mdatDBRows.Columns.Add(iScreenField.DisplayName, GetType(System.String))
                    End If
                Catch e As Exception
                    Logger.WriteLog(ScreensConstants.LogMessageConstants.GENERATING_DISPLAY_COL_NAMES + e.Message)
                End Try
            Next

            ' The net position view gets four extra columns after the display fields. GenerateData
            ' reads them as the last four items of each row, and mintAddOnCol = 5 keeps the
            ' display loop's bound unchanged.
            If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                Me.mdatDBRows.Columns.Add(ScreensConstants.USER_NET_AMOUNT, GetType(System.String))
                Me.mdatDBRows.Columns.Add(ScreensConstants.USER_NET_QUANTITY, GetType(System.String))
                Me.mdatDBRows.Columns.Add(ScreensConstants.MARKET_NET_AMOUNT, GetType(System.String))
                Me.mdatDBRows.Columns.Add(ScreensConstants.MARKET_NET_QUANTITY, GetType(System.String))
                Me.mintAddOnCol = 5
            End If
            ' Each section is followed by the record separator except the last one, which holds
            ' the positions.
            strDisplayCols.Append(strDisplayColumns.ToString)
            strDisplayCols.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)

            strDisplayCols.Append(strFormatInfo.ToString)
            strDisplayCols.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)

            strDisplayCols.Append(strColumnWidth.ToString)
            strDisplayCols.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)

            strDisplayCols.Append(strPositionInfo.ToString)
            mstrDisplayColumns = strDisplayCols.ToString
        End Sub

        ''' <summary>
        ''' Runs the SELECT and copies the rows into mdatDBRows. It then formats each cell, folds
        ''' aggregate columns into running values and appends a footer row built from those values.
        ''' Rows are separated by the record separator and each cell is followed by the column
        ''' separator. Any exception is logged together with the query, and the result is then
        ''' blank.
        ''' </summary>
        Private Function GenerateData(ByRef pobjDatabaseConn As SqlClient.SqlConnection) As String
            Dim iobjSQLCmnd As SqlClient.SqlCommand
            Dim iobjDataReader As SqlClient.SqlDataReader = Nothing

            Dim idatDBRowsColl As System.Data.DataRowCollection
            Dim iintTotalColumns As Integer
            Dim iintCntr As Integer
            Dim istrDBDataBuff As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim iobjScreenField As ScreenField = Nothing
            Dim idtrDatabaseRow As System.Data.DataRow
            ' Running aggregate value for each column, kept as text. VB array bounds give Count +
            ' 1 slots, indexed by column position.
            Dim istrDBData(Me.mArrDisplayFields.Count) As String
            ' intColCount marks columns whose footer shows an average. intBQColCount counts the
            ' nonzero values seen in each column.
            Dim intColCount(Me.mArrDisplayFields.Count) As Integer
            Dim intBQColCount(Me.mArrDisplayFields.Count) As Integer
            Dim HTValues As Hashtable = New Hashtable
            Dim intI As Integer
            Dim strFormattedValue As String
            Dim dblFormattedValue, dblCurrentValue, dblPreviousValue As Double
            Dim strFunctionType As String
            Dim exchangeFldPosn As Integer
            Dim marketFldPosn As Integer
            Dim intIdx As Short
            Dim intImportRowCount As Short

            Try

                ' The lock serialises use of the shared SQL connection between screens. The reader
                ' is closed in the inner Finally before the lock is released.
                SyncLock pobjDatabaseConn
                    Try

                        'Retrieve data from data reader
                        iobjSQLCmnd = pobjDatabaseConn.CreateCommand
                        iobjSQLCmnd.CommandText = Me.mstrSelectByExpr
                        iobjDataReader = iobjSQLCmnd.ExecuteReader
                        ' Old rows are cleared while the columns made by
                        ' GenerateDisplayColumnNames stay. Reader fields are copied by position,
                        ' which relies on GenerateSql having selected the columns in the same
                        ' order. A reader with more fields than the table has columns throws, and
                        ' the whole result is then blank.
                        Me.mdatDBRows.Rows.Clear()
                        If iobjDataReader Is Nothing = False Then

                            While iobjDataReader.Read
                                idtrDatabaseRow = Me.mdatDBRows.NewRow
                                intImportRowCount = CShort(iobjDataReader.FieldCount - 1)
                                For intIdx = 0 To intImportRowCount
                                    idtrDatabaseRow.Item(CInt(intIdx)) = iobjDataReader.GetValue(CInt(intIdx))
                                Next
                                Me.mdatDBRows.Rows.Add(idtrDatabaseRow)
                            End While
                        End If
                    Catch ex As Exception
                        Throw
                    Finally
                        If iobjDataReader Is Nothing = False Then
                            iobjDataReader.Close()
                        End If
                    End Try
                End SyncLock
                idatDBRowsColl = mdatDBRows.Rows
                ' Upper bound for the display-field loops: the column count minus the extra
                ' columns (see mintAddOnCol).
                iintTotalColumns = CInt(mdatDBRows.Columns.Count - mintAddOnCol)
                Me.mintRecordCount = 0

                ' Indexes of fields whose Field3 may be rewritten. It is filled again for each row
                ' and never cleared, so indexes repeat; only Contains is used on it.
                Dim arlExchangeFlds As New ArrayList

                If Not idatDBRowsColl Is Nothing Then
                    'Loop through Application data
                    For Each idrApp As System.Data.DataRow In idatDBRowsColl

                        If istrDBDataBuff.Length > 0 Then
                            istrDBDataBuff.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)
                        End If
                        ' First pass over the fields. It finds the exchange column and the column
                        ' whose name contains COMBO_LEG1_DETAIL. If neither is found, the position
                        ' stays 0 and column 0 is read in their place.
                        For iintCntr = 0 To iintTotalColumns
                            iobjScreenField = Me.mArrDisplayFields.Item(iintCntr)
                            If Not iobjScreenField Is Nothing Then

                                ' On the order, trade and net position screens, fields whose
                                ' Field3 equals IS_MTD1 become candidates for the rewrite below.
                                If iobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_ORDER OrElse iobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse iobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                                    If iobjScreenField.Field3 = Constants.General.IS_MTD1 Then
                                        arlExchangeFlds.Add(iintCntr)
                                    End If
                                End If

                                If iobjScreenField.Name.Trim().ToUpper() = ScreensConstants.EXCHANGE.ToUpper() Then
                                    exchangeFldPosn = iintCntr
                                End If

                                If iobjScreenField.Name.IndexOf(ScreensConstants.COMBO_LEG1_DETAIL) > -1 Then
                                    marketFldPosn = iintCntr
                                End If

                            End If
                        Next
                        ' If the row's exchange value is not SGT_FUTURES_VALUE, the candidates'
                        ' Field3 becomes "2". Otherwise it becomes "2" only when the market value
                        ' is neither NSE_IND nor SGX_IND, and a Field3 of 4 is kept. The change is
                        ' made on the shared ScreenField, so it lasts for later rows and later
                        ' calls.
                        If CStr(idrApp.Item(exchangeFldPosn)) <> Constants.General.SGT_FUTURES_VALUE Then
                            For iintCntr = 0 To iintTotalColumns
                                If Not arlExchangeFlds Is Nothing AndAlso arlExchangeFlds.Contains(iintCntr) Then
                                    iobjScreenField = CType(Me.mArrDisplayFields.Item(iintCntr), ScreenField)
                                    iobjScreenField.Field3 = CStr(2)
                                End If
                            Next
                        Else
                            If CStr(idrApp.Item(marketFldPosn)).Trim().ToUpper() <> Constants.General.EXCHANGE_ABBR_NSE_IND.ToUpper() AndAlso CStr(idrApp.Item(marketFldPosn)).Trim().ToUpper() <> Constants.General.EXCHANGE_ABBR_SGX_IND.ToUpper() Then
                                For iintCntr = 0 To iintTotalColumns
                                    If Not arlExchangeFlds Is Nothing AndAlso arlExchangeFlds.Contains(iintCntr) Then
                                        iobjScreenField = CType(Me.mArrDisplayFields.Item(iintCntr), ScreenField)
                                        ' Field3 must be numeric here, or CDbl throws and the
                                        ' whole result is blank.
                                        If CDbl(iobjScreenField.Field3) <> 4 Then
                                            iobjScreenField.Field3 = CStr(2)
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' Second pass, which formats the cells. Names starting with
                        ' CONVERT_FUNC_BEG go through ConvertDataToDisplayVal. All others go to
                        ' GetFormattedValue with the field's data type, precision and Field3.
                        For iintCntr = 0 To iintTotalColumns
                            iobjScreenField = Me.mArrDisplayFields.Item(iintCntr)

                            If Not iobjScreenField Is Nothing Then
                                If iobjScreenField.Name.StartsWith(ScreensConstants.CONVERT_FUNC_BEG) Then
                                    istrDBDataBuff.Append(ConvertDataToDisplayVal(iobjScreenField, idrApp.Item(iintCntr)))
                                Else
                                    istrDBDataBuff.Append(LocalDbUtility.GetFormattedValue(idrApp.Item(iintCntr), iobjScreenField.DataType, iobjScreenField.Precision, iobjScreenField.Field3))
                                End If
                                Try
                                    ' The function type is upper-cased in place on the field. A
                                    ' Nothing function type throws here; the inner Try logs it,
                                    ' the cell is already written, and the separator after it is
                                    ' still added.
                                    iobjScreenField.FunctionType = iobjScreenField.FunctionType.ToUpper
                                    strFunctionType = iobjScreenField.FunctionType.ToUpper
                                    If Not strFunctionType Is Nothing Then
                                        If strFunctionType.StartsWith(ScreensConstants.CONVERT_FUNC_BEG) Then
                                            strFunctionType = strFunctionType.Replace(ScreensConstants.CONVERT_FUNC_BEG, ScreensConstants.UtilityConstants.blankString)
                                        End If
                                        ' Only SUM, COUNT, INCR, MIN and MAX build footer values,
                                        ' after the CONVERT_FUNC_BEG prefix is removed. Other
                                        ' function types leave the column's footer blank.
                                        If strFunctionType.Trim.ToUpper = ScreensConstants.SUM_FUNCTION OrElse strFunctionType.Trim.ToUpper = ScreensConstants.COUNT_FUNCTION OrElse strFunctionType.Trim.ToUpper = ScreensConstants.INCR_FUNCTION OrElse strFunctionType.Trim.ToUpper = ScreensConstants.MIN_FUNCTION OrElse strFunctionType.Trim.ToUpper = ScreensConstants.MAX_FUNCTION Then
                                            ' Numeric cells are formatted with the field's
                                            ' precision and read back as a Double. Non-numeric
                                            ' cells that are not blank go through
                                            ' ConvertDataToDisplayVal, and count only if the
                                            ' result is numeric. All other cells count as 0.
                                            strFormattedValue = CStr(idrApp.Item(iintCntr))
                                            If IsNumeric(strFormattedValue) Then
                                                dblFormattedValue = CDbl(LocalDbUtility.GetFormattedValue(strFormattedValue, iobjScreenField.DataType, iobjScreenField.Precision, iobjScreenField.Field3))
                                            Else
                                                If strFormattedValue.Trim.Length > 0 Then
                                                    Dim tempVal As Object = strFormattedValue
                                                    strFormattedValue = ConvertDataToDisplayVal(iobjScreenField, tempVal)
                                                    If strFormattedValue.Trim.Length > 0 AndAlso IsNumeric(strFormattedValue) Then
                                                        dblFormattedValue = CDbl(strFormattedValue)
                                                    Else
                                                        dblFormattedValue = 0
                                                    End If
                                                Else
                                                    dblFormattedValue = 0
                                                End If
                                            End If
                                            ' The field keeps only the value from the most recent
                                            ' row.
                                            iobjScreenField.Value = dblFormattedValue
                                            ' COUNT columns and the UPDATE_ENTERED_VOLUME field
                                            ' are averaged in the footer. The column is marked by
                                            ' storing its index, and only nonzero values add to
                                            ' the divisor.
                                            If strFunctionType = ScreensConstants.COUNT_FUNCTION OrElse iobjScreenField.Name.Trim.ToUpper = ScreensConstants.UPDATE_ENTERED_VOLUME Then
                                                intColCount(iintCntr) = iintCntr
                                                'Consider non zero values for Count of non zero values
                                                If dblFormattedValue <> 0 Then
                                                    intBQColCount(iintCntr) += 1
                                                End If
                                            End If
                                            ' MIN is seeded with the first positive value, so that
                                            ' the starting empty value does not win the
                                            ' comparison. For example, values 5 then 3 give "5"
                                            ' then "3". If the first value is 0, the column is
                                            ' never seeded and its minimum stays 0.
                                            If strFunctionType = ScreensConstants.MIN_FUNCTION Then
                                                If istrDBData(iintCntr) Is Nothing AndAlso dblFormattedValue > 0 Then
                                                    istrDBData(iintCntr) = CStr(dblFormattedValue)
                                                    dblPreviousValue = CDbl(istrDBData(iintCntr))
                                                Else
                                                    dblPreviousValue = CDbl(istrDBData(iintCntr))
                                                End If

                                            Else
                                                dblPreviousValue = CDbl(istrDBData(iintCntr))
                                            End If
                                            'perform function calculations
                                            dblCurrentValue = PerfomAggregateCalculations(strFunctionType, dblFormattedValue, dblPreviousValue)

                                            istrDBData(iintCntr) = CStr(dblCurrentValue)
                                        End If
                                    End If

                                    ' On the net position view, the four user and market amount
                                    ' and quantity cells are collected by upper-cased display
                                    ' name. If a name repeats, Add throws and the repeat is
                                    ' logged.
                                    If iobjScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                                        If UCase(iobjScreenField.DisplayName) = ScreensConstants.USER_NET_QUANTITY OrElse UCase(iobjScreenField.DisplayName) = ScreensConstants.USER_NET_AMOUNT OrElse UCase(iobjScreenField.DisplayName) = ScreensConstants.MARKET_NET_QUANTITY OrElse UCase(iobjScreenField.DisplayName) = ScreensConstants.MARKET_NET_AMOUNT Then
                                            HTValues.Add(UCase(iobjScreenField.DisplayName), idrApp.Item(iintCntr))
                                        End If
                                    End If
                                Catch ex As Exception
                                    Logger.WriteLog(ScreensConstants.LogMessageConstants.CRASHED_MEM_DB + ex.Message)
                                    Logger.WriteLog(ScreensConstants.LogMessageConstants.THIS_CRASH_MAY_REPORTED_WHILE)
                                End Try
                                istrDBDataBuff.Append(ScreensConstants.DisplayColumnNamesConstants.columnSeparator)

                            End If
                        Next
                        Me.mintRecordCount += 1
                        ' The check uses the field left from the last loop pass. The four
                        ' collected values, the last four items of the row (the extra columns),
                        ' the exchange value and the DB path are passed to StartOfDayPositions,
                        ' and the table is then cleared for the next row. For example, a row of
                        ' length 14 supplies items 10 to 13.
                        If iobjScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                            iintCntr = idrApp.ItemArray.Length
                            HTValues.Item(ScreensConstants.EXCHANGE) = idrApp.Item(exchangeFldPosn)
                            ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(CStr(HTValues.Item(ScreensConstants.USER_NET_AMOUNT)), CStr(HTValues.Item(ScreensConstants.USER_NET_QUANTITY)), CStr(HTValues.Item(ScreensConstants.MARKET_NET_AMOUNT)), CStr(HTValues.Item(ScreensConstants.MARKET_NET_QUANTITY)), CLng(idrApp.ItemArray(iintCntr - 4)), CLng(idrApp.ItemArray(iintCntr - 3)), CLng(idrApp.ItemArray(iintCntr - 2)), CLng(idrApp.ItemArray(iintCntr - 1)), CStr(HTValues.Item(ScreensConstants.EXCHANGE)), ZALRORO.StartOfDayPositions.DBPath)
                            HTValues.Clear()
                        End If

                    Next

                    'frame footer row (last row)
                    If Not istrDBData Is Nothing Then
                        istrDBDataBuff.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)
                        Dim strColCount As String = Nothing

                        'for each column frame footer cell
                        For intI = 0 To Me.mArrDisplayFields.Count - 1
                            ' Concatenating Nothing with a blank string gives a blank string, so
                            ' the first cell gets no leading separator and each later cell gets
                            ' one.
                            If Not strColCount Is Nothing Then
                                strColCount += ScreensConstants.DisplayColumnNamesConstants.columnSeparator
                            Else
                                strColCount += ScreensConstants.UtilityConstants.blankString
                            End If
                            'the columns that contain data
                            If istrDBData(intI) Is Nothing Then
                                strColCount += ScreensConstants.UtilityConstants.blankString
                            Else
                                ' Averaged columns show the total divided by the nonzero count,
                                ' rounded to 4 places by FormatNumber. For example, 30 over 4
                                ' nonzero values gives 7.5. If no value was nonzero, the footer
                                ' cell is 0.
                                If intColCount(intI) <> 0 Then
                                    If intBQColCount(intI) = 0 Then
                                        strColCount += CStr(0)
                                    Else
                                        strColCount += CStr(Convert.ToDouble(FormatNumber(CDbl(istrDBData(intI)) / intBQColCount(intI), 4)))
                                    End If
                                Else
                                    ' Columns whose running value is blank or the null marker show
                                    ' the null marker. Other columns show their total, minimum,
                                    ' maximum or increment count.
                                    If istrDBData(intI).ToString = ScreensConstants.UtilityConstants.blankString OrElse istrDBData(intI).ToString = ScreensConstants.UtilityConstants.nullValue Then
                                        strColCount += ScreensConstants.UtilityConstants.nullValue
                                    Else
                                        strColCount += istrDBData(intI)
                                    End If
                                End If
                            End If
                        Next
                        ' The footer counts as a record, so the header's count includes it.
                        Me.mintRecordCount += 1
                        istrDBDataBuff.Append(strColCount)
                    End If
                End If

                Return istrDBDataBuff.ToString
            Catch ex As Exception
                Logger.WriteLog(ScreensConstants.LogMessageConstants.ERROR_EXCESSD_SCREEN_QUERY + ex.Message)
                If Not mstrSelectByExpr Is Nothing AndAlso mstrSelectByExpr.Trim.Length > 0 Then Logger.WriteLog(ScreensConstants.LogMessageConstants.EXCECUTING_QUERY + mstrSelectByExpr)
            Finally
                ' Runs on success and on failure. A failed run falls through to the blank return
                ' below.
                iobjSQLCmnd = Nothing
                HTValues.Clear()
                HTValues = Nothing
            End Try
            Return ScreensConstants.UtilityConstants.blankString
        End Function


        'This function performs the required arithmetic calculation between the two given double variables based on the function type given
        Private Shared Function PerfomAggregateCalculations(ByVal strFunctionType As String, ByVal dblCurrentValue As Double, ByVal dblStoredValue As Double) As Double
            Select Case strFunctionType.Trim.ToUpper
                Case ScreensConstants.SUM_FUNCTION
                    Return dblCurrentValue + dblStoredValue
                Case ScreensConstants.MAX_FUNCTION
                    Return Math.Max(dblStoredValue, dblCurrentValue)
                Case ScreensConstants.MIN_FUNCTION
                    Return Math.Min(dblStoredValue, dblCurrentValue)
                Case ScreensConstants.INCR_FUNCTION
                    Return dblStoredValue + 1
                Case ScreensConstants.COUNT_FUNCTION
                    Return dblCurrentValue + dblStoredValue
            End Select
        End Function


        ''' <summary>
        ''' Chooses a conversion by the field's upper-cased name. Compound values are split into
        ''' parts and passed to the array overload, and the result goes through GetFormattedValue.
        ''' Nothing and DBNull give a blank or the null marker depending on the case, and any
        ''' exception gives a blank.
        ''' </summary>
        Private Function ConvertDataToDisplayVal(ByRef pobjScreenField As ScreenField, ByRef pobjVal As Object) As String
            Dim lStrDispVal As String = ScreensConstants.UtilityConstants.blankString

            Dim lStrupper As String
            Dim tempStr As String = ScreensConstants.UtilityConstants.blankString

            Try
                lStrupper = pobjScreenField.Name.Trim.ToUpper

                Select Case lStrupper
                    ' User name and back-office id are passed through as text.
                    Case Constants.ScreenFieldBean.USER_NAME.ToUpper, Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper
                        If pobjVal Is Nothing Then
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                        Else
                            lStrDispVal = CStr(pobjVal)
                        End If

                    ' Converted only when Field4 is set and the value splits into more than 3
                    ' parts; otherwise the raw text is kept, or a blank when Field4 is Nothing. A
                    ' first part equal to MKT_CURRENCY_VALUE multiplies the result by 10000 and
                    ' formats it to 4 decimals.
                    Case Constants.ScreenFieldBean.IDENTIFIER.ToUpper
                        Dim objval() As String

                        If pobjVal Is Nothing Then
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                        Else

                            If Not pobjScreenField.Field4 Is Nothing Then

                                objval = pobjVal.Split(ScreensConstants.ScipParams.splitValue)

                                If objval.Length > 3 Then
                                    If objval(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                        tempStr = LocalDbUtility.GetFormattedValue(CDbl(ConvertDataToDisplayVal(objval, False)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                    Else
                                        tempStr = LocalDbUtility.GetFormattedValue(ConvertDataToDisplayVal(objval, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                    End If
                                    lStrDispVal = tempStr
                                    Exit Select
                                Else
                                    lStrDispVal = CStr(pobjVal)
                                    Exit Select
                                End If
                            End If
                        End If
                    ' The second part is formatted directly, to 4 decimals when the first part is
                    ' MKT_CURRENCY_VALUE. With one part, or with Field4 Nothing, the blank
                    ' starting value is returned.
                    Case ScreensConstants.LONG_FILL_PRICE.ToUpper
                        Dim objval() As String

                        If pobjVal Is Nothing Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        Else

                            If Not pobjScreenField.Field4 Is Nothing Then

                                objval = pobjVal.Split(ScreensConstants.ScipParams.splitValue)

                                If objval.Length > 1 Then
                                    If objval(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                        tempStr = LocalDbUtility.GetFormattedValue(objval(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                    Else
                                        tempStr = LocalDbUtility.GetFormattedValue(objval(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                    End If

                                    lStrDispVal = tempStr
                                    Exit Select
                                End If


                            End If

                        End If

                    ' Same as IDENTIFIER but without the 10000 multiplier. Values with 3 parts or
                    ' fewer are shown raw.
                    Case ScreensConstants.UPDATE_ENTERED_VOLUME
                        Dim objval() As String

                        If pobjVal Is Nothing Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        Else

                            If Not pobjScreenField.Field4 Is Nothing Then

                                objval = pobjVal.Split(ScreensConstants.ScipParams.splitValue)


                                If objval.Length > 3 Then
                                    If objval(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                        tempStr = LocalDbUtility.GetFormattedValue(ConvertDataToDisplayVal(objval, False), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                    Else
                                        tempStr = LocalDbUtility.GetFormattedValue(ConvertDataToDisplayVal(objval, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                    End If
                                    lStrDispVal = tempStr
                                Else

                                    lStrDispVal = CStr(pobjVal)
                                End If
                            End If

                        End If

                    ' Needs more than 4 parts, which makes the array overload take its amount
                    ' path. The result is multiplied by 10000 for the currency market and by 100
                    ' otherwise.
                    Case ScreensConstants.UPDATE_QTY_REMAINING
                        Dim objval() As String

                        If pobjVal Is Nothing Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        Else


                            If Not pobjScreenField.Field4 Is Nothing Then

                                objval = pobjVal.Split(ScreensConstants.ScipParams.splitValue)

                                If objval.Length > 4 Then

                                    If objval(0) = Constants.General.MKT_CURRENCY_VALUE Then
                                        tempStr = LocalDbUtility.GetFormattedValue(CDbl(ConvertDataToDisplayVal(objval, False)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                    Else
                                        tempStr = LocalDbUtility.GetFormattedValue(CDbl(ConvertDataToDisplayVal(objval, False)) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                    End If
                                    lStrDispVal = tempStr
                                Else
                                    lStrDispVal = CStr(pobjVal)
                                End If
                            End If

                        End If

                    ' Splits with splitValue1 and calls the overload in its LTP mode, which reads
                    ' the parts as script, exchange and market. Both branches multiply by 10000;
                    ' they differ only in the precision used.
                    Case ScreensConstants.LTP
                        Dim objval() As String

                        If pobjVal Is Nothing Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.nullValue
                        Else
                            If Not pobjVal Is Nothing Then
                                objval = pobjVal.Split(ScreensConstants.ScipParams.splitValue1)
                                If objval.Length >= 2 Then
                                    If objval(2) = Constants.General.MKT_CURRENCY_VALUE Then
                                        tempStr = LocalDbUtility.GetFormattedValue(CDbl(ConvertDataToDisplayVal(objval, True)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                    Else
                                        tempStr = LocalDbUtility.GetFormattedValue(CDbl(ConvertDataToDisplayVal(objval, True)) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                    End If
                                    lStrDispVal = tempStr
                                End If
                            End If
                        End If

                    ' Any other name must hold a whole number. The EXCHANGE, MARKET and SEGMENT
                    ' names map it to text through UtilEMS; for example, EXCHANGE with "1" returns
                    ' UtilEMS.GetExchangeString("1"). Other names, and values that are not
                    ' numeric, give a blank.
                    Case Else


                        If pobjVal Is Nothing Then
                            tempStr = ScreensConstants.UtilityConstants.blankString
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                            Exit Select
                        ElseIf pobjVal Is DBNull.Value Then
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                            Exit Select
                        End If

                        Dim lIntCurrentValue As Integer


                        If IsNumeric(pobjVal) Then
                            lIntCurrentValue = Integer.Parse(CStr(pobjVal))
                        Else
                            lStrDispVal = ScreensConstants.UtilityConstants.blankString
                            Exit Select
                        End If


                        Select Case lStrupper
                            Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                                tempStr = UtilEMS.GetExchangeString(lIntCurrentValue.ToString)

                            Case Constants.ScreenFieldBean.MARKET.ToUpper
                                tempStr = UtilEMS.GetMarketString(lIntCurrentValue)

                            Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                                tempStr = UtilEMS.GetSegmentString(lIntCurrentValue.ToString)
                        End Select

                        lStrDispVal = tempStr


                End Select


            Catch ex As Exception
                lStrDispVal = ScreensConstants.UtilityConstants.blankString
            End Try

            Return lStrDispVal


        End Function


        ''' <summary>
        ''' Works on split parts, holding the contracts lock throughout. In normal mode the parts
        ''' are market, script and exchange, then either a price (4 parts) or a token and amount (5
        ''' or more). In LTP mode the parts are script, exchange and market, and the result is the
        ''' last traded price. Fewer than 3 parts give the null marker, and exceptions give a blank.
        ''' </summary>
        Private Function ConvertDataToDisplayVal(ByVal strval() As String, Optional ByVal blnFourDecimalPlaces As Boolean = False) As String

            Dim DispVal As String
            Dim objscriptBean As Utilities.IScript
            Dim intExchangeId, intMarketId, intScriptId As Integer
            Dim tmpval As Long
            Dim GetScripToken As Integer
            Dim lngAmount As Long
            Dim objLTP As ZALRORO.CurrentMarketByPrice.structLTPValues
            Dim lngLTP As Long
            Dim lngBoardLotQty As Long
            Dim lngNumerator As Long
            Dim lngDenomintor As Long
            Dim intConversion, intConversion10000, intConversion100 As Integer
            Dim dblConversion As Double
            Dim blnAmountGiven As Boolean
            Dim blnPriceGiven As Boolean

            SyncLock ContractsHelper.gobjContracts
                Try
                    DispVal = ScreensConstants.UtilityConstants.nullValue

                    If Not strval Is Nothing AndAlso Not strval.Length < 3 Then
                        intConversion = 100000
                        intConversion10000 = 10000
                        intConversion100 = 100
                        dblConversion = 10000000.0

                        If Not blnFourDecimalPlaces Then
                            If Not strval(0) Is Nothing AndAlso strval(0).Trim.Length > 0 Then
                                intMarketId = CInt(strval(0).Trim)
                            End If
                            If Not strval(1) Is Nothing AndAlso strval(1).Trim.Length > 0 Then
                                intScriptId = CInt(strval(1).Trim)
                            End If
                            If Not strval(2) Is Nothing AndAlso strval(2).Trim.Length > 0 Then
                                intExchangeId = CInt(strval(2).Trim)
                            End If

                            ' Amount path. For the EX_USE currency market the amount is first
                            ' multiplied by 100. A zero amount or token returns "0" at once.
                            ' Otherwise the provisional value is amount / 100 (for example, 12345
                            ' gives 123.45), and the LTP step below replaces it when a branch
                            ' matches.
                            If strval.Length > 4 Then
                                blnAmountGiven = True
                                If Not strval(3) Is Nothing AndAlso strval(3).Trim.Length > 0 Then
                                    GetScripToken = CInt(strval(3).Trim)
                                End If
                                If Not strval(4) Is Nothing AndAlso strval(4).Trim.Length > 0 Then
                                    lngAmount = CLng(strval(4).Trim)
                                    If intExchangeId = UtilEMS.GetExchangeId(Constants.General.EX_USE) AndAlso intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                        lngAmount = lngAmount * 100
                                    End If
                                End If

                                If lngAmount = 0 OrElse GetScripToken = 0 Then Return CStr(0)

                                DispVal = CStr(lngAmount / 100)

                            Else
                                ' Price path. For the currency market the value is multiplied by
                                ' 100 here; the screen-specific step below may later replace it
                                ' with the unscaled tmpval.
                                blnPriceGiven = True
                                If Not strval(3) Is Nothing AndAlso strval(3).Trim.Length > 0 Then
                                    tmpval = CLng(strval(3).Trim)
                                    If intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                        DispVal = CStr(tmpval * 100)
                                    Else
                                        DispVal = CStr(tmpval)
                                    End If
                                End If
                            End If

                        Else
                            If Not strval(0) Is Nothing AndAlso strval(0).Trim.Length > 0 Then
                                intScriptId = CInt(strval(0).Trim)
                            End If
                            If Not strval(1) Is Nothing AndAlso strval(1).Trim.Length > 0 Then
                                intExchangeId = CInt(strval(1).Trim)
                            End If
                            If Not strval(2) Is Nothing AndAlso strval(2).Trim.Length > 0 Then
                                intMarketId = CInt(strval(2).Trim)
                            End If
                        End If

                        ' Price adjustments depend on the screen. The MCX and NCDEX rules apply
                        ' only to screens other than trades, orders and net position. Example for
                        ' MCX: lot 10, numerator 1, denominator 1 and tmpval 50000 give 10 * 50000
                        ' / 100 = 5000.
                        If blnPriceGiven Then
                            If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES Then
                                If intExchangeId = Constants.General.EX_NSE_VALUE AndAlso intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    DispVal = CStr(tmpval)
                                ElseIf intExchangeId = UtilEMS.GetExchangeId(Constants.General.EX_USE) AndAlso intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    objscriptBean = ContractsHelper.gobjContracts.GetScript(intExchangeId, intScriptId, intMarketId)
                                    If Not objscriptBean Is Nothing Then
                                        DispVal = CStr(tmpval * CType(objscriptBean, Utilities.ContractBase).BoardLotQuantity / intConversion10000)
                                    End If
                                ElseIf intMarketId = Constants.General.MKT_EQUITY_VALUE OrElse intMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    DispVal = CStr(tmpval)
                                End If
                            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER Then
                                If intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    If intExchangeId = Constants.General.EX_NSE_VALUE Then
                                        DispVal = CStr(tmpval)
                                    ElseIf intExchangeId = UtilEMS.GetExchangeId(Constants.General.EX_USE) Then
                                        objscriptBean = ContractsHelper.gobjContracts.GetScript(intExchangeId, intScriptId, intMarketId)
                                        If Not objscriptBean Is Nothing Then
                                            DispVal = CStr(tmpval * CType(objscriptBean, Utilities.ContractBase).BoardLotQuantity / intConversion10000)
                                        End If
                                    End If
                                End If
                            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION OrElse mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED Then
                                If intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                    If intExchangeId <> Constants.General.EX_NSE_VALUE Then
                                        objscriptBean = ContractsHelper.gobjContracts.GetScript(intExchangeId, intScriptId, intMarketId)
                                        If Not objscriptBean Is Nothing Then
                                            DispVal = CStr(tmpval * CType(objscriptBean, Utilities.ContractBase).BoardLotQuantity / intConversion10000)
                                            DispVal = CStr(CDbl(DispVal) / 100)
                                        End If
                                    ElseIf intExchangeId = Constants.General.EX_NSE_VALUE Then
                                        ' NSE currency on net position: tmpval * 1000 / 10000,
                                        ' then / 100. For example, 20000 gives 2000 and then 20.
                                        DispVal = CStr(tmpval * 1000 / intConversion10000)
                                        DispVal = CStr(CDbl(DispVal) / 100)
                                    End If
                                ElseIf intMarketId = Constants.General.MKT_EQUITY_VALUE OrElse intMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    ' Equity and derivatives on net position: tmpval / 10000.
                                    DispVal = CStr(tmpval / intConversion10000)
                                End If
                            ElseIf intExchangeId = Constants.General.EX_MCX_VALUE AndAlso intMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                objscriptBean = ContractsHelper.gobjContracts.GetScript(intExchangeId, intScriptId, intMarketId)

                                If Not objscriptBean Is Nothing Then

                                    lngBoardLotQty = CType(objscriptBean, Utilities.ContractBase).BoardLotQuantity
                                    lngNumerator = CType(objscriptBean, Utilities.ContractBase).Numerator
                                    lngDenomintor = CType(objscriptBean, Utilities.ContractBase).Denominator
                                    DispVal = CStr((lngBoardLotQty * lngNumerator * tmpval) / (lngDenomintor * intConversion100))

                                End If
                            ElseIf intExchangeId = Constants.General.EX_NCDEX_VALUE Then
                                objscriptBean = ContractsHelper.gobjContracts.GetScript(intExchangeId, intScriptId, intMarketId)

                                If Not objscriptBean Is Nothing Then

                                    lngBoardLotQty = CType(objscriptBean, Utilities.ContractBase).BoardLotQuantity
                                    lngNumerator = CType(objscriptBean, Utilities.ContractBase).Numerator
                                    lngDenomintor = CType(objscriptBean, Utilities.ContractBase).Denominator
                                    DispVal = CStr((tmpval * lngNumerator) / (lngDenomintor * intConversion100))

                                End If

                            End If
                        End If

                        ' Fetches the current LTP and contract data. The result is then (amount -
                        ' token * LTP * lot) divided by a factor, or the amount alone when the LTP
                        ' is 0 or below. Example for equity on net position: (1000000 - 10 *
                        ' 50000) / 100 = 5000. The lot size is loaded only for markets other than
                        ' equity, and it is 1000 for EX_NSE_VALUE.
                        If blnAmountGiven Then
                            objLTP = ZALRORO.CurrentMarketByPrice.GetLTP(ContractsHelper.objAppSocket, ContractsHelper.objAppLogin.UserId, intExchangeId, intMarketId, intScriptId, False)

                            lngLTP = Convert.ToInt64(objLTP.LTP)

                            If intMarketId <> Constants.General.MKT_EQUITY_VALUE Then
                                objscriptBean = ContractsHelper.gobjContracts.GetScript(intExchangeId, intScriptId, intMarketId)
                                If Not objscriptBean Is Nothing Then
                                    If intExchangeId <> Constants.General.EX_NSE_VALUE Then
                                        lngBoardLotQty = CType(objscriptBean, Utilities.ContractBase).BoardLotQuantity
                                    ElseIf intExchangeId = Constants.General.EX_NSE_VALUE Then
                                        lngBoardLotQty = 1000
                                    End If
                                    lngNumerator = CType(objscriptBean, Utilities.ContractBase).Numerator
                                    lngDenomintor = CType(objscriptBean, Utilities.ContractBase).Denominator
                                End If
                            End If

                            ' EX_USE currency: amount / 10000000 * 100 when there is no LTP;
                            ' otherwise (amount - token * LTP * lot) / 10000000 * 10.
                            If intExchangeId = UtilEMS.GetExchangeId(Constants.General.EX_USE) AndAlso intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                If lngLTP <= 0 Then
                                    DispVal = CStr(lngAmount / dblConversion * 100)
                                Else
                                    DispVal = CStr((lngAmount - GetScripToken * lngLTP * lngBoardLotQty) / dblConversion * 10)
                                End If

                            ElseIf intExchangeId = Constants.General.EX_MCX_VALUE AndAlso intMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                                If lngLTP <= 0 Then
                                    DispVal = CStr((lngBoardLotQty * lngNumerator * lngAmount) / (lngDenomintor * intConversion100))
                                Else
                                    ' The effective lot is lot * numerator / denominator, rounded
                                    ' by CLng. For example, lot 100 with 1/10 gives 10. An amount
                                    ' of 600000, token 2 and LTP 25000 then give (600000 - 500000)
                                    ' / 10000 = 10.
                                    lngBoardLotQty = CLng((lngBoardLotQty * lngNumerator) / lngDenomintor)
                                    DispVal = CStr((lngAmount - GetScripToken * lngLTP * lngBoardLotQty) / intConversion10000)
                                End If

                            ElseIf intExchangeId = Constants.General.EX_NCDEX_VALUE Then
                                If lngLTP <= 0 Then
                                    DispVal = CStr((lngAmount * lngNumerator) / (lngDenomintor * intConversion100))
                                Else
                                    ' NCDEX uses numerator / denominator as the lot, ignoring the
                                    ' board lot quantity.
                                    lngBoardLotQty = CLng(lngNumerator / lngDenomintor)
                                    DispVal = CStr((lngAmount - GetScripToken * lngLTP * lngBoardLotQty) / intConversion10000)
                                End If

                            ElseIf (mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION OrElse mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED) AndAlso (intMarketId = Constants.General.MKT_EQUITY_VALUE OrElse intMarketId = Constants.General.MKT_DERIVATIVE_VALUE) Then
                                If lngLTP <= 0 Then
                                    DispVal = CStr(lngAmount / intConversion100)
                                Else
                                    DispVal = CStr((lngAmount - GetScripToken * lngLTP) / intConversion100)
                                End If
                            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse intMarketId = Constants.General.MKT_EQUITY_VALUE OrElse intMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                                If lngLTP <= 0 Then
                                    DispVal = CStr(lngAmount / intConversion100)
                                Else
                                    DispVal = CStr((lngAmount - GetScripToken * lngLTP) / intConversion10000)
                                End If
                            End If
                        End If

                        ' LTP mode: LTP * 10 / 10000000 for currency on EX_USE or EX_NSE_VALUE,
                        ' otherwise LTP / 10000. For example, 825000 gives 82.5, or 0.825 for
                        ' currency.
                        If blnFourDecimalPlaces Then
                            objLTP = ZALRORO.CurrentMarketByPrice.GetLTP(ContractsHelper.objAppSocket, ContractsHelper.objAppLogin.UserId, intExchangeId, intMarketId, intScriptId, False)
                            lngLTP = Convert.ToInt64(objLTP.LTP)

                            If intExchangeId = UtilEMS.GetExchangeId(Constants.General.EX_USE) AndAlso intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                DispVal = CStr(lngLTP * 10 / dblConversion)
                            ElseIf intExchangeId = Constants.General.EX_NSE_VALUE AndAlso intMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                                DispVal = CStr(lngLTP * 10 / dblConversion)
                            Else
                                DispVal = CStr(lngLTP / intConversion10000)
                            End If
                        End If
                    End If
                    Return DispVal
                Catch ex As Exception
                End Try
            End SyncLock
            ' Reached only when an exception was swallowed inside the lock.
            Return ScreensConstants.UtilityConstants.blankString
        End Function

        ''' <summary>
        ''' Builds the column editor's text: showColumns, the record count, then records. The user's
        ''' saved rows come first: every stored column, then the display name, the removable flag
        ''' and a selected marker. Master fields not shown come next as placeholders. Any failure
        ''' returns "False".
        ''' </summary>
        Public Function GetPreEditUserScreenFields() As String

            Dim iStrBuf As StringBuilder = New StringBuilder
            Dim iiCmnd As Finisar.SQLite.SQLiteCommand
            Dim iStrQuery As String
            Dim iDataReader As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim iintTotalFields As Integer
            Dim iintFieldCount As Integer
            Dim iintOffset As Integer
            Dim iScreenField As ScreenField
            Dim iScreenField1 As ScreenField
            Dim iHTCombinedFieldsLocal As Hashtable = New Hashtable


            Try
                ' Defaults are seeded when the user has no active rows, so a user without a saved
                ' layout sees the default fields as selected. Removals made through
                ' RemoveUserScreenFields are not applied here.
                Me.GetScreen()
                Me.GetScreenFields()
                If Not Me.CheckIfSummaryTypeTable() Then Me.UpdateUserSettings()
                Me.LoadUserScreenFields()


                iStrQuery = "SELECT " + " * FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS + " WHERE " _
                         + Constants.UserScreenFieldBean.f_UsId + " = " + CStr(mintUsId) + " AND " _
                         + Constants.UserScreenFieldBean.f_ScrId + " = " + CStr(mintScreenId) + " AND " _
                         + Constants.UserScreenFieldBean.f_RowState + " = 1 ORDER BY " _
                         + Constants.UserScreenFieldBean.f_Position


                iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand()

                iiCmnd.CommandText = iStrQuery

                iDataReader = iiCmnd.ExecuteReader


                If Not iDataReader Is Nothing Then

                    While iDataReader.Read

                        iintTotalFields = iDataReader.FieldCount

                        If iStrBuf.Length > 0 Then
                            iStrBuf.Append(Constants.StockConstants.RECORDSEPARATOR)
                        End If

                        For iintOffset = 0 To iintTotalFields - 1
                            iStrBuf.Append(LocalDbUtility.GetStringValue(iDataReader.Item(iintOffset)))
                            iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        Next

                        ' Every saved SFId must exist in the master hashtable. Otherwise
                        ' iScreenField is Nothing, the next line throws, and the whole method
                        ' returns "False".
                        iScreenField = CType(Me.mHTData(iDataReader.Item(Constants.UserScreenFieldBean.f_SfId)), ScreenField)

                        iStrBuf.Append(iScreenField.DisplayName)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)

                        If iScreenField.IsRemovable = True Then
                            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnTrue)
                        Else
                            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnFalse)
                        End If

                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnTrue)

                        iintFieldCount += 1

                    End While

                End If


                For iintOffset = 0 To Me.mArrDisplayFields.Count - 1

                    iScreenField1 = CType(Me.mArrDisplayFields(iintOffset), ScreenField)
                    ' Keyed by SFId so the next loop can skip fields already on the user's list.
                    iHTCombinedFieldsLocal.Add(iScreenField1.SFId, iScreenField1)

                Next

                iScreenField1 = Nothing

                For iintOffset = 0 To Me.mArrScreenFields.Count - 1
                    iScreenField = CType(Me.mArrScreenFields(iintOffset), ScreenField)
                    If Not iHTCombinedFieldsLocal.Contains(iScreenField.SFId) Then
                        iintFieldCount += 1
                        ' Placeholder layout: fields 0 to 2 blank, 3 screen id, 4 SFId, 5
                        ' position, 6 to 11 blank, 12 width, 13 and 14 blank, 15 display name, 16
                        ' removable, 17 default. The insert statements write 15 values, so saved
                        ' rows with 15 columns line up with this layout in fields 15 to 17.
                        iStrBuf.Append(Constants.StockConstants.RECORDSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(mintScreenId)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(iScreenField.SFId)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(iScreenField.Position)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(iScreenField.Width)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        iStrBuf.Append(iScreenField.DisplayName)
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If iScreenField.IsRemovable = True Then
                            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnTrue)
                        Else
                            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnFalse)
                        End If
                        iStrBuf.Append(Constants.StockConstants.COLUMNSEPARATOR)
                        If iScreenField.IsDefault = True Then
                            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnTrue)
                        Else
                            iStrBuf.Append(ScreensConstants.DisplayColumnNamesConstants.blnFalse)
                        End If
                    End If
                Next


                ' The count covers both saved rows and placeholders and sits ahead of the first
                ' record separator.
                Return ScreensConstants.DisplayColumnNamesConstants.showColumns + CStr(iintFieldCount) + Constants.StockConstants.RECORDSEPARATOR + iStrBuf.ToString


            Catch e As Exception
                Logger.WriteLog(ScreensConstants.LogMessageConstants.UPDATING_SCREEN_LAYOUT_LOCAL_DB + e.Message)
                Return CStr(False)
            Finally


                ' Any rows left unread are drained before the reader is closed, whether the method
                ' succeeded or failed.
                If iDataReader Is Nothing = False Then

                    If iDataReader.IsClosed = False Then

                        While iDataReader.Read

                        End While

                        iDataReader.Close()
                    End If
                    iDataReader = Nothing
                End If
                iiCmnd = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Parses the editor text, where field 2 of record 0 is the number of records. It deletes
        ''' all rows for this screen from the user database, then reinserts records 1 to N with new
        ''' ids starting after the current maximum. For example, if MAX is 40 after the delete,
        ''' three records get ids 41, 42 and 43.
        ''' </summary>
        Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
            Dim iStrRecord As RecordSplitter.RecordHelper
            Dim intLastId As Integer
            Dim intRecordCounter As Integer
            Dim itesmArr As String()
            Dim iiCmnd As Finisar.SQLite.SQLiteCommand = Nothing

            Try
                iStrRecord = New RecordSplitter.RecordHelper(pstrUSFRecords)

                ' A blank count means zero records, so the screen's rows are deleted and none are
                ' inserted.
                If iStrRecord.getField(0, 2).Trim.Length = 0 Then
                    intLastId = 0
                Else
                    intLastId = CInt(iStrRecord.getField(0, 2))
                End If

                iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand

                ' The delete is committed in its own transaction before the inserts begin, so a
                ' later failure rolls back only the inserts.
                Me.mobjUserScreenFieldConn.BeginTransaction()

                iiCmnd.CommandText = "DELETE FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS + " WHERE " + Constants.UserScreenFieldBean.f_ScrId + " = " + CStr(Me.mintScreenId)
                iiCmnd.ExecuteNonQuery()

                iiCmnd.Transaction.Commit()

                Dim currentId As Object
                currentId = Nothing
                Try
                    Dim command As String
                    command = "SELECT MAX(" + Constants.UserScreenFieldBean.f_Id + ")" + " FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS
                    iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand
                    iiCmnd.CommandText = command
                    currentId = iiCmnd.ExecuteScalar
                    ' MAX over an empty table returns DBNull, which is treated as 0, so the first
                    ' id is 1.
                    If currentId Is DBNull.Value Then
                        currentId = 0
                    End If
                Catch ex As Exception
                End Try

                Me.mobjUserScreenFieldConn.BeginTransaction()

                For intRecordCounter = 1 To intLastId
                    itesmArr = iStrRecord.getRecord(intRecordCounter)
                    ' A blank id marks a record added in the editor. Both kinds of record get the
                    ' next sequential id, so old ids are not kept.
                    If itesmArr(0).Trim.Length = 0 Then
                        currentId = currentId + 1
                        itesmArr(0) = currentId
                        itesmArr(1) = mintUsId
                        itesmArr(14) = 1
                        itesmArr(7) = LocalDbUtility.GetSQLDateValue(Now).Replace(ScreensConstants.UtilityConstants.DoubleQuote, ScreensConstants.UtilityConstants.blankString)
                    Else
                        currentId = currentId + 1
                        itesmArr(0) = currentId
                    End If
                    ' Non-integer text in fields 0, 3, 4, 5 or 12 makes ToSqlIntegerLiteral throw.
                    ' The insert transaction is then rolled back and the exception is rethrown to
                    ' the caller.
                    iiCmnd.CommandText = GenerateSQLInsertCommand(itesmArr)
                    iiCmnd.ExecuteNonQuery()

                Next


                If Not iiCmnd Is Nothing AndAlso Not iiCmnd.Transaction Is Nothing Then iiCmnd.Transaction.Commit()
            Catch ex As Exception
                If Not iiCmnd Is Nothing AndAlso Not iiCmnd.Transaction Is Nothing Then iiCmnd.Transaction.Rollback()
                Logger.WriteLog(ScreensConstants.LogMessageConstants.UPDATING_SCREEN_LAYOUT_LOCAL_DB + ex.Message)
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Writes 15 values: id, user, section, screen id (field 3), SFId (field 4), position
        ''' (field 5), user again, the current time, four null fields, width (field 12) and two null
        ''' fields. INSERT OR REPLACE overwrites any row that already has the same id.
        ''' </summary>
        Private Function GenerateSQLInsertCommand(ByVal pstrFields() As String) As String
            Dim iStrBuf As StringBuilder = New StringBuilder

            iStrBuf.Append("INSERT OR REPLACE " + " INTO " + Constants.General.TABLE_USER_SCREEN_FIELDS + " VALUES (")
            iStrBuf.Append(ToSqlIntegerLiteral(pstrFields(0)))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(CStr(mintUsId))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(CStr(mintSectionId))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(ToSqlIntegerLiteral(pstrFields(3)))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(ToSqlIntegerLiteral(pstrFields(4)))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(ToSqlIntegerLiteral(pstrFields(5)))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(CStr(mintUsId))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(LocalDbUtility.GetSQLDateValue(Now))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(DatabaseConstants.NULLFIELD)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(DatabaseConstants.NULLFIELD)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(DatabaseConstants.NULLFIELD)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(DatabaseConstants.NULLFIELD)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(ToSqlIntegerLiteral(pstrFields(12)))
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(DatabaseConstants.NULLFIELD)
            iStrBuf.Append(DatabaseConstants.ColumnSeparator)
            iStrBuf.Append(DatabaseConstants.NULLFIELD)
            iStrBuf.Append(DatabaseConstants.InsertColumnTrailor)

            Return iStrBuf.ToString
        End Function

        ''' <summary>
        ''' Accepts only an optional leading sign and digits, after trimming, in the invariant
        ''' culture. For example, " -12 " gives "-12", while "1,000" or "12.0" throws
        ''' FormatException. The output holds nothing but an integer.
        ''' </summary>
        Private Shared Function ToSqlIntegerLiteral(ByVal pstrValue As String) As String
            Dim lngValue As Long = Long.Parse(pstrValue.Trim, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture)
            Return lngValue.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function


        ''' <summary>
        ''' Reads the active screens row for this screen id. It runs only when no table expression
        ''' is loaded or the force flag is set. It returns True after a successful query, even when
        ''' no row was found (the table is then blank), and False when it skipped or failed.
        ''' </summary>
        Private Function GetScreen() As Boolean
            Dim iDataAdapter As Finisar.SQLite.SQLiteDataAdapter = Nothing
            Dim iStrQuery As String
            Dim iICmnd As Finisar.SQLite.SQLiteCommand
            Dim iDataSet As System.Data.DataSet = New System.Data.DataSet

            If mstrScreensTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then

                Try

                    iStrQuery = "SELECT " _
                                + " * FROM " + Constants.General.TABLE_SCREENS _
                                + " WHERE " + Constants.ScreenBean.f_Id _
                                + " = " + CStr(mintScreenId) + " AND " _
                                + Constants.ScreenBean.f_RowState + " = " + DatabaseConstants.RowState.ACTIVE

                    iICmnd = Me.mobjScreensConn.CreateCommand
                    iICmnd.CommandText = iStrQuery

                    ' Filling under the connection lock serialises reads with other screens that
                    ' share this connection.
                    SyncLock mobjScreensConn
                        iDataAdapter = New Finisar.SQLite.SQLiteDataAdapter(iICmnd)
                        iDataAdapter.Fill(iDataSet)
                    End SyncLock

                    Dim iRowsColl As System.Data.DataRowCollection = iDataSet.Tables(0).Rows
                    Dim iColumnsColl As System.Data.DataColumnCollection = iDataSet.Tables(0).Columns

                    ' Both values are cleared first, so a missing row leaves them blank and
                    ' GetScreen runs again next time.
                    Me.mstrScreensTable = ScreensConstants.UtilityConstants.blankString
                    Me.mstrWhereExpr = ScreensConstants.UtilityConstants.blankString

                    If Not iRowsColl Is Nothing AndAlso iRowsColl.Count > 0 Then

                        Dim iRow As System.Data.DataRow = iRowsColl.Item(0)

                        Me.mstrScreensTable = CStr(iRow.Item(Constants.ScreenBean.f_Tables))

                        If Me.mstrScreensTable.Trim.Length > 0 Then
                            ' The stored expression is upper-cased and its markers are rewritten
                            ' before it is used after FROM.
                            Me.mstrScreensTable = ScreenField.ConvertFunctionsToSqliteFormat(mstrScreensTable)
                        End If


                        Me.mstrWhereExpr = CStr(iRow.Item(Constants.ScreenBean.f_WhereClause))

                        ' The summary column is optional, so its presence is checked before it is
                        ' read. DBNull counts as False.
                        Me.mblnSummaryTypeFlag = CheckForColumn(iColumnsColl, DatabaseConstants.ScreenBean.f_SummaryApplicable)

                        If Me.mblnSummaryTypeFlag Then

                            If Not IsDBNull(iRow.Item(DatabaseConstants.ScreenBean.f_SummaryApplicable)) Then
                                Me.mblnSummaryType = Convert.ToBoolean(iRow.Item(DatabaseConstants.ScreenBean.f_SummaryApplicable))
                            Else
                                Me.mblnSummaryType = False
                            End If
                        End If
                    End If
                    Return True
                Catch e As Exception
                    Logger.WriteLog(ScreensConstants.LogMessageConstants.GETTING_SCREEN_DATA + e.Message)
                    Return False
                Finally
                    If iDataSet Is Nothing = False Then
                        iDataSet.Clear()
                        iDataSet.Dispose()
                    End If
                    If iDataAdapter Is Nothing = False Then iDataAdapter.Dispose()

                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns the display list object itself, so a caller that changes it changes this
        ''' screen's layout.
        ''' </summary>
        Public ReadOnly Property GetUserScreenFields() As ArrayList
            Get
                Return mArrDisplayFields
            End Get
        End Property

        ''' <summary>
        ''' Returns 0 when the display list is Nothing, by catching the exception.
        ''' </summary>
        Private Function GetCountOfDisplayFields() As Integer
            Dim iIntCount As Integer
            Try
                iIntCount = mArrDisplayFields.Count

            Catch En As Exception
                iIntCount = 0
            End Try
            Return iIntCount
        End Function

        ''' <summary>
        ''' Compares column names case-insensitively, trimming the requested name but not the
        ''' table's names. For example, " summary " matches a column named SUMMARY.
        ''' </summary>
        Private Shared Function CheckForColumn(ByVal pobjColumnCollection As System.Data.DataColumnCollection, ByVal pstrColumn As String) As Boolean
            Dim iInt As Integer
            For iInt = 0 To pobjColumnCollection.Count - 1
                If pobjColumnCollection.Item(iInt).ToString.ToUpper = pstrColumn.ToUpper.Trim Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Loads the active master fields in position order and rebuilds both the list and the
        ''' hashtable. It is skipped when fields are already loaded and the force flag is off. A row
        ''' that fails is logged and left out, so the list may be shorter than the table.
        ''' </summary>
        Private Function GetScreenFields() As Boolean
            Dim istrQuery As String
            Dim iObjDataAdapter As Finisar.SQLite.SQLiteDataAdapter = Nothing
            Dim iDataSet As System.Data.DataSet = New System.Data.DataSet
            Dim iiCmnd As Finisar.SQLite.SQLiteCommand

            If mArrScreenFields Is Nothing OrElse mArrScreenFields.Count = 0 OrElse gbln_ForceFullDatabase_Search Then

                Try
                    istrQuery = "SELECT " _
                                + " * FROM " + Constants.General.TABLE_SCREEN_FIELDS _
                                + " WHERE " + Constants.ScreenFieldBean.f_ScrId _
                                + " = " + CStr(mintScreenId) + " AND " _
                                + Constants.ScreenFieldBean.f_RowState _
                                + " = " + DatabaseConstants.RowState.ACTIVE _
                                + " ORDER BY " + Constants.ScreenFieldBean.f_Position


                    iiCmnd = Me.mobjScreensConn.CreateCommand

                    iiCmnd.CommandText = istrQuery

                    SyncLock mobjScreensConn
                        'Fill DataSet with records from database
                        iObjDataAdapter = New Finisar.SQLite.SQLiteDataAdapter(iiCmnd)
                        iObjDataAdapter.Fill(iDataSet)
                    End SyncLock

                    'extract column and field info from dataset
                    Dim iObjRowsColl As System.Data.DataRowCollection = iDataSet.Tables(0).Rows
                    Dim iObjColumnsColl As System.Data.DataColumnCollection = iDataSet.Tables(0).Columns
                    Dim iObjRow As System.Data.DataRow
                    Dim lObjScreenField As ScreenField
                    Dim lStrRowState As String


                    'load into arraylist
                    If Not iObjRowsColl Is Nothing AndAlso Not iObjColumnsColl Is Nothing Then

                        mArrScreenFields = New ScreenFieldsArraylist
                        mHTData = New Hashtable

                        'Check wether the new Column exists in the table

                        mblnDefaultValueFlag = CheckForColumn(iObjColumnsColl, DatabaseConstants.ScreenFieldBean.f_DefaultValue)

                        For Each iObjRow In iObjRowsColl
                            Try
                                ' The function type comes from the default value column only for
                                ' summary screens whose table has that column; all other fields
                                ' get a blank.
                                If mblnSummaryType Then
                                    If mblnDefaultValueFlag = False Then
                                        lStrRowState = ScreensConstants.UtilityConstants.blankString
                                    ElseIf Not IsDBNull(iObjRow.Item(DatabaseConstants.ScreenFieldBean.f_DefaultValue)) Then
                                        lStrRowState = CStr(iObjRow.Item(DatabaseConstants.ScreenFieldBean.f_DefaultValue))
                                    Else
                                        lStrRowState = ScreensConstants.UtilityConstants.blankString
                                    End If
                                Else
                                    lStrRowState = ScreensConstants.UtilityConstants.blankString
                                End If

                                lObjScreenField = New ScreenField( _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_ScrId)), _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_Id)), _
                                        CStr(iObjRow.Item(Constants.ScreenFieldBean.f_Name)), _
                                        CStr(iObjRow.Item(Constants.ScreenFieldBean.f_DisplayName)), _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_DataType)), _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_Type)), _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_Width)), _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_Precision)), _
                                        CInt(iObjRow.Item(Constants.ScreenFieldBean.f_Position)), _
                                        LocalDbUtility.GetStringValue(iObjRow.Item(DatabaseConstants.ScreenFieldBean.f_Field3)), _
                                        LocalDbUtility.GetStringValue(iObjRow.Item(DatabaseConstants.ScreenFieldBean.f_Field4)), _
                                        LocalDbUtility.GetStringValue(lStrRowState))

                                ' Field1 is stored as the market watch type, and blanks are
                                ' normalised by the property setter.
                                lObjScreenField.MarketWatchType = LocalDbUtility.GetStringValue(iObjRow.Item(Constants.ScreenFieldBean.f_Field1))

                                mArrScreenFields.Add(lObjScreenField)
                                ' The field is added to the list before the hashtable. A repeated
                                ' id throws at this point, so that field ends up in the list but
                                ' not in the hashtable.
                                mHTData.Add(iObjRow.Item(Constants.ScreenFieldBean.f_Id), lObjScreenField)

                            Catch ex As Exception
                                Logger.WriteLog(ScreensConstants.LogMessageConstants.UNABLE_CREATE_SCREEN_OBJ + ex.Message)
                            End Try
                        Next

                    End If
                    Return True
                Catch e As Exception
                    Logger.WriteLog(ScreensConstants.LogMessageConstants.finer_ERROR_GETTING_SCREEN_FIELD_INFO + e.Message)
                    Return False
                Finally
                    If iDataSet Is Nothing = False Then
                        iDataSet.Clear()
                        iDataSet.Dispose()
                    End If

                    If iObjDataAdapter Is Nothing = False Then iObjDataAdapter.Dispose()
                    iiCmnd = Nothing
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Reads the user's active rows in position order. For each SFId found in the master
        ''' hashtable, it builds a ScreenField with the master's name, types and Field3/Field4, and
        ''' the user row's screen id, position and width (from the row's Field3 column). With no
        ''' rows, the previous display list is kept.
        ''' </summary>
        Private Function LoadUserScreenFields() As Boolean
            Dim iStrQuery As String
            Dim iiCmnd As Finisar.SQLite.SQLiteCommand
            Dim iDataAdapter As Finisar.SQLite.SQLiteDataAdapter = Nothing
            Dim iDataSet As System.Data.DataSet = New System.Data.DataSet

            Try
                iStrQuery = "SELECT " _
                            + " * FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS _
                            + " WHERE " + Constants.UserScreenFieldBean.f_UsId _
                            + " = " + CStr(mintUsId) + " AND " _
                            + Constants.UserScreenFieldBean.f_ScrId _
                            + " = " + CStr(mintScreenId) + " AND " _
                            + Constants.UserScreenFieldBean.f_RowState _
                            + " = 1 ORDER BY " + Constants.UserScreenFieldBean.f_Position

                iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand
                iiCmnd.CommandText = iStrQuery

                SyncLock mobjUserScreenFieldConn
                    iDataAdapter = New Finisar.SQLite.SQLiteDataAdapter(iiCmnd)
                    iDataAdapter.Fill(iDataSet)
                End SyncLock

                Dim iRowsColl As System.Data.DataRowCollection = iDataSet.Tables(0).Rows
                Dim iColumnsColl As System.Data.DataColumnCollection = iDataSet.Tables(0).Columns

                If Not iRowsColl Is Nothing AndAlso Not iColumnsColl Is Nothing AndAlso iRowsColl.Count > 0 AndAlso iColumnsColl.Count > 0 Then

                    mArrDisplayFields = New ArrayList

                    For Each iRow As System.Data.DataRow In iRowsColl
                        Dim iScreenField, iUserScreenField As ScreenField

                        ' A saved SFId that is missing from the master fields gives Nothing, and
                        ' that row is skipped without logging.
                        iScreenField = CType(mHTData(iRow.Item(Constants.UserScreenFieldBean.f_SfId)), ScreenField)
                        Try
                            If Not iScreenField Is Nothing Then
                                iUserScreenField = New ScreenField( _
                                        CInt(iRow.Item(Constants.UserScreenFieldBean.f_ScrId)), _
                                        iScreenField.SFId, _
                                        iScreenField.Name, _
                                        iScreenField.DisplayName, _
                                        iScreenField.DataType, _
                                        iScreenField.SFType, _
                                        CInt(LocalDbUtility.GetStringValue(iRow.Item(Constants.UserScreenFieldBean.f_Field3))), _
                                        iScreenField.Precision, _
                                        CInt(iRow.Item(Constants.UserScreenFieldBean.f_Position)), _
                                        iScreenField.Field3, _
                                        iScreenField.Field4, _
                                        LocalDbUtility.GetStringValue(iScreenField.FunctionType))

                                mArrDisplayFields.Add(iUserScreenField)
                            End If
                        Catch ex As Exception
                            Logger.WriteLog(ScreensConstants.LogMessageConstants.UNABLE_CREATE_USER_SCREEN_OBJ + ex.Message)
                        End Try
                    Next

                End If
                Return True
            Catch e As Exception
                Logger.WriteLog(ScreensConstants.LogMessageConstants.ERROR_GETTING_USER_SCREEN_FIELD_INFO + e.Message)
                Return False
            Finally
                If iDataSet Is Nothing = False Then
                    iDataSet.Clear()
                    iDataSet.Dispose()
                End If

                If iDataAdapter Is Nothing = False Then iDataAdapter.Dispose()
                iiCmnd = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Inserts a user row for each default master field, or for every field on the VIEW_TRADES
        ''' screen. Each statement takes the next id from MAX + 1 and runs before the next one is
        ''' built. Failed statements are logged and skipped. Returns False when there are no master
        ''' fields.
        ''' </summary>
        Private Function UpdateUserSettings() As Boolean

            Dim iStrDbStmnt As String
            Dim iiObjField As ScreenField
            Dim iIntLastId As Integer
            Dim iiCmnd As Finisar.SQLite.SQLiteCommand = Nothing

            Try

                iIntLastId = mArrScreenFields.Count

                If iIntLastId > 0 Then

                    iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand

                    SyncLock mobjUserScreenFieldConn

                        For i As Integer = 0 To iIntLastId - 1

                            iiObjField = CType(mArrScreenFields.Item(i), ScreenField)

                            ' IsDefault reads a flag digit from the field's type value.
                            If iiObjField.IsDefault OrElse mintScreenId = ScreensConstants.VIEW_TRADES Then

                                iStrDbStmnt = GenerateSQLInsertCommand(iiObjField)

                                Try
                                    iiCmnd.CommandText = iStrDbStmnt
                                    iiCmnd.ExecuteNonQuery()
                                Catch e As Exception
                                    Logger.WriteLog(ScreensConstants.LogMessageConstants.UNABLE_TO_UPDATE_DB + iStrDbStmnt)
                                End Try

                            End If

                        Next

                    End SyncLock
                    iiCmnd = Nothing

                    Return True
                Else
                    Return False
                End If

            Catch e As Exception
                Logger.WriteLog(ScreensConstants.LogMessageConstants.UNABLE_TO_UPDATE_SCREEN_DB + e.Message)
                If Not iiCmnd Is Nothing AndAlso Not iiCmnd.Transaction Is Nothing Then iiCmnd.Transaction.Rollback()
                Return False
            Finally
                iiCmnd = Nothing
            End Try

        End Function


        ''' <summary>
        ''' Queries MAX(id) + 1 on every call, so each statement must run before the next one is
        ''' built; otherwise two statements get the same id and INSERT OR REPLACE keeps only one.
        ''' For example, MAX 40 gives 41, and after that insert the next call gives 42. Any failure
        ''' returns a blank statement.
        ''' </summary>
        Private Function GenerateSQLInsertCommand(ByRef pobjInsertObj As ScreenField) As String
            Dim istrDBStmnt As StringBuilder = New StringBuilder

            ' Obtain last inserted Id.
            Dim istrQuery As String
            Dim iintLastId As Object
            Dim iiCmnd As Finisar.SQLite.SQLiteCommand = Nothing


            Try
                istrQuery = "SELECT MAX(" + Constants.UserScreenFieldBean.f_Id + ")" + " FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS
                iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand
                iiCmnd.CommandText = istrQuery
                iintLastId = iiCmnd.ExecuteScalar
                If iintLastId Is DBNull.Value Then
                    iintLastId = 0
                End If
                iintLastId = iintLastId + 1

                istrDBStmnt.Append("INSERT OR REPLACE " + " INTO " + DatabaseConstants.TABLE_USER_SCREEN_FIELDS + " VALUES (")
                istrDBStmnt.Append(iintLastId)
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(CStr(mintUsId))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(CStr(mintSectionId))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(CStr(mintScreenId))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(CStr(pobjInsertObj.SFId))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(CStr(pobjInsertObj.Position))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(CStr(mintUsId))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(LocalDbUtility.GetSQLDateValue(Now))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(DatabaseConstants.NULLFIELD)
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(DatabaseConstants.NULLFIELD)
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(DatabaseConstants.NULLFIELD)
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(DatabaseConstants.NULLFIELD)
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(LocalDbUtility.GetSQLStringValue(CStr(pobjInsertObj.Width)))
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(DatabaseConstants.NULLFIELD)
                istrDBStmnt.Append(DatabaseConstants.ColumnSeparator)
                istrDBStmnt.Append(DatabaseConstants.NULLFIELD)
                istrDBStmnt.Append(DatabaseConstants.InsertColumnTrailor)

                Return istrDBStmnt.ToString

            Catch ex As Exception
                Return ScreensConstants.UtilityConstants.blankString
            Finally
                If Not iiCmnd Is Nothing Then
                    iiCmnd.Dispose()
                End If
                iiCmnd = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Builds SELECT_COLUMNS, one expression per display field joined by the column separator,
        ''' then FROM_TABLES, the table expression and WHERE. The caller's criteria and the screen's
        ''' where expression follow. Fields whose name both starts and ends with CONVERT_FUNC_BEG
        ''' select a stored expression instead of the name. Failures give a blank statement.
        ''' </summary>
        Private Function GenerateSql(Optional ByVal pstrExtraCriteria As String = "") As String

            Dim iintCounter As Integer
            Dim istrDisplayFields As StringBuilder = New StringBuilder
            Dim iintTotalCols As Integer
            Dim objScreenField As ScreenField

            Try
                iintTotalCols = mArrDisplayFields.Count
                istrDisplayFields.Append(ScreensConstants.SELECT_COLUMNS)

                'Loop through columns

                For iintCounter = 0 To iintTotalCols - 1

                    objScreenField = CType(mArrDisplayFields.Item(iintCounter), ScreenField)

                    If objScreenField.Name.Trim.StartsWith(ScreensConstants.CONVERT_FUNC_BEG) And objScreenField.Name.EndsWith(ScreensConstants.CONVERT_FUNC_BEG) Then
                        If objScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper() Then
                            Dim objTempScreenField As ScreenField = CType(mHTData.Item(CLng(objScreenField.SFId)), ScreenField)

                            If Not objTempScreenField Is Nothing Then
                                ' IDENTIFIER selects the master Field4 when the field's Field4
                                ' splits into more than 3 pipe-separated parts; otherwise it
                                ' selects the name with the markers removed. If the master lookup
                                ' finds nothing, no expression is added for the column, but the
                                ' separator still is.
                                If objScreenField.Field4.Trim.Split("|"c).Length > 3 Then
                                    istrDisplayFields.Append(objTempScreenField.Field4)
                                Else
                                    istrDisplayFields.Append(objScreenField.Name.Replace(ScreensConstants.CONVERT_FUNC_BEG, ScreensConstants.UtilityConstants.blankString))
                                End If
                            End If
                        ElseIf objScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper() OrElse objScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper() Then
                            Dim tempTrdr As String = objScreenField.Field3.Trim.ToUpper

                            ' A Field3 ending in TRDR_FIELD_ID loses its last two characters and
                            ' gets ID. A Field3 ending in ID gets ID_NAME appended. Anything else
                            ' is used as it stands.
                            If tempTrdr.EndsWith(ScreensConstants.TRDR_FIELD_ID) = True Then
                                tempTrdr = String.Concat(tempTrdr.Substring(0, tempTrdr.Length - 2), ScreensConstants.ID)
                                istrDisplayFields.Append(tempTrdr)
                            ElseIf tempTrdr.EndsWith(ScreensConstants.ID) = True Then
                                tempTrdr = String.Concat(tempTrdr, ScreensConstants.ID_NAME)
                                istrDisplayFields.Append(tempTrdr)
                            Else
                                istrDisplayFields.Append(objScreenField.Field3)
                            End If
                        ElseIf objScreenField.Name.Trim.ToUpper = ScreensConstants.LONG_FILL_PRICE.ToUpper OrElse objScreenField.Name.ToUpper = ScreensConstants.SHORT_FILL_PRICE.ToUpper OrElse objScreenField.Name.ToUpper = ScreensConstants.UPDATE_QTY_REMAINING OrElse objScreenField.Name.ToUpper = ScreensConstants.LTP Then
                            Dim pobjTempScreenField As ScreenField = CType(mHTData.Item(CLng(objScreenField.SFId)), ScreenField)
                            If Not pobjTempScreenField Is Nothing Then
                                istrDisplayFields.Append(pobjTempScreenField.Field4)
                            Else
                                istrDisplayFields.Append(ScreensConstants.BLANK)
                            End If
                        ElseIf Not objScreenField.Field3 = Nothing And Not objScreenField.Field3.Trim = ScreensConstants.UtilityConstants.blankString Then
                            istrDisplayFields.Append(objScreenField.Field3)
                        Else
                            istrDisplayFields.Append(ScreensConstants.BLANK)
                        End If
                    Else
                        istrDisplayFields.Append(objScreenField.Name)
                    End If
                    If Not iintTotalCols - 1 = iintCounter Then
                        istrDisplayFields.Append(ScreensConstants.DisplayColumnNamesConstants.columnSeparator)
                    End If
                Next

                ' The net position view also selects the exchange column, which GenerateData reads
                ' for StartOfDayPositions.
                If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                    istrDisplayFields.Append(ScreensConstants.EXCHANGE_FROM)
                End If

                'Loop through tables
                istrDisplayFields.Append(ScreensConstants.FROM_TABLES)
                istrDisplayFields.Append(mstrScreensTable + ScreensConstants.WHERE)

                'Where clause.
                If Not pstrExtraCriteria Is Nothing Then
                    If Not pstrExtraCriteria.Trim = ScreensConstants.UtilityConstants.blankString Then
                        istrDisplayFields.Append(ScreensConstants.DisplayColumnNamesConstants.columnSeparator)
                        istrDisplayFields.Append(pstrExtraCriteria)
                    End If
                End If

                If Not mstrWhereExpr Is Nothing Then
                    If Not mstrWhereExpr = ScreensConstants.UtilityConstants.blankString Then
                        If pstrExtraCriteria.Trim = ScreensConstants.UtilityConstants.blankString Then
                            istrDisplayFields.Append(ScreensConstants.DisplayColumnNamesConstants.columnSeparator)
                        Else
                            istrDisplayFields.Append(ScreensConstants.DisplayColumnNamesConstants.recordSeparator)
                        End If
                        istrDisplayFields.Append(mstrWhereExpr)
                    End If
                End If

                Return istrDisplayFields.ToString

            Catch e As Exception
                Logger.WriteLog(ScreensConstants.LogMessageConstants.GENERATING_QUERY_SCREEN + e.Message)
                Return ScreensConstants.UtilityConstants.blankString

            End Try

        End Function

        ''' <summary>
        ''' A thin wrapper over String.Replace, which replaces every occurrence.
        ''' </summary>
        Private Function ReplaceSubString(ByVal pstrOriginalString As String, ByVal pstrOldSubString As String, ByVal pstrNewSubString As String) As String

            Return pstrOriginalString.Replace(pstrOldSubString, pstrNewSubString)

        End Function

        ''' <summary>
        ''' Counts the user's active rows for this screen and returns True when there is at least
        ''' one. A failed query returns False, which leads the caller to seed default rows.
        ''' </summary>
        Private Function CheckIfSummaryTypeTable() As Boolean


            Dim iiCmnd As Finisar.SQLite.SQLiteCommand = Nothing
            Dim iStrQuery As String
            Dim iIntCount As Integer
            Try

                iStrQuery = "SELECT " _
                                       + " COUNT(*) FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS _
                                       + " WHERE " + Constants.UserScreenFieldBean.f_UsId _
                                       + " = " + CStr(mintUsId) + " AND " + Constants.UserScreenFieldBean.f_ScrId _
                                       + " = " + CStr(mintScreenId) + " AND " + Constants.UserScreenFieldBean.f_RowState _
                                       + " = " + DatabaseConstants.RowState.ACTIVE

                iiCmnd = Me.mobjUserScreenFieldConn.CreateCommand
                iiCmnd.CommandText = iStrQuery

                iIntCount = CInt(iiCmnd.ExecuteScalar)

                If iIntCount <= 0 Then
                    'NOT A SUMMARY TYPE

                    Return False
                Else
                    'ITS A SUMMARY TYPE
                    Return True
                End If

            Catch ex As Exception
                Return False
            Finally
                If Not iiCmnd Is Nothing Then
                    iiCmnd.Dispose()
                End If
                iiCmnd = Nothing
            End Try

        End Function


        ''' <summary>
        ''' Metadata for one column. Only Field3, FunctionType, Value and MarketWatchType can change
        ''' after construction. The type integer is decoded as a zero-padded digit string, with each
        ''' position holding a flag: hidden, alignment, default, removable or exchange.
        ''' </summary>
        Public Class ScreenField
            Private mintScreenId As Integer
            Private mintSFId As Integer
            Private mstrDisplayName As String
            Private mintDataType As Integer
            Private mintScreenFieldType As Integer
            Private mintPrecision As Integer
            Private mstrName As String
            Private mintWidth As Integer
            Private mintPosition As Integer
            Private mstrField3 As String
            Private mstrField4 As String
            Private mstrFormatInfo As String
            Private mstrFunctionType As String
            Private mdblValue As Double
            Private mintAlignment As Integer

            ''' <summary>
            ''' Starts True. GenerateFieldTypeInfo sets it from the hidden digit.
            ''' </summary>
            Private mblnVisible As Boolean = True

            Public ReadOnly Property SCRID() As Integer
                Get
                    Return mintScreenId
                End Get

            End Property

            Public ReadOnly Property SFId() As Integer
                Get
                    Return mintSFId
                End Get

            End Property


            Public ReadOnly Property Name() As String
                Get
                    Return mstrName

                End Get
            End Property

            Public ReadOnly Property DataType() As Integer
                Get
                    Return mintDataType
                End Get
            End Property

            Public ReadOnly Property SFType() As Integer
                Get
                    Return mintScreenFieldType
                End Get
            End Property


            Public ReadOnly Property Precision() As Integer
                Get
                    Return mintPrecision
                End Get
            End Property
            Public ReadOnly Property DisplayName() As String
                Get
                    Return mstrDisplayName

                End Get
            End Property

            Public ReadOnly Property Width() As Integer
                Get
                    Return mintWidth
                End Get
            End Property
            Public ReadOnly Property Position() As Integer
                Get
                    Return mintPosition
                End Get

            End Property

            ''' <summary>
            ''' Writable because GenerateData rewrites it to "2" for some order, trade and position
            ''' fields. The new value then changes the formatting argument passed for that field.
            ''' </summary>
            Public Property Field3() As String
                Get
                    Return mstrField3
                End Get
                Set(ByVal Value As String)
                    mstrField3 = Value
                End Set

            End Property

            Public ReadOnly Property Field4() As String

                Get
                    Return mstrField4
                End Get
            End Property

            Public ReadOnly Property FormatInfo() As String
                Get
                    Return mstrFormatInfo
                End Get
            End Property
            Public Property FunctionType() As String
                Get
                    Return mstrFunctionType
                End Get
                Set(ByVal strFunctionName As String)
                    mstrFunctionType = strFunctionName
                End Set

            End Property

            Public Property Value() As Double
                Get
                    Return mdblValue
                End Get
                Set(ByVal dblValue As Double)
                    mdblValue = dblValue
                End Set
            End Property

            Public ReadOnly Property Alignment() As Integer
                Get
                    Return mintAlignment
                End Get
            End Property

            Public ReadOnly Property Visible() As Boolean
                Get
                    Return mblnVisible
                End Get
            End Property


            ''' <summary>
            ''' Format info is computed at once from the type and data type. Padding only adds zeros
            ''' on the left, so a type with more digits than TYPE_STRING_LENGTH moves every flag
            ''' position.
            ''' </summary>
            Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)

                mintScreenId = pintScreenId
                mintSFId = pintId
                mstrDisplayName = pstrDisplayName
                mintPosition = pintPosition
                mintWidth = pintWidth
                mintPrecision = pintPrecision
                mstrName = pstrName
                mintDataType = pintDataType
                mintScreenFieldType = pintType
                mstrField3 = pstrField3
                mstrField4 = pstrField4
                mstrFunctionType = pstrFunctionType
                Me.GenerateFormatInfo()


            End Sub

            ''' <summary>
            ''' Upper-cases the whole expression, including any literals. It maps SUM_K_COUNT to SUM
            ''' and MAX_K_COUNT to MAX, strips CONVERT_FUNC_BEG, and rewrites IF_FUNC expressions
            ''' through RemoveExtraSymbol.
            ''' </summary>
            Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String

                pstrName = pstrName.Trim.ToUpper
                If pstrName.IndexOf(ScreensConstants.SUM_K_COUNT) > -1 Then pstrName = pstrName.Replace(ScreensConstants.SUM_K_COUNT, ScreensConstants.SUM)
                If pstrName.IndexOf(ScreensConstants.MAX_K_COUNT) > -1 Then pstrName = pstrName.Replace(ScreensConstants.MAX_K_COUNT, ScreensConstants.MAX)
                If pstrName.IndexOf(ScreensConstants.CONVERT_FUNC_BEG) > -1 Then pstrName = pstrName.Replace(ScreensConstants.CONVERT_FUNC_BEG, ScreensConstants.UtilityConstants.blankString)
                If pstrName.IndexOf(ScreensConstants.IF_FUNC) > -1 Then pstrName = ConvertIFFunc(pstrName)

                Return pstrName

            End Function


            Private Shared Function ConvertIFFunc(ByVal pstrOriginalIFFunctionExpr As String) As String

                Return RemoveExtraSymbol(pstrOriginalIFFunctionExpr)


            End Function

            ''' <summary>
            ''' The cursor is 8 characters past the start of IF_FUNC. It removes those 8 characters,
            ''' then everything from that point up to 2 characters past the first COMBO_LEG2_DETAIL.
            ''' The matching closer is then blanked, and the function repeats while any IF_FUNC
            ''' remains.
            ''' </summary>
            Private Shared Function RemoveExtraSymbol(ByVal pstrOriginalIFFunctionExpr As String) As String

                Dim lStrBuilder As StringBuilder = New StringBuilder
                Dim lStrNewIFFunctionExpr As String


                pstrOriginalIFFunctionExpr = pstrOriginalIFFunctionExpr.Trim
                Dim lIntCursor As Integer = pstrOriginalIFFunctionExpr.IndexOf(ScreensConstants.IF_FUNC) + 8

                'Removal of IF( string

                pstrOriginalIFFunctionExpr = pstrOriginalIFFunctionExpr.Remove(lIntCursor - 8, 8)

                pstrOriginalIFFunctionExpr = pstrOriginalIFFunctionExpr.Remove((lIntCursor - 8), (pstrOriginalIFFunctionExpr.IndexOf(ScreensConstants.COMBO_LEG2_DETAIL) + 2 - (lIntCursor - 8)))

                'Function Call to extract the condition

                lStrNewIFFunctionExpr = ConvertConditionIntoEvaluatedString(pstrOriginalIFFunctionExpr, lIntCursor)

                'Recursive Call for further if

                If lStrNewIFFunctionExpr.IndexOf(ScreensConstants.IF_FUNC) > -1 Then
                    lStrNewIFFunctionExpr = RemoveExtraSymbol(lStrNewIFFunctionExpr)
                End If

                Return lStrNewIFFunctionExpr

            End Function


            ''' <summary>
            ''' Starts the balance at minus the number of COMBO_LEG1_DETAIL characters before the
            ''' cursor. It then walks the whole string, adding one for each COMBO_LEG1_DETAIL and
            ''' counting each COMBO_LEG2_DETAIL. The first closer whose count exceeds the balance is
            ''' replaced by a blank space. For example, one opener before the cursor and none after
            ''' means the first closer is blanked.
            ''' </summary>
            Private Shared Function ConvertConditionIntoEvaluatedString(ByVal pstrOriginalIFFunctionExpr As String, Optional ByVal pIntCursor As Integer = -1) As String

                Dim lCharArray() As Char
                lCharArray = pstrOriginalIFFunctionExpr.ToCharArray

                Dim lNotFoundCharArray() As Char
                Dim lTempString As String

                lTempString = pstrOriginalIFFunctionExpr.Substring(0, pIntCursor)
                lNotFoundCharArray = lTempString.ToCharArray

                Dim lintOpenClosedBraces As Integer
                Dim lintOpen As Integer
                Dim lintClosed As Integer

                For i As Integer = 0 To lNotFoundCharArray.Length - 1
                    If CStr(lNotFoundCharArray(i)) = ScreensConstants.COMBO_LEG1_DETAIL Then
                        lintOpen += 1
                    End If

                Next

                lintOpenClosedBraces = lintOpenClosedBraces - lintOpen

                For i As Integer = 0 To lCharArray.Length - 1


                    If CStr(lCharArray(i)) = ScreensConstants.COMBO_LEG1_DETAIL Then

                        lintOpenClosedBraces += 1

                    End If

                    If CStr(lCharArray(i)) = ScreensConstants.COMBO_LEG2_DETAIL Then
                        lintClosed = lintClosed + 1
                        If lintClosed > lintOpenClosedBraces Then
                            'to obtain the Open Brace at i position i.e. the starting position of condition
                            lCharArray(i) = Char.Parse(ScreensConstants.UtilityConstants.blankSpace)
                            lintClosed -= 1
                            Exit For
                        End If
                    End If

                Next

                'Building final expr from that character array after conversions

                Dim lStrTempString As StringBuilder = New StringBuilder

                For j As Integer = 0 To lCharArray.Length - 1
                    lStrTempString.Append(CStr(lCharArray(j)))
                Next

                Return lStrTempString.ToString

            End Function

            ''' <summary>
            ''' Doubles each CONCATE_OPN into two pipes when it sits next to a quoted field. With Q
            ''' as FIELD_QUOTE and O as CONCATE_OPN, "QaQ O b" becomes "QaQ || b". The operator is
            ''' left alone only when a later quote exists, other text separates it from that quote,
            ''' and the nearest non-space character before it is not a quote.
            ''' </summary>
            Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String

                Dim lCharArray() As Char
                lCharArray = pstrString.ToCharArray()

                Dim lIsInsideBraces As Boolean
                Dim lIsOutsideBraces As Boolean

                Dim i As Integer = 0
                While i < lCharArray.Length
                    If CStr(lCharArray(i)) = ScreensConstants.CONCATE_OPN Then

                        lIsInsideBraces = True

                        lIsOutsideBraces = False

                        pstrString = RemoveExtraCharacterFromOperator(lCharArray)

                        Dim k As Integer = i + 1

                        ' Only spaces between the operator and the next quote keep lIsInsideBraces
                        ' True. When no quote follows, IndexOf returns -1 and this loop does not
                        ' run.
                        For j As Integer = k To (pstrString.IndexOf(ScreensConstants.FIELD_QUOTE, i) - 1)

                            If Not lCharArray(j) = Char.Parse(ScreensConstants.UtilityConstants.blankSpace) Then

                                lIsInsideBraces = False

                                Exit For

                            End If


                        Next

                        'Operator is not inside the braces; check whether the preceding character is a quote

                        If Not lIsInsideBraces Then
                            lIsOutsideBraces = True
                        End If

                        If lIsOutsideBraces = True OrElse pstrString.IndexOf(ScreensConstants.FIELD_QUOTE, i) < i Then

                            For l As Integer = i - 1 To 0 Step -1

                                If Not lCharArray(l) = Char.Parse(ScreensConstants.UtilityConstants.blankSpace) Then

                                    If CStr(lCharArray(l)) = ScreensConstants.FIELD_QUOTE Then
                                        lIsInsideBraces = True

                                    Else
                                        lIsInsideBraces = False
                                    End If

                                    Exit For

                                End If
                            Next
                        End If

                        If lIsInsideBraces = True OrElse lIsOutsideBraces = False Then
                            lCharArray(i) = "|"c
                            ' The array is passed ByRef and grows by one, so the loop's length
                            ' check sees the inserted pipe and steps over it on the next pass.
                            ConvertCharArraytoString(lCharArray, i)
                        End If

                    End If

                    i += 1
                End While


                Return RemoveExtraCharacterFromOperator(lCharArray)

            End Function

            Private Shared Function RemoveExtraCharacterFromOperator(ByVal lCharArray() As Char) As String

                Dim lStrBuilder As StringBuilder = New StringBuilder

                For i As Integer = 0 To (lCharArray.Length - 1)
                    lStrBuilder.Append(CStr(lCharArray(i)))
                Next

                Return lStrBuilder.ToString

            End Function

            ''' <summary>
            ''' ReDim Preserve to Length adds one slot. The tail is then shifted right and a pipe is
            ''' placed after position. For example, "a|b" at position 1 becomes "a||b".
            ''' </summary>
            Private Shared Sub ConvertCharArraytoString(ByRef lCharArray() As Char, ByVal position As Integer)

                ReDim Preserve lCharArray(lCharArray.Length)

                For i As Integer = lCharArray.Length - 1 To position + 2 Step -1
                    lCharArray(i) = lCharArray(i - 1)
                Next

                lCharArray(position + 1) = "|"c

            End Sub
            Private Sub GenerateFormatInfo()
                mstrFormatInfo = GenerateFieldTypeInfo()
            End Sub

            ''' <summary>
            ''' Integer and double share one marker, and all seven date and time kinds share
            ''' another. Unknown data types give a blank.
            ''' </summary>
            Private Function GetFormatInfo() As String

                If (mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING) Then
                    Return ScreensConstants.DisplayColumnNamesConstants.stringDataType
                ElseIf (mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) Then
                    Return ScreensConstants.DisplayColumnNamesConstants.intDataType
                ElseIf (mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE) Then
                    Return ScreensConstants.DisplayColumnNamesConstants.dateDataType
                Else
                    Return ScreensConstants.UtilityConstants.blankString
                End If

            End Function

            ''' <summary>
            ''' Builds format info from the visibility marker, the alignment marker, the data-type
            ''' marker and the exchange digit, in that order. It also sets mblnVisible and
            ''' mintAlignment: notAligned gives 0, isTrue gives 2, isFalse gives 1, and any other
            ''' digit leaves 0.
            ''' </summary>
            Private Function GenerateFieldTypeInfo() As String
                Dim lStrScrFieldTypeString As String
                lStrScrFieldTypeString = CStr(mintScreenFieldType)
                lStrScrFieldTypeString = lStrScrFieldTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c) ' Padding the Zero at left position
                Dim lStrFieldTypeInfo As String

                If lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = ScreensConstants.isTrue Then
                    lStrFieldTypeInfo = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                    mblnVisible = False
                Else
                    lStrFieldTypeInfo = ScreensConstants.DisplayColumnNamesConstants.showField
                    mblnVisible = True
                End If

                If lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = ScreensConstants.isTrue Then
                    lStrFieldTypeInfo = lStrFieldTypeInfo + ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                Else
                    lStrFieldTypeInfo = lStrFieldTypeInfo + ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                End If



                If lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = ScreensConstants.DisplayColumnNamesConstants.notAligned Then
                    mintAlignment = 0
                ElseIf lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = ScreensConstants.isTrue Then
                    mintAlignment = 2
                ElseIf lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = ScreensConstants.isFalse Then
                    mintAlignment = 1
                End If

                lStrFieldTypeInfo = lStrFieldTypeInfo + GetFormatInfo()

                lStrFieldTypeInfo = lStrFieldTypeInfo + lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

                Return lStrFieldTypeInfo
            End Function


            ''' <summary>
            ''' The exchange digit is decoded with the same padding as the format info, so both
            ''' agree on its position.
            ''' </summary>
            Public ReadOnly Property ExchangeId() As Integer
                Get
                    Dim lExchangeValue As Integer
                    Dim lStrScrFieldTypeString As String

                    lStrScrFieldTypeString = CStr(mintScreenFieldType)
                    lStrScrFieldTypeString = lStrScrFieldTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                    lExchangeValue = CInt(lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1))
                    Return lExchangeValue
                End Get
            End Property


            ''' <summary>
            ''' True when the digit at DEFAULT_POSITION equals isTrue. UpdateUserSettings uses it to
            ''' choose which fields to seed.
            ''' </summary>
            Public Function IsDefault() As Boolean
                Dim lStrScrFieldTypeString As String
                lStrScrFieldTypeString = CStr(mintScreenFieldType)
                lStrScrFieldTypeString = lStrScrFieldTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                If lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = ScreensConstants.isTrue Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' True when the digit at REMOVABLE_POSITION equals isTrue. The editor text reports it
            ''' for every field.
            ''' </summary>
            Public Function IsRemovable() As Boolean
                Dim lStrScrFieldTypeString As String
                lStrScrFieldTypeString = CStr(mintScreenFieldType)
                lStrScrFieldTypeString = lStrScrFieldTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0"c)

                If lStrScrFieldTypeString.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = ScreensConstants.isTrue Then
                    Return True
                Else
                    Return False
                End If
            End Function

            Private mstrMarketWatchType As String

            Public Property MarketWatchType() As String
                Get
                    Return mstrMarketWatchType
                End Get
                Set(ByVal Value As String)
                    ' Nothing and whitespace-only values are stored as a blank string.
                    If Value Is Nothing OrElse Value.Trim.Length = 0 Then
                        mstrMarketWatchType = ScreensConstants.UtilityConstants.blankString
                    Else
                        mstrMarketWatchType = Value
                    End If

                End Set
            End Property
        End Class

        Private Enum ev
            BLANK_ROW_ID
            INSERT_ROW_STATE_ONE
            INSERT_SECTION_ID_1
            INSERT_RECORD_COUNT
            INSERT_RECORD_COUNT_MINUS_1
            INSERT_DISPLAY_COLUMNS
            INSERT_SCREEN_FIELD_ID
            INSERT_SECTION_ID_8
            INSERT_SCREEN_FIELD_ID2
            INSERT_DISPLAY_NAME
            INSERT_IS_REMOVABLE
            INSERT_IS_DEFAULT
            INSERT_ROW_STATE_ONE2
            INSERT_SM_FIELD_HEADER
            INSERT_FIELD_WIDTH_SEC_8
        End Enum

        ''' <summary>
        ''' Shared by every Screen and True by default. While it is True, GetScreen and
        ''' GetScreenFields query again on every call, ignoring loaded data.
        ''' </summary>
        Public Shared gbln_ForceFullDatabase_Search As Boolean = True

        ''' <summary>
        ''' The handler must assign the ByRef connection for the given screen id. ProcessHeaderData
        ''' skips the query when it is left as Nothing.
        ''' </summary>
        Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)

    End Class
End Namespace
