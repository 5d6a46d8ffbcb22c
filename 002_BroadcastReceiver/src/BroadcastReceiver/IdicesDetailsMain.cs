namespace BroadcastReceiver
{
    /// <summary>
    /// One index broadcast record as queued in SubscribeIndicesMemory: values are raw integers;
    /// IndicatorPrevClose 1 marks PreviousIndexClose as the indicative close.
    /// </summary>
    public class IdicesDetailsMain
    {
        public int IndexCode;
        public int IndexHigh;
        public int IndexLow;
        public int IndexOpen;
        public int PreviousIndexClose;
        public int IndexValue;
        public string IndexId;
        public short Session;
        public short IndicatorPrevClose;
        public short Hour;
        public short Minute;
        public short Second;
        public short Millisecond;
    }

    /// <summary>
    /// Value type of BroadcastMasterMemory.objIndicesDetailsConDict; no code reads a member of
    /// it.
    /// </summary>
    public class IdicesDetails
    {
    }
}
