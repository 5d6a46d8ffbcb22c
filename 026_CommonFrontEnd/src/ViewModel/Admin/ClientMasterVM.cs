/*
 * Backs the client master window as one shared view model that edits client entitlement records
 * held in MasterSharedMemory.objClientEntitlementDictBase. Records load once into
 * NewClientMastertCollection, the full list, and into ClientMastertCollection, the list on screen;
 * search, filter and ClearClientDetail rebuild the shown list from the full list. Form fields
 * bound to properties drive add, modify and delete through Submit, and each edit goes to the
 * shared dictionary and is mirrored into the lists. Comma-separated files import clients,
 * client-to-trader mappings and statuses, and matching exports write the same layouts. Import
 * lines are checked into CommonFunctions.ErrorCollection and shown in a BatchErrorWindow, and the
 * code reaches into the open ClientMaster window directly, so that window must exist before an
 * instance is built.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Admin;
using Microsoft.Win32;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Admin
{
    using Order = CommonFrontEnd.Common.Enumerations.Order;
    /// <summary>
    /// Every bindable value has a setter that raises NotifyPropertyChanged with a name constant
    /// from CF. For a WPF binding to refresh, the constant passed must equal the property's own
    /// name, so renaming a property means changing its CF constant as well.
    /// </summary>
    internal class ClientMasterVM : BaseViewModel
    {
        /// <summary>
        /// Holds the expected first line of a client master file, not a file path. The client
        /// import compares the file's header with it, and both the client export and the sample
        /// export write it as their first line, so changing it changes what the import accepts.
        /// </summary>
        private string _sampleFilePath = CF.ClientMasterHeader;
        /// <summary>
        /// Set by ModifyClient. When the grid later reports a selection change with no selected
        /// row, OnSelectionChanged checks this flag and skips ClearClientDetail, so the form is not
        /// cleared a second time.
        /// </summary>
        private bool _isSaveClicked = false;
        
        /// <summary>
        /// Becomes true once a typed trader ID is found in the trader dictionary. The add and
        /// modify paths clean up the trader list and save only when it is true.
        /// </summary>
        private bool _tempIsKeyClick = false;
        public string Key = string.Empty;
        
        /// <summary>
        /// The rows on screen. It holds the same model objects as the full list, narrowed by a
        /// search or a filter, so editing an object through one list also changes it in the other.
        /// </summary>
        private ObservableCollection<ClientEntitlementModel> _clientMastertCollection = new ObservableCollection<ClientEntitlementModel>();
        public ObservableCollection<ClientEntitlementModel> ClientMastertCollection
        {
            get { return _clientMastertCollection; }
            set { _clientMastertCollection = value; NotifyPropertyChanged(CF.ClientMastertCollection); }
        }

        /// <summary>
        /// The open ClientMaster window, captured by the first constructor run and reused by later
        /// instances. It supplies the grid for key-event subscription and the grid's selected
        /// index.
        /// </summary>
        static ClientMaster master;
        /// <summary>
        /// Grid row index of the last non-null selection, copied from the window's grid in the
        /// TESelectedItem setter.
        /// </summary>
        public int SelectedIndex = 0;
        static ClientMasterVM instance;
        /// <summary>
        /// Creates the view model on first access and returns that same instance afterwards.
        /// Building it reads the open ClientMaster window, so the window must be shown before the
        /// first call.
        /// </summary>
        public static ClientMasterVM GetInstance
        { get { if (instance == null) { instance = new ClientMasterVM(); } return instance; } }
        private bool _isMultipleSelectionOn;
        /// <summary>
        /// True while copy-to-many mode is on. OnSelectionChanged then collects the selected IDs
        /// into ToClientId, and ClearClientDetail keeps FromClientId so the copy source survives.
        /// </summary>
        public bool isMultipleSelectionOn
        {
            get { return _isMultipleSelectionOn; }
            set { _isMultipleSelectionOn = value; NotifyPropertyChanged(CF.isMultipleSelectionOn); }
        }
        private ObservableCollection<ClientEntitlementModel> _clientTraderMappingColl = new ObservableCollection<ClientEntitlementModel>();
        public ObservableCollection<ClientEntitlementModel> ClientTraderMappingColl
        {
            get { return _clientTraderMappingColl; }
            set { _clientTraderMappingColl = value; NotifyPropertyChanged(CF.ClientTraderMappingColl); }
        }
        private ObservableCollection<ClientEntitlementModel> _newClientMastertCollection = new ObservableCollection<ClientEntitlementModel>();
        /// <summary>
        /// The full client list, loaded from the shared dictionary in key order. Search, filter and
        /// ClearClientDetail rebuild the shown list from it, and add, modify, delete and the
        /// imports keep it in step with the dictionary.
        /// </summary>
        public ObservableCollection<ClientEntitlementModel> NewClientMastertCollection
        {
            get { return _newClientMastertCollection; }
            set { _newClientMastertCollection = value; NotifyPropertyChanged(CF.NewClientMastertCollection); }
        }
        private ClientEntitlementModel selectedItem;
        /// <summary>
        /// Selecting a row while the mode is Add switches the mode to Modify. Setting null changes
        /// neither the mode nor SelectedIndex, which lets ClearClientDetail and
        /// DeleteSelectedClient clear the selection after they have set the mode.
        /// </summary>
        public ClientEntitlementModel TESelectedItem
        {
            get { return selectedItem; }
            set
            {
                selectedItem = value;
                if (value != null)
                {
                    if (master != null)
                        SelectedIndex = master.dgClients.SelectedIndex;
                }
                if (value != null && SelectedAddModify == ClientAddModify[0])
                    SelectedAddModify = ClientAddModify[1];
                NotifyPropertyChanged(CF.TESelectedItem);
            }
        }
        private ObservableCollection<ClientEntitlementModel> _selectedItemsList = new ObservableCollection<ClientEntitlementModel>();
        public ObservableCollection<ClientEntitlementModel> SelectedItemsList
        {
            get { return _selectedItemsList; }
            set { _selectedItemsList = value; NotifyPropertyChanged(CF.SelectedItemsList); }
        }
        private long _recordCount;
        /// <summary>
        /// Number of rows in the shown list, reset after every rebuild of that list and used in the
        /// records-found messages.
        /// </summary>
        public long RecordCount
        {
            get { return _recordCount; }
            set { _recordCount = value; NotifyPropertyChanged(CF.RecordCount); }
        }
        private bool _incrementalChecked = true;
        /// <summary>
        /// Import mode pair. Each import applies rows incrementally when this is true and replaces
        /// all data only when it is false and FullReplaceChecked is true. The imports set it back
        /// to true when they finish, so a full replace must be chosen again for each file.
        /// </summary>
        public bool IncrementalChecked { get { return _incrementalChecked; } set { _incrementalChecked = value; NotifyPropertyChanged(CF.IncrementalChecked); } }
        private bool _fullReplaceChecked = false;
        public bool FullReplaceChecked { get { return _fullReplaceChecked; } set { _fullReplaceChecked = value; NotifyPropertyChanged(CF.FullReplaceChecked); } }
        
        private ClientEntitlementModel _selectedClientID;
        public ClientEntitlementModel SelectedClientID
        {
            get { return _selectedClientID; }
            set { _selectedClientID = value; NotifyPropertyChanged(CF.SelectedClientID); }
        }

        private string _clientID;
        public string ClientID
        {
            get { return _clientID; }
            set { _clientID = value; NotifyPropertyChanged(CF.ClientID_); }
        }

        private string _selectedClientType;
        public string selectedClientType
        {
            get { return _selectedClientType; }
            set { _selectedClientType = value; NotifyPropertyChanged(CF.selectedClientType); }
        }
        
        private string _emailAdress;
        public string EmailAdress
        {
            get { return _emailAdress; }
            set { _emailAdress = value; NotifyPropertyChanged(CF.EmailAdress); }
        }

        private string _fNAme;
        public string FNAme
        {
            get { return _fNAme; }
            set { _fNAme = value; NotifyPropertyChanged(CF.FNAme); }
        }
        
        private string _lName;
        public string LName
        {
            get { return _lName; }
            set { _lName = value; NotifyPropertyChanged(CF.LName); }
        }

        private string _cTraderFilter;
        public string cTraderFilter
        {
            get { return _cTraderFilter; }
            set { _cTraderFilter = value; NotifyPropertyChanged(CF.cTraderFilter); }
        }
        private string _cGroupFilter;
        public string cGroupFilter
        {
            get { return _cGroupFilter; }
            set { _cGroupFilter = value; NotifyPropertyChanged(CF.cGroupFilter); }
        }
        private string _cBranchFilter;
        public string cBranchFilter
        {
            get { return _cBranchFilter; }
            set { _cBranchFilter = value; NotifyPropertyChanged(CF.cBranchFilter); }
        }

        private string _Mappedtraders;
        public string Mappedtraders
        {
            get { return _Mappedtraders; }
            set { _Mappedtraders = value; NotifyPropertyChanged(CF.Mappedtraders); }
        }
        
        private string _mobile;
        public string Mobile
        {
            get { return _mobile; }
            set { _mobile = value; NotifyPropertyChanged(CF.Mobile); }
        }

        private string _status;
        public string Status
        {
            get { return _status; }
            set { _status = value; NotifyPropertyChanged(CF.Status); }
        }
        
        private BindingList<string> _clientAddModify = new BindingList<string>();
        /// <summary>
        /// Mode list in a fixed order of the three mode constants Add, Modify and Select. Other
        /// code picks modes by index 0 and 1, so the order must stay as SetClientAddModify builds
        /// it.
        /// </summary>
        public BindingList<string> ClientAddModify
        { get { return _clientAddModify; } set { _clientAddModify = value; NotifyPropertyChanged(CF.ClientAddModify); } }

        private BindingList<string> _COPYClientOption;
        /// <summary>
        /// Holds the Append and Replace options for ClickToCopy. After a replace the selection goes
        /// back to index 0.
        /// </summary>
        public BindingList<string> copyClientOption
        {
            get { return _COPYClientOption; }
            set { _COPYClientOption = value; NotifyPropertyChanged(CF.copyClientOption); }
        }
        private string _colpyclientOption;
        public string selectedCopyOption
        {
            get { return _colpyclientOption; }
            set { _colpyclientOption = value; NotifyPropertyChanged(CF.selectedCopyOption); }
        }
        private BindingList<string> _clientType;
        public BindingList<string> ClientType
        {
            get { return _clientType; }
            set { _clientType = value; NotifyPropertyChanged(CF.ClientType); }
        }

        private BindingList<string> _traderStatus;
        public BindingList<string> TraderStatusList
        {
            get { return _traderStatus; }
            set { _traderStatus = value; NotifyPropertyChanged(CF.TraderStatusList); }
        }

        private BindingList<string> _cTraderIDList;
        /// <summary>
        /// Each filter list starts with All at index 0 and a sort entry at index 1; the branch list
        /// also has a group sort entry at index 2. Real values follow, and ApplyFilter and
        /// SetClientMasterFilterList turn the sort entries into match values.
        /// </summary>
        public BindingList<string> cTraderIDList
        {
            get { return _cTraderIDList; }
            set { _cTraderIDList = value; NotifyPropertyChanged(CF.cTraderIDList); }
        }
        private BindingList<string> _cGroupList;
        public BindingList<string> cGroupList
        {
            get { return _cGroupList; }
            set { _cGroupList = value; NotifyPropertyChanged(CF.cGroupList); }
        }
        private BindingList<string> _cBranchList;
        public BindingList<string> cBranchList
        {
            get { return _cBranchList; }
            set { _cBranchList = value; NotifyPropertyChanged(CF.cBranchList); }
        }

        private string _replytxt;
        /// <summary>
        /// Status line text. Most actions report success and validation failures here instead of in
        /// a message box.
        /// </summary>
        public string Replytxt
        {
            get { return _replytxt; }
            set { _replytxt = value; NotifyPropertyChanged(CF.Replytxt); }
        }

        private string _txtClientSearch;
        public string txtClientSearch
        {
            get { return _txtClientSearch; }
            set { _txtClientSearch = value; NotifyPropertyChanged(CF.txtClientSearch); }
        }
        private string _SelectedAddModify;
        /// <summary>
        /// Only the Add mode enables the window's client ID box, so the ID of an existing record
        /// cannot be edited in Modify or Select mode. The setter finds the ClientMaster window
        /// through Application.Current.Windows and uses the result directly, so that window must be
        /// open whenever the mode changes.
        /// </summary>
        public string SelectedAddModify
        {
            get { return _SelectedAddModify; }
            set
            {
                _SelectedAddModify = value;
                if (SelectedAddModify.Equals(CF.ClientIDAdd))
                {
                    Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault().clientID.IsEnabled = true;
                }
                else
                {
                    Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault().clientID.IsEnabled = false;
                }
                NotifyPropertyChanged(CF.SelectedAddModify);
            }
        }
        private string _ADDVis;
        public string ADDVis
        {
            get { return _ADDVis; }
            set { _ADDVis = value; NotifyPropertyChanged(CF.ADDVis); }
        }
        private string _ModifyVis;
        public string ModifyVis
        {
            get { return _ModifyVis; }
            set { _ModifyVis = value; NotifyPropertyChanged(CF.ModifyVis); }
        }

        private string _selectedClientTypeName;
        public string SelectedClientType { get { return _selectedClientTypeName; } set { _selectedClientTypeName = value; NotifyPropertyChanged(CF.SelectedClientType); } }

        private string _selectedTrdStatus;
        public string SelectedTrdStatus
        {
            get { return _selectedTrdStatus; }
            set { _selectedTrdStatus = value; NotifyPropertyChanged(CF.SelectedTrdStatus); }
        }
        private string _fromClientId;
        /// <summary>
        /// Source and target IDs for ClickToCopy. ToClientId holds a comma-separated list when
        /// several target rows are chosen in multi-selection mode.
        /// </summary>
        public string FromClientId
        {
            get { return _fromClientId; }
            set { _fromClientId = value; NotifyPropertyChanged(CF.FromClientId); }
        }
        private string _toClientId;
        public string ToClientId
        {
            get { return _toClientId; }
            set { _toClientId = value; NotifyPropertyChanged(CF.ToClientId); }
        }
        /// <summary>
        /// The fill order matters: SetClientAddModify already sets SelectedAddModify, which reads
        /// the window, and ClearClientDetail-style resets rely on ClientType and TraderStatusList
        /// being filled. Key events on the grid are subscribed on every construction, reusing the
        /// window captured by the first one.
        /// </summary>
        public ClientMasterVM()
        {
            SetClientMaster();
            SetClientAddModify();
            ConfigureClientType();
            AddTradeStatus();
            SetcopyClientOption();
            SetTraderIDListFilter();
            if (master == null)
            {
                master = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                CommonFunctions.SubscribeDatagridKeyEvents(master.dgClients, master.btnAdd, master.ddbranch);
            }
            else
            {
                CommonFunctions.SubscribeDatagridKeyEvents(master.dgClients, master.btnAdd, master.ddbranch);
            }
        }

        /// <summary>
        /// Fills the copy options and selects Append. An exception is only logged.
        /// </summary>
        private void SetcopyClientOption()
        {
            try
            {
                copyClientOption = new BindingList<string>();
                copyClientOption.Add(CF.Append);
                copyClientOption.Add(CF.Replace);
                selectedCopyOption = copyClientOption[0];
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Rebuilds the mode list and selects Add. Through the setter, this also enables the client
        /// ID box.
        /// </summary>
        private void SetClientAddModify()
        {
            try
            {
                ClientAddModify.Clear();
                ClientAddModify.Add(CF.ClientIDAdd);
                ClientAddModify.Add(CF.ClientIDModify);
                ClientAddModify.Add(CF.ClientIDSelect);
                SelectedAddModify = ClientAddModify[0];
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// The client import maps its type column to ClientType entries 0, 1 and 2, and
        /// ClearClientDetail uses entry 0 as the default, so the order of the three entries
        /// matters.
        /// </summary>
        private void ConfigureClientType()
        {
            try
            {
                ClientType = new BindingList<string>();
                ClientType.Add(CF.ClientTypeManager);
                ClientType.Add(CF.ClientTypeGroup);
                ClientType.Add(CF.ClientTypeIndividual);
                selectedClientType = ClientType[0];
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// The client import stores statuses by index 0 to 4 of this list, and ClearClientDetail
        /// and DeleteSelectedClient use entry 0 as the default, so the order of the five entries
        /// matters.
        /// </summary>
        private void AddTradeStatus()
        {
            TraderStatusList = new BindingList<string>();
            TraderStatusList.Add(CF.TraderStatusActive);
            TraderStatusList.Add(CF.TraderStatusSuspend);
            TraderStatusList.Add(CF.TraderStatusLeft);
            TraderStatusList.Add(CF.TraderStatusProhibited);
            TraderStatusList.Add(CF.TraderStatusDisabled);
            SelectedTrdStatus = TraderStatusList[0];
        }

        /// <summary>
        /// Fills both lists with the same model objects in dictionary key order and starts
        /// RecordCount at the full count. An exception is logged and leaves whatever was already
        /// added.
        /// </summary>
        private void SetClientMaster()
        {
            try
            {
                foreach (var Client in MasterSharedMemory.objClientEntitlementDictBase.OrderBy(x => x.Key))
                {
                    NewClientMastertCollection.Add(Client.Value);
                    ClientMastertCollection.Add(Client.Value);
                }
                RecordCount = ClientMastertCollection.Count;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Shows the clients whose ID starts with the search text, using the default
        /// culture-sensitive, case-sensitive comparison. For example, AB matches AB12 but not ab12.
        /// Empty text restores the full list through ClearClientDetail.
        /// </summary>
        public void ClickClientSearch(object obj)
        {

            // The shown list is emptied before matching, so a search with no hits leaves the grid
            // empty with RecordCount 0 and the not-found message.
            ClientMastertCollection.Clear();
            if (!string.IsNullOrEmpty(txtClientSearch))
            {
                foreach (var item in NewClientMastertCollection)
                {
                    if (item.ClientID.StartsWith(txtClientSearch))
                        ClientMastertCollection.Add(item);
                }
                if (ClientMastertCollection.Count == 0)
                {
                    Replytxt = CF.ClientNotfound;
                    RecordCount = ClientMastertCollection.Count();
                }
                else
                {

                    ClientMastertCollection.OrderBy(x => x.ClientID);
                    RecordCount = ClientMastertCollection.Count;
                    Replytxt = RecordCount.ToString() + CF.ClientRecordsFound;
                }
            }
            else
            {
                // With empty search text, ClearClientDetail reloads every client, resets the form
                // and puts the filters back to All.
                Replytxt = CF.SYLEREL_HYPHEN;
                ClearClientDetail();
            }
        }

        /// <summary>
        /// Builds the three filter lists from the trader dictionary. Trader IDs come in
        /// TraderIdSort order; groups are distinct, non-empty and ordered by text; branches are
        /// distinct, non-empty and exclude the BranchNONE value and any branch equal to the
        /// SortbyBranch label, which the sort entry already covers. When the window is open, the
        /// lists are also assigned straight to its drop-downs.
        /// </summary>
        public void SetTraderIDListFilter()
        {
            // New list objects are created on every call, and the property setters raise change
            // notices. The window's ItemsSource is set again further down so the drop-downs show
            // the new objects.
            cTraderIDList = new BindingList<string>();
            cGroupList = new BindingList<string>();
            cBranchList = new BindingList<string>();
            cTraderIDList.Clear();
            cGroupList.Clear();
            cBranchList.Clear();
            cTraderIDList.Insert(0, CF.All);
            cTraderIDList.Insert(1, CF.SortbyTraderId);
            cGroupList.Insert(0, CF.All);
            cGroupList.Insert(1, CF.SortbyTraderGroup);
            cBranchList.Insert(0, CF.All);
            cBranchList.Insert(1, CF.SortbyBranch);
            cBranchList.Insert(2, CF.SortbyTraderGroup);
            // Trader IDs are added without a distinct check, one per dictionary value.
            foreach (var item in MasterSharedMemory.objTraderEntitlementDictBase.Values.OrderBy(x => x.TraderIdSort))
            {
                cTraderIDList.Add(item.TraderId);
            }
            foreach (var item in MasterSharedMemory.objTraderEntitlementDictBase.Values.OrderBy(x => x.TraderGroup))
            {
                if (!string.IsNullOrEmpty(item.TraderGroup) && !cGroupList.Contains(item.TraderGroup))
                    cGroupList.Add(item.TraderGroup);
            }
            foreach (var item in MasterSharedMemory.objTraderEntitlementDictBase.Values.OrderBy(x => x.Branch))
            {
                if (!string.IsNullOrEmpty(item.Branch))
                    if (!cBranchList.Contains(item.Branch))
                        if (item.Branch != CF.BranchNONE)
                            if (item.Branch != CF.SortbyBranch)
                                cBranchList.Add(item.Branch);

            }
            ClientMaster cm = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
            if (cm != null)
            {
                cm.ddbranch.ItemsSource = cBranchList;
                cm.ddgroup.ItemsSource = cGroupList;
                cm.ddtrader.ItemsSource = cTraderIDList;
            }
            // Every rebuild leaves all three filters on All.
            cTraderFilter = cTraderIDList[0];
            cGroupFilter = cGroupList[0];
            cBranchFilter = cBranchList[0];
        }

        /// <summary>
        /// Runs the Submit command according to the mode. Select deletes the chosen client. Modify
        /// needs a selected row and then passes the same field checks as Add before ModifyClient
        /// runs. Add builds a new model, checks that the ID is new, validates the trader IDs and
        /// adds the model to the dictionary. Each failed check sets Replytxt and returns before
        /// anything is stored.
        /// </summary>
        private void ClickToSave()
        {
            try
            {
                // Select mode means delete: a row must be chosen, and ClientID must not be the
                // CF.SYLEREL_HYPHEN value.
                if (SelectedAddModify == CF.ClientIDSelect)
                {
                    if (TESelectedItem == null || ClientID == CF.SYLEREL_HYPHEN)
                    {
                        Replytxt = CF.ClientNotSelected;
                        return;
                    }
                    else
                        DeleteSelectedClient();
                }
                else if (SelectedAddModify == CF.ClientIDModify && TESelectedItem == null)
                {
                    Replytxt = CF.SelectClientToModify;
                    return;
                }
                else
                {
                    // Checks run in the order traders, ID, first name, last name, email, and the
                    // first failure sets the message. Names made only of spaces count as empty
                    // because of Trim, but the client ID is not trimmed.
                    if (string.IsNullOrEmpty((Mappedtraders ?? string.Empty).Trim()))
                    {
                        Replytxt = CF.SelectTrader;
                        return;
                    }
                    if (string.IsNullOrEmpty(ClientID))
                    {
                        Replytxt = CF.ClientIDCanNotNull;
                        return;
                    }
                    if (string.IsNullOrEmpty((FNAme ?? string.Empty).Trim()))
                    {
                        Replytxt = CF.FNAnemNotSelected;
                        return;
                    }
                    if (string.IsNullOrEmpty((LName ?? string.Empty).Trim()))
                    {
                        Replytxt = CF.LNAnemNotSelected;
                        return;
                    }
                    // Email is optional. When one is given, its trimmed text must match the
                    // address pattern, compared without regard to case.
                    if (!string.IsNullOrEmpty(EmailAdress) && !Regex.IsMatch((EmailAdress ?? string.Empty).Trim(),
                                                                        @"\A(?:[a-z0-9!#$%&'*+/=?^_`{|}~-]+(?:\.[a-z0-9!#$%&'*+/=?^_`{|}~-]+)*@(?:(?:(?!-)[a-z][a-z0-9-]*[a-z0-9]\.)*[a-z0-9](?:[a-z0-9-]*[a-z0-9])?|\[(?:(?:25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.){3}(?:25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?|[a-z0-9-]*[a-z0-9]:(?:[\x01-\x08\x0b\x0c\x0e-\x1f\x21-\x5a\x53-\x7f]|\\[\x01-\x09\x0b\x0c\x0e-\x7f])+)\])\z", RegexOptions.IgnoreCase))
                    {
                        Replytxt = CF.EmailAddressNotValid;
                        return;
                    }
                    // The model is filled from the form before the mode is checked again, so the
                    // add path uses these values and the modify path builds its own model in
                    // ModifyClient.
                    ClientEntitlementModel newClEM = new ClientEntitlementModel();
                    newClEM.ClientID = ClientID;
                    newClEM.Clienttype = selectedClientType;
                    newClEM.EmailAdress = EmailAdress;
                    newClEM.FNAme = FNAme;
                    newClEM.LName = LName;
                    StringBuilder sb = new StringBuilder();
                    newClEM.Mobile = Mobile;
                    newClEM.Status = SelectedTrdStatus;
                    if (SelectedAddModify == CF.ClientIDAdd)
                    {
                        // This duplicate check looks only at the shown list, which a search or
                        // filter may have narrowed. TryAdd on the dictionary below still rejects
                        // an ID that is already stored.
                        if (ClientMastertCollection.Any(x=>x.ClientID == newClEM.ClientID))
                        {
                            Replytxt = CF.ClientIDAlreadyExist;
                            return;
                        }
                        // Typed trader IDs are comma-separated. Each must be at most three
                        // characters long, parse as an int and be a key of the trader dictionary,
                        // and the first bad entry ends the save with its own message.
                        string[] arr = Mappedtraders?.Split(',');
                        int arrLen = arr.Length;
                        if (arrLen > 0)
                        {
                            int outInt = 0;
                            for (int i = 0; i < arrLen; i++)
                            {
                                if (arr[i].Length > 3)
                                {
                                    Replytxt = CF.TraderIdOnlyNumericAllowed;
                                    return;
                                }
                                if (int.TryParse(arr[i], out outInt))
                                {
                                    if (MasterSharedMemory.objTraderEntitlementDictBase.ContainsKey(outInt))
                                    {
                                        _tempIsKeyClick = true;
                                        // The parsed value is written back, so leading zeros and
                                        // surrounding spaces drop: 007 is stored as 7, and a space
                                        // before 7 is also stored as 7.
                                        sb.Append(outInt.ToString() + CF.COMMA);
                                    }
                                    else
                                    {
                                        Replytxt = CF.Trader + arr[i] + CF.NotExist;
                                        return;
                                    }
                                }
                                else
                                {
                                    Replytxt = CF.TraderIdOnlyNumericAllowed;
                                    return;
                                }
                            }
                            if (_tempIsKeyClick)
                            {
                                // Drops the trailing comma, then removes repeats while keeping
                                // first-seen order. For example, 5,12,5 becomes 5,12, which is
                                // then shown back in the form.
                                sb.Remove(sb.Length - 1, 1);
                                List<string> final = new List<string>(sb.ToString().Split(',').ToList<string>().Distinct<string>());
                                sb.Clear();
                                for (int i = 0; i < final.Count; i++)
                                {
                                    if (i == final.Count - 1)
                                        sb.Append(final[i]);
                                    else
                                        sb.Append(final[i] + CF.COMMA);
                                }
                                newClEM.Mappedtraders = sb.ToString();
                                Mappedtraders = sb.ToString();
                                // Only the dictionary and the full list gain the new client here.
                                // ClearClientDetail then rebuilds the shown list from the full
                                // list, so the new row appears in ID order with no filter applied.
                                if (MasterSharedMemory.objClientEntitlementDictBase.TryAdd(newClEM.ClientID, newClEM))
                                {
                                    NewClientMastertCollection.Add(newClEM);
                                    Replytxt = CF.ClientIDAdd + CF.CommaSpace + CF.Successful;
                                    ClearClientDetail();
                                    TESelectedItem = null;
                                }
                                else
                                {
                                    // TryAdd fails when the dictionary already holds the ID; the
                                    // form keeps its values so the user can change them.
                                    Replytxt = CF.ClientNotAddedOrUpdate;
                                    return;
                                }
                            }
                        }
                    }
                    else if (SelectedAddModify == CF.ClientIDModify)
                    {
                        ModifyClient();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// Removes the client named by ClientID from the dictionary. Only when that removal hands
        /// back the stored model are the client also removed from both lists and the form reset
        /// field by field, with the mode set back to Add. The position in the full list is found
        /// through the matching object in the shown list, which is built from the full list's
        /// objects.
        /// </summary>
        private void DeleteSelectedClient()
        {
            try
            {
                if (NewClientMastertCollection.Count() > 0)
                {
                    var index = NewClientMastertCollection.IndexOf(ClientMastertCollection.Where(mc => mc.ClientID == ClientID).FirstOrDefault());
                    ClientEntitlementModel removedClient_ = null;
                    // TryRemove succeeds only for a stored ID. When it fails, the lists and the
                    // form stay as they are and no message is set.
                    MasterSharedMemory.objClientEntitlementDictBase.TryRemove(ClientID, out removedClient_);
                    if (removedClient_ != null)
                    {
                        NewClientMastertCollection.RemoveAt(index);
                        ClientMastertCollection.Remove(removedClient_);
                        ClientID = string.Empty;
                        selectedClientType = ClientType[0];
                        EmailAdress = string.Empty;
                        FNAme = string.Empty;
                        LName = string.Empty;
                        Mappedtraders = string.Empty;
                        Mobile = string.Empty;
                        SelectedTrdStatus = TraderStatusList[0];
                        FromClientId = CF.SYLEREL_HYPHEN;
                        ToClientId = CF.SYLEREL_HYPHEN;
                        Replytxt = CF.ClientDeleted;
                        TESelectedItem = null;
                        SelectedAddModify = ClientAddModify[0];
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// Replaces the stored record for ClientID with a new model built from the form, after
        /// checking each trader ID the way the add path does: fewer than four characters, numeric,
        /// and known to the trader dictionary. It is also bound directly to the OnModify command,
        /// where it runs without the field checks in ClickToSave.
        /// </summary>
        public void ModifyClient()
        {
            try
            {
                ClientEntitlementModel updatedClient = new ClientEntitlementModel();
                // Tells OnSelectionChanged not to clear the form when the grid loses its selection
                // while the lists are rebuilt below.
                _isSaveClicked = true;
                int index = NewClientMastertCollection.IndexOf(ClientMastertCollection.Where(mc => mc.ClientID == ClientID).FirstOrDefault());
                // An ID that is not in the dictionary ends with ClientNotExist and leaves the form
                // unchanged.
                if (MasterSharedMemory.objClientEntitlementDictBase.ContainsKey(ClientID?.Trim()))
                {
                    string[] arr = Mappedtraders.Split(',');
                    int arrLen = arr.Length;
                    StringBuilder sb = new StringBuilder();
                    int outInt = 0;
                    if (arrLen > 0)
                    {
                        for (int i = 0; i < arrLen; i++)
                        {
                            // The first entry that is too long, not numeric or unknown ends the
                            // method before anything is saved, with a message naming that entry
                            // for unknown traders.
                            if (arr[i].Length < 4 && int.TryParse(arr[i], out outInt))
                            {
                                if (MasterSharedMemory.objTraderEntitlementDictBase.ContainsKey(outInt))
                                {
                                    _tempIsKeyClick = true;
                                    sb.Append(outInt.ToString() + CF.COMMA);
                                }
                                else
                                {
                                    Replytxt = CF.Trader + arr[i] + CF.NotExistTryChange;
                                    return;
                                }
                            }
                            else
                            {
                                Replytxt = CF.TraderIdOnlyNumericAllowed;
                                return;
                            }
                        }
                    }
                    if (_tempIsKeyClick)
                    {
                        sb.Remove(sb.Length - 1, 1);
                        // The comma list is cleaned the same way as in the add path, so 12,3,12
                        // becomes 12,3 before the new model is filled from the form.
                        List<string> final = new List<string>(sb.ToString().Split(',').ToList<string>().Distinct<string>());
                        sb.Clear();
                        for (int i = 0; i < final.Count; i++)
                        {
                            if (i == final.Count - 1)
                                sb.Append(final[i]);
                            else
                                sb.Append(final[i] + CF.COMMA);
                        }
                        Mappedtraders = sb.ToString();
                        updatedClient.ClientID = ClientID;
                        updatedClient.Clienttype = selectedClientType;
                        updatedClient.EmailAdress = EmailAdress;
                        updatedClient.FNAme = FNAme;
                        updatedClient.LName = LName;
                        updatedClient.Mappedtraders = Mappedtraders;
                        updatedClient.Mobile = Mobile;
                        updatedClient.Status = SelectedTrdStatus;

                        // TryUpdate replaces the entry only if it still holds the model just read
                        // through the indexer. On success, the full list slot gets the new object
                        // and the shown list is rebuilt in ID order, which drops any search or
                        // filter.
                        if (MasterSharedMemory.objClientEntitlementDictBase.TryUpdate(ClientID?.Trim(),
                            updatedClient, MasterSharedMemory.objClientEntitlementDictBase[ClientID]))
                        {
                            NewClientMastertCollection[index] = updatedClient;
                            ClientMastertCollection = new ObservableCollection<ClientEntitlementModel>(NewClientMastertCollection.OrderBy(x => x.ClientID));
                            RecordCount = ClientMastertCollection.Count();
                            Replytxt = CF.ClientModified;
                        }
                        else
                        {
                            Replytxt = CF.ClientUpdateFailed;
                        }
                    }
                }
                else
                {
                    Replytxt = CF.ClientNotExist;
                    return;
                }
                // Runs after a successful update and after a failed TryUpdate alike, resetting the
                // form and showing the full list.
                ClearClientDetail();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// Runs when the grid selection changes. It switches the mode to Modify, builds the target
        /// list in multi-selection mode and copies the selected record into the form fields. With
        /// no selection, the form is cleared unless ModifyClient has run.
        /// </summary>
        private void OnSelectionChanged(object obj)
        {
            SelectedAddModify = ClientAddModify[1];
            if (isMultipleSelectionOn)
            {

                StringBuilder sb = new StringBuilder();
                // Joins the IDs of the selected rows with commas and no trailing comma. For
                // example, rows A1 and B2 give A1,B2.
                for (int i = 0; i < SelectedItemsList.Count; i++)
                {
                    if (i == SelectedItemsList.Count - 1)
                        sb.Append(SelectedItemsList[i].ClientID);
                    else
                    {
                        sb.Append(SelectedItemsList[i].ClientID + CF.COMMA);
                    }
                }
                ToClientId = sb.ToString();
            }

            if (TESelectedItem != null)
            {
                ClientID = TESelectedItem.ClientID;
                selectedClientType = TESelectedItem.Clienttype;
                EmailAdress = TESelectedItem.EmailAdress;
                FNAme = TESelectedItem.FNAme;
                LName = TESelectedItem.LName;
                Mappedtraders = TESelectedItem.Mappedtraders;
                Mobile = TESelectedItem.Mobile;
                SelectedTrdStatus = TESelectedItem.Status;
                // In multi-selection mode, the source ID stays as it was chosen before the mode
                // began.
                if (!isMultipleSelectionOn) FromClientId = TESelectedItem.ClientID;
                Replytxt = CF.SYLEREL_HYPHEN;
            }
            else if (!_isSaveClicked)
                ClearClientDetail();

        }
        /// <summary>
        /// Resets each form field to empty or to the first entry of its list, sets the filters to
        /// All and rebuilds the shown list from the full list in ID order. This rebuild is how
        /// adds, edits and imports become visible. TESelectedItem is set to null last; because the
        /// setter ignores null, the Add mode set just before stays in place.
        /// </summary>
        private void ClearClientDetail()
        {
            ClientID = string.Empty;
            selectedClientType = ClientType[0];
            EmailAdress = string.Empty;
            FNAme = string.Empty;
            LName = string.Empty;
            Mappedtraders = string.Empty;
            Mobile = string.Empty;
            SelectedTrdStatus = TraderStatusList[0];
            cTraderFilter = cTraderIDList[0];
            cGroupFilter = cGroupList[0];
            cBranchFilter = cBranchList[0];
            txtClientSearch = CF.SYLEREL_HYPHEN;
            // FromClientId is kept while several targets are being chosen, so the copy source is
            // not lost.
            if (!isMultipleSelectionOn)
            {
                FromClientId = CF.SYLEREL_HYPHEN;
            }
            ToClientId = CF.SYLEREL_HYPHEN;
            ClientMastertCollection = new ObservableCollection<ClientEntitlementModel>(NewClientMastertCollection.OrderBy(mc => mc.ClientID));
            RecordCount = ClientMastertCollection.Count();
            SelectedAddModify = ClientAddModify[0];
            TESelectedItem = null;
        }
        /// <summary>
        /// Reads a client-to-trader mapping file chosen by the user: a header equal to
        /// ClientTraderMappingHeader, then lines of a client ID and slash-separated trader IDs.
        /// Failing lines are listed in CommonFunctions.ErrorCollection. ModifyClientTraderMapping
        /// runs only when no line counted an error, so a file is applied whole or not at all.
        /// </summary>
        private void ClickExportClientMapping()
        {

            // With no clients stored there is nothing to map, so the user is warned and no dialog
            // opens.
            if (MasterSharedMemory.objClientEntitlementDictBase.Count == 0)
            {
                MessageBox.Show(CF.CannotExpClientMaster, CF.Warning, MessageBoxButton.OK, MessageBoxImage.Error);
            }
            else
            {
                OpenFileDialog openFileDialog = new OpenFileDialog();
                // The dialog starts in the parent folder of the logs path resolved from the
                // current directory, and that folder is created if it does not exist.
                openFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
                if (!Directory.Exists(openFileDialog.InitialDirectory))
                    Directory.CreateDirectory(openFileDialog.InitialDirectory);
                openFileDialog.DefaultExt = CF.defaultExtension;
                openFileDialog.Filter = CF.filter;
                openFileDialog.ReadOnlyChecked = true;
                openFileDialog.Title = CF.BrowseToSelectTrader;
                bool? result = openFileDialog.ShowDialog();
                FileStream fileStream = null;
                StreamReader mappedFile = null;
                Dictionary<string, string> ct = new Dictionary<string, string>();
                if (result == true)
                {
                    try
                    {
                        // FileShare.ReadWrite lets the file open while another process holds it
                        // open for writing. An open that still fails goes to the IOException
                        // handler, which logs it and shows the file-in-use message.
                        fileStream = File.Open(openFileDialog.FileName,
                                              FileMode.Open,
                                              FileAccess.Read,
                                              FileShare.ReadWrite);
                        mappedFile = new StreamReader(fileStream, Encoding.Default);
                        var header = mappedFile.ReadLine();
                        var sb = new StringBuilder();
                        CommonFunctions.ErrorCollection.Clear();
                        int totalErr = 0;
                        if (header == CF.ClientTraderMappingHeader)
                        {
                            int lineNo = 0;

                            while (!mappedFile.EndOfStream)
                            {
                                lineNo++;
                                bool ClientAvailable = false;
                                bool TraderCheck = true;
                                // Lines are split on commas with no quoting, so a comma inside a
                                // value adds a field.
                                string[] fields = mappedFile.ReadLine().Split(',');
                                // More than two fields adds a note to the line's message but does
                                // not add to totalErr by itself.
                                if (fields.Length > 2)
                                {
                                    sb.Append("FILE HAS EXTRA FIELDS; ");
                                }

                                string cl = string.Empty, traders = string.Empty;

                                if (fields.Count() > 0) cl = fields[0];
                                if (fields.Count() > 1) traders = fields[1];

                                if (!string.IsNullOrEmpty(cl))
                                {
                                    decimal parsedCl;
                                    if (cl.Contains(CF.E) && decimal.TryParse(cl, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, out parsedCl))
                                    {
                                        // ID columns that hold an exponent (for example
                                        // "1.2345678901E+10") are expanded with decimal.TryParse, and
                                        // the rule is checked on the expanded digits. Here an ID
                                        // of more than 11 chars ends the whole file read, because of
                                        // the break.
                                        if (parsedCl.ToString().Length > 11)
                                        {
                                            sb.Append("CLIENT ID IS MORE THAN 11 CHARACTERS LONG");
                                            totalErr += 1;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        // In this import a client ID of more than 11 chars is
                                        // rejected and stops reading the remaining lines.
                                        if (cl.Length > 11)
                                        {
                                            sb.Append("CLIENT ID IS MORE THAN 11 CHARACTERS LONG");
                                            totalErr += 1;
                                            break;
                                        }
                                    }
                                    ClientEntitlementModel existingClient = null;

                                    // The client must already exist in the full list, because this
                                    // import only maps traders and never creates clients.
                                    existingClient = NewClientMastertCollection.FirstOrDefault(x => x.ClientID == cl);
                                    if (existingClient != null)
                                    {
                                        ClientAvailable = true;
                                    }
                                    else
                                    {
                                        sb.Append("CLIENT ID NOT FOUND; ");
                                        totalErr += 1;
                                    }
                                }
                                else
                                {
                                    sb.Append("CLIENT ID IS EITHER NULL OR EMPTY; ");
                                    totalErr += 1;
                                }
                                if (ClientAvailable)
                                {
                                    if (!string.IsNullOrEmpty(traders))
                                    {
                                        // A trader list of 500 characters or more stops reading
                                        // the file. totalErr is then above zero, so nothing from
                                        // the file is applied.
                                        if (traders.Length >= 500)
                                        {
                                            sb.Append("TRADER LIST MORE THAN 500 CHARACTERS LONG");
                                            totalErr += 1;
                                            break;
                                        }
                                        // Each slash-separated ID must parse as an int whose text
                                        // is in cTraderIDList, the trader filter list, so a branch
                                        // or group filter that has narrowed that list also narrows
                                        // what is accepted here. The first failing ID ends the
                                        // check for that line.
                                        List<string> dt = traders.Split('/').ToList<string>();
                                        StringBuilder sb1 = new StringBuilder();
                                        foreach (var item in dt)
                                        {
                                            int out_int = 0;
                                            if (Int32.TryParse(item, out out_int))
                                            {
                                                if (!cTraderIDList.Contains(out_int.ToString()))
                                                {
                                                    TraderCheck = false;
                                                    sb.Append("CONTAIN ONE / MORE TRADER NOT EXIST;");
                                                    totalErr += 1;
                                                    break;
                                                }
                                                else
                                                {
                                                    // Valid IDs are joined again in parsed form and the
                                                    // trailing slash is cut below, so 05/7 becomes 5/7.
                                                    sb1.Append(out_int.ToString() + "/");
                                                }
                                            }
                                            else
                                            {
                                                TraderCheck = false;
                                                sb.Append("CONTAIN ONE / MORE TRADER NOT EXIST;");
                                                totalErr += 1;
                                                break;
                                            }
                                        }
                                        traders = sb1.ToString();
                                        if (traders.Length != 0) traders = traders.Remove(traders.Length - 1, 1);
                                    }
                                    else
                                    {
                                        TraderCheck = false;
                                        sb.Append("TRADER LIST IS EITHER NULL OR EMPTY; ");
                                        totalErr += 1;
                                    }
                                }

                                if (ClientAvailable && TraderCheck)
                                {
                                    // Several lines for one client are merged. For example, A1,5
                                    // followed by A1,7 leaves 5/7 for A1.
                                    if (ct.ContainsKey(cl))
                                        ct[cl] = ct[cl] + "/" + traders;
                                    else
                                        ct.Add(cl, traders);
                                }
                                else
                                {
                                    // A failing line goes to the error list as its line number,
                                    // CF.DashEnd and the collected messages. Line numbers count
                                    // data lines after the header, starting at 1.
                                    CommonFunctions.ErrorCollection.Add(lineNo.ToString() + CF.DashEnd + sb.ToString());
                                    sb.Clear();
                                }
                            }

                            // The error window opens modally in both cases. The mapping is applied
                            // only after the window closes, and only when no errors were counted.
                            if (totalErr == 0)
                            {
                                var temp = new CommonFrontEnd.View.Order.BatchErrorWindow();
                                temp.Title = CF.ClientMasterInEror;
                                temp.Owner = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                                temp.Activate();
                                temp.ShowDialog();
                                temp.Focus();
                                ModifyClientTraderMapping(ct);

                            }
                            else
                            {
                                var temp = new CommonFrontEnd.View.Order.BatchErrorWindow();
                                temp.Title = CF.ClientMasterInEror;
                                temp.Owner = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                                temp.Activate();
                                temp.ShowDialog();
                                temp.Focus();
                            }

                        }
                        else
                        {
                            MessageBox.Show(CF.FileHeaderMismatch, CF.InvalidFile, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }

                    }
                    catch (IOException ex)
                    {
                        ExceptionUtility.LogError(ex);
                        MessageBox.Show(CF.FileInUse, CF.Error, MessageBoxButton.OK, MessageBoxImage.Warning);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex);
                    }
                    finally
                    {
                        // The import mode goes back to incremental whatever the outcome.
                        // ModifyClientTraderMapping has already run inside the try block, so it
                        // used the mode the user chose.
                        IncrementalChecked = true;
                        if (mappedFile != null)
                            mappedFile.Close();
                    }
                }
                else
                {
                    IncrementalChecked = true;
                    return;
                }
            }
        }
        /// <summary>
        /// Applies the merged mapping from the import. Incremental mode adds the file's trader IDs
        /// to each listed client's comma list. Full replace first blanks every client's mapping and
        /// then sets only the listed clients, so clients not in the file end with no traders. Both
        /// the stored object and the full-list object get the new comma list, and ClearClientDetail
        /// then refreshes the view.
        /// </summary>
        private void ModifyClientTraderMapping(Dictionary<string, string> td)
        {
            if (Enumerable.Count(td) > 0)
            {
                ClientEntitlementModel obj1 = null;
                ClientEntitlementModel newClEM = new ClientEntitlementModel();

                if (IncrementalChecked)
                {
                    foreach (var item in td)
                    {
                        // FirstOrDefault over the dictionary yields a default pair with a null
                        // Value for an unknown key, so unknown IDs are skipped.
                        obj1 = MasterSharedMemory.objClientEntitlementDictBase.FirstOrDefault(ca => ca.Key == item.Key).Value;
                        if (obj1 != null)
                        {
                            // newClEM is the stored object itself, so setting Mappedtraders
                            // changes the stored record directly, and TryUpdate compares that
                            // object with itself.
                            newClEM = obj1;
                            List<string> ls = new List<string>();
                            // The union keeps first-seen order and drops repeats, and the
                            // CF.SYLEREL_HYPHEN value of an unmapped client is then removed. For
                            // example, stored 3,5 with imported 5/7 gives 3,5,7, and a client
                            // holding only the CF.SYLEREL_HYPHEN value with 5/7 gives 5,7.
                            ls = MasterSharedMemory.objClientEntitlementDictBase[item.Key].Mappedtraders.Split(',').ToList<string>().Union(td.FirstOrDefault(mc => mc.Key == item.Key).Value.Split('/').ToList<string>()).ToList<string>();
                            ls.RemoveAll(x => x == CF.SYLEREL_HYPHEN);
                            StringBuilder sb = new StringBuilder();
                            sb.Append(ls[0]);
                            for (int i = 1; i < ls.Count; i++)
                            {
                                sb.Append(CF.COMMA + ls[i]);
                            }
                            newClEM.Mappedtraders = sb.ToString();
                            if (MasterSharedMemory.objClientEntitlementDictBase.TryUpdate(item.Key, newClEM, obj1))
                            {
                                ClientEntitlementModel cm = NewClientMastertCollection.FirstOrDefault(mc => mc.ClientID == item.Key);
                                cm.Mappedtraders = sb.ToString();
                            }
                        }
                    }

                }
                else if (FullReplaceChecked)
                {
                    // Every client loses its mapping here, listed in the file or not, before the
                    // file's clients are set.
                    foreach (var item in MasterSharedMemory.objClientEntitlementDictBase)
                        item.Value.Mappedtraders = string.Empty;
                    foreach (var item in td)
                    {
                        obj1 = MasterSharedMemory.objClientEntitlementDictBase.FirstOrDefault(ca => ca.Key == item.Key).Value;
                        if (obj1 != null)
                        {
                            newClEM = obj1;
                            List<string> ls = new List<string>();

                            // The imported list is deduplicated in order and joined with commas,
                            // so 7/5/7 becomes 7,5.
                            ls = td.FirstOrDefault(mc => mc.Key == item.Key).Value.Split('/').Distinct().ToList<string>();
                            ls.RemoveAll(x => x == CF.SYLEREL_HYPHEN);
                            ls.Distinct();

                            StringBuilder sb = new StringBuilder();
                            sb.Append(ls[0]);
                            for (int i = 1; i < ls.Count; i++)
                                sb.Append(CF.COMMA + ls[i]);
                            newClEM.Mappedtraders = sb.ToString();
                            if (MasterSharedMemory.objClientEntitlementDictBase.TryUpdate(item.Key, newClEM, obj1))
                            {
                                ClientEntitlementModel cm = NewClientMastertCollection.FirstOrDefault(mc => mc.ClientID == item.Key);
                                cm.Mappedtraders = sb.ToString();
                            }
                        }
                    }
                }
                ClearClientDetail();
            }
        }
        /// <summary>
        /// Reads a client master file chosen by the user and loads its rows through
        /// ModifyClientCollection when every data line passes. The first line must equal the header
        /// in _sampleFilePath. Each later line needs seven or eight comma fields: ID, first name,
        /// last name, client type, status, mobile and email; an eighth field is allowed but not
        /// read.
        /// </summary>
        private void ClickExportClient()
        {
            // The import needs at least one trader in the trader dictionary. Otherwise the user is
            // warned and no file is read.
            if (MasterSharedMemory.objTraderEntitlementDictBase.Count == 0)
            {
                MessageBox.Show(CF.CannotExpTraderMaster, CF.Warning, MessageBoxButton.OK, MessageBoxImage.Error);
            }
            else
            {
                OpenFileDialog openFileDialog = new OpenFileDialog();
                openFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
                if (!Directory.Exists(openFileDialog.InitialDirectory))
                    Directory.CreateDirectory(openFileDialog.InitialDirectory);
                openFileDialog.DefaultExt = CF.defaultExtension;
                openFileDialog.Filter = CF.filter;
                openFileDialog.ReadOnlyChecked = true;
                openFileDialog.Title = CF.BrowseToSelectTrader;
                bool? result = openFileDialog.ShowDialog();
                StreamReader mappedFile = null;
                FileStream fileStream = null;
                if (result == true)
                {

                    try
                    {

                        // Accepted rows collect here first, and nothing reaches the shared
                        // dictionary until the whole file has passed.
                        ObservableCollection<ClientEntitlementModel> tempstoreCoo = new ObservableCollection<ClientEntitlementModel>();
                        fileStream = File.Open(openFileDialog.FileName,
                                               FileMode.Open,
                                               FileAccess.Read,
                                               FileShare.ReadWrite);
                        mappedFile = new StreamReader(fileStream, Encoding.Default);
                        var header = mappedFile?.ReadLine();
                        CommonFunctions.ErrorCollection.Clear();
                        if (header == _sampleFilePath)
                        {
                            int lineNo = 0;
                            StringBuilder sb = new StringBuilder();
                            while (!mappedFile.EndOfStream)
                            {
                                lineNo++;
                                string[] fields = mappedFile.ReadLine().Split(',');
                                ClientEntitlementModel modl = new ClientEntitlementModel();
                                // The checks sit inside a loop over the fields, and every check
                                // leaves it with break on the first failure. Each line therefore
                                // carries at most one message in sb, and a clean line leaves sb
                                // empty.
                                for (int i = 0; i < fields.Length; i++)
                                {
                                    if (fields.Length < 7 || fields.Length > 8)
                                    {
                                        sb.Append("FILE HAS EXTRA FIELDS; ");
                                        break;
                                    }
                                    if (!string.IsNullOrEmpty(fields[0]))
                                    {
                                        decimal localdecimal;
                                        // An ID in exponent form, as a spreadsheet may write a
                                        // long number, is expanded to its decimal digits and
                                        // checked on those. For example, 1.2E+5 is read as 120000.
                                        if (fields[0].Contains(CF.E) && decimal.TryParse(fields[0], System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, out localdecimal))
                                        {
                                            if (localdecimal.ToString().Length <= 11)
                                            {
                                                // Duplicates are checked only among rows already
                                                // accepted from this file. IDs that are already
                                                // stored are handled later by
                                                // ModifyClientCollection.
                                                if (tempstoreCoo.Any(x => x.ClientID == localdecimal.ToString()))
                                                {
                                                    sb.Append("CLIENT ID ALREADY EXIST; ");
                                                    break;
                                                }
                                                else
                                                    modl.ClientID = localdecimal.ToString().ToUpper();
                                            }
                                            else
                                            {
                                                sb.Append("CLIENT ID MORE THAN 11 LONG; ");
                                                break;
                                            }
                                        }
                                        else
                                        {
                                            if (fields[0].Length <= 11)
                                            {
                                                if (tempstoreCoo.Any(x => x.ClientID == fields[0].Trim()))
                                                {
                                                    sb.Append("CLIENT ID ALREADY EXIST; ");
                                                    break;
                                                }
                                                else
                                                    modl.ClientID = fields[0].ToUpper();
                                            }
                                            else
                                            {
                                                sb.Append("CLIENT ID MORE THAN 11 LONG; ");
                                                break;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        sb.Append("CLIENT ID IS EMPTY; ");
                                        break;
                                    }
                                    // The first name may have up to 20 characters and the last
                                    // name up to 19. Both are required and upper-cased, which
                                    // keeps each value shorter than its field width in
                                    // SaveClientMasterToFile.
                                    if (!string.IsNullOrEmpty(fields[1]))
                                    { if (fields[1].Length <= 20) modl.FNAme = fields[1].ToUpper(); else { sb.Append("FIRST NAME MORE THAN 20 LONG; "); break; } }
                                    else
                                    { sb.Append("FIRST NAME IS EMPTY; "); break; }

                                    if (!string.IsNullOrEmpty(fields[2]))
                                    { if (fields[2].Length <= 19) modl.LName = fields[2].ToUpper(); else { sb.Append("LAST NAME MORE THAN 19 LONG; "); break; } }
                                    else
                                    { sb.Append("LAST NAME IS EMPTY; "); break; }

                                    // The type is compared, upper-cased, with the three type
                                    // constants and stored as the ClientType entry at the same
                                    // position. Any other text is an error for the line.
                                    switch (fields[3].ToUpper())
                                    {
                                        case CF.ClientTypeManager:
                                            modl.Clienttype = ClientType[0];
                                            break;
                                        case CF.ClientTypeGroup:
                                            modl.Clienttype = ClientType[1];
                                            break;
                                        case CF.ClientTypeIndividual:
                                            modl.Clienttype = ClientType[2];
                                            break;
                                        default:
                                            sb.Append("CLIENT TYPE VALUE INVALID; ");
                                            break;
                                    }
                                    if (sb.Length != 0)
                                        break;
                                    // The trimmed status text must equal one of the five status
                                    // constants and is stored as the TraderStatusList entry at the
                                    // same position.
                                    switch (fields[4]?.Trim())
                                    {
                                        case CF.TraderStatus_Active:
                                            modl.Status = TraderStatusList[0];
                                            break;
                                        case CF.TraderStatus_Suspend:
                                            modl.Status = TraderStatusList[1];
                                            break;
                                        case CF.TraderStatus_Left:
                                            modl.Status = TraderStatusList[2];
                                            break;
                                        case CF.TraderStatus_Prohibited:
                                            modl.Status = TraderStatusList[3];
                                            break;
                                        case CF.TraderStatus_Disabled:
                                            modl.Status = TraderStatusList[4];
                                            break;
                                        default:
                                            sb.Append("CLIENT STATUS SHOULD EITHER BE 101,102,103,104 OR 105; ");
                                            break;
                                    }
                                    if (sb.Length != 0)
                                        break;
                                    // A mobile value of at most 14 characters is kept only when
                                    // CF.MobileValidRegex does not match its trimmed text. An
                                    // empty mobile is stored as the CF.SYLEREL_HYPHEN value.
                                    if (!string.IsNullOrEmpty(fields[5]))
                                    {
                                        Regex r = new Regex(CF.MobileValidRegex);
                                        if (fields[5].Length <= 14 && !r.IsMatch(fields[5].Trim()))
                                            modl.Mobile = fields[5];
                                        else
                                        {
                                            if (fields[5].Length > 14)
                                            {
                                                sb.Append("INVALID MOBILE NUMBER MORE THAN 14 LONG; ");
                                                break;
                                            }
                                            else
                                            {
                                                sb.Append("INVALID MOBILE NUMBER; ");
                                                break;
                                            }
                                        }
                                    }
                                    else
                                        modl.Mobile = CF.SYLEREL_HYPHEN;
                                    // The email must be shorter than 50 characters and match the
                                    // same address pattern the form uses. An empty email becomes
                                    // the CF.SYLEREL_HYPHEN value.
                                    if (!string.IsNullOrEmpty(fields[6]))
                                    {
                                        if (fields[6].Length < 50)
                                        {

                                            if (!Regex.IsMatch((fields[6] ?? string.Empty).Trim(),
                                                                      @"\A(?:[a-z0-9!#$%&'*+/=?^_`{|}~-]+(?:\.[a-z0-9!#$%&'*+/=?^_`{|}~-]+)*@(?:(?:(?!-)[a-z][a-z0-9-]*[a-z0-9]\.)*[a-z0-9](?:[a-z0-9-]*[a-z0-9])?|\[(?:(?:25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.){3}(?:25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?|[a-z0-9-]*[a-z0-9]:(?:[\x01-\x08\x0b\x0c\x0e-\x1f\x21-\x5a\x53-\x7f]|\\[\x01-\x09\x0b\x0c\x0e-\x7f])+)\])\z", RegexOptions.IgnoreCase))
                                            {
                                                sb.Append("EMAIL ADDRESS NOT VALID; ");
                                                break;
                                            }
                                            else
                                            {
                                                modl.EmailAdress = fields[6];
                                            }
                                        }
                                        else { sb.Append("EMAIL ADDRESS MORE THAN 50 CHARACTERS LONG; "); break; }
                                    }
                                    else
                                        modl.EmailAdress = CF.SYLEREL_HYPHEN;

                                    // New rows start with the CF.SYLEREL_HYPHEN value as their
                                    // mapping; traders are added later through the mapping import,
                                    // the form or a copy.
                                    modl.Mappedtraders = CF.SYLEREL_HYPHEN;
                                }
                                if (sb.Length == 0)
                                {
                                    tempstoreCoo.Add(modl);
                                }
                                else
                                {
                                    CommonFunctions.ErrorCollection.Add(lineNo.ToString() + CF.DashEnd + sb.ToString());
                                    sb.Clear();

                                }
                            }
                            // Here the decision uses the error list itself, so any listed line
                            // blocks the whole load. TotalCount passes the number of accepted rows
                            // to the error window.
                            if (CommonFunctions.ErrorCollection.Count == 0)
                            {
                                BatchErrorWindowVM.TotalCount = tempstoreCoo.Count;
                                var temp = new CommonFrontEnd.View.Order.BatchErrorWindow();
                                temp.Title = CF.ClientMasterInEror;
                                temp.Owner = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                                temp.Activate();
                                temp.ShowDialog();
                                temp.Focus();
                                ModifyClientCollection(tempstoreCoo);
                            }
                            else
                            {
                                BatchErrorWindowVM.TotalCount = tempstoreCoo.Count;
                                var temp = new CommonFrontEnd.View.Order.BatchErrorWindow();
                                temp.Title = CF.ClientMasterInEror;
                                temp.Owner = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                                temp.Activate();
                                temp.ShowDialog();
                                temp.Focus();
                            }
                        }
                        else
                        {
                            MessageBox.Show(CF.FileHeaderMismatch, CF.InvalidFile, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }

                    }
                    catch (IOException ex)
                    {
                        ExceptionUtility.LogError(ex);
                        MessageBox.Show(CF.FileInUse, CF.Error, MessageBoxButton.OK, MessageBoxImage.Warning);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex);
                    }
                    finally
                    {
                        IncrementalChecked = true;
                        if (mappedFile != null)
                            mappedFile.Close();
                    }
                }
                else
                {
                    return;
                }
                IncrementalChecked = true;
            }
        }

        /// <summary>
        /// Incremental mode adds unknown IDs. For known IDs it copies names, type, status, mobile
        /// and email onto the stored object and keeps its trader mapping, then moves that object to
        /// the end of the full list; ClearClientDetail afterwards shows everything in ID order.
        /// Full replace empties the dictionary and both lists and loads only the file's rows, so
        /// every client ends with the CF.SYLEREL_HYPHEN value as its mapping.
        /// </summary>
        private void ModifyClientCollection(ObservableCollection<ClientEntitlementModel> tempstoreCoo)
        {
            try
            {
                if (IncrementalChecked)
                {
                    foreach (var item in tempstoreCoo)
                    {
                        // A default pair with a null Value comes back for an absent ID, which
                        // marks the row as a new client.
                        var ExistingClientEntitlement = MasterSharedMemory.objClientEntitlementDictBase.FirstOrDefault(ca => ca.Key == item.ClientID).Value;
                        if (ExistingClientEntitlement == null)
                        {
                            MasterSharedMemory.objClientEntitlementDictBase.TryAdd(item.ClientID, item);
                            NewClientMastertCollection.Add(item);
                        }
                        else
                        {
                            MasterSharedMemory.objClientEntitlementDictBase[item.ClientID].FNAme = item.FNAme;
                            MasterSharedMemory.objClientEntitlementDictBase[item.ClientID].LName = item.LName;
                            MasterSharedMemory.objClientEntitlementDictBase[item.ClientID].Clienttype = item.Clienttype;
                            MasterSharedMemory.objClientEntitlementDictBase[item.ClientID].Status = item.Status;
                            MasterSharedMemory.objClientEntitlementDictBase[item.ClientID].Mobile = item.Mobile;
                            MasterSharedMemory.objClientEntitlementDictBase[item.ClientID].EmailAdress = item.EmailAdress;
                            // Removing and re-adding keeps one entry per client in the full list,
                            // pointing at the stored object.
                            NewClientMastertCollection.Remove(ExistingClientEntitlement);
                            NewClientMastertCollection.Add(MasterSharedMemory.objClientEntitlementDictBase[item.ClientID]);
                        }
                    }

                }
                else if (FullReplaceChecked)
                {
                    MasterSharedMemory.objClientEntitlementDictBase.Clear();
                    NewClientMastertCollection.Clear();
                    ClientMastertCollection.Clear();
                    foreach (var item in tempstoreCoo)
                    {
                        MasterSharedMemory.objClientEntitlementDictBase.TryAdd(item.ClientID, item);
                        NewClientMastertCollection.Add(item);
                    }
                }
                ClearClientDetail();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Copies trader mappings from FromClientId to each ID in the comma list ToClientId. The
        /// source may not be one of the targets, and the source and every target must exist in the
        /// full list. Append then merges the source's traders into each target, and Replace
        /// overwrites each target's list with the source's. Afterwards the form is cleared and
        /// multi-selection mode is turned off if it was on.
        /// </summary>
        private void ClickToCopy(object a)
        {
            if (!string.IsNullOrEmpty(FromClientId) && !string.IsNullOrEmpty(ToClientId))
            {
                List<string> ListOfClientID = NewClientMastertCollection.Select(x => x.ClientID).ToList();
                bool LoistOfClientIDAvail = true;
                // ToClientId is split on commas, so A1,B2 names two targets.
                List<string> arrToClient = ToClientId.Split(',').ToList();
                if (arrToClient.Contains(FromClientId))
                {
                    Replytxt = CF.ClientIdsfromAndtoCannotBeSame;
                    return;
                }
                else
                {
                    // A source that is not in the list fails every pass, and the first target that
                    // is not in the list stops the loop at once.
                    foreach (var item in arrToClient)
                    {
                        if (ListOfClientID.Contains(FromClientId))
                        {
                            if (!ListOfClientID.Contains(item))
                            {
                                LoistOfClientIDAvail = false;
                                break;
                            }
                        }
                        else
                        {
                            LoistOfClientIDAvail = false;
                        }
                    }
                    if (LoistOfClientIDAvail)
                    {
                        ClientEntitlementModel toCopy = MasterSharedMemory.objClientEntitlementDictBase[FromClientId];
                        if (selectedCopyOption == CF.Append)
                        {
                            foreach (string clientId in ToClientId.Split(','))
                            {
                                ClientEntitlementModel toupdate = MasterSharedMemory.objClientEntitlementDictBase[clientId];
                                List<string> updatedStr = new List<string>();
                                // Append: the union keeps order and drops repeats, then the
                                // CF.SYLEREL_HYPHEN value is removed. For example, target 3,5 with
                                // source 5,9 gives 3,5,9. An empty result is written back as the
                                // CF.SYLEREL_HYPHEN value.
                                updatedStr = toupdate.Mappedtraders.Split(',').ToList<string>().Union(toCopy.Mappedtraders.Split(',').ToList<string>()).ToList<string>();
                                updatedStr.Remove(CF.SYLEREL_HYPHEN);
                                StringBuilder sb = new StringBuilder();
                                sb.Append(updatedStr.Count > 0 ? updatedStr[0] : CF.SYLEREL_HYPHEN);
                                for (int i = 1; i < updatedStr.Count; i++)
                                {
                                    sb.Append(CF.COMMA + updatedStr[i]);
                                }
                                toupdate.Mappedtraders = sb.ToString();
                            }
                            Replytxt = CF.TradersappendedSuccessfully;
                        }
                        else if (selectedCopyOption == CF.Replace)
                        {
                            // Replace: each target gets the source's string unchanged, in the
                            // dictionary and in the full list, and the option goes back to Append
                            // afterwards.
                            string[] IndToClient = ToClientId.Split(',');
                            for (int i = 0; i < IndToClient.Length; i++)
                            {
                                var clientid = IndToClient[i];
                                MasterSharedMemory.objClientEntitlementDictBase[clientid].Mappedtraders = toCopy.Mappedtraders;
                                NewClientMastertCollection.FirstOrDefault(mc => mc.ClientID == clientid).Mappedtraders = toCopy.Mappedtraders;
                            }
                            Replytxt = CF.TradersreplacedSuccessfully;
                            selectedCopyOption = copyClientOption[0];
                        }
                        ClearClientDetail();
                        TESelectedItem = null;
                        if (isMultipleSelectionOn)
                            ClickToCopyOff();
                    }
                    else
                    {
                        Replytxt = CF.ClientfromandtoNotExist;
                    }
                }
            }
            else
            {
                Replytxt = CF.ClientIDfromandtoCannotEmpty;
            }
        }

        /// <summary>
        /// Writes every stored client to a binary file of fixed-width records after an int count.
        /// BinaryWriter.Write(char[]) encodes with the writer's default UTF-8 encoding, so the
        /// widths hold in bytes only for single-byte characters. Each record has an ID of 12, first
        /// name 21, last name 20, type 8, status 1, mobile 15, email 51, traders 500 and 42 zero
        /// chars, which is 670 chars per record.
        /// </summary>
        public void SaveClientMasterToFile()
        {
            BinaryWriter writer = null;
            try
            {
                // The path is the current directory joined to CF.ClientMasterBinaryFile by plain
                // string concatenation, and FileMode.Create overwrites any earlier file.
                writer = new BinaryWriter(File.Open(Directory.GetCurrentDirectory() + CF.ClientMasterBinaryFile, FileMode.Create));
                // The record count comes first, as the 4-byte little-endian int that
                // BinaryWriter.Write(int) writes.
                writer.Write(MasterSharedMemory.objClientEntitlementDictBase.Count());
                foreach (ClientEntitlementModel client in MasterSharedMemory.objClientEntitlementDictBase.Values)
                {
                    // PadRight fills to the width with zero chars but never shortens, so a value
                    // longer than its width makes the whole record longer. The import limits (ID
                    // 11, first name 20, last name 19) leave at least one zero char in each of
                    // these fields.
                    char[] buffer = client.ClientID.PadRight(12, '\0').ToCharArray();
                    writer.Write(buffer);
                    buffer = client.FNAme.PadRight(21, '\0').ToCharArray();
                    writer.Write(buffer);
                    buffer = client.LName.PadRight(20, '\0').ToCharArray();
                    writer.Write(buffer);
                    buffer = client.Clienttype.PadRight(8, '\0').ToCharArray();
                    writer.Write(buffer);
                    // The status is one digit char from 1 to 5, following the order of the five
                    // status constants, or a zero char for any other value. The status upload and
                    // the client export use the same numbering.
                    switch (client.Status)
                    {
                        case CF.TraderStatusActive:
                            writer.Write('1');
                            break;
                        case CF.TraderStatusSuspend:
                            writer.Write('2');
                            break;
                        case CF.TraderStatusLeft:
                            writer.Write('3');
                            break;
                        case CF.TraderStatusProhibited:
                            writer.Write('4');
                            break;
                        case CF.TraderStatusDisabled:
                            writer.Write('5');
                            break;
                        default:
                            writer.Write('\0');
                            break;
                    }
                    // Mobile, e-mail and mapped traders may be null, so a null value is written
                    // as a field of '\0' chars.
                    buffer = (client.Mobile ?? string.Empty).PadRight(15, '\0').ToCharArray();
                    writer.Write(buffer);
                    buffer = (client.EmailAdress ?? string.Empty).PadRight(51, '\0').ToCharArray();
                    writer.Write(buffer);
                    buffer = (client.Mappedtraders ?? string.Empty).PadRight(500, '\0').ToCharArray();
                    writer.Write(buffer);
                    // A new char[42] is all zero chars and pads each record to 670 chars.
                    buffer = new char[42];
                    writer.Write(buffer);
                }
            }
            catch (IOException ex)
            {
                ExceptionUtility.LogError(ex);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                if (writer != null)
                    writer.Close();
            }
        }

        /// <summary>
        /// Writes a sample client master file, with the header and five sample lines, where the
        /// user chooses. It then writes a second file of field rules from CF constants next to it,
        /// named by appending CF.ClientMasterErrorfilename to the folder path.
        /// </summary>
        private void ClickExportClientMaster()
        {
            try
            {
                SaveFileDialog saveFileDialog = new SaveFileDialog();
                saveFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
                if (!Directory.Exists(saveFileDialog.InitialDirectory))
                    Directory.CreateDirectory(saveFileDialog.InitialDirectory);
                saveFileDialog.DefaultExt = CF.defaultExtension;
                saveFileDialog.Filter = CF.filter;
                saveFileDialog.FileName = CF.ClientMasterDefaultFilename;
                if (saveFileDialog.ShowDialog() == true)
                {
                    using (StreamWriter file = File.CreateText(saveFileDialog.FileName))
                    {
                        if (file != null)
                        {
                            file.WriteLine(_sampleFilePath);
                            file.WriteLine(CF.ClientExportedSampleData1);
                            file.WriteLine(CF.ClientExportedSampleData2);
                            file.WriteLine(CF.ClientExportedSampleData3);
                            file.WriteLine(CF.ClientExportedSampleData4);
                            file.WriteLine(CF.ClientExportedSampleData5);
                            file.Flush();
                            file.Close();
                        }
                    }
                }
                // The rules file path is the chosen folder concatenated with the constant, with no
                // separator added.
                string filePath = Path.GetDirectoryName(saveFileDialog.FileName);
                using (StreamWriter fileError = File.CreateText(filePath + CF.ClientMasterErrorfilename))
                {
                    if (fileError != null)
                    {

                        fileError.WriteLine(CF.ClientTraderMappingHeader);
                        fileError.WriteLine(CF.ClientName);
                        fileError.WriteLine(CF.ClientTypeMaxLength);
                        fileError.WriteLine(CF.ClientStatus);
                        fileError.WriteLine(CF.ClientMobile);
                        fileError.WriteLine(CF.ClientEmail);
                        fileError.Flush();
                        fileError.Close();
                    }

                }
                // The message names the chosen sample file; the rules file is not named in it.
                Replytxt = CF.ExportedClientmasterSampleFileInto + saveFileDialog.FileName + CF.ClientMasterSampleFileSuffix;

            }
            catch (IOException ex)
            {
                ExceptionUtility.LogError(ex);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Reads a two-column file of client ID and status number and sets the status of each
        /// listed client. Each valid line is applied at once while the file is read, so a file with
        /// some bad lines still changes the clients on its good lines. Status numbers 1 to 5 map to
        /// the five status constants in the same order as the digits SaveClientMasterToFile writes.
        /// </summary>
        private void ClickTraderStatusUpload()
        {
            OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
            if (!Directory.Exists(openFileDialog.InitialDirectory))
                Directory.CreateDirectory(openFileDialog.InitialDirectory);
            openFileDialog.DefaultExt = CF.defaultExtension;
            openFileDialog.Filter = CF.filter;
            openFileDialog.ReadOnlyChecked = true;
            openFileDialog.Title = CF.BrowseToSelectTrader;
            bool? result = openFileDialog.ShowDialog();
            StreamReader mappedFile = null;
            FileStream fileStream = null;
            // The error list is emptied before the dialog result is checked, so cancelling the
            // dialog also clears earlier errors.
            CommonFunctions.ErrorCollection.Clear();
            if (result == true)
            {
                try
                {
                    fileStream = File.Open(openFileDialog.FileName,
                                           FileMode.Open,
                                           FileAccess.Read,
                                           FileShare.ReadWrite);
                    mappedFile = new StreamReader(fileStream, Encoding.Default);
                    StringBuilder sb = new StringBuilder();
                    int totalErr = 0;
                    int lineNo = 0;
                    // The header needs exactly two columns whose trimmed, upper-cased text starts
                    // with the expected client ID header and status header. Otherwise a warning is
                    // shown and no data line is read.
                    string[] header = mappedFile.ReadLine().Split(',');
                    if (header.Length != 2)
                    {
                        MessageBox.Show(CF.StatusFileHeaderMismatch, CF.Warning, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    if (header[0].Trim().ToUpper().StartsWith(CF.StatusFileClientIdHeader) && header[1].Trim().ToUpper().StartsWith(CF.StatusFileStatusHeader))
                    {
                        ClientEntitlementModel existingClient = null;
                        while (!mappedFile.EndOfStream)
                        {
                            lineNo++;
                            string[] fields = mappedFile.ReadLine().Split(',');
                            // IDs are trimmed and upper-cased before the lookup, the same form in
                            // which the client import stores them.
                            string clientId = fields[0]?.Trim().ToUpper();
                            if (fields.Length != 2)
                            {
                                sb.Append(CF.StatusFileInvalidFields);
                                totalErr++;
                            }
                            else if (!string.IsNullOrEmpty(clientId))
                            {
                                existingClient = NewClientMastertCollection.FirstOrDefault(x => x.ClientID == clientId);
                                bool clientIdTooLong;
                                decimal parsedClientId;
                                // An ID in exponent form is measured by its expanded digits. For
                                // example, 1.5E+11 expands to 150000000000, which has twelve
                                // digits and is therefore too long.
                                if (clientId.Contains(CF.E) && decimal.TryParse(clientId, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, out parsedClientId))
                                    clientIdTooLong = parsedClientId.ToString().Length > 11;
                                else
                                    clientIdTooLong = clientId.Length > 11;
                                int status;
                                if (clientIdTooLong)
                                {
                                    sb.Append(CF.StatusClientIdTooLong);
                                    totalErr++;
                                }
                                else if (existingClient == null)
                                {
                                    sb.Append(CF.StatusClientIdNotFound);
                                    totalErr++;
                                }
                                else if (int.TryParse(fields[1], out status))
                                {
                                    bool validStatus = true;
                                    switch (status)
                                    {
                                        case 1:
                                            existingClient.Status = CF.TraderStatusActive;
                                            break;
                                        case 2:
                                            existingClient.Status = CF.TraderStatusSuspend;
                                            break;
                                        case 3:
                                            existingClient.Status = CF.TraderStatusLeft;
                                            break;
                                        case 4:
                                            existingClient.Status = CF.TraderStatusProhibited;
                                            break;
                                        case 5:
                                            existingClient.Status = CF.TraderStatusDisabled;
                                            break;
                                        // A number outside 1 to 5 adds a message for the line
                                        // without adding to totalErr.
                                        default:
                                            sb.Append(CF.StatusInvalidValue);
                                            validStatus = false;
                                            break;
                                    }
                                    if (validStatus)
                                    {
                                        // existingClient is the stored object and was already
                                        // changed above, so TryUpdate with the same object as old
                                        // and new value leaves the entry in place. The Remove and
                                        // Add that follow move the client to the end of the full
                                        // list.
                                        MasterSharedMemory.objClientEntitlementDictBase.TryUpdate(clientId, existingClient, existingClient);
                                        NewClientMastertCollection.Remove(existingClient);
                                        NewClientMastertCollection.Add(existingClient);
                                    }
                                }
                                else
                                {
                                    sb.Append(CF.StatusNotNumeric);
                                    totalErr++;
                                }
                            }
                            else
                            {
                                sb.Append(CF.StatusClientIdEmpty);
                                totalErr++;
                            }
                            if (sb.Length != 0)
                            {
                                CommonFunctions.ErrorCollection.Add(lineNo.ToString() + CF.DashEnd + sb.ToString());
                                sb.Clear();
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(CF.StatusFileHeaderMismatch, CF.Warning, MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                    // With no counted errors, the form is reset and ClientStatusUpdated is shown.
                    // In both cases TotalCount gets the number of data lines read.
                    if (totalErr == 0)
                    {
                        BatchErrorWindowVM.TotalCount = lineNo;
                        var temp = new CommonFrontEnd.View.Order.BatchErrorWindow();
                        temp.Title = CF.ClientMasterInEror;
                        temp.Owner = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                        temp.Activate();
                        temp.ShowDialog();
                        temp.Focus();
                        ClearClientDetail();
                        Replytxt = CF.ClientStatusUpdated;
                    }
                    else
                    {
                        BatchErrorWindowVM.TotalCount = lineNo;
                        var temp = new CommonFrontEnd.View.Order.BatchErrorWindow();
                        temp.Title = CF.ClientMasterInEror;
                        temp.Owner = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                        temp.Activate();
                        temp.ShowDialog();
                        temp.Focus();
                    }
                }
                catch (IOException) { MessageBox.Show(CF.FileInUse, CF.Error, MessageBoxButton.OK, MessageBoxImage.Warning); }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
                finally
                {
                    if (mappedFile != null)
                        mappedFile.Close();
                }
            }
        }

        /// <summary>
        /// Writes the sample layout for the status upload: a header and five sample lines from CF
        /// constants. A target file that cannot be written shows the FileLocked message.
        /// </summary>
        private void ClickTraderStatusSampleExport(object obj)
        {
            StreamWriter file = null;
            try
            {
                SaveFileDialog saveFileDialog = new SaveFileDialog();
                saveFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
                if (!Directory.Exists(saveFileDialog.InitialDirectory))
                    Directory.CreateDirectory(saveFileDialog.InitialDirectory);
                saveFileDialog.DefaultExt = CF.defaultExtension;
                saveFileDialog.Filter = CF.filter;
                saveFileDialog.FileName = CF.ClientStatusDefaultFilename;
                if (saveFileDialog.ShowDialog().Value)
                {
                    file = File.CreateText(saveFileDialog.FileName);
                    file.WriteLine(CF.ClientStatusSampleHeader);
                    file.WriteLine(CF.ClientStatusSampleData1);
                    file.WriteLine(CF.ClientStatusSampleData2);
                    file.WriteLine(CF.ClientStatusSampleData3);
                    file.WriteLine(CF.ClientStatusSampleData4);
                    file.WriteLine(CF.ClientStatusSampleData5);
                    Replytxt = CF.ExportedClientStatusSampleFileInto + saveFileDialog.FileName;
                }
                else
                    return;
            }
            catch (IOException) { MessageBox.Show(CF.FileLocked, CF.Information, MessageBoxButton.OK, MessageBoxImage.Information); }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                if (file != null)
                    file.Close();
            }
        }

        /// <summary>
        /// Writes every client in ID order as the ID, a comma and the traders, with the comma list
        /// turned into a slash list, which is the layout the mapping import reads back. For
        /// example, mapping 5,7 for A1 becomes A1,5/7. No line break follows the last line, because
        /// count reaches the list size there.
        /// </summary>
        private void ClickExportClientTraderMapping(object obj)
        {
            string header = CF.ClientTraderMappingHeader;
            try
            {
                SaveFileDialog saveFileDialog = new SaveFileDialog();
                saveFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
                if (!Directory.Exists(saveFileDialog.InitialDirectory))
                    Directory.CreateDirectory(saveFileDialog.InitialDirectory);
                saveFileDialog.DefaultExt = CF.defaultExtension;
                saveFileDialog.Filter = CF.filter;
                if (saveFileDialog.ShowDialog().Value)
                {
                    using (StreamWriter file = File.CreateText(saveFileDialog.FileName))
                    {
                        file.Write(header);
                        file.WriteLine();
                        int count = 1;
                        foreach (ClientEntitlementModel ct in NewClientMastertCollection.OrderBy(ct => ct.ClientID))
                        {
                            string mappedTrader = ct.Mappedtraders.Replace(CF.CHAR_COMMA, '/');
                            file.Write(ct.ClientID + CF.COMMA + mappedTrader);
                            if (count != NewClientMastertCollection.Count)
                                file.WriteLine();
                            count++;
                        }
                        Replytxt = CF.ExportedClienttraderSampleFileInto + saveFileDialog.FileName;
                    }
                }
                else
                    return;
            }
            catch (IOException) { MessageBox.Show(CF.FileLocked, CF.Information, MessageBoxButton.OK, MessageBoxImage.Information); }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Rebuilds the shown list from the three filters. Each chosen trader, group and branch
        /// narrows the set of traders, and a client is shown when any of its mapped trader IDs is
        /// in that set. For example, if branch B has traders 5 and 7, a client mapped to 3,7 is
        /// shown. All three filters on All show the full list through ClearClientDetail.
        /// </summary>
        private void ApplyFilter(object a)
        {
            string cbranch = cBranchFilter;
            string cgroup = cGroupFilter;
            string ctrader = cTraderFilter;

            ObservableCollection<TraderEntitlementModel> Activetraders = new ObservableCollection<TraderEntitlementModel>(MasterSharedMemory.objTraderEntitlementDictBase.Values);
            // With no clients loaded, the shown list stays as it is and only the count, search
            // text and message update.
            if (NewClientMastertCollection.Count > 0)
            {
                // Sort entries stand for traders without a value. SortbyBranch matches the
                // BranchNONE value, while the group sort entry, the group sort entry in the branch
                // list and SortbyTraderId match the CF.SYLEREL_HYPHEN value.
                if (cbranch == CF.SortbyBranch)
                {
                    cbranch = CF.BranchNONE;
                }
                if (cgroup == CF.SortbyTraderGroup)
                {
                    cgroup = CF.SYLEREL_HYPHEN;
                }
                if (cbranch == CF.SortbyTraderGroup)
                {
                    cbranch = CF.SYLEREL_HYPHEN;
                }
                if (ctrader == CF.SortbyTraderId)
                {
                    ctrader = CF.SYLEREL_HYPHEN;
                }
                // The case is chosen from the filter values as selected, while matching uses the
                // mapped values above. Each of the eight All or not-All combinations has its own
                // branch.
                ClientMastertCollection.Clear();
                if (cTraderFilter == CF.All && cGroupFilter == CF.All && cBranchFilter == CF.All)
                {
                    ClearClientDetail();
                    Replytxt = RecordCount.ToString() + CF.ClientFilterRecordsFound;
                }
                else if (cTraderFilter == CF.All && cGroupFilter == CF.All && cBranchFilter != CF.All)
                {
                    List<string> allTradersInFilter = Activetraders.Where(bc => bc.Branch == cbranch).Select(bc => bc.TraderId).ToList<string>();
                    foreach (ClientEntitlementModel client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (allTradersInFilter.Intersect(ClientIdList).Count() != 0)
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
                else if (cTraderFilter == CF.All && cGroupFilter != CF.All && cBranchFilter == CF.All)
                {
                    List<string> allTradersInFilter = Activetraders.Where(bc => bc.TraderGroup == cgroup).Select(bc => bc.TraderId).ToList<string>();
                    foreach (var client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (allTradersInFilter.Intersect(ClientIdList).Count() != 0)
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
                else if (cTraderFilter != CF.All && cGroupFilter == CF.All && cBranchFilter == CF.All)
                {
                    // With only a trader chosen, each client's own list is searched for that ID
                    // text directly, without consulting the trader dictionary.
                    foreach (var client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (ClientIdList.Contains(ctrader))
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
                else if (cTraderFilter == CF.All && cGroupFilter != CF.All && cBranchFilter != CF.All)
                {
                    List<string> allTradersInFilter = Activetraders.Where(bc => bc.TraderGroup == cgroup && bc.Branch == cbranch).Select(bc => bc.TraderId).ToList<string>();
                    foreach (var client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (allTradersInFilter.Intersect(ClientIdList).Count() != 0)
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
                else if (cTraderFilter != CF.All && cGroupFilter != CF.All && cBranchFilter == CF.All)
                {
                    List<string> allTradersInFilter = Activetraders.Where(bc => bc.TraderGroup == cgroup && bc.TraderId == ctrader).Select(bc => bc.TraderId).ToList<string>();
                    foreach (var client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (allTradersInFilter.Intersect(ClientIdList).Count() != 0)
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
                else if (cTraderFilter != CF.All && cGroupFilter == CF.All && cBranchFilter != CF.All)
                {
                    List<string> allTradersInFilter = Activetraders.Where(bc => bc.Branch == cbranch && bc.TraderId == ctrader).Select(bc => bc.TraderId).ToList<string>();
                    foreach (var client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (allTradersInFilter.Intersect(ClientIdList).Count() != 0)
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
                else if (cTraderFilter != CF.All && cGroupFilter != CF.All && cBranchFilter != CF.All)
                {
                    List<string> allTradersInFilter = Activetraders.Where(bc => bc.Branch == cbranch && bc.TraderId == ctrader && bc.TraderGroup == cgroup).Select(bc => bc.TraderId).ToList<string>();
                    foreach (var client in NewClientMastertCollection)
                    {
                        List<string> ClientIdList = client.Mappedtraders.Split(CF.CHAR_COMMA).ToList<string>();
                        if (allTradersInFilter.Intersect(ClientIdList).Count() != 0)
                        {
                            ClientMastertCollection.Add(client);
                        }
                    }
                }
            }
            ClientMastertCollection.OrderBy(ct => ct.ClientID);
            RecordCount = ClientMastertCollection.Count;
            txtClientSearch = CF.SYLEREL_HYPHEN;
            Replytxt = RecordCount.ToString() + CF.ClientFilterRecordsFound;
        }
        /// <summary>
        /// Clears the form, then opens the trader rights window through TraderEntitlementMenuVM.
        /// </summary>
        private void ClickToMostrecentTraderWindow(object a)
        {
            ClearClientDetail();
            TraderEntitlementMenuVM.TraderRightsWindow_Click(a);

        }
        /// <summary>
        /// Clears the form, opens the scrip block and unblock window through
        /// TraderEntitlementMenuVM, and hides the client master window instead of closing it, so
        /// this instance and its window stay alive.
        /// </summary>
        private void ClickToScripEntitlement(object a)
        {
            ClearClientDetail();
            TraderEntitlementMenuVM.ScripBlockUnblock_Click(a);
            Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault().Hide();
        }
        /// <summary>
        /// Writes every client in ID order under the client master header, one line each of ID,
        /// first name, last name, type, status number, mobile and email. The status becomes 1 to 5
        /// by the five status constants and 0 for anything else, and no line break follows the last
        /// line.
        /// </summary>
        private void ClickToImportClient(object a)
        {
            StreamWriter mappedFile = null;
            try
            {
                SaveFileDialog saveFileDialog = new SaveFileDialog();
                saveFileDialog.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, CF.logsFilesPath))) });
                if (!Directory.Exists(saveFileDialog.InitialDirectory))
                    Directory.CreateDirectory(saveFileDialog.InitialDirectory);
                saveFileDialog.DefaultExt = CF.defaultExtension;
                saveFileDialog.Filter = CF.filter;
                if (saveFileDialog.ShowDialog().Value)
                {
                    mappedFile = File.CreateText(saveFileDialog.FileName);
                    mappedFile.Write(_sampleFilePath);
                    mappedFile.WriteLine();
                    int count = 1;
                    foreach (ClientEntitlementModel ct in NewClientMastertCollection.OrderBy(mc => mc.ClientID))
                    {
                        int Clientstatus = 0;
                        switch (ct.Status)
                        {
                            case CF.TraderStatusActive:
                                Clientstatus = 1;
                                break;
                            case CF.TraderStatusSuspend:
                                Clientstatus = 2;
                                break;
                            case CF.TraderStatusLeft:
                                Clientstatus = 3;
                                break;
                            case CF.TraderStatusProhibited:
                                Clientstatus = 4;
                                break;
                            case CF.TraderStatusDisabled:
                                Clientstatus = 5;
                                break;
                        }
                        mappedFile.Write(ct.ClientID + CF.COMMA + ct.FNAme + CF.COMMA + ct.LName + CF.COMMA + ct.Clienttype + CF.COMMA + Clientstatus.ToString() + CF.COMMA + ct.Mobile + CF.COMMA + ct.EmailAdress);
                        if (count != NewClientMastertCollection.Count)
                            mappedFile.WriteLine();
                        count++;
                    }
                    Replytxt = CF.ExportedClientmasterInfoFile + saveFileDialog.FileName;
                }
                else
                    return;
            }
            catch (IOException) { MessageBox.Show(CF.FileLocked, CF.Information, MessageBoxButton.OK, MessageBoxImage.Information); }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                if (mappedFile != null)
                    mappedFile.Close();
            }
        }

        /// <summary>
        /// Enters copy-to-many mode once a source ID is set. The grid allows extended selection,
        /// the copy button swaps for the off button, and the filters, export, import, search and
        /// add controls are disabled until ClickToCopyOff.
        /// </summary>
        private void ClickToMultipleSelectionOn(object a)
        {
            if (!string.IsNullOrEmpty(FromClientId)) 
            {
                isMultipleSelectionOn = true;    
                SelectedItemsList.Clear();
                // Clearing the selection goes through the TESelectedItem setter, which leaves the
                // mode alone for null.
                TESelectedItem = null;
                MessageBox.Show(CF.SelectingMultipleColientID, CF.Error, MessageBoxButton.OK, MessageBoxImage.Information);
                ClientMaster wid = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
                wid.dgClients.SelectionMode = DataGridSelectionMode.Extended;
                var btnOn = wid.btnCopy;
                var btnOff = wid.btnCopyOFF;
                btnOn.Visibility = Visibility.Hidden;
                btnOn.IsEnabled = false;
                btnOff.Visibility = Visibility.Visible;
                btnOff.IsEnabled = true;
                wid.cTraderFilter.IsEnabled = false;
                wid.cGroupFilter.IsEnabled = false;
                wid.cBranchFilter.IsEnabled = false;
                wid.btnExportClient.IsEnabled = false;
                wid.btnImptClient.IsEnabled = false;
                wid.btnSearchClient.IsEnabled = false;
                wid.btnAdd.IsEnabled = false;
            }
            else
            {
                Replytxt = CF.FromClientIdCannotEmpty;
            }       
        }
        /// <summary>
        /// Reverses ClickToMultipleSelectionOn: single selection again, the copy button back, the
        /// other controls enabled, and both source and target IDs reset to the CF.SYLEREL_HYPHEN
        /// value.
        /// </summary>
        private void ClickToCopyOff()
        {
            isMultipleSelectionOn = false;
            ClientMaster wid = Application.Current.Windows.OfType<ClientMaster>().FirstOrDefault();
            wid.dgClients.SelectionMode = DataGridSelectionMode.Single;
            var btnOn = wid.btnCopy;
            var btnOff = wid.btnCopyOFF;
            btnOn.Visibility = Visibility.Visible;
            btnOn.IsEnabled = true;
            btnOff.Visibility = Visibility.Hidden;
            btnOff.IsEnabled = false;
            wid.cTraderFilter.IsEnabled = true;
            wid.cGroupFilter.IsEnabled = true;
            wid.cBranchFilter.IsEnabled = true;
            wid.btnExportClient.IsEnabled = true;
            wid.btnImptClient.IsEnabled = true;
            wid.btnSearchClient.IsEnabled = true;
            wid.btnAdd.IsEnabled = true;
            FromClientId = CF.SYLEREL_HYPHEN;
            ToClientId = CF.SYLEREL_HYPHEN;


        }
        /// <summary>
        /// Narrows the dependent drop-downs after a filter change. When x is 1, it follows the
        /// branch filter and rebuilds the group and trader lists. When x is 2, it follows the group
        /// filter and rebuilds the trader list by both branch and group. Sort entries map to
        /// BranchNONE or the CF.SYLEREL_HYPHEN value as in ApplyFilter, and trader entries here are
        /// TraderIdSort text without repeats.
        /// </summary>
        private void SetClientMasterFilterList(int x)
        {
            try
            {
                if (x == 1)
                {
                    cGroupList.Clear();
                    cTraderIDList.Clear();
                    if (cBranchFilter == CF.SortbyBranch)
                    {
                        foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.BranchNONE).OrderBy(mc => mc.TraderIdSort))
                        {
                            // Groups equal to the CF.SYLEREL_HYPHEN value are left out, because
                            // the group sort entry stands for them.
                            if (!cGroupList.Contains(grp.TraderGroup) && grp.TraderGroup != CF.SYLEREL_HYPHEN) cGroupList.Add(grp.TraderGroup);
                            if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                        }
                    }
                    else if (cBranchFilter == CF.SortbyTraderGroup)
                    {
                        foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.SYLEREL_HYPHEN).OrderBy(mc => mc.TraderIdSort))
                        {
                            if (!cGroupList.Contains(grp.TraderGroup) && grp.TraderGroup != CF.SYLEREL_HYPHEN) cGroupList.Add(grp.TraderGroup);
                            if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                        }
                    }
                    else if (cBranchFilter == CF.All)
                    {
                        foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.OrderBy(mc => mc.TraderIdSort))
                        {
                            if (!cGroupList.Contains(grp.TraderGroup) && grp.TraderGroup != CF.SYLEREL_HYPHEN) cGroupList.Add(grp.TraderGroup);
                            if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                        }
                    }
                    else
                    {
                        foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == cBranchFilter).OrderBy(mc => mc.TraderIdSort))
                        {
                            if (!cGroupList.Contains(grp.TraderGroup) && grp.TraderGroup != CF.SYLEREL_HYPHEN) cGroupList.Add(grp.TraderGroup);
                            if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                        }
                    }
                    // The group list is sorted in place, so All and the sort
                    // entry are inserted after sorting to keep them at the top.
                    List<string> sortedGroups = cGroupList.OrderBy(grp => grp).ToList();
                    cGroupList.Clear();
                    foreach (string sortedGroup in sortedGroups) cGroupList.Add(sortedGroup);
                    cGroupList.Insert(0, CF.All);
                    cGroupList.Insert(1, CF.SortbyTraderGroup);
                    // Trader IDs already come sorted by TraderIdSort, so only the two top entries
                    // need inserting.
                    cTraderIDList.Insert(0, CF.All);
                    cTraderIDList.Insert(1, CF.SortbyTraderId);
                    cGroupFilter = cGroupList[0];
                    cTraderFilter = cGroupList[0];
                }
                if (x == 2)
                {
                    cTraderIDList.Clear();
                    // Group All lets every group through, the group sort entry keeps traders whose
                    // group is the CF.SYLEREL_HYPHEN value, and any other group must match
                    // exactly. Each of these is crossed with the same four branch cases used when
                    // the branch changes.
                    if (cGroupFilter == CF.All)
                    {
                        if (cBranchFilter == CF.SortbyBranch)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.BranchNONE).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else if (cBranchFilter == CF.SortbyTraderGroup)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.SYLEREL_HYPHEN).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else if (cBranchFilter == CF.All)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == cBranchFilter).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                    }
                    else if (cGroupFilter == CF.SortbyTraderGroup)
                    {
                        if (cBranchFilter == CF.SortbyBranch)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.BranchNONE && mc.TraderGroup == CF.SYLEREL_HYPHEN).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else if (cBranchFilter == CF.SortbyTraderGroup)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.SYLEREL_HYPHEN && mc.TraderGroup == CF.SYLEREL_HYPHEN).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else if (cBranchFilter == CF.All)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.TraderGroup == CF.SYLEREL_HYPHEN).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == cBranchFilter && mc.TraderGroup == CF.SYLEREL_HYPHEN).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                    }
                    else
                    {
                        if (cBranchFilter == CF.SortbyBranch)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.BranchNONE && mc.TraderGroup == cGroupFilter).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else if (cBranchFilter == CF.SortbyTraderGroup)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == CF.SYLEREL_HYPHEN && mc.TraderGroup == cGroupFilter).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else if (cBranchFilter == CF.All)
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.TraderGroup == cGroupFilter).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                        else
                        {
                            foreach (TraderEntitlementModel grp in MasterSharedMemory.objTraderEntitlementDictBase.Values.Where(mc => mc.Branch == cBranchFilter && mc.TraderGroup == cGroupFilter).OrderBy(mc => mc.TraderIdSort))
                            {
                                if (!cTraderIDList.Contains(grp.TraderIdSort.ToString())) cTraderIDList.Add(grp.TraderIdSort.ToString());
                            }
                        }
                    }
                    // The two top entries are put back after the rebuild, and the trader filter
                    // returns to All.
                    cTraderIDList.Insert(0, CF.All);
                    cTraderIDList.Insert(1, CF.SortbyTraderId);
                    cTraderFilter = cTraderIDList[0];
                }
            }

            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        #region Commands
        /// <summary>
        /// Each command is created on first access and then cached. Command names and handler names
        /// do not line up: ExportClient runs the method that writes the client file, and
        /// clientUpload runs the one that reads it, so check the target method before changing a
        /// binding.
        /// </summary>
        private RelayCommand _clientMasterBack;
        public RelayCommand ClientMasterBack { get { return _clientMasterBack ?? (_clientMasterBack = new RelayCommand(ClickToMostrecentTraderWindow)); } }
        private RelayCommand _exportClient;
        public RelayCommand ExportClient { get { return _exportClient ?? (_exportClient = new RelayCommand(ClickToImportClient)); } }
        private RelayCommand _exportClientMapping;
        public RelayCommand ExportClientMapping { get { return _exportClientMapping ?? (_exportClientMapping = new RelayCommand(ClickExportClientTraderMapping)); } }
        private RelayCommand _copy;
        public RelayCommand Copy { get { return _copy ?? (_copy = new RelayCommand(ClickToCopy)); } }
        private RelayCommand _clientUpload;
        public RelayCommand clientUpload { get { return _clientUpload ?? (_clientUpload = new RelayCommand(a => ClickExportClient())); } }
        private RelayCommand _clientMappingUpload;
        public RelayCommand ClientMappingUpload { get { return _clientMappingUpload ?? (_clientMappingUpload = new RelayCommand(a => ClickExportClientMapping())); } }
        private RelayCommand _clientMasterNext;
        public RelayCommand ClientMasterNext { get { return _clientMasterNext ?? (_clientMasterNext = new RelayCommand(ClickToScripEntitlement)); } }
        private RelayCommand _filter;
        public RelayCommand Filter { get { return _filter ?? (_filter = new RelayCommand(ApplyFilter)); } }
        private RelayCommand _traderStatusformat;
        public RelayCommand TraderStatusformat { get { return _traderStatusformat ?? (_traderStatusformat = new RelayCommand(ClickTraderStatusSampleExport)); } }
        private RelayCommand _traderStatusUpload;
        public RelayCommand TraderStatusUpload { get { return _traderStatusUpload ?? (_traderStatusUpload = new RelayCommand(a => ClickTraderStatusUpload())); } }
        private RelayCommand _sampleUpload;
        public RelayCommand sampleUpload { get { return _sampleUpload ?? (_sampleUpload = new RelayCommand(a => ClickExportClientMaster())); } }
        private RelayCommand _submit;
        public RelayCommand Submit { get { return _submit ?? (_submit = new RelayCommand(a => ClickToSave())); } }
        private RelayCommand _btnGoClick;
        public RelayCommand btnGo_Click { get { return _btnGoClick ?? (_btnGoClick = new RelayCommand(ClickClientSearch)); } }
        private RelayCommand _onModify;
        /// <summary>
        /// Runs ModifyClient without the field checks that Submit applies in ClickToSave.
        /// </summary>
        public RelayCommand OnModify { get { return _onModify ?? (_onModify = new RelayCommand(a => ModifyClient())); } }
        private RelayCommand _selectionChanged;
        public RelayCommand SelectionChanged { get { return _selectionChanged ?? (_selectionChanged = new RelayCommand(OnSelectionChanged)); } }
        private RelayCommand _clickToCopyCheck;
        public RelayCommand ClickToCopyCheck { get { return _clickToCopyCheck ?? (_clickToCopyCheck = new RelayCommand(ClickToMultipleSelectionOn)); } }
        private RelayCommand _branchSelectionChanged;
        /// <summary>
        /// The branch and group drop-downs rebuild the narrower lists through
        /// SetClientMasterFilterList with 1 or 2.
        /// </summary>
        public RelayCommand BranchSelectionChanged { get { return _branchSelectionChanged ?? (_branchSelectionChanged = new RelayCommand(a => SetClientMasterFilterList(1))); } }
        private RelayCommand _groupSelectionChanged;
        public RelayCommand GroupSelectionChanged { get { return _groupSelectionChanged ?? (_groupSelectionChanged = new RelayCommand(a => SetClientMasterFilterList(2))); } }
        private RelayCommand _clickToCopyUncheck;
        public RelayCommand ClickToCopyUncheck { get { return _clickToCopyUncheck ?? (_clickToCopyUncheck = new RelayCommand(a => ClickToCopyOff())); } }
        #endregion Commands
    }
}
