using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Touchline
{
    /// <summary>The scroll of the touchline grid, on which only the rows in view are subscribed.</summary>
    public delegate void ShowVisibleRecordsEventHandler(object sender, ScrollChangedEventArgs e);

    public partial class MarketWatchVM
    {
        private void GetVisibleRecords(object sender, ScrollChangedEventArgs e) => DataGrid_ScrollChanged(sender, e);
    }
}
