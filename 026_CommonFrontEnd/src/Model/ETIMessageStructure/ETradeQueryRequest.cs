
/*
 * Adds only a settable int tag to EAuctionBaseTradeRequest, and the tag is zero until assigned.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeQueryRequest : EAuctionBaseTradeRequest
    {
        private int msgTag_l;
        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }
    }
}
