using CommonFrontEnd.Model.Trade;
using System.Collections.ObjectModel;

namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// The client-wise net position window; the main window writes the position file from its rows.
    /// </summary>
    public partial class NetPositionClientWiseVM : BaseViewModel
    {
        public static ObservableCollection<ClientWisePositionModel> NetPositionCWDataCollectionDemo { get; set; }
    }
}
