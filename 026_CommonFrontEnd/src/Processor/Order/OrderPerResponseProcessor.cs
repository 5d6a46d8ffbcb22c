using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Hands the replies of an order download to their processor.
    /// </summary>
    public class OrderPerResponseProcessor
    {
        IPersonalProcessor personalProcessor;
        public OrderPerResponseProcessor(IPersonalProcessor Processor) => personalProcessor = Processor;
        public void ProcessResponse(EorderBaseReply oEorderBaseReply) => personalProcessor.ProcessResponse(oEorderBaseReply);
    }
}
