using CommonFrontEnd.Controls;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// View model to show Batch file errors on Institution Parent Split View
    /// </summary>
    public class ParentBatchLoadFileErrorsVM
    {
        #region Variables Declaration
        /// <summary>
        /// Static, so it holds whichever errors window was found last; the constructor and
        /// CloseWindow both re-query the application's open windows to refresh it.
        /// </summary>
        public static ParentBatchLoadFileErrors ParentBatchLoadFile = null;
        private RelayCommand _closeWindowsOnEscape;
        private ObservableCollection<string> _datagridItemsSource;
        private RelayCommand _buttonOkayCommand;
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Call this method on change any property inside ParentBatchLoadFileErrorsVM class
        /// </summary>
        /// <param name="propertyName">Name of the property to identify properties on which change occurred</param>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            PropertyChangedEventHandler handler = this.PropertyChanged;

            // The copied handler is tested for null, but the event field itself is raised, so the
            // null check does not cover a handler removed between the two lines.
            if (handler != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                this.PropertyChanged(this, e);
            }
        }

        /// <summary>
        /// Starts with an empty delegate, so the event is never null and the null-conditional below
        /// never skips the raise.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        private static void NotifyStaticPropertyChanged(string propertyName)
        {
            ParentBatchLoadFileErrorsVM.StaticPropertyChanged?.Invoke(null, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Total files in Erroneous collection, inside workbench.
        /// </summary>
        private static int _totalCount = 0;

        public static int TotalCount
        {
            get { return _totalCount; }
            set { _totalCount = value; NotifyStaticPropertyChanged(nameof(TotalCount)); }
        }

        /// <summary>
        /// Error count of records inside erroneus collection / BCUploadworkbench
        /// </summary>
        private static int _errorcount = 0;

        public static int Errorcount
        {
            get { return _errorcount; }
            set { _errorcount = value; NotifyStaticPropertyChanged(nameof(Errorcount)); }
        }
        #endregion

        #region Properties/Collections
        /// <summary>
        /// RelayCommand is used to implement generic ICommands and bind the logic to instance of the class.
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // Created on first read and reused, so every binding shares one command instance.
                return _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new RelayCommand(param => CloseWindow(param)));
            }

        }

        /// <summary>
        /// Collection of all errors logged in Erroneous Collection in BatchUploadWorkbench
        /// </summary>
        public ObservableCollection<string> ErrorneousCollection
        {
            get
            {
                return _datagridItemsSource;
            }

            set
            {
                _datagridItemsSource = value;
            }

        }
        /// <summary>
        /// RelayCommand is used to implement generic ICommands and bind the logic to instance of the class.
        /// </summary>
        public RelayCommand BtnOkay
        {
            get
            {
                return _buttonOkayCommand ?? (_buttonOkayCommand = new RelayCommand(toClose => CloseCommand(toClose)));
            }

        }
        #endregion

        #region Constructor
        /// <summary>
        ///  Construction of ParentBatchLoadFileErrorsVM.
        /// </summary>
        public ParentBatchLoadFileErrorsVM()
        {
            // Runs before DisplayData, so the field is set even if loading the errors throws.
            ParentBatchLoadFile = System.Windows.Application.Current.Windows.OfType<ParentBatchLoadFileErrors>().FirstOrDefault();
            DisplayData();
        }
        #endregion

        #region Methods
        /// <summary>
        /// Closes the errors window passed as command parameter
        /// </summary>
        private void CloseCommand(object toClose)
        {
            ParentBatchLoadFileErrors ParentErrorsWindow = toClose as ParentBatchLoadFileErrors;
            if (ParentErrorsWindow != null)
                ParentErrorsWindow.Close();
        }
        /// <summary>
        /// CommandParameter which will close the window,when esc button is clicked.
        /// </summary>
        private void CloseWindow(object param)
        {
            // Re-queried because the static field may point at a window closed earlier; the Owner
            // access below throws if no errors window is open.
            ParentBatchLoadFile = System.Windows.Application.Current.Windows.OfType<ParentBatchLoadFileErrors>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(ParentBatchLoadFile);

            // The owner is re-enabled before this window closes, so focus can move back to it
            // rather than to another application.
            if (ParentBatchLoadFile.Owner != null)
            {
                ParentBatchLoadFile.Owner.IsEnabled = true;
                ParentBatchLoadFile.Owner.Focus();
                ParentBatchLoadFile.Owner.Activate();
            }

            // The name is read before Close so the entry leaves the window dictionary even though
            // the window is being closed.
            CommonFunctions.RemoveFromWindowsDict(ParentBatchLoadFile?.Name);
            ParentBatchLoadFile?.Close();
            MainWindowVM.FocusOnMainWindow();
        }

        // To Display All the data in BatchUpload Workbench ErroeneousCollection.
        public void DisplayData()
        {
            // A new collection is built on every call; the property raises no change notice, so
            // bindings read before this point keep the old one.
            ErrorneousCollection = new ObservableCollection<string>();
            StreamWriter dataToSend = null;
            string _institutionSplitParentFileName = string.Empty;
            try
            {
                string _filePath = Processor.INST.INSTAuthenticationProcessor.iNSTFilesettingsModel.OutputFilePath;
                _institutionSplitParentFileName = InstitutionParentSplitInstructionViewModel.GetInstance.ParentBatchFileName;
                // The batch file name is embedded, so each parent batch gets its own error file,
                // for example "FoundErrorsOnSplitFile" + "B1" + ".txt" gives
                // FoundErrorsOnSplitFileB1.txt.
                string _fileName = "FoundErrorsOnSplitFile" + _institutionSplitParentFileName + ".txt";
                string path = Path.Combine(_filePath, _fileName);
                if (!Directory.Exists(_filePath))
                {
                    Directory.CreateDirectory(_filePath);
                }
                // An existing file is never overwritten or appended to; the writer stays null, and
                // the errors are only shown on screen.
                if (!File.Exists(path))
                {
                    dataToSend = File.CreateText(path);
                }
                foreach (string newColumn in ViewModel.Institution.ParentBatchVM.ErrorCollection)
                {
                    ErrorneousCollection.Add(newColumn);
                    if (dataToSend != null)
                    {
                        // Each error consumes the front ID and removes it from the shared list, so
                        // IDs pair with errors in order. For example, with IDs [A, B] and errors
                        // [e1, e2, e3], the file gets "A - e1" and "B - e2", and e3 is not
                        // written.
                        if (ViewModel.Institution.ParentBatchVM.GlobaleUserInstID.Count > 0)
                        {
                            // The loop always stops after one pass because of the break; it acts
                            // as a single step on index 0.
                            for (int i = 0; i < ViewModel.Institution.ParentBatchVM.GlobaleUserInstID.Count; i++)
                            {
                                dataToSend.WriteLine(ViewModel.Institution.ParentBatchVM.GlobaleUserInstID[i] + " - " + newColumn);
                                ViewModel.Institution.ParentBatchVM.GlobaleUserInstID.RemoveAt(0);
                                break;
                            }
                        }
                    }
                }
                // Only closed on the success path; if an exception is thrown the writer is left
                // open until it is collected.
                if (dataToSend != null)
                {
                    dataToSend.Flush();
                    dataToSend.Close();
                }
            }

            catch (Exception ex)
            {
                // Errors are logged and swallowed, so the window still opens with whatever errors
                // were added before the failure.
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }
        #endregion
    }
}
