using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using BroadcastMaster;
using SubscribeList;

namespace BroadcastReceiver
{
    /// <summary>
    /// What BroadcastListener.StartListener starts.
    /// </summary>
    public static class TaskType
    {
        /// <summary>The common port of all segments: an HTTP proxy or a direct connection (TCP).</summary>
        public const int CommonPort = 0;
        /// <summary>One segment's multicast group (UDP).</summary>
        public const int Multicast = 1;
        /// <summary>The back-office (BOW) link.</summary>
        public const int NSEEqtServer = 2;
    }

    /// <summary>
    /// Receives the exchange broadcast into 002's memories. Messages are the exchange's binary
    /// ones (big-endian; a compressed value is a 2-byte difference from a base, or 0x7fff and the
    /// whole value): a market picture (2020, 2026, 2035) updates the scrip's ScripDetails in
    /// BroadcastMasterMemory, marks it as come and queues it on SubscribeScripQueue when the scrip
    /// is subscribed; an index (2011, 2012) goes to objIndicesDict and IndicesTick. A segment's
    /// listener takes datagrams of its multicast group; the common one reads them from a TCP
    /// connection, each after its 4-byte length. The back-office link passes requests to the BOW
    /// DLL, whose replies wait in ResponseDataQueueBowToBolt.
    /// </summary>
    public class BroadcastListener
    {
        public static Queue<byte[]> ResponseDataQueueBowToBolt = new Queue<byte[]>();

        public event Action<IdicesDetailsMain> IndicesTick;

        private readonly string ip;
        private readonly int port;
        private readonly string interfaceIP;
        private readonly int memberId, dealerId, instType;
        private readonly int channel;
        // Further addresses of the common port, tried in slot order after the first.
        private readonly SortedDictionary<int, IPEndPoint> commonPorts = new SortedDictionary<int, IPEndPoint>();
        private int segment;

        /// <summary>
        /// A segment's multicast group, joined on the interface of that address.
        /// </summary>
        public BroadcastListener(string ip, int port, string interfaceIP)
        {
            this.ip = ip;
            this.port = port;
            this.interfaceIP = interfaceIP;
        }

        /// <summary>
        /// The common port of all segments, which the connection opens for the member and dealer
        /// and the segments of the instrument type.
        /// </summary>
        public BroadcastListener(string ip, int port, string interfaceIP, int mode, int memberId, int dealerId, int instType)
            : this(ip, port, interfaceIP)
        {
            this.memberId = memberId;
            this.dealerId = dealerId;
            this.instType = instType;
        }

        /// <summary>
        /// The back-office link on a channel of the BOW DLL.
        /// </summary>
        public BroadcastListener(int channel)
        {
            this.channel = channel;
        }

        /// <summary>
        /// Adds an address of the common port under a slot.
        /// </summary>
        public void SetSocketMode(int mode, char connectionType, short primaryOrSecondary, string ip, int port, string interfaceIP, int slot)
        {
            commonPorts[slot] = new IPEndPoint(IPAddress.Parse(ip), port);
        }

        /// <summary>
        /// Starts a TaskType for a segment (0 equity, 1 derivative, 2 currency, 4 commodity, 5 EGR;
        /// the common port takes a mask of them) on a thread of its own.
        /// </summary>
        public void StartListener(int task, int segment)
        {
            this.segment = segment;
            if (task == TaskType.NSEEqtServer)
                NseEqtListener.BowLink.Start(channel, InsertReply);
            else
                new Thread(task == TaskType.Multicast ? (ThreadStart)ReceiveMulticast : ReceiveCommonPort) { IsBackground = true, Name = "BroadcastListener " + ip + ":" + port }.Start();
        }

        /// <summary>
        /// Sends a back-office request through the BOW DLL; its reply comes as replyType.
        /// </summary>
        public int SendToDLL(object request, int requestType, int replyType)
        {
            return NseEqtListener.BowLink.Send(request, requestType, replyType);
        }

        /// <summary>
        /// Queues data for the front end with the back-office replies.
        /// </summary>
        public static void InsertDataInQueue(string data)
        {
            InsertReply(Encoding.ASCII.GetBytes(data ?? string.Empty));
        }

        private static void InsertReply(byte[] reply)
        {
            lock (ResponseDataQueueBowToBolt)
                ResponseDataQueueBowToBolt.Enqueue(reply);
        }

        private void ReceiveMulticast()
        {
            try
            {
                using (UdpClient client = new UdpClient())
                {
                    client.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                    client.Client.Bind(new IPEndPoint(IPAddress.Any, port));
                    IPAddress group = IPAddress.Parse(ip);
                    IPAddress local;
                    if ((group.GetAddressBytes()[0] & 0xf0) == 0xe0)
                        client.JoinMulticastGroup(group, IPAddress.TryParse(interfaceIP, out local) ? local : IPAddress.Any);
                    IPEndPoint sender = null;
                    while (true)
                        Decode(client.Receive(ref sender));
                }
            }
            catch (ThreadAbortException)
            {
                // The program is ending.
            }
            catch (Exception ex)
            {
                ExceptionUtility1.LogError(ex, port, "BroadcastListener.ReceiveMulticast");
            }
        }

        private void ReceiveCommonPort()
        {
            foreach (IPEndPoint address in new[] { new IPEndPoint(IPAddress.Parse(ip), port) }.Concat(commonPorts.Values))
            {
                try
                {
                    using (TcpClient client = new TcpClient())
                    {
                        client.Connect(address);
                        NetworkStream stream = client.GetStream();
                        byte[] open = new byte[12];
                        PutInt32(open, 0, memberId);
                        PutInt32(open, 4, dealerId);
                        PutInt32(open, 8, instType);
                        stream.Write(open, 0, open.Length);
                        while (true)
                            Decode(ReadExactly(stream, Int32(ReadExactly(stream, 4), 0)));
                    }
                }
                catch (ThreadAbortException)
                {
                    // The program is ending.
                }
                catch (Exception ex)
                {
                    ExceptionUtility1.LogError(ex, address.Port, "BroadcastListener.ReceiveCommonPort");
                }
            }
        }

        private static byte[] ReadExactly(NetworkStream stream, int count)
        {
            byte[] buffer = new byte[count];
            for (int read = 0; read < count; )
            {
                int got = stream.Read(buffer, read, count - read);
                if (got == 0)
                    throw new SocketException((int)SocketError.ConnectionReset);
                read += got;
            }
            return buffer;
        }

        /// <summary>
        /// One broadcast message: the header (code, reserved, time at 14..21, session at 24, the
        /// number of records at 26), then its records.
        /// </summary>
        private void Decode(byte[] message)
        {
            try
            {
                string time = string.Format("{0:00}:{1:00}:{2:00}", Int16(message, 14), Int16(message, 16), Int16(message, 18));
                int records = Int16(message, 26), at = 28;
                switch (Int32(message, 0))
                {
                    case 2020:
                    case 2026:
                    case 2035:
                        for (int record = 0; record < records; record++)
                            MarketPicture(message, ref at, time);
                        break;
                    case 2011:
                    case 2012:
                        for (int record = 0; record < records; record++, at += 40)
                        {
                            IdicesDetailsMain index = new IdicesDetailsMain
                            {
                                IndexCode = Int32(message, at),
                                IndexHigh = Int32(message, at + 4),
                                IndexLow = Int32(message, at + 8),
                                IndexOpen = Int32(message, at + 12),
                                PreviousIndexClose = Int32(message, at + 16),
                                IndexValue = Int32(message, at + 20),
                                IndexId = Encoding.ASCII.GetString(message, at + 24, 7).Trim('\0', ' '),
                                Session = Int16(message, 24),
                                Hour = Int16(message, 14),
                                Minute = Int16(message, 16),
                                Second = Int16(message, 18),
                                Millisecond = Int16(message, 20),
                            };
                            BroadcastMasterMemory.objIndicesDict[index.IndexCode] = index;
                            IndicesTick?.Invoke(index);
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility1.LogError(ex, port, "BroadcastListener.Decode");
            }
        }

        /// <summary>
        /// One instrument record: its fixed part of 76 bytes, then the compressed rates and
        /// quantities against the last trade's rate and quantity, then the buy and the sell depth.
        /// </summary>
        private void MarketPicture(byte[] message, ref int at, string time)
        {
            ScripDetails scrip = BroadcastMasterMemory.objScripDetailsConDict.GetOrAdd(Int32(message, at), code => new ScripDetails { ScripCode_l = code });
            scrip.Segment = segment;
            scrip.NoOfTrades_l = Int32(message, at + 4);
            scrip.TradedVolume_l = Int64(message, at + 8);
            scrip.TradedValue_l = Int64(message, at + 16);
            scrip.MarketType_s = Int16(message, at + 28);
            scrip.SessionNo_s = Int16(message, at + 30);
            scrip.LTP_HH_s = message[at + 32];
            scrip.LTP_MM_s = message[at + 33];
            scrip.LTP_SS_s = message[at + 34];
            scrip.CloseRate_l = Int32(message, at + 60);
            scrip.LastTradeQty_l = Int64(message, at + 64);
            scrip.LastTradeRate_l = Int32(message, at + 72);
            at += 76;
            int rate = scrip.LastTradeRate_l;
            long quantity = scrip.LastTradeQty_l;
            scrip.OpenRate_l = (int)Compressed(message, ref at, rate, 4);
            scrip.PrevClosePrice_l = (int)Compressed(message, ref at, rate, 4);
            scrip.HighRate_l = (int)Compressed(message, ref at, rate, 4);
            scrip.LowRate_l = (int)Compressed(message, ref at, rate, 4);
            Compressed(message, ref at, rate, 4);
            scrip.IndicativeEqPrice_l = (int)Compressed(message, ref at, rate, 4);
            scrip.IndicativeEqQuantity_l = Compressed(message, ref at, quantity, 8);
            scrip.TotBuyQty_l = Compressed(message, ref at, quantity, 8);
            scrip.TotSellQty_l = Compressed(message, ref at, quantity, 8);
            scrip.LowerCktLmt_l = (int)Compressed(message, ref at, rate, 4);
            scrip.UpperCktLmt_l = (int)Compressed(message, ref at, rate, 4);
            scrip.WtAvgRate_l = (int)Compressed(message, ref at, rate, 4);
            Depth(message, ref at, scrip, true, rate, quantity);
            Depth(message, ref at, scrip, false, rate, quantity);
            scrip.LastUpdTime = time;
            scrip.HasBroadcastCome = true;
            if (SubscribeScripMemory.objMasterSubscribeScrip.ContainsKey(scrip.ScripCode_l))
                SubscribeScripMemory.SubscribeScripQueue.Enqueue(scrip);
        }

        /// <summary>
        /// Up to five levels of a side, the first against the last trade, each later one against the
        /// level before; a rate of 32766 (buy) or -32766 (sell) ends the side. Levels not sent are
        /// emptied.
        /// </summary>
        private static void Depth(byte[] message, ref int at, ScripDetails scrip, bool buy, long rate, long quantity)
        {
            long orders = quantity, filler1 = quantity, filler2 = quantity;
            bool ended = false;
            for (int level = 0; level < scrip.Det.Length; level++)
            {
                BestFive best = scrip.Det[level] ?? (scrip.Det[level] = new BestFive());
                if (!ended)
                {
                    rate = Compressed(message, ref at, rate, 4);
                    ended = rate == (buy ? 32766 : -32766);
                }
                if (ended)
                {
                    rate = quantity = orders = 0;
                }
                else
                {
                    quantity = Compressed(message, ref at, quantity, 8);
                    orders = Compressed(message, ref at, orders, 4);
                    filler1 = Compressed(message, ref at, filler1, 8);
                    filler2 = Compressed(message, ref at, filler2, 4);
                }
                if (buy)
                {
                    best.BuyRate_l = rate;
                    best.BuyQty_l = quantity;
                    best.NoOfBidBuy_l = orders;
                }
                else
                {
                    best.SellRate_l = rate;
                    best.SellQty_l = quantity;
                    best.NoOfBidSell_l = orders;
                }
            }
        }

        private static long Compressed(byte[] message, ref int at, long baseValue, int width)
        {
            short difference = Int16(message, at);
            at += 2;
            if (difference == 0x7fff)
            {
                long value = width == 8 ? Int64(message, at) : Int32(message, at);
                at += width;
                return value;
            }
            if (difference == 0x7ffe || difference == -0x7ffe)
                return difference;
            return baseValue + difference;
        }

        private static short Int16(byte[] message, int at)
        {
            return (short)(message[at] << 8 | message[at + 1]);
        }

        private static int Int32(byte[] message, int at)
        {
            return message[at] << 24 | message[at + 1] << 16 | message[at + 2] << 8 | message[at + 3];
        }

        private static long Int64(byte[] message, int at)
        {
            return (long)Int32(message, at) << 32 | (uint)Int32(message, at + 4);
        }

        private static void PutInt32(byte[] message, int at, int value)
        {
            for (int index = 0; index < 4; index++)
                message[at + index] = (byte)(value >> (24 - 8 * index));
        }
    }
}
