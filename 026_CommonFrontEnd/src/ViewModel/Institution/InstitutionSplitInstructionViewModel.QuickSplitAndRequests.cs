/*
 * Builds quick-split instructions for the institution split screen and sends split and parent
 * instruction requests. CreateQuickSplitInstructionModel fills a MainInstructionModel from a
 * ParentQuickSplitModel, the parent cached in MainWindowVM.ParentInstructionMemory, the selected
 * member trader and the login session. It branches on whether the session is an institution
 * terminal and on the user's role, and returns null when the chosen broker's empanelment status is
 * not 1. SendETI4032 takes the split quantity off the cached parent's pending quantity through
 * UpdateParentQtyFromSplitActionSplit, then passes the model to the shared
 * INSTAuthenticationProcessor. SendETI4031 sends a parent instruction through the same processor,
 * and both send methods first clear IsSplitInstructionSubmited and disable quick split.
 */
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Common;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View.Institution;
using MarketWatch;


/*
 * CommonFrontEnd.ViewModel.Institution.InstitutionSplitInstructionViewModel
 * ## Description : This File is used to handling all type of UI operation in the UI level, when Institution come to Split their huge order in the scripwise, in this UI there are many tabs are there, which can specially used for Intitution to split the instruction parentially till the end time.
 */
namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using VarFinder = MarketWatch.Shared.SessionData;
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// Turns one quick-split row into a full split instruction. The parent is read from
        /// ParentInstructionMemory by ParentInstructionID, mostly without a key check, so the
        /// parent must already be cached. The result is returned for the caller to send, for
        /// example through SendETI4032. Null is returned only when the selected broker is found in
        /// BrokerEmpanelmentMemory with a status other than 1.
        /// </summary>
        public MainInstructionModel CreateQuickSplitInstructionModel(ParentQuickSplitModel Split)
        {
            #region WhenUserGettingInstructionFromParent
            // A split ID of 0 marks a split the server has not yet numbered. The parent ID ties it
            // back to the cached parent.
            MainInstructionModel objSplitData = new MainInstructionModel();
            objSplitData.ParentInstructionID = Split.ParentInstructionID;
            objSplitData.SplitInstructionID = 0;
            objSplitData.BuyOrSell = Split.BuyOrSell;
            // On an institution terminal the price is copied from the cached parent as is.
            // Elsewhere it is this view model's ConditionPrice, parsed as a double and reformatted
            // with LimitValueFormat, so a non-numeric ConditionPrice throws here.
            if (VarFinder.GETInstance.IsInstTerminal)
                objSplitData.Price = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].Price;
            else
                objSplitData.Price = string.Format(ConstantMessages.LimitValueFormat, Convert.ToDouble(ConditionPrice));
            objSplitData.ScripID = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].ScripID;
            objSplitData.ScripCode = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].ScripCode;
            // A quick split starts at once with the INSTITUTIONRIGHT start value and has no end
            // time. EndTime, Duration and Interval are left empty further down.
            objSplitData.IsStartTime = true;
            objSplitData.StartTime = ConstantMessages.INSTITUTIONRIGHT;
            objSplitData.IsEndTimeEOD = false;
            objSplitData.IsEndTimeCustom = false;
            objSplitData.IsParentQuickSplit = true;
            // A scrip code listed in the ZALVITRO master file is looked up on ZALVITRO equity, and anything
            // else on NSE equity. Convert.ToInt32 throws on an empty or non-numeric scrip code.
            if (SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].ScripCode)))
                objSplitData.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].ScripCode), Enumerations.Exchange.ZALVITRO.ToString(), Enumerations.Segment.Equity.ToString());
            else
                objSplitData.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].ScripCode), Enumerations.Exchange.NSE.ToString(), Enumerations.Segment.NEquity.ToString());
            objSplitData.EndTime = string.Empty;
            objSplitData.Duration = string.Empty;
            objSplitData.Interval = string.Empty;
            // The maximum volume is always the string "100" on this path and does not depend on
            // the parent.
            objSplitData.IsMaxVolume = true;
            objSplitData.MaxVolume = "100";
            objSplitData.PriceCondition = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].PriceCondition;
            // The condition price comes from the split argument and not from the parent. It is
            // formatted in the same way as Price.
            objSplitData.ConditionPrice = String.Format(ConstantMessages.LimitValueFormat, Convert.ToDouble(Split.ConditionPrice));
            objSplitData.Account = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].Account;
            // Quick splits are always end-of-day limit instructions, whatever the parent's own
            // type is.
            objSplitData.Retention = Enumerations.Order.RetType.EOD;
            objSplitData.InstructionType = Enumerations.OrderPriceType.Limit;
            objSplitData.SplitQuantity = Split.Quantity;
            objSplitData.DisclosedQuantity = ConstantMessages.ONE;
            // Zero on a new split, because nothing has been sent before. On an edit it is the new
            // split quantity minus the earlier amount in previousSplitQuantity. For example, 500 now and 300 before
            // gives 200, and only that 200 is later taken off the parent's pending quantity.
            objSplitData.SplitIncreamentalQuantity = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : Convert.ToInt64(SplitQuantity) - previousSplitQuantity;
            // Uses the broker picked on the quick-split parent screen, so QuickSplitParentInstVM
            // must have a SelectedBroker when this runs. SelectedMemberTrader is read only after
            // this call.
            MemberTraderListFromMemberTraderName_SplitBatch(QuickSplitParentInstVM.GetInstance.SelectedBroker.BrokerName);
            objSplitData.IsGetParentInstruction = IsCopyParentInstruction;
            objSplitData.Instruction = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].Remarks;
            objSplitData.InternalRemarksForSplit = string.Empty;
            // The action is fixed to add. It is also copied into MySingleTon.SplitAUD, so shared
            // code sees the action of the split built most recently.
            objSplitData.AUDFlag = ConstantMessages.ADDFLAG;

            MySingleTon.SplitAUD = objSplitData.AUDFlag;

            if (VarFinder.GETInstance.IsInstTerminal)
            {

                // Institution-terminal path. The member side of the split comes from the selected
                // trader, and the institution side comes from the session.
                if (SelectedMemberTrader != null)
                {
                    BrokerEmpanelmentModel brokerSus = null;
                    if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                    {
                        // Matches the empanelment record whose BrokerId equals the trader's
                        // UserMemberId and takes the first match. If the memory is null or has no
                        // match, the status check is skipped and the split goes ahead.
                        brokerSus = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(x => x.BrokerId == SelectedMemberTrader.UserMemberId).FirstOrDefault();
                        if (brokerSus != null)
                        {
                            // Any status other than 1 stops the build. A message is shown, and the
                            // null result must be handled by the caller before anything is sent.
                            if (brokerSus.EmpaneledBrokerStatus != 1)
                            {
                                MessageBox.Show(SplitToSusBroker, ConstantMessages.StatusError, MessageBoxButton.OK);
                                return null;
                            }

                        }
                    }

                    objSplitData.MemberID = SelectedMemberTrader.UserMemberId;
                    objSplitData.TraderID = SelectedMemberTrader.DealerTraderId;
                    objSplitData.MemberName = SelectedMemberTrader.InstituteName;
                    objSplitData.TraderName = SelectedMemberTrader.DealerName;
                    objSplitData.BoltMember = SelectedMemberTrader.UserMemberId;
                    objSplitData.BoltTrader = SelectedMemberTrader.DealerTraderId;
                    // The trader IDs were copied above, but on an add they are replaced with -1,
                    // so only the member is fixed. On an update or delete, the trader saved on the
                    // stored split in SplitInstructionMemory under SelectedSplitInstructionId is
                    // kept.
                    switch (objSplitData.AUDFlag)
                    {
                        case ConstantMessages.ADDFLAG:
                            objSplitData.TraderID = -1;
                            objSplitData.BoltTrader = -1;
                            break;
                        case ConstantMessages.UPDATEFLAG:
                        case ConstantMessages.DELETEFLAG:
                            objSplitData.TraderID = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].TraderID;
                            objSplitData.BoltTrader = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].BoltTrader;
                            break;
                    }
                }
                // The user and the institution member are both the session's InstId. UserInstId is
                // copied only if the parent is still cached.
                objSplitData.UserId = VarFinder.GETInstance.InstId;
                if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(objSplitData.ParentInstructionID))
                {
                    objSplitData.UserInstId = MainWindowVM.GetInstance.ParentInstructionMemory[objSplitData.ParentInstructionID].UserInstId;
                }
                objSplitData.InstMember = VarFinder.GETInstance.InstId;
                objSplitData.InstructionStatus = (Model.Institution.InstructionStatus)(string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : 0);
                // On an update, both DealerId and InstTrader keep the trader stored on the
                // existing split, and the new status is worked out from the split's own ID.
                // Otherwise the session dealer is used and the status is worked out from ID 0.
                if (objSplitData.AUDFlag == ConstantMessages.UPDATEFLAG)
                {
                    objSplitData.DealerId = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].InstTrader;
                    objSplitData.InstTrader = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].InstTrader;
                    objSplitData.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(Convert.ToInt32(SplitInstructionIdentifier));
                }
                else
                {
                    objSplitData.DealerId = Convert.ToInt32(VarFinder.GETInstance.DealerId);
                    objSplitData.InstTrader = Convert.ToInt32(VarFinder.GETInstance.DealerId);
                    objSplitData.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(0);
                }

            }
            else
            {
                // Member-terminal path, the mirror of the branch above. The institution fields
                // come from the selected trader and the member and trader IDs from the session.
                // The status is set to Accepted at once rather than being derived.
                if (SelectedMemberTrader != null)
                {
                    objSplitData.MemberName = SelectedMemberTrader.InstituteName;
                    objSplitData.TraderName = SelectedMemberTrader.DealerName;
                    objSplitData.UserId = SelectedMemberTrader.UserMemberId;
                    objSplitData.DealerId = SelectedMemberTrader.DealerTraderId;
                    objSplitData.InstMember = SelectedMemberTrader.UserMemberId;
                    objSplitData.InstTrader = SelectedMemberTrader.DealerTraderId;
                    objSplitData.InstDealer = SelectedMemberTrader.DealerTraderId;
                }
                objSplitData.MemberID = Convert.ToInt32(VarFinder.GETInstance.MemberId);
                objSplitData.TraderID = Convert.ToInt32(VarFinder.GETInstance.TraderId);
                objSplitData.BoltMember = Convert.ToInt32(VarFinder.GETInstance.MemberId);
                objSplitData.BoltTrader = Convert.ToInt32(VarFinder.GETInstance.TraderId);
                objSplitData.InstructionStatus = Model.Institution.InstructionStatus.Accepted;
                objSplitData.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Model.Institution.InstructionStatus.Accepted);
            }

            // The description follows whichever status the branch above chose, so both must stay
            // in step.
            objSplitData.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(objSplitData.InstructionStatus);
            // True only when a trader is selected and its DealerTraderId is 0 or 200. For example,
            // 200 gives true, 201 gives false, and no selected trader gives false.
            objSplitData.IsAdminInstruction = SelectedMemberTrader != null && (SelectedMemberTrader.DealerTraderId == 0 || SelectedMemberTrader.DealerTraderId == 200);
            // Copies the boolean into the ONE or ZERO constant that the request expects.
            objSplitData.CopyParentInst = objSplitData.IsGetParentInstruction ? ConstantMessages.ONE : ConstantMessages.ZERO;
            objSplitData.RequestType = CommonFunctions.GetAUDDetails(objSplitData.AUDFlag);
            objSplitData.IsManualInstruction = ConstantMessages.ZERO;
            objSplitData.IsOnlineUMS = ConstantMessages.ONE;
            objSplitData.IsDeleted = false;
            // An add carries no timestamp. An update or delete reads the stored timestamp under
            // SelectedSplitInstructionId, from SplitInstructionMemory on an institution terminal
            // and from InstructionMemory elsewhere.
            if (objSplitData.AUDFlag == ConstantMessages.ADDFLAG)
            {
                objSplitData.LastUpdated = string.Empty;
            }
            else
            {
                if (VarFinder.GETInstance.IsInstTerminal)
                    objSplitData.LastUpdated = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].LastUpdated;
                else
                    objSplitData.LastUpdated = MainWindowVM.GetInstance.InstructionMemory[SelectedSplitInstructionId].LastUpdated;
            }
            // Fills the fund-manager and audit fields (created and updated member and trader, with
            // their display names) according to the session role.
            if (VarFinder.GETInstance.NewRole == ConstantMessages.FundManager)
            {
                if (objSplitData.AUDFlag == ConstantMessages.ADDFLAG)
                {
                    objSplitData.FundManagerId = VarFinder.GETInstance.DealerId;
                    // This value is only read and never used later; it is 0 when no fund
                    // manager is selected.
                    int CreatedByIdentifier = SelectedFundManager != null ? SelectedFundManager.DealerIdentifier : 0;
                    // Dealer keys join the institution and the dealer as InstId * 10000 +
                    // DealerId. For example, InstId 12 and DealerId 345 give 120345, so a dealer
                    // ID must stay below 10000 to keep the keys distinct.
                    int CurrentFundManagerIdentifier = VarFinder.GETInstance.InstId * 10000 + VarFinder.GETInstance.DealerId;
                    objSplitData.CreatedMemberBy = VarFinder.GETInstance.InstId;
                    objSplitData.CreatedTraderBy = VarFinder.GETInstance.DealerId;
                    objSplitData.UpdatedMemberBy = VarFinder.GETInstance.InstId;
                    objSplitData.UpdatedTraderBy = VarFinder.GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(CurrentFundManagerIdentifier))
                    {
                        objSplitData.FundManagerName = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].DealerName;
                        objSplitData.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].ShortName;
                        objSplitData.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].DealerName;
                        objSplitData.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].ShortName;
                        objSplitData.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].DealerName;
                        objSplitData.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].ShortName;


                    }
                }
                else
                {
                    // When a fund manager edits, the creator and the fund manager stay as stored
                    // on the existing split. Only the updated-by fields take the current user.
                    var SelectedSplitInstruction = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId];
                    var CurrentFundManagerIdentifier = VarFinder.GETInstance.InstId * 10000 + VarFinder.GETInstance.DealerId;
                    objSplitData.FundManagerId = SelectedSplitInstruction.FundManagerId;
                    objSplitData.CreatedMemberBy = SelectedSplitInstruction.CreatedMemberBy;
                    objSplitData.CreatedTraderBy = SelectedSplitInstruction.CreatedTraderBy;
                    objSplitData.UpdatedMemberBy = VarFinder.GETInstance.InstId;
                    objSplitData.UpdatedTraderBy = VarFinder.GETInstance.DealerId;

                    // The fund manager's name is found under the current institution joined with
                    // the stored FundManagerId, not under the current dealer.
                    var l1_FundManagerIdentifier = VarFinder.GETInstance.InstId * 10000 + SelectedSplitInstruction.FundManagerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(l1_FundManagerIdentifier))
                    {
                        objSplitData.FundManagerName = MainWindowVM.GetInstance.DealerMemory[l1_FundManagerIdentifier].DealerName;
                    }

                    // The creator's display names are found under the stored creator's own member
                    // and trader pair.
                    var l1_CreatedFundManagerIdentifier = SelectedSplitInstruction.CreatedMemberBy * 10000 + SelectedSplitInstruction.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(l1_CreatedFundManagerIdentifier))
                    {
                        objSplitData.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[l1_CreatedFundManagerIdentifier].ShortName;
                        objSplitData.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[l1_CreatedFundManagerIdentifier].DealerName;

                        objSplitData.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[l1_CreatedFundManagerIdentifier].DealerName;
                    }
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(CurrentFundManagerIdentifier))
                    {
                        objSplitData.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].ShortName;
                        objSplitData.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[CurrentFundManagerIdentifier].DealerName;
                    }
                }
            }
            else if (VarFinder.GETInstance.NewRole == ConstantMessages.ChiefDealer || VarFinder.GETInstance.NewRole == ConstantMessages.ChiefDealer)
            {
                if (objSplitData.AUDFlag == ConstantMessages.ADDFLAG)
                {
                    // No picked fund manager gives ID -1 and an empty name. A picked one's
                    // DealerIdentifier is used directly as the DealerMemory key, and if that key
                    // is missing both fields stay unset.
                    if (SelectedFundManager == null)
                    {
                        objSplitData.FundManagerId = -1;
                        objSplitData.FundManagerName = string.Empty;
                    }
                    else
                    {
                        int l1_GetKey = SelectedFundManager.DealerIdentifier;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(l1_GetKey))
                        {
                            objSplitData.FundManagerId = MainWindowVM.GetInstance.DealerMemory[l1_GetKey].DealerTraderId;
                            objSplitData.FundManagerName = MainWindowVM.GetInstance.DealerMemory[l1_GetKey].DealerName;
                        }
                    }
                    objSplitData.CreatedMemberBy = VarFinder.GETInstance.InstId;
                    objSplitData.CreatedTraderBy = VarFinder.GETInstance.DealerId;
                    objSplitData.UpdatedMemberBy = VarFinder.GETInstance.InstId;
                    objSplitData.UpdatedTraderBy = VarFinder.GETInstance.DealerId;

                    // The creator and updater display names all come from the current user's own
                    // dealer entry.
                    var l1_GetCurrentKey = VarFinder.GETInstance.InstId * 10000 + VarFinder.GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(l1_GetCurrentKey))
                    {
                        objSplitData.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[l1_GetCurrentKey].ShortName;
                        objSplitData.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[l1_GetCurrentKey].DealerName;
                        objSplitData.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[l1_GetCurrentKey].ShortName;
                        objSplitData.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[l1_GetCurrentKey].DealerName;
                        objSplitData.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[l1_GetCurrentKey].DealerName;



                    }
                }
                else
                {
                    // On an edit the fund manager and creator display values are copied from the
                    // stored split. The current user's DealerMemory entry is read without a key
                    // check.
                    var SelectedSplitInstruction = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId];
                    var l1_CurrentKey = VarFinder.GETInstance.InstId * 10000 + VarFinder.GETInstance.DealerId;
                    objSplitData.FundManagerId = SelectedSplitInstruction.FundManagerId;
                    objSplitData.CreatedMemberBy = SelectedSplitInstruction.CreatedMemberBy;
                    objSplitData.CreatedTraderBy = SelectedSplitInstruction.CreatedTraderBy;
                    objSplitData.UpdatedMemberBy = VarFinder.GETInstance.InstId;
                    objSplitData.UpdatedTraderBy = VarFinder.GETInstance.DealerId;
                    objSplitData.FundManagerName = SelectedSplitInstruction.FundManagerName;
                    objSplitData.DisplayCreatedMemberBy = SelectedSplitInstruction.DisplayCreatedMemberBy;
                    objSplitData.DisplayCreatedTraderBy = SelectedSplitInstruction.DisplayCreatedTraderBy;
                    objSplitData.OnBehalfDealer = SelectedSplitInstruction.DisplayCreatedTraderBy;
                    objSplitData.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[l1_CurrentKey].ShortName;
                    objSplitData.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[l1_CurrentKey].DealerName;

                }
            }
            else
            {
                // Every other role, including member terminals, takes its audit IDs from the
                // session's MemberId and TraderId.
                if (objSplitData.AUDFlag == ConstantMessages.ADDFLAG)
                {
                    if (SelectedFundManager == null)
                    {
                        objSplitData.FundManagerId = -1;
                        objSplitData.FundManagerName = string.Empty;
                    }
                    else
                    {
                        int l1_GetKey = SelectedFundManager.DealerIdentifier;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(l1_GetKey))
                        {
                            objSplitData.FundManagerId = MainWindowVM.GetInstance.DealerMemory[l1_GetKey].DealerTraderId;
                            objSplitData.FundManagerName = MainWindowVM.GetInstance.DealerMemory[l1_GetKey].DealerName;
                        }
                    }
                    objSplitData.CreatedMemberBy = Convert.ToInt32(VarFinder.GETInstance.MemberId);
                    objSplitData.CreatedTraderBy = Convert.ToInt32(VarFinder.GETInstance.TraderId);
                    objSplitData.UpdatedMemberBy = Convert.ToInt32(VarFinder.GETInstance.MemberId);
                    objSplitData.UpdatedTraderBy = Convert.ToInt32(VarFinder.GETInstance.TraderId);
                    if (SelectedMemberTrader != null)
                    {
                        objSplitData.InstShortName = SelectedMemberTrader.ShortName;
                        objSplitData.OnBehalfDealer = SelectedMemberTrader.DealerName;
                    }

                    // Trader keys use a multiplier of 100000, unlike the 10000 used for dealer
                    // keys. For example, member 612 and trader 7 give 61200007.
                    var l1_GetTraderKey = Convert.ToInt32(VarFinder.GETInstance.MemberId) * 100000 + Convert.ToInt32(VarFinder.GETInstance.TraderId);
                    if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(l1_GetTraderKey))
                    {
                        objSplitData.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[l1_GetTraderKey].ShortName;
                        objSplitData.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[l1_GetTraderKey].DealerName;
                        objSplitData.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[l1_GetTraderKey].ShortName;
                        objSplitData.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[l1_GetTraderKey].DealerName;
                    }

                }
                else
                {
                    // On an update, the total quantity is set to the new split quantity.
                    if (objSplitData.AUDFlag == ConstantMessages.UPDATEFLAG)
                    {
                        objSplitData.Quantity = objSplitData.SplitQuantity;
                    }
                    // Unlike the branches above, this one reads the stored instruction from
                    // InstructionMemory, keyed by SelectedSplitInstructionId.
                    var SelectedInstruction = MainWindowVM.GetInstance.InstructionMemory[SelectedSplitInstructionId];
                    var currentKey = Convert.ToInt32(VarFinder.GETInstance.MemberId) * 100000 + Convert.ToInt32(VarFinder.GETInstance.TraderId);
                    objSplitData.FundManagerId = SelectedInstruction.FundManagerId;
                    objSplitData.CreatedMemberBy = SelectedInstruction.CreatedMemberBy;
                    objSplitData.CreatedTraderBy = SelectedInstruction.CreatedTraderBy;
                    objSplitData.UpdatedMemberBy = Convert.ToInt32(VarFinder.GETInstance.MemberId);
                    objSplitData.UpdatedTraderBy = Convert.ToInt32(VarFinder.GETInstance.TraderId);
                    objSplitData.FundManagerName = SelectedInstruction.FundManagerName;
                    objSplitData.DisplayCreatedMemberBy = SelectedInstruction.DisplayCreatedMemberBy;

                    objSplitData.DisplayCreatedTraderBy = SelectedInstruction.DisplayCreatedTraderBy;
                    if (MainWindowVM.GetInstance.TraderMemory.Count > 0)
                        if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(currentKey))
                        {
                            objSplitData.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[currentKey].ShortName;
                            objSplitData.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[currentKey].DealerName;
                        }

                    // The on-behalf dealer is the stored instruction's institution dealer, keyed
                    // with the 10000 multiplier, and it is read without a key check.
                    var InstKey = SelectedInstruction.InstMember * 10000 + SelectedInstruction.InstDealer;
                    objSplitData.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[InstKey].DealerName; ;
                }
            }

            // Only a new split records market volume at the time it is created. An empty scrip
            // code or an unknown exchange leaves both volume fields unset.
            if (objSplitData.AUDFlag == ConstantMessages.ADDFLAG)
            {
                if (!string.IsNullOrEmpty(objSplitData.ScripCode))
                {
                    // The exchange is compared with the upper-cased enum names. ZALVITRO fills
                    // only the ZALVITRO volume and NSE only the NSE volume. Any other non-empty
                    // value fills both, reading the NSE volume under the code that
                    // GetNSEScripCodeForZALVITROScripCode gives in Item1.
                    string Exchange = CommonFunctions.GetExchangeFromScripcode(Convert.ToInt64(objSplitData.ScripCode));
                    if (!string.IsNullOrEmpty(Exchange))
                    {
                        if (Exchange == Enumerations.Exchange.ZALVITRO.ToString().ToUpper())
                        {
                            objSplitData.MktVolZALVITRO_First = CommonFunctions.GetMktVolBasedonScripcode(objSplitData.ScripCode);
                        }
                        else if (Exchange == Enumerations.Exchange.NSE.ToString().ToUpper())
                        {
                            objSplitData.MktVolNSE_First = CommonFunctions.GetMktVolBasedonScripcode(objSplitData.ScripCode);
                        }
                        else
                        {
                            objSplitData.MktVolZALVITRO_First = CommonFunctions.GetMktVolBasedonScripcode(objSplitData.ScripCode);

                            string nsescripcode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(objSplitData.ScripCode)).Item1.ToString();
                            objSplitData.MktVolNSE_First = CommonFunctions.GetMktVolBasedonScripcode(nsescripcode);
                        }
                    }
                }
            }

            // A new model starts with no pending modification values.
            objSplitData.ModifiedConditionPrice = string.Empty;
            objSplitData.ModifiedSplitQuantity = string.Empty;

            return objSplitData;
            #endregion WhenUserGettingInstructionFromParent
        }


        /// <summary>
        /// Sends a built split as message 4032. The cached parent's pending quantity is lowered
        /// first, so the screen shows the reduced figure before the request is processed.
        /// </summary>
        public void SendETI4032(MainInstructionModel objSplitModel)
        {
            if (instAuthenticationProcessor == null)
            {
                instAuthenticationProcessor = new INSTAuthenticationProcessor();
            }
            #region UpdateParenPendingQty
            // An add takes the whole split quantity off, so a pending 1000 with a split of 400
            // leaves 600. An edit takes off only a positive increment, so a smaller edited split
            // leaves the parent unchanged here. Any other flag does not touch the parent.
            if (objSplitModel.AUDFlag == ConstantMessages.ADDFLAG) //Add
            {
                UpdateParentQtyFromSplitActionSplit(objSplitModel.ParentInstructionID, ConstantMessages.Decrease, objSplitModel.SplitQuantity);
                CommonFunctions.UpdateParentStatusNew(objSplitModel.ParentInstructionID);
            }
            else if (objSplitModel.AUDFlag == ConstantMessages.UPDATEFLAG) // Edit
            {
                if (objSplitModel.SplitIncreamentalQuantity > 0)
                {
                    UpdateParentQtyFromSplitActionSplit(objSplitModel.ParentInstructionID, ConstantMessages.Decrease, objSplitModel.SplitIncreamentalQuantity.ToString());
                    CommonFunctions.UpdateParentStatusNew(objSplitModel.ParentInstructionID);
                }
            }
            #endregion UpdateParenPendingQty
            // The submitted flag is cleared and quick split is disabled before the request goes
            // out, for both message types.
            IsSplitInstructionSubmited = false;
            // Disabling Quick split QuickSplitParentInstVM
            if (QuickSplitParentInstVM._instance != null)
            {
                QuickSplitParentInstVM.GetInstance.ParentQuickSplitEnable = false;
            }
            // The processor is created lazily above and then kept in the field for later sends.
            instAuthenticationProcessor.ProcessInstitueSplitInstructionRequest(objSplitModel);// msgType 4032
        }

        /// <summary>
        /// Sends a parent instruction with the given add, update or delete flag. The cached parent
        /// is not changed here, and the last argument passed to the processor is always false.
        /// </summary>
        public void SendETI4031(ParentInstructionModel objParentModel, string audFlag)
        {

            if (instAuthenticationProcessor == null)
            {
                instAuthenticationProcessor = new INSTAuthenticationProcessor();
            }
            IsSplitInstructionSubmited = false;
            // Disable Quick split
            if (QuickSplitParentInstVM._instance != null)
            {
                QuickSplitParentInstVM.GetInstance.ParentQuickSplitEnable = false;
            }
            instAuthenticationProcessor.ProcessInstitueParentInstructionRequest(objParentModel, audFlag, false);

        }

        /// <summary>
        /// Changes the cached parent's pending quantity in place, using Decrease or Increase. Both
        /// quantities are strings parsed as Int64, so non-numeric text throws. A parent missing
        /// from the cache leaves everything unchanged.
        /// </summary>
        public void UpdateParentQtyFromSplitActionSplit(int ParentInstructionID, string ActiononParent, string ActionQuantity)
        {
            ParentInstructionModel objSelectedParentInstruction = null;
            MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(ParentInstructionID, out objSelectedParentInstruction);
            if (objSelectedParentInstruction != null)
            {

                if (ActiononParent == ConstantMessages.Decrease)
                {
                    // For example, a pending "1000" decreased by "400" is written back as the
                    // string "600".
                    objSelectedParentInstruction.PendingQuantity = (Convert.ToInt64(objSelectedParentInstruction.PendingQuantity) - Convert.ToInt64(ActionQuantity)).ToString();
                }
                else if (ActiononParent == ConstantMessages.Increase)
                {
                    objSelectedParentInstruction.PendingQuantity = (Convert.ToInt64(objSelectedParentInstruction.PendingQuantity) + Convert.ToInt64(ActionQuantity)).ToString();
                }
                // ParentPendingQuantity is refreshed even when the action matched neither Decrease
                // nor Increase.
                ParentPendingQuantity = objSelectedParentInstruction.PendingQuantity;

                // The open parent-instruction window is refreshed only when its selected parent is
                // the one just changed. The IDs are compared as strings.
                if (SelectedParentInstructionId == Convert.ToString(InstitutionParentInstructionViewModel.GetInstance.SelectedParentInstructionId))
                {
                    // Keeps the found window in the mWindow field. It is null when no
                    // InstitutionParentInstructionView is open, and then nothing is pushed.
                    mWindow = Application.Current.Windows.OfType<InstitutionParentInstructionView>().FirstOrDefault();
                    if (mWindow != null)
                    {
                        InstitutionParentInstructionViewModel.GetInstance.SplitQuantity = objSelectedParentInstruction.PendingQuantity;
                    }
                }
            }

        }
    }
}
