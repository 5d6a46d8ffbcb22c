/*
 * Holds a reply made of seven 20-byte numeric-text buffers, a 300-byte message buffer and an
 * integer code. The arrays are allocated once at construction and exposed as public fields.
 * Callers can fill them in place or replace them with arrays of any length, including null.
 */
using System.Diagnostics;

namespace BroadcastReceiver
{
    public class BowListMarginPositionReply
    {
        public byte[] CashDeposit = new byte[20];
        public byte[] AdditionalDeposit = new byte[20];
        public byte[] PLMargin = new byte[20];
        public byte[] MTMMargin = new byte[20];
        public byte[] EquitySales = new byte[20];
        public byte[] DepositUsed = new byte[20];
        public byte[] DepositRemaining = new byte[20];
        public byte[] ReplyMsg = new byte[300];

        /// <summary>
        /// Hides the backing field from the debugger's variable view so that only the ReplyCode
        /// property is shown.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int replyCode;
        public int ReplyCode
        {
            get { return replyCode; }
            set { replyCode = value; }
        }
    }
}
