/*
 * Shows the trader list in the AllTradersView window and lays out, saves and exports that window's
 * grid columns. LoadTraderList copies the trader memory into AvailableTraderList. GetProfile and
 * ApplyProfile read a column list from SQLite, hide every grid column, then show the listed ones
 * in order with their widths. SaveAsNewProfile, AddDefaultProfile and SaveonClick write the
 * visible columns back as profile rows, and bindable commands drive closing, grid lines, export
 * and the profile menu. The AllTradersView window must already be open when the singleton is
 * built, since the constructor looks up its grid.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.Common;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

namespace CommonFrontEnd.ViewModel.Institution
{
    // The constants of this part, not 008's StringConstants of the global namespace.
    using StringConstants = CommonFrontEnd.Common.StringConstants;

    /// <summary>
    /// Single shared view model for the traders window, reached through GetInstance; its static
    /// fields (view, data access layers, profile name, action) are shared by every instance.
    /// </summary>
    public class AllTradersViewModel : BaseViewModel
    {
        #region Public Variables

        /// <summary>
        /// Grid row index captured by the SelectedAvailableTrader setter each time the selection
        /// changes.
        /// </summary>
        public int dgIndex = 0;
        #endregion
        #region Private Variables

        /// <summary>
        /// Backing field for the lazily created GetInstance singleton.
        /// </summary>
        public static AllTradersViewModel _getinstance = null;
        private ObservableCollection<DealerTraderModel> _AvailableTraderList;
        private DealerTraderModel _SelectedAvailableTrader;
        private int _AvailableTradersCount;
        /// <summary>
        /// Cached traders window, set on first construction and refreshed by CloseAllTradersView;
        /// EnableGridLines_visible and the SelectedAvailableTrader setter read its grid.
        /// </summary>
        public static AllTradersView allTradersView = null;
        /// <summary>
        /// Current grid-lines state, passed by ref to the grid-lines helper, which returns the new
        /// state.
        /// </summary>
        private string _GridLinesVisibility = StringConstants.GridlinesVisibility;

        /// <summary>
        /// Holds the reader that FetchColumnListfromDB creates; ApplyProfile stores the same reader
        /// in obSQLiteDataReader, so both fields refer to one reader during a read.
        /// </summary>
        public SQLiteDataReader oSQLiteDataReader = null;
        public SQLiteDataReader obSQLiteDataReader = null;
        /// <summary>
        /// Static data access layer for database index 0, used for the built-in default column
        /// layout and created on first use in FetchColumnListfromDB.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer = null;
        /// <summary>
        /// Name of the profile that ApplyProfile last applied; SaveAsNewProfile uses it to choose
        /// between creating a new profile, overwriting the user default, or overwriting this
        /// profile.
        /// </summary>
        public string ProfileNm = string.Empty;

        #endregion

        #region Constructor
        public AllTradersViewModel()
        {
            // Loads traders and hooks grid key events before any column layout is applied, then
            // applies the user's profile. The static LoadColumnProfiling action lets other code
            // re-run GetProfile, and each construction adds one more handler to it.
            AllTradersClosingEvent();
            GetProfile();
            LoadColumnProfiling += new Action(GetProfile);
        }

        #endregion

        #region Public Function

        void GetProfile()
        {
            // An empty result means this screen has no user default profile, so the layout falls
            // back to StringConstants.ProfileName, the built-in column set.
            string Profile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(StringConstants.Institution_AllTraders);
            if (Profile.Equals(string.Empty) || string.IsNullOrEmpty(Profile))
                ApplyProfile(StringConstants.ProfileName);
            else
                ApplyProfile(Profile);
        }

        /// <summary>
        /// Fills the submenu of saved profiles for this screen; bound through the AddMenuColProfile
        /// command.
        /// </summary>
        private void GetMenuProfile()
        {
            if (AddSubMenuProfile == null) AddSubMenuProfile = new ObservableCollection<string>();
            // Cleared before refilling so reopening the menu does not list a profile twice.
            AddSubMenuProfile.Clear();

            ObservableCollection<string> LoadProfile = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(StringConstants.Institution_AllTraders);

            foreach (string getItem in LoadProfile)
            {
                AddSubMenuProfile.Add(getItem);
            }
        }

        /// <summary>
        /// Public function from AllTraders View to select the column profiling submenu item
        /// </summary>
        /// <param name="sender"></param>
        public void OnSubmenuSelection(object sender)
        {
            // The command parameter must be the RoutedEventArgs of the click, with a
            // HeaderedItemsControl such as a menu item as its OriginalSource; the item's header is
            // taken as the profile name.
            RoutedEventArgs e = sender as RoutedEventArgs;
            SelectedProfilename = ((HeaderedItemsControl)e.OriginalSource).Header.ToString();

            // Loads this profile's columns into ColumnProfilingVM.FetchedColumnsFromMemory, which
            // the loop below and SaveonClick read.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, StringConstants.Institution_AllTraders);

            ObservableCollection<ColumnProfilingModel> _ColumnsToBeApplicable = new ObservableCollection<ColumnProfilingModel>();
            _ColumnsToBeApplicable = ColumnProfilingVM.FetchedColumnsFromMemory;

            List<string> ColumnList = new List<string>();
            for (int nAllIndx = 0; nAllIndx < _ColumnsToBeApplicable.Count; nAllIndx++)
            {
                string SelectedPrfNm = _ColumnsToBeApplicable.Select(x => x.ColProfile).FirstOrDefault();
                if (SelectedProfilename == SelectedPrfNm)
                {
                    ColumnList.Add(_ColumnsToBeApplicable[nAllIndx].ColumnName);
                }
            }

            // The grid itself is changed only here, by reading the chosen profile's rows from the
            // database.
            ApplyProfile(SelectedProfilename);
        }

        #endregion

        #region Private Function
        /// <summary>
        /// Chooses which column rows to read, then rebuilds the grid layout from them: every column
        /// is hidden, and each row read shows the matching column at the next display position with
        /// the stored width. Any exception, including a missing traders window, is logged and the
        /// grid keeps whatever state it had reached.
        /// </summary>
        private void ApplyProfile(string profilenm)
        {
            try
            {
                // Connects and opens the shared data access layers for database indices 0 and 1
                // before reading.
                MasterSharedMemory.oDataAccessLayer.Connect(0);
                MasterSharedMemory.oDataAccessLayer.OpenConnection(0);
                MasterSharedMemory.oDataAccessLayer1.Connect(1);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);

                DataGrid dgTrader = null;
                // Needs an open AllTradersView; if none is open, FirstOrDefault returns null, and
                // the resulting exception goes to the catch below.
                dgTrader = Application.Current.Windows.OfType<AllTradersView>().FirstOrDefault().dgTrader;
                bool IscheckDefaultProfileExist = CommonFunctions.CheckForDefaultProfile(StringConstants.Institution_AllTraders);

                // Must be created before FetchColumnListfromDB, whose profile branches use this
                // static layer on index 1.
                if (oDataAccessLayer1 == null) oDataAccessLayer1 = new DataAccessLayer();
                //Profile Working..
                if (IscheckDefaultProfileExist)
                {
                    // With a saved user default: a named profile such as "MyCols" reads its own
                    // rows, while ProfileName or an empty name switches to PrfleDefaultNm so that
                    // the user's default rows are read instead of the built-in set.
                    if (!profilenm.Equals(StringConstants.ProfileName) && !string.IsNullOrEmpty(profilenm))
                    {
                        ProfileNm = profilenm;
                        obSQLiteDataReader = FetchColumnListfromDB(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = StringConstants.PrfleDefaultNm;
                        obSQLiteDataReader = FetchColumnListfromDB(ProfileNm);
                    }
                }
                else
                {
                    if (profilenm != StringConstants.ProfileName && !string.IsNullOrEmpty(profilenm))
                    {
                        ProfileNm = profilenm;
                        obSQLiteDataReader = FetchColumnListfromDB(ProfileNm);
                    }
                    else
                    {
                        // With no user default, ProfileName or an empty name reads the built-in
                        // layout from database index 0.
                        ProfileNm = StringConstants.ProfileName;
                        obSQLiteDataReader = FetchColumnListfromDB(ProfileNm);
                    }
                }

                //making all columns as hidden
                ObservableCollection<DataGridColumn> AllCols = dgTrader.Columns;
                // Everything is hidden first so columns missing from the profile stay hidden.
                foreach (DataGridColumn column in AllCols)
                {
                    column.Visibility = Visibility.Hidden;
                }

                // The order of the rows decides the order of the columns: the n-th row read gets
                // display index n.
                int Displayindex = 0;
                while (obSQLiteDataReader.Read())
                {
                    string HeaderString = string.Empty;
                    // Width used when a row stores no width.
                    int dgcellwithd = 30;

                    // The built-in layout table names its column "Header", while profile rows use
                    // "COLUMNNAME".
                    if (ProfileNm == StringConstants.ProfileName)
                    {
                        HeaderString = obSQLiteDataReader["Header"]?.ToString().Trim();
                        // oSQLiteDataReader is the same reader as obSQLiteDataReader here, because
                        // FetchColumnListfromDB returns that field.
                        string FetchWidth = oSQLiteDataReader["Width"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(FetchWidth))
                            dgcellwithd = Convert.ToInt32(FetchWidth);
                    }
                    else
                    {
                        HeaderString = obSQLiteDataReader["COLUMNNAME"]?.ToString().Trim();

                        string FetchWidth = obSQLiteDataReader["Width"]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(FetchWidth))
                            dgcellwithd = Convert.ToInt32(FetchWidth);
                    }

                    string ColumnHeaderValue = string.Empty;
                    try
                    {
                        // Takes the text inside the first brackets, so "Name (Col)" gives "Col". A
                        // header without "(" makes index 1 out of range, and the catch then uses
                        // the whole header.
                        ColumnHeaderValue = HeaderString.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception)
                    {
                        ColumnHeaderValue = HeaderString;
                    }

                    DataGridColumn dgProfilename = null;
                    try
                    {
                        // A grid column with a null header makes ToString throw; that row is
                        // skipped by continue without advancing the display index.
                        dgProfilename = dgTrader.Columns.Where(x => x.Header.ToString() == ColumnHeaderValue).FirstOrDefault();
                    }
                    catch (Exception)
                    {
                        continue;
                    }

                    if (dgProfilename != null)
                    {
                        dgProfilename.Visibility = Visibility.Visible;
                        dgProfilename.DisplayIndex = Displayindex;
                        dgProfilename.Width = dgcellwithd;
                    }

                    // Advances for every row read, even when no grid column matched it.
                    Displayindex++;
                }
            }
            catch (Exception ex)
            {
                // Logged to the login-access error log file, as are the other failures in this
                // class.
                ExceptionUtility.LogError(ex, -1, APIConstants.LoginAccessErrorLogFilePath);
            }
            finally
            {
                // Closes both local layers and both shared layers only when the two static layers
                // exist, and then clears all SQLite connection pools.
                if (oDataAccessLayer != null && oDataAccessLayer1 != null)
                {
                    oDataAccessLayer.CloseConnection(0);
                    oDataAccessLayer1.CloseConnection(1);
                    MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                    MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                    SQLiteConnection.ClearAllPools();
                }
            }
        }
        /// <summary>
        /// Opens the connection for the chosen database and returns a reader over its column rows;
        /// the caller reads it and ApplyProfile's finally block closes the connection. On an
        /// exception, the reader already held in the field is returned, which may be null.
        /// </summary>
        private SQLiteDataReader FetchColumnListfromDB(string ProfileNm)
        {
            try
            {
                string selectQuery = string.Empty;

                // Created lazily; only the built-in branch uses it.
                if (oDataAccessLayer == null) oDataAccessLayer = new DataAccessLayer();
                if (ProfileNm == string.Empty || ProfileNm == StringConstants.ProfileName)
                {
                    oDataAccessLayer.OpenConnection(0);
                    // Empty and ProfileName both read the built-in ticker column layout from
                    // database index 0.
                    selectQuery = Queries.LoadDefaultTickersColProfileForFilter();
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader(0, selectQuery, CommandType.Text, null);

                }
                else if (ProfileNm == StringConstants.PrfleDefaultNm)
                {
                    // The user-default name reads this screen's default profile rows from database
                    // index 1.
                    oDataAccessLayer1.OpenConnection(1);
                    selectQuery = Queries.FetchTahwNm(StringConstants.Institution_AllTraders);
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, selectQuery, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection(1);
                    // Any other name is a saved profile; it is escaped because it is placed inside
                    // the query text.
                    selectQuery = Queries.FetchColumnFromDBForWindow(EscapeSql(ProfileNm));
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, selectQuery, CommandType.Text, null);

                }

                return oSQLiteDataReader;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, APIConstants.LoginAccessErrorLogFilePath);
            }
            finally { }

            return oSQLiteDataReader;
        }

        /// <summary>
        /// Doubles single quotes for SQL string literals, so O'Neil becomes O''Neil; a null value
        /// stays null.
        /// </summary>
        private static string EscapeSql(string value)
        {
            return value?.Replace("'", "''");
        }

        #region Profiling Part...

        /// <summary>
        /// Saves the current grid layout. With no saved profile applied, it asks for a new name and
        /// creates that profile. With the user default applied, it overwrites the default.
        /// Otherwise it overwrites the profile that is currently applied.
        /// </summary>
        private void SaveAsNewProfile()
        {
            #region Get Profile Name from Screen.. 
            // ProfileNm is empty or ProfileName only while the built-in layout is shown, so a name
            // must be asked for.
            if (ProfileNm == StringConstants.ProfileName || ProfileNm == string.Empty)
            {
                MessageBox.Show(StringConstants.PrfleMsgDef, StringConstants.MessageCaption, MessageBoxButton.OK, MessageBoxImage.Information);
                // Reuses an open name dialog if there is one, otherwise creates one; either way
                // ShowDialog blocks until the user closes it.
                FileName saveFile = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (saveFile != null)
                {
                    saveFile.Focus();
                    saveFile.Owner = allTradersView1;

                    CommonFunctions.CleartextFieldOfExchangeApply();
                    saveFile.ShowDialog();


                    // A blank name ends the save with nothing written.
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName)) return;
                }
                else
                {
                    saveFile = new FileName();
                    saveFile.ResizeMode = ResizeMode.NoResize;
                    saveFile.Owner = allTradersView1;

                    CommonFunctions.CleartextFieldOfExchangeApply();
                    saveFile.Activate();
                    saveFile.ShowDialog();


                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName)) return;
                }

                #endregion

                if (FileNameVM.GetInstance.txtProfileNameValidated)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(StringConstants.Institution_AllTraders);
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        // Duplicate names are compared in upper case, so "Mine" clashes with an
                        // existing "MINE" on this screen.
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(x => x.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && x.ScreenName == StringConstants.Institution_AllTraders))
                        {
                            MessageBox.Show(StringConstants.PrfleMsgDup, StringConstants.PrfleProfileCaption, MessageBoxButton.OK, MessageBoxImage.Stop);
                            return;
                        }
                    }
                    // Makes the new name the screen's default, writes its rows, then reapplies the
                    // layout through GetProfile so that ProfileNm reflects the saved profile.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, StringConstants.Institution_AllTraders);

                    AddDefaultProfile();
                    GetProfile();
                    ColumnProfilingVM.UpdateColumnProfiles();
                    string ConfirmWhetherExist = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(StringConstants.Institution_AllTraders);
                    // Without a user default, the first created profile name is selected in the
                    // profiling view model.
                    if (ConfirmWhetherExist.Equals(string.Empty) || ConfirmWhetherExist.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = ConfirmWhetherExist;
                    }
                }
            }
            else if (ProfileNm == StringConstants.PrfleDefaultNm)
            {
                // The user-default layout is saved under the default's real name; if no default is
                // found, nothing is saved.
                string ConfirmWhetherExist = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(StringConstants.Institution_AllTraders);
                if (!ConfirmWhetherExist.Equals(string.Empty))
                    SaveonClick(ConfirmWhetherExist);
                else
                {
                    MessageBox.Show(StringConstants.PrfleMsgNoDef, StringConstants.MessageCaption, MessageBoxButton.OK, MessageBoxImage.Information);
                }

            }
            else
            {
                // Overwrites the rows of the profile that is currently applied.
                SaveonClick(ProfileNm);
            }
        }
        /// <summary>
        /// Function defined to add default profile since no profile exist for AllTraders
        /// </summary>
        private void AddDefaultProfile()
        {
            // Stores the visible columns under the name typed in FileNameVM as default-profile
            // rows, copying priority values from the touchline entries for this screen.
            DataGrid dgTicker = null;
            dgTicker = Application.Current.Windows.OfType<AllTradersView>().FirstOrDefault().dgTrader;

            ObservableCollection<DataGridColumn> MySerachCols = dgTicker.Columns;


            ObservableCollection<ColumnModel> DGColName = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> CheckColName = new ObservableCollection<ColumnModel>();

            int TotalVisibleCols = dgTicker.Columns.Where(x => x.Visibility == Visibility.Visible).Count();

            // Collects visible columns with their header, display position and rendered width,
            // which is truncated to int, for example 84.6 becomes 84.
            for (int nIndex = 0; nIndex < dgTicker.Columns.Count; nIndex++)
            {
                if (dgTicker.Columns[nIndex].Visibility == Visibility.Visible)
                {
                    ColumnModel _CatCol = new ColumnModel();

                    _CatCol.Header = dgTicker.Columns[nIndex].Header.ToString();
                    _CatCol.index = dgTicker.Columns[nIndex].DisplayIndex;
                    _CatCol.width = (int)dgTicker.Columns[nIndex].ActualWidth;
                    DGColName.Add(_CatCol);
                }
            }

            // Sorted by display position so rows are stored in on-screen order, which ApplyProfile
            // later replays as display indices.
            foreach (ColumnModel ModelData in DGColName.OrderBy(x => x.index))
            {
                CheckColName.Add(ModelData);
            }

            ObservableCollection<ColumnProfilingModel> _DefaultProfileCols = new ObservableCollection<ColumnProfilingModel>();

            // Touchline entries for this screen supply the stored field names and priority values.
            List<TouchlineWindow> ColumnsPriority = MasterSharedMemory.objTouchlineCollection
                                                    .Where(x => x.ScreenName == StringConstants.Institution_AllTraders).ToList();

            for (int nIndex = 0; nIndex < CheckColName.Count; nIndex++)
            {
                for (int lIndex = 0; lIndex < ColumnsPriority.Count; lIndex++)
                {
                    // A grid column matches an entry whose field name contains its header inside
                    // the bracket constants, or equals the header exactly; the first match wins,
                    // and grid columns with no match are left out of the profile.
                    if (ColumnsPriority[lIndex].FieldName.Contains(StringConstants.FltColBrackStt + CheckColName[nIndex].Header + StringConstants.FltColBrackEnd))
                    {
                        ColumnProfilingModel _ColModel = new ColumnProfilingModel();
                        _ColModel.ColumnName = ColumnsPriority[lIndex].FieldName;
                        _ColModel.DefaultProfile = true;
                        _ColModel.ScreenName = ColumnsPriority[lIndex].ScreenName;
                        _ColModel.ColPriorityValue = ColumnsPriority[lIndex].DefaultColumns;
                        _ColModel.width = CheckColName[nIndex].width;

                        _DefaultProfileCols.Add(_ColModel);
                        break;
                    }
                    else if (ColumnsPriority[lIndex].FieldName == CheckColName[nIndex].Header)
                    {
                        ColumnProfilingModel _ColModel = new ColumnProfilingModel();
                        _ColModel.ColumnName = ColumnsPriority[lIndex].FieldName;
                        _ColModel.DefaultProfile = true;
                        _ColModel.ScreenName = ColumnsPriority[lIndex].ScreenName;
                        _ColModel.ColPriorityValue = ColumnsPriority[lIndex].DefaultColumns;
                        _ColModel.width = CheckColName[nIndex].width;

                        _DefaultProfileCols.Add(_ColModel);
                        break;
                    }
                }
            }

            try
            {

                if (oDataAccessLayer1 == null) oDataAccessLayer1 = new DataAccessLayer();
                oDataAccessLayer1.OpenConnection(1);

                int isSuccess = 0;
                // Each row's text values are escaped and joined with StringConstants.Separator,
                // closed by Separator1; numbers and booleans are written with ToString.
                foreach (ColumnProfilingModel indxs in _DefaultProfileCols)
                {
                    //Inserting the columns in DB.                    
                    string defaultProfileQuery = Queries.InsertAndReplaceIntoDefaultColProfileTbl()
                                                + EscapeSql(indxs.ScreenName) + StringConstants.Separator
                                                + EscapeSql(indxs.ColumnName) + StringConstants.Separator
                                                + EscapeSql(FileNameVM.GetInstance.txtProfileName) + StringConstants.Separator
                                                + indxs.ColPriorityValue.ToString() + StringConstants.Separator
                                                + indxs.DefaultProfile.ToString() + StringConstants.Separator
                                                + indxs.width.ToString() + StringConstants.Separator1;

                    // Holds only the count from the last insert.
                    isSuccess = oDataAccessLayer1.ExecuteNonQuery(1, defaultProfileQuery, CommandType.Text, null);
                }

                // The success message depends on the last insert alone, and it is not shown when
                // there were no rows to insert.
                if (isSuccess > 0)
                    MessageBox.Show(StringConstants.PrfleMessage, StringConstants.MessageCaption, MessageBoxButton.OK, MessageBoxImage.Information);

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, APIConstants.LoginAccessErrorLogFilePath);
            }
            finally
            {
                // Closes index 1 and clears all SQLite pools, whether or not the inserts
                // succeeded.
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// This function is used to save to existing profile
        /// </summary>
        private void SaveonClick(string profilenm)
        {

            try
            {
                // Fills FetchedColumnsFromMemory with this profile's stored columns, which supply
                // each saved row's flag and priority.
                ColumnProfilingVM.FetchColumnsFromMemory(profilenm, StringConstants.Institution_AllTraders);
                DataGrid dgTicker = null;
                dgTicker = Application.Current.Windows.OfType<AllTradersView>().FirstOrDefault().dgTrader;

                ObservableCollection<DataGridColumn> MySerachCols = dgTicker.Columns;


                ObservableCollection<ColumnModel> CheckColumnName = new ObservableCollection<ColumnModel>();

                ObservableCollection<ColumnModel> DGColName = new ObservableCollection<ColumnModel>();

                ObservableCollection<DataGridColumn> CurrentProfileName = dgTicker.Columns;

                int TotalVisibleCols = dgTicker.Columns.Where(x => x.Visibility == Visibility.Visible).Count();
                // Visible columns are collected and ordered by display position, the same way as
                // in AddDefaultProfile.
                for (int nIndex = 0; nIndex < dgTicker.Columns.Count; nIndex++)
                {
                    if (dgTicker.Columns[nIndex].Visibility == Visibility.Visible)
                    {
                        ColumnModel _CatCol = new ColumnModel();

                        _CatCol.Header = dgTicker.Columns[nIndex].Header.ToString();
                        _CatCol.index = dgTicker.Columns[nIndex].DisplayIndex;
                        _CatCol.width = (int)dgTicker.Columns[nIndex].ActualWidth;
                        DGColName.Add(_CatCol);
                    }
                }

                foreach (ColumnModel ModelData in DGColName.OrderBy(x => x.index))
                {
                    CheckColumnName.Add(ModelData);
                }

                int States = 0;
                ObservableCollection<ColumnProfilingModel> FetchedSelectedColItems = new ObservableCollection<ColumnProfilingModel>();
                for (int nIndex = 0; nIndex < CheckColumnName.Count; nIndex++)
                {
                    for (int lIndex = 0; lIndex < ColumnProfilingVM.FetchedColumnsFromMemory.Count; lIndex++)
                    {
                        // Uses the same bracketed-or-exact header match as AddDefaultProfile, but
                        // against the profile's own stored columns, keeping their DefaultProfile
                        // flag and priority and taking the current width.
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ColumnName.Contains(StringConstants.FltColBrackStt + CheckColumnName[nIndex].Header + StringConstants.FltColBrackEnd))
                        {
                            ColumnProfilingModel _ColModel = new ColumnProfilingModel();
                            _ColModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ColumnName;
                            _ColModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].DefaultProfile;
                            _ColModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ScreenName;
                            _ColModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ColPriorityValue;
                            _ColModel.width = CheckColumnName[nIndex].width;
                            FetchedSelectedColItems.Add(_ColModel);
                            break;
                        }
                        else if (ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ColumnName == CheckColumnName[nIndex].Header)
                        {
                            ColumnProfilingModel _ColModel = new ColumnProfilingModel();
                            _ColModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ColumnName;
                            _ColModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].DefaultProfile;
                            _ColModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ScreenName;
                            _ColModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[lIndex].ColPriorityValue;
                            _ColModel.width = CheckColumnName[nIndex].width;
                            FetchedSelectedColItems.Add(_ColModel);
                            break;
                        }
                    }
                }

                // Relies on the static oDataAccessLayer1 that ApplyProfile or AddDefaultProfile
                // creates.
                oDataAccessLayer1.OpenConnection(1);

                // All rows of the profile are deleted before inserting, so hidden columns drop
                // out; if no column matched, the profile is left with no rows.
                string deleteQuery = Queries.RemoveProfilesForDefaultColProfileTbl(EscapeSql(profilenm));
                oDataAccessLayer1.ExecuteNonQuery(1, deleteQuery, CommandType.Text, null);

                int IDModelData = 0;
                // The inserts follow the same value layout as AddDefaultProfile, under the
                // existing profile name.
                foreach (ColumnProfilingModel SeldItemData in FetchedSelectedColItems)
                {
                    //Inserting the columns in DB.  
                    string insertQuery = Queries.InsertIntoDefaultColProfileTbl()
                                        + EscapeSql(SeldItemData.ScreenName) + StringConstants.Separator
                                        + EscapeSql(SeldItemData.ColumnName) + StringConstants.Separator
                                        + EscapeSql(profilenm) + StringConstants.Separator
                                        + SeldItemData.ColPriorityValue.ToString() + StringConstants.Separator
                                        + SeldItemData.DefaultProfile.ToString() + StringConstants.Separator
                                        + SeldItemData.width.ToString() + StringConstants.Separator1;

                    IDModelData = oDataAccessLayer1.ExecuteNonQuery(1, insertQuery, CommandType.Text, null);
                }

                // As in AddDefaultProfile, the message reflects only the last insert.
                if (IDModelData > 0)
                    MessageBox.Show(StringConstants.PrfleMessage, StringConstants.MessageCaption, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, APIConstants.LoginAccessErrorLogFilePath);
            }
            finally
            {
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }
        #endregion

        #region Window Open and Close
        /// <summary>
        /// Function to load profile setting window
        /// </summary>
        private void OpenColProfile()
        {
            // Brings up the settings window on the tab at index 5, reusing an open one or creating
            // it, owned by the main window.
            ProfileSettings _profile = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (_profile != null)
            {
                _profile.Owner = Application.Current.MainWindow;
                _profile.Focus();
                _profile.tabSettings.SelectedIndex = 5;
                _profile.Show();

                // Tells the profiling view model which screen's columns to edit.
                ColumnProfilingVM.SelectedWindow = StringConstants.Institution_AllTraders;
            }
            else
            {
                _profile = new ProfileSettings();
                _profile.ResizeMode = ResizeMode.NoResize;
                _profile.Owner = Application.Current.MainWindow;
                _profile.Activate();
                _profile.tabSettings.SelectedIndex = 5;
                _profile.Show();
                var SelectedItem = _profile.Tab_ColumnProfling.Content;
                ColumnProfilingVM.SelectedWindow = StringConstants.Institution_AllTraders;
            }
            // The window is removed from the windows dictionary by name and then added back.
            CommonFunctions.RemoveFromWindowsDict(_profile?.Name);
            CommonFunctions.AddInWindowsDict(_profile);
        }
        /// <summary>
        /// Despite its name, this loads the trader list and subscribes the grid key handlers; the
        /// static view is looked up only the first time and reused after that.
        /// </summary>
        private void AllTradersClosingEvent()
        {
            LoadTraderList();
            if (allTradersView == null)
            {
                allTradersView = Application.Current.Windows.OfType<AllTradersView>().FirstOrDefault();
                // Requires an open AllTradersView; a null lookup would throw here.
                CommonFunctions.SubscribeDatagridKeyEvents(allTradersView.dgTrader, allTradersView.dgDockTraderProp, allTradersView.dgDockTraderProp);
            }
            else
            {
                CommonFunctions.SubscribeDatagridKeyEvents(allTradersView.dgTrader, allTradersView.dgDockTraderProp, allTradersView.dgDockTraderProp);
            }
        }

        /// <summary>
        /// To close the window.
        /// </summary>
        private void CloseAllTradersView()
        {
            // Looked up again so the window being closed is the one that is open now.
            allTradersView = Application.Current.Windows.OfType<AllTradersView>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(allTradersView);

            // Re-enables and focuses the owner so control returns to it.
            if (allTradersView.Owner != null)
            {
                allTradersView.Owner.IsEnabled = true;
                allTradersView.Owner.Focus();
                allTradersView.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(allTradersView?.Name);
            // Hidden rather than closed, so the same window object stays in
            // Application.Current.Windows and can be shown again.
            allTradersView?.Hide();

            MainWindowVM.FocusOnMainWindow();
        }
        #endregion

        #region Other Private Function
        /// <summary>
        /// Rebuilds AvailableTraderList from the trader memory on each call; the new collection
        /// replaces the old one and notifies bindings.
        /// </summary>
        public void LoadTraderList()
        {
            AvailableTraderList = new ObservableCollection<DealerTraderModel>();
            if (AvailableTraderList != null && MainWindowVM.GetInstance.TraderMemory != null && MainWindowVM.GetInstance.TraderMemory.Any())
            {
                foreach (KeyValuePair<int, DealerTraderModel> item in MainWindowVM.GetInstance.TraderMemory)
                {
                    DealerTraderModel TraderData = null;
                    MainWindowVM.GetInstance.TraderMemory.TryGetValue(item.Key, out TraderData);

                    if (TraderData != null)
                    {
                        // Status 1 shows as Active, and any other value shows as Suspended.
                        TraderData.UserStatusDescription = TraderData.UserStatus == 1 ? UserStatus.Active.ToString() : UserStatus.Suspended.ToString();

                        // Keeps the first trader seen for each UserMemberId; two keys that both
                        // hold member 12 give a single row.
                        DealerTraderModel IsTraderExists = AvailableTraderList.Where(a => a.UserMemberId == TraderData.UserMemberId).FirstOrDefault();

                        if (IsTraderExists == null)
                            AvailableTraderList.Add(TraderData);
                    }
                }
                // When the memory is null or empty, the new list stays empty and this count keeps
                // its previous value.
                AvailableTradersCount = AvailableTraderList.Count;
            }
        }

        private void EnableGridLines_visible()
        {
            string _gridLinesvisible = GridLinesVisibility;
            // The helper gets the current state by ref and returns the new one, which is written
            // back through the property so bindings update.
            CommonFunctions.EnableDisableGridLine(allTradersView.dgTrader, ref _gridLinesvisible);
            GridLinesVisibility = _gridLinesvisible;
        }

        /// <summary>
        /// Writes every trader in AvailableTraderList, not only the selected row, to a file the
        /// user picks, as a header line followed by one line per trader.
        /// </summary>
        private void ExportSelectedData()
        {
            StreamWriter writer = null;
            // Uses the directory part of CommonFileLocation resolved against the current
            // directory, dropping its last segment, and creates that folder if it is missing.
            string parentDirectory = Path.GetDirectoryName(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, StringConstants.CommonFileLocation)));

            Microsoft.Win32.SaveFileDialog dialog = new Microsoft.Win32.SaveFileDialog();
            dialog.InitialDirectory = Path.Combine(parentDirectory);
            if (!Directory.Exists(dialog.InitialDirectory))
                Directory.CreateDirectory(dialog.InitialDirectory);
            dialog.DefaultExt = StringConstants.ExportExcelFileExtn;
            dialog.Filter = StringConstants.ExportExcelFileExtnFilter;
            try
            {
                if (dialog.ShowDialog() == true)
                {
                    // Overwrites any existing file and writes UTF-8.
                    writer = new StreamWriter(dialog.FileName, false, Encoding.UTF8);

                    writer.Write(StringConstants.ExportTraderInfo);
                    writer.Write(writer.NewLine);
                    foreach (DealerTraderModel SelectedInstance in AvailableTraderList)
                    {
                        // Each line is the member id and the institute name, joined by
                        // StringConstants.ClolumnSeparator.
                        writer.Write(SelectedInstance.UserMemberId.ToString() + StringConstants.ClolumnSeparator + SelectedInstance.InstituteName);
                        writer.Write(writer.NewLine);
                    }
                    MessageBox.Show(StringConstants.ExportSaveMessage + dialog.FileName.ToString(), StringConstants.MessageCaption, MessageBoxButton.OK, MessageBoxImage.Information);
                }
            }
            catch (Exception ioEx) when (ioEx is IOException || ioEx is UnauthorizedAccessException)
            {
                // Only I/O and access errors are caught here; any other exception leaves the
                // method after the finally block runs.
                ExceptionUtility.LogError(ioEx, -1, APIConstants.LoginAccessErrorLogFilePath);
                MessageBox.Show("Import Order", StringConstants.FileIoError, MessageBoxButton.OK, MessageBoxImage.Error);
                return;
            }
            finally
            {
                // Flushes and closes the writer on every path once it has been created.
                if (writer != null)
                {
                    writer.Flush();
                    writer.Close();
                }
            }
        }
        #endregion
        #endregion

        #region Getters And Setters

        public static AllTradersViewModel GetInstance
        {
            get
            {
                // Created on first access; the constructor then needs the traders window to be
                // open.
                if (_getinstance == null)
                {
                    _getinstance = new AllTradersViewModel();
                }
                return _getinstance;
            }
        }
        public ObservableCollection<DealerTraderModel> AvailableTraderList
        {
            get
            {
                return _AvailableTraderList;
            }
            set
            {
                _AvailableTraderList = value;
                NotifyPropertyChanged(nameof(AvailableTraderList));
            }
        }
        public DealerTraderModel SelectedAvailableTrader
        {
            get
            {
                return _SelectedAvailableTrader;
            }
            set
            {
                _SelectedAvailableTrader = value;
                // Records the grid's selected index only when the window is known.
                if (allTradersView != null) dgIndex = allTradersView.dgTrader.SelectedIndex;
                NotifyPropertyChanged(nameof(SelectedAvailableTrader));
            }
        }
        public string GridLinesVisibility
        {
            get
            {
                return _GridLinesVisibility;
            }
            set
            {
                _GridLinesVisibility = value;
                NotifyPropertyChanged(nameof(GridLinesVisibility));
            }
        }
        public int AvailableTradersCount
        {
            get
            {
                return _AvailableTradersCount;
            }
            set
            {
                _AvailableTradersCount = value;
                NotifyPropertyChanged(nameof(AvailableTradersCount));
            }
        }

        #endregion

        private RelayCommand _CloseWindowOnEsc;
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                // Commands are created on first access and cached, so each binding gets the same
                // instance.
                return _CloseWindowOnEsc ?? (_CloseWindowOnEsc = new RelayCommand(x => CloseAllTradersView()));
            }
        }

        private RelayCommand _GridLinesVisible;
        public RelayCommand GridLines_visible
        {
            get
            {
                return _GridLinesVisible ?? (_GridLinesVisible = new RelayCommand(x => EnableGridLines_visible()));
            }
        }

        /// <summary>
        /// Exports the trader list to a file
        /// </summary>
        private RelayCommand _ExportCommand;
        public RelayCommand ExportCommand
        {
            get
            {
                return _ExportCommand ?? (_ExportCommand = new RelayCommand(x => ExportSelectedData()));
            }
        }

        private RelayCommand _ColumnProfile;
        public RelayCommand Open_Col_Profile
        {
            get
            {
                // Opens the column profile settings for this screen.
                return _ColumnProfile ?? (_ColumnProfile = new RelayCommand(x => OpenColProfile()));
            }
        }

        private RelayCommand _AddMenuColProfile;
        public RelayCommand AddMenuColProfile
        {
            get
            {
                // Fills the profile submenu when the menu asks for it.
                return _AddMenuColProfile ?? (_AddMenuColProfile = new RelayCommand(x => GetMenuProfile()));
            }
        }

        private ObservableCollection<string> _AddSubMenuProfile;
        public ObservableCollection<string> AddSubMenuProfile
        {
            get
            {
                return _AddSubMenuProfile;
            }
            set
            {
                _AddSubMenuProfile = value;
                NotifyPropertyChanged(nameof(AddSubMenuProfile));
            }
        }
        private RelayCommand _SaveColProfile;
        public RelayCommand OnClickOfSaveColProfile
        {
            get
            {
                return _SaveColProfile ?? (_SaveColProfile = new RelayCommand(x => SaveAsNewProfile()));
            }
        }

        private RelayCommand _ProfileSubMenu;
        public RelayCommand OnClickOfProfile
        {
            get
            {
                // Passes the command parameter through as the sender that OnSubmenuSelection casts
                // to RoutedEventArgs.
                return _ProfileSubMenu ?? (_ProfileSubMenu = new RelayCommand(x => OnSubmenuSelection(x)));
            }
        }

        #region static function
        /// <summary>
        /// Used as owner of the profile-name dialog in SaveAsNewProfile.
        /// </summary>
        private static AllTradersView allTradersView1;

        /// <summary>
        /// Static layer for database index 1, where profile rows are stored; shared by every
        /// instance.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1;

        /// <summary>
        /// Profile name taken from the last submenu click; static, so it is shared by all
        /// instances.
        /// </summary>
        public static string SelectedProfilename;

        /// <summary>
        /// Set to GetProfile by each constructor, so invoking it reapplies the column profile.
        /// </summary>
        public static Action LoadColumnProfiling;
        #endregion
        private const String AllTraders = "View All Brokers";
    }
}
