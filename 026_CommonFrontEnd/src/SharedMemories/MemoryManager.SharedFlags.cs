using System;
using System.Collections.Concurrent;
using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The flags and look-ups that the main window reads from the memory manager.
    /// </summary>
    public static partial class MemoryManager
    {
        /// <summary>Set once the trades of the login's trade download are processed (IsProcessCompleted); the net position windows wait for it.</summary>
        public static bool _taskCompletionFlag => IsProcessCompleted;
        /// <summary>Asks the user to confirm the block limits before the market watch opens.</summary>
        public static bool IsConfirmBlockLimitsMW;
        /// <summary>Set when the other terminal's position menu was chosen.</summary>
        public static bool IsOtherTerminalPositionMenueClick;
        /// <summary>Whether the order gateway's socket is connected (AsynchronousClient.StartClient).</summary>
        public static bool isSocket3Connected => MarketWatch.Shared.SessionData.GETInstance.IsScocketConnected;
        /// <summary>Whether the trade stream is written to the settings file (0: no).</summary>
        public static int WriteTWSFlag;

        /// <summary>Whether the auction slot time allows trading: the main window's flag.</summary>
        public static bool IsAuctionTradeEnabled => MainWindowVM.AuctionTradeEnabled;

        /// <summary>The indices received from the broadcast, by index code.</summary>
        public static ConcurrentDictionary<int, IdicesDetailsMain> GetIndexDictionary => BroadcastMasterMemory.objIndicesDict;

        /// <summary>The message classes by name: the type cache.</summary>
        internal static ConcurrentDictionary<string, Type> MessageTypes => TypeCache;
    }
}
