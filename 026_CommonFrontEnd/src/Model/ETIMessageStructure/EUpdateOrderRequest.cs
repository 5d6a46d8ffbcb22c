
/*
 * Carries the values of one update-order request as settable properties, with no checks, no
 * derived values and no defaults beyond zero and null. Its nine fields match EADDOrderRequest in
 * name, type and order, so code that fills one maps directly onto the other's properties.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EUpdateOrderRequest : EAuctionOrderBaseRequest
    {
        private int    msgTag_l;
        private int    scripCode_l;
        /// <summary>
        /// Qty_l and Rate_l are plain ints that nothing here requires to be positive or within any
        /// range, so a Qty_l of -1 is kept as assigned.
        /// </summary>
        private int    qty_l;
        private int    rate_l;
        /// <summary>
        /// OfferId_l reads as zero until set, so this class alone cannot tell an unset offer from
        /// an offer of zero.
        /// </summary>
        private int    offerId_l;
        /// <summary>
        /// ClientId_ca, NoticeNo_ca, Filler_ca and DelvType_ca are strings that read as null until
        /// set, with no length, padding or trimming applied here.
        /// </summary>
        private string clientId_ca;
        private string noticeNo_ca;
        private string filler_ca;
        private string delvType_ca;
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

        public int ScripCode_l
        {
            get
            {
                return scripCode_l;
            }

            set
            {
                scripCode_l = value;
            }
        }

        public int Qty_l
        {
            get
            {
                return qty_l;
            }

            set
            {
                qty_l = value;
            }
        }

        public int Rate_l
        {
            get
            {
                return rate_l;
            }

            set
            {
                rate_l = value;
            }
        }

        public int OfferId_l
        {
            get
            {
                return offerId_l;
            }

            set
            {
                offerId_l = value;
            }
        }

        public string ClientId_ca
        {
            get
            {
                return clientId_ca;
            }

            set
            {
                clientId_ca = value;
            }
        }

        public string NoticeNo_ca
        {
            get
            {
                return noticeNo_ca;
            }

            set
            {
                noticeNo_ca = value;
            }
        }

        public string Filler_ca
        {
            get
            {
                return filler_ca;
            }

            set
            {
                filler_ca = value;
            }
        }

        public string DelvType_ca
        {
            get
            {
                return delvType_ca;
            }

            set
            {
                delvType_ca = value;
            }
        }
    }
}
