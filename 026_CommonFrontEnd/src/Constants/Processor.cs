/*
 * Holds string constants plus BP_IARF4, an expression-bodied method that returns the same literal
 * on every call, so callers write BP_IARF4() with parentheses, and, not being const, it cannot
 * appear in a switch case label or an attribute.
 */
namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// Texts and keys of ReturnOrderUMS, AuctionLoginReply.
    /// </summary>
    public static class ResourceStrings
    {
        public static string BP_IARF4() => "Bp iarf4";
        public const string NEW_ORDER_REQ = "NEW_ORDER_REQ";
        public const string ORDER_LOG_INDEX = "Order log index";
        public const string CONST_FO = "CONST_FO";
        public const string SPACE = " ";
        public const string CONST_REMAIN = "CONST_REMAIN";
        public const string CONST_FULLSTOP = "CONST_FULLSTOP";
        public const string CONST_CLIENT = "CONST_CLIENT";
        public const string BO_STOPLOSS = "BO stoploss";
        public const string MSG_REASON_BRE = "Reason BRE";
        public const string MSG_REASON_CM = "Reason CM";
        public const string STOP_ORDER_TYPE = "STOP_ORDER_TYPE";
    }
}
