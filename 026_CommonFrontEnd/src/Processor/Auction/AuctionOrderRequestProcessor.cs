/*
 * Converts auction requests into exchange message structures and passes them to SenderController.
 * Each instance holds one converter, chosen by its constructor: order models need the
 * IAuctionOrderRqProcessor one, and message-type strings need the IAuctionReq one. Each overload
 * reads only its own field, which stays null under the other constructor.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.ViewModel.Trade;
using System.Collections.Concurrent;

using Utilities;

namespace CommonFrontEnd.Processor.Auction
{
    public class AuctionOrderRequestProcessor
    {
        private IAuctionOrderRqProcessor objOrderreQuest;
        private IAuctionReq objOrderEAuctionBaseRequest;
        public AuctionOrderRequestProcessor(IAuctionOrderRqProcessor Processor)
        {
            objOrderreQuest = Processor;
        }

        public AuctionOrderRequestProcessor(IAuctionReq Processor)
        {
            objOrderEAuctionBaseRequest = Processor;
        }
        public void ProcessRequest(AuctionOrderModel oOrderRequest)
        {
            EAuctionOrderBaseRequest EOrderRequest = objOrderreQuest.ConvertRequest(oOrderRequest);
            SenderController.GetInstance.CheckAvailableMemory(EOrderRequest);
        }

        /// <summary>
        /// MsgType is a request code such as PacketFields.AuctionRequestCodes._ReverseAuction.
        /// </summary>
        public void ProcessRequest(string MsgType)
        {
            EAuctionOrderBaseRequest EOrderRequest = objOrderEAuctionBaseRequest.ConvertAuctionRequest(MsgType);
            SenderController.GetInstance.CheckAvailableMemory(EOrderRequest);
        }
    }
}
