/*
 * Exchange and market code texts for the option chain, split between BxConstants and OMNet. Each
 * value is a plain string, so a comparison with == is an exact, case-sensitive match.
 */
namespace CommonFrontEnd.View.Option_Chain
{
    /// <summary>
    /// Constants of OptionChain.
    /// </summary>
    public static class BxConstants
    {
        public const string EXCHANGE_CODE_SEGMENT_NCM = "Exchange CODE segment NCM";
        public const string EXCHANGE_CODE_CM = "EXCHANGE_CODE_CM";
        public const string EXCHANGE_CODE_BM = "EXCHANGE_CODE_BM";
        /// <summary>
        /// The three MARKET_CODE values are different strings, so a switch over them can tell
        /// normal, future and option markets apart.
        /// </summary>
        public const string MARKET_CODE_NORMAL = "MARKET_CODE_NORMAL";
        public const string MARKET_CODE_FUTURE = "MARKET_CODE_FUTURE";
        public const string MARKET_CODE_OPTION = "MARKET_CODE_OPTION";
    }

    /// <summary>
    /// Constants of OptionChain.
    /// </summary>
    public static class OMNet
    {
        public const string EXCHANGE_CODE_SEGMENT_NBM = "Exchange CODE segment NBM";
    }
}
