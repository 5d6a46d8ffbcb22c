/*
 * Request names for broker operations and the keys a broker order request carries. Several keys
 * match strings in other classes, so a change here can break those matches.
 */
namespace Constants
{
    public class Brokers
    {
        public Brokers()
        {
        }

        public static string SERVLET_NAME_DELETE_BROKERS = "DELETE_BROKERS";
        public static string SERVLET_NAME_EDIT_BROKERS = "EDIT_BROKERS";
        /// <summary>
        /// PREEDIT has no underscore, unlike the PRE_EDIT names in the other classes.
        /// </summary>
        public static string SERVLET_NAME_PREEDIT_BROKERS = "PREEDIT_BROKERS";
        public static string SERVLET_NAME_ADD_BROKERS = "ADD_BROKERS";
        public static string SERVLET_NAME_LIST_BROKERS = "LIST_BROKERS";

        public static string f_UsLoginId = "USLOGINID";
        public static string f_AdminUsId = "ADMINUSID";
        public static string f_NseToken = "NSETOKEN";
        public static string f_ZalvitroToken = "BSETOKEN";
        public static string f_Token = "TOKEN";
        public static string f_Broker = "BROKER";
        public static string f_Exchange = "EXCHANGE";
        public static string f_Market = "MARKET";
        public static string f_Series = "SERIES";
        /// <summary>
        /// f_Symbol holds "BM_SYMBOL", the same as BroadcastMessageBean.f_Symbol. f_Volume and
        /// f_Price below hold OEVOLUME and OEPRICE, as AuctionConstants does.
        /// </summary>
        public static string f_Symbol = "BM_SYMBOL";
        public static string f_Segment = "SEGMENT";
        public static string f_InstrumentType = "INSTRUMENTTYPE";
        public static string f_Product = "PRODUCT";
        public static string f_BuySellIndicator = "BUYSELLINDICATOR";
        public static string f_Volume = "OEVOLUME";
        public static string f_Price = "OEPRICE";
        public static string f_SpreadToken = "SPREADTOKEN";

    }
}
