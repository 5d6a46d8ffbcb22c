using System.Collections.Generic;
using System.Linq;
using BroadcastMaster;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM
    {
        /// <summary>The broadcast segments (-1: the common port) whose session changes the main window follows.</summary>
        public static HashSet<int> SessionSegments { get; } = new HashSet<int>();

        /// <summary>The broadcast segments (-1: the common port) whose news the main window follows.</summary>
        public static HashSet<int> NewsSegments { get; } = new HashSet<int>();

        /// <summary>Follows the session changes that the segment's broadcast carries.</summary>
        public static void SubscribeSession(int segment)
        {
            lock (SessionSegments)
                SessionSegments.Add(segment);
        }

        /// <summary>Follows the news that the segment's broadcast carries.</summary>
        public static void SubscribeNews(int segment)
        {
            lock (NewsSegments)
                NewsSegments.Add(segment);
        }

        /// <summary>
        /// Hands the indices received so far to the indices handlers, as an index tick does.
        /// </summary>
        internal static void ShowCurrentIndices()
        {
            foreach (BroadcastReceiver.IdicesDetailsMain index in BroadcastMasterMemory.objIndicesDict.Values.ToList())
                UpdateIndices(index);
        }
    }
}
