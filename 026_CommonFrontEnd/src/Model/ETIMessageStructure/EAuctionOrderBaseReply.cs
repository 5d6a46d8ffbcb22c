/*
 * Abstract base giving derived auction reply types a single uint MessageTag that is 0 until set.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public abstract class EAuctionOrderBaseReply
    {
        private uint _messageTag;
        public uint MessageTag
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
    }
}
