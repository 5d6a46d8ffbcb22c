// Stand-in for the exchange's multicast broadcast feed, which can't be had: it sends market
// picture, time and index messages to a multicast group in the binary layout that the feed
// decoders of 003-006 read (big-endian fields, prices compressed as the escape form 0x7fff
// followed by the full value), from values given on the command line or in a small file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace MulticastFeed
{
    /// <summary>
    /// MulticastFeed group port interfaceIP [-every ms] message-or-file ...
    /// A message is one line of fields separated by blanks; a file holds one message a line
    /// (blank lines and lines starting with # are skipped):
    ///   TIME hh mm ss ms
    ///   MP token ltp ltq volume close open high low [bidqty bidprice bidorders askqty askprice askorders]
    ///   INDEX code value high low open close name
    /// Prices are raw integers (paise: 10150 is 101.50). With -every the messages are sent again
    /// every ms milliseconds until the program is stopped.
    /// </summary>
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length < 4)
            {
                Console.Error.WriteLine("usage: MulticastFeed group port interfaceIP [-every ms] message-or-file ...");
                return 1;
            }
            int intEvery = 0, intFirst = 3;
            if (args[3] == "-every")
            {
                intEvery = int.Parse(args[4]);
                intFirst = 5;
            }
            List<string> lstMessages = new List<string>();
            foreach (string strArg in args.Skip(intFirst))
                lstMessages.AddRange(File.Exists(strArg) ? File.ReadAllLines(strArg) : new[] { strArg });
            lstMessages.RemoveAll(s => s.Trim().Length == 0 || s.TrimStart().StartsWith("#"));

            IPEndPoint objGroup = new IPEndPoint(IPAddress.Parse(args[0]), int.Parse(args[1]));
            do
            {
                foreach (string strMessage in lstMessages)
                {
                    Send(objGroup, IPAddress.Parse(args[2]), Encode(strMessage));
                    Console.WriteLine("sent " + strMessage);
                }
                Thread.Sleep(intEvery);
            } while (intEvery > 0);
            return 0;
        }

        /// <summary>
        /// Sends one datagram to the group through the given interface, looped back to this
        /// machine's own receivers.
        /// </summary>
        public static void Send(IPEndPoint pobjGroup, IPAddress pobjInterface, byte[] pbytMessage)
        {
            using (UdpClient objClient = new UdpClient(AddressFamily.InterNetwork))
            {
                objClient.Client.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.MulticastInterface, pobjInterface.GetAddressBytes());
                objClient.MulticastLoopback = true;
                objClient.Send(pbytMessage, pbytMessage.Length, pobjGroup);
            }
        }

        public static byte[] Encode(string pstrMessage)
        {
            string[] strFields = pstrMessage.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
            long[] lngValues = strFields.Skip(1).Select(s => long.TryParse(s, out long v) ? v : 0).ToArray();
            DateTime dtNow = DateTime.Now;
            MemoryStream objStream = new MemoryStream();
            switch (strFields[0].ToUpper())
            {
                case "TIME":
                    Header(objStream, 2001, (short)lngValues[0], (short)lngValues[1], (short)lngValues[2], (short)lngValues[3]);
                    Put(objStream, 0, 2); Put(objStream, 0, 2); Put(objStream, 0, 2);
                    Put(objStream, 0, 4);
                    break;
                case "INDEX":
                    Header(objStream, 2011, (short)dtNow.Hour, (short)dtNow.Minute, (short)dtNow.Second, (short)dtNow.Millisecond);
                    Put(objStream, 0, 2); Put(objStream, 3, 2); Put(objStream, 1, 2);
                    Put(objStream, lngValues[0], 4);
                    Put(objStream, lngValues[2], 4); Put(objStream, lngValues[3], 4);
                    Put(objStream, lngValues[4], 4); Put(objStream, lngValues[5], 4);
                    Put(objStream, lngValues[1], 4);
                    Text(objStream, strFields.Length > 7 ? strFields[7] : "", 7);
                    Put(objStream, 0, 5);
                    Put(objStream, 0, 2); Put(objStream, 0, 2);
                    break;
                case "MP":
                    MarketPicture(objStream, lngValues, dtNow);
                    break;
                default:
                    throw new ArgumentException("unknown message: " + pstrMessage);
            }
            return objStream.ToArray();
        }

        /// <summary>
        /// A market picture (code 2020) with one instrument record and up to one depth level a
        /// side.
        /// </summary>
        private static void MarketPicture(MemoryStream pobjStream, long[] plngValues, DateTime pdtNow)
        {
            long lngLtp = plngValues[1], lngLtq = plngValues[2], lngClose = plngValues[4];
            Header(pobjStream, 2020, (short)pdtNow.Hour, (short)pdtNow.Minute, (short)pdtNow.Second, (short)pdtNow.Millisecond);
            Put(pobjStream, 0, 2); Put(pobjStream, 0, 2); Put(pobjStream, 1, 2);
            Put(pobjStream, plngValues[0], 4);                                   // instrument
            Put(pobjStream, 1, 4);                                               // trades
            Put(pobjStream, plngValues[3], 8);                                   // volume
            Put(pobjStream, lngLtp * plngValues[3], 8);                          // value
            pobjStream.WriteByte((byte)'L');                                      // value unit
            pobjStream.WriteByte((byte)(lngLtp >= lngClose ? '+' : '-'));          // trend
            Put(pobjStream, 0, 2);
            Put(pobjStream, 0, 2); Put(pobjStream, 3, 2);                        // market type, session
            pobjStream.WriteByte((byte)pdtNow.Hour); pobjStream.WriteByte((byte)pdtNow.Minute); pobjStream.WriteByte((byte)pdtNow.Second);
            Text(pobjStream, pdtNow.Millisecond.ToString("000"), 3);
            Put(pobjStream, 0, 2);
            Put(pobjStream, 0, 2); Put(pobjStream, 0, 8);
            Put(pobjStream, 5, 2);                                               // price points
            Put(pobjStream, (pdtNow.ToUniversalTime() - new DateTime(1970, 1, 1)).Ticks * 100, 8);
            Put(pobjStream, lngClose, 4);
            Put(pobjStream, lngLtq, 8);
            Put(pobjStream, lngLtp, 4);
            foreach (long lngRate in new[] { plngValues[5], lngClose, plngValues[6], plngValues[7], 0, 0 })
                Compressed(pobjStream, lngRate, 4);
            long lngBidQty = At(plngValues, 8), lngAskQty = At(plngValues, 11);
            foreach (long lngQty in new[] { 0, lngBidQty, lngAskQty })
                Compressed(pobjStream, lngQty, 8);
            foreach (long lngRate in new[] { 0, 0, lngLtp })
                Compressed(pobjStream, lngRate, 4);
            Level(pobjStream, lngBidQty, At(plngValues, 9), At(plngValues, 10), 32766);
            Level(pobjStream, lngAskQty, At(plngValues, 12), At(plngValues, 13), -32766);
        }

        /// <summary>
        /// One side of the depth: a level when a quantity is given, then the side's end marker.
        /// </summary>
        private static void Level(MemoryStream pobjStream, long plngQty, long plngPrice, long plngOrders, short pshtEndMarker)
        {
            if (plngQty > 0)
            {
                Compressed(pobjStream, plngPrice, 4);
                Compressed(pobjStream, plngQty, 8);
                Compressed(pobjStream, plngOrders, 4);
                Compressed(pobjStream, 0, 8);
                Compressed(pobjStream, 0, 4);
            }
            Put(pobjStream, pshtEndMarker, 2);
        }

        private static long At(long[] plngValues, int pintIndex)
        {
            return pintIndex < plngValues.Length ? plngValues[pintIndex] : 0;
        }

        /// <summary>
        /// The common header: code, two reserved longs, a reserved short and the time.
        /// </summary>
        private static void Header(MemoryStream pobjStream, int pintCode, short pshtHour, short pshtMinute, short pshtSecond, short pshtMillisecond)
        {
            Put(pobjStream, pintCode, 4); Put(pobjStream, 0, 4); Put(pobjStream, 0, 4); Put(pobjStream, 0, 2);
            Put(pobjStream, pshtHour, 2); Put(pobjStream, pshtMinute, 2); Put(pobjStream, pshtSecond, 2); Put(pobjStream, pshtMillisecond, 2);
        }

        private static void Compressed(MemoryStream pobjStream, long plngValue, int pintWidth)
        {
            Put(pobjStream, 0x7fff, 2);
            Put(pobjStream, plngValue, pintWidth);
        }

        /// <summary>
        /// Writes the low pintWidth bytes of the value, most significant first.
        /// </summary>
        private static void Put(MemoryStream pobjStream, long plngValue, int pintWidth)
        {
            for (int intByte = pintWidth - 1; intByte >= 0; intByte--)
                pobjStream.WriteByte((byte)(plngValue >> (8 * intByte)));
        }

        private static void Text(MemoryStream pobjStream, string pstrText, int pintWidth)
        {
            foreach (char chrText in pstrText.PadRight(pintWidth).Substring(0, pintWidth))
                pobjStream.WriteByte((byte)chrText);
        }
    }
}
