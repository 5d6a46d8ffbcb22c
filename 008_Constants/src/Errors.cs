namespace Constants
{
    /// <summary>
    /// The messages the market statistics screen shows when a choice is missing, and the caption
    /// of its row count.
    /// </summary>
    public class Errors
    {
        public const string MESSAGE_SELECT_ANY_EXCHANGE = "Please select an exchange.";
        public const string MESSAGE_SELECT_ANY_MARKET = "Please select a market.";
        public const string MESSAGE_NO_CONTRACT_SELECTED_FROM_SEARCH = "Please select a contract.";
        public const string MESSAGE_EQUITY_NOT_SELECTED_FROM_SEARCH = "Please select a security.";
        public const string MESSAGE_TEXT_TYPE = "Records: ";
    }
}
