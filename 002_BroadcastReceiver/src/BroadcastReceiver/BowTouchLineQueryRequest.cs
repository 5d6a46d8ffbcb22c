/*
 * Holds a touch-line query with the same four members as BowMarketPictureQueryRequest plus a
 * 64-bit market watch id.
 */
namespace BroadcastReceiver
{
    public unsafe class BowTouchLineQueryRequest
    {
        private string keyIdentifier;
        public string KeyIdentifier
        {
            get { return keyIdentifier; }
            set { keyIdentifier = value; }
        }

        private long internaltoken;
        public long Internaltoken
        {
            get { return internaltoken; }
            set { internaltoken = value; }
        }

        private int exchangeid;
        public int ExchangeID
        {
            get { return exchangeid; }
            set { exchangeid = value; }
        }

        private int marketid;
        public int MarketID
        {
            get { return marketid; }
            set { marketid = value; }
        }

        /// <summary>
        /// MarketWatchID is the only member not shared with the market picture query, and it stays
        /// zero until set.
        /// </summary>
        private long marketwatchid;
        public long MarketWatchID
        {
            get { return marketwatchid; }
            set { marketwatchid = value; }
        }

    }
}
