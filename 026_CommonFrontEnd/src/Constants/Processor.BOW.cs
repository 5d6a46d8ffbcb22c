/*
 * Assigns the ints 1 and 2 to the NSE and ZALVITRO members and the int 1 to EQUITY, and nests
 * seven static classes of string tags under MessageTag, reached as
 * MessageTag.Order_Accepted_MsgTag.OrderAccepted and the like. Some tag values equal their member
 * names while others are spaced phrases, such as Full_MessageBox holding Full box, so the value
 * has to be read here rather than inferred from the name.
 */
namespace CommonFrontEnd.Processor.BOW
{
    /// <summary>
    /// Constants of BowProcessor.
    /// </summary>
    public static class Bow_ExchangeNamewithID
    {
        /// <summary>
        /// These are plain int constants rather than an enum, so any int is accepted where one is
        /// read; NSE's 1 equals Bow_MarketNamewithID.EQUITY's 1, and the compiler cannot tell them
        /// apart.
        /// </summary>
        public const int NSE = 1;
        public const int ZALVITRO = 2;
    }

    /// <summary>
    /// Constants of BowProcessor.
    /// </summary>
    public static class Bow_MarketNamewithID
    {
        public const int EQUITY = 1;
    }

    /// <summary>
    /// Texts and keys of BowProcessor.
    /// </summary>
    public static class MessageTag
    {
        /// <summary>
        /// Each of Full, Incremental and Specific has a _MessageBox twin whose value adds the word
        /// box, so the values of a pair never collide.
        /// </summary>
        public static class Market_Picture_Query_MessageTag
        {
            public const string Full = "Full";
            public const string Incremental = "Incremental";
            public const string Specific = "Specific";
            public const string Data = "Data";
            public const string Full_MessageBox = "Full box";
            public const string Incremental_MessageBox = "Incremental box";
            public const string Specific_MessageBox = "Specific box";
        }
        public static class ClntSrvRej_LogMessageTag
        {
            public const string PD1 = "PD1";
            public const string PD = "PD";
            public const string PersonalDownload_Emq = "PersonalDownload_Emq";
            public const string PD_PD1_Incremental = "PD_PD1_Incremental";
            public const string PD_PD1_Specific = "PD_PD1_Specific";
            public const string PD_PD1_Data = "PD_PD1_Data";
            public const string Connection_broadcast_server = "Connection_broadcast_server";
            /// <summary>
            /// These four values hold spaced phrases, unlike the underscored tags above them, so a
            /// guess shaped like a name, such as Network_error, misses.
            /// </summary>
            public const string NetworkError = "Network error";
            public const string ProxyFailure = "Proxy failure";
            public const string BroadcastError = "Broadcast error";
            public const string ContinueTrade = "Continue trade";
        }
        public static class Order_Accepted_MsgTag
        {
            public const string OrderAccepted = "Order accepted";
            public const string errorCodeBowOrder = "Error code bow order";
            public const string fullstop = "fullstop";
            public const string errorCodeBowBcast = "Error code bow bcast";
            public const string BowFailure = "Bow failure";
            public const string Show = "Show";
            public const string BowLastloggedin = "BowLastloggedin";
            public const string LastloggedinValue = "LastloggedinValue";
            public const string BowLastloggedinKey = "BowLastloggedinKey";
            /// <summary>
            /// comma holds the character itself, while fullstop above holds the word fullstop, so
            /// only comma can be used directly as a separator.
            /// </summary>
            public const string comma = ",";
            public const string Onlinetrading = "Online trading";
            public const string Pleasetryagain = "Pleasetryagain";
            public const string HIDE = "HIDE";
            public const string ChgPassSuccess = "Chg pass success";
            public const string APPLINE = "APPLINE";
            public const string ErrWhilechg = "ErrWhilechg";
        }
        public static class Generic_MessageTag
        {
            public const string NSE_EQUITY = "NSE equity";
            public const string Equal_Symbol = "Equal_Symbol";
        }
        public static class Online_BrokerResponseMsg
        {
            public const string ChgPassWordMSg = "Chg pass word M sg";
            public const string ChgGracePWD = "Chg grace PWD";
        }
        public static class Alert_messages
        {
            public const string Login_failure = "Login failure";
            public const string LogIn_Reg = "Log in reg";
            public const string LogIn_PAss = "Log in P ass";
        }
        public static class Backoffice_MessageBoxMessageTag
        {
            public const string OrderInProgress = "Order in progress";
            public const string BOW = "BOW";
        }
    }
}
