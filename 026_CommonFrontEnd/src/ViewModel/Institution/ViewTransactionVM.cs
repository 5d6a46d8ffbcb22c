/*
 * Lets the user pick a transaction log file and convert it to comma- or pipe-separated output
 * through MainWindowVM.Readlogfiles. The chosen format lives in IsCSVFileFormat. It is read from
 * the INSTCSVCHECK and INSTPIPECHECK settings at construction and written back by SaveFileCheck on
 * every change. The load command stores the full path in fileName and shows the lowercase base
 * name in BrowseTextbox, so loading must come before converting. The convert command splits that
 * name on underscores and converts only when its ID fields match the logged-in user. Escape saves
 * the window position and hides the window.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.View.Institution;
using System;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Forms;

namespace CommonFrontEnd.ViewModel.Institution
{
    class ViewTransactionVM : BaseViewModel
    { 

        #region--DECLARATION--

        /// <summary>
        /// Created lazily by GETInstance. The constructor reads MainWindowVM.parser, so that parser
        /// has to exist before the first access.
        /// </summary>
        private static ViewTransactionVM mobjInstance;
        /// <summary>
        /// Full path of the last accepted .log file. Conversion clears only BrowseTextbox, so this
        /// path is kept afterwards.
        /// </summary>
        public string fileName = string.Empty;
        /// <summary>
        /// Static folder of the last file picked in the dialog. It is set even when the file is
        /// then rejected for its extension.
        /// </summary>
        public static string previousPath = string.Empty;


        private string _BrowseTextbox;
        /// <summary>
        /// Defaults to CSV and stays true when neither setting is true.
        /// </summary>
        private bool _isCSVFileFormat = true;
        private RelayCommand _BtnLoadFile;
        private RelayCommand _BtnConvertFile;
        private RelayCommand _myLocationChanged;
        private RelayCommand _closeWindowOnEscCommand;


        #endregion

        #region--Properties--

        public static ViewTransactionVM GETInstance
        {
            get
            {
                if (mobjInstance == null)
                {
                    mobjInstance = new ViewTransactionVM();
                }
                return mobjInstance;
            }
        }
        public string BrowseTextbox
        {
            get { return _BrowseTextbox; }
            set { _BrowseTextbox = value; NotifyPropertyChanged("BrowseTextbox"); }
        }


        public bool IsCSVFileFormat
        {
            get
            {
                return _isCSVFileFormat;
            }
            set
            {
                _isCSVFileFormat = value;
                NotifyPropertyChanged("IsCSVFileFormat");
                // Every assignment, including the ones in the constructor, rewrites both settings
                // to the ini file.
                SaveFileCheck();
            }
        }

        #endregion

        #region COMMANDS

        /// <summary>
        /// Opens the directory to browse the log files.
        /// </summary>
        public RelayCommand BtnLoadFile
        {
            get
            {
                return _BtnLoadFile ?? (_BtnLoadFile = new RelayCommand(e1 => OnClickOfLoadButton()));
            }
        }

        /// <summary>
        /// To convert the log file depending on the file format selected as Pipe/CSV.
        /// </summary>
        public RelayCommand BtnConvertFile
        {
            get
            {
                return _BtnConvertFile ?? (_BtnConvertFile = new RelayCommand(e1 => OnClickOfConvertButton()));
            }
        }

        public RelayCommand myLocationChanged
        {
            get
            {
                // Passes the command parameter unchanged to SetWindowsLocation.
                return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(e => CommonFunctions.SetWindowsLocation(e)));
            }
        }

        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return _closeWindowOnEscCommand ?? (_closeWindowOnEscCommand = new RelayCommand(e => CloseWindowOnEsc()));
            }
        }

        #endregion

        #region--CONSTRUCTOR--

        public ViewTransactionVM()
        {
            // A missing key falls back to the literal default. A stored value that is not a
            // Boolean string makes Convert.ToBoolean throw FormatException out of the constructor.
            bool csvFileType = Convert.ToBoolean(MainWindowVM.parser.GetSetting("Login Settings", "INSTCSVCHECK") == null ?
       "True" : MainWindowVM.parser.GetSetting("Login Settings", "INSTCSVCHECK"));

            bool pipeFileType = Convert.ToBoolean(MainWindowVM.parser.GetSetting("Login Settings", "INSTPIPECHECK") == null ?
            "false" : MainWindowVM.parser.GetSetting("Login Settings", "INSTPIPECHECK"));

            // CSV wins when both keys are true. When both are false neither branch runs, the field
            // keeps its initial true, and nothing is written back.
            if (csvFileType)
            {
                IsCSVFileFormat = true;
            }
            else if (pipeFileType)
            {
                IsCSVFileFormat = false;
            }
        }

        #endregion

        #region Private Methods


        /// <summary>
        /// Save File Check.
        /// </summary>
        public void SaveFileCheck()
        {
            try
            {
                // The two keys are always written as opposites, each followed by a save, so the
                // file holds a matching pair after the second save.
                if (IsCSVFileFormat)
                {
                    MainWindowVM.parser.AddSetting("Login Settings", "INSTCSVCHECK", "true");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());

                    MainWindowVM.parser.AddSetting("Login Settings", "INSTPIPECHECK", "false");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                }
                else
                {
                    MainWindowVM.parser.AddSetting("Login Settings", "INSTCSVCHECK", "false");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());

                    MainWindowVM.parser.AddSetting("Login Settings", "INSTPIPECHECK", "true");
                    MainWindowVM.parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                }
            }
            catch (Exception ex)
            {
                // A settings failure is only logged, and the in-memory format has already changed.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// To open the directory for browsing the transaction file.
        /// </summary>
        private void OnClickOfLoadButton()
        {
            // The dialog opens in LogFiles/INSTLogging under the process's current directory,
            // which depends on how the application was started.
            DirectoryInfo dir = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, @"LogFiles/INSTLogging/")));
            OpenFileDialog openFileDialog1 = new OpenFileDialog();
            string mpath = dir.ToString();
            openFileDialog1.InitialDirectory = dir.ToString();
            openFileDialog1.Title = "Browse INST log Files";
            openFileDialog1.DefaultExt = "log";
            // FilterIndex 1 shows the *.log filter first. The All files choice still lets other
            // files be picked, and the extension check below rejects them.
            openFileDialog1.FilterIndex = 1;
            openFileDialog1.CheckFileExists = true;
            openFileDialog1.Filter = "LoG files (*.log)|*.log|All files (*.*)|*.*";
            if (openFileDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // fileName is stored after the extension check, so a rejected file leaves the
                // name in BrowseTextbox and the path that Convert reads as they were.
                previousPath = Path.GetDirectoryName(openFileDialog1.FileName);
                string s = Path.GetExtension(openFileDialog1.FileName);
                // ToUpper makes the comparison case-insensitive, so "A.LOG" and "a.log" both pass.
                if (!s.ToUpper().Equals(".LOG"))
                {
                    System.Windows.MessageBox.Show("Upload log File format", "Invalid File", MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
                fileName = openFileDialog1.FileName;
                string f = Path.GetFileNameWithoutExtension(fileName);
                // Lowercasing leaves digit fields unchanged, so the ID comparisons during
                // conversion are unaffected.
                BrowseTextbox = f.ToLower();
            }

        }

        /// <summary>
        /// Converts the log file into CSV File.
        /// </summary>
        private void OnClickOfConvertButton()
        {
            // The CSV and pipe branches below run the same checks and differ only in the delimiter
            // passed to Readlogfiles: "," or "|".
            if (!string.IsNullOrEmpty(BrowseTextbox))
            {
                /*If CSV Checkbox is checked*/
                if (IsCSVFileFormat)
                {
                    // In the comparisons below, field 1 of the split name holds the institution or
                    // member ID and field 2 the dealer or trader ID. Example: for InstId 42 and
                    // DealerId 7, a name such as x_00042_007 matches, because D5 gives 00042 and
                    // D3 gives 007.
                    string[] data = BrowseTextbox.Split('_');
                    /* If Institution terminal */
                    if (UtilityLoginDetails.GETInstance.IsInstTerminal)
                    {
                        // Institution terminals compare InstId and DealerId. Admin roles check
                        // only field 1, so an admin can convert any file carrying their ID
                        // whatever its field 2.
                        if (UtilityLoginDetails.GETInstance.Role == Role.InstAdmin.ToString())
                        {
                            // An admin file name with no underscore gets neither a conversion nor
                            // a message, and BrowseTextbox is then cleared at the end.
                            if (data != null && data.Length > 1)
                            {
                                bool allow = data[1] == UtilityLoginDetails.GETInstance.InstId.ToString("D5") ? true : false;

                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, ",");
                                }

                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.InstId + "]. " +
                                        "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                                    // Returning here keeps the name in BrowseTextbox and skips the
                                    // clearing at the end.
                                    return;
                                }
                            }
                        }
                        else
                        {
                            // Non-admin users need both fields to match. A name with fewer than
                            // three fields returns with no message and keeps BrowseTextbox.
                            if (data != null && data.Length > 2)
                            {
                                bool allowedInst = data[1] == UtilityLoginDetails.GETInstance.InstId.ToString("D5") ? true : false;
                                bool allowedDealer = data[2] == UtilityLoginDetails.GETInstance.DealerId.ToString("D3") ? true : false;
                                bool allow = allowedInst && allowedDealer;
                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, ",");
                                }

                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "]. " +
                                        "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                            else
                            {
                                return;
                            }
                        }
                    }

                    /*If not institution terminal*/
                    else
                    {
                        // Same rules as the institution branch, with MemberId in place of InstId
                        // and TraderId in place of DealerId.
                        if (UtilityLoginDetails.GETInstance.Role == Role.Admin.ToString())
                        {
                            if (data != null && data.Length > 1)
                            {
                                bool allow = data[1] == UtilityLoginDetails.GETInstance.MemberId.ToString("D5") ? true : false;

                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, ",");
                                }


                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.MemberId + "]. " +
                                    "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                        }
                        else
                        {
                            if (data != null && data.Length > 2)
                            {
                                bool allowedMember = data[1] == UtilityLoginDetails.GETInstance.MemberId.ToString("D5") ? true : false;
                                bool allowedTrader = data[2] == UtilityLoginDetails.GETInstance.TraderId.ToString("D3") ? true : false;
                                bool allow = allowedMember && allowedTrader;
                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, ",");
                                }

                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "]. " +
                                        "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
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

                /*If Pipe File checkbox is checked*/
                else
                {
                    // Pipe output runs the same role and ID checks as the CSV branch and passes
                    // "|" to Readlogfiles.
                    string[] data = BrowseTextbox.Split('_');
                    /* If Institution terminal */
                    if (UtilityLoginDetails.GETInstance.IsInstTerminal)
                    {
                        if (UtilityLoginDetails.GETInstance.Role == Role.InstAdmin.ToString())
                        {
                            if (data != null && data.Length > 1)
                            {
                                bool allow = data[1] == UtilityLoginDetails.GETInstance.InstId.ToString("D5") ? true : false;

                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, "|");
                                }


                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.InstId + "]. " +
                                        "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                        }
                        else
                        {
                            if (data != null && data.Length > 2)
                            {
                                bool allowedInst = data[1] == UtilityLoginDetails.GETInstance.InstId.ToString("D5") ? true : false;
                                bool allowedDealer = data[2] == UtilityLoginDetails.GETInstance.DealerId.ToString("D3") ? true : false;
                                bool allow = allowedInst && allowedDealer;
                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, "|");
                                }

                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.InstId + "/" + UtilityLoginDetails.GETInstance.DealerId + "]. " +
                                        "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                            else
                            {
                                return;
                            }
                        }
                    }
                    /*If not institution terminal*/
                    else
                    {
                        if (UtilityLoginDetails.GETInstance.Role == Role.Admin.ToString())
                        {
                            if (data != null && data.Length > 1)
                            {
                                bool allow = data[1] == UtilityLoginDetails.GETInstance.MemberId.ToString("D5") ? true : false;

                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, "|");
                                }


                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.MemberId + "]. " +
                                       "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
                                    return;
                                }
                            }
                        }
                        else
                        {
                            if (data != null && data.Length > 2)
                            {
                                bool allowedMember = data[1] == UtilityLoginDetails.GETInstance.MemberId.ToString("D5") ? true : false;
                                bool allowedTrader = data[2] == UtilityLoginDetails.GETInstance.TraderId.ToString("D3") ? true : false;
                                bool allow = allowedMember && allowedTrader;
                                if (allow)
                                {
                                    MainWindowVM.Readlogfiles(fileName, "|");
                                }

                                else
                                {
                                    System.Windows.MessageBox.Show("User can convert own file [" + UtilityLoginDetails.GETInstance.MemberId + "/" + UtilityLoginDetails.GETInstance.TraderId + "]. " +
                                        "Please select the proper file.", "Error", MessageBoxButton.OK, MessageBoxImage.Error);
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

                // Reached after a conversion, or after an admin name with too few fields. fileName
                // keeps its path either way.
                BrowseTextbox = string.Empty;
            }

            else
            { System.Windows.MessageBox.Show("Please select a file"); }
        }

        private void CloseWindowOnEsc()
        {
            // The window is looked up on each Escape rather than kept in a field.
            ViewTransaction WWindow = System.Windows.Application.Current.Windows.OfType<ViewTransaction>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(WWindow);
            if (WWindow.Owner != null)
            {
                WWindow.Owner.IsEnabled = true;
                WWindow.Owner.Focus();
                WWindow.Owner.Activate();
            }
            // The window is removed from the registry and hidden, not closed, so the instance
            // stays in Application.Current.Windows.
            CommonFunctions.RemoveFromWindowsDict(WWindow?.Name);
            WWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        #endregion

    }

}
