/*
 * Keeps the rows of the fully executed orders grid in a static collection and lays out, saves and
 * exports them. Rows come first from the orders already held in MemoryManager.OrderDictionary,
 * then from OrderProcessor.OnOrderResponseReceived: an executed order is inserted or replaced by
 * key, and a live order whose own status is no longer Executed has its row removed. Every add
 * pushes the new row count to the window title through the static updateTitle hook. Column layout
 * comes from SQLite profile rows: UpdateColumnName(string) hides every grid column and then shows,
 * orders and sizes the named ones, while SaveRecordForModelWindow and UpdateColumn write the
 * visible columns back. ColFullyExecute writes the rows, filtered and rescaled by the selected
 * segment, to a delimited text file. Most members reach the grid through the static WinFullyOrder
 * or a fresh Application.Current.Windows lookup, so the window must already be open when the view
 * model is constructed.
 */
namespace CommonFrontEnd.ViewModel.Order
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using Finisar.SQLite;
    using System.IO;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Text;
    using System.Timers;
    using System.Windows;
    using System.Windows.Controls;
    using System.Windows.Media;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Global;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.Order;
    using CommonFrontEnd.Model.Profiling;
    using CommonFrontEnd.Processor;
    using CommonFrontEnd.Processor.Order;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.View.Profiling;
    using CommonFrontEnd.View.Settings;
    using CommonFrontEnd.ViewModel.Profiling;
    using Microsoft.Win32;

    /// <summary>
    /// Fully Executed Order View Model.
    /// </summary>
    public class FullyExecutedOrderVM : BaseViewModel
    {
        /// <summary>
        /// Holds the reader most recently opened by ReadProfileFromDB. It is static and shared, so
        /// ReadProfileFromDB both sets and returns it, and if a query throws, the method returns
        /// whatever reader this field held before (null before the first successful query).
        /// </summary>
        public static SQLiteDataReader oSQLiteDataReader = null;
        /// <summary>
        /// Reader that UpdateColumnName(string) walks row by row, until Read returns false, to lay
        /// out the grid; it is assigned from ReadProfileFromDB's result.
        /// </summary>
        public static SQLiteDataReader obSQLiteDataReader = null;
        /// <summary>
        /// Name of the profile last applied by UpdateColumnName(string): either the caller's name,
        /// StaticStringVariable.Default1 or StaticStringVariable.Default.
        /// OnClickOfSaveColProfileExecute branches on this value to decide between asking for a new
        /// name, overwriting the user's default profile, or overwriting the named profile that is
        /// showing.
        /// </summary>
        public static string ProfileNm = string.Empty;

        /// <summary>
        /// For Fully Executed Order
        /// </summary>
        private static CommonFrontEnd.View.Order.FullyExecutedOrder WinFullyOrder = null;

        /// <summary>
        /// Static bridge from the static FullyExecuteDataManage to an instance title. Each
        /// constructor adds UpdateColumnName(int), and every row added to the collection invokes it
        /// with the new count.
        /// </summary>
        public static Action<int> updateTitle;
        /// <summary>
        /// Connection wrappers used by ReadProfileFromDB and the save paths: oDataAccessLayer for
        /// the TouchlineForm process slot and oDataAccessLayer1 for the ShowProfileCheckBoxes slot.
        /// Both are static and replaced by each constructor.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer;
        public static DataAccessLayer oDataAccessLayer1;

        // Define for profiling
        public static string SelectedProfilename;
        /// <summary>
        /// Static hook that reapplies the default column profile when invoked; each constructor
        /// adds AddColumnNameFromDB to it.
        /// </summary>
        public static Action LoadColumnProfiling;

        /// <summary>
        /// It will contain the Fully Executed Order record count
        /// </summary>
        private int countFullyExecutedOrder;

        /// <summary>
        /// It will contain the Fully Executed Order record count
        /// </summary>
        public int CountOrder
        {
            get
            {
                return countFullyExecutedOrder;
            }

            set
            {
                countFullyExecutedOrder = value;
                NotifyPropertyChanged("CountOrder");
            }
        }

        /// <summary>
        /// It will contain the Fully Executed Order title
        /// </summary>
        private string fullyExecutedOrderTitle = StringLiterals.All_Orders;
        /// <summary>
        /// Window title bound by the view. It starts as StringLiterals.All_Orders, and
        /// UpdateColumnName(int) rewrites it as StaticStringVariable.FullyExecutedOrderTitle
        /// followed by the current row count.
        /// </summary>
        public string titleFullyExecutedOrder
        {
            get
            {
                return fullyExecutedOrderTitle;
            }

            set
            {
                fullyExecutedOrderTitle = value;
                NotifyPropertyChanged("titleFullyExecutedOrder");
            }
        }

        /// <summary>
        /// It will contain Profile name
        /// </summary>
        private ObservableCollection<string> addSubMenuProfile;

        /// <summary>
        /// Profile names shown in the column-profile submenu. AddMenuColProfileExecute creates this
        /// collection on first use and refills it on every call.
        /// </summary>
        public ObservableCollection<string> AddSubMenuProfile
        {
            get
            {
                return addSubMenuProfile;
            }

            set
            {
                addSubMenuProfile = value;
                NotifyPropertyChanged("AddSubMenuProfile");
            }
        }

        /// <summary>
        /// It will have the Full Execute Order collection.
        /// </summary>
        public static ObservableCollection<CommonFrontEnd.Model.Order.FullyExecutedModel> FullyExecutedOrderCollection
        {
            get
            {
                return fullyexecutedordercollection;
            }

            // Replacing the whole collection raises the static change notification, so bindings
            // switch to the new instance. Adding or removing rows relies on the
            // ObservableCollection's own change events instead.
            set
            {
                fullyexecutedordercollection = value;
                NotifyStaticPropertyChanged("FullyExecutedOrderCollection");
            }
        }

        /// <summary>
        /// It will contain the setcolor
        /// </summary>
        private static string setcolor;

        /// <summary>
        /// Selected Row.
        /// </summary>
        private CommonFrontEnd.Model.Order.FullyExecutedModel selectEntireRow;

        /// <summary>
        /// Gets or sets SetColor
        /// </summary>
        public static string setColor
        {
            get
            {
                return setcolor;
            }

            set
            {
                setcolor = value;
                NotifyStaticPropertyChanged("setColor");
            }
        }

        /// <summary>
        /// Gets or sets Selected Control
        /// </summary>
        public CommonFrontEnd.Model.Order.FullyExecutedModel SelectEntireRow
        {
            get
            {
                return selectEntireRow;
            }

            // Stores the row bound to the grid selection. For a non-null row it also copies the
            // grid's SelectedIndex into dgIndex, which needs WinFullyOrder to be set, as the
            // constructor does. This setter raises no change notification.
            set
            {
                selectEntireRow = value;
                if (SelectEntireRow != null)
                {
                    dgIndex = WinFullyOrder.dgFullyExecute.SelectedIndex;
                }
            }
        }

        /// <summary>
        /// It will contain the grid line visiblity
        /// </summary>
        private string gridLinesVisibility = StringLiterals.Hori;

        /// <summary>
        /// Gets or sets GridLines Variable.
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
                NotifyPropertyChanged("GridLinesVisibility");
            }
        }

        private RelayCommand gridLines_visible = null;

        /// <summary>
        /// Gets GridLines Command.
        /// </summary>
        public RelayCommand GridLines_visible
        {
            get
            {
                // Created on first access and then cached, so the view always binds to the same
                // command instance; the other commands below follow the same pattern.
                return gridLines_visible ?? (gridLines_visible = new RelayCommand((a) => GridLines_visibleExecute()));
            }
        }

        /// <summary>
        /// It will have background color
        /// </summary>
        private Brush datagridBgColor = CommonFrontEnd.ViewModel.Profiling.AllOrderColorVariable.GetInstance.AllOrderBackGround;
        /// <summary>
        /// Starts from the AllOrderColorVariable singleton and is refreshed by SetAllOrderColors
        /// whenever that singleton raises AllOrderInstance.
        /// </summary>
        public Brush DataGridBgColor
        {
            get
            {
                return datagridBgColor;
            }
            set
            {
                datagridBgColor = value;
                NotifyPropertyChanged("DataGridBgColor");
            }
        }

        /// <summary>
        /// It will have buy forecolor
        /// </summary>
        private Brush buyForegroundColor = CommonFrontEnd.ViewModel.Profiling.AllOrderColorVariable.GetInstance.AllOrderBuyOrder;
        /// <summary>
        /// Brush for buy rows, taken from the same singleton and refreshed the same way as the
        /// background.
        /// </summary>
        public Brush BuyForegroundColor
        {
            get
            {
                return buyForegroundColor;
            }
            set
            {
                buyForegroundColor = value;
                NotifyPropertyChanged("BuyForegroundColor");
            }
        }

        /// <summary>
        /// It will have sell forecolor
        /// </summary>
        private Brush sellForegroundColor = CommonFrontEnd.ViewModel.Profiling.AllOrderColorVariable.GetInstance.AllOrderSellOrder;
        /// <summary>
        /// Brush for sell rows, taken from the same singleton and refreshed the same way as the
        /// background.
        /// </summary>
        public Brush SellForegroundColor
        {
            get
            {
                return sellForegroundColor;
            }
            set
            {
                sellForegroundColor = value;
                NotifyPropertyChanged("SellForegroundColor");
            }
        }

        /// <summary>
        /// Passes the current setting by ref, so CommonFunctions.EnableDisableGridLine can change
        /// the grid and return the resulting value. That value is stored afterwards, and the
        /// property setter notifies the bound view.
        /// </summary>
        private void GridLines_visibleExecute()
        {
            string values = GridLinesVisibility;
            CommonFunctions.EnableDisableGridLine(WinFullyOrder.dgFullyExecute, ref values);
            GridLinesVisibility = values;
        }

        private RelayCommand addMenuColProfile = null;
        public RelayCommand AddMenuColProfile
        {
            // Bound to the submenu opening; rebuilds AddSubMenuProfile from the profiles saved for
            // the All_Orders screen.
            get { return addMenuColProfile ?? (addMenuColProfile = new RelayCommand((a) => AddMenuColProfileExecute())); }
        }

        private RelayCommand open_Col_Profile = null;
        public RelayCommand Open_Col_Profile
        {
            // Opens the profile settings window on its column profiling page, aimed at this
            // screen.
            get { return open_Col_Profile ?? (open_Col_Profile = new RelayCommand((a) => Open_Col_ProfileExecute())); }
        }

        private RelayCommand onClickOfSaveColProfile = null;
        public RelayCommand OnClickOfSaveColProfile
        {
            // Saves the current column layout. OnClickOfSaveColProfileExecute uses ProfileNm to
            // choose between creating a profile and overwriting one.
            get { return onClickOfSaveColProfile ?? (onClickOfSaveColProfile = new RelayCommand((a) => OnClickOfSaveColProfileExecute())); }
        }

        private RelayCommand closeWindowsOnEscape = null;
        public RelayCommand CloseWindowsOnEscape
        {
            // Escape handler. The command parameter goes to BackToMenuScreen, which hides the
            // window instead of closing it.
            get { return closeWindowsOnEscape ?? (closeWindowsOnEscape = new RelayCommand(BackToMenuScreen)); }
        }

        /// <summary>
        /// Gets Export data in CSV format
        /// </summary>
        private RelayCommand _exportExcel = null;
        public RelayCommand ExportExcel
        {
            // ColFullyExecute writes delimited text files (.csv, or .dat for one selection),
            // chosen through a save dialog.
            get { return _exportExcel ?? (_exportExcel = new RelayCommand((a) => ColFullyExecute())); }
        }

        /// <summary>
        /// Index of the last non-null selected grid row, written by the SelectEntireRow setter.
        /// </summary>
        public int dgIndex = 0;

        /// <summary>
        /// Initializes new instance of the <see cref="FullyExecutedOrderVM"/> class.
        /// </summary>
        public FullyExecutedOrderVM()
        {
            // Each construction replaces the shared static data-access objects, so all instances
            // use the most recently created pair.
            oDataAccessLayer = new DataAccessLayer();
            oDataAccessLayer1 = new DataAccessLayer();
            titleFullyExecutedOrder = StringLiterals.All_Orders;
            // Wires the static updateTitle to this instance. The handler is added on every
            // construction and is not removed anywhere in this class, so each constructed instance
            // receives the count updates.
            updateTitle += new Action<int>(UpdateColumnName);
            // Subscribes to live order responses. GetDataFromOrderReceiver narrows them down to
            // executed orders before anything reaches the collection.
            OrderProcessor.OnOrderResponseReceived += new Action<object, string>(GetDataFromOrderReceiver);
            // The window must already be open at this point. FirstOrDefault yields null otherwise,
            // and WinFullyOrder is dereferenced below to reach the grid.
            WinFullyOrder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault();
            // Replays the orders already in memory before live updates arrive, so the grid starts
            // with every stored order whose InternalOrderStatus is Executed.
            ReadDataFromOrderMemory(CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.Executed.ToString());
            // Applies the user's default column profile, or the built-in layout, now that the grid
            // is reachable.
            AddColumnNameFromDB();

            LoadColumnProfiling += new Action(AddColumnNameFromDB);

            // Keeps the brushes in step with later colour changes; the call that follows applies
            // the current colours immediately.
            AllOrderColorVariable.AllOrderInstance += new Action(SetAllOrderColors);
            SetAllOrderColors();
            CommonFunctions.DataGridScrollClass objds = new CommonFunctions.DataGridScrollClass(WinFullyOrder.dgFullyExecute);

            CommonFunctions.SubscribeDatagridKeyEvents(WinFullyOrder.dgFullyExecute, null, null, null, null, null);
        }

        /// <summary>
        /// It will update the profxile name from db
        /// </summary>
        private void AddColumnNameFromDB()
        {
            // Asks ColumnProfilingVM for the user's default profile on the All_Orders screen. An
            // empty answer falls back to StaticStringVariable.Default, which
            // UpdateColumnName(string) maps on to Default1 when a default profile is flagged in
            // the database.
            string DefaultProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(StringLiterals.All_Orders);
            if (DefaultProfileName.Equals(string.Empty) || string.IsNullOrEmpty(DefaultProfileName))
                UpdateColumnName(StaticStringVariable.Default);
            else
                UpdateColumnName(DefaultProfileName);
        }

        #region Update_Column_Name

        /// <summary>
        /// This function updates the window title with the order count.
        /// </summary>
        /// <param name="a">Number of fully executed orders.</param>
        private void UpdateColumnName(int a)
        {
            // The title becomes the FullyExecutedOrderTitle prefix with the count appended, e.g.
            // the prefix followed by 12 when the collection holds 12 rows. This int overload is
            // the one updateTitle targets; the string overload applies a column profile instead.
            titleFullyExecutedOrder = StaticStringVariable.FullyExecutedOrderTitle + a;
        }

        /// <summary>
        /// Applies the column profile selected from the submenu.
        /// </summary>
        /// <param name="sender">Routed event arguments of the selected menu item.</param>
        public void OnSubmenuSelection(object sender)
        {
            // The command parameter is expected to be the RoutedEventArgs of the clicked submenu
            // item, and its Header text is the profile name. Any other parameter, or a source that
            // is not a HeaderedItemsControl, throws here.
            RoutedEventArgs e = sender as RoutedEventArgs;
            SelectedProfilename = ((HeaderedItemsControl)e.OriginalSource).Header.ToString();

            // Loads the selected profile's columns for the All_Orders screen into
            // ColumnProfilingVM.FetchedColumnsFromMemory, which is read right after.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, StringLiterals.All_Orders);
            ObservableCollection<ColumnProfilingModel> FetchedColumnsFromMemory = new ObservableCollection<ColumnProfilingModel>();
            FetchedColumnsFromMemory = ColumnProfilingVM.FetchedColumnsFromMemory;

            List<string> arr = new List<string>();
            for (int i = 0; i < FetchedColumnsFromMemory.Count; i++)
            {
                var profileName = FetchedColumnsFromMemory.Select(a => a.ColProfile).FirstOrDefault();
                {
                    if (SelectedProfilename == profileName)
                    {
                        arr.Add(FetchedColumnsFromMemory[i].ColumnName);
                    }
                }
            }

            // The grid layout itself is applied from the database by the string overload, which
            // also records the name in ProfileNm for later saves.
            this.UpdateColumnName(SelectedProfilename);
        }

        /// <summary>
        /// This function is for adding data to submenu of column profiling.
        /// </summary>
        private void AddMenuColProfileExecute()
        {
            // Created on first use and cleared on every call, so reopening the submenu never lists
            // a profile twice.
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();
            AddSubMenuProfile.Clear();
            // The helper's result is cast to ObservableCollection<string>; any other runtime type
            // throws InvalidCastException here.
            var colProfileData = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(StringLiterals.All_Orders);
            foreach (string obj in colProfileData)
            {
                AddSubMenuProfile.Add(obj);
            }
        }
        #endregion Update_Column_Name

        #region COLUMN_CHOOSER_WORK

        /// <summary>
        /// It will apply the selected column profile.
        /// </summary>
        private RelayCommand onClickOfProfile = null;
        public RelayCommand OnClickOfProfile
        {
            // OnSubmenuSelection receives the command parameter unchanged, expected to be the
            // RoutedEventArgs of the clicked item.
            get { return onClickOfProfile ?? (onClickOfProfile = new RelayCommand(OnSubmenuSelection)); }
        }

        /// <summary>
        /// Static backing store shared by every instance and by the static feed handlers. It is
        /// created at type initialisation, so it is non-null unless replaced through the setter.
        /// </summary>
        private static System.Collections.ObjectModel.ObservableCollection<CommonFrontEnd.Model.Order.FullyExecutedModel> fullyexecutedordercollection = new System.Collections.ObjectModel.ObservableCollection<CommonFrontEnd.Model.Order.FullyExecutedModel>();

        /// <summary>
        /// Updates the column of the first Profile name collection.
        /// </summary>
        /// <param name="profile">The column collection containing name of column in it.</param>
        private void UpdateColumnName(string profile)
        {
            try
            {
                // Connects and opens the shared MasterSharedMemory connections for both process
                // slots before reading. The finally block closes them along with this class's own
                // two connections.
                MasterSharedMemory.oDataAccessLayer.Connect((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.TouchlineForm);
                MasterSharedMemory.oDataAccessLayer.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.TouchlineForm);
                MasterSharedMemory.oDataAccessLayer1.Connect((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);

                DataGrid dg = null;

                // Looks the window up again rather than using WinFullyOrder. If no
                // FullyExecutedOrder window is open, the resulting NullReferenceException is
                // logged by the outer catch and the grid is left unchanged.
                dg = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault().dgFullyExecute;
                // Decides what an empty or Default request means. With a default profile flagged
                // in the database, it reads StaticStringVariable.Default1; otherwise it reads
                // StaticStringVariable.Default.
                Boolean DefaultProfilePresentOrNot = CommonFunctions.CheckForDefaultProfile(StringLiterals.All_Orders);

                if (DefaultProfilePresentOrNot)
                {
                    // A named request loads that profile's rows whether or not a default is
                    // flagged, e.g. "Compact" reads the rows saved as Compact. Only Default and an
                    // empty name are redirected.
                    if (profile != StaticStringVariable.Default && !string.IsNullOrEmpty(profile))
                    {
                        ProfileNm = profile;
                        obSQLiteDataReader = ReadProfileFromDB(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = StaticStringVariable.Default1;
                        obSQLiteDataReader = ReadProfileFromDB(ProfileNm);
                    }
                }
                else
                {
                    if (profile != StaticStringVariable.Default && !string.IsNullOrEmpty(profile))
                    {
                        ProfileNm = profile;
                        obSQLiteDataReader = ReadProfileFromDB(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = StaticStringVariable.Default;
                        obSQLiteDataReader = ReadProfileFromDB(ProfileNm);
                    }
                }


                // Every column is hidden first, so any column the profile rows do not name stays
                // hidden after the loop.
                ObservableCollection<DataGridColumn> tempcollection = dg.Columns;
                foreach (DataGridColumn column in tempcollection)
                {
                    column.Visibility = Visibility.Hidden;
                }

                // index counts rows read, not columns found, and becomes each matched column's
                // DisplayIndex. The order in which rows come back therefore becomes the on-screen
                // order.
                int index = 0;
                while (obSQLiteDataReader.Read())
                {
                    string dataname = string.Empty;
                    // Width used when the row's width value is null or empty.
                    int widthOfColumn = 30;

                    // Rows from the built-in Default query carry the displayed name in
                    // columnNameWithHeader; all other profile rows use columnName.
                    if (ProfileNm == StaticStringVariable.Default)
                    {
                        dataname = obSQLiteDataReader[DataBaseColumn.columnNameWithHeader]?.ToString().Trim();

                        string tempwidth = oSQLiteDataReader[DataBaseColumn.widthOfColumn]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(tempwidth))
                            widthOfColumn = Convert.ToInt32(tempwidth);
                    }
                    else
                    {
                        dataname = obSQLiteDataReader[DataBaseColumn.columnName]?.ToString().Trim();

                        string tempwidth = obSQLiteDataReader[DataBaseColumn.widthOfColumn]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(tempwidth))
                            widthOfColumn = Convert.ToInt32(tempwidth);
                    }

                    string colName = string.Empty;
                    try
                    {
                        // Takes the text between the first '(' and the next ')' as the grid
                        // header, e.g. "Buy Sell (B/S)" gives "B/S". A name without '(' throws
                        // IndexOutOfRangeException and falls back to the whole name. A null name
                        // throws NullReferenceException, leaving colName null, so no column
                        // matches.
                        colName = dataname.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception)
                    {
                        colName = dataname;
                    }

                    DataGridColumn col = null;
                    try
                    {
                        // Matches columns on their header text. A column whose Header is null
                        // throws on ToString; the catch then skips this row without advancing
                        // index.
                        col = dg.Columns.Where(z => z.Header.ToString() == colName).FirstOrDefault();
                    }
                    catch (Exception)
                    {
                        continue;
                    }

                    // A row that names no grid column leaves the grid untouched, but still
                    // advances index below.
                    if (col != null)
                    {
                        col.Visibility = Visibility.Visible;
                        col.DisplayIndex = index;
                        // The integer width converts implicitly to a fixed-size DataGridLength.
                        col.Width = widthOfColumn;
                    }

                    index++;
                }
            }
            catch (Exception exception)
            {
                ExceptionUtility.LogError(exception);
            }
            finally
            {
                // Runs on success and on failure alike. It closes this class's connections and the
                // shared MasterSharedMemory ones, then clears the SQLite connection pools; the
                // reader read above is not touched after this point.
                oDataAccessLayer.CloseConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.TouchlineForm);
                oDataAccessLayer1.CloseConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                MasterSharedMemory.oDataAccessLayer.CloseConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.TouchlineForm);
                MasterSharedMemory.oDataAccessLayer1.CloseConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                Finisar.SQLite.SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// It will read the profile name from db
        /// </summary>
        /// <param name="ProfileNm">Passed the profile name</param>
        /// <returns>It will return the data reader.</returns>
        private static SQLiteDataReader ReadProfileFromDB(string ProfileNm)
        {
            try
            {
                string query = string.Empty;
                // An empty or Default name reads the built-in column list for the AllOrders screen
                // through the TouchlineForm connection. Default1 and named profiles use the
                // ShowProfileCheckBoxes connection.
                if (ProfileNm == string.Empty || ProfileNm == StaticStringVariable.Default)
                {
                    oDataAccessLayer.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.TouchlineForm);
                    query = SQLiteQueries.CheckColumnNameWherescreenNameIsOrderProfile + StringLiterals.AllOrders;
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.TouchlineForm, query, CommandType.Text, null);
                }
                else if (ProfileNm == StaticStringVariable.Default1)
                {
                    oDataAccessLayer1.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                    // Default1 runs the fixed SearchColumnsInColProfileTable query as is, with no
                    // profile name or screen appended.
                    query = SQLiteQueries.SearchColumnsInColProfileTable;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes, query, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                    // Single quotes in the profile name are doubled before the name goes into the
                    // SQL text, so a name like Day's becomes Day''s inside the quoted literal. It
                    // is followed by the AllOrders screen filter.
                    query = SQLiteQueries.CheckColumnProfileWhereProfileNameIs + ProfileNm.Replace("'", "''") + SQLiteQueries.AndScreenName + StringLiterals.AllOrders + SQLiteQueries.QuotesForValues;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes, query, CommandType.Text, null);
                }

                // The reader is returned still open; UpdateColumnName(string) reads it and then
                // closes the connections in its finally block.
                return oSQLiteDataReader;
            }
            catch (Exception exception)
            {
                // On failure the exception is logged, and the method falls through to return the
                // static reader's current value.
                ExceptionUtility.LogError(exception);
            }
            finally
            {
            }

            return oSQLiteDataReader;
        }

        /// <summary>
        /// Saves the column profile, asking for a profile name when none is selected.
        /// </summary>
        private void OnClickOfSaveColProfileExecute()
        {
            #region WHEN_NO_PROFILE_IS_SELECTED
            // With no named profile applied (ProfileNm is Default or empty), the layout can only
            // be saved under a new name, so the user is prompted for one first.
            if (ProfileNm == StaticStringVariable.Default || ProfileNm == string.Empty)
            {
                MessageBox.Show(MessageLiterals.GiveProfileNameToSaveFilters, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                // Reuses an open FileName dialog if there is one, and otherwise creates a
                // fixed-size one. Both paths set the owner, clear the entry field and show the
                // dialog modally before reading the entered name.
                FileName test = Application.Current.Windows.OfType<FileName>().FirstOrDefault();

                // It will check the window is opened or nnot
                if (test != null)
                {
                    // If window is opened it wil take focus.
                    test.Focus();
                    test.Owner = WinFullyOrder;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    test.ShowDialog();
                    // It will ask and if user close window by clicking on cross button then that click event will be treated as cancel button and record will not get saved.
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                    {
                        return;
                    }
                }
                else
                {
                    test = new FileName();
                    test.ResizeMode = ResizeMode.NoResize;
                    test.Owner = WinFullyOrder;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    test.Activate();
                    test.ShowDialog();
                    // It will ask and if user close window by clicking on cross button then that click event will be treated as cancel button and record will not get saved.
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                    {
                        return;
                    }
                }

                // Nothing is saved unless the dialog marked the entered name as validated; an
                // unvalidated name ends the method without a message.
                if (FileNameVM.GetInstance.txtProfileNameValidated)
                {
                    // Here it will gather all the profile name and check if entered name is same or nnot
                    // if entered name is same then message will be displayed
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(StringLiterals.All_Orders);
                    // The duplicate test ignores case: "Compact" and "COMPACT" count as the same
                    // name on the All_Orders screen. A match shows a message and stops before
                    // anything is written.
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(a => a.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && a.ScreenName == StringLiterals.All_Orders))
                        {
                            MessageBox.Show(MessageLiterals.txtProfileNameExists, MessageLiterals.ProfileExistsText, MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }

                    // The new name is made the user default before its rows are written.
                    // AddColumnNameFromDB then finds it as the default and reapplies the grid from
                    // the rows just inserted, and UpdateColumnProfiles refreshes the profile lists
                    // elsewhere.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, StringLiterals.All_Orders);
                    SaveRecordForModelWindow();

                    AddColumnNameFromDB();
                    ColumnProfilingVM.UpdateColumnProfiles.Invoke();

                    // It will give some name from the database
                    string DefaultProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(StringLiterals.All_Orders);
                    // The selection on the profiling screen moves to the user's default profile,
                    // or to the first created profile when the default comes back empty.
                    if (DefaultProfileName.Equals(string.Empty) || DefaultProfileName.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = DefaultProfileName;
                    }
                }
            }
            #endregion

            #region WHEN_USER_SELECT_DEFAULT_COLUMN_PROFILE
            else if (ProfileNm == StaticStringVariable.Default1)
            {
                // With the flagged default layout showing, saving overwrites the user's default
                // profile. If the user has none, a message asks them to create a new profile
                // instead.
                string DefaultProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(StringLiterals.All_Orders);
                if (!DefaultProfileName.Equals(string.Empty))
                    this.UpdateColumn(DefaultProfileName);
                else
                {
                    MessageBox.Show(MessageLiterals.CreateNewProfile, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            #endregion

            #region WHEN_DEFAULT_PROFILE
            else
            {
                // A named profile is showing, so its stored rows are replaced with the current
                // layout.
                this.UpdateColumn(ProfileNm);
            }
            #endregion
        }

        /// <summary>
        /// This method saves the visible columns under the entered profile name
        /// </summary>
        private void SaveRecordForModelWindow()
        {
            DataGrid dg = null;
            // Needs an open FullyExecutedOrder window. This lookup sits outside the try block
            // below, so a missing window throws to the caller.
            dg = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault().dgFullyExecute;
            ObservableCollection<DataGridColumn> Columns = dg.Columns;
            ObservableCollection<ColumnModel> sortedVal = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> Sortedcollection = new ObservableCollection<ColumnModel>();
            int profileCount = dg.Columns.Where(a => a.Visibility == Visibility.Visible).Count();

            // Collects each visible column's header, display position and rendered width. The int
            // cast truncates ActualWidth, e.g. 87.6 becomes 87.
            for (int i = 0; i < dg.Columns.Count; i++)
            {
                if (dg.Columns[i].Visibility == Visibility.Visible)
                {
                    ColumnModel cm = new ColumnModel();
                    cm.Header = dg.Columns[i].Header.ToString();
                    cm.index = dg.Columns[i].DisplayIndex;
                    cm.width = (int)dg.Columns[i].ActualWidth;
                    sortedVal.Add(cm);
                }
            }

            // Sorting by DisplayIndex makes the inserts follow the on-screen order.
            // UpdateColumnName(string) turns the order in which rows are read back into
            // DisplayIndex values.
            foreach (var item in sortedVal.OrderBy(c => c.index).ToList())
            {
                Sortedcollection.Add(item);
            }

            ObservableCollection<ColumnProfilingModel> collectionForSave = new System.Collections.ObjectModel.ObservableCollection<ColumnProfilingModel>();
            var premitives = new List<TouchlineWindow>();

            // Candidate column definitions are the TouchlineWindow entries registered for the
            // All_Orders screen in MasterSharedMemory.objTouchlineCollection.
            premitives = MasterSharedMemory.objTouchlineCollection
                                                   .Where(a => a.ScreenName == StringLiterals.All_Orders)
                                                   .ToList();

            for (int i = 0; i < Sortedcollection.Count; i++)
            {
                for (int j = 0; j < premitives.Count; j++)
                {
                    // A definition matches when its FieldName contains the header wrapped in
                    // StringLiterals.Open and Close, or equals the header exactly. The first match
                    // wins, and a visible column with no matching definition is not saved.
                    if (premitives[j].FieldName.Contains(StringLiterals.Open + Sortedcollection[i].Header + StringLiterals.Close))
                    {
                        ColumnProfilingModel cpm = new ColumnProfilingModel();
                        cpm.ColumnName = premitives[j].FieldName;
                        // New rows are always flagged DefaultProfile true and take their priority
                        // from the definition's DefaultColumns.
                        cpm.DefaultProfile = true;
                        cpm.ScreenName = premitives[j].ScreenName;
                        cpm.ColPriorityValue = premitives[j].DefaultColumns;
                        cpm.width = Sortedcollection[i].width;
                        collectionForSave.Add(cpm);
                        break;
                    }
                    else if (premitives[j].FieldName == Sortedcollection[i].Header)
                    {
                        ColumnProfilingModel cpm = new ColumnProfilingModel();
                        cpm.ColumnName = premitives[j].FieldName;
                        cpm.DefaultProfile = true;
                        cpm.ScreenName = premitives[j].ScreenName;
                        cpm.ColPriorityValue = premitives[j].DefaultColumns;
                        cpm.width = Sortedcollection[i].width;
                        collectionForSave.Add(cpm);
                        break;
                    }
                }
            }

            try
            {
                // Recreated only if null; the constructor normally sets it.
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();
                oDataAccessLayer1.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                int outt = 0;

                foreach (ColumnProfilingModel obj in collectionForSave)
                {
                    // Each row becomes one INSERT built by string concatenation from screen,
                    // column name, profile name, priority, default flag and width. The profile
                    // name has its single quotes doubled; a null name adds nothing.
                    string insertQ = SQLiteQueries.InsertIntoColProfile + obj.ScreenName + SQLiteQueries.comaSeperator + obj.ColumnName + SQLiteQueries.comaSeperator + FileNameVM.GetInstance.txtProfileName?.Replace("'", "''") + SQLiteQueries.comaSeperator + obj.ColPriorityValue.ToString() + SQLiteQueries.comaSeperator + obj.DefaultProfile.ToString() + SQLiteQueries.comaSeperator + obj.width.ToString() + SQLiteQueries.EndBrackerWithSemiColons;
                    outt = oDataAccessLayer1.ExecuteNonQuery((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes, insertQ, CommandType.Text, null);
                }

                // outt holds only the last insert's result, so the success message depends on that
                // row. With no matched columns the loop never runs and no message is shown.
                if (outt > 0)
                    MessageBox.Show(MessageLiterals.UpdationSuccessful, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception exception)
            {
                ExceptionUtility.LogError(exception);
            }
            finally
            {
                oDataAccessLayer1.CloseConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                Finisar.SQLite.SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// This function is used for updating the col profiling.
        /// </summary>
        /// <param name="profile">profile of the according name</param>
        private void UpdateColumn(string profile)
        {
            try
            {
                // Loads the stored rows of the given profile, so their default flag, screen and
                // priority can be carried over into the rewritten rows.
                ColumnProfilingVM.FetchColumnsFromMemory(profile, StringLiterals.All_Orders);
                DataGrid dg = null;

                dg = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault().dgFullyExecute;
                ObservableCollection<DataGridColumn> Columns = dg.Columns;
                ObservableCollection<ColumnModel> sortedVal = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> Sortedcollection = new ObservableCollection<ColumnModel>();
                int profileCount = dg.Columns.Where(a => a.Visibility == Visibility.Visible).Count();

                // Same capture as SaveRecordForModelWindow: visible columns with header,
                // DisplayIndex and truncated ActualWidth, then sorted by DisplayIndex.
                for (int i = 0; i < dg.Columns.Count; i++)
                {
                    if (dg.Columns[i].Visibility == Visibility.Visible)
                    {
                        ColumnModel cm = new ColumnModel();
                        cm.Header = dg.Columns[i].Header.ToString();
                        cm.index = dg.Columns[i].DisplayIndex;
                        cm.width = (int)dg.Columns[i].ActualWidth;
                        sortedVal.Add(cm);
                    }
                }

                foreach (var item in sortedVal.OrderBy(c => c.index).ToList())
                {
                    Sortedcollection.Add(item);
                }

                int max = 0;

                ObservableCollection<ColumnProfilingModel> collectionForSave = new System.Collections.ObjectModel.ObservableCollection<ColumnProfilingModel>();

                // A visible column is kept only if the profile already stores it, matched by
                // wrapped header or by exact name. Visible columns not in the profile are dropped;
                // only widths and order come from the grid.
                for (int i = 0; i < Sortedcollection.Count; i++)
                {
                    for (int j = 0; j < ColumnProfilingVM.FetchedColumnsFromMemory.Count; j++)
                    {
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName.Contains(StringLiterals.Open + Sortedcollection[i].Header + StringLiterals.Close))
                        {
                            ColumnProfilingModel cpm = new ColumnProfilingModel();
                            cpm.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            cpm.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            cpm.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            cpm.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            cpm.width = Sortedcollection[i].width;
                            collectionForSave.Add(cpm);
                            break;
                        }
                        else if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName == Sortedcollection[i].Header)
                        {
                            ColumnProfilingModel cpm = new ColumnProfilingModel();
                            cpm.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            cpm.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            cpm.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            cpm.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            cpm.width = Sortedcollection[i].width;
                            collectionForSave.Add(cpm);
                            break;
                        }
                    }
                }

                oDataAccessLayer1.OpenConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                // Deletes every stored row of this profile for the AllOrders screen before
                // inserting, so the profile is replaced rather than appended to. Quotes in the
                // name are doubled in both the delete and the inserts.
                string insert1 = SQLiteQueries.DeleteColProfile + profile.Replace("'", "''") + SQLiteQueries.AndScreenName + StringLiterals.AllOrders + SQLiteQueries.QuotesForValues;
                oDataAccessLayer1.ExecuteNonQuery((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes, insert1, CommandType.Text, null);
                int outt = 0;
                foreach (ColumnProfilingModel cpm in collectionForSave)
                {
                    string insertQ = SQLiteQueries.InsertIntoColProfile + cpm.ScreenName + SQLiteQueries.comaSeperator + cpm.ColumnName + SQLiteQueries.comaSeperator + profile.Replace("'", "''") + SQLiteQueries.comaSeperator + cpm.ColPriorityValue.ToString() + SQLiteQueries.comaSeperator + cpm.DefaultProfile.ToString() + SQLiteQueries.comaSeperator + cpm.width.ToString() + SQLiteQueries.EndBrackerWithSemiColons;
                    outt = oDataAccessLayer1.ExecuteNonQuery((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes, insertQ, CommandType.Text, null);
                }

                // As in SaveRecordForModelWindow, the message depends only on the last insert's
                // row count.
                if (outt > 0)
                    MessageBox.Show(MessageLiterals.UpdationSuccessful, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception exception)
            {
                ExceptionUtility.LogError(exception);
            }
            finally
            {
                // Runs on success and on failure, closing the ShowProfileCheckBoxes connection and
                // clearing the SQLite pools.
                oDataAccessLayer1.CloseConnection((int)CommonFrontEnd.SharedMemories.ProcessForDatabase.ShowProfileCheckBoxes);
                Finisar.SQLite.SQLiteConnection.ClearAllPools();
            }
        }

        #endregion COLUMN_CHOOSER_WORK

        #region BEST_FIVE

        /// <summary>
        /// Opens the profile settings window on the column profiling page
        /// </summary>
        private void Open_Col_ProfileExecute()
        {
            // Refreshes the cached window and re-registers it. Removing the entry by Name before
            // adding it keeps a single entry in the windows dictionary.
            WinFullyOrder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault();
            if (WinFullyOrder != null)
            {
                CommonFunctions.RemoveFromWindowsDict(WinFullyOrder?.Name);
                CommonFunctions.AddInWindowsDict(WinFullyOrder);
            }

            // Reuses an open ProfileSettings window or creates a fixed-size one. Either way it is
            // owned by the main window, gets combo index 5 selected, and is shown modelessly, so
            // this method returns immediately.
            ProfileSettings test1 = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (test1 != null)
            {
                test1.Owner = Application.Current.MainWindow;
                test1.Focus();
                test1.cmbProfileSetting.SelectedIndex = 5;
                test1.Show();
                // SelectedWindow tells ColumnProfilingVM which screen the profiling page works on;
                // both branches set it after Show.
                ColumnProfilingVM.SelectedWindow = StringLiterals.All_Orders;
            }
            else
            {
                test1 = new ProfileSettings();
                test1.ResizeMode = ResizeMode.NoResize;
                test1.Owner = Application.Current.MainWindow;
                test1.Activate();
                test1.cmbProfileSetting.SelectedIndex = 5;
                test1.Show();
                var dd = test1.profilingControl.Content;
                ColumnProfilingVM.SelectedWindow = StringLiterals.All_Orders;
            }

            // The settings window is registered in the windows dictionary the same way, remove
            // then add.
            CommonFunctions.RemoveFromWindowsDict(test1?.Name);
            CommonFunctions.AddInWindowsDict(test1);
        }

        /// <summary>
        /// Copies the three brushes from the AllOrderColorVariable singleton. Each setter raises
        /// its own change notification, so the bound background, buy and sell colours update
        /// together.
        /// </summary>
        private void SetAllOrderColors()
        {
            DataGridBgColor = CommonFrontEnd.ViewModel.Profiling.AllOrderColorVariable.GetInstance.AllOrderBackGround;
            BuyForegroundColor = CommonFrontEnd.ViewModel.Profiling.AllOrderColorVariable.GetInstance.AllOrderBuyOrder;
            SellForegroundColor = CommonFrontEnd.ViewModel.Profiling.AllOrderColorVariable.GetInstance.AllOrderSellOrder;
        }

        /// <summary>
        /// Get BestFive data
        /// </summary>
        private void BestFiveExecute()
        {
            WinFullyOrder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault();
            if (WinFullyOrder != null)
            {
                CommonFunctions.RemoveFromWindowsDict(WinFullyOrder?.Name);
                CommonFunctions.AddInWindowsDict(WinFullyOrder);
            }
            var SelectedValue = SelectEntireRow;
            if (SelectedValue != null)
            {
                if (Convert.ToInt32(SelectEntireRow.ScripCode) > 0)
                {
                    long scripcode = Convert.ToInt32(SelectEntireRow.ScripCode);
                    if (CommonFunctions.GetStatusForScripBlockByUser(scripcode, (int)SocketHelper.ScripSubscribedType.BestFive))
                    {
                        return;
                    }
                }
            }

            if (SelectedValue != null)
            {
                CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(SelectedValue.ScripCode));
                BestFiveVM.MemberQueryBF();
            }
        }
        #endregion BEST_FIVE

        #region GET_DATA_OF_FULLY_EXECUTED_ORDER

        /// <summary>
        /// Method to get the Fully Execute Order data collection
        /// </summary>
        /// <param name="orderLifeCycle">Contains the order lifecycle other than the execution!.</param>
        /// <param name="status">Contains the status which is Executed.</param>
        private void GetDataFromOrderReceiver(object orderLifeCycle, string status)
        {
            // Ignores a null or empty status, statuses other than Executed, null payloads, and
            // payloads whose runtime type name differs from StringLiterals.Order; only the
            // remaining orders reach the collection.
            if (!string.IsNullOrEmpty(status))
            {
                if (status == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.Executed.ToString())
                {
                    if (orderLifeCycle != null)
                    {
                        if (orderLifeCycle.GetType().Name == StringLiterals.Order)
                        {
                            CommonFrontEnd.Model.Order.OrderModel orderModel = new CommonFrontEnd.Model.Order.OrderModel();
                            orderModel = (orderLifeCycle as CommonFrontEnd.Model.Order.OrderModel);
                            // The order's own InternalOrderStatus, not the status argument,
                            // decides in GetDataFromLiveFeedInFullyExecute whether its row is
                            // refreshed or removed.
                            GetDataFromLiveFeedInFullyExecute(orderModel);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// This function is used for reading the Data of all oder if anything is there in order screen.
        /// </summary>
        /// <param name="status">This paramater tells the execured staus of order.</param>
        public void ReadDataFromOrderMemory(string status)
        {
            // Only the Executed status string triggers the replay. A null or empty dictionary
            // leaves the collection unchanged.
            if (status == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.Executed.ToString())
            {
                if (MemoryManager.OrderDictionary != null && MemoryManager.OrderDictionary.Count > 0)
                {
                    // Each stored order already marked Executed goes through the same upsert as
                    // live updates, so the same key and OrderNumber checks apply.
                    foreach (CommonFrontEnd.Model.Order.OrderModel oModel in MemoryManager.OrderDictionary.Values.Where(a => a.InternalOrderStatus == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.Executed.ToString()))
                    {
                        GetDataFromLiveFeedInFullyExecute(oModel);
                    }
                }
            }
        }

        /// <summary>
        /// This function is used for managing the object for colleciton and after that it will aslo check in the position.
        /// </summary>
        /// <param name="orderModel">Takes the obji of order model.</param>
        private static void GetDataFromLiveFeedInFullyExecute(CommonFrontEnd.Model.Order.OrderModel orderModel)
        {
            // Executed orders are inserted or refreshed. Any other status removes a listed order,
            // so an order that leaves the Executed state disappears from the grid.
            if (orderModel.InternalOrderStatus == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.Executed.ToString())
            {
                FullyExecuteDataManage(orderModel);
            }
            else
            {
                DeleteDataFromFullyExecute(orderModel);
            }
        }

        /// <summary>
        /// It will delete the order from the order
        /// </summary>
        /// <param name="orderModel">Passes the order model object.</param>
        private static void DeleteDataFromFullyExecute(CommonFrontEnd.Model.Order.OrderModel orderModel)
        {
            if (FullyExecutedOrderCollection != null)
            {
                if (FullyExecutedOrderCollection.Count > 0)
                {
                    // Rows are found by OrderKey and only the first row with that key is removed.
                    // An absent key removes nothing, and the -1 check guards RemoveAt.
                    if (FullyExecutedOrderCollection.Any(a => a.OrderKey == orderModel.OrderKey))
                    {
                        int val = FullyExecutedOrderCollection.IndexOf(FullyExecutedOrderCollection.Where(a => a.OrderKey == orderModel.OrderKey).FirstOrDefault());
                        if (val != -1)
                        {
                            FullyExecutedOrderCollection.RemoveAt(val);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// It will take order model and mange the object
        /// and it ill also add to collection
        /// </summary>
        /// <param name="orderModel">Takes the order model.</param>
        private static void FullyExecuteDataManage(CommonFrontEnd.Model.Order.OrderModel orderModel)
        {
            // Builds a fresh row every time; an existing row is replaced by this new object rather
            // than updated field by field.
            CommonFrontEnd.Model.Order.FullyExecutedModel tempForFullyExecute = new CommonFrontEnd.Model.Order.FullyExecutedModel();

            tempForFullyExecute.BuySell = orderModel.BuySellIndicator;
            tempForFullyExecute.ClientID = orderModel.ClientId;
            tempForFullyExecute.ClientType = orderModel.ClientType;
            tempForFullyExecute.OrdID = orderModel.OrderId.ToString();
            // Numeric copy of the order id so that sorting by it is numeric, not textual;
            // Convert.ToUInt64 throws OverflowException for a negative id.
            tempForFullyExecute.OrdIdForSort = Convert.ToUInt64(orderModel.OrderId);
            tempForFullyExecute.OrdType = orderModel.OrderType;
            tempForFullyExecute.Qty = orderModel.TradedQty;
            tempForFullyExecute.ScripID = orderModel.Symbol;
            tempForFullyExecute.ScripCode = orderModel.ScripCode.ToString();
            tempForFullyExecute.ScripCodeInInteger = orderModel.ScripCode;
            tempForFullyExecute.ScripGroup = orderModel.Group.ToString();
            tempForFullyExecute.CPCode = orderModel.ParticipantCode;
            string segType = CommonFrontEnd.Common.CommonFunctions.GetSegmentID(orderModel.ScripCode);
            tempForFullyExecute.segment = segType;
            tempForFullyExecute.ActionBy = orderModel.ActionBy;
            // Number of price decimals for the scrip in its segment. It is used below both to
            // scale the stored value down and to pick the display format.
            int CheckDecimal = CommonFunctions.GetDecimal(Convert.ToInt32(orderModel.ScripCode), StringLiterals.Cash, segType);
            if (orderModel.IsStopLossTrigger)
            {
                // Stop-loss triggered orders carry only hour, minute and second, so they are
                // placed on a fixed date; e.g. 9, 5 and 7 give the text "2000-01-01 9:5:7" before
                // conversion.
                string dummyDate = string.Format("2000-01-01 {0}:{1}:{2}", orderModel.Hour.ToString(), orderModel.Minute.ToString(), orderModel.Second.ToString());
                tempForFullyExecute.Time = Convert.ToDateTime(dummyDate);
            }
            else
                tempForFullyExecute.Time = Convert.ToDateTime(orderModel.Time);
            // Timeonly comes from the dummy-dated time for stop-loss triggers and is parsed from
            // orderModel.Time otherwise.
            DateTime ressss = orderModel.IsStopLossTrigger ? Convert.ToDateTime(tempForFullyExecute.Time) : DateTime.Parse(orderModel.Time);
            tempForFullyExecute.Timeonly = ressss.ToString(StringLiterals.TimeFormatLive);

            // A zero quantity skips the average, avoiding a division by zero and leaving AvgRate
            // and AvgRateInDoubleForSorting unset on the new row.
            if (tempForFullyExecute.Qty > 0)
            {
                // Here if else is used for formatting the values.
                if (CheckDecimal == 2)
                {
                    // Average = NetOrderValue / Qty / 10^CheckDecimal, e.g. 250000 over 10 units
                    // with 2 decimals is 25000 / 100 = 250, formatted by TwoDecimalToken. The
                    // unformatted double is kept for sorting.
                    tempForFullyExecute.AvgRate = string.Format(StaticStringVariable.TwoDecimalToken, ((orderModel.NetOrderValue / tempForFullyExecute.Qty) / Math.Pow(10, CheckDecimal)));
                    tempForFullyExecute.AvgRateInDoubleForSorting = ((orderModel.NetOrderValue / tempForFullyExecute.Qty) / Math.Pow(10, CheckDecimal));
                }
                else if (CheckDecimal == 4)
                {
                    // Example with 4 decimals: 1234500 over 5 units is 246900 / 10000 = 24.69,
                    // formatted by FourDecimalToken.
                    tempForFullyExecute.AvgRate = string.Format(StaticStringVariable.FourDecimalToken, ((orderModel.NetOrderValue / tempForFullyExecute.Qty) / Math.Pow(10, CheckDecimal)));
                    tempForFullyExecute.AvgRateInDoubleForSorting = ((orderModel.NetOrderValue / tempForFullyExecute.Qty) / Math.Pow(10, CheckDecimal));
                }
                else
                {
                    // Any other decimal count still divides by 10^CheckDecimal, but is shown with
                    // TwoDecimalToken.
                    tempForFullyExecute.AvgRate = string.Format(StaticStringVariable.TwoDecimalToken, ((orderModel.NetOrderValue / tempForFullyExecute.Qty) / Math.Pow(10, CheckDecimal)));
                    tempForFullyExecute.AvgRateInDoubleForSorting = ((orderModel.NetOrderValue / tempForFullyExecute.Qty) / Math.Pow(10, CheckDecimal));
                }
            }

            // The row key combines scrip code and order id through StringLiterals.ScripCodeDash.
            // DeleteDataFromFullyExecute and the lookup below compare stored keys with
            // orderModel.OrderKey.
            tempForFullyExecute.OrderKey = string.Format(StringLiterals.ScripCodeDash, orderModel.ScripCode, orderModel.OrderId);
            tempForFullyExecute.SegmentID = orderModel.SegmentFlag;
            if (FullyExecutedOrderCollection != null)
            {
                if (FullyExecutedOrderCollection.Count > 0)
                {
                    // Upsert: a row with the same key is overwritten at its index. The count does
                    // not change, so the title is left as it is.
                    if (FullyExecutedOrderCollection.Any(a => a.OrderKey == orderModel.OrderKey))
                    {
                        int positionOfScripcode = FullyExecutedOrderCollection.IndexOf(FullyExecutedOrderCollection.Where(a => a.OrderKey == orderModel.OrderKey).FirstOrDefault());
                        FullyExecutedOrderCollection[positionOfScripcode] = tempForFullyExecute;
                    }
                    else if (!FullyExecutedOrderCollection.Any(a => a.OrdID == orderModel.OrderNumber))
                    {
                        // A new row is added only when no row has an OrdID equal to the order's
                        // OrderNumber. Each add pushes the new count to the title through
                        // updateTitle.
                        FullyExecutedOrderCollection.Add(tempForFullyExecute);
                        updateTitle.Invoke(FullyExecutedOrderCollection.Count);
                    }
                }
                else
                {
                    // With an empty collection, the same OrderNumber check runs before the first
                    // row is added.
                    if (!FullyExecutedOrderCollection.Any(a => a.OrdID == orderModel.OrderNumber))
                    {
                        FullyExecutedOrderCollection?.Add(tempForFullyExecute);
                        updateTitle.Invoke(FullyExecutedOrderCollection.Count);
                    }
                }
            }
        }

        #endregion GET_DATA_OF_FULLY_EXECUTED_ORDER

        #region EXPORT_TO_EXCEL

        /// <summary>
        /// Exports the fully executed orders of the selected segment.
        /// </summary>
        private void ColFullyExecute()
        {
            // An empty collection shows a message and exports nothing. Otherwise
            // UtilityTradeDetails.SelectedID picks the filter, price factor and file format, and a
            // value with no branch below does nothing.
            if (FullyExecutedOrderCollection.Count == 0)
            {
                MessageBox.Show(MessageLiterals.MessageOpenPositionIsNull, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            else
            {
                #region CASH
                // SelectedID 1 exports rows whose segment text is Equity or Debt. If there are
                // none, a message is shown instead of the file dialog.
                if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == 1)
                {
                    IEnumerable<CommonFrontEnd.Model.Order.FullyExecutedModel> equityOrders = FullyExecutedOrderCollection.Where(a => a.segment == CommonFrontEnd.Common.Enumerations.Segment.Equity.ToString());
                    IEnumerable<CommonFrontEnd.Model.Order.FullyExecutedModel> debtOrders = FullyExecutedOrderCollection.Where(a => a.segment == CommonFrontEnd.Common.Enumerations.Segment.Debt.ToString());
                    if (equityOrders.Count() > 0 || debtOrders.Count() > 0)
                    {
                        StreamWriter sw = null;
                        SaveFileDialog dlg = new SaveFileDialog();
                        // The start folder is the parent of the resolved Reports path, so with a
                        // plain folder name it is the current directory itself. It is created if
                        // it does not exist.
                        dlg.InitialDirectory = Path.Combine(new string[]
                        {
                        Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports)))
                        });
                        if (!Directory.Exists(dlg.InitialDirectory))
                            Directory.CreateDirectory(dlg.InitialDirectory);
                        dlg.DefaultExt = StringLiterals.DotCsv;
                        dlg.Filter = StringLiterals.ExcelFile + StringLiterals.StarCsv;
                        // GetValueOrDefault treats a cancelled or closed dialog (false or null) as
                        // no export.
                        if (dlg.ShowDialog().GetValueOrDefault())
                        {
                            try
                            {
                                // Rows are written newest first by Time.
                                List<CommonFrontEnd.Model.Order.FullyExecutedModel> FullOrderCashSeriesData = FullyExecutedOrderCollection.Where(m => m.segment == CommonFrontEnd.Common.Enumerations.Segment.Equity.ToString() || m.segment == CommonFrontEnd.Common.Enumerations.Segment.Debt.ToString()).OrderByDescending(k => k.Time).ToList();
                                // The file is overwritten, not appended to, and is written as
                                // UTF-8.
                                sw = new StreamWriter(dlg.FileName, false, Encoding.UTF8);
                                sw.Write(StaticStringVariable.HeadersInFullExecutedOrder);
                                sw.Write(sw.NewLine);
                                foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullOrderCashSeriesData)
                                {
                                    // Each row is one line of fields separated by
                                    // StaticStringVariable.SemiColen. The average rate is parsed
                                    // back from its formatted text and multiplied by 100, e.g.
                                    // "250.00" is written as 25000; a row whose AvgRate was never
                                    // set converts to 0.
                                    sw.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 100).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen +
   data.CPCode + StaticStringVariable.SemiColen + data.segment + StaticStringVariable.SemiColen + data.ActionBy);
                                    sw.Write(sw.NewLine);
                                }

                                MessageBox.Show(MessageLiterals.OrderExportMessage + dlg.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }
                            catch (IOException exception)
                            {
                                // An IOException, such as the target file being open elsewhere,
                                // gets its own message, and any other failure gets the generic
                                // one. In both cases the finally block flushes and closes whatever
                                // was already written.
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            catch (Exception exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            finally
                            {
                                if (sw != null)
                                {
                                    sw.Flush();
                                    sw.Close();
                                }
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MessageLiterals.MessageCashSeriesIsNull, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                #endregion

                #region CURRENCY
                else if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == 4)
                {
                    // SelectedID 4 filters on the numeric SegmentID 4 rather than the segment
                    // text, with the same layout and factor 100 as the first branch.
                    if (FullyExecutedOrderCollection.Where(a => a.SegmentID == 4).Count() > 0)
                    {
                        StreamWriter sw3 = null;
                        SaveFileDialog dlg3 = new SaveFileDialog();
                        dlg3.InitialDirectory = Path.Combine(new string[]
                        {
                        Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports)))
                        });
                        if (!Directory.Exists(dlg3.InitialDirectory))
                            Directory.CreateDirectory(dlg3.InitialDirectory);
                        dlg3.DefaultExt = StringLiterals.DotCsv;
                        dlg3.Filter = StringLiterals.ExcelFile + StringLiterals.StarCsv;
                        if (dlg3.ShowDialog().GetValueOrDefault())
                        {
                            try
                            {
                                List<CommonFrontEnd.Model.Order.FullyExecutedModel> FullOrderCurrencyData = FullyExecutedOrderCollection.Where(m => m.SegmentID == 4).OrderByDescending(k => k.Time).ToList();

                                sw3 = new StreamWriter(dlg3.FileName, false, Encoding.UTF8);
                                sw3.Write(StaticStringVariable.HeadersInFullExecutedOrder);
                                sw3.Write(sw3.NewLine);

                                foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullOrderCurrencyData)
                                {
                                    sw3.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 100f).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen +
                                        data.CPCode + StaticStringVariable.SemiColen + data.segment + StaticStringVariable.SemiColen + data.ActionBy);
                                    sw3.Write(sw3.NewLine);
                                }

                                MessageBox.Show(MessageLiterals.OrderExportMessage + dlg3.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }
                            catch (IOException exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            catch (Exception exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            finally
                            {
                                if (sw3 != null)
                                {
                                    sw3.Flush();
                                    sw3.Close();
                                }
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MessageLiterals.MessageCurrencyIsNull, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                #endregion

                #region COMMODITY
                else if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == 5)
                {
                    // SelectedID 5 exports rows with SegmentID 5, with the same layout and factor
                    // 100.
                    if (FullyExecutedOrderCollection.Where(a => a.SegmentID == 5).Count() > 0)
                    {
                        StreamWriter sw7 = null;
                        SaveFileDialog dlg7 = new SaveFileDialog();
                        dlg7.InitialDirectory = Path.Combine(new string[]
                        {
                        Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports)))
                        });
                        if (!Directory.Exists(dlg7.InitialDirectory))
                            Directory.CreateDirectory(dlg7.InitialDirectory);
                        dlg7.DefaultExt = StringLiterals.DotCsv;
                        dlg7.Filter = StringLiterals.ExcelFile + StringLiterals.StarCsv;
                        if (dlg7.ShowDialog().GetValueOrDefault())
                        {
                            try
                            {
                                List<CommonFrontEnd.Model.Order.FullyExecutedModel> FullOrderCommodityData = FullyExecutedOrderCollection.Where(m => m.SegmentID == 5).OrderByDescending(k => k.Time).ToList();

                                sw7 = new StreamWriter(dlg7.FileName, false, Encoding.UTF8);
                                sw7.Write(StaticStringVariable.HeadersInFullExecutedOrder);
                                sw7.Write(sw7.NewLine);

                                foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullOrderCommodityData)
                                {
                                    sw7.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 100f).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen + data.CPCode + StaticStringVariable.SemiColen +
                                        data.segment + StaticStringVariable.SemiColen + data.ActionBy);

                                    sw7.Write(sw7.NewLine);
                                }

                                MessageBox.Show(MessageLiterals.OrderExportMessage + dlg7.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }
                            catch (IOException exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            catch (Exception exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            finally
                            {
                                if (sw7 != null)
                                {
                                    sw7.Flush();
                                    sw7.Close();
                                }
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MessageLiterals.MessageCommodityIsNull, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                #endregion

                #region CASH GROUP WISE
                else if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == 2)
                {
                    // SelectedID 2 exports rows whose segment text is Derivative, with factor 100.
                    IEnumerable<CommonFrontEnd.Model.Order.FullyExecutedModel> derivativeOrders = FullyExecutedOrderCollection.Where(a => a.segment == CommonFrontEnd.Common.Enumerations.Segment.Derivative.ToString());
                    if (derivativeOrders.Count() > 0)
                    {
                        StreamWriter sw1 = null;
                        SaveFileDialog dlg1 = new SaveFileDialog();
                        dlg1.InitialDirectory = Path.Combine(new string[]
                        {
                        Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports)))
                        });
                        if (!Directory.Exists(dlg1.InitialDirectory))
                            Directory.CreateDirectory(dlg1.InitialDirectory);
                        dlg1.DefaultExt = StringLiterals.DotCsv;
                        dlg1.Filter = StringLiterals.ExcelFile + StringLiterals.StarCsv;
                        if (dlg1.ShowDialog().GetValueOrDefault())
                        {
                            try
                            {
                                List<CommonFrontEnd.Model.Order.FullyExecutedModel> FullOrderDebtData = FullyExecutedOrderCollection.Where(m => m.segment == CommonFrontEnd.Common.Enumerations.Segment.Derivative.ToString()).OrderByDescending(k => k.Time).ToList();

                                sw1 = new StreamWriter(dlg1.FileName, false, Encoding.UTF8);
                                sw1.Write(StaticStringVariable.HeadersInFullExecutedOrder);
                                sw1.Write(sw1.NewLine);
                                foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullOrderDebtData)
                                {
                                    sw1.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 100f).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen +
                                        data.CPCode + StaticStringVariable.SemiColen + data.segment + StaticStringVariable.SemiColen + data.ActionBy);
                                    sw1.Write(sw1.NewLine);
                                }

                                MessageBox.Show(MessageLiterals.OrderExportMessage + dlg1.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }
                            catch (IOException exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            catch (Exception exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            finally
                            {
                                if (sw1 != null)
                                {
                                    sw1.Flush();
                                    sw1.Close();
                                }
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MessageLiterals.MessageFullyExecutedPositionIsNull, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                #endregion

                #region DEFAULT
                else if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == -1)
                {
                    // SelectedID -1 exports every row, newest first, with no segment filter and no
                    // empty check beyond the one at the top.
                    StreamWriter sw5 = null;
                    SaveFileDialog dlg5 = new SaveFileDialog();
                    dlg5.InitialDirectory = Path.Combine(new string[]
                    {
                    Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports)))
                    });
                    if (!Directory.Exists(dlg5.InitialDirectory))
                        Directory.CreateDirectory(dlg5.InitialDirectory);
                    dlg5.DefaultExt = StringLiterals.DotCsv;
                    dlg5.Filter = StringLiterals.ExcelFile + StringLiterals.StarCsv;
                    if (dlg5.ShowDialog().GetValueOrDefault())
                    {
                        try
                        {
                            sw5 = new StreamWriter(dlg5.FileName, false, Encoding.UTF8);
                            sw5.Write(StaticStringVariable.HeadersInFullExecutedOrder);
                            sw5.Write(sw5.NewLine);
                            foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullyExecutedOrderCollection.OrderByDescending(k => k.Time))
                            {
                                // The decimal count is looked up per row with no segment. A count
                                // of 2 restores the rate with factor 100 and any other count with
                                // 10000, e.g. "24.6900" becomes 246900.
                                int CheckDecimal = CommonFunctions.GetDecimal(Convert.ToInt32(data.ScripCode), StringLiterals.Cash, null);

                                if (CheckDecimal == 2)
                                    sw5.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 100f).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen +
  data.CPCode + StaticStringVariable.SemiColen + data.segment + StaticStringVariable.SemiColen + data.ActionBy);
                                else
                                    sw5.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 10000f).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen +
  data.CPCode + StaticStringVariable.SemiColen + data.segment + StaticStringVariable.SemiColen + data.ActionBy);
                                sw5.Write(sw5.NewLine);
                            }

                            MessageBox.Show(MessageLiterals.OrderExportMessage + dlg5.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }
                        catch (IOException exception)
                        {
                            ExceptionUtility.LogError(exception);
                            MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                        }
                        catch (Exception exception)
                        {
                            ExceptionUtility.LogError(exception);
                            MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                        }
                        finally
                        {
                            if (sw5 != null)
                            {
                                sw5.Flush();
                                sw5.Close();
                            }
                        }
                    }
                }
                #endregion
                #region Xpesss Format
                else if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == 6)
                {
                    StreamWriter sw5 = null;
                    SaveFileDialog dlg5 = new SaveFileDialog();
                    dlg5.InitialDirectory = Path.Combine(new string[] { Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports))) });
                    if (!Directory.Exists(dlg5.InitialDirectory))
                        Directory.CreateDirectory(dlg5.InitialDirectory);
                    // SelectedID 6 writes a .dat file using the encoding from
                    // CommonFunctions.PipeFormatEncoder and a fixed first line,
                    // StaticStringVariable.XpressFEData, across all rows.
                    dlg5.DefaultExt = StringLiterals.DotDat;
                    dlg5.Filter = StringLiterals.ExcelFile + "|*.dat";
                    if (dlg5.ShowDialog().GetValueOrDefault())
                    {
                        try
                        {
                            sw5 = new StreamWriter(dlg5.FileName, false, CommonFunctions.PipeFormatEncoder());
                            sw5.WriteLine(StaticStringVariable.XpressFEData);
                            foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullyExecutedOrderCollection.OrderByDescending(k => k.Time).ToList())
                            {
                                int CheckDecimal = CommonFunctions.GetDecimal(Convert.ToInt32(data.ScripCode), StringLiterals.Cash, null);

                                // Fields are joined by StaticStringVariable.pipe and each line
                                // ends with pipeEnd before the newline. The rate is multiplied by
                                // 10^CheckDecimal for the row's scrip, undoing the division in
                                // FullyExecuteDataManage, e.g. 250.00 with 2 decimals gives 25000.
                                sw5.WriteLine(data.BuySell + StaticStringVariable.pipe + data.ScripID + StaticStringVariable.pipe + data.Qty.ToString()
                                    + StaticStringVariable.pipe + ((Convert.ToDouble(data.AvgRate)) * Math.Pow(10, CheckDecimal)).ToString() + StaticStringVariable.pipe + data.ScripCode + StaticStringVariable.pipe +
                                    data.ScripGroup + StaticStringVariable.pipe + data.ClientID + StaticStringVariable.pipe + data.Timeonly +
                                    StaticStringVariable.pipe + data.OrdID + data.OrdType + StaticStringVariable.pipe + data.ClientType +
                                    StaticStringVariable.pipe + data.AvgDirtyPrice + StaticStringVariable.pipe +
                                     data.CPCode + StaticStringVariable.pipe + data.segment + StaticStringVariable.pipe + data.ActionBy + StaticStringVariable.pipeEnd);
                            }
                            MessageBox.Show(MessageLiterals.OrderExportMessage + dlg5.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        }
                        catch (IOException exception)
                        {
                            ExceptionUtility.LogError(exception);
                            MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                        }
                        catch (Exception exception)
                        {
                            ExceptionUtility.LogError(exception);
                            MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                        }
                        finally
                        {
                            if (sw5 != null)
                            {
                                sw5.Flush();
                                sw5.Close();
                            }
                        }
                    }
                }
                #endregion

                #region DERIVATIVE
                else if (CommonFrontEnd.Global.UtilityTradeDetails.GetInstance.SelectedID == 3)
                {
                    // SelectedID 3 exports rows with SegmentID 3 and multiplies the rate by 10000.
                    if (FullyExecutedOrderCollection.Where(a => a.SegmentID == 3).Count() > 0)
                    {
                        StreamWriter sw9 = null;
                        SaveFileDialog dlg9 = new SaveFileDialog();
                        dlg9.InitialDirectory = Path.Combine(new string[]
                            {
                        Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringLiterals.Reports)))
                            });
                        if (!Directory.Exists(dlg9.InitialDirectory))
                            Directory.CreateDirectory(dlg9.InitialDirectory);
                        dlg9.DefaultExt = StringLiterals.DotCsv;
                        dlg9.Filter = StringLiterals.ExcelFile + StringLiterals.StarCsv;
                        if (dlg9.ShowDialog().GetValueOrDefault())
                        {
                            try
                            {
                                List<CommonFrontEnd.Model.Order.FullyExecutedModel> FullOrderDerivativeData = FullyExecutedOrderCollection.Where(m => m.SegmentID == 3).OrderByDescending(k => k.Time).ToList();

                                sw9 = new StreamWriter(dlg9.FileName, false, Encoding.UTF8);
                                sw9.Write(StaticStringVariable.HeadersInFullExecutedOrder);
                                sw9.Write(sw9.NewLine);
                                foreach (CommonFrontEnd.Model.Order.FullyExecutedModel data in FullOrderDerivativeData)
                                {
                                    sw9.Write(data.BuySell + StaticStringVariable.SemiColen + data.ScripID + StaticStringVariable.SemiColen + data.Qty.ToString() + StaticStringVariable.SemiColen + ((Convert.ToDouble(data.AvgRate)) * 10000f).ToString() + StaticStringVariable.SemiColen + data.ScripCode + StaticStringVariable.SemiColen + data.ScripGroup + StaticStringVariable.SemiColen + data.ClientID + StaticStringVariable.SemiColen + data.Timeonly + StaticStringVariable.SemiColen + data.OrdID + data.OrdType + StaticStringVariable.SemiColen + data.ClientType + StaticStringVariable.SemiColen + data.AvgDirtyPrice + StaticStringVariable.SemiColen +
data.CPCode + StaticStringVariable.SemiColen + data.segment + StaticStringVariable.SemiColen + data.ActionBy);
                                    sw9.Write(sw9.NewLine);
                                }

                                MessageBox.Show(MessageLiterals.OrderExportMessage + dlg9.FileName.ToString(), StaticStringVariable.FileSaved, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                            }
                            catch (IOException exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            catch (Exception exception)
                            {
                                ExceptionUtility.LogError(exception);
                                MessageBox.Show(MessageLiterals.FileNotOpenedText, MessageLiterals.ErrorPopup, MessageBoxButton.OK, MessageBoxImage.Error);
                            }
                            finally
                            {
                                if (sw9 != null)
                                {
                                    sw9.Flush();
                                    sw9.Close();
                                }
                            }
                        }
                    }
                    else
                    {
                        MessageBox.Show(MessageLiterals.MessageDerivativeIsNull, MessageLiterals.TouchlineText, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }
                #endregion
            }
        }

        #endregion EXPORT_TO_EXCEL

        #region BACK_TO_MENU_SCREEN

        /// <summary>
        /// This function takes back to main page.
        /// </summary>
        /// <param name="a">accepts the object parameter</param>
        private void BackToMenuScreen(object a)
        {
            // Escape path: it stores the window position, brings the owner forward, removes the
            // window from the windows dictionary and hides it. A hidden window, unlike a closed
            // one, still appears in Application.Current.Windows lookups.
            WinFullyOrder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.FullyExecutedOrder>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(WinFullyOrder);
            // The owner, if any, is re-enabled, focused and activated before this window hides.
            if (WinFullyOrder.Owner != null)
            {
                WinFullyOrder.Owner.IsEnabled = true;
                WinFullyOrder.Owner.Focus();
                WinFullyOrder.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(WinFullyOrder?.Name);

            WinFullyOrder?.Hide();

            // Focus then returns to the main window through MainWindowVM's static
            // FocusOnMainWindow hook.
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        #endregion BACK_TO_MENU_SCREEN
    }
}
