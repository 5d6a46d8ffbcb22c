namespace CommonFrontEnd.Global
{
    /// <summary>
    /// The trade screens' state: which of them the main window asked to load, the trade book's chosen
    /// view, and whether the trades arriving are online trades (not a download).
    /// </summary>
    public class UtilityTradeDetails
    {
        private static readonly UtilityTradeDetails instance = new UtilityTradeDetails();

        public static UtilityTradeDetails GetInstance => instance;

        public static bool Onlinetrade;

        public bool Load_NetPositionScripWise { get; set; }
        public bool Load_NetPositionClientWise { get; set; }
        public bool LoadManual_SaudasWindow { get; set; }
        public int SelectedID { get; set; }
    }
}
