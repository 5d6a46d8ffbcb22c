/*
 * Describes a reply holding a list of position records, together with the record type itself.
 * EOnlineOtherTerminalPosition, derived from EInstitutionInstructionBaseReply, carries a count, a
 * filler and a List<object> of records. EOnlineOtherTerminalPositionRepeat is the flat record with
 * IDs, quantities, values, flags, member and trader codes, and timestamps. All properties are
 * plain field wrappers, so nothing here computes incremental or cumulative values from one
 * another.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOnlineOtherTerminalPosition : EInstitutionInstructionBaseReply
    {
        /// <summary>
        /// Short count, capped at 32767, held apart from the list. Nothing here keeps it equal to
        /// the list's Count.
        /// </summary>
        short _noOfRecords;

        public short NoOfRecords
        {
            get { return _noOfRecords; }
            set { _noOfRecords = value; }
        }
        short _filler;

        public short Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }
        /// <summary>
        /// The property exposing this list shares its name with the record class
        /// EOnlineOtherTerminalPositionRepeat. The list is typed object and starts null, and the
        /// compiler does not restrict its elements to that class.
        /// </summary>
        List<object> _repeatList;

        public List<object> EOnlineOtherTerminalPositionRepeat
        {
            get { return _repeatList; }
            set { _repeatList = value; }
        }
    }
    /// <summary>
    /// One position record with no base class. Compared with EOtherTerminalPositionPDUMSRepeat, it
    /// adds IntFiller2 and GeneratedFrom and lacks FundManageID.
    /// </summary>
    public class EOnlineOtherTerminalPositionRepeat
    {
        int _splitInstructionID;

        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }
        int _parentInstructionID;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }
        int _scripCode;

        public int ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }
        int _tradeID;

        public int TradeID
        {
            get { return _tradeID; }
            set { _tradeID = value; }
        }
        /// <summary>
        /// TransactionID is a long while TradeID is an int, so moving TransactionID into an int
        /// needs an explicit cast.
        /// </summary>
        long _transactionID;

        public long TransactionID
        {
            get { return _transactionID; }
            set { _transactionID = value; }
        }
        /// <summary>
        /// The quantities and values, each with an incremental counterpart, are independent longs.
        /// No property derives one from another, so IncrementalQty, for example, is not recomputed
        /// when Qty changes.
        /// </summary>
        long _incrementalQty;

        public long IncrementalQty
        {
            get { return _incrementalQty; }
            set { _incrementalQty = value; }
        }
        long _qty;

        public long Qty
        {
            get { return _qty; }
            set { _qty = value; }
        }
        long _tradeValue;

        public long TradeValue
        {
            get { return _tradeValue; }
            set { _tradeValue = value; }
        }
        long _incrementalValue;

        public long IncrementalValue
        {
            get { return _incrementalValue; }
            set { _incrementalValue = value; }
        }
        long _marketVolOT;

        public long MarketVolOT
        {
            get { return _marketVolOT; }
            set { _marketVolOT = value; }
        }
        long _otpMarketVol;

        public long OTPMarketVol
        {
            get { return _otpMarketVol; }
            set { _otpMarketVol = value; }
        }
        long _incrOTPMarketVol;

        public long IncrOTPMarketVol
        {
            get { return _incrOTPMarketVol; }
            set { _incrOTPMarketVol = value; }
        }
        long _cuTrdQty;

        public long CuTrdQty
        {
            get { return _cuTrdQty; }
            set { _cuTrdQty = value; }
        }
        /// <summary>
        /// AvgRate is an int while the quantity and value fields are long, so a rate above
        /// 2,147,483,647 does not fit.
        /// </summary>
        int _avgRate;

        public int AvgRate
        {
            get { return _avgRate; }
            set { _avgRate = value; }
        }
        int _intFiller;

        public int IntFiller
        {
            get { return _intFiller; }
            set { _intFiller = value; }
        }
        int _transactionTag;

        public int TransactionTag
        {
            get { return _transactionTag; }
            set { _transactionTag = value; }
        }
        /// <summary>
        /// TransactionType, BuyOrSell and AUDFlag are free strings, and no set of allowed values is
        /// enforced here.
        /// </summary>
        string _transactionType;

        public string TransactionType
        {
            get { return _transactionType; }
            set { _transactionType = value; }
        }
        string _buyOrSell;

        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }
        string _audFlag;

        public string AUDFlag
        {
            get { return _audFlag; }
            set { _audFlag = value; }
        }
        int _custCode;

        public int CustCode
        {
            get { return _custCode; }
            set { _custCode = value; }
        }
        /// <summary>
        /// Member and trader codes are plain ints, and one that was never assigned reads as 0.
        /// </summary>
        int _instMember;

        public int InstMember
        {
            get { return _instMember; }
            set { _instMember = value; }
        }
        int _intFiller1;

        public int IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }
        int _instTrader;

        public int InstTrader
        {
            get { return _instTrader; }
            set { _instTrader = value; }
        }
        int _boltMember;

        public int BoltMember
        {
            get { return _boltMember; }
            set { _boltMember = value; }
        }
        int _boltTrader;

        public int BoltTrader
        {
            get { return _boltTrader; }
            set { _boltTrader = value; }
        }
        int _uniqueIdentifierID;

        public int UniqueIdentifierID
        {
            get { return _uniqueIdentifierID; }
            set { _uniqueIdentifierID = value; }
        }
        string _charFiller;

        public string CharFiller
        {
            get { return _charFiller; }
            set { _charFiller = value; }
        }
        int _intFiller2;

        public int IntFiller2
        {
            get { return _intFiller2; }
            set { _intFiller2 = value; }
        }
        short _shortFiller1;

        public short ShortFiller1
        {
            get { return _shortFiller1; }
            set { _shortFiller1 = value; }
        }
        /// <summary>
        /// CAClass is a short, so its values are limited to -32768 through 32767.
        /// </summary>
        short _caClass;

        public short CAClass
        {
            get { return _caClass; }
            set { _caClass = value; }
        }
        short _shortFiller2;

        public short ShortFiller2
        {
            get { return _shortFiller2; }
            set { _shortFiller2 = value; }
        }
        short _filler1;

        public short Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
        string _clientID;

        public string ClientID
        {
            get { return _clientID; }
            set { _clientID = value; }
        }
        /// <summary>
        /// OrderTimeStamp, InstructionTimeStamp, Remarks and GeneratedFrom are strings stored
        /// exactly as given, with null meaning never set.
        /// </summary>
        string _orderTimeStamp;

        public string OrderTimeStamp
        {
            get { return _orderTimeStamp; }
            set { _orderTimeStamp = value; }
        }
        string _instructionTimeStamp;

        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }
        string _remarks;

        public string Remarks
        {
            get { return _remarks; }
            set { _remarks = value; }
        }
        string _generatedFrom;

        public string GeneratedFrom
        {
            get { return _generatedFrom; }
            set { _generatedFrom = value; }
        }
    }
}
