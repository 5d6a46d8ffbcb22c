/*
 * Handles an exchange reply that reports how much of an immediate-or-cancel order was killed. It
 * updates the matching order in the shared order dictionary and informs the UI.
 * ProcessOrderResponseUMS picks an outcome from KilledQty, OriginalQty and TradedQty, raises order
 * events and posts a Messenger notice. It then either shows a message box or, for screens accepted
 * by ProcessIOCOrderResponse, records BasketFullexec and KillQty on the model instead. Every
 * outcome ends with a slice detail update and ProcessBasketOEResponse, which reads the
 * isBasketOEResponse flag that ProcessIOCOrderResponse sets earlier in the same reply.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Windows;

namespace CommonFrontEnd.Processor.Order
{
    public class IOCCancelOrderUMS : IOrderUMSProcessor
    {
        /// <summary>
        /// Result of the last ProcessIOCOrderResponse call. It is reset to false at the start of
        /// each reply, so it stays false for batch orders, which skip that call.
        /// </summary>
        public bool displayIOCMessage = false;
        /// <summary>
        /// Set only by ProcessIOCOrderResponse, so a batch order, which skips that call, leaves
        /// ProcessBasketOEResponse reading the value left by an earlier reply.
        /// </summary>
        public bool isBasketOEResponse = false;
        public void ProcessOrderResponseUMS(EorderBaseReply oOrderReply)
        {
            EIOCCancelOrderUMS oIOCCancelOrderUMS = new EIOCCancelOrderUMS();
            string _strIOCMessage = string.Empty;
            displayIOCMessage = false;

            try
            {
                if (oOrderReply != null)
                {
                    // The reply is expected to be an EIOCCancelOrderUMS; any exception from the
                    // steps below is caught and logged, not rethrown.
                    oIOCCancelOrderUMS = oOrderReply as EIOCCancelOrderUMS;

                    // Key is built from scrip code and order id in the same ORDER_KEY format the
                    // other reply handlers use; replies for orders not in the dictionary are
                    // ignored.
                    string _OrderKey = string.Format(Constants.ORDER_KEY, oIOCCancelOrderUMS.ScripCode, oIOCCancelOrderUMS.OrderId);
                 

                    if (SharedMemories.MemoryManager.OrderDictionary.ContainsKey(_OrderKey))
                    {
                        Model.Order.OrderModel oOrderModel = SharedMemories.MemoryManager.OrderDictionary[_OrderKey];

                        // The IOCACTION limit check is skipped for BOW orders, which also get a
                        // different Messenger channel below.
                        if (!oOrderModel.IsBOWOrder)
                            CommonFunctions.ValidateLimit(Constants.SegmentIndex_Equity, 0, SharedMemories.Limit.IOCACTION, CommonFunctions.GetSegmentID(oIOCCancelOrderUMS.ScripCode), oIOCCancelOrderUMS);

                        // KilledQty of zero means nothing was cancelled, so the whole order
                        // filled. No status is changed here, and BasketFullexec is set to true
                        // when the screen takes over the message.
                        if (oIOCCancelOrderUMS.KilledQty == 0)
                        {
                            OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                            _strIOCMessage = string.Format(Constants.MESSAGE_EXIT_ORDER, oOrderModel.Symbol, oOrderModel.OriginalQty, oOrderModel.BuySellIndicator, Constants.MESSAGE_IOC);

                            if (!oOrderModel.IsBatchOrder)
                            {
                                // ProcessIOCOrderResponse also primes the basket flag for
                                // ProcessBasketOEResponse. A true result replaces the popup by
                                // recording BasketFullexec and KillQty on the model.
                                displayIOCMessage = ProcessIOCOrderResponse(oOrderModel.ScreenId);
                                if (!displayIOCMessage)
                                {
                                    MessageBox.Show(_strIOCMessage, Constants.ZEROFILLEDSTATUS, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                                else
                                {
                                    oOrderModel.BasketFullexec = true;
                                    oOrderModel.KillQty = 0;
                                }
                            }
                            // BOW orders get IOCACTIONCOMPLETE prefixed to the ORDERCONFIRM
                            // channel; the text is the same either way.
                            if (oOrderModel.IsBOWOrder)
                                Messenger.Instance.Send(string.Format(Constants.MESSAGE_IOC_ORDER, oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC), Constants.IOCACTIONCOMPLETE + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                            else
                                Messenger.Instance.Send(string.Format(Constants.MESSAGE_IOC_ORDER, oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC), Constants.ORDERCONFIRM, Constants.MSGBOX_OK);

                            // Every branch ends with these two calls. ProcessBasketOEResponse
                            // receives SliceRefID, which it passes on to RefreshUI.
                            SharedMemories.MasterSharedMemory.AddOrUpdateInSliceDetail(oOrderModel);
                            ProcessBasketOEResponse(oOrderModel.SliceRefID);
                        }
                        else if (oOrderModel.OriginalQty == oIOCCancelOrderUMS.KilledQty && oOrderModel.TradedQty == 0)
                        {
                            oOrderModel.InternalOrderStatus = Enumerations.OrderExecutionStatus.Deleted.ToString();
                            OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                            _strIOCMessage = string.Format(Constants.MESSAGE_CANCEL_ORDER, oOrderModel.Symbol, oOrderModel.OriginalQty, oOrderModel.BuySellIndicator, Constants.MESSAGE_IOC_CANCEL);

                            if (!oOrderModel.IsBatchOrder)
                            {
                                displayIOCMessage = ProcessIOCOrderResponse(oOrderModel.ScreenId);
                                if (!displayIOCMessage)
                                {
                                    MessageBox.Show(_strIOCMessage, Constants.ZEROFILLEDSTATUS, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                }
                                else
                                {
                                    oOrderModel.BasketFullexec = false;
                                    oOrderModel.KillQty = oOrderModel.OriginalQty;
                                }
                            }
                            if (oOrderModel.IsBOWOrder)
                                Messenger.Instance.Send(string.Format(Constants.MESSAGE_IOC_ORDER_NOT_FILLED, oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC_CANCEL), Constants.IOCACTIONCOMPLETE + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                            else
                                Messenger.Instance.Send(string.Format(Constants.MESSAGE_IOC_ORDER_NOT_FILLED, oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC_CANCEL), Constants.ORDERCONFIRM, Constants.MSGBOX_OK);

                            SharedMemories.MasterSharedMemory.AddOrUpdateInSliceDetail(oOrderModel);
                            ProcessBasketOEResponse(oOrderModel.SliceRefID);
                        }
                        else
                        {
                            // Remaining case: KilledQty differs from OriginalQty, or trading
                            // occurred. Example: OriginalQty 100 and KilledQty 40 give a displayed
                            // fill of 60, and PendingQuantity drops by 40.
                            int tradeQty = oOrderModel.OriginalQty;
                      
                            int FillQtyTodisplay = tradeQty - oIOCCancelOrderUMS.KilledQty;
                           
                            // PendingQuantity is reduced on the shared model before the branches
                            // below read it.
                            oOrderModel.PendingQuantity = oOrderModel.PendingQuantity - oIOCCancelOrderUMS.KilledQty;

                            // FillQtyTodisplay is zero when KilledQty equals OriginalQty but
                            // TradedQty is non-zero, the combination the previous branch excluded.
                            if (FillQtyTodisplay == 0)
                            {
                                // Status is set to Deleted and Exits is raised first. Then the
                                // entry stored under the model's own OrderKey is switched to
                                // Executed and an Executed event follows, so subscribers see
                                // events in that order.
                                oOrderModel.InternalOrderStatus = Enumerations.OrderExecutionStatus.Deleted.ToString();
                                OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                                SharedMemories.MemoryManager.OrderDictionary[oOrderModel.OrderKey].InternalOrderStatus = Enumerations.OrderExecutionStatus.Executed.ToString();
                                OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[oOrderModel.OrderKey], Enumerations.OrderExecutionStatus.Executed.ToString());

                                _strIOCMessage = string.Format("{0} with Order Quantity {1} for {2} is {3} filled and Cancelled", oOrderModel.Symbol, oOrderModel.OriginalQty, oOrderModel.BuySellIndicator, Constants.MESSAGE_IOC_CANCEL);
                                if (!oOrderModel.IsBatchOrder)
                                {
                                    displayIOCMessage = ProcessIOCOrderResponse(oOrderModel.ScreenId);
                                    if (!displayIOCMessage)
                                    {
                                        MessageBox.Show(_strIOCMessage, Constants.ZEROFILLEDSTATUS, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    else
                                    {
                                        oOrderModel.BasketFullexec = false;
                                        oOrderModel.KillQty = oOrderModel.OriginalQty;
                                    }
                                }
                                if (oOrderModel.IsBOWOrder)
                                    Messenger.Instance.Send(string.Format(Constants.MESSAGE_IOC_ORDER, oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC_CANCEL), Constants.IOCACTIONCOMPLETE + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                                else
                                    Messenger.Instance.Send(string.Format(Constants.MESSAGE_IOC_ORDER, oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC_CANCEL), Constants.ORDERCONFIRM, Constants.MSGBOX_OK);

                                SharedMemories.MasterSharedMemory.AddOrUpdateInSliceDetail(oOrderModel);
                                ProcessBasketOEResponse(oOrderModel.SliceRefID);
                            }
                            else
                            {
                                // With nothing left pending, the order gets the same Deleted,
                                // Exits, Executed sequence. Otherwise only Exits is raised and
                                // InternalOrderStatus is left unchanged.
                                if (oOrderModel.PendingQuantity == 0)
                                {
                                    oOrderModel.InternalOrderStatus = Enumerations.OrderExecutionStatus.Deleted.ToString();
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());
                                    SharedMemories.MemoryManager.OrderDictionary[oOrderModel.OrderKey].InternalOrderStatus = Enumerations.OrderExecutionStatus.Executed.ToString();
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(SharedMemories.MemoryManager.OrderDictionary[oOrderModel.OrderKey], Enumerations.OrderExecutionStatus.Executed.ToString());
                                }
                                else
                                    OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, Enumerations.OrderExecutionStatus.Exits.ToString());

                                // Message shows the killed quantity and the displayed fill, e.g.
                                // 40 cancelled and 60 filled for an order of 100.
                                _strIOCMessage = string.Format("{0} with Order Quantity of {1} for {2} is {3} filled and Cancelled. " 
                                    + "Cancelled Quantity is {4}. {5}{6}.", oOrderModel.Symbol, oOrderModel.OriginalQty, oOrderModel.BuySellIndicator
                                    , Constants.MESSAGE_IOC_PARTIAL, oIOCCancelOrderUMS.KilledQty, Constants.MESSAGE_IOC_FILLED_QTY, FillQtyTodisplay);
                                if (!oOrderModel.IsBatchOrder)
                                {
                                    displayIOCMessage = ProcessIOCOrderResponse(oOrderModel.ScreenId);
                                    if (!displayIOCMessage)
                                    {
                                        MessageBox.Show(_strIOCMessage, Constants.ZEROFILLEDSTATUS, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                    }
                                    else
                                    {
                                        oOrderModel.BasketFullexec = false;
                                        // Here KillQty records only the killed quantity, unlike
                                        // the full-kill branches, which store OriginalQty.
                                        oOrderModel.KillQty = oIOCCancelOrderUMS.KilledQty;
                                    }
                                }
                                if (oOrderModel.IsBOWOrder)
                                    Messenger.Instance.Send(string.Format("{0} with Order Quantity of {1} for {2} is {3} Filled and Cancelled. Cancelled Quantity is {4}. {5}{6}."
                                        , oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC_PARTIAL, oIOCCancelOrderUMS.KilledQty, Constants.MESSAGE_IOC_FILLED_QTY, FillQtyTodisplay), Constants.IOCACTIONCOMPLETE + Constants.ORDERCONFIRM, Constants.MSGBOX_OK);
                                else
                                    Messenger.Instance.Send(string.Format("{0} with Order Quantity of {1} for {2} is {3} Filled and Cancelled. Cancelled Quantity is {4}. {5}{6}."
                                        , oOrderModel.Symbol, oOrderModel.OriginalQty, CommonFunctions.BuySellFullName(oOrderModel.BuySellIndicator), Constants.MESSAGE_IOC_PARTIAL, oIOCCancelOrderUMS.KilledQty, Constants.MESSAGE_IOC_FILLED_QTY, FillQtyTodisplay), Constants.ORDERCONFIRM, Constants.MSGBOX_OK);

                                SharedMemories.MasterSharedMemory.AddOrUpdateInSliceDetail(oOrderModel);
                                ProcessBasketOEResponse(oOrderModel.SliceRefID);
                            }
                        }

                        // Instruction orders also refresh their aggregate row in
                        // InstructionMemory, keyed by the split id taken from MessageTag. A
                        // missing key throws, and the catch below logs it.
                        if (oOrderModel.isInstOrder)
                        {
                            int _SplitID = CommonFunctions.GetSplitID(oOrderModel.MessageTag);
                            int _totalTradedQty = 0;
                            int _totalPendingQty = 0;
                            int _totalkillQty = 0;
                            // Both helpers receive zero as their second argument, and their
                            // results are summed and taken off the instruction quantity. For
                            // example, Quantity 500 with totals 100 and 150 leaves PendingQuantity
                            // at 250.
                            _totalPendingQty = CommonFunctions.GetTotalPendingQtyOfInstruction(_SplitID, _totalPendingQty);
                            _totalkillQty = CommonFunctions.GetTotalTradedQtyofInstruction(_SplitID, _totalTradedQty);
                            _totalPendingQty = _totalPendingQty + _totalkillQty;
                            MainWindowVM.GetInstance.InstructionMemory[_SplitID].PendingQuantity = Convert.ToInt32(MainWindowVM.GetInstance.InstructionMemory[_SplitID].Quantity) - _totalPendingQty;
                            // PendingToSubmitQuantity is recomputed from the time-slice helper
                            // after PendingQuantity has been set.
                            MainWindowVM.GetInstance.InstructionMemory[_SplitID].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(_SplitID);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are only logged; the caller is not told that the reply failed.
                Common.ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "IOCOrderUMS()");
            }
        }

        /// <summary>
        /// Refreshes the basket screen once lastSubmittedOrderId reaches the count of scrips not
        /// rejected, then resets that counter. Example: with 10 scrips and 2 rejected, the refresh
        /// happens when lastSubmittedOrderId is 8 or more. Does nothing unless isBasketOEResponse
        /// is set; exceptions are logged and swallowed.
        /// </summary>
        private void ProcessBasketOEResponse(string _ScreenID)
        {
            try
            {
                if (isBasketOEResponse)
                {
                    if (BasketOrderEntryVM.GetInstance.lastSubmittedOrderId >= (BasketOrderEntryVM.GetInstance.ScripsList.Count - BasketOrderEntryVM.rejectedOrdersCount))
                    {
                        BasketOrderEntryVM.GetInstance.RefreshUI(_ScreenID);
                        // Reset to 0 after refreshing. ProcessIOCOrderResponse reseeds it from
                        // submittedOrdersCount on the next screen-18 reply.
                        BasketOrderEntryVM.GetInstance.lastSubmittedOrderId = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "IOCOrderUMS.ProcessBasketOEResponse()");

            }
        }

        /// <summary>
        /// Decides by screen id whether the caller suppresses its popup: 18 and 17 return true, all
        /// others false. Only 18 marks the reply as a basket response and copies
        /// submittedOrdersCount into lastSubmittedOrderId for ProcessBasketOEResponse to compare.
        /// </summary>
        private bool ProcessIOCOrderResponse(int _screenID)
        {
            // Cleared first so that a reply from another screen does not keep an earlier basket
            // flag.
            isBasketOEResponse = false;
            if (_screenID == 18)
            {
                isBasketOEResponse = true;
                BasketOrderEntryVM.GetInstance.lastSubmittedOrderId = BasketOrderEntryVM.submittedOrdersCount;
                return true;
            }
            else if (_screenID == 17)
            {
                return true;
            }
            else
                return false;
        }
    }
}
