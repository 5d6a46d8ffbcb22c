/*
 * Passes each auction response to the processor supplied at construction, adding no logic of its
 * own.
 */
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor.Order;
namespace CommonFrontEnd.Processor.Auction
{
   public class AuctionOrderPerResponseProcessor
    {
        IPersonalProcessorAuction auctionProcessor;
        /// <summary>
        /// The processor given here handles every later ProcessAuctionResponse call; the class
        /// never replaces it.
        /// </summary>
        public AuctionOrderPerResponseProcessor(IPersonalProcessorAuction Processor)
        {
            auctionProcessor = Processor;
        }
        public void ProcessAuctionResponse(EScripDetailUMS oEorderBaseReply)
        {
            auctionProcessor.ProcessResponse(oEorderBaseReply);
        }
    }
}
