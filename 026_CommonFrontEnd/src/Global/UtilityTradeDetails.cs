namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The trade screens' state: which of them the main window asked to load, the trade book's chosen
    /// view, and the trade state that the trade processors set and the trade log reads: on while an
    /// online (live) trade is processed, off after the trades of a personal download.
    /// </summary>
    public class UtilityTradeDetails
    {
        private static readonly UtilityTradeDetails instance = new UtilityTradeDetails();

        public static UtilityTradeDetails GetInstance => instance;

        public static bool Onlinetrade { get; set; }

        public bool Load_NetPositionScripWise { get; set; }
        public bool Load_NetPositionClientWise { get; set; }
        public bool LoadManual_SaudasWindow { get; set; }
        public int SelectedID { get; set; }
    }
}
