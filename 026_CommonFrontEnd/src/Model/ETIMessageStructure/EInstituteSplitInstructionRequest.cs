/*
 * Holds the values of one instruction request as a mutable property bag with no logic of its own.
 * Each private field is read and written only through its matching public property, whose getter
 * returns the field and whose setter stores the value unchanged, without checks. The class extends
 * EInstitutionInstructionBaseRequest, so an instance also carries whatever that base type
 * declares. Nothing ties one field to another, so callers may set values in any order and must
 * keep related values consistent themselves. The constructor sets RejectionReason to an empty
 * string; every other string starts as null and every number starts at zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Instances are plain carriers: there is no validation, formatting, parsing or synchronization
    /// here, so anything assigned is kept as is until overwritten, and a later set of the same
    /// property simply replaces the earlier value.
    /// </summary>
    public class EInstituteSplitInstructionRequest : EInstitutionInstructionBaseRequest
    {


        /// <summary>
        /// The short fields hold only -32768 to 32767; assigning an int such as 40000 needs an
        /// explicit cast, and in an unchecked context (short)40000 becomes -25536.
        /// </summary>
        private short _NoOfRecords;
        private short _Filler;
        /// <summary>
        /// Both ID fields start at 0 when not set, so a reader cannot tell an unset ID from an
        /// explicit zero.
        /// </summary>
        private int _ParentInstructionID;
        private int _SplitInstructionID;
        private int _ScripCode;
        private int _DisclosedQuantity;
        private int _Duration;
        private int _Interval;
        private int _MaxVolume;
        /// <summary>
        /// Prices are kept as int, not decimal, so any scaling of a price into a whole number has
        /// to happen before it is assigned here.
        /// </summary>
        private int _ConditionPrice;
        private int _InstMember;
        private int _InstTrader;
        private int _BoltMember;
        private int _BoltTrader;
        private short _Filler3;
        /// <summary>
        /// This is a free string, so it starts null and accepts any length or content.
        /// </summary>
        private string _ISIN;
        private short _RetentionType;
        /// <summary>
        /// Quantities here are long, while DisclosedQuantity and MaxVolume above are int, so
        /// copying between them is not symmetric: a long needs an explicit cast to fit an int.
        /// </summary>
        private long _Quantity;
        private long _SplitIncreamentalQuantity;
        private long _AcceptedQuantity;
        private long _DeletedQuantity;
        private long _TradedQuantity;
        /// <summary>
        /// These yes/no style values are stored as strings rather than bool, so any text, including
        /// null or empty, is accepted and each reader decides what counts as set.
        /// </summary>
        private string _IsStartTime;
        private string _IsEndTimeEOD;
        private string _IsEndTimeCustom;
        private string _IsMaxVolume;
        private string _IsOnlineUMS;
        private string _PriceCondition;
        private string _InstructionType;
        private string _BuyOrSell;
        private string _CopyParentInst;
        private string _AUDFlag;
        private string _IsManualInstruction;
        /// <summary>
        /// Times are kept as unparsed strings, so nothing checks their format or that the start
        /// comes before the end.
        /// </summary>
        private string _StartTime;
        private string _EndTime;
        private string _Account;
        private string _Instruction;
        private string _ReplyText;
        private string _Filler4;
        private string _InstructionTimeStamp;
        private string _IsDeleted;
        private string _InstructionStatus;
        /// <summary>
        /// These extra fields of each width are stored and returned like any other; this class
        /// gives them no meaning.
        /// </summary>
        private long _LongFiller1;
        private long _LongFiller2;
        private int _StopPrice;
        private int _LTP;
        private int _IntFiller1;
        private int _IntFiller2;
        private short _AutoRecallStatus;
        private short _ShortFiller2;
        private string _CharFiller1;
        private string _CharFiller2;
        private string _Reason2;
        /// <summary>
        /// The created and updated IDs are separate fields, so setting one pair leaves the other
        /// pair unchanged.
        /// </summary>
        private int _CreatedMemberBy;
        private int _CreatedTraderBy;
        private int _UpdatedMemberBy;
        private int _UpdatedTraderBy;
        private int _FundManagerId;
        /// <summary>
        /// Trade times are plain strings and start null, since the constructor does not touch them.
        /// </summary>
        private string _FirstTradeTime;
        private string _LastTradeTime;
        /// <summary>
        /// This is the only string given a value at construction, so it is empty rather than null
        /// until set.
        /// </summary>
        private string _RejectionReason;
        /// <summary>
        /// Both market-volume values are long and start at zero.
        /// </summary>
        private long _MktVolZALVITRO_First;
        private long _MktVolNSE_First;

        /// <summary>
        /// Stored as short, so a count above 32767 cannot be held without wrapping when cast from a
        /// wider type.
        /// </summary>
        public short NoOfRecords
        {
            get
            {
                return _NoOfRecords;
            }
            set
            {
                _NoOfRecords = value;
            }
        }
        public short Filler
        {
            get
            {
                return _Filler;
            }
            set
            {
                _Filler = value;
            }
        }
        /// <summary>
        /// Nothing here checks that this ID refers to any other instruction; the value is kept
        /// exactly as assigned.
        /// </summary>
        public int ParentInstructionID
        {
            get
            {
                return _ParentInstructionID;
            }
            set
            {
                _ParentInstructionID = value;
            }
        }
        public int SplitInstructionID
        {
            get
            {
                return _SplitInstructionID;
            }
            set
            {
                _SplitInstructionID = value;
            }
        }
        public int ScripCode
        {
            get
            {
                return _ScripCode;
            }
            set
            {
                _ScripCode = value;
            }
        }
        /// <summary>
        /// Held as int while Quantity is long: for example, a Quantity of 5,000,000,000 cast with
        /// (int) in an unchecked context yields 705,032,704, so callers must range-check before
        /// copying.
        /// </summary>
        public int DisclosedQuantity
        {
            get
            {
                return _DisclosedQuantity;
            }
            set
            {
                _DisclosedQuantity = value;
            }
        }
        public int Duration
        {
            get
            {
                return _Duration;
            }
            set
            {
                _Duration = value;
            }
        }
        public int Interval
        {
            get
            {
                return _Interval;
            }
            set
            {
                _Interval = value;
            }
        }
        /// <summary>
        /// This int value and the string IsMaxVolume are independent; setting one does not change
        /// or check the other.
        /// </summary>
        public int MaxVolume
        {
            get
            {
                return _MaxVolume;
            }
            set
            {
                _MaxVolume = value;
            }
        }
        public int ConditionPrice
        {
            get
            {
                return _ConditionPrice;
            }
            set
            {
                _ConditionPrice = value;
            }
        }
        public int InstMember
        {
            get
            {
                return _InstMember;
            }
            set
            {
                _InstMember = value;
            }
        }
        public int InstTrader
        {
            get
            {
                return _InstTrader;
            }
            set
            {
                _InstTrader = value;
            }
        }
        public int BoltMember
        {
            get
            {
                return _BoltMember;
            }
            set
            {
                _BoltMember = value;
            }
        }
        public int BoltTrader
        {
            get
            {
                return _BoltTrader;
            }
            set
            {
                _BoltTrader = value;
            }
        }
        public short Filler3
        {
            get
            {
                return _Filler3;
            }
            set
            {
                _Filler3 = value;
            }
        }
        /// <summary>
        /// Returns null if never assigned, because the constructor only sets RejectionReason.
        /// </summary>
        public string ISIN
        {
            get
            {
                return _ISIN;
            }
            set
            {
                _ISIN = value;
            }
        }
        public short RetentionType
        {
            get
            {
                return _RetentionType;
            }
            set
            {
                _RetentionType = value;
            }
        }
        /// <summary>
        /// Long total for the request; no check ties it to DisclosedQuantity, the split increment
        /// or the accepted, deleted and traded amounts.
        /// </summary>
        public long Quantity
        {
            get
            {
                return _Quantity;
            }
            set
            {
                _Quantity = value;
            }
        }
        /// <summary>
        /// The step size is stored as given; nothing checks that it is positive or no larger than
        /// Quantity.
        /// </summary>
        public long SplitIncreamentalQuantity
        {
            get
            {
                return _SplitIncreamentalQuantity;
            }
            set
            {
                _SplitIncreamentalQuantity = value;
            }
        }
        public long AcceptedQuantity
        {
            get
            {
                return _AcceptedQuantity;
            }
            set
            {
                _AcceptedQuantity = value;
            }
        }
        public long DeletedQuantity
        {
            get
            {
                return _DeletedQuantity;
            }
            set
            {
                _DeletedQuantity = value;
            }
        }
        /// <summary>
        /// Accepted, deleted and traded quantities are independent setters, so their sum is not
        /// kept equal to or below Quantity by this class.
        /// </summary>
        public long TradedQuantity
        {
            get
            {
                return _TradedQuantity;
            }
            set
            {
                _TradedQuantity = value;
            }
        }
        /// <summary>
        /// Like the other flag strings, the getter returns whatever was last assigned, null if
        /// never set.
        /// </summary>
        public string IsStartTime
        {
            get
            {
                return _IsStartTime;
            }
            set
            {
                _IsStartTime = value;
            }
        }
        public string IsEndTimeEOD
        {
            get
            {
                return _IsEndTimeEOD;
            }
            set
            {
                _IsEndTimeEOD = value;
            }
        }
        public string IsEndTimeCustom
        {
            get
            {
                return _IsEndTimeCustom;
            }
            set
            {
                _IsEndTimeCustom = value;
            }
        }
        public string IsMaxVolume
        {
            get
            {
                return _IsMaxVolume;
            }
            set
            {
                _IsMaxVolume = value;
            }
        }
        public string IsOnlineUMS
        {
            get
            {
                return _IsOnlineUMS;
            }
            set
            {
                _IsOnlineUMS = value;
            }
        }
        public string PriceCondition
        {
            get
            {
                return _PriceCondition;
            }
            set
            {
                _PriceCondition = value;
            }
        }
        /// <summary>
        /// Stored as a string, so any value, including ones unknown to readers, is accepted.
        /// </summary>
        public string InstructionType
        {
            get
            {
                return _InstructionType;
            }
            set
            {
                _InstructionType = value;
            }
        }
        /// <summary>
        /// A string rather than an enum, so side values are not restricted to a fixed set here.
        /// </summary>
        public string BuyOrSell
        {
            get
            {
                return _BuyOrSell;
            }
            set
            {
                _BuyOrSell = value;
            }
        }
        public string CopyParentInst
        {
            get
            {
                return _CopyParentInst;
            }
            set
            {
                _CopyParentInst = value;
            }
        }
        /// <summary>
        /// Kept as a free string; this class gives it no meaning and does not check it.
        /// </summary>
        public string AUDFlag
        {
            get
            {
                return _AUDFlag;
            }
            set
            {
                _AUDFlag = value;
            }
        }
        public string IsManualInstruction
        {
            get
            {
                return _IsManualInstruction;
            }
            set
            {
                _IsManualInstruction = value;
            }
        }
        /// <summary>
        /// No parsing happens on set, so an invalid time is only found by whoever later reads it.
        /// </summary>
        public string StartTime
        {
            get
            {
                return _StartTime;
            }
            set
            {
                _StartTime = value;
            }
        }
        public string EndTime
        {
            get
            {
                return _EndTime;
            }
            set
            {
                _EndTime = value;
            }
        }
        public string Account
        {
            get
            {
                return _Account;
            }
            set
            {
                _Account = value;
            }
        }
        public string Instruction
        {
            get
            {
                return _Instruction;
            }
            set
            {
                _Instruction = value;
            }
        }
        public string ReplyText
        {
            get
            {
                return _ReplyText;
            }
            set
            {
                _ReplyText = value;
            }
        }

        public string Filler4
        {
            get
            {
                return _Filler4;
            }
            set
            {
                _Filler4 = value;
            }
        }

        /// <summary>
        /// The timestamp is text, so comparing two requests by time needs parsing outside this
        /// class.
        /// </summary>
        public string InstructionTimeStamp
        {
            get
            {
                return _InstructionTimeStamp;
            }
            set
            {
                _InstructionTimeStamp = value;
            }
        }
        public string IsDeleted
        {
            get
            {
                return _IsDeleted;
            }
            set
            {
                _IsDeleted = value;
            }
        }
        public string InstructionStatus
        {
            get
            {
                return _InstructionStatus;
            }
            set
            {
                _InstructionStatus = value;
            }
        }
        /// <summary>
        /// Returned exactly as stored; defaults to 0 when the caller leaves it unset.
        /// </summary>
        public long LongFiller1
        {
            get
            {
                return _LongFiller1;
            }
            set
            {
                _LongFiller1 = value;
            }
        }

        public long LongFiller2
        {
            get
            {
                return _LongFiller2;
            }
            set
            {
                _LongFiller2 = value;
            }
        }

        /// <summary>
        /// Stored as int like the other prices, with 0 as the default when unset.
        /// </summary>
        public int StopPrice
        {
            get
            {
                return _StopPrice;
            }
            set
            {
                _StopPrice = value;
            }
        }
        public int LTP
        {
            get
            {
                return _LTP;
            }
            set
            {
                _LTP = value;
            }
        }
        public int IntFiller1
        {
            get
            {
                return _IntFiller1;
            }
            set
            {
                _IntFiller1 = value;
            }
        }
        public int IntFiller2
        {
            get
            {
                return _IntFiller2;
            }
            set
            {
                _IntFiller2 = value;
            }
        }
        /// <summary>
        /// A short status value kept as assigned; no set of allowed values is defined here.
        /// </summary>
        public short AutoRecallStatus
        {
            get
            {
                return _AutoRecallStatus;
            }
            set
            {
                _AutoRecallStatus = value;
            }
        }
        public short ShortFiller2
        {
            get
            {
                return _ShortFiller2;
            }
            set
            {
                _ShortFiller2 = value;
            }
        }
        public string CharFiller1
        {
            get
            {
                return _CharFiller1;
            }
            set
            {
                _CharFiller1 = value;
            }
        }

        public string CharFiller2
        {
            get
            {
                return _CharFiller2;
            }
            set
            {
                _CharFiller2 = value;
            }
        }

        public string Reason2
        {
            get
            {
                return _Reason2;
            }
            set
            {
                _Reason2 = value;
            }
        }




        /// <summary>
        /// Starts at 0; the class does not fill it from any context, so the caller must set it.
        /// </summary>
        public int CreatedMemberBy
        {
            get
            {
                return _CreatedMemberBy;
            }
            set
            {
                _CreatedMemberBy = value;
            }
        }
        public int CreatedTraderBy
        {
            get
            {
                return _CreatedTraderBy;
            }
            set
            {
                _CreatedTraderBy = value;
            }
        }
        public int UpdatedMemberBy
        {
            get
            {
                return _UpdatedMemberBy;
            }
            set
            {
                _UpdatedMemberBy = value;
            }
        }
        public int UpdatedTraderBy
        {
            get
            {
                return _UpdatedTraderBy;
            }
            set
            {
                _UpdatedTraderBy = value;
            }
        }
        /// <summary>
        /// Defaults to 0 and is not validated on set.
        /// </summary>
        public int FundManagerId
        {
            get
            {
                return _FundManagerId;
            }
            set
            {
                _FundManagerId = value;
            }
        }


        /// <summary>
        /// Null until assigned; readers should handle null as well as empty.
        /// </summary>
        public string FirstTradeTime
        {
            get
            {
                return _FirstTradeTime;
            }
            set
            {
                _FirstTradeTime = value;
            }
        }

        public string LastTradeTime
        {
            get
            {
                return _LastTradeTime;
            }
            set
            {
                _LastTradeTime = value;
            }
        }

        /// <summary>
        /// The setter accepts null, which replaces the empty string given by the constructor.
        /// </summary>
        public string RejectionReason
        {
            get
            {
                return _RejectionReason;
            }
            set
            {
                _RejectionReason = value;
            }
        }


        /// <summary>
        /// Both getters return stored longs as given; the class does not compute or refresh them.
        /// </summary>
        public long MktVolZALVITRO_First
        {
            get
            {
                return _MktVolZALVITRO_First;
            }
            set
            {
                _MktVolZALVITRO_First = value;
            }
        }
        public long MktVolNSE_First
        {
            get
            {
                return _MktVolNSE_First;
            }
            set
            {
                _MktVolNSE_First = value;
            }
        }
        /// <summary>
        /// The base type's parameterless constructor runs before this body, so base values are set
        /// up before RejectionReason is assigned.
        /// </summary>
        public EInstituteSplitInstructionRequest()
        {
            // Starting with an empty string means a reader can use the value right after
            // construction without a null check, unless a later set assigns null.
            RejectionReason = string.Empty;
        }
    }

}
