namespace Constants
{
    /// <summary>
    /// The order constants that the main program's order books (the bulk order modification book, the order book, the key map view)
    /// read and the class does not hold: each is a placeholder text made from its own name.
    /// </summary>
    public partial class OrderConstants
    {
        public static string MODIFYNULLSELECTION = nameof(MODIFYNULLSELECTION);
        public static string CANCEL_EMPTY_ROW = nameof(CANCEL_EMPTY_ROW);
        public static string CANCELORDER = nameof(CANCELORDER);
        public static string CANCELALLNULLSELECTION = nameof(CANCELALLNULLSELECTION);
        public static string CANCEL_ENTIRE_LIST = nameof(CANCEL_ENTIRE_LIST);
        public static string COUNT_PREFIX = nameof(COUNT_PREFIX);
        public static string NO_SELECTION = nameof(NO_SELECTION);
        public static string SEARCH = nameof(SEARCH);
        public static string SEARCH_FINISHED_AT = nameof(SEARCH_FINISHED_AT);
        public static string OE_APPOWNEDLOT = nameof(OE_APPOWNEDLOT);
        // The pro-client indicator of an order row is General's; the other indicator and the
        // client type of a pro order are placeholders.
        public static string PRO_VALUE = General.PRO_VALUE;
        public static string NO_PRO_VALUE = nameof(NO_PRO_VALUE);
        public static string CL = nameof(CL);
    }

    /// <summary>The order servlet and field names of the bulk order modification book.</summary>
    public partial class Orders
    {
        public static string ORDER_ID = nameof(ORDER_ID);
        public static string APPROVE_REJECT_NEGO_SERVLET_NAME = nameof(APPROVE_REJECT_NEGO_SERVLET_NAME);
    }

    /// <summary>The codes of the order and trade stream messages, as the local store's message reader knows them.</summary>
    public static partial class MessageIdentifiers
    {
        public const string MESSAGE_TRADE_STREAM = "T";
        // A code the multi-leg watch sends; no code of it is known here, so it is a placeholder
        // made from its own name.
        public const string MESSAGE_OUT_MARKET_WATCH_TEXT = nameof(MESSAGE_OUT_MARKET_WATCH_TEXT);
    }
}
