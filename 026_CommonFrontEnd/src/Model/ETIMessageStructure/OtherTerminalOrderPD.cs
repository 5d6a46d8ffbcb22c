/*
 * Models the OtherTerminalOrder PD exchange, keyed by parent and split instruction IDs. It covers
 * a request, its reply, a reply carrying a list of records, and the record type.
 * EOtherTerminalOrderPDRequest derives from EInstitutionInstructionBaseRequest, while
 * EOtherTerminalOrderPDResponse and EOtherTerminalOrderPDUMS derive from
 * EInstitutionInstructionBaseReply. Every property is a plain wrapper over its own field, so
 * counts, quantities and statuses are stored exactly as set and never derived.
 */
using System.Collections.Generic;


namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Request with the same members as EOtherTerminalPositionPDRequest. PDType is a short code
    /// whose allowed values are not checked here.
    /// </summary>
    public class EOtherTerminalOrderPDRequest : EInstitutionInstructionBaseRequest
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
    /// Reply echoing ParentInstructionID and SplitInstructionID alongside ReplyCode and ReplyText.
    /// Its Filler1 and Filler2 are strings, unlike the int and short fillers of the same names on
    /// the request.
    /// </summary>
    public class EOtherTerminalOrderPDResponse : EInstitutionInstructionBaseReply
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
    /// NoOfRecords is a separate short (at most 32767) that is not synchronized with the list, and
    /// the list itself is null until assigned.
    /// </summary>
    public class EOtherTerminalOrderPDUMS : EInstitutionInstructionBaseReply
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
        /// <summary>
        /// Typed List&lt;object&gt; and exposed under the record class's own name. Elements must be
        /// cast back to EOtherTerminalOrderPDUMSRepeat or whatever type was stored, and a
        /// mismatched element fails only at that cast.
        /// </summary>
        List<object> _repeatList;

        public List<object> EOtherTerminalOrderPDUMSRepeat
        {
            get { return _repeatList; }
            set { _repeatList = value; }
        }
    }

    /// <summary>
    /// One order record with no base class. It carries its own ReplyText and InstructionTimeStamp,
    /// so each record in a list can hold values that differ from the others.
    /// </summary>
    public class EOtherTerminalOrderPDUMSRepeat
    {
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
        int _scripCode;

        public int ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; }
        }
        /// <summary>
        /// The order quantities are longs set independently. Nothing here checks, for example, that
        /// AcceptedQuantity, DeletedQuantity and TradedQuantity stay within Quantity.
        /// </summary>
        long _quantity;

        public long Quantity
        {
            get { return _quantity; }
            set { _quantity = value; }
        }
        /// <summary>
        /// IncreamentalQuantity is spelled as declared, and code referring to it must use this
        /// spelling.
        /// </summary>
        long _increamentalQuantity;

        public long IncreamentalQuantity
        {
            get { return _increamentalQuantity; }
            set { _increamentalQuantity = value; }
        }
        long _acceptedQuantity;

        public long AcceptedQuantity
        {
            get { return _acceptedQuantity; }
            set { _acceptedQuantity = value; }
        }
        long _deletedQuantity;

        public long DeletedQuantity
        {
            get { return _deletedQuantity; }
            set { _deletedQuantity = value; }
        }
        long _tradedQuantity;

        public long TradedQuantity
        {
            get { return _tradedQuantity; }
            set { _tradedQuantity = value; }
        }
        /// <summary>
        /// DisclosedQuantity and Price are ints while the other quantities are longs, so
        /// 3,000,000,000 fits in Quantity but not in DisclosedQuantity.
        /// </summary>
        int _disclosedQuantity;

        public int DisclosedQuantity
        {
            get { return _disclosedQuantity; }
            set { _disclosedQuantity = value; }
        }
        int _price;

        public int Price
        {
            get { return _price; }
            set { _price = value; }
        }
        long _marketVolOT;

        public long MarketVolOT
        {
            get { return _marketVolOT; }
            set { _marketVolOT = value; }
        }
        long _incrMarketVolOT;

        public long IncrMarketVolOT
        {
            get { return _incrMarketVolOT; }
            set { _incrMarketVolOT = value; }
        }
        /// <summary>
        /// IsOnlineUMS, BuyOrSell, AUDFlag and IsManualInstruction are strings, so their allowed
        /// values are neither typed nor validated here.
        /// </summary>
        string _isOnlineUMS;

        public string IsOnlineUMS
        {
            get { return _isOnlineUMS; }
            set { _isOnlineUMS = value; }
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
        string _isManualInstruction;

        public string IsManualInstruction
        {
            get { return _isManualInstruction; }
            set { _isManualInstruction = value; }
        }
        /// <summary>
        /// TerminalName and Instruction are free text, with no length limit applied in this class.
        /// </summary>
        string _terminalName;

        public string TerminalName
        {
            get { return _terminalName; }
            set { _terminalName = value; }
        }
        string _instruction;

        public string Instruction
        {
            get { return _instruction; }
            set { _instruction = value; }
        }
        int _intFiller1;

        public int IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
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
        short _shortFiller2;

        public short ShortFiller2
        {
            get { return _shortFiller2; }
            set { _shortFiller2 = value; }
        }
        string _replyText;

        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }
        string _filler4;

        public string Filler4
        {
            get { return _filler4; }
            set { _filler4 = value; }
        }
        string _instructionTimeStamp;

        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }
        /// <summary>
        /// InstructionStatus, Reason2 and the character fillers are strings like the rest, and an
        /// unset one is null, not empty.
        /// </summary>
        string _instructionStatus;

        public string InstructionStatus
        {
            get { return _instructionStatus; }
            set { _instructionStatus = value; }
        }
        string _charFiller1;

        public string CharFiller1
        {
            get { return _charFiller1; }
            set { _charFiller1 = value; }
        }
        string _charFiller2;

        public string CharFiller2
        {
            get { return _charFiller2; }
            set { _charFiller2 = value; }
        }
        string _reason2;

        public string Reason2
        {
            get { return _reason2; }
            set { _reason2 = value; }
        }
    }
}
