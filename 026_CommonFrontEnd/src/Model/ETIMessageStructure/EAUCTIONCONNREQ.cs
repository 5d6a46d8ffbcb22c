/*
 * Adds one settable integer message tag to the base auction request.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAUCTIONCONNREQ : EAuctionOrderBaseRequest
    {
        private int msgTag_l;
        public int MsgTag_l { get => msgTag_l; set => msgTag_l = value; }
    }
}
