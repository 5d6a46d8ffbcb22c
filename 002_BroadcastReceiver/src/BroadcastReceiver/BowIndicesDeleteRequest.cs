/*
 * Holds one CNID string for a delete request; it is null until set.
 */
namespace BroadcastReceiver
{
    public unsafe class BowIndicesDeleteRequest
    {
        private string cnid;
        public string CNID
        {
            get { return cnid; }
            set { cnid = value; }
        }

    }
}
