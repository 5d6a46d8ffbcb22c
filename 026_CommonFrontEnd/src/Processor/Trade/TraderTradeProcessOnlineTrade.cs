/*
 * Handles each online trade reply from the exchange. ProcessResponse runs the base trade
 * processing, builds a TradeUMS from the reply, checks limits unless the matching order is a BOW
 * order, and logs the trade. It then removes duplicates with a scrip/trade/side key. Only a trade
 * seen for the first time is counted, stored in TradeMemoryConDict and applied to order memory
 * through ProcessOnlineTradeNew. For institutional trades it is also rolled into the instruction
 * totals. ProcessOnlineTradeNew updates the matching order's quantities and status, or parks a
 * trade with no matching order, and moves the trade ticker text along. The trade confirmation
 * notification goes out for every reply, repeats included.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.TradeTicker;
using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.Processor.Trade
{
    using Limit = CommonFrontEnd.SharedMemories.Limit;
    public class TraderTradeProcessOnlineTrade : BaseTradeProcessor, IResponseProcessor
    {
        public void ProcessResponse(CommonFrontEnd.Model.ETIMessageStructure.EBaseTradeReply oEBaseTraderTradeReply)
        {
            Model.Trade.TradeUMS tradeUms = new Model.Trade.TradeUMS();
            ProcessTrades(oEBaseTraderTradeReply);
            tradeUms = ProcessRawResponse(oEBaseTraderTradeReply, RejectReason.Online_Trade);
            bool orderExist = false;
            // Same key format as orderKey in ProcessOnlineTradeNew; e.g. scrip 500325 with
            // transaction 123 gives "500325_123".
            string OrderMemKey = string.Format("{0}_{1}", tradeUms.ScripCode, tradeUms.TransactionId);

            // orderExist takes the order's IsBOWOrder value, so only a known BOW order skips the
            // limit check; an order not found in memory is still validated.
            if (MemoryManager.OrderDictionary != null && MemoryManager.OrderDictionary.ContainsKey(OrderMemKey))
                orderExist = MemoryManager.OrderDictionary[OrderMemKey].IsBOWOrder;

            if (!orderExist)
                CommonFunctions.ValidateLimit(RejectReason.LimitsConsumed, 0, Limit.TRDONLINE,
                        CommonFunctions.GetSegmentID(tradeUms.ScripCode), tradeUms);

            CommonFrontEnd.Global.UtilityTradeDetails.Onlinetrade = true;
            CommonFunctions.ScreenUpdate(() => CommonFrontEnd.ViewModel.MainWindowVM.WriteLogFiles(LineCapabilities.Version46.More(), tradeUms, null, null));

            // Dedup key, e.g. "500325_9001_B". HashSet Add returns false for a key already
            // present, so a repeated reply skips counting, storage and order updates but is still
            // logged and notified.
            string strKey = string.Format("{0}_{1}_{2}", tradeUms.ScripCode, tradeUms.TradeID, tradeUms.BSFlag);
            bool strKeyCheck = MemoryManager.OnlineTradesKeySet.Add(strKey);
            if (strKeyCheck)
            {
                MemoryManager.OnlineTradesKeySet.Add(strKey);
                MemoryManager.TradeCount++;
                MemoryManager.SetTradeCount(MemoryManager.TradeCount);
                // The key is the current count, so stored trades get indexes 0, 1, 2 and so on;
                // with 5 stored, this trade gets 5. The Count - 1 used later is read when the
                // screen-update lambda runs.
                MemoryManager.TradeMemoryConDict.TryAdd(MemoryManager.TradeMemoryConDict.Count, tradeUms);
                ProcessOnlineTradeNew(tradeUms);
                CommonFunctions.ScreenUpdate(() =>
                {
                if (tradeUms.IsInstTrade)
                {
                    CommonFunctions.SyncInstTradeMemory((int)tradeUms.TransactionTag, MemoryManager.TradeMemoryConDict.Count - 1);
                    int pending = 0;
                    long trdqty = 0;

                    // The split ID comes from the trade's TransactionTag and selects the
                    // InstructionMemory entry the trade belongs to.
                    int splitID = CommonFunctions.GetSplitID(tradeUms.TransactionTag);

                    if (ViewModel.MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitID))
                    {
                        string InstMemDealer = ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].InstMember.ToString() + $"_{ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].InstDealer.ToString()}";
                        // The old traded quantity is kept so the change can be taken off
                        // ExchangeQuantity: previous 100 and new total 150 give a diff of 50, so
                        // ExchangeQuantity falls by 50.
                        long prevtradeqty = ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].TradedQuantity;
                        ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].TradedQuantity = CommonFunctions.GetTotalTradedQtyofInstruction(splitID, pending);
                        ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID], trdqty);
                        // The average price is held in paise and shown in rupees to 4 decimals.
                        ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].AvgPriceInString = CommonFunctions.GetRatePaiseToRupee((double)ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].AvgPrice, 4);
                        long diff = ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].TradedQuantity - prevtradeqty;
                        ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].ExchangeQuantity -= diff;

                        // Only when the instruction is fully traded and the instruction list
                        // window is open is its status refreshed.
                        if (ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].TradedQuantity == Convert.ToInt64(ViewModel.MainWindowVM.GetInstance.InstructionMemory[splitID].Quantity))
                        {
                            var hasWindow = System.Windows.Application.Current.Windows.OfType<View.Institution.InstitutionInstructionListView>().FirstOrDefault<View.Institution.InstitutionInstructionListView>();
                            if (hasWindow != null)
                            {
                                CommonFunctions.UpdateInstructionStatus(splitID);
                            }
                        }
                        // The index passed is the one this trade was stored at above.
                        MemoryManager.SendInstituteTraderTradeRequest(MemoryManager.TradeMemoryConDict.Count - 1, -1, 1);
                    }
                }
                });
            }


            // Runs outside the dedup block, so duplicate replies also raise a confirmation.
            CommonFrontEnd.Dispatchers.TradeConfirmationNotifier.NotifyTradeConfirmation(tradeUms);
        }


        /// <summary>
        /// Applies one trade to the order it belongs to and updates the trade ticker. A null trade
        /// is ignored.
        /// </summary>
        public void ProcessOnlineTradeNew(CommonFrontEnd.Model.Trade.TradeUMS oTradeUMS)
        {
            if (oTradeUMS != null)
            {
                string orderKey = string.Format("{0}_{1}", oTradeUMS.ScripCode, oTradeUMS.TransactionId);
                // Only scrips whose statergyID is -1 drive the ticker. The current Next values
                // move into Prev first, so the ticker shows the last two trades.
                if (MasterSharedMemory.objScripMasterDictAll[oTradeUMS.ScripCode].statergyID == -1)
                {
                    CommonFunctions.ScreenUpdate(() =>
                    {
                    ViewModel.MainWindowVM.Prev = ViewModel.MainWindowVM.Next;
                    ViewModel.TradeTicker.TradeTickerVM.GetInstance.Prev = ViewModel.TradeTicker.TradeTickerVM.GetInstance.Next;
                    ViewModel.MainWindowVM.TradeTickerTextPrv = ViewModel.MainWindowVM.TradeTickerTextNext;
                    ViewModel.TradeTicker.TradeTickerVM.GetInstance.TradeTickerTextPrv = ViewModel.TradeTicker.TradeTickerVM.GetInstance.TradeTickerTextNext;
                    });
                }

                if (MemoryManager.OrderDictionary.ContainsKey(orderKey))
                {
                    // Traded quantity and value add up across fills; e.g. LastQty 10 at Rate 2500
                    // adds 25000 to NetOrderValue.
                    MemoryManager.OrderDictionary[orderKey].TradedQty += oTradeUMS.LastQty;
                    MemoryManager.OrderDictionary[orderKey].NetOrderValue += (oTradeUMS.LastQty * oTradeUMS.Rate);
                    if (MemoryManager.OrderDictionary[orderKey].TradedQty > 0)
                    {
                        MemoryManager.OrderDictionary[orderKey].PendingQuantity -= oTradeUMS.LastQty;
                        if (oTradeUMS.IsInstTrade)
                        {
                            int splitID = CommonFunctions.GetSplitID(oTradeUMS.TransactionTag);
                        }

                        // A Return status takes precedence over the pending check and always
                        // becomes OrderCancelled_Return, whatever quantity remains.
                        if (MemoryManager.OrderDictionary[orderKey].InternalOrderStatus == OrderExecutionStatus.Return.ToString())
                        {
                            MemoryManager.OrderDictionary[orderKey].InternalOrderStatus = OrderExecutionStatus.OrderCancelled_Return.ToString();
                            CommonFrontEnd.Processor.Order.OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderKey], OrderExecutionStatus.OrderCancelled_Return.ToString());
                        }
                        else if (MemoryManager.OrderDictionary[orderKey].PendingQuantity == 0)
                        {
                            // On a full fill, listeners get Exits and then Executed, in that
                            // order, for the same order.
                            MemoryManager.OrderDictionary[orderKey].InternalOrderStatus = OrderExecutionStatus.Executed.ToString();
                            CommonFrontEnd.Processor.Order.OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderKey], OrderExecutionStatus.Exits.ToString());
                            CommonFrontEnd.Processor.Order.OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderKey], OrderExecutionStatus.Executed.ToString());
                        }
                        else if (MemoryManager.OrderDictionary[orderKey].PendingQuantity > 0)
                        {
                            // Partly filled: the order stays in Exits status while quantity is
                            // still pending.
                            MemoryManager.OrderDictionary[orderKey].InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                            CommonFrontEnd.Processor.Order.OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[orderKey], OrderExecutionStatus.Exits.ToString());
                        }
                    }
                }
                else if (oTradeUMS.OrderType != OrderType.BOC.ToString())
                {
                    AddOrUpdateValueInTradeParkMemory(oTradeUMS, orderKey);
                }

                if (MasterSharedMemory.objScripMasterDictAll[oTradeUMS.ScripCode].statergyID == -1)
                {
                    CommonFunctions.ScreenUpdate(() =>
                    {
                    // The ticker window is opened if it isn't already open before its text is
                    // updated.
                    var tradeTickerWindow = Application.Current.Windows.OfType<View.TradeTicker.TradeTicker>().FirstOrDefault();

                    if (tradeTickerWindow == null)
                    {
                        ViewModel.MainWindowVM.LoadTradeTicker(System.Windows.WindowStartupLocation.Manual);
                    }
                    // A separator shows only once a previous text exists, that is, from the second
                    // ticker trade on.
                    if (!string.IsNullOrEmpty(ViewModel.MainWindowVM.TradeTickerTextPrv))
                    {
                        ViewModel.MainWindowVM.separatorVisibility = "Visible";
                    }
                    if (!string.IsNullOrEmpty(ViewModel.TradeTicker.TradeTickerVM.GetInstance.TradeTickerTextPrv))
                    {
                        ViewModel.TradeTicker.TradeTickerVM.GetInstance.separatorVisibility = "Visible";
                    }
                    // The background changes only if a Next text existed before this trade
                    // replaces it.
                    if (!string.IsNullOrEmpty(ViewModel.MainWindowVM.TradeTickerTextNext))
                    {
                        ViewModel.MainWindowVM.BackGroundColor = "#961610";
                    }
                    if (!string.IsNullOrEmpty(ViewModel.TradeTicker.TradeTickerVM.GetInstance.TradeTickerTextNext))
                    {
                        ViewModel.TradeTicker.TradeTickerVM.GetInstance.BackGroundColor = "#961610";
                    }
                    // Any BSFlag other than "B" gets the sell image.
                    ViewModel.MainWindowVM.Next = oTradeUMS.BSFlag == "B" ? "ImgLTPPrv_B" : "ImgLTPPrv_S";
                    ViewModel.TradeTicker.TradeTickerVM.GetInstance.Next = oTradeUMS.BSFlag == "B" ? "ImgLTPPrv_B" : "ImgLTPPrv_S";
                    // The profiling checkbox decides whether the scrip code or the scrip ID labels
                    // the ticker, in the form "label: qty@ rate".
                    if (ViewModel.Profiling.OrderProfilingVM.GetInstance.ScripCodeChecked)
                    {
                        ViewModel.MainWindowVM.TradeTickerTextNext = oTradeUMS.ScripCode.ToString() + ": " + oTradeUMS.LastQty.ToString() + "@ " + oTradeUMS.RateInRupeesString;
                        ViewModel.TradeTicker.TradeTickerVM.GetInstance.TradeTickerTextNext = oTradeUMS.ScripCode.ToString() + ": " + oTradeUMS.LastQty.ToString() + "@ " + oTradeUMS.RateInRupeesString;
                    }
                    else
                    {
                        ViewModel.MainWindowVM.TradeTickerTextNext = oTradeUMS.ScripID + ": " + oTradeUMS.LastQty.ToString() + "@ " + oTradeUMS.RateInRupeesString;
                        ViewModel.TradeTicker.TradeTickerVM.GetInstance.TradeTickerTextNext = oTradeUMS.ScripID + ": " + oTradeUMS.LastQty.ToString() + "@ " + oTradeUMS.RateInRupeesString;
                    }
                    });
                }
            }
        }

    }
}
