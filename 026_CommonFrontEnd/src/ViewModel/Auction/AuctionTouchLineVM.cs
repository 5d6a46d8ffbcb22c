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
    }
}
