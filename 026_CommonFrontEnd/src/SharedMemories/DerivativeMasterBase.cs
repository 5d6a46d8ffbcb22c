/*
 * Holds one contract record as mutable fields; each property reads and writes its own private
 * field with no checks, conversion or link to any other field. Defaults differ by field. Numbers
 * start at 0 and DeleteFlag at '\0'. AssetCode and ProductCode start as empty strings, GroupName
 * as the result of a call made when the object is built, and the remaining strings as null.
 * DerivativeMaster derives from this class and hides five of its properties, so writes through a
 * DerivativeMaster reference leave the values kept here unchanged.
 */
using System;

namespace CommonFrontEnd.SharedMemories
{
    public partial class DerivativeMasterBase
    {
        #region Fields

        private int segment = 0;

        /// <summary>
        /// Set by calling b.wn.싉싋() at construction, which runs before any setter; this is a
        /// different member from the one CurrencyMasterBase calls for its GroupName.
        /// </summary>
        private string groupName = b.wn.싉싋();

        private long bowId = 0;

        /// <summary>
        /// A long, while the leg tokens on DerivativeMaster are ints, so the main token and a leg
        /// token are not the same width.
        /// </summary>
        private long contractTokenNum = 0;

        private long assestTokenNum = 0;

        private string instrumentType;

        private string scripId;

        private string underlyingAsset;

        /// <summary>
        /// ExpiryDate and DisplayExpiryDate are independent unparsed strings; setting one does not
        /// update the other.
        /// </summary>
        private string expiryDate;

        private string displayExpiryDate;

        /// <summary>
        /// StrikePrice, TickSize and BasePrice are whole numbers with no scale applied; Precision
        /// is kept beside them, but nothing in this class uses it.
        /// </summary>
        private long strikePrice = 0;

        private string optionType;

        private int precision = 0;

        private int minimumLotSize = 0;

        /// <summary>
        /// Hidden by DerivativeMaster.QuantityMultiplier, which has its own field. A value written
        /// through a DerivativeMaster reference never reaches this field, so base-typed readers
        /// still see 0.
        /// </summary>
        private int quantityMultiplier = 0;

        private int tickSize = 0;

        private string instrumentName;

        private string contractType;

        /// <summary>
        /// ScripGroup and DerScripGroup have no initialiser and read null until set; they are
        /// separate fields, and nothing copies one into the other.
        /// </summary>
        private string scripGroup;

        /// <summary>
        /// DerivativeMaster also hides this property, along with ComplexInstrumentType and
        /// UnderlyingMarket below; each keeps its own base value, which base-typed readers see.
        /// </summary>
        private int strategyID = 0;

        private int complexInstrumentType = 0;

        /// <summary>
        /// Starts as String.Empty, so string members can be called on it until someone assigns
        /// null. It is a string here, while ZALVITROCommodityMasterBaseCO stores AssetCode as an
        /// int.
        /// </summary>
        private string assetCode = String.Empty;

        private int partitionID = 0;

        private int productID = 0;

        private int capacityGroupID = 0;

        private int basePrice = 0;

        private char deleteFlag = default;

        private int underlyingMarket = 0;

        /// <summary>
        /// Starts empty, but the ProductCode that DerivativeMaster declares starts null, so a new
        /// DerivativeMaster reads "" through a base reference and null through its own type.
        /// </summary>
        private string productCode = string.Empty;

        /// <summary>
        /// Not the same as CurrScripGroup, which DerivativeMaster adds as a separate field.
        /// </summary>
        private string derScripGroup;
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

        public int QuantityMultiplier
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

        public string AssetCode
        {
            get
            {
                return assetCode;
            }
            set
            {
                assetCode = value;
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

        public string ProductCode
        {
            get
            {
                return productCode;
            }
            set
            {
                productCode = value;
            }
        }

        public string DerScripGroup
        {
            get
            {
                return derScripGroup;
            }
            set
            {
                derScripGroup = value;
            }
        }
        #endregion
    }
}
