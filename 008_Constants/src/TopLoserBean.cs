/*
 * Gives the top loser names and the list service name of the SDK TopLoserBean a place in the
 * Constants namespace. The members match TopGainerBean here except for three things: the spelling
 * of the token member, the name of the count and the name of the service. Code that handles both
 * lists therefore cannot use one member name for that token. The values come from a different SDK
 * class than the gainer copies, so two members spelled alike need not hold the same value.
 */
namespace Constants
{
    /// <summary>
    /// Mirrors IxbeLix.SDKAlgo.Constants.TopLoserBean field by field, taking each value when this
    /// class is first initialized. All members are public, static and writable, so a later
    /// assignment anywhere changes the value for every reader.
    /// </summary>
    public class TopLoserBean
    {
        /// <summary>
        /// The full qualification is needed because a bare TopLoserBean would resolve to this
        /// class. The initializer would then read the very field it is setting, and the field would
        /// stay null.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Id;
        public static string f_ExId = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_ExId;
        public static string f_SegmentId = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_SegmentId;
        public static string f_Market = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Market;
        public static string f_Token = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Token;
        public static string f_NseToken = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_NseToken;
        /// <summary>
        /// The spelling f_ZalvitroTtoken must stay exactly as in the SDK class, or this line no longer
        /// compiles against it.
        /// </summary>
        public static string f_ZalvitroTtoken = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_ZalvitroTtoken;
        public static string f_InstrumentName = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_InstrumentName;
        public static string f_Symbol = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Symbol;
        public static string f_Series = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Series;
        public static string f_ExpiryDate = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_ExpiryDate;
        public static string f_StrikePrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_StrikePrice;
        public static string f_OptionType = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_OptionType;
        public static string f_VolumeTradedToday = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_VolumeTradedToday;
        public static string f_ValueTradedToday = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_ValueTradedToday;
        public static string f_AverageTradePrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_AverageTradePrice;
        public static string f_LastTradePrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_LastTradePrice;
        public static string f_OpenPrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_OpenPrice;
        public static string f_ClosePrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_ClosePrice;
        public static string f_HighPrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_HighPrice;
        public static string f_LowPrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_LowPrice;
        public static string f_Day = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Day;
        /// <summary>
        /// f_PercentageChangeInPrice and the price and volume members above it share their member
        /// names with TopGainerBean. Code written against one class can switch to the other by
        /// changing only the class name, except for the token member.
        /// </summary>
        public static string f_PercentageChangeInPrice = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_PercentageChangeInPrice;
        public static string f_CreatedBy = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_CreatedBy;
        public static string f_CreatedAt = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_CreatedAt;
        public static string f_LastUpdatedBy = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_LastUpdatedAt;
        public static string f_Field1 = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Field1;
        public static string f_Field2 = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Field2;
        public static string f_Field3 = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Field3;
        public static string f_Field4 = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_Field4;
        public static string f_RowState = IxbeLix.SDKAlgo.Constants.TopLoserBean.f_RowState;
        
        /// <summary>
        /// The literal 31 is the same number as the gainer count. It has no link to the SDK or to
        /// the fields, so each copy has to be kept in step by hand.
        /// </summary>
        public static int NUMBER_OF_TOPLOSER_PARAMETERS = 31;

        /// <summary>
        /// By the time this or any other static field of the class is read, every initializer above
        /// has run, so all SDK members have already been read.
        /// </summary>
        public static string SERVLET_NAME_LIST_TOP_LOSERS = IxbeLix.SDKAlgo.Constants.TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS;
    }
}
