/*
 * Offers admin users pipe-separated exports of the trades held in
 * MemoryManager.TradeMemoryConDict, and closes the Option window. Three cached commands route to
 * two save routines: the parameterless one writes a 19-column layout, and the numbered one writes
 * a 20-column layout for query 1 or a 22-column layout for any other number. Each routine prepares
 * a folder, copies the trade entries into a list, asks for a target file, writes one line per
 * trade only when the session role is admin, and reports success, an already-open file or another
 * write failure in a message box.
 */
using CommonFrontEnd.Common;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using CommonFrontEnd.View.Trade;
using System.Windows;
using Microsoft.Win32;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model.Trade;

namespace CommonFrontEnd.ViewModel.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    class PersonalDownloadSettingVM : BaseViewModel
    {
        #region Instance Variable()

        private DirectoryInfo _zalvitroDownloadDir = new DirectoryInfo(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory,CommonFrontEnd.Common.CommonConstants.PersonalDownload_TraeFiles)));
        private DirectoryInfo _nseDownloadDir = new DirectoryInfo(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory,CommonFrontEnd.Common.CommonConstants.PersonalDownload_TraeReport)));
        private DirectoryInfo _historicalNseDownload = new DirectoryInfo(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, CommonFrontEnd.Common.CommonConstants.PersonalDownload_TraeHistoricalFiles)));       
        #endregion

        #region Command()

        private RelayCommand _btnCloseClick;
        public RelayCommand btnCloseClick
        {
            get
            {
                // Each command is built on first read and cached, so every binding gets the same
                // instance.
                return _btnCloseClick ?? (_btnCloseClick = new RelayCommand(param => this.Close(param)));
            }
        }

        private RelayCommand _PipeSeparatedADM;
        public RelayCommand PipeSeparatedADM
        {
            get
            {
                // Runs the 19-column layout; the command parameter is ignored.
                return _PipeSeparatedADM ?? (_PipeSeparatedADM = new RelayCommand(param => this.SavingTradeCsvFile()));
            }
        }

        private RelayCommand _PipeSeparatedBrokerQuery1;
        public RelayCommand PipeSeparatedBrokerQuery1
        {
            get
            {
                // Query 1 uses the 20-column layout.
                return _PipeSeparatedBrokerQuery1 ?? (_PipeSeparatedBrokerQuery1 = new RelayCommand(param => this.SavingTradeCsvFile(1)));
            }
        }
        private RelayCommand _PipeSeparatedBrokerQuery2;
        public RelayCommand PipeSeparatedBrokerQuery2
        {
            get
            {
                // Number 2 falls to the else branch of the numbered routine, giving the 22-column
                // layout with sender location and CPCode.
                return _PipeSeparatedBrokerQuery2 ?? (_PipeSeparatedBrokerQuery2 = new RelayCommand(param => this.SavingTradeCsvFile(2)));
            }
        }


        #endregion

        #region Method()

        /// <summary>
        /// Does nothing when no Option window is open. Otherwise it passes the window to
        /// CommonFunctions.SetWindowsLocation, re-enables, focuses and activates its owner so input
        /// goes back there, and hides the window instead of closing it, keeping the instance for
        /// later reuse.
        /// </summary>
        private void Close(object obj)
        {
            Option objOption = Application.Current.Windows.OfType<Option>().FirstOrDefault();
            if (objOption != null)
            {

                CommonFunctions.SetWindowsLocation(objOption);
                if (objOption.Owner != null)
                {
                    objOption.Owner.IsEnabled = true;
                    objOption.Owner.Focus();
                    objOption.Owner.Activate();
                }
                objOption.Hide();
            }
        }

        /// <summary>
        /// Writes the ADM layout. Nothing is written unless the user confirms the dialog; a
        /// non-admin role still creates or overwrites the chosen file but leaves it empty and shows
        /// no message.
        /// </summary>
        private void SavingTradeCsvFile()
        {
            StreamWriter tw = null;
            SaveFileDialog saveFile = new SaveFileDialog();
            // Path.Combine with one argument returns it unchanged, so the dialog starts in the
            // parent folder of the configured CSV download path, resolved against the current
            // directory; that folder is created if missing.
            saveFile.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory,
                                                                               CommonFrontEnd.Common.CommonConstants.CSVDownXls_CSVDownloadPath))));
            if (!Directory.Exists(saveFile.InitialDirectory))
                Directory.CreateDirectory(saveFile.InitialDirectory);

            // Snapshot taken before the dialog opens, so trades that arrive while it is shown are
            // not exported.
            List<KeyValuePair<long, object>> _DictList = MemoryManager.TradeMemoryConDict.ToList();

            saveFile.DefaultExt = CommonFrontEnd.Common.CommonConstants.CSVFileExtension;
            saveFile.Filter = CommonFrontEnd.Common.CommonConstants.PipeFilesFilter;

            if (saveFile.ShowDialog() == true)
            {
                try
                {
                    // Passing false overwrites any existing file rather than appending; the
                    // encoding comes from CommonFunctions.PipeFormatEncoder.
                    using (tw = new StreamWriter(saveFile.FileName, false, CommonFunctions.PipeFormatEncoder()))
                    {
                        // A null role throws here; the general catch logs it and shows the
                        // could-not-write message after the file has already been created empty.
                        if (SessionData.GETInstance.Role.ToLower() == CommonFrontEnd.Common.CommonConstants.ROLE_ADMIN)
                        {
                            foreach (KeyValuePair<long, object> item in _DictList)
                            {
                                // Every value must be a TradeUMS; any other type throws
                                // InvalidCastException, which the general catch reports, leaving
                                // only the rows written so far.
                                TradeUMS objTrd = (TradeUMS)item.Value;
                                string _settlementNo = CommonFunctions.GetSettlementNo(objTrd.ScripCode);
                                // A missing settlement number leaves that column empty rather than
                                // dropping it, so column positions stay fixed.
                                if (string.IsNullOrEmpty(_settlementNo))
                                {
                                    _settlementNo = "";
                                }
                                // Nineteen fields, each followed by a pipe, so a row ends with "|"
                                // before the newline, e.g. a trade with SenderLocationID 7 ends
                                // "...|7|".
                                tw.Write(objTrd.ScripCode.ToString() + "|" 
                                         + objTrd.ScripID + "|"
                                         + objTrd.TraderId.ToString() + "|"
                                         + objTrd.Rate.ToString() + "|"
                                         + objTrd.LastQty.ToString() + "|"
                                         + objTrd.OppMemberId.ToString() + "|"
                                         + objTrd.Reserved.ToString() + "|"
                                         + objTrd.TimeOnly + "|"
                                         + objTrd.DateOnly + "|"
                                         + objTrd.Client + "|"
                                         + objTrd.BSFlag + "|"
                                         + objTrd.OrderType + "|"
                                         + objTrd.OrderID.ToString() + "|"
                                         + objTrd.ClientType + "|"
                                         + objTrd.ISIN + "|"
                                         + objTrd.ScripGroup + "|"
                                         + _settlementNo + "|"
                                         + objTrd.OrderTimeStamp + "|"
                                         + objTrd.SenderLocationID.ToString() + "|"
                                         );

                                // tw.NewLine is the writer's line terminator, by default
                                // Environment.NewLine, so rows end with CRLF on Windows.
                                tw.Write(tw.NewLine);

                            }
                            // Inside the admin branch, so only admin exports get the success
                            // message; it shows while the writer is still open, before the using
                            // block flushes and disposes it.
                            MessageBox.Show(MWGlobalization.PersonalDownloadFileSuccessSave + saveFile.FileName.ToString(), CommonFunctions.GetResourceValue("msgBoxMessage_Caption"), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }
                    }
                }
                catch (IOException)
                {
                    // An IOException, such as the chosen file being held open elsewhere, shows the
                    // already-open message and is not logged.
                    MessageBox.Show(CommonFrontEnd.Common.CommonConstants.Msg_FileAlreadyOpen, CommonFrontEnd.Common.CommonConstants.CaseFileOpenExceptionMBCpation,
                           MessageBoxButton.OK,
                           MessageBoxImage.Exclamation);
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex, -1, "");
                    MessageBox.Show(MWGlobalization.CouldNotWriteFile, CommonFunctions.GetResourceValue("msgBoxError_Caption"),
                    MessageBoxButton.OK,
                    MessageBoxImage.Error);
                }
                finally
                {
                    // tw stays null if the StreamWriter constructor threw, so nothing is closed in
                    // that case.
                    if (tw != null)
                    {
                        tw.Close();
                    }
                }
            }
        }

        /// <summary>
        /// Same flow as the parameterless routine with a layout chosen by queryNumber. Unlike it,
        /// the success message appears once writing finishes whatever the role, so a non-admin user
        /// is told an empty file was saved.
        /// </summary>
        private void SavingTradeCsvFile(int queryNumber)
        {
            StreamWriter tw = null;
            SaveFileDialog saveFile = new SaveFileDialog();
            saveFile.InitialDirectory = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory,
                                                                              CommonFrontEnd.Common.CommonConstants.CSVDownXls_CSVDownloadPath))));
            if (!Directory.Exists(saveFile.InitialDirectory))
                Directory.CreateDirectory(saveFile.InitialDirectory);

            List<KeyValuePair<long, object>> _DictList = MemoryManager.TradeMemoryConDict.ToList();

            saveFile.DefaultExt = CommonFrontEnd.Common.CommonConstants.CSVFileExtension;
            saveFile.Filter = CommonFrontEnd.Common.CommonConstants.PipeFilesFilter;

            if (saveFile.ShowDialog() == true)
            {
                try
                {
                    using (tw = new StreamWriter(saveFile.FileName, false, CommonFunctions.PipeFormatEncoder()))
                    {
                        // As in the parameterless routine, a null role throws and is reported
                        // through the general catch.
                        if (SessionData.GETInstance.Role.ToLower() == CommonFrontEnd.Common.CommonConstants.ROLE_ADMIN)
                        {
                            // Only 1 selects this layout; 2 and every other value take the else
                            // branch.
                            if (queryNumber == 1)
                            {
                                foreach (KeyValuePair<long, object> item in _DictList)
                                {
                                    TradeUMS objTrd = (TradeUMS)item.Value;
                                    string _settlementNo = CommonFunctions.GetSettlementNo(objTrd.ScripCode);
                                    if (string.IsNullOrEmpty(_settlementNo))
                                    {
                                        _settlementNo = "";
                                    }
                                    // Twenty pipe-terminated fields led by MemberID and TraderId,
                                    // with TradeID after BSFlag; SenderLocationID and CPCode are
                                    // left out here and written only by the other layout.
                                    tw.Write(objTrd.MemberID.ToString() + "|"
                                             + objTrd.TraderId.ToString() + "|"
                                             + objTrd.ScripCode.ToString() + "|"
                                             + objTrd.ScripID + "|"
                                             + objTrd.Rate.ToString() + "|"
                                             + objTrd.LastQty.ToString() + "|"
                                             + objTrd.OppMemberId.ToString() + "|"
                                             + objTrd.Reserved.ToString() + "|"
                                             + objTrd.TimeOnly + "|"
                                             + objTrd.DateOnly + "|"
                                             + objTrd.Client + "|"
                                             + objTrd.OrderID.ToString() + "|"
                                             + objTrd.OrderType + "|"
                                             + objTrd.BSFlag + "|"
                                             + objTrd.TradeID.ToString() + "|"
                                             + objTrd.ClientType + "|"
                                             + objTrd.ISIN + "|"
                                             + objTrd.ScripGroup + "|"
                                             + _settlementNo + "|"
                                             + objTrd.OrderTimeStamp + "|"
                                             );

                                    tw.Write(tw.NewLine);

                                }
                            }
                            else
                            {
                                foreach (KeyValuePair<long, object> item in _DictList)
                                {
                                    TradeUMS objTrd = (TradeUMS)item.Value;
                                    string _settlementNo = CommonFunctions.GetSettlementNo(objTrd.ScripCode);
                                    if (string.IsNullOrEmpty(_settlementNo))
                                    {
                                        _settlementNo = "";
                                    }
                                    // Matches the query 1 row and appends SenderLocationID and
                                    // CPCode, giving 22 pipe-terminated fields, so these rows
                                    // always carry two more pipes than query 1 rows.
                                    tw.Write(objTrd.MemberID.ToString() + "|"
                                             + objTrd.TraderId.ToString() + "|"
                                             + objTrd.ScripCode.ToString() + "|"
                                             + objTrd.ScripID + "|"
                                             + objTrd.Rate.ToString() + "|"
                                             + objTrd.LastQty.ToString() + "|"
                                             + objTrd.OppMemberId.ToString() + "|"
                                             + objTrd.Reserved.ToString() + "|"
                                             + objTrd.TimeOnly + "|"
                                             + objTrd.DateOnly + "|"
                                             + objTrd.Client + "|"
                                             + objTrd.OrderID.ToString() + "|"
                                             + objTrd.OrderType + "|"
                                             + objTrd.BSFlag + "|"
                                             + objTrd.TradeID.ToString() + "|"
                                             + objTrd.ClientType + "|"
                                             + objTrd.ISIN + "|"
                                             + objTrd.ScripGroup + "|"
                                             + _settlementNo + "|"
                                             + objTrd.OrderTimeStamp + "|"
                                             + objTrd.SenderLocationID.ToString() + "|"
                                             + objTrd.CPCode + "|"
                                             );

                                    tw.Write(tw.NewLine);

                                }

                            
                            }
                        }
                    }
                    // Reached only when the writer was opened and the role check and loop finished
                    // without an exception.
                    MessageBox.Show(MWGlobalization.PersonalDownloadFileSuccessSave + saveFile.FileName.ToString(), CommonFunctions.GetResourceValue("msgBoxMessage_Caption"), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
                catch (IOException)
                {
                    // Same handling as the parameterless routine: a file held open by another
                    // program shows the already-open message and is not logged.
                    MessageBox.Show(CommonFrontEnd.Common.CommonConstants.Msg_FileAlreadyOpen, CommonFrontEnd.Common.CommonConstants.CaseFileOpenExceptionMBCpation,
                           MessageBoxButton.OK,
                           MessageBoxImage.Exclamation);
                }
                catch (Exception ex)
                {
                    // Other failures, including bad casts and a null role, are logged before the
                    // error message is shown.
                    ExceptionUtility.LogError(ex, -1, "");
                    MessageBox.Show(MWGlobalization.CouldNotWriteFile, CommonFunctions.GetResourceValue("msgBoxError_Caption"),
                    MessageBoxButton.OK,
                    MessageBoxImage.Error);
                }
                finally
                {
                    if (tw != null)
                    {
                        tw.Close();
                    }
                }
            }
        }
        #endregion
    }
}
