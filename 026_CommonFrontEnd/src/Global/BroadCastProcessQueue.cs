using System;
using BroadcastReceiver;
using CommonFrontEnd.ViewModel.Touchline;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// Hands the price broadcasts that the main window's update loop takes from the subscribe
    /// queue on to the windows that follow prices: those that subscribe to
    /// objBroadCastProcessEvent, and the open market watch.
    /// </summary>
    public class BroadCastProcessQueue
    {
        private static readonly BroadCastProcessQueue instance = new BroadCastProcessQueue();

        /// <summary>The windows that follow prices subscribe their broadcast handlers here.</summary>
        public static Action<ScripDetails> objBroadCastProcessEvent;

        public static BroadCastProcessQueue GetInstance => instance;

        /// <summary>
        /// Updates the open market watch's rows of the scrip: those of its touchline list and
        /// those it holds outside it.
        /// </summary>
        public void objBroadCastProcessQueue_OnBroadCastRecieved(ScripDetails scripDetails)
        {
            MarketWatchVM marketWatch = MarketWatchVM.objVM;
            if (marketWatch == null || scripDetails == null)
                return;
            marketWatch.objBroadCastProcessor_OnBroadCastRecievedNew(scripDetails);
            marketWatch.objBroadCastProcessor_OnBroadCastRecievedNew_Excel(scripDetails);
        }
    }

    /// <summary>
    /// Hands the price broadcasts on to the auction screens that follow prices, when no window
    /// follows them through BroadCastProcessQueue.
    /// </summary>
    public static class BroadCastProcessAuction
    {
        public static Action<ScripDetails> BroadCastProcessAuctionEvent;
    }
}
