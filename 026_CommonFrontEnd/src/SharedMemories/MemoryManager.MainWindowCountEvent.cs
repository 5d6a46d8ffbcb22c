using System;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// Raised by SetTradeCount with the number of trades held; the personal download progress
        /// window shows it.
        /// </summary>
        public static event Action<long> UpdateMainWindowCount;
    }
}
