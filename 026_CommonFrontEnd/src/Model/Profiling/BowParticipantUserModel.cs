/*
 * Holds one participant record as plain get/set properties, with no change notification and no
 * validation. The numeric exchange and market IDs each sit beside a separate text field, and the
 * two are set independently.
 */
namespace CommonFrontEnd.Model.Profiling
{
    public class BowParticipantUserModel
    {
        private string participantCode;

        public string ParticipantCode
        {
            get { return participantCode; }
            set { participantCode = value; }
        }
        private int exchangeID;

        public int ExchangeID
        {
            get { return exchangeID; }
            set { exchangeID = value; }
        }
        /// <summary>
        /// ExchangeID_str and MarketID_str have their own backing fields. Setting the int form
        /// never updates the text form, or the reverse, so callers keep each pair in step
        /// themselves.
        /// </summary>
        private string exchangeIDStr;

        public string ExchangeID_str
        {
            get { return exchangeIDStr; }
            set { exchangeIDStr = value; }
        }

        private int marketID;

        public int MarketID
        {
            get { return marketID; }
            set { marketID = value; }
        }

        private string marketIDStr;

        public string MarketID_str
        {
            get { return marketIDStr; }
            set { marketIDStr = value; }
        }

        private string clientID;

        public string ClientID
        {
            get { return clientID; }
            set { clientID = value; }
        }

        private string flag;

        public string Flag
        {
            get { return flag; }
            set { flag = value; }
        }



    }
}
