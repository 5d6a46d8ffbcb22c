/*
 * Pairs the string names of alert condition kinds, read from the SDK UserAlertDetailBean, with
 * integer codes that this class sets itself. Price types, comparison types and value types each
 * have their own codes starting at 1, so a code has meaning only together with its kind. Nothing
 * links a string to its code except the shared member name, so changing one does not change the
 * other.
 */
namespace Constants
{
    /// <summary>
    /// Alert condition column names and codes. String names come from
    /// IxbeLix.SDKAlgo.Constants.UserAlertDetailBean. The integer codes are literals defined here,
    /// so the SDK does not supply them.
    /// </summary>
    public class UserAlertDetailBean
    {
        /// <summary>
        /// The full SDK path keeps the name from binding to this class, whose unassigned fields
        /// would otherwise be read and stay null.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Id;
        public static string f_UaId = IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_UaId;
        public static string f_PriceType= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_PriceType;
        public static string f_Type= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Type;
        public static string f_ValueType= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_ValueType;
        public static string f_Value= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Value;
        public static string f_Count= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Count;
        public static string f_LastSentTime= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_LastSentTime;
        public static string f_CreatedBy= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_CreatedBy;
        public static string f_CreatedAt= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_CreatedAt;
        public static string f_LastUpdatedBy= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_LastUpdatedAt;
        public static string f_Field1= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Field1;
        public static string f_Field2= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Field2;
        public static string f_Field3= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Field3;
        public static string f_Field4= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_Field4;
        public static string f_RowState= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.f_RowState;
  
        public static int NUMBER_OF_USERALERTDETAIL_PARAMETERS= 17;
  
        /// <summary>
        /// Eleven price type strings come from the SDK. Each has an integer partner below, named
        /// the same with _VALUE added.
        /// </summary>
        public static string PRICETYPE_LTP= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_LTP;
        public static string PRICETYPE_LTPCHANGE= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_LTPCHANGE;
        public static string PRICETYPE_MBPBUY= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_MBPBUY;
        public static string PRICETYPE_MBPSELL= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_MBPSELL;
        public static string PRICETYPE_ARBITRAG= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_ARBITRAG;
        public static string PRICETYPE_TRADEVOLUME= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUME;
        public static string PRICETYPE_LOWERCIRCUIT= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT;
        public static string PRICETYPE_UPPERCIRCUIT= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT;
        public static string PRICETYPE_INDEX= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_INDEX;
        public static string PRICETYPE_INDEXCHANGE= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE;
        public static string PRICETYPE_TRADEVOLUMEVALUE= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE;

        /// <summary>
        /// Codes 1 to 11 follow the order of the strings above; for example, PRICETYPE_INDEX is
        /// ninth and PRICETYPE_INDEX_VALUE is 9.
        /// </summary>
        public static int PRICETYPE_LTP_VALUE= 1;
        public static int PRICETYPE_LTPCHANGE_VALUE= 2;
        public static int PRICETYPE_MBPBUY_VALUE= 3;
        public static int PRICETYPE_MBPSELL_VALUE= 4;
        public static int PRICETYPE_ARBITRAG_VALUE= 5;
        public static int PRICETYPE_TRADEVOLUME_VALUE= 6;
        public static int PRICETYPE_LOWERCIRCUIT_VALUE= 7;
        public static int PRICETYPE_UPPERCIRCUIT_VALUE= 8;
        public static int PRICETYPE_INDEX_VALUE= 9;
        public static int PRICETYPE_INDEXCHANGE_VALUE= 10;
        public static int PRICETYPE_TRADEVOLUMEVALUE_VALUE= 11;
        /// <summary>
        /// The three _PERCENTAGE_ codes 12 to 14 have no string partner in this class. They are not
        /// the base code plus a fixed offset: LTPCHANGE 2, ARBITRAG 5 and INDEXCHANGE 10 go with
        /// 12, 13 and 14.
        /// </summary>
        public static int PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE= 12;
        public static int PRICETYPE_ARBITRAG_PERCENTAGE_VALUE= 13;
        public static int PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE= 14;

        /// <summary>
        /// Comparison codes restart at 1, so TYPE_GREATER_EQUAL_VALUE and PRICETYPE_LTP_VALUE are
        /// both 1. An integer alone does not say which set it came from.
        /// </summary>
        public static int TYPE_GREATER_EQUAL_VALUE= 1;
        public static int TYPE_LESS_EQUAL_VALUE= 2;
        public static int TYPE_EQUAL_VALUE= 3;
        public static int TYPE_RANGE_VALUE= 4;

        /// <summary>
        /// The four comparison strings are read from the SDK and match the codes above by name
        /// only.
        /// </summary>
        public static string TYPE_GREATER_EQUAL= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.TYPE_GREATER_EQUAL;
        public static string TYPE_LESS_EQUAL= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.TYPE_LESS_EQUAL;
        public static string TYPE_EQUAL= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.TYPE_EQUAL;
        public static string TYPE_RANGE= IxbeLix.SDKAlgo.Constants.UserAlertDetailBean.TYPE_RANGE;

        /// <summary>
        /// Value type codes also start at 1, and VALUE_TYPE_AMOUNT and VALUE_TYPE_PERCENTAGE have
        /// no string partners here.
        /// </summary>
        public static int VALUE_TYPE_AMOUNT= 1;
        public static int VALUE_TYPE_PERCENTAGE= 2;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string PRICE_LAST_PRICE = "PRICE_LAST_PRICE";
    }
}
