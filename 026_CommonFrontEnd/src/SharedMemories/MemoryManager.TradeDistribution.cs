/*
 * Builds and sends the trade-distribution requests of the shared MemoryManager, and turns incoming
 * split-instruction records into display models. A trade cycle starts in
 * SendTradeForEligibleTraderList, which sends a trade request to the first member_trader entry of
 * MasterSharedMemory.MemberTraderListForTradeRequest. Each later InstTradeProcess call advances
 * the shared MemberTraderListForTradeRequestIndex and sends to the next entry; once it is past the
 * end, it clears the list and falls back to a position download request through GetTradeProcess.
 * Dealer lookups use member*10000+trader keys into DealerMemory, and trader lookups mostly use
 * member*100000+trader keys into TraderMemory. AddOrUpdateSplitMemory maps each split record to a
 * MainInstructionModel and, depending on two MainWindowVM flags, adds it to the split info list,
 * refreshes open allocation windows or appends a CSV row to an already open writer.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Records a member_trader's logon state in MemberTraderListForTradeRequestBackup. It adds
        /// an entry the first time a key is seen and updates that entry in place afterwards. Status
        /// 89 gives true and 78 gives false; any other value also ends up false because loginStatus
        /// starts as false.
        /// </summary>
        public static void UpdateTraderLogonStatus(int TraderIsLoggedInStatus, string MemberTrader)
        {
            bool loginStatus = false;
            if (TraderIsLoggedInStatus == 89)
                loginStatus = true;
            else if (TraderIsLoggedInStatus == 78)
                loginStatus = false;

            var InsertToList = new MemberTraderLoginStatus();
            InsertToList.MemberTrader = MemberTrader;
            // Entries are matched on MemberTrader by exact string equality, and the new object is
            // used only when no entry exists yet.
            if (!MasterSharedMemory.MemberTraderListForTradeRequestBackup.Any(x => x.MemberTrader == MemberTrader))
            {
                InsertToList.LogOnStatus = loginStatus;
                MasterSharedMemory.MemberTraderListForTradeRequestBackup.Add(InsertToList);
            }
            else
            {
                // Finds the position of the existing entry so its LogOnStatus can be changed in
                // place. Single throws InvalidOperationException if the list holds two entries
                // with the same key, which is why entries are added only when Any finds no match.
                int UpdateIndex = MasterSharedMemory.MemberTraderListForTradeRequestBackup
                                                   .Select((item, index) => new { Item = item, Index = index })
                                                   .Where(x => x.Item.MemberTrader == MemberTrader)
                                                   .Select(x => x.Index)
                                                   .Single();

                MasterSharedMemory.MemberTraderListForTradeRequestBackup[UpdateIndex].LogOnStatus = loginStatus;
            }
        }

        //Institution side Only
        public static void FindEligibleDealerListForTrades(int dealerIdKey)
        {
            // Builds the list of trader keys whose trades the given dealer may receive and stores
            // it in DealerListForTradeSend under that dealer's key. Keys are member*10000+trader,
            // so dividing by 10000 recovers the member: dealerId 1230045 gives MemberId 123.
            List<int> DealerIdList = new List<int>();
            int dealerId = dealerIdKey;
            int MemberId = dealerId / 10000;

            // An unknown dealer gets no entry at all, not an empty list.
            if (!MainWindowVM.GetInstance.DealerMemory.ContainsKey(dealerId))
                return;

            var selectedDealer = MainWindowVM.GetInstance.DealerMemory[dealerId].Role;
            // The role is compared as a string against enum member names. A role that matches none
            // of the cases leaves the list empty, and that empty list is still stored below.
            switch (selectedDealer)
            {
                // An admin receives every dealer of its own member that has a nonzero trader id,
                // rebuilt into the same key form: member 123 with trader 45 gives 1230045.
                case nameof(DealerTerminalType.BrokerDealerAdmin):
                    foreach (var Dealer in MainWindowVM.GetInstance.DealerMemory)
                    {
                        if (MemberId == Dealer.Value.UserMemberId)
                        {
                            if (Dealer.Value.DealerTraderId != 0)
                            {
                                int TraderKey = (Dealer.Value.UserMemberId * 10000) + Dealer.Value.DealerTraderId;
                                DealerIdList.Add(TraderKey);
                            }
                        }
                    }
                    break;
                // Trader roles receive only their own trades, so the list holds just their own
                // key.
                case nameof(DealerTerminalType.BrokerDealerAdminTrader):
                case nameof(DealerTerminalType.BrokerDealerTrader):
                    DealerIdList.Add(dealerId);
                    break;
                // A branch admin is limited to dealers of the same member that also share its
                // Branch value.
                case nameof(DealerTerminalType.BranchAdmin):
                    var branch = MainWindowVM.GetInstance.DealerMemory[dealerId].Branch;
                    foreach (var Dealer in MainWindowVM.GetInstance.DealerMemory)
                    {
                        if (MemberId == Dealer.Value.UserMemberId && branch == Dealer.Value.Branch)
                        {
                            if (Dealer.Value.DealerTraderId != 0)
                            {
                                int TraderKey = (Dealer.Value.UserMemberId * 10000) + Dealer.Value.DealerTraderId;
                                DealerIdList.Add(TraderKey);
                            }
                        }
                    }
                    break;
            }
            if (DealerListForTradeSend != null && DealerIdList != null)
            {
                // TryAdd leaves an existing entry untouched, so a second call for the same dealer
                // keeps the first list rather than replacing it.
                DealerListForTradeSend.TryAdd(dealerId, DealerIdList);
            }
        }

        /// <summary>
        /// Sends the position download request (message tag 4044) that closes a finished trade
        /// cycle. Institution dealers and admins on an institution terminal identify themselves by
        /// InstId and DealerId; every other login uses MemberId and TraderId converted to int.
        /// Targets and instruction ids are -1 and the remaining fields are zero or empty, the same
        /// in both branches.
        /// </summary>
        static void GetTradeProcess()
        {
            if (MainWindowVM.GetInstance.IsInstTerminal && (MainWindowVM.GetInstance.Role == UserType.InstDealer.ToString() || MainWindowVM.GetInstance.Role == UserType.InstAdmin.ToString()))
            {
                EOtherTerminalPositionPDRequest PositionRequest = new EOtherTerminalPositionPDRequest();
                PositionRequest.Filler1 = 0;
                PositionRequest.Filler2 = 0;
                PositionRequest.MessageTag = 4044;
                PositionRequest.LocalTimeStamp = string.Empty;
                PositionRequest.ParentInstructionID = -1;
                PositionRequest.PDType = 0;
                PositionRequest.RandomKey = 0;
                PositionRequest.SourceMember = MainWindowVM.GetInstance.InstId;
                PositionRequest.SourceTrader = MainWindowVM.GetInstance.DealerId;
                PositionRequest.TargetMember = -1;
                PositionRequest.TargetTrader = -1;
                PositionRequest.SplitInstructionID = -1;
                INSTAuthenticationProcessor.OtherTerminalPDOrderPositionRequest(PositionRequest);
            }
            else
            {
                EOtherTerminalPositionPDRequest PositionRequest = new EOtherTerminalPositionPDRequest();
                PositionRequest.Filler1 = 0;
                PositionRequest.Filler2 = 0;
                PositionRequest.MessageTag = 4044;
                PositionRequest.LocalTimeStamp = string.Empty;
                PositionRequest.ParentInstructionID = -1;
                PositionRequest.PDType = 0;
                PositionRequest.RandomKey = 0;
                // Convert.ToInt32 on the unsigned ids throws OverflowException for values above
                // int.MaxValue.
                PositionRequest.SourceMember = Convert.ToInt32(MainWindowVM.GetInstance.MemberId);
                PositionRequest.SourceTrader = Convert.ToInt32(MainWindowVM.GetInstance.TraderId);
                PositionRequest.TargetMember = -1;
                PositionRequest.TargetTrader = -1;
                PositionRequest.SplitInstructionID = -1;
                INSTAuthenticationProcessor.OtherTerminalPDOrderPositionRequest(PositionRequest);
            }
        }

        /// <summary>
        /// Sends an order download request (message tag 4043) with the same -1 targets as the
        /// position request. It is sent only when InstructionMemory exists, and it is sourced from
        /// MemberId and TraderId whatever the terminal type.
        /// </summary>
        static void SendOtherTerminalOrderPDRequest()
        {
            if (MainWindowVM.GetInstance.InstructionMemory != null)
            {
                EOtherTerminalOrderPDRequest OrderRequest = new EOtherTerminalOrderPDRequest();
                OrderRequest.Filler1 = 0;
                OrderRequest.Filler2 = 0;
                OrderRequest.MessageTag = 4043;
                OrderRequest.LocalTimeStamp = string.Empty;
                OrderRequest.ParentInstructionID = -1;
                OrderRequest.PDType = 0;
                OrderRequest.RandomKey = 0;
                OrderRequest.SourceMember = Convert.ToInt32(MainWindowVM.GetInstance.MemberId);
                OrderRequest.SourceTrader = Convert.ToInt32(MainWindowVM.GetInstance.TraderId);
                OrderRequest.TargetMember = -1;
                OrderRequest.TargetTrader = -1;
                OrderRequest.SplitInstructionID = -1;
                INSTAuthenticationProcessor.OtherTerminalPDOrderRequest(OrderRequest);
            }
        }

        /// <summary>
        /// Send Trade Request for Eligable Trader List
        /// logs into log file when any exception is raised.
        /// </summary>
        static void InstTradeProcess()
        {
            // Each call sends at most one trade request. The index is advanced before sending
            // because entry 0 is the one SendTradeForEligibleTraderList sends when the cycle
            // starts.
            try
            {
                if (MasterSharedMemory.MemberTraderListForTradeRequest != null)
                {
                    while (MasterSharedMemory.MemberTraderListForTradeRequest?.Count > 0)
                    {
                        // Trace with three entries and the index at 0: the next two calls send
                        // entries 1 and 2. The third call raises the index to 3, which is not
                        // below Count, so the else branch runs.
                        MemberTraderListForTradeRequestIndex++;
                        if (MemberTraderListForTradeRequestIndex < MasterSharedMemory.MemberTraderListForTradeRequest?.Count)
                        {
                            SendTradeRequest(MasterSharedMemory.MemberTraderListForTradeRequest[MemberTraderListForTradeRequestIndex].MemberTrader);
                            break;
                        }
                        else
                        {
                            // Resetting the index and clearing the list end the cycle. The cleared
                            // list makes the while condition false, so the loop exits after
                            // GetTradeProcess sends the position request.
                            MemberTraderListForTradeRequestIndex = 0;
                            MasterSharedMemory.MemberTraderListForTradeRequest?.Clear();
                            GetTradeProcess();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception, including one raised by SendTradeRequest, is logged and not
                // rethrown, so the caller carries on.
                ExceptionUtility.LogError(ex, -1, "MemoryManager.cs -> InstTradeProcess()");
            }
        }        

        //Allocation Report Screen
        public static void AllocationPD()
        {
            // Requests the parent allocation download (message tag 4061) for the allocation report
            // screen. The sender is identified by InstId and DealerId on an institution terminal
            // and by MemberId and TraderId otherwise.
            bool IsInstTerminal = MainWindowVM.GetInstance.IsInstTerminal;
            uint MemberId = MainWindowVM.GetInstance.MemberId;
            uint TraderId = MainWindowVM.GetInstance.TraderId;
            EInstitutePersonalDownloadParentAllocationRequest InsAllocationUMS = new EInstitutePersonalDownloadParentAllocationRequest();
            InsAllocationUMS.MessageTag = 4061;
            InsAllocationUMS.RandomKey = 0;
            InsAllocationUMS.Filler1 = 0;
            if (IsInstTerminal)
            {
                InsAllocationUMS.SourceMember = MainWindowVM.GetInstance.InstId;
                InsAllocationUMS.SourceTrader = MainWindowVM.GetInstance.DealerId;
            }
            else
            {
                // Convert.ToInt16 throws OverflowException when an id exceeds 32767, so
                // non-institution ids must fit in 16 signed bits here.
                InsAllocationUMS.SourceMember = Convert.ToInt16(MemberId);
                InsAllocationUMS.SourceTrader = Convert.ToInt16(TraderId);
            }
            
            // -1 fills every target and instruction id field, as in the other download requests
            // built in this class.
            InsAllocationUMS.TargetMember = -1;
            InsAllocationUMS.TargetTrader = -1;
            InsAllocationUMS.SplitInstructionID = -1;
            InsAllocationUMS.ParentInstructionID = -1;
            INSTAuthenticationProcessor.ProcessInstitueParentAllocationRequest(InsAllocationUMS);
        }

        /// <summary>
        /// Starts a trade cycle. With a non-empty list it sends to entry 0 and leaves later entries
        /// to InstTradeProcess; with a missing or empty list it goes straight to the position
        /// request.
        /// </summary>
        static void SendTradeForEligibleTraderList()
        {
            if (MasterSharedMemory.MemberTraderListForTradeRequest != null && MasterSharedMemory.MemberTraderListForTradeRequest.Any())
            {
                SendTradeRequest(MasterSharedMemory.MemberTraderListForTradeRequest[0].MemberTrader);   
            }
            else
            {
                GetTradeProcess();
            }
        }

        /// <summary>
        /// Sends a trade request from this institution dealer to one member_trader target. The key
        /// must hold numeric parts on both sides of an underscore: 1234_5 targets member 1234,
        /// trader 5. A key without an underscore throws IndexOutOfRangeException, and non-numeric
        /// parts throw FormatException.
        /// </summary>
        public static void SendTradeRequest(string memberTrader)
        {
            string[] MemberTraderCombination = memberTrader.Split('_');
            EInstituteInstructionTradeRequest InsToInsTradeRequestPDUMS = new EInstituteInstructionTradeRequest();
            InsToInsTradeRequestPDUMS.SourceMember = MainWindowVM.GetInstance.InstId;
            InsToInsTradeRequestPDUMS.SourceTrader = MainWindowVM.GetInstance.DealerId;
            InsToInsTradeRequestPDUMS.TargetMember = Convert.ToInt32(MemberTraderCombination[0]);
            InsToInsTradeRequestPDUMS.TargetTrader = Convert.ToInt32(MemberTraderCombination[1]);
            InsToInsTradeRequestPDUMS.RandomKey = 0;
            InsToInsTradeRequestPDUMS.LocalTimeStamp = string.Empty;
            InsToInsTradeRequestPDUMS.SplitInstructionID = -1;

            // The processor is created on first use and kept in the shared static field for later
            // calls.
            if (EInstituteParentInstructionProcessor == null)
            {
                EInstituteParentInstructionProcessor = new INSTAuthenticationProcessor();
            }

            EInstituteParentInstructionProcessor.ProcessGetTradeFromTraderRequest(InsToInsTradeRequestPDUMS);
        }

        /// <summary>
        /// Used for Splitting the instruction at institution side.
        /// </summary>
        static void AddOrUpdateSplitMemory(List<object> SplitInstructionInfo)
        {
            InstitutionParentSplitInstructionView SplitviewVm = Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
            // Converts each incoming split-instruction record into a MainInstructionModel. Member,
            // trader, creator, updater, fund manager and on-behalf dealer names are resolved from
            // the in-memory dealer and trader tables. The model then goes to one of three
            // destinations chosen by MainWindowVM flags.
            foreach (var SplitObj in SplitInstructionInfo)
            {
                SplitInstructionDetailsUMSGrp Ums = new SplitInstructionDetailsUMSGrp();
                // Every element must be a SplitInstructionDetailsUMSGrp, or the cast throws
                // InvalidCastException. The instance created on the line above is replaced at
                // once.
                Ums = (SplitInstructionDetailsUMSGrp)SplitObj;

                MainInstructionModel model = new MainInstructionModel();
                model.ParentInstructionID = Ums.ParentInstructionID;
                model.SplitInstructionID = Ums.SplitInstructionID;
                // The scrip id is looked up by the numeric scrip code in the equity segment of the
                // ZALVITRO exchange.
                model.ScripID = CommonFunctions.GetScripId(Ums.ScripCode, Exchange.ZALVITRO, Segment.Equity);
                model.ScripCode = Ums.ScripCode.ToString();
                model.DisclosedQuantity = Ums.DisclosedQuantity.ToString();
                // A zero Duration or Interval is shown as blank and a zero MaxVolume as a question
                // mark, so zero means not set for these fields.
                model.Duration = Ums.Duration == 0 ? string.Empty : Ums.Duration.ToString();
                model.Interval = Ums.Interval == 0 ? string.Empty : Ums.Interval.ToString();
                model.MaxVolume = Ums.MaxVolume == 0 ? Constants.QUESTION_MARK : Ums.MaxVolume.ToString();
                // ConditionPrice is rounded to two decimals before it is turned into text.
                model.ConditionPrice = CommonFunctions.RoundDoubleVal(Ums.ConditionPrice, 2).ToString();
                model.MemberID = Ums.BoltMember;
                model.TraderID = Ums.BoltTrader;
                model.ISIN = Ums.ISIN;
                // TraderMemory is keyed by member*100000+trader, unlike DealerMemory's
                // member*10000+trader: BoltMember 123 with BoltTrader 45 gives 12300045.
                int TransformSourceToPort = Convert.ToInt32(Ums.BoltMember) * 100000 + Ums.BoltTrader;
                if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(TransformSourceToPort))
                {
                    model.TraderName = MainWindowVM.GetInstance.TraderMemory[TransformSourceToPort].DealerName;
                    model.MemberName = MainWindowVM.GetInstance.TraderMemory[TransformSourceToPort].InstituteName;
                }
                // A zero key means both Bolt ids were zero, so the names are taken from the
                // creating member and trader instead.
                if (TransformSourceToPort == 0)
                {
                    TransformSourceToPort = Convert.ToInt32(Ums.CreatedMemberBy) * 100000 + Ums.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(TransformSourceToPort))
                    {
                        model.TraderName = MainWindowVM.GetInstance.TraderMemory[TransformSourceToPort].DealerName;
                        model.MemberName = MainWindowVM.GetInstance.TraderMemory[TransformSourceToPort].InstituteName;
                    }
                }
                model.AUDFlag = Ums.AUDFlag;
                // Retention codes 0, 1 and 2 map to IOC, EOS and EOD; any other code leaves the
                // model's default.
                if (Ums.RetentionType == 0)
                {
                    model.Retention = RetType.IOC;
                }
                else if (Ums.RetentionType == 1)
                {
                    model.Retention = RetType.EOS;
                }
                else if (Ums.RetentionType == 2)
                {
                    model.Retention = RetType.EOD;
                }


                model.SplitQuantity = Ums.Quantity.ToString();
                model.SplitIncreamentalQuantity = Ums.SplitIncreamentalQuantity;
                model.AcceptedQuantity = Ums.AcceptedQuantity;
                model.SplitDeletedQuantity = Ums.DeletedQuantity;
                model.AcceptedQuantity = Ums.AcceptedQuantity;
                model.SplitIncreamentalQuantity = Ums.SplitIncreamentalQuantity;
                model.IsStartTime = Ums.IsStartTime == Constants.ONE;
                model.IsEndTimeEOD = Ums.IsEndTimeEOD == Constants.ONE;
                model.IsEndTimeCustom = Ums.IsEndTimeCustom == Constants.ONE;
                model.IsMaxVolume = Ums.IsMaxVolume == Constants.ONE;
                model.IsManualInstruction = Ums.IsManualInstruction;

                // Each of these fields becomes enum value 0 when the raw value equals
                // Constants.LIMIT, and 1 for anything else.
                model.PriceCondition = (PriceConditionType)(Ums.PriceCondition == Constants.LIMIT ? 0 : 1);
                model.InstructionType = (OrderPriceType)(Ums.InstructionType == Constants.LIMIT ? 0 : 1);
                model.BuyOrSell = Ums.BuyOrSell;
                model.IsGetParentInstruction = Ums.CopyParentInst == Constants.ONE;
                model.StartTime = Ums.StartTime;
                model.EndTime = Ums.EndTime;
                model.CopyParentInst = Ums.CopyParentInst;
                model.Account = Ums.Account;
                model.Instruction = Ums.Instruction;
                model.InternalRemarksForSplit = Ums.Filler4;
                model.IsOnlineUMS = Ums.IsOnlineUMS;
                model.LastUpdated = Ums.InstructionTimeStamp;
                // Only the DA status string marks a record as deleted, while every record is
                // marked active.
                model.IsDeleted = Ums.InstructionStatus == InstructionStatus.DA.ToString();
                model.IsInstructionActive = true;
                model.CreatedMemberBy = Ums.CreatedMemberBy;
                model.CreatedTraderBy = Ums.CreatedTraderBy;
                model.UpdatedMemberBy = Ums.UpdatedMemberBy;
                model.UpdatedTraderBy = Ums.UpdatedTraderBy;
                model.FundManagerId = Ums.FundManagerId;
                model.InstMember = Ums.InstMember;
                model.InstTrader = Ums.InstTrader;
                model.RejectionReason = Ums.RejectionReason;
                model.MktVolZALVITRO_First = Ums.MktVolZALVITRO_First;
                model.MktVolNSE_First = Ums.MktVolNSE_First;

                // The on-behalf dealer is looked up in DealerMemory with the four-digit trader
                // form: InstMember 77 with InstTrader 3 gives 770003.
                int sendboltMemberTrader = model.InstMember * 10000 + model.InstTrader;
                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(Convert.ToInt32(sendboltMemberTrader)))
                {
                    model.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(sendboltMemberTrader)].DealerName;
                }

                // Creators at or above member 50000 resolve through DealerMemory with
                // member*10000+trader; lower members resolve through TraderMemory with
                // member*100000+trader. For example, creator 50012/3 uses key 500120003 and
                // creator 123/45 uses key 12300045. A key with no match leaves the display names
                // unset.
                if (model.CreatedMemberBy >= 50000)
                {
                    int traderIdKey = Ums.CreatedMemberBy * 10000 + Ums.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(traderIdKey))
                    {
                        model.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[traderIdKey].ShortName;
                        model.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[traderIdKey].DealerName;
                    }
                }
                else
                {
                    int TransformKey = Ums.CreatedMemberBy * 100000 + Ums.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(TransformKey))
                    {
                        model.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[TransformKey].ShortName;
                        model.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[TransformKey].DealerName;
                    }
                }

                // The updater's display names follow the same 50000 threshold and the same key
                // forms as the creator's above.
                if (model.UpdatedMemberBy >= 50000)
                {
                    int traderIdKey = Ums.UpdatedMemberBy * 10000 + Ums.UpdatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(traderIdKey))
                    {
                        model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[traderIdKey].ShortName;
                        model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[traderIdKey].DealerName;
                    }
                }
                else
                {
                    int TransformSmToPort = Ums.UpdatedMemberBy * 100000 + Ums.UpdatedTraderBy;
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(TransformSmToPort))
                    {
                        model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[TransformSmToPort].ShortName;
                        model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[TransformSmToPort].DealerName;
                    }
                }
                // The fund manager key combines the logged-in InstId with the record's
                // FundManagerId rather than a member taken from the record. Ids of zero or below
                // are skipped.
                if (model.FundManagerId > 0)
                {
                    int TraderKey = MainWindowVM.GetInstance.InstId * 10000 + Ums.FundManagerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(TraderKey))
                    {
                        model.FundManagerName = MainWindowVM.GetInstance.DealerMemory[TraderKey].DealerName;
                    }
                }

                // A status not listed here leaves InstructionStatus at the model's default, and
                // the description below is taken from whatever value results.
                switch (Ums.InstructionStatus)
                {
                    case Constants.AWAITING_INSTUTION_1:
                        model.InstructionStatus = InstructionStatus.AR;
                        // An awaiting record with the apostrophe AUD flag is shown at member
                        // level. If TraderMemory has an entry for InstMember with MembersType
                        // NSE_ID_B, TraderID becomes -1 and that entry's institute name is used.
                        // TraderName is set to MemberName even when no entry is found.
                        if (model.AUDFlag == Constants.APOSTROPHE_CHAR)
                        {
                            DealerTraderModel dealer = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.UserMemberId == Ums.InstMember && x.MembersType == Constants.NSE_ID_B).FirstOrDefault();
                            if (dealer != null)
                            {
                                model.TraderID = -1;
                                model.MemberName = dealer.InstituteName;
                            }
                            model.TraderName = model.MemberName;
                        }
                        break;
                    case Constants.ACCEPT:
                        model.InstructionStatus = InstructionStatus.Accepted;
                        break;
                    case Constants.REJECT:
                        model.InstructionStatus = InstructionStatus.Rejected;
                        break;
                    case Constants.ACCEPTED_AND_RESTING:
                        model.InstructionStatus = InstructionStatus.ARR;
                        break;
                    case Constants.RESTING:
                        model.InstructionStatus = InstructionStatus.R;
                        break;
                }
                model.InstructionStatusDescription = model.InstructionStatus.GetEnumDescription();
                model.IsAdminInstruction = false;

                // RequestType is derived from the AUD flag and decides how SplitQuantity is shown
                // below.
                model.RequestType = CommonFunctions.GetAUDDetails(Ums.AUDFlag);
                // For a new request the raw quantity stands, and the incremental quantity is
                // zeroed when the status description equals the ACCEPT constant.
                if (model.RequestType == Constants.NEW)
                {
                    model.SplitQuantity = Ums.Quantity.ToString();
                    if (model.InstructionStatusDescription == Constants.ACCEPT)
                    {
                        model.SplitIncreamentalQuantity = 0;
                    }
                }
                else
                {
                    // For any other request type, an accepted record shows the new quantity plus
                    // the already accepted one: Quantity 100 with AcceptedQuantity 40 displays
                    // 140. Accepted, resting and rejected records all drop the incremental
                    // quantity.
                    if (model.InstructionStatus == InstructionStatus.Accepted)
                    {
                        model.SplitQuantity = (Ums.Quantity + Ums.AcceptedQuantity).ToString();
                        model.SplitIncreamentalQuantity = 0;
                    }
                    else if (model.InstructionStatus == InstructionStatus.R)
                    {
                        model.SplitIncreamentalQuantity = 0;
                    }
                    else if (model.InstructionStatus == InstructionStatus.Rejected)
                    {
                        model.SplitIncreamentalQuantity = 0;
                    }
                    else
                    {
                        model.SplitQuantity = Ums.Quantity.ToString();
                    }
                }
                // The split info path adds the model to the shared SplitInfoList and refreshes any
                // allocation windows that are open for the same parent.
                if (MainWindowVM.IscallfromParentSplitinfo)
                {
                    SplitInfoDetailsVM.SplitInfoList.Add(model);
                    int SplitinfoListAdd = SplitInfoDetailsVM.SplitInfoList.Count - 1;
                    // A TraderID of -1, set by the member-level case above, shows the member id
                    // alone; otherwise member and trader are joined with an underscore.
                    if (model.TraderID == -1)
                        SplitInfoDetailsVM.SplitInfoList[SplitinfoListAdd].DisplayMemTrdId = model.MemberID.ToString();
                    else
                        SplitInfoDetailsVM.SplitInfoList[SplitinfoListAdd].DisplayMemTrdId = model.MemberID.ToString() + Constants.UNDERSCORE + model.TraderID.ToString();
                    InstitutionParentSplitInstructionViewModel.GetInstance.IsSplitInfoEnabled = true;

                    var SplitinfoShow = Application.Current.Windows.OfType<SplitInfoDetails>().FirstOrDefault();
                    // First and last trade times are computed for this split id.
                    SplitInfoDetailsVM.GetInstance.SplitInfoFirstLastTradeTime(model.SplitInstructionID);
                    SplitAllocationVM.SplitAllocationWindow = Application.Current.Windows.OfType<Splitallocation>().FirstOrDefault();
                    // The split allocation screen reloads only when it is visible and is showing
                    // the parent instruction of this split.
                    if (SplitAllocationVM.SplitAllocationWindow != null && SplitAllocationVM.SplitAllocationWindow.IsVisible)
                    {
                        if (SplitAllocationVM.GetInstance.ParentID == MainWindowVM.GetInstance.SplitInstructionMemory[Ums.SplitInstructionID].ParentInstructionID.ToString())
                            SplitAllocationVM.GetInstance.OnLoad();
                    }
                    global::슥.AllocationViewModel.AllocationWindow = Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();
                    // When the allocation screen is visible and its parent instruction is in
                    // ParentInstructionMemory and is also the parent of this split, its traded
                    // quantity is refreshed from that parent record.
                    if (global::슥.AllocationViewModel.AllocationWindow != null && global::슥.AllocationViewModel.AllocationWindow.IsVisible)
                    {
                        if (MainWindowVM.GetInstance.ParentInstructionMemory != null && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(global::슥.AllocationViewModel.GetInstance.ParentInstructionID))
                        {
                            if (global::슥.AllocationViewModel.GetInstance.ParentInstructionID == MainWindowVM.GetInstance.SplitInstructionMemory[Ums.SplitInstructionID].ParentInstructionID)
                                global::슥.AllocationViewModel.GetInstance.TradedQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[global::슥.AllocationViewModel.GetInstance.ParentInstructionID].TradedQuantity;
                        }

                    }
                }
                else if (MainWindowVM.IsCallFromAllocationReport)
                {
                    // The allocation report path only fills the list and the display id, without
                    // touching any window.
                    SplitInfoDetailsVM.SplitInfoList.Add(model);
                    int SplitinfoListAdd = SplitInfoDetailsVM.SplitInfoList.Count - 1;
                    if (model.TraderID == -1)
                        SplitInfoDetailsVM.SplitInfoList[SplitinfoListAdd].DisplayMemTrdId = model.MemberID.ToString();
                    else
                        SplitInfoDetailsVM.SplitInfoList[SplitinfoListAdd].DisplayMemTrdId = model.MemberID.ToString() + Constants.UNDERSCORE + model.TraderID.ToString();
                }
                else
                {
                    // Otherwise the model is appended as one CSV row to the institution split file
                    // for the current dealer. The file name pads InstId to five digits: InstId 42
                    // and DealerId 7 give 00042_7_ followed by a yyyy-MM-dd date and .csv.
                    DirectoryInfo writerInfoObj = null;                    
                    string path = string.Empty;
                    string folderPath = Constants.INSTITUTIONDIRECTORYNAME;
                    string subPath = "InstitutionSplit_"+ CommonFunctions.GetDate().Date.ToString("yyyy-MM-dd");
                    string DirectoryPath = string.Format("{0}_{1}_{2}.csv", MainWindowVM.GetInstance.InstId.ToString().PadLeft(5, '0'), MainWindowVM.GetInstance.DealerId.ToString(), DateTime.Now.ToString("yyyy-MM-dd"));

                    // subPath is appended directly to the combined current-directory and folder
                    // path with no separator between them. The folder date comes from
                    // CommonFunctions.GetDate, while the file name date comes from DateTime.Now.
                    writerInfoObj = new DirectoryInfo(Path.GetFullPath(Path.Combine(System.Environment.CurrentDirectory, folderPath) + subPath + "\\" + DirectoryPath));
                    string fullFilePathWithName = Path.GetDirectoryName(writerInfoObj.ToString());
                    path = writerInfoObj.ToString();
                    try
                    {
                        // A row is written only when the file already exists. It goes through
                        // MainWindowVM.Splitwriter, which this method neither opens nor flushes.
                        if (File.Exists(path))
                        {
                            // Columns are written in a fixed order, joined with the COMMA
                            // constant, with no quoting or escaping of values.
                            MainWindowVM.Splitwriter.Write(model.MemberName + Constants.COMMA + model.TraderName + Constants.COMMA + model.BuyOrSell + Constants.COMMA +
                            model.ScripID + Constants.COMMA + model.ConditionPrice + Constants.COMMA + model.SplitQuantity + Constants.COMMA +
                            model.RequestType + Constants.COMMA + model.InstructionStatusDescription + Constants.COMMA + model.SplitDeletedQuantity.ToString() + Constants.COMMA +
                            model.Account + Constants.COMMA + model.PriceCondition.ToString() + Constants.COMMA +
                            model.MemberID.ToString() + Constants.COMMA + model.TraderID.ToString() + Constants.COMMA +
                            model.LastUpdated + Constants.COMMA + model.SplitInstructionID.ToString() + Constants.COMMA +
                            model.ParentInstructionID.ToString() + Constants.COMMA + model.StartTime + Constants.COMMA +
                            model.EndTime + Constants.COMMA + model.Duration + Constants.COMMA +
                            model.Interval + Constants.COMMA + model.MaxVolume + Constants.COMMA +
                            model.Instruction + Constants.COMMA + model.InstructionType.ToString() + Constants.COMMA +
                            model.Retention.ToString() + Constants.COMMA + model.DisclosedQuantity + Constants.COMMA +
                            model.ScripCode + Constants.COMMA + model.DisplayCreatedMemberBy + Constants.COMMA +
                            model.DisplayCreatedTraderBy + Constants.COMMA + model.DisplayUpdatedMemberBy + Constants.COMMA +
                            model.DisplayUpdatedTraderBy + Constants.COMMA + model.OnBehalfDealer + Constants.COMMA +
                            model.FirstTradeTime + Constants.COMMA + model.LastTradeTime + Constants.COMMA +
                            model.ISIN.ToString() + Constants.COMMA + model.RejectionReason);

                            // The writer's own NewLine string ends the row.
                            MainWindowVM.Splitwriter.Write(MainWindowVM.Splitwriter.NewLine);
                        }
                    }
                    catch (IOException IOEx)
                    {
                        // Only IOException is caught and logged; any other exception leaves the
                        // loop and skips the remaining records.
                        ExceptionUtility.LogError(IOEx, -1, "MemoryManager.cs -> AddOrUpdateSplitMemory()");
                    }
                    finally
                    { 
                    }
                }
            }
        }

        static void AddOrUpdateSplitMemory(MainInstructionModel model)
        {
        }        
    }

}
