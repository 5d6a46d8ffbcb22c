/*
 * Handles a trader's personal trade download: the request conversion, the reply, the
 * end-of-download message and each offline trade record. The end-of-download handler stores the
 * record count and hides any open PersonalDownloadProgessWindow through
 * CommonFunctions.ScreenUpdate. Each offline trade goes through the base parse steps, then a limit
 * check when not under BOW login, then TradeMemoryProcessing. That method stores the trade once
 * per scrip/trade/side key and creates or updates the matching order in
 * MemoryManager.OrderDictionary, keyed by scrip code and transaction ID. Order quantities, values
 * and instruction totals change according to IsBOWLoggedIN and AdminTradeViewVM.BowTradeSyncFlag.
 */
using static CommonFrontEnd.Common.Enumerations.Order;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using CommonFrontEnd.Processor.Order;
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.View.Institution;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using MarketWatch;

namespace CommonFrontEnd.Processor.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    #region Trader Personal Download
    public class TraderTradePersonalDownload : IRequestProcessor, IResponseProcessor
    {
        public EBaseTradeRequest Convert(BaseTradeRequest oBaseTradeRequest)
        {
            ETraderTradeRequest eTraderTradeRequest = new ETraderTradeRequest();
            // The caller must pass a TradeRequest; any other type leaves oTradeRequest null, and
            // the copies below throw.
            TradeRequest oTradeRequest = oBaseTradeRequest as TradeRequest;

            eTraderTradeRequest.Hour = oTradeRequest.Hour;
            eTraderTradeRequest.Minute = oTradeRequest.Minute;
            eTraderTradeRequest.Second = oTradeRequest.Second;
            eTraderTradeRequest.MessageTag = oTradeRequest.MessageTag;
            eTraderTradeRequest.Filler = oTradeRequest.Filler;
            return eTraderTradeRequest;
        }
        public void ProcessResponse(EBaseTradeReply oEBaseTraderTradeReply)
        {
            TradeResponse oTradeResponse = new TradeResponse();
            ETraderTradeReply eTraderTradeResponse = oEBaseTraderTradeReply as ETraderTradeReply;
            oTradeResponse.ReplyCode = eTraderTradeResponse.ReplyCode;
            oTradeResponse.MessageTag = eTraderTradeResponse.MessageTag;
        }
    } 
    #endregion
    #region Trader End Of Download
    public class TraderTradeEndOfDownload : IResponseProcessor
    {
        public void ProcessResponse(EBaseTradeReply oEBaseTraderTradeReply)
        {
            EndOfDownload oEndOfDownload = new EndOfDownload();
            ETraderTradeEndOfDownload eEndOfDownload = oEBaseTraderTradeReply as ETraderTradeEndOfDownload;
            oEndOfDownload.NoofRecords = eEndOfDownload.NoOfRecords;
            MemoryManager.EndOfDownloadCount = eEndOfDownload.NoOfRecords;
            oEndOfDownload.MessageTag = eEndOfDownload.MessageTag;

            // The window lookup goes through CommonFunctions.ScreenUpdate because it reads WPF
            // windows. If no progress window is open, nothing is hidden.
            CommonFunctions.ScreenUpdate(() =>
            {
            PersonalDownloadProgessWindow tradedownloadwindow = Application.Current.Windows.OfType<PersonalDownloadProgessWindow>().FirstOrDefault();
            if (tradedownloadwindow != null)
            {
                tradedownloadwindow.Hide();
            }
            });
        }
    } 
    #endregion
    #region Trader Process Offline Trade
    public class TraderTradeProcessOfflineTrade : BaseTradeProcessor, IResponseProcessor
    {
        public void ProcessResponse(EBaseTradeReply oEBaseTraderTradeReply)
        {
            TradeUMS tradeUMS = new TradeUMS();
            // Stays true on the odd-lot path. It is recomputed only for a single parsed trade.
            bool isNewTrade = true;
            ProcessTrades(oEBaseTraderTradeReply);
            tradeUMS = ProcessRawResponse(oEBaseTraderTradeReply, MessageTypes.TRADER_OFFLINE_TRADE_REPLY);
            // The limit check against TRDDNLD, using the trade's segment, runs only when not
            // logged in under BOW.
            if (SessionData.GETInstance.IsBOWLoggedIN == false)
            {
                CommonFunctions.ValidateLimit("limits", 0, SharedMemories.Limit.TRDDNLD, CommonFunctions.GetSegmentID(tradeUMS.ScripCode), tradeUMS);
            }
            List<TradeUMS> oddLotTrades = null;
            // The odd-lot list reference is taken through ScreenUpdate. The rest of the method
            // works on the captured reference, not on MainWindowVM directly.
            CommonFunctions.ScreenUpdate(() => oddLotTrades = MainWindowVM.AddOddLotUMSInMemory);
            if (oddLotTrades != null && oddLotTrades.Count > 0)
            {
                int newuUMSStart = oddLotTrades.Count;
                foreach (var oddLotTrade in oddLotTrades)
                {
                    TradeUMS oddTrade = new TradeUMS();
                    oddTrade = oddLotTrade;
                    TradeMemoryProcessing(oddTrade);
                }
            }
            else
            {
                // This check must come before TradeMemoryProcessing, which adds the key. Checked
                // afterwards, every trade would look already seen, and the order update further
                // down would be skipped.
                isNewTrade = !MemoryManager.OnlineTradesKeySet.Contains(string.Format("{0}_{1}_{2}", tradeUMS.ScripCode, tradeUMS.TradeID, tradeUMS.BSFlag));
                TradeMemoryProcessing(tradeUMS);
            }
            #region CRC Mail
            // With odd-lot trades, TraderCRCMail applies each one's quantity and value to its
            // order. Otherwise only the parsed trade is applied, under the rules below.
            if (oddLotTrades != null && oddLotTrades.Count > 0)
            {
                TraderCRCMail();
            }
            else
            {
                string orderMemoryKey = string.Format("{0}_{1}", tradeUMS.ScripCode, tradeUMS.TransactionId);
                if (MemoryManager.OrderDictionary.ContainsKey(orderMemoryKey))
                {
                    // Under BOW with trade sync on, only pending orders take the quantity and
                    // value; in every other case the order takes them whatever its status, for a
                    // trade not seen before.
                    if (SessionData.GETInstance.IsBOWLoggedIN && AdminTradeViewVM.BowTradeSyncFlag)
                    {
                        if (MemoryManager.OrderDictionary[orderMemoryKey].InternalOrderStatus == OrderExecutionStatus.Pending.ToString())
                        {
                            MemoryManager.OrderDictionary[orderMemoryKey].TradedQty += tradeUMS.LastQty;
                            // Example: LastQty 100 at Rate 2500 adds 100 to TradedQty and 250000
                            // to NetOrderValue, in whatever units Rate carries.
                            MemoryManager.OrderDictionary[orderMemoryKey].NetOrderValue += (tradeUMS.LastQty * tradeUMS.Rate);
                        }
                    }
                    else if (isNewTrade)
                    {
                        MemoryManager.OrderDictionary[orderMemoryKey].TradedQty += tradeUMS.LastQty;
                        MemoryManager.OrderDictionary[orderMemoryKey].NetOrderValue += (tradeUMS.LastQty * tradeUMS.Rate);
                    }
                }
            }
            #endregion
            // Auction trades skip both the Onlinetrade reset and the offline download log. The log
            // is also skipped under BOW login.
            if (tradeUMS.OrderType != OrderTypes.AUCTION)
            {
                UtilityTradeDetails.Onlinetrade = false;
                if(!SessionData.GETInstance.IsBOWLoggedIN)
                    CommonFunctions.ScreenUpdate(() => MainWindowVM.WriteLogFiles("OfflineTradeDownload", tradeUMS));
            }
        }

        /// <summary>
        /// Adds each odd-lot trade's quantity and value to its order with no new-trade or BOW
        /// check. For any trade whose scrip/transaction key has no order, it shows a message box
        /// instead.
        /// </summary>
        private void TraderCRCMail()
        {
            foreach (var oTrade in MainWindowVM.AddOddLotUMSInMemory)
            {
                TradeUMS Trade = new TradeUMS();
                Trade = oTrade;

                // Same key format as TradeMemoryProcessing: ScripCode 500325 with TransactionId
                // 9001 gives "500325_9001".
                string orderMemoryKey = $"{Trade.ScripCode}_{Trade.TransactionId}";

                if (MemoryManager.OrderDictionary.ContainsKey(orderMemoryKey))
                {
                    MemoryManager.OrderDictionary[orderMemoryKey].TradedQty += Trade.LastQty;
                    MemoryManager.OrderDictionary[orderMemoryKey].NetOrderValue += Trade.LastQty * Trade.Rate;
                }
                else
                {
                    MessageBox.Show("Order not found");
                }
            }
        }


        /// <summary>
        /// Stores one trade in shared memory and keeps its order in step. The trade key (scrip,
        /// trade ID, side) decides whether the trade is new. The order key (scrip, transaction ID)
        /// decides whether an order exists. A missing order is built from the trade and marked
        /// Executed. An existing Pending order is updated only for a new trade under BOW login with
        /// trade sync on.
        /// </summary>
        public static void TradeMemoryProcessing(TradeUMS oTradeUMS)
        {
            string tradeMemoryKey = string.Format("{0}_{1}_{2}", oTradeUMS.ScripCode, oTradeUMS.TradeID, oTradeUMS.BSFlag);
            bool isAdded = MemoryManager.OnlineTradesKeySet.Add(tradeMemoryKey);
            if (isAdded)
            {
                MemoryManager.OnlineTradesKeySet.Add(tradeMemoryKey);
                MemoryManager.TradeCount = MemoryManager.TradeCount + 1;
                MemoryManager.SetTradeCount(MemoryManager.TradeCount);
                //update the current dictionary
                MemoryManager.TradeMemoryConDict.TryAdd(MemoryManager.TradeMemoryConDict.Count, oTradeUMS);

                if (oTradeUMS.IsInstTrade && SessionData.GETInstance.IsBOWLoggedIN)
                {
                    // Count - 1 is the slot the trade was just stored under, because its key was
                    // the dictionary size before the insert.
                    CommonFunctions.SyncInstTradeMemory((int)oTradeUMS.TransactionTag, MemoryManager.TradeMemoryConDict.Count - 1);
                }
            }

            string orderMemoryKey = string.Format("{0}_{1}", oTradeUMS.ScripCode, oTradeUMS.TransactionId);

            // A trade with no known order gets a synthetic order, filled from the trade's own
            // fields, with order ID and number set to the transaction ID.
            if (!MemoryManager.OrderDictionary.ContainsKey(orderMemoryKey))
            {
                OrderModel Order = new OrderModel();
                Order.ScripCode = oTradeUMS.ScripCode;
                Order.OrderId = oTradeUMS.TransactionId.ToString();
                Order.OrderNumber = oTradeUMS.TransactionId.ToString();
                Order.OrderType = oTradeUMS.OrderType.ToString();
                Order.Price = oTradeUMS.Rate;
                Order.BuySellIndicator = oTradeUMS.BSFlag;
                Order.ClientId = oTradeUMS.Client;
                // Enum.Parse accepts a member name or a numeric string. A numeric value with no
                // defined member comes back as its number, while an unknown name throws
                // ArgumentException.
                Order.ClientType = ((Common.Enumerations.Order.ClientTypes)Enum.Parse(typeof(Common.Enumerations.Order.ClientTypes), oTradeUMS.CAClass.ToString())).ToString();
                Order.Segment = CommonFunctions.GetSegmentID(Order.ScripCode);
                Order.Yield = oTradeUMS.Yield;
                Order.Hour = oTradeUMS.Hour.ToString();
                Order.Minute = oTradeUMS.Minute.ToString();
                Order.Second = oTradeUMS.Second.ToString();
                // The parts are not padded, so hour 9, minute 5 and second 7 give "9:5:7".
                Order.Time = string.Format("{0}:{1}:{2}", Order.Hour, Order.Minute, Order.Second);
                Order.SegmentFlag = CommonFunctions.GetSegment(Order.Segment);
                if (Order is OrderModel oModel)
                {
                    oModel.ScripName = oTradeUMS.ScripName;
                    oModel.Symbol = oTradeUMS.ScripID;
                    oModel.Group = oTradeUMS.ScripGroup;
                    // long.MinValue and long.MaxValue are taken as no yield and stored as 0.
                    if (Order.Yield == long.MinValue || Order.Yield == long.MaxValue)
                        Order.Yield = 0;
                    Order.InternalOrderStatus = OrderExecutionStatus.Executed.ToString();
                    MemoryManager.OrderDictionary.TryAdd(orderMemoryKey, Order);
                    // The new order is stored as Executed, and any attached listeners are told so.
                    OrderProcessor.OnOrderResponseReceived?.Invoke(Order, OrderExecutionStatus.Executed.ToString());
                }
            }
            else if (isAdded && MemoryManager.OrderDictionary.ContainsKey(orderMemoryKey) && MemoryManager.OrderDictionary[orderMemoryKey].InternalOrderStatus == OrderExecutionStatus.Pending.ToString()
                  && SessionData.GETInstance.IsBOWLoggedIN && AdminTradeViewVM.BowTradeSyncFlag)
            {
                // Reached only for a trade first seen in this call whose existing order is still
                // Pending, under BOW login with trade sync on.
                MemoryManager.OrderDictionary[orderMemoryKey].TradedQty += oTradeUMS.LastQty;
                MemoryManager.OrderDictionary[orderMemoryKey].NetOrderValue += (oTradeUMS.LastQty * oTradeUMS.Rate);
                // Pending quantity drops by this fill. Example: PendingQuantity 500 with LastQty
                // 200 leaves 300, so the order becomes Exits. A later fill of 300 brings it to 0
                // and marks it Executed.
                if (MemoryManager.OrderDictionary[orderMemoryKey].TradedQty > 0)
                {
                    MemoryManager.OrderDictionary[orderMemoryKey].PendingQuantity = MemoryManager.OrderDictionary[orderMemoryKey].PendingQuantity - oTradeUMS.LastQty;
                    if(oTradeUMS.IsInstTrade)
                    {
                        int splitid = CommonFunctions.GetSplitID(oTradeUMS.TransactionTag);
                    }
                    if (MemoryManager.OrderDictionary[orderMemoryKey].InternalOrderStatus == OrderExecutionStatus.Return.ToString())
                    {
                        MemoryManager.OrderDictionary[orderMemoryKey].InternalOrderStatus = OrderExecutionStatus.OrderCancelled_Return.ToString();
                        OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderMemoryKey], OrderExecutionStatus.OrderCancelled_Return.ToString());
                    }
                    else if (MemoryManager.OrderDictionary[orderMemoryKey].PendingQuantity == 0)
                    {
                        MemoryManager.OrderDictionary[orderMemoryKey].InternalOrderStatus = OrderExecutionStatus.Executed.ToString();
                        // A full fill sends two notifications, Exits first and then Executed,
                        // while the stored status is Executed.
                        OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderMemoryKey], OrderExecutionStatus.Exits.ToString());
                        OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderMemoryKey], OrderExecutionStatus.Executed.ToString());
                    }
                    else if (MemoryManager.OrderDictionary[orderMemoryKey].PendingQuantity>0)
                    {
                        MemoryManager.OrderDictionary[orderMemoryKey].InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                        OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderMemoryKey], OrderExecutionStatus.Exits.ToString());
                    }
                }

                // For institutional trades under BOW login, instruction totals are recomputed
                // inside ScreenUpdate after the order update above.
                CommonFunctions.ScreenUpdate(() =>
                {
                if (oTradeUMS.IsInstTrade && SessionData.GETInstance.IsBOWLoggedIN)
                {
                    int splitid = CommonFunctions.GetSplitID(oTradeUMS.TransactionTag);
                    long InstructionPrice = 0;

                    // Nothing changes if the split ID has no entry in InstructionMemory.
                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitid))
                    {
                        string Inst = MainWindowVM.GetInstance.InstructionMemory[splitid].InstMember.ToString() + "_" + MainWindowVM.GetInstance.InstructionMemory[splitid].InstDealer.ToString();
                        long previousqty = MainWindowVM.GetInstance.InstructionMemory[splitid].TradedQuantity;
                        // TradedQuantity is replaced by the recomputed total for the split, and
                        // the rise over previousqty is this call's fill. Example: old 300 and new
                        // total 500 give 200, so ExchangeQuantity 700 becomes 500.
                        MainWindowVM.GetInstance.InstructionMemory[splitid].TradedQuantity = CommonFunctions.GetTotalTradedQtyofInstruction(splitid, 0);

                        //Getting Avg Price
                       
                        MainWindowVM.GetInstance.InstructionMemory[splitid].AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(MainWindowVM.GetInstance.InstructionMemory[splitid], InstructionPrice);
                        // The string form is refreshed from the average just computed, with 0
                        // passed as the starting instruction price.
                        MainWindowVM.GetInstance.InstructionMemory[splitid].AvgPriceInString = CommonFunctions.ConvertRate(MainWindowVM.GetInstance.InstructionMemory[splitid].AvgPrice, 4);

                        long tradedqty = MainWindowVM.GetInstance.InstructionMemory[splitid].TradedQuantity - previousqty;
                        MainWindowVM.GetInstance.InstructionMemory[splitid].ExchangeQuantity = MainWindowVM.GetInstance.InstructionMemory[splitid].ExchangeQuantity - tradedqty;
                        // When the traded total reaches the instruction quantity, the status is
                        // updated only if the instruction list window is open.
                        if (MainWindowVM.GetInstance.InstructionMemory[splitid].TradedQuantity == Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[splitid].Quantity))
                        {
                            InstitutionInstructionListView InstructionView = Application.Current.Windows.OfType<InstitutionInstructionListView>().FirstOrDefault();
                            if (InstructionView != null)
                            {
                                CommonFunctions.UpdateInstructionStatus(splitid);
                            }
                        }

                        // Passes the newest trade slot, Count - 1, to
                        // SendInstituteTraderTradeRequest.
                        MemoryManager.SendInstituteTraderTradeRequest(MemoryManager.TradeMemoryConDict.Count - 1, -1,1);
                    }
                }
                });
            }
        }
    }
    #endregion
}
