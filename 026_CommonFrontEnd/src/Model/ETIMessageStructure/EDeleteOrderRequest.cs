
/*
 * Carries a delete-order request as five settable properties with no validation. Unlike the add
 * and update requests, it has MsgType_l and XActionId_l but no quantity, rate or client fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EDeleteOrderRequest : EAuctionOrderBaseRequest
    {
        private int    msgType_l;
        private int    scripCode_l;
        private int    msgTag_l;
        private int    xActionId_l;
        /// <summary>
        /// NoticeNo_ca is the only string field, and it stays null until assigned.
        /// </summary>
        private string noticeNo_ca;

        public int MsgType_l
        {
            get { return msgType_l; }
            set { msgType_l = value; }
        }

        public int ScripCode_l
        {
            get { return scripCode_l; }
            set { scripCode_l = value; }
        }

        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }

        public int XActionId_l
        {
            get { return xActionId_l; }
            set { xActionId_l = value; }
        }

        public string NoticeNo_ca
        {
            get { return noticeNo_ca; }
            set { noticeNo_ca = value; }
        }
    }
}
