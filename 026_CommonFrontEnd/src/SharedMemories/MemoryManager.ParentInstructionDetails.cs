/*
 * Applies downloaded parent-instruction and allocation records to shared in-memory dictionaries
 * that the instruction windows read from. ProcessParentInstructionDetails turns each raw record
 * into a ParentInstructionModel and resolves display names through the dealer and trader
 * dictionaries on MainWindowVM. It then either stores a new entry and pushes it to any open
 * instruction windows through AddParentFromUms, or merges a modify or delete into the existing
 * entry. ProcessParentInstructionAllocationDetails adds scheme-level and split-level allocations
 * and rolls their quantities into totals on the stored parent and split entries. Those totals land
 * on a parent only if its details were already stored, so parent messages must be processed first
 * for the totals to be complete.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Walks the NoOfRecords entries of the message and builds one model per entry; a null
        /// message is ignored. ParentListCount on the download view model is raised by the full
        /// record count up front and lowered for each record skipped below, so it ends up counting
        /// only the records that were applied.
        /// </summary>
        private static void ProcessParentInstructionDetails(ParentInstructionDetailsUMS message)
        {
            if (message != null)
            {
                // The count comes from the message header, not from the list length, so the list
                // must hold at least NoOfRecords entries for the indexed reads below to succeed.
                int recordCount = message.NoOfRecords;
                int isOnlineUMS = message.IsOnlineUMS;
                PersonalDownloadVM.GetInstance.ParentListCount += recordCount;
                // Lazily creates the shared dictionary keyed by ParentInstructionID; every later
                // lookup in this method assumes it exists.
                if (MainWindowVM.GetInstance.ParentInstructionMemory == null)
                {
                    MainWindowVM.GetInstance.ParentInstructionMemory = new Dictionary<int, ParentInstructionModel>();
                }
                int recordIndex = 0;
                while (recordIndex < recordCount)
                {
                    EInstitutePersonalDownloadParentInstruction place = new EInstitutePersonalDownloadParentInstruction();
                    place = (EInstitutePersonalDownloadParentInstruction)message.ParentInstructionList[recordIndex];
                    // Quantities and prices are stored as strings, with prices formatted to two
                    // decimals. Pending quantity and status follow the IsDeleted field: when it
                    // matches a fixed string, pending gets the full quantity and the status is NS;
                    // otherwise pending gets another fixed string and the status is Deleted.
                    // PriceCondition becomes enum value 0 on a match and 1 otherwise. Both LTP
                    // fields start empty, so they are never null when an exchange branch below
                    // sets neither.
                    ParentInstructionModel parentInstructionModel = new ParentInstructionModel
                    {
                        ParentInstructionID = place.ParentInstructionID,
                        ScripCode = place.ScripCode.ToString(),
                        ScripID = CommonFunctions.GetScripId(place.ScripCode, Exchange.ZALVITRO, Segment.Equity),
                        ISIN = place.ISIN,
                        ExecutionIntimation = place.ExecutionIntimation == b.wn.싧쌏(),
                        Quantity = place.Quantity.ToString(),
                        PendingQuantity = ((place.IsDeleted == b.wn.쌋쌂()) ? place.Quantity.ToString() : b.wn.쌋쌀()),
                        SplitDeletedQuantity = place.SplitDeletedQty,
                        TradedQuantity = 0L,
                        DeletedQuantity = place.DeletedQuantity,
                        Price = CommonFunctions.Format((double)place.Price, 2),
                        ConditionPrice = CommonFunctions.Format((double)place.ConditionPrice, 2),
                        PriceCondition = (PriceConditionType)((place.PriceCondition == b.wn.슻싊()) ? 0 : 1),
                        BuyOrSell = place.BuyOrSell,
                        Account = place.Account,
                        Remarks = place.Remarks,
                        InternalRemarks = place.Reason2,
                        LastUpdated = place.InstructionTimeStamp,
                        InstructionStatus = ((place.IsDeleted == b.wn.쌋쌂()) ? InstructionStatus.NS.GetEnumDescription() : InstructionStatus.Deleted.GetEnumDescription()),
                        CreatedMemberBy = place.CreatedMemberBy,
                        CreatedTraderBy = place.CreatedTraderBy,
                        UpdatedMemberBy = place.UpdatedMemberBy,
                        UpdatedTraderBy = place.UpdatedTraderBy,
                        FundManagerId = place.FundManagerId,
                        BoltMember = place.BoltMember,
                        BoltTrader = place.BoltTrader,
                        InstMember = place.InstMember,
                        InstTrader = place.InstTrader,
                        AUDFlag = place.AUDFlag,
                        UserInstId = place.CharFiller2,
                        IsOnlineUMS = message.IsOnlineUMS,
                        ParentLTPBSE = string.Empty,
                        ParentLTPNSE = string.Empty
                    };
                    // Value is derived from the quantity and the condition price, not the limit
                    // Price, and both are parsed back from the strings set just above.
                    parentInstructionModel.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(parentInstructionModel.Quantity), Convert.ToDecimal(parentInstructionModel.ConditionPrice));
                    long nseScripCode = 0L;
                    long scripCode = Convert.ToInt64(parentInstructionModel.ScripCode);
                    // The scrip code round-trips through the string set above, so the conversion
                    // back to a number needs ScripCode to be numeric.
                    string exchangeFromScripcode = CommonFunctions.GetExchangeFromScripcode(scripCode);
                    // For one exchange value, both last traded prices are fetched, using the
                    // mapped NSE code. For NSE or ZALVITRO alone, only that side is fetched. Any other
                    // exchange leaves both prices as empty strings.
                    if (exchangeFromScripcode.ToUpper() == b.wn.쌢싵())
                    {
                        // Item1 of the result is the NSE code mapped to this scrip, and it feeds
                        // the second price lookup.
                        nseScripCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(scripCode).Item1;
                        parentInstructionModel.ParentLTPBSE = CommonFunctions.GetLTPBSENSEBCast((int)scripCode);
                        parentInstructionModel.ParentLTPNSE = CommonFunctions.GetLTPBSENSEBCast((int)nseScripCode);
                    }
                    else if (exchangeFromScripcode.ToUpper() == Exchange.NSE.ToString().ToUpper())
                    {
                        nseScripCode = scripCode;
                        parentInstructionModel.ParentLTPNSE = CommonFunctions.GetLTPBSENSEBCast((int)nseScripCode);
                    }
                    else if (exchangeFromScripcode.ToUpper() == Exchange.ZALVITRO.ToString().ToUpper())
                    {
                        parentInstructionModel.ParentLTPBSE = CommonFunctions.GetLTPBSENSEBCast((int)scripCode);
                    }
                    // The AUD flag value tested here is the same one treated as a delete further
                    // down, so IsDeleted mirrors whether this record is a delete.
                    if (place.AUDFlag == b.wn.싁슰())
                    {
                        parentInstructionModel.IsDeleted = true;
                    }
                    else
                    {
                        parentInstructionModel.IsDeleted = false;
                    }
                    // Until the parent end-of-day flag is set, online records are dropped. The
                    // skip counter goes up, and both pending-record counters go down, each kept at
                    // or above zero. Nothing is stored for such a record, no window is refreshed
                    // and no log line is written.
                    if (!global::슥.슬.IsParentEODCompleted && isOnlineUMS == 1)
                    {
                        global::슥.슬.ParentSkipCount_i++;
                        if (ParentCountRecords > 0)
                        {
                            ParentCountRecords--;
                        }
                        if (PersonalDownloadVM.GetInstance.ParentListCount > 0)
                        {
                            PersonalDownloadVM obj = PersonalDownloadVM.GetInstance;
                            obj.ParentListCount--;
                        }
                    }
                    else
                    {
                        // Dealer keys pack member and trader as member*10000+trader, so member 12
                        // with trader 34 gives 120034. The on-behalf dealer name stays unset when
                        // no such key exists.
                        int onBehalfDealerKey = place.InstMember * 10000 + place.InstTrader;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(onBehalfDealerKey))
                        {
                            parentInstructionModel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[onBehalfDealerKey].DealerName;
                        }
                        // Creator IDs below 50000 are looked up as traders with a 100000
                        // multiplier, so member 12 with trader 34 gives 1200034. IDs of 50000 and
                        // up are looked up as dealers with the 10000 multiplier. A missing key
                        // leaves both display fields unset.
                        if (place.CreatedMemberBy < 50000)
                        {
                            int creatorTraderKey = place.CreatedMemberBy * 100000 + place.CreatedTraderBy;
                            if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(creatorTraderKey))
                            {
                                parentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[creatorTraderKey].ShortName;
                                parentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[creatorTraderKey].DealerName;
                            }
                        }
                        else
                        {
                            int creatorDealerKey = place.CreatedMemberBy * 10000 + place.CreatedTraderBy;
                            if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(creatorDealerKey))
                            {
                                parentInstructionModel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[creatorDealerKey].ShortName;
                                parentInstructionModel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[creatorDealerKey].DealerName;
                            }
                        }
                        // Uses the same 50000 threshold and the same two key layouts as the
                        // creator lookup, applied here to the last updater.
                        if (place.UpdatedMemberBy < 50000)
                        {
                            int updaterTraderKey = place.UpdatedMemberBy * 100000 + place.UpdatedTraderBy;
                            if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(updaterTraderKey))
                            {
                                parentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[updaterTraderKey].ShortName;
                                parentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[updaterTraderKey].DealerName;
                            }
                        }
                        else
                        {
                            int updaterDealerKey = place.UpdatedMemberBy * 10000 + place.UpdatedTraderBy;
                            if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(updaterDealerKey))
                            {
                                parentInstructionModel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[updaterDealerKey].ShortName;
                                parentInstructionModel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[updaterDealerKey].DealerName;
                            }
                        }
                        // Fund manager names are keyed with the session's InstId in place of a
                        // member number, so InstId 7 with manager 25 gives 70025. A zero or
                        // negative ID skips the lookup.
                        if (place.FundManagerId > 0)
                        {
                            int fundManagerKey = SIngletonClass.GETInstance.InstId * 10000 + parentInstructionModel.FundManagerId;
                            if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(fundManagerKey))
                            {
                                parentInstructionModel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[fundManagerKey].DealerName;
                            }
                        }
                        // A new ID is stored before AddParentFromUms runs, because that method
                        // reads the stored entry back by ID to find the scrip to subscribe.
                        if (!MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(parentInstructionModel.ParentInstructionID))
                        {
                            MainWindowVM.GetInstance.ParentInstructionMemory.Add(parentInstructionModel.ParentInstructionID, parentInstructionModel);
                            AddParentFromUms(parentInstructionModel);
                        }
                        else if (parentInstructionModel.AUDFlag == b.wn.싁쌉() || parentInstructionModel.AUDFlag == b.wn.싁슰())
                        {
                            // The stored entry is edited in place, so fields not copied here, such
                            // as the allocation totals, keep the values gathered so far.
                            ParentInstructionModel parentInstructionModel2 = null;
                            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(parentInstructionModel.ParentInstructionID, out parentInstructionModel2);
                            parentInstructionModel2.ParentTotalSchemeQuantity1 = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionModel.ParentInstructionID].ParentTotalSchemeQuantity1;
                            if (parentInstructionModel.AUDFlag == b.wn.싁쌉())
                            {
                                // For creators at 50000 and up, pending quantity moves by the
                                // change in total quantity. For example, an old quantity of 1000
                                // with 600 pending and a new quantity of 1500 give a change of
                                // 500, so pending becomes 1100. For other creators, pending is
                                // reset to the full new quantity.
                                if (place.CreatedMemberBy >= 50000)
                                {
                                    long quantityChange = Convert.ToInt64(parentInstructionModel.Quantity) - Convert.ToInt64(parentInstructionModel2.Quantity);
                                    parentInstructionModel2.PendingQuantity = (Convert.ToInt64(parentInstructionModel2.PendingQuantity) + quantityChange).ToString();
                                }
                                else
                                {
                                    parentInstructionModel2.PendingQuantity = parentInstructionModel.Quantity;
                                }
                                parentInstructionModel2.Quantity = parentInstructionModel.Quantity;
                                parentInstructionModel2.Price = parentInstructionModel.Price;
                                parentInstructionModel2.ConditionPrice = parentInstructionModel.ConditionPrice;
                                parentInstructionModel2.PriceCondition = parentInstructionModel.PriceCondition;
                                parentInstructionModel2.Account = parentInstructionModel.Account;
                                parentInstructionModel2.Remarks = parentInstructionModel.Remarks;
                                parentInstructionModel2.InternalRemarks = parentInstructionModel.InternalRemarks;
                            }
                            else
                            {
                                // A delete records the plain and split-deleted quantities
                                // together, and sets pending to the same fixed string used for
                                // deleted records at creation.
                                parentInstructionModel2.DeletedQuantity = parentInstructionModel.DeletedQuantity + parentInstructionModel.SplitDeletedQuantity;
                                parentInstructionModel2.IsDeleted = parentInstructionModel.IsDeleted;
                                parentInstructionModel2.PendingQuantity = b.wn.쌋쌀();
                            }
                            // Display names and the timestamp are copied on both modify and
                            // delete, since the lookups above ran for this record either way.
                            parentInstructionModel2.DisplayCreatedMemberBy = parentInstructionModel.DisplayCreatedMemberBy;
                            parentInstructionModel2.DisplayCreatedTraderBy = parentInstructionModel.DisplayCreatedTraderBy;
                            parentInstructionModel2.DisplayUpdatedMemberBy = parentInstructionModel.DisplayUpdatedMemberBy;
                            parentInstructionModel2.DisplayUpdatedTraderBy = parentInstructionModel.DisplayUpdatedTraderBy;
                            parentInstructionModel2.FundManagerName = parentInstructionModel.FundManagerName;
                            parentInstructionModel2.LastUpdated = parentInstructionModel.LastUpdated;
                            MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionModel.ParentInstructionID] = parentInstructionModel2;
                            // Lets the parent-split window refresh its row for this ID once the
                            // merge is done.
                            InstitutionParentSplitInstructionViewModel.GetInstance.UpdateParentWindowFromParentUpdate(parentInstructionModel2.ParentInstructionID);
                        }
                        // Runs for every record that was not skipped, whether it was new, merged
                        // or left unchanged.
                        CommonFunctions.UpdateParentStatusNew(parentInstructionModel.ParentInstructionID);
                        INSTAuthenticationProcessor.GeneratetLogMessage(parentInstructionModel, b.wn.싎쌉(), b.wn.싁싷());
                    }
                    recordIndex++;
                }
            }
        }
        /// <summary>
        /// Pushes a newly stored parent into whichever of the three instruction windows are open; a
        /// window that is closed gets nothing here. WPF lets the window collection be read only on
        /// the dispatcher thread, so this method must be called there.
        /// </summary>
        public static void AddParentFromUms(ParentInstructionModel parentInstructionModel)
        {
            InstitutionParentInstructionView institutionParentInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
            InstitutionSplitInstructionView institutionSplitInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
            InstitutionParentSplitInstructionView institutionParentSplitInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
            // The ID list also guards against duplicates, so a scrip subscription is made at most
            // once per parent ID while the window's list exists. A null list skips this window
            // entirely.
            if (institutionParentInstructionView != null && InstitutionParentInstructionViewModel.GetInstance.ParentInstructionIdList != null && !InstitutionParentInstructionViewModel.GetInstance.ParentInstructionIdList.Contains(parentInstructionModel.ParentInstructionID))
            {
                InstitutionParentInstructionViewModel.GetInstance.ParentInstructionIdList.Add(parentInstructionModel.ParentInstructionID);
                BowProcessor.Subscribe_ZALVITRO_NSE_Scrip_INST(iterateMemory: false, parentInstructionModel);
                // The master subscription table is indexed by the scrip code held in the shared
                // dictionary. The entry must already be stored and the table must hold that code,
                // or the indexer throws.
                SubscribeList.SubscribeScrip objSubscribeScrip = SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip[(int)Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionModel.ParentInstructionID].ScripCode)];
                BowProcessor.SubscribedScripList(objSubscribeScrip);
            }
            // This window keeps IDs as strings, so the ID is converted before both the membership
            // test and the add.
            if (institutionSplitInstructionView != null && InstitutionSplitInstructionViewModel.GetInstance.ParentInstructionIdList != null && !InstitutionSplitInstructionViewModel.GetInstance.ParentInstructionIdList.Contains(parentInstructionModel.ParentInstructionID.ToString()))
            {
                InstitutionSplitInstructionViewModel.GetInstance.ParentInstructionIdList.Add(parentInstructionModel.ParentInstructionID.ToString());
            }
            if (institutionParentSplitInstructionView != null && !InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Contains(parentInstructionModel))
            {
                InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Add(parentInstructionModel);
                // The window title is a prefix plus the list count, followed by a separator and
                // the selected parent's ID when one is selected. For example, five rows with
                // parent 101 selected give the prefix, 5, the separator, then 101.
                InstitutionParentSplitInstructionViewModel.GetInstance.UpdateValues();
                if (InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction != null)
                {
                    InstitutionParentSplitInstructionViewModel.GetInstance.Title = b.wn.싎싍() + InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count.ToString() + b.wn.싎싸() + InstitutionParentSplitInstructionViewModel.GetInstance.SelectedParentInstruction.ParentInstructionID.ToString();
                }
                else
                {
                    InstitutionParentSplitInstructionViewModel.GetInstance.Title = b.wn.싎싍() + InstitutionParentSplitInstructionViewModel.GetInstance.ParentInstructionList.Count.ToString();
                }
            }
        }
        /// <summary>
        /// Records with a SplitInstructionID of -1 are scheme allocations for a parent, and all
        /// other records are allocations of a split to a scheme. Both dictionaries are created on
        /// first use, and every record is logged.
        /// </summary>
        private static void ProcessParentInstructionAllocationDetails(ParentInstructionAllocationDetailsUMS message)
        {
            if (message != null)
            {
                int recordCount = message.NoOfRecords;
                if (global::슥.AllocationViewModel.MergedInstructions == null)
                {
                    global::슥.AllocationViewModel.MergedInstructions = new Dictionary<string, ParentInstructionModel>();
                }
                if (SplitAllocationVM.SchemeWiseSplitMemory == null)
                {
                    SplitAllocationVM.SchemeWiseSplitMemory = new Dictionary<string, MainInstructionModel>();
                }
                for (int i = 0; i < recordCount; i++)
                {
                    EInstitutePersonalDownloadParentInstructionAllocation place = new EInstitutePersonalDownloadParentInstructionAllocation();
                    place = (EInstitutePersonalDownloadParentInstructionAllocation)message.ParentAllocationList[i];
                    // Scheme allocations are keyed as parent ID, separator, scheme name, so parent
                    // 101 with scheme A gives "101", the separator, then "A".
                    if (place.SplitInstructionID == -1)
                    {
                        ParentInstructionModel parentInstructionModel = new ParentInstructionModel();
                        string key = place.ParentInstructionID.ToString() + b.wn.쌢슮() + place.SchemeName;
                        parentInstructionModel.ParentInstructionID = place.ParentInstructionID;
                        parentInstructionModel.SchemeName = place.SchemeName.ToString();
                        parentInstructionModel.AbsoluteQuantity = place.AllocatedQuantity.ToString();
                        parentInstructionModel.OriginalQuantity = place.AllocatedQuantity.ToString();
                        parentInstructionModel.AUDFlag = b.wn.싁쌉();
                        parentInstructionModel.Submitted = b.wn.쌋쌂();
                        // The allocated quantity is added to the parent's scheme total even when
                        // the key is already in the merged dictionary, so a repeated record is
                        // counted twice in the total but stored once. A parent that is not yet in
                        // memory gets no total.
                        if (MainWindowVM.GetInstance.ParentInstructionMemory != null && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(parentInstructionModel.ParentInstructionID))
                        {
                            MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionModel.ParentInstructionID].ParentTotalSchemeQuantity1 = MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionModel.ParentInstructionID].ParentTotalSchemeQuantity1 + Convert.ToInt64(place.AllocatedQuantity);
                        }
                        // The first record for a key is kept; later records with the same key are
                        // not stored.
                        if (!global::슥.AllocationViewModel.MergedInstructions.ContainsKey(key))
                        {
                            global::슥.AllocationViewModel.MergedInstructions.Add(key, parentInstructionModel);
                        }
                        INSTAuthenticationProcessor.GenerateAllocationLogMessage(parentInstructionModel, b.wn.싁싷(), b.wn.싁싀());
                        // Scheme records stop here, so the split handling below only sees records
                        // with a real split ID.
                        continue;
                    }
                    MainInstructionModel mainInstructionModel = new MainInstructionModel
                    {
                        ParentInstructionID = place.ParentInstructionID,
                        SplitInstructionID = place.SplitInstructionID,
                        SplitIDcol = place.SplitInstructionID.ToString(),
                        SchemeName = place.SchemeName.ToString(),
                        Assignedqty = place.AllocatedQuantity.ToString(),
                        AUDFlag = b.wn.싁쌉(),
                        IsSubmitted = b.wn.쌋쌂()
                    };
                    // Split and parent totals are raised only when the split is already in memory.
                    // A split allocation of 200 adds 200 to the split's assigned total and, if the
                    // parent is loaded, to the parent's assigned total as well.
                    if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(mainInstructionModel.SplitInstructionID))
                    {
                        MainWindowVM.GetInstance.SplitInstructionMemory[mainInstructionModel.SplitInstructionID].TotalSplitAssignedQty = MainWindowVM.GetInstance.SplitInstructionMemory[mainInstructionModel.SplitInstructionID].TotalSplitAssignedQty + Convert.ToInt64(mainInstructionModel.Assignedqty);
                        if (MainWindowVM.GetInstance.ParentInstructionMemory != null && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(mainInstructionModel.ParentInstructionID))
                        {
                            MainWindowVM.GetInstance.ParentInstructionMemory[mainInstructionModel.ParentInstructionID].ParentTotalAssignedQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[mainInstructionModel.ParentInstructionID].ParentTotalAssignedQuantity + Convert.ToInt64(mainInstructionModel.Assignedqty);
                        }
                        // The scheme entry for this parent and scheme must already be in the
                        // merged dictionary, which happens once its -1 record has been processed.
                        // Otherwise the indexer throws KeyNotFoundException.
                        string key2 = mainInstructionModel.ParentInstructionID.ToString() + b.wn.쌢슮() + mainInstructionModel.SchemeName;
                        global::슥.AllocationViewModel.MergedInstructions[key2].SchemewiseSplitAssignedQuantity = global::슥.AllocationViewModel.MergedInstructions[key2].SchemewiseSplitAssignedQuantity + Convert.ToInt64(mainInstructionModel.Assignedqty);
                    }
                    // The split key extends the scheme key with the split ID, so parent 101,
                    // scheme A and split 5 give "101", separator, "A", separator, "5". The first
                    // record for each key is kept.
                    string key3 = mainInstructionModel.ParentInstructionID.ToString() + b.wn.쌢슮() + mainInstructionModel.SchemeName + b.wn.쌢슮() + mainInstructionModel.SplitInstructionID.ToString();
                    if (!SplitAllocationVM.SchemeWiseSplitMemory.ContainsKey(key3))
                    {
                        SplitAllocationVM.SchemeWiseSplitMemory.Add(key3, mainInstructionModel);
                    }
                    INSTAuthenticationProcessor.GenerateAllocationLogMessage(mainInstructionModel, b.wn.싁싷(), b.wn.싁싀());
                }
            }
        }
    }
}
