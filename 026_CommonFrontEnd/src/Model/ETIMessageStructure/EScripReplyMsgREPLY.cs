/*
 * Holds a scrip reply's integer message tag, short reply code and reply text as settable
 * properties added to the base auction reply fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EScripReplyMsgREPLY : EAuctionOrderBaseReply
    {
        private int msgTag_l;
        private short replyCode_s;
        private string replyText_ca;

        public int MsgTag_l { get => msgTag_l; set => msgTag_l = value; }
        public short ReplyCode_s { get => replyCode_s; set => replyCode_s = value; }
        public string ReplyText_ca { get => replyText_ca; set => replyText_ca = value; }
    }
}
