/*
 * Keeps the market-watch rows of the touchline view in step with incoming market data. When a set
 * of updated tokens arrives, OnTouchlineResponse walks every row in parallel. Rows whose token is
 * in the set are refreshed through UpdateTouchlineDataInScrollerDataCollection, and all other rows
 * are blanked by ResetTouchlineData. ValueTouchlineData copies one ScripDetails record into a row,
 * scaling raw integer prices by the shared DecimalPnt, or writes zeros when no record is given.
 * OpenScripInfo opens the information view for the selected scrip code and logs any failure
 * instead of throwing it.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using System;
using System.Collections.Concurrent;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        private void OpenScripInfo()
        {
            try
            {
                CommonFunctions.openInfo(selectedScripCode);
            }
            catch (Exception ex)
            {
                // The exception is logged and swallowed, so a failure to open the info view never
                // reaches the caller.
                ExceptionUtility.LogError(ex, -1, CommonVariables.str_NA);
            }

        }

        /// <summary>
        /// Method to handle touchline subscription update
        /// </summary>
        private void OnTouchlineResponse(ConcurrentBag<int> inputData)
        {
            bags = new ConcurrentBag<int>();
            // The shared bags field now refers to the caller's bag itself, so later reads of bags
            // see the same token set this loop checks.
            bags = inputData;
            // At most ten rows are handled at once, on thread-pool threads, so the
            // MarketWatchModel setters run off the calling thread.
            ParallelOptions parallelOptions = new ParallelOptions { MaxDegreeOfParallelism = 10 };
            Parallel.ForEach(ObjTouchlineDataCollection, parallelOptions, (item) =>
            {
                // If a Token cannot be converted, the exception stops the loop and surfaces from
                // Parallel.ForEach wrapped in an AggregateException.
                int token = System.Convert.ToInt32(item.Token);

                // Contains on a ConcurrentBag is a linear search, so each row scans the whole
                // token set. Duplicate tokens in the bag change nothing.
                if (bags.Contains(token))
                {
                    UpdateTouchlineDataInScrollerDataCollection(token);
                }
                else
                {
                    // A row whose token is absent from this update is cleared rather than left as
                    // it was, so a row shows data only while its token is in the latest set.
                    ResetTouchlineData(item);
                }
            });
        }

        private static void ResetTouchlineData(MarketWatchModel item)
        {
            // Text fields become str_NA and numeric fields become 0. ScriptId0, the circuit limits
            // and IsVisible are not touched, so the row keeps its identity and visibility.
            item.BRP = CommonVariables.str_NA;
            item.BuyQualtity10 = 0;
            item.BuyRate10 = CommonVariables.str_NA;
            item.ChangePercentage0 = CommonVariables.str_NA;
            item.CloseRate = CommonVariables.str_NA;
            item.CloseRateL0 = 0;
            item.CorpActionValue = CommonVariables.str_NA;
            item.CtValue = CommonVariables.str_NA;
            item.CtVolume0 = 0;
            // The Is* flags are set to null rather than false, so they are left with no value.
            item.IsFGBuyQTY = null;
            item.FiftyTwoHigh0 = CommonVariables.str_NA;
            item.FiftyTwoHighDate = CommonVariables.str_NA;
            item.FiftyTwoLow0 = CommonVariables.str_NA;
            item.FiftyTwoLowDate = CommonVariables.str_NA;
            item.HighRate = CommonVariables.str_NA;
            item.HighRateL0 = CommonVariables.str_NA;
            item.IndEqPrice = CommonVariables.str_NA;
            item.IndEqQty = 0;
            item.LastTradeTime0 = CommonVariables.str_NA;
            item.LowRate = CommonVariables.str_NA;
            item.LowRateL0 = CommonVariables.str_NA;
            item.LTP0 = CommonVariables.str_NA;
            // LTQ10 alone among the text fields is reset to ZERO rather than str_NA.
            item.LTQ10 = CommonVariables.ZERO;
            item.NoofBidBuy1 = 0;
            item.NoOfBidSell1 = 0;
            item.NoOfTrds0 = 0;
            item.OI = 0;
            item.OIChange = 0;
            item.OIValue0 = CommonVariables.str_NA;
            item.OpenRate0 = CommonVariables.str_NA;
            item.OpenRateL0 = CommonVariables.str_NA;
            item.PremDisc = CommonVariables.str_NA;
            item.ChangeL0 = CommonVariables.str_NA;
            item.IsPrevBuyRate10 = null;
            item.PrevBuyQualtity1 = CommonVariables.str_NA;
            item.IsUptrendFlash0 = null;
            item.PrevBuyRate1 = CommonVariables.str_NA;
            item.PrevLTP1 = CommonVariables.str_NA;
            item.IsPrevLTP0 = null;
            item.IsChangeUp = null;
            item.IsUptrendDowntrend = null;
            item.IsPrevSellQuantity10 = null;
            item.PrevSellQuantity1 = CommonVariables.str_NA;
            item.PrevSellRate1 = CommonVariables.str_NA;
            item.SellQuantity10 = 0;
            item.SellRate10 = CommonVariables.str_NA;
            item.TotBuyQtyL0 = 0;
            item.TotSellQtyL0 = 0;
            item.WtAvgRateL = CommonVariables.str_NA;
            item.Yield = 0;
            item.TotTradedValL0 = CommonVariables.str_NA;
        }

        /// <summary>
        /// Method to handle touchline data
        /// </summary>
        private static void ValueTouchlineData(ScripDetails scripDetails, ref MarketWatchModel item, int flag, int option)
        {
            try
            {
                // A null record takes the zero-filling branch below instead of failing.
                if (scripDetails != null)
                {
                    item.ScriptId0 = scripDetails.ScripID;
                    item.BuyQualtity10 = scripDetails.BuyQtyL;
                    // Prices arrive as integers scaled by 10^DecimalPnt. For example, BuyRateL
                    // 123450 with DecimalPnt 2 gives 1234.5, and double.ToString drops the
                    // trailing zero.
                    item.BuyRate10 = (scripDetails.BuyRateL / Math.Pow(10, DecimalPnt)).ToString();
                    item.SellQuantity10 = scripDetails.SellQtyL;
                    item.SellRate10 = (scripDetails.SellRateL / Math.Pow(10, DecimalPnt)).ToString();
                    item.LTP0 = (scripDetails.lastTradeRateL / Math.Pow(10, DecimalPnt)).ToString();
                    item.LTQ10 = scripDetails.lastTradeQtyL.ToString();
                    item.NoofBidBuy1 = scripDetails.NoOfBidBuyL;
                    item.NoOfBidSell1 = scripDetails.NoOfBidSellL;

                    item.OpenRateL0 = (scripDetails.openRateL / Math.Pow(10, DecimalPnt)).ToString();
                    item.BRP = (scripDetails.BRP / Math.Pow(10, DecimalPnt)).ToString();
                    // If the formatted close rate equals ZERO, the constant is parsed instead;
                    // otherwise the formatted value is parsed back to a double.
                    item.CloseRateL0 = Convert.ToDouble(CommonFunctions.GetDecimalVal(scripDetails.closeRateL, DecimalPnt) == CommonVariables.ZERO ? CommonVariables.ZERO : CommonFunctions.GetDecimalVal(scripDetails.closeRateL, DecimalPnt));
                    item.HighRateL0 = (scripDetails.highRateL / Math.Pow(10, DecimalPnt)).ToString();
                    item.LowRateL0 = (scripDetails.lowRateL / Math.Pow(10, DecimalPnt)).ToString();
                    item.TotBuyQtyL0 = scripDetails.totBuyQtyL;
                    item.TotSellQtyL0 = scripDetails.totSellQtyL;
                    item.WtAvgRateL = (scripDetails.wtAvgRateL / Math.Pow(10, DecimalPnt)).ToString();
                    // The trade value is always scaled by 100, whatever DecimalPnt is.
                    item.CtValue = (scripDetails.TrdValue / Math.Pow(10, 2)).ToString();

                    // A negative traded volume is shown as 0.
                    item.CtVolume0 = scripDetails.TrdVolume <= 0 ? 0 : scripDetails.TrdVolume;
                    item.UpperCtLmt0 = scripDetails.UprCtLmt.ToString();
                    item.LowerCtLmt0 = scripDetails.LowerCtLmt.ToString();
                    item.FiftyTwoHigh0 = scripDetails.FiftyTwoHigh.ToString();
                    item.FiftyTwoLow0 = scripDetails.FiftyTwoLow.ToString();
                    // Unit_c picks the suffix: 'C' appends Cr and 'L' appends L, both through the
                    // CR format. Any other unit shows the bare figure, or an empty string when it
                    // formats to ZERO. The (int) cast drops the fraction before formatting.
                    if (scripDetails.Unit_c == 'C')
                        item.TotTradedValL0 = string.Format(CommonVariables.CR, CommonFunctions.DisplayInDecimalFormatTouch((int)scripDetails.TrdValue, 2), CommonVariables.Cr);
                    else if (scripDetails.Unit_c == 'L')
                        item.TotTradedValL0 = string.Format(CommonVariables.CR, CommonFunctions.DisplayInDecimalFormatTouch((int)scripDetails.TrdValue, 2), CommonVariables.L);
                    else
                    {
                        item.TotTradedValL0 = CommonFunctions.DisplayInDecimalFormatTouch((int)scripDetails.TrdValue, 2) == CommonVariables.ZERO ? string.Empty : CommonFunctions.DisplayInDecimalFormatTouch((int)scripDetails.TrdValue, 2);
                    }

                }
                else
                {
                    // Unlike ResetTouchlineData, this branch shows zeros instead of str_NA, and it
                    // leaves ScriptId0, CtValue and the Is* flags as they were.
                    item.BuyQualtity10 = 0;
                    item.BuyRate10 = CommonVariables.ZERO;
                    item.SellQuantity10 = 0;
                    item.SellRate10 = CommonVariables.ZERO;
                    item.LTP0 = CommonVariables.ZERO;
                    item.LTQ10 = CommonVariables.ZERO;
                    item.NoofBidBuy1 = 0;
                    item.NoOfBidSell1 = 0;
                    item.OpenRateL0 = CommonVariables.ZERO;
                    item.CloseRateL0 = 0;
                    item.BRP = CommonVariables.ZERO;
                    item.HighRateL0 = CommonVariables.ZERO;
                    item.LowRateL0 = CommonVariables.ZERO;
                    item.TotBuyQtyL0 = 0;
                    item.TotSellQtyL0 = 0;
                    item.WtAvgRateL = CommonVariables.ZERO;
                    item.CtVolume0 = 0;
                    item.UpperCtLmt0 = CommonVariables.ZERO;
                    item.LowerCtLmt0 = CommonVariables.ZERO;
                    item.CloseRateL0 = 0;
                    item.TotTradedValL0 = CommonVariables.ZERO;
                    item.FiftyTwoHigh0 = CommonVariables.ZERO;
                    item.FiftyTwoLow0 = CommonVariables.ZERO;
                }

                // The row is made visible on both paths, including when no record was supplied.
                item.IsVisible = true;
            }
            catch (Exception)
            {
                // The bare throw keeps the original stack trace, so the caller sees where the copy
                // failed.
                throw;
            }
        }
    }
}
