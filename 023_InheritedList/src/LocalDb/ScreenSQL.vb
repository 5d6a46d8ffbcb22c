' Builds and runs the queries behind a configurable list screen and turns their results into
' delimited text for display. An instance reads one screen's table list and filter, its master
' field definitions and the current user's chosen columns over two SQL connections.
' GetSelectFields then builds the header strings and the result table's columns, and
' GetSelectStatement and ExecuteSql fetch and format the rows, followed by one accumulator row of
' totals, maxima, minima, counts and averages. ProcessHeaderData runs these steps in order and
' caches the column setup until mblnColumnsSettings_Changed is set again.
' GetPreEditUserScreenFields and SetPreEditUserScreenFields read and replace the user's column
' choices, and the nested ScreenField class holds one column's metadata and decodes its
' digit-encoded type flags.
#Region "Namespace(s)"
Imports System.Text
Imports System.Data.SqlClient

Imports Constants
Imports Constants.ScreenConstants
Imports Constants.ScreenFieldBean
Imports Constants.UserScreenFieldBean
Imports Constants.General

Imports Utilities
Imports RecordSplitter
Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis

Imports Infrastructure
Imports SQLite.NET


#End Region

Namespace LocalDb
    ''' <summary>
    ''' Each instance serves one user id and one screen id, and its methods share the cached field
    ''' lists, the result DataTable and the header strings. The SyncLock blocks guard only the
    ''' connection objects and the shared script helper, not this cached state, so one instance's
    ''' reload and formatting steps are not protected against running on two threads at once.
    ''' </summary>
    Public Class ScreenSQL

#Region "Variables"

        ''' <summary>
        ''' Shared by every instance. While True, GetScreenInformation and GetScreenFieldsData query
        ''' again on every call instead of keeping what they loaded before. When it is False,
        ''' GetScreenInformation queries only while mstrTables is still blank, and
        ''' GetScreenFieldsData only while the master list is empty.
        ''' </summary>
        Public Shared gbln_ForceFullDatabase_Search As Boolean = True

        ''' <summary>
        ''' Written into every insert statement for the user screen fields table, both by
        ''' GetUserScreenInsertStatement and by CreateInsertStatement; nothing shown changes it from
        ''' 1.
        ''' </summary>
        Private mintTransactionLevel As Integer = 1
        ''' <summary>
        ''' Holds the select statement returned by GetSelectStatement; ExecuteSql(connection) runs
        ''' it as its command text and writes it to the log when formatting fails.
        ''' </summary>
        Private mstrScreenName As String
        ''' <summary>
        ''' Row count of the last detail result. ExecuteSql(connection) counts every data row plus
        ''' the accumulator row, while the RecordHelper path sets it to 1. GetFullDataString writes
        ''' both this value and this value minus one into the full header, so it must be set before
        ''' that call.
        ''' </summary>
        Private mintRows As Integer
        ''' <summary>
        ''' Detail rows from the last ProcessHeaderData call, produced by one of the two ExecuteSql
        ''' overloads.
        ''' </summary>
        Private mstrDetailData As String
        ''' <summary>
        ''' Full header and detail joined by the s.쌂() value; read back through FullData.
        ''' </summary>
        Private mstrFullData As String
        Private mlngUsId As Long
        ''' <summary>
        ''' Declared Long while the constructor takes an Integer; it is cast with CInt when passed
        ''' through GetDatabaseConnection and is concatenated as text into every query filter.
        ''' </summary>
        Private mintScreenId As Long

        ' Screen Connection    
        Private mobjScreensConn As SqlConnection

        ' User Screen Field Connection
        Private mobjUserScreenFieldConn As SqlConnection

        ' Deleted User Screen Fields
        Private mcolDeletedUserScreenFields As ArrayList

        ''' <summary>
        ''' True only when the screens row has the summary column; only then is mblnSummaryType read
        ''' from that row, and a DBNull there counts as False.
        ''' </summary>
        Private mblnDefaultSet As Boolean
        ''' <summary>
        ''' When True and the screen fields rows carry the short-name column, GetScreenFieldsData
        ''' passes that column as each field's function type; otherwise every field gets the s.스()
        ''' value as its function type.
        ''' </summary>
        Private mblnSummaryType As Boolean
        ''' <summary>
        ''' Records whether the screen fields result has the short-name column, which
        ''' GetScreenFieldsData checks before reading it so that Item is never called on a missing
        ''' column.
        ''' </summary>
        Private mblnShowShortName As Boolean
        ''' <summary>
        ''' Table list taken from the screens row and passed through ConvertFunctionsToSqliteFormat.
        ''' While it is blank, GetScreenInformation queries even when the shared force flag is
        ''' False.
        ''' </summary>
        Private mstrTables As String = s.스()
        ''' <summary>
        ''' The screen's own filter, appended by GetSelectStatement after any filter the caller
        ''' supplies.
        ''' </summary>
        Private mstrWhereClause As String
        ''' <summary>
        ''' Display names, format info, widths and positions, each delimited and then joined by the
        ''' s.쌂() value; built by GetSelectFields.
        ''' </summary>
        Private mstrHeader As String
        ''' <summary>
        ''' The count prefix from GetFullDataString followed by mstrHeader.
        ''' </summary>
        Private mstrFullHeader As String
        ''' <summary>
        ''' Master fields keyed by the raw id column value of each screen fields row.
        ''' GetUserScreenFieldsData, GetSelectStatement and GetPreEditUserScreenFields look fields
        ''' up here, so the key types they use must match the type stored here.
        ''' </summary>
        Private mhshScreenFieldHash As New Hashtable
        ''' <summary>
        ''' Master fields in the row order of the screen fields query; AddDefaultUserScreenFields
        ''' and GetPreEditUserScreenFields walk this list.
        ''' </summary>
        Private mcolScreenFields As New ScreenFieldsArraylistSQL
        ''' <summary>
        ''' The user's chosen columns, in the row order of the user query. Column index j of a
        ''' result row and of the DataTable maps to item j here, so this list, the select list and
        ''' the DataTable columns must stay in step.
        ''' </summary>
        Private mcolUserScreenFields As New ArrayList
        ''' <summary>
        ''' GetSelectFields rebuilds its columns, one string column per user field, and
        ''' ExecuteSql(connection) refills its rows by ordinal from the data reader.
        ''' </summary>
        Private mtblUserScreenFieldsDataTable As New DataTable
        ''' <summary>
        ''' Subtracted from the DataTable's column count to give the last field index that
        ''' ExecuteSql formats. At 1 the result is Count minus 1. GetSelectFields sets it to 5 for
        ''' the net-position view so that view's four extra columns are left out, and nothing shown
        ''' sets it back to 1.
        ''' </summary>
        Private mdbShort As Short = 1

        ''' <summary>
        ''' Shared by all instances and reassigned by every constructor; ResolveFieldIdentifier uses
        ''' it to turn exchange, market and segment ids into text and to look up exchange ids.
        ''' </summary>
        Shared mobjUtilityEMS As UtilitiesHelper.UtilityEMS
        ''' <summary>
        ''' Shared script lookup, also used as the lock object in ResolveFieldIdentifier(array), so
        ''' that method runs on one thread at a time across every instance.
        ''' </summary>
        Shared mobjScript As UtilitiesHelper.UtilityScritSql

        ''' <summary>
        ''' Public flag. While True, the next ProcessHeaderData reloads screen info, master fields
        ''' and user fields and rebuilds the headers, then clears it.
        ''' </summary>
        Public mblnColumnsSettings_Changed As Boolean = True
        ''' <summary>
        ''' Maps upper-cased display names, or names when the display name is blank, to column-index
        ''' strings; ExecuteSql(RecordHelper) reads it, so it must be assigned through
        ''' NameLocationMap before that path runs.
        ''' </summary>
        Private mhshNameLocationMap As Hashtable

#End Region

#Region "Events"

        ''' <summary>
        ''' Raised by ProcessHeaderData with a Nothing connection passed ByRef. A handler must
        ''' assign the connection that holds the screen's data; with no handler, or if it leaves
        ''' Nothing, no detail query runs and the detail data is the s.스() value.
        ''' </summary>
        Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Stores the ids and both connections and hands each connection to LocalDbUtilitySQL
        ''' before any query runs, because every later method creates its commands directly from
        ''' these fields.
        ''' </summary>
        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlConnection, ByRef pobjUserScreenFieldConn As SqlConnection)

            mlngUsId = plngUsId
            mintScreenId = pintScreenId
            mobjScreensConn = pobjScreensConn
            mobjUserScreenFieldConn = pobjUserScreenFieldConn

            LocalDbUtilitySQL.OpenDatabase(mobjScreensConn, s.싯실(), False)
            LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldConn, mlngUsId,
                                                       s.싯싊(),
                                                       False, s.스())

            ' These shared helpers are replaced for every instance whenever any instance is
            ' constructed.
            mobjScript = UtilitiesHelper.UtilityScritSql.GetInstance
            mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Write-only; ExecuteSql(RecordHelper) reads the map without a Nothing check, so each
        ''' field lookup fails and is logged if it was never set.
        ''' </summary>
        Public WriteOnly Property NameLocationMap As Hashtable
            Set(ByVal Value As Hashtable)
                mhshNameLocationMap = Value
            End Set
        End Property

        ''' <summary>
        ''' Only raises the flag; the actual reload waits for the next ProcessHeaderData call.
        ''' </summary>
        Public Sub ColumnSettingChanged()
            mblnColumnsSettings_Changed = True
        End Sub

        ''' <summary>
        ''' A value set here may be overwritten by GetScreenInformation when the screens row carries
        ''' the summary column, and it only affects function types on the next GetScreenFieldsData.
        ''' </summary>
        Public Property SummaryType As Boolean
            Get
                Return mblnSummaryType
            End Get
            Set(ByVal pblnSummaryType As Boolean)
                mblnSummaryType = pblnSummaryType
            End Set
        End Property


        ''' <summary>
        ''' Loads on demand: when the master list is empty it runs GetScreenInformation and then
        ''' GetScreenFieldsData, and the second call runs even if the first one failed. The returned
        ''' object is the live list, which GetScreenFieldsData replaces rather than clears.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsArray As ArrayList
            Get
                If mcolScreenFields Is Nothing OrElse mcolScreenFields.Count = 0 Then

                    ' Screen information comes first so that mblnSummaryType is current before the
                    ' fields' function types are derived from it.
                    GetScreenInformation()

                    GetScreenFieldsData()

                End If

                Return mcolScreenFields

            End Get

        End Property


        ''' <summary>
        ''' Same on-demand load as ScreenFieldsArray; GetScreenFieldsData rebuilds the list and the
        ''' hash together, so after a successful load both describe the same fields, apart from rows
        ''' whose id could not be added to the hash.
        ''' </summary>
        Public ReadOnly Property ScreenFieldsHash As Hashtable
            Get
                If mhshScreenFieldHash Is Nothing OrElse mhshScreenFieldHash.Count = 0 Then

                    GetScreenInformation()

                    GetScreenFieldsData()

                End If
                Return mhshScreenFieldHash

            End Get

        End Property


        ''' <summary>
        ''' Shared setter, so a helper set here replaces the one used by every instance.
        ''' </summary>
        Public Shared Property UtilityEMS As UtilitiesHelper.UtilityEMS
            Get
                Return mobjUtilityEMS
            End Get
            Set(ByVal Value As UtilitiesHelper.UtilityEMS)
                mobjUtilityEMS = Value
            End Set
        End Property


        ''' <summary>
        ''' Finds the master field whose trimmed, upper-cased display name equals the trimmed,
        ''' upper-cased value, so " price" matches "Price ". Only the id list of deleted fields
        ''' changes; the user field list is altered only when RemoveDeletedUserScreenFields runs.
        ''' </summary>
        Public WriteOnly Property RemoveUserScreenFields As String

            Set(ByVal Value As String)
                Dim sfId As Integer = 0
                Dim rowEnum As IDictionaryEnumerator

                Try
                    ' Reading ScreenFieldsHash may itself trigger a full load of screen
                    ' information and master fields.
                    rowEnum = ScreenFieldsHash.GetEnumerator

                    ' Hashtable enumeration order is not defined, so if two master fields share a
                    ' display name, which one's id is taken is not fixed.
                    While rowEnum.MoveNext

                        With rowEnum
                            If Value.Trim.ToUpper = CType(CType(.Current, DictionaryEntry).Value, ScreenField).DisplayName.Trim.ToUpper Then
                                sfId = CType(CType(.Current, DictionaryEntry).Value, ScreenField).SFId

                                Exit While
                            End If
                        End With

                    End While

                    ' An id of 0 means no display name matched, and such a value is ignored.
                    If (sfId > 0) Then
                        If mcolDeletedUserScreenFields Is Nothing Then
                            mcolDeletedUserScreenFields = New ArrayList
                        End If

                        ' Each id is kept once; Contains compares the boxed Integer values by
                        ' value.
                        If Not mcolDeletedUserScreenFields.Contains(sfId) Then
                            mcolDeletedUserScreenFields.Add(sfId)
                        End If

                    End If

                Catch exc As Exception
                    ' A Nothing value makes Trim throw; that error and any failure during the load
                    ' are logged here rather than raised to the caller.
                    Logger.WriteLog(s.싯싓() & exc.Message)
                End Try
            End Set

        End Property

        ''' <summary>
        ''' Full header plus detail rows as of the last successful ProcessHeaderData; an error
        ''' inside that call leaves the previous text in place.
        ''' </summary>
        Public ReadOnly Property FullData As String
            Get
                Return mstrFullData
            End Get
        End Property

#End Region

#Region "Private Methods"

#Region "Convert to Data"

#Region "To String"

        ''' <summary>
        ''' Loads the table list, filter and summary setting for the screen. It queries only when
        ''' mstrTables is blank or the shared force flag is True. It returns True once the query
        ''' completes, even when no row matched, False on any error, and False without querying when
        ''' skipped, in which case ProcessHeaderData keeps the cached master fields.
        ''' </summary>
        Private Function GetScreenInformation() As Boolean

            Dim selectStr As String
            Dim adpScreenInformation As SqlDataAdapter = Nothing
            Dim cmdScreenInformation As SqlCommand

            Dim dsScreenInformation As New DataSet

            If mstrTables.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then

                Try
                    ' The query text is assembled from fixed fragments, the screens table name,
                    ' the id column, the screen id inserted as text, and the row-state column.
                    selectStr = s.싯십() & General.TABLE_SCREENS & s.싯시() & ScreenBean.f_Id & s.슴슣() _
                                & CStr(mintScreenId) & s.싯슨() & ScreenBean.f_RowState & s.싯싖()

                    cmdScreenInformation = mobjScreensConn.CreateCommand()
                    cmdScreenInformation.CommandText = selectStr
                    ' The adapter fills under a lock on the connection object, so fills from other
                    ' instances sharing that connection do not overlap.
                    SyncLock mobjScreensConn
                        adpScreenInformation = New SqlDataAdapter(cmdScreenInformation)
                        adpScreenInformation.Fill(dsScreenInformation)
                    End SyncLock

                    ' Fill adds at least one table for a completed select, so Tables.Item(0) holds
                    ' the screen rows.
                    Dim dtrScreenInfo As DataRowCollection = dsScreenInformation.Tables.Item(0).Rows
                    Dim dtcScreenInfo As DataColumnCollection = dsScreenInformation.Tables.Item(0).Columns

                    ' Both values are reset before reading so that a screen with no matching row
                    ' ends with blank values rather than those of an earlier load.
                    mstrTables = s.스()
                    mstrWhereClause = s.스()
                    If Not dtrScreenInfo Is Nothing AndAlso dtrScreenInfo.Count > 0 Then

                        Dim drTable As DataRow
                        drTable = dtrScreenInfo.Item(0)

                        ' CStr of a DBNull column throws, which the Catch turns into a logged
                        ' False return.
                        mstrTables = CStr(drTable.Item(ScreenBean.f_Tables))
                        If (mstrTables.Trim().Length > 0) Then
                            ' The table list is normalised once here, so GetSelectStatement can
                            ' append mstrTables unchanged.
                            mstrTables = ScreenSQL.ScreenField.ConvertFunctionsToSqliteFormat(mstrTables)
                        End If
                        mstrWhereClause = CStr(drTable.Item(ScreenBean.f_WhereClause))

                        ' Checking for the column first avoids calling Item on a column the result
                        ' does not have; when it is absent, mblnSummaryType keeps its previous
                        ' value.
                        mblnDefaultSet = IsProperty(dtcScreenInfo, s.싯슽())

                        If mblnDefaultSet Then
                            If Not (IsDBNull(drTable.Item(s.싯슽()))) Then
                                mblnSummaryType = Convert.ToBoolean((drTable.Item(s.싯슽())))
                            Else
                                mblnSummaryType = False
                            End If
                        End If


                    End If
                    Return True

                Catch ex As Exception
                    Logger.WriteLog(s.싯슦() & ex.Message)
                    Return False
                Finally
                    ' The Finally runs after the Return True as well, so the data set and adapter
                    ' are released on every path.
                    If Not dsScreenInformation Is Nothing Then
                        dsScreenInformation.Clear()
                        dsScreenInformation.Dispose()
                    End If

                    If Not adpScreenInformation Is Nothing Then
                        adpScreenInformation.Dispose()
                    End If
                End Try


            End If

            Return False
        End Function


        Public ReadOnly Property GetUserScreenFields As ArrayList
            Get
                Return mcolUserScreenFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the user field count, or 0 if reading it throws.
        ''' </summary>
        Private Function GetUserScreenFieldsCount() As Integer
            Try
                GetUserScreenFieldsCount = mcolUserScreenFields.Count
            Catch exc As Exception
                GetUserScreenFieldsCount = 0
            End Try
        End Function


        ''' <summary>
        ''' Case-insensitive test for a column name: the argument is upper-cased and trimmed, the
        ''' column text is only upper-cased, so a column whose name carries surrounding spaces would
        ''' not match.
        ''' </summary>
        Private Shared Function IsProperty(ByVal pdcScreenFieldsColumns As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
            Dim ctr As Integer
            For ctr = 0 To pdcScreenFieldsColumns.Count - 1
                ' DataColumn.ToString returns the column name for an ordinary column, which is
                ' what is compared here.
                If pdcScreenFieldsColumns.Item(ctr).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                    Return True
                End If
            Next

            Return False

        End Function

        ''' <summary>
        ''' Loads the screen's master fields. It queries when the list is empty or the shared flag
        ''' is True, builds a new list and hash from the rows, logs and skips any row that fails
        ''' conversion, and returns True even if some rows were skipped. It returns False on a query
        ''' error or when skipped.
        ''' </summary>
        Public Function GetScreenFieldsData() As Boolean

            Dim selectStr As String
            Dim adpScreenFields As SqlDataAdapter = Nothing
            Dim cmdScreenFields As SqlCommand
            Dim dsScreenFields As New DataSet

            Dim [Default] As String

            Dim field As ScreenField

            If mcolScreenFields Is Nothing OrElse mcolScreenFields.Count = 0 OrElse gbln_ForceFullDatabase_Search Then

                'get Screen Fields...
                Try
                    ' Same fragment pattern as the screen query, filtering on this screen id and
                    ' row state, with the position column name at the end.
                    selectStr = s.싯십() & General.TABLE_SCREEN_FIELDS & s.싯시() & ScreenFieldBean.f_ScrId _
                                & s.슴슣() & CStr(mintScreenId) & s.싯슨() & ScreenFieldBean.f_RowState & s.싯쌃() _
                                & ScreenFieldBean.f_Position

                    cmdScreenFields = mobjScreensConn.CreateCommand()
                    cmdScreenFields.CommandText = selectStr

                    SyncLock mobjScreensConn
                        adpScreenFields = New SqlDataAdapter(cmdScreenFields)
                        adpScreenFields.Fill(dsScreenFields)
                    End SyncLock

                    Dim dtrScreenFields As DataRowCollection = dsScreenFields.Tables(0).Rows
                    Dim dtcScreenFields As DataColumnCollection = dsScreenFields.Tables(0).Columns

                    If dtrScreenFields IsNot Nothing AndAlso dtcScreenFields IsNot Nothing Then

                        ' New objects are created rather than the old ones cleared, so any caller
                        ' holding the previous list or hash keeps its old contents.
                        mcolScreenFields = New ScreenFieldsArraylistSQL
                        mhshScreenFieldHash = New Hashtable
                        mblnShowShortName = IsProperty(dtcScreenFields, s.싯싞())
                        Dim drScreenFields As DataRow

                        For Each drScreenFields In dtrScreenFields
                            Try

                                ' Function type rule: with mblnSummaryType False, or without the
                                ' short-name column, it is the s.스() value; otherwise it is the
                                ' row's short-name value, with DBNull treated as the s.스() value.
                                If (mblnSummaryType) Then
                                    If (Not mblnShowShortName) Then
                                        [Default] = s.스()
                                    Else
                                        If Not (IsDBNull(drScreenFields.Item(s.싯싞()))) Then
                                            [Default] = CStr(drScreenFields.Item(s.싯싞()))
                                        Else
                                            [Default] = s.스()
                                        End If
                                    End If
                                Else
                                    [Default] = s.스()
                                End If

                                ' CInt or CType on a DBNull column throws here, and the per-row
                                ' Catch logs and skips that field.
                                field = New ScreenField(
                                    CInt(drScreenFields.Item(ScreenFieldBean.f_ScrId)),
                                    CInt(drScreenFields.Item(ScreenFieldBean.f_Id)),
                                    CStr(drScreenFields.Item(ScreenFieldBean.f_Name)),
                                    CStr(drScreenFields.Item(ScreenFieldBean.f_DisplayName)),
                                    CType(drScreenFields.Item(ScreenFieldBean.f_DataType), Integer),
                                    CType(drScreenFields.Item(ScreenFieldBean.f_Type), Integer),
                                    CType(drScreenFields.Item(ScreenFieldBean.f_Width), Integer),
                                    CType(drScreenFields.Item(ScreenFieldBean.f_Precision), Integer),
                                    CType(drScreenFields.Item(ScreenFieldBean.f_Position), Integer),
                                    LocalDbUtilitySQL.GetStringValue(drScreenFields.Item(s.싯쌘())),
                                    LocalDbUtilitySQL.GetStringValue(drScreenFields.Item(s.싯쌜())),
                                    LocalDbUtilitySQL.GetStringValue([Default]))

                                ' MarketWatchType's setter replaces a blank value with the s.슴싈()
                                ' value.
                                field.MarketWatchType = LocalDbUtilitySQL.GetStringValue(
                                    drScreenFields.Item(ScreenFieldBean.f_Field1))

                                ' The list Add comes before the hash Add, so when Hashtable.Add
                                ' throws on a repeated id, that field remains in the list but not
                                ' in the hash.
                                mcolScreenFields.Add(field)
                                mhshScreenFieldHash.Add(drScreenFields.Item(ScreenFieldBean.f_Id), field)
                            Catch exc As Exception
                                Logger.WriteLog(s.싯싶() & exc.Message)
                            End Try

                        Next
                    End If

                    Return True

                Catch ex As Exception
                    Logger.WriteLog(s.싯슧() & ex.Message)
                    Return False
                Finally

                    If (dsScreenFields IsNot Nothing) Then
                        dsScreenFields.Clear()
                        dsScreenFields.Dispose()
                    End If

                    If (adpScreenFields IsNot Nothing) Then
                        adpScreenFields.Dispose()
                    End If

                    cmdScreenFields = Nothing
                End Try

            End If

            Return False

        End Function


        ''' <summary>
        ''' Builds the user's column list by joining each user row with its master field: screen id,
        ''' position and width come from the user row and everything else from the master field.
        ''' Rows whose field id is not in the hash are skipped. When the query returns no rows,
        ''' mcolUserScreenFields keeps its previous contents instead of becoming empty.
        ''' </summary>
        Private Function GetUserScreenFieldsData() As Boolean

            Dim selectStr As String
            Dim adpUserScreenFields As SqlDataAdapter = Nothing
            Dim dsUserScreenFields As New DataSet

            Dim eachField As ScreenField
            Dim eachUserField As ScreenField
            Dim cmdUserScreenFields As SqlCommand

            Try

                ' Filters on user id, screen id and row state, with the position column name at
                ' the end, using the same fragment pattern as the other queries.
                selectStr = s.싯십() & General.TABLE_USER_SCREEN_FIELDS & s.싯시() & UserScreenFieldBean.f_UsId _
                            & s.슴슣() & CStr(mlngUsId) & s.싯슨() & UserScreenFieldBean.f_ScrId & s.슴슣() _
                            & CStr(mintScreenId) & s.싯슨() & UserScreenFieldBean.f_RowState & s.싯쌃() _
                            & UserScreenFieldBean.f_Position

                cmdUserScreenFields = mobjUserScreenFieldConn.CreateCommand()
                cmdUserScreenFields.CommandText = selectStr

                ' Fills under a lock on the user connection, the same object
                ' AddDefaultUserScreenFields locks while inserting.
                SyncLock mobjUserScreenFieldConn
                    adpUserScreenFields = New SqlDataAdapter(cmdUserScreenFields)
                    adpUserScreenFields.Fill(dsUserScreenFields)
                End SyncLock

                Dim dtrUserScreenFields As DataRowCollection = dsUserScreenFields.Tables(0).Rows
                Dim dtcUserScreenFields As DataColumnCollection = dsUserScreenFields.Tables(0).Columns

                If Not dtrUserScreenFields Is Nothing AndAlso Not dtcUserScreenFields Is Nothing AndAlso
                    dtrUserScreenFields.Count > 0 AndAlso dtcUserScreenFields.Count > 0 Then

                    mcolUserScreenFields = New ArrayList
                    Dim drUserScreenFields As DataRow

                    For Each drUserScreenFields In dtrUserScreenFields

                        ' The raw column value is the key, and Hashtable compares boxed values
                        ' with Equals, so an Int32 key and an Int64 key of the same number do not
                        ' match and the row would be skipped.
                        eachUserField = CType(mhshScreenFieldHash.Item(drUserScreenFields.Item(
                                                                      UserScreenFieldBean.f_SfId)), ScreenField)

                        Try
                            If Not eachUserField Is Nothing Then

                                ' Example: master field 12 with width 80, and a user row whose
                                ' width column reads "120" with position 3, gives a new field with
                                ' width 120 and position 3 that keeps the master's name, type and
                                ' precision.
                                eachField = New ScreenField(
                                                            CInt(drUserScreenFields.Item(
                                                                 UserScreenFieldBean.f_ScrId)),
                                                            eachUserField.SFId, eachUserField.Name,
                                                            eachUserField.DisplayName, eachUserField.DataType,
                                                            eachUserField.SFType,
                                                            CInt(LocalDbUtilitySQL.GetStringValue(
                                                                 drUserScreenFields.Item(UserScreenFieldBean.f_Field3))),
                                                            eachUserField.Precision,
                                                            CInt(drUserScreenFields.Item(
                                                                 UserScreenFieldBean.f_Position)),
                                                            eachUserField.Field3, eachUserField.Field4,
                                                            LocalDbUtilitySQL.GetStringValue(
                                                                eachUserField.FunctionType))

                                mcolUserScreenFields.Add(eachField)

                            End If

                        Catch ex As Exception
                            Logger.WriteLog(s.싯쌑() & ex.Message)
                        End Try
                    Next
                End If
                Return True

            Catch exc As Exception
                Logger.WriteLog(s.싯슬() & exc.Message)
                Return False
            Finally

                If (dsUserScreenFields IsNot Nothing) Then
                    dsUserScreenFields.Clear()
                    dsUserScreenFields.Dispose()
                End If

                If (adpUserScreenFields IsNot Nothing) Then
                    adpUserScreenFields.Dispose()
                End If

                cmdUserScreenFields = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Ensures the user has rows for this screen. All statements share one command and run
        ''' under the user connection lock. With pblnUseUSFFromList True it first runs a statement
        ''' built from the user id and screen id, then inserts a row for each master field flagged
        ''' default, or for every master field when the screen id equals the s.싯슥() value. There is
        ''' no transaction, so inserts that succeed stay when others fail. It returns False when no
        ''' master fields are loaded.
        ''' </summary>
        Private Function AddDefaultUserScreenFields(Optional ByVal pblnUseUSFFromList As Boolean = False) As Boolean
            Dim scrFiledsCount As Integer
            Dim strInsertStatement As String

            Dim field As ScreenField

            Dim cmdInsertUserScreenFields As SqlCommand = Nothing

            Try

                ' Relies on GetScreenFieldsData having run; with an empty master list nothing is
                ' inserted and the method returns False.
                scrFiledsCount = mcolScreenFields.Count

                If scrFiledsCount > 0 Then

                    cmdInsertUserScreenFields = mobjUserScreenFieldConn.CreateCommand()

                    SyncLock mobjUserScreenFieldConn

                        If pblnUseUSFFromList Then

                            cmdInsertUserScreenFields.CommandText = s.싯쌊() & CStr(mlngUsId) & s.싯슺() & CStr(mintScreenId)
                            cmdInsertUserScreenFields.ExecuteNonQuery()

                        End If

                        Dim cntCtr As Integer

                        For cntCtr = 0 To scrFiledsCount - 1

                            field = CType(mcolScreenFields(cntCtr), ScreenField)

                            ' The s.싯슥() comparison makes one screen id take every master field,
                            ' not only those whose type marks them as default.
                            If ((field.IsDefault) OrElse (mintScreenId = s.싯슥())) Then

                                ' GetUserScreenInsertStatement reruns its id query for each field,
                                ' so the rows inserted earlier in this loop are visible to it on
                                ' the same connection.
                                strInsertStatement = GetUserScreenInsertStatement(field)

                                Try

                                    cmdInsertUserScreenFields.CommandText = strInsertStatement
                                    cmdInsertUserScreenFields.ExecuteNonQuery()

                                Catch exc As Exception
                                    ' A failed insert is logged with its full statement and the
                                    ' loop moves on to the next field.
                                    Logger.WriteLog(s.싯싵() & strInsertStatement)
                                End Try

                            End If

                        Next

                    End SyncLock

                    cmdInsertUserScreenFields = Nothing
                    Return True
                Else
                    Return False
                End If

            Catch exc As Exception
                Logger.WriteLog(s.싯싟() & exc.Message)

                If (cmdInsertUserScreenFields IsNot Nothing) Then
                End If
                Return False
            Finally
                cmdInsertUserScreenFields = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds one insert statement for a master field. The new id is the scalar from a query on
        ''' the id column plus one, with DBNull treated as 0. Values follow a fixed order: id, user
        ''' id, mintTransactionLevel, screen id, field id, position, user id again, the current
        ''' time, four s.슢싷() values, the width through GetSQLStringValue, another s.슢싷() and
        ''' s.싯슼(). Any error returns the s.스() value, which the caller then executes.
        ''' </summary>
        Private Function GetUserScreenInsertStatement(ByRef field As ScreenField) As String
            Dim insertStatement As New StringBuilder
            Dim usfId As Object

            Dim selectStmt As String

            Dim cmd As SqlCommand = Nothing

            Try

                selectStmt = s.싯싆() & UserScreenFieldBean.f_Id & s.싯싉() & General.TABLE_USER_SCREEN_FIELDS
                cmd = mobjUserScreenFieldConn.CreateCommand()
                cmd.CommandText = selectStmt
                ' Runs on the same connection while the caller holds its lock; SyncLock is
                ' reentrant for the owning thread, so this does not block.
                usfId = cmd.ExecuteScalar()

                If (usfId Is DBNull.Value) Then
                    usfId = 0
                End If

                ' usfId is an Object, so the addition is late-bound: a scalar of 41 gives 42, and
                ' an empty result (DBNull) gives 1.
                usfId = usfId + 1

                insertStatement.Append(s.싯슯())
                insertStatement.Append(usfId)
                insertStatement.Append(s.싯싸())
                insertStatement.Append(mlngUsId)
                insertStatement.Append(s.싯싸())
                insertStatement.Append(mintTransactionLevel)
                insertStatement.Append(s.싯싸())
                insertStatement.Append(mintScreenId)
                insertStatement.Append(s.싯싸())
                insertStatement.Append(field.SFId)
                insertStatement.Append(s.싯싸())
                insertStatement.Append(field.Position)
                insertStatement.Append(s.싯싸())

                insertStatement.Append(mlngUsId)
                insertStatement.Append(s.싯싸())
                insertStatement.Append(LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)))
                insertStatement.Append(s.싯싸())
                insertStatement.Append(s.슢싷())
                insertStatement.Append(s.싯싸())
                insertStatement.Append(s.슢싷())
                insertStatement.Append(s.싯싸())
                insertStatement.Append(s.슢싷())
                insertStatement.Append(s.싯싸())
                insertStatement.Append(s.슢싷())
                insertStatement.Append(s.싯싸())
                insertStatement.Append(LocalDbUtilitySQL.GetSQLStringValue(CStr(field.Width)))
                insertStatement.Append(s.싯싸())
                insertStatement.Append(s.슢싷())
                insertStatement.Append(s.싯싸())
                insertStatement.Append(s.싯슼())

                insertStatement.Append(s.싯싯())

                Return insertStatement.ToString()
            Catch ex As Exception
                Return s.스()
            Finally
                If (cmd IsNot Nothing) Then
                    cmd.Dispose()
                End If
                cmd = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns True when the count query for this user, screen and row state gives a number
        ''' above 0. Any error also returns False, which leads ProcessHeaderData and
        ''' GetPreEditUserScreenFields to insert the default rows.
        ''' </summary>
        Private Function UserScreenFieldsExist() As Boolean
            Dim selectStr As String
            Dim cmd As SqlCommand = Nothing

            Try
                selectStr = s.싯슩() & General.TABLE_USER_SCREEN_FIELDS & s.싯시() & UserScreenFieldBean.f_UsId _
                            & s.슴슣() & CStr(mlngUsId) & s.싯슨() & UserScreenFieldBean.f_ScrId & s.슴슣() _
                            & CStr(mintScreenId) & s.싯슨() & UserScreenFieldBean.f_RowState & s.싯싖()

                cmd = mobjUserScreenFieldConn.CreateCommand()
                cmd.CommandText = selectStr

                ' CInt of the scalar result; a DBNull result throws and so counts as no rows.
                Dim intCount As Integer = CInt(cmd.ExecuteScalar())

                If Not (intCount > 0) Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                If (cmd IsNot Nothing) Then
                    cmd.Dispose()
                End If
                cmd = Nothing
            End Try
        End Function

#End Region

#End Region

#End Region

#Region "Public Methods"

#Region "Column Name Setup"
        ''' <summary>
        ''' Produces mstrFullData for the screen. The column setup is reloaded only when
        ''' mblnColumnsSettings_Changed is True. The detail part comes either from running the
        ''' screen query on a connection supplied by the GetDatabaseConnection handler or, when a
        ''' RecordHelper is passed, from that helper's first record. Any error is logged and
        ''' mstrFullData keeps its earlier value.
        ''' </summary>
        Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

            Dim cnnScreen As SqlConnection = Nothing

            Try
                If mblnColumnsSettings_Changed Then
                    ' Master fields are reloaded only when screen information was reloaded; when
                    ' GetScreenInformation is skipped or fails, the cached hash is used.
                    If GetScreenInformation() Then
                        GetScreenFieldsData()
                    End If
                    ' Default rows are inserted before the user fields are read, so a user with no
                    ' saved columns still gets the default ones.
                    If Not UserScreenFieldsExist() Then
                        AddDefaultUserScreenFields()
                    End If
                    ' Must follow the master load because each user row is joined through
                    ' mhshScreenFieldHash.
                    GetUserScreenFieldsData()
                    ' Must follow the user field load: the header strings and the DataTable
                    ' columns are built from mcolUserScreenFields.
                    GetSelectFields()
                    ' Cleared only after the whole setup ran; an exception before this point
                    ' leaves it True, so the next call retries the reload.
                    mblnColumnsSettings_Changed = False
                End If

                'check to see if detaildata (without the record helper) , then execute the sql to get it...
                If pobjRecordHelper Is Nothing Then

                    mstrScreenName = s.스()

                    'get the select statement that retrieves the data for this screen...
                    mstrScreenName = GetSelectStatement(pstrWhereClause)
                    RaiseEvent GetDatabaseConnection(cnnScreen, CInt(mintScreenId))
                    mstrDetailData = s.스()
                    If Not cnnScreen Is Nothing Then
                        mstrDetailData = ExecuteSql(cnnScreen)
                    Else
                        mstrDetailData = s.스()
                    End If
                Else
                    ' A RecordHelper supplies exactly one record, so the row count is fixed at 1
                    ' and the data query is not run.
                    mstrDetailData = ExecuteSql(pobjRecordHelper)
                    mintRows = 1

                End If

                ' Built after the detail data because the full header includes mintRows, which the
                ' ExecuteSql overloads set.
                GetFullDataString()

                ' Layout: the count prefix, the s.쌂() value, the column header parts, the s.쌂()
                ' value, then the detail rows.
                mstrFullData = mstrFullHeader & s.쌂() & mstrDetailData

            Catch exc As Exception
                Logger.WriteLog(s.싯쌌() & exc.Message)
            End Try

        End Sub

#End Region

#Region "GetColumnNames"


        ''' <summary>
        ''' Builds the count prefix and joins it with mstrHeader. Example: 3 data rows plus the
        ''' accumulator row give mintRows 4, so 5 user fields produce "0", the s.싯싅() value, "4",
        ''' the s.슴슽() separator, "5", the separator, "3", then the s.쌂() value and the header. It
        ''' always returns True.
        ''' </summary>
        Private Function GetFullDataString() As Boolean

            Dim fullHeader As New StringBuilder

            fullHeader.Append(0)

            fullHeader.Append(s.싯싅())
            fullHeader.Append(mintRows)
            fullHeader.Append(s.슴슽())
            fullHeader.Append(mcolUserScreenFields.Count)
            fullHeader.Append(s.슴슽())
            fullHeader.Append(mintRows - 1)
            fullHeader.Append(s.쌂())
            fullHeader.Append(mstrHeader)

            mstrFullHeader = fullHeader.ToString
            Return True

        End Function


        ''' <summary>
        ''' Builds one row from a RecordHelper's first record by mapping each user field to a column
        ''' index through mhshNameLocationMap. Fields are joined by the s.슴슽() separator with none
        ''' after the last. Example: fields PRICE and QTY with the map PRICE to "3" and QTY to "0"
        ''' give field 3 of record 0, the separator, then the s.스() value.
        ''' </summary>
        Private Function ExecuteSql(ByVal pobjRecordHelper As RecordHelper) As String

            Dim strRow As StringBuilder = New StringBuilder()
            Dim strColumn As String
            Dim strScreenFieldName As String
            ' Held as a Short; with no user fields it becomes -1, so the loop does not run and the
            ' s.스() value is returned.
            Dim intScreenFieldsCount As Short = CShort(mcolUserScreenFields.Count - 1)
            Dim i As Integer

            For i = 0 To intScreenFieldsCount

                Try
                    strScreenFieldName = CType(mcolUserScreenFields.Item(i), ScreenField).DisplayName.ToUpper
                    ' A blank display name falls back to the field's name, matching how the map
                    ' keys are formed.
                    If strScreenFieldName Is Nothing OrElse strScreenFieldName.Trim.Length = 0 Then
                        strScreenFieldName = CType(mcolUserScreenFields.Item(i), ScreenField).Name.ToUpper
                    End If

                    ' A missing key gives Nothing from the Hashtable indexer, and CStr(Nothing)
                    ' stays Nothing, so that field is written as the s.스() value.
                    strColumn = CStr(mhshNameLocationMap(strScreenFieldName.ToUpper))

                    ' Only positive column indexes are read from the record; "0", negative numbers
                    ' and blanks give the s.스() value instead.
                    If (Not strColumn Is Nothing) AndAlso (strColumn.Trim().Length > 0) AndAlso (CType(strColumn, Integer) > 0) Then
                        strRow.Append(pobjRecordHelper.getField(0, CType(strColumn, Integer)))

                    Else
                        strRow.Append(s.스())
                    End If
                    If i <> intScreenFieldsCount Then
                        strRow.Append(s.슴슽())
                    End If
                Catch exc As Exception
                    ' A failing field is logged and produces neither a value nor a separator,
                    ' which shifts the later fields of this row.
                    Logger.WriteLog(s.싯쌝() & exc.Message)
                End Try

            Next

            Return strRow.ToString
        End Function

        ''' <summary>
        ''' For each deleted id, removes the first user field carrying that id. The Exit For is
        ''' needed because RemoveAt shifts the later items while the inner loop's upper bound was
        ''' fixed when the loop began, so continuing would read past the end.
        ''' </summary>
        Private Sub RemoveDeletedUserScreenFields()

            If mcolUserScreenFields IsNot Nothing AndAlso mcolDeletedUserScreenFields IsNot Nothing Then
                For delCtr As Integer = 0 To mcolDeletedUserScreenFields.Count - 1
                    For usfCtr As Integer = 0 To mcolUserScreenFields.Count - 1
                        ' SFId is an Integer and the list item is a boxed Object, so this
                        ' comparison is late-bound and compares the numbers.
                        If CType(mcolUserScreenFields.Item(usfCtr), ScreenField).SFId = mcolDeletedUserScreenFields.Item(delCtr) Then
                            mcolUserScreenFields.RemoveAt(usfCtr)
                            Exit For
                        End If
                    Next
                Next
            End If

        End Sub

        ''' <summary>
        ''' Runs the screen query and formats every row. The reader is copied into
        ''' mtblUserScreenFieldsDataTable under the connection lock, then each row is formatted
        ''' field by field, with s.쌂() between rows and s.슴슽() after every field. Fields with an
        ''' accumulating function type also feed per-column totals, which are written last as one
        ''' extra row. The return is the s.스() value on error, and mintRows counts data rows plus
        ''' that accumulator row.
        ''' </summary>
        Private Function ExecuteSql(ByRef pdbConnection As System.Data.SqlClient.SqlConnection) As String

            Dim cmd As SqlCommand
            Dim dr As SqlDataReader = Nothing
            Dim rows As DataRowCollection
            Dim cols As Integer
            Dim intColCtr As Integer

            Dim strRow As StringBuilder = New StringBuilder()

            Dim field As ScreenField
            Dim trnScreenData As DataRow

            ' VB array bounds are upper indexes, so each array has Count plus 1 elements; only 0
            ' to Count minus 1 are used, one slot per user field.
            Dim arrStrings() As String = New String((mcolUserScreenFields.Count)) {}
            Dim arrInts() As Integer = New Integer((mcolUserScreenFields.Count)) {}
            Dim arrCount() As Integer = New Integer((mcolUserScreenFields.Count)) {}

            Dim htUserScreenFields As New Hashtable

            Dim i As Integer
            Dim strFunctionType As String
            Dim dblNumber As Double
            Dim dblOrig, dblMaxTotal As Double

            Dim strString As String
            Dim intSequence As ArrayList

            Dim intExpiryDateIndex As Integer
            Dim intExchangeIndex As Integer

            Dim intFieldCount As Short
            Dim intFieldCtr As Short

            Dim j As Integer

            Try

                ' The lock covers only reading; values are copied into the DataTable so that
                ' formatting runs after the connection is released.
                SyncLock pdbConnection
                    Try

                        cmd = pdbConnection.CreateCommand()

                        cmd.CommandText = mstrScreenName

                        dr = cmd.ExecuteReader()

                        ' Rows from the previous call are cleared first; the columns stay as
                        ' GetSelectFields built them.
                        mtblUserScreenFieldsDataTable.Rows.Clear()
                        If dr IsNot Nothing Then

                            While dr.Read()
                                trnScreenData = mtblUserScreenFieldsDataTable.NewRow()
                                ' Each reader column is copied by ordinal into the same ordinal of
                                ' the table, so the table needs at least as many columns as the
                                ' query returns. If an assignment throws, the inner Catch stops
                                ' the read and the rows added so far are kept.
                                intFieldCount = CShort(dr.FieldCount - 1)
                                For intFieldCtr = 0 To intFieldCount
                                    trnScreenData.Item(intFieldCtr) = dr.GetValue(intFieldCtr)
                                Next
                                mtblUserScreenFieldsDataTable.Rows.Add(trnScreenData)
                            End While
                        End If
                    Catch ex As Exception

                    Finally
                        If Not dr Is Nothing Then
                            dr.Close()
                            dr = Nothing
                        End If

                    End Try

                End SyncLock


                rows = mtblUserScreenFieldsDataTable.Rows
                ' Last field index to format. Example: 6 user fields give 6 columns and, with
                ' mdbShort 1, a value of 5; for the net-position view the 4 extra columns make 10,
                ' and mdbShort 5 again gives 5.
                cols = mtblUserScreenFieldsDataTable.Columns.Count - mdbShort

                mintRows = 0
                ' Created once per call, not per row, so column indexes collected on any row stay
                ' in effect for all later rows.
                intSequence = New ArrayList

                If Not rows Is Nothing Then
                    For Each drSqlInfo As DataRow In rows
                        If strRow.Length > 0 Then
                            strRow.Append(s.쌂())
                        End If
                        For intColCtr = 0 To cols

                            ' This loop and the later ones index mcolUserScreenFields with the
                            ' column number, relying on the user list matching the select list.
                            field = CType(mcolUserScreenFields.Item(intColCtr), ScreenField)

                            If field IsNot Nothing Then

                                ' Sequence columns are collected for fields whose screen id is not
                                ' the order, trades or net-position list, and also for the
                                ' consolidated net-position list.
                                If (field.SCRID <> CType(SCREEN_LIST_ORDER, Double) AndAlso
                                    field.SCRID <> CType(SCREEN_LIST_TRADES, Double) AndAlso
                                    field.SCRID <> CType(SCREEN_LIST_NETPOSITION, Double)) OrElse
                                    field.SCRID = CType(SCREEN_LIST_NETPOSITION_CONSOLIDATED, Double) Then

                                    ' Only fields whose Field3 equals the s.슴싖() value are
                                    ' collected.
                                    If field.Field3 = s.슴싖() Then
                                        intSequence.Add(intColCtr)
                                    End If

                                End If

                                ' Both indexes start at 0 and stay 0 when no field matches, in
                                ' which case column 0 is tested in their place.
                                If field.Name.Trim.ToUpper = s.싯쌓() Then
                                    intExpiryDateIndex = intColCtr
                                End If

                                If field.Name.IndexOf(s.싯싮()) > -1 Then
                                    intExchangeIndex = intColCtr
                                End If

                            End If
                        Next

                        ' When the expiry column is DBNull or differs from SGT_FUTURES_VALUE,
                        ' every collected column's Field3 becomes "2". Field3 is changed on the
                        ' shared ScreenField objects, so the new value holds for later rows and
                        ' later calls until GetUserScreenFieldsData rebuilds the list.
                        If IsDBNull(drSqlInfo.Item(intExpiryDateIndex)) OrElse CStr(drSqlInfo.Item(intExpiryDateIndex)) <> SGT_FUTURES_VALUE Then
                            For j = 0 To cols
                                If Not intSequence Is Nothing AndAlso intSequence.Contains(j) Then
                                    field = CType(mcolUserScreenFields.Item(j), ScreenField)
                                    field.Field3 = CStr(2)
                                End If
                            Next
                        Else
                            ' For other rows, the collected columns change only when the exchange
                            ' text is neither of the two compared values, and a Field3 of 4 is
                            ' kept; CDbl of a non-numeric Field3 throws to the outer Catch, which
                            ' ends the whole call.
                            If CStr(drSqlInfo.Item(intExchangeIndex)).Trim.ToUpper() <> s.싯싎() AndAlso CStr(drSqlInfo.Item(intExchangeIndex)).Trim.ToUpper() <> s.싯슲() Then
                                For j = 0 To cols
                                    If Not intSequence Is Nothing AndAlso intSequence.Contains(j) Then
                                        field = CType(mcolUserScreenFields.Item(j), ScreenField)
                                        If CDbl(field.Field3) <> 4 Then
                                            field.Field3 = CStr(2)
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        For j = 0 To cols
                            field = CType(mcolUserScreenFields.Item(j), ScreenField)
                            If field IsNot Nothing Then
                                ' Names starting with the s.싯슪() marker hold packed values and go
                                ' through ResolveFieldIdentifier; all others are formatted from
                                ' DataType, Precision and Field3.
                                If field.Name.StartsWith(s.싯슪()) Then
                                    strRow.Append(ResolveFieldIdentifier(field, drSqlInfo.Item(j)))
                                Else
                                    strRow.Append(LocalDbUtilitySQL.GetFormattedValue(
                                                      drSqlInfo.Item(j),
                                                      field.DataType, field.Precision, field.Field3))
                                End If
                                ' This Try covers only the accumulation; the display value was
                                ' appended before it, so a failure here still leaves the value and
                                ' its separator in the row.
                                Try
                                    ' The upper-cased function type is written back to the shared
                                    ' field, so later rows and calls see it in that form.
                                    field.FunctionType = field.FunctionType.ToUpper
                                    strFunctionType = field.FunctionType.ToUpper

                                    If Not strFunctionType Is Nothing Then

                                        ' A leading marker is removed so that packed fields share
                                        ' the same function-type names as plain ones.
                                        If strFunctionType.StartsWith(s.싯슪()) Then
                                            strFunctionType = strFunctionType.Replace(s.싯슪(), s.스())
                                        End If

                                        ' Only these five function types accumulate; any other
                                        ' type leaves the column's totals untouched.
                                        If (strFunctionType.Trim.ToUpper = s.싯슳() OrElse strFunctionType.Trim.ToUpper = s.싯싲() OrElse strFunctionType.Trim.ToUpper = s.싯싺() OrElse strFunctionType.Trim.ToUpper = s.싯신()) OrElse
                                        strFunctionType.Trim.ToUpper = s.싯싧() Then
                                            ' CStr of a DBNull value throws here and is logged, so
                                            ' a null cell adds nothing to the totals.
                                            strString = CStr(drSqlInfo.Item(j))

                                            ' Numeric text is first passed through
                                            ' GetFormattedValue, so totals use the value at the
                                            ' field's display precision; non-numeric text is
                                            ' resolved as a packed value and counts as 0 unless
                                            ' that gives a number.
                                            If IsNumeric(strString) Then
                                                dblNumber = CType(LocalDbUtilitySQL.GetFormattedValue(strString,
                                                                                                      field.DataType,
                                                                                                      field.Precision, field.Field3), Double)
                                            Else
                                                If strString.Trim.Length > 0 Then
                                                    Dim tempstrString As Object = strString.ToString
                                                    Dim temoStrString As String = ResolveFieldIdentifier(field, tempstrString)
                                                    If temoStrString.Trim.Length > 0 AndAlso IsNumeric(temoStrString) Then
                                                        dblNumber = CType(temoStrString, Double)
                                                    Else
                                                        dblNumber = 0
                                                    End If
                                                Else
                                                    dblNumber = 0
                                                End If
                                            End If

                                            field.Value = dblNumber

                                            ' Columns of this function type, or with the name
                                            ' matched here, are marked to be averaged, and only
                                            ' non-zero values are counted. Example: values 10, 0
                                            ' and 20 give a total of 30 over a count of 2.
                                            If (strFunctionType = s.싯싲() OrElse field.Name.Trim.ToUpper() = s.싯싢()) Then
                                                arrInts(j) = 1
                                                If dblNumber <> 0 Then
                                                    arrCount(j) += 1
                                                End If
                                            End If

                                            ' The minimum is seeded with the first positive value
                                            ' so that a starting 0 does not win. Example: 10, 20,
                                            ' 5 give 10, 10, then 5; if the first value is 0, no
                                            ' seed is stored, Min(0, 0) is saved and the result
                                            ' stays at or below 0.
                                            If strFunctionType = s.싯신() Then
                                                If arrStrings(j) Is Nothing AndAlso dblNumber > 0 Then
                                                    arrStrings(j) = CStr(dblNumber)
                                                    dblOrig = CType(arrStrings(j), Double)
                                                Else
                                                    ' CType of a Nothing string to Double gives 0, so on
                                                    ' the first row every other type starts from 0.
                                                    dblOrig = CType(arrStrings(j), Double)
                                                End If
                                            Else
                                                dblOrig = CType(arrStrings(j), Double)
                                            End If

                                            ' Example for the total type: values 10, 20 and 5 give
                                            ' 10, 30, then 35. For the maximum type the start of 0
                                            ' means the result is never below 0.
                                            dblMaxTotal = PerformArithmeticOperation(strFunctionType, dblNumber,
                                                                                     dblOrig)

                                            arrStrings(j) = CStr(dblMaxTotal)
                                        End If
                                    End If

                                    If (field.SCRID = CInt(VIEW_VVNETPOSITON_ID)) Then
                                        If (UCase(field.DisplayName) = s.싯싩() OrElse
                                            UCase(field.DisplayName) = s.싯싃() OrElse
                                            UCase(field.DisplayName) = s.슢쌕()) OrElse
                                            (UCase(field.DisplayName) = s.싯식()) Then
                                            htUserScreenFields.Add(UCase(field.DisplayName), drSqlInfo.Item(j))
                                        End If
                                    End If

                                Catch exc As Exception
                                    Logger.WriteLog(s.싯쌞() & exc.Message)
                                    Logger.WriteLog(s.싯싗())
                                End Try
                                ' Every field, the last one included, is followed by a separator,
                                ' unlike the RecordHelper path.
                                strRow.Append(s.슴슽())
                            End If
                        Next
                        mintRows += 1

                    Next

                    ' arrStrings is always allocated, so the accumulator row is always added, even
                    ' with no data rows; mintRows is then 1.
                    If Not arrStrings Is Nothing Then
                        strRow.Append(s.쌂())   'Row delimiter to identify the begining of Accumulator columns
                        Dim strTrades As String = s.스()

                        For i = 0 To mcolUserScreenFields.Count - 1
                            If Not strTrades Is Nothing Then
                                strTrades = strTrades & s.슴슽()
                            Else
                                strTrades = If(strTrades, s.스())
                            End If
                            If Not arrStrings(i) Is Nothing Then
                                If arrInts(i) Then
                                    ' Averaged columns divide the total by the count of non-zero
                                    ' values and round to 4 places; example: 30 over 2 gives 15.
                                    strTrades = strTrades & CStr(Convert.ToDouble(FormatNumber(CType(arrStrings(i), Double) / arrCount(i), 4)))
                                Else
                                    ' A stored total that equals the s.스() value or the s.슴싈()
                                    ' value is written as the s.슴싈() value.
                                    If arrStrings(i).ToString = s.스() OrElse arrStrings(i).ToString = s.슴싈() Then
                                        strTrades = strTrades & s.슴싈()
                                    Else
                                        strTrades = strTrades & arrStrings(i)
                                    End If
                                End If
                            Else
                                strTrades = If(strTrades, s.스())
                            End If
                        Next
                        ' The accumulator row is counted in mintRows, which is why
                        ' GetFullDataString also writes mintRows minus one.
                        mintRows += 1
                        strRow.Append(strTrades)
                    End If

                End If

                Return strRow.ToString()

            Catch exc As Exception

                ' The failing query text is logged too; the s.스() value is returned while mintRows
                ' may hold a partial count.
                Logger.WriteLog(s.싯싥() & exc.Message)
                If (mstrScreenName IsNot Nothing AndAlso mstrScreenName.Trim.Length > 0) Then
                    Logger.WriteLog(s.싯쌐() & mstrScreenName)
                End If
            Finally
                cmd = Nothing

                htUserScreenFields.Clear()
                htUserScreenFields = Nothing
            End Try

            Return s.스()
        End Function

        ''' <summary>
        ''' Combines one new value with a running value by function type: a total, the larger, the
        ''' smaller, a count that ignores the new value, or a total later divided into an average.
        ''' Example for the count type: three rows step the value 0, 1, 2, 3. Unknown types return
        ''' 0.
        ''' </summary>
        Private Shared Function PerformArithmeticOperation(ByVal pstrFunctionType As String, ByVal pdblNumber As Double,
                                                           ByVal pdblOrig As Double) As Double
            Select Case pstrFunctionType.Trim.ToUpper
                Case s.싯슳()
                    Return CType(pdblNumber + pdblOrig, Double)
                Case s.싯싧()
                    Return CType(Math.Max(pdblOrig, pdblNumber), Double)
                Case s.싯신()
                    Return CType(Math.Min(pdblOrig, pdblNumber), Double)
                Case s.싯싺()
                    Return CType(pdblOrig + 1, Double)
                Case s.싯싲()

                    Return CType(pdblNumber + pdblOrig, Double)
            End Select

            Return 0
        End Function

        ''' <summary>
        ''' Turns a stored value into display text according to the field's name. User name and
        ''' back-office fields return their text; four packed field names split the value and
        ''' resolve or rescale its parts; other names read an integer and map it through the
        ''' exchange, market or segment lookup. Null values give the s.스() value or, for packed
        ''' fields, the s.싯쌍() value, and any error returns the s.스() value.
        ''' </summary>
        Private Function ResolveFieldIdentifier(ByRef pobjScreenField As ScreenField, ByRef dataValue As Object) As String

            Dim [Default] As String

            Dim dataArr() As String
            Dim strIdentifier As String

            Try
                [Default] = s.스()
                strIdentifier = pobjScreenField.Name.Trim.ToUpper

                ' These two fields are returned as text, with Nothing and DBNull both giving the
                ' s.스() value.
                If strIdentifier = USER_NAME.ToUpper OrElse strIdentifier = BACKOFFICE_ID.ToUpper Then
                    If dataValue Is Nothing Then
                        Return s.스()
                    ElseIf dataValue Is DBNull.Value Then
                        Return s.스()
                    Else
                        Return CStr(dataValue)
                    End If
                End If

                ' When Field4 is Nothing, this branch returns nothing and execution falls through
                ' to the integer lookup at the end.
                If strIdentifier = IDENTIFIER.ToUpper Then

                    If dataValue Is Nothing Then
                        Return s.스()
                    ElseIf dataValue Is DBNull.Value Then
                        Return s.스()
                    End If

                    If pobjScreenField.Field4 IsNot Nothing Then

                        ' dataValue is an Object, so Split is a late-bound call that needs a
                        ' String value.
                        dataArr = dataValue.Split(s.슴슽())
                        ' More than 3 parts are resolved through the array overload; example: 4
                        ' parts with the first equal to MKT_CURRENCY_VALUE give the resolved
                        ' number times 10000 formatted to 4 places, and other markets use the
                        ' field's precision unscaled. Three or fewer parts return the text as it
                        ' is.
                        If (dataArr.Length > 3) Then

                            If (dataArr(0) = MKT_CURRENCY_VALUE) Then
                                [Default] = LocalDbUtilitySQL.GetFormattedValue((CDbl(ResolveFieldIdentifier(dataArr, False))) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                            Else
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(ResolveFieldIdentifier(dataArr, False),
                                                                                pobjScreenField.DataType,
                                                                                pobjScreenField.Precision,
                                                                                pobjScreenField.Field3)
                            End If
                            Return [Default]
                        Else
                            Return CStr(dataValue)
                        End If
                    End If

                ElseIf strIdentifier = s.싯싍().ToUpper Then
                    ' Nulls give the s.싯쌍() value; with Field4 set and at least 2 parts, the
                    ' second part is formatted directly, at precision 4 for the currency market.
                    If dataValue Is Nothing Then
                        Return s.싯쌍()
                    ElseIf dataValue Is DBNull.Value Then
                        Return s.싯쌍()
                    End If

                    If pobjScreenField.Field4 IsNot Nothing Then
                        dataArr = dataValue.Split(s.슴슽())
                        If (dataArr.Length > 1) Then
                            If (dataArr(0) = MKT_CURRENCY_VALUE) Then
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(dataArr(1),
                                                                                pobjScreenField.DataType, 4,
                                                                                pobjScreenField.Field3)
                            Else
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(dataArr(1),
                                                                                pobjScreenField.DataType,
                                                                                pobjScreenField.Precision,
                                                                                pobjScreenField.Field3)
                            End If
                            Return [Default]
                        End If
                    End If

                ElseIf strIdentifier = s.싯싢() Then

                    ' Same split as the identifier case, but the resolved value is formatted
                    ' without multiplying, at precision 4 for the currency market.
                    If dataValue Is Nothing Then
                        Return s.싯쌍()
                    ElseIf dataValue Is DBNull.Value Then
                        Return s.싯쌍()
                    End If

                    If pobjScreenField.Field4 IsNot Nothing Then

                        dataArr = dataValue.Split(s.슴슽())
                        If (dataArr.Length > 3) Then

                            If (dataArr(0) = MKT_CURRENCY_VALUE) Then
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(ResolveFieldIdentifier(dataArr, False),
                                                                                pobjScreenField.DataType, 4,
                                                                                pobjScreenField.Field3)
                            Else
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(ResolveFieldIdentifier(dataArr, False),
                                                                                pobjScreenField.DataType,
                                                                                pobjScreenField.Precision,
                                                                                pobjScreenField.Field3)
                            End If
                            Return [Default]
                        Else
                            Return CStr(dataValue)
                        End If
                    End If

                ElseIf strIdentifier = s.싯쌎() Then

                    ' Needs more than 4 parts. The resolved value is multiplied by 10000 for the
                    ' currency market and by 100 otherwise; example: a resolved 12.5 for an equity
                    ' market becomes 1250 before formatting.
                    If dataValue Is Nothing Then
                        Return s.싯쌍()
                    ElseIf dataValue Is DBNull.Value Then
                        Return s.싯쌍()
                    End If

                    If pobjScreenField.Field4 IsNot Nothing Then


                        dataArr = dataValue.Split(s.슴슽())
                        If (dataArr.Length > 4) Then

                            If (dataArr(0) = MKT_CURRENCY_VALUE) Then
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(
                                    CDbl(ResolveFieldIdentifier(dataArr, False)) * 10000, pobjScreenField.DataType, 4,
                                    pobjScreenField.Field3)
                            Else
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(
                                    CDbl(ResolveFieldIdentifier(dataArr, False)) * 100, pobjScreenField.DataType,
                                    pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                            Return [Default]
                        Else
                            Return CStr(dataValue)
                        End If
                    End If

                ElseIf strIdentifier = s.싯습() Then

                    ' Uses a different separator, the s.싯슭() value, and the intraday layout of the
                    ' array overload; both branches multiply by 10000, and only the precision
                    ' differs for the currency market.
                    If dataValue Is Nothing Then
                        Return s.싯쌍()
                    ElseIf dataValue Is DBNull.Value Then
                        Return s.싯쌍()
                    End If

                    If Not dataValue Is Nothing Then
                        dataArr = dataValue.Split(s.싯슭())

                        If (dataArr.Length >= 2) Then
                            If (dataArr(2) = MKT_CURRENCY_VALUE) Then
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(
                                    CDbl(ResolveFieldIdentifier(dataArr, True)) * 10000, pobjScreenField.DataType, 4,
                                    pobjScreenField.Field3)
                            Else
                                [Default] = LocalDbUtilitySQL.GetFormattedValue(
                                    CDbl(ResolveFieldIdentifier(dataArr, True)) * 10000, pobjScreenField.DataType,
                                    pobjScreenField.Precision, pobjScreenField.Field3)
                            End If
                        End If

                        Return [Default]
                    End If
                End If

                ' The remaining names expect an integer id; Nothing, DBNull and non-numeric values
                ' give the s.스() value.
                If dataValue Is Nothing Then
                    [Default] = s.스()
                    Return s.스()
                ElseIf dataValue Is DBNull.Value Then
                    Return s.스()
                End If

                Dim intIdentifier As Integer
                If IsNumeric(dataValue) Then
                    ' Integer.Parse rejects text such as "1.5" even though IsNumeric accepts it,
                    ' and that error ends in the Catch with the s.스() value.
                    intIdentifier = Integer.Parse(CStr(dataValue))

                Else
                    Return s.스()

                End If

                ' Names other than exchange, market and segment keep the s.스() value in [Default].
                Select Case strIdentifier
                    Case ScreenFieldBean.EXCHANGE.ToUpper
                        [Default] = mobjUtilityEMS.GetExchangeString(intIdentifier.ToString())
                    Case ScreenFieldBean.MARKET.ToUpper
                        [Default] = mobjUtilityEMS.GetMarketString(CStr(intIdentifier))
                    Case SEGMENT.ToUpper
                        [Default] = mobjUtilityEMS.GetSegmentString(intIdentifier.ToString)
                End Select

                Return [Default]

            Catch exc As Exception
                Return s.스()
            End Try
        End Function

        ''' <summary>
        ''' Reads ids and a number from a split value and rescales it for the current screen.
        ''' Without pblnIsIntraDayData, parts 0 to 2 are market, security and exchange ids; more
        ''' than 4 parts are read as a trade, and 4 parts as a price. The screen id, exchange and
        ''' market then pick the scaling, some of it using the contract's board lot, numerator and
        ''' denominator. Errors return the s.스() value.
        ''' </summary>
        Private Function ResolveFieldIdentifier(ByVal pstrStringArr() As String, Optional ByVal pblnIsIntraDayData As Boolean = False) As String
            Dim strReturn As String = ""
            Dim lngSecId As Integer
            Dim intMktId As Integer
            Dim intExId As Integer
            Dim intInstrumentId As Integer
            Dim objScript As IScript = Nothing
            Dim intBoardLot As Long
            Dim intNumerator As Long
            Dim intDenominator As Long

            ' Scale divisors used below; cnt is not read in the code shown.
            Dim cnt As Integer = 100000, intTenThousand As Integer = 10000, intHundred As Integer = 100

            Dim blnValueExists As Boolean
            Dim dblValue As Long
            Dim blnTradeDataExists As Boolean

            ' Locks the shared script helper, so every instance resolves values one at a time
            ' here.
            SyncLock mobjScript
                Try

                    strReturn = s.슴싈()
                    ' Fewer than three parts cannot hold the ids, so the s.슴싈() value is returned.
                    If pstrStringArr Is Nothing OrElse pstrStringArr.Length < 3 Then
                        Return strReturn
                    End If

                    If Not pblnIsIntraDayData Then
                        If pstrStringArr(0) IsNot Nothing AndAlso pstrStringArr(0).Trim.Length > 0 Then
                            intMktId = CInt(pstrStringArr(0).Trim)
                        End If

                        If pstrStringArr(1) IsNot Nothing AndAlso pstrStringArr(1).Trim.Length > 0 Then
                            lngSecId = CInt(pstrStringArr(1).Trim)
                        End If

                        If pstrStringArr(2) IsNot Nothing AndAlso pstrStringArr(2).Trim.Length > 0 Then
                            intExId = CInt(pstrStringArr(2).Trim)
                        End If

                        ' The trade layout has part 3 as the instrument id and part 4 as the
                        ' quantity.
                        If (pstrStringArr.Length > 4) Then
                            blnTradeDataExists = True
                            If pstrStringArr(3) IsNot Nothing AndAlso pstrStringArr(3).Trim.Length > 0 Then
                                intInstrumentId = CInt(pstrStringArr(3).Trim)
                            End If

                            If pstrStringArr(4) IsNot Nothing AndAlso pstrStringArr(4).Trim.Length > 0 Then   'tradeQty
                                ' dblValue is a Long despite its prefix, so CLng rejects text with
                                ' decimals and the call ends in the Catch.
                                dblValue = CLng(pstrStringArr(4).Trim)

                                If (intExId = mobjUtilityEMS.GetExchangeId(EX_USE) AndAlso intMktId = MKT_CURRENCY_VALUE) Then
                                    dblValue = dblValue * 100
                                End If

                            End If
                            ' Example: parts market, security, exchange, 7, 2500 on a non-currency
                            ' market give "25"; a quantity or instrument of 0 gives "0".
                            If (dblValue = 0 OrElse intInstrumentId = 0) Then
                                Return CStr(0)
                            End If
                            strReturn = CStr(dblValue / 100)

                        Else
                            ' Only this 4-part price layout sets blnValueExists, so only prices
                            ' reach the per-screen rescaling below.
                            blnValueExists = True
                            If pstrStringArr(3) IsNot Nothing AndAlso pstrStringArr(3).Trim.Length > 0 Then
                                ' The price is multiplied by 100 for the currency market and taken
                                ' as is otherwise; the branches below may replace this result.
                                dblValue = CLng(pstrStringArr(3).Trim)  'intPrice
                                If intMktId = MKT_CURRENCY_VALUE Then
                                    strReturn = CStr(dblValue * 100)
                                Else
                                    strReturn = CStr(dblValue)
                                End If
                            End If
                        End If
                    Else


                        ' The intraday layout orders the parts as security, exchange and market;
                        ' it sets no value, so the result stays the s.슴싈() value.
                        If pstrStringArr(0) IsNot Nothing AndAlso pstrStringArr(0).Trim.Length > 0 Then
                            lngSecId = CInt(pstrStringArr(0).Trim)
                        End If

                        If pstrStringArr(1) IsNot Nothing AndAlso pstrStringArr(1).Trim.Length > 0 Then
                            intExId = CInt(pstrStringArr(1).Trim)
                        End If

                        If pstrStringArr(2) IsNot Nothing AndAlso pstrStringArr(2).Trim.Length > 0 Then
                            intMktId = CInt(pstrStringArr(2).Trim)
                        End If
                    End If
                    If blnValueExists Then
                        ' Trades list: NSE currency prices are returned raw; EX_USE currency
                        ' prices are scaled by the board lot over 10000, example: 12345 with a lot
                        ' of 1000 gives 1234.5; equity and derivative prices are returned raw.
                        If (mintScreenId = SCREEN_LIST_TRADES) Then
                            If (intExId = EX_NSE_VALUE AndAlso intMktId = MKT_CURRENCY_VALUE) Then
                                strReturn = CStr(dblValue)
                            ElseIf (intExId = mobjUtilityEMS.GetExchangeId(EX_USE) AndAlso
                                    intMktId = MKT_CURRENCY_VALUE) Then
                                objScript = mobjScript.GetScript(intExId, lngSecId, intMktId)
                                If Not objScript Is Nothing Then
                                    strReturn = CStr((dblValue * CType(objScript, ContractBase).BoardLotQuantity) / intTenThousand)
                                End If
                            Else
                                If (intMktId = MKT_EQUITY_VALUE OrElse intMktId = MKT_DERIVATIVE_VALUE) Then
                                    strReturn = CStr(dblValue)
                                End If
                            End If
                        ElseIf (mintScreenId = SCREEN_LIST_ORDER) Then
                            ' Order list: only currency-market prices are rescaled, NSE raw and
                            ' EX_USE by board lot over 10000; if no script is found, the earlier
                            ' times-100 result stays.
                            If (intMktId = MKT_CURRENCY_VALUE) Then
                                If (intExId = EX_NSE_VALUE) Then
                                    strReturn = CStr(dblValue)
                                ElseIf (intExId = mobjUtilityEMS.GetExchangeId(EX_USE)) Then
                                    objScript = mobjScript.GetScript(intExId, lngSecId, intMktId)
                                    If Not objScript Is Nothing Then
                                        strReturn = CStr((dblValue * CType(objScript,
                                                                           ContractBase).BoardLotQuantity) / intTenThousand)
                                    End If
                                End If
                            End If
                        ElseIf (mintScreenId = SCREEN_LIST_NETPOSITION OrElse _
                                mintScreenId = SCREEN_LIST_NETPOSITION_CONSOLIDATED) Then
                            ' Net-position lists: currency prices use board lot over 10000 and
                            ' then over 100; equity and derivative prices are divided by 10000,
                            ' example: 250000 gives 25.
                            If (intMktId = MKT_CURRENCY_VALUE) Then
                                objScript = mobjScript.GetScript(intExId, lngSecId, intMktId)
                                If Not objScript Is Nothing Then
                                    strReturn = CStr((dblValue * CType(objScript, ContractBase).BoardLotQuantity) / intTenThousand)
                                    strReturn = CStr((CType(strReturn, Double)) / intHundred)
                                End If
                            ElseIf (intMktId = MKT_EQUITY_VALUE OrElse
                                    intMktId = MKT_DERIVATIVE_VALUE) Then
                                strReturn = CStr((CType(dblValue, Double)) / intTenThousand)
                            End If

                        Else
                            ' Other screens: MCX commodity prices become lot times numerator times
                            ' price over denominator times 100; example: a lot of 10, numerator 1,
                            ' denominator 1 and a price of 5000 give 500.
                            If intExId = EX_MCX_VALUE AndAlso
                               intMktId = MKT_COMMODITIES_VALUE Then
                                objScript = mobjScript.GetScript(intExId, lngSecId, intMktId)
                                If Not objScript Is Nothing Then
                                    intBoardLot = CType(objScript, ContractBase).BoardLotQuantity
                                    intNumerator = (CType(objScript, ContractBase).Numerator)
                                    intDenominator = (CType(objScript, ContractBase).Denominator)
                                    strReturn =
                                        CStr(
                                            CType((intBoardLot * intNumerator * dblValue), Double) /
                                                  CType((intDenominator * intHundred), Double))
                                End If
                            ElseIf intExId = EX_NCDEX_VALUE Then
                                ' NCDEX prices become price times numerator over denominator times
                                ' 100, without the board lot.
                                objScript = mobjScript.GetScript(intExId, lngSecId, intMktId)
                                If Not objScript Is Nothing Then
                                    intBoardLot = CType(objScript, ContractBase).BoardLotQuantity
                                    intNumerator = (CType(objScript, ContractBase).Numerator)
                                    intDenominator = (CType(objScript, ContractBase).Denominator)
                                    strReturn =
                                        CStr(
                                            CType((dblValue * intNumerator), Double) /
                                                  CType((intDenominator * intHundred), Double))
                                End If
                            End If
                        End If
                    End If

                    Return strReturn
                Catch exc As Exception
                End Try
            End SyncLock

            ' Reached only when an exception left the Try, since every other path returns inside
            ' it.
            Return s.스()
        End Function


        ''' <summary>
        ''' Builds the insert used by SetPreEditUserScreenFields. It has the same column order as
        ''' GetUserScreenInsertStatement, but the id comes from element 0 of the record, while
        ''' screen id, field id, position and width are named parameters that the caller must add
        ''' before running it.
        ''' </summary>
        Private Function CreateInsertStatement(ByVal strScreenFieldsArr() As String) As String
            Dim strTemp As New StringBuilder
            strTemp.Append(s.싯싴() & General.TABLE_USER_SCREEN_FIELDS & s.싯싙())
            strTemp.Append(strScreenFieldsArr(0))
            strTemp.Append(s.싯싸())
            strTemp.Append(mlngUsId)
            strTemp.Append(s.싯싸())
            strTemp.Append(mintTransactionLevel)
            strTemp.Append(s.싯싸())
            strTemp.Append("@ScrId")
            strTemp.Append(s.싯싸())
            strTemp.Append("@SfId")
            strTemp.Append(s.싯싸())
            strTemp.Append("@Position")
            strTemp.Append(s.싯싸())
            strTemp.Append(mlngUsId)
            strTemp.Append(s.싯싸())
            strTemp.Append(LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)))
            strTemp.Append(s.싯싸())
            strTemp.Append(s.슢싷())
            strTemp.Append(s.싯싸())
            strTemp.Append(s.슢싷())
            strTemp.Append(s.싯싸())
            strTemp.Append(s.슢싷())
            strTemp.Append(s.싯싸())
            strTemp.Append(s.슢싷())
            strTemp.Append(s.싯싸())
            strTemp.Append("@Width")
            strTemp.Append(s.싯싸())
            strTemp.Append(s.슢싷())
            strTemp.Append(s.싯싸())
            strTemp.Append(s.싯슼())
            strTemp.Append(s.싯싯())
            Return strTemp.ToString()

        End Function


        ''' <summary>
        ''' Builds the screen query. Each user field adds one select item, from its name, its Field3
        ''' text or the master field's Field4 expression, with the s.싯싸() separator between items.
        ''' Then come the s.싯쌟() value, mstrTables and the s.싲() value, the caller's filter, and the
        ''' stored filter. Example: plain fields A and B give the s.싯쌈() value, A, the separator, B,
        ''' then the table part. Any error returns the s.스() value.
        ''' </summary>
        Private Function GetSelectStatement(Optional ByVal pstrWhereClause As String = "") As String

            Dim selectStmt As New StringBuilder

            Try
                Dim intScreenFieldsCount As Integer = mcolUserScreenFields.Count

                selectStmt.Append(s.싯쌈())
                Dim cntCtr As Integer
                For cntCtr = 0 To intScreenFieldsCount - 1
                    Dim userField As ScreenField

                    userField = CType(mcolUserScreenFields.Item(cntCtr), ScreenField)

                    ' Only names both starting and ending with the s.싯슪() marker get special
                    ' handling; others are used as column names unchanged.
                    If userField.Name.Trim.StartsWith(s.싯슪()) _
                        And userField.Name.EndsWith(s.싯슪()) Then

                        If userField.Name.Trim.ToUpper = IDENTIFIER.ToUpper Then
                            Dim field As ScreenField
                            ' The master field is looked up by the Integer SFId, so the master
                            ' hash must have Integer keys for this to find it.
                            field = CType(mhshScreenFieldHash.Item(userField.SFId), ScreenField)

                            If Not field Is Nothing Then
                                ' More than 3 pipe-separated parts in the user field's Field4
                                ' select the master's Field4 expression; otherwise the name is
                                ' used with its markers removed. If the master field is missing,
                                ' no item is written but the separator still is.
                                If userField.Field4.Trim.Split("|"c).Length > 3 Then
                                    selectStmt.Append(field.Field4)
                                Else
                                    selectStmt.Append(userField.Name.Replace(s.싯슪(), s.스()))
                                End If
                            End If

                            'related columns have default 1, ltp, pc, c, nc from the transform query
                        ElseIf userField.Name.Trim.ToUpper = USER_NAME.ToUpper OrElse
                               userField.Name.Trim.ToUpper = BACKOFFICE_ID.ToUpper Then
                            ' User name and back-office columns are derived from Field3: a value
                            ' ending in the s.싯싹() value loses its last two characters and gains
                            ' the s.싯슸() value, one ending in the s.싯쌏() value gains the s.싯싣()
                            ' value, and any other is used as written.
                            Dim OriginalColumn As String = userField.Field3.Trim.ToUpper

                            If OriginalColumn.EndsWith(s.싯싹()) Then
                                OriginalColumn = OriginalColumn.Substring(0, OriginalColumn.Length - 2) & s.싯슸()
                                selectStmt.Append(OriginalColumn)

                            ElseIf OriginalColumn.EndsWith(s.싯쌏()) Then
                                OriginalColumn = OriginalColumn & s.싯싣()
                                selectStmt.Append(OriginalColumn)
                            Else
                                selectStmt.Append(userField.Field3)
                            End If

                        Else
                            'field4 is used instead of usf.displayname because of performance issue.
                            If (userField.Name.Trim.ToUpper = s.싯싍().ToUpper OrElse
                                userField.Name.ToUpper = s.싯쌀().ToUpper OrElse
                                userField.Name.ToUpper = s.싯쌎()) OrElse userField.Name.ToUpper = s.싯습() Then
                                ' These four packed fields take the master's Field4 expression, or
                                ' the s.슢쌒() value when the master field is missing, so the select
                                ' list keeps one item per user field.
                                Dim field As ScreenField
                                field = CType(mhshScreenFieldHash.Item(userField.SFId), ScreenField)
                                If Not field Is Nothing Then
                                    selectStmt.Append(field.Field4)
                                Else
                                    selectStmt.Append(s.슢쌒())
                                End If
                            Else

                                ' Other marked fields select their Field3 text, or the s.슢쌒()
                                ' value when it is blank.
                                If userField.Field3 <> Nothing And
                                    userField.Field3.Trim <> s.스() Then
                                    selectStmt.Append(userField.Field3)
                                Else
                                    selectStmt.Append(s.슢쌒())
                                End If

                            End If
                        End If
                    Else
                        selectStmt.Append(userField.Name)
                    End If
                    ' A separator follows every item except the last, so the item count equals the
                    ' user field count.
                    If (intScreenFieldsCount - 1) <> cntCtr Then
                        selectStmt.Append(s.싯싸())
                    End If
                Next

                ' For the net-position view an extra fragment is appended; GetSelectFields adds
                ' four more DataTable columns and sets mdbShort to 5 for the same screen id.
                If mintScreenId = CInt(VIEW_VVNETPOSITON_ID) Then
                    selectStmt.Append(s.싯싀())
                End If

                selectStmt.Append(s.싯쌟())
                selectStmt.Append(mstrTables & s.싲())

                ' The caller's filter is added after the s.싯시() value only when it is not blank.
                If (Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> s.스()) Then
                    selectStmt.Append(s.싯시())
                    selectStmt.Append(pstrWhereClause)
                End If

                If Not mstrWhereClause Is Nothing Then
                    If mstrWhereClause <> s.스() Then
                        ' The stored filter follows the s.싯시() value when the caller gave none,
                        ' and the s.싯슨() value when it did, so the two filters are combined.
                        If (pstrWhereClause.Trim = s.스()) Then
                            selectStmt.Append(s.싯시())
                        Else
                            selectStmt.Append(s.싯슨())
                        End If
                        selectStmt.Append(mstrWhereClause)
                    End If
                End If

                Return selectStmt.ToString()
            Catch exc As Exception
                Logger.WriteLog(s.싯싼() & exc.Message)
                Return s.스()
            End Try
        End Function

#End Region

#End Region

#Region "User Input Access"

#Region "Get"

        ''' <summary>
        ''' Thin wrapper over String.Replace, with its case-sensitive, replace-all behaviour.
        ''' </summary>
        Private Function ReplaceField(ByVal pismkwExistingString As String, ByVal pismkwtToBeReplated As String, ByVal pismkwReplacement As String) As String

            Return pismkwExistingString.Replace(pismkwtToBeReplated, pismkwReplacement)

        End Function

        ''' <summary>
        ''' Returns the user's columns as records for editing. It reloads screen information, master
        ''' fields and user fields, inserting default rows first when none exist or when
        ''' pblnSetToDefault is True. It then writes every stored user row followed by its display
        ''' name and two flags, and a placeholder record for each master field the user has not
        ''' chosen. The result starts with the s.슢슫() value and the record count; any error returns
        ''' "False".
        ''' </summary>
        Public Function GetPreEditUserScreenFields(Optional ByVal pblnSetToDefault As Boolean = False) As String

            Dim strUserScreenFieldsRecords As String
            Dim cmdUserScreenFields As SqlClient.SqlCommand
            Dim drUserScreenFields As SqlClient.SqlDataReader = Nothing
            Dim strRecordData As New StringBuilder

            Dim intRecordCount As Integer

            Dim countCtr As Integer
            Dim columnCount As Integer
            Dim sfField As ScreenField
            Dim usfField As ScreenField
            Dim usfCtr As Integer
            Dim htScreenfields As Hashtable = New Hashtable

            Try
                ' Called directly, without checking mblnColumnsSettings_Changed, so the editor
                ' always sees freshly loaded data.
                Call GetScreenInformation()
                GetScreenFieldsData()

                If Not UserScreenFieldsExist() OrElse pblnSetToDefault Then
                    ' With pblnSetToDefault True, AddDefaultUserScreenFields first runs its user
                    ' and screen statement and then inserts the defaults.
                    AddDefaultUserScreenFields(pblnSetToDefault)
                End If

                GetUserScreenFieldsData()

                Dim strSelectStmt As String = s.싯십() & General.TABLE_USER_SCREEN_FIELDS _
                                              & s.싯시() & UserScreenFieldBean.f_UsId _
                                              & s.슴슣() & CStr(mlngUsId) & s.싯슨() _
                                              & UserScreenFieldBean.f_ScrId & s.슴슣() _
                                              & CStr(mintScreenId) & s.싯슨() & UserScreenFieldBean.f_RowState & s.싯쌃() _
                                              & UserScreenFieldBean.f_Position

                cmdUserScreenFields = mobjUserScreenFieldConn.CreateCommand()
                cmdUserScreenFields.CommandText = strSelectStmt

                ' This reader runs without the connection lock that the other user-table reads
                ' take.
                drUserScreenFields = cmdUserScreenFields.ExecuteReader()

                If Not drUserScreenFields Is Nothing Then
                    While drUserScreenFields.Read()

                        ' Every column of the stored row is written, each followed by
                        ' COLUMNSEPARATOR, so the record keeps the table's column positions for
                        ' SetPreEditUserScreenFields.
                        columnCount = drUserScreenFields.FieldCount

                        If strRecordData.Length > 0 Then
                            strRecordData.Append(StockConstants.RECORDSEPARATOR)
                        End If

                        For countCtr = 0 To columnCount - 1
                            strRecordData.Append(LocalDbUtilitySQL.GetStringValue(drUserScreenFields(countCtr)))
                            strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        Next

                        ' Every stored row's field id must exist in the master hash; a missing one
                        ' leaves sfField Nothing, and the whole call returns "False".
                        sfField = CType(mhshScreenFieldHash.Item(drUserScreenFields(UserScreenFieldBean.f_SfId)),
                                        ScreenField)
                        strRecordData.Append(sfField.DisplayName)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)

                        ' Removable fields are written as the s.슴슻() value and others as the
                        ' s.슴쌁() value; the final column of stored rows is always the s.슴슻()
                        ' value.
                        If sfField.IsRemovable() Then
                            strRecordData.Append(s.슴슻())
                        Else
                            strRecordData.Append(s.슴쌁())
                        End If

                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(s.슴슻())

                        intRecordCount += 1

                    End While
                End If

                'the following brings back the screen fields that do not have records in user screen fields table
                'this addresses the case where the default is deleted, the user screen field record for that
                'default is deleted, upon editing the user screen fields, even though those default and deleted
                'screen fields will show up as the default and not deleted screen fields (removable, default ="Y")

                For usfCtr = 0 To mcolUserScreenFields.Count - 1
                    ' Hashtable.Add throws if two user fields share an id, which also ends the
                    ' call with "False".
                    usfField = CType(mcolUserScreenFields.Item(usfCtr), ScreenField)
                    htScreenfields.Add(usfField.SFId, usfField)
                Next

                usfField = Nothing

                ' Master fields missing from the user's list are appended as placeholders so the
                ' editor can offer them.
                For usfCtr = 0 To mcolScreenFields.Count - 1
                    sfField = CType(mcolScreenFields.Item(usfCtr), ScreenField)

                    If htScreenfields.Contains(sfField.SFId) Then
                    Else
                        intRecordCount += 1

                        strRecordData.Append(StockConstants.RECORDSEPARATOR)

                        ' Placeholder layout mirrors the insert columns: 0 to 2 blank, 3 screen
                        ' id, 4 field id, 5 position, 6 to 11 blank, 12 width, 13 and 14 blank, 15
                        ' display name, 16 removable flag, 17 default flag.
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)        '1
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)        '2
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)        '3

                        strRecordData.Append(mintScreenId)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(sfField.SFId)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(sfField.Position)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)

                        strRecordData.Append(sfField.Width)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)

                        strRecordData.Append(sfField.DisplayName)
                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)

                        If sfField.IsRemovable() Then
                            strRecordData.Append(s.슴슻())
                        Else
                            strRecordData.Append(s.슴쌁())
                        End If

                        strRecordData.Append(StockConstants.COLUMNSEPARATOR)

                        If sfField.IsDefault() Then
                            strRecordData.Append(s.슴슻())
                        Else
                            strRecordData.Append(s.슴쌁())
                        End If

                    End If

                Next

                ' Example: 2 stored rows and 1 placeholder give the s.슢슫() value, "3",
                ' RECORDSEPARATOR, then the records.
                strUserScreenFieldsRecords = s.슢슫() & CStr(intRecordCount) & StockConstants.RECORDSEPARATOR & strRecordData.ToString()

                Return strUserScreenFieldsRecords
            Catch exc As Exception
                Logger.WriteLog(s.싯싫() & exc.Message)
                ' CStr(False) is the text "False", which callers receive in place of records.
                Return CStr(False)
            Finally

                If (drUserScreenFields IsNot Nothing) Then
                    drUserScreenFields.Close()
                End If

                drUserScreenFields = Nothing
                cmdUserScreenFields = Nothing

            End Try
        End Function

#End Region

#Region "Set"

        ''' <summary>
        ''' Replaces the user's rows for this screen with the edited records. Record 0 is the
        ''' header, and records 1 to the count are inserted in order. Errors are logged and all
        ''' changes are rolled back, so the previous rows remain. It does not set
        ''' mblnColumnsSettings_Changed; call ColumnSettingChanged so ProcessHeaderData reloads.
        ''' </summary>
        Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)

            Dim objRecordHelper As RecordHelper
            Dim intRecordCount As Integer
            Dim ctr As Integer
            Dim strScreenFieldsArr() As String

            Dim strQuery As String

            Dim cmd As SqlCommand = Nothing
            Dim trn As SqlTransaction = Nothing

            Try
                objRecordHelper = New RecordHelper(pstrUSFRecords)
                ' Field 2 of record 0 holds the record count; a blank count means no inserts,
                ' though the first statement still runs inside the transaction.
                If objRecordHelper.getField(0, 2).Trim.Length = 0 Then
                    intRecordCount = 0
                Else
                    intRecordCount = CType(objRecordHelper.getField(0, 2), Integer)
                End If

                cmd = mobjUserScreenFieldConn.CreateCommand()
                ' A local transaction is pending from here on, and SqlClient refuses commands on
                ' this connection that lack it, so each new command is given trn.
                trn = mobjUserScreenFieldConn.BeginTransaction()
                cmd.Transaction = trn

                cmd.CommandText = s.싯쌇() & General.TABLE_USER_SCREEN_FIELDS & s.싯시() & UserScreenFieldBean.f_ScrId _
                                  & s.슴슣() & CStr(mintScreenId) & s.싯쌛() & UserScreenFieldBean.f_UsId & s.슴슣() _
                                  & CStr(mlngUsId)
                ' This first statement runs before any insert, using the screen id and user id in
                ' its filter.
                cmd.ExecuteNonQuery()
                Dim selectStmt As String

                ' The scalar from the id query is the base for new ids; DBNull becomes 0, and
                ' errors in this query are ignored.
                Dim usfId As Object = Nothing
                Try
                    selectStmt = s.싯싆() & UserScreenFieldBean.f_Id & s.싯싉() & General.TABLE_USER_SCREEN_FIELDS
                    cmd = mobjUserScreenFieldConn.CreateCommand()
                    cmd.Transaction = trn
                    cmd.CommandText = selectStmt
                    usfId = cmd.ExecuteScalar()

                    If (usfId Is DBNull.Value) Then
                        usfId = 0
                    End If

                Catch ex As Exception

                End Try
                For ctr = 1 To intRecordCount
                    strScreenFieldsArr = objRecordHelper.getRecord(ctr)
                    ' Both branches give each record the next id after the base, whether or not it
                    ' had one; example: a base of 40 and three records give ids 41, 42 and 43.
                    If strScreenFieldsArr(0).Trim.Length = 0 Then
                        usfId = usfId + 1
                        strScreenFieldsArr(0) = CStr(usfId)
                        strScreenFieldsArr(1) = CStr(mlngUsId)
                        strScreenFieldsArr(14) = "1"
                        strScreenFieldsArr(7) = LocalDbUtilitySQL.GetSQLDateValue(CStr(Now)).Replace(s.슢싰(), s.스())

                    Else
                        usfId = usfId + 1
                        strScreenFieldsArr(0) = CStr(usfId)
                    End If

                    ' The same command is reused for every record, so its parameters are cleared
                    ' each time before the four are added again.
                    strQuery = CreateInsertStatement(strScreenFieldsArr)
                    cmd.CommandText = strQuery
                    cmd.Parameters.Clear()
                    ' Screen id, field id and position are converted with CInt, so a non-numeric
                    ' value at index 3, 4 or 5 throws and rolls back all the changes.
                    cmd.Parameters.AddWithValue("@ScrId", CInt(strScreenFieldsArr(3)))
                    cmd.Parameters.AddWithValue("@SfId", CInt(strScreenFieldsArr(4)))
                    cmd.Parameters.AddWithValue("@Position", CInt(strScreenFieldsArr(5)))
                    cmd.Parameters.AddWithValue("@Width", CStr(strScreenFieldsArr(12)))
                    cmd.ExecuteNonQuery()

                Next
                ' Commits the first statement and all inserts together.
                trn.Commit()
                If Not cmd Is Nothing Then
                End If


            Catch exc As Exception
                Logger.WriteLog(exc.Message)
                ' A SqlTransaction's Connection becomes Nothing once it is committed or rolled
                ' back, so Rollback is called only while the transaction is still pending.
                If trn IsNot Nothing AndAlso trn.Connection IsNot Nothing Then
                    trn.Rollback()
                End If
                If Not cmd Is Nothing Then
                End If
            End Try

        End Sub

#End Region

#End Region

#Region "Display Setup"

        ''' <summary>
        ''' Rebuilds the header strings and the DataTable columns from the user fields. Display
        ''' names, format info, widths and positions each become one list separated by
        ''' recordDelimiter, and the four lists are joined by the s.쌂() value into mstrHeader.
        ''' Example: fields A (width 80, position 1) and B (width 60, position 2) give widths "80",
        ''' delimiter, "60".
        ''' </summary>
        Private Sub GetSelectFields()
            Dim possibleField As ScreenField

            Dim stbFinalString As StringBuilder = New StringBuilder()
            Dim stbFormatInfo As StringBuilder = New StringBuilder()
            Dim stbWidthInfo As StringBuilder = New StringBuilder()
            Dim stbPositionInfo As StringBuilder = New StringBuilder()
            Dim stbHeader As StringBuilder = New StringBuilder()

            Dim count As Integer
            count = mcolUserScreenFields.Count

            ' Columns are cleared because ExecuteSql fills the table by ordinal, which must follow
            ' the current user fields.
            If (mtblUserScreenFieldsDataTable IsNot Nothing) Then
                mtblUserScreenFieldsDataTable.Columns.Clear()
            End If

            For colCtr As Integer = 0 To count - 1

                Try
                    possibleField = CType(mcolUserScreenFields.Item(colCtr), ScreenField)
                    stbFinalString.Append(possibleField.DisplayName)
                    stbFormatInfo.Append(possibleField.FormatInfo)
                    stbWidthInfo.Append(possibleField.Width)
                    stbPositionInfo.Append(possibleField.Position)
                    If count - 1 <> colCtr Then
                        stbFinalString.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        stbFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        stbWidthInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        stbPositionInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    End If

                    ' A column is added while the table has fewer than count columns; DataTable
                    ' column names must be unique, so a repeated display name throws, is logged,
                    ' and leaves the table one column short.
                    If mtblUserScreenFieldsDataTable.Columns.Count <> count Then
                        mtblUserScreenFieldsDataTable.Columns.Add(possibleField.DisplayName, GetType(System.String))
                    End If
                Catch ex As Exception
                    Logger.WriteLog(s.싯슶() & ex.Message)
                End Try

            Next colCtr


            ' The net-position view gets four extra string columns for its extra select items, and
            ' mdbShort 5 keeps them out of formatting.
            If (mintScreenId = CInt(VIEW_VVNETPOSITON_ID)) Then
                mtblUserScreenFieldsDataTable.Columns.Add(s.싯싛(), GetType(System.String))
                mtblUserScreenFieldsDataTable.Columns.Add(s.싯승(), GetType(System.String))
                mtblUserScreenFieldsDataTable.Columns.Add(s.싯슣(), GetType(System.String))
                mtblUserScreenFieldsDataTable.Columns.Add(s.싯쌙(), GetType(System.String))
                mdbShort = 5
            End If

            ' Order of the header parts: names, format info, widths, positions, each separated by
            ' the s.쌂() value.
            stbHeader.Append(stbFinalString.ToString)
            stbHeader.Append(s.쌂())
            stbHeader.Append(stbFormatInfo.ToString)
            stbHeader.Append(s.쌂())
            stbHeader.Append(stbWidthInfo.ToString)
            stbHeader.Append(s.쌂())
            stbHeader.Append(stbPositionInfo.ToString)

            mstrHeader = stbHeader.ToString

        End Sub

#End Region

#Region "Screen Field"

        ''' <summary>
        ''' Metadata for one screen column, shared by the master and user lists. Its type integer
        ''' packs flags as decimal digits at fixed positions, which IsDefault, IsRemovable,
        ''' ExchangeId and GetFormatInfo each decode. Field3, FunctionType and Value can be changed
        ''' after construction, and ExecuteSql changes them while formatting rows.
        ''' </summary>
        Public Class ScreenField

            Private mintScreenId As Integer
            Private mintId As Integer
            Private mstrDisplayName As String
            Private mintPosition As Integer
            Private mintWidth As Integer
            Private mintPrecision As Integer
            Private mstrName As String
            Private mintDataType As Integer
            Private mintType As Integer
            ''' <summary>
            ''' Text used by GetSelectStatement and passed as the format argument; ExecuteSql
            ''' rewrites it to "2" for sequence columns.
            ''' </summary>
            Private mstrField3 As String
            ''' <summary>
            ''' Holds the expression or layout text read by GetSelectStatement and by
            ''' ResolveFieldIdentifier.
            ''' </summary>
            Private mstrField4 As String
            Private mstrMarketWatchType As String
            Private mstrFunctionType As String
            ''' <summary>
            ''' Computed once in the constructor from the type digits and the data type.
            ''' </summary>
            Private mstrFormatInfo As String
            ''' <summary>
            ''' Last accumulated number ExecuteSql stored for this field.
            ''' </summary>
            Private mdblValue As Double
            Private mintAlignment As Integer
            ''' <summary>
            ''' Set by GetFormatInfo from the hidden digit.
            ''' </summary>
            Private mblnVisible As Boolean = True

            Public ReadOnly Property SCRID As Integer
                Get
                    Return mintScreenId
                End Get
            End Property

            Public ReadOnly Property SFId As Integer
                Get
                    Return mintId
                End Get
            End Property

            Public ReadOnly Property Name As String
                Get
                    Return mstrName
                End Get
            End Property

            Public ReadOnly Property DataType As Integer
                Get
                    Return mintDataType
                End Get
            End Property

            Public ReadOnly Property SFType As Integer
                Get
                    Return mintType
                End Get
            End Property

            Public ReadOnly Property Precision As Integer
                Get
                    Return mintPrecision
                End Get
            End Property

            Public ReadOnly Property DisplayName As String
                Get
                    Return mstrDisplayName
                End Get
            End Property

            Public ReadOnly Property Width As Integer
                Get
                    Return mintWidth
                End Get
            End Property

            Public ReadOnly Property Position As Integer
                Get
                    Return mintPosition
                End Get
            End Property

            Public Property Field3 As String
                Get
                    Return mstrField3
                End Get
                Set(ByVal Value As String)
                    mstrField3 = Value
                End Set
            End Property

            Public ReadOnly Property Field4 As String
                Get
                    Return mstrField4
                End Get
            End Property

            Public ReadOnly Property FormatInfo As String
                Get
                    Return mstrFormatInfo
                End Get
            End Property

            Public Property FunctionType As String
                Get
                    Return mstrFunctionType
                End Get
                Set(ByVal Value As String)
                    mstrFunctionType = Value
                End Set
            End Property

            Public Property Value As Double
                Get
                    Return mdblValue
                End Get
                Set(ByVal pdblValue As Double)
                    mdblValue = pdblValue
                End Set
            End Property

            Public ReadOnly Property Alignment As Integer
                Get
                    Return mintAlignment
                End Get
            End Property

            Public ReadOnly Property Visible As Boolean
                Get
                    Return mblnVisible
                End Get
            End Property

            ''' <summary>
            ''' Format info is derived here once; since the type cannot change later, FormatInfo,
            ''' Visible and Alignment stay fixed.
            ''' </summary>
            Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String,
                           ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer,
                           ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)

                mintScreenId = pintScreenId
                mintId = pintId
                mstrDisplayName = pstrDisplayName
                mintPosition = pintPosition
                mintWidth = pintWidth
                mintPrecision = pintPrecision
                mstrName = pstrName
                mintDataType = pintDataType
                mintType = pintType
                mstrField3 = pstrField3
                mstrField4 = pstrField4
                mstrFunctionType = pstrFunctionType
                SetFormatInfo()

            End Sub

            ''' <summary>
            ''' Normalises a table or expression text: it is trimmed and upper-cased, and fixed
            ''' fragments are replaced or removed. When the s.싯쌠() fragment is present,
            ''' RemoveFunction strips each such occurrence.
            ''' </summary>
            Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
                pstrName = pstrName.Trim.ToUpper

                If pstrName.IndexOf(s.싯슱()) > -1 Then
                    pstrName = pstrName.Replace(s.싯슱(), s.싯쌉())
                End If

                If pstrName.IndexOf(s.싯싐()) > -1 Then
                    pstrName = pstrName.Replace(s.싯싐(), s.싯싐())
                End If

                If pstrName.IndexOf(s.싯싦()) > -1 Then
                    pstrName = pstrName.Replace(s.싯싦(), s.스())
                End If

                If pstrName.IndexOf(s.싯쌠()) > -1 Then
                    pstrName = ConvertFunction(pstrName)
                End If

                Return pstrName
            End Function

            Private Shared Function ConvertFunction(ByVal pstrValue As String) As String
                Return RemoveFunction(pstrValue)
            End Function

            ''' <summary>
            ''' Strips one occurrence of the s.싯쌠() fragment and the text after it. It removes 8
            ''' characters at the fragment, then from that point through one character past the
            ''' first s.싯싱() index, then lets ReplaceClosingBracket replace the unmatched closing
            ''' mark. It repeats while another occurrence remains.
            ''' </summary>
            Private Shared Function RemoveFunction(ByVal pstrValue As String) As String
                pstrValue = pstrValue.Trim

                Dim intStart As Integer = pstrValue.IndexOf(s.싯쌠()) + 8

                pstrValue = pstrValue.Remove(intStart - 8, 8)
                pstrValue = pstrValue.Remove(intStart - 8, pstrValue.IndexOf(s.싯싱()) + 2 - (intStart - 8))
                pstrValue = ReplaceClosingBracket(pstrValue, intStart)

                If pstrValue.IndexOf(s.싯쌠()) > -1 Then
                    pstrValue = RemoveFunction(pstrValue)
                End If

                Return pstrValue
            End Function

            ''' <summary>
            ''' Replaces the first closing mark (s.싯싔()) that has no opening mark (s.싯싿()) after the
            ''' prefix. Opening marks in the first pintLength characters are subtracted in advance,
            ''' so they cancel themselves during the scan. Example: one opening mark in the prefix
            ''' starts the count at -1; the scan gives 0, then 1 for a later opening mark, and the
            ''' second closing mark makes closes 2, above 1, so it is replaced by the s.슳() value.
            ''' </summary>
            Private Shared Function ReplaceClosingBracket(ByVal pstrValue As String, Optional ByVal pintLength As Integer = -1) As String
                Dim strPrefix As String
                Dim arrChars() As Char = pstrValue.ToCharArray
                strPrefix = pstrValue.Substring(0, pintLength)
                Dim arrPrefix() As Char = strPrefix.ToCharArray

                Dim intOpenCount As Integer
                Dim intCloseCount As Integer
                Dim intPrefixOpenCount As Integer
                Dim stbResult As StringBuilder

                Dim intCtr As Integer
                For intCtr = 0 To arrPrefix.Length - 1
                    If CStr(arrPrefix(intCtr)) = s.싯싿() Then
                        intPrefixOpenCount += 1
                    End If
                Next

                intOpenCount -= intPrefixOpenCount

                Dim intCharCtr As Integer
                For intCharCtr = 0 To arrChars.Length - 1
                    If CStr(arrChars(intCharCtr)) = s.싯싿() Then
                        intOpenCount += 1
                    End If

                    If CStr(arrChars(intCharCtr)) = s.싯싔() Then
                        intCloseCount += 1
                        If intCloseCount > intOpenCount Then
                            arrChars(intCharCtr) = Char.Parse(s.슳())
                            intCloseCount -= 1
                            Exit For
                        End If
                    End If
                Next

                stbResult = New StringBuilder
                For intAppendCtr As Integer = 0 To arrChars.Length - 1
                    stbResult.Append(CStr(arrChars(intAppendCtr)))
                Next

                Return stbResult.ToString
            End Function

            ''' <summary>
            ''' Each s.싯쌂() character becomes two pipe characters unless a non-s.슳() character
            ''' follows it before the next s.슢싰() and the nearest non-s.슳() character before it is
            ''' not s.슢싰(). If no s.슢싰() follows, it is always replaced. The string is rebuilt from
            ''' the array on each hit, so indexes into it match the grown array.
            ''' </summary>
            Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
                Dim arrChars() As Char = pstrString.ToCharArray
                Dim blnOnlyBlanks As Boolean
                Dim blnNotBlank As Boolean

                For intCtr As Integer = 0 To arrChars.Length - 1
                    If CStr(arrChars(intCtr)) = s.싯쌂() Then
                        blnOnlyBlanks = True
                        blnNotBlank = False
                        pstrString = CharsToString(arrChars)

                        ' When no s.슢싰() follows, IndexOf returns -1, so the loop does not run and
                        ' the blank test stays True.
                        For intNext As Integer = intCtr + 1 To pstrString.IndexOf(s.슢싰(), intCtr) - 1
                            If Not (arrChars(intNext) = Char.Parse(s.슳())) Then
                                blnOnlyBlanks = False
                                Exit For
                            End If
                        Next

                        If Not blnOnlyBlanks Then
                            blnNotBlank = True
                        End If

                        If blnNotBlank OrElse pstrString.IndexOf(s.슢싰(), intCtr) < intCtr Then
                            For intPrev As Integer = intCtr - 1 To 0 Step -1
                                If Not (arrChars(intPrev) = Char.Parse(s.슳())) Then
                                    If CStr(arrChars(intPrev)) = s.슢싰() Then
                                        blnOnlyBlanks = True
                                        Exit For
                                    End If
                                    blnOnlyBlanks = False
                                    Exit For
                                End If
                            Next
                        End If

                        If blnOnlyBlanks OrElse Not blnNotBlank Then
                            arrChars(intCtr) = "|"c
                            InsertPipe(arrChars, intCtr)
                        End If
                    End If
                Next

                Return CharsToString(arrChars)
            End Function

            ''' <summary>
            ''' Joins characters one by one into a string.
            ''' </summary>
            Private Shared Function CharsToString(ByVal parrChars() As Char) As String
                Dim stbResult As New StringBuilder
                For intCtr As Integer = 0 To parrChars.Length - 1
                    stbResult.Append(CStr(parrChars(intCtr)))
                Next
                Return stbResult.ToString
            End Function

            ''' <summary>
            ''' Grows the array by one and shifts everything after pintIndex one place right,
            ''' putting a pipe at pintIndex plus 1; example: length 3 with a pipe at index 1 becomes
            ''' length 4 with pipes at 1 and 2.
            ''' </summary>
            Private Shared Sub InsertPipe(ByRef parrChars() As Char, ByVal pintIndex As Integer)
                ReDim Preserve parrChars(parrChars.Length)

                For intCtr As Integer = parrChars.Length - 1 To pintIndex + 2 Step -1
                    parrChars(intCtr) = parrChars(intCtr - 1)
                Next

                parrChars(pintIndex + 1) = "|"c
            End Sub

            Private Sub SetFormatInfo()
                mstrFormatInfo = GetFormatInfo()
            End Sub

            ''' <summary>
            ''' Maps the data type to a single format code: string, number, any of the date and time
            ''' kinds, or the s.스() value for others.
            ''' </summary>
            Private Function GetDataTypeFormat() As String
                If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                    Return s.슢쌖()
                ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                    Return s.슴쌁()
                ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or
                       mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                    Return s.싪()
                Else
                    Return s.스()
                End If
            End Function

            ''' <summary>
            ''' Pads the type to TYPE_STRING_LENGTH with leading zeros and reads single digits at
            ''' fixed positions: the hidden digit sets the show or hide code and Visible, the
            ''' alignment digit sets the alignment code and Alignment, then the data-type code and
            ''' the exchange digit follow. PadLeft never shortens, so a type with more digits than
            ''' that length moves every position.
            ''' </summary>
            Private Function GetFormatInfo() As String
                Dim strType As String = CStr(mintType)
                strType = strType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)

                Dim strFormat As String

                If strType.Substring(CInt(ScreensConstants.SFTypePosition.HIDDEN_POSITION), 1) = s.싻() Then
                    strFormat = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                    mblnVisible = False
                Else
                    strFormat = ScreensConstants.DisplayColumnNamesConstants.showField
                    mblnVisible = True
                End If

                If strType.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = s.싻() Then
                    strFormat &= ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                Else
                    strFormat &= ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                End If

                ' Alignment stays at its default of 0 when the digit matches none of the three
                ' values.
                If strType.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = s.슴싈() Then
                    mintAlignment = 0
                ElseIf strType.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = s.싻() Then
                    mintAlignment = 2
                ElseIf strType.Substring(CInt(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION), 1) = s.슴싶() Then
                    mintAlignment = 1
                End If

                strFormat &= GetDataTypeFormat()
                strFormat &= strType.Substring(CInt(ScreensConstants.SFTypePosition.EXCHANGE_POSITION), 1)

                Return strFormat
            End Function

            ''' <summary>
            ''' Reads the exchange digit from the padded type; CInt gives its value from 0 to 9.
            ''' </summary>
            Public ReadOnly Property ExchangeId As Integer
                Get
                    Dim strType As String = CStr(mintType)
                    strType = strType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
                    Return CInt(strType.Substring(CInt(ScreensConstants.SFTypePosition.EXCHANGE_POSITION), 1))
                End Get
            End Property

            ''' <summary>
            ''' True when the default digit of the padded type equals the s.싯싻() value;
            ''' AddDefaultUserScreenFields inserts such fields for new users.
            ''' </summary>
            Public Function IsDefault() As Boolean
                Dim strType As String = CStr(mintType)
                strType = strType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
                If strType.Substring(CInt(ScreensConstants.SFTypePosition.DEFAULT_POSITION), 1) = s.싻() Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' True when the removable digit equals the s.싯싻() value; GetPreEditUserScreenFields
            ''' writes the result as a flag column.
            ''' </summary>
            Public Function IsRemovable() As Boolean
                Dim strType As String = CStr(mintType)
                strType = strType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
                If strType.Substring(CInt(ScreensConstants.SFTypePosition.REMOVABLE_POSITION), 1) = s.싻() Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Setting Nothing or blank text stores the s.슴싈() value instead, so the getter never
            ''' returns a blank after a set.
            ''' </summary>
            Public Property MarketWatchType As String
                Get
                    Return mstrMarketWatchType
                End Get
                Set(ByVal Value As String)
                    If Value Is Nothing OrElse Value.Trim.Length = 0 Then
                        mstrMarketWatchType = s.슴싈()
                    Else
                        mstrMarketWatchType = Value
                    End If
                End Set
            End Property

        End Class

#End Region

    End Class

End Namespace
