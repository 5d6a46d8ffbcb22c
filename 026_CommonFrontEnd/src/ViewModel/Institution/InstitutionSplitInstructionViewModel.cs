/*
 * Backs the split-instruction entry and modification form for institutional orders with bindable
 * properties that raise change notifications. Many setters start follow-up work, and editing a
 * field usually clears ReplyMessage. Picking a member refreshes its limits, fund managers and
 * traders. Changing the buy/sell flag recomputes the side and fills Price from the opposite side
 * of the best-five depth. One shared instance is handed out through GetInstance, and commands are
 * created on first use and then cached. Closing the form hides the view and gives focus back to
 * its owner and the main window.
 */
using BroadcastReceiver;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using ScripFormBaseViewModel = MarketWatch.Shared.SessionData;
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region Declaration

        /// <summary>
        /// Static callback slot that takes a BroadcastReceiver.ScripDetails; it is declared here
        /// but never invoked in this code.
        /// </summary>
        public static Action<BroadcastReceiver.ScripDetails> LTPValueForSplitInstruction;
        /// <summary>
        /// Public scrip code kept next to the split-instruction state; it starts at zero and is not
        /// read in this code.
        /// </summary>
        public long ParentSplitNSEScripcode = 0;
        private int count = 0;
        private int startCounter = 0;
        /// <summary>
        /// Public text for internal remarks; it starts empty and is not touched by the methods
        /// shown here.
        /// </summary>
        public string GlobleInternalRemarks = string.Empty;
        private RelayCommand _CloseWindowOnEscCommand;
        private RelayCommand _SubmitCommand;
        private RelayCommand _ClearCommand;
        private RelayCommand _SearchScripByScripNameCommand;
        private RelayCommand _LocationChanged;
        private RelayCommand _txtAccountTextChanged;
        private string _defaultReplyMessage = string.Empty;
        /// <summary>
        /// Window heading for the entry mode of the form.
        /// </summary>
        private const string InstructionViewGenericError = "Split Instruction Entry";
        /// <summary>
        /// Window heading for the modification mode; the Title setter compares against this exact
        /// text to turn IsrequiredSplit off.
        /// </summary>
        private const string InstructionEditFormWarning = "Split Instruction Modification";
        /// <summary>
        /// Backing field for the shared instance handed out by GetInstance; it stays null until the
        /// first read of that property.
        /// </summary>
        public static InstitutionSplitInstructionViewModel _getinstance;
        /// <summary>
        /// Working list of MainInstructionModel entries, created empty with the instance.
        /// </summary>
        List<MainInstructionModel> _copyForSplitInstruction = new List<MainInstructionModel>();
        List<MainInstructionModel> _copySplitInstruction = new List<MainInstructionModel>();
        private bool _isSplitSubmitted = false;
        private ParentInstructionModel _parentInstruction;
        private MainInstructionModel _mainInstruction;
        private string _setLimit;
        private string _utilisedLimit;
        private string _balanceLimit;
        private string _scripName = string.Empty;
        private string _scripIdValue = string.Empty;
        private string _memberId = string.Empty;
        private string _traderId = string.Empty;
        private string _VisibilityInternalRemarksForSplit;
        private string _istraderVisible;
        /// <summary>
        /// Nullable buy side: true means buy and false means sell. It stays null only until
        /// GetScripBySelectedValue runs, which always writes true or false.
        /// </summary>
        private bool? _isBuySelected = null;
        private string _title;
        private bool _isSubmitInstruction = false;
        private string _touchline;
        private string _touchlineNSE;
        private ObservableCollection<string> _traderList;
        private string _selectedTraderName;
        private ObservableCollection<BrokerLookup> _memberNameList;
        private string _selectedMemberName;
        private ObservableCollection<FundManagerLookup> _fundManagerList;
        private FundManagerLookup _selectedFundManager;
        private ObservableCollection<string> _parentInstructionIdList;
        private string _selectedParentInstructionId;
        /// <summary>
        /// Items for the buy/sell combo, built once and exposed read-only through BuySellFlagList.
        /// </summary>
        private EnumListItemCollection<Common.Enumerations.Order.BuySellFlag> _buySellFlagList = new EnumListItemCollection<Common.Enumerations.Order.BuySellFlag>();
        private Common.Enumerations.Order.BuySellFlag? _selectedBuySellFlag;
        private List<string> _scripIdList;
        private string _selectedScripId;
        private string _parentQuantity;
        private string _parentQuantityInWords;
        private string _parentPendingQuantity;
        private string _parentPendingQuantityInWords;
        private string _price;
        private string _parentValueInWords;
        /// <summary>
        /// Backs IsStartTime; the form opens with it set to true.
        /// </summary>
        private bool _isManualTime = true;
        /// <summary>
        /// Backs IsStartTimeNow; it also starts as true.
        /// </summary>
        private bool _isManualTimeNow = true;
        /// <summary>
        /// Backs IsNoneVolume and MaxVolume's on/off state; it starts as true.
        /// </summary>
        private bool _isManualVolume = true;
        private bool _isEndTimeEOD;
        private bool _isEndTimeCustom;
        private string _Duration;
        private string _Interval;
        private string _maxQuantity;
        private string _conditionPrice;
        private string _account;
        private string _companyName;
        private EnumListItemCollection<PriceConditionType> _priceConditionTypeList = new EnumListItemCollection<PriceConditionType>();
        /// <summary>
        /// The price-condition combo starts on CAP.
        /// </summary>
        private PriceConditionType? _selectedPriceConditionType = PriceConditionType.CAP;
        private EnumListItemCollection<Common.Enumerations.Order.RetType> _retaintaionTypeList = new EnumListItemCollection<Common.Enumerations.Order.RetType>();
        /// <summary>
        /// Retention starts as EOD, and order type starts as Limit.
        /// </summary>
        private Common.Enumerations.Order.RetType _selectedRetaintionType = Common.Enumerations.Order.RetType.EOD;
        private EnumListItemCollection<OrderPriceType> _orderTypeList = new EnumListItemCollection<OrderPriceType>();
        private OrderPriceType _selectedOrderType = OrderPriceType.Limit;
        private string _splitQuantity = string.Empty;
        private bool _isPrice;
        private bool _isSplitquantityEnabled;
        private bool _isParentquantityEnabled;
        private string _splitQuantityInWords;
        private string tradedQuantity;
        private string _splitValueInWords;
        private string _disclosedQuantity;
        private long _currentSplitInstructionId = 0;
        private bool _isParentSplitInstruction = false;
        private ObservableCollection<DealerTraderModel> _memberTraderList;
        private DealerTraderModel _selectedMemberTrader;
        private string _memberName;
        /// <summary>
        /// Backs IsCopyParentInstruction; copying from the parent instruction is on by default.
        /// </summary>
        private bool _isCopyParentInstruction = true;
        private string _isCopyinstructionVisibled;
        INSTAuthenticationProcessor _instAuthenticationProcessor = null;
        public InstitutionParentInstructionView mWindow = null;
        private string _instruction;
        private string _internalRemarksForSplit;
        private string _instructionTitle;
        private string _replyMessage;
        private bool _isUpdateSplitInstruction = false;
        private bool _isCreateSplitInstruction = false;
        private int _selectedSplitInstructionId = 0;
        private bool _isSplitInstructionSubmited = false;
        private string _ltp;
        private string _ltpNSE;
        private string _splitInstructionIdentifier;
        private bool _enableDisableCopyInstructionCheckBox;
        private bool _isrequiredSplit;
        #endregion
        #region Methods
        /// <summary>
        /// Each new instance runs ClearControls at once, so form state is in its reset form before
        /// any binding reads it.
        /// </summary>
        public InstitutionSplitInstructionViewModel()
        {
            ClearControls();
        }
        #endregion

        #region CommandEvents
        /// <summary>
        /// Lazily creates one shared view model the first time it is read, then returns that same
        /// object on every later read.
        /// </summary>
        public static InstitutionSplitInstructionViewModel GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    // Goes through the public constructor, so the shared instance also starts from
                    // ClearControls.
                    _getinstance = new InstitutionSplitInstructionViewModel();
                }
                return _getinstance;
            }
        }
        #endregion
        #region Proprties
        /// <summary>
        /// Private nullable scrip code, kept as an auto-property rather than a field.
        /// </summary>
        private long? _scripCode { get; set; }
        /// <summary>
        ///  Set Limit updated by 'SelectedMemberName'
        /// </summary>
        public string SetLimit
        {
            get
            {
                return _setLimit;
            }
            set
            {
                _setLimit = value;
                NotifyPropertyChanged("SetLimit");

            }
        }
        /// <summary>
        ///   UtilizedLimit updated by 'SelectedMemberName'
        /// </summary>
        public string UtilisedLimit
        {
            get
            {
                return _utilisedLimit;
            }
            set
            {
                _utilisedLimit = value;
                NotifyPropertyChanged("UtilisedLimit");

            }
        }
        /// <summary>
        ///  BalanceLimit updated by 'SelectedMemberName'
        /// </summary>
        public string BalanceLimit
        {
            get
            {
                return _balanceLimit;
            }
            set
            {
                _balanceLimit = value;
                NotifyPropertyChanged("BalanceLimit");

            }
        }
        /// <summary>
        /// Bound text that the view uses to show or hide the internal remarks for a split; it is a
        /// string, not a bool.
        /// </summary>
        public string VisibilityInternalRemarksForSplit
        {
            get
            {
                return _VisibilityInternalRemarksForSplit;
            }
            set
            {
                _VisibilityInternalRemarksForSplit = value;
                NotifyPropertyChanged("VisibilityInternalRemarksForSplit");

            }
        }
        /// <summary>
        /// Bound string for the trader control's visibility.
        /// </summary>
        public string IsTraderVisible
        {
            get
            {
                return _istraderVisible;
            }
            set
            {
                _istraderVisible = value;
                NotifyPropertyChanged("IsTraderVisible");
            }
        }
        /// <summary>
        /// Buy Sell Flag in True(Buy) and False (Sell)
        /// </summary>
        public bool? IsBuySelected
        {
            get
            {
                return _isBuySelected;
            }
            set
            {
                _isBuySelected = value;
                NotifyPropertyChanged("IsBuySelected");
            }
        }
        /// <summary>
        /// Setting the title also decides IsrequiredSplit, so the title must be set before code
        /// relies on that flag.
        /// </summary>
        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                // Modification mode never requires the split, whatever the role.
                if (_title == InstructionEditFormWarning)
                {
                    IsrequiredSplit = false;
                }
                else
                {
                    // Case-insensitive role check against the Trader enum name. A null Role gives
                    // null from the ?. call, which is not equal, so it falls to the true branch.
                    if (ScripFormBaseViewModel.GETInstance.Role?.ToLower() == Role.Trader.ToString().ToLower())
                    {
                        IsrequiredSplit = false;
                    }
                    else
                    {
                        // Any non-trader role in entry mode marks the split as required.
                        IsrequiredSplit = true;
                    }

                }
                NotifyPropertyChanged("Title");
            }
        }
        /// <summary>
        /// Indicate submit button pressed by user based on it will execute the methods.
        /// </summary>
        public bool isSpiltInstructionSubmited
        {
            // Backed by _isSubmitInstruction. This flag is separate from
            // IsSplitInstructionSubmited, so setting one leaves the other unchanged.
            get { return _isSubmitInstruction; }
            set
            {
                _isSubmitInstruction = value;
                NotifyPropertyChanged("isSpiltInstructionSubmited");
            }
        }
        public string Touchline
        {
            get { return _touchline; }
            set
            {
                _touchline = value;
                NotifyPropertyChanged("Touchline");
            }
        }

        public string TouchlineNSE
        {
            get { return _touchlineNSE; }
            set
            {
                _touchlineNSE = value;
                NotifyPropertyChanged("TouchlineNSE");
            }
        }
        /// <summary>
        /// List of Trader corrosponded with MemberId.
        /// </summary>
        public ObservableCollection<string> TraderList
        {
            get { return _traderList; }
            set
            {
                _traderList = value;
                NotifyPropertyChanged("TraderList");
            }
        }
        /// <summary>
        /// Selected Traders
        /// </summary>
        public string SelectedTraderName
        {
            get { return _selectedTraderName; }
            set
            {
                _selectedTraderName = value;
                NotifyPropertyChanged("SelectedTraderName");
                // Changing the trader wipes any message left from an earlier validation or reply.
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        ///  To Set List of MemberName for product level m_member_master 
        /// </summary>
        public ObservableCollection<BrokerLookup> MemberNameList
        {
            get { return _memberNameList; }
            set
            {
                _memberNameList = value;
                NotifyPropertyChanged("MemberNameList");
            }
        }
        /// <summary>
        /// To set Selected MemberName.
        /// </summary>
        public string SelectedMemberName
        {
            get { return _selectedMemberName; }
            set
            {
                // The field is stored first because UpdateLimits and the dealer lookup below both
                // read SelectedMemberName.
                _selectedMemberName = value;
                // Fills SetLimit, UtilisedLimit and BalanceLimit from the broker entry whose
                // BrokerName equals the new selection.
                UpdateLimits();
                NotifyPropertyChanged("SelectedMemberName");
                ReplyMessage = string.Empty;
                // Fund-manager refresh happens only when the session is not an institution
                // terminal. On an institution terminal the current FundManagerList is kept.
                if (!ScripFormBaseViewModel.GETInstance.IsInstTerminal)
                {
                    // Starts from an empty list, so a member with no dealer match ends up with no
                    // fund managers instead of the last member's.
                    FundManagerList = new ObservableCollection<FundManagerLookup>();
                    // Matches the selection against each dealer's UserMemberId as text, whereas
                    // UpdateLimits matches the same value against BrokerName. The first matching
                    // dealer is used.
                    DealerTraderModel selectMember = MainWindowVM.GetInstance.DealerMemory.Values.FirstOrDefault(c => c.UserMemberId.ToString() == SelectedMemberName);
                    if (selectMember != null)
                    {
                        // Given the matched member id; the list it leaves in FundManagerList is
                        // what the next step picks from.
                        GetFundManagerSubTrader(selectMember.UserMemberId);

                        // Selects the first fund manager by default. An empty list leaves
                        // SelectedFundManager unchanged.
                        if (FundManagerList.Count > 0)
                        {
                            SelectedFundManager = FundManagerList[0];
                        }
                    }
                }
                // Runs for every member change, in both terminal modes, after the limits and fund
                // managers have been handled.
                TraderNameForSplitInstruction();
            }
        }
        /// <summary>
        /// To Set List of FundManager corrosponded with MemberId
        /// </summary>
        public ObservableCollection<FundManagerLookup> FundManagerList
        {
            get { return _fundManagerList; }
            set
            {
                _fundManagerList = value;
                NotifyPropertyChanged("FundManagerList");
            }
        }
        /// <summary>
        /// To Set selected FundManager.
        /// </summary>
        public FundManagerLookup SelectedFundManager
        {
            get { return _selectedFundManager; }
            set
            {
                _selectedFundManager = value;
                NotifyPropertyChanged("SelectedFundManager");
            }
        }
        /// <summary>
        /// To display the list of Instruction Id of Parent Instruction of the selected MemberName.
        /// </summary>
        public ObservableCollection<string> ParentInstructionIdList
        {
            get { return _parentInstructionIdList; }
            set
            {
                _parentInstructionIdList = value;
                NotifyPropertyChanged("ParentInstructionIdList");
            }
        }
        /// <summary>
        /// To get/set selected Parent Instruction Id.
        /// </summary>
        public string SelectedParentInstructionId
        {
            get { return _selectedParentInstructionId; }
            set
            {
                _selectedParentInstructionId = value;
                NotifyPropertyChanged("SelectedParentInstructionId");
                // Runs after the change notification, each time the parent id is set, including
                // set to null.
                FillSplitInstructionById();
            }
        }
        /// <summary>
        /// List of Buy Sell flag that fills combowith BUY and SELL .
        /// </summary>
        public EnumListItemCollection<Common.Enumerations.Order.BuySellFlag> BuySellFlagList { get { return _buySellFlagList; } }
        /// <summary>
        /// To get/set selected Buy Sell Flag
        /// </summary>
        public Common.Enumerations.Order.BuySellFlag? SelectedBuySellFlag
        {
            get { return _selectedBuySellFlag; }
            set
            {
                _selectedBuySellFlag = value;
                NotifyPropertyChanged("SelectedBuySellFlag");
                // Recomputes the buy side and refreshes Price for the new flag.
                GetScripBySelectedValue();
            }
        }
        /// <summary>
        /// List of Scripid corrospondent with its scripname.
        /// </summary>
        public List<string> ScripIdList
        {
            get { return _scripIdList; }
            set
            {
                _scripIdList = value;
                NotifyPropertyChanged("ScripIdList");
            }
        }
        /// <summary>
        /// To get/set string Format of Scripid and ScripName
        /// </summary>
        public string SelectedScripId
        {
            get { return _selectedScripId; }
            set
            {
                _selectedScripId = value;
                NotifyPropertyChanged("SelectedScripId");
                // Runs each time the scrip changes, after the notification has gone out.
                GetPriceByScripId();
            }
        }
        /// <summary>
        /// To Get/Set Company God DB Name.
        /// </summary>
        public string CompanyName
        {
            get { return _companyName; }
            set
            {
                _companyName = value;
                NotifyPropertyChanged("CompanyName");
            }
        }
        /// <summary>
        /// To get/Set Parent Quantity to display in the text box.
        /// </summary>
        public string ParentQuantity
        {
            get { return _parentQuantity; }
            set
            {
                _parentQuantity = value;
                NotifyPropertyChanged("ParentQuantity");
                // Called after the field holds the new value, so the words text is built from the
                // new quantity.
                GetParentQuantityInWords();
            }
        }
        /// <summary>
        /// To display ParentQuantity in words into main grid.
        /// </summary>
        public string ParentQuantityInWords
        {
            get { return _parentQuantityInWords; }
            set
            {
                _parentQuantityInWords = value;
                NotifyPropertyChanged("ParentQuantityInWords");
            }
        }
        /// <summary>
        /// to get/set pendingquantity to bind into the textbox.
        /// </summary>
        public string ParentPendingQuantity
        {
            get { return _parentPendingQuantity; }
            set
            {
                _parentPendingQuantity = value;
                NotifyPropertyChanged("ParentPendingQuantity");
                // Same order as ParentQuantity: store, notify, then refresh the pending-quantity
                // words.
                GetParentPendingQuantityInWords();
            }
        }
        /// <summary>
        /// To display ParentPendingQuantity in words into main grid.
        /// </summary>
        public string ParentPendingQuantityInWords
        {
            get { return _parentPendingQuantityInWords; }
            set
            {
                _parentPendingQuantityInWords = value;
                NotifyPropertyChanged("ParentPendingQuantityInWords");
            }
        }
        /// <summary>
        /// To get/set LTP corrospondent with its current ScripId.
        /// </summary>
        public string Price
        {
            get { return _price; }
            set
            {
                _price = value;
                NotifyPropertyChanged("Price");
                // Any Price write, including the ones from SetScripCompleteDetailsOn, refreshes
                // the parent value in words.
                GetParentValueInWords();
            }
        }
        /// <summary>
        /// To display ParentValueInWords into main grid.
        /// </summary>
        public string ParentValueInWords
        {
            get { return _parentValueInWords; }
            set
            {
                _parentValueInWords = value;
                NotifyPropertyChanged("ParentValueInWords");
            }
        }
        /// <summary>
        /// To use True(textbox for manualTime ) and False(ComboFor Time) status of StartTime.
        /// </summary>
        public bool IsStartTime
        {
            // Backed by _isManualTime. Each set clears ReplyMessage and then runs
            // OnStartTimeCheck.
            get { return _isManualTime; }
            set
            {
                _isManualTime = value;
                NotifyPropertyChanged("IsStartTime");
                ReplyMessage = string.Empty;
                OnStartTimeCheck();

            }
        }
        /// <summary>
        /// To use True(Now) and False(Manual) status of StartTime.
        /// </summary>
        public bool IsStartTimeNow
        {
            // Backed by _isManualTimeNow, which is separate from IsStartTime. No check method runs
            // here.
            get { return _isManualTimeNow; }
            set
            {
                _isManualTimeNow = value;
                NotifyPropertyChanged("IsStartTimeNow");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// To use True(EOD) anf False(txtbox EndTimeCustom ) Status of EndTime.
        /// </summary>
        public bool IsEndTimeEOD
        {
            // Kept in its own field apart from IsEndTimeCustom, so the two flags are not tied to
            // each other here; only the custom one triggers OnEndTimeCheck.
            get { return _isEndTimeEOD; }
            set
            {
                _isEndTimeEOD = value;
                NotifyPropertyChanged("IsEndTimeEOD");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// To use True(txtbox EndTimeCustom) and False(EOD) Status of EndTime.
        /// </summary>
        public bool IsEndTimeCustom
        {
            get { return _isEndTimeCustom; }
            set
            {
                _isEndTimeCustom = value;
                NotifyPropertyChanged("IsEndTimeCustom");
                ReplyMessage = string.Empty;
                // Runs after ReplyMessage is cleared, so any message the check writes is what
                // stays on screen.
                OnEndTimeCheck();
            }
        }
        /// <summary>
        /// To get/set Duration between StartTime and EndTime to get it Filled
        /// </summary>
        public string Duration
        {
            get { return _Duration; }
            set
            {
                _Duration = value;
                NotifyPropertyChanged("Duration");
                // Editing the duration clears the reply text, the same way most editable fields
                // do.
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// To get/set Interval value between duration to bind with textbox.
        /// </summary>
        public string Interval
        {
            get { return _Interval; }
            set
            {
                _Interval = value;
                NotifyPropertyChanged("Interval");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// To check above/ below maximum volume filter.
        /// </summary>
        public bool IsNoneVolume
        {
            // Backed by _isManualVolume; each change runs OnMaximumVolumeCheck after clearing
            // ReplyMessage.
            get { return _isManualVolume; }
            set
            {
                _isManualVolume = value;
                NotifyPropertyChanged("IsNoneVolume");
                ReplyMessage = string.Empty;
                OnMaximumVolumeCheck();
            }
        }
        /// <summary>
        /// To get/set Maximum Quantity from textbox.
        /// </summary>
        public string MaxVolume
        {
            // Backed by _maxQuantity and kept as text as typed.
            get { return _maxQuantity; }
            set
            {
                _maxQuantity = value;
                NotifyPropertyChanged("MaxVolume");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// /List of Prioce condition that filled into combobox.
        /// </summary>
        public EnumListItemCollection<PriceConditionType> PriceConditionTypeList { get { return _priceConditionTypeList; } }
        /// <summary>
        /// Nullable, so the combo can be empty; it starts on CAP.
        /// </summary>
        public PriceConditionType? SelectedPriceConditionType
        {
            get { return _selectedPriceConditionType; }
            set
            {
                _selectedPriceConditionType = value;
                NotifyPropertyChanged("SelectedPriceConditionType");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        ///  To get/set condition Price depending upon the PriceCondition Selected.
        /// </summary>
        public string ConditionPrice
        {
            get { return _conditionPrice; }
            set
            {
                // Unlike most fields, a change here does not clear ReplyMessage; it runs
                // ConditionPriceBasedFilter instead.
                _conditionPrice = value;
                NotifyPropertyChanged("ConditionPrice");
                ConditionPriceBasedFilter();
            }
        }
        /// <summary>
        /// Get/set Selected Account.
        /// </summary>
        public string Account
        {
            get { return _account; }
            set
            {
                _account = value;
                NotifyPropertyChanged("Account");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// List of RetainationType(Day and EOD) that gets binded with retaintaionType.
        /// </summary>
        public EnumListItemCollection<Common.Enumerations.Order.RetType> RetaintaionTypeList { get { return _retaintaionTypeList; } }
        /// <summary>
        /// To Get/Set Selected Retainationtype.
        /// </summary>
        public Common.Enumerations.Order.RetType SelectedRetaintionType
        {
            get { return _selectedRetaintionType; }
            set
            {
                _selectedRetaintionType = value;
                NotifyPropertyChanged("SelectedRetaintionType");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// List of Order type that Limit(default), Market time etc..
        /// </summary>
        public EnumListItemCollection<OrderPriceType> OrderTypeList { get { return _orderTypeList; } }
        /// <summary>
        /// To Get/Set Selected Order type
        /// </summary>
        public OrderPriceType SelectedOrderType
        {
            get { return _selectedOrderType; }
            set
            {
                _selectedOrderType = value;
                NotifyPropertyChanged("SelectedOrderType");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// To get/set total refilled quantity that equals to Parent Quantity.
        /// </summary>
        public string SplitQuantity
        {
            get { return _splitQuantity; }
            set
            {
                _splitQuantity = value;
                NotifyPropertyChanged("SplitQuantity");
                ReplyMessage = string.Empty;
                // Runs after ReplyMessage is cleared, so a message set by OnSplitQuantityChanged
                // is not wiped by this setter.
                OnSplitQuantityChanged();
            }
        }
        public bool IsPriceEnabled
        {
            get { return _isPrice; }
            set
            {
                _isPrice = value;
                NotifyPropertyChanged("IsPriceEnabled");
            }

        }
        public bool IsSplitquantityEnabled
        {
            get { return _isSplitquantityEnabled; }
            set
            {
                _isSplitquantityEnabled = value;
                NotifyPropertyChanged("IsSplitquantityEnabled");
            }
        }
        public bool IsParentquantityEnabled
        {
            get { return _isParentquantityEnabled; }
            set
            {
                _isParentquantityEnabled = value;
                NotifyPropertyChanged("IsParentquantityEnabled");
            }
        }



        /// <summary>
        /// /To display SplitQuantity into form as a text.
        /// </summary>
        public string SplitQuantityInWords
        {
            get { return _splitQuantityInWords; }
            set
            {
                _splitQuantityInWords = value;
                NotifyPropertyChanged("SplitQuantityInWords");
            }
        }
        /// <summary>
        /// Gets and sets value for total traded quantity.
        /// </summary>
        public string TradedQuantity { get { return tradedQuantity; } set { tradedQuantity = value; NotifyPropertyChanged("TradedQuantity"); } }
        public string SplitValueInWords
        {
            get { return _splitValueInWords; }
            set
            {
                _splitValueInWords = value;
                NotifyPropertyChanged("SplitValueInWords");
            }
        }
        /// <summary>
        /// To get/set disclosed quantity.
        /// </summary>
        public string DisclosedQuantity
        {
            get { return _disclosedQuantity; }
            set
            {
                _disclosedQuantity = value;
                NotifyPropertyChanged("DisclosedQuantity");
                ReplyMessage = string.Empty;
            }
        }
        /// <summary>
        /// List of MemberName Trader name from memberdealermapping.
        /// </summary>
        public ObservableCollection<DealerTraderModel> MemberTraderList
        {
            get { return _memberTraderList; }
            set
            {
                _memberTraderList = value;
                NotifyPropertyChanged("MemberTraderList");
            }
        }
        /// <summary>
        /// Choosing a dealer-trader runs GetMemberName after the change notification.
        /// </summary>
        public DealerTraderModel SelectedMemberTrader
        {
            get { return _selectedMemberTrader; }
            set
            {
                _selectedMemberTrader = value;
                NotifyPropertyChanged("SelectedMemberTrader");
                GetMemberName();

            }
        }
        public string MemberName
        {
            get { return _memberName; }
            set
            {
                _memberName = value;
                NotifyPropertyChanged("MemberName");
            }
        }
        /// <summary>
        /// To use True(Copy Parent instruction) with its id and member to fill the Selected Parent Instruction. and False(to create spit instruction manually ) combobox
        /// </summary>
        public bool IsCopyParentInstruction
        {
            get { return _isCopyParentInstruction; }
            set
            {
                _isCopyParentInstruction = value;
                NotifyPropertyChanged("IsCopyParentInstruction");
                ReplyMessage = string.Empty;
                // Runs after the flag is stored and ReplyMessage is cleared.
                OnCopyInstructionCheck();
            }
        }

        /// <summary>
        /// Bound visibility text for the copy-instruction control.
        /// </summary>
        public string isCopyinstructionVisibled
        {
            get { return _isCopyinstructionVisibled; }
            set
            {
                _isCopyinstructionVisibled = value;
                NotifyPropertyChanged("isCopyinstructionVisibled");
            }
        }
        public string Instruction
        {
            get { return _instruction; }
            set
            {
                _instruction = value;
                NotifyPropertyChanged("Instruction");
                ReplyMessage = string.Empty;

            }
        }
        public string InternalRemarksForSplit
        {
            get { return _internalRemarksForSplit; }
            set
            {
                _internalRemarksForSplit = value;
                NotifyPropertyChanged("InternalRemarksForSplit");
                ReplyMessage = string.Empty;

            }
        }
        public string InstructionTitle
        {
            get { return _instructionTitle; }
            set
            {
                _instructionTitle = value;
                NotifyPropertyChanged("InstructionTitle");
            }
        }
        /// <summary>
        /// To bind Message into the Textbox depending upon the validations or errors.
        /// </summary>
        public string ReplyMessage
        {
            get { return _replyMessage; }
            set
            {
                _replyMessage = value;
                NotifyPropertyChanged("ReplyMessage");
            }
        }
        /// <summary>
        /// To point Method Update Spit instruction
        /// </summary>
        public bool IsUpdateSplitInstruction
        {
            get { return _isUpdateSplitInstruction; }
            set
            {
                _isUpdateSplitInstruction = value;
                NotifyPropertyChanged("IsUpdateSplitInstruction");
                // Runs each time the update-mode flag is set, whether to true or false.
                ChangeMaximumVolumeToDisclosedQuantity();
            }
        }
        /// <summary>
        /// To use flag using SelectedSplitInstructionId (id of split instruction)
        /// </summary>
        public bool IsCreateSplitInstruction
        {
            get { return _isCreateSplitInstruction; }
            set
            {
                _isCreateSplitInstruction = value;
                NotifyPropertyChanged("IsCreateSplitInstruction");
            }
        }
        /// <summary>
        /// To get the id of selected Instruction.
        /// </summary>
        public int SelectedSplitInstructionId
        {
            get { return _selectedSplitInstructionId; }
            set
            {
                _selectedSplitInstructionId = value;
                NotifyPropertyChanged("SelectedSplitInstructionId");
                // Writing an id loads that split instruction's values into the form through
                // SetValuesForSelectedSplitInstructionId.
                SetValuesForSelectedSplitInstructionId();
            }
        }
        /// <summary>
        /// To use the flag for disable copy instruction from parent instruction .
        /// </summary>
        public bool IsSplitInstructionSubmited
        {
            // Backed by _isSplitInstructionSubmited, separate from isSpiltInstructionSubmited.
            get { return _isSplitInstructionSubmited; }
            set
            {
                _isSplitInstructionSubmited = value;
                NotifyPropertyChanged("IsSplitInstructionSubmited");
            }
        }
        /// <summary>
        /// Last-traded-price text; LTPNSE holds a second price beside it.
        /// </summary>
        public string LTP
        {
            get { return _ltp; }
            set
            {
                _ltp = value;
                NotifyPropertyChanged("LTP");
            }
        }
        public string LTPNSE
        {
            get { return _ltpNSE; }
            set
            {
                _ltpNSE = value;
                NotifyPropertyChanged("LTPNSE");
            }
        }
        /// <summary>
        /// Bound text that identifies the split instruction being shown.
        /// </summary>
        public string SplitInstructionIdentifier
        {
            get { return _splitInstructionIdentifier; }
            set
            {
                _splitInstructionIdentifier = value;
                NotifyPropertyChanged("SplitInstructionIdentifier");
            }
        }

        /// <summary>
        /// Bound enabled state for the copy-instruction checkbox.
        /// </summary>
        public bool EnableDisableCopyInstructionCheckBox
        {
            get { return _enableDisableCopyInstructionCheckBox; }
            set
            {
                _enableDisableCopyInstructionCheckBox = value;
                NotifyPropertyChanged("EnableDisableCopyInstructionCheckBox");
            }
        }
        /// <summary>
        /// Set by the Title setter from form mode and login role; the setter only stores and
        /// notifies.
        /// </summary>
        public bool IsrequiredSplit
        {
            get { return _isrequiredSplit; }
            set
            {
                _isrequiredSplit = value;
                NotifyPropertyChanged("IsrequiredSplit");
            }
        }


        #endregion
        #region Commands


        /// <summary>
        /// Built on first read and cached, so the view always binds to the same command object.
        /// </summary>
        public RelayCommand CloseWindowOnEscCommand { get { return _CloseWindowOnEscCommand ?? (_CloseWindowOnEscCommand = new RelayCommand(OnWindowCloseEsc)); } }
        /// <summary>
        /// Submit goes to ModificationFormSubmitCommand.
        /// </summary>
        public RelayCommand SubmitCommand { get { return _SubmitCommand ?? (_SubmitCommand = new RelayCommand(ModificationFormSubmitCommand)); } }

        /// <summary>
        /// Closes the split-instruction window by hiding it, so the window object stays alive and
        /// its owner comes back into use.
        /// </summary>
        private void CloseInstTerminal()
        {
            // Takes the first open InstitutionSplitInstructionView from the application's windows.
            institutionSplitInstructionView = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
            // Saves the window position before it is hidden.
            CommonFunctions.SetWindowsLocation(institutionSplitInstructionView);
            if (institutionSplitInstructionView.Owner != null)
            {
                // Re-enables, focuses and activates the owner, which may have been disabled while
                // this form was open.
                institutionSplitInstructionView.Owner.IsEnabled = true;
                institutionSplitInstructionView.Owner.Focus();
                institutionSplitInstructionView.Owner.Activate();
            }
            // The ?. means a null view passes a null name instead of reading a member of null.
            CommonFunctions.RemoveFromWindowsDict(institutionSplitInstructionView?.Name);
            // Hide, not Close, so the window object is kept rather than disposed.
            institutionSplitInstructionView?.Hide();
            // Focus goes to the main window as the last step, after the owner is activated.
            MainWindowVM.FocusOnMainWindow();



        }
        /// <summary>
        /// Clear goes to OnClearCommand; the command object is created once and reused.
        /// </summary>
        public RelayCommand ClearCommand { get { return _ClearCommand ?? (_ClearCommand = new RelayCommand(OnClearCommand)); } }
        public RelayCommand SearchScripByScripNameCommand { get { return _SearchScripByScripNameCommand ?? (_SearchScripByScripNameCommand = new RelayCommand(OnActionSearchScripByScripNameCommand)); } }
        #endregion
        /// <summary>
        /// Window moves go to the shared CommonFunctions.OnLocationChanged handler.
        /// </summary>
        public RelayCommand myLocationChanged { get { return _LocationChanged ?? (_LocationChanged = new RelayCommand(CommonFunctions.OnLocationChanged)); } }
        /// <summary>
        /// Account text edits go to OnAccountTextChanged through a cached command.
        /// </summary>
        public RelayCommand txtAccount_TextChanged { get { return _txtAccountTextChanged ?? (_txtAccountTextChanged = new RelayCommand(OnAccountTextChanged)); } }

        #region MethodsDefination
       /// <summary>
       /// Copies limit values from the broker empanelment memory for the selected member; values
       /// are left as they are when nothing matches.
       /// </summary>
       public void UpdateLimits()
        {
            try
            {
                // Walks every entry with no break, so if several brokers share the name, the last
                // match sets the values.
                foreach (var items in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                {
                    // Blank or null selections match nothing, so the limits keep their earlier
                    // values.
                    if (SelectedMemberName != null && !string.IsNullOrWhiteSpace(SelectedMemberName) && Convert.ToString(SelectedMemberName) == items.Value.BrokerName)
                    {
                        // The set limit is shown as the stored number without scaling.
                        SetLimit = Convert.ToString(items.Value.ValueLimit);
                        // UtilizedLimit is held in raw units; division by 10^7 keeps the fraction.
                        // Example: 123,456,789 gives 12.3456789, shown as 12.35.
                        double _UtilisedLimit = items.Value.UtilizedLimit / Math.Pow(10, 7);
                        // Zero or negative usage is shown as "0" rather than formatted.
                        UtilisedLimit = _UtilisedLimit > 0 ? CommonFunctions.dataArrangeIndianRupee(_UtilisedLimit, 2) : "0";
                        // Scaled by 100 before use in the balance. Example: ValueLimit 50 becomes
                        // 5,000.
                        long _SetLimit = items.Value.ValueLimit * 100;
                        // Balance is the scaled set limit minus the utilised value. It
                        // can go negative when usage exceeds the limit, and it is formatted the
                        // same way as UtilisedLimit.
                        BalanceLimit = CommonFunctions.dataArrangeIndianRupee((_SetLimit - (_UtilisedLimit)), 2);
                    }
                }
            }
            catch (Exception ex)
            {
               // Any failure while reading or formatting is logged under this method's name, and
               // the limits keep whatever was last set.
               ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Runs when the buy/sell flag changes: it clears the message, sets the side, then
        /// refreshes the price.
        /// </summary>
        private void GetScripBySelectedValue()
        {
            ReplyMessage = string.Empty;
            // True only for B; a null or any other flag gives false, so IsBuySelected always has a
            // value after this.
            IsBuySelected = SelectedBuySellFlag == Common.Enumerations.Order.BuySellFlag.B;
            // Must come after IsBuySelected is set, because the price step reads it.
            SetScripCompleteDetailsOn();
        }

        /// <summary>
        /// Fills Price from the top level of best-five depth for the selected scrip, using the side
        /// opposite to the order.
        /// </summary>
        private void SetScripCompleteDetailsOn()
        {
            // Needs a non-empty scrip id; Any on a string is true when it has at least one
            // character.
            if (SelectedScripId != null && SelectedScripId.Any())
            {
                // Turns the scrip id text into the numeric code used for both lookups below.
                long scripCodefromScripId = Common.CommonFunctions.GetScripCodeFromScripID(SelectedScripId);
                // Decimal places for this scrip; raw rates are divided by 10 to this power. The
                // code must be present in objScripMasterDictAll.
                int Precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCodefromScripId)].Precision;

                // Takes the first broadcast record with the same code, or a new empty ScripDetails
                // when none is found.
                var ScripData = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(c => c.Value.ScripCode_l == Convert.ToInt32(scripCodefromScripId)).Select(s => s.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                BroadcastReceiver.ScripDetails scripDetails = new BroadcastReceiver.ScripDetails();
                // The object from UpdateScripDataFromMemory replaces the fresh one made just
                // above, and that result is what gets read.
                scripDetails = MainWindowVM.UpdateScripDataFromMemory(ScripData);
                // A null result leaves Price unchanged.
                if (scripDetails != null)
                {
                    // With no side chosen, nothing is priced.
                    if (IsBuySelected.HasValue)
                    {
                        // Price is changed only when depth data exists; with no depth the old
                        // Price stays.
                        if (scripDetails.listBestFive != null && scripDetails.listBestFive.Count() > 0)
                        {
                            // Cleared first so a zero rate below leaves the field empty instead of
                            // stale.
                            Price = string.Empty;
                            // A sell order is priced from the best buy rate, the bid it could hit.
                            if (!(IsBuySelected.Value))
                            {
                                if (scripDetails.listBestFive[0].BuyRateL != 0)
                                {
                                    // Example: BuyRateL 123450 with Precision 2 gives 1234.5,
                                    // shown as "1234.50".
                                    Price = string.Format("{0:0.00}", (scripDetails.listBestFive[0].BuyRateL / Math.Pow(10, Precision)));
                                }
                            }
                            else if (IsBuySelected.Value)
                            {
                                // A buy order is priced from the best sell rate, the offer it
                                // could lift.
                                if (scripDetails.listBestFive[0].SellRateL != 0)
                                {
                                    // Scaled and formatted the same way as the buy rate; a zero
                                    // rate skips this and leaves Price empty.
                                    Price = string.Format("{0:0.00}", (scripDetails.listBestFive[0].SellRateL / Math.Pow(10, Precision)));

                                }
                            }

                        }
                    }
                }

            }

        }
        #endregion
    }
}
