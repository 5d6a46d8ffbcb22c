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
        public const string MESSAGE_ORDER_STREAM = "O";
        // The other codes the main window and the multi-leg watch compare or send; no code of
        // theirs is known here, so each is a placeholder made from its own name.
        public const string MESSAGE_MARGIN_POSITION = nameof(MESSAGE_MARGIN_POSITION);
        public const string USER_DEPOSIT_CHANGED = nameof(USER_DEPOSIT_CHANGED);
        public const string USER_DEPOSIT_REMOVED = nameof(USER_DEPOSIT_REMOVED);
        public const string MESSAGE_ADMIN_STREAM = nameof(MESSAGE_ADMIN_STREAM);
        public const string MESSAGE_LOGOUT_TEXT = nameof(MESSAGE_LOGOUT_TEXT);
        public const string MARKET_WISE_PRICE_BAND_MESSAGE = nameof(MARKET_WISE_PRICE_BAND_MESSAGE);
        public const string FO_MARKET_WISE_OPEN_HIGH_LOW_CLOSE_MESSAGE = nameof(FO_MARKET_WISE_OPEN_HIGH_LOW_CLOSE_MESSAGE);
        public const string MARKET_SPECIFIC_MESSAGE = nameof(MARKET_SPECIFIC_MESSAGE);
        public const string MESSAGE_CODE_ADMIN = nameof(MESSAGE_CODE_ADMIN);
        public const string MESSAGE_INDEX_TEXT = nameof(MESSAGE_INDEX_TEXT);
        public const string MESSAGE_OUT_MARKET_WATCH_TEXT = nameof(MESSAGE_OUT_MARKET_WATCH_TEXT);
    }
}
