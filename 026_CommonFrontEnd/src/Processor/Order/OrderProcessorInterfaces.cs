using BroadcastReceiver;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Order;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Turns a member query into the gateway message.
    /// </summary>
    public interface IRequestProcessor
    {
        EBaseRequest Convert(BaseMemberQuery oBaseTradeRequest);
    }

    public interface IResponseProcessor
    {
        void ProcessResponse(EBaseRequest oBaseMemberQuery);
    }

    public interface IAuctRequestProcessor
    {
        EBaseRequest ConvertAuc(BaseMemberQuery oBaseTradeRequest);
    }

    public interface IAucResponseProcessor
    {
        void ProcessResponseAuc(EBaseRequest oBaseMemberQuery);
    }

    public interface IOddLotRequestProcessor
    {
        EBaseRequest ConvertOddLot(BaseMemberQuery oBaseTradeRequest);
    }

    public interface IOddLotResponseProcessor
    {
        void ProcessResponseOddLot(EBaseRequest oBaseMemberQuery);
    }

    public interface IOddLotBFResponseProcessor
    {
        void ProcessResponseBFResponse(EBaseRequest oBaseMemberQuery);
    }

    /// <summary>
    /// Handles an unsolicited order message (cancellation, return, trigger...).
    /// </summary>
    public interface IOrderUMSProcessor
    {
        void ProcessOrderResponseUMS(EorderBaseReply oOrderReply);
    }

    public interface IAuctionUMSProcessor
    {
        void ProcessAuctionResponseUMS(EorderBaseReply oOrderReply);
    }

    /// <summary>
    /// Order download (personal download) request of the order books.
    /// </summary>
    public interface IOrderRequestProcessor
    {
        EorderBaseRequest Convert(OrderNomralRequest oOrderRequest);
    }

    /// <summary>
    /// Handles the replies of an order download.
    /// </summary>
    public interface IPersonalProcessor
    {
        void ProcessResponse(EorderBaseReply oEorderBaseReply);
    }

    /// <summary>
    /// Turns an order of the screens into the gateway request.
    /// </summary>
    public interface IOrderRqProcessor
    {
        EorderBaseRequest ConvertRequest(OrderModel oOrderModel);
        BOWOrderRequest ConvertBOWRequest(OrderModel oOrderModel);
    }

    /// <summary>
    /// Handles the gateway's reply to an order request.
    /// </summary>
    public interface IOrderRsProcessor
    {
        void ProcessOrderResponse(EorderBaseReply oOrderReply);
    }
}
