/*
 * Abstract base that gives every derived trade request a settable unsigned message tag.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public abstract class EAuctionBaseTradeRequest
    {
        private uint messageTag;
        public uint MessageTag { get => messageTag; set => messageTag = value; }

    }
}
