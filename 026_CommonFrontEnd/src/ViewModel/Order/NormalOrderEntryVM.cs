/*
 * Handles the side actions of the normal order entry window: switching to the swift entry window,
 * prefilling fields from an institutional order, the typed-digit scrip code shortcut, the refresh
 * and search buttons, and the touchline, VaR and open-interest labels. Most methods pick the
 * active scrip code from ScripSelectedSegment. Equity, Debt, EGR and NEquity use
 * ScripSelectedCode, and the other segments use ScripCodeSelected.
 * UtilityOrderDetails.CurrentOrderEntry decides whether touchline text goes to this view model or
 * to the FastOrderEntry singleton. SubscribetoBcastMemory registers a scrip for broadcasts and
 * then calls UpdateTouchlineValue(null), which in turn refreshes the VaR labels through
 * UpdateVarValue.
 */
using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Order;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using SubscribeList;
using System.Threading;
using static CommonFrontEnd.Common.Enumerations;
using FastOrderEntryVM = CommonFrontEnd.ViewModel.FastOrderEntryViewModel;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Switches from the normal window to the swift order entry window. The incoming argument
        /// is replaced by "SELL" or "BUY" from SellChecked, so the swift window opens on the side
        /// the user had chosen here. An open swift window is reused, otherwise a new one is
        /// created. In both cases the side goes to that window's view model through BuySellWindow,
        /// CurrentOrderEntry is set to Swift, and the normal window is closed.
        /// </summary>
        private void SwiftOrderEntry_Window(object e)
        {

            // Runs only for a logged-in user whose role is not Admin. Otherwise the call does
            // nothing.
            if (UtilityLoginDetails.GETInstance.IsLoggedIN && UtilityLoginDetails.GETInstance.Role != Common.Enumerations.Role.Admin.ToString())
            {
                if (SellChecked)
                {
                    e = "SELL";
                }
                else
                {
                    e = "BUY";
                }
                // Both windows are looked up before any change, so the normal window can be closed
                // once the swift one is ready.
                SwiftOrderEntry objWindow = Application.Current.Windows.OfType<SwiftOrderEntry>().FirstOrDefault();
                NormalOrderEntry objNormalWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
                if (objWindow != null)
                {
                    // A minimized swift window is restored before it is reused, so Focus and Show
                    // bring it back on screen.
                    if (objWindow.WindowState == WindowState.Minimized)
                        objWindow.WindowState = WindowState.Normal;
                    objWindow.Owner = Application.Current.MainWindow;
                    ((OrderEntryVM)objWindow.DataContext).BuySellWindow(e);
                    objWindow.Focus();
                    objWindow.Show();
                    UtilityOrderDetails.GETInstance.CurrentOrderEntry = Common.Enumerations.OrderEntryWindow.Swift.ToString();
                    // The normal window is closed only after CurrentOrderEntry is set to Swift, so
                    // touchline updates that follow go to the swift entry flow.
                    objNormalWindow.Close();
                }
                else
                {
                    
                   // No swift window exists yet. A new one gets the same owner, side and
                   // CurrentOrderEntry value as the reuse branch above.
                   objWindow= new SwiftOrderEntry();
                    objWindow.Owner = Application.Current.MainWindow;
                    ((OrderEntryVM)objWindow.DataContext).BuySellWindow(e);
                    
                    objWindow.Activate();
                    objWindow.Show();
                    UtilityOrderDetails.GETInstance.CurrentOrderEntry = Common.Enumerations.OrderEntryWindow.Swift.ToString();
                    objNormalWindow.Close();
                }
                
            }

        }

        /// <summary>
        /// Fills the entry fields from an existing order for an institutional client. Client type
        /// is INST and retention is EOD. Both quantity and revealed quantity get the order's
        /// original quantity, and rate comes from PriceS.
        /// </summary>
        public void PassByNormalInstitutionOrder(OrderModel obj)
        {
            // The master dictionary indexer needs the scrip code to be present. A missing key
            // throws KeyNotFoundException before any field is set.
            int Decimalpoint = MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(obj.ScripCode)].Precision;

            // The segment is set from the scrip code before the code itself is assigned.
            ScripSelectedSegment = CommonFunctions.GetSegmentID(obj.ScripCode);

            ScripSelectedCode = obj.ScripCode;
            qty = obj.OriginalQty.ToString();
            rate = obj.PriceS;
            clienttypeselected = ClientTypes.INST.ToString();
            RetTypeSelected = Common.Enumerations.Order.RetType.EOD.ToString();
            ShortClientSelectedText = obj.ClientId;
            revQty = obj.OriginalQty.ToString();
            // Market protection falls back to "1.00" when no value is stored in
            // UtilityOrderDetails.
            MktPT = UtilityOrderDetails.GETInstance.MktProtection == null ? "1.00" : UtilityOrderDetails.GETInstance.MktProtection;
        }

        /// <summary>
        /// This Method checks if a Equity Scrip Code is selected and the 5 Lac points is checked.
        /// Based on that the scrip code is selected from the typed digits
        /// </summary>
        /// <param name="e"></param>
        private void EqFiveLachCalculatorCheck(TextCompositionEventArgs e)
        {
            // All digit handling below runs only when the five-lakh mode is on. Otherwise the
            // typed text passes through untouched.
            if (isFiveLacSelected)
            {
                // A non-numeric keystroke falls to the else branch and clears the digit buffer, so
                // the next digit starts a new code.
                bool isTrue = CheckIfNumber(e.Text);
                if (isTrue)
                {
                    // TimeResetCounter counts digits since the last reset. The first digit starts
                    // TimerCombo, and when it elapses TimerCombo_Elapsed clears both the buffer
                    // and the counter.
                    ++TimeResetCounter;
                    if (TimeResetCounter == 1)
                    {
                        TimerCombo.Enabled = true;
                    }
                    // Digits build up in AppendedChar, and the code is rebuilt from the whole
                    // buffer on every keystroke.
                    AppendedChar += e.Text;
                    // The 500000 offset applies only when the Equity segment is selected. In other
                    // segments the digits are buffered but no scrip is chosen.
                    if (ScripSelectedSegment.ToUpper() == Common.Enumerations.Order.ScripSegment.Equity.ToString().ToUpper())
                    {
                        if (AppendedChar != null)
                        {
                            if (AppendedChar.Length > 0)
                            {
                                // A buffer shorter than six digits is read as an offset from
                                // 500000, and six or more digits are used as typed. For example,
                                // "123" gives 500123, while "500123" stays 500123.
                                if (AppendedChar.Length < 6)
                                    _typedScripCodeNumber = Convert.ToInt64(AppendedChar.Trim()) + 500000;
                                else
                                    _typedScripCodeNumber = Convert.ToInt64(AppendedChar.Trim());
                                // Marks the keystroke handled, so the digit does not continue
                                // through WPF text input routing into the control.
                                e.Handled = true;
                                // A scrip is selected only when the computed code exists in
                                // ScripCodeLst. Otherwise the current selection is left as it is.
                                if (ScripCodeLst.Contains(_typedScripCodeNumber))
                                {
                                    int Index = ScripCodeLst.IndexOf(_typedScripCodeNumber);
                                    if (Index != -1)
                                        ScripSelectedCode = ScripCodeLst[Index];
                                }
                            }
                        }
                    }
                }
                else
                {
                    AppendedChar = string.Empty;
                }
            }
        }
        /// <summary>
        /// Checks if character is numeric or not
        /// </summary>
        /// <param name="text"></param>
        /// <returns></returns>
        public bool CheckIfNumber(string text)
        {
            // int.TryParse accepts a whole signed number, not just one character. For example, "7"
            // and "42" return true, while "a" or an empty string return false.
            int nValue = 0;
            bool isTrue = int.TryParse(text, out nValue);
            return isTrue;
        }
        /// <summary>
        /// Timer for resetting the 5 lac points input
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void TimerCombo_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            // Disabling the timer makes it fire once per typing burst. The next first digit
            // re-enables it in EqFiveLachCalculatorCheck. A System.Timers.Timer raises Elapsed on
            // a thread-pool thread unless a SynchronizingObject is set.
            System.Timers.Timer timer = sender as System.Timers.Timer;
            timer.Enabled = false;
            AppendedChar = string.Empty;
            TimeResetCounter = 0;
        }

        /// <summary>
        /// Calls when Block/Unblock Scrip Group button is pressed
        /// </summary>
        public void BlockScripGroupsBtn_Click()
        {
            
                // The whole block or unblock flow, including any prompt, is handled in
                // CommonFunctions.
                CommonFunctions.MessageForScripGroupBlockUnblock();
            
        }

        /// <summary>
        /// To run the Best Five Message again
        /// </summary>
        private void RefreshBtnClick_Click()
        {
            // This flag stays set while the refresh runs and is cleared only after the best-five
            // request succeeds.
            UtilityLoginDetails.GETInstance.IsRefreshClickButtobOnNOE = true;
            // The -1 start value covers a segment matching neither branch below. That case reaches
            // the invalid-scrip message at the end.
            long NormalOrderScripCd_l = -1;
            mWindow?.btnRefresh?.Focus();
            // Equity-like segments read ScripSelectedCode, while derivative, currency and
            // commodity segments read ScripCodeSelected.
            if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString() ||
                ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                NormalOrderScripCd_l = Convert.ToInt64(ScripSelectedCode);
            }
            else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Currency.ToString() ||
                     ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                NormalOrderScripCd_l = Convert.ToInt64(ScripCodeSelected);
            }
            // A code of zero or less is treated as not found in the masters.
            if (NormalOrderScripCd_l > 0)
            {
                Validate_Message = string.Empty;
                // Checks that the user is logged in to the scrip's segment. Any problem comes back
                // in Validate_Message and is shown as ErrorMsg instead of refreshing.
                Validations.ValidateSegLoginForOrders1(Convert.ToString(NormalOrderScripCd_l), ref Validate_Message, ref Message_Category, false);
                if (Validate_Message != String.Empty)
                {
                    ErrorMsg = Validate_Message;
                }
                else
                {
                    // The window is removed from and re-added to the shared window dictionary, as
                    // the existing note says, to re-subscribe it to memory updates before best
                    // five is requested.
                    mWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();

                    //close and reopen window to re subscribe memory
                    if (mWindow != null)
                    {
                        CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
                        CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(mWindow);
                    }
                    // Sends the best-five request for this scrip, then runs the member query so
                    // the best-five view refreshes.
                    CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(NormalOrderScripCd_l));
                    BestFiveVM.MemberQueryBF();
                    //for refreshing split order grid
                    if (!string.IsNullOrEmpty(NormalOrderEntryType))
                    {
                        // A non-empty NormalOrderEntryType sets chkSplitOrder, which refreshes the
                        // split order grid. The type is then cleared so the next refresh does not
                        // repeat this.
                        chkSplitOrder = true;
                    }
                    NormalOrderEntryType = string.Empty;
                    UtilityLoginDetails.GETInstance.IsRefreshClickButtobOnNOE = false;
                }
            }
            else
            {
                ErrorMsg = "Invalid Scrip Code - Masters does not contain Scrip Code.";
            }
        }
        /// <summary>
        /// Opens the scrip Search Window
        /// </summary>
        private void searchButtonClick_execute()
        {            
            // The normal window is re-registered in the window dictionary before the scrip search
            // window opens.
            mWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            if (mWindow != null)
            {
                CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
                CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(mWindow);
            }
            mWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();

            //close and reopen window to re subscribe memory
            if (mWindow != null)
            {
                CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
                CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(mWindow);
            }
                // An open scrip search window is reused and refocused, otherwise a new one is
                // created. Either way its owner is the main window.
                scripNameSearch objScrips = Application.Current.Windows.OfType<scripNameSearch>().FirstOrDefault();
                if (objScrips == null)
                {
                    objScrips = new scripNameSearch();
                    objScrips.Owner = Application.Current.MainWindow;
                objScrips.Activate();
                objScrips.Show();

            }
                else
                {

                objScrips.Owner = Application.Current.MainWindow;
                objScrips.Focus();
                objScrips.Show();
            }

                // CurrentOrderEntry is set to Normal, so a scrip picked in the search window
                // belongs to this normal entry window.
                UtilityOrderDetails.GETInstance.CurrentOrderEntry = Common.Enumerations.OrderEntryWindow.Normal.ToString();

            // The search window is re-registered in the window dictionary the same way as the
            // order window above.
            CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(objScrips?.Name);
            CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(objScrips);
        }

        /// <summary>
        /// For updating Touchline value
        /// </summary>
        /// <param name="obj"></param>
        public void UpdateTouchlineValue(BroadcastReceiver.ScripDetails obj)
        {
            // Builds the best-price touchline text for the active scrip and writes it to this view
            // model or to the FastOrderEntry singleton. When obj is non-null it is a broadcast
            // tick, and ticks for other scrips are ignored. A null obj forces a refresh of the
            // current scrip.
            long t_NormalOrderScripCd_l;
            bool IsFastOrderEntry = false;
            // With fast order entry active, the scrip code and all label targets come from
            // FastOrderEntryVM instead of this view model.
            if (UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToLower() == Common.Enumerations.OrderEntryWindow.Fast.ToString().ToLower())
            {
                IsFastOrderEntry = true;
                t_NormalOrderScripCd_l = FastOrderEntryVM.GetInstance.FOESelectedScripCode;
            }
            else
            {
                if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString()
                    || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                    t_NormalOrderScripCd_l = ScripSelectedCode;
                else
                    t_NormalOrderScripCd_l = ScripCodeSelected;
            }
            if (obj != null && t_NormalOrderScripCd_l != obj.ScriptCode_ZalvitroToken_NseToken)
            {
                return;
            }
            // A scrip code of zero or less leaves the touchline and VaR labels as they are.
            if (t_NormalOrderScripCd_l <= 0)
            {
                return;
            }
            DecimalPoint = MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(t_NormalOrderScripCd_l)].Precision;
            // When the broadcast dictionary has no entry for the scrip, an empty ScripDetails is
            // used, so the merge step below still runs.
            BroadcastReceiver.ScripDetails objScripDetails_new = BroadcastMasterMemory.objScripDetailsConDict.Where(x => x.Key == t_NormalOrderScripCd_l).Select(x => x.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
            BroadcastReceiver.ScripDetails objNormal_New = new BroadcastReceiver.ScripDetails();
            objNormal_New = MainWindowVM.UpdateScripDataFromMemory(objScripDetails_new);
            //Add OpenInterest to Labels
            if (IsFastOrderEntry)
            {
                string segmentID = CommonFunctions.GetSegmentID(t_NormalOrderScripCd_l);
                // For fast entry the segment is looked up from the scrip code, because
                // ScripSelectedSegment describes this window's selection, not the fast entry one.
                OpenInterest = CommonFunctions.GetOpenInterest(t_NormalOrderScripCd_l, "ZALVITRO", segmentID);
            }
            else
                OpenInterest = CommonFunctions.GetOpenInterest(t_NormalOrderScripCd_l, "ZALVITRO", ScripSelectedSegment);
            string TouchlineValue_l = string.Empty;
            string BuyPrice = string.Empty;
            string SellPrice = string.Empty;
            if (objNormal_New != null)
            {
                if (objNormal_New.listBestFive != null && objNormal_New.listBestFive.Count() > 0)
                {
                    if (IsFastOrderEntry)
                        FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                    else
                        this.TouchlineValue = string.Empty;
                    // With no quantity on either side of the top level there is nothing to quote,
                    // so the touchline stays blank.
                    if (objNormal_New.listBestFive[0].BuyQtyL == 0 && objNormal_New.listBestFive[0].SellQtyL == 0)
                    {
                        if (IsFastOrderEntry)
                            FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                        else
                            this.TouchlineValue = string.Empty;
                    }
                    else
                    {
                        // Prices are formatted to the scrip's precision from the master. Blank
                        // results are then replaced per segment with zero strings so the text
                        // always shows a price.
                        BuyPrice = CommonFunctions.GetValueInDecimal(objNormal_New.listBestFive[0].BuyRateL, DecimalPoint, objNormal_New.listBestFive[0].ScriptCode); 
                        SellPrice = CommonFunctions.GetValueInDecimal(objNormal_New.listBestFive[0].SellRateL, DecimalPoint, objNormal_New.listBestFive[0].ScriptCode);

                        string SegmentID = string.Empty;
                        if (IsFastOrderEntry)
                            SegmentID = CommonFunctions.GetSegmentID(t_NormalOrderScripCd_l);
                        else
                            SegmentID = ScripSelectedSegment;
                        if (SegmentID == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                        {
                            BuyPrice = string.IsNullOrWhiteSpace(BuyPrice) ? "0.00" : BuyPrice;
                            SellPrice = string.IsNullOrWhiteSpace(SellPrice) ? "0.00" : SellPrice;
                        }
                        // For currency scrips whose statergyID is not -1, a blank price becomes
                        // "0.0000" instead of "0.00".
                        if (MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(t_NormalOrderScripCd_l)].statergyID != -1 && SegmentID == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                        {
                            BuyPrice = string.IsNullOrWhiteSpace(BuyPrice) ? "0.0000" : BuyPrice;
                            SellPrice = string.IsNullOrWhiteSpace(SellPrice) ? "0.0000" : SellPrice;
                        }
                        if (MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(t_NormalOrderScripCd_l)].statergyID != -1 && SegmentID == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                        {
                            BuyPrice = string.IsNullOrWhiteSpace(BuyPrice) ? "0.00" : BuyPrice;
                            SellPrice = string.IsNullOrWhiteSpace(SellPrice) ? "0.00" : SellPrice;
                        }
                        if (MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(t_NormalOrderScripCd_l)].statergyID != -1 && SegmentID == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                        {
                            BuyPrice = string.IsNullOrWhiteSpace(BuyPrice) ? "0.00" : BuyPrice;
                            SellPrice = string.IsNullOrWhiteSpace(SellPrice) ? "0.00" : SellPrice;
                        }
                        string s = string.Empty;
                        // SelectedTouchlineData picks one of three layouts, and any other value
                        // falls back to the first. In the first two layouts a side with zero
                        // quantity is left out. If only the sell side has quantity, the text
                        // starts with " // S".
                        if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == "B:[BQ@BR]//S:[SQ@SR]")
                        {
                            //B: 3100 @ 21.10  // S: 22700 @ 21.15
                            if (objNormal_New.listBestFive[0].BuyQtyL != 0)
                                s = "B : " + objNormal_New.listBestFive[0].BuyQtyL + " @ " + BuyPrice;
                            if (objNormal_New.listBestFive[0].SellQtyL != 0)
                                s = s + " // S : " + objNormal_New.listBestFive[0].SellQtyL + " @ " + SellPrice;
                        }
                        else if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == "B:[BQ/BR//SR/SQ]:S")
                        {
                            // For buy 3100 at 21.10 and sell 22700 at 21.15, this layout gives "B:
                            // 3100 / 21.10//21.15 / 22700 :S".
                            if (objNormal_New.listBestFive[0].BuyQtyL != 0)
                                s = "B: " + objNormal_New.listBestFive[0].BuyQtyL + " / " + BuyPrice;
                            if (objNormal_New.listBestFive[0].SellQtyL != 0)
                                s = s + "//" + SellPrice + " / " + objNormal_New.listBestFive[0].SellQtyL + " :S";
                        }
                        else if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == "B//S:[BR//SR:BQ//SQ]")
                        {
                            // In this layout a zero-quantity side keeps its place but is blank.
                            // For example, buy quantity 0 with sell 22700 at 21.15 gives "B // S :
                            // // 21.15 :   // 22700".
                            if (objNormal_New.listBestFive[0].BuyQtyL == 0)
                                s = "B // S :  // " + SellPrice + " :   // " + objNormal_New.listBestFive[0].SellQtyL;
                            else if (objNormal_New.listBestFive[0].SellQtyL == 0)
                                s = "B // S : " + BuyPrice + " //  : " + objNormal_New.listBestFive[0].BuyQtyL;
                            else
                                s = "B // S : " + BuyPrice + " // " + SellPrice + " :  " + objNormal_New.listBestFive[0].BuyQtyL + " // " + objNormal_New.listBestFive[0].SellQtyL;
                            //    B // S : 21.10 // 21.15 :  3100 // 22700
                        }
                        else
                        {
                            //B: 3100 @ 21.10  // S: 22700 @ 21.15
                            if (objNormal_New.listBestFive[0].BuyQtyL != 0)
                                s = "B : " + objNormal_New.listBestFive[0].BuyQtyL + " @ " + BuyPrice;
                            if (objNormal_New.listBestFive[0].SellQtyL != 0)
                                s = s + " // S : " + objNormal_New.listBestFive[0].SellQtyL + " @ " + SellPrice;
                        }
                        if (IsFastOrderEntry)
                            FastOrderEntryVM.GetInstance.TouchlineValue = s;
                        else
                            this.TouchlineValue = s;
                    }
                }
                else
                {
                    // An empty best-five list clears the touchline for whichever window is active.
                    if (IsFastOrderEntry)
                        FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                    else
                        this.TouchlineValue = string.Empty;
                }

                // The block deal label is updated with the code taken from the merged scrip
                // details.
                ChangeBlockDealLabelText(objNormal_New.ScriptCode_ZalvitroToken_NseToken);
            }
            // VaR labels are refreshed whenever the code passes both guards above, even when the
            // merged details are null.
            UpdateVarValue(t_NormalOrderScripCd_l);
        }

        /// <summary>
        /// Method to subscribe to new scrip and update the scrip data accordingly
        /// </summary>
        /// <param name="ScripCode"></param>
        public void SubscribetoBcastMemory(int ScripCode)
        {
            // Adds a subscription with UpdateFlag_s set to 1 only if the scrip is not yet
            // subscribed. TryAdd also keeps an existing entry if another thread added one first.
            if (!SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(ScripCode))
            {
                SubscribeScrip objSubScrip = new SubscribeScrip();
                objSubScrip.ScripCode_l = ScripCode;
                objSubScrip.UpdateFlag_s = 1;
                SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(ScripCode, objSubScrip);
            }
            // When broadcast data is already present, DecimalPoint is set and the touchline is
            // rebuilt. UpdateTouchlineValue(null) rebuilds it for the currently selected scrip,
            // not for the ScripCode argument.
            if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(ScripCode))
            {
                BroadcastReceiver.ScripDetails scripDetails = new BroadcastReceiver.ScripDetails();
                scripDetails = BroadcastMasterMemory.objScripDetailsConDict[ScripCode];
                DecimalPoint = MasterSharedMemory.objScripMasterDictAll[(long)ScripCode].Precision;
                if (scripDetails != null)
                {
                    UpdateTouchlineValue(null);
                }
            }
            else
            {
                // Without broadcast data, the active window's touchline is cleared. The fast entry
                // one is cleared only if its instance exists.
                if (UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToLower() == Common.Enumerations.OrderEntryWindow.Fast.ToString().ToLower())
                {
                    if (FastOrderEntryVM.objFOE != null)
                        FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                }
                else
                    this.TouchlineValue = string.Empty;
            }

        }

        /// <summary>
        /// Method to update Var label when Scrip changes.
        /// </summary>
        /// <param name="ScripCode"></param>
        private void UpdateVarValue(long ScripCode)
        {
            try
            {
                // Nothing changes when the VaR dictionary is null, so the previous labels stay.
                if (VarMemory.SubscribeVarMemoryDict != null)
                {
                    // A scrip missing from the master throws here. The exception is caught and
                    // logged, and the labels are left unchanged.
                    int DecimalPlaces = MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(ScripCode)].Precision;
                    if (VarMemory.SubscribeVarMemoryDict.ContainsKey((int)ScripCode))
                    {
                        // ELM and IM percentages are formatted with the scrip's own precision. A
                        // scrip with no VaR entry gets blank labels.
                        VarEM = CommonFunctions.GetValueInDecimal((double)VarMemory.SubscribeVarMemoryDict[(int)ScripCode].ELMPercentage, DecimalPlaces);
                        VarIM = CommonFunctions.GetValueInDecimal((double)VarMemory.SubscribeVarMemoryDict[(int)ScripCode].IMPercentage, DecimalPlaces);
                    }
                    else
                    {
                        VarEM = string.Empty;
                        VarIM = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, "");
            }
        }

        public void UpdateScripDetails(long? selectedScripCode)
        {
            // A null or zero code skips the selection but still sets flag below.
            if (selectedScripCode != 0 && (selectedScripCode.HasValue))
            {
                if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString()
                || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    // The code is selected only when it exists in the list for its segment.
                    // Equity-like segments use ScripCodeLst, while derivative and currency use
                    // ScripCodeList. Other segments are not handled here.
                    if (ScripCodeLst.Contains((long)selectedScripCode))
                        ScripSelectedCode = (long)selectedScripCode;
                }
                else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                {
                    if (ScripCodeList.Contains((long)selectedScripCode))
                        ScripCodeSelected = (long)selectedScripCode;
                }
            }
            // flag is set on every call, whatever the code and segment.
            flag = true;
        }
    }
}
