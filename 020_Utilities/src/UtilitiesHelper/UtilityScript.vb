Imports Finisar.SQLite
Imports Infrastructure

Namespace UtilitiesHelper
    ''' <summary>
    ''' The scripts (contracts) of the masters database: one shared connection to it, and the
    ''' look-ups the screens make on its contract tables. The table and column names of each
    ''' exchange and market come from MyContractFieldController; each row becomes an instance of
    ''' the exchange's contract class.
    ''' </summary>
    <Serializable()>
    Public Class UtilityScript

        <NonSerialized()> Private Shared mobjMastersConnection As SQLiteConnection
        Private Shared mobjUtilityScript As UtilityScript

        Private mobjSecureServlets As New Hashtable
        Private mobjFields As MyContractFieldController
        Private mobjExpiryDates As MyExpiryDatesHash
        Private mobjSymbols As MySymbols
        ''' <summary>The indices of the session (Indices) by their id, as the login fills them.</summary>
        Public gobjIndicesById As Hashtable

        ''' <summary>The contract class of each exchange|market that has a contract table.</summary>
        Private Shared ReadOnly mobjClassNames As New Dictionary(Of String, String) From {
            {"2|2", "NSEContract"}, {"1|2", "ZALVITROContract"}, {"1|4", "ZALVITROCurrencyContract"},
            {"5|3", "MCXContract"}, {"5|4", "MCXCurrencyContract"}, {"3|3", "NCDEXContract"},
            {"4|3", "NMCEContract"}, {"2|4", "NSECurrencyContract"}, {"8|3", "DGCXContract"},
            {"7|4", "ZALVITROCurrencyContract"}, {"1|6", "SLBContract"}, {"1|8", "BOND"},
            {"1|9", "DEBTT0Contract"}, {"1|10", "ITPContract"},
            {"2|200", "NSEContract"}, {"2|400", "NSECurrencyContract"}, {"1|1", "ZALVITROSecurity"}, {"2|1", "NSESecurity"}}

        Private Sub New()
            InitializeCollections()
        End Sub

        Public Shared ReadOnly Property GetInstance() As UtilityScript
            Get
                If mobjUtilityScript Is Nothing Then mobjUtilityScript = New UtilityScript
                Return mobjUtilityScript
            End Get
        End Property

        ''' <summary>The open connection to the masters database, Nothing before ConnectMasters.</summary>
        Public Shared Property MastersConnection() As SQLiteConnection
            Get
                Return mobjMastersConnection
            End Get
            Set(ByVal value As SQLiteConnection)
                mobjMastersConnection = value
            End Set
        End Property

        Public ReadOnly Property SecureServlets() As Hashtable
            Get
                Return mobjSecureServlets
            End Get
        End Property

        ''' <summary>Opens the masters database (DATABASE_MASTERS under the start-up folder).</summary>
        Public Function ConnectMasters() As Boolean
            Try
                Return LocalDbUtility.OpenDatabase(mobjMastersConnection, Constants.General.DATABASE_MASTERS)
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.ConnectMasters: " & ex.Message)
                Return False
            End Try
        End Function

        Public Sub DisConnectMasters()
            If mobjMastersConnection IsNot Nothing Then
                mobjMastersConnection.Close()
                mobjMastersConnection = Nothing
            End If
        End Sub

        Public Sub InitializeCollections()
            mobjFields = New MyContractFieldController
            mobjExpiryDates = New MyExpiryDatesHash
            mobjSymbols = New MySymbols
        End Sub

        ''' <summary>Loads the symbols and expiry dates of one exchange and market.</summary>
        Public Sub Initialize(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            mobjSymbols.Add(GetScriptSymbols(pintExchangeId, pintMarketId), pintExchangeId, pintMarketId)
            mobjExpiryDates.AddExpiryList(FetchScriptLongExpiryDates(CStr(pintExchangeId), CStr(pintMarketId)), _
                                          FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId)), CStr(pintExchangeId), CStr(pintMarketId))
        End Sub

#Region "Strike and expiry formats"

        ''' <summary>
        ''' The stored strike of a shown one: multiplied by the market's divisor (the currency
        ''' divisor for the currency market, else 100). A text that is no number comes back as it is.
        ''' </summary>
        Public Shared Function GetActualStrikePrice(ByVal pstrStrikePrice As String, ByVal pintMarketId As Integer) As String
            Dim ldblStrike As Double
            If pstrStrikePrice Is Nothing OrElse Not Double.TryParse(pstrStrikePrice.Trim, ldblStrike) Then Return pstrStrikePrice
            If pintMarketId = Constants.General.MKT_CURRENCY_VALUE Then Return CStr(Math.Round(ldblStrike * Constants.General.Currency_Divisor))
            Return CStr(Math.Round(ldblStrike * 100))
        End Function

        Public Shared Function GetFormatedExpiryDate(ByVal pstrDate As String) As String
            Return ContractBase.GetFormatedExpiryDate(pstrDate)
        End Function

#End Region

#Region "Look-ups on the contract tables"

        ''' <summary>The table and column names of an exchange and market's contracts.</summary>
        Public Function MyContractFieldNameColl(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
            Return Fields(pintExchangeId, pintMarketId)
        End Function

        Private Function Fields(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
            If mobjFields Is Nothing Then InitializeCollections()
            Return mobjFields.GetMyContractFieldNames(pintExchangeId, pintMarketId)
        End Function

        ''' <summary>A column name of the mapping, or Nothing where the table has no such column.</summary>
        Private Shared Function Column(ByVal pstrName As String) As String
            If pstrName Is Nothing Then Return Nothing
            pstrName = pstrName.Trim
            If pstrName.Length = 0 OrElse IsNumeric(pstrName) Then Return Nothing
            Return pstrName
        End Function

        ''' <summary>
        ''' Runs a query on the masters database. pobjConditions holds column/value pairs joined
        ''' by AND; their values are handed on as parameters.
        ''' </summary>
        Private Function Query(ByVal pstrSelect As String, ByVal pobjFields As MyContractFieldName, ByVal pstrGroupBy As String, _
                               ByVal ParamArray pobjConditions() As Object) As DataTable
            Dim lobjTable As New DataTable
            If pobjFields Is Nothing OrElse Column(pobjFields.TableName) Is Nothing Then Return lobjTable
            If mobjMastersConnection Is Nothing AndAlso Not ConnectMasters() Then Return lobjTable
            Dim lobjWhere As New List(Of String)
            Using lobjCommand As SQLiteCommand = mobjMastersConnection.CreateCommand()
                For lintIndex As Integer = 0 To pobjConditions.Length - 2 Step 2
                    Dim lstrColumn As String = Column(CStr(pobjConditions(lintIndex)))
                    If lstrColumn Is Nothing OrElse pobjConditions(lintIndex + 1) Is Nothing Then Continue For
                    Dim lobjParameter As Common.DbParameter = lobjCommand.CreateParameter()
                    lobjParameter.ParameterName = "@p" & lintIndex
                    lobjParameter.Value = pobjConditions(lintIndex + 1)
                    lobjCommand.Parameters.Add(lobjParameter)
                    lobjWhere.Add(lstrColumn & " = @p" & lintIndex)
                Next
                lobjCommand.CommandText = pstrSelect & " FROM " & pobjFields.TableName.Trim & _
                    If(lobjWhere.Count > 0, " WHERE " & String.Join(" AND ", lobjWhere), "") & _
                    If(pstrGroupBy Is Nothing, "", " GROUP BY " & pstrGroupBy)
                SyncLock mobjMastersConnection
                    Using lobjAdapter As New SQLiteDataAdapter(lobjCommand)
                        lobjAdapter.Fill(lobjTable)
                    End Using
                End SyncLock
            End Using
            Return lobjTable
        End Function

        ''' <summary>The distinct values of one column, in the order of pstrOrderColumn.</summary>
        Private Function Distinct(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrColumn As String, _
                                  ByVal pstrOrderColumn As String, ByVal ParamArray pobjConditions() As Object) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing OrElse Column(pstrColumn) Is Nothing Then Return New String() {}
            Dim lobjValues As New List(Of String)
            Try
                For Each lobjRow As DataRow In Query("SELECT " & Column(pstrColumn) & ", MIN(" & If(Column(pstrOrderColumn), Column(pstrColumn)) & ") AS SortKey", _
                                                     lobjFields, Column(pstrColumn), pobjConditions).Select("", "SortKey")
                    If Not IsDBNull(lobjRow(0)) Then lobjValues.Add(CStr(lobjRow(0)).Trim)
                Next
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.Distinct: " & ex.Message)
            End Try
            Return lobjValues.Distinct.ToArray
        End Function

        ''' <summary>Makes the contract object of a row with the exchange's contract class.</summary>
        Friend Function MakeScript(ByVal pobjRow As DataRow, ByVal pobjFields As MyContractFieldName, _
                                    ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As IScript
            Dim lstrClass As String = Nothing
            If Not mobjClassNames.TryGetValue(pintExchangeId & "|" & pintMarketId, lstrClass) Then Return Nothing
            Dim lobjScript As IScript = IScripFactory.CreateInstance(lstrClass)
            lobjScript.ExchangeId = pintExchangeId
            lobjScript.MarketId = pintMarketId
            For Each lobjProperty As Reflection.PropertyInfo In GetType(MyContractFieldName).GetProperties()
                Dim lstrColumn As String = Column(TryCast(lobjProperty.GetValue(pobjFields, Nothing), String))
                If lstrColumn Is Nothing OrElse lobjProperty.Name = "TableName" OrElse Not pobjRow.Table.Columns.Contains(lstrColumn) Then Continue For
                If IsDBNull(pobjRow(lstrColumn)) Then Continue For
                Dim lobjTarget As Reflection.PropertyInfo = lobjScript.GetType.GetProperty(lobjProperty.Name, _
                    Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.DeclaredOnly)
                Dim lobjType As Type = lobjScript.GetType
                While lobjTarget Is Nothing AndAlso lobjType.BaseType IsNot Nothing
                    lobjType = lobjType.BaseType
                    lobjTarget = lobjType.GetProperty(lobjProperty.Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or _
                                                      Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.DeclaredOnly)
                End While
                If lobjTarget IsNot Nothing AndAlso lobjTarget.CanWrite Then
                    lobjTarget.SetValue(lobjScript, Convert.ChangeType(pobjRow(lstrColumn), lobjTarget.PropertyType), Nothing)
                End If
            Next
            Return lobjScript
        End Function

        ''' <summary>The script of an exchange and market with the given token, else Nothing.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer) As IScript
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return Nothing
            Try
                Dim lobjTable As DataTable = Query("SELECT *", lobjFields, Nothing, lobjFields.Token, plngToken)
                If lobjTable.Rows.Count = 0 Then Return Nothing
                Return MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId)
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetScript: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The script of an exchange and market with the given symbol, instrument, expiry (the
        ''' stored number), strike (stored), option type and series; an empty part is not compared.
        ''' </summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                  ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                  ByVal pstrOptionType As String, Optional ByVal pstrSeries As String = "") As IScript
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return Nothing
            Try
                Dim lobjTable As DataTable = Query("SELECT *", lobjFields, Nothing, _
                    lobjFields.Symbol, NullIfEmpty(pstrSymbol), lobjFields.InstrumentName, NullIfEmpty(pstrInstrumentName), _
                    lobjFields.ExpiryDate, NullIfEmpty(pstrExpiryDate), lobjFields.StrikePrice, NullIfEmpty(pstrStrikePrice), _
                    lobjFields.OptionType, NullIfEmpty(pstrOptionType), lobjFields.Series, NullIfEmpty(pstrSeries))
                If lobjTable.Rows.Count = 0 Then Return Nothing
                Return MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId)
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetScript: " & ex.Message)
                Return Nothing
            End Try
        End Function


        ''' <summary>The script of an exchange and market with the given symbol and series.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String) As IScript
            Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, "", "", "", "", pstrSeries)
        End Function
        Private Shared Function NullIfEmpty(ByVal pstrValue As String) As Object
            If pstrValue Is Nothing OrElse pstrValue.Trim.Length = 0 Then Return Nothing
            Return pstrValue.Trim
        End Function

        Public Function GetScriptByToken(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer, _
                                         Optional ByVal pblnAddToCollection As Boolean = True) As IScript
            Return GetScript(pintExchangeId, plngToken, pintMarketId)
        End Function

        ''' <summary>The ZALVITRO equity contract of a scrip code (its token there), Nothing when none.</summary>
        Public Function GetSecurityWithZalvitroScripCode(ByVal pstrScripCode As String) As IScript
            Dim llngToken As Long
            If pstrScripCode Is Nothing OrElse Not Long.TryParse(pstrScripCode.Trim, llngToken) Then Return Nothing
            Return GetScript(Constants.General.EX_ZALVITRO_VALUE, llngToken, Constants.General.MKT_EQUITY_VALUE)
        End Function

        ''' <summary>True when a script with these parts exists. Some callers pass one more, empty, argument.</summary>
        Public Function ValidateScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, _
                                       ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                       ByVal pstrSymbol As String, Optional ByVal pstrSeries As String = "", Optional ByVal pobjUnused As Object = Nothing) As Boolean
            Return GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries) IsNot Nothing
        End Function

        ''' <summary>
        ''' The symbols of an exchange and market; a non-empty instrument name or series narrows
        ''' them. The further arguments of the callers change nothing here.
        ''' </summary>
        Public Function GetScriptSymbols(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, _
                                         Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrSeries As String = "", _
                                         Optional ByVal pblnFirst As Boolean = False, Optional ByVal pblnSecond As Boolean = False, _
                                         Optional ByVal pstrThird As String = "", Optional ByVal pstrFourth As String = "") As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(pintExchangeId, pintMarketId, lobjFields.Symbol, lobjFields.Symbol, _
                            lobjFields.InstrumentName, NullIfEmpty(pstrInstrumentName), lobjFields.Series, NullIfEmpty(pstrSeries))
        End Function

        Public Function FetchInstrumentNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, Optional ByVal pintUnused As Integer = 0) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(pintExchangeId, pintMarketId, lobjFields.InstrumentName, lobjFields.InstrumentName)
        End Function

        ''' <summary>The shown expiry dates of an exchange and market, earliest first.</summary>
        Public Function FetchScriptExpiryDates(ByVal pstrExchangeId As String, ByVal pstrMarketId As String) As String()
            Dim lobjFields As MyContractFieldName = Fields(CInt(Val(pstrExchangeId)), CInt(Val(pstrMarketId)))
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(CInt(Val(pstrExchangeId)), CInt(Val(pstrMarketId)), lobjFields.DisplayExpiryDate, lobjFields.ExpiryDate)
        End Function

        ''' <summary>The stored expiry dates of an exchange and market, earliest first.</summary>
        Public Function FetchScriptLongExpiryDates(ByVal pstrExchangeId As String, ByVal pstrMarketId As String) As String()
            Dim lobjFields As MyContractFieldName = Fields(CInt(Val(pstrExchangeId)), CInt(Val(pstrMarketId)))
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(CInt(Val(pstrExchangeId)), CInt(Val(pstrMarketId)), lobjFields.ExpiryDate, lobjFields.ExpiryDate)
        End Function

        ''' <summary>
        ''' The shown expiry dates of the instruments whose names begin with a segment's code (FUT,
        ''' OPT...), for one symbol or, with an empty symbol, all; earliest first per instrument.
        ''' </summary>
        Public Function GetExpiryDatesSegWise(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                              ByVal pstrSegment As String, Optional ByVal pblnFirst As Boolean = False, _
                                              Optional ByVal pblnSecond As Boolean = False) As String()
            Dim lobjDates As New List(Of String)
            For Each lstrInstrument As String In FetchInstrumentNames(pintExchangeId, pintMarketId)
                If lstrInstrument.StartsWith(If(pstrSegment, ""), StringComparison.OrdinalIgnoreCase) Then
                    lobjDates.AddRange(GetExpiryDates(pintExchangeId, pintMarketId, pstrSymbol, lstrInstrument, pblnFirst, pblnSecond))
                End If
            Next
            Return lobjDates.Distinct.ToArray
        End Function

        ''' <summary>Empties the contract parts of a contract selector control (reached late-bound).</summary>
        Public Sub SetContractControlDefault(ByRef pobjContractSelector As Object)
            pobjContractSelector.InstrumentName = ""
            pobjContractSelector.Symbol = ""
            pobjContractSelector.ExpiryDate = ""
            pobjContractSelector.DisplayStrikePrice = ""
            pobjContractSelector.OptionType = ""
        End Sub

        ''' <summary>The exchange, market and segment ids of the combos, as UtilityEMS reads them.</summary>
        Public Function GetExchangeId(ByRef pcboExchange As ComboBox) As String
            Return UtilityEMS.GetInstance.GetExchangeId(pcboExchange)
        End Function

        Public Function GetMarketId(ByRef pcboMarket As ComboBox) As String
            Return UtilityEMS.GetInstance.GetMarketId(pcboMarket)
        End Function

        Public Function GetSegmentId(ByRef pcboSegment As ComboBox) As String
            Return UtilityEMS.GetInstance.GetSegmentId(pcboSegment)
        End Function

        ''' <summary>Selects the combo item of a stored exchange, market or segment id, as UtilityEMS does.</summary>
        Public Sub SetExchangeId(ByRef pcboExchange As ComboBox, ByVal pstrValue As String)
            UtilityEMS.GetInstance.SetExchangeId(pcboExchange, pstrValue)
        End Sub

        Public Sub SetMarketId(ByRef pcboMarket As ComboBox, ByVal pstrValue As String)
            UtilityEMS.GetInstance.SetMarketId(pcboMarket, pstrValue)
        End Sub

        Public Sub SetSegmentId(ByRef pcboSegment As ComboBox, ByVal pstrValue As String)
            UtilityEMS.GetInstance.SetSegmentId(pcboSegment, pstrValue)
        End Sub

        ''' <summary>The shown expiry dates of one symbol and instrument, earliest first.</summary>
        Public Function GetExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                       ByVal pstrInstrumentName As String, Optional ByVal pblnFirst As Boolean = False, _
                                       Optional ByVal pblnSecond As Boolean = False) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(pintExchangeId, pintMarketId, lobjFields.DisplayExpiryDate, lobjFields.ExpiryDate, _
                            lobjFields.Symbol, NullIfEmpty(pstrSymbol), lobjFields.InstrumentName, NullIfEmpty(pstrInstrumentName))
        End Function

        ''' <summary>The shown strike prices of one symbol, instrument and shown expiry date.</summary>
        Public Function GetStrikePrices(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, _
                                        ByVal pstrExpiryDate As String, ByVal pintMarketId As Integer, Optional ByVal pblnUnused As Boolean = False) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return (From lstrStrike In Distinct(pintExchangeId, pintMarketId, lobjFields.StrikePrice, lobjFields.StrikePrice, _
                        lobjFields.Symbol, NullIfEmpty(pstrSymbol), lobjFields.InstrumentName, NullIfEmpty(pstrInstrumentName), _
                        lobjFields.DisplayExpiryDate, NullIfEmpty(pstrExpiryDate))
                    Select ContractBase.GetDisplayStrikePrice(CStr(pintMarketId), lstrStrike)).ToArray
        End Function

        ''' <summary>
        ''' The stored expiry date of a shown one, "0" when there is none. Callers give the market
        ''' id as a number or as text (an empty one for none).
        ''' </summary>
        Public Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrExpiryDate As String, ByVal pobjMarketId As Object) As String
            Dim lintMarketId As Integer = CInt(Val(pobjMarketId))
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, lintMarketId)
            If lobjFields Is Nothing OrElse String.IsNullOrEmpty(pstrExpiryDate) Then Return "0"
            Dim lstrDates() As String = Distinct(pintExchangeId, lintMarketId, lobjFields.ExpiryDate, lobjFields.ExpiryDate, _
                                                 lobjFields.DisplayExpiryDate, pstrExpiryDate.Trim)
            If lstrDates.Length = 0 Then Return "0"
            Return CStr(CLng(Val(lstrDates(0))))
        End Function

        ''' <summary>The shown strike prices of one symbol, instrument and stored expiry date.</summary>
        Public Function GetStrikePrices(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, _
                                        ByVal plngExpiryDate As Long, ByVal pintMarketId As Integer, ByVal pblnUnused As Boolean) As String()
            Return GetStrikePrices(pintExchangeId, pstrSymbol, pstrInstrumentName, GetStringExpiryDate(pintExchangeId, plngExpiryDate, pintMarketId), pintMarketId, pblnUnused)
        End Function

        ''' <summary>The option types of one symbol, instrument and stored expiry date.</summary>
        Public Function GetOptionTypes(ByVal pstrExchangeId As String, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, _
                                       ByVal plngExpiryDate As Long, ByVal pstrMarketId As String, ByVal pblnUnused As Boolean) As String()
            Dim lintExchangeId As Integer = CInt(Val(pstrExchangeId))
            Dim lintMarketId As Integer = CInt(Val(pstrMarketId))
            Dim lobjFields As MyContractFieldName = Fields(lintExchangeId, lintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(lintExchangeId, lintMarketId, lobjFields.OptionType, lobjFields.OptionType, _
                            lobjFields.Symbol, NullIfEmpty(pstrSymbol), lobjFields.InstrumentName, NullIfEmpty(pstrInstrumentName), _
                            lobjFields.ExpiryDate, If(plngExpiryDate = 0, Nothing, CObj(plngExpiryDate)))
        End Function

        ''' <summary>
        ''' The equity security of an exchange that has the given ISIN (the same company's security
        ''' on the other exchange), Nothing when there is none.
        ''' </summary>
        Public Function GetSecurityWithISIN_No(ByVal pstrExchangeId As String, ByVal pstrISIN As String, ByVal pstrSymbol As String, _
                                               ByVal pblnUnused As Boolean, ByVal pstrSettlementType As String) As IScript
            Dim lintExchangeId As Integer = CInt(Val(pstrExchangeId))
            Dim lintMarketId As Integer = CInt(Constants.General.MKT_EQUITY_VALUE)
            Dim lobjFields As MyContractFieldName = Fields(lintExchangeId, lintMarketId)
            If lobjFields Is Nothing OrElse String.IsNullOrEmpty(pstrISIN) Then Return Nothing
            Try
                Dim lobjTable As DataTable = Query("SELECT *", lobjFields, Nothing, "ISIN", pstrISIN.Trim)
                If lobjTable.Rows.Count = 0 Then Return Nothing
                Return MakeScript(lobjTable.Rows(0), lobjFields, lintExchangeId, lintMarketId)
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetSecurityWithISIN_No: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>The shown expiry date of a stored one, an empty text when there is none.</summary>
        Public Function GetStringExpiryDate(ByVal pintExchangeId As Integer, ByVal plngExpiryDate As Long, ByVal pintMarketId As Integer) As String
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return String.Empty
            Dim lstrDates() As String = Distinct(pintExchangeId, pintMarketId, lobjFields.DisplayExpiryDate, lobjFields.DisplayExpiryDate, _
                                                 lobjFields.ExpiryDate, plngExpiryDate)
            If lstrDates.Length = 0 Then Return String.Empty
            Return lstrDates(0)
        End Function

#End Region


        ''' <summary>
        ''' The indices of the login reply by name and by label; gobjIndicesById holds them by id.
        ''' </summary>
        Public gobjIndicesByName As Hashtable
        Public gobjIndicesByLabel As Hashtable

        ''' <summary>
        ''' The highest sequence id of an exchange and market's contracts in the masters database,
        ''' 0 when it holds none; the login sends it so the server knows which contracts are new.
        ''' </summary>
        Public Function GetMaxSeqIdForScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Long
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing OrElse Column(lobjFields.SequenceId) Is Nothing Then Return 0
            Try
                Dim lobjTable As DataTable = Query("SELECT MAX(" & Column(lobjFields.SequenceId) & ")", lobjFields, Nothing)
                If lobjTable.Rows.Count > 0 AndAlso Not IsDBNull(lobjTable.Rows(0)(0)) Then Return CLng(lobjTable.Rows(0)(0))
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetMaxSeqIdForScript: " & ex.Message)
            End Try
            Return 0
        End Function
#Region "The search screens"

        ''' <summary>The expiry-date tables of the contract searches, one per exchange, market and instrument (the program fills it).</summary>
        Public DTEXMKTINSTNMwise As DataSet
        ''' <summary>The codes of the reserved and active scrips, each under itself.</summary>
        Public gObjActReserveHashMap As New Hashtable

        ''' <summary>
        ''' The scripts of an exchange and market whose symbol, instrument, shown expiry date, shown
        ''' strike, option type, series and token are the given ones; an empty part is not compared.
        ''' </summary>
        Public Function SearchScripts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                      Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrExpiryDate As String = "", _
                                      Optional ByVal pstrStrikePrice As String = "", Optional ByVal pstrOptionType As String = "", _
                                      Optional ByVal pstrSeries As String = "", Optional ByVal pstrToken As String = "") As ScriptCollection
            Dim lobjScripts As New ScriptCollection
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return lobjScripts
            If NullIfEmpty(pstrStrikePrice) IsNot Nothing Then pstrStrikePrice = GetActualStrikePrice(pstrStrikePrice, pintMarketId)
            Try
                For Each lobjRow As DataRow In Query("SELECT *", lobjFields, Nothing, lobjFields.Symbol, NullIfEmpty(pstrSymbol), _
                        lobjFields.InstrumentName, NullIfEmpty(pstrInstrumentName), lobjFields.DisplayExpiryDate, NullIfEmpty(pstrExpiryDate), _
                        lobjFields.StrikePrice, NullIfEmpty(pstrStrikePrice), lobjFields.OptionType, NullIfEmpty(pstrOptionType), _
                        lobjFields.Series, NullIfEmpty(pstrSeries), lobjFields.Token, NullIfEmpty(pstrToken)).Rows
                    lobjScripts.Add(MakeScript(lobjRow, lobjFields, pintExchangeId, pintMarketId))
                Next
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.SearchScripts: " & ex.Message)
            End Try
            Return lobjScripts
        End Function

        ''' <summary>
        ''' The contract of an equity symbol in a derivative market with the nearest expiry (its lot is
        ''' the symbol's derivative lot), Nothing when the market holds none.
        ''' </summary>
        Public Function GetFOScriptfromEqSym(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pintMarketId As Integer) As ContractBase
            Return (From lobjContract In SearchScripts(pintExchangeId, pintMarketId, pstrSymbol).Cast(Of Object)().OfType(Of ContractBase)()
                    Order By lobjContract.ExpiryDate Select lobjContract).FirstOrDefault
        End Function

        ''' <summary>
        ''' The option contracts of a symbol: those of one shown expiry date, or, with no expiry, those
        ''' of one stored strike price (0: any). A contract with no option type, or XX (a future's), is no
        ''' option, as the program's windows take it.
        ''' </summary>
        Public Function GetOptionContracts(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                           ByVal pstrExpiryDate As String, ByVal plngStrikePrice As Long) As ScriptCollection
            Dim lobjScripts As New ScriptCollection
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return lobjScripts
            Try
                For Each lobjRow As DataRow In Query("SELECT *", lobjFields, Nothing, lobjFields.Symbol, NullIfEmpty(pstrSymbol), _
                        lobjFields.DisplayExpiryDate, NullIfEmpty(pstrExpiryDate), lobjFields.StrikePrice, If(plngStrikePrice = 0, Nothing, CObj(plngStrikePrice))).Rows
                    Dim lobjContract As ContractBase = TryCast(MakeScript(lobjRow, lobjFields, pintExchangeId, pintMarketId), ContractBase)
                    If lobjContract IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(lobjContract.OptionType) AndAlso lobjContract.OptionType.Trim <> "XX" Then lobjScripts.Add(lobjContract)
                Next
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetOptionContracts: " & ex.Message)
            End Try
            Return lobjScripts
        End Function

        ''' <summary>The securities of an equity search; the masters hold no group column.</summary>
        Public Function GetSecurities(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrGroup As String, _
                                      ByVal pstrInstrumentName As String, ByVal pstrSymbol As String, ByVal pstrToken As String, _
                                      ByVal pstrSeries As String) As ScriptCollection
            Return SearchScripts(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrSeries:=pstrSeries, pstrToken:=pstrToken)
        End Function

        ''' <summary>The scripts of a debt or repo search of one instrument; its further parts are no columns of the masters.</summary>
        Public Function GetScrips(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrGroup As String, _
                                  ByVal pstrInstrumentName As String, ByVal ParamArray pstrOthers() As String) As ScriptCollection
            Return SearchScripts(pintExchangeId, pintMarketId, "", pstrInstrumentName)
        End Function

        ''' <summary>The contracts of a derivative search: instrument (or the instrument box), token, strike, option type and expiry.</summary>
        Public Function GetScripsForSearcScrip(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrGroup As String, _
                                               ByVal pstrInstrumentName As String, ByVal pstrCouponType As String, ByVal pstr5Series As String, _
                                               ByVal pstr6Series As String, ByVal pstrToken As String, ByVal pstrInstrument As String, _
                                               ByVal pstrField10 As String, ByVal pstrField11 As String, ByVal pstrField12 As String, _
                                               ByVal pstrField13 As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                               ByVal pstrExpiryDate As String) As ScriptCollection
            Return SearchScripts(pintExchangeId, pintMarketId, "", If(NullIfEmpty(pstrInstrumentName) Is Nothing, pstrInstrument, pstrInstrumentName), _
                                 pstrExpiryDate, pstrStrikePrice, pstrOptionType, "", pstrToken)
        End Function

        ''' <summary>The series of the NSE equity market, an empty one first when asked.</summary>
        Public Function GetDistinctSeries(ByVal pblnWithBlank As Boolean) As String()
            Dim lintExchangeId As Integer = CInt(Constants.General.EX_NSE_VALUE)
            Dim lintMarketId As Integer = CInt(Constants.General.MKT_EQUITY_VALUE)
            Dim lobjFields As MyContractFieldName = Fields(lintExchangeId, lintMarketId)
            Dim lstrSeries() As String = If(lobjFields Is Nothing, New String() {}, Distinct(lintExchangeId, lintMarketId, lobjFields.Series, lobjFields.Series))
            Return If(pblnWithBlank, New String() {""}.Concat(lstrSeries).ToArray, lstrSeries)
        End Function

        ''' <summary>The scrip groups of an exchange and market: the masters hold none, so only the empty one when asked.</summary>
        Public Function GetDistinctGroup(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pblnWithBlank As Boolean, _
                                         ByVal pblnUnused As Boolean) As String()
            Return If(pblnWithBlank, New String() {""}, New String() {})
        End Function

        ''' <summary>The SLB market types (MCF, MNF): the masters hold no such column, so only the empty one when asked.</summary>
        Public Function GetDistinctSLB_MCF_MNF(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pblnWithBlank As Boolean) As String()
            Return If(pblnWithBlank, New String() {""}, New String() {})
        End Function

        ''' <summary>The company names of a symbol.</summary>
        Public Function GetScriptCompanyName(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(pintExchangeId, pintMarketId, lobjFields.Name, lobjFields.Name, lobjFields.Symbol, NullIfEmpty(pstrSymbol))
        End Function

        ''' <summary>The symbols of the repo contracts of one security type; an empty type takes all.</summary>
        Public Function GetScriptRepoSymbols(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(pintExchangeId, pintMarketId, lobjFields.Symbol, lobjFields.Symbol, REPO_SECURITY_TYPE, NullIfEmpty(pstrSecurityType))
        End Function

        Public Function GetScriptRepoSettlementTypes(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrOption As String) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Return Distinct(pintExchangeId, pintMarketId, lobjFields.Series, lobjFields.Series)
        End Function

        ''' <summary>The repo types: the masters hold no such column.</summary>
        Public Function GetScriptRepoTypes(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return New String() {}
        End Function

        ''' <summary>The repo tenures: the masters hold no such column.</summary>
        Public Function GetScriptRepoTenures(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return New String() {}
        End Function

        Public Function GetScriptRepoExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
        End Function

#Region "Repo look-ups"


        ' The repo columns of the contract table, by the names of the repo contract's fields.
        Private Const REPO_SECURITY_TYPE As String = "SecurityType"
        Private Const REPO_SETTLEMENT_TYPE As String = "SettlementType"
        Private Const REPO_TRANSFERABLE As String = "Transferable"
        Private Const REPO_TENURE As String = "RepoTenure"

        ''' <summary>The security types of the repo contracts of an exchange and market.</summary>
        Public Function GetDistinctRepoSecurityType(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String()
            Return Distinct(pintExchangeId, pintMarketId, REPO_SECURITY_TYPE, REPO_SECURITY_TYPE)
        End Function


        ''' <summary>The settlement types of a repo security type and symbol.</summary>
        Public Function GetRepoSettlementType(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                              ByVal pstrSymbol As String) As String()
            Return RepoValues(pintExchangeId, pintMarketId, REPO_SETTLEMENT_TYPE, pstrSecurityType, pstrSymbol)
        End Function

        ''' <summary>Whether the repos of a security type, symbol and settlement type are transferable.</summary>
        Public Function GetRepoTransferable(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                            ByVal pstrSymbol As String, ByVal pstrSettlementType As String) As String()
            Return RepoValues(pintExchangeId, pintMarketId, REPO_TRANSFERABLE, pstrSecurityType, pstrSymbol, pstrSettlementType)
        End Function

        ''' <summary>The tenures of the repos chosen so far.</summary>
        Public Function GetRepoTenure(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                      ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrTransferable As String) As String()
            Return RepoValues(pintExchangeId, pintMarketId, REPO_TENURE, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrTransferable)
        End Function

        ''' <summary>The shown maturity (expiry) dates of the repos chosen so far, earliest first.</summary>
        Public Function GetRepoExpiryDates(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                           ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrTransferable As String, _
                                           ByVal pstrTenure As String) As String()
            Return RepoValues(pintExchangeId, pintMarketId, Nothing, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrTransferable, pstrTenure)
        End Function

        ''' <summary>
        ''' The distinct values of one repo column (Nothing: the shown expiry date) among the
        ''' contracts of the given security type, symbol, settlement type, transferability and
        ''' tenure, as many of them as are given.
        ''' </summary>
        Private Function RepoValues(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrColumn As String, _
                                    ByVal ParamArray pstrChosen() As String) As String()
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return New String() {}
            Dim lstrColumns() As String = {REPO_SECURITY_TYPE, lobjFields.Symbol, REPO_SETTLEMENT_TYPE, REPO_TRANSFERABLE, REPO_TENURE}
            Dim lobjConditions As New List(Of Object)
            For lintIndex As Integer = 0 To pstrChosen.Length - 1
                lobjConditions.Add(lstrColumns(lintIndex))
                lobjConditions.Add(NullIfEmpty(pstrChosen(lintIndex)))
            Next
            If pstrColumn Is Nothing Then
                Return Distinct(pintExchangeId, pintMarketId, lobjFields.DisplayExpiryDate, lobjFields.ExpiryDate, lobjConditions.ToArray)
            End If
            Return Distinct(pintExchangeId, pintMarketId, pstrColumn, pstrColumn, lobjConditions.ToArray)
        End Function

        ''' <summary>
        ''' The repo contract of a security type, symbol, settlement type, tenure and maturity date (the
        ''' stored number); an empty part is not compared, nor the repo type, which the masters do not
        ''' hold. Nothing when none.
        ''' </summary>
        Public Function GetRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                      ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, _
                                      ByVal pstrRepoTenure As String, ByVal plngMaturityDate As Long) As ContractBase
            Dim lobjFields As MyContractFieldName = Fields(pintExchangeId, pintMarketId)
            If lobjFields Is Nothing Then Return Nothing
            Try
                Dim lobjTable As DataTable = Query("SELECT *", lobjFields, Nothing, REPO_SECURITY_TYPE, NullIfEmpty(pstrSecurityType), _
                    lobjFields.Symbol, NullIfEmpty(pstrSymbol), REPO_SETTLEMENT_TYPE, NullIfEmpty(pstrSettlementType), _
                    REPO_TENURE, NullIfEmpty(pstrRepoTenure), lobjFields.ExpiryDate, If(plngMaturityDate = 0, Nothing, CObj(plngMaturityDate)))
                If lobjTable.Rows.Count = 0 Then Return Nothing
                Return TryCast(MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId), ContractBase)
            Catch ex As Exception
                Logger.WriteLog("UtilityScript.GetRepoScript: " & ex.Message)
                Return Nothing
            End Try
        End Function

        ''' <summary>True when the repo contract of these parts exists.</summary>
        Public Function ValidateRepoScript(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSecurityType As String, _
                                           ByVal pstrSymbol As String, ByVal pstrSettlementType As String, ByVal pstrRepoType As String, _
                                           ByVal pstrRepoTenure As String, ByVal plngMaturityDate As Long) As Boolean
            Return GetRepoScript(pintExchangeId, pintMarketId, pstrSecurityType, pstrSymbol, pstrSettlementType, pstrRepoType, pstrRepoTenure, plngMaturityDate) IsNot Nothing
        End Function

#End Region

#End Region

    End Class
End Namespace
