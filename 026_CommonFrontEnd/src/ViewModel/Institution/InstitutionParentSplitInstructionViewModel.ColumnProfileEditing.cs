/*
 * Saves and restores column profiles (which columns show, their order and their widths) for the
 * DataGrid of the open InstitutionParentSplitInstructionView window, using SQLite through
 * data-access layers on connection slots 0 and 1. Loading starts at LoadDefaultProfileHL or
 * OnSubmenuSelection_HighLow, which call OnReset_load. OnReset_load picks a profile name into
 * ProfileNmHL, gets a reader from GetData, hides every column and then shows the ones the reader
 * names. Saving starts at SaveColProfile, which branches on ProfileNmHL. A new name goes through a
 * FileName dialog and the parameterless EditColumnProfiles; an existing profile is rewritten by
 * EditColumnProfiles(string) from the grid's currently visible columns. The HL data-access layers
 * and readers are fields shared across these methods, so which one was last set decides which
 * connection a later call opens or closes.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel : BaseViewModel
    {
        /// <summary>
        /// Snapshots the grid's visible columns in on-screen order and keeps those that have a
        /// stored entry for the profile. It then runs the DELETE_PROFILING statement and one insert
        /// per kept column, all on connection 1. Each saved row takes its name, default flag,
        /// screen and priority from the stored entry, and its width from the grid.
        /// </summary>
        private void EditColumnProfiles(string SelectedProfileName)
        {
            try
            {
                // Fills ColumnProfilingVM.FetchedColumnsFromMemory for this profile. This must
                // happen before the matching loop below, which reads only that collection.
                ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfileName, "InstitutionParentSplitInstructionView.xaml");
                DataGrid dtgrdInstitutionParentSplitInstruction = null;
                // Takes the first open window of this view type. If none is open, the as-cast
                // gives null and the next line throws; the catch logs it, and the finally still
                // closes connection 1.
                Window activeWin = (from Window w in Application.Current.Windows where w is InstitutionParentSplitInstructionView select w).FirstOrDefault();
                dtgrdInstitutionParentSplitInstruction = (activeWin as InstitutionParentSplitInstructionView).dtGrdInstitutionParentSplitInstructionDetails;
                ObservableCollection<DataGridColumn> enumerator = dtgrdInstitutionParentSplitInstruction.Columns;
                ObservableCollection<ColumnModel> columnMM = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> columnMM1 = new ObservableCollection<ColumnModel>();
                ObservableCollection<DataGridColumn> enumerator1 = dtgrdInstitutionParentSplitInstruction.Columns;


                int count1 = dtgrdInstitutionParentSplitInstruction.Columns.Where(row => (row.Visibility == Visibility.Visible)).Count();
                for (int i = 0; i < dtgrdInstitutionParentSplitInstruction.Columns.Count; i++)
                {
                    // Only visible columns are captured. Columns left hidden by OnReset_load
                    // therefore drop out of the saved profile.
                    if (dtgrdInstitutionParentSplitInstruction.Columns[i].Visibility == Visibility.Visible)
                    {
                        ColumnModel columnMM2 = new ColumnModel();
                        // The key is the column's SortMemberPath, not its Header text. This is the
                        // value compared with the stored column names below.
                        columnMM2.Header = dtgrdInstitutionParentSplitInstruction.Columns[i].SortMemberPath.ToString();
                        columnMM2.index = dtgrdInstitutionParentSplitInstruction.Columns[i].DisplayIndex;
                        // The width is truncated to an int, so an ActualWidth of 120.7 is saved as
                        // 120.
                        columnMM2.width = (int)dtgrdInstitutionParentSplitInstruction.Columns[i].ActualWidth;
                        columnMM1.Add(columnMM2);
                    }
                }
                // Ordering by DisplayIndex makes the inserts follow screen order, not collection
                // order. For example, columns at collection positions 0 and 1 with DisplayIndex 3
                // and 1 are written position 1 first.
                foreach (ColumnModel objheader in columnMM1.OrderBy(row => row.index))
                {
                    columnMM.Add(objheader);
                }

                int k = 0;
                ObservableCollection<ColumnProfilingModel> columnProfileModel = new ObservableCollection<ColumnProfilingModel>();


                for (int f = 0; f < columnMM.Count; f++)
                {
                    // For each visible column, the first stored entry wins. Each entry g is first
                    // tested for a name containing DIFF + header + COLT_NM, then for an exact
                    // match. The break keeps each grid column to at most one row, and a column
                    // with no matching entry is not saved.
                    for (int g = 0; g < ColumnProfilingVM.FetchedColumnsFromMemory.Count; g++)
                    {
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[g].ColumnName.Contains(CommonCaptions.DIFF + columnMM[f].Header + CommonCaptions.COLT_NM))
                        {
                            ColumnProfilingModel columnPM = new ColumnProfilingModel();
                            columnPM.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[g].ColumnName;
                            columnPM.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[g].DefaultProfile;
                            columnPM.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[g].ScreenName;
                            columnPM.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[g].ColPriorityValue;
                            columnPM.width = columnMM[f].width;
                            columnProfileModel.Add(columnPM);
                            break;
                        }
                        else if (ColumnProfilingVM.FetchedColumnsFromMemory[g].ColumnName == columnMM[f].Header)
                        {
                            ColumnProfilingModel columnPM = new ColumnProfilingModel();
                            columnPM.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[g].ColumnName;
                            columnPM.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[g].DefaultProfile;
                            columnPM.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[g].ScreenName;
                            columnPM.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[g].ColPriorityValue;
                            columnPM.width = columnMM[f].width;
                            columnProfileModel.Add(columnPM);
                            break;
                        }
                    }
                }

                oDataAccessLayer1.OpenConnection(1);
                // Doubling apostrophes lets the name sit inside a quoted SQL literal, so "Bob's
                // view" becomes "Bob''s view". This statement runs before any insert for the same
                // name.
                string query = CommonCaptions.DELETE_PROFILING + SelectedProfileName?.Replace("'", "''") + CommonCaptions.PROFILE_COL_DETAILS;
                oDataAccessLayer1.ExecuteNonQuery(1, query, CommandType.Text);
                // result keeps only the count of the last insert, so the success message depends
                // on that row alone. When no column matched, result stays 0 and no message
                // appears.
                int result = 0;
                foreach (ColumnProfilingModel dynamicColumndata in columnProfileModel)
                {
                    // Builds each row from screen, column name, escaped profile name, priority,
                    // default flag and width, joined by COLON and closed by C_BRACKET.
                    string insert_query = CommonCaptions.INSERT_INTO_M_PROFILING + dynamicColumndata.ScreenName + CommonCaptions.COLON + dynamicColumndata.ColumnName + CommonCaptions.COLON + SelectedProfileName?.Replace("'", "''") + CommonCaptions.COLON + dynamicColumndata.ColPriorityValue.ToString() + CommonCaptions.COLON + dynamicColumndata.DefaultProfile.ToString() + CommonCaptions.COLON + dynamicColumndata.width.ToString() + CommonCaptions.C_BRACKET;
                    result = oDataAccessLayer1.ExecuteNonQuery(1, insert_query, CommandType.Text);
                }

                if (result > 0) MessageBox.Show(CommonCaptions.SaveProfile, CommonCaptions.MESSAGE_CAP, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                // The error is logged, not rethrown, so the user sees no message when the save
                // fails.
                ExceptionUtility.LogError(ex, -1, CommonCaptions.ACTION_CLOSE);
            }

            finally
            {
                // Runs whether or not the inserts succeed, so slot 1 is closed and the SQLite
                // pools are cleared after each save attempt.
                oDataAccessLayer1.CloseConnection(1);
                Finisar.SQLite.SQLiteConnection.ClearAllPools();
            }

        }
        /// <summary>
        /// Brings up the profile settings window on the tab at index 5, reusing an open instance if
        /// there is one. In both cases it sets ColumnProfilingVM.SelectedWindow to this view's XAML
        /// name and re-registers the window in the windows dictionary.
        /// </summary>
        private void Edit()
        {
            ProfileSettings winProfileSettings = (from Window w in Application.Current.Windows where w is ProfileSettings select w).FirstOrDefault() as ProfileSettings;
            if (winProfileSettings != null)
            {
                winProfileSettings.Owner = Application.Current.MainWindow;
                winProfileSettings.Focus();
                winProfileSettings.tabcntrlProfileSettings.SelectedIndex = 5;
                winProfileSettings.Show();
                ColumnProfilingVM.SelectedWindow = "InstitutionParentSplitInstructionView.xaml";
            }
            else
            {
                winProfileSettings = new ProfileSettings();
                winProfileSettings.ResizeMode = ResizeMode.NoResize;
                winProfileSettings.Owner = Application.Current.MainWindow;
                winProfileSettings.Activate();
                winProfileSettings.tabcntrlProfileSettings.SelectedIndex = 5;
                winProfileSettings.Show();
                var content = winProfileSettings.tabProfiling.Content;
                // A ColumnProfiling view is created only when the tab has no content yet, so
                // existing content is kept.
                if (winProfileSettings.tabProfiling.Content == null)
                    winProfileSettings.tabProfiling.Content = new ColumnProfiling();
                ColumnProfilingVM.SelectedWindow = "InstitutionParentSplitInstructionView.xaml";
            }

            // Removing by Name before adding leaves a single dictionary entry for this window,
            // whether it was reused or new.
            CommonFunctions.RemoveFromWindowsDict(winProfileSettings?.Name);
            CommonFunctions.AddInWindowsDict(winProfileSettings);
        }


        /// <summary>
        /// Applies the user's default profile for this screen, or DEFAULT_PROFILE when that name
        /// comes back empty.
        /// </summary>
        void LoadDefaultProfileHL()
        {
            string ColProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
            if (ColProfileName.Equals(string.Empty) || string.IsNullOrEmpty(ColProfileName))
                OnReset_load(CommonCaptions.DEFAULT_PROFILE);
            else
                OnReset_load(ColProfileName);
        }

        /// <summary>
        /// Setting the property raises a change notification under the name held in
        /// CommonCaptions.AddSubMenuProfile_HL, so bindings pick up a replaced collection.
        /// </summary>
        public ObservableCollection<String> AddSubMenuProfile_HL
        {
            get
            {
                return _addSubMenuProfile_HL;
            }
            set
            {
                _addSubMenuProfile_HL = value;
                NotifyPropertyChanged(CommonCaptions.AddSubMenuProfile_HL);
            }
        }

        /// <summary>
        /// Refills the same collection in place with Clear and Add, so anything bound to that
        /// instance sees the new profile names. The collection is created only on the first call.
        /// </summary>
        private void AddSubMenuItem_HL()
        {
            if (AddSubMenuProfile_HL == null)
                AddSubMenuProfile_HL = new ObservableCollection<string>();

            AddSubMenuProfile_HL.Clear();
            // The result is cast directly, so a value of another collection type would throw
            // InvalidCastException here.
            ObservableCollection<string> ProfileNameList = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
            foreach (string profileName in ProfileNameList)
            {
                AddSubMenuProfile_HL.Add(profileName);
            }
        }
        public void FilterChange()
        {
            try
            {
                ICollectionView view = viewSource.View;
                // The predicate ignores its item and returns the view's CanFilter, so every item
                // gets the same answer. Assigning a new Filter makes the view re-evaluate its
                // items.
                Predicate<object> filter = our =>
                {
                    if (viewSource.View.CanFilter)
                        return true;
                    else
                        return false;
                };
                viewSource.View.Filter = view.Filter = filter;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonCaptions.ACTION_CLOSE);
            }
        }
        public void OnSubmenuSelection_HighLow(object sender)
        {
            // The parameter carries the routed event args, and the clicked MenuItem's Header text
            // becomes the selected profile name.
            RoutedEventArgs args = sender as RoutedEventArgs;
            SelectedProfilenameHL = (args.OriginalSource as MenuItem).Header.ToString();

            // Loads the stored columns for the chosen profile into FetchedColumnsFromMemory before
            // the grid is rebuilt.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilenameHL, CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
            ObservableCollection<ColumnProfilingModel> oColumnGetData = new ObservableCollection<ColumnProfilingModel>();
            oColumnGetData = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> listProfile = new List<string>();
            for (int i = 0; i < oColumnGetData.Count; i++)
            {
                string p = oColumnGetData.Select(Row => Row.ColProfile).FirstOrDefault();
                if (SelectedProfilenameHL == p)
                {
                    listProfile.Add(oColumnGetData[i].ColumnName);
                }
            }
            // Rebuilds the grid layout from the chosen profile.
            OnReset_load(SelectedProfilenameHL);
        }

        /// <summary>
        /// Chooses the profile to apply, reads its rows through GetData, and rebuilds the grid from
        /// them. Each row that names an existing grid column makes it visible and sets its position
        /// and width. Every other column ends up hidden.
        /// </summary>
        void OnReset_load(string SelectedItem)
        {
            try
            {
                // Both shared layers are connected and opened on slots 0 and 1 before any profile
                // query runs.
                MasterSharedMemory.oDataAccessLayer.Connect(0);
                MasterSharedMemory.oDataAccessLayer.OpenConnection(0);
                MasterSharedMemory.oDataAccessLayer1.Connect(1);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);


                DataGrid dtgrdInstitutionParentSplitInstructionDetails = null;
                Window activeWin = (from Window w in Application.Current.Windows where w is InstitutionParentSplitInstructionView select w).FirstOrDefault();
                dtgrdInstitutionParentSplitInstructionDetails = (activeWin as InstitutionParentSplitInstructionView).dtGrdInstitutionParentSplitInstructionDetails;


                // Decides the fallback for DEFAULT_PROFILE or an empty name. When
                // CheckForDefaultProfile is true it reads DEFAULT_PROFILE_USER rows; otherwise it
                // reads DEFAULT_PROFILE rows. Any other name is passed straight to GetData.
                Boolean column_setting_status = CommonFunctions.CheckForDefaultProfile(CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
                // GetData uses oDataAccessLayer1HL without creating it, so it must exist before
                // either branch calls GetData.
                if (oDataAccessLayer1HL == null)
                    oDataAccessLayer1HL = new DataAccessLayer();
                if (column_setting_status)
                {
                    if (!SelectedItem.Equals(CommonCaptions.DEFAULT_PROFILE) && !string.IsNullOrEmpty(SelectedItem))
                    {
                        ProfileNmHL = SelectedItem;
                        obSQLiteDataReaderHL = GetData(ProfileNmHL);
                    }
                    else
                    {
                        ProfileNmHL = CommonCaptions.DEFAULT_PROFILE_USER;
                        obSQLiteDataReaderHL = GetData(ProfileNmHL);
                    }
                }
                else
                {
                    if (SelectedItem != CommonCaptions.DEFAULT_PROFILE && !string.IsNullOrEmpty(SelectedItem))
                    {
                        ProfileNmHL = SelectedItem;
                        obSQLiteDataReaderHL = GetData(ProfileNmHL);
                    }
                    else
                    {
                        ProfileNmHL = CommonCaptions.DEFAULT_PROFILE;
                        obSQLiteDataReaderHL = GetData(ProfileNmHL);
                    }
                }

                // Hiding every column first means any column not named by a reader row stays
                // hidden.
                ObservableCollection<DataGridColumn> observableColumns = (dtgrdInstitutionParentSplitInstructionDetails as DataGrid).Columns;
                foreach (DataGridColumn column in observableColumns)
                {
                    column.Visibility = Visibility.Hidden;
                }
                int count = 0;


                while (obSQLiteDataReaderHL.Read())
                {

                    string HeaderName = string.Empty;
                    // A row with an empty width keeps 30. A non-numeric width makes
                    // Convert.ToInt32 throw, and the outer catch ends the whole loop, leaving
                    // later columns hidden.
                    int ColumnWidth = 30;
                    // DEFAULT_PROFILE rows name the column in ColumnNameSingle_Column; all other
                    // profiles use ColumnName_Column.
                    if (ProfileNmHL == CommonCaptions.DEFAULT_PROFILE)
                    {
                        HeaderName = obSQLiteDataReaderHL[CommonCaptions.ColumnNameSingle_Column]?.ToString().Trim();
                        string colwidth = oSQLiteDataReaderHL[CommonCaptions.ColumnWidth_Column]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(colwidth))
                            ColumnWidth = Convert.ToInt32(colwidth);
                    }
                    else
                    {
                        HeaderName = obSQLiteDataReaderHL[CommonCaptions.ColumnName_Column]?.ToString().Trim();
                        string colwidth = obSQLiteDataReaderHL[CommonCaptions.ColumnWidth_Column]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(colwidth))
                            ColumnWidth = Convert.ToInt32(colwidth);
                    }

                    // The match key is the text between the first '(' and the next ')', so "Client
                    // Code(ClientCode)" gives "ClientCode". A name without '(' makes index 1
                    // throw, and the catch falls back to the whole name, so "Amount" stays
                    // "Amount".
                    var tll = new { HEADERNN_PRM = string.Empty };
                    try
                    {
                        tll = new { HEADERNN_PRM = HeaderName.Split('(')[1].Split(')')[0] };
                    }
                    catch (Exception)
                    {
                        tll = new { HEADERNN_PRM = HeaderName };
                    }

                    DataGridColumn col = null;
                    try
                    {
                        // Matches the key against each grid column's Header text and takes the
                        // first hit.
                        col = observableColumns
                        .Where(column => ((column.Header?.ToString() == tll.HEADERNN_PRM)))
                        .FirstOrDefault();
                        // Both lists gain an entry for every row read, even when no grid column
                        // matched. The first list gets the text before '(', the second gets the
                        // match key.
                        Column_list_pdf_Header.Add(HeaderName.Split('(')[0]);
                        Column_list_pdf_Header_split.Add(tll.HEADERNN_PRM);
                    }
                    catch (Exception)
                    {
                        // A failing row is skipped, and the loop moves on to the next reader row.
                        continue;
                    }
                    if (col != null)
                    {
                        col.Visibility = Visibility.Visible;
                        // DisplayIndex follows the reader's row order. count rises only when a
                        // grid column matches, so matched columns take consecutive indexes.
                        col.DisplayIndex = count;
                        col.Width = (double)ColumnWidth;
                        count++;
                    }

                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonCaptions.ACTION_CLOSE);
            }
            finally
            {
                // The HL layers and the shared layers on both slots are closed only when both HL
                // layers exist. Afterwards all SQLite pools are cleared.
                if (oDataAccessLayerHL != null && oDataAccessLayer1HL != null)
                {
                    oDataAccessLayerHL.CloseConnection(0);
                    oDataAccessLayer1HL.CloseConnection(1);
                    MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                    MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                    Finisar.SQLite.SQLiteConnection.ClearAllPools();
                }
            }


        }
        /// <summary>
        /// Returns an open reader for the profile. An empty name or DEFAULT_PROFILE queries slot 0
        /// with SELECTFROM_MAS_FIELD_MAPPING. DEFAULT_PROFILE_USER queries slot 1 with the
        /// default-profile query. Any other name queries slot 1 for that escaped name. The caller
        /// reads the reader, and OnReset_load's finally closes the connections.
        /// </summary>
        private Finisar.SQLite.SQLiteDataReader GetData(string profileName)
        {

            try
            {
                string query = string.Empty;
                // Only the slot-0 layer is created here; the slot-1 layer is expected to have been
                // created by the caller.
                if (oDataAccessLayerHL == null)
                    oDataAccessLayerHL = new DataAccessLayer();
                if (profileName == string.Empty || profileName == CommonCaptions.DEFAULT_PROFILE)
                {
                    oDataAccessLayerHL.OpenConnection(0);
                    query = CommonCaptions.SELECTFROM_MAS_FIELD_MAPPING;
                    oSQLiteDataReaderHL = oDataAccessLayerHL.ExecuteDataReader(0, query, CommandType.Text);
                }
                else if (profileName == CommonCaptions.DEFAULT_PROFILE_USER)
                {
                    oDataAccessLayer1HL.OpenConnection(1);
                    query = CommonCaptions.SELECT_FROM_M_COLUMNS_PROFILING_DEFAULT;
                    oSQLiteDataReaderHL = oDataAccessLayer1HL.ExecuteDataReader(1, query, CommandType.Text);
                }
                else
                {
                    oDataAccessLayer1HL.OpenConnection(1);
                    query = CommonCaptions.QUERY_M_COLUMNS + profileName?.Replace("'", "''") + CommonCaptions.PROFILE_COL_REQ_REC_ORDER;
                    oSQLiteDataReaderHL = oDataAccessLayer1HL.ExecuteDataReader(1, query, CommandType.Text);
                }
                return oSQLiteDataReaderHL;
            }
            catch (Exception ex)
            {
                // After logging, the method returns whatever oSQLiteDataReaderHL already held,
                // which can be null or a reader from an earlier call.
                ExceptionUtility.LogError(ex, -1, CommonCaptions.ACTION_CLOSE);
            }
            return oSQLiteDataReaderHL;
        }

        /// <summary>
        /// Saves the current layout according to ProfileNmHL. DEFAULT_PROFILE or an empty name asks
        /// for a new name and stores the layout under it. DEFAULT_PROFILE_USER saves into the
        /// user's default profile if one exists. Any other name overwrites that profile.
        /// </summary>
        private void SaveColProfile()
        {
            if (ProfileNmHL == CommonCaptions.DEFAULT_PROFILE || ProfileNmHL == string.Empty)
            {
                MessageBox.Show(CommonCaptions.DefaultProfName, CommonCaptions.MESSAGE_CAP, MessageBoxButton.OK, MessageBoxImage.Information);
                FileName winprofilename = (from Window w in Application.Current.Windows where w is FileName select w).FirstOrDefault() as FileName;
                if (winprofilename != null)
                {
                    winprofilename.Focus();
                    winprofilename.Owner = mWindow;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    winprofilename.ShowDialog();
                    // An empty name after the modal dialog closes ends the save with nothing
                    // written.
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                else
                {
                    winprofilename = new FileName();
                    winprofilename.ResizeMode = ResizeMode.NoResize;
                    winprofilename.Owner = mWindow;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    winprofilename.Activate();
                    winprofilename.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }

                // Only a validated name goes on. A name that equals any Default_view_Name already
                // stored for this screen is rejected with EnterValidFilename.
                if (FileNameVM.GetInstance.txtProfileNameValidated == true)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(row => row.Default_view_Name == FileNameVM.GetInstance.txtProfileName))
                        {
                            MessageBox.Show(CommonCaptions.EnterValidFilename, CommonCaptions.ERROR, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }
                    // The order matters. The name is made the default first, then its rows are
                    // inserted, then the grid is reloaded from the user default and the profile
                    // list is refreshed. EditColumnProfiles() reads the same txtProfileName that
                    // the dialog set.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
                    EditColumnProfiles();
                    LoadDefaultProfileHL();
                    ColumnProfilingVM.UpdateColumnProfiles();
                    string ColProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
                    if (ColProfileName.Equals(string.Empty) || ColProfileName.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = ColProfileName;
                    }

                }
            }
            else if (ProfileNmHL == CommonCaptions.DEFAULT_PROFILE_USER)
            {
                string ColProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION);
                // When the user has no default profile name, nothing is saved and the
                // OfflineProfileSave message is shown instead.
                if (!ColProfileName.Equals(string.Empty))
                    EditColumnProfiles(ColProfileName);
                else
                {
                    MessageBox.Show(CommonCaptions.OfflineProfileSave, CommonCaptions.MESSAGE_CAP, MessageBoxButton.OK, MessageBoxImage.Information);
                }
            }
            else
            {
                EditColumnProfiles(ProfileNmHL);
            }
            return;
        }

        /// <summary>
        /// Stores the grid's visible columns under the name typed in the FileName dialog. It
        /// matches them against this screen's touchline entries instead of a stored profile. Each
        /// row gets DefaultProfile true and its priority from DefaultColumns. Unlike the overload,
        /// no statement runs before the inserts.
        /// </summary>
        private void EditColumnProfiles()
        {
            DataGrid dtgrdInstitutionParentSplitInstruction = null;
            Window activeWin = (from Window w in Application.Current.Windows where w is InstitutionParentSplitInstructionView select w).FirstOrDefault();
            dtgrdInstitutionParentSplitInstruction = (activeWin as InstitutionParentSplitInstructionView).dtGrdInstitutionParentSplitInstructionDetails;

            ObservableCollection<DataGridColumn> enumerator = dtgrdInstitutionParentSplitInstruction.Columns;
            ObservableCollection<ColumnModel> columnMM = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> columnMM1 = new ObservableCollection<ColumnModel>();


            int count1 = dtgrdInstitutionParentSplitInstruction.Columns.Where(row => (row.Visibility == Visibility.Visible)).Count();
            for (int i = 0; i < dtgrdInstitutionParentSplitInstruction.Columns.Count; i++)
            {
                if (dtgrdInstitutionParentSplitInstruction.Columns[i].Visibility == Visibility.Visible)
                {
                    ColumnModel columnMM2 = new ColumnModel();
                    // The key is SortMemberPath, the same key the overload compares with stored
                    // names.
                    columnMM2.Header = dtgrdInstitutionParentSplitInstruction.Columns[i].SortMemberPath.ToString();
                    columnMM2.index = dtgrdInstitutionParentSplitInstruction.Columns[i].DisplayIndex;
                    columnMM2.width = (int)dtgrdInstitutionParentSplitInstruction.Columns[i].ActualWidth;
                    columnMM1.Add(columnMM2);
                }
            }
            // Sorting by DisplayIndex makes the rows follow the on-screen column order.
            foreach (ColumnModel objheader in columnMM1.OrderBy(row => row.index))
            {
                columnMM.Add(objheader);
            }

            ObservableCollection<ColumnProfilingModel> columnProfileModel = new ObservableCollection<ColumnProfilingModel>();

            // Only touchline entries whose ScreenName is this screen are candidates for matching.
            List<TouchlineWindow> touchModel = MasterSharedMemory.objTouchlineCollection.Where(row => row.ScreenName == CommonCaptions.INSTITUTIONPARENTSPLITINSTRUCTION).ToList();


            for (int i = 0; i < columnMM.Count; i++)
            {
                // The first entry whose FieldName contains DIFF + header + COLT_NM, or equals the
                // header, wins. Grid columns with no entry are not saved.
                for (int j = 0; j < touchModel.Count; j++)
                {
                    if (touchModel[j].FieldName.Contains(CommonCaptions.DIFF + columnMM[i].Header + CommonCaptions.COLT_NM))
                    {
                        ColumnProfilingModel columnPM = new ColumnProfilingModel();
                        columnPM.ColumnName = touchModel[j].FieldName;
                        columnPM.DefaultProfile = true;
                        columnPM.ScreenName = touchModel[j].ScreenName;
                        columnPM.ColPriorityValue = touchModel[j].DefaultColumns;
                        columnPM.width = columnMM[i].width;
                        columnProfileModel.Add(columnPM);
                        break;
                    }
                    else if (touchModel[j].FieldName == columnMM[i].Header)
                    {
                        ColumnProfilingModel columnPM = new ColumnProfilingModel();
                        columnPM.ColumnName = touchModel[j].FieldName;
                        columnPM.DefaultProfile = true;
                        columnPM.ScreenName = touchModel[j].ScreenName;
                        columnPM.ColPriorityValue = touchModel[j].DefaultColumns;
                        columnPM.width = columnMM[i].width;
                        columnProfileModel.Add(columnPM);
                        break;
                    }
                }
            }

            try
            {
                // The slot-1 layer is created on demand when no load has set it yet.
                if (oDataAccessLayer1HL == null)
                    oDataAccessLayer1HL = new DataAccessLayer();
                oDataAccessLayer1HL.OpenConnection(1);
                int result = 0;
                foreach (ColumnProfilingModel dynamicColumndata in columnProfileModel)
                {
                    // The profile name comes from the FileName dialog, with apostrophes doubled
                    // for the SQL literal.
                    string insert_query = CommonCaptions.INSERT_INTO_M_PROFILING + dynamicColumndata.ScreenName + CommonCaptions.COLON + dynamicColumndata.ColumnName + CommonCaptions.COLON + FileNameVM.GetInstance.txtProfileName?.Replace("'", "''") + CommonCaptions.COLON + dynamicColumndata.ColPriorityValue.ToString() + CommonCaptions.COLON + dynamicColumndata.DefaultProfile.ToString() + CommonCaptions.COLON + dynamicColumndata.width.ToString() + CommonCaptions.C_BRACKET;
                    result = oDataAccessLayer1HL.ExecuteNonQuery(1, insert_query, CommandType.Text);
                }

                // As in the overload, only the last insert's count decides whether the success
                // message shows.
                if (result > 0) MessageBox.Show(CommonCaptions.SaveProfile, CommonCaptions.MESSAGE_CAP, MessageBoxButton.OK, MessageBoxImage.Information);

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, CommonCaptions.ACTION_CLOSE);
            }

            finally
            {
                // Slot 1 is closed and the pools cleared even when an insert fails.
                oDataAccessLayer1HL.CloseConnection(1);
                Finisar.SQLite.SQLiteConnection.ClearAllPools();
            }
        }
    }
}
