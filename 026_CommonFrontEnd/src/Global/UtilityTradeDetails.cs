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
        private bool loadManualSaudasWindow;

        /// <summary>
        /// Set by the trade book's menu (Saudas): the trade book window (Saudas_Admin) opens and
        /// lists the trade memory, and clears it.
        /// </summary>
        public bool LoadManual_SaudasWindow
        {
            get { return loadManualSaudasWindow; }
            set
            {
                loadManualSaudasWindow = value;
                if (value)
                    View.Trade.Saudas_Admin.ShowTradeBook();
            }
        }
        public int SelectedID { get; set; }
    }
}
