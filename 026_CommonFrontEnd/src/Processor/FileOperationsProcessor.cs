using System.Collections.Concurrent;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// The auction file operations' state: the auctions (by scrip code) whose details have been
    /// brought up to date in this session; cleared when the auction side's orders are cleared.
    /// </summary>
    public static class FileOperationsProcessor
    {
        public static ConcurrentDictionary<long, bool> isAuctionDetailsUpdated = new ConcurrentDictionary<long, bool>();
    }
}
