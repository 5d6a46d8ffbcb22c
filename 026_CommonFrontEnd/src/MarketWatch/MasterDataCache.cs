/*
 * Keeps process-wide lookup tables keyed by integer code. Scrip details sit in a concurrent
 * dictionary, while index details and index data sit in ordinary dictionaries with no locking of
 * their own.
 */
using ScripDetails = BroadcastReceiver.ScripDetails;
using CommonFrontEnd.Model;
using System.Collections.Concurrent;
using System.Collections.Generic;

namespace MarketWatch
{
    internal static class MasterDataCache
    {
        public static ConcurrentDictionary<int, ScripDetails> ScripDetailsByCode = new ConcurrentDictionary<int, ScripDetails>();
        public static Dictionary<int, IdicesDetailsMain> IndicesDetailsByCode = new Dictionary<int, IdicesDetailsMain>();
        public static Dictionary<int, IndexData> IndexDataByCode = new Dictionary<int, IndexData>();
    }
}
