/*
 * Order reply that adds a short ReplyCode, default 0, to EorderBaseReply's MessageTag. Several
 * reply types derive from it.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderNomralReply : EorderBaseReply
    {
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
    }
}
