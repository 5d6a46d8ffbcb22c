/*
 * Routes auction replies to whichever processor the instance was built with. Each constructor sets
 * only one field, so an instance supports only the matching ProcessResponse overload.
 */
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Auction;

namespace CommonFrontEnd.Processor.Auction
{
    public class AuctionOrderResponseProcessor
    {
        IProcessor _Processor;
        IOrderRsProcessor _OrderResponseProcessor;
        public AuctionOrderResponseProcessor(IProcessor Processor) => _Processor = Processor;
        public AuctionOrderResponseProcessor(IOrderRsProcessor Processor) => _OrderResponseProcessor = Processor;
        /// <summary>
        /// Works only when built with the IProcessor constructor.
        /// </summary>
        public void ProcessResponse(AuctionScripMasterModel oOrderModel) => _Processor.ProcessResponse(oOrderModel);
        public void ProcessResponse(EAuctionOrderBaseReply oEorderBaseReply)
        {
            // A null reply is dropped silently; only non-null replies reach the order response
            // processor.
            if (oEorderBaseReply != null)
            {
                _OrderResponseProcessor.ProcessOrderResponse(oEorderBaseReply);
            }
        }
    }
}
