namespace BroadcastReceiver
{
    /// <summary>
    /// One alert raised on a scrip's broadcast (large value or quantity, high/low), queued in
    /// SubscribeScripMemory.AlertScripQueue for the alert catcher screen. LTP, High and Low are
    /// raw integers; TimeBandPerChg is a percentage.
    /// </summary>
    public class AlertCatcherData
    {
        public string AlertType;
        public long ScripCode;
        public string Group;
        public long LTP;
        public long LTQ;
        public long High;
        public long Low;
        public ulong Value;
        public ulong DiffValue;
        public long Quantity;
        public long DiffQuantity;
        public string BuySellInd;
        public double TimeBandPerChg;
    }
}
