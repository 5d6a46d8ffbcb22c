/*
 * Reply that adds a short reply code, a short filler and reply text to the MessageTag inherited
 * from EBaseTradeReply, with no logic of its own.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAdminTradeReply : EBaseTradeReply
    {
        /// <summary>
        /// Defaults to 0 until set. This class attaches no meaning to any code value.
        /// </summary>
        private short _replyCode;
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

        private short _filler;
        public short Filler
        {
            get
            {
                return _filler;
            }
            set
            {
                _filler = value;
            }
        }

        /// <summary>
        /// Starts null rather than empty until assigned.
        /// </summary>
        private string _replyMsg;
        public string ReplyMsg
        {
            get
            {
                return _replyMsg;
            }
            set
            {
                _replyMsg = value;
            }
        }
    }
}
