namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The trade feed settings window.
    /// </summary>
    public partial class TradeFeedSettingsVM : BaseViewModel
    {
        private static TradeFeedSettingsVM instance;

        public static TradeFeedSettingsVM GetInstance => instance ?? (instance = new TradeFeedSettingsVM());
    }
}
