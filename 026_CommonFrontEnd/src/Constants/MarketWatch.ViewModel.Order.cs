/*
 * Spreads short string tokens over four static classes with no logic; every value equals its
 * member name except STR_MWP, which holds MWP, so the constant and the literal give the same text.
 */
namespace MarketWatch.ViewModel.Order
{
    /// <summary>
    /// Constants of StopLossOrderViewModel.
    /// </summary>
    public static class CMMiscDictionary
    {
        public const string STR_MWP = "MWP";
    }

    /// <summary>
    /// Constants of StopLossOrderViewModel.
    /// </summary>
    public static class MiscDictionary
    {
        public const string CUR_SEGMENT = "CUR_SEGMENT";
        public const string Y_FLAG = "Y_FLAG";
        public const string GFN = "GFN";
        public const string CP = "CP";
        public const string PROCEED = "PROCEED";
    }

    /// <summary>
    /// Constants of StopLossOrderViewModel.
    /// </summary>
    public static class OrderValidations
    {
        /// <summary>
        /// Values are upper case, and .NET string equality is case-sensitive by default, so
        /// Securities would not equal SECURITIES.
        /// </summary>
        public const string SECURITIES = "SECURITIES";
        public const string CURRENCY = "CURRENCY";
        public const string FUTURES = "FUTURES";
        public const string COMMODITIES = "COMMODITIES";
        public const string NSE = "NSE";
    }

    /// <summary>
    /// Constants of StopLossOrderViewModel.
    /// </summary>
    public static class ReportTypes
    {
        public const string WND = "WND";
    }
}
