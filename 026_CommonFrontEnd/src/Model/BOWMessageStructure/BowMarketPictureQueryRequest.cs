/*
 * Query keyed by identifier text, an internal token, and exchange and market numbers; it holds
 * data only.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowMarketPictureQueryRequest
    {
        public string KeyIdentifier { get; set; }
        public long Internaltoken { get; set; }
        public int ExchangeID { get; set; }
        public int MarketID { get; set; }
    }
}
