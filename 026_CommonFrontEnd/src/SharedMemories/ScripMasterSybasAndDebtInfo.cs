/*
 * Two record holders. ScripMasterSybas carries index and constituent fields plus instrument
 * fields, and ScripMasterDebtInfo carries issue, coupon, rating, option and party fields. Every
 * string starts as string.Empty and every number at 0, so a fresh instance never returns null from
 * a string property, though a setter can still store null. Neither class parses, validates or
 * links fields: dates, rates and flags go in and come out exactly as given.
 */
namespace CommonFrontEnd.SharedMemories
{
    public partial class ScripMasterSybas
    {
        /// <summary>
        /// IndexCode here is int, while ScripMasterSpnIndices keeps its IndexCode as long. Copying
        /// from that class needs an explicit cast that holds only up to 2,147,483,647.
        /// </summary>
        private int _indexCode = 0;
        private string _indexID = string.Empty;
        private int _noOfConstituents = 0;
        /// <summary>
        /// NoOfConstituents is a stored count, not computed from any list, so it stays whatever was
        /// last set. No link between IndexCodeSub, ScripCodeSyb and IndexCode is enforced.
        /// </summary>
        private int _indexCodeSub = 0;
        private int _scripCodeSyb = 0;
        /// <summary>
        /// NoOfShares is long, which gives room above the int range used by the codes.
        /// </summary>
        private long _noOfShares = 0;

        public int IndexCode { get => _indexCode; set => _indexCode = value; }
        public string IndexID { get => _indexID; set => _indexID = value; }
        public int NoOfConstituents { get => _noOfConstituents; set => _noOfConstituents = value; }
        public int IndexCodeSub { get => _indexCodeSub; set => _indexCodeSub = value; }
        public int ScripCodeSyb { get => _scripCodeSyb; set => _scripCodeSyb = value; }
        public long NoOfShares { get => _noOfShares; set => _noOfShares = value; }
        // The instrument's own fields, which the market watch's indices tab reads: its decimals, its
        // instrument (index or other), its indicative scrip code, its expiry and its security id.
        public int DecimalLocatorSyb { get; set; }
        /// <summary>
        /// InstrumentId is a bare int, and no enum or check limits it to index or other values, so
        /// any int is accepted.
        /// </summary>
        public int InstrumentId { get; set; }
        /// <summary>
        /// IndicativeScripCodeSyb is the only auto-property with an initializer; the other four
        /// start at the default 0.
        /// </summary>
        public string IndicativeScripCodeSyb { get; set; } = string.Empty;
        /// <summary>
        /// ExpiryDate1Syb and SecurityIDSyb are long, so a long date or id needs no cast, unlike
        /// the int codes above.
        /// </summary>
        public long ExpiryDate1Syb { get; set; }
        public long SecurityIDSyb { get; set; }

    }
    /// <summary>
    /// Dates, coupon terms, ratings and flags are all plain strings. The class accepts any text in
    /// them and cannot sort or compare them as dates or numbers.
    /// </summary>
    public class ScripMasterDebtInfo    
    {
        private int _scripCodeDebt = 0;
        private string _isinNumber = string.Empty;
        private string _typeOfOwnership = string.Empty;
        private string _natureOfBusiness = string.Empty;
        /// <summary>
        /// Issue price, face value and redemption value are whole long numbers with no stored
        /// scale. The coupon rate and accrued interest are strings, so arithmetic that mixes them
        /// needs parsing first.
        /// </summary>
        private long _issuePrice = 0;
        private long _faceValue = 0;
        private long _redemptionValue = 0;
        private string _redemptionRecordDate = string.Empty;
        private string _redemptionExDate = string.Empty;
        private string _allotmentDate = string.Empty;
        private string _maturityConversionDate = string.Empty;
        /// <summary>
        /// IssueSize is ulong, so it cannot go below 0 and reaches 18,446,744,073,709,551,615.
        /// Assigning a long or int needs an explicit cast, and in an unchecked context -1 cast that
        /// way becomes 18,446,744,073,709,551,615.
        /// </summary>
        private ulong _issueSize = 0;
        /// <summary>
        /// The three rating slots are separate strings. Nothing orders or deduplicates them, so the
        /// same text can sit in more than one.
        /// </summary>
        private string _creditAgencyandRating1 = string.Empty;
        private string _creditAgencyandRating2 = string.Empty;
        private string _creditAgencyandRating3 = string.Empty;
        private string _typeofCoupon = string.Empty;
        private string _couponRateInPerc = string.Empty;
        private string _couponType = string.Empty;
        private string _couponFrequency = string.Empty;
        private string _dayCountConvention = string.Empty;
        /// <summary>
        /// Last and next payment dates, with their record and ex dates, are stored apart. Nothing
        /// checks that the next date follows the last one.
        /// </summary>
        private string _lastIntPaymentDate = string.Empty;
        private string _nextIntPaymentDate = string.Empty;
        private string _nextIntPaymentRec = string.Empty;
        private string _nextIntPaymentEx = string.Empty;
        private string _stepUpStepDown = string.Empty;
        /// <summary>
        /// The put and call groups each have three strings set independently, and the class does
        /// not combine or split them.
        /// </summary>
        private string _putOptionFlagandDate = string.Empty;
        private string _putOptionFlagRecordDate = string.Empty;
        private string _putOptionFlagExDate = string.Empty;
        private string _callOptionFlagandDate = string.Empty;
        private string _callOptionFlagRecordDate = string.Empty;
        private string _callOptionFlagExDate = string.Empty;
        private string _exchangeListed = string.Empty;
        private string _seniority = string.Empty;
        private string _redemption = string.Empty;
        private string _modeofIssue = string.Empty;
        private string _securityStatus = string.Empty;
        /// <summary>
        /// WhetherTaxFree, Guaranteed and Convertibility are strings rather than bool. They accept
        /// any text, and an unset one reads as an empty string, not false.
        /// </summary>
        private string _whetherTaxFree = string.Empty;
        private string _infraCategory = string.Empty;
        private string _guaranteed = string.Empty;
        private string _convertibility = string.Empty;
        private string _convertibilityRecordDate = string.Empty;
        private string _convertibilityExDate = string.Empty;
        private string _registrar = string.Empty;
        private string _debentureTrustee = string.Empty;
        private string _complianceCompanySecretary = string.Empty;
        private string _arranger = string.Empty;
        private string _remarks = string.Empty;
        private string _accruedInterest = string.Empty;
        private string _tradeDate = string.Empty;
        private string _settelementDate = string.Empty;

        public int ScripCodeDebt { get => _scripCodeDebt; set => _scripCodeDebt = value; }
        public string ISINNumber { get => _isinNumber; set => _isinNumber = value; }
        public string TypeOfOwnership { get => _typeOfOwnership; set => _typeOfOwnership = value; }
        public string NatureOfBusiness { get => _natureOfBusiness; set => _natureOfBusiness = value; }
        public long IssuePrice { get => _issuePrice; set => _issuePrice = value; }
        public long FaceValue { get => _faceValue; set => _faceValue = value; }
        public long RedemptionValue { get => _redemptionValue; set => _redemptionValue = value; }
        public string RedemptionRecordDate { get => _redemptionRecordDate; set => _redemptionRecordDate = value; }
        public string RedemptionExDate { get => _redemptionExDate; set => _redemptionExDate = value; }
        /// <summary>
        /// The property names carry DDMMYYYY, but the setters store any string as given, so that
        /// layout holds only if every writer supplies it.
        /// </summary>
        public string AllotmentDateDDMMYYYY { get => _allotmentDate; set => _allotmentDate = value; }
        public string MaturityConversionDateDDMMYYYY { get => _maturityConversionDate; set => _maturityConversionDate = value; }
        public ulong IssueSize { get => _issueSize; set => _issueSize = value; }
        public string CreditAgencyandRating1 { get => _creditAgencyandRating1; set => _creditAgencyandRating1 = value; }
        public string CreditAgencyandRating2 { get => _creditAgencyandRating2; set => _creditAgencyandRating2 = value; }
        public string CreditAgencyandRating3 { get => _creditAgencyandRating3; set => _creditAgencyandRating3 = value; }
        public string TypeofCoupon { get => _typeofCoupon; set => _typeofCoupon = value; }
        public string CouponRateINPerc { get => _couponRateInPerc; set => _couponRateInPerc = value; }
        public string CouponType { get => _couponType; set => _couponType = value; }
        public string CouponFrequency { get => _couponFrequency; set => _couponFrequency = value; }
        public string DayCountConvention { get => _dayCountConvention; set => _dayCountConvention = value; }
        public string LastIntPaymentDate { get => _lastIntPaymentDate; set => _lastIntPaymentDate = value; }
        public string NextIntPaymentDate { get => _nextIntPaymentDate; set => _nextIntPaymentDate = value; }
        public string NextIntPaymentRec { get => _nextIntPaymentRec; set => _nextIntPaymentRec = value; }
        public string NextIntPaymentEx { get => _nextIntPaymentEx; set => _nextIntPaymentEx = value; }
        public string StepUpStepDown { get => _stepUpStepDown; set => _stepUpStepDown = value; }
        public string PutOptionFlagandDate { get => _putOptionFlagandDate; set => _putOptionFlagandDate = value; }
        public string PutOptionFlagRecordDate { get => _putOptionFlagRecordDate; set => _putOptionFlagRecordDate = value; }
        public string PutOptionFlagExDate { get => _putOptionFlagExDate; set => _putOptionFlagExDate = value; }
        public string CallOptionFlagandDate { get => _callOptionFlagandDate; set => _callOptionFlagandDate = value; }
        public string CallOptionFlagRecordDate { get => _callOptionFlagRecordDate; set => _callOptionFlagRecordDate = value; }
        public string CallOptionFlagExDate { get => _callOptionFlagExDate; set => _callOptionFlagExDate = value; }
        public string ExchangeListed { get => _exchangeListed; set => _exchangeListed = value; }
        public string Seniority { get => _seniority; set => _seniority = value; }
        public string Redemption { get => _redemption; set => _redemption = value; }
        public string ModeofIssue { get => _modeofIssue; set => _modeofIssue = value; }
        public string SecurityStatus { get => _securityStatus; set => _securityStatus = value; }
        public string WhetherTaxFree { get => _whetherTaxFree; set => _whetherTaxFree = value; }
        public string InfraCategory { get => _infraCategory; set => _infraCategory = value; }
        public string Guaranteed { get => _guaranteed; set => _guaranteed = value; }
        public string Convertibility { get => _convertibility; set => _convertibility = value; }
        public string ConvertibilityRecordDate { get => _convertibilityRecordDate; set => _convertibilityRecordDate = value; }
        public string ConvertibilityExDate { get => _convertibilityExDate; set => _convertibilityExDate = value; }
        public string Registrar { get => _registrar; set => _registrar = value; }
        public string DebentureTrustee { get => _debentureTrustee; set => _debentureTrustee = value; }
        public string ComplianceCompanySecretary { get => _complianceCompanySecretary; set => _complianceCompanySecretary = value; }
        public string Arranger { get => _arranger; set => _arranger = value; }
        public string Remarks { get => _remarks; set => _remarks = value; }
        public string AccruedInterest { get => _accruedInterest; set => _accruedInterest = value; }
        public string TradeDate { get => _tradeDate; set => _tradeDate = value; }
        public string SettelementDate { get => _settelementDate; set => _settelementDate = value; }
    }



}
