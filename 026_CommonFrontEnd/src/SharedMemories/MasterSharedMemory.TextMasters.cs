/*
 * Fills the static lookup tables of MasterSharedMemory from two sources. A pipe-delimited text
 * file supplies participant codes, and SQLite tables reached through oDataAccessLayer supply the
 * ZALVITRO equity scrips, NSE scrips, ZALVITRO derivative contracts and clients. The equity and
 * derivative loaders both write into objScripMasterDictAll and objScripMasterDictMap, and each
 * skips codes or ScripIds already present. Call order therefore decides which source owns a shared
 * key. Each database loader opens its own connection and closes it in finally. A failure is
 * logged, and rows already added before it stay in the tables.
 */
using System;
using System.IO;
using System.Data;
using System.Linq;
using Finisar.SQLite;
using System.Windows;
using System.Diagnostics;
using System.Collections.Generic;
using System.Collections.Concurrent;
using System.Collections.ObjectModel;

using CommonDialog;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.CommonFunctions;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Builds objCPCodeEGRDict from the text file named by _EgrCP_txt.DisplayTxt. The first
        /// line is a header and is skipped, and each later line becomes one CPCodeEGR keyed by
        /// ParticipantId.
        /// </summary>
        private static void ReadFromTextForCPCodeEGR_txt()
        {
            int nCount = 0;
            // Starts at 1 and rises only when a participant is added, so the error message shows
            // one more than the number loaded so far. After 3 clean lines, a failure on the 4th
            // reports 4. It drifts below the real line number once duplicates have been skipped.
            int nLoadCount = 1;
            try
            {
                // An empty result means the file could not be located, so the user is told and
                // nothing is loaded.
                String sFile = GetSharedMemoryFiles(_EgrCP_txt.DisplayTxt);
                if (sFile == string.Empty)
                {
                    System.Windows.MessageBox.Show(_EgrCP_txt.FilePathNotFound);
                    return;
                }

                // Past the empty check above, this only guards against a null path.
                if (!string.IsNullOrEmpty(sFile))
                {
                    string[] sAllLines = File.ReadAllLines(sFile);
                    // An empty file makes this index throw, and the outer catch only logs it.
                    string[] sKeys = sAllLines[0].Split('|');
                    // Data rows start at index 1 because row 0 is the header.
                    for (int i = 1; i < sAllLines.Count(); i++)
                    {
                        try
                        {
                            CPCodeEGR objCPCodeEGR = new CPCodeEGR();
                            string[] sValues = sAllLines[i].Split('|');
                            // Values are trimmed before indexing, so padded fields such as " P01 "
                            // are stored without the padding.
                            sValues = CommonFunctions.TrimIfStartsOrEnds(sValues);

                            // Columns are picked by the numeric value of the _EgrCP_txt members,
                            // so the file's column order must match those values. A short line
                            // throws IndexOutOfRange and goes to the per-line catch.
                            objCPCodeEGR.ParticipantId = sValues[(int)_EgrCP_txt.ParticipantId];
                            objCPCodeEGR.ParticipantName = sValues[(int)_EgrCP_txt.ParticipantName];
                            // Convert.ToChar needs a string of exactly one character, so an empty
                            // or longer status makes the line fail.
                            objCPCodeEGR.ParticipantStatus = Convert.ToChar(sValues[(int)_EgrCP_txt.ParticipantStatus]);
                            objCPCodeEGR.DeleteFlag = Convert.ToChar(sValues[(int)_EgrCP_txt.DeleteFlag]);
                            objCPCodeEGR.InfoDate = sValues[(int)_EgrCP_txt.InfoDate];

                            // Duplicate participant ids are ignored, and the first line read wins.
                            if (!objCPCodeEGRDict.ContainsKey(objCPCodeEGR.ParticipantId))
                            {
                                objCPCodeEGRDict.Add(objCPCodeEGR.ParticipantId, objCPCodeEGR);
                                nLoadCount++;
                            }
                        }
                        catch (System.Exception ex)
                        {
                            // A bad line first shows which entry failed, then asks whether to
                            // close the program.
                            System.Windows.MessageBox.Show(_EgrCP_txt.LoadErrorInLine + nLoadCount.ToString(), _MasterSharedMemory.Exception);
                            // Yes kills the process at once. No stops reading the remaining lines
                            // but keeps every participant loaded before the failure.
                            if (System.Windows.MessageBox.Show(_MasterSharedMemory.CloseProgram, _MasterSharedMemory.Exception, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
                                Process.GetCurrentProcess().Kill();
                            else
                                break;
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Catches file-level errors such as an unreadable file or an empty header, and
                // only logs them with no message to the user.
                ExceptionUtility.LogError(ex, -1, _MasterSharedMemory.Default);
            }
        }

        /// <summary>
        /// Gives ExchangeDefaultColumns a fresh empty collection and reads nothing, so any earlier
        /// contents are dropped.
        /// </summary>
        private static void ReadExchangeDefaultColumns_txt()
        {
            ExchangeDefaultColumns = new ObservableCollection<TouchlineWindow>();
        }

        /// <summary>
        /// Loads the ZALVITRO equity scrips from tbl_scripmaster_zalvitro into
        /// objMastertxtDictBaseZALVITRO. For each new scrip it also adds a summary to
        /// objScripMasterDictAll, an id-to-code entry to objScripMasterDictMap and a broadcast
        /// entry to objScripGroupData. A conversion error on any row ends the loop, and rows after
        /// it are not read.
        /// </summary>
        private static void ReadScripMaster_txt()
        {
            try
            {
                // The connection is released in the finally block even when a row fails.
                oDataAccessLayer.OpenConnection((int)CorpDB.Master);
                string strSQL = $"SELECT * FROM tbl_scripmaster_zalvitro";

                SQLiteDataReader dr = oDataAccessLayer.ExecuteDataReader((int)CorpDB.Master, strSQL, CommandType.Text);

                while (dr.Read())
                {
                    ScripMasterBase scripMaster = new ScripMasterBase();
                    // Every optional column follows the same pattern: read, trim, and assign only
                    // when non-empty, so a blank column leaves the property at its default.
                    string sMarketSegment = dr[_ScripMaster.MarketSegment]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sMarketSegment))
                    {
                        // A segment such as "3-12" is split into PartitionId "3" and
                        // MarketSegmentID "12". A value without a dash leaves both unset.
                        if (sMarketSegment.Contains("-"))
                        {
                            string[] sSplit = sMarketSegment.Split('-');
                            if (sSplit.Length > 0)
                            {
                                scripMaster.PartitionId = sSplit[0];
                                scripMaster.MarketSegmentID = sSplit[1];
                            }
                        }
                    }

                    string sMarketLot = dr[_ScripMaster.MarketLot]?.ToString().Trim();
                    // Numeric columns go through Convert. A non-numeric value throws, which aborts
                    // the rest of the load through the outer catch.
                    if (!String.IsNullOrEmpty(sMarketLot)) scripMaster.MarketLot = Convert.ToInt32(sMarketLot);

                    scripMaster.GroupName = dr[_ScripMaster.GroupName]?.ToString().Trim();
                    scripMaster.ZalvitroExclusive = dr[_ScripMaster.ZalvitroExclusive]?.ToString().Trim();

                    string sStatus = dr[_ScripMaster.ScripStatus]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sStatus)) scripMaster.Status = sStatus;

                    string sFaceValue = dr[_ScripMaster.FaceValue]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sFaceValue)) scripMaster.FaceValue = Convert.ToInt64(sFaceValue);

                    string sGSM = dr[_ScripMaster.GSM]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sGSM)) scripMaster.Filler2_GSM = Convert.ToInt32(sGSM);

                    string sTickSize = dr[_ScripMaster.TickSize]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sTickSize)) scripMaster.TickSize = Convert.ToDouble(sTickSize);

                    string sScripCode = dr[_ScripMaster.ScripCode]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sScripCode)) scripMaster.ScripCode = Convert.ToInt64(sScripCode);

                    // Unlike the other columns this read has no null-conditional, so a null value
                    // here throws instead of being skipped.
                    string sInstrumentType = dr[_ScripMaster.InstrumentType].ToString().Trim();
                    if (!String.IsNullOrEmpty(sInstrumentType))
                    {
                        // The type is cut to one character before conversion, since Convert.ToChar
                        // rejects longer strings.
                        scripMaster.InstrumentType = Convert.ToChar(StringExt.Truncate(sInstrumentType, 1));
                        // Any first letter other than C or D is folded into E. For example "X"
                        // becomes 'E' and then takes the two-decimal branch below.
                        if (scripMaster.InstrumentType != 'C' && scripMaster.InstrumentType != 'D')
                            scripMaster.InstrumentType = 'E';

                        // The tick size read above is turned into an integer count of the smallest
                        // price unit. C scrips use 4 decimals, so 0.0025 becomes 25, and other
                        // types use 2, so 0.05 becomes 5. A row with no tick size stays 0.
                        if (scripMaster.InstrumentType == 'C')
                        {
                            scripMaster.Precision = 4;
                            scripMaster.TickSize *= 10000;
                        }
                        else
                        {
                            scripMaster.Precision = 2;
                            scripMaster.TickSize *= 100;
                        }
                    }

                    scripMaster.ScripId = dr[_ScripMaster.ScripId]?.ToString().Trim();
                    scripMaster.ScripName = dr[_ScripMaster.ScripName]?.ToString().Trim();
                    scripMaster.CallAuctionIndicator = dr[_ScripMaster.CallAuctionIndicator]?.ToString().Trim();

                    string sBowTokenID = dr[_ScripMaster.BowTokenID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sBowTokenID)) scripMaster.BowTokenID = Convert.ToInt32(sBowTokenID);

                    // These values are fixed for every ZALVITRO equity row, and Segment 1 matches
                    // segmentNo 1 written to the shared tables below.
                    scripMaster.IMPercentage = 0.0m;
                    scripMaster.EMPercentage = 0.0m;
                    scripMaster.Segment = 1;

                    // A missing ISIN is stored as Constants.C_8SPACES rather than left null.
                    string sIsinCode = dr[_ScripMaster.IsinCode]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sIsinCode))
                    {
                        scripMaster.IsinCode = sIsinCode;
                    }
                    else
                    {
                        scripMaster.IsinCode = Constants.C_8SPACES;
                    }

                    // Every scrip gets the same value of 100 in these fields, since no column is
                    // read for them here.
                    scripMaster.ASM = 100;
                    scripMaster.SMS = 100;
                    scripMaster.IRP = 100;
                    scripMaster.ASMST = 100;
                    scripMaster.Default1 = 100;
                    scripMaster.ICA = 100;
                    scripMaster.Pledge = 100;
                    scripMaster.TotalPledge = 100;
                    scripMaster.SMP = 100;
                    scripMaster.ESM = 100;

                    string SettlementType = dr[_ScripMaster.SettlementType]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(SettlementType)) scripMaster.SettlementType = Convert.ToInt32(SettlementType);

                    // A row is skipped entirely when its ScripId or ScripCode is already known to
                    // any shared table, including entries added by a loader that ran earlier. The
                    // first source to claim a key keeps it.
                    if (objScripMasterDictMap.ContainsKey(scripMaster.ScripId) || objMastertxtDictBaseZALVITRO.ContainsKey(scripMaster.ScripCode) || objScripMasterDictAll.ContainsKey(scripMaster.ScripCode)) continue;

                    if (!objMastertxtDictBaseZALVITRO.ContainsKey(scripMaster.ScripCode))
                    {
                        objMastertxtDictBaseZALVITRO.Add(scripMaster.ScripCode, scripMaster);
                    }

                    // ScripMasterAll is the combined view over equity and derivative rows. Equity
                    // rows use segmentNo 1, strategy -1 and multipliers of 1.
                    if (!objScripMasterDictAll.ContainsKey(scripMaster.ScripCode))
                    {
                        ScripMasterAll scripMasterAll = new ScripMasterAll();
                        scripMasterAll.ScripCode = scripMaster.ScripCode;
                        scripMasterAll.ScripId = scripMaster.ScripId;
                        scripMasterAll.ScripName = scripMaster.ScripName;
                        scripMasterAll.segmentNo = 1;
                        scripMasterAll.statergyID = -1;
                        scripMasterAll.Precision = scripMaster.Precision;
                        scripMasterAll.MarketLot = scripMaster.MarketLot;
                        scripMasterAll.QuantityMultiplier = 1;
                        scripMasterAll.TradableLotValue = 1;
                        scripMasterAll.TickSize = scripMaster.TickSize;
                        scripMasterAll.GroupName = scripMaster.GroupName;

                        scripMasterAll.PartitionId = scripMaster.PartitionId;
                        scripMasterAll.MarketSegmentID = scripMaster.MarketSegmentID;
                        // Equity scrips have no expiry column, so they get the shared default
                        // value.
                        scripMasterAll.ExpiryDate = _MasterSharedMemory.Default;
                        scripMasterAll.InstrumentType = scripMaster.InstrumentType;
                        scripMasterAll.SettlementType = scripMaster.SettlementType;
                        objScripMasterDictAll.Add(scripMasterAll.ScripCode, scripMasterAll);
                    }

                    // Maps the text ScripId to the numeric ScripCode so lookups by id can find the
                    // full record.
                    if (!objScripMasterDictMap.ContainsKey(scripMaster.ScripId)) objScripMasterDictMap.Add(scripMaster.ScripId, scripMaster.ScripCode);

                    // The broadcast side keeps its own per-code data. An existing entry there is
                    // left untouched, so its precision and group name are not refreshed.
                    if (!BroadcastMaster.BroadcastMasterMemory.objScripGroupData.ContainsKey(scripMaster.ScripCode))
                    {
                        BroadcastReceiver.ScripDataInfo scripDataInfo = new BroadcastReceiver.ScripDataInfo();
                        scripDataInfo.ScripCode = scripMaster.ScripCode;
                        scripDataInfo.segmentNo = 1;
                        scripDataInfo.Precision = scripMaster.Precision;
                        scripDataInfo.GroupName = scripMaster.GroupName;

                        scripDataInfo.ScripId = scripMaster.ScripId;
                        scripDataInfo.ScripName = scripMaster.ScripName;

                        scripDataInfo.PartitionId = scripMaster.PartitionId;
                        scripDataInfo.MarketSegmentID = scripMaster.MarketSegmentID;

                        BroadcastMaster.BroadcastMasterMemory.objScripGroupData.TryAdd(scripDataInfo.ScripCode, scripDataInfo);
                    }
                }
                // Only reached when every row loaded without error. Each table is rebuilt by
                // inserting entries sorted by ScripName then code. objScripMasterDictMap is
                // rebuilt sorted by ScripId, and it still holds any derivative ids added earlier.
                objMastertxtDictBaseZALVITRO = objMastertxtDictBaseZALVITRO.OrderBy(x => x.Value.ScripName).ThenBy(x => x.Key).ToDictionary(x => x.Key, x => x.Value);
                objScripMasterDictMap = objScripMasterDictMap.OrderBy(x => x.Key).ThenBy(x => x.Value).ToDictionary(x => x.Key, x => x.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, _MasterSharedMemory.Default);
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)CorpDB.Master);
            }
        }
        /// <summary>
        /// Rebuilds objClientMasterDict from tbl_client_master. Unlike the other loaders it is
        /// public, and it starts from a new dictionary, so a repeat call replaces the earlier
        /// clients instead of merging with them.
        /// </summary>
        public static void ReadClientMasters_txt()
        {
            // The dictionary is replaced before the query runs, so a failed load leaves an empty
            // or partly filled table rather than the previous one.
            objClientMasterDict = new ConcurrentDictionary<string, ClientMaster>();

            try
            {
                oDataAccessLayer.OpenConnection((int)CorpDB.Client);

                string strSQL = $"SELECT * FROM tbl_client_master";
                SQLiteDataReader dr = oDataAccessLayer.ExecuteDataReader((int)CorpDB.Client, strSQL, CommandType.Text);

                while (dr.Read())
                {
                    ClientMaster obj = new ClientMaster();
                    // Blank columns leave the matching ClientMaster property unset.
                    string sFirstName = dr[_ClientMaster.FirstName]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sFirstName)) obj.FirstName = sFirstName;

                    string sLastName = dr[_ClientMaster.LastName]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sLastName)) obj.LastName = sLastName;

                    string sClientType = dr[_ClientMaster.ClientType]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sClientType)) obj.ClientType = sClientType;

                    string sClientStatus = dr[_ClientMaster.ClientStatus]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sClientStatus)) obj.ClientStatus = sClientStatus;

                    string sMobileNumber = dr[_ClientMaster.MobileNumber]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sMobileNumber)) obj.MobileNumber = sMobileNumber;

                    string sEmailID = dr[_ClientMaster.EmailID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sEmailID)) obj.EmailID = sEmailID;

                    string sShortClientId = dr[_ClientMaster.ShortClientId]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sShortClientId)) obj.ShortClientId = sShortClientId;

                    string sCompleteClientId = dr[_ClientMaster.CompleteClientId]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sCompleteClientId)) obj.CompleteClientId = sCompleteClientId;

                    string sCPCodeDerivative = dr[_ClientMaster.CPCodeDerivative]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sCPCodeDerivative)) obj.CPCodeDerivative = sCPCodeDerivative;

                    string sCPCodeCurrency = dr[_ClientMaster.CPCodeCurrency]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sCPCodeCurrency)) obj.CPCodeCurrency = sCPCodeCurrency;

                    string sCPCodeEquity = dr[_ClientMaster.CPCodeEquity]?.ToString().Trim();
                    // For the three CP code columns, a value equal to Constants.C_8SPACES counts
                    // as blank, so the property stays unset.
                    if (!String.IsNullOrEmpty(sCPCodeEquity))
                    {
                        if (sCPCodeEquity == Constants.C_8SPACES) sCPCodeEquity = string.Empty;
                        else obj.CPCodeEquity = sCPCodeEquity;
                    }

                    string sCPCodeCommodity = dr[_ClientMaster.CPCodeCommodity]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sCPCodeCommodity))
                    {
                        if (sCPCodeCommodity == Constants.C_8SPACES) sCPCodeCommodity = string.Empty;
                        else obj.CPCodeCommodity = sCPCodeCommodity;
                    }

                    string sCPCodeEgr = dr[_ClientMaster.CPCodeEgr]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sCPCodeEgr))
                    {
                        if (sCPCodeEgr == Constants.C_8SPACES) sCPCodeEgr = string.Empty;
                        else obj.CPCodeEgr = sCPCodeEgr;
                    }

                    // The key joins the complete client id and the client type with a pipe, so
                    // "ABC123" with type "I" becomes "ABC123|I". A missing id still yields a key
                    // such as "|I".
                    var aOutput = String.Format("{0}|{1}", sCompleteClientId, sClientType);
                    // TryAdd keeps the first client for a repeated key and drops later rows
                    // silently.
                    objClientMasterDict.TryAdd(aOutput, obj);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, _MasterSharedMemory.Default);
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)CorpDB.Client);
            }
        }

        /// <summary>
        /// Loads NSE scrips from tbl_scripmaster_nse into objMastertxtDictBaseNSE only. It does not
        /// touch the combined or id maps, so NSE codes never compete with ZALVITRO codes for those
        /// keys.
        /// </summary>
        private static void ReadScripMaster_NSE_txt()
        {
            try
            {
                oDataAccessLayer.OpenConnection((int)CorpDB.Master);
                string strSQL = $"SELECT * FROM tbl_scripmaster_nse";

                SQLiteDataReader dr = oDataAccessLayer.ExecuteDataReader((int)CorpDB.Master, strSQL, CommandType.Text);

                while (dr.Read())
                {
                    ScripMasterBase scripMaster = new ScripMasterBase();

                    // Same blank-skipping pattern as the ZALVITRO loader, where a non-numeric
                    // value aborts the remaining rows.
                    string sMarketLot = dr[_ScripMaster.MarketLot]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sMarketLot)) scripMaster.MarketLot = Convert.ToInt32(sMarketLot);

                    scripMaster.GroupName = dr[_ScripMaster.GroupName]?.ToString().Trim();
                    string sFaceValue = dr[_ScripMaster.FaceValue]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sFaceValue)) scripMaster.FaceValue = Convert.ToInt64(sFaceValue);

                    string sGSM = dr[_ScripMaster.GSM]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sGSM)) scripMaster.Filler2_GSM = Convert.ToInt32(sGSM);

                    // The tick size is read using the derivative master's column name constant.
                    // NSE scrips keep the raw tick value and a fixed Precision of 2, with no
                    // instrument-based scaling as on the ZALVITRO side.
                    string sTickSize = dr[_DerivativeMaster.TickSize]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sTickSize)) scripMaster.TickSize = Convert.ToDouble(sTickSize);

                    string sScripCode = dr[_ScripMaster.ScripCode]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sScripCode)) scripMaster.ScripCode = Convert.ToInt64(sScripCode);

                    string sInstrumentType = dr[_ScripMaster.InstrumentType]?.ToString().Trim();
                    // The type keeps its first character as read, with no folding into E as in the
                    // ZALVITRO loader.
                    if (!String.IsNullOrEmpty(sInstrumentType)) scripMaster.InstrumentType = Convert.ToChar(StringExt.Truncate(sInstrumentType, 1));

                    scripMaster.ScripId = dr[_ScripMaster.ScripId]?.ToString().Trim();
                    scripMaster.ScripName = dr[_ScripMaster.ScripName]?.ToString().Trim();
                    scripMaster.IMPercentage = 0.0m;
                    scripMaster.EMPercentage = 0.0m;
                    scripMaster.Precision = 2;
                    string sBowTokenID = dr[_ScripMaster.BowTokenID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sBowTokenID)) scripMaster.BowTokenID = Convert.ToInt32(sBowTokenID);

                    // Repeated scrip codes keep the first row read.
                    if (!objMastertxtDictBaseNSE.ContainsKey(scripMaster.ScripCode))
                    {
                        objMastertxtDictBaseNSE.Add(scripMaster.ScripCode, scripMaster);
                    }
                }
                // Sorted by ScripName then code, the same way as the ZALVITRO table.
                objMastertxtDictBaseNSE = objMastertxtDictBaseNSE.OrderBy(x => x.Value.ScripName).ThenBy(x => x.Key).ToDictionary(x => x.Key, x => x.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, _MasterSharedMemory.Default);
            }
            finally
            {
                oDataAccessLayer.CloseConnection((int)CorpDB.Master);
            }
        }

        /// <summary>
        /// Loads ZALVITRO derivative contracts from tbl_derivativemaster into
        /// objMasterDerivativeDictBaseZALVITRO keyed by ContractTokenNum. It also adds summaries to
        /// objScripMasterDictAll with segmentNo 2 and id mappings to objScripMasterDictMap, sharing
        /// both with the equity loader.
        /// </summary>
        private static void ReadDerivativeMaster_ZALVITRO_txt()
        {
            try
            {
                oDataAccessLayer.OpenConnection((int)CorpDB.Master);
                string strSQL = $"SELECT * FROM tbl_derivativemaster";

                SQLiteDataReader dr = oDataAccessLayer.ExecuteDataReader((int)CorpDB.Master, strSQL, CommandType.Text);

                while (dr.Read())
                {
                    DerivativeMasterBase obj = new DerivativeMasterBase();
                    string sBowId = dr[_DerivativeMaster.BowId]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sBowId)) obj.BowId = Convert.ToInt32(sBowId);

                    string sContractTokenNum = dr[_DerivativeMaster.ContractTokenNum]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sContractTokenNum)) obj.ContractTokenNum = Convert.ToInt64(sContractTokenNum);

                    string sAssestTokenNum = dr[_DerivativeMaster.AssestTokenNum]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sAssestTokenNum)) obj.AssestTokenNum = Convert.ToInt64(sAssestTokenNum);

                    string sInstrumentType = dr[_DerivativeMaster.InstrumentType]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sInstrumentType)) obj.InstrumentType = sInstrumentType;

                    string sUnderlyingAsset = dr[_DerivativeMaster.UnderlyingAsset]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sUnderlyingAsset)) obj.UnderlyingAsset = sUnderlyingAsset;

                    // The raw text is kept in ExpiryDate. DisplayExpiryDate is the parsed date
                    // formatted with the current culture, and an unparseable date throws and stops
                    // the load.
                    string sExpiryDate = dr[_DerivativeMaster.ExporyDate]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sExpiryDate))
                    {
                        obj.ExpiryDate = sExpiryDate;
                        obj.DisplayExpiryDate = string.Format("{0}", Convert.ToDateTime(sExpiryDate).Date);
                    }
                    string sStrikePrice = dr[_DerivativeMaster.StrikePrice]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sStrikePrice)) obj.StrikePrice = Convert.ToInt64(sStrikePrice);

                    string sOptionType = dr[_DerivativeMaster.OptionType]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sOptionType)) obj.OptionType = sOptionType;
                    else obj.OptionType = string.Empty;

                    string sDecimalLocator = dr[_DerivativeMaster.DecimalLocator]?.ToString().Trim();
                    // Precision read here is overwritten with 2 further down, so the decimal
                    // locator does not reach the stored record.
                    if (!String.IsNullOrEmpty(sDecimalLocator)) obj.Precision = Convert.ToInt32(sDecimalLocator);

                    string sMinimumLotSize = dr[_DerivativeMaster.MinimumLotSize]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sMinimumLotSize)) obj.MinimumLotSize = Convert.ToInt32(sMinimumLotSize);

                    string sQuantityMultiplier = dr[_DerivativeMaster.QuantityMultiplier]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sQuantityMultiplier)) obj.QuantityMultiplier = Convert.ToInt32(sQuantityMultiplier);

                    string sTickSize = dr[_DerivativeMaster.TickSize]?.ToString().Trim();
                    // The tick size is parsed as an integer, so a value with a decimal point
                    // throws.
                    if (!String.IsNullOrEmpty(sTickSize)) obj.TickSize = Convert.ToInt32(sTickSize);

                    string sInstrumentName = dr[_DerivativeMaster.InstrumentName]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sInstrumentName)) obj.InstrumentName = sInstrumentName;

                    string sContractType = dr[_DerivativeMaster.ContractType]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sContractType)) obj.ContractType = sContractType;

                    string sAssetCode = dr[_DerivativeMaster.AssetCode]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sAssetCode)) obj.AssetCode = sAssetCode;

                    string sPartitionID = dr[_DerivativeMaster.PartitionID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sPartitionID)) obj.PartitionID = Convert.ToInt32(sPartitionID);

                    string sProductID = dr[_DerivativeMaster.ProductID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sProductID)) obj.ProductID = Convert.ToInt32(sProductID);

                    string sCapacityGroupID = dr[_DerivativeMaster.CapacityGroupID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sCapacityGroupID)) obj.CapacityGroupID = Convert.ToInt32(sCapacityGroupID);

                    string sUnderlyingMarket = dr[_DerivativeMaster.UnderlyingMarket]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sUnderlyingMarket)) obj.UnderlyingMarket = Convert.ToInt32(sUnderlyingMarket);

                    string sProductCode = dr[_DerivativeMaster.ProductCode]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sProductCode)) obj.ProductCode = sProductCode;

                    string sBasePrice = dr[_DerivativeMaster.BasePrice]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sBasePrice)) obj.BasePrice = Convert.ToInt32(sBasePrice);

                    string sDeleteFlag = dr[_DerivativeMaster.DeleteFlag]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sDeleteFlag)) obj.DeleteFlag = Convert.ToChar(sDeleteFlag);

                    string sScripId = dr[_DerivativeMaster.ScripId]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sScripId)) obj.ScripId = sScripId;

                    string sStrategyID = dr[_DerivativeMaster.StrategyID]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sStrategyID)) obj.StrategyID = Convert.ToInt32(sStrategyID);

                    string sComplexInstrType = dr[_DerivativeMaster.ComplexInstrType]?.ToString().Trim();
                    if (!String.IsNullOrEmpty(sComplexInstrType)) obj.ComplexInstrumentType = Convert.ToInt32(sComplexInstrType);

                    // Every contract is tagged with the futures group and segment 2, whatever its
                    // option type.
                    obj.DerScripGroup = Constants.FUTURESCRIP;
                    obj.Segment = 2;
                    // This fixed precision of 2 is what the combined table receives below.
                    obj.Precision = 2;
                    // Reads after the ZALVITRO equity load, so a contract whose ScripId or token number
                    // is already used by an equity scrip is dropped. Running this before
                    // ReadScripMaster_txt would give derivatives priority instead.
                    if (objScripMasterDictMap.ContainsKey(obj.ScripId) || objMasterDerivativeDictBaseZALVITRO.ContainsKey(obj.ContractTokenNum) || objScripMasterDictAll.ContainsKey(obj.ContractTokenNum)) continue;
                    if (!objMasterDerivativeDictBaseZALVITRO.ContainsKey(obj.ContractTokenNum))
                    {
                        objMasterDerivativeDictBaseZALVITRO.Add(obj.ContractTokenNum, obj);
                    }

                    // The combined entry uses the contract token as ScripCode and the instrument
                    // name as display name. It carries the contract's strategy id, lot size and
                    // multiplier.
                    if (!objScripMasterDictAll.ContainsKey(obj.ContractTokenNum))
                    {
                        ScripMasterAll scripMasterAll = new ScripMasterAll();
                        scripMasterAll.ScripCode = obj.ContractTokenNum;
                        scripMasterAll.ScripId = obj.ScripId;
                        scripMasterAll.ScripName = obj.InstrumentName;
                        scripMasterAll.segmentNo = 2;
                        scripMasterAll.Precision = obj.Precision;
                        scripMasterAll.statergyID = obj.StrategyID;
                        scripMasterAll.MarketLot = obj.MinimumLotSize;
                        scripMasterAll.QuantityMultiplier = obj.QuantityMultiplier;
                        scripMasterAll.TradableLotValue = 1;
                        scripMasterAll.TickSize = obj.TickSize;
                        scripMasterAll.GroupName = obj.DerScripGroup;

                        scripMasterAll.PartitionId = Convert.ToString(obj.PartitionID);
                        scripMasterAll.MarketSegmentID = Convert.ToString(obj.ProductID);
                        // The display date is converted by CommonFunctions.SetSortedDate before
                        // storing, so the combined table uses its format.
                        scripMasterAll.ExpiryDate = CommonFunctions.SetSortedDate(obj.DisplayExpiryDate);
                        objScripMasterDictAll.Add(scripMasterAll.ScripCode, scripMasterAll);
                    }

                    // Lets lookups by ScripId resolve to the contract token number.
                    if (!objScripMasterDictMap.ContainsKey(obj.ScripId)) objScripMasterDictMap.Add(obj.ScripId, obj.ContractTokenNum);
                }
                // Sorted and rebuilt only after a clean pass. The key order uses ScripName, which
                // this loader never sets on the contracts.
                objMasterDerivativeDictBaseZALVITRO = objMasterDerivativeDictBaseZALVITRO.OrderBy(x => x.Value.ScripName).ThenBy(x => x.Key).ToDictionary(x => x.Key, x => x.Value);
                objScripMasterDictMap = objScripMasterDictMap.OrderBy(x => x.Key).ThenBy(x => x.Value).ToDictionary(x => x.Key, x => x.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, _MasterSharedMemory.Default);
            }
            finally
            {
                // The connection is closed on every exit, including after a row conversion error.
                oDataAccessLayer.CloseConnection((int)CorpDB.Master);
            }
        }
    }
}
