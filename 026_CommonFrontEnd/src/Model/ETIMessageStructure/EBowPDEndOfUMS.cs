/*
 * Stand-alone record with no base class, holding a short record count, an int MessageTag and a
 * PDType string.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EBowPDEndOfUMS
    {
        private short _noOfRecords;
        /// <summary>
        /// MessageTag is a signed int here, not the uint of the abstract bases, so copying between
        /// them needs a cast, and negative values do not fit uint.
        /// </summary>
        private int _messageTag;
        private string _pdType;

        public short NoOfRecords
        {
            get
            {
                return _noOfRecords;
            }
            set
            {
                _noOfRecords = value;
            }
        }

        public int MessageTag
        {
            get
            {
                return _messageTag;
            }
            set
            {
                _messageTag = value;
            }
        }

        public string PDType
        {
            get { return _pdType; }
            set { _pdType = value; }
        }
    }
}
