/*
 * Extends ZALVITROCommodityMasterBase with one contract's full description: identity, asset,
 * expiry, pricing, lot sizing, and contract, tender and delivery windows. Every property passes
 * straight through to its own private field, with no parsing, validation or link between fields,
 * so the object holds exactly what was last assigned. Numbers start at 0, strings at null and
 * ExpiryDate at default(DateTime). Several names match fields on the other record classes but with
 * different types, so values copied across need conversion.
 */
using System;

namespace CommonFrontEnd.SharedMemories
{
    public partial class ZALVITROCommodityMasterBaseCO : ZALVITROCommodityMasterBase
    {
        #region Fields

        /// <summary>
        /// TradableLot, MarketLot and QuantityMultiplier are three separate ints; nothing derives
        /// one from another, so a record can hold values that disagree.
        /// </summary>
        private int tradableLot = 0;

        /// <summary>
        /// An int here, while ASMGSM, ScripMasterBase and NseEquityBase keep ScripCode as a long; a
        /// long code above int.MaxValue (2,147,483,647) can't be stored here without a narrowing
        /// cast.
        /// </summary>
        private int scripCode = 0;

        /// <summary>
        /// ProductType is a string and ProductID an int, stored apart; nothing maps one to the
        /// other.
        /// </summary>
        private string productType;

        private int productID = 0;

        /// <summary>
        /// An int here but a string on DerivativeMasterBase, so the two can't be compared without
        /// conversion.
        /// </summary>
        private int assetCode = 0;

        /// <summary>
        /// AssetSymbol, Asset, AssetGroup and AssetDescription are independent strings that read
        /// null until set.
        /// </summary>
        private string assetSymbol;

        private string asset;

        private string assetGroup;

        /// <summary>
        /// Reads null until set; nothing ties its presence to StrikePrice being non-zero.
        /// </summary>
        private string optionType;

        /// <summary>
        /// StrikePrice and BasePrice are ints, narrower than the long StrikePrice on the derivative
        /// and currency classes. No scale is applied, and neither Precision nor the price numerator
        /// and denominator are used on them here.
        /// </summary>
        private int strikePrice = 0;

        /// <summary>
        /// Expiry and DisplayExpiry are free strings, while ExpiryDate is a DateTime; setting any
        /// one of the three leaves the others unchanged.
        /// </summary>
        private string expiry;

        /// <summary>
        /// default(DateTime) is DateTime.MinValue, so an unset expiry sorts before any later date,
        /// and a sort or filter on ExpiryDate sees unset records first.
        /// </summary>
        private DateTime expiryDate = default;

        private string displayExpiry;

        private int basePrice = 0;

        private string assetDescription;

        /// <summary>
        /// QuoteQty is an int and QuoteUnit a string, stored apart; nothing checks that a unit goes
        /// with a non-zero quantity.
        /// </summary>
        private int quoteQty = 0;

        private string quoteUnit;

        private int marketLot = 0;

        private int quantityMultiplier = 0;

        /// <summary>
        /// An int here, unlike the double in ScripMasterBase and NseEquityBase, so a fractional
        /// step can be held only in scaled form.
        /// </summary>
        private int tickSize = 0;

        /// <summary>
        /// These six window bounds, contract, tender and delivery, are unparsed strings; nothing
        /// checks their format or that each start precedes its end.
        /// </summary>
        private string contractStart;

        private string contractEnd;

        private string tenderStart;

        private string tenderEnd;

        private string deliveryStart;

        private string deliveryEnd;

        /// <summary>
        /// Another free string, separate from ExpiryDate and ContractEnd; nothing keeps them
        /// consistent.
        /// </summary>
        private string maturityDate;

        /// <summary>
        /// A string here, while CurrencyMasterBase and DerivativeMasterBase keep DeleteFlag as a
        /// char; the starting value is null here and '\0' there.
        /// </summary>
        private string deleteFlag;

        /// <summary>
        /// ScripDesc and ScripDesc1 are two independent strings, both null until set.
        /// </summary>
        private string scripDesc;

        private string scripDesc1;

        /// <summary>
        /// The ratio is held as two ints and is never computed here; both default to 0, so an unset
        /// pair reads 0 and 0. A pair set to 1 and 100 stays exactly 1 and 100 and is never
        /// reduced.
        /// </summary>
        private int priceNumerator = 0;

        private int priceDenominator = 0;

        /// <summary>
        /// Same numerator and denominator layout as the price pair, with the same 0 defaults and no
        /// reduction.
        /// </summary>
        private int generalNumerator = 0;

        private int generalDenominator = 0;

        /// <summary>
        /// The lot pair is stored raw like the others; nothing links it to MarketLot or
        /// TradableLot.
        /// </summary>
        private int lotNumerator = 0;

        private int lotDenominator = 0;

        /// <summary>
        /// Stored, but not applied to any price field in this class.
        /// </summary>
        private int precision = 0;

        /// <summary>
        /// Reads null until set, and no currency code format is checked.
        /// </summary>
        private string tradingCurrency;

        /// <summary>
        /// DeliveryWeight is an int and DeliveryUnit a string, held apart; nothing checks that a
        /// unit is set when the weight is non-zero.
        /// </summary>
        private int deliveryWeight = 0;

        private string deliveryUnit;

        /// <summary>
        /// A free string, kept apart from Expiry and ExpiryDate.
        /// </summary>
        private string productMonth;

        /// <summary>
        /// CapacityGroupID and PartitionID are ints starting at 0, the same types as in
        /// CurrencyMasterBase and DerivativeMasterBase, so they copy across without conversion.
        /// </summary>
        private int capacityGroupID = 0;

        private string instrumentLongName;

        /// <summary>
        /// Starts at 0, and no check in this class reads it.
        /// </summary>
        private int maxOrderSize = 0;

        /// <summary>
        /// A string, the same type as ScripMasterBase.TradingUnit, and null until set.
        /// </summary>
        private string tradingUnit;

        /// <summary>
        /// A long, separate from the inherited long ContractTokenNumber and from the int ScripCode.
        /// </summary>
        private long instrumentID = 0;

        private int partitionID = 0;

        /// <summary>
        /// DeliveryMechanism and AllowedDeviationQty are ints starting at 0, with no range check.
        /// </summary>
        private int deliveryMechanism = 0;

        private int allowedDeviationQty = 0;

        /// <summary>
        /// AssetClass and UnderlyingIdentifier are independent strings, null until set.
        /// </summary>
        private string assetClass;

        private string underlyingIdentifier;

        /// <summary>
        /// A string, while the base ContractTokenNumber is a long, so comparing the two needs a
        /// parse.
        /// </summary>
        private string underlyingFutureTokenNo;

        /// <summary>
        /// A string with no initialiser, so it reads null until set.
        /// </summary>
        private string contractEndTimeIindicator;

        #endregion

        #region Properties
        public int TradableLot
        {
            get
            {
                return tradableLot;
            }
            set
            {
                tradableLot = value;
            }
        }

        public int ScripCode
        {
            get
            {
                return scripCode;
            }
            set
            {
                scripCode = value;
            }
        }

        public string ProductType
        {
            get
            {
                return productType;
            }
            set
            {
                productType = value;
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

        public int AssetCode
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

        public string AssetSymbol
        {
            get
            {
                return assetSymbol;
            }
            set
            {
                assetSymbol = value;
            }
        }

        public string Asset
        {
            get
            {
                return asset;
            }
            set
            {
                asset = value;
            }
        }

        public string AssetGroup
        {
            get
            {
                return assetGroup;
            }
            set
            {
                assetGroup = value;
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

        public int StrikePrice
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

        public string Expiry
        {
            get
            {
                return expiry;
            }
            set
            {
                expiry = value;
            }
        }

        public DateTime ExpiryDate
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

        public string DisplayExpiry
        {
            get
            {
                return displayExpiry;
            }
            set
            {
                displayExpiry = value;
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

        public string AssetDescription
        {
            get
            {
                return assetDescription;
            }
            set
            {
                assetDescription = value;
            }
        }

        public int QuoteQty
        {
            get
            {
                return quoteQty;
            }
            set
            {
                quoteQty = value;
            }
        }

        public string QuoteUnit
        {
            get
            {
                return quoteUnit;
            }
            set
            {
                quoteUnit = value;
            }
        }

        public int MarketLot
        {
            get
            {
                return marketLot;
            }
            set
            {
                marketLot = value;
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

        public string ContractStart
        {
            get
            {
                return contractStart;
            }
            set
            {
                contractStart = value;
            }
        }

        public string ContractEnd
        {
            get
            {
                return contractEnd;
            }
            set
            {
                contractEnd = value;
            }
        }

        public string TenderStart
        {
            get
            {
                return tenderStart;
            }
            set
            {
                tenderStart = value;
            }
        }

        public string TenderEnd
        {
            get
            {
                return tenderEnd;
            }
            set
            {
                tenderEnd = value;
            }
        }

        public string DeliveryStart
        {
            get
            {
                return deliveryStart;
            }
            set
            {
                deliveryStart = value;
            }
        }

        public string DeliveryEnd
        {
            get
            {
                return deliveryEnd;
            }
            set
            {
                deliveryEnd = value;
            }
        }

        public string MaturityDate
        {
            get
            {
                return maturityDate;
            }
            set
            {
                maturityDate = value;
            }
        }

        public string DeleteFlag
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

        public string ScripDesc
        {
            get
            {
                return scripDesc;
            }
            set
            {
                scripDesc = value;
            }
        }

        public string ScripDesc1
        {
            get
            {
                return scripDesc1;
            }
            set
            {
                scripDesc1 = value;
            }
        }

        public int PriceNumerator
        {
            get
            {
                return priceNumerator;
            }
            set
            {
                priceNumerator = value;
            }
        }

        public int PriceDenominator
        {
            get
            {
                return priceDenominator;
            }
            set
            {
                priceDenominator = value;
            }
        }

        public int GeneralNumerator
        {
            get
            {
                return generalNumerator;
            }
            set
            {
                generalNumerator = value;
            }
        }

        public int GeneralDenominator
        {
            get
            {
                return generalDenominator;
            }
            set
            {
                generalDenominator = value;
            }
        }

        public int LotNumerator
        {
            get
            {
                return lotNumerator;
            }
            set
            {
                lotNumerator = value;
            }
        }

        public int LotDenominator
        {
            get
            {
                return lotDenominator;
            }
            set
            {
                lotDenominator = value;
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

        public string TradingCurrency
        {
            get
            {
                return tradingCurrency;
            }
            set
            {
                tradingCurrency = value;
            }
        }

        public int DeliveryWeight
        {
            get
            {
                return deliveryWeight;
            }
            set
            {
                deliveryWeight = value;
            }
        }

        public string DeliveryUnit
        {
            get
            {
                return deliveryUnit;
            }
            set
            {
                deliveryUnit = value;
            }
        }

        public string ProductMonth
        {
            get
            {
                return productMonth;
            }
            set
            {
                productMonth = value;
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

        public string InstrumentLongName
        {
            get
            {
                return instrumentLongName;
            }
            set
            {
                instrumentLongName = value;
            }
        }

        public int MaxOrderSize
        {
            get
            {
                return maxOrderSize;
            }
            set
            {
                maxOrderSize = value;
            }
        }

        public string TradingUnit
        {
            get
            {
                return tradingUnit;
            }
            set
            {
                tradingUnit = value;
            }
        }

        public long InstrumentID
        {
            get
            {
                return instrumentID;
            }
            set
            {
                instrumentID = value;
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

        public int DeliveryMechanism
        {
            get
            {
                return deliveryMechanism;
            }
            set
            {
                deliveryMechanism = value;
            }
        }

        public int AllowedDeviationQty
        {
            get
            {
                return allowedDeviationQty;
            }
            set
            {
                allowedDeviationQty = value;
            }
        }

        public string AssetClass
        {
            get
            {
                return assetClass;
            }
            set
            {
                assetClass = value;
            }
        }

        public string UnderlyingIdentifier
        {
            get
            {
                return underlyingIdentifier;
            }
            set
            {
                underlyingIdentifier = value;
            }
        }

        public string UnderlyingFutureTokenNo
        {
            get
            {
                return underlyingFutureTokenNo;
            }
            set
            {
                underlyingFutureTokenNo = value;
            }
        }

        public string ContractEndTimeIindicator
        {
            get
            {
                return contractEndTimeIindicator;
            }
            set
            {
                contractEndTimeIindicator = value;
            }
        }
        #endregion
    }
}
