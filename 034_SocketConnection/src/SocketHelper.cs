using System;
using System.Net.Sockets;
using System.Text;
using System.Timers;

namespace SocketConnection
{
    /// <summary>
    /// A compression type that can be chosen for the socket connections, as listed in the
    /// connection settings.
    /// </summary>
    public class SocketCompressionTypes
    {
        public SocketCompressionTypes(string pstrCompressionType, string pstrCompressionTypeName)
        {
            CompressionType = pstrCompressionType;
            CompressionTypeName = pstrCompressionTypeName;
        }

        public string CompressionType { get; private set; }
        public string CompressionTypeName { get; private set; }
    }

    /// <summary>
    /// A client connection to one of the program's servers (broadcast, heartbeat, interactive,
    /// or the direct broadcast relay). Each message goes out as one line of text, in the
    /// encoding ServerSocket reads. When message and sleepTime are set, message is sent again
    /// every sleepTime milliseconds as the heartbeat.
    /// </summary>
    public class SocketHelper
    {
        /// <summary>
        /// Messages are sent as they are; this is the only compression type.
        /// </summary>
        public const string Compression_Normal = "NORMAL";

        public static SocketCompressionTypes[] GetCompressionTypes()
        {
            return new SocketCompressionTypes[] { new SocketCompressionTypes(Compression_Normal, "Normal") };
        }

        private readonly Socket mobjSocket;
        private readonly Timer mobjHeartBeatTimer = new Timer();

        /// <summary>
        /// Set once a market watch request has gone out on this connection.
        /// </summary>
        public bool MarketWatchSent;

        /// <summary>
        /// The heartbeat message.
        /// </summary>
        public string message;

        public SocketHelper(string pstrServerIP, int pintPort)
        {
            mobjSocket = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
            mobjSocket.Connect(pstrServerIP, pintPort);
            mobjHeartBeatTimer.Elapsed += (sender, e) => { if (!string.IsNullOrEmpty(message)) send(message, false); };
            Receive();
        }

        /// <summary>
        /// Text that the server sends, raised as it is read (a message may come in several parts).
        /// </summary>
        public event Action<string> DataReceived;
        private readonly byte[] mbytBuffer = new byte[4096];

        private void Receive()
        {
            try { mobjSocket.BeginReceive(mbytBuffer, 0, mbytBuffer.Length, SocketFlags.None, Received, null); }
            catch (Exception ex) { Infrastructure.Logger.WriteLog("Error in SocketHelper.Receive : " + ex.Message); }
        }

        private void Received(IAsyncResult ar)
        {
            int intLength;
            try { intLength = mobjSocket.EndReceive(ar); }
            catch (Exception) { return; }
            if (intLength <= 0) return;
            var handler = DataReceived;
            string lstrText = Encoding.Default.GetString(mbytBuffer, 0, intLength);
            SocketMessagesCollection.Add(lstrText);
            if (handler != null) handler(lstrText);
            Receive();
        }

        /// <summary>Closes the connection.</summary>
        public void Close()
        {
            mobjHeartBeatTimer.Enabled = false;
            try { mobjSocket.Shutdown(SocketShutdown.Both); } catch (Exception) { }
            mobjSocket.Close();
        }

        /// <summary>
        /// The heartbeat interval in milliseconds; 0 or less stops the heartbeat.
        /// </summary>
        public int sleepTime
        {
            get { return (int)mobjHeartBeatTimer.Interval; }
            set
            {
                mobjHeartBeatTimer.Enabled = false;
                if (value > 0)
                {
                    mobjHeartBeatTimer.Interval = value;
                    mobjHeartBeatTimer.Enabled = true;
                }
            }
        }

        public bool ConnectedToServer
        {
            get { return mobjSocket.Connected; }
        }

        /// <summary>
        /// Sends one message followed by a line feed. pblnCompress asks for the connection's
        /// compression, which is Compression_Normal: the text goes as it is.
        /// </summary>
        public void send(string pstrMessage, bool pblnCompress)
        {
            try
            {
                mobjSocket.Send(Encoding.Default.GetBytes(pstrMessage + "\n"));
            }
            catch (Exception ex)
            {
                Infrastructure.Logger.WriteLog("Error in SocketHelper.send : " + ex.Message);
            }
        }
    }
}
