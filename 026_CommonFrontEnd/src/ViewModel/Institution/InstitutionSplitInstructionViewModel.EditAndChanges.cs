/*
 * Editing and resetting for the split-instruction form: it copies a saved split into a new model
 * for editing, refreshes last-traded prices from broadcast memory, fills the fund-manager list
 * according to the session role, and resets form fields when the parent instruction changes. The
 * reset methods set the view-model's bound properties and also clear the quantity text box of the
 * open InstitutionSplitInstructionView directly. Data is read from shared singletons (the session
 * data, MainWindowVM memories, BroadcastMasterMemory) and from static fields shared by every
 * instance. The small handlers near the end only forward command events to the matching methods.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model;
using System.Windows.Input;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using System.Windows.Threading;
using CommonFrontEnd.View;
using System.Windows.Controls;
using System.Text.RegularExpressions;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using InstitutionMainWindowVM = MarketWatch.Shared.SessionData;
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Static, so one view reference is shared by every instance of this view-model; it starts
        /// null.
        /// </summary>
        public static CommonFrontEnd.View.Institution.InstitutionSplitInstructionView institutionSplitInstructionView = null;
        /// <summary>
        /// Optional sign, digits, optional decimal part; the pattern is anchored only at the end
        /// with $, so Match can succeed on the tail of a longer string.
        /// </summary>
        private static readonly Regex RegEx = new Regex(@"[-+]?[0-9]*\.?[0-9]+(\.[0-9]+)?$");
        /// <summary>
        /// Static and shared across instances; it starts as ConstantMessages.HYPHEN.
        /// </summary>
        public static string SplitToSusBroker = ConstantMessages.HYPHEN;
        /// <summary>
        /// Static and shared across instances; it starts at 2.
        /// </summary>
        public static int ResendRequest = 2;
        /// <summary>
        /// Static instance holder shared across the class; it starts null.
        /// </summary>
        public static InstitutionSplitInstructionViewModel split_window = null;
        #endregion

        /// <summary>
        /// Assign edited split instruction to the passed edit splitmodel
        /// </summary>
        /// <param name="SavedSplitModel"></param>
        /// <returns></returns>
        public MainInstructionModel AssignSplitInstructionModel(MainInstructionModel SavedSplitModel)
        {
            // A new model is built instead of changing the saved one, but each property is copied
            // by plain assignment, so any reference-typed value ends up shared between the two
            // models.
            MainInstructionModel EditedSplitModel = new MainInstructionModel();

            EditedSplitModel.ParentInstructionID = SavedSplitModel.ParentInstructionID;
            EditedSplitModel.SplitInstructionID = SavedSplitModel.SplitInstructionID;
            EditedSplitModel.BuyOrSell = SavedSplitModel.BuyOrSell;
            EditedSplitModel.Price = SavedSplitModel.Price;
            EditedSplitModel.ScripID = SavedSplitModel.ScripID;
            EditedSplitModel.ScripCode = SavedSplitModel.ScripCode;
            EditedSplitModel.IsStartTime = SavedSplitModel.IsStartTime;
            EditedSplitModel.StartTime = SavedSplitModel.StartTime;
            EditedSplitModel.IsEndTimeEOD = SavedSplitModel.IsEndTimeEOD;
            EditedSplitModel.IsEndTimeCustom = SavedSplitModel.IsEndTimeCustom;
            EditedSplitModel.EndTime = SavedSplitModel.EndTime;
            EditedSplitModel.Duration = SavedSplitModel.Duration;
            EditedSplitModel.Interval = SavedSplitModel.Interval;
            EditedSplitModel.IsMaxVolume = SavedSplitModel.IsMaxVolume;
            EditedSplitModel.MaxVolume = SavedSplitModel.MaxVolume;
            EditedSplitModel.PriceCondition = SavedSplitModel.PriceCondition;
            EditedSplitModel.ConditionPrice = SavedSplitModel.ConditionPrice;
            EditedSplitModel.Account = SavedSplitModel.Account;
            EditedSplitModel.Retention = SavedSplitModel.Retention;
            EditedSplitModel.InstructionType = SavedSplitModel.InstructionType;
            EditedSplitModel.SplitQuantity = SavedSplitModel.SplitQuantity;
            EditedSplitModel.DisclosedQuantity = SavedSplitModel.DisclosedQuantity;
            EditedSplitModel.SplitIncreamentalQuantity = SavedSplitModel.SplitIncreamentalQuantity;

            EditedSplitModel.IsGetParentInstruction = SavedSplitModel.IsGetParentInstruction;
            EditedSplitModel.Instruction = SavedSplitModel.Instruction;
            EditedSplitModel.InternalRemarksForSplit = SavedSplitModel.InternalRemarksForSplit;
            EditedSplitModel.AUDFlag = SavedSplitModel.AUDFlag;
            EditedSplitModel.MemberID = SavedSplitModel.MemberID;
            EditedSplitModel.TraderID = SavedSplitModel.TraderID;
            EditedSplitModel.MemberName = SavedSplitModel.MemberName;
            EditedSplitModel.TraderName = SavedSplitModel.TraderName;
            EditedSplitModel.BoltMember = SavedSplitModel.BoltMember;
            EditedSplitModel.BoltTrader = SavedSplitModel.BoltTrader;
            EditedSplitModel.UserId = SavedSplitModel.UserId;
            EditedSplitModel.InstMember = SavedSplitModel.InstMember;
            EditedSplitModel.InstructionStatus = SavedSplitModel.InstructionStatus;

            EditedSplitModel.DealerId = SavedSplitModel.DealerId;
            EditedSplitModel.InstTrader = SavedSplitModel.InstTrader;
            EditedSplitModel.NewInstructionStatusDescription = SavedSplitModel.NewInstructionStatusDescription;
            EditedSplitModel.InstructionStatusDescription = SavedSplitModel.InstructionStatusDescription;
            EditedSplitModel.IsAdminInstruction = SavedSplitModel.IsAdminInstruction;
            EditedSplitModel.CopyParentInst = SavedSplitModel.CopyParentInst;
            EditedSplitModel.RequestType = SavedSplitModel.RequestType;
            EditedSplitModel.IsManualInstruction = SavedSplitModel.IsManualInstruction;
            EditedSplitModel.IsOnlineUMS = SavedSplitModel.IsOnlineUMS;
            EditedSplitModel.IsDeleted = SavedSplitModel.IsDeleted;
            EditedSplitModel.LastUpdated = SavedSplitModel.LastUpdated;
            EditedSplitModel.FundManagerId = SavedSplitModel.FundManagerId;

            EditedSplitModel.CreatedMemberBy = SavedSplitModel.CreatedMemberBy;
            EditedSplitModel.CreatedTraderBy = SavedSplitModel.CreatedTraderBy;
            EditedSplitModel.UpdatedMemberBy = SavedSplitModel.UpdatedMemberBy;
            EditedSplitModel.UpdatedTraderBy = SavedSplitModel.UpdatedTraderBy;
            EditedSplitModel.FundManagerName = SavedSplitModel.FundManagerName;

            // Added for display of created and updated member and trader names
            EditedSplitModel.DisplayCreatedMemberBy = SavedSplitModel.DisplayCreatedMemberBy;
            EditedSplitModel.DisplayCreatedTraderBy = SavedSplitModel.DisplayCreatedTraderBy;
            EditedSplitModel.DisplayUpdatedMemberBy = SavedSplitModel.DisplayUpdatedMemberBy;
            EditedSplitModel.DisplayUpdatedTraderBy = SavedSplitModel.DisplayUpdatedTraderBy;
            EditedSplitModel.OnBehalfDealer = SavedSplitModel.OnBehalfDealer;
            EditedSplitModel.LastUpdateInDateTimeFormat = SavedSplitModel.LastUpdateInDateTimeFormat;
            EditedSplitModel.IsInstructionActive = SavedSplitModel.IsInstructionActive;
            EditedSplitModel.InstShortName = SavedSplitModel.InstShortName;
            EditedSplitModel.InstMemberDealer = SavedSplitModel.InstMemberDealer;

            // Quantity is carried over only when AUDFlag equals ConstantMessages.NEW; for any
            // other flag the returned model keeps the default Quantity of a freshly built
            // MainInstructionModel.
            if (EditedSplitModel.AUDFlag == ConstantMessages.NEW) { EditedSplitModel.Quantity = SavedSplitModel.Quantity; }
            return EditedSplitModel;
        }

        #region Methods

        /// <summary>
        /// Clears the reply text and the max-volume box before an edit is shown.
        /// </summary>
        private void SetValuesEdit()
        {
            ReplyMessage = string.Empty; MaxVolume = string.Empty;
        }

        /// <summary>
        /// Get LTP
        /// </summary>
        private void GetTouchline(ScripDetails Instrument)
        {
            // Any exception is logged with -1 and not rethrown, so LTP and LTPNSE keep whatever
            // values they held when the failure happened.
            try
            {
                //GetBroadcast data for ZALVITRO
                GetTouchline();
                // The code comes from SelectedScripId, not from Instrument, so the check below
                // passes only when both point to the same scrip.
                long ScripCode = CommonFunctions.GetScripCodeFromScripID(SelectedScripId);
                // ZALVITRO LTP is read only when the selected scrip code matches the instrument's token
                // and is above 500000; codes at or below 500000 are taken by the NSE branch below.
                if (ScripCode == Instrument.ScriptCode_ZalvitroToken_NseToken && ScripCode > 500000)
                {
                    // Convert.ToInt32 throws OverflowException for codes outside the int range;
                    // that exception lands in the catch below.
                    LTP = CommonFunctions.GetLTPBCast(Convert.ToInt32(ScripCode));
                    // A price that reads as zero, null or NullRate is shown as an empty box
                    // instead.
                    if (LTP == ConstantMessages.ZERO || LTP == ConstantMessages.NULL || LTP == ConstantMessages.NullRate)
                    {
                        LTP = string.Empty;
                    }
                }
                //GetBroadcast data for NSE
                if (ParentSplitNSEScripcode <= 500000)
                {
                    // The NSE block runs whether or not the ZALVITRO branch matched; if the code
                    // is not in the dictionary, LTPNSE is left unchanged.
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(ParentSplitNSEScripcode)))
                    {
                        // The stored rate is divided by 100 as a decimal before formatting, e.g.
                        // LastTradeRate_l 12345 gives 123.45, then it is formatted with
                        // ConstantMessages.No2Precision.
                        LTPNSE = string.Format(ConstantMessages.No2Precision, Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(ParentSplitNSEScripcode)].LastTradeRate_l) / 100);
                        // Same blanking rule as for ZALVITRO, applied to the NSE price string after
                        // formatting.
                        if (LTPNSE == ConstantMessages.ZERO || LTPNSE == ConstantMessages.NULL || LTPNSE == ConstantMessages.NullRate)
                        {
                            LTPNSE = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            { ExceptionUtility.LogError(ex, -1, ConstantMessages.NoAnyError); }
        }

        /// <summary>
        /// load fund manager list for combobox
        /// </summary>
        private void LoadMemberTraderList(int memeberId)
        {
            // Nothing is loaded if the list or the dealer memory is missing; the list is never
            // cleared here, so each call appends to whatever entries it already holds.
            if (FundManagerList != null && MainWindowVM.GetInstance != null && MainWindowVM.GetInstance.DealerMemory != null)
            {
                // The session role decides which members are offered; an empty or blank role adds
                // nothing.
                string role = InstitutionMainWindowVM.GETInstance.NewRole;
                if (!string.IsNullOrWhiteSpace(role))
                {
                    foreach (var member in MainWindowVM.GetInstance.DealerMemory.Values)
                    {
                        if (member != null && !string.IsNullOrWhiteSpace(member.Role))
                        {
                            // Chief dealers are offered fund managers.
                            if (role == ConstantMessages.ChiefDealer)
                            {
                                if (member.Role == InstitutionConstants.FundManager)
                                {
                                    FundManagerList.Add(new FundManagerLookup { DealerIdentifier = member.Identifier, DealerName = member.DealerName });
                                }
                            }
                            else if (role == InstitutionConstants.FundManager)
                            {
                                // Fund managers are offered dealers and chief dealers.
                                if (member.Role == InstitutionConstants.Dealer || member.Role == ConstantMessages.ChiefDealer)
                                {
                                    FundManagerList.Add(new FundManagerLookup { DealerIdentifier = member.Identifier, DealerName = member.DealerName });
                                }
                            }
                            else if (role == InstitutionConstants.Dealer)
                            {
                                // Dealers are offered fund managers, the same as chief dealers.
                                if (member.Role == InstitutionConstants.FundManager)
                                {
                                    FundManagerList.Add(new FundManagerLookup { DealerIdentifier = member.Identifier, DealerName = member.DealerName });
                                }
                            }
                            else if (role == InstitutionConstants.Trader)
                            {
                                // Traders see only fund managers whose UserMemberId equals the
                                // passed member id.
                                if (member.Role == InstitutionConstants.FundManager && member.UserMemberId == memeberId)
                                {
                                    // The SELECT entry with identifier -1 goes in only while the
                                    // list is empty, so it sits first, e.g. two matching fund
                                    // managers give SELECT, A, B. Creation mode is switched on at
                                    // the same point.
                                    if (FundManagerList.Count == 0)
                                    {
                                        FundManagerList.Add(new FundManagerLookup { DealerIdentifier = -1, DealerName = CommonFrontEnd.Common.Constants.General.SELECT });
                                        IsCreateSplitInstruction = true;
                                    }
                                    FundManagerList.Add(new FundManagerLookup { DealerIdentifier = member.Identifier, DealerName = member.DealerName });
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Predicate matching a dealer row to the selected member by InstituteName.
        /// </summary>
        private bool IsDealer(DealerTraderModel m)
        {
            return m.InstituteName == SelectedMemberName;
        }

        /// <summary>
        /// Changing the member reloads the trader list for it.
        /// </summary>
        private void MemberNameChanged(object obj)
        {
            Load_InstitutionSplitTrader();
        }

        public void updateloginstatus(BrokerEmpanelmentModel BrokerEmpanelment)
        {
            // The key joins the decimal strings of the two ids, e.g. InstId 12 and BrokerId 345
            // give 12345. This runs before the try, so a conversion failure reaches the caller.
            long combinationId = Convert.ToInt64(InstitutionMainWindowVM.GETInstance.InstId.ToString() + BrokerEmpanelment.BrokerId.ToString());
            try
            {
                if (MemberNameList != null && MemberNameList.Count > 0)
                {
                    // The broker counts as logged in when LoginStatusCount is above zero. A failed
                    // memory lookup is logged by the catch, and the list is left as it was.
                    BrokerLookup Broker = new BrokerLookup() { BrokerId = BrokerEmpanelment.BrokerId, BrokerName = BrokerEmpanelment.BrokerName, IsBrokerLoggedIn = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[combinationId].LoginStatusCount > 0 ? ConstantMessages.YES : ConstantMessages.NO };
                    if (MemberNameList != null && MemberNameList.Count > 0)
                    {
                        // Brokers are matched by name, not by id, and only the first match is
                        // updated; the new BrokerLookup only carries the flag and is never added
                        // to the list.
                        int brokerIndex = MemberNameList.IndexOf(MemberNameList.FirstOrDefault(m => m.BrokerName == Broker.BrokerName));
                        if (brokerIndex > -1) MemberNameList[brokerIndex].IsBrokerLoggedIn = Broker.IsBrokerLoggedIn;
                    }
                }
            }
            catch (Exception ex)
            { ExceptionUtility.LogError(ex, -1, ConstantMessages.NoAnyError); }
        }

        /// <summary>
        /// To Validate Restricted Charactors
        /// </summary>
        /// <param name="obj"></param>
        private void AccountChanged(object obj)
        {
            // Null or empty accounts are left untouched.
            if (!string.IsNullOrEmpty(Account))
            {
                // Removes every run of characters other than word characters, backslash and
                // hyphen, e.g. "AB 12/x-1" becomes "AB12x-1".
                Account = Regex.Replace(Account, @"[^\w\\-]+", string.Empty);
            }
        }

        private void ParentIdChanged()
        {
            // The "--" selection means no parent is chosen, so fields filled from a parent are
            // cleared and quantity and price become editable again.
            if (SelectedParentInstructionId == "--")
            {
                SelectedScripId = null;
                Account = string.Empty;
                SelectedBuySellFlag = null;
                IsBuySelected = null;
                LTP = string.Empty;
                LTPNSE = string.Empty;
                ParentQuantity = string.Empty;
                Price = string.Empty;
                SelectedFundManager = null;
                SplitInstructionIdentifier = null;
                IsParentquantityEnabled = true;
                IsPriceEnabled = true;
            }

            // On an institution terminal the split quantity is editable; otherwise it is locked
            // and the traded quantity is cleared.
            if (InstitutionMainWindowVM.GETInstance.IsInstTerminal)
            {
                IsSplitquantityEnabled = true;
            }
            else
            {
                IsSplitquantityEnabled = false;
                TradedQuantity = string.Empty;
            }
            // From here on the reset runs for any parent selection, not only for "--".
            IsStartTimeNow = true;
            IsStartTime = true;
            IsEndTimeEOD = false;
            IsEndTimeCustom = false;
            Duration = string.Empty;
            Interval = string.Empty;
            IsNoneVolume = true;
            MaxVolume = string.Empty;
            SelectedPriceConditionType = PriceConditionType.CAP;
            ConditionPrice = string.Empty;
            // Account is cleared here even when a real parent was chosen.
            Account = string.Empty;
            SelectedRetaintionType = RetType.EOD;
            SelectedOrderType = OrderPriceType.Limit;
            SplitQuantity = string.Empty;
            DisclosedQuantity = ConstantMessages.ZERO;
            SelectedMemberTrader = null;
            SelectedMemberName = null;
            SelectedTraderName = null;
            IsCopyParentInstruction = false;
            Instruction = string.Empty;
            InternalRemarksForSplit = string.Empty;

            // This expects an InstitutionSplitInstructionView to be open. FirstOrDefault returns
            // null when none is, and the next line then throws, since this method has no catch.
            InstitutionSplitInstructionView window = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
            // The text box is cleared directly as well as through the bound properties.
            window.txt_Quantity.Text = string.Empty;
        }

        /// <summary>
        /// for new inst report non terminal and terminal
        /// </summary>
        private void ParentIdChanged_New()
        {
            // Selecting 0 drops any previously chosen split instruction.
            SelectedSplitInstructionId = 0;

            IsStartTimeNow = true;
            IsStartTime = true;
            IsEndTimeEOD = false;
            IsEndTimeCustom = false;
            Duration = string.Empty;
            Interval = string.Empty;
            IsNoneVolume = true;
            MaxVolume = string.Empty;

            InstitutionSplitInstructionView window = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
            window.txt_Quantity.Text = string.Empty;

            if (InstitutionMainWindowVM.GETInstance.IsInstTerminal)
            {
                // On a terminal, a new split gets condition type 1 and an empty price and account.
                // Otherwise they are read from ParentInstructionMemory, which needs
                // SelectedParentInstructionId to be a numeric string that is present as a key.
                SelectedPriceConditionType = (IsCreateSplitInstruction ? (PriceConditionType)1 : MainWindowVM.GetInstance.ParentInstructionMemory[Convert.ToInt32(SelectedParentInstructionId)].PriceCondition);
                ConditionPrice = IsCreateSplitInstruction ? string.Empty : MainWindowVM.GetInstance.ParentInstructionMemory[Convert.ToInt32(SelectedParentInstructionId)].ConditionPrice;
                Account = IsCreateSplitInstruction ? string.Empty : MainWindowVM.GetInstance.ParentInstructionMemory[Convert.ToInt32(SelectedParentInstructionId)].Account;
            }
            else
            {
                // Off the terminal the condition type is AVG, where ParentIdChanged and
                // ParentIdChanged_Copy use CAP.
                SelectedPriceConditionType = PriceConditionType.AVG;
                ConditionPrice = string.Empty;
                Account = string.Empty;
            }
            SelectedRetaintionType = RetType.EOD;
            SelectedOrderType = OrderPriceType.Limit;
            SplitQuantity = string.Empty;
            DisclosedQuantity = ConstantMessages.ZERO;
            SelectedMemberTrader = null;
            SelectedMemberName = null;
            SelectedTraderName = null;
            // Unlike ParentIdChanged, this variant leaves copy-parent switched on.
            IsCopyParentInstruction = true;
            Instruction = string.Empty;
            InternalRemarksForSplit = string.Empty;
        }

        /// <summary>
        /// copy parent details from another splitted child
        /// </summary>
        private void ParentIdChanged_Copy()
        {
            // Same reset as ParentIdChanged, but it also clears the reply, parent quantity,
            // pending quantity and price, and it keeps the scrip, side and prices.
            ReplyMessage = string.Empty;

            ParentQuantity = string.Empty;
            ParentPendingQuantity = string.Empty;
            Price = string.Empty;
            IsStartTimeNow = true;
            IsStartTime = true;
            IsEndTimeEOD = false;
            IsEndTimeCustom = false;
            Duration = string.Empty;
            Interval = string.Empty;
            IsNoneVolume = true;
            MaxVolume = string.Empty;
            SelectedPriceConditionType = PriceConditionType.CAP;
            ConditionPrice = string.Empty;
            Account = string.Empty;
            SelectedRetaintionType = RetType.EOD;
            SelectedOrderType = OrderPriceType.Limit;
            SplitQuantity = string.Empty;
            DisclosedQuantity = ConstantMessages.ZERO;
            SelectedMemberTrader = null;
            SelectedMemberName = null;
            SelectedTraderName = null;
            IsCopyParentInstruction = true;
            Instruction = string.Empty;
            InternalRemarksForSplit = string.Empty;

            InstitutionSplitInstructionView window = Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
            window.txt_Quantity.Text = string.Empty;

            // The parameterless overload is called here, not LoadMemberTraderList(int) above.
            LoadMemberTraderList();
        }
        #endregion

        #region EventsZ

        /// <summary>
        /// Predicate matching a broadcast entry whose key equals the stored _scripCode.
        /// </summary>
        private bool IsScripEqual(KeyValuePair<int, BroadcastReceiver.ScripDetails> m)
        {
            return m.Key == _scripCode;
        }

        /// <summary>
        /// Command handler; the argument is ignored.
        /// </summary>
        private void SplitHo(object obj)
        {
            SaveInstructions();
        }

        /// <summary>
        /// Always uses the plain ParentIdChanged reset, not the _New or _Copy variants.
        /// </summary>
        private void ParentInstructionChanged(object obj)
        {
            ParentIdChanged();
        }

        /// <summary>
        /// Command handler that reloads scrip details; the argument is ignored.
        /// </summary>
        private void ScripIdChanged(object obj)
        {
            FetchScripDetails();
        }

        /// <summary>
        /// Passes the command argument to AccountChanged, which also ignores it.
        /// </summary>
        private void Accountchanger(object obj)
        {
            AccountChanged(obj);
        }
        #endregion
    }
}
