using System.Threading;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The key lock of the institution login: the admin registration screen sets it when it
    /// closes, releasing a thread that waits for the registration to finish.
    /// </summary>
    public static class FEKeyLock
    {
        public static readonly AutoResetEvent keyLock = new AutoResetEvent(false);
    }
}
