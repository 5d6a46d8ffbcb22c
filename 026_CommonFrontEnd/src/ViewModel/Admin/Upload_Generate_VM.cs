/*
 * Backs an admin screen that builds a fixed-width binary entitlement file from the trader, client
 * and restricted-scrip dictionaries in MasterSharedMemory. It also sends a data file to a server
 * and turns a chosen binary file back into a readable CSV. The screen binds to the expiry days,
 * grace period and version properties, and GenerateBinToData writes them into the file header. The
 * upload command first regenerates the file, while the manual command sends what is already on
 * disk. The transport is either a TCP request or SFTP, and the destination address depends on the
 * session's peer-connection flag. State shared with the rest of the program lives in
 * MasterSharedMemory and the session singleton.
 */
using BroadcastHelper;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Admin;
using CommonFrontEnd.ViewModel.DigitalClock;
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Admin
{
    // The extranet addresses of the terminal settings read under another name.
    using IniFileReadUtility = CommonFrontEnd.SharedMemories.TerminalConfiguration;
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using ServerConfigurationInfo = MarketWatch.Shared.SessionData;
    /// <summary>
    /// The handlers find the Upload_Generate window through Application.Current.Windows on every
    /// use and keep no reference to it, so that window must be open when a command runs. Otherwise
    /// FirstOrDefault yields null and the control access throws.
    /// </summary>
    class Upload_Generate_VM: BaseViewModel
    {   
        /// <summary>
        /// Set both by the expiryDays setter, which uses the session date, and by
        /// GenerateBinToData, which uses the local clock. The property raises no change
        /// notification, so a binding to ExpiryDate does not refresh when it changes.
        /// </summary>
        private DateTime expiryDate;
        public DateTime ExpiryDate
        {
            get { return expiryDate; }
            set
            {
                expiryDate = value;

            }
        }

        private int _gracePeriod;
        /// <summary>
        /// The grace period in days that is written as a 32-bit integer into the generated file
        /// header. The constructor sets it to 5. Uploading rejects 0 and any value above 30.
        /// </summary>
        public int gracePeriod
        {
            get
            {
                return _gracePeriod;
            }

            set
            {
                _gracePeriod = value;
                NotifyPropertyChanged("gracePeriod");
            }
        }

        /// <summary>
        /// Display text for the expiry. The constructor and the expiryDays setter use different
        /// formats: dd/MM/yyyy with time and fraction versus yyyy/MM/dd only. Whichever of them ran
        /// last decides what is shown.
        /// </summary>
        private string _expiryString;
        public string expiryString
        {
            get { return _expiryString; }
            set
            {
                _expiryString = value;
                NotifyPropertyChanged("expiryString");
            }
        }

        private bool _VersionChecked;
        /// <summary>
        /// Read by GenerateBinToData only when releaseCheck is false; in that case each generation
        /// raises the version to the next whole number.
        /// </summary>
        public bool versionChecked
        {
            get
            {
                return _VersionChecked;
            }
            set
            {
                _VersionChecked = value;
                NotifyPropertyChanged("versionChecked");
            }
        }

        private bool _ReleaseCheck;
        /// <summary>
        /// The constructor sets this to true, so by default every generation raises the version by
        /// 0.01 before writing it, and this check wins over versionChecked.
        /// </summary>
        public bool releaseCheck
        {
            get
            {
                return _ReleaseCheck;
            }
            set
            {
                _ReleaseCheck = value;
                NotifyPropertyChanged("releaseCheck");
            }
        }

        /// <summary>
        /// The constructor always replaces this default with the configured Version setting, or
        /// with "0.5" when that setting is empty. A value that float.TryParse rejects, such as one
        /// with several dots, is left unchanged by GenerateBinToData and written as is.
        /// </summary>
        private string _Version = "1.0.0.1";
        public string version
        {
            get
            {
                return _Version;
            }
            set
            {
                _Version = value;
                NotifyPropertyChanged("version");
            }
        }

        private int _ExpiryDays;
        /// <summary>
        /// Changing the day count recomputes both the display text and ExpiryDate from the
        /// session's current date. Zero only clears the text and leaves ExpiryDate at its previous
        /// value.
        /// </summary>
        public int expiryDays
        {
            get
            {
                return _ExpiryDays;
            }
            set
            {
                _ExpiryDays = value;
                NotifyPropertyChanged("expiryDays");
                // Example: with 30 days the text becomes the session date plus 30 days in
                // yyyy/MM/dd, and ExpiryDate becomes the same day with the session's time of day
                // kept.
                if (expiryDays != 0)
                {
                    var localDate = ServerConfigurationInfo.GETInstance.TodaysDateTime;
                    localDate = localDate.AddDays(this.expiryDays);
                    this.expiryString = localDate.ToString("yyyy/MM/dd");
                    // The session date is read again rather than reused, because localDate was
                    // already moved forward by expiryDays on the previous lines.
                    localDate = ServerConfigurationInfo.GETInstance.TodaysDateTime;
                    this.ExpiryDate = localDate.AddDays(this.expiryDays);
                }
                else
                    this.expiryString = "";
            }
        }

        private CommonFrontEnd.Common.RelayCommand back;
        public CommonFrontEnd.Common.RelayCommand Back
        {
            // Created on first access and then cached, so the view always binds to the same
            // command instance.
            get { return back ?? (back = new CommonFrontEnd.Common.RelayCommand(ScriptBackBtn_Click)); }
        }

        /// <summary>
        /// Passes the command parameter straight on to the static handler on
        /// TraderEntitlementMenuVM; nothing in this view model changes.
        /// </summary>
        private void ScriptBackBtn_Click(object obj)
        {
            TraderEntitlementMenuVM.ScripBlockUnblock_Click(obj);
        }

        /// <summary>
        /// Status text for the screen. The upload writes a success text or the server's reply text
        /// here, and the CSV conversion writes the output path.
        /// </summary>
        private string _ReplyTextMsg;
        public string ReplyTextMsg
        {
            get
            {
                return _ReplyTextMsg;
            }
            set
            {
                _ReplyTextMsg = value;
                NotifyPropertyChanged("ReplyTextMsg");
            }
        }

        private CommonFrontEnd.Common.RelayCommand fileUploadButton;
        public CommonFrontEnd.Common.RelayCommand FileUploadButton
        {
            // Lazily created like Back; the upload button path calls the shared handler with 1.
            get { return fileUploadButton ?? (fileUploadButton = new CommonFrontEnd.Common.RelayCommand(UploadButtonEvent)); }
        }

        private CommonFrontEnd.Common.RelayCommand manualFileUpload;
        public CommonFrontEnd.Common.RelayCommand ManualFileUpload
        {
            // Lazily created; the manual path calls the shared handler with 2, which skips
            // regeneration.
            get { return manualFileUpload ?? (manualFileUpload = new CommonFrontEnd.Common.RelayCommand(ManualFileUploadButtonClick)); }
        }

        private CommonFrontEnd.Common.RelayCommand convertToCSV;
        public CommonFrontEnd.Common.RelayCommand ConvertToCSV
        {
            // Lazily created; runs the binary-to-CSV conversion.
            get { return convertToCSV ?? (convertToCSV = new CommonFrontEnd.Common.RelayCommand(ConvertToCSVButtonEvent)); }
        }

        private void UploadButtonEvent(object obj)
        {
            // Mode 1 regenerates the entitlement file before uploading, and its success text names
            // the uploaded file.
            ManualFileUploadButtonEvent(1);
        }

        private void ManualFileUploadButtonClick(object obj)
        {
            // Mode 2 uploads without regenerating, and its success text reports a push to the
            // back-up node.
            ManualFileUploadButtonEvent(2);
        }

        /// <summary>
        /// The flow is: disable the upload button, validate the inputs, optionally regenerate,
        /// choose the address from the peer state, choose the transport from a setting, send the
        /// file, and on success archive a copy of the generated file. The finally block re-enables
        /// the button on every exit, including the validation returns.
        /// MasterSharedMemory.UpdateVersion(value) after the try block runs only when no exception
        /// was thrown and no early return was taken.
        /// </summary>
        private void ManualFileUploadButtonEvent(short value)
        {
            bool fileUploaded = false;
            try
            {
                // The button stays disabled while the upload runs, which blocks a second click.
                // The finally block turns it back on.
                Application.Current.Windows.OfType<Upload_Generate>().FirstOrDefault().btnUpload.IsEnabled = false;
                // At least one trader must be mapped; an empty trader dictionary would otherwise
                // produce a file whose records are all client and scrip data.
                if (MasterSharedMemory.objTraderEntitlementDictBase.Count == 0)
                {
                    MessageBox.Show("Please ensure that you have traders mapped prior to generate data.", "Warning", MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                // Both the bound text box and the property are checked, so a cleared box is
                // rejected even when expiryDays still holds a number.
                if (Application.Current.Windows.OfType<Upload_Generate>().FirstOrDefault().txtExpDate.Text == "" || expiryDays == 0)
                {
                    MessageBox.Show("Please provide the Expiry Date.", "Warning", MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                if (Application.Current.Windows.OfType<Upload_Generate>().FirstOrDefault().txtGraceDate.Text == "" || gracePeriod == 0)
                {
                    MessageBox.Show("Please provide the Grace period Date.", "Warning", MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                // Together with the zero check above, a grace period is accepted only when it is
                // non-zero and no more than 30; 31 is rejected here.
                if(gracePeriod > 30)
                {
                    MessageBox.Show("Grace period date cannot be more than 30 days.", "Warning", MessageBoxButton.OK, MessageBoxImage.Error);
                    return;
                }
                // GenerateBinToData logs and rethrows its errors. A write failure therefore lands
                // in the catch below, which shows "Upload failed" and skips the upload.
                if (value == 1)
                    GenerateBinToData();
                StreamWriter logFile = null;
                // The folder two levels above the working directory, plus Log. It holds both the
                // text log written below and the data.bin and data.zip that the transports send.
                DirectoryInfo path = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"../../Log/")));
                string fileName = (path.ToString() + "EntitlementLogFile.txt");
                // Timestamp for log lines, using the 12-hour hh pattern.
                string ts = ServerConfigurationInfo.GETInstance.TodaysDateTime.ToString("yyyy/MM/dd hh:mm:ss");
                string IPAddress = string.Empty;
                string secIP = string.Empty;
                // ret mirrors IsPeerConnected: 1 selects the primary extranet address, and any
                // other value selects the secondary one.
                int ret = 1;
                if (ServerConfigurationInfo.GETInstance.IsPeerConnected == 1)
                    ret = 1;
                else
                    ret = 0;
                // Only one of IPAddress and secIP is filled: IPAddress when the peer is connected,
                // secIP otherwise. The other stays empty for the SFTP setup below.
                if (ret == 1)
                {
                    // A missing primary address, "N.A" or empty, is only logged to the file and
                    // ends the method. No message box appears, and the finally block still
                    // re-enables the button.
                    if (IniFileReadUtility.PrimaryExtranetIP == "N.A" || IniFileReadUtility.PrimaryExtranetIP == "")
                    {
                        string message = "Primary TElink Address not claimed in settings";
                        // Opens the log in append mode, so each failure adds one line with its
                        // timestamp.
                        logFile = new StreamWriter(fileName, true, System.Text.Encoding.UTF8);
                        logFile.WriteLine(ts + " : " + message);
                        logFile.Close();
                        return;
                    }
                    else
                    {
                        IPAddress = IniFileReadUtility.PrimaryExtranetIP;
                    }
                }
                else
                {
                    // Same check and log-then-return for the secondary address when the peer is
                    // not connected.
                    if (IniFileReadUtility.SecondaryExtranetIP == "N.A" || IniFileReadUtility.SecondaryExtranetIP == "")
                    {
                        string message = "Secondary TElink Address not claimed in settings";
                        logFile = new StreamWriter(fileName, true, System.Text.Encoding.UTF8);
                        logFile.WriteLine(ts + " : " + message);
                        logFile.Close();
                        return;
                    }
                    else
                    {
                        secIP = IniFileReadUtility.SecondaryExtranetIP;
                    }

                }

                int entitlementINFO = 0;
                // This setting chooses the transport. 1 sends the upload request over the TCP
                // client; any other value uses SFTP. Convert.ToInt16 throws on a non-numeric
                // setting, and the outer catch logs and reports that.
                entitlementINFO = Convert.ToInt16(MainWindowVM.parser.GetSetting("EntitlementTest", "EntitlementINFO"));

                // TCP transport: builds a request record of ids, fixed 15-byte address fields,
                // ports and file size, then hands it to TcpClientClass.StartUpload.
                if (entitlementINFO == 1)
                {
                    // These locals start as empty text or "0"; the FTP address, the multicast
                    // port, the FTP port and the extranet port are not reassigned below. As a
                    // result, those request fields carry 0 and an all-zero byte field.
                    var ILocalMacAdd = string.Empty;
                    var ILocalAppVer = string.Empty;
                    var iLocalMcastPort = "0";
                    var iLocalFtpIP = string.Empty;
                    var iLocalFtpPort = "0";
                    var iLocalMCastIP = string.Empty;
                    var iLocalExtranetIP2 = string.Empty;
                    var iLocalExtranetPort = "0";
                    // When this setting equals the literal below, the first bolt ini section is
                    // read; any other value, including an empty one, reads the second section.
                    ILocalMacAdd = MainWindowVM.parser.GetSetting("UploadInfoFile", "LocalMacAddress");

                    if (ILocalMacAdd == "JioPolicy")
                    {

                        // The peer state decides which version key is read: the local version when
                        // the peer is connected, the DR local version otherwise.
                        if (ServerConfigurationInfo.GETInstance.IsPeerConnected == 1)
                            ILocalAppVer = MainWindowVM.ParserBoltIni.GetSetting("JioEnvrConfig", "MemberAppLocalVersion");
                        else
                            ILocalAppVer = MainWindowVM.ParserBoltIni.GetSetting("JioEnvrConfig", "MemberAppDrLocalVersion");
                        iLocalMCastIP = MainWindowVM.ParserBoltIni.GetSetting("JioEnvrConfig", "LocalMulticastIP");
                        iLocalExtranetIP2 = MainWindowVM.ParserBoltIni.GetSetting("JioEnvrConfig", "LocalExtranetIP2");
                        
                    }
                    else
                    {
                        if (ServerConfigurationInfo.GETInstance.IsPeerConnected == 1)
                            ILocalAppVer = MainWindowVM.ParserBoltIni.GetSetting("NonJioEnvrConfig", "MemberAppLocalVersion");
                        else
                            ILocalAppVer = MainWindowVM.ParserBoltIni.GetSetting("NonJioEnvrConfig", "MemberAppDrLocalVersion");
                        iLocalMCastIP = MainWindowVM.ParserBoltIni.GetSetting("NonJioEnvrConfig", "LocalMulticastIP");
                        iLocalExtranetIP2 = MainWindowVM.ParserBoltIni.GetSetting("NonJioEnvrConfig", "LocalExtranetIP2");

                    }

                    var memberId = string.Empty;
                    var traderId = string.Empty;
                    // The ids are turned into strings and then back into Int32 with
                    // Convert.ToInt32 for the request fields.
                    memberId = (ServerConfigurationInfo.GETInstance.MemberId).ToString();
                    traderId = (ServerConfigurationInfo.GETInstance.TraderId.ToString());

                    var tcpClient = new TcpClientClass();
                    // Each address-like field is a 15-byte buffer. ASCII bytes are copied into its
                    // start and the rest stays zero.
                    byte[] tcpHost = new byte[15];
                    int lengthPriDr;
                    int bytesConverPri;
                    int ReqMemId = 0;
                    string convertedASCIITCP;
                    string convertedStringTCPIP = string.Empty;

                    TERequestData eReqData = new TERequestData();
                    eReqData.MemberId = Convert.ToInt32(memberId);
                    eReqData.TraderId = Convert.ToInt32(traderId);
                    // Text longer than 15 characters is cut to its first 15 so GetBytes cannot
                    // overrun the buffer. For example, a 20-character value keeps 15 bytes, and a
                    // 9-character value leaves 6 trailing zero bytes.
                    lengthPriDr = ILocalAppVer.Length > 15 ? 15 : ILocalAppVer.Length;
                    bytesConverPri = System.Text.Encoding.ASCII.GetBytes(ILocalAppVer, 0, lengthPriDr, tcpHost, 0);
                    convertedASCIITCP = System.Text.Encoding.UTF8.GetString(tcpHost, 0, 15);
                    // The configured app version text fills the request's TcpServerIpAddr field.
                    eReqData.TcpServerIpAddr = tcpHost;
                    eReqData.TcpServerPort = Convert.ToInt32((iLocalMcastPort));

                    // A fresh array is allocated before each field. Reusing the previous one would
                    // make the request fields share one buffer, and all of them would end up
                    // holding the last text written.
                    tcpHost = new byte[15];
                    lengthPriDr = (iLocalFtpIP).Length > 15 ? 15 : (iLocalFtpIP).Length;
                    bytesConverPri = System.Text.Encoding.ASCII.GetBytes((iLocalFtpIP), 0, lengthPriDr, tcpHost, 0);
                    convertedASCIITCP = System.Text.Encoding.UTF8.GetString(tcpHost, 0, 15);
                    eReqData.FtpServerIpAddr = tcpHost;
                    eReqData.FtpServerPort = Convert.ToInt32(iLocalFtpPort);
                    tcpHost = new byte[15];


                    lengthPriDr = iLocalMCastIP.Length > 15 ? 15 : iLocalMCastIP.Length;
                    bytesConverPri = System.Text.Encoding.ASCII.GetBytes(iLocalMCastIP, 0, lengthPriDr, tcpHost, 0);
                    convertedASCIITCP = System.Text.Encoding.UTF8.GetString(tcpHost, 0, 15);

                    // The multicast address read from the ini fills ExtranetIpAddr1, and
                    // LocalExtranetIP2 fills ExtranetIpAddr2. Both use the same port value.
                    eReqData.ExtranetIpAddr1 = tcpHost;
                    eReqData.ExtranetPort1 = Convert.ToInt32(iLocalExtranetPort);
                    tcpHost = new byte[15];
                    lengthPriDr = iLocalExtranetIP2.Length > 15 ? 15 : iLocalExtranetIP2.Length;
                    bytesConverPri = System.Text.Encoding.ASCII.GetBytes(iLocalExtranetIP2, 0, lengthPriDr, tcpHost, 0);
                    convertedASCIITCP = System.Text.Encoding.UTF8.GetString(tcpHost, 0, 15);
                    eReqData.ExtranetIpAddr2 = tcpHost;
                    eReqData.ExtranetPort2 = Convert.ToInt32(iLocalExtranetPort);

                    // FileNameType is set to 1 just above, so the data.bin branch is the one taken
                    // and the data.zip branch is not reached here.
                    eReqData.DnldUpldType = 1;
                    eReqData.FileNameType = 1;
                    FileInfo fileSizeinfo;
                    if (eReqData.FileNameType == 1)
                    {
                        // path ends with a separator, so "./data.bin" resolves inside the same Log
                        // folder. FileInfo.Length throws FileNotFoundException when the file is
                        // absent, and the outer catch reports that.
                        fileSizeinfo = new FileInfo(path.ToString() + "./data.bin");
                    }
                    else
                    {
                        fileSizeinfo = new FileInfo(path.ToString() + "./data.zip");
                    }
                    eReqData.FileSize = fileSizeinfo.Length;

                    string localFilePath = string.Empty;
                    string localFilePath1 = string.Empty;
                    localFilePath = path.ToString();
                    localFilePath1 = "./data.bin";
                    // StartUpload fills convertedStringTCPIP through the ref argument. On failure
                    // that text becomes the status message, and fileUploaded stays false.
                    bool result = tcpClient.StartUpload(eReqData, ref convertedStringTCPIP, ref ReqMemId);

                    if (result == true)
                    {
                        fileUploaded = true;
                        if (value == 1)
                            ReplyTextMsg = "File" + localFilePath + "./" + localFilePath1 + "./ uploaded successfully";
                        else if (value == 2)
                            ReplyTextMsg = "Data successfully pushed to Back-up node.";
                    }
                    else
                        ReplyTextMsg = convertedStringTCPIP;
                    // The zip is rebuilt whatever the upload result was. ZipArchiveMode.Create
                    // opens the file for new creation and fails when it already exists, so the old
                    // zip is deleted first.
                    string LOCALFILE = path.ToString() + "data.zip";
                    if (File.Exists(LOCALFILE))
                        File.Delete(LOCALFILE);
                    // The archive holds a single entry named "./data.bin", taken from the same Log
                    // folder file.
                    using (ZipArchive archive = ZipFile.Open(LOCALFILE, ZipArchiveMode.Create))
                        ZipFileExtensions.CreateEntryFromFile(archive, localFilePath + localFilePath1, localFilePath1);
                }
                else
                {
                    // SFTP transport on fixed port 2222 with credentials from CommonFunctions.
                    // sftpHost and sftpPrHost both take IPAddress, which is empty when the peer is
                    // not connected; in that case only sftpDrHost has an address.
                    SftpClientClass sftpClient = new SftpClientClass();
                    sftpClient.memberId = ServerConfigurationInfo.GETInstance.MemberId;
                    sftpClient.traderId = ServerConfigurationInfo.GETInstance.TraderId;
                    sftpClient.sftpHost = IPAddress;
                    sftpClient.sftpPrHost = IPAddress;
                    sftpClient.sftpDrHost = secIP;
                    sftpClient.sftpPort = 2222;
                    sftpClient.sftpUserId = CommonFunctions.SFTPUser;
                    sftpClient.sftpUserAuth = CommonFunctions.SFTPPassword;
                    sftpClient.Connect();
                    // If the connection does not open, nothing is sent, no message is shown and
                    // fileUploaded stays false. The archive copy and the version update then see a
                    // failed or unsent upload.
                    if (sftpClient.clientSftpConn.IsConnected)
                    {
                        // The remote folder is the member id followed by "./".
                        string remoteDirectory = ServerConfigurationInfo.GETInstance.MemberId.ToString() + "./";
                        string remoteFile = "./data.bin";
                        string localFilePath = path.ToString();
                        string localFilePath1 = "./data.bin";
                        string localZipFile = "./data.zip";
                        // Only the data.bin transfer decides success. The zip is rebuilt and sent
                        // afterwards, and the return value of that second PutFile is not checked.
                        if (sftpClient.PutFile(remoteDirectory, remoteFile, localFilePath, localFilePath1))
                        {
                            fileUploaded = true;
                            if (value == 1)
                                ReplyTextMsg = "File" + localFilePath + localFilePath1 + "./ uploaded successfully";
                            else if (value == 2)
                                ReplyTextMsg = "Data successfully pushed to Back-up node.";
                        }
                        // Delete first for the same reason as in the TCP branch:
                        // ZipArchiveMode.Create fails on an existing file.
                        if (File.Exists(localFilePath + localZipFile))
                            File.Delete(localFilePath + localZipFile);
                        using (ZipArchive archive = ZipFile.Open(localFilePath + localZipFile, ZipArchiveMode.Create))
                            ZipFileExtensions.CreateEntryFromFile(archive, localFilePath + localFilePath1, localFilePath1);
                        remoteFile = "./data.zip";
                        sftpClient.PutFile(remoteDirectory, remoteFile, localFilePath, localZipFile);
                        // Disconnect runs only in the connected branch; an exception before this
                        // line leaves the cleanup to the outer catch path.
                        sftpClient.clientSftpConn.Disconnect();
                    }
                }

                // After a successful send, the generated AdminBin/EntitlementData.bin under the
                // working directory is copied into UploadedFiles. The copy, not the Log-folder
                // data.bin, is what gets archived. In mode 2 with no generated file, File.Copy
                // throws and the catch reports the upload as failed.
                if (fileUploaded)
                {
                    string txnDate = ServerConfigurationInfo.GETInstance.TodaysDateTime.ToString("yyyy_MM_dd");
                    // The time comes from the digital-clock view model and the date from the
                    // session. The hh-mm-ss pattern avoids ':', which Windows does not accept in
                    // file names.
                    string txnTime = CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString("hh-mm-ss tt");
                    // The archived copy gets an .xml name even though its content is the binary
                    // entitlement file; an example name is Uploaded plus the yyyy_MM_dd date, "@",
                    // and the time.
                    string destFileName = "Uploaded" + txnDate + "@" + txnTime + ".xml";
                    string startupPath = System.IO.Directory.GetCurrentDirectory();
                    if (!Directory.Exists(startupPath + "/UploadedFiles"))
                    {
                        Directory.CreateDirectory(startupPath + "/UploadedFiles");
                    }
                    // Overwrite is true, so two uploads within the same second replace the earlier
                    // copy instead of throwing.
                    File.Copy((startupPath + "/AdminBin/EntitlementData.bin"), startupPath + "/UploadedFiles/" + destFileName, true);
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a generation error rethrown by GenerateBinToData, is
                // logged and shown. The return skips UpdateVersion, and the finally block still
                // runs.
                ExceptionUtility.LogError(ex, -1, "");
                MessageBox.Show("Upload failed: " + ex.Message, "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }
            finally
            {
                // Re-enabling here covers the success path, the early returns and the exceptions
                // alike.
                Application.Current.Windows.OfType<Upload_Generate>().FirstOrDefault().btnUpload.IsEnabled = true;
            }
            // This runs after the try block, so it is reached on success, but not after an
            // exception or the validation returns above.
            MasterSharedMemory.UpdateVersion(value);
        }

        /// <summary>
        /// The setter for expiryDays runs first and fills ExpiryDate and a yyyy/MM/dd text, and the
        /// line that follows replaces that text with a longer format. MainWindowVM.parser and the
        /// session instance must already exist, because both are read here.
        /// </summary>
        public Upload_Generate_VM()
        {
            this.expiryDays = 30;
            this.gracePeriod = 5;
            var localDate = ServerConfigurationInfo.GETInstance.TodaysDateTime;
            localDate = localDate.AddDays(this.expiryDays);
            // The format is dd/MM/yyyy, then the 12-hour time with AM/PM, then four
            // fraction-of-second digits, for example the date 30 days ahead followed by something
            // like "02:15 PM 0000".
            this.expiryString = localDate.ToString("dd/MM/yyyy") + " " + localDate.ToString("hh:mm tt") + " " + localDate.ToString("ffff");
            // The version starts from the configured value, and an empty or null setting falls
            // back to "0.5". Because releaseCheck is set to true, the first generation then makes
            // it ".51".
            this.version = ViewModel.MainWindowVM.parser.GetSetting("ObdenorMarketwatch", "Version");
            if (this.version == null || this.version == "")
                this.version = "0.5";

            this.releaseCheck = true;
        }
        /// <summary>
        /// Raises the version, writes the whole entitlement file, and publishes expiry, grace
        /// period and version to MasterSharedMemory. The file starts with a header: expiry text,
        /// grace int, generation-time text, a 20-char version and three record counts. Trader,
        /// client and scrip records follow in that order. Every text field is written as raw chars
        /// with no length prefix, so a reader must know each width. Errors are logged and rethrown
        /// to the caller; the success box appears only when writing completed.
        /// </summary>
        public void GenerateBinToData()
        {
            if (this.releaseCheck)
            {
                // Minor bump in double arithmetic, rounded to 2 places. "#.##" drops a leading
                // zero and trailing zeros: "0.5" becomes ".51", "1.5" becomes "1.51", and "1.99"
                // becomes "2". Each generation raises the number again.
                if (float.TryParse(version,out float ver))
                {
                    this.version = Math.Round(ver + 0.01, 2).ToString("#.##");
                }
            }
            else if (this.versionChecked)
            {
                // Major bump: the fractional part is truncated and 1 added, so "1.51" becomes "2"
                // and ".51" becomes "1". If neither check is set, the version is written
                // unchanged.
                if (float.TryParse(version, out float ver))
                {
                    this.version = ((int)ver + 1).ToString("#.##");
                }
            }
            BinaryWriter BWData = null;
            FileStream fileStream = null;
            try
            {
                // The output folder sits under the working directory and is created on first use.
                if (!Directory.Exists(Directory.GetCurrentDirectory() + "/AdminBin"))
                {
                    Directory.CreateDirectory(Directory.GetCurrentDirectory() + "/AdminBin");
                }
                // FileMode.Create truncates an existing file, so each generation starts the file
                // from empty.
                fileStream = File.Open(Directory.GetCurrentDirectory() + "/AdminBin/EntitlementData.bin", FileMode.Create, FileAccess.ReadWrite);
                if (fileStream != null)
                    BWData = new BinaryWriter(fileStream);
                else
                    MessageBox.Show("File AdminBin/EntitlementData.bin not found", "Error", MessageBoxButton.OK,MessageBoxImage.Error);

                // The expiry written to the file counts days from the local clock, not from the
                // session date used by the expiryDays setter.
                ExpiryDate = System.DateTime.Now.AddDays(this.expiryDays);
                string expiryDateString = this.ExpiryDate.ToString("yyyy/MM/dd") + " " + this.ExpiryDate.ToString("hh:mm tt") + " " + this.ExpiryDate.ToString("ffff");
                // The same values written to the header are published to MasterSharedMemory for
                // other screens.
                MasterSharedMemory.FileExpiryDate = expiryDateString;
                MasterSharedMemory.GracePeriod = this.gracePeriod;
                MasterSharedMemory.Version = this.version;
                // PadRight only pads and never cuts. The expiry text is longer than 8 characters,
                // so it is written whole. BinaryWriter.Write(char[]) writes the encoded characters
                // without a length prefix, unlike Write(string).
                BWData.Write(expiryDateString.PadRight(8,'\0').ToCharArray());
                // Write(int) adds 4 little-endian bytes.
                BWData.Write(this.gracePeriod);
                // The second text field is the generation time taken from the session, in the same
                // yyyy/MM/dd hh:mm tt ffff format.
                expiryDateString = ServerConfigurationInfo.GETInstance.TodaysDateTime.ToString("yyyy/MM/dd") + " " + (ServerConfigurationInfo.GETInstance.TodaysDateTime).ToString("hh:mm tt") + " " + ServerConfigurationInfo.GETInstance.TodaysDateTime.ToString("ffff");
                BWData.Write(expiryDateString.PadRight(8, '\0').ToCharArray());
                // The version occupies 20 characters, NUL-padded; for example ".51" is followed by
                // 17 NULs.
                BWData.Write(this.version.ToString().PadRight(20, '\0').ToCharArray());
                // The three counts come before any records and in the same order as the loops
                // below. A reader uses them to know how many fixed-width records of each kind
                // follow.
                BWData.Write(MasterSharedMemory.objTraderEntitlementDictBase.Count());
                BWData.Write(MasterSharedMemory.objClientEntitlementDictBase.Count());
                BWData.Write(MasterSharedMemory.objScripEntitlementDictBase.Count());
                // Ordering by TraderIdSort makes the trader records come out in id order
                // regardless of the dictionary's enumeration order.
                foreach (var objTrader in MasterSharedMemory.objTraderEntitlementDictBase.Values.OrderBy(x => x.TraderIdSort))
                {
                    // Branch and TraderGroup are 30-char NUL-padded fields and are padded without
                    // a null check, so both must be set on every trader. The numeric id follows as
                    // an Int32.
                    char[] dataTransfer = objTrader.Branch.PadRight(30, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    dataTransfer = objTrader.TraderGroup.PadRight(30, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    BWData.Write(objTrader.TraderIdSort);


                    // The view and rights pair becomes one digit from 0 to 8, equal to 3 × view +
                    // rights, where view counts ALL=0, MY=1, NONE=2 and rights counts READONLY=0,
                    // EDIT=1, FULL=2. For example, MY with EDIT gives 4, which is written as
                    // "004". A pair matching none of the branches appends nothing and is written
                    // as "000".
                    StringBuilder clientView = new StringBuilder();
                    if (objTrader.ClientView == Status.CLIENT_ALL && objTrader.OrderRights == Status.ORDER_READONLY)
                    {
                        clientView.Append(0);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_ALL && objTrader.OrderRights == Status.ORDER_EDIT)
                    {
                        clientView.Append(1);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_ALL && objTrader.OrderRights == Status.ORDER_FULL)
                    {
                        clientView.Append(2);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_MY && objTrader.OrderRights == Status.ORDER_READONLY)
                    {
                        clientView.Append(3);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_MY && objTrader.OrderRights == Status.ORDER_EDIT)
                    {
                        clientView.Append(4);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_MY && objTrader.OrderRights == Status.ORDER_FULL)
                    {
                        clientView.Append(5);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_NONE && objTrader.OrderRights == Status.ORDER_READONLY)
                    {
                        clientView.Append(6);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_NONE && objTrader.OrderRights == Status.ORDER_EDIT)
                    {
                        clientView.Append(7);
                    }
                    else if (objTrader.ClientView == Status.CLIENT_NONE && objTrader.OrderRights == Status.ORDER_FULL)
                    {
                        clientView.Append(8);
                    }

                    BWData.Write(clientView.ToString().PadLeft(3,'0').ToCharArray());
                    // A single status char follows the three digits: 'T' or 'A' for the two
                    // no-access values and 'N' for anything else.
                    if (objTrader.ClientViewAT == Status.NOACCESS_TE_CLIENT)
                        BWData.Write('T');
                    else if (objTrader.ClientViewAT == Status.NOACCESS_AT_MY)
                        BWData.Write('A');
                    else
                        BWData.Write('N');

                    // HEX conversion for flagsRegimes
                    char[] binaryFlags = new char[16];
                    // Each of the eight booleans takes two bits, with the first (FourLAllow) in
                    // bits 0–1 and the last (NotApplicable) in bits 14–15. True sets the upper bit
                    // of its pair and false sets the lower bit. Array index i is bit 15−i, so
                    // index 14 is bit 1. With all eight true the value is 0xAAAA (43690); with all
                    // false it is 0x5555 (21845).
                    if (objTrader.FourLAllow) { binaryFlags[15] = '0'; binaryFlags[14] = '1'; } else { binaryFlags[15] = '1'; binaryFlags[14] = '0'; }
                    if (objTrader.SixLAllow) { binaryFlags[13] = '0'; binaryFlags[12] = '1'; } else { binaryFlags[13] = '1'; binaryFlags[12] = '0'; }
                    // filler is compared against Status.ENABLED as text; any other value,
                    // including null, takes the false pair.
                    if (objTrader.filler == Status.ENABLED)
                    {
                        binaryFlags[11] = '0';
                        binaryFlags[10] = '1';
                    }
                    else
                    {
                        binaryFlags[11] = '1';
                        binaryFlags[10] = '0';
                    }
                    if (objTrader.AuctionAllow) { binaryFlags[9] = '0'; binaryFlags[8] = '1'; } else { binaryFlags[9] = '1'; binaryFlags[8] = '0'; }
                    if (objTrader.BlockDealAllow) { binaryFlags[7] = '0'; binaryFlags[6] = '1'; } else { binaryFlags[7] = '1'; binaryFlags[6] = '0'; }
                    if (objTrader.ODDlotAllow) { binaryFlags[5] = '0'; binaryFlags[4] = '1'; } else { binaryFlags[5] = '1'; binaryFlags[4] = '0'; }
                    if (objTrader.InstTradingAllow) { binaryFlags[3] = '0'; binaryFlags[2] = '1'; } else { binaryFlags[3] = '1'; binaryFlags[2] = '0'; }
                    if (objTrader.NotApplicable) { binaryFlags[1] = '0'; binaryFlags[0] = '1'; } else { binaryFlags[1] = '1'; binaryFlags[0] = '0'; }

                    // Every one of the 16 slots is filled above, so the string is always a valid
                    // base-2 number below 65536.
                    int hexFlags = Convert.ToInt32(new String(binaryFlags), 2);
                    BWData.Write(hexFlags);
                }
                // Client records are written in ClientID string order. Each record has widths 12,
                // 21, 20 and 8, a status char, then 15, 51 and 500 chars and a trailing Int32, and
                // these widths hold only when each value fits its width.
                foreach (var objClient in MasterSharedMemory.objClientEntitlementDictBase.Values.OrderBy(x => x.ClientID))
                {
                    char[] dataTransfer = objClient.ClientID.PadRight(12, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    dataTransfer = objClient.FNAme.PadRight(21, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    dataTransfer = objClient.LName.PadRight(20, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    dataTransfer = objClient.Clienttype.PadRight(8, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    // Status maps to '1' through '5'; any other status writes a NUL char, which
                    // the converter later reads as BLANK.
                    switch (objClient.Status)
                    {
                        case Status.ENABLED:
                            BWData.Write('1');
                            break;
                        case Status.DISABLED:
                            BWData.Write('2');
                            break;
                        case Status.GFD_EXPIRED:
                            BWData.Write('3');
                            break;
                        case Status.EXPIRED:
                            BWData.Write('4');
                            break;
                        case Status.ACTIVE:
                            BWData.Write('5');
                            break;
                        default:
                            BWData.Write('\0');
                            break;
                    }
                    // Null contact fields are replaced by empty text on the shared model object
                    // itself, so the entries in MasterSharedMemory are changed as a side effect of
                    // generating.
                    if (objClient.Mobile == null)
                        objClient.Mobile = "";
                    dataTransfer = objClient.Mobile.PadRight(15,'\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    if (objClient.EmailAdress == null)
                        objClient.EmailAdress = "";
                    dataTransfer = objClient.EmailAdress.PadRight(51,'\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    if(objClient.Mappedtraders == null)
                        objClient.Mappedtraders = "";
                    dataTransfer = objClient.Mappedtraders.PadRight(500, '\0').ToCharArray();
                    BWData.Write(dataTransfer);

                    // Each client record ends with the constant Int32 1; the converter reads and
                    // discards it.
                    BWData.Write(1);
                }
                // Scrip records are written in dictionary enumeration order, with no sorting. The
                // level and name fields must be non-null, since PadRight is called on them
                // directly.
                foreach (var RestrictScrip in MasterSharedMemory.objScripEntitlementDictBase.Values)
                {
                    char[] dataTransfer = RestrictScrip.level.PadRight(10, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    dataTransfer = RestrictScrip.name.PadRight(30, '\0').ToCharArray();
                    BWData.Write(dataTransfer);
                    // The member-level flag is stored as an Int32, 1 or 0.
                    if (RestrictScrip.isMemberLevelApply == true)
                    {
                        BWData.Write(Convert.ToInt32(true));
                    }
                    else
                    {
                        BWData.Write(Convert.ToInt32(false));
                    }
                    // Joins the list with commas, so ["A","B","C"] becomes "A,B,C". For a null
                    // list the lifted comparison i < null is false, the loop does not run, and an
                    // empty field is written.
                    StringBuilder blockedScripList = new StringBuilder();
                    for (int i = 0; i < (RestrictScrip.BlockedScripList?.Count); i++)
                    {  
                        if (i != (RestrictScrip.BlockedScripList?.Count - 1))
                            blockedScripList.Append(RestrictScrip.BlockedScripList[i] + ',');
                        else
                            blockedScripList.Append(RestrictScrip.BlockedScripList[i]);
                    }
                    // The joined scrip list fills an 8000-char field, the group list 55 chars and
                    // the allowed list 200 chars; all three are NUL-padded.
                    BWData.Write(blockedScripList.ToString().PadRight(8000, '\0').ToCharArray());
                    StringBuilder blockedGroupList = new StringBuilder();
                    for (int i = 0; i < (RestrictScrip.groupBlock?.Count); i++)
                    {
                        if (i != (RestrictScrip.groupBlock?.Count - 1))
                            blockedGroupList.Append(RestrictScrip.groupBlock[i] + ',');
                        else
                            blockedGroupList.Append(RestrictScrip.groupBlock[i]);
                    }
                    BWData.Write(blockedGroupList.ToString().PadRight(55, '\0').ToCharArray());
                    StringBuilder allowedScripList = new StringBuilder();
                    for (int i = 0; i < (RestrictScrip.allowScrips?.Count); i++)
                    {
                        if (i != (RestrictScrip.allowScrips?.Count - 1))
                            allowedScripList.Append(RestrictScrip.allowScrips[i] + ',');
                        else
                            allowedScripList.Append(RestrictScrip.allowScrips[i]);
                    }
                    BWData.Write(allowedScripList.ToString().PadRight(200, '\0').ToCharArray());

                    // HEX conversion for flagsRegimes
                    char[] hexFlags = new char[30];
                    // The first 13 flags use bit pairs in the same scheme as the trader flags.
                    // GSM0Block takes bits 0–1 and IRP2Block takes bits 24–25, and true sets the
                    // upper bit of each pair. The last four flags take single bits 26–29 and set
                    // them only when true. With everything false the value is 0x1555555
                    // (22369621).
                    if (RestrictScrip.GSM0Block) { hexFlags[29] = '0'; hexFlags[28] = '1'; } else { hexFlags[29] = '1'; hexFlags[28] = '0'; }
                    if (RestrictScrip.GSM1Block) { hexFlags[27] = '0'; hexFlags[26] = '1'; } else { hexFlags[27] = '1'; hexFlags[26] = '0'; }
                    if (RestrictScrip.GSM2Block) { hexFlags[25] = '0'; hexFlags[24] = '1'; } else { hexFlags[25] = '1'; hexFlags[24] = '0'; }
                    if (RestrictScrip.GSM3Block) { hexFlags[23] = '0'; hexFlags[22] = '1'; } else { hexFlags[23] = '1'; hexFlags[22] = '0'; }
                    if (RestrictScrip.GSM4Block) { hexFlags[21] = '0'; hexFlags[20] = '1'; } else { hexFlags[21] = '1'; hexFlags[20] = '0'; }
                    if (RestrictScrip.GSM5Block) { hexFlags[19] = '0'; hexFlags[18] = '1'; } else { hexFlags[19] = '1'; hexFlags[18] = '0'; }
                    if (RestrictScrip.GSM6Block) { hexFlags[17] = '0'; hexFlags[16] = '1'; } else { hexFlags[17] = '1'; hexFlags[16] = '0'; }
                    if (RestrictScrip.SMS1Block) { hexFlags[15] = '0'; hexFlags[14] = '1'; } else { hexFlags[15] = '1'; hexFlags[14] = '0'; }
                    if (RestrictScrip.ASM_LT1Block) { hexFlags[13] = '0'; hexFlags[12] = '1'; } else { hexFlags[13] = '1'; hexFlags[12] = '0'; }
                    if (RestrictScrip.ASM_LT2Block) { hexFlags[11] = '0'; hexFlags[10] = '1'; } else { hexFlags[11] = '1'; hexFlags[10] = '0'; }
                    if (RestrictScrip.IRP0Block) { hexFlags[9] = '0'; hexFlags[8] = '1'; } else { hexFlags[9] = '1'; hexFlags[8] = '0'; }
                    if (RestrictScrip.IRP1Block) { hexFlags[7] = '0'; hexFlags[6] = '1'; } else { hexFlags[7] = '1'; hexFlags[6] = '0'; }
                    if (RestrictScrip.IRP2Block) { hexFlags[5] = '0'; hexFlags[4] = '1'; } else { hexFlags[5] = '1'; hexFlags[4] = '0'; }
                    if (RestrictScrip.ASM_ST1Block) hexFlags[3] = '1'; else hexFlags[3] = '0';
                    if (RestrictScrip.ASM_ST2Block) hexFlags[2] = '1'; else hexFlags[2] = '0';
                    if (RestrictScrip.ASM_LT3Block) hexFlags[1] = '1'; else hexFlags[1] = '0';
                    if (RestrictScrip.ASM_LT4Block) { hexFlags[0] = '1'; } else hexFlags[0] = '0';

                    // All 30 slots are filled, so the base-2 parse always succeeds and the result
                    // fits a positive Int32.
                    int hexCode = Convert.ToInt32(new String(hexFlags), 2);
                    BWData.Write(hexCode);
                }

                // Closing the writer here flushes the buffered data and closes the file on the
                // success path; the finally block repeats the closes for the error paths.
                BWData.Close();
            }
            catch (IOException ex)
            {
                // Both handlers log and rethrow, so the caller sees the original exception and the
                // success message below is not reached.
                ExceptionUtility.LogError(ex, -1, "");
                throw;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
                throw;
            }
            finally
            {
                fileStream?.Close();
                BWData?.Close();
            }
            // This message is shown after the finally block, only when no exception was raised
            // while writing the file.
            MessageBox.Show("Data Generated Successfully", "File generated", MessageBoxButton.OK);
        }

        /// <summary>
        /// Lets the user pick a .bin file and writes a .csv with the same name beside it. The
        /// header fields are read first, then the three counts, which drive the trader, client and
        /// scrip loops. The client id and mapped-traders pairs are kept in ClientMap and written as
        /// a last section. ReplyTextMsg is cleared first, so it stays empty unless the conversion
        /// completes.
        /// </summary>
        private void ConvertToCSVButtonEvent(object obj)
        {
            ReplyTextMsg = "";
            try
            {
                Dictionary<string, string> ClientMap = new Dictionary<string, string>();
                Microsoft.Win32.OpenFileDialog OFDialog = new Microsoft.Win32.OpenFileDialog();
                // The dialog opens in the folder two levels above the working directory.
                OFDialog.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"../../EntitlementData.bin"))));

                OFDialog.DefaultExt = ".bin";
                OFDialog.Filter = "Bin documents (.bin)|*.bin";
                OFDialog.ReadOnlyChecked = true;
                OFDialog.Title = "Select data";
                var result = OFDialog.ShowDialog();
                BinaryReader reader = null;
                FileStream fileStream = null;
                StreamWriter streamToWrite = null;
                if (result == true)
                {
                    try
                    {
                        string fileName = OFDialog.FileName;
                        // Removes the last four characters, normally ".bin", so
                        // "...\EntitlementData.bin" becomes "...\EntitlementData.csv".
                        fileName = fileName.Remove(fileName.Length - 4, 4);
                        fileName = fileName + ".csv";
                        fileStream = new FileStream(OFDialog.FileName, FileMode.Open, FileAccess.Read);
                        reader = new BinaryReader(fileStream);
                        // Any earlier CSV of the same name is deleted and created again, so each
                        // conversion starts from an empty file.
                        if (File.Exists(fileName))
                            File.Delete(fileName);
                        streamToWrite = File.CreateText(fileName);
                        if (fileStream != null)
                        {
                            // For an empty file no section is written, yet the success text below
                            // is still set.
                            if (fileStream.Position < fileStream.Length)
                            {
                                // The header is read as an 8-char field, an Int32, an 8-char field
                                // and a 20-char field with NULs stripped. ReadChars reads
                                // characters, not bytes, and this matches byte-for-byte only for
                                // single-byte text.
                                string expiryDate = (new String(reader.ReadChars(8)));
                                int graceDate = reader.ReadInt32();
                                string version = (new String(reader.ReadChars(8)));
                                string releaseVersion = (new String(reader.ReadChars(20))).Replace("\0", "");
                                streamToWrite.Write("ExpiryDate : " + expiryDate.ToString() + "| GraceDate : " + version.ToString() + "| Version: " + releaseVersion.ToString());
                                streamToWrite.WriteLine();
                                streamToWrite.WriteLine("\n" + "TraderDetails");
                                // These counts decide how many records each loop reads. If they
                                // run past the end of the data, ReadChars or ReadInt32 throws
                                // EndOfStreamException, an IOException, and the user sees the
                                // "proper 'Bin' document" message.
                                int NoOFTraders = reader.ReadInt32();
                                int NoOFTradersClients = reader.ReadInt32();
                                int NoOFScrips = reader.ReadInt32();
                                for (int i = 0; i < NoOFTraders; i++)
                                {
                                    TraderEntitlementModel ob = new TraderEntitlementModel();
                                    ob.Branch = (new String(reader.ReadChars(30))).Replace("\0", "").ToUpper();
                                    ob.TraderGroup = (new String(reader.ReadChars(30))).Replace("\0", "").ToUpper();
                                    ob.TraderIdSort = reader.ReadInt32();
                                    ob.TraderId = ob.TraderIdSort.ToString();

                                    char[] clientViewOrder = reader.ReadChars(3);

                                    // This decodes the reverse of the generator's 0–8 code, so
                                    // "004" gives MY with EDIT. Text that does not parse, or a
                                    // number outside 0–8, leaves ClientView and OrderRights at
                                    // their model defaults.
                                    if (Int32.TryParse(new String(clientViewOrder), out int convertedValue))
                                    {
                                        switch (convertedValue)
                                        {
                                            case 0:
                                                ob.ClientView = Status.CLIENT_ALL;
                                                ob.OrderRights = Status.ORDER_READONLY;
                                                break;
                                            case 1:
                                                ob.ClientView = Status.CLIENT_ALL;
                                                ob.OrderRights = Status.ORDER_EDIT;
                                                break;
                                            case 2:
                                                ob.ClientView = Status.CLIENT_ALL;
                                                ob.OrderRights = Status.ORDER_FULL;
                                                break;
                                            case 3:
                                                ob.ClientView = Status.CLIENT_MY;
                                                ob.OrderRights = Status.ORDER_READONLY;
                                                break;
                                            case 4:
                                                ob.ClientView = Status.CLIENT_MY;
                                                ob.OrderRights = Status.ORDER_EDIT;
                                                break;
                                            case 5:
                                                ob.ClientView = Status.CLIENT_MY;
                                                ob.OrderRights = Status.ORDER_FULL;
                                                break;
                                            case 6:
                                                ob.ClientView = Status.CLIENT_NONE;
                                                ob.OrderRights = Status.ORDER_READONLY;
                                                break;
                                            case 7:
                                                ob.ClientView = Status.CLIENT_NONE;
                                                ob.OrderRights = Status.ORDER_EDIT;
                                                break;
                                            case 8:
                                                ob.ClientView = Status.CLIENT_NONE;
                                                ob.OrderRights = Status.ORDER_FULL;
                                                break;

                                        }
                                    }
                                    char clientAt = reader.ReadChar();
                                    // 'A' and 'T' are matched in either case. Any other char,
                                    // including the generator's 'N', gives an empty ClientViewAT,
                                    // while the CSV column still shows the raw char.
                                    if (clientAt == 'A' || clientAt == 'a')
                                    {
                                        ob.ClientViewAT = Status.NOACCESS_AT_MY;
                                    }
                                    else if (clientAt == 'T' || clientAt == 't')
                                    {
                                        ob.ClientViewAT = Status.NOACCESS_TE_CLIENT;
                                    }
                                    else
                                        ob.ClientViewAT = "";
                                    // Only the lower bit of each pair is tested, and a set lower
                                    // bit means false, which matches the generator writing the
                                    // lower bit for false. For example, 0xAAAA decodes to all true
                                    // and 0x5555 to all false. filler comes out as the text "True"
                                    // or "False".
                                    int flagsReg = reader.ReadInt32();
                                    ob.FourLAllow = ((flagsReg & 1) != 1);
                                    ob.SixLAllow = ((flagsReg & 4) != 4);
                                    ob.filler = ((flagsReg & 16) != 16).ToString();
                                    ob.AuctionAllow = ((flagsReg & 64) != 64);
                                    ob.BlockDealAllow = ((flagsReg & 256) != 256);
                                    ob.ODDlotAllow = ((flagsReg & 1024) != 1024);
                                    ob.InstTradingAllow = ((flagsReg & 4096) != 4096);
                                    ob.NotApplicable = ((flagsReg & 16384) != 16384);
                                    // One CSV row per trader, with each boolean printed as 1 or 0
                                    // and filler printed as its True/False text.
                                    streamToWrite.WriteLine(ob.Branch + "," + ob.TraderGroup + "," + ob.TraderId + "," + ob.ClientView + "," + ob.OrderRights + "," + clientAt.ToString() + "," + (ob.FourLAllow == true ? 1 : 0) + "," + (ob.SixLAllow == true ? 1 : 0) + "," + ob.filler + "," + (ob.AuctionAllow == true ? 1 : 0) + "," + (ob.BlockDealAllow == true ? 1 : 0) + "," + (ob.ODDlotAllow == true ? 1 : 0) + "," + (ob.InstTradingAllow == true ? 1 : 0) + "," + (ob.NotApplicable == true ? 1 : 0));
                                }
                                streamToWrite.WriteLine();
                                streamToWrite.WriteLine("\n" + "ClientDetails");
                                for (int i = 0; i < NoOFTradersClients; i++)
                                {
                                    ClientEntitlementModel ob = new ClientEntitlementModel();
                                    ob.ClientID = (new String(reader.ReadChars(12))).Replace("\0", "").ToUpper();
                                    ob.FNAme = (new String(reader.ReadChars(21))).Replace("\0", "").ToUpper();
                                    ob.LName = (new String(reader.ReadChars(20))).Replace("\0", "").ToUpper();
                                    ob.Clienttype = (new String(reader.ReadChars(8))).Replace("\0", "").ToUpper();
                                    // The local char named Status hides the Status type inside
                                    // this loop, which is why the cases below use the full
                                    // CommonFrontEnd.Status name.
                                    char Status = reader.ReadChar();
                                    switch (Status)
                                    {
                                        case '1':
                                            ob.Status = CommonFrontEnd.Status.ENABLED;
                                            break;
                                        case '2':
                                            ob.Status = CommonFrontEnd.Status.DISABLED;
                                            break;
                                        case '3':
                                            ob.Status = CommonFrontEnd.Status.GFD_EXPIRED;
                                            break;
                                        case '4':
                                            ob.Status = CommonFrontEnd.Status.EXPIRED;
                                            break;
                                        case '5':
                                            ob.Status = CommonFrontEnd.Status.ACTIVE;
                                            break;
                                        default:
                                            ob.Status = CommonFrontEnd.Status.BLANK;
                                            break;
                                    }
                                    ob.Mobile = (new String(reader.ReadChars(15))).Replace("\0", "");
                                    ob.EmailAdress = (new String(reader.ReadChars(51))).Replace("\0", "");
                                    ob.Mappedtraders = (new String(reader.ReadChars(500))).Replace("\0", "");
                                    // Skips the constant Int32 that ends each client record,
                                    // keeping the reader aligned on the next record.
                                    reader.ReadInt32();
                                    // Dictionary.Add throws on a repeated ClientID. The general
                                    // catch then logs it, and the CSV keeps only what was written
                                    // before that point.
                                    ClientMap.Add(ob.ClientID, ob.Mappedtraders);
                                    // The embedded "\n" splits each client into two CSV lines: id,
                                    // names, type and status on the first, mobile and email on the
                                    // second.
                                    streamToWrite.WriteLine(ob.ClientID + "," + ob.FNAme + "," + ob.LName + "," + ob.Clienttype + "," + ob.Status + "\n" + ob.Mobile + "," + ob.EmailAdress);
                                }

                                streamToWrite.WriteLine();
                                streamToWrite.WriteLine("\n" + "RestrictedScrips");
                                for (int i = 0; i < NoOFScrips; i++)
                                {
                                    ScripEntitlementModel ob = new ScripEntitlementModel();
                                    ob.level = (new String(reader.ReadChars(10))).Replace("\0", "");
                                    ob.name = (new String(reader.ReadChars(30))).Replace("\0", "");
                                    // The member-level flag comes back from its Int32, and any
                                    // non-zero value reads as true.
                                    int value = reader.ReadInt32();
                                    ob.isMemberLevelApply = Convert.ToBoolean(value);
                                    // The three lists are kept as their raw comma-joined text, so
                                    // in the CSV row each list item spreads into its own column.
                                    string ScripList = (new String(reader.ReadChars(8000))).Replace("\0", "");
                                    string GroupList = (new String(reader.ReadChars(55))).Replace("\0", "");
                                    string listscrip = (new String(reader.ReadChars(200))).Replace("\0", "");
                                    int RestictionHexCode = reader.ReadInt32();
                                    // Tests the upper bit of each of the 13 pairs: 2 for GSM0Block
                                    // up to 2^25 for IRP2Block, which matches the generator
                                    // setting the upper bit for true. The single-bit flags in bits
                                    // 26–29 are not decoded.
                                    ob.GSM0Block = (RestictionHexCode & 2) == 2;
                                    ob.GSM1Block = (RestictionHexCode & 8) == 8;
                                    ob.GSM2Block = (RestictionHexCode & 32) == 32;
                                    ob.GSM3Block = (RestictionHexCode & 128) == 128;
                                    ob.GSM4Block = (RestictionHexCode & 512) == 512;
                                    ob.GSM5Block = (RestictionHexCode & 2048) == 2048;
                                    ob.GSM6Block = (RestictionHexCode & 8192) == 8192;
                                    ob.SMS1Block = (RestictionHexCode & 32768) == 32768;
                                    ob.ASM_LT1Block = (RestictionHexCode & 131072) == 131072;
                                    ob.ASM_LT2Block = (RestictionHexCode & 524288) == 524288;
                                    ob.IRP0Block = (RestictionHexCode & 2097152) == 2097152;
                                    ob.IRP1Block = (RestictionHexCode & 8388608) == 8388608;
                                    ob.IRP2Block = (RestictionHexCode & 33554432) == 33554432;
                                    streamToWrite.WriteLine(ob.level + "," + ob.name + "," + ob.isMemberLevelApply.ToString() + "," + ScripList + "," + GroupList + "," + listscrip);
                                }
                                streamToWrite.WriteLine();
                                streamToWrite.WriteLine("\n" + "ClientMap");
                                // Written after all records, one line per client id with its
                                // mapped-traders text; that text can contain commas of its own.
                                foreach (var clientId in ClientMap)
                                {
                                    streamToWrite.WriteLine(clientId.Key + "," + clientId.Value);
                                }
                            }
                            ReplyTextMsg = "File Successfully Converted to: " + fileName;
                        }
                    }
                    catch (IOException)
                    {
                        // Covers unreadable or locked files and truncated data, since
                        // EndOfStreamException derives from IOException.
                        MessageBox.Show("Select a proper 'Bin' document (.bin)", "Order", MessageBoxButton.OK, MessageBoxImage.Information);
                    }
                    catch (Exception ex)
                    {
                        // Other failures, such as a repeated client id or a malformed count, are
                        // only logged, and ReplyTextMsg stays empty.
                        ExceptionUtility.LogError(ex, -1, "");
                    }
                    finally
                    {
                        // Each close runs only when its object was created. Closing the reader
                        // also closes the file stream it wraps, and Flush before Close writes out
                        // what was converted so far.
                        reader?.Close();
                        streamToWrite?.Flush();
                        streamToWrite?.Close();
                    }
                }
            }
            catch (Exception ex)
            {
                // Catches failures from the dialog setup or display that happen outside the inner
                // try; they are logged without a message.
                ExceptionUtility.LogError(ex, -1, "");
            }
        }
    }
}
