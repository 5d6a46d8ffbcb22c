/*
 * Holds logon reply codes as public fields, with an 80-byte session key buffer and a 300-byte
 * message buffer.
 */
namespace BroadcastReceiver
{
    public unsafe class BowLogonReply
    {
        public int ReplyCode;
        public int ReplyCodeHttp;
        public int ReplyCodeOrder;
        public int ReplyCodeBcast;
        public int PasswordChangeCode;
        public byte[] SessionKey = new byte[80];
        public byte[] ReplyMsg = new byte[300];
    }
}
