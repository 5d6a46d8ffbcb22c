using System.Collections.ObjectModel;
using System.Windows;
using CommonFrontEnd.Model.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The broker details window's data: the empanelled brokers with their limits, reloaded while
    /// the window is open (brokerDetailsWindow) whenever the empanelment or the limits change.
    /// </summary>
    public class BrokerDetailsVM : BaseViewModel
    {
        public static Window brokerDetailsWindow = null;

        private static BrokerDetailsVM _getInstance;
        public static BrokerDetailsVM GetInstance => _getInstance ?? (_getInstance = new BrokerDetailsVM());

        private ObservableCollection<BrokerEmpanelmentModel> _brokerDetailsList = new ObservableCollection<BrokerEmpanelmentModel>();
        public ObservableCollection<BrokerEmpanelmentModel> BrokerDetailsList
        {
            get { return _brokerDetailsList; }
            set { _brokerDetailsList = value; NotifyPropertyChanged(); }
        }

        public void LoadTabsData()
        {
            BrokerDetailsList = new ObservableCollection<BrokerEmpanelmentModel>(MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values);
        }
    }
}
