namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// One client of the client master, as loaded from the client master files and the
        /// database.
        /// </summary>
        public class ClientMaster
        {
        }
    }
}
