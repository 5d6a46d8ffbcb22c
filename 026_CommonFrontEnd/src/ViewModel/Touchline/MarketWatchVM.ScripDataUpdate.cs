/*
 * Applies one broadcast quote (a ScripDetails) to one row of the touchline grid held in
 * ObjTouchlineDataCollection. Most columns are reached by reflection. A column name such as "LTP"
 * or "BuyRate10" is joined with the index suffix, and that property is read or written on the row
 * model; a few typed members of the row are set directly. The update runs in a fixed order: a
 * token guard, choosing the display precision, taking snapshots of the old values, writing the new
 * values, then comparing new against old to set direction flags and hex foreground colours. The
 * tender period, lending columns and spread come last, using instance state (DecimalPnt,
 * showSymbolColored, IsMktColumnSort), the ZALVITRO commodity master in MasterSharedMemory and the
 * session's TodaysDateTime.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.View.Touchline;
using CommonFrontEnd.Common;
using Infrastructure;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Touchline
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using TouchlineSocketDataService = MarketWatch.Shared.SessionData;
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        /// <summary>
        /// counter is the row position in ObjTouchlineDataCollection. index is the numeric suffix
        /// that picks which set of indexed properties on that row is updated, and objScripdetails
        /// carries the new values. Nothing is returned; the row object is changed in place, one
        /// property at a time, so a step that throws leaves the earlier steps' writes in place.
        /// </summary>
        private void UpdateScripData(int counter, ScripDetails objScripdetails, int index)
        {
            // The row is fetched before the try block, so an out-of-range counter throws to the
            // caller instead of being logged by ExceptionUtility further down.
            MarketWatchModel objMarketWatch = ObjTouchlineDataCollection[counter];

            // The runtime type of the row is looked up once and reused for every GetProperty call
            // below. A column name that does not exist on that type yields a null PropertyInfo,
            // which most steps test for and then skip.
            var objMarketWatchType = objMarketWatch.GetType();
            PropertyInfo objMarketWatchTypeInfo, objMarketWatchLtp, objMarketWatchPer;

            // marketIndex is the suffix appended to the column names. With index 0 the last traded
            // price column is "LTP0", and with index 1 it is "LTP1". Some lines build the same
            // suffix with index.ToString() directly, which gives the identical string.
            string marketIndex = index.ToString();

            try
            {
                if (ObjTouchlineDataCollection.Count == 0) return;
                if (objMarketWatchType != null)
                {
                    // This is the token guard. The row's stored ScriptCode_ZalvitroToken_NseToken
                    // for this suffix must equal the token in the update, or the method logs and
                    // returns before any column is touched. If the row type has no such property,
                    // the guard is skipped and the update goes ahead. Convert.ToInt32 turns a null
                    // stored value into 0, so a row with no stored token rejects any non-zero
                    // token.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("ScriptCode_ZalvitroToken_NseToken" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        if (Convert.ToInt32(objMarketWatchTypeInfo.GetValue(objMarketWatch)) != objScripdetails.ScriptCode_ZalvitroToken_NseToken)
                        {
                            Logger.WriteLog("UpdateScripData: ScriptCode doesn't match - Received update for ScriptCode=");
                            return;
                        }
                    }

                    // scriptSegmentMarket is the segment text that CommonFunctions.GetSegmentID
                    // returns for the row's stored segment number. It stays empty when the
                    // property is absent or null. It feeds GetDecimal just below and the "INDEX"
                    // special cases for the open, high and low rates.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("ScriptSegment_Market" + index.ToString());
                    string scriptSegmentMarket = string.Empty;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                        scriptSegmentMarket = CommonFunctions.GetSegmentID(Convert.ToInt32(objMarketWatchTypeInfo.GetValue(objMarketWatch)));

                    // This reads the same ScriptSegment_Market property as the line above, this
                    // time as a raw integer. That integer is passed on as `scriptcode` to the
                    // precision formatter and used as the key into the ZALVITRO commodity master
                    // further down.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("ScriptSegment_Market" + marketIndex);
                    // scriptcode stays 0 when the property is missing or null. The precision
                    // formatter then receives 0, and the bid and ask display rule below treats the
                    // code as not above 10000000.
                    int scriptcode = 0;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                        scriptcode = Convert.ToInt32(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                    // DecimalPnt is instance state, not a local. The value picked here drives
                    // every two-argument and three-argument precision call in the rest of this
                    // update, and the field is left holding it after return. A Segment_Market of
                    // "B" forces 4 places. Otherwise GetDecimal is called with the row's
                    // Scriptcode0 (always the 0 suffix, whatever index is), the "eqt" tag and the
                    // segment text.
                    if (objScripdetails.Segment_Market == "B")
                        DecimalPnt = 4;
                    else
                        DecimalPnt = CommonFunctions.GetDecimal(ObjTouchlineDataCollection[counter].Scriptcode0, "eqt", scriptSegmentMarket);

                    // A non-empty market field of "B" also forces 4 places and overrides whatever
                    // GetDecimal returned, so either field being "B" is enough.
                    if (!string.IsNullOrEmpty(objScripdetails.market))
                        if (objScripdetails.market == "B")
                            DecimalPnt = 4;

                    // This starts the snapshot phase. The old best bid quantity is read before it
                    // is overwritten below, because the colour and flag logic later compares the
                    // new value with this one. Null means the column was missing or empty.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BuyQuantity10" + marketIndex);
                    double? bidQty10 = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                        bidQty10 = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                    double? bidRate10 = null;
                    // Rates are stored as display text, and "--" marks an empty rate. That
                    // placeholder leaves bidRate10 null instead of being parsed. A null here also
                    // stops the spread step at the end, which needs both old rates.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BuyRate10" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        bidRate10 = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SellRate10" + marketIndex);
                    double? askRate10 = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        askRate10 = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SellQuantity10" + marketIndex);
                    double? askQty10 = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                        askQty10 = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                    // ltpvalue is the old last traded price, and the LTP colour step near the end
                    // compares the freshly written price with it. lastTradeQty plays the same role
                    // for the last traded quantity.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LTP" + marketIndex);
                    double? ltpvalue = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                        ltpvalue = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString());

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LastTradeQty" + marketIndex);
                    double? lastTradeQty = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                        lastTradeQty = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                    //Update BidQty, BidRate, AskQty and AskRate
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BuyQuantity10" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.BuyQtyL);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BuyRate10" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // A bid rate is shown only when there is bid quantity, or when scriptcode
                        // is above 10000000 and the rate itself is positive; otherwise the cell is
                        // cleared to an empty string. For example, BuyQtyL 0, BuyRateL 101.5 and
                        // scriptcode 500 give an empty cell. The same rate with BuyQtyL 100 is
                        // formatted to DecimalPnt places.
                        if (objScripdetails.BuyQtyL > 0)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.BuyRateL, DecimalPnt, scriptcode));
                        else if (scriptcode > 10000000 && objScripdetails.BuyRateL > 0.0) objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.BuyRateL, DecimalPnt, scriptcode));
                        else objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Empty);
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SellQuantity10" + marketIndex);
                    objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.SellQtyL);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SellRate10" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // The ask side uses the same display rule as the bid side: ask quantity,
                        // or scriptcode above 10000000 with a positive rate. Otherwise the cell
                        // gets an empty string.
                        if (objScripdetails.SellQtyL > 0)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.SellRateL, DecimalPnt, scriptcode));
                        else if (scriptcode > 10000000 && objScripdetails.SellRateL > 0.0) objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.SellRateL, DecimalPnt, scriptcode));
                        else objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Empty);
                    }

                    // The new last traded price text is written here. The LTP colour step near the
                    // end reads it back and compares it with the ltpvalue snapshot.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LTP" + index.ToString());
                    if (objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.lastTradeRateL, DecimalPnt, scriptcode));

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("NoOfTrades" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.NoOfTrades);

                    // previousVolume holds the Volume column before this write. The column is read
                    // with a string cast, so its value has to be text. previousVolume stays 0 when
                    // the cell is null or "--".
                    double? previousVolume = 0;
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("Volume" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        if (objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && (string)objMarketWatchTypeInfo.GetValue(objMarketWatch) != "--")
                            previousVolume = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch));

                        // With unit 'C' or 'L', the trade value is converted with an int cast,
                        // shown with two places by DisplayInDecimalFormatTouch and suffixed with
                        // the unit letter, and Vol_up_down is left alone. Any other unit writes
                        // the plain value rounded to two places and then sets the flag.
                        if (objScripdetails.Unit_c == 'C')
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0}{1}",
                                                            CommonFunctions.DisplayInDecimalFormatTouch((int)objScripdetails.TrdValue, 2), "C"));
                        else if (objScripdetails.Unit_c == 'L')
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0}{1}",
                                                            CommonFunctions.DisplayInDecimalFormatTouch((int)objScripdetails.TrdValue, 2), "L"));
                        else
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0}", Math.Round((double)objScripdetails.TrdValue, 2).ToString("0.00")));

                            // Vol_up_down compares the text just written with previousVolume.
                            // Higher sets true, equal sets false, and a lower value leaves the
                            // flag as it was. For example, a previous "1200.00" and a TrdValue of
                            // 1250.456 give "1250.46" and true.
                            objMarketWatchPer = objMarketWatchType.GetProperty("Vol_up_down" + marketIndex);
                            if ((string)objMarketWatchTypeInfo.GetValue(objMarketWatch) != "--" && Convert.ToDouble((string)objMarketWatchTypeInfo.GetValue(objMarketWatch)) > previousVolume)
                            {
                                if (objMarketWatchPer != null)
                                    objMarketWatchPer.SetValue(objMarketWatch, true);      //Volume up
                            }
                            else if ((string)objMarketWatchTypeInfo.GetValue(objMarketWatch) != "--" && Convert.ToDouble((string)objMarketWatchTypeInfo.GetValue(objMarketWatch)) == previousVolume)
                            {
                                if (objMarketWatchPer != null)
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                            }
                        }
                    }

                    // The trade time moves only when the update reports a traded quantity above
                    // zero, so a quote with no trade keeps the earlier time.
                    if (objScripdetails.lastTradeQtyL > 0)
                    {
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LastTradeTime" + marketIndex);
                        if (objMarketWatchTypeInfo != null)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.LastTradeTime);
                    }

                    // A LastUpdTime of "00:00:00" is treated as carrying no time and leaves the
                    // column unchanged.
                    if (objScripdetails.LastUpdTime != "00:00:00")
                    {
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LastUpdateTime" + marketIndex);
                        if (objMarketWatchTypeInfo != null)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.LastUpdTime);
                    }

                    // ptChange is the old net change, parsed from the cell before it is replaced.
                    // It stays 0 when the cell is null, "--" or not a number.
                    double ptChange = 0;

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("NetChange" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        if (objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out ptChange);

                        // The typed trend marker and the net change brush are both cleared before
                        // the new value goes in. If no comparison is made below, they stay null.
                        ObjTouchlineDataCollection[counter].IsUptrendDowntrend = null;
                        objMarketWatchPer = objMarketWatchType.GetProperty("NetChange_ForegroundBrush" + marketIndex);
                        if (objMarketWatchPer != null)
                            objMarketWatchPer.SetValue(objMarketWatch, null);


                        // Non-negative changes get an explicit "+" sign, so 1.5 shows as "+1.50"
                        // and 0 as "+0.00". Negative values keep their own minus sign.
                        if (objScripdetails.ChangeVal >= 0)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, "+" + objScripdetails.ChangeVal.ToString("0.00"));
                        else
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.ChangeVal.ToString("0.00"));

                        // The brush is set only when the old value was non-zero. The new text is
                        // parsed back, and double.TryParse accepts the leading "+". An old "+1.20"
                        // with a new "+1.50" gives true, with "+0.90" gives false, and equal
                        // values give null.
                        if (ptChange != 0 && objMarketWatchPer != null)
                        {
                            double objScripdetailsNetChangeVal = 0;
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out objScripdetailsNetChangeVal);

                            if (ptChange < objScripdetailsNetChangeVal)
                                objMarketWatchPer.SetValue(objMarketWatch, true);
                            else if (ptChange > objScripdetailsNetChangeVal)
                                objMarketWatchPer.SetValue(objMarketWatch, false);
                            else
                                objMarketWatchPer.SetValue(objMarketWatch, null);

                        }
                    }

                    // showSymbolColored switches symbol colouring for the row. When it is on, a
                    // ChangeInd0 (always the 0 suffix) of "+" gives true and "-" gives false, and
                    // any other indicator keeps the previous setting. When it is off, the value is
                    // null.
                    if (showSymbolColored)
                    {
                        if (ObjTouchlineDataCollection[counter].ChangeInd0 == "+")
                            ObjTouchlineDataCollection[counter].ShowSymbolColored = true;
                        else if (ObjTouchlineDataCollection[counter].ChangeInd0 == "-")
                            ObjTouchlineDataCollection[counter].ShowSymbolColored = false;
                    }
                    else
                    {
                        ObjTouchlineDataCollection[counter].ShowSymbolColored = null;
                    }

                    // ptChangePercentage is the new percentage parsed from the update's text, or 0
                    // if it does not parse. prevPC is recovered from the stored cell just below.
                    double prevPC = 0.0, ptChangePercentage = 0.0;
                    double.TryParse(objScripdetails.ChangePercentage, out ptChangePercentage);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("ChangePercentage" + marketIndex);
                    // The stored cell has its last two characters dropped before parsing. For
                    // example, "+2.35%" becomes "+2.3", so prevPC is 2.3, and a stored "-1.20%"
                    // becomes "-1.2".
                    if (objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString().Remove(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString().Length - 2, 2), out prevPC);

                    // The cell is written from the update's original text, not the parsed number.
                    // A "+" is added when the parsed value is zero or more, and a "%" is appended.
                    // Text that fails to parse counts as 0 and so also gets the "+".
                    if (ptChangePercentage >= 0)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, "+" + objScripdetails.ChangePercentage.ToString() + "%");
                    else
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.ChangePercentage.ToString() + "%");

                    objMarketWatchPer = objMarketWatchType.GetProperty("NetChangePercentage_ForegroundBrush" + marketIndex);
                    if (objMarketWatchPer != null)
                    {
                        // The brush compares the parsed new percentage with prevPC: higher gives
                        // true, lower gives false and equal gives null. Continuing the example
                        // above, a new "2.40" against 2.3 gives true.
                        if (ptChangePercentage > prevPC)
                            objMarketWatchPer.SetValue(objMarketWatch, true);
                        else if (ptChangePercentage < prevPC)
                            objMarketWatchPer.SetValue(objMarketWatch, false);
                        else
                            objMarketWatchPer.SetValue(objMarketWatch, null);

                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("OpenRateL" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // For the INDEX segment, a formatter result of "--" is shown as "0.00".
                        // Otherwise a formatted "0.00" is replaced by the row's OpenRateL0 value
                        // (always the 0 suffix), and any other result is written as formatted.
                        // These open rate calls pass no script code, unlike the bid, ask and LTP
                        // calls.
                        if (CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.openRateL, DecimalPnt) == "--" && scriptSegmentMarket == "INDEX")
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, "0.00");
                        }
                        else
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.openRateL, DecimalPnt) == "0.00" ?
                                ObjTouchlineDataCollection[counter].OpenRateL0 : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.openRateL, DecimalPnt));
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("CloseRate" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // The close rate is written as a number parsed from the formatted text.
                        // When the update's close is 0, the previous close is used instead if it
                        // is non-zero and formats to something other than "--". If neither
                        // applies, the cell keeps its old value. A non-zero close that formats to
                        // "--" also leaves the cell unchanged.
                        if (objScripdetails.closeRateL == 0.0)
                        {
                            if (objScripdetails.PrevcloseRateL != 0.0 && CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.PrevcloseRateL, DecimalPnt, Convert.ToInt32(scriptcode)) != "--")
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, Convert.ToDouble(CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.PrevcloseRateL, DecimalPnt, Convert.ToInt32(scriptcode))));
                        }
                        else
                        {
                            if (CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.closeRateL, DecimalPnt) != "--")
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, Convert.ToDouble(CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.closeRateL, DecimalPnt)));
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("HighRate" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // The old high is parsed before anything is written. A missing or
                        // non-numeric cell gives 0.
                        double objScripdetailsHighRate = 0;
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch)?.ToString(), out objScripdetailsHighRate);

                        double highRate = 0;
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.highRateL, DecimalPnt) == "0" ? scriptSegmentMarket == "INDEX" ? "0.00" : "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.highRateL, DecimalPnt));
                        // For the INDEX segment, a "--" result becomes "0.00" and the brush is not
                        // touched. Otherwise a formatted "0" is shown as "--", and the written
                        // text is parsed back for the comparison below.
                        if (CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.highRateL, DecimalPnt) == "--" && scriptSegmentMarket == "INDEX")
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, "0.00");
                        }
                        else
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.highRateL, DecimalPnt) == "0" ? "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.highRateL, DecimalPnt));//Updating High rate
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch)?.ToString(), out highRate);
                            objMarketWatchPer = objMarketWatchType.GetProperty("HighRate_ForegroundBrush" + marketIndex);
                            if (objMarketWatchPer != null)
                            {
                                // The high brush only ever turns true or null. A new high above
                                // the old one gives true. Anything else gives null, including a
                                // "--" that parses to 0. For example, an old 101.50 and a new
                                // 102.00 give true.
                                if (highRate > objScripdetailsHighRate)
                                    objMarketWatchPer.SetValue(objMarketWatch, true);
                                else
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LowRate" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // The old low is parsed the same way as the old high, giving 0 when the
                        // cell is missing or not numeric.
                        double objScripdetailsLowRate = 0;
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch)?.ToString(), out objScripdetailsLowRate);

                        double lowRate = 0;
                        if (CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.lowRateL, DecimalPnt) == "--" && scriptSegmentMarket == "INDEX")
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, "0.00");
                        }
                        else
                        {
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.lowRateL, DecimalPnt) == "0" ? "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.lowRateL, DecimalPnt));    //Updating Low rate

                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch)?.ToString(), out lowRate);
                            objMarketWatchPer = objMarketWatchType.GetProperty("LowRate_ForegroundBrush" + marketIndex);
                            if (objMarketWatchPer != null)
                            {
                                // The low brush only ever turns false or null. A new low below the
                                // old one gives false, and anything else gives null. A new cell of
                                // "--" parses to 0, which counts as below any positive old low.
                                if (lowRate < objScripdetailsLowRate)
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                                else
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("UC_LR_Rates" + marketIndex);
                    objMarketWatchLtp = objMarketWatchType.GetProperty("LC_LR_Rates" + marketIndex);

                    PropertyInfo objMarketWatchSeriesInfo = objMarketWatchType.GetProperty("ScriptCode_Series" + marketIndex);

                    // For series "B", the upper and lower circuit limits are multiplied by 100
                    // before formatting, so 1.25 is shown as 125 at DecimalPnt places. Other
                    // series use the limits as received. A formatted "0" shows as "--". Both limit
                    // properties must exist for either one to be written.
                    if (objMarketWatchSeriesInfo != null && objMarketWatchSeriesInfo.GetValue(objMarketWatch).ToString() == "B")
                    {
                        if (objMarketWatchTypeInfo != null)
                            if (objMarketWatchLtp != null)
                            {
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.UprCtLmt * 100, DecimalPnt) == "0" ? "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.UprCtLmt * 100, DecimalPnt));
                                objMarketWatchLtp.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.LowerCtLmt * 100, DecimalPnt) == "0" ? "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.LowerCtLmt * 100, DecimalPnt));
                            }
                    }
                    else
                    {
                        if (objMarketWatchTypeInfo != null)
                            if (objMarketWatchLtp != null)
                            {
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.UprCtLmt, DecimalPnt) == "0" ? "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.UprCtLmt, DecimalPnt));
                                objMarketWatchLtp.SetValue(objMarketWatch, CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.LowerCtLmt, DecimalPnt) == "0" ? "--" : CommonFunctions.DisplayWithGivenvaluePrecisiontouchlineWindowOnly(objScripdetails.LowerCtLmt, DecimalPnt));
                            }
                    }

                    // This is the second snapshot phase. The old total buy and sell quantities are
                    // kept as nullable values (null for a missing cell or "--"). They are then
                    // replaced with the update's totals, ready for the colour steps further down.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("TotalBuyQty" + marketIndex);

                    double? totalBuyQty = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        totalBuyQty = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString());
                    objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.totBuyQtyL);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("TotalSellQty" + marketIndex);
                    double? totalSellQty = null;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        totalSellQty = Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString());
                    objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.totSellQtyL);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("ScriptSegment_Market" + marketIndex);
                    string scriptSegment_Market = "--";
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        scriptSegment_Market = CommonFunctions.GetSegmentID((int)objMarketWatchTypeInfo.GetValue(objMarketWatch));


                    // Open interest is written only when the update carries a non-empty value, so
                    // an empty field keeps the last shown figure.
                    if (!string.IsNullOrEmpty(objScripdetails.OI))
                    {
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("OI" + marketIndex);
                        if (objMarketWatchTypeInfo != null)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.OI.ToString());
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("NoOfTrades" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.NoOfTrades);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LTP" + index.ToString());
                    double ltp = (objMarketWatchTypeInfo.GetValue(objMarketWatch) == null ? "--" : objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()) != "--" ? Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch) == null ? "0" : objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()) : 0;

                    // The colour phase begins here. Most blocks below read the value just written
                    // and compare it with the snapshot taken before the writes. They then set an
                    // IsFG flag property on the row (true for a rise, false for a fall, null for
                    // neutral) together with a hex colour string, "#0f0" for green or "#f40000"
                    // for red.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BuyQuantity10" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                    {
                        double BuyQuantity10 = 0;
                        if (objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out BuyQuantity10);

                        // The buy quantity flag is set through the IsFGBuyQTY property for this
                        // suffix. The row's typed IsFGBuyQTY member and ForegroundColorBuyQuantity
                        // are also set directly. For example, an old 500 and a new 700 give true
                        // and green, and an old 700 and a new 500 give false and red.
                        PropertyInfo objSeriesP = objMarketWatchType.GetProperty("IsFGBuyQTY" + marketIndex);

                        // A zero on either side skips the comparison and lands in the red branch.
                        // A null snapshot passes the non-zero test, but every comparison with null
                        // is false, so no branch runs and the flags keep their state.
                        if (BuyQuantity10 != 0 && bidQty10 != 0 && objSeriesP != null)
                        {
                            if (bidQty10 < BuyQuantity10)
                            {
                                objSeriesP.SetValue(objMarketWatch, true);
                                ObjTouchlineDataCollection[counter].IsFGBuyQTY = true; //"Green";
                                ObjTouchlineDataCollection[counter].ForegroundColorBuyQuantity = "#0f0"; //"Green";
                            }
                            else if (bidQty10 > BuyQuantity10)
                            {
                                objSeriesP.SetValue(objMarketWatch, false);
                                ObjTouchlineDataCollection[counter].IsFGBuyQTY = false;//"Red";   
                                ObjTouchlineDataCollection[counter].ForegroundColorBuyQuantity = "#f40000";//"Red"; 
                            }
                            else if (bidQty10 == BuyQuantity10)
                            {
                                ObjTouchlineDataCollection[counter].IsFGBuyQTY = false;//"Red";   
                                ObjTouchlineDataCollection[counter].ForegroundColorBuyQuantity = "#f40000";//Red

                                // Equal quantities give red. When IsMktColumnSort is on, the flag
                                // is written back with its own current value, so its state is
                                // kept; otherwise it is cleared to null. The blocks below call
                                // this the keep-or-clear rule.
                                if (IsMktColumnSort)
                                    objSeriesP.SetValue(objMarketWatch, objSeriesP.GetValue(objMarketWatch));
                                else
                                    objSeriesP.SetValue(objMarketWatch, null);
                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundColorBuyQuantity = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                objSeriesP.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                objSeriesP.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BuyRate10" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                    {
                        var BuyRate10 = objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString();

                        PropertyInfo objMWinfo = objMarketWatchType.GetProperty("IsFGBuyRate" + marketIndex);

                        // A buy rate cell of "--" gives red and null. Otherwise, with a non-null
                        // old rate and an IsFGBuyRate property, the old rate is compared with the
                        // parsed new text. A rise gives true and green, a fall gives false and
                        // red, and equal gives red with keep-or-clear.
                        if (BuyRate10 != "--")
                        {
                            if (bidRate10 != null && objMWinfo != null)
                            {
                                if (bidRate10 < Convert.ToDouble(BuyRate10))
                                {
                                    objMWinfo.SetValue(objMarketWatch, true);
                                    ObjTouchlineDataCollection[counter].ForegroundBuyRate = "#0f0"; //"Green"
                                }
                                else if (bidRate10 > Convert.ToDouble(BuyRate10))
                                {
                                    objMWinfo.SetValue(objMarketWatch, false); //"Red"
                                    ObjTouchlineDataCollection[counter].ForegroundBuyRate = "#f40000";
                                }
                                else if (bidRate10 == Convert.ToDouble(BuyRate10))
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundBuyRate = "#f40000"; //Red
                                    if (IsMktColumnSort)
                                        objMWinfo.SetValue(objMarketWatch, objMWinfo.GetValue(objMarketWatch));
                                    else
                                        objMWinfo.SetValue(objMarketWatch, null);
                                }
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundBuyRate = "#f40000"; //Red
                                objMWinfo.SetValue(objMarketWatch, null);
                            }
                        }
                        else // --
                        {
                            ObjTouchlineDataCollection[counter].ForegroundBuyRate = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                objMWinfo.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                objMWinfo.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SellQuantity10" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        double SellQuantity10 = 0;
                        if (objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out SellQuantity10);

                        PropertyInfo oWinfo = objMarketWatchType.GetProperty("IsFGSellQ" + marketIndex);

                        // Sell quantity follows the buy quantity pattern with IsFGSellQ and
                        // ForegroundSellQ. Old below new gives true and green, old above new gives
                        // false and red, and equal gives red with keep-or-clear. A zero on either
                        // side skips the comparison and gives red.
                        if (SellQuantity10 != 0 && askQty10 != 0 && oWinfo != null)
                        {
                            if (askQty10 < SellQuantity10)
                            {
                                oWinfo.SetValue(objMarketWatch, true);
                                ObjTouchlineDataCollection[counter].ForegroundSellQ = "#0f0"; //Green
                            }
                            else if (askQty10 > ObjTouchlineDataCollection[counter].SellQuantity10)
                            {
                                oWinfo.SetValue(objMarketWatch, false);
                                ObjTouchlineDataCollection[counter].ForegroundSellQ = "#f40000"; //Red
                            }
                            else if (askQty10 == ObjTouchlineDataCollection[counter].SellQuantity10)
                            {
                                ObjTouchlineDataCollection[counter].ForegroundSellQ = "#f40000"; //Red
                                if (IsMktColumnSort)
                                    oWinfo.SetValue(objMarketWatch, oWinfo.GetValue(objMarketWatch));
                                else
                                    oWinfo.SetValue(objMarketWatch, null);
                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundSellQ = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                oWinfo.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                oWinfo.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SellRate10" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                    {
                        var SellRate10 = objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString();

                        PropertyInfo oWinfo2 = objMarketWatchType.GetProperty("IsFGSellR" + marketIndex);

                        if (SellRate10 != "--" && oWinfo2 != null)
                        {
                            // The sell rate comparison needs a non-null old rate. A rising ask
                            // gives true and green, a falling ask gives false and red, and an
                            // equal ask gives red with keep-or-clear. With no old rate, the flag
                            // is cleared and the colour is red.
                            if (askRate10 != null)
                            {
                                if (askRate10 < Convert.ToDouble(SellRate10))
                                {
                                    oWinfo2.SetValue(objMarketWatch, true);
                                    ObjTouchlineDataCollection[counter].ForegroundSellR = "#0f0";
                                }
                                else if (askRate10 > Convert.ToDouble(SellRate10))
                                {
                                    oWinfo2.SetValue(objMarketWatch, false);
                                    ObjTouchlineDataCollection[counter].ForegroundSellR = "#f40000";
                                }
                                else if (askRate10 == Convert.ToDouble(SellRate10))
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundSellR = "#f40000"; //Red
                                    if (IsMktColumnSort)
                                        oWinfo2.SetValue(objMarketWatch, oWinfo2.GetValue(objMarketWatch));
                                    else
                                        oWinfo2.SetValue(objMarketWatch, null);
                                }
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundSellR = "#f40000"; // Red
                                oWinfo2.SetValue(objMarketWatch, null);
                            }
                        }
                        else //--
                        {
                            ObjTouchlineDataCollection[counter].ForegroundSellR = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                oWinfo2.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                oWinfo2.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    // At this point the Volume cell holds the trade value text written earlier in
                    // this same update. previousReceivedVolume is that text, not the value from
                    // the last update, and a cell ending in "C" or "L" does not parse and gives 0.
                    // A positive TrdVolume then replaces the cell; otherwise the trade value text
                    // stays.
                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("Volume" + marketIndex);
                    double previousReceivedVolume = 0;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out previousReceivedVolume);
                    if (objScripdetails.TrdVolume > 0)
                    {
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.TrdVolume.ToString());
                    }

                    var currentReceivedVolume = 0.0;
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out currentReceivedVolume);

                    objMarketWatchPer = objMarketWatchType.GetProperty("IsFGVol" + marketIndex);
                    if (objMarketWatchPer != null)
                    {
                        // IsFGVol is true when the final volume is non-zero and larger than that
                        // earlier text, false when it is non-zero and equal, and untouched
                        // otherwise. For example, trade value text "1250.46" followed by a
                        // TrdVolume of 3000 gives true.
                        if (currentReceivedVolume != 0 && currentReceivedVolume > previousReceivedVolume)
                        {
                            objMarketWatchPer.SetValue(objMarketWatch, true);
                        }
                        else if (currentReceivedVolume != 0 && currentReceivedVolume == previousReceivedVolume)
                        {
                            objMarketWatchPer.SetValue(objMarketWatch, false);
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LastTradeQty" + marketIndex);
                    if (objMarketWatchTypeInfo != null)
                    {
                        // The new last traded quantity is stored as text and read straight back.
                        // The comparison below therefore uses the update's number against the
                        // lastTradeQty snapshot.
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.lastTradeQtyL.ToString());
                        if (objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        {
                            var LastTradeQty = objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString();
                            objMarketWatchPer = objMarketWatchType.GetProperty("IsFGLTQ" + marketIndex);

                            if (lastTradeQty != null && objMarketWatchPer != null)
                            {
                                // Here equal quantities give green with a null flag, while most
                                // other columns give red when equal. A higher quantity gives green
                                // and true, and a lower one gives red and false; for example, an
                                // old 100 and a new 250 give true. A null snapshot gives red with
                                // keep-or-clear.
                                if (Convert.ToDouble(LastTradeQty) > lastTradeQty)
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundLTQ = "#0f0";
                                    objMarketWatchPer.SetValue(objMarketWatch, true);
                                }
                                else if (Convert.ToDouble(LastTradeQty) < lastTradeQty)
                                {
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                                    ObjTouchlineDataCollection[counter].ForegroundLTQ = "#f40000";
                                }
                                else
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundLTQ = "#0f0";
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                                }
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundLTQ = "#f40000";
                                if (IsMktColumnSort)
                                    objMarketWatchPer.SetValue(objMarketWatch, objMarketWatchPer.GetValue(objMarketWatch));
                                else
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundLTQ = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("TotalBuyQty" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                    {
                        double TotalBuyQty = 0;
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out TotalBuyQty);
                        objMarketWatchPer = objMarketWatchType.GetProperty("IsFGBTTQ" + marketIndex);
                        // A new total buy quantity of 0 gives red. Otherwise the new total is
                        // compared with the totalBuyQty snapshot: higher gives green and true,
                        // lower gives red and false, and equal gives red and null. A null snapshot
                        // gives red with keep-or-clear. For example, 12000 after 10000 gives true.
                        if (TotalBuyQty != 0)
                        {
                            if (totalBuyQty != null && objMarketWatchPer != null)
                            {
                                if (TotalBuyQty > totalBuyQty)
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundTotBuyQtyL1 = "#0f0";
                                    objMarketWatchPer.SetValue(objMarketWatch, true);
                                }
                                else if (TotalBuyQty < totalBuyQty)
                                {
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                                    ObjTouchlineDataCollection[counter].ForegroundTotBuyQtyL1 = "#f40000";
                                }
                                else
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundTotBuyQtyL1 = "#f40000"; //Red
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                                }
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundTotBuyQtyL1 = "#f40000"; //Red
                                if (IsMktColumnSort)
                                    objMarketWatchPer.SetValue(objMarketWatch, objMarketWatchPer.GetValue(objMarketWatch));
                                else
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundTotBuyQtyL1 = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("TotalSellQty" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                    {
                        double TotalSellQty = 0;
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out TotalSellQty);
                        objMarketWatchPer = objMarketWatchType.GetProperty("IsFGSTTQ" + marketIndex);
                        // Total sell quantity mirrors the total buy block, using IsFGSTTQ,
                        // ForegroundTotSellQtyL1 and the totalSellQty snapshot.
                        if (TotalSellQty != 0)
                        {
                            if (totalSellQty != null)
                            {
                                if (TotalSellQty > totalSellQty)
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundTotSellQtyL1 = "#0f0";
                                    objMarketWatchPer.SetValue(objMarketWatch, true);
                                }
                                else if (TotalSellQty < totalSellQty)
                                {
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                                    ObjTouchlineDataCollection[counter].ForegroundTotSellQtyL1 = "#f40000";
                                }
                                else
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundTotSellQtyL1 = "#f40000"; //Red
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                                }
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundTotSellQtyL1 = "#f40000"; //Red
                                if (IsMktColumnSort)
                                    objMarketWatchPer.SetValue(objMarketWatch, objMarketWatchPer.GetValue(objMarketWatch));
                                else
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundTotSellQtyL1 = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    double previousAvgPrice = 0.0;

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("WAvgPrice" + marketIndex);
                    if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null)
                    {
                        // The old weighted average price is parsed first. The update's wtAvgRateL
                        // is then written with two places, parsed back and compared. For example,
                        // an old "250.10" and a new 250.4 give "250.40", true and green.
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out previousAvgPrice);

                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.wtAvgRateL.ToString("0.00"));   //Average price
                        double objScripdetailsAvgPrice = 0;
                        double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out objScripdetailsAvgPrice);
                        objMarketWatchPer = objMarketWatchType.GetProperty("IsFGWAPP" + marketIndex);
                        // The comparison needs a non-zero new price and the IsFGWAPP property. An
                        // old price of 0, whether from an empty cell or unparsable text, gives red
                        // with keep-or-clear instead of a direction.
                        if (objScripdetailsAvgPrice != 0 && objMarketWatchPer != null)
                        {
                            if (previousAvgPrice != 0)
                            {
                                if (objScripdetailsAvgPrice > previousAvgPrice)
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundAvgTrdPr = "#0f0"; //Green
                                    objMarketWatchPer.SetValue(objMarketWatch, true);
                                }
                                else if (objScripdetailsAvgPrice < previousAvgPrice)
                                {
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                                    ObjTouchlineDataCollection[counter].ForegroundAvgTrdPr = "#f40000"; //Red
                                }
                                else
                                {
                                    ObjTouchlineDataCollection[counter].ForegroundAvgTrdPr = "#f40000"; //Red
                                    objMarketWatchPer.SetValue(objMarketWatch, null);
                                }
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundAvgTrdPr = "#f40000"; //Red
                                if (IsMktColumnSort)
                                    objMarketWatchPer.SetValue(objMarketWatch, objMarketWatchPer.GetValue(objMarketWatch));
                                else
                                    objMarketWatchPer.SetValue(objMarketWatch, null);

                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundAvgTrdPr = "#f40000"; //Red
                            if (counter % 2 != 0)
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                            else
                            {
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LTP" + index.ToString());
                    // The LTP cell written near the start is compared with the ltpvalue snapshot.
                    // A rise sets LTP_ForegroundBrush to true and ForegroundLTP to green, a fall
                    // gives false and red, and equal gives null and red. For example, an old 99.80
                    // and a new 100.05 give true. A null or "--" LTP cell skips the comparison and
                    // sets ForegroundLTP to red.
                    if (objMarketWatchTypeInfo != null && (objMarketWatchTypeInfo.GetValue(objMarketWatch) == null ? "--" : objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()) != "--")
                    {

                        if (ltpvalue != null)
                        {
                            objMarketWatchPer = objMarketWatchType.GetProperty("LTP_ForegroundBrush" + index.ToString());
                            if ((Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch) == null ? "--" : objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()) > ltpvalue))
                            {
                                ObjTouchlineDataCollection[counter].ForegroundLTP = "#0f0"; //Green
                                if (objMarketWatchPer != null)
                                    objMarketWatchPer.SetValue(objMarketWatch, true);
                            }
                            else if ((Convert.ToDouble(objMarketWatchTypeInfo.GetValue(objMarketWatch) == null ? "--" : objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()) < ltpvalue))
                            {
                                if (objMarketWatchPer != null)
                                    objMarketWatchPer.SetValue(objMarketWatch, false);
                                ObjTouchlineDataCollection[counter].ForegroundLTP = "#f40000"; //Red
                            }
                            else
                            {
                                ObjTouchlineDataCollection[counter].ForegroundLTP = "#f40000"; //Red
                                if (objMarketWatchPer != null) objMarketWatchPer.SetValue(objMarketWatch, null);
                            }
                        }
                        else
                        {
                            ObjTouchlineDataCollection[counter].ForegroundLTP = "#f40000"; //Red
                            if (IsMktColumnSort)
                                objMarketWatchPer.SetValue(objMarketWatch, objMarketWatchPer.GetValue(objMarketWatch));
                            else
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                        }
                    }
                    else
                    {
                        ObjTouchlineDataCollection[counter].ForegroundLTP = "#f40000"; //Red
                        if (counter % 2 != 0)
                        {
                            objMarketWatchPer.SetValue(objMarketWatch, null);
                        }
                        else
                        {
                            objMarketWatchPer.SetValue(objMarketWatch, null);
                        }
                    }

                    // Lifetime values are written only when non-zero, and their format follows
                    // DecimalPnt. A precision of 2 gives two places, 4 gives four places, and any
                    // other precision writes nothing. For example, 1234.5 at 2 places shows as
                    // "1234.50".
                    if (objScripdetails.lifetimeHigh != 0)
                    {
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("UpperLimit" + marketIndex);
                        if (objMarketWatchTypeInfo != null)
                        {
                            if (DecimalPnt == 2)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0:0.00}", Convert.ToDecimal(objScripdetails.lifetimeHigh)).ToString());
                            else if (DecimalPnt == 4)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0:0.0000}", Convert.ToDecimal(objScripdetails.lifetimeHigh)).ToString());
                        }
                    }

                    if (objScripdetails.lifetimeLow != 0)
                    {
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("UpperLimit" + marketIndex);
                        if (objMarketWatchTypeInfo != null)
                        {
                            if (DecimalPnt == 2)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0:0.00}", Convert.ToDecimal(objScripdetails.lifetimeLow)).ToString());
                            else if (DecimalPnt == 4)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, string.Format("{0:0.0000}", Convert.ToDecimal(objScripdetails.lifetimeLow)).ToString());
                        }

                    }

                    // The tender period is set only for script codes found in the ZALVITRO commodity
                    // master. A missing start or end date gives "LT" and returns at once, which
                    // skips every remaining step of the update, including the securities-lending
                    // and spread steps.
                    if (MasterSharedMemory.objMasterCommodityDictBaseZALVITRO != null && MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.ContainsKey(scriptcode))
                    {
                        string fromDate = string.Empty;
                        string toDate = string.Empty;

                        if (string.IsNullOrEmpty(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scriptcode].TenderStart) || string.IsNullOrEmpty(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scriptcode].TenderEnd))
                        {
                            ObjTouchlineDataCollection[counter].TenderPeriod0 = "LT";
                            return;
                        }

                        if (string.IsNullOrEmpty(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scriptcode].TenderStart) && string.IsNullOrEmpty(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scriptcode].TenderEnd))
                        {
                            ObjTouchlineDataCollection[counter].TenderPeriod0 = "-";
                            return;
                        }

                        // The tender start and end texts and the session's TodaysDateTime are each
                        // converted with Convert.ToDateTime and rewritten as dd/MM/yyyy strings,
                        // so all three reach CompareDate in one format. A date that does not
                        // convert throws and is caught below.
                        fromDate = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scriptcode].TenderStart).ToString("dd/MM/yyyy");
                        var todayDate = Convert.ToDateTime(TouchlineSocketDataService.GETInstance.TodaysDateTime).ToString("dd/MM/yyyy");
                        toDate = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[scriptcode].TenderEnd).ToString("dd/MM/yyyy");
                        // inrange1 compares today with the start date, and inrange2 compares the
                        // end date with today. A CompareDate result of 0, 1, 2 or 5 marks that
                        // bound as met; any other code leaves it unmet.
                        int inrange1 = CommonFunctions.CompareDate(todayDate, fromDate);
                        int inrange2 = CommonFunctions.CompareDate(toDate, todayDate);
                        int startPassed = 0;
                        int endPassed = 0;

                        switch (inrange1)
                        {
                            case 0:
                            case 1:
                            case 2:
                            case 5: startPassed = 1; break;
                        }

                        switch (inrange2)
                        {
                            case 0:
                            case 1:
                            case 2:
                            case 5: endPassed = 1; break;
                        }
                        // The row is marked "TENDER" only when both bounds are met; otherwise it
                        // is marked "Avoid Tender". The result goes to TenderPeriod0, the 0
                        // suffix, whatever index was passed.
                        if (startPassed == 1 && endPassed == 1)
                            ObjTouchlineDataCollection[counter].TenderPeriod0 = "TENDER";
                        else
                            ObjTouchlineDataCollection[counter].TenderPeriod0 = "Avoid Tender";
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("pqfactor" + marketIndex);

                    // The price quantity factor is copied only when the update carries a value
                    // other than "--".
                    if (objScripdetails.pqfactor != "--" && objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.pqfactor);

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("VolumeAsk" + marketIndex);

                    // The ask volume is written only when it is positive. In the lending branch
                    // below, the same VolumeAsk cell holds the lend amount, so its old value there
                    // is whatever this line just wrote.
                    if (objScripdetails.VolAsk > 0 && objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.VolAsk.ToString());


                    // The borrow and lend block with direction flags runs only for an Exchange of
                    // "B" with a Segment_Market of "S". Other quotes take the plain copy branch
                    // further down.
                    if (objScripdetails.Exchange == "B" && objScripdetails.Segment_Market == "S")
                    {
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BorrowRate" + marketIndex);    //slbBorrowRate
                        objMarketWatchPer = objMarketWatchType.GetProperty("IsFGBorRate" + marketIndex);

                        // bRate is the old borrow rate cell. The update's borrowRate replaces it
                        // only when positive, and lRate is the cell read back. If the cell is
                        // missing, null or "--", both stay 0 and the flag ends null. For example,
                        // an old 7.25 and a new 7.50 give true.
                        double bAmt = 0, bRate = 0, lAmt = 0, lRate = 0;
                        if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        {
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out bRate);

                            if (objScripdetails.borrowRate > 0)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.borrowRate.ToString("0.00"));

                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out lRate);
                        }
                        if (objMarketWatchPer != null)
                        {
                            if (lRate > bRate)
                                objMarketWatchPer.SetValue(objMarketWatch, true);
                            else if (lRate < bRate)
                                objMarketWatchPer.SetValue(objMarketWatch, false);
                            else
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                        }


                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BorrowAmt" + marketIndex);
                        objMarketWatchPer = objMarketWatchType.GetProperty("IsFGBorAmt" + marketIndex);
                        // Borrow amount repeats the borrow rate pattern with IsFGBorAmt. A rise
                        // gives true, a fall gives false, and no change or an unreadable cell
                        // gives null.
                        if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        {
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out bAmt);
                            if (objScripdetails.borrowAmt > 0)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.borrowAmt.ToString("0.00"));
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out lAmt);
                        }
                        if (objMarketWatchPer != null)
                        {
                            if (lAmt > bAmt)
                                objMarketWatchPer.SetValue(objMarketWatch, true);
                            else if (lAmt < bAmt)
                                objMarketWatchPer.SetValue(objMarketWatch, false);
                            else
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                        }

                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("VolumeAsk" + marketIndex);          // slbLendAmt
                        objMarketWatchPer = objMarketWatchType.GetProperty("IsFGLenAmt" + marketIndex);

                        double lenAmt = 0;
                        double lenNextAmt = 0;
                        if (objMarketWatchTypeInfo != null && objMarketWatchTypeInfo.GetValue(objMarketWatch) != null && objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString() != "--")
                        {
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out lenAmt);

                            if (objScripdetails.lendAmt > 0)
                                objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.lendAmt.ToString());

                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out lenNextAmt);
                        }
                        if (objMarketWatchPer != null)
                        {
                            // The lend amount checks the operands in the reverse order of the
                            // borrow checks, but the meaning is the same: lenNextAmt above lenAmt
                            // is a rise and gives true.
                            if (lenAmt < lenNextAmt)
                                objMarketWatchPer.SetValue(objMarketWatch, true);
                            else if (lenAmt > lenNextAmt)
                                objMarketWatchPer.SetValue(objMarketWatch, false);
                            else
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                        }
                    }
                    else
                    {
                        // Outside that segment, borrow amount, borrow rate and lend amount are
                        // copied without flags, each only when Convert.ToInt32 of the value is
                        // above 0. Convert.ToInt32 rounds to the nearest whole number with ties to
                        // even, so 0.4 and 0.5 are skipped while 0.6 is written.
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BorrowAmt" + marketIndex);
                        if (Convert.ToInt32(objScripdetails.borrowAmt) > 0 && objMarketWatchTypeInfo != null)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.borrowAmt.ToString());

                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("BorrowRate" + marketIndex);
                        if (Convert.ToInt32(objScripdetails.borrowRate) > 0 && objMarketWatchTypeInfo != null)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.borrowRate.ToString());

                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LendAmt" + marketIndex);
                        if (Convert.ToInt32(objScripdetails.lendAmt) > 0 && objMarketWatchTypeInfo != null)
                            objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.lendAmt.ToString());
                    }

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("LendRate" + marketIndex);
                    // The lend rate is handled for every quote, with the same rounding test, so a
                    // rate of 0.4 is not shown.
                    if (Convert.ToInt32(objScripdetails.lendRate) > 0 && objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.lendRate.ToString());

                    objMarketWatchTypeInfo = objMarketWatchType.GetProperty("SlbYeild" + marketIndex);
                    if (string.IsNullOrEmpty(objScripdetails.slbYeild) && Convert.ToInt32(objScripdetails.slbYeild) > 0 && objMarketWatchTypeInfo != null)
                        objMarketWatchTypeInfo.SetValue(objMarketWatch, objScripdetails.slbYeild.ToString());

                    // The spread is computed from the askRate10 and bidRate10 snapshots taken
                    // before this update's writes, not from the new rates, and only when both were
                    // present. For example, an old ask of 101.50 and an old bid of 101.25 give
                    // "0.25".
                    if (askRate10 != null && bidRate10 != null)
                    {
                        double spread = 0;
                        objMarketWatchTypeInfo = objMarketWatchType.GetProperty("Spread" + marketIndex);

                        if (objMarketWatchTypeInfo != null && !string.IsNullOrEmpty(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()))
                        {
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out spread);
                        }

                        objMarketWatchTypeInfo.SetValue(objMarketWatch, (askRate10 - bidRate10)?.ToString("0.00"));

                        double getSpread = 0;
                        if (objMarketWatchTypeInfo != null && !string.IsNullOrEmpty(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString()))
                        {
                            double.TryParse(objMarketWatchTypeInfo.GetValue(objMarketWatch).ToString(), out getSpread);
                        }

                        objMarketWatchPer = objMarketWatchType.GetProperty("Spread" + marketIndex);

                        if (objMarketWatchPer != null)
                        {
                            if (spread < getSpread)
                                objMarketWatchPer.SetValue(objMarketWatch, true);
                            else if (spread > getSpread)
                                objMarketWatchPer.SetValue(objMarketWatch, false);
                            else
                                objMarketWatchPer.SetValue(objMarketWatch, null);
                        }
                    }
                }
            }
            catch (Exception e1)
            {
                // Any exception in the steps above is logged with the update's token and ends the
                // update. Columns already written keep their new values, and later steps such as
                // the colours or the spread are not applied for this update.
                ExceptionUtility.LogError(e1, objScripdetails.ScriptCode_ZalvitroToken_NseToken, "--");
            }
        }
    }
}
