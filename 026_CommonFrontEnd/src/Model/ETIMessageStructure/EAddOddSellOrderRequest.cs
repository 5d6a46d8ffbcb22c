
/*
 * Carries the values for one odd sell order request as thirteen get/set properties, each a direct
 * pass-through to its private field with no checks. The field list matches EAddOddBuyOrderRequest
 * exactly. The two classes are separate, so a change to one layout leaves the other untouched and
 * has to be made in both to keep them alike.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAddOddSellOrderRequest : EorderBaseRequest
    {
        private int    scripCode_l;
        private int    msgTag_l;
        /// <summary>
        /// Qty_l, AvailableQty_l and MinQty_l are unrelated as far as this class goes, since
        /// setting one never adjusts another. A zero left in any of them cannot be told apart from
        /// a value that was never set.
        /// </summary>
        private int    qty_l;
        private int    availableQty_l;
        private int    rate_l;
        /// <summary>
        /// OrderId_l and LocationId_ll use long while the other numeric ids use int, so a value
        /// such as 3000000000 fits only in these two.
        /// </summary>
        private long   orderId_l;
        private string clientId_ca;
        /// <summary>
        /// Retention_s and CAClass_s are shorts, so each is bounded to -32768 through 32767.
        /// </summary>
        private short  retention_s;
        private int    minQty_l;
        private int    custCode_l;
        private short  caClass_s;
        private long   locationId_ll;
        /// <summary>
        /// CPCode_ca, like ClientId_ca, is a plain string with no length or content rule here, and
        /// it reads as null until set.
        /// </summary>
        private string cpCode_ca;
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

        public int AvailableQty_l
        {
            get
            {
                return availableQty_l;
            }

            set
            {
                availableQty_l = value;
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

        public long OrderId_l
        {
            get
            {
                return orderId_l;
            }

            set
            {
                orderId_l = value;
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

        public short Retention_s
        {
            get
            {
                return retention_s;
            }

            set
            {
                retention_s = value;
            }
        }

        public int MinQty_l
        {
            get
            {
                return minQty_l;
            }

            set
            {
                minQty_l = value;
            }
        }

        public int CustCode_l
        {
            get
            {
                return custCode_l;
            }

            set
            {
                custCode_l = value;
            }
        }

        public short CAClass_s
        {
            get
            {
                return caClass_s;
            }

            set
            {
                caClass_s = value;
            }
        }

        public long LocationId_ll
        {
            get
            {
                return locationId_ll;
            }

            set
            {
                locationId_ll = value;
            }
        }

        public string CPCode_ca
        {
            get
            {
                return cpCode_ca;
            }

            set
            {
                cpCode_ca = value;
            }
        }
    }
}
