using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The dealer and trader screen (DealerTraderView): the dealers of the institution, the
    /// traders mapped to the selected dealer, and the unmap requests sent in turn; the institution
    /// processor counts their replies and asks for the next.
    /// </summary>
    public class DealerTraderViewModel : BaseViewModel
    {
        private static DealerTraderViewModel _getInstance;
        public static DealerTraderViewModel GetInstance => _getInstance ?? (_getInstance = new DealerTraderViewModel());

        /// <summary>The name and internal id of the dealer being edited, before the edit.</summary>
        public static string dealernamecheck;
        public static string InternalIDcheck;

        public int totalSubmittedRequest;
        public int totalSuccessfulRequest;
        public int totalUnsuccessfulRequest;

        /// <summary>The traders to unmap from the selected dealer, and the index of the next request.</summary>
        public List<DummyMappedTradesClass> unmapRequestList = new List<DummyMappedTradesClass>();
        public int unmapTraderCount;

        private INSTAuthenticationProcessor authenticationProcess;

        private ObservableCollection<DealerTraderModel> _dealerList = new ObservableCollection<DealerTraderModel>();
        public ObservableCollection<DealerTraderModel> DealerList
        {
            get { return _dealerList; }
            set { _dealerList = value; NotifyPropertyChanged(); }
        }

        private ObservableCollection<DealerTraderModel> _mappedTraderList = new ObservableCollection<DealerTraderModel>();
        public ObservableCollection<DealerTraderModel> MappedTraderList
        {
            get { return _mappedTraderList; }
            set { _mappedTraderList = value; NotifyPropertyChanged(); }
        }

        private DealerTraderModel _selectedDealerTrader;
        public DealerTraderModel SelectedDealerTrader
        {
            get { return _selectedDealerTrader; }
            set
            {
                _selectedDealerTrader = value;
                NotifyPropertyChanged();
                dealernamecheck = value?.DealerName;
                InternalIDcheck = value?.InternalID;
            }
        }

        private string _replyMessage;
        public string ReplyMessage
        {
            get { return _replyMessage; }
            set { _replyMessage = value; NotifyPropertyChanged(); }
        }

        // The status change asked for the selected dealer.
        private bool _isActive;
        public bool IsActive
        {
            get { return _isActive; }
            set { _isActive = value; NotifyPropertyChanged(); }
        }

        private bool _isSuspended;
        public bool IsSuspended
        {
            get { return _isSuspended; }
            set { _isSuspended = value; NotifyPropertyChanged(); }
        }

        /// <summary>Shows the screen afresh: the dealers, none selected, no totals.</summary>
        public void Initialize()
        {
            ReplyMessage = string.Empty;
            totalSubmittedRequest = totalSuccessfulRequest = totalUnsuccessfulRequest = 0;
            MappedTraderList.Clear();
            GetDealerListForSelectedDealer(0);
        }

        /// <summary>
        /// Fills the dealer list from the dealer memory again and selects the dealer of the given
        /// key (none for 0 or an unknown key).
        /// </summary>
        public void GetDealerListForSelectedDealer(int key)
        {
            DealerList.Clear();
            foreach (DealerTraderModel dealer in MainWindowVM.GetInstance.DealerMemory.Values.ToList())
            {
                DealerList.Add(dealer);
            }
            DealerTraderModel selected;
            SelectedDealerTrader = MainWindowVM.GetInstance.DealerMemory.TryGetValue(key, out selected) ? selected : null;
        }

        /// <summary>Adds the trader of the given session to the selected dealer's mapped traders, with its empanelment.</summary>
        public void GetMappedTraderList(int sessionID, string brokerEmpanelShortName, string exchange, long valueLimit, string empaneledBrokerStatus, string empaneledBrokerType)
        {
            DealerTraderModel trader = MainWindowVM.GetInstance.TraderMemory.Values.FirstOrDefault(a => a.UserMemberId == sessionID);
            if (trader == null || MappedTraderList.Contains(trader))
                return;
            trader.BrokerEmpanelShortName = brokerEmpanelShortName;
            trader.Exchange = exchange;
            trader.ValueLimit = valueLimit;
            trader.EmpaneledBrokerStatus = empaneledBrokerStatus;
            trader.EmpaneledBrokerType = empaneledBrokerType;
            MappedTraderList.Add(trader);
        }

        /// <summary>Adds the dealer of the given session to the mapped list.</summary>
        public void GetMappedDealerList(int sessionID)
        {
            DealerTraderModel dealer = MainWindowVM.GetInstance.DealerMemory.Values.FirstOrDefault(a => a.UserMemberId == sessionID);
            if (dealer != null && !MappedTraderList.Contains(dealer))
                MappedTraderList.Add(dealer);
        }

        /// <summary>
        /// Sends the unmap request at unmapTraderCount; once all are answered, shows the dealers
        /// again.
        /// </summary>
        public void ProcessUnmapRequest()
        {
            if (authenticationProcess == null)
                authenticationProcess = new INSTAuthenticationProcessor();
            if (unmapTraderCount >= 0 && unmapTraderCount < unmapRequestList.Count)
            {
                DummyMappedTradesClass unmappedTrader = unmapRequestList[unmapTraderCount];
                EInstituteDealerTraderMappingRequest mapping = new EInstituteDealerTraderMappingRequest();
                mapping.TargetMember = -1;
                mapping.TargetTrader = -1;
                mapping.SourceMember = SIngletonClass.GETInstance.InstId;
                mapping.SourceTrader = SIngletonClass.GETInstance.DealerId;
                mapping.RandomKey = 0;
                mapping.MapDealerID = unmappedTrader.DealerIdentifier;
                mapping.MapSessionID = unmappedTrader.MappedTraderIdentifier;
                mapping.Flag = "D";
                mapping.Filler = string.Empty;
                authenticationProcess.ProcessInstituteDealerTraderMappingRequest(mapping, false);
            }
            else
            {
                GetDealerListForSelectedDealer(SelectedDealerTrader?.Identifier ?? 0);
                unmapRequestList.Clear();
                unmapTraderCount = 0;
            }
        }
    }
}
