/*
 * Wraps one SSH.NET SftpClient, held in clientSftpConn, which the connect, upload and download
 * calls share and reuse. ConnectMethod reads primary and secondary host names from an ini file. It
 * then tries each host in turn, first with key-based login and then with password login, and stops
 * at the first host that connects. GetFile and PutFile connect on demand when no client exists and
 * report success as a bool, with an optional message. GetFile downloads through a temporary name,
 * and PutFile creates the remote directory when it is missing. When SFTPLOG is true each step is
 * written to one fixed log file, which ConnectMethod truncates and the transfer methods append to.
 */
using System.Runtime.InteropServices;
using System.Text;
using System.Net.NetworkInformation;
using System;
using System.IO;
using System.Collections.Generic;
using Renci.SshNet;
namespace BroadcastHelper
{
    /// <summary>
    /// Instances hold state: the host, port and credential fields set before or by Connect are what
    /// ConnectMethod reads, and clientSftpConn is reassigned by each connection attempt that gets
    /// as far as building a client.
    /// </summary>
    public class SftpClientClass
    {
        /// <summary>
        /// User name for the password login, used only when sftpUserId is null or empty.
        /// </summary>
        public string SFTP_PassswordUser = "";
        /// <summary>
        /// User name for the key-based login in ConnectMethod; it is passed both to the key
        /// authentication method and to the ConnectionInfo.
        /// </summary>
        public string SFTP_PassswordlessUser = "";

        /// <summary>
        /// Password for the fallback login, used only when sftpUserAuth is null or empty.
        /// </summary>
        public string SFTP_Passsword = "";

        /// <summary>
        /// Private key text that PrivateKeyFile parses from an ASCII stream on every key-based
        /// attempt; being static, it is shared by all instances.
        /// </summary>
        public static string keyStr = "<RSA private key placeholder>";

        /// <summary>
        /// When true, ConnectMethod, GetFile and PutFile write progress lines to the log file under
        /// C:\BroadcastHelper; if that file cannot be opened, GetFile and PutFile go to their catch
        /// and return false before transferring anything.
        /// </summary>
        public bool SFTPLOG = true;               //SFTP 로그사용

        /// <summary>
        /// Shared connection: set by ConnectMethod, cleared by Disconnect, and checked for null by
        /// GetFile and PutFile to decide whether to connect first.
        /// </summary>
        public SftpClient clientSftpConn = null;
        public long memberId = 0;
        public long traderId = 0;
        /// <summary>
        /// Host of the current attempt; ConnectMethod sets it to sftpPrHost on the first pass and
        /// to sftpDrHost on the second.
        /// </summary>
        public string sftpHost = string.Empty;
        /// <summary>
        /// Primary and secondary hosts; a non-empty sftpHost1 or sftpHost2 entry in the ini file
        /// overwrites them at the start of each ConnectMethod call.
        /// </summary>
        public string sftpPrHost = string.Empty;
        public string sftpDrHost = string.Empty;
        /// <summary>
        /// Port for both hosts and both login kinds; it is not read from the ini file, so callers
        /// set it here or through the Connect overloads that take a port.
        /// </summary>
        public int sftpPort = 0;
        /// <summary>
        /// Optional overrides for the password login's user and password; a null or empty value
        /// falls back to the matching SFTP_* field.
        /// </summary>
        public string sftpUserId = string.Empty;
        public string sftpUserAuth = string.Empty;

        /// <summary>
        /// Win32 ini reader: copies the value of key in section into retVal, at most size
        /// characters, or copies defVal when the key or file is missing.
        /// </summary>
        [DllImport("kernel32")]
        private static extern int GetPrivateProfileString(string section, string key, string defVal, StringBuilder retVal, int size, string filePath);

        /// <summary>
        /// Sends one ICMP echo with a 4-byte payload and a 1500 ms timeout; returns true only on an
        /// IPStatus.Success reply, and false on any other status or on any exception from Send.
        /// </summary>
        public bool PingSftpServer(System.Net.IPAddress ServerIp) //송출 SW용
        {
            bool rtn = false;

            using (var pingSender = new Ping())
            {
                try
                {
                    var reply = pingSender.Send(ServerIp, 1500, new byte[] { 0, 1, 2, 3 });
                    if (reply.Status == IPStatus.Success)
                        rtn = true;
                    else
                        rtn = false;
                }
                catch (Exception ex)
                {
                    rtn = false;
                }
            }

            return rtn;
        }

        /// <summary>
        /// Pings ServerIp if it is not the empty string; an empty string returns false without a
        /// ping. The address parsed at declaration is overwritten before use. A null or malformed
        /// ServerIp makes IPAddress.Parse throw out of this method, because only the ping itself is
        /// guarded.
        /// </summary>
        public bool CheckServer(string ServerIp) //송출 SW용
        {
            System.Net.IPAddress ip = System.Net.IPAddress.Parse("203.0.113.10");
            bool rtn = false;
            if (ServerIp != string.Empty)
            {
                ip = System.Net.IPAddress.Parse(ServerIp);
                rtn = PingSftpServer(ip);
            }

            return rtn;
        }

        /// <summary>
        /// Core routine behind every Connect overload. It returns true once a host accepts a login.
        /// RetMessage gets every error text collected across both hosts and both login kinds,
        /// joined with '/', even when a later attempt succeeds. Example: the key login to the
        /// primary throws "X" and the password login then connects, so the result is true with
        /// RetMessage "X/".
        /// </summary>
        public bool ConnectMethod(ref string RetMessage)
        {
            string Message = string.Empty;
            string ErrorMessage = string.Empty;

            // Starts true, but each connection step overwrites it, so the value returned is that
            // of the last attempt made.
            bool rtnval = true;

            FileStream fs = null;
            StreamWriter sw = null;

            DateTime dtTime;

            try
            {
                string returnedValue = string.Empty;
                StringBuilder strbld = new StringBuilder(255);

                // The ini path is resolved two levels above the process's current directory, not
                // the executable's folder, so it changes if the working directory changes.
                var iniFilePath = System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, "../../BroadcastHelper.ini"));

                DirectoryInfo thisDir = new DirectoryInfo(iniFilePath);

                // The same StringBuilder is reused, and each call rewrites it; a missing key
                // yields the empty default, which leaves the current host field unchanged.
                GetPrivateProfileString("BroadcastHelper", "sftpHost1", "", strbld, 255, thisDir.ToString());
                returnedValue = strbld.ToString();
                if (returnedValue != null && returnedValue != string.Empty)
                    sftpPrHost = returnedValue;

                GetPrivateProfileString("BroadcastHelper", "sftpHost2", "", strbld, 255, thisDir.ToString());
                returnedValue = strbld.ToString();
                if (returnedValue != null && returnedValue != string.Empty)
                    sftpDrHost = returnedValue;

                // FileMode.Create truncates the log, so each ConnectMethod call starts a fresh log
                // that the later steps and the transfer methods append to.
                if (SFTPLOG == true)
                {
                    fs = new FileStream("C:\\BroadcastHelper\\Log_259900_Sftp_CreateMethod.txt", FileMode.Create, FileAccess.Write);
                    sw = new StreamWriter(fs);
                    dtTime = DateTime.Now;
                    sw.WriteLine("sftpPrHost ::" + sftpPrHost + "/ sftpDrHost::" + sftpDrHost + "/ sftpPort::" + sftpPort.ToString() + "/ " +
                        dtTime.ToString("yyyyMMdd HH:mm:ss"));
                    sw.Close();
                    fs.Close();
                }
            }
            catch (Exception ex)
            {
                // A failure while reading the ini or writing the first log line is recorded but
                // does not stop the host loop; the connection attempts overwrite rtnval
                // afterwards.
                rtnval = false;
                Message = ex.Message;

                ErrorMessage = ErrorMessage + Message + "/";
            }

            // Pass 1 uses the primary host and pass 2 the secondary; the loop breaks after the
            // first pass whose client ends connected with rtnval true.
            for (int index = 1; index <= 2; index++)
            {
                // Message holds only this pass's latest error, for the per-attempt log lines,
                // while ErrorMessage keeps accumulating for the caller.
                Message = string.Empty;
                if (index == 1) sftpHost = sftpPrHost;
                else if (index == 2) sftpHost = sftpDrHost;

                try
                {
                    // The log is reopened in append mode for each pass and closed at the end of
                    // that pass; the later fs != null checks skip logging when no log was opened.
                    if (SFTPLOG == true)
                    {
                        //Log 생성
                        fs = new FileStream("C:\\BroadcastHelper\\Log_259900_Sftp_CreateMethod.txt", FileMode.Append, System.IO.FileAccess.Write);
                        sw = new StreamWriter(fs);
                        dtTime = DateTime.Now;
                        sw.WriteLine("TRY PASSWORDLESS, CURRENT SftpHost ::" + sftpHost + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                    }
                }
                catch (Exception ex)
                {
                    rtnval = false;
                    Message = ex.Message;

                    ErrorMessage = ErrorMessage + Message + "/";
                }

                try
                {
                    try
                    {
                        if (SFTPLOG == true)
                        {
                            if (fs != null)
                            {
                                //Log 생성
                                dtTime = DateTime.Now;
                                sw.WriteLine("PASSWORDLESS CONNECT ATTEMP " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                            }
                        }

                        //***********************************************
                        // Public Key 인증 Start
                        //***********************************************
                        PrivateKeyFile rsaKey;
                        // The key text is parsed on every attempt from a fresh stream; a key that
                        // PrivateKeyFile cannot parse throws here and is handled like a failed
                        // login, which moves on to the password login.
                        using (var stream = new MemoryStream(System.Text.Encoding.ASCII.GetBytes(keyStr)))
                            rsaKey = new PrivateKeyFile(stream);
                        PrivateKeyFile[] keyFiles = new[] { rsaKey };
                        var methods = new List<AuthenticationMethod>();
                        // Only the key method is offered in this ConnectionInfo, so this attempt
                        // cannot use a password; the password path below builds a separate client.
                        methods.Add(new PrivateKeyAuthenticationMethod(SFTP_PassswordlessUser, keyFiles));

                        var ConnNfo = new ConnectionInfo(sftpHost, sftpPort,
                            SFTP_PassswordlessUser,
                            methods.ToArray());

                        //***********************************************
                        // Public Key 인증 End
                        //***********************************************

                        clientSftpConn = new SftpClient(ConnNfo);

                        if (clientSftpConn != null)
                        {
                            // Connect throws when the host refuses, times out or rejects the key;
                            // the catch below turns that into rtnval false, which triggers the
                            // password login on the same host.
                            clientSftpConn.Connect();

                            if (clientSftpConn.IsConnected == true)
                                rtnval = true;
                            else
                                rtnval = false;
                        }
                        else
                            rtnval = false;

                        if (SFTPLOG == true)
                        {
                            //Log 생성
                            if (fs != null)
                            {
                                if (rtnval == true)
                                {
                                    dtTime = DateTime.Now;
                                    sw.WriteLine("PASSWORDLESS CONNECT SUCCESS!!! " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                                }
                                else
                                {
                                    dtTime = DateTime.Now;
                                    sw.WriteLine("PASSWORDLESS CONNECT FAILURE??? TRY ORGNIAL WAY " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any failure in the key attempt, including a key parse error, lands here
                        // and sends control to the password login below.
                        rtnval = false;
                        Message = ex.Message;

                        ErrorMessage = ErrorMessage + Message + "/";
                    }
                }
                finally
                {
                    // Written in a finally so the outcome line appears even after an exception;
                    // Message here is this attempt's error text or empty.
                    if (SFTPLOG == true)
                    {
                        if (fs != null)
                        {
                            //Log 생성
                            dtTime = DateTime.Now;
                            sw.WriteLine("Connection Completed :::::: Pass ::: " + rtnval.ToString() + "/ " + Message + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                        }
                    }
                }

                // The password login runs only when the key attempt on the same host failed, and
                // it replaces clientSftpConn with a new client.
                if(rtnval == false)
                {
                    try
                    {
                        try
                        {
                            if (SFTPLOG == true)
                            {
                                if (fs != null)
                                {
                                    //Log 생성
                                    dtTime = DateTime.Now;
                                    sw.WriteLine("TRY ORGINAL WAY, NOW ::::: " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                                }
                            }

                            // The user and the password are chosen independently: each comes from
                            // sftpUserId or sftpUserAuth when non-empty, otherwise from
                            // SFTP_PassswordUser or SFTP_Passsword.
                            clientSftpConn = new SftpClient(sftpHost, sftpPort,
                                string.IsNullOrEmpty(sftpUserId) ? SFTP_PassswordUser : sftpUserId,
                                string.IsNullOrEmpty(sftpUserAuth) ? SFTP_Passsword : sftpUserAuth);

                            if (clientSftpConn != null)
                            {
                                clientSftpConn.Connect();

                                if (clientSftpConn.IsConnected == true)
                                    rtnval = true;
                                else
                                    rtnval = false;
                            }

                            if (SFTPLOG == true)
                            {
                                //Log 생성
                                if (fs != null)
                                {
                                    if (rtnval == true)
                                    {
                                        dtTime = DateTime.Now;
                                        sw.WriteLine("ORGINAL WAY CONNECT SUCCESS!!! " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                                    }
                                    else
                                    {
                                        dtTime = DateTime.Now;
                                        sw.WriteLine("ORGINAL WAY CONNECT FAILURE??? " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                                    }
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            // An exception here also leaves rtnval false, so the loop moves on to
                            // the secondary host, or ends with false after the secondary.
                            rtnval = false;
                            Message = ex.Message;

                            ErrorMessage = ErrorMessage + Message + "/";
                        }
                    }
                    finally
                    {
                        if (SFTPLOG == true)
                        {
                            if (fs != null)
                            {
                                //Log 생성
                                dtTime = DateTime.Now;
                                sw.WriteLine("Connection Completed :::::: Pass ::: " + rtnval.ToString() + "/ " + Message + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                            }
                        }
                    }
                }

                // Closing the writer at the end of every pass flushes this pass's lines before the
                // next pass reopens the file in append mode.
                if (SFTPLOG == true)
                {
                    if (fs != null)
                    {
                        //Log 생성
                        sw.Close();
                        fs.Close();
                    }
                }

                // Breaking here keeps clientSftpConn pointing at the connected client; if both
                // passes fail, it holds whatever client the last attempt built, and rtnval is
                // false.
                if (clientSftpConn != null)
                {
                    if (clientSftpConn.IsConnected == true)
                        if(rtnval == true)
                            break;
                }
            }

            // Only the accumulated ErrorMessage reaches the caller; after a first-try success with
            // no earlier error it is empty.
            Message = ErrorMessage;
            RetMessage = Message;
            return rtnval;
        }

        /// <summary>
        /// The password login uses sftpUserId and sftpUserAuth when set, else the SFTP_* user and
        /// password fields. Hosts come from the ini file or from earlier assignments.
        /// </summary>
        public bool Connect() //송출 SW용
        {
            // Any error text from ConnectMethod is dropped here; use the ref overload to read it.
            string Message = string.Empty;
            bool rtnval = true;

            rtnval = ConnectMethod(ref Message);

            return rtnval;
        }

        /// <summary>
        /// Clears the caller's Message, then returns ConnectMethod's collected error text in it
        /// along with the result.
        /// </summary>
        public bool Connect(ref string Message) //송출 SW용
        {
            Message = string.Empty;
            bool rtnval = true;

            rtnval = ConnectMethod(ref Message);

            return rtnval;
        }

        /// <summary>
        /// Stores the hosts, port and credentials in the fields before connecting, so later
        /// on-demand reconnects from GetFile or PutFile reuse them; non-empty ini host entries
        /// still override Host1 and Host2.
        /// </summary>
        public bool Connect(string Host1, string Host2, int Port, string UserId, string UserAuth) //송출 SW용
        {
            string Message = string.Empty;
            bool rtnval = true;

            sftpPrHost = Host1;
            sftpDrHost = Host2;
            sftpPort = Port;
            sftpUserId = UserId;
            sftpUserAuth = UserAuth;

            rtnval = ConnectMethod(ref Message);

            return rtnval;
        }

        /// <summary>
        /// Same as the five-argument overload, but also returns the collected error text through
        /// Message.
        /// </summary>
        public bool Connect(string Host1, string Host2, int Port, string UserId, string UserAuth, ref string Message) //송출 SW용
        {
            Message = string.Empty;
            bool rtnval = true;

            sftpPrHost = Host1;
            sftpDrHost = Host2;
            sftpPort = Port;
            sftpUserId = UserId;
            sftpUserAuth = UserAuth;

            rtnval = ConnectMethod(ref Message);

            return rtnval;
        }

        /// <summary>
        /// Disconnects and clears clientSftpConn so the next GetFile or PutFile reconnects; with no
        /// client it does nothing. An exception from Disconnect is swallowed and leaves the field
        /// set.
        /// </summary>
        public void Disconnect() //송출 SW용
        {
            string Message = string.Empty;

            try
            {
                if (clientSftpConn != null)
                { 
                    clientSftpConn.Disconnect();
                    clientSftpConn = null;
                }
            }
            catch (Exception ex)
            {
                Message = ex.Message;
            }
            finally
            {

            }
        }

        /// <summary>
        /// Same as Disconnect(), but returns the exception text in Message, which is cleared first.
        /// </summary>
        public void Disconnect(ref string Message) //송출 SW용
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
            {
                Message = ex.Message;
            }
            finally
            {

            }
        }

        /// <summary>
        /// Downloads RemoteDir+RemoteFile into LocalDir+LocalFile through a temporary file, so an
        /// existing local file is replaced only after a non-empty download completes. Paths are
        /// joined by plain concatenation, so each directory must end with its separator.
        /// </summary>
        public bool GetFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile) //다운로드 SW용
        {
            string FiletoDownload = "temp";
            string Message = string.Empty;
            bool rtnval = true;
            bool downloaded = false;

            Stream fileStream = null;

            FileStream fs = null;
            StreamWriter sw = null;

            DateTime dtTime;

            // The temporary name is the local name plus ".tttemp"; for example, "data.csv" becomes
            // "data.csv.tttemp" in LocalDir.
            FiletoDownload = LocalFile + ".tt" + FiletoDownload;

            try
            {
                if (SFTPLOG == true)
                {
                    //Log 생성
                    fs = new FileStream("C:\\BroadcastHelper\\Log_259900_Sftp_CreateMethod.txt", FileMode.Append, FileAccess.Write);
                    sw = new StreamWriter(fs);
                    dtTime = DateTime.Now;
                    sw.WriteLine("FROM REMOTE FILE ::" + RemoteFile + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                }


                // Connects on demand with the stored fields; the result is not checked, so the
                // IsConnected test below decides what happens next.
                if (clientSftpConn == null)
                    Connect();

                // If no connected client results, this branch returns false without creating or
                // touching any local file.
                if (clientSftpConn.IsConnected == true)
                {
                    // File.Create overwrites any temp file left behind by an earlier run.
                    fileStream = File.Create(LocalDir + FiletoDownload);

                    if (fileStream != null)
                    {
                        clientSftpConn.DownloadFile(RemoteDir + RemoteFile, fileStream);
                        fileStream.Close();
                        fileStream = null;
                        var info = new FileInfo(LocalDir + FiletoDownload);
                        // A zero-length download counts as failure: the temp file is removed, and
                        // any existing local file is left untouched.
                        if (!(info.Length > 0))
                        {
                            File.Delete(LocalDir + FiletoDownload);
                            downloaded = false;
                            rtnval = false;
                        }
                        else
                        {
                            // The two-argument File.Move does not overwrite, so the old local file
                            // is deleted first.
                            if (File.Exists(LocalDir + LocalFile))
                                File.Delete(LocalDir + LocalFile);
                            File.Move(LocalDir + FiletoDownload, LocalDir + LocalFile);
                            downloaded = true;
                        }
                    }
                }
                else
                    rtnval = false;
            }
            catch (Exception ex)
            {
                // On any exception the temp stream is closed and the temp file deleted, and false
                // is returned with the exception text in Message.
                if (fileStream != null)
                {
                    fileStream.Close();
                    fileStream = null;
                }

                if (File.Exists(LocalDir + FiletoDownload))
                    File.Delete(LocalDir + FiletoDownload);

                downloaded = false;
                rtnval = false;
                Message = ex.Message;
            }
            finally
            {
                if (fileStream != null)
                {
                    fileStream.Close();
                    fileStream = null;
                }

                // After a successful move the temp file no longer exists, so this cleanup only
                // acts when an earlier step left it behind.
                if (File.Exists(LocalDir + FiletoDownload))
                    File.Delete(LocalDir + FiletoDownload);

                if (SFTPLOG == true)
                {
                    if (fs != null)
                    {
                        //Log 생성
                        dtTime = DateTime.Now;
                        // The log records downloaded, which is true only after the move has
                        // succeeded.
                        sw.WriteLine("Downloaded :::::: Downloaded ::: " + downloaded.ToString() + "/ " + Message + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                        sw.Close();
                        fs.Close();
                    }
                }
            }

            return rtnval;
        }

        /// <summary>
        /// Same flow as the four-argument GetFile; Message is assigned only when an exception
        /// occurs, so on success or on a non-exception failure it keeps the caller's value.
        /// </summary>
        public bool GetFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile, ref string Message) //다운로드 SW용
        {
            string FiletoDownload = "temp";
            bool rtnval = true;
            bool downloaded = false;

            Stream fileStream = null;

            FileStream fs = null;
            StreamWriter sw = null;

            DateTime dtTime;

            FiletoDownload = LocalFile + ".tt" + FiletoDownload;

            try
            {
                if (SFTPLOG == true)
                {
                    //Log 생성
                    fs = new FileStream("C:\\BroadcastHelper\\Log_259900_Sftp_CreateMethod.txt", FileMode.Append, FileAccess.Write);
                    sw = new StreamWriter(fs);
                    dtTime = DateTime.Now;
                    sw.WriteLine("FROM REMOTE FILE ::" + RemoteFile + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                }

                if (clientSftpConn == null)
                    Connect();

                if (clientSftpConn.IsConnected == true)
                {
                    fileStream = File.Create(LocalDir + FiletoDownload);

                    if (fileStream != null)
                    {
                        clientSftpConn.DownloadFile(RemoteDir + RemoteFile, fileStream);
                        fileStream.Close();
                        fileStream = null;
                        
                        var info = new FileInfo(LocalDir + FiletoDownload);
                        if (!(info.Length > 0))
                        {
                            File.Delete(LocalDir + FiletoDownload);
                            downloaded = false;
                            rtnval = false;
                        }
                        else
                        {
                            if (File.Exists(LocalDir + LocalFile))
                                File.Delete(LocalDir + LocalFile);
                            File.Move(LocalDir + FiletoDownload, LocalDir + LocalFile);
                            downloaded = true;
                        }
                    }
                }
                else
                    rtnval = false;
            }
            catch (Exception ex)
            {
                if (fileStream != null)
                {
                    fileStream.Close();
                    fileStream = null;
                }

                if (File.Exists(LocalDir + FiletoDownload))
                    File.Delete(LocalDir + FiletoDownload);

                downloaded = false;
                rtnval = false;
                Message = ex.Message;
            }
            finally
            {
                if (fileStream != null)
                {
                    fileStream.Close();
                    fileStream = null;
                }

                if (File.Exists(LocalDir + FiletoDownload))
                    File.Delete(LocalDir + FiletoDownload);

                if (SFTPLOG == true)
                {
                    if (fs != null)
                    {
                        //Log 생성
                        dtTime = DateTime.Now;
                        sw.WriteLine("Downloaded :::::: Downloaded ::: " + downloaded.ToString() + "/ " + Message + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                        sw.Close();
                        fs.Close();
                    }
                }
            }

            return rtnval;
        }

        /// <summary>
        /// Uploads LocalDir+LocalFile to RemoteDir+RemoteFile over the shared client, and creates
        /// RemoteDir when it does not exist. Returns false without uploading when the client is not
        /// connected, and false on any exception.
        /// </summary>
        public bool PutFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile) //송출 SW용
        {
            string Message = string.Empty;
            bool rtnval = true;
            bool uploaded = false;

            Stream fileStream = null;

            FileStream fs = null;
            StreamWriter sw = null;

            DateTime dtTime;

            try
            {
                if (SFTPLOG == true)
                {
                    //Log 생성
                    fs = new FileStream("C:\\BroadcastHelper\\Log_259900_Sftp_CreateMethod.txt", FileMode.Append, FileAccess.Write);
                    sw = new StreamWriter(fs);
                    dtTime = DateTime.Now;
                    sw.WriteLine("PUT TO REMOTE FILE ::" + RemoteFile + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                }

                // When there is no client, including after Disconnect, this reconnects with the
                // stored fields.
                if (clientSftpConn == null)
                    Connect();

                if (clientSftpConn.IsConnected == true)
                {
                    //폴더 체크 후 생성.
                    if (!clientSftpConn.Exists(RemoteDir))
                        clientSftpConn.CreateDirectory(RemoteDir);
                    // If the local file does not exist, File.OpenRead throws, and that is caught
                    // and reported as failure.
                    fileStream = File.OpenRead(LocalDir + LocalFile);
                    clientSftpConn.UploadFile(fileStream, RemoteDir + RemoteFile);

                    // uploaded is set only after UploadFile returns without throwing, and it only
                    // feeds the log line.
                    uploaded = true;
                }
                else
                    rtnval = false;
            }
            catch (Exception ex)
            {
                uploaded = false;
                rtnval = false;
                Message = ex.Message;
            }
            finally
            {
                // The local stream is closed here on both the success and the error path, so the
                // file is released.
                if (fileStream != null)
                    fileStream.Close();

                if (SFTPLOG == true)
                {
                    if (fs != null)
                    {
                        //Log 생성
                        dtTime = DateTime.Now;
                        sw.WriteLine("Uploaded :::::: Uploaded ::: " + uploaded.ToString() + "/ " + Message + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                        sw.Close();
                        fs.Close();
                    }
                }
            }

            return rtnval;
        }

        /// <summary>
        /// Same flow as the four-argument PutFile; Message is assigned only on an exception, and
        /// otherwise keeps the caller's value.
        /// </summary>
        public bool PutFile(string RemoteDir, string RemoteFile, string LocalDir, string LocalFile, ref string Message) //송출 SW용
        {
            bool rtnval = true;
            bool uploaded = false;

            Stream fileStream = null;

            FileStream fs = null;
            StreamWriter sw = null;

            DateTime dtTime;

            try
            {
                if (SFTPLOG == true)
                {
                    //Log 생성
                    fs = new FileStream("C:\\BroadcastHelper\\Log_259900_Sftp_CreateMethod.txt", FileMode.Append, FileAccess.Write);
                    sw = new StreamWriter(fs);
                    dtTime = DateTime.Now;
                    sw.WriteLine("PUT TO REMOTE FILE ::" + RemoteFile + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                }

                if (clientSftpConn == null)
                    Connect();

                if (clientSftpConn.IsConnected == true)
                {
                    //폴더 체크 후 생성.
                    if (!clientSftpConn.Exists(RemoteDir))
                        clientSftpConn.CreateDirectory(RemoteDir);

                    fileStream = File.OpenRead(LocalDir + LocalFile);
                    clientSftpConn.UploadFile(fileStream, RemoteDir + RemoteFile);

                    uploaded = true;
                }
                else
                    rtnval = false;
            }
            catch (Exception ex)
            {
                uploaded = false;
                rtnval = false;
                Message = ex.Message;
            }
            finally
            {
                if (fileStream != null)
                    fileStream.Close();

                if (SFTPLOG == true)
                {
                    if (fs != null)
                    {
                        //Log 생성
                        dtTime = DateTime.Now;
                        sw.WriteLine("Uploaded :::::: Uploaded ::: " + uploaded.ToString() + "/ " + Message + "/ " + dtTime.ToString("yyyyMMdd HH:mm:ss"));
                        sw.Close();
                        fs.Close();
                    }
                }
            }

            return rtnval;
        }

    }
}
