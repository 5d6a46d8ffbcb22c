/*
 * Holds one open interest record as public fields.
 */
namespace BroadcastReceiver
{
    public unsafe class OIMainDetails
    {
        public int InstrumentID;

        /// <summary>
        /// ReservedF1 and ReservedF7 are zero-filled arrays of 4 and 2 bytes, and the reserved char
        /// fields start as '\0'.
        /// </summary>
        public byte[] ReservedF1 = new byte[4];

        public int OpenInterestQuantity;

        public long OpenInterestValue;

        public int OpenInterestChange;

        public long TotalTradedValue;

        public int ReservedField2;

        public short ReservedField3;

        public short ReservedField4;

        public char ReservedField5;

        public char ReservedField6;

        public byte[] ReservedF7 = new byte[2];

        public int Segment;
    }
}
