/*
 * A broker entry for lookups. Only its login flag raises change notifications.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Institution
{
    public class BrokerLookup: BaseViewModel
    {
        private int _brokerId;
        private string _brokerName;
        private string _isBrokerLoggedIn;

        public int BrokerId
        {
            get => _brokerId;
            // BrokerId and BrokerName raise no notification, so changing them after binding does
            // not refresh the view.
            set => _brokerId = value;
        }
        public string BrokerName
        {
            get => _brokerName;
            set => _brokerName = value;
        }
        /// <summary>
        /// The logged-in state is a string, not a bool, and only this property raises
        /// NotifyPropertyChanged.
        /// </summary>
        public string IsBrokerLoggedIn 
        { 
            get=> _isBrokerLoggedIn; 
            set
            { 
                 _isBrokerLoggedIn = value;
                NotifyPropertyChanged( b.wn.쌐슻()); 
            } 
        }
    }
}
