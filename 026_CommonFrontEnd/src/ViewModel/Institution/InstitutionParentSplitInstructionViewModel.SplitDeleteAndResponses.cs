/*
 * Runs the split and parent instruction actions of the institution instruction screen: delete,
 * recall, add and info. It also applies server responses and trades to the in-memory instruction
 * data. A split delete is two steps: DeleteSplitInstruction screens the selected split and opens
 * the reason window, then GenerateDeleteRequest marks the split and sends it using the reason held
 * by the SplitDeleteReasonVM singleton. Response handlers treat MainWindowVM's
 * SplitInstructionMemory and ParentInstructionMemory dictionaries as the source of truth and
 * replace grid rows with the cached objects. Refusals set ReplyMessage and write a line to the
 * institution error log. Shared state includes the logColumn fields, the static
 * EstablishConnection.SplitAUD and two lazily created processors.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Decides whether the selected split may be deleted. Each refusal sets ReplyMessage and
        /// logs it, apart from the first two checks, which return early. A split that passes every
        /// check only opens the reason window; no request is sent from here.
        /// </summary>
        private void DeleteSplitInstruction()
        {
            // Cleared first so a refusal from an earlier action is not left on screen when this
            // call returns without a message.
            ReplyMessage = string.Empty;

            if (SelectedSplitInstruction == null)
            {
                MessageBox.Show("Please select Instruction", "No splits selected", MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }

            // A failed dealer check ends the method without setting ReplyMessage or writing a log
            // line.
            if (!CommonFunctions.IsDealerActiveOrSuspend(Title))
                return;

            // Reset so that log lines written below, including every switch case, carry empty
            // columns unless the quantity check fills columns 1 and 2.
            logColumn1 = string.Empty;
            logColumn2 = string.Empty;
            logColumn3 = string.Empty;
            logColumn4 = string.Empty;

            if (null != SelectedSplitInstruction)
            {
                // An inactive split is refused before any quantity or status test.
                if (!SelectedSplitInstruction.IsInstructionActive)
                {
                    ReplyMessage = "Instruction not active";
                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                         SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                    return;
                }

                // SplitQuantity goes through Convert.ToInt64 before the comparison. Example: split
                // 100, traded 60, deleted 40 gives 100 == 60 + 40, so nothing is left to delete
                // and the method returns.
                if (Convert.ToInt64(SelectedSplitInstruction.SplitQuantity) == SelectedSplitInstruction.SplitTradedQuantity +
                                                                               SelectedSplitInstruction.SplitDeletedQuantity)
                {
                    string NewInstructionStatusString = SelectedSplitInstruction.NewInstructionStatusDescription;
                    // The reply depends on the new-status description: the FE constant means the
                    // split traded out; any other value means the remainder was already deleted.
                    if (NewInstructionStatusString == InstitutionConstants.ConstFE)
                        ReplyMessage = "Instruction has been fully executed";
                    else
                        ReplyMessage = "No more quantity left to delete for this split";

                    // Only this refusal fills log columns with the split and traded quantities;
                    // the deleted quantity is not logged.
                    logColumn1 = InstitutionConstants.SPLIT_QUANTITY + SelectedSplitInstruction.SplitQuantity;
                    logColumn2 = InstitutionConstants.TRADED_QUANTITY + SelectedSplitInstruction.SplitTradedQuantity.ToString();

                    CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                         SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                    return;
                }

                // Gate for deleting a split. The delete-reason window opens only when every test
                // is true: the status is not New, AR, FE or R, it is not Rejected with a blank AUD
                // flag, and it is not Accepted with a Delete flag. Any other split goes to the
                // switch below, which names why the delete is refused.
                if (SelectedSplitInstruction.InstructionStatus != InstructionStatus.New &&
                    SelectedSplitInstruction.InstructionStatus != InstructionStatus.AR &&
                    (SelectedSplitInstruction.InstructionStatus != InstructionStatus.Rejected || SelectedSplitInstruction.AUDFlag != Constants.BlankSpace) &&
                    SelectedSplitInstruction.InstructionStatus != InstructionStatus.FE &&
                    (SelectedSplitInstruction.InstructionStatus != InstructionStatus.Accepted || SelectedSplitInstruction.AUDFlag != Constants.Delete) &&
                    SelectedSplitInstruction.InstructionStatus != InstructionStatus.R)
                {
                    // Only the window opens here. The delete request is built later by
                    // GenerateDeleteRequest, which reads the reason entered in that window.
                    SplitDeleteReasonWindow();
                }
                else
                {
                    // Each case sets a reply and logs it. New has no case, so a New split leaves
                    // ReplyMessage empty and writes no log line. An AR split whose AUD flag is not
                    // blank, Alt or Delete also gets no reply.
                    switch (SelectedSplitInstruction.InstructionStatus)
                    {
                        // AR with a blank flag and AR with a Delete flag both report a pending
                        // delete; the Alt flag reports a pending amendment.
                        case InstructionStatus.AR:
                            if (SelectedSplitInstruction.AUDFlag == Constants.BlankSpace)
                            {
                                ReplyMessage = "Split Delete request is in process";
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                     SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            }
                            else if (SelectedSplitInstruction.AUDFlag == Constants.AltSpace)
                            {
                                ReplyMessage = "Split Amendment request is in process";
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                     SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            }
                            else if (SelectedSplitInstruction.AUDFlag == Constants.Delete)
                            {
                                ReplyMessage = "Split Delete request is in process";
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                     SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            }
                            break;
                        // Rejected reaches this switch only with a blank AUD flag, because the
                        // gate above sends any other Rejected split to the reason window.
                        case InstructionStatus.Rejected:
                            if (SelectedSplitInstruction.AUDFlag == Constants.BlankSpace)
                            {
                                ReplyMessage = "Split Amendment is rejected";
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                     SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            }
                            break;
                        case InstructionStatus.Accepted:
                            if (SelectedSplitInstruction.AUDFlag == Constants.Delete)
                            {
                                ReplyMessage = "Split Delete is accepted for this Instruction";
                                CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                     SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            }
                            break;
                        case InstructionStatus.FE:
                            ReplyMessage = "No more quantity left to delete for this split";
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                 SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            break;
                        case InstructionStatus.R:
                            ReplyMessage = "Cannot amend/delete ,Instruction expired";
                            CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                                 SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                            break;
                    }
                }
            }
        }
        /// <summary>
        /// Keeps at most one SplitDeleteReason window. An open one is reattached to the main window
        /// and brought forward; otherwise a new one is created.
        /// </summary>
        public void SplitDeleteReasonWindow()
        {
            // Application.Current.Windows lists open windows, so a closed reason window is not
            // found here and a fresh one is built.
            SplitDeleteReason window = Application.Current.Windows.OfType<SplitDeleteReason>().FirstOrDefault();
            if (window != null)
            {
                window.Owner = Application.Current.MainWindow;
                window.Show();
                window.Focus();
            }
            else if (window == null)
            {
                // Only a new window is placed through GetWindowsLocation; a reused window keeps
                // its current position.
                window = new SplitDeleteReason();
                window.Owner = Application.Current.MainWindow;
                CommonFunctions.GetWindowsLocation(window);
                window.Activate();
                window.Show();
            }
        }
        /// <summary>
        /// Sends a recall for one split when its request type and status allow it; otherwise it
        /// builds a reason from the request type and status descriptions and logs it.
        /// </summary>
        private void RecallSplitInstruction()
        {
            // RecallFlag is set before any check, so it stays true even when the recall is
            // refused.
            RecallFlag = true;

            // The count is tested before SelectedSplitInstruction, so a multi-row selection always
            // gets the "single split only" message.
            if (SelectedSplitInstructionList.Count == 1)
            {
                if (SelectedSplitInstruction != null)
                {
                    if (!CommonFrontEnd.Common.CommonFunctions.IsDealerActiveOrSuspend(Title))
                        return;
                    // Recall is allowed for a Cancel or Amend request still in New status, or for
                    // any split in AUR status.
                    if (((SelectedSplitInstruction.RequestType == Constants.Cancel) && (SelectedSplitInstruction.InstructionStatus == InstructionStatus.New)) ||
                         ((SelectedSplitInstruction.RequestType == Constants.Amend) && (SelectedSplitInstruction.InstructionStatus == InstructionStatus.New)) ||
                           (SelectedSplitInstruction.InstructionStatus == InstructionStatus.AUR)
                       )
                    {
                        // SplitAUD is a static on EstablishConnection shared with the delete path,
                        // which sets it to Delete, so it holds whichever action was sent last.
                        EstablishConnection.SplitAUD = Constants.Recall;
                        // RequestType is rebuilt from the existing AUD flag, and the split is
                        // moved to ARR locally before the request goes out. The grid therefore
                        // shows the new status without waiting for a response.
                        SelectedSplitInstruction.RequestType = CommonFrontEnd.Common.CommonFunctions.GetAUDDetails(SelectedSplitInstruction.AUDFlag);
                        SelectedSplitInstruction.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(SelectedSplitInstruction.SplitInstructionID);
                        SelectedSplitInstruction.InstructionStatus = InstructionStatus.ARR;
                        SelectedSplitInstruction.InstructionStatusDescription = InstructionStatus.ARR.GetEnumDescription();
                        SelectedSplitInstruction.UpdatedMemberBy = EstablishConnection.GETInstance.InstId;
                        SelectedSplitInstruction.UpdatedTraderBy = EstablishConnection.GETInstance.DealerId;
                        // Created on first use and then reused for later split requests from this
                        // view model.
                        if (instAuthenticationProcessor == null)
                        {
                            instAuthenticationProcessor = new INSTAuthenticationProcessor();
                        }
                        instAuthenticationProcessor.ProcessInstitueSplitInstructionRequest(SelectedSplitInstruction);
                    }
                    else
                    {
                        // The blocks run one after another, and any later block that matches
                        // overwrites ReplyMessage. A Delete request always gets the
                        // accepted-delete reply.
                        if (SelectedSplitInstruction.RequestType == Constants.Delete)
                        {
                            if (SelectedSplitInstruction.NewInstructionStatusDescription == InstitutionConstants.ConstFE)
                            {
                                ReplyMessage = "Split Delete is accepted for this Instruction"; ;
                            }
                            else
                            {
                                ReplyMessage = "Split Delete is accepted for this Instruction";
                            }
                        }
                        if (SelectedSplitInstruction.RequestType == Constants.Amend)
                        {
                            if (SelectedSplitInstruction.RequestType == Constants.Amend && SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.Expired)
                                ReplyMessage = "Cannot amend/delete ,Instruction expired";

                            else if (SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.Accepted && SelectedSplitInstruction.RequestType == Constants.Amend)
                                ReplyMessage = "Split Amendment is already accepted for this Instruction";

                            else if (SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.Rejected && SelectedSplitInstruction.RequestType == Constants.Amend)
                                ReplyMessage = "Split Amendment is rejected";

                            else if (SelectedSplitInstruction.NewInstructionStatusDescription == InstructionStatusString.FE && SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.PartialExecution)
                                ReplyMessage = "Cannot recall. Split is being amended. Instruction partially executed";
                        }

                        // This second Amend block runs after the first. An Amend split that is
                        // Accepted, or whose new status is FE, ends with this block's reply.
                        if (SelectedSplitInstruction.RequestType == Constants.Amend)
                        {
                            if (SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.Accepted && SelectedSplitInstruction.RequestType == Constants.Amend)
                                ReplyMessage = "Split Amendment is already accepted for this Instruction";

                            else if (SelectedSplitInstruction.NewInstructionStatusDescription == InstructionStatusString.FE && SelectedSplitInstruction.RequestType == Constants.Amend)
                                ReplyMessage = "Cannot recall. Split is being amended. Instruction partially executed";
                        }

                        // Checks for a Cancel request, tested in order. The first matching status
                        // pair sets the reply.
                        if (SelectedSplitInstruction.RequestType == Constants.Cancel)
                        {
                            if (SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.PartialExecution && SelectedSplitInstruction.NewInstructionStatusDescription == InstructionStatusString.FE)
                                ReplyMessage = "Cannot recall. Split is being amended. Instruction partially executed";

                            else if (SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.Accepted && SelectedSplitInstruction.NewInstructionStatusDescription == InstructionStatusString.PartialExecution)
                                ReplyMessage = "Split Delete is already accepted for this Instruction";

                            else if (SelectedSplitInstruction.InstructionStatusDescription == InstructionStatusString.Accepted && SelectedSplitInstruction.RequestType == Constants.Cancel)
                                ReplyMessage = "Split Amendment is already accepted for this Instruction";

                            else if (SelectedSplitInstruction.NewInstructionStatusDescription == InstructionStatusString.FE && SelectedSplitInstruction.RequestType == Constants.Cancel)
                                ReplyMessage = "Cannot recall. Split is being amended. Instruction partially executed";
                        }
                        // Logged with the ReplyMessage value left by the blocks above and the
                        // current logColumn values.
                        CommonFrontEnd.Common.CommonFunctions.WriteIntoInstitueErrorLogFile("Instruction Delete Error", Title, logColumn1, logColumn2, logColumn3, logColumn4, ReplyMessage,
                              SelectedSplitInstruction.ParentInstructionID, SelectedSplitInstruction.SplitInstructionID);
                    }
                }
                else
                {
                    // Reached when exactly one row is selected but SelectedSplitInstruction is
                    // null.
                    MessageBox.Show("Please select Split instructions to delete", "No splits selected", MessageBoxButton.OK, MessageBoxImage.Warning);
                }
            }
            else
            {
                MessageBox.Show("Deletion available for single split instruction only", "No splits selected", MessageBoxButton.OK, MessageBoxImage.Warning);
            }

        }
        /// <summary>
        /// Lets the user add a new instruction only after the firm master data has finished loading
        /// and the dealer check passes. The work is then handed to MainWindowVM.ParentInstruction.
        /// </summary>
        public void AddButton()
        {
            ReplyMessage = string.Empty;

            // BrokerMasterUpload false stops the action with a Stop box. No retry is scheduled, so
            // the user must click again later.
            if (!EstablishConnection.GETInstance.BrokerMasterUpload)
            {
                MessageBox.Show("Downloading firm details from server. Try in a few minutes", "No splits selected", MessageBoxButton.OK, MessageBoxImage.Stop);
                return;
            }

            if (!CommonFrontEnd.Common.CommonFunctions.IsDealerActiveOrSuspend(Title))
                return;

            MainWindowVM.GetInstance.ParentInstruction();
        }
        /// <summary>
        /// Turns a split into a delete request and sends it. A null split does nothing.
        /// </summary>
        public void GenerateDeleteRequest(MainInstructionModel selectedSplitInstruction)
        {
            if (selectedSplitInstruction != null)
            {
                // The AUD flag must be set before GetAUDDetails, because RequestType is derived
                // from it.
                selectedSplitInstruction.AUDFlag = Constants.Delete;
                selectedSplitInstruction.RequestType = CommonFrontEnd.Common.CommonFunctions.GetAUDDetails(selectedSplitInstruction.AUDFlag);
                // The status is set to AR and IsDeleted to true locally before sending. In AR with
                // a Delete flag, DeleteSplitInstruction then reports the delete as in process.
                selectedSplitInstruction.InstructionStatus = InstructionStatus.AR;
                selectedSplitInstruction.InstructionStatusDescription = InstructionStatus.AR.GetEnumDescription();
                selectedSplitInstruction.NewInstructionStatusDescription = CommonFrontEnd.Common.CommonFunctions.UpdateSplitStatusNew(selectedSplitInstruction.SplitInstructionID);
                selectedSplitInstruction.IsDeleted = true;
                selectedSplitInstruction.UpdatedMemberBy = EstablishConnection.GETInstance.InstId;
                selectedSplitInstruction.UpdatedTraderBy = EstablishConnection.GETInstance.DealerId;
                // The delete reason comes from the SplitDeleteReasonVM singleton, so it must be
                // filled before this call. It is stored in the split's Instruction field.
                selectedSplitInstruction.Instruction = SplitDeleteReasonVM.GetInstance.SplitDeleteReason;
                // Marks the shared SplitAUD as Delete, replacing any earlier Recall value.
                EstablishConnection.SplitAUD = Constants.Delete;
                if (instAuthenticationProcessor == null)
                {
                    instAuthenticationProcessor = new INSTAuthenticationProcessor();
                }
                instAuthenticationProcessor.ProcessInstitueSplitInstructionRequest(selectedSplitInstruction);
            }
        }
        /// <summary>
        /// Builds a fresh ParentInstructionModel from the selected parent with the Delete AUD flag
        /// and sends it. The selected parent object is left unchanged apart from being read. A null
        /// parent throws on the first property read.
        /// </summary>
        public void GenerateParentInstructionDeleteRequest(ParentInstructionModel selectedParentInstruction, long SplitDeletedQty)
        {
            // The request is stored in the parentInstructionRequest field, so each call replaces
            // the previous request.
            parentInstructionRequest = new ParentInstructionModel();
            parentInstructionRequest.ParentInstructionID = selectedParentInstruction.ParentInstructionID;
            parentInstructionRequest.ScripCode = selectedParentInstruction.ScripCode;
            parentInstructionRequest.ScripID = selectedParentInstruction.ScripID;
            parentInstructionRequest.Quantity = selectedParentInstruction.Quantity;
            parentInstructionRequest.PendingQuantity = selectedParentInstruction.PendingQuantity;
            parentInstructionRequest.TradedQuantity = selectedParentInstruction.TradedQuantity;
            // Example: pending 500 with 200 already deleted through splits gives DeletedQuantity
            // 500 - 200 = 300, and SplitDeletedQuantity carries the 200.
            parentInstructionRequest.DeletedQuantity = Convert.ToInt64(selectedParentInstruction.PendingQuantity) - SplitDeletedQty;
            parentInstructionRequest.SplitDeletedQuantity = SplitDeletedQty;
            // Price and ConditionPrice are re-rendered through Constants.PriceFormat rather than
            // copied as they stand.
            parentInstructionRequest.Price = string.Format(Constants.PriceFormat, selectedParentInstruction.Price);
            parentInstructionRequest.PriceCondition = selectedParentInstruction.PriceCondition;
            parentInstructionRequest.ConditionPrice = string.Format(Constants.PriceFormat, selectedParentInstruction.ConditionPrice);
            parentInstructionRequest.Account = selectedParentInstruction.Account;
            parentInstructionRequest.BuyOrSell = selectedParentInstruction.BuyOrSell;
            parentInstructionRequest.IsDeleted = true;
            parentInstructionRequest.Remarks = selectedParentInstruction.Remarks;
            parentInstructionRequest.InternalRemarks = selectedParentInstruction.InternalRemarks;
            parentInstructionRequest.UserId = EstablishConnection.GETInstance.InstId;
            parentInstructionRequest.DealerId = Convert.ToInt32(EstablishConnection.GETInstance.DealerId);
            parentInstructionRequest.InitiateFrom = 0;
            parentInstructionRequest.LastUpdated = selectedParentInstruction.LastUpdated;
            parentInstructionRequest.CreatedMemberBy = selectedParentInstruction.CreatedMemberBy;
            parentInstructionRequest.CreatedTraderBy = selectedParentInstruction.CreatedTraderBy;
            parentInstructionRequest.UpdatedMemberBy = selectedParentInstruction.UpdatedMemberBy;
            parentInstructionRequest.InstMember = selectedParentInstruction.InstMember;
            parentInstructionRequest.InstTrader = selectedParentInstruction.InstTrader;
            parentInstructionRequest.IsClone = selectedParentInstruction.IsClone;
            if (parentInstructionRequest.IsClone)
            { parentInstructionRequest.InternalRemarks = selectedParentInstruction.InternalRemarks; }
            // Either branch leaves UpdatedTraderBy equal to the current dealer id. When the ids
            // differ the current id is taken, and when they match the copied value is that same
            // id.
            if (selectedParentInstruction.UpdatedTraderBy != EstablishConnection.GETInstance.DealerId)
            {
                parentInstructionRequest.UpdatedTraderBy = EstablishConnection.GETInstance.DealerId;
            }
            else
            {
                parentInstructionRequest.UpdatedTraderBy = selectedParentInstruction.UpdatedTraderBy;
            }
            parentInstructionRequest.FundManagerId = selectedParentInstruction.FundManagerId;

            parentInstructionRequest.AUDFlag = Constants.Delete;

            // The request is also placed in SharedMemories.MemoryManager before sending, so other
            // code can reach it through that shared slot.
            SharedMemories.MemoryManager.DummyParentInstructionModel = parentInstructionRequest;

            // This processor field is separate from instAuthenticationProcessor but is the same
            // type. It is also created on first use.
            if (EInstituteParentInstructionProcessor == null)
            {
                EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
            }

            EInstituteParentInstructionProcessor.ProcessInstitueParentInstructionRequest(parentInstructionRequest, Constants.Delete, true);
        }
        private void ManageLimitAndStopBasket()
        {
            ReplyMessage = string.Empty;
        }        
        /// <summary>
        /// Refreshes one split row after a response. Only the incoming split ID is used; the row is
        /// replaced with the object cached in SplitInstructionMemory, so the cache must already
        /// hold the updated split.
        /// </summary>
        public void OnReceivingInstructionResponse(MainInstructionModel splitInstructionDetails)
        {
            if (splitInstructionDetails != null)
            {
                if (SplitInstructionList != null)
                {
                    if (SplitInstructionList.Any(p => p.SplitInstructionID == splitInstructionDetails.SplitInstructionID))
                    {
                        // The ID is known to be present from the Any check, so the index is found.
                        int index = SplitInstructionList.IndexOf(SplitInstructionList.FirstOrDefault(p => p.SplitInstructionID == splitInstructionDetails.SplitInstructionID));
                        MainInstructionModel selectedSplitInstruction = null;
                        // If the cache has no entry for the ID, TryGetValue leaves the local null
                        // and the row is not touched.
                        MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(splitInstructionDetails.SplitInstructionID, out selectedSplitInstruction);
                        if (selectedSplitInstruction != null)
                        {
                            SplitInstructionList[index] = selectedSplitInstruction;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Adds a trade's quantity to a split in the cache, marks the split FE when fully traded,
        /// and mirrors the change into the grid when the split is shown there.
        /// </summary>
        public void UpdateParentAndSplitInstructionTradedQuantityRecevingTrades(long tradedQuantity, int splitInstructionID)
        {
            // FirstOrDefault returns null for a split not in the grid, so IndexOf gives -1 and the
            // grid update below is skipped.
            int splitInstructionIndex = SplitInstructionList.IndexOf(SplitInstructionList.FirstOrDefault(p => p.SplitInstructionID == splitInstructionID));
            MainInstructionModel selectedSplitInstruction = null;
            MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(splitInstructionID, out selectedSplitInstruction);
            if (selectedSplitInstruction != null)
            {
                // Unlike the delete check, the deleted quantity is not part of this total.
                selectedSplitInstruction.SplitTradedQuantity += tradedQuantity;

                // Example: split 100, traded 70, then a trade of 30 makes 100 == 100, so status,
                // status description and new-status description all become FE.
                if (Convert.ToInt64(selectedSplitInstruction.SplitQuantity) == selectedSplitInstruction.SplitTradedQuantity)
                {
                    selectedSplitInstruction.InstructionStatus = InstructionStatus.FE;
                    selectedSplitInstruction.InstructionStatusDescription = InstructionStatus.FE.GetEnumDescription();
                    selectedSplitInstruction.NewInstructionStatusDescription = selectedSplitInstruction.InstructionStatusDescription;
                }
                // Stored back under the split's own ID, then copied into the grid row only when
                // that split is listed.
                MainWindowVM.GetInstance.SplitInstructionMemory[selectedSplitInstruction.SplitInstructionID] = selectedSplitInstruction;
                if (splitInstructionIndex >= 0)
                {
                    SplitInstructionList[splitInstructionIndex] = selectedSplitInstruction;
                }
            }
        }
        /// <summary>
        /// Shows the delete result and adds the deleted quantity to the owning parent in
        /// ParentInstructionMemory. It then refreshes that parent's grid row from the cache.
        /// </summary>
        private void OnReceivingParentDeleteResponse(long QtyDeleted, long TradedQty, int splitInstructionID)
        {
            string NotifyMessage = "Quantity: " + QtyDeleted + " deleted successfully. Other " + TradedQty.ToString();
            // MessageBox.Show blocks until the user closes it, so the memory and grid updates
            // below wait for that.
            MessageBox.Show(NotifyMessage, "Successful Delete", MessageBoxButton.OK);

            if (MainWindowVM.GetInstance.SplitInstructionMemory != null)
            {
                if (MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(splitInstructionID))
                {
                    // The parent is found through the split cache. An unknown split ID, or a
                    // parent not in the cache, leaves only the message box shown.
                    int ParentInstructionID = MainWindowVM.GetInstance.SplitInstructionMemory[splitInstructionID].ParentInstructionID;
                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null)
                    {
                        if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(ParentInstructionID))
                        {
                            // The increment is applied to the cached parent object in place. Each
                            // response adds again, so a repeated response adds twice.
                            MainWindowVM.GetInstance.ParentInstructionMemory[ParentInstructionID].DeletedQuantity += QtyDeleted;
                            if (ParentInstructionList != null)
                            {
                                if (ParentInstructionList.Any(p => p.ParentInstructionID == ParentInstructionID))
                                {
                                    int InstructionListIndex = ParentInstructionList.IndexOf(ParentInstructionList.FirstOrDefault(p => p.ParentInstructionID == ParentInstructionID));
                                    ParentInstructionModel selectedParentInstruction = null;
                                    MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(ParentInstructionID, out selectedParentInstruction);
                                    if (selectedParentInstruction != null)
                                    {
                                        // The grid row is replaced with the cached parent, so the
                                        // new DeletedQuantity shows there.
                                        ParentInstructionList[InstructionListIndex] = selectedParentInstruction;
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// The setter raises the change notification on every set, even when the value is
        /// unchanged.
        /// </summary>
        public bool IsParentInfoEnabled
        {
            get { return _isParentInfoEnabled; }
            set
            {
                _isParentInfoEnabled = value;
                NotifyPropertyChanged("IsParentInfoEnabled");
            }
        }
        /// <summary>
        /// Asks the server for details of one selected parent instruction and opens the parent info
        /// window to show them.
        /// </summary>
        private void ParentInfoClick()
        {
            ReplyMessage = string.Empty;

            if (SelectedParentInstruction == null)
            {
                MessageBox.Show("Please select instruction for info", "No Order selected", MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            // A null selection is tested first, so this test sees a non-null selection with a
            // count other than one.
            if (SelectedParentInstructionList.Count != 1)
            {
                MessageBox.Show("Multiple instruction is selected, Please select single instruction", "No splits selected", MessageBoxButton.OK, MessageBoxImage.Stop);
                return;
            }

            // Parents with CreatedMemberBy below 50000 are refused with a Stop box, and no request
            // is sent.
            if (SelectedParentInstruction.CreatedMemberBy < 50000)
            {
                MessageBox.Show("To view numbers & remarks login as DEALER", "No splits selected", MessageBoxButton.OK, MessageBoxImage.Stop);
                return;
            }

            // The info button is disabled, and static MainWindowVM flags are set before the
            // request is sent. These flags are shared across the application.
            IsParentInfoEnabled = false;
            MainWindowVM.IscallfromParentSplitinfo = true;
            MainWindowVM.GenerateInstCloseReqflag = false;
            MainWindowVM.IsCallFromAllocationReport = false;
            // The request targets member and trader -1, with PDType 1, and names the selected
            // parent by ID.
            EInstitutePersonalDownloadParentInstructionRequest EInstitutePersonalDownloadParentInstructionRequest = new EInstitutePersonalDownloadParentInstructionRequest();
            EInstitutePersonalDownloadParentInstructionRequest.MessageTag = 9999;
            EInstitutePersonalDownloadParentInstructionRequest.RandomKey = 0;
            EInstitutePersonalDownloadParentInstructionRequest.Filler1 = 0;
            EInstitutePersonalDownloadParentInstructionRequest.SourceMember = EstablishConnection.GETInstance.InstId;
            EInstitutePersonalDownloadParentInstructionRequest.SourceTrader = EstablishConnection.GETInstance.DealerId;
            EInstitutePersonalDownloadParentInstructionRequest.TargetMember = -1;
            EInstitutePersonalDownloadParentInstructionRequest.TargetTrader = -1;
            EInstitutePersonalDownloadParentInstructionRequest.PDType = 1;
            EInstitutePersonalDownloadParentInstructionRequest.ParentInstructionID = SelectedParentInstruction.ParentInstructionID;
            IsParentInfoEnabled = false;
            // Sent through a static processor method, not the instance processors used for delete
            // and recall.
            INSTAuthenticationProcessor.ProcessPersonalDownloadParentInstructionRequest(EInstitutePersonalDownloadParentInstructionRequest);
            // The old info list is cleared after the request is sent, so earlier rows are not
            // shown with the new ones.
            if (ParentInfoDetailsVM.ParentInfoList != null)
                ParentInfoDetailsVM.ParentInfoList.Clear();

            // An open parent info window is reused and brought forward; only when none is open is
            // a new one created.
            ParentInfoDetails parentInfoDetails = Application.Current.Windows.OfType<ParentInfoDetails>().FirstOrDefault();
            if (parentInfoDetails != null)
            {
                parentInfoDetails.Owner = Application.Current.MainWindow;
                parentInfoDetails.Show();
                parentInfoDetails.Focus();
            }
            else
            {
                parentInfoDetails = new ParentInfoDetails();
                parentInfoDetails.Owner = Application.Current.MainWindow;
                parentInfoDetails.Activate();
                parentInfoDetails.Show();
            }
            // Removing by name before adding keeps one dictionary entry per window name.
            CommonFunctions.RemoveFromWindowsDict(parentInfoDetails?.Name);
            CommonFunctions.AddInWindowsDict(parentInfoDetails);
        }
        public bool IsSplitInfoEnabled
        {
            get { return _isSplitInfoEnabled; }
            set
            {
                _isSplitInfoEnabled = value;
                NotifyPropertyChanged("IsSplitInfoEnabled");
            }
        }
        /// <summary>
        /// Like ParentInfoClick, but for one split. There is no selection-count or creator check,
        /// and the request carries both parent and split IDs.
        /// </summary>
        private void SplitInfoClick()
        {
            ReplyMessage = string.Empty;
            if (SelectedSplitInstruction == null)
            {
                MessageBox.Show("Please select order for info", "No Order selected", MessageBoxButton.OK, MessageBoxImage.Information);
                return;
            }

            // Same flag settings as the parent info path, so the two info actions leave
            // MainWindowVM in the same state.
            IsSplitInfoEnabled = false;
            MainWindowVM.IscallfromParentSplitinfo = true;
            MainWindowVM.GenerateInstCloseReqflag = false;
            MainWindowVM.IsCallFromAllocationReport = false;
            EInstitutePersonalDownloadSplitInstructionRequest EInstitutePersonalDownloadSplitInstructionRequest = new EInstitutePersonalDownloadSplitInstructionRequest();
            EInstitutePersonalDownloadSplitInstructionRequest.MessageTag = 9999;
            EInstitutePersonalDownloadSplitInstructionRequest.RandomKey = 0;
            EInstitutePersonalDownloadSplitInstructionRequest.Filler1 = 0;
            EInstitutePersonalDownloadSplitInstructionRequest.SourceMember = EstablishConnection.GETInstance.InstId;
            EInstitutePersonalDownloadSplitInstructionRequest.SourceTrader = EstablishConnection.GETInstance.DealerId;
            EInstitutePersonalDownloadSplitInstructionRequest.TargetMember = -1;
            EInstitutePersonalDownloadSplitInstructionRequest.TargetTrader = -1;
            EInstitutePersonalDownloadSplitInstructionRequest.PDType = 1;
            EInstitutePersonalDownloadSplitInstructionRequest.ParentInstructionID = SelectedSplitInstruction.ParentInstructionID;
            EInstitutePersonalDownloadSplitInstructionRequest.SplitInstructionID = SelectedSplitInstruction.SplitInstructionID;
            INSTAuthenticationProcessor.ProcessPersonalDownloadSplitInstructionRequest(EInstitutePersonalDownloadSplitInstructionRequest);
            if (SplitInfoDetailsVM.SplitInfoList != null)
                SplitInfoDetailsVM.SplitInfoList.Clear();

            SplitInfoDetails SplitInfoDetails = Application.Current.Windows.OfType<SplitInfoDetails>().FirstOrDefault();
            // Unlike the parent info window, an open split info window is closed through its view
            // model and replaced by a new instance.
            if (SplitInfoDetails != null)
            {
                SplitInfoDetailsVM.GetInstance.CloseWindowOnEsc();
                SplitInfoDetails = new SplitInfoDetails();
                SplitInfoDetails.Owner = Application.Current.MainWindow;
                SplitInfoDetails.Show();
                SplitInfoDetails.Focus();
            }
            else
            {
                SplitInfoDetails = new SplitInfoDetails();
                SplitInfoDetails.Owner = Application.Current.MainWindow;
                SplitInfoDetails.Activate();
                SplitInfoDetails.Show();
            }
            CommonFunctions.RemoveFromWindowsDict(SplitInfoDetails?.Name);
            CommonFunctions.AddInWindowsDict(SplitInfoDetails);
        }
        /// <summary>
        /// Copies the first and last trade times of one split from the cache into the split info
        /// view model.
        /// </summary>
        public void SplitInfoFirstLastTradeTime(int SplitID)
        {
            // For an ID not in the cache, the info view model keeps whatever times it held before.
            if (MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(SplitID))
            {
                SplitInfoDetailsVM.GetInstance.FirstTradeTime = string.Empty;
                SplitInfoDetailsVM.GetInstance.LastTradeTime = string.Empty;
                SplitInfoDetailsVM.GetInstance.FirstTradeTime = MainWindowVM.GetInstance.SplitInstructionMemory[SplitID].FirstTradeTime;
                SplitInfoDetailsVM.GetInstance.LastTradeTime = MainWindowVM.GetInstance.SplitInstructionMemory[SplitID].LastTradeTime;
            }
        }
        /// <summary>
        /// Reloads the split list, then on an institution terminal totals the value of this user's
        /// own open parent instructions for the value boxes.
        /// </summary>
        public void UpdateValues()
        {
            // Runs on every terminal; only the value totals below depend on IsInstTerminal.
            LoadMultipleSplits();


            decimal TotalParentValue = 0;
            decimal RemainingParentValue = 0;
            // On other terminals the three value boxes are not updated.
            if (EstablishConnection.GETInstance.IsInstTerminal)
            {
                try
                {
                    // Member and trader are combined into one number for comparison. Example:
                    // member 12 and trader 34 give 12 * 10000 + 34 = 120034.
                    int ExecutingParent = (EstablishConnection.GETInstance.InstId * 10000) + EstablishConnection.GETInstance.DealerId;
                    foreach (var item in ParentInstructionList)
                    {
                        int CurrentResult = (item.InstMember * 10000) + item.InstTrader;
                        // Parents whose status text contains the FE constant, or that belong to
                        // another member and trader pair, are left out.
                        if (!item.InstructionStatus.Contains(InstitutionConstants.ConstFE) && ExecutingParent == CurrentResult)
                        {
                            // Both sums use ConditionPrice. Example: quantity 100, pending 40 and
                            // condition price 50 add 5000 to the total and 2000 to the remaining
                            // value.
                            TotalParentValue = TotalParentValue + (Convert.ToDecimal(item.Quantity) * Convert.ToDecimal(item.ConditionPrice));
                            RemainingParentValue = RemainingParentValue + (Convert.ToDecimal(item.PendingQuantity) * Convert.ToDecimal(item.ConditionPrice));
                        }
                    }
                    TotalParentValueTextBox = CommonFunctions.GetValueInWords(TotalParentValue, 1);
                    // Allocated is total minus remaining, for example 5000 - 2000 = 3000.
                    AllocatedValueTextBox = CommonFunctions.GetValueInWords(TotalParentValue - RemainingParentValue, 1);
                    RemainingValueTextBox = CommonFunctions.GetValueInWords(RemainingParentValue, 1);
                }
                catch (Exception ex)
                {
                    // A conversion failure inside the loop skips all three box updates, so they
                    // keep their earlier text, and the error is logged.
                    ExceptionUtility.LogError(ex, -1, "UPDATEVALUES()");
                }
            }
        }
        #endregion
    }
}
