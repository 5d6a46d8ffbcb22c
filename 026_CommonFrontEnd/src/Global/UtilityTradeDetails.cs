namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The trade state that the trade processors set and the trade log reads: on while an online
    /// (live) trade is processed, off after the trades of a personal download.
    /// </summary>
    public static class UtilityTradeDetails
    {
        public static bool Onlinetrade { get; set; }
    }
}
