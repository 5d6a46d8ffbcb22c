/*
 * Holds one user master record as properties over private fields: a participation code, exchange
 * and market ids, a client id and a flag.
 */
namespace BroadcastReceiver
{
    public unsafe class UserMasterResponse
    {
        private string participationCode;
        public string ParticipationCode
        {
            get { return participationCode; }
            set { participationCode = value; }
        }

        private int exchangeId;
        public int ExchangeID
        {
            get { return exchangeId; }
            set { exchangeId = value; }
        }

        private int marketId;
        public int MarketID
        {
            get { return marketId; }
            set { marketId = value; }
        }

        private string clientId;
        public string ClientID
        {
            get { return clientId; }
            set { clientId = value; }
        }

        /// <summary>
        /// Flag is a string, as in BowClientResponse, but here it starts as null, so callers must
        /// check it before comparing.
        /// </summary>
        private string flag;
        public string Flag
        {
            get { return flag; }
            set { flag = value; }
        }
    }
}
