/*
 * Checks the split-instruction form on the institution screen and, when every check passes, builds
 * request models and sends either a create message with a parent model or a modify message with
 * the split model. InstitutionSplitInstructionSaveExecute first requires a server connection or
 * the terminal flag, and then an active or suspended dealer. It then calls FilledCommon for the
 * checks that every branch shares, and after that runs the split-specific checks in a fixed order.
 * Most failing checks set ReplyMessage, move focus to the offending control through the static
 * view reference, write the logColumn fields to the institution error log and return, so only the
 * first failure is reported. The singleton's IsInstTerminal flag splits several checks into two
 * branches. The built models are stored in MemoryManager before SendETI4031 or SendETI4032 is
 * called.
 */
using 슥;
using System;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region Private Events
        /// <summary>
        /// Create and Modify Split Instruction
        /// </summary>
        private void InstitutionSplitInstructionSaveExecute()
        {
            // Saving needs either an institution server connection or the terminal flag. When both
            // are false, only IsInstServerConnectedCheck runs and the method ends without any
            // validation.
            if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstServerConnected && !CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
            {
                CommonFrontEnd.Common.CommonFunctions.IsInstServerConnectedCheck();
            }
            else
            {
                // Every later step runs only when IsDealerActiveOrSuspend returns true for this
                // Title. Otherwise the final else branch sets ReplyMessage and logs with both
                // instruction IDs passed as zero.
                if (CommonFrontEnd.Common.CommonFunctions.IsDealerActiveOrSuspend(this.Title))
                {
                    // On the non-terminal path, instforline holds the quantity change, new
                    // SplitQuantity minus the stored quantity, and is later copied into
                    // AcceptedQuantity. It stays 0 on the terminal path and when the split is not
                    // in InstructionMemory.
                    Int64 instforline = 0;

                    // isNEW starts as the b.wn.싧슦() value. It changes to the b.wn.싁쌉() value only
                    // on the non-terminal path when the selected parent is not 쌘쌕. Later branches
                    // compare it against both values to choose between create and modify handling.
                    string isNEW = b.wn.싧슦();
                    // The four log columns are cleared on every attempt, so values written by an
                    // earlier failed save do not appear in this attempt's log rows. Each check
                    // then fills only the columns it needs.
                    logColumn1 = string.Empty;
                    logColumn2 = string.Empty;
                    logColumn3 = string.Empty;
                    logColumn4 = string.Empty;

                    // ParentInstructionID is 0 when the selection equals 쌘쌕 exactly. Otherwise the
                    // text must parse as an int, because Convert.ToInt32 throws FormatException on
                    // non-numeric text. A null string converts to 0.
                    int ParentInstructionID = SelectedParentInstructionId == 쌘쌕 ? 0 : Convert.ToInt32(this.SelectedParentInstructionId);
                    // Empty or whitespace text gives 0, for example "" gives 0 and "1234" gives
                    // 1234. Both IDs go to every validator call and every error log write below.
                    int SplitLatestInstructionID = string.IsNullOrWhiteSpace(this.SplitInstructionIdentifier) ? 0 : Convert.ToInt32(this.SplitInstructionIdentifier);
                    // All further validation and sending happen only when a parent instruction ID
                    // is selected. With an empty selection, the method ends here with no message.
                    if (!string.IsNullOrWhiteSpace(this.SelectedParentInstructionId))
                    {
                        // A selection matching 쌘쌕, ignoring case, is refused when
                        // MemoryManager.ParentInstructionManualAddUpdateDeleteFlag is false. The
                        // message goes to ReplyMessage and nothing is logged.
                        if (SelectedParentInstructionId.ToLower() == 쌘쌕.ToLower() && !SharedMemories.MemoryManager.ParentInstructionManualAddUpdateDeleteFlag)
                        {
                            this.ReplyMessage = b.wn.싵싦();
                            return;
                        }
                        else if (SelectedParentInstructionId.ToLower() == 쌘쌕.ToLower() && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal && !CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.BrokerMasterUpload)
                        {
                            // On the terminal without BrokerMasterUpload, the same selection is
                            // refused through a modal error dialog instead of ReplyMessage.
                            MessageBox.Show(b.wn.싵싃(), b.wn.싧싘(), MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }

                        // FilledCommon runs on every branch, and a false result ends the save.
                        // Only the non-terminal branch with an existing parent also marks the save
                        // as a create and switches isNEW.
                        if (SelectedParentInstructionId == 쌘쌕)
                        {
                            if (!FilledCommon(ParentInstructionID, SplitLatestInstructionID))
                                return;
                        }
                        else
                        {
                            if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                            {
                                if (!FilledCommon(ParentInstructionID, SplitLatestInstructionID))
                                    return;
                                // Setting IsCreateSplitInstruction makes the later code build a
                                // parent model and call SendETI4031 instead of SendETI4032. On the
                                // terminal path it also makes ParentPendingQuantity take the full
                                // ParentQuantity.
                                this.IsCreateSplitInstruction = true;
                                isNEW = b.wn.싁쌉();
                            }

                            else
                            {
                                if (!FilledCommon(ParentInstructionID, SplitLatestInstructionID))
                                    return;
                            }
                        }

                        if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            // For a new split (SplitLatestInstructionID is 0) under an existing
                            // parent, the parent's CreatedMemberBy is checked. A true result from
                            // CheckInstructionFromTraderside stops the save without setting
                            // ReplyMessage here.
                            if (SplitLatestInstructionID == 0)
                            {
                                if (ParentInstructionID != 0)
                                {

                                    if (CommonFrontEnd.Common.CommonFunctions.CheckInstructionFromTraderside(MainWindowVM.GetInstance.ParentInstructionMemory[ParentInstructionID].CreatedMemberBy))
                                    {
                                        return;
                                    }
                                }
                            }
                        }
                        else
                        {
                            if (isNEW == b.wn.싁쌉())
                            {
                                // A modification of a split that is no longer active is refused.
                                // The check applies only when the ID is present in InstructionMemory.
                                if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitLatestInstructionID) && !MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].IsInstructionActive)
                                {
                                    // InactiveInstructionValidation receives the split ID and the
                                    // save ends. No log row is written here.
                                    CommonFrontEnd.Common.CommonFunctions.InactiveInstructionValidation(SplitLatestInstructionID);
                                    return;
                                }
                            }

                        }

                        // Duration is optional, and empty text skips this check. Text that is
                        // present must be an integer, because Convert.ToInt32 throws
                        // FormatException otherwise. Only zero is refused here: for example, 0 is
                        // refused and focus moves to txtDuration.
                        if (!string.IsNullOrWhiteSpace(Duration))
                        {
                            int duration = Convert.ToInt32(this.Duration);
                            if (duration == 0)
                            {
                                this.ReplyMessage = b.wn.싶싃();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtDuration.Focus();
                                logColumn1 = b.wn.싵싯() + Duration;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                        }

                        // Interval is optional and is checked in this order: zero is refused, then
                        // any value outside 1 to 60 is refused, then a value above Duration is
                        // refused when Duration is filled in. For example, Interval 45 with
                        // Duration 30 passes the first two tests and fails the third, which logs
                        // both values.
                        if (!string.IsNullOrWhiteSpace(Interval))
                        {
                            int interval = Convert.ToInt32(this.Interval);
                            if (interval == 0)
                            {
                                this.ReplyMessage = b.wn.싶싮();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtInterval.Focus();
                                logColumn1 = b.wn.싵싗() + Interval;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                            else if (interval < 0 || interval > 60)
                            {
                                this.ReplyMessage = b.wn.싵싮();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtInterval.Focus();
                                logColumn1 = b.wn.싵싗() + Interval;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                            else if (!string.IsNullOrWhiteSpace(Duration) && Convert.ToInt32(Interval) > Convert.ToInt32(Duration))
                            {
                                this.ReplyMessage = b.wn.싶싂();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtInterval.Focus();
                                logColumn1 = b.wn.싵싗() + Interval;
                                logColumn2 = b.wn.싵싯() + Duration;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                        }

                        // MaxVolume is optional. When present it must be between 1 and 50: for
                        // example, 0 gets the zero message and 75 gets the range message, and both
                        // move focus to txtMaxVolume.
                        if (!string.IsNullOrWhiteSpace(MaxVolume))
                        {
                            int MaxVol = Convert.ToInt32(this.MaxVolume);
                            if (MaxVol == 0)
                            {
                                this.ReplyMessage = b.wn.싶쌒();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtMaxVolume.Focus();
                                logColumn1 = b.wn.싵쌛() + MaxVolume;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                            else if (MaxVol < 0 || MaxVol > 50)
                            {
                                this.ReplyMessage = b.wn.싶식();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtMaxVolume.Focus();
                                logColumn1 = b.wn.싵쌛() + MaxVolume;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                        }

                        // A price condition type must be chosen. logColumn1 gets only a fixed
                        // label, with no value appended, because nothing is selected.
                        if (!this.SelectedPriceConditionType.HasValue)
                        {
                            this.ReplyMessage = b.wn.싵싂();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cboPriceCondition.Focus();
                            logColumn1 = b.wn.싵쌒();
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        Int64 pendingQuantityNeeded = 0;

                        bool isValidateInstitutionQuantity = false;

                        string errMsg = string.Empty;
                        string inRMarks = string.Empty;

                        // Split quantity is validated only when a scrip ID is present. The third
                        // argument is false here, while FilledCommon passes true for
                        // ParentQuantity. If the scrip ID is empty, the flag stays false and the
                        // save stops at the silent return below.
                        if (!string.IsNullOrWhiteSpace(this.SelectedScripId))
                        {
                            isValidateInstitutionQuantity = CommonFrontEnd.Common.Validations.ValidateInstituteQuantity(_scripCode.ToString(), this.SplitQuantity, false, this.Title, ParentInstructionID, SplitLatestInstructionID, ref errMsg, ref inRMarks);
                        }

                        // A non-empty errMsg takes precedence: it becomes ReplyMessage and is
                        // logged. If the validator returns false with no message, the method
                        // returns without setting ReplyMessage.
                        if (!string.IsNullOrWhiteSpace(errMsg))
                        {
                            this.ReplyMessage = errMsg;
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtSplitQuantity.Focus();
                            logColumn1 = b.wn.심슲() + this.SplitQuantity;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }
                        else
                        {
                            if (!isValidateInstitutionQuantity)
                                return;
                        }

                        // On the terminal, pendingQuantityNeeded is the extra quantity the parent
                        // must supply. For example, changing an existing 400 split to 500 needs
                        // 100, while a new 300 split needs 300. For an existing split,
                        // SplitInstructionMemory must hold SelectedSplitInstructionId.
                        if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            if (SelectedSplitInstructionId != 0)
                                pendingQuantityNeeded = Convert.ToInt64(SplitQuantity) - Convert.ToInt64(MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].SplitQuantity);
                            else
                                pendingQuantityNeeded = Convert.ToInt64(SplitQuantity);

                            // For a create, ParentPendingQuantity is overwritten with
                            // ParentQuantity, so the checks below compare against the full parent
                            // quantity.
                            if (this.IsCreateSplitInstruction)
                            {
                                ParentPendingQuantity = ParentQuantity;
                            }

                            // Only a new split or an increase needs pending quantity left on the
                            // parent, so a decrease or an unchanged quantity skips this zero test.
                            // When the parent's pending quantity is 0, an existing split gets one
                            // of two messages, chosen by whether its CreatedMemberBy is at least
                            // 50000. A new split falls through to the first message.
                            if (SelectedSplitInstructionId == 0 || pendingQuantityNeeded > 0)
                            {
                                if (Convert.ToInt64(ParentPendingQuantity) == 0)
                                {
                                    if (SelectedSplitInstructionId != 0)
                                    {
                                        if (MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].CreatedMemberBy >= 50000)
                                        {
                                            this.ReplyMessage = b.wn.싵식();
                                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtSplitQuantity.Focus();
                                            // The log columns still hold the empty values set at
                                            // the start, so these rows record only the title, the
                                            // message and the IDs.
                                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                            return;
                                        }
                                        else
                                        {
                                            this.ReplyMessage = b.wn.싵싣();
                                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtSplitQuantity.Focus();
                                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                            return;
                                        }
                                    }

                                    this.ReplyMessage = b.wn.싵식();
                                    InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtSplitQuantity.Focus();

                                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                    return;
                                }
                            }

                            // The quantity needed may not exceed what remains on the parent. For
                            // example, parent pending 200 with 300 needed is refused, and both
                            // figures are logged. A decrease gives a negative value and always
                            // passes.
                            if (pendingQuantityNeeded > Convert.ToInt64(ParentPendingQuantity))
                            {
                                this.ReplyMessage = b.wn.싵싎();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtSplitQuantity.Focus();

                                logColumn1 = b.wn.싵싈() + ParentPendingQuantity;
                                logColumn2 = b.wn.심슲() + pendingQuantityNeeded.ToString();
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }

                        }
                        else
                        {
                            // The non-terminal reduction check runs only when the split ID is
                            // present in InstructionMemory. Otherwise instforline stays 0.
                            if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitLatestInstructionID))
                            {
                                Int64 PrOB = 0;
                                Int64 InOpen = 0;
                                Int64 ExchangePending = 0;

                                // On the non-terminal path, the stored instruction quantity is
                                // read into previousSplitQuantity before the reduction check, so that field holds the
                                // pre-edit quantity from here on.
                                previousSplitQuantity = Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].Quantity);
                                // PrOB adds the time-slice quantity still to be submitted, the
                                // pending quantity on another terminal and the instruction's
                                // ExchangeQuantity.
                                ExchangePending = CommonFrontEnd.Common.CommonFunctions.GetTimeSlicePendigToSubmit(SplitLatestInstructionID);
                                // OtherTerminalInstructionMemory is read only when
                                // OtherTerminalQuantity is above zero, so an entry for this ID is
                                // expected to exist whenever that quantity is positive.
                                if (MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].OtherTerminalQuantity > 0)
                                {
                                    InOpen = MainWindowVM.GetInstance.OtherTerminalInstructionMemory[SplitLatestInstructionID].PendingQuantity;
                                }

                                PrOB = ExchangePending + InOpen + MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].ExchangeQuantity;
                                // A negative instforline means a reduction. For example, stored
                                // 1000 and new 600 gives -400. The reduction is refused with a
                                // warning dialog when PendingQuantity is below 400, unless PrOB is
                                // 0 and some quantity has traded.
                                instforline = Convert.ToInt64(SplitQuantity) - Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].Quantity);
                                if (instforline < 0)
                                {
                                    if (MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].PendingQuantity < instforline * -1)
                                    {
                                        // The empty branch is the allowed case: nothing is at the
                                        // exchange or on another terminal and some quantity has
                                        // traded, so the save continues.
                                        if (PrOB == 0 && MainWindowVM.GetInstance.InstructionMemory[SplitLatestInstructionID].TradedQuantity > 0)
                                        {
                                        }
                                        else
                                        {
                                            MessageBox.Show(b.wn.싵실() + SplitLatestInstructionID, b.wn.싊쌆(), MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                            return;
                                        }
                                    }
                                }
                            }
                        }

                        // Account is required. Convert.ToInt64 runs only when digitsOnlyRegex
                        // matches, because && short-circuits. An all-digit account must be above
                        // zero, so "000" is refused, while any account the regex does not match
                        // skips the numeric test.
                        if (string.IsNullOrEmpty(Account))
                        {
                            ReplyMessage = b.wn.싵싩();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtAccount.Focus();
                            logColumn1 = b.wn.싵싘() + Account;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        else if (digitsOnlyRegex.IsMatch(Account) && !(Convert.ToInt64(Account) > 0))
                        {
                            ReplyMessage = b.wn.싵슺();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtAccount.Focus();
                            logColumn1 = b.wn.싵싘() + Account;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;

                        }

                        // Disclosed quantity is required, must be above zero and must fall within
                        // 10 to 100. For example, 0 gets the not-positive message and 5 or 150
                        // gets the range message. Each failure moves focus to txtDiscQuantity.
                        if (string.IsNullOrWhiteSpace(DisclosedQuantity))
                        {
                            ReplyMessage = b.wn.싶쌄();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtDiscQuantity.Focus();
                            logColumn1 = b.wn.싵쌁() + DisclosedQuantity;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        if (!string.IsNullOrWhiteSpace(DisclosedQuantity) && !(Convert.ToInt32(DisclosedQuantity) > 0))
                        {
                            this.ReplyMessage = b.wn.싵싊();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtDiscQuantity.Focus();
                            logColumn1 = b.wn.싵쌁() + DisclosedQuantity;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        if (!string.IsNullOrWhiteSpace(DisclosedQuantity) && (Convert.ToInt32(DisclosedQuantity) < 10 || Convert.ToInt32(DisclosedQuantity) > 100))
                        {
                            this.ReplyMessage = b.wn.싵심();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtDiscQuantity.Focus();
                            logColumn1 = b.wn.싵쌁() + DisclosedQuantity;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        // A member and a trader must both be selected, and a selection equal to
                        // the b.wn.슱() value counts as none. The terminal and non-terminal
                        // branches differ only in the message text, and the member is checked
                        // before the trader.
                        if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            if (SelectedMemberName == null || SelectedMemberName == b.wn.슱())
                            {
                                this.ReplyMessage = b.wn.싵싽();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cboMember.Focus();
                                logColumn1 = b.wn.싵슮();
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                            else if (SelectedTraderName == null || SelectedTraderName == b.wn.슱())
                            {
                                this.ReplyMessage = b.wn.싵쌕();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cboTrader.Focus();
                                logColumn1 = b.wn.싵슨();
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                        }
                        else
                        {
                            if (SelectedMemberName == null || SelectedMemberName == b.wn.슱())
                            {
                                this.ReplyMessage = b.wn.싵쌃();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cboMember.Focus();
                                logColumn1 = b.wn.싵슮();
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                            else if (SelectedTraderName == null || SelectedTraderName == b.wn.슱())
                            {
                                this.ReplyMessage = b.wn.싵쌆();
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cboTrader.Focus();
                                logColumn1 = b.wn.싵슨();
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                        }

                        // When the singleton's NewRole equals the b.wn.싎싩() value, a fund manager
                        // must be selected.
                        if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.NewRole == b.wn.싎싩() && this.SelectedFundManager == null)
                        {
                            this.ReplyMessage = b.wn.싵싏();
                            InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cboFundManager.Focus();
                            logColumn1 = b.wn.싵싙();
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        // Broker status is verified only for terminal saves whose isNEW still
                        // holds its initial value. VerifySelectedBrokerStatus signals failure by
                        // returning false, and the save then ends here without a message.
                        if (isNEW == b.wn.싧슦() && CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            if (VerifySelectedBrokerStatus(SelectedMemberName) == false) return;

                        }

                        // The date and time are validated only when the start is not immediate or
                        // the end is custom. DateTimeValidation reports its result through _isStartTimeNow
                        // instead of a return value.
                        if (!this.IsStartTime || this.IsEndTimeCustom)
                        {
                            this.DateTimeValidation(ParentInstructionID, SplitLatestInstructionID);
                            if (!this._isStartTimeNow)
                            {
                                return;
                            }
                        }

                        // When a traded quantity is shown, the split quantity may not fall below
                        // it. For example, traded 300 with split 250 is refused and both values
                        // are logged. Focus is not moved for this failure.
                        if (!string.IsNullOrWhiteSpace(TradedQuantity) && Convert.ToInt64(SplitQuantity) < Convert.ToInt64(TradedQuantity))
                        {
                            this.ReplyMessage = b.wn.싵쌞();
                            logColumn1 = b.wn.심슲() + SplitQuantity;
                            logColumn2 = b.wn.싵싆() + TradedQuantity;
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                            return;
                        }

                        // The flag starts true, so it can block the save only when the
                        // condition-price validator actually runs. The validator gets the 'R'
                        // argument, the same as the price check in FilledCommon.
                        bool isConditionPriceFromInstitutionValid = true;
                        string errorMsg = string.Empty;

                        string instRemarksForConditionPrice = string.Empty;

                        if (!string.IsNullOrWhiteSpace(this.SelectedScripId))
                        {
                            isConditionPriceFromInstitutionValid = CommonFrontEnd.Common.Validations.ValidateInstitutionConditionPrice(_scripCode.ToString(), ConditionPrice, ref errorMsg, ref instRemarksForConditionPrice, this.Title, ParentInstructionID, SplitLatestInstructionID, 'R');
                            // A non-empty errorMsg is reported and logged with focus on
                            // txtConditionPrice. A false result with no message returns without
                            // changing ReplyMessage.
                            if (!string.IsNullOrWhiteSpace(errorMsg))
                            {
                                this.ReplyMessage = errorMsg;
                                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtConditionPrice.Focus();
                                logColumn1 = b.wn.싵싪() + ConditionPrice;
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                            else
                            {
                                if (!isConditionPriceFromInstitutionValid)
                                    return;
                            }
                        }

                        // IsPriceValidationNo is a static flag on Validations and is reset on
                        // every save that reaches this point, before any model is built.
                        CommonFrontEnd.Common.Validations.IsPriceValidationNo = false;
                        // A false flag from either the quantity validator or the condition-price
                        // validator stops the save before any request model is created.
                        if (this.IsCreateSplitInstruction)
                        {
                            if (!isConditionPriceFromInstitutionValid || !isValidateInstitutionQuantity)
                            {
                                return;
                            }

                        }
                        else
                        {
                            if (!isConditionPriceFromInstitutionValid || !isValidateInstitutionQuantity)
                            {
                                return;
                            }
                        }

                        // For a create, CreateParentInstructionModel supplies the parent model.
                        // When isNEW holds the b.wn.싁쌉() value, the model takes the existing
                        // ParentInstructionID and uses SplitQuantity as its Quantity. The result
                        // is stored in MemoryManager.DummyParentInstructionModel.
                        if (this.IsCreateSplitInstruction)
                        {
                            this.parentInstructionRequest = 
                            new Model.Institution.ParentInstructionModel();

                            this.parentInstructionRequest = CreateParentInstructionModel();
                            if (isNEW == b.wn.싁쌉())
                            {
                                parentInstructionRequest.ParentInstructionID = ParentInstructionID;
                                this.parentInstructionRequest.Quantity = SplitQuantity;
                            }
                            SharedMemories.MemoryManager.DummyParentInstructionModel = this.parentInstructionRequest;
                        }

                        // For a modification, the status is read from InstructionMemory when that
                        // memory holds any entry, and from SplitInstructionMemory otherwise. Both
                        // are indexed by SelectedSplitInstructionId. A fully executed (FE)
                        // instruction can be changed only when the FullyExecuted access right is
                        // checked.
                        if (isNEW == b.wn.싁쌉() || (isNEW == b.wn.싧슦() && SelectedSplitInstructionId > 0))
                        {
                            string status = string.Empty;
                            if (MainWindowVM.GetInstance.InstructionMemory.Count > 0)
                            {
                                status = MainWindowVM.GetInstance.InstructionMemory[SelectedSplitInstructionId].InstructionStatus.ToString();
                            }
                            else
                            {
                                status = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].InstructionStatus.ToString();
                            }
                            if (status ==
Model.Institution.InstructionStatus.FE.ToString() &&
                        !InstitutionAccessRightsViewModel.InstitutionAccessRightsMemory[Convert.ToInt32(Common.Enumerations.AccessRights.FullyExecuted)].LstInstRightIsChecked)
                            {
                                this.ReplyMessage = b.wn.싵쌗();
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                                return;
                            }
                        }

                        this.splitInstructionRequest =
                            new Model.Institution.MainInstructionModel();

                        this.splitInstructionRequest = CreateSplitInstructionModel();

                        // A null model from CreateSplitInstructionModel ends the save with no
                        // message or log written here.
                        if (splitInstructionRequest == null)
                            return;

                        // Any role other than Trader, compared case-insensitively, must enter
                        // internal remarks, unless Title equals the b.wn.싞슾() value. A null Role
                        // gives null through ?., which differs from the Trader string, so the
                        // check applies.
                        if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role?.ToLower() != Common.Enumerations.Role.Trader.ToString().ToLower())
                        {
                            if (this.Title != b.wn.싞슾())
                            {
                                // Remarks equal to GlobleInternalRemarks are treated the same as
                                // empty remarks. The same message is shown and focus moves to
                                // txtInternalRemarks.
                                if (GlobleInternalRemarks == InternalRemarksForSplit)
                                {
                                    CommonFrontEnd.Common.CommonFunctions.MessageForInternalRemarksSplitInstruction();
                                    InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtInternalRemarks.Focus();
                                    return;
                                }
                                else if (string.IsNullOrEmpty(InternalRemarksForSplit))
                                {
                                    CommonFrontEnd.Common.CommonFunctions.MessageForInternalRemarksSplitInstruction();
                                    InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtInternalRemarks.Focus();
                                    return;
                                }
                            }
                        }

                        // Scrips found in the ZALVITRO master get their ISIN from ZALVITRO Equity. Every
                        // other scrip is looked up as NSE NEquity.
                        if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(this._scripCode)))
                        {
                            // The scrip code is converted to Int32 for the master dictionary
                            // lookup and to Int64 for the GetISIN call.
                            this.splitInstructionRequest.ISIN = CommonFrontEnd.Common.CommonFunctions.GetISIN(Convert.ToInt64(this._scripCode), Common.Enumerations.Exchange.ZALVITRO.ToString(), Common.Enumerations.Segment.Equity.ToString());
                        }
                        else
                        {
                            this.splitInstructionRequest.ISIN = CommonFrontEnd.Common.CommonFunctions.GetISIN(Convert.ToInt64(this._scripCode), Common.Enumerations.Exchange.NSE.ToString(), Common.Enumerations.Segment.NEquity.ToString());
                        }

                        this.splitInstructionRequest.InternalRemarksForSplit = this.InternalRemarksForSplit;

                        // Only the non-terminal path fills AcceptedQuantity, using the change
                        // computed earlier. For example, it is -400 for a 1000-to-600 reduction,
                        // and 0 when the split was not found in InstructionMemory.
                        if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsInstTerminal)
                        {
                            this.splitInstructionRequest.AcceptedQuantity = instforline;
                        }

                        // The split model is stored in MemoryManager on both paths.
                        // IsCreateSplitInstruction then chooses SendETI4031, with the parent model
                        // and isNEW, or SendETI4032, with the split model alone.
                        SharedMemories.MemoryManager.DummySplitInstructionModel = this.splitInstructionRequest;

                        if (IsCreateSplitInstruction)
                            SendETI4031(parentInstructionRequest, isNEW);
                        else
                            SendETI4032(splitInstructionRequest);

                    }
                    else
                    {
                        // The dealer check failed. The log row uses zero for both instruction IDs
                        // because nothing has been parsed yet.
                        this.ReplyMessage = b.wn.싵싇();
                        Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, 0, 0);
                        return;
                    }
                }
            }
        }

        /// <summary>
        /// Runs the checks that every save branch shares and returns false at the first failure,
        /// after setting ReplyMessage. The order is side, scrip ID, company name, parent quantity
        /// and price, and then a test on Account and Instruction for the b.wn.신쌍() value. The
        /// caller returns at once when this method returns false.
        /// </summary>
        private bool FilledCommon(int ParentInstructionID, int SplitLatestInstructionID)
        {
            #region SelectedSide Validations

            // A buy/sell side must be chosen. On failure, focus moves to cbxSide and the failure
            // is logged.
            if (!this.SelectedBuySellFlag.HasValue)
            {
                this.ReplyMessage = b.wn.싵슳();
                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.cbxSide.Focus();
                logColumn1 = b.wn.쌢슬() + (!this.SelectedBuySellFlag.HasValue ? b.wn.싵싕() : this.SelectedBuySellFlag.Value.ToString());
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                return false;
            }

            #endregion

            #region SelectedScripId Validations
            string error = string.Empty;
            string InRMarks = string.Empty;

            // ValidateScripID1 reports its outcome through the error ref parameter. Any non-empty
            // text fails the save with focus on txtScripID.
            CommonFrontEnd.Common.Validations.ValidateScripID1(this.SelectedScripId, ref error, ref InRMarks);
            if (error != string.Empty)
            {
                this.ReplyMessage = error;
                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtScripID.Focus();
                logColumn1 = b.wn.싵싅() + (string.IsNullOrWhiteSpace(SelectedScripId) ? b.wn.싵슬() : SelectedScripId);
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                return false;
            }
            #endregion

            #region CompanyName

            else if (string.IsNullOrWhiteSpace(this.CompanyName))
            {
                this.ReplyMessage = b.wn.싵싱();
                logColumn1 = b.wn.싵싳() + (string.IsNullOrWhiteSpace(CompanyName) ? b.wn.싵슬() : CompanyName);
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                return false;
            }

            #endregion

            #region ParentQuantity Validations
            string message = string.Empty;
            string instRMarks = string.Empty;

            bool isValidateInstitutionQuantity = false;

            if (!string.IsNullOrWhiteSpace(this.SelectedScripId))
            {
                // Parent quantity is validated with true as the third argument. Here failure is
                // decided by a non-empty message, which moves focus to txtParentQuantity.
                isValidateInstitutionQuantity = CommonFrontEnd.Common.Validations.ValidateInstituteQuantity(_scripCode.ToString(), this.ParentQuantity, true, this.Title, ParentInstructionID, SplitLatestInstructionID, ref message, ref instRMarks);
            }

            if (!string.IsNullOrWhiteSpace(message))
            {
                this.ReplyMessage = message;
                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtParentQuantity.Focus();
                logColumn1 = b.wn.심싾() + (string.IsNullOrWhiteSpace(ParentQuantity) ? b.wn.싵슬() : ParentQuantity);
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                return false;
            }

            #endregion

            #region Price Validations
            string errMsg = string.Empty;
            string inRMarks = string.Empty;

            if (!string.IsNullOrWhiteSpace(this.SelectedScripId))
            {
                // A false price result returns with errMsg as ReplyMessage but moves no focus and
                // writes no log. A true result that still leaves a message fails at the next
                // check, which does move focus and log.
                bool isValidateInstitutionPrice = CommonFrontEnd.Common.Validations.ValidateInstitutionPrice(_scripCode.ToString(), this.Price, ref errMsg, ref inRMarks, true, this.Title, ParentInstructionID, SplitLatestInstructionID, 'R');
                if (!isValidateInstitutionPrice)
                {
                    this.ReplyMessage = errMsg;
                    return false;
                }
            }

            if (!string.IsNullOrWhiteSpace(errMsg))
            {
                this.ReplyMessage = errMsg;
                InstitutionSplitInstructionViewModel.institutionSplitInstructionView?.txtPrice.Focus();
                logColumn1 = b.wn.싵슦() + (string.IsNullOrWhiteSpace(Price) ? b.wn.싵슬() : Price);
                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile(b.wn.싿싌(), Title, logColumn1, logColumn2, logColumn3, logColumn4, this.ReplyMessage, ParentInstructionID, SplitLatestInstructionID);
                return false;
            }
            #endregion

            // Account and Instruction must not contain the b.wn.신쌍() value when they are filled
            // in. These failures set ReplyMessage only, with no focus change and no log row.
            if (!string.IsNullOrWhiteSpace(Account))
            {
                if (Account.Contains(b.wn.신쌍()))
                {
                    this.ReplyMessage = b.wn.싵싺();
                    return false;
                }
            }
            if (!string.IsNullOrWhiteSpace(Instruction))
            {
                if (Instruction.Contains(b.wn.신쌍()))
                {
                    this.ReplyMessage = b.wn.싵싋();
                    return false;
                }
            }

            return true;
        }

        #endregion
    }
}
