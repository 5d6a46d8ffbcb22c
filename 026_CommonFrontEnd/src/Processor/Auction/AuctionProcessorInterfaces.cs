/*
 * Declares the contracts that turn auction models into exchange request structures and hand
 * exchange replies to their handlers; request-side members return an EAuction request structure,
 * reply-side members return void, so a reply's outcome reaches anything else only through the
 * implementer.
 */
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;

namespace CommonFrontEnd.Processor.Auction
{
    public interface IRequestProcessor
    {
        EAuctionBaseTradeRequest Convert(AuctionBaseTradeRequest oBaseTradeRequest);
    }

    public interface IResponseProcessor
    {
        void ProcessResponse(AuctionBaseTradeReply oReply);
    }

    public interface IProcessor
    {
        void ProcessResponse(AuctionScripMasterModel oOrderModel);
    }

    public interface IAuctionOrderRqProcessor
    {
        EAuctionOrderBaseRequest ConvertRequest(AuctionOrderModel oOrderModel);
    }

    public interface IOrderRsProcessor
    {
        void ProcessOrderResponse(EAuctionOrderBaseReply oOrderReply);
    }

    /// <summary>
    /// Unlike the other request contracts, this one builds its request from a message type string
    /// alone, with no model passed in.
    /// </summary>
    public interface IAuctionReq
    {
        EAuctionOrderBaseRequest ConvertAuctionRequest(string MsgType);
    }

    public interface IAuctionReply
    {
        void ProcessAuctionResponse(EAuctionOrderBaseReply oOrderReply);
    }

    public interface IAuctionRequestProcessor
    {
        EAuctionOrderBaseRequest Convert(EAUCTIONCONNREQ oOrderRequest);
    }

    public interface IPersonalProcessorAuction
    {
        void ProcessResponse(EScripDetailUMS oEorderBaseReply);
    }
}
