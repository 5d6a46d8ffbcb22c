' Looks up a single contract row in the SQL Server masters database by any mix of symbol,
' instrument, expiry, strike, option type and series, and turns it into a script through
' UtilityScript.MakeScript. It uses the same connection and column-name controller as the rest of
' the class, creating each on first use, so no connect call is needed beforehand. The short
' overload filters on symbol and series only. Any failure is logged and gives Nothing, which is
' the same result as no match.
Imports System.Data.SqlClient
Imports Infrastructure

Namespace UtilitiesHelper
    ''' <summary>
    ''' The script look-ups by symbol of the SQL Server masters, as the
    ''' main program calls them on UtilityScript's twin.
    ''' </summary>
    Partial Public Class UtilityScritSql

        ''' <summary>
        ''' The script of an exchange and market with the given symbol, instrument, expiry (the
        ''' stored number), strike (stored), option type and series; an empty part is not compared.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                  ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                  ByVal pstrOptionType As String, Optional ByVal pstrSeries As String = "") As IScript
            ' Any exception from opening the connection, reading the column names or running the
            ' query is caught below, so the caller only ever gets a script or Nothing.
            Try
                ' ConnectMasters is called only when there is no connection yet, so a connection
                ' that is already open is reused as it is.
                If mobjMastersConnection Is Nothing AndAlso Not ConnectMasters() Then Return Nothing
                ' The controller is rebuilt here after DisConnectMasters or InitializeCollections
                ' has cleared it, and it is always bound to the current connection.
                If mobjFields Is Nothing Then mobjFields = New MyContractFieldControllerSQL(mobjMastersConnection)
                ' These are this exchange and market's own table and column names; without them no
                ' query can be built, so the method returns Nothing.
                Dim lobjFields As MyContractFieldName = mobjFields.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                If lobjFields Is Nothing Then Return Nothing
                Using lobjCommand As SqlCommand = mobjMastersConnection.CreateCommand()
                    Dim lobjWhere As New List(Of String)
                    ' The array holds pairs: each even index is a column name and the next index
                    ' is the value to match in that column.
                    Dim lobjParts As Object() = {lobjFields.Symbol, pstrSymbol, lobjFields.InstrumentName, pstrInstrumentName, _
                                                 lobjFields.ExpiryDate, pstrExpiryDate, lobjFields.StrikePrice, pstrStrikePrice, _
                                                 lobjFields.OptionType, pstrOptionType, lobjFields.Series, pstrSeries}
                    ' With 12 entries the index runs 0, 2, 4, 6, 8, 10. Each parameter is named
                    ' after its pair's position, so the names never clash; symbol "ABC" with
                    ' series "EQ" gives "@p0" and "@p10".
                    For lintIndex As Integer = 0 To lobjParts.Length - 2 Step 2
                        Dim lstrColumn As String = CStr(lobjParts(lintIndex))
                        Dim lstrValue As String = CStr(lobjParts(lintIndex + 1))
                        ' A pair is dropped when its column name is blank or numeric, or when its
                        ' value is blank, so an empty argument never narrows the search.
                        If String.IsNullOrWhiteSpace(lstrColumn) OrElse IsNumeric(lstrColumn) OrElse String.IsNullOrWhiteSpace(lstrValue) Then Continue For
                        ' The column name goes into the SQL text, while the value is always sent
                        ' as a parameter.
                        lobjWhere.Add(lstrColumn.Trim & " = @p" & lintIndex)
                        lobjCommand.Parameters.AddWithValue("@p" & lintIndex, lstrValue.Trim)
                    Next
                    ' When no pair survives, the query has no WHERE clause and reads the whole
                    ' table.
                    lobjCommand.CommandText = "SELECT * FROM " & lobjFields.TableName.Trim & If(lobjWhere.Count > 0, " WHERE " & String.Join(" AND ", lobjWhere), "")
                    Dim lobjTable As New DataTable
                    Using lobjAdapter As New SqlDataAdapter(lobjCommand)
                        lobjAdapter.Fill(lobjTable)
                    End Using
                    ' The query has no ORDER BY, so which row comes first among several matches is
                    ' left to the server.
                    If lobjTable.Rows.Count = 0 Then Return Nothing
                    Return UtilityScript.GetInstance.MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId)
                End Using
            Catch ex As Exception
                ' The log holds only the exception message.
                Logger.WriteLog("UtilityScritSql.GetScript: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>The script of an exchange and market with the given symbol and series.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String) As IScript
            ' The four middle parts are empty strings, so the blank check in the loop drops them.
            Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, "", "", "", "", pstrSeries)
        End Function

    End Class
End Namespace
