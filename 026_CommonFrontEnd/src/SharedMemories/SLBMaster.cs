/*
 * Holds one scrip record as properties over private fields, with int codes, sizes and prices and
 * most dates kept as strings. Each getter returns what the setter last stored. There is no
 * validation and no cross-field logic, and strings start null.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class SLBMaster
    {
        private int _scID;
        /// <summary>
        /// SCID and SCScripCode are int, so values above 2,147,483,647 do not fit and a long source
        /// needs an explicit cast.
        /// </summary>
        private int _scScripCode;
        private string _scScripId;
        /// <summary>
        /// The property for this field is ScripID_ShortName, and the one for _scLastTradeDate is
        /// SCLastTrade_Date. Outside code binds to those property names, not to the field names.
        /// </summary>
        private string _scripIDShortName;
        private string _scISIN;
        private int _scProductId;
        private string _scProductCode;
        private string _scScripStatus;
        private int _scMarketLot;
        private int _scNoOfDays;
        private string _scStartDate;
        private string _scLastTradeDate;
        /// <summary>
        /// Expiry appears three ways: SCExpiryDate as a string, SCLongExpiryDate as a long and
        /// SCDisplayExpiryDate as another string. They are set independently, and nothing here
        /// keeps them consistent.
        /// </summary>
        private string _scExpiryDate;
        private string _scContractMonth;
        private int _scRowstate;
        private string _scInstrumentName;
        private long _scLongExpiryDate;
        private string _scDisplayExpiryDate;
        /// <summary>
        /// Strike price and tick size are int with no scale stored alongside them, so they hold
        /// whole numbers only.
        /// </summary>
        private int _scStrikePrice;
        private string _scOptionType;
        private int _scTickSize;
        private string _scRollOver;
        private string _scFiller1;

        public int SCID { get => _scID; set => _scID = value; }
        public int SCScripCode { get => _scScripCode; set => _scScripCode = value; }
        public string SCScripId { get => _scScripId; set => _scScripId = value; }
        public string ScripID_ShortName { get => _scripIDShortName; set => _scripIDShortName = value; }
        public string SCISIN { get => _scISIN; set => _scISIN = value; }
        public int SCProductId { get => _scProductId; set => _scProductId = value; }
        public string SCProductCode { get => _scProductCode; set => _scProductCode = value; }
        public string SCScripStatus { get => _scScripStatus; set => _scScripStatus = value; }
        public int SCMarketLot { get => _scMarketLot; set => _scMarketLot = value; }
        public int SCNoOfDays { get => _scNoOfDays; set => _scNoOfDays = value; }
        public string SCStartDate { get => _scStartDate; set => _scStartDate = value; }
        public string SCLastTrade_Date { get => _scLastTradeDate; set => _scLastTradeDate = value; }
        public string SCExpiryDate { get => _scExpiryDate; set => _scExpiryDate = value; }
        public string SCContractMonth { get => _scContractMonth; set => _scContractMonth = value; }
        public int SCRowstate { get => _scRowstate; set => _scRowstate = value; }
        public string SCInstrumentName { get => _scInstrumentName; set => _scInstrumentName = value; }
        public long SCLongExpiryDate { get => _scLongExpiryDate; set => _scLongExpiryDate = value; }
        public string SCDisplayExpiryDate { get => _scDisplayExpiryDate; set => _scDisplayExpiryDate = value; }
        public int SCStrikePrice { get => _scStrikePrice; set => _scStrikePrice = value; }
        public string SCOptionType { get => _scOptionType; set => _scOptionType = value; }
        public int SCTickSize { get => _scTickSize; set => _scTickSize = value; }
        public string SCRollOver { get => _scRollOver; set => _scRollOver = value; }
        public string SCFiller1 { get => _scFiller1; set => _scFiller1 = value; }
    }
}
