/*
 * Sends one request header to a TCP server, then either pushes a local file to it (upload) or
 * receives a file from it and saves it (download), with both files kept under a BroadcastHelper
 * folder in the current working directory. Both paths read four zero-padded IP fields from a
 * TERequestData, parse them, and write the same length-prefixed binary header before moving any
 * file bytes. StartTrdFileOperation picks the path from DnldUpldType. StartUpload, StartConnection
 * and StartUploadThread are entry points into the same two workers. Every failure is written to
 * TsmLogFile.log and reported through a false result plus a message, not rethrown.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Collections.Generic;
using System.Linq;

namespace BroadcastHelper
{
    /// <summary>
    /// Client side of the file exchange. Only the download path keeps its connection in the
    /// oTcpClient and Stream fields, because its connect step and its receive loop share them
    /// within one call.
    /// </summary>
    public class TcpClientClass : IClientClassInterface
    {
        /// <summary>
        /// Worker created by StartUploadThread. It is public, and each call replaces the previous
        /// reference.
        /// </summary>
        public System.Threading.Thread m_ListeningThread;

        /// <summary>
        /// Read once by TcpClientDataUploadMethod when the worker starts. While it is false the
        /// worker returns without connecting.
        /// </summary>
        private bool bThreadFlag;
        /// <summary>
        /// Set by TcpClientConnectMethod and read by its receive loop. TcpClientUploadMethod
        /// declares its own local of the same name and leaves this field untouched.
        /// </summary>
        private NetworkStream Stream;

        /// <summary>
        /// Connection used by TcpClientConnectMethod, which assigns it and later shuts it down.
        /// </summary>
        private TcpClient oTcpClient = null;

        // 소켓의 송/수신 Timeout의 시간
        private int m_nTimeout { get; set; }
        /// <summary>
        /// Runs the upload synchronously on the caller's thread and copies the message and file
        /// type into the ref parameters only after it returns.
        /// </summary>
        public bool StartUpload(object obj, ref string Message, ref int FileType)
        {
            TERequestData oTERequestData = obj as TERequestData;

            bool bRes = true;
            string strMessage = string.Empty;
            int nFileType = 0;

            // All exceptions are caught inside TcpClientUploadMethod, so a failure shows up here
            // as false plus the exception text.
            bRes = TcpClientUploadMethod(obj, ref strMessage, ref nFileType);
            Message = strMessage;
            FileType = nFileType;

            return bRes;
        }

        public bool StartUploadThread(object obj, ref string Message, ref int FileType)
        {
            bool bRes = true;
            try
            {
                // Must be set before Start. The worker checks it once on entry and does nothing if
                // it is false.
                bThreadFlag = true;

                // 데이터 수치 조회 Thread
                m_ListeningThread = new System.Threading.Thread(TcpClientDataUploadMethod);

                m_ListeningThread.Priority = ThreadPriority.Normal;
                m_ListeningThread.Name = "PickupDataThread";

                // 데이터 수치 조회하는 Method를 수행
                m_ListeningThread.Start(obj);

                // Reports only that the thread started. The worker discards the upload's own
                // result and message.
                Message = "Start Thread Complete!!";
            }
            catch (Exception eEx)
            {
                bRes = false;
                Message = eEx.Message;
                // 파일에 로그를 남김
                bThreadFlag = false;

                // The log path is relative, so the file goes to the current working directory.
                // Append mode creates it if missing. Every catch block in this class writes the
                // same message, source, trace and separator layout.
                FileStream fs = new FileStream("TsmLogFile.log", FileMode.Append, FileAccess.Write);
                StreamWriter m_streamWriter = new StreamWriter(fs);
                m_streamWriter.WriteLine("Message : " + eEx.Message);
                m_streamWriter.WriteLine("Source : " + eEx.Source);
                m_streamWriter.WriteLine("Trace : " + eEx.StackTrace);
                m_streamWriter.WriteLine("=================================================");
                m_streamWriter.Close();
                fs.Close();
            }

            // 데이터 조회 Thead가 끝날 때 까지 대기
            // 중간에 Disconnect할 때 조회 Data Thread에 영향을 줌
            m_ListeningThread.Join();

            // Join above has already waited for the worker, so this call blocks for as long as the
            // upload takes, even though it runs on another thread.
            return bRes;
        }

        public void TcpClientDataUploadMethod(object obj)
        {
            TERequestData oTERequestData = obj as TERequestData;

            // Uses whatever bThreadFlag held when the thread began, which StartUploadThread sets
            // to true just before starting it.
            if (bThreadFlag) // 조회 스레드가 True이면
            {
                try
                {
                    string strMessage = string.Empty;
                    int nFileType = 0;
                    // TcpClientUploadMethod logs its own failures. This catch only sees exceptions
                    // thrown outside that method's try block.
                    bool bRes = TcpClientUploadMethod(obj, ref strMessage, ref nFileType);
                }
                catch (Exception eEx)
                {
                    // 파일에 로그를 남김
                    FileStream fs = new FileStream("TsmLogFile.log", FileMode.Append, FileAccess.Write);
                    StreamWriter m_streamWriter = new StreamWriter(fs);
                    m_streamWriter.WriteLine("Message : " + eEx.Message);
                    m_streamWriter.WriteLine("Source : " + eEx.Source);
                    m_streamWriter.WriteLine("Trace : " + eEx.StackTrace);
                    m_streamWriter.WriteLine("=================================================");
                    m_streamWriter.Close();
                    fs.Close();
                }
            }
        }

        // File파일을 업로드 하는 함수 (Server -> Client)
        public bool TcpClientUploadMethod(object obj, ref string Message, ref int FileType)
        {
            // Stays true unless the catch below runs. Success means the header and file were sent
            // and a reply was read, whatever that reply says.
            bool bRes = true;
            string strIpAddress;
            IPAddress tcpIPAddress;
            IPAddress ftpIPAddress;
            IPAddress extranetIPAddress1;
            IPAddress extranetIPAddress2;
            int nPort1 = 0, nPort2 = 0, nPort3 = 0, nPort4 = 0, nMemberId = 0, nTraderId = 0;
            int nFileNameType = 0;
            int nDnldUpldType = 0;

            string currentDirectory = string.Empty;

            // Local client that shadows the field, so an upload never disturbs a download
            // connection held in the field.
            TcpClient oTcpClient = null;

            try
            {
                TERequestData oTERequestData = obj as TERequestData;

                nMemberId = oTERequestData.MemberId;
                nTraderId = oTERequestData.TraderId;

                strIpAddress = System.Text.Encoding.UTF8.GetString(oTERequestData.TcpServerIpAddr, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);

                // If all 15 bytes are zero, the server address falls back to the loopback address.
                if (strIpAddress != String.Empty)
                    tcpIPAddress = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    tcpIPAddress = IPAddress.Parse("127.0.0.1");
                // Only this port and the address above are used to connect.
                nPort1 = System.Convert.ToInt32(oTERequestData.TcpServerPort);

                // The FTP and extranet addresses are parsed the same way but are not used to
                // connect. A malformed value still throws FormatException here, which aborts the
                // call before any connection is made.
                strIpAddress = System.Text.Encoding.ASCII.GetString(oTERequestData.FtpServerIpAddr, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);
                if (strIpAddress != String.Empty)
                    ftpIPAddress = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    ftpIPAddress = IPAddress.Parse("127.0.0.1");
                nPort2 = System.Convert.ToInt32(oTERequestData.FtpServerPort);

                strIpAddress = System.Text.Encoding.ASCII.GetString(oTERequestData.ExtranetIpAddr1, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);
                if (strIpAddress != String.Empty)
                    extranetIPAddress1 = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    extranetIPAddress1 = IPAddress.Parse("127.0.0.1");
                nPort3 = System.Convert.ToInt32(oTERequestData.ExtranetPort1);


                strIpAddress = System.Text.Encoding.ASCII.GetString(oTERequestData.ExtranetIpAddr2, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);
                if (strIpAddress != String.Empty)
                    extranetIPAddress2 = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    extranetIPAddress2 = IPAddress.Parse("127.0.0.1");
                nPort4 = System.Convert.ToInt32(oTERequestData.ExtranetPort2);

                nDnldUpldType = oTERequestData.DnldUpldType;
                nFileNameType = oTERequestData.FileNameType;
                oTcpClient = new TcpClient();
                // Timeouts are in milliseconds. TcpClient treats 0 as an infinite wait.
                oTcpClient.ReceiveTimeout = this.m_nTimeout;
                oTcpClient.SendTimeout = this.m_nTimeout;
                oTcpClient.NoDelay = true;
                // Linger enabled with zero seconds makes Close reset the connection and drop any
                // unsent data instead of closing gracefully.
                oTcpClient.LingerState = new LingerOption(true, 0);

                // Blocks until connected. A refused or unreachable server throws SocketException,
                // which the catch below logs.
                oTcpClient.Connect(tcpIPAddress, nPort1);
                NetworkStream Stream = oTcpClient.GetStream();

                List<byte> lContents = new List<byte>();

                // Header fields are appended in a fixed order that the server must read in the
                // same order. BitConverter writes numbers in this machine's byte order, and the
                // address arrays are sent raw, padding included.
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.MemberId));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.TraderId));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.TcpServerPort));
                lContents.AddRange(oTERequestData.TcpServerIpAddr); 
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.FtpServerPort));
                lContents.AddRange(oTERequestData.FtpServerIpAddr);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.ExtranetPort1));
                lContents.AddRange(oTERequestData.ExtranetIpAddr1);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.ExtranetPort2));
                lContents.AddRange(oTERequestData.ExtranetIpAddr2);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.DnldUpldType));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.FileNameType));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.FileSize));
                byte[]sendData = lContents.ToArray();

                // Frames the header with a 4-byte length prefix. For example, a 90-byte header
                // goes out as the 4 bytes of 90 followed by the 90 header bytes.
                Stream.Write(BitConverter.GetBytes(sendData.Length), 0, 4);
                Stream.Write(sendData, 0, sendData.Length);

                byte[] readDateBuff;
                string readFilePath = string.Empty;

                readDateBuff = new byte[1024];

                // 파일 경로를 현재 프로그램이 실행되는 위치로 강제지정해준다.
                DirectoryInfo uploadPath = new DirectoryInfo(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, "BroadcastHelper\\")));
                currentDirectory = uploadPath.ToString();

                // FileNameType 1 sends the TIB file and 2 sends the TDF file. Any other value
                // leaves the path empty, so new FileInfo throws ArgumentException and the call
                // returns false.
                if (nFileNameType == 1)
                    readFilePath = currentDirectory + "OfflineWarehouse_TIB.FTP";
                else if (nFileNameType == 2)
                    readFilePath = currentDirectory + "HLMatchInfo_TDF.FTP";

                FileInfo fileInfo = new FileInfo(readFilePath);
                // The file bytes follow the header on the same socket with no framing of their
                // own. The header's FileSize field is the only size information sent. A missing
                // file throws and is caught below.
                oTcpClient.Client.SendFile(fileInfo.FullName); // 파일 전송 (FilePath지정)

                // Takes one read of the server's reply into a 1024-byte buffer. Bytes the read did
                // not fill stay zero.
                Stream.Read(readDateBuff, 0, readDateBuff.Length);
                int fileType = 0;
                string strMessage = string.Empty;
                int index = 0;


                // Reply layout: a 4-byte type, then 200 bytes of ASCII text. Zero bytes are
                // removed from the text, so a shorter message padded with zeros comes back
                // trimmed.
                fileType = BitConverter.ToInt32(readDateBuff, index);
                index += 4;
                strMessage = Encoding.ASCII.GetString(readDateBuff, index, 200);
                index += 200;
                strMessage = strMessage.Replace(((char)0x00).ToString(), string.Empty);
                Message = strMessage;
            }
            catch (Exception ex)
            {
                Message = ex.Message;
                bRes = false;

                // 파일에 로그를 남김
                FileStream fs = new FileStream("TsmLogFile.log", FileMode.Append, FileAccess.Write);
                StreamWriter m_streamWriter = new StreamWriter(fs);
                m_streamWriter.WriteLine("Message : " + ex.Message);
                m_streamWriter.WriteLine("Source : " + ex.Source);
                m_streamWriter.WriteLine("Trace : " + ex.StackTrace);
                m_streamWriter.WriteLine("=================================================");
                m_streamWriter.Close();
                fs.Close();
            }

            finally
            {
                // 연결이 되어있으면 클라이언트에 연결이 끊어졌음을 알리는 메세지를 보냄                               
                if (null != oTcpClient && oTcpClient.Client.Connected)
                    oTcpClient.Client.Shutdown(SocketShutdown.Both);

                // 통신용 Socket을 닫음
                if (null != oTcpClient) oTcpClient.Client.Close();
            }

            // The socket was already shut down and closed in finally, on both success and failure.
            return bRes;
        }


        /// <summary>
        /// Synchronous download entry point. It returns only after TcpClientConnectMethod has
        /// finished its receive loop.
        /// </summary>
        public bool StartConnection(object obj, ref string Message, ref int FileType)
        {
            TERequestData oTERequestData = obj as TERequestData;
            bool bRes = true;
            string strMessage = string.Empty;
            int nFileType = 0;

            bRes = TcpClientConnectMethod(obj, ref strMessage, ref nFileType);
            Message = strMessage;
            FileType = nFileType;
            return bRes;
        }


        /// <summary>
        /// Works in two phases on shared fields: the try block connects and sends the header, then
        /// the loop reads the server's answer. If the first phase throws before connecting, the
        /// loop condition is false and the method returns the logged failure.
        /// </summary>
        public bool TcpClientConnectMethod(object obj, ref string Message, ref int FileType)
        {
            bool bRes = true;
            string strIpAddress;
            IPAddress tcpIPAddress;
            IPAddress ftpIPAddress;
            IPAddress extranetIPAddress1;
            IPAddress extranetIPAddress2;
            int nPort1=0, nPort2=0, nPort3=0, nPort4=0, nMemberId = 0, nTraderId = 0;

            string currentDirectory = string.Empty;

            try
            {
                TERequestData oTERequestData = obj as TERequestData;

                nMemberId = oTERequestData.MemberId;
                nTraderId = oTERequestData.TraderId;

                strIpAddress = System.Text.Encoding.UTF8.GetString(oTERequestData.TcpServerIpAddr, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);

                if (strIpAddress != String.Empty)
                    tcpIPAddress = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    tcpIPAddress = IPAddress.Parse("127.0.0.1");
                nPort1 = System.Convert.ToInt32(oTERequestData.TcpServerPort);

                strIpAddress = System.Text.Encoding.ASCII.GetString(oTERequestData.FtpServerIpAddr, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);
                if (strIpAddress != String.Empty)
                    ftpIPAddress = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    ftpIPAddress = IPAddress.Parse("127.0.0.1");
                nPort2 = System.Convert.ToInt32(oTERequestData.FtpServerPort);

                strIpAddress = System.Text.Encoding.ASCII.GetString(oTERequestData.ExtranetIpAddr1, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);
                if (strIpAddress != String.Empty)
                    extranetIPAddress1 = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    extranetIPAddress1 = IPAddress.Parse("127.0.0.1");
                nPort3 = System.Convert.ToInt32(oTERequestData.ExtranetPort1);


                strIpAddress = System.Text.Encoding.ASCII.GetString(oTERequestData.ExtranetIpAddr2, 0, 15);
                strIpAddress = strIpAddress.Replace(((char)0x00).ToString(), string.Empty);
                if (strIpAddress != String.Empty)
                    extranetIPAddress2 = IPAddress.Parse(strIpAddress); // 넘겨받은 값을 IP 주소로 변환
                else
                    extranetIPAddress2 = IPAddress.Parse("127.0.0.1");
                nPort4 = System.Convert.ToInt32(oTERequestData.ExtranetPort2);

                // Stored in the field rather than a local so the receive loop below can reach it
                // after the try block ends.
                this.oTcpClient = new TcpClient();
                oTcpClient.ReceiveTimeout = this.m_nTimeout;
                oTcpClient.SendTimeout = this.m_nTimeout;
                oTcpClient.NoDelay = true;
                oTcpClient.LingerState = new LingerOption(true,0);

                oTcpClient.Connect(tcpIPAddress, nPort1);
                // Kept in the Stream field for the same reason as the client above.
                Stream = oTcpClient.GetStream();

                List<byte> lContents = new List<byte>();

                lContents.AddRange(BitConverter.GetBytes(oTERequestData.MemberId));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.TraderId));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.TcpServerPort));
                lContents.AddRange(oTERequestData.TcpServerIpAddr);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.FtpServerPort));
                lContents.AddRange(oTERequestData.FtpServerIpAddr);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.ExtranetPort1));
                lContents.AddRange(oTERequestData.ExtranetIpAddr1);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.ExtranetPort2));
                lContents.AddRange(oTERequestData.ExtranetIpAddr2);
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.DnldUpldType));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.FileNameType));
                lContents.AddRange(BitConverter.GetBytes(oTERequestData.FileSize));
                byte[] sendData = lContents.ToArray();

                Stream.Write(BitConverter.GetBytes(sendData.Length), 0, 4);
                Stream.Write(sendData, 0, sendData.Length);
            }
            catch (Exception ex)
            {
                Message = ex.Message;
                bRes = false;

                // 파일에 로그를 남김
                FileStream fs = new FileStream("TsmLogFile.log", FileMode.Append, FileAccess.Write);
                StreamWriter m_streamWriter = new StreamWriter(fs);
                m_streamWriter.WriteLine("Message : " + ex.Message);
                m_streamWriter.WriteLine("Source : " + ex.Source);
                m_streamWriter.WriteLine("Trace : " + ex.StackTrace);
                m_streamWriter.WriteLine("=================================================");
                m_streamWriter.Close();
                fs.Close();
            }

            // The finally block shuts down and closes the socket at the end of each pass.
            while (oTcpClient != null && oTcpClient.Connected)
            {
                try
                {
                    byte[] readDateBuff = new byte[1024];


                    // The first read holds both the 4-byte type and the start of the file data.
                    // Its count, not the buffer size, decides how much of it is content.
                    int nFirstRead = Stream.Read(readDateBuff, 0, readDateBuff.Length);
                    // The first 4 bytes give the file type: 1 saves to the TDF file, 2 to the TIB
                    // file, and 0 means no data with an error text following. Bytes past offset 4
                    // of this first read are the start of the file content.
                    int nFileType = BitConverter.ToInt32(readDateBuff, 0);
                    // FileType is set before any file data is written, so the caller still gets
                    // the type if saving fails later.
                    FileType = nFileType;

                    int nRead;
                    string savePath = string.Empty;

                    // 파일 경로를 현재 프로그램이 실행되는 위치로 강제지정해준다.
                    DirectoryInfo tdfDir = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "BroadcastHelper\\")));

                    currentDirectory = tdfDir.ToString();

                    // The mapping is the reverse of the upload's FileNameType mapping. Any type
                    // other than 0, 1 or 2 leaves savePath empty, so File.Create throws and the
                    // pass is logged as a failure.
                    if (nFileType == 1)
                        savePath = currentDirectory + "HLMatchInfo_TDF.FTP";
                    else if (nFileType == 2)
                        savePath = currentDirectory + "OfflineWarehouse_TIB.FTP";


                    {
                        if (nFileType != 0)
                        {
                            // File.Create overwrites any earlier copy of the file.
                            using (FileStream fs = System.IO.File.Create(savePath))
                            { 
                                // For example, if the first read returns 1024 bytes, bytes 4 to
                                // 1023 are written as the first 1020 bytes of the file. A read of
                                // 4 bytes or fewer contributes no content.
                                if (nFirstRead > 4)
                                    fs.Write(readDateBuff, 4, nFirstRead - 4);
                                // Keeps reading until Read returns 0, which happens when the
                                // server closes its side. An open but silent server leaves this
                                // blocked until the receive timeout, if one is set.
                                while ((nRead = Stream.Read(readDateBuff, 0, readDateBuff.Length)) > 0) 
                                { 
                                    fs.Write(readDateBuff, 0, nRead); 
                                  
                                }
                                fs.Close();
                            }

                            Message = savePath + " file transfered completed";
                        } 
                    }
                    // Type 0 carries no file. The error text is taken from the next read, not from
                    // the bytes after the type in the first read.
                    if (nFileType == 0) // OfflineWareData exception(no data case)
                    {
                        Stream.Read(readDateBuff, 0, readDateBuff.Length);
                        // The whole 1024-byte buffer is decoded, and zero padding is stripped on
                        // the next line.
                        string err = Encoding.ASCII.GetString(readDateBuff, 0, readDateBuff.Length);

                        err = err.Replace(((char)0x00).ToString(), string.Empty);
                        bRes = false;
                        Message = err;
                    }
                }
                catch (Exception ex)
                {
                    // Catches read and file errors from this pass. The finally block still closes
                    // the socket afterwards.
                    Message = ex.Message;
                    bRes = false;

                    // 파일에 로그를 남김
                    FileStream fs = new FileStream("TsmLogFile.log", FileMode.Append, FileAccess.Write);
                    StreamWriter m_streamWriter = new StreamWriter(fs);
                    m_streamWriter.WriteLine("Message : " + ex.Message);
                    m_streamWriter.WriteLine("Source : " + ex.Source);
                    m_streamWriter.WriteLine("Trace : " + ex.StackTrace);
                    m_streamWriter.WriteLine("=================================================");
                    m_streamWriter.Close();
                    fs.Close();
                }
                finally
                {
                    // 연결이 되어있으면 클라이언트에 연결이 끊어졌음을 알리는 메세지를 보냄                               
                    oTcpClient.Client.Shutdown(SocketShutdown.Both);

                    // 통신용 Socket을 닫음
                    oTcpClient.Client.Close();
                }
            }
            // False if the connect phase failed, the server sent type 0, or saving threw.
            // Otherwise true.
            return bRes;
        }

        /// <summary>
        /// Converts the struct form of the request into a TERequestData and runs either the upload
        /// or the download synchronously on the caller's thread.
        /// </summary>
        public bool StartTrdFileOperation(TERequestStructData obj, string Message, int FileType)
        {
            
            // Each field is copied one by one, and the address arrays are assigned directly into
            // the new object.
            TERequestData oTERequestData = new TERequestData();

            oTERequestData.MemberId = obj.MemberId;
            oTERequestData.TraderId = obj.TraderId;
            oTERequestData.TcpServerPort = obj.TcpServerPort;
            oTERequestData.TcpServerIpAddr = obj.TcpServerIpAddr;
            oTERequestData.FtpServerPort = obj.FtpServerPort;
            oTERequestData.FtpServerIpAddr = obj.FtpServerIpAddr;
            oTERequestData.ExtranetPort1 = obj.ExtranetPort1;
            oTERequestData.ExtranetIpAddr1 = obj.ExtranetIpAddr1;
            oTERequestData.ExtranetPort2 = obj.ExtranetPort2;
            oTERequestData.ExtranetIpAddr2 = obj.ExtranetIpAddr2;
            oTERequestData.DnldUpldType = obj.DnldUpldType;
            oTERequestData.FileNameType = obj.FileNameType;
            oTERequestData.FileSize = obj.FileSize;

            bool bRes = true;
            string strMessage = string.Empty;
            int nFileType = 0;

            // DnldUpldType 1 uploads and 2 downloads. Any other value runs neither, so the result
            // stays true with an empty message and file type 0.
            if (obj.DnldUpldType == 1)
                bRes = TcpClientUploadMethod(oTERequestData, ref strMessage, ref nFileType);
            else if (obj.DnldUpldType == 2)
                bRes = TcpClientConnectMethod(oTERequestData, ref strMessage, ref nFileType);

            // Appends a summary of every call (result, message and file type) to the same log file
            // the error handlers use.
            FileStream fs = new FileStream("TsmLogFile.log", FileMode.Append, FileAccess.Write);
            StreamWriter m_streamWriter = new StreamWriter(fs);
            m_streamWriter.WriteLine("bRes : " + bRes.ToString());
            m_streamWriter.WriteLine("Message : " + strMessage.ToString());
            m_streamWriter.WriteLine("FileType : " + nFileType.ToString());
            m_streamWriter.Close();
            fs.Close();
            FileType = nFileType;
            return bRes;
        }
    }
}
