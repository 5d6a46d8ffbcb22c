/*
 * Loads externally supplied master data into local SQLite databases and into the shared in-memory
 * master dictionaries. One path reads a pipe-delimited client profile file and checks each record
 * against the CP code dictionaries already in memory. It then updates or inserts a client row,
 * mirrors each accepted change into objClientMasterDict, and deletes the file. A second path takes
 * a single update file, checks its header version against the version kept in settings, runs each
 * following line's SQL against a named database file, then deletes the file and saves the new
 * version. Two private readers copy rows from the MASTER database onto
 * objMastertxtDictBaseZALVITRO entries and into objMasterDatesDict, closing the connection and
 * clearing pools when done.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// Reads the client profile file line by line and splits each line on '|'. Every record
        /// needs at least eight fields, ten for INST or SPLCLI types and eleven for CLIENT. A
        /// record is skipped when its short id, complete id or type is blank or a slash marker,
        /// when its type is OWN, or when a non-blank CP code is not already known. The database row
        /// and the cache entry change together, and only when the SQL reports at least one affected
        /// row. The file is deleted only if it had at least one non-blank line.
        /// </summary>
        public static void ReadDefaul1CTPFile()
        {
            ClientMaster objClientInformation = new ClientMaster();
            // The path is resolved against the process current directory, so the file is found
            // only if the working directory is where the constant's relative path expects.
            string LstilePath = Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, MWConstants.aspnet_client_cliprofcsv()));

            if (File.Exists(LstilePath))
            {
                // FileShare.ReadWrite lets the file be opened even while another process still has
                // it open for writing.
                StreamReader sr = new StreamReader(File.Open(LstilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite));

                List<string> txtContentList = new List<string>();

                while (!sr.EndOfStream)
                {
                    // Each line is trimmed and blank lines are dropped, so a file holding only
                    // whitespace counts as empty and never opens the connection below.
                    string line = sr.ReadLine().Trim();

                    if (!string.IsNullOrEmpty(line))
                        txtContentList.Add(line);
                }

                if (txtContentList.Count > 0)
                {
                    // One MASTER_TRXN connection is opened for the whole batch and closed after
                    // the loop, and every ExecuteNonQuery below runs on it.
                    oDataAccessLayer.OpenConnection((int)DBName.MASTER_TRXN);
                    for (int i = 0; i < txtContentList.Count; i++)
                    {
                        CommonFrontEnd.Model.Profiling.ClientProfilingModel objClientProfilingModel = new CommonFrontEnd.Model.Profiling.ClientProfilingModel();
                        string strCheck = string.Empty;

                        string[] strArr = txtContentList[i].Split('|');

                        // The short client id in field 0 must be real data; an empty field or
                        // either slash marker rejects the record.
                        if (strArr[0] == MWConstants.slash() || strArr[0] == MWConstants.slashnewline() || strArr[0] == string.Empty || strArr[0] == null)
                        {
                            continue;
                        }

                        // Only trailing whitespace is trimmed from the short id, while the
                        // complete id in field 1 is stored untrimmed, and that raw form is what
                        // the lookups and the UPDATE's WHERE clause compare against.
                        objClientProfilingModel.ShortClientId = strArr[0]?.TrimEnd();

                        if (strArr[1] == MWConstants.slash() || strArr[1] == MWConstants.slashnewline() || strArr[1] == string.Empty || strArr[1] == null)
                        {
                            continue;
                        }

                        objClientProfilingModel.CompleteClientId = strArr[1];
                        objClientProfilingModel.FirstName = strArr[2]?.TrimEnd();
                        objClientProfilingModel.LastName = strArr[3]?.TrimEnd();

                        // Records of type OWN are never imported, in the same way as records whose
                        // type field is blank.
                        if (strArr[4] == MWConstants.slash() || strArr[4] == MWConstants.slashnewline() || strArr[4] == string.Empty || strArr[4] == null || strArr[4] == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            continue;
                        }

                        objClientProfilingModel.ClientType = strArr[4]?.TrimEnd();
                        // Client status is always set to "NA" here, and field 5 of the record is
                        // not read at all.
                        objClientProfilingModel.ClientStatus = "NA";
                        objClientProfilingModel.MobileNumber = strArr[6]?.TrimEnd();
                        objClientProfilingModel.EmailID = strArr[7]?.TrimEnd();

                        // Only INST and SPLCLI records read derivative and currency CP codes from
                        // fields 8 and 9. A non-blank code must already appear as a value in the
                        // matching dictionary, or the whole record is dropped. For example, a
                        // field 8 of "X1" with no derivative entry whose value is "X1" skips the
                        // record, while an empty field 8 passes.
                        if (objClientProfilingModel.ClientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString() || objClientProfilingModel.ClientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            objClientProfilingModel.CPCodeDerivative = strArr[8]?.TrimEnd();

                            if (objClientProfilingModel.CPCodeDerivative != MWConstants.slash() && objClientProfilingModel.CPCodeDerivative != MWConstants.slashnewline() && objClientProfilingModel.CPCodeDerivative != string.Empty && objClientProfilingModel.CPCodeDerivative != null && !objCPCodeDerivativeDict.Values.Any(x => x.CPCodeDerivativeValue == objClientProfilingModel.CPCodeDerivative))
                            {
                                continue;
                            }

                            objClientProfilingModel.CPCodeCurrency = strArr[9]?.TrimEnd();

                            if (objClientProfilingModel.CPCodeCurrency != MWConstants.slash() && objClientProfilingModel.CPCodeCurrency != MWConstants.slashnewline() && objClientProfilingModel.CPCodeCurrency != string.Empty && objClientProfilingModel.CPCodeCurrency != null && !objCPCodeCurrencyDict.Values.Any(x => x.CPCodeCurrencyValue == objClientProfilingModel.CPCodeCurrency))
                            {
                                continue;
                            }
                        }
                        else
                        {
                            // Every other client type stores the slash-newline marker in both
                            // columns instead of a real code.
                            objClientProfilingModel.CPCodeDerivative = MWConstants.slashnewline();
                            objClientProfilingModel.CPCodeCurrency = MWConstants.slashnewline();
                        }

                        // Only CLIENT records read an equity CP code, from field 10. A non-blank
                        // code that has no match among the objCPCodeEquityDict values drops the
                        // record.
                        if (objClientProfilingModel.ClientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            objClientProfilingModel.CPCodeEquity = strArr[10]?.TrimEnd();

                            // A literal "NA" is turned into an empty string, and an empty string
                            // passes the check below, so "NA" is accepted and stored as empty.
                            if (strArr[10]?.TrimEnd() == "NA")
                                objClientProfilingModel.CPCodeEquity = string.Empty;

                            if (objClientProfilingModel.CPCodeEquity != MWConstants.slash() && objClientProfilingModel.CPCodeEquity != MWConstants.slashnewline() && objClientProfilingModel.CPCodeEquity != string.Empty && objClientProfilingModel.CPCodeEquity != null && !objCPCodeEquityDict.Values.Any(x => x.CPCodeCurrencyValue == objClientProfilingModel.CPCodeEquity))
                            {
                                continue;
                            }
                        }
                        else
                        {
                            objClientProfilingModel.CPCodeEquity = MWConstants.slashnewline();
                        }

                        // A record counts as existing when either its short id or its complete id
                        // matches any cached client, so a match on just one of the two ids is
                        // enough to take the update path.
                        if (objClientMasterDict.Select(x => x.Value.ShortClientId).ToList().Contains(objClientProfilingModel.ShortClientId) || objClientMasterDict.Select(x => x.Value.CompleteClientId).ToList().Contains(objClientProfilingModel.CompleteClientId))
                        {
                            string ShortClientID = objClientMasterDict.Values.Where(x => x.CompleteClientId == objClientProfilingModel.CompleteClientId).Select(x => x.ShortClientId).FirstOrDefault();
                            string CompleteClientId = objClientMasterDict.Values.Where(x => x.ShortClientId == objClientProfilingModel.ShortClientId).Select(x => x.CompleteClientId).FirstOrDefault();
                            // ExistingCp is the cache key of the first entry that matches on
                            // either id, and that entry is the one replaced after a successful
                            // update.
                            string ExistingCp = objClientMasterDict.Where(x => x.Value.CompleteClientId == objClientProfilingModel.CompleteClientId || x.Value.ShortClientId == objClientProfilingModel.ShortClientId).Select(x => x.Key).FirstOrDefault();

                            // The UPDATE matches rows by complete id only. If the cache matched on
                            // the short id alone and the complete id differs, no row changes, and
                            // the record is skipped below with the cache left as it was. Quotes in
                            // every value are doubled by EscapeSqlText before they are spliced
                            // into the SQL text.
                            strCheck = "UPDATE client SET FirstName = '" + EscapeSqlText(objClientProfilingModel.FirstName) + "', LastName = '" + EscapeSqlText(objClientProfilingModel.LastName) + "', ClientType = '" + EscapeSqlText(objClientProfilingModel.ClientType) + "', CellPhone = '" + EscapeSqlText(objClientProfilingModel.MobileNumber) + "', Email = '" + EscapeSqlText(objClientProfilingModel.EmailID) + "', ShortClientId = '" + EscapeSqlText(objClientProfilingModel.ShortClientId) + "', CompleteClientId = '" + EscapeSqlText(objClientProfilingModel.CompleteClientId) + "', CPCodeDerivative = '" + EscapeSqlText(objClientProfilingModel.CPCodeDerivative) + "', CPCodeCurrency = '" + EscapeSqlText(objClientProfilingModel.CPCodeCurrency) + "', CPCodeEquity = '" + EscapeSqlText(objClientProfilingModel.CPCodeEquity) + "' WHERE CompleteClientID = '" + EscapeSqlText(objClientProfilingModel.CompleteClientId) + "'";

                            int Update = oDataAccessLayer.ExecuteNonQuery((int)DBName.MASTER_TRXN, strCheck, CommandType.Text, null);

                            // A row count of zero or less leaves the cache alone, so the cache
                            // only reflects rows the database actually changed.
                            if (!(Update > 0))
                            {
                                continue;
                            }

                            //ClientMaster update, so remove old and make it with new update value 
                            ClientMaster Updateclientmaster = new ClientMaster();

                            Updateclientmaster.FirstName = objClientProfilingModel.FirstName;

                            Updateclientmaster.LastName = objClientProfilingModel.LastName;

                            Updateclientmaster.ShortClientId = objClientProfilingModel.ShortClientId;

                            Updateclientmaster.ClientType = objClientProfilingModel.ClientType;

                            Updateclientmaster.CompleteClientId = objClientProfilingModel.CompleteClientId;

                            Updateclientmaster.EmailID = objClientProfilingModel.EmailID;

                            Updateclientmaster.MobileNumber = objClientProfilingModel.MobileNumber;

                            Updateclientmaster.CPCodeDerivative = objClientProfilingModel.CPCodeDerivative;

                            Updateclientmaster.CPCodeCurrency = objClientProfilingModel.CPCodeCurrency;

                            if (objClientProfilingModel.CPCodeEquity == "NA")
                                Updateclientmaster.CPCodeEquity = string.Empty;
                            else
                                Updateclientmaster.CPCodeEquity = objClientProfilingModel.CPCodeEquity;

                            // The old entry is removed and a new one is added instead of being
                            // edited in place, because the cache key contains the client type and
                            // the update may change that type.
                            ClientMaster TempRemoveclientmaster = new ClientMaster();

                            //remove 
                            objClientMasterDict.TryRemove(ExistingCp, out TempRemoveclientmaster);

                            // Cache keys take the form CompleteClientId_ClientType; for example, a
                            // client "C001" whose type changes to INST moves from key
                            // "C001_CLIENT" to key "C001_INST".
                            string Cp4newdata = string.Format("{0}_{1}", Updateclientmaster.CompleteClientId, Updateclientmaster.ClientType);

                            //add updated
                            objClientMasterDict.TryAdd(Cp4newdata, Updateclientmaster);

                        }
                        else
                        {
                            // The INSERT also writes CPCodeCommodity and CPCodeEGR. Nothing in
                            // this method sets those two fields from the file, so they take
                            // whatever a new ClientProfilingModel holds for them.
                            strCheck = "INSERT INTO client(FirstName, LastName, ClientType, CellPhone, Email, ShortClientId, CompleteClientId, CPCodeDerivative, CPCodeCurrency, CPCodeEquity, CPCodeCommodity, CPCodeEGR) VALUES ('" + EscapeSqlText(objClientProfilingModel.FirstName) + "', '" + EscapeSqlText(objClientProfilingModel.LastName) + "', '" + EscapeSqlText(objClientProfilingModel.ClientType) + "', '" + EscapeSqlText(objClientProfilingModel.MobileNumber) + "', '" + EscapeSqlText(objClientProfilingModel.EmailID) + "', '" + EscapeSqlText(objClientProfilingModel.ShortClientId) + "', '" + EscapeSqlText(objClientProfilingModel.CompleteClientId) + "', '" + EscapeSqlText(objClientProfilingModel.CPCodeDerivative) + "', '" + EscapeSqlText(objClientProfilingModel.CPCodeCurrency) + "', '" + EscapeSqlText(objClientProfilingModel.CPCodeEquity) + "', '" + EscapeSqlText(objClientProfilingModel.CPCodeCommodity) + "', '" + EscapeSqlText(objClientProfilingModel.CPCodeEGR) + "');";

                            int Update = oDataAccessLayer.ExecuteNonQuery((int)DBName.MASTER_TRXN, strCheck, CommandType.Text, null);

                            // As on the update path, a failed insert adds nothing to the cache.
                            if (!(Update > 0))
                            {
                                continue;
                            }

                            ClientMaster clientmaster = new ClientMaster();

                            clientmaster.FirstName = objClientProfilingModel.FirstName;

                            clientmaster.LastName = objClientProfilingModel.LastName;

                            clientmaster.ShortClientId = objClientProfilingModel.ShortClientId;

                            clientmaster.ClientType = objClientProfilingModel.ClientType;

                            clientmaster.CompleteClientId = objClientProfilingModel.CompleteClientId;

                            clientmaster.EmailID = objClientProfilingModel.EmailID;

                            clientmaster.MobileNumber = objClientProfilingModel.MobileNumber;

                            clientmaster.CPCodeDerivative = objClientProfilingModel.CPCodeDerivative;

                            clientmaster.CPCodeCurrency = objClientProfilingModel.CPCodeCurrency;

                            if (objClientProfilingModel.CPCodeEquity == "NA")
                                clientmaster.CPCodeEquity = string.Empty;
                            else
                                clientmaster.CPCodeEquity = objClientProfilingModel.CPCodeEquity;

                            clientmaster.CPCodeCommodity = objClientProfilingModel.CPCodeCommodity;

                            clientmaster.CPCodeEgr = objClientProfilingModel.CPCodeEGR;

                            // New clients are added under the same CompleteClientId_ClientType key
                            // format that the update path uses.
                            string Cp4newdata = string.Format("{0}_{1}", clientmaster.CompleteClientId, clientmaster.ClientType);

                            objClientMasterDict.TryAdd(Cp4newdata, clientmaster);

                        }
                    }

                    // The connection is closed only after every record has been processed, and the
                    // file is deleted after that. Records that were skipped are not kept anywhere
                    // once the file is gone.
                    oDataAccessLayer.CloseConnection((int)DBName.MASTER_TRXN);

                    sr.Close();

                    File.Delete(LstilePath);
                }
            }
        }

        /// <summary>
        /// Doubles each single quote so a value can sit inside a SQLite string literal; for
        /// example, O'Neil becomes O''Neil. A null value comes back as null, and string
        /// concatenation turns it into an empty literal ''.
        /// </summary>
        private static string EscapeSqlText(string value)
        {
            return value?.Replace("'", "''");
        }

        /// <summary>
        /// Applies one SQL update file from the transfer directory. If no file matches, the method
        /// returns at once; if more than one matches, it shows an error and applies nothing. The
        /// first line must be a header of two '|' fields, the second being the version. Each later
        /// line must have the form database|name|sql.
        /// </summary>
        public static void Readsqlfile()
        {
            string DbName = string.Empty;
            string Name = string.Empty;
            string SqlQuery = string.Empty;
            string LastDate = string.Empty;
            string CurrentDate = string.Empty;

            // The transaction, command and connection variables are declared outside the loop and
            // given new values for each SQL line.
            SQLiteTransaction myTrans = null;
            SQLiteCommand cmd = null;
            SQLiteConnection con = null;

            DirectoryInfo di = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, MWConstants.aspnet_client_SS_FileTransfer())));

            string Dir = di.ToString();

            // The count array holds the full paths of the files that match the update file
            // pattern, and its length picks which branch runs.
            string[] count = Directory.GetFiles(Dir, MWConstants.FileUpd());

            int filecount = count.Length;

            if (filecount == 0)
            {
                return;
            }

            if (filecount == 1)
            {
                string Maxv = string.Empty;

                // FileShare.ReadWrite lets the update file be read while another process still has
                // it open for writing.
                StreamReader sr = new StreamReader(File.Open(count[0], FileMode.Open, FileAccess.Read, FileShare.ReadWrite));

                List<string> txtContentList = new List<string>();

                while (!sr.EndOfStream)
                {
                    string line = sr.ReadLine().Trim();

                    if (!string.IsNullOrEmpty(line))
                        txtContentList.Add(line);
                }

                // A file with no non-blank lines is reported and left in place, and the stored
                // version stays unchanged.
                if (txtContentList.Count == 0)
                {
                    MessageBox.Show(MWConstants.versionnotfound(), MWConstants.RDError(), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    sr.Close();
                    return;
                }

                // LastDate is the version kept in settings; when it is empty, the header version
                // is accepted without any comparison.
                LastDate = MainWindowVM.parser.GetSetting(MWConstants.MasterVersion(), MWConstants.masterDate());

                string[] versionIndist = txtContentList[0].Split('|');

                // A header that does not split into exactly two fields, or that has an empty
                // version, is reported as an error and nothing in the file is applied.
                if (versionIndist != null && versionIndist.Length == 2)
                {
                    Maxv = versionIndist[1];
                    if (!string.IsNullOrEmpty(Maxv))
                    {
                        if (!string.IsNullOrEmpty(LastDate))
                        {
                            // Both versions are compared as whole numbers, so each must be
                            // numeric. For example, with 20 stored, a header of 21 goes on to
                            // apply the file, while 20 or 19 returns quietly and leaves the file
                            // in place.
                            if (!(Convert.ToInt32(Maxv) > Convert.ToInt32(LastDate)))
                            {
                                sr.Close();
                                return;
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MWConstants.losterNotFoung(), MWConstants.RDError(), MessageBoxButton.OK, MessageBoxImage.Error);
                        sr.Close();
                        return;
                    }
                }
                else
                {
                    MessageBox.Show(MWConstants.losterNotFoung(), MWConstants.RDError(), MessageBoxButton.OK, MessageBoxImage.Error);
                    sr.Close();
                    return;
                }

                // The loop starts at 1 to skip the header, and i is the line index that the error
                // messages report.
                for (int i = 1; i < txtContentList.Count; i++)
                {
                    versionIndist = txtContentList[i].Split('|');

                    DbName = versionIndist[0].ToString();
                    Name = versionIndist[1].ToString();
                    SqlQuery = versionIndist[2].ToString();
                    // The database name becomes a path under the current directory, joined with
                    // the SQLFile constant. The connection string uses this path without the
                    // extension, while the existence check adds DBFileExt to it.
                    DbName = Directory.GetCurrentDirectory() + MWConstants.SQLFile() + DbName;

                    con = new SQLiteConnection(MWConstants.seletfromdataCmd() + DbName + MWConstants.sqlitePassw());

                    // When the database file is missing, the line is reported and skipped, and the
                    // lines after it still run.
                    if (File.Exists(DbName + MWConstants.DBFileExt()))
                    {
                        try
                        {
                            // The SQL text of each line runs in its own transaction, so a failure
                            // rolls back only that line's changes, and earlier lines stay
                            // committed.
                            cmd = new SQLiteCommand(con);

                            //opens the connection
                            con.Open();

                            //Will start an explicit transaction
                            myTrans = con.BeginTransaction();

                            //sets the statement to be executed
                            cmd.CommandText = SqlQuery;

                            //Transaction is linked to the command tha will be executed
                            cmd.Transaction = myTrans;

                            //Executes the command
                            cmd.ExecuteNonQuery();

                            //Will finish the transaction: all changes in the database are correctly applied
                            myTrans.Commit();
                        }
                        catch (SQLiteException ec)
                        {
                            // A rollback that itself fails is reported, and the transaction is
                            // disposed either way.
                            if (myTrans != null)
                            {
                                try
                                {
                                    myTrans.Rollback(); //In case of exception we abort the transaction
                                }
                                catch (SQLiteException)
                                {
                                    MessageBox.Show(MWConstants.VESLError(), MWConstants.votldError(), MessageBoxButton.OK, MessageBoxImage.Error);
                                }
                                finally
                                {
                                    myTrans.Dispose();
                                }
                            }

                            // The SQLite message is sorted by matching substrings against
                            // constants, and each branch builds a message that names the file
                            // entry and the line index i.
                            if (ec.Message.Contains(MWConstants.sholud_Begin()))
                            {
                                MessageBox.Show(MWConstants.roerreLocatedinFile() + Name + MWConstants.ontheServer() + i.ToString(), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            else if (ec.Message.Contains(MWConstants.unable()) && ec.Message.Contains(MWConstants.used()))
                            {
                                MessageBox.Show(MWConstants.error() + Name + MWConstants.Used() + ec.Message.Replace(MWConstants.oneSlash(), MWConstants.slash()) + MWConstants.ontheServer() + i.ToString(), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            else if (ec.Message.Contains(MWConstants.oneSlash()) && ec.Message.Contains(MWConstants.notexists()))
                            {
                                string GetColName = ec.Message;
                                // The text after the last ':' in the message is taken up to its
                                // end; for example, "...: abc" yields " abc", leading space
                                // included.
                                int ifrom = GetColName.LastIndexOf(':') + 1;
                                int ito = GetColName.Length;
                                string str = GetColName.Substring(ifrom, ito - ifrom);
                                MessageBox.Show(MWConstants.ColumNamethat() + str + MWConstants.notexistsin() + Name + MWConstants.ontheServer() + i.ToString(), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            else if (ec.Message.Contains(MWConstants.oneSlash()) && ec.Message.Contains(MWConstants.hasNoCol()))
                            {
                                string GetColName = ec.Message;
                                int ifrom = GetColName.LastIndexOf(':') + 1;
                                int ito = GetColName.Length;
                                string str = GetColName.Substring(ifrom, ito - ifrom);
                                MessageBox.Show(MWConstants.Thetable() + str + MWConstants.Has() + Name + MWConstants.ontheServer() + i.ToString(), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            else if (ec.Message.Contains(MWConstants.Nooder()) && ec.Message.Contains(MWConstants.failed()))
                            {
                                string getIndexname = ec.Message;
                                // The extracted name starts five characters past where the Nooder
                                // text begins and ends just before the last commaSlash match. For
                                // example, Nooder at index 10 gives iFrom 14, so text is taken
                                // from index 15 up to iTo.
                                int iFrom = getIndexname.IndexOf(MWConstants.Nooder()) + 4;
                                int iTo = getIndexname.LastIndexOf(MWConstants.commaSlash());
                                string strName = getIndexname.Substring(iFrom + 1, iTo - iFrom - 1);
                                MessageBox.Show(MWConstants.ThereisTwo() + strName + MWConstants.Inserted() + i.ToString(), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            else
                            {
                                // Any other SQLite error is shown as its own message, with the
                                // sqlError text replaced, plus the line index.
                                MessageBox.Show(ec.Message.Replace(MWConstants.sqlError(), MWConstants.slash()) + MWConstants.CheckinFileLine() + i.ToString(), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                        }
                        finally
                        {
                            //this must be placed inside the Finally to be sure that the connection will be closed only if is opened
                            if (con.State == ConnectionState.Open)
                            {
                                // The connection is closed and the pools are cleared, so no pooled
                                // connection for this database file stays open after its line is
                                // done.
                                con.Close();
                                SQLiteConnection.ClearAllPools();
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MWConstants.WrongversionNoupdtion() + Path.GetFileNameWithoutExtension(DbName), MWConstants.TimeErr(), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }

                    // These values are reset so nothing from one line carries over into the next
                    // line.
                    DbName = string.Empty;
                    Name = string.Empty;
                    SqlQuery = string.Empty;
                }

                if (sr != null)
                {
                    sr.Close();
                }

                // The file is deleted and the header version saved even if some lines failed, so
                // those lines are not tried again on a later call.
                if (filecount == 1)
                {
                    File.Delete(count[0]);
                    MainWindowVM.parser.AddSetting(MWConstants.MasterVersion(), MWConstants.masterDate(), Maxv);
                    MainWindowVM.parser.SaveSettings();
                }
            }
            else if (filecount > 1)
            {
                // When more than one update file is waiting, none of them is applied or deleted.
                MessageBox.Show(MWConstants.Thereismorethan15FilessoFilenotuploded(), MWConstants.votldError(), MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        /// <summary>
        /// Reads per-scrip category and stage codes from the MASTER database and copies them onto
        /// the matching entries of objMastertxtDictBaseZALVITRO. Rows whose scrip code has no entry
        /// are ignored. A column that is empty leaves its field at the default of a new ASMGSM, and
        /// that default still overwrites the matching entry.
        /// </summary>
        private static void GetSGMData()
        {
            try
            {
                // Any failure, including a value that is not numeric, is logged and ends the read.
                // Rows already copied keep their new values.
                oDataAccessLayer.Connect((int)DBName.MASTER);
                oDataAccessLayer.OpenConnection((int)DBName.MASTER);

                string selectQry = MWConstants.selectStrqry4SGM();
                SQLiteDataReader dr = oDataAccessLayer.ExecuteDataReader((int)DBName.MASTER, selectQry, CommandType.Text, null);

                while (dr.Read())
                {
                    ASMGSM objSmartGSM = new ASMGSM();

                    string strScripCode = dr[MWConstants.SCRIP_CD]?.ToString().Trim();
                    // Every non-empty column is parsed as a number, so text that is not numeric
                    // throws and ends the whole read.
                    if (!string.IsNullOrEmpty(strScripCode)) objSmartGSM.ScripCode = Convert.ToInt64(strScripCode);

                    string strGSM = dr[MWConstants.GSM_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strGSM)) objSmartGSM.GSM = Convert.ToInt32(strGSM);

                    string strASM = dr[MWConstants.ASM_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strASM)) objSmartGSM.ASM = Convert.ToInt32(strASM);

                    string strSMS = dr[MWConstants.SMS_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strSMS)) objSmartGSM.SMS = Convert.ToInt32(strSMS);

                    string strIRP = dr[MWConstants.IRP_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strIRP)) objSmartGSM.IRP = Convert.ToInt32(strIRP);

                    string strASMST = dr[MWConstants.ASM_STAGE_RESPONSE_CODE]?.ToString().Trim();
                    // ASMST defaults to 100 when its column is empty, unlike the other codes.
                    objSmartGSM.ASMST = 100;
                    if (!string.IsNullOrEmpty(strASMST)) objSmartGSM.ASMST = Convert.ToInt32(strASMST);

                    string strDefault1 = dr[MWConstants.DEFAULT1_RESPONSE_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strDefault1)) objSmartGSM.Default1 = Convert.ToInt32(strDefault1);

                    string strICA = dr[MWConstants.ICA_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strICA)) objSmartGSM.ICA = Convert.ToInt32(strICA);

                    string strPledge = dr[MWConstants.PLEDGE_STAGE_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strPledge)) objSmartGSM.Pledge = Convert.ToInt32(strPledge);

                    string strTotalPledge = dr[MWConstants.TOTAL_PLEDGE_STAGE_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strTotalPledge)) objSmartGSM.TotalPledge = Convert.ToInt32(strTotalPledge);

                    string strSMP = dr[MWConstants.SMP_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strSMP)) objSmartGSM.SMP = Convert.ToInt32(strSMP);

                    string strESM = dr[MWConstants.ESM_CATEGORY_CODE]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strESM)) objSmartGSM.ESM = Convert.ToInt32(strESM);

                    // The GSM code is stored in the entry's Filler2_GSM field, and every other
                    // code goes into the field of the same name.
                    if (objMastertxtDictBaseZALVITRO.ContainsKey(objSmartGSM.ScripCode))
                    {
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].ASM = objSmartGSM.ASM;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].SMS = objSmartGSM.SMS;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].IRP = objSmartGSM.IRP;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].Filler2_GSM = objSmartGSM.GSM;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].ASMST = objSmartGSM.ASMST;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].Default1 = objSmartGSM.Default1;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].ICA = objSmartGSM.ICA;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].Pledge = objSmartGSM.Pledge;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].TotalPledge = objSmartGSM.TotalPledge;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].SMP = objSmartGSM.SMP;
                        objMastertxtDictBaseZALVITRO[objSmartGSM.ScripCode].ESM = objSmartGSM.ESM;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MWConstants.slashnewline());
            }
            finally
            {
                // The connection is closed and the pools cleared whether or not the read
                // succeeded.
                oDataAccessLayer.CloseConnection((int)DBName.MASTER);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Reads file-name and master-date rows from the MASTER database into objMasterDatesDict.
        /// The first row for each file name is kept and later duplicates are ignored. The
        /// dictionary is then rebuilt in order of the first two characters of each key.
        /// </summary>
        private static void GetMasterfileDates()
        {
            try
            {
                oDataAccessLayer.Connect((int)DBName.MASTER);
                oDataAccessLayer.OpenConnection((int)DBName.MASTER);

                string selectQry = MWConstants.Masterverandfile();

                SQLiteDataReader dr = oDataAccessLayer.ExecuteDataReader((int)DBName.MASTER, selectQry, CommandType.Text, null);

                while (dr.Read())
                {
                    MasterDates objMasterDates = new MasterDates();

                    string strFileName = dr[MWConstants.FilenameFileNameAccMasterDates()]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strFileName)) objMasterDates.FileName = strFileName;

                    string strmasterDate = dr[MWConstants.FilemasterDateMasterDates()]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(strmasterDate)) objMasterDates.MasterDate = strmasterDate;

                    // Later rows with a file name already present are ignored, so the first date
                    // read for a name wins.
                    if (!objMasterDatesDict.ContainsKey(objMasterDates.FileName))
                    {
                        objMasterDatesDict.Add(objMasterDates.FileName, objMasterDates);
                    }
                }

                // OrderBy is stable, so keys that share their first two characters keep the order
                // they were read in; for example, "EQ_a", "CO_b", "EQ_c" become "CO_b", "EQ_a",
                // "EQ_c". A key shorter than two characters makes Substring throw, and the catch
                // below then leaves the dictionary unsorted.
                objMasterDatesDict = objMasterDatesDict.OrderBy(x => x.Key.Substring(0, 2)).ToDictionary(x => x.Key, x => x.Value);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, MWConstants.slashnewline());
            }
            finally
            {
                // The connection is closed and the pools cleared on both success and failure.
                oDataAccessLayer.CloseConnection((int)DBName.MASTER);
                SQLiteConnection.ClearAllPools();
            }
        }
    }
}
