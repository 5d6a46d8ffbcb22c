/*
 * Holds a trade limit reply: a message type, short reply code, unsigned message tag and reply
 * text, then the same limit fields as the online limit update plus an int trader id. It has no
 * base class and no logic; each property simply wraps its private field.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeLimitReply
    {
        private int msgType;
        /// <summary>
        /// ReplyCode and ReplyTxt are returned together, and nothing here links a particular code
        /// to success or failure.
        /// </summary>
        private short replyCode;
        private uint msgTag;
        private string replyTxt;
        /// <summary>
        /// TraderId is a signed int here, while the group-wise limit request carries it as a uint,
        /// so values above 2147483647 do not fit in this field.
        /// </summary>
        private int traderId;
        private string alias;
        private int nxActionId;
        private int bxActionId;
        private long grossLimitBuy;
        private long grossLimitSell;
        private long netValue;
        private int defaultBuy;
        private int defaultSell;
        private int maxQuantity;
        private int maxValue;

        public int MsgType { get => msgType; set => msgType = value; }
        public short ReplyCode { get => replyCode; set => replyCode = value; }
        public uint MsgTag { get => msgTag; set => msgTag = value; }
        public string ReplyTxt { get => replyTxt; set => replyTxt = value; }
        public int TraderId { get => traderId; set => traderId = value; }
        public string Alias { get => alias; set => alias = value; }
        public int NXActionId { get => nxActionId; set => nxActionId = value; }
        public int BXActionId { get => bxActionId; set => bxActionId = value; }
        public long GrossLimitBuy { get => grossLimitBuy; set => grossLimitBuy = value; }
        public long GrossLimitSell { get => grossLimitSell; set => grossLimitSell = value; }
        public long NetValue { get => netValue; set => netValue = value; }
        public int DefaultBuy { get => defaultBuy; set => defaultBuy = value; }
        public int DefaultSell { get => defaultSell; set => defaultSell = value; }
        public int MaxQuantity { get => maxQuantity; set => maxQuantity = value; }
        public int MaxValue { get => maxValue; set => maxValue = value; }
    }
}
