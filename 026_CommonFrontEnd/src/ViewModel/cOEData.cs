using System.Text.RegularExpressions;
using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The order entry data of the fast order entry: the side it is entering, the touchline of
    /// the scrip it has selected (its best buy and sell and last traded rate, kept current by the
    /// broadcasts), and the checks it makes before an order goes out.
    /// </summary>
    internal class cOEData
    {
        private static cOEData instance;

        public static cOEData GetInstance => instance ?? (instance = new cOEData());

        private static FastOrderEntryViewModel Entry => FastOrderEntryViewModel.GetInstance;

        public bool BuyChecked => Entry._buySellFlag == BuySellFlag.B.ToString();

        public bool SellChecked => Entry._buySellFlag == BuySellFlag.S.ToString();

        /// <summary>Shows the touchline of the scrip from the broadcast memory.</summary>
        public void CPriceTicker(int scripCode)
        {
            ScripDetails details;
            BroadcastMasterMemory.objScripDetailsConDict.TryGetValue(scripCode, out details);
            ShowTicker(scripCode, details);
        }

        /// <summary>A broadcast of the scrip the fast entry shows updates its touchline.</summary>
        public void CPriceTicker(ScripDetails details)
        {
            if (details == null || details.ScriptCode_ZalvitroToken_NseToken != Entry.FOESelectedScripCode)
                return;
            ShowTicker(details.ScriptCode_ZalvitroToken_NseToken, details);
        }

        private static void ShowTicker(long scripCode, ScripDetails details)
        {
            if (details == null || !MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode))
            {
                Entry.TouchlineValue = string.Empty;
                return;
            }
            int precision = MasterSharedMemory.objScripMasterDictAll[scripCode].Precision;
            double buyQty = 0, buyRate = 0, sellRate = 0, sellQty = 0;
            if (details.Det != null && details.Det.Length > 0 && details.Det[0] != null)
            {
                buyQty = details.Det[0].BuyQty_l;
                buyRate = details.Det[0].BuyRate_l;
                sellRate = details.Det[0].SellRate_l;
                sellQty = details.Det[0].SellQty_l;
            }
            Entry.TouchlineValue = string.Format("{0} {1} | {2} {3} | LTP {4}",
                buyQty, CommonFunctions.DisplayInDecimalFormat(buyRate, precision),
                CommonFunctions.DisplayInDecimalFormat(sellRate, precision), sellQty,
                CommonFunctions.DisplayInDecimalFormat(details.LastTradeRate_l, precision));
        }

        /// <summary>Only digits are taken into the typed scrip code.</summary>
        public bool RegEx_RestrictText(string text)
        {
            return !string.IsNullOrEmpty(text) && Regex.IsMatch(text, CommonFunctions.RegexNumeric());
        }

        /// <summary>
        /// An order through the alternate channel needs that channel allowed and logged in, and an
        /// equity scrip.
        /// </summary>
        public bool ValidateSegmentBOWProfilings(long scripCode)
        {
            var session = MarketWatch.Shared.SessionData.GETInstance;
            if (!session.IsBowAllowed || !session.IsBOWLoggedIN)
            {
                Entry.FOEReply = "The alternate channel is not logged in.";
                return false;
            }
            string segment = CommonFunctions.GetSegmentID(scripCode);
            if (segment != ScripSegment.Equity.ToString() && segment != ScripSegment.NEquity.ToString())
            {
                Entry.FOEReply = "The alternate channel takes equity orders only.";
                return false;
            }
            return true;
        }

        /// <summary>The order's segment must be connected: the exchange, or the alternate channel for its orders.</summary>
        public bool ValidateSegment(OrderModel order)
        {
            var session = MarketWatch.Shared.SessionData.GETInstance;
            bool connected = order.IsBOWOrder ? session.IsBOWLoggedIN : session.IsLoggedIN;
            if (!connected)
                Entry.FOEReply = "Not connected to the exchange for " + order.Segment + ".";
            return connected;
        }
    }
}
