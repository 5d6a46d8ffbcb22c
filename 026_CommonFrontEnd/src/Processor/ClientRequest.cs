using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// Sends a request through the processor it is built with: the processor converts the screen's
    /// request into its message, which goes to the order gateway (SenderController). The screens
    /// name this under several names (RWException, ProcessContext, ExecuteMessageBroker,
    /// TradeRequestProcessor, MsgProcessor, 싎) and call its send in several forms.
    /// </summary>
    public class ClientRequest
    {
        private readonly IRequestProcessor requestProcessor;
        private readonly Order.IRequestProcessor queryProcessor;
        private readonly Order.IOddLotRequestProcessor oddLotProcessor;
        private readonly Trade.IRequestProcessor tradeProcessor;
        private readonly Trade.IResponseProcessor tradeResponseProcessor;

        public ClientRequest(IRequestProcessor processor) { requestProcessor = processor; }

        public ClientRequest(Order.MemberQuery processor)
        {
            queryProcessor = processor;
            oddLotProcessor = processor;
        }

        public ClientRequest(Order.IRequestProcessor processor) { queryProcessor = processor; }

        public ClientRequest(Trade.IRequestProcessor processor)
        {
            tradeProcessor = processor;
            tradeResponseProcessor = processor as Trade.IResponseProcessor;
        }

        public ClientRequest(Trade.BaseTradeProcessor processor) { tradeResponseProcessor = processor as Trade.IResponseProcessor; }

        public int SendRequest(BaseRequest request) => SenderController.GetInstance.CheckAvailableMemory(requestProcessor.Convert(request));

        public int ProcessRequest(BaseRequest request) => SendRequest(request);

        public int ProcessImplication(BaseRequest request) => SendRequest(request);

        public int 슥(BaseRequest request) => SendRequest(request);

        public int SendRequest(BaseMemberQuery request) => SenderController.GetInstance.CheckAvailableMemory(queryProcessor.Convert(request));

        public int MemberQueryBroker(BaseMemberQuery request) => SenderController.GetInstance.CheckAvailableMemory(oddLotProcessor.ConvertOddLot(request));

        /// <summary>A trade request; the message number tells the reply which request it answers.</summary>
        public int ProcessRequest(BaseTradeRequest request, int messageType = 0)
        {
            SharedMemories.SIngletonClass.GETInstance.RequestedMessage = messageType;
            return SenderController.GetInstance.CheckAvailableMemory(tradeProcessor.Convert(request));
        }

        /// <summary>Hands a trade message received to the processor.</summary>
        public void ProcessMessage(EBaseTradeReply message) => tradeResponseProcessor.ProcessResponse(message);
    }
}

namespace CommonFrontEnd.Utility
{
    /// <summary>The market information query sender (Processor.ClientRequest) under its query name.</summary>
    public class MemberQuery : Processor.ClientRequest
    {
        public MemberQuery(Processor.Order.MemberQuery processor) : base(processor) { }
    }
}
