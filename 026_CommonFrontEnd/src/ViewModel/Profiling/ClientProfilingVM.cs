using System;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// The client profiling screen: the clients of the client master (MasterSharedMemory) as rows,
    /// their count, and the settings of the client master load that the masters read.
    /// </summary>
    public class ClientProfilingVM : BaseViewModel
    {
        private static ClientProfilingVM _instance;
        public static ClientProfilingVM GetInstance => _instance ?? (_instance = new ClientProfilingVM());

        /// <summary>Raised when the clients change, so the order screens reload their client settings.</summary>
        public static Action OnClientProfilingChange;

        /// <summary>The view type of the client list; emptied when the client master is reloaded.</summary>
        public static string ClientViewTypeView = string.Empty;

        /// <summary>Whether the client master is loaded from a file the user picked.</summary>
        public static bool isLoadZalvitroChecked;
        public static string loadedFilePath = string.Empty;
        public static string previousPath = string.Empty;

        private ObservableCollection<ClientProfilingModel> _objClientCollection = new ObservableCollection<ClientProfilingModel>();
        public ObservableCollection<ClientProfilingModel> ObjClientCollection
        {
            get { return _objClientCollection; }
            set { _objClientCollection = value; NotifyPropertyChanged(); }
        }

        private int _totalClients;
        public int TotalClients
        {
            get { return _totalClients; }
            set { _totalClients = value; NotifyPropertyChanged(); }
        }

        private ClientProfilingVM()
        {
            UpdateDataGrid();
        }

        /// <summary>Rebuilds the rows from the client master.</summary>
        public void UpdateDataGrid()
        {
            var clients = MasterSharedMemory.objClientMasterDict;
            if (clients == null) return;
            ObjClientCollection = new ObservableCollection<ClientProfilingModel>(clients.Values.OrderBy(c => c.ShortClientId).Select(c => new ClientProfilingModel
            {
                ShortClientId = c.ShortClientId,
                CompleteClientId = c.CompleteClientId,
                FirstName = c.FirstName,
                LastName = c.LastName,
                ClientType = c.ClientType,
                ClientStatus = c.ClientStatus,
                MobileNumber = c.MobileNumber,
                EmailID = c.EmailID,
                CPCodeDerivative = c.CPCodeDerivative,
                CPCodeCurrency = c.CPCodeCurrency,
                CPCodeEquity = c.CPCodeEquity,
                CPCodeCommodity = c.CPCodeCommodity,
                CPCodeEGR = c.CPCodeEgr,
                isAdminClient = MasterSharedMemory.objDictlistOfAdmin.ContainsKey(c.CompleteClientId ?? string.Empty) || MasterSharedMemory.objDictlistOfAdmin.ContainsKey(c.ShortClientId ?? string.Empty)
            }));
            DisplayTotalClients();
            OnClientProfilingChange?.Invoke();
        }

        public void DisplayTotalClients() => TotalClients = ObjClientCollection?.Count ?? 0;
    }
}
