/*
 * Applies a stop-loss trigger notice to the stored order. The order becomes a limit order stamped
 * with the trigger time, its OCO flag is cleared, IsStopLossTrigger is set, and SLM_ONLY orders
 * get a price chosen. Events then ask for the stop-loss entry to be removed and show the order as
 * open or, with nothing pending, as executed.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.ViewModel;
using System;

namespace CommonFrontEnd.Processor.Order
{
    public class SLTrigger : IOrderUMSProcessor
    {
        public void ProcessOrderResponseUMS(EorderBaseReply oEorderBaseReply)
        {
            ESLTriggerUMS oSLTriggerUMS = new ESLTriggerUMS();
            try
            {
                if (oEorderBaseReply != null)
                {
                    oSLTriggerUMS = oEorderBaseReply as ESLTriggerUMS;
                    // Same ORDER_KEY format as the other reply handlers; unknown orders are
                    // ignored.
                    string _OrderKey = string.Format(Constants.ORDER_KEY, oSLTriggerUMS.ScripCode, oSLTriggerUMS.OrderId);

                    if (SharedMemories.MemoryManager.OrderDictionary.ContainsKey(_OrderKey))
                    {
                        // Status starts as Exits and stays so unless PendingQuantity is zero
                        // below.
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].InternalOrderStatus = Enumerations.OrderExecutionStatus.Exits.ToString();
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].OrderType = Enumerations.OrderType.LimitOrder.ToString();
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].IsOCOOrder = false;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Day = oSLTriggerUMS.Day;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Month = oSLTriggerUMS.Month;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Year = oSLTriggerUMS.Year;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Hour = oSLTriggerUMS.Hour;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Minute = oSLTriggerUMS.Minute;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Second = oSLTriggerUMS.Second;
                        SharedMemories.MemoryManager.OrderDictionary[_OrderKey].IsStopLossTrigger = true;
                        // SLM_ONLY price: a full-quantity trigger of a G_T_D order keeps the
                        // stored TriggerPrice, and anything else takes the Rate from the notice.
                        // Example: OriginalQty 100 with Qty 100 and G_T_D uses TriggerPrice, while
                        // Qty 60 uses Rate.
                        if (SharedMemories.MemoryManager.OrderDictionary[_OrderKey].NewOrderType == Constants.SLM_ONLY)
                        {
                            if (SharedMemories.MemoryManager.OrderDictionary[_OrderKey].OriginalQty == oSLTriggerUMS.Qty && SharedMemories.MemoryManager.OrderDictionary[_OrderKey].OrderRetentionStatus == Constants.G_T_D)
                                SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Price = SharedMemories.MemoryManager.OrderDictionary[_OrderKey].TriggerPrice;
                            else
                                SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Price = oSLTriggerUMS.Rate;

                        }
                        // NewOrderType is cleared only after the SLM_ONLY check above has read it;
                        // moving this earlier would skip that price logic.
                        if (SharedMemories.MemoryManager.OrderDictionary[_OrderKey].NewOrderType == Constants.NORMAL || SharedMemories.MemoryManager.OrderDictionary[_OrderKey].NewOrderType == Constants.SLM_ONLY)
                        {
                            SharedMemories.MemoryManager.OrderDictionary[_OrderKey].NewOrderType = null;
                        }
                        // RemoveStopLoss is raised for every triggered order, before the status
                        // events.
                        OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[_OrderKey], Enumerations.OrderExecutionStatus.RemoveStopLoss.ToString());
                        // With no pending quantity, status becomes Executed and Exits is raised
                        // before Executed; otherwise only Exits is raised.
                        if (SharedMemories.MemoryManager.OrderDictionary[_OrderKey].PendingQuantity == 0)
                        {
                            SharedMemories.MemoryManager.OrderDictionary[_OrderKey].InternalOrderStatus = Enumerations.OrderExecutionStatus.Executed.ToString();
                            OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[_OrderKey], Enumerations.OrderExecutionStatus.Exits.ToString());
                            OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[_OrderKey], Enumerations.OrderExecutionStatus.Executed.ToString());
                        }
                        else
                            OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[_OrderKey], Enumerations.OrderExecutionStatus.Exits.ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and not rethrown.
                Common.ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "SLTrigger()");
            }
        }
    }
}
