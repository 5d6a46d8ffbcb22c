/*
 * Drives the parent-instruction entry and modify window. Bound properties hold the form, and their
 * setters chain into each other: picking a scrip resolves codes, subscribes broadcast feeds,
 * refreshes last-traded prices and fills a price from the best-five depth. On submit, the fields
 * are validated in a fixed order and a ParentInstructionModel is built whose ownership fields
 * depend on the session role. That model is parked in MemoryManager.DummyParentInstructionModel
 * before INSTAuthenticationProcessor sends it, because OnRecievingSubmitResponse4031 later reads
 * that same slot to merge the result into MainWindowVM's ParentInstructionMemory and refresh other
 * windows. Cloning takes two rounds: the original is reduced or deleted first, and the stored copy
 * is sent once that response arrives.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Forms;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using SubscribeList;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using InstitutionManagementsViewModel = MarketWatch.Shared.SessionData;
    using AccessRights = CommonFrontEnd.Model.Institution.AccessRights;
    /// <summary>
    /// One instance is normally reached through GetInstance, and the static fields below are shared
    /// by every instance that gets constructed.
    /// </summary>
    public class InstitutionParentInstructionViewModel : BaseViewModel
    {
        #region <Variable Declaration
        /// <summary>
        /// Initialisation adds UpdateParentScripPrice to this static delegate each time it runs.
        /// Whoever raises it passes a ScripDetails whose code is compared with the selected scrip
        /// and with ParentNSEScripcode.
        /// </summary>
        public static Action<ScripDetails> LTPValueForParentInstruction;
        /// <summary>
        /// Found by searching the application's open windows in Initialisation and
        /// CloseWindowRequest. Submit reaches it only through null-conditional calls, to move focus
        /// to the control whose value failed validation.
        /// </summary>
        public static InstitutionParentInstructionView institutionParentInstructionView = null;
        /// <summary>
        /// The first open InstitutionParentInstructionView at the moment Initialisation runs, or
        /// null if none is open. The constructor hides it when manual add, update and delete of
        /// parent instructions is switched off.
        /// </summary>
        public InstitutionParentInstructionView mWindow = null;
        /// <summary>
        /// Snapshot of InternalRemarks taken when a stored instruction is loaded. A modify is
        /// refused while InternalRemarks still equals this snapshot, so every modify must carry a
        /// new remark.
        /// </summary>
        public string GlobleInternalRemarks = string.Empty;
        /// <summary>
        /// Pending quantity of the instruction being cloned, captured by CloneParentInstruction.
        /// sendClonedParent later uses it as both Quantity and PendingQuantity of the new copy, so
        /// it only has meaning after CloneParentInstruction has run.
        /// </summary>
        private string STPPendingQuantity = string.Empty;
        /// <summary>
        /// Created lazily by GetInstance. The constructor is public, so other code can still create
        /// separate instances, and each one runs Initialisation again.
        /// </summary>
        public static InstitutionParentInstructionViewModel _getinstance;
        /// <summary>
        /// Dealer handed to CloneParentInstruction. When it is null, the clone goes to
        /// SelectedDealer or, failing that, to the session user. sendClonedParent reads it again,
        /// so it must stay unchanged between the two calls.
        /// </summary>
        private FundManagerLookup mPreferredDealer = null;

        /// <summary>
        /// NSE code whose touchline this window subscribed for the current scrip. NotifyScripChange
        /// resets it to 0 and sets it again only when that subscription is made, and
        /// UpdateParentScripPrice refreshes LTPNSE only for a broadcast whose code equals it.
        /// </summary>
        public long ParentNSEScripcode = 0;
        /// <summary>
        /// Set by the SelectedScripId setter only while it is still empty, and overwritten by
        /// InvokeWindowINSTOnScripCodeSelection whenever a scrip code is picked elsewhere.
        /// </summary>
        public string globalScripId = string.Empty;
        /// <summary>
        /// Shared by every instance. Submit recreates it if it has been set to null.
        /// </summary>
        public static INSTAuthenticationProcessor EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();

        private const string EntryTitle = "Parent Instruction Entry";
        private const string ParentModifyTitle = "Parent Instruction Modify";
        /// <summary>
        /// Code of SelectedScripId looked up as a ZALVITRO equity scrip. NotifyScripChange sets it,
        /// and validation, model building and the price checks all read it.
        /// </summary>
        private long? _scripCode;
        /// <summary>
        /// Null means the next scrip change only records its code. Once it holds a code, a change
        /// to a different code clears the quantity, price and dealer fields. Clear resets it to
        /// null.
        /// </summary>
        private long? _previousScripCode;
        /// <summary>
        /// Set during OnSelectedParentChange to whether the loaded quantity equals the
        /// instruction's traded quantity, and reset to false before each load.
        /// </summary>
        private bool isEditModifiedManual = false;

        /// <summary>
        /// These four strings are cleared at the start of each submit and filled just before a log
        /// entry is written, so each entry carries only that attempt's details.
        /// </summary>
        private string errorDescription = string.Empty;
        private string errorException = string.Empty;
        private string errorInnerException = string.Empty;
        private string errorSource = string.Empty;

        /// <summary>
        /// Matches whole or decimal numbers that are not made only of zeros. For example, "007" and
        /// "12.5" match, while "0", "0.00" and "12." do not.
        /// </summary>
        private static readonly Regex accountRegex = new Regex(@"^(?!0+(\.0+)?$)(\d+|\d*\.\d+)$");

        /// <summary>
        /// Built fresh by each submit. The same object is also stored in
        /// MemoryManager.DummyParentInstructionModel for the response handler.
        /// </summary>
        ParentInstructionModel institutionParentInstructionModel;
        /// <summary>
        /// Copy of the instruction taken inside CloneParentInstruction before the original's
        /// quantities are changed. sendClonedParent sends it as a new entry.
        /// </summary>
        ParentInstructionModel clonedmodel;

        /// <summary>
        /// The first read constructs the instance, which runs Initialisation and may hide the
        /// window, so the first access has side effects.
        /// </summary>
        public static InstitutionParentInstructionViewModel GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new InstitutionParentInstructionViewModel();
                }
                return _getinstance;
            }
        }

        private int decimalPoint;
        /// <summary>
        /// Set from the scrip master's Precision in UpdateRateonBuySellSelection. Depth rates are
        /// divided by ten raised to this value, so a rate of 12345 with DecimalPoint 2 becomes
        /// 123.45.
        /// </summary>
        public int DecimalPoint
        {
            get
            {
                return decimalPoint;
            }
            set
            {
                decimalPoint = value;
                NotifyPropertyChanged(UIProperties.DecimalPoint);
            }
        }

        private string title = string.Empty;
        /// <summary>
        /// The setter derives IsRequiredParent from the title. The entry title gives false, and any
        /// other title, such as modify or clone, gives true. Submit also compares Title to choose
        /// between the modify rules and the clone path.
        /// </summary>
        public string Title
        {
            get
            {
                return title;
            }
            set
            {
                title = value;
                if (title == StaticStrings.EntryTitle)
                {
                    IsRequiredParent = false;
                }
                else
                {
                    IsRequiredParent = true;
                }
                NotifyPropertyChanged(UIProperties.Title);
            }
        }

        private List<string> scripIdList;
        public List<string> ScripIdList
        {
            get
            {
                return scripIdList;
            }
            set
            {
                scripIdList = value;
                NotifyPropertyChanged(UIProperties.ScripIdList);
            }
        }

        private string selectedScripId;
        /// <summary>
        /// Both branches store the value, and globalScripId is filled only while it is empty. Every
        /// set, even to the same value, reruns NotifyScripChange and then the depth-based price
        /// fill. That order matters: the scrip codes must be resolved before the price is read.
        /// </summary>
        public string SelectedScripId
        {
            get
            {
                return selectedScripId;
            }
            set
            {
                if (!string.IsNullOrEmpty(globalScripId))
                {
                    selectedScripId = value;
                }
                else
                {
                    selectedScripId = value;
                    globalScripId = value;
                }
                NotifyPropertyChanged(UIProperties.SelectedScripId);
                NotifyScripChange();
                UpdateRateonBuySellSelection(null);
            }
        }

        private string companyName;
        public string CompanyName
        {
            get
            {
                return companyName;
            }
            set
            {
                companyName = value;
                NotifyPropertyChanged(UIProperties.CompanyName);
            }
        }

        public EnumListItemCollection<BuySellFlag> BuySellFlagList { get; } = new EnumListItemCollection<BuySellFlag>();
        public EnumListItemCollection<PriceConditionType> PriceConditionTypeList { get; } = new EnumListItemCollection<PriceConditionType>();

        private BuySellFlag? selectedBuySellFlag = null;
        /// <summary>
        /// BuySellFlagRequestModify updates IsBuySelected before UpdateRateonBuySellSelection reads
        /// it. With the calls reversed, the price would come from the previously selected side.
        /// </summary>
        public BuySellFlag? SelectedBuySellFlag
        {
            get
            {
                return selectedBuySellFlag;
            }
            set
            {
                selectedBuySellFlag = value;
                NotifyPropertyChanged(UIProperties.SelectedBuySellFlag);
                BuySellFlagRequestModify();
                UpdateRateonBuySellSelection(null);
            }
        }

        private bool? isBuySelected;
        /// <summary>
        /// Set only by BuySellFlagRequestModify, which writes true for B and false for any other
        /// flag, including none.
        /// </summary>
        public bool? IsBuySelected
        {
            get
            {
                return isBuySelected;
            }
            set
            {
                isBuySelected = value;
                NotifyPropertyChanged(UIProperties.IsBuySelected);

            }
        }

        private string strQuantity;
        /// <summary>
        /// Each set refreshes the words and value text. In entry mode it also copies the quantity
        /// into SplitQuantity.
        /// </summary>
        public string Quantity
        {
            get
            {
                return strQuantity;
            }
            set
            {
                strQuantity = value;
                NotifyPropertyChanged(UIProperties.Quantity);

                CheckChangedInPriceAndQuantity();
            }
        }

        private string quantityInWords;
        public string QuantityInWords
        {
            get
            {
                return quantityInWords;
            }
            set
            {
                quantityInWords = value;
                NotifyPropertyChanged(UIProperties.QuantityInWords);
            }
        }

        private string splitQuantity;
        /// <summary>
        /// Each set rewrites SplitQuantityInWords, and an empty value leaves the words empty.
        /// </summary>
        public string SplitQuantity
        {
            get
            {
                return splitQuantity;
            }
            set
            {
                splitQuantity = value;
                NotifyPropertyChanged(UIProperties.SplitQuantity);
                SplitQuantityInWordsFunctionRequest();
            }
        }
        private string splitQuantityInWords;
        public string SplitQuantityInWords
        {
            get
            {
                return splitQuantityInWords;
            }
            set
            {
                splitQuantityInWords = value;
                NotifyPropertyChanged(UIProperties.SplitQuantityInWords);
            }
        }

        private string price;
        /// <summary>
        /// Each set re-validates the price against the current scrip and recomputes ValueInWords.
        /// This also happens when UpdateRateonBuySellSelection writes a depth price.
        /// </summary>
        public string Price
        {
            get
            {
                return price;
            }
            set
            {
                price = value;
                NotifyPropertyChanged(UIProperties.Price);

                UpdateValueInWordsOnPriceChange();
            }
        }

        private string conditionPrice;
        /// <summary>
        /// Any edit clears the status message. The value is validated only when submitting.
        /// </summary>
        public string ConditionPrice
        {
            get
            {
                return conditionPrice;
            }
            set
            {
                conditionPrice = value;
                NotifyPropertyChanged(UIProperties.ConditionPrice);
                this.OnChangesInConditionPrice();
            }
        }
        /// <summary>
        /// Clears the previous submit message so a stale error does not stay visible after the
        /// field changes.
        /// </summary>
        private void OnChangesInConditionPrice()
        {
            ReplyMessage = string.Empty;
        }

        private string valueInWords;
        public string ValueInWords
        {
            get
            {
                return valueInWords;
            }
            set
            {
                valueInWords = value;
                NotifyPropertyChanged(UIProperties.ValueInWords);
            }
        }

        private string ltp;
        public string LTP
        {
            get
            {
                return ltp;
            }
            set
            {
                ltp = value;
                NotifyPropertyChanged(UIProperties.LTP);
            }
        }
        private string ltpNSE;
        public string LTPNSE
        {
            get
            {
                return ltpNSE;
            }
            set
            {
                ltpNSE = value;
                NotifyPropertyChanged(UIProperties.LTPNSE);
            }
        }
        /// <summary>
        /// Starts at CAP, and both Clear and ClearFieldsOnSuccessfulSubmit set it back to CAP.
        /// </summary>
        private PriceConditionType? selectedPriceConditionType = PriceConditionType.CAP;
        public PriceConditionType? SelectedPriceConditionType
        {
            get
            {
                return selectedPriceConditionType;
            }
            set
            {
                selectedPriceConditionType = value;
                NotifyPropertyChanged(UIProperties.SelectedPriceConditionType);
                PriceConditionTypeRequestModify();
            }
        }

        private void PriceConditionTypeRequestModify()
        {
            ReplyMessage = string.Empty;
        }

        private string account;
        /// <summary>
        /// Mandatory on submit. An account made only of digits and dots must be a whole number
        /// above zero, while accounts with other characters skip that test.
        /// </summary>
        public string Account
        {
            get
            {
                return account;
            }
            set
            {
                account = value;
                NotifyPropertyChanged(UIProperties.Account);
                onAccountFilterChanged();
            }
        }

        private string filterTxtDealer = string.Empty;
        public string FilterTxtDealer
        {
            get
            {
                return filterTxtDealer;
            }
            set
            {
                filterTxtDealer = value;
                NotifyPropertyChanged(UIProperties.FilterTxtDealer);
                onAccountFilterChanged();
            }
        }
        private string scripTextbox = string.Empty;
        public string ScripTextbox
        {
            get
            {
                return scripTextbox;
            }
            set
            {
                scripTextbox = value;
                NotifyPropertyChanged(UIProperties.ScripTextbox);
            }
        }

        /// <summary>
        /// Shared handler for Account and FilterTxtDealer edits, which only clears the status
        /// message.
        /// </summary>
        private void onAccountFilterChanged()
        {
            ReplyMessage = string.Empty;
        }

        private bool isAccountEnable;
        /// <summary>
        /// OnSelectedParentChange enables the account only when the loaded instruction has both
        /// pending and traded quantity equal to zero. Clear enables it again.
        /// </summary>
        public bool IsAccountEnable
        {
            get
            {
                return isAccountEnable;
            }
            set
            {
                isAccountEnable = value;
                NotifyPropertyChanged(UIProperties.IsAccountEnable);
            }
        }
        private string remarks;
        public string Remarks
        {
            get
            {
                return remarks;
            }
            set
            {
                remarks = value;
                NotifyPropertyChanged(UIProperties.Remarks);
                RemarkFilterChanged();
            }
        }
        private void RemarkFilterChanged()
        {
            ReplyMessage = string.Empty;
        }
        private string internalRemarks;
        public string InternalRemarks
        {
            get
            {
                return internalRemarks;
            }
            set
            {
                internalRemarks = value;
                NotifyPropertyChanged(UIProperties.InternalRemarks);
                InternalRemarkFilterChanged();
            }
        }

        private void InternalRemarkFilterChanged()
        {
            ReplyMessage = string.Empty;
        }


        private string replyMessage;
        /// <summary>
        /// Status line shown to the user. Most field setters clear it, so any edit removes the
        /// result of the last submit.
        /// </summary>
        public string ReplyMessage
        {
            get
            {
                return replyMessage;
            }
            set
            {
                replyMessage = value;
                NotifyPropertyChanged(UIProperties.ReplyMessage);
            }
        }

        private bool isSuccessMessage = false;
        /// <summary>
        /// Submit sets this to false before validating.
        /// </summary>
        public bool IsSuccessMessage
        {
            get
            {
                return isSuccessMessage;
            }
            set
            {
                isSuccessMessage = value;
                NotifyPropertyChanged(UIProperties.IsSuccessMessage);
            }
        }

        private bool isEnableFundManager;
        public bool IsEnableFundManager
        {
            get
            {
                return isEnableFundManager;
            }
            set
            {
                isEnableFundManager = value;
                NotifyPropertyChanged(UIProperties.IsEnableFundManager);
            }
        }
        private bool isEnableDealer;
        public bool IsEnableDealer
        {
            get
            {
                return isEnableDealer;
            }
            set
            {
                isEnableDealer = value;
                NotifyPropertyChanged(UIProperties.IsEnableDealer);
            }
        }
        private bool isUpdateParentInstruction;
        /// <summary>
        /// Setting it recomputes Title, and through Title it also recomputes IsRequiredParent.
        /// </summary>
        public bool IsUpdateParentInstruction
        {
            get
            {
                return isUpdateParentInstruction;
            }
            set
            {
                isUpdateParentInstruction = value;
                NotifyPropertyChanged(UIProperties.IsUpdateParentInstruction);
                ParentInstructionTextChanged();
            }
        }

        private bool isCloneParent = true;
        public bool IsCloneParent
        {
            get
            {
                return isCloneParent;
            }
            set
            {
                isCloneParent = value;
                NotifyPropertyChanged(UIProperties.IsCloneParent);
            }
        }

        private string _fundManagerListVisibility;
        public string FundManagerListVisibility
        {
            get
            {
                return _fundManagerListVisibility;
            }
            set
            {
                _fundManagerListVisibility = value;
                NotifyPropertyChanged(UIProperties.FundManagerListVisibility);
            }
        }
        private string _dealerListVisibility;
        public string DealerListVisibility
        {
            get
            {
                return _dealerListVisibility;
            }
            set
            {
                _dealerListVisibility = value;
                NotifyPropertyChanged(UIProperties.DealerListVisibility);
            }
        }


        private ObservableCollection<int> parentInstructionIdList;
        /// <summary>
        /// Filled from ParentInstructionMemory in Initialisation. An inserted instruction's ID is
        /// appended when the server response arrives.
        /// </summary>
        public ObservableCollection<int> ParentInstructionIdList
        {
            get
            {
                return parentInstructionIdList;
            }
            set
            {
                parentInstructionIdList = value;
                NotifyPropertyChanged(UIProperties.ParentInstructionIdList);
            }
        }

        private int selectedParentInstructionId;
        /// <summary>
        /// 0 means a new entry and loads nothing. Any other ID loads that stored instruction into
        /// the form through OnSelectedParentChange, and the setter reloads even when the same ID is
        /// set again.
        /// </summary>
        public int SelectedParentInstructionId
        {
            get
            {
                return selectedParentInstructionId;
            }
            set
            {
                selectedParentInstructionId = value;
                NotifyPropertyChanged(UIProperties.SelectedParentInstructionId);
                OnSelectedParentChange();
            }
        }

        private bool isParentInstructionSubmited = true;
        /// <summary>
        /// Initialisation sets it from the manual add, update and delete flag. It becomes false
        /// after every request is sent, and CloneParentInstruction briefly sets it to true around
        /// its update send.
        /// </summary>
        public bool IsParentInstructionSubmited
        {
            get
            {
                return isParentInstructionSubmited;
            }
            set
            {
                isParentInstructionSubmited = value;
                NotifyPropertyChanged(UIProperties.IsParentInstructionSubmited);
            }
        }

        private ObservableCollection<FundManagerLookup> fundManagerList;
        /// <summary>
        /// Filled by LoadFundManager according to the session role. Entries are identified by
        /// DealerIdentifier, and submit resolves those identifiers against MainWindowVM's
        /// DealerMemory.
        /// </summary>
        public ObservableCollection<FundManagerLookup> FundManagerList
        {
            get
            {
                return fundManagerList;
            }
            set
            {
                fundManagerList = value;
                NotifyPropertyChanged(UIProperties.FundManagerList);
            }
        }

        private ObservableCollection<FundManagerLookup> dealerList;
        /// <summary>
        /// Filled by LoadFundManager according to the session role, with the same identifier scheme
        /// as FundManagerList.
        /// </summary>
        public ObservableCollection<FundManagerLookup> DealerList
        {
            get
            {
                return dealerList;
            }
            set
            {
                dealerList = value;
                NotifyPropertyChanged(UIProperties.DealerList);
            }
        }

        private FundManagerLookup selectedFundManager;
        public FundManagerLookup SelectedFundManager
        {
            get
            {
                return selectedFundManager;
            }
            set
            {
                selectedFundManager = value;
                NotifyPropertyChanged(UIProperties.SelectedFundManager);
            }
        }

        private FundManagerLookup selectedDealer;
        public FundManagerLookup SelectedDealer
        {
            get
            {
                return selectedDealer;
            }
            set
            {
                selectedDealer = value;
                NotifyPropertyChanged(UIProperties.SelectedDealer);
            }
        }

        private string labelFundManager;
        /// <summary>
        /// LoadFundManager sets this to the opposite role's name, so a fund manager sees the Dealer
        /// label.
        /// </summary>
        public string LableFundManager
        {
            get
            {
                return labelFundManager;
            }
            set
            {
                labelFundManager = value;
                NotifyPropertyChanged(UIProperties.LableFundManager);
            }
        }

        private bool isRequiredParent = false;
        public bool IsRequiredParent
        {
            get
            {
                return isRequiredParent;
            }
            set
            {
                isRequiredParent = value;
                NotifyPropertyChanged(UIProperties.IsRequiredParent);
            }
        }
        #endregion <Variable Declaration
        #region <Commands
        private RelayCommand closeWindowOnEscCommand = null;
        /// <summary>
        /// Each command is created on first read and then reused.
        /// </summary>
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return closeWindowOnEscCommand ?? (closeWindowOnEscCommand = new RelayCommand(CloseWindowOnEscCommandRequest));
            }
        }

        private RelayCommand _MBDCommand = null;
        public RelayCommand MBDCommand
        {
            get
            {
                return _MBDCommand ?? (_MBDCommand = new RelayCommand(MdbCommandRequest));
            }
        }

        private RelayCommand submitCommand = null;
        public RelayCommand SubmitCommand
        {
            get
            {
                return submitCommand ?? (submitCommand = new RelayCommand(SubmitCommandRequest));
            }
        }

        private RelayCommand clearCommand = null;
        public RelayCommand ClearCommand
        {
            get
            {
                return clearCommand ?? (clearCommand = new RelayCommand(ClearCommandRequest));
            }
        }
        private RelayCommand searchScripByScripNameCommand = null;
        public RelayCommand SearchScripByScripNameCommand
        {
            get
            {
                return searchScripByScripNameCommand ?? (searchScripByScripNameCommand = new RelayCommand(SearchScripByScripNameCommandRequest));
            }
        }
        private RelayCommand _myLocationChanged = null;
        public RelayCommand myLocationChanged
        {
            get
            {
                // Passes the command parameter straight to CommonFunctions.SetWindowsLocation.
                return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(param => CommonFunctions.SetWindowsLocation(param)));
            }
        }

        private RelayCommand _txtAccount_TextChanged = null;
        public RelayCommand txtAccount_TextChanged
        {
            get
            {
                // Bound to account text edits. The handler strips the characters that
                // StaticStrings.txtAccountRegex matches.
                return _txtAccount_TextChanged ?? (_txtAccount_TextChanged = new RelayCommand(txtAccount_TextChanged_Requested));
            }
        }

        #endregion <Commands

        #region <Commands Binds
        private void CloseWindowOnEscCommandRequest(object obj)
        {
            CloseWindowRequest();
        }

        private void MdbCommandRequest(object obj)
        {
            MarketDepthRequest();
        }

        private void SubmitCommandRequest(object obj)
        {
            SubmitCommandRequestModify();
        }

        private void ClearCommandRequest(object obj)
        {
            Clear();
        }

        private void SearchScripByScripNameCommandRequest(object obj)
        {
            SearchScripByScripNameRequest();
        }

        #endregion <Commands Binds

        #region <Constructor
        /// <summary>
        /// Initialisation must run first, because it looks up mWindow, and the hide below depends
        /// on it. The flag also controls whether the main window enables parent instructions.
        /// </summary>
        public InstitutionParentInstructionViewModel()
        {
            Initialisation();
            if (!SharedMemories.MemoryManager.ParentInstructionManualAddUpdateDeleteFlag)
            {
                MainWindowVM.IsParentInstructionEnabled = false;
                mWindow.Hide();
            }
            else
            {
                MainWindowVM.IsParentInstructionEnabled = true;
            }
        }

        #endregion <Constructor

        #region <Functions
        /// <summary>
        /// Opens market depth only for a scrip that resolves to a positive ZALVITRO equity code.
        /// Any other non-blank scrip gets an invalid-scrip message.
        /// </summary>
        private void MarketDepthRequest()
        {
            if (SelectedScripId != null && !string.IsNullOrWhiteSpace(SelectedScripId))
            {
                long scripCode = CommonFunctions.GetScripCode(SelectedScripId, Exchange.ZALVITRO, Segment.Equity);
                if (scripCode > 0)
                {
                    CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(scripCode));
                }
                else
                {
                    ReplyMessage = StaticStrings.InvalidScripId;
                }
            }
        }

        /// <summary>
        /// To close the Institute Add Entry window
        /// </summary>
        private void CloseWindowRequest()
        {
            // The window is looked up again here instead of using mWindow, so the copy that is
            // currently open is the one closed.
            institutionParentInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();

            // The position is saved before hiding, so the window reopens in the same place.
            CommonFunctions.SetWindowsLocation(institutionParentInstructionView);
            // Re-enables and activates the owner so the user can work in it again. The window is
            // then hidden, not closed, which lets it be shown again later.
            if (institutionParentInstructionView.Owner != null)
            {
                institutionParentInstructionView.Owner.IsEnabled = true;
                institutionParentInstructionView.Owner.Focus();
                institutionParentInstructionView.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(institutionParentInstructionView?.Name);
            institutionParentInstructionView?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        /// <summary>
        /// Order matters here. ScripIdList must exist before LoadData, because LoadData checks it,
        /// and LoadData's scrip selection runs NotifyScripChange. The lists are created before
        /// LoadFundManager fills them, and the first entry of each becomes the default selection.
        /// </summary>
        private void Initialisation()
        {
            // IsUpdateParentInstruction is still false during construction, so this always yields
            // the entry title.
            Title = IsUpdateParentInstruction ? StaticStrings.ParentModifyTitle : StaticStrings.EntryTitle;
            mWindow = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
            if (!SharedMemories.MemoryManager.ParentInstructionManualAddUpdateDeleteFlag)
            {
                IsParentInstructionSubmited = false;
            }
            else
            {
                IsParentInstructionSubmited = true;
            }
            // LoadData leaves the scrip list untouched if it is null, so the empty list created
            // here is what lets it load.
            ScripIdList = new List<string>();
            LoadData();
            FundManagerList = new ObservableCollection<FundManagerLookup>();
            DealerList = new ObservableCollection<FundManagerLookup>();

            // Loading Dealers
            LoadFundManager();

            if (FundManagerList.Count > 0)
            {
                SelectedFundManager = FundManagerList[0];
            }
            if (DealerList.Count > 0)
            {
                SelectedDealer = DealerList[0];
            }
            ParentInstructionIdList = new ObservableCollection<int>();
            UpdateParenInstructionIdList();

            // The handler is attached only while the delegate is empty, so only the first instance
            // to get here receives code selections from MemoryManager.
            if (MemoryManager.InvokeWindowINSTOnScripCodeSelection == null)
            {
                MemoryManager.InvokeWindowINSTOnScripCodeSelection += this.InvokeWindowINSTOnScripCodeSelection;
            }

            institutionParentInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();

            // When the window is open, the scrip chosen anywhere else in the application
            // (GlobalScripSelectedCode) replaces the first list item that LoadData picked.
            if (institutionParentInstructionView != null)
            {
                institutionParentInstructionView?.txtScripSymbol.Focus();
                InvokeWindowINSTOnScripCodeSelection(UtilityOrderDetails.GETInstance.GlobalScripSelectedCode);
            }

            // for checking LTP on Window Load
            if (SelectedScripId != null && !string.IsNullOrWhiteSpace(SelectedScripId))
            {
                // Depth values are integer paise-style rates divided by 100 and shown with two
                // decimals. For example, LastTradeRate_l 12345 gives "123.45".
                long scripCode = CommonFunctions.GetScripCode(SelectedScripId, Exchange.ZALVITRO, Segment.Equity);
                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(scripCode)))
                {
                    LTP = string.Format("{0:0.00}", Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(scripCode)].LastTradeRate_l) / 100);

                    // Zero and dash placeholders are shown as an empty LTP.
                    if (LTP == StaticStrings.Zeroo || LTP == StaticStrings.DashString || LTP == StaticStrings.ZeroWithTwoDecimals)
                    {
                        LTP = string.Empty;
                    }
                }
                else
                {
                    LTP = string.Empty;
                }

            }

            // Because += runs on every initialisation, a second instance adds a second handler to
            // the same static delegate.
            LTPValueForParentInstruction += UpdateParentScripPrice;
        }

        /// <summary>
        /// Only the first code is used. It is parsed as a long, so the string must be numeric.
        /// </summary>
        private void InvokeWindowINSTOnScripCodeSelection(string nSE, string zalviTro)
        {
            InvokeWindowINSTOnScripCodeSelection(Convert.ToInt64(nSE));
        }


        /// <summary>
        /// Codes missing from objScripMasterDictAll are ignored. The scrip and company name are
        /// assigned only when they differ, so re-selecting the same scrip does not rerun the
        /// SelectedScripId side effects that clear the form. In the chained assignment the setter
        /// runs first, and globalScripId is then forced to the same ID.
        /// </summary>
        private void InvokeWindowINSTOnScripCodeSelection(long scripCode)
        {
            string scripId = string.Empty;
            string CompanyNameParentWindow = string.Empty;
            if (SharedMemories.MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode))
            {
                scripId = SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripCode].ScripId;
                if (SelectedScripId != scripId)
                {
                    globalScripId = SelectedScripId = scripId;
                }
                CompanyNameParentWindow = SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripCode].ScripName;
                if (CompanyName != CompanyNameParentWindow)
                {
                    CompanyName = CompanyNameParentWindow;
                }
            }
        }
        /// <summary>
        /// The IDs come from objCommonDictMap, but only once objMastertxtDictBaseZALVITRO exists.
        /// Selecting the first ID starts the full scrip-change path.
        /// </summary>
        private void LoadData()
        {
            if (ScripIdList != null)
            {
                if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripIdList = MasterSharedMemory.objCommonDictMap.Values.Cast<CommonDictMap>().Select(x => x.ScripId_str).ToList();

                    if (ScripIdList != null)
                    {
                        if (ScripIdList.Any())
                        {
                            SelectedScripId = ScripIdList[0];
                        }
                    }
                }
            }

        }

        /// <summary>
        /// Clears the message, resolves the ZALVITRO code, derives its ISIN and from that an NSE
        /// code, and manages the NSE touchline subscription. It then registers the ZALVITRO code
        /// for broadcast and refreshes LTP. A blank selection only clears the LTP and company name.
        /// </summary>
        private void NotifyScripChange()
        {
            ReplyMessage = string.Empty;
            if (!string.IsNullOrWhiteSpace(SelectedScripId))
            {
                LTPNSE = string.Empty;
                string isin;

                string zalvitroScripID = string.Empty;
                long nseScripCode = 0;
                // The old NSE code is saved before the reset so the unsubscribe check below can
                // compare against it. ParentNSEScripcode stays 0 when no NSE subscription is made,
                // which stops LTPNSE updates for that scrip.
                long previousNSEScripcode = ParentNSEScripcode;
                ParentNSEScripcode = 0;
                _scripCode = CommonFunctions.GetScripCode(SelectedScripId, Exchange.ZALVITRO, Segment.Equity);
                // Codes above 500000 are looked up as ZALVITRO codes. Any lower code is looked up with
                // an empty exchange.
                if (_scripCode > 500000)
                    isin = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.ZALVITRO.ToString(), Segment.NEquity.ToString());
                else
                    isin = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), string.Empty, Segment.NEquity.ToString());
                // When no NSE listing is found for the ISIN, this is not positive and the whole
                // NSE subscription block is skipped.
                nseScripCode = CommonFunctions.GetNSEScripCodeFromISIN(isin, Exchange.NSE.ToString());

                // An ID that already contains the NSE marker is used as is. Otherwise the ID is
                // looked up from the NSE code.
                if (SelectedScripId.Contains(StaticStrings.NSE))
                {
                    zalvitroScripID = SelectedScripId;
                }
                if (nseScripCode > 0 && string.IsNullOrEmpty(zalvitroScripID))
                {
                    zalvitroScripID = CommonFunctions.GetScripId(nseScripCode, Exchange.NSE.ToString());
                }

                // Subscribes only when an NSE code and ID were found and the session permits BOW.
                if (nseScripCode > 0 && zalvitroScripID != string.Empty && InstitutionManagementsViewModel.GETInstance.IsBowAllowed)
                {
                    BowProcessor bowProcessor = new BowProcessor();
                    // The old touchline is removed only on a real change from a non-zero code,
                    // while that code is still listed and fewer than 100 NSE subscriptions exist.
                    if (nseScripCode != previousNSEScripcode && previousNSEScripcode != 0)
                    {
                        if (BowProcessor.objSubscribedScripList.ContainsKey((int)previousNSEScripcode) && BowProcessor.NSESubCount < 100)
                        {
                            bowProcessor.ProcessBOWBroadcastRemoveTouchlineRequest(3);
                        }
                    }

                    // TryAdd keeps any existing registration for the code, so an earlier
                    // UpdateFlag_s is not overwritten.
                    if (!SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey((int)nseScripCode))
                    {
                        SubscribeScrip objSubscribedScipDetails = new SubscribeScrip();
                        objSubscribedScipDetails.ScripCode_l = (int)nseScripCode;
                        objSubscribedScipDetails.UpdateFlag_s = 1;
                        SubscribeScripMemory.objMasterSubscribeScrip.TryAdd((int)nseScripCode, objSubscribedScipDetails);
                    }
                    bowProcessor.ProcessBOWBroadcastTouchlineRequest(nseScripCode, 3);
                    ParentNSEScripcode = nseScripCode;

                    // A ScripDetails carrying only the NSE code makes UpdateParentScripPrice read
                    // LTPNSE at once instead of waiting for the next broadcast.
                    UpdateParentScripPrice(new ScripDetails() { ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(nseScripCode) });
                }

                // Publishes the selection so other windows opened later start on the same scrip.
                UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = _scripCode.Value;

                // The first selection after construction or Clear only records its code. A later
                // change, for example from code 500100 to 500200, wipes quantity, price, condition
                // price and dealers, while re-selecting 500100 wipes nothing.
                if (_previousScripCode == null)
                {
                    _previousScripCode = CommonFunctions.GetScripCode(SelectedScripId, Exchange.ZALVITRO, Segment.Equity);
                }
                else if (_scripCode != null && _previousScripCode != null && _scripCode != _previousScripCode)
                {
                    ClearFiledsOnScripChange();
                    _previousScripCode = _scripCode;
                }

                if (SharedMemories.MasterSharedMemory.objScripMasterDictAll != null && _scripCode != null)
                {
                    CompanyName = SharedMemories.MasterSharedMemory.objScripMasterDictAll[_scripCode.Value].ScripName;
                }

                // Registers the ZALVITRO code for broadcast in the same way as the NSE code above.
                if (!SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey((int)_scripCode.Value))
                {
                    SubscribeScrip objSubscribedScipDetails = new SubscribeScrip();
                    objSubscribedScipDetails.ScripCode_l = (int)_scripCode.Value;
                    objSubscribedScipDetails.UpdateFlag_s = 1;
                    SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(objSubscribedScipDetails.ScripCode_l, objSubscribedScipDetails);
                }

                // for checking LTP on Scrip Change only for ZALVITRO
                if (SelectedScripId != null && !string.IsNullOrWhiteSpace(SelectedScripId))
                {
                    long scripCode = CommonFunctions.GetScripCode(SelectedScripId, Exchange.ZALVITRO, Segment.Equity);
                    // LTP is filled only for codes above 500000 that already have a broadcast
                    // entry, and is otherwise blank.
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(scripCode)) && scripCode > 500000)
                    {
                        LTP = string.Format("{0:0.00}", Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(scripCode)].LastTradeRate_l) / 100);

                        if (LTP == StaticStrings.Zeroo || LTP == StaticStrings.DashString || LTP == StaticStrings.ZeroWithTwoDecimals)
                        {
                            LTP = string.Empty;
                        }
                    }
                    else
                    {
                        LTP = string.Empty;
                    }
                }
            }
            else
            {
                LTP = string.Empty;
                CompanyName = null;

            }
        }
        /// <summary>
        /// Records this window as the current order entry before opening the scrip search. An open
        /// search window is closed and replaced, so only one exists, and the window registry entry
        /// is replaced to match.
        /// </summary>
        private void SearchScripByScripNameRequest()
        {
            UtilityOrderDetails.GETInstance.CurrentOrderEntry = OrderEntryWindow.InstitueParentInstruction.ToString();
            scripNameSearch searchScrip = System.Windows.Application.Current.Windows.OfType<scripNameSearch>().FirstOrDefault();
            if (searchScrip == null)
            {
                searchScrip = new scripNameSearch();
                searchScrip.Owner = System.Windows.Application.Current.MainWindow;
                searchScrip.Activate();
                searchScrip.Show();
            }
            else
            {
                searchScrip.Close();
                searchScrip = new scripNameSearch();
                searchScrip.Owner = System.Windows.Application.Current.MainWindow;
                searchScrip.Focus();
                searchScrip.Show();
            }
            CommonFunctions.RemoveFromWindowsDict(searchScrip?.Name);
            CommonFunctions.AddInWindowsDict(searchScrip);
        }

        /// <summary>
        /// Appends every instruction ID held in ParentInstructionMemory. Nothing is cleared first,
        /// so it relies on being called right after a new list is created.
        /// </summary>
        private void UpdateParenInstructionIdList()
        {
            if (ParentInstructionIdList != null)
            {
                if (MainWindowVM.GetInstance != null)
                {
                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null)
                    {
                        foreach (KeyValuePair<int, ParentInstructionModel> parentInstruction in MainWindowVM.GetInstance.ParentInstructionMemory)
                        {
                            ParentInstructionModel institutionParentInstructionModel = null;
                            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(parentInstruction.Key, out institutionParentInstructionModel);

                            if (institutionParentInstructionModel != null)
                            {
                                ParentInstructionIdList.Add(institutionParentInstructionModel.ParentInstructionID);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Loads a stored instruction into the form. The scrip is set first because its setter may
        /// clear quantity, price and dealers. The side is set next, and its depth-price fill is
        /// then overwritten by the stored Price. IsUpdateParentInstruction is set after Quantity,
        /// so Quantity's setter still copies into SplitQuantity before the stored pending quantity
        /// replaces it.
        /// </summary>
        private void OnSelectedParentChange()
        {
            if (SelectedParentInstructionId != 0)
            {
                isEditModifiedManual = false;
                ReplyMessage = string.Empty;
                if (MainWindowVM.GetInstance != null)
                {

                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null)
                    {
                        if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(SelectedParentInstructionId))
                        {
                            ParentInstructionModel institutionParentInstructionModel = null;
                            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(SelectedParentInstructionId, out institutionParentInstructionModel);

                            if (institutionParentInstructionModel != null)
                            {
                                SelectedScripId = institutionParentInstructionModel.ScripID;
                                SelectedBuySellFlag = (institutionParentInstructionModel.BuyOrSell == BuySellFlag.B.ToString()) ? BuySellFlag.B : BuySellFlag.S;

                                Quantity = institutionParentInstructionModel.Quantity.ToString();
                                // True when the entire quantity has traded, for example quantity
                                // 500 with traded quantity 500.
                                isEditModifiedManual = Convert.ToInt64(Quantity) == institutionParentInstructionModel.TradedQuantity;

                                SplitQuantity = institutionParentInstructionModel.PendingQuantity;

                                Price = institutionParentInstructionModel.Price;
                                SelectedPriceConditionType = institutionParentInstructionModel.PriceCondition;
                                ConditionPrice = institutionParentInstructionModel.ConditionPrice;


                                Account = institutionParentInstructionModel.Account;
                                Remarks = institutionParentInstructionModel.Remarks;
                                InternalRemarks = institutionParentInstructionModel.InternalRemarks;
                                GlobleInternalRemarks = institutionParentInstructionModel.InternalRemarks;
                                IsUpdateParentInstruction = true;
                                IsCloneParent = true;
                                IsEnableFundManager = true;
                                IsEnableDealer = true;
                                UpdateParentScripPrice(new ScripDetails() { ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(institutionParentInstructionModel.ScripCode) });
                                // A blank pending quantity leaves the account locked. Otherwise it
                                // is editable only when nothing is pending and nothing has traded.
                                IsAccountEnable = (!string.IsNullOrWhiteSpace(institutionParentInstructionModel.PendingQuantity) && Convert.ToInt64(institutionParentInstructionModel.PendingQuantity) == 0 && Convert.ToInt64(institutionParentInstructionModel.TradedQuantity) == 0);

                                // No fund manager name, or the placeholder name, clears the
                                // fund-manager selection. The dealer selection is left as it is.
                                if (institutionParentInstructionModel.FundManagerName == null || institutionParentInstructionModel.FundManagerName == StaticStrings.Unknown)
                                {
                                    SelectedFundManager = null;
                                }
                                else
                                {
                                    FundManagerLookup objFundManagerLookup = new FundManagerLookup();
                                    FundManagerLookup objDealerLookup = new FundManagerLookup();
                                    // Identifiers combine member and trader as member × 10000 +
                                    // trader. For example, CreatedMemberBy 12 and FundManagerId 7
                                    // give 120007, which is then matched against DealerIdentifier
                                    // in the lists.
                                    int identifierFundmanager = (institutionParentInstructionModel.CreatedMemberBy * 10000) + institutionParentInstructionModel.FundManagerId;
                                    objFundManagerLookup.DealerIdentifier = identifierFundmanager;
                                    objFundManagerLookup.DealerName = institutionParentInstructionModel.FundManagerName;

                                    int identifierDealerTrader = (institutionParentInstructionModel.CreatedMemberBy * 10000) + institutionParentInstructionModel.InstTrader;
                                    objDealerLookup.DealerIdentifier = identifierDealerTrader;
                                    objDealerLookup.DealerName = institutionParentInstructionModel.OnBehalfDealer;


                                    // A dealer does not search the dealer list, and a fund manager
                                    // does not search the fund-manager list. When no entry
                                    // matches, the previous selection stays.
                                    if (InstitutionManagementsViewModel.GETInstance.NewRole != ConstantMessages.Dealer)
                                    {
                                        for (int i = 0; i < DealerList.Count; i++)
                                        {
                                            if (DealerList[i].DealerIdentifier == objDealerLookup.DealerIdentifier)
                                            {
                                                SelectedDealer = DealerList[i];
                                                break;
                                            }
                                        }
                                    }
                                    if (InstitutionManagementsViewModel.GETInstance.NewRole != ConstantMessages.FundManager)
                                    {
                                        for (int i = 0; i < FundManagerList.Count; i++)
                                        {
                                            if (FundManagerList[i].DealerIdentifier == objFundManagerLookup.DealerIdentifier)
                                            {
                                                SelectedFundManager = FundManagerList[i];
                                                break;
                                            }
                                        }

                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Keeps the title in step with entry or modify mode, and through the title setter,
        /// IsRequiredParent as well.
        /// </summary>
        private void ParentInstructionTextChanged()
        {
            Title = IsUpdateParentInstruction ? StaticStrings.ParentModifyTitle : StaticStrings.EntryTitle;
        }

        /// <summary>
        /// Runs the checks in a fixed order: scrip, company name, side, quantity, quantity change,
        /// price, price condition, free-text characters, condition price, account. The first
        /// failure sets ReplyMessage, usually focuses its control and writes a log entry, then
        /// returns. After that the model is built for the session role and sent, or cloned when the
        /// title is the clone title.
        /// </summary>
        void SubmitCommandRequestModify()
        {
            // When the dealer check fails, nothing further happens.
            if (CommonFunctions.IsDealerActiveOrSuspend(Title))
            {
                errorDescription = string.Empty;
                errorException = string.Empty;
                errorInnerException = string.Empty;
                errorSource = string.Empty;
                // 0 means a new instruction, and any other value modifies the stored instruction
                // with that ID.
                int parentInstructionId = SelectedParentInstructionId;
                int splitInstructionId = 0;

                // Without the broker master upload, submit only shows an acknowledgement box.
                if (InstitutionManagementsViewModel.GETInstance.BrokerMasterUpload)
                {
                    // A fund manager may always submit. Other roles need at least one mapped
                    // dealer or trader.
                    if (InstitutionManagementsViewModel.GETInstance.NewRole == ConstantMessages.FundManager || (MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any()))
                    {
                        IsSuccessMessage = false;
                        ReplyMessage = string.Empty;
                        string validateMessageScripCode = string.Empty;
                        string validateMessageScripId = string.Empty;
                        Validations.ValidateScripID1(SelectedScripId, ref validateMessageScripCode, ref validateMessageScripId);
                        if (validateMessageScripCode != string.Empty)
                        {
                            ReplyMessage = validateMessageScripCode;
                            institutionParentInstructionView?.txtScripSymbol.Focus();
                            errorDescription = StaticStrings.LogScripId + (string.IsNullOrWhiteSpace(SelectedScripId) ? StaticStrings.BlankValue : SelectedScripId);
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }
                        // An empty company name means the scrip was not found in the master, even
                        // if its ID passed validation.
                        if (string.IsNullOrWhiteSpace(CompanyName))
                        {
                            ReplyMessage = StaticStrings.InvalidScripId;
                            errorDescription = StaticStrings.LogCompanyName + (string.IsNullOrWhiteSpace(CompanyName) ? StaticStrings.BlankValue : CompanyName);
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }
                        if (!SelectedBuySellFlag.HasValue)
                        {
                            ReplyMessage = StaticStrings.BuySellWarning;
                            institutionParentInstructionView?.cmbBuySell.Focus();
                            errorDescription = StaticStrings.LogBuySell + (!SelectedBuySellFlag.HasValue ? StaticStrings.NullWords : SelectedBuySellFlag.Value.ToString());
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }

                        bool isQuantityValid = false;
                        string validateQuantity = string.Empty;
                        string validateQuantityNSE = string.Empty;

                        // The quantity check runs only for a chosen scrip. Its message is acted on
                        // here, while its boolean result is checked at the final guard.
                        if (!string.IsNullOrWhiteSpace(SelectedScripId))
                        {
                            isQuantityValid = Validations.ValidateInstituteQuantity(_scripCode.ToString(), Quantity, true, Title, parentInstructionId, splitInstructionId, ref validateQuantity, ref validateQuantityNSE);
                        }
                        if (!string.IsNullOrWhiteSpace(validateQuantity))
                        {
                            ReplyMessage = validateQuantity;
                            institutionParentInstructionView?.txtQuantity.Focus();
                            errorDescription = StaticStrings.LogQuantity + (string.IsNullOrWhiteSpace(Quantity) ? StaticStrings.BlankValue : Quantity);
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }

                        // This difference becomes the new PendingQuantity, and the response
                        // handler adds it to the stored pending quantity. For example, stored 1000
                        // with new quantity 800 gives -200. A new entry uses the full quantity.
                        long quantityDifference;
                        if (SelectedParentInstructionId != 0)
                        {
                            quantityDifference = Convert.ToInt64(Quantity) - Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].Quantity);
                        }
                        else
                        {
                            quantityDifference = Convert.ToInt64(Quantity);
                        }

                        // A cut may not exceed what is still pending. For example, stored 1000
                        // with 150 pending and a new quantity of 800 gives |−200| > 150, so it is
                        // rejected.
                        if (SelectedParentInstructionId != 0 && quantityDifference < 0)
                        {
                            if (Math.Abs(quantityDifference) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].PendingQuantity))
                            {
                                ReplyMessage = StaticStrings.QuantityLessThanPending;
                                institutionParentInstructionView?.txtQuantity.Focus();
                                errorDescription = StaticStrings.LogQuantity + (string.IsNullOrWhiteSpace(Quantity) ? StaticStrings.BlankValue : Quantity);
                                CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                                return;
                            }
                        }
                        else if (SelectedParentInstructionId != 0 && quantityDifference > 0)
                        {
                            if (Math.Abs(quantityDifference) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].Quantity))
                            {
                                ReplyMessage = StaticStrings.QuantityIncreaseExceeded;
                                errorDescription = StaticStrings.LogQuantity + MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].Quantity;
                                errorException = StaticStrings.LogNewQuantity + Quantity;
                                CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                                return;
                            }
                        }

                        bool isPriceValid = false;
                        string validatePrice = string.Empty;
                        string validatePriceNSE = string.Empty;
                        if (!string.IsNullOrWhiteSpace(SelectedScripId))
                        {
                            isPriceValid = Validations.ValidateInstitutionPrice(_scripCode.ToString(), Price, ref validatePrice, ref validatePriceNSE, true, Title, parentInstructionId, splitInstructionId, 'R');
                        }

                        if (!string.IsNullOrWhiteSpace(validatePrice))
                        {
                            ReplyMessage = validatePrice;
                            institutionParentInstructionView?.txtPrice.Focus();
                            errorDescription = StaticStrings.LogPrice + Price;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }
                        if (!SelectedPriceConditionType.HasValue)
                        {
                            ReplyMessage = StaticStrings.PriceConditionWarning;
                            institutionParentInstructionView?.cmbPriceCondition.Focus();
                            errorDescription = StaticStrings.LogPriceCondition;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }

                        // The condition price is validated here, but its message is reported only
                        // after the free-text checks below.
                        bool isConditionPriceValid = false;
                        string validateCondPrice = string.Empty;
                        string validateCondPriceNSE = string.Empty;
                        if (!string.IsNullOrWhiteSpace(SelectedScripId))
                        {
                            isConditionPriceValid = Validations.ValidateInstitutionConditionPrice(_scripCode.ToString(), ConditionPrice, ref validateCondPrice, ref validateCondPriceNSE, Title, parentInstructionId, splitInstructionId, 'R');
                        }

                        // These character checks only set the message. They do not focus a control
                        // or write a log entry.
                        if (!string.IsNullOrWhiteSpace(Account))
                        {
                            if (Account.Contains(StaticStrings.InvalidCharacter))
                            {
                                ReplyMessage = StaticStrings.InvalidCharacterInAccount;
                                return;
                            }
                        }
                        if (!string.IsNullOrWhiteSpace(Remarks))
                        {
                            if (Remarks.Contains(StaticStrings.InvalidCharacter))
                            {
                                ReplyMessage = StaticStrings.InvalidCharacterInRemarks;
                                return;
                            }
                        }
                        if (!string.IsNullOrWhiteSpace(InternalRemarks))
                        {
                            if (InternalRemarks.Contains(StaticStrings.InvalidCharacter))
                            {
                                ReplyMessage = StaticStrings.InvalidCharacterInInternalRemarks;
                                return;
                            }
                        }
                        if (!string.IsNullOrWhiteSpace(validateCondPrice))
                        {
                            ReplyMessage = validateCondPrice;
                            institutionParentInstructionView?.txtConditionPrice.Focus();
                            errorDescription = StaticStrings.LogConditionPrice + ConditionPrice;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }

                        Validations.IsPriceValidationNo = false;

                        // The blank-account case is caught here. It gets its own message, separate
                        // from the numeric check that follows.
                        if (string.IsNullOrEmpty(Account))
                        {
                            ReplyMessage = "Please Select Account.";
                            institutionParentInstructionView?.txtAccount.Focus();
                            errorDescription = StaticStrings.LogAccount + Account;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }
                        // The regex only matches numbers that are not all zeros. An account of
                        // digits, with or without a decimal point, must be a whole number above
                        // zero; other accounts pass.
                        long accountNumber;
                        // "0", "00.0" and "12.5" are made only of digits and dots and are
                        // rejected, since "12.5" matches the regex but is not a long. "120"
                        // passes, and "AB12" skips the test.
                        if (Account.All(c => char.IsDigit(c) || c == '.') && !(accountRegex.IsMatch(Account) && long.TryParse(Account, out accountNumber)))
                        {
                            ReplyMessage = StaticStrings.IsDigit;
                            institutionParentInstructionView?.txtAccount.Focus();
                            errorDescription = StaticStrings.LogAccount + Account;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                            return;
                        }

                        // A validator can return false without a message. In that case submit
                        // stops here without any feedback.
                        if (!isQuantityValid || !isPriceValid || !isConditionPriceValid)
                        {
                            return;
                        }

                        institutionParentInstructionModel = new ParentInstructionModel();

                        institutionParentInstructionModel.ParentInstructionID = parentInstructionId;
                        institutionParentInstructionModel.ScripCode = _scripCode.ToString();
                        institutionParentInstructionModel.ScripID = SelectedScripId;
                        // The stored value uses quantity times condition price, while the
                        // on-screen ValueInWords uses quantity times Price.
                        institutionParentInstructionModel.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(Quantity), Convert.ToDecimal(ConditionPrice));
                        // The ISIN comes from the ZALVITRO master when the code is listed there,
                        // and from the NSE master otherwise.
                        if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(_scripCode)))
                        {
                            institutionParentInstructionModel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.ZALVITRO.ToString(), Segment.Equity.ToString());
                        }
                        else
                        {
                            institutionParentInstructionModel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.NSE.ToString(), Segment.NEquity.ToString());
                        }
                        institutionParentInstructionModel.ExecutionIntimation = false;

                        institutionParentInstructionModel.Quantity = Quantity;
                        // Stores the difference computed above, not the absolute pending quantity.
                        institutionParentInstructionModel.PendingQuantity = quantityDifference.ToString();

                        // Prices are normalised to two decimals, so "12.5" becomes "12.50".
                        institutionParentInstructionModel.Price = string.Format("{0:0.00}", Convert.ToDouble(Price));
                        institutionParentInstructionModel.PriceCondition = SelectedPriceConditionType.Value;
                        institutionParentInstructionModel.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(ConditionPrice));

                        institutionParentInstructionModel.Account = string.IsNullOrWhiteSpace(Account) ? string.Empty : Account;
                        institutionParentInstructionModel.BuyOrSell = SelectedBuySellFlag.Value.ToString();
                        institutionParentInstructionModel.IsDeleted = false;
                        institutionParentInstructionModel.Remarks = string.IsNullOrWhiteSpace(Remarks) ? string.Empty : Remarks;
                        // A modify needs a non-empty internal remark that differs from the one
                        // loaded. For example, loaded "A" with the field still "A" is refused,
                        // while changing it to "B" passes.
                        if (Title == StaticStrings.ParentModifyTitle)
                        {
                            if (GlobleInternalRemarks == InternalRemarks)
                            {
                                CommonFunctions.MessageForInternalRemarksParentInstruction();
                                institutionParentInstructionView?.txtInternalRemarks.Focus();
                                return;
                            }
                            else if (string.IsNullOrEmpty(InternalRemarks))
                            {
                                CommonFunctions.MessageForInternalRemarksParentInstruction();
                                institutionParentInstructionView?.txtInternalRemarks.Focus();
                                return;
                            }
                        }
                        institutionParentInstructionModel.InternalRemarks = string.IsNullOrWhiteSpace(InternalRemarks) ? string.Empty : InternalRemarks;
                        institutionParentInstructionModel.UserId = InstitutionManagementsViewModel.GETInstance.InstId;
                        institutionParentInstructionModel.DealerId = Convert.ToInt32(InstitutionManagementsViewModel.GETInstance.DealerId);
                        institutionParentInstructionModel.InitiateFrom = 0;
                        // An ID of 0 becomes an entry. Any other ID becomes an update, which also
                        // carries the stored LastUpdated.
                        institutionParentInstructionModel.AUDFlag = institutionParentInstructionModel.ParentInstructionID == 0 ? StaticStrings.EntryAUDFlag : StaticStrings.UpdateAudFlag;
                        if (institutionParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag)
                        {
                            institutionParentInstructionModel.LastUpdated = string.Empty;
                        }
                        else
                        {
                            institutionParentInstructionModel.LastUpdated = MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].LastUpdated;
                        }

                        // A fund manager must pick a preferred dealer. On entry, that dealer
                        // supplies InstMember and InstTrader, the session user is the fund manager
                        // and creator, and the BOLT fields are set to -1.
                        if (InstitutionManagementsViewModel.GETInstance.NewRole == ConstantMessages.FundManager)
                        {
                            if (SelectedDealer == null)
                            {
                                ReplyMessage = "Please Select Preferred Dealers";
                                institutionParentInstructionView?.cmbDealer.Focus();
                                errorDescription = StaticStrings.LogPreferredDealer;
                                CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                                return;
                            }

                            if (institutionParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag)
                            {
                                int currentFundManagerIdentifier = SelectedDealer.DealerIdentifier;

                                // The session user's identifier, for example InstId 5 and DealerId
                                // 21, gives 50021. It is used for the display names of creator and
                                // updater.
                                int loadedFundManagerIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;

                                institutionParentInstructionModel.InstMember = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].UserMemberId;
                                institutionParentInstructionModel.InstTrader = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerTraderId;
                                institutionParentInstructionModel.FundManagerId = InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.BoltMember = -1;
                                institutionParentInstructionModel.BoltTrader = -1;
                                institutionParentInstructionModel.CreatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.CreatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.UpdatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.UpdatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;

                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(loadedFundManagerIdentifier))
                                {
                                    institutionParentInstructionModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                    institutionParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                    institutionParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                }
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(currentFundManagerIdentifier))
                                {
                                    institutionParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerName;
                                }
                            }
                            else
                            {
                                //Update

                                ParentInstructionModel institutionParentInstructionModel1 = MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId];
                                // An update keeps the stored ownership and creator fields, and
                                // only the updated-by fields come from the session.
                                int loadedFundManagerIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.InstMember = institutionParentInstructionModel1.InstMember;
                                institutionParentInstructionModel.InstTrader = institutionParentInstructionModel1.InstTrader;
                                institutionParentInstructionModel.FundManagerId = institutionParentInstructionModel1.FundManagerId;
                                institutionParentInstructionModel.BoltMember = institutionParentInstructionModel1.BoltMember;
                                institutionParentInstructionModel.BoltTrader = institutionParentInstructionModel1.BoltTrader;
                                institutionParentInstructionModel.CreatedMemberBy = institutionParentInstructionModel1.CreatedMemberBy;
                                institutionParentInstructionModel.CreatedTraderBy = institutionParentInstructionModel1.CreatedTraderBy;
                                institutionParentInstructionModel.UpdatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.UpdatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;

                                // The fund-manager name is looked up with the session's InstId
                                // combined with the stored FundManagerId.
                                int updatedIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + institutionParentInstructionModel1.FundManagerId;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(updatedIdentifier))
                                {
                                    institutionParentInstructionModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[updatedIdentifier].DealerName;
                                }
                                // The creator's display names come from the stored creator
                                // identifier, and OnBehalfDealer is copied only when that creator
                                // is found in DealerMemory.
                                int InitiatedIdentifier = (institutionParentInstructionModel1.CreatedMemberBy * 10000) + institutionParentInstructionModel1.CreatedTraderBy;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(InitiatedIdentifier))
                                {
                                    institutionParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[InitiatedIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[InitiatedIdentifier].DealerName;
                                    institutionParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].OnBehalfDealer;
                                }
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(loadedFundManagerIdentifier))
                                {
                                    institutionParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                }
                                institutionParentInstructionModel.UserInstId = institutionParentInstructionModel1.UserInstId;
                            }
                        }

                        else if (InstitutionManagementsViewModel.GETInstance.NewRole == ConstantMessages.Dealer)
                        {
                            // A dealer entry makes the session user the instruction's dealer. A
                            // fund manager is optional, and FundManagerId -1 marks that none was
                            // chosen.
                            if (institutionParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag)
                            {
                                int creatorIdentifier;
                                if (SelectedFundManager == null)
                                {
                                    institutionParentInstructionModel.FundManagerId = -1;
                                    institutionParentInstructionModel.FundManagerName = string.Empty;
                                }
                                else
                                {
                                    int currentFundManagerIdentifier = SelectedFundManager.DealerIdentifier;
                                    institutionParentInstructionModel.FundManagerId = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerTraderId;
                                    institutionParentInstructionModel.FundManagerName = SelectedFundManager.DealerName;
                                }
                                institutionParentInstructionModel.InstMember = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.InstTrader = InstitutionManagementsViewModel.GETInstance.DealerId;

                                institutionParentInstructionModel.BoltMember = -1;
                                institutionParentInstructionModel.BoltTrader = -1;
                                institutionParentInstructionModel.CreatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.CreatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.UpdatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.UpdatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                creatorIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(creatorIdentifier))
                                {
                                    institutionParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[creatorIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[creatorIdentifier].DealerName;
                                    institutionParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[creatorIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[creatorIdentifier].DealerName;
                                    institutionParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[creatorIdentifier].DealerName;
                                }

                            }
                            else
                            {
                                // A stored instruction whose lower-cased status contains the
                                // fully-executed marker can be modified only when the
                                // FullyExecuted access right is checked.
                                if (MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].InstructionStatus.ToLower().Contains(StaticStrings.FullyExecutedTerminal) && (institutionParentInstructionModel.AUDFlag == StaticStrings.UpdateAudFlag || institutionParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag) && !InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory[Convert.ToInt32(CommonFrontEnd.Common.Enumerations.AccessRights.FullyExecuted)].LstInstRightIsChecked)
                                {
                                    ReplyMessage = "You are not authorized to Modify";
                                    CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                                    return;
                                }

                                //Update
                                ParentInstructionModel institutionParentInstructionModel1 = MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId];
                                // As in the fund-manager update, stored ownership is kept. Only
                                // the updater fields come from the session user.
                                int loadedFundManagerIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.InstMember = institutionParentInstructionModel1.InstMember;
                                institutionParentInstructionModel.InstTrader = institutionParentInstructionModel1.InstTrader;
                                institutionParentInstructionModel.FundManagerId = institutionParentInstructionModel1.FundManagerId;
                                institutionParentInstructionModel.BoltMember = institutionParentInstructionModel1.BoltMember;
                                institutionParentInstructionModel.BoltTrader = institutionParentInstructionModel1.BoltTrader;
                                institutionParentInstructionModel.CreatedMemberBy = institutionParentInstructionModel1.CreatedMemberBy;
                                institutionParentInstructionModel.CreatedTraderBy = institutionParentInstructionModel1.CreatedTraderBy;
                                institutionParentInstructionModel.UpdatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.UpdatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.FundManagerName = institutionParentInstructionModel1.FundManagerName;
                                institutionParentInstructionModel.DisplayCreatedMemberBy = institutionParentInstructionModel1.DisplayCreatedMemberBy;
                                institutionParentInstructionModel.DisplayCreatedTraderBy = institutionParentInstructionModel1.DisplayCreatedTraderBy;
                                institutionParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                institutionParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                // For a dealer modify, OnBehalfDealer keeps the stored value, as
                                // the chief dealer path below does.
                                institutionParentInstructionModel.OnBehalfDealer = institutionParentInstructionModel1.OnBehalfDealer;
                                institutionParentInstructionModel.UserInstId = institutionParentInstructionModel1.UserInstId;
                            }
                        }
                        else if (InstitutionManagementsViewModel.GETInstance.NewRole == ConstantMessages.ChiefDealer)
                        {
                            // A chief-dealer entry may name both a fund manager and a dealer. With
                            // no dealer chosen, the chief dealer becomes the instruction's dealer.
                            if (institutionParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag)
                            {
                                int loadedFundManagerIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                                if (SelectedFundManager == null)
                                {
                                    institutionParentInstructionModel.FundManagerId = -1;
                                    institutionParentInstructionModel.FundManagerName = string.Empty;
                                }
                                else
                                {
                                    int currentFundManagerIdentifier = SelectedFundManager.DealerIdentifier;
                                    institutionParentInstructionModel.FundManagerId = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerTraderId;
                                    institutionParentInstructionModel.FundManagerName = SelectedFundManager.DealerName;
                                }
                                if (SelectedDealer == null)
                                {
                                    institutionParentInstructionModel.InstTrader = InstitutionManagementsViewModel.GETInstance.DealerId;
                                    institutionParentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                }
                                else
                                {
                                    int currentFundManagerIdentifier = SelectedDealer.DealerIdentifier;
                                    institutionParentInstructionModel.InstTrader = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerTraderId;
                                    institutionParentInstructionModel.OnBehalfDealer = SelectedDealer.DealerName;
                                }
                                institutionParentInstructionModel.InstMember = InstitutionManagementsViewModel.GETInstance.InstId;


                                institutionParentInstructionModel.BoltMember = -1;
                                institutionParentInstructionModel.BoltTrader = -1;
                                institutionParentInstructionModel.CreatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.CreatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.UpdatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.UpdatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(loadedFundManagerIdentifier))
                                {
                                    institutionParentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                    institutionParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                    institutionParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                }

                            }
                            else
                            {
                                // Applies the same fully-executed access check as the dealer path.
                                if (MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId].InstructionStatus.ToLower().Contains(StaticStrings.FullyExecutedTerminal) && (institutionParentInstructionModel.AUDFlag == StaticStrings.UpdateAudFlag || institutionParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag) && !InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory[Convert.ToInt32(CommonFrontEnd.Common.Enumerations.AccessRights.FullyExecuted)].LstInstRightIsChecked)
                                {
                                    ReplyMessage = "You are not authorized to Modify";
                                    CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionId, splitInstructionId);
                                    return;
                                }

                                //Update

                                ParentInstructionModel institutionParentInstructionModel1 = MainWindowVM.GetInstance.ParentInstructionMemory[SelectedParentInstructionId];
                                // The chief-dealer update copies the same stored fields as the
                                // dealer update.
                                int loadedFundManagerIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.InstMember = institutionParentInstructionModel1.InstMember;
                                institutionParentInstructionModel.InstTrader = institutionParentInstructionModel1.InstTrader;
                                institutionParentInstructionModel.FundManagerId = institutionParentInstructionModel1.FundManagerId;
                                institutionParentInstructionModel.BoltMember = institutionParentInstructionModel1.BoltMember;
                                institutionParentInstructionModel.BoltTrader = institutionParentInstructionModel1.BoltTrader;
                                institutionParentInstructionModel.CreatedMemberBy = institutionParentInstructionModel1.CreatedMemberBy;
                                institutionParentInstructionModel.CreatedTraderBy = institutionParentInstructionModel1.CreatedTraderBy;
                                institutionParentInstructionModel.UpdatedMemberBy = InstitutionManagementsViewModel.GETInstance.InstId;
                                institutionParentInstructionModel.UpdatedTraderBy = InstitutionManagementsViewModel.GETInstance.DealerId;
                                institutionParentInstructionModel.FundManagerName = institutionParentInstructionModel1.FundManagerName;
                                institutionParentInstructionModel.DisplayCreatedMemberBy = institutionParentInstructionModel1.DisplayCreatedMemberBy;
                                institutionParentInstructionModel.DisplayCreatedTraderBy = institutionParentInstructionModel1.DisplayCreatedTraderBy;
                                institutionParentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].ShortName;
                                institutionParentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                                institutionParentInstructionModel.OnBehalfDealer = institutionParentInstructionModel1.OnBehalfDealer;
                                institutionParentInstructionModel.UserInstId = institutionParentInstructionModel1.UserInstId;
                            }
                        }

                        // This must be set before sending, because the response handler reads this
                        // single slot. A second submit before the response arrives would replace
                        // it.
                        MemoryManager.DummyParentInstructionModel = institutionParentInstructionModel;
                        if (EInstituteParentInstructionProcessor == null)
                        {
                            EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
                        }

                        // The clone title sends the model through the two-step clone instead of a
                        // direct entry or update.
                        if (Title == StaticStrings.CloneParentEntry)
                        {
                            CloneParentInstruction(institutionParentInstructionModel, null);
                        }
                        else
                        {
                            EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(institutionParentInstructionModel, institutionParentInstructionModel.ParentInstructionID == 0 ? StaticStrings.EntryAUDFlag : StaticStrings.UpdateAudFlag, false);
                            IsParentInstructionSubmited = false;
                        }
                    }
                    else
                    {
                        ReplyMessage = StaticStrings.InvalidAutheticationToProidePrefenceData;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, 0, 0);
                    }
                }
                else
                {
                    System.Windows.MessageBox.Show(StaticStrings.InstForceFully, StaticStrings.Ack, MessageBoxButton.OK, MessageBoxImage.Hand);
                }
            }
        }

        /// <summary>
        /// Sends only the first step of a clone. If part of the original is already executed or
        /// split, it is updated down to its committed part. If nothing is, its splits and the
        /// parent are deleted, unless a split is still in AR status. The copy taken here is sent
        /// later by sendClonedParent, once the response handler sees IsClone.
        /// </summary>
        public void CloneParentInstruction(ParentInstructionModel localDummyParentInstructionModel, FundManagerLookup CloneDealer = null)
        {
            try
            {
                long stpQty = 0;
                // Get parent instruction pending quantity
                int parentInstructionIdentifier = localDummyParentInstructionModel.ParentInstructionID;

                // STP Pending Quantity
                STPPendingQuantity = (MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionIdentifier].PendingQuantity);

                // Parent Instruction Qty
                string OldParentQuantity = (MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionIdentifier].Quantity);

                // The caller's dealer object becomes the preferred dealer, and the fresh
                // FundManagerLookup is immediately replaced by it.
                if (CloneDealer != null)
                {
                    mPreferredDealer = new FundManagerLookup();
                    mPreferredDealer = CloneDealer;
                }
                else
                {
                    mPreferredDealer = null;
                }

                // A clone may not go to the dealer who already owns the instruction.
                if (SelectedDealer != null && mPreferredDealer == null && localDummyParentInstructionModel.OnBehalfDealer == SelectedDealer.DealerName)
                {
                    System.Windows.MessageBox.Show(StaticStrings.CloneDealernotSameAsParentDealer, StaticStrings.Ack, MessageBoxButton.OK, MessageBoxImage.Hand);
                    return;
                }
                // With no dealer given, the clone goes to the session user, who must not be the
                // current owner. The remark names both dealers.
                if (SelectedDealer == null && mPreferredDealer == null)
                {
                    int mnewRoleIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                    if (localDummyParentInstructionModel.OnBehalfDealer == MainWindowVM.GetInstance.DealerMemory[mnewRoleIdentifier].DealerName)
                    {
                        System.Windows.MessageBox.Show(StaticStrings.CloneDealernotSameAsParentDealer, StaticStrings.Ack, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return;
                    }
                    localDummyParentInstructionModel.InternalRemarks = StaticStrings.Clone + localDummyParentInstructionModel.OnBehalfDealer + " To " + MainWindowVM.GetInstance.DealerMemory[mnewRoleIdentifier].DealerName + StaticStrings.BySDealer;
                }
                else if (mPreferredDealer == null)
                {
                    localDummyParentInstructionModel.InternalRemarks = StaticStrings.Clone + localDummyParentInstructionModel.OnBehalfDealer + " To " + SelectedDealer.DealerName + StaticStrings.BySDealer;
                }
                else
                {
                    localDummyParentInstructionModel.InternalRemarks = StaticStrings.Clone + localDummyParentInstructionModel.OnBehalfDealer + " To " + mPreferredDealer.DealerName + StaticStrings.BySDealer;
                }
                // The copy is taken after the clone remark is set and before the quantities below
                // change, so the copy keeps the original quantities until sendClonedParent
                // overwrites them.
                clonedmodel = new ParentInstructionModel();
                StructCloneClass.CopyData(clonedmodel, localDummyParentInstructionModel);
                // Quantity 1000 with 300 pending becomes quantity 700, and PendingQuantity "-300".
                // The response handler adds that to the stored 300, leaving 0 pending.
                if (OldParentQuantity != STPPendingQuantity && STPPendingQuantity != StaticStrings.DashString)
                {
                    localDummyParentInstructionModel.Quantity = System.Convert.ToString(Convert.ToDouble(OldParentQuantity) - Convert.ToDouble(STPPendingQuantity));
                    IsParentInstructionSubmited = true;
                    localDummyParentInstructionModel.PendingQuantity = (-Convert.ToInt64(STPPendingQuantity)).ToString();
                    localDummyParentInstructionModel.InitiateFrom = 0;
                    localDummyParentInstructionModel.IsClone = true;
                    MemoryManager.DummyParentInstructionModel = localDummyParentInstructionModel;
                    EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(localDummyParentInstructionModel, localDummyParentInstructionModel.ParentInstructionID == 0 ? StaticStrings.EntryAUDFlag : StaticStrings.UpdateAudFlag, false);
                    IsParentInstructionSubmited = false;
                }
                else if (STPPendingQuantity != StaticStrings.DashString)
                {
                    bool isupdateExistPar = true;

                    localDummyParentInstructionModel.IsClone = true;
                    localDummyParentInstructionModel.PendingQuantity = STPPendingQuantity;
                    if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                    {
                        // Any split of this parent that is still in AR status blocks the delete.
                        foreach (var splitInstruction in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                        {
                            if (splitInstruction.ParentInstructionID == parentInstructionIdentifier)
                            {
                                if (splitInstruction.InstructionStatus == InstructionStatus.AR)
                                {
                                    isupdateExistPar = false;
                                }
                            }
                        }
                    }
                    if (isupdateExistPar)
                    {
                        InstitutionParentSplitInstructionViewModel.GetInstance.UpdateParentInstructionDeleteQuantity(parentInstructionIdentifier);
                        if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                        {
                            foreach (var splitInstruction in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                            {
                                if (splitInstruction.ParentInstructionID == parentInstructionIdentifier)
                                {
                                    // Accepted or rejected splits that are still live get a delete
                                    // request, unless their traded plus deleted quantity already
                                    // covers the split quantity. Accepted splits that already
                                    // carry the delete-update flag only add their deleted quantity
                                    // to stpQty.
                                    if (splitInstruction.InstructionStatus == InstructionStatus.Accepted && splitInstruction.AUDFlag == StaticStrings.EntryAUDFlag || splitInstruction.InstructionStatus == InstructionStatus.Accepted && splitInstruction.AUDFlag == StaticStrings.UpdateAudFlag || splitInstruction.InstructionStatus == InstructionStatus.Rejected && splitInstruction.AUDFlag == StaticStrings.UpdateAudFlag || splitInstruction.InstructionStatus == InstructionStatus.Rejected && splitInstruction.AUDFlag == StaticStrings.UpdateAudDeleteFlag)
                                    {
                                        if (Convert.ToInt64(splitInstruction.SplitQuantity) == splitInstruction.SplitTradedQuantity + splitInstruction.SplitDeletedQuantity)
                                        {
                                            ReplyMessage = StaticStrings.SplitorderQuantityComplete;
                                            errorDescription = StaticStrings.SplitOrderQuantityWords + splitInstruction.SplitQuantity;
                                            errorException = StaticStrings.CurrentSplitTradedQuantityWords + splitInstruction.SplitTradedQuantity.ToString();
                                            CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, splitInstruction.ParentInstructionID, splitInstruction.SplitInstructionID);
                                        }
                                        else
                                        {
                                            InstitutionParentSplitInstructionViewModel.GetInstance.GenerateDeleteRequest(splitInstruction);
                                        }
                                    }
                                    else if (splitInstruction.InstructionStatus == InstructionStatus.Accepted && splitInstruction.AUDFlag == StaticStrings.UpdateAudDeleteFlag)
                                    {
                                        stpQty = stpQty + splitInstruction.SplitDeletedQuantity;
                                    }
                                }
                            }

                        }
                        // The parent delete is sent with the total already deleted through its
                        // splits.
                        InstitutionParentSplitInstructionViewModel.GetInstance.GenerateParentInstructionDeleteRequest(localDummyParentInstructionModel, stpQty);
                    }
                    else
                    {
                        // This runs when a split in AR status blocked the delete.
                        ReplyMessage = StaticStrings.ParentInstructionisAlreadyDeleted;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(StaticStrings.InstituteParentInstructionVM, Title, errorDescription, errorException, errorInnerException, errorSource, ReplyMessage, parentInstructionIdentifier, 0);
                    }

                }
                else
                {
                    // A pending quantity of "-" means the instruction is already closed, so
                    // nothing is sent.
                    System.Windows.MessageBox.Show(StaticStrings.TradedSomePariofqty);
                }
            }
            catch (Exception exception)
            {
                // Errors are logged and swallowed, so a failure partway through can leave
                // clonedmodel and mPreferredDealer set.
                ExceptionUtility.LogError(exception, -1, StaticStrings.Unknown);
            }
        }
        public void sendClonedParent()
        {
            try
            {
                // The session user's identifier, used when the clone goes to the session user.
                int loadedFundManagerIdentifier = (InstitutionManagementsViewModel.GETInstance.InstId * 10000) + InstitutionManagementsViewModel.GETInstance.DealerId;
                // Chooses the receiving dealer with the same rules as CloneParentInstruction,
                // which relies on SelectedDealer and mPreferredDealer being unchanged since that
                // call.
                if (SelectedDealer == null && mPreferredDealer == null)
                {
                    clonedmodel.InstTrader = InstitutionManagementsViewModel.GETInstance.DealerId;
                    clonedmodel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[loadedFundManagerIdentifier].DealerName;
                }
                else if (mPreferredDealer == null)
                {
                    int currentFundManagerIdentifier = SelectedDealer.DealerIdentifier;
                    clonedmodel.InstTrader = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerTraderId;
                    clonedmodel.OnBehalfDealer = SelectedDealer.DealerName;
                }
                else
                {
                    int currentFundManagerIdentifier = mPreferredDealer.DealerIdentifier;
                    clonedmodel.InstTrader = MainWindowVM.GetInstance.DealerMemory[currentFundManagerIdentifier].DealerTraderId;
                    clonedmodel.OnBehalfDealer = mPreferredDealer.DealerName;
                }
                // The copy goes out as a new entry with ID 0 and the captured pending quantity.
                // For example, 300 pending gives a new instruction of 300. IsClone is cleared so
                // its own response does not start another clone.
                clonedmodel.AUDFlag = StaticStrings.EntryAUDFlag;
                clonedmodel.Quantity = STPPendingQuantity;
                clonedmodel.PendingQuantity = STPPendingQuantity;
                clonedmodel.ParentInstructionID = 0;
                clonedmodel.InitiateFrom = 0;
                clonedmodel.IsClone = false;
                MemoryManager.DummyParentInstructionModel = clonedmodel;
                EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(clonedmodel, clonedmodel.ParentInstructionID == 0 ? StaticStrings.EntryAUDFlag : StaticStrings.UpdateAudFlag, false);
                IsParentInstructionSubmited = false;
            }
            catch (Exception exception)
            {
                ExceptionUtility.LogError(exception, -1, StaticStrings.Unknown);
            }

        }

        /// <summary>
        /// For a non-institution terminal, the response only continues a chained request: a delete
        /// when the parked parent's AUDFlag is "D", otherwise a split send for the new parent ID.
        /// For an institution terminal, it merges the parked parent into memory. The snackbar step
        /// at the end runs in both cases.
        /// </summary>
        public void OnRecievingSubmitResponse4031(EInstituteParentInstructionResponse eInstituteParentInstructionResponse)
        {
            if (!InstitutionManagementsViewModel.GETInstance.IsInstTerminal)
            {
                SharedMemories.MemoryManager.DummyParentInstructionModel.InitiateFrom = 0;
                if (SharedMemories.MemoryManager.DummyParentInstructionModel.AUDFlag == "D")
                {
                    InstitutionInstructionListViewModel.GetInstance.GenerateDeleteRequest();
                }
                else
                {
                    // Stamps the server-assigned parent ID onto the parked split before sending
                    // it.
                    SharedMemories.MemoryManager.DummySplitInstructionModel.ParentInstructionID = eInstituteParentInstructionResponse.ParentInstructionID;
                    InstitutionSplitInstructionViewModel.GetInstance.SendETI4032(SharedMemories.MemoryManager.DummySplitInstructionModel);
                }
            }
            else if (SharedMemories.MemoryManager.DummyParentInstructionModel != null && eInstituteParentInstructionResponse != null)
            {

                InstitutionSplitInstructionView institutionSplitInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
                InstitutionParentSplitInstructionView institutionParentSplitInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();

                // Must be evaluated before the ID is overwritten below, because afterwards the
                // parked ID is no longer 0.
                bool happenedInsert = SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID == 0;

                // The server timestamp becomes LastUpdated unless the model is an execution
                // intimation.
                if (!SharedMemories.MemoryManager.DummyParentInstructionModel.ExecutionIntimation)
                {
                    SharedMemories.MemoryManager.DummyParentInstructionModel.LastUpdated = eInstituteParentInstructionResponse.InstructionTimeStamp;
                }

                if (happenedInsert)
                {
                    // Only a new entry clears the form. After a modify, the values stay on screen.
                    ClearFieldsOnSuccessfulSubmit();

                    MainWindowVM.dummyInstructionIdCount++;
                    SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID = eInstituteParentInstructionResponse.ParentInstructionID;
                }

                #region LTP Of Scrip

                // Registers the instruction's scrip for broadcast and subscribes it through
                // BowProcessor before reading its prices.
                long scripCode = Convert.ToInt64(SharedMemories.MemoryManager.DummyParentInstructionModel.ScripCode);

                if (SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(Convert.ToInt32(scripCode)))
                {
                    SubscribeScrip objSubscribedScripDetails = SubscribeScripMemory.objMasterSubscribeScrip[(int)scripCode];
                    BowProcessor.SubscribedScripList(objSubscribedScripDetails);
                }


                BowProcessor.Subscribe_ZALVITRO_NSE_Scrip_INST(false, SharedMemories.MemoryManager.DummyParentInstructionModel);
                // The ZALVITRO LTP is refreshed only for codes above 500000, so other codes keep
                // the value already shown.
                if (scripCode > 500000)
                {
                    LTP = CommonFunctions.GetLTPBCast(Convert.ToInt32(scripCode));

                    if (LTP == StaticStrings.Zeroo || LTP == StaticStrings.DashString || LTP == StaticStrings.ZeroWithTwoDecimals)
                    {
                        LTP = string.Empty;
                    }
                }

                // When the exchange is neither of the two handled here, this stays -1 and LTPNSE
                // is not refreshed.
                long nseScripCode = -1;
                string exchange = CommonFunctions.GetExchangeFromScripcode(scripCode);
                if (exchange == StaticStrings.ZALVITRO)
                {
                    nseScripCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(scripCode).Item1;
                }
                else if (exchange == Exchange.NSE.ToString().ToUpper())
                {
                    nseScripCode = scripCode;
                }

                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(nseScripCode)))
                {
                    LTPNSE = string.Format("{0:0.00}", Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(nseScripCode)].LastTradeRate_l) / 100);

                    if (LTPNSE == StaticStrings.Zeroo || LTPNSE == StaticStrings.DashString || LTPNSE == StaticStrings.ZeroWithTwoDecimals)
                    {
                        LTPNSE = string.Empty;
                    }
                }

                MemoryManager.DummyParentInstructionModel.ParentLTPBSE = LTP;
                MemoryManager.DummyParentInstructionModel.ParentLTPNSE = LTPNSE;

                // The instruction's colour is derived from its side, its condition price and both
                // LTPs just stored on it.
                MemoryManager.DummyParentInstructionModel.ParentColor = InstitutionParentSplitInstructionViewModel.SetCondnPriceColorBasedonLTP(Convert.ToInt64(MemoryManager.DummyParentInstructionModel.ScripCode), MemoryManager.DummyParentInstructionModel.BuyOrSell, MemoryManager.DummyParentInstructionModel.ConditionPrice, MemoryManager.DummyParentInstructionModel.ParentLTPBSE, MemoryManager.DummyParentInstructionModel.ParentLTPNSE, null);
                #endregion LTP Of Scrip

                // Uses the non-short-circuit &, so both operands are evaluated. The result is the
                // same as &&.
                if (ParentInstructionIdList != null & happenedInsert)
                {
                    ParentInstructionIdList.Add(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID);
                    if (institutionSplitInstructionView != null)
                    {
                        // The split window keeps IDs as strings, so the new ID is added in text
                        // form.
                        InstitutionSplitInstructionViewModel.GetInstance.ParentInstructionIdList.Add(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID.ToString());
                    }
                }

                if (MainWindowVM.GetInstance != null)
                {
                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null)
                    {
                        if (happenedInsert)
                        {
                            // The value is recomputed from quantity times condition price before
                            // storing.
                            SharedMemories.MemoryManager.DummyParentInstructionModel.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(SharedMemories.MemoryManager.DummyParentInstructionModel.Quantity), Convert.ToDecimal(SharedMemories.MemoryManager.DummyParentInstructionModel.ConditionPrice));

                            MainWindowVM.GetInstance.ParentInstructionMemory.Add(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID, SharedMemories.MemoryManager.DummyParentInstructionModel);
                            ReplyMessage = StaticStrings.ParentInstructionSaved;
                            CommonFunctions.UpdateParentStatusNew(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID);

                            // In case for Conditional Split..
                            if (SharedMemories.MemoryManager.DummyParentInstructionModel.InitiateFrom == 1)
                            {
                                SharedMemories.MemoryManager.DummyParentInstructionModel.InitiateFrom = 0;
                                SharedMemories.MemoryManager.DummySplitInstructionModel.ParentInstructionID = SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID;
                                InstitutionSplitInstructionViewModel.GetInstance.SendETI4032(SharedMemories.MemoryManager.DummySplitInstructionModel);
                            }
                        }
                        else
                        {

                            ParentInstructionModel dummyParent = null;
                            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID, out dummyParent);
                            if (dummyParent != null)
                            {
                                if (!SharedMemories.MemoryManager.DummyParentInstructionModel.IsDeleted)
                                {
                                    // Adds the request's pending difference to the stored pending
                                    // quantity. For example, stored 300 plus -200 gives "100".
                                    SharedMemories.MemoryManager.DummyParentInstructionModel.PendingQuantity = Convert.ToInt64(dummyParent.PendingQuantity) + Convert.ToInt64(SharedMemories.MemoryManager.DummyParentInstructionModel.PendingQuantity) + "";
                                    // Traded quantity, average price and scheme quantity are taken
                                    // from the stored entry, because the request model does not
                                    // carry them.
                                    SharedMemories.MemoryManager.DummyParentInstructionModel.TradedQuantity = dummyParent.TradedQuantity;
                                    SharedMemories.MemoryManager.DummyParentInstructionModel.TradeAvgPrice = dummyParent.TradeAvgPrice;
                                    SharedMemories.MemoryManager.DummyParentInstructionModel.ParentTotalSchemeQuantity1 = MainWindowVM.GetInstance.ParentInstructionMemory[SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID].ParentTotalSchemeQuantity1;
                                    // The stored entry is replaced by the request model as a
                                    // whole.
                                    MainWindowVM.GetInstance.ParentInstructionMemory[SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID] = SharedMemories.MemoryManager.DummyParentInstructionModel;
                                    ReplyMessage = StaticStrings.ParentInstructionSaved;
                                    CommonFunctions.UpdateParentStatusNew(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID);
                                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null)
                                    {
                                        if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(dummyParent.ParentInstructionID))
                                        {
                                            // The warning is informational only, since the update
                                            // has already been stored.
                                            if (MainWindowVM.GetInstance.ParentInstructionMemory[dummyParent.ParentInstructionID].ParentTotalSchemeQuantity1 > Convert.ToInt64(SharedMemories.MemoryManager.DummyParentInstructionModel.Quantity))
                                            {
                                                DialogResult result = System.Windows.Forms.MessageBox.Show("ParentScheme Quantity can't be less than Achieved Qty In  " + dummyParent.ParentInstructionID.ToString() + StaticStrings.ParentSchemeQuantityModifySuffix, "Update", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    // A delete updates the stored object in place rather than
                                    // replacing it. Its deleted quantity becomes the parent's plus
                                    // its splits' deleted quantity, and pending becomes "-".
                                    dummyParent.DeletedQuantity = SharedMemories.MemoryManager.DummyParentInstructionModel.DeletedQuantity + SharedMemories.MemoryManager.DummyParentInstructionModel.SplitDeletedQuantity;

                                    dummyParent.PendingQuantity = "-";

                                    dummyParent.LastUpdated = SharedMemories.MemoryManager.DummyParentInstructionModel.LastUpdated;
                                    dummyParent.InternalRemarks = SharedMemories.MemoryManager.DummyParentInstructionModel.InternalRemarks;
                                    SharedMemories.MemoryManager.DummyParentInstructionModel.ParentTotalSchemeQuantity1 = MainWindowVM.GetInstance.ParentInstructionMemory[SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID].ParentTotalSchemeQuantity1;
                                    CommonFunctions.UpdateParentStatusNew(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID);
                                    ReplyMessage = StaticStrings.ParentInstructionDeleted;
                                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null)
                                    {
                                        if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(dummyParent.ParentInstructionID))
                                        {
                                            // Any achieved scheme quantity on a deleted parent
                                            // triggers the same informational warning.
                                            if (MainWindowVM.GetInstance.ParentInstructionMemory[dummyParent.ParentInstructionID].ParentTotalSchemeQuantity1 > 0)
                                            {
                                                DialogResult result = System.Windows.Forms.MessageBox.Show("ParentScheme Quantity can't be less than Achieved Qty In  " + dummyParent.ParentInstructionID.ToString() + StaticStrings.ParentSchemeQuantityDeleteSuffix, "Update", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                                            }
                                        }
                                    }
                                }
                                // Refreshes the parent/split window from the merged entry.
                                InstitutionParentSplitInstructionViewModel.GetInstance.UpdateParentWindowFromParentUpdate(SharedMemories.MemoryManager.DummyParentInstructionModel.ParentInstructionID);

                                // The updater is looked up as UpdatedMemberBy × 10000 +
                                // UpdatedTraderBy.
                                int identifier = (SharedMemories.MemoryManager.DummyParentInstructionModel.UpdatedMemberBy * 10000) + SharedMemories.MemoryManager.DummyParentInstructionModel.UpdatedTraderBy;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(identifier))
                                {
                                    dummyParent.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[identifier].ShortName;
                                    dummyParent.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[identifier].DealerName;
                                }
                            }
                        }
                    }
                }

                // An open parent/split window receives the new instruction and a title such as
                // "Selected 4 Instruction ID 1201".
                if (institutionParentSplitInstructionView != null)
                {
                    if (happenedInsert)
                    {
                        InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Add(SharedMemories.MemoryManager.DummyParentInstructionModel);
                        InstitutionParentSplitInstructionViewModel.GetInstance.UpdateValues();
                        if (InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction != null)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.Title = "Selected " + InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count.ToString() + " Instruction ID " + InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction.ParentInstructionID.ToString();
                        }
                        else
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.Title = "Selected " + InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count.ToString();
                        }

                        InstitutionParentSplitInstructionViewModel.GetInstance.FilterChange();
                    }
                }

                // Once the original's update or delete has been processed, the stored copy is sent
                // as the clone's second step.
                if (SharedMemories.MemoryManager.DummyParentInstructionModel.IsClone)
                {
                    if (UtilityOrderDetails.IsFromBatch)
                    {
                        UtilityOrderDetails.IsCloneFromBatch = true;
                    }
                    sendClonedParent();
                }
                InstitutionParentSplitInstructionViewModel.GetInstance.IsParentDeleteRequestSubmited = true;
            }

            #region SnackBar Show on "Dashboard"

            // SHOW ON SNACKBAR
            if (SharedMemories.MemoryManager.DummyParentInstructionModel.AUDFlag == StaticStrings.EntryAUDFlag)
            {
                SharedMemories.MemoryManager.DummyParentInstructionModel.InstructionStatus = AttributeExtentions.GetEnumDescription(InstructionStatus.NS);
                CommonFunctions.SnackbarInstitutionDashBoard(SharedMemories.MemoryManager.DummyParentInstructionModel, StaticStrings.ParentInstructionCreatedWords, StaticStrings.Parent);
            }
            else if (SharedMemories.MemoryManager.DummyParentInstructionModel.AUDFlag == StaticStrings.UpdateAudFlag)
            {
                CommonFunctions.SnackbarInstitutionDashBoard(SharedMemories.MemoryManager.DummyParentInstructionModel, StaticStrings.PMSInstructionUpdated, StaticStrings.Parent);
            }
            else if (SharedMemories.MemoryManager.DummyParentInstructionModel.AUDFlag == StaticStrings.UpdateAudDeleteFlag)
            {
                CommonFunctions.SnackbarInstitutionDashBoard(SharedMemories.MemoryManager.DummyParentInstructionModel, StaticStrings.ParentInstructionDeleted, StaticStrings.Parent);
            }
            #endregion
        }

        /// <summary>
        /// Validates the price quietly and writes ValueInWords only when the price is valid and
        /// both fields are filled, otherwise leaving it unchanged. It then rewrites the quantity
        /// words, and in entry mode copies the quantity into SplitQuantity.
        /// </summary>
        private void CheckChangedInPriceAndQuantity()
        {
            QuantityInWords = string.Empty;
            ReplyMessage = string.Empty;
            string validatePrice = string.Empty;
            string validatePriceNSE = string.Empty;

            if (!string.IsNullOrWhiteSpace(SelectedScripId))
            {
                Validations.ValidateInstitutionPrice(_scripCode.ToString(), Price, ref validatePrice, ref validatePriceNSE, false, Title, SelectedParentInstructionId, 0, 'R');
            }

            if (string.IsNullOrWhiteSpace(validatePrice))
            {
                if (!string.IsNullOrWhiteSpace(Quantity) && !string.IsNullOrWhiteSpace(Price))
                {
                    ValueInWords = CommonFunctions.GetValueInWords(Convert.ToInt64(Quantity), Convert.ToDecimal(Price));
                }
            }

            if (!string.IsNullOrWhiteSpace(Quantity))
            {
                QuantityInWords = CommonFunctions.GetQuantityInWords(Convert.ToInt64(Quantity));

                if (!IsUpdateParentInstruction)
                {
                    SplitQuantity = Quantity;
                }
            }
        }

        /// <summary>
        /// Recomputes the split quantity words whenever SplitQuantity changes.
        /// </summary>
        private void SplitQuantityInWordsFunctionRequest()
        {
            SplitQuantityInWords = string.Empty;
            if (!string.IsNullOrWhiteSpace(SplitQuantity))
            {
                SplitQuantityInWords = CommonFunctions.GetQuantityInWords(Convert.ToInt64(SplitQuantity));
            }
        }

        /// <summary>
        /// Unlike the quantity path, this clears ValueInWords first, so an invalid or missing price
        /// leaves it blank.
        /// </summary>
        private void UpdateValueInWordsOnPriceChange()
        {
            ReplyMessage = string.Empty;
            ValueInWords = string.Empty;
            string validatePrice = string.Empty;
            string validatePriceNSE = string.Empty;

            if (!string.IsNullOrWhiteSpace(SelectedScripId))
            {
                Validations.ValidateInstitutionPrice(_scripCode.ToString(), Price, ref validatePrice, ref validatePriceNSE, false, Title, SelectedParentInstructionId, 0, 'R');
            }

            if (string.IsNullOrWhiteSpace(validatePrice))
            {
                if (!string.IsNullOrWhiteSpace(Quantity) && !string.IsNullOrWhiteSpace(Price))
                {
                    ValueInWords = CommonFunctions.GetValueInWords(Convert.ToInt64(Quantity), Convert.ToDecimal(Price));
                }
            }
        }

        /// <summary>
        /// A missing side compares unequal to B, so IsBuySelected becomes false rather than null.
        /// </summary>
        private void BuySellFlagRequestModify()
        {
            ReplyMessage = string.Empty;
            IsBuySelected = SelectedBuySellFlag == BuySellFlag.B;
        }

        /// <summary>
        /// The two checks are independent. A ZALVITRO broadcast above 500000 matching the selected
        /// scrip refreshes LTP. A broadcast matching ParentNSEScripcode refreshes LTPNSE from the
        /// broadcast rate divided by 100.
        /// </summary>
        private void UpdateParentScripPrice(ScripDetails scripDetails)
        {
            try
            {
                long scripCode = CommonFunctions.GetScripCodeFromScripID(SelectedScripId);
                if (scripCode == scripDetails.ScriptCode_ZalvitroToken_NseToken && scripCode > 500000)
                {
                    LTP = CommonFunctions.GetLTPBCast(Convert.ToInt32(scripCode));

                    if (LTP == StaticStrings.Zeroo || LTP == StaticStrings.DashString || LTP == StaticStrings.ZeroWithTwoDecimals)
                    {
                        LTP = string.Empty;
                    }
                }

                if (ParentNSEScripcode == scripDetails.ScriptCode_ZalvitroToken_NseToken)
                {
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(scripDetails.ScriptCode_ZalvitroToken_NseToken)))
                    {
                        LTPNSE = string.Format("{0:0.00}", Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(scripDetails.ScriptCode_ZalvitroToken_NseToken)].LastTradeRate_l) / 100);

                        if (LTPNSE == StaticStrings.Zeroo || LTPNSE == StaticStrings.DashString || LTPNSE == StaticStrings.ZeroWithTwoDecimals)
                        {
                            LTPNSE = string.Empty;
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                ExceptionUtility.LogError(exception, -1, StaticStrings.Unknown);
            }
        }

        /// <summary>
        /// Fills Price from the top depth level for the selected scrip. A sell, or no side at all,
        /// takes the best buy rate, while a buy takes the best sell rate. A zero rate leaves Price
        /// empty, and empty depth leaves Price untouched.
        /// </summary>
        public void UpdateRateonBuySellSelection(ScripDetails obj)
        {
            if (SelectedScripId != null && SelectedScripId.Any())
            {
                long scripCode = CommonFunctions.GetScripCodeFromScripID(SelectedScripId);
                DecimalPoint = SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;
                // A scrip with no broadcast entry yet uses an empty ScripDetails, so the depth
                // lookup still has an object to work from.
                BroadcastReceiver.ScripDetails dummyscripDetails = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Key == scripCode).Select(x => x.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                ScripDetails scripDetails = new ScripDetails();
                scripDetails = MainWindowVM.UpdateScripDataFromMemory(dummyscripDetails);
                if (scripDetails != null)
                {
                    if (scripDetails.listBestFive != null && scripDetails.listBestFive.Count() > 0)
                    {
                        Price = string.Empty;
                        if (IsBuySelected == false)
                        {
                            if (scripDetails.listBestFive[0].BuyRateL != 0)
                            {
                                // Rate 12345 with DecimalPoint 2 gives 12345 / 100, shown as
                                // "123.45".
                                Price = string.Format("{0:0.00}", (scripDetails.listBestFive[0].BuyRateL / (Math.Pow(10, DecimalPoint))));
                            }
                            else
                            {
                                Price = string.Empty;
                            }
                        }
                        else if (IsBuySelected == true)
                        {
                            if (scripDetails.listBestFive[0].SellRateL != 0)
                            {
                                Price = string.Format("{0:0.00}", (scripDetails.listBestFive[0].SellRateL / (Math.Pow(10, DecimalPoint))));
                            }
                            else
                            {
                                Price = string.Empty;
                            }
                        }
                        else
                        {
                            Price = string.Empty;
                        }
                    }

                }
            }
        }
        /// <summary>
        /// Builds the pick lists from DealerMemory by session role. A chief dealer gets fund
        /// managers, plus dealers from the same branch. A fund manager gets dealers and chief
        /// dealers. A dealer gets fund managers. The lists are appended to, not cleared first, and
        /// the label and visibility are set from the role afterwards.
        /// </summary>
        public void LoadFundManager()
        {
            if (FundManagerList != null && DealerList != null)
            {
                if (MainWindowVM.GetInstance != null)
                {
                    if (MainWindowVM.GetInstance.DealerMemory != null)
                    {
                        string newRole = InstitutionManagementsViewModel.GETInstance.NewRole;

                        if (!string.IsNullOrWhiteSpace(newRole))
                        {
                            foreach (var dealerModel in MainWindowVM.GetInstance.DealerMemory.Values)
                            {
                                if (dealerModel != null && !string.IsNullOrWhiteSpace(dealerModel.Role))
                                {
                                    if (newRole == ConstantMessages.ChiefDealer && dealerModel.Role == ConstantMessages.FundManager)
                                    {
                                        FundManagerList.Add(new FundManagerLookup()
                                        {
                                            DealerIdentifier = dealerModel.Identifier,
                                            DealerName = dealerModel.DealerName
                                        });
                                    }
                                    else if (newRole == ConstantMessages.ChiefDealer && dealerModel.Role == ConstantMessages.Dealer)
                                    {
                                        // The session user's own DealerMemory entry supplies the
                                        // branch that dealers must share.
                                        int identifier = InstitutionManagementsViewModel.GETInstance.InstId * 10000 + InstitutionManagementsViewModel.GETInstance.DealerId;
                                        if (MainWindowVM.GetInstance.DealerMemory[identifier].Branch == dealerModel.Branch)
                                        {
                                            DealerList.Add(new FundManagerLookup()
                                            {
                                                DealerIdentifier = dealerModel.Identifier,
                                                DealerName = dealerModel.DealerName
                                            });
                                        }
                                    }
                                    else if (newRole == ConstantMessages.FundManager && (dealerModel.Role == ConstantMessages.Dealer || dealerModel.Role == ConstantMessages.ChiefDealer))
                                    {
                                        DealerList.Add(new FundManagerLookup()
                                        {
                                            DealerIdentifier = dealerModel.Identifier,
                                            DealerName = dealerModel.DealerName
                                        });
                                    }
                                    else if (newRole == ConstantMessages.Dealer && dealerModel.Role == ConstantMessages.FundManager)
                                    {
                                        FundManagerList.Add(new FundManagerLookup()
                                        {
                                            DealerIdentifier = dealerModel.Identifier,
                                            DealerName = dealerModel.DealerName
                                        });
                                    }
                                }
                            }


                            if (newRole == ConstantMessages.FundManager)
                            {
                                LableFundManager = ConstantMessages.Dealer;
                                FundManagerListVisibility = StaticStrings.VisibilityVisible;
                                DealerListVisibility = StaticStrings.VisibilityHidden;
                            }
                            else if (newRole == ConstantMessages.Dealer)
                            {
                                LableFundManager = ConstantMessages.FundManager;
                                FundManagerListVisibility = StaticStrings.VisibilityHidden;
                                DealerListVisibility = StaticStrings.VisibilityVisible;
                            }
                            else
                            {
                                LableFundManager = ConstantMessages.FundManager;
                                FundManagerListVisibility = StaticStrings.VisibilityHidden;
                                DealerListVisibility = StaticStrings.VisibilityHidden;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Removes matches of StaticStrings.txtAccountRegex by writing the result back through the
        /// Account setter.
        /// </summary>
        private void txtAccount_TextChanged_Requested(object param)
        {
            if (!string.IsNullOrEmpty(Account))
            {
                Account = Regex.Replace(Account, StaticStrings.txtAccountRegex, StaticStrings.Unknown);
            }
        }

        /// <summary>
        /// Resets the form to a blank entry. Setting the parent ID to 0 loads nothing, and
        /// _previousScripCode is cleared so the next scrip change does not wipe fields. The scrip
        /// and side themselves are left as they are.
        /// </summary>
        public void Clear()
        {
            _previousScripCode = null;
            IsAccountEnable = true;
            SelectedParentInstructionId = 0;
            SelectedPriceConditionType = PriceConditionType.CAP;
            ConditionPrice = string.Empty;
            Account = string.Empty;
            Remarks = string.Empty;
            InternalRemarks = string.Empty;
            ClearFiledsOnScripChange();
            ReplyMessage = string.Empty;
            InstitutionParentInstructionView parentInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
            parentInstructionView.cc.Text = string.Empty;
        }

        /// <summary>
        /// Each assignment below goes through its setter, so the words, value text and split
        /// quantity are cleared along with it.
        /// </summary>
        public void ClearFiledsOnScripChange()
        {
            ReplyMessage = string.Empty;
            Quantity = string.Empty;
            SplitQuantity = string.Empty;
            Price = string.Empty;
            ConditionPrice = string.Empty;
            SelectedFundManager = null;
            SelectedDealer = null;

            InstitutionParentInstructionView parentInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
            if (parentInstructionView != null)
            {
                parentInstructionView.cc.Text = string.Empty;
            }
        }

        /// <summary>
        /// After a successful entry, the scrip, side and account are kept for the next instruction,
        /// and everything else returns to its default.
        /// </summary>
        public void ClearFieldsOnSuccessfulSubmit()
        {
            Quantity = string.Empty;
            SplitQuantity = string.Empty;
            Price = string.Empty;
            SelectedPriceConditionType = PriceConditionType.CAP;
            ConditionPrice = string.Empty;
            Remarks = string.Empty;
            InternalRemarks = string.Empty;
            SelectedFundManager = null;
            SelectedDealer = null;
            InstitutionParentInstructionView parentInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
            if (parentInstructionView != null)
            {
                parentInstructionView.cc.Text = string.Empty;
            }
        }

        #endregion <Functions
    }
}
