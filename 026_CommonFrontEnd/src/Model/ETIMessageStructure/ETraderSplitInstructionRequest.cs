/*
 * Request model carrying the full state of one split instruction. This covers identity (parent and
 * split IDs, scrip, ISIN, account) and sizing (quantity, disclosed, incremental and maximum
 * volume, accepted, deleted and traded quantities). It also covers timing strings, price
 * conditions, status and rejection text, created-by and updated-by IDs, and many fillers. Options
 * such as IsStartTime, IsMaxVolume and IsDeleted are strings, not booleans, and no allowed values
 * are defined. Every property is a plain field pair, so keeping related fields consistent is left
 * to callers.
 */
using System;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETraderSplitInstructionRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// Int16 count, at most 32,767; nothing here ties it to any list or to the other fields.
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
        /// Parent and split IDs are both 32-bit and default to 0, so an unset ID cannot be told
        /// apart from a real 0.
        /// </summary>
        private Int32 _parentInstructionID;
        public Int32 ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; }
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

        /// <summary>
        /// Int64, while DisclosedQuantity and MaxVolume are Int32. Copying a quantity into either
        /// needs an explicit cast, and in an unchecked context 3,000,000,000 cast to Int32 wraps to
        /// -1,294,967,296.
        /// </summary>
        private Int64 _quantity;
        public Int64 Quantity
        {
            get { return _quantity; }
            set { _quantity = value; }
        }

        private Int32 _disclosedQuantity;
        public Int32 DisclosedQuantity
        {
            get { return _disclosedQuantity; }
            set { _disclosedQuantity = value; }
        }

        /// <summary>
        /// Duration and Interval are bare 32-bit numbers; this class attaches no unit to them.
        /// </summary>
        private Int32 _duration;
        public Int32 Duration
        {
            get { return _duration; }
            set { _duration = value; }
        }

        private Int32 _interval;
        public Int32 Interval
        {
            get { return _interval; }
            set { _interval = value; }
        }

        /// <summary>
        /// The property name keeps the Increamental spelling, so serializers or mappers that match
        /// by name must use it as is.
        /// </summary>
        private Int64 _splitIncreamentalQuantity;
        public Int64 SplitIncreamentalQuantity 
        {
            get { return _splitIncreamentalQuantity; }
            set { _splitIncreamentalQuantity = value; }
        }

        private Int32 _maxVolume;
        public Int32 MaxVolume
        {
            get { return _maxVolume; }
            set { _maxVolume = value; }
        }

        /// <summary>
        /// Accepted, deleted and traded quantities are independent Int64 fields; no code here
        /// checks how they add up against Quantity.
        /// </summary>
        private Int64 _acceptedQuantity;
        public Int64 AcceptedQuantity
        {
            get { return _acceptedQuantity; }
            set { _acceptedQuantity = value; }
        }

        private Int64 _deletedQuantity;
        public Int64 DeletedQuantity
        {
            get { return _deletedQuantity; }
            set { _deletedQuantity = value; }
        }

        /// <summary>
        /// ConditionPrice, StopPrice and LTP are raw Int32 values with no scaling applied here;
        /// PriceCondition is a separate string.
        /// </summary>
        private Int32 _conditionPrice;
        public Int32 ConditionPrice
        {
            get { return _conditionPrice; }
            set { _conditionPrice = value; }
        }

        private Int64 _tradedQuantity;
        public Int64 TradedQuantity
        {
            get { return _tradedQuantity; }
            set { _tradedQuantity = value; }
        }

        /// <summary>
        /// Each Is option is a string, not a bool, so tests compare text, and an option that was
        /// never set is null.
        /// </summary>
        private string _isStartTime;
        public string IsStartTime
        {
            get { return _isStartTime; }
            set { _isStartTime = value; }
        }

        private string _isEndTimeEOD;
        public string IsEndTimeEOD
        {
            get { return _isEndTimeEOD; }
            set { _isEndTimeEOD = value; }
        }

        private string _isEndTimeCustom;
        public string IsEndTimeCustom
        {
            get { return _isEndTimeCustom; }
            set { _isEndTimeCustom = value; }
        }

        private string _isMaxVolume;
        public string IsMaxVolume
        {
            get { return _isMaxVolume; }
            set { _isMaxVolume = value; }
        }

        /// <summary>
        /// A string here but an Int16 in EInstituteTraderTradeRequest and
        /// ParentInstructionDetailsUMS, so the same option needs conversion when moved between
        /// them.
        /// </summary>
        private string _isOnlineUMS;
        public string IsOnlineUMS
        {
            get { return _isOnlineUMS; }
            set { _isOnlineUMS = value; }
        }

        private string _priceCondition;
        public string PriceCondition
        {
            get { return _priceCondition; }
            set { _priceCondition = value; }
        }

        /// <summary>
        /// InstructionType and BuyOrSell are free strings; no allowed values are enforced.
        /// </summary>
        private string _instructionType;
        public string InstructionType
        {
            get { return _instructionType; }
            set { _instructionType = value; }
        }
        private string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; }
        }

        /// <summary>
        /// CopyParentInst is a string option like the Is fields.
        /// </summary>
        private string _copyParentInst;
        public string CopyParentInst
        {
            get { return _copyParentInst; }
            set { _copyParentInst = value; }
        }

        /// <summary>
        /// Free-text flag; the class gives no list of accepted values.
        /// </summary>
        private string _aUDFlag;
        public string AUDFlag
        {
            get { return _aUDFlag; }
            set { _aUDFlag = value; }
        }


        private string _isManualInstruction;
        public string IsManualInstruction
        {
            get { return _isManualInstruction; }
            set { _isManualInstruction = value; }
        }

        /// <summary>
        /// StartTime and EndTime are raw strings; nothing parses them or checks that the start
        /// comes before the end.
        /// </summary>
        private string _startTime;
        public string StartTime
        {
            get { return _startTime; }
            set { _startTime = value; }
        }

        private string _endTime;
        public string EndTime
        {
            get { return _endTime; }
            set { _endTime = value; }
        }

        /// <summary>
        /// Account and Instruction are unconstrained text; this class applies no length limit.
        /// </summary>
        private string _account;
        public string Account
        {
            get { return _account; }
            set { _account = value; }
        }

        private string _instruction;
        public string Instruction
        {
            get { return _instruction; }
            set { _instruction = value; }
        }

        private string _replyText;
        public string ReplyText
        {
            get { return _replyText; }
            set { _replyText = value; }
        }

        private string _filler4;
        public string Filler4
        {
            get { return _filler4; }
            set { _filler4 = value; }
        }

        /// <summary>
        /// Kept as text, as on the reply classes, and not parsed here.
        /// </summary>
        private string _instructionTimeStamp;
        public string InstructionTimeStamp
        {
            get { return _instructionTimeStamp; }
            set { _instructionTimeStamp = value; }
        }

        private string _isDeleted;
        public string IsDeleted
        {
            get { return _isDeleted; }
            set { _isDeleted = value; }
        }

        /// <summary>
        /// InstMember reads and writes _memberInstructionID, and InstTrader below uses
        /// _traderInstructionID, so the public names differ from their backing fields.
        /// </summary>
        private Int32 _memberInstructionID;
        public Int32 InstMember
        {
            get { return _memberInstructionID; }
            set { _memberInstructionID = value; }
        }

        private Int32 _traderInstructionID;
        public Int32 InstTrader
        {
            get { return _traderInstructionID; }
            set { _traderInstructionID = value; }
        }

        /// <summary>
        /// BoltMember and BoltTrader are plain 32-bit IDs alongside InstMember and InstTrader;
        /// nothing here relates the two pairs.
        /// </summary>
        private Int32 _boltMember;
        public Int32 BoltMember
        {
            get { return _boltMember; }
            set { _boltMember = value; }
        }

        private Int32 _boltTrader;
        public Int32 BoltTrader
        {
            get { return _boltTrader; }
            set { _boltTrader = value; }
        }

        private Int16 _filler3;
        public Int16 Filler3
        {
            get { return _filler3; }
            set { _filler3 = value; }
        }

        /// <summary>
        /// A 16-bit code with no values defined in this class; it is 0 until set.
        /// </summary>
        private Int16 _retentionType;
        public Int16 RetentionType
        {
            get { return _retentionType; }
            set { _retentionType = value; }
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

        private Int32 _stopPrice;
        public Int32 StopPrice
        {
            get { return _stopPrice; }
            set { _stopPrice = value; }
        }

        private Int32 _lTP;
        public Int32 LTP
        {
            get { return _lTP; }
            set { _lTP = value; }
        }

        /// <summary>
        /// A 16-bit status code whose meanings are not defined here.
        /// </summary>
        private Int16 _autoRecallStatus;
        public Int16 AutoRecallStatus
        {
            get { return _autoRecallStatus; }
            set { _autoRecallStatus = value; }
        }

        private Int16 _shortFiller2;
        public Int16 ShortFiller2
        {
            get { return _shortFiller2; }
            set { _shortFiller2 = value; }
        }
        private Int32 _intFiller1;
        public Int32 IntFiller1
        {
            get { return _intFiller1; }
            set { _intFiller1 = value; }
        }

        private Int32 _intFiller2;
        public Int32 IntFiller2
        {
            get { return _intFiller2; }
            set { _intFiller2 = value; }
        }

        /// <summary>
        /// Character fillers are strings of any length; this class does not fix their size.
        /// </summary>
        private string _charFiller1;
        public string CharFiller1
        {
            get { return _charFiller1; }
            set { _charFiller1 = value; }
        }

        private string _charFiller2;
        public string CharFiller2
        {
            get { return _charFiller2; }
            set { _charFiller2 = value; }
        }


        /// <summary>
        /// InstructionStatus, Reason2 and RejectionReason are free strings; this class does not
        /// keep them consistent with IsDeleted or the quantity fields.
        /// </summary>
        private string _instructionStatus;
        public string InstructionStatus
        {
            get { return _instructionStatus; }
            set { _instructionStatus = value; }
        }

        private string _reason2;
        public string Reason2
        {
            get { return _reason2; }
            set { _reason2 = value; }
        }

        /// <summary>
        /// Four audit IDs record the creating and updating member and trader separately; none of
        /// them is set automatically.
        /// </summary>
        private Int32 _createdMemberBy;
        public Int32 CreatedMemberBy
        {
            get { return _createdMemberBy; }
            set { _createdMemberBy = value; }
        }

        private Int32 _createdTraderBy;
        public Int32 CreatedTraderBy
        {
            get { return _createdTraderBy; }
            set { _createdTraderBy = value; }
        }

        private Int32 _updatedMemberBy;
        public Int32 UpdatedMemberBy
        {
            get { return _updatedMemberBy; }
            set { _updatedMemberBy = value; }
        }

        private Int32 _updatedTraderBy;
        public Int32 UpdatedTraderBy
        {
            get { return _updatedTraderBy; }
            set { _updatedTraderBy = value; }
        }

        /// <summary>
        /// Spelled FundManagerId here, unlike FundManageID in the trade classes, which matters for
        /// name-based mapping.
        /// </summary>
        private Int32 _fundManagerId;
        public Int32 FundManagerId
        {
            get { return _fundManagerId; }
            set { _fundManagerId = value; }
        }

        /// <summary>
        /// First and last trade times are strings with no parsing or ordering check.
        /// </summary>
        private string _firstTradeTime;
        public string FirstTradeTime
        {
            get { return _firstTradeTime; }
            set { _firstTradeTime = value; }
        }

        private string _lastTradeTime;
        public string LastTradeTime
        {
            get { return _lastTradeTime; }
            set { _lastTradeTime = value; }
        }

        private string _iSIN;
        public string ISIN
        {
            get { return _iSIN; }
            set { _iSIN = value; }
        }

        private string _rejectionReason;
        public string RejectionReason
        {
            get { return _rejectionReason; }
            set { _rejectionReason = value; }
        }

        /// <summary>
        /// Two 64-bit market volume figures; the class computes nothing from them, and both default
        /// to 0.
        /// </summary>
        private Int64 _mktVolZALVITRO_First;
        public Int64 MktVolZALVITRO_First
        {
            get { return _mktVolZALVITRO_First; }
            set { _mktVolZALVITRO_First = value; }
        }

        private Int64 _mktVolNSE_First;
        public Int64 MktVolNSE_First
        {
            get { return _mktVolNSE_First; }
            set { _mktVolNSE_First = value; }
        }
    }
}
