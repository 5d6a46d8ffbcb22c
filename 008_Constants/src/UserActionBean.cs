/*
 * Re-exposes the user action names and the view and edit service names of the SDK UserActionBean
 * in the Constants namespace. The parameter count is the one literal defined here.
 */
namespace Constants
{
    /// <summary>
    /// User action column names, copied from IxbeLix.SDKAlgo.Constants.UserActionBean at type
    /// initialization. They are public writable statics.
    /// </summary>
    public class UserActionBean
    {
        /// <summary>
        /// The first four names, f_CId, f_CUsId, f_CAcId and f_CGrant, carry a C prefix that
        /// matches the SDK member names they read. The audit names after them do not have it.
        /// </summary>
        public static string f_CId =IxbeLix.SDKAlgo.Constants.UserActionBean.f_CId;
        public static string f_CUsId = IxbeLix.SDKAlgo.Constants.UserActionBean.f_CUsId;
        public static string f_CAcId= IxbeLix.SDKAlgo.Constants.UserActionBean.f_CAcId;
        public static string f_CGrant= IxbeLix.SDKAlgo.Constants.UserActionBean.f_CGrant;
        public static string f_CreatedAt=IxbeLix.SDKAlgo.Constants.UserActionBean.f_CreatedAt;
        public static string f_CreatedBy=IxbeLix.SDKAlgo.Constants.UserActionBean.f_CreatedBy;
        public static string f_LastUpdatedAt=IxbeLix.SDKAlgo.Constants.UserActionBean.f_LastUpdatedAt;
        public static string f_LastUpdatedBy=IxbeLix.SDKAlgo.Constants.UserActionBean.f_LastUpdatedBy;
        public static string f_Field1=IxbeLix.SDKAlgo.Constants.UserActionBean.f_Field1;
        public static string f_Field2=IxbeLix.SDKAlgo.Constants.UserActionBean.f_Field2;
        public static string f_Field3=IxbeLix.SDKAlgo.Constants.UserActionBean.f_Field3;
        public static string f_Field4=IxbeLix.SDKAlgo.Constants.UserActionBean.f_Field4;
        public static string f_RowState=IxbeLix.SDKAlgo.Constants.UserActionBean.f_RowState;

        /// <summary>
        /// The literal 13 is set by hand and does not follow the member list.
        /// </summary>
        public static int NUMBER_OF_USERACTION_PARAMETERS=13;

        public static string SERVLET_VIEW_USERACTIONS=IxbeLix.SDKAlgo.Constants.UserActionBean.SERVLET_VIEW_USERACTIONS;
        public static string SERVLET_EDIT_USERACTIONS=IxbeLix.SDKAlgo.Constants.UserActionBean.SERVLET_EDIT_USERACTIONS;
    
    }
}
