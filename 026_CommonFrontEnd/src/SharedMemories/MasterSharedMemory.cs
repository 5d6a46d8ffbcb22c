/*
 * Static state for the front end, shared across the process: master dictionaries keyed by scrip
 * code, entitlement, basket, slice and CP-code lookups, data access layers and settings paths,
 * plus the check and refresh of the trader client master file. The static constructor opens two
 * DataAccessLayer connections before any member is used. Instantiation then loads debt info,
 * partition switching and additional masters in that order. CheckClientMasterFunctionality reads
 * the header of the first client master file it finds under CMF to warn about expiry. If
 * configured, it then calls DownloadTraderClientMaster, which fetches a fresh file over TCP or
 * SFTP, unzips it and retries itself once on failure. Many dictionary fields have no initializer
 * and stay null until they are assigned.
 */
#region Using Directives
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Text;
using System.Threading;
using System.Windows;
using BroadcastHelper;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.Model.Alerts;
using CommonFrontEnd.Model.CorporateAction;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Profiling;
#endregion

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        #region Variable Declaration
        public static string g_Segment;
        public static string g_ScripId;
        public static string g_ScripName;
        public static long g_ScripCode;
        public static string g_InstrType;
        public static string g_Asset;
        public static string g_Expiry;
        public static string g_Strike;
        public static string Edate;
        public static string Ddate;
        public static string Cdate;
        /// <summary>
        /// Captured once, when the type is initialised, so later changes to the process working
        /// directory do not affect this value.
        /// </summary>
        private static string _CheckStartupPath = Environment.CurrentDirectory;
        public static string CurrentDate = string.Empty;
        public static Dictionary<long, MktMoverBase> objMktMoverDict;
        /// <summary>
        /// Entitlement lookups are concurrent dictionaries created eagerly, so several threads can
        /// add or read entries without a null check or an external lock.
        /// </summary>
        public static ConcurrentDictionary<string, ClientEntitlementModel> objClientEntitlementDictBase = new ConcurrentDictionary<string, ClientEntitlementModel>();
        public static ConcurrentDictionary<int, TraderEntitlementModel> objTraderEntitlementDictBase = new ConcurrentDictionary<int, TraderEntitlementModel>();
        /// <summary>
        /// The key pairs a string with an int, so one scrip entitlement is stored per distinct
        /// combination of the two, not per scrip alone.
        /// </summary>
        public static ConcurrentDictionary<KeyValuePair<string, int>, ScripEntitlementModel> objScripEntitlementDictBase = new ConcurrentDictionary<KeyValuePair<string, int>, ScripEntitlementModel>();
        /// <summary>
        /// Both dates are taken from CommonFunctions when the type is initialised and are not
        /// refreshed if the process runs past midnight.
        /// </summary>
        public static string FileExpiryDate = Common.CommonFunctions.GetTodaysDateNonDBTime();
        public static int GracePeriod = 00;
        public static string CreationDate = Common.CommonFunctions.GetTodaysDateNonDBTime();
        public static string Version;
        public static int TraderRecordCount = 0;
        public static int ClientRecordCount = 0;
        public static int ScripRecordCount = 0;
        /// <summary>
        /// Backing field for a static collection; the setter swaps the whole instance, and because
        /// a static property raises no change notification, code holding the old reference keeps
        /// seeing the old list.
        /// </summary>
        private static ObservableCollection<MemberTraderLoginStatus> _MemberTraderListForTradeRequest = new ObservableCollection<MemberTraderLoginStatus>();
        public static ObservableCollection<MemberTraderLoginStatus> MemberTraderListForTradeRequest
        {
            get { return _MemberTraderListForTradeRequest; }
            set { _MemberTraderListForTradeRequest = value; }
        }

        /// <summary>
        /// A separate instance from MemberTraderListForTradeRequest, so edits to one list do not
        /// show in the other unless the same reference is assigned through a setter.
        /// </summary>
        private static ObservableCollection<MemberTraderLoginStatus> _MemberTraderListForTradeRequestBackup = new ObservableCollection<MemberTraderLoginStatus>();
        public static ObservableCollection<MemberTraderLoginStatus> MemberTraderListForTradeRequestBackup
        {
            get { return _MemberTraderListForTradeRequestBackup; }
            set { _MemberTraderListForTradeRequestBackup = value; }
        }

        #region BowMaster
        public static Dictionary<long, ZalvitroBowDetailBase> objZalvitroBowScripDetails;
        #endregion

        #region ExclusiveScrip
        public static Dictionary<long, string> objExclusiveScripDataCollection;
        #endregion  

        #region MasterTxt
        public static Dictionary<long, ScripMasterBase> objEGRMasterDictBaseZALVITRO;
        public static Dictionary<long, NseEquityBase> objNseEquityMasterDictBaseZALVITRO;
        public static Dictionary<long, BowClientProfilingModel> objBOWClientMasterDictBase;
        public static List<BowParticipantUserModel> objBowParticipantUserMaster;
        public static Dictionary<long, ScripMasterBase> objMastertxtDictBaseZALVITRO;
        public static Dictionary<long, ScripMasterBase> objMastertxtDictBaseNSE;
        #endregion

        #region CommonDictMap
        public static Dictionary<string, CommonDictMap> objCommonDictMap;
        #endregion

        #region MasterDerivative
        public static Dictionary<long, DerivativeMasterBase> objMasterDerivativeDictBaseZALVITRO;
        public static Dictionary<long, DerivativeMaster> objMasterDerivativeSpreadDictBaseZALVITRO;
        public static Dictionary<long, DerivativeMasterBase> objMasterDerivativeDictBaseNSE;
        #endregion      

        #region Currency
        public static Dictionary<long, CurrencyMasterBase> objMasterCurrencyDictBaseZALVITRO;
        public static Dictionary<long, long> objCurrencyParentScripCode;
        public static Dictionary<long, CurrencyMaster> objMasterCurrencySpreadDictBaseZALVITRO;
        public static Dictionary<long, CurrencyMasterBase> objMasterCurrencyDictBaseNSE;
        #endregion

        #region Wholesale
        public static Dictionary<long, WholesaleDebtMarket> objMasterWholesaleDebtMarket;
        #endregion
            
        #region ScripMasterDebtInfo
        public static Dictionary<long, ScripMasterDebtInfo> objScripMasterDebtInfo;
        #endregion

        #region SLB
        public static Dictionary<int, SLBMaster> objSLBMasterDict;
        #endregion

        #region ITP
        public static Dictionary<int, ITPMaster> objITPMasterDict;
        #endregion

        #region MCX
        public static Dictionary<long, MCXMaster> objMCXMasterDict;
        #endregion

        #region NCDEX
        public static Dictionary<long, NCDEXMaster> objNCDEXMasterDict;
        #endregion

        #region Master Dates
        public static Dictionary<string, MasterDates> objMasterDatesDict;
        #endregion

        #region Commodity
        public static Dictionary<long, ZALVITROCommodityMasterBaseCO> objMasterCommodityDictBaseZALVITRO;
        public static Dictionary<long, ZALVITROCommodityMasterSpread> objMasterCommoditySpreadDictBaseZALVITRO;
        #endregion

        #region SybaseMaster
        public static Dictionary<int, ScripMasterSybas> objMasterDicSyb;
        public static List<ScripMasterSybas> MainListSybas;
        #endregion

        #region DPMaster
        public static Dictionary<int, DP> objDicDP;
        #endregion
        #region SensexIndices
        public static Dictionary<long, ScripMasterSpnIndices> objSpnIndicesDic;
        #endregion

        #region NSEIndices
        public static Dictionary<long, ScripMasterNSEIndices> objNSEIndices;
        #endregion

        #region SettlementMaster
        public static List<SetlMas> listSetlMas;
        #endregion

        #region PreviousSettlementMaster
        public static List<PrevSetlMas> listPrevSetlMas;
        #endregion

        #region Data Layers
        public static DataAccessLayer oDataAccessLayer;
        public static DataAccessLayer oDataAccessLayerNse;
        public static DataAccessLayer oFiftyDataAccessLayer;
        public static DataAccessLayer oDataAccessLayer1;
        public static DataAccessLayer oDataAccessLayer2;
        #endregion

        #region CPCode

        #region ClientMaster

        public static ConcurrentDictionary<string, ClientMaster> objClientMasterDict;
        #endregion

        #region BasketOrder
        /// <summary>
        /// Basket dictionaries map a string key to a list of strings; the inner List is not
        /// thread-safe, so only adding and removing keys is safe to do concurrently.
        /// </summary>
        public static ConcurrentDictionary<string, List<string>> objBasketDict = new ConcurrentDictionary<string, List<string>>();
        public static ConcurrentDictionary<string, List<string>> objUserBasketDict = new ConcurrentDictionary<string, List<string>>();
        #endregion

        #region SliceOrder
        /// <summary>
        /// Slice details are indexed twice: by an int parent key in one dictionary and by a string
        /// key in the other, so code that adds or removes a slice has to keep both in step.
        /// </summary>
        public static ConcurrentDictionary<int, SliceDetials> objParentSliceDetialsDict = new ConcurrentDictionary<int, SliceDetials>();
        public static ConcurrentDictionary<string, SliceDetials> objSliceOrderDetailsDict = new ConcurrentDictionary<string, SliceDetials>();
        #endregion

        #region Touchline Window Exchange Wise
        public static List<TouchlineWindow> objTouchlineCollection;

        public static ObservableCollection<TouchlineWindow> ExchangeDefaultColumns;
        #endregion 
        #region GroupWiseLimit
        /// <summary>
        /// Explicitly null rather than empty, so readers must check for null before use.
        /// </summary>
        public static ConcurrentDictionary<string, GroupWiseLimitsModel> GroupWiseLimitDict = null;
        #endregion

        #region DerivativeCPCode
        public static Dictionary<string, CPCodeDerivative> objCPCodeDerivativeDict;
        #endregion

        #region CurrencyCPCode
        public static Dictionary<string, CPCodeCurrency> objCPCodeCurrencyDict;
        #endregion

        #region EquityCPCode
        public static Dictionary<string, CPCodeCurrency> objCPCodeEquityDict;
        #endregion

        #region CommodityCPCode
        public static Dictionary<string, CPCodeCommodity> objCPCodeCommodityDict;
        #endregion

        #region EGRCPCode
        public static Dictionary<string, CPCodeEGR> objCPCodeEGRDict;
        #endregion

        #endregion

        #region IniClosePrice
        /// <summary>
        /// Created eagerly, unlike most master dictionaries here, so it can be read before any
        /// close-price load without a null check.
        /// </summary>
        public static Dictionary<int, String> iniClosePriceDict = new Dictionary<int, string>();
        #endregion

        #region ZALVITRO_Display_Corp_Act
        public static Dictionary<string, CommonFrontEnd.Model.CorporateAction.CorporateActionModel> objCorpActZALVITRO;
        #endregion

        #region FileReaderByteArray
        /// <summary>
        /// Null until a reader assigns it; an empty list and a null list mean different states to
        /// callers.
        /// </summary>
        public static List<string> lines = null;
        #endregion

        #region ScripMasterAll
        public static Dictionary<Int64, ScripMasterAll> objScripMasterDictAll = new Dictionary<Int64, ScripMasterAll>();
        #endregion

        #region MasterSharedMemory.CheckClientMasterFunctionality()
        /// <summary>
        /// Created eagerly so entitlement entries can be added without a null check; the region
        /// name ties it to the client master check below.
        /// </summary>
        public static ConcurrentDictionary<String, ClientEntitlementModel> objDictlistOfAdmin = new ConcurrentDictionary<String, ClientEntitlementModel>();
        #endregion

        #region ClientWiseSubmitAlertDelete
        public static List<AlertCatcherModel> listSelectedScodeAlrtDet = new List<AlertCatcherModel>();
        #endregion

        #region ASM/GSM
        public static Dictionary<Int64, ASMGSM> objASMGSMMasterDict = new Dictionary<Int64, ASMGSM>();
        #endregion

        /// <summary>
        /// Maps a string key back to a long scrip code, the reverse direction of the dictionaries
        /// keyed by code.
        /// </summary>
        public static Dictionary<String, Int64> objScripMasterDictMap = new Dictionary<String, Int64>();
        /// <summary>
        /// Static field initializers run in textual order and all of them run before the static
        /// constructor body, so FindnSetConfigDataSource is called before any DataAccessLayer
        /// connects.
        /// </summary>
        public static string pstrDataSource = FindnSetConfigDataSource();
        /// <summary>
        /// A DirectoryInfo built over a file path; it is resolved against the working directory at
        /// type initialisation, so it names Settings.sqlite beside the executable.
        /// </summary>
        public static DirectoryInfo SettingsDb = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "Settings.sqlite")));

        public static Dictionary<Int64, String> AssetCodeIdMap = new Dictionary<Int64, string>();
        /// <summary>
        /// Resolved once against the working directory, like SettingsDb above.
        /// </summary>
        public static DirectoryInfo CsvFilesPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "csv")));
        /// <summary>
        /// One lock instance shared by every user of this class; readers and writers must agree to
        /// take it around the structures it guards.
        /// </summary>
        public static ReaderWriterLock locker = new ReaderWriterLock();
        public static List<long> TempBlockList = new List<long>();

        private static Stream _verfile_stream;

        /// <summary>
        /// Assigned in the static constructor rather than inline, so it is non-null from the first
        /// access to the class.
        /// </summary>
        public static Dictionary<string, PartitionInfo> objPartitionInfoDict;
        #endregion

        #region Segment Logins
        /// <summary>
        /// Runs once, before first use of any member and after all field initializers; an exception
        /// here would surface as a TypeInitializationException and leave the whole class unusable
        /// for the rest of the process.
        /// </summary>
        static MasterSharedMemory()
        {
            oDataAccessLayer = new DataAccessLayer();
            // The two layers connect with arguments 0 and 1, so oDataAccessLayer and
            // oDataAccessLayer1 are live from the start, while oDataAccessLayerNse,
            // oFiftyDataAccessLayer and oDataAccessLayer2 stay null here.
            oDataAccessLayer.Connect(0);

            oDataAccessLayer1 = new DataAccessLayer();
            oDataAccessLayer1.Connect(1);

            
            // A side effect of the first touch of this class: the client profiling view model flag
            // is set to true no matter which member caused initialisation.
            ClientProfilingVM.isLoadZalvitroChecked = true;

            objPartitionInfoDict = new Dictionary<string, PartitionInfo>();
        }
        #endregion

        #region "--  Functions  --"
        /// <summary>
        /// One try block covers all three reads, so if an earlier read throws, the later ones are
        /// skipped for this call.
        /// </summary>
        internal static void Instantiation()
        {
            try
            {              

                #region ScripMasterDebtInfo
                ScripMasterDebtInfo_read();
                #endregion

                #region PartitionSwitching
                PartitionSwitching_read();
                #endregion

                AdditionalMasters_read();
            }
            catch (Exception exception)
            {
                // The exception is logged and swallowed; callers get no sign that a master failed
                // to load.
                Common.ExceptionUtility.LogError(exception);
            }
        }

        /// <summary>
        /// Works in two independent phases: the expiry warning runs only for a logged-in USER role,
        /// while the download phase below depends only on configuration and the trader id.
        /// </summary>
        public static void CheckClientMasterFunctionality()
        {
            if (SIngletonClass.GETInstance.IsLoggedIN && SIngletonClass.GETInstance.Role.ToUpper() == "USER")
            {
                BinaryReader br = null;
                String MasterFilePath = String.Empty;
                String strMasterExpiryDate = String.Empty;
                DateTime dtForMasterExpiryDate = DateTime.Now;
                DateTime dtCreationDate = DateTime.Now;
                DateTime dtActualDate = SIngletonClass.GETInstance.TodaysDateTime.Date;
                // This local shadows the static GracePeriod field; the header value read below
                // never reaches the field.
                int GracePeriod = 0;

                // The CMF folder is created up front so the later file checks and the download
                // step always have a target directory.
                bool isCMFExists = Directory.Exists(Directory.GetCurrentDirectory() + "\\CMF");
                if (isCMFExists == false)
                    Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\CMF");

                // Files are checked in a fixed order (.dat, then .peered, then .erredunpeered),
                // and only the first one that exists is read, even if it turns out to be empty.
                if (File.Exists(Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat"))
                {
                    MasterFilePath = Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat";
                    FileInfo fiDat = new FileInfo(MasterFilePath);
                    // A zero-length file is deleted, so the inner File.Exists check fails, no
                    // header is read, and strMasterExpiryDate stays empty, which skips the whole
                    // expiry warning.
                    if (fiDat.Length <= 0)
                        File.Delete(MasterFilePath);
                    if (File.Exists(Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat"))
                    {
                        // Header layout: 8 characters in yyyyMMdd form, followed by a 32-bit grace
                        // period in days, read in that order.
                        br = new BinaryReader(new FileStream(MasterFilePath, FileMode.Open, FileAccess.Read));
                        strMasterExpiryDate = new string(br.ReadChars(8));
                        GracePeriod = br.ReadInt32();
                        // ParseExact throws FormatException on a header that does not match the
                        // pattern exactly; this method has no catch, so the error goes to the
                        // caller.
                        dtForMasterExpiryDate = DateTime.ParseExact(strMasterExpiryDate, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture);
                        // A parsed year below 2000 is shifted forward by exactly 100 years, so a
                        // year written as 19xx is treated as 20xx; later years are used as they
                        // are.
                        if (dtForMasterExpiryDate.Year < 2000)                                
                            dtCreationDate = dtForMasterExpiryDate.AddYears(100);
                        else                               
                            dtCreationDate = dtForMasterExpiryDate;
                        
                        br.Close();
                    }
                }
                else if (File.Exists(Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat.peered"))
                {
                    MasterFilePath = Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat.peered";
                    FileInfo fiPeer = new FileInfo(MasterFilePath);
                    if (fiPeer.Length <= 0)
                        File.Delete(MasterFilePath);
                    if (File.Exists(Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat.peered"))
                    {
                        // Same header layout and century rule as the .dat branch.
                        br = new BinaryReader(new FileStream(MasterFilePath, FileMode.Open, FileAccess.Read));
                        strMasterExpiryDate = new string(br.ReadChars(8));
                        GracePeriod = br.ReadInt32();
                        dtForMasterExpiryDate = DateTime.ParseExact(strMasterExpiryDate, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture);
                        if (dtForMasterExpiryDate.Year < 2000)                               
                            dtCreationDate = dtForMasterExpiryDate.AddYears(100);
                        else                               
                            dtCreationDate = dtForMasterExpiryDate;
                       
                        br.Close();
                    }
                }
                else if (File.Exists(Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat.erredunpeered"))
                {
                    MasterFilePath = Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat.erredunpeered";
                    FileInfo fiErrors = new FileInfo(MasterFilePath);
                    if (fiErrors.Length <= 0)
                        File.Delete(MasterFilePath);
                    if (File.Exists(Directory.GetCurrentDirectory() + "\\CMF\\ClientMaster.dat.erredunpeered"))
                    {
                        // Same header layout and century rule as the .dat branch.
                        br = new BinaryReader(new FileStream(MasterFilePath, FileMode.Open, FileAccess.Read));
                        strMasterExpiryDate = new string(br.ReadChars(8));
                        GracePeriod = br.ReadInt32();
                        dtForMasterExpiryDate = DateTime.ParseExact(strMasterExpiryDate, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture);
                        if (dtForMasterExpiryDate.Year < 2000)
                            dtCreationDate = dtForMasterExpiryDate.AddYears(100);                            
                        else
                            dtCreationDate = dtForMasterExpiryDate;                            

                        br.Close();
                    }
                }
                // An empty string here means no header was read, so no expiry message is shown.
                if (String.IsNullOrEmpty(strMasterExpiryDate) == false)
                {
                    // Expired once today is past the header date plus the grace days; with a grace
                    // of 5, five days after the header date is still allowed and six days after is
                    // expired.
                    if (dtActualDate > dtCreationDate.AddDays(GracePeriod))
                    {
                        MessageBox.Show("Trader Client Master has Expired.\nPlease take the latest file and\nrun Central Message Processor.", "Message", MessageBoxButton.OK, MessageBoxImage.Warning);
                        // This return leaves the method entirely, so an expired master also skips
                        // the configured download phase below.
                        return;
                    }
                    else
                    {
                        // Whole-day offset from the header date. With grace 5: an offset of 0
                        // shows the grace length, an offset of 2 shows 3 days remaining, an offset
                        // of -3 says effective in 3 days, and an offset of -6 shows nothing.
                        int GracePeriodDiff = (dtActualDate - dtCreationDate).Days;
                        if (GracePeriodDiff == 0)
                            MessageBox.Show("Trader Client Master has expiry period of " + GracePeriod.ToString() + " days.", "Message", MessageBoxButton.OK, MessageBoxImage.Warning);
                        else if (GracePeriodDiff > 0 && GracePeriodDiff <= GracePeriod)
                            MessageBox.Show("For Trader Client Master the remaining Grace Period is " + ((dtCreationDate.AddDays(GracePeriod)) - dtActualDate).Days.ToString() + " days.", "Message", MessageBoxButton.OK, MessageBoxImage.Warning);
                        else if (GracePeriodDiff < 0 && Math.Abs(GracePeriodDiff) <= GracePeriod)
                            MessageBox.Show("The Trader Client Master shall be effective in " + ((dtCreationDate - dtActualDate).Days).ToString() + " days.", "Message", MessageBoxButton.OK, MessageBoxImage.Warning);
                    }
                }

            }
            // A null setting or any value other than Y (case-insensitive) skips the download
            // phase.
            String strClientCheckRequest = ViewModel.MainWindowVM.parser.GetSetting("ParamOut", "ClientUploadOnLogin");
            if (strClientCheckRequest != null && strClientCheckRequest.ToUpper() == "Y")
            {
                // Trader ids 0 and 200 never trigger a download.
                if (SIngletonClass.GETInstance.TraderId != 0 && SIngletonClass.GETInstance.TraderId != 200)
                {
                    // Passing 0 as RepeatCount lets DownloadTraderClientMaster retry itself once.
                    bool DownloadFlag = DownloadTraderClientMaster(0);
                    if (DownloadFlag == false)
                    {
                        // With an OK-only box the result is OK, so a close request is raised;
                        // execution still carries on to CheckClientMasterRights below in this
                        // call.
                        MessageBoxResult mbr = MessageBox.Show("Trader Client Master Download/Unzip failed.\nPlease contact Extranet Support.", "Message", MessageBoxButton.OK, MessageBoxImage.Warning);
                        if (mbr == MessageBoxResult.OK)
                        {
                            MainWindowVM.GenerateCloseRequest();

                        }

                    }
                    if (DownloadFlag == true)
                    {
                        // The version check and the entitlement/client master read run only after
                        // a successful download, and in this order.
                        CheckVersion();

                        ReadTraderEntitlementAndClientMasterFile(1);
                    }

                    // Rights checking and the global flag run whether or not the download
                    // succeeded.
                    CheckClientMasterRights();
                    SIngletonClass.IsMoveToCMFCheckedGlobal = true;

                }
            }
        }


        /// <summary>
        /// FlagDnldUnzip is cleared only by an empty unzipped file or an exception; the
        /// configuration and connection-failure paths leave it true. A false result from the first
        /// call starts one recursive retry in the finally block.
        /// </summary>
        public static bool DownloadTraderClientMaster(int RepeatCount)
        {
            bool FlagDnldUnzip = true;
            try
            {
                StreamWriter sw = null;
                // The log folder is one level above the working directory; if it does not exist,
                // the StreamWriter throws and the outer catch turns that into a failure and a
                // retry.
                DirectoryInfo difolder = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"..\ErrorLogs\")));
                string ClientMasterMsgFile = difolder.ToString() + "ClientMasterErrLog.txt";
                string timeForLog = SIngletonClass.GETInstance.TodaysDateTime.ToString("dd/MM/yyyy");
                string strServerIP = string.Empty;
                string ExtranetIpAddr = string.Empty;
                string SecExtranetIpAddr = string.Empty;
                // The peer state picks the address: peered uses the primary extranet address,
                // otherwise the secondary one.
                int IsPeered = 1;
                if (SIngletonClass.GETInstance.IsPeerConnected == 1)
                    IsPeered = 1;
                else
                    IsPeered = 0;

                ExtranetIpAddr = TerminalConfiguration.PrimaryExtranetIP;
                SecExtranetIpAddr = TerminalConfiguration.SecondaryExtranetIP;

                if (IsPeered == 1)
                {

                    // An unset primary address is logged and ends the method early.
                    if (TerminalConfiguration.PrimaryExtranetIP == "0.0.0.0" || TerminalConfiguration.PrimaryExtranetIP == String.Empty)
                    {

                        string errMsg = "Peer connection strings not found in Configuration file.\nPlease Contact Trader Installation Support";
                        sw = new StreamWriter(ClientMasterMsgFile, true, Encoding.UTF8);
                        sw.WriteLine(timeForLog + " : " + errMsg);
                        sw.Close();
                        // A return from inside try still runs the finally block, but FlagDnldUnzip
                        // is still true there, so no retry happens and the caller simply gets
                        // false.
                        return false;
                    }
                    strServerIP = "http://" + TerminalConfiguration.PrimaryExtranetIP + "/cl/cl/cl/";
                }
                else
                {
                    if (TerminalConfiguration.SecondaryExtranetIP == "0.0.0.0" || TerminalConfiguration.SecondaryExtranetIP == String.Empty)
                    {

                        string errMsg = "Un-Peer connection strings not found in Configuration file.\nPlease Contact Trader Installation Support";
                        sw = new StreamWriter(ClientMasterMsgFile, true, Encoding.UTF8);
                        sw.WriteLine(timeForLog + " : " + errMsg);
                        sw.Close();
                        return false;
                    }
                    strServerIP = "http://" + TerminalConfiguration.SecondaryExtranetIP + "/cl/cl/cl/";
                }

                // The trailing separator lets the file names below be joined by plain
                // concatenation.
                DirectoryInfo dic = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"CMF\")));
                string MasterFilePath = dic.ToString() + "ClientMaster.dat";
                string OldClientMasterFile = dic.ToString() + "ClientMaster.dat.bak";

                // Only one backup is kept: any earlier .bak is removed before the current
                // non-empty master is renamed to .bak, and an empty master is just deleted.
                if (File.Exists(OldClientMasterFile))
                    File.Delete(OldClientMasterFile);

                if (File.Exists(MasterFilePath))
                {
                    FileInfo fiDat = new FileInfo(MasterFilePath);
                    if (fiDat.Length <= 0)
                        File.Delete(MasterFilePath);
                    else
                        File.Move(MasterFilePath, OldClientMasterFile);
                }

                int nFlagUploadDownLoadRequired = 0;
                // Convert.ToInt16 returns 0 for a null setting and throws for a non-numeric one;
                // the exception is caught below and counts as a failure. Only the value 1 selects
                // the TCP path, and anything else uses SFTP.
                nFlagUploadDownLoadRequired = Convert.ToInt16(ViewModel.MainWindowVM.parser.GetSetting("Config", "FlagClientuploadDownload"));
                if (nFlagUploadDownLoadRequired == 1)
                {

                    string strServerType = String.Empty;
                    string TcpServerIpPr = String.Empty;
                    string TcpServerPort = "0";
                    string FtpServerIp = String.Empty;
                    string FtpServerPort = "0";
                    string ExtranetIpAddrPr = String.Empty;
                    string ExtranetIpAddrSr = String.Empty;
                    string ExtranetPort = "0";

                    // The value ProdServer reads the ProdServer section of the bolt ini; any other
                    // value falls back to the DRServer section. The peer state picks the peered or
                    // non-peered TCP address in both cases.
                    strServerType = ViewModel.MainWindowVM.parser.GetSetting("FileLocation", "Type");
                    if (strServerType == "ProdServer")
                    {
                        if (SIngletonClass.GETInstance.IsPeerConnected == 1)
                            TcpServerIpPr = MainWindowVM.ParserBoltIni.GetSetting("ProdServer", "TcpServerIpPeered");
                        else
                            TcpServerIpPr = MainWindowVM.ParserBoltIni.GetSetting("ProdServer", "TcpServerIpNonPeered");

                        ExtranetIpAddrPr = MainWindowVM.ParserBoltIni.GetSetting("ProdServer", "ExtranetIpAddrPr");
                        ExtranetIpAddrSr = MainWindowVM.ParserBoltIni.GetSetting("ProdServer", "ExtranetIpAddrSr");

                    }
                    else
                    {
                        if (SIngletonClass.GETInstance.IsPeerConnected == 1)
                            TcpServerIpPr = MainWindowVM.ParserBoltIni.GetSetting("DRServer", "TcpServerIpPeered");
                        else
                            TcpServerIpPr = MainWindowVM.ParserBoltIni.GetSetting("DRServer", "TcpServerIpNonPeered");

                        ExtranetIpAddrPr = MainWindowVM.ParserBoltIni.GetSetting("DRServer", "ExtranetIpAddrPr");
                        ExtranetIpAddrSr = MainWindowVM.ParserBoltIni.GetSetting("DRServer", "ExtranetIpAddrSr");
                    }

                    string MemberIdStr = String.Empty;
                    string TraderIdStr = String.Empty;

                    MemberIdStr = SIngletonClass.GETInstance.MemberId.ToString();
                    TraderIdStr = SIngletonClass.GETInstance.TraderId.ToString();

                    TcpClientClass tcpZalvitroMast = new TcpClientClass();
                    // Each address is copied into a fixed 15-byte ASCII buffer; longer strings are
                    // cut at 15 characters, and a shorter one, say 11 characters, fills bytes 0 to
                    // 10 and leaves bytes 11 to 14 as zero.
                    byte[] byTcpServerIp = new byte[15];
                    int loopVar;
                    int lngTcpServAdr;
                    int downloadStatus = 0;
                    string strVariant;
                    string strErrorMessage = string.Empty;
                    TERequestData driFileReceiver = new TERequestData();
                    driFileReceiver.MemberId = Convert.ToInt32(MemberIdStr);
                    driFileReceiver.TraderId = Convert.ToInt32(TraderIdStr);

                    loopVar = TcpServerIpPr.Length > 15 ? 15 : TcpServerIpPr.Length;
                    lngTcpServAdr = Encoding.ASCII.GetBytes(TcpServerIpPr, 0, loopVar, byTcpServerIp, 0);
                    strVariant = Encoding.UTF8.GetString(byTcpServerIp, 0, 15);
                    driFileReceiver.TcpServerIpAddr = byTcpServerIp;
                    driFileReceiver.TcpServerPort = Convert.ToInt32(TcpServerPort);

                    // A fresh array is made for each field, so each request field keeps its own
                    // bytes; reusing one buffer would make all the address fields share, and be
                    // overwritten by, the last address.
                    byTcpServerIp = new byte[15];
                    loopVar = FtpServerIp.Length > 15 ? 15 : FtpServerIp.Length;
                    lngTcpServAdr = Encoding.ASCII.GetBytes(FtpServerIp, 0, loopVar, byTcpServerIp, 0);
                    strVariant = Encoding.UTF8.GetString(byTcpServerIp, 0, 15);
                    driFileReceiver.FtpServerIpAddr = byTcpServerIp;
                    driFileReceiver.FtpServerPort = Convert.ToInt32(FtpServerPort);

                    byTcpServerIp = new byte[15];
                    loopVar = ExtranetIpAddrPr.Length > 15 ? 15 : ExtranetIpAddrPr.Length;
                    lngTcpServAdr = Encoding.ASCII.GetBytes(ExtranetIpAddrPr, 0, loopVar, byTcpServerIp, 0);
                    strVariant = Encoding.UTF8.GetString(byTcpServerIp, 0, 15);
                    driFileReceiver.ExtranetIpAddr1 = byTcpServerIp;
                    driFileReceiver.ExtranetPort1 = Convert.ToInt32(ExtranetPort);

                    byTcpServerIp = new byte[15];
                    loopVar = ExtranetIpAddrSr.Length > 15 ? 15 : ExtranetIpAddrSr.Length;
                    lngTcpServAdr = Encoding.ASCII.GetBytes(ExtranetIpAddrSr, 0, loopVar, byTcpServerIp, 0);
                    strVariant = Encoding.UTF8.GetString(byTcpServerIp, 0, 15);
                    driFileReceiver.ExtranetIpAddr2 = byTcpServerIp;
                    driFileReceiver.ExtranetPort2 = Convert.ToInt32(ExtranetPort);

                    driFileReceiver.DnldUpldType = 2;

                    driFileReceiver.FileNameType = 2;
                    driFileReceiver.FileSize = 0;


                    // A failed connection puts the backup back as the live master before building
                    // the message, so the File.Exists check reflects whether a previous master is
                    // available again.
                    if (tcpZalvitroMast.StartConnection(driFileReceiver, ref strErrorMessage, ref downloadStatus) == false)
                    {
                        string strMsg = String.Empty;
                        if (File.Exists(OldClientMasterFile))
                            File.Move(OldClientMasterFile, MasterFilePath);

                        strMsg = strMsg + "Communication failed while downloading Client Master for Member Id:" + SIngletonClass.GETInstance.MemberId.ToString() + ".\n";
                        if (File.Exists(MasterFilePath))
                        {
                            strMsg = strMsg + "Currently loading running Client Master.";
                        }
                        else
                        {
                            strMsg = strMsg + "Unable to download the Client Master to " + dic.ToString() + ".\nPlease contact Extranet Support to proceed.\n";
                        }

                        System.Windows.MessageBox.Show(strMsg, "Message", MessageBoxButton.OK, MessageBoxImage.Error);

                        // Only the TRADER role gets the follow-up prompt.
                        if (SIngletonClass.GETInstance.Role.ToUpper() == "TRADER")
                        {
                            MessageBoxResult mbr = MessageBox.Show("Do you wish to exit.?", "Message", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                            if (mbr == MessageBoxResult.No)
                            {
                                MainWindowVM.GenerateCloseRequest();

                            }

                        }
                    }
                    else
                    {
                        // The zip is extracted only when StartConnection reports downloadStatus 1;
                        // any other status leaves the CMF folder as the transfer left it.
                        if (downloadStatus == 1)
                        {
                            string strDestPath = String.Empty;
                            string strFileName = String.Empty;
                            string strUnzipDestPath = String.Empty;

                            strDestPath = dic.ToString();
                            strFileName = "ClientMaster.zip";
                            strUnzipDestPath = "ClientMaster.dat";

                            if (Path.GetExtension(strDestPath + strFileName) == ".zip")
                            {
                                try
                                {

                                    // ExtractToDirectory fails if ClientMaster.dat already exists
                                    // in the folder, which is why the live master was renamed to
                                    // .bak earlier; a zip without ClientMaster.dat makes the
                                    // FileInfo length read below throw, and that is caught as a
                                    // failure.
                                    System.IO.Compression.ZipFile.ExtractToDirectory(strDestPath + strFileName, strDestPath);

                                    FileInfo fi = new FileInfo(strDestPath + strUnzipDestPath);
                                    // An empty extracted master is deleted and counts as a
                                    // failure, which triggers the retry in finally.
                                    if (fi.Length <= 0)
                                    {
                                        File.Delete(strDestPath + strUnzipDestPath);
                                        FlagDnldUnzip = false;
                                    }
                                    #region ZipCatch

                                }
                                catch (Exception ex)
                                {
                                    FlagDnldUnzip = false;
                                    Common.ExceptionUtility.LogError(ex);
                                }

                                #endregion
                            }
                        }
                    }

                }
                else
                {
                    bool sftpSuccessDownload = true;
                    if (sftpSuccessDownload)
                    {
                        // The SFTP path connects to port 2222 with the shared CommonFunctions
                        // credentials and passes both the primary and secondary extranet
                        // addresses.
                        SftpClientClass sftpClient = new SftpClientClass();

                        sftpClient.memberId = SIngletonClass.GETInstance.MemberId;
                        sftpClient.traderId = SIngletonClass.GETInstance.TraderId;
                        sftpClient.sftpHost = ExtranetIpAddr;
                        sftpClient.sftpPrHost = ExtranetIpAddr;
                        sftpClient.sftpDrHost = SecExtranetIpAddr;
                        sftpClient.sftpPort = 2222;
                        sftpClient.sftpUserId = Common.CommonFunctions.SFTPUser;
                        sftpClient.sftpUserAuth = Common.CommonFunctions.SFTPPassword;
                        sftpClient.Connect();

                        // If the connection is not open, nothing else is done in this branch, the
                        // backup stays as .bak and FlagDnldUnzip stays true.
                        if (sftpClient.clientSftpConn.IsConnected)
                        {
                            // The remote name is the member id followed by the OfflineClientMaster
                            // suffix; the zip name is tried first, then the same remote file is
                            // fetched directly as ClientMaster.dat.
                            string inputFile = SIngletonClass.GETInstance.MemberId.ToString() + CommonFrontEnd.Common.CommonFunctions.OfflineClientMaster;
                            string destFolder = "ClientMaster.zip";
                            string destPath = dic.ToString();
                            string fileName = "ClientMaster.zip";

                            // A direct .dat download that succeeds needs no extraction and skips
                            // the else block, so only a successful zip fetch reaches the unzip
                            // step.
                            if (!sftpClient.GetFile(inputFile, destFolder, destPath, fileName))
                            {
                                destFolder = "ClientMaster.dat";
                                fileName = "ClientMaster.dat";
                                if (!sftpClient.GetFile(inputFile, destFolder, destPath, fileName))
                                {
                                    
                                    string tempMsg = string.Empty;
                                    string clientMasterFilePath = dic.ToString();

                                    // Both downloads failed: an existing backup is renamed back to
                                    // the live master, and the message wording depends on whether
                                    // one was found.
                                    if (File.Exists(OldClientMasterFile))
                                    {
                                        File.Move(OldClientMasterFile, MasterFilePath);
                                        tempMsg = tempMsg + "Communication failed while downloading Client Master for Member Id:"
                                          + SIngletonClass.GETInstance.MemberId.ToString() + ".\n";
                                        

                                        tempMsg = tempMsg + "Currently loading running Client Master.";
                                    }
                                    else
                                    {
                                        tempMsg = tempMsg + "Communication failed while downloading Client Master for Member Id:"
                                          + SIngletonClass.GETInstance.MemberId.ToString() + ".\n";
                                        tempMsg = tempMsg + "Unable to download the Client Master to " + clientMasterFilePath + ".\nPlease contact Extranet Support to proceed.\n";
                                    }

                                    System.Windows.MessageBox.Show(tempMsg, "Message", MessageBoxButton.OK, MessageBoxImage.Error);

                                    if (SIngletonClass.GETInstance.Role.ToUpper() == "TRADER")
                                    {
                                        // Unlike the TCP branch, this prompt makes No the default
                                        // button.
                                        MessageBoxResult mbr = MessageBox.Show("Do you wish to exit.?", "Message", MessageBoxButton.YesNo, MessageBoxImage.Warning, MessageBoxResult.No);
                                        if (mbr == MessageBoxResult.No)
                                        {
                                            MainWindowVM.GenerateCloseRequest();

                                        }

                                    }
                                }
                            }
                            else
                            {
                                if (Path.GetExtension(destPath + fileName) == ".zip")
                                {
                                    try
                                    {
                                        string unZipDestPath = string.Empty;
                                        unZipDestPath = "ClientMaster.dat";
                                        // Same extraction rules as the TCP branch: a leftover
                                        // ClientMaster.dat makes the extraction throw, and a zip
                                        // without ClientMaster.dat makes the length read throw.
                                        System.IO.Compression.ZipFile.ExtractToDirectory(destPath + fileName, destPath);

                                        FileInfo fi = new FileInfo(destPath + unZipDestPath);
                                        if (fi.Length <= 0)
                                        {
                                            File.Delete(destPath + unZipDestPath);
                                            FlagDnldUnzip = false;
                                        }
                                        #region ZipCatch

                                    }
                                    catch (Exception ex)
                                    {
                                        FlagDnldUnzip = false;
                                        Common.ExceptionUtility.LogError(ex);
                                    }

                                    #endregion
                                }
                            }

                            // Disconnect runs only on the connected path once the file handling is
                            // done; an exception thrown earlier jumps to the outer catch before
                            // this line.
                            sftpClient.clientSftpConn.Disconnect();
                        }
                        else
                        {
                            sftpSuccessDownload = false;
                        }
                    }

                }
            }


            catch (Exception ex)
            {
                // Any exception, including configuration parse errors and file-move conflicts,
                // marks the attempt as failed so the finally block can retry.
                FlagDnldUnzip = false;
                Common.ExceptionUtility.LogError(ex);
            }
            finally
            {
                // Retry trace: the first call (RepeatCount 0) fails, so finally calls again with
                // RepeatCount 1; that call does not recurse, and its result replaces the flag. The
                // retry repeats the whole sequence, including the backup rename.
                if (!FlagDnldUnzip)
                {
                    if (RepeatCount == 0)
                        FlagDnldUnzip = DownloadTraderClientMaster(RepeatCount + 1);


                }

            }



            // For exception and unzip-failure paths this returns the value possibly replaced by
            // the retry; the early returns inside try have already fixed their false result.
            return FlagDnldUnzip;
        }
        #endregion
    }
}
