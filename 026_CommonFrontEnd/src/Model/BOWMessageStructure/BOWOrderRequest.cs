/*
 * Carries one order's fields for a request: scrip, quantities, prices, ids, client and side codes,
 * and token data. Each property wraps a private field and stores and returns it unchanged, with no
 * validation, conversion or change notification. Any range or consistency check must happen in the
 * code that fills or reads the object.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BOWOrderRequest
    {
        private int msgtype;

        public int MsgType
        {
            get { return msgtype; }
            set { msgtype = value; }
        }
        private long scripCode;

        public long ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }
        /// <summary>
        /// The tag is unsigned, so negative values cannot be stored; assigning an int variable
        /// needs an explicit cast.
        /// </summary>
        private uint messageTag;

        public uint MessageTag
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
        /// <summary>
        /// RevealQty, Qty and TotQty are independent fields; nothing here ties one to another or
        /// checks their relation.
        /// </summary>
        private int revealqty;

        public int RevealQty
        {
            get { return revealqty; }
            set { revealqty = value; }
        }
        /// <summary>
        /// Price and TriggerPrice are long integers, so a fractional rate must be turned into a
        /// whole number before it is assigned.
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
        private short segment;

        public short Segment
        {
            get { return segment; }
            set { segment = value; }
        }
        /// <summary>
        /// The string fields start as null and stay null until set, since no constructor supplies
        /// defaults.
        /// </summary>
        private string clientid;

        public string ClientId
        {
            get { return clientid; }
            set { clientid = value; }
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
        /// BuyOrSell and OrdType are free text; any string, including an empty one, is accepted.
        /// </summary>
        private string buyorsell;

        public string BuyOrSell
        {
            get { return buyorsell; }
            set { buyorsell = value; }
        }
        private string ordtype;

        public string OrdType
        {
            get { return ordtype; }
            set { ordtype = value; }
        }
        /// <summary>
        /// CAClass, MktProtection, Retention and FillerB1 are shorts; values outside the 16-bit
        /// range must be narrowed by the caller before assignment.
        /// </summary>
        private short caclass;

        public short CAClass
        {
            get { return caclass; }
            set { caclass = value; }
        }
        private short mktprotection;

        public short MktProtection
        {
            get { return mktprotection; }
            set { mktprotection = value; }
        }
        private short retention;

        public short Retention
        {
            get { return retention; }
            set { retention = value; }
        }
        private short fillerb1;

        public short FillerB1
        {
            get { return fillerb1; }
            set { fillerb1 = value; }
        }
        /// <summary>
        /// InternalToken and BOW_USId are longs held as given; the class does nothing to look them
        /// up or generate them.
        /// </summary>
        private long internaltoken;

        public long InternalToken
        {
            get { return internaltoken; }
            set { internaltoken = value; }
        }
        private string instrname;

        public string Instrname
        {
            get { return instrname; }
            set { instrname = value; }
        }
        private string scripid;

        public string ScripId
        {
            get { return scripid; }
            set { scripid = value; }
        }
        private long bow_usid;

        public long BOW_USId
        {
            get { return bow_usid; }
            set { bow_usid = value; }
        }
        private int totqty;

        public int TotQty
        {
            get { return totqty; }
            set { totqty = value; }
        }
        private string seriesgrpname;

        public string SeriesGrpName
        {
            get { return seriesgrpname; }
            set { seriesgrpname = value; }
        }


    }
}
