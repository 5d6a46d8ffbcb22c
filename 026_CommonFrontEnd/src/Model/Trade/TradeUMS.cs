/*
 * Holds one trade record as a mutable object on top of BasicTradeUMS: identifiers, prices,
 * quantities, a date and time split into parts, one-byte side and type codes, free text and
 * display names. Every property except OppTraderIds and Side stores and returns its field
 * unchanged. OppTraderIds blanks its value when OppTraderId equals MainWindowVM.BLANKVALUE, so
 * OppTraderId must be set first, and Side falls back to the inherited BSFlag when no side was
 * stored. The int constructor copies only TraderId from the TradeUMS held under that key in
 * MemoryManager.TradeMemoryConDict and leaves every other field at its default.
 */
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using System.Diagnostics;
using System.Xml.Serialization;

namespace CommonFrontEnd.Model.Trade
{
    public class TradeUMS : BasicTradeUMS
    {
        /// <summary>
        /// Hides each backing field from the debugger's variable view so only the matching property
        /// is listed; _oppTraderIds is the only field in the class without the attribute.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _parentID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _splitID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private bool _isInstTrade;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _caClass;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _custodian;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _oppMemberId;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _oppTraderId;
        /// <summary>
        /// The string form kept next to the numeric OppTraderId; its setter reads OppTraderId, so
        /// the two are linked only at the moment this one is assigned.
        /// </summary>
        private string _oppTraderIds;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ulong _transactionId;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _transactionTag;
        /// <summary>
        /// The filler fields mix ushort, string and short types and carry no logic; the strings
        /// stay null until assigned.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _filler1;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _filler2;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _filler3;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private short _filler4;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _scripCode;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _exchange;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _market;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _applSeqNum;
        /// <summary>
        /// LastPx is held only as a long, while Yield and UnderlyingDirtyPrice below each have a
        /// separate string field as well.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _lastPx;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _yield;
        /// <summary>
        /// Set independently of _yield: assigning one never updates the other, so a caller that
        /// changes the number must also refresh this string if both are read.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _yield1;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _underlyingDirtyPrice;
        /// <summary>
        /// Like _yield1, this string is never derived from _underlyingDirtyPrice here; the two can
        /// disagree unless both are set together.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _underlyingDirtyPrice1;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ulong _orderID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _senderLocationID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _sequenceNo;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _partitionID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _internalSequenceNum;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _messageTag;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _tradeID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _rootPartyIDSessionID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _cumQty;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _leavesQty;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _marketSegmentID;
        /// <summary>
        /// An int, while the cumulative and remaining quantities are uint, so this is the only
        /// quantity here that can hold a negative value.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _lastQty;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private uint _sideTradeID;
        /// <summary>
        /// A ushort with no range check, so values of 1000 or more are stored as given.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _msecond;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private ushort _year;
        /// <summary>
        /// The month through second parts are sbyte, holding -128 to 127, and no setter checks
        /// calendar ranges: a month of 13 or a minute of 75 is kept unchanged.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _month;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _day;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _hour;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _minute;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _second;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _multiLegReportingType;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _accountType;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _matchType;
        /// <summary>
        /// A zero here means no side is stored; the Side getter then derives one from BSFlag.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _side;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _aggressorIndicator;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _tradingCapacity;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _applResendFlag;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _freeText1;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _cpCode;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _freeText3;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _orderCategory;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private sbyte _ordType;
        /// <summary>
        /// The only byte code in the class; it holds 0 to 255, while the other one-byte codes are
        /// signed.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private byte _relatedProductComplex;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _filler5;
        /// <summary>
        /// Only stored; nothing in this class multiplies any quantity by it.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _quantityMultiplier;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _segmentId;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _segment;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _dealerName;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _brokerName;

        /// <summary>
        /// Kept explicit because declaring TradeUMS(int) removes the implicit parameterless
        /// constructor, which new TradeUMS() and object initializers need; all fields start at
        /// their defaults, strings as null and numbers as zero.
        /// </summary>
        public TradeUMS()
        {
        }

        /// <summary>
        /// Builds a record that carries only the TraderId of the record stored under id; every
        /// other field keeps its default and is not copied.
        /// </summary>
        public TradeUMS(int id)
        {
            
            // The direct cast throws InvalidCastException if the stored entry is not a TradeUMS,
            // and a null entry passes the cast but then throws NullReferenceException when
            // TraderId is read.
            this.TraderId = ((TradeUMS)MemoryManager.TradeMemoryConDict[id]).TraderId;
        }
        /// <summary>
        /// ParentID and SplitID are plain ints with no link to each other or to any lookup in this
        /// class; both read zero until set.
        /// </summary>
        public int ParentID
        {
            get
            {
                return this._parentID;
            }
            set
            {
                this._parentID = value;
            }
        }

        public int SplitID
        {
            get
            {
                return this._splitID;
            }
            set
            {
                this._splitID = value;
            }
        }
        /// <summary>
        /// Reads false until assigned; nothing in this class sets it from other fields.
        /// </summary>
        public bool IsInstTrade
        {
            get
            {
                return this._isInstTrade;
            }
            set
            {
                this._isInstTrade = value;
            }
        }

        public ushort CAClass
        {
            get
            {
                return this._caClass;
            }
            set
            {
                this._caClass = value;
            }
        }

        public uint Custodian
        {
            get
            {
                return this._custodian;
            }
            set
            {
                this._custodian = value;
            }
        }
        /// <summary>
        /// OppMemberId and OppTraderId are independent ints; only OppTraderId is read by another
        /// member, the OppTraderIds setter.
        /// </summary>
        public int OppMemberId
        {
            get { return this._oppMemberId; }
            set { this._oppMemberId = value; }
        }
        public int OppTraderId
        {
            get { return this._oppTraderId; }
            set { this._oppTraderId = value; }
        }
        /// <summary>
        /// Assign OppTraderId before this property: the blanking check uses the OppTraderId value
        /// at assignment time, and changing OppTraderId afterwards does not clear a string already
        /// stored.
        /// </summary>
        public string OppTraderIds
        {
            get
            {
                return this._oppTraderIds;
            }
            set
            {
                // Replaces the incoming text with an empty string whenever the numeric id equals
                // the shared blank marker, so a blank id never shows a leftover string; a stored
                // null therefore appears only when the id is not the marker.
                if (this.OppTraderId == CommonFrontEnd.ViewModel.MainWindowVM.BLANKVALUE)
                    value = string.Empty;
                // Any other value, null included, is stored exactly as passed.
                _oppTraderIds = value;
            }
        }
        /// <summary>
        /// TransactionId and OrderID are ulong while TradeID and SideTradeID are uint, so copying
        /// the wider ids into the narrower ones needs an explicit cast that can drop high bits.
        /// </summary>
        public ulong TransactionId
        {
            get
            {
                return this._transactionId;
            }
            set
            {
                this._transactionId = value;
            }
        }

        public uint TransactionTag
        {
            get
            {
                return this._transactionTag;
            }
            set
            {
                this._transactionTag = value;
            }
        }

        public ushort Filler1
        {
            get
            {
                return this._filler1;
            }
            set
            {
                this._filler1 = value;
            }
        }

        public string Filler2
        {
            get
            {
                return this._filler2;
            }
            set
            {
                this._filler2 = value;
            }
        }

        public string Filler3
        {
            get
            {
                return this._filler3;
            }
            set
            {
                this._filler3 = value;
            }
        }

        public short Filler4
        {
            get
            {
                return this._filler4;
            }
            set
            {
                this._filler4 = value;
            }
        }

        /// <summary>
        /// Held as a long and not checked against any lookup here.
        /// </summary>
        public long ScripCode
        {
            get
            {
                return this._scripCode;
            }
            set
            {
                this._scripCode = value;
            }
        }

        /// <summary>
        /// Exchange and Market are stored as plain ushort codes with no validation.
        /// </summary>
        public ushort Exchange
        {
            get
            {
                return this._exchange;
            }
            set
            {
                this._exchange = value;
            }
        }

        public ushort Market
        {
            get
            {
                return this._market;
            }
            set
            {
                this._market = value;
            }
        }

        /// <summary>
        /// ApplSeqNum, SequenceNo and internalSequenceNum are three separate longs; none is derived
        /// from another, so each must be set on its own.
        /// </summary>
        public long ApplSeqNum
        {
            get
            {
                return this._applSeqNum;
            }
            set
            {
                this._applSeqNum = value;
            }
        }

        public long LastPx
        {
            get
            {
                return this._lastPx;
            }
            set
            {
                this._lastPx = value;
            }
        }

        /// <summary>
        /// Read and written without touching Yield1.
        /// </summary>
        public long Yield
        {
            get
            {
                return this._yield;
            }
            set
            {
                this._yield = value;
            }
        }

        public string Yield1
        {
            get
            {
                return this._yield1;
            }
            set
            {
                this._yield1 = value;
            }
        }

        /// <summary>
        /// Read and written without touching UnderlyingDirtyPrice1.
        /// </summary>
        public long UnderlyingDirtyPrice
        {
            get
            {
                return this._underlyingDirtyPrice;
            }
            set
            {
                this._underlyingDirtyPrice = value;
            }
        }

        public string UnderlyingDirtyPrice1
        {
            get
            {
                return this._underlyingDirtyPrice1;
            }
            set
            {
                this._underlyingDirtyPrice1 = value;
            }
        }

        public ulong OrderID
        {
            get
            {
                return this._orderID;
            }
            set
            {
                this._orderID = value;
            }
        }

        public long SenderLocationID
        {
            get
            {
                return this._senderLocationID;
            }
            set
            {
                this._senderLocationID = value;
            }
        }

        public long SequenceNo
        {
            get
            {
                return this._sequenceNo;
            }
            set
            {
                this._sequenceNo = value;
            }
        }

        public ushort PartitionID
        {
            get
            {
                return this._partitionID;
            }
            set
            {
                this._partitionID = value;
            }
        }

        /// <summary>
        /// Stored only; it has no tie to SequenceNo or ApplSeqNum.
        /// </summary>
        public long internalSequenceNum
        {
            get { return this._internalSequenceNum; }
            set { this._internalSequenceNum = value; }
        }

        public uint MessageTag
        {
            get
            {
                return this._messageTag;
            }
            set
            {
                this._messageTag = value;
            }
        }

        public uint TradeID
        {
            get
            {
                return this._tradeID;
            }
            set
            {
                this._tradeID = value;
            }
        }

        public uint RootPartyIDSessionID
        {
            get
            {
                return this._rootPartyIDSessionID;
            }
            set
            {
                this._rootPartyIDSessionID = value;
            }
        }

        /// <summary>
        /// CumQty and LeavesQty are uint and cannot go negative; nothing here keeps them consistent
        /// with each other or with LastQty.
        /// </summary>
        public uint CumQty
        {
            get
            {
                return this._cumQty;
            }
            set
            {
                this._cumQty = value;
            }
        }

        public uint LeavesQty
        {
            get
            {
                return this._leavesQty;
            }
            set
            {
                this._leavesQty = value;
            }
        }

        public uint MarketSegmentID
        {
            get
            {
                return this._marketSegmentID;
            }
            set
            {
                this._marketSegmentID = value;
            }
        }


        /// <summary>
        /// Signed, unlike CumQty and LeavesQty, so a negative quantity can be stored here without
        /// error.
        /// </summary>
        public int LastQty
        {
            get { return this._lastQty; }
            set { this._lastQty = value; }
        }

        public uint SideTradeID
        {
            get
            {
                return this._sideTradeID;
            }
            set
            {
                this._sideTradeID = value;
            }
        }

        public ushort Msecond
        {
            get
            {
                return this._msecond;
            }
            set
            {
                this._msecond = value;
            }
        }

        /// <summary>
        /// Year is a ushort, while the smaller parts below are sbyte; together with Msecond they
        /// form the timestamp, and no member combines them into a DateTime.
        /// </summary>
        public ushort Year
        {
            get
            {
                return this._year;
            }
            set
            {
                this._year = value;
            }
        }

        public sbyte Month
        {
            get
            {
                return this._month;
            }
            set
            {
                this._month = value;
            }
        }

        public sbyte Day
        {
            get
            {
                return this._day;
            }
            set
            {
                this._day = value;
            }
        }

        public sbyte Hour
        {
            get
            {
                return this._hour;
            }
            set
            {
                this._hour = value;
            }
        }

        public sbyte Minute
        {
            get
            {
                return this._minute;
            }
            set
            {
                this._minute = value;
            }
        }

        public sbyte Second
        {
            get
            {
                return this._second;
            }
            set
            {
                this._second = value;
            }
        }

        /// <summary>
        /// MultiLegReportingType, AccountType and MatchType are raw sbyte codes stored without any
        /// mapping or check.
        /// </summary>
        public sbyte MultiLegReportingType
        {
            get
            {
                return this._multiLegReportingType;
            }
            set
            {
                this._multiLegReportingType = value;
            }
        }

        public sbyte AccountType
        {
            get
            {
                return this._accountType;
            }
            set
            {
                this._accountType = value;
            }
        }

        public sbyte MatchType
        {
            get
            {
                return this._matchType;
            }
            set
            {
                this._matchType = value;
            }
        }

        /// <summary>
        /// 1 for a buy, 2 for a sell; a trade that carries only its BSFlag (B or S) reads its side
        /// from it.
        /// </summary>
        public sbyte Side
        {
            get
            {
                // A stored non-zero side wins regardless of BSFlag: _side 2 with BSFlag "B"
                // returns 2. With _side 0, BSFlag "B" gives 1 and "S" gives 2. The string
                // comparison is case-sensitive, so "b", an empty string or a null BSFlag gives 0.
                return this._side != 0 ? this._side : (sbyte)(BSFlag == "B" ? 1 : BSFlag == "S" ? 2 : 0);
            }
            // Stores the value as given, so get and set are not symmetric: after setting 0, the
            // getter may return 1 or 2 from BSFlag, and a negative value is returned unchanged.
            set
            {
                this._side = value;
            }
        }

        public sbyte AggressorIndicator
        {
            get
            {
                return this._aggressorIndicator;
            }
            set
            {
                this._aggressorIndicator = value;
            }
        }

        public sbyte TradingCapacity
        {
            get
            {
                return this._tradingCapacity;
            }
            set
            {
                this._tradingCapacity = value;
            }
        }

        /// <summary>
        /// Like the other one-byte flags, stored as a raw sbyte with no check.
        /// </summary>
        public sbyte ApplResendFlag
        {
            get
            {
                return this._applResendFlag;
            }
            set
            {
                this._applResendFlag = value;
            }
        }

        /// <summary>
        /// FreeText1, CPCode, FreeText3 and OrderCategory are plain strings that stay null until
        /// assigned.
        /// </summary>
        public string FreeText1
        {
            get
            {
                return this._freeText1;
            }
            set
            {
                this._freeText1 = value;
            }
        }

        public string CPCode
        {
            get
            {
                return this._cpCode;
            }
            set
            {
                this._cpCode = value;
            }
        }

        public string FreeText3
        {
            get
            {
                return this._freeText3;
            }
            set
            {
                this._freeText3 = value;
            }
        }

        public string OrderCategory
        {
            get
            {
                return this._orderCategory;
            }
            set
            {
                this._orderCategory = value;
            }
        }

        /// <summary>
        /// A raw sbyte code, unrelated to OrderCategory in this class.
        /// </summary>
        public sbyte OrdType
        {
            get
            {
                return this._ordType;
            }
            set
            {
                this._ordType = value;
            }
        }

        public byte RelatedProductComplex
        {
            get
            {
                return this._relatedProductComplex;
            }
            set
            {
                this._relatedProductComplex = value;
            }
        }

        public string Filler5
        {
            get
            {
                return this._filler5;
            }
            set
            {
                this._filler5 = value;
            }
        }

        public long QuantityMultiplier
        {
            get
            {
                return this._quantityMultiplier;
            }
            set
            {
                this._quantityMultiplier = value;
            }
        }

        /// <summary>
        /// SegmentId and Segment are stored separately; setting one never fills in or checks the
        /// other.
        /// </summary>
        public int SegmentId
        {
            get { return this._segmentId; }
            set { this._segmentId = value; }
        }

        public string Segment
        {
            get { return this._segment; }
            set { this._segment = value; }
        }
        
        /// <summary>
        /// DealerName and BrokerName are display strings that stay null until assigned; the int
        /// constructor does not fill them.
        /// </summary>
        public string DealerName
        {
            get
            {
                return this._dealerName;
            }
            set
            {
                this._dealerName = value;
            }
        }

       

        public string BrokerName
        {
            get { return this._brokerName; }
            set { this._brokerName = value; }
        }
    }
}
