using CommonFrontEnd.Common;

namespace CommonFrontEnd.ViewModel.ConsolidatedMBP
{
    /// <summary>
    /// Texts of ConsolidatedMBPVM: the exchanges of a depth record (the ids its models carry), the
    /// markets it offers and the window title.
    /// </summary>
    internal static class MarketWatch
    {
        public static readonly string Exchange_ZALVITRO = BowConstants.EX_ZALVITRO_VALUE.ToString();
        public static readonly string Exchange_NSE = BowConstants.EX_NSE_VALUE.ToString();
        public const string Market_Equity = BowConstants.MKT_EQUITY;
        public const string Market_Currency = BowConstants.MKT_CURRENCY;
        public const string ConsolidatedMBPTitle = "ConsolidatedMBPTitle";
    }
}
