Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class UtilitiesTests

    Private Shared Sub DeleteDatabase(ByVal pstrRelativePath As String)
        Dim lstrPath As String = Path.Combine(Application.StartupPath, pstrRelativePath.Replace("\"c, Path.DirectorySeparatorChar) & ".db")
        If File.Exists(lstrPath) Then File.Delete(lstrPath)
    End Sub

    ' A local database as the screens keep one: the template made under the start-up folder, the
    ' user's own copy with a table, a row written and read back.
    <Fact>
    Public Sub LocalDatabaseIsMadeAndReadThroughLocalDbUtility()
        Const lstrName As String = "UtilitiesTestLocal"
        Const llngUser As Long = 987654
        Dim lobjTemplate As SQLiteConnection = Nothing
        Dim lobjUser As SQLiteConnection = Nothing
        Try
            Assert.True(LocalDbUtility.OpenDatabase(lobjTemplate, lstrName, True))
            Assert.True(LocalDbUtility.DoesTableExist(ConstantsLocalDb.TABLE_USER_MASTER, lobjTemplate))
            lobjTemplate.Close()

            Dim lstrColumns() As String = {"", "Symbol TEXT", "Quantity INTEGER"}
            Assert.True(LocalDbUtility.CreateUserSpecificTable(lobjUser, llngUser, _
                LocalDbUtility.GetCreateQuery("Holdings", lstrColumns, 2), lstrName, "Holdings"))
            Assert.True(LocalDbUtility.DoesTableExist("Holdings", lobjUser))
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, llngUser.ToString(), lstrName & ".db")))

            Dim lstrInsert As String = LocalDbUtility.GetInsertQuery("Holdings", New String() {"", "Symbol", "Quantity"}, _
                New String() {"", LocalDbUtility.GetSQLStringValue("abc'd"), LocalDbUtility.GetSQLNumericValue("25")}, 2)
            Assert.True(LocalDbUtility.ExecuteInsertQuery(lobjUser, lstrInsert))

            Dim lobjRows As ArrayList = LocalDbUtility.FetchAllRowFromTable("Holdings", lobjUser)
            Assert.Equal(New Object() {"ABC'D,25"}, lobjRows.ToArray())
            Assert.Equal(25, LocalDbUtility.GetMaxId(lobjUser, "Holdings", "Quantity"))
        Finally
            If lobjTemplate IsNot Nothing Then lobjTemplate.Close()
            If lobjUser IsNot Nothing Then lobjUser.Close()
            DeleteDatabase(lstrName)
            Directory.Delete(Path.Combine(Application.StartupPath, llngUser.ToString()), True)
        End Try
    End Sub

    ' Without the template under the start-up folder, no user copy can be made.
    <Fact>
    Public Sub UserDatabaseWithoutTemplateIsNotOpened()
        Dim lobjUser As SQLiteConnection = Nothing
        Try
            Assert.False(LocalDbUtility.OpenUserSpecificDatabase(lobjUser, 987655, "UtilitiesTestNoTemplate"))
            Assert.Null(lobjUser)
        Finally
            Directory.Delete(Path.Combine(Application.StartupPath, "987655"), True)
        End Try
    End Sub

    ' A contract looked up in the masters database by its token: the NSE derivative table's row
    ' becomes an NSEContract whose strike is shown divided by 100; its shown expiry date gives
    ' back the stored one; an unknown token finds nothing.
    <Fact>
    Public Sub ContractIsFoundInTheMastersByToken()
        Dim lobjScripts As UtilityScript = UtilityScript.GetInstance
        Try
            Assert.True(lobjScripts.ConnectMasters())
            Using lobjCommand As SQLiteCommand = UtilityScript.MastersConnection.CreateCommand()
                lobjCommand.CommandText = "CREATE TABLE Contracts (NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, " & _
                    "NCNEXPIRYDATE INTEGER, NCNSTRIKEPRICE REAL, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, " & _
                    "NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER)"
                lobjCommand.ExecuteNonQuery()
                lobjCommand.CommandText = "INSERT INTO Contracts VALUES (7, 35001, 'OPTIDX', 'NIFTY', 1240000000, 1850000, 'CE', '29-Apr-2019', 75, 5, 'NIFTY 18500 CE', 12)"
                lobjCommand.ExecuteNonQuery()
            End Using

            Dim lobjContract As ContractBase = TryCast(lobjScripts.GetScript(2, 35001L, 2), ContractBase)
            Assert.IsType(Of NSEContract)(lobjContract)
            Assert.Equal("NIFTY", lobjContract.Symbol)
            Assert.Equal(75L, lobjContract.BoardLotQuantity)
            Assert.Equal(18500.0, lobjContract.DisplayStrikePrice)
            Assert.False(lobjContract.IsSpreadContract)
            Assert.Equal("1240000000", lobjScripts.GetLongExpiryDateForScript(2, "29-Apr-2019", 2))
            Assert.Equal("1850000", UtilityScript.GetActualStrikePrice("18500", 2))

            Assert.Null(lobjScripts.GetScript(2, 99999L, 2))
        Finally
            lobjScripts.DisConnectMasters()
            DeleteDatabase(Constants.General.DATABASE_MASTERS)
        End Try
    End Sub

    ' The session's exchanges as the login hands them on, the tables sized by the highest ids that
    ' it names (market 9): NSE (2) with its equity (1) and repo (9) markets. With all exchanges
    ' chosen, the market list holds every market of the session, the highest one too.
    <Fact>
    Public Sub AllExchangesListEveryMarketOfTheSession()
        Dim lintExchanges(7) As Integer
        Dim lintMarkets(7, 9) As Integer
        Dim lintSegments(7, 9, 6) As Integer
        lintExchanges(2) = 2
        lintMarkets(2, 1) = 1
        lintMarkets(2, 9) = 9
        UtilityEMS.GetInstance.InitializeEMS(lintExchanges, lintMarkets, lintSegments, 9, 6, Nothing)
        Using lobjExchange As New ComboBox(), lobjMarket As New ComboBox()
            lobjExchange.Text = "All"
            UtilityEMS.GetInstance.OnExchangesChangedNEW(lobjExchange, lobjMarket, Nothing, False)
            Assert.Equal(New Object() {"F&O", "EQUITY", "REPO"}, lobjMarket.Items.Cast(Of Object)().ToArray())
        End Using
    End Sub

    ' A quantity of an order window typed with a thousands separator: the check refuses it as no
    ' valid number, as the windows read a quantity that passed it with Long.Parse.
    <Fact>
    Public Sub AQuantityWithAThousandsSeparatorIsRefused()
        Assert.Equal("The quantity is not a valid number.", UtilityValidateChar.ValidateVolume("1,000", 9999999999L, 1L, 0, False))
    End Sub

End Class
