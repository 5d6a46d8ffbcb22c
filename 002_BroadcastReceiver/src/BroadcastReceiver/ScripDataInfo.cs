namespace BroadcastReceiver
{
    /// <summary>
    /// Group and master data of one scrip, kept in BroadcastMasterMemory.objScripGroupData.
    /// Plain field holder: unset strings stay null and numbers zero.
    /// </summary>
    public class ScripDataInfo
    {
        public long ScripCode;
        public long High52Week;
        public long Low52Week;
        public int segmentNo;
        public int Precision;
        public string GroupName;
        public string ScripId;
        public string ScripName;
        public string PartitionId;
        public string MarketSegmentID;
    }
}
