/*
 * Handles scrip selection and live market-data refresh for the order entry view model, and writes
 * the resulting touchline text either to this view model or to the fast order entry view model.
 * on_ScripSelectionChanged stores the picked code in one of two properties, chosen by segment
 * group. on_ScripDataChanged later reads that same property, or the fast entry's selected code, to
 * decide which broadcast to render. on_MarketWatch subscribes a scrip and triggers that refresh,
 * and each completed refresh ends by loading VAR margin percentages.
 * UtilityOrderDetails.GETInstance.CurrentOrderEntry is shared state: opening the search window
 * sets it to Normal, and every refresh checks it to pick the target view model.
 */
using 슥;
using BroadcastReceiver;
using BroadcastMaster;
using SubscribeList;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.View;
using CommonFrontEnd.Global;
using Common = CommonFrontEnd.Common;
using FastOrderEntryVM = CommonFrontEnd.ViewModel.FastOrderEntryViewModel;

namespace CommonFrontEnd.ViewModel.Order
{
    using Constants = CommonFrontEnd.Constants;
    partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Re-registers the open normal order entry window in the shared windows dictionary, then
        /// shows the scrip search window and marks the normal window as the current order entry.
        /// </summary>
        private void onDoubleClickFunctionality()
        {
            // Removing by name before adding keeps a single dictionary entry per window name when
            // it is registered again.
            orderEntryWindow = System.Windows.Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            if (orderEntryWindow != null)
            {
                CommonFunctions.RemoveFromWindowsDict(orderEntryWindow?.Name);
                CommonFunctions.AddInWindowsDict(orderEntryWindow);
            }
            orderEntryWindow = System.Windows.Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            if (orderEntryWindow != null)
            {
                CommonFunctions.RemoveFromWindowsDict(orderEntryWindow?.Name);
                CommonFunctions.AddInWindowsDict(orderEntryWindow);
            }
            // Reuses an open search window if there is one, so repeated double-clicks do not stack
            // several search windows.
            scripNameSearch sharedSearchWindow = System.Windows.Application.Current.Windows.OfType<scripNameSearch>().FirstOrDefault();

            if (sharedSearchWindow == null)
            {
                sharedSearchWindow = new scripNameSearch();
                sharedSearchWindow.Owner = System.Windows.Application.Current.MainWindow;
                sharedSearchWindow.Activate();
                sharedSearchWindow.Show();
            }
            else
            {
                // Setting Owner to the main window keeps the search window tied to it.
                sharedSearchWindow.Owner = System.Windows.Application.Current.MainWindow;
                sharedSearchWindow.Focus();
                sharedSearchWindow.Show();
            }

            // Later refreshes compare against this value, so data picked in the search window is
            // routed to this view model and not to the fast order entry.
            UtilityOrderDetails.GETInstance.CurrentOrderEntry = Common.Enumerations.OrderEntryWindow.Normal.ToString();
            Common.CommonFunctions.RemoveFromWindowsDict(sharedSearchWindow?.Name);
            CommonFunctions.AddInWindowsDict(sharedSearchWindow);
        }
        /// <summary>
        /// Rebuilds the touchline, open interest and VAR fields for the scrip selected in whichever
        /// order entry window is active.
        /// </summary>
        public void on_ScripDataChanged(ScripDetails objScripDetails)
        {
            long scripCode = 0;
            bool isFOE = false;

            // The comparison ignores case: the stored string is compared in lower case with the
            // lower-cased Fast enum name.
            if (UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToLower() == Common.Enumerations.OrderEntryWindow.Fast.ToString().ToLower())
            {
                isFOE = true;
                scripCode = FastOrderEntryVM.GetInstance.FOESelectedScripCode;
            }
            else
            {
                // Equity, Debt, EGR and NEquity keep their selection in ScripSelectedCode, and
                // every other segment uses ScripCodeSelected, mirroring how
                // on_ScripSelectionChanged stores them.
                if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                     ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString() ||
                     ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString() ||
                     ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                    scripCode = ScripSelectedCode;
                else
                    scripCode = ScripCodeSelected;
            }
            if (objScripDetails != null)
            {
                // A broadcast for a different scrip is ignored. A null argument, as passed by
                // on_MarketWatch, skips this check and refreshes the currently selected scrip.
                if (objScripDetails.ScriptCode_ZalvitroToken_NseToken != scripCode)
                    return;
            }
            // With no selection, such as a code of 0, nothing is updated and the existing
            // touchline stays as it is.
            if (scripCode <= 0)
                return;

            // Reads precision from the master dictionary by indexer, so the scrip is expected to
            // be present there; this precision is used for every price formatted below.
            DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;

            // Scans all broadcast entries for a matching code instead of looking it up by key. If
            // nothing matches, a new empty ScripDetails is passed on so the conversion still gets
            // an object.
            BroadcastReceiver.ScripDetails objBroadCast = BroadcastMasterMemory.objScripDetailsConDict.Where(m => m.Value.ScriptCode_ZalvitroToken_NseToken == scripCode).Select(m => m.Value).FirstOrDefault()
            ?? new BroadcastReceiver.ScripDetails();

            ScripDetails objCurrentScrip = new ScripDetails();
            objCurrentScrip = MainWindowVM.UpdateScripDataFromMemory(objBroadCast);

            // The fast entry has no selected-segment property here, so its segment is derived from
            // the scrip code.
            if (isFOE)
            {
                var scrip_segment_id = CommonFunctions.GetSegmentID(scripCode);
                OpenInterest = CommonFunctions.GetOpenInterestData(scripCode, TouchlineMemory.TouchlineMemoryDict, scrip_segment_id);
            }
            else
                OpenInterest = CommonFunctions.GetOpenInterestData(scripCode, TouchlineMemory.TouchlineMemoryDict, ScripSelectedSegment);
            if (objCurrentScrip != null)
            {
                if (objCurrentScrip.listBestFive != null && objCurrentScrip.listBestFive.Count() > 0)
                {
                    // The touchline is cleared first. It stays empty when the top best-five level
                    // has zero buy and zero sell quantity.
                    if (isFOE)
                        FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                    else
                        TouchlineValue = string.Empty;
                    if (objCurrentScrip.listBestFive[0].BuyQtyL == 0 && objCurrentScrip.listBestFive[0].SellQtyL == 0)
                    {
                        if (isFOE)
                            FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                        else
                            TouchlineValue = string.Empty;
                    }
                    else
                    {
                        string buyrate = string.Empty;
                        string sellrate = string.Empty;
                        // Only the top best-five level is shown, with raw rates turned into
                        // display strings using the scrip's precision.
                        buyrate = CommonFunctions.ConvertToDecimalPrice(objCurrentScrip.listBestFive[0].BuyRateL, DecimalPoint, objCurrentScrip.listBestFive[0].ScriptCode);
                        sellrate = CommonFunctions.ConvertToDecimalPrice(objCurrentScrip.listBestFive[0].SellRateL, DecimalPoint, objCurrentScrip.listBestFive[0].ScriptCode);
                        string scrip_segment = string.Empty;
                        if (isFOE)
                            scrip_segment = CommonFunctions.GetSegmentID(scripCode);
                        else
                            scrip_segment = ScripSelectedSegment;
                            // For Commodity, an empty rate string is replaced by
                            // Constants.IndicesRate whatever the statergyID is.
                            if (scrip_segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                        {
                            buyrate = string.IsNullOrWhiteSpace(buyrate) ? Constants.IndicesRate : buyrate;
                            sellrate = string.IsNullOrWhiteSpace(sellrate) ? Constants.IndicesRate : sellrate;
                        }


                        // Currency and Derivative scrips get a fallback only when statergyID is
                        // not -1. Currency uses CDSRate and Derivative uses IndicesRate.
                        if (MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].statergyID != -1
                            && scrip_segment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                        {
                            buyrate = string.IsNullOrWhiteSpace(buyrate) ? Constants.CDSRate : buyrate;
                            sellrate = string.IsNullOrWhiteSpace(sellrate) ? Constants.CDSRate : sellrate;
                        }                        
                        
                        if (MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].statergyID != -1
                            && scrip_segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                        {
                            buyrate = string.IsNullOrWhiteSpace(buyrate) ? Constants.IndicesRate : buyrate;
                            sellrate = string.IsNullOrWhiteSpace(sellrate) ? Constants.IndicesRate : sellrate;
                        }
                        if (MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].statergyID != -1
                            && scrip_segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                        {
                            buyrate = string.IsNullOrWhiteSpace(buyrate) ? Constants.IndicesRate : buyrate;
                            sellrate = string.IsNullOrWhiteSpace(sellrate) ? Constants.IndicesRate : sellrate;
                        }
                        string TouchlineTempValue = string.Empty;
                        // Example in buy/sell mode with BuyQtyL 100 and SellQtyL 0: the text is
                        // BuyColon, "100", TBar and buyrate, with no sell part, because each side
                        // is added only when its quantity is nonzero.
                        if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == Constants.TOUCHLINE_BUYSELL)
                        {
                            if (objCurrentScrip.listBestFive[0].BuyQtyL != 0)
                                TouchlineTempValue = Constants.BuyColon + objCurrentScrip.listBestFive[0].BuyQtyL.ToString() + Constants.TBar + buyrate;

                            if (objCurrentScrip.listBestFive[0].SellQtyL != 0)
                                TouchlineTempValue = TouchlineTempValue + Constants.SellColon + objCurrentScrip.listBestFive[0].SellQtyL.ToString() + Constants.TBar + sellrate;
                        }
                        else if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == Constants.TOUCHLINE_BBSS)
                        {
                            // In BBSS mode the buy part puts quantity before rate, while the sell
                            // part puts rate before quantity and closes with SaleBracketClose.
                            if (objCurrentScrip.listBestFive[0].BuyQtyL != 0)
                                TouchlineTempValue = Constants.BBColon + objCurrentScrip.listBestFive[0].BuyQtyL.ToString() + Constants.AtRate + buyrate;

                            if (objCurrentScrip.listBestFive[0].SellQtyL != 0)
                                TouchlineTempValue = TouchlineTempValue + Constants.SSColon + sellrate + Constants.AtRate + objCurrentScrip.listBestFive[0].SellQtyL.ToString() + Constants.SaleBracketClose;
                        }
                        else if (UtilityOrderDetails.GETInstance.SelectedTouchlineData == Constants.TOUCHLINE_LTP)
                        {
                            // In LTP mode, when one side has zero quantity only the other side is
                            // shown. When both are present, the two rates are joined and then the
                            // two quantities are joined.
                            if (objCurrentScrip.listBestFive[0].BuyQtyL == 0)
                                TouchlineTempValue = Constants.SaleBracketStart + sellrate + Constants.SaleWith + objCurrentScrip.listBestFive[0].SellQtyL.ToString();
                            else if (objCurrentScrip.listBestFive[0].SellQtyL == 0)
                                TouchlineTempValue = Constants.BuyBracketStart + buyrate + Constants.BuyWith + objCurrentScrip.listBestFive[0].BuyQtyL.ToString();
                            else
                                TouchlineTempValue = Constants.BuyBracketStart + buyrate + Constants.BuySaleSeparator + sellrate + Constants.SaleLTP + objCurrentScrip.listBestFive[0].BuyQtyL.ToString() + Constants.BuySaleSeparator + objCurrentScrip.listBestFive[0].SellQtyL.ToString();
                        }
                        else
                        {
                            // Any other touchline setting falls back to the buy/sell format.
                            if (objCurrentScrip.listBestFive[0].BuyQtyL != 0)
                                TouchlineTempValue = Constants.BuyColon + objCurrentScrip.listBestFive[0].BuyQtyL.ToString() + Constants.TBar + buyrate;

                            if (objCurrentScrip.listBestFive[0].SellQtyL != 0)
                                TouchlineTempValue = TouchlineTempValue + Constants.SellColon + objCurrentScrip.listBestFive[0].SellQtyL.ToString() + Constants.TBar + sellrate;

                        }

                        // The same isFOE flag decides where the text goes, so the fast entry and
                        // the normal entry never overwrite each other's touchline here.
                        if (isFOE)
                            FastOrderEntryVM.GetInstance.TouchlineValue = TouchlineTempValue;
                        else
                            TouchlineValue = TouchlineTempValue;
                    }
                }
                else
                {
                    // An empty or missing best-five list clears the touchline instead of leaving
                    // stale prices.
                    if (isFOE)
                        FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                    else
                        TouchlineValue = string.Empty;
                }
                // Uses the code carried by the converted broadcast object, while SetVarObjectsData
                // below uses the selected scripCode.
                SetCurrentVarData(objCurrentScrip.ScriptCode_ZalvitroToken_NseToken);

            }

            // Runs on every refresh that gets past the early returns, even when the touchline was
            // cleared.
            SetVarObjectsData(scripCode);

        }

        /// <summary>
        /// Makes sure the scrip is subscribed for updates, then refreshes the display if broadcast
        /// data for it already exists.
        /// </summary>
        public void on_MarketWatch(int market_watch_data)
        {
            // A new subscription is created with UpdateFlag_s set to 1. An existing entry is left
            // as it is, and TryAdd does not overwrite if another thread added the same key first.
            if (!SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(market_watch_data))
            {
                SubscribeScrip objSubscribeScrip = new SubscribeScrip();
                objSubscribeScrip.ScripCode_l = market_watch_data;
                objSubscribeScrip.UpdateFlag_s = 1;
                SubscribeScripMemory.objMasterSubscribeScrip.TryAdd(market_watch_data, objSubscribeScrip);
            }

            if (BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(market_watch_data))
            {
                BroadcastReceiver.ScripDetails objBroadCast = new BroadcastReceiver.ScripDetails();
                objBroadCast = BroadcastMasterMemory.objScripDetailsConDict[market_watch_data];
                // Precision is set here as well, although on_ScripDataChanged reads it again for
                // the selected scrip.
                DecimalPoint = MasterSharedMemory.objScripMasterDictAll[market_watch_data].Precision;
                if (objBroadCast != null)
                {
                    // Passing null forces a refresh of the selected scrip, which is not
                    // necessarily market_watch_data.
                    on_ScripDataChanged(null);
                }
            }
            else
            {
                // Without broadcast data, only the active window's touchline is cleared, and the
                // fast entry is checked for null first.
                if (UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToLower() == Common.Enumerations.OrderEntryWindow.Fast.ToString().ToLower())
                {
                    if (FastOrderEntryVM.GetInstance != null)
                        FastOrderEntryVM.GetInstance.TouchlineValue = string.Empty;
                }
                else
                    TouchlineValue = string.Empty;
            }
        }
        /// <summary>
        /// Fills VarEM and VarIM with the scrip's ELM and IM percentages, formatted with the
        /// scrip's precision.
        /// </summary>
        private void SetVarObjectsData(long ScriptCode)
        {
            try
            {
                if (SubscribeList.VarMemory.SubscribeVarMemoryDict != null)
                {
                    // A missing master entry, like any other exception here, is logged and not
                    // rethrown, so a refresh never fails because of VAR data.
                    int decinmal = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScriptCode)].Precision;
                    if (SubscribeList.VarMemory.SubscribeVarMemoryDict.ContainsKey((int)ScriptCode))
                    {
                        VarEM = CommonFunctions.ConvertToDecimalPrice(
                    SubscribeList.VarMemory.SubscribeVarMemoryDict[(int)ScriptCode].ELMPercentage, decinmal);
                        VarIM = CommonFunctions.ConvertToDecimalPrice(
                    SubscribeList.VarMemory.SubscribeVarMemoryDict[(int)ScriptCode].IMPercentage, decinmal);
                    }
                    else
                    {
                        // A scrip without VAR data gets blank fields. If the VAR dictionary itself
                        // is null, the previous values are kept.
                        VarEM = string.Empty;
                        VarIM = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.CommonFrontEndName);
            }
        }
        /// <summary>
        /// Accepts a code from the scrip lookup only if it belongs to the code list of the current
        /// segment group.
        /// </summary>
        public void on_ScripSelectionChanged(long? selectedScript)
        {
            // Null and 0 are treated as no selection, so the stored code is not overwritten.
            if (selectedScript != null && selectedScript != 0)
            {
                if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                      ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString() ||
                      ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString()
                    || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    // Cash-type segments check ScripCodeLst and set ScripSelectedCode. A code that
                    // is not in the list is silently ignored.
                    if (ScripCodeLst.Contains((long)selectedScript))
                        ScripSelectedCode = (long)selectedScript;
                }
                else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Derivative.ToString() ||
                    ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Currency.ToString() ||
                    ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    // Derivative, Currency and Commodity check ScripCodeList and set
                    // ScripSelectedCode's counterpart, ScripCodeSelected. Other segments store
                    // nothing.
                    if (ScripCodeList.Contains((long)selectedScript))
                        ScripCodeSelected = (long)selectedScript;
                }
            }
            // Lookup is re-enabled whether or not a code was accepted.
            scripLookupEnabled = true;
        }
    }
}
