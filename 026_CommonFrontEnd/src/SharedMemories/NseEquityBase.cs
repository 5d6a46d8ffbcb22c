
/*
 * Holds one equity record keyed by a long ScripCode. Its string fields start empty rather than
 * null, so readers can use them without null checks until someone assigns null. Each property is a
 * plain pass-through with no validation. NSCBoardLotQuantity and SCSequenceId are auto-properties
 * with no named field and start at 0.
 */
namespace CommonFrontEnd.SharedMemories
{
    public partial class NseEquityBase
    {

        /// <summary>
        /// Sits outside the Fields region but behaves like the rest: an int starting at 0, with no
        /// checks.
        /// </summary>
        private int scID = 0;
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

        #region Fields

        private string scripId = string.Empty;

        private string scripIdNse = string.Empty;

        private string scSeries = string.Empty;

        private string scripName = string.Empty;

        private long scripCode = 0;

        /// <summary>
        /// A double, so it can hold a fractional step such as 0.05, unlike the int TickSize fields
        /// in the derivative, currency and commodity classes.
        /// </summary>
        private double tickSize = 0.00;

        private string isin = string.Empty;

        /// <summary>
        /// default for int is 0, the same as the explicit zeros elsewhere.
        /// </summary>
        private int segment = default;

        /// <summary>
        /// InternalToken is a long starting at 0, kept apart from ScripCode; nothing here links the
        /// two.
        /// </summary>
        private long internalToken = default;
        #endregion

        #region Properties
        public string ScripId
        {
            get
            {
                return scripId;
            }
            set
            {
                scripId = value;
            }
        }
        public string ScripIdNse
        {
            get
            {
                return scripIdNse;
            }
            set
            {
                scripIdNse = value;
            }
        }
        public string SCSeries
        {
            get
            {
                return scSeries;
            }
            set
            {
                scSeries = value;
            }
        }
        public string ScripName
        {
            get
            {
                return scripName;
            }
            set
            {
                scripName = value;
            }
        }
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
        public long NSCBoardLotQuantity { get; set; }
        public double TickSize
        {
            get
            {
                return tickSize;
            }
            set
            {
                tickSize = value;
            }
        }
        /// <summary>
        /// A long here but an int on ScripMaster, so moving a value from here to there needs a
        /// narrowing cast.
        /// </summary>
        public long SCSequenceId { get; set; }
        public string ISIN
        {
            get
            {
                return isin;
            }
            set
            {
                isin = value;
            }
        }
        public int Segment
        {
            get
            {
                return segment;
            }
            set
            {
                segment = value;
            }
        }
        public long InternalToken
        {
            get
            {
                return internalToken;
            }
            set
            {
                internalToken = value;
            }
        }
        #endregion
    }
}
