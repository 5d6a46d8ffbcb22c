/*
 * Defines the trade request shape. BaseTradeRequest carries only MessageTag, and TradeRequest adds
 * exchange, market, a sequence range, a partition and a time held as separate hour, minute and
 * second strings.
 */
using CommonFrontEnd.Utility;

namespace CommonFrontEnd.Model.Trade
{ 
    public class BaseTradeRequest
    {
        public uint MessageTag { get; set; }
    }

    public class TradeRequest : BaseTradeRequest
    {
        public string Filler { get; set; }
        public ushort Exchange { get; set; }
        public ushort Market { get; set; }
        public ulong AppBeginSequenceNum { get; set; }
        public ulong AppEndSequenceNum { get; set; }
        public ushort PartitionID { get; set; }
        public ushort ReservedField { get; set; }
        public string Hour { get; set; }
        public string Minute { get; set; }
        public string Second { get; set; }
    }
}
