' Works with the order-entry data stores, the contract lookups built on them, and a set of string,
' array and focus helpers for the MDI shell. Contracts and scrips come from the module-wide script
' objects: the SQLite one (gobjUtilityScript) is the default, and either ZALRORO flag switches
' scrip lookups to the SQL one (gobjUtilitySQLScript). The connect routines create those objects
' on first use, reconnect them later, and run InitializeUtilityScrip, which loads collections per
' exchange and market and then fills symbol caches on a background task. The disconnect routines
' close the same shared connections, so each connect/disconnect pair works on one module field.
' The focus helpers send keyboard focus between popups, MDI children and the main form through
' Putfocus.
Imports GUI
Imports System.Data.SqlClient
Imports OrderEntry
Imports Utilities
Imports Finisar.SQLite
Imports Constants
Imports Constants.General
Imports Search
Imports ContractSelector
Imports Utilities.UtilitiesHelper
Imports Infrastructure.Logger

Partial Module modMDI

    Public Function GetContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.ContractSelector, ByVal pintExchangeId As Integer) As Utilities.ContractBase
        ' The displayed strike is turned into the stored strike using the market id before the
        ' lookup, so callers pass what the selector shows, not the stored value.
        Dim lstrActualStrikePrice As String = UtilityScript.GetActualStrikePrice(pobjContractSelector.DisplayStrikePrice, pobjContractSelector.MarketId)
        ' The lookup always goes to the SQLite script source, whatever the ZALRORO flags are. The
        ' long expiry date is built from the pintExchangeId argument, while the lookup itself uses
        ' the selector's own ExchangeId. CType throws if the returned script is not a
        ' ContractBase.
        Return CType(modMDI.gobjUtilityScript.GetScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, _
                                     pobjContractSelector.Symbol, pobjContractSelector.InstrumentName, _
                                       gobjUtilityScript.GetLongExpiryDateForScript(pintExchangeId, pobjContractSelector.ExpiryDate, CStr(pobjContractSelector.MarketId)), _
                                         lstrActualStrikePrice, pobjContractSelector.OptionType), Utilities.ContractBase)
    End Function

    Public Function GetRepoContractBasedOnExchange(ByVal pobjContractSelector As ContractSelector.REPOContractSelector, ByVal pintExchangeId As Integer) As Utilities.ContractBase

        ' Repo contracts are matched on security type, settlement, repo type and tenure instead of
        ' expiry and strike. The maturity date is passed as the string form of the selector's
        ' integer date.
        Return CType(modMDI.gobjUtilityScript.GetRepoScript(pobjContractSelector.ExchangeId, pobjContractSelector.MarketId, _
                                                            pobjContractSelector.SecurityType, pobjContractSelector.Symbol, _
                                                            pobjContractSelector.SettlementType, pobjContractSelector.RepoType, _
                                                            pobjContractSelector.RepoTenure, CStr(pobjContractSelector.GetIntMaturityDate)), Utilities.ContractBase)
    End Function

    ''' <summary>
    ''' Returns the IScript as the source gives it, with no cast to ContractBase, so it also serves
    ''' scrips that are not contracts.
    ''' </summary>
    Public Function GetScripBasedOnExchange(ByVal pintExchangeId As Integer, _
                                            ByVal pintMarketId As Integer, ByVal pstrSymbol As String, _
                                            ByVal pstrSeries As String, ByVal pstrInstrumentName As String, _
                                            ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                            ByVal pstrOptionType As String) As Utilities.IScript

        ' Equity contracts are found by symbol and series. Other markets use instrument, expiry,
        ' strike and option type. Either ZALRORO flag sends the lookup to the SQL script source
        ' instead of the SQLite one.
        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                Return gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, _
                                             pstrSymbol, pstrSeries)
            Else

                Return gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, _
                                             pstrSymbol, pstrSeries)
            End If
        Else
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                Return gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, _
                                                pstrSymbol, pstrInstrumentName, pstrExpiryDate, _
                                                pstrStrikePrice, pstrOptionType)
            Else

                Return gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, _
                                              pstrSymbol, pstrInstrumentName, pstrExpiryDate, _
                                              pstrStrikePrice, pstrOptionType)
            End If
        End If
    End Function

    ''' <summary>
    ''' Joins the positive values into a comma list; zero and negative entries are dropped. Example:
    ''' {5, 0, -2, 7} gives "5,7". A null or empty array, or one with no positive value, gives "".
    ''' </summary>
    Public Function GetString(ByVal plngArray() As Long) As String
        Dim i As Integer
        Dim lsbList As New System.Text.StringBuilder

        lsbList.Append("")
        If plngArray Is Nothing OrElse plngArray.Length = 0 Then
            Return ""
        End If

        For i = 0 To plngArray.Length - 1
            If plngArray(i) > 0 Then
                lsbList.Append(plngArray(i))
                lsbList.Append(",")
            End If
        Next

        ' Each kept value adds a trailing comma, so removing the last character strips exactly
        ' that separator. The builder only has content once a value has been appended.
        If lsbList.Length > 0 Then
            lsbList.Remove(lsbList.Length - 1, 1)
            Return lsbList.ToString
        Else
            Return lsbList.ToString
        End If

    End Function

    ''' <summary>
    ''' Joins strings that are not null or blank into a comma list. Example: {"A", Nothing, "  ", "
    ''' B"} gives "A, B"; kept entries are appended untrimmed, so " B" keeps its leading space.
    ''' </summary>
    Public Function GetString(ByVal pstrArray() As String) As String
        Dim i As Integer
        Dim lsbList As New System.Text.StringBuilder

        lsbList.Append("")
        If pstrArray Is Nothing OrElse pstrArray.Length = 0 Then
            Return ""
        End If

        For i = 0 To pstrArray.Length - 1
            If pstrArray(i) IsNot Nothing Then
                If pstrArray(i).Trim.Length > 0 Then
                    lsbList.Append(pstrArray(i))
                    lsbList.Append(",")
                End If
            End If
        Next

        If lsbList.Length > 0 Then
            lsbList.Remove(lsbList.Length - 1, 1)
            Return lsbList.ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Checks the local SQLite setup in order: both database files must exist beside the
    ''' executable, the screens database must open, and it must hold both screen tables. Each
    ''' problem adds a line to pstrMessage. The result is False if any line was added. On success
    ''' the message is reset to "".
    ''' </summary>
    Public Function IsSQLiteWorking(ByRef pstrMessage As String) As Boolean
        pstrMessage = ""
        If Not System.IO.File.Exists(Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & ".db") Then
            pstrMessage &= " File Not Found : " & Constants.General.DATABASE_MASTERS & ".db"
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\" & Constants.General.DATABASE_SCREENS & ".db") Then
            pstrMessage &= vbCrLf & " File Not Found : " & Constants.General.DATABASE_SCREENS & ".db"
        End If

        ' With a file missing, no connection is tried at all, so the message lists only the
        ' missing files.
        If pstrMessage.Trim.Length > 0 Then Return False
        Try
            If pstrMessage.Trim.Length > 0 Then Return False
            If modMDI.ConnectToSQLLiteScreens Then
                If gobjSQLLiteScreensCon IsNot Nothing Then

                    If Not Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREENS, gobjSQLLiteScreensCon) Then
                        pstrMessage &= " Table Not Found : " & Constants.General.TABLE_SCREENS
                    End If
                    If Not Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREEN_FIELDS, gobjSQLLiteScreensCon) Then
                        pstrMessage &= vbCrLf & " Table Not Found : " & Constants.General.TABLE_SCREEN_FIELDS
                    End If
                End If
            Else
                pstrMessage &= " Unable To Connect : " & Constants.General.DATABASE_SCREENS
            End If
        Catch ex As Exception
            ' An exception is reported to the caller through the message and also written to the
            ' log with its stack trace.
            pstrMessage &= vbCrLf & " Error : " & ex.Message
            WriteLog("Error in ISSQLiteWorking. " & ex.Message.ToString)
            WriteLog("Error in ISSQLiteWorking. " & ex.StackTrace.ToString())
        End Try

        If pstrMessage.Trim.Length > 0 Then Return False
        pstrMessage = ""
        Return True
    End Function

    ''' <summary>
    ''' Refused while a masters download is running, so the database is not opened mid-download. The
    ''' first call creates the shared script object, gives the stock-data object its secure servlet
    ''' list and initializes collections, then returns True. Later calls reconnect, reopen the
    ''' masters connection if it is not open, initialize again and return the ConnectMasters result.
    ''' Any exception gives False.
    ''' </summary>
    Public Function ConnectToSQLLiteMasters() As Boolean
        If gblnMastersDownloadInprocess Then
            Return False
        End If
        Try
            If gobjUtilityScript Is Nothing Then
                gobjUtilityScript = UtilityScript.GetInstance
                If gobjGetDataForStocks IsNot Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilityScript.SecureServlets
                End If
                InitializeUtilityScrip()
            Else
                Dim blnResult As Boolean = gobjUtilityScript.ConnectMasters
                ' The connection is reopened after ConnectMasters has been called, so
                ' InitializeUtilityScrip below always runs against an open masters connection when
                ' one exists.
                If UtilityScript.MastersConnection IsNot Nothing Then
                    If UtilityScript.MastersConnection.State <> ConnectionState.Open Then
                        UtilityScript.MastersConnection.Open()
                    End If
                End If
                InitializeUtilityScrip()
                Return blnResult

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the script collections the lookups above depend on. It must run after the script
    ''' objects exist: the SQLite one always, the SQL one only when a ZALRORO flag is set. Any
    ''' exception is logged and not rethrown, so callers cannot tell that initialization stopped
    ''' partway.
    ''' </summary>
    Public Sub InitializeUtilityScrip()
        Try
            gobjUtilityScript.InitializeCollections()

            If gblnZALROROAll OrElse gblnZALROROSelf Then
                gobjUtilitySQLScript.InitializeCollections()
            End If
            ' Per-exchange and per-market loading happens only when the EMS object is set. Without
            ' it, only the base collections are initialized and no symbol caches are filled.
            If gobjUtilityEMS IsNot Nothing Then
                gobjUtilityScript.DTEXMKTINSTNMwise = New DataSet
                ' ValidMarketIDs is indexed by exchange position i and market position j, and a
                ' zero entry means that pair is skipped. Example: with ValidMarketIDs(0, 1) = 3,
                ' exchange ValidExhangeIDs(0) is initialized for market "3".
                For i As Integer = 0 To gobjUtilityEMS.ValidExhangeIDs.Length - 1
                    For j As Integer = 0 To gobjUtilityEMS.MARKETS.Length - 1
                        If gobjUtilityEMS.ValidMarketIDs(i, j) <> 0 Then
                            ' Each exchange/market pair has its own empty Catch, so one failing
                            ' pair does not stop the others from loading.
                            Try
                                If gblnZALROROAll OrElse gblnZALROROSelf Then
                                    gobjUtilitySQLScript.Initialize( _
                                    gobjUtilityEMS.ValidExhangeIDs(i), CStr(gobjUtilityEMS.ValidMarketIDs(i, j)))

                                End If

                                gobjUtilityScript.Initialize( _
                                    gobjUtilityEMS.ValidExhangeIDs(i), CStr(gobjUtilityEMS.ValidMarketIDs(i, j)))
                            Catch

                            End Try
                        End If
                    Next
                Next

                ' These two calls run whenever the EMS object is set, whether or not the matrix
                ' lists exchange 2 for these markets.
                gobjUtilityScript.Initialize(2, CStr(200))
                gobjUtilityScript.Initialize(2, CStr(400))

                Try
                    ' The spread tokens and symbol caches load on a background task without being
                    ' awaited, so they may still be empty for a while after this method returns.
                    ' The surrounding Try only catches failures to start the task; exceptions
                    ' thrown inside the task are not caught here.
                    Task.Factory.StartNew(Sub()
                                              gobjUtilityScript.InitializeSpreadTokenCollection()
                                              PopulateSymbolNCompanyCache()
                                          End Sub)
                Catch ex As Exception
                    WriteLog("Error In Task(InitializeAfterLogin) : " & ex.Message)
                End Try
            End If

        Catch ex As Exception
            WriteLog("Error In InitializeUtilityScrip : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the background task. It reads the equity symbols and company names for the two
    ''' exchanges from the SQLite source, then hands the same lists to the order control and the
    ''' contract search form. If any call throws, the remaining assignments are skipped and only a
    ''' log line is written.
    ''' </summary>
    Private Sub PopulateSymbolNCompanyCache()
        Try
            gobjZALVITRO_EQ_Symbols = gobjUtilityScript.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, "", "")
            gobjZALVITRO_EQ_CompanyNames = gobjUtilityScript.GetScriptCompanyName(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, "")

            gobjNSE_EQ_Symbols = gobjUtilityScript.GetScriptSymbols(EX_NSE_VALUE, MKT_EQUITY_VALUE, "", "")
            gobjNSE_EQ_CompanyNames = gobjUtilityScript.GetScriptCompanyName(EX_NSE_VALUE, MKT_EQUITY_VALUE, "")

            BuySellCashControl.SymbolEquityZalvitro = modMDI.gobjZALVITRO_EQ_Symbols
            BuySellCashControl.SymbolEquityNse = modMDI.gobjNSE_EQ_Symbols

            frmSearchContracts.ZALVITRO_EQ_Symbols = gobjZALVITRO_EQ_Symbols
            frmSearchContracts.NSE_EQ_Symbols = gobjNSE_EQ_Symbols
            frmSearchContracts.ZALVITRO_EQ_CompanyNames = gobjZALVITRO_EQ_CompanyNames
            frmSearchContracts.NSE_EQ_CompanyNames = gobjNSE_EQ_CompanyNames

            ' The EGR symbol list is kept only in the module field; it is not given to either
            ' form.
            gobjZALVITRO_EGR_Symbols = gobjUtilityScript.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EGR_VALUE, "", "")

        Catch ex As Exception
            WriteLog("Error In PopulateSymbolNCompanyCache :" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same guard and lazy creation as the SQLite masters path. On first creation, though, the
    ''' order control's equity symbols are loaded straight from the SQL source and
    ''' InitializeUtilityScrip is not called here. Later calls only return the ConnectMasters
    ''' result.
    ''' </summary>
    Public Function ConnectToSQLExpressMasters() As Boolean
        If gblnMastersDownloadInprocess Then
            Return False
        End If
        Try
            If gobjUtilitySQLScript Is Nothing Then
                gobjUtilitySQLScript = UtilityScritSql.GetInstance
                BuySellCashControl.SymbolEquityZalvitro = modMDI.gobjUtilitySQLScript.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, "", "")
                BuySellCashControl.SymbolEquityNse = modMDI.gobjUtilitySQLScript.GetScriptSymbols(EX_NSE_VALUE, MKT_EQUITY_VALUE, "", "")
                If gobjGetDataForStocks IsNot Nothing Then
                    gobjGetDataForStocks.SecureServletList = gobjUtilitySQLScript.SecureServlets
                End If
            Else
                Return gobjUtilitySQLScript.ConnectMasters
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the SQL screens connection on first use. After that it reopens a closed connection. A
    ''' connection left in any other non-open state is dropped and the method calls itself, which
    ''' then takes the first-use path. On an exception the field is cleared so the next call starts
    ''' from scratch.
    ''' </summary>
    Public Function ConnectToSQLExpressScreens() As Boolean
        Try
            If gobjSQLScreensConn Is Nothing Then
                LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, DATABASE_SCREENS, False)
            Else
                If gobjSQLScreensConn.State = ConnectionState.Closed Then
                    gobjSQLScreensConn.Open()
                End If
                If gobjSQLScreensConn.State <> ConnectionState.Open Then
                    gobjSQLScreensConn = Nothing
                    ' The result of this inner call is ignored; the outer call still returns True.
                    ConnectToSQLExpressScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            gobjSQLScreensConn = Nothing
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same open, reopen and discard logic as ConnectToSQLExpressScreens, applied to the SQLite
    ''' screens connection that IsSQLiteWorking relies on.
    ''' </summary>
    Public Function ConnectToSQLLiteScreens() As Boolean
        Try
            If gobjSQLLiteScreensCon Is Nothing Then
                LocalDbUtility.OpenDatabase(gobjSQLLiteScreensCon, DATABASE_SCREENS, False)
            Else
                If gobjSQLLiteScreensCon.State = ConnectionState.Closed Then
                    gobjSQLLiteScreensCon.Open()
                End If
                If gobjSQLLiteScreensCon.State <> ConnectionState.Open Then
                    gobjSQLLiteScreensCon = Nothing
                    ConnectToSQLLiteScreens()
                End If
            End If
            Return True
        Catch ex As Exception
            gobjSQLLiteScreensCon = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks the script object to disconnect, then closes the shared masters connection if it is
    ''' still open. The object itself is kept, so the next ConnectToSQLLiteMasters takes the
    ''' reconnect path rather than creating a new instance. Failures are logged and give False.
    ''' </summary>
    Public Function DisConnectSQLLiteMasters() As Boolean
        Try
            If gobjUtilityScript IsNot Nothing Then
                gobjUtilityScript.DisConnectMasters()
            End If
            If UtilityScript.MastersConnection IsNot Nothing Then
                If UtilityScript.MastersConnection.State <> ConnectionState.Closed Then
                    UtilityScript.MastersConnection.Close()
                End If
            End If

            Return True
        Catch ex As Exception
            WriteLog("Error in DisConnectSqliteMasters" & ex.Message)
            WriteLog("Error in DisConnectSqliteMasters" & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the SQLite version, this does not close any shared connection itself and does not log
    ''' failures.
    ''' </summary>
    Public Function DisConnectSQLExpressMasters() As Boolean
        Try
            If gobjUtilitySQLScript IsNot Nothing Then
                gobjUtilitySQLScript.DisConnectMasters()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only closes the connection and leaves the object in place, so a later
    ''' ConnectToSQLLiteScreens reopens that same object through its Closed branch.
    ''' </summary>
    Public Function DisConnectSQLLiteScreens() As Boolean
        Try
            If gobjSQLLiteScreensCon IsNot Nothing Then
                If gobjSQLLiteScreensCon.State <> ConnectionState.Closed Then
                    gobjSQLLiteScreensCon.Close()
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Connects to the masters database if it can and reads ClientVersion from the first SysInfo
    ''' row. True means it equals pintVersionToMatch. A failed connection, an empty table or a query
    ''' error all give False.
    ''' </summary>
    Private Function IsSQLiteVersionInSync(ByVal pintVersionToMatch As Integer) As Boolean
        Dim cmdGetClientVersion As SQLiteCommand = Nothing
        Dim drClientVersion As SQLiteDataReader = Nothing
        Try
            If ConnectToSQLLiteMasters() Then
                Dim strSql As String
                strSql = " SELECT ClientVersion FROM SysInfo "
                Try
                    cmdGetClientVersion = CType(UtilityScript.MastersConnection.CreateCommand, SQLiteCommand)
                    cmdGetClientVersion.CommandType = CommandType.Text
                    cmdGetClientVersion.CommandText = strSql.ToString()
                    drClientVersion = cmdGetClientVersion.ExecuteReader()

                    If drClientVersion.Read Then
                        ' The reader value is compared to the integer without an explicit
                        ' conversion, so a value that cannot be converted raises an error, which
                        ' the inner Catch turns into False.
                        If drClientVersion("ClientVersion") = pintVersionToMatch Then
                            Return True
                        End If
                    End If
                Catch
                    Return False
                Finally
                    If drClientVersion IsNot Nothing Then
                        drClientVersion.Close()
                        drClientVersion = Nothing
                    End If
                    If cmdGetClientVersion IsNot Nothing Then
                        cmdGetClientVersion.Dispose()
                    End If
                    cmdGetClientVersion = Nothing
                End Try
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Selects list rows from a comma-separated id list: the intraday id selects row 0 and the
    ''' delivery id selects row 1. Example: "1, 2" (with 1 as intraday and 2 as delivery) selects
    ''' both rows. Nothing is deselected first, so earlier selections stay. The list box needs at
    ''' least two rows or SetSelected throws.
    ''' </summary>
    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As ListBox)
        If pstrOrderTypeId Is Nothing Then
            Return
        End If

        Dim larrOrderTypeId() As String
        larrOrderTypeId = pstrOrderTypeId.Split(New Char() {","c})

        For i As Integer = 0 To larrOrderTypeId.Length - 1
            If larrOrderTypeId(i).Trim = ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If

            If larrOrderTypeId(i).Trim = ORDER_TYPE_DELIVERY_VALUE Then
                plbxOrderType.SetSelected(1, True)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Pads with spaces or cuts the value to exactly pintLenReq characters. Example: ("AB", 5)
    ''' gives "AB   " and ("ABCDEF", 3) gives "ABC". A null value throws.
    ''' </summary>
    Public Function appendBlankSpaces(ByVal pstrValue As String, ByVal pintLenReq As Integer) As String
        If pstrValue.Length < pintLenReq Then
            While pstrValue.Length < pintLenReq
                pstrValue = pstrValue & " "
            End While

            Return pstrValue
        Else
            Return pstrValue.Substring(0, pintLenReq)
        End If
    End Function

    ''' <summary>
    ''' Loads the assembly named by the text before the first dot, looks up the full type name in
    ''' it, and returns the string values of its fields. Fields whose names start with NUMBER or
    ''' SERVLET are left out. Example: "Constants.General" loads assembly "Constants" and reads type
    ''' "Constants.General".
    ''' </summary>
    Public Function GetFieldNames(ByVal pstrAssemblyClassName As String) As String()
        Dim larrClassFields() As System.Reflection.FieldInfo
        Dim lobjClassFieldInfo As System.Reflection.FieldInfo
        Dim lobjAssemblyObject As System.Reflection.Assembly
        Dim lintIndex As Integer
        lobjAssemblyObject = System.Reflection.Assembly.Load(pstrAssemblyClassName.Split("."c).GetValue(0))
        Dim lobjMyExe As System.Type = lobjAssemblyObject.GetType(pstrAssemblyClassName)

        larrClassFields = lobjMyExe.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or _
                    Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Dim larrFieldNames(larrClassFields.Length - 1) As String

        lintIndex = 0
        For Each lobjClassFieldInfo In larrClassFields
            If Not lobjClassFieldInfo.Name.StartsWith("NUMBER") AndAlso Not lobjClassFieldInfo.Name.StartsWith("SERVLET") Then
                ' GetValue is called with no instance, so this read is aimed at static fields such
                ' as constants. Each value is cast to String.
                larrFieldNames(lintIndex) = CType(lobjClassFieldInfo.GetValue(Nothing), String)
                lintIndex += 1
            End If
        Next
        If lintIndex >= 0 Then
            ' The array was sized for every field, so it is cut back to the number of names kept;
            ' with none kept it becomes an empty array.
            ReDim Preserve larrFieldNames(lintIndex - 1)
            Return larrFieldNames
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Appends the suffix to every element in place. Example: {"A", "B"} with "_X" becomes {"A_X",
    ''' "B_X"}. A Nothing element becomes just the suffix, because &amp; treats Nothing as "". A
    ''' null array throws.
    ''' </summary>
    Public Function ConcatinateStringToArrayName(ByRef parrStringArray As String(), ByVal pstrStringValue As String) As Boolean
        Dim lintIndex As Integer
        Dim lintArrLength As Integer
        lintArrLength = parrStringArray.Length

        For lintIndex = 0 To lintArrLength - 1
            parrStringArray(lintIndex) &= pstrStringValue
        Next

        Return True
    End Function

    ''' <summary>
    ''' Appends parrWithArray to parrFillArray in place. An array of two or fewer elements counts as
    ''' empty. Example: a fill array of 3 and a source of 4 give length 7, with the source copied to
    ''' indices 3 to 6. With a fill array {"a","b"} and source {"x","y","z"}, the fill counts as 0
    ''' and the result is {"x","y","z"}.
    ''' </summary>
    Public Function FillArrayWithArray(ByRef parrFillArray As String(), ByVal parrWithArray As String()) As Boolean
        Dim lintCounter As Integer
        Dim lintFirstPartArray, lintSecondPartArray As Integer
        Dim lintTotal As Integer

        If parrFillArray Is Nothing Then
            lintFirstPartArray = 0
        Else
            If parrFillArray.Length > 2 Then
                lintFirstPartArray = parrFillArray.Length
            Else
                lintFirstPartArray = 0
            End If
        End If

        If parrWithArray.Length > 2 Then
            lintSecondPartArray = parrWithArray.Length
        Else
            lintSecondPartArray = 0
            ' A source of two or fewer elements leaves the fill array untouched. The result is
            ' False in both branches, so callers must look at the ByRef array to see what changed.
            Return False
        End If

        lintTotal = lintFirstPartArray + lintSecondPartArray - 1
        ReDim Preserve parrFillArray(lintTotal)

        For lintCounter = lintFirstPartArray To lintTotal
            parrFillArray(lintCounter) = parrWithArray(lintCounter - lintFirstPartArray)
        Next
        Return False

    End Function

    ''' <summary>
    ''' A non-zero handle gets focus directly. A zero handle falls back to the active MDI child if
    ''' it is visible with a handle, and otherwise to the main form.
    ''' </summary>
    Public Function Putfocus(ByVal hwnd As IntPtr) As IntPtr
        If hwnd <> IntPtr.Zero Then
            Call Putfocus_Main(hwnd)
        Else
            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                Call Putfocus_Main(gfrmMDIMain.ActiveMdiChild.Handle)
            Else
                Call Putfocus_Main(gfrmMDIMain.Handle)
            End If

        End If
    End Function

    'Activates the current window so that ALT+TAB reaches individual popup windows
    Public Sub activateFormOnALTTAB()
        ' Uses the same child-or-main choice as Putfocus, does nothing before the main form
        ' exists, and swallows every error so a focus failure cannot interrupt the caller.
        Try
            If gfrmMDIMain IsNot Nothing Then
                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Call modMDI.Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    Call modMDI.Putfocus(gfrmMDIMain.Handle)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Picks where focus goes when Escape is pressed. First choice is the remembered active popup.
    ''' Next is a suitable owned popup of the main form, or the fast order panel, or the floating
    ''' order form. Last is the active MDI child or the main form. Each successful step exits at
    ''' once, so only one target gets focus.
    ''' </summary>
    Public Sub ShiftBetweenPopupWindowsOnEscape(Optional ByVal pblnCalledFrmPOPUP As Boolean = False)
        Dim lblnFocused As Boolean = False

        If gfrmSwitchPopupWinColl IsNot Nothing Then

            ' The copy is reversed so the most recently added popup is checked first, and so
            ' Reverse does not reorder the shared collection.
            Dim lfrmSwitchPopupWinCollCopyReversed As List(Of cmpForm) = New List(Of cmpForm)
            lfrmSwitchPopupWinCollCopyReversed.AddRange(gfrmSwitchPopupWinColl)
            lfrmSwitchPopupWinCollCopyReversed.Reverse()

            'Shift focus from the last opened popup win and vice versa till it shifts to two windows
            For Each lfrmPopup As cmpForm In lfrmSwitchPopupWinCollCopyReversed
                ' Only the popup named in gstrActivePopupWin is a candidate here. The
                ' grab-analysis form matches without taking focus, and the loop then goes on with
                ' the other popups.
                If lfrmPopup.Name = gstrActivePopupWin Then
                    'ALTTAB Code
                    If lfrmPopup Is My.Forms.m_frmGrabAnalysis Then
                        'Do nothing
                    ElseIf lfrmPopup IsNot Nothing AndAlso lfrmPopup.ToString() <> "frmExchangeTime" AndAlso lfrmPopup.Visible AndAlso lfrmPopup.Handle <> IntPtr.Zero Then
                        Call modMDI.Putfocus(lfrmPopup.Handle)
                        lblnFocused = True
                        gstrActivePopupWin = lfrmPopup.Name
                        Exit Sub
                    End If
                Else
                End If
            Next


            'Below code to set focus on the Popup win when the activePopupwin returns blank
            If Not lblnFocused Then
                ' Fallback scan over the main form's owned forms. Hidden forms and the Indices and
                ' Message boards are skipped. Nothing happens unless the popup collection has
                ' entries.
                For lshrCount As Int16 = 0 To gfrmMDIMain.OwnedForms.Length - 1
                    If gfrmMDIMain.OwnedForms(lshrCount) IsNot Nothing AndAlso gfrmMDIMain.OwnedForms(lshrCount).Visible AndAlso gfrmMDIMain.OwnedForms(lshrCount).Handle <> IntPtr.Zero Then
                        'Added to Check whether the form is Indices Board or Message Board
                        If gfrmMDIMain.OwnedForms(lshrCount).Text <> "Indices Board" AndAlso gfrmMDIMain.OwnedForms(lshrCount).Text <> "Message Board" Then
                            If gfrmSwitchPopupWinColl IsNot Nothing Then
                                If gfrmSwitchPopupWinColl.Count > 0 Then
                                    ' A form gets focus here only if it is in the popup collection
                                    ' and is not the fast order panel, exchange time or scrip-add
                                    ' form.
                                    If gfrmMDIMain.OwnedForms(lshrCount).Name <> "frmFastOrderEntryPanel" AndAlso _
                                        gfrmMDIMain.OwnedForms(lshrCount).Name <> "frmExchangeTime" AndAlso gfrmMDIMain.OwnedForms(lshrCount).Name <> "frmScripAdd" AndAlso gfrmSwitchPopupWinColl.Contains(gfrmMDIMain.OwnedForms(lshrCount)) Then
                                        Call modMDI.Putfocus(gfrmMDIMain.OwnedForms(lshrCount).Handle)
                                        lblnFocused = True
                                        Exit Sub
                                    End If
                                    ' These checks run on the first qualifying owned form that was
                                    ' not focused above. The fast order panel takes priority over
                                    ' the floating order form, and the panel gets Focus instead of
                                    ' Putfocus.
                                    If gobjFastOrderPanel IsNot Nothing AndAlso gobjFastOrderPanel.Visible AndAlso gobjFastOrderPanel.Handle <> IntPtr.Zero Then
                                        gobjFastOrderPanel.Focus()
                                        Exit Sub
                                    ElseIf gfrmFloatingOrder IsNot Nothing AndAlso gfrmFloatingOrder.Visible AndAlso gfrmFloatingOrder.Handle <> IntPtr.Zero Then
                                        Call modMDI.Putfocus(gfrmFloatingOrder.Handle)
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' The remembered popup is cleared only when no popup received focus, so the next
                ' Escape starts from the fallback scan.
                gstrActivePopupWin = ""
            End If

            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                WriteLog("Putting focus on gfrmMDIMain.ActiveMdiChild " & gfrmMDIMain.ActiveMdiChild.Name)
                Call modMDI.Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                ' For the multi-leg market watch, focusing the window is not enough, so its data
                ' grid is focused as well for keyboard use.
                If gfrmMDIMain.ActiveMdiChild.Name = "frmMultiLegMW" Then
                    CType(gfrmMDIMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                End If
            Else
                WriteLog("Putting focus on gfrmMDIMain " & gfrmMDIMain.Name)
                Call modMDI.Putfocus(gfrmMDIMain.Handle)
            End If
        End If
    End Sub

End Module
