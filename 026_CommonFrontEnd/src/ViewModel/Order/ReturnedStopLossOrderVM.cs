/*
 * Keeps the grid of returned stop-loss orders in step with order traffic and lets the user shape
 * and save its column layout. Rows live in a static collection that is rebuilt from
 * MemoryManager.OrderDictionary at construction, then added, replaced or removed one order at a
 * time as OrderProcessor raises responses; the window caption shows the row count. Column layouts
 * come from SQLite through two data-access connections, numbered 0 and 1. GetOrderStatus(string)
 * hides every column and then shows only the columns the chosen profile lists, in its order and
 * widths. The save command either inserts a new named profile or rewrites an existing one from the
 * grid's current visible columns. Other commands export rows to a text file, open the Best Five
 * screen, open profile settings and hide the window.
 */
using System;
using System.IO;
using System.Linq;
using System.Data;
using static System.Math;
using System.Text;
using System.Windows;
using Microsoft.Win32;
using Finisar.SQLite;
using CommonFrontEnd.View.Order;
using System.Collections.Generic;
using System.Windows.Controls.Primitives;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Profiling;
using CommonFrontEnd.SharedMemories;
using System.Collections.ObjectModel;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using System.Windows.Media;
using System.Windows.Controls;


namespace CommonFrontEnd.ViewModel.Order
{
    public class ReturnedStopLossOrderVM : BaseViewModel
    {

        #region Declaration
        
        /// <summary>
        /// Used with connection number 1 (profile tables and default values); it is static, so
        /// every instance shares it, and GetOrderStatus replaces it on each call.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1;
        /// <summary>
        /// Used with connection number 0, which serves the anonymous column query in GetDataReader.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer;
        /// <summary>
        /// Holds the reader that GetDataReader last produced; GetDataReader returns this same
        /// object, so after a call it and obSQLiteDataReader refer to one reader.
        /// </summary>
        public static Finisar.SQLite.SQLiteDataReader oSQLiteDataReader = null;
        /// <summary>
        /// Reader that GetOrderStatus(string) walks to lay out the columns.
        /// </summary>
        public static Finisar.SQLite.SQLiteDataReader obSQLiteDataReader = null;
        /// <summary>
        /// Cached reference to the open ReturnedStopLossOrder window; several methods look it up
        /// again before use, because it is null when no such window was open at lookup time.
        /// </summary>
        private static ReturnedStopLossOrder WindowRef = null;
        /// <summary>
        /// Scrip code of the last non-null row selected; DataGridDoubleClickCommand falls back to
        /// it when no row is currently selected.
        /// </summary>
        private static long ScripCodeForBF = 0;
        public static string SelectedProfilename;
        /// <summary>
        /// Name of the profile whose layout is currently applied; set by GetOrderStatus(string) and
        /// read by the save command to choose between creating a new profile and updating an
        /// existing one.
        /// </summary>
        public static string ProfileNm = string.Empty;

        /// <summary>
        /// Starting brushes come from the shared colour settings; UpdateForegroundColor reads the
        /// same three values again after a theme change.
        /// </summary>
        private Brush dataGridBgColor = StopLossColorVariable.GetInstance.StopLossBackGround;
        private Brush buyForegroundColor = StopLossColorVariable.GetInstance.BuyStoploss;
        private Brush sellForegroundColor = StopLossColorVariable.GetInstance.SellStoploss;
        private int width;
        private int height = 300;
        /// <summary>
        /// DataGrid index of the most recently selected row, captured in the selectEntireRow
        /// setter.
        /// </summary>
        public int dgIndex = 0;
        /// <summary>
        /// Static hook that other code can invoke to make this view model reapply its column
        /// profile; the constructor adds GetColumnProfile to it.
        /// </summary>
        public static System.Action LoadColumnProfiling;
        /// <summary>
        /// Static, so every instance of this view model and the static LoadGrid(OrderModel) work on
        /// one shared list of rows.
        /// </summary>
        static ObservableCollection<ReturnedStopLossOrderModel> returnedStopLossOrderCollection = new ObservableCollection<ReturnedStopLossOrderModel>();
        private ObservableCollection<string> addSubMenuProfile;

        private string gridLinesVisibility = Constants.ViewModels.GridLinesBoth;
        #endregion

        #region Properties
        public int Width
        {
            get { return width; }
            set
            {
                width = value;
                NotifyPropertyChanged(nameof(Width));
            }
        }

        /// <summary>
        /// Profiling: Background Color of Window
        /// </summary>
        public System.Windows.Media.Brush DataGridBgColor
        {
            get { return dataGridBgColor; }
            set
            {
                dataGridBgColor = value;
                NotifyPropertyChanged(nameof(DataGridBgColor));
            }
        }

        /// <summary>
        /// Profiling: Buy Order Foreground  Color of Window
        /// </summary>
        public System.Windows.Media.Brush BuyForegroundColor
        {
            get { return buyForegroundColor; }
            set
            {
                buyForegroundColor = value;
                NotifyPropertyChanged(nameof(BuyForegroundColor));
            }
        }

        /// <summary>
        /// Profiling: Sell  Foreground Color of Window
        /// </summary>
        public System.Windows.Media.Brush SellForegroundColor
        {
            get { return sellForegroundColor; }
            set
            {
                sellForegroundColor = value;
                NotifyPropertyChanged(nameof(SellForegroundColor));
            }
        }

        public int Height
        {
            get { return height; }
            set
            {
                height = value;
                NotifyPropertyChanged(nameof(Height));
            }
        }

        public ObservableCollection<string> AddSubMenuProfile
        {
            get { return addSubMenuProfile; }
            set { addSubMenuProfile = value; NotifyPropertyChanged(nameof(AddSubMenuProfile)); }
        }

        /// <summary>
        /// Replacing the whole collection raises a static property-changed notification, because a
        /// static property has no instance to notify through.
        /// </summary>
        public static ObservableCollection<CommonFrontEnd.Model.Order.ReturnedStopLossOrderModel> ReturnedStopLossOrderCollection
        {
            get
            {
                return returnedStopLossOrderCollection;
            }
            set
            {
                returnedStopLossOrderCollection = value;
                BaseViewModel.NotifyStaticPropertyChanged(nameof(ReturnedStopLossOrderCollection));
            }
        }

        CommonFrontEnd.Model.Order.ReturnedStopLossOrderModel _selectEntireRow;
        /// <summary>
        /// Bound to the grid's selected item. Selecting a row records its scrip code and grid
        /// index; clearing the selection (null) keeps both old values, so a later double-click can
        /// still open the last scrip.
        /// </summary>
        public CommonFrontEnd.Model.Order.ReturnedStopLossOrderModel selectEntireRow
        {
            get { return _selectEntireRow; }
            set
            {
                _selectEntireRow = value;
                if (value != null)
                {
                    ScripCodeForBF = value.SCode;

                    // Reads the index from the window cached in WindowRef, which the constructor
                    // sets, so this needs that window to be open.
                    dgIndex = WindowRef.dgSL.SelectedIndex;
                }
                NotifyPropertyChanged(nameof(selectEntireRow));
            }

        }

        /// <summary>
        /// Datagrid GridLines Visibility Setting.
        /// </summary>
        public string GridLinesVisibility
        {
            get
            {
                return gridLinesVisibility;
            }
            set
            {
                gridLinesVisibility = value;
                NotifyPropertyChanged(nameof(GridLinesVisibility));
            }
        }

        #region Command Declaration

        /// <summary>
        /// Command to enable or Disable GridLines
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand grdLines;
        public CommonFrontEnd.Common.RelayCommand GridLines_visible
        {
            get
            {
                // Each command is created on first access and then cached, so bindings keep
                // getting the same instance.
                return grdLines ?? (grdLines = new CommonFrontEnd.Common.RelayCommand(param => GridLines_save(param)));
            }
        }
             
        /// <summary>
        /// Command to load the Column Profiling submenu
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand addMenuColProfile;
        public CommonFrontEnd.Common.RelayCommand AddMenuColProfile
        {
            get
            {
                // Rebuilds the profile submenu each time it runs, so profiles saved since the last
                // opening show up.
                return addMenuColProfile ?? (addMenuColProfile = new CommonFrontEnd.Common.RelayCommand(param => AddMenuColProfilingSetting()));
            }
        }




        /// <summary>
        /// Commands to the call Best 5 screen
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _DataGridDoubleClick;
        /// <summary>
        /// Double-clicking a row opens the Best Five screen for that row's scrip.
        /// </summary>
        public CommonFrontEnd.Common.RelayCommand DataGridDoubleClick => _DataGridDoubleClick ?? (_DataGridDoubleClick = new CommonFrontEnd.Common.RelayCommand(param => DataGridDoubleClickCommand(param)));

        /// <summary>
        /// Commands to the close a particular window
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand closeWindowsOnEscape;
        /// <summary>
        /// Escape goes through HideWindowOnEscape, which hides the window rather than closing it.
        /// </summary>
        public CommonFrontEnd.Common.RelayCommand CloseWindowsOnEscape => closeWindowsOnEscape ?? (closeWindowsOnEscape = new CommonFrontEnd.Common.RelayCommand(param => HideWindowOnEscape(param)));

        /// <summary>
        /// Export to Excel functionality
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand exportExcel;
        public CommonFrontEnd.Common.RelayCommand ExportExcel => exportExcel ?? (exportExcel = new CommonFrontEnd.Common.RelayCommand(param => ExportExcelData(param)));

        /// <summary>
        /// Command to Open Profile Settings Window
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand open_Col_Profile;
        public CommonFrontEnd.Common.RelayCommand Open_Col_Profile
        {
            get
            {
                return open_Col_Profile ?? (open_Col_Profile = new CommonFrontEnd.Common.RelayCommand(param => OpenProfileSettingWindow(param)));
            }
        }

        /// <summary>
        /// Saves the col Profiling
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand onClickOfSaveColProfile;
        public CommonFrontEnd.Common.RelayCommand OnClickOfSaveColProfile
        {
            get
            {
                return onClickOfSaveColProfile ?? (onClickOfSaveColProfile = new CommonFrontEnd.Common.RelayCommand(param => OnClickOfSaveColProfileCommand(param)));
            }
        }
       
        /// <summary>
        /// Profile submenu selection
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand onClickOfProfile;
        public CommonFrontEnd.Common.RelayCommand OnClickOfProfile
        {
            get
            {
                return onClickOfProfile ?? (onClickOfProfile = new CommonFrontEnd.Common.RelayCommand(param => OnSubmenuSelection(param)));
            }
        }

        #endregion

        #endregion

        #region Constructor

        /// <summary>
        /// Order of setup: create both data-access objects, subscribe to order responses, fill the
        /// grid from orders already in memory, cache the window, and then apply the column profile.
        /// The profile step reaches the DataGrid through the open window; if none is open, the null
        /// lookup fails inside GetOrderStatus's try block and is only logged. Each new instance
        /// also adds its handlers to the static OrderProcessor, LoadColumnProfiling and theme
        /// events.
        /// </summary>
        public ReturnedStopLossOrderVM()
        {
            oDataAccessLayer = new DataAccessLayer();
            oDataAccessLayer1 = new DataAccessLayer();
            OrderProcessor.OnOrderResponseReceived += OrderResponseReceivedHandler;
            LoadGrid(OrderExecutionStatus.RstopExist.ToString());
            WindowRef = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault();
            GetColumnProfile();
            LoadColumnProfiling += GetColumnProfile;
            MainWindowVM.UpdateThemeValue += UpdateForegroundColor;
            UpdateForegroundColor();
            // Key handling is wired only when the window was found, since the grid belongs to it.
            if (WindowRef != null) CommonFunctions.SubscribeDatagridKeyEvents(WindowRef.dgSL, null, null, null, null, null);
        }

        /// <summary>
        /// Handler for MainWindowVM.UpdateThemeValue. It copies the current stop-loss brushes into
        /// the bound properties so that their change notifications repaint the grid.
        /// </summary>
        private void UpdateForegroundColor()
        {
            DataGridBgColor = StopLossColorVariable.GetInstance.StopLossBackGround;
            BuyForegroundColor = StopLossColorVariable.GetInstance.BuyStoploss;
            SellForegroundColor = StopLossColorVariable.GetInstance.SellStoploss;
        }

        /// <summary>
        /// Applies the user's default profile for this screen if one exists, otherwise the
        /// anonymous profile. For example, an empty string from the lookup leads to
        /// GetOrderStatus(ProfileNameAnon), and GetOrderStatus then falls back to the Def or Anon
        /// layout.
        /// </summary>
        private void GetColumnProfile()
        {
            string GetColumnProfile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Constants.WindowName.RStopExistOrder);
            if (GetColumnProfile.Equals(string.Empty) || string.IsNullOrEmpty(GetColumnProfile)) GetOrderStatus(Constants.ViewModels.ProfileNameAnon);
            else GetOrderStatus(GetColumnProfile);
        }
        #endregion

        #region CommandActions
        /// <summary>
        /// Submenu Selection
        /// </summary>
        /// <param name="sender"></param>
        public void OnSubmenuSelection(object sender)
        {
            // The submenu passes the routed event args as the command parameter; the clicked menu
            // item's header text is the profile name.
            RoutedEventArgs onItemClick = sender as RoutedEventArgs;

            SelectedProfilename = ((HeaderedItemsControl)onItemClick.OriginalSource).Header.ToString();
            // Loads that profile's columns into ColumnProfilingVM.FetchedColumnsFromMemory before
            // the grid layout is applied.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, Constants.WindowName.RStopExistOrder);

            ObservableCollection<ColumnProfilingModel> columnProfile = new System.Collections.ObjectModel.ObservableCollection<ColumnProfilingModel>();
            columnProfile = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> ProfileNames = new List<string>();
            for (int i = 0; i < columnProfile.Count; i++)
            {
                string profileSelected = columnProfile.Select(x => x.ColProfile).FirstOrDefault();
                if (SelectedProfilename == profileSelected)
                {
                    ProfileNames.Add(columnProfile[i].ColumnName);
                }
            }
            // The layout shown on screen comes from this call, which reads the profile from the
            // database.
            GetOrderStatus(SelectedProfilename);
        }

        /// <summary>
        /// Add Column Profiling Column settings on click of Add Menu
        /// </summary>
        private void AddMenuColProfilingSetting()
        {
            // The existing collection is cleared and refilled rather than replaced when one
            // already exists, so a menu bound to it keeps the same instance; it is created once on
            // first use.
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();

            AddSubMenuProfile.Clear();
            // The helper's return value is cast to ObservableCollection<string>; the cast fails if
            // it returns any other type.
            ObservableCollection<string> lstProfileName = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(Constants.WindowName.RStopExistOrder);
            foreach (string profileName in lstProfileName)
            {
                AddSubMenuProfile.Add(profileName);
            }
        }

        /// <summary>
        /// Get Orders
        /// </summary>
        /// <param name="profile">profilename</param>
        private void GetOrderStatus(String profile)
        {
            // Applies a column profile to the grid: choose the profile name, get a reader over its
            // rows, hide every column, and then make visible only the columns the reader names.
            // Visible columns get display positions in reader order and the stored widths. All
            // failures are logged, and every connection is closed in finally only after the read
            // loop has finished.
            try
            {
                oDataAccessLayer1 = new DataAccessLayer();
                // The shared-memory data-access objects open connections 0 and 1 before
                // GetDataReader runs its own open and query.
                MasterSharedMemory.oDataAccessLayer.Connect(0);
                MasterSharedMemory.oDataAccessLayer.OpenConnection(0);

                MasterSharedMemory.oDataAccessLayer1.Connect(1);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);

                DataGrid dataGrid = null;
                // Throws inside the try, and is logged, when no ReturnedStopLossOrder window is
                // open.
                dataGrid = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault().dgSL;

                // Decides the fallback for an empty or anonymous profile name: with a default
                // profile configured for this screen, the Def layout is used, otherwise the Anon
                // layout. A named profile is used as given in either case.
                bool isDefaultProfile = CommonFunctions.CheckForDefaultProfile(Constants.WindowName.RStopExistOrder);
                if (isDefaultProfile)
                {
                    if (profile != Constants.ViewModels.ProfileNameAnon && !string.IsNullOrEmpty(profile))
                    {
                        ProfileNm = profile;
                        obSQLiteDataReader = GetDataReader(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Constants.ViewModels.ProfileNameDef;
                        obSQLiteDataReader = GetDataReader(ProfileNm);
                    }
                }
                else
                {
                    if (profile != Constants.ViewModels.ProfileNameAnon && !string.IsNullOrEmpty(profile))
                    {
                        ProfileNm = profile;
                        obSQLiteDataReader = GetDataReader(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Constants.ViewModels.ProfileNameAnon;
                        obSQLiteDataReader = GetDataReader(ProfileNm);
                    }
                }

                // Every column starts hidden, so columns that the profile does not list stay
                // hidden.
                ObservableCollection<DataGridColumn> dgc = dataGrid.Columns;
                foreach (DataGridColumn dcc in dgc)
                {
                    dcc.Visibility = Visibility.Hidden;
                }

                int index = 0;
                // Each row describes one column. index counts rows, including rows whose column is
                // not found, so display positions follow row order. For example, if the third
                // row's header exists in the grid, that column gets DisplayIndex 2.
                while (obSQLiteDataReader.Read())
                {
                    string screenName = string.Empty;
                    // Width used when the row has no width value.
                    int width = 30;
                    if (ProfileNm == Constants.ViewModels.ProfileNameAnon)
                    {
                        // Anonymous rows take the column label from the screen-name field; profile
                        // rows use the column-name field.
                        screenName = obSQLiteDataReader[Constants.QueryConstants.ReturnedStopLossScreenName]?.ToString().Trim();
                        // Reads from oSQLiteDataReader, which is the same reader object that
                        // GetDataReader returned into obSQLiteDataReader.
                        string isWidth = oSQLiteDataReader[Constants.ViewModels.Width]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(isWidth)) width = Convert.ToInt32(isWidth);
                    }
                    else
                    {
                        screenName = obSQLiteDataReader[Constants.QueryConstants.ReturnedStopLossCoumnName]?.ToString().Trim();
                        string isWidth = obSQLiteDataReader[Constants.ViewModels.Width]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(isWidth)) width = Convert.ToInt32(isWidth);
                    }

                    string colName = string.Empty;

                    try
                    {
                        // Takes the text inside the first parentheses as the header to match. For
                        // example, "Limit Rate (LRate)" gives "LRate". A label without "(" makes
                        // [1] throw IndexOutOfRangeException, and the catch then uses the whole
                        // label.
                        colName = screenName.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception Ex)
                    {
                        colName = screenName;
                    }

                    DataGridColumn newCol = null;
                    try
                    {
                        // Matches on the header text; a header whose ToString throws makes the
                        // loop skip that row without advancing index.
                        newCol = dataGrid.Columns.Where(x => x.Header.ToString() == colName).FirstOrDefault();
                    }
                    catch (Exception)
                    {

                        continue;
                    }

                    // A profile entry with no matching grid column is ignored, but it still uses
                    // up a display position.
                    if (newCol != null)
                    {
                        newCol.Visibility = Visibility.Visible;
                        newCol.DisplayIndex = index;
                        newCol.Width = width;
                    }
                    index++;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // Closes the connections held by this class and by MasterSharedMemory, then clears
                // SQLite's pools, so no connection stays open between layout loads.
                oDataAccessLayer1.CloseConnection(1);
                oDataAccessLayer.CloseConnection(0);

                MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Set the Query to DataGrid
        /// </summary>
        /// <param name="profile">Profile Name</param>
        /// <returns>Reader</returns>
        private static SQLiteDataReader GetDataReader(string profile)
        {
            // Picks the query by profile: an empty or anonymous name uses connection 0 and the
            // active-row query; the Def profile uses connection 1 and the default-values query;
            // any other name uses connection 1 with the name, quotes escaped, placed in the
            // profile query followed by its ORDER BY part. On an exception it logs and returns
            // whatever reader the static field still holds from an earlier call, or null.
            try
            {
                string query = string.Empty;
                if (profile == string.Empty || profile == Constants.ViewModels.ProfileNameAnon)
                {
                    oDataAccessLayer.OpenConnection(0);
                    query = Constants.QueryConstants.SelectActiveRowFrmThBGrid;
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader(0, query, System.Data.CommandType.Text, null);
                }
                else if (profile == Constants.ViewModels.ProfileNameDef)
                {
                    oDataAccessLayer1.OpenConnection(1);
                    query = Constants.QueryConstants.GetDefaultValues;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, query, System.Data.CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection(1);
                    query = Constants.QueryConstants.SelectColProfileFrmTbProfileSettings + EscapeSqlText(profile) + Constants.QueryConstants.OrderBy;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, query, System.Data.CommandType.Text, null);
                }
                return oSQLiteDataReader;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally { }
            return oSQLiteDataReader;
        }

        /// <summary>
        /// Enable or disable the grid lines
        /// </summary>
        /// <param name="parameter"></param>
        private void GridLines_save(object parameter)
        {
            // The helper toggles the grid's lines and writes the new setting back through the ref
            // argument, which then updates the bound property.
            string temp = GridLinesVisibility;
            CommonFunctions.EnableDisableGridLine(WindowRef.dgSL, ref temp);
            GridLinesVisibility = temp;
        }

        /// <summary>
        /// Hides the window instead of closing it, so the same window and view model can be shown
        /// again. The owner is re-enabled and activated first; then the window is removed from the
        /// windows dictionary and focus goes back to the main window. This overload takes object,
        /// and HideWindowOnEscape passes an object-typed argument, so this overload is the one
        /// called rather than the string one.
        /// </summary>
        private void GetOrderStatus(object parameter)
        {
            WindowRef = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(WindowRef);
            if (WindowRef.Owner != null)
            {
                WindowRef.Owner.IsEnabled = true;
                WindowRef.Owner.Focus();
                WindowRef.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(WindowRef?.Name);
            WindowRef?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();

        }

        private void ExportExcelData(object obj)
        {
            // An empty collection produces a message and no file.
            if (ReturnedStopLossOrderCollection.Count == 0)
            {
                MessageBox.Show(Constants.ViewModels.NoRecordsExported);
            }
            else
            {
                StreamWriter sw = null;
                SaveFileDialog sfd = new SaveFileDialog();
                sfd.DefaultExt = Constants.ViewModels.Txt;
                sfd.Filter = Constants.ViewModels.TextFiles;
                if (sfd.ShowDialog() == true)
                {
                    try
                    {
                        // Overwrites the chosen file (append is false) with UTF-8 text: one header
                        // line, then one delimited line per row.
                        sw = new StreamWriter(sfd.FileName, false, Encoding.UTF8);
                        sw.Write(Constants.BestFive.Bscharacterheader);
                        sw.Write(sw.NewLine);

                        foreach (ReturnedStopLossOrderModel order in ReturnedStopLossOrderCollection)
                        {
                            // Gets the scrip's decimal count, used below to write rates as
                            // integers scaled by 10 to that power.
                            int className = CommonFunctions.GetDecimal(Convert.ToInt32(order.SCode), Constants.ViewModels.FetchScripGroup, CommonFunctions.GetSegmentID(order.SCode));
                            string limitRate = string.Empty;
                            string triggerRate = string.Empty;
                            // A limit rate that starts with the market marker is written as the
                            // no-data text instead of a number.
                            if (!string.IsNullOrEmpty(order.LimitRate) && order.LimitRate.StartsWith(Constants.Direction.MarketLess))
                            {
                                limitRate = Constants.MarketWatch.NoDataFound;
                            }
                            else
                            {
                                // For example, a limit rate of "12.50" with a decimal count of 2
                                // is written as 1250; an empty rate is written as an empty field.
                                limitRate = !string.IsNullOrEmpty(order.LimitRate) ? (Convert.ToDouble(order.LimitRate) * Pow(10, className)).ToString() : string.Empty;
                            }

                            // An empty trigger rate leaves the field empty, and the line keeps the
                            // same delimiter count.
                            if (!string.IsNullOrEmpty(order.TriggertRate))
                            {
                                triggerRate = !string.IsNullOrEmpty(order.TriggertRate) ? (Convert.ToDouble(order.TriggertRate) * Pow(10, className)).ToString() : string.Empty;
                            }

                            // Field order in each line: side, scrip code, scrip id, total qty,
                            // reveal qty, limit rate, trigger rate, client, time, order id, client
                            // type, CP code, action by.
                            sw.Write(order.BuySell + CommonFunctions.EXCEL_DELIMITER +
                                  order.SCode.ToString() + CommonFunctions.EXCEL_DELIMITER +
                                  order.ScripID + CommonFunctions.EXCEL_DELIMITER +
                                  order.TotalQty.ToString() + CommonFunctions.EXCEL_DELIMITER +
                                  order.RevQty.ToString() + CommonFunctions.EXCEL_DELIMITER +
                                  limitRate + CommonFunctions.EXCEL_DELIMITER +
                                  triggerRate + CommonFunctions.EXCEL_DELIMITER +
                                  order.ClientID + CommonFunctions.EXCEL_DELIMITER +
                                  order.Timeonly + CommonFunctions.EXCEL_DELIMITER +
                                  order.OrdID + CommonFunctions.EXCEL_DELIMITER +
                                  order.ClientType + CommonFunctions.EXCEL_DELIMITER +
                                  order.CPCode + CommonFunctions.EXCEL_DELIMITER +
                                  order.ActionBy);
                            sw.Write(sw.NewLine);
                        }
                        MessageBox.Show(Constants.ViewModels.OrderHistoryExportedTo + sfd.FileName.ToString(), Constants.Messages.MessageboxCaption, MessageBoxButton.OK);

                    }
                    catch (IOException err)
                    {
                        ExceptionUtility.LogError(err);
                        MessageBox.Show(Constants.BestFive.ExceptionMsg, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                    }
                    catch (Exception ex)
                    {
                        ExceptionUtility.LogError(ex);
                        MessageBox.Show(Constants.Messages.CheckInternetConnection, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Hand);
                    }
                    finally
                    {
                        // Runs whether or not the loop finished, so lines already written are
                        // flushed and the file is released.
                        if (sw != null)
                        {
                            sw.Flush();
                            sw.Close();
                        }
                    }
                }
                else
                {
                }
            }
        }

        /// <summary>
        /// Brings up the profile settings window, reusing an open one when there is one, and points
        /// its window selector at a fixed entry while setting ColumnProfilingVM.SelectedWindow to
        /// this screen. Both windows are removed from and then re-added to the windows dictionary,
        /// so each appears there once.
        /// </summary>
        private void OpenProfileSettingWindow(object obj)
        {
            WindowRef = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault();
            if (WindowRef != null)
            {
                CommonFunctions.RemoveFromWindowsDict(WindowRef?.Name);
                CommonFunctions.AddInWindowsDict(WindowRef);
            }
            ProfileSettings objProfileSetting = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (objProfileSetting != null)
            {
                objProfileSetting.Focus();
                objProfileSetting.cmbWindowName.SelectedIndex = 5;
                objProfileSetting.Owner = Application.Current.MainWindow;
                objProfileSetting.Show();
                ColumnProfilingVM.SelectedWindow = Constants.WindowName.RStopExistOrder;
            }
            else
            {
                objProfileSetting = new ProfileSettings();
                objProfileSetting.ResizeMode = ResizeMode.NoResize;
                objProfileSetting.Owner = Application.Current.MainWindow;
                objProfileSetting.Activate();
                objProfileSetting.cmbWindowName.SelectedIndex = 5;
                objProfileSetting.Show();
                var x = objProfileSetting.btnSaveProfileName.Content;
                ColumnProfilingVM.SelectedWindow = Constants.WindowName.RStopExistOrder;
            }
            CommonFunctions.RemoveFromWindowsDict(objProfileSetting?.Name);
            CommonFunctions.AddInWindowsDict(objProfileSetting);
        }

        /// <summary>
        /// A row for a scrip that the user has blocked stops here. Otherwise Best Five opens for
        /// the selected row's scrip, or for the last selected scrip when nothing is selected, and a
        /// zero or negative code does nothing. The blocked check runs only for a selected row, not
        /// for the fallback code.
        /// </summary>
        private void DataGridDoubleClickCommand(object obj)
        {
            WindowRef = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault();
            if (WindowRef != null)
            {
                CommonFunctions.RemoveFromWindowsDict(WindowRef?.Name);
                CommonFunctions.AddInWindowsDict(WindowRef);
            }
            if (selectEntireRow != null && selectEntireRow.SCode > 0)
            {
                long scripCode = selectEntireRow.SCode;
                bool isScripBlocked = CommonFunctions.GetStatusForScripBlockByUser(scripCode, 1);
                if (isScripBlocked)
                {
                    return;
                }
            }
            if (selectEntireRow != null)
            {
                if (selectEntireRow.SCode <= 0) return;
                CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(selectEntireRow.SCode));
            }
            else
            {
                if (ScripCodeForBF <= 0) return;
                CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(ScripCodeForBF));
            }
            // Runs after Best Five has been opened for the scrip.
            BestFiveVM.MemberQueryBF();
        }

        private void HideWindowOnEscape(object obj)
        {
            GetOrderStatus(obj);
        }
        #endregion

        #region Private methods

        /// <summary>
        /// Handles the returned stop loss order responses
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="internalOrderStatus"></param>
        private void OrderResponseReceivedHandler(object obj, string internalOrderStatus)
        {
            if (!string.IsNullOrEmpty(internalOrderStatus))
            {
                if (internalOrderStatus == OrderExecutionStatus.RstopExist.ToString())
                {
                    if (obj != null)
                    {
                        if (obj.GetType().Name == Constants.Order.OrderModel)
                        {
                            OrderModel onMessageReceived = new OrderModel();
                            onMessageReceived = obj as OrderModel;
                            LoadGrid(onMessageReceived);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Full refresh: only the RstopExist status argument does anything. The rows are cleared
        /// and then every in-memory order with that status is fed through LoadGrid(OrderModel), so
        /// the grid matches the order dictionary.
        /// </summary>
        private void LoadGrid(string profile)
        {
            if (profile == OrderExecutionStatus.RstopExist.ToString())
            {
                ReturnedStopLossOrderCollection.Clear();
                if (MemoryManager.OrderDictionary != null && MemoryManager.OrderDictionary.Count > 0)
                {
                    foreach (CommonFrontEnd.Model.Order.OrderModel om in MemoryManager.OrderDictionary.Values.Where(p => p.InternalOrderStatus == OrderExecutionStatus.RstopExist.ToString()))
                    {
                        LoadGrid(om);
                    }
                }
            }
        }

        /// <summary>
        /// Loads the Returned Stop Loss orders grid.
        /// </summary>
        /// <param name="orderResponseContract"></param>
        private static void LoadGrid(OrderModel orderResponseContract)
        {
            ReturnedStopLossOrder WindowRef = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault();
            
            if (orderResponseContract.InternalOrderStatus == OrderExecutionStatus.RstopExist.ToString())
            {
                // Add and Modify share one path, so a Modify for an order not yet listed adds it.
                if (new string[] { Constants.OrderActions.Add, Constants.OrderActions.Modify }.Any((action) => action == orderResponseContract.OrderAction))
                {
                    CommonFrontEnd.Model.Order.ReturnedStopLossOrderModel returnedSTlpOrder = new CommonFrontEnd.Model.Order.ReturnedStopLossOrderModel();

                    returnedSTlpOrder.BuySell = orderResponseContract.BuySellIndicator;
                    returnedSTlpOrder.SCode = orderResponseContract.ScripCode;
                    string Segment = CommonFunctions.GetSegmentID(returnedSTlpOrder.SCode);
                    // Decimal count for the scrip, used to format the limit and trigger rates.
                    int className = CommonFunctions.GetDecimal(Convert.ToInt32(returnedSTlpOrder.SCode), Constants.ViewModels.FetchScripGroup, Segment);
                    returnedSTlpOrder.ScripID = orderResponseContract.Symbol;
                    returnedSTlpOrder.TotalQty = orderResponseContract.PendingQuantity;
                    returnedSTlpOrder.RevQty = orderResponseContract.RevealQty;
                    returnedSTlpOrder.ClientType = orderResponseContract.ClientType;
                    returnedSTlpOrder.LimitRate = CommonFunctions.ChangeLimitRate((double)orderResponseContract.Price, className, Convert.ToInt32(returnedSTlpOrder.SCode));
                    returnedSTlpOrder.CPCode = orderResponseContract.ParticipantCode;
                    returnedSTlpOrder.Segment = orderResponseContract.Segment;
                    // Commodity scrips choose the displayed rate among the no-data text, the EXE
                    // exception text (a GTC order whose new type is EXE) and the formatted rate.
                    // Other segments show a no-data rate as the market-rate text.
                    if (Segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                    {
                        returnedSTlpOrder.LimitRate = CommonFunctions.ChangeLimitRate((double)orderResponseContract.Price, className, Convert.ToInt32(returnedSTlpOrder.SCode));
                        if (string.IsNullOrWhiteSpace(returnedSTlpOrder.LimitRate) && orderResponseContract != null && !string.IsNullOrWhiteSpace(orderResponseContract.OrderType) && (orderResponseContract.OrderType == Constants.BestFive.L_ORDER_TYPE || orderResponseContract.OrderType == Constants.BestFive.SL_ORDER_TYPE) && returnedSTlpOrder.LimitRate == Constants.MarketWatch.NoDataFound)
                        {
                            returnedSTlpOrder.LimitRateString = Constants.MarketWatch.NoDataFound;
                        }
                        else if (orderResponseContract.OrderType == Constants.Order.GTC && orderResponseContract.NewOrderType == Constants.Order.EXE)
                        {
                            returnedSTlpOrder.LimitRateString = Constants.Order.EXEException;
                        }
                        else
                        {
                            returnedSTlpOrder.LimitRateString = returnedSTlpOrder.LimitRate;
                        }
                    }
                    else
                    {
                        if (returnedSTlpOrder.LimitRate == CommonFrontEnd.Common.Constants.MarketWatch.NoDataFound)
                        {
                            returnedSTlpOrder.LimitRateString = Constants.MarketWatch.MarketRate;
                        }
                        else
                        {
                            returnedSTlpOrder.LimitRateString = returnedSTlpOrder.LimitRate;
                        }
                    }

                    // Sort key: the raw price when a display string exists, else 0.
                    if (!string.IsNullOrEmpty(returnedSTlpOrder.LimitRateString))
                    { returnedSTlpOrder.LimitRate_Sort = (decimal)orderResponseContract.Price; }
                    else
                    { returnedSTlpOrder.LimitRate_Sort = 0.00M; }

                    returnedSTlpOrder.TriggertRate = CommonFunctions.ChangeLimitRate((double)orderResponseContract.TriggerPrice, className, Convert.ToInt32(returnedSTlpOrder.SCode));
                    returnedSTlpOrder.TriggertRateString = returnedSTlpOrder.TriggertRate;
                    // A zero trigger price in the DEL segment becomes the no-data text; any other
                    // trigger price is reformatted with the two-argument ChangeLimitRate overload.
                    returnedSTlpOrder.TriggertRate = (orderResponseContract.TriggerPrice == 0 && orderResponseContract.Segment == Constants.OrderType.DEL) ? Constants.MarketWatch.NoDataFound : CommonFunctions.ChangeLimitRate((double)orderResponseContract.TriggerPrice, className);
                    // A TriggertRate holding the no-data text rather than a number sorts as zero.
                    returnedSTlpOrder.TriggerRate_Sort = returnedSTlpOrder.TriggertRate == Constants.MarketWatch.NoDataFound ? 0.00M : Convert.ToDecimal(returnedSTlpOrder.TriggertRate);
                    returnedSTlpOrder.ClientID = orderResponseContract.ClientId;
                    // Time comes from the order time, while the displayed time-only text comes
                    // from RRMCancelTime.
                    returnedSTlpOrder.Time = Convert.ToDateTime(orderResponseContract.Time);

                    DateTime Otime = DateTime.Parse(orderResponseContract.RRMCancelTime.ToString());
                    returnedSTlpOrder.Timeonly = Otime.ToString(Constants.ViewModels.DatetimeFormat);
                    // The order id and order type are joined into one string.
                    returnedSTlpOrder.OrdID = orderResponseContract.OrderId + orderResponseContract.OrderType;
                    returnedSTlpOrder.ClientType = orderResponseContract.ClientType;
                    // The key is built from scrip code and order id; matching below uses the
                    // incoming order's OrderKey.
                    returnedSTlpOrder.OrderKey = string.Format(Constants.ViewModels.OrderKeyformat, orderResponseContract.ScripCode, orderResponseContract.OrderId);
                    returnedSTlpOrder.SegmentId = orderResponseContract.SegmentFlag;
                    returnedSTlpOrder.ActionBy = orderResponseContract.ActionBy;

                    if (ReturnedStopLossOrderCollection != null && ReturnedStopLossOrderCollection.Count > 0)
                    {

                        // Replacing at the found index keeps the row's position in the list while
                        // showing its new values.
                        if (ReturnedStopLossOrderCollection.Any(p => p.OrderKey == orderResponseContract.OrderKey))
                        {
                            int index = ReturnedStopLossOrderCollection.IndexOf(ReturnedStopLossOrderCollection.Where(p => p.OrderKey == orderResponseContract.OrderKey).FirstOrDefault());
                            ReturnedStopLossOrderCollection[index] = returnedSTlpOrder;
                        }
                        else
                        {
                            ReturnedStopLossOrderCollection.Add(returnedSTlpOrder);
                        }
                    }
                    else
                    {
                        ReturnedStopLossOrderCollection?.Add(returnedSTlpOrder);
                    }
                }
                else if (orderResponseContract.OrderAction == Constants.OrderActions.Del)
                {
                    if (ReturnedStopLossOrderCollection != null && ReturnedStopLossOrderCollection.Count > 0)
                    {
                        if (ReturnedStopLossOrderCollection.Any(p => p.OrderKey == orderResponseContract.OrderKey))
                        {
                            // IndexOf returns -1 if no row matches, and the check below skips the
                            // removal in that case.
                            int row = ReturnedStopLossOrderCollection.IndexOf(ReturnedStopLossOrderCollection.Where(p => p.OrderKey == orderResponseContract.OrderKey).FirstOrDefault());
                            if (row != -1)
                            {
                                ReturnedStopLossOrderCollection.RemoveAt(row);
                            }
                        }
                    }
                }
            }
            else
            {
                if (ReturnedStopLossOrderCollection != null && ReturnedStopLossOrderCollection.Count > 0)
                {
                    if (ReturnedStopLossOrderCollection.Any(p => p.OrderKey == orderResponseContract.OrderKey))
                    {
                        int row = ReturnedStopLossOrderCollection.IndexOf(ReturnedStopLossOrderCollection.Where(p => p.OrderKey == orderResponseContract.OrderKey).FirstOrDefault());
                        if (row != -1)
                        {
                            ReturnedStopLossOrderCollection.RemoveAt(row);
                        }
                    }
                }
            }
            // For example, 3 rows give the plural caption followed by "3" and the closing bracket;
            // an empty list shows the singular caption. WindowRef here is the local lookup, so the
            // window must be open.
            if (ReturnedStopLossOrderCollection.Count > 0) WindowRef.Title = Constants.WindowCaption.ReturnedSTHNames + ReturnedStopLossOrderCollection.Count.ToString() + Constants.QueryConstants.CloseBracket; else WindowRef.Title = Constants.WindowCaption.ReturnedSTHName;
        }

        /// <summary>
        /// Save behaviour depends on the profile in use. Under the anonymous profile the user must
        /// name a new profile: an empty name cancels, and a name that matches an existing profile
        /// for this screen, ignoring case, is rejected. Otherwise the name becomes the default, the
        /// columns are saved, and the layout and profile lists are reloaded. Under Def, the user's
        /// default profile is rewritten if there is one; otherwise a message is shown. Any other
        /// profile is rewritten in place.
        /// </summary>
        private void OnClickOfSaveColProfileCommand(object obj)
        {
            if (ProfileNm == Constants.ViewModels.ProfileNameAnon || ProfileNm == string.Empty)
            {
                MessageBox.Show(Constants.Messages.IsAnonMessage, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Asterisk);

                FileName WindowRefFileName = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (WindowRefFileName != null)
                {
                    WindowRefFileName.Focus();
                    WindowRefFileName.Owner = WindowRef;
                    // Clears the name field before the dialog opens, so the later checks do not
                    // read a name left from an earlier save.
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    // ShowDialog blocks until the name dialog closes, so the name checks below see
                    // what the user entered.
                    WindowRefFileName.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName)) return;
                }
                else
                {
                    WindowRefFileName = new FileName();
                    WindowRefFileName.ResizeMode = ResizeMode.NoResize;
                    WindowRefFileName.Owner = WindowRef;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    WindowRefFileName.Activate();
                    WindowRefFileName.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName)) return;
                }

                if (FileNameVM.GetInstance.txtProfileNameValidated)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(Constants.WindowName.RStopExistOrder);
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(p => p.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && p.ScreenName == (Constants.WindowName.RStopExistOrder)))
                        {
                            MessageBox.Show(Constants.Messages.DuplicateRecord, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }
                    // Marks the new name as the default before saving, so GetColumnProfile below
                    // picks it up and applies it.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, Constants.WindowName.RStopExistOrder);
                    SaveColumnProfiling();
                    GetColumnProfile();
                    // Tells other listeners that the set of profiles has changed.
                    ColumnProfilingVM.UpdateColumnProfiles.Invoke();

                    string defaultProfile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Constants.WindowName.RStopExistOrder);
                    // With no default found, the first created profile name becomes the selection;
                    // this indexes [0], so the list must not be empty.
                    if (defaultProfile.Equals(string.Empty) || defaultProfile.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = defaultProfile;
                    }
                }
            }
            else if (ProfileNm == Constants.ViewModels.ProfileNameDef)
            {
                string GetColumnProfile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Constants.WindowName.RStopExistOrder);
                if (!GetColumnProfile.Equals(string.Empty))
                    UpdateProfile(GetColumnProfile);
                else
                {
                    MessageBox.Show(Constants.Messages.IsDefMessage, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            else
            {
                UpdateProfile(ProfileNm);
            }
        }

        /// <summary>
        /// Saves the grid's visible columns, ordered by their on-screen position, as a new profile
        /// named by FileNameVM. Each column is matched to the screen's field definitions in
        /// MasterSharedMemory.objTouchlineCollection, either by a field containing LinkName +
        /// header + closing bracket or by a field equal to the header; the first match wins.
        /// Columns with no match are not saved. One row is inserted per matched column with
        /// DefaultProfile true and the column's current width.
        /// </summary>
        private void SaveColumnProfiling()
        {
            DataGrid dataGrid = null;
            dataGrid = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault().dgSL;
            ObservableCollection<DataGridColumn> tmpObsColProfileDGridColumns = dataGrid.Columns;
            ObservableCollection<ColumnModel> lstColProfileForCheckingAny = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> lstColProfileForOrdering = new ObservableCollection<ColumnModel>();

            int TotalCount = dataGrid.Columns.Where(p => p.Visibility.ToString() == Constants.ViewModels.Visible).Count();

            for (int i = 0; i < dataGrid.Columns.Count; i++)
            {
                if (dataGrid.Columns[i].Visibility == Visibility.Visible)
                {
                    ColumnModel objColProfileColModel = new ColumnModel();
                    objColProfileColModel.Header = dataGrid.Columns[i].Header.ToString();
                    objColProfileColModel.index = dataGrid.Columns[i].DisplayIndex;
                    // ActualWidth is the rendered width, truncated to an int, so what is saved
                    // matches what the user sees.
                    objColProfileColModel.width = (int)dataGrid.Columns[i].ActualWidth;
                    lstColProfileForCheckingAny.Add(objColProfileColModel);
                }
            }

            // Sorting by DisplayIndex stores columns in the order the user arranged them, not in
            // declaration order.
            foreach (var v in lstColProfileForCheckingAny.OrderBy(o => o.index))
            {
                lstColProfileForOrdering.Add(v);
            }

            ObservableCollection<ColumnProfilingModel> destObject = new ObservableCollection<ColumnProfilingModel>();

            // Fetch values from TouchlineWindow
            List<TouchlineWindow> sourceOjectList = new List<TouchlineWindow>();
            sourceOjectList = MasterSharedMemory.objTouchlineCollection.Where(p => p.ScreenName == Constants.WindowName.RStopExistOrder).ToList();
            for (int j = 0; j < lstColProfileForOrdering.Count; j++)
            {
                for (int k = 0; k < sourceOjectList.Count; k++)
                {
                    // Matches a field that embeds the header in its link-name form, for example a
                    // field name containing LinkName + "LRate" + the closing bracket.
                    if (sourceOjectList[k].FieldName.Contains(Constants.QueryConstants.LinkName + lstColProfileForOrdering[j].Header + Constants.QueryConstants.CloseBracket))
                    {
                        ColumnProfilingModel objFinal = new ColumnProfilingModel();
                        objFinal.ColumnName = sourceOjectList[k].FieldName;
                        objFinal.DefaultProfile = true;
                        objFinal.ScreenName = sourceOjectList[k].ScreenName;
                        objFinal.ColPriorityValue = sourceOjectList[k].DefaultColumns;
                        objFinal.width = lstColProfileForOrdering[j].width;
                        destObject.Add(objFinal);
                        break;
                    }
                    else if (sourceOjectList[k].FieldName == lstColProfileForOrdering[j].Header)
                    {
                        ColumnProfilingModel objColumnProfilingModel = new ColumnProfilingModel();
                        objColumnProfilingModel.ColumnName = sourceOjectList[k].FieldName;
                        objColumnProfilingModel.DefaultProfile = true;
                        objColumnProfilingModel.ScreenName = sourceOjectList[k].ScreenName;
                        objColumnProfilingModel.ColPriorityValue = sourceOjectList[k].DefaultColumns;
                        objColumnProfilingModel.width = lstColProfileForOrdering[j].width;
                        destObject.Add(objColumnProfilingModel);
                        break;
                    }
                }
            }
            try
            {
                if (oDataAccessLayer1 == null) oDataAccessLayer1 = new DataAccessLayer();
                oDataAccessLayer1.OpenConnection(1);
                int rslt = 0;
                foreach (CommonFrontEnd.Model.Profiling.ColumnProfilingModel objColModel in destObject)
                {
                    // Text values are escaped before being placed inside quoted SQL literals;
                    // numbers and the boolean go in as their ToString text.
                    string query = Constants.QueryConstants.ProfileSettingQueryForObsProfiling + EscapeSqlText(objColModel.ScreenName) + Constants.QueryConstants.SingleCloseBracket + EscapeSqlText(objColModel.ColumnName) + Constants.QueryConstants.SingleCloseBracket + EscapeSqlText(FileNameVM.GetInstance.txtProfileName) + Constants.QueryConstants.SingleCloseBracket + objColModel.ColPriorityValue.ToString() + Constants.QueryConstants.SingleCloseBracket + objColModel.DefaultProfile.ToString() + Constants.QueryConstants.SingleCloseBracket + objColModel.width.ToString() + Constants.QueryConstants.CloseBracket;
                    rslt = oDataAccessLayer1.ExecuteNonQuery(1, query, System.Data.CommandType.Text, null);
                }
                // The confirmation depends only on the result of the last insert.
                if (rslt > 0) MessageBox.Show(Constants.Messages.SaveColumnProfilingMessage, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Rewrites an existing profile from the grid's current layout. The visible columns, in
        /// display order, are matched against the profile's stored columns in
        /// ColumnProfilingVM.FetchedColumnsFromMemory using the same two rules as
        /// SaveColumnProfiling, keeping each stored column's DefaultProfile and priority but taking
        /// the current width. All stored rows for the profile are deleted and the matched columns
        /// are inserted again, so columns that are now hidden drop out of the profile.
        /// </summary>
        private void UpdateProfile(string ProfileNm)
        {
            try
            {
                // Must run first, because the matching loop below reads the list this call fills.
                ColumnProfilingVM.FetchColumnsFromMemory(ProfileNm, Constants.WindowName.RStopExistOrder);
                DataGrid dataGrid = null;
                dataGrid = Application.Current.Windows.OfType<ReturnedStopLossOrder>().FirstOrDefault().dgSL;
                ObservableCollection<DataGridColumn> tmpObsColProfileDGridColumns = dataGrid.Columns;
                ObservableCollection<ColumnModel> lstColProfileForCheckingAny = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> lstColProfileForOrdering = new ObservableCollection<ColumnModel>();

                int TotalCount = dataGrid.Columns.Where(p => p.Visibility.ToString() == Constants.ViewModels.Visible).Count();

                for (int i = 0; i < dataGrid.Columns.Count; i++)
                {
                    if (dataGrid.Columns[i].Visibility == Visibility.Visible)
                    {
                        ColumnModel objColProfileColModel = new ColumnModel();
                        objColProfileColModel.Header = dataGrid.Columns[i].Header.ToString();
                        objColProfileColModel.index = dataGrid.Columns[i].DisplayIndex;
                        objColProfileColModel.width = (int)dataGrid.Columns[i].ActualWidth;
                        lstColProfileForCheckingAny.Add(objColProfileColModel);
                    }
                }

                foreach (var v in lstColProfileForCheckingAny.OrderBy(o => o.index))
                {
                    lstColProfileForOrdering.Add(v);
                }

                int NewColumnWidthForUpdation = 0;
                ObservableCollection<ColumnProfilingModel> destObject = new ObservableCollection<ColumnProfilingModel>();
                for (int j = 0; j < lstColProfileForOrdering.Count; j++)
                {
                    for (int k = 0; k < ColumnProfilingVM.FetchedColumnsFromMemory.Count; k++)
                    {
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName.Contains(Constants.QueryConstants.LinkName + lstColProfileForOrdering[j].Header + Constants.QueryConstants.CloseBracket))
                        {
                            ColumnProfilingModel objFinal = new ColumnProfilingModel();
                            objFinal.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName;
                            objFinal.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[k].DefaultProfile;
                            objFinal.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ScreenName;
                            objFinal.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColPriorityValue;
                            objFinal.width = lstColProfileForOrdering[j].width;
                            destObject.Add(objFinal);
                            break;
                        }
                        else if (ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName == lstColProfileForOrdering[j].Header)
                        {
                            ColumnProfilingModel objFinal = new ColumnProfilingModel();
                            objFinal.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName;
                            objFinal.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[k].DefaultProfile;
                            objFinal.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ScreenName;
                            objFinal.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColPriorityValue;
                            objFinal.width = lstColProfileForOrdering[j].width;
                            destObject.Add(objFinal);
                            break;
                        }
                    }
                }

                // The delete runs before the inserts, so a failure partway through the inserts
                // leaves the profile with only the rows inserted so far.
                oDataAccessLayer1.OpenConnection(1);
                string Udpatequery = Constants.QueryConstants.DeleteAllRecordsFromTempTable + EscapeSqlText(ProfileNm) + Constants.QueryConstants.SingleCloseBracket;
                oDataAccessLayer1.ExecuteNonQuery(1, Udpatequery, System.Data.CommandType.Text, null);
                int rslt = 0;
                foreach (CommonFrontEnd.Model.Profiling.ColumnProfilingModel objColModel in destObject)
                {
                    string queryToAddToTable = Constants.QueryConstants.ProfileSettingQueryForObsProfiling1 + EscapeSqlText(objColModel.ScreenName) + Constants.QueryConstants.SingleCloseBracket + EscapeSqlText(objColModel.ColumnName) + Constants.QueryConstants.SingleCloseBracket + EscapeSqlText(ProfileNm) + Constants.QueryConstants.SingleCloseBracket + objColModel.ColPriorityValue.ToString() + Constants.QueryConstants.SingleCloseBracket + objColModel.DefaultProfile.ToString() + Constants.QueryConstants.SingleCloseBracket + objColModel.width.ToString() + Constants.QueryConstants.CloseBracket;
                    rslt = oDataAccessLayer1.ExecuteNonQuery(1, queryToAddToTable, System.Data.CommandType.Text, null);
                }
                // As in SaveColumnProfiling, the message depends only on the last insert.
                if (rslt > 0) MessageBox.Show(Constants.Messages.SaveColumnProfilingMessage, Constants.WindowName.CaptionMessageBox, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }

        }

        /// <summary>
        /// Escapes single quotes of a text value placed inside a quoted SQL literal
        /// </summary>
        /// <param name="value">Text value</param>
        /// <returns>Escaped text</returns>
        private static string EscapeSqlText(string value)
        {
            return value?.Replace("'", "''");
        }
        #endregion
    }
}
