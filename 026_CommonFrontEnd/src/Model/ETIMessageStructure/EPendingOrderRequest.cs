
/*
 * Carries a pending-order request as three settable properties with no checks: a tag, an auction
 * number and a notice number.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EPendingOrderRequest : EAuctionOrderBaseRequest
    {
        private int    msgTag_l;
        /// <summary>
        /// AuctionNo_s is a short, and NoticeNo_c is a string that stays null until set with no
        /// length rule here.
        /// </summary>
        private short  auctionNo_s;
        private string noticeNo_c;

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

        public short AuctionNo_s
        {
            get
            {
                return auctionNo_s;
            }

            set
            {
                auctionNo_s = value;
            }
        }

        public string NoticeNo_c
        {
            get
            {
                return noticeNo_c;
            }

            set
            {
                noticeNo_c = value;
            }
        }
    }
}
