/*
 * Holds an order record as plain properties. It has 64-bit fields for code, price, trigger price,
 * order ID, token and location, 32-bit quantities, an unsigned 32-bit tag, 16-bit segment,
 * retention and class values, and strings for every text field. Price and trigger price are long,
 * whereas BowOrderUMS uses 32-bit int for its rate and trigger rate. Every accessor reads or
 * writes its backing field directly with no checks.
 */
namespace BroadcastReceiver
{
    public class BowOrderDetails
    {
        private long scripCode;
        public long ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }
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
        private int revealQty;
        public int RevealQty
        {
            get { return revealQty; }
            set { revealQty = value; }
        }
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
        /// <summary>
        /// The backing field is spelled orderID while the property is OrderId. The same mismatch
        /// holds for clientID and internalOrderID, so both spellings matter when tracing where a
        /// value is used.
        /// </summary>
        private long orderID;
        public long OrderId
        {
            get { return orderID; }
            set { orderID = value; }
        }
        private short segment;
        public short Segment
        {
            get { return segment; }
            set { segment = value; }
        }
        private string clientID;
        public string ClientId
        {
            get { return clientID; }
            set { clientID = value; }
        }
        private string cPcode;
        public string CPcode
        {
            get { return cPcode; }
            set { cPcode = value; }
        }
        private string aUDCode;
        public string AUDCode
        {
            get { return aUDCode; }
            set { aUDCode = value; }
        }
        private string buyOrSell;
        public string BuyOrSell
        {
            get { return buyOrSell; }
            set { buyOrSell = value; }
        }
        /// <summary>
        /// The property is named OrdType while its backing field is orderType, so outside code must
        /// use OrdType.
        /// </summary>
        private string orderType;
        public string OrdType
        {
            get { return orderType; }
            set { orderType = value; }
        }
        private string scripId;
        public string ScripId
        {
            get { return scripId; }
            set { scripId = value; }
        }
        /// <summary>
        /// InternalOrderId is a string and OrderId is a long. They are stored independently, and
        /// nothing here keeps them consistent.
        /// </summary>
        private string internalOrderID;
        public string InternalOrderId
        {
            get { return internalOrderID; }
            set { internalOrderID = value; }
        }
        private short retention;
        public short Retention
        {
            get { return retention; }
            set { retention = value; }
        }
        private short cAClass;
        public short CAClass
        {
            get { return cAClass; }
            set { cAClass = value; }
        }
        private long internalToken;
        public long InternalToken
        {
            get { return internalToken; }
            set { internalToken = value; }
        }
        private long locationId;
        public long LocationId
        {
            get { return locationId; }
            set { locationId = value; }
        }
    }
}
