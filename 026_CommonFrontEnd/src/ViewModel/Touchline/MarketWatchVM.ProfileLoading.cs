/*
 * Builds the market watch view model: each constructor sets the hide/show flag from the shared
 * singleton, opens three data-access connections, loads profiles and prepares touchline data, then
 * sets up a search timer and the market-movers callback. A saved profile name and type are read
 * from the settings parser and turned into a selection in the user-defined, indices, predefined or
 * market-movers combo. When the stored profile is missing, the code falls back across the other
 * lists in a fixed order. Saving a column profile takes the grid's visible columns in display
 * order, matches each to a shared touchline field, and inserts one row per column through the
 * connection opened with argument 1.
 */
using CommonFrontEnd.Common;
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
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Data;
using Finisar.SQLite;


namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        private bool _BtnProfileSave = true;

        /// <summary>
        /// Backing delegate for PropertyChanged; the custom add and remove accessors combine
        /// handlers into this field, so NotifyPropertyChanged raises the event by invoking it
        /// directly.
        /// </summary>
        private PropertyChangedEventHandler _propertyChanged;

        public event PropertyChangedEventHandler PropertyChanged
        {
            add { _propertyChanged += value; }
            remove { _propertyChanged -= value; }
        }
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // Copying to a local first means a handler removed on another thread between the null
            // check and the call cannot turn the call into a null dereference. The default empty
            // name tells WPF bindings that every property may have changed.
            PropertyChangedEventHandler handler = _propertyChanged;
            if (handler != null) handler(this, new PropertyChangedEventArgs(propertyName));
        }

        public bool PreDefined_Flag = true;
        public bool UserDefined_Flag = true;
        public bool MarketMover_Flag = true;
        private bool _IsMWOpened = false;
        /// <summary>
        /// Public field and MWdatagrid share the same grid object; the scroll helpers and the
        /// column-profile save read columns and rows from it, so replacing it through the property
        /// changes what gets saved.
        /// </summary>
        public System.Windows.Controls.DataGrid dataGrid = new System.Windows.Controls.DataGrid();
        public System.Windows.Controls.DataGrid MWdatagrid
        {
            get
            {
                return this.dataGrid;
            }

            set
            {
                this.dataGrid = value;
            }
        }
        private bool IsFetchActClosePrc = true;
        private string StrodtliBuyStk = b.wn.슪쌔();
        private string StrodtliNonPF = b.wn.쌜싚();
        private int IntMktMovTimer = 1;
        private string MktMovPfName = b.wn.슴싔();
        private string MktMovPfTouchlineType = string.Empty;
        private string MktMovPfGroupName = string.Empty;
        public long counter = 0;
        public List<string> RetValStrMWNTemp = new List<string>();
        public List<string> RetValStrMWTEmp = new List<string>();
        private string symbol = b.wn.쌜쌠();
        private string strUniqueID = b.wn.슱();
        private int intMarketMoveDT = 0;
        MarketWatchModel objMWModel = null;

        private string Prefix = 실슭.ToString();
        private string Sufix = 실슱.ToString();

        // This is the constructor function that is called when an instance of the class is created
        public MarketWatchVM(string pstrResult)
        {
            // Initialize runs first. The three data-access layers are connected before profiles
            // are loaded and touchline data is built; the third uses argument 1, the same one the
            // column-profile save passes to OpenConnection, ExecuteNonQuery and CloseConnection.
            Initialize();

            // On an instance terminal the shared setting is overwritten with the value the next
            // check compares against, so Hideshowselection ends up true there whatever was stored
            // before.
            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                SIngletonClass.GETInstance.Hideshowselection = b.wn.싧쌏();
            }
            // Hideshowselection is true only when the singleton holds that exact value; any other
            // value, including null, makes it false.
            if (SIngletonClass.GETInstance.Hideshowselection == b.wn.싧쌏()) Hideshowselection = true;
            else Hideshowselection = false;
            oDataAccessLayer = new DataAccessLayer();
            oDataAccessLayer.Connect(0);
            oDataAccessLayer1 = new DataAccessLayer();
            oDataAccessLayer1.Connect(0);
            oDataAccessLayer2 = new DataAccessLayer();
            oDataAccessLayer2.Connect(1);
            LoadProfiles();

            CookTouchLineData(pstrResult);
            // Colours are reloaded each time this event fires. The handler is never removed here,
            // so the event keeps this instance alive.
            // The colours are those of the touchline colour settings, so a change to any of them is the event.
            Profiling.TouchlineColorVariable.GetInstance.PropertyChanged += (sender, e) => LoadTouchlineColors();
            // Search state starts empty with a zero count. The timer raises OnTimerElapsed every
            // 1000 ms once started; it is only created here, not started.
            searchString = b.wn.슱();
            searchStringCnt = 0;
            timerForSearching = new System.Timers.Timer();
            timerForSearching.Interval = 1000d;
            timerForSearching.Elapsed += new System.Timers.ElapsedEventHandler(OnTimerElapsed);
            // FetchMarketMovers is appended to the delegate with +=, so it runs with the two
            // string arguments each time objMktMoverTimer is invoked.
            objMktMoverTimer += new Action<string, string>(FetchMarketMovers);
            TouchlineLock = new object();
            // _objVM points at this instance only after all the setup above has finished.
            _objVM = this;
        }

        /// <summary>
        /// Leg-aware variant: the same setup as the single-argument constructor, with LegCount set
        /// before the three-argument CookTouchLineData overload runs.
        /// </summary>
        public MarketWatchVM(string pstrResult, int legCount, String[] legNames)
        {
            Initialize();

            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                SIngletonClass.GETInstance.Hideshowselection = b.wn.싧쌏();
            }
            if (SIngletonClass.GETInstance.Hideshowselection == b.wn.싧쌏()) Hideshowselection = true;
            else Hideshowselection = false;
            oDataAccessLayer = new DataAccessLayer();
            oDataAccessLayer.Connect(0);
            oDataAccessLayer1 = new DataAccessLayer();
            oDataAccessLayer1.Connect(0);
            oDataAccessLayer2 = new DataAccessLayer();
            oDataAccessLayer2.Connect(1);
            LoadProfiles();

            // LegCount is assigned before CookTouchLineData, so the touchline build sees the new
            // count.
            LegCount = legCount;
            CookTouchLineData(pstrResult, legCount, legNames);
            Profiling.TouchlineColorVariable.GetInstance.PropertyChanged += (sender, e) => LoadTouchlineColors();
            searchString = b.wn.슱();
            searchStringCnt = 0;
            timerForSearching = new System.Timers.Timer();
            timerForSearching.Interval = 1000d;
            timerForSearching.Elapsed += new System.Timers.ElapsedEventHandler(OnTimerElapsed);
            objMktMoverTimer += new Action<string, string>(FetchMarketMovers);
            TouchlineLock = new object();
            _objVM = this;
        }

        /// <summary>
        /// Parameterless variant: it skips Initialize, builds touchline data from null, and loads
        /// the default profile layout. It applies colours once by calling LoadTouchlineColors
        /// directly instead of subscribing to colour changes. Its search timer interval is 2000 ms,
        /// and it sets neither TouchlineLock nor _objVM.
        /// </summary>
        public MarketWatchVM()
        {
            if (SIngletonClass.GETInstance.IsInstTerminal)
            {
                SIngletonClass.GETInstance.Hideshowselection = b.wn.싧쌏();
            }
            if (SIngletonClass.GETInstance.Hideshowselection == b.wn.싧쌏()) Hideshowselection = true;
            else Hideshowselection = false;
            oDataAccessLayer = new DataAccessLayer();
            oDataAccessLayer.Connect(0);
            oDataAccessLayer1 = new DataAccessLayer();
            oDataAccessLayer1.Connect(0);
            oDataAccessLayer2 = new DataAccessLayer();
            oDataAccessLayer2.Connect(1);
            LoadProfiles();

            CookTouchLineData(null);
            LoadUserDefaultProfile();
            LoadTouchlineColors();
            searchString = b.wn.슱();
            searchStringCnt = 0;
            timerForSearching = new System.Timers.Timer();
            timerForSearching.Interval = 2000d;
            timerForSearching.Elapsed += new System.Timers.ElapsedEventHandler(OnTimerElapsed);
            objMktMoverTimer += new Action<string, string>(FetchMarketMovers);
        }


        /// <summary>
        /// The default layout comes from passing the current grid to DisplayTouchlineOnInitialize.
        /// </summary>
        private void LoadUserDefaultProfile()
        {
            DisplayTouchlineOnInitialize(MWdatagrid);
        }

        /// <summary>
        /// Seven colour values are copied from the colour singleton into static MarketWatchModel
        /// members, so every row model reads the same colours; they change only when this runs
        /// again.
        /// </summary>
        private void LoadTouchlineColors()
        {
            MarketWatchModel.TouchlineUptrend = ViewModel.Profiling.TouchlineColorVariable.GetInstance.TouchLineUptrend;
            MarketWatchModel.TouchLineDowntrend = ViewModel.Profiling.TouchlineColorVariable.GetInstance.TouchLineDowntrend;
            MarketWatchModel.TLineRowBgColor = ViewModel.Profiling.TouchlineColorVariable.GetInstance.TouchLineBackGround;
            MarketWatchModel.UptrendFlash = ViewModel.Profiling.TouchlineColorVariable.GetInstance.TouchLineUptrendFlash;
            MarketWatchModel.DowntrendFlash = ViewModel.Profiling.TouchlineColorVariable.GetInstance.TouchLineDowntrendFlash;
            MarketWatchModel.FGColorQtyRateLTP = ViewModel.Profiling.TouchlineColorVariable.GetInstance.FGColorQtyRateLTP;
            MarketWatchModel.FGColorOtherColumn = ViewModel.Profiling.TouchlineColorVariable.GetInstance.FGColorOtherColumn;
        }

        //Intializes the autoscrolling touchline to last element of the grid as soon as the new touchline is opened.
        private void ScrollToLastItem()
        {
            // The count check keeps Last() from throwing on an empty collection.
            if (ObjTouchlineDataCollection != null && ObjTouchlineDataCollection.Count > 0)
            {
                // IndexOf returns the first position equal to the last item. If that same item
                // also appears earlier, for example at positions 2 and 9, position 2 is selected
                // and scrolled into view.
                int intFoundIndex = ObjTouchlineDataCollection.IndexOf(ObjTouchlineDataCollection.Last());
                if (intFoundIndex >= 0)
                {
                    SelectedItem = ObjTouchlineDataCollection[intFoundIndex];
                    dataGrid.ScrollIntoView(SelectedItem);
                }
            }

        }

        //Initializes the autoscrolling touchline to first element of the grid as soon as the new touchline is opened.
        private void ScrollToFirstItem()
        {
            // Selecting row 0 before ScrollIntoView makes the grid bring the first row into view
            // and highlight it.
            if (ObjTouchlineDataCollection != null && ObjTouchlineDataCollection.Count > 0)
            {
                SelectedItem = ObjTouchlineDataCollection[0];
                dataGrid.ScrollIntoView(SelectedItem);
            }
        }

        /// <summary>
        /// Chooses a user-defined profile in ScripProfilingCombo. A given name is used when
        /// present; otherwise MarketWatch1 is tried, then MarketWatchExchange, and the message box
        /// is shown. Example: value "Abc" is absent and MarketWatch1 sits at index 2, so the
        /// message appears, index 2 is selected and the method returns true. It returns false only
        /// when neither the name nor either default exists.
        /// </summary>
        public bool CheckNLoadUserDefaultProfile(string value, string Type)
        {
            int index = -1;
            if (value != null)
            {
                index = ScripProfilingCombo.IndexOf(value);
                if (index == -1)
                {
                    index = ScripProfilingCombo.IndexOf(CommonFrontEnd.Model.MarketWatchModel.DefaultProfileName.MarketWatch1.ToString());
                    if (index == -1)
                        index = ScripProfilingCombo.IndexOf(CommonFrontEnd.Model.MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString());

                    if (index == -1) return false;

                    System.Windows.MessageBox.Show(b.wn.슪슧(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                }
            }
            else
            {
                // With no name given, the defaults are tried directly. The message box is still
                // shown when one of them is found.
                index = ScripProfilingCombo.IndexOf(CommonFrontEnd.Model.MarketWatchModel.DefaultProfileName.MarketWatch1.ToString());
                if (index == -1)
                    index = ScripProfilingCombo.IndexOf(CommonFrontEnd.Model.MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString());
                if (index != -1)
                    System.Windows.MessageBox.Show(b.wn.슪슧(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                else return false;
            }
            // FileType and TabType change only after an index is found, so a false return leaves
            // them untouched.
            FileType = MarketWatchModel.FileType.UserDefine.ToString();
            TabType = MarketWatchModel.FileType.UserDefine.ToString();
            // The static selected-item property receives the chosen name.
            MarketWatchVM.ScripProfComboSelectedItem = ScripProfilingCombo[index];

            return true;
        }

        /// <summary>
        /// A given name must be present in MarketsCombo, or the method returns false. With no name,
        /// index 1 is used because index 0 is the placeholder. Example: ["Select", "SENSEX"] has
        /// Count 2, so "SENSEX" is picked; a list holding only the placeholder returns false.
        /// </summary>
        public bool CheckNLoadIndicesProfile(string value, string Type)
        {
            int index = -1;
            if (value != null)
            {
                index = MarketsCombo.IndexOf(value);
                if (index == -1) return false;
            }
            else
            {
                if (MarketsCombo.Count > 1)
                    index = 1; //Index 0 is reserved for default select
                else return false;
            }
            FileType = MarketWatchModel.FileType.Indices.ToString();
            TabType = MarketWatchModel.FileType.Indices.ToString();
            MarketsComboSelectedItem = MarketsCombo[index];

            return true;
        }

        /// <summary>
        /// Same rule as the indices method, applied to PreDefinedCombo: an explicit name must
        /// exist, and a null name takes index 1 when Count is above 1.
        /// </summary>
        public bool CheckNLoadPredefinedProfile(string value, string Type)
        {
            int index = -1;
            if (value != null)
            {
                index = PreDefinedCombo.IndexOf(value);
                if (index == -1) return false;
            }
            else
            {
                if (PreDefinedCombo.Count > 1) index = 1; //Index 0 is reserved for default select
                else return false;
            }
            FileType = MarketWatchModel.FileType.PreDefine.ToString();
            TabType = MarketWatchModel.FileType.PreDefine.ToString();
            MarketWatchVM.PreDefinedComboSelectedItem = PreDefinedCombo[index];

            return true;
        }

        /// <summary>
        /// Same selection rule for MarketMoversCombo. GroupSelectedItem is set to the supplied
        /// group even when that group is null.
        /// </summary>
        public bool CheckNLoadMarketMoversProfile(string value, string group, string Type)
        {
            int index = -1;

            if (value != null)
            {
                index = MarketMoversCombo.IndexOf(value);
                if (index == -1) return false;
            }
            else
            {
                if (MarketMoversCombo.Count > 1) index = 1; //Index 0 is reserved for default select
                else return false;
            }
            FileType = MarketWatchModel.FileType.MarketMovers.ToString();
            TabType = MarketWatchModel.FileType.MarketMovers.ToString();
            MarketMoversSelectedItem = MarketMoversCombo[index];
            GroupSelectedItem = group;
            return true;
        }




        /// <summary>
        /// The stored type picks the first list to try, compared case-insensitively through
        /// ToUpper. UserDefine falls back to Indices then PreDefine; Indices falls back to
        /// UserDefine then PreDefine; PreDefine falls back to UserDefine then Indices. Each
        /// fallback is called with nulls, so it takes its own default entry.
        /// </summary>
        private void LoadProfileFromCT01() // Load Profile From Settings
        {
            String value = MainWindowVM.parser.GetSetting(b.wn.슪싐(), b.wn.싉싮()); //value of profile name
            String Type = MainWindowVM.parser.GetSetting(b.wn.슪싐(), b.wn.슪쌈()); //value of profile type
            // Both settings must be non-null to honour the stored choice. A type matching none of
            // the three names selects nothing at all.
            if (value != null && Type != null)
            {
                if (Type.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.FileType.UserDefine.ToString().ToUpper())
                {
                    if (!CheckNLoadUserDefaultProfile(value, Type))
                        if (!CheckNLoadIndicesProfile(null, null))
                            CheckNLoadPredefinedProfile(null, null);
                }
                else if (Type.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.FileType.Indices.ToString().ToUpper())
                {
                    if (!CheckNLoadIndicesProfile(value, Type))
                        if (!CheckNLoadUserDefaultProfile(null, null))
                            CheckNLoadPredefinedProfile(null, null);
                }
                else if (Type.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.FileType.PreDefine.ToString().ToUpper())
                {
                    if (!CheckNLoadPredefinedProfile(value, Type))
                        if (!CheckNLoadUserDefaultProfile(null, null))
                            CheckNLoadIndicesProfile(null, null);
                }
            }
            else
            {
                // Missing settings follow the same order as UserDefine: user default, then first
                // index list, then first predefined profile.
                if (!CheckNLoadUserDefaultProfile(null, null))
                    if (!CheckNLoadIndicesProfile(null, null))
                        CheckNLoadPredefinedProfile(null, null);
            }

            return;
        }

        /// <summary>
        /// Restores the profile while also setting TabType and FileType from the stored values.
        /// Only the user-defined branch reads scrip lines, either from the default profile or from
        /// a file in marketWatchDirectory.
        /// </summary>
        private void LoadProfileFromCT03()   //To load scrip profiling profiles from settings
        {
            String value = MainWindowVM.parser.GetSetting(b.wn.슪싐(), b.wn.싉싮()); //value of profile name
            String Type = MainWindowVM.parser.GetSetting(b.wn.슪싐(), b.wn.슪쌈()); //value of profile type
            string[] strTemp = null;
            string strFilePath = string.Empty;
            if (value != null && Type != null)
            {

                if (Type.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.FileType.UserDefine.ToString().ToUpper())
                {
                    // An empty ScripProfilingCombo skips both loading paths, so strTemp stays null
                    // and TabName, TabType and FileType are left as they were.
                    if (ScripProfilingCombo.Count > 0)
                    {
                        // Equals here is an exact, case-sensitive match on the stored name.
                        if (!ScripProfilingCombo.Any(s => s.Equals(value)))
                        {
                            System.Windows.MessageBox.Show(b.wn.슪슧(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                            strTemp = LoadDefaultProfileScrips(strTemp);
                            FileType = Type; TabType = value;

                        }
                        else
                        {
                            // In this branch the profile file must exist, because
                            // File.ReadAllLines throws when it does not and no handler surrounds
                            // it here.
                            TabName = value;
                            TabType = value;
                            FileType = Type;
                            strFilePath = Path.Combine(marketWatchDirectory.ToString(), value);
                            strTemp = File.ReadAllLines(strFilePath + b.wn.싧쌢());
                        }
                    }

                    // The combo is set to the stored user profile when it is present, otherwise to
                    // MarketWatch1 or MarketWatchExchange. IndexOf(null) gives -1 when neither
                    // exists.
                    int index = ScripProfilingCombo.IndexOf(value);
                    // The fallback accepts MarketWatch1 or MarketWatchExchange case-insensitively
                    // and takes whichever appears first in the combo.
                    if (index == -1)
                        index = ScripProfilingCombo.IndexOf(ScripProfilingCombo.Where(profile => profile.ToUpper() == MarketWatchModel.DefaultProfileName.MarketWatch1.ToString().ToUpper() || profile.ToUpper() == MarketWatchModel.DefaultProfileName.MarketWatchExchange.ToString().ToUpper()).FirstOrDefault());
                    if (index >= 0)
                        ScripProfComboSelectedItem = ScripProfilingCombo[index];
                }
                else if (Type.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.FileType.Indices.ToString().ToUpper())
                {
                    // The stored index name is kept in TabType, but the combo selection ignores it
                    // and goes to NIFTY50 or ZALVITROSensex, whichever comes first. FirstOrDefault
                    // yields null when neither exists, IndexOf then gives -1, and nothing is
                    // selected.
                    TabType = value;
                    FileType = Type;
                    int index = MarketsCombo.IndexOf(MarketsCombo.Where(profile => profile.ToUpper() == MarketWatchModel.DefaultProfileName.NIFTY50.ToString().ToUpper() || profile.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.DefaultProfileName.ZALVITROSensex.ToString().ToUpper()).FirstOrDefault());
                    if (index != -1) MarketsComboSelectedItem = MarketsCombo[index];
                }
                else if (Type.ToUpper() == CommonFrontEnd.Model.MarketWatchModel.FileType.PreDefine.ToString().ToUpper())
                {
                    // Before the case-insensitive match, value1 replaces one fixed substring of
                    // the stored name with another. TabType still keeps the unmodified value.
                    String value1 = value.Replace(b.wn.쌢쌕(), b.wn.슱());
                    TabType = value;
                    FileType = Type;
                    int index = PreDefinedCombo.IndexOf(PreDefinedCombo.Where(profile => profile.ToUpper() == value1.ToUpper()).FirstOrDefault());
                    if (index != -1)
                        PreDefinedComboSelectedItem = PreDefinedCombo[index];
                }
            }



            return;

        }



        /// <summary>
        /// The selected name is captured before LoadColumnProfilingWL and written back afterwards,
        /// so after the list reloads the selection stays on the same profile name.
        /// </summary>
        public void ScripProfilingVM_OnSave()
        {
            string prevSelectedValue = ScripProfComboSelectedItem;
            LoadColumnProfilingWL();
            ScripProfComboSelectedItem = prevSelectedValue;
        }

        /// <summary>
        /// Saves the grid's column layout in one of three ways, decided by ColumnProfileName. One
        /// case asks the user for a name through the FileName dialog. One resolves the stored
        /// default profile name. Any other name is passed straight to the btnCPSave(string)
        /// overload.
        /// </summary>
        private void btnCPSave()
        {
            // The ProfileSettings window is looked up before any dialog opens; whether it exists
            // decides if the mappings and column-profile combos are refreshed after saving.
            ProfileSettings ProfileSettingsView = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();

            if (ColumnProfileName == b.wn.쌜쌅() || ColumnProfileName == string.Empty)
            {

                System.Windows.MessageBox.Show(b.wn.쌜슩(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);

                // An already open FileName window is reused; otherwise a new fixed-size one is
                // created. ShowDialog blocks until it closes, and an empty name then cancels the
                // save.
                FileName FileNameView = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (FileNameView != null)
                {
                    FileNameView.Focus();
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    FileNameView.ShowDialog();

                    if (string.IsNullOrEmpty(CommonFrontEnd.ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName)) return;
                }
                else
                {
                    FileNameView = new CommonFrontEnd.View.Profiling.FileName();
                    FileNameView.ResizeMode = ResizeMode.NoResize;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    FileNameView.Activate();
                    FileNameView.ShowDialog();

                    if (string.IsNullOrEmpty(CommonFrontEnd.ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName)) return;
                }

                // Nothing is saved unless the name dialog marked the entry as validated.
                if (CommonFrontEnd.ViewModel.Profiling.FileNameVM.GetInstance.txtProfileNameValidated)
                {

                    // Existing names are loaded under the same key later passed to
                    // UpdateDefaultProfile. An exact match with the entered name shows an error
                    // and stops before anything is written.
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(b.wn.쌄슥());
                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(profileName => profileName.ProfileName == CommonFrontEnd.ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName))
                        {
                            System.Windows.MessageBox.Show(b.wn.쌜쌔(), b.wn.쌜슧(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand);
                            return;
                        }
                    }
                    // The default-profile record is updated before the column rows are inserted.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, b.wn.쌄슥());

                    SaveColumnProfilingDataOnEditingOfAnExistingProfile();
                    if (ProfileSettingsView != null)
                    {
                        // These steps refresh the mapping and the column-profile list so the open
                        // settings window shows the new profile.
                        ScripProfilingVM.OnSaveOfColProfile();
                        ScripProfilingVM.LoadMapping();
                        ScripProfilingVM.SetMapping();

                        ColumnProfilingVM.UpdateColumnProfiles();
                        string DefaultProfileMode = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(b.wn.쌄슥());
                        // The created-profile list's first entry is selected when no user default
                        // is recorded; otherwise the recorded default is selected.
                        if (DefaultProfileMode.Equals(string.Empty) || DefaultProfileMode.Equals(null)) ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                        else
                        {
                            ColumnProfilingVM.SelectedColProfile = DefaultProfileMode;
                        }
                    }
                }
            }
            else if (ColumnProfileName == b.wn.쌜싀())
            {
                // This case saves under the stored default profile name. An empty result shows a
                // message and saves nothing.
                String DefaultProfileMode = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(b.wn.쌄슥());
                if (!DefaultProfileMode.Equals(string.Empty))
                {
                    btnCPSave(DefaultProfileMode);
                }
                else
                {
                    System.Windows.MessageBox.Show(b.wn.쌜싐(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                    return;
                }
            }
            else
            {

                btnCPSave(ColumnProfileName);
            }

        }

        // This function is responsible for saving column profiling data
        private void SaveColumnProfilingDataOnEditingOfAnExistingProfile()
        {
            // Only visible columns are kept. Each keeps its header, display index and ActualWidth
            // truncated to int, so a width of 87.6 is stored as 87.
            DataGrid grid = MWdatagrid;
            ObservableCollection<ColumnModel> visibleColumns = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> sortedColumns = new ObservableCollection<ColumnModel>();

            foreach (DataGridColumn column in grid.Columns)
            {
                if (column.Visibility == Visibility.Visible)
                {
                    ColumnModel columnModel = new ColumnModel();
                    columnModel.Header = column.Header.ToString();
                    columnModel.index = column.DisplayIndex;
                    columnModel.width = (int)column.ActualWidth;
                    visibleColumns.Add(columnModel);
                }
            }

            // Sorting by DisplayIndex stores columns in on-screen order rather than declaration
            // order. Example: Rate at display index 3 and Qty at 1 are saved as Qty, then Rate.
            foreach (ColumnModel columnModel in visibleColumns.OrderBy(c => c.index))
            {
                sortedColumns.Add(columnModel);
            }

            ObservableCollection<ColumnProfilingModel> profileColumns = new ObservableCollection<ColumnProfilingModel>();
            List<TouchlineWindow> touchlineColumns = MasterSharedMemory.objTouchlineCollection.ToList();

            foreach (ColumnModel column in sortedColumns)
            {
                foreach (TouchlineWindow touchlineColumn in touchlineColumns)
                {
                    // A header matches a shared touchline field when it equals FieldName or
                    // appears inside FieldName between two fixed strings. The break keeps only the
                    // first matching field, and headers with no match are left out of the profile.
                    if (touchlineColumn.FieldName.Contains(b.wn.쌜쌈() + column.Header + b.wn.싿슥()) || touchlineColumn.FieldName == column.Header)
                    {
                        ColumnProfilingModel profileColumn = new ColumnProfilingModel();
                        profileColumn.ColumnName = touchlineColumn.FieldName;
                        profileColumn.DefaultProfile = true;
                        profileColumn.ScreenName = touchlineColumn.ScreenName;
                        profileColumn.ColPriorityValue = touchlineColumn.DefaultColumns;
                        profileColumn.width = column.width;
                        profileColumns.Add(profileColumn);
                        break;
                    }
                }
            }

            try
            {
                // A null third layer is recreated before opening. The connection is opened
                // explicitly here and closed in finally whether or not an insert fails.
                if (oDataAccessLayer2 == null) oDataAccessLayer2 = new DataAccessLayer();
                oDataAccessLayer2.OpenConnection(1);
                int result = 0;
                foreach (ColumnProfilingModel profileColumn in profileColumns)
                {
                    // Doubling single quotes keeps a name such as O'Neil from ending the quoted
                    // SQL literal. A null name is saved as an empty string.
                    string profileName = (CommonFrontEnd.ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName ?? string.Empty).Replace("'", "''");
                    // Each column becomes one text statement joining screen name, field name,
                    // profile name, priority, default flag and width; the values are placed in the
                    // text, not passed as parameters.
                    string query = b.wn.싿싟() + profileColumn.ScreenName + b.wn.슻싓() + profileColumn.ColumnName + b.wn.슻싓() + profileName + b.wn.슻싓() + profileColumn.ColPriorityValue.ToString() + b.wn.슻싓() + profileColumn.DefaultProfile.ToString() + b.wn.슻싓() + profileColumn.width.ToString() + b.wn.싿신();
                    result = oDataAccessLayer2.ExecuteNonQuery(1, query, CommandType.Text, null);
                }
                // result holds only the last statement's count. No columns at all leaves it at 0,
                // so no confirmation appears.
                if (result > 0)
                    System.Windows.MessageBox.Show(b.wn.싿쌋(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
            }
            catch (Exception ex)
            {
                // Errors are logged and not rethrown, so the caller carries on as if the save had
                // finished.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            finally
            {
                // The connection is closed and SQLite's pooled connections are cleared, releasing
                // the database file after the inserts.
                oDataAccessLayer2.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }



    }
}
