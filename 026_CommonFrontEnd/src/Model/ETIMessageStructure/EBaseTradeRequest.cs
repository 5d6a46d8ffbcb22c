/*
 * Abstract base whose only member is a uint MessageTag, inherited by EAdminTradeRequest. Being
 * abstract, it is never created directly.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public abstract class EBaseTradeRequest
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
