namespace Constants
{
    using System;

    /// <summary>The messages the contract screens log when a load or sort fails.</summary>
    public class Messages
    {
        public static String COULD_NOT_LOAD_CONTRACT_DETAILS = "Could not load the contract details: ";
        public static String COULD_NOT_LOAD_DATA_INTO_CONTRACTS = "Could not load the data into the contracts: ";
        public static String COULD_NOT_LOAD_SECURITY_DETAILS = "Could not load the security details: ";
        public static String COULDNOT_SORT = "Could not sort: ";
        public static String NO_RECORDS_FOUND = "No records found.";
        public static String NO_SELECTED_ITEM_MODIFY = "Select an item to modify";
        // The names under which the main window keeps its book windows, and its messages.
        public const String frmOrderBook = "frmListOrders";
        public const String frmTradeBook = "frmListTrades";
        public const String frmNetPosition = "frmListNetPosition";
        public const String frmMarketWatchNetPosition = "frmListNetPosition_TradeWise";
        public const String frmCombined_MBP = "frmCombinedMBP";
        public const String frmActivityLog = "frmListActivityLog";
        public const String frmMarketByPrice = "frmMarketByPrice";
        public const String frmOrderExecutionSummary = "frmOrderExecutionSummary";
        public const String frmUserStocks = "frmUserStocks";
        public const String MESSAGE_TRUE = "TRUE";
        public const String SELECT_ITEM = "Select an item.";
        public const String MSG_NOT_NEGOTIATING = "The order is not being negotiated.";
        public const String MSG_INVALID_COL_HEADER = "The column header is not valid.";
        public const String MSG_MODIFY_CANCEL_SENT = "The modification or cancellation has been sent.";
        public const String LOG_LIST_FUNDS_ERROR = "Error listing funds: ";
        public const String INVALID_LOCAL_REF_NO = "The local reference number is not valid.";
        public const String FONT_READING_ERROR = "The font settings could not be read: ";
    }

    /// <summary>The request of the scrip master record.</summary>
    public class QueryKeyWords
    {
        public static String dsScripMaster = "dsScripMaster";
    }

    /// <summary>The field of the scrip master request that carries the token.</summary>
    public class NSEScripMaster
    {
        public static String MasterToken = "MasterToken";
    }
}
