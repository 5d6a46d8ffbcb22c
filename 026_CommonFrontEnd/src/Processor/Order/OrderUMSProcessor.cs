/*
 * Wraps one reply processor chosen by the constructor, forwards non-null replies to it, and logs
 * any exception instead of rethrowing it.
 */
using CommonFrontEnd.Model.ETIMessageStructure;
using System;
using System.Windows;

namespace CommonFrontEnd.Processor.Order
{
    public class OrderUMSProcessor
    {
        private IOrderUMSProcessor orderUMSProcessor;
        private IAuctionUMSProcessor auctionUMSProcessor;
        /// <summary>
        /// Only one of the two processor fields is set per instance. Calling the method for the
        /// other kind hits a null field and ends in the catch, where it is only logged.
        /// </summary>
        public OrderUMSProcessor(IOrderUMSProcessor _Processor)
        {
            this.orderUMSProcessor = _Processor;
        }

        public OrderUMSProcessor(IAuctionUMSProcessor _Processor)
        {
            this.auctionUMSProcessor = _Processor;
        }

        /// <summary>
        /// Null replies are dropped without logging.
        /// </summary>
        public void ProcessOrderUMS(EorderBaseReply oEorderBaseReply)
        {
            try
            {
                if (oEorderBaseReply != null)
                {
                    this.orderUMSProcessor.ProcessOrderResponseUMS(oEorderBaseReply);
                }
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "OrderProcessor()");

            }
        }

        public void ProcessAuctionUMS(EorderBaseReply oEorderBaseReply)
        {
            try
            {
                if (oEorderBaseReply != null)
                {
                    this.auctionUMSProcessor.ProcessAuctionResponseUMS(oEorderBaseReply);
                }
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, "ZALVITRO.ETICommonFrontEnd.Processor.Order." + "AuctionProcessor()");
            }
        }
    }
}
