/*
 * Stand-alone reply record holding a short reply code, an int MessageTag, reply text and a PDType
 * string, each a plain field behind a get/set property.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EBowPDResponse
    {
        private short _replyCode;
        /// <summary>
        /// Signed int, unlike the uint MessageTag of the base classes. This class derives from none
        /// of them, so code typed against those bases cannot accept it.
        /// </summary>
        private int _messageTag;
        /// <summary>
        /// ReplyMessage and PDType start null until assigned, and any string, including an empty
        /// one, is accepted.
        /// </summary>
        private string _replyMessage;
        private string _pdType;

        public short ReplyCode
        {
            get
            {
                return _replyCode;
            }
            set
            {
                _replyCode = value;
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

        public string ReplyMessage
        {
            get
            {
                return _replyMessage;
            }
            set
            {
                _replyMessage = value;
            }
        }

        public string PDType
        {
            get
            {
                return _pdType;
            }
            set
            {
                _pdType = value;
            }
        }
    }
}
