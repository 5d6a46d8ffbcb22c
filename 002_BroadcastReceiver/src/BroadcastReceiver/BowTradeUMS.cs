/*
 * Holds one trade record with an unsigned scrip code and trade ID, signed rate, quantity and
 * counterparty IDs, string date, time and descriptive fields, and an unsigned 64-bit transaction
 * ID and dirty price. Properties are plain pass-throughs, so unset strings read as null and
 * numbers as zero. It mirrors BowOnlineTradeUMS field for field, except that its text and date
 * parts are strings rather than byte arrays and it has no record count. Moving data between the
 * two classes needs a conversion for each of those fields.
 */
using System;

namespace BroadcastReceiver
{
    public class BowTradeUMS
    {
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
        /// <summary>
        /// Rate and Qty are signed while ScripCode and TradeId are unsigned. A negative rate or
        /// quantity can be stored, but a negative ID cannot.
        /// </summary>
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
        /// The date parts are declared day first as separate strings and are never parsed.
        /// OrderTimeStamp is a separate string that nothing here ties to them.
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
        private string transactionType;
        public string TransactionType
        {
            get { return transactionType; }
            set { transactionType = value; }
        }
        private string buyOrSell;
        public string BuyOrSell
        {
            get { return buyOrSell; }
            set { buyOrSell = value; }
        }
        private string orderTimeStamp;
        public string OrderTimeStamp
        {
            get { return orderTimeStamp; }
            set { orderTimeStamp = value; }
        }
        /// <summary>
        /// TransactionId is 64-bit unsigned while TradeId is 32-bit unsigned. A TransactionId above
        /// 4294967295 cannot be copied into TradeId without loss.
        /// </summary>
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
        private UInt64 dirtyPrice;
        public UInt64 DirtyPrice
        {
            get { return dirtyPrice; }
            set { dirtyPrice = value; }
        }

    }
}
