/*
 * Holds the front end's shared static state: position dictionaries, trade and message queues,
 * running totals, and callback delegates that other code assigns and these methods invoke. On the
 * network side, ProcessMessageQueue takes raw chunks off msgQueue in arrival order and passes each
 * to ProcessRecdBuffer. ProcessRecdBuffer rebuilds length-prefixed replies across calls using the
 * static replyBuffer, replyBytesReceived and replyBytesOwed fields. On an institute terminal it
 * decrypts marked replies, then puts whole packets on ReplyQueue. InvokeAD2TR and
 * InvokeAD2TRAuction pass trades on to whichever delegates are subscribed, and InvokeAD2TR also
 * feeds the optional trade feed.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Threading;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.CorporateAction;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.Model.OTP;
using CommonFrontEnd.Common;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.ViewModel;
using System.Windows;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Auction;
using RecordSplitter;
using System.Windows.Controls;
using MultiLegMW;

namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using InstituteDataProcessor = MarketWatch.Shared.SessionData;
    public static partial class MemoryManager
    {
        //Memory To store NetPosition for All Scrips Sending Terminal from broker
        public static ConcurrentDictionary<string, object> NetPositionAllScripDict;
        //Memory To store NetPosition for CW C Trades
        public static ConcurrentDictionary<string, object> NetPositionCWDict;
        
        internal static ConcurrentDictionary<string, Type> TypeCache = new ConcurrentDictionary<string, Type>();
        internal static ConcurrentDictionary<long, Tuple<PropertyInfo[], PropertyInfo[], PropertyInfo[], Dictionary<string, PropertyInfo[]>, 
                                                           Dictionary<string, PropertyInfo[]>, Dictionary<string, PropertyInfo[]>>> PropertyInfoCache = new ConcurrentDictionary<long, Tuple<PropertyInfo[], PropertyInfo[], PropertyInfo[], Dictionary<string, PropertyInfo[]>, 
                                                                                                                                                                                   Dictionary<string, PropertyInfo[]>, Dictionary<string, PropertyInfo[]>>>();

        //Memory to store NetPostion for all Scrips for DEMO Terminal
        public static ConcurrentDictionary<string, object> NetPositionSWDemoDict;
        public static ConcurrentDictionary<string, object> NetPositionSWDetailsDemoDict;
        public static ConcurrentDictionary<string, object> NetPositionCWDemoDict;
        public static ConcurrentDictionary<string, object> NetPositionCWDetailsDemoDict;
        public static ConcurrentDictionary<string, List<object>> OnlineTradesParkMemory;

        public static int DealerCountRecords = 0;
        public static int TraderCountRecords = 0;
        public static int ParentCountRecords = 0;
        public static int SplitCountRecords = 0;
        public static int BrokerEmpanelCountRecords = 0;
        public static int INSTSettings = 0;

        public static Queue<Object> OnlineTradeQueue;
        public static HashSet<string> OnlineTradesKeySet;

        public static System.Collections.Concurrent.ConcurrentQueue<CommonMessagingWindowModel> CMWMessageBag;
        public static ConcurrentDictionary<int, bool> RequestReplyMappingDict;
        public static ConcurrentDictionary<long, long> MessageTagResponseMappingDict;
        public static ConcurrentQueue<byte[]> UMSMemoryConDict;
        public static ConcurrentDictionary<long, object> TradeMemoryConDict;
        public static ConcurrentDictionary<long, ScripWisePositionModel> ScripNetPosConDict;
        public static ConcurrentDictionary<string, ScripWiseDetailPositionModel> ScripDetNetPosConDict;
        public static ConcurrentDictionary<string, ClientWisePositionModel> ClientNetPosConDict;
        public static ConcurrentDictionary<string, ClientWisePositionModel> ClientDetNetPosConDict;
        public static ConcurrentDictionary<string, CWSWDetailPositionModel> ClientScripDetNetPosConDict;

        public static OTPositionModel DummyOtherTerminalPositionDictionary;
        public static MainInstructionModel DummySplitAllocationDictionary;
        public static ParentInstructionModel DummyParentAllocationDictionary;
        
        public static int EndOfDownloadCount;

        public static Action<TradeUMS> AD2TRDataUpdation;
        public static Action<Auction_Trade_Model> AD2TRDataUpdationAuction;

        public static Action<TradeUMS> SendTradeFeedUpdation;
        public static Action<TradeUMS> OnlineTradeUpdate;

        public static ConcurrentBag<object> UnProcessedTradeMemoryConDict;

        public static Action<DateTime> UpdateDigitalClock { get; set; }

        public static Dictionary<string, CorporateActionModel> objCorpActZALVITRO;
        public static Dictionary<long, string> CorpActForOE;
        public static DateTime CDate;
        internal static bool isInitialized = false;
        public static uint MemTrdFileName;

        public static Action<ChangePasswordReply> ChangePassordResAction = null;
        public static Action<ChangePasswordReply> TradePasswordResetAction = null;

        public static Action<LogonReply> OnLogonReplyReceived = null;

        public static Action<AdminOTPModelReply> AdminOTPModelAction;
        public static Action<AdminOTPSubmitReplyModel> OTPAdminReplyAction = null;
        public static Action<OTPVerificationModelReply> OTPVerificationReplyAction = null;
        public static Action<OTPVerificationModel> oOTPUMS;
        public static int StaticSlot;
        public static ConcurrentQueue<RecordHelper> OrderQueue;

        public static int CountTrade = 0;
        public static double TotalGrossBuyVal;
        public static double TotalGrossSellVal;
        public static double TotalNetVal;
        public static double TotalGrossVal;
        public static long NetRealPL;
        public static long NetUnRealPL;
        public static long NetPL;
        public static bool onlineSendFeed = false;
        public static long TotalNetRealPL;
        public static long TotalNetUnRealPL;
        public static long TotalNetPL;
        public static long LastParentPendQty = 0;
        public static long LastParentQty = 0;

        public static int BrokerMasterUploadStatus = -1;

        public static Action<string, string> InvokeWindowOnScripCodeSelection;
        public static Action<string, string> InvokeWindowINSTOnScripCodeSelection;

        public static bool LoadNPProgressBar = false;

        public delegate void UpdateDataGridEventHandler(TradeUMS tradeUMS);
        public static event UpdateDataGridEventHandler OnTradeUMSRecieved;

        public static Action<object> OnLogonResponseForMainScreen;

        public static Action<GroupWiseLimitsModel> OnGroupwiseLimitReceive;

        private static SplitterFactory splitterFactory;


        private static ResponseProcessor responseProcessor;
        public static Object ParentInfoList { get; private set; }

        private static OrderPerResponseProcessor orderPerResponseProcessor;
        public const int RequestReplyQueueSize = 50;
        private static bool isConnected;
        /// <summary>
        /// MaxBufferSize caps a whole reassembled reply, header included, so ProcessRecdBuffer
        /// rejects any declared body length above 131072 - 8 = 131064 bytes.
        /// </summary>
        private const int BufferSize = 32768;
        private const int MaxBufferSize = 131072;

        // The reply being reassembled across reads (ProcessRecdBuffer): its bytes, how many have
        // arrived, and how many are still owed.
        private static byte[] replyBuffer = new byte[MaxBufferSize];
        /// <summary>
        /// Zero means the next byte starts a new header, 1 to 7 means the 8-byte header is
        /// incomplete, and 8 or more means the header is in and body bytes are being gathered;
        /// ProcessRecdBuffer picks its branch from this.
        /// </summary>
        private static int replyBytesReceived;
        /// <summary>
        /// While replyBytesReceived is below 8 this counts missing header bytes, and after that it
        /// counts missing body bytes; a nonzero value at the start of a call stops replyBuffer from
        /// being replaced.
        /// </summary>
        private static int replyBytesOwed;

        private static BowProcessor bowProcessor;

        /// <summary>
        /// Assigns a new empty collection to each order-related field, so earlier entries are
        /// dropped, and any code still holding a reference to an old collection keeps seeing that
        /// old instance rather than the new one.
        /// </summary>
        public static void CreateOrderMemory()
        {
            DummyOrderDictionary = new ConcurrentDictionary<long, OrderModel>();
            DummyDealerTraderMemory = new ConcurrentDictionary<int, DealerTraderModel>();
            DummyOrderOtherTerminalDictionary = new ConcurrentDictionary<int, MainInstructionModel>();
            OTPositionUniqueKeyDictionary = new ConcurrentDictionary<int, int>();
            OrderSlicingInstituteTimeBasedIDDictionary = new ConcurrentDictionary<int, int>();
            OrderSlicingMessageTagTimeBasedIDDictionary = new ConcurrentDictionary<int, int>();

            TimeBasedSliceOrderDictionary = new ObservableCollection<OrderModel>();
            AuctionDummyOrderDictionary = new ConcurrentDictionary<long, AuctionOrderModel>();
            OrderDictionary = new ConcurrentDictionary<string, OrderModel>();
            InstructionDictionary = new ConcurrentDictionary<int, MainInstructionModel>();
            OrderDictionaryBackupMemory = new ConcurrentDictionary<string, OrderModel>();
            AuctionOrderBackupMemory = new ConcurrentDictionary<string, AuctionOrderModel>();
            ExecRestatementReasonMemory = new ConcurrentDictionary<int, string>();
        }
        
        /// <summary>
        /// Uses the usual Poll idiom. With a 1000-microsecond wait in read mode, Poll is true when
        /// data is waiting or the peer has closed, so a true poll with no bytes available is read
        /// as a closed connection. A poll that times out, or one with pending data, counts as
        /// connected.
        /// </summary>
        private static bool IsSocketConnected(Socket socket)
        {
            bool part1 = socket.Poll(1000, SelectMode.SelectRead);
            bool part2 = (socket.Available == 0);
            if (part1 && part2)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Handles at most 100 chunks per call and returns as soon as msgQueue is empty, so a
        /// single call stays bounded while producers keep adding. The count is checked outside the
        /// lock. Both the dequeue and the processing take the msgQueue lock, so anything enqueuing
        /// under that lock waits while a chunk is handled. Chunks must be handled in arrival order
        /// because ProcessRecdBuffer carries partial replies from one call to the next.
        /// </summary>
        private static void ProcessMessageQueue(Object sender, EventArgs e)
        {            
            byte[] Packet;
            for (int i = 0; i < 100; i ++)
            {
                if (msgQueue.Count > 0)
                {
                    lock (msgQueue)
                        Packet = msgQueue.Dequeue();
                    // Null entries are skipped without touching the reassembly state.
                    if (Packet != null)
                    {
                        lock (msgQueue)
                        {
                            ProcessRecdBuffer(Packet);
                        }
                    }
                }
                else
                {
                    return;
                }
            }
        }

        /// <summary>
        /// Rebuilds replies from stream chunks of any size. Each reply is an 8-byte header whose
        /// Int32 at offset 4 gives the body length, followed by that many body bytes. A partial
        /// reply survives between calls in the static reply fields, so the chunks of one stream
        /// must arrive here in order. Each finished reply is copied into its own array, decrypted
        /// when needed, and queued on ReplyQueue.
        /// </summary>
        public static void ProcessRecdBuffer(byte[] data)
        {
            byte[] Data = data;
            int DataLen = data.Length;
            // nIndex is the read position in data and nBytesAvilable is what is left after it;
            // every copy below advances one and shrinks the other by the same amount.
            int nIndex = 0;
            int nBytesAvilable = 0;
            int nMsgLen = 0;
            int nInstMsgType = 0;

            #region Process NetWork Message queue
            nBytesAvilable = DataLen;
            try
            {
                // A fresh buffer is taken only when nothing is owed; while bytes are owed, the
                // partial reply already in replyBuffer has to be kept.
                if (replyBytesOwed == 0)
                    replyBuffer = new byte[MaxBufferSize];
                while (nBytesAvilable > 0)
                {
                    // Header branch, taken while fewer than 8 header bytes are stored. Once the
                    // header is complete it checks the declared length, and if the whole body is
                    // in this chunk it lets the loop come round to the body branch with nMsgLen
                    // set.
                    if (replyBytesReceived == 0 || replyBytesReceived < 8)
                    {
                        #region GETTING LENGTH OF TRADE
                        // Resumes a header split by the previous chunk; here replyBytesOwed counts
                        // the missing header bytes, for example 5 received and 3 owed.
                        if (replyBytesReceived > 0)
                        {
                            if (!(nBytesAvilable < replyBytesOwed))
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, replyBytesOwed);
                                replyBytesReceived += replyBytesOwed;
                                nBytesAvilable -= replyBytesOwed;
                                nIndex += replyBytesOwed;
                                replyBytesOwed = 0;
                                nMsgLen = BitConverter.ToInt32(replyBuffer, 4);
                            }
                            else
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, nBytesAvilable);
                                replyBytesReceived += nBytesAvilable;
                                replyBytesOwed -= nBytesAvilable;
                                nIndex += nBytesAvilable;
                                nBytesAvilable = 0;
                                break;
                            }
                        }
                        else if (replyBytesReceived == 0)
                        {
                            // Fresh header: with at least 8 bytes it takes the whole header,
                            // otherwise it stores what there is and owes the rest, so 5 bytes
                            // leave replyBytesOwed = 3 for the next call.
                            if (!(nBytesAvilable < 8))
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, 8);
                                replyBytesReceived += 8;
                                nIndex += 8;
                                nBytesAvilable -= 8;
                                nMsgLen = BitConverter.ToInt32(replyBuffer, 4);
                            }
                            else
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, nBytesAvilable);
                                replyBytesReceived += nBytesAvilable;
                                nIndex += nBytesAvilable;
                                replyBytesOwed = 8 - nBytesAvilable;
                                nBytesAvilable = 0;
                                break;
                            }
                        }

                        nMsgLen = BitConverter.ToInt32(replyBuffer, 4);
                        // A negative length, or one that would not fit in replyBuffer after the
                        // header, resets the reassembly state, is logged, and leaves the rest of
                        // this chunk unread.
                        if (nMsgLen < 0 || nMsgLen > MaxBufferSize - 8)
                        {
                            replyBytesReceived = 0;
                            replyBytesOwed = 0;
                            ExceptionUtility.LogError(new InvalidOperationException("Reply length out of range: " + nMsgLen.ToString()));
                            break;
                        }
                        // The body is not all here, so the code stores what there is and owes the
                        // remainder. Example: a 20-byte chunk declaring 30 copies 12 body bytes,
                        // leaving replyBytesReceived = 20 and replyBytesOwed = 18.
                        if (nBytesAvilable < nMsgLen)
                        {
                            Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, nBytesAvilable);
                            nIndex += nBytesAvilable;
                            replyBytesReceived += nBytesAvilable;
                            replyBytesOwed = nMsgLen - nBytesAvilable;
                            nBytesAvilable = 0;
                            break;
                        }
                        #endregion GETTING LENGTH OF TRADE
                    }
                    else
                    {
                        #region Processing Recvd Buffer
                        int Totmslen = 0;
                        // Continues a body begun in an earlier call. nMsgLen is read again from
                        // the stored header because the local from that call is gone. Continuing
                        // the example, a 25-byte chunk supplies the 18 owed bytes and completes a
                        // 38-byte reply, and its remaining 7 bytes start the next header.
                        if (replyBytesOwed > 0)
                        {
                            if (!(nBytesAvilable < replyBytesOwed))
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, replyBytesOwed);
                                nIndex += replyBytesOwed;
                                replyBytesReceived += replyBytesOwed;
                                nBytesAvilable -= replyBytesOwed;
                                replyBytesOwed = 0;
                                nMsgLen = BitConverter.ToInt32(replyBuffer, 4);
                            }
                            else
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, nBytesAvilable);
                                nIndex += nBytesAvilable;
                                replyBytesReceived += nBytesAvilable;
                                replyBytesOwed -= nBytesAvilable;
                                nBytesAvilable = 0;
                                break;
                            }
                        }
                        else
                        {
                            // The body is fully present in the same chunk that completed its
                            // header, and nMsgLen was set in the header branch of this call.
                            if (!(nBytesAvilable < nMsgLen))
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, nMsgLen);
                                nIndex += nMsgLen;
                                replyBytesReceived += nMsgLen;
                                nBytesAvilable -= nMsgLen;

                            }
                            else
                            {
                                Array.Copy(Data, nIndex, replyBuffer, replyBytesReceived, nBytesAvilable);
                                nIndex += nBytesAvilable;
                                replyBytesReceived += nBytesAvilable;
                                replyBytesOwed -= nBytesAvilable;
                                nBytesAvilable = 0;
                                break;
                            }
                        }
                        // Resetting the count lets the next pass start a new header at offset 0 of
                        // the same replyBuffer; replyBytesOwed is already zero on each path that
                        // reaches here.
                        replyBytesReceived = 0;
                        // The packet is header plus body, copied out so replyBuffer can be reused
                        // for the next reply.
                        byte[] Packet = new byte[nMsgLen + 8];
                        Array.Copy(replyBuffer, Packet, nMsgLen + 8);
                        if (InstituteDataProcessor.GETInstance.IsInstTerminal)
                        {
                            #region Decrypting and Logging Response
                            // On an institute terminal, a packet whose first Int16 is -1 is logged
                            // as received and then replaced by its decrypted payload. The Int32 at
                            // offset 4 is taken as the total, the first 12 bytes after the header
                            // are skipped, and Len = total - 12 bytes from offset 20 go to
                            // Decrypt. Packets with any other leading value pass through
                            // unchanged.
                            short Compress = BitConverter.ToInt16(Packet, 0);
                            if (Compress == -1)
                            {
                                InstLogging(Packet, ReplyType.Rec);

                                Totmslen = BitConverter.ToInt32(Packet, 4);
                                int m_nIdx = 12;
                                int Len = Totmslen - m_nIdx;
                                #region Decrypting Reply
                                byte[] Data2 = new byte[Len];
                                Array.Copy(Packet, m_nIdx + 8, Data2, 0, Len);

                                Packet = new byte[Len];
                                Packet = CryptoMessageClass.Decrypt(Data2);
                                #endregion Decrypting Reply
                            }
                            #endregion Decrypting and Logging Response
                        }
                        else
                        {
                            #region Logging Institute Response
                            // On other terminals, replies whose UInt32 at offset 8 lies between
                            // 4000 and 4099 are logged with a 4-byte count of their own length
                            // prepended; the queued packet itself is not changed.
                            UInt32 RequestType = BitConverter.ToUInt32(Packet, 8);
                            if (RequestType >= 4000 && RequestType <= 4099)
                            {
                                List<byte> fullByte = new List<byte>();
                                fullByte.AddRange(Packet);
                                fullByte.InsertRange(0, BitConverter.GetBytes(fullByte.Count));
                                InstLogging(fullByte.ToArray(), ReplyType.Rec);
                            }
                            #endregion Logging
                        }

                        // Offsets 0 and 8 are read from the packet as it now stands, which on an
                        // institute terminal may be the decrypted payload rather than the received
                        // frame.
                        short InstMsgCode = BitConverter.ToInt16(Packet, 0);
                        nInstMsgType = BitConverter.ToInt32(Packet, 8);
                        if (InstMsgCode == (int)IsCompress.NotCompressed)
                        {
                            // An uncompressed reply of type S_PORTFOLIO_RESP is dropped here;
                            // every other reply, compressed or not, goes to ReplyQueue under its
                            // lock.
                            if (!(new int[] { (int)CommonFrontEnd.MessageTypes.S_PORTFOLIO_RESP })
                                    .Any(x => x == nInstMsgType))
                            {
                                lock (ReplyQueue)
                                {
                                    ReplyQueue.Enqueue(Packet);
                                    // The enqueue trace is written only when LoggingOrder equals
                                    // the name of the Debug log level.
                                    if (LoggingOrder == LogLevel.Debug.ToString())
                                    {
                                        Global.StopwatchUtility.LogMessage(nInstMsgType.ToString() + ": Reply enQ: Len: " + Packet.Length.ToString());
                                    }
                                }
                            }
                        }
                        else
                        {
                            lock (ReplyQueue)
                            {
                                ReplyQueue.Enqueue(Packet);
                                if (LoggingOrder == LogLevel.Debug.ToString())
                                {
                                    Global.StopwatchUtility.LogMessage(nInstMsgType.ToString() + ": Reply enQ: Len: " + Packet.Length.ToString());
                                }
                            }
                        }
                        #endregion              
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception is logged and swallowed, and the reassembly fields keep the values
                // they held when it was thrown, so the next call carries on from them.
                ExceptionUtility.LogError(ex);
            }
            #endregion
        }

        /// <summary>
        /// Passes a trade to AD2TRDataUpdation and, while onlineSendFeed is set, also to
        /// SendTradeFeedUpdation, counting each forwarded trade in SendTradeFeedIndex. A null
        /// trade, or no subscriber on AD2TRDataUpdation, means nothing is called, and the feed is
        /// skipped as well.
        /// </summary>
        public static void InvokeAD2TR(TradeUMS oTradeUMS)
        {
            if (oTradeUMS != null)
            {
                if (MemoryManager.AD2TRDataUpdation != null)
                {
                    AD2TRDataUpdation(oTradeUMS);
                    if (onlineSendFeed == true)
                    {
                        if (onlineSendFeed)
                        {
                            // Derivative, Currency and Commodity trades are forwarded only when
                            // the matching flag in the trade feed settings is checked; a trade
                            // with any other Segment value is always forwarded.
                            if (Enumerations.Segment.Derivative.ToString() == oTradeUMS.Segment)
                            {
                                if (CommonFrontEnd.ViewModel.Trade.TradeFeedSettingsVM.GetInstance.derivativeChecked)
                                {
                                    SendTradeFeedUpdation(oTradeUMS);
                                    SendTradeFeedIndex++;
                                }
                            }
                            else if (Enumerations.Segment.Currency.ToString() == oTradeUMS.Segment)
                            {
                                if (CommonFrontEnd.ViewModel.Trade.TradeFeedSettingsVM.GetInstance.currencyChecked)
                                {
                                    SendTradeFeedUpdation(oTradeUMS);
                                    SendTradeFeedIndex++;
                                }
                            }
                            else if (Enumerations.Segment.Commodity.ToString() == oTradeUMS.Segment)
                            {
                                if (CommonFrontEnd.ViewModel.Trade.TradeFeedSettingsVM.GetInstance.commodityChecked)
                                {
                                    SendTradeFeedUpdation(oTradeUMS);
                                    SendTradeFeedIndex++;
                                }
                            }
                            else
                            {
                                SendTradeFeedUpdation(oTradeUMS);
                                SendTradeFeedIndex++;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Auction trades go only to AD2TRDataUpdationAuction, if it has a subscriber, and are
        /// never sent to the trade feed.
        /// </summary>
        public static void InvokeAD2TRAuction(Auction_Trade_Model oAuctionTradeModel)
        {
            if (oAuctionTradeModel != null)
            {
                if (AD2TRDataUpdationAuction != null)
                {
                    AD2TRDataUpdationAuction(oAuctionTradeModel);
                }
            }
        }
    }
}
