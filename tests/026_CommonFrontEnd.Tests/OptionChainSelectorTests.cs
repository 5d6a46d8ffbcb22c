/*
 * Checks the derivative selector against a small option chain. The test opens the masters through
 * the UtilityScript singleton and builds a Contracts table in that connection with four rows. A
 * DervControlVM then lists strikes and option types for one underlying and expiry. The finally
 * block closes the masters and deletes their file, so each run starts from an empty database.
 */
using System.IO;
using CommonFrontEnd.ViewModel.UserControlVM;
using Finisar.SQLite;
using Utilities.UtilitiesHelper;
using Xunit;

namespace CommonFrontEnd.Tests
{
    public class OptionChainSelectorTests
    {
        // The option chain lists, for the chosen underlying and expiry date, the strikes of the
        // derivative selector and the call and put of each; another expiry's strike stays out.
        [Fact]
        public void SelectorGivesTheStrikesAndOptionTypesOfTheChosenExpiry()
        {
            UtilityScript scripts = UtilityScript.GetInstance;
            try
            {
                // The table is created through MastersConnection, so the connection must be open
                // first; a failed connect stops the test here.
                Assert.True(scripts.ConnectMasters());
                using (SQLiteCommand command = UtilityScript.MastersConnection.CreateCommand())
                {
                    command.CommandText = "CREATE TABLE Contracts (NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, " +
                        "NCNEXPIRYDATE INTEGER, NCNSTRIKEPRICE REAL, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, " +
                        "NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER)";
                    command.ExecuteNonQuery();
                    // Rows 1 to 3 share the 29-Apr-2019 expiry; row 4 has a later expiry and must
                    // stay out of both lists. The test expects a stored strike of 1850000 to be
                    // listed as 18500.
                    command.CommandText = "INSERT INTO Contracts VALUES " +
                        "(1, 35001, 'OPTIDX', 'NIFTY', 1240000000, 1850000, 'CE', '29-Apr-2019', 75, 5, 'NIFTY 18500 CE', 1), " +
                        "(2, 35002, 'OPTIDX', 'NIFTY', 1240000000, 1850000, 'PE', '29-Apr-2019', 75, 5, 'NIFTY 18500 PE', 2), " +
                        "(3, 35003, 'OPTIDX', 'NIFTY', 1240000000, 1860000, 'CE', '29-Apr-2019', 75, 5, 'NIFTY 18600 CE', 3), " +
                        "(4, 35004, 'OPTIDX', 'NIFTY', 1250000000, 1870000, 'CE', '30-May-2019', 75, 5, 'NIFTY 18700 CE', 4)";
                    command.ExecuteNonQuery();
                }
                // The exchange and market ids are set on the selector before any lookup.
                DervControlVM selector = new DervControlVM { ExchangeId = "2", MarketId = "2" };

                Assert.Equal(new[] { "18500", "18600" }, selector.getStrikePrices("NIFTY", "29-Apr-2019"));
                // Rows 1 and 3 are both CE, so the expected list shows each option type once.
                Assert.Equal(new[] { "CE", "PE" }, selector.GetOptionTypes("NIFTY", "29-Apr-2019"));

                // A strike cleared, as a reloaded strike list does, leaves the chosen expiry.
                selector.VMselectedOption = "NIFTY";
                selector.StrikePrcSelected = "18500";
                // Clearing the strike, after it was set under NIFTY, must not reset the expiry
                // chosen earlier.
                selector.StrikePrcSelected = null;
                Assert.Null(selector.StrikePrcSelected);
                Assert.Equal("29-Apr-2019", selector.ExpDateSelected);
            }
            finally
            {
                scripts.DisConnectMasters();
                // The masters name uses backslashes, which are swapped for the platform separator;
                // the file is deleted because the CREATE TABLE above fails if the table is already
                // there.
                string path = Path.Combine(System.Windows.Forms.Application.StartupPath, global::Constants.General.DATABASE_MASTERS.Replace('\\', Path.DirectorySeparatorChar) + ".db");
                if (File.Exists(path))
                    File.Delete(path);
            }
        }
    }
}
