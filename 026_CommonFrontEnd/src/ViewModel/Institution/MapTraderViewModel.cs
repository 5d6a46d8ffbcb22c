/*
 * Lets the user edit which market makers are mapped to one dealer, then sends the changes to the
 * server one request at a time. The available list is built from BrokerEmpanelmentMemory, and the
 * mapped list is built from the identifiers handed to LoadMappedTraderList, which also records
 * them as the baseline. Map and unmap commands only change the local collections. SubmitMapping
 * compares the edited mapped list with the baseline and turns the differences into add or delete
 * requests. ProcessMappingRequest sends the request at position counter, and once counter is past
 * the end it hides the window and reports totals kept on DealerTraderViewModel. Both load methods
 * must run before a submit, since they set dealerId, the baseline and the broker filter.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.Processor.INST;
    using CommonFrontEnd.View.Institution;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Input;
    /// <summary>
    /// The shared instance is reached through GetInstance, but the constructor is public, so any
    /// other instance gets its own separate lists and baseline.
    /// </summary>
    public class MapTraderViewModel : BaseViewModel
    {
        /// <summary>
        /// Backing field for GetInstance; it is public and static, so any code can replace it,
        /// which changes what GetInstance returns.
        /// </summary>
        public static MapTraderViewModel _getinstance;
        /// <summary>
        /// The most recent MapTraderView found among the open application windows. Several methods
        /// look it up again instead of relying on this value, because the window may not exist yet
        /// when the instance is created.
        /// </summary>
        public static CommonFrontEnd.View.Institution.MapTraderView mapTraderView;
        public static CommonFrontEnd.View.Institution.DealerTraderView dealerTraderView;
        /// <summary>
        /// Row index of the last non-null selection in the available grid, written by the
        /// SelectedAvailableTrader setter.
        /// </summary>
        public static int dgIndexForAvailableTrader;
        /// <summary>
        /// Row index of the last non-null selection in the mapped grid, written by the
        /// SelectedMappedTrader setter.
        /// </summary>
        public static int dgIndexForMappedTrader;
        /// <summary>
        /// Creates the instance on first read and returns that same object afterwards, until
        /// _getinstance is reassigned.
        /// </summary>
        public static MapTraderViewModel GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new MapTraderViewModel();
                }
                return _getinstance;
            }
        }

        /// <summary>
        /// Dealer whose mappings are being edited; it is set by LoadMappedTraderList and copied
        /// into every request that SubmitMapping builds.
        /// </summary>
        private int dealerId = 0;
        /// <summary>
        /// Identifiers that were mapped when LoadMappedTraderList ran; SubmitMapping copies them
        /// back into the baseline when there is nothing to send.
        /// </summary>
        private List<int> actualMappedTraderListGlobal = null;
        /// <summary>
        /// Despite its name, this holds the identifiers that were mapped at load time.
        /// SubmitMapping uses it as the baseline and removes every identifier that is still mapped,
        /// so the ones left over are the ones to delete.
        /// </summary>
        private List<int> availableTraderListGlobal = null;
        /// <summary>
        /// Count of selected rows that MapTrader skipped because their UserMemberId was already in
        /// the mapped list.
        /// </summary>
        private int alreadyMappedCount = 0;
        /// <summary>
        /// Used as a count of rows that MapTrader actually added, not as a grid index.
        /// </summary>
        private int dgIndexForMap = 0;
        /// <summary>
        /// Used as a count of rows that UnmapTrader actually removed.
        /// </summary>
        private int dgIndexForUnmap = 0;
        /// <summary>
        /// Position in mappingRequestList of the request ProcessMappingRequest will send.
        /// SubmitMapping resets it to 0, and nothing in this class moves it forward.
        /// </summary>
        public int counter = 0;
        /// <summary>
        /// Created on the first call to ProcessMappingRequest and reused by later calls.
        /// </summary>
        private INSTAuthenticationProcessor authenticationProcess = null;
        /// <summary>
        /// One entry for each identifier to add or delete; SubmitMapping fills it and
        /// ProcessMappingRequest reads it by counter.
        /// </summary>
        private List<DummyMappedTradesClass> mappingRequestList = null;
        /// <summary>
        /// Selected row index of whichever grid's selection setter ran last.
        /// </summary>
        public int dgIndex = 0;
        /// <summary>
        /// This and the next three strings are arguments for the institute error log; only
        /// dgIndexStr is ever given a value, and the others stay empty.
        /// </summary>
        private string dgIndexStr = string.Empty;
        private string serviceIdStr = string.Empty;
        private string timestampStr = string.Empty;
        private string messageTypeStr = string.Empty;
        /// <summary>
        /// Dealer description passed to LoadMappedTraderList, shown in the mapped-list header and
        /// written to the log.
        /// </summary>
        private string dealerIdentityDetails = string.Empty;
        private ObservableCollection<DealerTraderModel> _availableTraderList;
        /// <summary>
        /// Holds every empanelled broker, unfiltered. Filter builds the grid's displayed rows from
        /// this collection without changing it.
        /// </summary>
        public ObservableCollection<DealerTraderModel> AvailableTraderList
        {
            get
            {
                return _availableTraderList;
            }
            set
            {
                _availableTraderList = value;
                NotifyPropertyChanged("AvailableTraderList");
            }
        }

        private List<DealerTraderModel> _selectedAvailableTraderList = new List<DealerTraderModel>();
        /// <summary>
        /// Rows chosen for mapping. SelectAllAvailableTrader fills it, and MapTrader reads it.
        /// </summary>
        public List<DealerTraderModel> SelectedAvailableTraderList
        {
            get
            {
                return _selectedAvailableTraderList;
            }
            set
            {
                _selectedAvailableTraderList = value;
                NotifyPropertyChanged("SelectedAvailableTraderList");
            }
        }

        private DealerTraderModel _selectedAvailableTrader;
        public DealerTraderModel SelectedAvailableTrader
        {
            get
            {
                return _selectedAvailableTrader;
            }
            // The grid's SelectedIndex is recorded only when a row is selected and the view
            // exists, so clearing the selection leaves the last index in place.
            set
            {
                _selectedAvailableTrader = value;
                if (SelectedAvailableTrader != null && mapTraderView != null)
                {
                    dgIndex = mapTraderView.dgAvailableTraderList.SelectedIndex;
                    dgIndexForAvailableTrader = dgIndex;
                }
                NotifyPropertyChanged("SelectedAvailableTrader");
            }
        }

        private ObservableCollection<DealerTraderModel> _mappedTraderList;
        public ObservableCollection<DealerTraderModel> MappedTraderList
        {
            get
            {
                return _mappedTraderList;
            }
            set
            {
                _mappedTraderList = value;
                NotifyPropertyChanged("MappedTraderList");
            }
        }

        private ObservableCollection<DealerTraderModel> _selectedMappedTraderList = new ObservableCollection<DealerTraderModel>();
        /// <summary>
        /// Rows chosen for unmapping; UnmapTrader works on a copy of it.
        /// </summary>
        public ObservableCollection<DealerTraderModel> SelectedMappedTraderList
        {
            get
            {
                return _selectedMappedTraderList;
            }
            set
            {
                _selectedMappedTraderList = value;
                NotifyPropertyChanged("SelectedMappedTraderList");
            }
        }

        private DealerTraderModel _selectedMappedTrader;
        public DealerTraderModel SelectedMappedTrader
        {
            get
            {
                return _selectedMappedTrader;
            }
            // Same rule as the available-side setter: a null selection keeps the previously stored
            // index.
            set
            {
                _selectedMappedTrader = value;
                if (SelectedMappedTrader != null && mapTraderView != null)
                {
                    dgIndex = mapTraderView.dgMapppedTraderList.SelectedIndex;
                    dgIndexForMappedTrader = dgIndex;
                }
                NotifyPropertyChanged("SelectedMappedTrader");
            }
        }

        private string _errorMessage;
        public string ErrorMessage
        {
            get
            {
                return _errorMessage;
            }
            set
            {
                _errorMessage = value;
                NotifyPropertyChanged("ErrorMessage");
            }
        }

        private string _mappedTraderHeader;
        public string MappedTraderHeader
        {
            get
            {
                return _mappedTraderHeader;
            }
            set
            {
                _mappedTraderHeader = value;
                NotifyPropertyChanged("MappedTraderHeader");
            }
        }

        private List<string> _brokerList;
        /// <summary>
        /// Because this is a plain List, the Clear and Add calls in LoadAvailableTraderList raise
        /// no change notification; only assigning a new list does.
        /// </summary>
        public List<string> BrokerList
        {
            get
            {
                return _brokerList;
            }
            set
            {
                _brokerList = value;
                NotifyPropertyChanged("BrokerList");
            }
        }

        private string _selectedBroker;
        public string SelectedBroker
        {
            get
            {
                return _selectedBroker;
            }
            // Every assignment re-filters the available grid, including the assignment at the end
            // of LoadAvailableTraderList.
            set
            {
                _selectedBroker = value;
                NotifyPropertyChanged("SelectedBroker");
                Filter();
            }
        }

        public MapTraderViewModel()
        {
            Initialize();
        }

        #region Relay Commands

        /// <summary>
        /// Each command is created on first read and reused after that; the command parameter is
        /// ignored by every command here.
        /// </summary>
        private RelayCommand _closeWindowOnEscCommand;
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return _closeWindowOnEscCommand ?? (_closeWindowOnEscCommand = new RelayCommand(param => CloseWindowOnEsc()));
            }
        }

        private RelayCommand _mapTraderCommand;
        public RelayCommand MapTraderCommand
        {
            get
            {
                return _mapTraderCommand ?? (_mapTraderCommand = new RelayCommand(param => MapTrader()));
            }
        }

        private RelayCommand _selectAllAvailableTraderCommand;
        public RelayCommand SelectAllAvailableTraderCommand
        {
            get
            {
                return _selectAllAvailableTraderCommand ?? (_selectAllAvailableTraderCommand = new RelayCommand(param => SelectAllAvailableTrader()));
            }
        }

        private RelayCommand _unmapTraderCommand;
        public RelayCommand UnmapTraderCommand
        {
            get
            {
                return _unmapTraderCommand ?? (_unmapTraderCommand = new RelayCommand(param => UnmapTrader()));
            }
        }

        private RelayCommand _unmapAllMappedTraderCommand;
        public RelayCommand UnmapAllMappedTraderCommand
        {
            get
            {
                return _unmapAllMappedTraderCommand ?? (_unmapAllMappedTraderCommand = new RelayCommand(param => UnmapAllMappedTrader()));
            }
        }

        private RelayCommand _submitCommand;
        public RelayCommand SubmitCommand
        {
            get
            {
                return _submitCommand ?? (_submitCommand = new RelayCommand(param => SubmitMapping()));
            }
        }

        #endregion

        #region Functions

        /// <summary>
        /// Creates empty collections. If the window is already open, it also passes each grid and
        /// its two buttons to SubscribeDatagridKeyEvents: Select All and Map for the available
        /// grid, Unmap and Unmap All for the mapped grid.
        /// </summary>
        private void Initialize()
        {
            AvailableTraderList = new ObservableCollection<DealerTraderModel>();
            MappedTraderList = new ObservableCollection<DealerTraderModel>();
            availableTraderListGlobal = new List<int>();
            BrokerList = new List<string>();
            mappingRequestList = new List<DummyMappedTradesClass>();

            // FirstOrDefault returns null when no MapTraderView is open, and in that case the key
            // subscriptions are skipped.
            mapTraderView = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.MapTraderView>().FirstOrDefault();
            if (mapTraderView != null)
            {
                CommonFunctions.SubscribeDatagridKeyEvents(mapTraderView.dgAvailableTraderList, mapTraderView.btnSelectAll, mapTraderView.btnMap, null, null, null);
                CommonFunctions.SubscribeDatagridKeyEvents(mapTraderView.dgMapppedTraderList, mapTraderView.btnUnmap, mapTraderView.btnUnmapAll, null, null, null);
            }
        }

        /// <summary>
        /// Hides the window instead of closing it, so the same window can be shown again. It then
        /// gives control back to the owner window and to the main window.
        /// </summary>
        private void CloseWindowOnEsc()
        {
            mapTraderView = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.MapTraderView>().FirstOrDefault();

            #region Show Window in the Mouse Position
            CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation(mapTraderView);
            #endregion Show Window in the Mouse Position

            // The null-conditional operators let this run even when no window is open. The owner
            // is enabled before Focus and Activate are called, because a disabled window cannot
            // take focus.
            if (mapTraderView?.Owner != null)
            {
                mapTraderView.Owner.IsEnabled = true;
                mapTraderView.Owner.Focus();
                mapTraderView.Owner.Activate();
            }
            CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(mapTraderView?.Name);
            mapTraderView?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Rebuilds the available list and the broker filter from BrokerEmpanelmentMemory, but only
        /// when TraderMemory has at least one entry; otherwise both lists keep their old contents.
        /// </summary>
        public void LoadAvailableTraderList()
        {
            // The available list is cleared even though the rows come from
            // BrokerEmpanelmentMemory, so a reload never duplicates rows.
            if (BrokerList != null && AvailableTraderList != null && MainWindowVM.GetInstance.TraderMemory != null && MainWindowVM.GetInstance.TraderMemory.Any())
            {
                // Populate Trader List
                AvailableTraderList.Clear();

                // Populate Broker List
                BrokerList.Clear();
                BrokerList.Add("All");
                foreach (KeyValuePair<long, BrokerEmpanelmentModel> keyValue in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                {
                    DealerTraderModel dealerTrader = new DealerTraderModel();

                    if (dealerTrader != null)
                    {
                        #region Assign Trader List
                        dealerTrader.UserMemberId = keyValue.Value.BrokerId;
                        // Empty text fields become "Not Specified". For example, a broker with an
                        // empty short name shows "Not Specified" in both BrokerEmpanelShortName
                        // and ShortName.
                        dealerTrader.BrokerEmpanelShortName = string.IsNullOrEmpty(keyValue.Value.BrokerEmpanelShortName) ? "Not Specified" : keyValue.Value.BrokerEmpanelShortName;
                        dealerTrader.Exchange = string.IsNullOrEmpty(keyValue.Value.Exchange) ? "Not Specified" : keyValue.Value.Exchange;
                        dealerTrader.ValueLimit = keyValue.Value.ValueLimit == 0 ? 0 : keyValue.Value.ValueLimit;

                        dealerTrader.ShortName = dealerTrader.BrokerEmpanelShortName;
                        dealerTrader.InstituteName = string.IsNullOrEmpty(keyValue.Value.BrokerName) ? "Not Specified" : keyValue.Value.BrokerName;

                        AvailableTraderList.Add(dealerTrader);
                        #endregion Assign Trader List

                        #region Assign Broker List
                        // A linear check keeps the names unique. For example, two brokers named X
                        // add X to the filter once, and every broker without a name adds "Not
                        // Specified" once.
                        if (!BrokerList.Any(a => a == dealerTrader.InstituteName))
                        {
                            BrokerList.Add(dealerTrader.InstituteName);
                        }
                        #endregion Assign Broker List
                    }
                }
                // "All" is always the first entry, so this assignment selects it and, through the
                // setter, makes Filter show every row after a reload.
                SelectedBroker = BrokerList.FirstOrDefault();
            }
        }

        private void Filter()
        {
            this.Filter(SelectedBroker);
        }

        /// <summary>
        /// Replaces the grid's ItemsSource with a deferred LINQ query over AvailableTraderList, so
        /// the grid re-reads the collection whenever it enumerates the query. "All" becomes an
        /// empty prefix, which StartsWith matches for every name. A broker of "ABC" matches both
        /// "ABC" and "ABC Ltd".
        /// </summary>
        private void Filter(string institute)
        {
            string selectedBroker = institute;
            selectedBroker = selectedBroker == "All" ? string.Empty : selectedBroker;

            mapTraderView = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.MapTraderView>().FirstOrDefault();
            if (mapTraderView != null)
            {
                mapTraderView.dgAvailableTraderList.ItemsSource = AvailableTraderList.Select(model => new { AvailableTrader = model, memberName = model.InstituteName }).Where(pair => pair.memberName.StartsWith(selectedBroker)).Select(pair => pair.AvailableTrader);
            }
        }

        /// <summary>
        /// Starts a new editing session for one dealer. Every identifier passed in goes into both
        /// baseline lists, but only identifiers with a matching empanelment entry appear in
        /// MappedTraderList. Fields are copied as they are here, without the "Not Specified"
        /// defaults.
        /// </summary>
        public void LoadMappedTraderList(List<int> actualMappedTraderList, int dealerIdentifier, string selectedDealerDetails)
        {
            dealerIdentityDetails = selectedDealerDetails;
            MappedTraderHeader = $"Mapped Market Makers ({dealerIdentityDetails})";

            // New list instances replace the previous baseline, so whatever a prior session left
            // in them is discarded.
            availableTraderListGlobal = new List<int>();
            actualMappedTraderListGlobal = new List<int>();
            dealerId = dealerIdentifier;

            if (MappedTraderList != null)
            {
                // The collection is cleared rather than replaced, so the same bound instance stays
                // in place.
                MappedTraderList.Clear();
            }

            if (actualMappedTraderList != null && actualMappedTraderList.Any())
            {
                foreach (int identity in actualMappedTraderList)
                {
                    availableTraderListGlobal.Add(identity);
                    actualMappedTraderListGlobal.Add(identity);

                    // An identifier with no matching broker stays in the baseline but is left out
                    // of the mapped list. SubmitMapping will then send a delete request for it
                    // unless it is mapped again.
                    BrokerEmpanelmentModel broker = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(x => x.BrokerId == identity).FirstOrDefault();
                    if (broker != null)
                    {
                        DealerTraderModel dealerTrader = new DealerTraderModel();
                        if (dealerTrader != null)
                        {
                            dealerTrader.UserMemberId = broker.BrokerId;
                            dealerTrader.ShortName = broker.BrokerEmpanelShortName;
                            dealerTrader.Exchange = broker.Exchange;
                            dealerTrader.ValueLimit = broker.ValueLimit;
                            dealerTrader.InstituteName = broker.BrokerName;

                            MappedTraderList.Add(dealerTrader);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds each selected row whose UserMemberId is not already mapped, then reports both
        /// counts. Selecting 3 rows where 1 is already mapped adds 2 and shows already mapped 1 and
        /// mapped 2. Nothing is sent until SubmitMapping runs.
        /// </summary>
        private void MapTrader()
        {
            alreadyMappedCount = 0;
            dgIndexForMap = 0;
            ErrorMessage = string.Empty;
            if (SelectedAvailableTraderList != null && SelectedAvailableTraderList.Any())
            {
                foreach (DealerTraderModel dealerTrader in SelectedAvailableTraderList)
                {
                    if (MappedTraderList.Any(x => x.UserMemberId == dealerTrader.UserMemberId))
                    {
                        alreadyMappedCount = alreadyMappedCount + 1;
                    }
                    else
                    {
                        dgIndexForMap = dgIndexForMap + 1;
                        // The same DealerTraderModel object now sits in both AvailableTraderList
                        // and MappedTraderList.
                        MappedTraderList.Add(dealerTrader);
                    }
                }

                #region Mapping ErrorLog
                ErrorMessage = "Count of Trader already mapped : " + alreadyMappedCount.ToString() + "\n" + "Count of Traders mapped : " + dgIndexForMap.ToString();
                #endregion Mapping ErrorLog
            }
            else
            {
                ErrorMessage = "Cannot map a Trader......Please select atleast one Trader";
            }
        }

        /// <summary>
        /// Fills SelectedAvailableTraderList with every row when the broker is "All". Otherwise it
        /// adds only rows whose InstituteName exactly equals SelectedBroker, and then selects all
        /// rows in the grid.
        /// </summary>
        private void SelectAllAvailableTrader()
        {
            mapTraderView = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.MapTraderView>().FirstOrDefault();
            if (mapTraderView != null && SelectedAvailableTraderList != null)
            {
                SelectedAvailableTraderList.Clear();
                if (SelectedBroker == "All")
                {
                    SelectedAvailableTraderList.AddRange(AvailableTraderList);
                }
                else
                {
                    foreach (DealerTraderModel trader in AvailableTraderList)
                    {
                        if (trader.InstituteName == SelectedBroker)
                        {
                            SelectedAvailableTraderList.Add(trader);
                        }
                    }
                }
                mapTraderView.dgAvailableTraderList.SelectAll();
                // SelectedAvailableTraderList is filled before the grid selection changes, and
                // focus is then moved into the grid so keyboard handling continues there.
                SetFocusOnChildRow();
            }
        }

        /// <summary>
        /// Removes selected rows from the mapped list by UserMemberId and reports how many were
        /// removed. The server is not contacted until SubmitMapping.
        /// </summary>
        private void UnmapTrader()
        {
            dgIndexForUnmap = 0;
            ErrorMessage = string.Empty;

            if (MappedTraderList != null && MappedTraderList.Any() && SelectedMappedTraderList != null && SelectedMappedTraderList.Any() && SelectedMappedTraderList.Count > 0)
            {
                // Iterates a copy because changing an ObservableCollection during foreach throws.
                // This keeps any change to SelectedMappedTraderList during removal from breaking
                // the loop.
                ObservableCollection<DealerTraderModel> selectedMappedTraderList = new ObservableCollection<DealerTraderModel>(SelectedMappedTraderList);

                foreach (DealerTraderModel dealerTrader in selectedMappedTraderList)
                {
                    // Matching is by UserMemberId rather than by reference, so a selected row with
                    // the same identifier removes the mapped entry even if it is a different
                    // object.
                    DealerTraderModel trader = MappedTraderList.FirstOrDefault(x => x.UserMemberId == dealerTrader.UserMemberId);
                    if (trader != null)
                    {
                        dgIndexForUnmap = dgIndexForUnmap + 1;
                        MappedTraderList.Remove(trader);
                    }
                }

                // If none of the selected identifiers were still mapped, ErrorMessage stays empty.
                if (dgIndexForUnmap > 0)
                {
                    ErrorMessage = dgIndexForUnmap.ToString() + " Market Maker(s) Unmaped";
                }
            }
            else
            {
                ErrorMessage = "Nothing is there to unmap";
            }
        }

        /// <summary>
        /// Only empties the local list; SubmitMapping later turns each baseline identifier into a
        /// delete request.
        /// </summary>
        private void UnmapAllMappedTrader()
        {
            ErrorMessage = string.Empty;
            if (MappedTraderList != null && MappedTraderList.Any())
            {
                MappedTraderList.Clear();
                ErrorMessage = "unmapped all the traders from the list";
            }
            else
            {
                ErrorMessage = "Nothing is there to unmap";
            }
        }

        private bool _isEnabledSubmit = true;
        public bool IsEnabledSubmit
        {
            get
            {
                return _isEnabledSubmit;
            }
            set
            {
                _isEnabledSubmit = value;
                NotifyPropertyChanged("IsEnabledSubmit");
            }
        }

        /// <summary>
        /// Compares the edited MappedTraderList with the baseline. Newly mapped identifiers become
        /// requests with IsDeleted false, baseline identifiers no longer mapped become requests
        /// with IsDeleted true, and identifiers in both produce nothing. For baseline {1,2,3} and
        /// mapped {2,4}, the result is add 4, delete 1 and delete 3.
        /// </summary>
        private void SubmitMapping()
        {
            dgIndexStr = string.Empty;
            serviceIdStr = string.Empty;
            timestampStr = string.Empty;
            messageTypeStr = string.Empty;

            // Submit stays disabled until this method finds nothing to send, or until
            // ProcessMappingRequest sees that the submitted total matches the number of requests.
            IsEnabledSubmit = false;
            counter = 0;

            // These totals are reset here so that ProcessMappingRequest compares them against this
            // submit only.
            DealerTraderViewModel.GetInstance.totalSubmittedRequest = 0;
            DealerTraderViewModel.GetInstance.totalSuccessfulRequest = 0;
            DealerTraderViewModel.GetInstance.totalUnsuccessfulRequest = 0;

            mappingRequestList.Clear();

            // When both the baseline and the mapped list are empty, no request is built, and the
            // method falls through to the "Nothing is there to Map/ Unmap" path below.
            if (availableTraderListGlobal != null && !availableTraderListGlobal.Any() && MappedTraderList != null && !MappedTraderList.Any())
            {
                // No Traders are found in the Available Traders or Mapped Traders
            }
            else if (availableTraderListGlobal != null && !availableTraderListGlobal.Any() && MappedTraderList != null && MappedTraderList.Any())
            {
                // No Available Traders are found and 
                // Traders are there in the Mapped Trader List
                foreach (DealerTraderModel mappedTrader in MappedTraderList)
                {
                    mappingRequestList.Add(new DummyMappedTradesClass() { DealerIdentifier = dealerId, MappedTraderIdentifier = mappedTrader.UserMemberId, IsDeleted = false });
                }
            }
            else if (availableTraderListGlobal != null && availableTraderListGlobal.Any() && MappedTraderList != null && !MappedTraderList.Any())
            {
                // Available Traders are found but not mapped Trader List
                foreach (int identity in availableTraderListGlobal)
                {
                    mappingRequestList.Add(new DummyMappedTradesClass() { DealerIdentifier = dealerId, MappedTraderIdentifier = identity, IsDeleted = true });
                }
            }
            else if (availableTraderListGlobal != null && availableTraderListGlobal.Any() && MappedTraderList != null && MappedTraderList.Any())
            {
                foreach (DealerTraderModel mapptedTrader in MappedTraderList)
                {
                    // Removing each still-mapped identifier consumes the baseline, so after this
                    // loop it holds only the identifiers to delete. For baseline {1,2,3} and
                    // mapped {2,4}, it ends as {1,3}.
                    if (availableTraderListGlobal.Any(x => x == mapptedTrader.UserMemberId))
                    {
                        availableTraderListGlobal.Remove(mapptedTrader.UserMemberId);
                    }
                    else
                    {
                        mappingRequestList.Add(new DummyMappedTradesClass() { DealerIdentifier = dealerId, MappedTraderIdentifier = mapptedTrader.UserMemberId, IsDeleted = false });
                    }
                }

                if (availableTraderListGlobal.Any())
                {
                    foreach (int identity in availableTraderListGlobal)
                    {
                        mappingRequestList.Add(new DummyMappedTradesClass() { DealerIdentifier = dealerId, MappedTraderIdentifier = identity, IsDeleted = true });
                    }
                }
            }

            // Sending starts with counter at 0.
            if (mappingRequestList != null && mappingRequestList.Any())
            {
                ProcessMappingRequest();
            }
            else
            {
                // Re-adds the identifiers captured at load time to the baseline before reporting
                // that there is nothing to send.
                if (actualMappedTraderListGlobal != null && actualMappedTraderListGlobal.Any())
                {
                    // Rollback
                    foreach (int identity in actualMappedTraderListGlobal)
                    {
                        availableTraderListGlobal.Add(identity);
                    }
                }

                ErrorMessage = "Nothing is there to Map/ Unmap";

                // Submit is re-enabled at once, because no request is outstanding.
                IsEnabledSubmit = true;
                dgIndexStr = "Dealer : " + dealerIdentityDetails;
                CommonFunctions.WriteIntoInstitueErrorLogFile("MapTraderViewModel", "SubmitMapping", dgIndexStr, serviceIdStr, timestampStr,
                messageTypeStr, ErrorMessage, 0, 0);
            }
        }

        /// <summary>
        /// Sends at most one request per call, the one at counter. This method reads counter but
        /// never changes it, so the next request goes out only when counter is moved forward and
        /// the method is called again. When counter is outside the list, or the list is empty, it
        /// hides the window and reloads the dealer's list on DealerTraderViewModel.
        /// </summary>
        public void ProcessMappingRequest()
        {
            // The processor is created only once and reused for later calls.
            if (authenticationProcess == null)
            {
                authenticationProcess = new INSTAuthenticationProcessor();
            }

            if (authenticationProcess != null && mappingRequestList != null && mappingRequestList.Any() && counter >= 0 && counter < mappingRequestList.Count)
            {
                DummyMappedTradesClass mappedTrader = mappingRequestList[counter];

                #region Execute Trader Mapping Request
                EInstituteDealerTraderMappingRequest mapping = new EInstituteDealerTraderMappingRequest();

                mapping.TargetMember = -1;
                mapping.TargetTrader = -1;
                // Source member and trader come from the shared singleton; the mapped pair comes
                // from the request entry at counter.
                mapping.SourceMember = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.InstId;
                mapping.SourceTrader = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.DealerId;
                mapping.RandomKey = 0;
                mapping.MapDealerID = mappedTrader.DealerIdentifier;
                mapping.MapSessionID = mappedTrader.MappedTraderIdentifier;
                // IsDeleted true is sent as "D" and false as "N".
                mapping.Flag = mappedTrader.IsDeleted == true ? "D" : "N";
                mapping.Filler = string.Empty;

                authenticationProcess.ProcessInstituteDealerTraderMappingRequest(mapping, true);
                #endregion Execute Trader Mapping Request
            }
            else
            {
                #region Close Map Trader View
                CloseWindowOnEsc();
                #endregion Close Map Trader View

                DealerTraderViewModel.GetInstance.GetDealerListForSelectedDealer(dealerId);

                // The summary is written and Submit re-enabled only when the submitted total
                // equals the number of requests built; otherwise IsEnabledSubmit stays false.
                if (mappingRequestList.Count == DealerTraderViewModel.GetInstance.totalSubmittedRequest)
                {
                    #region Mapping Trader showing ErrorLog
                    DealerTraderViewModel.GetInstance.ReplyMessage = string.Empty;
                    // Clears ErrorMessage on the object returned by GetInstance, which is this
                    // object only when it was created through GetInstance.
                    GetInstance.ErrorMessage = string.Empty;
                    string temp = " **********************  Total Request Submitted = " + DealerTraderViewModel.GetInstance.totalSubmittedRequest.ToString() + ", Success : " + DealerTraderViewModel.GetInstance.totalSuccessfulRequest.ToString() + ", UnSuccessful : " + DealerTraderViewModel.GetInstance.totalUnsuccessfulRequest.ToString();
                    DealerTraderViewModel.GetInstance.ReplyMessage = temp;

                    IsEnabledSubmit = true;
                    #endregion Mapping Trader showing ErrorLog
                }
            }

        }

        /// <summary>
        /// Moves keyboard focus into the available grid after Select All. With a selected row,
        /// focus moves to the next element, but only when PredictFocus finds something above that
        /// row. With no selection, it focuses the row of the grid's current item, falling back to
        /// row 0.
        /// </summary>
        private void SetFocusOnChildRow()
        {
            int index = 0;
            if (mapTraderView.dgAvailableTraderList.SelectedIndex != -1)
            {
                index = mapTraderView.dgAvailableTraderList.SelectedIndex;
                // ContainerFromIndex returns null for rows that have no generated container, such
                // as virtualized rows out of view, and then nothing is focused.
                DataGridRow row = mapTraderView.dgAvailableTraderList.ItemContainerGenerator.ContainerFromIndex(index) as DataGridRow;
                if (row != null)
                {
                    if (row.PredictFocus(FocusNavigationDirection.Up) != null) row.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
                }
            }
            else if (mapTraderView.dgAvailableTraderList.SelectedIndex == -1)
            {
                if (mapTraderView.dgAvailableTraderList.CurrentItem != null)
                {
                    long dummyIdentifier = ((DealerTraderModel)mapTraderView.dgAvailableTraderList.CurrentItem).Identifier;

                    // The current item is looked up by Identifier in the unfiltered
                    // AvailableTraderList. When nothing matches, IndexOf(null) returns -1, and the
                    // check below turns that into 0.
                    index = AvailableTraderList.IndexOf(AvailableTraderList.Where(x => x.Identifier == dummyIdentifier).FirstOrDefault());
                }
                if (index < 0)
                    index = 0;
                DataGridRow row = mapTraderView.dgAvailableTraderList.ItemContainerGenerator.ContainerFromIndex(index) as DataGridRow;
                if (row != null)
                {
                    // Focusable is set before Focus because Focus returns false for a row that is
                    // not focusable.
                    row.Focusable = true;
                    row.Focus();
                }
            }
            else
            {
                DataGridRow row = mapTraderView.dgAvailableTraderList.ItemContainerGenerator.ContainerFromIndex(index) as DataGridRow;
                if (row != null)
                {
                    row.Focusable = true;
                    row.Focus();
                }
            }
        }
        #endregion
    }
}
