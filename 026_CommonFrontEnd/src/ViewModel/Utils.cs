namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Windows of the front end that a host opens once and keeps.
    /// </summary>
    public static class Utils
    {
        /// <summary>The consolidated market-by-price window; null until it is opened.</summary>
        public static View.ConsolidatedMBP.ConsolidatedMBP ConsMBPWindow;
    }
}
