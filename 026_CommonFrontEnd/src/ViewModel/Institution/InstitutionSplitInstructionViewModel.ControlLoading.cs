/*
 * Loads and refreshes the split-instruction window's data for a ZALVITRO scrip and its NSE
 * counterpart. LoadControl runs first: it sets role-based visibility and finds the open
 * InstitutionSplitInstructionView. It hooks that view's two quantity boxes to handlers that call
 * SetSplitQuantity, and it fills the scrip, fund-manager, parent-instruction and member lists.
 * SetSplitQuantity maps the selected ZALVITRO code to an NSE code through the ISIN, adds both
 * codes to the shared subscription memory and, when BOW is allowed, requests the NSE touchline. It
 * then calls GetTouchline, which builds best-bid and best-offer text for both exchanges from
 * broadcast memory. Choosing a parent instruction copies that parent's scrip, side, quantities,
 * price and fund manager into the form, or resets the form.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GlobalDataAttributesForTWS = MarketWatch.Shared.SessionData;
    public partial class InstitutionSplitInstructionViewModel : BaseViewModel
    {
        #region Constructor/Destructor
        /// <summary>
        /// Sets every list and default value for the window. It looks the view up among the
        /// application's open windows and hooks handlers to its text boxes, so the view must
        /// already be open when this runs.
        /// </summary>
        private void LoadControl()
        {
            // Role names are compared case-insensitively. A null role falls to the else branch, so
            // any role other than trader sees the internal remarks field instead of the trader
            // controls.
            if (GlobalDataAttributesForTWS.GETInstance.Role?.ToLower() == Role.Trader.ToString().ToLower())
            {
                IsTraderVisible = Resources.Visible;
                VisibilityInternalRemarksForSplit = Resources.Collapsed;
            }
            else
            {
                IsTraderVisible = Resources.Collapsed;
                VisibilityInternalRemarksForSplit = Resources.Visible;
            }

            ReplyMessage = Resources.EmptyString;

            Title = IsUpdateSplitInstruction ? Resources.UpdateSplitInstruction : Resources.CreateSplitInstruction;

            IsSplitInstructionSubmited = true;

            isSpiltInstructionSubmited = true;

            // The disclosed quantity starts as the text "100".
            DisclosedQuantity = 100.ToString();

            // Takes the first open InstitutionSplitInstructionView. The two handlers hooked below
            // re-run SetSplitQuantity as the text of the NSE and ZALVITRO quantity boxes changes.
            institutionSplitInstructionView = System.Windows.Application.Current.Windows.OfType<InstitutionSplitInstructionView>().FirstOrDefault();
            institutionSplitInstructionView.txtNSESplitQty.TextChanged += P_GotFocus;
            institutionSplitInstructionView.txtZALVITROSplitQty.TextChanged += P_GotFocus2;
            // The list must exist before LoadAllZALVITROScrip runs, because that method does
            // nothing while ScripIdList is null.
            ScripIdList = new List<string>();

            LoadAllZALVITROScrip();

            // Fund managers are loaded only on an institution terminal, for the session's
            // institution id. When at least one comes back, the first is preselected.
            if (GlobalDataAttributesForTWS.GETInstance.IsInstTerminal)
            {
                FundManagerList = new ObservableCollection<FundManagerLookup>();
                GetFundManagerList(GlobalDataAttributesForTWS.GETInstance.InstId);

                if (FundManagerList.Count > 0)
                {
                    SelectedFundManager = FundManagerList[0];
                }
            }
            else
            {
                SelectedParentInstructionId = Resources.EmptyString;
            }

            // Created before GetParentInstructionIdList runs, because that method skips filling
            // when the collection is null.
            ParentInstructionIdList = new ObservableCollection<string>();
            GetParentInstructionIdList();


            // These collections are created empty before LoadMemberTraderList fills them.
            MemberTraderList = new ObservableCollection<DealerTraderModel>();

            TraderList = new ObservableCollection<string>();
            MemberNameList = new ObservableCollection<BrokerLookup>();
            LoadMemberTraderList(); 

            // Non-institution terminals start with no member and no trader chosen.
            if (!GlobalDataAttributesForTWS.GETInstance.IsInstTerminal)
            {
                SelectedMemberName = Resources.EmptyString;
                SelectedTraderName = Resources.EmptyString;
            }

            // When a scrip is already selected as the window opens, its ZALVITRO last trade rate
            // is shown at once instead of waiting for a broadcast update.
            if (SelectedScripId != null && !string.IsNullOrWhiteSpace(SelectedScripId))
            {
                long _ScripCode = CommonFunctions.GetScripCode(SelectedScripId, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, Segment.Equity);

                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(_ScripCode)))
                {
                    // The broadcast rate is an integer scaled by 100, so a LastTradeRate_l of
                    // 12345 becomes 123.45 before it is formatted into the LTP label.
                    LTP = string.Format(Resources.LTPLabel,(Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(_ScripCode)].LastTradeRate_l) / 100));
                    // If the formatted text equals any of the resource strings LTPLabelZero,
                    // LTPLabelLow or LTPLabelHigh, the label is blanked.
                    if (LTP == Resources.LTPLabelZero || LTP == Resources.LTPLabelLow || LTP == Resources.LTPLabelHigh)
                    {
                        LTP = string.Empty;
                    }
                }
                else
                {
                    LTP = string.Empty;
                }
            }

            // From here on, each LTPValueForSplitInstruction event calls MarketWatch_ScripChanged,
            // the same method that SetSplitQuantity and parent selection call directly.
            LTPValueForSplitInstruction += MarketWatch_ScripChanged;
        }

        /// <summary>
        /// Handler for the ZALVITRO quantity box. It clears Duration on every text change, but
        /// unlike the NSE handler it leaves ReplyMessage as it is.
        /// </summary>
        private void P_GotFocus2(object sender, System.EventArgs e)
        {
            Duration = String.Empty;
            // The ZALVITRO box refreshes only with a custom end time and no start time, unlike the NSE
            // box, which needs only the custom end time.
            if (!IsStartTime && IsEndTimeCustom
                && institutionSplitInstructionView != null)
            {
                SetSplitQuantity();
            }
        }

        /// <summary>
        /// Handler for the NSE quantity box. It clears Duration and the reply message on each
        /// change, then refreshes only when a custom end time is set and the view was found.
        /// </summary>
        private void P_GotFocus(object sender, System.EventArgs e)
        {
            Duration = String.Empty;
            ReplyMessage = String.Empty;
            if (IsEndTimeCustom && institutionSplitInstructionView != null)
            {
                SetSplitQuantity();
            }
        }

        /// <summary>
        /// Replaces the scrip list with the ScripId_str of every entry in objCommonDictMap. This
        /// happens only when objMastertxtDictBaseZALVITRO is loaded; otherwise the empty list from
        /// LoadControl stays.
        /// </summary>
        private void LoadAllZALVITROScrip()
        {
            if (ScripIdList != null)
            {
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                {
                    ScripIdList = CommonFrontEnd.SharedMemories.MasterSharedMemory.objCommonDictMap.Values
                        .Cast<CommonDictMap>().Select(x => x.ScripId_str).ToList();
                }
            }
        }

        /// <summary>
        /// Refreshes every scrip-dependent display field for SelectedScripId. It works in this
        /// order: NSE mapping and subscription, ZALVITRO subscription, touchlines through
        /// GetTouchline, then the ZALVITRO LTP.
        /// </summary>
        private void SetSplitQuantity()
        {
            ReplyMessage = string.Empty;
            long NSEScripcode = 0;
            LTPNSE = string.Empty;
            string ISIN; string NSEScripId = string.Empty;

            // The previous NSE code is kept so that a change of NSE scrip can be detected below.
            // ParentSplitNSEScripcode is set again only if the NSE touchline is requested.
            long previousNSEScripcode = ParentSplitNSEScripcode;
            ParentSplitNSEScripcode = 0;

            if (!String.IsNullOrWhiteSpace(SelectedScripId))
            {
                _scripCode = CommonFunctions.GetScripCode(SelectedScripId, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, Segment.Equity);
                // Codes above 500000 are looked up as ZALVITRO scrips when fetching the ISIN; all
                // others go through without an exchange. The ISIN then gives the NSE code for the
                // same instrument.
                if (_scripCode > 500000)
                    ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO.ToString(), Segment.NEquity.ToString());

                else
                    ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), string.Empty, Segment.NEquity.ToString());
                 NSEScripcode = CommonFunctions.GetNSEScripCodeFromISIN(ISIN, CommonFrontEnd.Common.Enumerations.Exchange.NSE.ToString());

                // A selected id that already contains IdentifierNSE is used as the NSE id.
                // Otherwise the id is looked up from the NSE code.
                if (SelectedScripId.Contains(Resources.IdentifierNSE))
                {
                    NSEScripId = SelectedScripId;
                }

                if (NSEScripcode > 0 && string.IsNullOrEmpty(NSEScripId))
                {
                    NSEScripId = CommonFunctions.GetScripId(NSEScripcode, Exchange.NSE.ToString());
                }

                // The NSE side is handled only when the ISIN resolves to a positive NSE code, BOW
                // is allowed for the session and an NSE scrip id was found.
                if (NSEScripcode > 0)
                {
                    if (GlobalDataAttributesForTWS.GETInstance.IsBowAllowed && NSEScripId != string.Empty)
                    {
                        

                        BowProcessor bowProcessor = new BowProcessor();
                        //Check and request touchline for the previous scrip
                        if ((NSEScripcode != previousNSEScripcode) && previousNSEScripcode != 0)
                        {
                            // The remove request is sent only when the NSE code differs from a
                            // nonzero previous code, that previous code is in
                            // objSubscribedScripList and NSESubCount is below 100.
                            if (BowProcessor.objSubscribedScripList.ContainsKey((int)previousNSEScripcode) && BowProcessor.NSESubCount < 100)
                            bowProcessor.ProcessBOWBroadcastRemoveTouchlineRequest(4);
                        }

                        // The NSE code is added to the master subscription memory with
                        // UpdateFlag_s 1 only when absent. TryAdd leaves an existing entry
                        // untouched.
                        if(!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey((int)NSEScripcode))
                        {
                            SubscribeList.SubscribeScrip _scrip = new SubscribeList.SubscribeScrip();
                            _scrip.ScripCode_l = (int)NSEScripcode;
                            _scrip.UpdateFlag_s = 1;
                            SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd((int)NSEScripcode, _scrip);

                        }
                        //Request touchline for the selected scrip
                        bowProcessor.ProcessBOWBroadcastTouchlineRequest(NSEScripcode, 4);
                        // Stores the NSE code and passes it to MarketWatch_ScripChanged as
                        // ScriptCode_ZalvitroToken_NseToken, so the NSE side refreshes in the same
                        // way as for a broadcast.
                        ParentSplitNSEScripcode = NSEScripcode;
                        MarketWatch_ScripChanged(new ScripDetails() { ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(NSEScripcode) });
                    }
                }

                // Publishes the ZALVITRO code as the globally selected scrip code in
                // UtilityOrderDetails.
                UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = _scripCode.Value;

                if (SharedMemories.MasterSharedMemory.objScripMasterDictAll != null && _scripCode != null)
                {
                    // CompanyName is taken from the scrip master entry keyed by the ZALVITRO code.
                    CompanyName = SharedMemories.MasterSharedMemory.objScripMasterDictAll[_scripCode.Value].ScripName;
                }

                // Same subscription rule as for the NSE code: the ZALVITRO code is added with
                // UpdateFlag_s 1 only when it is absent.
                if (!SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey((int)_scripCode.Value))
                {
                    SubscribeList.SubscribeScrip _scrip = new SubscribeList.SubscribeScrip();
                    _scrip.ScripCode_l = (int)_scripCode.Value;
                    _scrip.UpdateFlag_s = 1;
                    SubscribeList.SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(_scrip.ScripCode_l, _scrip);
                }

                // GetTouchline reads _scripCode, so it runs only after _scripCode is set above.
                GetTouchline();


                if (SelectedScripId != null && !string.IsNullOrWhiteSpace(SelectedScripId))
                {
                    long _ScripCode = CommonFunctions.GetScripCode(SelectedScripId, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, Segment.Equity);
                    // The ZALVITRO LTP is shown only for codes above 500000 that have broadcast data;
                    // otherwise LTP and Price are cleared.
                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(_ScripCode)) && _ScripCode > 500000)
                    {
                        LTP = string.Format(Resources.LTPLabel, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(_ScripCode)].LastTradeRate_l) / 100));
                        if (LTP == Resources.LTPLabelZero || LTP == Resources.LTPLabelLow || LTP == Resources.LTPLabelHigh)
                        {
                            LTP = string.Empty;
                        }

                        // ReceivingBroadcastData is called only when no parent instruction is
                        // chosen, that is when SelectedParentInstructionId equals
                        // Resources.EmptyString.
                        if (SelectedParentInstructionId == Resources.EmptyString)
                        {
                            ReceivingBroadcastData();
                        }

                    }
                    else
                    {
                        LTP = string.Empty;
                        Price = string.Empty;
                    }
                }
            }
            else
            {
                // With no scrip selected, all ZALVITRO and NSE display text is cleared. LTPNSE was
                // already cleared at the top of the method.
                CompanyName = null;
                Touchline = string.Empty;
                 LTP = string.Empty;
                TouchlineNSE = string.Empty;
                LTPNSE = string.Empty;
            }
        }

        /// <summary>
        /// Opens the scrip search window fresh each time. An already open instance is closed and
        /// replaced, so one instance stays, owned by the main window.
        /// </summary>
        private void OpenScripSearch()
        {
            // The InstDealer role check is an exact, case-sensitive match, unlike the trader check
            // in LoadControl.
            if (GlobalDataAttributesForTWS.GETInstance.IsInstTerminal
                   && GlobalDataAttributesForTWS.GETInstance.Role == Role.InstDealer.ToString())
            {
                UtilityOrderDetails.GETInstance.CurrentOrderEntry = OrderEntryWindow.InstitueSplitInstruction.ToString();
            }

            scripNameSearch w = System.Windows.Application.Current.Windows.OfType<scripNameSearch>().FirstOrDefault();

            if (w == null)
            {
                w = new scripNameSearch();
                w.Owner = System.Windows.Application.Current.MainWindow;
                w.Activate();
                w.Show();
            }
            else
            {
                w.Close();
                w = new scripNameSearch();
                w.Owner = System.Windows.Application.Current.MainWindow;
                w.Focus();
                w.Show();
            }

            // Any entry under the same window name is removed before the new window is added, so
            // the windows dictionary holds one entry for it.
            CommonFunctions.RemoveFromWindowsDict(w?.Name);
            CommonFunctions.AddInWindowsDict(w);
        }

        /// <summary>
        /// Rebuilds Touchline for ZALVITRO and TouchlineNSE from best-five broadcast data. Both are
        /// cleared first and stay empty when no scrip is selected or _scripCode is not positive.
        /// </summary>
        public void GetTouchline()
        {
            Touchline = string.Empty;
            TouchlineNSE = string.Empty;
            if (SelectedScripId != null && SelectedScripId.Any() && _scripCode != null && _scripCode > 0)
            {
                int precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(_scripCode)].Precision;

                // Scans the broadcast dictionary values for a record whose
                // ScriptCode_ZalvitroToken_NseToken equals _scripCode. When none matches, an empty
                // ScripDetails is passed on instead of null.
                BroadcastReceiver.ScripDetails newdata_l = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Value.ScriptCode_ZalvitroToken_NseToken == _scripCode).
                      Select(kv => kv.Value).FirstOrDefault() == null ? new BroadcastReceiver.ScripDetails() : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Value.ScriptCode_ZalvitroToken_NseToken == _scripCode).
                      Select(kv => kv.Value).FirstOrDefault();

                ScripDetails data = new ScripDetails();
                // MainWindowVM.UpdateScripDataFromMemory supplies the record whose listBestFive is
                // read. It replaces the ScripDetails created on the line above.
                data = MainWindowVM.UpdateScripDataFromMemory(newdata_l);

                if (data != null)
                {
                    if (data.listBestFive != null && data.listBestFive.Count() > 0)
                    {
                        Touchline = string.Empty;

                        // Only the first best-five level is used. When both its buy and sell
                        // quantities are zero, the touchline stays empty.
                        if (data.listBestFive[0].BuyQtyL == 0 && data.listBestFive[0].SellQtyL == 0)
                            Touchline = string.Empty;
                        else
                        {
                            // The ZALVITRO touchline is built only for codes above 500000; other codes
                            // keep an empty touchline.
                            if (_scripCode > 500000)
                            {
                                string Buyrate = string.Empty;
                                string sellrate = string.Empty;

                                Buyrate = CommonFunctions.CalculateScripRate(data.listBestFive[0].BuyRateL, precision, data.listBestFive[0].ScriptCode);

                                sellrate = CommonFunctions.CalculateScripRate(data.listBestFive[0].SellRateL, precision, data.listBestFive[0].ScriptCode);


                                // The buy part is written only for a nonzero buy quantity, and the
                                // sell part is appended only for a nonzero sell quantity. Buy 0
                                // and sell 50 gives text starting with SellQtyinTouchline; buy 20
                                // and sell 0 gives only the buy part.
                                Touchline = data.listBestFive[0].BuyQtyL == 0 ? Touchline : Resources.BuyQtyinTouchline + (data.listBestFive[0].BuyQtyL).ToString() + Resources.RateinTouchline + Buyrate;
                                    Touchline = data.listBestFive[0].SellQtyL == 0 ? Touchline : Touchline + Resources.SellQtyinTouchline + (data.listBestFive[0].SellQtyL).ToString() + Resources.RateinTouchline + sellrate;
                            }
                        }
                    }
                }

                //NSE Touchline
                string ISIN;
                string NSEScripId = string.Empty;
                long NSEScripcode = 0;

                // The same ISIN-to-NSE mapping as in SetSplitQuantity is repeated here, so
                // GetTouchline also works when called on its own.
                if (_scripCode > 500000)
                    ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO.ToString(), Segment.NEquity.ToString());

                else
                    ISIN = CommonFunctions.GetISIN(Convert.ToInt64(_scripCode), string.Empty, Segment.NEquity.ToString());
                NSEScripcode = CommonFunctions.GetNSEScripCodeFromISIN(ISIN, CommonFrontEnd.Common.Enumerations.Exchange.NSE.ToString());

                if (NSEScripcode > 0)
                {
                    if (GlobalDataAttributesForTWS.GETInstance.IsBowAllowed)
                    {
                        // The NSE touchline rates are formatted with the NSE scrip's own
                        // precision, not with the ZALVITRO precision.
                        int NSEScripPrecision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(NSEScripcode)].Precision;

                        BroadcastReceiver.ScripDetails NSEScripNewData = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Value.ScriptCode_ZalvitroToken_NseToken == NSEScripcode).
                              Select(kv => kv.Value).FirstOrDefault() == null ? new BroadcastReceiver.ScripDetails() : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Value.ScriptCode_ZalvitroToken_NseToken == NSEScripcode).
                              Select(kv => kv.Value).FirstOrDefault();

                        ScripDetails NSEScripdata = new ScripDetails();
                        NSEScripdata = MainWindowVM.UpdateScripDataFromMemory(NSEScripNewData);

                        if (NSEScripdata != null)
                        {
                            if (NSEScripdata.listBestFive != null && NSEScripdata.listBestFive.Count() > 0)
                            {
                                TouchlineNSE = string.Empty;

                                if (NSEScripdata.listBestFive[0].BuyQtyL == 0 && NSEScripdata.listBestFive[0].SellQtyL == 0)
                                    TouchlineNSE = string.Empty;
                                else
                                {
                                    string Buyrate = string.Empty;
                                    string sellrate = string.Empty;

                                    Buyrate = CommonFunctions.CalculateScripRate(NSEScripdata.listBestFive[0].BuyRateL, NSEScripPrecision, NSEScripdata.listBestFive[0].ScriptCode);

                                    sellrate = CommonFunctions.CalculateScripRate(NSEScripdata.listBestFive[0].SellRateL, NSEScripPrecision, NSEScripdata.listBestFive[0].ScriptCode);


                                    // Same rule as the ZALVITRO touchline: each side appears only
                                    // when its quantity is nonzero.
                                    TouchlineNSE = NSEScripdata.listBestFive[0].BuyQtyL == 0 ? TouchlineNSE : Resources.BuyQtyinTouchline + (NSEScripdata.listBestFive[0].BuyQtyL).ToString() + Resources.RateinTouchline + Buyrate;
                                    TouchlineNSE = NSEScripdata.listBestFive[0].SellQtyL == 0 ? TouchlineNSE : TouchlineNSE + Resources.SellQtyinTouchline + (NSEScripdata.listBestFive[0].SellQtyL).ToString() + Resources.RateinTouchline + sellrate;
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Fills ParentInstructionIdList with 쌘쌕 as its first entry, followed by the
        /// ParentInstructionID of each model in ParentInstructionMemory. Entries that read back
        /// null are skipped, and nothing is added when the list, the MainWindowVM instance or its
        /// memory is missing.
        /// </summary>
        private void GetParentInstructionIdList()
        {
            if (ParentInstructionIdList != null && MainWindowVM.GetInstance != null && MainWindowVM.GetInstance.ParentInstructionMemory != null)
            {
                ParentInstructionIdList.Add(쌘쌕);

                foreach (KeyValuePair<int, ParentInstructionModel> kvp in MainWindowVM.GetInstance.ParentInstructionMemory)
                {
                    ParentInstructionModel model = null;
                    MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(kvp.Key, out model);
                    if (model != null)
                    {
                        ParentInstructionIdList.Add(model.ParentInstructionID.ToString());
                    }
                }
            }
        }

        #endregion

        #region Event Handlers
        /// <summary>
        /// Runs when the parent instruction selection changes. A null selection leaves every field
        /// untouched.
        /// </summary>
        private void OnSelectedParentInstructionIdChanged()
        {
            if (SelectedParentInstructionId != null)
            {
                // An EmptyString selection means a new instruction: the touchlines are cleared,
                // the title reads create and the copy checkbox is disabled. Any other value
                // switches the window into copy mode.
                if (SelectedParentInstructionId == Resources.EmptyString)
                {
                    Touchline = string.Empty;
                    TouchlineNSE = string.Empty;
                    LTPNSE = string.Empty;
                    InstructionTitle = Resources.CreateSplitInstruction;
                    EnableDisableCopyInstructionCheckBox = false;

                    if(!GlobalDataAttributesForTWS.GETInstance.IsInstTerminal)
                    {
                        // The selected split instruction id is reset to 0 only on non-institution
                        // terminals.
                        SelectedSplitInstructionId = 0;
                    }                    
                }
                else
                {
                    InstructionTitle = Resources.CopySplitInstruction;
                    EnableDisableCopyInstructionCheckBox = true;
                    IsCopyParentInstruction = true;
                }
                SplitInstructionIdentifier = string.Empty;
                // GetParentData runs before the update-mode, fully-traded and reply-message flags
                // below are reset.
                GetParentData();
                IsUpdateSplitInstruction = false;

                isParentFullyTraded = false;
                ReplyMessage = string.Empty;

                // Create mode is decided by comparing the selection with 쌘쌕, the first entry of
                // ParentInstructionIdList, not with the Resources.EmptyString used above.
                IsCreateSplitInstruction = (SelectedParentInstructionId.ToString() == 쌘쌕);

                // IsCopyParentInstruction ends true for every non-null selection, including the
                // EmptyString branch.
                IsCopyParentInstruction = true;

                if (MainWindowVM.GetInstance != null && MainWindowVM.GetInstance.ParentInstructionMemory != null && !IsCreateSplitInstruction)
                {
                    // The selected id is converted to an int key into ParentInstructionMemory.
                    // When that key is missing, the form is left as it is.
                    if (MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(Convert.ToInt32(SelectedParentInstructionId)))
                    {
                        ParentInstructionModel model = null;
                        MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(Convert.ToInt32(SelectedParentInstructionId), out model);

                        if (model != null)
                        {
                            SelectedScripId = model.ScripID;
                            SelectedBuySellFlag = (model.BuyOrSell == BuySellFlag.B.ToString() ? BuySellFlag.B : BuySellFlag.S);
                            ParentQuantity = model.Quantity;
                            // The parent counts as fully traded when its Quantity text, read as a
                            // long, equals TradedQuantity. In that case SplitFullyTradedError is
                            // shown at the end.
                            isParentFullyTraded = Convert.ToInt64(ParentQuantity) == model.TradedQuantity;
                            ParentPendingQuantity = model.PendingQuantity;
                            // The parent's scrip code goes to MarketWatch_ScripChanged, so the
                            // prices follow the copied scrip.
                            MarketWatch_ScripChanged(new ScripDetails() { ScriptCode_ZalvitroToken_NseToken = Convert.ToInt32(model.ScripCode) });

                            // A pending quantity equal to the LTPLabelZero resource string leaves
                            // SplitQuantity empty. Otherwise the parent's pending quantity is
                            // proposed as the split quantity.
                            if (model.PendingQuantity == Resources.LTPLabelZero)
                            {
                                SplitQuantity = string.Empty;
                            }
                            else
                            {
                                SplitQuantity = model.PendingQuantity;
                            }

                            TradedQuantity = string.Empty;
                            
                            Price = model.Price;
                            Account = model.Account;
                            SelectedPriceConditionType = model.PriceCondition;
                            ConditionPrice = model.ConditionPrice;

                            if (model.FundManagerName == Resources.EmptyString || model.FundManagerName == null)
                            {
                                SelectedFundManager = null;
                            }
                            else
                            {
                                FundManagerLookup fund = new FundManagerLookup();
                                // Fund manager identifiers combine the creating member and the
                                // fund manager id. Member 12 and fund manager 34 give 12 × 10000 +
                                // 34 = 120034, which is matched against DealerIdentifier. With no
                                // match, SelectedFundManager keeps its previous value.
                                var id = (model.CreatedMemberBy * 10000) + model.FundManagerId;
                                fund.DealerIdentifier = id;
                                fund.DealerName = model.FundManagerName;

                                for (int i = 0; i < FundManagerList.Count; i++)
                                {
                                    if (FundManagerList[i].DealerIdentifier == fund.DealerIdentifier)
                                    {
                                        SelectedFundManager = FundManagerList[i];
                                        break;
                                    }
                                }
                            }

                            if(isParentFullyTraded)
                            {
                                ReplyMessage = Resources.SplitFullyTradedError;
                            }
                        }
                    }
                }
                else
                {
                    // Reached in create mode or when ParentInstructionMemory or the MainWindowVM
                    // instance is unavailable.
                    ResetSplitInstruction();
                }
            }
        }

        #endregion
    }
}
