namespace SocketConnection
{
    /// <summary>
    /// The program's connection to its order server, which 001 imports (Imports
    /// SocketConnection.clsSocket) to reach g_SocketConnection and g_blnConnected by name.
    /// </summary>
    public class clsSocket
    {
        public static SocketHelper g_SocketConnection;
        public static bool g_blnConnected;
    }
}
