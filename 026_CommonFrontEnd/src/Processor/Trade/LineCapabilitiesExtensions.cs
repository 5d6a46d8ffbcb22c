using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.Processor.Trade
{
    /// <summary>
    /// The log a trade of a gateway line is written to: trades go to the trade log, as the
    /// other trade processors write them.
    /// </summary>
    public static class LineCapabilitiesExtensions
    {
        public static string More(this LineCapabilities lineCapabilities)
        {
            return "Trade";
        }
    }
}
