/*
 * Processes an exchange reply saying one order was cancelled or returned. It looks the order up in
 * MemoryManager.OrderDictionary by "instrument code|order id". If the order is still live (Exits
 * or StopExist), it moves it to a returned state, fills in the reason and filter type, raises
 * OrderProcessor.OnOrderResponseReceived one or more times, and recomputes instruction totals for
 * instruction orders. It then runs the limit check, shows an alert and writes the log. If the
 * order is already Return, only the cancelled quantity and instruction totals are refreshed. Every
 * exception is logged and swallowed, so the caller never sees a failure.
 */
using System;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Global;

namespace CommonFrontEnd.Processor.Order
{
    public class CancelledOrder : IOrderUMSProcessor
    {
        public void ProcessOrderResponseUMS(CommonFrontEnd.Model.ETIMessageStructure.EorderBaseReply oOrderReply)
        {
            try
            {
                if (oOrderReply != null)
                {
                    ECancelledOrderUMS cancelledOrderUMS = new ECancelledOrderUMS();
                    // The `as` cast replaces the freshly built instance, so any reply that is not
                    // an ECancelledOrderUMS becomes null and the method does nothing.
                    cancelledOrderUMS = oOrderReply as ECancelledOrderUMS;

                    if (cancelledOrderUMS != null) {
                        // With a count of 1 the loop body runs exactly once; the early return
                        // below leaves the whole method, not just the loop.
                        int iteration_Count = 1;
                        // One timestamp is taken up front and stamped onto the order as
                        // RRMCancelTime, whichever branch follows.
                        DateTime NormalReject = CommonFunctions.GetCurrentTime();
                        for (int i = 0; i < iteration_Count; i++)
                        {
                            // The key must match how orders were stored, e.g. instrument 500325
                            // and order 12345 give "500325|12345"; an unknown key skips all
                            // processing silently.
                            string ordRefNo = string.Format("{0}|{1}", cancelledOrderUMS.InstrmntCode, cancelledOrderUMS.OrderId);

                            if (MemoryManager.OrderDictionary.ContainsKey(ordRefNo))
                            {
                                OrderModel Current_order = MemoryManager.OrderDictionary[ordRefNo];
                                Current_order.RRMCancelTime = NormalReject;

                                // Only orders still resting (regular Exits or stop StopExist) get
                                // the full return handling, alert and log.
                                if (Current_order.InternalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() || Current_order.InternalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString())
                                {
                                    string LogMessage = "";

                                    // Stop orders keep the reply quantity as PendingQuantity and
                                    // move to RstopExist; listeners get RemoveStopLoss first, then
                                    // RstopExist.
                                    if (Current_order.OrderType == "Stoporder")
                                    {
                                        string Filter_type = string.Empty;
                                        string reason = string.Empty;
                                        Current_order.PendingQuantity = cancelledOrderUMS.Quantity;
                                        Current_order.InternalOrderStatus = Enumerations.OrderExecutionStatus.RstopExist.ToString();
                                        // A Filler8 such as "USERID~X" yields "X" as ActionBy;
                                        // without a '~' the [1] index throws and the outer catch
                                        // ends processing. Tildes are then turned into spaces
                                        // before Filler8 is handed to the reason lookup.
                                        if (cancelledOrderUMS.Filler8.Contains("USERID"))
                                        {
                                            Current_order.ActionBy = cancelledOrderUMS.Filler8.Split('~')[1];
                                            cancelledOrderUMS.Filler8 = cancelledOrderUMS.Filler8.Replace('~', ' ');
                                        }

                                        // The lookup returns the filter type and reason text
                                        // through its out parameters, both of which are copied
                                        // onto the order.
                                        CommonFunctions.GetReasonCodeForReturnedOrders(3233, cancelledOrderUMS.Reason, out Filter_type, out reason, cancelledOrderUMS.Filler8);
                                        Current_order.Reason = reason;
                                        Current_order.FilterType = Filter_type;
                                        if (OrderProcessor.OnOrderResponseReceived != null)
                                            OrderProcessor.OnOrderResponseReceived(Current_order, Enumerations.OrderExecutionStatus.RemoveStopLoss.ToString());
                                        if (OrderProcessor.OnOrderResponseReceived != null)
                                            OrderProcessor.OnOrderResponseReceived(Current_order, Enumerations.OrderExecutionStatus.RstopExist.ToString());
                                    }
                                    else
                                    {
                                        string Filter_type = string.Empty;
                                        string reason = string.Empty;
                                        // For regular orders the reply quantity becomes both
                                        // OriginalQty and InstCxlQty.
                                        Current_order.OriginalQty = cancelledOrderUMS.Quantity;//InstCancel Quantity
                                        Current_order.InstCxlQty = cancelledOrderUMS.Quantity;//InstCancel Quantity
                                        Current_order.InternalOrderStatus = Enumerations.OrderExecutionStatus.Return.ToString();

                                        if (cancelledOrderUMS.Filler8.Contains("USERID"))
                                        {
                                            Current_order.ActionBy = cancelledOrderUMS.Filler8.Split('~')[1];
                                            cancelledOrderUMS.Filler8 = cancelledOrderUMS.Filler8.Replace('~', ' ');
                                        }

                                        CommonFunctions.GetReasonCodeForReturnedOrders(3233, cancelledOrderUMS.Reason, out Filter_type, out reason, cancelledOrderUMS.Filler8);
                                        Current_order.Reason = reason;
                                        Current_order.FilterType = Filter_type;

                                        // Listeners see Exits and then Return, in that order, so
                                        // they can take the order out of the live view before
                                        // adding it to returned orders.
                                        if (OrderProcessor.OnOrderResponseReceived != null)
                                            OrderProcessor.OnOrderResponseReceived(Current_order, Enumerations.OrderExecutionStatus.Exits.ToString());
                                        if (OrderProcessor.OnOrderResponseReceived != null)
                                            OrderProcessor.OnOrderResponseReceived(Current_order, Enumerations.OrderExecutionStatus.Return.ToString());

                                        if (Current_order.isInstOrder)
                                        {
                                            // Instruction totals are recomputed from the split id
                                            // in MessageTag: pending plus traded is subtracted
                                            // from the instruction quantity. For example, quantity
                                            // 1000, pending 300 and traded 200 leave 500.
                                            // InstructionMemory must hold splitId or the indexer
                                            // throws.
                                            int splitId = CommonFunctions.GetSplitID(Current_order.MessageTag);
                                            int TotalQtyToBeTraded = 0;
                                            int PendingQuantity = 0;
                                            int PartFillQuantity = 0;
                                            TotalQtyToBeTraded = CommonFunctions.GetTotalPendingQtyOfInstruction(splitId, TotalQtyToBeTraded);
                                            PartFillQuantity = CommonFunctions.GetTotalTradedQtyofInstruction(splitId, PendingQuantity);
                                            TotalQtyToBeTraded = TotalQtyToBeTraded + PartFillQuantity;
                                            MainWindowVM.GetInstance.InstructionMemory[splitId].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[splitId].Quantity) - TotalQtyToBeTraded;
                                            MainWindowVM.GetInstance.InstructionMemory[splitId].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(splitId);
                                            if (OrderProcessor.OnOrderResponseReceived != null)
                                                OrderProcessor.OnOrderResponseReceived(Current_order, Enumerations.OrderExecutionStatus.InstOrder.ToString());
                                        }

                                    }
                                    // Limit validation with Limit.ORDRETURN runs for every order
                                    // except BOW orders.
                                    if(!Current_order.IsBOWOrder) CommonFunctions.ValidateLimit("NTProfit", 0, Limit.ORDRETURN, CommonFunctions.GetSegmentID(Current_order.ScripCode), Current_order);
                                    // Message layout is symbol~quantity~orderId~Exchange
                                    // Return;reason!, e.g. "ABC~100~12345~Exchange
                                    // Return;reason!".
                                    LogMessage = Current_order.Symbol + "~" + cancelledOrderUMS.Quantity.ToString() + "~" + cancelledOrderUMS.OrderId.ToString() + "~" + "Exchange Return" + ";" + Current_order.Reason + "!";
                                    // BOW orders get the error notification title prefixed to the
                                    // OrderReturned title; others use OrderReturned alone.
                                    if (Current_order.IsBOWOrder) Converter.CommonAlertWindow.ShowAlertWindow(LogMessage, AppConstants.CO_ErrorNotification_AtPopUpNotificationTitle + ConstantString.OrderReturned, "LOG");
                                    else Converter.CommonAlertWindow.ShowAlertWindow(LogMessage, ConstantString.OrderReturned, "LOG");
                                    MainWindowVM.WriteLogFiles("SaveOUCHLogs", null, null, Current_order);
                                }
                                else
                                {
                                    // An order already marked Return only has its cancelled
                                    // quantity and instruction totals refreshed; no alert, log or
                                    // limit check happens here.
                                    if (Current_order.InternalOrderStatus == Enumerations.OrderExecutionStatus.Return.ToString())
                                    {
                                        Current_order.InstCxlQty = cancelledOrderUMS.Quantity;//InstCancel Quantity
                                        if (Current_order.isInstOrder)
                                        {
                                            int splitId = CommonFunctions.GetSplitID(Current_order.MessageTag);
                                            int TotalQtyToBeTraded = 0;
                                            int PendingQuantity = 0;
                                            int PartFillQuantity = 0;
                                            TotalQtyToBeTraded = CommonFunctions.GetTotalPendingQtyOfInstruction(splitId, TotalQtyToBeTraded);
                                            PartFillQuantity = CommonFunctions.GetTotalTradedQtyofInstruction(splitId, PendingQuantity);
                                            TotalQtyToBeTraded = TotalQtyToBeTraded + PartFillQuantity;
                                            MainWindowVM.GetInstance.InstructionMemory[splitId].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[splitId].Quantity) - TotalQtyToBeTraded;
                                            MainWindowVM.GetInstance.InstructionMemory[splitId].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(splitId);
                                            if (OrderProcessor.OnOrderResponseReceived != null)
                                                OrderProcessor.OnOrderResponseReceived(Current_order, Enumerations.OrderExecutionStatus.InstOrder.ToString());
                                        }
                                    }
                                    // Leaving here also skips the rest of the single-pass loop.
                                    return;
                                }
                            }
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                // The error is logged under this tag with -1, and nothing is rethrown.
                ExceptionUtility.LogError(ex, -1, "ProcessOrderRequestED");
            }
            finally
            {
            }
        }
    }
}
