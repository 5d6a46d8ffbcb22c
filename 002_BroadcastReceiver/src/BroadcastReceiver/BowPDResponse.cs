/*
 * Holds one reply: slot, length, type and tag ints, a short reply code, and reply and type
 * strings, all through properties over private fields.
 */
namespace BroadcastReceiver
{
    public unsafe class BowPDResponse
    {
        private int slotNum;
        public int SlotNum { get => slotNum; set => slotNum = value; }

        private int messageLength;
        public int MessageLength { get => messageLength; set => messageLength = value; }

        private int messageType;
        public int MessageType { get => messageType; set => messageType = value; }

        private short replyCode;
        public short ReplyCode { get => replyCode; set => replyCode = value; }

        private int messageTag;
        public int MessageTag { get => messageTag; set => messageTag = value; }

        /// <summary>
        /// ReplyMessage and PDType start as null, and nothing links MessageLength to the length of
        /// either string.
        /// </summary>
        private string replyMessage;
        public string ReplyMessage { get => replyMessage; set => replyMessage = value; }

        private string pDType;
        public string PDType { get => pDType; set => pDType = value; }
    }
}
