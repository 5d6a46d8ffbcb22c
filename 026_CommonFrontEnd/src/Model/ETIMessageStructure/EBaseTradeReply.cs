/*
 * Abstract base whose uint MessageTag is inherited by EAdminEndOfDownload, EAdminTradeReply,
 * EAdminTradeUMS, EAdminTradeOnlineUMS and ETraderTradeOnlineUMS.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public abstract class EBaseTradeReply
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
