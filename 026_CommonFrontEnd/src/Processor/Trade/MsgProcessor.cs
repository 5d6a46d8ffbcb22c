using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.Processor.Trade
{
    /// <summary>
    /// Hands a trade reply or trade message of the gateway to its processor.
    /// </summary>
    public class MsgProcessor
    {
        IResponseProcessor _ResponseProcessor;
        public MsgProcessor(IResponseProcessor responseProcessor) => _ResponseProcessor = responseProcessor;
        public void ProcessMessage(EBaseTradeReply oEBaseTradeReply) => _ResponseProcessor.ProcessResponse(oEBaseTradeReply);
    }
}
