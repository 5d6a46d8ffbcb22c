/*
 * Holds one scrip record: codes and identifiers, names, quantity and lot figures, tick and face
 * values, and a set of corporate-action and period dates. Each property wraps a private field, and
 * its setter stores the value and raises PropertyChanged with the property's name on every
 * assignment, even an unchanged one. Most numeric-looking values are strings, and several dates
 * are held twice, as text and as DateTime, with no conversion between the pair, so the code that
 * fills a record must set both. Two alternate fields at the top are plain public fields and raise
 * no notification at all.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Declared without an access modifier, so the type is internal to its assembly.
    /// </summary>
    class ScripHelpZALVITROModel : INotifyPropertyChanged
    {
        /// <summary>
        /// Plain public fields rather than properties, so assigning them raises no PropertyChanged,
        /// unlike every property below; null means no alternate value has been given.
        /// </summary>
        public int? AlternateScripCode = null;
        public long? AlternateSequenceId = null;

        /// <summary>
        /// A long with default 0, set independently of SCSequenceId and ScripCode.
        /// </summary>
        long _SCID;
        public long SCID
        {
            get
            {
                return _SCID;
            }

            set
            {
                _SCID = value;
                OnPropertyChanged(nameof(SCID));
            }
        }
        string _SettlementType;
        public string SettlementType
        {
            get
            {
                return _SettlementType;
            }

            set
            {
                _SettlementType = value;
                OnPropertyChanged(nameof(SettlementType));
            }
        }

        /// <summary>
        /// Nullable, so null means the code has not been set, unlike the other numeric properties,
        /// which read 0 when unset; it is an int, so a long code above int.MaxValue cannot be
        /// stored here.
        /// </summary>
        int? _ScripCode;
        public int? ScripCode
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
                OnPropertyChanged(nameof(ScripCode));
            }
        }


        string _ExchangeCode;
        public string ExchangeCode
        {
            get
            {
                return _ExchangeCode;
            }

            set
            {
                _ExchangeCode = value;
                OnPropertyChanged(nameof(ExchangeCode));
            }
        }


        string _ScripId;
        public string ScripId
        {
            get
            {
                return _ScripId;
            }

            set
            {
                _ScripId = value;
                OnPropertyChanged(nameof(ScripId));
            }
        }


        string _ScripName;
        public string ScripName
        {
            get
            {
                return _ScripName;
            }

            set
            {
                _ScripName = value;
                OnPropertyChanged(nameof(ScripName));
            }
        }


        string _SecurityName;
        public string SecurityName
        {
            get
            {
                return _SecurityName;
            }

            set
            {
                _SecurityName = value;
                OnPropertyChanged(nameof(SecurityName));
            }
        }

        /// <summary>
        /// Quantities, units and multipliers are strings here, so a caller must parse them before
        /// any arithmetic, and an unset one is null rather than zero.
        /// </summary>
        string _TradingQty;
        public string TradingQty
        {
            get
            {
                return _TradingQty;
            }

            set
            {
                _TradingQty = value;
                OnPropertyChanged(nameof(TradingQty));
            }
        }

        string _TradingUnit;
        public string TradingUnit
        {
            get
            {
                return _TradingUnit;
            }

            set
            {
                _TradingUnit = value;
                OnPropertyChanged(nameof(TradingUnit));
            }
        }


        string _Multiplier;
        public string Multiplier
        {
            get
            {
                return _Multiplier;
            }

            set
            {
                _Multiplier = value;
                OnPropertyChanged(nameof(Multiplier));
            }
        }


        string _ProductSymbol;
        public string ProductSymbol
        {
            get
            {
                return _ProductSymbol;
            }

            set
            {
                _ProductSymbol = value;
                OnPropertyChanged(nameof(ProductSymbol));
            }
        }


        /// <summary>
        /// Text beside the int MarketLot further down; the two are stored independently and nothing
        /// here keeps them equal.
        /// </summary>
        string _TradableLotSize;
        public string TradableLotSize
        {
            get
            {
                return _TradableLotSize;
            }

            set
            {
                _TradableLotSize = value;
                OnPropertyChanged(nameof(TradableLotSize));
            }
        }


        /// <summary>
        /// A string here but an int in ScripHelpZALVITRODerivativeCO.CapacityGroupID, so copying
        /// from here to there needs parsing, which fails on null or non-numeric text.
        /// </summary>
        string _CapacityGroupID;
        public string CapacityGroupID
        {
            get
            {
                return _CapacityGroupID;
            }

            set
            {
                _CapacityGroupID = value;
                OnPropertyChanged(nameof(CapacityGroupID));
            }
        }


        string _SingleOrderMaxlot;
        public string SingleOrderMaxlot
        {
            get
            {
                return _SingleOrderMaxlot;
            }

            set
            {
                _SingleOrderMaxlot = value;
                OnPropertyChanged(nameof(SingleOrderMaxlot));
            }
        }


        /// <summary>
        /// A string, so no numeric formatting or rounding is applied to the close price in this
        /// class.
        /// </summary>
        string _ClosePrice;
        public string ClosePrice
        {
            get
            {
                return _ClosePrice;
            }

            set
            {
                _ClosePrice = value;
                OnPropertyChanged(nameof(ClosePrice));
            }
        }


        string _QuotationQty;
        public string QuotationQty
        {
            get
            {
                return _QuotationQty;
            }

            set
            {
                _QuotationQty = value;
                OnPropertyChanged(nameof(QuotationQty));
            }
        }


        string _QuotationUnit;
        public string QuotationUnit
        {
            get
            {
                return _QuotationUnit;
            }

            set
            {
                _QuotationUnit = value;
                OnPropertyChanged(nameof(QuotationUnit));
            }
        }


        string _DeliveryWeight;
        public string DeliveryWeight
        {
            get
            {
                return _DeliveryWeight;
            }

            set
            {
                _DeliveryWeight = value;
                OnPropertyChanged(nameof(DeliveryWeight));
            }
        }


        string _DeliveryUnit;
        public string DeliveryUnit
        {
            get
            {
                return _DeliveryUnit;
            }

            set
            {
                _DeliveryUnit = value;
                OnPropertyChanged(nameof(DeliveryUnit));
            }
        }


        string _SettlementCycle;
        public string SettlementCycle
        {
            get
            {
                return _SettlementCycle;
            }

            set
            {
                _SettlementCycle = value;
                OnPropertyChanged(nameof(SettlementCycle));
            }
        }


        /// <summary>
        /// Kept as text, while ScripHelpZALVITRODerivativeCO.PartitionID is an int.
        /// </summary>
        string _PartitionId;
        public string PartitionId
        {
            get
            {
                return _PartitionId;
            }

            set
            {
                _PartitionId = value;
                OnPropertyChanged(nameof(PartitionId));
            }
        }


        /// <summary>
        /// The product id as text; ProductIdSort below is a separate double that is not computed
        /// from it, so ordering by the string would put "10" before "9" unless the sort value is
        /// filled in too.
        /// </summary>
        string _ProductId;
        public string ProductId
        {
            get
            {
                return _ProductId;
            }

            set
            {
                _ProductId = value;
                OnPropertyChanged(nameof(ProductId));
            }
        }


        double _ProductIdSort;
        public double ProductIdSort
        {
            get
            {
                return _ProductIdSort;
            }

            set
            {
                _ProductIdSort = value;
                OnPropertyChanged(nameof(ProductIdSort));
            }
        }


        string _InstrumentType;
        public string InstrumentType
        {
            get
            {
                return _InstrumentType;
            }

            set
            {
                _InstrumentType = value;
                OnPropertyChanged(nameof(InstrumentType));
            }
        }

        string _GroupName;
        public string GroupName
        {
            get
            {
                return _GroupName;
            }

            set
            {
                _GroupName = value;
                OnPropertyChanged(nameof(GroupName));
            }
        }

        string _ScripType;
        public string ScripType
        {
            get
            {
                return _ScripType;
            }

            set
            {
                _ScripType = value;
                OnPropertyChanged(nameof(ScripType));
            }
        }


        /// <summary>
        /// A decimal with default 0m, so a record with no face value reads as zero.
        /// </summary>
        decimal _FaceValue;
        public decimal FaceValue
        {
            get
            {
                return _FaceValue;
            }

            set
            {
                _FaceValue = value;
                OnPropertyChanged(nameof(FaceValue));
            }
        }


        /// <summary>
        /// An int with default 0, while TradableLotSize above is a string; the two are not linked.
        /// </summary>
        int _MarketLot;
        public int MarketLot
        {
            get
            {
                return _MarketLot;
            }

            set
            {
                _MarketLot = value;
                OnPropertyChanged(nameof(MarketLot));
            }
        }


        /// <summary>
        /// A double, whereas NewTickSize is text and the derivative model stores TickSize as a
        /// decimal; a value such as 0.05 has no exact double form, so comparing ticks with == after
        /// a conversion can fail.
        /// </summary>
        double _TickSize;
        public double TickSize
        {
            get
            {
                return _TickSize;
            }

            set
            {
                _TickSize = value;
                OnPropertyChanged(nameof(TickSize));
            }
        }


        /// <summary>
        /// Free text stored as given, with no fixed set of values checked here.
        /// </summary>
        string _ZalvitroExclusive;
        public string ZalvitroExclusive
        {
            get
            {
                return _ZalvitroExclusive;
            }

            set
            {
                _ZalvitroExclusive = value;
                OnPropertyChanged(nameof(ZalvitroExclusive));
            }
        }


        string _Status;
        public string Status
        {
            get
            {
                return _Status;
            }

            set
            {
                _Status = value;
                OnPropertyChanged(nameof(Status));
            }
        }

        /// <summary>
        /// Each dated field in the rest of the class comes as a string and a DateTime pair, and
        /// each half of a pair has its own backing field; setting ExDivDate does not parse into
        /// ExDivDateTime, nor the other way round.
        /// </summary>
        string _ExDivDate;
        public string ExDivDate
        {
            get
            {
                return _ExDivDate;
            }

            set
            {
                _ExDivDate = value;
                OnPropertyChanged(nameof(ExDivDate));
            }
        }

        /// <summary>
        /// Defaults to DateTime.MinValue until assigned, so an unset date sorts before every real
        /// one and cannot be told apart from a true MinValue.
        /// </summary>
        DateTime _ExDivDateTime;
        public DateTime ExDivDateTime
        {
            get
            {
                return _ExDivDateTime;
            }

            set
            {
                _ExDivDateTime = value;
                OnPropertyChanged(nameof(ExDivDateTime));
            }
        }


        /// <summary>
        /// The end of the NoDel period as text; NoDelEndDateTime below is its separately stored
        /// DateTime form.
        /// </summary>
        string _NoDelEndDate;
        public string NoDelEndDate
        {
            get
            {
                return _NoDelEndDate;
            }

            set
            {
                _NoDelEndDate = value;
                OnPropertyChanged(nameof(NoDelEndDate));
            }
        }
        DateTime _NoDelEndDateTime;
        public DateTime NoDelEndDateTime
        {
            get
            {
                return _NoDelEndDateTime;
            }

            set
            {
                _NoDelEndDateTime = value;
                OnPropertyChanged(nameof(NoDelEndDateTime));
            }
        }

        /// <summary>
        /// Nothing here checks that the NoDel start comes before the NoDel end, in either the text
        /// or the DateTime form.
        /// </summary>
        string _NoDelStartDate;
        public string NoDelStartDate
        {
            get
            {
                return _NoDelStartDate;
            }

            set
            {
                _NoDelStartDate = value;
                OnPropertyChanged(nameof(NoDelStartDate));
            }
        }

        DateTime _NoDelStartDateTime;
        public DateTime NoDelStartDateTime
        {
            get
            {
                return _NoDelStartDateTime;
            }

            set
            {
                _NoDelStartDateTime = value;
                OnPropertyChanged(nameof(NoDelStartDateTime));
            }
        }


        /// <summary>
        /// Text beside the double TickSize; the two are stored separately and neither updates the
        /// other.
        /// </summary>
        string _NewTickSize;
        public string NewTickSize
        {
            get
            {
                return _NewTickSize;
            }

            set
            {
                _NewTickSize = value;
                OnPropertyChanged(nameof(NewTickSize));
            }
        }


        string _IsinCode;
        public string IsinCode
        {
            get
            {
                return _IsinCode;
            }

            set
            {
                _IsinCode = value;
                OnPropertyChanged(nameof(IsinCode));
            }
        }


        /// <summary>
        /// Stored as text with no check on its values in this class.
        /// </summary>
        string _CallAuctionIndicator;
        public string CallAuctionIndicator
        {
            get
            {
                return _CallAuctionIndicator;
            }

            set
            {
                _CallAuctionIndicator = value;
                OnPropertyChanged(nameof(CallAuctionIndicator));
            }
        }


        /// <summary>
        /// Text form of the Bc start date; BcStartDateTime below holds the DateTime form and is not
        /// kept in step automatically.
        /// </summary>
        string _BcStartDate;
        public string BcStartDate
        {
            get
            {
                return _BcStartDate;
            }

            set
            {
                _BcStartDate = value;
                OnPropertyChanged(nameof(BcStartDate));
            }
        }
        DateTime _BcStartDateTime;
        public DateTime BcStartDateTime
        {
            get
            {
                return _BcStartDateTime;
            }

            set
            {
                _BcStartDateTime = value;
                OnPropertyChanged(nameof(BcStartDateTime));
            }
        }


        /// <summary>
        /// Same text-and-DateTime arrangement as the other dates: ExBonusDate and ExBonusDateTime
        /// are set independently.
        /// </summary>
        string _ExBonusDate;
        public string ExBonusDate
        {
            get
            {
                return _ExBonusDate;
            }

            set
            {
                _ExBonusDate = value;
                OnPropertyChanged(nameof(ExBonusDate));
            }
        }
        DateTime _ExBonusDateTime;
        public DateTime ExBonusDateTime
        {
            get
            {
                return _ExBonusDateTime;
            }

            set
            {
                _ExBonusDateTime = value;
                OnPropertyChanged(nameof(ExBonusDateTime));
            }
        }

        /// <summary>
        /// ExRightDate and ExRightDateTime follow the same pattern, with no parsing between them.
        /// </summary>
        string _ExRightDate;
        public string ExRightDate
        {
            get
            {
                return _ExRightDate;
            }

            set
            {
                _ExRightDate = value;
                OnPropertyChanged(nameof(ExRightDate));
            }
        }
        DateTime _ExRightDateTime;
        public DateTime ExRightDateTime
        {
            get
            {
                return _ExRightDateTime;
            }

            set
            {
                _ExRightDateTime = value;
                OnPropertyChanged(nameof(ExRightDateTime));
            }
        }
        /// <summary>
        /// Stored as text exactly as given; this class does not interpret it.
        /// </summary>
        string _FillerSecurityTypeFlag;
        public string FillerSecurityTypeFlag
        {
            get
            {
                return _FillerSecurityTypeFlag;
            }

            set
            {
                _FillerSecurityTypeFlag = value;
                OnPropertyChanged(nameof(FillerSecurityTypeFlag));
            }
        }

        /// <summary>
        /// An int defaulting to 0, so an unset record and one explicitly set to 0 look the same.
        /// </summary>
        int _Filler2_GSM;
        public int Filler2_GSM
        {
            get
            {
                return _Filler2_GSM;
            }

            set
            {
                _Filler2_GSM = value;
                OnPropertyChanged(nameof(Filler2_GSM));
            }
        }

        /// <summary>
        /// Together with BcStartDate, this gives the Bc period; no ordering between the two is
        /// enforced here, in either form.
        /// </summary>
        string _BcEndDate;
        public string BcEndDate
        {
            get
            {
                return _BcEndDate;
            }

            set
            {
                _BcEndDate = value;
                OnPropertyChanged(nameof(BcEndDate));
            }
        }
        DateTime _BcEndDateTime;
        public DateTime BcEndDateTime
        {
            get
            {
                return _BcEndDateTime;
            }

            set
            {
                _BcEndDateTime = value;
                OnPropertyChanged(nameof(BcEndDateTime));
            }
        }

        /// <summary>
        /// A non-nullable long, unlike AlternateSequenceId above, so it reads 0 when unset rather
        /// than null.
        /// </summary>
        long _SCSequenceId;
        public long SCSequenceId
        {
            get
            {
                return _SCSequenceId;
            }

            set
            {
                _SCSequenceId = value;
                OnPropertyChanged(nameof(SCSequenceId));
            }
        }

        /// <summary>
        /// Handlers run synchronously within each setter, on the thread that assigns the property.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        void OnPropertyChanged(string propertyName = "")
        {
            // Guards the raise, because the event field is null while there are no subscribers and
            // invoking it then would throw NullReferenceException.
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
    }
}
