/*
 * Turns each trade in an institutional instruction-trade message into two records. One is an
 * instruction-trade model, cached by source member, trader and split instruction. The other is a
 * trade record enriched from the scrip master and added to the shared trade store. A trade is
 * counted, stored and applied only when its scrip, trade ID and buy/sell key is accepted by
 * OnlineTradesKeySet. Applying it calls Position and UpdateInstructionsFromTrade, which add its
 * quantity and value to the split instruction and then to that split's parent. The open
 * split-allocation or allocation window is then refreshed if it shows the affected parent.
 */
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using System.Collections.Generic;
using System;
using Finisar.SQLite;
using System.Windows;
using CommonFrontEnd.Model;
using System.Linq;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;
using RecordSplitter;
using System.Collections.Concurrent;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;
namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Processes the trades of an EInstituteInstructionTradeUMS message
        /// </summary>
        /// <param name="item"></param>
        private static void UpdateInstructionTrades(EInstituteInstructionTradeUMS item)
        {
            // A null message, a null trade list or an empty trade list all fall through, so
            // nothing is updated.
            if (item != null && item.InstructionTradeList != null && item.InstructionTradeList.Any())
            {
                // Each trade is handled on its own: caching, trade-store entry, instruction totals
                // and window refresh all run once per list element.
                foreach (EInstituteInstructionTradeDetails data in item.InstructionTradeList)
                {
                    InstitutionInstructionTradeModel model = new InstitutionInstructionTradeModel();
                    model.SplitInstructionID = (data.SplitInstructionID);
                    model.ScripCode = data.ScripCode;
                    model.TradeID = data.TradeId;
                    model.Rate = data.Rate;
                    model.Qty = data.Qty;
                    model.OppMemberID = data.OppMemberID;
                    model.OppTraderID = data.OppTraderID;
                    model.TransactionTag = data.TransactionTag;
                    model.CustCode = data.CustCode;
                    model.TransactionID = data.TransactionID;
                    model.CAClass = data.CAClass;
                    model.Filler = data.Filler;
                    model.Year = data.Year;
                    model.Month = data.Month;
                    model.Day = data.Day;
                    model.Hour = data.Hour;
                    model.Minute = data.Minute;
                    model.Second = data.Second;
                    model.TransactionType = data.TransactionType;
                    model.BuyOrSell = data.BuyOrSell;
                    model.ClientID = data.ClientID;
                    model.CPCode = data.CPCode;
                    // Only an IntFiller1 value of 7 is labelled "Alloted"; any other value becomes
                    // "Unknown".
                    if (data.IntFiller1 == 7) model.GeneratedFrom = "Alloted";
                    else model.GeneratedFrom = "Unknown";

                    // The cache key joins source member, source trader and split instruction ID
                    // with underscores, e.g. member 123, trader 4, split 55 gives "123_4_55".
                    var rand = item.SourceMember + "_" + item.SourceTrader + "_" + data.SplitInstructionID;

                    // A key already present is left alone, so only the first model per member,
                    // trader and split is kept. A null memory skips caching without stopping the
                    // rest of the loop.
                    if (MainWindowVM.GetInstance.InstructionTradeMemory != null && !MainWindowVM.GetInstance.InstructionTradeMemory.ContainsKey(rand))
                    {
                        MainWindowVM.GetInstance.InstructionTradeMemory.Add(rand, model);
                    }

                    // The instruction model is copied into a TradeUMS so it can join the ordinary
                    // online trade store. The transaction ID fills both TransactionId and OrderID,
                    // and the rate fills both Rate and LastPx.
                    ETraderTradeOnlineUMS res = new ETraderTradeOnlineUMS();
                    TradeUMS item1 = new TradeUMS();
                    item1.SplitID = model.SplitInstructionID;
                    item1.BSFlag = model.BuyOrSell;
                    item1.FreeText1 = model.ClientID;
                    item1.CAClass = (ushort)model.CAClass;
                    item1.OppMemberId = model.OppMemberID;
                    item1.OppTraderId = model.OppTraderID;
                    item1.CPCode = model.CPCode;
                    item1.LastQty = model.Qty;
                    item1.Rate = model.Rate;
                    item1.LastPx = model.Rate;
                    item1.ScripCode = model.ScripCode;
                    item1.TradeID = (uint)model.TradeID;
                    item1.TransactionId = (ulong)model.TransactionID;
                    item1.OrderID = (ulong)model.TransactionID;
                    item1.TransactionTag = (uint)model.TransactionTag;
                    item1.OrderType = model.TransactionType;
                    item1.Day = Convert.ToSByte(model.Day);
                    item1.Month = Convert.ToSByte(model.Month);
                    item1.Year = Convert.ToUInt16(model.Year);
                    item1.Hour = Convert.ToSByte(model.Hour);
                    item1.Minute = Convert.ToSByte(model.Minute);
                    item1.Second = Convert.ToSByte(model.Second);
                    // Each time part is zero-padded to two digits, e.g. hour 9, minute 5, second 3
                    // gives "09:05:03".
                    item1.TimeOnly = String.Format("{0:00}:{1:00}:{2:00}", item1.Hour, item1.Minute, item1.Second);
                    item1.Client = model.ClientID.Trim();
                    // The client type is the name of the ClientTypes member whose value equals
                    // CAClass; an undefined value leaves it null.
                    item1.ClientType = Enum.GetName(typeof(CommonFrontEnd.Common.Enumerations.Order.ClientTypes), item1.CAClass);
                    item1.MemberID = item.SourceMember;
                    item1.TraderId = item.SourceTrader;

                    // Scrip master enrichment happens only for known scrip codes. Unknown codes
                    // get no name, segment, ISIN or multiplier and fall to the two-decimal rate
                    // below.
                    if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(item1.ScripCode))
                    {
                        String Segment = item1.Segment = CommonFunctions.GetSegmentID(item1.ScripCode);
                        ScripMasterAll ScripMaster = new ScripMasterAll();
                        ScripMaster = MasterSharedMemory.objScripMasterDictAll[item1.ScripCode];
                        item1.Segment = Segment;
                        item1.Market = Convert.ToUInt16(ScripMaster.segmentNo);
                        item1.ScripName = ScripMaster.ScripName;
                        item1.ScripGroup = ScripMaster.GroupName;
                        item1.ScripID = ScripMaster.ScripId;
                        item1.ISIN = CommonFunctions.GetISIN(item1.ScripCode, "Unknown", Segment);

                        item1.DecimalLocator = ScripMaster.Precision;

                        // The integer rate is scaled by the scrip's precision, e.g. rate 123450
                        // with precision 4 gives 12.3450 and "12.3450". With precision 2 it gives
                        // 1234.50 and "1234.50". Every precision other than 4 is formatted with
                        // two places.
                        item1.RateInRupees = Convert.ToDecimal((item1.Rate) / Math.Pow(10, item1.DecimalLocator));
                        if (item1.DecimalLocator == 4)
                            item1.RateInRupeesString = string.Format("{0:0.0000}", item1.RateInRupees);
                        else
                            item1.RateInRupeesString = string.Format("{0:0.00}", item1.RateInRupees);

                        item1.QuantityMultiplier = ScripMaster.QuantityMultiplier;
                        // The segment string must name a ScripSegment member, because Enum.Parse
                        // throws on any other text.
                        item1.SegmentId = (int)Enum.Parse(typeof(CommonFrontEnd.Common.Enumerations.Order.ScripSegment), Segment);
                    }
                    else
                    {
                        // With no scrip master entry, two decimal places are assumed, e.g. rate
                        // 123450 gives 1234.50.
                        item1.RateInRupees = Convert.ToDecimal((item1.Rate) / Math.Pow(10, 2));
                        item1.RateInRupeesString = string.Format("{0:0.00}", item1.RateInRupees);
                    }

                    // The trade key concatenates scrip code, trade ID and buy/sell flag with no
                    // separator.
                    String key = String.Format("{0}{1}{2}", item1.ScripCode, item1.TradeID, item1.BSFlag);
                    bool isTradeExists = OnlineTradesKeySet.Add(key);
                    // Counting, storing, position and instruction totals all run only when Add
                    // returns true. This keeps a repeated key from being counted twice.
                    if (isTradeExists)
                    {

                        var result = OnlineTradesKeySet.Add(key);


                        TradeCount++;
                        SetTradeCount(TradeCount);
                        // The store's current count is used as the next index, so entries get
                        // sequential keys 0, 1, 2 and so on while nothing is removed.
                        TradeMemoryConDict.TryAdd(TradeMemoryConDict.Count, item1);
                        Position(item);
                        UpdateInstructionsFromTrade(model);
                    }

                    // split allocation only start
                    SplitAllocationVM.SplitAllocationWindow = Application.Current.Windows.OfType<Splitallocation>().FirstOrDefault();
                    // The split-allocation screen is reloaded only when it is open, visible and
                    // showing the parent of this trade's split instruction.
                    if (SplitAllocationVM.SplitAllocationWindow != null && SplitAllocationVM.SplitAllocationWindow.IsVisible)
                    {
                        if (SplitAllocationVM.GetInstance.ParentID == MainWindowVM.GetInstance.SplitInstructionMemory[data.SplitInstructionID].ParentInstructionID.ToString())
                            SplitAllocationVM.GetInstance.OnLoad();
                    }

                    // split allocation only end

                    // intitution allocation only start

                    global::슥.AllocationViewModel.AllocationWindow = Application.Current.Windows.OfType<AllocationScreen>().FirstOrDefault();
                    // The allocation screen's traded quantity is copied from the parent memory
                    // only when the screen is visible and the parent is known. It is also required
                    // that this trade's split belongs to that parent.
                    if (global::슥.AllocationViewModel.AllocationWindow != null && global::슥.AllocationViewModel.AllocationWindow.IsVisible)
                    {
                        if ((MainWindowVM.GetInstance.ParentInstructionMemory != null) && MainWindowVM.GetInstance.ParentInstructionMemory.ContainsKey(global::슥.AllocationViewModel.GetInstance.ParentInstructionID))
                        {
                            if ((global::슥.AllocationViewModel.GetInstance.ParentInstructionID == MainWindowVM.GetInstance.SplitInstructionMemory[data.SplitInstructionID].ParentInstructionID))
                                global::슥.AllocationViewModel.GetInstance.TradedQuantity = MainWindowVM.GetInstance.ParentInstructionMemory[global::슥.AllocationViewModel.GetInstance.ParentInstructionID].TradedQuantity;
                        }
                    }
                    // intitution allocation only end

                }
            }
        }

        /// <summary>
        /// Updates the split and parent instructions with a trade
        /// </summary>
        /// <param name="trade"></param>
        private static void UpdateInstructionsFromTrade(InstitutionInstructionTradeModel trade)
        {
            MainInstructionModel placeOrderDetailsModel = null;

            // A split ID missing from SplitInstructionMemory leaves the model null, so neither the
            // split nor the parent totals change.
            MainWindowVM.GetInstance.SplitInstructionMemory.TryGetValue(trade.SplitInstructionID, out placeOrderDetailsModel);

            if (placeOrderDetailsModel != null)
            {
                placeOrderDetailsModel.Price = Convert.ToString(trade.Rate);
                placeOrderDetailsModel.IsInstructionActive = true;
                placeOrderDetailsModel.SplitTradedQuantity = placeOrderDetailsModel.SplitTradedQuantity + trade.Qty;
                // Traded value accumulates quantity times rate times 100, e.g. 10 at rate 1500
                // adds 1,500,000. The average is then derived from the running value and the
                // running quantity.
                placeOrderDetailsModel.TotalTradedValue += (Convert.ToInt64(trade.Qty) * trade.Rate * 100);
                placeOrderDetailsModel.AvgPrice = CommonFunctions.GetTotalAvgPrice(placeOrderDetailsModel.TotalTradedValue, placeOrderDetailsModel.SplitTradedQuantity);
                placeOrderDetailsModel.AvgPriceInString = CommonFunctions.ConvertToDecimalString(placeOrderDetailsModel.AvgPrice, 4);

                // The fill percentage is refreshed only while some quantity has traded, e.g. 250
                // traded of 1000 gives 25.00.
                if (placeOrderDetailsModel.SplitTradedQuantity > 0)
                {
                    decimal _fillPercent = Convert.ToDecimal(placeOrderDetailsModel.SplitTradedQuantity) / Convert.ToDecimal(placeOrderDetailsModel.SplitQuantity) * 100;
                    placeOrderDetailsModel.SplitPercentExecution = Math.Round(_fillPercent, 2);
                }

                // The status description is recomputed after the quantity and average are updated,
                // so it sees the new totals.
                placeOrderDetailsModel.NewInstructionStatusDescription = CommonFunctions.UpdateSplitStatusNew(placeOrderDetailsModel.SplitInstructionID);
            }



            ParentInstructionModel model = null;

            // The parent is looked up through the split's ParentInstructionID, so a trade updates
            // its parent only after its split has been found.
            if (placeOrderDetailsModel != null)
                MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(placeOrderDetailsModel.ParentInstructionID, out model);

            if (model != null)
            {

                model.TradedQuantity = model.TradedQuantity + trade.Qty;


                // The parent keeps the same quantity-times-rate-times-100 running value as its
                // splits, so its average price spans every split's trades.
                model.TotalTradedValue += (Convert.ToInt64(trade.Qty) * trade.Rate * 100);
                model.AvgPrice = CommonFunctions.GetTotalAvgPrice(model.TotalTradedValue, model.TradedQuantity);
                model.TradeAvgPrice = CommonFunctions.ConvertToDecimalString(model.AvgPrice, 4);
                if (model.TradedQuantity > 0)
                {
                    // Parent fill is traded quantity over the parent's total quantity, rounded to
                    // two places, e.g. 600 of 2000 gives 30.00.
                    decimal _fillPercent = Convert.ToDecimal(model.TradedQuantity) / Convert.ToDecimal(model.Quantity) * 100;
                    model.ParentPercentExecution = Math.Round(_fillPercent, 2);
                }
                // The parent status is refreshed last, after its totals include this trade.
                CommonFunctions.UpdateParentStatusNew(model.ParentInstructionID);
            }
        }
    }
}
