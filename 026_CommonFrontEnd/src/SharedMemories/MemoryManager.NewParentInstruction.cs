/*
 * Turns a batch of downloaded parent-instruction records into ParentInstructionModel rows and
 * sends each row either to the parent/split info list or to the parent chat log. For each record,
 * AddNewParentInstruction copies the fields, resolves names through DealerMemory and TraderMemory,
 * and chooses an InstructionStatus from AUDFlag and the sign of SplitInstructionID. It then
 * updates a running pending quantity. That running total lives in the static LastParentPendQty,
 * LastParentQty and IsParentInstructionDeleted members. They carry over from one record to the
 * next and from one call to the next, so the result depends on the records arriving in order: the
 * parent add first, then its updates and splits.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.IO;
using System.Linq;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Updates Parent Instruction details.
        /// </summary>
        /// <param name="parentInstructionDetailsUMS"></param>
        private static void AddNewParentInstruction(Model.ETIMessageStructure.ParentInstructionDetailsUMS parentInstructionDetailsUMS)
        {
            // Running total of deleted split quantity, used only when a record has AUDFlag "D". It
            // is reset to zero for each such record.
            long deletedquantity = 0;
            // A null batch is ignored and leaves the running pending-quantity state unchanged.
            if (parentInstructionDetailsUMS != null)
            {
                // The loop bound comes from NoOfRecords, not from the list length, so
                // ParentInstructionList must hold at least that many entries.
                int records = parentInstructionDetailsUMS.NoOfRecords;
                for (int i = 0; i < records; i++)
                {
                    // Every entry must be an EInstitutePersonalDownloadParentInstruction; any
                    // other type makes this cast throw an InvalidCastException.
                    var currentParent = (Model.ETIMessageStructure.EInstitutePersonalDownloadParentInstruction)parentInstructionDetailsUMS.ParentInstructionList[i];


                    var parentInstruction = new ParentInstructionModel();
                    parentInstruction.ParentInstructionID = currentParent.ParentInstructionID;
                    parentInstruction.ScripCode = currentParent.ScripCode.ToString();
                    // The scrip id is looked up from the numeric scrip code for the ZALVITRO
                    // equity segment.
                    parentInstruction.ScripID = CommonFunctions.GetScripId(currentParent.ScripCode, Common.Enumerations.Exchange.ZALVITRO, Common.Enumerations.Segment.Equity);
                    parentInstruction.Quantity = currentParent.Quantity.ToString();
                    if (currentParent.SplitIncrementalQty == 0)
                    {
                        parentInstruction.SplitIncrementalQty = 0;
                    }
                    else
                    {
                        parentInstruction.SplitIncrementalQty = currentParent.SplitIncrementalQty;
                    }
                    parentInstruction.SplitAcceptedQty = currentParent.SplitDeletedQty;

                    // TradedQuantity always starts at zero here; nothing in this method sets it to
                    // anything else.
                    parentInstruction.TradedQuantity = 0;
                    parentInstruction.DeletedQuantity = currentParent.DeletedQuantity;
                    // Outside the parent/split info view, the incoming record itself is changed so
                    // that every later check sees a parent-level row (SplitInstructionID -1). As a
                    // result, only NA, NU and ND statuses can be produced on that path.
                    if (!ViewModel.MainWindowVM.IscallfromParentSplitinfo)
                    {
                        currentParent.SplitInstructionID = -1;
                    }

                    // Only parent-level rows show a price, formatted to two decimals; split rows
                    // get an empty string.
                    if (currentParent.SplitInstructionID < 0)
                        parentInstruction.Price = CommonFunctions.Format(currentParent.Price, 2);
                    else
                        parentInstruction.Price = string.Empty;
                    parentInstruction.ConditionPrice = CommonFunctions.Format(currentParent.ConditionPrice, 2);
                    parentInstruction.ParentInstructionID = currentParent.ParentInstructionID;
                    // Only "1" maps to MTL. Any other value, including null, gives LTM.
                    parentInstruction.PriceCondition = currentParent.PriceCondition == "1" ? PriceConditionType.MTL : PriceConditionType.LTM;
                    parentInstruction.BuyOrSell = currentParent.BuyOrSell;
                    parentInstruction.Account = currentParent.Account;

                    parentInstruction.Remarks = currentParent.Remarks;
                    parentInstruction.InternalRemarks = currentParent.Reason2;
                    // Only the exact string "Y" marks the row deleted.
                    parentInstruction.IsDeleted = currentParent.IsDeleted == "Y";
                    parentInstruction.LastUpdated = currentParent.InstructionTimeStamp;
                    parentInstruction.CreatedMemberBy = currentParent.CreatedMemberBy;
                    parentInstruction.CreatedTraderBy = currentParent.CreatedTraderBy;
                    parentInstruction.UpdatedMemberBy = currentParent.UpdatedMemberBy;
                    parentInstruction.UpdatedTraderBy = currentParent.UpdatedTraderBy;
                    parentInstruction.FundManagerId = currentParent.FundManagerId;

                    // Builds the dealer key as member * 10000 + trader; for example, member 12 and
                    // trader 34 give 120034. If the key is missing, OnBehalfDealer keeps the
                    // model's default.
                    var key = currentParent.InstMember * 10000 + currentParent.InstTrader;
                    if (ViewModel.MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                    {
                        parentInstruction.OnBehalfDealer = ViewModel.MainWindowVM.GetInstance.DealerMemory[key].DealerName;
                    }

                    // Creator names are looked up in DealerMemory when CreatedMemberBy is 50000 or
                    // more (key member * 10000 + trader), and in TraderMemory otherwise. A missing
                    // key leaves the display fields unset.
                    if (currentParent.CreatedMemberBy >= 50000)
                    {
                        var createdDealerKey = currentParent.CreatedMemberBy * 10000 + currentParent.CreatedTraderBy;
                        if (ViewModel.MainWindowVM.GetInstance.DealerMemory.ContainsKey(createdDealerKey))
                        {
                            parentInstruction.DisplayCreatedMemberBy = ViewModel.MainWindowVM.GetInstance.DealerMemory[createdDealerKey].ShortName;
                            parentInstruction.DisplayCreatedTraderBy = ViewModel.MainWindowVM.GetInstance.DealerMemory[createdDealerKey].DealerName;
                        }
                    }
                    else
                    {
                        // Trader keys use a multiplier of 100000; for example, member 123 and
                        // trader 4 give 12300004.
                        var createdTraderKey = currentParent.CreatedMemberBy * 100000 + currentParent.CreatedTraderBy;
                        if (ViewModel.MainWindowVM.GetInstance.TraderMemory.ContainsKey(createdTraderKey))
                        {
                            parentInstruction.DisplayCreatedMemberBy = ViewModel.MainWindowVM.GetInstance.TraderMemory[createdTraderKey].ShortName;
                            parentInstruction.DisplayCreatedTraderBy = ViewModel.MainWindowVM.GetInstance.TraderMemory[createdTraderKey].DealerName;
                        }
                    }

                    // The updater's display names are resolved the same way as the creator's,
                    // using the same 50000 threshold and the same two key formulas.
                    if (currentParent.UpdatedMemberBy >= 50000)
                    {
                        var updatedDealerKey = currentParent.UpdatedMemberBy * 10000 + currentParent.UpdatedTraderBy;
                        if (ViewModel.MainWindowVM.GetInstance.DealerMemory.ContainsKey(updatedDealerKey))
                        {
                            parentInstruction.DisplayUpdatedMemberBy = ViewModel.MainWindowVM.GetInstance.DealerMemory[updatedDealerKey].ShortName;
                            parentInstruction.DisplayUpdatedTraderBy = ViewModel.MainWindowVM.GetInstance.DealerMemory[updatedDealerKey].DealerName;
                        }
                    }
                    else
                    {
                        var updatedTraderKey = currentParent.UpdatedMemberBy * 100000 + currentParent.UpdatedTraderBy;
                        if (ViewModel.MainWindowVM.GetInstance.TraderMemory.ContainsKey(updatedTraderKey))
                        {
                            parentInstruction.DisplayUpdatedMemberBy = ViewModel.MainWindowVM.GetInstance.TraderMemory[updatedTraderKey].ShortName;
                            parentInstruction.DisplayUpdatedTraderBy = ViewModel.MainWindowVM.GetInstance.TraderMemory[updatedTraderKey].DealerName;
                        }
                    }

                    if (currentParent.FundManagerId > 0)
                    {
                        // The fund manager key uses the session's InstId, not the record's
                        // InstMember, together with the model's FundManagerId.
                        var fundDealerKey = global::UserSession.SessionDetails.GETInstance.InstId * 10000 + parentInstruction.FundManagerId;
                        if (ViewModel.MainWindowVM.GetInstance.DealerMemory.ContainsKey(fundDealerKey))
                        {
                            parentInstruction.FundManagerName = ViewModel.MainWindowVM.GetInstance.DealerMemory[fundDealerKey].DealerName;
                        }
                    }

                    // Parent-level rows get an empty SplitID and one colour; split rows show their
                    // split id as text and get the other colour.
                    if (currentParent.SplitInstructionID < 0)
                    {
                        parentInstruction.SplitID = string.Empty;
                        parentInstruction.ParentSplitColor = "#FF038181";
                    }
                    else
                    {
                        parentInstruction.SplitID = Convert.ToString(currentParent.SplitInstructionID);
                        parentInstruction.ParentSplitColor = "#FF7E8909";
                    }

                    // Broker details are filled only when both BoltMember and BoltTrader are
                    // positive; for example, 610 and 3 give BrokerTraderID "610-3" and trader key
                    // 61000003. Otherwise all three broker fields are cleared.
                    if (currentParent.BoltMember > 0 && currentParent.BoltTrader > 0)
                    {
                        string brokertraderid = currentParent.BoltMember.ToString() + "-" + currentParent.BoltTrader.ToString();
                        parentInstruction.BrokerTraderID = brokertraderid;
                        var traderId = Convert.ToInt32(currentParent.BoltMember) * 100000 + currentParent.BoltTrader;
                        if (ViewModel.MainWindowVM.GetInstance.TraderMemory.ContainsKey(traderId))
                        {
                            parentInstruction.Tradername = ViewModel.MainWindowVM.GetInstance.TraderMemory[traderId].DealerName;
                            parentInstruction.MemberName = ViewModel.MainWindowVM.GetInstance.TraderMemory[traderId].InstituteName;
                        }
                    }
                    else
                    {
                        parentInstruction.Tradername = string.Empty;
                        parentInstruction.MemberName = string.Empty;
                        parentInstruction.BrokerTraderID = string.Empty;

                    }

                    // Maps Filler3 to the split status text used by the branches below. A Filler3
                    // value that is not listed leaves ParentSplitStatus at its model default, and
                    // no split branch below then matches.
                    switch (currentParent.Filler3)
                    {
                        case "":
                            parentInstruction.ParentSplitStatus = string.Empty;
                            break;
                        case "B":
                            parentInstruction.ParentSplitStatus = "BYINSTITUTE";
                            break;
                        case "BYBROKER":
                            parentInstruction.ParentSplitStatus = "BYBROKER";
                            break;
                        case "CANCEL":
                            parentInstruction.ParentSplitStatus = "CANCEL";
                            break;
                        case "R":
                            parentInstruction.ParentSplitStatus = "REJECT";
                            break;
                        case "P":
                            parentInstruction.ParentSplitStatus = "COMPLETED";
                            break;
                    }

                    // The status comes from AUDFlag and the sign of SplitInstructionID. A
                    // SplitInstructionID of exactly 0 with "A" or "U" matches no branch, so
                    // InstructionStatus stays unset.
                    if (currentParent.AUDFlag == "A" && currentParent.SplitInstructionID < 0)
                        parentInstruction.InstructionStatus = InstructionStatus.NA.ToString();
                    else if (currentParent.AUDFlag == "A" && currentParent.SplitInstructionID > 0)
                        parentInstruction.InstructionStatus = InstructionStatus.SA.ToString();
                    else if (currentParent.AUDFlag == "U" && currentParent.SplitInstructionID < 0)
                        parentInstruction.InstructionStatus = InstructionStatus.NU.ToString();
                    else if (currentParent.AUDFlag == "U" && currentParent.SplitInstructionID > 0)
                        parentInstruction.InstructionStatus = InstructionStatus.SU.ToString();
                    else if (currentParent.AUDFlag == "D")
                    {
                        // For a delete, the deleted quantities of this parent's splits that have
                        // status DA are added up; for example, two such splits of 100 and 50 add
                        // 150 to DeletedQuantity.
                        deletedquantity = 0;
                        // An empty or null SplitInstructionMemory leaves the sum at zero.
                        if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.Any())
                        {
                            foreach (var splitparent in MainWindowVM.GetInstance.SplitInstructionMemory.Values)
                            {
                                if (splitparent.ParentInstructionID == currentParent.ParentInstructionID)
                                {
                                    if (splitparent.InstructionStatus == InstructionStatus.DA)
                                        deletedquantity += splitparent.SplitDeletedQuantity;
                                }
                            }
                        }

                        parentInstruction.DeletedQuantity += deletedquantity;
                        ParentInstructionModel objparent = null;
                        MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(currentParent.ParentInstructionID, out objparent);
                        // A deleted parent-level row becomes ND and a deleted split row becomes
                        // SD.
                        if (parentInstruction != null && currentParent.SplitInstructionID < 0)
                        {
                            parentInstruction.InstructionStatus = InstructionStatus.ND.ToString();
                        }
                        else if (parentInstruction != null && currentParent.SplitInstructionID > 0)
                        {
                            parentInstruction.InstructionStatus = InstructionStatus.SD.ToString();
                        }
                    }
                    // A parent add sets the baseline: with Quantity 1000, PendingQuantity becomes
                    // "1000", and LastParentPendQty and LastParentQty are both set to 1000.
                    if (parentInstruction.InstructionStatus == InstructionStatus.NA.ToString() && currentParent.SplitInstructionID < 0)
                    {
                        parentInstruction.PendingQuantity = Convert.ToString(currentParent.Quantity);
                        LastParentPendQty = currentParent.Quantity;
                        LastParentQty = currentParent.Quantity;
                    }
                    else if (parentInstruction.InstructionStatus == InstructionStatus.NU.ToString() && currentParent.SplitInstructionID < 0)
                    {
                        // A parent update moves pending by the change in quantity. For example,
                        // with pending 1000, last quantity 1000 and new quantity 1200, the result
                        // is 1000 - (1000 - 1200) = 1200, and both totals are then updated.
                        parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty - (LastParentQty - currentParent.Quantity));
                        LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                        LastParentQty = currentParent.Quantity;
                    }
                    // A parent-level delete forces pending to zero and raises
                    // IsParentInstructionDeleted, which the later SD BYBROKER check uses.
                    if (currentParent.AUDFlag == "D" && currentParent.SplitInstructionID < 0)
                    {
                        parentInstruction.PendingQuantity = "0";
                        IsParentInstructionDeleted = true;
                    }
                    // For a split add, BYINSTITUTE takes the split quantity out of pending, CANCEL
                    // and COMPLETED put it back, and BYBROKER and REJECT leave pending as it is.
                    if (parentInstruction.InstructionStatus == InstructionStatus.SA.ToString())
                    {
                        if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYINSTITUTE")
                        {
                            // For example, pending 1200 and split quantity 300 give 900, which
                            // becomes the new running pending value.
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty - currentParent.Quantity);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                            parentInstruction.BrokerTraderID = Convert.ToString(currentParent.BoltMember);
                            // Only the broker member is known for an institute split, so the first
                            // trader of that member (UserMemberId) supplies the name. Both the trader
                            // and member columns show the institute name.
                            var broker = ViewModel.MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.UserMemberId == currentParent.BoltMember).FirstOrDefault();
                            // If no trader belongs to that member, the names set by the broker
                            // lookup above are kept.
                            if (broker != null)
                            {
                                parentInstruction.Tradername = broker.InstituteName;
                                parentInstruction.MemberName = broker.InstituteName;
                            }
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYBROKER")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "CANCEL")
                        {
                            // A cancelled split returns its quantity; for example, pending 900
                            // plus 300 gives back 1200.
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty + currentParent.Quantity);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "REJECT")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "COMPLETED")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty + currentParent.Quantity);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                        }
                    }
                    else if (parentInstruction.InstructionStatus == InstructionStatus.SD.ToString())
                    {
                        // For a split delete, only BYBROKER changes the total, by adding back
                        // DeletedQuantity (for example, 900 + 200 = 1100) and clearing the
                        // incremental quantity. The other statuses just report the current total.
                        if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYINSTITUTE")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYBROKER")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty + currentParent.DeletedQuantity);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                            parentInstruction.SplitIncrementalQty = 0;
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "CANCEL")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);

                        }

                    }
                    else if (parentInstruction.InstructionStatus == InstructionStatus.SU.ToString())
                    {
                        // For a split update, the sign of SplitIncrementalQty picks the rule. With
                        // a positive increment, BYINSTITUTE subtracts it from pending, CANCEL and
                        // COMPLETED add it back, and BYBROKER and REJECT keep pending unchanged.
                        if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYINSTITUTE" && currentParent.SplitIncrementalQty > 0)
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty - currentParent.SplitIncrementalQty);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYBROKER" && currentParent.SplitIncrementalQty > 0)
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                            // For a BYBROKER increment, the displayed quantity is the increment
                            // plus the record quantity; for example, 50 + 300 shows 350.
                            parentInstruction.Quantity = Convert.ToString(currentParent.SplitIncrementalQty + currentParent.Quantity);
                            parentInstruction.SplitIncrementalQty = 0;
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "CANCEL" && currentParent.SplitIncrementalQty > 0)
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty + currentParent.SplitIncrementalQty);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                            parentInstruction.SplitIncrementalQty = 0;
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "COMPLETED" && currentParent.SplitIncrementalQty > 0)
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty + currentParent.SplitIncrementalQty);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                            parentInstruction.SplitIncrementalQty = 0;
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "REJECT" && currentParent.SplitIncrementalQty > 0)
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYINSTITUTE" && currentParent.SplitIncrementalQty <= 0)
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYBROKER" && currentParent.SplitIncrementalQty <= 0)
                        {
                            // For example, pending 900 with SplitDeletedQty 100 gives pending 800,
                            // and the quantity shown becomes 100 + 300 = 400.
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty - currentParent.SplitDeletedQty);
                            LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                            parentInstruction.Quantity = Convert.ToString(currentParent.SplitDeletedQty + currentParent.Quantity);
                            parentInstruction.SplitIncrementalQty = 0;

                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "CANCEL" && currentParent.SplitIncrementalQty <= 0)
                        {
                            parentInstruction.SplitIncrementalQty = 0;
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "COMPLETED")
                        {
                            parentInstruction.SplitIncrementalQty = 0;
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }
                        else if (currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "REJECT")
                        {
                            parentInstruction.PendingQuantity = Convert.ToString(LastParentPendQty);
                        }

                    }
                    // After a parent-level delete has raised the flag, the next SD BYBROKER split
                    // row forces pending to zero and lowers the flag again. Only the first such
                    // split after the delete is affected.
                    if (parentInstruction.InstructionStatus == InstructionStatus.SD.ToString() && currentParent.SplitInstructionID > 0 && parentInstruction.ParentSplitStatus == "BYBROKER" && IsParentInstructionDeleted)
                    {
                        parentInstruction.PendingQuantity = "0";
                        LastParentPendQty = Convert.ToInt64(parentInstruction.PendingQuantity);
                        parentInstruction.SplitIncrementalQty = 0;
                        IsParentInstructionDeleted = false;
                    }

                    // In the parent/split info view, the row goes into the shared ParentInfoList
                    // and turns on the info panel; no file is written.
                    if (ViewModel.MainWindowVM.IscallfromParentSplitinfo)
                    {
                        ParentInfoDetailsVM.ParentInfoList.Add(parentInstruction);
                        InstitutionParentSplitInstructionViewModel.GetInstance.IsParentInfoEnabled = true;
                    }
                    else
                    {
                        DirectoryInfo folderloc = null;
                        string folderName = string.Empty;
                        string completePath = string.Empty;
                        // The date part of the log path is the log base path followed by today's
                        // date in ISO_DATE_FORMAT.
                        string t_f_date = Common.CommonFunctions.LogBasePath + Common.CommonFunctions.GetDate().Date.ToString(Common.BrokerChatServerConstants.ISO_DATE_FORMAT);
                        // The file name is filled with InstId padded to five digits (42 becomes
                        // "00042"), the DealerId and the current time in ISO_DATE_STAMP1.
                        string s_FileStr1 = string.Format(Common.BrokerChatServerConstants.PARENT_CHAT_LOG_FILE_NM, global::UserSession.SessionDetails.GETInstance.InstId.ToString().PadLeft(5, '0'), global::UserSession.SessionDetails.GETInstance.DealerId.ToString(), DateTime.Now.ToString(Common.BrokerChatServerConstants.ISO_DATE_STAMP1));
                        // The full path is the current directory plus the institution chat log
                        // folder, then the date part, then the file name.
                        folderloc = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"LOG\InstitutionChatLog") + t_f_date + "\\" + s_FileStr1));
                        string chatlogpath1 = Path.GetDirectoryName(folderloc.ToString());
                        completePath = folderloc.ToString();
                        try
                        {
                            // The row is written only if that file already exists. The text itself
                            // goes through the shared Parentwriter, not through this path.
                            if (File.Exists(completePath))
                            {
                                // Writes one line of fields joined by UMSDATA_SEP in a fixed
                                // order, starting with status, id, side, scrip, quantity, price
                                // and pending quantity. Anything that reads these lines depends on
                                // that order.
                                ViewModel.MainWindowVM.Parentwriter.Write(parentInstruction.InstructionStatus + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.ParentInstructionID.ToString() + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.BuyOrSell + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.ScripID + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.Quantity + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.Price + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.PendingQuantity + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.DeletedQuantity.ToString() + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.Account + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.LastUpdated + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.Remarks + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.InternalRemarks + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.ScripCode + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.PriceCondition.ToString() + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.ConditionPrice + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.DisplayCreatedMemberBy + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.OnBehalfDealer + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.DisplayCreatedTraderBy + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.DisplayUpdatedMemberBy + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.DisplayUpdatedTraderBy + Common.BrokerChatServerConstants.UMSDATA_SEP + parentInstruction.FundManagerName);
                                ViewModel.MainWindowVM.Parentwriter.Write(ViewModel.MainWindowVM.Parentwriter.NewLine);
                            }
                        }
                        catch (IOException excep)
                        {
                            // Only IOException is caught and logged, so a busy file does not stop
                            // the batch; any other exception leaves the loop.
                            Common.ExceptionUtility.LogError(excep, -1, "Due to busy file operation");
                        }
                        finally
                        {
                        }


                    }
                }

            }
        }
    }
}
