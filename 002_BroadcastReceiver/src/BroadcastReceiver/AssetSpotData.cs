/*
 * Public mutable fields for one asset spot record; its strings default to null and its numbers to
 * zero.
 */
namespace BroadcastReceiver
{
    public unsafe class AssetSpotData
    {
        public int AssetCode;
        public string AssetId;
        public int Price;
        public string Date;
        public int Segment;
        public int Decimal;
        public bool UpdateFlag;
    };
}
