/*
 * Records which request type is outstanding in the shared session, then passes an exchange-format
 * request to SenderController.CheckAvailableMemory. One overload converts a generic trade request
 * through the injected IRequestProcessor. The other builds a trade enhancement query itself by
 * copying the time, tag and filler fields. Both overloads write RequestedMessage before the
 * hand-off, so it is already set when the request moves on.
 */
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.Trade;
using System;

namespace MarketWatch
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    class AdminTradeEnhancementSender
    {
        /// <summary>
        /// The converter supplied by the caller. The base-request overload calls it, so it must not
        /// be null when that overload runs.
        /// </summary>
        private IRequestProcessor tradeProcessor;
        public AdminTradeEnhancementSender(IRequestProcessor tradeProcessor)
        {
            this.tradeProcessor = tradeProcessor;
        }
        public void SendRequest(BaseTradeRequest tradeRequest, int MessageType = 0)
        {
            // Only 1095 and 1080 are kept. Any other MessageType, including the default 0, resets
            // RequestedMessage to 0, so an earlier request's value does not carry over.
            switch (MessageType)
            {
                case 1095:
                    SessionData.GETInstance.RequestedMessage = 1095;
                    break;
                case 1080:
                    SessionData.GETInstance.RequestedMessage = 1080;
                    break;
                default:
                    SessionData.GETInstance.RequestedMessage = 0;
                    break;
            }            
            EBaseTradeRequest eTradeRequest = tradeProcessor.Convert(tradeRequest);
            CommonFrontEnd.Controller.SenderController.GetInstance.CheckAvailableMemory(eTradeRequest);
        }
        public void SendRequest(TradeRequest tradeRequest, int MessageType = 0)
        {
            // This overload ignores MessageType and always records 1080.
            SessionData.GETInstance.RequestedMessage = 1080;

            ETradeEnhancementQueryRequest oTradeEnhancementQueryRequest = new ETradeEnhancementQueryRequest();
            oTradeEnhancementQueryRequest.Hour = tradeRequest.Hour;
            oTradeEnhancementQueryRequest.Minute = tradeRequest.Minute;
            oTradeEnhancementQueryRequest.Second = tradeRequest.Second;
            oTradeEnhancementQueryRequest.MessageTag = tradeRequest.MessageTag;
            oTradeEnhancementQueryRequest.Filler = tradeRequest.Filler;
            
            CommonFrontEnd.Controller.SenderController.GetInstance.CheckAvailableMemory(oTradeEnhancementQueryRequest);
        }
    }
}
