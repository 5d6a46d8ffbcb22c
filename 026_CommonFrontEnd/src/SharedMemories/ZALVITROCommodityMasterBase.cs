
/*
 * Holds three fields as plain pass-through properties that start at 0: a long ContractTokenNumber,
 * ComplexInstrumentType and StrategyID. ZALVITROCommodityMasterBaseCO and
 * ZALVITROCommodityMasterSpread derive from it and add their own fields without hiding these, so
 * both views of an object always agree on them.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class ZALVITROCommodityMasterBase
    {

        #region Fields

        private long contractTokenNumber = 0;

        private int complexInstrumentType = 0;

        private int strategyID = 0;
        #endregion

        #region Properties
        public long ContractTokenNumber
        {
            get
            {
                return contractTokenNumber;
            }
            set
            {
                contractTokenNumber = value;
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
        #endregion
    }
}
