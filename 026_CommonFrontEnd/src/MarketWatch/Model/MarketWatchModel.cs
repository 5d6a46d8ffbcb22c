/*
 * Holds one instrument's contract master values as a bindable row. Every public property wraps a
 * private field, and every setter stores the value and then calls NotifyPropertyChanged, which
 * raises PropertyChanged with the property's name. Most dates appear twice, once as a string and
 * once as a DateTime, and the two leg token numbers each have a separate Sort companion. In every
 * such pair the two fields are independent, so whoever fills the object must write both sides.
 * Nothing is validated or derived inside the class, and setters may be called in any order.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace MarketWatch.Model
{
    /// <summary>
    /// Only the properties and the PropertyChanged event are public. Each private field below
    /// starts at its type's default until a setter runs: null for strings, 0 for numbers and
    /// DateTime.MinValue for dates.
    /// </summary>
    internal class MarketWatchModel : INotifyPropertyChanged
    {
        private string productType;

        private int productId;

        private int scripCode;

        private int assetCode;

        private string assetSymbol;

        private string asset;

        private string assetGroup;

        private string optionType;

        /// <summary>
        /// Strike price and tick size are held as strings, so no numeric formatting or rounding
        /// happens here. MarginInformationModel keeps its strike price as a long, so copying
        /// between the two needs a conversion.
        /// </summary>
        private string strikePrice;

        private string expiry;

        /// <summary>
        /// BasePrice is the only double in the class. As a binary floating-point value it may not
        /// hold a decimal price exactly, unlike the decimal fields of MarginInformationModel.
        /// </summary>
        private double basePrice;

        private string assetDescription;

        private int quoteQty;

        private string quoteUnit;

        private int tradableLot;

        private string tickSize;

        /// <summary>
        /// Each string date field from here to maturityDate has a DateTime counterpart further
        /// down. The strings are stored as given and are never parsed into those counterparts.
        /// </summary>
        private string contractStart;

        private string contractEnd;

        private string tenderStart;

        private string tenderEnd;

        private string deliveryStart;

        private string deliveryEnd;

        private string maturityDate;

        private string deleteFlag;

        private string scripDesc;

        /// <summary>
        /// Price, general and lot values each come as an int numerator and denominator pair.
        /// Nothing here combines them or keeps a denominator non-zero, and each starts at 0.
        /// </summary>
        private int priceNumerator;

        private int priceDenominator;

        private int generalNumerator;

        private int generalDenominator;

        private int lotNumerator;

        private int lotDenominator;

        /// <summary>
        /// These DateTime fields start at DateTime.MinValue, so a reader cannot tell an unset date
        /// from one explicitly set to that value without another check.
        /// </summary>
        private DateTime expiryDateTime;

        private DateTime contractStartDateTime;

        private DateTime contractEndDateTime;

        private DateTime tenderStartDateTime;

        private DateTime tenderEndDateTime;

        private DateTime deliveryStartDateTime;

        private DateTime deliveryEndDateTime;

        private DateTime maturityDateDateTime;

        private int precision;

        private string tradingCurrency;

        private int deliveryWeight;

        private string deliveryUnit;

        private string productMonth;

        private int capacityGroupId;

        private string instrumentLongName;

        private int maxOrderSize;

        private string tradingUnit;

        /// <summary>
        /// InstrumentID and NTAScripCode are long, while ScripCode and the leg token numbers are
        /// int. A value copied toward one of the int fields must fit the narrower type.
        /// </summary>
        private long instrumentId;

        private int complexInstrumentType;

        private int partitionId;

        private int deliveryMechanism;

        private int allowedDeviationQty;

        private string assetClass;

        private string underlyingIdentifier;

        /// <summary>
        /// UnderlyingFutureTokenNo is a string, while the other token numbers are int, so comparing
        /// it with them requires a conversion.
        /// </summary>
        private string underlyingFutureTokenNo;

        private string contractEndTimeIndicator;

        /// <summary>
        /// Each leg token has a companion Sort field. The pairs are stored independently, so
        /// setting ContractTokenNum_Leg1 leaves ContractTokenNumLeg1Sort unchanged.
        /// </summary>
        private int contractTokenNumLeg1;

        private int contractTokenNumLeg1Sort;

        private int contractTokenNumLeg2;

        private int contractTokenNumLeg2Sort;

        private long ntaScripCode;

        private int strategyId;

        private int noOfLegsInStrategy;

        private string eligibility;

        /// <summary>
        /// Like every property in the class, ProductType stores the value before notifying. A
        /// handler that reads the property inside PropertyChanged therefore sees the new value.
        /// </summary>
        public string ProductType
        {
            get
            {
                return productType;
            }
            set
            {
                productType = value;
                // No equality check precedes the notification, so assigning the same value again
                // still raises PropertyChanged and refreshes any bound view.
                NotifyPropertyChanged();
            }
        }

        public int ProductID
        {
            get
            {
                return productId;
            }
            set
            {
                productId = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// ScripCode is an int key. NTAScripCode further down is a separate long field and is not
        /// derived from it.
        /// </summary>
        public int ScripCode
        {
            get
            {
                return scripCode;
            }
            set
            {
                scripCode = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// StrikePrice is a string, so comparing two values orders them as text unless they are
        /// converted first; for example, "1000" sorts before "950".
        /// </summary>
        public string StrikePrice
        {
            get
            {
                return strikePrice;
            }
            set
            {
                strikePrice = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// Expiry and ExpiryDateTime are separate fields. Writing one raises PropertyChanged only
        /// for its own name and leaves the other as it was.
        /// </summary>
        public string Expiry
        {
            get
            {
                return expiry;
            }
            set
            {
                expiry = value;
                NotifyPropertyChanged();
            }
        }

        public double BasePrice
        {
            get
            {
                return basePrice;
            }
            set
            {
                basePrice = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// QuoteQty is an int count and QuoteUnit a separate string. The model does not combine
        /// them into one value.
        /// </summary>
        public int QuoteQty
        {
            get
            {
                return quoteQty;
            }
            set
            {
                quoteQty = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        public int TradableLot
        {
            get
            {
                return tradableLot;
            }
            set
            {
                tradableLot = value;
                NotifyPropertyChanged();
            }
        }

        public string TickSize
        {
            get
            {
                return tickSize;
            }
            set
            {
                tickSize = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// ContractStart through MaturityDate hold dates as text, mirrored by the DateTime
        /// properties from ContractStartDateTime on. The class keeps no link between a string and
        /// its DateTime.
        /// </summary>
        public string ContractStart
        {
            get
            {
                return contractStart;
            }
            set
            {
                contractStart = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// DeleteFlag is an ordinary string. Setting it removes nothing; it only stores the text
        /// and notifies.
        /// </summary>
        public string DeleteFlag
        {
            get
            {
                return deleteFlag;
            }
            set
            {
                deleteFlag = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// PriceDenominator starts at 0, and this setter accepts 0 or a negative value, so any code
        /// dividing by it must check the value first.
        /// </summary>
        public int PriceDenominator
        {
            get
            {
                return priceDenominator;
            }
            set
            {
                priceDenominator = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// ExpiryDateTime reads DateTime.MinValue until it is first set, and that is the value a
        /// binding shows for an unset date.
        /// </summary>
        public DateTime ExpiryDateTime
        {
            get
            {
                return expiryDateTime;
            }
            set
            {
                expiryDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime ContractStartDateTime
        {
            get
            {
                return contractStartDateTime;
            }
            set
            {
                contractStartDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime ContractEndDateTime
        {
            get
            {
                return contractEndDateTime;
            }
            set
            {
                contractEndDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime TenderStartDateTime
        {
            get
            {
                return tenderStartDateTime;
            }
            set
            {
                tenderStartDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime TenderEndDateTime
        {
            get
            {
                return tenderEndDateTime;
            }
            set
            {
                tenderEndDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime DeliveryStartDateTime
        {
            get
            {
                return deliveryStartDateTime;
            }
            set
            {
                deliveryStartDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime DeliveryEndDateTime
        {
            get
            {
                return deliveryEndDateTime;
            }
            set
            {
                deliveryEndDateTime = value;
                NotifyPropertyChanged();
            }
        }

        public DateTime MaturityDateDateTime
        {
            get
            {
                return maturityDateDateTime;
            }
            set
            {
                maturityDateDateTime = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// Precision is stored as given. The class does not apply it to BasePrice or to any other
        /// value.
        /// </summary>
        public int Precision
        {
            get
            {
                return precision;
            }
            set
            {
                precision = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// DeliveryWeight is an int and DeliveryUnit a separate string. Nothing here converts
        /// between weights or units.
        /// </summary>
        public int DeliveryWeight
        {
            get
            {
                return deliveryWeight;
            }
            set
            {
                deliveryWeight = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// CapacityGroupID, PartitionID and DeliveryMechanism are plain ints, and the class assigns
        /// no meaning to particular values.
        /// </summary>
        public int CapacityGroupID
        {
            get
            {
                return capacityGroupId;
            }
            set
            {
                capacityGroupId = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// MaxOrderSize and AllowedDeviationQty are not checked against each other or against
        /// TradableLot or QuoteQty. The class enforces no limit with them.
        /// </summary>
        public int MaxOrderSize
        {
            get
            {
                return maxOrderSize;
            }
            set
            {
                maxOrderSize = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        public long InstrumentID
        {
            get
            {
                return instrumentId;
            }
            set
            {
                instrumentId = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// ComplexInstrumentType is an int here but a string in MarketWithNtaScripModel, so moving
        /// it between the two models needs a conversion.
        /// </summary>
        public int ComplexInstrumentType
        {
            get
            {
                return complexInstrumentType;
            }
            set
            {
                complexInstrumentType = value;
                NotifyPropertyChanged();
            }
        }

        public int PartitionID
        {
            get
            {
                return partitionId;
            }
            set
            {
                partitionId = value;
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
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
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// The property is spelled ContractEndTimeIindicator while its field is
        /// contractEndTimeIndicator. CallerMemberName passes the property's spelling, so bindings
        /// and listeners must use "ContractEndTimeIindicator".
        /// </summary>
        public string ContractEndTimeIindicator
        {
            get
            {
                return contractEndTimeIndicator;
            }
            set
            {
                contractEndTimeIndicator = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// ContractTokenNum_Leg1 and ContractTokenNum_Leg2 contain an underscore while their Sort
        /// companions do not. CallerMemberName reports each name exactly as declared.
        /// </summary>
        public int ContractTokenNum_Leg1
        {
            get
            {
                return contractTokenNumLeg1;
            }
            set
            {
                contractTokenNumLeg1 = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// The Sort value is stored independently of ContractTokenNum_Leg1, and the class never
        /// copies one into the other.
        /// </summary>
        public int ContractTokenNumLeg1Sort
        {
            get
            {
                return contractTokenNumLeg1Sort;
            }
            set
            {
                contractTokenNumLeg1Sort = value;
                NotifyPropertyChanged();
            }
        }

        public int ContractTokenNum_Leg2
        {
            get
            {
                return contractTokenNumLeg2;
            }
            set
            {
                contractTokenNumLeg2 = value;
                NotifyPropertyChanged();
            }
        }

        public int ContractTokenNumLeg2Sort
        {
            get
            {
                return contractTokenNumLeg2Sort;
            }
            set
            {
                contractTokenNumLeg2Sort = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// NTAScripCode, StrategyID, NoofLegsinStrategy and Eligibility share their names and types
        /// with properties in MarketWithNtaScripModel, so values can be copied across by name.
        /// </summary>
        public long NTAScripCode
        {
            get
            {
                return ntaScripCode;
            }
            set
            {
                ntaScripCode = value;
                NotifyPropertyChanged();
            }
        }

        public int StrategyID
        {
            get
            {
                return strategyId;
            }
            set
            {
                strategyId = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// NoofLegsinStrategy is stored as given and is not checked against the leg token fields.
        /// For example, a value of 2 does not require ContractTokenNum_Leg2 to be non-zero.
        /// </summary>
        public int NoofLegsinStrategy
        {
            get
            {
                return noOfLegsInStrategy;
            }
            set
            {
                noOfLegsInStrategy = value;
                NotifyPropertyChanged();
            }
        }

        public string Eligibility
        {
            get
            {
                return eligibility;
            }
            set
            {
                eligibility = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// A field-like event: subscribers attach with +=, and the class raises it only through
        /// NotifyPropertyChanged.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Returns without raising anything when no handler is attached. Otherwise it builds one
        /// PropertyChangedEventArgs with the caller's property name and passes this instance as
        /// sender.
        /// </summary>
        private void NotifyPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChangedEventHandler propertyChangedEventHandler = this.PropertyChanged;
            if (propertyChangedEventHandler != null)
            {
                // Because of CallerMemberName, a setter that calls NotifyPropertyChanged() passes
                // its own property name, such as "ProductType" from the ProductType setter, so no
                // names are written out by hand.
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                this.PropertyChanged(this, e);
            }
        }
    }
}
