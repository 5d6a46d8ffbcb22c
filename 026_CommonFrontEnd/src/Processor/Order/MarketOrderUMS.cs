/*
 * Applies an exchange notice that converts a stored order: the order takes CnvtdRate as its price
 * and becomes a limit order. While quantity is still pending, it is also marked Exits and Exits
 * and RemoveStopLoss events are raised.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System;

namespace CommonFrontEnd.Processor.Order
{
    public class MarketOrderUMS : IOrderUMSProcessor
    {
        public void ProcessOrderResponseUMS(EorderBaseReply oOrderReply)
        {

            EMarketOrderUMS oMarketOrderUMS = new EMarketOrderUMS();

            try
            {
                if (oOrderReply != null)
                {
                    oMarketOrderUMS = oOrderReply as EMarketOrderUMS;

                    string _OrderKey = string.Format(Constants.ORDER_KEY, oMarketOrderUMS.ScripCode, oMarketOrderUMS.OrderId);

                    if (SharedMemories.MemoryManager.OrderDictionary.ContainsKey(_OrderKey))
                    {
                        // Entries that are present but null are skipped, just like missing keys.
                        if (SharedMemories.MemoryManager.OrderDictionary[_OrderKey]!=null)
                        {
                            // The CNVTLIMIT check is skipped for BOW orders.
                            if (!SharedMemories.MemoryManager.OrderDictionary[_OrderKey].IsBOWOrder)
                                CommonFunctions.ValidateLimit(Constants.SegmentIndex_Equity, 0, SharedMemories.Limit.CNVTLIMIT, CommonFunctions.GetSegmentID(oMarketOrderUMS.ScripCode), oMarketOrderUMS);

                            SharedMemories.MemoryManager.OrderDictionary[_OrderKey].Price = oMarketOrderUMS.CnvtdRate;
                            SharedMemories.MemoryManager.OrderDictionary[_OrderKey].OrderType= CommonFrontEnd.Common.Enumerations.OrderType.LimitOrder.ToString();

                            // Orders with no pending quantity keep the new price and type but
                            // raise no events and keep their status.
                            if (SharedMemories.MemoryManager.OrderDictionary[_OrderKey].PendingQuantity > 0)
                            {
                                SharedMemories.MemoryManager.OrderDictionary[_OrderKey].InternalOrderStatus = Enumerations.OrderExecutionStatus.Exits.ToString();
                                OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[_OrderKey], Enumerations.OrderExecutionStatus.Exits.ToString());
                                // Exits is raised before RemoveStopLoss; both pass the same
                                // dictionary entry.
                                OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[_OrderKey], Enumerations.OrderExecutionStatus.RemoveStopLoss.ToString());
                            }
                        }
                    }                   
                }
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "MarketOrderUMS()");
                
            }
            finally
            {
                // Only the local reference is cleared; the shared order entry is untouched.
                oMarketOrderUMS = null;
            }
        }
    }
}
