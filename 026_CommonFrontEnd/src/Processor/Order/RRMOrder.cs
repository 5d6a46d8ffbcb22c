/*
 * Processes a batch of responses to cancel requests, one detail group per order, and applies each
 * to the matching order in the shared order dictionary. The Event code in each group selects the
 * outcome. 0 accepts the cancel, 1 returns the order with a reason and reopens an entry window,
 * and 2 reports that the exchange had already cancelled it. Every entry gets the same cancel time
 * and, when its order is found, a log record. Each entry runs in its own try block, so one failure
 * still lets the rest be processed.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.ViewModel;
using System;
using System.Windows;

namespace CommonFrontEnd.Processor.Order
{
    public class RRMOrder : IOrderUMSProcessor
    {
        public void ProcessOrderResponseUMS(EorderBaseReply oOrderReply)
        {
            ERRMUMS oRRMAckUMS = new ERRMUMS();
            try
            {
                if (oOrderReply != null)
                {
                    oRRMAckUMS = oOrderReply as ERRMUMS;

                    // A null cast result, a null list or an empty list ends processing with
                    // nothing done.
                    if (oRRMAckUMS != null && oRRMAckUMS.lstRRMDetailUMSGrp != null && oRRMAckUMS.lstRRMDetailUMSGrp.Count > 0)
                    {
                        int _ackSize = oRRMAckUMS.lstRRMDetailUMSGrp.Count;
                        // Read once so that all entries in one batch share the same RRMCancelTime.
                        DateTime _cancelTime = CommonFunctions.GetCurrentTime();
                        for (int iIndex = 0; iIndex < _ackSize; iIndex++)
                        {
                            try
                            {
                            ERRMDetailUMSGrp objERRMDetailUMSGrp = new ERRMDetailUMSGrp();
                            // An element of another type makes this explicit cast throw; the entry
                            // catch logs it and the loop moves to the next element.
                            objERRMDetailUMSGrp = (ERRMDetailUMSGrp)oRRMAckUMS.lstRRMDetailUMSGrp[iIndex];
                            string strOrderKey = string.Format(Constants.ORDER_KEY, objERRMDetailUMSGrp.ScripCode, objERRMDetailUMSGrp.OrderId);
                            // The scrip id is looked up for every entry, though only the Event 1
                            // and 2 branches use it, to set Symbol and the reply text.
                            string strScripId = CommonFunctions.GetScripId((long)objERRMDetailUMSGrp.ScripCode, Constants.SegmentIndex_Equity, CommonFunctions.GetSegmentID(objERRMDetailUMSGrp.ScripCode));

                            if (SharedMemories.MemoryManager.OrderDictionary.ContainsKey(strOrderKey))
                            {
                                OrderModel oOrderModel = SharedMemories.MemoryManager.OrderDictionary[strOrderKey];
                                // RRMCancelTime is set before the Event check, so codes other than
                                // 0, 1 and 2 still change it and are logged, with no status
                                // change.
                                oOrderModel.RRMCancelTime = _cancelTime;
                                if (objERRMDetailUMSGrp.Event == 0)
                                {
                                    // Event 0: the cancel is accepted. The order stops being
                                    // flagged as RRM, and only the Exits event and a notice
                                    // follow, with no status change.
                                    oOrderModel.IsRRMOrder = false;
                                    oOrderModel.Reason = string.Format("Cancel Request Accepted");
                                    oOrderModel.ReplyText = oOrderModel.Reason;
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                                    Messenger.Instance.Send(oOrderModel.ReplyText, Constants.REJECT + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                                }
                                else if (objERRMDetailUMSGrp.Event == 1)
                                {
                                    // Event 1: the order is marked Return, and its reason comes
                                    // from GetReasonCodeForReturnedOrders using the stored
                                    // ReplyCode. FilterType and Reason take the two outputs.
                                    oOrderModel.InternalOrderStatus = Enumerations.OrderExecutionStatus.Return.ToString();
                                    string _risk = string.Empty;
                                    string _reason = string.Empty;
                                    CommonFunctions.GetReasonCodeForReturnedOrders(1920, oOrderModel.ReplyCode, out _risk, out _reason, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "RRMOrder()");
                                    oOrderModel.FilterType = _risk;
                                    oOrderModel.Reason = _reason;
                                    oOrderModel.Symbol = strScripId;
                                    oOrderModel.ReplyText = string.Format(Constants.ORDER_CANCEL_REJECTED, objERRMDetailUMSGrp.ScripCode, strScripId);
                                    Messenger.Instance.Send(oOrderModel.ReplyText, Constants.REJECT + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                                    // The window to reopen depends on filler4 and Type. For
                                    // Normal_OE, screen 6 chooses the Normal window, 7 the Fast
                                    // window, and other screens open none; for Pending_OE, Type
                                    // chooses Stoploss or Pending.
                                    if (objERRMDetailUMSGrp.filler4 == Constants.Normal_OE)
                                    {
                                        if (oOrderModel.ScreenId == 6)
                                        {
                                            // OnOrderResponse is invoked without a null check, so
                                            // a missing subscriber throws and ends this entry
                                            // through the catch.
                                            OrderProcessor.OnOrderResponse.Invoke(oOrderModel, Enumerations.WindowName.Normal_OE.ToString());
                                        }
                                        else if (oOrderModel.ScreenId == 7)
                                        {
                                            OrderProcessor.OnOrderResponse.Invoke(oOrderModel, Enumerations.WindowName.Fast_OE.ToString());
                                        }
                                    }
                                    else if (objERRMDetailUMSGrp.filler4 == Constants.Pending_OE)
                                    {
                                        if (objERRMDetailUMSGrp.Type == Constants.StopLossOE)
                                        {
                                            OrderProcessor.OnOrderResponse.Invoke(oOrderModel, Enumerations.WindowName.Stoploss_OE.ToString());
                                        }
                                        else
                                        {
                                            OrderProcessor.OnOrderResponse.Invoke(oOrderModel, Enumerations.WindowName.Pending_OE.ToString());
                                        }
                                    }
                                    // The ORDRETURN limit check is skipped for BOW orders, as in
                                    // the other handlers.
                                    if (!oOrderModel.IsBOWOrder)
                                        CommonFunctions.ValidateLimit(Constants.SegmentIndex_Equity, 0, SharedMemories.Limit.ORDRETURN, CommonFunctions.GetSegmentID(oOrderModel.ScripCode), oOrderModel);
                                    // Return is raised before Exits, both with the model already
                                    // marked Return.
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Return.ToString());
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                                    // Screen 17 orders get no popup; the Messenger notice above is
                                    // still sent.
                                    if (oOrderModel.ScreenId != 17)
                                    {
                                        MessageBox.Show(oOrderModel.ReplyText, Constants.INVALID_ORDER_REQUEST);
                                    }
                                }
                                else if(objERRMDetailUMSGrp.Event == 2)
                                {
                                    // Event 2: the exchange had already cancelled the order. It is
                                    // marked Exits, and the window is chosen by Type alone,
                                    // without the filler4 check.
                                    oOrderModel.Symbol = strScripId;
                                    oOrderModel.Reason = string.Format("Order is already cancelled at Exchange");
                                    oOrderModel.ReplyText = oOrderModel.Reason;
                                    oOrderModel.InternalOrderStatus = Enumerations.OrderExecutionStatus.Exits.ToString();
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                                    Messenger.Instance.Send(oOrderModel.ReplyText, Constants.REJECT + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                                    if (objERRMDetailUMSGrp.Type == Constants.StopLossOE)
                                    {
                                        OrderProcessor.OnOrderResponse.Invoke(oOrderModel, Enumerations.WindowName.Stoploss_OE.ToString());
                                    }
                                    else
                                    {
                                        OrderProcessor.OnOrderResponse.Invoke(oOrderModel, Enumerations.WindowName.Pending_OE.ToString());
                                    }
                                }
                                // Written for every order found, whatever its Event value.
                                MainWindowVM.WriteLogFiles(Constants.RRM_IN, null, null, oOrderModel);
                            }
                            else
                            {
                                // An unknown order key shows a popup and the loop continues with
                                // the next entry; nothing is logged.
                                MessageBox.Show(Constants.RRM_EMPTY_ORDERMST, Constants.INVALID_REQUEST, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }
                            }
                            catch (Exception exEntry)
                            {
                                ExceptionUtility.LogError(exEntry, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "RRMOrder()");
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Reached only by failures outside the loop, since each entry has its own catch.
                ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "RRMOrder()");

            }
            finally
            {
                oRRMAckUMS = null;
            }
        }
    }

   
}
