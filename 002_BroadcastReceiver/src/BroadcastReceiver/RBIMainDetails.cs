/*
 * Holds one rate record as public fields; Date is a string, null until set.
 */
namespace BroadcastReceiver
{
    public unsafe class RBIMainDetails
    {
        public int UnderlyingAssetId;

        public int RBIRate;

        public short ReservedField1;

        public short ReservedField2;

        public string Date;

        public char Filler;
    }
}
