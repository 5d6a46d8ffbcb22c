/*
 * Holds an order record with 32-bit rate, quantity, retention, tag and trigger values, a signed
 * 64-bit order ID, an unsigned scrip code and location, and strings for type, side, date and time
 * parts, client and other codes. Each property is a direct get/set over its own field. Numbers
 * default to 0, strings default to null, and no field is checked against another. Compared with
 * BOWSLTriggerUMS, it keeps dates as strings rather than byte arrays, Retention as int rather than
 * short, and LocationId as unsigned 64-bit.
 */
using System;

namespace BroadcastReceiver
{
    public class BowOrderUMS
    {
        private uint scripCode;
        public uint ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }
        private long orderId;
        public long OrderId
        {
            get { return orderId; }
            set { orderId = value; }
        }
        private int rate;
        public int Rate
        {
            get { return rate; }
            set { rate = value; }
        }
        private int revealQty;
        public int RevealQty
        {
            get { return revealQty; }
            set { revealQty = value; }
        }
        /// <summary>
        /// PendQty, RevealQty and MinQty have no enforced relation. For example, RevealQty 500 with
        /// PendQty 100 is stored exactly as given.
        /// </summary>
        private int pendQty;
        public int PendQty
        {
            get { return pendQty; }
            set { pendQty = value; }
        }
        private int retention;
        public int Retention
        {
            get { return retention; }
            set { retention = value; }
        }
        private int orderTag;
        public int OrderTag
        {
            get { return orderTag; }
            set { orderTag = value; }
        }
        /// <summary>
        /// TriggerRate is a separate int with no link to Rate. A value of 0 is indistinguishable
        /// from one that was never set.
        /// </summary>
        private int triggerRate;
        public int TriggerRate
        {
            get { return triggerRate; }
            set { triggerRate = value; }
        }
        private string type_c;
        public string Type_c
        {
            get { return type_c; }
            set { type_c = value; }
        }
        private string buyOrSell;
        public string BuyOrSell
        {
            get { return buyOrSell; }
            set { buyOrSell = value; }
        }
        /// <summary>
        /// The date and time parts are independent strings with no parsing. An invalid combination
        /// such as day "31" with month "02" is accepted.
        /// </summary>
        private string day;
        public string Day
        {
            get { return day; }
            set { day = value; }
        }
        private string month;
        public string Month
        {
            get { return month; }
            set { month = value; }
        }
        private string year;
        public string Year
        {
            get { return year; }
            set { year = value; }
        }
        private string hour;
        public string Hour
        {
            get { return hour; }
            set { hour = value; }
        }
        private string minute;
        public string Minute
        {
            get { return minute; }
            set { minute = value; }
        }
        private string second;
        public string Second
        {
            get { return second; }
            set { second = value; }
        }
        private string clientId;
        public string ClientId
        {
            get { return clientId; }
            set { clientId = value; }
        }
        private int custCode;
        public int CustCode
        {
            get { return custCode; }
            set { custCode = value; }
        }
        private ushort cAClass;
        public ushort CAClass
        {
            get { return cAClass; }
            set { cAClass = value; }
        }
        private int minQty;
        public int MinQty
        {
            get { return minQty; }
            set { minQty = value; }
        }
        /// <summary>
        /// LocationId is UInt64 here but long in BOWSLTriggerUMS and BowOrderDetails, so copying
        /// between them needs an explicit cast. A value above 9223372036854775807 wraps to a
        /// negative long.
        /// </summary>
        private UInt64 locationId;
        public UInt64 LocationId
        {
            get { return locationId; }
            set { locationId = value; }
        }
        private string cpcode;

        public string Cpcode
        {
            get { return cpcode; }
            set { cpcode = value; }
        }
        private string filler;
        public string Filler
        {
            get { return filler; }
            set { filler = value; }
        }
        /// <summary>
        /// Yield is a signed int and DirtyPrice a signed long here, whereas BowTradeUMS and
        /// BowOnlineTradeUMS use uint and UInt64 for the same names.
        /// </summary>
        private int yield;
        public int Yield
        {
            get { return yield; }
            set { yield = value; }
        }
        private long dirtyPrice;
        public long DirtyPrice
        {
            get { return dirtyPrice; }
            set { dirtyPrice = value; }
        }
        /// <summary>
        /// ActionBy and IsOnline are free-form strings. IsOnline is not a bool, so callers must
        /// compare its text rather than test it as true or false.
        /// </summary>
        private string actionBy;
        public string ActionBy
        {
            get { return actionBy; }
            set { actionBy = value; }
        }
        private string isOnline;
        public string IsOnline
        {
            get { return isOnline; }
            set { isOnline = value; }
        }
    }
}
