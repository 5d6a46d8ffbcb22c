using System.Windows;
namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// Interaction logic for AuctionMarketWatch.xaml
    /// </summary>
    public partial class AuctionMarketWatch : Window
    {
        /// <summary>
        /// InitializeComponent is not called, so no XAML content is loaded and the window opens
        /// empty.
        /// </summary>
        public AuctionMarketWatch() {
        }
    }
}
