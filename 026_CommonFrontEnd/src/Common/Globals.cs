namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The login session's state read under this name (Globals.GETInstance.MemberId, kept once in
    /// SIngletonClass), and which of the broadcast windows (news, session, VaR, open interest) the main
    /// window has opened.
    /// </summary>
    public class Globals : SharedMemories.SIngletonClass
    {
        public static bool NewsWindowOpen;
        public static bool SessionWindowOpen;
        public static bool VarWindowOpen;
        public static bool IsOiWindowOPen;
    }
}
