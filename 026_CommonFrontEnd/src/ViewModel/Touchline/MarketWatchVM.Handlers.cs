using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Profiling;
using ScripDetails = BroadcastReceiver.ScripDetails;

namespace CommonFrontEnd.ViewModel.Touchline
{
    /// <summary>
    /// The touchline's command handlers and loaders that its commands, constructors and tab
    /// loads call.
    /// </summary>
    public partial class MarketWatchVM
    {
        /// <summary>Shows or hides the toolbar (the order entry with touchline selection).</summary>
        private void ShowHideToolbar(object parameter)
        {
            Hideshowselection = !Hideshowselection;
        }

        /// <summary>
        /// Puts the grid back on the default font (the one SetRowTemplate falls back to), sizes
        /// the columns to it and keeps it in the settings file as ExecuteChooseFontsClick does.
        /// </summary>
        private void ApplyDefaultFontStyle(object parameter)
        {
            DataGrid grid = parameter as DataGrid ?? dataGrid;
            grid.FontFamily = new System.Windows.Media.FontFamily("Segoe UI");
            grid.FontSize = 11.0;
            grid.FontWeight = FontWeights.SemiBold;
            grid.FontStyle = FontStyles.Normal;
            foreach (DataGridColumn column in grid.Columns)
            {
                column.Width = 0;
                grid.UpdateLayout();
                column.Width = new DataGridLength(1.0, DataGridLengthUnitType.SizeToCells);
            }
            if (MainWindowVM.ParserDefaultCPR != null)
            {
                MainWindowVM.ParserDefaultCPR.AddSetting("DataGridLevel2", "FontFamily", grid.FontFamily.Source);
                MainWindowVM.ParserDefaultCPR.AddSetting("DataGridLevel2", "fontSize", grid.FontSize.ToString());
                MainWindowVM.ParserDefaultCPR.AddSetting("DataGridLevel2", "FontWeight", grid.FontWeight.ToString());
                MainWindowVM.ParserDefaultCPR.AddSetting("DataGridLevel2", "FontStyle", grid.FontStyle.ToString());
                MainWindowVM.ParserDefaultCPR.SaveSettings();
            }
        }

        /// <summary>
        /// Opens the profile settings window on a tab: 0 the profiles, with the touchline's
        /// column profile chosen, 1 the colours.
        /// </summary>
        private void OpenProfileSettings(int tab)
        {
            if (tab == 0)
                FindMWSelectedProfile();
            ProfileSettings window = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (window == null)
            {
                window = new ProfileSettings();
                window.ResizeMode = ResizeMode.NoResize;
            }
            window.Owner = Application.Current.MainWindow;
            window.Settings_tab_control.SelectedIndex = tab;
            window.Show();
            window.Focus();
            ColumnProfilerOpen();
        }

        /// <summary>Opens the profile settings window on its scrip profiling page.</summary>
        private void OpenScripProfile(object parameter)
        {
            OpenProfileSettings(0);
            ProfileSettings window = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (window != null)
                window.ScripType.IsSelected = true;
        }

        /// <summary>
        /// Creates a new, empty user-defined watch under the name the user gives and makes it the
        /// selected watch.
        /// </summary>
        private void CreateMarketWatch(object parameter)
        {
            try
            {
                FileName fileNameView = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (fileNameView == null)
                {
                    fileNameView = new FileName();
                    fileNameView.ResizeMode = ResizeMode.NoResize;
                }
                CommonFunctions.CleartextFieldOfExchangeApply();
                fileNameView.ShowDialog();

                string watchName = FileNameVM.GetInstance.txtProfileName;
                if (string.IsNullOrEmpty(watchName) || !FileNameVM.GetInstance.txtProfileNameValidated)
                    return;
                if (ScripProfilingCombo.Contains(watchName))
                {
                    MessageBox.Show(b.wn.쌜쌔(), b.wn.쌜슧(), MessageBoxButton.OK, MessageBoxImage.Hand);
                    return;
                }

                Directory.CreateDirectory(marketWatchDirectory.FullName);
                File.Create(WatchFilePath(watchName)).Dispose();
                ScripProfilingCombo.Add(watchName);

                ObjTouchlineDataCollection.Clear();
                SearchTemplist = ObjTouchlineDataCollection.ToList();
                FileType = MarketWatchModel.FileType.UserDefine.ToString();
                TabName = watchName;
                TabType = watchName;
                isWatchChanged = false;
                ScripProfComboSelectedItem = watchName;
                TitleTouchLine = watchName;
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, System.Reflection.MethodBase.GetCurrentMethod());
            }
        }

        /// <summary>
        /// Opens one of the user's watches by its name or by its place in the user-defined list
        /// (1 for the first).
        /// </summary>
        private void OpenTouchLineShortcutWatch(object parameter)
        {
            string watchName = Convert.ToString(parameter);
            int position;
            if (int.TryParse(watchName, out position) && position > 0 && position < ScripProfilingCombo.Count)
                watchName = ScripProfilingCombo[position];
            if (!string.IsNullOrEmpty(watchName))
                CheckNLoadUserDefaultProfile(watchName, MarketWatchModel.FileType.UserDefine.ToString());
        }

        /// <summary>
        /// Shows the market picture (best five) of the selected row's scrip, unless the user has
        /// blocked it.
        /// </summary>
        private void ShowMarketPicture(object parameter)
        {
            MarketWatchModel row = SelectedItem;
            if (row == null || row.Scriptcode0 <= 0)
                return;
            if (CommonFunctions.GetStatusForScripBlockByUser(row.Scriptcode0))
                return;
            CommonFunctions.CallBestFiveUsingScripCode(row.Scriptcode0);
            BestFiveVM.MemberQueryBF();
        }

        /// <summary>
        /// Fills the selector lists (market movers, groups, predefined watches, markets, the
        /// user's watches, column profiles) and picks the watch the settings name. Each list loads
        /// on its own, so one that fails leaves the others filled.
        /// </summary>
        private void LoadProfiles()
        {
            Action[] steps = { GetMarketMovers, GetGroupSymbol, GetPreDefinedProfile, LoadMarketsCombo, LoadColumnProfilingWL, GetAddSubMenuProfiles, LoadProfileFromCT01 };
            foreach (Action step in steps)
            {
                try
                {
                    step();
                }
                catch (Exception ex)
                {
                    Common.ExceptionUtility.LogError(ex, -1, step.Method.Name);
                }
            }
        }

        /// <summary>The markets list: the select entry, then the indices of the index master.</summary>
        private static void LoadMarketsCombo()
        {
            MarketsCombo.Clear();
            MarketsCombo.Add(resxMarketWatchConstants.SLCT_LIST);
            if (MasterSharedMemory.objMasterDicSyb == null)
                return;
            foreach (string indexName in MasterSharedMemory.objMasterDicSyb.Values.Select(index => index.IndexID).Where(name => !string.IsNullOrEmpty(name)).Distinct())
                MarketsCombo.Add(indexName);
        }

        /// <summary>
        /// Lists the user's watches again: the select entry, then each watch file of the market
        /// watch folder. The selection is left to the caller.
        /// </summary>
        private void LoadColumnProfilingWL()
        {
            ScripProfilingCombo.Clear();
            ScripProfilingCombo.Add(resxMarketWatchConstants.SLCT_LIST);
            if (!marketWatchDirectory.Exists)
                return;
            string extension = CommonFrontEnd.Constants.MarketWatchFileExtension;
            foreach (FileInfo file in marketWatchDirectory.GetFiles("*" + extension).OrderBy(f => f.Name))
                ScripProfilingCombo.Add(file.Name.Substring(0, file.Name.Length - extension.Length));
        }

        /// <summary>The file a user-defined watch is kept in, as CookTouchLineData reads it.</summary>
        private static string WatchFilePath(string watchName) => Path.Combine(marketWatchDirectory.FullName, watchName) + CommonFrontEnd.Constants.MarketWatchFileExtension;

        /// <summary>Selects the default profile (MarketWatch1, else MarketWatchExchange) when the user has one.</summary>
        private static void LoadDefaultScripProfile()
        {
            GetScripProfileNames(null);
            if (!ReadDefault && ScripProfilingCombo.Contains(TabName))
                ScripProfComboSelectedItem = TabName;
        }

        /// <summary>Gives a new grid the saved font and the column profile of the watch shown.</summary>
        private void DisplayTouchlineOnInitialize(DataGrid grid)
        {
            SetRowTemplate(grid);
            LoadColumns(TabName, false);
        }

        /// <summary>
        /// Fills the rows of a subscribed token from the broadcast memory, keeping the name shown
        /// on each row.
        /// </summary>
        private void UpdateTouchlineDataInScrollerDataCollection(int token)
        {
            foreach (MarketWatchModel row in ObjTouchlineDataCollection.Where(r => Convert.ToInt32(r.Token) == token).ToList())
            {
                ScripDetails scripDetails = MainWindowVM.UpdateScripDataFromMemory(token);
                if (scripDetails != null)
                    scripDetails.ScripID = row.ScriptId0;
                MarketWatchModel item = row;
                ValueTouchlineData(scripDetails, ref item, 0, 0);
            }
        }
    }
}
