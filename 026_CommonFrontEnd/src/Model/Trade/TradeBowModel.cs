/*
 * Holds one trade record as flat auto-properties with no validation or conversion, so the code
 * that fills it decides every value's format. Most fields are strings, including times and
 * identifiers; TransactionCode and three volume fields are int, while Price, StrikePrice,
 * Scripcode and Remarks are long.
 */
namespace CommonFrontEnd.Model.Trade
{
    public class TradeBowModel
    {
        public int TransactionCode { get; set; }
        public string TradeID { get; set; }
        public string Exchange { get; set; }
        public string Market { get; set; }
        public string Token { get; set; }
        /// <summary>
        /// Times are plain strings, so sorting or comparing them depends on the format they were
        /// written in.
        /// </summary>
        public string LogTime { get; set; }
        public string ErrorCode { get; set; }
        public string TradeNumber { get; set; }
        public int Volume { get; set; }
        /// <summary>
        /// A long holds only whole numbers, so any fractional price must be scaled by callers.
        /// </summary>
        public long Price { get; set; }
        public string OrderNumber { get; set; }
        public int RemainingVolume { get; set; }
        public int DisclosedVolumeRemaining { get; set; }
        /// <summary>
        /// Unlike the int volume fields this is a string, so it must be parsed before any
        /// arithmetic.
        /// </summary>
        public string VolumeFilledToday { get; set; }
        public string TradeTime { get; set; }
        public string AdminUSId { get; set; }
        public string AdminUSBackOfficeId { get; set; }
        public string CreatedBy { get; set; }
        public string CreatedByLoginId { get; set; }
        public string CreatedAt { get; set; }
        public string LastUpdatedBy { get; set; }
        public string LastUpdatedByLoginId { get; set; }
        public string LastUpdatedAt { get; set; }
        public string FIELD1 { get; set; }
        public string FIELD2 { get; set; }
        public string FIELD3 { get; set; }
        public long Remarks { get; set; }
        public string ROWSTATE { get; set; }
        public string ErrorMessage { get; set; }
        public string OEID { get; set; }
        public string UserID { get; set; }
        public string NewBackOfficeId { get; set; }
        public string OldParticipantCode { get; set; }
        public string NewParticipantCode { get; set; }
        public string Size { get; set; }
        public string InstrumentType { get; set; }
        public string IntraDayFlag { get; set; }
        public string Symbol { get; set; }
        public string BuySellIndicator { get; set; }
        public long StrikePrice { get; set; }
        public long Scripcode { get; set; }
        public string ScripName { get; set; }
        /// <summary>
        /// Stored separately as a string, and nothing here keeps it in step with Price and Volume.
        /// </summary>
        public string TotalValue { get; set; }

    }
}
