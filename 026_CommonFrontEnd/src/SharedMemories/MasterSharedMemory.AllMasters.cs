/*
 * Loads the terminal's master data into the static shared collections of MasterSharedMemory at
 * startup, and copies client contact details into the MST_ADMIN table. ReadAllMasters resets the
 * shared collections and loads client masters and entitlements. It then runs the back-office NSE
 * check, which can end the process, and calls the remaining loaders in a fixed order, finishing by
 * building index baskets from the loaded Sybas lists. SaveClientEntitlementsToAdmin first reloads
 * the admin rows through CheckForCountOfAdminClients and uses that snapshot to choose between
 * inserting and filling blank contact fields. Separate readers load per-user slice and basket CSV
 * files and the iNAV file into shared dictionaries, and each reader keeps the first entry for a
 * key.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.Model.CorporateAction;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using Finisar.SQLite;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;


namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Writes entitlements from objClientEntitlementDictBase into MST_ADMIN inside one
        /// transaction. With an empty table every entitlement is inserted. Otherwise only clients
        /// already in the table are touched, and only contact fields that are blank in the stored
        /// row are filled, so a stored mobile or email is never overwritten. A failing statement
        /// rolls back the whole batch, so the table ends up either fully updated or unchanged;
        /// after the message box the error is swallowed by the outer catch.
        /// </summary>
        private static void SaveClientEntitlementsToAdmin()
        {
            // Rebuilds objDictlistOfAdmin from the table as it is now. The insert or update choice
            // below depends on this snapshot, so the call must come before the loop.
            CheckForCountOfAdminClients();
            try
            {
                // The data-layer connection to DB_SYSCON is opened here and closed in finally. It
                // is separate from the local SQLiteConnection that runs the statements.
                oDataAccessLayer.OpenConnection(TradexTALRELIAData.DB_SYSCON);
                // The connection string joins the constants, the full path of DBNAME under the
                // current working directory, and pstrDataSource. The database file used therefore
                // depends on the directory the process was started from.
                using (SQLiteConnection con = new SQLiteConnection(AppConstants.CONNSTRING + Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, AppConstants.DBNAME)) + pstrDataSource + AppConstants.CONNSTRINGUSER))
                {

                    con.Open();
                    // One command object is reused for every row, and its text, transaction and
                    // parameters are reset on each pass.
                    using (SQLiteCommand cmd = new SQLiteCommand(con))
                    {
                        using (var transaction = con.BeginTransaction())
                        {
                            int count = 0;
                            string clientID = string.Empty;
                            try
                            {

                                foreach (var data in objClientEntitlementDictBase.Values)
                                {
                                    string commandText = string.Empty;
                                    SQLiteParameter[] parameters = new SQLiteParameter[8];

                                    // The count comes from the snapshot, not the live table. Once
                                    // inserting has started, every remaining entitlement is
                                    // therefore also inserted rather than checked for existing
                                    // rows.
                                    if (objDictlistOfAdmin.Count == 0)
                                    {
                                        // No admin clients, perform an INSERT operation
                                        commandText = @"INSERT INTO MST_ADMIN (FName, LName, ClientType, Status, Mobile, EmailAddress, ShortclientID, ClientID, CPCodeDerivative, CpCodeEquity, CpCodeCurrency, CPCodeCommodity, CPCodeEGR) VALUES (@FName, @LName, @ClientType, @Status, @Mobile, @EmailAddress, @ClientID, @ClientID, @CPCodeDerivative, @CpCodeEquity, @CpCodeCurrency, @CPCodeCommodity, @CPCodeEGR)";
                                        // ShortclientID receives the same @ClientID value as
                                        // ClientID, because the statement binds that name to both
                                        // columns.
                                        parameters = new SQLiteParameter[]
                                       {
                                        new SQLiteParameter("@FName", data.FNAme),
                                        new SQLiteParameter("@LName", data.LName),
                                        new SQLiteParameter("@ClientType", data.Clienttype),
                                        new SQLiteParameter("@Status", data.Status),
                                        new SQLiteParameter("@Mobile", data.Mobile),
                                        new SQLiteParameter("@EmailAddress", data.EmailAdress),
                                        new SQLiteParameter("@ClientID", data.ClientID),
                                        new SQLiteParameter("@ClientID", data.ClientID),
                                        new SQLiteParameter("@CPCodeDerivative", data.CPCodeDerivative),
                                        new SQLiteParameter("@CpCodeEquity", data.CpCodeEquity),
                                        new SQLiteParameter("@CpCodeCurrency", data.CpCodeCurrency),
                                        new SQLiteParameter("@CPCodeCommodity", data.CPCodeCommodity),
                                        new SQLiteParameter("@CPCodeEGR", data.CPCodeEGR)
                                       };
                                    }
                                    else
                                    {
                                        // A non-empty table is never extended: clients missing
                                        // from it are skipped, so new clients are added only while
                                        // the table is completely empty.
                                        if (!objDictlistOfAdmin.ContainsKey(data.ClientID)) continue;
                                        // A stored field counts as blank when it is null or empty.
                                        // With both email and mobile blank, both are written from
                                        // the entitlement.
                                        if ((objDictlistOfAdmin[data.ClientID].EmailAdress == string.Empty || objDictlistOfAdmin[data.ClientID].EmailAdress == null) && (objDictlistOfAdmin[data.ClientID].Mobile == string.Empty || objDictlistOfAdmin[data.ClientID].Mobile == null))
                                        {
                                            commandText = @"UPDATE MST_ADMIN SET Mobile=@Mobile,EmailAddress=@EmailAddress where ClientID=@ClientID";
                                            parameters = new SQLiteParameter[]
                                             {
                                                new SQLiteParameter("@Mobile", data.Mobile),
                                                new SQLiteParameter("@EmailAddress", data.EmailAdress),
                                                new SQLiteParameter("@ClientID", data.ClientID),
                                             };
                                        }
                                        else if ((objDictlistOfAdmin[data.ClientID].EmailAdress == string.Empty || objDictlistOfAdmin[data.ClientID].EmailAdress == null) && (objDictlistOfAdmin[data.ClientID].Mobile != string.Empty || objDictlistOfAdmin[data.ClientID].Mobile != null))
                                        {
                                            // The branches are tested in order, so this one runs
                                            // when the stored email is blank but the mobile is
                                            // not. Only the email is written.
                                            commandText = @"UPDATE MST_ADMIN SET EmailAddress=@EmailAddress where ClientID=@ClientID";
                                            parameters = new SQLiteParameter[]
                                             {
                                                new SQLiteParameter("@EmailAddress", data.EmailAdress),
                                                new SQLiteParameter("@ClientID", data.ClientID),
                                             };
                                        }
                                        else if ((objDictlistOfAdmin[data.ClientID].EmailAdress != string.Empty || objDictlistOfAdmin[data.ClientID].EmailAdress != null) && (objDictlistOfAdmin[data.ClientID].Mobile == string.Empty || objDictlistOfAdmin[data.ClientID].Mobile == null))
                                        {
                                            // Reached when the stored email is filled and the
                                            // mobile is blank, and only the mobile is written.
                                            // When both are filled no branch matches, commandText
                                            // stays empty and the row is skipped.
                                            commandText = @"UPDATE MST_ADMIN SET Mobile=@Mobile where ClientID=@ClientID";
                                            parameters = new SQLiteParameter[]
                                             {
                                                new SQLiteParameter("@Mobile", data.Mobile),
                                                new SQLiteParameter("@ClientID", data.ClientID)
                                             };

                                        }
                                    }
                                    // Empty command text means no branch matched, so the client is
                                    // skipped without touching the command.
                                    if (commandText == "") continue;
                                    cmd.Connection = con;
                                    cmd.CommandType = CommandType.Text;
                                    cmd.CommandText = commandText;
                                    // Every statement is enlisted in the one transaction, so
                                    // nothing is committed until the loop finishes.
                                    cmd.Transaction = transaction;
                                    // Clearing first keeps the previous row's parameters from
                                    // staying bound to this statement.
                                    cmd.Parameters.Clear();
                                    if (parameters != null) cmd.Parameters.AddRange(parameters);
                                    int rowsAffected = cmd.ExecuteNonQuery();
                                    count++;
                                }
                            }
                            catch (Exception)
                            {
                                MessageBox.Show("Error In Database", "Error");

                                // Rolling back undoes every insert or update already done in this
                                // run. The rethrow then means Commit is never reached.
                                transaction.Rollback();
                                throw;
                            }
                            // Commit is reached only when every row's statement succeeded.
                            transaction.Commit();
                        }
                    }

                    con.Close();
                }
            }
            catch (Exception ex)
            {
            }
            finally
            {
                // Runs on both success and failure, releasing the DB_SYSCON connection opened
                // above.
                oDataAccessLayer.CloseConnection(TradexTALRELIAData.DB_SYSCON);
            }
        }

        /// <summary>
        /// Replaces objDictlistOfAdmin with a new dictionary and fills it from every MST_ADMIN row,
        /// keyed by trimmed ClientID. Any error is swallowed, leaving the dictionary with the rows
        /// read so far. An empty table leaves the dictionary empty, which
        /// SaveClientEntitlementsToAdmin takes as the signal to insert.
        /// </summary>
        public static void CheckForCountOfAdminClients()
        {
            try
            {
                // A fresh instance is assigned before reading, so rows from an earlier call never
                // remain.
                objDictlistOfAdmin = new ConcurrentDictionary<string, ClientEntitlementModel>();
                oDataAccessLayer.OpenConnection(TradexTALRELIAData.DB_SYSCON);
                string commandText = @"SELECT * FROM MST_ADMIN";
                // The reader comes from the data layer on the DB_SYSCON connection opened just
                // before.
                SQLiteDataReader rdr = oDataAccessLayer.ExecuteDataReader(TradexTALRELIAData.DB_SYSCON, commandText, CommandType.Text, null);
                while (rdr.Read())
                {
                    ClientEntitlementModel data = new ClientEntitlementModel();
                    // A database NULL comes back as DBNull, whose ToString is empty. NULL, blank
                    // and whitespace-only columns therefore all leave the model property at its
                    // default.
                    var FName = rdr["FName"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(FName)) data.FNAme = FName;

                    var LName = rdr["LName"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(LName)) data.LName = LName;

                    var Clienttype = rdr["ClientType"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(Clienttype)) data.Clienttype = Clienttype;

                    var Status = rdr["Status"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(Status)) data.Status = Status;

                    var Mobile = rdr["Mobile"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(Mobile)) data.Mobile = Mobile;

                    var EmailAdress = rdr["EmailAddress"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(EmailAdress)) data.EmailAdress = EmailAdress;

                    var shortClientID = rdr["ShortclientID"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(shortClientID)) data.shortClientID = shortClientID;

                    var ClientID = rdr["ClientID"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(ClientID)) data.ClientID = ClientID;

                    var CPCodeDerivative = rdr["CPCodeDerivative"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(CPCodeDerivative)) data.CPCodeDerivative = CPCodeDerivative;

                    var CpCodeEquity = rdr["CpCodeEquity"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(CpCodeEquity)) data.CpCodeEquity = CpCodeEquity;

                    var CpCodeCurrency = rdr["CpCodeCurrency"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(CpCodeCurrency)) data.CpCodeCurrency = CpCodeCurrency;

                    var CPCodeCommodity = rdr["CPCodeCommodity"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(CPCodeCommodity)) data.CPCodeCommodity = CPCodeCommodity;

                    var CPCodeEGR = rdr["CPCodeEGR"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(CPCodeEGR)) data.CPCodeEGR = CPCodeEGR;

                    // When two rows share a ClientID, only the first one read is kept.
                    if (!objDictlistOfAdmin.ContainsKey(data.ClientID))
                    {
                        objDictlistOfAdmin.TryAdd(data.ClientID, data);
                    }
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                oDataAccessLayer.CloseConnection(TradexTALRELIAData.DB_SYSCON);
            }

        }
        /// <summary>
        /// Resets the shared master collections and reloads them in a fixed order. Any exception
        /// from a loader is logged and the loaders after it do not run. The collections created at
        /// the top then stay as the empty instances made here.
        /// </summary>
        public static void ReadAllMasters()
        {
            try
            {
                // Every collection is replaced before any loader runs, so data from an earlier
                // load is dropped rather than merged.
                MainListSybas = new List<ScripMasterSybas>();
                listSetlMas = new List<SetlMas>();
                listPrevSetlMas = new List<PrevSetlMas>();
                objBOWClientMasterDictBase = new Dictionary<long, BowClientProfilingModel>();
                objBowParticipantUserMaster = new List<BowParticipantUserModel>();
                objEGRMasterDictBaseZALVITRO = new Dictionary<long, ScripMasterBase>();
                objMastertxtDictBaseZALVITRO = new Dictionary<long, ScripMasterBase>();
                objMastertxtDictBaseNSE = new Dictionary<long, ScripMasterBase>();
                objNseEquityMasterDictBaseZALVITRO = new Dictionary<long, NseEquityBase>();

                objMasterDerivativeDictBaseZALVITRO = new Dictionary<long, DerivativeMasterBase>();
                objMasterDerivativeSpreadDictBaseZALVITRO = new Dictionary<long, DerivativeMaster>();
                objMasterDerivativeDictBaseNSE = new Dictionary<long, DerivativeMasterBase>();
                objMasterCurrencyDictBaseZALVITRO = new Dictionary<long, CurrencyMasterBase>();

                objMasterCurrencySpreadDictBaseZALVITRO = new Dictionary<long, CurrencyMaster>();
                objMasterCurrencyDictBaseNSE = new Dictionary<long, CurrencyMasterBase>();
                objCurrencyParentScripCode = new Dictionary<long, long>();
                // CurrentDate holds today's date as eight digits: year, then month, then day.
                CurrentDate = DateTime.Today.ToString("yyyyMMdd");
                objCorpActZALVITRO = new Dictionary<string, CorporateActionModel>();
                objMasterWholesaleDebtMarket = new Dictionary<long, WholesaleDebtMarket>();
                objScripMasterDebtInfo = new Dictionary<long, ScripMasterDebtInfo>();
                objSLBMasterDict = new Dictionary<int, SLBMaster>();
                objITPMasterDict = new Dictionary<int, ITPMaster>();
                objMCXMasterDict = new Dictionary<long, MCXMaster>();
                objNCDEXMasterDict = new Dictionary<long, NCDEXMaster>();
                objCPCodeDerivativeDict = new Dictionary<string, CPCodeDerivative>();
                objCPCodeCurrencyDict = new Dictionary<string, CPCodeCurrency>();
                objCPCodeEquityDict = new Dictionary<string, CPCodeCurrency>();
                objCPCodeCommodityDict = new Dictionary<string, CPCodeCommodity>();
                objCPCodeEGRDict = new Dictionary<string, CPCodeEGR>();
                objASMGSMMasterDict = new Dictionary<long, ASMGSM>();
                // Client masters and entitlements load before the NSE check, so they are available
                // even if the terminal falls back to ZALVITRO only.
                // The loaders that show WPF message boxes run through ScreenUpdate, which skips
                // them where WPF can't load (Mono).
                CommonFunctions.ScreenUpdate(ReadClientMasters);
                ReadClientEntitlements();
                // On a back-office terminal, the NSE masters too (a step of its own, as it asks
                // through a WPF message box, which Mono can't load).
                if (UtilityLoginDetails.GETInstance.IsBowAllowed && UtilityLoginDetails.GETInstance.IsBowTerminal && !ReadBowTerminalNseMasters())
                    return;
                // The remaining loaders run on every terminal, including one just switched to
                // ZALVITRO only.
                CreateCommonINSTDictionary();
                ReadSpotIndices();
                ReadTotalSellMaster();
                ReadTotalSellEODMaster();
                ReadinstruincotMaster();
                ReadClientMasters_txt();
                ReadinstruincotMasterSybas();
                // objMasterDicSyb is created after ReadinstruincotMasterSybas and before
                // ReadDTinstruincotMaster. Only loaders from here on can add to it, and
                // SaveIndicesIntoSharedMemory reads it at the end.
                objMasterDicSyb = new Dictionary<int, ScripMasterSybas>();
                ReadDTinstruincotMaster();
                objDicDP = new Dictionary<int, DP>();
                objSpnIndicesDic = new Dictionary<long, ScripMasterSpnIndices>();
                objNSEIndices = new Dictionary<long, ScripMasterNSEIndices>();
                ReadSpanMaster();
                objMasterDatesDict = new Dictionary<string, MasterDates>();
                ReadDates();
                ReadMasterSetlMas();
                ReadMasterPrevSetlMas();
                ReadSLBMasters();
                ReadDefaul1CTPFile();
                CommonFunctions.ScreenUpdate(ReadCPMasters);
                ReadGSMASMMasters();
                objMasterCommodityDictBaseZALVITRO = new Dictionary<long, ZALVITROCommodityMasterBaseCO>();
                objMasterCommoditySpreadDictBaseZALVITRO = new Dictionary<long, ZALVITROCommodityMasterSpread>();
                ReadCommodityMstMaster();
                UpdateSLMForPRE();
                ReadCorpMaster();
                // Comes last because it joins objMasterDicSyb with MainListSybas, so it needs the
                // loaders above to have run.
                SaveIndicesIntoSharedMemory();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
            }

        }

        /// <summary>
        /// The NSE masters of a back-office terminal; false when they fail and the process is ended.
        /// </summary>
        private static bool ReadBowTerminalNseMasters()
        {
            // result starts as No, which is also the default button of the prompt below.
            var result = MessageBoxResult.No;
            // NSE masters are needed only on a BOW terminal. If they fail, a ZALVITRO terminal
            // can continue without BOW; otherwise the process is ended.
            if (!ReadNseMasters())
            {
                // Only a terminal flagged ZALVITRO is offered the fallback; any other terminal is
                // ended straight away.
                if (UtilityLoginDetails.GETInstance.IsZalvitroTerminal)
                {
                    result = MessageBox.Show("Error in NSE masters, Do you wish to open terminal in ZALVITRO only environment?", "Error", MessageBoxButton.YesNo, MessageBoxImage.Error, MessageBoxResult.No);

                    if (result == MessageBoxResult.Yes)
                    {
                        // These flags switch the session to ZALVITRO only and tell later code
                        // to skip BOW.
                        UtilityLoginDetails.GETInstance.IsZalvitroTerminal = true;
                        UtilityLoginDetails.GETInstance.IsBowTerminal = false;
                        UtilityLoginDetails.GETInstance.SkipBow = true;
                    }
                    else
                    {
                        // The companion process named by MainWindowVM.TALRELIAName is killed
                        // before the current process, so it does not keep running alone.
                        System.Diagnostics.Process talrelia = new System.Diagnostics.Process();
                        talrelia = System.Diagnostics.Process.GetProcessesByName(MainWindowVM.TALRELIAName).FirstOrDefault();
                        if (talrelia != null) { talrelia.Kill(); }
                        System.Diagnostics.Process.GetCurrentProcess().Kill();
                        //Close Exe
                        talrelia = System.Diagnostics.Process.GetProcessesByName(MainWindowVM.ExeProcessName).FirstOrDefault();
                        if (talrelia != null) { talrelia.Kill(); }
                        System.Diagnostics.Process.GetCurrentProcess().Kill();
                        return false;
                    }
                }
                else
                {
                    // The same shutdown as in the branch above: the companion process is killed if
                    // it is running, then the current process.
                    System.Diagnostics.Process talrelia = new System.Diagnostics.Process();
                    talrelia = System.Diagnostics.Process.GetProcessesByName(MainWindowVM.TALRELIAName).FirstOrDefault();
                    if (talrelia != null) { talrelia.Kill(); }
                    System.Diagnostics.Process.GetCurrentProcess().Kill();
                    //Close Exe
                    talrelia = System.Diagnostics.Process.GetProcessesByName(MainWindowVM.ExeProcessName).FirstOrDefault();
                    if (talrelia != null) { talrelia.Kill(); }
                    System.Diagnostics.Process.GetCurrentProcess().Kill();
                    return false;
                }
            }
            // Reached when the NSE masters loaded, or when the user chose the ZALVITRO only
            // fallback; startup then continues.
            return true;
        }

        /// <summary>
        /// Loads slice records from CsvFilesPath, from a file named MemTrdFileName followed by
        /// today's login date as yyyyMMdd and .csv, skipping the header line. Each line needs at
        /// least seven comma-separated fields. A short line or a non-numeric tag throws, is logged
        /// and stops reading, and the records added so far are kept.
        /// </summary>
        public static void ReadUserSliceDetails()
        {
            string dateString = UtilityLoginDetails.GETInstance.TodaysDateTime.ToString("yyyyMMdd");
            // Folder and file name are joined with a backslash, so the path follows Windows
            // separators.
            var FilePath = CsvFilesPath?.ToString() + @"\" + MemoryManager.MemTrdFileName.ToString() + dateString + ".csv";
            if (File.Exists(FilePath))
            {

                try
                {
                    var objLines = File.ReadAllLines(FilePath);
                    int len = objLines.Length;
                    for (int i = 1; i < len; i++)
                    {
                        SliceDetials objModel = new SliceDetials();

                        var dataLine = objLines[i].Split(',');
                        objModel.SliceType = dataLine[0];
                        // An empty second field leaves PartialMsgTag at its default. Several such
                        // lines then share that key, and only the first is stored.
                        if (!string.IsNullOrEmpty(dataLine[1])) objModel.PartialMsgTag = Convert.ToInt32(dataLine[1]);
                        objModel.Value = dataLine[2];
                        objModel.Qty = dataLine[3];
                        objModel.BuySell = dataLine[4];
                        objModel.SliceRefID = dataLine[5];
                        objModel.Reason = dataLine[6];
                        // Records are keyed by PartialMsgTag; a repeated tag keeps the first line.
                        if (!objParentSliceDetialsDict.ContainsKey(objModel.PartialMsgTag)) objParentSliceDetialsDict.TryAdd(objModel.PartialMsgTag, objModel);
                    }

                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                }
            }
        }

        /// <summary>
        /// Groups the rows of the user basket CSV by their first column. The file has the same name
        /// as the slice file but without the date. This method has no try/catch, so a line with
        /// fewer than seven fields throws out to the caller.
        /// </summary>
        public static void ReadUserBasketData()
        {
            var FilePath = CsvFilesPath?.ToString() + @"\" + MemoryManager.MemTrdFileName.ToString() + ".csv";
            List<BasketFileData> BasketList = new List<BasketFileData>();
            if (File.Exists(FilePath))
            {
                var objLines = File.ReadAllLines(FilePath);
                for (int i = 1; i < objLines.Length; i++)
                {
                    BasketFileData objBasketFileData = new BasketFileData();

                    var dataLine = objLines[i].Split(',');

                    // Fields 1, 5, 6 and 3 are joined in that order with no separator. For
                    // example, values A,B,C,D,E,F,G in columns 0 to 6 give key A and data BFGD.
                    string FormatedBasketNumber = String.Format("{0}{1}{2}{3}", dataLine[1], dataLine[5], dataLine[6], dataLine[3]);
                    objBasketFileData.key = dataLine[0];
                    objBasketFileData.data = FormatedBasketNumber;
                    BasketList.Add(objBasketFileData);
                }
                var totalCount = BasketList.Select(x => x.key).Distinct().Count();// Total no of baskets in A file
                // Despite its name, this list holds each distinct key once.
                List<string> Duplicatekeys = BasketList.Select(x => x.key).Distinct().ToList();

                List<string> keyList = new List<string>();

                foreach (string key in Duplicatekeys) //This will get unique Basket Key value list and create 's'
                {
                    // Collects the data strings of every row with this key, in file order.
                    var countvalue = BasketList.Where(x => x.key == key).Select(x => x.data).ToList();
                    // A key already in objBasketDict is skipped for both dictionaries, so
                    // objUserBasketDict only gets baskets not already known to objBasketDict.
                    if (!objBasketDict.ContainsKey(key))
                    {
                        objBasketDict.TryAdd(key, countvalue);
                        objUserBasketDict.TryAdd(key, countvalue);
                    }
                }
            }
        }
        // Shared memory for Index Master
        private static void SaveIndicesIntoSharedMemory()
        {
            // Turns each index in objMasterDicSyb into a basket: a list of text lines, one per
            // constituent found in MainListSybas.
            var DateKeys = objMasterDicSyb.Keys;
            List<int> SortedDateKeyval = new List<int>();
            List<string> ScripCodeList;
            foreach (int DateKey in DateKeys)
            {
                SortedDateKeyval.Add(DateKey);
            }
            // Keys are sorted ascending. Each basket name is added only once, so when two keys
            // share an IndexID the lower key wins.
            SortedDateKeyval.Sort();
            List<BModel> Segmentdata;
            for (int i = 0; i < SortedDateKeyval.Count; i++)
            {
                int key = SortedDateKeyval[i];
                // The index's IndexID becomes the basket name and fills the last two fields of
                // each line.
                string BasketName = objMasterDicSyb[key].IndexID;
                Segmentdata = new List<BModel>();
                ScripCodeList = new List<string>();

                // Despite its name, this sequence holds each constituent's ScripCodeSyb value, and
                // each value drives one output line below.
                var TotalWeightage = MainListSybas.Where(p => p.IndexID == key.ToString()).Select(p => p.ScripCodeSyb);
                // A constituent matches when its IndexID string equals the numeric key written in
                // decimal. For example, key 16 matches "16" but not "016".
                var ScripCodelist = MainListSybas.Where(p => p.IndexID == key.ToString());
                foreach (var ScripvalueData in ScripCodelist)
                {
                    BModel bmodel = new BModel();
                    bmodel.key = ScripvalueData.ScripCodeSyb;
                    bmodel.share = ScripvalueData.NoOfShares;
                    Segmentdata.Add(bmodel);
                }
                foreach (var scripweightage in TotalWeightage)
                {
                    // The ScripCodeSyb value is converted to long and used as the scrip number in
                    // the Equity segment.
                    var scripCode = CommonFunctions.GetScripId(Convert.ToInt64(scripweightage), Segments.Equity.ToString());
                    long ScripCodeCode = CommonFunctions.GetScripCodeFromScripID(scripCode);
                    // The share count comes from the first constituent with this code. No match
                    // gives 0 from FirstOrDefault, and a code listed twice gives both lines the
                    // first count.
                    long ScripCodeValue = Segmentdata.Where(p => p.key == scripweightage).Select(p => p.share).FirstOrDefault();

                    string Inputdata = string.Format("{0},{1},{2},{2}", scripCode, ScripCodeValue, BasketName); //it will create data to pass in shared memory,  500002,800,1000000,1000000

                    ScripCodeList.Add(Inputdata);
                }

                // An existing basket with this name is kept, and the new lines are dropped.
                if (!objBasketDict.ContainsKey(BasketName)) objBasketDict.TryAdd(BasketName, ScripCodeList);
            }
        }

        /// <summary>
        /// Loads iNAV values into iniClosePriceDict from the file GetOpeningFile finds for
        /// CM_iNAV_*.csv, but only when the file's date matches the previous equity login date. On
        /// success it sets isIndicativeIndicesFileAvlFlag. A missing file, a date mismatch or an
        /// unset login date shows a message and leaves the flag unchanged.
        /// </summary>
        public static void ReadSensexMaster()
        {
            int ErrLine = 0;
            int NoOfRecords = 1;
            try
            {
                string IndicativeFilePath = GetOpeningFile("CM_iNAV_*.csv");
                if (IndicativeFilePath == string.Empty)
                {
                    MessageBox.Show("iNAV file Doesn't exists", "Error", MessageBoxButton.OK);
                    return;
                }

                if (!string.IsNullOrEmpty(MainWindowVM.g_PrevEqtyLoginDate_ca))
                {
                    // Convert the variable value to Yearmonthday (Eg:230621)
                    string TempDate = DateTime.ParseExact(MainWindowVM.g_PrevEqtyLoginDate_ca, "yyyyMMdd",
                                        CultureInfo.InvariantCulture).ToString("yyMMdd");

                    // Extract the date from the file.
                    string TempDate1 = Path.GetFileNameWithoutExtension(IndicativeFilePath).Substring(Path.GetFileNameWithoutExtension(IndicativeFilePath).Length - 6, 6);
                    // The login date is reduced to yyMMdd and must equal the last six characters
                    // of the file name without extension. A login date not in yyyyMMdd format
                    // makes ParseExact throw, and the outer catch logs it.
                    if (TempDate != TempDate1)
                    {
                        MessageBox.Show("Yesterday's iNAV record not available!\n Some feature may not function properly", "Error", MessageBoxButton.OK);
                        return;
                    }
                    if (!string.IsNullOrEmpty(IndicativeFilePath))
                    {
                        string[] SegmentCollection = File.ReadAllLines(IndicativeFilePath);
                        string[] Col = SegmentCollection[0].Split('|');

                        // The first line is a header. Each later line is pipe-separated, with an
                        // integer key first and its value second.
                        for (int i = 1; i < SegmentCollection.Count(); i++)
                        {
                            try
                            {
                                string[] result = SegmentCollection[i].Split('|');
                                result = CommonFunctions.TrimIfStartsOrEnds(result);
                                // A repeated key keeps the first value. NoOfRecords starts at 1
                                // and grows only when a key is added, so it equals the number of
                                // added rows plus one.
                                if (!iniClosePriceDict.ContainsKey(Convert.ToInt32(result[0])))
                                {
                                    iniClosePriceDict.Add(Convert.ToInt32(result[0]), result[1]);
                                    NoOfRecords++;
                                }
                            }
                            catch (Exception ex)
                            {
                                // The message shows only NoOfRecords, not the failing text. The
                                // user may then end the process, or return, in which case the
                                // availability flag is not set.
                                MessageBox.Show("iNAV file reading line Error :" + NoOfRecords, "Error");

                                if (MessageBox.Show("Do you want to close the TradeXpress?", "Error", MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
                                    System.Diagnostics.Process.GetCurrentProcess().Kill();
                                else
                                    return;
                            }
                        }
                        // Set only after every line has parsed, so a partial load leaves the flag
                        // as it was.
                        UtilityLoginDetails.GETInstance.isIndicativeIndicesFileAvlFlag = true;
                    }
                }
                else
                {
                    MessageBox.Show("Setup is not configured", "Settings", MessageBoxButton.OK);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
            }
        }
    }
}
