/*
 * Saves the touchline grid's column layout and its list of scrips, fills several lookup lists, and
 * applies live broadcast prices to grid rows. To save a layout, the visible columns are read from
 * MWdatagrid and matched against the profile's stored columns. The profile's rows in
 * ProfileSettingSelection are then deleted and inserted again through oDataAccessLayer2 connection
 * 1, which each database method here opens and closes in its own finally. The scrip list is
 * written one line per row to the tab's watch file. The broadcast handlers take TouchlineLock, map
 * the incoming token to row positions through TouchLineList, check the row's stored token for that
 * leg, and then call UpdateGrid and UpdateFormulaColumns. Initialize creates the collections the
 * other methods read, so it has to run first.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace CommonFrontEnd.ViewModel.Touchline
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = global::MarketWatch.Shared.SessionData;
    using Order = CommonFrontEnd.Common.Enumerations.Order;
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region MarketWatchVM Functionalities

        #region Save Profile selection

        /// <summary>
        /// Doubles each single quote so the value stays inside a single-quoted SQL literal, e.g.
        /// O'Neil becomes O''Neil. Null becomes an empty string. It is used for the text values
        /// placed into the queries below.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return (value ?? string.Empty).Replace("'", "''");
        }

        /// <summary>
        /// Replaces the stored layout of profile strProfileName with the grid's visible columns,
        /// their on-screen order and their widths. Steps: load the profile's stored columns,
        /// collect the visible columns, sort them, match them, delete the old rows, insert the new
        /// ones. Everything runs in one try, so any failure is logged and the finally still closes
        /// connection 1.
        /// </summary>
        private void SaveProfileForSelectedScripAndSequence(string strProfileName)
        {
            try
            {
                // Loads the profile's stored columns into
                // ColumnProfilingVM.FetchedColumnsFromMemory, which the matching loop below reads,
                // so this must run before that loop.
                ColumnProfilingVM.FetchColumnsFromMemory(strProfileName, Constants._strColumnScreenName);

                DataGrid mdagrdTouchline = MWdatagrid;

                ObservableCollection<DataGridColumn> dataGridColumns = mdagrdTouchline.Columns;
                ObservableCollection<ColumnModel> strScreenFields = new ObservableCollection<ColumnModel>();

                ObservableCollection<ColumnModel> strScreenFields1 = new ObservableCollection<ColumnModel>();

                ObservableCollection<DataGridColumn> dataGridColumnsend1 = mdagrdTouchline.Columns;
                int count = dataGridColumns.Where(x =>
                        x.Header.ToString() != "Value-Of-Title 1" &&
                        x.Header.ToString() != "Value-Of-Title 2" &&
                        x.Header.ToString() != "Value-Of-Title 3" &&
                        x.Header.ToString() != "Value-Of-Title 4" &&
                        x.Header.ToString() != "Value-Of-Title 5"
                        ).Count();

                // Only visible columns are kept; hidden ones are left out of the saved layout.
                // Header is stored as text, DisplayIndex as the on-screen position, and
                // ActualWidth is truncated to int, e.g. 87.6 pixels is saved as 87.
                for (int i = 0; i < mdagrdTouchline.Columns.Count; i++)
                {
                    if (mdagrdTouchline.Columns[i].Visibility == Visibility.Visible)
                    {
                        ColumnModel strScreenFields2 = new ColumnModel();
                        strScreenFields2.Header = mdagrdTouchline.Columns[i].Header.ToString();
                        strScreenFields2.index = mdagrdTouchline.Columns[i].DisplayIndex;
                        strScreenFields2.width = (int)mdagrdTouchline.Columns[i].ActualWidth;
                        strScreenFields1.Add(strScreenFields2);
                    }
                }

                // Sorting by DisplayIndex saves the columns in the order the user sees, not the
                // order they were defined: columns A, B, C with display indexes 2, 0, 1 come out
                // as B, C, A.
                foreach (ColumnModel strScreenFields3 in strScreenFields1.OrderBy(item => item.index))
                {
                    strScreenFields.Add(strScreenFields3);
                }

                int intDefaultProfileCount = 0;

                ObservableCollection<ColumnProfilingModel> lstColumnProfiling = new ObservableCollection<ColumnProfilingModel>();

                // Fetching all columns for screen with selected profile
                for (int i = 0; i < strScreenFields.Count; i++)
                {
                    // For each visible header the first stored column that matches wins, because
                    // of the break. A header with no stored match is dropped from the saved
                    // layout.
                    for (int k = 0; k < ColumnProfilingVM.FetchedColumnsFromMemory.Count; k++)
                    {
                        // A stored name matches when it contains the buy constant, the header and
                        // the sell constant joined in that order. This test comes before the
                        // exact-name test, so it decides the match whenever both could apply to
                        // the same stored column.
                        if ((ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName).Contains(resxMarketWatchConstants.BUY_COLUMN_CONSTANT + strScreenFields[i].Header + resxMarketWatchConstants.SELL_COLUMN__CONSTANT))
                        {
                            ColumnProfilingModel objColumnProfilingModelTemp = new ColumnProfilingModel();
                            objColumnProfilingModelTemp.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName;
                            objColumnProfilingModelTemp.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[k].DefaultProfile;
                            objColumnProfilingModelTemp.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ScreenName;
                            objColumnProfilingModelTemp.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColPriorityValue;
                            // Name, default flag, screen and priority come from the stored column;
                            // only the width comes from the live grid.
                            objColumnProfilingModelTemp.width = strScreenFields[i].width;

                            lstColumnProfiling.Add(objColumnProfilingModelTemp);
                            break;
                        }

                        // Otherwise, a stored column whose name equals the header exactly is
                        // taken.
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName == strScreenFields[i].Header)
                        {
                            ColumnProfilingModel objColumnProfilingModelTemp = new ColumnProfilingModel();
                            objColumnProfilingModelTemp.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColumnName;
                            objColumnProfilingModelTemp.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[k].DefaultProfile;
                            objColumnProfilingModelTemp.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[k].ScreenName;
                            objColumnProfilingModelTemp.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[k].ColPriorityValue;
                            objColumnProfilingModelTemp.width = strScreenFields[i].width;

                            lstColumnProfiling.Add(objColumnProfilingModelTemp);
                            break;
                        }
                    }
                }

                // Initial delete of all profiles for selected scrip and window
                oDataAccessLayer2.OpenConnection(1);

                // Deleting every row for this profile first makes the inserts below replace the
                // layout instead of adding duplicates. SelectedWindow holds the profile name in
                // this table.
                string strDeleteQuery = "DELETE FROM ProfileSettingSelection WHERE SelectedWindow = '" + EscapeSqlValue(strProfileName) + "'";

                oDataAccessLayer2.ExecuteNonQuery(1, strDeleteQuery, CommandType.Text, null);

                // Keeps only the affected-row count of the last insert. If no column matched, no
                // insert runs, result stays 0 and no success message is shown.
                int result = 0;

                foreach (ColumnProfilingModel objColumnProfilingModel in lstColumnProfiling)
                {
                    // Inserting profiles in memory
                    const string strQuery = "INSERT INTO ProfileSettingSelection(ScreenName,ColumnName,SelectedWindow,ColPriorityValue,IsDefault,width)VALUES('";

                    // Text fields are escaped. Priority, default flag and width are written in
                    // their ToString form inside quotes.
                    string strExecuteQuery = strQuery + EscapeSqlValue(objColumnProfilingModel.ScreenName) + "','" + EscapeSqlValue(objColumnProfilingModel.ColumnName) + "','" + EscapeSqlValue(strProfileName) + "','" + objColumnProfilingModel.ColPriorityValue + "','" + objColumnProfilingModel.DefaultProfile + "','" + objColumnProfilingModel.width + "')";

                    result = oDataAccessLayer2.ExecuteNonQuery(1, strExecuteQuery, CommandType.Text, null);
                }

                // Display message on successful save
                if (result > 0)
                    MessageBox.Show(resxMarketWatchConstants.SAVE_COLUMN_PROFILE_SUCCESS, resxMarketWatchConstants.COMMONFRONTEND, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                // Any failure, including one from opening the connection, is only logged; the user
                // sees no message.
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
            }
            finally
            {
                // Closing database connection
                oDataAccessLayer2.CloseConnection(1);
                // Runs after the connection is closed, also when an earlier step threw, so pooled
                // connections are cleared on both the normal and the failing path.
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Writes the scrips of the current tab's grid to its watch file, one line per row, then
        /// clears isWatchChanged and shows a success message.
        /// </summary>
        public void OnClickOfSaveProfileSelection(object param = null)
        {
            MarketWatchModel objMarketWatchModel = new MarketWatchModel(); 
            StreamWriter fsCurrentWatchFile = null;

            try
            {
                // Saving is allowed when either the selected tab type or FileType is one of the
                // five watch kinds listed. Otherwise an error message naming the tab type is shown
                // and nothing is written.
                if (!(Global.UserDetails.SelectedTabType == resxMarketWatchConstants.MARKET_WATCH || Global.UserDetails.SelectedTabType == resxMarketWatchConstants.BUY_SELL || Global.UserDetails.SelectedTabType == resxMarketWatchConstants.COMBINE_WATCH || Global.UserDetails.SelectedTabType == resxMarketWatchConstants.THREE_E_MARKET_WATCH || Global.UserDetails.SelectedTabType == resxMarketWatchConstants.ST_MARKET_WATCH || FileType == resxMarketWatchConstants.MARKET_WATCH || FileType == resxMarketWatchConstants.BUY_SELL || FileType == resxMarketWatchConstants.COMBINE_WATCH || FileType == resxMarketWatchConstants.THREE_E_MARKET_WATCH || FileType == resxMarketWatchConstants.ST_MARKET_WATCH))
                    MessageBox.Show(resxMarketWatchConstants.NOSAVE + Global.UserDetails.SelectedTabType, resxMarketWatchConstants.COMMONFRONTEND, MessageBoxButton.OK, MessageBoxImage.Error);
                else
                {
                    // The path is marketWatchDirectory followed by the selected tab name and the
                    // watch file extension.
                    string strWatchFilePath = marketWatchDirectory.ToString() + Global.UserDetails.SelectedTab + resxMarketWatchConstants.BWL_FILE_EXTENSION;

                    // The file is rewritten only when it already exists. It is deleted and created
                    // again empty, then every row of ObjTouchlineDataCollection is written in
                    // collection order.
                    if (File.Exists(strWatchFilePath))
                    {
                        File.Delete(strWatchFilePath);

                        using (fsCurrentWatchFile = File.CreateText(strWatchFilePath))
                        {
                            foreach (MarketWatchModel objRecord in ObjTouchlineDataCollection)
                            {
                                // A row with no scrip ID is written as the separator token alone,
                                // so it still takes one line and the row order is kept. For
                                // example, ScriptId0 X with scrip code 500 writes X, the separator
                                // token, then 500.
                                if (String.IsNullOrEmpty(objRecord.ScriptId0))
                                {
                                    fsCurrentWatchFile.WriteLine(string.Empty + resxMarketWatchConstants.WRITE_WATCH_FIRST_TOKEN + string.Empty);
                                }
                                else
                                {
                                    // The scrip code is looked up from the ID at save time, not
                                    // read from the row.
                                    long lngScripCode = CommonFunctions.GetScripCodeFromScripID(objRecord.ScriptId0);
                                    fsCurrentWatchFile.WriteLine(objRecord.ScriptId0 + resxMarketWatchConstants.WRITE_WATCH_FIRST_TOKEN + lngScripCode);
                                }
                            }
                        }
                    }

                    // Reached whether or not the file existed, so the success message appears in
                    // both cases.
                    isWatchChanged = false;

                    MessageBox.Show(resxMarketWatchConstants.SUCCESS, resxMarketWatchConstants.COMMONFRONTEND, MessageBoxButton.OK,
                    MessageBoxImage.Information);

                }
                
            }
            catch (IOException)
            {
                // An IOException from deleting, creating or writing the file shows the LOADED and
                // READ_ONLY messages around the tab name.
                MessageBox.Show(resxMarketWatchConstants.LOADED + Global.UserDetails.SelectedTab + resxMarketWatchConstants.READ_ONLY, resxMarketWatchConstants.COMMONFRONTEND, MessageBoxButton.OK,
                                    MessageBoxImage.Error);
            }
            catch (Exception ex)
            {
                // Other failures are logged and also shown to the user with the full exception
                // text.
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
                MessageBox.Show(resxMarketWatchConstants.ERROR + ex);
            }
            finally
            {
                if (fsCurrentWatchFile != null)
                {
                    fsCurrentWatchFile.Close();
                }
            }
        }

        /// <summary>
        /// Fills GroupCombo with ALL_MKT followed by each group key of
        /// MasterSharedMemory.GroupWiseLimitDict that is not already present. It also adds one
        /// empty AllIndicesModel to MarketList per key. Errors are logged and rethrown to the
        /// caller.
        /// </summary>
        private static void GetGroupSymbol()
        {
            try
            {
                GroupCombo.Add(resxMarketWatchConstants.ALL_MKT);

                foreach (string strGroup in MasterSharedMemory.GroupWiseLimitDict.Keys)
                {
                    AllIndicesModel objAllIndicesModel = new AllIndicesModel();

                    // The Contains check skips duplicate names, but MarketList still gets an entry
                    // for every key.
                    if (!GroupCombo.Contains(strGroup))
                        GroupCombo.Add(strGroup);

                    MarketList.Add(objAllIndicesModel);
                }

                // The selection is read before the sort, so it is the first entry as added, which
                // is ALL_MKT when GroupCombo starts empty. After sorting, that item may sit at
                // another position.
                GroupSelectedItem = GroupCombo[0];
                GroupCombo.Sort();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
                throw;
            }
        }

        /// <summary>
        /// Rebuilds AddSubMenuProfiles from scratch: FRESH_USER first, then each profile name
        /// stored for the current member and trader, trimmed, in reader order. A failure is
        /// swallowed, and the list keeps what was gathered so far, which is at least FRESH_USER.
        /// </summary>
        private void GetAddSubMenuProfiles()
        {
            AddSubMenuProfiles = new ObservableCollection<string>();
            AddSubMenuProfiles.Add(resxMarketWatchConstants.FRESH_USER);

            try
            {
                oDataAccessLayer2.OpenConnection(1);
                // Member and trader IDs come from the login session and are escaped before being
                // placed between the query fragments.
                string strQuery = resxMarketWatchConstants.SELECT_COLPROFILE_FROM_MDMCOLPROFILING_WHERE_MEMBERID_EQUALS + EscapeSqlValue(SessionData.GETInstance.MemberId.ToString()) + resxMarketWatchConstants.AND_TRADERID_EQUALS + EscapeSqlValue(SessionData.GETInstance.TraderId.ToString()) + resxMarketWatchConstants.acSQ;
                SQLiteDataReader oDataReader = oDataAccessLayer2.ExecuteDataReader(1, strQuery, CommandType.Text, null);

                while (oDataReader.Read())
                {
                    ColumnProfilingModel objColumnProfilingModel = new ColumnProfilingModel();
                    objColumnProfilingModel.ColProfile = oDataReader[resxMarketWatchConstants.COLPROFILE]?.ToString().Trim();

                    AddSubMenuProfiles.Add(objColumnProfilingModel.ColProfile.ToString());
                }

                var result = AddSubMenuProfiles.Distinct();
            }
            catch (Exception)
            {
            }
            finally
            {
                oDataAccessLayer2.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        private void GetInstanceOfProfileSettings()
        {
            CommonFrontEnd.View.Settings.ProfileSettings objExistInstance = Application.Current.Windows.OfType<CommonFrontEnd.View.Settings.ProfileSettings>().FirstOrDefault();
        }

        /// <summary>
        /// Tells ColumnProfilingVM which screen and profile to preselect for the touchline, based
        /// on ColumnProfileName. There are three cases. FRESH_USER or an empty name picks the
        /// exchange default name. DEFAULT_USER picks the first stored profile. Any other value is
        /// used as the profile name itself.
        /// </summary>
        private void FindMWSelectedProfile()
        {
            ColumnProfilingVM.SelectedWindow = Constants._strColumnScreenName;
            ColumnProfilingVM.isUpdateChecked = true;
            ColumnProfilingVM.cmbTouchlineProfileName = true;

            // The exchange default profile name is the enum member's name with the underscore
            // constant replaced by the space constant.
            if (ColumnProfileName.Equals(resxMarketWatchConstants.FRESH_USER) || ColumnProfileName == string.Empty)
                ColumnProfilingVM.SelectedColProfile = CommonFrontEnd.Common.Enumerations.WindowName.Exchange_Default_Profile.ToString().Replace(resxMarketWatchConstants._UNDERSCORE, resxMarketWatchConstants.SPACE);
            else if (ColumnProfileName.Equals(resxMarketWatchConstants.DEFAULT_USER))
            {
                // Opening database connection
                try
                {

                    List<string> FetchedProfiles = new List<string>();
                    oDataAccessLayer2.OpenConnection(1);
                    // This query has no member or trader filter, so the first row the database
                    // returns decides the profile. With no rows, the exchange default name is
                    // used.
                    string strQuery = resxMarketWatchConstants.SELECT_COLPROFILE_FROM_MDMCOLPROFILING;
                    oSQLiteDataReader = oDataAccessLayer2.ExecuteDataReader(1, strQuery, CommandType.Text, null);

                    while (oSQLiteDataReader.Read())
                    {
                        string strProfileName = oSQLiteDataReader[resxMarketWatchConstants.COLPROFILE]?.ToString().Trim();
                        FetchedProfiles.Add(strProfileName);
                    }

                    if (FetchedProfiles.Count > 0)
                        ColumnProfilingVM.SelectedColProfile = FetchedProfiles[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = CommonFrontEnd.Common.Enumerations.WindowName.Exchange_Default_Profile.ToString().Replace(resxMarketWatchConstants._UNDERSCORE, resxMarketWatchConstants.SPACE);
                    }
                }
                catch (Exception ex)
                {
                    // On failure the error is logged and SelectedColProfile keeps the value it had
                    // before this call.
                    ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
                }
                finally
                {
                    oDataAccessLayer2.CloseConnection(1);
                    SQLiteConnection.ClearAllPools();
                }
            }
            else
            {
                ColumnProfilingVM.SelectedColProfile = ColumnProfileName;
            }

        }

        /// <summary>
        /// Looks up the open ProfileSettings window, if any, removes its name from the shared
        /// windows dictionary and adds the window again. With no such window open, both calls
        /// receive null.
        /// </summary>
        private void ColumnProfilerOpen()
        {
            CommonFrontEnd.View.Settings.ProfileSettings objExistInstance = Application.Current.Windows.OfType<CommonFrontEnd.View.Settings.ProfileSettings>().FirstOrDefault();
            CommonFunctions.RemoveFromWindowsDict(objExistInstance?.Name);
            CommonFunctions.AddInWindowsDict(objExistInstance);
        }

        #region Members Inialization

        /// <summary>
        /// Creates the collections the rest of the view model reads and writes, hooks two events,
        /// and loads seven touchline brushes. Each call replaces the collections and adds the event
        /// handlers again, so after a second call each handler runs twice per event.
        /// </summary>
        public void Initialize()
        {
            ObjTouchlineDataCollection = new ObservableCollection<MarketWatchModel>();
            TouchLineList = new LinkedList<TlineListData>();
            PreTouchLineList = new LinkedList<TlineListData>();
            SearchTemplist = new List<MarketWatchModel>();
            IndicesDataCollection = new ObservableCollection<MarketWatchModel>();
            MarketMoversCombo = new List<string>();
            MarketsCombo = new ObservableCollection<string>();
            PreDefinedCombo = new ObservableCollection<string>();
            MarketList = new List<AllIndicesModel>();
            GroupCombo = new List<string>();
            ScripProfilingCombo = new ObservableCollection<string>();
            bags = new System.Collections.Concurrent.ConcurrentBag<int>();

            // GetVisibleRecords runs whenever the scroll event for visible items is raised.
            OnScrollUpdateVisibleItemsOnly += new ShowVisibleRecordsEventHandler(GetVisibleRecords);

            CommonFrontEnd.ViewModel.Order.ScripInsertUC_VM.ChangeScripCode += OnScripCodeChagedInOrderWindow;

            BrushConverter bc = new BrushConverter();

            // Each brush uses the value saved under its key in the CPR connection settings when
            // GetSetting returns non-null, and the built-in default colour otherwise. The setting
            // is read twice per brush. A saved string that BrushConverter cannot parse throws
            // here.
            Profiling.TouchlineColorVariable.GetInstance.TouchLineUptrend = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_UPTREND_COLOR_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_UPTREND_COLOR_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.UP_TRENDCOLOR) as SolidColorBrush;
            Profiling.TouchlineColorVariable.GetInstance.TouchLineDowntrend = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_DOWNTREND_COLOR_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_DOWNTREND_COLOR_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.DOWN_TRENDCOLOR) as SolidColorBrush;
            Profiling.TouchlineColorVariable.GetInstance.TouchLineBackGround = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_BACKGROUNDCOLOR_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_BACKGROUNDCOLOR_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.BACK_GROUNDCOLOR) as SolidColorBrush;
            Profiling.TouchlineColorVariable.GetInstance.TouchLineUptrendFlash = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_UPTRENDFLASHCOLOR_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_UPTRENDFLASHCOLOR_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.UPTREND_FLASH_COLOR) as SolidColorBrush;
            Profiling.TouchlineColorVariable.GetInstance.TouchLineDowntrendFlash = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_DOWNTRENDFLASHCOLOR_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_DOWNTRENDFLASHCOLOR_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.DOWNTRENDFLASHCOLOR) as SolidColorBrush;
            Profiling.TouchlineColorVariable.GetInstance.FGColorOtherColumn = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_FGCOLOROTHERCOLOUMN_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_FGCOLOROTHERCOLOUMN_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.FGCOLOROTHERCOLUMN_KEY) as SolidColorBrush;
            // FGColorQtyRateLTP falls back to the same default as FGColorOtherColumn.
            Profiling.TouchlineColorVariable.GetInstance.FGColorQtyRateLTP = MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_FGCOLORQTYRATELTP_KEY) != null ? bc.ConvertFromString(MainWindowVM.ParserDefaultCPR.GetSetting(resxMarketWatchConstants.CPR_SETTINGS_CONNECTIONINFO, resxMarketWatchConstants.TLINE_FGCOLORQTYRATELTP_KEY)) as SolidColorBrush : bc.ConvertFromString(resxMarketWatchConstants.FGCOLOROTHERCOLUMN_KEY) as SolidColorBrush;
        }

        private static void OnScripCodeChagedInOrderWindow(long _intZalvitroToken)
        {
        }

        #endregion

        #region Market summary

        /// <summary>
        /// Resets MarketMoversCombo to a fixed list of six entries, with SLCT_LIST first and
        /// selected. Errors are logged and rethrown.
        /// </summary>
        private static void GetMarketMovers()
        {
            try
            {
                MarketMoversCombo.Clear();
                MarketMoversCombo.Add(resxMarketWatchConstants.SLCT_LIST);
                MarketMoversCombo.Add(resxMarketWatchConstants.TOP_GAINERS);
                MarketMoversCombo.Add(resxMarketWatchConstants.TOP_LOSSERS);
                MarketMoversCombo.Add(resxMarketWatchConstants.TOP_VOLUME);
                MarketMoversCombo.Add(resxMarketWatchConstants.TOP_OI);
                MarketMoversCombo.Add(resxMarketWatchConstants.ADVANCE_DECLINE);
                MarketMoversSelectedItem = MarketMoversCombo[0];
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
                throw;
            }
        }

        #endregion

        #region Set Expirydate, StrikePrice, OptionType, InstrumentType from ScripDictionary and IndicesDectionary

        private static void GetInstrumentType()
        {
            try
            {
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
                throw;
            }
        }

        /// <summary>
        /// Updates the grid rows whose ScripCode equals the broadcast token, using each row's
        /// Index0 as its position in ObjTouchlineDataCollection. Failures are logged and the
        /// broadcast is dropped.
        /// </summary>
        public void objBroadCastProcessor_OnBroadCastRecievedNew_Excel(BroadcastReceiver.ScripDetails objScripDetails)
        {
            try
            {
                if (objScripDetails != null && ObjTouchlineDataCollection.Count > 0)
                {
                    // The lock covers both the lookup and the update, so code taking the same lock
                    // cannot change the lists between them.
                    lock (TouchlineLock)
                    {
                        List<int> IndexFound = new List<int>();
                        IndexFound = ObjTouchlineDataCollection.Where(p => p.ScripCode == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                           .Select(x => x.Index0)
                           .ToList();

                        // IndexFound1 only acts as a gate: rows are updated here only when no
                        // TouchLineList entry carries this token.
                        List<int> IndexFound1 = new List<int>();
                        IndexFound1 = TouchLineList.Where(p => p.Token == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                           .Select(x => x.Index1)
                           .ToList();

                        for (int i = 0; i < IndexFound.Count; i++)
                        {
                            // The position must lie inside the collection, and the row's
                            // MWRFToken0 must equal the token, so an index that now points at a
                            // different scrip is not updated.
                            if (IndexFound[i] > -1 && IndexFound[i] < ObjTouchlineDataCollection.Count)
                            {
                                if (Convert.ToInt32(ObjTouchlineDataCollection[IndexFound[i]].MWRFToken0) == objScripDetails.ScriptCode_ZalvitroToken_NseToken && IndexFound1.Count == 0)
                                {
                                    UpdateGrid(IndexFound[i], objScripDetails);
                                    if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                    {
                                        // Formula columns are recomputed only when some are
                                        // defined. This handler passes leg 1 to
                                        // UpdateFormulaColumns, while UpdateGrid gets no leg
                                        // argument.
                                        UpdateFormulaColumns(IndexFound[i], objScripDetails, 1);
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
            }
        }

        /// <summary>
        /// Applies a broadcast to every grid row that holds its token in any of up to three legs.
        /// TouchLineList maps the token to row positions: Token to Index0 for leg 0, Token1 to
        /// Index1 and Token2 to Index2 for legs 1 and 2. Failures are logged and the rest of the
        /// update is skipped.
        /// </summary>
        public void objBroadCastProcessor_OnBroadCastRecievedNew(BroadcastReceiver.ScripDetails objScripDetails)
        {
            try
            {
                if (objScripDetails != null && ObjTouchlineDataCollection.Count > 0)
                {
                    lock (TouchlineLock)
                    {
                        List<int> IndexFound = new List<int>();
                        List<int> IndexFound1 = new List<int>();
                        List<int> IndexFound2 = new List<int>();
                        IndexFound = TouchLineList.Where(p => p.Token == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                           .Select(x => x.Index0)
                           .ToList();                    

                        // The leg 1 and leg 2 lookups are built only for multi-leg grids.
                        if (LegCount > 1)
                        {
                                 
                            IndexFound1 = TouchLineList.Where(p => p.Token1 == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                            .Select(x => x.Index1)
                            .ToList();
                            IndexFound2 = TouchLineList.Where(p => p.Token2 == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                            .Select(x => x.Index2)
                            .ToList();
                        }

                        // Leg 0 is handled the same way for every LegCount; only the extra legs
                        // depend on it.
                        if (LegCount == 1)
                        {
                            for (int i = 0; i < IndexFound.Count; i++)
                            {
                                if (IndexFound[i] > -1 && IndexFound[i] < ObjTouchlineDataCollection.Count)
                                {
                                    // A stored token that Convert.ToInt32 cannot read throws here.
                                    // The catch logs it, and the whole update for this broadcast
                                    // ends.
                                    if (Convert.ToInt32(ObjTouchlineDataCollection[IndexFound[i]].MWRFToken0) == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                                    {
                                        UpdateGrid(IndexFound[i], objScripDetails);
                                        if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                        {
                                            UpdateFormulaColumns(IndexFound[i], objScripDetails, 0);
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            for (int i = 0; i < IndexFound.Count; i++)
                            {
                                if (IndexFound[i] > -1 && IndexFound[i] < ObjTouchlineDataCollection.Count)
                                {
                                    if (Convert.ToInt32(ObjTouchlineDataCollection[IndexFound[i]].MWRFToken0) == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                                    {
                                        UpdateGrid(IndexFound[i], objScripDetails);
                                        if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                        {
                                            UpdateFormulaColumns(IndexFound[i], objScripDetails, 0);
                                        }
                                    }
                                }
                            }

                            // With two legs only leg 1 is applied; IndexFound2 is filled but not
                            // read.
                            if (LegCount == 2)
                            {
                                    for (int i = 0; i < IndexFound1.Count; i++)
                                    {
                                        if (IndexFound1[i] > -1 && IndexFound1[i] < ObjTouchlineDataCollection.Count)
                                        {
                                            if (Convert.ToInt32(ObjTouchlineDataCollection[IndexFound1[i]].MWRFToken1) == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                                            {
                                                UpdateGrid(IndexFound1[i], objScripDetails, 1);
                                                if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                                {
                                                    UpdateFormulaColumns(IndexFound1[i], objScripDetails, 1);
                                                }

                                            }
                                        }
                                    }
                            }

                            // With three legs both leg 1 and leg 2 are applied. Example: a row
                            // whose Token2 is 500 with Index2 4 passes the bounds check, its
                            // MWRFToken2 is compared with 500, and UpdateGrid(4, details, 2)
                            // updates that leg.
                            if (LegCount == 3)
                            {
                                    for (int i = 0; i < IndexFound1.Count; i++)
                                    {
                                        if (IndexFound1[i] > -1 && IndexFound1[i] < ObjTouchlineDataCollection.Count)
                                        {
                                            if (Convert.ToInt32(ObjTouchlineDataCollection[IndexFound1[i]].MWRFToken1) == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                                            {
                                                UpdateGrid(IndexFound1[i], objScripDetails, 1);
                                                if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                                {
                                                    UpdateFormulaColumns(IndexFound1[i], objScripDetails, 1);
                                                }
                                            }
                                        }
                                    }
                                    for (int i = 0; i < IndexFound2.Count; i++)
                                    {
                                        if (IndexFound2[i] > -1 && IndexFound2[i] < ObjTouchlineDataCollection.Count)
                                        {
                                            if (Convert.ToInt32(ObjTouchlineDataCollection[IndexFound2[i]].MWRFToken2) == objScripDetails.ScriptCode_ZalvitroToken_NseToken)
                                            {
                                                UpdateGrid(IndexFound2[i], objScripDetails, 2);
                                            if (mFormulaColumnsHash != null && mFormulaColumnsHash.Count > 0)
                                            {
                                                UpdateFormulaColumns(IndexFound2[i], objScripDetails, 2);
                                            }
                                        }
                                    }
                                    }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Constants.resxMarketWatchConstants.CATCHSTRING);
            }
        }
        #endregion

        #endregion

        /// <summary>
        /// Returns the name of the first property that reflection lists for the compile-time type
        /// T, or an empty string for null input; the value itself is never read. A type with no
        /// public properties throws here.
        /// </summary>
        public string GETNAME<T>(T myInput) where T: class
        {
            if (myInput == null) return string.Empty;
            else return typeof(T).GetProperties()[0].Name;
        }
        #endregion
    }
}
