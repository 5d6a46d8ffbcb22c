namespace CommonFrontEnd.Processor.Order
{
    using Constants = CommonFrontEnd.Constants;
    using System;
    using System.Collections.Generic;
    using CommonFrontEnd.Common;
    using static CommonFrontEnd.Common.Enumerations;
    using static CommonFrontEnd.Common.Enumerations.Order;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.Model.Order;
    using CommonFrontEnd.Model.Trade;
    using CommonFrontEnd.Processor.Trade;
    using CommonFrontEnd.SharedMemories;

    /// <summary>
    /// Order memory work shared by the order processors: an order waits in
    /// MemoryManager.DummyOrderDictionary under the message tag it is sent with until the gateway's
    /// reply, which carries the same tag, brings its order number.
    /// </summary>
    public class OrderBaseProcessor
    {
        /// <summary>
        /// Tags are one more than the highest of the session (SIngletonClass.MaxMessageTag).
        /// </summary>
        public uint GetOrderMessageTag()
        {
            SIngletonClass.GETInstance.MaxMessageTag++;
            return System.Convert.ToUInt32(SIngletonClass.GETInstance.MaxMessageTag);
        }

        /// <summary>
        /// False when the tag is taken already or the order is null.
        /// </summary>
        public bool AddInDummyOrderMemory(long Key, OrderModel oOrderModel)
        {
            return oOrderModel != null && MemoryManager.DummyOrderDictionary.TryAdd(Key, oOrderModel);
        }

        public void RemoveFromDummyOrderMemory(uint MessageTag)
        {
            OrderModel oOrderModel;
            MemoryManager.DummyOrderDictionary.TryRemove(MessageTag, out oOrderModel);
        }

        /// <summary>
        /// The gateway's add, update or delete request (AUDCode is the order's action, A, U or D)
        /// for an order of the screens; prices are in paise as the model holds them.
        /// </summary>
        public EorderBaseRequest Convert(OrderModel oOrderModel)
        {
            long orderId, locationId;
            short protection;
            EOrderRequest request = new EOrderRequest();
            request.MessageTag = oOrderModel.MessageTag;
            request.ScripCode = System.Convert.ToInt32(oOrderModel.ScripCode);
            request.Qty = oOrderModel.OriginalQty;
            request.RevealQty = oOrderModel.RevealQty;
            request.Rate = System.Convert.ToInt32(oOrderModel.Price);
            request.TriggeredRate = System.Convert.ToInt32(oOrderModel.TriggerPrice);
            request.OrderId = long.TryParse(oOrderModel.OrderId, out orderId) ? orderId : 0;
            request.LocationId = long.TryParse(oOrderModel.SenderLocationID, out locationId) ? locationId : 0;
            request.ClientId = oOrderModel.ClientId;
            request.CPcode = oOrderModel.ParticipantCode;
            request.AUDCode = oOrderModel.OrderAction;
            request.BuyOrSell = oOrderModel.BuySellIndicator;
            request.OrdType = oOrderModel.OrderType;
            if (Enum.IsDefined(typeof(AccountType), oOrderModel.ClientType ?? string.Empty))
                request.CAClass = (short)(int)Enum.Parse(typeof(AccountType), oOrderModel.ClientType);
            if (short.TryParse(oOrderModel.ProtectionPercentage, out protection))
                request.MktProtection = protection;
            if (Enum.IsDefined(typeof(RetType), oOrderModel.OrderRetentionStatus ?? string.Empty))
                request.Retention = (short)(int)Enum.Parse(typeof(RetType), oOrderModel.OrderRetentionStatus);
            return request;
        }

        /// <summary>
        /// The order that was sent under the reply's tag, with the reply's code, text, order number
        /// (also its OrderId and key), quantities and time; an order sent elsewhere comes back as a
        /// new model holding the reply alone.
        /// </summary>
        public OrderModel CreateOrderObjectOnSuccess(EorderBaseReply oEorderBaseReply)
        {
            OrderModel oOrderModel;
            if (!MemoryManager.DummyOrderDictionary.TryGetValue(oEorderBaseReply.MessageTag, out oOrderModel))
                oOrderModel = new OrderModel { MessageTag = oEorderBaseReply.MessageTag };
            EOrderReply reply = oEorderBaseReply as EOrderReply;
            if (reply != null)
            {
                oOrderModel.ReplyCode = reply.ReplyCode;
                oOrderModel.ReplyText = reply.ReplyTxt;
                oOrderModel.OrderNumber = reply.TransactionId.ToString();
                oOrderModel.OrderId = oOrderModel.OrderNumber;
                oOrderModel.OrderAction = reply.AUDCode;
                oOrderModel.PendingQuantity = reply.PendingQty;
                oOrderModel.TradedQty = reply.TotalTradedQty;
                oOrderModel.CxlQty = reply.CancelledQty;
                oOrderModel.Yield = reply.Yield;
                oOrderModel.Day = reply.Day;
                oOrderModel.Month = reply.Month;
                oOrderModel.Year = reply.Year;
                oOrderModel.Hour = reply.Hour;
                oOrderModel.Minute = reply.Minute;
                oOrderModel.Second = reply.Second;
                oOrderModel.Msecond = reply.MilliSecond;
                oOrderModel.Time = string.Format("{0}:{1}:{2}", reply.Hour, reply.Minute, reply.Second);
            }
            oOrderModel.OrderKey = string.Format(Constants.OrderDictKeyFormat, oOrderModel.ScripCode, oOrderModel.OrderId);
            return oOrderModel;
        }

        /// <summary>
        /// The batch screen takes its orders' replies from OrderProcessor.OnOrderResponse, named
        /// for the screen that sent them.
        /// </summary>
        public void PopulateBatchOrderOnResponse(OrderModel oOrderModel)
        {
            OrderProcessor.OnOrderResponse?.Invoke(oOrderModel, oOrderModel.CurrentScreenId);
        }

        /// <summary>
        /// An accepted delete takes the order out of the book (Deleted); the books then get the
        /// order with its status, and the screen that sent it, unless a batch, gets its reply.
        /// </summary>
        public void TakeActionOnReplyCode(OrderModel oOrderModel)
        {
            if (oOrderModel.OrderAction == Modes.D.ToString() && oOrderModel.ReplyCode == Constants.Success)
                oOrderModel.InternalOrderStatus = OrderExecutionStatus.Deleted.ToString();
            OrderProcessor.OnOrderResponseReceived?.Invoke(oOrderModel, oOrderModel.InternalOrderStatus);
            if (!oOrderModel.IsBatchOrder)
                OrderProcessor.OnOrderResponse?.Invoke(oOrderModel, oOrderModel.CurrentScreenId);
        }

        /// <summary>
        /// Trades that came before their order's reply were parked under the order's key; they are
        /// applied now that the order is in the book.
        /// </summary>
        public void CheckOnlineParkedTradesMemoryWithOrders(string strDictKey)
        {
            List<object> parkedTrades;
            if (MemoryManager.OnlineTradesParkMemory.TryRemove(strDictKey, out parkedTrades))
            {
                TraderTradeProcessOnlineTrade tradeProcessor = new TraderTradeProcessOnlineTrade();
                foreach (object trade in parkedTrades)
                    tradeProcessor.ProcessOnlineTradeNew(trade as TradeUMS);
            }
        }
    }
}
