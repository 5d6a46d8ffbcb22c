/*
 * Holds a log-off reply code and two zero-filled 300-byte buffers for error and status text.
 */
namespace BroadcastReceiver
{
    public unsafe class BowLogOffReply
    {
        private int replyCode;
        public int ReplyCode
        {
            get { return replyCode; }
            set { replyCode = value; }
        }

        public byte[] ErrorMsg = new byte[300];

        public byte[] StatusMsg = new byte[300];
    }
}
