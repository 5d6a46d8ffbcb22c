
/*
 * Adds fields to ScripMasterBase, mostly dates and codes kept as unparsed strings that start empty
 * rather than null. Every property passes straight through to a private field, with no checks and
 * no link to any other field. Values written to a redeclared member through a ScripMaster
 * reference are not seen by code that holds the same object as a ScripMasterBase, so filling and
 * reading a record through different static types gives different values.
 */
namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Equity scrip record. Several members here share a name with members of ScripMasterBase and
    /// hide them. PartitionId, ZalvitroExclusive, Status, IsinCode and CallAuctionIndicator each have
    /// separate storage. A read through a ScripMasterBase reference returns the base value, not the
    /// one set here.
    /// </summary>
    public class ScripMaster : ScripMasterBase
    {
        #region Fields
        /// <summary>
        /// ScripMasterBase has no SCID, so this value is reachable only through a ScripMaster
        /// reference.
        /// </summary>
        private int scID = 0;

        private string _ExchangeCode = string.Empty;
        /// <summary>
        /// Same string type as the hidden base PartitionId, but this one starts empty while the
        /// base one starts null.
        /// </summary>
        private string _PartitionId = string.Empty;
        /// <summary>
        /// A char starting as a space. ScripMasterBase has a separate char InstrumentType that
        /// starts at '\0', and nothing keeps the two in step.
        /// </summary>
        private char _ScripType = ' ';
        private char _ZalvitroExclusive = ' ';
        /// <summary>
        /// A char starting as a space; the hidden base Status is a string that starts null.
        /// </summary>
        private char _Status = ' ';
        /// <summary>
        /// These dates are unparsed strings. Nothing checks their format or that a start precedes
        /// its matching end, as with NoDelStartDate and NoDelEndDate or BcStartDate and BcEndDate.
        /// </summary>
        private string _ExDivDate = string.Empty;
        private string _NoDelEndDate = string.Empty;
        private string _NoDelStartDate = string.Empty;
        /// <summary>
        /// A string, separate from the inherited double TickSize; setting it does not change
        /// TickSize.
        /// </summary>
        private string _NewTickSize = string.Empty;
        /// <summary>
        /// Starts empty, while the base IsinCode starts null, so a new ScripMaster reads "" through
        /// its own type and null through ScripMasterBase.
        /// </summary>
        private string _IsinCode = string.Empty;
        /// <summary>
        /// An int here against a string on the base class; assigning 1 here leaves the base
        /// CallAuctionIndicator null.
        /// </summary>
        private int _CallAuctionIndicator = 0;
        private string _BcStartDate = string.Empty;
        private string _ExBonusDate = string.Empty;
        private string _ExRightDate = string.Empty;
        private string _Filler = string.Empty;
        private string _BcEndDate = string.Empty;
        private int _Filler3 = 0;
        /// <summary>
        /// An int here, while NseEquityBase keeps SCSequenceId as a long.
        /// </summary>
        private int scSequenceId = 0;
        #endregion

        #region Properties
        public int SCID
        {
            get
            {
                return scID;
            }
            set
            {
                scID = value;
            }
        }

        public string ExchangeCode
        {
            get
            {
                return _ExchangeCode;
            }
            set
            {
                _ExchangeCode = value;
            }
        }
        public string PartitionId
        {
            get
            {
                return _PartitionId;
            }
            set
            {
                _PartitionId = value;
            }
        }
        public char ScripType
        {
            get
            {
                return _ScripType;
            }
            set
            {
                _ScripType = value;
            }
        }
        /// <summary>
        /// Hides the base string property with a char. The base ZalvitroExclusive is left untouched.
        /// </summary>
        public char ZalvitroExclusive
        {
            get
            {
                return _ZalvitroExclusive;
            }
            set
            {
                _ZalvitroExclusive = value;
            }
        }
        public char Status
        {
            get
            {
                return _Status;
            }
            set
            {
                _Status = value;
            }
        }
        public string ExDivDate
        {
            get
            {
                return _ExDivDate;
            }
            set
            {
                _ExDivDate = value;
            }
        }
        public string NoDelEndDate
        {
            get
            {
                return _NoDelEndDate;
            }
            set
            {
                _NoDelEndDate = value;
            }
        }
        public string NoDelStartDate
        {
            get
            {
                return _NoDelStartDate;
            }
            set
            {
                _NoDelStartDate = value;
            }
        }
        public string NewTickSize
        {
            get
            {
                return _NewTickSize;
            }
            set
            {
                _NewTickSize = value;
            }
        }
        public string IsinCode
        {
            get
            {
                return _IsinCode;
            }
            set
            {
                _IsinCode = value;
            }
        }
        public int CallAuctionIndicator
        {
            get
            {
                return _CallAuctionIndicator;
            }
            set
            {
                _CallAuctionIndicator = value;
            }
        }
        public string BcStartDate
        {
            get
            {
                return _BcStartDate;
            }
            set
            {
                _BcStartDate = value;
            }
        }
        public string ExBonusDate
        {
            get
            {
                return _ExBonusDate;
            }
            set
            {
                _ExBonusDate = value;
            }
        }
        public string ExRightDate
        {
            get
            {
                return _ExRightDate;
            }
            set
            {
                _ExRightDate = value;
            }
        }
        public string Filler
        {
            get
            {
                return _Filler;
            }
            set
            {
                _Filler = value;
            }
        }
        public string BcEndDate
        {
            get
            {
                return _BcEndDate;
            }
            set
            {
                _BcEndDate = value;
            }
        }
        public int Filler3
        {
            get
            {
                return _Filler3;
            }
            set
            {
                _Filler3 = value;
            }
        }
        public int SCSequenceId
        {
            get
            {
                return scSequenceId;
            }
            set
            {
                scSequenceId = value;
            }
        }
        #endregion
    }
}
