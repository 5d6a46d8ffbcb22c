
/*
 * Holds one contract record as a flat set of mutable fields, each property passing straight
 * through to its private field with no validation, conversion or cross-field rule. Numbers start
 * at 0 and DeleteFlag at '\0'. Most strings start at null, but GroupName and ScripGroup are filled
 * by a call made when the object is created. The class does not derive from DerivativeMasterBase,
 * so an instance of one can't stand in for the other even though many property names and types
 * match.
 */
namespace CommonFrontEnd.SharedMemories
{
    public partial class CurrencyMasterBase
    {
        #region Fields

        private int segment = 0;

        /// <summary>
        /// Initialised by calling b.wn.싉싨() when the object is created, before any setter runs.
        /// ScripGroup is initialised through the same member, so neither starts as null unless that
        /// call returns null.
        /// </summary>
        private string groupName = b.wn.싉싨();

        /// <summary>
        /// BowId, ContractTokenNum and AssestTokenNum are separate longs, and no link between them
        /// is kept here.
        /// </summary>
        private long bowId = 0;

        private long contractTokenNum = 0;

        private long assestTokenNum = 0;

        /// <summary>
        /// These strings have no initialiser and read null until assigned, so calling a string
        /// method on one before the record is filled throws NullReferenceException.
        /// </summary>
        private string instrumentType;

        private string scripId;

        private string underlyingAsset;

        /// <summary>
        /// Expiry is held as two unparsed strings; nothing keeps ExpiryDate and DisplayExpiryDate
        /// consistent, so updating one leaves the other as it was.
        /// </summary>
        private string expiryDate;

        private string displayExpiryDate;

        /// <summary>
        /// StrikePrice, TickSize and BasePrice are all stored as whole numbers; Precision is a
        /// separate int, and nothing here applies it to them.
        /// </summary>
        private long strikePrice = 0;

        private string optionType;

        private int precision = 0;

        private int minimumLotSize = 0;

        private int tickSize = 0;

        private string instrumentName;

        private string contractType;

        private string scripGroup = b.wn.싉싨();

        /// <summary>
        /// QuantityMultiplier is a long here, but an int in DerivativeMasterBase and
        /// ZALVITROCommodityMasterBaseCO, so copying it from this class into those needs a
        /// narrowing cast.
        /// </summary>
        private long quantityMultiplier = 0;

        /// <summary>
        /// StrategyID and ComplexInstrumentType default to 0, and an unset value can't be told
        /// apart from an explicit 0.
        /// </summary>
        private int strategyID = 0;

        private int complexInstrumentType = 0;

        private int partitionID = 0;

        private int productID = 0;

        private int capacityGroupID = 0;

        private int underlyingMarket = 0;

        private int basePrice = 0;

        /// <summary>
        /// The char default '\0' differs from any printable character;
        /// ZALVITROCommodityMasterBaseCO keeps DeleteFlag as a string instead.
        /// </summary>
        private char deleteFlag = default;

        /// <summary>
        /// CurrScripGroup starts null, while ScripGroup starts with the result of the
        /// construction-time call; setting one never changes the other.
        /// </summary>
        private string currScripGroup;
        #endregion

        #region Properties
        public int Segment
        {
            get
            {
                return segment;
            }
            set
            {
                segment = value;
            }
        }

        public string GroupName
        {
            get
            {
                return groupName;
            }
            set
            {
                groupName = value;
            }
        }

        public long BowId
        {
            get
            {
                return bowId;
            }
            set
            {
                bowId = value;
            }
        }

        public long ContractTokenNum
        {
            get
            {
                return contractTokenNum;
            }
            set
            {
                contractTokenNum = value;
            }
        }

        public long AssestTokenNum
        {
            get
            {
                return assestTokenNum;
            }
            set
            {
                assestTokenNum = value;
            }
        }

        public string InstrumentType
        {
            get
            {
                return instrumentType;
            }
            set
            {
                instrumentType = value;
            }
        }

        public string ScripId
        {
            get
            {
                return scripId;
            }
            set
            {
                scripId = value;
            }
        }

        public string UnderlyingAsset
        {
            get
            {
                return underlyingAsset;
            }
            set
            {
                underlyingAsset = value;
            }
        }

        public string ExpiryDate
        {
            get
            {
                return expiryDate;
            }
            set
            {
                expiryDate = value;
            }
        }

        public string DisplayExpiryDate
        {
            get
            {
                return displayExpiryDate;
            }
            set
            {
                displayExpiryDate = value;
            }
        }

        public long StrikePrice
        {
            get
            {
                return strikePrice;
            }
            set
            {
                strikePrice = value;
            }
        }

        public string OptionType
        {
            get
            {
                return optionType;
            }
            set
            {
                optionType = value;
            }
        }

        public int Precision
        {
            get
            {
                return precision;
            }
            set
            {
                precision = value;
            }
        }

        public int MinimumLotSize
        {
            get
            {
                return minimumLotSize;
            }
            set
            {
                minimumLotSize = value;
            }
        }

        public int TickSize
        {
            get
            {
                return tickSize;
            }
            set
            {
                tickSize = value;
            }
        }

        public string InstrumentName
        {
            get
            {
                return instrumentName;
            }
            set
            {
                instrumentName = value;
            }
        }

        public string ContractType
        {
            get
            {
                return contractType;
            }
            set
            {
                contractType = value;
            }
        }

        public string ScripGroup
        {
            get
            {
                return scripGroup;
            }
            set
            {
                scripGroup = value;
            }
        }

        public long QuantityMultiplier
        {
            get
            {
                return quantityMultiplier;
            }
            set
            {
                quantityMultiplier = value;
            }
        }

        public int StrategyID
        {
            get
            {
                return strategyID;
            }
            set
            {
                strategyID = value;
            }
        }

        public int ComplexInstrumentType
        {
            get
            {
                return complexInstrumentType;
            }
            set
            {
                complexInstrumentType = value;
            }
        }

        public int PartitionID
        {
            get
            {
                return partitionID;
            }
            set
            {
                partitionID = value;
            }
        }

        public int ProductID
        {
            get
            {
                return productID;
            }
            set
            {
                productID = value;
            }
        }

        public int CapacityGroupID
        {
            get
            {
                return capacityGroupID;
            }
            set
            {
                capacityGroupID = value;
            }
        }

        public int UnderlyingMarket
        {
            get
            {
                return underlyingMarket;
            }
            set
            {
                underlyingMarket = value;
            }
        }

        public int BasePrice
        {
            get
            {
                return basePrice;
            }
            set
            {
                basePrice = value;
            }
        }

        public char DeleteFlag
        {
            get
            {
                return deleteFlag;
            }
            set
            {
                deleteFlag = value;
            }
        }

        public string CurrScripGroup
        {
            get
            {
                return currScripGroup;
            }
            set
            {
                currScripGroup = value;
            }
        }
        #endregion
    }
}
