using System.Collections.Concurrent;
using BroadcastMaster;
using BroadcastReceiver;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>The index broadcasts by index code (the touchline's text export reads the main index's value).</summary>
        public static ConcurrentDictionary<int, IdicesDetailsMain> objDicIndices => BroadcastMasterMemory.objIndicesDict;
    }
}
