/*
 * Defines the trade reply shape. BaseTradeReply carries only MessageTag, and TradeResponse adds
 * exchange, market, a signed reply code, a message count and reply text.
 */
using CommonFrontEnd.Utility;

namespace CommonFrontEnd.Model.Trade
{
    public class BaseTradeReply
    {
        public uint MessageTag { get; set; }
    }

    public class TradeResponse : BaseTradeReply
    {
        public ushort Exchange { get; set; }
        public ushort Market { get; set; }
        public short ReplyCode { get; set; }
        public ushort ApplTotalMsgCount { get; set; }
        public short Filler1 { get; set; }
        public string ReplyMsg { get; set; }
    }
}
