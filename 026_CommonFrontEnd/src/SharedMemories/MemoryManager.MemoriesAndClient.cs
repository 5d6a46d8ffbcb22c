/*
 * Holds the process-wide static state for orders, instructions, trades, user rights and
 * other-terminal positions, plus a TCP client that feeds raw server bytes into that state.
 * StartClient reads the endpoint from Bolt.ini, blocks until the asynchronous connect completes or
 * fails, and only on success starts a DispatcherTimer whose Tick runs ProcessMessageQueue. Receive
 * starts a chain of asynchronous reads in which each ReceiveCallback copies the bytes into
 * msgQueue under a lock and starts the next read. A zero-byte read ends the chain, either by
 * closing the socket or, when the session was taken over, by shutting down the gateway process and
 * this one.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.OtherMessageStructure;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows;
using System.Windows.Threading;

namespace CommonFrontEnd.SharedMemories
{
    // The session read under the name of its socket state.
    using SocketConnection = SIngletonClass;
    /// <summary>
    /// Pairs a combined user/dealer/split key with a trade id; TradeIdList holds these pairs.
    /// </summary>
    public class TradeInstructionDetails
    {
        public int UserIdDealerIdSplitId { get; set; }
        public uint TradeId { get; set; }
    }
    public static partial class MemoryManager
    {
        public static bool AdminAuctionTrade = false;
        /// <summary>
        /// Each dummy store starts null, so readers must handle null until something assigns it.
        /// </summary>
        public static ConcurrentDictionary<long, OrderModel> DummyOrderDictionary = null;
        public static ConcurrentDictionary<int, DealerTraderModel> DummyDealerTraderMemory = null;
        public static ParentInstructionModel DummyParentInstructionModel = null;
        public static MainInstructionModel DummySplitInstructionModel = null;
        public static ObservableCollection<OrderModel> TimeBasedSliceOrderDictionary = null;
        /// <summary>
        /// Starts as an empty collection rather than null, unlike the dummy stores above it.
        /// </summary>
        public static ObservableCollection<DealerTraderUserRightModel> DuplicateCheckMemory = new ObservableCollection<DealerTraderUserRightModel>();
        public static ConcurrentDictionary<long, AuctionOrderModel> AuctionDummyOrderDictionary = null;
        public static Dictionary<string, OrderTypeMessage> ReturnedOrderDictionaryFilter = new Dictionary<string, OrderTypeMessage>();
        #region Memory
        /// <summary>
        /// Orders here are keyed by string, while DummyOrderDictionary uses long keys.
        /// </summary>
        public static ConcurrentDictionary<string, OrderModel> OrderDictionary = null;
        public static ConcurrentDictionary<int, MainInstructionModel> InstructionDictionary = null;
        public static ConcurrentDictionary<string, OrderModel> OrderDictionaryBackupMemory = null;
        public static ConcurrentDictionary<string, AuctionOrderModel> AuctionOrderBackupMemory = null;
        public static ConcurrentDictionary<long, TradeBowModel> TradeDictionary = null;
        public static ConcurrentDictionary<int, string> ExecRestatementReasonMemory = null;
        public static int RemoveTradeIdListIndexNo = 0;
        public static INSTAuthenticationProcessor EInstituteParentInstructionProcessor = null;
        public static List<TradeInstructionDetails> TradeIdList = new List<TradeInstructionDetails>();
        public static int MemberTraderListForTradeRequestIndex = 0;
        public static int PositionKeyZALVITRO = 0;
        public static Dictionary<string, bool> IsInstTradeRegistrationList = new Dictionary<string, bool>();
        public static List<int> TradeRequestListBeforePersonalDLoad = new List<int>();
        public static List<int> AllDealerListForTrades = new List<int>();
        public static ConcurrentDictionary<int, List<int>> DealerListForTradeSend = new ConcurrentDictionary<int, List<int>>();
        public static string CurrentDate = string.Empty;
        public static string pastDate = string.Empty;
        public static List<string> lines = null;
        public static bool StateCACall = true;
        public static bool firsttime = true;

        public static bool isOddLotOrder = false;
        public static string OddLotAUDCode = string.Empty;
        public static string OddLotBuySell = string.Empty;
        public static int recordsUpdated = 0;
        public static bool IsParentInstructionDeleted = false;
        #endregion

        #region UserRights
        /// <summary>
        /// Every right below starts granted (true), so a right stays enabled until something sets
        /// its flag to false.
        /// </summary>
        public static bool DealerPasswordResetFlag = true;
        public static bool DealerAddUpdateDeleteFlag = true;
        public static bool BrokerEmpanelmentFlag = true;
        public static bool BrokerMappingFlag = true;
        public static bool ViewAllBrokersFlag = true;
        public static bool ParentInstruction_InstFileFlag = true;
        public static bool ParentInstructionFileUploadFlag = true;
        public static bool ViewParentSplitInstructionFlag = true;
        public static bool ViewParentSplitInstruction_InstructionReportFlag = true;
        public static bool ParentInstructionManualAddUpdateDeleteFlag = true;
        public static bool SplitInstructionManualAddUpdateDeleteFlag = true;
        public static bool FillInfoTradesViewFlag = true;
        public static bool InstructionRecallFlag = true;
        public static bool AutoRecallFlag = true;
        public static bool ViewBrokerwiseLimitDetailsFlag = true;
        public static bool InstructionLimitManagementFlag = true;
        public static bool ViewTransactionLogsFlag = true;
        #endregion

        public static long TradeCount = 0;
        #region PacketSendReceive
        static int slast_receive_time;
        /// <summary>
        /// 131072 bytes is 128 KiB, four times StateObject.BufferSize (32 * 1024 = 32768).
        /// </summary>
        static byte[] receiveBuff = new byte[131072];
        static int frn;

        #endregion PacketSendReceive

        #region Other Terminal
        public static ConcurrentDictionary<int, MainInstructionModel> DummyOrderOtherTerminalDictionary = null;
        public static ConcurrentDictionary<string, OTPositionModel> OtherTerminalPositionDictionary = null;
        public static ConcurrentDictionary<int, int> OTPositionUniqueKeyDictionary = null;
        public static ConcurrentDictionary<int, int> OrderSlicingInstituteTimeBasedIDDictionary = null;
        public static ConcurrentDictionary<int, int> OrderSlicingMessageTagTimeBasedIDDictionary = null;

        public static int CountOtherTerminalOrderPD = 0;
        #endregion

        /// <summary>
        /// The argument 5 is only the initial capacity; the dictionary grows past five entries as
        /// needed.
        /// </summary>
        public static Dictionary<int, byte[]> RequestDict = new Dictionary<int, byte[]>(5);
        #region Socket Communication CreateHost
        /// <summary>
        /// Running total of bytes read by ReceiveCallback; nothing here resets it.
        /// </summary>
        public static int receiveOffset;
        /// <summary>
        /// Queue&lt;T&gt; is not thread-safe, so ReceiveCallback enqueues under lock(msgQueue) from
        /// pool threads; any reader must take the same lock.
        /// </summary>
        public static Queue<byte[]> msgQueue = new Queue<byte[]>();
        public static Queue<byte[]> RequestQueue = new Queue<byte[]>();
        public static Queue<byte[]> ReplyQueue = new Queue<byte[]>();
        public static Queue<byte[]> UmsQueue = new Queue<byte[]>();
        /// <summary>
        /// Unlike the plain queues above it, ConcurrentQueue can be used from several threads
        /// without a lock.
        /// </summary>
        public static ConcurrentQueue<byte[]> UmsQueueConQueue = new ConcurrentQueue<byte[]>();
        public static int SendTradeFeedIndex = 0;
        public static int NoOfTradeFeedSent = 0;
        public static UInt32 MessageTag = 0;
        public static UInt32 AuctionMessageTag = 0;
        /// <summary>
        /// A DispatcherTimer binds to the Dispatcher of the thread that creates it, here whichever
        /// thread first touches MemoryManager, so Tick handlers run on that thread at Send
        /// priority.
        /// </summary>
        public static DispatcherTimer timer = new DispatcherTimer(DispatcherPriority.Send);
        public static Thread PdSendTradeThread = null;
        public static Thread SendKeepAliveInTradesThread = null;
        public static bool SendKeepAliveFlag = false;

        /// <summary>
        /// One instance per BeginReceive; a fresh one is made for each read so every pending read
        /// has its own 32768-byte buffer.
        /// </summary>
        public class StateObject
        {
            public const int BufferSize = 32 * 1024;

            public Socket workSocket = null;
            public byte[] buffer = new byte[BufferSize];
        }

        public static class AsynchronousClient
        {
            #region Fields

            /// <summary>
            /// StartClient replaces this value with the INI CommunicationIP entry before any
            /// connect.
            /// </summary>
            static string IP = "配直流";

            /// <summary>
            /// The file is looked up two directories above the working directory current at type
            /// initialization, e.g. "...\bin\Debug" resolves to "...\Bolt.ini"; the path is already
            /// full, so ToString gives it back as is.
            /// </summary>
            public static DirectoryInfo BoltINIPath =
                new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"..\..\Bolt.ini")));

            public static IniParser ParserBoltIni =
                new IniParser(BoltINIPath.ToString());

            static int port = 6001;

            // ManualResetEvent instances signal completion.
            static ManualResetEvent connectDone =
                new ManualResetEvent(false);

            /// <summary>
            /// Replaced by a new socket on each StartClient call; Send and Receive take the socket
            /// as an argument instead of reading this field.
            /// </summary>
            public static Socket sockXML;
            #endregion

            #region public
            /// <summary>
            /// Blocks the calling thread in WaitOne until the connect finishes. Each successful
            /// call adds another Tick subscription to the same timer, so a second call would make
            /// each tick run ProcessMessageQueue twice.
            /// </summary>
            public static void StartClient()
            {
                try
                {
                    Thread.Sleep(100);
                    // The port set in the field initializer is always replaced by the
                    // CommunicationPort entry of the Bolt.ini TCPCommunication section, and the
                    // address by its CommunicationIP entry. A missing or non-numeric entry throws,
                    // and the exception is only logged, so no socket is created.
                    port = Convert.ToInt32(ParserBoltIni.GetSetting("TCPCommunication", "CommunicationPort"));
                    IP = ParserBoltIni.GetSetting("TCPCommunication", "CommunicationIP");
                    // IPAddress.Parse accepts only a literal address, so a host name throws
                    // FormatException, which is caught and logged.
                    IPEndPoint remoteEP = new IPEndPoint((IPAddress.Parse(IP)), port);
                    // Create the TCP/IP socket.
                    sockXML = new Socket(AddressFamily.InterNetwork,
                        SocketType.Stream, ProtocolType.Tcp);
                    // Connect to the remote endpoint.
                    connectDone.Reset();
                    // The socket is passed as the async state so that ConnectCallback can call
                    // EndConnect on it.
                    sockXML.BeginConnect(remoteEP,
                        new AsyncCallback(ConnectCallback), sockXML);

                    // ConnectCallback sets this event on failure as well as success.
                    // The socket state is therefore checked before IsScocketConnected is set.
                    connectDone.WaitOne();
                    // A failed connect leaves the socket unconnected; returning here keeps
                    // IsScocketConnected unset and the timer stopped.
                    if (!sockXML.Connected)
                        return;
                    SocketConnection.GETInstance.IsScocketConnected = true;
                    // A 1 ms interval makes the timer tick as often as the dispatcher allows.
                    timer.Interval = new TimeSpan(0, 0, 0, 0, 1);
                    timer.Tick += new EventHandler(ProcessMessageQueue);
                    timer.Start();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                }
            }

            /// <summary>
            /// Runs on a pool thread. EndConnect throws on a refused or failed connect, so the
            /// catch also sets connectDone; without that, StartClient would wait forever.
            /// </summary>
            public static void ConnectCallback(IAsyncResult ar)
            {

                try
                {
                    Socket client = (Socket)ar.AsyncState;
                    client.EndConnect(ar);
                    connectDone.Set();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                    connectDone.Set();
                    Console.WriteLine(ex.ToString());
                }
            }

            // ManualResetEvent instances signal completion.  
            public static ManualResetEvent sendDone =
                new ManualResetEvent(false);

            /// <summary>
            /// Only starts the send and does not wait for it. On an unconnected socket nothing is
            /// sent and nothing is logged; a null socket or null data throws
            /// NullReferenceException, which is caught and logged.
            /// </summary>
            public static void Send(Socket sockXML, byte[] byteData)
            {
                try
                {
                    if (sockXML.Connected)
                    {
                        // Begin sending the data to the remote device.
                        sockXML.BeginSend(byteData, 0, byteData.Length, 0,
                            new AsyncCallback(SendCallback), sockXML);
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                }
            }

            /// <summary>
            /// EndSend rethrows any send error here, where it is logged; sendDone is set only when
            /// EndSend succeeds.
            /// </summary>
            private static void SendCallback(IAsyncResult ar)
            {
                try
                {
                    // Retrieve the socket from the state object.
                    Socket client = (Socket)ar.AsyncState;
                    // Complete sending the data to the remote device.
                    int bytesSent = client.EndSend(ar);
                    // Signal that all bytes have been sent.
                    sendDone.Set();
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                }
            }
            // ManualResetEvent instances signal completion.  
            public static ManualResetEvent receiveDone =
                new ManualResetEvent(false);

            /// <summary>
            /// StartClient does not call this, so reading begins only once something calls Receive
            /// on the connected socket; after that, each ReceiveCallback re-arms itself.
            /// </summary>
            public static void Receive(Socket sockXML)
            {
                try
                {
                    StateObject state = new StateObject();
                    state.workSocket = sockXML;
                    sockXML.BeginReceive(state.buffer, 0, StateObject.BufferSize, 0,
                        new AsyncCallback(ReceiveCallback), state);
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                }
            }
            #endregion End of Public

            #region private

            /// <summary>
            /// A positive count queues the data and starts the next read; zero means the peer
            /// closed the connection and ends the chain.
            /// </summary>
            private static void ReceiveCallback(IAsyncResult ar)
            {
                try
                {
                    // Retrieve the state object and the client socket 
                    // from the asynchronous state object.
                    StateObject state = (StateObject)ar.AsyncState;
                    Socket client = state.workSocket;
                    // Read data from the remote device.
                    int bytesRead = client.EndReceive(ar);
                    if (bytesRead > 0)
                    {
                        // Copies only the bytes read, e.g. 1200 bytes into a 1200-byte array, not
                        // the whole 32768-byte buffer. Chunks follow TCP read boundaries, so one
                        // chunk may hold part of a message or several messages.
                        byte[] buffer = new byte[bytesRead];

                        Array.Copy(state.buffer, 0, buffer, 0, bytesRead);
                        receiveOffset += bytesRead;
                        lock (msgQueue)
                        {
                            // Logs the read count and the copy length, which are always equal
                            // here.
                            if (LoggingOrder == "1")
                            {
                                StopwatchUtility.LogMessage(bytesRead.ToString() + ":" + buffer.Length.ToString());
                            }

                            msgQueue.Enqueue(buffer);
                        }

                        // Get the rest of the data.  
                        StateObject objStateObjct = new StateObject();
                        objStateObjct.workSocket = client;
                        client.BeginReceive(objStateObjct.buffer, 0, StateObject.BufferSize, 0,
                            new AsyncCallback(ReceiveCallback), objStateObjct);
                    }
                    else
                    {
                        // This branch starts no new read, so the receive chain ends here.
                        if (client != null && !IsSocketConnected(client))
                        {
                            // The session was taken by another login (WPF, in a method of its own;
                            // see CloseOnSessionTaken).
                            CloseOnSessionTaken();
                        }
                        else
                        {
                            if (client != null)
                            {
                                client.Close();
                            }
                        }
                        // All the data has been read from the
                        // client. 
                        receiveDone.Set();
                    }
                }
                catch (Exception ex)
                {
                    // An exception also ends the chain, because no further BeginReceive is started
                    // after it.
                    ExceptionUtility.LogError(ex, -1, "");
                    Console.WriteLine(ex.ToString());
                }
                finally
                {

                }
            }

            /// <summary>
            /// Tells the user that another login took the session, closes the front end and ends
            /// this process and the gateway host. Kept out of ReceiveCallback so that the screens' types
            /// it uses are loaded only on this path.
            /// </summary>
            private static void CloseOnSessionTaken()
            {
                // Normally reached from ReceiveCallback on a pool thread, so the else branch
                // usually runs and sets the login view-model flags from that thread.
                if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                {
                    LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
                    LoginScreenVM.GETInstanceLogin.CancelButtonIsEnabled = false;
                    // Dispatcher.Invoke waits for the modal box, so shutdown continues only after
                    // the user clicks OK.
                    System.Windows.Application.Current.Dispatcher.Invoke(new Func<MessageBoxResult>(() => MessageBox.Show(Application.Current.MainWindow, "Another user has login using your username/password.", "MWT", MessageBoxButton.OK, MessageBoxImage.Warning)));
                }
                else
                {
                    LoginScreenVM.GETInstanceLogin.LoginEnabilityOpp = false;
                    LoginScreenVM.GETInstanceLogin.CancelButtonIsEnabled = false;
                    System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() =>
                    {
                        // Inside this outer Invoke the code is already on the UI thread, so the
                        // inner Invoke runs the message box directly.
                        System.Windows.Application.Current.Dispatcher.Invoke(new Func<MessageBoxResult>(() => MessageBox.Show(Application.Current.MainWindow, "Another user has login using your username/password.", "MWT", MessageBoxButton.OK, MessageBoxImage.Warning)));
                    }));
                }
                // Runs the front end's close routine on the UI thread and waits for it before any
                // process is killed.
                System.Windows.Application.Current.Dispatcher.Invoke(new Action(() =>
                {
                    MainWindowVM.OnCloseApplicationActivity();
                }));
                string serviceName;
                // The gateway process to end depends on IsProxy: "HMEHost" when proxied, otherwise
                // "HMEServer".
                if (SocketConnection.GETInstance.IsProxy)
                    serviceName = "HMEHost";
                else
                    serviceName = "HMEServer";

                // If several processes share the name, only the first one found is killed.
                Process p = Process.GetProcessesByName(serviceName).FirstOrDefault();

                if (p != null)
                    p.Kill();

                // Ends this process immediately, so no code after this call runs.
                Process.GetCurrentProcess().Kill();
            }

            #endregion End of Private
        }
        #endregion


        /// <summary>
        /// Carries a message object together with a short message type.
        /// </summary>
        public delegate void CMWEventHandler(Object oMessage, short msgType);

        public delegate void NetPositionEventHandler(object oTrade);
    }
}
