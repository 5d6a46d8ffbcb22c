/*
 * Two thin adapters for auction trades: the sender turns an outgoing request into its message form
 * through the request processor, then hands it to the shared SenderController, while the reply
 * handler passes incoming trade replies unchanged to the response processor. The two classes share
 * no state.
 */
using System;
using System.Collections.Concurrent;
using System.Text;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Processor.Auction;

namespace CommonFrontEnd.Processor.Auction
{
    internal class AuctionTradeRequestSender
    {
        public static Action<Object, String> OnMessage;
        IRequestProcessor _RequestProcessor;
        public AuctionTradeRequestSender(IRequestProcessor requestProcessor)
        {
            _RequestProcessor = requestProcessor;
        }

        public void Send(AuctionBaseTradeRequest request)
        {
            // Conversion comes first; only the converted message, not the original request,
            // reaches the controller.
            EAuctionBaseTradeRequest e = _RequestProcessor.Convert(request);
            // GetInstance returns one shared controller, so every sender feeds the same outgoing
            // path.
            SenderController.GetInstance.CheckAvailableMemory(e);
        }
    }
    internal class AuctionTradeReplyHandler
    {
        IResponseProcessor _ResponseProcessor;
        public AuctionTradeReplyHandler(IResponseProcessor responseProcessor)
        {
            _ResponseProcessor = responseProcessor;
        }
        public void Process(AuctionBaseTradeReply reply)
        {
            // Replies are not checked or filtered before being passed on.
            _ResponseProcessor.ProcessResponse(reply);
        }
    }
}
