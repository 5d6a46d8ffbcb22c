/*
 * Passes each auction connection reply straight to the AuctionProcessor given at construction,
 * adding no logic of its own.
 */
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor.Auction;

namespace CommonFrontEnd.Processor.Auction
{
    public class AuctionLoginResponseProcessor
    {
        AuctionProcessor _AuctionProcessor;
        public AuctionLoginResponseProcessor(AuctionProcessor Processor)
        {
            _AuctionProcessor = Processor;
        }
        /// <summary>
        /// The reply goes through unchanged, including null.
        /// </summary>
        public void AuctionProcessResponse(EAUCTIONCONNREPLY oEBaseReply) => _AuctionProcessor.AuctionLoginResponse(oEBaseReply);
    }
}
