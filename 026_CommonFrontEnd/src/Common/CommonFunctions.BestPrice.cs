using BroadcastMaster;
using BroadcastReceiver;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// The rate a market order of the given side would meet: the best sell rate for a buy, the best
        /// buy rate for a sell; without one, the last traded (else close) rate. Scaled as broadcast.
        /// </summary>
        public static long GetPrice(long scripCode, string buySell)
        {
            ScripDetails details;
            if (BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scripCode, out details) && details.Det != null && details.Det.Length > 0 && details.Det[0] != null)
            {
                double best = BuySellFullName(buySell) == "Buy" ? details.Det[0].SellRate_l : details.Det[0].BuyRate_l;
                if (best > 0)
                    return (long)best;
            }
            return GetPrice(scripCode);
        }
    }
}
