/*
 * Backs a bulk price-change window for split instructions. AddIntoSplitGrid copies the eligible
 * selected instructions into the static SplitBulkChangeCollection and opens or reuses the window.
 * BulkSubmit then checks the new price and remarks, validates each row against the instruction
 * data held by MainWindowVM, and hands the accepted rows to InstitutionSplitInstructionViewModel.
 * modify and ValidateSplitSelected turn an instruction's status and AUDFlag into a block message,
 * written to the row's Reply or to ReplyMessage. The row lists are static, so every instance and
 * the window's bindings share the same rows. AddIntoSplitGrid has to fill the grid before a submit
 * has anything to send, and the Escape handler empties it again and hides the window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    class SplitPriceBulkChangeVM : BaseViewModel
    {
        /* Instance creation */
        public static SplitPriceBulkChangeVM _getInstance;
        /// <summary>
        /// Created on first access. The constructor looks up a SplitPriceBulkChange window that is
        /// already open, so mWindow stays null if no such window exists at that moment.
        /// </summary>
        public static SplitPriceBulkChangeVM GetInstance
        {
            get
            {
                if (_getInstance == null)
                    _getInstance = new SplitPriceBulkChangeVM();

                return _getInstance;
            }
        }

        /// <summary>
        /// Static, so the bindings and both entry points share one list. The code empties it with
        /// Clear rather than replacing it, so bindings keep the same instance. Assigning a new
        /// collection raises the static change notification instead.
        /// </summary>
        private static ObservableCollection<SplitBulkChangeModel> _SplitBulkChangeCollection = new ObservableCollection<SplitBulkChangeModel>();
        public static ObservableCollection<SplitBulkChangeModel> SplitBulkChangeCollection
        {
            get { return _SplitBulkChangeCollection; }
            set
            {
                _SplitBulkChangeCollection = value;
                NotifyStaticPropertyChanged("SplitBulkChangeCollection");
            }
        }

        /// <summary>
        /// Rows from the latest BulkSubmit that passed the price, logged-off and status checks.
        /// AddIntoSplitGrid and BulkSubmit both clear it at the start, and its count goes into the
        /// success message.
        /// </summary>
        public static List<SplitBulkChangeModel> ValidBulkSplits = new List<SplitBulkChangeModel>();

        private RelayCommand _CloseWindowsOnEscape;
        private RelayCommand _BulkSplitChangeSubmit;
        private string _newPrice;
        private string _SPLITREMARKS;
        private bool _BulkSplitChangeSumbitEnable;
        private string _replyMessage;
        private string _title;

        /* Dictionary of split instructions by id */
        public Dictionary<int, MainInstructionModel> SplitInstructionMemory = new Dictionary<int, MainInstructionModel>();
        /// <summary>
        /// Refreshed only in the constructor and in the Escape handler. BulkSubmit reaches it
        /// through ?., so its focus calls are skipped while it is null.
        /// </summary>
        public static View.Institution.SplitPriceBulkChange mWindow = null;

        public SplitPriceBulkChangeVM()
        {
            mWindow = Application.Current.Windows.OfType<View.Institution.SplitPriceBulkChange>().FirstOrDefault();
            Title = "Bulk Price Change";
        }

        /// <summary>
        /// Close window when pressed Esc button
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // The command is built once and cached. The handler ignores the parameter and
                // looks the window up again itself.
                return _CloseWindowsOnEscape ?? (_CloseWindowsOnEscape = new RelayCommand(e => CloseWindowsOnEscape_Click(e)));
            }
        }

        /// <summary>
        /// Split Bulk Change - Submit button
        /// </summary>
        public RelayCommand BulkSplitChangeSubmit
        {
            get
            {
                // Built once. The parameter is ignored, because BulkSubmit reads NewPrice,
                // SPLITREMARKS and the shared rows directly.
                return _BulkSplitChangeSubmit ?? (_BulkSplitChangeSubmit = new RelayCommand(e => BulkSubmit()));
            }
        }


        /// <summary>
        /// New Price in Bulk Change Window
        /// </summary>
        public string NewPrice
        {
            get { return _newPrice; }
            set
            {
                _newPrice = value;
                NotifyPropertyChanged("NewPrice");
            }
        }

        /// <summary>
        /// Split Remarks Property.
        /// </summary>
        public string SPLITREMARKS
        {
            get { return _SPLITREMARKS; }
            set
            {
                _SPLITREMARKS = value;
                NotifyPropertyChanged("SPLITREMARKS");
            }
        }

        /// <summary>
        /// Bulk Value Button - Enable/Disable
        /// </summary>
        public bool BulkSplitChangeSumbitEnable
        {
            get
            {
                return _BulkSplitChangeSumbitEnable;
            }
            set
            {
                _BulkSplitChangeSumbitEnable = value;
                NotifyPropertyChanged("BulkSplitChangeSumbitEnable");
            }
        }


        /// <summary>
        /// Bulk window - Reply Message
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
        /// Bulk chnage window title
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
        /// Clearing collection and window close if clicked Esc key.
        /// </summary>
        private void CloseWindowsOnEscape_Click(object e)
        {
            // The window is looked up again here because the cached reference may have been taken
            // before the window existed.
            mWindow = Application.Current.Windows.OfType<View.Institution.SplitPriceBulkChange>().FirstOrDefault();

            /*saving the location of the window on close*/
            CommonFunctions.SetWindowsLocation(mWindow);

            // Rows and inputs are cleared before hiding, so a reopened window does not show the
            // previous batch, price or remarks.
            SplitBulkChangeCollection.Clear();
            NewPrice = string.Empty;
            SPLITREMARKS = string.Empty;
            // The owner is re-enabled and given focus. The window is then only hidden, not closed,
            // so OpenBulkChangeWindow can find this same instance and show it again.
            if (mWindow.Owner != null)
            {
                mWindow.Owner.IsEnabled = true;
                mWindow.Owner.Focus();
                mWindow.Owner.Activate();
            }
            /*removing the dictionary if clicked on Esc key.*/
            CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
            mWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Parent instruction checkbox if checked add into collection.
        /// </summary>
        /// <param name="SelectedParentInstructionList"></param>
        public void AddIntoSplitGrid(List<MainInstructionModel> SelectedParentInstructionList)
        {
            try
            {
                // The submit button is enabled and both row lists are emptied first, so each call
                // rebuilds the grid from this selection alone.
                BulkSplitChangeSumbitEnable = true;
                ValidBulkSplits.Clear();
                if (SplitBulkChangeCollection != null)
                    SplitBulkChangeCollection.Clear();
                /*Validation of same Scrip ID*/
                int k = 0;
                int ongoingSplitQty = 0;
                foreach (var eachInstructionObject in SelectedParentInstructionList)
                {
                    // k follows the position of eachInstructionObject, so each row's ScripID is
                    // compared with the first row's. On the first mismatch the rows already added
                    // are removed and the loop stops. The empty collection then keeps the window
                    // from opening, while Title is still set from ongoingSplitQty.
                    if (SelectedParentInstructionList[0].ScripID != SelectedParentInstructionList[k].ScripID)
                    {

                        System.Windows.MessageBox.Show("Please select same Scrip ID.", "Info", MessageBoxButton.OK, MessageBoxImage.Information);
                        SplitBulkChangeCollection.Clear();
                        break;
                    }

                    // The else below belongs to the inner if. A row that is neither active,
                    // deleted nor fully executed is skipped with no message. A row that passes
                    // this test but fails the status filter triggers ValidateSplitSelected.
                    // Example: an active row with status Rejected and AUDFlag "A" fails the
                    // filter, but with AUDFlag "U" it is added.
                    if (eachInstructionObject.IsInstructionActive || eachInstructionObject.IsDeleted || eachInstructionObject.InstructionStatus == InstructionStatus.FE)
                        /*If Instruction status is not deleted*/
                        /*If Instruction status is not reject and audflag is not approve*/
                        if ((eachInstructionObject.InstructionStatus != InstructionStatus.Deleted)
                        && (eachInstructionObject.InstructionStatus != InstructionStatus.Rejected || eachInstructionObject.AUDFlag != "A")
                        && (eachInstructionObject.InstructionStatus != InstructionStatus.Accepted || eachInstructionObject.AUDFlag != "D")
                        && (eachInstructionObject.InstructionStatus != InstructionStatus.R))
                        {
                            SplitBulkChangeModel splitBulkChange = new SplitBulkChangeModel();
                            splitBulkChange.InternalRemarksForSplit = string.Empty;
                            splitBulkChange.Reply = string.Empty;
                            splitBulkChange.IsDeleted = eachInstructionObject.IsDeleted;
                            splitBulkChange.AUDFlag = eachInstructionObject.AUDFlag;
                            splitBulkChange.BuyOrSell = eachInstructionObject.BuyOrSell;
                            splitBulkChange.InstructionStatus = eachInstructionObject.InstructionStatus;
                            splitBulkChange.ConditionPrice = eachInstructionObject.ConditionPrice;
                            splitBulkChange.Quantity = eachInstructionObject.SplitQuantity;
                            splitBulkChange.ScripID = eachInstructionObject.ScripID;
                            splitBulkChange.Account = eachInstructionObject.Account;
                            splitBulkChange.SplitInstructionId = eachInstructionObject.SplitInstructionID;
                            splitBulkChange.BrokerName = eachInstructionObject.MemberName; //for institution terminal Broker is Member
                            splitBulkChange.ParentInstructionID = eachInstructionObject.ParentInstructionID;
                            splitBulkChange.MemberID = eachInstructionObject.MemberID;
                            splitBulkChange.TraderID = eachInstructionObject.TraderID;
                            splitBulkChange.MemberName = eachInstructionObject.MemberName;
                            splitBulkChange.TraderName = eachInstructionObject.TraderName;
                            splitBulkChange.DisclosedQuantity = eachInstructionObject.DisclosedQuantity;
                            splitBulkChange.ScripCode = eachInstructionObject.ScripCode;
                            splitBulkChange.Remarks = string.Empty;
                            splitBulkChange.IsInstructionActive = eachInstructionObject.IsInstructionActive;
                            splitBulkChange.Retention = eachInstructionObject.Retention;
                            splitBulkChange.InstructionType = eachInstructionObject.InstructionType;
                            splitBulkChange.PriceCondition = eachInstructionObject.PriceCondition;
                            // ongoingSplitQty counts added rows, not their Quantity. Three added
                            // rows give a title ending in "Count: 3".
                            SplitBulkChangeCollection.Add(splitBulkChange);
                            /*Count the selected order count*/
                            ongoingSplitQty++;
                        }


                        else
                        {
                            // Each call scans the whole selection, not only this row. ReplyMessage
                            // therefore ends with the result for the last instruction in the list,
                            // unless an FE instruction without permission stops the scan earlier.
                            ValidateSplitSelected(SelectedParentInstructionList);
                        }

                    k++;//Increament
                }

                /*Open the window only if Buy Sell collection has some rows*/
                if (SplitBulkChangeCollection.Count != 0)
                {
                    OpenBulkChangeWindow();
                }

                Title = "Split Price Change - Count: " + ongoingSplitQty.ToString();

            }

            catch (Exception ex)
            {
                // Any exception is logged and swallowed. The grid keeps whatever rows were added
                // before it, and the window is not opened.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Open Bluk change window
        /// </summary>
        private void OpenBulkChangeWindow()
        {
            // An open or hidden instance is reused. Application.Current.Windows also lists hidden
            // windows, which is how the instance hidden by the Escape handler is found again.
            var OpenWindow = Application.Current.Windows.OfType<View.Institution.SplitPriceBulkChange>().FirstOrDefault();

            if (OpenWindow != null)
            {
                OpenWindow.Owner = System.Windows.Application.Current.MainWindow;
                OpenWindow.Show();
                OpenWindow.Focus();
            }
            else
            {
                // A new window has its saved location restored before Show. The reuse path above
                // keeps the position the window already has.
                OpenWindow = new View.Institution.SplitPriceBulkChange();
                OpenWindow.Owner = System.Windows.Application.Current.MainWindow;
                /*for showing the main window location always*/
                CommonFunctions.GetWindowsLocation(OpenWindow);
                OpenWindow.Activate();
                OpenWindow.Show();
            }

            /*adding the open window into the key value pair dictionary*/
            CommonFunctions.AddInWindowsDict(OpenWindow);
        }

        /// <summary>
        /// Validation based on buy or sell commmand submission.
        /// </summary>
        private void BulkSubmit()
        {
            // Cleared before validation, so the submitted list and the success count reflect only
            // this attempt.
            ValidBulkSplits.Clear();
            try
            {
                // The checks run in order: price present, price format, remarks present. The first
                // failure sets a message, focuses the matching box and ends the submit before any
                // row is touched. The dot test rejects values such as ".5" or "12." and leaves all
                // other format checks to ValidateInstitutionConditionPrice.
                if (string.IsNullOrEmpty(NewPrice))
                {
                    ReplyMessage = "Please select Price Condition.";
                    mWindow?.TextBoxConditionPrice.Focus();
                    return;
                }
                else if (NewPrice.StartsWith(".") || NewPrice.EndsWith("."))
                {
                    ReplyMessage = "Enter Valid Price";
                    mWindow?.TextBoxConditionPrice.Focus();
                    return;
                }
                else
                {
                    if (string.IsNullOrEmpty(SPLITREMARKS))
                    {
                        CommonFunctions.MessageForInternalRemarksSplitInstruction();
                        mWindow?.Split_Remarks.Focus();
                        return;
                    }
                    else
                    {
                        // Each row goes through price validation against the instruction held in
                        // MainWindowVM's SplitInstructionMemory, then the logged-off check, then
                        // the status check in modify. A SplitInstructionId missing from that
                        // dictionary makes the indexer throw KeyNotFoundException. The catch below
                        // logs it, and nothing is submitted.
                        for (int i = 0; i < SplitPriceBulkChangeVM.SplitBulkChangeCollection.Count; i++)
                        {
                            // Condition Price Validation
                            bool value = true;
                            string replyMsg = string.Empty;
                            string noteMsg = string.Empty;
                            // A row with a blank scrip code skips price validation and goes
                            // straight to the logged-off and status checks.
                            if (!string.IsNullOrWhiteSpace(MainWindowVM.GetInstance.SplitInstructionMemory[SplitPriceBulkChangeVM.SplitBulkChangeCollection[i].SplitInstructionId].ScripCode))
                            {
                                // A non-empty replyMsg ends the whole submit at this row. Earlier
                                // rows have already been passed to Bulk_ConditionPrice_List and
                                // added to ValidBulkSplits, but SubmitBulkSplit is not reached.
                                value = Validations.ValidateInstitutionConditionPrice(MainWindowVM.GetInstance.SplitInstructionMemory[SplitPriceBulkChangeVM.SplitBulkChangeCollection[i].SplitInstructionId].ScripCode, NewPrice, ref replyMsg, ref noteMsg, "SplitPriceBulkChange", MainWindowVM.GetInstance.SplitInstructionMemory[SplitPriceBulkChangeVM.SplitBulkChangeCollection[i].SplitInstructionId].ParentInstructionID, MainWindowVM.GetInstance.SplitInstructionMemory[SplitPriceBulkChangeVM.SplitBulkChangeCollection[i].SplitInstructionId].SplitInstructionID, 'R');
                                if (!string.IsNullOrWhiteSpace(replyMsg))
                                {
                                    ReplyMessage = replyMsg;
                                    mWindow?.TextBoxConditionPrice.Focus();
                                    return;
                                }
                                else
                                {
                                    if (value)
                                    {
                                        ReplyMessage = string.Empty;
                                    }
                                }
                            }

                            /*Instruction is logged off*/
                            if (!SplitBulkChangeCollection[i].IsInstructionActive)
                            {
                                // A logged-off row gets this reply and is left out of
                                // ValidBulkSplits.
                                SplitBulkChangeCollection[i].Reply = "Trader logged off";
                            }
                            else
                            {
                                // modify recomputes Reply for every row in the grid on each pass,
                                // and only this row's result is read afterwards. An empty Reply
                                // means no status rule blocked the row.
                                modify();
                                if (SplitBulkChangeCollection[i].Reply == string.Empty)
                                {
                                    // The price and remarks are written onto the shared row before
                                    // it is handed on, so the grid shows the new values and
                                    // Bulk_ConditionPrice_List receives them.
                                    SplitBulkChangeCollection[i].InternalRemarksForSplit = SPLITREMARKS; //Database remarks changed
                                    SplitBulkChangeCollection[i].ConditionPrice = NewPrice;
                                    InstitutionSplitInstructionViewModel.GetInstance.Bulk_ConditionPrice_List(SplitBulkChangeCollection[i]);
                                    ValidBulkSplits.Add(SplitBulkChangeCollection[i]);
                                }
                            }
                        }


                    }

                }

                if (ValidBulkSplits != null && ValidBulkSplits.Count > 0)
                {
                    // The button is disabled while SubmitBulkSplit runs and re-enabled below,
                    // after the inputs have been cleared.
                    BulkSplitChangeSumbitEnable = false;
                    InstitutionSplitInstructionViewModel.GetInstance.SubmitBulkSplit();
                }
                else
                {
                    // With no valid rows, the price, remarks and button state are left as they
                    // were, so the user can correct them and submit again.
                    System.Windows.MessageBox.Show("No valid split instruction to submit", "Error", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand);
                    return;
                }


                NewPrice = string.Empty;
                SPLITREMARKS = string.Empty;
                // Example: four rows, two of them logged off and the other two unblocked, give
                // "Successfully Submitted : 2".
                ReplyMessage = "Successfully Submitted : " + ValidBulkSplits.Count;
                BulkSplitChangeSumbitEnable = true;

            }

            catch (Exception ex)
            {
                // Exceptions are only logged. The button and inputs keep whatever state they had
                // when the exception was thrown.
                ExceptionUtility.LogError(ex);
            }

        }

        /// <summary>
        /// Split modification restriction.
        /// </summary>
        private void modify()
        {
            // Sets each row's Reply to the block message for its status and flag, or to empty if
            // nothing blocks it. An FE row without admin permission gets the admin message as its
            // Reply, and the scan goes on to later rows.
            foreach (SplitBulkChangeModel edit in SplitBulkChangeCollection)
            {
                // ReplyMessage is reset for each row, so after the loop it holds the last row's
                // result. ButtonModifyValue is a static flag read from
                // InstitutionParentSplitInstructionViewModel.
                ReplyMessage = string.Empty;
                if (edit.InstructionStatus == InstructionStatus.FE && !InstitutionParentSplitInstructionViewModel.ButtonModifyValue)
                {
                    ReplyMessage = "Modification of a fully executed instruction is not allowed by your Admin.";
                    edit.Reply = ReplyMessage;
                    continue;
                }
                // Any status and flag pair not listed leaves ReplyMessage empty, and the row
                // passes. Example: AR with AUDFlag "U" is blocked with the update-response text,
                // while Accepted with AUDFlag "A" passes.
                switch (edit.InstructionStatus)
                {

                    case InstructionStatus.AR:
                        if (edit.AUDFlag == "A")
                        {
                            ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                        }
                        else if (edit.AUDFlag == "U")
                        {
                            ReplyMessage = "Instruction in Awaiting Update Response state. Cannot modify.";
                        }
                        else if (edit.AUDFlag == "D")
                        {
                            ReplyMessage = "Instruction in Awaiting Delete Response state. Cannot modify.";
                        }
                        break;
                    case InstructionStatus.Rejected:
                        if (edit.AUDFlag == "A")
                        {
                            ReplyMessage = "Instruction already rejected. Cannot modify.";
                        }
                        break;
                    case InstructionStatus.Accepted:
                        if (edit.AUDFlag == "D")
                        {
                            ReplyMessage = "Instruction already deleted. Cannot modify.";
                        }
                        break;
                    case InstructionStatus.R:
                        if (edit.AUDFlag == "A")
                        {
                            ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                        }
                        // Both ifs test "A", so an R row with flag "A" ends with the recalled
                        // text, because the second assignment replaces the first.
                        if (edit.AUDFlag == "A")
                        {
                            ReplyMessage = "Instruction Already Recalled. Cannot modify.";
                        }
                        else if (edit.AUDFlag == "D")
                        {
                            ReplyMessage = "Instruction in Awaiting Delete Response state. Cannot modify.";
                        }
                        break;

                }

                edit.Reply = ReplyMessage;
            }

        }

        /// <summary>
        /// Validate selection
        /// </summary>
        private void ValidateSplitSelected(List<MainInstructionModel> SelectedParentInstructionList)
        {
            // Every block message is written both here and to
            // InstitutionParentSplitInstructionViewModel's ReplyMessage. Only this view model's
            // message is reset for each instruction. The parent's message therefore keeps the last
            // one set by any instruction, while this one ends with the last instruction's own
            // result.
            foreach (var Edit in SelectedParentInstructionList)
            {
                ReplyMessage = string.Empty;
                // An FE instruction without modify permission ends the scan at once and leaves the
                // admin message in both places.
                if (Edit.InstructionStatus == InstructionStatus.FE && !InstitutionParentSplitInstructionViewModel.ButtonModifyValue)
                {
                    InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Modification of a fully executed instruction is not allowed by your Admin.";
                    ReplyMessage = "Modification of a fully executed instruction is not allowed by your Admin.";
                    return;
                }
                switch (Edit.InstructionStatus)
                {

                    case InstructionStatus.AR:
                        if (Edit.AUDFlag == "A")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                            ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                        }
                        else if (Edit.AUDFlag == "U")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction in Awaiting Update Response state. Cannot modify.";
                            ReplyMessage = "Instruction in Awaiting Update Response state. Cannot modify.";
                        }
                        else if (Edit.AUDFlag == "D")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction in Awaiting Delete Response state. Cannot modify.";
                            ReplyMessage = "Instruction in Awaiting Delete Response state. Cannot modify.";
                        }
                        break;
                    case InstructionStatus.Rejected:
                        if (Edit.AUDFlag == "A")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction already rejected. Cannot modify.";
                            ReplyMessage = "Instruction already rejected. Cannot modify.";
                        }
                        break;
                    case InstructionStatus.Accepted:
                        if (Edit.AUDFlag == "D")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction already deleted. Cannot modify.";
                            ReplyMessage = "Instruction already deleted. Cannot modify.";
                        }
                        break;
                    // For R instructions the parent view model always receives the
                    // awaiting-response text. This view model's message ends as the recalled text
                    // for "A" or the awaiting-delete text for "D".
                    case InstructionStatus.R:
                        if (Edit.AUDFlag == "A")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                            ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                        }
                        if (Edit.AUDFlag == "A")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                            ReplyMessage = "Instruction Already Recalled. Cannot modify.";
                        }
                        else if (Edit.AUDFlag == "D")
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = "Instruction in Awaiting Response state. Cannot modify.";
                            ReplyMessage = "Instruction in Awaiting Delete Response state. Cannot modify.";
                        }
                        break;

                }
            }

        }
    }
}
