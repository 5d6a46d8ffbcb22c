Imports System.Data.SqlClient
Imports Infrastructure

Namespace UtilitiesHelper
    ''' <summary>
    ''' The scripts (contracts) of the masters database when it is kept on the SQL Server
    ''' (LocalDbUtilitySQL): one shared connection, the table and column names of each exchange and
    ''' market from MyContractFieldControllerSQL, each row made into the exchange's contract class
    ''' as UtilityScript does.
    ''' </summary>
    Public Class UtilityScritSql

        Private Shared mobjUtilityScritSql As UtilityScritSql
        Private mobjMastersConnection As SqlConnection
        Private mobjFields As MyContractFieldControllerSQL

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property GetInstance() As UtilityScritSql
            Get
                If mobjUtilityScritSql Is Nothing Then mobjUtilityScritSql = New UtilityScritSql
                Return mobjUtilityScritSql
            End Get
        End Property

        ''' <summary>The script of an exchange and market with the given token, else Nothing.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer) As IScript
            Try
                If mobjMastersConnection Is Nothing AndAlso Not LocalDbUtilitySQL.OpenDatabase(mobjMastersConnection, Constants.General.DATABASE_MASTERS) Then Return Nothing
                If mobjFields Is Nothing Then mobjFields = New MyContractFieldControllerSQL(mobjMastersConnection)
                Dim lobjFields As MyContractFieldName = mobjFields.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                If lobjFields Is Nothing Then Return Nothing
                Using lobjCommand As SqlCommand = mobjMastersConnection.CreateCommand()
                    lobjCommand.CommandText = "SELECT * FROM " & lobjFields.TableName.Trim & " WHERE " & lobjFields.Token.Trim & " = @token"
                    lobjCommand.Parameters.AddWithValue("@token", plngToken)
                    Dim lobjTable As New DataTable
                    Using lobjAdapter As New SqlDataAdapter(lobjCommand)
                        lobjAdapter.Fill(lobjTable)
                    End Using
                    If lobjTable.Rows.Count = 0 Then Return Nothing
                    Return UtilityScript.GetInstance.MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId)
                End Using
            Catch ex As Exception
                Logger.WriteLog("UtilityScritSql.GetScript: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>The open connection to the masters database on the SQL Server, Nothing before the first look-up.</summary>
        Public Shared ReadOnly Property MastersConnection() As SqlConnection
            Get
                Return GetInstance.mobjMastersConnection
            End Get
        End Property

        ''' <summary>The distinct values of one column, in the order of pstrOrderColumn; column/value pairs narrow them (as parameters).</summary>
        Private Function Distinct(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrColumn As String, _
                                  ByVal pstrOrderColumn As String, ByVal ParamArray pobjConditions() As Object) As String()
            Dim lobjValues As New List(Of String)
            Try
                If mobjMastersConnection Is Nothing AndAlso Not LocalDbUtilitySQL.OpenDatabase(mobjMastersConnection, Constants.General.DATABASE_MASTERS) Then Return New String() {}
                If mobjFields Is Nothing Then mobjFields = New MyContractFieldControllerSQL(mobjMastersConnection)
                Dim lobjFields As MyContractFieldName = mobjFields.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                If lobjFields Is Nothing Then Return New String() {}
                Dim lstrColumn As String = TryCast(CallByName(lobjFields, pstrColumn, CallType.Get), String)
                Dim lstrOrder As String = TryCast(CallByName(lobjFields, pstrOrderColumn, CallType.Get), String)
                If String.IsNullOrWhiteSpace(lstrColumn) OrElse IsNumeric(lstrColumn) Then Return New String() {}
                Using lobjCommand As SqlCommand = mobjMastersConnection.CreateCommand()
                    Dim lobjWhere As New List(Of String)
                    For lintIndex As Integer = 0 To pobjConditions.Length - 2 Step 2
                        Dim lstrWhere As String = TryCast(CallByName(lobjFields, CStr(pobjConditions(lintIndex)), CallType.Get), String)
                        If String.IsNullOrWhiteSpace(lstrWhere) OrElse IsNumeric(lstrWhere) OrElse String.IsNullOrWhiteSpace(CStr(pobjConditions(lintIndex + 1))) Then Continue For
                        lobjWhere.Add(lstrWhere.Trim & " = @p" & lintIndex)
                        lobjCommand.Parameters.AddWithValue("@p" & lintIndex, CStr(pobjConditions(lintIndex + 1)).Trim)
                    Next
                    lobjCommand.CommandText = "SELECT " & lstrColumn.Trim & " FROM " & lobjFields.TableName.Trim & _
                        If(lobjWhere.Count > 0, " WHERE " & String.Join(" AND ", lobjWhere), "") & _
                        " GROUP BY " & lstrColumn.Trim & " ORDER BY MIN(" & If(String.IsNullOrWhiteSpace(lstrOrder), lstrColumn, lstrOrder).Trim & ")"
                    Using lobjReader As SqlDataReader = lobjCommand.ExecuteReader()
                        While lobjReader.Read()
                            If Not lobjReader.IsDBNull(0) Then lobjValues.Add(CStr(lobjReader(0)).Trim)
                        End While
                    End Using
                End Using
            Catch ex As Exception
                Logger.WriteLog("UtilityScritSql.Distinct: " & ex.Message)
            End Try
            Return lobjValues.ToArray
        End Function

        ''' <summary>The symbols of an exchange and market; a non-empty instrument name or series narrows them.</summary>
        Public Function GetScriptSymbols(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                         Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrSeries As String = "", _
                                         Optional ByVal pblnFirst As Boolean = False, Optional ByVal pblnSecond As Boolean = False, _
                                         Optional ByVal pstrThird As String = "", Optional ByVal pstrFourth As String = "") As String()
            Return Distinct(pintExchangeId, pintMarketId, "Symbol", "Symbol", "InstrumentName", pstrInstrumentName, "Series", pstrSeries)
        End Function

        Public Function FetchInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pintUnused As Integer = 0) As String()
            Return Distinct(pintExchangeId, pintMarketId, "InstrumentName", "InstrumentName")
        End Function

        ''' <summary>The shown expiry dates of an exchange and market, earliest first.</summary>
        Public Function FetchScriptExpiryDates(ByVal pstrExchangeId As String, ByVal pstrMarketId As String) As String()
            Return Distinct(CInt(Val(pstrExchangeId)), CInt(Val(pstrMarketId)), "DisplayExpiryDate", "ExpiryDate")
        End Function

        ''' <summary>The shown expiry dates of one symbol and instrument, earliest first.</summary>
        Public Function GetExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                       ByVal pstrInstrumentName As String, Optional ByVal pblnFirst As Boolean = False, _
                                       Optional ByVal pblnSecond As Boolean = False) As String()
            Return Distinct(pintExchangeId, pintMarketId, "DisplayExpiryDate", "ExpiryDate", "Symbol", pstrSymbol, "InstrumentName", pstrInstrumentName)
        End Function

        ''' <summary>The company names of a symbol.</summary>
        Public Function GetScriptCompanyName(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String) As String()
            Return Distinct(pintExchangeId, pintMarketId, "Name", "Name", "Symbol", pstrSymbol)
        End Function

        ''' <summary>Opens the masters database on the SQL Server; True when it is open.</summary>
        Public Function ConnectMasters() As Boolean
            Try
                Return mobjMastersConnection IsNot Nothing OrElse LocalDbUtilitySQL.OpenDatabase(mobjMastersConnection, Constants.General.DATABASE_MASTERS)
            Catch ex As Exception
                Logger.WriteLog("UtilityScritSql.ConnectMasters: " & ex.Message)
                Return False
            End Try
        End Function

        Public Sub DisConnectMasters()
            If mobjMastersConnection IsNot Nothing Then
                mobjMastersConnection.Close()
                mobjMastersConnection = Nothing
            End If
            mobjFields = Nothing
        End Sub

        ''' <summary>Forgets the table and column names read so far; the look-ups read the tables themselves.</summary>
        Public Sub InitializeCollections()
            mobjFields = Nothing
        End Sub

        ''' <summary>Reads the table and column names of one exchange and market.</summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            If Not ConnectMasters() Then Return
            If mobjFields Is Nothing Then mobjFields = New MyContractFieldControllerSQL(mobjMastersConnection)
            mobjFields.GetMyContractFieldNames(pintExchangeId, pintMarketId)
        End Sub

        ''' <summary>The servlets sent over the secure channel: the one list UtilityScript keeps.</summary>
        Public ReadOnly Property SecureServlets() As Hashtable
            Get
                Return UtilityScript.GetInstance.SecureServlets
            End Get
        End Property

        Public Shared Function GetActualStrikePrice(ByVal pstrStrikePrice As String, ByVal pintMarketId As Integer) As String
            Return UtilityScript.GetActualStrikePrice(pstrStrikePrice, pintMarketId)
        End Function

        ''' <summary>The stored expiry date of a shown one, "0" when there is none.</summary>
        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrExpiryDate As String, ByVal pobjMarketId As Object) As String
            If String.IsNullOrEmpty(pstrExpiryDate) Then Return "0"
            Dim lstrDates() As String = Distinct(pintExchangeId, CInt(Val(pobjMarketId)), "ExpiryDate", "ExpiryDate", "DisplayExpiryDate", pstrExpiryDate.Trim)
            If lstrDates.Length = 0 Then Return "0"
            Return CStr(CLng(Val(lstrDates(0))))
        End Function

    End Class
End Namespace
