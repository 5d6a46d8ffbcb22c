/*
 * Turns an order model into an outgoing add request and handles the reply to it. The request can
 * take the exchange form, built by the inherited Convert, or the BOW form, built here. Both
 * request methods first pick a message tag for the order, then reset the ids of an amend, then
 * park the order in the dummy order memory under that tag. Only when that parking succeeds is the
 * request built; otherwise the maximum-order message is shown and null is returned.
 * ProcessOrderResponse rebuilds the order from the reply, sets its internal status from the reply
 * code, stores accepted orders in MemoryManager.OrderDictionary keyed by scrip and order id, and
 * updates screens, batch state and logs. Its finally block removes the reply's tag from the dummy
 * memory, so the entry parked for a request is cleared once a reply carrying that tag is handled.
 */
namespace CommonFrontEnd.Processor.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using App = MarketWatch.Shared.SessionData;
    using Constants = CommonFrontEnd.Constants;
    using BOWOrderRequest = BroadcastReceiver.BOWOrderRequest;
    using System;
    using System.Linq;
    using System.Windows;
    using CommonFrontEnd.Common;
    using static CommonFrontEnd.Common.Enumerations;
    using static CommonFrontEnd.Common.Enumerations.Order;
    using CommonFrontEnd.Global;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.BOWMessageStructure;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.Model.Order;
    using CommonFrontEnd.Model.Profiling;
    using CommonFrontEnd.Processor.BOW;
    using CommonFrontEnd.Processor.INST;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Order;

    /// <summary>
    /// Acts as both the request and the response processor for add orders, so the type that parks a
    /// request in dummy memory is also the one that clears it when the reply arrives.
    /// </summary>
    public class AddOrder : OrderBaseProcessor, IOrderRqProcessor, IOrderRsProcessor
    {
        /// <summary>

        /// Converts the requested order.

        /// </summary>

        /// <param name="oOrderModel">The o order model.</param>

        /// <returns>EorderBaseRequest.</returns>

        public EorderBaseRequest ConvertRequest(OrderModel oOrderModel)

        {
            // Stays null unless the order was both parked and converted, so callers get null when
            // the dummy memory refuses the order or when an exception is caught.
            EorderBaseRequest eOrderRequest = null;

            try
            {
                // A split instrument order (nonzero SplitID with isInstOrder set) takes its tag
                // from the split memory for that split. Otherwise a SliceID of 10 or more takes
                // its tag from the slice memory keyed by PartialMsgTag, and every other order gets
                // a fresh tag. For example, SplitID 0 with SliceID 12 uses the slice path, while
                // SplitID 3 on a non-instrument order with SliceID 2 gets a fresh tag.
                if (oOrderModel.SplitID != 0 && oOrderModel.isInstOrder)
                {
                    oOrderModel.MessageTag = (uint)CommonFunctions.CreateSplitOrderMessageTagMemory(oOrderModel.SplitID);
                }
                else if (oOrderModel.SliceID >= 10)
                {
                    oOrderModel.MessageTag = (uint)CommonFunctions.CreateOrUpdateSliceOrderMemory(oOrderModel.PartialMsgTag);
                }
                else

                    oOrderModel.MessageTag = GetOrderMessageTag();

                if (oOrderModel != null)
                {
                    // For an amend that is not a stop-limit order, the old order number and key
                    // are cleared and OrderId becomes ModOrderId, so the converted request carries
                    // the modification id. Stop-limit amends keep their ids in this path.
                    if (oOrderModel.OrderAction == Constants.AmendOrder && oOrderModel.OrderType != Constants.StopLimitOrd)
                    {
                        oOrderModel.OrderId = Constants.ModOrderId;
                        oOrderModel.OrderNumber = string.Empty;
                        oOrderModel.OrderKey = string.Empty;
                    }
                }

                // The order is registered under its tag before conversion, and
                // ProcessOrderResponse's finally block removes that entry when a reply with the
                // same tag is handled. If registration is refused, nothing is converted.
                if (this.AddInDummyOrderMemory(oOrderModel.MessageTag, oOrderModel))
                {


                    eOrderRequest = this.Convert(oOrderModel);

                }
                else
                    ShowMaximumOrderTosend();
            }
            catch (Exception exp)
            {
                // Failures, including a null model, are logged and not rethrown, so the caller
                // sees a null request.
                ExceptionUtility.LogError(exp, -1, Constants.Auto);
            }

            return eOrderRequest;
        }

        /// <summary>

        /// Converts the requested order.

        /// </summary>

        /// <param name="oOrderModel">The o order model.</param>

        /// <returns>BOWOrderRequest.</returns>

        public BOWOrderRequest ConvertBOWRequest(OrderModel oOrderModel)

        {
            // Follows the same flow as ConvertRequest, but the request is built in the BOW form by
            // ConvertBOWRequestMessage.
            BOWOrderRequest eOrderRequest = null;

            try
            {
                if (oOrderModel.SplitID != 0 && oOrderModel.isInstOrder)
                {
                    oOrderModel.MessageTag = (uint)CommonFunctions.CreateSplitOrderMessageTagMemory(oOrderModel.SplitID);
                }
                else if (oOrderModel.SliceID >= 10)
                {
                    oOrderModel.MessageTag = (uint)CommonFunctions.CreateOrUpdateSliceOrderMemory(oOrderModel.PartialMsgTag);
                }
                else

                    oOrderModel.MessageTag = GetOrderMessageTag();

                if (oOrderModel != null)
                {
                    // Unlike ConvertRequest, there is no stop-limit exception here: every amend
                    // gets ModOrderId and a blank order number and key.
                    if (oOrderModel.OrderAction == Constants.AmendOrder)
                    {
                        oOrderModel.OrderId = Constants.ModOrderId;
                        oOrderModel.OrderNumber = string.Empty;
                        oOrderModel.OrderKey = string.Empty;
                    }
                }

                if (this.AddInDummyOrderMemory(oOrderModel.MessageTag, oOrderModel))
                {
                    // Runs only after the order has been parked in dummy memory under its tag.
                    eOrderRequest = this.ConvertBOWRequestMessage(oOrderModel);
                }
                else
                    ShowMaximumOrderTosend();
            }
            catch (Exception exp)
            {
                ExceptionUtility.LogError(exp, -1, Constants.Auto);
            }

            return eOrderRequest;
        }
        /// <summary>

        /// Convert
        /// </summary>
        private BOWOrderRequest ConvertBOWRequestMessage(OrderModel oOrderModel)
        {
            // Returns null for a null model; otherwise it returns a filled request and, as a side
            // effect, writes a sent-order log entry.
            if (oOrderModel == null)
                return null;

            BOWOrderRequest order = null;
            order = new BOWOrderRequest();
            order.ScripCode = oOrderModel.ScripCode;
            // Scrip details come from the Zalvitro BOW scrip dictionary first, then from the NSE
            // equity master for ZALVITRO, which supplies ScripIdNse as the id. When neither holds
            // the scrip code, InternalToken, Instrname and ScripId keep their defaults.
            if (MasterSharedMemory.objZalvitroBowScripDetails != null && MasterSharedMemory.objZalvitroBowScripDetails.Count() > 0
                && MasterSharedMemory.objZalvitroBowScripDetails.ContainsKey(oOrderModel.ScripCode))
            {
                order.InternalToken = MasterSharedMemory.objZalvitroBowScripDetails[oOrderModel.ScripCode].InternalToken;
                order.Instrname = MasterSharedMemory.objZalvitroBowScripDetails[oOrderModel.ScripCode].ScripName;
                order.ScripId = MasterSharedMemory.objZalvitroBowScripDetails[oOrderModel.ScripCode].ScripId;
            }
            else if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null && MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Count() > 0
                && MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.ContainsKey(oOrderModel.ScripCode))
            {
                order.InternalToken = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO[oOrderModel.ScripCode].InternalToken;
                order.Instrname = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO[oOrderModel.ScripCode].ScripName;
                order.ScripId = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO[oOrderModel.ScripCode].ScripIdNse;
            }
            //Precision is not applied for Qty, RevealQty and totQty
            order.Qty = oOrderModel.OriginalQty;
            // TotQty is sent as the pending quantity, while Qty carries the original quantity.
            order.RevealQty = oOrderModel.RevealQty;
            order.TotQty = oOrderModel.PendingQuantity;
            // Price and TriggerPrice are copied as stored values; only the log text below scales
            // the price by the scrip precision.
            order.Price = oOrderModel.Price;
            
            order.TriggerPrice = oOrderModel.TriggerPrice;

            // An empty id would make Convert.ToInt64 throw FormatException, so empty ids and all
            // amends are sent as ModOrderId. The value is also written back into the model.
            if (string.IsNullOrEmpty(oOrderModel.OrderId) || oOrderModel.OrderAction == Constants.AmendOrder)
                oOrderModel.OrderId = Constants.ModOrderId;

            order.OrderId = System.Convert.ToInt64(oOrderModel.OrderId);
            // LocationId comes from the session, not from the order. A non-numeric value throws
            // here; this method has no catch, so ConvertBOWRequest logs the exception and returns
            // null.
            order.LocationId = System.Convert.ToInt64(App.GETInstance.SenderLocationId);
            order.Segment = System.Convert.ToInt16(oOrderModel.SegmentFlag);
            order.ClientId = oOrderModel.ClientId;
            // BOW_USId stays 0 for the TESTONE_CONST client, or when no BOW client master entry
            // has a LoginId equal to the order's ClientId. On the first match, USID and
            // FullLoginId replace the short client id, after a linear scan over the dictionary.
            order.BOW_USId = 0;
            if (oOrderModel.ClientId != Constants.TESTONE_CONST)
            {
                if (MasterSharedMemory.objBOWClientMasterDictBase != null && MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
                {
                    foreach (var item in MasterSharedMemory.objBOWClientMasterDictBase)
                    {
                        if (oOrderModel.ClientId == item.Value.LoginId)
                        {
                            order.BOW_USId = item.Value.USID;
                            order.ClientId = item.Value.FullLoginId;
                            break;
                        }
                    }
                }
            }
            order.CPcode = oOrderModel.ParticipantCode;
            order.AUDCode = oOrderModel.OrderAction;
            order.BuyOrSell = oOrderModel.BuySellIndicator;
            order.OrdType = oOrderModel.OrderType;
            // Enum.Parse needs ClientType and OrderRetentionStatus to be names or numbers of
            // AccountType and RetType. An unknown value throws ArgumentException, which ends the
            // conversion and is logged by ConvertBOWRequest.
            order.CAClass = System.Convert.ToInt16((int)Enum.Parse(typeof(AccountType), oOrderModel.ClientType));
            order.MktProtection = System.Convert.ToInt16(oOrderModel.ProtectionPercentage);
            order.Retention = System.Convert.ToInt16((int)Enum.Parse(typeof(RetType), oOrderModel.OrderRetentionStatus));
            order.MessageTag = oOrderModel.MessageTag;
            order.SeriesGrpName = oOrderModel.Group;
            order.FillerB1 = 0;

            // Builds the NOR-category log message that records the order as sent from the BOW
            // terminal; it is written at the end of the method.
            CommonMessagingWindowModel oTimeMessage = new CommonMessagingWindowModel();
            oTimeMessage.Time = DateTime.Now.ToString(Constants.TimingFormat);
            oTimeMessage.MessageType = (int)OrderLogs.NorOrderMessage;
            oTimeMessage.CollatedCat = Constants.NOR;
            oTimeMessage.Category = Constants.NORMAL;

            string strScripName = CommonFunctions.GetScripId(oOrderModel.ScripCode, Constants.SCRIPID);
            string szPrice = string.Empty;
            string szOrderAction = string.Empty;
            // When BowProcessor.BowReqStatus is false, the order is passed to UpdateBowCallDll
            // with BowARSReject, and the request is still built and returned afterwards.
            if (!BowProcessor.BowReqStatus)
            {
                TaskMediator.UpdateBowCallDll(oOrderModel, Constants.BowARSReject);
            }
            // MTL orders show ForMarket instead of a price. Other prices are converted to int and
            // divided by 10 to the power of the scrip precision: for example, 123450 with
            // precision 2 gives 1234.5, which StringFormatPrecision then formats. The scrip must
            // be in objScripMasterDictAll, or the indexer throws.
            if (oOrderModel.OrderType == Constants.MTL)
            {
                szPrice = Constants.ForMarket;
            }
            else
            {
                int szPrecision = MasterSharedMemory.objScripMasterDictAll[oOrderModel.ScripCode].Precision;
                szPrice = String.Format(Constants.StringFormatPrecision, System.Convert.ToInt32(oOrderModel.Price) / (Math.Pow(10, szPrecision))).ToString();
            }

            // The amend text uses ModOrderAction and leaves out the order id, while new orders add
            // the order id after a second ClientOrderId label. szOrderAction stays empty when
            // OrderAction is neither BuyOrder nor SellOrder.
            if (oOrderModel.OrderAction == Constants.AmendOrder)
            {
                szOrderAction = Constants.ModOrderAction;
                oTimeMessage.Message = strScripName + Constants.STRQty +  oOrderModel.PendingQuantity.ToString() + Constants.STRAt + szPrice + Constants.ClientOrderId + oOrderModel.ClientId + Constants.OrderStatusSent + szOrderAction + Constants.FormBOWTerminal;

            }
            else
            {
                if (oOrderModel.OrderAction == Constants.BuyOrder)
                    szOrderAction = Constants.OrderStatusBUY;
                else if(oOrderModel.OrderAction == Constants.SellOrder)
                    szOrderAction = Constants.OrderStatusSELL;

                oTimeMessage.Message = strScripName + Constants.STRQty + oOrderModel.PendingQuantity.ToString() + Constants.STRAt + szPrice + Constants.ClientOrderId + oOrderModel.ClientId + Constants.ClientOrderId + order.OrderId.ToString()
                    + Constants.OrderStatusSent + szOrderAction + Constants.FormBOWTerminal;

            }
            // The log entry is written during conversion, before the caller receives the request.
            MainWindowVM.WriteLogFiles((int)EventsListener.BowMsg, null, oTimeMessage, null);

            return order;

        }
        /// <summary>

        /// Process response for an order.

        /// </summary>

        /// <param name="oOrderReply">The o order reply.</param>

        public void ProcessOrderResponse(EorderBaseReply oOrderReply)

        {
            // All work is inside the try: failures are logged, and the finally block still clears
            // the reply's dummy entry.
            try
            {

                if (oOrderReply != null)
                {
                    string strDictKey = string.Empty;
                    // It stays an empty model only for an odd-lot reply whose OddLotBuySell
                    // matches neither modification constant. In that case only the shared steps
                    // after the branches run, with an empty strDictKey.
                    OrderModel objOrder = new OrderModel();
                    // Odd-lot replies are cast to the buy or sell odd-lot reply type chosen by
                    // MemoryManager.OddLotBuySell. A reply of the other type makes the cast throw,
                    // and the catch logs it.
                    if (MemoryManager.isOddLotOrder)
                    {
                        if (MemoryManager.OddLotBuySell == Constants.BuyModification)
                        {
                            // Reply codes 0, -784 and -265 count as accepted. Such an order is
                            // stored in OrderDictionary under its ScripCode and OrderId, with
                            // OrderAction taken from OddLotAUDCode, and only a ReplyCode equal to
                            // Constants.Success sends the exists-in-book notice. Any other code
                            // takes the Deleted path.
                            if (new[] { 0, -784, -265 }.Any(a => a == ((EAddOddBuyOrderReply)oOrderReply).ReplyCode))
                            {
                                objOrder = CreateOrderObjectOnSuccess(oOrderReply);
                                strDictKey = string.Format(Constants.OrderDictKeyFormat, objOrder.ScripCode, objOrder.OrderId);
                                objOrder.OrderAction = MemoryManager.OddLotAUDCode;
                                if (objOrder.ReplyCode == Constants.Success)
                                {
                                    objOrder.InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                                    if (objOrder.IsOCOOrder)
                                        TaskMediator.OrderDummyMemory(objOrder, Constants.STR_OCO_OrderExistInBook);
                                    else
                                        TaskMediator.OrderDummyMemory(objOrder, Constants.STR_OrderExistInBook);
                                }
                                // AddOrUpdate replaces any earlier entry for the same key with
                                // this reply's object.
                                MemoryManager.OrderDictionary.AddOrUpdate(strDictKey, objOrder, (key, newValue) => objOrder);
                            }
                            else
                            {
                                // A rejected odd-lot order is marked Deleted and its batch rows
                                // are updated. For a batch order that is not a retry, the dummy
                                // entry is removed at once. The reply text is shown on the ATP
                                // popup when that window is open.
                                objOrder = CreateOrderObjectOnSuccess(oOrderReply);
                                objOrder.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();

                                if (objOrder.IsBatchOrder)
                                    PopulateBatchOrderOnResponse(objOrder);
                                if (objOrder.IsBatchOrder && !objOrder.IsBatchOrderRetry)
                                    RemoveFromDummyOrderMemory(objOrder.MessageTag);
                                CommonFunctions.ScreenUpdate(() =>
                                {
                                if (objOrder.ScreenId == (int)Global.ScreenId.ATP_WindowId)
                                {
                                    if (ATP_PopupVM.thisATP_Window != null)
                                    {
                                        ATP_PopupVM.GetInstance.ErrorMsg = objOrder.ReplyText;
                                        ATP_PopupVM.GetInstance.DisplayMsgOnATP(true);
                                    }
                                }
                                });
                                TaskMediator.OrderDummyMemory(objOrder, objOrder.ReplyText);
                            }
                        }
                        else if (MemoryManager.OddLotBuySell == Constants.SellModification)
                        {
                            if (new[] { 0, -784, -265 }.Any(a => a == ((EAddOddSellOrderReply)oOrderReply).ReplyCode))
                            {
                                objOrder = CreateOrderObjectOnSuccess(oOrderReply);
                                strDictKey = string.Format(Constants.OrderDictKeyFormat, objOrder.ScripCode, objOrder.OrderId);
                                objOrder.OrderAction = MemoryManager.OddLotAUDCode;
                                // Only the sell path copies the dictionary key into OrderKey; the
                                // buy path leaves OrderKey as CreateOrderObjectOnSuccess built it.
                                objOrder.OrderKey = strDictKey;
                                if (objOrder.ReplyCode == Constants.Success)
                                {
                                    objOrder.InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                                    if (objOrder.IsOCOOrder)
                                        TaskMediator.OrderDummyMemory(objOrder, Constants.STR_OCO_OrderExistInBook);
                                    else
                                        TaskMediator.OrderDummyMemory(objOrder, Constants.STR_OrderExistInBook);
                                }
                                MemoryManager.OrderDictionary.AddOrUpdate(strDictKey, objOrder, (key, newValue) => objOrder);
                            }
                            else
                            {
                                objOrder = CreateOrderObjectOnSuccess(oOrderReply);
                                objOrder.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();
                                if (objOrder.IsBatchOrder)
                                    PopulateBatchOrderOnResponse(objOrder);
                                if (objOrder.IsBatchOrder && !objOrder.IsBatchOrderRetry)
                                    RemoveFromDummyOrderMemory(objOrder.MessageTag);
                                CommonFunctions.ScreenUpdate(() =>
                                {
                                if (objOrder.ScreenId == (int)Global.ScreenId.ATP_WindowId)
                                {
                                    if (ATP_PopupVM.thisATP_Window != null)
                                    {
                                        ATP_PopupVM.GetInstance.ErrorMsg = objOrder.ReplyText;
                                        ATP_PopupVM.GetInstance.DisplayMsgOnATP(true);
                                    }
                                }
                                });
                                TaskMediator.OrderDummyMemory(objOrder, objOrder.ReplyText);
                            }
                        }
                    }
                    else
                    if (new[] { 0, -784, -265 }.Any(a => a == ((EOrderReply)oOrderReply).ReplyCode))
                    {
                        objOrder = CreateOrderObjectOnSuccess(oOrderReply);

                        // For a BOW order with no ActionBy, the logged-in BOW user id fills it,
                        // upper-cased and cut at the first hyphen; for example, ab-12 gives AB.
                        CommonFunctions.ScreenUpdate(() =>
                        {
                        if(objOrder.IsBOWOrder && string.IsNullOrEmpty(objOrder.ActionBy))
                        {
                            if(LoginScreenVM.GETInstanceLogin.BOWUserID.Contains('-'))
                            {
                                objOrder.ActionBy = LoginScreenVM.GETInstanceLogin.BOWUserID.Split('-')[0].ToUpper();
                            }
                            else
                            {
                                objOrder.ActionBy = LoginScreenVM.GETInstanceLogin.BOWUserID.ToUpper();
                            }
                        }
                        });

                        // An amend reply whose key is already in OrderDictionary shows the
                        // order-exists warning and then asks MainWindowVM to exit the application.
                        strDictKey = string.Format(Constants.OrderDictKeyFormat, objOrder.ScripCode, objOrder.OrderId);
                        if (MemoryManager.OrderDictionary.ContainsKey(strDictKey) && objOrder.OrderAction == Constants.AmendOrder)
                        {
                            ShowOrderExistMessage();
                            CommonFunctions.ScreenUpdate(() => MainWindowVM.ExitApplication());
                        }

                        // The SLMarket, SLLimit and OCO limit buttons on order entry are
                        // re-enabled on every regular reply, whether accepted or rejected.
                        CommonFunctions.ScreenUpdate(() =>
                        {
                        OrderEntryVM.GetInstance.SLMarketbtnEnability = true;//TASK18012017
                        OrderEntryVM.GetInstance.SLLimitbtnEnability = true;//TASK18012017
                        OrderEntryVM.GetInstance.btnOCOLimitEnability = true;//TASK18012017
                        });
                        // On success, MTL_PROT_LMT orders get StopExist and all others get Exits.
                        // The notice text is chosen in this order: OCO, then MO, then the plain
                        // exists-in-book text.
                        if (objOrder.ReplyCode == Constants.Success)
                        {
                            if (objOrder.OrderType == Constants.MTL_PROT_LMT)
                            {
                                objOrder.InternalOrderStatus = OrderExecutionStatus.StopExist.ToString();
                            }
                            else
                            {
                                objOrder.InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                            }
                            if (objOrder.IsBatchOrder)
                                PopulateBatchOrderOnResponse(objOrder);
                            if (objOrder.IsOCOOrder)
                                TaskMediator.OrderDummyMemory(objOrder, Constants.STR_OCO_OrderExistInBook);
                            else if (objOrder.OrderType == Constants.MO)
                                TaskMediator.OrderDummyMemory(objOrder, Constants.STR_SLO_OrderExistInBook);
                            else
                                TaskMediator.OrderDummyMemory(objOrder, Constants.STR_OrderExistInBook);
                        }
                        else if (objOrder.ReplyCode == -784)
                        {
                            // For reply code -784, the status is set as on success, but the notice
                            // carries the reply text instead of an exists-in-book message.
                            if (objOrder.OrderType == Constants.MTL_PROT_LMT)
                            {
                                objOrder.InternalOrderStatus = OrderExecutionStatus.StopExist.ToString();
                            }
                            else
                            {
                                objOrder.InternalOrderStatus = OrderExecutionStatus.Exits.ToString();
                            }
                            if (objOrder.IsBatchOrder)
                                PopulateBatchOrderOnResponse(objOrder);

                            objOrder.IsRRMOrder = true; //Should not display MW on reject message -- retry order already popping up the MW
                            TaskMediator.OrderDummyMemory(objOrder, objOrder.ReplyText);
                        }
                        else if (objOrder.ReplyCode == -265)
                        {
                            // Code -265 marks the order Deleted, yet it is still stored in
                            // OrderDictionary below, with the STR_CtclParkOrderInMemory notice.
                            objOrder.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();

                            TaskMediator.OrderDummyMemory(objOrder, Constants.STR_CtclParkOrderInMemory);
                        }
                        // Every accepted regular reply records its OrderId against PartialMsgTag
                        // in the sliced order memory, and is then stored in OrderDictionary,
                        // replacing any entry with the same key.
                        CommonFunctions.UpdateSlicedOrderIDMemory(objOrder.OrderId, objOrder.PartialMsgTag, objOrder.ScripCode.ToString());
                        MemoryManager.OrderDictionary.AddOrUpdate(strDictKey, objOrder, (key, newValue) => objOrder);
                    }
                    else
                    {
                        // A rejected regular reply gets the same Deleted handling as an odd-lot
                        // reject, but without the ATP popup.
                        CommonFunctions.ScreenUpdate(() =>
                        {
                        OrderEntryVM.GetInstance.SLMarketbtnEnability = true;//TASK18012017
                        OrderEntryVM.GetInstance.SLLimitbtnEnability = true;//TASK18012017
                        OrderEntryVM.GetInstance.btnOCOLimitEnability = true;//TASK18012017
                        });
                        objOrder = CreateOrderObjectOnSuccess(oOrderReply);
                        objOrder.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();
                        if (objOrder.IsBatchOrder)
                            PopulateBatchOrderOnResponse(objOrder);

                        if (objOrder.IsBatchOrder && !objOrder.IsBatchOrderRetry)
                            RemoveFromDummyOrderMemory(objOrder.MessageTag);
                        TaskMediator.OrderDummyMemory(objOrder, objOrder.ReplyText);
                    }

                    // Every batch reply, accepted or not, updates the request/reply mapping for
                    // MemoryManager.StaticSlot.
                    if (objOrder.IsBatchOrder)
                    {
                        MemoryManager.UpdateRequestReplyMappingMemory(MemoryManager.StaticSlot,true,false);
                    }
                    

                    // TakeActionOnReplyCode runs only when the rebuilt order has an OrderAction.
                    // When LoggingOrder is YES, timing is also logged under the order key and
                    // type.
                    if (objOrder.OrderAction != null)
                    {
                        TakeActionOnReplyCode(objOrder);
                        if (MemoryManager.LoggingOrder == Constants.YES)
                        {
                            StopwatchUtility.LogMessage(objOrder.OrderKey + Constants.UNDERSCORE + objOrder.OrderType);
                        }
                    }


                    // Releases whatever waits on MainWindowVM.TimeBasedSlicingAutoResetEvent, once
                    // for each reply that comes from the time-based slicing screen.
                    if (objOrder.ScreenId == (int)Global.ScreenId.TimeBasedSlicing_WindowId)
                    {
                        CommonFunctions.ScreenUpdate(() => MainWindowVM.TimeBasedSlicingAutoResetEvent.Set());
                    }

                    // Parked online trades are checked only when a key was built, which happens
                    // only on accepted replies; reject paths leave strDictKey empty.
                    if (MemoryManager.OnlineTradesParkMemory.Count > 0 && !string.IsNullOrEmpty(strDictKey))
                    {
                        CheckOnlineParkedTradesMemoryWithOrders(strDictKey);
                    }

                    CommonFunctions.ScreenUpdate(() =>
                    {
                    // When the batch was stopped, the batch screen controls and flags are reset,
                    // and a live auto-submit background thread is aborted.
                    if (objOrder.IsBatchOrder)
                    {
                        if (BatchOrderVM.BatchStopped)
                        {
                            BatchOrderVM.GetInstance.EnableDisableBatchOrderButtons(true);
                            BatchOrderVM.GetInstance.RemoveCommonFunction();
                            BatchOrderVM.GetInstance.SetSelectAllContent();
                            BatchOrderVM.GetInstance.BatchOrderTotalBuySellDisplay();
                            BatchOrderVM.GetInstance.CountDisplay();
                            BatchOrderVM.GetInstance.EnableMainStackButtons(false, true);
                            BatchOrderVM.GetInstance.EnableDisableModButtons(true);
                            BatchOrderVM.GetInstance.isFastEntryEnabled = true;
                            BatchOrderVM.GetInstance.isBulkPriceCheckEnable = true;
                            BatchOrderVM.GetInstance.IsBulkPriceChkd = false;
                            BatchOrderVM.GetInstance.IsAutoSubmitChecked = false;
                            BatchOrderVM.GetInstance.IsAutoSubmitCheckEnable = true;
                            BatchOrderVM.GetInstance.isbatchInProcess = false;
                            if (BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread != null && BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread.IsAlive)
                                BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread.Abort();
                        }
                    }
                    });
                    // The normal response log entry, and for BOW orders the CSV record, are
                    // written for each reply that reaches this point without an exception.
                    CommonFunctions.ScreenUpdate(() => MainWindowVM.WriteLogFiles((int)EventsListener.NORMAL_RESPONSE_MESSAGE, null, null, objOrder));
                    if (objOrder.IsBOWOrder)
                    {
                        INSTAuthenticationProcessor.WriteBOWOrderinCSV(objOrder);
                    }
                }
            }
            catch (Exception exp)
            {
                ExceptionUtility.LogError(exp, -1, Constants.Auto);
            }
            finally
            {
                // Runs even after an exception, so the dummy entry for the reply's tag is removed
                // for every non-null reply.
                if (oOrderReply != null)
                    RemoveFromDummyOrderMemory(oOrderReply.MessageTag);
            }
        }

        // The message boxes (WPF) are methods of their own, so that the callers load where the
        // screens can't.
        private static void ShowMaximumOrderTosend()
        {
            // Shown when AddInDummyOrderMemory refuses the order, after which both request methods
            // return null.
            MessageBox.Show(Constants.MaximumOrderTosend);
        }

        private static void ShowOrderExistMessage()
        {
            // Shown on a duplicate amend reply, just before the application is asked to exit.
            MessageBox.Show(Constants.OrderExistMessage, Constants.Warning, MessageBoxButton.OK, MessageBoxImage.Error);
        }
    } 
}
