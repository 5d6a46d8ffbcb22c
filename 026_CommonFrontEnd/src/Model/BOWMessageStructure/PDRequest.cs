/*
 * Request fields held as plain integers (slot, length, type, tag, exchange and segment) plus
 * PDType text. MessageLength is stored exactly as set and is never computed here.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class PDRequest
    {
        public int SlotNum { get; set; }
        public int MessageLength { get; set; }
        public int MessageType { get; set; }
        public int MessageTag { get; set; }
        public string PDType { get; set; }
        public int ExchangeType { get; set; }
        public int SegmentType { get; set; }
    }
}
