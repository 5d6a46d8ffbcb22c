/*
 * Holds one record as properties over private fields. It uses long codes and types, int strike and
 * lot, decimal face value, coupon, accrued interest and tick size, and strings for names, dates,
 * flags and ratings. No field has an initializer, so strings read null and numbers 0 until set,
 * unlike ScripMasterDebtInfo, which starts its strings empty. Each setter stores its value
 * unchanged, and nothing validates, parses or links fields.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class WholesaleDebtMarket
    {
        private long _wdmID;
        /// <summary>
        /// WDMScriptCode is long, while ScripMasterDebtInfo keeps ScripCodeDebt as int. Moving a
        /// code from here to there needs an explicit cast that holds only up to 2,147,483,647.
        /// </summary>
        private long _wdmScriptCode;
        private string _wdmSegment;
        /// <summary>
        /// Settlement type and listing category are long numbers with no enum or range check, so
        /// any long is accepted.
        /// </summary>
        private long _wdmSettlementType;
        private long _wdmListingCatagory;
        private string _wdmInstrumentStandard;
        private string _wdmBondCategory;
        private string _wdmGSecType;
        private string _wdmISIN;
        private string _wdmSymbol;
        private string _wdmInstrumentName;
        /// <summary>
        /// Expiry is kept three ways: WDMLongExpiryDate as a long, and WDMDisplayExpiryDate and
        /// WDMExpiryDate as strings. Each is set on its own, and none is derived from another.
        /// </summary>
        private long _wdmLongExpiryDate;
        private string _wdmDisplayExpiryDate;
        private int _wdmStrikePrice;
        private string _wdmOptionType;
        private int _wdmMarketLot;
        /// <summary>
        /// Face value, coupon, accrued interest and tick size are decimal, so values such as 0.05
        /// are held exactly in base ten. Strike price and market lot are int and hold only whole
        /// numbers.
        /// </summary>
        private decimal _wdmFaceValue;
        private string _wdmIssueDate;
        private decimal _wdmCoupon;
        /// <summary>
        /// WDMIPPeriod, WDMIPDuration, WDMPrevIPDate and WDMNextIPDate are strings, and the class
        /// does not compute one from the others.
        /// </summary>
        private string _wdmIPPeriod;
        private string _wdmIPDuration;
        private string _wdmPrevIPDate;
        private string _wdmNextIPDate;
        private decimal _wdmAccruedIntrest;
        private string _wdmLastTradingDate;
        private string _wdmExpiryDate;
        private decimal _wdmTickSize;
        /// <summary>
        /// WDMActiveSuspendFlag is a string, not a bool or char, so any text is accepted and an
        /// unset value is null rather than false.
        /// </summary>
        private string _wdmActiveSuspendFlag;
        private string _wdmShutPeriodStartDate;
        private string _wdmShutPeriodEndDate;
        private string _wdmRecordDate;
        private string _wdmFirstCallDate;
        private string _wdmFirstPutDate;
        /// <summary>
        /// The four rating strings are independent, and a rating that was never set is simply null.
        /// </summary>
        private string _wdmCrisilRating;
        private string _wdmCareRating;
        private string _wdmIcraRating;
        private string _wdmFitchRating;

        public long WDMID { get => _wdmID; set => _wdmID = value; }
        public long WDMScriptCode { get => _wdmScriptCode; set => _wdmScriptCode = value; }
        public string WDMSegment { get => _wdmSegment; set => _wdmSegment = value; }
        public long WDMSettlementType { get => _wdmSettlementType; set => _wdmSettlementType = value; }
        public long WDMListingCatagory { get => _wdmListingCatagory; set => _wdmListingCatagory = value; }
        public string WDMInstrumentStandard { get => _wdmInstrumentStandard; set => _wdmInstrumentStandard = value; }
        public string WDMBondCategory { get => _wdmBondCategory; set => _wdmBondCategory = value; }
        public string WDMGSecType { get => _wdmGSecType; set => _wdmGSecType = value; }
        public string WDMISIN { get => _wdmISIN; set => _wdmISIN = value; }
        public string WDMSymbol { get => _wdmSymbol; set => _wdmSymbol = value; }
        public string WDMInstrumentName { get => _wdmInstrumentName; set => _wdmInstrumentName = value; }
        public long WDMLongExpiryDate { get => _wdmLongExpiryDate; set => _wdmLongExpiryDate = value; }
        public string WDMDisplayExpiryDate { get => _wdmDisplayExpiryDate; set => _wdmDisplayExpiryDate = value; }
        public int WDMStrikePrice { get => _wdmStrikePrice; set => _wdmStrikePrice = value; }
        public string WDMOptionType { get => _wdmOptionType; set => _wdmOptionType = value; }
        public int WDMMarketLot { get => _wdmMarketLot; set => _wdmMarketLot = value; }
        public decimal WDMFaceValue { get => _wdmFaceValue; set => _wdmFaceValue = value; }
        public string WDMIssueDate { get => _wdmIssueDate; set => _wdmIssueDate = value; }
        public decimal WDMCoupon { get => _wdmCoupon; set => _wdmCoupon = value; }
        public string WDMIPPeriod { get => _wdmIPPeriod; set => _wdmIPPeriod = value; }
        public string WDMIPDuration { get => _wdmIPDuration; set => _wdmIPDuration = value; }
        public string WDMPrevIPDate { get => _wdmPrevIPDate; set => _wdmPrevIPDate = value; }
        public string WDMNextIPDate { get => _wdmNextIPDate; set => _wdmNextIPDate = value; }
        public decimal WDMAccruedIntrest { get => _wdmAccruedIntrest; set => _wdmAccruedIntrest = value; }
        public string WDMLastTradingDate { get => _wdmLastTradingDate; set => _wdmLastTradingDate = value; }
        public string WDMExpiryDate { get => _wdmExpiryDate; set => _wdmExpiryDate = value; }
        public decimal WDMTickSize { get => _wdmTickSize; set => _wdmTickSize = value; }
        public string WDMActiveSuspendFlag { get => _wdmActiveSuspendFlag; set => _wdmActiveSuspendFlag = value; }
        public string WDMShutPeriodStartDate { get => _wdmShutPeriodStartDate; set => _wdmShutPeriodStartDate = value; }
        public string WDMShutPeriodEndDate { get => _wdmShutPeriodEndDate; set => _wdmShutPeriodEndDate = value; }
        public string WDMRecordDate { get => _wdmRecordDate; set => _wdmRecordDate = value; }
        public string WDMFirstCallDate { get => _wdmFirstCallDate; set => _wdmFirstCallDate = value; }
        public string WDMFirstPutDate { get => _wdmFirstPutDate; set => _wdmFirstPutDate = value; }
        public string WDMCrisilRating { get => _wdmCrisilRating; set => _wdmCrisilRating = value; }
        public string WDMCareRating { get => _wdmCareRating; set => _wdmCareRating = value; }
        public string WDMIcraRating { get => _wdmIcraRating; set => _wdmIcraRating = value; }
        public string WDMFitchRating { get => _wdmFitchRating; set => _wdmFitchRating = value; }
    }
}
