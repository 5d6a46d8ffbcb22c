using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.ViewModel.Alerts;
using System.Collections.ObjectModel;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.ViewModel.Auction
{
    /// <summary>
    /// The auction offers staged from the market watch before they are sent: one row per scrip,
    /// the equity LTP kept current by the offer entry's touchline updates.
    /// </summary>
    public class IntermediateforMarketWatchVM : BaseViewModel
    {
        private static IntermediateforMarketWatchVM instance;
        private bool clientRetainCheck;

        public static IntermediateforMarketWatchVM GetInstance => instance ?? (instance = new IntermediateforMarketWatchVM());

        public ObservableCollection<AuctionOrderModel> AucTouchLineIntermediateData { get; } = new ObservableCollection<AuctionOrderModel>();

        /// <summary>
        /// While ticked, the client typed in one row is given to every row.
        /// </summary>
        public bool ClientRetainCheck
        {
            get { return clientRetainCheck; }
            set { clientRetainCheck = value; NotifyPropertyChanged(nameof(ClientRetainCheck)); }
        }

        /// <summary>
        /// Gives the client of the client box being typed in to every staged row.
        /// </summary>
        public void UpdateClientId()
        {
            TextBox clientBox = Keyboard.FocusedElement as TextBox;
            if (clientBox == null) return;
            foreach (AuctionOrderModel row in AucTouchLineIntermediateData)
                row.ClientId_s = clientBox.Text;
        }

        public static void ItemSetFocus(DataGrid dataGrid, int rowIndex) => AlertCatcherVM.ItemSetFocus(dataGrid, rowIndex);
    }
}
