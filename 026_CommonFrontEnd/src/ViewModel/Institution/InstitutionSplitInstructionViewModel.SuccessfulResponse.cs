/*
 * Handles the reply to a split instruction, which may be a new split, an amend, a recall or a
 * count action, and applies it to the client's in-memory stores and any open windows. SplitAUD
 * holds the action that was sent, and MemoryManager.DummySplitInstructionModel holds the
 * instruction being worked on; both must be set before the reply arrives. A reply code above zero
 * is a rejection: the user sees the reply text, the parent quantity is handed back through
 * UpdateParentQtyFromSplitActionSplit, and codes 999 and 99 offer to resend. A reply code of zero
 * updates SplitInstructionMemory on an institution terminal, or InstructionMemory on an
 * interactive one. A trace-log block at the end then records the outcome and starts the follow-up
 * status updates.
 */
#region Using Directives

using System;
using System.Linq;
using System.Windows;

using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Common;
using System.Windows.Controls;
using CommonFrontEnd.Model.ETIMessageStructure;

using BroadcastHelper;
using MarketWatch;
using HTTPRequestHelper;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;

using CommonFrontEnd.View.Institution;

#endregion Using Directives

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// Handles one reply. SplitAUD picks the action branch, and the dummy model supplies the
        /// instruction data. Codes above zero take the first branch. Every other code takes the
        /// else branch, where only a code of exactly zero changes the stores. The closing log block
        /// still runs there for negative codes, with the success flag left true.
        /// </summary>
        public void OnSuccessfullResponse4032(EInstituteSplitInstructionResponse eInstituteSplitInstructionResponse)
        {
            // Starts true. Only the institution-terminal recall path sets it false, and only when
            // the split ID is already in SplitInstructionMemory. A false value steers the closing
            // log block to the recall or failure messages.
            bool flagIsZALVITROSplitSuccessful = true;
            // For count and recall actions an empty model is created when none exists. For every
            // other action a null dummy makes the method do nothing at all, logging included.
            if (SplitAUD == OnlineMarketWatch.SplitActionCount || SplitAUD == OnlineMarketWatch.SplitActionRecall)
            {
                if (MemoryManager.DummySplitInstructionModel == null)
                    MemoryManager.DummySplitInstructionModel = new MainInstructionModel();
            }
            if (MemoryManager.DummySplitInstructionModel != null)
            {
                // Codes above zero are rejections. Codes 999 and 99 can lead to a resend, and the
                // others only undo the parent quantity and log.
                if (eInstituteSplitInstructionResponse.ReplyCode > 0)
                {
                    // Stays No unless the 999 or 99 prompt below is answered Yes; the quick-split
                    // check near the end of this branch reads it.
                    MessageBoxResult result = MessageBoxResult.No;
                    // The generic stop box is skipped in two cases. Quick splits report through
                    // ParentQuickSplitStatusUpdate instead. Codes 999 and 99 show their own resend
                    // prompt.
                    if (!MemoryManager.DummySplitInstructionModel.IsParentQuickSplit && (eInstituteSplitInstructionResponse.ReplyCode != 999) && (eInstituteSplitInstructionResponse.ReplyCode != 99))
                    {
                        MessageBox.Show(eInstituteSplitInstructionResponse.ReplyText, MWConstants.ZALVITROMarketWatch, MessageBoxButton.OK, MessageBoxImage.Stop);
                    }
                    // Outside a recall, an amend with a positive incremental quantity passes that
                    // quantity as text to UpdateParentQtyFromSplitActionSplit under the request
                    // action. The parent status is then refreshed. Codes 999 and 99 are excluded
                    // here; their branches do the same work only when the user declines to resend.
                    if (SplitAUD != OnlineMarketWatch.SplitActionRecall)
                    {
                        if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionAmend)
                        {
                            if (eInstituteSplitInstructionResponse.ReplyCode != 99 && eInstituteSplitInstructionResponse.ReplyCode != 999)
                            {
                                if (MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity > 0)
                                {
                                    UpdateParentQtyFromSplitActionSplit(MemoryManager.DummySplitInstructionModel.ParentInstructionID, OnlineMarketWatch.SplitActionRequest, Convert.ToString(MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity));
                                    CommonFunctions.UpdateParentStatusNew(MemoryManager.DummySplitInstructionModel.ParentInstructionID);
                                }
                            }
                        }
                    }

                    // The reply is written to the trace log before the prompt, so it is recorded
                    // whichever answer the user gives.
                    if (eInstituteSplitInstructionResponse.ReplyCode == 999)
                    {
                        var memberData = MemoryManager.DummySplitInstructionModel;
                        LoggerUtility.WriteTraceLog(memberData, eInstituteSplitInstructionResponse.ReplyText, LogConstants.LOG, LogConstants.Request);                        
                        result = MessageBox.Show(eInstituteSplitInstructionResponse.ReplyText + " Do you like to resend?", "ZALVITROMarketWatch", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (result == MessageBoxResult.Yes)
                        {
                            // Keeps the text after the first '#', trimmed at the start, with ":
                            // Yes" removed. For example, "Limit # Value: Yes" becomes "Value". If
                            // there is no '#', IndexOf returns -1 and Substring(0) keeps the whole
                            // text.
                            memberData.ExceededLimit = eInstituteSplitInstructionResponse.ReplyText.Substring(eInstituteSplitInstructionResponse.ReplyText.IndexOf('#') + 1).TrimStart().Replace(": Yes", "");
                            // The same dummy object, now marked with ExceededLimitResp 1, is
                            // resent. The processor is created on first use and reused after that.
                            memberData.ExceededLimitResp = 1;
                            (instAuthenticationProcessor ?? (instAuthenticationProcessor = new Processor.INST.INSTAuthenticationProcessor())).ProcessInstitueSplitInstructionRequest(memberData);
                        }
                        else if (SplitAUD != OnlineMarketWatch.SplitActionRecall)
                        {

                            // On No, an amend passes only a positive incremental quantity, and any
                            // other action passes its full SplitQuantity. The parent status is
                            // refreshed in every case, including an amend whose increment is zero.
                            if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionAmend)
                            {
                                if (MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity > 0)
                                    UpdateParentQtyFromSplitActionSplit(MemoryManager.DummySplitInstructionModel.ParentInstructionID, OnlineMarketWatch.SplitActionRequest, Convert.ToString(MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity));
                            }
                            else
                                UpdateParentQtyFromSplitActionSplit(MemoryManager.DummySplitInstructionModel.ParentInstructionID, OnlineMarketWatch.SplitActionRequest, MemoryManager.DummySplitInstructionModel.SplitQuantity);
                            CommonFunctions.UpdateParentStatusNew(MemoryManager.DummySplitInstructionModel.ParentInstructionID);

                        }
                               
                    }

                    if (eInstituteSplitInstructionResponse.ReplyCode == 99)
                    {
                        // Unlike the 999 branch, no ExceededLimit text is taken from the reply.
                        // Only ExceededLimitResp is set, to ResendRequest, before the same object
                        // is resent.
                        var id = MemoryManager.DummySplitInstructionModel;
                        LoggerUtility.WriteTraceLog(id, eInstituteSplitInstructionResponse.ReplyText, LogConstants.LOG, LogConstants.Request);                        
                        result = MessageBox.Show(eInstituteSplitInstructionResponse.ReplyText + " Do you like to resend?", "ZALVITROMarketWatch", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (result == MessageBoxResult.Yes)
                        {
                            id.ExceededLimitResp = ResendRequest;
                            (instAuthenticationProcessor ?? (instAuthenticationProcessor = new Processor.INST.INSTAuthenticationProcessor())).ProcessInstitueSplitInstructionRequest(id);
                        }
                        else
                        {
                            // As in the 999 branch, a recall is excluded here, because a recall
                            // took no quantity from the parent.
                            if (SplitAUD != OnlineMarketWatch.SplitActionRecall)
                            {
                                if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionAmend)
                                {
                                    if (MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity > 0)
                                        UpdateParentQtyFromSplitActionSplit(MemoryManager.DummySplitInstructionModel.ParentInstructionID, OnlineMarketWatch.SplitActionRequest, Convert.ToString(MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity));
                                }
                                else
                                    UpdateParentQtyFromSplitActionSplit(MemoryManager.DummySplitInstructionModel.ParentInstructionID, OnlineMarketWatch.SplitActionRequest, MemoryManager.DummySplitInstructionModel.SplitQuantity);
                                CommonFunctions.UpdateParentStatusNew(MemoryManager.DummySplitInstructionModel.ParentInstructionID);
                            }
                            // The property is first set to empty and then to the reply text, so
                            // its setter runs twice on every decline.
                            ReplyMessage = string.Empty;
                            ReplyMessage = eInstituteSplitInstructionResponse.ReplyText;
                        }
                    }
                    // Code 90 also passed the earlier amend block and the generic message box.
                    // Here it only returns the full SplitQuantity for a new request outside a
                    // recall.
                    if (eInstituteSplitInstructionResponse.ReplyCode == 90)
                    {
                        if (SplitAUD != OnlineMarketWatch.SplitActionRecall)
                        {
                            if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionRequest)
                            {
                                UpdateParentQtyFromSplitActionSplit(MemoryManager.DummySplitInstructionModel.ParentInstructionID, OnlineMarketWatch.SplitActionRequest, MemoryManager.DummySplitInstructionModel.SplitQuantity);
                                CommonFunctions.UpdateParentStatusNew(MemoryManager.DummySplitInstructionModel.ParentInstructionID);
                            }
                        }
                    }
                    // Codes 999 and 99 were logged inside their own branches. Every other
                    // rejection is logged against the stored split when its ID is already known,
                    // and against the dummy otherwise.
                    if(eInstituteSplitInstructionResponse.ReplyCode != 999 && eInstituteSplitInstructionResponse.ReplyCode != 99)
                        LoggerUtility.WriteTraceLog(MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(eInstituteSplitInstructionResponse.SplitInstructionID) ? MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID] : MemoryManager.DummySplitInstructionModel, eInstituteSplitInstructionResponse.ReplyText, LogConstants.LOG, LogConstants.Request);                
                    if (MemoryManager.DummySplitInstructionModel.IsParentQuickSplit)
                    {
                        // The result can only be Yes after a 999 or 99 prompt. So the quick-split
                        // status is skipped only when the user chose to resend, and every other
                        // rejection reports status 3 with the reply text.
                        if(result != MessageBoxResult.Yes || (eInstituteSplitInstructionResponse.ReplyCode != 999 && eInstituteSplitInstructionResponse.ReplyCode != 99))
                        {
                            ParentQuickSplitStatusUpdate(3, eInstituteSplitInstructionResponse.ReplyText);
                        }
                    }
                }

                else
                {
                    // Institution terminals keep splits in SplitInstructionMemory, keyed by split
                    // ID. Interactive terminals use InstructionMemory and the instruction list
                    // views.
                    if (MWConstants.GETInstance.IsInstTerminal)
                    {
                        if (eInstituteSplitInstructionResponse.ReplyCode == 0)
                        {
                            if (MemoryManager.DummySplitInstructionModel == null)
                                MemoryManager.DummySplitInstructionModel = new MainInstructionModel();
                            // The window is looked up once here. The split-list reload and the
                            // UpdateValues call further down run only when this window is open.
                            InstitutionParentSplitInstructionView instructionSplit = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
                            // Convert.ToDateTime parses the reply timestamp, and ShortTimeFormat
                            // sets the display text. A timestamp that cannot be parsed throws
                            // here, before any store is changed.
                            MemoryManager.DummySplitInstructionModel.LastUpdated = eInstituteSplitInstructionResponse.InstructionTimeStamp;
                            MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat = Convert.ToDateTime(eInstituteSplitInstructionResponse.InstructionTimeStamp).ToString(MWConstants.ShortTimeFormat);
                            // Quick splits skip CalculateQuantityAfterSplit on this path. The
                            // interactive path calls it for every request and amend.
                            if (SplitAUD == OnlineMarketWatch.SplitActionRequest)
                            {
                                if (!MemoryManager.DummySplitInstructionModel.IsParentQuickSplit)
                                {
                                    CalculateQuantityAfterSplit();
                                }
                            }
                            // The static counter goes up for every zero reply on this path,
                            // whatever the action.
                            MainWindowVM.dummySplitInstructionIdCount++;
                            // The dummy takes the ID assigned in the reply, which is the key for
                            // all the store updates below.
                            MemoryManager.DummySplitInstructionModel.SplitInstructionID = eInstituteSplitInstructionResponse.SplitInstructionID;
                            if (MainWindowVM.GetInstance != null && (MainWindowVM.GetInstance.SplitInstructionMemory != null || MainWindowVM.GetInstance.TempSplitInstructionMemory != null))
                            {
                                // A new split is added to the stores. Every other action updates
                                // an entry that already exists.
                                if (SplitAUD == OnlineMarketWatch.SplitActionRequest)
                                {
                                    // Builds the display pair from member and trader. Member 1234
                                    // and trader 5 give "1234-5".
                                    MemoryManager.DummySplitInstructionModel.MemberTrader = MemoryManager.DummySplitInstructionModel.MemberID.ToString() + "-" + MemoryManager.DummySplitInstructionModel.TraderID.ToString();
                                    MainInstructionModel tempSplitDummy = new MainInstructionModel();
                                    // The store keeps the object ShallowCopy returns, not the
                                    // dummy, so later changes to the dummy are not made through
                                    // the dictionary entry.
                                    tempSplitDummy = (MainInstructionModel)MemoryManager.DummySplitInstructionModel.ShallowCopy();
                                    MainWindowVM.GetInstance.SplitInstructionMemory.Add(eInstituteSplitInstructionResponse.SplitInstructionID, tempSplitDummy);
                                    // Only entries whose status text contains "New" are queued in
                                    // TempSplitInstructionMemory. Other statuses are stored but
                                    // not queued.
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatus.ToString().Contains("New"))
                                    {
                                        MainWindowVM.GetInstance.TempSplitInstructionMemory.Enqueue(eInstituteSplitInstructionResponse.SplitInstructionID);
                                    }
                                    // Records that this split ID belongs to the parent ID given in
                                    // the reply.
                                    MemoryManager.UpdateParentIDSplitIdpairMemory(eInstituteSplitInstructionResponse.ParentInstructionID, eInstituteSplitInstructionResponse.SplitInstructionID);
                                    if (instructionSplit != null)
                                    {
                                        // The split list is reloaded only when the window is
                                        // showing the same parent this split was made from.
                                        if (InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction != null
                                            && InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction.ParentInstructionID == MemoryManager.DummySplitInstructionModel.ParentInstructionID)

                                        {
                                            InstitutionParentSplitInstructionViewModel.GetInstance.LoadSplitInstructionListForSelectedParentInstruction
                                                (MemoryManager.DummySplitInstructionModel.ParentInstructionID);
                                        }
                                    }

                                    // Quick splits leave the selection and reply message alone.
                                    // Otherwise the parent is reselected, the split selection is
                                    // cleared to 0, and success is shown.
                                    if (!MemoryManager.DummySplitInstructionModel.IsParentQuickSplit)
                                    {
                                        SelectedParentInstructionId = MemoryManager.DummySplitInstructionModel.ParentInstructionID.ToString();
                                        SelectedSplitInstructionId = 0;
                                        ReplyMessage = MWConstants.SplitSuccessful;
                                    }
                                }
                                else //Recall and Amend case
                                {
                                    // If the reply's split ID is not stored, nothing is updated
                                    // and the dummy is not replaced. The success flag also stays
                                    // true.
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(eInstituteSplitInstructionResponse.SplitInstructionID))
                                    {
                                        MainInstructionModel latestMember = null;
                                        // On this branch SplitActionCount is the recall that was
                                        // sent to ZALVITRO. Only its timestamp and action flag are
                                        // updated.
                                        if (SplitAUD == OnlineMarketWatch.SplitActionCount)
                                        {
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdated = MemoryManager.DummySplitInstructionModel.LastUpdated;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdateInDateTimeFormat = MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag = OnlineMarketWatch.SplitActionCount;
                                        }
                                        else if (SplitAUD == OnlineMarketWatch.SplitActionRecall)
                                        {
                                            flagIsZALVITROSplitSuccessful = false;
                                            // For a stored request, RecallFlag decides the status:
                                            // status R when the flag is set, and ARS when it is
                                            // not. Either way, the full split quantity goes back
                                            // through UpdateParentQtyFromSplitAction.
                                            if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag == OnlineMarketWatch.SplitActionRequest && InstitutionParentSplitInstructionViewModel.GetInstance.RecallFlag)
                                            {
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatus = InstructionStatus.R;
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatusDescription = InstructionStatus.R.GetEnumDescription();
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(eInstituteSplitInstructionResponse.SplitInstructionID);
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdated = MemoryManager.DummySplitInstructionModel.LastUpdated;
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdateInDateTimeFormat = MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat;
                                                // This is
                                                // MemoryManager.UpdateParentQtyFromSplitAction,
                                                // which is a different method from this class's
                                                // UpdateParentQtyFromSplitActionSplit. It is given
                                                // the stored entry's parent ID and its SplitQuantity
                                                // as text.
                                                MemoryManager.UpdateParentQtyFromSplitAction(MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ParentInstructionID, OnlineMarketWatch.SplitActionRequest, MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].SplitQuantity.ToString());
                                            }
                                            else if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag == OnlineMarketWatch.SplitActionRequest)
                                            {
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatus = InstructionStatus.ARS;
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatusDescription = InstructionStatus.ARS.GetEnumDescription();
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(eInstituteSplitInstructionResponse.SplitInstructionID);
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdated = MemoryManager.DummySplitInstructionModel.LastUpdated;
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdateInDateTimeFormat = MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat;
                                                MemoryManager.UpdateParentQtyFromSplitAction(MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ParentInstructionID, OnlineMarketWatch.SplitActionRequest, MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].SplitQuantity.ToString());
                                            }
                                            else if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag == OnlineMarketWatch.SplitActionAmend)
                                            {
                                                // If isSplitUpdated is set, the entry keeps the
                                                // amend action. Otherwise it goes back to the
                                                // request action. RequestType is set to match in
                                                // both cases.
                                                if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].isSplitUpdated)
                                                {
                                                    MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag = OnlineMarketWatch.SplitActionAmend;
                                                    MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].RequestType = OnlineMarketWatch.SplitActionAmendDescription;
                                                }
                                                else
                                                {
                                                    MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag = OnlineMarketWatch.SplitActionRequest;
                                                    MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].RequestType = OnlineMarketWatch.SplitActionRequestDescription;
                                                }
                                                
                                                // After a recall of an amend, the entry's status is
                                                // Accepted. The status texts and timestamps follow.
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatus = InstructionStatus.Accepted;
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(eInstituteSplitInstructionResponse.SplitInstructionID);
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdated = MemoryManager.DummySplitInstructionModel.LastUpdated;
                                                MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdateInDateTimeFormat = MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat;
                                                // Only a positive incremental quantity goes back to
                                                // the parent. An increment of zero or less leaves
                                                // the parent quantity unchanged.
                                                if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].SplitIncreamentalQuantity > 0)
                                                {
                                                    MemoryManager.UpdateParentQtyFromSplitAction(MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ParentInstructionID, OnlineMarketWatch.SplitActionRequest, MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].SplitIncreamentalQuantity.ToString());
                                                }
                                            }
                                            // Only members numbered 50000 or higher get their
                                            // updater names looked up.
                                            if (MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].UpdatedMemberBy >= 50000)
                                            {
                                                // The dealer key is member × 10000 + trader. Member
                                                // 50012 with trader 7 gives 500120007.
                                                int memberTrader = MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].UpdatedMemberBy * 10000 + MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].UpdatedTraderBy;
                                                // If no dealer matches the key, the display names
                                                // keep their current values.
                                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(memberTrader))
                                                {
                                                    MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[memberTrader].ShortName;
                                                    MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[memberTrader].DealerName;
                                                }
                                            }
                                        }
                                        else
                                        {
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].SplitIncreamentalQuantity = MemoryManager.DummySplitInstructionModel.SplitIncreamentalQuantity;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatus = MemoryManager.DummySplitInstructionModel.InstructionStatus;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].AUDFlag = MemoryManager.DummySplitInstructionModel.AUDFlag;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].RequestType = CommonFunctions.GetAUDDetails(MemoryManager.DummySplitInstructionModel.AUDFlag);
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InstructionStatusDescription = MemoryManager.DummySplitInstructionModel.InstructionStatus.GetEnumDescription();
                                            // UpdateSplitStatusNew receives only the split ID. It
                                            // is called after InstructionStatus has been assigned
                                            // on the stored entry.
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(eInstituteSplitInstructionResponse.SplitInstructionID);
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdated = MemoryManager.DummySplitInstructionModel.LastUpdated;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].LastUpdateInDateTimeFormat = MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].InternalRemarksForSplit = MemoryManager.DummySplitInstructionModel.InternalRemarksForSplit;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ModifiedSplitQuantity = MemoryManager.DummySplitInstructionModel.ModifiedSplitQuantity;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ModifiedConditionPrice = MemoryManager.DummySplitInstructionModel.ModifiedConditionPrice;
                                        }
                                        // These two fields are copied for the count, recall and
                                        // amend cases alike.
                                        MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ConditionPriceSort = MemoryManager.DummySplitInstructionModel.ConditionPriceSort;
                                        MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].Account = MemoryManager.DummySplitInstructionModel.Account;
                                        latestMember = null;
                                        // The entry is read again after the updates above, so the
                                        // copy made below holds the new values.
                                        MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(eInstituteSplitInstructionResponse.SplitInstructionID, out latestMember);
                                        if (latestMember != null)
                                        {
                                            MainInstructionModel latestMemberDummy = new MainInstructionModel();
                                            latestMemberDummy = (MainInstructionModel)latestMember.ShallowCopy();
                                            // Bulk splits keep their current dummy. For any other
                                            // split the dummy becomes a copy of the stored entry,
                                            // so the closing log block reads the stored AUDFlag.
                                            // After a count reply, for example, that flag is the
                                            // count action set above, and the recall-sent message
                                            // is logged.
                                            if (!MemoryManager.DummySplitInstructionModel.IsBulkSplit)
                                            {
                                                MemoryManager.DummySplitInstructionModel = latestMemberDummy;
                                                SelectedParentInstructionId = MemoryManager.DummySplitInstructionModel.ParentInstructionID.ToString();
                                                SelectedSplitInstructionId = 0;
                                                ReplyMessage = MWConstants.SplitSuccessful;
                                            }
                                        }
                                    }
                                }
                                // This refresh runs for new splits and for the other actions
                                // alike, as long as the parent split window is open.
                                if (instructionSplit != null)
                                {
                                    InstitutionParentSplitInstructionViewModel.GetInstance.UpdateValues();
                                }
                            }

                        }
                        // This sits outside the zero-code check, so it runs for every terminal
                        // reply that reaches this branch. The allocation view reloads only if it
                        // is visible and its ParentID equals the stored entry's parent ID as text.
                        Splitallocation Split_allocation_;
                        Split_allocation_ = Application.Current.Windows.OfType<Splitallocation>().FirstOrDefault();
                        if (Split_allocation_ != null && Split_allocation_.IsVisible)
                        {
                            if (SplitAllocationVM.GetInstance.ParentID == MainWindowVM.GetInstance.SplitInstructionMemory[eInstituteSplitInstructionResponse.SplitInstructionID].ParentInstructionID.ToString())
                                SplitAllocationVM.GetInstance.OnLoad();
                        }
                    }
                    else //For Interactive
                    {
                        // Interactive terminal: only a zero reply changes anything, and the action
                        // picks among new request, amend and count.
                        if (eInstituteSplitInstructionResponse.ReplyCode == 0)
                        {
                            // Only SplitInstructionID is used from this object. It carries the
                            // reply's ID through the updates below.
                            SplitInstructionStructureDetail obj = new SplitInstructionStructureDetail();
                            obj.SplitInstructionID = eInstituteSplitInstructionResponse.SplitInstructionID;
                            MemoryManager.DummySplitInstructionModel.SplitInstructionID = obj.SplitInstructionID;
                            MemoryManager.DummySplitInstructionModel.LastUpdated = eInstituteSplitInstructionResponse.InstructionTimeStamp;
                            MemoryManager.DummySplitInstructionModel.LastUpdateInDateTimeFormat = Convert.ToDateTime(eInstituteSplitInstructionResponse.InstructionTimeStamp).ToString(MWConstants.ShortTimeFormat);
                            // The dummy is marked active before the action branches, so every copy
                            // made from it below starts out active.
                            MemoryManager.DummySplitInstructionModel.IsInstructionActive = true;
                            if (SplitAUD == OnlineMarketWatch.SplitActionRequest)
                            {
                                CalculateQuantityAfterSplit();
                                // The dealer key has the same shape as above: institution member
                                // 12 with trader 3 gives 120003.
                                int InstitutionMemberTrader = MemoryManager.DummySplitInstructionModel.InstMember * 10000 + MemoryManager.DummySplitInstructionModel.InstTrader;

                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(Convert.ToInt32(InstitutionMemberTrader)))
                                {
                                    // If the key is not in DealerMemory, InstShortName keeps its
                                    // current value.
                                    MemoryManager.DummySplitInstructionModel.InstShortName = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(InstitutionMemberTrader)].ShortName;
                                }
                                MemoryManager.DummySplitInstructionModel.InstMemberDealer = MemoryManager.DummySplitInstructionModel.InstMember.ToString()
                                                   + "-" + MemoryManager.DummySplitInstructionModel.InstTrader.ToString();
                                MainInstructionModel tempDummy = new MainInstructionModel();
                                // The copy is stored first, and the fields below are then
                                // overwritten on the stored entry only. The dummy keeps its own
                                // values.
                                tempDummy = (MainInstructionModel)MemoryManager.DummySplitInstructionModel.ShallowCopy();

                                MainWindowVM.GetInstance.InstructionMemory.Add(obj.SplitInstructionID, tempDummy);
                                // The split quantity becomes both the total and the pending
                                // quantity. For example, "500" becomes Quantity "500" and
                                // PendingQuantity 500.
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].Quantity = MemoryManager.DummySplitInstructionModel.SplitQuantity;
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].PendingQuantity = Convert.ToInt64(MemoryManager.DummySplitInstructionModel.SplitQuantity);
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].InstMemberDealer = MemoryManager.DummySplitInstructionModel.InstMember.ToString() + "-" + MemoryManager.DummySplitInstructionModel.InstTrader.ToString();
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].DisplayCreatedMemberBy = MemoryManager.DummySplitInstructionModel.DisplayCreatedMemberBy;
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].DisplayCreatedTraderBy = MemoryManager.DummySplitInstructionModel.DisplayCreatedTraderBy;
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].DisplayUpdatedMemberBy = MemoryManager.DummySplitInstructionModel.DisplayUpdatedMemberBy;
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].DisplayUpdatedTraderBy = MemoryManager.DummySplitInstructionModel.DisplayUpdatedTraderBy;
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].FundManagerName = MemoryManager.DummySplitInstructionModel.FundManagerName;
                                // The "0#.00" format gives at least two integer digits and exactly
                                // two decimals. For example, 5.5 becomes "05.50" and 123.456
                                // becomes "123.46".
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].Price = string.Format("{0:0#.00}", Convert.ToDecimal(MemoryManager.DummySplitInstructionModel.ConditionPrice));
                                // The sort value is multiplied by 100 on the stored entry only; a
                                // value of 12 becomes 1200. The dummy keeps the unscaled value.
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].ConditionPriceSort = MemoryManager.DummySplitInstructionModel.ConditionPriceSort * 100;
                                // An empty Duration or Interval, or a MaxVolume equal to
                                // LIVEINDICATOR, is shown as NotApplicable on the stored entry.
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].Duration = MemoryManager.DummySplitInstructionModel.Duration == string.Empty ? MWConstants.NotApplicable : MemoryManager.DummySplitInstructionModel.Duration.ToString();
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].Interval = MemoryManager.DummySplitInstructionModel.Interval == string.Empty ? MWConstants.NotApplicable : MemoryManager.DummySplitInstructionModel.Interval.ToString();
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].MaxVolume = MemoryManager.DummySplitInstructionModel.MaxVolume == OnlineMarketWatch.LIVEINDICATOR ? MWConstants.NotApplicable : MemoryManager.DummySplitInstructionModel.MaxVolume.ToString();
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].OnBehalfDealer = MemoryManager.DummySplitInstructionModel.OnBehalfDealer;
                                // The stored entry is always marked with the request action,
                                // whatever flag the dummy carries.
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].AUDFlag = OnlineMarketWatch.SplitActionRequest;
                                // The NSE code and ID are looked up from the ZALVITRO scrip code
                                // of the stored entry.
                                Tuple<long, string, string> tuple = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].ScripCode));
                                // Item1 is stored as text and Item2 as it is. Item3 of the tuple
                                // is not used.
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].NSEScripCode = (tuple.Item1).ToString();
                                MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].NSEScripID = tuple.Item2;

                                // Registers the institution member and trader against the new
                                // split ID through addDealerListForTrade.
                                CommonFunctions.addDealerListForTrade(MemoryManager.DummySplitInstructionModel.InstMember, MemoryManager.DummySplitInstructionModel.InstTrader, MemoryManager.DummySplitInstructionModel.SplitInstructionID);
                                InstitutionInstructionListView InstitutionInstructionListViewObj = Application.Current.Windows.OfType<InstitutionInstructionListView>().FirstOrDefault();
                                if (InstitutionInstructionListViewObj != null)
                                {
                                    // The list gets a direct add only when its filter is Accepted
                                    // or "All". IndexOf of a failed FirstOrDefault gives -1, so an
                                    // ID already listed is not added twice.
                                    if (InstitutionInstructionListViewModel.GetInstance.SelectedStatus == InstructionStatus.Accepted.ToString() || InstitutionInstructionListViewModel.GetInstance.SelectedStatus == "All")
                                    {
                                        int count = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.IndexOf(InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.FirstOrDefault(x => x.SplitInstructionID == obj.SplitInstructionID));
                                        if (count < 0)
                                        {
                                            // The list receives the dummy object itself, not the
                                            // copy stored in InstructionMemory, so the two can
                                            // differ later.
                                            InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Add(MemoryManager.DummySplitInstructionModel);
                                            InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionCount = InstitutionInstructionListViewModel.GetInstance.InstitutionInstructionList.Count;
                                        }
                                    }
                                }
                                // The property is set to null and then to the interactive success
                                // constant, so its setter runs twice.
                                SelectedParentInstructionId = null;
                                SelectedParentInstructionId = MWConstants.SplitSuccessfulForInteractive;
                                SelectedSplitInstructionId = 0;
                                ReplyMessage = MWConstants.SplitSuccessful;
                                // LoadAllInstructions runs after the direct add above.
                                InstitutionInstructionListViewModel.GetInstance.LoadAllInstructions();
                                // Each ID is added once to the main identifier list. The order
                                // slicing view's own list is updated only while that window is
                                // open.
                                if (!MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.Contains(obj.SplitInstructionID))
                                {
                                    MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.Add(obj.SplitInstructionID);
                                }
                                OrderSlicingView Ordersliceview;
                                Ordersliceview = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
                                if (Ordersliceview != null)
                                {
                                    if (!Order.OrderSlicingViewModel.GetInstance.InstructionIdentifierList.Contains(obj.SplitInstructionID))
                                    {
                                        Order.OrderSlicingViewModel.GetInstance.InstructionIdentifierList.Add(obj.SplitInstructionID);
                                    }
                                }

                            }
                            else if (SplitAUD == OnlineMarketWatch.SplitActionAmend)
                            {
                                // Amend: the dealer names and the NotApplicable defaults are
                                // applied to the dummy, not to InstructionMemory. The dummy is
                                // then handed to OnReceivingAcceptedRejectedResponse.
                                CalculateQuantityAfterSplit();
                                int InstitutionMemberTrader = MemoryManager.DummySplitInstructionModel.InstMember * 10000 + MemoryManager.DummySplitInstructionModel.InstTrader;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(Convert.ToInt32(InstitutionMemberTrader)))
                                {
                                    MemoryManager.DummySplitInstructionModel.InstShortName = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(InstitutionMemberTrader)].ShortName;
                                    MemoryManager.DummySplitInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(InstitutionMemberTrader)].DealerName;
                                }
                                MemoryManager.DummySplitInstructionModel.InstMemberDealer = MemoryManager.DummySplitInstructionModel.InstMember.ToString()
                                                   + "-" + MemoryManager.DummySplitInstructionModel.InstTrader.ToString();
                                // These three fields are overwritten on the dummy in place. A
                                // MaxVolume equal to LIVEINDICATOR becomes NotApplicable, and
                                // empty Duration or Interval values do too.
                                MemoryManager.DummySplitInstructionModel.MaxVolume = MemoryManager.DummySplitInstructionModel.MaxVolume == OnlineMarketWatch.LIVEINDICATOR ? MWConstants.NotApplicable : MemoryManager.DummySplitInstructionModel.MaxVolume.ToString();
                                MemoryManager.DummySplitInstructionModel.Duration = MemoryManager.DummySplitInstructionModel.Duration == string.Empty ? MWConstants.NotApplicable : MemoryManager.DummySplitInstructionModel.Duration.ToString();
                                MemoryManager.DummySplitInstructionModel.Interval = MemoryManager.DummySplitInstructionModel.Interval == string.Empty ? MWConstants.NotApplicable : MemoryManager.DummySplitInstructionModel.Interval.ToString();
                                MemoryManager.DummySplitInstructionModel.AUDFlag = OnlineMarketWatch.SplitActionAmend;
                                InstitutionInstructionListAcknowledgeViewModel.GetInstance.OnReceivingAcceptedRejectedResponse(MemoryManager.DummySplitInstructionModel);
                                SelectedParentInstructionId = null;
                                SelectedParentInstructionId = MWConstants.SplitSuccessfulForInteractive;
                                SelectedSplitInstructionId = 0;
                                ReplyMessage = MWConstants.AmendSentSuccessful;
                            }
                            else if (SplitAUD == OnlineMarketWatch.SplitActionCount)
                            {
                                // Count action: only an ID already present in InstructionMemory is
                                // updated. The split selection is reset to 0 either way.
                                obj.SplitInstructionID = eInstituteSplitInstructionResponse.SplitInstructionID;
                                if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(obj.SplitInstructionID))
                                {
                                    // Entries with status FE are left unchanged. Any other status
                                    // becomes Accepted with the count action, the Deleted
                                    // description as the new status text, and the entry marked
                                    // inactive.
                                    if (!(MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].InstructionStatus == InstructionStatus.FE))
                                    {
                                        MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].InstructionStatus = InstructionStatus.Accepted;
                                        MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].AUDFlag = OnlineMarketWatch.SplitActionCount;
                                        MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].RequestType = CommonFunctions.GetAUDDetails(MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].AUDFlag);
                                        MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
                                        MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].NewInstructionStatusDescription = InstructionStatus.Deleted.GetEnumDescription();
                                        MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].IsInstructionActive = false;

                                    }
                                    // The status update runs whether or not the FE check let the
                                    // fields above change.
                                    CommonFunctions.UpdateInstructionStatus(MainWindowVM.GetInstance.InstructionMemory[obj.SplitInstructionID].SplitInstructionID);
                                    MainInstructionModel latestMember;
                                    MainWindowVM.GetInstance.InstructionMemory.TryGetValue(eInstituteSplitInstructionResponse.SplitInstructionID, out latestMember);
                                    if (latestMember != null)
                                    {
                                        MainInstructionModel latestMemberDummy = new MainInstructionModel();
                                        latestMemberDummy = (MainInstructionModel)latestMember.ShallowCopy();
                                        // The dummy is replaced by a copy of the stored entry, so
                                        // the acknowledge view model and the closing log block
                                        // both see its updated values.
                                        MemoryManager.DummySplitInstructionModel = latestMemberDummy;
                                    }

                                    InstitutionInstructionListAcknowledgeViewModel.GetInstance.OnReceivingAcceptedRejectedResponse(MemoryManager.DummySplitInstructionModel);
                                }

                                SelectedSplitInstructionId = 0;
                            }
                        }
                    }
                    // RecallFlag was already read by the terminal recall branch to choose status R
                    // or ARS. Clearing it here means the next recall reply takes the ARS branch
                    // unless the flag is set again.
                    if (!flagIsZALVITROSplitSuccessful && InstitutionParentSplitInstructionViewModel.GetInstance.RecallFlag)
                    {
                        LoggerUtility.WriteTraceLog(MemoryManager.DummySplitInstructionModel, MWConstants.RECALLAMEND, LogConstants.LOG, LogConstants.Request);
                        InstitutionParentSplitInstructionViewModel.GetInstance.RecallFlag = false;
                    }
                    else if (!flagIsZALVITROSplitSuccessful)
                    {
                        // The recall path ran without RecallFlag set, so the failure message is
                        // logged instead.
                        LoggerUtility.WriteTraceLog(MemoryManager.DummySplitInstructionModel, MWConstants.SplitInstructionSentToZALVITROFailure, LogConstants.LOG, LogConstants.Request);
                    }
 
                    else
                    {
                        // On the success path the dummy's AUDFlag picks the message. On a terminal
                        // this can be the stored entry's flag, after the dummy was replaced above.
                        if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionRequest)
                        {
                            LoggerUtility.WriteTraceLog(MemoryManager.DummySplitInstructionModel, MWConstants.SplitInstructionSentToZALVITRO, LogConstants.LOG, LogConstants.Request);
                            if (MemoryManager.DummySplitInstructionModel.IsParentQuickSplit)
                            {
                                // Quick splits get status 1 with the sent message; status 3 is
                                // used for rejections.
                                ParentQuickSplitStatusUpdate(1, MWConstants.SplitInstructionSentToZALVITRO);
                            }
                            // The split instruction timer is started only for the request action.
                            InstitutionParentSplitInstructionViewModel.GetInstance.StartSplitInstTimer();
                        }
                        else if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionAmend)
                        {
                             LoggerUtility.WriteTraceLog(MemoryManager.DummySplitInstructionModel, MWConstants.AmendSentToZALVITRO, LogConstants.LOG, LogConstants.Request);
                            // Bulk splits report status 1 on an amend, with the same sent message
                            // as the request action.
                            if (MemoryManager.DummySplitInstructionModel.IsBulkSplit)
                            {
                                SplitBulkStatusUpdate(1, MWConstants.SplitInstructionSentToZALVITRO);
                            } 
                        }
                        else if (MemoryManager.DummySplitInstructionModel.AUDFlag == OnlineMarketWatch.SplitActionCount)
                        {
                            // The count action is only logged. No status update or timer follows.
                            LoggerUtility.WriteTraceLog(MemoryManager.DummySplitInstructionModel, MWConstants.RecallSentToZALVITRO, LogConstants.LOG, LogConstants.Request);
                        }
                    }                 
                }
            }
        }
    }
}
