/*
 * Defines a batch reply, EInstituteInstructionTradeUMS, which holds a 16-bit record count, a
 * filler and an untyped list. It also defines EInstituteInstructionTradeDetails, a class with no
 * base class describing one trade. The details class uses most of the trade fields of
 * EInstituteTraderTradeRequest, without its record count or online flag, and adds GeneratedFrom.
 * The list is declared as List<object>, so nothing forces its entries to be details objects, and
 * readers must cast each item. NoOfRecords and the list's actual Count are separate values that no
 * code here keeps in step.
 */
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteInstructionTradeUMS : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// Int16 caps the count at 32,767; it is stored as given and is not derived from
        /// InstructionTradeList.
        /// </summary>
        private Int16 _noOfRecords;
        public Int16 NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }

        private Int16 _filler;
        public Int16 Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }

        /// <summary>
        /// Null until a caller assigns a list, so code reading InstructionTradeList must check for
        /// null as well as casting each element.
        /// </summary>
        private List<object> _instructionTradeList;
        public List<object> InstructionTradeList
        {
            get { return _instructionTradeList; }
            set { _instructionTradeList = value; }
        }
    }

    /// <summary>
    /// Plain record for one trade entry with no behaviour; every property defaults to 0 or null.
    /// </summary>
    public class EInstituteInstructionTradeDetails
    {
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

        /// <summary>
        /// Spelled TradeId here but TradeID in EInstituteTraderTradeRequest, so name-based mapping
        /// between the two needs care.
        /// </summary>
        private Int32 _tradeId;
        public Int32 TradeId
        {
            get { return _tradeId; }
            set { _tradeId = value; }
        }

        private Int32 _rate;
        public Int32 Rate
        {
            get { return _rate; }
            set { _rate = value; }
        }

        /// <summary>
        /// Int32, so quantities above 2,147,483,647 do not fit.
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
        /// The only 64-bit identifier in this class.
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

        /// <summary>
        /// Named Filler here but Filler1 in EInstituteTraderTradeRequest.
        /// </summary>
        private Int16 _filler;
        public Int16 Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }

        /// <summary>
        /// Date and time arrive as six separate strings with no validation. Month and Day are not
        /// range-checked, so a value like "13" is stored as readily as "12", and any part left
        /// unset is null.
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

        /// <summary>
        /// Present only on this details class, not on EInstituteTraderTradeRequest; its allowed
        /// values are not defined here.
        /// </summary>
        private string _generatedFrom;
        public string GeneratedFrom
        {
            get { return _generatedFrom; }
            set { _generatedFrom = value; }
        }
    }
}
