namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The highest trade sequence number seen in one trader's partition (key: trader, dash, partition).
    /// </summary>
    public class PartitionInfo
    {
        public string Trader_Partition { get; set; }
        public long SequenceNO { get; set; }
    }
}
