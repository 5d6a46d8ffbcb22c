// Stand-in for the exchange's trade-file TCP server ("TcpServer"), which can't be had: it serves
// the requests of 002's TcpClientClass from a folder of its own. A request is a 4-byte length and
// the TERequestData header (little-endian ints, 15-byte addresses). Download (type 2): the reply
// is the 4-byte file type (1 TDF, 2 TIB; 0 and an error text when the file is missing), then the
// file, then the connection closes. Upload (type 1): FileSize bytes follow the header and are
// stored; the reply is a 4-byte result and a 200-byte text.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace ExchangeTcpServer
{
    public static class Program
    {
        /// <summary>
        /// ExchangeTcpServer port folder: serves on 127.0.0.1 until stopped.
        /// </summary>
        public static void Main(string[] args)
        {
            TcpListener objListener = Start(int.Parse(args[0]), args[1]);
            Console.WriteLine("listening on 127.0.0.1:" + args[0] + ", folder " + args[1]);
            Thread.Sleep(Timeout.Infinite);
        }

        /// <summary>
        /// Starts listening and serves each client on its own thread; stop the listener to end.
        /// </summary>
        public static TcpListener Start(int pintPort, string pstrFolder)
        {
            TcpListener objListener = new TcpListener(IPAddress.Loopback, pintPort);
            objListener.Start();
            new Thread(() =>
            {
                try
                {
                    while (true)
                    {
                        TcpClient objClient = objListener.AcceptTcpClient();
                        new Thread(() => Serve(objClient, pstrFolder)) { IsBackground = true }.Start();
                    }
                }
                catch (SocketException) { }
                catch (InvalidOperationException) { }   // the listener was stopped between two accepts
            }) { IsBackground = true }.Start();
            return objListener;
        }

        private static void Serve(TcpClient pobjClient, string pstrFolder)
        {
            try
            {
                Answer(pobjClient, pstrFolder);
            }
            catch (Exception ex)
            {
                Console.WriteLine("request failed: " + ex.Message);
            }
        }

        private static void Answer(TcpClient pobjClient, string pstrFolder)
        {
            using (pobjClient)
            using (NetworkStream objStream = pobjClient.GetStream())
            {
                byte[] bytHeader = ReadExactly(objStream, BitConverter.ToInt32(ReadExactly(objStream, 4), 0));
                // MemberId, TraderId, TcpServerPort and 15 bytes, then three more port + address
                // pairs: DnldUpldType sits at offset 4 + 4 + 4 * 19, then FileNameType and FileSize.
                int intOffset = 8 + 4 * 19;
                int intDnldUpldType = BitConverter.ToInt32(bytHeader, intOffset);
                int intFileNameType = BitConverter.ToInt32(bytHeader, intOffset + 4);
                long lngFileSize = BitConverter.ToInt64(bytHeader, intOffset + 8);
                string strFile = Path.Combine(pstrFolder, intFileNameType == 1 ? "OfflineWarehouse_TIB.FTP" : "HLMatchInfo_TDF.FTP");

                if (intDnldUpldType == 1)
                {
                    File.WriteAllBytes(strFile, ReadExactly(objStream, (int)lngFileSize));
                    byte[] bytReply = new byte[204];
                    BitConverter.GetBytes(intFileNameType).CopyTo(bytReply, 0);
                    Encoding.ASCII.GetBytes(Path.GetFileName(strFile) + " received").CopyTo(bytReply, 4);
                    objStream.Write(bytReply, 0, bytReply.Length);
                }
                else if (!File.Exists(strFile))
                {
                    objStream.Write(BitConverter.GetBytes(0), 0, 4);
                    Thread.Sleep(200);
                    byte[] bytText = Encoding.ASCII.GetBytes("no data: " + Path.GetFileName(strFile));
                    objStream.Write(bytText, 0, bytText.Length);
                }
                else
                {
                    // The type and the file go out in one write, so the client's first read
                    // holds the start of the file as well.
                    byte[] bytReply = BitConverter.GetBytes(intFileNameType == 1 ? 2 : 1).Concat(File.ReadAllBytes(strFile)).ToArray();
                    objStream.Write(bytReply, 0, bytReply.Length);
                }
            }
        }

        private static byte[] ReadExactly(Stream pobjStream, int pintCount)
        {
            byte[] bytBuffer = new byte[pintCount];
            for (int intRead = 0, intGot; intRead < pintCount; intRead += intGot)
            {
                intGot = pobjStream.Read(bytBuffer, intRead, pintCount - intRead);
                if (intGot == 0)
                    throw new EndOfStreamException();
            }
            return bytBuffer;
        }
    }
}
