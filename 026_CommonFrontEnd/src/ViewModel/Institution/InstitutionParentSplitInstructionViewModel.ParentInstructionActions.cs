/*
 * Implements the parent and split instruction actions of an institution screen: create a split for
 * one parent, quick-split several parents, clear the filters, modify a parent or a split, and
 * delete a parent with its splits. Most handlers first clear ReplyMessage, run
 * CommonFunctions.IsDealerActiveOrSuspend(Title) and reset the four log-context fields. They then
 * apply guard checks in a fixed order, and each failed check shows a message box or sets
 * ReplyMessage and writes an entry to the institution error log. Passing requests either open or
 * reuse a view window and hand ids to that view's singleton view model, or send delete requests.
 * The handlers share the selected instruction properties and the ParentInstructionMemory and
 * SplitInstructionMemory dictionaries held by MainWindowVM.GetInstance.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// Opens the split instruction view in create mode for exactly one selected parent. The
        /// guards run in this order: created from trader side, dealer mismatch, deleted, fully
        /// traded and zero pending, and the first one that fails ends the method.
        /// </summary>
        private void NewParentInstruction()
        {
            // Cleared before the dealer check, so an earlier reply does not stay on screen even
            // when that check fails and nothing else runs.
            ReplyMessage = string.Empty;
            if (CommonFunctions.IsDealerActiveOrSuspend(Title))
            {
                // str_dealerID, InstType, BuySellType and str_scripType are only used here as
                // columns of the error log entry. Resetting them keeps context text from a
                // previous action out of this action's log line.
                str_dealerID = string.Empty;
                InstType = string.Empty;
                BuySellType = string.Empty;
                str_scripType = string.Empty;

                // Both conditions must hold. A current row with two or more rows selected, or no
                // current row, falls through to the select-only-one message.
                if (SelectedParentInstruction != null && SelectedParentInstructionList.Count == 1)
                {
                    // When the helper reports the parent as created from the trader side, this
                    // method returns without showing a message of its own.
                    if (CommonFunctions.CheckInstructionFromTraderside(SelectedParentInstruction.CreatedMemberBy))
                    {
                        return;
                    }
                    // Only the dealer stored as the parent's InstTrader may split it, compared
                    // against the logged-in DealerId in SharedVariables.
                    if (SharedVariables.GETInstance.DealerId != SelectedParentInstruction.InstTrader)
                    {
                        System.Windows.MessageBox.Show(ConstantMessages.ChiefDealer + ConstantMessages.InstructionCreation, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                        return;
                    }
                    if (SelectedParentInstruction.IsDeleted)
                    {
                        // The text is picked by comparing the InstructionStatusNew string with the
                        // name of InstructionStatus.MD. Any other status gets the trade-side
                        // square-off text.
                        string deletedStatus = SelectedParentInstruction.InstructionStatusNew ==
                                               InstructionStatus.MD.ToString()
                                                   ? ConstantMessages.DeleteMessage.ChiefDealerSquareOff
                                                   : ConstantMessages.DeleteMessage.TaradeSideSquareOff;
                        MessageBox.Show(deletedStatus, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                        // str_dealerID is reused as a free-text log column, here carrying the
                        // parent id, e.g. "Parent Instruction Id - 1042".
                        str_dealerID = $"Parent Instruction Id - " + SelectedParentInstruction.ParentInstructionID.ToString();
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                           LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.DeleteMessage.TaradeSideSquareOff,
                           SelectedParentInstruction.ParentInstructionID, 0);
                        return;

                    }
                    // Quantity equal to TradedQuantity means the parent is fully traded. For
                    // example 500 against 500 stops here, while 500 against 300 goes on to the
                    // pending check.
                    if (Convert.ToInt64(SelectedParentInstruction.Quantity) == SelectedParentInstruction.TradedQuantity)
                    {
                        MessageBox.Show(ConstantMessages.InstructionDonePleaseCreate, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                        str_dealerID = "Quantity : " + SelectedParentInstruction.Quantity;
                        BuySellType = "Traded Quantity : " + SelectedParentInstruction.TradedQuantity.ToString();
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                            LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.InstructionDonePleaseCreate,
                            SelectedParentInstruction.ParentInstructionID, 0);
                        return;
                    }
                    // Zero pending quantity blocks the split even when the parent is not fully
                    // traded, e.g. Quantity 500, TradedQuantity 300, PendingQuantity 0.
                    if (Convert.ToInt64(SelectedParentInstruction.PendingQuantity) == 0)
                    {
                        System.Windows.MessageBox.Show(ConstantMessages.ParentInstructionPendingQuantity);
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                            LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.ParentInstructionPendingQuantity,
                            SelectedParentInstruction.ParentInstructionID, 0);
                        return;
                    }

                    // An already open split view is reused, so at most one instance is created
                    // from here. A new window is positioned through GetWindowsLocation before it
                    // is shown.
                    var window = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
                    if (window != null)
                    {
                        window.Owner = Application.Current.MainWindow;
                        window.Show();
                        window.Focus();
                    }
                    else
                    {
                        window = new InstitutionSplitInstructionView();
                        window.Owner = Application.Current.MainWindow;
                        CommonFunctions.GetWindowsLocation(window);
                        window.Activate();
                        window.Show();
                    }

                    // Runs for both the reused and the new window.
                    CommonFunctions.AddInWindowsDict(window);
                    // The singleton view model is configured after the window is shown: create
                    // mode, the parent id as a string, and split id 0. ModifySplitInstruction sets
                    // update mode and a real split id instead.
                    InstitutionSplitInstructionViewModel.GetInstance.IsUpdateSplitInstruction = false;
                    InstitutionSplitInstructionViewModel.GetInstance.SelectedParentInstructionId = SelectedParentInstruction.ParentInstructionID.ToString();
                    InstitutionSplitInstructionViewModel.GetInstance.SelectedSplitInstructionId = 0;
                }

                else

                {
                    // Reached for zero selected rows, more than one selected row, or no current
                    // parent.
                    MessageBox.Show(ConstantMessages.SelectOnlyOneInstruction, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                }
            }
        }

        /// <summary>
        /// Validates every selected parent with the same guards as NewParentInstruction before the
        /// selection is passed to the quick split grid. Unlike the single-row handlers, any number
        /// of rows above zero is accepted.
        /// </summary>
        private void QuickSplit_Click(object obj)
        {
            var window = Application.Current.Windows.OfType<ParentQuickSplit>().FirstOrDefault();
            window = new ParentQuickSplit();
            window.Owner = Application.Current.MainWindow;
            CommonFunctions.GetWindowsLocation(window);
            ReplyMessage = string.Empty;
            if (CommonFunctions.IsDealerActiveOrSuspend(Title))
            {
                // One or more rows are required; a null list takes the same path as an empty one.
                if (SelectedParentInstructionList != null && SelectedParentInstructionList.Count > 0)
                {
                    foreach (ParentInstructionModel instructionModel in SelectedParentInstructionList)
                    {
                        // Reset on each pass, so log context written for one instruction is not
                        // carried into the entry of the next.
                        str_dealerID = string.Empty;
                        InstType = string.Empty;
                        BuySellType = string.Empty;
                        str_scripType = string.Empty;

                        // Null entries in the selection are skipped. They are still handed on to
                        // AddIntoQuickSplitGrid.
                        if (instructionModel != null)
                        {
                            // The first instruction that fails any guard ends the whole method. No
                            // instruction is then added to the quick split grid, including those
                            // that already passed.
                            if (CommonFunctions.CheckInstructionFromTraderside(instructionModel.CreatedMemberBy))
                            {
                                return;
                            }
                            if (SharedVariables.GETInstance.DealerId != instructionModel.InstTrader)
                            {
                                MessageBox.Show(ConstantMessages.ChiefDealer + ConstantMessages.InstructionCreation, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                                return;
                            }
                            if (instructionModel.IsDeleted)
                            {
                                string deletedStatus =
                                    instructionModel.InstructionStatusNew ==
                                    InstructionStatus.MD.ToString()
                                        ? ConstantMessages.DeleteMessage.ChiefDealerSquareOff
                                        : ConstantMessages.DeleteMessage.TaradeSideSquareOff;
                                MessageBox.Show(deletedStatus, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                                str_dealerID = $"Parent Instruction Id - " + instructionModel.ParentInstructionID.ToString();
                                CommonFunctions.WriteIntoInstitueErrorLogFile(
                                   LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.DeleteMessage.TaradeSideSquareOff,
                                   instructionModel.ParentInstructionID, 0);
                                return;
                            }
                            // Fully traded means Quantity equals TradedQuantity, the same test
                            // used for a single parent.
                            if (Convert.ToInt64(instructionModel.Quantity) == instructionModel.TradedQuantity)
                            {
                                MessageBox.Show(ConstantMessages.InstructionDonePleaseCreate, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                                str_dealerID = "Quantity : " + instructionModel.Quantity;
                                BuySellType = "Traded Quantity : " + instructionModel.TradedQuantity.ToString();
                                CommonFunctions.WriteIntoInstitueErrorLogFile(
                                    LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.InstructionDonePleaseCreate,
                                    instructionModel.ParentInstructionID, 0);
                                return;
                            }
                            if (Convert.ToInt64(instructionModel.PendingQuantity) == 0)
                            {
                                // Unlike the single-parent handler, this message box carries the
                                // institution title and stop icon.
                                MessageBox.Show(ConstantMessages.ParentInstructionPendingQuantity, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                                CommonFunctions.WriteIntoInstitueErrorLogFile(
                                    LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.ParentInstructionPendingQuantity,
                                    instructionModel.ParentInstructionID, 0);
                                return;
                            }
                        }
                    }

                    // Reached only after every non-null entry has passed all guards, and the full
                    // selection list is passed on unchanged.
                    ParentQuickSplitVM.GetInstance.AddIntoQuickSplitGrid(SelectedParentInstructionList);


                }

                else

                {
                    // Shown when the selection list is null or holds no rows.
                    MessageBox.Show(ConstantMessages.PleaseSelectAtleastOneInstruction, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                }
            }
        }

        /// <summary>
        /// Empties the four filter and search text properties. Selection, ReplyMessage and the
        /// log-context fields are left untouched.
        /// </summary>
        private void ClearAll()
        {
            BuySell = string.Empty;
            FilterTxtDealer = string.Empty;
            ScripTextbox = string.Empty;
            AccountNameTextBox = string.Empty;
        }

        /// <summary>
        /// Opens the parent instruction view for exactly one selected parent. Unlike creation,
        /// there is no check that the current dealer owns the parent, and a fully traded parent can
        /// still be opened after a Yes confirmation.
        /// </summary>
        private void ModifyParentInstruction()
        {
            ReplyMessage = string.Empty;
            if (CommonFunctions.IsDealerActiveOrSuspend(Title))
            {
                str_dealerID = string.Empty;
                InstType = string.Empty;
                BuySellType = string.Empty;
                str_scripType = string.Empty;
                if (SelectedParentInstruction != null && SelectedParentInstructionList.Count == 1)
                {

                    if (CommonFunctions.CheckInstructionFromTraderside(SelectedParentInstruction.CreatedMemberBy))
                    {
                        return;
                    }
                    // For a parent not marked MD the trade-side deleted text is used, and the log
                    // records exactly the text that was shown.
                    if (SelectedParentInstruction.IsDeleted)
                    {
                        string deletedStatus =
                            SelectedParentInstruction.InstructionStatusNew == InstructionStatus.MD.ToString()
                                ? ConstantMessages.DeleteMessage.ChiefDealerSquareOff
                                : ConstantMessages.DeleteMessage.TradeSideDeletedSquareOff;


                        MessageBox.Show(deletedStatus, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                       LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, deletedStatus,
                       SelectedParentInstruction.ParentInstructionID, 0);
                        return;

                    }
                    // Case-insensitive substring test on the status text, so "Fully Executed"
                    // matches. It is skipped when ButtonModifyValue is true, and it reports
                    // through ReplyMessage rather than a message box.
                    if (SelectedParentInstruction.InstructionStatus.ToLower().Contains("fully executed") && !ButtonModifyValue)
                    {
                        ReplyMessage = ConstantMessages.InstructionIsDonePleaseContinue;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                           LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                           SelectedParentInstruction.ParentInstructionID, 0);
                        return;
                    }
                    // Full trade is also detected from the quantities, which covers parents whose
                    // status text does not contain the phrase or when ButtonModifyValue bypassed
                    // the previous check.
                    if (Convert.ToInt64(SelectedParentInstruction.Quantity) == SelectedParentInstruction.TradedQuantity)
                    {

                        // Users with the salesperson role get an information box and cannot
                        // continue to the modify window.
                        if (SharedVariables.GETInstance.NewRole == SharedVariables.Role.SALESPERSON)
                        {
                            string salesPersonRead = ConstantMessages.InstructionDonePleaseView;
                            MessageBox.Show(salesPersonRead, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK);
                            CommonFunctions.WriteIntoInstitueErrorLogFile(
                            LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, salesPersonRead,
                            SelectedParentInstruction.ParentInstructionID, 0);
                            return;
                        }

                        // For other roles the log entry is written before the question is asked,
                        // so a Yes answer also leaves a log line. No stops here, while Yes opens
                        // the window despite the full trade.
                        string readOrCreate = ConstantMessages.InstructionDonePleaseContinue;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                          LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, readOrCreate,
                          SelectedParentInstruction.ParentInstructionID, 0);
                        MessageBoxResult result =
                            MessageBox.Show(readOrCreate, ConstantMessages.StaticPIModels.StaticModifyParentInstruction,
                                MessageBoxButton.YesNo);
                        if (result == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                    // The parent view is reused if already open, otherwise created, positioned and
                    // shown, following the same pattern as the split view.
                    var window = Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
                    if (window != null)
                    {
                        window.Owner = Application.Current.MainWindow;
                        window.Show();
                        window.Focus();
                    }
                    else
                    {
                        window = new InstitutionParentInstructionView();
                        window.Owner = Application.Current.MainWindow;
                        CommonFunctions.GetWindowsLocation(window);
                        window.Activate();
                        window.Show();
                    }
                    CommonFunctions.AddInWindowsDict(window);
                    // Set after the window is shown, and passed as the numeric id, unlike the
                    // string id given to the split view model.
                    InstitutionParentInstructionViewModel.GetInstance.SelectedParentInstructionId = SelectedParentInstruction.ParentInstructionID;
                }
                else

                {
                    MessageBox.Show(ConstantMessages.SelectOnlyOneInstruction, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                }
            }

        }

        /// <summary>
        /// Deletes one parent: it checks the selection, asks for confirmation and rejects full
        /// trades. It then blocks the delete if any split is in AR state, marks the parent deleted,
        /// sends delete requests for qualifying splits, and finally sends the parent delete with a
        /// summed deleted quantity.
        /// </summary>
        private void DeleteParentInstruction()
        {
            ReplyMessage = string.Empty;

            // This null check runs before the dealer check, so a missing selection is reported
            // even for a dealer who would fail that check.
            if (SelectedParentInstruction == null)
            {
                MessageBox.Show(ConstantMessages.SelectAnInstruction, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }

            if (CommonFunctions.IsDealerActiveOrSuspend(Title))
            {
                str_dealerID = string.Empty;
                InstType = string.Empty;
                BuySellType = string.Empty;
                str_scripType = string.Empty;
                // Holds the sum of SplitDeletedQuantity over this parent's splits that are
                // Accepted with flag I, and is sent with the parent delete request.
                long totalDeletedQuantity = 0;

                // The current row is already known to be non-null here, so the selection count of
                // exactly one is what decides this branch.
                if (SelectedParentInstruction != null && SelectedParentInstructionList.Count == 1)
                {

                    if (CommonFunctions.CheckInstructionFromTraderside(SelectedParentInstruction.CreatedMemberBy))
                    {
                        return;
                    }
                    if (SelectedParentInstruction.IsDeleted)
                    {
                        string deletedStatus =
                            SelectedParentInstruction.InstructionStatusNew == InstructionStatus.MD.ToString()
                                ? ConstantMessages.DeleteMessage.ChiefDealerSquareOff
                                : ConstantMessages.DeleteMessage.TradeSideAlreadyDeleted;


                        MessageBox.Show(deletedStatus, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                       LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, deletedStatus,
                       SelectedParentInstruction.ParentInstructionID, 0);
                        return;

                    }

                    // The confirmation comes before the quantity check, so a user can answer Yes
                    // and only then be told the parent is fully traded.
                    string msgDelete = ConstantMessages.ConfirmDeleteParentInstruction;

                    MessageBoxResult result = System.Windows.MessageBox.Show(msgDelete, Titles.WarningMessageTitle, MessageBoxButton.YesNo);
                    if (result == MessageBoxResult.No) { return; }

                    // Fully traded parents, where Quantity equals TradedQuantity, cannot be
                    // deleted.
                    if (Convert.ToInt64(SelectedParentInstruction.Quantity) == SelectedParentInstruction.TradedQuantity)
                    {
                        MessageBox.Show(ConstantMessages.InstructionDonePleaseDelete, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                        str_dealerID = "Quantity : " + SelectedParentInstruction.Quantity;
                        BuySellType = "Traded Quantity : " + SelectedParentInstruction.TradedQuantity.ToString();
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                           LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ConstantMessages.InstructionDonePleaseDelete,
                           SelectedParentInstruction.ParentInstructionID, 0);
                        return;
                    }
                    // Any split of this parent with status AR in the split memory turns this
                    // false. Then no request of any kind is sent and only ReplyMessage is set.
                    bool canSquareOff = true;
                    // With a null or empty split memory, canSquareOff stays true and the parent
                    // delete is sent with a total of 0.
                    if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                    {
                        foreach (var splitmodel in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                        {
                            if (splitmodel.ParentInstructionID == SelectedParentInstruction.ParentInstructionID)
                            {
                                if (splitmodel.InstructionStatus == InstructionStatus.AR)
                                {
                                    canSquareOff = false;
                                }
                            }
                        }
                    }
                    if (canSquareOff)
                    {
                        // The parent is marked IsDeleted in local memory before any request goes
                        // out, without waiting for a reply.
                        UpdateParentInstructionDeleteQuantity(SelectedParentInstruction.ParentInstructionID);
                        if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                        {
                            foreach (var splitmodel in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                            {
                                if (splitmodel.ParentInstructionID == SelectedParentInstruction.ParentInstructionID)
                                {
                                    // Because && binds tighter than ||, each line is one status
                                    // and flag pair. Four pairs qualify: Accepted with A, Accepted
                                    // with U, Rejected with U, and Rejected with I.
                                    if (splitmodel.InstructionStatus == InstructionStatus.Accepted && splitmodel.AUDFlag == SharedVariables.AUD.A ||
                                   splitmodel.InstructionStatus == InstructionStatus.Accepted && splitmodel.AUDFlag == SharedVariables.AUD.U ||
                                   splitmodel.InstructionStatus == InstructionStatus.Rejected && splitmodel.AUDFlag == SharedVariables.AUD.U ||
                                   splitmodel.InstructionStatus == InstructionStatus.Rejected && splitmodel.AUDFlag == SharedVariables.AUD.I)
                                    {
                                        // A split whose quantity is already used up is skipped
                                        // with a log entry, e.g. 100 equal to 60 traded plus 40
                                        // deleted. Otherwise a delete request is generated, e.g.
                                        // 100 against 60 plus 20.
                                        if (Convert.ToInt64(splitmodel.SplitQuantity) ==
                                            splitmodel.SplitTradedQuantity + splitmodel.SplitDeletedQuantity)
                                        {
                                            // Each used-up split overwrites ReplyMessage, so after
                                            // the loop it shows the result of the last such split.
                                            ReplyMessage = ConstantMessages.InstructionDonePleaseDelete;
                                            str_dealerID = "Quantity : " + splitmodel.SplitQuantity;
                                            BuySellType = "Traded Quantity : " + splitmodel.SplitTradedQuantity.ToString();
                                            CommonFunctions.WriteIntoInstitueErrorLogFile(
                                               LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                               splitmodel.ParentInstructionID, splitmodel.SplitInstructionID);
                                            continue;
                                        }
                                        else
                                        {
                                            GenerateDeleteRequest(splitmodel);
                                        }

                                    }

                                    else if (splitmodel.InstructionStatus == InstructionStatus.Accepted && splitmodel.AUDFlag == SharedVariables.AUD.I)
                                    {
                                        totalDeletedQuantity += splitmodel.SplitDeletedQuantity;
                                    }
                                }
                            }
                        }


                        // Sent once per delete after the split loop. Splits in any other state,
                        // such as status R, neither get a request nor add to the total.
                        GenerateParentInstructionDeleteRequest(SelectedParentInstruction, totalDeletedQuantity);
                    }

                    else
                    {
                        // Reached when an AR split blocked the delete. The parent has not been
                        // marked deleted on this path.
                        ReplyMessage = ConstantMessages.ParentInstructionSplitStatusZero;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                      LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                      SelectedParentInstruction.ParentInstructionID, 0);
                    }
                }
                else
                {
                    // Reached when more than one parent is selected.
                    MessageBox.Show(ConstantMessages.SelectOnlyOneInstruction, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Stop);
                }
            }
        }


        /// <summary>
        /// Sets only the IsDeleted flag on the parent's entry in ParentInstructionMemory; no
        /// quantity is changed. Nothing happens when the dictionary is null or has no entry for the
        /// id.
        /// </summary>
        public void UpdateParentInstructionDeleteQuantity(int parentInstructionID)
        {
            if (MainWindowVM.GetInstance.ParentInstructionMemory != null && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(parentInstructionID))
            {
                MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].IsDeleted = true;
            }
        }

        /// <summary>
        /// Opens the split view in update mode for one selected split that is active, not FE
        /// (unless ButtonModifyValue is set), not deleted and not in a blocked status and flag
        /// pair. For a blocked pair it sets ReplyMessage to the matching reason instead.
        /// </summary>
        private void ModifySplitInstruction()
        {
            ReplyMessage = string.Empty;
            // The selection count is checked before the dealer check, so the wrong-count warning
            // is shown whatever the dealer's state.
            if (SelectedSplitInstructionList.Count == 1)
            {
                if (CommonFunctions.IsDealerActiveOrSuspend(Title))
                {
                    str_dealerID = string.Empty;
                    InstType = string.Empty;
                    BuySellType = string.Empty;
                    str_scripType = string.Empty;

                    // With a count of one but no current split, the method ends without any
                    // message.
                    if (SelectedSplitInstruction != null)
                    {
                        if (!SelectedSplitInstruction.IsInstructionActive)
                        {
                            ReplyMessage = ConstantMessages.CannotModifyhisInstructionInCM;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(
                              LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                              SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            return;
                        }
                        // FE blocks the change unless ButtonModifyValue is set.
                        if (SelectedSplitInstruction.InstructionStatus == InstructionStatus.FE && !ButtonModifyValue)
                        {
                            ReplyMessage = ConstantMessages.InstructionIsDonePleaseContinue;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(
                              LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                              SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            return;
                        }
                        // For a deleted split, the split and traded quantities go into the log
                        // context alongside the reply.
                        if (SelectedSplitInstruction.IsDeleted)
                        {
                            ReplyMessage = ConstantMessages.YouCantModifyDeleteSplit;
                            str_dealerID = "Quantity : " + SelectedSplitInstruction.SplitQuantity;
                            BuySellType = "Traded Quantity : " + SelectedSplitInstruction.SplitTradedQuantity.ToString();
                            CommonFunctions.WriteIntoInstitueErrorLogFile(
                                LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            return;
                        }

                        else if (!(SelectedSplitInstruction.InstructionStatus ==
                                 InstructionStatus.AR ||
                                 SelectedSplitInstruction.InstructionStatus ==
                                     InstructionStatus.Rejected &&
                                 SelectedSplitInstruction.AUDFlag ==
                                 SharedVariables.AUD.A ||
                                 SelectedSplitInstruction.InstructionStatus ==
                                     InstructionStatus.Accepted &&
                                 SelectedSplitInstruction.AUDFlag ==
                                 SharedVariables.AUD.I ||
                                 SelectedSplitInstruction.InstructionStatus ==
                                     InstructionStatus.R))
                        {
                            var window = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
                            if (window != null)
                            {
                                window.Owner = Application.Current.MainWindow;
                                window.Show();
                                window.Focus();
                            }
                            else
                            {
                                window = new InstitutionSplitInstructionView();
                                window.Owner = Application.Current.MainWindow;
                                CommonFunctions.GetWindowsLocation(window);
                                window.Activate();
                                window.Show();
                            }
                            CommonFunctions.AddInWindowsDict(window);
                            InstitutionSplitInstructionViewModel.GetInstance.SelectedSplitInstructionId = SelectedSplitInstruction.SplitInstructionID;
                            // Update mode with the selected split id, set after the window is
                            // shown, as for the create path.
                            InstitutionSplitInstructionViewModel.GetInstance.IsUpdateSplitInstruction = true;
                        }

                        else
                        {
                            // Explains blocked pairs. AR with a flag other than A, U or I, and R
                            // with flag U, match no branch here, so no reply or log entry is
                            // produced.
                            switch (SelectedSplitInstruction.InstructionStatus)
                            {
                                case InstructionStatus.AR:
                                    if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.A)
                                    {
                                        ReplyMessage = ConstantMessages.InstructionCanceledByDealer;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                            LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                            SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }
                                    else if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.U)
                                    {
                                        ReplyMessage = ConstantMessages.InstructionCanceledByTrader;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                          LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                          SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }
                                    else if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.I)
                                    {
                                        ReplyMessage = ConstantMessages.PartialyAccptedandCanceled;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                          LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                          SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }
                                    break;

                                // Rejected with A is the only Rejected pair in the blocked set, so
                                // it is the only case handled.
                                case InstructionStatus.Rejected:
                                    if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.A)
                                    {
                                        ReplyMessage = ConstantMessages.InstructionRejectedByDealer;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                          LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                          SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }

                                    break;

                                case InstructionStatus.Accepted:
                                    if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.I)
                                    {
                                        ReplyMessage = ConstantMessages.PartialyAccptedandCanceled;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                          LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                          SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }
                                    break;

                                case InstructionStatus.R:
                                    if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.A)
                                    {
                                        ReplyMessage = ConstantMessages.InstructionReversedByDealer;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                            LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                            SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }
                                    else if (SelectedSplitInstruction.AUDFlag == SharedVariables.AUD.I)
                                    {
                                        ReplyMessage = ConstantMessages.PartialyAccptedandCanceled;
                                        CommonFunctions.WriteIntoInstitueErrorLogFile(
                                          LoggingMessages.ExceptionMessges, Title, str_dealerID, BuySellType, InstType, str_scripType, ReplyMessage,
                                          SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                                    }
                                    break;
                            }
                        }
                    }
                }
            }
            else
            {
                // Shown when zero or several splits are selected.
                System.Windows.MessageBox.Show(ConstantMessages.SelectOnlyOnSplitInstruction, ConstantMessages.InstituationMsgBoxTitle, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
        }
    }
}
