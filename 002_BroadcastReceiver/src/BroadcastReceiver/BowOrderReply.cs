/*
 * Holds one order reply as numeric properties over private fields, followed by public byte arrays
 * of fixed lengths allocated per instance. The arrays start zero-filled, and their lengths are set
 * here, so code copying raw bytes into them must match those lengths or it will overrun the array
 * or leave trailing zeros. Text fields such as ReplyTxt and Cpcode are raw bytes with no encoding
 * applied.
 */
namespace BroadcastReceiver
{
    public unsafe class BowOrderReply
    {

        /// <summary>
        /// ReplyCode is a short here but an int in the logon, log-off and alert replies.
        /// </summary>
        private short replyCode;
        public short ReplyCode
        {
            get { return replyCode; }
            set { replyCode = value; }
        }

        private short fillerA;
        public short FillerA
        {
            get { return fillerA; }
            set { fillerA = value; }
        }

        private int cancelledQty;
        public int CancelledQty
        {
            get { return cancelledQty; }
            set { cancelledQty = value; }
        }

        private long transactionId;
        public long TransactionId
        {
            get { return transactionId; }
            set { transactionId = value; }
        }

        private int msgTag3;
        public int MsgTag3
        {
            get { return msgTag3; }
            set { msgTag3 = value; }
        }

        private int pendingQty;
        public int PendingQty
        {
            get { return pendingQty; }
            set { pendingQty = value; }
        }

        private int totalTradedQty;
        public int TotalTradedQty
        {
            get { return totalTradedQty; }
            set { totalTradedQty = value; }
        }

        private short fillerB1;
        public short FillerB1
        {
            get { return fillerB1; }
            set { fillerB1 = value; }
        }

        private short fillerB2;
        public short FillerB2
        {
            get { return fillerB2; }
            set { fillerB2 = value; }
        }

        private int messageType;
        public int MessageType
        {
            get { return messageType; }
            set { messageType = value; }
        }

        private int scripCode;
        public int ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }

        private long orderId;
        public long OrderId
        {
            get { return orderId; }
            set { orderId = value; }
        }

        private int orderTag;
        public int OrderTag
        {
            get { return orderTag; }
            set { orderTag = value; }
        }

        private int cnvtdRate;
        public int CnvtdRate
        {
            get { return cnvtdRate; }
            set { cnvtdRate = value; }
        }

        private int yield;
        public int Yield
        {
            get { return yield; }
            set { yield = value; }
        }

        private long dirtyPrice;
        public long DirtyPrice
        {
            get { return dirtyPrice; }
            set { dirtyPrice = value; }
        }

        /// <summary>
        /// Each date and time part except MilliSecond is a single byte, so it holds 0 to 255;
        /// MilliSecond gets 4 bytes.
        /// </summary>
        public byte[] Day = new byte[1];

        public byte[] Month = new byte[1];

        public byte[] Year = new byte[1];

        public byte[] Hour = new byte[1];

        public byte[] Minute = new byte[1];

        public byte[] Second = new byte[1];

        public byte[] MilliSecond = new byte[4];

        /// <summary>
        /// AUDCode, BuyOrSell and OrderType are one byte each, unlike the strings of the same names
        /// in BOWOrderRequest.
        /// </summary>
        public byte[] AUDCode = new byte[1];

        public byte[] BuyOrSell = new byte[1];

        public byte[] OrderType = new byte[1];

        public byte[] FillerB = new byte[3];

        /// <summary>
        /// ReplyTxt holds at most 50 bytes, so longer text must be cut before copying in.
        /// </summary>
        public byte[] ReplyTxt = new byte[50];

        public byte[] FillerC = new byte[2];

        /// <summary>
        /// Cpcode is 13 bytes and MsgTag2 is 15 bytes; a shorter value leaves zero bytes at the
        /// end, which a reader must trim.
        /// </summary>
        public byte[] Cpcode = new byte[13];

        public byte[] MsgTag2 = new byte[15];
    }
}
