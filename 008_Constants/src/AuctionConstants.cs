/*
 * Parameter keys and two request names for the auction order screens. OEPRICE and OEVOLUME are the
 * same strings as Brokers.f_Price and Brokers.f_Volume, so both classes name those values alike.
 */
namespace Constants
{
    public class AuctionConstants
    {
        public AuctionConstants()
        {
        }

        public static string PARAMUSBACKOFFICEID = "USBACKOFFICEID";
        public static string PARAMOEPRICE = "OEPRICE";
        public static string PARAMOEVolume = "OEVOLUME";
        public static string PARAMAUCTIONID = "AUCTIONID";
        public static string PARAMOESymbol = "OESYMBOL";
        public static string PARAMOESERIES = "OESERIES";
        public static string PARAMOEDESTINATION= "OEDESTINATION";

        public static string URL_ADD_ORDER = "ADD_ORDER";
        public static string URL_PREADD_AUCTION_ORDER = "PREADD_AUCTION_ORDER";

    }
}
