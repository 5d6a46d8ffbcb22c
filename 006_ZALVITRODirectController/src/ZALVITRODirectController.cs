/*
 * Receives multicast UDP broadcast packets, decodes a message code from each one and hands the
 * packet to a parser class; the parsed records reach callers through the onMessageReceive event.
 * GetInstance creates the single instance and stores the group, interface and port in static
 * fields, and StartProcess must follow to bind the socket and start receiving. Each datagram is
 * decoded on the receive callback thread before the next receive is issued, so packets are handled
 * one at a time in arrival order. A second path uses a ConcurrentQueue drained by a polling
 * thread. ReleaseBinaryData can replay into that queue the packets that DumpBinarydate wrote to a
 * text file.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net.Sockets;
using System.Net;
using System.Runtime.InteropServices;
using System.Collections.Concurrent;
using System.Threading;
using System.IO;
using DirectMessageController;

namespace ZALVITRODirectController
{
    public class ZALVITRODirectController
    {
        #region Variable Declaration
        private const short mintMessage_Type = 0;
        private UdpClient mobjUDPClient;
        /// <summary>
        /// Static, so the configuration set by the first GetInstance call is shared.
        /// StartBcastReading reads these fields when it binds.
        /// </summary>
        private static IPAddress mobjUDPIPAddressToListen, mobjUDPInterfaceIP;
        private IPEndPoint mobjUDPIPEndPoint;
        private static int mintUDPPortToListen;
        private Thread mobjByteArrayProcessingThread;
        /// <summary>
        /// Created only by StartTALRELIABcastByteProcessingThread. StartByteProcessingData and
        /// ReleaseBinaryData both expect it to exist.
        /// </summary>
        private ConcurrentQueue<byte[]> mobjByteArrayProcessingQueue;
        /// <summary>
        /// Checked by the queue worker once per polling pass. Setting it ends that loop after the
        /// current drain and sleep.
        /// </summary>
        public bool mblnStopServer = false;

        private DataCollection gobjDataCollection = null;

        /// <summary>
        /// Creates the collection on first access, so this getter does not return null.
        /// StartProcess uses the same field.
        /// </summary>
        public DataCollection GetDataCollection
        {
            get
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }
                return gobjDataCollection;
            }
        }
        
        #endregion

        #region Event Handling
        public delegate void MyEventDelegate(MyEventArgs args);
        /// <summary>
        /// Raised by sendData on whichever thread decoded the packet, with the decoded object and
        /// its parser type in MyEventArgs.
        /// </summary>
        public event MyEventDelegate onMessageReceive;
        #endregion

        #region Instance Methods

        //static instance
        internal static ZALVITRODirectController gobjZALVITRODirectController = null;

        /// <summary>
        /// private default constructor
        /// </summary>
        private ZALVITRODirectController()
        {
        }

        /// <summary>
        /// gets a instance of the class
        /// </summary>
        /// <param name="pobjUDPIPAddressToListen">multicast group to join</param>
        /// <param name="pobjUDPInterfaceIP">ip to bind to</param>
        /// <param name="pintUDPPortToListen">port to listen on</param>
        /// <param name="pintMarket">market</param>
        /// <returns></returns>
        public static ZALVITRODirectController GetInstance(IPAddress pobjUDPIPAddressToListen, IPAddress pobjUDPInterfaceIP, int pintUDPPortToListen, int pintMarket)
        {
            // Only the first call stores the arguments. Later calls return the existing instance
            // and ignore their arguments, including a different port or market.
            try
            {
                if (gobjZALVITRODirectController == null)
                {
                    gobjZALVITRODirectController = new ZALVITRODirectController();
                    mobjUDPIPAddressToListen = pobjUDPIPAddressToListen;
                    mobjUDPInterfaceIP = pobjUDPInterfaceIP;
                    mintUDPPortToListen = pintUDPPortToListen;
                    Global.Market = pintMarket;

                    // The divisor depends only on the market argument: market 3 sets 10000, and
                    // every other value sets 100.
                    if (pintMarket == 3)
                    {
                        Global.PriceDivisior = 10000;
                    }
                    else
                    {
                        Global.PriceDivisior = 100;
                    }

                    // Registered inside the first-call branch, so the logger is attached to the
                    // domain once.
                    AppDomain.CurrentDomain.UnhandledException += new UnhandledExceptionEventHandler(CurrentDomain_UnhandledException);
                    Global.WriteToLogFile("Exception handler added");
                }

            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetInstance : " + ex.Message);
            }
            return gobjZALVITRODirectController;
        }

        private static void ThreadingException(object sender, ThreadExceptionEventArgs e)
        {
        }

        private static void CurrentDomain_UnhandledException(object sender, UnhandledExceptionEventArgs e)
        {
            Exception currEx = (Exception)e.ExceptionObject;
            // Logging here does not stop the process from ending when IsTerminating is true.
            Global.WriteToLogFile("Error in domain:" + currEx.StackTrace + currEx.Message + currEx.Source + currEx.InnerException + currEx.TargetSite + e.IsTerminating.ToString());
        }

        /// <summary>
        /// starts the process
        /// </summary>
        /// <returns></returns>
        public string StartProcess()
        {
            string lstrResult = string.Empty;

            try
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }

                // The result string carries either the connected text or the socket error message;
                // failures are reported this way instead of being thrown.
                lstrResult = StartBcastReading();
            }
            catch (Exception ex)
            {
                lstrResult = "Error In StartProcess : " + ex.Message;
                Global.WriteToLogFile(lstrResult);
            }
            return lstrResult;
        }
        #endregion

        #region TALRELIAConnect Byte Processing
        /// <summary>
        /// This function will start the thread which will process queued bytes.
        /// </summary>
        private void StartTALRELIABcastByteProcessingThread()
        {
            try
            {
                // The queue is created here, so packets cannot be enqueued before this method
                // runs. Calling it twice replaces the queue and starts a second worker.
                mobjByteArrayProcessingQueue = new ConcurrentQueue<byte[]>();
                mobjByteArrayProcessingThread = new Thread(StartByteProcessingData);
                mobjByteArrayProcessingThread.Name = "IMLBSEEQBroadcastByteProcesing";
                mobjByteArrayProcessingThread.Priority = ThreadPriority.AboveNormal;
                mobjByteArrayProcessingThread.Start();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error In StartTALRELIABcastByteProcessingThread : " + ex.Message);
            }
        }

        /// <summary>
        /// This function will call the ProcessMessage function to process
        /// queued bytes.
        /// </summary>
        private void StartByteProcessingData()
        {
            Console.WriteLine(" Process Byte Data Thread Entered!!!! ");

            byte[] lbytMessage = null;
            Exception objException;

            while (!mblnStopServer)
            {
                try
                {
                    // Drains everything queued before sleeping, so a burst is processed without 20
                    // ms gaps between packets.
                    while (mobjByteArrayProcessingQueue.Count > 0)
                    {
                        try
                        {
                            // TryDequeue sets lbytMessage to null when it finds nothing, and the
                            // check below skips that case.
                            mobjByteArrayProcessingQueue.TryDequeue(out lbytMessage);

                            if (lbytMessage != null)
                            {
                                ProcessMessage(lbytMessage);
                            }
                        }
                        catch (Exception ex)
                        {
                            // An error in one packet is logged, and the drain goes on with the
                            // next packet.
                            objException = ex;
                            Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + objException.Message);
                        }
                    }
                }
                catch (Exception ex)
                {
                    objException = ex;
                    Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + objException.Message);
                }

                // Polling interval once the queue is empty; a newly queued packet waits up to
                // about 20 ms.
                Thread.Sleep(20);
            }
            // Reaching here means mblnStopServer was set. The exit is logged and the thread then
            // returns normally.
            Global.WriteToLogFile(" Process Byte Data Thread Exiting!!!! ");
        }

        /// <summary>
        /// This function will process the received bytes.
        /// </summary>
        /// <param name="pobjReceivedBytes">bytes which needs to be processed</param>
        private void ProcessMessage(byte[] pobjReceivedBytes)
        {
            try
            {
                // The message code is the first four bytes read as a big-endian integer. They are
                // copied, reversed and then read by BitConverter, so bytes 00 00 07 DF become DF
                // 07 00 00 and read as 2015 on a little-endian host.
                byte[] lbytMessageType = new byte[4];

                // A packet under four bytes makes Array.Copy throw; the catch below logs it and
                // the packet is dropped.
                Array.Copy(pobjReceivedBytes, lbytMessageType, 4);

                Array.Reverse(lbytMessageType);

                int lint16MessageCode = BitConverter.ToInt32(lbytMessageType, 0);

                // Codes listed with an empty body are recognised and dropped without a log entry.
                // Only codes that are not listed reach default and are logged.
                switch (lint16MessageCode)
                {
                    case 1907: // Institutional Board Lot Indicators Broadcast.
                        {
                            break;
                        }

                    case 1911: // Index Broadcast BETA.
                        {

                            break;
                        }
                    case 1912: // Index Snap BETA.
                        {

                            break;
                        }

                    case 1947: //ZALVITRO Sensex Index Broadcast.
                        {
                            break;
                        }

                    case 1948: // ZALVITRO Sensex Index Snap.
                        {
                            break;
                        }

                    // 1949 and 2015 share the open-interest parser, which stores its results in a
                    // collection instead of raising the event.
                    case 1949: // ZALVITRO Defined Index OI.
                        {
                            OpenIntrestBCast objOpenInteres = new OpenIntrestBCast();
                            objOpenInteres.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case 1909: // GCIDX+ broadcast.
                        {
                            break;
                        }

                    case 2001: // IITS TIME INDICATOR BROADCAST
                        {
                            TimeBCast objTimeBCast = new TimeBCast();
                            objTimeBCast.MessageProcess(pobjReceivedBytes);
                            // Here the controller raises the event itself after MessageProcess
                            // returns, carrying the TimeBCast object as the message.
                            sendData(objTimeBCast, typeof(TimeBCast));
                            break;
                        }

                    // 2011 and 2012 share the Sensex parser, which raises one event per index
                    // record.
                    case 2011: //SENSEX BROADCAST
                    case 2012:
                        {
                            SensexBroadCast objSensex = new SensexBroadCast();
                            objSensex.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case 2013:
                    case 3011:
                    case 3012:
                        {
                            break;
                        }
                    case 2015: //OPEN INTEREST ZALVITRO BROADCAST
                        {
                            OpenIntrestBCast objOpenInterest = new OpenIntrestBCast();
                            objOpenInterest.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case 2017: //SENSEX FUTURE BROADCAST
                        {
                            break;
                        }
                    // 2020 and 2035 are both decoded by DirectMarketPictureBCast.
                    case 2020: //DIRECT MARKET BROADCAST
                        {
                            DirectMarketPictureBCast objDiretMarketPictureBCast = new DirectMarketPictureBCast();
                            objDiretMarketPictureBCast.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case 2026: //ODD LOT MP
                        {
                            ODDLotMarketPictureBCast objodd = new ODDLotMarketPictureBCast();
                            objodd.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case 2035: //DIRECT MARKET INDEX
                        {
                            DirectMarketPictureBCast objDiretMkPictureBCast = new DirectMarketPictureBCast();
                            objDiretMkPictureBCast.MessageProcess(pobjReceivedBytes);
                            break;
                        }

                    default:
                        {
                            Global.WriteToLogFile("Unhandled Code : " + lint16MessageCode);
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While ProcessMessage : " + ex.Message);
            }
        }
        #endregion

        #region Bcast Connect
        /// <summary>
        /// This function will list to the specified IP end point sent from the application.
        /// </summary>
        /// <returns></returns>
        private string StartBcastReading()
        {
            string lstrResult = string.Empty;

            try
            {
                // The socket is bound to any address and the port, and the multicast group is
                // joined on the interface: a socket bound to the interface address gets no
                // multicast packets on Linux (Mono).
                mobjUDPIPEndPoint = new IPEndPoint(IPAddress.Any, mintUDPPortToListen);
                mobjUDPClient = new System.Net.Sockets.UdpClient(mobjUDPIPEndPoint);
                mobjUDPClient.Client.SetSocketOption(SocketOptionLevel.Socket,SocketOptionName.ReuseAddress, true);
                // Joins the group stored by GetInstance on the given interface. An invalid address
                // or interface throws, and the exception message is returned as the result.
                mobjUDPClient.JoinMulticastGroup(mobjUDPIPAddressToListen, mobjUDPInterfaceIP);

                // Starts the receive chain. Each ReceiveCallback issues the next BeginReceive, so
                // only one receive is pending at a time.
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);

                lstrResult = "Server Connected...";
            }
            catch (Exception ex)
            {
                lstrResult = ex.Message;
                Global.WriteToLogFile(lstrResult);
            }
            return lstrResult;
        }

        /// <summary>
        /// This function is the callback function for the listerner. Each time
        /// message is received this function is called. All the message received
        /// will be process in this function.
        /// </summary>
        /// <param name="pobjIAsyncResult"></param>
        private void ReceiveCallback(IAsyncResult pobjIAsyncResult)
        {
            // mobjUDPIPEndPoint is overwritten with the sender's endpoint on every packet. An
            // error while completing the receive is logged and the next receive is still issued.
            byte[] lbytMessage = null;
            try
            {
                lbytMessage = mobjUDPClient.EndReceive(pobjIAsyncResult, ref mobjUDPIPEndPoint);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in ReceiveCallback : " + ex.Message);
            }
            
            // A failed EndReceive leaves lbytMessage null, so nothing is processed for that
            // packet.
            if (lbytMessage != null)
            {
                // Processing runs on the callback thread before the next receive is issued. A slow
                // parser therefore delays reception, and packets reach the parsers one at a time.
                ProcessMessage(lbytMessage);
            }
            try
            {
                // If this throws, the error is logged and no further receive is started, so
                // reception stops.
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in ReceiveCallback : " + ex.Message);
            }
        }

        public void sendData(object lobjSubStructure, Type pMessageType)
        {
            // The event is copied to a local before the null check, so an unsubscribe between the
            // check and the call cannot leave a null delegate to invoke.
            var onMessageReceived = this.onMessageReceive;
            if (onMessageReceived != null)
            {
                MyEventArgs objEvent = new MyEventArgs();
                objEvent.objMessage = lobjSubStructure;
                objEvent.objMessageType = pMessageType;
                onMessageReceived(objEvent);
            }
        }

        #endregion

        #region Binary Dump
        public void DumpBinarydate(byte[] pobjDebugHelperPacket)
        {
            try
            {
                StringBuilder objStrBuilder = new StringBuilder();
                // Each byte becomes its decimal text followed by a comma, so bytes 1, 200 and 3
                // give 1,200,3 once the trailing comma is removed below.
                for (long index = 0; index < pobjDebugHelperPacket.Length; index++)
                {
                    objStrBuilder.Append(pobjDebugHelperPacket[index].ToString());
                    objStrBuilder.Append(",");
                }
                // The length check keeps Remove from running on an empty packet, which is then
                // written as an empty line.
                if (objStrBuilder.Length > 0)
                    objStrBuilder.Remove(objStrBuilder.Length - 1, 1);

                // Appends one line per packet to FileBinaryDump.txt in the current working
                // directory, creating the file if it is absent.
                using (StreamWriter objWriter = System.IO.File.AppendText("FileBinaryDump.txt"))
                {
                    objWriter.WriteLine(objStrBuilder.ToString());
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while creating binary dump." + ex.Message);
            }
        }

        public void ReleaseBinaryData()
        {
            // Reads the same file line by line. A missing file makes the constructor throw, and
            // this method has no catch.
            using (StreamReader objstreamReader = new StreamReader("FileBinaryDump.txt"))
            {
                string str;
                while ((str = objstreamReader.ReadLine()) != null)
                {
                    string[] objDataString = str.Split(',');
                    byte[] objBinaryData = new byte[objDataString.Length];
                    for (int i = 0; i < objDataString.Length; i++)
                    {
                        // Each value is parsed as Int16 and cast to byte, so 200 round-trips. An
                        // empty line splits into one empty string, which Convert.ToInt16 rejects
                        // with an exception.
                        objBinaryData[i] = (byte)Convert.ToInt16(objDataString[i]);
                    }

                    // The queue must already exist, which requires
                    // StartTALRELIABcastByteProcessingThread to have run. The 10 ms sleep paces
                    // the replay.
                    mobjByteArrayProcessingQueue.Enqueue(objBinaryData);
                    Thread.Sleep(10);
                }
            }
        }
        #endregion
    }
}
