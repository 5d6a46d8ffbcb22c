/*
 * Declares TradeBowProcessor, a class whose only member is an empty parameterless constructor.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Utility;

namespace CommonFrontEnd.Processor.Trade
{
    public class TradeBowProcessor
    {
        public TradeBowProcessor()
        {
            
        }
    }
}
