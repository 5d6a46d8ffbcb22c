using System.Threading;

namespace CommonFrontEnd
{
    /// <summary>
    /// The events that the password windows signal when they close on a logged-in institution
    /// terminal that has an authentication response pending.
    /// </summary>
    public static class ResetEvents
    {
        public static ManualResetEvent AcceptTraderManualEvent = new ManualResetEvent(false);
    }
}
