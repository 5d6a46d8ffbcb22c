/*
 * Holds a password-change reply code plus two 300-byte buffers, zero-filled on creation, for error
 * text and full name.
 */
namespace BroadcastReceiver
{
    public unsafe class BowCHGPasswordReply
    {
        private int replyCode;
        public int ReplyCode
        {
            get { return replyCode; }
            set { replyCode = value; }
        }

        public byte[] ErrorMsg = new byte[300];

        public byte[] UserFullName = new byte[300];
    }
}
