/*
 * Holds the state and commands that a market watch (touchline) screen binds to. Instance
 * properties raise PropertyChanged through NotifyPropertyChanged. Static properties raise the
 * static StaticPropertyChanged event, so bindings to static members also refresh. Each command is
 * a RelayCommand built on first read, cached and forwarded to a handler method of the class.
 * Choosing a grid row through SelectedItem copies the scrip into the shared login session and
 * passes its code to order-entry windows through MemoryManager delegates. Closing a PROFILE watch
 * can prompt to save, then unsubscribes its scrips.
 */
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;

using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Settings;

using MultiLegMW;

using Utilities.UtilitiesHelper;


namespace CommonFrontEnd.ViewModel.Touchline
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using world = MarketWatch.Shared.SessionData;
    public partial class MarketWatchVM : INotifyPropertyChanged
    {
        #region Variable Declartion
        public static Action<string, string> objMktMoverTimer;
        private static ConcurrentBag<int> bags = new ConcurrentBag<int>();
        public static event ShowVisibleRecordsEventHandler OnScrollUpdateVisibleItemsOnly;
        public object TouchlineLock;
        private static int decimalPnt;
        /// <summary>
        /// Backed by a static field, so every MarketWatchVM instance reads and writes the same
        /// decimal setting, and changes raise no notification.
        /// </summary>
        public static int DecimalPnt { get { return decimalPnt; } set { decimalPnt = value; } }
        public static int index;
        private BestFiveMarketPicture oBestFiveMarketPicture;
        public DataAccessLayer oDataAccessLayer = null;
        public static DataAccessLayer oDataAccessLayer1;
        public static DataAccessLayer oDataAccessLayer2;
        public static bool result;
        /// <summary>
        /// One static timer serves all instances; intervalForSearching writes its Interval, so
        /// changing it from one instance affects every market watch.
        /// </summary>
        private static System.Timers.Timer timer;
        public bool showSymbolColored = false;
        public int _intervalForSearching;
        /// <summary>
        /// Public and static; objVM only reads it, so whichever code assigns this field decides
        /// which instance the static accessor returns, and it is null until then.
        /// </summary>
        public static MarketWatchVM _objVM;
        /// <summary>
        /// Starts as an empty string, so searchString does not return null unless null is assigned
        /// to it.
        /// </summary>
        private static string _searchingText = string.Empty;
        private static int _searchingInScript;
        private static string DeciChgEqTrack;
        private static string DeciChgDevTrack;
        private ObservableCollection<MarketWatchModel> _objTouchlineDataCollection;
        public LinkedList<TlineListData> TouchLineList;
        public LinkedList<TlineListData> PreTouchLineList;
        private int firstIndex;
        private int lastIndex;
        private List<MarketWatchModel> _slist;
        public static string SelectedProfilename;
        public static UtilityScript gobjUtilityScript;
        public Evaluator mobjMarketWatchFormulaEvaluator;
        public Hashtable mFormulaColumnsHash;
        public MWColumn[] mArrForumulaColumns;
        public EvaluationContext mobjFormulaContext;
        public Hashtable mhtRowData;
        private TimeSpan timeDifference;
        public List<TlineListData> RemovedScrips;
        public List<TlineListData> AddedScrips;
        public List<TlineListData> Touchline;
        private static string selectedWatch;

        public int intervalForSearching
        {
            get
            {
                return _intervalForSearching;
            }

            set
            {
                // The value is stored only while the shared timer exists. With timer null the
                // assignment is dropped and the getter keeps returning the previous value, 0 by
                // default. With a timer, setting 500 makes it fire every 500 milliseconds and
                // stores 500. System.Timers.Timer throws on zero or negative intervals, which
                // happens before _intervalForSearching changes.
                if (timer != null)
                {
                    timer.Interval = value;
                    _intervalForSearching = value;
                }
            }
        }
        public static MarketWatchVM objVM { get { return _objVM; } }
        private string _HideShowToolBar = "Show ToolBar";
        private bool _hideshowselection = false;
        /// <summary>
        /// Raises the static notification so the bound group combo enables or disables;
        /// MarketMoversSelectedItem drives this value.
        /// </summary>
        public static bool cmbEnableGroup { get { return _cmbEnableGroup; } set { _cmbEnableGroup = value; NotifyStaticPropertyChanged("cmbEnableGroup"); } }

        #region Search column name
        /// <summary>
        /// Plain static pass-through with no notification, so bound controls do not refresh when it
        /// changes.
        /// </summary>
        public static string SearchColumn
        {
            get
            {
                return searchColumnName;
            }

            set
            {
                searchColumnName = value;
            }
        }
        #endregion

        #region Filter Visibility
        public bool isEnableFilter
        {
            get { return _isEnableFilter; }
            set { _isEnableFilter = value; NotifyPropertyChanged("isEnableFilter"); }
        }
        #endregion

        #region Search String
        /// <summary>
        /// Like searchStringCnt, this static wrapper raises no notification; code that reads it
        /// gets the latest value, but bindings do not update.
        /// </summary>
        public static string searchString { get { return _searchingText; } set { _searchingText = value; } }
        #endregion

        #region show or hide toolbar
        public string HideShowToolBar
        {
            get { return _HideShowToolBar; }
            set { _HideShowToolBar = value; NotifyPropertyChanged("HideShowToolBar"); }
        }
        #endregion

        #region Show ordeentry with touch line selection
        public bool Hideshowselection
        {
            get { return _hideshowselection; }
            set
            {
                // True shows the KHideToolbar label and records KYes in the session; false shows
                // KShowToolbar and records KNo. Both are set before Hideshowselection is
                // announced, so listeners of that notification already see the new label and
                // session flag.
                _hideshowselection = value;
                if (value)
                {
                    HideShowToolBar = Constants.KHideToolbar;
                    world.GETInstance.Hideshowselection = Constants.KYes;
                }
                else
                {
                    HideShowToolBar = Constants.KShowToolbar;
                    world.GETInstance.Hideshowselection = Constants.KNo;
                }
                NotifyPropertyChanged("Hideshowselection");
            }
        }
        #endregion
        #region  On Scroll Page
        public static int searchStringCnt { get { return _searchingInScript; } set { _searchingInScript = value; } }
        #endregion
        #region Equity Track Bool 
        /// <summary>
        /// Static string raising the static notification, so a binding on DeciVisiEq refreshes when
        /// it is set; DeciVisiDev follows the same pattern.
        /// </summary>
        public static string DeciVisiEq { get { return DeciChgEqTrack; } set { DeciChgEqTrack = value; NotifyStaticPropertyChanged("DeciVisiEq"); } }
        #endregion
        #region DevTrack Bool
        public static string DeciVisiDev { get { return DeciChgDevTrack; } set { DeciChgDevTrack = value; NotifyStaticPropertyChanged("DeciVisiDev"); } }
        #endregion
        #region User Control Width
        /// <summary>
        /// Width and Height are strings rather than numbers and each raises PropertyChanged on
        /// every assignment, even when the value is unchanged.
        /// </summary>
        public string Width
        {
            get { return _width; }
            set
            {
                _width = value;
                NotifyPropertyChanged("Width");
            }
        }
        #endregion
        #region User Control Height
        public string Height
        {
            get { return _height; }
            set
            {
                _height = value;
                NotifyPropertyChanged("Height");
            }
        }
        #endregion
        #region Market Watch Collection User Defined Market Header
        /// <summary>
        /// Replacing the whole collection is announced here; adds and removes inside it are
        /// reported by ObservableCollection itself.
        /// </summary>
        public ObservableCollection<MarketWatchModel> ObjTouchlineDataCollection { get { return _objTouchlineDataCollection; } set { _objTouchlineDataCollection = value; NotifyPropertyChanged("ObjTouchlineDataCollection"); } }
        #endregion
        #region Maintaining number of legs
        /// <summary>
        /// Setting LegCount raises no PropertyChanged, so bound controls keep showing the old count
        /// until something else refreshes them.
        /// </summary>
        public int LegCount
        {
            get { return _legCount; }
            set
            {
                _legCount = value;
            }
        }
        #endregion
        public List<MarketWatchModel> SearchTemplist { get { return _slist; } set { _slist = value; } }
        #region Indices data collection
        /// <summary>
        /// Null until first assigned; bindings must tolerate a null source, and each assignment
        /// raises the static notification.
        /// </summary>
        private static ObservableCollection<MarketWatchModel> _indicesdatacollection = null;
        public static ObservableCollection<MarketWatchModel> IndicesDataCollection
        {
            get { return _indicesdatacollection; }
            set { _indicesdatacollection = value; NotifyStaticPropertyChanged("IndicesDataCollection"); }
        }
        #endregion

        #region market movers combo
        private static List<string> _marketMovers = null;
        public static List<string> MarketMoversCombo
        {
            get { return _marketMovers; }
            set { _marketMovers = value; NotifyStaticPropertyChanged("MarketMoversCombo"); }
        }
        #endregion

        #region All markets combo
        private static ObservableCollection<string> _marketsCombo = null;
        public static ObservableCollection<string> MarketsCombo
        {
            get { return _marketsCombo; }
            set { _marketsCombo = value; NotifyStaticPropertyChanged("MarketsCombo"); }
        }
        #endregion

        #region Predefined  combo
        private static ObservableCollection<string> _preDefinedCombo = null;
        public static ObservableCollection<string> PreDefinedCombo
        {
            get { return _preDefinedCombo; }
            set { _preDefinedCombo = value; NotifyStaticPropertyChanged("PreDefinedCombo"); }
        }
        #endregion

        private static List<AllIndicesModel> market_List;
        #region markt list
        /// <summary>
        /// Unlike the combo collections, MarketList raises no notification when replaced.
        /// </summary>
        public static List<AllIndicesModel> MarketList
        {
            get { return market_List; }
            set { market_List = value; }
        }
        #endregion

        #region Selected Columns clicked menu
        private static ObservableCollection<string> addSubmenuprofiles;
        public static ObservableCollection<string> AddSubMenuProfiles
        {
            get { return addSubmenuprofiles; }
            set { addSubmenuprofiles = value; NotifyStaticPropertyChanged("AddSubMenuProfiles"); }
        }
        #endregion

        #region Group combo clicked menu
        private static List<string> groups;
        public static List<string> GroupCombo
        {
            get { return groups; }
            set { groups = value; NotifyStaticPropertyChanged("GroupCombo"); }
        }
        #endregion

        #region scrips profile clicked menu
        private static ObservableCollection<string> scripProfilecmb;
        public static ObservableCollection<string> ScripProfilingCombo
        {
            get { return scripProfilecmb; }
            set { scripProfilecmb = value; NotifyStaticPropertyChanged("ScripProfilingCombo"); }
        }
        #endregion
        #region scrips profile combo clicked item
        private static string scripProfComboSelectedItem;
        public static string ScripProfComboSelectedItem
        {
            get { return scripProfComboSelectedItem; }
            set { scripProfComboSelectedItem = value; NotifyStaticPropertyChanged("ScripProfComboSelectedItem"); }
        }
        #endregion
        #region market movers combo clicked item
        private static string marketMoverSelectedItem;
        public static string MarketMoversSelectedItem
        {
            get { return marketMoverSelectedItem; }
            set
            {
                // The selected-item notification fires first, then cmbEnableGroup changes and
                // raises its own.
                marketMoverSelectedItem = value; NotifyStaticPropertyChanged("MarketMoversSelectedItem");
                // Exact, case-sensitive match: only "Indices" disables the group combo; any other
                // value, including null, enables it.
                if (value == "Indices")
                {
                    cmbEnableGroup = false;
                }
                else
                {
                    cmbEnableGroup = true;
                }
            }
        }
        #endregion
        #region group combo clicked item
        public static string GroupSelectedItem
        {
            get { return _groupSelectedItem; }
            set { _groupSelectedItem = value; NotifyStaticPropertyChanged("GroupSelectedItem"); }
        }
        #endregion
        #region all markets selected item
        private static string marketsSelectedItem;
        public static string MarketsComboSelectedItem
        {
            get { return marketsSelectedItem; }
            set { marketsSelectedItem = value; NotifyStaticPropertyChanged("MarketsComboSelectedItem"); }
        }
        #endregion
        #region Predefined selected item
        private static string preDefinedSelectedItem;
        public static string PreDefinedComboSelectedItem
        {
            get { return preDefinedSelectedItem; }
            set { preDefinedSelectedItem = value; NotifyStaticPropertyChanged("PreDefinedComboSelectedItem"); }
        }
        #endregion

        #region button filter
        public string FilterVisibility
        {
            get { return _filterVisibility; }
            set { _filterVisibility = value; NotifyPropertyChanged("FilterVisibility"); }
        }
        #endregion
        private static MarketWatchModel selectedItem;
        public static MarketWatchModel SelectedItem
        {
            get { return selectedItem; }
            set
            {
               
                // The new item is stored and announced before the block check, so a blocked scrip
                // still appears selected while the session and selectedScripCode keep the previous
                // scrip.
                selectedItem = value;
                NotifyStaticPropertyChanged("SelectedItem");
                if (value != null)
                {

                    // A true result from the block check ends the setter here, skipping every
                    // session update and window notification below.
                    if (CommonFunctions.GetStatusForScripBlockByUser(value.Scriptcode0, 0))
                    {
                        return;
                    }                       
                    selectedScripCode = value.Scriptcode0;
                    // Publishes the chosen row to the shared session so other screens can read the
                    // selected scrip's ID and code.
                    world.GETInstance.SelectedTouchLineScripID = value.ScriptId0;
                    world.GETInstance.SelectedTouchLineScripCode = value.Scriptcode0;
                    // Roles are compared against the enum member names as strings. Institutional
                    // terminals in the InstDealer or InstAdmin role take the INST path. Any other
                    // role, or a non-institutional terminal, takes the last branch.
                    if (world.GETInstance.IsInstTerminal && world.GETInstance.Role == Role.InstDealer.ToString())
                    {
                        // Delegates are null-checked because no window may have registered one;
                        // SelectedItem here reads back the value just stored, so it equals value.
                        if (MemoryManager.InvokeWindowINSTOnScripCodeSelection != null)
                            MemoryManager.InvokeWindowINSTOnScripCodeSelection(Convert.ToString(SelectedItem.Scriptcode0), "InstMktWatch");
                        UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = SelectedItem.Scriptcode0;
                    }
                    else if (world.GETInstance.IsInstTerminal && world.GETInstance.Role == Role.InstAdmin.ToString())
                    {
                        if (MemoryManager.InvokeWindowINSTOnScripCodeSelection != null)
                            MemoryManager.InvokeWindowINSTOnScripCodeSelection(Convert.ToString(SelectedItem.Scriptcode0), "InstMktWatch");
                        UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = SelectedItem.Scriptcode0;
                    }
                    else
                    {
                        // Other terminals pass the current order-entry setting as text instead of
                        // the "InstMktWatch" tag and leave GlobalScripSelectedCode unchanged.
                        if (MemoryManager.InvokeWindowOnScripCodeSelection != null)
                            MemoryManager.InvokeWindowOnScripCodeSelection(Convert.ToString(SelectedItem.Scriptcode0), UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToString());
                    }
                }
                else
                {
                    // Clearing the selection empties only the session scrip ID;
                    // SelectedTouchLineScripCode and selectedScripCode keep their last values.
                    world.GETInstance.SelectedTouchLineScripID = string.Empty;
                }

            }
        }
        #endregion

        #region CommandLined
        private RelayCommand _showHideToolBarSysMenu;
        public RelayCommand ShowHideToolBarSysMenu
        {
            // Built on first read and then cached, so every binding to a command property shares
            // one RelayCommand; the properties below follow the same pattern.
            get { return _showHideToolBarSysMenu ?? (_showHideToolBarSysMenu = new RelayCommand(ShowHideToolbar)); }
        }
        private RelayCommand _applyDefaultFont;
        public RelayCommand ApplyDefaultFont
        {
            get { return _applyDefaultFont ?? (_applyDefaultFont = new RelayCommand(ApplyDefaultFontStyle)); }
        }
        #region Drop command
        private RelayCommand _drop;
        public RelayCommand Drop
        {
            get { return _drop ?? (_drop = new RelayCommand(AddScripByDrop)); }
        }
        #endregion

        #region Tab Event For Selection Chanaged Command
        private RelayCommand _tab_event;
        public RelayCommand TabSelectionChanged_Event
        {
            get { return _tab_event ?? (_tab_event = new RelayCommand(TabSelectionChanged)); }
        }
        #endregion
        #region Selection  Changed Command
        private RelayCommand _selM;
        public RelayCommand SelectionChanged
        {
            get { return _selM ?? (_selM = new RelayCommand(scripProfile_SelectedItem)); }
        }
        #endregion
        #region Selection User defined combo Changed Command
        private RelayCommand _selU;
        public RelayCommand SelectionChanged_UserDefined
        {
            get { return _selU ?? (_selU = new RelayCommand(UsersByWatchSelectionChanged)); }
        }
        #endregion
        #region Selection Market Mover combo Changed Command
        private RelayCommand _selMM;
        public RelayCommand SelectionChanged_MarketMovers
        {
            get { return _selMM ?? (_selMM = new RelayCommand(MarketMoversSelectionChanged)); }
        }
        #endregion
        #region Selection Predefined combo Changed Command
        private RelayCommand _selPd;
        public RelayCommand SelectionChanged_PreDefined
        {
            get { return _selPd ?? (_selPd = new RelayCommand(PreDefinedSelectionChanged)); }
        }
        #endregion
        #region DataGrid_Double_Click Command
        private RelayCommand _dataGridDblClick;
        public RelayCommand DataGridDoubleClick
        {
            get { return _dataGridDblClick ?? (_dataGridDblClick = new RelayCommand(DataGrid_TouchLineDoubleClick)); }
        }
        #endregion
        #region open_col_profile Command
        private RelayCommand _open_col_profile;
        public RelayCommand Open_Col_Profile
        {
            get { return _open_col_profile ?? (_open_col_profile = new RelayCommand(Open_Selected_Profile)); }
        }
        #endregion
        #region OpenSecondaryColumnProfile Command
        private RelayCommand _openSecColProfile;

        public RelayCommand OnClickOfOpenSecColProfile
        {
            get { return _openSecColProfile ?? (_openSecColProfile = new RelayCommand(ShowSecondaryColumnProfile)); }
        }
      
        #endregion
        #region Open_OrderEntry Command
        private RelayCommand _open_OrderEntry;
        public RelayCommand Open_OrderEntry
        {
            get { return _open_OrderEntry ?? (_open_OrderEntry = new RelayCommand(OpenOrderEntry)); }
        }
        #endregion
        #region FontSelection  Command
        private RelayCommand _fontSelect;
        public RelayCommand FontSelect
        {
            get { return _fontSelect ?? (_fontSelect = new RelayCommand(FontSelection)); }
        }
        #endregion
        #region scrips profile Command
        private RelayCommand _scripProfile;
        public RelayCommand scripProfile
        {
            get { return _scripProfile ?? (_scripProfile = new RelayCommand(OpenScripProfile)); }
        }
        #endregion
        #region create marketwatch button Command
        private RelayCommand _createMarketWatchButton;
        public RelayCommand CreateMarketWatchButton
        {
            get { return _createMarketWatchButton ?? (_createMarketWatchButton = new RelayCommand(CreateMarketWatch)); }
        }
        #endregion

        #region export text Command
        private RelayCommand _exportText;
        public RelayCommand exportText
        {
            get { return _exportText ?? (_exportText = new RelayCommand(ExportText)); }
        }
        #endregion

        #region color profile Command
        private RelayCommand _colorProfile;
        public RelayCommand colorProfile
        {
            get { return _colorProfile ?? (_colorProfile = new RelayCommand(ColorProfile)); }
        }
        #endregion

        #region export excel Command
        private RelayCommand _exportExcel;
        public RelayCommand ExportExcel
        {
            get { return _exportExcel ?? (_exportExcel = new RelayCommand(OnClickOfExportExcel)); }
        }
        #endregion

        #region market mover frequency Command
        private RelayCommand _marketMoverFreq;
        public RelayCommand MarketMoverFreq
        {
            // The lambda discards the command parameter because MarketMoverSettings takes none.
            get { return _marketMoverFreq ?? (_marketMoverFreq = new RelayCommand(_ => MarketMoverSettings())); }
        }
        /// <summary>
        /// Method to open Market Report Window
        /// </summary>
        private void MarketMoverSettings()
        {
            // Role is lower-cased through a null-conditional, so a null Role compares as null and
            // goes to the else branch instead of throwing.
            if (world.GETInstance.Role?.ToLower() == "administrator")
            {
                // Nothing opens unless the session is logged in.
                if (world.GETInstance.IsLoggedIN)
                {
                    // An already open MarketReportFrequencySetting is focused and shown again
                    // rather than duplicated; otherwise a new, non-resizable one is created and
                    // shown.
                    MarketReportFrequencySetting window = Application.Current.Windows.OfType<MarketReportFrequencySetting>().FirstOrDefault();

                    if (window != null)
                    {
                        window.Focus();
                        window.Show();
                    }
                    else
                    {
                        window = new MarketReportFrequencySetting();
                        window.ResizeMode = ResizeMode.NoResize;
                        window.Show();
                    }
                }
            }
            else
            {
                // Non-administrator roles reach the same window through the same reuse-or-create
                // steps.
                if (world.GETInstance.IsLoggedIN)
                {
                    MarketReportFrequencySetting window = Application.Current.Windows.OfType<MarketReportFrequencySetting>().FirstOrDefault();

                    if (window != null)
                    {
                        window.Focus();
                        window.Show();
                    }
                    else
                    {
                        window = new MarketReportFrequencySetting();
                        window.ResizeMode = ResizeMode.NoResize;
                        window.Show();
                    }
                }
            }
        }
        #endregion

        #region TouchLine Shortcut Watch
        private RelayCommand _touchLineShortcutWatch;
        public RelayCommand TouchLineShortcutWatch
        {
            get { return _touchLineShortcutWatch ?? (_touchLineShortcutWatch = new RelayCommand(OpenTouchLineShortcutWatch)); }
        }
        #endregion

        private void CheckArgument(object obj)
        {
            string text = obj as string;
        }

        #region Grid Lines Visble
        private RelayCommand _grdlineVisble;
        public RelayCommand GridLines_visible
        {
            get { return _grdlineVisble ?? (_grdlineVisble = new RelayCommand(GridLines_Hide)); }
        }
        #endregion
        #region Window_Closing Command
        private RelayCommand _Window_Closing;
        public RelayCommand Window_Closing
        {
            // The lambda ignores the command parameter and runs TabsClosing.
            get { return _Window_Closing ?? (_Window_Closing = new RelayCommand(_ => TabsClosing())); }
        }

        private void TabsClosing()
        {
            // Only a PROFILE watch with unsaved changes prompts. Yes saves through
            // OnClickOfSaveProfileSelection(null) and No keeps the old selection. Both answers
            // clear isWatchChanged, so the prompt does not come back on the next close.
            if (MarketWatchVM.FileType == "PROFILE" && MarketWatchVM.isWatchChanged)
            {
                if (MessageBox.Show("Do you want to save the Profile selection?", "Profile Selection", MessageBoxButton.YesNo) == MessageBoxResult.Yes)
                {
                    OnClickOfSaveProfileSelection(null);
                    MarketWatchVM.isWatchChanged = false;
                }
                else
                    MarketWatchVM.isWatchChanged = false;
            }
            // Checked on its own so a PROFILE watch unsubscribes whether or not it had changes and
            // whatever the user answered.
            if (MarketWatchVM.FileType == "PROFILE")
            {
                UnsubscribeForNseScrip();
            }
        }
        
        #endregion
        #region Insert_Blank Command
        private RelayCommand _Insert_Blank;
        public RelayCommand Insert_Blank
        {
            get { return _Insert_Blank ?? (_Insert_Blank = new RelayCommand(DataGrid_InsertBlank)); }
        }
        #endregion
        #region ShortCut_Escape Command
        private RelayCommand _ShortCut_Escape;
        public RelayCommand ShortCut_Escape
        {
            get { return _ShortCut_Escape ?? (_ShortCut_Escape = new RelayCommand(ShortCut_KeyEscape)); }
        }
        #endregion
        #region DataGrid_Cut Command
        private RelayCommand _dataGrid_Cut;
        public RelayCommand DataGrid_Cut
        {
            get { return _dataGrid_Cut ?? (_dataGrid_Cut = new RelayCommand(DataGrid_TouchLine_Cut)); }
        }
        #endregion

        #region DataGrid_Paste Command
        private RelayCommand _dataGrid_Paste;
        public RelayCommand DataGrid_Paste
        {
            get { return _dataGrid_Paste ?? (_dataGrid_Paste = new RelayCommand(DataGrid_TouchLine_Paste)); }
        }
        #endregion
        #region End_Selection Command
        private RelayCommand _endSelection;
        public RelayCommand End_Selection
        {
            get { return _endSelection ?? (_endSelection = new RelayCommand(DataGrid_End_Select)); }
        }
        #endregion
        #region Home_Selection Command
        private RelayCommand _homeSelection;
        public RelayCommand Home_Selection
        {
            get { return _homeSelection ?? (_homeSelection = new RelayCommand(DataGrid_Home_Select)); }
        }
        #endregion
        #region ShortCut_Enter Command
        private RelayCommand _ShortCut_Enter;
        public RelayCommand ShortCut_Enter
        {
            get { return _ShortCut_Enter ?? (_ShortCut_Enter = new RelayCommand(ShortCut_KeyEnter)); }
        }
        #endregion
        #region Delete_Scrips Command
        private RelayCommand _delete_Scrips;
        public RelayCommand Delete_Scrips
        {
            get { return _delete_Scrips ?? (_delete_Scrips = new RelayCommand(DataGrid_Delete_Scrips)); }
        }
        #endregion
        #region Onclick Of Profile Command
        private RelayCommand _onClickOfProfile;
        public RelayCommand OnClickOfProfile
        {
            get { return _onClickOfProfile ?? (_onClickOfProfile = new RelayCommand(OnClickOfDistributeProfile)); }
        }
        #endregion
        #region HomeDoub Command
        private RelayCommand _ShortCut_EnterScrips;
        public RelayCommand ShortCut_EnterScrips
        {
            get { return _ShortCut_EnterScrips ?? (_ShortCut_EnterScrips = new RelayCommand(ShortCut_KeyEnterScrips)); }
        }
        #endregion
        #region Add Scrips Button New Window
        private RelayCommand _addScripsButton;
        public RelayCommand AddScripsButton
        {
            get { return _addScripsButton ?? (_addScripsButton = new RelayCommand(OnClickOfAddScrips)); }
        }
        #endregion
        #region Add Menu Col Profile Command
        private RelayCommand _addMenuColProfile;
        public RelayCommand AddMenuColProfile
        {
            get { return _addMenuColProfile ?? (_addMenuColProfile = new RelayCommand(AddMenuColumnProfile)); }
        }

        #endregion
        #region DeleteTabItems Command
        private RelayCommand _deleteTabItems;
        public RelayCommand DeleteTabItems
        {
            get { return _deleteTabItems ?? (_deleteTabItems = new RelayCommand(DeleteTabItem)); }
        }
        #endregion
        #region filter visbility Command
        private RelayCommand _btnHideShowFilter;
        public RelayCommand BtnHideShowFilter
        {
            get { return _btnHideShowFilter ?? (_btnHideShowFilter = new RelayCommand(FilterVisibility_HideShow)); }
        }
        #endregion
        #region Clear Filter Button Command
        private RelayCommand _clearFilterButton;
        public RelayCommand ClearFilterButton
        {
            get { return _clearFilterButton ?? (_clearFilterButton = new RelayCommand(OnClickClearFilters)); }
        }
        #endregion
        #region Hide Show Filter Button Command
        private RelayCommand _HideShowFilter;
        public RelayCommand HideShowFilter
        {
            get { return _HideShowFilter ?? (_HideShowFilter = new RelayCommand(OnClickHideShowFilter)); }
        }
        #endregion
        #region ShowFilter Command
        private RelayCommand _ShowFilter;
        public RelayCommand ShowFilter
        {
            get { return _ShowFilter ?? (_ShowFilter = new RelayCommand(ShowFilterButton)); }
        }
        #endregion
        #region Info Command
        private RelayCommand _Info;
        public RelayCommand Info
        {
            get { return _Info ?? (_Info = new RelayCommand(InfoWin)); }
        }
        #endregion
        #region OnClickOfSaveColProfile Command
        private RelayCommand _onClickOfSaveColProfile;
        public RelayCommand OnClickOfSaveColProfile
        {
            get { return _onClickOfSaveColProfile ?? (_onClickOfSaveColProfile = new RelayCommand(SaveColProfileClick)); }
        }
        #endregion
       
        #region OnClickOfSaveProfile Command
        private RelayCommand _onClickOfSaveProfile;
        public RelayCommand OnClickOfSaveProfile
        {
            get { return _onClickOfSaveProfile ?? (_onClickOfSaveProfile = new RelayCommand(SaveProfileClick)); }
        }
        #endregion
        #endregion
        #region TextBox Search TextChange Event
        public string txtScripID
        {
            get { return _txtScripID; }
            // Each assignment, such as every keystroke in a bound search box, runs OnScrollPage
            // before the change is announced.
            set { _txtScripID = value; OnScrollPage(); NotifyPropertyChanged("txtScripID"); }
        }
        #endregion
        #region TextBox Search TextChange Event
        public string txtScripCode
        {
            get { return _txtScripCode; }
            // Same order as txtScripID: the scroll search runs first, then the notification.
            set { _txtScripCode = value; OnScrollPage(); NotifyPropertyChanged("txtScripCode"); }
        }
        #endregion

        /// <summary>
        /// Propert Used For Grid Lines Mutli Leg MarketWatch
        /// </summary>
        private string _setLineVisibility;
        /// <summary>
        /// Raises PropertyChanged on each set so the multi-leg grid can switch its line visibility
        /// from the bound string.
        /// </summary>
        public string GrdlineVisible
        {
            get { return _setLineVisibility; }
            set { _setLineVisibility = value; NotifyPropertyChanged("GrdlineVisible"); }
        }


        #region Grid Line visiblity
        public string GridLinesVisibility
        {
            get { return _gridLinesVisibility; }
            set
            {
                _gridLinesVisibility = value;
                NotifyPropertyChanged("GridLinesVisibility");
            }
        }
        #endregion

        #region private function for fetching scrip profilename
        private static string CurrentTabSlect = String.Empty;
        public static string CurrentTabSlected
        {
            // The getter returns string.Empty on every read, whatever CurrentTabSlect holds.
            get { return string.Empty; }
        }

        #endregion
        #region property change event
        private static string _wintítle = "Profile";
        public static string TitleTouchLine
        {
            get
            {
                return _wintítle;
            }
            set
            {
                // The setter appends " Watch", so assigning "Profile" makes the getter return
                // "Profile Watch". Writing the getter's result back gives "Profile Watch Watch".
                // The initial value "Profile" has no suffix.
                _wintítle = value + " Watch";
                NotifyStaticPropertyChanged("TitleTouchLine");
            }
        }

        private static EventHandler<PropertyChangedEventArgs> _staticPropertyChanged;

        /// <summary>
        /// Explicit add and remove over a private static delegate. WPF binding looks for a public
        /// static event with this name and handler type to refresh bindings on static properties.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged
        {
            add { _staticPropertyChanged += value; }
            remove { _staticPropertyChanged -= value; }
        }
        private static void NotifyStaticPropertyChanged(string strProperty)
        {
            // The sender is null because the properties are static; with no subscribers the
            // null-conditional skips the call.
            _staticPropertyChanged?.Invoke(null, new PropertyChangedEventArgs(strProperty));
        }
        #endregion
    }
}
