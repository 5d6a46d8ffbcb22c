using CommonFrontEnd.Global;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// View model of the stop-loss order entry window (View.Order.StopLossOrderEntry), one for
    /// the program, so the entry survives closing and opening the window. Its market protection
    /// fields start from the user's market protection setting, and the main window sets them back
    /// to it when it shows the window again.
    /// </summary>
    public class StopLossOrderVM : BaseViewModel
    {
        private static StopLossOrderVM instance;

        public static StopLossOrderVM GetInstance => instance ?? (instance = new StopLossOrderVM());

        private StopLossOrderVM()
        {
            txtMarketProtection = UtilityOrderDetails.GETInstance.MktProtection;
            txtMarketProtectionApply = UtilityOrderDetails.GETInstance.MktProtection;
        }

        private string marketProtection;
        /// <summary>The market protection percentage of the order being entered.</summary>
        public string txtMarketProtection
        {
            get { return marketProtection; }
            set { marketProtection = value; NotifyPropertyChanged(nameof(txtMarketProtection)); }
        }

        private string marketProtectionApply;
        /// <summary>The market protection percentage applied to the stop-loss orders listed.</summary>
        public string txtMarketProtectionApply
        {
            get { return marketProtectionApply; }
            set { marketProtectionApply = value; NotifyPropertyChanged(nameof(txtMarketProtectionApply)); }
        }
    }
}
