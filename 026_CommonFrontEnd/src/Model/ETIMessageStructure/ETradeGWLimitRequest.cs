/*
 * Group-wise limit request that adds an unsigned trader id to the base request fields.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeGWLimitRequest : EBaseRequest
    {
        private uint traderId;
        public uint TraderId { get => traderId; set => traderId = value; }
    }
}
