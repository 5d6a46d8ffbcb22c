using System;

namespace CommonFrontEnd.ViewModel.WatchList
{
    /// <summary>
    /// The broadcast hand-off of the watch lists: the main window's broadcast loop passes the
    /// scrip code of each merged broadcast to whoever subscribes.
    /// </summary>
    public static class BroadCastFDProcesses
    {
        public static Action<long> BroadCastFDProcessesEvent;
    }
}
