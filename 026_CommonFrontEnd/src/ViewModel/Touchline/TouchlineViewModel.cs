using System;
using System.Linq;
using System.Windows.Threading;
using CommonFrontEnd.ViewModel.Touchline;
using ScripDetails = BroadcastReceiver.ScripDetails;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Brings the broadcasts kept in memory onto the open touchline: once a second every scrip of
    /// the rows in view gets its latest quote.
    /// </summary>
    public class TouchlineViewModel
    {
        private static TouchlineViewModel instance;

        public static TouchlineViewModel GetInstance => instance ?? (instance = new TouchlineViewModel());

        private DispatcherTimer timer;

        /// <summary>Starts the refresh, once; it runs on the thread that opens the touchline.</summary>
        public void InitTimer()
        {
            if (timer != null)
                return;
            timer = new DispatcherTimer { Interval = TimeSpan.FromSeconds(1) };
            timer.Tick += (sender, e) => RefreshTouchline();
            timer.Start();
        }

        private static void RefreshTouchline()
        {
            MarketWatchVM touchline = MarketWatchVM.objVM;
            if (touchline?.TouchLineList == null)
                return;
            int[] tokens = touchline.TouchLineList.SelectMany(row => new[] { row.ScripCode0, row.ScripCode1, row.ScripCode2 }).Where(code => code > 0).Distinct().ToArray();
            foreach (int token in tokens)
            {
                ScripDetails scripDetails = MainWindowVM.UpdateScripDataFromMemory(token);
                if (scripDetails != null)
                    touchline.objBroadCastProcessor_OnBroadCastRecievedNew(scripDetails);
            }
        }
    }
}
