/*
 * Changes the condition price of several split instructions at once from one window.
 * AddBulkChangeListInList takes the selected instructions, rejects a mix of scrips, copies the
 * modifiable ones into the static SplitBulkChangeCollection and shows the window through
 * OpenSellPriceQty. The submit command checks the typed price and remarks, validates the price per
 * row against the main window's split instruction memory, sets each row's Reply through
 * BulkSplitChangeErrorHandling, and hands rows with an empty Reply to the institution split view
 * model for one bulk submit. The rows, FilteredList and the window reference are static, so every
 * instance shares them; escape clears them and hides the window instead of closing it.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;


namespace CommonFrontEnd.ViewModel
{
    class SplitPriceBulkChangeVM : BaseViewModel
    {

        #region Properties
        public static SplitPriceBulkChangeVM instance;
        /// <summary>
        /// Created on first read with no locking; later reads return the same object.
        /// </summary>
        public static SplitPriceBulkChangeVM GetInstance { get { if (instance == null) { instance = new SplitPriceBulkChangeVM(); } return instance; } }
        /// <summary>
        /// Rows accepted by the last submit. It is cleared at the start of each load and each
        /// submit, and its count is reported in ReplyMessage after a successful submit.
        /// </summary>
        public static List<SplitBulkChangeModel> FilteredList = new List<SplitBulkChangeModel>();

        /// <summary>
        /// Reference to the price window, refreshed in the constructor and on escape. It is null
        /// when no such window exists, which the submit path handles with null-conditional calls.
        /// </summary>
        public static SplitPriceBulkChange instanceSellPrice = null;

        private static ObservableCollection<SplitBulkChangeModel> splitBulkChangeCollection = new ObservableCollection<SplitBulkChangeModel>();
        /// <summary>
        /// Static, so the setter raises the static change notification; load and escape clear the
        /// collection in place, so bound views keep the same object.
        /// </summary>
        public static ObservableCollection<SplitBulkChangeModel> SplitBulkChangeCollection
        {
            get { return splitBulkChangeCollection; }
            set
            {
                splitBulkChangeCollection = value;
                NotifyStaticPropertyChanged("SplitBulkChangeCollection");
            }
        }

        public Dictionary<int, MainInstructionModel> SplitInstructionMemory = new Dictionary<int, MainInstructionModel>();
        #endregion
       
        public SplitPriceBulkChangeVM()
        {
            // FirstOrDefault gives null when the view model is built before OpenSellPriceQty has
            // created the window.
            instanceSellPrice = Application.Current.Windows.OfType<SplitPriceBulkChange>().FirstOrDefault();
            // This title has no count yet; AddBulkChangeListInList sets it again with the number
            // of rows added.
            Title = Properties.Resources.SellPriceQtyTxt;
           
        }
       
        private RelayCommand closeWindowsOnEscape;
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return closeWindowsOnEscape ?? (closeWindowsOnEscape = new RelayCommand(CloseWindowsOnEscapeClicked));
            }
        }

        private RelayCommand bulkSplitChangeSubmit;
        public RelayCommand BulkSplitChangeSubmit
        {
            get
            {
                return bulkSplitChangeSubmit ?? (bulkSplitChangeSubmit = new RelayCommand(SubmitBulkSplitChangeCommand));
            }
        }
        #region binding Properties
        /// <summary>
        /// Kept as text: the submit checks that it is non-empty and has no leading or trailing dot,
        /// sends it to per-row price validation, and writes it unchanged into each accepted row's
        /// ConditionPrice.
        /// </summary>
        private string newPrice;
        public string NewPrice
        {
            get { return newPrice; }
            set { newPrice = value; NotifyPropertyChanged("NewPrice"); }
        }

        private string sPLITREMARKS;

        /// <summary>
        /// Required on submit, and copied into InternalRemarksForSplit of every accepted row.
        /// </summary>
        public string SPLITREMARKS
        {
            get { return sPLITREMARKS; }
            set { sPLITREMARKS = value; NotifyPropertyChanged("SPLITREMARKS"); }
        }

        private bool bulkSplitChangeSumbitEnable;
        /// <summary>
        /// Set true on each load, false while the bulk submit is handed over, and true again after
        /// it.
        /// </summary>
        public bool BulkSplitChangeSumbitEnable
        {
            get { return bulkSplitChangeSumbitEnable; }
            set { bulkSplitChangeSumbitEnable = value; NotifyPropertyChanged("BulkSplitChangeSumbitEnable"); }
        }

        private string replyMessage;
        /// <summary>
        /// Shared by the input checks and by the per-row error scan, so
        /// BulkSplitChangeErrorHandling leaves it holding the last row's outcome until the submit
        /// overwrites it with the modified count.
        /// </summary>
        public string ReplyMessage
        {
            get { return replyMessage; }
            set { replyMessage = value; NotifyPropertyChanged("ReplyMessage"); }
        }
        private string title;
        public string Title
        {
            get { return title; }
            set { title = value; NotifyPropertyChanged("Title"); }
        }

        #endregion

        #region bindingCommands

        /// <summary>
        /// Looks the window up again instead of trusting the cached field, saves its position,
        /// clears the rows and inputs, hands focus back to the owner and hides the window. A hidden
        /// window stays in Application.Current.Windows, so OpenSellPriceQty reuses it next time.
        /// </summary>
        private void CloseWindowsOnEscapeClicked(object o)
        {
            instanceSellPrice = Application.Current.Windows.OfType<SplitPriceBulkChange>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(instanceSellPrice);
            SplitBulkChangeCollection.Clear();
            NewPrice = string.Empty;
            SPLITREMARKS = string.Empty;
            if (instanceSellPrice.Owner != null)
            {
                instanceSellPrice.Owner.IsEnabled = true;
                instanceSellPrice.Owner.Focus();
                instanceSellPrice.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(instanceSellPrice?.Name);
            instanceSellPrice?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        /// <summary>
        /// Builds the rows for a new bulk change from the caller's selection and opens the window
        /// only when at least one row qualifies; Title then ends with the number of rows added.
        /// </summary>
        public void AddBulkChangeListInList(List<MainInstructionModel> list)
        {
            try
            {
                BulkSplitChangeSumbitEnable = true;
                FilteredList.Clear();
                if (SplitBulkChangeCollection != null)
                {
                    SplitBulkChangeCollection.Clear();
                }

                // j follows the foreach position, so list[j] is the current item; i counts the
                // rows added to the collection.
                int j = 0, i = 0; ;
                foreach (MainInstructionModel mIModel in list)
                {
                    // Every item must share the first item's ScripID. On the first mismatch the
                    // rows added so far are cleared and the loop stops, so the count is 0 and the
                    // window is not opened.
                    if (list[0].ScripID != list[j].ScripID)
                    {
                        MessageBox.Show(Properties.Resources.ScripDifferent, Properties.Resources.Alert, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        SplitBulkChangeCollection.Clear();
                        break;
                    }

                    // Only items that are active, deleted or in FE status are considered; any
                    // other item is skipped without a message.
                    if (mIModel.IsInstructionActive || mIModel.IsDeleted == true || mIModel.InstructionStatus == InstructionStatus.FE)
                    {
                        // Excludes statuses AR and R outright, Rejected with the Auth flag, and
                        // Accepted with the FirstMod flag. These go to ErrorMessageModify, which
                        // scans the whole list, not only this item.
                        if (!(mIModel.InstructionStatus == InstructionStatus.AR ||
                            (mIModel.InstructionStatus == InstructionStatus.Rejected && ((mIModel.AUDFlag == Properties.Resources.Auth))) ||
                            (mIModel.InstructionStatus == InstructionStatus.Accepted && ((mIModel.AUDFlag == Properties.Resources.FirstMod))) ||
                            (mIModel.InstructionStatus == InstructionStatus.R)))
                        {
                            SplitBulkChangeModel splitBulkChangeModel = new SplitBulkChangeModel();

                            // Remarks and Reply start empty; the submit fills them per row.
                            splitBulkChangeModel.InternalRemarksForSplit = string.Empty;
                            splitBulkChangeModel.Reply = string.Empty;
                            splitBulkChangeModel.IsDeleted = mIModel.IsDeleted;
                            splitBulkChangeModel.AUDFlag = mIModel.AUDFlag;
                            splitBulkChangeModel.BuyOrSell = mIModel.BuyOrSell;
                            splitBulkChangeModel.InstructionStatus = mIModel.InstructionStatus;
                            splitBulkChangeModel.ConditionPrice = mIModel.ConditionPrice;
                            // The row's Quantity comes from SplitQuantity, and BrokerName is
                            // filled from MemberName.
                            splitBulkChangeModel.Quantity = mIModel.SplitQuantity;
                            splitBulkChangeModel.ScripID = mIModel.ScripID;
                            splitBulkChangeModel.Account = mIModel.Account;
                            splitBulkChangeModel.SplitInstructionId = mIModel.SplitInstructionID;
                            splitBulkChangeModel.BrokerName = mIModel.MemberName;
                            splitBulkChangeModel.ParentInstructionID = mIModel.ParentInstructionID;
                            splitBulkChangeModel.MemberID = mIModel.MemberID;
                            splitBulkChangeModel.TraderID = mIModel.TraderID;
                            splitBulkChangeModel.MemberName = mIModel.MemberName;
                            splitBulkChangeModel.TraderName = mIModel.TraderName;
                            splitBulkChangeModel.DisclosedQuantity = mIModel.DisclosedQuantity;
                            splitBulkChangeModel.ScripCode = mIModel.ScripCode;
                            splitBulkChangeModel.Remarks = string.Empty;
                            splitBulkChangeModel.IsInstructionActive = mIModel.IsInstructionActive;
                            splitBulkChangeModel.Retention = mIModel.Retention;
                            splitBulkChangeModel.InstructionType = mIModel.InstructionType;
                            splitBulkChangeModel.PriceCondition = mIModel.PriceCondition;
                            SplitBulkChangeCollection.Add(splitBulkChangeModel);
                            i++;
                        }
                        else
                        {
                            ErrorMessageModify(list);
                        }
                    }
                    j++;

                }
                // Example: three items of one scrip, an active Accepted one without FirstMod, an
                // active AR one, and an inactive non-FE one that is not deleted. The first becomes
                // a row, the second calls ErrorMessageModify, the third is skipped, so i is 1, the
                // window opens and Title ends with 1.
                if (SplitBulkChangeCollection.Count != 0)
                {
                    OpenSellPriceQty();
                }
                Title = Properties.Resources.SellPriceQtyTxt + i.ToString();
            }
            catch (Exception ex)
            {
                // A failure during loading is logged and not rethrown, so any rows added before it
                // stay in the collection.
                ExceptionUtility.LogError(ex, -1, Properties.Resources.LogicalBulkException);

            }
        }

        /// <summary>
        /// Reuses a window that is already there, for instance one hidden by escape; otherwise it
        /// creates one and restores its saved location. In both cases the main window becomes the
        /// owner and the window is registered in the window dictionary, which escape undoes.
        /// </summary>
        private void OpenSellPriceQty()
        {
            SplitPriceBulkChange sellPriceQty = Application.Current.Windows.OfType<SplitPriceBulkChange>().FirstOrDefault();
            if (sellPriceQty != null)
            {
                sellPriceQty.Owner = Application.Current.MainWindow;
                sellPriceQty.Show();
                sellPriceQty.Focus();
            }
            else
            {
                sellPriceQty = new SplitPriceBulkChange();
                sellPriceQty.Owner = Application.Current.MainWindow;
                CommonFunctions.GetWindowsLocation(sellPriceQty);
                sellPriceQty.Activate();
                sellPriceQty.Show();
            }
            CommonFunctions.AddInWindowsDict(sellPriceQty);
        }

        /// <summary>
        /// Checks the shared inputs once, then each row. A price error on any row stops the whole
        /// submit, while rule failures only leave a Reply on that row and skip it. Accepted rows
        /// get the new price and remarks and are handed over one by one before a single bulk
        /// submit.
        /// </summary>
        private void SubmitBulkSplitChangeCommand(object o)
        {
            FilteredList.Clear();
            try
            {
                if (string.IsNullOrEmpty(NewPrice))
                {
                    ReplyMessage = Properties.Resources.EnterPriceError;
                    instanceSellPrice?.NewSellPriceTextBox.Focus();
                    return;
                }
                else if (NewPrice.StartsWith(".") || NewPrice.EndsWith("."))
                {
                    ReplyMessage = Properties.Resources.InputStructureError;
                    instanceSellPrice?.NewSellPriceTextBox.Focus();
                    return;
                }

                // Remarks are checked after the price, so when both are empty only the price
                // message shows.
                if (string.IsNullOrEmpty(SPLITREMARKS))
                {
                    CommonFunctions.MessageForInternalRemarksSplitInstruction();
                    instanceSellPrice?.txtSplitRemarks.Focus();
                    return;
                }

                for (int i = 0; i < SplitBulkChangeCollection.Count; i++)
                {
                    bool isSuccess = true;
                    string errorCheck = string.Empty;
                    string panicMode = string.Empty;

                    // The row's SplitInstructionId is looked up in the main window's
                    // SplitInstructionMemory. A missing key makes the Dictionary indexer throw,
                    // which the catch below logs, ending the submit. Rows whose stored ScripCode
                    // is blank skip price validation.
                    if (!string.IsNullOrWhiteSpace(MainWindowVM.GetInstance.SplitInstructionMemory[SplitBulkChangeCollection[i].SplitInstructionId].ScripCode))
                    {

                        // Validation uses the stored ScripCode and IDs, not the row's copies, with
                        // 'R' as the last argument; its message comes back in errorCheck, and
                        // panicMode is not read here.
                        isSuccess = Validations.ValidateInstitutionConditionPrice(MainWindowVM.GetInstance.SplitInstructionMemory[SplitBulkChangeCollection[i].SplitInstructionId].ScripCode, NewPrice, ref errorCheck, ref panicMode, Properties.Resources.SellPriceQtyTxt, MainWindowVM.GetInstance.SplitInstructionMemory[SplitBulkChangeCollection[i].SplitInstructionId].ParentInstructionID, MainWindowVM.GetInstance.SplitInstructionMemory[SplitBulkChangeCollection[i].SplitInstructionId].SplitInstructionID, 'R');

                        // The first row with a validation message ends the submit. Earlier rows
                        // already have the new price and were passed to Bulk_ConditionPrice_List,
                        // but SubmitBulkSplit is only reached after the loop.
                        if (!string.IsNullOrWhiteSpace(errorCheck))
                        {
                            ReplyMessage = errorCheck;
                            instanceSellPrice?.NewSellPriceTextBox.Focus();
                            return;
                        }
                        else if (isSuccess)
                        {
                            ReplyMessage = string.Empty;
                        }
                    }

                    // Inactive rows reach the collection only when they are deleted or FE; they
                    // get a fixed Reply and are never submitted.
                    if (!SplitBulkChangeCollection[i].IsInstructionActive)
                    {
                        SplitBulkChangeCollection[i].Reply = Properties.Resources.NotEnabledForModify;
                    }
                    else
                    {
                        // This recomputes Reply for every row in the collection, not only row i.
                        // Row i's Reply is read straight after. An FE block sets that row's Reply
                        // and the scan goes on to later rows.
                        BulkSplitChangeErrorHandling();
                        // An empty Reply means no rule matched, including statuses that have no
                        // case in the error scan.
                        if (SplitBulkChangeCollection[i].Reply == string.Empty)
                        {
                            SplitBulkChangeCollection[i].InternalRemarksForSplit = SPLITREMARKS;
                            SplitBulkChangeCollection[i].ConditionPrice = NewPrice;
                            // Rows are handed over one at a time here, and SubmitBulkSplit is
                            // called once after the loop.
                            InstitutionSplitInstructionViewModel.GetInstance.Bulk_ConditionPrice_List(SplitBulkChangeCollection[i]);
                            FilteredList.Add(SplitBulkChangeCollection[i]);
                        }
                    }
                }
                // When nothing is accepted, a message box is shown and the inputs and per-row
                // Replies are kept.
                if (FilteredList != null && FilteredList.Count > 0)
                {
                    // The button is disabled while SubmitBulkSplit runs and enabled again below;
                    // if the call throws, the catch logs it and the enable step is skipped.
                    BulkSplitChangeSumbitEnable = false;
                    InstitutionSplitInstructionViewModel.GetInstance.SubmitBulkSplit();
                }
                else
                {
                    MessageBox.Show(Properties.Resources.SellPriceQtyException, Properties.Resources.NothingToModify, MessageBoxButton.OK, MessageBoxImage.Hand);
                    return;
                }

                NewPrice = string.Empty;
                SPLITREMARKS = string.Empty;

                // Example: four rows, one inactive and three accepted, end with 3 appended to the
                // message.
                ReplyMessage = Properties.Resources.NoOfRecordsModifed + FilteredList.Count.ToString();
                BulkSplitChangeSumbitEnable = true;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Properties.Resources.LogicalBulkException);
            }

        }

        //Bulk Change Error Handling
        private void BulkSplitChangeErrorHandling()
        {
            // Sets Reply on every row from its status and AUDFlag, with ReplyMessage as scratch.
            // It is reset per row, so a row with no matching case gets an empty Reply, and the
            // property ends holding the last row's value.
            foreach (SplitBulkChangeModel sellPriceModel in SplitBulkChangeCollection)
            {
                ReplyMessage = string.Empty;
                // When bulk modify of FE is not allowed, this row gets the FE message as its
                // Reply and the scan moves on to the next row.
                if (sellPriceModel.InstructionStatus == InstructionStatus.FE && !InstitutionParentSplitInstructionViewModel.ButtonModifyValue)
                {
                    ReplyMessage = Properties.Resources.FENotEnabledForModify;
                    sellPriceModel.Reply = ReplyMessage;
                    continue;
                }
                // AR with Auth, Aud or FirstMod, Rejected with Auth, Accepted with FirstMod, and R
                // with Auth or FirstMod each produce a message; any other combination leaves Reply
                // empty.
                switch (sellPriceModel.InstructionStatus)
                {
                    case InstructionStatus.AR:
                        if (sellPriceModel.AUDFlag == Properties.Resources.Auth)
                        {
                            ReplyMessage = Properties.Resources.ErrorAuthModify;
                        }
                        else if (sellPriceModel.AUDFlag == Properties.Resources.Aud)
                        {
                            ReplyMessage = Properties.Resources.ErrorCancelModify;
                        }
                        else if (sellPriceModel.AUDFlag == Properties.Resources.FirstMod)
                        {
                            ReplyMessage = Properties.Resources.ErrorFirstModify;
                        }
                        break;
                    case InstructionStatus.Rejected:
                        if (sellPriceModel.AUDFlag == Properties.Resources.Auth)
                        {
                            ReplyMessage = Properties.Resources.ErrorRejectModify;
                        }
                        break;
                    case InstructionStatus.Accepted:
                        if (sellPriceModel.AUDFlag == Properties.Resources.FirstMod)
                        {
                            ReplyMessage = Properties.Resources.ErrorAcceptedModify;
                        }
                        break;
                    // For R with Auth both checks match, and the second replaces ErrorAuthModify
                    // with ErrorRejectModify, so that is the Reply the row keeps.
                    case InstructionStatus.R:
                        if (sellPriceModel.AUDFlag == Properties.Resources.Auth)
                        {
                            ReplyMessage = Properties.Resources.ErrorAuthModify;
                        }

                        if (sellPriceModel.AUDFlag == Properties.Resources.Auth)
                        {
                            ReplyMessage = Properties.Resources.ErrorRejectModify;
                        }
                        else if (sellPriceModel.AUDFlag == Properties.Resources.FirstMod)
                        {
                            ReplyMessage = Properties.Resources.ErrorFirstModify;
                        }

                        break;
                }
                sellPriceModel.Reply = ReplyMessage;
            }
        }

        /// <summary>
        /// Reports rule failures for the loaded list to this view model's ReplyMessage and to the
        /// parent split view model's ReplyMessage. It walks the whole list on each call, so the
        /// messages come from the last matching item, not from the item that triggered the call.
        /// </summary>
        private void ErrorMessageModify(List<MainInstructionModel> mainInstructionModelCollection)
        {
            foreach (MainInstructionModel mainInstructionModel in mainInstructionModelCollection)
            {
                // Only this view model's message is reset per item. The parent's keeps the last
                // message set, while this one can end empty when the last item matches no case.
                ReplyMessage = string.Empty;
                // An FE item with bulk modify disabled sets the FE message on both and ends the
                // scan at once, so later items are not examined.
                if (mainInstructionModel.InstructionStatus == InstructionStatus.FE && !InstitutionParentSplitInstructionViewModel.ButtonModifyValue)
                {
                    InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.FENotEnabledForModify;
                    ReplyMessage = Properties.Resources.FENotEnabledForModify;
                    return;
                }

                switch (mainInstructionModel.InstructionStatus)
                {
                    case InstructionStatus.AR:
                        if (mainInstructionModel.AUDFlag == Properties.Resources.Auth)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorAuthModify;
                            ReplyMessage = Properties.Resources.ErrorAuthModify;
                        }
                        else if (mainInstructionModel.AUDFlag == Properties.Resources.Aud)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorCancelModify;
                            ReplyMessage = Properties.Resources.ErrorCancelModify;
                        }
                        else if (mainInstructionModel.AUDFlag == Properties.Resources.FirstMod)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorFirstModify;
                            ReplyMessage = Properties.Resources.ErrorFirstModify;
                        }
                        break;
                    case InstructionStatus.Rejected:
                        if (mainInstructionModel.AUDFlag == Properties.Resources.Auth)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorRejectModify;
                            ReplyMessage = Properties.Resources.ErrorRejectModify;
                        }
                        break;
                    case InstructionStatus.Accepted:
                        if (mainInstructionModel.AUDFlag == Properties.Resources.FirstMod)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorAcceptedModify;
                            ReplyMessage = Properties.Resources.ErrorAcceptedModify;
                        }
                        break;
                    // For R the parent receives ErrorAuthModify in every matching branch, while
                    // this view model gets ErrorRejectModify for Auth and ErrorFirstModify for
                    // FirstMod; for example, R with FirstMod leaves the two messages different.
                    case InstructionStatus.R:
                        if (mainInstructionModel.AUDFlag == Properties.Resources.Auth)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorAuthModify;
                            ReplyMessage = Properties.Resources.ErrorAuthModify;
                        }
                        if (mainInstructionModel.AUDFlag == Properties.Resources.Auth)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorAuthModify;
                            ReplyMessage = Properties.Resources.ErrorRejectModify;
                        }
                        else if (mainInstructionModel.AUDFlag == Properties.Resources.FirstMod)
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = Properties.Resources.ErrorAuthModify;
                            ReplyMessage = Properties.Resources.ErrorFirstModify;
                        }
                        break;
                }
            }
        }
        #endregion
    }
}
