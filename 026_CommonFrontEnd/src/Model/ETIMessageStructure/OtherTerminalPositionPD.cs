/*
 * Defines the messages for the OtherTerminalPosition PD exchange: a request, a direct reply, a
 * reply holding a list of position records, and the record type. The request and reply members
 * match EOtherTerminalOrderPDRequest and EOtherTerminalOrderPDResponse exactly, so the two request
 * classes differ only in type, not in content. EOtherTerminalPositionPDUMS carries a count and an
 * untyped list. Each EOtherTerminalPositionPDUMSRepeat holds IDs, quantities, values, flags,
 * member and trader codes, client data and timestamps. All properties simply store and return a
 * field.
 */
using System.Collections.Generic;


namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Its members match EOtherTerminalOrderPDRequest, so code that builds either must choose the
    /// right class. Nothing in these declared fields marks which exchange a request belongs to.
    /// </summary>
    public class EOtherTerminalPositionPDRequest : EInstitutionInstructionBaseRequest
    {
        int _filler1;

        public int Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
        int _parentInstructionID;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }
        int _splitInstructionID;

        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }
        /// <summary>
        /// PDType is stored as a short with no range or value check, and it is 0 if never set.
        /// </summary>
        short _pdType;

        public short PDType
        {
            get { return _pdType; }
            set { _pdType = value; }
        }
        short _filler2;

        public short Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }
    }

    /// <summary>
    /// Reply whose string Filler1 and Filler2 differ in type from the int and short fillers of the
    /// same names on the request, so they cannot be copied across without conversion.
    /// </summary>
    public class EOtherTerminalPositionPDResponse : EInstitutionInstructionBaseReply
    {
        int _replyCode;

        public int ReplyCode
        {
            get { return _replyCode; }
            set { _replyCode = value; }
        }
        int _parentInstructionID;

        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
        }
        int _splitInstructionID;

        public int SplitInstructionID
        {
            get { return _splitInstructionID; }
            set { _splitInstructionID = value; }
        }
        string _filler1;

        public string Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
        string _filler2;

        public string Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }
        string _instructionTimeStamp;

        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }
        string _replyText;

        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }
    }


    /// <summary>
    /// List reply in which NoOfRecords (a short, at most 32767) is kept apart from the list. The
    /// list is null until set and typed object, so elements need a cast to
    /// EOtherTerminalPositionPDUMSRepeat or whatever type was stored.
    /// </summary>
    public class EOtherTerminalPositionPDUMS : EInstitutionInstructionBaseReply
    {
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
        List<object> _repeatList;

        public List<object> EOtherTerminalPositionPDUMSRepeat
        {
            get { return _repeatList; }
            set { _repeatList = value; }
        }
    }

    /// <summary>
    /// Position record without a base class. Compared with EOnlineOtherTerminalPositionRepeat, it
    /// adds FundManageID and has no IntFiller2 or GeneratedFrom.
    /// </summary>
    public class EOtherTerminalPositionPDUMSRepeat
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
        /// TradeID is an int and TransactionID a long. Assigning TransactionID to an int needs an
        /// explicit cast, which in an unchecked context drops the high bits of values above
        /// 2,147,483,647.
        /// </summary>
        long _transactionID;

        public long TransactionID
        {
            get { return _transactionID; }
            set { _transactionID = value; }
        }
        /// <summary>
        /// Each quantity or value has a separately stored incremental counterpart. No property
        /// recalculates one from the other, so whoever fills the record must keep them consistent.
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
        /// <summary>
        /// The three market volume fields and CuTrdQty are independent longs, and none is summed or
        /// derived here.
        /// </summary>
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
        /// AvgRate is an int, narrower than the long value fields beside it.
        /// </summary>
        int _avgRate;

        public int AvgRate
        {
            get { return _avgRate; }
            set { _avgRate = value; }
        }
        int _transactionTag;

        public int TransactionTag
        {
            get { return _transactionTag; }
            set { _transactionTag = value; }
        }
        /// <summary>
        /// TransactionType, BuyOrSell and AUDFlag are unvalidated strings.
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
        int _instMember;

        public int InstMember
        {
            get { return _instMember; }
            set { _instMember = value; }
        }
        int _intFiller;

        public int IntFiller
        {
            get { return _intFiller; }
            set { _intFiller = value; }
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
        int _intFiller1;

        public int IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }
        /// <summary>
        /// FundManageID is an int, like FundManager on FirstLastTradeStatusRequest, but the names
        /// differ and nothing links the two.
        /// </summary>
        int _fundManageID;

        public int FundManageID
        {
            get { return _fundManageID; }
            set { _fundManageID = value; }
        }
        short _shortFiller1;

        public short ShortFiller1
        {
            get { return _shortFiller1; }
            set { _shortFiller1 = value; }
        }
        short _shortFiller2;

        public short ShortFiller2
        {
            get { return _shortFiller2; }
            set { _shortFiller2 = value; }
        }
        /// <summary>
        /// CAClass is a short, and its allowed codes are not checked here.
        /// </summary>
        short _caClass;

        public short CAClass
        {
            get { return _caClass; }
            set { _caClass = value; }
        }
        short _filler1;

        public short Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }
        /// <summary>
        /// ClientID is a string while CustCode is an int, so the two identifiers are kept in
        /// different forms and neither is derived from the other.
        /// </summary>
        string _clientID;

        public string ClientID
        {
            get { return _clientID; }
            set { _clientID = value; }
        }
        string _orderTimeStamp;

        public string OrderTimeStamp
        {
            get { return _orderTimeStamp; }
            set { _orderTimeStamp = value; }
        }
        /// <summary>
        /// The timestamps and Remarks are stored as given, with no parsing or trimming and no
        /// default other than null.
        /// </summary>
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
    }
}
