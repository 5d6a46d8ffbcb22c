/*
 * Builds the auction trade personal-download query by copying MsgTag_l from an
 * AucTradeQueryRequest into a new ETradeQueryRequest; any other request type yields a query with a
 * default tag.
 */
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using System;

namespace CommonFrontEnd.Processor.Auction
{
    public class AuctionTradePersonalDownload : IRequestProcessor
    {

        public EAuctionBaseTradeRequest Convert(AuctionBaseTradeRequest oBaseTradeRequest)
        {

            ETradeQueryRequest oeBaseRequest = new ETradeQueryRequest();
            AucTradeQueryRequest EBaseRequest = oBaseTradeRequest as AucTradeQueryRequest;

            if (EBaseRequest != null) oeBaseRequest.MsgTag_l = EBaseRequest.MsgTag_l;

            return oeBaseRequest;


        }
    }
}
