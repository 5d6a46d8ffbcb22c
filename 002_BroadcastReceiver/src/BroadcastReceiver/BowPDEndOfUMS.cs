/*
 * Holds a record count, a message tag and a type string; NoOfRecords is a short, so it holds at
 * most 32,767.
 */
namespace BroadcastReceiver
{
    public unsafe class BowPDEndOfUMS
    {
        private short noOfRecords;
        public short NoOfRecords { get => noOfRecords; set => noOfRecords = value; }

        private int messageTag;
        public int MessageTag { get => messageTag; set => messageTag = value; }

        private string pDType;
        public string PDType { get => pDType; set => pDType = value; }
    }
}
