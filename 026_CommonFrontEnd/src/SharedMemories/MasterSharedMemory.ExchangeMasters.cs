/*
 * Loads exchange instrument masters and participant code masters into static dictionaries shared
 * through MasterSharedMemory and BroadcastMasterMemory. EGR rows come from a SQLite table through
 * oDataAccessLayer, a second equity list comes from a pipe-delimited file, and the NSE F&O master
 * is first unpacked from an archive and then read from its own SQLite file. Each instrument loader
 * fills a per-source dictionary keyed by ScripCode, the combined objScripMasterDictAll, the
 * ScripId-to-ScripCode map objScripMasterDictMap, and in most cases the broadcast group data.
 * Every insert is guarded, so the first entry for a code or symbol wins, and the order in which
 * the loaders run decides which source supplies an instrument. CreateCommonINSTDictionary reads
 * objMastertxtDictBaseZALVITRO and the NSE equity dictionary to build an ISIN-keyed map, so it
 * needs them filled first. Most errors are logged and loading goes on, while the participant code
 * loaders can stop the process on a bad line.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Windows;

using Finisar.SQLite;

using CommonFrontEnd.Common;

using BroadcastMaster;
using BroadcastReceiver;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Reads every row of tblEGR through the shared source connection and turns each row into a
        /// ScripMasterBase with segment 5. A row is dropped when its ScripId is already mapped,
        /// when its ScripCode is in objMastertxtDictBaseZALVITRO, or when its ScripCode is already
        /// in objScripMasterDictAll, so masters loaded earlier take precedence. Rows that survive
        /// go to objEGRMasterDictBaseZALVITRO, objScripMasterDictAll, objScripMasterDictMap and
        /// BroadcastMasterMemory.objScripGroupData.
        /// </summary>
        private static void LoadEGRMasters()
        {
            try
            {
                // The finally block closes this connection, so it is released whether the loop
                // finishes or throws.
                oDataAccessLayer.OpenConnection(WorkingMode.Source);

                string strSql = @"SELECT ExpiryDate,TickSize,SerialNumber,LotSize,IsIn,StockRefPrice,QuantityMultiplier,UpperPriceLimit,LowerPriceLimit,InterestRate,NationalInstrumentCode,ZalvitroFreeze,ScripId,ScripName,SettlementType FROM tblEGR";
                Finisar.SQLite.SQLiteDataReader sdRead = oDataAccessLayer.ExecuteDataReader(WorkingMode.Source, strSql, CommandType.Text);
                while (sdRead.Read())
                {
                    ScripMasterBase objScripMasterBase = new ScripMasterBase();

                    // The ExpiryDate column carries a partition id and a market segment id joined
                    // by a hyphen. It is split on '-' only when it contains Str_Hyphen; a value
                    // such as 1-2 gives PartitionId 1 and MarketSegmentID 2, and anything after a
                    // second hyphen is dropped.
                    string PartitionIdMarketSegmentID = sdRead["ExpiryDate"]?.ToString().Trim();

                    if (!string.IsNullOrEmpty(PartitionIdMarketSegmentID))
                    {
                        if (PartitionIdMarketSegmentID.Contains(ProjectSpecificConstants.Str_Hyphen))
                        {
                            string[] PartitionIdAndMarketSegmentID = PartitionIdMarketSegmentID.Split('-');
                            if (PartitionIdAndMarketSegmentID.Length > 0)
                            {
                                objScripMasterBase.PartitionId = PartitionIdAndMarketSegmentID[0];
                                objScripMasterBase.MarketSegmentID = PartitionIdAndMarketSegmentID[1];
                            }
                        }
                    }

                    // An empty or missing value leaves the field unset. A non-numeric value makes
                    // Convert.ToInt32 throw, which ends the whole load through the outer catch.
                    string strMarketLot = sdRead["LotSize"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strMarketLot))
                        objScripMasterBase.MarketLot = Convert.ToInt32(strMarketLot);

                    // The SerialNumber value itself is not stored here. Any non-empty serial
                    // number only marks the row as group Str_EQ.
                    string strGroupName = sdRead["SerialNumber"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strGroupName))
                        objScripMasterBase.GroupName = ProjectSpecificConstants.Str_EQ;

                    // Status receives the same raw ExpiryDate text that was split above, kept
                    // whole.
                    string strStatus = sdRead["ExpiryDate"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strStatus))
                        objScripMasterBase.Status = strStatus;

                    string strTradingUnit = sdRead["NationalInstrumentCode"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strTradingUnit))
                        objScripMasterBase.TradingUnit = strTradingUnit;

                    string strTickSize = sdRead["TickSize"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strTickSize))
                        objScripMasterBase.TickSize = Convert.ToDouble(strTickSize);

                    // The SerialNumber column also supplies ScripCode, the key every dictionary
                    // below uses. When it is empty the code is not set here.
                    string strScripCode = sdRead["SerialNumber"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strScripCode))
                        objScripMasterBase.ScripCode = Convert.ToInt64(strScripCode);

                    objScripMasterBase.InstrumentType = 'A';

                    objScripMasterBase.Precision = 2;

                    // The tick size is scaled by 100 after it is read, so 0.05 becomes 5. The
                    // combined entry below copies this scaled value.
                    objScripMasterBase.TickSize *= 100;

                    objScripMasterBase.ScripId = sdRead["ScripId"]?.ToString().Trim();
                    objScripMasterBase.ScripName = sdRead["ScripName"]?.ToString().Trim();

                    objScripMasterBase.Segment = 5;

                    // An empty ISIN is replaced by the Str_XXXXXXXXXXXX placeholder, which
                    // CreateCommonINSTDictionary later skips.
                    string strIsin = sdRead["IsIn"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strIsin))
                    {
                        objScripMasterBase.IsinCode = strIsin;
                    }
                    else
                    {
                        objScripMasterBase.IsinCode = ProjectSpecificConstants.Str_XXXXXXXXXXXX;
                    }

                    string strSettlementType = sdRead["SettlementType"]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strSettlementType))
                        objScripMasterBase.SettlementType = Convert.ToInt32(strSettlementType);

                    // Rows already known by ScripId, or already present in
                    // objMastertxtDictBaseZALVITRO, are skipped entirely, so EGR never overrides
                    // those masters in any dictionary.
                    if (objScripMasterDictMap.ContainsKey(objScripMasterBase.ScripId) || objMastertxtDictBaseZALVITRO.ContainsKey(objScripMasterBase.ScripCode))
                        continue;

                    // A code already in the combined dictionary, whatever its source, is skipped
                    // as well. The check runs before any insert, so a skipped row leaves every
                    // dictionary untouched.
                    if (objScripMasterDictAll.ContainsKey(objScripMasterBase.ScripCode))
                        continue;

                    if (!objEGRMasterDictBaseZALVITRO.ContainsKey(objScripMasterBase.ScripCode))
                    {
                        objEGRMasterDictBaseZALVITRO.Add(objScripMasterBase.ScripCode, objScripMasterBase);
                    }

                    if (!objScripMasterDictAll.ContainsKey(objScripMasterBase.ScripCode))
                    {
                        // The combined entry fixes segment 5, strategy id -1 and both
                        // QuantityMultiplier and TradableLotValue at 1. It stores Str_EXPIRED as
                        // ExpiryDate rather than the row's own value.
                        ScripMasterAll objScripMasterEntry = new ScripMasterAll();
                        objScripMasterEntry.ScripCode = objScripMasterBase.ScripCode;
                        objScripMasterEntry.ScripId = objScripMasterBase.ScripId;
                        objScripMasterEntry.ScripName = objScripMasterBase.ScripName;
                        objScripMasterEntry.segmentNo = 5;
                        objScripMasterEntry.statergyID = -1;
                        objScripMasterEntry.Precision = objScripMasterBase.Precision;
                        objScripMasterEntry.MarketLot = objScripMasterBase.MarketLot;

                        objScripMasterEntry.QuantityMultiplier = 1;
                        objScripMasterEntry.TradableLotValue = 1;

                        objScripMasterEntry.TickSize = objScripMasterBase.TickSize;
                        objScripMasterEntry.GroupName = objScripMasterBase.GroupName;
                        objScripMasterEntry.PartitionId = objScripMasterBase.PartitionId;
                        objScripMasterEntry.MarketSegmentID = objScripMasterBase.MarketSegmentID;
                        objScripMasterEntry.ExpiryDate = ProjectSpecificConstants.Str_EXPIRED;
                        objScripMasterEntry.InstrumentType = objScripMasterBase.InstrumentType;
                        objScripMasterEntry.SettlementType = objScripMasterBase.SettlementType;

                        objScripMasterDictAll.Add(objScripMasterEntry.ScripCode, objScripMasterEntry);
                    }

                    // Maps the symbol to its code for lookups by ScripId, and the first code seen
                    // for a ScripId is kept.
                    if (objScripMasterDictMap.ContainsKey(objScripMasterBase.ScripId) == false)
                        objScripMasterDictMap.Add(objScripMasterBase.ScripId, objScripMasterBase.ScripCode);

                    // The group data is shared with the broadcast side. The ContainsKey check
                    // together with TryAdd leaves any existing entry for the code in place.
                    if (!BroadcastMasterMemory.objScripGroupData.ContainsKey(objScripMasterBase.ScripCode))
                    {
                        BroadcastReceiver.ScripDataInfo objScripDataInfo = new BroadcastReceiver.ScripDataInfo();

                        objScripDataInfo.ScripCode = objScripMasterBase.ScripCode;

                        objScripDataInfo.segmentNo = 5;

                        objScripDataInfo.Precision = objScripMasterBase.Precision;
                        objScripDataInfo.GroupName = objScripMasterBase.GroupName;

                        objScripDataInfo.ScripId = objScripMasterBase.ScripId;
                        objScripDataInfo.ScripName = objScripMasterBase.ScripName;

                        objScripDataInfo.PartitionId = objScripMasterBase.PartitionId;
                        objScripDataInfo.MarketSegmentID = objScripMasterBase.MarketSegmentID;

                        BroadcastMasterMemory.objScripGroupData.TryAdd(objScripDataInfo.ScripCode, objScripDataInfo);
                    }
                }

                // Both dictionaries are rebuilt from sorted sequences, by ScripId and by key, and
                // the fields are replaced with the new instances. Code that still holds the old
                // instance does not see entries added later. This step is skipped when the loop
                // throws.
                objEGRMasterDictBaseZALVITRO = objEGRMasterDictBaseZALVITRO.OrderBy(m => m.Value.ScripId).ToDictionary(m => m.Key, m => m.Value);
                objScripMasterDictMap = objScripMasterDictMap.OrderBy(m => m.Key).ToDictionary(m => m.Key, m => m.Value);
            }
            catch (Exception ex)
            {
                // Errors are only logged. Rows added before the failure stay in the dictionaries.
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
            }
            finally
            {
                oDataAccessLayer.CloseConnection(WorkingMode.Source);
            }
        }

        /// <summary>
        /// Loads a pipe-delimited equity file from ZalvitroMasterFolder under the current directory
        /// into objNseEquityMasterDictBaseZALVITRO with segment 7, and adds matching entries to
        /// objScripMasterDictAll and objScripMasterDictMap. Unlike the other instrument loaders, it
        /// adds nothing to the broadcast group data and applies no tick size scaling or ISIN
        /// placeholder.
        /// </summary>
        private static void LoadZalvitroEquityMaster()
        {
            try
            {
                try
                {
                    string fullPathcsv = string.Empty;
                    fullPathcsv = ProjectSpecificConstants.ZalvitroMasterFilePath;

                    // Path.Combine returns the file path unchanged when ZalvitroMasterFilePath is
                    // rooted, so the constant works either as a name inside the folder or as a
                    // full path. A missing file is not treated as an error; nothing is loaded.
                    if (File.Exists(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ProjectSpecificConstants.ZalvitroMasterFolder, fullPathcsv))))
                    {
                        List<string> objZalvitroList = new List<string>();
                        objZalvitroList = File.ReadAllLines(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ProjectSpecificConstants.ZalvitroMasterFolder, fullPathcsv)).ToString()).ToList();

                        if (objZalvitroList.Count > 0)
                        {
                            // There is no header line, so every line is a record. By index the
                            // fields are 0 ScripCode, 1 InternalToken, 2 ScripId, 3 ScripName, 5
                            // TickSize, 6 series, 7 board lot, 8 ISIN and 9 sequence id, and field
                            // 4 is not read. A line with fewer than ten fields or a bad number
                            // throws, and because the inner catch sits outside this loop, the
                            // remaining lines are not read.
                            for (int i = 0; i < objZalvitroList.Count(); i++)
                            {
                                string[] strLineArray = objZalvitroList[i].Split('|');

                                NseEquityBase nseEquityTemp = new NseEquityBase();
                                nseEquityTemp.ScripCode = Convert.ToInt64(strLineArray[0]);

                                nseEquityTemp.InternalToken = Convert.ToInt64(strLineArray[1]);

                                nseEquityTemp.ScripId = strLineArray[2];
                                nseEquityTemp.ScripName = strLineArray[3];

                                nseEquityTemp.TickSize = Convert.ToDouble(strLineArray[5]);

                                nseEquityTemp.SCSeries = strLineArray[6];

                                nseEquityTemp.NSCBoardLotQuantity = Convert.ToInt64(strLineArray[7]);
                                nseEquityTemp.ISIN = strLineArray[8];
                                nseEquityTemp.SCSequenceId = Convert.ToInt64(strLineArray[9]);
                                nseEquityTemp.Segment = 7;

                                // When ScripCodes repeat, each dictionary keeps the values of the
                                // first line.
                                if (!objNseEquityMasterDictBaseZALVITRO.ContainsKey(nseEquityTemp.ScripCode))
                                {
                                    objNseEquityMasterDictBaseZALVITRO.Add(nseEquityTemp.ScripCode, nseEquityTemp);
                                }

                                if (!objScripMasterDictAll.ContainsKey(nseEquityTemp.ScripCode))
                                {
                                    ScripMasterAll objScripMasterEntry = new ScripMasterAll();
                                    objScripMasterEntry.ScripCode = nseEquityTemp.ScripCode;
                                    objScripMasterEntry.ScripId = nseEquityTemp.ScripId;
                                    objScripMasterEntry.ScripName = nseEquityTemp.ScripName;
                                    objScripMasterEntry.TickSize = nseEquityTemp.TickSize;
                                    objScripMasterEntry.GroupName = nseEquityTemp.SCSeries;
                                    objScripMasterEntry.MarketLot = (int)nseEquityTemp.NSCBoardLotQuantity;
                                    objScripMasterEntry.segmentNo = nseEquityTemp.Segment;
                                    objScripMasterEntry.statergyID = -1;
                                    // Precision is fixed at 2 and TradableLotValue at 0. The
                                    // partition fields get Str_NA_EN because the file has no such
                                    // columns.
                                    objScripMasterEntry.Precision = 2;

                                    objScripMasterEntry.QuantityMultiplier = 1;
                                    objScripMasterEntry.TradableLotValue = 0;

                                    objScripMasterEntry.PartitionId = ProjectSpecificConstants.Str_NA_EN;
                                    objScripMasterEntry.MarketSegmentID = ProjectSpecificConstants.Str_NA_EN;
                                    objScripMasterEntry.ExpiryDate = ProjectSpecificConstants.Str_EXPIRED;
                                    objScripMasterEntry.InstrumentType = '\0';
                                    objScripMasterEntry.SettlementType = 0;

                                    objScripMasterDictAll.Add(objScripMasterEntry.ScripCode, objScripMasterEntry);
                                }

                                if (!objScripMasterDictMap.ContainsKey(nseEquityTemp.ScripId))
                                    objScripMasterDictMap.Add(nseEquityTemp.ScripId, nseEquityTemp.ScripCode);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
                }

                // The sort sits after the inner catch, so it also runs when the file was absent or
                // reading stopped on a bad line. The outer catch only covers failures of the sort
                // itself.
                objNseEquityMasterDictBaseZALVITRO = objNseEquityMasterDictBaseZALVITRO.OrderBy(m => m.Value.ScripId).ToDictionary(m => m.Key, m => m.Value);
                objScripMasterDictMap = objScripMasterDictMap.OrderBy(m => m.Key).ToDictionary(m => m.Key, m => m.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
            }
            finally
            { }
        }

        /// <summary>
        /// Prepares and reads the NSE F&amp;O master. When the archive is present in
        /// NseMasterParentFolder, the current master is moved aside as a backup, the archive is
        /// extracted into the F&amp;O folder and then deleted. Without an archive, a missing master
        /// is restored from the backup, or the method returns false when there is no backup either.
        /// The SQLite master is then read into the NSE equity, combined, map, group and BOW
        /// dictionaries. An extraction error is logged and falls back to the backup, so it alone
        /// does not make the method return false.
        /// </summary>
        public static bool ReadNseMasters()
        {
            bool mastersRead = true;
            bool isUnZipped = true;

            string masterFile = ProjectSpecificConstants.NseMasterFileName;
            string zipFile = ProjectSpecificConstants.NseZipFileName;
            DirectoryInfo diParent = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ProjectSpecificConstants.NseMasterParentFolder)));
            DirectoryInfo diChild = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, ProjectSpecificConstants.NseFOMasterFolderName)));
            // Folder strings are joined to file names by plain concatenation. The folder constants
            // must therefore resolve to paths ending in a directory separator for the archive
            // path, pathFile and pathTemp to point inside them.
            string tempPathToFindFile = diParent.ToString() ?? ProjectSpecificConstants.Str_EXPIRED;
            string filename = @"BCAST_MASTER_FO_CONTRACT.lz4";
            string path = diChild.ToString();
            string pathFile = diChild.ToString() + masterFile;
            string pathTemp = diChild.ToString() + zipFile;

            // Declared outside the try so that the finally block of the reading step can close it.
            Finisar.SQLite.SQLiteConnection conn = null;

            try
            {
                if (File.Exists(tempPathToFindFile + filename) && Path.GetExtension(tempPathToFindFile + filename) == ".lz4")
                {
                    if (File.Exists(pathFile))
                    {
                        FileInfo fInfo = new FileInfo(pathFile);
                        // An empty master is deleted instead of being kept as a backup.
                        if (fInfo.Length <= 0)
                            File.Delete(pathFile);
                        else
                        {
                            // File.Move does not overwrite an existing file, so any older backup
                            // is deleted first. Renaming the current master to the backup name
                            // also clears its name, so extraction does not fail on an existing
                            // file.
                            if (File.Exists(pathTemp))
                                File.Delete(pathTemp);

                            File.Move(pathFile, pathTemp);
                        }
                    }

                    // ZipFile reads the .lz4-named file as a zip archive. The archive is deleted
                    // only after a successful extraction, so a failed run leaves it in place for
                    // the next start.
                    ZipFile.ExtractToDirectory(tempPathToFindFile + filename, path);
                    isUnZipped = true;

                    if (isUnZipped)
                    {
                        File.Delete(tempPathToFindFile + filename);
                    }
                }
                else
                {
                    // Without an archive, an existing master is used as it is. With neither a
                    // master nor a backup the user is told and the method returns false before
                    // reading anything. With only a backup, the backup is renamed back into place
                    // after a warning.
                    if (!File.Exists(pathFile))
                    {
                        if (!File.Exists(pathTemp))
                        {
                            MessageBox.Show("NSE masters have not been found! Please check" + " Please copy new NSE masters into corresponding folder", "Error", MessageBoxButton.OK, MessageBoxImage.Hand);
                            return false;
                        }
                        else
                        {
                            MessageBox.Show("The Master files might have not been updated. Instead Older Masters will be referred", "Warning", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                            File.Move(pathTemp, pathFile);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Marks the failure so that the finally block restores the backup. Reading still
                // goes on below with whatever master is then in place.
                isUnZipped = false;
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
            }
            finally
            {
                if (isUnZipped == false)
                {
                    // Puts the previous master back when the extraction failed part-way. A
                    // partly extracted master is removed first so that the move can succeed.
                    if(File.Exists(pathTemp))
                    {
                        MessageBox.Show("The Master files might have not been updated. Instead Older Masters will be referred", "Warning", MessageBoxButton.OK, MessageBoxImage.Exclamation);
                        if (File.Exists(pathFile))
                            File.Delete(pathFile);
                        File.Move(pathTemp, pathFile);
                    }
                }
            }

            try
            {
                #region Read NSEFO Masters
                // Only the BOW dictionary is recreated on each call. The other dictionaries keep
                // their earlier contents, and new rows for codes already present are ignored.
                objZalvitroBowScripDetails = new Dictionary<long, ZalvitroBowDetailBase>();

                string fullPathcsv = Environment.CurrentDirectory + ProjectSpecificConstants.NseFOMasterPath;
                conn = new Finisar.SQLite.SQLiteConnection();
                // The connection string is built by joining the NseFOMasterWitoutFilePath prefix,
                // the full master path under the current directory and the
                // NseFOMasterConnectionStr suffix.
                conn.ConnectionString = ProjectSpecificConstants.NseFOMasterWitoutFilePath + fullPathcsv + ProjectSpecificConstants.NseFOMasterConnectionStr;
                conn.Open();

                Finisar.SQLite.SQLiteCommand cmd = conn.CreateCommand();
                cmd.CommandText = @"SELECT InternalToken, ScripCode, ScripId, ScripName, TickSize, SCSeries, NSCBoardLotQuantity, ISIN, SCSequenceId FROM tblScripMaster";
                SQLiteDataReader rdr = cmd.ExecuteReader();
                while (rdr.Read())
                {
                    NseEquityBase nseScripDetails = new NseEquityBase();
                    nseScripDetails.Segment = 7;

                    // Column values are fetched by GlobalConstants names. A DBNull value turns
                    // into an empty string through ToString, so the field is left unset.
                    string strITP = ((object)rdr[GlobalConstants.MasterBrainScripInternalToken])?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strITP))
                        nseScripDetails.InternalToken = Convert.ToInt64(strITP);

                    string strTS = ((object)rdr[GlobalConstants.MasterBrainTickSize])?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strTS))
                        nseScripDetails.TickSize = Convert.ToDouble(strTS);

                    nseScripDetails.ScripId = ((object)rdr[GlobalConstants.ColScripId])?.ToString().Trim();
                    nseScripDetails.ScripIdNse = ((object)rdr[GlobalConstants.ColScripId])?.ToString().Trim();
                    nseScripDetails.ScripName = ((object)rdr[GlobalConstants.ColCompanyName])?.ToString().Trim();
                    nseScripDetails.SCSeries = ((object)rdr[GlobalConstants.MasterBrainSerial])?.ToString().Trim();

                    // ScripId gets the series appended after Str_Hyphen. A symbol ABC in series EQ
                    // is therefore mapped in objScripMasterDictMap under ABC, Str_Hyphen, EQ,
                    // while ScripIdNse keeps plain ABC.
                    nseScripDetails.ScripId = nseScripDetails.ScripId + ProjectSpecificConstants.Str_Hyphen + nseScripDetails.SCSeries;

                    string strScripCode = ((object)rdr[GlobalConstants.ColScripCode])?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strScripCode))
                    {
                        // Rows whose ScripCode equals GlobalConstants.ZalvitroScripCode take their code
                        // from the MasterBrainInternalToken column instead. They go only to the
                        // BOW table below.
                        if (strScripCode == GlobalConstants.ZalvitroScripCode)
                        {
                            string NsScripCodeTemp = ((object)rdr[GlobalConstants.MasterBrainInternalToken])?.ToString().Trim();
                            if (!string.IsNullOrEmpty(NsScripCodeTemp))
                                nseScripDetails.ScripCode = Convert.ToInt64(NsScripCodeTemp);
                        }
                        else
                            nseScripDetails.ScripCode = Convert.ToInt64(strScripCode);
                    }

                    // The value read through ColProductLifeCycle is stored as the board lot
                    // quantity, which becomes MarketLot in the combined entry.
                    string strPullOrderValue = ((object)rdr[GlobalConstants.ColProductLifeCycle])?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strPullOrderValue))
                        nseScripDetails.NSCBoardLotQuantity = Convert.ToInt64(strPullOrderValue);

                    // A missing ISIN becomes the Str_XXXXXXXXXXXX placeholder, which
                    // CreateCommonINSTDictionary skips.
                    string strIsln = ((object)rdr[GlobalConstants.ColPlatformCode])?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strIsln))
                    {
                        nseScripDetails.ISIN = strIsln;
                    }
                    else
                        nseScripDetails.ISIN = ProjectSpecificConstants.Str_XXXXXXXXXXXX;

                    // The value read through ColCouponRate is stored as the sequence id and must
                    // fit in Int32, or the whole read ends in the catch below.
                    string strSCSequenceId = ((object)rdr[GlobalConstants.ColCouponRate])?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strSCSequenceId))
                        nseScripDetails.SCSequenceId = Convert.ToInt32(strSCSequenceId);

                    // Only ordinary rows feed the equity, combined and group tables; the
                    // ZalvitroScripCode rows take the else branch.
                    if (strScripCode != GlobalConstants.ZalvitroScripCode)
                    {
                        // Ordinary rows follow the same rules as the other loaders: the first
                        // entry per ScripCode or ScripId wins, and nothing already loaded by an
                        // earlier loader is replaced.
                        if (!objNseEquityMasterDictBaseZALVITRO.ContainsKey(nseScripDetails.ScripCode))
                        {
                            objNseEquityMasterDictBaseZALVITRO.Add(nseScripDetails.ScripCode, nseScripDetails);
                        }

                        if (!objScripMasterDictAll.ContainsKey(nseScripDetails.ScripCode))
                        {
                            ScripMasterAll objScripMasterEntry = new ScripMasterAll();
                            objScripMasterEntry.ScripCode = nseScripDetails.ScripCode;
                            objScripMasterEntry.ScripId = nseScripDetails.ScripId;
                            objScripMasterEntry.ScripName = nseScripDetails.ScripName;
                            objScripMasterEntry.TickSize = nseScripDetails.TickSize;
                            objScripMasterEntry.GroupName = nseScripDetails.SCSeries;
                            objScripMasterEntry.MarketLot = (int)nseScripDetails.NSCBoardLotQuantity;
                            objScripMasterEntry.segmentNo = nseScripDetails.Segment;
                            objScripMasterEntry.statergyID = -1;
                            objScripMasterEntry.Precision = 2;

                            objScripMasterEntry.QuantityMultiplier = 1;
                            objScripMasterEntry.TradableLotValue = 0;

                            objScripMasterEntry.PartitionId = ProjectSpecificConstants.Str_NA_EN;
                            objScripMasterEntry.MarketSegmentID = ProjectSpecificConstants.Str_NA_EN;
                            objScripMasterEntry.ExpiryDate = ProjectSpecificConstants.Str_EXPIRED;
                            objScripMasterEntry.InstrumentType = '\0';
                            objScripMasterEntry.SettlementType = 0;

                            objScripMasterDictAll.Add(objScripMasterEntry.ScripCode, objScripMasterEntry);
                        }

                        if (!objScripMasterDictMap.ContainsKey(nseScripDetails.ScripId))
                            objScripMasterDictMap.Add(nseScripDetails.ScripId, nseScripDetails.ScripCode);

                        // The group data entry uses segment 5 and precision 2, with Str_NA_EN in
                        // both partition fields.
                        if (!BroadcastMasterMemory.objScripGroupData.ContainsKey(nseScripDetails.ScripCode))
                        {
                            BroadcastReceiver.ScripDataInfo objScripDataInfo = new BroadcastReceiver.ScripDataInfo();

                            objScripDataInfo.ScripCode = nseScripDetails.ScripCode;

                            objScripDataInfo.segmentNo = 5;

                            objScripDataInfo.Precision = 2;
                            objScripDataInfo.GroupName = nseScripDetails.SCSeries;

                            objScripDataInfo.ScripId = nseScripDetails.ScripId;
                            objScripDataInfo.ScripName = nseScripDetails.ScripName;

                            objScripDataInfo.PartitionId = ProjectSpecificConstants.Str_NA_EN;
                            objScripDataInfo.MarketSegmentID = ProjectSpecificConstants.Str_NA_EN;

                            BroadcastMasterMemory.objScripGroupData.TryAdd(objScripDataInfo.ScripCode, objScripDataInfo);
                        }

                        // Records the link from InternalToken to ScripCode for each ordinary row.
                        // TryAdd keeps the first code when two rows share a token.
                        BroadcastMasterMemory.DummyBOWInternalTokenScripCodeDictionary.TryAdd(nseScripDetails.InternalToken, nseScripDetails.ScripCode);
                    }
                    else
                    {
                        // BOW entries are keyed by the code taken from the
                        // MasterBrainInternalToken column, and they store the plain NSE symbol
                        // without the series suffix. Their token also goes into the shared token
                        // map, where a code already stored for that token is kept.
                        if (!objZalvitroBowScripDetails.ContainsKey(nseScripDetails.ScripCode))
                        {
                            ZalvitroBowDetailBase zalvitroBowScripEntry = new ZalvitroBowDetailBase();
                            zalvitroBowScripEntry.InternalToken = nseScripDetails.InternalToken;
                            zalvitroBowScripEntry.ScripId = nseScripDetails.ScripIdNse;
                            zalvitroBowScripEntry.ScripName = nseScripDetails.ScripName;

                            objZalvitroBowScripDetails.Add(nseScripDetails.ScripCode, zalvitroBowScripEntry);

                            BroadcastMasterMemory.DummyBOWInternalTokenScripCodeDictionary.TryAdd(zalvitroBowScripEntry.InternalToken, nseScripDetails.ScripCode);
                        }
                    }
                }

                // This sort orders the dictionary by the plain NSE symbol, while
                // LoadZalvitroEquityMaster sorts the same dictionary by ScripId, so whichever runs
                // last decides the insertion order.
                objNseEquityMasterDictBaseZALVITRO = objNseEquityMasterDictBaseZALVITRO.OrderBy(m => m.Value.ScripIdNse).ToDictionary(m => m.Key, m => m.Value);
                objScripMasterDictMap = objScripMasterDictMap.OrderBy(m => m.Key).ToDictionary(m => m.Key, m => m.Value);
            }
            catch (Exception ex)
            {
                // A failure part-way leaves the rows read so far in the dictionaries, skips the
                // re-sort and makes the method return false.
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
                MessageBox.Show("Issue in Reading NSEFO Masters");
                mastersRead = false;
            }
            finally
            {
                // Closing here releases the connection on both paths; conn is still null when the
                // failure came before it was created.
                if (conn != null)
                    conn.Close();
                #endregion
            }

            return mastersRead;
        }

        /// <summary>
        /// Builds objCommonDictMap, a fresh map from ISIN to one instrument, from
        /// objMastertxtDictBaseZALVITRO and then from the NSE equity dictionary, so both must be
        /// loaded first. Entries whose ISIN is empty, the Str_XXXXXXXXXXXX placeholder or Str_NA_EN
        /// are left out.
        /// </summary>
        public static void CreateCommonINSTDictionary()
        {
            objCommonDictMap = new Dictionary<string, CommonDictMap>();
            try
            {
                if (objCommonDictMap != null)
                {
                    if (objMastertxtDictBaseZALVITRO != null)
                    {
                        foreach (KeyValuePair<long, ScripMasterBase> mtScripValue in objMastertxtDictBaseZALVITRO)
                        {
                            if (string.IsNullOrEmpty(mtScripValue.Value.IsinCode) || mtScripValue.Value.IsinCode == ProjectSpecificConstants.Str_XXXXXXXXXXXX) continue;
                            if (mtScripValue.Value.IsinCode == ProjectSpecificConstants.Str_NA_EN) continue;

                            CommonDictMap objCommonDictMap1 = new CommonDictMap();
                            objCommonDictMap1.ISINCode_str = mtScripValue.Value.IsinCode;
                            objCommonDictMap1.ScripId_str = mtScripValue.Value.ScripId;
                            objCommonDictMap1.ScripCode_1 = mtScripValue.Value.ScripCode;

                            // Exchange_str stays unset when ZalvitroExclusive is neither N nor Y.
                            if (mtScripValue.Value.ZalvitroExclusive == ProjectSpecificConstants.Str_N) objCommonDictMap1.Exchange_str = ProjectSpecificConstants.Str_N;
                            else if (mtScripValue.Value.ZalvitroExclusive == ProjectSpecificConstants.Str_Y) objCommonDictMap1.Exchange_str = ProjectSpecificConstants.Str_B;

                            // The first entry per ISIN is kept unless a later one has a ScripCode
                            // from 500000 up to 599999, which replaces it. For example, codes
                            // 700001, then 500123, then 500456 for one ISIN leave 500456 in the
                            // map.
                            if (!objCommonDictMap.ContainsKey(mtScripValue.Value.IsinCode)) objCommonDictMap.Add(objCommonDictMap1.ISINCode_str, objCommonDictMap1);
                            else if (mtScripValue.Value.ScripCode >= 500000 && mtScripValue.Value.ScripCode < 600000) objCommonDictMap[objCommonDictMap1.ISINCode_str] = objCommonDictMap1;
                        }
                    }

                    if (objNseEquityMasterDictBaseZALVITRO != null)
                    {
                        foreach (KeyValuePair<long, NseEquityBase> nsEqDictValue in objNseEquityMasterDictBaseZALVITRO)
                        {
                            // Only the EQ and BE series take part, and they only fill ISINs that
                            // the first pass did not supply. An ISIN present in both sources
                            // therefore keeps the first pass's entry, and entries added here get
                            // Exchange_str Str_NB.
                            if (nsEqDictValue.Value.SCSeries == ProjectSpecificConstants.Str_EQ || nsEqDictValue.Value.SCSeries == ProjectSpecificConstants.Str_BE)
                            {
                                if (!objCommonDictMap.ContainsKey(nsEqDictValue.Value.ISIN))
                                {
                                    if (string.IsNullOrEmpty(nsEqDictValue.Value.ISIN) || nsEqDictValue.Value.ISIN == ProjectSpecificConstants.Str_XXXXXXXXXXXX) continue;

                                    if (nsEqDictValue.Value.ISIN == ProjectSpecificConstants.Str_NA_EN) continue;

                                    CommonDictMap objCommonDictMap1 = new CommonDictMap();
                                    objCommonDictMap1.ISINCode_str = nsEqDictValue.Value.ISIN;
                                    objCommonDictMap1.ScripId_str = nsEqDictValue.Value.ScripId;
                                    objCommonDictMap1.ScripCode_1 = nsEqDictValue.Value.ScripCode;
                                    objCommonDictMap1.Exchange_str = ProjectSpecificConstants.Str_NB;

                                    objCommonDictMap.Add(objCommonDictMap1.ISINCode_str, objCommonDictMap1);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure is logged and leaves the partly built map in place. Entries from any
                // earlier build are gone, because the map was replaced at the start.
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
            }
            finally
            { }
        }

        /// <summary>
        /// Reads the equity participant code file found by GetCompleteFileNameWithPath into
        /// objCPCodeEquityDict, keyed by ParticipantId. The first line is a header, and each later
        /// line holds the id, name, status, delete flag and info date separated by '|'.
        /// </summary>
        private static void LoadCPCodeEquityMasters()
        {
            int iRecordCount = 0;
            int iRecordNo = 1;

            try
            {
                string fullPathcsv = GetCompleteFileNameWithPath(ProjectSpecificConstants.CPCodeEquityMasterName, 26);

                // An empty path means the file was not found. The user is told and nothing is
                // loaded.
                if (fullPathcsv == string.Empty)
                {
                    MessageBox.Show("CP Code master file not found!");
                    return;
                }

                if (!string.IsNullOrEmpty(fullPathcsv))
                {
                    string[] objLinesArr = File.ReadAllLines(fullPathcsv);

                    #region Header

                    string[] strFieldArrayHeader = objLinesArr[0].Split('|');

                    #endregion
                    #region Body

                    for (int i = 1; i < objLinesArr.Count(); i++)
                    {
                        try
                        {
                            CPCodeCurrency cpCodeEqTempDic = new CPCodeCurrency();

                            string[] strFieldArrayDetail = objLinesArr[i].Split('|');
                            strFieldArrayDetail = CommonFunctions.TrimIfStartsOrEnds(strFieldArrayDetail);

                            cpCodeEqTempDic.ParticipantId = strFieldArrayDetail[0];
                            cpCodeEqTempDic.ParticipantName = strFieldArrayDetail[1];
                            // Convert.ToChar on a string needs exactly one character, so an empty
                            // or longer status or delete flag throws and goes to the per-line
                            // catch.
                            cpCodeEqTempDic.ParticipantStatus = Convert.ToChar(strFieldArrayDetail[2]);
                            cpCodeEqTempDic.DeleteFlag = Convert.ToChar(strFieldArrayDetail[3]);
                            cpCodeEqTempDic.InfoDate = strFieldArrayDetail[4];

                            // A repeated ParticipantId keeps the record from its first line.
                            // iRecordNo counts only added records, starting from 1, so after three
                            // added records a failure is reported as record 4 even when duplicate
                            // lines came before it.
                            if (!objCPCodeEquityDict.ContainsKey(cpCodeEqTempDic.ParticipantId))
                            {
                                objCPCodeEquityDict.Add(cpCodeEqTempDic.ParticipantId, cpCodeEqTempDic);
                                iRecordNo++;
                            }
                        }
                        catch (Exception)
                        {
                            // Answering Yes kills the process at once. Answering No returns with
                            // the records parsed so far kept and the remaining lines unread.
                            MessageBox.Show("Error Occurred in CPCode Master Details parser for Record Count :- " + iRecordNo.ToString(), "Error Occurred");
                            if (MessageBox.Show("Do you want to continue ? Click Yes to Terminate the process!", "Error Occurred", MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
                                Process.GetCurrentProcess().Kill();
                            else
                                return;
                        }
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                // Reaching here means the file could not be read; the error is logged and the
                // dictionary keeps whatever it held before.
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
            }
        }

        /// <summary>
        /// Parses the commodity participant code file the same way as LoadCPCodeEquityMasters, with
        /// the same header skip, duplicate rule and error prompt, and stores CPCodeCommodity
        /// records in objCPCodeCommodityDict.
        /// </summary>
        private static void LoadCPCodeCommodityMasters()
        {
            int iRecordCount = 0;
            int iRecordNo = 1;

            try
            {
                string fullPathcsv = GetCompleteFileNameWithPath(ProjectSpecificConstants.CPCodeCommodityMasterName, 27);

                // An empty path means the commodity file was not found, and nothing is loaded.
                if (fullPathcsv == string.Empty)
                {
                    MessageBox.Show("CP Code master file not found!");
                    return;
                }

                if (!string.IsNullOrEmpty(fullPathcsv))
                {
                    string[] objLinesArr = File.ReadAllLines(fullPathcsv);

                    #region Header

                    string[] strFieldArrayHeader = objLinesArr[0].Split('|');

                    #endregion
                    #region Body

                    for (int i = 1; i < objLinesArr.Count(); i++)
                    {
                        try
                        {
                            CPCodeCommodity cpCodeEqTempDic = new CPCodeCommodity();

                            string[] strFieldArrayDetail = objLinesArr[i].Split('|');
                            strFieldArrayDetail = CommonFunctions.TrimIfStartsOrEnds(strFieldArrayDetail);

                            cpCodeEqTempDic.ParticipantId = strFieldArrayDetail[0];
                            cpCodeEqTempDic.ParticipantName = strFieldArrayDetail[1];
                            // A status or delete flag that is not exactly one character throws
                            // here and triggers the prompt below.
                            cpCodeEqTempDic.ParticipantStatus = Convert.ToChar(strFieldArrayDetail[2]);
                            cpCodeEqTempDic.DeleteFlag = Convert.ToChar(strFieldArrayDetail[3]);
                            cpCodeEqTempDic.InfoDate = strFieldArrayDetail[4];

                            // Duplicate participant ids keep the first record, and only added
                            // records advance iRecordNo.
                            if (!objCPCodeCommodityDict.ContainsKey(cpCodeEqTempDic.ParticipantId))
                            {
                                objCPCodeCommodityDict.Add(cpCodeEqTempDic.ParticipantId, cpCodeEqTempDic);
                                iRecordNo++;
                            }
                        }
                        catch (Exception)
                        {
                            // As in the equity loader, Yes ends the process and No stops parsing
                            // with the earlier records kept.
                            MessageBox.Show("Error Occurred in CPCode Master Details parser for Record Count :- " + iRecordNo.ToString(), "Error Occurred");
                            if (MessageBox.Show("Do you want to continue ? Click Yes to Terminate the process!", "Error Occurred", MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes)
                                Process.GetCurrentProcess().Kill();
                            else
                                return;
                        }
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                // An empty file or an unreadable path ends up here and is only logged.
                ExceptionUtility.LogError(ex, WorkingMode.Source, ProjectSpecificConstants.Str_EXPIRED);
            }
        }
    }
}
