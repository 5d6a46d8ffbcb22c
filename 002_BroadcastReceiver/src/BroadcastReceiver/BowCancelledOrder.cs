/*
 * Holds a record as plain properties: four 32-bit integers, four integer fillers, a 64-bit
 * OrderId, date and time parts as strings, and four byte-array fillers. Each property passes
 * straight through to its backing field with no checks or conversion. Unset numbers read as 0 and
 * unset strings and arrays read as null.
 */
using System;

namespace BroadcastReceiver
{
    public class BowCancelledOrder
    {
        /// <summary>
        /// Int32 and Int64 are the same types as int and long. These values can be assigned
        /// directly to and from the int and long properties of the other record classes without a
        /// cast.
        /// </summary>
        private Int32 instrmntCode;
        public Int32 InstrmntCode
        {
            get { return instrmntCode; }
            set { instrmntCode = value; }
        }
        private Int32 quantity;
        public Int32 Quantity
        {
            get { return quantity; }
            set { quantity = value; }
        }
        private Int32 reason;
        public Int32 Reason
        {
            get { return reason; }
            set { reason = value; }
        }
        /// <summary>
        /// Filler1 to Filler4 are ordinary readable and writable integers. Nothing in this class
        /// gives them a meaning or requires them to stay zero.
        /// </summary>
        private Int32 filler1;
        public Int32 Filler1
        {
            get { return filler1; }
            set { filler1 = value; }
        }
        private Int32 filler2;
        public Int32 Filler2
        {
            get { return filler2; }
            set { filler2 = value; }
        }
        private Int32 filler3;
        public Int32 Filler3
        {
            get { return filler3; }
            set { filler3 = value; }
        }
        private Int32 filler4;
        public Int32 Filler4
        {
            get { return filler4; }
            set { filler4 = value; }
        }
        private Int64 orderId;
        public Int64 OrderId
        {
            get { return orderId; }
            set { orderId = value; }
        }
        /// <summary>
        /// The year-to-second parts here are strings, unlike the byte arrays in BOWSLTriggerUMS,
        /// and they are declared year first. Nothing parses or range-checks them, so any text is
        /// accepted, including null or empty.
        /// </summary>
        private string year;
        public string Year
        {
            get { return year; }
            set { year = value; }
        }
        private string month;
        public string Month
        {
            get { return month; }
            set { month = value; }
        }
        private string day;
        public string Day
        {
            get { return day; }
            set { day = value; }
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
        /// <summary>
        /// The byte-array fillers start as null. Their getters hand back the stored array itself,
        /// so a caller that modifies it changes this object's contents.
        /// </summary>
        private byte[] filler5;
        public byte[] Filler5
        {
            get { return filler5; }
            set { filler5 = value; }
        }
        private byte[] filler6;
        public byte[] Filler6
        {
            get { return filler6; }
            set { filler6 = value; }
        }
        private byte[] filler7;
        public byte[] Filler7
        {
            get { return filler7; }
            set { filler7 = value; }
        }
        private byte[] filler8;
        public byte[] Filler8
        {
            get { return filler8; }
            set { filler8 = value; }
        }
    }
}
