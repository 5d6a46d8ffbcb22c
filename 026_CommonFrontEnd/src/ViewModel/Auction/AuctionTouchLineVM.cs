using CommonFrontEnd.Model.Auction;
using System.Collections.ObjectModel;

namespace CommonFrontEnd.ViewModel.Auction
{
    /// <summary>
    /// The auction touchline: one row per auction scrip, its equity LTP and premium/discount kept
    /// current from the broadcast by the main window and the offer entry.
    /// </summary>
    public partial class AuctionTouchLineVM : BaseViewModel
    {
        private static AuctionTouchLineVM instance;
        private bool addinItermediateButtonEnabled = true;

        public static AuctionTouchLineVM GetInstance => instance ?? (instance = new AuctionTouchLineVM());

        public static ObservableCollection<AuctionTouchLineModel> AucTouchLineData { get; } = new ObservableCollection<AuctionTouchLineModel>();

        /// <summary>
        /// The selected row of the grid; a sort puts it back on the first row.
        /// </summary>
        public int dgIndex { get; set; }

        /// <summary>
        /// Off while the staged offers window is open, on again when it closes.
        /// </summary>
        public bool AddinItermediateButtonEnabled
        {
            get { return addinItermediateButtonEnabled; }
            set { addinItermediateButtonEnabled = value; NotifyPropertyChanged(nameof(AddinItermediateButtonEnabled)); }
        }

        /// <summary>
        /// Page Up and Page Down are left to the grid, which pages its rows; the row it lands on is
        /// then kept as the selected row.
        /// </summary>
        public static void DataGrid_PreviewPageUpDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            System.Windows.Controls.DataGrid grid = sender as System.Windows.Controls.DataGrid;
            if (grid == null || (e.Key != System.Windows.Input.Key.PageUp && e.Key != System.Windows.Input.Key.PageDown))
                return;
            e.Handled = false;
            grid.Dispatcher.BeginInvoke(new System.Action(() => GetInstance.dgIndex = grid.SelectedIndex), System.Windows.Threading.DispatcherPriority.Input);
        }
    }
}
