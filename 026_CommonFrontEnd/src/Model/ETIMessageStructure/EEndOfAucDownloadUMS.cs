/*
 * Holds an end-of-auction-download message: member, trader and terminal ids, a record count and a
 * message tag, all plain integers added to the base request class.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EEndOfAucDownloadUMS : EorderBaseRequest
    {
        private int memberId_l;
        private int traderId_l;
        private int termId_l;
        private int noOfRecs_l;
        private int msgTag_l;

        public int MemberId_l { get => memberId_l; set => memberId_l = value; }
        public int TraderId_l { get => traderId_l; set => traderId_l = value; }
        public int TermId_l { get => termId_l; set => termId_l = value; }
        public int NoOfRecs_l { get => noOfRecs_l; set => noOfRecs_l = value; }
        public int MsgTag_l { get => msgTag_l; set => msgTag_l = value; }
    }

}
