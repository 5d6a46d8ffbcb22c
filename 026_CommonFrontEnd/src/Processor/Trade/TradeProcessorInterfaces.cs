using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.Processor.Trade
{
    /// <summary>
    /// Turns a trade request of the screens into the gateway message.
    /// </summary>
    public interface IRequestProcessor
    {
        EBaseTradeRequest Convert(BaseTradeRequest oBaseTradeRequest);
    }

    /// <summary>
    /// Handles a trade reply or trade message of the gateway.
    /// </summary>
    public interface IResponseProcessor
    {
        void ProcessResponse(EBaseTradeReply oEBaseTraderTradeReply);
    }
}
