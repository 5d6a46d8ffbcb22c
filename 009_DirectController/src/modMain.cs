/*
 * Keeps the relay's process-wide state in static fields: the address and port for clients, four
 * feed flags, a listen address, interface and port for each feed, and one controller field for
 * each feed. The derivative feed has a second address set and a second controller, both with the
 * _LPP suffix. Logging has two steps. StartTracing attaches the file listener, and WriteToLogFile
 * sends timestamped lines through Trace.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;

namespace DirectController
{
    /// <summary>
    /// The relay's shared state: the settings read by ZALVITROStartup, the feed controllers it
    /// starts, the client handler, and the log file DirectController.log beside the program.
    /// </summary>
    public static class modMain
    {
        /// <summary>
        /// The client listening endpoint and its handler; as static fields they stay null and 0
        /// until assigned.
        /// </summary>
        public static IPAddress gobjClientListenIP;
        public static int gintClientListenPort;
        public static ClientHandler gobjClientHandler;

        /// <summary>
        /// Four feed flags, each matched by name to one address group and one controller field
        /// below.
        /// </summary>
        public static bool gblnIsBSEEQ;
        public static bool gblnIsZALVITRODerivative;
        public static bool gblnIsZALVITROCurrency;
        public static bool gblnIsZALVITROCommodity;

        /// <summary>
        /// For each feed: the UDP address to listen to, the local interface IP to receive on, and
        /// the port.
        /// </summary>
        public static IPAddress gobjBSEEQUDPIPAddressToListen, gobjBSEEQUDPInterfaceIP;
        public static int gintBSEEQUDPPortToListen;
        public static IPAddress gobjZALVITRODerivativeUDPIPAddressToListen, gobjZALVITRODerivativeUDPInterfaceIP;
        public static int gintZALVITRODerivativeUDPPortToListen;
        public static IPAddress gobjZALVITRODerivativeUDPIPAddressToListen_LPP, gobjZALVITRODerivativeUDPInterfaceIP_LPP;
        public static int gintZALVITRODerivativeUDPPortToListen_LPP;
        public static IPAddress gobjZALVITROCurrencyUDPIPAddressToListen, gobjZALVITROCurrencyUDPInterfaceIP;
        public static int gintZALVITROCurrencyUDPPortToListen;
        public static IPAddress gobjZALVITROCommodityUDPIPAddressToListen, gobjZALVITROCommodityUDPInterfaceIP;
        public static int gintZALVITROCommodityUDPPortToListen;

        /// <summary>
        /// One controller per feed; the derivative controller type appears twice so the _LPP
        /// address set has its own instance.
        /// </summary>
        public static ZALVITRODirectController.ZALVITRODirectController gobjZALVITRODirectController;
        public static ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController gobjZALVITRODerivativeDirectController;
        public static ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController gobjZALVITRODerivativeDirectController_LPP;
        public static ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController gobjZALVITROCurrencyDirectController;
        public static ZALVITROCommodityDirectController.ZALVITROCommodityDirectController gobjZALVITROCommodityDirectController;

        /// <summary>
        /// Sends the trace output to DirectController.log in the program's folder, appending.
        /// </summary>
        public static void StartTracing()
        {
            // The path comes from the application base directory rather than the current
            // directory, so the log sits beside the program wherever it was started from.
            Trace.Listeners.Add(new TextWriterTraceListener(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DirectController.log")));
            // Each write reaches the file at once, so no lines are lost when the process is ended,
            // which is how the relay stops.
            Trace.AutoFlush = true;
        }

        public static void WriteToLogFile(string pstrMessage)
        {
            // Lines go to every Trace listener, so before StartTracing they reach only the default
            // listeners; the time is local, to the millisecond.
            Trace.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") + " " + pstrMessage);
        }
    }
}
