/*
 * Holds a single login identifier string, which starts as null. Its backing field is hidden from
 * the debugger so that only USLoginId appears.
 */
using System.Diagnostics;
using System.Net.Sockets;

namespace BroadcastReceiver
{
    public class BowListMarginPositionRequest
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string uSLoginId;
        public string USLoginId
        {
            get { return uSLoginId; }
            set { uSLoginId = value; }
        }
    }
}
