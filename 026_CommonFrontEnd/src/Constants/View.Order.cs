/*
 * Column keys and filter texts for a pending-order grid, plus one digit pattern. Most column
 * entries come in pairs, a COL_ key and a plain key such as COL_ORDER_DATE and ORDER_DATE, and ALL
 * is a filter text.
 */
namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Constants of PendingOrderClassic.
    /// </summary>
    public static class Constant
    {
        /// <summary>
        /// The pattern has no anchors, so it matches any run of one or more ASCII digits inside a
        /// longer text. Regex.IsMatch("a12b", pattern) is true and Regex.Match returns "12", while
        /// a text with no digit does not match.
        /// </summary>
        public const string assifnIntegerPattern = "[0-9]+";
        public const string ALL = "ALL";
        public const string COL_ORDER_STATE = "COL_ORDER_STATE";
        public const string ORDER_STATE = "ORDER_STATE";
        public const string COL_ORDER_DATE = "COL_ORDER_DATE";
        public const string ORDER_DATE = "ORDER_DATE";
        public const string COL_MOD_DATE = "COL_MOD_DATE";
        public const string MOD_DATE = "MOD_DATE";
        public const string COL_SECURITY_CODE = "COL_SECURITY_CODE";
        public const string COL_SERIES = "COL_SERIES";
        public const string SERIES = "SERIES";
        public const string COL_MOD_TIME = "COL_MOD_TIME";
        public const string MOD_TIME = "MOD_TIME";
        public const string COL_ORDER_TIME = "COL_ORDER_TIME";
        public const string SECURITY_CODE = "SECURITY_CODE";
        public const string COL_SOURCE = "COL_SOURCE";
        public const string COL_ACCOUNT = "COL_ACCOUNT";
        public const string ACCOUNT = "ACCOUNT";
        public const string COL_COM_CODE = "COL_COM_CODE";
        public const string COL_SHORT_NAME = "COL_SHORT_NAME";
        public const string SPL_SECURITY_CODE = "SPL_SECURITY_CODE";
        public const string COL_EXCHANGE = "COL_EXCHANGE";
        public const string COL_MARKET_TYPE = "COL_MARKET_TYPE";
        public const string COL_ON_BEHALF_OF = "COL ON behalf OF";
        public const string ON_BEHALF_OF = "ON_BEHALF_OF";
        public const string COL_BROKER = "COL_BROKER";
        public const string BROKER = "BROKER";
        public const string COL_SYMBOL = "COL_SYMBOL";
        public const string SYMBOL = "SYMBOL";
        public const string EMPTY = "";
    }
}
