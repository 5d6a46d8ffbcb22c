using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Works out the net positions and the trader's trade book from the trades held in the trade
    /// memory once the downloaded trades have been stored (MemoryManager.ProcessOnlineTrade).
    /// </summary>
    public class NetPositionCalculateAsync
    {
        /// <summary>
        /// Rebuilds the scrip-wise, client-wise and detail positions of every stored trade. Each
        /// rebuild reads all the stored trades of its key, so a key met twice gives the same result.
        /// </summary>
        public void TreadProcessMethod()
        {
            foreach (TradeUMS trade in StoredTrades())
            {
                try
                {
                    UMSProcessor.ProcessNetPositionSWDemoCopy(trade);
                    UMSProcessor.ProcessNetPositionCWDemoCopy(trade);
                    UMSProcessor.ProcessNetPositionSWCWDetailsDemoCopy(trade);
                    UMSProcessor.ProcessNetPositionCWSWDetailsDemoCopy(trade);
                }
                catch (System.Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "NetPositionCalculateAsync.TreadProcessMethod()");
                }
            }
        }

        /// <summary>
        /// Hands every stored trade of the personal download to the trader's trade book (saudas).
        /// </summary>
        public void ProcessSaudasTradeAsyncPD()
        {
            foreach (TradeUMS trade in StoredTrades())
            {
                UMSProcessor.ProcessTraderTradeData(trade);
            }
        }

        private static List<TradeUMS> StoredTrades()
        {
            if (MemoryManager.TradeMemoryConDict == null)
                return new List<TradeUMS>();
            return MemoryManager.TradeMemoryConDict.OrderBy(pair => pair.Key).Select(pair => pair.Value).OfType<TradeUMS>().ToList();
        }
    }
}
