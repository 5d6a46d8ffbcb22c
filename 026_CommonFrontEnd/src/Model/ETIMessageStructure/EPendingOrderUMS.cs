/*
 * Holds pending auction orders. EPendingOrderUMS keeps a count and an untyped list,
 * EAUCORDERDETAILS describes one order, and EEOU carries MemberId_l, TraderId_l, TermId_l and its
 * own count. None of the three fills or checks the others. The list is null until assigned, its
 * Count is not tied to NoOfRecs_l, and its object elements must be cast by the reader.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EPendingOrderUMS : EAuctionOrderBaseReply
    {
        /// <summary>
        /// NoOfRecs_l is an int that is never checked against the list, so setting 3 alongside an
        /// empty list is stored without complaint.
        /// </summary>
        private int noOfRecs_l;
        private int msgTag_l;
        private List<object> _lstEAUCORDERDETAILS;

        public int NoOfRecs_l
        {
            get { return noOfRecs_l; }
            set { noOfRecs_l = value; }
        }

        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }

        public List<object> lstEAUCORDERDETAILS
        {
            get { return _lstEAUCORDERDETAILS; }
            set { _lstEAUCORDERDETAILS = value; }
        }
    }

    /// <summary>
    /// EAUCORDERDETAILS is a flat record of thirteen settable fields with no base class and no
    /// behaviour. Unlike the trade detail records, it has Qty_l rather than ExecQty_l and no notice
    /// or auction number.
    /// </summary>
    public class EAUCORDERDETAILS
    {
        private int scripCode_l;
        private int offerId_l;
        private int rate_l;
        private int qty_l;
        private int tag_l;
        /// <summary>
        /// The order time is six strings with no parsing, each null until set.
        /// </summary>
        private string day_c;
        private string month_c;
        private string year_c;
        private string hour_c;
        private string minute_c;
        private string second_c;

        private string delvtype_ca;
        private string clientId_ca;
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

        public int Qty_l
        {
            get { return qty_l; }
            set { qty_l = value; }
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

    }

    /// <summary>
    /// EEOU derives from EAuctionOrderBaseReply like EPendingOrderUMS but carries no list. Its five
    /// fields are all ints that read as zero until assigned.
    /// </summary>
    public class EEOU : EAuctionOrderBaseReply
    {
        private int memberId_l;
        private int traderId_l;
        private int termId_l;
        private int noOfRecs_l;
        private int msgTag_l;
        public int MemberId_l
        {
            get { return memberId_l; }
            set { memberId_l = value; }
        }

        public int TraderId_l
        {
            get { return traderId_l; }
            set { traderId_l = value; }
        }

        public int TermId_l
        {
            get { return termId_l; }
            set { termId_l = value; }
        }
        public int NoOfRecs_l
        {
            get { return noOfRecs_l; }
            set { noOfRecs_l = value; }
        }
        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }
    }
}
