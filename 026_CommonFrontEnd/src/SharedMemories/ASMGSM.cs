
/*
 * Carries a long ScripCode together with eleven int values. Each value sits behind a property that
 * reads and writes its own private field with no checks, so any int, negatives included, is kept
 * exactly as assigned. No field depends on another and no call order is needed; a new instance
 * reads 0 everywhere until set.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class ASMGSM
    {
        #region Fields

        /// <summary>
        /// A long, the same width as ScripCode on ScripMasterBase and NseEquityBase, so the keys
        /// can be compared without a cast.
        /// </summary>
        private long scripCode = 0;

        /// <summary>
        /// ScripMasterBase has no property named GSM; the other ten int names here, ASM through
        /// IRP, match ScripMasterBase properties of the same int type.
        /// </summary>
        private int gSM = 0;

        private int aSM = 0;

        private int aSMST = 0;

        private int default1 = 0;

        private int iCA = 0;

        private int pledge = 0;

        /// <summary>
        /// TotalPledge is stored apart from Pledge, and nothing here sums or compares them, so
        /// Pledge may be set above TotalPledge.
        /// </summary>
        private int totalPledge = 0;

        private int sMP = 0;

        private int eSM = 0;

        private int sMS = 0;

        private int iRP = 0;

        #endregion

        #region Properties
        /// <summary>
        /// The setter stores the value directly, so two instances with the same ScripCode stay
        /// separate objects and nothing here notices the duplicate.
        /// </summary>
        public long ScripCode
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

        public int GSM
        {
            get
            {
                return gSM;
            }
            set
            {
                gSM = value;
            }
        }

        public int ASM
        {
            get
            {
                return aSM;
            }
            set
            {
                aSM = value;
            }
        }

        public int ASMST
        {
            get
            {
                return aSMST;
            }
            set
            {
                aSMST = value;
            }
        }

        public int Default1
        {
            get
            {
                return default1;
            }
            set
            {
                default1 = value;
            }
        }

        public int ICA
        {
            get
            {
                return iCA;
            }
            set
            {
                iCA = value;
            }
        }

        public int Pledge
        {
            get
            {
                return pledge;
            }
            set
            {
                pledge = value;
            }
        }

        public int TotalPledge
        {
            get
            {
                return totalPledge;
            }
            set
            {
                totalPledge = value;
            }
        }

        public int SMP
        {
            get
            {
                return sMP;
            }
            set
            {
                sMP = value;
            }
        }

        public int ESM
        {
            get
            {
                return eSM;
            }
            set
            {
                eSM = value;
            }
        }

        public int SMS
        {
            get
            {
                return sMS;
            }
            set
            {
                sMS = value;
            }
        }

        public int IRP
        {
            get
            {
                return iRP;
            }
            set
            {
                iRP = value;
            }
        }
        #endregion
    }
}
