/*
 * Holds only string constants; each value spells its member name exactly, case included, except
 * LTPV, whose value is LastTradedPrice. Being const, the values are copied into calling code at
 * compile time, so a changed value reaches callers only after they are rebuilt, and a typo in a
 * value makes lookups miss silently rather than fail to compile.
 */
namespace CommonFrontEnd.Model.Auction
{
    /// <summary>
    /// Constants of Auction_Pending_Model.
    /// </summary>
    public static class AucTrade_Model_Constants
    {
        public const string ExecutedQuantity = "ExecutedQuantity";
        public const string Rate = "Rate";
        public const string CutOff = "CutOff";
        public const string CutOffRate = "CutOffRate";
        public const string LTP = "LTP";
        /// <summary>
        /// LTP and LTPV are distinct keys: LTP holds LTP and LTPV holds LastTradedPrice, so a
        /// lookup by one never finds an entry stored under the other.
        /// </summary>
        public const string LTPV = "LastTradedPrice";
        public const string PercentagePremium = "PercentagePremium";
        /// <summary>
        /// The only member that starts lower case; under ordinal comparison, the default for string
        /// equality, PercentagePremiumInDouble would not match it.
        /// </summary>
        public const string percentagePremiumInDouble = "percentagePremiumInDouble";
        public const string RiskCategoryLevel = "RiskCategoryLevel";
        public const string Risk = "Risk";
        public const string PercentageOfferSpread = "PercentageOfferSpread";
        public const string Deviation = "Deviation";
        public const string Reply = "Reply";
        /// <summary>
        /// DeviationInDouble and Deviation are separate keys with different text, as are
        /// percentagePremiumInDouble and PercentagePremium.
        /// </summary>
        public const string DeviationInDouble = "DeviationInDouble";
        public const string Client = "Client";
        public const string OrderKey = "OrderKey";
        public const string Time = "Time";
        public const string Id = "Id";
        public const string RiskLevel = "RiskLevel";
        public const string TraderId_l = "TraderId_l";
        public const string ScripCode_l = "ScripCode_l";
        public const string OfferId_l = "OfferId_l";
        public const string Rate_l = "Rate_l";
        public const string Filler_l = "Filler_l";
        public const string TouchLineSel = "TouchLineSel";
        public const string ExecQty_l = "ExecQty_l";
        public const string Tag_l = "Tag_l";
        public const string Day_c = "Day_c";
        public const string Month_c = "Month_c";
        public const string Year_c = "Year_c";
        public const string Hour_c = "Hour_c";
        public const string Minute_c = "Minute_c";
        public const string Second_c = "Second_c";
        public const string Delvtype_ca = "Delvtype_ca";
        public const string ClientId_ca = "ClientId_ca";
        public const string NoticeNo = "NoticeNo";
        public const string Filler_c = "Filler_c";
        public const string AuctionNo_s = "AuctionNo_s";
        public const string ScripCode = "ScripCode";
        public const string Filler_s = "Filler_s";
        public const string ClientId = "ClientId";
        public const string ScripId = "ScripId";
        public const string RiskRefresh = "RiskRefresh";
        public const string OfferQuantity = "OfferQuantity";
    }
}
