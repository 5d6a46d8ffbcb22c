/*
 * Holds an auction connection reply's short reply code, short session number and reply text as
 * settable properties, added to whatever the base reply class supplies.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAUCTIONCONNREPLY : EAuctionOrderBaseReply
    {
        private short replyCode_s;
        private short session_l;
        private string replyText_ca;
        public short ReplyCode_s { get => replyCode_s; set => replyCode_s = value; }
        public short Session_l { get => session_l; set => session_l = value; }
        public string ReplyText_ca { get => replyText_ca; set => replyText_ca = value; }

    }
}
