/*
 * Re-exposes the names of a user's price alert and the alert service names of the SDK
 * UserAlertBean in the Constants namespace. Every string member reads the SDK member of the same
 * name during type initialization, and the parameter count is the only literal. Several members,
 * such as f_PriceType, f_Type, f_ValueType, f_Value, f_Count and f_LastSentTime, have namesakes in
 * UserAlertDetailBean. The two classes read different SDK classes, so their strings are not bound
 * to match.
 */
namespace Constants
{
    /// <summary>
    /// Price alert column names, copied from IxbeLix.SDKAlgo.Constants.UserAlertBean when this
    /// class is first initialized. Each field is public and not readonly, so a later assignment
    /// changes it for every caller but leaves the SDK value untouched.
    /// </summary>
    public class UserAlertBean
    {
        /// <summary>
        /// The full SDK path is required because, inside this class, a bare UserAlertBean would
        /// refer to the class being initialized. Each field would then copy its own null.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Id;
        public static string f_UsId = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_UsId; 
        public static string f_ExId = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_ExId;
        public static string f_SegmentId= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_SegmentId;
        public static string f_Token = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Token; 
        public static string f_NseToken = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_NseToken;
        public static string f_ZalvitroToken = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_ZalvitroToken;
        public static string f_Symbol = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Symbol;
        public static string f_Series= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Series;
        public static string f_InstrumentName= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_InstrumentName;
        public static string f_ExpiryDate= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_ExpiryDate;
        public static string f_StrikePrice = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_StrikePrice;
        public static string f_OptionType= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_OptionType;
        public static string f_IndexName = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_IndexName;
        public static string f_PriceType= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_PriceType;
        public static string f_Type= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Type;
        public static string f_ValueType= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_ValueType;
        public static string f_Value= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Value;
        public static string f_Count= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Count;
        /// <summary>
        /// f_ValidUpTo through f_LastSentTime are names only; this class stores no alert state.
        /// </summary>
        public static string f_ValidUpTo= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_ValidUpTo;
        public static string f_Active= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Active;
        public static string f_Interval= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Interval;
        public static string f_LastSentTime = IxbeLix.SDKAlgo.Constants.UserAlertBean.f_LastSentTime;
        public static string f_CreatedBy= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_CreatedBy;
        public static string f_CreatedAt= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_CreatedAt;
        public static string f_LastUpdatedBy= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_LastUpdatedAt;
        public static string f_Field1= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Field1;
        public static string f_Field2= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Field2;
        public static string f_Field3= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Field3;
        public static string f_Field4= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_Field4;
        public static string f_RowState= IxbeLix.SDKAlgo.Constants.UserAlertBean.f_RowState;

        /// <summary>
        /// The literal 32 belongs to this class and is derived from neither the SDK nor the fields
        /// above.
        /// </summary>
        public static int NUMBER_OF_USERALERT_PARAMETERS= 32;

        /// <summary>
        /// The six service names run list, pre-add, add, pre-edit, edit and delete, each read from
        /// the SDK member of the same name.
        /// </summary>
        public static string SERVLET_LIST_USERALERTS=IxbeLix.SDKAlgo.Constants.UserAlertBean.SERVLET_LIST_USERALERTS;
        public static string SERVLET_PREADD_USERALERT= IxbeLix.SDKAlgo.Constants.UserAlertBean.SERVLET_PREADD_USERALERT;
        public static string SERVLET_ADD_USERALERT= IxbeLix.SDKAlgo.Constants.UserAlertBean.SERVLET_ADD_USERALERT;
        public static string SERVLET_PREEDIT_USERALERT= IxbeLix.SDKAlgo.Constants.UserAlertBean.SERVLET_PREEDIT_USERALERT;
        public static string SERVLET_EDIT_USERALERT= IxbeLix.SDKAlgo.Constants.UserAlertBean.SERVLET_EDIT_USERALERT;
        public static string SERVLET_DELETE_USERALERT=IxbeLix.SDKAlgo.Constants.UserAlertBean.SERVLET_DELETE_USERALERT;
      }
}
