
/*
 * Holds four plain settable values: a tag, a reply code, a session number and a reply text. There
 * is no logic beyond storing them.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAuctionDisconnectionUMS : EAuctionOrderBaseReply
    {
        private int msgTag_l;
        private short replyCode_s;
        /// <summary>
        /// Session_l is declared short, so it holds only -32768 through 32767.
        /// </summary>
        private short session_l;
        private string replyText_ca;

        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }

        public short ReplyCode_s
        {
            get { return replyCode_s; }
            set { replyCode_s = value; }
        }

        public short Session_l
        {
            get { return session_l; }
            set { session_l = value; }
        }

        public string ReplyText_ca
        {
            get { return replyText_ca; }
            set { replyText_ca = value; }
        }
    }
}
