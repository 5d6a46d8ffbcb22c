/*
 * Fills the split-instruction screen's member, trader and fund-manager pickers from the mapped
 * dealers and traders. It queues and sends split instructions one at a time, and reacts to field
 * focus changes with validation and amounts in words. Member and trader lookups go to TraderMemory
 * on an institution terminal and to DealerMemory otherwise. Bulk and quick splits each keep a
 * queue of models that runs in step with a row list in InstitutionInstructionWindowVM, and both
 * lists must stay the same length. Only the head of a queue is sent. The next one goes out only
 * after the matching status-update method reports a result for the current head.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// This is a ViewModel class for the Institution Split Instruction page, in which it contains all fields to split or edit any parent instruction.
    /// This class also consists of various events to be performed while editing or submitting a split instruction.
    /// This class will also Request for Split/Edit for any parent instruction.
    /// </summary>
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region public Methods
        /// <summary>
        /// Rebuilds both lists from scratch on each call, so entries from an earlier load never
        /// remain. TraderNameForSplitInstruction runs only when at least one member name was found.
        /// Fund managers are loaded only on a non-institution terminal.
        /// </summary>
        public void LoadMemberTraderList()
        {
            try
            {
                MemberNameList = new ObservableCollection<BrokerLookup>();
                MemberTraderList = new ObservableCollection<DealerTraderModel>();
                // The MemberTraderList check is always true here because the list was just
                // created. The real guards are that the mapped id collection exists and is not
                // empty.
                if (MemberTraderList != null && MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
                {
                    long uidBroker = 0;
                    foreach (var item in MainWindowVM.GetInstance.MappedDealersTraders)
                    {
                        DealerTraderModel member = null;
                        // Institution terminal: a trader is listed only when its member has an
                        // empanelment entry. Otherwise every dealer found in DealerMemory is
                        // listed.
                        if (AppData.IsInstTerminal)
                        {
                            //for trader and member users traders are added in TraderMemory
                            member = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.DealerTraderId == item).FirstOrDefault();
                            if (member != null)
                            {
                                // Builds the empanelment key by joining the digits of InstId and
                                // UserMemberId as text and parsing the result. For example, InstId
                                // 12 and UserMemberId 345 give "12345", which becomes 12345. The
                                // joined text must fit in a long, or Convert.ToInt64 throws.
                                uidBroker = Convert.ToInt64(AppData.InstId.ToString() + member.UserMemberId.ToString());
                                if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null && MainWindowVM.GetInstance.BrokerEmpanelmentMemory.ContainsKey(uidBroker))
                                {
                                    // The member shows as logged in when the empanelment entry has
                                    // a LoginStatusCount above zero, and as logged out otherwise.
                                    BrokerLookup memNameObj = new BrokerLookup()
                                    {
                                        BrokerId = member.UserMemberId,
                                        BrokerName = member.InstituteName,
                                        IsBrokerLoggedIn = MainWindowVM.GetInstance.BrokerEmpanelmentMemory[uidBroker].LoginStatusCount > 0 ? CommonConstants.LogInStatus : CommonConstants.LogOutStatus
                                    };
                                    MemberTraderList.Add(member);
                                    // Here duplicates are found through BrokerLookup's own
                                    // equality on a newly built object. The other branch compares
                                    // institute names instead.
                                    if (!MemberNameList.Contains(memNameObj))
                                    {
                                        MemberNameList.Add(memNameObj);
                                    }
                                }
                            }
                        }
                        else
                        {
                            // DealerMemory is keyed by the mapped id, so a direct lookup is
                            // enough. A missing id leaves member null and the id is skipped.
                            MainWindowVM.GetInstance.DealerMemory.TryGetValue(item, out member);
                            if (member != null)
                            {
                                // In dealer mode, BrokerId holds the dealer's own trader id and
                                // the status is always shown as logged in.
                                BrokerLookup memNameObj = new BrokerLookup()
                                {
                                    BrokerId = member.DealerTraderId,
                                    BrokerName = member.InstituteName,
                                    IsBrokerLoggedIn = CommonConstants.LogInStatus
                                };
                                MemberTraderList.Add(member);
                                // The first dealer seen for each institute name supplies the
                                // member entry. Later dealers of the same institute are added only
                                // to MemberTraderList.
                                if (MemberNameList.FirstOrDefault(x => x.BrokerName == member.InstituteName) == null)
                                {
                                    MemberNameList.Add(memNameObj);
                                }
                            }
                        }

                    }

                    // A new sorted collection replaces the old one rather than sorting in place.
                    if (MemberNameList != null && MemberNameList.Count() > 0)
                    {
                        // Sort Member List
                        MemberNameList = new ObservableCollection<BrokerLookup>(MemberNameList.OrderBy(x => x.BrokerName));
                        
                        if (!AppData.IsInstTerminal)
                        {
                            FundManagerList = new ObservableCollection<FundManagerLookup>();
                            // The logged-in dealer is matched by its trader id against
                            // AppData.TraderId. Fund managers are loaded only when that match is
                            // found.
                            DealerTraderModel loggedInDealer = MainWindowVM.GetInstance.DealerMemory.Values.FirstOrDefault(x => x.DealerTraderId == AppData.TraderId);
                            if (loggedInDealer != null)
                            {
                                LoadFundManagerList(loggedInDealer.UserMemberId);
                                if (FundManagerList.Count > 0)
                                {
                                    // The first fund manager is preselected whenever the list is
                                    // not empty.
                                    SelectedFundManager = FundManagerList[0];
                                }
                            }
                            if (FundManagerList.Count > 0)
                            {
                                SelectedFundManager = FundManagerList[0];
                            }
                        }
                        // Fills the trader list for whatever SelectedMemberName holds at this
                        // point.
                        TraderNameForSplitInstruction();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonConstants.CurrentPage);
            }
        }

        /// <summary>
        /// Lists the names of every non-investor dealer or trader whose institute name equals
        /// SelectedMemberName, in mapped order, and preselects the first. Names are not
        /// deduplicated. If nothing matches, SelectedTraderName keeps its previous value.
        /// </summary>
        public void TraderNameForSplitInstruction()
        {
            TraderList = new ObservableCollection<string>();
            if (MemberTraderList != null && MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
            {
                foreach (var item in MainWindowVM.GetInstance.MappedDealersTraders)
                {
                    DealerTraderModel member = null;
                    if (AppData.IsInstTerminal)
                    {
                        member = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.DealerTraderId == item).FirstOrDefault();
                    }
                    else
                    {
                        MainWindowVM.GetInstance.DealerMemory.TryGetValue(item, out member);
                    }
                    if (member != null)
                    {
                        if (member.InstituteName == SelectedMemberName)
                        {
                            if (member.Role != CommonConstants.InvestorUserRole)
                            {
                                TraderList.Add(member.DealerName);
                            }
                        }
                    }
                }

                // The first matching trader is selected only when a member is chosen and at least
                // one trader matched.
                if (SelectedMemberName != null && TraderList.Count() > 0)
                {
                    SelectedTraderName = TraderList[0];
                }
            }
        }

        /// <summary>
        /// Finds the first mapped dealer or trader whose DealerName equals SelectedTraderName and
        /// whose InstituteName equals SelectedMemberName. Blank names never match. If none matches,
        /// SelectedMemberTrader keeps its previous value.
        /// </summary>
        public void MemberTraderListFromMemberTraderName()
        {
            if (MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
            {
                foreach (var item in MainWindowVM.GetInstance.MappedDealersTraders)
                {
                    DealerTraderModel member = null;
                    if (AppData.IsInstTerminal)
                    {
                        member = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.DealerTraderId == item).FirstOrDefault();
                    }
                    else
                    {
                        MainWindowVM.GetInstance.DealerMemory.TryGetValue(item, out member);
                    }
                    if (member != null && !string.IsNullOrWhiteSpace(member.DealerName) && member.DealerName == SelectedTraderName
                        && !string.IsNullOrWhiteSpace(member.InstituteName) && member.InstituteName == SelectedMemberName)
                    {
                        SelectedMemberTrader = member;
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Resolves a trader for the given member name without touching the screen's selection
        /// properties. The local SelectedTraderName and TraderList hide the properties of the same
        /// names. The effect is that SelectedMemberTrader becomes the first non-investor entry of
        /// that member in mapped order.
        /// </summary>
        public void MemberTraderListFromMemberTraderName_SplitBatch(string MemberName)
        {
            if (MainWindowVM.GetInstance.MappedDealersTraders != null && MainWindowVM.GetInstance.MappedDealersTraders.Any())
            {
                string SelectedTraderName = string.Empty;
                List<string> TraderList = new List<string>();
                foreach (var item in MainWindowVM.GetInstance.MappedDealersTraders)
                {
                    DealerTraderModel member = null;
                    if (AppData.IsInstTerminal)
                    {
                        member = MainWindowVM.GetInstance.TraderMemory.Values.Where(x => x.DealerTraderId == item).FirstOrDefault();
                    }
                    else
                    {
                        MainWindowVM.GetInstance.DealerMemory.TryGetValue(item, out member);
                    }
                    if (member != null)
                    {
                        if (member.InstituteName == MemberName)
                        {
                            if (member.Role != CommonConstants.InvestorUserRole)
                            {
                                TraderList.Add(member.DealerName);
                            }
                        }
                    }
                    // TraderList[0] is fixed by the first non-investor entry of this member. The
                    // check below then accepts only an entry with that same name, which is
                    // normally the entry that was just added.
                    if (MemberName != null && TraderList.Count() > 0)
                    {
                        SelectedTraderName = TraderList[0];
                    }
                    // If that first entry has a blank DealerName, nothing is selected.
                    // SelectedTraderName stays blank, and the blank-name checks reject every later
                    // entry.
                    if (member != null && !string.IsNullOrWhiteSpace(member.DealerName) && member.DealerName == SelectedTraderName
                    && !string.IsNullOrWhiteSpace(member.InstituteName) && member.InstituteName == MemberName)
                    {
                        SelectedMemberTrader = member;
                        break;
                    }
                }
            }
        }

        
        /// <summary>
        /// This method will generate a Bulk Split Instruction Models
        /// </summary>
        /// <returns>This method will return boolean</returns>
        public bool Bulk_ConditionPrice_List(SplitBulkChangeModel Split)
        {
            try
            {
                // CreateBulkSplitInstructionModel builds the model from one bulk-change row.
                // mainInstructionModel is overwritten even when the result is null.
                MainInstructionModel splitInstructionModel = CreateBulkSplitInstructionModel(Split);
                mainInstructionModel = splitInstructionModel;
                if (splitInstructionModel == null)
                {
                    return false;
                }
                // Queues the model for SubmitBulkSplit. Queue order is send order, and it must
                // match InstitutionInstructionWindowVM.splitBulkChangeLists.
                splitBulkChangeInstructionModels.Add(splitInstructionModel);
                return true;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonConstants.CurrentPage);
                // A failure discards the whole bulk queue, including models queued by earlier
                // successful calls. The caller then has to rebuild it.
                if (splitBulkChangeInstructionModels != null && splitBulkChangeInstructionModels.Count > 0)
                {
                    splitBulkChangeInstructionModels.Clear();
                }
                return false;
            }
        }
        /// <summary>
        /// This method will generate a Parent Quick Split Instruction Models
        /// </summary>
        /// <returns>This method will return boolean</returns>
        public bool ParentQuickSplitModelList(ParentQuickSplitModel Split)
        {
            try
            {
                // Builds one quick-split model. A null result is reported as false and nothing is
                // queued.
                MainInstructionModel splitInstructionModel = CreateQuickSplitInstructionModel(Split);
                if (splitInstructionModel == null)
                {
                    return false;
                }
                normalSplitInstructionModels.Add(splitInstructionModel);
                return true;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonConstants.CurrentPage);
                // As with bulk splits, any exception empties the entire quick-split queue.
                if (normalSplitInstructionModels != null && normalSplitInstructionModels.Count > 0)
                {
                    normalSplitInstructionModels.Clear();
                }
                return false;
            }
        }


        /// <summary>
        /// This method will submit the Bulk SPlit Instructions
        /// </summary>
        public void SubmitBulkSplit()
        {
            // Sends only the head of the queue. The queue must not be empty, or indexing [0]
            // throws. The head is also stored in MemoryManager.DummySplitInstructionModel before
            // SendETI4032 is called.
            MemoryManager.DummySplitInstructionModel = splitBulkChangeInstructionModels[0];
            SendETI4032(splitBulkChangeInstructionModels[0]);
        }
        /// <summary>
        /// This method will change the split instruction status
        /// </summary>
        /// <param name="Status">set the status </param>
        public void SplitBulkStatusUpdate(int StatusCode, string Status = "Error while submitting split instruction")
        {
            int SplitIndex = -1;
            // Finds the row for the current head by reference in SplitBulkChangeCollection. If the
            // row is absent, no reply is written but the queue still advances.
            SplitIndex = InstitutionInstructionWindowVM.SplitBulkChangeCollection.IndexOf(InstitutionInstructionWindowVM.splitBulkChangeLists[0]);
            if (!(SplitIndex == -1))
            {
                if (StatusCode == 1)
                {
                    Status = CommonConstants.SplitSubmitted;
                }
                InstitutionInstructionWindowVM.SplitBulkChangeCollection[SplitIndex].Reply = Status;
            }
            SendNextBulkSplit();
        }
        /// <summary>
        /// This method will send the next bulk split
        /// </summary>
        public void SendNextBulkSplit()
        {
            try
            {
                // Removes the head from both the model queue and the row list together, so index 0
                // of each keeps referring to the same split.
                splitBulkChangeInstructionModels.RemoveAt(0);
                InstitutionInstructionWindowVM.splitBulkChangeLists.RemoveAt(0);
                if (splitBulkChangeInstructionModels.Count > 0)
                {
                    MemoryManager.DummySplitInstructionModel = splitBulkChangeInstructionModels[0];
                    SendETI4032(splitBulkChangeInstructionModels[0]);
                }
                else
                {
                    // An empty queue means the bulk run is finished.
                    IsSplitInstructionSubmited = true;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonConstants.CurrentPage);
                // After a failure both lists are cleared so they stay the same length.
                if (splitBulkChangeInstructionModels.Count > 0)
                {
                    splitBulkChangeInstructionModels.Clear();
                    InstitutionInstructionWindowVM.splitBulkChangeLists.Clear();
                }
            }


        }
        /// <summary>
        /// This method will submit the Parent Quick SPlit Instructions
        /// </summary>
        public void SubmitParentQuickSplit()
        {
            // Resets the per-run counters. qsplitsUBmitted holds the total queued, and
            // SendNextQuickSplit uses it to count failures.
            qsplitsUBmitted = 0;
            successSplitCount = 0;
            if (normalSplitInstructionModels != null && normalSplitInstructionModels.Count > 0)
            {
                qsplitsUBmitted = normalSplitInstructionModels.Count;
                //For cases when System time is incorrect and Qickly Command is used to submit Split
                if (Convert.ToInt64(normalSplitInstructionModels[0].SplitQuantity) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[normalSplitInstructionModels[0].ParentInstructionID].PendingQuantity))
                {
                    ParentQuickSplitStatusUpdate(2, CommonConstants.NotPending);
                }
                else
                {
                    MemoryManager.DummySplitInstructionModel = normalSplitInstructionModels[0];
                    SendETI4032(normalSplitInstructionModels[0]);
                }
            }
            else if (normalSplitInstructionModels != null && normalSplitInstructionModels.Count == 0)
            {
                // Nothing was queued, so the quick-split button is re-enabled and the run counts
                // as finished.
                InstitutionInstructionWindowVM.GetInstance.ParentQuickSplitEnable = true;
                GetInstance.IsSplitInstructionSubmited = true;
            }
            else
            {
                InstitutionInstructionWindowVM.GetInstance.ParentQuickSplitEnable = true;
                GetInstance.IsSplitInstructionSubmited = true;
                if (normalSplitInstructionModels != null)
                {
                    normalSplitInstructionModels.Clear();
                }
                MessageBox.Show("Something went wrong. You have any pending orders to submit.");
            }
        }

        /// <summary>
        /// This method will change the parent quick split instruction status
        /// </summary>
        /// <param name="Status">set the status </param>
        public void ParentQuickSplitStatusUpdate(int StatusCode, string Status = "Error while submitting split instruction")
        {
            int SplitIndex = -1;
            // The row is looked up by reference. When it is missing, even a code-1 result is not
            // added to successSplitCount.
            SplitIndex = InstitutionInstructionWindowVM.ParentQuickSplitCollection.IndexOf(InstitutionInstructionWindowVM.sliceSplitLists[0]);
            if (!(SplitIndex == -1))
            {
                if (StatusCode == 1)
                {
                    Status = CommonConstants.SplitSubmitted;
                    successSplitCount++;
                    InstitutionInstructionWindowVM.ParentQuickSplitCollection[SplitIndex].Quantity = MainWindowVM.GetInstance.ParentInstructionMemory[InstitutionInstructionWindowVM.sliceSplitLists[0].ParentInstructionID].PendingQuantity;
                }
                else if (StatusCode == 2)
                {
                    Status = CommonConstants.NotPending;
                }
                InstitutionInstructionWindowVM.ParentQuickSplitCollection[SplitIndex].InstructionStatus = Status;
            }
            SendNextQuickSplit();
        }
        /// <summary>
        /// This method will send the next quick split
        /// </summary>
        public void SendNextQuickSplit()
        {
            try
            {
                // Drops the finished head from both lists so that they stay aligned.
                normalSplitInstructionModels.RemoveAt(0);
                InstitutionInstructionWindowVM.sliceSplitLists.RemoveAt(0);
                if (normalSplitInstructionModels.Count > 0)
                {
                    //For cases when System time is incorrect and Qickly Command is used to submit Split
                    if (Convert.ToInt64(normalSplitInstructionModels[0].SplitQuantity) > Convert.ToInt64(MainWindowVM.GetInstance.ParentInstructionMemory[normalSplitInstructionModels[0].ParentInstructionID].PendingQuantity))
                    {
                        ParentQuickSplitStatusUpdate(2, CommonConstants.NotPending);
                    }
                    else
                    {
                        MemoryManager.DummySplitInstructionModel = normalSplitInstructionModels[0];
                        SendETI4032(normalSplitInstructionModels[0]);
                    }
                }
                else
                {
                    // The queue is empty, so the run is finished and a summary is shown.
                    InstitutionInstructionWindowVM.GetInstance.ParentQuickSplitEnable = true;
                    IsSplitInstructionSubmited = true;
                    string ConfirmationMessage = CommonConstants.SuccessfullyPlaced + successSplitCount.ToString() + CommonConstants.SuccessfullySplitOrders;
                    // Failures are the splits that were queued but not counted as successful. For
                    // example, 5 queued with 3 successes gives 2 failures. That leads to the
                    // "placed 3, check 2" message built below.
                    int FailedSplitOrders = qsplitsUBmitted - successSplitCount;
                    if (successSplitCount != 0 && FailedSplitOrders != 0)
                    {
                        ConfirmationMessage = CommonConstants.SuccessfullyPlaced + successSplitCount.ToString() + CommonConstants.CheckFor + FailedSplitOrders.ToString() + CommonConstants.SplitValidations;
                    }
                    else if (successSplitCount != 0)
                    {
                        ConfirmationMessage = CommonConstants.SuccessfullyPlaced + successSplitCount.ToString() + CommonConstants.SuccessfullySplitOrders;
                    }
                    else if (FailedSplitOrders != 0)
                    {
                        ConfirmationMessage = CommonConstants.NoSplitOrdersPlaced + FailedSplitOrders.ToString() + CommonConstants.SplitValidations;
                    }

                    MessageBox.Show(ConfirmationMessage, CommonConstants.Confirmation, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonConstants.CurrentPage);
                // On error both lists are cleared and the button is re-enabled.
                // IsSplitInstructionSubmited is not set on this path.
                if (normalSplitInstructionModels.Count > 0)
                {
                    normalSplitInstructionModels.Clear();
                }
                InstitutionInstructionWindowVM.sliceSplitLists.Clear();
                InstitutionInstructionWindowVM.GetInstance.ParentQuickSplitEnable = true;
            }
        }
        /// <summary>
        /// This method will be executed when the PARENT QUANTITY TEXT BOX is losses its focus.
        /// If the entered value is valid then the corresponding Quantity in Words is shown, else relative ERROR is shown.
        /// </summary>
        private void OnParentQuantityLostFocus()
        {
            ReplyMessage = string.Empty;
            ParentQuantityInWords = string.Empty;
            string errorID = string.Empty;
            string errorValue = string.Empty;
            // errorID is always empty at this point, so the value in words is always recomputed
            // here.
            if (!string.IsNullOrWhiteSpace(errorID))
                ReplyMessage = errorID;
            else if (string.IsNullOrWhiteSpace(errorID))
            {
                // The value in words needs both quantity and price. Both are expected to be
                // numeric text, because Convert.ToInt64 and Convert.ToDecimal throw on anything
                // else.
                if (!string.IsNullOrWhiteSpace(ParentQuantity) && !string.IsNullOrWhiteSpace(Price))
                    ParentValueInWords = CommonFunctions.GetValueInWords(Convert.ToInt64(ParentQuantity), Convert.ToDecimal(Price));
                else if (string.IsNullOrWhiteSpace(ParentQuantity) || string.IsNullOrWhiteSpace(Price))
                    ParentValueInWords = string.Empty;
            }
            if (!string.IsNullOrWhiteSpace(ParentQuantity))
            {
                ParentQuantityInWords = CommonFunctions.GetQuantityInWords(Convert.ToInt64(ParentQuantity));
            }
            // When a new split is being created, the pending and split quantities follow the
            // parent quantity just entered.
            if (IsCreateSplitInstruction)
            {
                ParentPendingQuantity = ParentQuantity;
                SplitQuantity = ParentQuantity;
            }
        }
        /// <summary>
        /// This method will be executed when the PARENT PENDING QUANTITY TEXT BOX is losses its focus.
        /// If the entered value is valid then the corresponding Quantity in Words is shown.
        /// </summary>
        private void OnParentPendingQuantityLostFocus()
        {
            ParentPendingQuantityInWords = string.Empty;
            if (!string.IsNullOrWhiteSpace(ParentPendingQuantity))
            {
                ParentPendingQuantityInWords = CommonFunctions.GetQuantityInWords(Convert.ToInt64(ParentPendingQuantity));
            }
        }

        /// <summary>
        /// This method will be executed when the PARENT PRICE TEXT BOX is losses its focus.
        /// This method will check the Lower and Upper limits of the given price value.
        /// If the entered value is valid then the corresponding Value in Words is shown, else relative ERROR is shown.
        /// </summary>
        private void OnParentPriceLostFocus()
        {
            ReplyMessage = string.Empty;
            ParentValueInWords = string.Empty;
            // Passes 0 as the instruction id when SelectedParentInstructionId equals _parentID.
            // Otherwise the id is parsed as an int, and the split id likewise defaults to 0 when
            // blank.
            int SelectedInstructionID = SelectedParentInstructionId == _parentID ? 0 : Convert.ToInt32(SelectedParentInstructionId);
            int SplitInsId = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : Convert.ToInt32(SplitInstructionIdentifier);
            string errorID = string.Empty;
            string errorValue = string.Empty;
            // The price is validated only when a scrip is selected. Any error text is written into
            // errorID and errorValue by reference.
            if (!string.IsNullOrWhiteSpace(SelectedScripId))
                CommonFrontEnd.Common.Validations.ValidateInstitutionPrice(_scripCode.ToString(), Price, ref errorID, ref errorValue, false, Title, SelectedInstructionID, SplitInsId, 'R');
            // A validation error is shown in ReplyMessage and suppresses the value in words.
            if (!string.IsNullOrWhiteSpace(errorID))
                ReplyMessage = errorID;
            else if (string.IsNullOrWhiteSpace(errorID))
            {
                if (!string.IsNullOrWhiteSpace(ParentQuantity) && !string.IsNullOrWhiteSpace(Price))
                    ParentValueInWords = CommonFunctions.GetValueInWords(Convert.ToInt64(ParentQuantity), Convert.ToDecimal(Price));
            }
        }
        /// <summary>
        /// This method will be executed when the START NOW IS CHECKED.
        /// Start Time Text Box will be disabled and TimeDurartion Value is set to a string.Empty (Clearing the duration Value).
        /// </summary>
        private void OnStartTimeNow()
        {
            // Clearing Duration makes it get recalculated from the new start and end settings.
            Duration = string.Empty;
            if (institutionSplitInstructionView != null)
                institutionSplitInstructionView.dtpStartTimeCallback.IsEnabled = IsStartTime ? false : true;
        }
        /// <summary>
        /// This method will be executed when the End Time Custom CheckBox is Checked.
        /// End Time Text Box will be disabled and TimeDurartion Value is set to a string.Empty (Clearing the duration Value). 
        /// </summary>
        private void OnEndTimeCustom()
        {
            Duration = string.Empty;
            if (institutionSplitInstructionView != null)
            {
                // The end-time picker is usable only for a custom end time.
                institutionSplitInstructionView.dtpEndTimeCallback.IsEnabled = IsEndTimeCustom ? true : false;
                // With a custom end and a fixed start, the end time is checked right away so that
                // Duration is refreshed or an error is shown.
                if (!IsStartTime && IsEndTimeCustom)
                {
                    if (institutionSplitInstructionView != null)
                    {
                        OnEndTimeLostFocus();
                    }
                }
            }
        }

        /// <summary>
        /// This method will Validate the Start Time & End Time for a date.
        /// If the Validations fail then the relative ERROR is thrown, else there will be no validation message.
        /// </summary>
        private void DateTimeValidation(int SelectedInstructionId, int SplitInsId)
        {
            ReplyMessage = string.Empty;
            _startTimeCompareErrMsg = string.Empty;
            _endTimeCompareErrMsg1 = string.Empty;
            _endTimeCompareErrMsg2 = string.Empty;
            _endTimeCompareErrMsg = string.Empty;
            DateTime StartTime = Convert.ToDateTime(institutionSplitInstructionView.dtpStartTimeCallback.Text);
            DateTime EndTime = Convert.ToDateTime(institutionSplitInstructionView.dtpEndTimeCallback.Text);
            // The server clock is formatted with CommonConstants.TimeFormat and parsed back, so it
            // keeps only what that format holds before being compared with the picker values.
            DateTime serverTime = Convert.ToDateTime(CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString(CommonConstants.TimeFormat));
            TimeSpan difference = StartTime - serverTime;
            double totalMinutes = difference.TotalMinutes;

            TimeSpan timeDifferenceWithServerTime = EndTime - serverTime;
            double timeDifferenceWithServerTimeMinutes = timeDifferenceWithServerTime.TotalMinutes;

            TimeSpan timeDrationmin = EndTime - StartTime;
            double timeDrationTotalMinutes = timeDrationmin.TotalMinutes;
            // For example, a start of 10:30 and an end of 10:15 give -15 minutes, which reports
            // CommonConstants.EndTime. This check applies only with a fixed start and a custom
            // end.
            if (!IsStartTime && IsEndTimeCustom && timeDrationTotalMinutes < 0)
            {
                ReplyMessage = CommonConstants.EndTime;
                _startTimeCompareErrMsg = CommonConstants.StartTimeIs + StartTime.ToString();
                _endTimeCompareErrMsg = CommonConstants.EndTimeIsTo + EndTime.ToString();
                CommonFunctions.WriteIntoInstitueErrorLogFile(CommonConstants.SplitInstructionTitle, Title, _startTimeCompareErrMsg, _endTimeCompareErrMsg, _endTimeCompareErrMsg1, _endTimeCompareErrMsg2, ReplyMessage, SelectedInstructionId, SplitInsId);
                _isStartTimeNow = false;
            }
            else if (timeDifferenceWithServerTimeMinutes < 0 && IsEndTimeCustom)
            {
                ReplyMessage = CommonConstants.EndTimeIssue;
                if (institutionSplitInstructionView != null)
                    institutionSplitInstructionView.dtpEndTimeCallback.Focus();
                _isStartTimeNow = false;
                _startTimeCompareErrMsg = CommonConstants.ServerTimeIs + serverTime;
                _endTimeCompareErrMsg = CommonConstants.EndTimeIsTo + EndTime;
                CommonFunctions.WriteIntoInstitueErrorLogFile(CommonConstants.SplitInstructionTitle, Title, _startTimeCompareErrMsg, _endTimeCompareErrMsg, _endTimeCompareErrMsg1, _endTimeCompareErrMsg2, ReplyMessage, SelectedInstructionId, SplitInsId);
                _isStartTimeNow = false;
            }
            else if (totalMinutes < 0 && !IsStartTimeNow)
            {
                ReplyMessage = CommonConstants.StartTimeIssue;
                if (institutionSplitInstructionView != null)
                    institutionSplitInstructionView.dtpStartTimeCallback.Focus();
                _isStartTimeNow = false;
                _startTimeCompareErrMsg = CommonConstants.ServerTimeIs + serverTime;
                _endTimeCompareErrMsg = CommonConstants.StartTimeIs + StartTime.ToString();
                CommonFunctions.WriteIntoInstitueErrorLogFile(CommonConstants.SplitInstructionTitle, Title, _startTimeCompareErrMsg, _endTimeCompareErrMsg, _endTimeCompareErrMsg1, _endTimeCompareErrMsg2, ReplyMessage, SelectedInstructionId, SplitInsId);
                _isStartTimeNow = false;
            }
            else
            {
                _isStartTimeNow = true;
            }
        }
        /// <summary>
        /// This method will be executed when the OnEndTimeLostFocus is set.
        /// The EndTime is checked for the time differnce with respect to StartTime.
        /// If the Validation fails then the relative ERROR is thrown, else there will be no validation message.
        /// And sets ToEndTime Duration
        /// </summary>
        private void OnEndTimeLostFocus()
        {
            ReplyMessage = string.Empty;
            _startTimeCompareErrMsg = string.Empty;
            _endTimeCompareErrMsg1 = string.Empty;
            _endTimeCompareErrMsg2 = string.Empty;
            _endTimeCompareErrMsg = string.Empty;
            DateTime StartTime = Convert.ToDateTime(institutionSplitInstructionView.dtpStartTimeCallback.Text);
            DateTime EndTime = Convert.ToDateTime(institutionSplitInstructionView.dtpEndTimeCallback.Text);
            TimeSpan timeDifference = EndTime - StartTime;
            double timeDrationmin = timeDifference.TotalMinutes;
            if (timeDrationmin < 0)
            {
                int SelectedInstructionId = SelectedParentInstructionId == _parentID ? 0 : Convert.ToInt32(SelectedParentInstructionId);
                int SplitInsId = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : Convert.ToInt32(SplitInstructionIdentifier);
                ReplyMessage = CommonConstants.EndTime;
                _startTimeCompareErrMsg = CommonConstants.StartTimeIs + StartTime.ToString();
                _endTimeCompareErrMsg = CommonConstants.EndTimeIsTo + EndTime.ToString();
                CommonFunctions.WriteIntoInstitueErrorLogFile(CommonConstants.SplitInstructionTitle, Title, _startTimeCompareErrMsg, _endTimeCompareErrMsg, _endTimeCompareErrMsg1, _endTimeCompareErrMsg2, ReplyMessage, SelectedInstructionId, SplitInsId);
            }
            else
            {
                Duration = timeDrationmin.ToString();
            }
        }
        /// <summary>
        /// SplitValueInWords converts the value of Quantity into words when focus is lost
        /// </summary>
        private void OnSplitValueInWordsLostFocus()
        {
            SplitValueInWords = string.Empty;
            int SelectedInstructionId = SelectedParentInstructionId == _parentID ? 0 : Convert.ToInt32(SelectedParentInstructionId);
            int SplitInsId = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : Convert.ToInt32(SplitInstructionIdentifier);
            string errorID = string.Empty;
            string errorValue = string.Empty;
            if (!string.IsNullOrWhiteSpace(SelectedScripId))
                CommonFrontEnd.Common.Validations.ValidateInstitutionPrice(_scripCode.ToString(), ConditionPrice, ref errorID, ref errorValue, false, Title, SelectedInstructionId, SplitInsId, 'R');
            if (string.IsNullOrWhiteSpace(errorID))
            {
                if (!string.IsNullOrWhiteSpace(SplitQuantity) && !string.IsNullOrWhiteSpace(ConditionPrice))
                    SplitValueInWords = CommonFunctions.GetValueInWords(Convert.ToInt64(SplitQuantity), Convert.ToDecimal(ConditionPrice));
            }
        }
        /// <summary>
        /// This method will be executed when the SPLIT QUANTITY TEXT BOX is losses its focus.
        /// If the entered value is valid then the corresponding Quantity in Words is shown, else relative ERROR is shown.
        /// </summary>
        private void OnQuantityLostFocus()
        {
            SplitQuantityInWords = string.Empty;
            int SelectedInstructionId = SelectedParentInstructionId == _parentID ? 0 : Convert.ToInt32(SelectedParentInstructionId);
            int SplitInsId = string.IsNullOrWhiteSpace(SplitInstructionIdentifier) ? 0 : Convert.ToInt32(SplitInstructionIdentifier);
            string errorID = string.Empty;
            string errorValue = string.Empty;
            if (!string.IsNullOrWhiteSpace(SelectedScripId))
                CommonFrontEnd.Common.Validations.ValidateInstitutionPrice(_scripCode.ToString(), ConditionPrice, ref errorID, ref errorValue, false, Title, SelectedInstructionId, SplitInsId, 'R');
            if (string.IsNullOrWhiteSpace(errorID))
            {
                if (!string.IsNullOrWhiteSpace(SplitQuantity) && !string.IsNullOrWhiteSpace(ConditionPrice))
                    SplitValueInWords = CommonFunctions.GetValueInWords(Convert.ToInt64(SplitQuantity), Convert.ToDecimal(ConditionPrice));
                if (!string.IsNullOrWhiteSpace(SplitQuantity))
                {
                    SplitQuantityInWords = CommonFunctions.GetQuantityInWords(Convert.ToInt64(SplitQuantity));
                }
            }
        }

        private void OnMemberTraderNameChanged()
        {
            // MemberName takes the selected entry's DealerName, or an empty string when nothing is
            // selected.
            MemberName = SelectedMemberTrader != null ? SelectedMemberTrader.DealerName : string.Empty;
        }

        /// <summary>
        /// This method will be executed on "Copy Parent Instruction" Check box, And if these conditions are true, the Parent Instruction is copied and used in Split. 
        /// </summary>
        private void OnCopyParentInstruction()
        {
            // Copies the parent's Remarks only on an institution terminal, when editing an
            // existing split with the box checked. The parent id must parse as an int and exist in
            // ParentInstructionMemory.
            if (IsCopyParentInstruction && !IsCreateSplitInstruction && AppData.IsInstTerminal)
            {
                Instruction = string.Empty;
                Instruction = MainWindowVM.GetInstance.ParentInstructionMemory[Convert.ToInt32(SelectedParentInstructionId)].Remarks;
            }
        }
        private void OnTitleChanged()
        {
            // Title is also passed to validation and error logging. When editing, it is rebuilt
            // around SplitInstructionIdentifier, so that identifier should be set before this
            // runs.
            Title = IsUpdateSplitInstruction == true ? CommonConstants.ActionEdit : CommonConstants.CreateSplit;
            if (Title == CommonConstants.ActionEdit)
            {
                Title = CommonConstants.InstructionIdMsg + SplitInstructionIdentifier + CommonConstants.InstVenu;
            }
        }
        #endregion
    }
}
