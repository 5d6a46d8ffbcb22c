
/*
 * Holds only a record count and a tag as two int properties, both zero until set, with no list of
 * the records themselves.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeQueryEOU : EAuctionOrderBaseReply
    {
        private int noOfRecords_l;
        private int msgTag_l;

        public int NoOfRecords_l
        {
            get { return noOfRecords_l; }
            set { noOfRecords_l = value; }
        }

        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }
    }
}
