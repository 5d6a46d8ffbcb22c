using System;

namespace Constants
{
    /// <summary>
    /// Field names and paths for a user's DP account records.
    /// </summary>
    public class UserDPBean
    {
        public UserDPBean()
        {
        }

        
        public static string f_DpId = "DpId";

        /// <summary>
        /// Unlike the other fields here, these two have no f_ prefix.
        /// </summary>
        public static string DPAccountNumber = "DPAccountNumber";
        public static string DPSystem = "DPSystem";

        public static String URL_LIST_DP = "/UserManager/listUserDp";

        public static String URL_PRE_EDIT_DP = "/UserManager/preEditUserDp";
        public static String URL_EDIT_DP = "/UserManager/editUserDp";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String DOWNLOAD_DATE = "DOWNLOAD_DATE";
    }
}
