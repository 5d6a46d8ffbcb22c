/*
 * Holds one CNID string for a request, null until set.
 */
namespace BroadcastReceiver
{
    public unsafe class BowIndicesRequest
    {
        private string cnid;
        public string CNID
        {
            get { return cnid; }
            set { cnid = value; }
        }

    }
}
