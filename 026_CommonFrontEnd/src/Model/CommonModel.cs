/*
 * Holds data for an auction record in public fields with no logic. Its list of best cut-off rates
 * uses the BroadcastReceiver type, not the same-named class declared below, and CommonModel has no
 * members.
 */
using BroadcastReceiver;
using System.Collections.Generic;

namespace CommonFrontEnd.Model
{
    public class AUCTIONMPBDETNFCAST
    {
        public int InstrumentCode_l;
        public int Filler_l1;
        public int AuctionQty_l;
        public int CeilPrice_l;
        public int FloorPrice_l;
        public int CutoffRate_l;
        public int LowestOfferedRate_l;
        public int CumulativeQty_l;
        public int Filler_l2;
        public short Filler_s1;
        public int Filler_s2;
        public char Filler_c1;
        public char Filler_c2;
        public char Filler_c3;
        public char Filler_c4;
        public short AuctionNumber_s;
        public short AuctionTradingSession_s;
        /// <summary>
        /// The record count is kept apart from the list; nothing here checks that it matches the
        /// list's length.
        /// </summary>
        public short NoOfRecs_s;
        public string NoticeNumber_ca;
        /// <summary>
        /// Fully qualified because, inside this namespace, the bare name would resolve to the local
        /// AMPBESTCUT_OFF_RATES, not the imported one.
        /// </summary>
        public List<BroadcastReceiver.AMPBESTCUT_OFF_RATES> DetBestCutOffRates_sa;
    }
    public class AMPBESTCUT_OFF_RATES
    {
        public int CutOffRate_l;
        public int OfferQty_l;
    }

    public class CommonModel
    {
    }
}
