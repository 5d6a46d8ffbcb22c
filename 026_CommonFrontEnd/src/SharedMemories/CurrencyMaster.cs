
/*
 * Extends CurrencyMasterBase with plain settable values, and each property reads and writes its
 * own private field with no checks or side effects. Numeric fields start at 0, the char at '\0'
 * and the string at null until a caller sets them.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class CurrencyMaster : CurrencyMasterBase
    {
        private int _quantityMultiplier;
        /// <summary>
        /// Leg tokens are int while ContractTokenNum is long, so putting a token above
        /// 2,147,483,647 into a leg needs an explicit cast, which in an unchecked context drops the
        /// high bits.
        /// </summary>
        private int _contractTokenNumLeg1;
        private int _contractTokenNumLeg2;
        private long _ntaScripCode;
        private int _noofLegsinStrategy;
        private char _eligibility;
        private long _contractTokenNum;
        private int _strategyID;
        private int _complexInstrumentType;
        private string _inBannedPeriod;

        public int QuantityMultiplier { get => _quantityMultiplier; set => _quantityMultiplier = value; }
        public int ContractTokenNum_Leg1 { get => _contractTokenNumLeg1; set => _contractTokenNumLeg1 = value; }
        public int ContractTokenNum_Leg2 { get => _contractTokenNumLeg2; set => _contractTokenNumLeg2 = value; }
        public long NTAScripCode { get => _ntaScripCode; set => _ntaScripCode = value; }
        public int NoofLegsinStrategy { get => _noofLegsinStrategy; set => _noofLegsinStrategy = value; }
        public char Eligibility { get => _eligibility; set => _eligibility = value; }
        public long ContractTokenNum { get => _contractTokenNum; set => _contractTokenNum = value; }
        public int StrategyID { get => _strategyID; set => _strategyID = value; }
        public int ComplexInstrumentType { get => _complexInstrumentType; set => _complexInstrumentType = value; }
        public string InBannedPeriod { get => _inBannedPeriod; set => _inBannedPeriod = value; }
    }
}
