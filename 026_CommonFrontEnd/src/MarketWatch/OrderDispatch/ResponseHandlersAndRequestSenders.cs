/*
 * Routes order-dispatch traffic through thin wrappers around injected processor interfaces. Each
 * response handler forwards an EBaseRequest unchanged to one method of its processor. Each request
 * sender converts a BaseMemberQuery with its processor and hands the result to
 * SenderController.GetInstance.CheckAvailableMemory. The wrappers hold no state beyond the
 * processor given at construction, so once built they can be called in any order.
 */
namespace MarketWatch.OrderDispatch
{
    using CommonFrontEnd.Processor.Order;

    using System.Diagnostics;

    class ResponseHandler
    {
        IResponseProcessor responseProcessor;

        /// <summary>
        /// No null check is made here, so a null processor fails only later, as a
        /// NullReferenceException inside Process.
        /// </summary>
        public ResponseHandler(IResponseProcessor responseProcessor)
        {
            this.responseProcessor = responseProcessor;
        }

        /// <summary>
        /// Any exception thrown by the processor reaches the caller untouched.
        /// </summary>
        public void Process(CommonFrontEnd.Model.ETIMessageStructure.EBaseRequest req)
        {
            responseProcessor.ProcessResponse(req);
        }
    }

    class OddLotBFResponseHandler
    {
        IOddLotBFResponseProcessor bfResponseProcessor;

        public OddLotBFResponseHandler(IOddLotBFResponseProcessor responseProcessor)
        {
            bfResponseProcessor = responseProcessor;
        }

        public void Process(CommonFrontEnd.Model.ETIMessageStructure.EBaseRequest req)
        {
            bfResponseProcessor.ProcessResponseBFResponse(req);
        }
    }

    class AuctionResponseHandler
    {
        IAucResponseProcessor aucResponseProcessor;

        public AuctionResponseHandler(IAucResponseProcessor responseProcessor)
        {
            aucResponseProcessor = responseProcessor;
        }

        public void Process(CommonFrontEnd.Model.ETIMessageStructure.EBaseRequest req)
        {
            aucResponseProcessor.ProcessResponseAuc(req);
        }
    }

    class AuctionRequestSender
    {
        IAuctRequestProcessor auctRequestProcessor;
        public AuctionRequestSender(IAuctRequestProcessor requestProcessor)
        {
            auctRequestProcessor = requestProcessor;
        }
        /// <summary>
        /// Conversion runs first, so if ConvertAuc throws, nothing reaches SenderController; a null
        /// result is passed on without inspection.
        /// </summary>
        public void Send(CommonFrontEnd.Model.Order.BaseMemberQuery queryObj)
        {
            var req = auctRequestProcessor.ConvertAuc(queryObj);
            CommonFrontEnd.Controller.SenderController.GetInstance.CheckAvailableMemory(req);
        }
    }

    class OddLotRequestSender
    {
        IOddLotRequestProcessor oddLotRequestProcessor;
        public OddLotRequestSender(IOddLotRequestProcessor requestProcessor)
        {
            oddLotRequestProcessor = requestProcessor;
        }
        /// <summary>
        /// Follows the same two-step flow as AuctionRequestSender.Send, using the odd-lot
        /// conversion instead.
        /// </summary>
        public void Send(CommonFrontEnd.Model.Order.BaseMemberQuery queryObj)
        {
            var req = oddLotRequestProcessor.ConvertOddLot(queryObj);
            CommonFrontEnd.Controller.SenderController.GetInstance.CheckAvailableMemory(req);
        }
    }

    class OddLotResponseHandler
    {
        IOddLotResponseProcessor oddLotResponseProcessor;

        public OddLotResponseHandler(IOddLotResponseProcessor responseProcessor)
        {
            oddLotResponseProcessor = responseProcessor;
        }

        /// <summary>
        /// Like the other handlers, this returns nothing and adds no checks around the processor
        /// call.
        /// </summary>
        public void Process(CommonFrontEnd.Model.ETIMessageStructure.EBaseRequest req)
        {
            oddLotResponseProcessor.ProcessResponseOddLot(req);
        }
    }
}
