/*
 * Writes client-wise net positions as CSV text: it builds a dated path under the working folder,
 * creates that folder, and overwrites the file with a header plus one comma-joined row per
 * position.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Text;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.ViewModel.Trade
{
    public partial class NetPositionClientWiseVM
    {
        /// <summary>
        /// Writes the client-wise net positions to the day's position file in the working folder
        /// (NetPosition\NetPositionClientWise_ddMMyyyy.csv), replacing it, without asking.
        /// </summary>
        public static void NetPositionAutoFile(ObservableCollection<ClientWisePositionModel> positions)
        {
            try
            {
                // The ddMMyyyy stamp gives one file per day, so a later call on the same day
                // replaces the earlier file.
                string path = Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "NetPosition", "NetPositionClientWise_" + DateTime.Now.ToString("ddMMyyyy") + ".csv"));
                Directory.CreateDirectory(Path.GetDirectoryName(path));
                using (StreamWriter writer = new StreamWriter(path, false, Encoding.UTF8))
                {
                    writer.WriteLine("ClientId,ClientType,TraderId,BuyQty,GrossPurchase,SellQty,GrossSell,NetQty,NetValue,RealPL,UnRealPL,NetPL");
                    // A null collection still leaves a header-only file, because the header is
                    // written before this check.
                    if (positions == null)
                        return;
                    foreach (ClientWisePositionModel p in positions)
                        writer.WriteLine(string.Join(",", p.ClientId, p.ClientType, p.TraderId, p.BuyQty, p.GrossPurchaseString, p.SellQty, p.GrossSellString, p.NetQty, p.NetValue, p.RealPL, p.UnRealPL, p.NetPL));
                }
            }
            catch (IOException ex)
            {
                // Only IOException is caught; other exceptions, such as
                // UnauthorizedAccessException, reach the caller.
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
