/*
 * Holds a reply code with two 300-byte message buffers, allocated zero-filled per instance;
 * writers must stay within 300 bytes.
 */
namespace BroadcastReceiver
{
    public unsafe class BowAlertUMS
    {
        private int replyCode;
        public int ReplyCode
        {
            get
            {
                return replyCode;
            }
            set
            {
                replyCode = value;
            }
        }

        public byte[] ErrorMsg = new byte[300];

        public byte[] StatusMsg = new byte[300];
    }
}
