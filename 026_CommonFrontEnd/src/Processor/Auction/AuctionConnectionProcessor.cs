using System;

namespace CommonFrontEnd.Processor.Auction
{
    /// <summary>
    /// The auction trades that the exchange's messages bring, each with its status, handed to the
    /// auction trade book.
    /// </summary>
    public static class AuctionConnectionProcessor
    {
        public static Action<object, string> AuctionUMSTradeMessage;
    }
}
