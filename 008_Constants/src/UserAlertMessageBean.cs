/*
 * Re-exposes the names of alert message rows from the SDK UserAlertMessageBean in the Constants
 * namespace. It adds a parameter count set by hand and one name, f_Groups, defined here as a
 * literal.
 */
namespace Constants
{
    /// <summary>
    /// Alert message column names, copied from IxbeLix.SDKAlgo.Constants.UserAlertMessageBean at
    /// type initialization. The fields are writable statics.
    /// </summary>
    public class UserAlertMessageBean
    {
        /// <summary>
        /// The SDK type is spelled out in full because, inside this class, the bare name
        /// UserAlertMessageBean means this class itself.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_Id;
        public static string f_UsId= IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_UsId;
        public static string f_UserName= IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_UserName;
        public static string f_ExchangeId= IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_ExchangeId;
        public static string f_SegmentId= IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_SegmentId;
        public static string f_MarketId= IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_MarketId;
        /// <summary>
        /// f_BuySell, f_MessageType and f_Message are plain names read from the SDK; this class
        /// stores no message content.
        /// </summary>
        public static string f_BuySell= IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_BuySell;
        public static string f_MessageType=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_MessageType;
        public static string f_Message=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_Message;
        public static string f_CreatedBy=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_CreatedBy;
        public static string f_CreatedAt=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_CreatedAt;
        public static string f_LastUpdatedBy=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_LastUpdatedAt;
        public static string f_Field1=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_Field1;
        public static string f_Field2=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_Field2;
        public static string f_Field3=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_Field3;
        public static string f_Field4=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_Field4;
        public static string f_RowState=IxbeLix.SDKAlgo.Constants.UserAlertMessageBean.f_RowState;

        /// <summary>
        /// The literal 16 is not counted from the names above, and f_Groups below is not read from
        /// the SDK.
        /// </summary>
        public static int NUMBER_OF_USERALERTMESSAGE_PARAMETERS=16;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string f_Groups = "Groups";
    }
}
