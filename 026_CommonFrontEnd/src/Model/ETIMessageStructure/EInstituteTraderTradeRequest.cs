/*
 * Request model describing one trade line: split instruction ID, scrip code, trade ID, rate,
 * quantity, counterparty member and trader, transaction tag and ID, customer and fund-manager IDs,
 * a record count, an online flag and several fillers. The trade moment is split into six separate
 * strings, Year through Second, rather than one date value. Side, transaction type, client and
 * CPCode are strings too. Every property is a plain backing-field pair, so nothing enforces
 * ranges, formats or consistency between fields.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteTraderTradeRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// Int16, so the count tops out at 32,767; an unchecked explicit cast of 40,000 to Int16
        /// wraps to -25,536.
        /// </summary>
        private Int16 _noOfRecords;
        public Int16 NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }

        /// <summary>
        /// A 16-bit number here, whereas ETraderSplitInstructionRequest holds IsOnlineUMS as a
        /// string, so moving the value between the two needs a conversion.
        /// </summary>
        private Int16 _isOnlineUMS;
        public Int16 IsOnlineUMS
        {
            get { return _isOnlineUMS; }
            set { _isOnlineUMS = value; }
        }

        private Int32 _splitInstructionID;
        public Int32 SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }

        private Int32 _scripCode;
        public Int32 ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }

        private Int32 _tradeID;
        public Int32 TradeID
        {
            get { return _tradeID; }
            set { _tradeID = value; }
        }

        /// <summary>
        /// Stored as a raw 32-bit integer; this class applies no scaling or decimal places.
        /// </summary>
        private Int32 _rate;
        public Int32 Rate
        {
            get { return _rate; }
            set { _rate = value; }
        }

        /// <summary>
        /// Int32 here, while ETraderSplitInstructionRequest keeps its Quantity as Int64, so a
        /// quantity above 2,147,483,647 taken from there cannot be stored without truncation.
        /// </summary>
        private Int32 _qty;
        public Int32 Qty
        {
            get { return _qty; }
            set { _qty = value; }
        }

        private Int32 _oppMemberID;
        public Int32 OppMemberID
        {
            get { return _oppMemberID; }
            set { _oppMemberID = value; }
        }

        private Int32 _oppTraderID;
        public Int32 OppTraderID
        {
            get { return _oppTraderID; }
            set { _oppTraderID = value; }
        }

        private Int32 _transactionTag;
        public Int32 TransactionTag
        {
            get { return _transactionTag; }
            set { _transactionTag = value; }
        }

        private Int32 _custCode;
        public Int32 CustCode
        {
            get { return _custCode; }
            set { _custCode = value; }
        }

        /// <summary>
        /// The only identifier in this class widened to Int64; the other IDs are Int32.
        /// </summary>
        private Int64 _transactionID;
        public Int64 TransactionID
        {
            get { return _transactionID; }
            set { _transactionID = value; }
        }

        private Int64 _longFiller1;
        public Int64 LongFiller1
        {
            get { return _longFiller1; }
            set { _longFiller1 = value; }
        }

        private Int64 _longFiller2;
        public Int64 LongFiller2
        {
            get { return _longFiller2; }
            set { _longFiller2 = value; }
        }
        private Int32 _intFiller1;
        public Int32 IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }

        private Int32 _fundManageID;
        public Int32 FundManageID
        {
            get { return _fundManageID; }
            set { _fundManageID = value; }
        }

        private Int16 _shortFiller1;
        public Int16 ShortFiller1
        {
            get { return _shortFiller1; }
            set { _shortFiller1 = value; }
        }
        private Int16 _shortFiller2;
        public Int16 ShortFiller2
        {
            get { return _shortFiller2; }
            set { _shortFiller2 = value; }
        }
        private Int16 _cAClass;
        public Int16 CAClass
        {
            get { return _cAClass; }
            set { _cAClass = value; }
        }

        private Int16 _filler1;
        public Int16 Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }

        /// <summary>
        /// Each date and time part is an independent string. Nothing checks ranges, such as a month
        /// of 1 to 12, or pads digits. Building a DateTime therefore means parsing all six parts
        /// and handling null for any that were left unset.
        /// </summary>
        private string _year;
        public string Year
        {
            get { return _year; }
            set { _year = value; }
        }

        private string _month;
        public string Month
        {
            get { return _month; }
            set { _month = value; }
        }

        private string _day;
        public string Day
        {
            get { return _day; }
            set { _day = value; }
        }

        private string _hour;
        public string Hour
        {
            get { return _hour; }
            set { _hour = value; }
        }

        private string _minute;
        public string Minute
        {
            get { return _minute; }
            set { _minute = value; }
        }

        private string _second;
        public string Second
        {
            get { return _second; }
            set { _second = value; }
        }

        private string _transactionType;
        public string TransactionType
        {
            get { return _transactionType; }
            set { _transactionType = value; }
        }

        /// <summary>
        /// Free text; the class defines no allowed values for the side.
        /// </summary>
        private string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }

        private string _clientID;
        public string ClientID
        {
            get { return _clientID; }
            set { _clientID = value; }
        }

        private string _cPCode;
        public string CPCode
        {
            get { return _cPCode; }
            set { _cPCode = value; }
        }
    }
}
