/*
 * Holds one trade record plus a record count. It has unsigned 32-bit IDs, signed rate, quantity
 * and counterparty values, byte-array date, time and text fields, and 64-bit transaction and price
 * values. The properties are plain pass-throughs with no validation or copying. It matches
 * BowTradeUMS field for field, except that it adds NoOfRecords and stores the date, time, client,
 * type, side and timestamp fields as byte arrays rather than strings.
 */
using System;

namespace BroadcastReceiver
{
    public class BowOnlineTradeUMS
    {
        /// <summary>
        /// The backing field _NoOfRecords is itself public, so the count can be changed either
        /// through NoOfRecords or directly. Both refer to the same storage.
        /// </summary>
        public uint _NoOfRecords;
        public uint NoOfRecords
        {
            get { return _NoOfRecords; }
            set { _NoOfRecords = value; }
        }

        /// <summary>
        /// ScripCode and TradeId are unsigned, so they cannot hold negative values. A signed value
        /// from elsewhere needs an explicit cast: for example, -1 becomes 4294967295 in an
        /// unchecked context.
        /// </summary>
        private uint scripCode;
        public uint ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }
        private uint tradeId;
        public uint TradeId
        {
            get { return tradeId; }
            set { tradeId = value; }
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
        private int oppMemberId;
        public int OppMemberId
        {
            get { return oppMemberId; }
            set { oppMemberId = value; }
        }
        private int oppTraderId;
        public int OppTraderId
        {
            get { return oppTraderId; }
            set { oppTraderId = value; }
        }
        /// <summary>
        /// The date and time parts are byte arrays of unspecified length and are stored by
        /// reference. Two records given the same array share it.
        /// </summary>
        private byte[] year;
        public byte[] Year
        {
            get { return year; }
            set { year = value; }
        }
        private byte[] month;
        public byte[] Month
        {
            get { return month; }
            set { month = value; }
        }
        private byte[] day;
        public byte[] Day
        {
            get { return day; }
            set { day = value; }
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
        private byte[] transactionType;
        public byte[] TransactionType
        {
            get { return transactionType; }
            set { transactionType = value; }
        }
        private byte[] buyOrSell;
        public byte[] BuyOrSell
        {
            get { return buyOrSell; }
            set { buyOrSell = value; }
        }
        private byte[] orderTimeStamp;
        public byte[] OrderTimeStamp
        {
            get { return orderTimeStamp; }
            set { orderTimeStamp = value; }
        }
        private UInt64 transactionId;
        public UInt64 TransactionId
        {
            get { return transactionId; }
            set { transactionId = value; }
        }
        private uint transactionTag;
        public uint TransactionTag
        {
            get { return transactionTag; }
            set { transactionTag = value; }
        }
        private uint custCode;
        public uint CustCode
        {
            get { return custCode; }
            set { custCode = value; }
        }
        /// <summary>
        /// CAClass is 16-bit unsigned (0 to 65535), unlike the signed short CAClass in
        /// BOWSLTriggerUMS and BowOrderDetails. Moving a value between them needs a cast, which
        /// wraps values outside the overlapping range.
        /// </summary>
        private ushort cAClass;
        public ushort CAClass
        {
            get { return cAClass; }
            set { cAClass = value; }
        }
        private uint yield;
        public uint Yield
        {
            get { return yield; }
            set { yield = value; }
        }
        /// <summary>
        /// DirtyPrice is an unsigned 64-bit integer and Yield is an unsigned 32-bit integer. Both
        /// are whole numbers, and no scaling or conversion is applied here.
        /// </summary>
        private UInt64 dirtyPrice;
        public UInt64 DirtyPrice
        {
            get { return dirtyPrice; }
            set { dirtyPrice = value; }
        }
    }
}
