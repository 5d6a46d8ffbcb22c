
/*
 * Extends DerivativeMasterBase with leg-token and strategy fields. It redeclares five base
 * properties with new: QuantityMultiplier, UnderlyingMarket, ProductCode, StrategyID and
 * ComplexInstrumentType. Each redeclared property has its own backing field, so which value a
 * caller gets depends on the static type of the reference, not on the object.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class DerivativeMaster : DerivativeMasterBase
    {
        #region Fields

        /// <summary>
        /// Separate from the base field. After d.QuantityMultiplier = 5 on a DerivativeMaster
        /// variable d, ((DerivativeMasterBase)d).QuantityMultiplier still returns 0, the base
        /// default.
        /// </summary>
        private int quantityMultiplier = 0;

        private int underlyingMarket = 0;

        /// <summary>
        /// Starts null, while the hidden base ProductCode starts as an empty string, so the two
        /// views of one object differ even before anything is set.
        /// </summary>
        private string productCode;

        private string currScripGroup;

        /// <summary>
        /// This is int here, while ZALVITROCommodityMasterSpread uses long for leg tokens. Assigning a
        /// long token needs a cast that can overflow.
        /// </summary>
        private int contractTokenNum_Leg1 = 0;

        private int contractTokenNum_Leg2 = 0;

        /// <summary>
        /// A long, like NTAScripCode on ZALVITROCommodityMasterSpread, so values pass between them
        /// without a cast.
        /// </summary>
        private long nTAScripCode = 0;

        private int strategyID = 0;

        /// <summary>
        /// Stored apart from the two leg token fields; nothing checks that it agrees with how many
        /// of them are non-zero.
        /// </summary>
        private int noofLegsinStrategy = 0;

        /// <summary>
        /// A char here, starting at '\0', while ZALVITROCommodityMasterSpread keeps Eligibility as
        /// a string.
        /// </summary>
        private char eligibility;

        private int complexInstrumentType = 0;

        /// <summary>
        /// A free string with no initialiser, so it reads null rather than empty until set.
        /// </summary>
        private string inBannedPeriod;

        #endregion

        #region Properties
        public new int QuantityMultiplier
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

        public new int UnderlyingMarket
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

        public new string ProductCode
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

        public int ContractTokenNum_Leg1
        {
            get
            {
                return contractTokenNum_Leg1;
            }
            set
            {
                contractTokenNum_Leg1 = value;
            }
        }

        public int ContractTokenNum_Leg2
        {
            get
            {
                return contractTokenNum_Leg2;
            }
            set
            {
                contractTokenNum_Leg2 = value;
            }
        }

        public long NTAScripCode
        {
            get
            {
                return nTAScripCode;
            }
            set
            {
                nTAScripCode = value;
            }
        }

        public new int StrategyID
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

        public int NoofLegsinStrategy
        {
            get
            {
                return noofLegsinStrategy;
            }
            set
            {
                noofLegsinStrategy = value;
            }
        }

        public char Eligibility
        {
            get
            {
                return eligibility;
            }
            set
            {
                eligibility = value;
            }
        }

        public new int ComplexInstrumentType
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

        public string InBannedPeriod
        {
            get
            {
                return inBannedPeriod;
            }
            set
            {
                inBannedPeriod = value;
            }
        }
        #endregion
    }
}
