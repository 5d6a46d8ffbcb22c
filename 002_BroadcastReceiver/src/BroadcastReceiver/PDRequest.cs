/*
 * Holds one request as properties over private fields, mirroring BowPDResponse's slot, length,
 * type, tag and PDType members and adding exchange and segment types.
 */
namespace BroadcastReceiver
{
    public unsafe class PDRequest
    {
        private int slotNum;
        public int SlotNum { get => slotNum; set => slotNum = value; }
        private int messageLength;
        public int MessageLength { get => messageLength; set => messageLength = value; }
        private int messageType;
        public int MessageType { get => messageType; set => messageType = value; }
        private int messageTag;
        public int MessageTag { get => messageTag; set => messageTag = value; }
        private string pDType;
        public string PDType { get => pDType; set => pDType = value; }
        /// <summary>
        /// ExchangeType and SegmentType have no counterpart in BowPDResponse.
        /// </summary>
        private int exchangeType;
        public int ExchangeType { get => exchangeType; set => exchangeType = value; }
        private int segmentType;
        public int SegmentType { get => segmentType; set => segmentType = value; }
    }
}
