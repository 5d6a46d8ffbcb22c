namespace BroadcastReceiver
{
    /// <summary>
    /// Auction market picture of one instrument as kept in objScripDetailsConDictAuction; the
    /// best cut-off rates start as five empty slots.
    /// </summary>
    public class AUCTIONMPBDETNFCAST
    {
        public int InstrumentCode_l;
        public int AuctionQty_l;
        public int CeilPrice_l;
        public int FloorPrice_l;
        public int CutoffRate_l;
        public int CumulativeQty_l;
        public short AuctionNumber_s;
        public short AuctionTradingSession_s;
        public short NoOfRecs_s;
        public bool HasBroadcastCome;
        public AMPBESTCUT_OFF_RATES[] DetBestCutOffRates_sa = new AMPBESTCUT_OFF_RATES[5];
    }

    /// <summary>
    /// One best cut-off level of an auction: the rate and the quantity offered at it.
    /// </summary>
    public class AMPBESTCUT_OFF_RATES
    {
        public int CutOffRate_l;
        public int OfferQty_l;
    }
}
