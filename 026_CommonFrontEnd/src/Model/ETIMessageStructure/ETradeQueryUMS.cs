/*
 * Holds the records returned for a trade query: ETradeQueryUMS keeps a count and a list of
 * objects, and ETQ_AUCTRADEDETAILS describes one trade. Nothing here builds the list or keeps
 * NoOfRecords_l equal to its Count, so neither can be relied on to size the other. The list is
 * null until assigned, and each element is an object that must be cast.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeQueryUMS : EAuctionOrderBaseReply
    {
        /// <summary>
        /// NoOfRecords_l is an int, so a value of 5 set beside a list of 3 items is kept exactly as
        /// set.
        /// </summary>
        private int noOfRecords_l;
        private int msgTag_l;
        /// <summary>
        /// The list field has no initializer, so enumerating lstTQ_AUCTRADEDETAILS before it is
        /// assigned throws a NullReferenceException.
        /// </summary>
        private List<object> _lstTQ_AUCTRADEDETAILS;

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

        public List<object> lstTQ_AUCTRADEDETAILS
        {
            get { return _lstTQ_AUCTRADEDETAILS; }
            set { _lstTQ_AUCTRADEDETAILS = value; }
        }
    }

    /// <summary>
    /// ETQ_AUCTRADEDETAILS matches ED_AUCTRADEDETAILS field for field but is a separate class. A
    /// record of one type cannot be passed as the other without copying each property.
    /// </summary>
    public class ETQ_AUCTRADEDETAILS
    {
        private int traderId_l;
        private int scripCode_l;
        private int offerId_l;
        private int rate_l;
        private int filler_l;
        /// <summary>
        /// ExecQty_l and Rate_l are stored as separate ints, and no product or total is derived
        /// from them here.
        /// </summary>
        private int execQty_l;
        private int tag_l;
        /// <summary>
        /// The trade time is kept as six separate strings, each null until set and never converted
        /// to a DateTime here.
        /// </summary>
        private string day_c;
        private string month_c;
        private string year_c;
        private string hour_c;
        private string minute_c;
        private string second_c;
        private string delvtype_ca;
        private string clientId_ca;
        private string noticeNo;
        private string filler_c;

        /// <summary>
        /// AuctionNo_s and Filler_s are shorts, so each holds only -32768 through 32767.
        /// </summary>
        private short auctionNo_s;
        private short filler_s;
        public int TraderId_l
        {
            get { return traderId_l; }
            set { traderId_l = value; }
        }

        public int ScripCode_l
        {
            get { return scripCode_l; }
            set { scripCode_l = value; }
        }

        public int OfferId_l
        {
            get { return offerId_l; }
            set { offerId_l = value; }
        }

        public int Rate_l
        {
            get { return rate_l; }
            set { rate_l = value; }
        }

        public int Filler_l
        {
            get { return filler_l; }
            set { filler_l = value; }
        }

        public int ExecQty_l
        {
            get { return execQty_l; }
            set { execQty_l = value; }
        }

        public int Tag_l
        {
            get { return tag_l; }
            set { tag_l = value; }
        }

        public string Day_c
        {
            get { return day_c; }
            set { day_c = value; }
        }

        public string Month_c
        {
            get { return month_c; }
            set { month_c = value; }
        }

        public string Year_c
        {
            get { return year_c; }
            set { year_c = value; }
        }

        public string Hour_c
        {
            get { return hour_c; }
            set { hour_c = value; }
        }

        public string Minute_c
        {
            get { return minute_c; }
            set { minute_c = value; }
        }

        public string Second_c
        {
            get { return second_c; }
            set { second_c = value; }
        }

        public string Delvtype_ca
        {
            get { return delvtype_ca; }
            set { delvtype_ca = value; }
        }

        public string ClientId_ca
        {
            get { return clientId_ca; }
            set { clientId_ca = value; }
        }

        public string NoticeNo
        {
            get { return noticeNo; }
            set { noticeNo = value; }
        }

        public string Filler_c
        {
            get { return filler_c; }
            set { filler_c = value; }
        }

        public short AuctionNo_s
        {
            get { return auctionNo_s; }
            set { auctionNo_s = value; }
        }

        public short Filler_s
        {
            get { return filler_s; }
            set { filler_s = value; }
        }

    }
}
