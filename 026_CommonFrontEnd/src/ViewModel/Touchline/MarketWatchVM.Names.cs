using System.Collections.ObjectModel;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM
    {
        // The rows of the touchline grid, read under these names too.
        private ObservableCollection<MarketWatchModel> touchlineRows => ObjTouchlineDataCollection;
        private ObservableCollection<MarketWatchModel> objTouchlineDataCollection => ObjTouchlineDataCollection;
    }
}
