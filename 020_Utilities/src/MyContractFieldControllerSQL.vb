' Keeps a SQL Server table that maps common contract field names to the actual names used for each
' (ExchangeId, MarketId) pair, and loads that table into MyContractFieldName objects held in
' memory. The public constructor first makes sure the table exists, creating and seeding it on
' first use. It then reads every distinct ID pair and, for each pair, calls the public GetValues.
' GetValues gathers that pair's CommonName/ActualName rows and copies each ActualName into the
' MyContractFieldName property whose name matches the CommonName after upper-casing. The filled
' objects go into a MyContractFieldNameColl keyed by both IDs, which GetMyContractFieldNames and
' the MyContractInfoNameColl property read from. Errors are written to Trace or swallowed rather
' than thrown, so a failed load shows up as missing entries in the collection, not as an exception
' to the caller.
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' Marked serializable. The connection is only passed into methods and never kept in a field, so
''' the loaded collection is the only instance state this class holds.
''' </summary>
<System.Serializable()> _
Public Class MyContractFieldControllerSQL
#Region " Constructors "

    ''' <summary>
    ''' Public entry point. The table check and CreateTable run only for a non-null connection, but
    ''' GetValues(connection) is called either way; it does nothing on Nothing, which leaves the
    ''' collection empty. Creation has to come before the load, because on a fresh database the load
    ''' would otherwise query a table that does not exist yet.
    ''' </summary>
    Public Sub New(ByVal pobjConnection As SqlConnection)
        If (pobjConnection IsNot Nothing) Then
            If (LocalDbUtilitySQL.DoesTableExist("MyContractFieldNameMap", pobjConnection) = False) Then
                ' CreateTable also seeds a newly created table, so the load below already finds
                ' the default rows on the first run.
                CreateTable(pobjConnection)
            End If
        End If
        ' Loads every ID pair present in the table. Pairs for which GetValues returns Nothing are
        ' left out of the collection.
        GetValues(pobjConnection)
    End Sub

    ''' <summary>
    ''' Alternative loading path that takes its ID pairs from a UtilityEMS object instead of from
    ''' the table. It neither checks for nor creates the table. Any exception ends the whole nested
    ''' loop silently, and the entries already added are kept.
    ''' </summary>
    Private Sub New(ByVal pobjConnection As SqlConnection, ByVal pobjUtilityEMS As UtilitiesHelper.UtilityEMS)
        Try
            ' Both counters are reused across the nested loops and their starting values are
            ' reassigned by the For statements.
            Dim lintLoop1 As Integer = 0
            Dim lintLoop2 As Integer = 0
            Dim lobjMyContractFieldName As MyContractFieldName

            ' The outer loop starts at index 1, so element 0 of ValidExhangeIDs is never visited.
            ' Each stored element is used as an exchange ID, and market IDs 1 through MAXMarketID
            ' are tried for it.
            For lintLoop1 = 1 To pobjUtilityEMS.ValidExhangeIDs.Length - 1
                For lintLoop2 = 1 To pobjUtilityEMS.MAXMarketID
                    ' ValidMarketIDs is indexed by the exchange ID value itself, not by its
                    ' position in ValidExhangeIDs, and by the market ID. Only pairs flagged True
                    ' are queried. Example: if ValidExhangeIDs(1) is 5, the flags for (5,1)
                    ' through (5,MAXMarketID) are checked in turn.
                    If pobjUtilityEMS.ValidMarketIDs(pobjUtilityEMS.ValidExhangeIDs(lintLoop1), lintLoop2) Then
                        lobjMyContractFieldName = GetValues(pobjConnection, pobjUtilityEMS.ValidExhangeIDs(lintLoop1), lintLoop2)
                        ' GetValues returns Nothing when the pair has no rows or the read failed,
                        ' and such pairs are not added.
                        If (lobjMyContractFieldName IsNot Nothing) Then
                            ' The entry is keyed by the exchange ID value and market ID, the same
                            ' pair GetMyContractFieldNames later looks up.
                            mobjMyContractInfoNameColl.Add(pobjUtilityEMS.ValidExhangeIDs(lintLoop1), lintLoop2, lobjMyContractFieldName)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Public members"

    ''' <summary>
    ''' Filled only during construction, and nothing in this class adds to it afterwards. Rows
    ''' changed in the table later are not seen until a new controller is built.
    ''' </summary>
    Private mobjMyContractInfoNameColl As New MyContractFieldNameColl
    Public ReadOnly Property MyContractInfoNameColl() As MyContractFieldNameColl
        Get
            ' Returns the same collection instance the controller fills, so callers work on the
            ' live data rather than on a copy.
            Return mobjMyContractInfoNameColl
        End Get
    End Property

    ''' <summary>
    ''' Builds one MyContractFieldName for a single pair. It returns Nothing when the connection is
    ''' Nothing, when the pair has no rows, or when an exception escapes the inner Try. One such
    ''' exception comes from two rows for the pair with the same CommonName after trimming and
    ''' upper-casing, which makes Hashtable.Add throw. The Finally block closes the reader on every
    ''' path, including the Return inside the Try.
    ''' </summary>
    Public Function GetValues(ByVal pobjConnection As SqlConnection, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Dim lobjDataReader As SqlDataReader = Nothing
        Dim lobjCommand As SqlCommand
        Try
            Dim lstrQuery As String
            Dim lblnExists As Boolean
            Dim lobjMyContractFieldName As MyContractFieldName
            Dim lobjInfo As PropertyInfo
            Dim lobjInfos() As PropertyInfo
            Dim lhstProperty As Hashtable
            Dim lintLoop As Integer
            Try
                ' Both IDs are Integers, so they are concatenated as plain digits. For example,
                ' (5, 3) gives a WHERE clause of ExchangeId = 5 AND MarketId = 3.
                lstrQuery = " SELECT * FROM MyContractFieldNameMap WHERE ExchangeId = " & pintExchangeId & " AND MarketId = " & pintMarketId
                If pobjConnection IsNot Nothing Then
                    lobjCommand = pobjConnection.CreateCommand()
                    lobjCommand.CommandText = lstrQuery
                    lobjDataReader = lobjCommand.ExecuteReader
                    If (lobjDataReader IsNot Nothing) Then
                        ' The object is created before any rows are read so that its property list
                        ' can be taken once, up front.
                        lobjMyContractFieldName = New MyContractFieldName
                        lhstProperty = New Hashtable
                        lblnExists = False
                        ' Asks for instance and static properties, public and non-public, so that
                        ' any property of MyContractFieldName can receive a value by name.
                        lobjInfos = lobjMyContractFieldName.GetType.GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
                        While (lobjDataReader.Read())
                            ' The key is the CommonName trimmed and upper-cased, while the
                            ' ActualName is stored exactly as read, without trimming. Example: the
                            ' row ('Token', 'NCNTOKEN') becomes key "TOKEN" with value "NCNTOKEN".
                            lhstProperty.Add(lobjDataReader("CommonName").ToString().Trim().ToUpper(), lobjDataReader("ActualName").ToString())
                            lblnExists = True
                        End While
                        ' lblnExists separates a pair with no rows, which yields Nothing, from a
                        ' pair that has rows, which yields a filled object.
                        If (lblnExists) Then
                            ' Every property is assigned, not only those that have a row. The
                            ' Hashtable indexer gives Nothing for a missing key, so a property
                            ' with no matching CommonName is passed Nothing. Example: property
                            ' Token upper-cases to "TOKEN" and receives "NCNTOKEN". A property
                            ' named Series matches the 'SERIES' row whatever its casing.
                            For lintLoop = 0 To lobjInfos.Length - 1
                                Try
                                    lobjInfo = lobjInfos(lintLoop)
                                    ' A failing assignment is caught per property and traced, so
                                    ' the remaining properties are still filled. Causes include a
                                    ' read-only property or a String value the property type
                                    ' cannot accept.
                                    lobjInfo.SetValue(lobjMyContractFieldName, lhstProperty(lobjInfo.Name.ToUpper()), Nothing)
                                Catch ex As Exception
                                    Trace.WriteLine("Error in GetValues : " & ex.Message)
                                End Try
                            Next
                            ' Set after the reflection pass, so the IDs passed in replace any
                            ' value the loop gave these members.
                            lobjMyContractFieldName.ExchangeId = pintExchangeId
                            lobjMyContractFieldName.MarketId = pintMarketId
                        Else
                            ' A pair with no rows yields Nothing, which both loaders treat as "do
                            ' not add".
                            lobjMyContractFieldName = Nothing
                        End If
                        ' This Return sits inside the Try, so the Finally below still closes the
                        ' reader before the caller gets the object.
                        Return lobjMyContractFieldName
                    End If
                End If
            Catch ex As Exception
                Trace.WriteLine("Error in GetValues : " & ex.Message)
            End Try
        Finally
            ' Closing the reader frees the connection for the next command. The private GetValues
            ' depends on this, because it calls this method repeatedly on the same connection.
            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
                lobjDataReader = Nothing
            End If

            lobjCommand = Nothing
        End Try

        ' Reached when the connection or reader is Nothing, or after an exception has been traced.
        Return Nothing
    End Function

    ''' <summary>
    ''' Two-stage load. The first stage reads only the distinct ID pairs into a list and closes its
    ''' reader. The second stage then calls the public GetValues for each pair. Keeping the stages
    ''' apart means no second reader is opened on the connection while the first is still open,
    ''' which a SqlConnection without multiple active result sets does not allow.
    ''' </summary>
    Private Sub GetValues(ByVal pobjConnection As SqlConnection)
        Dim lintExchageId As Integer = 0
        Dim lintMarketId As Integer = 0
        Dim lobjDataReader As SqlDataReader = Nothing
        Dim lobjCommand As SqlCommand
        Dim lobjExchangeMarketIds As ArrayList = Nothing
        Try
            Dim lstrQuery As String
            ' DISTINCT and GROUP BY on the same two columns both yield one row per pair. After
            ' seeding alone, that is 11 rows, one per block of 18 inserted rows.
            lstrQuery = " SELECT DISTINCT ExchangeId, MarketId FROM MyContractFieldNameMap GROUP BY ExchangeId, MarketId "
            If pobjConnection IsNot Nothing Then
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                lobjDataReader = lobjCommand.ExecuteReader
                ' When the table is empty, HasRows is False. The list then stays Nothing, the
                ' second stage is skipped, and the collection stays empty.
                If lobjDataReader IsNot Nothing AndAlso lobjDataReader.HasRows() Then
                    lobjExchangeMarketIds = New ArrayList
                    While (lobjDataReader.Read())
                        ' The bigint column value is converted to a String for Integer.Parse. A
                        ' value beyond the Integer range throws, which ends the read loop. Pairs
                        ' already collected stay in the list and are still loaded below.
                        lintExchageId = Integer.Parse(lobjDataReader("ExchangeId"))
                        lintMarketId = Integer.Parse(lobjDataReader("MarketId"))
                        ' Each pair is packed as "exchange-market" so one list entry carries both
                        ' IDs. For example, 5 and 3 become "5-3".
                        lobjExchangeMarketIds.Add(lintExchageId & "-" & lintMarketId)
                    End While
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in GetValues : " & ex.Message)
        Finally
            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
                lobjDataReader = Nothing
            End If

            lobjCommand = Nothing
        End Try

        Try
            ' Nothing here means the first stage found no rows or failed before the list was
            ' created.
            If lobjExchangeMarketIds IsNot Nothing Then
                Dim lobjMyContractFieldName As MyContractFieldName
                Dim larrstrExchangeMarket() As String
                Dim lintLoop As Integer
                For lintLoop = 0 To lobjExchangeMarketIds.Count - 1
                    Try
                        ' Splitting on '-' gives two parts for non-negative IDs: "5-3" becomes
                        ' {"5","3"}. A negative exchange ID such as -1 with market 2 gives "-1-2"
                        ' and {"", "1", "2"}. CInt("") then throws, and the per-pair Catch skips
                        ' only that pair.
                        larrstrExchangeMarket = CStr(lobjExchangeMarketIds(lintLoop)).Split(CChar("-"))
                        lintExchageId = CInt(larrstrExchangeMarket(0))
                        lintMarketId = CInt(larrstrExchangeMarket(1))
                        ' Each pair is fetched by its own query. A result of Nothing (no rows or
                        ' an error) is not added.
                        lobjMyContractFieldName = GetValues(pobjConnection, lintExchageId, lintMarketId)
                        If lobjMyContractFieldName IsNot Nothing Then
                            mobjMyContractInfoNameColl.Add(lintExchageId, lintMarketId, lobjMyContractFieldName)
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads from the collection filled at construction and issues no query. The result for a pair
    ''' that was never loaded depends on the MyContractFieldNameColl indexer.
    ''' </summary>
    Public Function GetMyContractFieldNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Return mobjMyContractInfoNameColl(pintExchangeId, pintMarketId)
    End Function

#End Region

#Region "Private Members"

    ''' <summary>
    ''' Creates the table and seeds it only when the CREATE statement succeeded. If ExecuteNonQuery
    ''' throws, InputData is skipped and the error is traced. The existence check is repeated here
    ''' so the method never tries to create a table that already exists.
    ''' </summary>
    Private Sub CreateTable(ByVal pobjConnection As SqlConnection)
        Dim lobjCommand As SqlCommand
        Try
            If pobjConnection IsNot Nothing Then
                If (LocalDbUtilitySQL.DoesTableExist("MyContractFieldNameMap", pobjConnection) = False) Then
                    lobjCommand = pobjConnection.CreateCommand()
                    ' No key or unique constraint is declared, so the table itself allows
                    ' duplicate CommonName rows for a pair. GetValues then returns Nothing for
                    ' that pair.
                    lobjCommand.CommandText = "CREATE TABLE MyContractFieldNameMap (ExchangeId bigint, MarketId bigint, CommonName nvarchar(max), ActualName nvarchar(max))"
                    lobjCommand.ExecuteNonQuery()
                    ' Seeding happens only right after creation. Rows deleted or edited later are
                    ' left as they are on later starts, because the table then already exists.
                    InputData(pobjConnection)
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in CreateTable MyContractFieldNameMapSQL : " & ex.Message)
        Finally
            lobjCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the default mapping rows one statement at a time through a single command. No
    ''' transaction is used: if a statement fails, the rows before it stay in the table and the rest
    ''' are not run.
    ''' </summary>
    Private Sub InputData(ByVal pobjConnection As SqlConnection)
        Dim lobjCommand As SqlCommand
        ' Bound 197 gives 198 slots, filled as 11 blocks of 18 rows. Each block belongs to one
        ' (ExchangeId, MarketId) pair and lists the same 18 CommonNames in the same order. Adding
        ' a row means raising this bound too, since the loop executes every slot up to it.
        Dim lstrQuery(197) As String
        'NSE - Equity
        lstrQuery(0) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TableName' , 'Contracts' ) ;  "
        ' CommonName is matched case-insensitively against MyContractFieldName property names, and
        ' ActualName is the value copied into that property.
        lstrQuery(1) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ID' , 'NCNID' ) ;  "
        lstrQuery(2) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Token' , 'NCNTOKEN' ) ;  "
        lstrQuery(3) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'InstrumentName' , 'NCNINSTRUMENTNAME' ) ;  "
        lstrQuery(4) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Symbol' , 'NCNSYMBOL' ) ;  "
        lstrQuery(5) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'ExpiryDate' , 'NCNEXPIRYDATE' ) ;  "
        lstrQuery(6) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'StrikePrice' , 'NCNSTRIKEPRICE' ) ;  "
        lstrQuery(7) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'OptionType' , 'NCNOPTIONTYPE' ) ;  "
        ' ActualName values such as '0' and '-999' are plain text to this class. GetValues copies
        ' them into the matching property like any other name, with no special handling.
        lstrQuery(8) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SERIES' , '0' ) ;  "
        lstrQuery(9) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'DisplayExpiryDate' , 'DisplayExpiryDate' ) ;  "
        lstrQuery(10) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'BoardLotQuantity' , 'NCNBoardLotQuantity' ) ;  "
        lstrQuery(11) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TickSize' , 'NCNTickSize' ) ;  "
        lstrQuery(12) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Name' , 'NCNName' ) ;  "
        lstrQuery(13) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'PQFactor' , '0' ) ;  "
        lstrQuery(14) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(15) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'SequenceId' , 'NCNSequenceId' ) ;  "
        lstrQuery(16) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Numerator' , '-999' ) ;  "
        lstrQuery(17) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 2 , 'Denominator' , '-999' ) ;  "

        'ZALVITRO - Equity
        lstrQuery(18) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TableName' , 'ZalvitroContracts' ) ;  "
        ' This block is pair (1, 2). All eleven pairs in the seed data are distinct, so no pair
        ' gets two rows with the same CommonName and GetValues never returns Nothing because of a
        ' duplicate key.
        lstrQuery(19) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ID' , 'BCNID' ) ;  "
        lstrQuery(20) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Token' , 'BCNTOKEN' ) ;  "
        lstrQuery(21) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'InstrumentName' , 'BCNINSTRUMENTTYPE' ) ;  "
        lstrQuery(22) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Symbol' , 'BCNASSETCODE' ) ;  "
        lstrQuery(23) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'ExpiryDate' , 'BCNEXPIRYDATE' ) ;  "
        lstrQuery(24) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'StrikePrice' , 'BCNSTRIKEPRICE' ) ;  "
        lstrQuery(25) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'OptionType' , 'BCNOPTIONSTYLE' ) ;  "
        ' The trailing space inside this ActualName is kept in the property value, because
        ' GetValues trims only the CommonName.
        lstrQuery(26) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SERIES' , 'BCNSERIESNAME ' ) ;  "
        lstrQuery(27) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'DisplayExpiryDate' , 'BCNDisplayExpiryDate' ) ;  "
        lstrQuery(28) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'BoardLotQuantity' , 'BCNMarketLot' ) ;  "
        lstrQuery(29) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TickSize' , 'BCNTickSize' ) ;  "
        lstrQuery(30) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Name' , 'BCNSeriesName' ) ;  "
        lstrQuery(31) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'PQFactor' , 'BCNPQFactor' ) ;  "
        lstrQuery(32) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'TradingUnit' , 'BCNPRODUCTTYPE' ) ;  "
        lstrQuery(33) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'SequenceId' , 'BCNSequenceId' ) ;  "
        lstrQuery(34) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Numerator' , '-999' ) ;  "
        lstrQuery(35) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 2 , 'Denominator' , '-999' ) ;  "

        'ZALVITRO - CDX
        lstrQuery(36) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TableName' , 'NTACurrencyContracts' ) ;  "
        ' This block is pair (1, 4). MarketId 4 also appears with ExchangeIds 5, 2 and 7 below,
        ' each as its own block and its own collection entry.
        lstrQuery(37) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ID' , 'NTACCID' ) ;  "
        lstrQuery(38) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Token' , 'NTACCTOKEN' ) ;  "
        lstrQuery(39) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'InstrumentName' , 'NTACCINSTRUMENTTYPE' ) ;  "
        lstrQuery(40) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Symbol' , 'NTACCASSETCODE' ) ;  "
        lstrQuery(41) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'ExpiryDate' , 'NTACCEXPIRYDATE' ) ;  "
        lstrQuery(42) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'StrikePrice' , 'NTACCSTRIKEPRICE' ) ;  "
        lstrQuery(43) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'OptionType' , 'NTACCOPTIONSTYLE' ) ;  "
        lstrQuery(44) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SERIES' , 'NTACCSERIESNAME ' ) ;  "
        lstrQuery(45) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'DisplayExpiryDate' , 'NTACCDisplayExpiryDate' ) ;  "
        lstrQuery(46) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'BoardLotQuantity' , 'NTACCMarketLot' ) ;  "
        lstrQuery(47) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TickSize' , 'NTACCTickSize' ) ;  "
        lstrQuery(48) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Name' , 'NTACCSeriesName' ) ;  "
        lstrQuery(49) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'PQFactor' , 'NTACCPQFactor' ) ;  "
        lstrQuery(50) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'TradingUnit' , 'NTACCPRODUCTTYPE' ) ;  "
        lstrQuery(51) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'SequenceId' , 'NTACCSequenceId' ) ;  "
        lstrQuery(52) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Numerator' , '-999' ) ;  "
        lstrQuery(53) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 4 , 'Denominator' , '-999' ) ;  "

        'MCX - Commodity
        lstrQuery(54) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TableName' , 'MCXContracts' ) ;  "
        lstrQuery(55) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ID' , 'MCID' ) ;  "
        lstrQuery(56) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Token' , 'MCTOKEN' ) ;  "
        lstrQuery(57) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'InstrumentName' , 'MCINSTRUMENTNAME' ) ;  "
        lstrQuery(58) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Symbol' , 'MCCONTRACTCODE' ) ;  "
        lstrQuery(59) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'ExpiryDate' , 'MCEXPIRYDATE' ) ;  "
        lstrQuery(60) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'StrikePrice' , 'MCSTRIKEPRICE' ) ;  "
        lstrQuery(61) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'OptionType' , 'MCOPTIONTYPE' ) ;  "
        lstrQuery(62) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SERIES' , '0' ) ;  "
        lstrQuery(63) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'DisplayExpiryDate' , 'MCDisplayExpiryDate' ) ;  "
        lstrQuery(64) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'BoardLotQuantity' , 'MCBoardLot' ) ;  "
        lstrQuery(65) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TickSize' , 'MCPriceTick' ) ;  "
        lstrQuery(66) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Name' , 'MCContractCode' ) ;  "
        lstrQuery(67) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'PQFactor' , 'MCPQFactor' ) ;  "
        lstrQuery(68) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'TradingUnit' , 'MCTradingUnit' ) ;  "
        lstrQuery(69) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'SequenceId' , 'MCSequenceId' ) ;  "
        ' Here Numerator and Denominator map to named values rather than '-999'. The loader copies
        ' both kinds into the properties in the same way.
        lstrQuery(70) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Numerator' , 'MCGeneralNumerator' ) ;  "
        lstrQuery(71) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 3 , 'Denominator' , 'MCGeneralDenominator' ) ;  "

        'MCX - CDX            
        lstrQuery(72) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TableName' , 'MCXCurrencyContracts' ) ;  "
        lstrQuery(73) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ID' , 'MCCID' ) ;  "
        lstrQuery(74) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Token' , 'MCCTOKEN' ) ;  "
        lstrQuery(75) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'InstrumentName' , 'MCCINSTRUMENTNAME' ) ;  "
        lstrQuery(76) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Symbol' , 'MCCCONTRACTCODE' ) ;  "
        lstrQuery(77) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'ExpiryDate' , 'MCCEXPIRYDATE' ) ;  "
        lstrQuery(78) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'StrikePrice' , 'MCCSTRIKEPRICE' ) ;  "
        lstrQuery(79) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'OptionType' , 'MCCOPTIONTYPE' ) ;  "
        lstrQuery(80) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SERIES' , '0' ) ;  "
        lstrQuery(81) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'DisplayExpiryDate' , 'MCCDisplayExpiryDate' ) ;  "
        lstrQuery(82) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'BoardLotQuantity' , 'MCCBoardLot' ) ;  "
        lstrQuery(83) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TickSize' , 'MCCPriceTick' ) ;  "
        lstrQuery(84) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Name' , 'MCCContractCode' ) ;  "
        lstrQuery(85) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'PQFactor' , 'MCCPQFactor' ) ;  "
        lstrQuery(86) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(87) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'SequenceId' , 'MCCSequenceId' ) ;  "
        lstrQuery(88) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Numerator' , '-999' ) ;  "
        lstrQuery(89) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 5 , 4 , 'Denominator' , '-999' ) ;  "

        'NCDEX - Commodity
        lstrQuery(90) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TableName' , 'NCDEXContracts' ) ;  "
        ' Each block supplies all 18 CommonNames. A block missing one would still load, but the
        ' missing property would be assigned Nothing by GetValues.
        lstrQuery(91) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ID' , 'NCDID' ) ;  "
        lstrQuery(92) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Token' , 'NCDTOKEN' ) ;  "
        lstrQuery(93) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'InstrumentName' , 'NCDINSTRUMENTNAME' ) ;  "
        lstrQuery(94) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Symbol' , 'NCDSYMBOL' ) ;  "
        lstrQuery(95) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'ExpiryDate' , 'NCDEXPIRYDATE' ) ;  "
        lstrQuery(96) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'StrikePrice' , 'NCDSTRIKEPRICE' ) ;  "
        lstrQuery(97) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'OptionType' , 'NCDOPTIONTYPE' ) ;  "
        lstrQuery(98) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SERIES' , '0' ) ;  "
        lstrQuery(99) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'DisplayExpiryDate' , 'NCDDisplayExpiryDate' ) ;  "
        lstrQuery(100) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'BoardLotQuantity' , 'NCDBoardLotQuantity' ) ;  "
        lstrQuery(101) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TickSize' , 'NCDTickSize' ) ;  "
        lstrQuery(102) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Name' , 'NCDName' ) ;  "
        lstrQuery(103) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'PQFactor' , '0' ) ;  "
        lstrQuery(104) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(105) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'SequenceId' , 'NCDSequenceId' ) ;  "
        ' As in the earlier block with named Numerator and Denominator values, these are copied
        ' unchanged.
        lstrQuery(106) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Numerator' , 'NCDPriceNumerator' ) ;  "
        lstrQuery(107) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 3 , 3 , 'Denominator' , 'NCDPriceDenominator' ) ;  "

        'NMCE - Commodity
        lstrQuery(108) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TableName' , 'NMCEContracts' ) ;  "
        lstrQuery(109) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ID' , 'NMID' ) ;  "
        lstrQuery(110) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Token' , 'NMTOKEN' ) ;  "
        lstrQuery(111) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'InstrumentName' , 'NMINSTRUMENTTYPE' ) ;  "
        lstrQuery(112) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Symbol' , 'NMASSETCODE' ) ;  "
        lstrQuery(113) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'ExpiryDate' , 'NMEXPIRYDATE' ) ;  "
        lstrQuery(114) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'StrikePrice' , 'NMSTRIKEPRICE' ) ;  "
        lstrQuery(115) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'OptionType' , 'NMOPTIONSTYLE' ) ;  "
        lstrQuery(116) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SERIES' , '0' ) ;  "
        lstrQuery(117) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'DisplayExpiryDate' , 'NMDisplayExpiryDate' ) ;  "
        lstrQuery(118) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'BoardLotQuantity' , 'NMMarketLot' ) ;  "
        lstrQuery(119) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TickSize' , 'NMTickSize' ) ;  "
        lstrQuery(120) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Name' , 'NMSeriesName' ) ;  "
        lstrQuery(121) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'PQFactor' , 'NMPQFactor' ) ;  "
        lstrQuery(122) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'TradingUnit' , 'NMTradingUnit' ) ;  "
        lstrQuery(123) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'SequenceId' , 'NMSequenceId' ) ;  "
        lstrQuery(124) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Numerator' , '-999' ) ;  "
        lstrQuery(125) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 4 , 3 , 'Denominator' , '-999' ) ;  "

        'NSE - CDX
        lstrQuery(126) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TableName' , 'NseCurrencyContracts' ) ;  "
        lstrQuery(127) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ID' , 'NCCID' ) ;  "
        lstrQuery(128) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Token' , 'NCCCONTRACTTOKEN' ) ;  "
        lstrQuery(129) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'InstrumentName' , 'NCCINSTRUMENT' ) ;  "
        lstrQuery(130) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Symbol' , 'NCCSYMBOL' ) ;  "
        lstrQuery(131) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'ExpiryDate' , 'NCCEXPIRYDATE' ) ;  "
        lstrQuery(132) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'StrikePrice' , 'NCCSTRIKEPRICE' ) ;  "
        lstrQuery(133) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'OptionType' , 'NCCOPTIONTYPE' ) ;  "
        lstrQuery(134) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SERIES' , '0' ) ;  "
        lstrQuery(135) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'DisplayExpiryDate' , 'NCCDisplayExpiryDate' ) ;  "
        lstrQuery(136) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'BoardLotQuantity' , 'NCCBoardLotQty' ) ;  "
        lstrQuery(137) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TickSize' , 'NCCTICKSIZE' ) ;  "
        ' 'Name' maps to '0' for this pair, so the Name property receives the text "0".
        lstrQuery(138) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Name' , '0' ) ;  "
        lstrQuery(139) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'PQFactor' , '0' ) ;  "
        lstrQuery(140) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(141) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'SequenceId' , 'NCCSequenceId' ) ;  "
        lstrQuery(142) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Numerator' , '-999' ) ;  "
        lstrQuery(143) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 2 , 4 , 'Denominator' , '-999' ) ;  "

        'DGCX - Commodity
        lstrQuery(144) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'TableName' , 'DGCXContracts' ) ;  "
        lstrQuery(145) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'ID' , 'DGCXID' ) ;  "
        lstrQuery(146) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Token' , 'DGCXOrderbookId' ) ;  "
        lstrQuery(147) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'InstrumentName' , 'DGCXInstrument' ) ;  "
        lstrQuery(148) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Symbol' , 'DGCXContractIdentifire' ) ;  "
        lstrQuery(149) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'ExpiryDate' , 'DGCXIntExpiryDate' ) ;  "
        lstrQuery(150) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'StrikePrice' , 'DGCXStrikePrice' ) ;  "
        lstrQuery(151) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'OptionType' , 'DGCXOptionType' ) ;  "
        lstrQuery(152) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'SERIES' , '0' ) ;  "
        lstrQuery(153) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'DisplayExpiryDate' , 'DGCXDisplayExpiryDate' ) ;  "
        lstrQuery(154) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'BoardLotQuantity' , 'DGCXTradablelot' ) ;  "
        lstrQuery(155) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'TickSize' , 'DGCXPriceTick' ) ;  "
        lstrQuery(156) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Name' , 'DGCXSegmentName' ) ;  "
        lstrQuery(157) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'PQFactor' , '0' ) ;  "
        lstrQuery(158) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(159) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'SequenceId' , 'DGCXSequenceId' ) ;  "
        lstrQuery(160) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Numerator' , '-999' ) ;  "
        lstrQuery(161) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 8 , 3 , 'Denominator' , '-999' ) ;  "

        'ZALVITRO - CDX
        lstrQuery(162) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TableName' , 'ZalvitroCurrencyContracts' ) ;  "
        lstrQuery(163) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ID' , 'BCCID' ) ;  "
        lstrQuery(164) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Token' , 'BCCTOKEN' ) ;  "
        lstrQuery(165) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'InstrumentName' , 'BCCINSTRUMENTTYPE' ) ;  "
        lstrQuery(166) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Symbol' , 'BCCASSETCODE' ) ;  "
        lstrQuery(167) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'ExpiryDate' , 'BCCEXPIRYDATE' ) ;  "
        lstrQuery(168) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'StrikePrice' , 'BCCSTRIKEPRICE' ) ;  "
        lstrQuery(169) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'OptionType' , 'BCCOPTIONSTYLE' ) ;  "
        ' As in the earlier block, this ActualName carries a trailing space into the loaded
        ' property.
        lstrQuery(170) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SERIES' , 'BCCSERIESNAME ' ) ;  "
        lstrQuery(171) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'DisplayExpiryDate' , 'BCCDisplayExpiryDate' ) ;  "
        lstrQuery(172) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'BoardLotQuantity' , 'BCCMarketLot' ) ;  "
        lstrQuery(173) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TickSize' , 'BCCTickSize' ) ;  "
        lstrQuery(174) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Name' , 'BCCSeriesName' ) ;  "
        lstrQuery(175) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'PQFactor' , 'BCCPQFactor' ) ;  "
        lstrQuery(176) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(177) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'SequenceId' , 'BCCSequenceId' ) ;  "
        lstrQuery(178) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Numerator' , '-999' ) ;  "
        lstrQuery(179) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 7 , 4 , 'Denominator' , '-999' ) ;  "

        'ZALVITRO - SLB
        lstrQuery(180) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'TableName' , 'SLBContracts' ) ;  "
        lstrQuery(181) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'ID' , 'SCID' ) ;  "
        lstrQuery(182) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Token' , 'SCScripCode' ) ;  "
        lstrQuery(183) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'InstrumentName' , 'SCInstrumentName' ) ;  "
        lstrQuery(184) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Symbol' , 'SCScripId' ) ;  "
        lstrQuery(185) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'ExpiryDate' , 'SCLongExpiryDate' ) ;  "
        lstrQuery(186) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'StrikePrice' , 'SCStrikePrice' ) ;  "
        lstrQuery(187) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'OptionType' , 'SCOptionType' ) ;  "
        lstrQuery(188) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'SERIES' , 'SCScripStatus' ) ;  "
        lstrQuery(189) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'DisplayExpiryDate' , 'SCDisplayExpiryDate' ) ;  "
        lstrQuery(190) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'BoardLotQuantity' , 'SCMarketLot' ) ;  "
        lstrQuery(191) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'TickSize' , 'SCTickSize' ) ;  "
        lstrQuery(192) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Name' , 'SCProductCode' ) ;  "
        lstrQuery(193) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'PQFactor' , 'SCNoOfDays' ) ;  "
        lstrQuery(194) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'TradingUnit' , '0' ) ;  "
        lstrQuery(195) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'SequenceId' , 'SCProductId' ) ;  "
        lstrQuery(196) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Numerator' , '-999' ) ;  "
        ' The last slot, index 197, matches the declared upper bound, so every statement in the
        ' array is filled before the loop runs.
        lstrQuery(197) = "INSERT INTO MyContractFieldNameMap ( ExchangeId, MarketId, CommonName, ActualName ) VALUES ( 1 , 6 , 'Denominator' , '-999' ) ;  "
        Try
            Dim lintLoop As Integer
            Try
                ' One command object is reused for all inserts, and only its CommandText changes.
                ' The connection must already be open, which CreateTable's CREATE statement has
                ' also required.
                lobjCommand = pobjConnection.CreateCommand()
                ' GetLength(0) is 198, so indexes 0 through 197 run in order. An unfilled slot
                ' would leave CommandText as Nothing, ExecuteNonQuery would throw, and the
                ' remaining inserts would be skipped.
                For lintLoop = 0 To lstrQuery.GetLength(0) - 1
                    lobjCommand.CommandText = lstrQuery(lintLoop)
                    lobjCommand.ExecuteNonQuery()
                Next
            Catch ex As Exception
                ' A failure stops the loop and leaves the rows inserted so far. The table can then
                ' stay partly seeded, and later starts will not reseed it because the table now
                ' exists.
                Trace.WriteLine("Error in InputData : " & ex.Message)
            End Try
        Finally
            lobjCommand = Nothing
        End Try
    End Sub

#End Region

End Class
