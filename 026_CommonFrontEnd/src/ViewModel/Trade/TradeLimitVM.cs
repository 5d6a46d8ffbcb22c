namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The trade limits window.
    /// </summary>
    public partial class TradeLimitVM : BaseViewModel
    {
        private static TradeLimitVM instance;

        public static TradeLimitVM GetInstance => instance ?? (instance = new TradeLimitVM());
    }
}
