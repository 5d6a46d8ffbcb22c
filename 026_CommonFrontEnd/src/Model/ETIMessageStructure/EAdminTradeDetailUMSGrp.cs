/*
 * Holds one admin trade row as plain get/set properties with no logic or checks. Numbers default
 * to 0 and strings default to null. It mirrors EAdminTradeDetailOnlineUMSGrp member for member,
 * with the same names and types, but the two are unrelated types, so a cast between them fails and
 * data moves only by copying each property. EAdminTradeUMS carries rows in a List<object>, whose
 * element type does not restrict the list to this class.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAdminTradeDetailUMSGrp
    {
        /// <summary>
        /// ushort, so 0 to 65,535. An int above that range wraps when cast unchecked, for example
        /// 65,536 becomes 0.
        /// </summary>
        private ushort _settlementNo;
        public ushort SettlementNo
        {
            get
            {
                return _settlementNo;
            }
            set
            {
                _settlementNo = value;
            }
        }

        private ushort _filler1;
        public ushort Filler1
        {
            get
            {
                return _filler1;
            }
            set
            {
                _filler1 = value;
            }
        }

        /// <summary>
        /// Signed int, unlike the uint ScripCode and TradeId that follow. A negative value cast
        /// into those unchecked wraps to a large positive number, so -1 becomes 4,294,967,295.
        /// </summary>
        private int _traderId;
        public int TraderId
        {
            get
            {
                return _traderId;
            }
            set
            {
                _traderId = value;
            }
        }

        private uint _scripCode;
        public uint ScripCode
        {
            get
            {
                return _scripCode;
            }
            set
            {
                _scripCode = value;
            }
        }

        private uint _tradeId;
        public uint TradeId
        {
            get
            {
                return _tradeId;
            }
            set
            {
                _tradeId = value;
            }
        }

        /// <summary>
        /// Rate is kept exactly as assigned, with no scaling, rounding or sign check.
        /// </summary>
        private int _rate;
        public int Rate
        {
            get
            {
                return _rate;
            }
            set
            {
                _rate = value;
            }
        }

        /// <summary>
        /// Qty and the two opposite-side ids are signed ints with no validation, so zero and
        /// negative values are stored unchanged.
        /// </summary>
        private int _qty;
        public int Qty
        {
            get
            {
                return _qty;
            }
            set
            {
                _qty = value;
            }
        }

        private int _oppMemberId;
        public int OppMemberId
        {
            get
            {
                return _oppMemberId;
            }
            set
            {
                _oppMemberId = value;
            }
        }

        private int _oppTraderId;
        public int OppTraderId
        {
            get
            {
                return _oppTraderId;
            }
            set
            {
                _oppTraderId = value;
            }
        }

        /// <summary>
        /// Both time stamps are strings, so nothing parses or checks them on assignment. Empty,
        /// null or badly formed text is kept, and errors appear only where a reader converts them.
        /// </summary>
        private string _timeStamp;
        public string TimeStamp
        {
            get
            {
                return _timeStamp;
            }
            set
            {
                _timeStamp = value;
            }
        }

        private string _orderTimeStamp;
        public string OrderTimeStamp
        {
            get
            {
                return _orderTimeStamp;
            }
            set
            {
                _orderTimeStamp = value;
            }
        }

        private string _clientId;
        public string ClientId
        {
            get
            {
                return _clientId;
            }
            set
            {
                _clientId = value;
            }
        }

        private string _transactionType;
        public string TransactionType
        {
            get
            {
                return _transactionType;
            }
            set
            {
                _transactionType = value;
            }
        }

        private string _filler2;
        public string Filler2
        {
            get
            {
                return _filler2;
            }
            set
            {
                _filler2 = value;
            }
        }

        /// <summary>
        /// BuyOrSell accepts any string. No set of permitted values is enforced here.
        /// </summary>
        private string _buyOrSell;
        public string BuyOrSell
        {
            get
            {
                return _buyOrSell;
            }
            set
            {
                _buyOrSell = value;
            }
        }

        private string _filler3;
        public string Filler3
        {
            get
            {
                return _filler3;
            }
            set
            {
                _filler3 = value;
            }
        }

        /// <summary>
        /// ulong, up to 18,446,744,073,709,551,615. Storing it into a signed long needs a cast, and
        /// values above 9,223,372,036,854,775,807 come out negative in an unchecked cast.
        /// </summary>
        private ulong _transactionId;
        public ulong TransactionId
        {
            get
            {
                return _transactionId;
            }
            set
            {
                _transactionId = value;
            }
        }

        private uint _transactionTag;
        public uint TransactionTag
        {
            get
            {
                return _transactionTag;
            }
            set
            {
                _transactionTag = value;
            }
        }

        private uint _custodian;
        public uint Custodian
        {
            get
            {
                return _custodian;
            }
            set
            {
                _custodian = value;
            }
        }

        /// <summary>
        /// ushort here, while EOrderStopLossUMSGrp and ETradeEnhancementQueryUMS use short. Values
        /// above 32,767 cannot cross to them unchanged.
        /// </summary>
        private ushort _caClass;
        public ushort CAClass
        {
            get
            {
                return _caClass;
            }
            set
            {
                _caClass = value;
            }
        }

        private short _filler4;
        public short Filler4
        {
            get
            {
                return _filler4;
            }
            set
            {
                _filler4 = value;
            }
        }

        /// <summary>
        /// Signed long, matching the online row class but not EOrderNomralUMSGrp, whose LocationId
        /// is ulong.
        /// </summary>
        private long _locationId;
        public long LocationId
        {
            get
            {
                return _locationId;
            }
            set
            {
                _locationId = value;
            }
        }

        /// <summary>
        /// Yield is int and DirtyPrice is long. ETraderTradeOnlineUMSGrp holds them unsigned, so
        /// negatives from here wrap when cast there unchecked.
        /// </summary>
        private int _yield;
        public int Yield
        {
            get
            {
                return _yield;
            }
            set
            {
                _yield = value;
            }
        }

        private long _dirtyPrice;
        public long DirtyPrice
        {
            get
            {
                return _dirtyPrice;
            }
            set
            {
                _dirtyPrice = value;
            }
        }

        private ushort _partitionId;
        /// <summary>
        /// The property name PartitionID differs in case from the field _partitionId. Name-based
        /// mapping has to match the property name exactly.
        /// </summary>
        public ushort PartitionID
        {
            get
            {
                return _partitionId;
            }
            set
            {
                _partitionId = value;
            }
        }

        private ushort _filler5;
        public ushort Filler5
        {
            get
            {
                return _filler5;
            }
            set
            {
                _filler5 = value;
            }
        }

        /// <summary>
        /// Defaults to 0, which is indistinguishable from a real sequence number of 0.
        /// </summary>
        private long _sequenceNo;
        public long SequenceNo
        {
            get
            {
                return _sequenceNo;
            }
            set
            {
                _sequenceNo = value;
            }
        }
    }
}
