Imports System.IO
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class ContractSelectorTests

    Private Shared ReadOnly mstrMasters As String = Path.Combine(Path.GetTempPath(), "masters_" & Guid.NewGuid().ToString("N") & ".db")

    ' The NSE derivatives of a masters database of the test's own (exchange 2, market 2): two NIFTY
    ' options of two expiry dates and a BANKNIFTY future.
    Private Shared Sub MakeMasters()
        UtilityScript.MastersConnection = New SQLiteConnection("Data Source=" & mstrMasters & ";Version=3;New=True;")
        UtilityScript.MastersConnection.Open()
        Using lobjCommand As SQLiteCommand = UtilityScript.MastersConnection.CreateCommand()
            lobjCommand.CommandText = "CREATE TABLE Contracts (NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, " & _
                "NCNEXPIRYDATE INTEGER, NCNSTRIKEPRICE REAL, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, " & _
                "NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER)"
            lobjCommand.ExecuteNonQuery()
            lobjCommand.CommandText = "INSERT INTO Contracts VALUES (1, 35001, 'OPTIDX', 'NIFTY', 1240000000, 1850000, 'CE', '29-Apr-2019', 75, 5, 'NIFTY', 1);" & _
                "INSERT INTO Contracts VALUES (2, 35002, 'OPTIDX', 'NIFTY', 1242000000, 1900000, 'PE', '30-May-2019', 75, 5, 'NIFTY', 2);" & _
                "INSERT INTO Contracts VALUES (3, 35003, 'FUTIDX', 'BANKNIFTY', 1240000000, 0, 'XX', '29-Apr-2019', 20, 5, 'BANKNIFTY', 3)"
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Sub DropMasters()
        UtilityScript.GetInstance.DisConnectMasters()
        File.Delete(mstrMasters)
    End Sub

    ' A contract chosen part by part: the instrument lists its symbols, the symbol its expiry
    ' dates, the expiry its strikes; the chosen parts give the contract's token, which the order
    ' screens send. A token shown gives back that contract's symbol and expiry date.
    <Fact>
    Public Sub AContractChosenPartByPartGivesItsTokenAndATokenGivesItsParts()
        Try
            MakeMasters()
            Dim lobjSelector As New ContractSelector.ContractSelector()
            lobjSelector.ChangeStrikeNOptionOnExpiryDate = "True"
            lobjSelector.SetExchangeMarket(2, 2)
            Assert.Equal(New String() {"FUTIDX", "OPTIDX"}, lobjSelector.InstrumentNames)

            lobjSelector.InstrumentName = "OPTIDX"
            lobjSelector.Symbol = "NIFTY"
            Assert.Equal(New String() {"29-Apr-2019", "30-May-2019"}, lobjSelector.ExpiryDates)
            lobjSelector.ExpiryDate = "30-May-2019"
            Assert.Equal(1, lobjSelector.StrikePrices.Length)
            lobjSelector.DisplayStrikePrice = lobjSelector.StrikePrices(0)
            lobjSelector.OptionType = "PE"
            Assert.Equal("1900000", lobjSelector.ActualStrikePrice)
            Assert.Equal(String.Empty, lobjSelector.IsValidContract())
            lobjSelector.PopulateCurrentToken()
            Assert.Equal(35002L, lobjSelector.NewToken)

            lobjSelector.OptionType = "CE"
            Assert.NotEqual(String.Empty, lobjSelector.IsValidContract())

            lobjSelector.CurrentToken = 35003
            Assert.Equal("FUTIDX", lobjSelector.InstrumentName)
            Assert.Equal("BANKNIFTY", lobjSelector.Symbol)
            Assert.Equal("29-Apr-2019", lobjSelector.ExpiryDate)
        Finally
            DropMasters()
        End Try
    End Sub

End Class
