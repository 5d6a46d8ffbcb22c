/*
 * Holds one derivative contract record: identifiers and tokens, expiry and strike, lot and tick
 * sizes, product and partition ids, two leg tokens and strategy details. Every property wraps a
 * private field whose setter stores the value and raises PropertyChanged with the property's name,
 * even when the value is unchanged. Several facts are held twice, once as display text and once as
 * a typed or sort value (ExpiryDate and ExpiryDateTime, StrikePrice and StrikePriceSort, each leg
 * token and its Sort copy). The class never derives one from the other, so the code that fills a
 * record has to set both halves of each pair.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    public class ScripHelpZALVITRODerivativeCO : INotifyPropertyChanged
    {

        /// <summary>
        /// A long, unlike the int ContractTokenNum, so it can hold values above int.MaxValue;
        /// copying it into an int field would overflow for those.
        /// </summary>
        long _BOWID;
        public long BOWID
        {
            get
            {
                return _BOWID;
            }

            set
            {
                _BOWID = value;
                OnPropertyChanged(nameof(BOWID));
            }
        }

        /// <summary>
        /// An int defaulting to 0, so a record whose token was never set cannot be told apart from
        /// one whose token is 0.
        /// </summary>
        int _ContractTokenNum;
        public int ContractTokenNum
        {
            get
            {
                return _ContractTokenNum;
            }

            set
            {
                _ContractTokenNum = value;
                OnPropertyChanged(nameof(ContractTokenNum));
            }
        }


        string _ScripID;
        public string ScripID
        {
            get
            {
                return _ScripID;
            }

            set
            {
                _ScripID = value;
                OnPropertyChanged(nameof(ScripID));
            }
        }

        /// <summary>
        /// Kept as an int beside the string AssetCd and UnderlyingAsset; the three are set
        /// independently and nothing here checks that they agree.
        /// </summary>
        int _AssestTokenNum;
        public int AssestTokenNum
        {
            get
            {
                return _AssestTokenNum;
            }

            set
            {
                _AssestTokenNum = value;
                OnPropertyChanged(nameof(AssestTokenNum));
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

        string _AssetCd;
        public string AssetCd
        {
            get
            {
                return _AssetCd;
            }

            set
            {
                _AssetCd = value;
                OnPropertyChanged(nameof(AssetCd));
            }
        }

        string _UnderlyingAsset;
        public string UnderlyingAsset
        {
            get
            {
                return _UnderlyingAsset;
            }

            set
            {
                _UnderlyingAsset = value;
                OnPropertyChanged(nameof(UnderlyingAsset));
            }
        }

        /// <summary>
        /// Text form of the expiry; ExpiryDateTime below is stored separately, so a change to one
        /// is not reflected in the other.
        /// </summary>
        string _ExpiryDate;
        public string ExpiryDate
        {
            get
            {
                return _ExpiryDate;
            }

            set
            {
                _ExpiryDate = value;
                OnPropertyChanged(nameof(ExpiryDate));
            }
        }

        /// <summary>
        /// Defaults to DateTime.MinValue until assigned, so an unset expiry compares earlier than
        /// every real date.
        /// </summary>
        DateTime _ExpiryDateTime;
        public DateTime ExpiryDateTime
        {
            get
            {
                return _ExpiryDateTime;
            }

            set
            {
                _ExpiryDateTime = value;
                OnPropertyChanged(nameof(ExpiryDateTime));
            }
        }

        /// <summary>
        /// The strike as text, while StrikePriceSort holds it as an int; comparing the strings
        /// would order "1000" before "900", so the two must be kept in step by whoever sets them.
        /// </summary>
        string _StrikePrice;
        public string StrikePrice
        {
            get
            {
                return _StrikePrice;
            }

            set
            {
                _StrikePrice = value;
                OnPropertyChanged(nameof(StrikePrice));
            }
        }

        /// <summary>
        /// An int with default 0; a record with no strike set therefore sits before every positive
        /// strike when this value is compared.
        /// </summary>
        int _StrikePriceSort;
        public int StrikePriceSort
        {
            get
            {
                return _StrikePriceSort;
            }

            set
            {
                _StrikePriceSort = value;
                OnPropertyChanged(nameof(StrikePriceSort));
            }
        }

        string _OptionType;
        public string OptionType
        {
            get
            {
                return _OptionType;
            }

            set
            {
                _OptionType = value;
                OnPropertyChanged(nameof(OptionType));
            }
        }

        /// <summary>
        /// Only stored; nothing in this class uses it to round or format TickSize, BasePrice or
        /// StrikePrice.
        /// </summary>
        int _Precision;
        public int Precision
        {
            get
            {
                return _Precision;
            }

            set
            {
                _Precision = value;
                OnPropertyChanged(nameof(Precision));
            }
        }

        int _PartitionID;
        public int PartitionID
        {
            get
            {
                return _PartitionID;
            }

            set
            {
                _PartitionID = value;
                OnPropertyChanged(nameof(PartitionID));
            }
        }

        int _ProductID;
        public int ProductID
        {
            get
            {
                return _ProductID;
            }

            set
            {
                _ProductID = value;
                OnPropertyChanged(nameof(ProductID));
            }
        }

        int _CapacityGroupID;
        public int CapacityGroupID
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

        int _MinimumLotSize;
        public int MinimumLotSize
        {
            get
            {
                return _MinimumLotSize;
            }

            set
            {
                _MinimumLotSize = value;
                OnPropertyChanged(nameof(MinimumLotSize));
            }
        }

        /// <summary>
        /// A decimal here, whereas ScripHelpZALVITROModel.TickSize is a double; moving a value
        /// between the two converts between binary and decimal fractions, so a tick such as 0.05
        /// does not survive exactly as a double.
        /// </summary>
        decimal _TickSize;
        public decimal TickSize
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

        string _InstrumentName;
        public string InstrumentName
        {
            get
            {
                return _InstrumentName;
            }

            set
            {
                _InstrumentName = value;
                OnPropertyChanged(nameof(InstrumentName));
            }
        }


        /// <summary>
        /// Stored as given; no relation to MinimumLotSize is computed or enforced in this class.
        /// </summary>
        int _QuantityMultiplier;
        public int QuantityMultiplier
        {
            get
            {
                return _QuantityMultiplier;
            }

            set
            {
                _QuantityMultiplier = value;
                OnPropertyChanged(nameof(QuantityMultiplier));
            }
        }

        string _UnderlyingMarket;
        public string UnderlyingMarket
        {
            get
            {
                return _UnderlyingMarket;
            }

            set
            {
                _UnderlyingMarket = value;
                OnPropertyChanged(nameof(UnderlyingMarket));
            }
        }

        string _ContractType;
        public string ContractType
        {
            get
            {
                return _ContractType;
            }

            set
            {
                _ContractType = value;
                OnPropertyChanged(nameof(ContractType));
            }
        }

        string _ProductCode;
        public string ProductCode
        {
            get
            {
                return _ProductCode;
            }

            set
            {
                _ProductCode = value;
                OnPropertyChanged(nameof(ProductCode));
            }
        }

        /// <summary>
        /// A decimal with default 0m, so an unset base price reads as zero rather than as missing.
        /// </summary>
        decimal _BasePrice;
        public decimal BasePrice
        {
            get
            {
                return _BasePrice;
            }

            set
            {
                _BasePrice = value;
                OnPropertyChanged(nameof(BasePrice));
            }
        }

        /// <summary>
        /// A string with no fixed set of values checked here; this class itself filters or removes
        /// nothing based on it.
        /// </summary>
        string _DeleteFlag;
        public string DeleteFlag
        {
            get
            {
                return _DeleteFlag;
            }

            set
            {
                _DeleteFlag = value;
                OnPropertyChanged(nameof(DeleteFlag));
            }
        }

        /// <summary>
        /// A double, while ProductID is an int and ProductCode a string; all three are set
        /// independently and nothing here derives one from another.
        /// </summary>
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

        /// <summary>
        /// Leg token as an int; ContractTokenNumLeg1Sort below is another int held apart from it,
        /// and no code here copies one into the other, so the sort copy reads 0 until set.
        /// </summary>
        int _ContractTokenNum_Leg1;
        public int ContractTokenNum_Leg1
        {
            get
            {
                return _ContractTokenNum_Leg1;
            }

            set
            {
                _ContractTokenNum_Leg1 = value;
                OnPropertyChanged(nameof(ContractTokenNum_Leg1));
            }
        }

        int _ContractTokenNumLeg1Sort;
        public int ContractTokenNumLeg1Sort
        {
            get
            {
                return _ContractTokenNumLeg1Sort;
            }

            set
            {
                _ContractTokenNumLeg1Sort = value;
                OnPropertyChanged(nameof(ContractTokenNumLeg1Sort));
            }
        }

        int _ContractTokenNum_Leg2;
        public int ContractTokenNum_Leg2
        {
            get
            {
                return _ContractTokenNum_Leg2;
            }

            set
            {
                _ContractTokenNum_Leg2 = value;
                OnPropertyChanged(nameof(ContractTokenNum_Leg2));
            }
        }

        /// <summary>
        /// Same arrangement as the Leg1 pair: this value is not taken from ContractTokenNum_Leg2
        /// automatically.
        /// </summary>
        int _ContractTokenNumLeg2Sort;
        public int ContractTokenNumLeg2Sort
        {
            get
            {
                return _ContractTokenNumLeg2Sort;
            }

            set
            {
                _ContractTokenNumLeg2Sort = value;
                OnPropertyChanged(nameof(ContractTokenNumLeg2Sort));
            }
        }

        /// <summary>
        /// A long, like ComplexInstrumentModel.ScripCode, so the two can be copied without
        /// narrowing.
        /// </summary>
        long _NTAScripCode;
        public long NTAScripCode
        {
            get
            {
                return _NTAScripCode;
            }

            set
            {
                _NTAScripCode = value;
                OnPropertyChanged(nameof(NTAScripCode));
            }
        }

        int _StrategyID;
        public int StrategyID
        {
            get
            {
                return _StrategyID;
            }

            set
            {
                _StrategyID = value;
                OnPropertyChanged(nameof(StrategyID));
            }
        }

        /// <summary>
        /// Stored as given and never compared with how many of the two leg token properties are
        /// set.
        /// </summary>
        int _NoofLegsinStrategy;
        public int NoofLegsinStrategy
        {
            get
            {
                return _NoofLegsinStrategy;
            }

            set
            {
                _NoofLegsinStrategy = value;
                OnPropertyChanged(nameof(NoofLegsinStrategy));
            }
        }

        /// <summary>
        /// A string here but a char in ComplexInstrumentModel.Eligibility; a string longer than one
        /// character cannot be carried over unchanged.
        /// </summary>
        string _Eligibility;
        public string Eligibility
        {
            get
            {
                return _Eligibility;
            }

            set
            {
                _Eligibility = value;
                OnPropertyChanged(nameof(Eligibility));
            }
        }

        /// <summary>
        /// Handlers run synchronously inside each setter, on the thread that assigns the property.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        void OnPropertyChanged(string propertyName = "")
        {
            // The event field is null while nothing is subscribed, and invoking it then would
            // throw NullReferenceException, so the call is skipped.
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
    }
}
