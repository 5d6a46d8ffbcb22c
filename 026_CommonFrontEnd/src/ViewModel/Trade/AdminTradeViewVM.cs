using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The trade book (saudas) view: the trades of the trade memory, and the flags that the
    /// back-office and auction processors read and set.
    /// </summary>
    public partial class AdminTradeViewVM : BaseViewModel
    {
        /// <summary>The rows of the trade book's grid.</summary>
        public ObservableCollection<SaudasUMSModel> Trades { get; } = new ObservableCollection<SaudasUMSModel>();

        /// <summary>
        /// Lists the trades of the trade memory (MemoryManager.TradeMemoryConDict) in the order of
        /// its keys.
        /// </summary>
        public void LoadTrades()
        {
            Trades.Clear();
            foreach (TradeUMS trade in MemoryManager.TradeMemoryConDict.OrderBy(pair => pair.Key).Select(pair => pair.Value).OfType<TradeUMS>())
            {
                Trades.Add(new SaudasUMSModel
                {
                    TradeId = trade.TradeID, OrderId = (long)trade.TransactionId, ScripCode = trade.ScripCode, ScripID = trade.ScripID,
                    ScripName = trade.ScripName, BSFlag = trade.BSFlag, Qty = trade.LastQty, Rate = trade.RateInRupeesString,
                    Client = trade.Client, ClientType = trade.ClientType, TimeOnly = trade.TimeOnly, Date = trade.DateOnly,
                    MemberID = (int)trade.MemberID, TraderId = trade.TraderId, OrdType = trade.OrderType
                });
            }
        }

        private static AdminTradeViewVM instance;

        public static AdminTradeViewVM GetInstance => instance ?? (instance = new AdminTradeViewVM());

        /// <summary>
        /// On while the back-office trades are being synchronised; the personal download steps
        /// and their failure prompts are then skipped.
        /// </summary>
        public static bool BowTradeSyncFlag { get; set; }

        /// <summary>
        /// Off while the auction broadcast registration is pending or the auction side is connected.
        /// </summary>
        public static bool btnAuctionConnectEnability { get; set; } = true;
    }
}
