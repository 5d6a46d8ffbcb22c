/*
 * Carries the fields of one order request as private backing fields behind plain get/set
 * properties, with no validation, conversion or defaults beyond the language ones: numeric members
 * start at zero and every string member starts at null. Each property reads and writes only its
 * own field, so setting one never changes another, and callers may fill them in any order. The
 * integer widths differ per member (short, int, long, unsigned int), so a value copied in from a
 * wider type must fit the target's range. The System import supplies UInt32.
 */
using System;

namespace BroadcastReceiver
{
    public unsafe class BOWOrderRequest
    {
        private int msgType;
        public int MsgType
        {
            get { return msgType; }
            set { msgType = value; }
        }

        /// <summary>
        /// ScripCode is a long here but an int in BowOrderReply, so a code copied from a request
        /// into a reply must fit in 32 bits.
        /// </summary>
        private long scripCode;
        public long ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }

        /// <summary>
        /// Unsigned 32-bit, so it holds 0 to 4,294,967,295; in an unchecked context a negative int
        /// cast to it wraps, e.g. -1 becomes 4,294,967,295.
        /// </summary>
        private UInt32 messageTag;
        public UInt32 MessageTag
        {
            get { return messageTag; }
            set { messageTag = value; }
        }

        private int qty;
        public int Qty
        {
            get { return qty; }
            set { qty = value; }
        }

        private int revealQty;
        public int RevealQty
        {
            get { return revealQty; }
            set { revealQty = value; }
        }

        /// <summary>
        /// No scaling is applied, so the stored price is exactly the number the caller set;
        /// TriggerPrice below works the same way.
        /// </summary>
        private long price;
        public long Price
        {
            get { return price; }
            set { price = value; }
        }

        private long triggerPrice;
        public long TriggerPrice
        {
            get { return triggerPrice; }
            set { triggerPrice = value; }
        }

        private long orderId;
        public long OrderId
        {
            get { return orderId; }
            set { orderId = value; }
        }

        private long locationId;
        public long LocationId
        {
            get { return locationId; }
            set { locationId = value; }
        }

        /// <summary>
        /// Segment is a short here, while AssetSpotData and OIMainDetails keep Segment as an int,
        /// so copying into this member needs the value to fit 16 bits.
        /// </summary>
        private short segment;
        public short Segment
        {
            get { return segment; }
            set { segment = value; }
        }

        /// <summary>
        /// The string members have no initializer, so an unset ClientId, CPcode, AUDCode, BuyOrSell
        /// or OrdType reads as null, and code that formats or measures them must handle that.
        /// </summary>
        private string clientId;
        public string ClientId
        {
            get { return clientId; }
            set { clientId = value; }
        }

        private string cpcode;
        public string CPcode
        {
            get { return cpcode; }
            set { cpcode = value; }
        }

        private string audcode;
        public string AUDCode
        {
            get { return audcode; }
            set { audcode = value; }
        }

        /// <summary>
        /// BuyOrSell and OrdType are strings here, while BowOrderReply holds BuyOrSell and
        /// OrderType as one-byte arrays, so moving values between the two needs a conversion.
        /// </summary>
        private string buyOrSell;
        public string BuyOrSell
        {
            get { return buyOrSell; }
            set { buyOrSell = value; }
        }

        private string ordType;
        public string OrdType
        {
            get { return ordType; }
            set { ordType = value; }
        }

        private short caClass;
        public short CAClass
        {
            get { return caClass; }
            set { caClass = value; }
        }

        private short mktProtection;
        public short MktProtection
        {
            get { return mktProtection; }
            set { mktProtection = value; }
        }

        private short retention;
        public short Retention
        {
            get { return retention; }
            set { retention = value; }
        }

        /// <summary>
        /// FillerB1 is exposed like any other member, and nothing in this class sets it.
        /// </summary>
        private short fillerB1;
        public short FillerB1
        {
            get { return fillerB1; }
            set { fillerB1 = value; }
        }

        private long internalToken;
        public long InternalToken
        {
            get { return internalToken; }
            set { internalToken = value; }
        }

        private string instrname;
        public string Instrname
        {
            get { return instrname; }
            set { instrname = value; }
        }

        private string scripId;
        public string ScripId
        {
            get { return scripId; }
            set { scripId = value; }
        }

        private long bow_usId;
        public long BOW_USId
        {
            get { return bow_usId; }
            set { bow_usId = value; }
        }

        /// <summary>
        /// TotQty is kept separately from Qty and RevealQty, and the class does not check that they
        /// agree.
        /// </summary>
        private int totQty;
        public int TotQty
        {
            get { return totQty; }
            set { totQty = value; }
        }

        private string seriesGrpName;
        public string SeriesGrpName
        {
            get { return seriesGrpName; }
            set { seriesGrpName = value; }
        }
    }
}
