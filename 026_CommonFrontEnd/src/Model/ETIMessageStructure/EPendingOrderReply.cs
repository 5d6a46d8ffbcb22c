
/*
 * Holds a pending-order reply with only a reply code and a tag, both zero until set.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EPendingOrderReply : EAuctionOrderBaseReply
    {
        private short  replyCode_s;
        private int    msgTag_l;

        /// <summary>
        ///Order Reply Code
        /// </summary>
        public short ReplyCode_s
        {
            get { return replyCode_s; }
            set { replyCode_s = value; }
        }

        /// <summary>
        /// MsgTag_l is an int while ReplyCode_s is a short.
        /// </summary>
        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }
    }
}
