using CommonFrontEnd.Model;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>
        /// The member notice that the main window shows once a logon reply is handled: the text
        /// the gateway sent with that reply.
        /// </summary>
        public static void WarningMessage(LogonReply reply)
        {
            MainWindowVM.WarningMessageContent = reply?.ReplyMsg;
        }
    }

    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Called after each logon reply. Nothing in the tree shows which orders it marks as placed
        /// from another terminal, and the order memory keeps no terminal of origin, so it marks none.
        /// </summary>
        public static void IndentifyRemoteTMCOrder()
        {
        }
    }
}
