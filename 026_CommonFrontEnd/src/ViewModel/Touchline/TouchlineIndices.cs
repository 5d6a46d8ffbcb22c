using System.Collections.Generic;
using System.Linq;
using BroadcastMaster;
using BroadcastReceiver;

namespace CommonFrontEnd.ViewModel.Touchline
{
    /// <summary>
    /// The index broadcasts kept in memory, in index code order: the touchline's exports write the
    /// value of the selected one in their first line.
    /// </summary>
    internal static class indexModelVM
    {
        public static List<IdicesDetailsMain> IndexModelList => BroadcastMasterMemory.objIndicesDict.Values.OrderBy(index => index.IndexCode).ToList();
    }

    /// <summary>The index the touchline's exports show: the session's main index.</summary>
    internal class CpIndexViewModel
    {
        private static CpIndexViewModel instance;

        public static CpIndexViewModel GETInstance => instance ?? (instance = new CpIndexViewModel());

        /// <summary>The main index's place in indexModelVM.IndexModelList; the first index when it has no broadcast yet.</summary>
        public int SelectedIndexNo
        {
            get
            {
                int position = indexModelVM.IndexModelList.FindIndex(index => index.IndexCode == BroadcastData.GETInstance.ExchIDToken);
                return position < 0 ? 0 : position;
            }
        }
    }

    /// <summary>The broadcast the touchline's text export takes its index value from.</summary>
    internal class BroadcastData
    {
        private static BroadcastData instance;

        public static BroadcastData GETInstance => instance ?? (instance = new BroadcastData());

        /// <summary>The index code of the session's main index.</summary>
        public int ExchIDToken => global::MarketWatch.Shared.SessionData.GETInstance.SensexTokenNo;
    }

    /// <summary>
    /// The indicative (index) codes of the index broadcasts received, by the code they came
    /// under; the indices watch lists an index of the master once its broadcast has come. The
    /// front end receives one index broadcast, so the exchange's codes are the same ones.
    /// </summary>
    internal static class TempDataCache
    {
        public static Dictionary<int, int> _BCastIndicativeCode => BroadcastMasterMemory.objIndicesDict.ToDictionary(index => index.Key, index => index.Value.IndexCode);

        public static Dictionary<int, int> _BCastIndicativeExchCode => _BCastIndicativeCode;
    }

    /// <summary>The scrip the touchline works on besides the rows in view: the one selected on it.</summary>
    internal static class WorkerProcess
    {
        public static long TLMScripcode => MarketWatchVM.SelectedItem?.Scriptcode0 ?? 0;
    }
}
