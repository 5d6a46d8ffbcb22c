' Reads and writes the scrips of local market watches as rows of one SQLite table, each row keyed
' by watch id, row number and leg. Every shared method takes a connection and builds its command
' through NewCommand, which binds name and value pairs as parameters. The single-statement writes
' go through Execute, which turns any exception into a logged False. EditTokens runs DeleteTokens
' and then AddTokens for each affected watch, and no transaction spans these steps.
Imports Finisar.SQLite

Namespace ZALRORO.LocalMarketWatch

''' <summary>
''' One scrip of a local market watch: its leg and row in the watch and the exchange, segment and
''' token of the scrip, as a row of the market watch token table, with the shared methods that read
''' and write those rows over an open SQLite connection.
''' </summary>
Public Class MarketWatchToken

    Public Const ROW_STATE_ADDED As Integer = 1
    Private Const TABLE_NAME As String = "MarketWatchToken"
    ''' <summary>
    ''' The column order is the read order in GetTokens (indices 0 to 9) and the insert order in
    ''' AddTokens; the ZalvitroToken column holds BSETOKEN.
    ''' </summary>
    Private Const COLUMNS As String = "Id, MwId, RowNo, LegId, ExId, SegmentId, Token, NseToken, ZalvitroToken, RowState"

    Public Property Id As Integer
    Public Property MarketWatchId As Integer
    Public Property RowNumber As Integer
    Public Property LegId As Integer
    Public Property ExchangeId As Integer
    Public Property SegmentId As Integer
    Public Property Token As Integer
    Public Property NSETOKEN As Integer
    Public Property BSETOKEN As Integer
    Public Property RowState As Integer

    ''' <summary>The tokens of one watch in row and leg order; Nothing without a connection or on an error.</summary>
    Public Shared Function GetTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As MarketWatchTokensCollection
        If pobjConnection Is Nothing Then Return Nothing
        Try
            Dim objTokens As New MarketWatchTokensCollection
            ' Ordering by RowNo, then LegId, keeps the legs of one row next to each other in the
            ' collection.
            Using objCommand As SQLiteCommand = NewCommand(pobjConnection, "SELECT " & COLUMNS & " FROM " & TABLE_NAME &
                                                            " WHERE MwId = @MwId ORDER BY RowNo, LegId", "@MwId", pintMarketWatchId)
                Using objReader As SQLiteDataReader = objCommand.ExecuteReader()
                    While objReader.Read()
                        Dim objToken As New MarketWatchToken
                        ' CInt throws on a NULL column; that ends the read, is logged, and the
                        ' method returns Nothing rather than a partial collection.
                        objToken.Id = CInt(objReader(0)) : objToken.MarketWatchId = CInt(objReader(1))
                        objToken.RowNumber = CInt(objReader(2)) : objToken.LegId = CInt(objReader(3))
                        objToken.ExchangeId = CInt(objReader(4)) : objToken.SegmentId = CInt(objReader(5))
                        objToken.Token = CInt(objReader(6)) : objToken.NSETOKEN = CInt(objReader(7))
                        objToken.BSETOKEN = CInt(objReader(8)) : objToken.RowState = CInt(objReader(9))
                        objTokens.Add(objToken)
                    End While
                End Using
            End Using
            ' A watch with no rows gives an empty collection, so callers can tell no tokens from a
            ' failure, which gives Nothing.
            Return objTokens
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MarketWatchToken.GetTokens: " & ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>Inserts every token as a new row; each gets the next free id.</summary>
    Public Shared Function AddTokens(ByRef pobjConnection As SQLiteConnection, ByVal pobjTokens As MarketWatchTokensCollection) As Boolean
        If pobjConnection Is Nothing OrElse pobjTokens Is Nothing Then Return False
        Try
            ' Each token is inserted on its own, so an insert that fails returns False with the
            ' earlier tokens of the batch already stored.
            For Each objToken As MarketWatchToken In pobjTokens
                ' The id is read again before every insert, so a batch gets consecutive ids: if
                ' GetMaxId gives 7, three tokens get 8, 9 and 10. The id is written onto the
                ' caller's token objects.
                objToken.Id = Utilities.LocalDbUtility.GetMaxId(pobjConnection, TABLE_NAME, "Id") + 1
                Using objCommand As SQLiteCommand = NewCommand(pobjConnection, "INSERT INTO " & TABLE_NAME & " (" & COLUMNS & ") VALUES " &
                        "(@Id, @MwId, @RowNo, @LegId, @ExId, @SegmentId, @Token, @NseToken, @ZalvitroToken, @RowState)", objToken)
                    objCommand.ExecuteNonQuery()
                End Using
            Next
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MarketWatchToken.AddTokens: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes the stored tokens of each watch in the collection those of the collection: the watch's
    ''' rows are replaced by the collection's tokens. An empty collection leaves the table as it is.
    ''' </summary>
    Public Shared Function EditTokens(ByRef pobjConnection As SQLiteConnection, ByVal pobjTokens As MarketWatchTokensCollection) As Boolean
        If pobjConnection Is Nothing OrElse pobjTokens Is Nothing Then Return False
        Dim objWatchIds As New List(Of Integer)
        For Each objToken As MarketWatchToken In pobjTokens
            ' Each watch id is collected once, so each watch is cleared once; a watch not in the
            ' collection keeps its rows.
            If Not objWatchIds.Contains(objToken.MarketWatchId) Then objWatchIds.Add(objToken.MarketWatchId)
        Next
        ' Deleting before adding keeps the old rows from staying beside the new ones. If AddTokens
        ' then fails, the watch keeps only the tokens inserted before the failure.
        For Each intWatchId As Integer In objWatchIds
            If Not DeleteTokens(pobjConnection, intWatchId) Then Return False
        Next
        Return AddTokens(pobjConnection, pobjTokens)
    End Function

    ''' <summary>Moves the tokens of row pintOldPosition to pintNewPosition, and those of pintNewPosition to pintOldPosition.</summary>
    Public Shared Function UpdateRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer) As Boolean
        ' CASE is evaluated against each row's old RowNo within one statement, so the rows swap.
        ' With Old 2 and New 5, row 2's legs go to 5 and row 5's legs go to 2. With no row at New,
        ' the Old row just moves; Old equal to New changes nothing.
        Return Execute(pobjConnection, "UPDATE " & TABLE_NAME & " SET RowNo = CASE RowNo WHEN @Old THEN @New ELSE @Old END " &
                       "WHERE MwId = @MwId AND RowNo IN (@Old, @New)", "@MwId", pintMarketWatchId, "@Old", pintOldPosition, "@New", pintNewPosition)
    End Function

    Public Shared Function DeleteTokens(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer) As Boolean
        Return Execute(pobjConnection, "DELETE FROM " & TABLE_NAME & " WHERE MwId = @MwId", "@MwId", pintMarketWatchId)
    End Function

    Public Shared Function DeleteToken(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintToken As Integer) As Boolean
        ' Removes every row and leg of the watch that carries this token.
        Return Execute(pobjConnection, "DELETE FROM " & TABLE_NAME & " WHERE MwId = @MwId AND Token = @Token", "@MwId", pintMarketWatchId, "@Token", pintToken)
    End Function

    Public Shared Function DeleteRow(ByRef pobjConnection As SQLiteConnection, ByVal pintMarketWatchId As Integer, ByVal pintRowNo As Integer) As Boolean
        ' Other rows keep their numbers, so a gap is left at pintRowNo.
        Return Execute(pobjConnection, "DELETE FROM " & TABLE_NAME & " WHERE MwId = @MwId AND RowNo = @RowNo", "@MwId", pintMarketWatchId, "@RowNo", pintRowNo)
    End Function

    Private Shared Function Execute(ByVal pobjConnection As SQLiteConnection, ByVal pstrSQL As String, ByVal ParamArray parrNamesAndValues() As Object) As Boolean
        ' A missing connection returns False without a log entry; only exceptions are logged.
        If pobjConnection Is Nothing Then Return False
        Try
            Using objCommand As SQLiteCommand = NewCommand(pobjConnection, pstrSQL, parrNamesAndValues)
                objCommand.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("MarketWatchToken: " & ex.Message)
            Return False
        End Try
    End Function

    Private Shared Function NewCommand(ByVal pobjConnection As SQLiteConnection, ByVal pstrSQL As String, ByVal pobjToken As MarketWatchToken) As SQLiteCommand
        ' The parameter names match the INSERT placeholders, and @ZalvitroToken takes BSETOKEN.
        Return NewCommand(pobjConnection, pstrSQL, "@Id", pobjToken.Id, "@MwId", pobjToken.MarketWatchId, "@RowNo", pobjToken.RowNumber,
                          "@LegId", pobjToken.LegId, "@ExId", pobjToken.ExchangeId, "@SegmentId", pobjToken.SegmentId, "@Token", pobjToken.Token,
                          "@NseToken", pobjToken.NSETOKEN, "@ZalvitroToken", pobjToken.BSETOKEN, "@RowState", pobjToken.RowState)
    End Function

    Private Shared Function NewCommand(ByVal pobjConnection As SQLiteConnection, ByVal pstrSQL As String, ByVal ParamArray parrNamesAndValues() As Object) As SQLiteCommand
        Dim objCommand As SQLiteCommand = pobjConnection.CreateCommand()
        objCommand.CommandText = pstrSQL
        ' Reads the array as pairs, the name at an even index and its value at the next. With four
        ' items the loop visits 0 and 2; a trailing name with no value is dropped, and an empty
        ' array binds nothing.
        For intIndex As Integer = 0 To parrNamesAndValues.Length - 2 Step 2
            Dim objParameter As Data.Common.DbParameter = objCommand.CreateParameter()
            objParameter.ParameterName = CStr(parrNamesAndValues(intIndex))
            objParameter.Value = parrNamesAndValues(intIndex + 1)
            objCommand.Parameters.Add(objParameter)
        Next
        ' The caller owns the command and disposes it in a Using block.
        Return objCommand
    End Function
End Class
End Namespace
