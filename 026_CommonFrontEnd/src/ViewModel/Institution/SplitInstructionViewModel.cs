/*
 * Builds the two records that the institution split-instruction screen saves: a parent instruction
 * and a split instruction under it. Both are filled from the view model's bound properties, the
 * login session and the shared tables on MainWindowVM. Each builder branches on whether the
 * session is an institution terminal and on the session role, which decides whose ids go into the
 * inst and Bolt fields and where the fund manager and audit display names come from.
 * CreateSplitInstructionModel picks Add or Update from SplitInstructionIdentifier and records that
 * flag in the static SplitInstrcutionModelDeclaration.SplitAUD. For an update it reads the stored
 * split by SelectedSplitInstructionId, and it returns null when the selected broker's empanelment
 * status is not 1.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using System;
using System.Linq;
using System.Windows;
using CommonFrontEnd.View.Institution;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Controller;
using CommonFrontEnd.SharedMemories;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using LogInController = MarketWatch.Shared.SessionData;
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// To save split instruction
        /// </summary>
        public ParentInstructionModel CreateParentInstructionModel()
        {
            // A new parent always starts with id 0 and a pending quantity equal to its full
            // quantity, so none of it counts as split yet. Price and condition price are parsed as
            // doubles and rewritten with two decimals, so "12.5" is stored as "12.50".
            ParentInstructionModel Parentmodel = new ParentInstructionModel();
            Parentmodel.ParentInstructionID = 0;
            Parentmodel.ScripCode = _scripCode.ToString();
            Parentmodel.ScripID = SelectedScripId;
            Parentmodel.Quantity = ParentQuantity;
            Parentmodel.PendingQuantity = ParentQuantity;
            Parentmodel.Price = string.Format("{0:0.00}", Convert.ToDouble(Price));
            Parentmodel.PriceCondition = SelectedPriceConditionType.Value;
            Parentmodel.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(ConditionPrice));
            Parentmodel.Account = Account;
            /// <summary>
            //To get Buy And Sell
            /// </summary>
            Parentmodel.BuyOrSell = SelectedBuySellFlag.Value.ToString();
            Parentmodel.IsDeleted = false;
            Parentmodel.Remarks = Instruction;
            Parentmodel.InternalRemarks = string.Empty;
            Parentmodel.InitiateFrom = 1;
            Parentmodel.UserId = Controller.LogInController.GETInstance.InstId;
            Parentmodel.DealerId = Convert.ToInt32(Controller.LogInController.GETInstance.DealerId);
            Parentmodel.InternalRemarks = string.Empty;


            // The value in words is computed from the parent quantity and the condition price, not
            // from Price.
            Parentmodel.Value = CommonFunctions.GetValueInWords(Convert.ToInt64(ParentQuantity), Convert.ToDecimal(ConditionPrice));


            // A scrip code found in the ZALVITRO master is resolved as ZALVITRO equity. Any other code is
            // assumed to be NSE equity. The ISIN therefore depends on which master holds the code.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey((Convert.ToInt32(_scripCode))))
            {
                Parentmodel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.ZALVITRO.ToString(), Segment.Equity.ToString());
            }
            else
            {
                Parentmodel.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.NSE.ToString(), Segment.NEquity.ToString());
            }

            // Runs before the branches below, which read SelectedMemberTrader.
            MemberTraderListFromMemberTraderName();
            // On an institution terminal the logged-in institution is the inst side, and both Bolt
            // fields are set to -1. Otherwise the inst side comes from the selected member trader,
            // and the session ids fill the Bolt side.
            if (LogInController.GETInstance.IsInstTerminal)
            {
                Parentmodel.InstMember = LogInController.GETInstance.InstId;
                Parentmodel.InstTrader = LogInController.GETInstance.DealerId;
                Parentmodel.BoltMember = -1;
                Parentmodel.BoltTrader = -1;
            }
            else
            {
                // With no member trader selected, InstMember and InstTrader keep the model's
                // defaults.
                if (SelectedMemberTrader != null)
                {
                    Parentmodel.InstMember = SelectedMemberTrader.UserMemberId;
                    Parentmodel.InstTrader = SelectedMemberTrader.DealerTraderId;
                }
                Parentmodel.BoltMember = LogInController.GETInstance.InstId;
                Parentmodel.BoltTrader = LogInController.GETInstance.DealerId;
            }
            Parentmodel.CreatedMemberBy = LogInController.GETInstance.InstId;
            Parentmodel.CreatedTraderBy = LogInController.GETInstance.DealerId;

            Parentmodel.UpdatedMemberBy = LogInController.GETInstance.InstId;
            Parentmodel.UpdatedTraderBy = LogInController.GETInstance.DealerId;
            // DealerMemory is keyed as institution id times 10000 plus dealer id, so InstId 12 and
            // DealerId 34 give key 120034.
            int key = (LogInController.GETInstance.InstId * 10000) + LogInController.GETInstance.DealerId;
            // The display names are filled only when the logged-in dealer is in DealerMemory.
            // Otherwise they stay at the model's defaults.
            if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
            {
                Parentmodel.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[key].ShortName;
                Parentmodel.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[key].DealerName;

                Parentmodel.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[key].ShortName;
                Parentmodel.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[key].DealerName;
                Parentmodel.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[key].DealerName;
            }
            // A fund manager is the fund manager of the parent, so the name comes from the login
            // entry found with the same key.
            if (LogInController.GETInstance.NewRole == CommonConstants.ConstantRole.FundManager)
            {
                Parentmodel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[key].DealerName;
            }
            else if (LogInController.GETInstance.NewRole == CommonConstants.ConstantRole.RDealer || LogInController.GETInstance.NewRole == ConstantMessages.ChiefDealer)
            {
                // Research and chief dealers mark a missing fund manager with id -1 and an empty
                // name. When one is selected, the DealerMemory indexer is used directly with the
                // manager's DealerIdentifier.
                if (SelectedFundManager == null)
                {
                    Parentmodel.FundManagerId = -1;
                    Parentmodel.FundManagerName = String.Empty;
                }
                else
                {
                    int keyFundManager = SelectedFundManager.DealerIdentifier;
                    Parentmodel.FundManagerId = MainWindowVM.GetInstance.DealerMemory[keyFundManager].DealerTraderId;
                    Parentmodel.FundManagerName = SelectedFundManager.DealerName;
                }
            }
            else
            {
                // Other roles set the fund manager only when one is selected and its
                // DealerIdentifier is present in DealerMemory. In every other case the fields are
                // left unset.
                if (SelectedFundManager != null)
                {
                    int keyFundManager = SelectedFundManager.DealerIdentifier;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(keyFundManager))
                    {
                        Parentmodel.FundManagerId = MainWindowVM.GetInstance.DealerMemory[keyFundManager].DealerTraderId;
                        Parentmodel.FundManagerName = MainWindowVM.GetInstance.DealerMemory[keyFundManager].DealerName;
                    }
                }
            }

            return Parentmodel;
        }

        public MainInstructionModel CreateSplitInstructionModel()
        {
            // A blank SplitInstructionIdentifier means a new split. Any value means an edit of the
            // split stored in memory under SelectedSplitInstructionId, and several steps below
            // index that entry without checking it exists.
            MainInstructionModel model = new MainInstructionModel();
            model.ParentInstructionID = SelectedParentInstructionId == 쌘쌕 ? 0 : Convert.ToInt32(SelectedParentInstructionId);
            // A blank identifier gives SplitInstructionID 0, which marks the record as not yet
            // saved.
            model.SplitInstructionID = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : Convert.ToInt32(SplitInstructionIdentifier);
            /// <summary>
            //To get Buy And Sell
            /// </summary>
            model.BuyOrSell = SelectedBuySellFlag.Value.ToString();
            // An institution terminal sends Price as entered. Other terminals send the condition
            // price formatted to two decimals as the split's price.
            if (LogInController.GETInstance.IsInstTerminal)
            {
                model.Price = Price;

            }
            else
            {
                model.Price = string.Format("{0:0.00}", Convert.ToDouble(ConditionPrice));
            }
            model.ScripID = SelectedScripId;
            model.ScripCode = _scripCode.ToString();
            model.IsStartTime = IsStartTime;
            // A checked start-time box uses the fixed start constant. Otherwise the time is read
            // straight from the view's txtTime text box, so the view must be set.
            model.StartTime = (IsStartTime == true) ? Constants.TImeStart : institutionSplitInstructionView.txtTime.Text;
            model.IsEndTimeEOD = IsEndTimeEOD;
            model.IsEndTimeCustom = IsEndTimeCustom;
            // Same exchange rule as for the parent: the ZALVITRO master is checked first, and NSE is
            // used as the fallback.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey((Convert.ToInt32(_scripCode))))
            {
                model.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.ZALVITRO.ToString(), Segment.Equity.ToString());
            }
            else
            {
                model.ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), Exchange.NSE.ToString(), Segment.NEquity.ToString());
            }
            // End time is the EOD constant, or the custom text box value, or empty when neither
            // option is set. The EOD check comes first.
            if (IsEndTimeEOD)
            {
                model.EndTime = Constants.EOD;
            }
            else if (IsEndTimeCustom)
            {
                model.EndTime = institutionSplitInstructionView.txtTime_Custom.Text;
            }
            else
            {
                model.EndTime = string.Empty;
            }
            model.Duration = Duration;
            model.Interval = Interval;
            // IsMaxVolume takes the "none" flag, and MaxVolume is sent as empty whenever that flag
            // is true.
            model.IsMaxVolume = IsNoneVolume;
            model.MaxVolume = (IsNoneVolume == true) ? string.Empty : MaxVolume;
            model.PriceCondition = SelectedPriceConditionType.Value;
            model.ConditionPrice = string.Format("{0:0.00}", Convert.ToDouble(ConditionPrice));
            model.Account = Account;
            model.Retention = SelectedRetaintionType;
            model.InstructionType = SelectedOrderType;
            // On an update SplitQuantity carries the previously saved quantity, and the newly
            // entered quantity reaches the model through SplitIncreamentalQuantity and
            // ModifiedSplitQuantity.
            model.SplitQuantity = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? SplitQuantity : previousSplitQuantity.ToString();
            model.DisclosedQuantity = String.IsNullOrWhiteSpace(DisclosedQuantity) ? string.Empty : DisclosedQuantity;
            // The incremental quantity is the new quantity minus the previous one, for example 800
            // entered over 500 saved gives 300. A new split always has 0.
            model.SplitIncreamentalQuantity = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : (Convert.ToInt64(SplitQuantity) - previousSplitQuantity);
            // Runs before the branches below, which read SelectedMemberTrader.
            MemberTraderListFromMemberTraderName();
            model.IsGetParentInstruction = IsCopyParentInstruction;
            // A delete reason held by the shared SplitDeleteReasonVM takes the place of the user's
            // instruction text whenever it is non-null.
            if (SplitDeleteReasonVM.GetInstance.SplitDeleteReason != null)
            {
                model.Instruction = SplitDeleteReasonVM.GetInstance.SplitDeleteReason;
            }
            else
            {
                model.Instruction = Instruction;
            }
            model.InternalRemarksForSplit = InternalRemarksForSplit;
            // The flag is written to the static SplitAUD as well, so other code can read the kind
            // of the last split built. It is set even when the method later returns null.
            model.AUDFlag = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? AUDIdentifier.Add.ToString() : AUDIdentifier.Update.ToString();
            SplitInstrcutionModelDeclaration.SplitAUD = model.AUDFlag;
            // On an institution terminal the selected member trader is the broker the split is
            // sent to, and the logged-in institution stays the inst side.
            if (LogInController.GETInstance.IsInstTerminal)
            {
                if (SelectedMemberTrader != null)
                {
                    BrokerEmpanelmentModel vm;
                    if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                    {
                        // Only the first empanelment entry found for the selected broker is
                        // checked. If there is no entry, or the memory is null, the split is
                        // allowed through.
                        vm = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(x => x.BrokerId == SelectedMemberTrader.UserMemberId).FirstOrDefault();
                        if (vm != null)
                        {
                            // Any status other than 1 on the empanelment entry of this broker is
                            // treated as a suspended broker. The user is warned and null is
                            // returned, so callers must treat null as "do not save".
                            if (vm.EmpaneledBrokerStatus != 1)
                            {
                                MessageBox.Show(SplitToSusBroker, Constants.MESSAGE, MessageBoxButton.OK);
                                return null;
                            }
                        }
                    }

                    // Member ids and names come from the selected broker. The trader ids set here
                    // are then overwritten by the switch below.
                    model.MemberID = SelectedMemberTrader.UserMemberId;
                    model.TraderID = SelectedMemberTrader.DealerTraderId;
                    model.MemberName = SelectedMemberTrader.InstituteName;
                    model.TraderName = SelectedMemberTrader.DealerName;
                    model.BoltMember = SelectedMemberTrader.UserMemberId;
                    model.BoltTrader = SelectedMemberTrader.DealerTraderId;
                    switch (model.AUDFlag)
                    {
                            
                        // A new split has no trader yet, so TraderID and BoltTrader are -1.
                        case "Add":
                            model.TraderID = -1;
                            model.BoltTrader = -1;
                            break;
                        // An existing split keeps the trader ids already stored for it in
                        // SplitInstructionMemory.
                        case "Update":
                        case "Delete":
                            model.TraderID = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].TraderID;
                            model.BoltTrader = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].BoltTrader;
                            if (model.AUDFlag == "Update")
                            {
                                // Both fields are string comparisons. On an update
                                // model.SplitQuantity holds the previous quantity, so entering 800
                                // over a saved 500 sets ModifiedSplitQuantity to "800", while an
                                // unchanged quantity gives an empty string. The condition price is
                                // compared in its two-decimal form, so an entered "100" differs
                                // from "100.00" and is sent as "100".
                                model.ModifiedSplitQuantity = model.SplitQuantity.Equals(SplitQuantity) ? string.Empty : SplitQuantity;
                                model.ModifiedConditionPrice = model.ConditionPrice.Equals(ConditionPrice) ? string.Empty : ConditionPrice;
                            }
                            break;
                    }
                }
                model.UserId = LogInController.GETInstance.InstId;
                // UserInstId is copied from the parent instruction only when the parent is present
                // in ParentInstructionMemory.
                if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(model.ParentInstructionID))
                {
                    model.UserInstId = MainWindowVM.GetInstance.ParentInstructionMemory[model.ParentInstructionID].UserInstId;
                }
                model.InstMember = LogInController.GETInstance.InstId;
                // A split built on an institution terminal starts in StandBy whether it is new or
                // updated.
                model.InstructionStatus = (string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? InstructionStatus.StandBy : InstructionStatus.StandBy);
                // An update keeps the inst trader stored on the split. A new split uses the
                // session's dealer id. The status description comes from UpdateSplitStatusNew,
                // called with the split id, or with 0 for a new split.
                if (model.AUDFlag == "Update")
                {
                    model.DealerId = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].InstTrader;
                    model.InstTrader = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].InstTrader;
                    model.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(Convert.ToInt32(SplitInstructionIdentifier));
                }
                else
                {
                    model.DealerId = Convert.ToInt32(LogInController.GETInstance.DealerId);
                    model.InstTrader = Convert.ToInt32(LogInController.GETInstance.DealerId);
                    model.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(0);
                }
            }
            else
            {
                // On a broker terminal the selected member trader is the institution and dealer
                // behind the split. The session's member and trader ids go into both the member
                // and the Bolt fields.
                if (SelectedMemberTrader != null)
                {
                    model.MemberName = SelectedMemberTrader.InstituteName;
                    model.TraderName = SelectedMemberTrader.DealerName;

                    model.UserId = SelectedMemberTrader.UserMemberId;
                    model.DealerId = SelectedMemberTrader.DealerTraderId;
                    model.InstMember = SelectedMemberTrader.UserMemberId;
                    model.InstTrader = SelectedMemberTrader.DealerTraderId;
                    model.InstDealer = SelectedMemberTrader.DealerTraderId;
                }
                model.MemberID = Convert.ToInt32(LogInController.GETInstance.MemberId);
                model.TraderID = Convert.ToInt32(LogInController.GETInstance.TraderId);
                model.BoltMember = Convert.ToInt32(LogInController.GETInstance.MemberId);
                model.BoltTrader = Convert.ToInt32(LogInController.GETInstance.TraderId);
                // A split entered on a broker terminal is marked Accepted at once, and its
                // description is taken from the enum.
                model.InstructionStatus = InstructionStatus.Accepted;
                model.NewInstructionStatusDescription = model.InstructionStatus.GetEnumDescription();
            }


            // Computed after both branches, so it reflects the status each branch set.
            model.InstructionStatusDescription = model.InstructionStatus.GetEnumDescription();
            // The split counts as an admin instruction only when a member trader is selected and
            // its dealer trader id is 0 or 200.
            model.IsAdminInstruction = SelectedMemberTrader != null && (SelectedMemberTrader.DealerTraderId == 0 || SelectedMemberTrader.DealerTraderId == 200);
            model.CopyParentInst = (model.IsGetParentInstruction == true) ? Keys.Yes : Keys.No;
            model.RequestType = CommonFunctions.GetAUDDetails(model.AUDFlag);

            model.IsManualInstruction = Keys.No;
            model.IsOnlineUMS = Keys.Yes;
            model.IsDeleted = false;
            // A new split sends an empty LastUpdated. An update carries the stored value, taken
            // from SplitInstructionMemory on an institution terminal and from InstructionMemory
            // otherwise.
            if (model.AUDFlag == "Add")
            {
                model.LastUpdated = string.Empty;

            }
            else
            {
                if (LogInController.GETInstance.IsInstTerminal)
                {
                    model.LastUpdated = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId].LastUpdated;
                }
                else
                {
                    model.LastUpdated = MainWindowVM.GetInstance.InstructionMemory[SelectedSplitInstructionId].LastUpdated;
                }

            }
            // For a fund manager, a new split records the manager itself as fund manager and as
            // creator. An update keeps the creator and fund manager already stored on the split
            // and only changes the updater.
            if (LogInController.GETInstance.NewRole == Constants.ConstantRole.FundManager)
            {
                if (model.AUDFlag == "Add")
                {
                    model.FundManagerId = LogInController.GETInstance.DealerId;
                    /// <summary>
                    /// To Get Fund Manager
                    /// </summary>
                    int key = SelectedFundManager == null ? 0 : SelectedFundManager.DealerIdentifier;

                    // The login key uses the same institution times 10000 plus dealer layout as
                    // DealerMemory elsewhere in this file.
                    int keyLogin = (LogInController.GETInstance.InstId * 10000) + LogInController.GETInstance.DealerId;
                    model.CreatedMemberBy = LogInController.GETInstance.InstId;
                    model.CreatedTraderBy = LogInController.GETInstance.DealerId;
                    model.UpdatedMemberBy = LogInController.GETInstance.InstId;
                    model.UpdatedTraderBy = LogInController.GETInstance.DealerId;
                    /// <summary>
                    /// To Get Fund Manager
                    /// </summary>
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(keyLogin))
                    {

                        model.FundManagerName = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;

                        model.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                        model.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;

                        model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                        model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;
                        model.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                    }

                }
                else
                {
                    // The stored split is fetched by SelectedSplitInstructionId, so an update
                    // needs that entry to be present.
                    var tempOrderMemory = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId];
                    int keyLogin = (LogInController.GETInstance.InstId * 10000) + LogInController.GETInstance.DealerId;

                    model.FundManagerId = tempOrderMemory.FundManagerId;
                    model.CreatedMemberBy = tempOrderMemory.CreatedMemberBy;
                    model.CreatedTraderBy = tempOrderMemory.CreatedTraderBy;
                    model.UpdatedMemberBy = LogInController.GETInstance.InstId;
                    model.UpdatedTraderBy = LogInController.GETInstance.DealerId;
                    /// <summary>
                    /// To Get Fund Manager
                    /// </summary>
                    int keyFundmanager = (LogInController.GETInstance.InstId * 10000) + tempOrderMemory.FundManagerId;
                    // The fund manager's name is looked up as the logged-in institution times
                    // 10000 plus the stored fund manager id, for example 12 and 7 give 120007.
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(keyFundmanager))
                    {
                        model.FundManagerName = MainWindowVM.GetInstance.DealerMemory[keyFundmanager].DealerName;
                    }


                    // The creator's display names are rebuilt from the stored creator ids with the
                    // same key layout.
                    int createdMemberTraderKey = tempOrderMemory.CreatedMemberBy * 10000 + tempOrderMemory.CreatedTraderBy;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(createdMemberTraderKey))
                    {
                        model.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[createdMemberTraderKey].ShortName;
                        model.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[createdMemberTraderKey].DealerName;
                        model.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[createdMemberTraderKey].DealerName;

                    }
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(keyLogin))
                    {
                        model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                        model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;
                    }

                }
            }
            else if (LogInController.GETInstance.NewRole == Constants.ConstantRole.RDealer || LogInController.GETInstance.NewRole == ConstantMessages.ChiefDealer)
            {

                if (model.AUDFlag == AUDIdentifier.Add.ToString())
                {
                    // With no selection the fund manager is -1 with an empty name. With a
                    // selection it is set only if the DealerIdentifier is found in DealerMemory.
                    if (SelectedFundManager == null)
                    {
                        model.FundManagerId = -1;
                        model.FundManagerName = String.Empty;
                    }
                    else
                    {
                        int key = SelectedFundManager.DealerIdentifier;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                        {
                            model.FundManagerId = MainWindowVM.GetInstance.DealerMemory[key].DealerTraderId;
                            model.FundManagerName = MainWindowVM.GetInstance.DealerMemory[key].DealerName;
                        }
                    }
                    model.CreatedMemberBy = LogInController.GETInstance.InstId;
                    model.CreatedTraderBy = LogInController.GETInstance.DealerId;
                    model.UpdatedMemberBy = LogInController.GETInstance.InstId;
                    model.UpdatedTraderBy = LogInController.GETInstance.DealerId;


                    int keyLogin = (LogInController.GETInstance.InstId * 10000) + LogInController.GETInstance.DealerId;
                    if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(keyLogin))
                    {
                        model.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                        model.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;
                        model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                        model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;
                        model.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;
                    }

                }
                else
                {
                    // The creator, fund manager and on-behalf names are copied from the stored
                    // split rather than looked up again.
                    var tempOrderMemory = MainWindowVM.GetInstance.SplitInstructionMemory[SelectedSplitInstructionId];

                    int keyLogin = (LogInController.GETInstance.InstId * 10000) + LogInController.GETInstance.DealerId;

                    model.FundManagerId = tempOrderMemory.FundManagerId;
                    model.CreatedMemberBy = tempOrderMemory.CreatedMemberBy;
                    model.CreatedTraderBy = tempOrderMemory.CreatedTraderBy;
                    model.UpdatedMemberBy = LogInController.GETInstance.InstId;
                    model.UpdatedTraderBy = LogInController.GETInstance.DealerId;

                    model.FundManagerName = tempOrderMemory.FundManagerName;
                    model.DisplayCreatedMemberBy = tempOrderMemory.DisplayCreatedMemberBy;
                    model.DisplayCreatedTraderBy = tempOrderMemory.DisplayCreatedTraderBy;
                    model.OnBehalfDealer = tempOrderMemory.DisplayCreatedTraderBy;
                    // The updater names use the DealerMemory indexer directly with the login key.
                    model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].ShortName;
                    model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[keyLogin].DealerName;

                }
            }
            else
            {
                // Every other role, including broker terminals, gets the fund manager from the
                // selection. Audit ids come from the session's MemberId and TraderId, not from the
                // institution ids.
                if (model.AUDFlag == AUDIdentifier.Add.ToString())
                {
                    if (SelectedFundManager == null)
                    {
                        model.FundManagerId = -1;
                        model.FundManagerName = String.Empty;
                    }
                    else
                    {
                        int key = SelectedFundManager.DealerIdentifier;
                        if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(key))
                        {
                            model.FundManagerId = MainWindowVM.GetInstance.DealerMemory[key].DealerTraderId;
                            model.FundManagerName = MainWindowVM.GetInstance.DealerMemory[key].DealerName;
                        }
                    }
                    if (model.AUDFlag == AUDIdentifier.Add.ToString())
                    {
                        model.CreatedMemberBy = Convert.ToInt32(LogInController.GETInstance.MemberId);
                        model.CreatedTraderBy = Convert.ToInt32(LogInController.GETInstance.TraderId);
                        model.UpdatedMemberBy = Convert.ToInt32(LogInController.GETInstance.MemberId);
                        model.UpdatedTraderBy = Convert.ToInt32(LogInController.GETInstance.TraderId);


                        // On-behalf names come from the selected member trader, which on a broker
                        // terminal is the institution dealer.
                        if (SelectedMemberTrader != null)
                        {
                            model.InstShortName = SelectedMemberTrader.ShortName;
                            model.OnBehalfDealer = SelectedMemberTrader.DealerName;
                        }

                        // TraderMemory uses a different key layout than DealerMemory: member id
                        // times 100000 plus trader id, so member 12 and trader 34 give 1200034.
                        int keyLogin = (Convert.ToInt32(LogInController.GETInstance.MemberId) * 100000) + Convert.ToInt32(LogInController.GETInstance.TraderId);
                        if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(keyLogin))
                        {
                            model.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[keyLogin].ShortName;
                            model.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[keyLogin].DealerName;
                            model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[keyLogin].ShortName;
                            model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[keyLogin].DealerName;
                        }

                    }
                }
                else
                {
                    // The entered quantity is carried as the model's Quantity.
                    if (model.AUDFlag == AUDIdentifier.Update.ToString())
                    {
                        model.Quantity = model.SplitQuantity;
                    }
                    // Broker-side updates read the stored instruction from InstructionMemory, not
                    // SplitInstructionMemory.
                    var tempOrderMemory = MainWindowVM.GetInstance.InstructionMemory[SelectedSplitInstructionId];
                    int keyTener = (Convert.ToInt32(LogInController.GETInstance.MemberId) * 100000) + Convert.ToInt32(LogInController.GETInstance.TraderId);
                    model.FundManagerId = tempOrderMemory.FundManagerId;
                    model.CreatedMemberBy = tempOrderMemory.CreatedMemberBy;
                    model.CreatedTraderBy = tempOrderMemory.CreatedTraderBy;
                    model.UpdatedMemberBy = Convert.ToInt32(LogInController.GETInstance.MemberId);
                    model.UpdatedTraderBy = Convert.ToInt32(LogInController.GETInstance.TraderId);
                    model.FundManagerName = tempOrderMemory.FundManagerName;
                    model.DisplayCreatedMemberBy = tempOrderMemory.DisplayCreatedMemberBy;
                    model.DisplayCreatedTraderBy = tempOrderMemory.DisplayCreatedTraderBy;
                    // The updater display names stay unset when TraderMemory is empty or has no
                    // entry for the session.
                    if (MainWindowVM.GetInstance.TraderMemory.Count > 0 && MainWindowVM.GetInstance.TraderMemory.ContainsKey(keyTener))
                    {
                        model.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[keyTener].ShortName;
                        model.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[keyTener].DealerName;
                    }
                    // The on-behalf dealer is looked up from the stored institution member and
                    // dealer in the institution times 10000 layout, through the DealerMemory
                    // indexer.
                    int keyTempOrderMemory = (tempOrderMemory.InstMember * 10000) + tempOrderMemory.InstDealer;
                    model.OnBehalfDealer = MainWindowVM.GetInstance.DealerMemory[keyTempOrderMemory].DealerName;

                }
            }

            // Market volume at creation is captured only when a split is added, and only for a
            // non-empty scrip code whose exchange is known.
            if(model.AUDFlag == "Add")
            {
                if(!string.IsNullOrEmpty(model.ScripCode))
                {
                    // An empty exchange result skips the volume capture altogether.
                    string exchange = CommonFunctions.GetExchangeFromScripcode(Convert.ToInt64(model.ScripCode));
                    if (!string.IsNullOrEmpty(exchange))
                    {

                        // GetExchangeFromScripcode is compared against upper-case exchange names.
                        // Any other non-empty result is treated as dual-listed: ZALVITRO volume is
                        // taken from this code and NSE volume from its mapped NSE code.
                        if (exchange == Exchange.ZALVITRO.ToString().ToUpper())
                        {
                            model.MktVolZALVITRO_First = CommonFunctions.GetMktVolBasedonScripcode(model.ScripCode);
                        }
                        else if (exchange == Exchange.NSE.ToString().ToUpper())
                        {
                            model.MktVolNSE_First = CommonFunctions.GetMktVolBasedonScripcode(model.ScripCode);
                        }
                        else
                        {
                            // Any other exchange value takes ZALVITRO volume from this code. NSE
                            // volume is read for the first item of the pair that the mapping call
                            // returns.
                            model.MktVolZALVITRO_First = CommonFunctions.GetMktVolBasedonScripcode(model.ScripCode);
                            var nseScripCode = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(model.ScripCode)).Item1;
                            model.MktVolNSE_First = CommonFunctions.GetMktVolBasedonScripcode(nseScripCode.ToString());
                           
                        }
                    }
                }
            }
            

            // Callers get either a filled model or, only when the broker check above fails, null.
            return model;
        } 
        #endregion
    }
}
/// <summary>
/// Holds process-wide state shared through a static field rather than through an instance.
/// </summary>
public class SplitInstrcutionModelDeclaration
{
    /// <summary>
    /// Starts empty and holds the Add or Update flag of the split most recently built by
    /// CreateSplitInstructionModel.
    /// </summary>
    public static string SplitAUD = string.Empty;
}
