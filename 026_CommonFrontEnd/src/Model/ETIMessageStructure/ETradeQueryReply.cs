
/*
 * Holds a trade query reply as a tag, a short reply code, a short filler and a reply text. Each is
 * a direct get/set over its private field with no checks.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeQueryReply : EAuctionOrderBaseReply
    {
        private int    msgTag_l;
        private short  replyCode_s;
        private short  filler_s;
        /// <summary>
        /// ReplyText_ca is null until assigned, and no length or trimming is applied here, so any
        /// padding stays in the value as set.
        /// </summary>
        private string replyText_ca;

        public int MsgTag_l
        {
            get
            {
                return msgTag_l;
            }

            set
            {
                msgTag_l = value;
            }
        }

        public short ReplyCode_s
        {
            get
            {
                return replyCode_s;
            }

            set
            {
                replyCode_s = value;
            }
        }

        public short Filler_s
        {
            get
            {
                return filler_s;
            }

            set
            {
                filler_s = value;
            }
        }

        public string ReplyText_ca
        {
            get
            {
                return replyText_ca;
            }

            set
            {
                replyText_ca = value;
            }
        }
    }
}
