namespace CommonFrontEnd.Processor.Trade
{
    /// <summary>
    /// Constants of TraderTradeProcessOnlineTrade.
    /// </summary>
    public static class RejectReason
    {
        public const string Online_Trade = "Online_Trade";
        public const string LimitsConsumed = "Limits consumed";
    }
}
