using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.Processor.Auction
{
    /// <summary>
    /// Handles the gateway's reply to the auction login.
    /// </summary>
    public interface AuctionProcessor
    {
        void AuctionLoginResponse(EAUCTIONCONNREPLY oEBaseReply);
    }
}
