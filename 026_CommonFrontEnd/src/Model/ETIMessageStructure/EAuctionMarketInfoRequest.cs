/*
 * Carries a market information request: a short scrip count, a short filler, one integer scrip
 * code and an integer message tag, each a plain settable field added to the base request.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
   public class EAuctionMarketInfoRequest : EBaseRequest
    {
        private short noOfScrips_s;
        private short filler_s;
        private int scripCodes_la;
        private int msgTag_l;

        public short NoOfScrips_s { get => noOfScrips_s; set => noOfScrips_s = value; }
        public short Filler_s { get => filler_s; set => filler_s = value; }
        public int ScripCodes_la { get => scripCodes_la; set => scripCodes_la = value; }
        public int MsgTag_l { get => msgTag_l; set => msgTag_l = value; }
    }
}
