using System;
using System.IO;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The admin's trade file of the day (AD2TR): every trade the admin receives is appended to
    /// it, one pipe-separated line, in the layout of the saved trade file; auction trades too
    /// while the auction trade option is on. The file is opened at the admin's logon and closed
    /// when the program ends.
    /// </summary>
    public partial class AdminTradeViewVM
    {
        public static FileStream fs1;
        public static StreamWriter sw1;

        /// <summary>When set, a trade's line carries the time the trade reached the program instead of the exchange's.</summary>
        public static bool UpdateTimeinAd2TRchkbox = MarketWatch.Shared.SessionData.GETInstance.UpdateTimeinAd2TRflag == "Y" || MarketWatch.Shared.SessionData.GETInstance.UpdateTimeinAd2TRflag == bool.TrueString;

        private static readonly object fileLock = new object();

        public static string AD2TRFilePath => Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "AD2TR", "AD2TR_" + DateTime.Now.ToString("ddMMyyyy") + ".txt"));

        /// <summary>Opens (or creates) the day's trade file for appending.</summary>
        public static void CreateAD2TR()
        {
            lock (fileLock)
            {
                try
                {
                    if (sw1 != null)
                        return;
                    Directory.CreateDirectory(Path.GetDirectoryName(AD2TRFilePath));
                    fs1 = new FileStream(AD2TRFilePath, FileMode.Append, FileAccess.Write, FileShare.Read);
                    sw1 = new StreamWriter(fs1, CommonFunctions.PipeFormatEncoder()) { AutoFlush = true };
                }
                catch (IOException ex)
                {
                    ExceptionUtility.LogError(ex);
                }
            }
        }

        public static void ExecuteAD2TR(TradeUMS trade)
        {
            if (trade == null)
                return;
            string time = UpdateTimeinAd2TRchkbox ? DateTime.Now.ToString("HH:mm:ss") : trade.TimeOnly;
            WriteLine(string.Join("|", trade.ScripCode, trade.ScripID, trade.TraderId, trade.Rate, trade.LastQty, trade.OppMemberId, trade.Reserved,
                time, trade.DateOnly, trade.Client, trade.BSFlag, trade.OrderType, trade.OrderID, trade.ClientType, trade.ISIN, trade.ScripGroup,
                CommonFunctions.GetSettlementNo(trade.ScripCode) ?? string.Empty, trade.OrderTimeStamp, trade.SenderLocationID) + "|");
        }

        public static void ExecuteAD2TRAuction(Auction_Trade_Model trade)
        {
            if (trade == null || MarketWatch.Shared.SessionData.GETInstance.UpdateAuctionTradeinAd2TRflag != bool.TrueString)
                return;
            WriteLine(string.Join("|", trade.ScripCode_l, trade.ScripId, trade.TraderId_l, trade.Rate_l, trade.ExeQty, trade.OfferId_l,
                trade.AucNo, trade.Time, trade.Client, trade.Delvtype_ca, trade.NoticeNo) + "|");
        }

        private static void WriteLine(string line)
        {
            lock (fileLock)
            {
                if (sw1 == null)
                    CreateAD2TR();
                sw1?.WriteLine(line);
            }
        }

        /// <summary>The program is ending: the trade file of the window named is closed.</summary>
        public void CancelApplication(string windowName)
        {
            lock (fileLock)
            {
                sw1?.Close();
                fs1?.Close();
                sw1 = null;
                fs1 = null;
            }
        }
    }
}
