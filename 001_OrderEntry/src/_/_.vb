' Holds the application-wide session state for order entry and the shared routines that act on it:
' the script, EMS and SQL-based script helpers, the screens database connections, the MDI window
' and cached equity symbol lists. The connect routines (ConnectScriptMasters,
' ConnectScriptSqlMasters, 퀯, 큸) create or reopen these shared objects on demand, and the Close
' routines release them. InitializeScriptCollections needs gobjSessionScript to exist, which
' ConnectScriptMasters ensures before calling it. Contract routines turn a selector control's
' fields into a strike price and long expiry date and pass them to a script helper for validation
' or lookup; FindScript picks the SQL or local helper from two flags. The remaining helpers join,
' pad, append or merge strings and arrays, map order types onto a ListBox, read string fields by
' reflection, and move keyboard focus within the MDI window.
Imports a.fn
Imports Constants.General
Imports Infrastructure

Namespace 큕
Partial Friend Module 퀭
    ''' <summary>
    ''' Shared EMS helper that supplies exchange ids and the valid exchange and market tables;
    ''' InitializeScriptCollections builds per-market script data only when it is set.
    ''' </summary>
    Public gobjSessionEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' SQL-backed script helper, created by ConnectScriptSqlMasters and used instead of
    ''' gobjSessionScript whenever 퀎퀍 or 퀎퀌 is True.
    ''' </summary>
    Public gobjSessionScriptSql As Utilities.UtilitiesHelper.UtilityScritSql

    ''' <summary>
    ''' Main script helper, created once by ConnectScriptMasters; most contract lookups and the
    ''' equity symbol lists read from it, so those calls fail if it has not been created yet.
    ''' </summary>
    Public gobjSessionScript As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' When True, ConnectScriptMasters and ConnectScriptSqlMasters return False at once without
    ''' creating or reconnecting anything.
    ''' </summary>
    Public 쿾퀺 As Boolean
    ''' <summary>
    ''' SQL connection that GetHistFirm uses both to run its query and as its SyncLock object, so
    ''' concurrent callers of that method take turns on it.
    ''' </summary>
    Public 퀚퀍 As SqlClient.SqlConnection
    Public gobjScreensSqlConn As SqlClient.SqlConnection
    ''' <summary>
    ''' Main MDI form; FocusWindow and FocusActiveWindow fall back to it or to its active child when
    ''' no other window handle is given.
    ''' </summary>
    Public gobjMDIWindow As frmMDI
    ''' <summary>
    ''' SQLite connection to the screens database, kept open by 큸 and used by DoLocalDatabasesExist
    ''' to check for the screen tables.
    ''' </summary>
    Public gobjScreensSQLiteConn As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Works together with 퀎퀍: if either flag is True, FindScript reads from gobjSessionScriptSql
    ''' and InitializeScriptCollections initializes that helper alongside the main one.
    ''' </summary>
    Public 퀎퀌 As Boolean
    Public 퀎퀍 As Boolean
    ''' <summary>
    ''' When present, receives the SecureServlets list of whichever script helper a connect routine
    ''' creates.
    ''' </summary>
    Public gobjDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Symbol and company name arrays filled by FillEquitySymbolLists and passed on to the order
    ''' entry and search screens.
    ''' </summary>
    Public gstrZalvitroEquitySymbols, gstrNseEquitySymbols, gstrZalvitroEquityCompanyNames, gstrNseEquityCompanyNames As String()
    Public gstrZalvitroEGRSymbols As String()

    ''' <summary>
    ''' Public declaration of the kernel32 Beep function under the name 큕; it takes a frequency and
    ''' a duration.
    ''' </summary>
    Public Declare Auto Function 큕 Lib "kernel32.dll" Alias "Beep" _
      (ByVal dwFreq As Integer, _
       ByVal dwDuration As Integer) As Boolean

    ''' <summary>
    ''' Private SetFocus declaration; because it takes an IntPtr, calls to 큕 with a window handle in
    ''' FocusWindow resolve to this overload.
    ''' </summary>
    Private Declare Function 큕 Lib "user32" Alias "SetFocus" (ByVal hWnd As IntPtr) As IntPtr

    ''' <summary>
    ''' Market setting name that SetSearchExpiryDates converts to an exchange id through
    ''' GetExchangeId.
    ''' </summary>
    Public gstrDefaultMarketSetting As String

    ''' <summary>
    ''' This function is used for setting all existing Expirydates to the Search Control
    ''' </summary>
    ''' <param name="ctlSearch"></param>
    Public Sub SetSearchExpiryDates(ByVal ctlSearch As SearchControl.SearchControl)
        Try
            ' The exchange id is looked up twice from gstrDefaultMarketSetting. Expiry dates are
            ' fetched and assigned only when the EMS helper reports that id as valid; otherwise
            ' the control keeps the dates it already had.
            If gobjSessionEMS.IsValidExchange(gobjSessionEMS.GetExchangeId(gstrDefaultMarketSetting)) Then ctlSearch.ExpiryDates = gobjSessionScript.FetchScriptExpiryDates(gobjSessionEMS.GetExchangeId(gstrDefaultMarketSetting), 퀈())
        Catch ex As Exception
            ' Any failure, including a helper that has not been created, is logged and leaves the
            ' control as it was.
            Logger.WriteLog(큪퀅() & ex.Message)
        End Try
    End Sub

    Public Function GetHistFirm() As String
        ' Starts from the value of 퀈(), which is what the caller gets back if the query throws.
        Dim strHistFirm = 퀈()
        ' Locking on the connection keeps two threads from running commands on 퀚퀍 at the same
        ' time.
        SyncLock 퀚퀍
            Try
                Dim cmdFromDB As SqlClient.SqlCommand = 퀚퀍.CreateCommand
                cmdFromDB.CommandText = 큪큌()
                ' ExecuteScalar yields the first column of the first row, and that result is
                ' assigned straight into the string.
                strHistFirm = cmdFromDB.ExecuteScalar
                cmdFromDB.Dispose()
            Catch ex As Exception

            End Try
        End SyncLock
        ' Exceptions inside the lock are swallowed, so a failed query returns the starting value
        ' instead of raising.
        Return strHistFirm
    End Function

    ''' <summary>
    ''' Converts the displayed strike for the selector's market and widens the selector's expiry
    ''' through GetLongExpiryDateForScript. The exchange and market passed to ValidateScript are
    ''' taken from the selector's own properties.
    ''' </summary>
    Public Function IsValidSelectedContract(ByVal selector As ContractSelector.ContractSelectorNew, ByVal exchangeId As Integer, ByVal marketId As Integer) As Boolean
        Dim strikePrice As String
        Dim symbol As String = selector.Symbol
        strikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, selector.MarketId)
        Return gobjSessionScript.ValidateScript(selector.ExchangeId, selector.MarketId, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(selector.ExchangeId, selector.ExpiryDate, selector.MarketId), strikePrice, selector.OptionType, symbol)
    End Function
    ''' <summary>
    ''' Uses the marketId argument in place of selector.MarketId for the strike conversion, the
    ''' expiry lookup and validation, so a contract can be checked against a market other than the
    ''' one the selector shows. The exchange still comes from the selector.
    ''' </summary>
    Public Function IsValidSelectedContractInMarket(selector As ContractSelector.ContractSelectorNew, exchangeId As Integer, marketId As Integer) As Boolean
        Dim strikePrice As String
        Dim symbol As String = selector.Symbol
        strikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, marketId)
        Return gobjSessionScript.ValidateScript(selector.ExchangeId, marketId, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(selector.ExchangeId, selector.ExpiryDate, marketId), strikePrice, selector.OptionType, symbol)
    End Function


    ''' <summary>
    ''' To validate the details entered in the ContractSelector Control
    ''' </summary>
    ''' <param name="selector"></param>
    Public Function IsValidSelectedContract(ByVal selector As ContractSelector.SLBContractSelector, ByVal exchangeId As Integer, ByVal marketId As Integer) As Boolean
        Dim strikePrice As String
        Dim symbol As String = selector.Symbol
        ' Follows the same steps as the ContractSelectorNew overload: the strike is converted, the
        ' expiry is widened, and both go to ValidateScript together with the symbol.
        strikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, selector.MarketId)
        Return gobjSessionScript.ValidateScript(selector.ExchangeId, selector.MarketId, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(selector.ExchangeId, selector.ExpiryDate, selector.MarketId), strikePrice, selector.OptionType, symbol)
    End Function
    Public Function IsValidSelectedContract(ByVal selector As ContractSelector.ContractSelector, ByVal exchangeId As Integer, ByVal marketId As Integer) As Boolean
        Dim strikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, selector.MarketId)
        Return gobjSessionScript.ValidateScript(selector.ExchangeId, selector.MarketId, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(selector.ExchangeId, selector.ExpiryDate, selector.MarketId), strikePrice, selector.OptionType, selector.Symbol)
    End Function
    ''' <summary>
    ''' Repo contracts are validated by security type, settlement, repo type, tenure and integer
    ''' maturity date instead of expiry, strike and option type.
    ''' </summary>
    Public Function IsValidSelectedContract(selector As ContractSelector.REPOContractSelector, exchangeId As Integer, marketId As Integer) As Boolean
        Return gobjSessionScript.ValidateRepoScript(selector.ExchangeId, selector.MarketId, selector.SecurityType, selector.Symbol, selector.SettlementType, selector.RepoType, selector.RepoTenure, selector.GetIntMaturityDate)
    End Function
    ''' <summary>
    ''' The exchangeId argument is used only to widen the expiry date; GetScript itself receives
    ''' selector.ExchangeId.
    ''' </summary>
    Public Function GetSelectedContract(ByVal selector As ContractSelector.SLBContractSelector, ByVal exchangeId As Integer) As Utilities.ContractBase
        Dim strikePrice As String = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, selector.MarketId)
        Return gobjSessionScript.GetScript(selector.ExchangeId, selector.MarketId, selector.Symbol, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(exchangeId, selector.ExpiryDate, selector.MarketId), strikePrice, selector.OptionType)
    End Function
    Public Function GetSelectedContract(ByVal selector As ContractSelector.ContractSelectorNew, ByVal exchangeId As Integer) As Utilities.ContractBase
        Dim strikePrice As String
        strikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, selector.MarketId)
        Return gobjSessionScript.GetScript(selector.ExchangeId, selector.MarketId, selector.Symbol, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(exchangeId, selector.ExpiryDate, selector.MarketId), strikePrice, selector.OptionType)
    End Function
    ''' <summary>
    ''' Mirrors IsValidSelectedContractInMarket: the marketId argument, not the selector's market,
    ''' drives the strike conversion, the expiry lookup and GetScript.
    ''' </summary>
    Public Function GetSelectedContractInMarket(selector As ContractSelector.ContractSelectorNew, exchangeId As Integer, marketId As Integer) As Utilities.ContractBase
        Dim strikePrice As String
        strikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, marketId)
        Return gobjSessionScript.GetScript(selector.ExchangeId, marketId, selector.Symbol, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(exchangeId, selector.ExpiryDate, marketId), strikePrice, selector.OptionType)
    End Function
    Public Function GetSelectedContract(ByVal selector As ContractSelector.ContractSelector, ByVal exchangeId As Integer) As Utilities.ContractBase
        Dim strikePrice As String
        strikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(selector.DisplayStrikePrice, selector.MarketId)
        Return gobjSessionScript.GetScript(selector.ExchangeId, selector.MarketId, selector.Symbol, selector.InstrumentName, gobjSessionScript.GetLongExpiryDateForScript(exchangeId, selector.ExpiryDate, selector.MarketId), strikePrice, selector.OptionType)
    End Function
    Public Function GetSelectedContract(ByVal selector As ContractSelector.REPOContractSelector, ByVal exchangeId As Integer) As Utilities.ContractBase
        Return gobjSessionScript.GetRepoScript(selector.ExchangeId, selector.MarketId, selector.SecurityType, selector.Symbol, selector.SettlementType, selector.RepoType, selector.RepoTenure, selector.GetIntMaturityDate)
    End Function

    ''' <summary>
    ''' Equity lookups pass only symbol and series. Every other market passes instrument, expiry,
    ''' strike and option type, and series is not used.
    ''' </summary>
    Public Function FindScript(ByVal exchangeId As Integer, ByVal marketId As Integer, ByVal symbol As String, ByVal series As String, ByVal instrumentName As String, ByVal expiryDate As String, ByVal strikePrice As String, ByVal optionType As String) As Utilities.IScript
        If marketId = MKT_EQUITY_VALUE Then
            ' If either flag is True the SQL-backed helper answers; otherwise the main helper
            ' does.
            If 퀎퀍 OrElse 퀎퀌 Then
                Return gobjSessionScriptSql.GetScript(exchangeId, marketId, symbol, series)
            Else
                Return gobjSessionScript.GetScript(exchangeId, marketId, symbol, series)
            End If
        Else
            If 퀎퀍 OrElse 퀎퀌 Then
                Return gobjSessionScriptSql.GetScript(exchangeId, marketId, symbol, instrumentName, expiryDate, strikePrice, optionType)
            Else
                Return gobjSessionScript.GetScript(exchangeId, marketId, symbol, instrumentName, expiryDate, strikePrice, optionType)
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns a string of seperated tokens. Used for Trailer token param
    ''' </summary>
    ''' <param name="tokens"></param>
    Public Function JoinTokens(ByVal tokens As Int64()) As String
        Dim intIndex As Integer
        Dim sbTokens As New System.Text.StringBuilder
        sbTokens.Append(퀈())
        ' A Nothing or empty array returns the value of 퀈() before any token is examined.
        If tokens Is Nothing OrElse tokens.Length = 0 Then Return 퀈()

        For intIndex = 0 To tokens.Length - 1
            ' Only positive tokens are written, each followed by the 퀘큱() separator; zero and
            ' negative entries are skipped. For {12, 0, 34}, only 12 and 34 are appended.
            If tokens(intIndex) > 0 Then
                sbTokens.Append(tokens(intIndex))
                sbTokens.Append(퀘큱())
            End If
        Next
        If sbTokens.Length > 0 Then
            ' Removes the last character of the built text, which follows the final appended
            ' token.
            sbTokens.Remove(sbTokens.Length - 1, 1)
            Return sbTokens.ToString()
        Else
            Return sbTokens.ToString()
        End If
    End Function

    ''' <summary>
    ''' Returns a string of the seperated non empty values
    ''' </summary>
    ''' <param name="values"></param>
    Public Function JoinValues(ByVal values As String()) As String
        Dim intIndex As Integer
        Dim sbValues As New System.Text.StringBuilder
        sbValues.Append(퀈())
        If values Is Nothing OrElse values.Length = 0 Then Return 퀈()

        For intIndex = 0 To values.Length - 1
            ' Entries that are Nothing or blank after trimming are skipped. Kept values are
            ' appended untrimmed, so their surrounding spaces remain.
            If values(intIndex) IsNot Nothing Then
                If values(intIndex).Trim().Length > 0 Then
                    sbValues.Append(values(intIndex))
                    sbValues.Append(퀘큱())
                End If
            End If
        Next
        If sbValues.Length > 0 Then
            ' Removes the last character of the built text, which follows the final kept value.
            sbValues.Remove(sbValues.Length - 1, 1)
            Return sbValues.ToString()
        Else
            Return 퀈()
        End If
    End Function

    ''' <summary>
    ''' Returns true if the Masters and Screens databases and the screen tables exist
    ''' </summary>
    ''' <param name="strFileMissingList"></param>
    ''' <returns></returns>
    Public Function DoLocalDatabasesExist(ByRef strFileMissingList As String) As Boolean
        ' The ByRef list is reset first and then collects a label and a name for every absent file
        ' or table; the method returns True only if nothing was added.
        strFileMissingList = 퀈()
        ' Both database files are looked for under the application's startup folder. Each path is
        ' built from that folder, the value of 큁(), the database constant and the value of 큳큥().
        If System.IO.File.Exists(Windows.Forms.Application.StartupPath & 큁() & Constants.General.DATABASE_MASTERS & 큳큥()) = False Then
            strFileMissingList = strFileMissingList & 큪큉() & Constants.General.DATABASE_MASTERS & 큳큥()
        End If

        If System.IO.File.Exists(Windows.Forms.Application.StartupPath & 큁() & Constants.General.DATABASE_SCREENS & 큳큥()) = False Then
            strFileMissingList = strFileMissingList & 큪큝() & Constants.General.DATABASE_SCREENS & 큳큥()
        End If

        ' If any file is absent the method returns False straight away, before trying to open the
        ' screens database.
        If strFileMissingList.Trim.Length > 0 Then Return False

        Try
            If strFileMissingList.Trim.Length > 0 Then Return False
            ' 큸 opens or reuses the screens SQLite connection; the table checks run only when it
            ' succeeds and the connection is set.
            If 큸() Then
                If Not gobjScreensSQLiteConn Is Nothing Then
                    If Not Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREENS, gobjScreensSQLiteConn) Then strFileMissingList = strFileMissingList & 큪큭() & Constants.General.TABLE_SCREENS
                    If Not Utilities.LocalDbUtility.DoesTableExist(Constants.General.TABLE_SCREEN_FIELDS, gobjScreensSQLiteConn) Then strFileMissingList = strFileMissingList _
& 퀽큕() & Constants.General.TABLE_SCREEN_FIELDS

                End If
            End If
        Catch ez As Exception
            ' A failure while checking tables is logged with its message and stack trace, and does
            ' not by itself make the method return False.
            Logger.WriteLog(퀽퀫() + ez.Message.ToString)
            Logger.WriteLog(퀽퀫() + ez.StackTrace.ToString)
        End Try
        If strFileMissingList.Trim.Length > 0 Then Return False
        ' On success the list is reset again, so the caller receives the 퀈() value and not partial
        ' text.
        strFileMissingList = 퀈()
        Return True
    End Function

    ''' <summary>
    ''' Creates the script helper on the first call and reconnects it on later calls; both paths
    ''' rebuild the script collections through InitializeScriptCollections.
    ''' </summary>
    Public Function ConnectScriptMasters() As Boolean
        If 쿾퀺 Then Return False
        Try
            If gobjSessionScript Is Nothing Then
                gobjSessionScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance

                ' The data-for-stocks object is given the new helper's SecureServlets before the
                ' collections are built.
                If Not gobjDataForStocks Is Nothing Then gobjDataForStocks.SecureServletList = gobjSessionScript.SecureServlets

                InitializeScriptCollections()

            Else
                ' The reconnect result is returned to the caller, but whatever it is, the shared
                ' MastersConnection is reopened and the collections are rebuilt first.
                Dim mres As Boolean = gobjSessionScript.ConnectMasters()

                If Utilities.UtilitiesHelper.UtilityScript.MastersConnection IsNot Nothing AndAlso Utilities.UtilitiesHelper.UtilityScript.MastersConnection.State <> ConnectionState.Open Then Utilities.UtilitiesHelper.UtilityScript.MastersConnection.Open()
                InitializeScriptCollections()

                Return mres
            End If
            Return True

        Catch ex As Exception
            ' Any exception from creating the instance, reconnecting or opening the connection
            ' yields False. InitializeScriptCollections catches its own errors, so they do not
            ' reach this handler.
            Return False
        End Try
    End Function

    Public Sub InitializeScriptCollections()
        Try
            'Initialize the Collections Method
            gobjSessionScript.InitializeCollections()
            ' When either SQL flag is set, the SQL helper resets its collections too.
            ' gobjSessionScript is used above without a check, so it must already exist.
            If 퀎퀍 OrElse 퀎퀌 Then gobjSessionScriptSql.InitializeCollections()
            ' Without the EMS helper no per-exchange data is built, and only the collection resets
            ' above take effect.
            If Not gobjSessionEMS Is Nothing Then
                ' Assigns a new DataSet, so the helper no longer refers to the previous one.
                gobjSessionScript.DTEXMKTINSTNMwise = New System.Data.DataSet()
                ' Checks every exchange row against every market column; each nonzero
                ' ValidMarketIDs(i, j) entry is a market to initialize for exchange
                ' ValidExhangeIDs(i).
                For i As Integer = 0 To gobjSessionEMS.ValidExhangeIDs.Length - 1
                    For j As Integer = 0 To gobjSessionEMS.MARKETS.Length - 1
                        If gobjSessionEMS.ValidMarketIDs(i, j) <> 0 Then
                            ' Errors for one exchange and market pair are swallowed, so the
                            ' remaining pairs still initialize.
                            Try
                                If 퀎퀍 OrElse 퀎퀌 Then gobjSessionScriptSql.Initialize(gobjSessionEMS.ValidExhangeIDs(i), gobjSessionEMS.ValidMarketIDs(i, j))
                                gobjSessionScript.Initialize(gobjSessionEMS.ValidExhangeIDs(i), gobjSessionEMS.ValidMarketIDs(i, j))
                            Catch
                            End Try
                        End If
                    Next
                Next

                ' These two pairs are initialized on the main helper regardless of the
                ' ValidMarketIDs table and outside the per-pair handler. A failure here jumps to
                ' the outer catch, and kg is then not started.
                gobjSessionScript.Initialize(2, 200)
                gobjSessionScript.Initialize(2, 400)



                Try
                    ' kg runs on a task that is not awaited. The catch only sees a failure to
                    ' start the task, not exceptions thrown inside kg.
                    Dim t1 As Threading.Tasks.Task = System.Threading.Tasks.Task.Factory.StartNew(New System.Action(AddressOf kg))
                Catch ex As Exception
                    Logger.WriteLog(큰퀊() & ex.Message)
                End Try
            End If
        Catch e As Exception
            Logger.WriteLog(퀽퀘() & e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the ZALVITRO and NSE equity symbol and company name lists and shares them with the order
    ''' entry and search screens.
    ''' </summary>
    Private Sub FillEquitySymbolLists()
        Try
            ' Symbols and company names for the equity market of both exchanges come from the main
            ' helper, with 퀈 as the filter arguments and False as the flag.
            gstrZalvitroEquitySymbols = gobjSessionScript.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, 퀈, 퀈, False)
            gstrZalvitroEquityCompanyNames = gobjSessionScript.GetScriptCompanyName(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, 퀈)
            gstrNseEquitySymbols = gobjSessionScript.GetScriptSymbols(EX_NSE_VALUE, MKT_EQUITY_VALUE, 퀈, 퀈, False)
            gstrNseEquityCompanyNames = gobjSessionScript.GetScriptCompanyName(EX_NSE_VALUE, MKT_EQUITY_VALUE, 퀈)

            'When running the BUY/SELL control , 
            'all companies column does not contain any data instead of random entry its blank.

            'Intialize the control with the company symbols which can be found in EMS_SCRIPT NAME table
            OrderEntry.BuySellCashControl.SymbolEquityZalvitro = gstrZalvitroEquitySymbols
            OrderEntry.BuySellCashControl.SymbolEquityNse = gstrNseEquitySymbols


            ' The search form receives both symbol and company name arrays for each exchange,
            ' while the order entry control receives only the symbols.
            Search.frmSearchContracts.ZALVITRO_EQ_Symbols = gstrZalvitroEquitySymbols
            Search.frmSearchContracts.NSE_EQ_Symbols = gstrNseEquitySymbols
            Search.frmSearchContracts.ZALVITRO_EQ_CompanyNames = gstrZalvitroEquityCompanyNames
            Search.frmSearchContracts.NSE_EQ_CompanyNames = gstrNseEquityCompanyNames

            ' EGR symbols for the ZALVITRO exchange are fetched last and kept only in the module
            ' field.
            gstrZalvitroEGRSymbols = gobjSessionScript.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EGR_VALUE, 퀈, 퀈, False)

        Catch e As Exception
            ' A failure at any step is logged. Fields assigned before the failure keep their new
            ' values, and fields after it keep their old ones.
            Logger.WriteLog(퀽퀈() & e.Message)
        End Try


    End Sub

    ''' <summary>
    ''' SQL counterpart of ConnectScriptMasters. On first use it creates the helper and fills the
    ''' order entry control's equity symbols from it, but it does not rebuild collections.
    ''' </summary>
    Public Function ConnectScriptSqlMasters() As Boolean
        If 쿾퀺 Then Return False
        Try
            If gobjSessionScriptSql Is Nothing Then
                gobjSessionScriptSql = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
                OrderEntry.BuySellCashControl.SymbolEquityZalvitro = gobjSessionScriptSql.GetScriptSymbols(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, 퀈, 퀈, False)
                OrderEntry.BuySellCashControl.SymbolEquityNse = gobjSessionScriptSql.GetScriptSymbols(EX_NSE_VALUE, MKT_EQUITY_VALUE, 퀈, 퀈, False)
                If Not gobjDataForStocks Is Nothing Then gobjDataForStocks.SecureServletList = gobjSessionScriptSql.SecureServlets
            Else
                ' On later calls the reconnect result is passed straight back, and nothing else is
                ' refreshed on this path.
                Return gobjSessionScriptSql.ConnectMasters()

            End If
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps gobjScreensSqlConn usable. A connection that was never created is opened through
    ''' LocalDbUtilitySQL.OpenDatabase, a closed one is reopened, and one left in any other state is
    ''' discarded before the method runs again.
    ''' </summary>
    Public Function 퀯() As Boolean
        Try
            If gobjScreensSqlConn Is Nothing Then
                Utilities.LocalDbUtilitySQL.OpenDatabase(gobjScreensSqlConn, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjScreensSqlConn.State = ConnectionState.Closed Then gobjScreensSqlConn.Open()
                If gobjScreensSqlConn.State <> ConnectionState.Open Then
                    ' Clearing the field sends the recursive call down the OpenDatabase branch.
                    gobjScreensSqlConn = Nothing
                    퀯()
                End If
            End If
            Return True
        Catch ex As Exception
            ' On any exception the field is cleared, so the next call starts from a new
            ' connection.
            gobjScreensSqlConn = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as 퀯 for the SQLite screens connection, using LocalDbUtility.OpenDatabase;
    ''' DoLocalDatabasesExist calls it before checking tables.
    ''' </summary>
    Public Function 큸() As Boolean
        Try
            If gobjScreensSQLiteConn Is Nothing Then
                Utilities.LocalDbUtility.OpenDatabase(gobjScreensSQLiteConn, Constants.General.DATABASE_SCREENS, False)
            Else
                If gobjScreensSQLiteConn.State = ConnectionState.Closed Then gobjScreensSQLiteConn.Open()
                If gobjScreensSQLiteConn.State <> ConnectionState.Open Then
                    ' Clearing the field makes the recursive call open a new connection instead of
                    ' retrying the same object.
                    gobjScreensSQLiteConn = Nothing
                    큸()
                End If
            End If
            Return True
        Catch ex As Exception
            gobjScreensSQLiteConn = Nothing
            Return False
        End Try
    End Function

    Public Function CloseMastersConnections() As Boolean
        Try
            ' The helper disconnects first; the shared MastersConnection is then closed as well if
            ' its state is anything other than Closed.
            If Not gobjSessionScript Is Nothing Then gobjSessionScript.DisConnectMasters()
            If Not Utilities.UtilitiesHelper.UtilityScript.MastersConnection Is Nothing AndAlso Utilities.UtilitiesHelper.UtilityScript.MastersConnection.State <> ConnectionState.Closed Then
                Utilities.UtilitiesHelper.UtilityScript.MastersConnection.Close()
            End If
            Return True

        Catch ex As Exception
            ' Errors are logged with message and stack trace, and the method reports False.
            Logger.WriteLog(퀽퀀() & ex.Message)
            Logger.WriteLog(퀽퀀() & ex.StackTrace)
            Return False
        End Try
    End Function

    Public Function CloseMastersConnectionsSql() As Boolean
        Try
            ' Only the SQL helper's own disconnect is called, and a helper that was never created
            ' counts as success.
            If Not gobjSessionScriptSql Is Nothing Then gobjSessionScriptSql.DisConnectMasters()

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CloseScreensSQLiteConn() As Boolean
        Try
            ' A connection that is absent or already closed counts as success. The field keeps its
            ' object, so 큸 can reopen it later.
            If Not gobjScreensSQLiteConn Is Nothing Then
                If gobjScreensSQLiteConn.State <> ConnectionState.Closed Then
                    gobjScreensSQLiteConn.Close()
                End If
            End If
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
#Region " SCREENS TABLE MANIPULATION "
    ''' <summary>
    ''' Reads the first row of the masters query from 퀽큓() and returns True only when the column
    ''' named by 퀽퀂() equals intValue. No row, no match or any error gives False.
    ''' </summary>
    Private Function 큕(ByVal intValue As Integer) As Boolean
        Dim cmdMasters As Finisar.SQLite.SQLiteCommand = Nothing
        Dim drMasters As Finisar.SQLite.SQLiteDataReader = Nothing

        Try
            ' Goes through ConnectScriptMasters, so when the helper already exists this call also
            ' reconnects and rebuilds the script collections before the query runs.
            If Not ConnectScriptMasters() Then Return False

            Dim strSql As String = 퀽큓()

            Try
                cmdMasters = Utilities.UtilitiesHelper.UtilityScript.MastersConnection.CreateCommand
                cmdMasters.CommandType = CommandType.Text
                cmdMasters.CommandText = strSql.ToString()
                drMasters = cmdMasters.ExecuteReader()

                ' Only the first row is read, and the column's Object value is compared with
                ' intValue.
                If drMasters.Read() Then _
                    If drMasters(퀽퀂()) = intValue Then Return True
            Catch ex As Exception
                Return False
            Finally
                ' The reader is closed and the command disposed in Finally, so they are also
                ' released when True is returned inside the Try.
                If drMasters IsNot Nothing Then
                    drMasters.Close()
                    If cmdMasters IsNot Nothing Then cmdMasters.Dispose()
                    drMasters = Nothing
                End If
                cmdMasters = Nothing
            End Try

            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Selects the List Box items of the order types in a comma seperated string
    ''' </summary>
    ''' <param name="lstValue"></param>
    Public Sub 큕(ByVal strValue As String, ByRef lstValue As ListBox)
        ' Nothing is ignored. Other values are split on commas, and each trimmed piece is matched
        ' against the four order type constants.
        If strValue Is Nothing Then
            Return
        End If
        Dim strTemp() As String
        strTemp = strValue.Split(","c)
        Dim counter As Integer
        For counter = 0 To strTemp.Length - 1
            ' Each recognised type selects a fixed row: intraday 0, delivery 1, MTF 2, PTST 3. The
            ' list must hold at least four items, and selections are only added, never cleared.
            ' ORDER_TYPE_DELIVERY_VALUE and ORDER_TYPE_PTST_VALUE joined by a comma select rows 1
            ' and 3.
            If strTemp(counter).Trim() = ORDER_TYPE_INTRADAY_VALUE Then lstValue.SetSelected(0, True)


            If strTemp(counter).Trim() = ORDER_TYPE_DELIVERY_VALUE Then lstValue.SetSelected(1, True)


            If strTemp(counter).Trim() = ORDER_TYPE_MTF_VALUE Then lstValue.SetSelected(2, True)


            If strTemp(counter).Trim() = ORDER_TYPE_PTST_VALUE Then lstValue.SetSelected(3, True)

        Next

    End Sub

    ''' <summary>
    ''' Fits strItem to a fixed width. Shorter text has the value of 퀈퀉() appended until its length
    ''' is at least intTotalLength; longer text is cut to its first intTotalLength characters.
    ''' "ABCDEFG" with 4 gives "ABCD", and text of exactly that length comes back unchanged.
    ''' </summary>
    Public Function 큕(ByVal strItem As String, ByVal intTotalLength As Integer) As String
        If strItem.Length < intTotalLength Then
            Do While (strItem.Length < intTotalLength)
                strItem = strItem & 퀈퀉()
            Loop
            Return strItem
        Else
            Return strItem.Substring(0, intTotalLength)
        End If
    End Function

    ''' <summary>
    ''' A public static Assembly method named by 퀽클() is called with the first dot segment of
    ''' pathstring, and its result is used as the assembly to search.
    ''' </summary>
    Public Function 클(ByVal pathstring As String) As String()
        'pathstring = A.name_space.class_name
        'Public core assembly
        Dim objAssembly As System.Reflection.Assembly = _
            CType(GetType(System.Reflection.Assembly).InvokeMember(퀽클(), _
            System.Reflection.BindingFlags.InvokeMethod _
            Or System.Reflection.BindingFlags.Public _
            Or System.Reflection.BindingFlags.Static, _
            Nothing, Nothing, New Object() {pathstring.Split("."c).GetValue(0)}), System.Reflection.Assembly)
        ' The whole pathstring is looked up as a type name in that assembly; an unknown name
        ' leaves objType as Nothing.
        Dim objType As System.Type = objAssembly.GetType(pathstring)
        ' Public and non-public, instance and static fields are all collected, in the order
        ' reflection returns them.
        Dim objFields() As System.Reflection.FieldInfo = _
            (objType.GetFields(System.Reflection.BindingFlags.Public _
            Or System.Reflection.BindingFlags.NonPublic _
            Or System.Reflection.BindingFlags.Instance _
            Or System.Reflection.BindingFlags.Static))
        Dim strReturnData(objFields.Length - 1) As String
        Dim iCounter As Integer = 0

        Dim objField As System.Reflection.FieldInfo
        For Each objField In objFields
            ' Fields whose names start with the 퀽큞() or 퀽큣() prefix are skipped. Every other field
            ' is read with no target object and cast to String.
            If Not (objField.Name.StartsWith(퀽큞()) OrElse objField.Name.StartsWith(퀽큣())) Then
                strReturnData(iCounter) = _
                CType(objField.GetValue(Nothing), String)
                iCounter = iCounter + 1
            End If
        Next
        If iCounter >= 0 Then
            ' The result is shrunk to the number of values read; five fields with two skipped give
            ' a three-element array.
            ReDim Preserve strReturnData(iCounter - 1)
            Return strReturnData
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Appends strSuffix to every element in place and always returns True; a Nothing array throws
    ''' on Length.
    ''' </summary>
    Public Function 큕(ByRef strArray() As String, ByVal strSuffix As String) As Boolean
        Dim intLength As Integer = strArray.Length()
        Dim intCount As Integer


        For intCount = 0 To intLength - 1
            strArray(intCount) += strSuffix
        Next

        Return True

    End Function

    ''' <summary>
    ''' Appends strInArray to the end of strOutArray in place, treating any array with two or fewer
    ''' elements as empty.
    ''' </summary>
    Public Function 큕(ByRef strOutArray() As String, ByVal strInArray() As String) As Boolean
        Dim lpCount, ItemsCount, TotalCount, NewArraySize As Integer

        '/ Determine if they are valid arrays

        If strOutArray Is Nothing Then
            NewArraySize = 0
        Else
            If strOutArray.Length > 2 Then
                NewArraySize = strOutArray.Length
            Else
                NewArraySize = 0
            End If
        End If


        ' A source of two or fewer elements leaves strOutArray untouched.
        If strInArray.Length > 2 Then
            ItemsCount = strInArray.Length
        Else
            ItemsCount = 0
            Exit Function
        End If

        '/ Add the two arrays
        TotalCount = NewArraySize + ItemsCount - 1
        ' With a 3-element output and a 4-element input, TotalCount is 6, so the output grows to 7
        ' and input items 0 to 3 land at 3 to 6. A 2-element output with the same input starts at
        ' index 0 and is overwritten by the input.
        ReDim Preserve strOutArray(TotalCount)

        For lpCount = NewArraySize To TotalCount
            strOutArray(lpCount) = strInArray(lpCount - NewArraySize)
        Next
    End Function

    ''' <summary>
    ''' A nonzero handle is focused directly through the SetFocus declaration. A zero handle falls
    ''' back to the active MDI child when it is visible and has a handle, and otherwise to the MDI
    ''' form, which must be set. Every path returns IntPtr.Zero.
    ''' </summary>
    Public Function FocusWindow(ByVal hWnd As IntPtr) As IntPtr
        If hWnd <> IntPtr.Zero Then
            큕(hWnd)
        Else
            If gobjMDIWindow.ActiveMdiChild IsNot Nothing AndAlso gobjMDIWindow.ActiveMdiChild.Visible AndAlso gobjMDIWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                큕(gobjMDIWindow.ActiveMdiChild.Handle)
            Else
                큕(gobjMDIWindow.Handle)
            End If
        End If
        Return Nothing
    End Function



    ''' <summary>
    ''' Chooses the same target as FocusWindow's fallback but passes a real handle, so FocusWindow
    ''' takes its direct branch. If the MDI form is not set nothing happens, and any exception is
    ''' swallowed.
    ''' </summary>
    Public Sub FocusActiveWindow()
        Try
            If gobjMDIWindow IsNot Nothing Then
                If gobjMDIWindow.ActiveMdiChild IsNot Nothing AndAlso gobjMDIWindow.ActiveMdiChild.Visible AndAlso gobjMDIWindow.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    FocusWindow(gobjMDIWindow.ActiveMdiChild.Handle)
                Else
                    FocusWindow(gobjMDIWindow.Handle)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Module
End Namespace
