/*
 * Runs a TCP listener whose accept loop hands each writable client to its own thread. On that
 * thread a fixed 62-byte binary request decides whether the client uploads a file, which is
 * forwarded to an SFTP server, or asks for a file, which is fetched from one and streamed back.
 * StartConnection needs the address and port stored by SetConnectionParameter. StopConnection
 * clears the shared listening flag before closing the listener, so the blocked accept ends the
 * loop. The transfer server is the first of the request's two addresses that answers a ping, and
 * many catch blocks append the exception's message, source and stack trace to one log file.
 */
using System;
using System.IO;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Threading;
using System.Collections.Generic;
using System.Linq;
using System.IO.Compression;

namespace BroadcastHelper;

public class TcpFtpServerClass
{
    ~TcpFtpServerClass()
    {
        StopConnection();
    }

    public void StopConnection()
    {
        // Clearing listening first matters: closing the listener makes the blocked AcceptTcpClient
        // throw, and the accept loop only exits when it then finds the flag false.
        listening = false;
        if (Listener != null)
        {
            Listener.Server.Close();
            Listener.Stop();
        }
        if (m_ListeningThread != null)
        {
            m_ListeningThread.Abort();
            m_ListeningThread = null;
        }
    }

    /// <summary>
    /// Stores the bind address taken from a.f.쩤() and the port, and must be called before
    /// StartConnection. Convert.ToInt32 returns 0 for a null string and throws FormatException for
    /// non-numeric text.
    /// </summary>
    public void SetConnectionParameter(string serverPort)
    {
        LocalIpAddr = IPAddress.Parse(a.f.쩤());
        LocalPort = Convert.ToInt32(serverPort);
    }

    /// <summary>
    /// Binds and starts the listener, then starts the accept thread. On success it returns true
    /// with a.f.쩮() in Message. On any exception it returns false with the exception text in
    /// Message, leaves listening false and logs. If SetConnectionParameter was not called,
    /// LocalIpAddr is null and the TcpListener constructor throws into that catch.
    /// </summary>
    public bool StartConnection(ref string Message)
    {
        var ret = true;
        try
        {
            Listener = new TcpListener(LocalIpAddr, LocalPort);
            Listener.Start();
            // Set before the thread starts, so the loop's first check already sees true.
            listening = true;
            m_ListeningThread = new Thread(TcpServerConnectMethod)
            {
                Priority = ThreadPriority.Normal,
                Name = a.f.쫎(),
            };
            m_ListeningThread.Start();
            Message = a.f.쩮();
        }
        catch (Exception ex)
        {
            ret = false;
            Message = ex.Message;
            listening = false;
            // Appends a four-line record (message, source, stack trace, closing line) to the log
            // file; FileMode.Append creates the file if it does not exist.
            var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
            var sw = new StreamWriter(fs);
            sw.WriteLine(a.f.쪍() + ex.Message);
            sw.WriteLine(a.f.쩭() + ex.Source);
            sw.WriteLine(a.f.쪚() + ex.StackTrace);
            sw.WriteLine(a.f.쪢());
            sw.Close();
            fs.Close();
        }

        return ret;
    }

    /// <summary>
    /// Accept loop run on m_ListeningThread: it blocks in AcceptTcpClient, then gives each
    /// connection its own FtpServerConnectMethod thread. An exception inside one pass is logged and
    /// the loop goes on, so one failed client does not stop listening; the loop ends only when
    /// listening is false.
    /// </summary>
    public void TcpServerConnectMethod()
    {
        while (listening)
            try
            {
                var client = Listener.AcceptTcpClient();
                var clientIpAddr = IPAddress.Parse(((IPEndPoint)client.Client.RemoteEndPoint).Address.ToString());
                var localIpAddr = IPAddress.Parse(((IPEndPoint)client.Client.LocalEndPoint).Address.ToString());
                var strRemoteIp = clientIpAddr.ToString();
                var net1 = strRemoteIp.Substring(0, strRemoteIp.IndexOf(a.f.쪊()));
                strRemoteIp = strRemoteIp.Remove(0, net1.Length + 1);
                var net2 = strRemoteIp.Substring(0, strRemoteIp.IndexOf(a.f.쪊()));
                var net = net1 + a.f.쪊() + net2;
                // Poll with a zero timeout checks, without waiting, whether the socket is
                // writable. Only a writable client is handed to a worker thread; otherwise it is
                // shut down and closed right here.
                if (client.Client.Poll(0, SelectMode.SelectWrite))
                {
                    var m_ConnectThread = new Thread(FtpServerConnectMethod)
                    {
                        Priority = ThreadPriority.Normal,
                        Name = a.f.쩜(),
                    };
                    // The TcpClient is passed to the worker as its object argument; from here the
                    // worker is responsible for closing it.
                    m_ConnectThread.Start(client);
                }
                else
                {
                    client.Client.Shutdown(SocketShutdown.Both);
                    client.Client.Close();
                }
            }
            catch (Exception ex)
            {
                // Includes the exception raised when StopConnection closes the listener while
                // AcceptTcpClient is waiting; it is logged once before the loop sees listening
                // false.
                var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                var sw = new StreamWriter(fs);
                sw.WriteLine(a.f.쪍() + ex.Message);
                sw.WriteLine(a.f.쩭() + ex.Source);
                sw.WriteLine(a.f.쪚() + ex.StackTrace);
                sw.WriteLine(a.f.쪢());
                sw.Close();
                fs.Close();
            }
    }

    /// <summary>
    /// Sends one ICMP echo with a 1500 ms timeout and a four-byte payload, and returns true only
    /// for IPStatus.Success. A timeout yields false through the status, and any exception from Send
    /// also becomes false.
    /// </summary>
    public bool PingExtranetServer(IPAddress ServerIp)
    {
        var ret = false;
        using (var pp = new Ping())
        {
            try
            {
                var prep = pp.Send(ServerIp, 1500, new byte[] { 0x00, 0x01, 0x02, 0x03 });
                ret = prep.Status == IPStatus.Success;
            }
            catch (Exception)
            {
                ret = false;
            }

            return ret;
        }
    }

    /// <summary>
    /// Per-client worker. It reads a four-byte length and then the 62-byte request, optionally
    /// receives an uploaded file, picks a reachable server by ping, runs the SFTP transfer and
    /// answers the client. Every path that sends a reply also closes the socket.
    /// </summary>
    public void FtpServerConnectMethod(object obj)
    {
        var client = obj as TcpClient;
        // Same zero-timeout writability check as the accept loop; a socket that is not writable is
        // closed in the else at the end.
        if (client.Client.Poll(0, SelectMode.SelectWrite))
        {
            var offset = 0;

            #region NewConnRequestRecv

            long ReceiveSize;

            long CompleteDataSize = 0;

            byte[] buff;

            var iReadData = 0;

            var nDataLength = 0;

            buff = new byte[4];
            // The first four bytes are the declared request length, read by BitConverter in the
            // host's byte order.
            client.Client.Receive(buff);
            nDataLength = BitConverter.ToInt32(buff, offset);
            // 4+4+4+15+4+15+4+4+8 = 62 bytes: member id, trader id, upload port, 15-byte upload
            // address, download port, 15-byte download address, transfer flag, file-name flag and
            // size. A declared length below 62 closes the connection with no reply.
            const int requestLength = 4 + 4 + 4 + 15 + 4 + 15 + 4 + 4 + 8;
            if (nDataLength < requestLength)
            {
                client.Client.Shutdown(SocketShutdown.Both);
                client.Client.Close();
                return;
            }
            //return value : number of bytes that client receive message
            buff = new byte[requestLength];
            client.Client.Receive(buff);
            // Bytes declared beyond the 62 are read and thrown away in chunks of up to 1024, so
            // the stream lines up with what follows. For example, a declared length of 1100 leaves
            // 1038, read as 1024 then 14. A zero-byte read means the peer closed, and it ends the
            // loop.
            var pendingLength = nDataLength - requestLength;
            var discard = new byte[1024];
            while (pendingLength > 0)
            {
                var readLength = client.Client.Receive(discard, 0, Math.Min(pendingLength, discard.Length),
                    SocketFlags.None);
                if (readLength == 0)
                    break;
                pendingLength -= readLength;
            }

            // Offsets within buff: memberId 0, traderId 4, upload port 8, upload address 12–26,
            // download port 27, download address 31–45, transfer flag 46, file-name flag 50, size
            // 54.
            var memberId = BitConverter.ToInt32(buff, offset);
            offset += 4;
            var traderId = BitConverter.ToInt32(buff, offset);
            offset += 4;
            var tradUpldPort = BitConverter.ToInt32(buff, offset);
            offset += 4;
            var tradUpldAddr = System.Text.Encoding.ASCII.GetString(buff, offset, 15);
            offset += 15;

            // Every occurrence of the a.f.쪼() text is removed from the 15-byte field. If nothing
            // remains, the address falls back to the same a.f.쩤() string that
            // SetConnectionParameter binds to. Text that is not a valid address makes
            // IPAddress.Parse throw.
            tradUpldAddr = tradUpldAddr.Replace(a.f.쪼(), string.Empty);
            IPAddress ip;
            if (tradUpldAddr != string.Empty)
                ip = IPAddress.Parse(tradUpldAddr);
            else
                ip = IPAddress.Parse(a.f.쩤());

            var tradDwnlPort = BitConverter.ToInt32(buff, offset);
            offset += 4;
            var tradDwnlAddr = System.Text.Encoding.ASCII.GetString(buff, offset, 15);
            offset += 15;

            // Same stripping and fallback for the download address, which becomes the second
            // server candidate.
            tradDwnlAddr = tradDwnlAddr.Replace(a.f.쪼(), string.Empty);
            IPAddress ip1;
            if (tradDwnlAddr != string.Empty)
                ip1 = IPAddress.Parse(tradDwnlAddr);
            else
                ip1 = IPAddress.Parse(a.f.쩤());

            var dnldUpldFlag = BitConverter.ToInt32(buff, offset);
            offset += 4;

            var fileNamePtDnldUpldZip = BitConverter.ToInt32(buff, offset);
            offset += 4;

            long fileSize = BitConverter.ToInt32(buff, offset);
            offset += 8;

            // Flag 1: the client sends the file right after the request. It is saved in the
            // working directory under memberId, a.f.쪪(), traderId and a suffix chosen by the
            // file-name flag (1 or 2). Any other file-name flag leaves filePath empty and closes
            // the connection.
            if (dnldUpldFlag == 1)
            {
                NetworkStream networkStream = null;
                var bytes = new Byte[1024];
                networkStream = client.GetStream();
                var filePath = string.Empty;

                if (fileNamePtDnldUpldZip == 1)
                    filePath = memberId + a.f.쪪() + traderId + a.f.쪛();
                else if (fileNamePtDnldUpldZip == 2)
                    filePath = memberId + a.f.쪪() + traderId + a.f.쫖();

                if (filePath == string.Empty)
                {
                    client.Client.Shutdown(SocketShutdown.Both);
                    client.Client.Close();
                    return;
                }

                var dataLength = 0;
                long dataLengthTotal = 0;
                // File.Create truncates any earlier file of the same name, so repeated uploads for
                // one member and trader replace each other.
                using (var fileStrean = File.Create(filePath))
                {
                    // Reads until fileSize bytes are stored, asking for at most min(1024,
                    // remaining) each time so no bytes after the file are consumed. For example,
                    // 2500 bytes arrive as 1024, 1024 and 452. A zero-byte read (peer closed) ends
                    // the loop early and leaves a shorter file.
                    while (dataLengthTotal < fileSize)
                    {
                        dataLength = client.Client.Receive(bytes, 0,
                            (int)Math.Min(bytes.Length, fileSize - dataLengthTotal), SocketFlags.None);
                        if (dataLength == 0)
                            break;
                        dataLengthTotal += dataLength;
                        fileStrean.Write(bytes, 0, dataLength);
                    }

                    fileStrean.Close();
                }
            }

            #endregion

            #region ConnectionAndTransmitter

            // The working directory is where the uploaded file was written, and where the SFTP
            // steps read and write local files.
            var dirInfo =
                new DirectoryInfo(System.IO.Directory.GetCurrentDirectory());

            var FtpLocalPath = string.Empty;
            var FtpUrl = string.Empty;
            var FtpFileName = string.Empty;

            var result = true;

            FtpUrl = tradUpldPort.ToString();
            FtpFileName = memberId.ToString();
            // The upload address is pinged first, and the download address is tried only if the
            // first does not answer. FtpLocalPath ends up holding the text of whichever answered
            // and is later used as the SFTP host.
            result = PingExtranetServer(ip);
            if (result)
                FtpLocalPath = ip.ToString();
            else
            {
                result = PingExtranetServer(ip1);
                if (result)
                    FtpLocalPath = ip1.ToString();
            }

            // Neither address answered: the reply is a four-byte zero code followed by the ASCII
            // text of a.f.쪷(), with no length field, and then the socket is closed. On the upload
            // path the file already saved in the working directory is left in place.
            if (!result)
            {
                var str = a.f.쪷();
                var nResponseCode = 0;

                var lstBuff = new List<byte>();
                lstBuff.AddRange(BitConverter.GetBytes(nResponseCode));
                lstBuff.AddRange(System.Text.Encoding.ASCII.GetBytes(str));
                var Buff = lstBuff.ToArray();

                client.Client.Send(Buff);

                client.Client.Shutdown(SocketShutdown.Both);
                client.Client.Close();
                return;
            }

            //For group 1 Action ID : Clients connect to the FTP server
            var action = Convert.ToInt16(0);
            var sDnldLocalPath = string.Empty;
            var sDnldLocalName = string.Empty;
            var ftpRemotePath = string.Empty;
            var ftpRemoteName = string.Empty;
            var ftpMessage = string.Empty;
            var boConnRslt = true;

            // Flag 1 (file received from the client): forward it to the SFTP server and report the
            // outcome as text.
            if (dnldUpldFlag == 1)
            {
                var Result = 0;
                var replyText = string.Empty;
                var zipFileName = string.Empty;
                if (boConnRslt)
                {
                    //sftp 접속
                    action = 3;
                    sDnldLocalPath = dirInfo.ToString();
                    ftpMessage = string.Empty;
                    // Action 3 sends the received file, zips it and sends the zip. ftpMessage
                    // collects the per-file status text, and this action never assigns Result.
                    SftpDataUploadDownload(FtpLocalPath, memberId, traderId, action,
                        sDnldLocalPath, ref ftpMessage, ref Result);
                    // Name of the zip that the SFTP step leaves in the working directory; it is
                    // deleted after the reply is sent.
                    zipFileName = memberId + a.f.쪪() + traderId + a.f.쫖();

                    if (ftpMessage != string.Empty) replyText = ftpMessage;
                }
                else
                {
                    action = 2;
                    ftpRemotePath = a.f.쪡() + FtpLocalPath + a.f.쪺() + FtpUrl + a.f.쪉();
                    ftpRemoteName = memberId.ToString();
                    ftpMessage = string.Empty;
                    FtpDataUploadDownload(action, sDnldLocalPath, sDnldLocalName,
                        ftpRemotePath, ftpRemoteName, ref ftpMessage);

                    if (ftpMessage != string.Empty) replyText = ftpMessage + a.f.쫔();

                    action = 3;
                    sDnldLocalPath = dirInfo.ToString();
                    sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쪛();
                    ftpRemotePath = a.f.쪡() + FtpLocalPath + a.f.쪺() + FtpUrl + a.f.쪉() + FtpFileName;
                    ftpRemoteName = a.f.쪞();
                    ftpMessage = string.Empty;
                    FtpDataUploadDownload(action, sDnldLocalPath, sDnldLocalName, ftpRemotePath,
                        ftpRemoteName, ref ftpMessage);
                    if (ftpMessage != string.Empty) replyText = replyText + ftpMessage + a.f.쫔();
                    //---- file Zip처리
                    sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쪛();
                    zipFileName = memberId + a.f.쪪() + traderId + a.f.쫖();

                    if (File.Exists(zipFileName))
                        File.Delete(zipFileName);

                    using (var Archive =
                           ZipFile.Open(zipFileName, ZipArchiveMode.Create))
                    {
                        Archive.CreateEntryFromFile(
                            $"{sDnldLocalPath}{a.f.쩩()}{sDnldLocalName}", a.f.쪞());
                    }

                    if (File.Exists(sDnldLocalName))
                        File.Delete(sDnldLocalName);

                    action = 3;
                    sDnldLocalPath = dirInfo.ToString();
                    sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쫖();
                    ftpRemotePath = a.f.쪡() + FtpLocalPath + a.f.쪺() + FtpUrl + a.f.쪉() + FtpFileName;
                    ftpRemoteName = a.f.쩡();
                    ftpMessage = string.Empty;
                    FtpDataUploadDownload(action, sDnldLocalPath, sDnldLocalName, ftpRemotePath,
                        ftpRemoteName, ref ftpMessage);
                    if (ftpMessage != string.Empty) replyText = replyText + ftpMessage;
                }

                // Reply: a four-byte 0 followed by the status text in ASCII, with no length field,
                // so the client reads the text until the connection closes. The leading 0 is the
                // same whatever the transfers did; only the text differs.
                var retFlag = 0;
                var lstBuff = new List<byte>();
                lstBuff.AddRange(BitConverter.GetBytes(retFlag));
                lstBuff.AddRange(System.Text.Encoding.ASCII.GetBytes(replyText));
                var Buff = lstBuff.ToArray();

                client.Client.Send(Buff);

                // The zip is removed only after the reply has gone out.
                if (File.Exists(zipFileName))
                    File.Delete(zipFileName);

                client.Client.Shutdown(SocketShutdown.Both);
                client.Client.Close();
            }
            else if (dnldUpldFlag == 2)
            {
                var Result = 0;
                if (boConnRslt)
                {
                    action = 4;
                    sDnldLocalPath = dirInfo.ToString();
                    ftpMessage = string.Empty;
                    // Action 4 sets Result to 1 when the zip was fetched, 2 when the plain file
                    // was, and 0 when neither was. Result stays 0 if Connect failed or a step
                    // threw, because SftpDataUploadDownload assigns it only after a GetFile call.
                    SftpDataUploadDownload(FtpLocalPath, memberId, traderId, action,
                        sDnldLocalPath, ref ftpMessage, ref Result);
                    // Chooses the local name matching what was fetched: the zip name for 1, the
                    // plain name otherwise.
                    if (Result == 1)
                        sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쫖();
                    else if (Result == 2)
                        sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쪛();
                    else
                        sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쪛();
                }
                else
                {
                    //file 존재하는 가? zip file이 있는 가?먼저 download

                    action = 1;
                    ftpRemotePath = a.f.쪡() + FtpLocalPath + a.f.쪺() + FtpUrl + a.f.쪉();
                    ftpRemoteName = memberId.ToString();
                    ftpMessage = string.Empty;
                    if (FtpDataUploadDownload(action, sDnldLocalPath, sDnldLocalName,
                            ftpRemotePath, ftpRemoteName, ref ftpMessage))
                    {
                        action = 4;
                        sDnldLocalPath = dirInfo.ToString();
                        sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쫖();
                        ftpRemotePath = a.f.쪡() + FtpLocalPath + a.f.쪺() + FtpUrl + a.f.쪉() + FtpFileName;
                        ftpRemoteName = a.f.쩡();
                        ftpMessage = string.Empty;
                        if (!FtpDataUploadDownload(action, sDnldLocalPath, sDnldLocalName,
                                ftpRemotePath, ftpRemoteName, ref ftpMessage))
                        {
                            action = 4;
                            sDnldLocalPath = dirInfo.ToString();
                            sDnldLocalName = memberId + a.f.쪪() + traderId + a.f.쪛();
                            ftpRemotePath = a.f.쪡() + FtpLocalPath + a.f.쪺() + FtpUrl + a.f.쪉() + FtpFileName;
                            ftpRemoteName = a.f.쪞();
                            ftpMessage = string.Empty;

                            if (!FtpDataUploadDownload(action, sDnldLocalPath, sDnldLocalName,
                                    ftpRemotePath, ftpRemoteName, ref ftpMessage))
                                Result = 0;
                            else
                                Result = 2;
                        }
                        else
                        {
                            Result = 1;
                        }
                    }
                }

                // Success reply: a four-byte Result (1 zip, 2 plain) followed by the raw file
                // bytes with no length field. For example, a 3000-byte zip reaches the client as
                // 3004 bytes starting with 1. The local copy is deleted after the socket is
                // closed.
                if (Result == 1 ||
                    Result == 2)
                {
                    FileInfo FileInfo = new(sDnldLocalPath + a.f.쪉() + sDnldLocalName);

                    var retFlag = 1;
                    var file = System.Text.Encoding.ASCII.GetBytes(a.f.쫆());
                    var file1 = System.Text.Encoding.ASCII.GetBytes(a.f.쪾());
                    var lstBuff = new List<byte>();
                    lstBuff.AddRange(BitConverter.GetBytes(Result));
                    file = lstBuff.ToArray();

                    client.Client.Send(file);

                    // SendFile streams the file's contents from disk through the socket in one
                    // call.
                    client.Client.SendFile(FileInfo.FullName);

                    client.Client.Shutdown(SocketShutdown.Both);
                    client.Client.Close();
                    FileInfo.Delete();
                }
                else if (Result == 0)
                {
                    FileInfo FileInfo = new(sDnldLocalPath + a.f.쪉() + sDnldLocalName);
                    var lstBuff = new List<byte>();
                    lstBuff.AddRange(BitConverter.GetBytes(Result));
                    var file = lstBuff.ToArray();

                    // Failure reply: a four-byte 0, then the ASCII text SftpDataUploadDownload
                    // left in ftpMessage. That text is empty when Connect returned false.
                    client.Client.Send(file);

                    file = System.Text.Encoding.ASCII.GetBytes(ftpMessage);
                    client.Client.Send(file);

                    client.Client.Shutdown(SocketShutdown.Both);
                    client.Client.Close();
                }
            }

            #endregion
        }
        else
        {
            // The socket was not writable at the start, so it is closed without reading the
            // request.
            client.Client.Shutdown(SocketShutdown.Both);
            client.Client.Close();
        }
    }

    /// <summary>
    /// FTP helper selected by Action. Cases 1 and 2 issue a request on RemotePath + a.f.쪉() +
    /// RemoteName and only check its status. Case 3 writes a local file into the request stream,
    /// and case 4 saves the response body to a local file. Every request is binary and active-mode
    /// (UsePassive false). Action values outside 1–4 return true with Message untouched.
    /// </summary>
    public bool FtpDataUploadDownload(short Action, string LocalPath,
        string LocalName, string RemotePath, string RemoteName, ref string Message)
    {
        var ret = true;

        switch (Action)
        {
            case 1: // Action to connect to ftp server
            {
                FtpWebRequest request = null;
                FtpWebResponse response = null;
                try
                {
                    // Returns false only when the server answers
                    // FtpStatusCode.ActionNotTakenFileUnavailable; other WebExceptions still leave
                    // true but set Message and log. Only WebException is caught in this case.
                    request = (FtpWebRequest)WebRequest.Create(RemotePath + a.f.쪉() + RemoteName);
                    request.Credentials = new NetworkCredential(a.f.쪜(), a.f.쫍());
                    request.UseBinary = true;
                    request.UsePassive = false;
                    request.KeepAlive = true;

                    request.Method = a.f.쪲();

                    response = (FtpWebResponse)request.GetResponse();
                }
                catch (WebException ex)
                {
                    var ftpResponse = (FtpWebResponse)ex.Response;

                    if (ftpResponse.StatusCode == FtpStatusCode.ActionNotTakenFileUnavailable)
                        ret = false;
                    Message = ex.Message;
                    var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                    var sw = new StreamWriter(fs);
                    sw.WriteLine(a.f.쪍() + ex.Message);
                    sw.WriteLine(a.f.쩭() + ex.Source);
                    sw.WriteLine(a.f.쪚() + ex.StackTrace);
                    sw.WriteLine(a.f.쪢());
                    sw.Close();
                    fs.Close();
                }
                finally
                {
                    if (response != null) response.Close();
                    request = null;
                }

                break;
            }
            case 2: // Action to connect to ftp server, but remote file is zipped.

            {
                FtpWebRequest request = null;
                FtpWebResponse response = null;
                try
                {
                    request = (FtpWebRequest)WebRequest.Create(RemotePath + a.f.쪉() + RemoteName);
                    request.Credentials = new NetworkCredential(a.f.쪜(), a.f.쫍());
                    request.UseBinary = true;
                    request.UsePassive = false;
                    request.KeepAlive = true;

                    request.Method = a.f.쪲();

                    response = (FtpWebResponse)request.GetResponse();
                }
                catch (WebException ex)
                {
                    var ftpResponse = (FtpWebResponse)ex.Response;

                    // This first probe does not log. A file-unavailable status turns ret false,
                    // which triggers the second request below; any other WebException keeps true
                    // and skips it.
                    if (ftpResponse.StatusCode == FtpStatusCode.ActionNotTakenFileUnavailable)
                        ret = false;
                }
                finally
                {
                    if (response != null) response.Close();
                    request = null;
                }

                if (!ret)
                    try
                    {
                        // Second request with method a.f.쫁(). A file-unavailable status leaves
                        // false, any other WebException sets true, and a non-web exception sets
                        // false, stores its message and logs.
                        request =
                            (FtpWebRequest)WebRequest.Create(RemotePath + a.f.쪉() + RemoteName);
                        request.Credentials = new NetworkCredential(a.f.쪜(), a.f.쫍());
                        request.UseBinary = true;
                        request.UsePassive = false;
                        request.KeepAlive = true;

                        request.Method = a.f.쫁();

                        response = (FtpWebResponse)request.GetResponse();
                    }
                    catch (WebException ex)
                    {
                        var ftpResponse = (FtpWebResponse)ex.Response;

                        if (ftpResponse.StatusCode == FtpStatusCode.ActionNotTakenFileUnavailable)
                            ret = false;
                        else
                            ret = true;
                    }
                    catch (Exception e)
                    {
                        ret = false;
                        Message = e.Message;
                        var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                        var sw = new StreamWriter(fs);
                        sw.WriteLine(a.f.쪍() + e.Message);
                        sw.WriteLine(a.f.쩭() + e.Source);
                        sw.WriteLine(a.f.쪚() + e.StackTrace);
                        sw.WriteLine(a.f.쪢());
                        sw.Close();
                        fs.Close();
                    }
                    finally
                    {
                        if (response != null) response.Close();
                        request = null;
                    }

                break;
            }
            case 3: // Action to download
            {
                // Message is preset to RemoteName plus a.f.쩬() and survives only if nothing
                // throws; the catch overwrites it with the exception text.
                Message = RemoteName + a.f.쩬();
                FtpWebRequest request = null;
                FtpWebResponse response = null;
                // The request is built outside the try, so an exception from WebRequest.Create
                // leaves the method instead of returning false.
                request = (FtpWebRequest)WebRequest.Create(RemotePath + a.f.쪉() + RemoteName);
                request.Credentials = new
                    NetworkCredential(a.f.쪜(),
                        a.f.쫍());
                request.UseBinary = true;
                request.UsePassive = false;
                request.KeepAlive = true;

                try
                {
                    request.Method = a.f.쩻();
                    FileInfo SourceFile = new(LocalPath + a.f.쪉() + LocalName);
                    var SourceStream = SourceFile.OpenRead();

                    // Copies the local file into the request stream in 2048-byte blocks until Read
                    // returns 0. GetResponse, called after the stream is closed, completes the
                    // command and raises server errors as exceptions.
                    var BufferLength = 2048;
                    var buffer = new byte[BufferLength];

                    var stream = request.GetRequestStream();
                    var readBytes = SourceStream.Read(buffer, 0, BufferLength);

                    while (readBytes != 0)
                    {
                        stream.Write(buffer, 0, readBytes);
                        readBytes = SourceStream.Read(buffer, 0, BufferLength);
                    }

                    stream.Close();
                    SourceStream.Close();

                    response = (FtpWebResponse)request.GetResponse();
                }
                catch (Exception ex)
                {
                    ret = false;
                    Message = ex.Message;
                    var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                    var sw = new StreamWriter(fs);
                    sw.WriteLine(a.f.쪍() + ex.Message);
                    sw.WriteLine(a.f.쩭() + ex.Source);
                    sw.WriteLine(a.f.쪚() + ex.StackTrace);
                    sw.WriteLine(a.f.쪢());
                    sw.Close();
                    fs.Close();
                }
                finally
                {
                    if (response != null) response.Close();
                    request = null;
                }

                break;
            }
            case 4: // Action to upload
            {
                // Same preset-then-overwrite pattern for Message as case 3, here with the a.f.쪄()
                // suffix.
                Message = RemoteName + a.f.쪄();
                FtpWebRequest request = null;
                FtpWebResponse response = null;

                request = (FtpWebRequest)WebRequest.Create(RemotePath + a.f.쪉() + RemoteName);
                // This case uses a.f.쩽() as the user name, where the other cases use a.f.쪜().
                request.Credentials = new
                    NetworkCredential(a.f.쩽(),
                        a.f.쫍());
                request.UseBinary = true;
                request.UsePassive = false;
                request.KeepAlive = true;
                try
                {
                    request.Method = a.f.쪙();
                    // The response body is read in 2048-byte blocks into a file created, or
                    // truncated if present, at LocalPath + a.f.쪉() + LocalName.
                    response = (FtpWebResponse)request.GetResponse();
                    var responseStream = response.GetResponseStream();
                    var fileInfo = new FileInfo(LocalPath + a.f.쪉() + LocalName);
                    var fileStream = fileInfo.Create();

                    var bytes = 2048;
                    var buffer = new byte[bytes];
                    var currentlyRead = responseStream.Read(buffer, 0, bytes);
                    while (currentlyRead > 0)
                    {
                        fileStream.Write(buffer, 0, currentlyRead);
                        currentlyRead = responseStream.Read(buffer, 0, bytes);
                    }

                    responseStream.Close();
                    fileStream.Close();
                }
                catch (Exception ex)
                {
                    ret = false;
                    Message = ex.Message;
                    var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                    var sw = new StreamWriter(fs);
                    sw.WriteLine(a.f.쪍() + ex.Message);
                    sw.WriteLine(a.f.쩭() + ex.Source);
                    sw.WriteLine(a.f.쪚() + ex.StackTrace);
                    sw.WriteLine(a.f.쪢());
                    sw.Close();
                    fs.Close();
                }
                finally
                {
                    if (response != null) response.Close();
                    request = null;
                }

                break;
            }
        }

        return ret;
    }

    /// <summary>
    /// SFTP helper that connects through SftpClientClass to sftpServerIp on port 2222. Action 3
    /// sends the member/trader file, zips it and sends the zip. Action 4 fetches the zip or,
    /// failing that, the plain file, and reports which one through FileType. It returns false only
    /// when an exception is thrown; a failed Connect returns true with Message unchanged, and other
    /// Action values also return true.
    /// </summary>
    public bool SftpDataUploadDownload(string sftpServerIp, int memberId, int traderId, short Action, string LocalPath,
        ref string Message, ref int FileType)
    {
        var ret = true;
        switch (Action)
        {
            case 3: // Action to download
            {
                SftpClientClass sftp = null;
                try
                {
                    // The same address is given as the main host and as both alternate hosts.
                    sftp = new()
                    {
                        memberId = memberId,
                        traderId = 0,
                        sftpHost = sftpServerIp,
                        sftpPrHost = sftpServerIp,
                        sftpDrHost = sftpServerIp,
                        sftpPort = 2222,
                        sftpUserId = a.f.쪜(),
                        sftpUserAuth = a.f.쫍()
                    };
                    if (sftp.Connect())
                    {
                        // The remote directory is the member id with a.f.쫒() on both sides, and
                        // the local directory is LocalPath followed by the same text.
                        var remoteDir = a.f.쫒() + memberId.ToString() +
                                        a.f.쫒();
                        var dataExt = a.f.쪞();
                        var localDir = string.Concat(LocalPath, a.f.쫒());

                        var fName = memberId.ToString() + a.f.쪪() +
                                    traderId +
                                    a.f.쪛();
                        var remoteFile = string.Empty;
                        // PutFile's result only changes the wording of Message: a.f.쩘() on
                        // success, or a.f.쪝() plus the remoteFile it filled on failure. The zip
                        // step below runs either way.
                        if (sftp.PutFile(remoteDir, dataExt, localDir, fName, ref remoteFile))
                            Message = dataExt + a.f.쩘();
                        else
                            Message = dataExt + a.f.쪝() + remoteFile + a.f.쫔();
                        var fileNameZip = string.Empty;

                        fName = memberId.ToString() + a.f.쪪() +
                                traderId +
                                a.f.쪛();
                        fileNameZip = memberId.ToString() + a.f.쪪() +
                                      traderId +
                                      a.f.쫖();

                        // fileNameZip and fName are relative, so they resolve against the current
                        // directory. FtpServerConnectMethod passes that same directory as
                        // LocalPath, which keeps the zip, its source path and the deletion in one
                        // folder. An old zip is deleted first because ZipArchiveMode.Create opens
                        // the file as new and fails if it exists.
                        if (File.Exists(fileNameZip))
                            File.Delete(fileNameZip);

                        using (var Archive = ZipFile.Open(fileNameZip, ZipArchiveMode.Create))
                        {
                            // The archive holds a single entry named a.f.쪞(), the same text passed
                            // as dataExt for the first PutFile.
                            Archive.CreateEntryFromFile($"{LocalPath}{a.f.쩩()}{fName}", a.f.쪞());
                        }

                        // Once archived, the unzipped file is removed so only the zip remains
                        // locally; the caller deletes the zip after replying.
                        if (File.Exists(fName))
                            File.Delete(fName);

                        remoteDir = a.f.쫒() + memberId.ToString() +
                                    a.f.쫒();
                        dataExt = a.f.쩡();
                        localDir = string.Concat(LocalPath, a.f.쫒());

                        fName = memberId.ToString() + a.f.쪪() +
                                traderId +
                                a.f.쫖();
                        remoteFile = string.Empty;
                        // Message is appended to here, so the caller sees both files' status texts
                        // in one string.
                        if (sftp.PutFile(remoteDir, dataExt, localDir, fName, ref remoteFile))
                            Message += dataExt + a.f.쩬();
                        else
                            Message += dataExt + a.f.쪝() + remoteFile;
                    }
                }
                catch (Exception ex)
                {
                    ret = false;
                    Message = ex.Message;
                    var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                    var sw = new StreamWriter(fs);
                    sw.WriteLine(a.f.쪍() + ex.Message);
                    sw.WriteLine(a.f.쩭() + ex.Source);
                    sw.WriteLine(a.f.쪚() + ex.StackTrace);
                    sw.WriteLine(a.f.쪢());
                    sw.Close();
                    fs.Close();
                }
                finally
                {
                    // Disconnect runs whether Connect succeeded or a step threw, as long as the
                    // client object was created.
                    if (sftp != null) sftp.Disconnect();
                }

                break;
            }
            case 4: // Action to upload
            {
                SftpClientClass sftp = null;
                try
                {
                    sftp = new()
                    {
                        memberId = memberId,
                        traderId = traderId,
                        sftpHost = sftpServerIp,
                        sftpPrHost = sftpServerIp,
                        sftpDrHost = sftpServerIp,
                        sftpPort = 2222,
                        sftpUserId = a.f.쪜(),
                        sftpUserAuth = a.f.쫍()
                    };
                    if (sftp.Connect())
                    {
                        var remoteDir = a.f.쫒() + memberId.ToString() +
                                        a.f.쫒();
                        var dataExt = a.f.쩡();
                        var localDir = string.Concat(LocalPath, a.f.쫒());
                        var fName = memberId.ToString() + a.f.쪪() +
                                    traderId +
                                    a.f.쫖();
                        // Tries the zip first. GetFile receives Message by reference and may write
                        // to it; on success Message is replaced with a.f.쩡() plus a.f.쪄(), and
                        // FileType becomes 1.
                        if (sftp.GetFile(remoteDir, dataExt, localDir, fName, ref Message))
                        {
                            Message = dataExt + a.f.쪄();
                            FileType = 1;
                        }
                        else
                        {
                            // On failure, any partly written local zip is removed and Message is
                            // cleared before the plain file is tried.
                            if (File.Exists(localDir + fName))
                                File.Delete(localDir + fName);
                            Message = string.Empty;

                            dataExt = a.f.쪞();
                            fName = memberId.ToString() + a.f.쪪() +
                                    traderId +
                                    a.f.쪛();

                            // Second attempt, for the plain file: FileType 2 on success. Otherwise
                            // the partial file is deleted, FileType becomes 0, and Message keeps
                            // whatever GetFile wrote, which the caller forwards to the client.
                            if (sftp.GetFile(remoteDir, dataExt, localDir, fName, ref Message))
                            {
                                Message = dataExt + a.f.쪄();
                                FileType = 2;
                            }
                            else
                            {
                                if (File.Exists(localDir + fName))
                                    File.Delete(localDir + fName);
                                FileType = 0;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ret = false;
                    Message = ex.Message;
                    var fs = new FileStream(a.f.쪧(), FileMode.Append, FileAccess.Write);
                    var sw = new StreamWriter(fs);
                    sw.WriteLine(a.f.쪍() + ex.Message);
                    sw.WriteLine(a.f.쩭() + ex.Source);
                    sw.WriteLine(a.f.쪚() + ex.StackTrace);
                    sw.WriteLine(a.f.쪢());
                    sw.Close();
                    fs.Close();
                }
                finally
                {
                    if (sftp != null) sftp.Disconnect();
                }

                break;
            }
        }

        return ret;
    }

    /// <summary>
    /// Shared between threads: set by StartConnection, cleared by StopConnection or a failed start,
    /// and read on every pass of the accept loop.
    /// </summary>
    public bool listening;
    /// <summary>
    /// Thread running TcpServerConnectMethod; null before StartConnection and after StopConnection.
    /// </summary>
    public Thread m_ListeningThread;
    /// <summary>
    /// Created anew by each StartConnection call and closed by StopConnection.
    /// </summary>
    public TcpListener Listener;

    /// <summary>
    /// Bind endpoint stored by SetConnectionParameter and read by StartConnection.
    /// </summary>
    private int LocalPort;
    private IPAddress LocalIpAddr;
}
