/*
 * Holds auction market information as settable properties, plus EBESTOFFERRATE, a small
 * rate-and-quantity pair type. The outer class keeps a record count and a List<object> side by
 * side. Nothing here fills the list, sizes it from the count or restricts its elements to any
 * type, so readers cast each element and cannot assume the count matches the list length. The
 * outer class derives from EBaseRequest.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAuctionMarketInfoReply : EBaseRequest
    {
        private short  replyCode_s;
        /// <summary>
        /// NoOfRecs_s is a short, so it cannot describe more than 32767 entries, while the list
        /// itself has no such limit.
        /// </summary>
        private short  noOfRecs_s;
        private string replyText_ca;
        private int    msgTag_l;
        private short  auctionNo_s;
        private short  filler_s;
        private string noticeNo_ca;
        private string filler_ca;
        private int    scripCode_l;
        /// <summary>
        /// The seven price and quantity fields from CutOffCMP_l to CummQty_l are ints with no
        /// ordering rule here. A FloorPrice_l above CeilPrice_l, say 120 against 100, is kept as
        /// given.
        /// </summary>
        private int    cutOffCMP_l;
        private int    aucQty_l;
        private int    ceilPrice_l;
        private int    floorPrice_l;
        private int    cutOffRate_l;
        private int    lTradePrice_l;
        private int    cummQty_l;
        /// <summary>
        /// The list starts as null, not empty, so enumerating it before the setter runs throws a
        /// NullReferenceException.
        /// </summary>
        private List<object> _lstBESTOFFERRATE;

        public short ReplyCode_s
        {
            get { return replyCode_s; }
            set { replyCode_s = value; }
        }

        public short NoOfRecs_s
        {
            get { return noOfRecs_s; }
            set { noOfRecs_s = value; }
        }

        public string ReplyText_ca
        {
            get { return replyText_ca; }
            set { replyText_ca = value; }
        }

        public int MsgTag_l
        {
            get { return msgTag_l; }
            set { msgTag_l = value; }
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

        public string NoticeNo_ca
        {
            get { return noticeNo_ca; }
            set { noticeNo_ca = value; }
        }

        public string Filler_ca
        {
            get { return filler_ca; }
            set { filler_ca = value; }
        }

        public int ScripCode_l
        {
            get { return scripCode_l; }
            set { scripCode_l = value; }
        }

        public int CutOffCMP_l
        {
            get { return cutOffCMP_l; }
            set { cutOffCMP_l = value; }
        }

        public int AucQty_l
        {
            get { return aucQty_l; }
            set { aucQty_l = value; }
        }

        public int CeilPrice_l
        {
            get { return ceilPrice_l; }
            set { ceilPrice_l = value; }
        }

        public int FloorPrice_l
        {
            get { return floorPrice_l; }
            set { floorPrice_l = value; }
        }

        public int CutOffRate_l
        {
            get { return cutOffRate_l; }
            set { cutOffRate_l = value; }
        }

        public int LTradePrice_l
        {
            get { return lTradePrice_l; }
            set { lTradePrice_l = value; }
        }

        public int CummQty_l
        {
            get { return cummQty_l; }
            set { cummQty_l = value; }
        }

        public List<object> lstBESTOFFERRATE
        {
            get { return _lstBESTOFFERRATE; }
            set { _lstBESTOFFERRATE = value; }
        }
    }

    /// <summary>
    /// EBESTOFFERRATE pairs one OfferRate_l with one OfferQty_l, both ints that default to zero.
    /// Nothing in this file links the type to the list above.
    /// </summary>
    public class EBESTOFFERRATE
    {
        private int offerRate_l;
        private int offerQty_l;
        public int OfferRate_l
        {
            get { return offerRate_l; }
            set { offerRate_l = value; }
        }

        public int OfferQty_l
        {
            get { return offerQty_l; }
            set { offerQty_l = value; }
        }
    }
}
