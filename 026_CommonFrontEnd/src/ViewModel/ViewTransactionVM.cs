/*
 * Backs the transaction-file window: the user picks a .log file, its name is checked against the
 * logged-in user's IDs, and the full path goes to MainWindowVM.Readlogfiles. Readlogfiles gets
 * csvFlagNumber or flagNumber depending on IsCSVFileFormat. One shared instance comes from
 * GETInstance, and IsCSVFileFormat both starts from and writes back to the Data section of the
 * settings held by MainWindowVM.parser. BrowseFile runs before LoadFile, since LoadFile validates
 * BrowseTextbox and reads PathName, both filled by a successful browse. CloseWindow hides the
 * window and hands focus back to its owner and the main window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Institution;
using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GlobalClass = MarketWatch.Shared.SessionData;
    internal class ViewTransactionVM : BaseViewModel
    {
        /// <summary>
        /// Creates the single instance lazily on first read. Later reads return the same object, so
        /// fields such as PathName and BrowseTextbox persist between openings of the window.
        /// </summary>
        public static ViewTransactionVM GETInstance
        {
            get
            {
                if (_instance == null)
                {
                    _instance = new ViewTransactionVM();
                }
                return _instance;
            }
        }
        public string BrowseTextbox
        {
            get { return _browseTextbox; }
            set
            {
                _browseTextbox = value;
                NotifyPropertyChanged("BrowseTextbox");
            }
        }
        /// <summary>
        /// Every write, including the one in the constructor, saves both Data keys to the settings
        /// file, even when the value did not change.
        /// </summary>
        public bool IsCSVFileFormat
        {
            get { return _isCSVFileFormat; }
            set
            {
                _isCSVFileFormat = value;
                NotifyPropertyChanged("IsCSVFileFormat");
                SaveFileFormatSetting(); // TWS file updation
            }
        }
        /// <summary>
        /// BtnLoadFile opens the browse dialog, while BtnConvertFile runs LoadFile, which validates
        /// the name and starts the read.
        /// </summary>
        public RelayCommand BtnLoadFile
        {
            get { return _btnLoadFile ?? (_btnLoadFile = new RelayCommand(a => BrowseFile())); }
        }
        public RelayCommand BtnConvertFile
        {
            get { return _btnConvertFile ?? (_btnConvertFile = new RelayCommand(a => LoadFile())); }
        }
        public RelayCommand myLocationChanged
        {
            // Passes the command parameter straight to SetWindowsLocation.
            get { return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(a => CommonFunctions.SetWindowsLocation(a))); }
        }
        public RelayCommand CloseWindowOnEscCommand
        {
            get { return _closeWindowOnEscCommand ?? (_closeWindowOnEscCommand = new RelayCommand(a => CloseWindow())); }
        }
        public string PathName = string.Empty;
        public ViewTransactionVM()
        {
            // A missing key is read as "false". Any text other than true or false, in any case,
            // makes Convert.ToBoolean throw here.
            var IsCSV = Convert.ToBoolean(MainWindowVM.parser.GetSetting("Data", "Enable_CSV_Data") == null ? "false" : MainWindowVM.parser.GetSetting("Data", "Enable_CSV_Data"));
            var IsLog = Convert.ToBoolean(MainWindowVM.parser.GetSetting("Data", "Enable_Log_Data") == null ? "false" : MainWindowVM.parser.GetSetting("Data", "Enable_Log_Data"));
            // CSV wins when both flags are true. When neither is true, no setter runs, so the
            // field keeps its default of true and nothing is saved.
            if (IsCSV)
                IsCSVFileFormat = true;
            else if (IsLog)
                IsCSVFileFormat = false;
        }
        /// <summary>
        /// Writes the two keys as opposites, either CSV true with Log false or the reverse, and
        /// saves after each write, so the file is written twice per call. Any exception is logged
        /// and swallowed, and the in-memory choice stays as set.
        /// </summary>
        public void SaveFileFormatSetting()
        {
            try
            {
                if (IsCSVFileFormat)
                {
                    MainWindowVM.parser.AddSetting("Data", "Enable_CSV_Data", "true");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());

                    MainWindowVM.parser.AddSetting("Data", "Enable_Log_Data", "false");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                }
                else
                {
                    MainWindowVM.parser.AddSetting("Data", "Enable_CSV_Data", "false");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());

                    MainWindowVM.parser.AddSetting("Data", "Enable_Log_Data", "true");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, "SaveFileFormatSetting");
            }

        }
        private void BrowseFile()
        {
            // The dialog opens at the logs folder under the current working directory and accepts
            // only existing files matching *.log.
            System.IO.DirectoryInfo logslocation = new System.IO.DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, @"logs")));

            System.Windows.Forms.OpenFileDialog BrowseDirectories = new System.Windows.Forms.OpenFileDialog();
            BrowseDirectories.InitialDirectory = logslocation.ToString();
            BrowseDirectories.Title = "Browse Logs Files";
            BrowseDirectories.DefaultExt = ".log";
            BrowseDirectories.FilterIndex = 1;
            BrowseDirectories.CheckFileExists = true;
            BrowseDirectories.Filter = "(*.log) | *.log";

            if (BrowseDirectories.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // The directory is stored before the extension check, so a rejected pick still
                // overwrites it; the full path is stored only after the check.
                pathnameOk = System.IO.Path.GetDirectoryName(BrowseDirectories.FileName);

                string extension = System.IO.Path.GetExtension(BrowseDirectories.FileName);
                // Compared in upper case so ".Log" or ".LOG" pass. On rejection BrowseTextbox
                // and PathName keep their previous values.
                if (!extension.ToUpper().Equals(".LOG"))
                {
                    MessageBox.Show("Trade File Only Can be Choosed!", PCommon.CConsts.ErrorCaption, MessageBoxButton.OK, MessageBoxImage.Information);
                    return;
                }
                // PathName keeps the full path for reading, while BrowseTextbox shows the
                // lower-cased name without its extension. For Trade_00012_00034.LOG it shows
                // trade_00012_00034.
                PathName = BrowseDirectories.FileName;
                var fileName = System.IO.Path.GetFileNameWithoutExtension(PathName);

                var FileNameArr = fileName.ToLower();

                BrowseTextbox = FileNameArr;
            }
        }
        /// <summary>
        /// Static, so the last picked folder is shared by every instance. It is overwritten on
        /// every confirmed pick.
        /// </summary>
        public static string pathnameOk = string.Empty;
        private void LoadFile()
        {
            // The name is split on '_', and its second segment must equal the institution ID on an
            // institution terminal, or the member ID otherwise. The ID is padded to five digits
            // with D5, so 12 becomes 00012. For roles other than InstAdmin or Admin, the third
            // segment must also match the dealer or trader ID. With IDs 12 and 34,
            // trade_00012_00034 passes, while trade_00012 fails for a dealer.
            if (!string.IsNullOrEmpty(BrowseTextbox))
            {
                // The four role branches repeat under both formats. The only difference is the
                // flag passed to Readlogfiles: csvFlagNumber here and flagNumber in the else
                // branch.
                if (IsCSVFileFormat)
                {
                    var csvfileName = BrowseTextbox.Split('_');
                    if (GlobalClass.GETInstance.IsInstTerminal)
                    {
                        // Role is compared as the enum's ToString text, so the session must store
                        // the role under exactly that name.
                        if (GlobalClass.GETInstance.Role == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString())
                        {
                            if ((csvfileName != null) && csvfileName.Any())
                            {
                                // The Length check guards the index, so a name with no '_' fails
                                // the match instead of throwing. Admin roles check only this one
                                // segment, and anything after it is ignored.
                                if (csvfileName.Length > 1 && csvfileName[1] == GlobalClass.GETInstance.InstId.ToString("D5"))
                                {
                                    // The read uses PathName; BrowseTextbox served only for the
                                    // name check.
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.csvFlagNumber);

                                }
                                else
                                {
                                    // Returning here skips the clear at the end, so the rejected
                                    // name stays in the box.
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.InstId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }

                        }
                        else
                        {
                            if ((csvfileName != null) && csvfileName.Any())
                            {
                                // Both segments are evaluated up front and both must match. A
                                // mismatch in either shows one message naming both expected IDs.
                                var a = csvfileName.Length > 1 && csvfileName[1] == GlobalClass.GETInstance.InstId.ToString("D5");
                                var b = csvfileName.Length > 2 && csvfileName[2] == GlobalClass.GETInstance.DealerId.ToString("D5");

                                if (a && b)
                                {
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.csvFlagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.InstId + " and " + GlobalClass.GETInstance.DealerId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                            else
                            {
                                return;
                            }

                        }
                    }
                    else
                    {
                        // Outside institution terminals, the member ID takes the place of the
                        // institution ID and the trader ID takes the place of the dealer ID.
                        if (GlobalClass.GETInstance.Role == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString())
                        {
                            if ((csvfileName != null) && csvfileName.Any())
                            {
                                if (csvfileName.Length > 1 && csvfileName[1] == GlobalClass.GETInstance.MemberId.ToString("D5"))
                                {
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.csvFlagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.MemberId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }

                        }
                        else
                        {
                            if ((csvfileName != null) && csvfileName.Any())
                            {
                                var a = csvfileName.Length > 1 && csvfileName[1] == GlobalClass.GETInstance.MemberId.ToString("D5");
                                var b = csvfileName.Length > 2 && csvfileName[2] == GlobalClass.GETInstance.TraderId.ToString("D5");

                                if (a && b)
                                {
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.csvFlagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.MemberId + " and " + GlobalClass.GETInstance.TraderId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                            else
                            {
                                return;
                            }

                        }

                    }

                }
                else
                {
                    var fileName = BrowseTextbox.Split('_');
                    if (GlobalClass.GETInstance.IsInstTerminal)
                    {
                        if (GlobalClass.GETInstance.Role == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString())
                        {
                            if ((fileName != null) && fileName.Any())
                            {
                                if (fileName.Length > 1 && fileName[1] == GlobalClass.GETInstance.InstId.ToString("D5"))
                                {
                                    // Same checks as the CSV branch, but Readlogfiles receives
                                    // flagNumber.
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.flagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.InstId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }

                        }
                        else
                        {
                            if ((fileName != null) && fileName.Any())
                            {
                                var a = fileName.Length > 1 && fileName[1] == GlobalClass.GETInstance.InstId.ToString("D5");
                                var b = fileName.Length > 2 && fileName[2] == GlobalClass.GETInstance.DealerId.ToString("D5");

                                if (a && b)
                                {
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.flagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.InstId + " and " + GlobalClass.GETInstance.DealerId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                            else
                            {
                                return;
                            }

                        }
                    }
                    else
                    {
                        if (GlobalClass.GETInstance.Role == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString())
                        {
                            if ((fileName != null) && fileName.Any())
                            {
                                if (fileName.Length > 1 && fileName[1] == GlobalClass.GETInstance.MemberId.ToString("D5"))
                                {
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.flagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.MemberId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }

                        }
                        else
                        {
                            if ((fileName != null) && fileName.Any())
                            {
                                var a = fileName.Length > 1 && fileName[1] == GlobalClass.GETInstance.MemberId.ToString("D5");
                                var b = fileName.Length > 2 && fileName[2] == GlobalClass.GETInstance.TraderId.ToString("D5");

                                if (a && b)
                                {
                                    MainWindowVM.Readlogfiles(PathName, MainWindowVM.flagNumber);

                                }
                                else
                                {
                                    MessageBox.Show("Please Choose the Proper File for ID: " + GlobalClass.GETInstance.MemberId + " and " + GlobalClass.GETInstance.TraderId + ".", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                            else
                            {
                                return;
                            }

                        }

                    }

                }
                // Reached after Readlogfiles returns. Clearing the box means another load needs a
                // new browse, although PathName still holds the old path.
                BrowseTextbox = string.Empty;
            }
            else
            {
                MessageBox.Show("Please Choose an File to process!");
            }
        }
        /// <summary>
        /// Finds the first open ViewTransaction window, stores its position, then enables, focuses
        /// and activates its owner. It then removes the window from the window dictionary and hides
        /// it; Hide keeps the window object, so it can be shown again.
        /// </summary>
        private void CloseWindow()
        {
            var window = Application.Current.Windows.OfType<ViewTransaction>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(window);
            if (window.Owner != null)
            {
                window.Owner.IsEnabled = true;
                window.Owner.Focus();
                window.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(window?.Name);
            window?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        private static ViewTransactionVM _instance;
        private string _browseTextbox;
        private RelayCommand _btnLoadFile;
        private RelayCommand _btnConvertFile;
        private RelayCommand _myLocationChanged;
        private RelayCommand _closeWindowOnEscCommand;
        /// <summary>
        /// Defaults to CSV until the constructor reads the settings.
        /// </summary>
        private bool _isCSVFileFormat = true;
    }
}
