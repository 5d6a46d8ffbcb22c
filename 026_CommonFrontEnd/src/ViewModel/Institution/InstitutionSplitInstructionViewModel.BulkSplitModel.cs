/*
 * Turns one SplitBulkChangeModel row from a bulk split edit into a MainInstructionModel ready to
 * send as an update request. Row values such as price condition, quantity, account and
 * member/trader are copied directly. Timing and volume settings are read from the stored split in
 * MainWindowVM.GetInstance.SplitInstructionMemory. Audit and display names are resolved from
 * DealerMemory or TraderMemory, depending on terminal type and the user's role in GETInstance. On
 * an institution terminal, a row whose broker is empanelled but not active shows a message box and
 * yields null instead of a model.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using System;
using CommonFrontEnd.SharedMemories;
using System.Linq;
using System.Windows;
using static MarketWatch.Shared.SessionData;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// Fills the model in a fixed order: row fields, then stored split settings, then ISIN,
        /// then end time and volume. After that come remarks and the AUD flag, terminal-specific
        /// member/dealer fields, role-specific audit fields, and finally market volume and
        /// modified-value fields. Callers must handle a null return, which happens only in the
        /// suspended-broker check. Several lookups index SplitInstructionMemory,
        /// ParentInstructionMemory, InstructionMemory or DealerMemory without a ContainsKey guard,
        /// so the referenced IDs must already be loaded there.
        /// </summary>
        public MainInstructionModel CreateBulkSplitInstructionModel(SplitBulkChangeModel Split)
        {
            var Split1 = Split;
            MainInstructionModel MainInstructionObj = new MainInstructionModel();

            MainInstructionObj.ParentInstructionID = Split1.ParentInstructionID;
            MainInstructionObj.SplitInstructionID =Split1.SplitInstructionId;
            MainInstructionObj.BuyOrSell = Split1.BuyOrSell;
            MainInstructionObj.IsBulkSplit = true;
            if (GETInstance.IsInstTerminal)
            {
                // Institution terminals take the price from the stored parent instruction, so
                // ParentInstructionID must be a key of ParentInstructionMemory.
                MainInstructionObj.Price = MainWindowVM.GetInstance.ParentInstructionMemory[MainInstructionObj.ParentInstructionID].Price;
            }
            else
            {
                // Other terminals format the row's condition price with at most two decimals and
                // no trailing zeros. For example, "101.456" becomes "101.46", "101.50" becomes
                // "101.5" and "100" becomes "100".
                MainInstructionObj.Price = String.Format("{0:0.##}",Convert.ToDouble(Split1.ConditionPrice));
            }
            MainInstructionObj.ScripID = Split1.ScripID;
            MainInstructionObj.ScripCode = Split1.ScripCode;
            // The start/end-time flags, duration, interval and max-volume settings are not taken
            // from the row. They come from the stored split, keyed by SplitInstructionID, so a
            // bulk edit keeps the split's existing schedule.
            MainInstructionObj.IsStartTime = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].IsStartTime;
            MainInstructionObj.StartTime = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].StartTime;
            MainInstructionObj.IsEndTimeEOD = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].IsEndTimeEOD;
            MainInstructionObj.IsEndTimeCustom = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].IsEndTimeCustom;
            // The ISIN source depends on the scrip code. If the code, parsed as an int, is in the
            // ZALVITRO master dictionary, the ZALVITRO equity segment is used; otherwise the NSE
            // NEquity segment is used. A non-numeric ScripCode fails in Convert here.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(MainInstructionObj.ScripCode)))
            {
                MainInstructionObj.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(MainInstructionObj.ScripCode), Enumerations.Exchange.ZALVITRO.ToString(), Enumerations.Segment.Equity.ToString());
            }
            else
            {
                MainInstructionObj.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(MainInstructionObj.ScripCode), Enumerations.Exchange.NSE.ToString(), Enumerations.Segment.NEquity.ToString());
            }

            // EndTime is chosen with EOD taking priority. IsEndTimeEOD gives the fixed EOD time
            // constant, IsEndTimeCustom gives the stored split's EndTime, and neither flag gives
            // an empty string.
            if (MainInstructionObj.IsEndTimeEOD)
            {
                MainInstructionObj.EndTime = ConstantMessages.EODTime;
            }
            else if (MainInstructionObj.IsEndTimeCustom)
            {
                MainInstructionObj.EndTime = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].EndTime;
            }
            else
            {
                MainInstructionObj.EndTime = string.Empty;
            }
            MainInstructionObj.Duration = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].Duration;
            MainInstructionObj.Interval = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].Interval;
            MainInstructionObj.IsMaxVolume = MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].IsMaxVolume;
            // When the stored split has IsMaxVolume set, the MaxVolume constant replaces the
            // stored numeric MaxVolume.
            MainInstructionObj.MaxVolume = MainInstructionObj.IsMaxVolume ? ConstantMessages.MaxVolume : MainWindowVM.GetInstance.SplitInstructionMemory[MainInstructionObj.SplitInstructionID].MaxVolume;
            MainInstructionObj.PriceCondition = Split1.PriceCondition;
            MainInstructionObj.ConditionPrice = Split1.ConditionPrice;
            MainInstructionObj.Account = Split1.Account;
            MainInstructionObj.Retention = Split1.Retention;
            MainInstructionObj.InstructionType = Split1.InstructionType;
            MainInstructionObj.SplitQuantity = Split1.Quantity;
            // A blank or whitespace-only disclosed quantity is normalised to an empty string.
            // Otherwise the row's value is kept unchanged.
            MainInstructionObj.DisclosedQuantity = string.IsNullOrWhiteSpace(Split1.DisclosedQuantity) ? string.Empty : Split1.DisclosedQuantity;
            MainInstructionObj.SplitIncreamentalQuantity = 0;

            MemberTraderListFromMemberTraderName();
            // IsCopyParentInstruction is view-model state, so its current value at call time
            // decides the flag for every row built.
            MainInstructionObj.IsGetParentInstruction = IsCopyParentInstruction;
            MainInstructionObj.Instruction = Split1.Remarks;
            MainInstructionObj.InternalRemarksForSplit = Split1.InternalRemarksForSplit;
            // The AUD flag is set to update here, and the same value is written to the shared
            // SharedModels.SplitAUD. All later branches on AUDFlag read this value.
            MainInstructionObj.AUDFlag = ConstantMessages.AUD_Update;
            SharedModels.SplitAUD = MainInstructionObj.AUDFlag;
            if (GETInstance.IsInstTerminal)       // TerminalType is Inst/Dealer
            {
                // Institution terminals check the row's broker against BrokerEmpanelmentMemory
                // using the first entry whose BrokerId matches MemberID. If no entry is found, or
                // the memory is null, the check is skipped and building continues.
                if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(a => a.BrokerId == Split1.MemberID).FirstOrDefault() != null)
                {
                    var partDetail = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(a => a.BrokerId == Split1.MemberID).FirstOrDefault();
                    if (partDetail != null && partDetail.EmpaneledBrokerStatus != (short)EmpaneledBrokerStatus.Active)
                    {
                        // A matching broker whose status is anything other than Active stops the
                        // build. The SplitToSusBroker message is shown and null is returned, so no
                        // request is produced for this row.
                        MessageBox.Show(SplitToSusBroker, ConstantMessages.DisabledExecutionTitle, MessageBoxButton.OK);
                        return null;
                    }
                }

                MainInstructionObj.MemberID = Split1.MemberID;
                MainInstructionObj.TraderID = Split1.TraderID;
                MainInstructionObj.MemberName = Split1.MemberName;
                MainInstructionObj.TraderName = Split1.TraderName;
                // BoltMember/BoltTrader mirror the row's member and trader. The switch below sets
                // TraderID and BoltTrader to -1 on delete, and keeps the row's TraderID on add or
                // update.
                MainInstructionObj.BoltMember = Split1.MemberID;
                MainInstructionObj.BoltTrader = Split1.TraderID;
                switch (MainInstructionObj.AUDFlag)
                {
                    case ConstantMessages.AUD_Delete:
                        MainInstructionObj.TraderID = -1;
                        MainInstructionObj.BoltTrader = -1;
                        break;
                    case ConstantMessages.AUD_Add:
                    case ConstantMessages.AUD_Update:
                        MainInstructionObj.TraderID = Split1.TraderID;
                        MainInstructionObj.BoltTrader = Split1.TraderID;
                        break;
                }
                MainInstructionObj.UserId = GETInstance.InstId;
                // UserInstId is copied only when the parent is in ParentInstructionMemory;
                // otherwise it keeps the model's default.
                if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(MainInstructionObj.ParentInstructionID))
                {
                    MainInstructionObj.UserInstId = MainWindowVM.GetInstance.ParentInstructionMemory[MainInstructionObj.ParentInstructionID].UserInstId;
                }
                MainInstructionObj.InstMember = GETInstance.InstId;
                // The status is Reviewed whether or not SplitInstructionIdentifier is blank.
                // InstructionStatusDescription is derived from it after this block.
                MainInstructionObj.InstructionStatus = (!string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? InstructionStatus.Reviewed : InstructionStatus.Reviewed);
                // On update, the dealer stays the one stored on the existing split, so editing
                // does not reassign it. Otherwise the current login's DealerId is used, and the
                // status description is requested for ID 0.
                if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Update)
                {
                    MainInstructionObj.DealerId = MainWindowVM.GetInstance.SplitInstructionMemory[Split1.SplitInstructionId].InstTrader;
                    MainInstructionObj.InstTrader = MainWindowVM.GetInstance.SplitInstructionMemory[Split1.SplitInstructionId].InstTrader;
                    MainInstructionObj.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(Split1.SplitInstructionId);
                }
                else
                {
                    MainInstructionObj.DealerId = Convert.ToInt32(GETInstance.DealerId);
                    MainInstructionObj.InstTrader = Convert.ToInt32(GETInstance.DealerId);
                    MainInstructionObj.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(0);
                }
            }
            // These fields are set for every terminal and role. RequestType is derived from the
            // AUD flag, and CopyParentInst turns the boolean into the Yes/No constants.
            MainInstructionObj.InstructionStatusDescription = MainInstructionObj.InstructionStatus.GetEnumDescription();
            MainInstructionObj.CopyParentInst = MainInstructionObj.IsGetParentInstruction ? ConstantMessages.Yes : ConstantMessages.No;
            MainInstructionObj.RequestType = CommonFunctions.GetAUDDetails(MainInstructionObj.AUDFlag);
            MainInstructionObj.IsManualInstruction = ConstantMessages.No;
            MainInstructionObj.IsOnlineUMS = ConstantMessages.Yes;
            MainInstructionObj.IsDeleted = false;
            if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Delete)
                MainInstructionObj.LastUpdated = string.Empty;
            else
            {
                // LastUpdated comes from a different store depending on the terminal. Institution
                // terminals read SplitInstructionMemory; other terminals read InstructionMemory
                // with the same split ID, so that entry must exist there.
                if(GETInstance.IsInstTerminal)
                    MainInstructionObj.LastUpdated = MainWindowVM.GetInstance.SplitInstructionMemory[Split1.SplitInstructionId].LastUpdated;
                else
                    MainInstructionObj.LastUpdated = MainWindowVM.GetInstance.InstructionMemory[Split1.SplitInstructionId].LastUpdated;
            }
            if (GETInstance.NewRole == ConstantMessages.DealerRole)
            {
                if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Delete)
                {
                    MainInstructionObj.FundManagerId = GETInstance.DealerId;
                    var fmIdentifier = SelectedFundManager != null ? SelectedFundManager.DealerIdentifier : 0;
                    // DealerMemory keys combine institution and dealer as InstId * 10000 +
                    // DealerId. For example, InstId 12 and DealerId 345 give key 120345. The
                    // dealer ID must stay below 10000 for keys not to collide.
                    int fmIdenitfierForMemoryCheck = GETInstance.InstId * 10000 + GETInstance.DealerId;
                    MainInstructionObj.CreatedMemberBy = GETInstance.InstId;
                    MainInstructionObj.CreatedTraderBy = GETInstance.DealerId;
                    MainInstructionObj.UpdatedMemberBy = GETInstance.InstId;
                    MainInstructionObj.UpdatedTraderBy = GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(fmIdenitfierForMemoryCheck))
                    {
                        MainInstructionObj.FundManagerName = MainWindowVM.GetInstance.DealerMemory[fmIdenitfierForMemoryCheck].DealerName;
                        MainInstructionObj.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[fmIdenitfierForMemoryCheck].ShortName;
                        MainInstructionObj.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[fmIdenitfierForMemoryCheck].DealerName;
                        MainInstructionObj.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[fmIdenitfierForMemoryCheck].ShortName;
                        MainInstructionObj.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[fmIdenitfierForMemoryCheck].DealerName;
                        MainInstructionObj.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[fmIdenitfierForMemoryCheck].ShortName;
                    }
                }
                else
                {
                    // For dealers on non-delete requests, the creator and fund manager are kept
                    // from the stored split, while the updater is the current login. Names are
                    // resolved only for keys present in DealerMemory.
                    var split = MainWindowVM.GetInstance.SplitInstructionMemory[Split1.SplitInstructionId];
                    var MyDealerId = GETInstance.InstId * 10000 + GETInstance.DealerId;

                    MainInstructionObj.FundManagerId = split.FundManagerId;
                    MainInstructionObj.CreatedMemberBy = split.CreatedMemberBy;
                    MainInstructionObj.CreatedTraderBy = split.CreatedTraderBy;
                    MainInstructionObj.UpdatedMemberBy = GETInstance.InstId;
                    MainInstructionObj.UpdatedTraderBy = GETInstance.DealerId;

                    // The fund manager's name is looked up under the current institution, using
                    // InstId * 10000 + FundManagerId, not the split's creator institution.
                    int MemFMDealerId = GETInstance.InstId * 10000 + split.FundManagerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(MemFMDealerId))
                    {
                        MainInstructionObj.FundManagerName = MainWindowVM.GetInstance.DealerMemory[MemFMDealerId].DealerName;
                    }

                    // The creator key is built from the split's own CreatedMemberBy and
                    // CreatedTraderBy. That creator's dealer name also becomes OnBehalfDealer.
                    var CreatedMemberTraderObj = split.CreatedMemberBy * 10000 + split.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(CreatedMemberTraderObj))
                    {
                        MainInstructionObj.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObj].ShortName;
                        MainInstructionObj.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObj].DealerName;
                        MainInstructionObj.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObj].DealerName;
                    }

                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(MyDealerId))
                    {
                        MainInstructionObj.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[MyDealerId].ShortName;
                        MainInstructionObj.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[MyDealerId].DealerName;
                    }
                }
            }
            else if (GETInstance.NewRole == ConstantMessages.BranchManagerRole || GETInstance.NewRole == Common.ConstantMessages.ChiefDealer)
            {
                if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Delete)
                {
                    // On delete with no fund manager selected, FundManagerId is -1 and the name is
                    // empty. With a selection, the ID and name are taken from DealerMemory only if
                    // its identifier is a key there.
                    if (SelectedFundManager == null)
                    {
                        MainInstructionObj.FundManagerId = -1;
                        MainInstructionObj.FundManagerName = string.Empty;
                    }
                    else
                    {
                        var fmIdentifier = SelectedFundManager.DealerIdentifier;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(fmIdentifier))
                        {
                            MainInstructionObj.FundManagerId = MainWindowVM.GetInstance.DealerMemory[fmIdentifier].DealerTraderId;
                            MainInstructionObj.FundManagerName = MainWindowVM.GetInstance.DealerMemory[fmIdentifier].DealerName;
                        }
                    }
                    MainInstructionObj.CreatedMemberBy = GETInstance.InstId;
                    MainInstructionObj.CreatedTraderBy = GETInstance.DealerId;
                    MainInstructionObj.UpdatedMemberBy = GETInstance.InstId;
                    MainInstructionObj.UpdatedTraderBy = GETInstance.DealerId;

                    var CreatedMemberTraderObject = GETInstance.InstId * 10000 + GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(CreatedMemberTraderObject))
                    {
                        MainInstructionObj.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObject].ShortName;
                        MainInstructionObj.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObject].DealerName;
                        MainInstructionObj.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObject].ShortName;
                        MainInstructionObj.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObject].DealerName;
                        MainInstructionObj.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[CreatedMemberTraderObject].DealerName;
                    }
                }
                else
                {
                    // Branch managers and chief dealers copy the fund manager and creator display
                    // names straight from the stored split. The updater names come from
                    // DealerMemory under this login's combined key, with no ContainsKey guard, so
                    // that key must exist.
                    var split = MainWindowVM.GetInstance.SplitInstructionMemory[Split1.SplitInstructionId];
                    var MyDealerId = GETInstance.InstId * 10000 + GETInstance.DealerId;

                    MainInstructionObj.FundManagerId = split.FundManagerId;
                    MainInstructionObj.CreatedMemberBy = split.CreatedMemberBy;
                    MainInstructionObj.CreatedTraderBy = split.CreatedTraderBy;
                    MainInstructionObj.UpdatedMemberBy = GETInstance.InstId;
                    MainInstructionObj.UpdatedTraderBy = GETInstance.DealerId;

                    MainInstructionObj.FundManagerName = split.FundManagerName;
                    MainInstructionObj.DisplayCreatedMemberBy = split.DisplayCreatedMemberBy;
                    MainInstructionObj.DisplayCreatedTraderBy = split.DisplayCreatedTraderBy;
                    // OnBehalfDealer reuses the creator's trader display name from the split.
                    MainInstructionObj.OnBehalfDealer = split.DisplayCreatedTraderBy;
                    MainInstructionObj.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[MyDealerId].ShortName;
                    MainInstructionObj.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[MyDealerId].DealerName;
                }
            }
            else
            {
                // Non-dealer, non-manager logins, such as member terminals, take their identity
                // from GETInstance.MemberId/TraderId, converted to int, instead of
                // InstId/DealerId.
                if (MainInstructionObj.AUDFlag == Common.ConstantMessages.AUD_Delete)
                {
                    if (SelectedFundManager == null)
                    {
                        MainInstructionObj.FundManagerId = -1;
                        MainInstructionObj.FundManagerName = String.Empty;
                    }
                    else
                    {
                        var fmIdentifier = SelectedFundManager.DealerIdentifier;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(fmIdentifier))
                        {
                            MainInstructionObj.FundManagerId = MainWindowVM.GetInstance.DealerMemory[fmIdentifier].DealerTraderId;
                            MainInstructionObj.FundManagerName = MainWindowVM.GetInstance.DealerMemory[fmIdentifier].DealerName;
                        }
                    }

                    MainInstructionObj.CreatedMemberBy = Convert.ToInt32(GETInstance.MemberId);
                    MainInstructionObj.CreatedTraderBy = Convert.ToInt32(GETInstance.TraderId);
                    MainInstructionObj.UpdatedMemberBy = Convert.ToInt32(GETInstance.MemberId);
                    MainInstructionObj.UpdatedTraderBy = Convert.ToInt32(GETInstance.TraderId);
                    // The institution short name and on-behalf dealer are set only when a member
                    // trader is selected in the view model.
                    if (SelectedMemberTrader != null)
                    {
                        MainInstructionObj.InstShortName = SelectedMemberTrader.ShortName;
                        MainInstructionObj.OnBehalfDealer = SelectedMemberTrader.DealerName;
                    }

                    // TraderMemory uses a different multiplier from DealerMemory: MemberId *
                    // 100000 + TraderId. For example, member 7 and trader 21 give key 700021.
                    var CreatedMemberTraderObject = Convert.ToInt32(GETInstance.MemberId) * 100000 + Convert.ToInt32(GETInstance.TraderId);
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(CreatedMemberTraderObject))
                    {
                        MainInstructionObj.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[CreatedMemberTraderObject].ShortName;
                        MainInstructionObj.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[CreatedMemberTraderObject].DealerName;
                        MainInstructionObj.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[CreatedMemberTraderObject].ShortName;
                        MainInstructionObj.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[CreatedMemberTraderObject].DealerName;
                    }
                }
                else
                {
                    // Only updates copy the row quantity into Quantity; SplitQuantity was already
                    // set from the same row value earlier.
                    if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Update)
                    {
                        MainInstructionObj.Quantity = Split1.Quantity;
                    }
                    // The existing instruction in InstructionMemory supplies the fund manager and
                    // creator fields. The current login is recorded as the updater.
                    var Instruction = MainWindowVM.GetInstance.InstructionMemory[Split1.SplitInstructionId];
                    var MyTraderId = Convert.ToInt32(GETInstance.MemberId) * 100000 + Convert.ToInt32(GETInstance.TraderId);

                    MainInstructionObj.FundManagerId = Instruction.FundManagerId;
                    MainInstructionObj.CreatedMemberBy = Instruction.CreatedMemberBy;
                    MainInstructionObj.CreatedTraderBy = Instruction.CreatedTraderBy;
                    MainInstructionObj.UpdatedMemberBy = Convert.ToInt32(GETInstance.MemberId);
                    MainInstructionObj.UpdatedTraderBy = Convert.ToInt32(GETInstance.TraderId);

                    MainInstructionObj.FundManagerName = Instruction.FundManagerName;
                    MainInstructionObj.DisplayCreatedMemberBy = Instruction.DisplayCreatedMemberBy;
                    MainInstructionObj.DisplayCreatedTraderBy = Instruction.DisplayCreatedTraderBy;
                    // Updater names are filled only when TraderMemory holds this login's combined
                    // key; otherwise they keep their defaults.
                    if (MainWindowVM.GetInstance.TraderMemory.Count > 0 && MainWindowVM.GetInstance.TraderMemory.ContainsKey(MyTraderId))
                    {
                        MainInstructionObj.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[MyTraderId].ShortName;
                        MainInstructionObj.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[MyTraderId].DealerName;
                    }
                    // OnBehalfDealer is looked up in DealerMemory using the instruction's
                    // InstMember * 10000 + InstDealer, with no ContainsKey guard. That dealer must
                    // be present.
                    var instmemberdealer = Instruction.InstMember * 10000 + Instruction.InstDealer;
                    MainInstructionObj.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[instmemberdealer].DealerName;
                }
            }
           
            // Market volume snapshots are taken only for delete requests with a non-empty scrip
            // code. The exchange is found from the scrip code, and the comparisons use the
            // upper-cased enum names.
            if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Delete)
            {
                if (!string.IsNullOrEmpty(MainInstructionObj.ScripCode))
                {
                    string inputType = CommonFunctions.GetExchangeFromScripcode(Convert.ToInt64(MainInstructionObj.ScripCode));
                    if (!string.IsNullOrEmpty(inputType))
                    {
                        if (inputType == Enumerations.Exchange.ZALVITRO.ToString().ToUpper())
                        {
                            MainInstructionObj.MktVolZALVITRO_First = CommonFunctions.GetMktVolBasedonScripcode(MainInstructionObj.ScripCode);
                        }
                        else if (inputType == Enumerations.Exchange.NSE.ToString().ToUpper())
                        {
                            MainInstructionObj.MktVolNSE_First = CommonFunctions.GetMktVolBasedonScripcode(MainInstructionObj.ScripCode);
                        }
                        else
                        {
                            // For any exchange result other than ZALVITRO or NSE, both volumes are
                            // captured. The NSE one uses the NSE scrip code mapped from the
                            // ZALVITRO code, which is Item1 of the returned tuple.
                            MainInstructionObj.MktVolZALVITRO_First = CommonFunctions.GetMktVolBasedonScripcode(MainInstructionObj.ScripCode);
                            string ModifiedCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(MainInstructionObj.ScripCode)).Item1.ToString();
                            MainInstructionObj.MktVolNSE_First = CommonFunctions.GetMktVolBasedonScripcode(ModifiedCode);
                        }
                    }
                }
            }
            // Both modified fields start empty on every call. On update, only
            // ModifiedConditionPrice is then filled with the condition price;
            // ModifiedSplitQuantity stays empty.
            MainInstructionObj.ModifiedConditionPrice = string.Empty;
            MainInstructionObj.ModifiedSplitQuantity = string.Empty;

            if (MainInstructionObj.AUDFlag == ConstantMessages.AUD_Update)
            {
                    MainInstructionObj.ModifiedConditionPrice = MainInstructionObj.ConditionPrice;
            }
            return MainInstructionObj;
        }
    }
}
