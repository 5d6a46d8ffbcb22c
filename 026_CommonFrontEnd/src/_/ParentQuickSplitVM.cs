/*
 * Drives the quick-split window for parent instructions. ShowParentQuickSplit turns chosen parent
 * instructions into ParentQuickSplitModel rows in a static collection and shows the window.
 * Choosing a broker refreshes the limit figures and clears row statuses. SubmitQuickSplit
 * validates each row's price and quantity, passes each valid row to
 * InstitutionSplitInstructionViewModel.GetInstance, then submits the accepted rows together. The
 * rows, the submitted list and the window reference are static and shared. Broker entries come
 * from MainWindowVM's mapped dealers, trader memory and broker empanelment memory, keyed by the
 * institution id joined to the broker id.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace 슥
{
    internal class ParentQuickSplitVM : BaseViewModel
    {
        /// <summary>
        /// Public and static; GetInstance fills it on first access.
        /// </summary>
        public static ParentQuickSplitVM _getinstance;
        private ObservableCollection<BrokerLookup> _brokerNameList;
        private BrokerLookup _selectedBroker;
        private bool _isEnableDealer;
        private string _totalValueSum;
        private string _setLimit;
        private string _utilisedLimit;
        private string _balanceLimit;
        private RelayCommand _submitCommand;
        private RelayCommand _removeCommand;
        private RelayCommand _closeWindowsOnEscape;
        private string _validationMessage = string.Empty;
        /// <summary>
        /// Rows selected in the view; RemoveSelectedInstructions empties it as it removes them.
        /// </summary>
        private List<ParentQuickSplitModel> _selectedQuickSplitInstructionList = new List<ParentQuickSplitModel>();
        private string _title = b.wn.싽싆();
        /// <summary>
        /// Set false while a remove runs and after rows are handed off for submission.
        /// RemoveSelectedInstructions sets it back to true when it finishes.
        /// </summary>
        private bool _parentQuickSplitEnable = true;

        /// <summary>
        /// Looked up at construction and again on close; it can be null if no ParentQuickSplit
        /// window is open.
        /// </summary>
        public static ParentQuickSplit ParentQuickSplitWindow = null;
        /// <summary>
        /// Cleared at the start of every submit, then holds only the rows from that attempt that
        /// passed validation and were accepted.
        /// </summary>
        public static List<ParentQuickSplitModel> SubmittedQuickSplitList = new List<ParentQuickSplitModel>();
        /// <summary>
        /// Shared by every instance and created empty, so count checks work before any rows are
        /// shown.
        /// </summary>
        private static ObservableCollection<ParentQuickSplitModel> _parentQuickSplitCollection = new ObservableCollection<ParentQuickSplitModel>();

        public static ParentQuickSplitVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new ParentQuickSplitVM();
                }
                return _getinstance;
            }
        }

        public static ObservableCollection<ParentQuickSplitModel> ParentQuickSplitCollection
        {
            get { return _parentQuickSplitCollection; }
            set
            {
                _parentQuickSplitCollection = value;
                NotifyStaticPropertyChanged(b.wn.쌏쌍());
            }
        }

        public ObservableCollection<BrokerLookup> BrokerNameList
        {
            get { return _brokerNameList; }
            set
            {
                _brokerNameList = value;
                NotifyPropertyChanged(b.wn.쌏싼());
            }
        }

        public List<ParentQuickSplitModel> SelectedQuickSplitInstructionList
        {
            get { return _selectedQuickSplitInstructionList; }
            set { _selectedQuickSplitInstructionList = value; }
        }

        public BrokerLookup SelectedBroker
        {
            get { return _selectedBroker; }
            set
            {
                // After notifying, changing the broker recomputes the limits for that broker, then
                // clears statuses on rows that have both a price and a quantity.
                _selectedBroker = value;
                NotifyPropertyChanged(b.wn.쌂싀());
                UpdateBrokerLimits();
                ClearInstructionStatus();
            }
        }

        public bool IsEnableDealer
        {
            get { return _isEnableDealer; }
            set
            {
                _isEnableDealer = value;
                NotifyPropertyChanged(b.wn.싄싀());
            }
        }

        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                NotifyPropertyChanged(b.wn.싏싻());
            }
        }

        public string TotalValueSum
        {
            get { return _totalValueSum; }
            set
            {
                _totalValueSum = value;
                NotifyPropertyChanged(b.wn.쌏스());
            }
        }

        public bool ParentQuickSplitEnable
        {
            get { return _parentQuickSplitEnable; }
            set
            {
                _parentQuickSplitEnable = value;
                NotifyPropertyChanged(b.wn.쌏슸());
            }
        }

        public string SetLimit
        {
            get { return _setLimit; }
            set
            {
                _setLimit = value;
                NotifyPropertyChanged(b.wn.싞싲());
            }
        }

        public string UtilisedLimit
        {
            get { return _utilisedLimit; }
            set
            {
                _utilisedLimit = value;
                NotifyPropertyChanged(b.wn.싞싄());
            }
        }

        public string BalanceLimit
        {
            get { return _balanceLimit; }
            set
            {
                _balanceLimit = value;
                NotifyPropertyChanged(b.wn.싞쌏());
            }
        }

        public ParentQuickSplitVM()
        {
            // The window may not exist yet, so this reference can be null until CloseWindow looks
            // it up again.
            ParentQuickSplitWindow = Application.Current.Windows.OfType<ParentQuickSplit>().FirstOrDefault();
            BrokerNameList = new ObservableCollection<BrokerLookup>();
            LoadBrokerNames();
        }

        public RelayCommand SubmitCommand
        {
            get { return _submitCommand ?? (_submitCommand = new RelayCommand(Submit)); }
        }

        public RelayCommand RemoveCommand
        {
            get { return _removeCommand ?? (_removeCommand = new RelayCommand(Remove)); }
        }

        public RelayCommand CloseWindowsOnEscape
        {
            get { return _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new RelayCommand(CloseOnEscape)); }
        }

        public void ShowParentQuickSplit(List<ParentInstructionModel> instructions)
        {
            // Old rows are cleared first, so each call shows only the instructions passed in.
            if (ParentQuickSplitCollection.Count > 0)
            {
                ParentQuickSplitCollection.Clear();
            }
            try
            {
                foreach (ParentInstructionModel instruction in instructions)
                {
                    ParentQuickSplitModel model = new ParentQuickSplitModel();
                    model.BuyOrSell = instruction.BuyOrSell;
                    model.InstructionStatus = string.Empty;
                    model.ConditionPrice = instruction.ConditionPrice;
                    model.ParentInstructionID = instruction.ParentInstructionID;
                    // The split quantity defaults to the parent's pending quantity, not its
                    // original quantity. An empty or non-numeric quantity or price makes the
                    // conversion below throw. The catch then logs the error and empties the
                    // collection, and the window is not shown.
                    model.Quantity = instruction.PendingQuantity;
                    model.TotalValue = CommonFunctions.GetValueInWords(Convert.ToInt64(model.Quantity), Convert.ToDecimal(model.ConditionPrice));
                    model.ScripID = instruction.ScripID;
                    model.UserInstId = instruction.UserInstId;
                    model.ScripCode = instruction.ScripCode;
                    model.Account = instruction.Account;
                    model.ZalvitroLTP = instruction.ParentLTPBSE;
                    model.NseLTP = instruction.ParentLTPNSE;
                    ParentQuickSplitCollection.Add(model);
                }
                // The total is computed once, after every row is added.
                CalculateTotalValue();

                // An open window is reused. Otherwise a new one gets its saved location applied
                // before it is shown; in both cases the main window becomes its owner.
                ParentQuickSplit window = Application.Current.Windows.OfType<ParentQuickSplit>().FirstOrDefault();
                if (window != null)
                {
                    window.Owner = Application.Current.MainWindow;
                    window.Show();
                    window.Focus();
                }
                else
                {
                    window = new ParentQuickSplit();
                    window.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(window);
                    window.Activate();
                    window.Show();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0)
                {
                    ParentQuickSplitCollection.Clear();
                }
            }
        }

        public void SubmitQuickSplit()
        {
            try
            {
                // Cleared first, so this list reflects only the current attempt.
                SubmittedQuickSplitList.Clear();
                InstitutionSplitInstructionViewModel splitViewModel = new InstitutionSplitInstructionViewModel();
                // Validation needs at least one row and a named broker. If the broker name is
                // missing, a message is shown. If a broker is set but there are no rows, the
                // method does nothing.
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0 && SelectedBroker != null && !string.IsNullOrEmpty(SelectedBroker.BrokerName))
                {
                    // Only an institution terminal user in the InstDealer role has the broker's
                    // status verified. A failed check ends the submit before any row is validated.
                    if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role == UserType.InstDealer.ToString())
                    {
                        if (!InstitutionSplitInstructionViewModel.GetInstance.VerifySelectedBrokerStatus(SelectedBroker.BrokerName))
                            return;
                    }

                    for (int n = 0; n < ParentQuickSplitCollection.Count; n++)
                    {
                        ParentQuickSplitModel item = ParentQuickSplitCollection[n];
                        // isPriceValid starts true, so a row with a blank ScripCode skips the
                        // price check. isQuantityValid starts false, and the quantity check also
                        // needs a ScripCode, so such a row is never submitted.
                        bool isPriceValid = true;
                        bool isQuantityValid = false;
                        // Status and _validationMessage are reset per row, so a message from an
                        // earlier row does not carry over.
                        item.InstructionStatus = string.Empty;
                        _validationMessage = string.Empty;

                        if (string.IsNullOrEmpty(item.ConditionPrice))
                        {
                            isPriceValid = false;
                            _validationMessage = b.wn.쌏쌟();
                            item.InstructionStatus = _validationMessage;
                        }
                        else
                        {
                            string priceError = string.Empty;
                            string priceInfo = string.Empty;
                            if (!string.IsNullOrWhiteSpace(item.ScripCode))
                            {
                                isPriceValid = Validations.ValidateInstitutionConditionPrice(item.ScripCode.ToString(), item.ConditionPrice, ref priceError, ref priceInfo, Title, item.ParentInstructionID, 0, 'R');
                                if (!string.IsNullOrWhiteSpace(priceError))
                                {
                                    _validationMessage = priceError;
                                    item.InstructionStatus = _validationMessage;
                                }
                            }
                            if (string.IsNullOrEmpty(_validationMessage))
                            {
                                // Once the price passes, it is rewritten through string.Format, so
                                // the submitted value has one consistent format.
                                item.ConditionPrice = string.Format(b.wn.싧쌃(), Convert.ToDouble(item.ConditionPrice));
                            }
                        }

                        if (string.IsNullOrEmpty(_validationMessage))
                        {
                            string quantityError = string.Empty;
                            string quantityInfo = string.Empty;
                            if (!string.IsNullOrWhiteSpace(item.ScripCode))
                            {
                                isQuantityValid = Validations.ValidateInstituteQuantity(item.ScripCode.ToString(), item.Quantity, false, Title, item.ParentInstructionID, 0, ref quantityError, ref quantityInfo);
                            }
                            if (!string.IsNullOrWhiteSpace(quantityError))
                            {
                                _validationMessage = quantityError;
                                item.InstructionStatus = _validationMessage;
                            }
                            else if (Convert.ToInt64(item.Quantity) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[item.ParentInstructionID].PendingQuantity))
                            {
                                _validationMessage = b.wn.싵싎();
                                item.InstructionStatus = _validationMessage;
                            }
                        }

                        // A row is submitted only if no message was set and both checks returned
                        // true.
                        if (string.IsNullOrEmpty(_validationMessage) & isPriceValid & isQuantityValid)
                        {
                            // If the split view model refuses a row, the loop stops and later rows
                            // are not processed. Rows already accepted stay in
                            // SubmittedQuickSplitList and are still submitted below.
                            if (!InstitutionSplitInstructionViewModel.GetInstance.ParentQuickSplitModelList(item))
                            {
                                break;
                            }
                            SubmittedQuickSplitList.Add(item);
                        }
                    }

                    if (SubmittedQuickSplitList != null && SubmittedQuickSplitList.Count > 0)
                    {
                        // With at least one accepted row, the controls flag is cleared and
                        // IsSplitInstructionSubmited is reset. SubmitParentQuickSplit then sends
                        // the accepted rows together.
                        ParentQuickSplitEnable = false;
                        InstitutionSplitInstructionViewModel.GetInstance.IsSplitInstructionSubmited = false;
                        InstitutionSplitInstructionViewModel.GetInstance.SubmitParentQuickSplit();
                    }
                    else
                    {
                        // No row was accepted; the message includes the total number of rows in
                        // the grid.
                        MessageBox.Show(b.wn.싵싿() + ParentQuickSplitCollection.Count.ToString() + b.wn.싵쌜(), b.wn.슻쌢(), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        return;
                    }
                }
                else if (string.IsNullOrEmpty(SelectedBroker?.BrokerName))
                {
                    MessageBox.Show(b.wn.쌏싌(), b.wn.싧싘(), MessageBoxButton.OK, MessageBoxImage.Hand);
                    return;
                }
            }
            catch (Exception ex)
            {
                // On any exception, the rows are cleared and BrokerName is nulled on the selected
                // BrokerLookup object. The next submit then takes the missing-broker branch until
                // a broker is chosen again.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0)
                {
                    ParentQuickSplitCollection.Clear();
                }
                if (SelectedBroker != null && SelectedBroker.BrokerName != null)
                {
                    SelectedBroker.BrokerName = null;
                }
            }
        }

        private void RemoveSelectedInstructions()
        {
            if (SelectedQuickSplitInstructionList != null && SelectedQuickSplitInstructionList.Count > 0)
            {
                ParentQuickSplitEnable = false;
                try
                {
                    // Works from the head of the selection list. Each selected item is removed
                    // from the grid if it is present, then dropped from the selection, so the
                    // selection always ends empty.
                    while (SelectedQuickSplitInstructionList.Count > 0)
                    {
                        int index = ParentQuickSplitCollection.IndexOf(SelectedQuickSplitInstructionList[0]);
                        if (index != -1)
                        {
                            ParentQuickSplitCollection.RemoveAt(index);
                        }
                        SelectedQuickSplitInstructionList.RemoveAt(0);
                    }
                    // The total is recomputed over the remaining rows.
                    CalculateTotalValue();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, b.wn.슱());
                    MessageBox.Show(b.wn.쌏싫(), b.wn.싧싘(), MessageBoxButton.OK, MessageBoxImage.Hand);
                    ParentQuickSplitEnable = true;
                }
            }
            else
            {
                // Nothing is selected, so a message is shown and the flag is left untouched.
                MessageBox.Show(b.wn.쌏십(), b.wn.싧싘(), MessageBoxButton.OK, MessageBoxImage.Hand);
                return;
            }
            // Reached after a successful removal; the catch block has already restored the flag on
            // failure.
            ParentQuickSplitEnable = true;
        }

        public void LoadBrokerNames()
        {
            // The list is rebuilt from scratch on every call. Dealers are looked up only on an
            // institution terminal; otherwise every dealer is skipped and the list stays empty.
            BrokerNameList = new ObservableCollection<BrokerLookup>();
            try
            {
                long brokerKey = 0L;
                if (BrokerNameList != null && MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
                {
                    foreach (int dealerTraderId in MainWindowVM.GetInstance.MappedDealersTraders)
                    {
                        DealerTraderModel dealer = null;
                        if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            dealer = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.UserMemberId == dealerTraderId).FirstOrDefault();
                        }
                        if (dealer == null)
                            continue;
                        // The key is the institution id and the member id joined as strings and
                        // then parsed. For example, InstId 12 and member 345 give 12345. Only
                        // brokers found under that key in the empanelment memory are added.
                        brokerKey = Convert.ToInt64(CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.InstId.ToString() + dealer.UserMemberId.ToString());
                        if (dealer != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(brokerKey))
                        {
                            BrokerLookup broker = new BrokerLookup
                            {
                                BrokerId = dealer.UserMemberId,
                                BrokerName = dealer.InstituteName,
                                IsBrokerLoggedIn = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[brokerKey].LoginStatusCount > 0 ? b.wn.싧쌏() : b.wn.쌋쌀()
                            };
                            // The duplicate check relies on BrokerLookup's equality.
                            if (!BrokerNameList.Contains(broker))
                            {
                                BrokerNameList.Add(broker);
                            }
                        }
                    }
                    // The sorted result is a new collection, so the setter raises change
                    // notification for the reordered list.
                    BrokerNameList = new ObservableCollection<BrokerLookup>(BrokerNameList.OrderBy(x => x.BrokerName));
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }

        public void CalculateTotalValue()
        {
            if (ParentQuickSplitCollection != null)
            {
                TotalValueSum = b.wn.쌋쌀();
                double total = 0d;
                for (int i = 0; i < ParentQuickSplitCollection.Count; i++)
                {
                    if (ParentQuickSplitCollection[i].Quantity != string.Empty && ParentQuickSplitCollection[i].ConditionPrice != string.Empty)
                    {
                        // For example, rows of 100 at 25.5 and 40 at 10 sum to 2550 + 400 = 2950.
                        // A non-numeric value throws to the caller, since this method has no
                        // catch.
                        total += Convert.ToDouble(ParentQuickSplitCollection[i].Quantity) * Convert.ToDouble(ParentQuickSplitCollection[i].ConditionPrice);
                    }
                }
                // The sum is passed as the price with a quantity of one, so GetValueInWords
                // receives the total itself.
                TotalValueSum = CommonFunctions.GetValueInWords(decimal.One, Convert.ToDecimal(total));
            }
        }

        public void UpdateBrokerLimits()
        {
            try
            {
                // Every empanelment entry is scanned and matched by broker name, so if several
                // entries share a name the last one wins. If none matches, the three limit
                // properties keep their previous values.
                foreach (KeyValuePair<long, BrokerEmpanelmentModel> entry in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                {
                    if (SelectedBroker != null && !string.IsNullOrWhiteSpace(SelectedBroker.BrokerName) && Convert.ToString(SelectedBroker.BrokerName) == entry.Value.BrokerName)
                    {
                        SetLimit = Convert.ToString(entry.Value.ValueLimit);
                        // Integer division by 10^7: a UtilizedLimit of 250,000,000 gives 25.
                        // Anything below 10,000,000 gives 0, which takes the fallback string
                        // below.
                        long utilised = entry.Value.UtilizedLimit / (long)Math.Pow(10d, 7d);
                        UtilisedLimit = utilised > 0L ? CommonFunctions.슥((double)utilised, 2) : b.wn.쌋쌀();
                        // Balance is ValueLimit × 100 minus the scaled utilised value. For
                        // example, ValueLimit 5 and utilised 25 give 500 − 25 = 475.
                        long valueLimit = entry.Value.ValueLimit * 100L;
                        BalanceLimit = CommonFunctions.슥((double)(valueLimit - utilised), 2);
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }

        public void UpdateBrokerLoginStatus(BrokerEmpanelmentModel empanelment)
        {
            BrokerLookup broker;
            // The key is built the same way as in LoadBrokerNames. If the key is missing from the
            // empanelment memory, the lookup below throws and the error is only logged.
            long brokerKey = Convert.ToInt64(CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.InstId.ToString() + empanelment.BrokerId.ToString());
            try
            {
                if (BrokerNameList != null && BrokerNameList.Count > 0)
                {
                    broker = new BrokerLookup
                    {
                        BrokerId = empanelment.BrokerId,
                        BrokerName = empanelment.BrokerName,
                        IsBrokerLoggedIn = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[brokerKey].LoginStatusCount > 0 ? b.wn.싧쌏() : b.wn.쌋쌀()
                    };
                    // The first entry with the same name is replaced by a new object rather than
                    // edited in place, so the collection raises a replace notification. Nothing
                    // changes when the list is empty.
                    for (int n = 0; n < BrokerNameList.Count; n++)
                    {
                        if (BrokerNameList[n].BrokerName == broker.BrokerName)
                        {
                            BrokerNameList[n] = broker;
                            break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }

        private void CloseWindow(object parameter)
        {
            // The total and the rows are cleared before hiding, so a reopened window starts empty.
            // The rest follows the same hide sequence as the details window.
            TotalValueSum = string.Empty;
            ParentQuickSplitWindow = Application.Current.Windows.OfType<ParentQuickSplit>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(ParentQuickSplitWindow);
            ParentQuickSplitCollection.Clear();
            if (ParentQuickSplitWindow.Owner != null)
            {
                ParentQuickSplitWindow.Owner.IsEnabled = true;
                ParentQuickSplitWindow.Owner.Focus();
                ParentQuickSplitWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(ParentQuickSplitWindow?.Name);
            ParentQuickSplitWindow?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        private void ClearInstructionStatus()
        {
            try
            {
                if (ParentQuickSplitCollection != null && ParentQuickSplitCollection.Count > 0)
                {
                    foreach (ParentQuickSplitModel item in ParentQuickSplitCollection)
                    {
                        // Only rows whose price and quantity both differ from the value of
                        // b.wn.쌋쌀() have their status cleared.
                        if (item.ConditionPrice != b.wn.쌋쌀() && item.Quantity != b.wn.쌋쌀())
                        {
                            item.InstructionStatus = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }

        /// <summary>
        /// These adapters let RelayCommand call the methods; the parameter is passed on only to
        /// CloseWindow, which ignores it.
        /// </summary>
        private void Submit(object parameter) => SubmitQuickSplit();

        private void Remove(object parameter) => RemoveSelectedInstructions();

        private void CloseOnEscape(object parameter) => CloseWindow(parameter);
    }
}
