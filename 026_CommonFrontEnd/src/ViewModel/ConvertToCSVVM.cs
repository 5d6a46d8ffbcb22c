/*
 * Lets the user pick a folder, lists its files whose extension matches b.wn.ext_spr(), and
 * converts the checked ones into CSV files. GetFile refills the static ExtStorage with one
 * ConvertToCSVModel per matching file. It also subscribes to each item's PropertyChanged, so
 * WindowInteraction keeps SelectAllChecks in step with the items, while SelectAllCheckBoxes pushes
 * the header state down to every item. ConvertInCssV reads each selected file line by line and
 * keeps the lines that map to a nonzero scrip code. It writes them into directoryToSaveFiles, asks
 * before overwriting, reports counts and then raises the static OnSave event. Escape and close
 * hide the window and set SocketData.IsSPRVisible to false.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.View;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Forms;
using Application = System.Windows.Application;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SocketData = MarketWatch.Shared.SessionData;
    class ConvertToCSVVM : BaseViewModel
    {
        #region Singleton
        static ConvertToCSVVM _instance;
        public static ConvertToCSVVM GetInstance
        {
            get
            {
                if (_instance == null)
                {
                    _instance = new ConvertToCSVVM();
                }
                return _instance;
            }
        }
        #endregion

        #region Observable Collection

        /// <summary>
        /// Static and shared by every instance. GetFile clears it and adds one item per matching
        /// file, and it is the only source of rows for the conversion.
        /// </summary>
        private static ObservableCollection<ConvertToCSVModel> _ExtStorage = new ObservableCollection<ConvertToCSVModel>();

        public static ObservableCollection<ConvertToCSVModel> ExtStorage
        {
            get { return _ExtStorage; }
            set { _ExtStorage = value; }
        }

        #endregion

        #region Observable Collection

        private static ObservableCollection<ConvertToCSV> _lstDisplayColumns;

        public static ObservableCollection<ConvertToCSV> lstDisplayColumns
        {
            get
            {
                return _lstDisplayColumns;
            }
            set
            {
                _lstDisplayColumns = value;
                NotifyStaticPropertyChanged(b.wn.lstDisplayColumns());
            }
        }

        #endregion
        #region Relay Commands
        private RelayCommand ConvertToCSVFromSPRReference;
        public RelayCommand ConvertToCSVFromSPR
        {
            get
            {
                return ConvertToCSVFromSPRReference ??
                    (ConvertToCSVFromSPRReference = new RelayCommand(p => GetFile(p)));
            }
        }

        private RelayCommand myLocationChangedReference;
        public RelayCommand myLocationChanged
        {
            get
            {
                return myLocationChangedReference ??
                   (myLocationChangedReference = new RelayCommand(p => CommonFunctions.SetWindowsLocation(p)));
            }
        }

        private RelayCommand ConvertInCSVReference;
        public RelayCommand ConvertInCSV
        {
            get
            {
                return ConvertInCSVReference ??
                    (ConvertInCSVReference = new RelayCommand(p => ConvertInCssV(p)));
            }
        }

        private RelayCommand SelectAllReference;
        public RelayCommand SelectAll
        {
            get
            {
                return SelectAllReference ??
                    (SelectAllReference = new RelayCommand(p => SelectAllCheckBoxes(p)));
            }
        }

        private RelayCommand CloseOnEscapeReference;
        public RelayCommand CloseOnEscape
        {
            get
            {
                return CloseOnEscapeReference ??
                    (CloseOnEscapeReference = new RelayCommand(p => OnEscape()));
            }
        }

        private RelayCommand OnCloseWindowReference;
        public RelayCommand OnCloseWindow
        {
            get
            {
                return OnCloseWindowReference ??
                    (OnCloseWindowReference = new RelayCommand(p => OnCloseWindowAction(p)));
            }
        }


        #endregion

        #region Saving File Dialog

        /// <summary>
        /// Resolved against Environment.CurrentDirectory when the singleton is built. Output paths
        /// are made by appending the file name straight to this directory's text, with no separator
        /// added, so that text decides where the files land.
        /// </summary>
        DirectoryInfo directoryToSaveFiles = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.Export_CSV_Files_Create())));
        public delegate void CreateFiles();
        /// <summary>
        /// Static event, raised once at the end of each conversion run that gets past the file
        /// loop. A null check lets it run with no subscribers.
        /// </summary>
        public static event CreateFiles OnSave;

        #endregion

        #region PrivateFileds
        private bool _SelectAllChecks = false;

        #endregion

        #region PublicProperties
        public bool SelectAllChecks
        {
            get { return _SelectAllChecks; }
            set
            {
                _SelectAllChecks = value;
                NotifyPropertyChanged(b.wn.SelectAllChecks());
            }
        }

        private bool _CheckBoxChecked;
        public bool CheckBoxChecked
        {
            get
            {
                return _CheckBoxChecked;
            }
            set
            {
                _CheckBoxChecked = value;
            }
        }

        private string _FileName;
        public string FileName
        {
            get
            {
                return _FileName;
            }
            set
            {
                _FileName = value;
                NotifyPropertyChanged(b.wn.FileName());
            }
        }

        private string _FilePath;
        public string FilePath
        {
            get
            {
                return _FilePath;
            }
            set
            {
                _FilePath = value;
                NotifyPropertyChanged(b.wn.FilePath());
            }
        }

        private static bool _isCreateChecked;
        public static bool isCreateChecked
        {
            get
            {
                return _isCreateChecked;
            }
            set
            {
                _isCreateChecked = value;
                NotifyStaticPropertyChanged(b.wn.isCreateChecked());
            }
        }
        #endregion

        #region CommonActionEventHandlers

        /// <summary>
        /// Copies the header checkbox state onto every listed item. Only items whose value differs
        /// are assigned.
        /// </summary>
        private void SelectAllCheckBoxes(object p)
        {
            var window = Application.Current.Windows.OfType<ConvertToCSV>().FirstOrDefault();
            if (SelectAllChecks)
            {
                foreach (ConvertToCSVModel el in ExtStorage)
                {
                    if (!el.IsSelected)
                    {
                        el.IsSelected = true;
                    }
                }
            }

            if (!SelectAllChecks)
            {
                foreach (ConvertToCSVModel el in ExtStorage)
                {
                    if (el.IsSelected)
                    {
                        el.IsSelected = false;
                    }
                }
            }
        }

        /// <summary>
        /// Before the folder dialog opens, the header and every item are deselected and the folder
        /// message is cleared. If the dialog is cancelled, the old list stays but has nothing
        /// selected.
        /// </summary>
        private void GetFile(object p)
        {
            var window = Application.Current.Windows.OfType<ConvertToCSV>().FirstOrDefault();
            if (SelectAllChecks)
                SelectAllChecks = false;
            foreach (ConvertToCSVModel el in ExtStorage)
            {
                el.IsSelected = false;
            }
            var ExportModelClass = ExtStorage.Where(u => u.IsSelected).FirstOrDefault();
            try
            {
                int filesCount = 0;


                string Check = string.Empty;

                FolderBrowserDialog folderDialog = new FolderBrowserDialog();

                window.FolderPath.Text = string.Empty;

                // A blank selected path is treated the same as a cancel.
                if (folderDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK && !string.IsNullOrWhiteSpace(folderDialog.SelectedPath))
                {
                    // Takes the files directly in the chosen folder only, not those in subfolders.
                    string[] Files = System.IO.Directory.GetFiles(folderDialog.SelectedPath);
                    FilePath = folderDialog.SelectedPath;
                    int filescount = Files.Length;
                    filesCount = 0;
                    // The list is rebuilt from scratch, so earlier items and their handlers drop
                    // out of it.
                    ExtStorage.Clear();

                    for (int i = 0; i < filescount; i++)
                        if (Files[i].Contains('.'))
                        {
                            int LastIndexofdot = Files[i].LastIndexOf('.');
                            int LastIndexofslash = Files[i].LastIndexOf('\\');
                            int Length = Files[i].Length;
                            // The extension runs from the last dot to the end and is upper-cased
                            // before the comparison, so the match ignores case.
                            string Extension = Files[i].Substring(LastIndexofdot, (Length - LastIndexofdot));
                            if (Extension.ToUpper() == b.wn.ext_spr())
                            {
                                // Drops exactly four trailing characters. For "C:\dir\abcd.xyz"
                                // (length 15, last slash at 6) it takes 15 - 11 = 4 characters
                                // from index 7, giving "abcd". This strips the extension only when
                                // the extension is three letters plus the dot.
                                string FileName = Files[i].Substring(LastIndexofslash + 1, (Length - (LastIndexofslash + 5)));
                                ConvertToCSVModel obj = new ConvertToCSVModel();
                                filesCount += 1;
                                obj.FilePath = Files[i];
                                obj.FileName = FileName;
                                obj.CheckBoxChecked = false;
                                ExtStorage.Add(obj);
                            }
                        }

                    // No matching files leaves the list empty and puts a notice in the folder text
                    // box instead.
                    if (filesCount == 0)
                        window.FolderPath.Text = b.wn._no_spr_files_in_the_folder_selected();

                    foreach (ConvertToCSVModel el in ExtStorage)
                    {
                        // Any change to an item reaches WindowInteraction, which recomputes the
                        // header checkbox.
                        el.PropertyChanged += (s, e) => { WindowInteraction(s, e); };
                    }
                }
            }
            catch (IOException iex)
            {
                // Missing or unreadable folder errors are logged and shown as a warning. All other
                // errors are logged and shown as an error below.
                ExceptionUtility.LogError(iex, -1, b.wn.ErrorSource());
                System.Windows.MessageBox.Show(b.wn.Given_file_is_missing__Please_check_the_file_exists_as_it_is_required_for_the_application_to_load(), b.wn.SHOW_FILE_DIALOG_BOX(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning);

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.ErrorSource());
                System.Windows.MessageBox.Show(b.wn.Something_Unusual_has_happened__Please_check_logs_for_more_details(), b.wn.MESSAGE_BOX(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);

            }
        }

        /// <summary>
        /// Counts selected, saved and declined-overwrite files over one pass. Those counts pick the
        /// summary message at the end.
        /// </summary>
        private void ConvertInCssV(object p)
        {
            int SuccesCount = 0;
            int FailedCount = 0;
            int DupCount = 0;
            int SelectedCount = 0;
            var window = Application.Current.Windows.OfType<ConvertToCSV>().FirstOrDefault();
            List<string> ExportData = new List<string>();
            ArrayList readText = new ArrayList();
            StringBuilder finalFileContent = new StringBuilder();

            // An empty list shows the same message as a fully successful run.
            if (ExtStorage != null && ExtStorage.Count > 0)
            {
                try
                {
                    foreach (ConvertToCSVModel el in ExtStorage)
                    {
                        try
                        {
                            // The buffers are shared across iterations, so they are emptied before
                            // each file to keep one file's lines out of the next.
                            ExportData.Clear();
                            readText.Clear();
                            finalFileContent.Clear();
                            if (el.IsSelected)
                            {
                                SelectedCount += 1;
                                // FileShare.Read lets other readers keep the file open. A file
                                // locked for writing throws IOException here, which the catch
                                // below handles.
                                FileStream fileStream = File.Open(el.FilePath, FileMode.Open, FileAccess.Read, FileShare.Read);
                                using (StreamReader reader = new StreamReader(fileStream))
                                {
                                    string s;
                                    while ((s = reader.ReadLine()) != null)
                                    {
                                        readText.Add(s);
                                    }
                                }
                                foreach (string item in readText)
                                {
                                    // Lines whose trimmed text gives code 0 are dropped. A kept
                                    // line "ABC" with code 500 becomes "ABC" + b.wn.Comma() +
                                    // "500". The final Trim removes the trailing newline.
                                    if (CommonFunctions.GetScripCodeFromScripID(item.ToString().Trim()) != 0)
                                    {
                                        finalFileContent.AppendLine(item.ToString().Trim() + b.wn.Comma() + CommonFunctions.GetScripCodeFromScripID(item.ToString().Trim()));
                                    }
                                }

                                string fileToCheckAndSave = Convert.ToString(directoryToSaveFiles) + el.FileName + b.wn.Dot_csv();
                                if (File.Exists(fileToCheckAndSave))
                                {
                                    string yesnomsg = b.wn._() + el.FileName + Environment.NewLine + Environment.NewLine + b.wn.File_ALready_Exist__Do_You_want_to_overwrite_the_file();
                                    // Answering No skips this file and counts it in DupCount. Yes
                                    // overwrites the file and counts it as saved.
                                    if (System.Windows.MessageBox.Show(yesnomsg, b.wn.Create_CSV_File_Dialog(), MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                                    {
                                        DupCount += 1;
                                    }
                                    else
                                    {
                                        File.WriteAllText(directoryToSaveFiles.ToString() + el.FileName + b.wn.Dot_csv(), finalFileContent.ToString().Trim());
                                        SuccesCount += 1;
                                    }

                                }
                                else
                                {
                                    File.WriteAllText(directoryToSaveFiles.ToString() + el.FileName + b.wn.Dot_csv(), finalFileContent.ToString().Trim());
                                    SuccesCount += 1;
                                }
                            }
                        }
                        catch (Exception ax)
                        {
                            // An IOException shows a notice and takes the file out of
                            // SelectedCount. Any other error is dropped silently, and the file
                            // still counts as selected but not saved.
                            if (ax is IOException)
                            {
                                System.Windows.MessageBox.Show(el.FileName + b.wn.file_used_by_another_process(), b.wn.PROCESS_STATUS(), MessageBoxButton.OK, MessageBoxImage.Information);
                                SelectedCount -= 1;
                                continue;
                            }
                        }
                    }
                    // When something was saved or skipped, the unsaved count is Selected - Success
                    // - Dup: 5 selected, 3 saved and 1 skipped reports 1. When nothing was saved
                    // or skipped, the expression reduces to SelectedCount. Two failed files report
                    // 2, and zero selections show the success message.
                    if (SuccesCount > 0 || DupCount > 0)
                    {
                        if (SelectedCount - SuccesCount - DupCount > 0)
                            System.Windows.MessageBox.Show((SelectedCount - SuccesCount - DupCount).ToString() + b.wn._files_where_not_saved(), b.wn.PROCESS_STATUS());
                    }

                    else
                    {
                        if (Math.Abs(SelectedCount + SuccesCount - DupCount) > 0)
                            System.Windows.MessageBox.Show(Math.Abs(SelectedCount + SuccesCount - DupCount).ToString() + b.wn._files_where_not_saved());
                        else
                            System.Windows.MessageBox.Show(b.wn.All_Files_where_selected_where_successfully_created(), b.wn.PROCESS_STATUS(), MessageBoxButton.OK, MessageBoxImage.Information);
                    }
                    if (OnSave != null)
                    {
                        OnSave();
                    }
                    SuccesCount = 0;
                    FailedCount = 0;
                    DupCount = 0;
                }
                catch (Exception ex)
                {
                    // Errors outside the per-file handling are only logged, with no message shown
                    // to the user.
                    ExceptionUtility.LogError(ex, -1, b.wn.ErrorSource());
                }
            }
            else
            {
                System.Windows.MessageBox.Show(b.wn.All_Files_where_selected_where_successfully_created(), b.wn.PROCESS_STATUS(), MessageBoxButton.OK, MessageBoxImage.Information);
            }
        }
        /// <summary>
        /// Only IsSelected changes count. All items selected sets the header to true, and any
        /// unselected item sets it to false. Assigning SelectAllChecks here only raises a
        /// notification and does not run SelectAllCheckBoxes.
        /// </summary>
        private void WindowInteraction(object s, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == b.wn.IsSelected())
            {
                if (ExtStorage.All(a => a.IsSelected))
                {
                    SelectAllChecks = true;
                }
                if (ExtStorage.Any(a => !a.IsSelected))
                {
                    SelectAllChecks = false;
                }
            }
        }
        private void OnEscape()
        {
            var window = Application.Current.Windows.OfType<ConvertToCSV>().FirstOrDefault();
            window.Hide();
            SocketData.IsSPRVisible = false;
        }
        /// <summary>
        /// p is the window passed by the view. A null or non-window argument skips the hide, but
        /// the visibility flag is still cleared.
        /// </summary>
        private void OnCloseWindowAction(object p)
        {
            ConvertToCSV window = p as ConvertToCSV;
            if (window != null)
            {
                window.Hide();
            }
            SocketData.IsSPRVisible = false;
        }
        #endregion
    }
}
