/*
 * Holds a market picture query: a key string, a 64-bit internal token, and exchange and market
 * ids, all as plain get/set properties.
 */
namespace BroadcastReceiver
{
    public unsafe class BowMarketPictureQueryRequest
    {
        private string keyIdentifier;
        public string KeyIdentifier
        {
            get { return keyIdentifier; }
            set { keyIdentifier = value; }
        }

        /// <summary>
        /// Internaltoken is a long, matching InternalToken in BOWOrderRequest, so a token copies
        /// across without a cast.
        /// </summary>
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
    }
}
