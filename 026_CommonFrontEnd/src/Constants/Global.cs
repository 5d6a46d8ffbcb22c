/*
 * Holds string constants only: back- and fore-color keys for the ZALVITRO_ and NSE_ prefixes, and
 * order, quantity and price keys for the ask and bid sides, whose values are shortened forms such
 * as AskOrd.
 */
namespace CommonFrontEnd.Global
{
    /// <summary>
    /// Constants of AskModel, BidModel.
    /// </summary>
    public static class MBPConstants
    {
        public const string ZALVITRO_BACKCOLOR = "ZALVITROBackColor";
        public const string NSE_BACKCOLOR = "NSEBackColor";
        public const string ZALVITRO_FORECOLOR = "ZALVITROForeColor";
        public const string NSE_FORECOLOR = "NSEForeColor";
        public const string ASK_ORDERS = "AskOrd";
        public const string ASK_QTY = "AskQty";
        public const string ASK_PRICE = "AskPrice";
        public const string BID_ORDERS = "BidOrd";
        public const string BID_QTY = "BidQty";
        public const string BID_PRICE = "BidPrice";
    }
}
