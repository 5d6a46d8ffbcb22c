/*
 * Passes each trade reply straight to the response processor given at construction, without
 * changing or filtering it.
 */
namespace InfomaxConnection
{
    internal class InfomaxWorker
    {
        /// <summary>
        /// Set only by the constructor, so all replies reach one processor.
        /// </summary>
        private CommonFrontEnd.Processor.Trade.IResponseProcessor responseProcessor;
        public InfomaxWorker(CommonFrontEnd.Processor.Trade.IResponseProcessor processor)
        {
            responseProcessor = processor;
        }

        public void ProcessTradeReply(CommonFrontEnd.Model.ETIMessageStructure.EBaseTradeReply reply)
        {
            responseProcessor.ProcessResponse(reply);
        }
    }
}
