
/*
 * Extends ZALVITROCommodityMasterBase with a strategy's leg count, an eligibility string, an NTA
 * scrip code and two long leg tokens. All are plain pass-through properties with no cross-checks
 * between them.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class ZALVITROCommodityMasterSpread : ZALVITROCommodityMasterBase
    {
        #region Fields

        /// <summary>
        /// Stored apart from the leg tokens; a value of 2 does not require ContractTokenNumLeg1 and
        /// ContractTokenNumLeg2 to be set.
        /// </summary>
        private int noofLegsinStrategy = 0;

        /// <summary>
        /// A string here, null until set, but a char on DerivativeMaster.
        /// </summary>
        private string eligibility;

        private long nTAScripCode = 0;

        /// <summary>
        /// Both leg tokens are longs like the base ContractTokenNumber and start at 0, so an unset
        /// leg reads 0.
        /// </summary>
        private long contractTokenNumLeg1 = 0;

        private long contractTokenNumLeg2 = 0;

        #endregion

        #region Properties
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

        public string Eligibility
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

        public long ContractTokenNumLeg1
        {
            get
            {
                return contractTokenNumLeg1;
            }
            set
            {
                contractTokenNumLeg1 = value;
            }
        }

        public long ContractTokenNumLeg2
        {
            get
            {
                return contractTokenNumLeg2;
            }
            set
            {
                contractTokenNumLeg2 = value;
            }
        }
        #endregion

    }
}
