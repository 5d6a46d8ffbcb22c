namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The admin trade (saudas) view: the flags that the back-office and auction processors read and set.
    /// </summary>
    public partial class AdminTradeViewVM : BaseViewModel
    {
        private static AdminTradeViewVM instance;

        public static AdminTradeViewVM GetInstance => instance ?? (instance = new AdminTradeViewVM());

        /// <summary>
        /// On while the back-office trades are being synchronised; the personal download steps
        /// and their failure prompts are then skipped.
        /// </summary>
        public static bool BowTradeSyncFlag { get; set; }

        /// <summary>
        /// Off while the auction broadcast registration is pending or the auction side is connected.
        /// </summary>
        public static bool btnAuctionConnectEnability { get; set; } = true;
    }
}
