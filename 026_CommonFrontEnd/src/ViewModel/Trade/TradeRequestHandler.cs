using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.Trade;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The trade downloads the main window starts on its own threads after the logon: an admin
    /// asks the gateway for the trades of the day of all its traders, a trader for his own.
    /// </summary>
    internal static class TradeRequestHandler
    {
        /// <summary>The admin's trade download, from the start of the day.</summary>
        public static void SendTradeRequestMthd()
        {
            try
            {
                TradeRequest tradeRequest = new TradeRequest
                {
                    AppBeginSequenceNum = 1,
                    AppEndSequenceNum = 1,
                    Exchange = 1,
                    Market = 1,
                    PartitionID = 1,
                    ReservedField = 0,
                    Hour = "0",
                    Minute = "0",
                    Second = "0",
                    Filler = "0",
                    MessageTag = 604
                };
                new TradeRequestProcessor(new AdminTradePersonalDownload()).ProcessRequest(tradeRequest);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>The trader's download of his trades, whose rates then update the screens.</summary>
        public static void SendPriceTradeRequestMthd()
        {
            try
            {
                MainWindowVM.StartTradeDownload();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
