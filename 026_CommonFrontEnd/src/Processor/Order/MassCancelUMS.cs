/*
 * Processes an exchange mass-cancel reply. It first maps the reply's segment flag and translates
 * MassActionReason into reason text and a filter type. It then gathers every live regular (Exits)
 * and stop (StopExist) order in the matching segment or segments from
 * MemoryManager.OrderDictionary. Each of those orders is returned if its scrip code equals the
 * reply's security ID or its market segment ID matches. When the reply lists not-affected orders,
 * those are flagged first and skipped. ReplyFunctionML does the per-order work: field updates,
 * status change, events, instruction totals, limit check, alert and log. Exceptions are logged and
 * swallowed, and orders already handled before a failure keep their changes.
 */
using CommonFrontEnd.Model.Order;
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Global;

namespace CommonFrontEnd.Processor.Order
{
    public class MassCancelUMS : IOrderUMSProcessor
    {
        public void ProcessOrderResponseUMS(CommonFrontEnd.Model.ETIMessageStructure.EorderBaseReply oOrderReply)
        {
            short LastFrag = 0;
            long securityID = 0;
            short Partitionid = 0;
            int marketSegmentID = 0;
            int segmentFlag = 0;
            try
            {
                if (oOrderReply != null)
                {
                    EMassCancelUMS eMassCancelUMS = new EMassCancelUMS();
                    eMassCancelUMS = oOrderReply as EMassCancelUMS;
                    if (eMassCancelUMS != null)
                    {
                        // Convert.ToInt16 throws on values outside the short range; the outer
                        // catch then stops the whole reply.
                        LastFrag = Convert.ToInt16(eMassCancelUMS.LastFragment);
                        securityID = eMassCancelUMS.SecurityID;
                        Partitionid = eMassCancelUMS.PartitionID;
                        marketSegmentID = eMassCancelUMS.MarketSegmentID;
                        // Fillerl1 carries the segment flag, remapped here so that 4 becomes 3 and
                        // 6 or 7 become 4, while other values pass unchanged. For example, 6
                        // becomes 4, and the order filter below then also takes in flag 5.
                        segmentFlag = eMassCancelUMS.Fillerl1;
                        if (segmentFlag == 4)
                            segmentFlag = 3;
                        else if (segmentFlag == 6 || segmentFlag == 7)
                            segmentFlag = 4;
                        // Each known reason code maps to its text with filter type MASSCANCEL,
                        // except code 7, which is filed under RRM. Any code not listed gets the
                        // "reason code not available" text.
                        short MassActionReason = Convert.ToInt16(eMassCancelUMS.MassActionReason);
                        string Reason = string.Empty;
                        string FilterType = string.Empty;
                        switch (MassActionReason)
                        {
                            case 0:
                                Reason = ConstantString.userrequested;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 1:
                                Reason = ConstantString.orderexpired;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;

                            case 2:
                                Reason = ConstantString.rrmcancelled;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 3:
                                Reason = ConstantString.adminrequested;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 4:
                                Reason = ConstantString.mktmakersquoteout;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 5:
                                Reason = ConstantString.issuerdebarred;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 6:
                                Reason = ConstantString.marketstatus;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 7:
                                Reason = ConstantString.rmpfreetradelimitbreached;
                                FilterType = Enumerations.ReturnedOrderReason.RRM.ToString();
                                break;
                            case 8:
                                Reason = ConstantString.addorderrejected;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 9:
                                Reason = ConstantString.ordernotaffected;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 10:
                                Reason = ConstantString.tradingstatussetaslocked;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 11:
                                Reason = ConstantString.securityindwnldmode;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 105:
                                Reason = ConstantString.cpsorderexpired;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            case 107:
                                Reason = ConstantString.circuitbreakerhalt;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                            default:
                                Reason = ConstantString.reasoncodenotavialaible;
                                FilterType = Enumerations.ReturnedOrderReason.MASSCANCEL.ToString();
                                break;
                        }
                        // A count of zero means every matching live order is returned; otherwise
                        // the listed not-affected orders are excluded first.
                        short NoOFNotAffected = eMassCancelUMS.NoOFNotAffectedOrders;
                        // A single timestamp is shared by every order cancelled by this reply.
                        DateTime NormalReject = CommonFunctions.GetCurrentTime();
                        if (NoOFNotAffected == 0)
                        {
                            int TotalOrderCount = 0;
                            int TotalStoplossCount = 0;
                            List<OrderModel> ListMw = new List<OrderModel>();
                            List<OrderModel> StopMw = new List<OrderModel>();
                            // Segment flag 1 also picks orders flagged 2, segment flag 4 also
                            // picks 5, and any other flag must match exactly.
                            if (segmentFlag == 1)
                            {
                                // ToList takes a snapshot, so the status changes ReplyFunctionML
                                // makes while walking the list do not change which orders are in
                                // it.
                                ListMw = MemoryManager.OrderDictionary.Values.Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() && (c.SegmentFlag == segmentFlag || c.SegmentFlag == 2))).ToList();
                                StopMw = MemoryManager.OrderDictionary.Values.Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString() && (c.SegmentFlag == segmentFlag || c.SegmentFlag == 2))).ToList();
                            }
                            else if (segmentFlag == 4)
                            {
                                ListMw = MemoryManager.OrderDictionary.Values.Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() && (c.SegmentFlag == segmentFlag || c.SegmentFlag == 5))).ToList();
                                StopMw = MemoryManager.OrderDictionary.Values.Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString() && (c.SegmentFlag == segmentFlag || c.SegmentFlag == 5))).ToList();
                            }
                            else
                            {
                                ListMw = MemoryManager.OrderDictionary.Values.Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() && c.SegmentFlag == segmentFlag)).ToList();
                                StopMw = MemoryManager.OrderDictionary.Values.Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString() && c.SegmentFlag == segmentFlag)).ToList();
                            }
                            TotalOrderCount = ListMw.Count;
                            TotalStoplossCount = StopMw.Count;

                            if (ListMw != null && TotalOrderCount > 0)
                            {
                                for (int i = 0; i < TotalOrderCount; i++)
                                {
                                    // Scrip match is tested first, but both branches make the same
                                    // call, so an order in the reply's market segment is returned
                                    // even when its scrip differs. For example, an order for scrip
                                    // 500325 in segment 2 is returned by a reply for security
                                    // 500112 in segment 2.
                                    if (ListMw[i].ScripCode == securityID)
                                    {
                                        // The key is rebuilt as "scrip|order id"; it must match
                                        // the dictionary key, or ReplyFunctionML's indexer throws
                                        // and the remaining orders are left untouched.
                                        string ordRefNo = string.Format("{0}|{1}", ListMw[i].ScripCode, ListMw[i].OrderId);
                                        ReplyFunctionML(MassActionReason, Reason, FilterType, ListMw, i, ordRefNo, ConstantString.Order, NormalReject);
                                    }
                                    else if (Convert.ToInt32(ListMw[i].MarketSegmentID) == marketSegmentID)
                                    {
                                        string ordRefNo = string.Format("{0}|{1}", ListMw[i].ScripCode, ListMw[i].OrderId);
                                        ReplyFunctionML(MassActionReason, Reason, FilterType, ListMw, i, ordRefNo, ConstantString.Order, NormalReject);
                                    }
                                }
                            }
                            // Stop orders are handled after all regular orders and are passed
                            // Stoporder, so ReplyFunctionML takes its stop-loss path.
                            if (StopMw != null && TotalStoplossCount > 0)
                            {
                                for (int i = 0; i < TotalStoplossCount; i++)
                                {
                                    if (StopMw[i].ScripCode == securityID)
                                    {
                                        string ordRefNo = string.Format("{0}|{1}", StopMw[i].ScripCode, StopMw[i].OrderId);
                                        ReplyFunctionML(MassActionReason, Reason, FilterType, StopMw, i, ordRefNo, ConstantString.Stoporder, NormalReject);
                                    }
                                    else if (Convert.ToInt32(StopMw[i].MarketSegmentID) == marketSegmentID)
                                    {
                                        string ordRefNo = string.Format("{0}|{1}", StopMw[i].ScripCode, StopMw[i].OrderId);
                                        ReplyFunctionML(MassActionReason, Reason, FilterType, StopMw, i, ordRefNo, ConstantString.Stoporder, NormalReject);
                                    }
                                }
                            }
                        }
                        else
                        {
                            int correctidx_counter = 0;
                            // All flags are cleared first so that exclusions from an earlier mass
                            // cancel do not carry over into this one.
                            foreach (OrderModel clearOrder in MemoryManager.OrderDictionary.Values) clearOrder.NotAffectedOrder = false;
                            while (correctidx_counter < NoOFNotAffected)
                            {
                                ENoOFNotAffectedOrdersUMSGrp eNoOFNotAffectedOrdersUMSGrp = new ENoOFNotAffectedOrdersUMSGrp();
                                // The group list is read by position up to the reported count; a
                                // list shorter than the count throws and ends processing.
                                eNoOFNotAffectedOrdersUMSGrp = (ENoOFNotAffectedOrdersUMSGrp)eMassCancelUMS.lstNoOFNotAffectedOrdersUMSGrp[correctidx_counter];
                                if (eNoOFNotAffectedOrdersUMSGrp != null)
                                {
                                    // Each entry does a linear search over a copy of all orders,
                                    // matching the numeric order id; a non-numeric OrderId makes
                                    // Convert.ToInt64 throw.
                                    OrderModel itBook = MemoryManager.OrderDictionary.Values.ToList<OrderModel>().Where(c => Convert.ToInt64(c.OrderId) == eNoOFNotAffectedOrdersUMSGrp.NotAffectedOrderID).FirstOrDefault();
                                    if (itBook != null)
                                    {
                                        // Only live orders are flagged; orders already returned
                                        // are left as they are.
                                        if (itBook.InternalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() || itBook.InternalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString())
                                        {
                                            itBook.NotAffectedOrder = true;
                                        }
                                    }
                                }
                                correctidx_counter++;
                            }

                            int TotalOrderCount = 0;
                            int TotalStoplossCount = 0;
                            // As in the zero-count branch, segment flag 1 also takes in 2 and
                            // segment flag 4 also takes in 5.
                            List<OrderModel> ListMw = MemoryManager.OrderDictionary.Values.ToList().Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.Exits.ToString() && (c.SegmentFlag == segmentFlag || (segmentFlag == 1 && c.SegmentFlag == 2) || (segmentFlag == 4 && c.SegmentFlag == 5)))).ToList();
                            // Stop orders are gathered with the same segment widening, limited to
                            // StopExist status.
                            List<OrderModel> StopMw = MemoryManager.OrderDictionary.Values.ToList().Where(c => (c.InternalOrderStatus == Enumerations.OrderExecutionStatus.StopExist.ToString() && (c.SegmentFlag == segmentFlag || (segmentFlag == 1 && c.SegmentFlag == 2) || (segmentFlag == 4 && c.SegmentFlag == 5)))).ToList();
                            TotalOrderCount = ListMw.Count;
                            TotalStoplossCount = StopMw.Count;
                            if (ListMw != null && TotalOrderCount > 0)
                            {
                                for (int i = 0; i < TotalOrderCount; i++)
                                {
                                    // Flagged orders keep their live status and get no events,
                                    // alert or log.
                                    if (!ListMw[i].NotAffectedOrder)
                                    {
                                        if (ListMw[i].ScripCode == securityID)
                                        {
                                            string ordRefNo = string.Format("{0}|{1}", ListMw[i].ScripCode, ListMw[i].OrderId);
                                            ReplyFunctionML(MassActionReason, Reason, FilterType, ListMw, i, ordRefNo, ConstantString.Order, NormalReject);
                                        }
                                        else if (Convert.ToInt32(ListMw[i].MarketSegmentID) == marketSegmentID)
                                        {
                                            string ordRefNo = string.Format("{0}|{1}", ListMw[i].ScripCode, ListMw[i].OrderId);
                                            ReplyFunctionML(MassActionReason, Reason, FilterType, ListMw, i, ordRefNo, ConstantString.Order, NormalReject);
                                        }
                                    }

                                }
                            }
                            if (StopMw != null && TotalStoplossCount > 0)
                            {
                                for (int i = 0; i < TotalStoplossCount; i++)
                                {
                                    // Stop orders named in the not-affected list are skipped the
                                    // same way as regular ones.
                                    if (!StopMw[i].NotAffectedOrder)
                                    {

                                        if (StopMw[i].ScripCode == securityID)
                                        {
                                            string ordRefNo = string.Format("{0}|{1}", StopMw[i].ScripCode, StopMw[i].OrderId);
                                            ReplyFunctionML(MassActionReason, Reason, FilterType, StopMw, i, ordRefNo, ConstantString.Stoporder, NormalReject);
                                        }
                                        else if (Convert.ToInt32(StopMw[i].MarketSegmentID) == marketSegmentID)
                                        {
                                            string ordRefNo = string.Format("{0}|{1}", StopMw[i].ScripCode, StopMw[i].OrderId);
                                            ReplyFunctionML(MassActionReason, Reason, FilterType, StopMw, i, ordRefNo, ConstantString.Stoporder, NormalReject);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "ProcessOrderRequestED");
            }
        }

        /// <summary>
        /// Applies one mass-cancel result to one order. j is the mass action reason code, OrdRefNo
        /// is the dictionary key of iTemp[i], and Order selects the stop or regular path. The order
        /// is read from the dictionary for all updates, while the alert text is built from the list
        /// entry.
        /// </summary>
        private static void ReplyFunctionML(short j, string Reason, string FilterType, List<OrderModel> iTemp, int i, string OrdRefNo, string Order, DateTime NormalReject)
        {
            OrderModel Current_order = MemoryManager.OrderDictionary[OrdRefNo];

            // For reason 10 only orders whose retention status is "disclosed volume exhausted" are
            // returned; any other order leaves here unchanged.
            if (j == 10 && MemoryManager.OrderDictionary[OrdRefNo].OrderRetentionStatus != ConstantString.disclosedvolumeexhausted) return;
            // The reason code and text are written into ReplyCode, ReplyText, Reason and OrdStatus
            // alike, with the shared timestamp as RRMCancelTime.
            MemoryManager.OrderDictionary[OrdRefNo].ReplyCode = j;
            MemoryManager.OrderDictionary[OrdRefNo].ReplyText = Reason;
            MemoryManager.OrderDictionary[OrdRefNo].Reason = Reason;
            MemoryManager.OrderDictionary[OrdRefNo].OrdStatus = Reason;
            MemoryManager.OrderDictionary[OrdRefNo].FilterType = FilterType;
            MemoryManager.OrderDictionary[OrdRefNo].RRMCancelTime = NormalReject;
            // Timing entries are written only when order logging is switched on.
            if (MainWindowVM.GetInstance.LoggingOrder == ConstantString.YES)
            {
                StopwatchUtility.LogMessage(OrdRefNo + ":" + Current_order.OrderType);
            }
            string LogMessage;
            // Stop orders move to RstopExist and raise RemoveStopLoss, then RstopExist; no
            // instruction totals are touched on this path.
            if (Order == ConstantString.Stoporder)
            {
                MemoryManager.OrderDictionary[OrdRefNo].InternalOrderStatus = Enumerations.OrderExecutionStatus.RstopExist.ToString();
                if (OrderProcessor.OnOrderResponseReceived != null) OrderProcessor.OnOrderResponseReceived(MemoryManager.OrderDictionary[OrdRefNo], Enumerations.OrderExecutionStatus.RemoveStopLoss.ToString());
                if (OrderProcessor.OnOrderResponseReceived != null) OrderProcessor.OnOrderResponseReceived(MemoryManager.OrderDictionary[OrdRefNo], Enumerations.OrderExecutionStatus.RstopExist.ToString());
            }
            else
            {
                // Regular orders move to Return and raise Exits, then Return, so listeners can
                // drop the order from the live view before listing it as returned.
                MemoryManager.OrderDictionary[OrdRefNo].InternalOrderStatus = Enumerations.OrderExecutionStatus.Return.ToString();
                if (OrderProcessor.OnOrderResponseReceived != null) OrderProcessor.OnOrderResponseReceived(MemoryManager.OrderDictionary[OrdRefNo], Enumerations.OrderExecutionStatus.Exits.ToString());
                if (OrderProcessor.OnOrderResponseReceived != null) OrderProcessor.OnOrderResponseReceived(MemoryManager.OrderDictionary[OrdRefNo], Enumerations.OrderExecutionStatus.Return.ToString());
                if (Current_order.isInstOrder)
                {
                    // Instruction totals are recomputed as the instruction quantity minus (pending
                    // plus traded); for example, 1000 - (300 + 200) = 500. This path raises no
                    // InstOrder event.
                    int splitId = CommonFunctions.GetSplitID(Current_order.MessageTag);
                    int TotalQtyToBeTraded = 0;
                    int PendingQuantity = 0;
                    int PartFillQuantity = 0;
                    TotalQtyToBeTraded = CommonFunctions.GetTotalPendingQtyOfInstruction(splitId, TotalQtyToBeTraded);
                    PartFillQuantity = CommonFunctions.GetTotalTradedQtyofInstruction(splitId, PendingQuantity);
                    TotalQtyToBeTraded = TotalQtyToBeTraded + PartFillQuantity;
                    MainWindowVM.GetInstance.InstructionMemory[splitId].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[splitId].Quantity) - TotalQtyToBeTraded;
                    MainWindowVM.GetInstance.InstructionMemory[splitId].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(splitId);
                }
            }
            // Limit validation with Limit.ORDRETURN runs for every order except BOW orders.
            if (!Current_order.IsBOWOrder) CommonFunctions.ValidateLimit("NTProfit", 0, Limit.ORDRETURN, CommonFunctions.GetSegmentID(Current_order.ScripCode), Current_order);
            LogMessage = ConstantString.NA;
            // Side "B" (trimmed, any case) gives a BUY alert, and every other value gives SELL.
            // The message reads symbol~pending~price~client~order;reason!, with the price
            // formatted using the order's decimal places and scrip code.
            if (iTemp[i].BuySellIndicator.Trim().ToUpper() == "B")
            {
                LogMessage = iTemp[i].Symbol + "~" + iTemp[i].PendingQuantity.ToString() + "~" + CommonFunctions.GetTempStringPRorTP((double)iTemp[i].Price, iTemp[i].decimalPoint, Convert.ToInt32(iTemp[i].ScripCode)) + "~" + iTemp[i].ClientId + "~" + iTemp[i].OrderId + ";" + Reason + "!";
                Converter.CommonAlertWindow.ShowAlertWindow(LogMessage, ConstantString.OrderMassCancelled, "BUY");
            }
            else
            {
                LogMessage = iTemp[i].Symbol + "~" + iTemp[i].PendingQuantity.ToString() + "~" + CommonFunctions.GetTempStringPRorTP((double)iTemp[i].Price, iTemp[i].decimalPoint, Convert.ToInt32(iTemp[i].ScripCode)) + "~" + iTemp[i].ClientId + "~" + iTemp[i].OrderId + ";" + Reason + "!";
                Converter.CommonAlertWindow.ShowAlertWindow(LogMessage, ConstantString.OrderMassCancelled, "SELL");
            }
            // One log entry is written per order returned by the mass cancel.
            MainWindowVM.WriteLogFiles("SaveOUCHLogs", null, null, Current_order);
        }
    }
}
