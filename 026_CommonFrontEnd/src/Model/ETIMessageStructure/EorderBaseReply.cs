/*
 * Abstract base whose uint MessageTag is inherited by EOrderNomralReply, EOrderNomralUMS and,
 * through them, their derived types.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public abstract class EorderBaseReply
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
