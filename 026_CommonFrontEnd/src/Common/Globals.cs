namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Which of the broadcast windows (news, session, VaR, open interest) the main window has opened.
    /// </summary>
    public static class Globals
    {
        public static bool NewsWindowOpen;
        public static bool SessionWindowOpen;
        public static bool VarWindowOpen;
        public static bool IsOiWindowOPen;
    }
}
