namespace CommonFrontEnd.Processor.Trade
{
    /// <summary>
    /// Constants of TraderTradeProcessOnlineTrade.
    /// </summary>
    public static class RejectReason
    {
        // The state under which BaseTradeProcessor.ProcessRawResponse processes an online trade.
        public const string Online_Trade = "ControllerOnline";
        public const string LimitsConsumed = "Limits consumed";
    }
}
