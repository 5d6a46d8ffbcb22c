/*
 * Backs an auction batch order window. Each fast-entry line (scrip, quantity, rate, client) is
 * validated and appended to AutionBatchCollection. Rows can then be edited one at a time, removed,
 * selected in bulk, saved to a text file or loaded from one. Submitting sends only the first
 * selected order; BatchOrderResponseReceived sends each later one from the static BatchOrderQueue
 * when the reply to the one before arrives, so orders go out one at a time. BatchDisplayDict maps
 * each row's BatchKey to its grid index so replies and removals find their row, and
 * RemoveCommonFunction then drops every row flagged BatchDelStatus.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using 슥;

namespace CommonFrontEnd.ViewModel.Auction
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using CMemory = MarketWatch.Shared.SessionData;
    public class AuctionBatchVM : BaseViewModel
    {
        #region Properties..
        /// <summary>
        /// Folder of the last file chosen in Load, used as the open dialog's starting folder next
        /// time. It is static, so it holds for the whole process rather than per instance.
        /// </summary>
        public static string previousPath = string.Empty;
        /// <summary>
        /// Row cap. Submit refuses a new line once the grid holds this many rows (&gt;=), and Load
        /// rejects a file whose parsed row count is greater than it. Load counts only the file's
        /// rows, not the rows already in the grid.
        /// </summary>
        public static double MAXBUFFERCNT = 5000;
        /// <summary>
        /// Static delegate. The constructor adds EnableDisableBatchOrderButtons to it, so invoking
        /// it with true or false switches the batch buttons of each instance built so far.
        /// </summary>
        public static System.Action<bool> EnableDisableAction;
        /// <summary>
        /// Reset to false at the start of SubmitBatchOrders and set to true whenever the window is
        /// dismissed through EscapeUsingUserControl.
        /// </summary>
        public static bool BatchCancelFlag = false;
        /// <summary>
        /// Cached batch window. It stays null until an AuctionBatch window exists in
        /// Application.Current.Windows, which is why the code checks it for null before using it.
        /// </summary>
        public static View.Auction.AuctionBatch batch = null;
        /// <summary>
        /// Orders of the current submission, copied from SelectedValue in SubmitBatchOrders.
        /// orderId points into it, and the response callback walks it one entry per reply.
        /// </summary>
        public static List<object> BatchOrderQueue = new List<object>();
        /// <summary>
        /// Index in BatchOrderQueue of the order sent last. SubmitBatchOrders sets it to 0 before
        /// sending entry 0 directly, and each batch reply increments it before sending the entry it
        /// then points to.
        /// </summary>
        public static int orderId = 0;
        public static int BatchLoadOrderSubmitted = 0;
        private static int selectedScripCode = 0;
        private static View.Auction.BatchAuctionErrorWindow batchErrorWindow = null;
        /// <summary>
        /// Maps a row's BatchKey to its index in AutionBatchCollection. It is rebuilt from scratch
        /// in SubmitBatchOrders and Remove, and only the first row with a given key is recorded. It
        /// is null until one of those two methods has run.
        /// </summary>
        public Dictionary<string, int> BatchDisplayDict;
        public Dictionary<string, int> FullBatchDict;
        public Dictionary<string, int> SuccessDict;
        /// <summary>
        /// Receives the row index for the reply being processed. TryGetValue writes it only when
        /// the key is present; otherwise it keeps the value from the previous reply.
        /// </summary>
        public int index;
        /// <summary>
        /// "Auction Batch": the enum name with its underscore replaced by a space. Load passes it
        /// to ReadAuctionFile.
        /// </summary>
        public string winName = string.Empty;
        /// <summary>
        /// When true at escape time, EscapeUsingUserControl sets BatchCancelFlag again, after the
        /// unconditional set just before it.
        /// </summary>
        public bool isRetryContinuing = false;
        /// <summary>
        /// When true at escape time, EscapeUsingUserControl resets the auto-submit controls and
        /// then clears this flag.
        /// </summary>
        public bool AutoSubmit = false;
        string error = string.Empty;
        string warning = string.Empty;
        public int count = 0;
        /// <summary>
        /// Count of successful replies (ReplyCode_s 0) in the current submission. It is reset to 0
        /// just before the first order is sent, and the status text reports it.
        /// </summary>
        public int submitcount = 0;
        public bool batchSubmitCompleted = false;
        public int deleteCount = 0;
        /// <summary>
        /// Grid SelectedIndex, captured each time a non-null row becomes BatchGridSelectedItem.
        /// </summary>
        public int dgIndex = 0;
        #endregion
        #region Singleton..
        /// <summary>
        /// Single shared instance, created lazily by getinstance.
        /// </summary>
        private static AuctionBatchVM model = null;

        /// <summary>
        /// Creates the instance on first use. On every read it also looks up the window if it is
        /// not cached yet. While the window is visible, each read calls SubscribeDatagridKeyEvents
        /// again with the grid, entry box and scrip box.
        /// </summary>
        public static AuctionBatchVM getinstance
        {
            get
            {
                if (model == null)
                    model = new AuctionBatchVM();

                if (batch == null)
                    batch = Application.Current.Windows.OfType<View.Auction.AuctionBatch>().FirstOrDefault();

                if (batch != null)
                {
                    if (batch.IsVisible)
                    {
                        CommonFunctions.SubscribeDatagridKeyEvents(batch.BatchOrderList, batch.FOEntryTextBox, batch.FEScripCodeID, null, null, null);
                    }
                }

                return model;
            }
        }
        #endregion
        #region AuctionBatchVM..
        /// <summary>
        /// Status line text shown to the user; nearly every action writes its outcome here.
        /// </summary>
        public string Replytext
        {
            get { return clabel; }
            set
            {
                clabel = value;
                NotifyPropertyChanged("Replytext");
            }
        }
        private string clabel = string.Empty;
        /// <summary>
        /// Holds a visibility name as a string; StateChange writes "Visible" to this one.
        /// </summary>
        public string IsSetTimeVisible
        {
            get { return issetvisible; }
            set
            {
                issetvisible = value;
                NotifyPropertyChanged("IsSetTimeVisible");

            }
        }
        private string issetvisible;

        /// <summary>
        /// Holds a visibility name as a string; StateChange writes "Collapsed" to this one.
        /// </summary>
        public string IsResetTimeVisible
        {
            get { return isrestvisible; }
            set
            {
                isrestvisible = value;
                NotifyPropertyChanged("IsResetTimeVisible");

            }
        }
        private string isrestvisible;
        /// <summary>
        /// Submit sets this false on entry and true on every way out.
        /// EnableDisableBatchOrderButtons sets it to the same value as the button flags, so
        /// enabling the buttons also sets it true.
        /// </summary>
        public bool IsDataGridReadOnly
        {
            get { return datagridreadonly; }
            set
            {
                datagridreadonly = value;
                NotifyPropertyChanged("IsDataGridReadOnly");
            }
        }
        private bool datagridreadonly = false;
        #region Datagrid column..
        private string fEOrderTypeSelected;
        /// <summary>
        /// The setter also calls FEOrderTypeSelectedMenu, so choosing an order type updates the
        /// market-protection and trigger-rate fields straight away.
        /// </summary>
        public string FEOrderTypeSelected
        {
            get { return fEOrderTypeSelected; }
            set
            {
                fEOrderTypeSelected = value;
                NotifyPropertyChanged("FEOrderTypeSelected");

                FEOrderTypeSelectedMenu();
            }
        }
        private string isFETrgRateVisible;
        public string IsFETrgRateVisible
        {
            get
            {
                return isFETrgRateVisible;
            }
            set
            {
                isFETrgRateVisible = value;
                NotifyPropertyChanged("IsFETrgRateVisible");
            }
        }

        private string modBSFlag;

        public string ModBSFlag
        {
            get { return modBSFlag; }
            set
            {
                modBSFlag = value;
                NotifyPropertyChanged("ModBSFlag");
            }
        }
        private string modRetainSelected;

        public string ModRetainSelected
        {
            get { return modRetainSelected; }
            set
            {
                modRetainSelected = value;
                NotifyPropertyChanged("ModRetainSelected");
            }
        }

        private string fEClientSelected;
        /// <summary>
        /// The setter also calls FEClientSelectedMenu, which turns the CP code box on or off and
        /// clears FECPCode.
        /// </summary>
        public string FEClientSelected
        {
            get { return fEClientSelected; }
            set
            {
                fEClientSelected = value;
                NotifyPropertyChanged("FEClientSelected");

                FEClientSelectedMenu();
            }
        }
        private bool isSubmitEnabled;
        public bool IsSubmitEnabled
        {
            get { return isSubmitEnabled; }
            set
            {
                isSubmitEnabled = value;
                NotifyPropertyChanged("IsSubmitEnabled");
            }
        }
        private bool isFECPCodeEnable;
        public bool IsFECPCodeEnable
        {
            get { return isFECPCodeEnable; }
            set
            {
                isFECPCodeEnable = value;
                NotifyPropertyChanged("IsFECPCodeEnable");
            }
        }
        private string fERetainSelected;
        public string FERetainSelected
        {
            get { return fERetainSelected; }
            set
            {
                fERetainSelected = value;
                NotifyPropertyChanged("FERetainSelected");
            }
        }
        private RelayCommand selectionChanged;

        public RelayCommand SelectionChanged
        {
            // Selection changes in the grid go to UpdateDataGrid, which fills or clears the edit
            // fields.
            get { return selectionChanged ?? (selectionChanged = new RelayCommand(m => UpdateDataGrid(m))); }
        }

        private RelayCommand btnChange;

        public RelayCommand BtnChange
        {
            get { return btnChange ?? (btnChange = new RelayCommand(m => Modify())); }
        }

        private RelayCommand btnsubmit;

        public RelayCommand btnSubmit
        {
            get { return btnsubmit ?? (btnsubmit = new RelayCommand(m => SubmitBatchOrders())); }

        }
        private bool isBatchStopButtonEnable;
        public bool IsBatchStopButtonEnable
        {
            get { return isBatchStopButtonEnable; }
            set
            {
                isBatchStopButtonEnable = value;
                NotifyPropertyChanged("IsBatchStopButtonEnable");
            }
        }
        private string fECPCode;
        public string FECPCode
        {
            get
            {
                return fECPCode;
            }
            set
            {
                fECPCode = value;
                NotifyPropertyChanged("FECPCode");
            }
        }
        /// <summary>
        /// Select/deselect state. It holds Constants.btnSelectAll or Constants.btnDeselectAll, and
        /// the toggle, submit, load and entry paths compare against it to choose what to do next.
        /// </summary>
        private string selectAllContent = Constants.btnSelectAll;
        public string btnSelectAllContent
        {
            get { return selectAllContent; }
            set
            {
                selectAllContent = value;
                NotifyPropertyChanged("btnSelectAllContent");
            }
        }
        private string fOMktProt = Constants.FOMktProtDefault;
        public string FOMktProt
        {
            get { return fOMktProt; }
            set
            {
                fOMktProt = value;
                NotifyPropertyChanged("FOMktProt");
            }
        }

        #endregion
        private bool isBatchLoadButtonEnable;

        public bool IsBatchLoadButtonEnable
        {
            get { return isBatchLoadButtonEnable; }
            set
            {
                isBatchLoadButtonEnable = value;
                NotifyPropertyChanged("IsBatchLoadButtonEnable");
            }
        }
        private string batchOrderTitleCount;
        public string BatchOrderTitleCount
        {
            get { return batchOrderTitleCount; }
            set
            {
                batchOrderTitleCount = value;
                NotifyPropertyChanged("BatchOrderTitleCount");
            }
        }
        private string modTotQty;

        public string ModTotQty
        {
            get { return modTotQty; }
            set
            {
                modTotQty = value;
                NotifyPropertyChanged("ModTotQty");
            }
        }
        private string modRevealQty;

        public string ModRevealQty
        {
            get { return modRevealQty; }
            set
            {
                modRevealQty = value;
                NotifyPropertyChanged("ModRevealQty");
            }
        }
        private string modScripID;

        public string ModScripID
        {
            get { return modScripID; }
            set
            {
                modScripID = value;
                NotifyPropertyChanged("ModScripID");
            }
        }

        private string modTrgRate;

        public string ModTrgRate
        {
            get { return modTrgRate; }
            set
            {
                modTrgRate = value;
                NotifyPropertyChanged("ModTrgRate");
            }
        }

        private string modRate;
        public string ModRate
        {
            get { return modRate; }
            set
            {
                modRate = value;
                NotifyPropertyChanged("ModRate");
            }
        }
        private bool isModClientIDEnable;
        public bool IsModClientIDEnable
        {
            get { return isModClientIDEnable; }
            set
            {
                isModClientIDEnable = value;
                NotifyPropertyChanged("IsModClientIDEnable");
            }
        }
        private string modClientID;

        public string ModClientID
        {
            get { return modClientID; }
            set
            {
                modClientID = value;
                NotifyPropertyChanged("ModClientID");
            }
        }
        private bool isSetTimeEnabled;
        public bool IsSetTimeEnabled
        {
            get { return isSetTimeEnabled; }
            set
            {
                isSetTimeEnabled = value;
                NotifyPropertyChanged("IsSetTimeEnabled");
            }
        }
        private bool isTxtSSEnabled;
        public bool IsTxtSSEnabled
        {
            get { return isTxtSSEnabled; }
            set
            {
                isTxtSSEnabled = value;
                NotifyPropertyChanged("IsTxtSSEnabled");
            }
        }
        private bool isTxtMMEnabled;
        public bool IsTxtMMEnabled
        {
            get { return isTxtMMEnabled; }
            set
            {
                isTxtMMEnabled = value;
                NotifyPropertyChanged("IsTxtMMEnabled");
            }
        }
        private bool isAutoSubmitCheckEnable = true;
        public bool IsAutoSubmitCheckEnable
        {
            get { return isAutoSubmitCheckEnable; }
            set
            {
                isAutoSubmitCheckEnable = value;
                NotifyPropertyChanged("IsAutoSubmitCheckEnable");
            }
        }

        private bool isTxtHHEnabled;
        public bool IsTxtHHEnabled
        {
            get { return isTxtHHEnabled; }
            set
            {
                isTxtHHEnabled = value;
                NotifyPropertyChanged("IsTxtHHEnabled");
            }
        }
        private bool isBatchSelectDeselectButtonEnable;
        public bool IsBatchSelectDeselectButtonEnable
        {
            get { return isBatchSelectDeselectButtonEnable; }
            set
            {
                isBatchSelectDeselectButtonEnable = value;
                NotifyPropertyChanged("IsBatchSelectDeselectButtonEnable");
            }
        }
        private bool isBatchSaveButtonEnable;
        public bool IsBatchSaveButtonEnable
        {
            get { return isBatchSaveButtonEnable; }
            set
            {
                isBatchSaveButtonEnable = value;
                NotifyPropertyChanged("IsBatchSaveButtonEnable");
            }
        }
        private bool isFOMktProtEnabled;
        public bool IsFOMktProtEnabled
        {
            get { return isFOMktProtEnabled; }
            set
            {
                isFOMktProtEnabled = value;
                NotifyPropertyChanged("IsFOMktProtEnabled");
            }
        }
        private bool isBatchChangeButtonEnable;

        public bool IsBatchChangeButtonEnable
        {
            get { return isBatchChangeButtonEnable; }
            set
            {
                isBatchChangeButtonEnable = value;
                NotifyPropertyChanged("IsBatchChangeButtonEnable");
            }
        }
        private bool isBatchRemoveButtonEnable;

        public bool IsBatchRemoveButtonEnable
        {
            get { return isBatchRemoveButtonEnable; }
            set
            {
                isBatchRemoveButtonEnable = value;
                NotifyPropertyChanged("IsBatchRemoveButtonEnable");
            }
        }
        private bool isAutoSubmitChecked = false;

        /// <summary>
        /// The setter calls StateChange, so ticking or clearing auto-submit switches the time entry
        /// boxes on or off.
        /// </summary>
        public bool IsAutoSubmitChecked
        {
            get { return isAutoSubmitChecked; }
            set
            {
                isAutoSubmitChecked = value;
                NotifyPropertyChanged("IsAutoSubmitChecked");
                StateChange();
            }
        }
        private string fOEntryString;

        public string FOEntryString
        {
            get { return fOEntryString; }
            set
            {
                fOEntryString = value;
                NotifyPropertyChanged("FOEntryString");
            }
        }
        private string scripCodeIdText;
        public string scripCode_IdTxt
        {
            get { return scripCodeIdText; }
            set
            {
                scripCodeIdText = value;
                NotifyPropertyChanged("scripCode_IdTxt");
            }
        }

        private string clientIdText;
        public string clientIdTxt
        {
            get { return clientIdText; }
            set
            {
                clientIdText = value;
                NotifyPropertyChanged("clientIdTxt");
            }
        }
        #region On Window Close..
        private string auctionBatchHeader;

        public string AuctionBatchHeader
        {
            get { return auctionBatchHeader; }
            set
            {
                auctionBatchHeader = value;
                NotifyPropertyChanged("AuctionBatchHeader");
            }
        }

        #endregion
        private RelayCommand locationChanged;
        public RelayCommand myLocationChanged
        {
            get
            {
                return locationChanged ?? (locationChanged = new RelayCommand(x => CommonFunctions.SetWindowsLocation(x)));
            }
        }

        private RelayCommand savebatch;
        public RelayCommand Savebatch
        {
            // Savebatch and BtnSave both run Save.
            get { return savebatch ?? (savebatch = new RelayCommand(m => Save())); }
        }

        private RelayCommand btnLoadFile;
        public RelayCommand BtnLoadFile
        {
            get { return btnLoadFile ?? (btnLoadFile = new RelayCommand(m => Load())); }
        }

        private RelayCommand btnSave;
        public RelayCommand BtnSave
        {
            get { return btnSave ?? (btnSave = new RelayCommand(m => Save())); }
        }

        private RelayCommand btnSelectAll;
        public RelayCommand BtnSelectAll
        {
            get { return btnSelectAll ?? (btnSelectAll = new RelayCommand(m => btnSelectAll_Click(m))); }
        }

        private RelayCommand btnRemove;
        public RelayCommand BtnRemove
        {
            get { return btnRemove ?? (btnRemove = new RelayCommand(m => Remove())); }
        }

        private RelayCommand fastOrderCommand;
        public RelayCommand FastOrderCommand
        {
            // Runs Submit, which parses FOEntryString as one new batch row.
            get { return fastOrderCommand ?? (fastOrderCommand = new RelayCommand(m => Submit())); }
        }

        private RelayCommand escapeOnWindowClose;
        public RelayCommand Escape_OnWindowClose
        {
            get { return escapeOnWindowClose ?? (escapeOnWindowClose = new RelayCommand(m => EscapeUsingUserControl(m))); }
        }

        private ObservableCollection<AuctionOrderModel> copyOfAutionBatchCollection;
        public ObservableCollection<AuctionOrderModel> CopyOfAutionBatchCollection
        {
            get { return copyOfAutionBatchCollection; }
            set
            {
                copyOfAutionBatchCollection = value;
                NotifyPropertyChanged("CopyOfAutionBatchCollection");
            }
        }

        private AuctionOrderModel batchGridSelectedItem;
        /// <summary>
        /// A non-null value reads SelectedIndex from the cached window, so batch must be set before
        /// a row is assigned here. The value's scrip code is also copied into the static
        /// selectedScripCode.
        /// </summary>
        public AuctionOrderModel BatchGridSelectedItem
        {
            get { return batchGridSelectedItem; }
            set
            {
                batchGridSelectedItem = value;
                if (value != null)
                    dgIndex = batch.BatchOrderList.SelectedIndex;
                if (BatchGridSelectedItem != null)
                {
                    selectedScripCode = value.ScripCode_l;
                }
                NotifyPropertyChanged("BatchGridSelectedItem");
            }
        }

        private ObservableCollection<AuctionOrderModel> autionBatchCollection;
        /// <summary>
        /// The rows shown in the grid. RemoveCommonFunction can swap in a new collection instance,
        /// and the setter's notification makes the view rebind to it.
        /// </summary>
        public ObservableCollection<AuctionOrderModel> AutionBatchCollection
        {
            get { return autionBatchCollection; }
            set
            {
                autionBatchCollection = value;
                NotifyPropertyChanged("AutionBatchCollection");
            }
        }

        /// <summary>
        /// Orders parsed from the last loaded file. Load rebuilds it, and clearBatchCollections
        /// empties it.
        /// </summary>
        private List<AuctionOrderModel> viewSuccessCollection;
        public List<AuctionOrderModel> ViewSuccessCollection
        {
            get { return viewSuccessCollection; }
            set
            {
                viewSuccessCollection = value;
                NotifyPropertyChanged("ViewSuccessCollection");
            }
        }

        private ObservableCollection<AuctionOrderModel> batchOrderCollection;
        public ObservableCollection<AuctionOrderModel> BatchOrderCollection
        {
            get { return batchOrderCollection; }
            set
            {
                batchOrderCollection = value;
                NotifyPropertyChanged("BatchOrderCollection");
            }
        }

        private List<AuctionOrderModel> selectedValue = new List<AuctionOrderModel>();
        /// <summary>
        /// The rows the user has selected. Submit, modify and remove all work from this list.
        /// Select-all replaces it with a copy of AutionBatchCollection, and deselect empties it in
        /// place.
        /// </summary>
        public List<AuctionOrderModel> SelectedValue
        {
            get { return selectedValue; }
            set
            {
                selectedValue = value;
                NotifyPropertyChanged("SelectedValue");
            }
        }

        private ObservableCollection<AuctionOrderModel> rebindBatchOrderCollection;
        /// <summary>
        /// Scratch collection of the rows that survive a removal. RemoveCommonFunction assigns it
        /// as the new AutionBatchCollection. Remove then creates a fresh one before filtering
        /// SuccessAuctionCollection, so the two never share an instance.
        /// </summary>
        public ObservableCollection<AuctionOrderModel> RebindBatchOrderCollection
        {
            get { return rebindBatchOrderCollection; }
            set
            {
                rebindBatchOrderCollection = value;
                NotifyPropertyChanged("RebindBatchOrderCollection");
            }
        }

        private ObservableCollection<AuctionOrderModel> rebindFullBatchCollection;
        public ObservableCollection<AuctionOrderModel> RebindFullBatchCollection
        {
            get { return rebindFullBatchCollection; }
            set
            {
                rebindFullBatchCollection = value;
                NotifyPropertyChanged("RebindFullBatchCollection");
            }
        }
        #endregion
        #region All Functions..
        /// <summary>
        /// Sets up the empty collections, the window name and the cached window. It also subscribes
        /// to button toggling and to batch replies; those subscriptions last as long as the process
        /// keeps the instance.
        /// </summary>
        public AuctionBatchVM()
        {
            AutionBatchCollection = new ObservableCollection<CommonFrontEnd.Model.Auction.AuctionOrderModel>();
            winName = Enumerations.WindowName.Auction_Batch.ToString().Replace("_", " ");
            BatchOrderCollection = new ObservableCollection<CommonFrontEnd.Model.Auction.AuctionOrderModel>();
            ViewSuccessCollection = new List<CommonFrontEnd.Model.Auction.AuctionOrderModel>();
            batch = Application.Current.Windows.OfType<View.Auction.AuctionBatch>().FirstOrDefault();
            scripCode_IdTxt = string.Empty;
            clientIdTxt = string.Empty;
            // Must run before the login check below, because it sets IsSubmitEnabled to true and
            // the check then overrides it.
            EnableDisableBatchOrderButtons(true);
            IsModClientIDEnable = true;

            // Submit starts enabled only for a logged-in session.
            if (CMemory.GETInstance.IsLoggedIN)
                IsSubmitEnabled = true;
            else
                IsSubmitEnabled = false;

            SetSelectAllContent();
            if (ConfigurationMasterMemory.ConfigurationDict.ContainsKey(Constants.Batch_Order))
            {
                BoltAppSettingsWindowsPosition bbb = new BoltAppSettingsWindowsPosition();
                bbb = (BoltAppSettingsWindowsPosition)ConfigurationMasterMemory.ConfigurationDict[Constants.Batch_Order];
            }
            EnableDisableAction += new Action<bool>(EnableDisableBatchOrderButtons);
            // Batch replies arrive through this static event. Each reply both updates a row and
            // triggers the sending of the next queued order.
            CommonFrontEnd.Processor.Auction.AuctionOrderBaseProcessor.AuctionBatchOrderResponseReceived += BatchOrderResponseReceived;
            AuctionBatchHeader = CommonFunctions.Prepare_Auction_Window_Headers("Auction Batch Order");

            if (batch != null)
                CommonFunctions.SubscribeDatagridKeyEvents(batch.BatchOrderList, batch.FOEntryTextBox, batch.FEScripCodeID, null, null, null);
        }
        #region Call back functions..
        /// <summary>
        /// Handles one reply. s is the order model the reply concerns and e is its status; only
        /// AuctionBatch status is acted on. A successful reply (ReplyCode_s 0) flags the row
        /// BatchDelStatus so it is dropped when the batch ends. Any other reply writes its text
        /// onto the row, and that row stays.
        /// </summary>
        private void BatchOrderResponseReceived(object s, string e)
        {
            if (e == Enumerations.OrderExecutionStatus.AuctionBatch.ToString())
            {

                CommonFrontEnd.Model.Auction.AuctionOrderModel ordeModel = new CommonFrontEnd.Model.Auction.AuctionOrderModel();
                ordeModel = (CommonFrontEnd.Model.Auction.AuctionOrderModel)s;
                if (BatchDisplayDict.ContainsKey(ordeModel.BatchKey))
                {
                    BatchDisplayDict.TryGetValue(ordeModel.BatchKey, out index);
                }

                // Success needs a usable row index as well as a zero reply code. A nonzero code,
                // or an index outside the grid, goes to the else branch instead.
                if (index != -1 && index < AutionBatchCollection.Count && ordeModel.ReplyCode_s == 0)
                {
                    AutionBatchCollection[index].BatchDelStatus = true;
                    AutionBatchCollection[index].AucBatchReply = ordeModel.ReplyText_ca;
                    submitcount++;
                }
                else
                {
                    if (index >= 0 && index < AutionBatchCollection.Count)
                        AutionBatchCollection[index].AucBatchReply = ordeModel.ReplyText_ca;
                    Replytext = string.Empty;
                }

                // Moves to the next queued order. The queue is sent strictly in sequence, and each
                // reply sends at most one further order.
                orderId++;
                if (orderId < BatchOrderQueue.Count)
                {
                    ((CommonFrontEnd.Model.Auction.AuctionOrderModel)BatchOrderQueue[orderId]).IsAuctionBatchOrder = true;
                    // Converts the rate string to hundredths before sending. "12.50" becomes
                    // 1250.0, plus 0.005 gives 1250.005, and Convert.ToInt32 rounds that to 1250.
                    // The first order in SubmitBatchOrders is converted without the 0.005 offset.
                    double offerrate = Convert.ToDouble(((CommonFrontEnd.Model.Auction.AuctionOrderModel)BatchOrderQueue[orderId]).OfferRate_s) * 100;
                    ((CommonFrontEnd.Model.Auction.AuctionOrderModel)BatchOrderQueue[orderId]).OfferRate_l = Convert.ToInt32(offerrate + 0.005);
                    ((CommonFrontEnd.Model.Auction.AuctionOrderModel)BatchOrderQueue[orderId]).DelvType_ca = "S";
                    // The queued model is sent as it is, after the three fields above are set on
                    // it. Only the first order is sent through a separate copy.
                    CommonFrontEnd.Processor.Auction.AuctionOrderRequestProcessor requestprocessoradd = new CommonFrontEnd.Processor.Auction.AuctionOrderRequestProcessor(new CommonFrontEnd.Processor.Auction.AddAuctionOrder());
                    requestprocessoradd.ProcessRequest((CommonFrontEnd.Model.Auction.AuctionOrderModel)BatchOrderQueue[orderId]);
                    Replytext = "Submitting " + SelectedValue.Count.ToString() + " Order(s).  Submitted So Far - " + submitcount.ToString();
                }
                else
                {
                    // Queue exhausted. Buttons come back on, every row flagged by a successful
                    // reply is removed, and the pending auction view is filtered again.
                    EnableDisableBatchOrderButtons(true);
                    Replytext = "Submitting " + SelectedValue.Count.ToString() + " Order(s).  Submitted So Far - " + submitcount.ToString();
                    RemoveCommonFunction();
                    AuctionPendingVM.GetInstance.FilterData();
                }
            }
        }
        #endregion

        #region validate and add to datagrid..

        /// <summary>
        /// Starts a batch send. The auction limit check runs first, and if it fails the method
        /// shows the error and leaves the grid as it is. Otherwise it indexes rows by BatchKey,
        /// queues the selected rows, and sends only queue entry 0; BatchOrderResponseReceived sends
        /// the rest. An empty grid reports firstAdd, and an empty selection reports
        /// BatchFailedReplyText.
        /// </summary>
        private void SubmitBatchOrders()
        {
            error = string.Empty;

            bool batchorderLmtCheck = CommonFrontEnd.Common.Validations.ValidateAuctionLimits(ref error, ref warning);
            if (!batchorderLmtCheck)
            {
                Replytext = error;
                EnableDisableBatchOrderButtons(true);
                // After a failed limit check, a "deselect all" caption is put back to "select
                // all".
                if (btnSelectAllContent == Constants.btnDeselectAll)
                    SetSelectAllContent();
            }
            else
            {
                // Resets the per-submission counters and flags so nothing from an earlier batch
                // carries over.
                CopyOfAutionBatchCollection = new ObservableCollection<AuctionOrderModel>();
                BatchCancelFlag = false;
                batchSubmitCompleted = false;
                BatchLoadOrderSubmitted = 0;
                deleteCount = 0;

                BatchDisplayDict = new Dictionary<string, int>();
                FullBatchDict = new Dictionary<string, int>();

                // Row index by BatchKey. With duplicate keys the first row wins, and a reply for
                // the second such row updates the first.
                int l = AutionBatchCollection.Count;
                for (int i = 0; i < l; i++)
                {
                    if (!BatchDisplayDict.ContainsKey(AutionBatchCollection[i].BatchKey))
                        BatchDisplayDict.Add(AutionBatchCollection[i].BatchKey, i);
                }
                int selectedCount = SelectedValue.Count;

                // Buttons are disabled only when there is something to send; they come back on
                // when the last reply arrives or the send fails.
                if (selectedCount > 0)
                    EnableDisableBatchOrderButtons(false);

                BatchOrderQueue?.Clear();

                // Each queued row records its place in the queue and has its delete flag cleared,
                // so a flag left from an earlier action cannot make it vanish when this batch
                // finishes.
                for (int i = 0; i < selectedCount; i++)
                {
                    ((AuctionOrderModel)SelectedValue[i]).BatchOrderQueueIndex = i;
                    ((AuctionOrderModel)SelectedValue[i]).BatchDelStatus = false;
                    BatchOrderQueue.Add(SelectedValue[i]);
                }

                count = BatchOrderQueue.Count;
                orderId = 0;

                if (AutionBatchCollection.Count > 0)
                {
                    if (BatchOrderQueue.Count > 0)
                    {
                        try
                        {
                            // x is always 0 here, so the first order's OfferId_l is "0".
                            int x = 0;
                            // Copies the needed fields of queue entry 0 into a new model and sends
                            // that copy. Here the rate is "12.50" × 100 = 1250.
                            CommonFrontEnd.Model.Auction.AuctionOrderModel orderModelHelper = new CommonFrontEnd.Model.Auction.AuctionOrderModel();
                            CommonFrontEnd.Model.Auction.AuctionOrderModel orderBatch;
                            orderBatch = (CommonFrontEnd.Model.Auction.AuctionOrderModel)BatchOrderQueue[0];

                            orderModelHelper.BatchOrderQueueIndex = orderBatch.BatchOrderQueueIndex;
                            orderModelHelper.ScripCode_l = orderBatch.ScripCode_l;
                            orderModelHelper.OfferQty_l = orderBatch.OfferQty_l;
                            double offerrate = Convert.ToDouble(orderBatch.OfferRate_s) * 100;
                            orderModelHelper.OfferRate_l = Convert.ToInt32(offerrate);
                            orderModelHelper.OfferId_l = x.ToString();
                            orderModelHelper.ClientId_ca = orderBatch.ClientId_ca;
                            orderModelHelper.DelvType_ca = "S";
                            orderModelHelper.BatchKey = orderBatch.BatchKey;
                            orderModelHelper.BatchDelStatus = orderBatch.BatchDelStatus;
                            orderModelHelper.IsAuctionBatchOrder = true;

                            submitcount = 0;
                            CommonFrontEnd.Processor.Auction.AuctionOrderRequestProcessor processorAdd = new CommonFrontEnd.Processor.Auction.AuctionOrderRequestProcessor(new CommonFrontEnd.Processor.Auction.AddAuctionOrder());
                            processorAdd.ProcessRequest(orderModelHelper);

                            if (AutionBatchCollection.Count == 0 && btnSelectAllContent == Constants.btnDeselectAll)
                                SetSelectAllContent();

                            BatchOrderTotalBuySellDisplay();

                            // Focus returns to the grid when rows remain selected, so the keyboard
                            // keeps working during the send.
                            if (SelectedValue.Count > 0)
                            {
                                if (AutionBatchCollection.Count > 0)
                                    batch.BatchOrderList.Focus();
                            }

                            // The single-row edit fields are cleared because the selection they
                            // showed may soon be gone.
                            ModBSFlag = string.Empty;
                            ModTotQty = string.Empty;
                            ModRevealQty = string.Empty;
                            ModScripID = string.Empty;
                            ModRate = string.Empty;
                            ModClientID = string.Empty;
                            ModTrgRate = string.Empty;
                        }
                        catch (Exception ex)
                        {
                            // A failure while building or sending the first order is logged and
                            // the buttons are enabled again. No later reply will arrive to do
                            // that.
                            ExceptionUtility.LogError(ex, -1, "");
                            EnableDisableBatchOrderButtons(true);
                        }
                    }
                    else
                    {
                        Replytext = Constants.BatchFailedReplyText;
                    }
                }
                else
                {
                    Replytext = Constants.firstAdd;
                }
            }
        }
        #region Datagrid Button Events..
        /// <summary>
        /// Sets both the button caption and the state field to "deselect all". It does nothing
        /// while the window is not cached.
        /// </summary>
        private void btnSelectChange()
        {
            if (batch != null)
            {
                batch.BtnSelectDeselect.Content = new AccessText() { Text = Constants.btnDeselectAllText };
                btnSelectAllContent = Constants.btnDeselectAll;
            }
        }

        /// <summary>
        /// Order type names come from enum names with '_' replaced by '/', so MKT_G is matched as
        /// "MKT/G". Market protection is enabled for MKT/G, SLMKT/P and OCO/L. The trigger rate is
        /// shown for SLMKT/P, SL/P and OCO/L.
        /// </summary>
        private void FEOrderTypeSelectedMenu()
        {
            if (FEOrderTypeSelected == Enumerations.Order.OrderTypesBatch.MKT_G.ToString().Replace("_", "/") ||
                FEOrderTypeSelected == Enumerations.Order.OrderTypesBatch.SLMKT_P.ToString().Replace("_", "/") ||
                FEOrderTypeSelected == Enumerations.Order.OrderTypesBatch.OCO_L.ToString().Replace("_", "/"))
                IsFOMktProtEnabled = true;
            else
                IsFOMktProtEnabled = false;

            if (FEOrderTypeSelected == Enumerations.Order.OrderTypesBatch.SLMKT_P.ToString().Replace("_", "/") ||
                FEOrderTypeSelected == Enumerations.Order.OrderTypesBatch.SL_P.ToString().Replace("_", "/") ||
                FEOrderTypeSelected == Enumerations.Order.OrderTypesBatch.OCO_L.ToString().Replace("_", "/"))
                IsFETrgRateVisible = "Visible";
            else
                IsFETrgRateVisible = "Collapsed";

            // The protection label becomes "Mkt/Prot(0.0)" when MktProtection is null, and
            // otherwise shows the stored value inside the brackets.
            FOMktProt = UtilityOrderDetails.GETInstance.MktProtection == null ? string.Format("Mkt/Prot({0})", "0.0")
                                                                             : string.Format("Mkt/Prot({0})", UtilityOrderDetails.GETInstance.MktProtection);
        }
        /// <summary>
        /// Sets both the caption and the state field back to "select all". When the window is not
        /// cached, neither is changed.
        /// </summary>
        public void SetSelectAllContent()
        {
            if (batch != null)
            {
                batch.BtnSelectDeselect.Content = new AccessText() { Text = Constants.btnSelectAllText };
                btnSelectAllContent = Constants.btnSelectAll;
            }
        }
        /// <summary>
        /// Parses FOEntryString as one new row. The line must split on whitespace into exactly four
        /// tokens: scrip code or scrip ID, quantity, rate and client, for example "1234 100 12.5
        /// ABC". Each check that fails writes to Replytext or shows a message box, then returns
        /// without adding anything.
        /// </summary>
        private void Submit()
        {
            Replytext = string.Empty;
            IsDataGridReadOnly = false;

            string[] orderarr;

            try
            {
                // A null entry string makes Trim throw, which is caught and reported as "Check for
                // empty rates". An empty string splits into a single empty token and ends in the
                // four-token failure branch.
                orderarr = System.Text.RegularExpressions.Regex.Split(FOEntryString.Trim(), @"\s+", System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace);
            }
            catch (Exception)
            {
                Replytext = "Check for empty rates";
                IsDataGridReadOnly = true;
                return;
            }

            if (AutionBatchCollection.Count >= MAXBUFFERCNT)
            {
                System.Windows.Forms.MessageBox.Show(Constants.AUCTIONBATCHNTP, Constants.ErrorTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
                IsDataGridReadOnly = true;
            }
            else
            {
                int notempty = orderarr.Length;
                // Any token count other than four, such as "1234 100 12.5", gives
                // AuctionBatchFailedReplyText.
                if (notempty == 4)
                {
                    CommonFrontEnd.Model.Auction.AuctionOrderModel testOrderModel = new CommonFrontEnd.Model.Auction.AuctionOrderModel();
                    int sc = 0;
                    string scripid1 = Constants.NULLSTRING;

                    // A numeric first token is taken as a scrip code and must be a key of
                    // AuctionMaster. Any other token is taken as a scrip ID and resolved to a
                    // code, where 0 means unknown.
                    bool isvalid = int.TryParse(orderarr[0], out sc);
                    if (!isvalid)
                    {
                        sc = CommonFunctions.GetAuctionScripCodeFromScripID(orderarr[0]);
                        if (sc == 0)
                        {
                            Replytext = "Invalid scrip id";
                            IsDataGridReadOnly = true;
                            return;
                        }

                        scripid1 = orderarr[0];
                    }
                    else
                    {
                        if (MainWindowVM.AuctionMaster.ContainsKey(sc))
                        {
                            scripid1 = MainWindowVM.AuctionMaster[sc].ScripId_ca;
                        }
                        else
                        {
                            Replytext = "Invalid scrip code";
                            IsDataGridReadOnly = true;
                            return;
                        }
                    }

                    string Segment = Enumerations.Segment.Equity.ToString();
                    if (Segment == Constants.NULLSTRING)
                    {
                        Replytext = "Invalid Segment.";
                        IsDataGridReadOnly = true;
                    }

                    string OfferQty1 = orderarr[1]?.TrimStart().TrimEnd(); //qty
                    string offerrate = orderarr[2]?.TrimStart().TrimEnd(); //offerrate
                    string client = orderarr[3]?.TrimStart().TrimEnd(); // clientid

                    // error is cleared before each validator, so only the message from the current
                    // check can stop the entry. The checks run in this order: scrip code, scrip
                    // ID, quantity, price with flag 'R', and client.
                    error = string.Empty;

                    CommonFrontEnd.Common.Validations.ValidateAuctionScripCode1(Convert.ToString(sc), ref error, ref warning);
                    if (error != string.Empty)
                    {
                        Replytext = error;
                        IsDataGridReadOnly = true;
                        return;
                    }
                    error = string.Empty;

                    CommonFrontEnd.Common.Validations.ValidateAuctionScripID1(scripid1, ref error, ref warning);
                    if (error != string.Empty)
                    {
                        Replytext = error;
                        IsDataGridReadOnly = true;
                        return;
                    }
                    error = string.Empty;

                    CommonFrontEnd.Common.Validations.ValidateAuctionQuantity1(Convert.ToString(sc), OfferQty1, ref error, ref warning);
                    if (error != string.Empty)
                    {
                        Replytext = error;
                        IsDataGridReadOnly = true;
                        return;
                    }
                    error = string.Empty;

                    CommonFrontEnd.Common.Validations.ValidateAuctionPrice1(Convert.ToString(sc), offerrate, ref error, ref warning, 'R');
                    if (error != string.Empty)
                    {
                        Replytext = error;
                        IsDataGridReadOnly = true;
                        return;
                    }
                    error = string.Empty;

                    CommonFrontEnd.Common.Validations.ValidateClientID1(client, ref error, ref warning);
                    if (error != string.Empty)
                    {
                        Replytext = error;
                        IsDataGridReadOnly = true;
                        return;
                    }

                    // AuctionModelCreation fills the model from the validated strings, and the
                    // lines after it set the screen-specific fields.
                    CommonFunctions.AuctionModelCreation(Convert.ToString(sc), scripid1, Segment, OfferQty1, offerrate, client, ref testOrderModel);

                    testOrderModel.ScreenId = 11;
                    testOrderModel.ScripCodeID = scripid1;
                    testOrderModel.ScripName = scripid1;
                    // Each entry takes a new message tag. The BatchKey is the scrip code followed
                    // by that tag, so scrip 1234 with tag 57 gives "123457". Two entries for the
                    // same scrip therefore carry different tags.
                    testOrderModel.MessageTag = GetOrderMessageTag();
                    testOrderModel.OrderFomLoadButton = false;
                    testOrderModel.BatchKey = string.Format("{0}{1}", testOrderModel.ScripCode_l, testOrderModel.MessageTag);

                    testOrderModel.DelvType_ca = "S";

                    // The rate is kept as a two-decimal string, so "12.5" is stored as "12.50".
                    testOrderModel.OfferRate_s = Rate(offerrate);

                    // A warning lets the user choose Yes to continue. Any other failure is shown
                    // and the entry is dropped.
                    bool orderSettingValidation = CommonFrontEnd.Common.Validations.OrderSettingValidationForShortClient_Auction(testOrderModel, ref error, ref warning);
                    if (!orderSettingValidation)
                    {
                        if (warning == CommonFrontEnd.Common.ConstantMessages.Warning)
                        {
                            error += ConstantMessages.ContinueQuestion;
                            MessageBoxResult isvalid1 = MessageBox.Show(error, Caption.Titleh, MessageBoxButton.YesNo, MessageBoxImage.Question);

                            if (MessageBoxResult.No == isvalid1)
                            {
                                IsDataGridReadOnly = true;
                                return;
                            }
                        }
                        else
                        {
                            System.Windows.MessageBox.Show(error, Caption.Titlee, MessageBoxButton.OK, MessageBoxImage.Hand);
                            IsDataGridReadOnly = true;
                            return;
                        }
                    }
                    error = string.Empty;
                    bool isEntitlementCheckSuccess = CommonFrontEnd.Common.Validations.TraderEntitlementValidations(testOrderModel, ref error, ConstantMessages.AuctionBatchOrderFastorder);
                    if (!isEntitlementCheckSuccess)
                    {
                        // The first ten characters of the error are compared with the entitlement
                        // prefix. Only that kind of failure offers a Yes/No choice; any other
                        // entitlement failure rejects the row.
                        if (error.Remove(10) == ConstantMessages.Entitlement)
                        {
                            error += ConstantMessages.ContinueQuestion;
                            System.Windows.MessageBoxResult msgResult = System.Windows.MessageBox.Show(error, Caption.Titleh, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);

                            // After a No, a non-compliant client gets its own message, and any
                            // other refused client gets the generic message. A Yes lets the entry
                            // continue.
                            if (error.Contains(ConstantMessages.NOTCOMPLIANT) && System.Windows.MessageBoxResult.No == msgResult)
                            {
                                Replytext = ConstantMessages.ClientCantOrder + testOrderModel.ClientId_ca + ConstantMessages.NOTCOMPLIANTERRORMESSAGE;
                                IsDataGridReadOnly = true;
                                return;
                            }

                            if (System.Windows.MessageBoxResult.No == msgResult)
                            {
                                Replytext = ConstantMessages.ClientCantOrder + testOrderModel.ClientId_ca + ConstantMessages.SendFalseFatOrderClient;
                                IsDataGridReadOnly = true;
                                return;
                            }
                        }
                        else
                        {
                            Replytext = error;
                            IsDataGridReadOnly = true;
                            return;
                        }
                    }

                    // The short client ID is swapped for the complete ID only when this check
                    // passes outright. If the user accepts a warning here, the ID is added as
                    // typed.
                    bool orderSettingValidationForQtyAndValue = CommonFrontEnd.Common.Validations.OrderSettingValidationForQtyAndValue(testOrderModel, ref error, ref warning);
                    if (!orderSettingValidationForQtyAndValue)
                    {
                        if (warning == CommonFrontEnd.Common.ConstantMessages.Warning)
                        {
                            error += Constants.ContinueQuestion;
                            MessageBoxResult isvalid2 = MessageBox.Show(error, Caption.Titleh, MessageBoxButton.YesNo, MessageBoxImage.Question);


                            if (MessageBoxResult.No == isvalid2)
                            {
                                IsDataGridReadOnly = true;
                                return;
                            }
                        }
                        else
                        {
                            System.Windows.MessageBox.Show(error, Caption.Titlee, MessageBoxButton.OK, MessageBoxImage.Hand);
                            IsDataGridReadOnly = true;
                            return;
                        }
                    }
                    else
                    {
                        string c = GetClientShortCode(testOrderModel.ClientId_ca);
                        if (!string.IsNullOrEmpty(c))
                            testOrderModel.ClientId_ca = c;
                    }

                    // A new row means "all selected" is no longer true, so a "deselect all"
                    // caption goes back to "select all".
                    AutionBatchCollection.Add(testOrderModel);

                    scripCode_IdTxt = string.Empty;
                    clientIdTxt = string.Empty;

                    BatchOrderTotalBuySellDisplay();
                    FOEntryString = string.Empty;
                    if (btnSelectAllContent == Constants.btnDeselectAll)
                        SetSelectAllContent();

                    Replytext = Constants.BatchSuccessReplyText;
                }
                else
                {
                    Replytext = Constants.AuctionBatchFailedReplyText;
                }
                IsDataGridReadOnly = true;

                if (batch != null)
                {
                    batch.FOEntryTextBox.Focus();
                }
            }
        }
        /// <summary>
        /// Formats a numeric string to two decimals, so "12.5" gives "12.50". Convert.ToDecimal
        /// uses the current culture, and callers run the price validator before calling this.
        /// </summary>
        string Rate(string a)
        {
            string orderRate = string.Empty;
            orderRate = string.Format("{0:0.00}", Convert.ToDecimal(a));
            return orderRate;
        }

        /// <summary>
        /// Applies the edit fields (ModTotQty, ModRate, ModClientID) to the one selected row. It
        /// runs the same checks as Submit plus the client-type business check. The row is replaced
        /// by a newly built model that keeps the old MessageTag, BatchKey and SegmentFlag, so
        /// BatchKey lookups still find the row. It needs exactly one selected row; zero and several
        /// selected rows get their own messages.
        /// </summary>
        private void Modify()
        {
            Replytext = string.Empty;

            if (AutionBatchCollection.Count > 0)
            {
                if (SelectedValue.Count == 1)
                {
                    if (SelectedValue != null)
                    {
                        if (SelectedValue.Count == 1)
                        {
                            if (BatchGridSelectedItem != null)
                            {
                                if (batch == null)
                                {
                                    batch = Application.Current.Windows.OfType<View.Auction.AuctionBatch>().FirstOrDefault();
                                }
                                if (batch != null)
                                {
                                    CommonFrontEnd.Model.Auction.AuctionOrderModel orderModelHelper = new CommonFrontEnd.Model.Auction.AuctionOrderModel();

                                    string orderRate;
                                    long scrip = 0;
                                    string stringscrip = Constants.NULLSTRING;

                                    string qty = Constants.NULLSTRING;
                                    string rate = Constants.NULLSTRING;
                                    string clientType = Constants.NULLSTRING;
                                    string token = Constants.NULLSTRING;

                                    scrip = BatchGridSelectedItem.ScripCode_l;
                                    qty = ModTotQty;
                                    rate = ModRate;
                                    clientType = ModClientID;
                                    // Scrip ID for the row's code taken from AuctionMaster; it is
                                    // null when the code is not in the master.
                                    stringscrip = MainWindowVM.AuctionMaster.Values.Where(sm => sm.ScripCode_l == scrip).Select(sm => sm.ScripId_ca).FirstOrDefault();

                                    string Segment = Enumerations.Segment.Equity.ToString();

                                    error = string.Empty;

                                    CommonFrontEnd.Common.Validations.ValidateAuctionScripCode1(Convert.ToString(scrip), ref error, ref warning);
                                    if (error != string.Empty)
                                    {
                                        Replytext = error;
                                        return;
                                    }
                                    error = string.Empty;

                                    CommonFrontEnd.Common.Validations.ValidateAuctionScripID1(stringscrip, ref error, ref warning);
                                    if (error != string.Empty)
                                    {
                                        Replytext = error;
                                        return;
                                    }
                                    error = string.Empty;

                                    CommonFrontEnd.Common.Validations.ValidateAuctionQuantity1(Convert.ToString(scrip), qty, ref error, ref warning);
                                    if (error != string.Empty)
                                    {
                                        Replytext = error;
                                        return;
                                    }
                                    error = string.Empty;

                                    CommonFrontEnd.Common.Validations.ValidateAuctionPrice1(Convert.ToString(scrip), rate, ref error, ref warning, 'R');
                                    if (error != string.Empty)
                                    {
                                        Replytext = error;
                                        return;
                                    }
                                    error = string.Empty;

                                    CommonFrontEnd.Common.Validations.ValidateClientID1(clientType, ref error, ref warning);
                                    if (error != string.Empty)
                                    {
                                        Replytext = error;
                                        return;
                                    }

                                    orderRate = Rate(rate);

                                    CommonFunctions.AuctionModelCreation(Convert.ToString(scrip), 
                                        stringscrip,
                                        Segment, 
                                        qty, 
                                        rate, 
                                        clientType, 
                                        ref orderModelHelper);

                                    // Position of the row being replaced, found by its BatchKey
                                    // rather than by the grid index.
                                    int Sindex = AutionBatchCollection.IndexOf(AutionBatchCollection.Where(a => a.BatchKey == BatchGridSelectedItem.BatchKey).FirstOrDefault());

                                    orderModelHelper.ScreenId = 11;
                                    orderModelHelper.ScripCodeID = stringscrip;
                                    orderModelHelper.ScripName_ca = stringscrip;
                                    orderModelHelper.MessageTag = BatchGridSelectedItem.MessageTag;
                                    orderModelHelper.OrderFomLoadButton = false;

                                    // Rate in hundredths, so "12.50" × 100 = 1250.
                                    double offerrate = Convert.ToDouble(rate) * 100;
                                    orderModelHelper.OfferRate_l = Convert.ToInt32(offerrate);

                                    orderModelHelper.SegmentFlag = BatchGridSelectedItem.SegmentFlag;
                                    orderModelHelper.BatchKey = BatchGridSelectedItem.BatchKey;
                                    error = string.Empty;
                                    Replytext = string.Empty;

                                    // A warning from the client-type check asks whether to
                                    // continue with the change, and No stops it.
                                    CommonFrontEnd.Common.Validations.ValidateClientTypeBussinessValidation(Convert.ToString(scrip), clientType, token, ref error, ref warning);
                                    if (error != string.Empty)
                                    {
                                        if (warning == Constants.Warning)
                                        {
                                            error += Constants.ContinueChange;
                                            MessageBoxResult isvalid = MessageBox.Show(error, Caption.Titles, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                                            if (MessageBoxResult.No == isvalid)
                                            {
                                                Replytext = error;
                                                return;
                                            }
                                        }
                                    }

                                    bool orderSettingValidation = CommonFrontEnd.Common.Validations.OrderSettingValidationForShortClient_Auction(orderModelHelper, ref error, ref warning);
                                    if (!orderSettingValidation)
                                    {
                                        if (warning == CommonFrontEnd.Common.ConstantMessages.Warning)
                                        {
                                            error += Constants.ContinueQuestion;
                                            MessageBoxResult isvalid = MessageBox.Show(error, Caption.Titleh, MessageBoxButton.YesNo, MessageBoxImage.Question);

                                            if (MessageBoxResult.No == isvalid)
                                            {
                                                return;
                                            }
                                        }
                                        else
                                        {
                                            System.Windows.MessageBox.Show(error, Caption.Titlee, MessageBoxButton.OK, MessageBoxImage.Hand);
                                            return;
                                        }
                                    }


                                    bool orderSettingValidationForQtyAndValue = CommonFrontEnd.Common.Validations.OrderSettingValidationForQtyAndValue(orderModelHelper, ref error, ref warning);
                                    if (!orderSettingValidationForQtyAndValue)
                                    {
                                        if (warning == CommonFrontEnd.Common.ConstantMessages.Warning)
                                        {
                                            error += Constants.ContinueQuestion;
                                            MessageBoxResult isvalid = MessageBox.Show(error, Caption.Titleh, MessageBoxButton.YesNo, MessageBoxImage.Question);


                                            if (MessageBoxResult.No == isvalid)
                                            {
                                                return;
                                            }
                                        }
                                        else
                                        {
                                            System.Windows.MessageBox.Show(error, Caption.Titlee, MessageBoxButton.OK, MessageBoxImage.Hand);
                                            return;
                                        }
                                    }

                                    // Unlike Submit, the complete client ID is put in before the
                                    // entitlement check, so that check sees the full ID.
                                    string c = GetClientShortCode(clientType);
                                    if (!string.IsNullOrEmpty(c))
                                        orderModelHelper.ClientId_ca = c;

                                    error = string.Empty;
                                    bool isEntitlementCheckSuccess = CommonFrontEnd.Common.Validations.TraderEntitlementValidations(orderModelHelper, ref error, ConstantMessages.AuctionBatchOrderFastorder);
                                    if (!isEntitlementCheckSuccess)
                                    {
                                        if (error.Remove(10) == ConstantMessages.Entitlement)
                                        {
                                            error += ConstantMessages.ContinueQuestion;
                                            System.Windows.MessageBoxResult msgResult = System.Windows.MessageBox.Show(error, Caption.Titleh, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);

                                            if (System.Windows.MessageBoxResult.No == msgResult)
                                            {
                                                Replytext = ConstantMessages.ClientCantOrder + orderModelHelper.ClientId_ca + ConstantMessages.SendFalseFatOrderClient;
                                                return;
                                            }
                                        }
                                        else
                                        {
                                            Replytext = ConstantMessages.ClientCantOrder + orderModelHelper.ClientId_ca + ConstantMessages.SendFalseFatOrderClient;
                                            return;
                                        }
                                    }

                                    // The recomputed LTP/close display is set on the new model and
                                    // also on the old selected item before the swap.
                                    orderModelHelper.BatchLTPS = CommonFunctions.DisplayBatchLTPClosePrice(orderModelHelper.ScripCode_l, orderModelHelper.decimalPoint);

                                    BatchGridSelectedItem.BatchLTPS = orderModelHelper.BatchLTPS;
                                    // Setting the element by index replaces the row in place and
                                    // keeps its position in the grid.
                                    AutionBatchCollection[Sindex] = orderModelHelper;

                                    Replytext = Constants.BatchModSuccessReplyText;
                                    ModBSFlag = string.Empty;
                                    ModTotQty = string.Empty;
                                    ModRevealQty = string.Empty;
                                    ModScripID = string.Empty;
                                    ModRate = string.Empty;
                                    ModClientID = string.Empty;
                                }
                            }
                            else
                            {
                                Replytext = Constants.batchSelectedItemNull;
                            }

                            BatchOrderTotalBuySellDisplay();
                        }

                    }
                    else
                    {
                        Replytext = Constants.ModValidationFailed;
                        ModBSFlag = string.Empty;
                        ModTotQty = string.Empty;
                        ModRevealQty = string.Empty;
                        ModScripID = string.Empty;
                        ModRate = string.Empty;
                        ModClientID = string.Empty;
                    }
                }
                else
                {
                    if (SelectedValue.Count == 0)
                        Replytext = Constants.NoneSelected;
                    else
                        Replytext = Constants.ManySelected;
                }

            }
            else
            {
                Replytext = Constants.NoOrders;
                return;
            }
        }
        /// <summary>
        /// Called on every grid selection change. With several rows selected the edit fields are
        /// cleared. With exactly one row they are filled from BatchGridSelectedItem, which must
        /// then be non-null. The select caption shows "deselect all" only when every row is
        /// selected.
        /// </summary>
        public void UpdateDataGrid(object m)
        {
            if (SelectedValue.Count > 1)
            {
                Replytext = string.Empty;
                ModBSFlag = string.Empty;
                ModTotQty = string.Empty;
                ModRevealQty = string.Empty;
                ModScripID = string.Empty;
                ModRate = string.Empty;
                ModTrgRate = string.Empty;
                ModClientID = string.Empty;
            }
            if (SelectedValue.Count == 1)
            {
                if (AutionBatchCollection != null)
                {
                    Replytext = SelectedValue.Count.ToString() + " Order(s) Selected";

                    ModTotQty = BatchGridSelectedItem.OfferQty_l.ToString();

                    ModScripID = BatchGridSelectedItem.ScripCodeID.ToString();

                    ModRate = Convert.ToString(BatchGridSelectedItem.OfferRate_s);
                    ModClientID = BatchGridSelectedItem.ClientId_ca;
                    int decimalPoint11 = CommonFunctions.GetDecimal(Convert.ToInt32(BatchGridSelectedItem.ScripCode_l), "Equity", BatchGridSelectedItem.Segment);
                }
            }
            // With 5 rows and 5 selected the caption becomes "deselect all"; with 4 of 5 selected
            // it returns to "select all".
            if (AutionBatchCollection.Count != 0 && SelectedValue.Count == AutionBatchCollection.Count)
            {
                btnSelectChange();
                Replytext = SelectedValue.Count.ToString() + " Order(s) Selected";
            }
            else
            {
                SetSelectAllContent();
            }
        }
        /// <summary>
        /// Toggles between selecting every row and clearing the selection, based on the current
        /// caption state. An empty grid only shows a message.
        /// </summary>
        private void btnSelectAll_Click(object sender)
        {
            if (AutionBatchCollection?.Count > 0)
            {
                if (btnSelectAllContent == Constants.btnSelectAll)
                {
                    // SelectedValue becomes a new list, so later changes to the grid do not alter
                    // this selection.
                    SelectedValue = AutionBatchCollection.ToList<AuctionOrderModel>();
                    if (batch != null)
                    {
                        batch.BatchOrderList.SelectAll();
                        batch.BatchOrderList.Focus();
                    }
                    Replytext = SelectedValue.Count.ToString() + " Order(s) Selected";
                    btnSelectChange();
                    ResetSelectAllContent();
                }
                else if (btnSelectAllContent == Constants.btnDeselectAll)
                {
                    Replytext = SelectedValue.Count.ToString() + " Order(s) Deselected";
                    SelectedValue.Clear();
                    if (batch != null)
                    {
                        batch.BatchOrderList.UnselectAll();
                        batch.BatchOrderList.Focus();
                    }
                    SetSelectAllContent();
                    ResetSelectAllContent();
                }
            }
            else
            {
                System.Windows.Forms.MessageBox.Show(Constants.AuctionErrorBatch, Constants.AuctionBatchTitleCaption, System.Windows.Forms.MessageBoxButtons.OK);
            }
        }

        #endregion

        /// <summary>
        /// Increments the shared MaxMessageTag on global::슥.CMemory and returns the new value, so
        /// consecutive calls return n+1, n+2 and so on. This is a different type from the CMemory
        /// alias declared above.
        /// </summary>
        public uint GetOrderMessageTag()
        {
            global::슥.CMemory.GETInstance.MaxMessageTag = global::슥.CMemory.GETInstance.MaxMessageTag + 1;
            uint ordmsg = Convert.ToUInt32(global::슥.CMemory.GETInstance.MaxMessageTag);
            return ordmsg;
        }
        /// <summary>
        /// Resets the entry and edit fields and returns the client type to CLIENT and the retention
        /// to EOD. Rows in the grid are not touched.
        /// </summary>
        public void ClearData()
        {
            FOEntryString = string.Empty;
            BatchGridSelectedItem = null;
            ModBSFlag = string.Empty;
            ModTotQty = string.Empty;
            ModRevealQty = string.Empty;
            ModScripID = string.Empty;
            ModRate = string.Empty;
            ModClientID = string.Empty;
            FECPCode = string.Empty;
            FEClientSelected = Enumerations.Order.ClientTypes.CLIENT.ToString();
            FERetainSelected = Enumerations.Order.RetType.EOD.ToString();
        }
        /// <summary>
        /// Removes the selected rows after confirmation. It flags each selected row BatchDelStatus
        /// through the BatchKey index, and RemoveCommonFunction then rebuilds the grid without
        /// them. The reply reports the drop in row count: 10 rows with 3 selected gives "3"
        /// followed by AuctionBatchDeleted. BatchOrderTotalBuySellDisplay runs in finally, so the
        /// title count is refreshed even after an error.
        /// </summary>
        private void Remove()
        {
            try
            {
                Replytext = string.Empty;
                if (AutionBatchCollection.Count > 0)
                {
                    if (SelectedValue?.Count > 0)
                    {
                        if (MessageBox.Show(Constants.AuctionDGRemoveQuery, Constants.AuctionBatchFatOrder, MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                        {
                            FullBatchDict = new Dictionary<string, int>();
                            BatchDisplayDict = new Dictionary<string, int>();
                            SuccessDict = new Dictionary<string, int>();

                            // Starts at 0, and TryGetValue overwrites it only for keys present in
                            // BatchDisplayDict.
                            int value = 0;

                            int j = AutionBatchCollection.Count;
                            for (int i = 0; i < j; i++)
                            {
                                if (!BatchDisplayDict.ContainsKey(AutionBatchCollection[i].BatchKey))
                                    BatchDisplayDict.Add(AutionBatchCollection[i].BatchKey, i);
                            }
                            int selectedCount = SelectedValue.Count;
                            int fe = AutionBatchCollection.Count;

                            for (int i = 0; i < selectedCount; i++)
                            {
                                // Rows are flagged only while a grid item is selected.
                                if (BatchGridSelectedItem != null)
                                {
                                    if (BatchDisplayDict.ContainsKey(SelectedValue[i].BatchKey))
                                        BatchDisplayDict.TryGetValue(SelectedValue[i].BatchKey, out value);
                                    if (value != -1)
                                        AutionBatchCollection[value].BatchDelStatus = true;
                                }
                            }
                            RemoveCommonFunction();
                            // Shared rows from the success collection that carry the delete flag
                            // are filtered out as well, using a fresh collection.
                            if (CommonFrontEnd.Common.CommonFunctions.SuccessAuctionCollection?.Count > 0)
                            {
                                if (CommonFrontEnd.Common.CommonFunctions.SuccessAuctionCollection.Any(m => !m.BatchDelStatus))
                                {
                                    RebindBatchOrderCollection = new ObservableCollection<AuctionOrderModel>();
                                    foreach (AuctionOrderModel ordms in CommonFrontEnd.Common.CommonFunctions.SuccessAuctionCollection)
                                    {
                                        if (!ordms.BatchDelStatus)
                                            RebindBatchOrderCollection.Add(ordms);
                                    }
                                    CommonFrontEnd.Common.CommonFunctions.SuccessAuctionCollection.Clear();
                                    CommonFrontEnd.Common.CommonFunctions.SuccessAuctionCollection = RebindBatchOrderCollection;
                                }
                            }
                            Replytext = (fe - AutionBatchCollection.Count).ToString() + Constants.AuctionBatchDeleted;
                            // An emptied grid clears every entry field and, with nothing selected,
                            // resets the select caption; otherwise only the entry fields are
                            // cleared.
                            if (AutionBatchCollection.Count == 0)
                            {
                                BlankModifyTextBoxes();
                                if (BatchGridSelectedItem == null)
                                {
                                    SetSelectAllContent();
                                }
                            }
                            else
                                ClearData();
                        }
                    }
                    else
                    {
                        Replytext = Constants.FEPleaseSelect;
                    }
                }
                else
                {
                    Replytext = Constants.FEEmptyBatchOrders;
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
            }
            finally
            {
                BatchOrderTotalBuySellDisplay();
            }
        }
        /// <summary>
        /// Writes the grid size into the title, for example "Batch.Count - 3  Lines." Any error is
        /// logged rather than rethrown.
        /// </summary>
        public void BatchOrderTotalBuySellDisplay()
        {
            try
            {
                BatchOrderTitleCount = "Batch.Count - " + AutionBatchCollection.Count + "  Lines.";
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
            }
           
        }
        /// <summary>
        /// Drops every row flagged BatchDelStatus. If any row is unflagged, the survivors are
        /// copied into a new collection, the old one is cleared and the new one is assigned as
        /// AutionBatchCollection. If all rows are flagged, the current collection is simply
        /// emptied. Either way ViewSuccessCollection is cleared too.
        /// </summary>
        public void RemoveCommonFunction()
        {
            if (AutionBatchCollection.Any(m => !m.BatchDelStatus))
            {
                RebindBatchOrderCollection = new ObservableCollection<AuctionOrderModel>();
                foreach (AuctionOrderModel ordms in AutionBatchCollection)
                {
                    if (!ordms.BatchDelStatus)
                        RebindBatchOrderCollection.Add(ordms);
                }
                // Safe to clear here because the survivors are already held in the new collection.
                clearBatchCollections();
                AutionBatchCollection = RebindBatchOrderCollection;
            }
            else
            {
                clearBatchCollections();
            }
        }
        private void clearBatchCollections()
        {
            AutionBatchCollection.Clear();
            ViewSuccessCollection.Clear();
        }
        private void FEClientSelectedMenu()
        {
            // A CP code applies only to client types other than CLIENT and OWN. The box is cleared
            // on every change of client type.
            if (FEClientSelected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString() || FEClientSelected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
            {
                IsFECPCodeEnable = false;
            }
            else
            {
                IsFECPCodeEnable = true;
            }

            FECPCode = string.Empty;
        }

        /// <summary>
        /// Writes every grid row to a text file chosen by the user. Each line is scrip code,
        /// quantity, rate string and client, each followed by AssignBatchString. An existing file
        /// is deleted and written anew, so it is replaced rather than appended to. Cancelling the
        /// dialog leaves everything unchanged.
        /// </summary>
        private void Save()
        {

            if (AutionBatchCollection != null && AutionBatchCollection.Count > 0)
            {
                Replytext = string.Empty;
                StreamWriter file = null;

                System.Windows.Forms.SaveFileDialog sf = new System.Windows.Forms.SaveFileDialog();
                sf.DefaultExt = ".txt";
                sf.FilterIndex = 1;
                sf.Filter = "Text Document(.txt)|";
                if (sf.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    try
                    {
                        if (!System.IO.File.Exists(Path.GetFullPath((sf.FileName))))
                        {

                            file = System.IO.File.CreateText(sf.FileName);
                            foreach (CommonFrontEnd.Model.Auction.AuctionOrderModel order in AutionBatchCollection)
                            {
                                string Segment = Enumerations.Segment.Equity.ToString();
                                int decimalPoint = CommonFunctions.GetDecimal(order.ScripCode_l, "Equity", Segment);

                                // New files get the rate string, for example "12.50".
                                file.WriteLine(order.ScripCode_l.ToString() + Constants.AssignBatchString + order.OfferQty_l.ToString()
                                    + Constants.AssignBatchString + order.OfferRate_s
                                    + Constants.AssignBatchString + order.ClientId_ca + Constants.AssignBatchString);


                            }

                        }
                        else
                        {
                            System.IO.File.Delete(System.IO.Path.GetFullPath((sf.FileName)));
                            file = System.IO.File.CreateText(sf.FileName);
                            foreach (CommonFrontEnd.Model.Auction.AuctionOrderModel order in AutionBatchCollection)
                            {
                                string Segment = Enumerations.Segment.Equity.ToString();
                                int decimalPoint = CommonFunctions.GetDecimal(order.ScripCode_l, "Equity", Segment);

                                // Same line format as for a new file.
                                file.WriteLine(order.ScripCode_l.ToString() + Constants.AssignBatchString + order.OfferQty_l.ToString()
                                    + Constants.AssignBatchString + order.OfferRate_s + Constants.AssignBatchString + order.ClientId_ca + Constants.AssignBatchString);

                            }
                        }
                        Replytext = AutionBatchCollection.Count.ToString() + Constants.OrderSaveSuccess + sf.FileName.ToString();
                    }
                    catch (IOException ex)
                    {
                        ExceptionUtility.LogError(ex, -1, "");
                        MessageBox.Show(Caption.NotificationMessageTitle, Caption.Titlei, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex, -1, "");
                        MessageBox.Show(Shortkeys.Noorders);
                    }
                    finally
                    {
                        // The writer is flushed and closed whether or not writing succeeded.
                        if (file != null)
                        {
                            file.Flush();
                            file.Close();
                        }
                    }
                }
                else
                {
                    return;
                }
            }
            else
            {
                Replytext = Constants.FENoOrders;
            }

        }
        /// <summary>
        /// Switches every batch action button together. IsDataGridReadOnly is set to the same
        /// value, so while a send is running (false) the grid is not read-only.
        /// </summary>
        public void EnableDisableBatchOrderButtons(bool value)
        {
            IsBatchSelectDeselectButtonEnable = value;
            IsBatchLoadButtonEnable = value;
            IsSubmitEnabled = value;
            IsBatchSaveButtonEnable = value;
            IsBatchChangeButtonEnable = value;
            IsBatchRemoveButtonEnable = value;
            IsDataGridReadOnly = value;
        }
        /// <summary>
        /// Clears the entry and edit fields and the selected item, and empties
        /// BatchOrderCollection. Client type and retention go back to CLIENT and EOD.
        /// </summary>
        private void BlankModifyTextBoxes()
        {
            BatchOrderCollection?.Clear();
            scripCode_IdTxt = string.Empty;
            clientIdTxt = string.Empty;
            FOEntryString = string.Empty;
            BatchGridSelectedItem = null;
            ModBSFlag = string.Empty;
            ModTotQty = string.Empty;
            ModRevealQty = string.Empty;
            ModScripID = string.Empty;
            ModRate = string.Empty;
            ModClientID = string.Empty;
            FECPCode = string.Empty;
            FEClientSelected = Enumerations.Order.ClientTypes.CLIENT.ToString();
            FERetainSelected = Enumerations.Order.RetType.EOD.ToString();
        }
        /// <summary>
        /// Auto-submit on enables the hour, minute and second boxes and the set-time control. Off
        /// disables them. In both cases the checkbox stays enabled, set-time stays visible and
        /// reset-time stays collapsed.
        /// </summary>
        private void StateChange()
        {
            if (IsAutoSubmitChecked)
            {
                IsTxtHHEnabled = true;
                IsTxtMMEnabled = true;
                IsTxtSSEnabled = true;
                IsSetTimeEnabled = true;
                IsAutoSubmitCheckEnable = true;
                IsSetTimeVisible = "Visible";
                IsResetTimeVisible = "Collapsed";

            }
            else
            {
                IsTxtHHEnabled = false;
                IsTxtMMEnabled = false;
                IsTxtSSEnabled = false;
                IsSetTimeEnabled = false;
                IsAutoSubmitCheckEnable = true;
                IsSetTimeVisible = "Visible";
                IsResetTimeVisible = "Collapsed";
            }
        }

        /// <summary>
        /// Maps a short client ID to its complete ID through the client profiling list, where the
        /// first matching entry wins. It returns an empty string when the value is not a known
        /// short code, and callers then keep the ID as entered.
        /// </summary>
        private string GetClientShortCode(string trademapID)
        {
            List<string> shortCode = ClientProfilingVM.GetInstance.ObjClientCollection.OrderBy(a => a.ShortClientId).Select(cpm => cpm.ShortClientId).ToList<string>();
            List<ClientProfilingModel> completeCode = ClientProfilingVM.GetInstance.ObjClientCollection.OrderBy(a => a.ShortClientId).ToList<ClientProfilingModel>();
            if (shortCode.Contains(trademapID))
                return completeCode.Where(op => op.ShortClientId == trademapID).Select(m => m.CompleteClientId).FirstOrDefault().ToString();
            else
                return string.Empty;
        }
        #region Using user control Functions..
        /// <summary>
        /// Dismisses the window by hiding it, not closing it, so the window and this view model are
        /// kept and reused. It re-enables and focuses the owner and removes the window from the
        /// windows dictionary. Grid data is kept only while auto-submit is checked. The local batch
        /// variable hides the static field of the same name.
        /// </summary>
        public void EscapeUsingUserControl(object parameter)
        {
            View.Auction.AuctionBatch batch = Application.Current.Windows.OfType<View.Auction.AuctionBatch>().FirstOrDefault();

            CommonFunctions.SetWindowsLocation(batch);

            if (batch.Owner != null)
            {
                batch.Owner.IsEnabled = true;
                batch.Owner.Focus();
                batch.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(batch?.Name);
            batch.Hide();

            MainWindowVM.FocusOnMainWindow();

            // With auto-submit off, every row and entry field is discarded and the select state
            // goes back to "select all".
            if (!IsAutoSubmitChecked)
            {
                BlankModifyTextBoxes();
                CommonFunctions.SuccessCollection.Clear();
                BatchOrderCollection.Clear();
                AutionBatchCollection.Clear();
                btnSelectAllContent = Constants.btnSelectAll;
            }
            // The flag ends up true on every exit; a batch still in flight is not stopped here.
            if (!BatchCancelFlag)
                BatchCancelFlag = true;

            if (isRetryContinuing)
                BatchCancelFlag = true;

            EnableDisableBatchOrderButtons(true);
            IsBatchStopButtonEnable = false;

            // With auto-submit off, BatchOrderCollection has just been emptied, so this always
            // resets the auto-submit controls in that case.
            if (BatchOrderCollection.Count == 0)
            {              
                EnableAutoSubmitButons();
            }
               

            if (AutoSubmit)
            {
                EnableAutoSubmitButons();
                AutoSubmit = false;
            }
            Replytext = string.Empty;

        }


        /// <summary>
        /// Setting IsAutoSubmitChecked to false runs StateChange, which disables the time boxes as
        /// well.
        /// </summary>
        public void EnableAutoSubmitButons()
        {

            IsSetTimeEnabled = false;

            IsAutoSubmitChecked = false;

            IsAutoSubmitCheckEnable = true;
        }
        /// <summary>
        /// Clears the selection only when the state field equals btnDeselectAllText exactly.
        /// </summary>
        private void ResetSelectAllContent()
        {
            if (btnSelectAllContent == Constants.btnDeselectAllText)
            {
                SelectedValue.Clear();
                btnSelectAllContent = Constants.btnSelectAllText;
            }
        }
        #endregion
        /// <summary>
        /// Loads rows from a file and appends them to the grid. A full selection is cleared first
        /// and the buttons are disabled while loading. Each parsed order is rebuilt with
        /// AuctionModelCreation, given its client's complete ID if one exists, and checked against
        /// the short-client settings. A row is added only if no check failed.
        /// </summary>
        private void Load()
        {
            if (btnSelectAllContent == Constants.btnDeselectAll)
            {
                SelectedValue.Clear();
                if (batch != null)
                {
                    batch.BatchOrderList.UnselectAll();
                    batch.BatchOrderList.Focus();
                }
                SetSelectAllContent();
                ResetSelectAllContent();
                ModTotQty = string.Empty;
                ModScripID = string.Empty;
                ModRate = string.Empty;
                ModClientID = string.Empty;
            }
            Replytext = string.Empty;
            EnableDisableBatchOrderButtons(false);
            CommonFrontEnd.Common.CommonFunctions.SuccessAuctionCollection.Clear();
            ViewSuccessCollection = new List<AuctionOrderModel>();
            System.Windows.Forms.OpenFileDialog ob = new System.Windows.Forms.OpenFileDialog();
            ob.InitialDirectory = previousPath;
            ob.Title = Shortkeys.Intitleop;
            ob.DefaultExt = Constants.MessageExtension;
            ob.FilterIndex = 1;
            ob.CheckFileExists = true;

            ob.Filter = Shortkeys.ofd;

            if (ob.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // The chosen folder is remembered for the next dialog.
                previousPath = Path.GetDirectoryName(ob.FileName);
                ViewSuccessCollection = new List<AuctionOrderModel>();
                string batchorderfile = ob.FileName;
                string ext = Path.GetExtension(ob.FileName);

                // The extension is upper-cased before the comparison, so the match ignores the
                // case of the file name.
                if (!(ext.ToUpper()).Equals(Constants.MessageExtension))
                {
                    System.Windows.MessageBox.Show(Constants.BatchOrderlogMsg2, Constants.BatchOrderlogMsg4, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    EnableDisableBatchOrderButtons(true);
                }
                else
                {

                    FileStream inStream;
                    StreamReader sr;
                    try
                    {
                        // Opened read-only with FileShare.ReadWrite, so a file still open for
                        // writing elsewhere can still be read. Open failures show a message and
                        // return with the buttons enabled.
                        inStream = File.Open(batchorderfile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                        sr = new StreamReader(inStream);
                    }
                    catch (Exception ex1)
                    {
                        if (ex1 is IOException || ex1 is FileLoadException)
                        {
                            System.Windows.MessageBox.Show(Constants.BatchOrderlogMsg3, Constants.BatchOrderlogMsg4, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            EnableDisableBatchOrderButtons(true);
                            return;
                        }

                        ExceptionUtility.LogError(ex1, -1, "");
                        System.Windows.MessageBox.Show(ex1.Message, Constants.BatchOrderlogMsg4, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        EnableDisableBatchOrderButtons(true);
                        return;
                    }

                    // ReadAuctionFile does the parsing. An empty result reports Nofileload.
                    ViewSuccessCollection = CommonFunctions.ReadAuctionFile(winName, sr).ToList();

                    if (ViewSuccessCollection.Count > 0)
                    {
                        if (ViewSuccessCollection.Count > MAXBUFFERCNT)
                        {
                            System.Windows.Forms.MessageBox.Show(Constants.AUCTIONBATCHLOADNTP, Constants.ErrorTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
                        }
                        else
                        {
                            foreach (AuctionOrderModel order in ViewSuccessCollection)
                            {
                                AuctionOrderModel testOrderModel = new AuctionOrderModel();
                                testOrderModel.BatchLTPS = order.BatchLTPS;
                                CommonFunctions.AuctionModelCreation(Convert.ToString(order.ScripCode_l), order.ScripCodeID, order.Segment,
                                    Convert.ToString(order.OfferQty_l), Convert.ToString(order.OfferRate_l),  order.ClientId_ca, ref testOrderModel);

                                // count and faill are new for each row, so one bad row does not
                                // block the rows after it.
                                int count = 0;
                                int faill = 0;
                                // Segment check: 1 is equity and accepted, 0 is invalid, and any
                                // other value gets the currency-segment message. The last two
                                // count as failures and the row is not added.
                                int chkSegmentBatchLoad = CommonFunctions.GetSegmentFromScripCode(order.ScripCode_l);
                                // The file's numeric and string rates override whatever
                                // AuctionModelCreation set.
                                testOrderModel.OfferRate_l = order.OfferRate_l;
                                testOrderModel.OfferRate_s = order.OfferRate_s;
                                if (chkSegmentBatchLoad == 1)
                                {
                                    order.Segment = Constants.AssignBatchEquity;
                                }
                                else if (chkSegmentBatchLoad == 0)
                                {
                                    System.Windows.Forms.MessageBox.Show("Invalid Segment.", Caption.AuctionBatchOrderEntryCaption, System.Windows.Forms.MessageBoxButtons.OK,
                                         System.Windows.Forms.MessageBoxIcon.Exclamation);
                                    faill++;
                                }
                                else
                                {
                                    System.Windows.Forms.MessageBox.Show(Constants.BatchLoadCurrencySegment, Caption.AuctionBatchOrderEntryCaption, System.Windows.Forms.MessageBoxButtons.OK,
                                        System.Windows.Forms.MessageBoxIcon.Exclamation);
                                    faill++;
                                }
                                testOrderModel.ScripCode_l = order.ScripCode_l;
                                // Scrip ID taken from AuctionMaster; it is null when the code is
                                // not in the master.
                                testOrderModel.ScripCodeID = MainWindowVM.AuctionMaster.Values.Where(sm => sm.ScripCode_l == testOrderModel.ScripCode_l).Select(sm => sm.ScripId_ca).FirstOrDefault();
                                testOrderModel.OfferQty_l = order.OfferQty_l;
                                string ide = GetClientShortCode(order.ClientId_ca);
                                if (!string.IsNullOrEmpty(ide))
                                    testOrderModel.ClientId_ca = ide;
                                else
                                    testOrderModel.ClientId_ca = order.ClientId_ca;

                                testOrderModel.BatchKey = order.BatchKey;

                                // A warning asks whether to keep the row, and No skips it. Any
                                // other failure shows the error and skips the row.
                                bool orderSettingValidation = CommonFrontEnd.Common.Validations.OrderSettingValidationForShortClient_Auction(testOrderModel, ref error, ref warning);

                                if (!orderSettingValidation)
                                {
                                    if (warning == CommonFrontEnd.Common.ConstantMessages.Warning)
                                    {
                                        error += Constants.ContinueQuestion;
                                        MessageBoxResult isValid = MessageBox.Show(error, Caption.Titleh, MessageBoxButton.YesNo, MessageBoxImage.Question);

                                        if (MessageBoxResult.No == isValid)
                                        {
                                            faill++;
                                            continue;
                                        }
                                    }
                                    else
                                    {
                                        System.Windows.MessageBox.Show(error, Caption.Titlee, MessageBoxButton.OK, MessageBoxImage.Hand);
                                        continue;
                                    }
                                }

                                if (count == 0 && faill == 0)
                                {
                                    AutionBatchCollection.Add(testOrderModel);
                                }
                            }
                            scripCode_IdTxt = string.Empty;
                            clientIdTxt = string.Empty;
                        }
                    }
                    else
                    {
                        Replytext = Constants.Nofileload;
                    }
                }
            }
            else
            {
                EnableDisableBatchOrderButtons(true);
            }
        }
        #endregion
        #endregion
    }
}
