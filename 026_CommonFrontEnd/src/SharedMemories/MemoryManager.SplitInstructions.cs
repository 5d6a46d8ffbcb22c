/*
 * Turns a batch of split-instruction messages into MainInstructionModel records and merges them
 * into the shared split memory kept on the MainWindowVM singleton. Each buffer entry is copied
 * field by field into a fresh model, and member, trader, dealer and fund-manager names are looked
 * up in TraderMemory and DealerMemory using composite numeric keys. An entry is then either added
 * to SplitInstructionMemory as a new record or merged into the record already held under its
 * SplitInstructionID. The parent instruction's quantities are adjusted through
 * UpdateParentQtyFromSplitAction according to the status and AUD flag. After each entry the
 * balance is recomputed, enquiry memory is updated, and any open split, allocation and
 * parent/split windows are refreshed, so every entry is fully applied before the next one is read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Handles entries one at a time, in list order, because later entries for the same
        /// SplitInstructionID find the record stored by earlier ones and take the merge path. Each
        /// element is cast to SplitInstructionDetailsUMSGrp, so any other element type makes the
        /// cast throw and stops the rest of the batch. An empty list does nothing.
        /// </summary>
        private static void ProcessSplitInstructions(List<object> splitBuffer)
        {
            // Set to false only by the referred branch, which updates enquiry memory itself; the
            // loop then skips the general enquiry update near its end so the record is not pushed
            // twice.
            bool iscurEnquiry = true;
            // The parent/split window is looked up once, before the loop, so a window opened while
            // the batch is running is not refreshed by this call.
            var parentScrfrm = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
            foreach (var buffer in splitBuffer)
            {
                // Reset on every pass so that a referred entry earlier in the batch does not
                // suppress the enquiry update for later entries.
                iscurEnquiry = true;
                var bufferData = new SplitInstructionDetailsUMSGrp();
                bufferData = (SplitInstructionDetailsUMSGrp)buffer;
                // A fresh model is built for every message; on the merge path it is only a source
                // of values copied into the stored record, and it is never stored itself.
                MainInstructionModel splitinstdata = new MainInstructionModel();
                splitinstdata.BalanceQuantitySplit = Convert.ToString(Convert.ToDecimal(splitinstdata.SplitQuantity) - Convert.ToDecimal(splitinstdata.SplitTradedQuantity) - Convert.ToDecimal(splitinstdata.SplitDeletedQuantity));
                splitinstdata.ParentInstructionID = bufferData.ParentInstructionID;
                splitinstdata.SplitInstructionID = bufferData.SplitInstructionID;
                splitinstdata.ISIN = bufferData.ISIN;
                // The scrip ID is resolved against the ZALVITRO exchange and the Equity segment,
                // whatever the message carries.
                splitinstdata.ScripID = CommonFunctions.GetScripId(bufferData.ScripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                splitinstdata.ScripCode = bufferData.ScripCode.ToString();
                splitinstdata.DisclosedQuantity = bufferData.DisclosedQuantity.ToString();
                // Zero duration and zero interval become empty strings, so screens show a blank
                // rather than 0.
                splitinstdata.Duration = bufferData.Duration == 0 ? string.Empty : bufferData.Duration.ToString();
                splitinstdata.Interval = bufferData.Interval == 0 ? string.Empty : bufferData.Interval.ToString();
                splitinstdata.MaxVolume = bufferData.MaxVolume == 0 ? "0" : (bufferData.MaxVolume).ToString();
                // The condition price passes through CalculateDecimalValue with 2 as its second
                // argument before it is stored as text.
                splitinstdata.ConditionPrice = CommonFunctions.CalculateDecimalValue(bufferData.ConditionPrice, 2);
                splitinstdata.MemberID = bufferData.BoltMember;
                splitinstdata.TraderID = bufferData.BoltTrader;
                splitinstdata.InstMember = bufferData.InstMember;
                splitinstdata.InstDealer = bufferData.InstTrader;
                splitinstdata.InstTrader = bufferData.InstTrader;
                // TraderMemory key is member * 100000 + trader; for example BoltMember 12 and
                // BoltTrader 34 give 1200034. If the key is absent the trader and member names
                // stay unset.
                var boltMemberTrader = (Convert.ToInt32(bufferData.BoltMember) * 100000) + bufferData.BoltTrader;
                if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(boltMemberTrader))
                {
                    splitinstdata.TraderName = MainWindowVM.GetInstance.TraderMemory[boltMemberTrader].DealerName;
                    splitinstdata.MemberName = MainWindowVM.GetInstance.TraderMemory[boltMemberTrader].InstituteName;
                }

                // A BoltTrader of -1 takes the first TraderMemory entry whose SenderID equals
                // BoltMember. Because this runs after the keyed lookup, its names override any
                // found above when a match exists.
                if (bufferData.BoltTrader == -1)
                {
                    var TraderdeatailItem = MainWindowVM.GetInstance.TraderMemory.Values.Where(W => W.SenderID == bufferData.BoltMember).FirstOrDefault();

                    if (TraderdeatailItem != null)
                    {
                        splitinstdata.TraderName = TraderdeatailItem.DealerName;
                        splitinstdata.MemberName = TraderdeatailItem.InstituteName;
                    }
                }
                splitinstdata.AUDFlag = bufferData.AUDFlag;
                // RequestType is derived from the AUD flag by CommonFunctions.GetAUDDetails, and
                // the merge path later copies it together with the flag.
                splitinstdata.RequestType = CommonFunctions.GetAUDDetails(bufferData.AUDFlag);

                // Retention codes 0, 1 and 2 map to IOC, EOS and EOD. Any other code leaves
                // Retention at the model's default value.
                if (bufferData.RetentionType == 0)
                {
                    splitinstdata.Retention = Enumerations.Order.RetType.IOC;
                }
                else if (bufferData.RetentionType == 1)
                {
                    splitinstdata.Retention = Enumerations.Order.RetType.EOS;
                }
                else if (bufferData.RetentionType == 2)
                {
                    splitinstdata.Retention = Enumerations.Order.RetType.EOD;
                }

                splitinstdata.SplitQuantity = bufferData.Quantity.ToString();
                splitinstdata.SplitIncreamentalQuantity = bufferData.SplitIncreamentalQuantity;
                splitinstdata.AcceptedQuantity = bufferData.AcceptedQuantity;
                splitinstdata.DeletedQuantity = bufferData.DeletedQuantity;
                // Each of these check-box flags is true only when the message value equals
                // Constants.CheckBoxString.C_STATIC_Y; any other value, including empty, gives
                // false.
                splitinstdata.IsStartTime = bufferData.IsStartTime == Constants.CheckBoxString.C_STATIC_Y;
                splitinstdata.IsEndTimeEOD = bufferData.IsEndTimeEOD == Constants.CheckBoxString.C_STATIC_Y;
                splitinstdata.IsEndTimeCustom = bufferData.IsEndTimeCustom == Constants.CheckBoxString.C_STATIC_Y;
                splitinstdata.IsMaxVolume = bufferData.IsMaxVolume == Constants.CheckBoxString.C_STATIC_Y;
                splitinstdata.IsManualInstruction = bufferData.IsManualInstruction;
                // The price condition becomes enum value 0 when it equals C_STATIC_M and 1 for
                // anything else. Instruction type is mapped the same way, with 0 for
                // C_STATIC_MARKET.
                splitinstdata.PriceCondition = (PriceConditionType)(bufferData.PriceCondition == Constants.OrderConditionType.C_STATIC_M ? 0 : 1);
                splitinstdata.InstructionType = (Enumerations.OrderPriceType)(bufferData.InstructionType == Constants.OrderPriceType.C_STATIC_MARKET ? 0 : 1);
                splitinstdata.BuyOrSell = bufferData.BuyOrSell;
                // IsGetParentInstruction is taken from CopyParentInst, and the raw CopyParentInst
                // value is kept as well two lines below.
                splitinstdata.IsGetParentInstruction = bufferData.CopyParentInst == Constants.CheckBoxString.C_STATIC_Y;
                splitinstdata.StartTime = bufferData.StartTime;
                splitinstdata.EndTime = bufferData.EndTime;
                splitinstdata.CopyParentInst = bufferData.CopyParentInst;
                splitinstdata.Account = bufferData.Account;
                splitinstdata.Instruction = bufferData.Instruction;
                // Internal remarks for the split are carried in the message's Filler4 field.
                splitinstdata.InternalRemarksForSplit = bufferData.Filler4;
                splitinstdata.IsOnlineUMS = bufferData.IsOnlineUMS;
                splitinstdata.LastUpdated = bufferData.InstructionTimeStamp;
                // A delete AUD flag marks the model deleted, but IsInstructionActive is still set
                // to true just below.
                if (bufferData.AUDFlag == Constants.AUDFlag.C_STATIC_D)
                    splitinstdata.IsDeleted = true;
                else
                    splitinstdata.IsDeleted = false;
                splitinstdata.IsInstructionActive = true;
                splitinstdata.CreatedMemberBy = bufferData.CreatedMemberBy;
                splitinstdata.CreatedTraderBy = bufferData.CreatedTraderBy;
                splitinstdata.UpdatedMemberBy = bufferData.UpdatedMemberBy;
                splitinstdata.UpdatedTraderBy = bufferData.UpdatedTraderBy;
                splitinstdata.FundManagerId = bufferData.FundManagerId;
                splitinstdata.RejectionReason = bufferData.RejectionReason;
                splitinstdata.MktVolZALVITRO_First = bufferData.MktVolZALVITRO_First;
                splitinstdata.MktVolNSE_First = bufferData.MktVolNSE_First;

                // Both modified-value fields start empty for every message. The merge path copies
                // them onto the stored record, which clears old values unless the AR update branch
                // fills them in again.
                splitinstdata.ModifiedConditionPrice = string.Empty;
                splitinstdata.ModifiedSplitQuantity = string.Empty;
                splitinstdata.AutoRecallStatus = bufferData.AutoRecallStatus;
                // Null or empty trade times pass through unchanged. Any other value is parsed with
                // Convert.ToDateTime, which depends on culture and throws on text it cannot parse,
                // and is then reformatted with the 24-hour-with-seconds format.
                if (string.IsNullOrEmpty(bufferData.FirstTradeTime))
                {
                    splitinstdata.FirstTradeTime = bufferData.FirstTradeTime;
                }
                else
                {
                    splitinstdata.FirstTradeTime = Convert.ToDateTime(bufferData.FirstTradeTime).ToString(Constants.C_TIME_FORMAT_24HOURS_WITH_SEC);
                }

                // Same normalisation for the last trade time as for the first.
                if (string.IsNullOrEmpty(bufferData.LastTradeTime))
                {
                    splitinstdata.LastTradeTime = bufferData.LastTradeTime;
                }
                else
                {
                    splitinstdata.LastTradeTime = Convert.ToDateTime(bufferData.LastTradeTime).ToString(Constants.C_TIME_FORMAT_24HOURS_WITH_SEC);
                }

                // While SplitHelper.IsSplitEODCompleted is false, online entries (IsOnlineUMS
                // equal to C_STATIC_Y) are skipped. The skip is counted, and both
                // PersonalDownloadVM.SplitListCount and SplitCountRecords are decremented but
                // never below zero. The entry is then dropped with continue: nothing is stored, no
                // parent is changed and no window is refreshed for it.
                if (!global::슥.SplitHelper.IsSplitEODCompleted && splitinstdata.IsOnlineUMS == Constants.CheckBoxString.C_STATIC_Y)
                {
                    global::슥.SplitHelper.SplitSkipCount_i++;
                    if (PersonalDownloadVM.GetInstance.SplitListCount > 0)
                    {
                        PersonalDownloadVM.GetInstance.SplitListCount -=  1;
                    }
                    if (SplitCountRecords > 0)
                        SplitCountRecords--;
                    continue;
                }

                // DealerMemory keys use member * 10000 + trader; for example InstMember 5 and
                // InstTrader 12 give 50012. The result is converted to Int32 before the lookup.
                var InstFirmMemberTrader = (splitinstdata.InstMember * 10000) + splitinstdata.InstTrader;
                if(MainWindowVM.GetInstance.DealerMemory.ContainsKey(Convert.ToInt32(InstFirmMemberTrader)))
                {
                    splitinstdata.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(InstFirmMemberTrader)].DealerName;
                    
                }
                // Creators numbered 50000 or more are looked up in DealerMemory with the 10000
                // multiplier. Lower numbers go to TraderMemory with the 100000 multiplier. For
                // example creator 50001 with trader 7 gives key 500010007, while creator 120 with
                // trader 7 gives 12000007.
                if (splitinstdata.CreatedMemberBy >= 50000)
                {
                    var OMIPFirmMemberTrader = (bufferData.CreatedMemberBy * 10000) + bufferData.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(OMIPFirmMemberTrader))
                    {
                        splitinstdata.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[OMIPFirmMemberTrader].ShortName;
                        splitinstdata.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[OMIPFirmMemberTrader].DealerName;
                    }
                }
                else
                {
                    var EMEFirmMemberTrader = (bufferData.CreatedMemberBy * 100000) + bufferData.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(EMEFirmMemberTrader))
                    {
                        splitinstdata.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[EMEFirmMemberTrader].ShortName;
                        splitinstdata.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[EMEFirmMemberTrader].DealerName;
                    }
                }
                
                // The updater's display names use the same 50000 threshold and the same two key
                // formulas as the creator's.
                if (splitinstdata.UpdatedMemberBy >= 50000)
                {
                    var OMIPFirmMemberTrader = (bufferData.UpdatedMemberBy * 10000) + bufferData.UpdatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(OMIPFirmMemberTrader))
                    {
                        splitinstdata.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[OMIPFirmMemberTrader].ShortName;
                        splitinstdata.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[OMIPFirmMemberTrader].DealerName;
                    }
                }
                else
                {
                    var EMEFirmMemberTrader = (bufferData.UpdatedMemberBy * 100000) + bufferData.UpdatedTraderBy;
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(EMEFirmMemberTrader))
                    {
                        splitinstdata.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[EMEFirmMemberTrader].ShortName;
                        splitinstdata.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[EMEFirmMemberTrader].DealerName;
                    }
                    
                }

                // A fund manager is looked up only for a positive ID. The key is built from the
                // singleton's InstId rather than the message; for example InstId 3 and fund
                // manager 8 give 30008.
                if (splitinstdata.FundManagerId > 0)
                {
                    var FundMTrader = SIngletonClass.GETInstance.InstId * 10000 + bufferData.FundManagerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(FundMTrader))
                    {
                        splitinstdata.FundManagerName = MainWindowVM.GetInstance.DealerMemory[FundMTrader].DealerName;
                    }
                }

                // Message status codes map to five enum values. An unmatched code leaves
                // InstructionStatus at the model's default, and the description below is then
                // built from that default.
                switch (bufferData.InstructionStatus)
                {
                    case Constants.InstructionStatus.C_STATIC__NEW:
                        splitinstdata.InstructionStatus = InstructionStatus.AR;
                        break;
                    case Constants.InstructionStatus.C_STATIC_ACCEPTED:
                        splitinstdata.InstructionStatus = InstructionStatus.Accepted;
                        break;
                    case Constants.InstructionStatus.C_STATIC_REJECTED:
                        splitinstdata.InstructionStatus = InstructionStatus.Rejected;
                        break;
                    case Constants.InstructionStatus.C_STATIC_REFERRED:
                        splitinstdata.InstructionStatus = InstructionStatus.R;
                        break;
                    case Constants.InstructionStatus.C_STATIC_PARENT_REJECTED:
                        splitinstdata.InstructionStatus = InstructionStatus.ARR;
                        break;

                }
                // The description is taken from the enum's description attribute through
                // GetEnumDescription.
                splitinstdata.InstructionStatusDescription = splitinstdata.InstructionStatus.GetEnumDescription();
                splitinstdata.IsAdminInstruction = false;

                // Stays null only when the record is known but its stored value is null. The
                // balance step and the enquiry update further down then work with null.
                MainInstructionModel sharedsplitinstdata = null;

                // New-record path: the freshly built model itself becomes the stored record, so
                // sharedsplitinstdata and splitinstdata refer to the same object from here on.
                if (!MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(splitinstdata.SplitInstructionID)) //If Record is not available in Shared Memory 
                {
                    #region Trade Request
                    // Tracks the member/trader pair of this split for the trade-request lists
                    // below.
                    MemberTraderLoginStatus MemberTraderStatus = new MemberTraderLoginStatus();
                    sharedsplitinstdata = splitinstdata;
                    // Seeds the split's deleted quantity from the message. The balance calculation
                    // at the end of the loop subtracts this value.
                    sharedsplitinstdata.SplitDeletedQuantity = splitinstdata.DeletedQuantity;
                    sharedsplitinstdata.InstructionStatus = splitinstdata.InstructionStatus;
                    // MemberTrader joins member and trader IDs with
                    // Constants.Delimiter.C_STATIC_DELIMITER_SPLIT. The login-status entry below
                    // uses a different delimiter constant.
                    sharedsplitinstdata.MemberTrader = splitinstdata.MemberID.ToString() + Constants.Delimiter.C_STATIC_DELIMITER_SPLIT + splitinstdata.TraderID.ToString();
                    // An AutoRecallStatus of 1 replaces the status text with the ARS description,
                    // while InstructionStatus itself keeps the mapped value.
                    if (splitinstdata.AutoRecallStatus == 1)
                    {
                        sharedsplitinstdata.InstructionStatusDescription = InstructionStatus.ARS.GetEnumDescription();
                    }
                    else
                    {
                        sharedsplitinstdata.InstructionStatusDescription = splitinstdata.InstructionStatus.GetEnumDescription();
                    }
                    // When the parent is already in memory, the split takes over the parent's
                    // UserInstId and uses the parent's InstTrader as its DealerId. Otherwise both
                    // are left unset.
                    if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(sharedsplitinstdata.ParentInstructionID))
                    {
                        sharedsplitinstdata.UserInstId = MainWindowVM.GetInstance.ParentInstructionMemory[sharedsplitinstdata.ParentInstructionID].UserInstId;
                        sharedsplitinstdata.DealerId = MainWindowVM.GetInstance.ParentInstructionMemory[sharedsplitinstdata.ParentInstructionID].InstTrader;
                    }

                    //Add Details to Split Memory and Parent ID Memory
                    MainWindowVM.GetInstance.SplitInstructionMemory.Add(splitinstdata.SplitInstructionID, sharedsplitinstdata);

                    // IDs whose status text contains the C_STATIC__NEW constant are queued in
                    // TempSplitInstructionMemory. The check runs after the Add, against the stored
                    // record.
                    if (MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatus.ToString().Contains(Constants.InstructionStatus.C_STATIC__NEW))
                    {
                        MainWindowVM.GetInstance.TempSplitInstructionMemory.Enqueue(splitinstdata.SplitInstructionID);
                    }

                    // Called with only the split ID, so it runs after the record has been added to
                    // SplitInstructionMemory.
                    sharedsplitinstdata.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(sharedsplitinstdata.SplitInstructionID);

                    // This string is the key used to remove duplicates from both trade-request
                    // lists below.
                    MemberTraderStatus.MemberTrader = splitinstdata.MemberID.ToString() + Constants.McxGenericMessageDetails.C_STATIC_MemberTraderDel + splitinstdata.TraderID.ToString();
                    MemberTraderStatus.LogOnStatus = true;
                    // Records the parent-to-split pairing for this new split.
                    UpdateParentIDSplitIdpairMemory(splitinstdata.ParentInstructionID, splitinstdata.SplitInstructionID);
                    // The same login-status object is added to the main list and to the backup
                    // list, each only if no entry with the same MemberTrader string exists there
                    // yet.
                    if (!MasterSharedMemory.MemberTraderListForTradeRequest.Any(W => W.MemberTrader == MemberTraderStatus.MemberTrader))
                    {
                        MasterSharedMemory.MemberTraderListForTradeRequest.Add(MemberTraderStatus);
                    }
                    if (!MasterSharedMemory.MemberTraderListForTradeRequestBackup.Any(W => W.MemberTrader == MemberTraderStatus.MemberTrader))
                    {
                        MasterSharedMemory.MemberTraderListForTradeRequestBackup.Add(MemberTraderStatus);
                    }
                    //Update Parent

                    switch (splitinstdata.InstructionStatus)
                    {
                        // Only new-record entries reach this switch. A new AR split with an add
                        // flag and any accepted split not being deleted add the full SplitQuantity
                        // to the parent through the CreateNewOrder action. Referred, rejected and
                        // parent-rejected new entries leave the parent unchanged.
                        case InstructionStatus.AR:
                            if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_A)
                            {
                                UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.CreateNewOrder, splitinstdata.SplitQuantity);
                            }
                            break;
                        case InstructionStatus.Accepted:
                            if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_U)
                            {
                                // Both assignments reach the same object, because the stored
                                // record is the model itself on this path.
                                sharedsplitinstdata.isSplitUpdated = true;
                                MainWindowVM.GetInstance.SplitInstructionMemory[sharedsplitinstdata.SplitInstructionID].isSplitUpdated = true;

                            }
                            if (splitinstdata.AUDFlag != Constants.AUDFlag.C_STATIC_D)
                            {
                                UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.CreateNewOrder, splitinstdata.SplitQuantity);
                            }
                            else if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_D)
                            {
                                // For an accepted split that is already deleted, the full quantity
                                // is first added and the deleted quantity is then removed. For
                                // example, quantity 100 with 40 deleted nets +60 on the parent.
                                UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.CreateNewOrder, splitinstdata.SplitQuantity);
                                UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, splitinstdata.DeletedQuantity.ToString());

                            }
                            break;
                        //Referred,Rejected & Partialy Rejected, Parent Referred No change in Parent Entry 
                    }
                    // Only new records are passed to RefreshSplitInstruction; merged records rely
                    // on the view refreshes at the end of the loop.
                    RefreshSplitInstruction(sharedsplitinstdata);
                    #endregion
                }
                //If Record is available in Shared Memory 
                else if (MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(splitinstdata.SplitInstructionID))
                {
                    // Merge path: the stored record is updated in place and the freshly built
                    // model is only read from.
                    MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(splitinstdata.SplitInstructionID, out sharedsplitinstdata);
                    if (sharedsplitinstdata != null)
                    {
                        // The chained assignment sets both BoltTrader and TraderID on the stored
                        // record to the message's bolt trader.
                        sharedsplitinstdata.BoltTrader = sharedsplitinstdata.TraderID = bufferData.BoltTrader;
                        sharedsplitinstdata.TraderName = splitinstdata.TraderName;

                        // The full field copy happens only for online entries whose status is
                        // neither AR nor Rejected. SplitQuantity is never copied here; quantity
                        // changes are handled by the status switch below.
                        if (splitinstdata.InstructionStatus != InstructionStatus.AR && splitinstdata.InstructionStatus != InstructionStatus.Rejected && splitinstdata.IsOnlineUMS == Constants.CheckBoxString.C_STATIC_Y)
                        {
                            sharedsplitinstdata.IsStartTime = splitinstdata.IsStartTime;
                            sharedsplitinstdata.StartTime = splitinstdata.StartTime;
                            sharedsplitinstdata.IsEndTimeEOD = splitinstdata.IsEndTimeEOD;
                            sharedsplitinstdata.IsEndTimeCustom = splitinstdata.IsEndTimeCustom;
                            sharedsplitinstdata.EndTime = splitinstdata.EndTime;
                            sharedsplitinstdata.Duration = splitinstdata.Duration;
                            sharedsplitinstdata.Interval = splitinstdata.Interval;
                            sharedsplitinstdata.IsMaxVolume = splitinstdata.IsMaxVolume;
                            sharedsplitinstdata.MaxVolume = splitinstdata.MaxVolume;
                            sharedsplitinstdata.PriceCondition = splitinstdata.PriceCondition;
                            sharedsplitinstdata.ConditionPrice = splitinstdata.ConditionPrice;
                            sharedsplitinstdata.Account = splitinstdata.Account;
                            sharedsplitinstdata.Retention = splitinstdata.Retention;
                            sharedsplitinstdata.InstructionType = splitinstdata.InstructionType;
                            sharedsplitinstdata.DisclosedQuantity = splitinstdata.DisclosedQuantity;
                            sharedsplitinstdata.IsGetParentInstruction = splitinstdata.IsGetParentInstruction;
                            sharedsplitinstdata.Instruction = splitinstdata.Instruction;
                            sharedsplitinstdata.InternalRemarksForSplit = splitinstdata.InternalRemarksForSplit;
                            sharedsplitinstdata.InstructionStatus = splitinstdata.InstructionStatus;
                            sharedsplitinstdata.IsOnlineUMS = splitinstdata.IsOnlineUMS;
                            sharedsplitinstdata.InstructionType = splitinstdata.InstructionType;
                            sharedsplitinstdata.InstructionStatusDescription = splitinstdata.InstructionStatus.GetEnumDescription();
                            sharedsplitinstdata.LastUpdated = splitinstdata.LastUpdated;
                            sharedsplitinstdata.AUDFlag = splitinstdata.AUDFlag;
                            sharedsplitinstdata.RequestType = splitinstdata.RequestType;

                            sharedsplitinstdata.UpdatedMemberBy = splitinstdata.UpdatedMemberBy;
                            sharedsplitinstdata.UpdatedTraderBy = splitinstdata.UpdatedTraderBy;
                            sharedsplitinstdata.DisplayUpdatedMemberBy = splitinstdata.DisplayUpdatedMemberBy;
                            sharedsplitinstdata.DisplayUpdatedTraderBy = splitinstdata.DisplayUpdatedTraderBy;
                            sharedsplitinstdata.CreatedMemberBy = splitinstdata.CreatedMemberBy;
                            sharedsplitinstdata.CreatedTraderBy = splitinstdata.CreatedTraderBy;
                            sharedsplitinstdata.DisplayCreatedMemberBy = splitinstdata.DisplayCreatedMemberBy;
                            sharedsplitinstdata.DisplayCreatedTraderBy = splitinstdata.DisplayCreatedTraderBy;

                            sharedsplitinstdata.FundManagerId = splitinstdata.FundManagerId;
                            sharedsplitinstdata.FundManagerName = splitinstdata.FundManagerName;
                            sharedsplitinstdata.ModifiedConditionPrice = splitinstdata.ModifiedConditionPrice;
                            sharedsplitinstdata.ModifiedSplitQuantity = splitinstdata.ModifiedSplitQuantity;
                        }
                        //EME - BC4X00X - BC1X26X - BC2101X
                        else
                        {
                            // Every other entry only copies the online flag and clears the two
                            // modified-value fields, which are still empty from model setup.
                            sharedsplitinstdata.IsOnlineUMS = splitinstdata.IsOnlineUMS;
                            sharedsplitinstdata.ModifiedConditionPrice = splitinstdata.ModifiedConditionPrice;
                            sharedsplitinstdata.ModifiedSplitQuantity = splitinstdata.ModifiedSplitQuantity;
                        }

                        // This switch decides what changes on the stored split and its parent,
                        // based on the incoming status and AUD flag.
                        switch (splitinstdata.InstructionStatus)
                        {

                            // AR keeps the status, description, AUD flag, request type and
                            // timestamp from the message. In this case the full copy above did not
                            // run, so the stored ConditionPrice is still the old value and can be
                            // compared with the new one.
                            case InstructionStatus.AR:
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatus = splitinstdata.InstructionStatus;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatusDescription = splitinstdata.InstructionStatusDescription;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].AUDFlag = splitinstdata.AUDFlag;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].RequestType = splitinstdata.RequestType;

                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_U)
                                {
                                    // The modified price is shown only when it differs from the
                                    // stored condition price. Otherwise it is left empty.
                                    MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].ModifiedConditionPrice = MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].ConditionPrice.Equals(splitinstdata.ConditionPrice) ? string.Empty : splitinstdata.ConditionPrice;
                                    if (splitinstdata.SplitIncreamentalQuantity != 0)
                                    {
                                        // The pending quantity is shown as base plus increment.
                                        // For example, SplitQuantity "100" with increment 25 gives
                                        // "125", and with increment -25 gives "75".
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].ModifiedSplitQuantity = (Convert.ToInt64(splitinstdata.SplitQuantity) + splitinstdata.SplitIncreamentalQuantity).ToString();
                                    }

                                }
                                // The stored increment is cleared for every AR message and set
                                // again only for a positive increment on an update. That same
                                // positive increment is then added to the parent.
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].SplitIncreamentalQuantity = 0;
                                if (splitinstdata.SplitIncreamentalQuantity > 0 && splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_U)
                                {
                                    MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].SplitIncreamentalQuantity = splitinstdata.SplitIncreamentalQuantity;
                                    UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.CreateNewOrder, splitinstdata.SplitIncreamentalQuantity.ToString());
                                }
                                break;
                            // Accepted with an update flag changes quantities. Accepted with a
                            // delete flag handles deletion. Accepted with an add flag only falls
                            // through to the common steps after the switch.
                            case InstructionStatus.Accepted:
                                if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_U)
                                {
                                    //EME - BC2X29X
                                    if (splitinstdata.UpdatedMemberBy >= 50000)
                                    {
                                        // For updaters numbered 50000 or more, a negative
                                        // increment removes the message's AcceptedQuantity from
                                        // the parent. Lower-numbered updaters instead set the
                                        // parent's PendingQuantity to zero.
                                        if (splitinstdata.SplitIncreamentalQuantity < 0)
                                        {
                                            UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, splitinstdata.AcceptedQuantity.ToString());
                                        }
                                    }
                                    else
                                    {
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].PendingQuantity = Constants.C_ZERO;
                                    }
                                    sharedsplitinstdata.isSplitUpdated = true;
                                    MainWindowVM.GetInstance.SplitInstructionMemory[sharedsplitinstdata.SplitInstructionID].isSplitUpdated = true;
                                    // The stored split quantity becomes the message quantity plus
                                    // AcceptedQuantity. For example "100" with 20 accepted gives
                                    // "120", and this new value feeds the balance computed at the
                                    // end of the loop.
                                    sharedsplitinstdata.SplitQuantity = (Convert.ToInt64(splitinstdata.SplitQuantity) + splitinstdata.AcceptedQuantity).ToString();

                                    //Modify Request from EME  for Split/Parent that was not submitted to Exchange
                                    //Parent Update For Modify Split Request from EME, ( Modify Split From OMIP Lead Accept it, so explicly Parent Shared Memory upate Required recahed here)

                                    if (splitinstdata.CreatedMemberBy < 50000 && splitinstdata.UpdatedMemberBy >= 50000 && splitinstdata.IsOnlineUMS == Constants.CheckBoxString.C_STATIC_Y)
                                    {
                                        // A split created under 50000 and updated at 50000 or
                                        // above also updates the parent directly. The increment is
                                        // added to the parent quantity (for example 500 + 20 gives
                                        // "520"), and the pending quantity, timestamp, account,
                                        // remarks, price and updater fields are copied.
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].Quantity = (Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].Quantity) + Convert.ToInt64(splitinstdata.SplitIncreamentalQuantity)).ToString();
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].PendingQuantity = Constants.C_ZERO;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].Account = splitinstdata.Account;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].Remarks = splitinstdata.Instruction;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].PriceCondition = splitinstdata.PriceCondition;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].ConditionPrice = splitinstdata.ConditionPrice;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].UpdatedMemberBy = splitinstdata.UpdatedMemberBy;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].UpdatedTraderBy = splitinstdata.UpdatedTraderBy;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].DisplayUpdatedMemberBy = splitinstdata.DisplayUpdatedMemberBy;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].DisplayUpdatedTraderBy = splitinstdata.DisplayUpdatedTraderBy;
                                    }

                                    // this code is used for get lock issue as splitqty is more than totalsplitassigned qty
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(sharedsplitinstdata.SplitInstructionID))
                                    {
                                        // If more quantity is already assigned to this split than
                                        // its new SplitQuantity (for example 150 assigned against
                                        // 120), a modal WinForms alert is shown. The loop stops
                                        // until it is dismissed.
                                        if (MainWindowVM.GetInstance.SplitInstructionMemory[sharedsplitinstdata.SplitInstructionID].TotalSplitAssignedQty > Convert.ToInt64(sharedsplitinstdata.SplitQuantity))
                                        {
                                            System.Windows.Forms.MessageBox.Show(Constants.AlertMessages.C_LOCKEDQTYADDALERT + sharedsplitinstdata.SplitInstructionID + Constants.AlertMessages.C_LOCKEDQTYADDALERT_1, Constants.AlertMessages.C_SYSTEMALERT, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1);
                                        }
                                    }

                                }
                                else if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_D)
                                {
                                    //EME - BC2X18X , BC2X21X
                                    if (splitinstdata.CreatedMemberBy >= 50000)
                                    {
                                        // Deletions of splits created at 50000 or above remove the
                                        // message's deleted quantity from the parent and record it
                                        // on the split.
                                        UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, bufferData.DeletedQuantity.ToString());
                                        sharedsplitinstdata.SplitDeletedQuantity = bufferData.DeletedQuantity;
                                    }

                                    // this code is used for get lock
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(sharedsplitinstdata.SplitInstructionID))
                                    {
                                        // Any quantity still assigned to a deleted split raises a
                                        // modal alert, whoever created it.
                                        if (MainWindowVM.GetInstance.SplitInstructionMemory[sharedsplitinstdata.SplitInstructionID].TotalSplitAssignedQty > 0)
                                        {
                                            System.Windows.Forms.MessageBox.Show(Constants.AlertMessages.C_LOCKEDQTYADDALERT + sharedsplitinstdata.SplitInstructionID + Constants.AlertMessages.C_LOCKEDQTYDELETEALERT_1, Constants.AlertMessages.C_SYSTEMALERT, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1);
                                        }
                                    }

                                    // For online splits created under 50000, the stored split gets
                                    // the delete status, zero pending quantity and the deleted
                                    // quantity. The parent's pending quantity is zeroed and it
                                    // takes the same deleted quantity. The parent must already be
                                    // in ParentInstructionMemory, because it is read by indexer.
                                    if (splitinstdata.CreatedMemberBy < 50000 && splitinstdata.IsOnlineUMS == Constants.CheckBoxString.C_STATIC_Y)
                                    {
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatus = splitinstdata.InstructionStatus;
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatusDescription = splitinstdata.InstructionStatusDescription;
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].AUDFlag = splitinstdata.AUDFlag;
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].RequestType = splitinstdata.RequestType;
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].PendingQuantity = 0;
                                        //Update Deleted Qty for Split
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].SplitDeletedQuantity = splitinstdata.DeletedQuantity;

                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                        //Update For Parent Pending Qty will be in Zero and deleted Qty wiill be update

                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].PendingQuantity = Constants.C_ZERO;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].DeletedQuantity = splitinstdata.DeletedQuantity;
                                    }
                                    // When such a split was also updated by a member numbered
                                    // 50000 or above, the parent itself is marked deleted and its
                                    // timestamp is refreshed.
                                    if (splitinstdata.CreatedMemberBy < 50000 && splitinstdata.UpdatedMemberBy >= 50000 && splitinstdata.IsOnlineUMS == Constants.CheckBoxString.C_STATIC_Y)
                                    {
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].DeletedQuantity = splitinstdata.DeletedQuantity;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].PendingQuantity = Constants.C_ZERO;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].IsDeleted = true;
                                        MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                    }



                                }
                                break;
                            // Referred entries always update enquiry memory right here, using the
                            // stored record. The flag set just before this stops the same update
                            // from running again after the switch.
                            case InstructionStatus.R:
                                if (splitinstdata.CreatedMemberBy < 50000)
                                {
                                    MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                }
                                iscurEnquiry = false;
                                EnquiryMemoryManager.UpdateEnquiry(MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID], "", EnquiryType.SplitInstructionMemory, CrudOperation.GET);

                                // A referred add removes the split's full quantity from the
                                // parent, undoing the amount a new AR add put there.
                                if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_A)
                                {
                                    UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, splitinstdata.SplitQuantity.ToString());
                                }
                                else if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_U)
                                {
                                    // A referred update returns the stored record to Accepted. If
                                    // it had not already been accepted as an update, it also goes
                                    // back to the add flag with the accepted-new request type. Any
                                    // positive increment that was added to the parent earlier is
                                    // removed again.
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].AUDFlag == Constants.AUDFlag.C_STATIC_U) //Updated Request
                                    {
                                        if (!MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].isSplitUpdated)
                                        {
                                            MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].RequestType = Constants.UMS_RequestType.C_Accepeted_New;
                                            MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].AUDFlag = Constants.AUDFlag.C_STATIC_A;
                                        }
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatus = InstructionStatus.Accepted;
                                        MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
                                        if (splitinstdata.SplitIncreamentalQuantity > 0)
                                            UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, splitinstdata.SplitIncreamentalQuantity.ToString());
                                    }
                                }

                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                break;
                            // Rejected entries keep the message's status, description, flag,
                            // request type, timestamp and rejection reason on the stored record.
                            case InstructionStatus.Rejected:
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatus = splitinstdata.InstructionStatus;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatusDescription = splitinstdata.InstructionStatusDescription;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].AUDFlag = splitinstdata.AUDFlag;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].RequestType = splitinstdata.RequestType;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].RejectionReason = splitinstdata.RejectionReason;

                                if (splitinstdata.CreatedMemberBy < 50000)
                                    MainWindowVM.GetInstance.ParentInstructionMemory[splitinstdata.ParentInstructionID].LastUpdated = splitinstdata.LastUpdated;
                                // A rejected add takes the split's whole quantity back off the
                                // parent. Any quantity still assigned to the split raises a modal
                                // alert.
                                if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_A)
                                {
                                    // this is first instruction and if rejected then total qty will revert
                                    UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, splitinstdata.SplitQuantity.ToString());
                                    // this code is used for get lock issue as splitqty is more than totalsplitassigned qty
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(sharedsplitinstdata.SplitInstructionID))
                                    {
                                        if (MainWindowVM.GetInstance.SplitInstructionMemory[sharedsplitinstdata.SplitInstructionID].TotalSplitAssignedQty > 0)
                                        {
                                            System.Windows.Forms.MessageBox.Show(Constants.AlertMessages.C_LOCKEDQTYADDALERT + sharedsplitinstdata.SplitInstructionID + Constants.AlertMessages.C_LOCKEDQTYADDALERT_2, Constants.AlertMessages.C_SYSTEMALERT, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1);
                                        }
                                    }
                                }


                                else if (splitinstdata.AUDFlag == Constants.AUDFlag.C_STATIC_U)
                                {
                                    //when first request is accepted and second request is rejected so we need to update extra quantity required for split after accepting modified request.
                                    if (splitinstdata.SplitIncreamentalQuantity > 0)
                                        UpdateParentQtyFromSplitAction(splitinstdata.ParentInstructionID, Enumerations.ScreenName.Delete, splitinstdata.SplitIncreamentalQuantity.ToString());

                                    //EME-BC2X29X
                                    MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatus = InstructionStatus.Accepted;
                                    // A rejected update goes back to Accepted, because the earlier
                                    // accepted version still stands; any positive increment is
                                    // removed from the parent before this.
                                    MainWindowVM.GetInstance.SplitInstructionMemory[splitinstdata.SplitInstructionID].InstructionStatusDescription = InstructionStatus.Accepted.GetEnumDescription();
                                }

                                // this code is used for get lock issue as splitqty is more than totalsplitassigned qty
                                if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(sharedsplitinstdata.SplitInstructionID))
                                {
                                    // This check runs for every rejected entry, so a rejected add
                                    // with assigned quantity reaches both this alert and the one
                                    // above.
                                    if (MainWindowVM.GetInstance.SplitInstructionMemory[sharedsplitinstdata.SplitInstructionID].TotalSplitAssignedQty > 0)
                                    {
                                        System.Windows.Forms.MessageBox.Show(Constants.AlertMessages.C_LOCKEDQTYADDALERT + sharedsplitinstdata.SplitInstructionID + Constants.AlertMessages.C_LOCKEDQTYADDALERT_2, Constants.AlertMessages.C_SYSTEMALERT, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button1);
                                    }
                                }

                                break;
                        }
                        // The status text is rebuilt from the updated stored record, using only
                        // its ID, after all switch changes have been applied.
                        sharedsplitinstdata.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(sharedsplitinstdata.SplitInstructionID);
                    }
                }
                if (sharedsplitinstdata != null)
                {
                    // Balance = split quantity - traded quantity - deleted quantity; for example
                    // 120 - 30 - 10 gives "80". It is computed on the stored record for both
                    // paths.
                    sharedsplitinstdata.BalanceQuantitySplit = Convert.ToString(Convert.ToDecimal(sharedsplitinstdata.SplitQuantity) - Convert.ToDecimal(sharedsplitinstdata.SplitTradedQuantity) - Convert.ToDecimal(sharedsplitinstdata.SplitDeletedQuantity));
                }
                if (parentScrfrm != null)
                {
                    // Refreshes the parent/split view model's values when that window was open at
                    // the start of the batch.
                    InstitutionParentSplitInstructionViewModel.GetInstance.UpdateValues();
                }
                // The parent's status is recomputed for every processed entry, including those
                // that changed no parent quantity.
                CommonFunctions.UpdateParentStatusNew(splitinstdata.ParentInstructionID);

                if (iscurEnquiry)
                {
                    // Runs for every stored record except referred ones, which were already pushed
                    // to enquiry memory inside the switch.
                    EnquiryMemoryManager.UpdateEnquiry(sharedsplitinstdata, "", EnquiryType.SplitInstructionMemory, CrudOperation.GET);
                }

                // The split allocation window is looked up again for every entry. It reloads only
                // when it is visible and shows the parent of this split, compared as text. The
                // indexer read is valid because this point is reached only after the ID has been
                // stored or found.
                SplitAllocationVM.SplitAllocationWindow = Application.Current.Windows.OfType<Splitallocation>().FirstOrDefault();
                if (SplitAllocationVM.SplitAllocationWindow != null && SplitAllocationVM.SplitAllocationWindow.IsVisible)
                {
                    if (SplitAllocationVM.GetInstance.ParentID == MainWindowVM.GetInstance.SplitInstructionMemory[bufferData.SplitInstructionID].ParentInstructionID.ToString())
                        SplitAllocationVM.GetInstance.OnLoad();
                }
                // The allocation screen's traded quantity is refreshed from parent memory only
                // when the screen is visible, its parent is in memory and that parent is the
                // parent of this split.
                global::슥.AllocationViewModel.AllocationWindow = Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();
                if (global::슥.AllocationViewModel.AllocationWindow != null && global::슥.AllocationViewModel.AllocationWindow.IsVisible)
                {
                    if (MainWindowVM.GetInstance.ParentInstructionMemory != null && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(global::슥.AllocationViewModel.GetInstance.ParentInstructionID))
                    {
                        if (global::슥.AllocationViewModel.GetInstance.ParentInstructionID == MainWindowVM.GetInstance.SplitInstructionMemory[bufferData.SplitInstructionID].ParentInstructionID)
                            global::슥.AllocationViewModel.GetInstance.TradedQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[global::슥.AllocationViewModel.GetInstance.ParentInstructionID].TradedQuantity;
                    }
                }

                if (parentScrfrm != null)
                {
                    // The split list is reloaded only when the selected parent in the parent/split
                    // window is this split's parent.
                    if (InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction != null && InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction.ParentInstructionID == splitinstdata.ParentInstructionID)
                    {
                        InstitutionParentSplitInstructionViewModel.GetInstance.LoadMultipleSplits();
                    }
                }
            }
        }
    }
}
