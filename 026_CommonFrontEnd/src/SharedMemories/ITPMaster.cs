/*
 * Holds one record's fields as get/set properties over private fields, with no validation and no
 * logic linking one field to another. Strings start null and numbers start at 0 until a caller
 * assigns them.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class ITPMaster
    {
        /// <summary>
        /// ITPID is long but ITPScripCode is int, so a code taken from a long source must fit in 32
        /// bits.
        /// </summary>
        private long _itpID;
        private int _itpScripCode;
        private string _itpScripID;
        private string _itpScripName;
        private string _itpScripISIN;
        private string _itpGroupName;
        private long _itpCompanyCode;
        private string _itpInstrumenName;
        /// <summary>
        /// Expiry is kept twice, as a long and as a display string. Setting one does not update the
        /// other, so both must be filled for them to agree.
        /// </summary>
        private long _itpExpiryDate;
        private string _itpDisplayExpiryDate;
        private int _itpStrikePrice;
        private string _itpOptionType;
        private int _itpMarketLot;
        private int _itpTickSize;
        private int _itpSequenceID;

        public long ITPID { get => _itpID; set => _itpID = value; }
        public int ITPScripCode { get => _itpScripCode; set => _itpScripCode = value; }
        public string ITPScripID { get => _itpScripID; set => _itpScripID = value; }
        public string ITPScripName { get => _itpScripName; set => _itpScripName = value; }
        public string ITPScripISIN { get => _itpScripISIN; set => _itpScripISIN = value; }
        public string ITPGroupName { get => _itpGroupName; set => _itpGroupName = value; }
        public long ITPCompanyCode { get => _itpCompanyCode; set => _itpCompanyCode = value; }
        public string ITPInstrumenName { get => _itpInstrumenName; set => _itpInstrumenName = value; }
        public long ITPExpiryDate { get => _itpExpiryDate; set => _itpExpiryDate = value; }
        public string ITPDisplayExpiryDate { get => _itpDisplayExpiryDate; set => _itpDisplayExpiryDate = value; }
        public int ITPStrikePrice { get => _itpStrikePrice; set => _itpStrikePrice = value; }
        public string ITPOptionType { get => _itpOptionType; set => _itpOptionType = value; }
        public int ITPMarketLot { get => _itpMarketLot; set => _itpMarketLot = value; }
        public int ITPTickSize { get => _itpTickSize; set => _itpTickSize = value; }
        public int ITPSequenceID { get => _itpSequenceID; set => _itpSequenceID = value; }
    }
}
