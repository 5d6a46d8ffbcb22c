/*
 * Loads saved window records from the Workspace table of the MarketWatch database into a static
 * collection that is shared through a lazily created singleton. Because the constructor runs the
 * load, the first GetInstance call triggers it. The view model also exposes a command that saves
 * the trader's TWS profile INI and then shows the Workspace window. That command only acts for a
 * logged-in user, and it only opens the window for the Trader role.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel
{
    public class WorkspaceVM : BaseViewModel
    {
        /// <summary>
        /// Shared across all instances; the setter raises a static property-changed notification so
        /// that bindings to the static property refresh.
        /// </summary>
        static ObservableCollection<WorkspaceModel> _lstDisplayColumns;
        static WorkspaceVM GetWorkspaceVM;
        List<string> workspace;
        string selectedWorkspace;
        RelayCommand _SaveWorkspace;

        public static ObservableCollection<WorkspaceModel> lstDisplayColumns
        {
            get
            {
                return _lstDisplayColumns;
            }
            set
            {
                _lstDisplayColumns = value;
                NotifyStaticPropertyChanged("lstDisplayColumns");
            }
        }

        /// <summary>
        /// Creates the instance on first access, which runs the database load in the constructor;
        /// later calls return the same object.
        /// </summary>
        public static WorkspaceVM GetInstance
        {
            get
            {
                if (GetWorkspaceVM == null)
                {
                    GetWorkspaceVM = new WorkspaceVM();
                }

                return GetWorkspaceVM;
            }
        }

        public List<string> Workspace
        {
            get { return workspace; }
            set
            {
                workspace = value;
                NotifyPropertyChanged("Workspace");
            }
        }
        public string SelectedWorkspace
        {
            get { return selectedWorkspace; }
            set
            {
                selectedWorkspace = value;
                NotifyPropertyChanged("SelectedWorkspace");
            }
        }

        public RelayCommand SaveWorkspace
        {
            // Created once on first read; the command parameter is ignored and HotKeyEvent always
            // receives null.
            get { return _SaveWorkspace = _SaveWorkspace ?? new RelayCommand(param => this.HotKeyEvent(null)); }
        }

        public WorkspaceVM()
        {
            SaveWorkspaceAndClose();
        }

        /// <summary>
        /// Opens the MarketWatch connection, reads the window name, open flag and additional data
        /// of each Workspace row, and appends the rows to lstDisplayColumns, which must already be
        /// set.
        /// </summary>
        void SaveWorkspaceAndClose()
        {
            DataAccessLayer dataAccessLayer = new DataAccessLayer();
            try
            {
                dataAccessLayer.OpenConnection((int)ConnectionString.MarketWatch);
                string query = "SELECT " + Constants.windowName + " , " + Constants.isOpen + " , " + Constants.additionalData + " FROM Workspace";

                SQLiteDataReader sqLiteDataReader = dataAccessLayer.ExecuteDataReader((int)ConnectionString.MarketWatch, query, CommandType.Text, null);
                List<WorkspaceModel> lstReadDisplayColumns = new List<WorkspaceModel>();
                while (sqLiteDataReader.Read())
                {
                    WorkspaceModel objDisplay = new WorkspaceModel();
                    // A null or blank column leaves the model's default value in place instead of
                    // overwriting it.
                    string windowName = sqLiteDataReader[Constants.windowName]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(windowName))
                        objDisplay.WindowName = windowName;

                    string isOpen = sqLiteDataReader[Constants.isOpen]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(isOpen))
                        objDisplay.IsOpen = Convert.ToInt32(isOpen);

                    string additionalData = sqLiteDataReader[Constants.additionalData]?.ToString().Trim();
                    if (!string.IsNullOrEmpty(additionalData))
                        objDisplay.AdditionalData = additionalData; 


                    lstReadDisplayColumns.Add(objDisplay);
                }

                // Rows are buffered and appended only after the reader finishes, so a failure
                // during the read adds nothing. The list is not cleared first, so each new
                // instance appends the table's rows again.
                foreach (WorkspaceModel item in lstReadDisplayColumns)
                {
                    lstDisplayColumns.Add(item);
                }
            }
            catch (Exception)
            {
                // The error is dropped without logging; the finally block still closes the
                // connection.
                return;
            }
            finally
            {
                dataAccessLayer.CloseConnection((int)ConnectionString.MarketWatch);
            }

        }

        /// <summary>
        /// Walks the open windows from last to first and skips the excluded window types, which are
        /// matched by ToString. The first visible window that is maximized or normal is hidden, or
        /// closed if it is the quantity analysis window. The next such window then gets focus and
        /// the walk stops. For example, with qualifying windows A, B and C in that order, C is
        /// hidden and B is focused.
        /// </summary>
        private void CloseWindow()
        {
            var close = false;
            WindowCollection wc = new WindowCollection();
            wc = Application.Current.Windows;

            int count = wc.Count;
            for (int i = count - 1; i >= 0; i--)
            {
                Window currentWindow = wc[i];

                string[] stringArray = new string[] { Constants.ProfileUI, Constants.Orders, Constants.WindowSequencing, Constants.RowSequencingWindow, Constants.RowReOrder };

                if (!(stringArray.Any(x => x == currentWindow.ToString())))
                {
                    if (currentWindow.Visibility == Visibility.Visible)
                    {
                        if ((currentWindow.WindowState == WindowState.Maximized || currentWindow.WindowState == WindowState.Normal))
                        {
                            if (!close)
                            {
                                if (currentWindow.ToString() == Constants.QuantityAnalysis)
                                {
                                    currentWindow.Close();
                                }
                                else
                                {
                                    currentWindow.Hide();
                                }
                                close = true;
                            }
                            else
                            {
                                currentWindow.Focus();
                                return;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The hotKey argument is never read.
        /// </summary>
        private void HotKeyEvent(HotKey hotKey)
        {
            if (CommonData.GETInstance.IsLoggedIN)
            {
                try
                {
                    string traderTWSFile = string.Empty;
                    // For example, member id ABC and trader id 42 give
                    // \\ABC\TWSTraderProfiles\00042.ini, with the trader id left-padded with zeros
                    // to five digits.
                    string traderFilepath = string.Format(@"\\{0}\TWSTraderProfiles\{1}.ini", CommonData.GETInstance.MemberId, Convert.ToString(CommonData.GETInstance.TraderId).PadLeft(5, '0'));
                    if (!(string.IsNullOrEmpty(traderFilepath)) && traderFilepath != Constants.windowNameNULL)
                    {
                        // The profile path is the configuration file path under the current
                        // directory, with its ConfigData part replaced by the session's file name.
                        // The profile is saved before any window is shown.
                        DirectoryInfo info = new DirectoryInfo(Path.GetFullPath(Path.Combine(UtilityApplicationDetails.GetInstance.CurrentDirectory, Constants.ConfigurationFile)));
                        traderTWSFile = info.ToString().Replace(Constants.ConfigData, CommonData.GETInstance.FileName);
                        ReadConfigurations.SaveConfigurationTWSProfileINI(traderTWSFile);
                    }

                    if (CommonData.GETInstance.Role == Enumerations.Role.Trader.ToString())
                    {
                        // An existing Workspace window is reused so that only one is shown.
                        // Otherwise a new one is created and owned by the main window, which keeps
                        // it above that window.
                        Workspace currentForm = Application.Current.Windows.OfType<Workspace>().FirstOrDefault();

                        if (currentForm != null)
                        {
                            currentForm.Activate();
                            currentForm.Show();
                        }
                        else
                        {
                            Workspace objWorkspace = new Workspace();
                            objWorkspace.Activate();
                            objWorkspace.Owner = Application.Current.MainWindow;
                            objWorkspace.Activate();
                            objWorkspace.Show();
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any failure while saving or showing is logged under the OpenWindow context
                    // and does not propagate out of the command.
                    ExceptionUtility.LogError(ex, (int)ApplicationType.Common, Constants.OpenWindow);
                }
                finally
                {
                }
            }
        }
    }
}
