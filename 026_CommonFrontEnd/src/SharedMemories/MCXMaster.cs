/*
 * Carries one record as properties over private fields: long codes and sizes, strings for names
 * and units, and a decimal numerator and denominator. No member computes anything. Each getter
 * returns what its setter last stored, and a new instance has null strings and zero numbers.
 */
namespace CommonFrontEnd.SharedMemories
{
    public partial class MCXMaster
    {
        private long _mcID;
        private long _mcSequenceId;
        private string _mcInstrumentName;
        private long _mcToken;
        private long _mcUnderlyingAsset;
        private string _mcContractCode;
        private long _mcStrikePrice;
        private string _mcOptionType;
        /// <summary>
        /// The long expiry and the display string are independent fields. Nothing derives one from
        /// the other, so both must be set for them to match.
        /// </summary>
        private long _mcExpiryDate;
        private string _mcDisplayExpiryDate;
        private string _mcContractDescription;
        private long _mcQuotationUnit;
        private string _mcQuotationMetric;
        private long _mcBoardLot;
        private long _mcPriceTick;
        /// <summary>
        /// MCPQFactor and MCTradingUnit are strings even though nearby sizes are long, so any
        /// arithmetic on them needs them parsed first.
        /// </summary>
        private string _mcPQFactor;
        private string _mcTradingUnit;
        /// <summary>
        /// Numerator and denominator are decimal and both start at 0. Dividing one by the other
        /// while the denominator is still 0 throws DivideByZeroException, so the pair must be
        /// filled before a ratio is taken.
        /// </summary>
        private decimal _mcGeneralNumerator;
        private decimal _mcGeneralDenominator;
        private string _mcField3;

        public long MCID { get => _mcID; set => _mcID = value; }
        public long MCSequenceId { get => _mcSequenceId; set => _mcSequenceId = value; }
        public string MCInstrumentName { get => _mcInstrumentName; set => _mcInstrumentName = value; }
        public long MCToken { get => _mcToken; set => _mcToken = value; }
        public long MCUnderlyingAsset { get => _mcUnderlyingAsset; set => _mcUnderlyingAsset = value; }
        public string MCContractCode { get => _mcContractCode; set => _mcContractCode = value; }
        public long MCStrikePrice { get => _mcStrikePrice; set => _mcStrikePrice = value; }
        public string MCOptionType { get => _mcOptionType; set => _mcOptionType = value; }
        public long MCExpiryDate { get => _mcExpiryDate; set => _mcExpiryDate = value; }
        public string MCDisplayExpiryDate { get => _mcDisplayExpiryDate; set => _mcDisplayExpiryDate = value; }
        public string MCContractDescription { get => _mcContractDescription; set => _mcContractDescription = value; }
        public long MCQuotationUnit { get => _mcQuotationUnit; set => _mcQuotationUnit = value; }
        public string MCQuotationMetric { get => _mcQuotationMetric; set => _mcQuotationMetric = value; }
        public long MCBoardLot { get => _mcBoardLot; set => _mcBoardLot = value; }
        public long MCPriceTick { get => _mcPriceTick; set => _mcPriceTick = value; }
        public string MCPQFactor { get => _mcPQFactor; set => _mcPQFactor = value; }
        public string MCTradingUnit { get => _mcTradingUnit; set => _mcTradingUnit = value; }
        public decimal MCGeneralNumerator { get => _mcGeneralNumerator; set => _mcGeneralNumerator = value; }
        public decimal MCGeneralDenominator { get => _mcGeneralDenominator; set => _mcGeneralDenominator = value; }
        public string MCField3 { get => _mcField3; set => _mcField3 = value; }
    }
}
