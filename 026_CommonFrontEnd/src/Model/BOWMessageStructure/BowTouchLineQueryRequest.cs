/*
 * Has the market picture query's fields plus MarketWatchID. The two types share no base, so a
 * change to the common fields must be made in each.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowTouchLineQueryRequest 
    {
        public string KeyIdentifier { get; set; }
        public long Internaltoken { get; set; }
        public int ExchangeID { get; set; }
        public int MarketID { get; set; }
        public long MarketWatchID { get; set; }
    }
}
