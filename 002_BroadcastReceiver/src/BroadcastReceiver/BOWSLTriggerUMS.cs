/*
 * Holds one record as plain get/set properties with no logic of their own. The numeric fields are
 * int and long, two fields are 16-bit short, and the type, side, date/time and client fields are
 * byte arrays. Each property reads and writes its own backing field directly, so nothing is
 * validated, converted or copied. Numeric properties that were never set read as zero, and unset
 * arrays read as null.
 */
using System;

namespace BroadcastReceiver
{
    public class BOWSLTriggerUMS
    {
        private int scripCode;
        public int ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }
        /// <summary>
        /// OrderId is 64-bit while ScripCode and the quantities are 32-bit int. Copying OrderId
        /// into an int field of another class therefore needs an explicit cast, which drops the
        /// high bits.
        /// </summary>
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
        private int orderTag;
        public int OrderTag
        {
            get { return orderTag; }
            set { orderTag = value; }
        }
        /// <summary>
        /// Type, BuyOrSell and the date/time parts below are raw byte arrays with no fixed length
        /// here, so their size and encoding depend only on whoever assigns them. The getter returns
        /// the stored reference, so changing the returned array changes this object too.
        /// </summary>
        private byte[] type;
        public byte[] Type
        {
            get { return type; }
            set { type = value; }
        }
        private byte[] buyOrSell;
        public byte[] BuyOrSell
        {
            get { return buyOrSell; }
            set { buyOrSell = value; }
        }
        private byte[] day;
        public byte[] Day
        {
            get { return day; }
            set { day = value; }
        }
        private byte[] month;
        public byte[] Month
        {
            get { return month; }
            set { month = value; }
        }
        private byte[] year;
        public byte[] Year
        {
            get { return year; }
            set { year = value; }
        }
        private byte[] hour;
        public byte[] Hour
        {
            get { return hour; }
            set { hour = value; }
        }
        private byte[] minute;
        public byte[] Minute
        {
            get { return minute; }
            set { minute = value; }
        }
        private byte[] second;
        public byte[] Second
        {
            get { return second; }
            set { second = value; }
        }
        private byte[] clientId;
        public byte[] ClientId
        {
            get { return clientId; }
            set { clientId = value; }
        } 
        private int custodian;
        public int Custodian
        {
            get { return custodian; }
            set { custodian = value; }
        }
        /// <summary>
        /// CAClass and Retention are 16-bit signed. Assigning an int needs an explicit cast, which
        /// wraps out-of-range values: for example, 40000 becomes -25536.
        /// </summary>
        private short cAClass;
        public short CAClass
        {
            get { return cAClass; }
            set { cAClass = value; }
        }
        private short retention;
        public short Retention
        {
            get { return retention; }
            set { retention = value; }
        }
        private long locationId;
        public long LocationId
        {
            get { return locationId; }
            set { locationId = value; }
        }
    }
}
