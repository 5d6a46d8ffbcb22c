/*
 * Builds and submits quick splits of parent instructions. AddIntoQuickSplitGrid turns the chosen
 * parent instructions into rows of a static collection, sets each row to the parent's pending
 * quantity and condition price, recomputes the total and shows or creates the window. Choosing a
 * broker refreshes the limit fields from broker empanelment memory and clears row status messages.
 * SubmitParentQuickSplit checks each row's price and quantity in turn and collects the rows that
 * pass in the static ValidSplits list. It stops at the first row the split instruction view model
 * refuses, then asks that view model to submit. The row collection, ValidSplits and the window
 * reference are static, so every instance shares them.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// GetInstance creates an instance lazily on first access. The constructor is public, so other
    /// instances can exist, and they share the static collections and window field.
    /// </summary>
    internal class ParentQuickSplitVM : BaseViewModel
    {
        #region Fields

        /// <summary>
        /// Backing field for GetInstance. It is public, so code outside the class can replace or
        /// reset the shared instance.
        /// </summary>
        public static ParentQuickSplitVM _GetInstance;
        /// <summary>
        /// The constructor and the escape handler assign this from the application's open windows.
        /// AddIntoQuickSplitGrid works with a local variable of the same name and leaves this field
        /// as it is.
        /// </summary>
        public static CommonFrontEnd.View.Institution.ParentQuickSplit mWindow = null;

        /// <summary>
        /// SubmitParentQuickSplit resets this for each row. It then decides whether the later
        /// checks on that row run and whether the row is accepted.
        /// </summary>
        private string ErrorMessage = string.Empty;

        /// <summary>
        /// Cleared at the start of every submit and refilled with accepted rows before the split
        /// instruction view model's submit is called. The list keeps its contents after the submit
        /// ends.
        /// </summary>
        public static List<ParentQuickSplitModel> ValidSplits = new List<ParentQuickSplitModel>();
        /// <summary>
        /// Rows selected in the grid. RemoveParentInstruction empties this list as it removes the
        /// matching rows.
        /// </summary>
        private List<ParentQuickSplitModel> _SelectedQuickSplitInstructionList = new List<ParentQuickSplitModel>();
        private ObservableCollection<BrokerLookup> _BrokerNameList;
        private BrokerLookup _SelectedBroker;

        private bool _isEnableDealer;
        /// <summary>
        /// Static, so one row list is shared by every instance and by the bound grid.
        /// </summary>
        private static ObservableCollection<ParentQuickSplitModel> _ParentQuickSplitCollection = new ObservableCollection<ParentQuickSplitModel>();
        /// <summary>
        /// Passed as a context argument to the price and quantity validation routines.
        /// </summary>
        private string _title = "parent quick split entry";
        private string _totalValueSum;
        private bool _parentQuickSplitEnable = true;
        private string _setLimit;
        private string _utilisedLimit;
        private string _balanceLimit;

        private RelayCommand _submitCommand;
        private RelayCommand _removeCommand;
        private RelayCommand _CloseWindowsOnEscape;
        #endregion Fields

        #region Constructor

        public ParentQuickSplitVM()
        {
            // Picks up the quick split window if it is already open. Otherwise the field is null.
            mWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.ParentQuickSplit>().FirstOrDefault();

            BrokerNameList = new ObservableCollection<BrokerLookup>();
            // FillBrokerList assigns its own new collection, so the empty one created just above
            // only lasts until that call returns.
            FillBrokerList();
        }

        #endregion Constructor

        #region Properties

        /// <summary>
        /// Parent QuickSplit Collection
        /// </summary>
        public static ObservableCollection<ParentQuickSplitModel> ParentQuickSplitCollection
        {
            get
            {
                return _ParentQuickSplitCollection;
            }
            set
            {
                _ParentQuickSplitCollection = value;
                // The property is static, so the static notification is used instead of the
                // instance NotifyPropertyChanged.
                NotifyStaticPropertyChanged("ParentQuickSplitCollection");
            }
        }

        public static ParentQuickSplitVM GetInstance
        {
            get
            {
                // No locking is done around this check. Two callers racing here could each create
                // an instance.
                if (_GetInstance == null)
                {
                    _GetInstance = new ParentQuickSplitVM();
                }
                return _GetInstance;
            }
        }

        /// <summary>
        /// Broker Name
        /// </summary>
        public ObservableCollection<BrokerLookup> BrokerNameList
        {
            get
            {
                return _BrokerNameList;
            }
            set
            {
                _BrokerNameList = value;
                NotifyPropertyChanged("BrokerNameList");
            }
        }

        /// <summary>
        /// Selected QuickSplit Instruction List
        /// </summary>
        public List<ParentQuickSplitModel> SelectedQuickSplitInstructionList
        {
            get
            {
                return _SelectedQuickSplitInstructionList;
            }
            set
            {
                // No change notification is raised here. The list is also changed in place by
                // RemoveParentInstruction.
                _SelectedQuickSplitInstructionList = value;
            }
        }
        /// <summary>
        /// Broker Name
        /// </summary>
        public BrokerLookup SelectedBroker
        {
            get
            {
                return _SelectedBroker;
            }
            set
            {
                // The order of these steps matters. UpdateLimits reads SelectedBroker, so the
                // value must be stored before it runs. OnSelectedBrokerChanged then clears stale
                // row messages for the new broker.
                _SelectedBroker = value;
                NotifyPropertyChanged("SelectedBroker");
                UpdateLimits();
                OnSelectedBrokerChanged();
            }
        }

        /// <summary>
        /// IsEnableDealer
        /// </summary>
        public bool IsEnableDealer
        {
            get
            {
                return _isEnableDealer;
            }
            set
            {
                _isEnableDealer = value;
                NotifyPropertyChanged("IsEnableDealer");
            }
        }

        /// <summary>
        /// Title
        /// </summary>
        public string Title
        {
            get
            {
                return _title;
            }
            set
            {
                _title = value;
                NotifyPropertyChanged("Title");
            }
        }

        /// <summary>
        /// Total Value Sum
        /// </summary>
        public string TotalValueSum
        {
            get
            {
                return _totalValueSum;
            }
            set
            {
                _totalValueSum = value;
                NotifyPropertyChanged("TotalValueSum");
            }
        }

        /// <summary>
        /// Set ParentQuickSplit Enable
        /// </summary>
        public bool ParentQuickSplitEnable
        {
            get
            {
                return _parentQuickSplitEnable;
            }
            set
            {
                _parentQuickSplitEnable = value;
                NotifyPropertyChanged("ParentQuickSplitEnable");
            }
        }

        /// <summary>
        /// Set Limit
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
        /// UtilisedLimit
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
        /// Balance Limit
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
        #endregion Properties
        #region ICommand Members
        public RelayCommand SubmitCommand
        {
            get
            {
                // The command is created on first access and reused after that. Its parameter is
                // ignored.
                return _submitCommand ?? (_submitCommand = new RelayCommand(e => SubmitParentQuickSplit()));
            }
        }

        public RelayCommand RemoveCommand
        {
            get
            {
                return _removeCommand ?? (_removeCommand = new RelayCommand(e => RemoveParentInstruction()));
            }
        }

        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // The command parameter is passed through to the handler, which does not use it.
                return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(e => CloseWindowsOnEscape_Click(e)));
            }
        }

        #endregion ICommand Members

        #region Methods
        /// <summary>
        ///  AddIntoQuickSplitGrid
        /// </summary>
        /// <param name="SelectedParentInstructionList"></param>
        public void AddIntoQuickSplitGrid(List<ParentInstructionModel> SelectedParentInstructionList)
        {
            // Old rows are dropped so the grid shows only the instructions passed in this call.
            if (ParentQuickSplitCollection.Count > 0)
            {
                ParentQuickSplitCollection.Clear();
            }

            try
            {
                foreach (var Instr in SelectedParentInstructionList)
                {
                    ParentQuickSplitModel parentQuickSplitModel = new ParentQuickSplitModel();
                    parentQuickSplitModel.BuyOrSell = Instr.BuyOrSell;
                    parentQuickSplitModel.InstructionStatus = string.Empty;
                    parentQuickSplitModel.ConditionPrice = Instr.ConditionPrice;
                    parentQuickSplitModel.ParentInstructionID = Instr.ParentInstructionID;
                    // The split starts at the parent's pending quantity, not its total quantity.
                    parentQuickSplitModel.Quantity = Instr.PendingQuantity;
                    // The row value comes from quantity and price. For example, quantity "100" and
                    // price "250.5" reach GetValueInWords as 100 and 250.5m. A value that does not
                    // convert throws and lands in the catch below.
                    parentQuickSplitModel.TotalValue = CommonFunctions.GetValueInWords(Convert.ToInt64(parentQuickSplitModel.Quantity), Convert.ToDecimal(parentQuickSplitModel.ConditionPrice));
                    parentQuickSplitModel.ScripID = Instr.ScripID;
                    parentQuickSplitModel.UserInstId = Instr.UserInstId;
                    parentQuickSplitModel.ScripCode = Instr.ScripCode;
                    parentQuickSplitModel.Account = Instr.Account;
                    parentQuickSplitModel.ZalvitroLTP = Instr.ParentLTPBSE;
                    parentQuickSplitModel.NseLTP = Instr.ParentLTPNSE;
                    ParentQuickSplitCollection.Add(parentQuickSplitModel);
                }

                // The total is recomputed once, after every row has been added.
                TotalValueChanged();

                // This local variable hides the static field of the same name, so the field is not
                // updated here.
                CommonFrontEnd.View.Institution.ParentQuickSplit mWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.ParentQuickSplit>().FirstOrDefault();

                // An open window is re-owned by the main window and brought forward. Otherwise a
                // new window is created, its saved location is applied, and it is shown.
                if (mWindow != null)
                {
                    mWindow.Owner = Application.Current.MainWindow;
                    mWindow.Show();
                    mWindow.Focus();
                }
                else
                {
                    mWindow = new CommonFrontEnd.View.Institution.ParentQuickSplit();
                    mWindow.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(mWindow);
                    mWindow.Activate();
                    mWindow.Show();
                }
            }
            catch (Exception ex)
            {
                // On any failure the half-built row list is emptied so the grid does not show a
                // partial selection.
                ExceptionUtility.LogError(ex);
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0)
                {
                    ParentQuickSplitCollection.Clear();
                }
            }
        }
        public void SubmitParentQuickSplit()
        {
            try
            {
                // Results from an earlier submit are discarded before validation starts.
                ValidSplits.Clear();
                InstitutionSplitInstructionViewModel _instiSplitInstr = new InstitutionSplitInstructionViewModel();
                // Rows are processed only when the grid has rows and a broker with a non-empty
                // name is selected. If a broker is set but there are no rows, neither branch runs
                // and nothing is shown.
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0 && SelectedBroker != null && SelectedBroker.BrokerName != null && SelectedBroker.BrokerName != string.Empty)
                {
                    // Only a dealer on an institution terminal gets the broker status check. If it
                    // fails, the submit returns before any row is validated.
                    if (Global.UtilityLoginDetails.GETInstance.IsInstTerminal && Global.UtilityLoginDetails.GETInstance.Role == UserType.InstDealer.ToString())
                    {
                        if (!InstitutionSplitInstructionViewModel.GetInstance.VerifySelectedBrokerStatus(SelectedBroker.BrokerName))
                            return;
                    }
                    for (int loopCount = 0; loopCount < ParentQuickSplitCollection.Count; loopCount++)
                    {
                        // Price validation starts as passed and quantity validation as not passed.
                        // A row with a blank ScripCode skips both checks, so it can never be
                        // accepted even without an error message.
                        bool conditionpriceValidated = true;
                        bool isQtyValidated = false;
                        ParentQuickSplitCollection[loopCount].InstructionStatus = string.Empty;
                        ErrorMessage = string.Empty;
                        // ErrorMessage was reset just before, so this block runs for every row.
                        if (string.IsNullOrEmpty(ErrorMessage))
                        {
                            if (string.IsNullOrEmpty(ParentQuickSplitCollection[loopCount].ConditionPrice))
                            {
                                ErrorMessage = "Please enter condition price";
                                ParentQuickSplitCollection[loopCount].InstructionStatus = ErrorMessage;
                            }
                            else
                            {
                                string errorMessage = string.Empty;
                                string priceTickBandID = string.Empty;
                                if (!string.IsNullOrWhiteSpace(ParentQuickSplitCollection[loopCount].ScripCode))
                                {
                                    // Returns whether the price passed and reports any message
                                    // through errorMessage. A message marks the row and blocks the
                                    // quantity check.
                                    conditionpriceValidated = Validations.ValidateInstitutionConditionPrice(ParentQuickSplitCollection[loopCount].ScripCode.ToString(), ParentQuickSplitCollection[loopCount].ConditionPrice, ref errorMessage, ref priceTickBandID, Title, ParentQuickSplitCollection[loopCount].ParentInstructionID, 0);
                                    if (!string.IsNullOrWhiteSpace(errorMessage))
                                    {
                                        ErrorMessage = errorMessage;
                                        ParentQuickSplitCollection[loopCount].InstructionStatus = ErrorMessage;
                                    }
                                }
                                if (string.IsNullOrEmpty(ErrorMessage))
                                {
                                    // Prices that pass are normalised to two decimals, for example
                                    // "250.5" becomes "250.50".
                                    ParentQuickSplitCollection[loopCount].ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(ParentQuickSplitCollection[loopCount].ConditionPrice));
                                }
                            }
                        }

                        if (string.IsNullOrEmpty(ErrorMessage))
                        {
                            string errorMessage = string.Empty;
                            string QtyVerificationDone = string.Empty;
                            if (!string.IsNullOrWhiteSpace(ParentQuickSplitCollection[loopCount].ScripCode))
                            {
                                // Returns whether the quantity passed and reports any message
                                // through errorMessage.
                                isQtyValidated = Validations.ValidateInstituteQuantity(ParentQuickSplitCollection[loopCount].ScripCode.ToString(), ParentQuickSplitCollection[loopCount].Quantity, false, Title, ParentQuickSplitCollection[loopCount].ParentInstructionID, 0, ref errorMessage, ref QtyVerificationDone);
                            }
                            // If the quantity check gave no message, the split quantity is also
                            // compared with the parent's pending quantity in
                            // ParentInstructionMemory. For example, a split of 600 against 500
                            // pending is rejected.
                            if (!string.IsNullOrWhiteSpace(errorMessage))
                            {
                                ErrorMessage = errorMessage;
                                ParentQuickSplitCollection[loopCount].InstructionStatus = ErrorMessage;
                            }
                            else if (Convert.ToInt64(ParentQuickSplitCollection[loopCount].Quantity) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[ParentQuickSplitCollection[loopCount].ParentInstructionID].PendingQuantity))
                            {
                                ErrorMessage = "Split Quantity should be less than or equal to Parent Pending Quantity";
                                ParentQuickSplitCollection[loopCount].InstructionStatus = ErrorMessage;
                            }
                        }

                        // A row is accepted only when it has no message and both validation flags
                        // are true.
                        if (string.IsNullOrEmpty(ErrorMessage) && conditionpriceValidated && isQtyValidated)
                        {
                            // If the split view model refuses a row, the loop stops. Rows after it
                            // are not checked, and rows already accepted stay in ValidSplits and
                            // are still submitted.
                            if (InstitutionSplitInstructionViewModel.GetInstance.ParentQuickSplitModelList(ParentQuickSplitCollection[loopCount]))
                                ValidSplits.Add(ParentQuickSplitCollection[loopCount]);
                            else break;
                        }
                    }
                    // The window is disabled while the split view model's submit runs. Nothing in
                    // this method enables it again.
                    if (ValidSplits != null && ValidSplits.Count > 0)
                    {
                        ParentQuickSplitEnable = false;
                        // The submitted flag is reset before each submit.
                        InstitutionSplitInstructionViewModel.GetInstance.IsSplitInstructionSubmited = false;
                        InstitutionSplitInstructionViewModel.GetInstance.SubmitParentQuickSplit();
                    }
                    else
                    {
                        // This branch runs only when no row was accepted, so the count here is
                        // every row in the grid.
                        MessageBox.Show("Failed to send " + ParentQuickSplitCollection.Count.ToString() + " instructions", "Information", MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        return;
                    }
                }
                else if (SelectedBroker == null || SelectedBroker.BrokerName == null || SelectedBroker.BrokerName == string.Empty)
                {
                    // This is reached only when the broker is missing or has an empty name.
                    MessageBox.Show("Please select a broker", "Error", MessageBoxButton.OK, MessageBoxImage.Hand);

                    return;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                // On failure the rows are cleared.
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0)
                {
                    ParentQuickSplitCollection.Clear();
                }
                // Nulling the name on the selected lookup object means the next submit asks for a
                // broker until one is chosen again.
                if (SelectedBroker != null && SelectedBroker.BrokerName != null)
                {
                    SelectedBroker.BrokerName = null;
                }
            }
        }

        /// <summary>
        /// The window is disabled while rows are removed and enabled again at the end.
        /// </summary>
        private void RemoveParentInstruction()
        {
            if (SelectedQuickSplitInstructionList != null && SelectedQuickSplitInstructionList.Count > 0)
            {
                ParentQuickSplitEnable = false;
                try
                {
                    // The selection is consumed from the front until it is empty. Each item is
                    // located in the grid with IndexOf, and an item that is not found is simply
                    // dropped from the selection.
                    while (SelectedQuickSplitInstructionList.Count > 0)
                    {
                        int indexInCollection = -1;

                        indexInCollection = ParentQuickSplitCollection.IndexOf(SelectedQuickSplitInstructionList[0]);
                        if (indexInCollection != -1)
                        {
                            ParentQuickSplitCollection.RemoveAt(indexInCollection);
                        }
                        SelectedQuickSplitInstructionList.RemoveAt(0);
                    }

                    // The total is recomputed only after every removal.
                    TotalValueChanged();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                    // The window is enabled again here and once more after the try block.
                    MessageBox.Show("Failed to remove some instructions from the Quick Spit list", "Error", MessageBoxButton.OK, MessageBoxImage.Hand);
                    ParentQuickSplitEnable = true;
                }
            }
            else
            {
                // This return skips the final enable, but nothing was disabled on this path.
                MessageBox.Show("please select instructions to remove", "Error", MessageBoxButton.OK, MessageBoxImage.Hand);
                return;
            }
            ParentQuickSplitEnable = true;
        }

        /// <summary>
        /// Fill BrokerList
        /// </summary>
        public void FillBrokerList()
        {
            // Each call rebuilds the list from scratch.
            BrokerNameList = new ObservableCollection<BrokerLookup>();

            try
            {
                // The empanelment key joins the digits of InstId and the member id. For example,
                // InstId 12 and member 345 give the text "12345", which becomes 12345.
                long key = 0;
                if (BrokerNameList != null && MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
                {
                    foreach (int usermemberId in MainWindowVM.GetInstance.MappedDealersTraders)
                    {
                        DealerTraderModel item = null;
                        // Traders are looked up only on an institution terminal. Otherwise item
                        // stays null and no broker is added for that id.
                        if (Global.UtilityLoginDetails.GETInstance.IsInstTerminal)
                        {
                            item = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.UserMemberId == usermemberId).FirstOrDefault();
                        }
                        // key is only rebuilt when a trader is found.
                        if (item != null)
                            key = Convert.ToInt64(Global.UtilityLoginDetails.GETInstance.InstId.ToString() + item.UserMemberId.ToString());
                        // Only traders with an entry in broker empanelment memory become
                        // selectable brokers.
                        if (item != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(key))
                        {

                            BrokerLookup broker = new BrokerLookup
                            {
                                BrokerId = item.UserMemberId,
                                BrokerName = item.InstituteName,
                                IsBrokerLoggedIn = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[key].LoginStatusCount > 0 ? "1" : "0"
                            };
                            if (!BrokerNameList.Contains(broker))
                            {
                                BrokerNameList.Add(broker);
                            }
                        }
                    }
                    // Brokers are sorted by name, and the sorted list is assigned through the
                    // property so the bound list refreshes.
                    BrokerNameList = new ObservableCollection<BrokerLookup>(BrokerNameList.OrderBy(x => x.BrokerName));
                }
            }
            catch (Exception ex)
            {
                // On failure the error is logged, and whatever brokers were added before it remain
                // in the list.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Total Value Changed
        /// </summary>
        public void TotalValueChanged()
        {
            if (ParentQuickSplitCollection != null)
            {
                // The displayed total is reset before summing, so it shows "0" if a conversion
                // below throws.
                this.TotalValueSum = "0";
                double TotalValueSum = 0;
                for (int loopCount = 0; loopCount < ParentQuickSplitCollection.Count; loopCount++)
                {
                    // Rows with an empty quantity or price are skipped. For example, rows of 100
                    // at 250.50 and 200 at 10 add up to 27050.
                    if (ParentQuickSplitCollection[loopCount].Quantity != string.Empty && ParentQuickSplitCollection[loopCount].ConditionPrice != string.Empty)
                    {
                        TotalValueSum += (Convert.ToDouble(ParentQuickSplitCollection[loopCount].Quantity) * Convert.ToDouble(ParentQuickSplitCollection[loopCount].ConditionPrice));
                    }
                }
                // Passing 1 as the quantity makes the formatter receive the summed value directly
                // as the price.
                this.TotalValueSum = CommonFunctions.GetValueInWords(1, Convert.ToDecimal(TotalValueSum));
            }
        }

        /// <summary>
        /// UpdateLimits
        /// </summary>
        public void UpdateLimits()
        {
            try
            {
                // Empanelment entries are matched to the selected broker by name. If several
                // match, the last one sets the fields. If none match, the fields keep their
                // earlier values.
                foreach (var item in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                {
                    if (SelectedBroker != null && !string.IsNullOrWhiteSpace(SelectedBroker.BrokerName) && Convert.ToString(SelectedBroker.BrokerName) == item.Value.BrokerName)
                    {
                        SetLimit = Convert.ToString(item.Value.ValueLimit);
                        // The utilised amount is divided by 10^7. For example, 25,000,000 becomes
                        // 2.5.
                        double utilisedValue = item.Value.UtilizedLimit / Math.Pow(10, 7);
                        // A utilised value of zero or less is shown as "0".
                        UtilisedLimit = utilisedValue > 0 ? CommonFunctions.GetValueInDecimal(utilisedValue, 2) : "0";
                        // The balance is ValueLimit times 100 minus the scaled utilised value. For
                        // example, a ValueLimit of 5 gives 500, and 500 - 2.5 leaves 497.5 to be
                        // formatted to two decimals.
                        long limit = item.Value.ValueLimit * 100;
                        BalanceLimit = CommonFunctions.GetValueInDecimal((limit - utilisedValue), 2);
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// Updateloginstatus for dealer terminal
        /// </summary>
        public void updateloginstatus(BrokerEmpanelmentModel BrokerEmpanelment)
        {
            BrokerLookup broker;
            // The key is built the same way as in FillBrokerList. It is built outside the try
            // block, so a failed conversion here is not caught.
            long key = Convert.ToInt64(Global.UtilityLoginDetails.GETInstance.InstId.ToString() + BrokerEmpanelment.BrokerId.ToString());
            try
            {
                // Nothing changes when the broker list is empty.
                if (BrokerNameList != null && BrokerNameList.Count > 0)
                {
                    // A fresh lookup is built with the current login state from empanelment
                    // memory. A failed lookup of key is logged by the catch below.
                    broker = new BrokerLookup
                    {
                        BrokerId = BrokerEmpanelment.BrokerId,
                        BrokerName = BrokerEmpanelment.BrokerName,
                        IsBrokerLoggedIn = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[key].LoginStatusCount > 0 ? "1" : "0"
                    };
                    for (int i = 0; i < BrokerNameList.Count; i++)
                    {
                        // Only the first broker with the same name is replaced. Replacing an item
                        // by index raises a change event so the bound list refreshes.
                        if (BrokerNameList[i].BrokerName == broker.BrokerName)
                        {
                            BrokerNameList[i] = broker;
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// CloseWindowsOnEscape_Click
        /// </summary>
        /// <param name="e"></param>
        void CloseWindowsOnEscape_Click(object e)
        {
            // The total is cleared, the open window is found again, and its location is saved
            // before the rows are cleared.
            TotalValueSum = string.Empty;
            mWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Institution.ParentQuickSplit>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(mWindow);
            ParentQuickSplitCollection.Clear();
            // Before the window is hidden, its owner is enabled again and brought back into focus.
            if (mWindow.Owner != null)
            {
                mWindow.Owner.IsEnabled = true;
                mWindow.Owner.Focus();
                mWindow.Owner.Activate();

            }
            // The window is hidden rather than closed, so AddIntoQuickSplitGrid can find it later
            // among the open windows and show it again.
            CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
            mWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Clears the status of each row whose price and quantity are not "0", so messages from an
        /// earlier submit go away once a broker is chosen. Rows with "0" keep their message.
        /// </summary>
        private void OnSelectedBrokerChanged()
        {
            try
            {
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0)
                {
                    foreach (ParentQuickSplitModel item in ParentQuickSplitCollection)
                    {
                        if (item.ConditionPrice != "0" && item.Quantity != "0")
                        {
                            item.InstructionStatus = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        #endregion Methods
    }
}
