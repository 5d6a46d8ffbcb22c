/*
 * Holds one record as properties over private fields: long codes, dates, sizes and price
 * fractions, plus strings for names, units and display text. Nothing is computed or validated, and
 * each setter stores its value as given. A new instance has null strings and zero numbers.
 */
namespace CommonFrontEnd.SharedMemories
{
    public partial class NCDEXMaster
    {
        private long _ncdID;
        /// <summary>
        /// The token is stored both as a long here and as NCDTokenString. The two are separate
        /// fields, and setting one leaves the other unchanged.
        /// </summary>
        private long _ncdToken;
        private string _ncdInstrumentName;
        private string _ncdSymbol;
        /// <summary>
        /// Expiry and the exercise start and end dates are long values. The display form of expiry
        /// is a separate string that nothing here fills from the long.
        /// </summary>
        private long _ncdExpiryDate;
        private string _ncdDisplayExpiryDate;
        private long _ncdStrikePrice;
        private string _ncdOptionType;
        private long _ncdBoardLotQuantity;
        private long _ncdTickSize;
        private string _ncdName;
        private long _ncdExerciseStartDate;
        private long _ncdExerciseEndDate;
        /// <summary>
        /// Numerator and denominator are long, so dividing one by the other truncates, for example
        /// 3 / 2 gives 1, and a zero denominator throws DivideByZeroException. To keep the
        /// fraction, convert one side to decimal or double before dividing.
        /// </summary>
        private long _ncdPriceNumerator;
        private long _ncdPriceDenominator;
        private string _ncdPriceUnit;
        private string _ncdQuantityUnit;
        private string _ncdDeliveryUnit;
        private long _ncdDeliveryLotQuantity;
        private long _ncdSequenceId;
        private string _ncdTokenString;

        public long NCDID { get => _ncdID; set => _ncdID = value; }
        public long NCDToken { get => _ncdToken; set => _ncdToken = value; }
        public string NCDInstrumentName { get => _ncdInstrumentName; set => _ncdInstrumentName = value; }
        public string NCDSymbol { get => _ncdSymbol; set => _ncdSymbol = value; }
        public long NCDExpiryDate { get => _ncdExpiryDate; set => _ncdExpiryDate = value; }
        public string NCDDisplayExpiryDate { get => _ncdDisplayExpiryDate; set => _ncdDisplayExpiryDate = value; }
        public long NCDStrikePrice { get => _ncdStrikePrice; set => _ncdStrikePrice = value; }
        public string NCDOptionType { get => _ncdOptionType; set => _ncdOptionType = value; }
        public long NCDBoardLotQuantity { get => _ncdBoardLotQuantity; set => _ncdBoardLotQuantity = value; }
        public long NCDTickSize { get => _ncdTickSize; set => _ncdTickSize = value; }
        public string NCDName { get => _ncdName; set => _ncdName = value; }
        public long NCDExerciseStartDate { get => _ncdExerciseStartDate; set => _ncdExerciseStartDate = value; }
        public long NCDExerciseEndDate { get => _ncdExerciseEndDate; set => _ncdExerciseEndDate = value; }
        public long NCDPriceNumerator { get => _ncdPriceNumerator; set => _ncdPriceNumerator = value; }
        public long NCDPriceDenominator { get => _ncdPriceDenominator; set => _ncdPriceDenominator = value; }
        public string NCDPriceUnit { get => _ncdPriceUnit; set => _ncdPriceUnit = value; }
        public string NCDQuantityUnit { get => _ncdQuantityUnit; set => _ncdQuantityUnit = value; }
        public string NCDDeliveryUnit { get => _ncdDeliveryUnit; set => _ncdDeliveryUnit = value; }
        public long NCDDeliveryLotQuantity { get => _ncdDeliveryLotQuantity; set => _ncdDeliveryLotQuantity = value; }
        public long NCDSequenceId { get => _ncdSequenceId; set => _ncdSequenceId = value; }
        public string NCDTokenString { get => _ncdTokenString; set => _ncdTokenString = value; }
    }
}
