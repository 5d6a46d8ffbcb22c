namespace Constants
{
    using System;

    /// <summary>
    /// This Class contains constants used for Change Password
    /// </summary>
    public class ChangePassword
    {
        public ChangePassword() { }

        public static string SERVLET_NAME_PASSWORD = ContantsStrings.SERVLET_NAME_PASSWORD;
        public static string SERVLET_NAME_TRANS_PASSWORD = ContantsStrings.SERVLET_NAME_TRANS_PASSWORD;
        public static string SERVLET_NAME_CHG_PASSWORD = ContantsStrings.SERVLET_NAME_CHG_PASSWORD;
        public static string OLD_PASSWORD = ContantsStrings.OLD_PASSWORD;
        public static string NEW_PASSWORD = ContantsStrings.NEW_PASSWORD;
        public static string CONFIRM_PASSWORD = ContantsStrings.CONFIRM_PASSWORD;
        public static string USERFLAG = ContantsStrings.USERFLAG;
        public static string securityFlag = "securityFlag";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string MEMBER = "MEMBER";
    }
}
