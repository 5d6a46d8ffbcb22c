/*
 * Prefills and resets fields on the order entry screen from live market data and checkbox states.
 * The rate prefill method finds the selected scrip's decimal precision in the master memory and
 * its broadcast details, then writes the best opposite-side price into the rate field. Equity,
 * Debt, NEquity and EGR look the scrip up by ScripSelectedCode; Derivative, Currency and Commodity
 * use ScripCodeSelected. The other methods clear the quantity, rate and trigger fields, switch
 * button enablement and visibility when OCO is toggled, derive the reveal quantity from the
 * quantity and lot size, and blank short client text when a segment's check string is "False".
 */
using 슥;
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonDialog;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using System;
using System.Linq;
using System.Windows;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using MessageBox = System.Windows.MessageBox;

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Branches on the segment name and fills rate from the first best-five level. A sell takes
        /// the best buy rate and a buy takes the best sell rate, each divided by 10 to the power of
        /// the scrip's precision. For example, BuyRateL 123450 with DecimalPoint 2 gives 1234.5 and
        /// rate "1234.5". An unknown segment or a missing depth list leaves rate as it was; a code
        /// of zero or less only sets ErrorMsg.
        /// </summary>
        private void func_setUsePredefinedShortValues(ScripDetails objScripDetails)
        {
            // Equity and Debt share one path keyed by ScripSelectedCode. Segments are matched by
            // comparing strings with enum names, so the case must match exactly.
            if (ScripSelectedSegment == ScripSegment.Equity.ToString() || ScripSelectedSegment == ScripSegment.Debt.ToString())
            {
                // A code of zero or less means no scrip is selected. Only the error message is
                // set; rate and DecimalPoint keep their previous values.
                if (ScripSelectedCode <= 0)
                {
                    ErrorMsg = CommonFunctions.GetResourceValue("INVALIDENX");
                }
                else
                {
                    // DecimalPoint is set before any rate is formatted because every scaled price
                    // below divides by 10 to its power. It also stays set for later use by the
                    // view model.
                    DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision;
                    // Scans the broadcast dictionary for the matching key. When no broadcast has
                    // arrived for the scrip, an empty ScripDetails is passed on instead of null.
                    BroadcastReceiver.ScripDetails scripDetailsObj = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(r => r.Key == ScripSelectedCode)
                       .Select(r => r.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                    ScripDetails scripDetailsObject = new ScripDetails();
                    // The object checked below is whatever UpdateScripDataFromMemory returns, so
                    // the null check guards that call's result rather than the lookup above.
                    scripDetailsObject = MainWindowVM.UpdateScripDataFromMemory(scripDetailsObj);
                    if (scripDetailsObject != null)
                    {
                        // Only level 0 of the depth is read. The Count() guard keeps the index
                        // access from failing on an empty list.
                        if (scripDetailsObject.listBestFive != null && scripDetailsObject.listBestFive.Count() > 0)
                        {
                            // SellChecked and BuyChecked are tested separately. If both were true,
                            // the buy block runs second and its value overwrites the sell value.
                            if (SellChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].BuyRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    // With no bid in the depth, rate is cleared unless
                                    // MainWindowVM.FuntionKeyFlag is set, in which case the rate
                                    // the screen already held is kept.
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                            // A buy prefills with the best offer (SellRateL), scaled the same way
                            // as the bid.
                            if (BuyChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].SellRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }                            
                        }
                    }
                }
            }
            else if (ScripSelectedSegment == ScripSegment.Derivative.ToString())
            {
                // Derivative keys on ScripCodeSelected, not ScripSelectedCode, for the master
                // lookup, the broadcast lookup and the statergyID checks.
                if (ScripCodeSelected <= 0)
                {
                    ErrorMsg = CommonFunctions.GetResourceValue("INVALIDENX");
                }
                else
                {
                    DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScripCodeSelected)].Precision;
                    BroadcastReceiver.ScripDetails scripDetailsObj = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(r => r.Key == ScripCodeSelected)
                       .Select(r => r.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                    ScripDetails scripDetailsObject = new ScripDetails();
                    scripDetailsObject = MainWindowVM.UpdateScripDataFromMemory(scripDetailsObj);
                    if (scripDetailsObject != null)
                    {
                        if (scripDetailsObject.listBestFive != null && scripDetailsObject.listBestFive.Count() > 0)
                        {
                            if (SellChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].BuyRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }

                                // For a scrip whose master statergyID is not -1, a positive bid
                                // quantity rewrites rate from BuyRateL even when that rate is
                                // zero. For example, BuyRateL 0 and BuyQtyL 5 first clear rate,
                                // then set it to "0".
                                if (MasterSharedMemory.objScripMasterDictAll[ScripCodeSelected].statergyID != -1)
                                {
                                    if (scripDetailsObject.listBestFive[0].BuyQtyL > 0)
                                    {
                                        rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                    }

                                }
                            }
                            if (BuyChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].SellRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }

                                // Same statergyID override on the buy side, using SellQtyL and
                                // SellRateL. It runs after the zero-rate clearing above, so it
                                // wins when both apply.
                                if (MasterSharedMemory.objScripMasterDictAll[ScripCodeSelected].statergyID != -1)
                                {
                                    if (scripDetailsObject.listBestFive[0].SellQtyL > 0)
                                    {
                                        rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                    }
                                }
                            }
                           
                           
                        }
                    }
                }
            }
            else if (ScripSelectedSegment == ScripSegment.Currency.ToString())
            {
                // Currency follows the Derivative path exactly, including the statergyID override.
                // It keys on ScripCodeSelected.
                if (ScripCodeSelected <= 0)
                {
                    ErrorMsg = CommonFunctions.GetResourceValue("INVALIDENX");
                }
                else
                {
                    DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScripCodeSelected)].Precision;
                    BroadcastReceiver.ScripDetails scripDetailsObj = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(r => r.Key == ScripCodeSelected)
                       .Select(r => r.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();


                    ScripDetails scripDetailsObject = new ScripDetails();
                    scripDetailsObject = MainWindowVM.UpdateScripDataFromMemory(scripDetailsObj);
                    if (scripDetailsObject != null)
                    {
                        if (scripDetailsObject.listBestFive != null && scripDetailsObject.listBestFive.Count() > 0)
                        {
                            if (SellChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].BuyRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }

                                if (MasterSharedMemory.objScripMasterDictAll[ScripCodeSelected].statergyID != -1)
                                {
                                    if (scripDetailsObject.listBestFive[0].BuyQtyL > 0)
                                    {
                                        rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                    }

                                }
                            }
                            if (BuyChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].SellRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                                if (MasterSharedMemory.objScripMasterDictAll[ScripCodeSelected].statergyID != -1)
                                {
                                    if (scripDetailsObject.listBestFive[0].SellQtyL > 0)
                                    {
                                        rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                    }
                                   
                                }
                            }
                            
                        }
                    }
                }
            }
            else if (ScripSelectedSegment == ScripSegment.Commodity.ToString())
            {
                // Commodity has no statergyID check. Instead, a zero rate with a positive quantity
                // at level 0 is written as "0", and the field is cleared only when both are zero
                // (subject to FuntionKeyFlag).
                if (ScripCodeSelected <= 0)
                {
                    ErrorMsg = CommonFunctions.GetResourceValue("INVALIDENX");
                }
                else
                {
                    DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScripCodeSelected)].Precision;
                    BroadcastReceiver.ScripDetails scripDetailsObj = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(r => r.Key == ScripCodeSelected)
                       .Select(r => r.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();


                    ScripDetails scripDetailsObject = new ScripDetails();
                    scripDetailsObject = MainWindowVM.UpdateScripDataFromMemory(scripDetailsObj);
                    if (scripDetailsObject != null)
                    {
                        if (scripDetailsObject.listBestFive != null && scripDetailsObject.listBestFive.Count() > 0)
                        {
                            if (SellChecked)
                            {
                                // Any non-zero bid is scaled by precision; the following branches
                                // handle only the zero-rate cases.
                                if (scripDetailsObject.listBestFive[0].BuyRateL != 0)

                                {                                  
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else if (scripDetailsObject.listBestFive[0].BuyRateL == 0 && scripDetailsObject.listBestFive[0].BuyQtyL > 0 )
                                {
                                    // The rate here is known to be zero, so it is formatted
                                    // unscaled and gives "0".
                                    rate = string.Format("{0}", scripDetailsObject.listBestFive[0].BuyRateL);
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                            if (BuyChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].SellRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else if (scripDetailsObject.listBestFive[0].SellRateL == 0 && scripDetailsObject.listBestFive[0].SellQtyL > 0)
                                {
                                    // Same as the bid side: a zero offer with a positive SellQtyL
                                    // gives rate "0".
                                    rate = string.Format("{0}", scripDetailsObject.listBestFive[0].SellRateL);
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                            
                        }
                    }
                }
            }
            else if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
            {
                // NEquity follows the Equity and Debt logic, keyed by ScripSelectedCode, with no
                // statergyID override.
                if (ScripSelectedCode <= 0)
                {
                    ErrorMsg = CommonFunctions.GetResourceValue("INVALIDENX");
                }
                else
                {
                    DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision;
                    BroadcastReceiver.ScripDetails scripDetailsObj = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(r => r.Key == ScripSelectedCode)
                       .Select(r => r.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                    ScripDetails scripDetailsObject = new ScripDetails();
                    scripDetailsObject = MainWindowVM.UpdateScripDataFromMemory(scripDetailsObj);
                    if (scripDetailsObject != null)
                    {
                     
                            if (scripDetailsObject.listBestFive != null && scripDetailsObject.listBestFive.Count() > 0)
                        {
                            if (SellChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].BuyRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                            if (BuyChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].SellRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                           
                        }
                    }
                }
            }
            else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
            {
                // EGR follows the same Equity-style path keyed by ScripSelectedCode.
                if (ScripSelectedCode <= 0)
                {
                    ErrorMsg = CommonFunctions.GetResourceValue("INVALIDENX");
                }
                else
                {
                    DecimalPoint = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision;
                    BroadcastReceiver.ScripDetails scripDetailsObj = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(r => r.Key == ScripSelectedCode)
                       .Select(r => r.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                    ScripDetails scripDetailsObject = new ScripDetails();
                    scripDetailsObject = MainWindowVM.UpdateScripDataFromMemory(scripDetailsObj);
                    if (scripDetailsObject != null)
                    {
                        if (scripDetailsObject.listBestFive != null && scripDetailsObject.listBestFive.Count() > 0)
                        {
                            if (SellChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].BuyRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].BuyRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                            if (BuyChecked)
                            {
                                if (scripDetailsObject.listBestFive[0].SellRateL != 0)
                                {
                                    rate = string.Format("{0}", (scripDetailsObject.listBestFive[0].SellRateL / Math.Pow(10, DecimalPoint)));
                                }
                                else
                                {
                                    if (!(MainWindowVM.FuntionKeyFlag))
                                        rate = string.Empty;
                                }
                            }
                            
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Resets the quantity, reveal quantity, rate and trigger price fields to empty strings.
        /// Other fields such as the scrip, side and order type are left unchanged.
        /// </summary>
        private void func_ClearOrderFields()
        {
            qty = string.Empty;
            revQty = string.Empty;
            rate = string.Empty;
            trgPrice = string.Empty;
        }
        /// <summary>
        /// Sets the order type buttons for the OCO state. When OCO is on, trigger rate entry is
        /// enabled, Market, Limit and Block Deal are disabled, and the stop-loss limit and market
        /// buttons are shown. Visibility values come from the resource strings STR_NONE and
        /// STR_Visible.
        /// </summary>
        private void func_LimitMarket()
        {
            if (OcoChecked)
            {
                // When 쌖싮 is set and the scrip is Equity with chkBOWOrder checked, or is NEquity,
                // the OCO limit button is also hidden and disabled. In every other OCO case it is
                // shown.
                if (쌖싮 && ((ScripSelectedSegment == ScripSegment.Equity.ToString() && chkBOWOrder) || ScripSelectedSegment == ScripSegment.NEquity.ToString()))
                {
                    TrgRateEnbl = true;
                    MktbtnEnability = false;
                    BlockDealbtnEnability = false;
                    LimitBtnVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                    btnLimitEnability = false;
                    OCOLimitBtnVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                    btnOCOLimitEnability = false;
                    SLLimitbtnEnability = true;
                    SLLimitVisibility = CommonFunctions.GetResourceValue("STR_Visible");
                    SLMarketVisibility = CommonFunctions.GetResourceValue("STR_Visible");
                    SLMarketbtnEnability = true;
                    MarketBtnVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                }
                else
                {
                    // Same settings as the branch above, except that OCOLimitBtnVisibility and
                    // btnOCOLimitEnability are turned on.
                    TrgRateEnbl = true;
                    MktbtnEnability = false;
                    BlockDealbtnEnability = false;
                    LimitBtnVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                    btnLimitEnability = false;
                    OCOLimitBtnVisibility = CommonFunctions.GetResourceValue("STR_Visible");
                    btnOCOLimitEnability = true;
                    SLLimitbtnEnability = true;
                    SLLimitVisibility = CommonFunctions.GetResourceValue("STR_Visible");
                    SLMarketVisibility = CommonFunctions.GetResourceValue("STR_Visible");
                    SLMarketbtnEnability = true;
                    MarketBtnVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                }
            }
            else
            {
                // Turning OCO off disables trigger entry and clears trgPrice, so a leftover
                // trigger value is not carried into a plain limit or market order.
                TrgRateEnbl = false;
                trgPrice = string.Empty;
                // Restores the Market, Block Deal and Limit buttons and hides every OCO and
                // stop-loss button. This undoes both OCO branches above.
                MktbtnEnability = true;
                BlockDealbtnEnability = true;
                LimitBtnVisibility = CommonFunctions.GetResourceValue("STR_Visible");
                btnLimitEnability = true;
                OCOLimitBtnVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                btnOCOLimitEnability = false;
                SLLimitbtnEnability = false;
                SLLimitVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                SLMarketVisibility = CommonFunctions.GetResourceValue("STR_NONE");
                SLMarketbtnEnability = false;
                MarketBtnVisibility = CommonFunctions.GetResourceValue("STR_Visible");
            }
        }
        /// <summary>
        /// Sets whether reveal quantity can be edited, and computes it from qty when it cannot be
        /// edited.
        /// </summary>
        private void func_RevQty()
        {
            #region Req Quad Bit Enble Disable
            if (RevChck)
            {
                // When RevChck is set, the user types the reveal quantity, and any existing revQty
                // is left as it was.
                RevQtyEnbl = true;  // to enble rev qty text
            }
            else
            {
                RevQtyEnbl = false;
                // An empty qty leaves revQty unchanged. Otherwise qty must parse as a whole
                // number, because Convert.ToInt32 and Convert.ToInt64 throw a FormatException on
                // other text.
                if (!string.IsNullOrEmpty(qty))
                {
                    // Currency with a non-zero quantity uses a lot of 1. A Currency qty of "0" and
                    // every other segment fall through to MarketLot.
                    if (ScripSelectedSegment?.ToLower() == ScripSegment.Currency.ToString().ToLower() &&!string.IsNullOrEmpty(qty) && Convert.ToInt32(qty) != 0)
                    {
                        // CalculateRevQty receives the lot size and the parsed quantity, and its
                        // result is stored as text in revQty.
                        revQty = CommonFunctions.CalculateRevQty(1, Convert.ToInt64(qty)).ToString();
                    }
                    else
                      revQty = CommonFunctions.CalculateRevQty(MarketLot, Convert.ToInt64(qty)).ToString();
                }
            }
            #endregion
        }
        /// <summary>
        /// Clears the short client selection text based on the string check properties. Each
        /// property is compared with false.ToString(), which is "False", and the comparison is
        /// case-sensitive, so a value such as "false" would not match.
        /// </summary>
        private void func_ShortClientID()
        {
            // If any one of the six segment check strings equals "False", ShortClientSelectedText
            // is cleared.
            if (ShortClientIDEquityCheck == false.ToString() || ShortClientIDDebtCheck == false.ToString() ||
                ShortClientIDDerCheck == false.ToString() || ShortClientIDCurCheck == false.ToString() ||
                ShortClientIDCommCheck == false.ToString() || ShortClientIDEgrCheck == false.ToString())
                ShortClientSelectedText = string.Empty;
            // The NSE check is tested separately and clears only BOWShortClientSelectedText. That
            // field is independent of the six checks above.
            if (ShortClientIDNseCheck == false.ToString())
                BOWShortClientSelectedText = string.Empty;
        }
    }
}
