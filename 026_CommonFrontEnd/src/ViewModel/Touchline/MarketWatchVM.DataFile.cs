/*
 * Builds one separator-delimited market-watch row for a scrip and writes it to a StreamWriter
 * supplied by the caller. When the broadcast detail store has an entry for the scrip, each value
 * is read from that live entry and scaled by the scrip's precision from the master store. It is
 * then stored back onto the MarketWatchModel in the same step that writes it. Without an entry,
 * the values already held on the model are written instead. Rows are produced only for precision 2
 * or 4, and all four paths emit the same column order, so column positions do not depend on which
 * path ran.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using System;
using System.ComponentModel;
using System.IO;
using System.IO.Compression;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;

using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region data storing method
        /// <summary>
        /// Writes one row for model in this order: script id, scrip code, group name, buy quantity
        /// and rate, sell quantity and rate, open, close, last traded, high and low rates, 52-week
        /// high and low, volume, last traded quantity, OI, OI value, OI change, indicative price
        /// and quantity, and strike price. Then come an always-empty column, lower and upper
        /// limits, trade count, total traded value, weighted average rate, last trade time and
        /// change, followed by eleven zero columns. Values are joined by separator without quoting,
        /// so the separator must not occur inside any value. Write adds no line end.
        /// </summary>
        private void Write_MWDataToFile(MarketWatchModel model, StreamWriter writer, string separator)
        {
            // A detail entry for the scrip selects the live path, which recomputes every value and
            // stores it on the model as it is written. Without an entry, the model's stored values
            // are written unchanged. Both paths read precision through the indexer on
            // objScripMasterDictAll, so the scrip code is expected to be present in the master
            // store as well. Every live column re-reads the detail entry through the indexer
            // rather than keeping it in a local.
            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(model.Scriptcode0))
            {
                // segmentId has two uses in the live path. In the two-decimal branch, a zero rate
                // is shown as Dash instead of EmptyValue when the scrip belongs to the index
                // segment. In both branches it is passed, together with the ZALVITRO exchange
                // name, to the OI, OI value and OI change helpers. Each helper is called twice:
                // once for the zero test and once for the value that is written. A zero OI or OI
                // change is written as 0, while a zero OI value is written as EmptyValue.
                string segmentId = CommonFunctions.GetSegmentID(model.Scriptcode0);
                // Precision is the number of implied decimals in the raw broadcast integers, and
                // every rate is divided by 10^precision before formatting. For example, with
                // precision 2 a raw high rate of 250075 becomes 2500.75. Only 2 and 4 have a
                // branch. For any other precision the method writes nothing for this scrip and
                // leaves every model property as it was.
                int precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[model.Scriptcode0].Precision;
                // In the two-decimal branch, a raw LastTradeRate_l of 123450 becomes 123450 / 10^2
                // = 1234.5 and is formatted with Format2f. A zero open, last, high, low or
                // weighted average rate becomes Dash for an index-segment scrip and EmptyValue for
                // any other. For the buy and sell rates, Dash also needs a positive quantity on
                // that side, so an index scrip with both a zero rate and a zero quantity gets
                // EmptyValue. Indicative price and the circuit limits ignore the segment and are
                // written as EmptyValue when zero.
                if (precision == 2)
                {
                    // Only the first depth level, Det[0], feeds the buy and sell columns. The buy
                    // quantity is set here with an int cast, then set again from the same field as
                    // the first live column below. By the time the buy-rate test reads
                    // BuyQualtity10, it therefore holds this snapshot's value. A zero quantity is
                    // written as 0, while a zero last traded quantity is written as EmptyValue, so
                    // an empty column and a zero column do not mean the same thing.
                    model.BuyQualtity10 = (int)BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyQty_l;
                    writer.Write(model.ScriptId0 + separator + model.Scriptcode0 + separator + CommonFunctions.GetGroupName(model.Scriptcode0, Common.MainConstants.MasterReplaced.MasterSegment, CommonFunctions.GetSegmentName(CommonFunctions.GetSegmentFromScripCode(model.Scriptcode0) - 1)) + separator +
                        (model.BuyQualtity10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyQty_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyQty_l : 0).ToString() + separator +
                        (model.BuyRate10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index && model.BuyQualtity10 > 0 ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.SellQuantity10 = (int)BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellQty_l != 0 ? (int)BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellQty_l : 0).ToString() + separator +
                        (model.SellRate10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index && model.SellQuantity10 > 0 ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.OpenRateL0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].OpenRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].OpenRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.CloseRateL0 = Convert.ToDouble(GetCloseRate(model.Scriptcode0, precision))) + separator +
                        (model.LTP0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.HighRateL0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].HighRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].HighRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.LowRateL0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.FiftyTwoHigh0 = GetFiftyTwoWeekHigh(model.Scriptcode0, model.LTP0, precision)) + separator +
                        (model.FiftyTwoLow0 = GetFiftyTwoWeekLow(model.Scriptcode0, model.LTP0, precision)) + separator +
                        (model.CtVolume0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].TradedVolume_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].TradedVolume_l : 0).ToString() + separator +
                        (model.LTQ10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeQty_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeQty_l.ToString() : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.OI = CommonFunctions.GetOI(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) != 0 ? CommonFunctions.GetOI(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) : 0).ToString() + separator +
                        (model.OIValue0 = CommonFunctions.GetOIValue(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, CommonFunctions.GetOIValue(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) / Math.Pow(10, 7)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.OIChange = CommonFunctions.GetOIChange(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) != 0 ? CommonFunctions.GetOIChange(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) : 0).ToString() + separator +
                        (model.IndEqPrice = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqPrice_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqPrice_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.IndEqQty = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqQuantity_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqQuantity_l : 0).ToString() + separator +
                        (model.StrikePriceL0) + separator + separator +
                        (model.LowerCtLmt0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowerCktLmt_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowerCktLmt_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.UpperCtLmt0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].UpperCktLmt_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].UpperCktLmt_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.NoOfTrds0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].NoOfTrades_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].NoOfTrades_l : 0).ToString() + separator +
                        (model.TotTradedValL0 = GetTotalTradedValue(model.Scriptcode0)) + separator +
                        (model.WtAvgRateL = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].WtAvgRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format2f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].WtAvgRate_l / Math.Pow(10, precision)) : segmentId == MainConstants.MasterReplaced.Segment_Index ? MainConstants.MasterReplaced.Dash : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.LastTradeTime0 = string.Format(MainConstants.MasterReplaced.TimeFormat, string.IsNullOrEmpty(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_HH_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))
                            ? MainConstants.MasterReplaced.TwoDigitFormat : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_HH_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat),
                            string.IsNullOrEmpty(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_MM_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))
                            ? MainConstants.MasterReplaced.TwoDigitFormat : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_MM_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat),
                            string.IsNullOrEmpty(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_SS_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))
                            ? MainConstants.MasterReplaced.TwoDigitFormat : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_SS_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))) + separator +
                        (model.ChangeL0 = GetChange(model.Scriptcode0)) + separator + 0 + separator + "0" + separator + "0" + separator + "0" + separator +
                        "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0"
                    );
                }
                else if (precision == 4)
                {
                    // In the four-decimal branch, a raw rate of 1234500 becomes 1234500 / 10^4 =
                    // 123.45 and is written through Format4f. Buy and sell quantities are taken
                    // here without the int cast used in the two-decimal branch. The segment check
                    // is not applied, so a zero rate is written as EmptyValue whatever the
                    // segment. The assignment-and-write order, the close rate conversion and the
                    // time building work as in the two-decimal branch.
                    model.BuyQualtity10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyQty_l;
                    // Field for field, this mirrors the two-decimal write apart from the format
                    // string and the zero placeholder. Keep the two in step when editing either
                    // one. OIValue0 is still divided by 10^7 whatever the precision, so an OI
                    // value of 25000000 is written as 2.5000 here and as 2.50 in the other branch.
                    // IndEqPrice is scaled by precision like the other rates.
                    writer.Write(model.ScriptId0 + separator + model.Scriptcode0 + separator + CommonFunctions.GetGroupName(model.Scriptcode0, Common.MainConstants.MasterReplaced.MasterSegment, CommonFunctions.GetSegmentName(CommonFunctions.GetSegmentFromScripCode(model.Scriptcode0) - 1)) + separator +
                        (model.BuyQualtity10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyQty_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyQty_l : 0).ToString() + separator +
                        (model.BuyRate10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].BuyRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.SellQuantity10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellQty_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellQty_l : 0).ToString() + separator +
                        (model.SellRate10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].Det[0].SellRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.OpenRateL0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].OpenRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].OpenRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.CloseRateL0 = Convert.ToDouble(GetCloseRate(model.Scriptcode0, precision))) + separator +
                        (model.LTP0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.HighRateL0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].HighRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].HighRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.LowRateL0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.FiftyTwoHigh0 = GetFiftyTwoWeekHigh(model.Scriptcode0, model.LTP0, precision)) + separator +
                        (model.FiftyTwoLow0 = GetFiftyTwoWeekLow(model.Scriptcode0, model.LTP0, precision)) + separator +
                        (model.CtVolume0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].TradedVolume_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].TradedVolume_l : 0).ToString() + separator +
                        (model.LTQ10 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeQty_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LastTradeQty_l.ToString() : MainConstants.MasterReplaced.EmptyValue) + separator +
                         (model.OI = CommonFunctions.GetOI(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) != 0 ? CommonFunctions.GetOI(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) : 0).ToString() + separator +
                        (model.OIValue0 = CommonFunctions.GetOIValue(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, CommonFunctions.GetOIValue(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) / Math.Pow(10, 7)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.OIChange = CommonFunctions.GetOIChange(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) != 0 ? CommonFunctions.GetOIChange(model.Scriptcode0, Exchange.ZALVITRO.ToString(), segmentId) : 0).ToString() + separator +
                        (model.IndEqPrice = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqPrice_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqPrice_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.IndEqQty = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqQuantity_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].IndicativeEqQuantity_l : 0).ToString() + separator +
                        (model.StrikePriceL0) + separator + separator +
                         (model.LowerCtLmt0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowerCktLmt_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LowerCktLmt_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.UpperCtLmt0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].UpperCktLmt_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].UpperCktLmt_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.NoOfTrds0 = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].NoOfTrades_l != 0 ? BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].NoOfTrades_l : 0).ToString() + separator +
                        (model.TotTradedValL0 = GetTotalTradedValue(model.Scriptcode0)) + separator +
                        (model.WtAvgRateL = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].WtAvgRate_l != 0 ? string.Format(MainConstants.MasterReplaced.Format4f, BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].WtAvgRate_l / Math.Pow(10, precision)) : MainConstants.MasterReplaced.EmptyValue) + separator +
                        (model.LastTradeTime0 = string.Format(MainConstants.MasterReplaced.TimeFormat, string.IsNullOrEmpty(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_HH_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))
                            ? MainConstants.MasterReplaced.TwoDigitFormat : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_HH_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat),
                            string.IsNullOrEmpty(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_MM_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))
                            ? MainConstants.MasterReplaced.TwoDigitFormat : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_MM_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat),
                            string.IsNullOrEmpty(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_SS_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))
                            ? MainConstants.MasterReplaced.TwoDigitFormat : BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[model.Scriptcode0].LTP_SS_s.ToString(MainConstants.MasterReplaced.TwoDigitFormat))) + separator +
                        (model.ChangeL0 = GetChange(model.Scriptcode0)) + separator + 0 + separator + "0" + separator + "0" + separator + "0" + separator +
                        "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0"
                    );
                }
            }
            else
            {
                // This fallback runs when the broadcast store has no entry for the scrip. Every
                // column comes from the model as last stored on it, and nothing on the model is
                // changed. If an earlier live pass filled the model, the row repeats those values
                // until an entry appears again. Precision is still looked up so that rate columns
                // get the same decimal width the live branches would give them.
                int precisionData = SharedMemories.MasterSharedMemory.objScripMasterDictAll[model.Scriptcode0].Precision;
                // Only the rate columns, OI value and the circuit limits pass through Format2f
                // here. Quantities, volume, OI, OI change and trade count use ToString.
                // FiftyTwoHigh0, FiftyTwoLow0, LTQ10, IndEqPrice, StrikePriceL0, TotTradedValL0,
                // LastTradeTime0 and ChangeL0 are concatenated exactly as held.
                if (precisionData == 2)
                {
                    // The column order matches the live branches field for field, including the
                    // empty column after StrikePriceL0 and the eleven trailing zero columns. This
                    // keeps every row the same shape whichever path produced it.
                    writer.Write(model.ScriptId0 + separator + model.Scriptcode0 + separator + CommonFunctions.GetGroupName(model.Scriptcode0, Common.MainConstants.MasterReplaced.MasterSegment, CommonFunctions.GetSegmentName(CommonFunctions.GetSegmentFromScripCode(model.Scriptcode0) - 1)) + separator +
                    (model.BuyQualtity10).ToString() + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.BuyRate10)) + separator +
                        (model.SellQuantity10).ToString() + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.SellRate10)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.OpenRateL0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.CloseRateL0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.LTP0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.HighRateL0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.LowRateL0)) + separator +
                        (model.FiftyTwoHigh0) + separator +
                        (model.FiftyTwoLow0) + separator +
                        (model.CtVolume0).ToString() + separator +
                        (model.LTQ10) + separator +
                        (model.OI).ToString() + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.OIValue0)) + separator +
                        (model.OIChange).ToString() + separator +
                        (model.IndEqPrice) + separator +
                        (model.IndEqQty).ToString() + separator +
                        (model.StrikePriceL0) + separator + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.LowerCtLmt0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.UpperCtLmt0)) + separator +
                        (model.NoOfTrds0).ToString() + separator +
                        (model.TotTradedValL0) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format2f, model.WtAvgRateL)) + separator +
                        (model.LastTradeTime0) + separator +
                        (model.ChangeL0) + separator + 0 + separator + "0" + separator + "0" + separator + "0" + separator +
                        "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0"
                    );
                }
                else if (precisionData == 4)
                {
                    // This is the four-decimal counterpart of the held-value write. It has
                    // identical columns and uses Format4f wherever the two-decimal version uses
                    // Format2f. A column added, removed or moved in any of the four row builders
                    // needs the same change in the other three, or rows from different paths will
                    // no longer line up.
                    writer.Write(model.ScriptId0 + separator + model.Scriptcode0 + separator + CommonFunctions.GetGroupName(model.Scriptcode0, Common.MainConstants.MasterReplaced.MasterSegment, CommonFunctions.GetSegmentName(CommonFunctions.GetSegmentFromScripCode(model.Scriptcode0) - 1)) + separator +
                    (model.BuyQualtity10).ToString() + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.BuyRate10)) + separator +
                        (model.SellQuantity10).ToString() + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.SellRate10)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.OpenRateL0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.CloseRateL0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.LTP0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.HighRateL0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.LowRateL0)) + separator +
                        (model.FiftyTwoHigh0) + separator +
                        (model.FiftyTwoLow0) + separator +
                        (model.CtVolume0).ToString() + separator +
                        (model.LTQ10) + separator +
                        (model.OI).ToString() + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.OIValue0)) + separator +
                        (model.OIChange).ToString() + separator +
                        (model.IndEqPrice) + separator +
                        (model.IndEqQty).ToString() + separator +
                        (model.StrikePriceL0) + separator + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.LowerCtLmt0)) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.UpperCtLmt0)) + separator +
                        (model.NoOfTrds0).ToString() + separator +
                        (model.TotTradedValL0) + separator +
                        (string.Format(MainConstants.MasterReplaced.Format4f, model.WtAvgRateL)) + separator +
                        (model.LastTradeTime0) + separator +
                        (model.ChangeL0) + separator + 0 + separator + "0" + separator + "0" + separator + "0" + separator +
                        "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0" + separator + "0"
                    );
                }
            }
        }
        #endregion
    }
}
