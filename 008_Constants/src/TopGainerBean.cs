/*
 * Re-exposes the top gainer names and the list service name of the SDK TopGainerBean in the
 * Constants namespace, so code there can read them without the SDK prefix. Every string member
 * reads the SDK member of the same name. The parameter count is the one literal this class owns.
 * No initializer reads another member of this class, so the order of the lines sets no dependency.
 */
namespace Constants
{
    /// <summary>
    /// Each column name is copied from the matching IxbeLix.SDKAlgo.Constants.TopGainerBean field
    /// when this class is first initialized. These fields are public and not readonly, so any code
    /// can overwrite them. If the source is reassigned later, the copy here keeps the value it took
    /// at initialization.
    /// </summary>
    public class TopGainerBean
    {
        /// <summary>
        /// The SDK class is written with its full namespace because, inside this class, the bare
        /// name TopGainerBean means this class itself. Each field would then read its own
        /// unassigned value and stay null.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Id;
        public static string f_ExId = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_ExId;
        public static string f_SegmentId = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_SegmentId;
        public static string f_Market = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Market;
        public static string f_Token = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Token;
        public static string f_NseToken = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_NseToken;
        public static string f_ZalvitroToken = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_ZalvitroToken;
        public static string f_InstrumentName = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_InstrumentName;
        public static string f_Symbol = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Symbol;
        public static string f_Series = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Series;
        public static string f_ExpiryDate = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_ExpiryDate;
        public static string f_StrikePrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_StrikePrice;
        public static string f_OptionType = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_OptionType;
        public static string f_VolumeTradedToday = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_VolumeTradedToday;
        public static string f_ValueTradedToday = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_ValueTradedToday;
        public static string f_AverageTradePrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_AverageTradePrice;
        public static string f_LastTradePrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_LastTradePrice;
        public static string f_OpenPrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_OpenPrice;
        public static string f_ClosePrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_ClosePrice;
        public static string f_HighPrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_HighPrice;
        public static string f_LowPrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_LowPrice;
        public static string f_Day = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Day;
        public static string f_PercentageChangeInPrice = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_PercentageChangeInPrice;
        /// <summary>
        /// CreatedBy, CreatedAt, LastUpdatedBy, LastUpdatedAt, Field1 to Field4 and RowState appear
        /// under the same member names in the other bean classes here. Each class reads them from
        /// its own SDK class, so the same member name need not hold the same value.
        /// </summary>
        public static string f_CreatedBy = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_CreatedBy;
        public static string f_CreatedAt = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_CreatedAt;
        public static string f_LastUpdatedBy = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_LastUpdatedAt;
        public static string f_Field1 = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Field1;
        public static string f_Field2 = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Field2;
        public static string f_Field3 = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Field3;
        public static string f_Field4 = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_Field4;
        public static string f_RowState = IxbeLix.SDKAlgo.Constants.TopGainerBean.f_RowState;

        /// <summary>
        /// The literal 31 is kept here rather than read from the SDK, and it is not counted from
        /// the fields above. Adding or removing a name leaves it at 31 until someone edits it by
        /// hand.
        /// </summary>
        public static int NUMBER_OF_TOPGAINER_PARAMETERS = 31;

        /// <summary>
        /// This is the only service name in the class, and it is read from the SDK like the field
        /// names.
        /// </summary>
        public static string SERVLET_NAME_LIST_TOP_GAINERS = IxbeLix.SDKAlgo.Constants.TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS;
    }
}
