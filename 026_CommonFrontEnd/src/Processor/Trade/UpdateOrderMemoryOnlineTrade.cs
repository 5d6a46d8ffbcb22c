/*
 * Registers as an online trade response processor, but its ProcessResponse accepts the trade reply
 * and leaves every piece of state unchanged.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.SharedMemories;
using System.Windows;

namespace CommonFrontEnd.Processor.Trade
{
    public class UpdateOrderMemoryOnlineTrade : BaseTradeProcessor, IResponseProcessor
    {
        public void ProcessResponse(CommonFrontEnd.Model.ETIMessageStructure.EBaseTradeReply oEBaseTradeReply)
        {

        }
    }
}
