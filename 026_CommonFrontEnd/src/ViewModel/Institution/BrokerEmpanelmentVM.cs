using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The broker empanelment screen (BrokerEmpanelmentView): the brokers empanelled for the
    /// institution, and the requests of an upload, sent one at a time; the institution processor
    /// counts their replies and asks for the next.
    /// </summary>
    public class BrokerEmpanelmentVM : BaseViewModel
    {
        private static BrokerEmpanelmentVM _getInstance;
        public static BrokerEmpanelmentVM GetInstance => _getInstance ?? (_getInstance = new BrokerEmpanelmentVM());

        // The state of an upload: from a file, a marker file or an automatic run, or by hand.
        public static bool IsFileUploaded;
        public static bool FileUploadSubmitStatus;
        public static bool MarkFileUploadStatus;
        public static bool AutoUploadSubmitStatus;
        public static bool ManualUploadSubmitStatus;
        public static bool isProcessing;

        /// <summary>The brokers of the upload, sent in turn.</summary>
        public static List<BrokerEmpanelmentModel> BrokerEmpList = new List<BrokerEmpanelmentModel>();

        /// <summary>The rows of the upload that were refused, shown by BrokerEmpanelmentErrors.</summary>
        public static List<string> ErrorCollection = new List<string>();
        public static int ErrorCount => ErrorCollection.Count;

        /// <summary>The rows of the upload that carry a SEBI registration number.</summary>
        public static int countSebi;

        /// <summary>
        /// The reply code with which the gateway ends an upload early; its value is not in the
        /// tree, and no reply code is negative.
        /// </summary>
        public static int Exceptioncode = -1;

        public int totalSubmittedRequest;
        public int totalSuccessfulRequest;
        public int totalUnsuccessfulRequest;

        /// <summary>The index in BrokerEmpList of the request to send next.</summary>
        public int counter;

        private INSTAuthenticationProcessor processor;

        private ObservableCollection<BrokerEmpanelmentModel> _mappedBrokerList = new ObservableCollection<BrokerEmpanelmentModel>();
        public ObservableCollection<BrokerEmpanelmentModel> MappedBrokerList
        {
            get { return _mappedBrokerList; }
            set { _mappedBrokerList = value; NotifyPropertyChanged(); }
        }

        private List<BrokerEmpanelmentModel> _viewSuccessCollection = new List<BrokerEmpanelmentModel>();
        /// <summary>The brokers of the upload that passed the checks.</summary>
        public List<BrokerEmpanelmentModel> ViewSuccessCollection
        {
            get { return _viewSuccessCollection; }
            set { _viewSuccessCollection = value; NotifyPropertyChanged(); }
        }

        private string _errorMessage;
        public string ErrorMessage
        {
            get { return _errorMessage; }
            set { _errorMessage = value; NotifyPropertyChanged(); }
        }

        /// <summary>Shows the brokers of the empanelment memory.</summary>
        public void LoadEmpaneledBrokers()
        {
            MappedBrokerList.Clear();
            foreach (BrokerEmpanelmentModel broker in MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.ToList())
            {
                MappedBrokerList.Add(broker);
            }
        }

        /// <summary>Sends the empanelment request of the broker at counter in BrokerEmpList.</summary>
        public void ProcessBrokerEmpanelmentRequest()
        {
            if (BrokerEmpList == null || counter < 0 || counter >= BrokerEmpList.Count)
                return;
            isProcessing = true;
            BrokerEmpanelmentModel broker = BrokerEmpList[counter];
            EInstituteBrokerEmpanelmentRequest request = new EInstituteBrokerEmpanelmentRequest
            {
                BrokerID = broker.BrokerId,
                BrokerEmpanelShortName = broker.BrokerEmpanelShortName,
                Exchange = broker.Exchange,
                AUDFlag = broker.AUDFlag,
                ValueLimit = broker.ValueLimit,
                EmpaneledBrokerStatus = broker.EmpaneledBrokerStatus,
                EmpaneledBrokerType = broker.EmpaneledBrokerType
            };
            if (processor == null)
                processor = new INSTAuthenticationProcessor();
            processor.ProcessInstituteBrokerEmpanelmentRequest(request);
        }

        /// <summary>The exchange filter's entry of an exchange of the personal download.</summary>
        public static int GetSelectedExchangeFromPD(string exchange)
        {
            return Array.IndexOf(Enum.GetNames(typeof(Common.Enumerations.Exchange)), exchange);
        }

        /// <summary>The type filter's entry (institutional first) of a broker type of the personal download (1: institutional).</summary>
        public static short GetSelectedEmpanledBrokerTypeFromPD(short brokerType)
        {
            return (short)(brokerType == 1 ? BrokerType.Inst : BrokerType.NonInst);
        }

        /// <summary>The status filter's entry (active first) of a broker status of the personal download (1: active).</summary>
        public static short GetSelectedEmpaneledBrokerStatusFromPD(short status)
        {
            return (short)(status == 1 ? 0 : 1);
        }
    }
}
