using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using Finisar.SQLite;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The master loaders that ReadAllMasters and Instantiation run: each reads its table of the
    /// masters database (the columns named as the record's members) into its memory, or runs the
    /// loaders of this class that read its files; and the look-ups of the masters' files.
    /// </summary>
    public static partial class MasterSharedMemory
    {
        /// <summary>The quantity sold so far today, by scrip code.</summary>
        public static Dictionary<long, long> objTotalSellDict = new Dictionary<long, long>();

        /// <summary>The quantity sold up to the last end of day, by scrip code.</summary>
        public static Dictionary<long, long> objTotalSellEODDict = new Dictionary<long, long>();

        /// <summary>The latest broadcast of each index, by index code.</summary>
        public static Dictionary<int, IdicesDetailsMain> objDicIndices => IndexCloseMemory.iniIdxClosePriceDict;

        #region Loaders of ReadAllMasters

        /// <summary>The trader's client master: the current file, else the last one.</summary>
        private static void ReadClientMasters()
        {
            if (!ReadTraderEntitlementAndClientMasterFile(1))
                ReadTraderEntitlementAndClientMasterFile(3);
        }

        /// <summary>The clients' entitlements kept in the local database (MST_ADMIN).</summary>
        private static void ReadClientEntitlements()
        {
            CheckForCountOfAdminClients();
        }

        /// <summary>The indices' spot (closing) values, by index code.</summary>
        private static void ReadSpotIndices()
        {
            ReadMasterRows("tbl_spotindices", reader =>
            {
                int indexCode = Convert.ToInt32(reader["IndexCode"]);
                if (!iniClosePriceDict.ContainsKey(indexCode))
                    iniClosePriceDict.Add(indexCode, Convert.ToString(reader["ClosePrice"]));
            });
        }

        private static void ReadTotalSellMaster()
        {
            ReadQuantities("tbl_totalsell", objTotalSellDict);
        }

        private static void ReadTotalSellEODMaster()
        {
            ReadQuantities("tbl_totalsell_eod", objTotalSellEODDict);
        }

        /// <summary>The equity masters: the text masters of both exchanges, the equity file, then the EGR rows that they lack.</summary>
        private static void ReadinstruincotMaster()
        {
            ReadScripMaster_txt();
            ReadScripMaster_NSE_txt();
            LoadZalvitroEquityMaster();
            ReadExchangeDefaultColumns_txt();
            LoadEGRMasters();
        }

        /// <summary>The indices' constituents (MainListSybas).</summary>
        private static void ReadinstruincotMasterSybas()
        {
            ReadMasterTable<ScripMasterSybas>("tbl_indexconstituents", MainListSybas.Add);
        }

        /// <summary>The derivative masters: the contracts and the derivative and currency spreads.</summary>
        private static void ReadDTinstruincotMaster()
        {
            ReadDerivativeMaster_ZALVITRO_txt();
            LoadSpreadDerivative();
            LoadSpreadCurrency();
        }

        /// <summary>
        /// The indices' masters: the indices of the constituent list (objMasterDicSyb, keyed by the
        /// index code that the constituents carry as their index id), the renamed and the NSE indices.
        /// </summary>
        private static void ReadSpanMaster()
        {
            int code;
            foreach (ScripMasterSybas constituent in MainListSybas)
            {
                if (int.TryParse(constituent.IndexID, out code) && !objMasterDicSyb.ContainsKey(code))
                    objMasterDicSyb.Add(code, constituent);
            }
            ReadMasterTable<ScripMasterSpnIndices>("tbl_spnindices", row => { if (!objSpnIndicesDic.ContainsKey(row.IndexCode)) objSpnIndicesDic.Add(row.IndexCode, row); });
            ReadMasterTable<ScripMasterNSEIndices>("tbl_nseindices", row => { if (!objNSEIndices.ContainsKey(row.IndexCode)) objNSEIndices.Add(row.IndexCode, row); });
        }

        private static void ReadDates()
        {
            GetMasterfileDates();
        }

        private static void ReadMasterSetlMas()
        {
            ReadMasterTable<SetlMas>("tbl_setlmas", listSetlMas.Add);
        }

        private static void ReadMasterPrevSetlMas()
        {
            ReadMasterTable<PrevSetlMas>("tbl_prevsetlmas", listPrevSetlMas.Add);
        }

        /// <summary>The securities lending and borrowing and the institutional trading platform masters.</summary>
        private static void ReadSLBMasters()
        {
            ReadMasterTable<SLBMaster>("tbl_slbmaster", row => { if (!objSLBMasterDict.ContainsKey(row.SCScripCode)) objSLBMasterDict.Add(row.SCScripCode, row); });
            ReadMasterTable<ITPMaster>("tbl_itpmaster", row => { if (!objITPMasterDict.ContainsKey(row.ITPScripCode)) objITPMasterDict.Add(row.ITPScripCode, row); });
        }

        /// <summary>The participant codes of each segment.</summary>
        private static void ReadCPMasters()
        {
            ReadCPCodeDerivativeTextFile();
            ReadCPCodeCurrencyTextFile();
            LoadCPCodeEquityMasters();
            LoadCPCodeCommodityMasters();
            ReadFromTextForCPCodeEGR_txt();
        }

        /// <summary>The surveillance (ASM, GSM and the like) categories of the equity scrips.</summary>
        private static void ReadGSMASMMasters()
        {
            GetSGMData();
        }

        /// <summary>The commodity contracts and spreads, by contract token.</summary>
        private static void ReadCommodityMstMaster()
        {
            ReadMasterTable<ZALVITROCommodityMasterBaseCO>("tbl_commoditymaster", row => { if (!objMasterCommodityDictBaseZALVITRO.ContainsKey(row.ScripCode)) objMasterCommodityDictBaseZALVITRO.Add(row.ScripCode, row); });
            ReadMasterTable<ZALVITROCommodityMasterSpread>("tbl_commodityspread", row => { if (!objMasterCommoditySpreadDictBaseZALVITRO.ContainsKey(row.ContractTokenNumber)) objMasterCommoditySpreadDictBaseZALVITRO.Add(row.ContractTokenNumber, row); });
        }

        /// <summary>
        /// Marks the equity scrips of the pre-open and the call auction sessions (their market type
        /// in the masters), which the order entry names in its title and where a stop-loss market
        /// order is not offered.
        /// </summary>
        private static void UpdateSLMForPRE()
        {
            ReadMasterRows("tbl_scripmarkettype", reader =>
            {
                long scripCode = Convert.ToInt64(reader["ScripCode"]);
                ScripMasterBase scrip;
                if (objMastertxtDictBaseZALVITRO != null && objMastertxtDictBaseZALVITRO.TryGetValue(scripCode, out scrip))
                    scrip.CallAuctionIndicator = Convert.ToString(reader["MarketType"]);
            });
        }

        private static void ReadCorpMaster()
        {
            LoadCorpActZALVITRO();
        }

        #endregion

        #region Loaders of Instantiation

        private static void ScripMasterDebtInfo_read()
        {
            ReadMasterTable<ScripMasterDebtInfo>("tbl_scripmasterdebtinfo", row => { if (!objScripMasterDebtInfo.ContainsKey(row.ScripCodeDebt)) objScripMasterDebtInfo.Add(row.ScripCodeDebt, row); });
        }

        /// <summary>The last sequence number of each trader partition, as the trades file left them.</summary>
        private static void PartitionSwitching_read()
        {
            ReadMasterTable<PartitionInfo>("tbl_partitioninfo", row => { if (row.Trader_Partition != null) objPartitionInfoDict[row.Trader_Partition] = row; });
        }

        /// <summary>The other exchanges' masters: MCX, NCDEX and the wholesale debt market.</summary>
        private static void AdditionalMasters_read()
        {
            ReadMasterTable<MCXMaster>("tbl_mcxmaster", row => { if (!objMCXMasterDict.ContainsKey(row.MCToken)) objMCXMasterDict.Add(row.MCToken, row); });
            ReadMasterTable<NCDEXMaster>("tbl_ncdexmaster", row => { if (!objNCDEXMasterDict.ContainsKey(row.NCDToken)) objNCDEXMasterDict.Add(row.NCDToken, row); });
            ReadMasterTable<WholesaleDebtMarket>("tbl_wholesaledebtmarket", row => { if (!objMasterWholesaleDebtMarket.ContainsKey(row.WDMScriptCode)) objMasterWholesaleDebtMarket.Add(row.WDMScriptCode, row); });
        }

        #endregion

        /// <summary>
        /// The daily price file of the equity scrips (circuits, previous close, 52-week values), read
        /// once the settlement master's date is today's.
        /// </summary>
        public static void DP_file()
        {
            if (objDicDP == null)
                objDicDP = new Dictionary<int, DP>();
            ReadMasterTable<DP>("tbl_dp", row => objDicDP[row.SecurityCode] = row);
        }

        #region Files of the masters

        private static string MasterFolder => Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ProjectSpecificConstants.ZalvitroMasterFolder));

        /// <summary>
        /// The newest file of the masters folder whose name starts as the given name does, compared
        /// on its first <paramref name="prefixLength"/> characters (the rest of a master's name is
        /// its date); empty when there is none.
        /// </summary>
        private static string GetCompleteFileNameWithPath(string fileName, int prefixLength)
        {
            if (string.IsNullOrEmpty(fileName) || !Directory.Exists(MasterFolder))
                return string.Empty;
            string prefix = fileName.Length > prefixLength ? fileName.Substring(0, prefixLength) : fileName;
            FileInfo newest = new DirectoryInfo(MasterFolder).GetFiles()
                .Where(file => file.Name.StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
                .OrderByDescending(file => file.LastWriteTime)
                .FirstOrDefault();
            return newest == null ? string.Empty : newest.FullName;
        }

        /// <summary>The participant code file of a segment, named by its key.</summary>
        private static string ProperCase(string fileName, int prefixLength)
        {
            return GetCompleteFileNameWithPath(fileName, prefixLength);
        }

        /// <summary>A master file named exactly so in the masters folder; empty when it is missing.</summary>
        private static string GetSharedMemoryFiles(string fileName)
        {
            return GetCompleteFileNameWithPath(fileName, fileName?.Length ?? 0);
        }

        /// <summary>The newest file of the masters folder matching the pattern; empty when there is none.</summary>
        private static string GetOpeningFile(string pattern)
        {
            if (!Directory.Exists(MasterFolder))
                return string.Empty;
            FileInfo newest = new DirectoryInfo(MasterFolder).GetFiles(pattern).OrderByDescending(file => file.LastWriteTime).FirstOrDefault();
            return newest == null ? string.Empty : newest.FullName;
        }

        #endregion

        #region Table reading

        /// <summary>Reads a scrip code and quantity table (ScripCode, Quantity) into a dictionary.</summary>
        private static void ReadQuantities(string table, Dictionary<long, long> quantities)
        {
            ReadMasterRows(table, reader => quantities[Convert.ToInt64(reader["ScripCode"])] = Convert.ToInt64(reader["Quantity"]));
        }

        /// <summary>
        /// Reads every row of a table of the masters database into a new record whose members are
        /// named as the columns (a column with no such member, or an empty value, is passed over).
        /// </summary>
        private static void ReadMasterTable<T>(string table, Action<T> add) where T : new()
        {
            ReadMasterRows(table, reader =>
            {
                T row = new T();
                for (int i = 0; i < reader.FieldCount; i++)
                    SetMember(row, reader.GetName(i), reader[i]);
                add(row);
            });
        }

        /// <summary>
        /// Reads every row of a table of the masters database; a table that is missing or a row
        /// that does not read is logged and ends the read.
        /// </summary>
        private static void ReadMasterRows(string table, Action<SQLiteDataReader> read)
        {
            try
            {
                oDataAccessLayer.OpenConnection((int)CorpDB.Master);
                using (SQLiteDataReader reader = oDataAccessLayer.ExecuteDataReader((int)CorpDB.Master, "SELECT * FROM " + table, CommandType.Text))
                {
                    while (reader.Read())
                        read(reader);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, table);
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)CorpDB.Master);
            }
        }

        private static void SetMember(object row, string name, object value)
        {
            string text = value == null || value is DBNull ? null : Convert.ToString(value, CultureInfo.InvariantCulture).Trim();
            if (string.IsNullOrEmpty(text))
                return;
            const BindingFlags flags = BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase;
            PropertyInfo property = row.GetType().GetProperty(name, flags);
            if (property != null && property.CanWrite)
                property.SetValue(row, ConvertText(text, property.PropertyType));
            else
            {
                FieldInfo field = row.GetType().GetField(name, flags);
                if (field != null)
                    field.SetValue(row, ConvertText(text, field.FieldType));
            }
        }

        private static object ConvertText(string text, Type type)
        {
            if (type == typeof(string))
                return text;
            if (type == typeof(char))
                return text[0];
            return Convert.ChangeType(text, type, CultureInfo.InvariantCulture);
        }

        #endregion
    }
}
