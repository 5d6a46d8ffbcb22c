/*
 * Loads the client master binary file into in-memory entitlement dictionaries, checks its version
 * and expiry, and keeps the day's basket slice records in both a CSV file and a concurrent
 * dictionary. ReadTraderEntitlementAndClientMasterFile reads a header, then trader, client and
 * scrip records of fixed widths. It hands trader records to FillTraderEntitlementDictBase, and
 * CheckClientMasterRights later looks up the dictionary that method fills. CheckVersion and
 * UpdateVersion compare and record the version text stored in the current and last master files.
 * AddOrUpdateInSliceDetail appends to or rewrites the slice CSV under the shared writer lock and
 * mirrors each change into objSliceOrderDetailsDict, which ReadSliceDetailsFile rebuilds from the
 * CSV.
 */
using Microsoft.Win32;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Timers;
using System.Windows;
using System.Windows.Threading;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Ends the session when the logged-in trader's entitlement is marked NotApplicable. It
        /// relies on objTraderEntitlementDictBase already being filled by the master file read, and
        /// does nothing when the trader id has no entry.
        /// </summary>
        public static void CheckClientMasterRights()
        {
            int a = (int)SIngletonClass.GETInstance.TraderId;
            if (objTraderEntitlementDictBase.ContainsKey(a))
            {
                if (objTraderEntitlementDictBase[a].NotApplicable)
                {
                    // Resets both client settings to False and saves the ini file before the
                    // message, so the stored state no longer marks the master as updated or moved
                    // to CMF.
                    MainWindowVM.parser.AddSetting(nameof(BuySell.client), "IsClientMasterUpdated", "False");
                    MainWindowVM.parser.AddSetting(nameof(BuySell.client), "IsMoveToCMFChecked", "False");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                    MessageBox.Show("Your Id is not applicable in Client Master File, Kindly Load New CMF.", "Client Master File", MessageBoxButton.OK, MessageBoxImage.Asterisk);

                   

                    // Clears the client view type and the global entitlement flags before asking
                    // the main window to close.
                    ClientProfilingVM.ClientViewTypeView = string.Empty;
                    UtilityTradeEntitlementParameters.TraderEntitlement_ClearGlobalFlags();

                    MainWindowVM.GenerateCloseRequest();

                }
            }
        }
        /// <summary>
        /// Returns 0 when CurrentClientMaster.xmf is missing or empty, when a read fails, or when a
        /// version does not parse as a decimal. Returns 1 when no usable LastClientMaster.xmf
        /// exists or when its version is at least the current one. Returns 2 when the current
        /// file's version is higher. Zero-length files are deleted before the check.
        /// </summary>
        public static short CheckVersion()
        {
            FileStream fileStream = null;
            string lastVersion = string.Empty;
            string currentVersion = string.Empty;
           

            try
            {
                // Both paths are built from the process's current directory.
                var currentVersionPath = Directory.GetCurrentDirectory() + @"\CurrentClientMaster.xmf";
                var lastVersionPath = Directory.GetCurrentDirectory() + @"\LastClientMaster.xmf";

                if (!File.Exists(currentVersionPath))
                {
                    return 0;
                }
                // An empty current file is deleted and then treated as missing, giving 0.
                var fi0 = new FileInfo(currentVersionPath);
                if (!(fi0.Length > 0)) File.Delete(currentVersionPath);
                if (!File.Exists(currentVersionPath)) return 0;

                fileStream = new FileStream(currentVersionPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                BinaryReader reader = new BinaryReader(fileStream);
                if (fileStream != null)
                {
                    if (fileStream.Position < fileStream.Length)
                    {
                        // Skips the leading 20 characters of the header and takes the next 20 as
                        // the version text, removing NUL padding.
                        reader.ReadChars(20);
                        currentVersion = new string(reader.ReadChars(20)).Replace("\0", "");

                        reader.Close();
                        fileStream.Close();
                    }
                }


                // With a current file but no last file, the current file stays in use and 1 is
                // returned.
                if (!File.Exists(lastVersionPath))
                {
                    return 1;
                   
                }
                var fi1 = new FileInfo(lastVersionPath);
                if (!(fi1.Length > 0)) File.Delete(lastVersionPath);
                if (!File.Exists(lastVersionPath)) return 1;

                fileStream = new FileStream(lastVersionPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                BinaryReader reader1 = new BinaryReader(fileStream);
                if (fileStream != null)
                {
                    if (fileStream.Position < fileStream.Length)
                    {
                        reader1.ReadChars(20);
                        lastVersion = new string(reader1.ReadChars(20)).Replace("\0", "");

                        reader1.Close();
                        fileStream.Close();
                    }
                }

                // Example: last version 1.5 and current 1.4 gives 1.5 >= 1.4, so the last file
                // replaces the current one and 1 is returned. With last 1.3 the method returns 2
                // and both files stay. An empty version string makes Convert.ToDecimal throw,
                // which the catch turns into 0.
                if (Convert.ToDecimal(lastVersion) >= Convert.ToDecimal(currentVersion))
                {
                    if(File.Exists(lastVersionPath))
                    { 
                        // The current file is deleted first because File.Move fails when the
                        // destination already exists.
                        if (File.Exists(currentVersionPath)) File.Delete(currentVersionPath);
                        if (File.Exists(lastVersionPath)) File.Move(lastVersionPath, currentVersionPath);
                        if (File.Exists(lastVersionPath)) File.Delete(lastVersionPath);
                    }
                    return 1;

                }
                return 2;
                

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
                return 0;
            }
        }
        /// <summary>
        /// Reads the version from CurrentClientMaster.xmf when checkVersion is 0, otherwise from
        /// LastClientMaster.xmf, and stores it under LastCMFVersion in the client section of the
        /// ini file.
        /// </summary>
        public static short UpdateVersion(short checkVersion)
        {
            FileStream fileStream = null;
            string currentVersion = string.Empty;
            string existingVersion = string.Empty;

            try
            {

                var currentVersionPath = Directory.GetCurrentDirectory() + @"\CurrentClientMaster.xmf";
                if(checkVersion == 0)
                    currentVersionPath = Directory.GetCurrentDirectory() + @"\CurrentClientMaster.xmf";
                else
                    currentVersionPath = Directory.GetCurrentDirectory() + @"\LastClientMaster.xmf";
               
                if (!File.Exists(currentVersionPath))
                {
                    return 0;
                }
                fileStream = new FileStream(currentVersionPath, FileMode.Open, FileAccess.Read);
                BinaryReader reader = new BinaryReader(fileStream);
                if (fileStream != null)
                {
                    if (fileStream.Position < fileStream.Length)
                    {
                        // Uses the same 20-character skip as CheckVersion to reach the version
                        // field.
                        reader.ReadChars(20);
                        currentVersion = new string(reader.ReadChars(20)).Replace("\0", "");

                        reader.Close();
                        fileStream.Close();
                    }
                }
                existingVersion = MainWindowVM.parser.GetSetting(nameof(BuySell.client), "IsClientMasterUpdated");
                // If the file was empty the version read is skipped, and the setting is written
                // with the empty string.
                MainWindowVM.parser.AddSetting(nameof(BuySell.client), "LastCMFVersion", currentVersion);

                MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());



            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }

            return 0;
        }

        /// <summary>
        /// Parses a client master file into the trader, client and scrip dictionaries. Returns
        /// false if the file is missing or empty, if a non-supervisor's trader id is absent, or if
        /// reading throws. readFrom picks the file: 1 the current master, 2 ClientMaster.txt, 3 the
        /// last master. With 4 it uses the current master, unless isLoadZalvitroChecked is set and
        /// previousPath is non-empty, in which case it uses loadedFilePath. Any other value leaves
        /// the path empty, so the method returns false.
        /// </summary>
        public static bool ReadTraderEntitlementAndClientMasterFile(int readFrom)
        {
            bool result = true;
            FileStream fileStream = null;


            try
            {
                string filePath = string.Empty;

                if (readFrom == 4)
                {
                    if (!ClientProfilingVM.isLoadZalvitroChecked) filePath = Directory.GetCurrentDirectory() + @"\CurrentClientMaster.xmf";
                    else if ((ClientProfilingVM.previousPath != string.Empty)) filePath = ClientProfilingVM.loadedFilePath;
                    else filePath = Directory.GetCurrentDirectory() + @"\CurrentClientMaster.xmf";
                }
                if (readFrom == 1)
                {
                    filePath = Directory.GetCurrentDirectory() + @"\CurrentClientMaster.xmf";
                }
                if (readFrom == 2)
                {
                    filePath = Directory.GetCurrentDirectory() + @"\ClientMaster.txt";
                }
                if (readFrom == 3)
                {
                    filePath = Directory.GetCurrentDirectory() + @"\LastClientMaster.xmf";
                }


                if (File.Exists(filePath))
                {
                    fileStream = new FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
                }
                else
                {
                    return false;
                }

                BinaryReader reader = new BinaryReader(fileStream);

                // A zero-length file is deleted, so later calls report it as missing.
                if (fileStream.Length == 0)
                {
                    File.Delete(filePath);
                    return false;
                }



                if (fileStream != null)
                {

                    if (fileStream.Position < fileStream.Length)
                    {
                        // Today's date without its time part, used for all expiry arithmetic
                        // below.
                        DateTime ToDates = SIngletonClass.GETInstance.TodaysDateTime.Date;

                        #region Read static memory
                        // The header is an 8-character yyyyMMdd expiry date, a 32-bit grace period
                        // in days, an 8-character creation date and a 20-character version.
                        FileExpiryDate = new string(reader.ReadChars(8));

                        DateTime dtfileExpiryDate = DateTime.ParseExact(FileExpiryDate, "yyyyMMdd", CultureInfo.InvariantCulture);
                        DateTime fileExpiryDate1;
                        // A parsed year below 2000 gets 100 years added, so a year read as 19xx is
                        // treated as 20xx.
                        if (dtfileExpiryDate.Year < 2000)
                            fileExpiryDate1 = dtfileExpiryDate.AddYears(100);
                        else
                            fileExpiryDate1 = dtfileExpiryDate;

                        GracePeriod = reader.ReadInt32();
                        CreationDate = new string(reader.ReadChars(8));
                        Version = new string(reader.ReadChars(20)).Replace("\0", "");

                        // Only traders and supervisors get the expiry check and messages, and only
                        // traders have IsClientMasterExpired set.
                        if (SIngletonClass.GETInstance.Role.ToUpper() == RoleNames.Trader || SIngletonClass.GETInstance.Role.ToUpper() == RoleNames.Supervisor)
                        {
                            // Beyond expiry plus the grace period the file is reported expired,
                            // yet the rest of the file is still read.
                            if (ToDates > fileExpiryDate1.AddDays(GracePeriod))
                            {
                                MessageBox.Show("Client Masters file is expired. Please load new client master !", "Client Master File", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                if (SIngletonClass.GETInstance.Role.ToUpper() == RoleNames.Trader)
                                {
                                    UtilityTradeEntitlementParameters.IsClientMasterExpired = true;
                                }


                            }
                            else
                            {
                                if (SIngletonClass.GETInstance.Role.ToUpper() == RoleNames.Trader)
                                    UtilityTradeEntitlementParameters.IsClientMasterExpired = false;

                                // DiffTodays counts days since expiry. With a grace period of 5
                                // and today 3 days past expiry it is 3, which lies in 1..5, so the
                                // message shows 5 - 3 = 2 remaining days. At 0 the expiry-day
                                // message appears, and a file expiring more than GracePeriod days
                                // ahead shows no message.
                                int DiffTodays = (ToDates - fileExpiryDate1).Days;

                                if (DiffTodays == 0)
                                    MessageBox.Show("Client Masters file is reached Expiry date and grace period is " + GracePeriod.ToString() + " days", "Client Master file", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                else if (DiffTodays > 0 && DiffTodays <= GracePeriod)
                                {
                                    MessageBox.Show("Client Masters file is expired, Please Load the New Client File. Remaining Days to use file with grace period are " + (fileExpiryDate1.AddDays(GracePeriod) - ToDates).Days.ToString() + " days.", "Client Master File", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                    UtilityTradeEntitlementParameters.IsClientMasterExpired = false;
                                }
                                else if (DiffTodays < 0 && Math.Abs(DiffTodays) <= GracePeriod)
                                    MessageBox.Show("Client Masters file is valid and will expire in " + (fileExpiryDate1 - ToDates).Days.ToString() + " days.", "Client Master File", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                            }
                        }

                        #endregion
                        // Record counts for the three sections that follow, read in the order the
                        // sections appear.
                        TraderRecordCount = reader.ReadInt32();
                        ClientRecordCount = reader.ReadInt32();
                        ScripRecordCount = reader.ReadInt32();
                        // Reset before the loop so the flag reflects only the file being read now.
                        UtilityTradeEntitlementParameters.IsTraderPresentInClientMaster = false;
                        for (int i = 0; i < TraderRecordCount; i++)
                        {
                            #region Trader Entitlement
                            TraderEntitlementModel objTraderEntitlementModel = new TraderEntitlementModel();

                            // Each trader record starts with 30-character branch and group fields.
                            // Text after the first NUL is dropped and the rest is upper-cased.
                            var temp1 = new string(reader.ReadChars(30));
                            objTraderEntitlementModel.Branch = temp1.Split('\0')[0].ToUpper();


                            var temp = new string(reader.ReadChars(30));
                            objTraderEntitlementModel.TraderGroup = temp.Split('\0')[0].ToUpper();


                            objTraderEntitlementModel.TraderIdSort = reader.ReadInt32();
                            objTraderEntitlementModel.TraderId = objTraderEntitlementModel.TraderIdSort.ToString();
                            // For trader id 0 or 200 every trader record is stored; otherwise only
                            // the record matching the logged-in trader id is stored.
                            if (SIngletonClass.GETInstance.TraderId == 0 || SIngletonClass.GETInstance.TraderId == 200)
                            {
                                FillTraderEntitlementDictBase(reader, objTraderEntitlementModel);

                            }
                            else
                            {
                                // Ids are compared as decimal strings.
                                if (objTraderEntitlementModel.TraderId == SIngletonClass.GETInstance.TraderId.ToString())
                                {
                                    FillTraderEntitlementDictBase(reader, objTraderEntitlementModel);
                                    UtilityTradeEntitlementParameters.IsTraderPresentInClientMaster = true;
                                }
                                else
                                {

                                    // Skips the rest of a non-matching record: three characters,
                                    // one character and a 32-bit integer. These are the same
                                    // widths FillTraderEntitlementDictBase reads, so the reader
                                    // stays aligned on the next record.
                                    var dummclient = reader.ReadChars(3);
                                    char dummy1 = reader.ReadChar();
                                    int dummy2 = reader.ReadInt32();
                               }


                            }
                            #endregion


                        }

                        // Supervisors may proceed without a matching trader record; other roles
                        // stop here.
                        if(SIngletonClass.GETInstance.Role.ToUpper() != RoleNames.Supervisor)
                        {

                            if (!UtilityTradeEntitlementParameters.IsTraderPresentInClientMaster)
                            {
                                string messageBoxText = string.Empty;

                                // When the move-to-CMF option is set, the message says the master
                                // will be refreshed and the application is closed after the reset.
                                // Otherwise the user is asked to refresh and the application stays
                                // open.
                                if (SIngletonClass.IsMoveToCMFCheckedGlobal)
                                {
                                    messageBoxText = "Trader Id " + SIngletonClass.GETInstance.TraderId.ToString() + " is NOT authorized to login due to following reason:\n\n 1. Trader Id is NOT found in Client Master file.\n\n 2. Client Master file is Corrupt.\n\n 3. Application is NOT able to read Client Master file properly.\n\nThe Client Master will be automatically refreshed to last updated one. Please try login again after Succesful Refresh of Client Master file via File >refresh Client Master File option!";
                                    MessageBox.Show(messageBoxText, "Authorization", MessageBoxButton.OK, MessageBoxImage.Hand);
                                }
                                else
                                {

                                    messageBoxText = "Trader Id " + SIngletonClass.GETInstance.TraderId.ToString() + " is NOT authorized to login due to following reason:\n\n 1. Trader Id is NOT found in Client Master file.\n\n 2. Client Master file is Corrupt.\n\n 3. Application is NOT able to read Client Master file properly.\n\nPlease Refresh the Client Master File via File >refresh Client Master File option and then try login.";
                                    MessageBox.Show(messageBoxText, "Authorization", MessageBoxButton.OK, MessageBoxImage.Asterisk);

                                }
                                MainWindowVM.parser.AddSetting(nameof(BuySell.client), "IsClientMasterUpdated", "False");
                                MainWindowVM.parser.AddSetting(nameof(BuySell.client), "IsMoveToCMFChecked", "False");
                                MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());


                                ClientProfilingVM.ClientViewTypeView = string.Empty;
                                UtilityTradeEntitlementParameters.TraderEntitlement_ClearGlobalFlags();

                                if (SIngletonClass.IsMoveToCMFCheckedGlobal)
                                {
                                    MainWindowVM.GenerateCloseRequest();
                                }

                                // Returning here skips the client and scrip sections; the finally
                                // block still closes the stream and the master connection.
                                result = false;
                                return result;
                            }
                        }
                        
                        var clientCount = ClientRecordCount;
                        for (int i = 0; i < clientCount; i++)
                        {
                            #region Client Entitlement
                            ClientEntitlementModel objClientEntitlementModel = new ClientEntitlementModel();

                            // A client record holds a 12-character id, 21-character first name,
                            // 20-character last name, 8-character type, 1 status character,
                            // 15-character mobile, 51-character email and 500 mapped-trader
                            // characters. A 32-bit reserved integer follows and is read only to
                            // keep alignment.
                            var clientId = new string(reader.ReadChars(12)).Split('\0')[0];
                            objClientEntitlementModel.ClientID = clientId.ToUpper();


                            var fName = new string(reader.ReadChars(21)).Split('\0')[0];
                            objClientEntitlementModel.FNAme = fName.ToUpper();


                            var lName = new string(reader.ReadChars(20)).Split('\0')[0];
                            objClientEntitlementModel.LName = lName.ToUpper();


                            var clientType = new string(reader.ReadChars(8)).Split('\0')[0];
                            objClientEntitlementModel.Clienttype = clientType.ToUpper();



                            var status = reader.ReadChar();
                            // Status characters '1' to '5' map to the named roles, and any other
                            // character becomes Other.
                            switch (status)
                            {
                                case '1':
                                    objClientEntitlementModel.Status = BuySellClientRole.active;
                                    break;
                                case '2':
                                    objClientEntitlementModel.Status = BuySellClientRole.Inactive;
                                    break;
                                case '3':
                                    objClientEntitlementModel.Status = BuySellClientRole.Suspended;
                                    break;
                                case '4':
                                    objClientEntitlementModel.Status = BuySellClientRole.Blocked_Debit_Only;
                                    break;
                                case '5':
                                    objClientEntitlementModel.Status = BuySellClientRole.Blocked_Credit_Only;
                                    break;
                                default:
                                    objClientEntitlementModel.Status = BuySellClientRole.Other;
                                    break;
                            }




                            var mobile = new string(reader.ReadChars(15)).Split('\0')[0];
                            objClientEntitlementModel.Mobile = mobile;


                            var email = new string(reader.ReadChars(51)).Split('\0')[0];
                            objClientEntitlementModel.EmailAdress = email;


                            // Mapped traders are kept as one raw string up to the first NUL, not
                            // split into ids.
                            var traderID = new string(reader.ReadChars(500)).Split('\0')[0];
                            objClientEntitlementModel.Mappedtraders = traderID;

                            var reserved = reader.ReadInt32();


                            // Keyed by the upper-cased client id; TryAdd keeps the first record
                            // when an id repeats.
                            objClientEntitlementDictBase.TryAdd(objClientEntitlementModel.ClientID, objClientEntitlementModel);
                            #endregion

                        }
                        // Client entitlements are saved to the admin store only for a logged-in
                        // trader.
                        if (SIngletonClass.GETInstance.IsLoggedIN && SIngletonClass.GETInstance.Role.ToUpper() == RoleNames.Trader)
                        {
                            SaveClientEntitlementsToAdmin();
                        }

                        //Reading Scrip Master in memory
                        for (int i = 0; i < ScripRecordCount; i++)
                        {
                            ScripEntitlementModel objScripEntitlementModel = new ScripEntitlementModel();


                            // Each scrip record begins with a 10-character level and a
                            // 30-character name, which together select whose entitlement the
                            // record is.
                            var level = new string(reader.ReadChars(10)).Split('\0')[0];
                            objScripEntitlementModel.level = level.ToUpper();


                            var name = new string(reader.ReadChars(30)).Split('\0')[0];
                            objScripEntitlementModel.name = name;

                            if (SIngletonClass.GETInstance.TraderId == 0 || SIngletonClass.GETInstance.TraderId == 200)
                            {
                                FillScripEntitlementDictBase(reader, objScripEntitlementModel);

                            }
                            else
                            {
                                // A record is kept when its name equals the trader id at trader
                                // level or the member id at member level. The level is compared
                                // upper-cased, and the name as read.
                                if (((objScripEntitlementModel.name == SIngletonClass.GETInstance.TraderId.ToString()) && (objScripEntitlementModel.level.ToUpper() == RoleNames.Trader)) || ((objScripEntitlementModel.name == SIngletonClass.GETInstance.MemberId.ToString()) && (objScripEntitlementModel.level.ToUpper() == RoleNames.Member)))
                                {
                                    FillScripEntitlementDictBase(reader, objScripEntitlementModel);

                                }
                                else
                                {

                                    // Skips a 32-bit integer, then 8000, 55 and 200 characters,
                                    // then another 32-bit integer, so the next scrip record is
                                    // read from the right offset.
                                    var dummy3 = reader.ReadInt32();
                                    var dummscripclient = reader.ReadChars(8000);
                                    var dummyscripdays = reader.ReadChars(55);
                                    var dummyscipsegment = reader.ReadChars(200);
                                    var dummy4 = reader.ReadInt32();
                                }


                            }



                        }
                        // Global flags are derived from the stored entitlement only for a specific
                        // trader, not for ids 0 or 200.
                        if (SIngletonClass.GETInstance.TraderId != 0 && SIngletonClass.GETInstance.TraderId != 200)
                            SetTraderEntitlementGlobalFlags();
                        
                    }
                }

            }
            catch (Exception ex)
            {
                // Any exception, such as a malformed expiry date or a file shorter than its counts
                // claim, yields false after logging.
                result = false;
                ExceptionUtility.LogError(ex);
            }
            finally
            {

                if (fileStream != null)
                {
                    fileStream.Close();
                }
                // Closes the master connection that FillTraderEntitlementDictBase opens for each
                // kept trader record, including on early returns.
                oDataAccessLayer.CloseConnection(ConnectionType.Master);
            }



            return result;
        }


        #region Slice & basket details

        /// <summary>
        /// Records a basket order slice for today. A new order is appended as a CSV row and added
        /// to memory; the file is created with a header on the first write. A resubmitted order
        /// lowers the kill quantity in its existing row and in memory. Non-basket orders are
        /// ignored, and all file work runs under the shared writer lock.
        /// </summary>
        public static void AddOrUpdateInSliceDetail(OrderModel oOrderModel)
        {
            if (oOrderModel.ScreenId == ScreenType.Basket)
            {
                try
                {
                    if (oOrderModel != null)
                    {
                        locker.AcquireWriterLock(Int32.MaxValue);
                        bool isBasketQtyReducedByMCQuantity = false;
                        // One file per day: CsvFilesPath, then MemTrdFileName followed by the date
                        // as yyyyMMdd, with a .csv extension.
                        string todaysDate = SIngletonClass.GETInstance.TodaysDateTime.ToString(@"yyyyMMdd");
                        string fileName = CsvFilesPath.ToString() + @"\" + MemoryManager.MemTrdFileName.ToString() + todaysDate + ".csv";
                        if (!oOrderModel.BasketResubmit)
                        {
                            if (!File.Exists(fileName))
                            {
                                using (StreamWriter sw = File.CreateText(fileName))
                                {
                                    // The column order must match the indexes used by
                                    // ReadSliceDetailsFile and by the resubmit update below.
                                    sw.WriteLine("PartialMessageTag,ScripIdentifier,BuySell,KillQty,OriginalQty,OrderVal,ClientIdentifier,ClientType,BasketProtection,FullMessageTag,CPCode");
                                    sw.WriteLine(string.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10}", oOrderModel.PartialMsgTag, oOrderModel.Symbol, oOrderModel.BuySellIndicator, oOrderModel.KillQty, oOrderModel.OriginalQty, oOrderModel.NetOrderValue, oOrderModel.ClientId, oOrderModel.ClientType, oOrderModel.ProtectionPercentage, oOrderModel.MessageTag, oOrderModel.ParticipantCode));
                                    sw.Close();
                                }
                                AddInSliceDetailsMemory(oOrderModel);
                            }
                            else if (File.Exists(fileName))
                            {

                                using (StreamWriter sw = File.AppendText(fileName))
                                {

                                    sw.WriteLine(string.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10}", oOrderModel.PartialMsgTag, oOrderModel.Symbol, oOrderModel.BuySellIndicator, oOrderModel.KillQty, oOrderModel.OriginalQty, oOrderModel.NetOrderValue, oOrderModel.ClientId, oOrderModel.ClientType, oOrderModel.ProtectionPercentage, oOrderModel.MessageTag, oOrderModel.ParticipantCode));
                                    sw.Close();
                                }
                                AddInSliceDetailsMemory(oOrderModel);

                            }
                        }
                        else
                        {
                            #region Code To Update The Order In Basket File
                            if (File.Exists(fileName))
                            {
                                try
                                {
                                    // Row 0 is the header, so the search starts at row 1.
                                    string[] preArr = File.ReadAllLines(fileName);
                                    if (preArr.Length > 0)
                                    {
                                        for (int counter = 1; counter < preArr.Length; counter++)
                                        {
                                            string str = preArr[counter];

                                            if (str.Contains(","))
                                            {
                                                string[] arr = str.Split(',');
                                                // A row matches on partial message tag (column 0)
                                                // and symbol (column 1), and only a smaller kill
                                                // quantity replaces column 3. Example: a row with
                                                // tag 7, symbol ABC and kill quantity 100,
                                                // resubmitted with 60, becomes 60. A resubmit with
                                                // 120 leaves it at 100. The first replacement ends
                                                // the search.
                                                if ((Convert.ToInt32(arr[0]) == oOrderModel.PartialMsgTag) && (arr[1] == oOrderModel.Symbol))
                                                {
                                                    if (oOrderModel.KillQty < Convert.ToInt32(arr[3]))
                                                    {
                                                        isBasketQtyReducedByMCQuantity = true;
                                                        arr[3] = oOrderModel.KillQty.ToString();
                                                        str = String.Join(",", arr);
                                                        preArr[counter] = str;
                                                        break;
                                                    }
                                                }
                                            }


                                        }

                                    }

                                    // The whole file is rewritten even when no row changed, and
                                    // then the matching memory entry is updated.
                                    File.Delete(fileName);
                                    File.WriteAllLines(fileName, preArr);
                                    SliceCentralDetailsUpdateInMemory(oOrderModel);

                                }
                                catch (Exception ex)
                                {
                                    ExceptionUtility.LogError(ex);
                                }

                            }
                            #endregion
                        }

                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
                finally
                {
                    // Released in finally so an exception in the file work does not leave the
                    // writer lock held.
                    locker.ReleaseWriterLock(); ;
                }
            }
        }

        /// <summary>
        /// Replaces the entry under key tag_symbol (for example 7_ABC) with a copy whose KillQty is
        /// the smaller of the stored and incoming values, with all other fields copied. TryUpdate
        /// compares against the instance just read, so if another thread replaced the entry in
        /// between, this update is dropped.
        /// </summary>
        private static void SliceCentralDetailsUpdateInMemory(OrderModel oOrderModel)
        {
            if (oOrderModel!=null)
            {
                SliceDetials objSliceDetails = new SliceDetials();
                string key = string.Format("{0}_{1}", oOrderModel.PartialMsgTag,oOrderModel.Symbol);
                if (objSliceOrderDetailsDict.ContainsKey(key))
                {
                    objSliceOrderDetailsDict.TryGetValue(key, out objSliceDetails);
                    SliceDetials objSliceDetails1 = new SliceDetials();
                    objSliceDetails1.PartialMsgTag = objSliceDetails.PartialMsgTag;
                    objSliceDetails1.BuySell = objSliceDetails.BuySell;
                    objSliceDetails1.scripID = objSliceDetails.scripID;
                    objSliceDetails1.ActualQty = objSliceDetails.ActualQty;
                    if (oOrderModel.KillQty < objSliceDetails.KillQty)
                        objSliceDetails1.KillQty = oOrderModel.KillQty;
                    else
                        objSliceDetails1.KillQty = objSliceDetails.KillQty;
                    objSliceDetails1.clientID = objSliceDetails.clientID;
                    objSliceDetails1.clientType = objSliceDetails.clientType;
                    objSliceDetails1.BasktProt = objSliceDetails.BasktProt;
                    objSliceDetails1.SliceRefID = objSliceDetails.SliceRefID;
                    objSliceDetails1.FullMessageTag = objSliceDetails.FullMessageTag;
                    objSliceDetails1.CPCode = objSliceDetails.CPCode;

                    objSliceOrderDetailsDict.TryUpdate(key, objSliceDetails1, objSliceDetails);
                }
            }

        }

        /// <summary>
        /// Builds a slice entry from the order and adds it under tag_symbol only if that key is
        /// absent, so an existing entry is not overwritten here.
        /// </summary>
        public static void AddInSliceDetailsMemory(OrderModel oOrderModel)
        {
            if (oOrderModel != null)
            {
                SliceDetials objSliceDetails = new SliceDetials();
                objSliceDetails.PartialMsgTag = oOrderModel.PartialMsgTag;
                objSliceDetails.scripID = oOrderModel.Symbol;
                objSliceDetails.BuySell = oOrderModel.BuySellIndicator;
                objSliceDetails.KillQty = oOrderModel.KillQty;
                objSliceDetails.ActualQty = oOrderModel.OriginalQty;
                objSliceDetails.clientID = oOrderModel.ClientId;
                objSliceDetails.clientType = oOrderModel.ClientType;
                objSliceDetails.BasktProt = oOrderModel.ProtectionPercentage;
                objSliceDetails.FullMessageTag = oOrderModel.MessageTag.ToString();
                objSliceDetails.CPCode = oOrderModel.ParticipantCode;

                string key = string.Format("{0}_{1}", oOrderModel.PartialMsgTag, oOrderModel.Symbol);
                if (!objSliceOrderDetailsDict.ContainsKey(key))
                    objSliceOrderDetailsDict.TryAdd(key, objSliceDetails);
                

            }
        }

        /// <summary>
        /// Rebuilds the slice dictionary from today's CSV, at the same path
        /// AddOrUpdateInSliceDetail writes, skipping the header row. Column 5 (order value) is not
        /// read. Each new key also updates the order slice memories with its full message tag and
        /// raises MaxMessageTag to the highest tag seen. Rows whose key already exists are ignored.
        /// A malformed row throws into the catch, so rows after it are not loaded.
        /// </summary>
        public static void ReadSliceDetailsFile()
        {
            string todaysDate = SIngletonClass.GETInstance.TodaysDateTime.ToString(@"yyyyMMdd");
            // If CsvFilesPath is null, the path begins with the separator instead of throwing
            // here.
            string fileName = CsvFilesPath?.ToString() + @"\" + MemoryManager.MemTrdFileName.ToString() + todaysDate + ".csv";
            if (File.Exists(fileName))
            {
                try
                {
                    string[] preArr = File.ReadAllLines(fileName);
                    for (int counter = 1; counter < preArr.Length; counter++)
                    {
                        SliceDetials objSliceDetails = new SliceDetials();
                        string[] preArrInner = preArr[counter].Split(',');
                        objSliceDetails.PartialMsgTag = Convert.ToInt32(preArrInner[0]);
                        objSliceDetails.scripID = preArrInner[1].Trim();
                        objSliceDetails.BuySell = preArrInner[2].Trim();
                        objSliceDetails.KillQty = Convert.ToInt32(preArrInner[3]);
                        objSliceDetails.ActualQty = Convert.ToInt32(preArrInner[4]);
                        objSliceDetails.clientID = preArrInner[6].Trim();
                        objSliceDetails.clientType = preArrInner[7].Trim();
                        objSliceDetails.BasktProt = preArrInner[8].Trim();
                        objSliceDetails.FullMessageTag = preArrInner[9].Trim();
                        objSliceDetails.CPCode = preArrInner[10].Trim();

                        string key = string.Format("{0}_{1}", objSliceDetails.PartialMsgTag, objSliceDetails.scripID);
                        if (!objSliceOrderDetailsDict.ContainsKey(key))
                        {
                            objSliceOrderDetailsDict.TryAdd(key, objSliceDetails);
                            CommonFunctions.UpdateOrderSliceMemories(string.Empty, Convert.ToInt32(objSliceDetails.FullMessageTag), 0, string.Empty);
                            if(Convert.ToInt32(objSliceDetails.FullMessageTag)>SIngletonClass.GETInstance.MaxMessageTag)
                            {
                                SIngletonClass.GETInstance.MaxMessageTag = Convert.ToInt32(objSliceDetails.FullMessageTag);
                            }
                        }

                    }

                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }



            }
        }





        #endregion


        /// <summary>
        /// Reads the entitlement fields that follow a trader record's id and adds the model to
        /// objTraderEntitlementDictBase keyed by TraderIdSort, keeping the first record if an id
        /// repeats. It opens the master connection, which ReadTraderEntitlementAndClientMasterFile
        /// closes in its finally block.
        /// </summary>
        public static void FillTraderEntitlementDictBase(BinaryReader bReader, TraderEntitlementModel objTraderEntitlementModel)
        {
            oDataAccessLayer.OpenConnection(ConnectionType.Master);

            var ttt = bReader.ReadChars(3);
            // The 3-character code 0 to 8 combines view and rights: value / 3 selects AF, CF or
            // AL, and value % 3 selects ZERO, ONE or TWO, so 5 gives CF with TWO. A non-numeric or
            // out-of-range code leaves both properties unset.
            if (Int32.TryParse(new string(ttt).Split('\0')[0], out int ProductIntialVar))
                switch (ProductIntialVar)
                {
                    case 0:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_AF;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_ZERO;
                        break;
                    case 1:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_AF;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_ONE;
                        break;
                    case 2:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_AF;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_TWO;
                        break;
                    case 3:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_CF;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_ZERO;
                        break;
                    case 4:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_CF;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_ONE;
                        break;
                    case 5:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_CF;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_TWO;
                        break;
                    case 6:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_AL;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_ZERO;
                        break;
                    case 7:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_AL;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_ONE;
                        break;
                    case 8:
                        objTraderEntitlementModel.ClientView = TraderEntitleMentClientMasterData.ClientView_AL;
                        objTraderEntitlementModel.OrderRights = TraderEntitleMentClientMasterData.OrderRights_TWO;
                        break;

                }
            char ttt1;
            // A or a sets ALL, T or t sets ALL_2_PRO, and any other character falls back to ALL.
            ttt1 = bReader.ReadChar();
            if (ttt1 == 65 || ttt1 == 97) //Ascii value of 'A' and 'a'
            {
                objTraderEntitlementModel.ClientViewAT = TraderEntitleMentClientMasterData.ClientView_ALL;
            }
            else if (ttt1 == 84 || ttt1 == 116)//Ascii value of 'T' and 't'
            {
                objTraderEntitlementModel.ClientViewAT = TraderEntitleMentClientMasterData.ClientView_ALL_2_PRO;
            }
            else
            {
                objTraderEntitlementModel.ClientViewAT = TraderEntitleMentClientMasterData.ClientView_ALL;
            }
            // Each set bit in nTraderFlags disables one permission, so each property is the
            // negation of its bit test. Example: 65 sets bits 1 and 64, giving FourLAllow and
            // AuctionAllow false and the rest true. NotApplicable is true only when bit 16384 is
            // clear.
            int nTraderFlags = bReader.ReadInt32();
            //4 LAllowFlag=false 4Levelmsg=0
            objTraderEntitlementModel.FourLAllow = !((nTraderFlags & 1) == 1 ? true : false);
            //6 LAllowFlag=false 6Levelmsg=0
            objTraderEntitlementModel.SixLAllow = !((nTraderFlags & 4) == 4 ? true : false);
            // filler holds the text True or False: True when bit 16 is clear.
            objTraderEntitlementModel.filler = ((nTraderFlags & 16) == 16 ? false : true).ToString();
            //Auction Allowed
            objTraderEntitlementModel.AuctionAllow = !((nTraderFlags & 64) == 64 ? true : false);
            //BlockDealAllow
            objTraderEntitlementModel.BlockDealAllow = !((nTraderFlags & 256) == 256 ? true : false);
            //ODDlot Allowed
            objTraderEntitlementModel.ODDlotAllow = !((nTraderFlags & 1024) == 1024 ? true : false);
            //Instituitional Trading Allowed
            objTraderEntitlementModel.InstTradingAllow = !((nTraderFlags & 4096) == 4096 ? true : false);
            //ES_NA 
            objTraderEntitlementModel.NotApplicable = !((nTraderFlags & 16384) == 16384 ? true : false);

            objTraderEntitlementDictBase.TryAdd(objTraderEntitlementModel.TraderIdSort, objTraderEntitlementModel);
        }
    }

}
