/*
 * Takes a reply listing returned orders and updates each matching order in the shared order
 * dictionary in place, keyed by scrip code and order id. It sets a reason, a filter type, a cancel
 * time and an internal status on each order. It then raises OrderProcessor.OnOrderResponseReceived
 * with one or more status strings and, for instruction orders, recomputes the instruction's
 * quantities. Last, it runs the limit check for non-BOW orders, writes the order log and shows a
 * toast. The reply's message type picks the reason text and the message wording. Any exception
 * ends processing of the rest of the list and is logged.
 */
using System;
using System.Windows;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;
namespace CommonFrontEnd.Processor.Order
{
    using Limit = CommonFrontEnd.SharedMemories.Limit;
    /// <summary>
    /// Holds no state of its own; everything it changes lives in MemoryManager.OrderDictionary and
    /// in the instruction memory of MainWindowVM.
    /// </summary>
    public class ReturnOrderUMS : IOrderUMSProcessor
    {
        /// <summary>
        /// Null replies, replies of another subtype and empty or missing lists fall through every
        /// guard and do nothing.
        /// </summary>
        public void ProcessOrderResponseUMS(EorderBaseReply oOrderReply)
        {
            try
            {
                if (oOrderReply != null)
                {
                  
                    EOnlineReturnOrder oEOnlineReturnOrder = new EOnlineReturnOrder();

                    // The as cast yields null when the reply is a different EorderBaseReply
                    // subtype, and the next check catches that.
                    oEOnlineReturnOrder = oOrderReply as EOnlineReturnOrder;

                    if (oEOnlineReturnOrder != null && oEOnlineReturnOrder.lstOnlineReturnOrders != null && oEOnlineReturnOrder.lstOnlineReturnOrders.Count > 0)
                    {
                        int iCount = oEOnlineReturnOrder.lstOnlineReturnOrders.Count;
                        // The time is read once before the loop, so every order in one reply gets
                        // the same RRMCancelTime.
                        DateTime dt = CommonFunctions.GetCurrentTime();
                        for (int i = 0; i < iCount; i++)
                        {
                            EOnlineReturnOrderUMS oOnlineReturnOrderUMS = new EOnlineReturnOrderUMS();
                            // This is a direct cast, so an item of another type throws
                            // InvalidCastException, and the outer catch then skips all remaining
                            // items.
                            oOnlineReturnOrderUMS = (EOnlineReturnOrderUMS)oEOnlineReturnOrder.lstOnlineReturnOrders[i];                            
                            string Key = string.Format(StaticConstants.UMS_ORDER_DICTIONARY_KEY, oOnlineReturnOrderUMS.ScripCode, oOnlineReturnOrderUMS.OrderId).Trim();
                            // The lookup and the reads and writes below all use the same trimmed key.
                            // Orders whose key is not present are skipped without notice.
                            if (MemoryManager.OrderDictionary.ContainsKey(Key.Trim()))
                            {
                                // Kept as a local for the instruction, limit, log and BOW steps
                                // below.
                                OrderModel OrderDictionary = MemoryManager.OrderDictionary[Key];


                                // BC_ONLINE_RETURN_ORDER selects MSG_REASON_BRE; any other message
                                // type selects MSG_REASON_CM.
                                if (oEOnlineReturnOrder.MsgType == BroadCastMessages.BC_ONLINE_RETURN_ORDER)
                                {
                                    MemoryManager.OrderDictionary[Key].Reason = ResourceStrings.MSG_REASON_BRE;
                                }
                                else
                                {
                                    MemoryManager.OrderDictionary[Key].Reason = ResourceStrings.MSG_REASON_CM;
                                }


                                MemoryManager.OrderDictionary[Key].FilterType = Common.Enumerations.ReturnedOrderReason.OTHER.ToString();
                                MemoryManager.OrderDictionary[Key].RRMCancelTime = dt;

                                // Stop orders get status RstopExist and are announced as
                                // RemoveStopLoss and then RstopExist. Other orders get Return and
                                // are announced as Return and then Exits. Listeners receive them
                                // in this order.
                                if (MemoryManager.OrderDictionary[Key].OrderType == ResourceStrings.STOP_ORDER_TYPE)
                                {
                                    MemoryManager.OrderDictionary[Key].InternalOrderStatus = OrderExecutionStatus.RstopExist.ToString();
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[Key], OrderExecutionStatus.RemoveStopLoss.ToString());
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[Key], OrderExecutionStatus.RstopExist.ToString());
                                }
                                else
                                {
                                    MemoryManager.OrderDictionary[Key].InternalOrderStatus = OrderExecutionStatus.Return.ToString();
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[Key], OrderExecutionStatus.Return.ToString());
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(MemoryManager.OrderDictionary[Key], OrderExecutionStatus.Exits.ToString());
                                    if (OrderDictionary.isInstOrder)
                                    {
                                        // The instruction id is taken from the order's MessageTag
                                        // and indexes InstructionMemory below.
                                        int IId = CommonFunctions.GetSplitID(OrderDictionary.MessageTag);
                                        int PendingQty = 0;
                                        int TradedQty = 0;
                                        PendingQty = CommonFunctions.GetTotalPendingQtyOfInstruction(IId, PendingQty);
                                        TradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(IId,TradedQty);

                                        // The instruction's pending quantity becomes its total
                                        // quantity minus the pending plus traded quantities of its
                                        // orders. For example, a quantity of 100 with 30 pending
                                        // and 50 traded gives a PendingQuantity of 20.
                                        PendingQty = PendingQty + TradedQty;

                                        MainWindowVM.GetInstance.InstructionMemory[IId].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[IId].Quantity) - PendingQty;

                                        MainWindowVM.GetInstance.InstructionMemory[IId].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(IId);
                                        // The instruction notice is raised only after both
                                        // instruction quantities are updated.
                                        OrderProcessor.OnOrderResponseReceived?.Invoke(OrderDictionary, OrderExecutionStatus.InstOrder.ToString());
                                    }
                                }

                                // BOW orders skip the limit check; other orders pass 0,
                                // Limit.ORDRETURN and the segment of their scrip code.
                                if (!OrderDictionary.IsBOWOrder)
                                CommonFunctions.ValidateLimit(ResourceStrings.NEW_ORDER_REQ, 0, Limit.ORDRETURN, CommonFunctions.GetSegmentID(OrderDictionary.ScripCode), OrderDictionary);
                                // The log is written after the status and reason updates, so it
                                // records the returned state.
                                MainWindowVM.WriteLogFiles(ResourceStrings.ORDER_LOG_INDEX, null, null, OrderDictionary);

                                string message = string.Empty;
                                // The text is the scrip id, the pending quantity and the order id,
                                // then CONST_REMAIN or CONST_CLIENT depending on the message type,
                                // then the reason and a full stop.
                                if (oEOnlineReturnOrder.MsgType == BroadCastMessages.BC_ONLINE_RETURN_ORDER) message = CommonFunctions.GetScripId(MemoryManager.OrderDictionary[Key].ScripCode, ResourceStrings.CONST_FO, CommonFunctions.GetSegmentID(MemoryManager.OrderDictionary[Key].ScripCode)) + ResourceStrings.SPACE + MemoryManager.OrderDictionary[Key].PendingQuantity.ToString() + ResourceStrings.SPACE + MemoryManager.OrderDictionary[Key].OrderId + ResourceStrings.CONST_REMAIN + MemoryManager.OrderDictionary[Key].Reason + ResourceStrings.CONST_FULLSTOP; //BRE
                                else message = CommonFunctions.GetScripId(MemoryManager.OrderDictionary[Key].ScripCode, ResourceStrings.CONST_FO, CommonFunctions.GetSegmentID(MemoryManager.OrderDictionary[Key].ScripCode)) + ResourceStrings.SPACE + MemoryManager.OrderDictionary[Key].PendingQuantity.ToString() + ResourceStrings.SPACE + MemoryManager.OrderDictionary[Key].OrderId + ResourceStrings.CONST_CLIENT + MemoryManager.OrderDictionary[Key].Reason + ResourceStrings.CONST_FULLSTOP; //user closed
                                // For BOW orders, BO_STOPLOSS is appended to the segment label in
                                // the toast title.
                                if(MemoryManager.OrderDictionary[Key].IsBOWOrder) Toast.PopUp.ShowMsg(message, ResourceStrings.CONST_FO + "- " + ResourceStrings.BO_STOPLOSS, StaticConstants.INFORMATION);
                                else Toast.PopUp.ShowMsg(message, ResourceStrings.CONST_FO, StaticConstants.INFORMATION);
                            }

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception is logged with -1 and CONST_IO_ERROR and is not rethrown, so the
                // caller does not see it and orders already processed keep their changes.
                ExceptionUtility.LogError(ex, -1, StaticConstants.CONST_IO_ERROR);
            }
            finally
            {

            }

        }


    }
}
