/*
 * Keeps one shared SSH.NET SFTP client in a static field and offers connect, disconnect, download
 * and upload calls around it, plus an ICMP reachability check. ConnectMethod reads primary and
 * secondary host names from an INI file, then tries each host in turn, first with private-key
 * login and, if that fails, with a user name and password, stopping at the first live connection.
 * GetFile and PutFile call Connect() themselves when the client field is null, and Disconnect
 * clears that field so the next transfer reconnects. When SFTPLOG is true, each step appends a
 * timestamped line to 1_log/SftpBroadcast.log under the current directory.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using Renci.SshNet;
using BroadcastReceiver;
using System.Runtime.InteropServices;
using System.Text;


using BroadcastMaster;

using System.Net;
using System.Net.Sockets;
using System.IO.IsolatedStorage;
using System.Net.NetworkInformation;

namespace BroadcastHelper
{
    public static class SftpClientStaticClass
    {
        /// <summary>
        /// Win32 INI reader: copies the value of Key in Section into RetVal, up to Size characters,
        /// or copies Default when the file, section or key is missing.
        /// </summary>
        [DllImport("kernel32", EntryPoint = "GetPrivateProfileString")]
        static extern int GetPrivateProfileString(string Section, string Key, string Default, StringBuilder RetVal, int Size, string FilePath);
        /// <summary>
        /// Sends one echo request with a 1500 ms timeout and a four-byte payload. Returns true only
        /// for a Success reply, and turns any exception, such as an unreachable network, into
        /// false.
        /// </summary>
        public static bool PingSftpServer(IPAddress ServerIp)
        {
            bool pingresult = false;
            using (Ping ping = new Ping())
            {
                try
                {
                    PingReply reply = ping.Send(ServerIp, 1500, new byte[] { 0, 1, 2, 3 });
                    pingresult = (reply.Status == IPStatus.Success);

                }
                catch (Exception)
                {
                    pingresult = false;
                }
            }
            return pingresult;
        }

        /// <summary>
        /// Returns false without pinging when ServerIp is the empty string. Otherwise the text is
        /// parsed as an IP address, so null or text that is not an address throws from
        /// IPAddress.Parse instead of returning false.
        /// </summary>
        public static bool CheckServer(string ServerIp)
        {
            IPAddress ip_sftpserver = IPAddress.Parse("192.168.1.1");
            bool checkserver = false;

            if (ServerIp != string.Empty)
            {
                ip_sftpserver = IPAddress.Parse(ServerIp);
                checkserver = PingSftpServer(ip_sftpserver);
            }
            return checkserver;
        }
        /// <summary>
        /// User name for the fallback password attempt in ConnectMethod, used when sftpUserId is
        /// null or empty.
        /// </summary>
        public static string SFTP_PassswordUser = "testuser";
        /// <summary>
        /// User name for the private-key attempt; no Connect overload changes it, unlike the
        /// password attempt's user.
        /// </summary>
        public static string SFTP_PassswordlessUser = "testpl";
        /// <summary>
        /// Password for the fallback attempt, used when sftpUserAuth is null or empty.
        /// </summary>
        public static string SFTP_Passsword = "<SFTP_PASSWORD>";

        /// <summary>
        /// Gates every write to SftpBroadcast.log in this class. When it is true, the 1_log folder
        /// must already exist, because nothing here creates it; in GetFile and PutFile a failed log
        /// open skips the transfer and returns false.
        /// </summary>
        public static bool SFTPLOG = true;

        /// <summary>
        /// Shared core of every Connect overload. Returns true when a host accepted a connection,
        /// and puts every exception message gathered along the way into RetMessage, one per line;
        /// the message is empty on a clean first-try success.
        /// </summary>
        public static bool ConnectMethod(ref string RetMessage)
        {
            string localmessage = string.Empty;
            string tempmsg = string.Empty;
            bool retconnect = true;




            FileStream sftpfilestream = null;
            StreamWriter sftpstreamwriter = null;
            DateTime dtlogtime;
            try
            {
                string ReadINI = string.Empty;
                StringBuilder sb = new StringBuilder(255);

                // The INI file is 0_config/SftpServerConfig.txt under the current directory; the
                // DirectoryInfo only serves to build the full path string.
                DirectoryInfo iniFilePath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "0_config/SftpServerConfig.txt")));
                // Hosts read here replace sftpPrHost and sftpDrHost, including values just passed
                // to the Connect overloads that take hosts. A missing key yields the default and
                // leaves the field unchanged. Port and credentials are never read from this file.
                GetPrivateProfileString("sftp_server", "sftpprhost", "0.0.0.0", sb, 255, iniFilePath.ToString());
                ReadINI = sb.ToString();
                if (ReadINI != null && ReadINI != "0.0.0.0") sftpPrHost = ReadINI;

                GetPrivateProfileString("sftp_server", "sftpdrhost", "0.0.0.0", sb, 255, iniFilePath.ToString());
                ReadINI = sb.ToString();
                if (ReadINI != null && ReadINI != "0.0.0.0") sftpDrHost = ReadINI;

                if (SFTPLOG)
                {
                    // FileMode.Create truncates the log, so each connect starts a fresh
                    // SftpBroadcast.log, and the later Append opens in this class add to it.
                    sftpfilestream = new FileStream(Environment.CurrentDirectory + "/" + "1_log/SftpBroadcast.log", FileMode.Create, FileAccess.Write);
                    sftpstreamwriter = new StreamWriter(sftpfilestream);
                    dtlogtime = DateTime.Now;
                    sftpstreamwriter.WriteLine("PR Host:" + sftpPrHost + ",DR Host:" + sftpDrHost + ",Port:" + sftpPort.ToString() + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                    sftpstreamwriter.Close();
                    sftpfilestream.Close();
                }

            }
            catch (Exception ex)
            {
                // The error text is kept for the message, but retconnect is always overwritten by
                // the attempts in the loop below. A failed INI read or log write alone therefore
                // does not make the method return false.
                retconnect = false;
                localmessage = ex.Message;
                tempmsg = tempmsg + localmessage + Environment.NewLine;

            }

            // Pass 1 targets the primary host and pass 2 the secondary. The loop exits after pass
            // 1 when it connected, so the secondary host is tried only after both login methods
            // failed on the primary.
            for (int loop = 1; loop <= 2; loop++)
            {
                localmessage = string.Empty;

                if (loop == 1) sftpHost = sftpPrHost;
                else if (loop == 2) sftpHost = sftpDrHost;



                try
                {
                    if (SFTPLOG)
                    {
                        // Opened once per pass in Append mode and closed at the end of that pass.
                        sftpfilestream = new FileStream(Environment.CurrentDirectory + "/" + "1_log/SftpBroadcast.log", FileMode.Append, FileAccess.Write);
                        sftpstreamwriter = new StreamWriter(sftpfilestream);
                        dtlogtime = DateTime.Now;
                        sftpstreamwriter.WriteLine("SFTP Connecting!!!Host" + sftpHost + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                    }
                }
                catch (Exception ex)
                {

                    retconnect = false;
                    localmessage = ex.Message;
                    tempmsg = tempmsg + localmessage + Environment.NewLine;

                }


                try
                {
                    if (SFTPLOG)
                    {
                        if (sftpfilestream != null)
                        {
                            dtlogtime = DateTime.Now;
                            sftpstreamwriter.WriteLine("KEY CONNECTING!!" + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                        }
                    }

                    // keyStr is converted to ASCII bytes and parsed by SSH.NET's PrivateKeyFile;
                    // the key object is built before the memory stream is disposed.
                    PrivateKeyFile keyFile;
                    using (MemoryStream stream = new MemoryStream(Encoding.ASCII.GetBytes(keyStr)))
                    {
                        keyFile = new PrivateKeyFile(stream);
                    }
                    var keyFiles = new[] { keyFile };
                    var methods = new List<AuthenticationMethod>();
                    methods.Add(new PrivateKeyAuthenticationMethod(SFTP_PassswordlessUser, keyFiles));
                    // Combines this pass's host, the shared sftpPort and the key-based user into a
                    // login that offers only the private key.
                    var connectionInfo = new ConnectionInfo(sftpHost, sftpPort, SFTP_PassswordlessUser, methods.ToArray());


                    // Assigned to the shared field before Connect runs, so GetFile and PutFile see
                    // this client even when the handshake throws; they then rely on IsConnected.
                    clientSftpConn = new SftpClient(connectionInfo);

                    if (clientSftpConn != null)
                    {
                        // Connect throws on a refused connection, a timeout or a rejected key. The
                        // throw lands in the catch below, which sets retconnect to false.
                        clientSftpConn.Connect();
                        if (clientSftpConn.IsConnected)
                            retconnect = true;
                        else
                            retconnect = false;
                    }
                    else retconnect = false;

                    if (SFTPLOG)
                    {
                        if (sftpfilestream != null)
                        {
                            if (retconnect)
                            {
                                dtlogtime = DateTime.Now;
                                sftpstreamwriter.WriteLine("KEY SUCCESS!" + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                            }
                            else
                            {
                                dtlogtime = DateTime.Now;
                                sftpstreamwriter.WriteLine("KEY FAIL" + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                            }

                        }
                    }

                }
                catch (Exception ex)
                {
                    localmessage = string.Empty;
                    retconnect = false;

                    localmessage = ex.Message;
                    tempmsg = tempmsg + localmessage + Environment.NewLine;

                }

                finally
                {
                    // Runs whether the attempt succeeded or failed, logging the outcome and this
                    // attempt's exception text, which is empty on success.
                    if (SFTPLOG)
                    {
                        if (sftpfilestream != null)
                        {
                            dtlogtime = DateTime.Now;
                            sftpstreamwriter.WriteLine("CONNECT STATUS:" + retconnect.ToString() + "," + localmessage + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                        }
                    }
                }

                // Password fallback on the same host, reached only when the key attempt failed.
                if (!retconnect)
                {
                    try
                    {
                        if (SFTPLOG)
                        {
                            if (sftpfilestream != null)
                            {
                                dtlogtime = DateTime.Now;
                                sftpstreamwriter.WriteLine("NORMAL IP CONNECTING!!!" + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                            }
                        }

                        // Empty or null per-call credentials fall back to the class defaults. For
                        // example, Connect(h1, h2, 22, "", "") logs in as SFTP_PassswordUser with
                        // SFTP_Passsword.
                        clientSftpConn = new SftpClient(sftpHost, sftpPort, string.IsNullOrEmpty(sftpUserId) ? SFTP_PassswordUser : sftpUserId, string.IsNullOrEmpty(sftpUserAuth) ? SFTP_Passsword : sftpUserAuth);

                        if (clientSftpConn != null)
                        {
                            clientSftpConn.Connect();
                            if (clientSftpConn.IsConnected)
                                retconnect = true;
                            else
                                retconnect = false;
                        }

                        if (SFTPLOG)
                        {
                            if (sftpfilestream != null)
                            {
                                if (retconnect)
                                {
                                    dtlogtime = DateTime.Now;
                                    sftpstreamwriter.WriteLine("NORMAL IP SUCCESS!" + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                                }
                                else
                                {
                                    dtlogtime = DateTime.Now;
                                    sftpstreamwriter.WriteLine("NORMAL IP FAIL" + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                                }
                            }
                        }

                    }
                    catch (Exception ex)
                    {
                        localmessage = string.Empty;
                        retconnect =  false;
                        localmessage = ex.Message;
                        tempmsg = tempmsg + localmessage + Environment.NewLine;

                    }

                    finally
                    {
                        if (SFTPLOG)
                        {
                            if (sftpfilestream != null)
                            {
                                dtlogtime = DateTime.Now;
                                sftpstreamwriter.WriteLine("CONNECT STATUS:" + retconnect.ToString() + "," + localmessage + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                            }
                        }
                    }
                }

                // Closing the writer at the end of each pass flushes its buffer to disk.
                if (SFTPLOG)
                {
                    if (sftpfilestream != null)
                    {
                        sftpstreamwriter.Close();
                        sftpfilestream.Close();
                    }
                }

                // Both the flag and IsConnected must hold to stop early; on pass 2 the loop ends
                // either way.
                if (clientSftpConn != null && clientSftpConn.IsConnected && retconnect)
                {
                    break;
                }
            }
            // Holds the messages of all failed steps, not just the last one. When all four
            // attempts throw (key and password on both hosts), the caller gets four lines.
            localmessage = tempmsg;
            RetMessage = localmessage;

            return retconnect;
        }

        /// <summary>
        /// Uses whatever hosts, port and credentials the static fields already hold, with INI hosts
        /// taking precedence; the collected message is discarded.
        /// </summary>
        public static bool Connect()
        {
            string RetMessage = string.Empty;
            bool retconnect = true;
            retconnect = ConnectMethod(ref RetMessage);

            return retconnect;
        }

        /// <summary>
        /// Same as Connect(), but returns the collected error text through Message.
        /// </summary>
        public static bool Connect(ref string Message)
        {
            Message = string.Empty;
            bool retconnect = true;
            retconnect = ConnectMethod(ref Message);

            return retconnect;
        }

        /// <summary>
        /// Stores the arguments in the shared static fields before connecting. Later parameterless
        /// Connect calls, including the implicit ones in GetFile and PutFile, reuse them.
        /// </summary>
        public static bool Connect(string Host1, string Host2, int Port, string UserId, string UserAuth)
        {
            string RetMessage = string.Empty;
            bool retconnect = true;
            sftpPrHost = Host1;
            sftpDrHost = Host2;
            sftpPort = Port;
            sftpUserId = UserId;
            sftpUserAuth = UserAuth;
            retconnect = ConnectMethod(ref RetMessage);

            return retconnect;
        }

        /// <summary>
        /// Stores the arguments the same way as the five-argument overload and returns the error
        /// text through Message.
        /// </summary>
        public static bool Connect(string Host1, string Host2, int Port, string UserId, string UserAuth, ref string Message)
        {
            Message = string.Empty;
            bool retconnect = true;
            sftpPrHost = Host1;
            sftpDrHost = Host2;
            sftpPort = Port;
            sftpUserId = UserId;
            sftpUserAuth = UserAuth;
            retconnect = ConnectMethod(ref Message);

            return retconnect;
        }

        /// <summary>
        /// Clears the shared client so the next GetFile or PutFile reconnects. If Disconnect
        /// throws, the field keeps the old client and the error text is dropped.
        /// </summary>
        public static void Disconnect()
        {
            string localmessage = string.Empty;

            try
            {
                if (clientSftpConn != null)
                {
                    clientSftpConn.Disconnect();
                    clientSftpConn = null;
                }
            }
            catch (Exception ex)
            { localmessage = ex.Message; }
            finally
            {
            }
        }

        /// <summary>
        /// Same as Disconnect(), but passes the exception text back through Message; an empty
        /// Message means no error.
        /// </summary>
        public static void Disconnect(ref string Message)
        {
            Message = string.Empty;
            try
            {
                if (clientSftpConn != null)
                {
                    clientSftpConn.Disconnect();
                    clientSftpConn = null;
                }
            }
            catch (Exception ex)
            { Message = ex.Message; }
            finally
            {
            }
        }

        /// <summary>
        /// Downloads RemoteDir+RemoteFile to LocalFile.tmp, then replaces LocalDir+LocalFile with
        /// it. Paths are joined by plain concatenation, so both directory arguments need a trailing
        /// separator: LocalDir "C:\in\" with LocalFile "a.txt" downloads first to
        /// "C:\in\a.txt.tmp". Returns false when there is no connection, on any exception, or when
        /// the download is empty.
        /// </summary>
        public static bool GetFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile)
        {
            string tmpfn = "tmp";
            string localmessage = string.Empty;
            bool retflag = true;
            bool transferflag = false;
            Stream filestream = null;
            FileStream sftpfilestream = null;
            StreamWriter sftpstreamwriter = null;

            tmpfn = LocalFile + "." + tmpfn;

            DateTime dtlogtime;

            try
            {
                if (SFTPLOG)
                {
                    sftpfilestream = new FileStream(Environment.CurrentDirectory + "/" + "1_log/SftpBroadcast.log", FileMode.Append, FileAccess.Write);
                    sftpstreamwriter = new StreamWriter(sftpfilestream);
                    dtlogtime = DateTime.Now;
                    sftpstreamwriter.WriteLine("GetFile()" + RemoteFile + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                }

                // Connects implicitly with the stored settings, but only when no client exists. An
                // existing client whose connection has dropped is not reconnected; the IsConnected
                // check then makes the method return false.
                if (clientSftpConn == null) Connect();

                if (clientSftpConn.IsConnected)
                {
                    filestream = File.Create((LocalDir) + (tmpfn));
                    if (filestream != null)
                    {
                        clientSftpConn.DownloadFile(RemoteDir + RemoteFile, filestream);
                        filestream.Close();
                        filestream = null;

                        FileInfo fobj = new FileInfo((LocalDir) + (tmpfn));

                        // A zero-byte download counts as a failure, and any existing LocalFile is
                        // left untouched.
                        if (fobj.Length <= 0)
                        {
                            File.Delete(LocalDir + tmpfn);
                            transferflag = false;
                            retflag = false;
                        }
                        else
                        {
                            // Deletes first because File.Move does not overwrite an existing
                            // target.
                            if (File.Exists(LocalDir + LocalFile)) File.Delete(LocalDir + LocalFile);
                            File.Move(LocalDir + tmpfn, LocalDir + LocalFile);
                            transferflag = true;
                        }
                    }
                }
                else retflag = false;
            }
            catch (Exception ex)
            {
                if ((filestream != null))
                {
                    filestream.Close();
                    filestream = null;
                }

                // Removes a partial temp file so a failed download does not leave LocalFile.tmp
                // behind.
                if (File.Exists(LocalDir + tmpfn)) File.Delete(LocalDir + tmpfn);

                transferflag = false;
                retflag = false;
                localmessage = ex.Message;
            }
            finally
            {
                if (filestream != null)
                {
                    filestream.Close();
                    filestream = null;
                }
                // After a successful move the temp name no longer exists, so this only removes a
                // temp file left by an earlier step.
                if (File.Exists(LocalDir + tmpfn)) File.Delete(LocalDir + tmpfn);

                if (SFTPLOG)
                {
                    if (sftpfilestream != null)
                    {
                        dtlogtime = DateTime.Now;
                        // transferflag appears only in the log; the caller sees retflag.
                        sftpstreamwriter.WriteLine("FINALLY!!!" + transferflag.ToString() + "," + localmessage + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                        sftpstreamwriter.Close();
                        sftpfilestream.Close();
                    }
                }
            }

            return retflag;
        }
        /// <summary>
        /// Same steps as the four-argument GetFile, but the exception text is returned through
        /// Message as well as logged.
        /// </summary>
        public static bool GetFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile, ref string Message)
        {
            string tmpfn = "tmp";
            Message = string.Empty;
            bool retflag = true;
            bool transferflag = false;
            Stream filestream = null;
            FileStream sftpfilestream = null;
            StreamWriter sftpstreamwriter = null;

            tmpfn = LocalFile + "." + tmpfn;

            DateTime dtlogtime;

            try
            {
                if (SFTPLOG)
                {
                    sftpfilestream = new FileStream(Environment.CurrentDirectory + "/" + "1_log/SftpBroadcast.log", FileMode.Append, FileAccess.Write);
                    sftpstreamwriter = new StreamWriter(sftpfilestream);
                    dtlogtime = DateTime.Now;
                    sftpstreamwriter.WriteLine("GetFile()" + RemoteFile + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                }

                if (clientSftpConn == null) Connect();

                if (clientSftpConn.IsConnected)
                {
                    filestream = File.Create((LocalDir) + (tmpfn));
                    if (filestream != null)
                    {
                        clientSftpConn.DownloadFile(RemoteDir + RemoteFile, filestream);
                        filestream.Close();
                        filestream = null;

                        FileInfo fobj = new FileInfo((LocalDir) + (tmpfn));

                        if (fobj.Length <= 0)
                        {
                            File.Delete(LocalDir + tmpfn);
                            transferflag = false;
                            retflag = false;
                        }
                        else
                        {
                            if (File.Exists(LocalDir + LocalFile)) File.Delete(LocalDir + LocalFile);
                            File.Move(LocalDir + tmpfn, LocalDir + LocalFile);
                            transferflag = true;
                        }
                    }
                }
                else retflag = false;
            }
            catch (Exception ex)
            {
                if ((filestream != null))
                {
                    filestream.Close();
                    filestream = null;
                }

                if (File.Exists(LocalDir + tmpfn)) File.Delete(LocalDir + tmpfn);

                transferflag = false;
                retflag = false;
                Message = ex.Message;
            }
            finally
            {
                if (filestream != null)
                {
                    filestream.Close();
                    filestream = null;
                }
                if (File.Exists(LocalDir + tmpfn)) File.Delete(LocalDir + tmpfn);

                if (SFTPLOG)
                {
                    if (sftpfilestream != null)
                    {
                        dtlogtime = DateTime.Now;
                        sftpstreamwriter.WriteLine("FINALLY!!!" + transferflag.ToString() + "," + Message + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                        sftpstreamwriter.Close();
                        sftpfilestream.Close();
                    }
                }
            }

            return retflag;
        }

        /// <summary>
        /// Uploads LocalDir+LocalFile to RemoteDir+RemoteFile, joining the parts by plain
        /// concatenation, and creates RemoteDir first when it is missing. Returns false when there
        /// is no connection or on any exception, such as a missing local file.
        /// </summary>
        public static bool PutFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile)
        {
            string localmessage = string.Empty;
            bool retflag = true;

            bool transferflag = false;
            Stream filestream = null;

            FileStream sftpfilestream = null;
            StreamWriter sftpstreamwriter = null;
            DateTime dtlogtime;
            try
            {
                if (SFTPLOG)
                {
                    sftpfilestream = new FileStream(Environment.CurrentDirectory + "/" + "1_log/SftpBroadcast.log", FileMode.Append, FileAccess.Write);
                    sftpstreamwriter = new StreamWriter(sftpfilestream);
                    dtlogtime = DateTime.Now;
                    sftpstreamwriter.WriteLine("PutFile()" + RemoteFile + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                }

                if (clientSftpConn == null) Connect();

                if (clientSftpConn.IsConnected)
                {
                    // SFTP directory creation makes a single level, so RemoteDir's parent must
                    // already exist on the server.
                    if (!clientSftpConn.Exists(RemoteDir))
                        clientSftpConn.CreateDirectory(RemoteDir);

                    filestream = File.OpenRead((LocalDir) + (LocalFile));
                    clientSftpConn.UploadFile(filestream, RemoteDir + RemoteFile);
                    transferflag = true;
                }
                else retflag = false;
            }
            catch (Exception ex)
            {
                transferflag = false;
                retflag = false;
                localmessage = ex.Message;
            }
            finally
            {
                // The local file is closed here after success or failure, so it is not left open.
                if (filestream != null)
                    filestream.Close();

                if (SFTPLOG)
                {
                    if (sftpfilestream != null)
                    {
                        dtlogtime = DateTime.Now;
                        sftpstreamwriter.WriteLine("FINALLY!!!" + transferflag.ToString() + "," + localmessage + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                        sftpstreamwriter.Close();
                        sftpfilestream.Close();
                    }
                }
            }

            return retflag;
        }

        /// <summary>
        /// Same as the four-argument PutFile, but returns the exception text through Message.
        /// </summary>
        public static bool PutFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile, ref string Message)
        {
            Message = string.Empty;
            bool retflag = true;

            bool transferflag = false;
            Stream filestream = null;
            FileStream sftpfilestream = null;
            StreamWriter sftpstreamwriter = null;
            DateTime dtlogtime;

            try
            {
                if (SFTPLOG)
                {
                    sftpfilestream = new FileStream(Environment.CurrentDirectory + "/" + "1_log/SftpBroadcast.log", FileMode.Append, FileAccess.Write);
                    sftpstreamwriter = new StreamWriter(sftpfilestream);
                    dtlogtime = DateTime.Now;
                    sftpstreamwriter.WriteLine("PutFile()" + RemoteFile + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                }

                if (clientSftpConn == null) Connect();

                if (clientSftpConn.IsConnected)
                {
                    if (!clientSftpConn.Exists(RemoteDir))
                        clientSftpConn.CreateDirectory(RemoteDir);

                    filestream = File.OpenRead((LocalDir) + (LocalFile));
                    clientSftpConn.UploadFile(filestream, RemoteDir + RemoteFile);
                    transferflag = true;
                }
                else retflag = false;
            }
            catch (Exception ex)
            {
                transferflag = false;
                retflag = false;
                Message = ex.Message;
            }
            finally
            {
                if (filestream != null)
                    filestream.Close();

                if (SFTPLOG)
                {
                    if (sftpfilestream != null)
                    {
                        dtlogtime = DateTime.Now;
                        sftpstreamwriter.WriteLine("FINALLY!!!" + transferflag.ToString() + "," + Message + "," + dtlogtime.ToString("yyyy-MM-dd HH:mm:ss"));
                        sftpstreamwriter.Close();
                        sftpfilestream.Close();
                    }
                }
            }

            return retflag;
        }


        /// <summary>
        /// The single SFTP client used by every method; null means not yet connected, or cleared by
        /// Disconnect. Calls from separate threads all act on this one instance.
        /// </summary>
        public static SftpClient clientSftpConn = null;
        public static Int64 memberId = 0;
        public static Int64 traderId = 0;

        /// <summary>
        /// Host of the current ConnectMethod pass, copied from sftpPrHost on pass 1 and from
        /// sftpDrHost on pass 2.
        /// </summary>
        public static string sftpHost = string.Empty;
        public static string sftpPrHost = string.Empty;
        public static string sftpDrHost = string.Empty;
        /// <summary>
        /// Set only by the Connect overloads that take a Port; the INI file does not supply it.
        /// </summary>
        public static int sftpPort = 0;
        public static string sftpUserId = string.Empty;
        public static string sftpUserAuth = string.Empty;

        /// <summary>
        /// Private key text for the first login attempt, read by PrivateKeyFile as ASCII bytes.
        /// </summary>
        public static string keyStr = "<SFTP_PRIVATE_KEY>";
    }
}
