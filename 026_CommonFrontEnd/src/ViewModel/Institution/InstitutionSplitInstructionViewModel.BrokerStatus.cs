/*
 * Checks whether the broker chosen on the split-instruction screen has any logged-in trader, and
 * fills that screen from a saved split instruction. Both checks search the singleton
 * MainWindowVM's MappedDealersTraders and TraderMemory for the first non-LLC trader whose
 * InstituteName matches the broker, then read that member's LoginStatusCount from
 * BrokerEmpanelmentMemory. One check shows a message box on failure and the other returns false
 * silently. The form filler looks up SplitInstructionMemory by SelectedSplitInstructionId and
 * copies each saved field into the view-model properties and the view's time text boxes.
 */
using System;
using System.Linq;
using System.Speech.Synthesis;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using SocketConnection;
using Utilities;
using SpeechSynthesizer = System.Speech.Synthesis.SpeechSynthesizer;
namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using IFSAgent = MarketWatch.Shared.SessionData;
    // The saved split instruction, read from SplitInstructionMemory under these names.
    using BaseModel = CommonFrontEnd.Model.Institution.MainInstructionModel;
    using SplitInstructionParamsModel = CommonFrontEnd.Model.Institution.MainInstructionModel;
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region Function

        /// <summary>
        /// Validation of BoxBroker Status
        /// </summary>
        /// <param name="SelectedBroker"></param>
        public bool VerifySelectedBrokerStatus(string SelectedBroker)
        {
            //Get SelectedMemberID
            int selectedMemberID = -1;
            // MemberTraderList is only null-checked here and is not searched; the lookup uses
            // TraderMemory instead.
            if (MemberTraderList != null && MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
            {
                DealerTraderModel selectedMemberTrader = null;
                foreach (int item in MainWindowVM.GetInstance.MappedDealersTraders)
                {
                    // Traders are looked up only on an institution terminal. Otherwise
                    // selectedMemberTrader stays null, the member ID stays -1, and the method
                    // returns true.
                    if (IFSAgent.GETInstance.IsInstTerminal)
                    {
                        selectedMemberTrader = MainWindowVM.GetInstance.TraderMemory.Values
                         .Where(x => x.Identifier == item).FirstOrDefault();

                    }

                    if (selectedMemberTrader != null)
                    {
                        if (selectedMemberTrader.InstituteName == SelectedBroker)
                        {
                            // LLC traders are skipped and the loop keeps going, so a later non-LLC
                            // trader of the same institute can still supply the member ID.
                            if (selectedMemberTrader.Role != Constants.LLC)
                            {
                                // Trader identifiers pack the member and trader as MemberID *
                                // 100000 + TraderID, as in the form filler below, so integer
                                // division recovers the member. For example, 1234500042 / 100000
                                // gives 12345.
                                selectedMemberID = selectedMemberTrader.Identifier / 100000;
                                break;
                            }
                        }
                    }
                }
            }

            // The check fails only when an empanelment record exists for the member and its
            // LoginStatusCount is zero. A missing record or an unmatched broker lets the
            // instruction through.
            if (selectedMemberID != -1 && MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
            {
                BrokerEmpanelmentModel BrokerEmpanelment = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(x => x.BrokerId == selectedMemberID).FirstOrDefault();
                if (BrokerEmpanelment != null)
                {
                    if (BrokerEmpanelment.LoginStatusCount == 0)
                    {
                        MessageBoxResult result = System.Windows.MessageBox.Show(Constants.msgNoTraderMapped, Constants.AppName, System.Windows.MessageBoxButton.OK);
                        return false;
                    }
                }
            }
            return true;
        }

        //Bulk
        public bool VerifySelectedBrokerStatusBulk(string SelectedBroker)
        {
            //Get SelectedMemberID
            int selectedMemberID = -1;
            // This is the same search as VerifySelectedBrokerStatus, but it shows no message box,
            // so the caller must report a false result itself.
            if (MemberTraderList != null && MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
            {
                DealerTraderModel selectedMemberTrader = null;
                foreach (int item in MainWindowVM.GetInstance.MappedDealersTraders)
                {
                    if (IFSAgent.GETInstance.IsInstTerminal)
                    {
                        selectedMemberTrader = MainWindowVM.GetInstance.TraderMemory.Values
                          .Where(x => x.Identifier == item).FirstOrDefault();
                    }
                    if (selectedMemberTrader != null)
                    {
                        if (selectedMemberTrader.InstituteName == SelectedBroker)
                        {
                            if (selectedMemberTrader.Role != Constants.LLC)
                            {
                                // This uses the same packing as above, so 1234500042 / 100000
                                // gives member 12345.
                                selectedMemberID = selectedMemberTrader.Identifier / 100000;
                                break;
                            }
                        }
                    }
                }
            }

            if (selectedMemberID != -1 && MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
            {
                BrokerEmpanelmentModel BrokerEmpanelment = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(x => x.BrokerId == selectedMemberID).FirstOrDefault();
                if (BrokerEmpanelment != null)
                {
                    if (BrokerEmpanelment.LoginStatusCount == 0)
                    {
                        // There is no prompt here. A zero login count simply yields false.
                        return false;
                    }
                }
            }
            return true;
        }


        // To assign the saved split instruction parameters to the existing split instruction form
        private void SplitTopUpWithValidSecurityCB()
        {
            // Nothing on the form changes when the memory is null or the selected ID has no saved
            // entry.
            if (MainWindowVM.GetInstance.SplitInstructionMemory != null && MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(SelectedSplitInstructionId))
            {
                this.ReplyMessage = string.Empty;
                BaseModel paramsmodel = null;
                MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(SelectedSplitInstructionId, out paramsmodel);
                if (paramsmodel != null)
                {
                    SplitInstructionParamsModel objSplitInstructionParamsModel = (SplitInstructionParamsModel)paramsmodel;
                    // The parent ID is set from the saved entry, and the split ID is echoed as
                    // text for display.
                    SelectedParentInstructionId = objSplitInstructionParamsModel.ParentInstructionID.ToString();
                    this.SplitInstructionIdentifier = SelectedSplitInstructionId.ToString();
                    // The saved member and trader IDs are packed the same way as TraderMemory
                    // keys. For example, member 12345 with trader 42 gives 1234500042.
                    var instTraderName = MemberTraderList.FirstOrDefault(y => y.Identifier == objSplitInstructionParamsModel.MemberID * 100000 + objSplitInstructionParamsModel.TraderID);
                    IsStartTime = objSplitInstructionParamsModel.IsStartTime;

                    // The saved start time is written to the text box only when IsStartTime is
                    // false. Otherwise the box keeps its current text.
                    if (!IsStartTime)
                    {
                        institutionSplitInstructionView.txtStartTime.Text = objSplitInstructionParamsModel.StartTime;
                    }
                    IsEndTimeEOD = objSplitInstructionParamsModel.IsEndTimeEOD;
                    IsEndTimeCustom = objSplitInstructionParamsModel.IsEndTimeCustom;
                    // A custom end time is restored from the saved value. Otherwise the box shows
                    // today's date as a short date string.
                    institutionSplitInstructionView.txtEndTime.Text = IsEndTimeCustom ? objSplitInstructionParamsModel.EndTime : DateTime.Now.ToShortDateString();
                    Duration = objSplitInstructionParamsModel.Duration;
                    Interval = objSplitInstructionParamsModel.Interval;
                    // The saved IsMaxVolume flag drives IsNoneVolume. When that flag is set,
                    // MaxVolume is blanked rather than restored.
                    IsNoneVolume = objSplitInstructionParamsModel.IsMaxVolume;
                    MaxVolume = IsNoneVolume ? string.Empty : objSplitInstructionParamsModel.MaxVolume;
                    SelectedPriceConditionType = objSplitInstructionParamsModel.PriceCondition;
                    ConditionPrice = objSplitInstructionParamsModel.ConditionPrice;
                    SelectedRetaintionType = objSplitInstructionParamsModel.Retention;
                    SelectedOrderType = objSplitInstructionParamsModel.InstructionType;
                    SplitQuantity = objSplitInstructionParamsModel.SplitQuantity;
                    TradedQuantity = objSplitInstructionParamsModel.SplitTradedQuantity.ToString();
                    // The saved split quantity is kept as a long in previousSplitQuantity,
                    // alongside SplitQuantity.
                    previousSplitQuantity = Convert.ToInt64(objSplitInstructionParamsModel.SplitQuantity);
                    DisclosedQuantity = objSplitInstructionParamsModel.DisclosedQuantity;
                    Account = objSplitInstructionParamsModel.Account;
                    // This may assign null when the trader is not in MemberTraderList. The else
                    // branch then tries TraderMemory.
                    SelectedMemberTrader = instTraderName;
                    if (SelectedMemberTrader != null)
                    {
                        // SelectedMemberTrader is assigned before this call, and the member and
                        // trader names are set only after it.
                        MemberTraderListFromMemberTraderName();
                        SelectedMemberName = SelectedMemberTrader.InstituteName;
                        SelectedTraderName = SelectedMemberTrader.DealerName;
                    }
                    else
                    {
                        DealerTraderModel selectedTrader = null;
                        int traderIdentifier = (objSplitInstructionParamsModel.MemberID * 100000) + objSplitInstructionParamsModel.TraderID;
                        // This is the fallback for a trader missing from MemberTraderList. It
                        // looks the trader up directly in TraderMemory by the packed identifier.
                        if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(traderIdentifier))
                        {
                            MainWindowVM.GetInstance.TraderMemory.TryGetValue(traderIdentifier, out selectedTrader);
                        }
                        if (selectedTrader != null)
                        {
                            SelectedMemberTrader = selectedTrader;
                        }
                        // If the trader is in neither list, SelectedMemberTrader stays null and
                        // the member and trader names keep their previous values.
                        if (SelectedMemberTrader != null)
                        {
                            SelectedMemberName = SelectedMemberTrader.InstituteName;
                            SelectedTraderName = SelectedMemberTrader.DealerName;

                        }
                    }
                    IsCopyParentInstruction = objSplitInstructionParamsModel.IsGetParentInstruction;
                    Instruction = objSplitInstructionParamsModel.Instruction;
                    InternalRemarksForSplit = objSplitInstructionParamsModel.InternalRemarksForSplit;
                    // Both remark properties receive the same saved InternalRemarksForSplit value.
                    GlobleInternalRemarks = objSplitInstructionParamsModel.InternalRemarksForSplit;
                }
            }
        }

        #endregion Function
    }
}
