using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Admin
{
    /// <summary>
    /// The trader entitlement window: the traders of the trader entitlement master with their
    /// branch, group and rights, the one selected, and a filter on the trader id.
    /// </summary>
    public class TraderEntitlementVM : BaseViewModel
    {
        private string _traderFilter = string.Empty;
        private TraderEntitlementModel _selectedTrader;
        private RelayCommand _refresh;

        public ObservableCollection<TraderEntitlementModel> TraderCollection { get; } = new ObservableCollection<TraderEntitlementModel>();

        public TraderEntitlementModel SelectedTrader
        {
            get { return _selectedTrader; }
            set { _selectedTrader = value; NotifyPropertyChanged(); }
        }

        /// <summary>The start of the trader ids shown; empty shows all.</summary>
        public string TraderFilter
        {
            get { return _traderFilter; }
            set { _traderFilter = value ?? string.Empty; NotifyPropertyChanged(); LoadTraders(); }
        }

        public RelayCommand Refresh
        {
            get { return _refresh ?? (_refresh = new RelayCommand(a => LoadTraders())); }
        }

        public TraderEntitlementVM()
        {
            LoadTraders();
        }

        private void LoadTraders()
        {
            TraderCollection.Clear();
            foreach (TraderEntitlementModel trader in MasterSharedMemory.objTraderEntitlementDictBase.Values
                .Where(t => (t.TraderId ?? string.Empty).StartsWith(TraderFilter))
                .OrderBy(t => t.TraderIdSort))
                TraderCollection.Add(trader);
        }
    }
}
