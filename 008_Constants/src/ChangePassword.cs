namespace Constants
{
    using System;

    /// <summary>
    /// This Class contains constants used for Change Password
    /// </summary>
    public class ChangePassword
    {
        public ChangePassword() { }

        public static String SERVLET_NAME_PASSWORD = ContantsStrings.SERVLET_NAME_PASSWORD;
        public static String SERVLET_NAME_TRANS_PASSWORD = ContantsStrings.SERVLET_NAME_TRANS_PASSWORD;
        public static String SERVLET_NAME_CHG_PASSWORD = ContantsStrings.SERVLET_NAME_CHG_PASSWORD;
        public static String OLD_PASSWORD = ContantsStrings.OLD_PASSWORD;
        public static String NEW_PASSWORD = ContantsStrings.NEW_PASSWORD;
        public static String CONFIRM_PASSWORD = ContantsStrings.CONFIRM_PASSWORD;
        public static String USERFLAG = ContantsStrings.USERFLAG;
        public static String securityFlag = "securityFlag";
    }
}
