/*
 * Builds the session-level auction requests (connection, scrip and pending-order) and reacts to
 * the connection reply. ConvertAuctionRequest parses the message type text and gives each request
 * a new tag from the shared counter. The pending-order request also carries the auction and notice
 * numbers held in UtilityAuctionDetails.
 */
using System;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System.Windows;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Auction;

namespace CommonFrontEnd.Processor.Auction
{
    public class Auction : AuctionOrderBaseProcessor, IAuctionReq, IAuctionReply
    {
        public EAuctionOrderBaseRequest ConvertAuctionRequest(string MsgType)
        {
            EAuctionOrderBaseRequest oAuctionOrderReply = null;
            try
            {
                // A non-numeric type makes Int32.Parse throw, which is logged, and an unlisted
                // type falls to default; either way the caller gets null.
                switch (Int32.Parse(MsgType))
                {

                    case (int)MessageType.AUCTION_CONNECTION:
                        // Each case creates a fresh request object, so repeated calls never share
                        // a request instance.
                        EAUCTIONCONNREQ oAuctionConnReq = new EAUCTIONCONNREQ();

                        oAuctionConnReq.MessageTag = GetOrderMessageTag();

                        oAuctionOrderReply = oAuctionConnReq;
                        break;

                    case (int)MessageType.Request_Scrip_Message:
                        EScripReqMsgREQ oScripdata = new EScripReqMsgREQ();

                        oScripdata.MessageTag = GetOrderMessageTag();

                        oAuctionOrderReply = oScripdata;
                        break;

                    
                    case (int)MessageType.Request_Pending_Order:
                        EPendingOrderRequest oPendingOrder = new EPendingOrderRequest();
                       
                            oPendingOrder.MessageTag = GetOrderMessageTag();
                            // Both values are read from the shared UtilityAuctionDetails instance,
                            // so the request reflects whatever auction is recorded there at call
                            // time.
                            oPendingOrder.AuctionNo_s = UtilityAuctionDetails.GetInstance.AuctionNumber;
                            oPendingOrder.NoticeNo_c = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;                      
                            oAuctionOrderReply = oPendingOrder;
                        break;

                    default:
                        oAuctionOrderReply = null;
                        break;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            return oAuctionOrderReply;
        }
        /// <summary>
        /// Only the connection reply is handled here; any other reply type leaves oResponse null,
        /// and is ignored.
        /// </summary>
        public void ProcessAuctionResponse(EAuctionOrderBaseReply oOrderReply)
        {
            EAUCTIONCONNREPLY oResponse = new EAUCTIONCONNREPLY();
            oResponse = oOrderReply as EAUCTIONCONNREPLY;
            // A connection reply with a non-success code is ignored just like a reply of another
            // type.
            if (oResponse != null && oResponse.ReplyCode_s == (Int32)ReplyType.Sucess)
            {
                AuctionOrderRequestProcessor processor = new AuctionOrderRequestProcessor(new AddAuctionOrder());
            }
        }

    }
}
