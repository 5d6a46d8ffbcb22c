' Holds one market watch row as properties, and uses shared methods to write and read that row in
' a SQLite table through a connection the caller has already opened. AddMarketWatch and
' EditMarketWatch fill matching column and value string arrays, indexed by the FieldPos and
' UpdateFieldPos enums, and pass them to LocalDbUtility to build the SQL text. DeleteMarketWatch
' and the two readers build their statements by joining the shared SQL constants. The readers skip
' rows whose row state equals RecordStatus.DELETED and copy each row into a new object through
' FillRecord. GetMarketWatches collects those objects into a MarketWatchCollection, which finds
' items by Id or Name with a linear scan. Each public database method catches its own exceptions:
' the write methods return False and GetMarketWatches returns Nothing.
Imports Finisar
Imports Utilities
Imports ZALRORO.Utilities
Imports ZALRORO.RecordSplitter

Namespace ZALRORO.LocalMarketWatch

    Public Class MarketWatch

#Region "constant"


#Region "Private Arrays"

        ''' <summary>
        ''' Slot numbers into the column and value arrays built by EditMarketWatch. Slot 0 is never
        ''' filled because the arrays are declared with upper bound fu_LastField. UsId, CreatedBy
        ''' and CreatedAt have no slot here, so an edit never changes those columns.
        ''' </summary>
        Private Enum UpdateFieldPos
            fu_Id = 1
            fu_Name = 2
            fu_SgId = 3
            fu_Fo = 4
            fu_NoOfLegs = 5
            fu_SortType = 6
            fu_SortFrequency = 7
            fu_LastUpdatedBy = 8
            fu_LastUpdatedAt = 9
            fu_Field1 = 10
            fu_Field2 = 11
            fu_Field3 = 12
            fu_Field4 = 13
            fu_RowState = 14
            fu_Type = 15
            fu_Admin = 16
            ''' <summary>
            ''' Must equal the highest slot, because it sizes both arrays; a new field after Admin
            ''' needs this raised as well.
            ''' </summary>
            fu_LastField = 16
        End Enum


        ''' <summary>
        ''' Slot numbers into the column and value arrays built by AddMarketWatch, covering every
        ''' persisted column from Id to Admin. Slot 0 stays unused, as in UpdateFieldPos.
        ''' </summary>
        Private Enum FieldPos

            fp_Id = 1
            fp_UsId = 2
            fp_Name = 3
            fp_SgId = 4
            fp_Fo = 5
            fp_NoOfLegs = 6
            fp_SortType = 7
            fp_SortFrequency = 8
            fp_CreatedBy = 9
            fp_CreatedAt = 10
            fp_LastUpdatedBy = 11
            fp_LastUpdatedAt = 12
            fp_Field1 = 13
            fp_Field2 = 14
            fp_Field3 = 15
            fp_Field4 = 16
            fp_RowState = 17
            fp_Type = 18
            fp_Admin = 19
            ''' <summary>
            ''' Sizes both insert arrays and is passed to GetInsertQuery as the last slot, so it has
            ''' to track the highest member above.
            ''' </summary>
            fp_LastField = 19

        End Enum


#End Region

        Public Enum MWType
            UserDefined = 1
            Index = 2
            Industrial = 3
        End Enum

#End Region

#Region "member"
        ''' <summary>
        ''' Backing fields for the persisted properties; mintId through mstrAdmin each correspond to
        ''' one Constants.MarketWatchBean column used by the methods below.
        ''' </summary>
        Private mintId As Integer
        Private mintUserId As Integer
        Private mstrName As String
        Private mintSegmentId As Integer
        Private mintFormat As Integer
        ''' <summary>
        ''' Starts at 1, so a row whose NoOfLegs column is NULL still loads with one leg, and a new
        ''' object inserted without setting it writes 1.
        ''' </summary>
        Private mintNoOfLegs As Integer = 1
        Private mintSortType As Integer
        Private mintSortFrequency As Integer
        Private mintCreatedBy As Integer
        Private mdtCreatedAt As Date
        Private mintLastUpdatedBy As Integer
        Private mdtLastUpdatedAt As Date
        Private mlngField1 As Integer
        Private mdtField2 As Date
        Private mstrField3 As String
        Private mstrField4 As String
        Private mintRowState As Integer
        Private mstrType As String
        Private mstrAdmin As String
        ''' <summary>
        ''' These two arbitrage fields are not read or written by any database method in this class,
        ''' so AddMarketWatch and EditMarketWatch do not store them.
        ''' </summary>
        Private mstrArbitragePercentage As String
        Private mstrArbitrageMWType As String

#End Region

#Region "property"
        Public Property ArbitragePercentage() As String
            Get
                Return mstrArbitragePercentage
            End Get
            Set(pstrValue As String)
                mstrArbitragePercentage = pstrValue
            End Set
        End Property
        Public Property ArbitrageMWType() As String
            Get
                Return mstrArbitrageMWType
            End Get
            Set(pstrValue As String)
                mstrArbitrageMWType = pstrValue
            End Set
        End Property

        ''' <summary>
        ''' Row key; zero or negative tells AddMarketWatch to allocate the next id, and
        ''' AddMarketWatch writes the chosen id back here.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return mintId
            End Get
            Set(ByVal Value As Integer)
                mintId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        ''' <summary>
        ''' AddMarketWatch also writes this value as CreatedBy, and EditMarketWatch writes it as
        ''' LastUpdatedBy, so it identifies the acting user as well as the owner.
        ''' </summary>
        Public Property UserId() As Integer
            Get
                Return mintUserId
            End Get
            Set(ByVal Value As Integer)
                mintUserId = Value
            End Set
        End Property

        Public Property SegmentId() As Integer
            Get
                Return mintSegmentId
            End Get
            Set(ByVal Value As Integer)
                mintSegmentId = Value
            End Set
        End Property

        Public Property Format() As Integer
            Get
                Return mintFormat
            End Get
            Set(ByVal Value As Integer)
                mintFormat = Value
            End Set
        End Property

        Public Property NoOfLegs() As Integer
            Get
                Return mintNoOfLegs
            End Get
            Set(ByVal Value As Integer)
                mintNoOfLegs = Value
            End Set
        End Property

        Public Property SortType() As Integer
            Get
                Return mintSortType
            End Get
            Set(ByVal Value As Integer)
                mintSortType = Value
            End Set
        End Property

        Public Property SortFrequency() As Integer
            Get
                Return mintSortFrequency
            End Get
            Set(ByVal Value As Integer)
                mintSortFrequency = Value
            End Set
        End Property


        Public Property Type() As String
            Get
                Return mstrType
            End Get
            Set(ByVal Value As String)
                mstrType = Value
            End Set
        End Property

        Public Property Admin() As String
            Get
                Return mstrAdmin
            End Get
            Set(ByVal Value As String)
                mstrAdmin = Value
            End Set
        End Property


        Public Property Field4() As String
            Get
                Return mstrField4
            End Get
            Set(ByVal Value As String)
                mstrField4 = Value
            End Set
        End Property


        ''' <summary>
        ''' Filled only by FillRecord; AddMarketWatch ignores it and stores UserId in the CreatedBy
        ''' column instead.
        ''' </summary>
        Public Property CreatedBy() As Integer
            Get
                Return mintCreatedBy
            End Get
            Set(ByVal Value As Integer)
                mintCreatedBy = Value
            End Set
        End Property


        ''' <summary>
        ''' Filled only by FillRecord; AddMarketWatch stamps the column with the current time rather
        ''' than using this value.
        ''' </summary>
        Public Property CreatedAt() As Date
            Get
                Return mdtCreatedAt
            End Get
            Set(ByVal Value As Date)
                mdtCreatedAt = Value
            End Set
        End Property


        Public Property LastUpdatedBy() As Integer
            Get
                Return mintLastUpdatedBy
            End Get
            Set(ByVal Value As Integer)
                mintLastUpdatedBy = Value
            End Set
        End Property


        ''' <summary>
        ''' EditMarketWatch stamps the column with the current time, and AddMarketWatch passes an
        ''' empty value, so this is meaningful only after a read.
        ''' </summary>
        Public Property LastUpdatedAt() As Date
            Get
                Return mdtLastUpdatedAt
            End Get
            Set(ByVal Value As Date)
                mdtLastUpdatedAt = Value
            End Set
        End Property


        Public Property Field1() As Integer
            Get
                Return mlngField1
            End Get
            Set(ByVal Value As Integer)
                mlngField1 = Value
            End Set
        End Property


        Public Property Field2() As Date
            Get
                Return mdtField2
            End Get
            Set(ByVal Value As Date)
                mdtField2 = Value
            End Set
        End Property


        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property


        ''' <summary>
        ''' Loaded from the table; the write methods ignore it and store RecordStatus.INSERTED or
        ''' RecordStatus.UPDATED themselves.
        ''' </summary>
        Public Property RowState() As Integer
            Get
                Return mintRowState
            End Get
            Set(ByVal pvalue As Integer)
                mintRowState = pvalue
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Inserts the object as a new row and returns True once the command runs without an
        ''' exception. It returns False when either argument is Nothing or when any step throws.
        ''' pobjMarketWatch.Id is assigned before the SQL runs, so the caller's object keeps that id
        ''' even if the insert then fails.
        ''' </summary>
        Public Shared Function AddMarketWatch(ByRef pobjConnection As SQLite.SQLiteConnection, ByRef pobjMarketWatch As MarketWatch) As Boolean

            Dim strSQL As String
            Dim mobjCommand As SQLite.SQLiteCommand = Nothing
            If Not pobjConnection Is Nothing AndAlso Not pobjMarketWatch Is Nothing Then

                Dim strColumns(FieldPos.fp_LastField) As String
                Dim strValues(FieldPos.fp_LastField) As String

                Try
                    ' Column names go into the same slots as their values below, so that
                    ' GetInsertQuery can pair them up slot by slot.
                    strColumns(FieldPos.fp_Id) = Constants.MarketWatchBean.f_Id
                    strColumns(FieldPos.fp_UsId) = Constants.MarketWatchBean.f_UsId
                    strColumns(FieldPos.fp_Name) = Constants.MarketWatchBean.f_Name
                    strColumns(FieldPos.fp_SgId) = Constants.MarketWatchBean.f_SegmentId
                    strColumns(FieldPos.fp_Fo) = Constants.MarketWatchBean.f_Format
                    strColumns(FieldPos.fp_NoOfLegs) = Constants.MarketWatchBean.f_NoOfLegs
                    strColumns(FieldPos.fp_SortType) = Constants.MarketWatchBean.f_SortType
                    strColumns(FieldPos.fp_SortFrequency) = Constants.MarketWatchBean.f_SortFrequency
                    strColumns(FieldPos.fp_CreatedBy) = Constants.MarketWatchBean.f_CreatedBy
                    strColumns(FieldPos.fp_CreatedAt) = Constants.MarketWatchBean.f_CreatedAt
                    strColumns(FieldPos.fp_LastUpdatedBy) = Constants.MarketWatchBean.f_LastUpdatedBy
                    strColumns(FieldPos.fp_LastUpdatedAt) = Constants.MarketWatchBean.f_LastUpdatedAt
                    strColumns(FieldPos.fp_Field1) = Constants.MarketWatchBean.f_Field1
                    strColumns(FieldPos.fp_Field2) = Constants.MarketWatchBean.f_Field2
                    strColumns(FieldPos.fp_Field3) = Constants.MarketWatchBean.f_Field3
                    strColumns(FieldPos.fp_Field4) = Constants.MarketWatchBean.f_Field4
                    strColumns(FieldPos.fp_RowState) = Constants.MarketWatchBean.f_RowState
                    strColumns(FieldPos.fp_Type) = Constants.MarketWatchBean.f_Type
                    strColumns(FieldPos.fp_Admin) = Constants.MarketWatchBean.f_Admin

                    Dim intMarketWatchId As Integer
                    ' A positive Id supplied by the caller is kept as is. Otherwise the next id is
                    ' the table's current maximum plus one: if the highest stored Id is 7, the new
                    ' row gets 8.
                    If pobjMarketWatch.Id > 0 Then
                        intMarketWatchId = pobjMarketWatch.Id
                    Else
                        intMarketWatchId = LocalDbUtility.GetMaxId(pobjConnection, TableNames.TABLE_MARKET_WATCH, Constants.MarketWatchBean.f_Id)
                        intMarketWatchId = intMarketWatchId + 1
                    End If
                    pobjMarketWatch.Id = intMarketWatchId

                    strValues(FieldPos.fp_Id) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Id)
                    strValues(FieldPos.fp_UsId) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId.ToString())
                    strValues(FieldPos.fp_Name) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Name)
                    strValues(FieldPos.fp_SgId) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SegmentId.ToString())
                    strValues(FieldPos.fp_Fo) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Format.ToString())
                    strValues(FieldPos.fp_NoOfLegs) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.NoOfLegs.ToString())
                    strValues(FieldPos.fp_SortType) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortType.ToString())
                    strValues(FieldPos.fp_SortFrequency) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortFrequency.ToString())
                    ' CreatedBy is taken from UserId, not from the CreatedBy property.
                    strValues(FieldPos.fp_CreatedBy) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId.ToString())
                    strValues(FieldPos.fp_Field1) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Field1.ToString())
                    ' The Date is turned into text with CStr in the current culture before
                    ' GetSQLDateValue formats it; FillRecord later reads it back with CDate.
                    strValues(FieldPos.fp_Field2) = LocalDbUtility.GetSQLDateValue(CStr(pobjMarketWatch.Field2))
                    strValues(FieldPos.fp_Field3) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field3)
                    strValues(FieldPos.fp_Field4) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field4)
                    strValues(FieldPos.fp_Type) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Type)
                    strValues(FieldPos.fp_Admin) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Admin)

                    ' The creation time always comes from the clock at insert time.
                    strValues(FieldPos.fp_CreatedAt) = LocalDbUtility.GetSQLDateValue(CStr(Now))
                    ' CStr(Nothing) yields a Nothing string, so the rendering of "not yet updated"
                    ' is left to LocalDbUtility.
                    strValues(FieldPos.fp_LastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(Nothing))
                    strValues(FieldPos.fp_LastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(Nothing))
                    ' Every inserted row starts with the INSERTED status, whatever RowState the
                    ' object carries.
                    strValues(FieldPos.fp_RowState) = LocalDbUtility.GetSQLNumericValue(RecordStatus.INSERTED)

                    mobjCommand = pobjConnection.CreateCommand()

                    ' Slots 1 through fp_LastField are used; slot 0 is left Nothing in both
                    ' arrays.
                    strSQL = LocalDbUtility.GetInsertQuery(TableNames.TABLE_MARKET_WATCH, strColumns, strValues, FieldPos.fp_LastField, True)
                    mobjCommand.CommandText = strSQL
                    mobjCommand.ExecuteNonQuery()
                    Return True

                Catch ex As Exception
                    Return False
                Finally
                    If Not mobjCommand Is Nothing Then
                        mobjCommand = Nothing
                    End If

                End Try

            End If
            Return False

        End Function

        ''' <summary>
        ''' Updates the row matching pobjMarketWatch.Id and returns True when the command runs
        ''' without an exception. The affected row count is not checked, so an Id with no matching
        ''' row also returns True. It returns False for a Nothing argument or any exception.
        ''' </summary>
        Public Shared Function EditMarketWatch(ByRef pobjConnection As SQLite.SQLiteConnection, ByRef pobjMarketWatch As MarketWatch) As Boolean

            Dim strSQL As String
            Dim mobjCommand As SQLite.SQLiteCommand = Nothing
            If Not pobjConnection Is Nothing AndAlso Not pobjMarketWatch Is Nothing Then
                Dim strColumns(UpdateFieldPos.fu_LastField) As String
                Dim strValues(UpdateFieldPos.fu_LastField) As String

                Try
                    mobjCommand = pobjConnection.CreateCommand()

                    strColumns(UpdateFieldPos.fu_Id) = Constants.MarketWatchBean.f_Id
                    strColumns(UpdateFieldPos.fu_Name) = Constants.MarketWatchBean.f_Name
                    strColumns(UpdateFieldPos.fu_SgId) = Constants.MarketWatchBean.f_SegmentId
                    strColumns(UpdateFieldPos.fu_Fo) = Constants.MarketWatchBean.f_Format
                    strColumns(UpdateFieldPos.fu_NoOfLegs) = Constants.MarketWatchBean.f_NoOfLegs
                    strColumns(UpdateFieldPos.fu_SortType) = Constants.MarketWatchBean.f_SortType
                    strColumns(UpdateFieldPos.fu_SortFrequency) = Constants.MarketWatchBean.f_SortFrequency
                    strColumns(UpdateFieldPos.fu_LastUpdatedBy) = Constants.MarketWatchBean.f_LastUpdatedBy
                    strColumns(UpdateFieldPos.fu_LastUpdatedAt) = Constants.MarketWatchBean.f_LastUpdatedAt
                    strColumns(UpdateFieldPos.fu_Field1) = Constants.MarketWatchBean.f_Field1
                    strColumns(UpdateFieldPos.fu_Field2) = Constants.MarketWatchBean.f_Field2
                    strColumns(UpdateFieldPos.fu_Field3) = Constants.MarketWatchBean.f_Field3
                    strColumns(UpdateFieldPos.fu_Field4) = Constants.MarketWatchBean.f_Field4
                    strColumns(UpdateFieldPos.fu_RowState) = Constants.MarketWatchBean.f_RowState
                    strColumns(UpdateFieldPos.fu_Type) = Constants.MarketWatchBean.f_Type
                    strColumns(UpdateFieldPos.fu_Admin) = Constants.MarketWatchBean.f_Admin

                    ' The Id slot holds the key of the row to update; it is sent as a number in
                    ' the same way AddMarketWatch sends it.
                    strValues(UpdateFieldPos.fu_Id) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Id)
                    strValues(UpdateFieldPos.fu_Name) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Name)
                    strValues(UpdateFieldPos.fu_SgId) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SegmentId.ToString())
                    strValues(UpdateFieldPos.fu_Fo) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Format.ToString())
                    strValues(UpdateFieldPos.fu_NoOfLegs) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.NoOfLegs.ToString())
                    strValues(UpdateFieldPos.fu_SortType) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortType.ToString())
                    strValues(UpdateFieldPos.fu_SortFrequency) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.SortFrequency.ToString())
                    ' The acting user is taken from UserId, and the update time from the current
                    ' clock on the next line.
                    strValues(UpdateFieldPos.fu_LastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.UserId.ToString())
                    strValues(UpdateFieldPos.fu_LastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(Now))
                    strValues(UpdateFieldPos.fu_Field1) = LocalDbUtility.GetSQLNumericValue(pobjMarketWatch.Field1.ToString())
                    strValues(UpdateFieldPos.fu_Field2) = LocalDbUtility.GetSQLDateValue(CStr(pobjMarketWatch.Field2))
                    strValues(UpdateFieldPos.fu_Field3) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field3)
                    strValues(UpdateFieldPos.fu_Field4) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Field4)
                    ' Marks the row UPDATED; the readers only exclude DELETED, so updated rows
                    ' stay visible.
                    strValues(UpdateFieldPos.fu_RowState) = LocalDbUtility.GetSQLNumericValue(RecordStatus.UPDATED)
                    strValues(UpdateFieldPos.fu_Type) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Type)

                    strValues(UpdateFieldPos.fu_Admin) = LocalDbUtility.GetSQLStringValue(pobjMarketWatch.Admin)
                    ' fu_Id and fu_Admin are passed as slot positions; Admin is the last filled
                    ' slot, so a field added after it must also change this argument.
                    strSQL = LocalDbUtility.GetUpdateQuery(TableNames.TABLE_MARKET_WATCH, strColumns, strValues, UpdateFieldPos.fu_Id, UpdateFieldPos.fu_Admin, True)
                    mobjCommand.CommandText = strSQL
                    mobjCommand.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not mobjCommand Is Nothing Then
                        mobjCommand = Nothing
                    End If
                End Try

            End If
            Return False

        End Function

        ''' <summary>
        ''' Runs a delete keyed on the Id column and returns True when it executes without an
        ''' exception. An id of zero or less returns False without touching the database, as does a
        ''' Nothing connection.
        ''' </summary>
        Public Shared Function DeleteMarketWatch(ByRef pobjConnection As SQLite.SQLiteConnection, ByVal pintMarketWatch As Integer) As Boolean

            Dim strSQL As String
            Dim mobjCommand As SQLite.SQLiteCommand = Nothing
            If Not pobjConnection Is Nothing AndAlso pintMarketWatch > 0 Then
                Try
                    mobjCommand = pobjConnection.CreateCommand()
                    ' The id is joined into the statement as plain digits, for example 12 becomes
                    ' the text "12" after SQL_EQUALS.
                    strSQL = SQL_DELETE_FROM + Constants.MarketWatchBean.f_Id + SQL_EQUALS + pintMarketWatch.ToString()
                    mobjCommand.CommandText = strSQL
                    mobjCommand.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not mobjCommand Is Nothing Then
                        mobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns the non-deleted rows ordered by Name ascending. Any plngUserId of zero or less,
        ''' including the default -1, returns every user's rows; a positive value keeps only rows
        ''' whose UsId matches. No matching rows gives an empty collection. A Nothing connection or
        ''' any exception gives Nothing.
        ''' </summary>
        Public Shared Function GetMarketWatches(ByRef pobjConnection As SQLite.SQLiteConnection, Optional ByVal plngUserId As Long = -1) As MarketWatchCollection
            If Not pobjConnection Is Nothing Then
                Dim strSQL As String = SQL_GLOBAL_CHAR
                Dim mobjDataReader As SQLite.SQLiteDataReader = Nothing
                Dim mobjCommand As SQLite.SQLiteCommand = Nothing
                Dim mobjMarketWatches As MarketWatchCollection = Nothing
                Try
                    mobjCommand = pobjConnection.CreateCommand()
                    strSQL = SQL_SELECT_ALL + Constants.MarketWatchBean.f_RowState + SQL_NOT_EQUALS + RecordStatus.DELETED
                    If plngUserId > 0 Then
                        ' Only added for a positive user id, so the base query already has a WHERE
                        ' clause for SQL_AND to extend.
                        strSQL = strSQL & SQL_AND & Constants.MarketWatchBean.f_UsId & SQL_EQUALS & CStr(plngUserId)
                    End If
                    strSQL = strSQL + SQL_ORDER_BY + Constants.MarketWatchBean.f_Name + SQL_ASC
                    mobjCommand.CommandText = strSQL
                    mobjDataReader = mobjCommand.ExecuteReader()
                    If Not mobjDataReader Is Nothing Then
                        mobjMarketWatches = New MarketWatchCollection()
                        Dim mobjMarketWatch As MarketWatch
                        ' A new object per row keeps the collection entries independent of one
                        ' another.
                        Do While mobjDataReader.Read()
                            mobjMarketWatch = New MarketWatch
                            FillRecord(mobjDataReader, mobjMarketWatch)
                            mobjMarketWatches.Add(mobjMarketWatch)
                        Loop
                    End If
                    ' The Finally block still runs before this value reaches the caller, so the
                    ' reader is drained and closed first.
                    Return mobjMarketWatches
                Catch ex As Exception

                Finally
                    If Not mobjCommand Is Nothing Then
                        mobjCommand = Nothing
                    End If
                    ' Reads through any rows left over before closing the reader, both after a
                    ' normal return and after a swallowed exception.
                    If Not mobjDataReader Is Nothing Then
                        Do While mobjDataReader.Read()
                        Loop
                        mobjDataReader.Close()
                        mobjDataReader = Nothing
                    End If
                End Try

            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the non-deleted row with the given id. It returns Nothing when there is no such
        ''' row, when the connection is Nothing, or when an exception occurs before the object is
        ''' created. If FillRecord throws partway, the exception is swallowed and the object is
        ''' returned holding only the fields set before the failure.
        ''' </summary>
        Public Shared Function GetMarketWatch(ByRef pobjConnection As SQLite.SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatch
            Dim mobjMarketWatch As MarketWatch = Nothing
            If Not pobjConnection Is Nothing Then
                Dim strSQL As String = SQL_GLOBAL_CHAR
                Dim mobjDataReader As SQLite.SQLiteDataReader = Nothing
                Dim mobjCommand As SQLite.SQLiteCommand = Nothing
                Try
                    mobjCommand = pobjConnection.CreateCommand()
                    strSQL = SQL_SELECT_ALL + Constants.MarketWatchBean.f_RowState + SQL_NOT_EQUALS + RecordStatus.DELETED
                    strSQL = strSQL + SQL_AND + Constants.MarketWatchBean.f_Id + SQL_EQUALS + pintMarketWatchId.ToString()
                    mobjCommand.CommandText = strSQL
                    mobjDataReader = mobjCommand.ExecuteReader()
                    If Not mobjDataReader Is Nothing Then
                        ' Only the first row is read; the Finally block consumes any further rows
                        ' that share the id.
                        If mobjDataReader.Read() Then
                            mobjMarketWatch = New MarketWatch
                            FillRecord(mobjDataReader, mobjMarketWatch)
                        End If
                    End If
                Catch ex As Exception
                Finally
                    If Not mobjCommand Is Nothing Then
                        mobjCommand = Nothing
                    End If
                    If Not mobjDataReader Is Nothing Then
                        Do While mobjDataReader.Read()
                        Loop
                        mobjDataReader.Close()
                        mobjDataReader = Nothing
                    End If
                End Try
            End If
            Return mobjMarketWatch
        End Function

        ''' <summary>
        ''' Copies the current reader row into pobjMarketWatch by column name. Every value goes
        ''' through GetStringValue and is then converted with CInt or CDate. CDate parses the text
        ''' in the current culture, matching the CStr used on the write side. If the caller passes
        ''' Nothing, a new object is created and, because the parameter is ByRef, handed back
        ''' through the caller's variable.
        ''' </summary>
        Private Shared Sub FillRecord(ByRef pobjDataReader As SQLite.SQLiteDataReader, ByRef pobjMarketWatch As MarketWatch)
            If pobjMarketWatch Is Nothing Then
                pobjMarketWatch = New MarketWatch
            End If
            ' Id, UsId, Name, SegmentId, Format, CreatedBy, CreatedAt and RowState are read
            ' without a DBNull check, so these columns are expected to be filled on every row.
            pobjMarketWatch.Id = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Id)))
            pobjMarketWatch.UserId = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_UsId)))
            pobjMarketWatch.Name = LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Name))

            pobjMarketWatch.SegmentId = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_SegmentId)))
            pobjMarketWatch.Format = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Format)))
            ' Columns checked against DBNull are skipped when empty, leaving the object's defaults
            ' in place: NoOfLegs stays 1, strings stay Nothing and dates keep their default value.
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_NoOfLegs) Is DBNull.Value Then
                pobjMarketWatch.NoOfLegs = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_NoOfLegs)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_SortType) Is DBNull.Value Then
                pobjMarketWatch.SortType = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_SortType)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_SortFrequency) Is DBNull.Value Then
                pobjMarketWatch.SortFrequency = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_SortFrequency)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_Field4) Is DBNull.Value Then
                pobjMarketWatch.Field4 = LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Field4))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_Type) Is DBNull.Value Then
                pobjMarketWatch.Type = LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Type))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_Admin) Is DBNull.Value Then
                pobjMarketWatch.Admin = LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Admin))
            End If
            pobjMarketWatch.CreatedBy = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_CreatedBy)))
            pobjMarketWatch.CreatedAt = CDate( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_CreatedAt)))
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_LastUpdatedBy) Is DBNull.Value Then
                pobjMarketWatch.LastUpdatedBy = CInt( _
                                        LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_LastUpdatedBy)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_LastUpdatedAt) Is DBNull.Value Then
                pobjMarketWatch.LastUpdatedAt = CDate( _
                                        LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_LastUpdatedAt)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_Field1) Is DBNull.Value Then
                pobjMarketWatch.Field1 = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Field1)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_Field2) Is DBNull.Value Then
                pobjMarketWatch.Field2 = CDate( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Field2)))
            End If
            If Not pobjDataReader.Item(Constants.MarketWatchBean.f_Field3) Is DBNull.Value Then
                pobjMarketWatch.Field3 = LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_Field3))
            End If
            pobjMarketWatch.RowState = CInt( _
                                    LocalDbUtility.GetStringValue(pobjDataReader.Item(Constants.MarketWatchBean.f_RowState)))

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' A list of MarketWatch objects built on CollectionBase. Lookups walk the list in insertion
    ''' order and stop at the first match, so with duplicate ids or names only the earliest entry is
    ''' found or removed.
    ''' </summary>
    Public Class MarketWatchCollection
        Inherits CollectionBase

#Region "Property"

        ''' <summary>
        ''' The default indexer takes an Id, not a position: collection(5) returns the watch whose
        ''' Id is 5, or Nothing if there is none, rather than the sixth entry.
        ''' </summary>
        Default Public ReadOnly Property MarketWatch(ByVal pintMarketWatchId As Integer) As MarketWatch
            Get
                If List.Count > 0 Then
                    Dim mpintCount As Integer
                    Dim mobjMarketWatch As MarketWatch
                    For mpintCount = 0 To List.Count - 1
                        mobjMarketWatch = List(mpintCount)
                        If pintMarketWatchId = mobjMarketWatch.Id Then
                            Return mobjMarketWatch
                        End If
                    Next mpintCount
                End If
                Return Nothing
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Checks if the given MarketWatch object already exists in the market watch collection
        ''' </summary>
        ''' <param name="pobjMarketWatch">MarketWatch object</param>
        ''' <returns>Boolean</returns>
        Public Overloads Function Contains(ByVal pobjMarketWatch As MarketWatch) As Boolean
            ' Matches on the object itself; MarketWatch does not override Equals, so a separately
            ' loaded object with the same Id is not found. Use the Integer overload for that.
            Return MyBase.List.Contains(pobjMarketWatch)
        End Function

        ''' <summary>
        ''' Checks if the given MarketWatchId already exists in the market watch collection
        ''' </summary>
        ''' <param name="pintMarketWatchId">MarketWatchId</param>
        ''' <returns>Boolean</returns>
        Public Overloads Function Contains(ByVal pintMarketWatchId As Integer) As Boolean
            If List.Count > 0 Then
                Dim mpintCount As Integer
                Dim mobjMarketWatch As MarketWatch
                For mpintCount = 0 To List.Count - 1
                    mobjMarketWatch = List(mpintCount)
                    If pintMarketWatchId = mobjMarketWatch.Id Then
                        Return True
                    End If
                Next mpintCount
            End If
            Return False
        End Function

        ''' <summary>
        ''' Checks if a market watch with the given name already exists in the market watch collection
        ''' </summary>
        ''' <param name="pstrMarketWatchName">MarketWatch name</param>
        ''' <returns>Boolean</returns>
        Public Overloads Function Contains(ByVal pstrMarketWatchName As String) As Boolean
            If List.Count > 0 Then
                Dim mpintCount As Integer
                Dim mobjMarketWatch As MarketWatch
                For mpintCount = 0 To List.Count - 1
                    mobjMarketWatch = List(mpintCount)
                    ' Uses VB string equality, so case sensitivity follows the project's Option
                    ' Compare setting, and a Nothing name matches an empty one.
                    If pstrMarketWatchName = mobjMarketWatch.Name Then
                        Return True
                    End If
                Next mpintCount
            End If
            Return False
        End Function

        ''' <summary>
        ''' Adds a new MarketWatch to the market watch collection.
        ''' </summary>
        ''' <param name="pobjMarketWatch">MarketWatch object</param>
        ''' <returns>Boolean</returns>
        Public Function Add(ByVal pobjMarketWatch As MarketWatch) As Boolean
            ' List.Add returns the new index, which is at least 0, so this reports True whenever
            ' the add succeeds. Duplicates are not rejected; call Contains first to avoid them.
            Return (MyBase.List.Add(pobjMarketWatch) >= 0)
        End Function

        ''' <summary>
        '''Removes a market watch from the market watch collection
        ''' </summary>
        ''' <param name="pobjMarketWatch">MarketWatch object</param>
        Public Overloads Sub Remove(ByVal pobjMarketWatch As MarketWatch)
            ' Matches on the object itself, like Contains(MarketWatch).
            MyBase.List.Remove(pobjMarketWatch)
        End Sub

        ''' <summary>
        ''' Removes a market watch from the market watch collection
        ''' </summary>
        ''' <param name="pintMarketWatchId">MarketWatchId</param>
        Public Overloads Sub Remove(ByVal pintMarketWatchId As Integer)
            ' Removes only the first entry whose Id matches; an absent id leaves the list
            ' unchanged.
            If List.Count > 0 Then
                Dim mpintCount As Integer
                Dim mobjMarketWatch As MarketWatch
                For mpintCount = 0 To List.Count - 1
                    mobjMarketWatch = List(mpintCount)
                    If pintMarketWatchId = mobjMarketWatch.Id Then
                        MyBase.List.Remove(mobjMarketWatch)
                        ' Leaving the loop at once is required: VB evaluates the bound List.Count
                        ' - 1 only once, so continuing after a removal would index past the end of
                        ' the shortened list.
                        Exit For
                    End If
                Next mpintCount
            End If
        End Sub

#End Region

    End Class

End Namespace
