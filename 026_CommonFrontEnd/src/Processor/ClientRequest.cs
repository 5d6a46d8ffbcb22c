using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// The request dispatcher (Business_Logic.RequestDispatcher) under the names and send calls
    /// the screens use for it (ClientRequest.SendRequest, ProcessContext.ProcessImplication).
    /// </summary>
    internal class ClientRequest : Business_Logic.RequestDispatcher
    {
        public ClientRequest(IRequestProcessor processor) : base(processor) { }

        public void SendRequest(BaseRequest request) => Dispatch(request);

        public void ProcessImplication(BaseRequest request) => Dispatch(request);
    }
}

namespace CommonFrontEnd.Processor.Trade
{
    /// <summary>Sends a trade request through its processor; the message number tells the reply which request it answers.</summary>
    public class TradeRequestProcessor
    {
        private readonly IRequestProcessor processor;

        public TradeRequestProcessor(IRequestProcessor processor) { this.processor = processor; }

        public int ProcessRequest(BaseTradeRequest request, int messageType = 0)
        {
            SharedMemories.SIngletonClass.GETInstance.RequestedMessage = messageType;
            return SenderController.GetInstance.CheckAvailableMemory(processor.Convert(request));
        }
    }
}

namespace CommonFrontEnd.Utility
{
    /// <summary>Sends a market information (member) query through its processor; the screens also call it ExecuteMessageBroker.</summary>
    public class MemberQuery
    {
        private readonly Processor.Order.MemberQuery processor;

        public MemberQuery(Processor.Order.MemberQuery processor) { this.processor = processor; }

        public int SendRequest(BaseMemberQuery request) => SenderController.GetInstance.CheckAvailableMemory(processor.Convert(request));

        public int MemberQueryBroker(BaseMemberQuery request) => SenderController.GetInstance.CheckAvailableMemory(processor.ConvertOddLot(request));
    }
}
