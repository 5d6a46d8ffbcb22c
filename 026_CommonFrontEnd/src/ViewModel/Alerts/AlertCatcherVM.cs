/*
 * Turns incoming broadcast alerts into rows for two grids, one for large value and quantity alerts
 * and one for high and low alerts, and logs the value/quantity rows to a daily CSV history file.
 * DisplayAlerts is static and fills the static collections, either directly (when WNDMSG_ALERT is
 * set) or by sending each edit to a synchronization context captured when the type is first used;
 * value/quantity rows are also queued under qLock. A two-minute timer, or
 * AlertHistorySave_MainwindowClose, drains that queue into the shared StreamWriter. The
 * constructor needs the AlertCatcher window to be open already: it creates the collections,
 * reloads today's history, applies column profiles and wires grid keys. The remaining members
 * serve commands: selection and double-click lookups, the settings and details windows, grid
 * lines, default fonts, and loading or saving per-grid column profiles in the master and user
 * databases.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using BroadcastMaster;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Alerts;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Alerts;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.ViewModel.Profiling;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.Common.CommonFunctions;


namespace CommonFrontEnd.ViewModel.Alerts
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using DateTimeHelper = MarketWatch.Shared.SessionData;
    /// <summary>
    /// View model shared by both alert grids. Most state is static, so every instance reads and
    /// writes the same collections, history queue, writer, timer, window reference and refocus
    /// indexes; only the selected rows, profile names, readers and grid-line labels belong to an
    /// instance.
    /// </summary>
    public class AlertCatcherVM
    {
        #region declarations
        /// <summary>
        /// Replaced on every construction by Check_AlertHistory_Log. It has no synchronizing
        /// object, so its Elapsed handler runs on a thread-pool thread and drains q into sw under
        /// qLock.
        /// </summary>
        public static System.Timers.Timer AlertHistoryTimer;
        /// <summary>
        /// When true, DisplayAlerts edits the collections directly on the calling thread and may
        /// show the window on the first valid alert; when false, every edit is sent through
        /// _syncContext and the window is never shown from there.
        /// </summary>
        public static bool WNDMSG_ALERT = false;
        static AlertCatcher OAlertCatcher = null;
        /// <summary>
        /// Works with ValidAlertFlag to gate a single Show of the window: ValidAlertFlag becomes
        /// true on the first alert whose scrip passes the checks, and this flag is cleared once the
        /// window has been shown in the WNDMSG_ALERT path.
        /// </summary>
        public static bool FirstAlertGenerateFlag = true;
        public static bool ValidAlertFlag = false;
        /// <summary>
        /// Cap for each grid's collection. At 5000 rows the row at index 4999 is removed before the
        /// new row is inserted at index 0, so the count stays at 5000 and the bottom row drops out.
        /// </summary>
        public static int MaxAlertRecord = 5000;
        /// <summary>
        /// Value/quantity alerts waiting to be written to the history file. Touched only under
        /// qLock, and replaced by an empty queue on every construction after the previous one has
        /// been written out.
        /// </summary>
        private static Queue<AlertCatcherModel> q;
        private static readonly object qLock = new object();
        /// <summary>
        /// Writer on today's history CSV, opened by Check_AlertHistory_Log with AutoFlush off and
        /// flushed and closed by AlertHistorySave_MainwindowClose; the reference is kept after
        /// closing.
        /// </summary>
        private static StreamWriter sw = null;
        /// <summary>
        /// Cleared by AlertHistorySave_MainwindowClose so that a timer drain already in progress
        /// stops after its current line; set again when Check_AlertHistory_Log starts a new timer.
        /// </summary>
        public static bool AlertHistoryTimerStart = true;
        private string _SelectedScripId;
        private AlertCatcherModelHighLow _alertCatcherModel1;
        private RelayCommand _dataGridDoubleClick_HighLow;
        private RelayCommand _dataGridDoubleClick_VolumeQty;
        private RelayCommand _closewindwosOnEscape;
        private RelayCommand _settingButtonClick;
        private RelayCommand _detailsButtonClick;
        private RelayCommand _applyDefaultFont;
        private RelayCommand _addMenuColProfile;
        private RelayCommand _addMenuColProfile_HighLow;
        private RelayCommand _openColProfile_HighLow;
        private RelayCommand _openColProfile;
        private RelayCommand _onClickOfSaveColProfile;
        private RelayCommand _onClickOfSaveColProfile_HighLow;
        private RelayCommand _onClickOfProfile_HighLow;
        private RelayCommand _onClickOfProfile;
        private RelayCommand _GridLines_visible;
        private RelayCommand _GridLines_visible_HighLow;
        /// <summary>
        /// Used only to fill the details grid; the collection it fills,
        /// AlertDetailsVM.AlertDetailsCollection, is static.
        /// </summary>
        private AlertDetailsVM _alertDetailsVM = new AlertDetailsVM();

        /// <summary>
        /// Backing fields for the two static grid collections; replacing either goes through the
        /// static setters so bindings are told about the new instance.
        /// </summary>
        private static ObservableCollection<AlertCatcherModel> _alertCatcherCollection;
        private static ObservableCollection<AlertCatcherModelHighLow> _alertCatcherCollectionHighLow;
        private AlertCatcherModel _alertCatcherModel;
        /// <summary>
        /// Static hooks that reapply a grid's column profile. Every constructed instance adds its
        /// own loader, so after two constructions one invocation runs both loaders against the same
        /// window.
        /// </summary>
        public static Action LoadColumnProfiling;
        public static Action LoadColumnProfilingHL;
        /// <summary>
        /// Static data-access objects for the value/quantity grid: oDataAccessLayer runs
        /// master-database queries and oDataAccessLayer1 user-database queries. Both are created on
        /// first use and survive across instances.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1;
        /// <summary>
        /// Set by ExecuteColumnQueryForVQ; obSQLiteDataReader then receives the same reader as that
        /// method's return value.
        /// </summary>
        public SQLiteDataReader oSQLiteDataReader = null;
        public SQLiteDataReader obSQLiteDataReader = null;
        public static DataAccessLayer oDataAccessLayer;
        /// <summary>
        /// Profile name picked from the value/quantity submenu, kept statically after the pick.
        /// </summary>
        public static string SelectedProfilename;
        /// <summary>
        /// Name of the profile last applied to the value/quantity grid. ClickSaveColProfile
        /// branches on it: master default or empty asks for a new name, the user-default marker
        /// saves over the user's default, any other name is overwritten in place.
        /// </summary>
        public string ProfileNm = string.Empty;
        /// <summary>
        /// High/low counterparts of the data-access objects, readers and profile name above, used
        /// only by the HL methods.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1HL;
        public SQLiteDataReader oSQLiteDataReaderHL = null;
        public SQLiteDataReader obSQLiteDataReaderHL = null;
        public static DataAccessLayer oDataAccessLayerHL;
        public static string SelectedProfilenameHL;
        /// <summary>
        /// Profile names listed in each grid's profile submenu, refilled each time the submenu is
        /// loaded.
        /// </summary>
        private ObservableCollection<string> _addSubMenuProfile;
        private ObservableCollection<string> _addSubMenuProfileHL;
        public string ProfileNmHL = string.Empty;
        private const string LargeValQtyGridName = "AlertCatcher- Large ValQty Grid";
        private const string HighLowGridName = "AlertCatcher- HighLow Grid";
        #endregion declarations

        #region constructor
        /// <summary>
        /// Order matters here: the collections must exist before Check_AlertHistory_Log, which
        /// inserts loaded history rows into the value/quantity collection, and the AlertCatcher
        /// window must already be open because the profile loaders and key wiring read its grids.
        /// </summary>
        public AlertCatcherVM()
        {

            #region initialize

            // Each construction replaces the static collections with empty ones, dropping rows
            // shown by a previous instance; the history file is read back into the new collection
            // next.
            AlertCatcherCollectionValQty = new ObservableCollection<AlertCatcherModel>();
            AlertCatcherCollectionHighLow = new ObservableCollection<AlertCatcherModelHighLow>();

            // Closes any earlier writer and timer after writing out their queue, reloads today's
            // history if the file is from today, and reopens the file; see Check_AlertHistory_Log.
            Check_AlertHistory_Log();
            AlertCatcherSettingVM.ApplyDefaultStyle();

            // Applies the saved user default, or the master default, column layout to each grid
            // before any alert arrives.
            LoadVolumeColProfile();
            LoadHighLowColProfile();

            // Subscribes this instance's loaders; nothing in this class unsubscribes them.
            LoadColumnProfiling += LoadVolumeColProfile;
            LoadColumnProfilingHL += LoadHighLowColProfile;
            #endregion initialize

            #region KeyOperation

            // OAlertCatcher is static and is looked up only on the first construction; later
            // instances reuse that window object. If no AlertCatcher window is open at that
            // moment, FirstOrDefault yields null and the next line throws NullReferenceException.
            if (OAlertCatcher == null)
            {
                OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
                // Hooks key events on each grid, passing the tab control and the other grid so
                // keyboard navigation can move between them.
                CommonFunctions.SubscribeDatagridKeyEvents(OAlertCatcher.dgridLargeValueQtyAlert, OAlertCatcher.tabControlAlerts, OAlertCatcher.dgridHighLow);
                CommonFunctions.SubscribeDatagridKeyEvents(OAlertCatcher.dgridHighLow, OAlertCatcher.dgridLargeValueQtyAlert, OAlertCatcher.tabControlAlerts);
            }
            else
            {
                CommonFunctions.SubscribeDatagridKeyEvents(OAlertCatcher.dgridLargeValueQtyAlert, OAlertCatcher.tabControlAlerts, OAlertCatcher.tabControlAlerts);
                CommonFunctions.SubscribeDatagridKeyEvents(OAlertCatcher.dgridHighLow, OAlertCatcher.dgridLargeValueQtyAlert, OAlertCatcher.tabControlAlerts);

            }
            #endregion KeyOperation

            #region on scrolling
            // Scroll helpers are built over each grid with the grid passed in; the objects are
            // held only in these locals.
            CommonFrontEnd.Common.CommonFunctions.DataGridScrollClass ExtDG = new CommonFrontEnd.Common.CommonFunctions.DataGridScrollClass(OAlertCatcher.dgridLargeValueQtyAlert);
            CommonFrontEnd.Common.CommonFunctions.DataGridScrollClass ExtDG1 = new CommonFrontEnd.Common.CommonFunctions.DataGridScrollClass(OAlertCatcher.dgridHighLow);
            #endregion on scrolling


        }
        #endregion constructor

        /// <summary>
        /// Refocuses the high/low grid on the row last selected there, as tracked in dgIndex1 by
        /// the SelectedItemForHighLow setter.
        /// </summary>
        public static void TabfocusHighlowDatagrid()
        {
            ItemSetFocus(OAlertCatcher.dgridHighLow, dgIndex1);
        }
        /// <summary>
        /// Refocuses the value/quantity grid on the row in index, which the SelectedItemValQty
        /// setter keeps up to date.
        /// </summary>
        public static void TabfocusVolQtyDatagrid()
        {
            ItemSetFocus(OAlertCatcher.dgridLargeValueQtyAlert, index);
        }

        /// <summary>
        /// Does nothing on an empty grid or when SelIndex is at or past the item count; with 3
        /// items, SelIndex 3 is ignored while 2 selects the last row. Selection is forced to single
        /// full-row mode before SelectedIndex is set.
        /// </summary>
        public static void ItemSetFocus(DataGrid Dg, int SelIndex)
        {
            if (Dg.Items.Count >= 1 && SelIndex < Dg.Items.Count)
            {
                Dg.ScrollIntoView(Dg.Items.GetItemAt(SelIndex));
                Dg.SelectionMode = DataGridSelectionMode.Single;
                Dg.SelectionUnit = DataGridSelectionUnit.FullRow;
                Dg.SelectedIndex = SelIndex;
                // The row container is fetched after scrolling and selecting, and keyboard focus
                // is moved to the next element from that row.
                DataGridRow row = (DataGridRow)Dg.ItemContainerGenerator.ContainerFromIndex(SelIndex);
                row.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
            }
        }


        #region HighLow

        /// <summary>
        /// Remembered row indexes for refocusing: dgIndex1 for the high/low grid, index for the
        /// value/quantity grid. dgIndex is the per-instance copy that feeds index.
        /// </summary>
        public static int dgIndex1 = 0;
        public int dgIndex = 0;
        public static int index = 0;
        /// <summary>
        /// Bound to the high/low grid's selection. A non-null value records the grid's
        /// SelectedIndex in dgIndex1; a row with SCode above 0 is also passed to
        /// MemoryManager.InvokeWindowOnScripCodeSelection together with the current order entry
        /// text, unless EnableOrderEntryCheck is on in the alert settings. Setting null only
        /// notifies.
        /// </summary>
        public CommonFrontEnd.Model.Alerts.AlertCatcherModelHighLow SelectedItemForHighLow
        {
            get
            {
                return _alertCatcherModel1;
            }
            set
            {
                _alertCatcherModel1 = value;
                if (value != null)
                {
                    dgIndex1 = OAlertCatcher.dgridHighLow.SelectedIndex;
                }
                OnPropertyChanged("SelectedItemForHighLow");
                if (value != null && value.SCode > 0 && MemoryManager.InvokeWindowOnScripCodeSelection != null)
                {
                    // The callback receives the scrip code as text, so SCode 500010 is sent as
                    // "500010".
                    if (!AlertCatcherSettingVM.EnableOrderEntryCheck)
                        MemoryManager.InvokeWindowOnScripCodeSelection(Convert.ToString(value.SCode), CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToString());

                }
            }
        }

        /// <summary>
        /// Commands are created on first get and cached in their fields, so each binding gets one
        /// instance per command for the life of the view model.
        /// </summary>
        public RelayCommand DataGridDoubleClick_HighLow
        {
            get
            {
                return _dataGridDoubleClick_HighLow ?? (_dataGridDoubleClick_HighLow = new RelayCommand((object obj) => DataGridDoubleClick_HighLow_execute()));
            }
        }
        public RelayCommand DataGridDoubleClick_VolumeQty
        {
            get
            {
                return _dataGridDoubleClick_VolumeQty ?? (_dataGridDoubleClick_VolumeQty = new RelayCommand((object obj) => DataGridDoubleClick_VolumeQty_execute()));
            }
        }

        /// <summary>
        /// Passes the command parameter through to the handler, which finds the window itself.
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return _closewindwosOnEscape ?? (_closewindwosOnEscape = new RelayCommand(CloseWindowsOnEscape_execute));
            }
        }

        public RelayCommand SettingButtonClick
        {
            get { return _settingButtonClick ?? (_settingButtonClick = new RelayCommand((object obj) => Settings_execute())); }
        }
        public RelayCommand DetailsButtonClick
        {
            get { return _detailsButtonClick ?? (_detailsButtonClick = new RelayCommand((object obj) => DetailsButtonClick_execute())); }
        }
        public RelayCommand ApplyDefaultFont
        {
            get
            {
                return _applyDefaultFont ?? (_applyDefaultFont = new RelayCommand((object obj) => ApplyDefaultFont_Execute()));
            }
        }

        public RelayCommand AddMenuColProfile
        {
            get
            {
                return _addMenuColProfile ?? (_addMenuColProfile = new RelayCommand((object obj) => LoadColumnProfile()));
            }
        }
        public RelayCommand AddMenuColProfileHighLow
        {
            get
            {
                return _addMenuColProfile_HighLow ?? (_addMenuColProfile_HighLow = new RelayCommand((object obj) => LoadColumnProfileHighLow()));
            }
        }
        public RelayCommand Open_Col_Profile_HighLow
        {
            get
            {
                return _openColProfile_HighLow ?? (_openColProfile_HighLow = new RelayCommand((object obj) => OpenColProfileHighLow()));
            }
        }
        public RelayCommand Open_Col_Profile
        {
            get
            {
                return _openColProfile ?? (_openColProfile = new RelayCommand((object obj) => OpenColProfile()));
            }
        }
        public RelayCommand OnClickOfSaveColProfile
        {
            get
            {
                return _onClickOfSaveColProfile ?? (_onClickOfSaveColProfile = new RelayCommand((object obj) => ClickSaveColProfile()));
            }
        }
        public RelayCommand OnClickOfSaveColProfile_HighLow
        {
            get
            {
                return _onClickOfSaveColProfile_HighLow ?? (_onClickOfSaveColProfile_HighLow = new RelayCommand((object obj) => ClickSaveColProfile_HighLow()));
            }
        }
        /// <summary>
        /// These two hand the command parameter to the submenu handlers, which expect it to be the
        /// RoutedEventArgs of the clicked menu item.
        /// </summary>
        public RelayCommand OnClickOfProfile_HighLow
        {
            get
            {
                return _onClickOfProfile_HighLow ?? (_onClickOfProfile_HighLow = new RelayCommand(OnSubmenuSelection_HighLow));
            }
        }
        public RelayCommand OnClickOfProfile
        {
            get
            {
                return _onClickOfProfile ?? (_onClickOfProfile = new RelayCommand(OnSubmenuSelection));
            }
        }
        public RelayCommand GridLines_visible
        {
            get
            {
                return _GridLines_visible ?? (_GridLines_visible = new RelayCommand((object obj) => Grid_Lines_visible()));
            }
        }
        public RelayCommand GridLines_visible_HighLow
        {
            get
            {
                return _GridLines_visible_HighLow ?? (_GridLines_visible_HighLow = new RelayCommand((object obj) => Grid_Lines_visible_HighLow()));
            }
        }
        /// <summary>
        /// Current label of the value/quantity grid-lines menu item. Grid_Lines_visible passes it
        /// by ref to EnableDisableGridLine and stores the label that comes back; it starts as
        /// Resources.NTAutoScrollOff.
        /// </summary>
        public string GridLinesVisibility
        {
            get
            {
                return _gridLinesVisibility;
            }
            set
            {
                _gridLinesVisibility = value;
                OnPropertyChanged("GridLinesVisibility");
            }
        }
        /// <summary>
        /// High/low counterpart of GridLinesVisibility, driven by Grid_Lines_visible_HighLow.
        /// </summary>
        public string GridLinesVisibility_HighLow
        {
            get
            {
                return _gridLinesVisibility_HighLow;
            }
            set
            {
                _gridLinesVisibility_HighLow = value;
                OnPropertyChanged("GridLinesVisibility_HighLow");
            }
        }
        /// <summary>
        /// Static so DisplayAlerts can fill it without an instance. The setter raises
        /// StaticPropertyChanged, so bindings to this static property pick up a replaced
        /// collection; item changes are reported by the collection itself.
        /// </summary>
        public static ObservableCollection<AlertCatcherModel> AlertCatcherCollectionValQty
        {
            get
            {
                return _alertCatcherCollection;
            }
            set
            {
                _alertCatcherCollection = value;

                NotifyStaticPropertyChanged("AlertCatcherCollectionValQty");
            }
        }
        /// <summary>
        /// High/low grid rows; same static pattern as AlertCatcherCollectionValQty. Rows added here
        /// are never queued for the history file.
        /// </summary>
        public static ObservableCollection<AlertCatcherModelHighLow> AlertCatcherCollectionHighLow
        {
            get
            {
                return _alertCatcherCollectionHighLow;
            }
            set
            {
                _alertCatcherCollectionHighLow = value;

                NotifyStaticPropertyChanged("AlertCatcherCollectionHighLow");
            }
        }
        /// <summary>
        /// Opens the best-five view for the selected high/low row. A row with SCode above 0 that
        /// the user has blocked stops here; rows with SCode 0 or less skip the block check and
        /// still proceed if they carry a ScripId. Any exception, such as an SCode outside Int32
        /// range in Convert.ToInt32, is logged and swallowed.
        /// </summary>
        private void DataGridDoubleClick_HighLow_execute()
        {
            try
            {
                if (SelectedItemForHighLow != null && Convert.ToInt32(SelectedItemForHighLow.SCode) > 0)
                {
                    long nScripCode = Convert.ToInt32(SelectedItemForHighLow.SCode);
                    if (CommonFunctions.GetStatusForScripBlockByUser(nScripCode))
                    {
                        return;
                    }
                }
                if (SelectedItemForHighLow != null && !String.IsNullOrWhiteSpace(SelectedItemForHighLow.ScripId))
                {
                    // The best-five view is loaded for the scrip first, then MemberQueryBF is
                    // called.
                    CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(SelectedItemForHighLow.SCode));
                    BestFiveVM.MemberQueryBF();
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }

        }

        #endregion

        #region VolumeQty
        /// <summary>
        /// Same flow as the high/low double-click, driven by SelectedItemValQty.
        /// </summary>
        private void DataGridDoubleClick_VolumeQty_execute()
        {
            try
            {
                if (SelectedItemValQty != null && Convert.ToInt32(SelectedItemValQty.SCode) > 0)
                {
                    long nScripCode = Convert.ToInt32(SelectedItemValQty.SCode);
                    if (CommonFunctions.GetStatusForScripBlockByUser(nScripCode))
                    {
                        return;
                    }
                }
                if (SelectedItemValQty != null && !String.IsNullOrWhiteSpace(SelectedItemValQty.ScripId))
                {
                    CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(SelectedItemValQty.SCode));
                    BestFiveVM.MemberQueryBF();
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        #endregion

        /// <summary>
        /// Bound to the value/quantity grid's selection. Mirrors SelectedItemForHighLow, but stores
        /// the grid's SelectedIndex both in dgIndex and in the static index used by
        /// TabfocusVolQtyDatagrid.
        /// </summary>
        public CommonFrontEnd.Model.Alerts.AlertCatcherModel SelectedItemValQty
        {
            get
            {
                return _alertCatcherModel;
            }
            set
            {
                _alertCatcherModel = value;
                if (value != null)
                {
                    dgIndex = OAlertCatcher.dgridLargeValueQtyAlert.SelectedIndex;
                    index = dgIndex;
                }
                OnPropertyChanged("SelectedItemValQty");
                if (value != null && value.SCode > 0 && MemoryManager.InvokeWindowOnScripCodeSelection != null)
                {
                    if (!AlertCatcherSettingVM.EnableOrderEntryCheck)
                        MemoryManager.InvokeWindowOnScripCodeSelection(Convert.ToString(value.SCode), CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry.ToString());

                }
            }
        }

        public string ScripID
        {
            get
            {
                return _SelectedScripId;
            }
            set
            {
                _SelectedScripId = value;
                OnPropertyChanged(nameof(ScripID));
            }
        }

        /// <summary>
        /// Per-instance notifications for bound properties; OnPropertyChanged does nothing while no
        /// handler is attached.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        private void OnPropertyChanged(string propertyName = "")
        {
            PropertyChangedEventHandler handler = this.PropertyChanged;
            if (null != handler)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);

                PropertyChanged(this, e);
            }
        }


        #region staticevent
        /// <summary>
        /// Captured once, when the type is initialized, from whichever thread first touches
        /// AlertCatcherVM. DisplayAlerts sends collection edits to it with Send, which blocks the
        /// broadcast thread until the edit has run. If it was captured as null, the
        /// non-WNDMSG_ALERT path adds no rows at all.
        /// </summary>
        private static SynchronizationContext _syncContext = SynchronizationContext.Current;
        /// <summary>
        /// WPF binds to static properties by listening for a static event with this name and
        /// signature; the empty delegate keeps it non-null, so NotifyStaticPropertyChanged needs no
        /// null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

        public static void NotifyStaticPropertyChanged(string propertyName)
        {

            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }
        #endregion staticevent


        #region StaticMethods
        /// <summary>
        /// Entry point for broadcast alerts. The argument must be a
        /// BroadcastReceiver.AlertCatcherData: anything else becomes null through as and the
        /// AlertType read throws. The type picks a branch: the plain large-volume type adds a blank
        /// row; the three value/quantity types build a full row, ring if enabled, add it and queue
        /// it for history; the eight high/low types build a row for the other grid. There is no
        /// catch here, so a missing scrip-details entry surfaces to the caller as
        /// KeyNotFoundException.
        /// </summary>
        public static void DisplayAlerts(object objAlertCatcherData)
        {
            BroadcastReceiver.AlertCatcherData objAlertCatcher = objAlertCatcherData as BroadcastReceiver.AlertCatcherData;
            string alertType = objAlertCatcher.AlertType;

            switch (alertType)
            {
                #region ValQty
                case string _ when alertType == Resources.NEW_LARGE_VOLUME:
                    // A blank AlertCatcherModel goes to the top; this type does no scrip lookup,
                    // sound, history queueing or ValidAlertFlag change.
                    AlertCatcherModel objalertmodel = new AlertCatcherModel();
                    if (WNDMSG_ALERT)
                    {
                        // Cap before insert: with 5000 rows, RemoveAt(4999) drops the bottom row
                        // and Insert(0) brings the count back to 5000; with 4999 rows nothing is
                        // removed.
                        if (!(AlertCatcherCollectionValQty.Count < MaxAlertRecord))
                        {
                            AlertCatcherCollectionValQty.RemoveAt(MaxAlertRecord - 1);
                        }
                        AlertCatcherCollectionValQty.Insert(0, objalertmodel);
                    }
                    else if (AlertCatcherCollectionValQty != null && _syncContext != null)
                    {
                        // Count is read on this thread while the removal and the insert are each
                        // sent separately to the captured context.
                        if (!(AlertCatcherCollectionValQty.Count < MaxAlertRecord))
                        {
                            _syncContext.Send(delegate { AlertCatcherCollectionValQty.RemoveAt(MaxAlertRecord - 1); }, null);
                        }
                        _syncContext.Send(delegate { AlertCatcherCollectionValQty.Insert(0, objalertmodel); }, null);
                    }


                    break;
                case string _ when alertType == Resources.NEW_LARGE_VALUE_DENOTED_BY_LV:
                case string _ when alertType == Resources.NEW_QUANTITY_DENOTED_BY_LQ:
                case string _ when alertType == Resources.NEW_LARGE_VALUE_AND_QUATITY_DENOTED_BY_LQ_LV:
                    AlertCatcherModel objalertmodel2 = new AlertCatcherModel();

                    // Alerts for scrips missing from the master dictionary, or with a code above
                    // 10000000, are dropped before any flag or row changes; code 10000001 is
                    // dropped while 10000000 passes.
                    if (!MasterSharedMemory.objScripMasterDictAll.Keys.Contains(objAlertCatcher.ScripCode))
                        break;
                    if (objAlertCatcher.ScripCode > 10000000)
                        break;

                    // Marks that at least one alert passed the checks; this enables the one-time
                    // window show at the end of the method.
                    if (ValidAlertFlag == false)
                        ValidAlertFlag = true;


                    objalertmodel2.SCode = objAlertCatcher.ScripCode;
                    objalertmodel2.ScripId = MasterSharedMemory.objScripMasterDictAll[objAlertCatcher.ScripCode].ScripId;
                    objalertmodel2.Value = objAlertCatcher.Value;
                    objalertmodel2.DiffValue = objAlertCatcher.DiffValue;
                    // DiffValue is divided by 10^7 before the two-decimal format is applied, so
                    // 125000000 becomes 12.5 before formatting.
                    objalertmodel2.DiffValueStr = String.Format(Resources.Decimal_Two_Precision, Convert.ToDecimal(objalertmodel2.DiffValue / Math.Pow(10, 7)));

                    // The raw LTP is scaled by the scrip's Precision: 245675 with precision 2
                    // gives 2456.75, with precision 4 gives 24.5675. For any other precision Ltp
                    // is left unset.
                    int precisionval = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(objalertmodel2.SCode)].Precision;
                    if (precisionval == 2)
                    {
                        objalertmodel2.Ltp = String.Format(Resources.Decimal_Two_Precision, (objAlertCatcher.LTP / Math.Pow(10, precisionval)));
                    }
                    else if (precisionval == 4)
                    {
                        objalertmodel2.Ltp = String.Format(Resources.Decimal_Four_Precision, (objAlertCatcher.LTP / Math.Pow(10, precisionval)));
                    }
                    // Neutral colour is the default and is what remains when the previous close is
                    // 0.
                    objalertmodel2.ScripIdColor_ValQty = Resources.neutralChgColor;
                    // Percentage change from the previous close, rounded to 2 places: LTP 10500
                    // against PrevClosePrice_l 10000 gives (10500-10000)*100/10000 = 5, so the
                    // positive colour and the positive template are used; 9800 gives -2 and the
                    // sell colour. Exactly 0 also takes the else branch. A zero previous close
                    // skips the division and leaves PerChg empty.
                    if (BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l != 0)
                    {
                        if (Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2) > 0)
                        {
                            objalertmodel2.ScripIdColor_ValQty = Resources.positiveChgColor;
                            objalertmodel2.PerChg = String.Format(Resources.HLMultiRow_PositivePerChg, Resources.ForwardSlash, Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2).ToString(Resources.HLMultiRow_TimeBandFormat));
                        }
                        else
                        {
                            objalertmodel2.ScripIdColor_ValQty = Resources.NTSellColor;
                            objalertmodel2.PerChg = String.Format(Resources.HL_PerChgStr, Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2).ToString(Resources.HLMultiRow_TimeBandFormat));
                        }

                    }
                    else
                        objalertmodel2.PerChg = string.Empty;

                    // Highlights the cell that triggered the alert: the value cell for LV, the
                    // quantity cell for LQ, and both for the combined type.
                    if (objAlertCatcher.AlertType == Resources.NEW_LARGE_VALUE_DENOTED_BY_LV)
                        objalertmodel2.ValQty_ValueBkColor = Resources.NTAlertColor;
                    else if (objAlertCatcher.AlertType == Resources.NEW_QUANTITY_DENOTED_BY_LQ)
                        objalertmodel2.ValQty_QuantityBkColor = Resources.NTAlertColor;
                    else if (objAlertCatcher.AlertType == Resources.NEW_LARGE_VALUE_AND_QUATITY_DENOTED_BY_LQ_LV)
                    {
                        objalertmodel2.ValQty_ValueBkColor = Resources.NTAlertColor;
                        objalertmodel2.ValQty_QuantityBkColor = Resources.NTAlertColor;
                    }


                    // Stamped with the custom clock's current time rather than a time from the
                    // broadcast; this text is also the first field of the history CSV line.
                    objalertmodel2.Time = CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString(Resources.VolumeQtyInternalTimestampFormat);
                    objalertmodel2.Group = objAlertCatcher.Group;
                    objalertmodel2.Quantity = objAlertCatcher.Quantity;
                    objalertmodel2.DiffQuantity = objAlertCatcher.DiffQuantity;
                    objalertmodel2.DiffQuantityStr = Convert.ToString(objalertmodel2.DiffQuantity);
                    objalertmodel2.Type = objAlertCatcher.AlertType;
                    objalertmodel2.BuySell = objAlertCatcher.BuySellInd;
                    // TimeBandPerChg picks a band colour by size, the same for gains and losses:
                    // up to 0.4 band one, above 0.4 up to 3 band two, above 3 up to 5 band three,
                    // above 5 band four. For example 2.7 and -2.7 both get bandColorPositiveTwo
                    // and 5.1 gets bandColor_Four. Exactly 0 sets no colour and stores the format
                    // text itself as PerTimeBandChg.
                    if (objAlertCatcher.TimeBandPerChg != 0)
                    {
                        if (objAlertCatcher.TimeBandPerChg > 0)
                        {
                            // The formatted value is compared with the format string itself; when
                            // they match the single-argument template is used, otherwise the
                            // template that also takes ForwardSlash.
                            if (objAlertCatcher.TimeBandPerChg.ToString(Resources.HLMultiRow_TimeBandFormat) == Resources.HLMultiRow_TimeBandFormat)
                            {
                                objalertmodel2.PerTimeBandChg = String.Format(Resources.HighLowValQty_TimeBandChPositive, objAlertCatcher.TimeBandPerChg.ToString(Resources.HLMultiRow_TimeBandFormat));
                            }
                            else
                            {
                                objalertmodel2.PerTimeBandChg = String.Format(Resources.HighLow_TimeBandCh, Resources.ForwardSlash, objAlertCatcher.TimeBandPerChg.ToString(Resources.HLMultiRow_TimeBandFormat));
                            }
                            if (0 < objAlertCatcher.TimeBandPerChg && objAlertCatcher.TimeBandPerChg <= 0.4)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColor_One;
                            }
                            else if (0.4 < objAlertCatcher.TimeBandPerChg && objAlertCatcher.TimeBandPerChg <= 3)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColorPositiveTwo;
                            }
                            else if (3 < objAlertCatcher.TimeBandPerChg && objAlertCatcher.TimeBandPerChg <= 5)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColor_Three;
                            }
                            else if (objAlertCatcher.TimeBandPerChg > 5)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColor_Four;
                            }


                        }
                        else
                        {
                            // Negative changes are formatted with the single-argument
                            // HighLowValQty_TimeBandChPositive template, without the slash
                            // argument.
                            objalertmodel2.PerTimeBandChg = String.Format(Resources.HighLowValQty_TimeBandChPositive, objAlertCatcher.TimeBandPerChg.ToString(Resources.HLMultiRow_TimeBandFormat));
                            if (0 > objAlertCatcher.TimeBandPerChg && objAlertCatcher.TimeBandPerChg >= -0.4)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColor_One;
                            }
                            else if (-0.4 > objAlertCatcher.TimeBandPerChg && objAlertCatcher.TimeBandPerChg >= -3)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColorPositiveTwo;
                            }
                            else if (-3 > objAlertCatcher.TimeBandPerChg && objAlertCatcher.TimeBandPerChg >= -5)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColor_Three;
                            }
                            else if (objAlertCatcher.TimeBandPerChg < -5)
                            {
                                objalertmodel2.ScripIdColor_ValQty_TimeBandCh = Resources.bandColor_Four;
                            }
                        }
                    }
                    else
                        objalertmodel2.PerTimeBandChg = Resources.HLMultiRow_TimeBandFormat;

                    // For these alert types DayVolume is the alert's own Quantity as text, not the
                    // scrip's traded volume used by the high/low rows.
                    objalertmodel2.DayVolume = Convert.ToString(objalertmodel2.Quantity);

                    // Console.Beep blocks this thread for the length of the tone, so the insert
                    // below waits for it.
                    if (AlertCatcherSettingVM.VolQtySoundAlert)
                        PlayBell();
                    // Same capped insert at the top as for the blank large-volume row.
                    if (WNDMSG_ALERT)
                    {
                        if (!(AlertCatcherCollectionValQty.Count < MaxAlertRecord))
                        {
                            AlertCatcherCollectionValQty.RemoveAt(MaxAlertRecord - 1);
                        }
                        AlertCatcherCollectionValQty.Insert(0, objalertmodel2);
                    }
                    else if (AlertCatcherCollectionValQty != null && _syncContext != null)
                    {
                        if (!(AlertCatcherCollectionValQty.Count < MaxAlertRecord))
                        {
                            _syncContext.Send(delegate { AlertCatcherCollectionValQty.RemoveAt(MaxAlertRecord - 1); }, null);
                        }
                        _syncContext.Send(delegate { AlertCatcherCollectionValQty.Insert(0, objalertmodel2); }, null);
                    }



                    // Only rows built in this branch reach the history queue. The lock matches the
                    // timer and close drains. q is created by Check_AlertHistory_Log; while it is
                    // still null, Enqueue throws here.
                    lock (qLock)
                        q.Enqueue(objalertmodel2);

                    break;
                #endregion

                #region HighLow
                case string _ when alertType == Resources.NEW_ALL_TIME_HIGH_DENOTED_BY_H:
                case string _ when alertType == Resources.NEW_ALL_TIME_LOW_DENOTED_BY_L:
                case string _ when alertType == Resources.NEW_52W_LOW:
                case string _ when alertType == Resources.NEW_ALL_TIME_LOW:
                case string _ when alertType == Resources.NEW_52W_HIGH:
                case string _ when alertType == Resources.NEW_ALL_TIME_HIGH:
                case string _ when alertType == Resources.At_All_Time_Low:
                case string _ when alertType == Resources.At_All_Time_High:
                    AlertCatcherModelHighLow objAlertCatcherModelHighLow = new AlertCatcherModelHighLow();
                    // Same filters as the value/quantity branch: unknown scrip codes and codes
                    // above 10000000 are dropped.
                    if (!(MasterSharedMemory.objScripMasterDictAll.Keys.Contains(objAlertCatcher.ScripCode)))
                        break;
                    if (objAlertCatcher.ScripCode > 10000000)
                        break;

                    if (ValidAlertFlag == false)
                        ValidAlertFlag = true;
                    objAlertCatcherModelHighLow.SCode = objAlertCatcher.ScripCode;
                    objAlertCatcherModelHighLow.ScripId = MasterSharedMemory.objScripMasterDictAll[objAlertCatcher.ScripCode].ScripId;
                    objAlertCatcherModelHighLow.Type = objAlertCatcher.AlertType;
                    // New 52-week and all-time highs colour the type and LTP cells with
                    // bandColorPositiveTwo; the lows below use the sell colour.
                    if (objAlertCatcherModelHighLow.Type == Resources.NEW_52W_HIGH || objAlertCatcherModelHighLow.Type == Resources.NEW_ALL_TIME_HIGH)
                    {
                        objAlertCatcherModelHighLow.TypeColor_HighLow = Resources.bandColorPositiveTwo;
                        objAlertCatcherModelHighLow.LTPColor_HighLow = Resources.bandColorPositiveTwo;
                    }
                    else if (objAlertCatcherModelHighLow.Type == Resources.NEW_52W_LOW || objAlertCatcherModelHighLow.Type == Resources.NEW_ALL_TIME_LOW)
                    {
                        objAlertCatcherModelHighLow.TypeColor_HighLow = Resources.SellColor;
                        objAlertCatcherModelHighLow.LTPColor_HighLow = Resources.SellColor;
                        // Both low types pass objAlertCatcher.Low and Resources.Fifty_Two_Low to
                        // BestFiveVM.FiftyTwoHighLowInfo; the high types make no such call.
                        if (objAlertCatcherModelHighLow.Type == Resources.NEW_52W_LOW)
                            BestFiveVM.FiftyTwoHighLowInfo(objAlertCatcherModelHighLow.SCode, objAlertCatcher.Low, Resources.Fifty_Two_Low);
                        else
                            BestFiveVM.FiftyTwoHighLowInfo(objAlertCatcherModelHighLow.SCode, objAlertCatcher.Low, Resources.Fifty_Two_Low);
                    }
                    // Same precision scaling as the value/quantity branch; precisions other than 2
                    // or 4 leave LTP unset.
                    int precisionval1 = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(objAlertCatcherModelHighLow.SCode)].Precision;
                    if (precisionval1 == 2)
                    {
                        objAlertCatcherModelHighLow.LTP = String.Format(Resources.Decimal_Two_Precision, (objAlertCatcher.LTP / Math.Pow(10, precisionval1)));
                    }
                    else if (precisionval1 == 4)
                    {
                        objAlertCatcherModelHighLow.LTP = String.Format(Resources.Decimal_Four_Precision, (objAlertCatcher.LTP / Math.Pow(10, precisionval1)));
                    }
                    objAlertCatcherModelHighLow.Group = objAlertCatcher.Group;
                    objAlertCatcherModelHighLow.LTQ = objAlertCatcher.LTQ;

                    // Day volume comes from the scrip details divided by 1000: TradedVolume_l
                    // 2500000 gives 2500 before the HLMultiRow_DayVolume format.
                    objAlertCatcherModelHighLow.DayVolume = String.Format(Resources.HLMultiRow_DayVolume, (BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].TradedVolume_l / 1000d));
                    // Same rounded percentage as above, but zero and negative results share the
                    // HL_PerChgStr template and no colour is set here. A zero previous close
                    // leaves PerChange empty.
                    if (BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l != 0)
                    {
                        if (Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2) > 0)
                        {
                            objAlertCatcherModelHighLow.PerChange = String.Format(Resources.HLMultiRow_PositivePerChg, Resources.ForwardSlash, Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2).ToString(Resources.HLMultiRow_TimeBandFormat));

                        }
                        else if (Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2) == 0)
                        {
                            objAlertCatcherModelHighLow.PerChange = String.Format(Resources.HL_PerChgStr, Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2).ToString(Resources.HLMultiRow_TimeBandFormat));
                        }
                        else
                        {
                            objAlertCatcherModelHighLow.PerChange = String.Format(Resources.HL_PerChgStr, Math.Round(((objAlertCatcher.LTP) - Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l)) * 100 / Convert.ToDouble(BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objAlertCatcher.ScripCode)].PrevClosePrice_l), 2).ToString(Resources.HLMultiRow_TimeBandFormat));
                        }
                    }
                    else
                        objAlertCatcherModelHighLow.PerChange = string.Empty;


                    // Picks the scrip code colour from the two fixed lists of types in these
                    // conditions; a type found in neither list gets the neutral colour.
                    if (objAlertCatcherModelHighLow.Type == Resources.NEW_ALL_TIME_HIGH_DENOTED_BY_H || objAlertCatcherModelHighLow.Type == Resources.NEW_52W_HIGH || objAlertCatcherModelHighLow.Type == Resources.At_All_Time_High || objAlertCatcherModelHighLow.Type == Resources.NEW_52W_LOW)
                        objAlertCatcherModelHighLow.ScripcodeColour_HighLow = Resources.positiveChgColor;
                    else if (objAlertCatcherModelHighLow.Type == Resources.NEW_ALL_TIME_LOW_DENOTED_BY_L || objAlertCatcherModelHighLow.Type == Resources.NEW_ALL_TIME_HIGH || objAlertCatcherModelHighLow.Type == Resources.At_All_Time_Low || objAlertCatcherModelHighLow.Type == Resources.NEW_ALL_TIME_LOW)
                        objAlertCatcherModelHighLow.ScripcodeColour_HighLow = Resources.NTSellColor;
                    else
                        objAlertCatcherModelHighLow.ScripcodeColour_HighLow = Resources.neutralChgColor;



                    // At-all-time rows override the type and LTP colours with the alert colour,
                    // also colour the my-high/low cell, and ring when LTP sound is enabled.
                    if (objAlertCatcherModelHighLow.Type == Resources.At_All_Time_Low || objAlertCatcherModelHighLow.Type == Resources.At_All_Time_High)
                    {
                        objAlertCatcherModelHighLow.TypeColor_HighLow = Resources.NTAlertColor;
                        objAlertCatcherModelHighLow.LTPColor_HighLow = Resources.NTAlertColor;
                        objAlertCatcherModelHighLow.Color_MyhighLow = Resources.NTAlertColor;
                        if (AlertCatcherSettingVM.LtpSoundAlert)
                            PlayBell();
                    }


                    // High/low rows go through the same capped insert at the top, but are never
                    // queued for the history file.
                    if (WNDMSG_ALERT)
                    {
                        if (!(AlertCatcherCollectionHighLow.Count < MaxAlertRecord))
                        {
                            AlertCatcherCollectionHighLow.RemoveAt(MaxAlertRecord - 1);
                        }
                        AlertCatcherCollectionHighLow.Insert(0, objAlertCatcherModelHighLow);
                    }
                    else if (AlertCatcherCollectionHighLow != null && _syncContext != null)
                    {
                        if (!(AlertCatcherCollectionHighLow.Count < MaxAlertRecord))
                        {
                            _syncContext.Send(delegate { AlertCatcherCollectionHighLow.RemoveAt(MaxAlertRecord - 1); }, null);
                        }
                        _syncContext.Send(delegate { AlertCatcherCollectionHighLow.Insert(0, objAlertCatcherModelHighLow); }, null);
                    }

                    break;
                    #endregion

            }

            // Runs for every alert, including types no case matched. The window is shown once, on
            // the first alert after ValidAlertFlag is set, and only in the WNDMSG_ALERT path;
            // without WNDMSG_ALERT FirstAlertGenerateFlag stays true. The local OAlertCatcher
            // hides the static field of the same name.
            if (FirstAlertGenerateFlag && ValidAlertFlag)
            {
                if (WNDMSG_ALERT)
                {
                    FirstAlertGenerateFlag = false;
                    AlertCatcher OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
                    if (OAlertCatcher != null)
                        OAlertCatcher.Show();
                }
            }
        }


        #region PLaySound

        /// <summary>
        /// Plays a 3200 Hz tone for 150 ms and blocks the calling thread, the broadcast thread in
        /// DisplayAlerts, for that long.
        /// </summary>
        private static void PlayBell()
        {
            Console.Beep(3200, 150);

        }
        #endregion

        #endregion

        /// <summary>
        /// Both grid-line labels start as Resources.NTAutoScrollOff until the first toggle returns
        /// a new label.
        /// </summary>
        private string _gridLinesVisibility = Resources.NTAutoScrollOff;
        private string _gridLinesVisibility_HighLow = Resources.NTAutoScrollOff;

        /// <summary>
        /// Re-registers the catcher window in the window dictionary, then shows the settings
        /// window, reusing an open one, owned by the main window. Each remove-then-add replaces any
        /// entry stored under the same Name.
        /// </summary>
        private void Settings_execute()
        {
            AlertCatcher _OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
            if (_OAlertCatcher != null)
            {
                CommonFunctions.RemoveFromWindowsDict(_OAlertCatcher?.Name);
                CommonFunctions.AddInWindowsDict(_OAlertCatcher);
            }

            AlertCatcherSetting OAlertCatcherSetting = Application.Current.Windows.OfType<AlertCatcherSetting>().FirstOrDefault();
            if (OAlertCatcherSetting == null)
            {
                OAlertCatcherSetting = new AlertCatcherSetting();
                OAlertCatcherSetting.Activate();
                OAlertCatcherSetting.Owner = Application.Current.MainWindow;
                OAlertCatcherSetting.Show();
            }
            else
            {
                OAlertCatcherSetting.Focus();
                OAlertCatcherSetting.Owner = Application.Current.MainWindow;
                OAlertCatcherSetting.Show();
            }

            CommonFunctions.RemoveFromWindowsDict(OAlertCatcherSetting?.Name);
            CommonFunctions.AddInWindowsDict(OAlertCatcherSetting);
        }


        /// <summary>
        /// Escape hides the window rather than closing it, so the same window object and the static
        /// OAlertCatcher reference stay usable. The position is saved first; the owner is
        /// re-enabled and activated before the hide, the window leaves the window dictionary, and
        /// focus returns through MainWindowVM.FocusOnMainWindow, which must be set.
        /// </summary>
        private void CloseWindowsOnEscape_execute(object obj)
        {
            AlertCatcher _OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(_OAlertCatcher);
            #region On Closing Sequence

            if (_OAlertCatcher.Owner != null)
            {
                _OAlertCatcher.Owner.IsEnabled = true;
                _OAlertCatcher.Owner.Focus();
                _OAlertCatcher.Owner.Activate();
            }

            #region Update WindowCollection
            CommonFunctions.RemoveFromWindowsDict(_OAlertCatcher?.Name);
            #endregion Update WindowCollection

            _OAlertCatcher?.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();

            #endregion
        }

        #region DetailButton


        /// <summary>
        /// Needs a selected value/quantity row with a ScripId; otherwise a message is shown. The
        /// whole grid collection is copied to MasterSharedMemory.listSelectedScodeAlrtDet, then
        /// every copied row with the selected SCode is added to the details grid, so three alerts
        /// for one scrip give three detail rows. The details window is reused if open, titled with
        /// the ScripId and re-registered in the window dictionary.
        /// </summary>
        public void DetailsButtonClick_execute()
        {
            if (SelectedItemValQty == null || SelectedItemValQty.ScripId == null)
            {
                #region Empty case
                MessageBox.Show(Resources.EmptyDetailButtonClick);
                #endregion Empty case
            }
            else
            {
                #region Not Empty

                #region Put Logic for Details
                if (SelectedItemValQty != null)
                {
                    MasterSharedMemory.listSelectedScodeAlrtDet.Clear();
                    MasterSharedMemory.listSelectedScodeAlrtDet.AddRange(AlertCatcherCollectionValQty.ToList());
                }

                AlertDetails OAlertDetails = Application.Current.Windows.OfType<AlertDetails>().FirstOrDefault();
                // Cleared first so rows from a previously selected scrip do not remain.
                AlertDetailsVM.AlertDetailsCollection.Clear();
                foreach (AlertCatcherModel obj in MasterSharedMemory.listSelectedScodeAlrtDet.Where(a => a.SCode == SelectedItemValQty.SCode))
                {
                    _alertDetailsVM.FillDataToGridFromAlertValQTY(obj);
                }
                if (OAlertDetails != null)
                {
                    OAlertDetails.Owner = Application.Current.MainWindow;
                    OAlertDetails.Focus();
                    OAlertDetails.Show();
                }
                else
                {
                    OAlertDetails = new AlertDetails();
                    OAlertDetails.Focus();
                    OAlertDetails.Owner = Application.Current.MainWindow;
                    OAlertDetails.Show();
                }
                #endregion Put Logic for Details


                #region Add to WIndows Dictionary
                AlertDetailsVM.UpdateADTitle(SelectedItemValQty.ScripId);
                CommonFunctions.RemoveFromWindowsDict(OAlertDetails?.Name);
                CommonFunctions.AddInWindowsDict(OAlertDetails);
                #endregion Add to WIndows Dictionary

                #endregion Not Empty
            }
        }
        #endregion

        /// <summary>
        /// Sets up the daily history file. The old writer and queue are flushed and closed first;
        /// then the folder under the current directory is created if needed. If the file exists and
        /// its first line holds today's date, its last 500 entries are loaded and the file is
        /// opened for appending; otherwise it is opened in overwrite mode, replacing an older day's
        /// log, and the date and header lines are written. A new queue and a two-minute timer are
        /// then started.
        /// </summary>
        public void Check_AlertHistory_Log()
        {
            DirectoryInfo dirpath = null;
            // The name is a fixed prefix plus the numeric value of
            // TransformationMessageType.AlertCatcher, so the same file is used every day; the date
            // line inside tells the days apart.
            string fname = @"\" + "Mhuruts_" + (int)TransformationMessageType.AlertCatcher + ".csv";
            string fullfilename = String.Empty;
            string alertLogdate = String.Empty;
            bool Flags_FileCreated_Previously = false;

            try
            {
                // Any writer and timer left by an earlier construction are drained and closed
                // first, so the file can be read and reopened.
                AlertHistorySave_MainwindowClose();

                // Resolved against Environment.CurrentDirectory at call time, so a changed working
                // directory moves the file.
                dirpath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Resources.AlertHistoryFolderName)));

                if (!Directory.Exists(dirpath.ToString()))
                    Directory.CreateDirectory(dirpath.ToString());

                fullfilename = dirpath.ToString() + fname;

                alertLogdate = DateTimeHelper.GETInstance.TodaysDateTime.ToString(Resources.AlertHistEnteryValueUpdateDateTimeFormat);

                if (File.Exists(fullfilename))
                {
                    // Read with the same 1252 code page the writer uses, and closed before the
                    // writer opens the file. An empty file gives a null first line, which is
                    // passed to CompareDate.
                    StreamReader filereader = new StreamReader(fullfilename, System.Text.Encoding.GetEncoding(1252));
                    string FileHeading = string.Empty;

                    FileHeading = filereader.ReadLine();
                    filereader.Close();

                    int IsDateEqual = CommonFunctions.CompareDate(FileHeading, alertLogdate);
                    // Only a matching date loads old entries and keeps them; any other result
                    // leads to truncation below.
                    if (IsDateEqual == 0)   //File with Same date Found
                    {
                        Append_EntriesIntoCollectionFromCSVFile();
                        Flags_FileCreated_Previously = true;
                    }

                }

                // The append flag is true only when today's entries were loaded; false truncates
                // the existing file.
                sw = new StreamWriter(fullfilename, Flags_FileCreated_Previously, System.Text.Encoding.GetEncoding(1252));
                sw.AutoFlush = false;  // flushed by the history timer every 2 minutes

                if (Flags_FileCreated_Previously == false)
                {
                    sw.WriteLine(alertLogdate);
                    sw.WriteLine(Resources.AlertHistoryHeader);
                }
                // Flushes at once so the date and header reach the disk even if no alert follows
                // before the first timer tick.
                sw.Flush();

                // The queue and timer are recreated on every construction. Alerts queued before
                // this were written when the previous writer was closed.
                q = new Queue<AlertCatcherModel>();
                // Elapsed runs on a thread-pool thread every 2*60*1000 = 120000 ms, and each
                // construction subscribes its own instance's handler to the new timer.
                AlertHistoryTimer = new System.Timers.Timer();
                AlertHistoryTimer.Elapsed += AlertHistoryTimer_Elapsed;
                AlertHistoryTimer.Interval = 2 * 60 * 1000;
                AlertHistoryTimer.Start();
                // Re-arms the drain loop that AlertHistorySave_MainwindowClose disabled at the
                // start of this method.
                AlertHistoryTimerStart = true;
            }
            catch (IOException ex)
            {
                ExceptionUtility.LogError(ex);
                MessageBox.Show(Resources.IOExceptionLogs, Resources.UnexpectedError, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }



        }

        /// <summary>
        /// Writes at most the number of entries queued when the drain began, so alerts enqueued
        /// meanwhile wait for the next tick, and stops early once AlertHistoryTimerStart is
        /// cleared. Holding qLock for the whole drain makes DisplayAlerts' enqueue wait until these
        /// lines are written. The buffer is flushed only when something was queued.
        /// </summary>
        public void AlertHistoryTimer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            lock (qLock)
            if (q != null && sw != null)
            {
                long j = 0;
                long count = q.Count();
                for (j = 0; j < count && AlertHistoryTimerStart; j++)
                {

                    AlertCatcherModel acm = q.Dequeue();

                    // Ten comma-joined fields in this order;
                    // Append_EntriesIntoCollectionFromCSVFile reads them back by indexes 0 to 9,
                    // so both must change together. Values are written as they are, without
                    // quoting.
                    sw.WriteLine(acm.Time + ","
                                    + acm.ScripId + ","
                                    + acm.Type + ","
                                    + acm.Ltp + ","
                                    + acm.DiffValueStr + ","
                                    + acm.DiffQuantityStr + ","
                                    + acm.DayVolume + ","
                                    + acm.PerChg + ","
                                    + acm.Group + ","
                                    + acm.BuySell);
                }
                if (count > 0)
                    sw.Flush();
            }
        }

        /// <summary>
        /// Stops the timer, writes every queued entry, then flushes and closes sw. Clearing
        /// AlertHistoryTimerStart before taking qLock makes a drain running on the timer thread
        /// stop after its current line, and this method writes whatever is left. Also runs at the
        /// start of every Check_AlertHistory_Log, so no queued alert is lost when the writer is
        /// replaced.
        /// </summary>
        public static void AlertHistorySave_MainwindowClose()
        {
            try
            {
                if (AlertHistoryTimer != null)
                {
                    AlertHistoryTimerStart = false;
                    AlertHistoryTimer.Enabled = false;
                    AlertHistoryTimer.Stop();
                }

                lock (qLock)
                if (q != null && sw != null)
                {
                    long j = 0;
                    long count = q.Count();
                    // Unlike the timer drain, this loop ignores AlertHistoryTimerStart and writes
                    // the whole queue.
                    for (j = 0; j < count; j++)
                    {
                        AlertCatcherModel acm = q.Dequeue();

                        sw.WriteLine(acm.Time + ","
                                        + acm.ScripId + ","
                                        + acm.Type + ","
                                        + acm.Ltp + ","
                                        + acm.DiffValueStr + ","
                                        + acm.DiffQuantityStr + ","
                                        + acm.DayVolume + ","
                                        + acm.PerChg + ","
                                        + acm.Group + ","
                                        + acm.BuySell);
                    }
                }
                // Flush and close happen even when q is null; sw keeps its reference afterwards,
                // so it is not reused until Check_AlertHistory_Log opens a new writer.
                if (sw != null)
                {
                    sw.Flush();
                    sw.Close();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }



        #region append values to collection from CSV file
        /// <summary>
        /// Loads the latest 500 alerts of today's history file into the collection.
        /// </summary>
        private void Append_EntriesIntoCollectionFromCSVFile()
        {
            DirectoryInfo dirpath = null;
            dirpath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Resources.AlertHistoryFolderName)));
            string fullFileName = dirpath.ToString() + @"\" + "Mhuruts_" + (int)TransformationMessageType.AlertCatcher + ".csv";

            try
            {

                string[] lines = File.ReadAllLines(fullFileName, System.Text.Encoding.GetEncoding(1252));
                long LinesInFile = lines.LongCount();
                long Max_records_to_visit = 2; // the first 2 lines hold the date and the header
                if (LinesInFile > 500 + 2)
                    Max_records_to_visit = LinesInFile - 500;
                else
                    Max_records_to_visit = 2;
                for (long j = 2; j < LinesInFile; j++)
                {
                    // Lines before Max_records_to_visit are skipped one by one rather than by
                    // starting the loop later; the result is the same.
                    if (j >= Max_records_to_visit)
                    {
                        AlertCatcherModel ACM = new AlertCatcherModel();
                        // A line with fewer than ten comma-separated fields throws
                        // IndexOutOfRangeException, which the general catch logs, ending the load
                        // with the rows added so far.
                        string[] AlertElements = lines[j].Split(',');
                        ACM.Time = AlertElements[0];
                        ACM.ScripId = AlertElements[1];
                        ACM.Type = AlertElements[2];
                        ACM.Ltp = AlertElements[3];
                        ACM.DiffValueStr = AlertElements[4];
                        ACM.DiffQuantityStr = AlertElements[5];
                        ACM.DayVolume = AlertElements[6];
                        ACM.PerChg = AlertElements[7];
                        ACM.Group = AlertElements[8];
                        ACM.BuySell = AlertElements[9];
                        // The scrip code is not stored in the file, so it is looked up from the
                        // ScripId; double-click and details then work on reloaded rows too.
                        ACM.SCode = GetScripCodeFromScripID(AlertElements[1]);
                        // Inserting each line at index 0 reverses the file order, so the last line
                        // written ends up on top, as live alerts do.
                        AlertCatcherCollectionValQty.Insert(0, ACM);
                    }

                }

                // When anything was loaded, a blank row goes on top, and live alerts are later
                // inserted above it; an empty history adds no blank row.
                AlertCatcherModel Item = new AlertCatcherModel();
                if (AlertCatcherCollectionValQty != null && AlertCatcherCollectionValQty.Count > 0)
                    AlertCatcherCollectionValQty.Insert(0, Item);
            }
            catch (IOException ex)
            {
                ExceptionUtility.LogError(ex);
                MessageBox.Show(Resources.IOExceptionLogs, Resources.UnexpectedError, MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        #endregion
        #region EnableDisableGridLine

        /// <summary>
        /// Does nothing while no AlertCatcher window is open. The current label goes in,
        /// EnableDisableGridLine toggles the grid lines and returns the new label, which is stored
        /// and written to the menu item found by name.
        /// </summary>
        private void Grid_Lines_visible()
        {
            AlertCatcher _OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
            if (_OAlertCatcher != null)
            {

                string _action = GridLinesVisibility;
                CommonFunctions.EnableDisableGridLine(_OAlertCatcher.dgridLargeValueQtyAlert, ref _action);
                GridLinesVisibility = _action;
                System.Windows.Controls.MenuItem gridlineitem = _OAlertCatcher.FindName(Resources.MenuVolQtyGridLines) as System.Windows.Controls.MenuItem;
                gridlineitem.Header = _action;

            }

        }
        /// <summary>
        /// Same toggle for the high/low grid, using its own label and menu item.
        /// </summary>
        private void Grid_Lines_visible_HighLow()
        {
            AlertCatcher _OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
            if (_OAlertCatcher != null)
            {


                string _action = GridLinesVisibility_HighLow;
                CommonFunctions.EnableDisableGridLine(_OAlertCatcher.dgridHighLow, ref _action);
                GridLinesVisibility_HighLow = _action;
                System.Windows.Controls.MenuItem gridlineitem = _OAlertCatcher.FindName(Resources.MenuHighLowGridLines) as System.Windows.Controls.MenuItem;
                gridlineitem.Header = _action;


            }

        }


        #endregion
        #region Profiling Methods

        #region Volume
        /// <summary>
        /// Profile names shown in the value/quantity submenu. The change is raised under the text
        /// in Resources.AddSubMenuProfile, which has to equal the property name for bindings to
        /// refresh.
        /// </summary>
        public ObservableCollection<string> AddSubMenuProfile
        {
            get
            {
                return _addSubMenuProfile;
            }
            set
            {
                _addSubMenuProfile = value;
                OnPropertyChanged(Resources.AddSubMenuProfile);
            }
        }

        public ObservableCollection<string> AddSubMenuProfile_HL
        {

            get
            {
                return _addSubMenuProfileHL;
            }
            set
            {
                _addSubMenuProfileHL = value;
                OnPropertyChanged(Resources.AddSubMenuProfile_HL);
            }
        }
        /// <summary>
        /// Applies the user's default profile for the value/quantity screen if one is recorded,
        /// otherwise the master default name. Also runs each time LoadColumnProfiling is invoked.
        /// </summary>
        private void LoadVolumeColProfile()
        {
            string ProfileNameMarketWatch = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resources.AlertCatcherWindow);
            if (ProfileNameMarketWatch.Equals(string.Empty) || string.IsNullOrEmpty(ProfileNameMarketWatch))
                OpenOrderandLoadColVQ(Resources.DefaultProfileName);
            else
                OpenOrderandLoadColVQ(ProfileNameMarketWatch);
        }

        /// <summary>
        /// High/low counterpart of LoadVolumeColProfile, using the high/low screen name.
        /// </summary>
        private void LoadHighLowColProfile()
        {
            string ProfileNameMarketWatch = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resources.AlertCatcherWindowHighLow);
            if (ProfileNameMarketWatch.Equals(string.Empty) || string.IsNullOrEmpty(ProfileNameMarketWatch))
                OpenOrderandLoadColHL(Resources.DefaultProfileName);
            else
                OpenOrderandLoadColHL(ProfileNameMarketWatch);
        }


        /// <summary>
        /// Refills the submenu each time the menu is loaded. Once the list exists it is cleared in
        /// place rather than replaced, so the bound menu keeps the same collection.
        /// </summary>
        private void LoadColumnProfile()
        {
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();
            AddSubMenuProfile.Clear();
            // The helper's result is cast, so it has to be an ObservableCollection<string>, or an
            // InvalidCastException is thrown.
            ObservableCollection<string> fileNames = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(Resources.AlertCatcherWindow);
            foreach (string file in fileNames)
            {
                AddSubMenuProfile.Add(file);
            }
        }

        /// <summary>
        /// Method for clicking submenu selection
        /// </summary>
        /// <param name="sender"></param>
        public void OnSubmenuSelection(object sender)
        {
            // The command parameter is the RoutedEventArgs of the click; the clicked item's Header
            // is the profile name. Any other parameter type becomes null and the next line throws.
            RoutedEventArgs item = sender as RoutedEventArgs;
            SelectedProfilename = ((HeaderedItemsControl)item.OriginalSource).Header.ToString();
            // Loads the profile's stored columns into ColumnProfilingVM.FetchedColumnsFromMemory,
            // which is read straight after.
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, Resources.AlertCatcherWindow);
            ObservableCollection<ColumnProfilingModel> fetchedcolums = new ObservableCollection<ColumnProfilingModel>();
            fetchedcolums = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> fetchColValue = new List<string>();
            // Each pass compares the first fetched row's ColProfile with the selection, so either
            // every column name is collected or none is; the grid itself is rebuilt from the
            // database below.
            for (int i = 0; i < fetchedcolums.Count; i++)
            {
                string profilecol = fetchedcolums.Select(a => a.ColProfile).FirstOrDefault();

                if (SelectedProfilename == profilecol)
                {
                    fetchColValue.Add(fetchedcolums[i].ColumnName);
                }


            }
            // Reapplies the grid from the database under the chosen name, which also sets
            // ProfileNm for later saves.
            OpenOrderandLoadColVQ(SelectedProfilename);

        }

        /// <summary>
        /// High/low counterpart of OnSubmenuSelection, storing the name in SelectedProfilenameHL
        /// and applying it with OpenOrderandLoadColHL.
        /// </summary>
        public void OnSubmenuSelection_HighLow(object sender)
        {
            RoutedEventArgs item = sender as RoutedEventArgs;
            SelectedProfilenameHL = ((HeaderedItemsControl)item.OriginalSource).Header.ToString();
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilenameHL, Resources.AlertCatcherWindowHighLow);
            ObservableCollection<ColumnProfilingModel> fetchedcolums = new ObservableCollection<ColumnProfilingModel>();
            fetchedcolums = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> fetchColValue = new List<string>();
            for (int i = 0; i < fetchedcolums.Count; i++)
            {
                string profilecol = fetchedcolums.Select(a => a.ColProfile).FirstOrDefault();

                if (SelectedProfilenameHL == profilecol)
                {
                    fetchColValue.Add(fetchedcolums[i].ColumnName);
                }


            }

            OpenOrderandLoadColHL(SelectedProfilenameHL);

        }
        #region VolQty
        /// <summary>
        /// Shows only the columns a profile lists, in its order and with its widths. When
        /// CheckForDefaultProfile finds a user default for this screen, an empty or master-default
        /// name means the user default (DefaultProfileName_UserDB); without one it means the master
        /// default. Any other name loads that named user profile. An exception is logged and leaves
        /// the grid with the columns handled up to that point.
        /// </summary>
        private void OpenOrderandLoadColVQ(string FileName)
        {
            try
            {
                // Connects and opens the shared master and user database handles first; the
                // finally block closes them again.
                MasterSharedMemory.oDataAccessLayer.Connect((int)TransformationMessageType.ANGELMASTER_DB);
                MasterSharedMemory.oDataAccessLayer.OpenConnection((int)TransformationMessageType.ANGELMASTER_DB);
                MasterSharedMemory.oDataAccessLayer1.Connect((int)TransformationMessageType.USER_DB);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection((int)TransformationMessageType.USER_DB);
                DataGrid BV_EnabledSubFunctions = null;
                BV_EnabledSubFunctions = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgridLargeValueQtyAlert;
                #region



                bool MarketWatchDefaultProfile = CheckForDefaultProfile(Resources.AlertCatcherWindow);


                // oDataAccessLayer1 must exist before ExecuteColumnQueryForVQ, whose user-database
                // branches use it without creating it.
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();

                if (MarketWatchDefaultProfile)
                {
                    if (!FileName.Equals(Resources.DefaultProfileName) && !string.IsNullOrEmpty(FileName))
                    {
                        ProfileNm = FileName;
                        obSQLiteDataReader = ExecuteColumnQueryForVQ(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Resources.DefaultProfileName_UserDB;
                        obSQLiteDataReader = ExecuteColumnQueryForVQ(ProfileNm);
                    }
                }
                else
                {
                    if (FileName != Resources.DefaultProfileName && !string.IsNullOrEmpty(FileName))
                    {
                        ProfileNm = FileName;
                        obSQLiteDataReader = ExecuteColumnQueryForVQ(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = Resources.DefaultProfileName;
                        obSQLiteDataReader = ExecuteColumnQueryForVQ(ProfileNm);
                    }
                }

                #endregion



                // Every column is hidden first, so a column the profile does not list stays
                // hidden.
                ObservableCollection<System.Windows.Controls.DataGridColumn> columns = BV_EnabledSubFunctions.Columns;
                foreach (var column in columns)
                {
                    column.Visibility = System.Windows.Visibility.Hidden;
                }
                int DisplayIndex = 0;
                while (obSQLiteDataReader.Read())
                {
                    string ColNameOld = string.Empty;
                    // Width used when the profile row has no width text.
                    int ColumnWidth = 30;
                    // Rows of the master default profile name the column in ColumnName_UserDB;
                    // user profiles use ScripCodeName. Both read the width from
                    // ScripCodeName_UserDB. ExecuteColumnQueryForVQ stores its reader in
                    // oSQLiteDataReader and returns it, so oSQLiteDataReader and
                    // obSQLiteDataReader are the same reader here.
                    if (ProfileNm == Resources.DefaultProfileName)
                    {
                        ColNameOld = obSQLiteDataReader[Resources.ColumnName_UserDB].ToString().Trim();
                        string ColumnWidth1 = oSQLiteDataReader[Resources.ScripCodeName_UserDB].ToString().Trim();
                        // Empty width text keeps 30; non-numeric text makes Convert.ToInt32 throw,
                        // which leaves the loop through the outer catch.
                        if (!string.IsNullOrEmpty(ColumnWidth1))
                            ColumnWidth = Convert.ToInt32(ColumnWidth1);
                    }
                    else
                    {
                        ColNameOld = obSQLiteDataReader[Resources.ScripCodeName].ToString().Trim();
                        string ColumnWidth1 = obSQLiteDataReader[Resources.ScripCodeName_UserDB].ToString().Trim();
                        if (!string.IsNullOrEmpty(ColumnWidth1))
                            ColumnWidth = Convert.ToInt32(ColumnWidth1);
                    }
                    string ColNameNew = string.Empty;

                    try
                    {
                        // Keeps the text between the first "(" and the next ")": "Name (Hdr)"
                        // gives "Hdr". A name without "(" makes index 1 throw, and the whole
                        // trimmed name is used instead.
                        ColNameNew = ColNameOld.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception ex)
                    {
                        ColNameNew = ColNameOld;
                    }
                    DataGridColumn column;
                    column = null;
                    try
                    {
                        // Matches the grid column whose header text equals the parsed name. An
                        // exception here, such as a column with a null Header, skips the row
                        // without advancing DisplayIndex.
                        column = BV_EnabledSubFunctions.Columns.Where(d => d.Header.ToString() == ColNameNew).FirstOrDefault();
                    }
                    catch (Exception ex)
                    {
                        continue;
                    }

                    if (column != null)
                    {
                        column.Visibility = System.Windows.Visibility.Visible;
                        column.DisplayIndex = DisplayIndex;
                        column.Width = ColumnWidth;
                    }
                    // DisplayIndex advances for every row read, matched or not, so a column's
                    // position is its row's position in the query result.
                    DisplayIndex++;
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // Runs only when both static layers exist; it closes their connections and the
                // shared master and user handles, then clears the SQLite connection pools.
                if (oDataAccessLayer != null && oDataAccessLayer1 != null)
                {
                    oDataAccessLayer.CloseConnection((int)TransformationMessageType.ANGELMASTER_DB);
                    oDataAccessLayer1.CloseConnection((int)TransformationMessageType.USER_DB);
                    MasterSharedMemory.oDataAccessLayer.CloseConnection((int)TransformationMessageType.ANGELMASTER_DB);
                    MasterSharedMemory.oDataAccessLayer1.CloseConnection((int)TransformationMessageType.USER_DB);
                    SQLiteConnection.ClearAllPools();
                }
            }
        }

        /// <summary>
        /// Returns the reader for the chosen profile: an empty or master-default name queries the
        /// master database, DefaultProfileName_UserDB runs the user-default query, and any other
        /// name runs a named-profile query in the user database. On failure the error is logged and
        /// the reader stored by an earlier call, possibly null, is returned; a null reader makes
        /// the caller's Read throw into its own catch.
        /// </summary>
        private SQLiteDataReader ExecuteColumnQueryForVQ(string FileName)
        {

            try
            {
                string Cmd = string.Empty;
                if (oDataAccessLayer == null)
                    oDataAccessLayer = new DataAccessLayer();
                if (FileName == string.Empty || FileName == Resources.DefaultProfileName)
                {
                    oDataAccessLayer.OpenConnection((int)TransformationMessageType.ANGELMASTER_DB);
                    Cmd = Resources.QueryFetchDefaultProfileForVQColumns;
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader((int)TransformationMessageType.ANGELMASTER_DB, Cmd, CommandType.Text, null);
                }
                else if (FileName == Resources.DefaultProfileName_UserDB)
                {
                    oDataAccessLayer1.OpenConnection((int)TransformationMessageType.USER_DB);
                    Cmd = Resources.QueryFetchDefaultProfileForAC;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader((int)TransformationMessageType.USER_DB, Cmd, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection((int)TransformationMessageType.USER_DB);
                    // The name is spliced into the SQL text with single quotes doubled by
                    // EscapeSqlText, so O'Brien becomes O''Brien, and
                    // Resources.OrderByScripCodeName is appended.
                    Cmd = Resources.QueryFetchOtherProfileForAC + EscapeSqlText(FileName) + Resources.OrderByScripCodeName;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader((int)TransformationMessageType.USER_DB, Cmd, CommandType.Text, null);
                }
                return oSQLiteDataReader;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);

            }
            return oSQLiteDataReader;
        }

        /// <summary>
        /// Saves the value/quantity layout. On the master default or with no profile, the user is
        /// told none is selected and asked for a new name, which is checked for duplicates, made
        /// the user default, written and reapplied. On the user-default marker the layout is saved
        /// over the recorded user default; any other profile is overwritten in place.
        /// </summary>
        private void ClickSaveColProfile()
        {
            if (ProfileNm == Resources.DefaultProfileName || ProfileNm == string.Empty)
            {
                MessageBox.Show(Resources.NoProfileSelectedMsg, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);

                // The dialog is reused if open and shown modally with the catcher as owner;
                // ShowDialog blocks until it closes, and an empty name in FileNameVM afterwards
                // cancels the save.
                FileName oFileName = Application.Current.Windows.OfType<FileName>().FirstOrDefault();

                if (oFileName != null)
                {
                    oFileName.Focus();
                    oFileName.Owner = OAlertCatcher;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    oFileName.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                else
                {
                    oFileName = new FileName();
                    oFileName.ResizeMode = ResizeMode.NoResize;
                    oFileName.Owner = OAlertCatcher;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    oFileName.Activate();
                    oFileName.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }


                // Nothing is written unless the dialog marked the name as validated.
                if (FileNameVM.GetInstance.txtProfileNameValidated == true)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(Resources.AlertCatcherWindow);

                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        // The duplicate check ignores case and only looks at this screen's
                        // profiles, so "abc" clashes with an existing "ABC" here but not with a
                        // high/low profile.
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(a => a.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && a.ScreenName == Resources.AlertCatcherWindow))
                        {
                            MessageBox.Show(Resources.DuplicateProfile, Resources.ColumnHeader0, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }
                    // The new name becomes the user default before its rows are written;
                    // LoadVolumeColProfile then reapplies the grid from it.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, Resources.AlertCatcherWindow);
                    Save_Query_ForUserVolumeQty();
                    LoadVolumeColProfile();
                    ColumnProfilingVM.UpdateColumnProfiles();
                    string ProfileNameAlertCatcher = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resources.AlertCatcherWindow);
                    // Selects the user default in the profile combo box, or the first created
                    // profile when none is recorded; that fallback needs
                    // cmbCreatedProfileNameCollection to hold at least one entry.
                    if (ProfileNameAlertCatcher.Equals(string.Empty) || ProfileNameAlertCatcher.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = ProfileNameAlertCatcher;
                    }
                }

            }
            else if (ProfileNm == Resources.DefaultProfileName_UserDB)
            {
                // Saves over the recorded user default by name; when no default is recorded the
                // message is shown and nothing is saved.
                string UpdateDefaultProfile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resources.AlertCatcherWindow);
                if (!UpdateDefaultProfile.Equals(string.Empty))
                {
                    ClickOnSaveColProfiles(UpdateDefaultProfile);
                }
                else
                {
                    MessageBox.Show(Resources.MessageBoxStandardMsg, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);
                }
            }
            else
            {
                ClickOnSaveColProfiles(ProfileNm);
            }
        }

        /// <summary>
        /// Writes the grid's visible columns as the rows of a new profile named by
        /// FileNameVM.GetInstance.txtProfileName. Visible columns are sorted by DisplayIndex and
        /// matched against this screen's entries in MasterSharedMemory.objTouchlineCollection; a
        /// column with no match is not saved.
        /// </summary>
        private void Save_Query_ForUserVolumeQty()
        {
            DataGrid BV_EnabledFuntions = null;
            BV_EnabledFuntions = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgridLargeValueQtyAlert;
            ObservableCollection<DataGridColumn> Columns = BV_EnabledFuntions.Columns;
            ObservableCollection<ColumnModel> TempListOfColumns = new ObservableCollection<ColumnModel>();
            int VisibleColumsAlertCatcherEvents = BV_EnabledFuntions.Columns.Where(c => c.Visibility == System.Windows.Visibility.Visible).Count();
            for (int index = 0; index < BV_EnabledFuntions.Columns.Count; index++)
            {
                if (BV_EnabledFuntions.Columns[index].Visibility == System.Windows.Visibility.Visible)
                {
                    ColumnModel ColInfo = new ColumnModel();
                    ColInfo.Header = BV_EnabledFuntions.Columns[index].Header.ToString();
                    ColInfo.index = BV_EnabledFuntions.Columns[index].DisplayIndex;
                    // ActualWidth is truncated to an int, so 87.6 is saved as 87.
                    ColInfo.width = (int)BV_EnabledFuntions.Columns[index].ActualWidth;
                    TempListOfColumns.Add(ColInfo);
                }

            }

            ObservableCollection<ColumnModel> FinalListOfColumns = new ObservableCollection<ColumnModel>();
            // Ordering by DisplayIndex makes the saved rows follow the on-screen column order.
            foreach (var val in TempListOfColumns.OrderBy(c => c.index))
            {
                FinalListOfColumns.Add(val);
            }
            ObservableCollection<ColumnProfilingModel> objprofilemodal = new ObservableCollection<ColumnProfilingModel>();
            List<TouchlineWindow> listofAllColumnsInMarketWatch = MasterSharedMemory.objTouchlineCollection.Where(a => a.ScreenName == Resources.AlertCatcherWindow).ToList();
            for (int j = 0; j < FinalListOfColumns.Count; j++)
            {
                for (int i = 0; i < listofAllColumnsInMarketWatch.Count; i++)
                {
                    // An entry matches when its field name contains the header wrapped in
                    // DelimSpace and DelimParanthesis, or equals the header; the first matching
                    // entry wins and the inner loop stops.
                    if (listofAllColumnsInMarketWatch[i].FieldName.Contains(Resources.DelimSpace + FinalListOfColumns[j].Header + Resources.DelimParanthesis))
                    {
                        ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                        columnProfilingModel.ColumnName = listofAllColumnsInMarketWatch[i].FieldName;
                        // New rows take DefaultProfile true and their priority from the touchline
                        // entry; only the width comes from the grid.
                        columnProfilingModel.DefaultProfile = true;
                        columnProfilingModel.ScreenName = listofAllColumnsInMarketWatch[i].ScreenName;
                        columnProfilingModel.ColPriorityValue = listofAllColumnsInMarketWatch[i].DefaultColumns;
                        columnProfilingModel.width = FinalListOfColumns[j].width;
                        objprofilemodal.Add(columnProfilingModel);
                        break;
                    }
                    else if (listofAllColumnsInMarketWatch[i].FieldName == FinalListOfColumns[j].Header)
                    {
                        ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                        columnProfilingModel.ColumnName = listofAllColumnsInMarketWatch[i].FieldName;
                        columnProfilingModel.DefaultProfile = true;
                        columnProfilingModel.ScreenName = listofAllColumnsInMarketWatch[i].ScreenName;
                        columnProfilingModel.ColPriorityValue = listofAllColumnsInMarketWatch[i].DefaultColumns;
                        columnProfilingModel.width = FinalListOfColumns[j].width;
                        objprofilemodal.Add(columnProfilingModel);
                        break;
                    }
                }
            }
            try
            {
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();
                oDataAccessLayer1.OpenConnection((int)TransformationMessageType.USER_DB);
                // res keeps only the last insert's result, so the success message depends on the
                // final row; with no rows it stays 0 and no message is shown. Only the profile
                // name is escaped before being spliced into the SQL text.
                int res = 0;
                foreach (ColumnProfilingModel objinner in objprofilemodal)
                {
                    string Query2 = Resources.QueryForUserDefActColProf1 + objinner.ScreenName + Resources.UserDefActColProf2 + objinner.ColumnName + Resources.UserDefActColProf2 + EscapeSqlText(FileNameVM.GetInstance.txtProfileName) + Resources.UserDefActColProf2 + objinner.ColPriorityValue.ToString() + Resources.UserDefActColProf2 + objinner.DefaultProfile.ToString() + Resources.UserDefActColProf2 + objinner.width.ToString() + Resources.UserDefActColProf3;
                    res = oDataAccessLayer1.ExecuteNonQuery((int)TransformationMessageType.USER_DB, Query2, CommandType.Text, null);
                }
                if (res > 0)
                    MessageBox.Show(Resources.ColumnsProfileSuccess, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // The user connection is closed and the pools cleared whether or not the inserts
                // succeeded.
                oDataAccessLayer1.CloseConnection((int)TransformationMessageType.USER_DB);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Overwrites an existing profile with the grid's visible columns. DefaultProfile, screen
        /// and priority come from the profile's stored rows loaded by FetchColumnsFromMemory; only
        /// order and width come from the grid. The old rows are deleted before the new ones are
        /// inserted, so a grid column not found among the stored rows drops out of the profile.
        /// </summary>
        private void ClickOnSaveColProfiles(string uinput)
        {
            try
            {
                ColumnProfilingVM.FetchColumnsFromMemory(uinput, Resources.AlertCatcherWindow);
                DataGrid BV_EnabledSubFunctions = null;
                BV_EnabledSubFunctions = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgridLargeValueQtyAlert;
                ObservableCollection<DataGridColumn> Columns = BV_EnabledSubFunctions.Columns;
                ObservableCollection<ColumnModel> TempListOfColumns = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> FinalListOfColumns = new ObservableCollection<ColumnModel>();
                int VisibleColumsAlertCatcherEvents = Columns.Where(c => c.Visibility == System.Windows.Visibility.Visible).Count();
                for (int index = 0; index < BV_EnabledSubFunctions.Columns.Count; index++)
                {
                    if (BV_EnabledSubFunctions.Columns[index].Visibility == System.Windows.Visibility.Visible)
                    {
                        ColumnModel ColInfo = new ColumnModel();
                        ColInfo.Header = BV_EnabledSubFunctions.Columns[index].Header.ToString();
                        ColInfo.index = BV_EnabledSubFunctions.Columns[index].DisplayIndex;
                        ColInfo.width = (int)BV_EnabledSubFunctions.Columns[index].ActualWidth;
                        TempListOfColumns.Add(ColInfo);
                    }
                }
                foreach (var val in TempListOfColumns.OrderBy(c => c.index))
                {
                    FinalListOfColumns.Add(val);
                }

                ObservableCollection<ColumnProfilingModel> objprofilemodal = new ObservableCollection<ColumnProfilingModel>();
                ObservableCollection<ColumnProfilingModel> fetchedColumns = ColumnProfilingVM.FetchedColumnsFromMemory;
                for (int j = 0; j < FinalListOfColumns.Count; j++)
                {
                    for (int i = 0; i < fetchedColumns.Count; i++)
                    {
                        // Same two match rules as Save_Query_ForUserVolumeQty, tested one after
                        // the other, each ending the inner loop on a hit.
                        if (fetchedColumns[i].ColumnName.Contains(Resources.DelimSpace + FinalListOfColumns[j].Header + Resources.DelimParanthesis))
                        {
                            ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                            columnProfilingModel.ColumnName = fetchedColumns[i].ColumnName;
                            columnProfilingModel.DefaultProfile = fetchedColumns[i].DefaultProfile;
                            columnProfilingModel.ScreenName = fetchedColumns[i].ScreenName;
                            columnProfilingModel.ColPriorityValue = fetchedColumns[i].ColPriorityValue;
                            columnProfilingModel.width = FinalListOfColumns[j].width;
                            objprofilemodal.Add(columnProfilingModel);
                            break;
                        }
                        if (fetchedColumns[i].ColumnName == FinalListOfColumns[j].Header)
                        {
                            ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                            columnProfilingModel.ColumnName = fetchedColumns[i].ColumnName;
                            columnProfilingModel.DefaultProfile = fetchedColumns[i].DefaultProfile;
                            columnProfilingModel.ScreenName = fetchedColumns[i].ScreenName;
                            columnProfilingModel.ColPriorityValue = fetchedColumns[i].ColPriorityValue;
                            columnProfilingModel.width = FinalListOfColumns[j].width;
                            objprofilemodal.Add(columnProfilingModel);
                            break;
                        }
                    }
                }

                // Relies on oDataAccessLayer1 having been created by an earlier load or save; the
                // delete and inserts share this connection.
                oDataAccessLayer1.OpenConnection((int)TransformationMessageType.USER_DB);

                // Removes the profile's existing rows first, so the inserts below replace rather
                // than add to them.
                string pro = Resources.QueryDeleteDuplicateProf + EscapeSqlText(uinput) + Resources.QueryDeleteDuplicateProfOuter;
                oDataAccessLayer1.ExecuteNonQuery((int)TransformationMessageType.USER_DB, pro, CommandType.Text, null);

                // Like res above, c keeps only the final insert's count for the success message.
                int c = 0;
                foreach (ColumnProfilingModel objinner in objprofilemodal)
                {
                    string Query2 = Resources.QueryForUserDefActColProfInsert + objinner.ScreenName + Resources.UserDefActColProf2 + objinner.ColumnName + Resources.UserDefActColProf2 + EscapeSqlText(uinput) + Resources.UserDefActColProf2 + objinner.ColPriorityValue.ToString() + Resources.UserDefActColProf2 + objinner.DefaultProfile.ToString() + Resources.UserDefActColProf2 + objinner.width.ToString() + Resources.UserDefActColProf3;
                    c = oDataAccessLayer1.ExecuteNonQuery((int)TransformationMessageType.USER_DB, Query2, CommandType.Text, null);
                }
                if (c > 0)
                    MessageBox.Show(Resources.ColumnsProfileSuccess, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                oDataAccessLayer1.CloseConnection((int)TransformationMessageType.USER_DB);
                SQLiteConnection.ClearAllPools();
            }
        }

        #endregion VolQty
        #region HightLow
        /// <summary>
        /// Same procedure as OpenOrderandLoadColVQ for the high/low grid, using the HL data-access
        /// objects, readers, the high/low screen name and ProfileNmHL.
        /// </summary>
        private void OpenOrderandLoadColHL(string FileName)
        {
            try
            {
                MasterSharedMemory.oDataAccessLayer.Connect((int)TransformationMessageType.ANGELMASTER_DB);
                MasterSharedMemory.oDataAccessLayer.OpenConnection((int)TransformationMessageType.ANGELMASTER_DB);
                MasterSharedMemory.oDataAccessLayer1.Connect((int)TransformationMessageType.USER_DB);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection((int)TransformationMessageType.USER_DB);
                DataGrid BV_EnabledSubFunctions = null;
                BV_EnabledSubFunctions = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgridHighLow;
                #region



                bool MarketWatchDefaultProfile = CheckForDefaultProfile(Resources.AlertCatcherWindowHighLow);


                // oDataAccessLayer1HL must exist before ExecuteColumnQueryForHL uses it in its
                // user-database branches.
                if (oDataAccessLayer1HL == null)
                    oDataAccessLayer1HL = new DataAccessLayer();

                if (MarketWatchDefaultProfile)
                {
                    if (!FileName.Equals(Resources.DefaultProfileName) && !string.IsNullOrEmpty(FileName))
                    {
                        ProfileNmHL = FileName;
                        obSQLiteDataReaderHL = ExecuteColumnQueryForHL(ProfileNmHL);
                    }
                    else
                    {
                        ProfileNmHL = Resources.DefaultProfileName_UserDB;
                        obSQLiteDataReaderHL = ExecuteColumnQueryForHL(ProfileNmHL);
                    }
                }
                else
                {
                    if (FileName != Resources.DefaultProfileName && !string.IsNullOrEmpty(FileName))
                    {
                        ProfileNmHL = FileName;
                        obSQLiteDataReaderHL = ExecuteColumnQueryForHL(ProfileNmHL);
                    }
                    else
                    {
                        ProfileNmHL = Resources.DefaultProfileName;
                        obSQLiteDataReaderHL = ExecuteColumnQueryForHL(ProfileNmHL);
                    }
                }



                #endregion



                ObservableCollection<System.Windows.Controls.DataGridColumn> columns = BV_EnabledSubFunctions.Columns;
                foreach (var column in columns)
                {
                    column.Visibility = System.Windows.Visibility.Hidden;
                }
                int DisplayIndex = 0;
                while (obSQLiteDataReaderHL.Read())
                {
                    string ColNameOld = string.Empty;
                    int ColumnWidth = 30;
                    // As in the value/quantity loader, ExecuteColumnQueryForHL stores and returns
                    // the same reader, so oSQLiteDataReaderHL and obSQLiteDataReaderHL refer to
                    // one reader.
                    if (ProfileNmHL == Resources.DefaultProfileName)
                    {
                        ColNameOld = obSQLiteDataReaderHL[Resources.ColumnName_UserDB].ToString().Trim();
                        string ColumnWidth1 = oSQLiteDataReaderHL[Resources.ScripCodeName_UserDB].ToString().Trim();
                        if (!string.IsNullOrEmpty(ColumnWidth1))
                            ColumnWidth = Convert.ToInt32(ColumnWidth1);
                    }
                    else
                    {
                        ColNameOld = obSQLiteDataReaderHL[Resources.ScripCodeName].ToString().Trim();
                        string ColumnWidth1 = obSQLiteDataReaderHL[Resources.ScripCodeName_UserDB].ToString().Trim();
                        if (!string.IsNullOrEmpty(ColumnWidth1))
                            ColumnWidth = Convert.ToInt32(ColumnWidth1);
                    }
                    string ColNameNew = string.Empty;

                    try
                    {
                        // Same parenthesis parse as above: "Name (Hdr)" gives "Hdr", and a name
                        // without "(" is used whole.
                        ColNameNew = ColNameOld.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception ex)
                    {
                        ColNameNew = ColNameOld;
                    }
                    DataGridColumn column;
                    column = null;
                    try
                    {
                        column = BV_EnabledSubFunctions.Columns.Where(d => d.Header.ToString() == ColNameNew).FirstOrDefault();
                    }
                    catch (Exception ex)
                    {
                        continue;
                    }
                    if (column != null)
                    {
                        column.Visibility = System.Windows.Visibility.Visible;
                        column.DisplayIndex = DisplayIndex;
                        column.Width = ColumnWidth;
                    }


                    // Position follows the row order of the query, including rows that matched no
                    // column.
                    DisplayIndex++;
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // Closes only when both HL layers exist, then also the shared handles, and clears
                // the pools.
                if (oDataAccessLayerHL != null && oDataAccessLayer1HL != null)
                {
                    oDataAccessLayerHL.CloseConnection((int)TransformationMessageType.ANGELMASTER_DB);
                    oDataAccessLayer1HL.CloseConnection((int)TransformationMessageType.USER_DB);
                    MasterSharedMemory.oDataAccessLayer.CloseConnection((int)TransformationMessageType.ANGELMASTER_DB);
                    MasterSharedMemory.oDataAccessLayer1.CloseConnection((int)TransformationMessageType.USER_DB);
                    SQLiteConnection.ClearAllPools();
                }
            }
        }


        /// <summary>
        /// High/low counterpart of ExecuteColumnQueryForVQ with the HL queries and layers; on
        /// failure it returns the reader stored by an earlier call, possibly null.
        /// </summary>
        private SQLiteDataReader ExecuteColumnQueryForHL(string FileName)
        {

            try
            {
                string Cmd = string.Empty;
                if (oDataAccessLayerHL == null)
                    oDataAccessLayerHL = new DataAccessLayer();
                if (FileName == string.Empty || FileName == Resources.DefaultProfileName)
                {
                    oDataAccessLayerHL.OpenConnection((int)TransformationMessageType.ANGELMASTER_DB);
                    Cmd = Resources.QueryFetchDefaultProfileForHLColumns;
                    oSQLiteDataReaderHL = oDataAccessLayerHL.ExecuteDataReader((int)TransformationMessageType.ANGELMASTER_DB, Cmd, CommandType.Text, null);
                }
                else if (FileName == Resources.DefaultProfileName_UserDB)
                {
                    oDataAccessLayer1HL.OpenConnection((int)TransformationMessageType.USER_DB);
                    Cmd = Resources.QueryFetchDefaultProfileForHL;
                    oSQLiteDataReaderHL = oDataAccessLayer1HL.ExecuteDataReader((int)TransformationMessageType.USER_DB, Cmd, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1HL.OpenConnection((int)TransformationMessageType.USER_DB);
                    // The profile name is spliced in with single quotes doubled.
                    Cmd = Resources.QueryFetchOtherProfileForHL + EscapeSqlText(FileName) + Resources.OrderByScripCodeName;
                    oSQLiteDataReaderHL = oDataAccessLayer1HL.ExecuteDataReader((int)TransformationMessageType.USER_DB, Cmd, CommandType.Text, null);
                }

                return oSQLiteDataReaderHL;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);

            }
            return oSQLiteDataReaderHL;
        }

        /// <summary>
        /// High/low counterpart of ClickSaveColProfile, branching on ProfileNmHL and checking
        /// duplicates against the high/low screen's profiles only.
        /// </summary>
        private void ClickSaveColProfile_HighLow()
        {
            if (ProfileNmHL == Resources.DefaultProfileName || ProfileNmHL == string.Empty)
            {
                MessageBox.Show(Resources.NoProfileSelectedMsg, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);

                FileName oFileName = Application.Current.Windows.OfType<FileName>().FirstOrDefault();


                if (oFileName != null)
                {
                    oFileName.Focus();
                    oFileName.Owner = OAlertCatcher;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    oFileName.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                else
                {
                    oFileName = new FileName();
                    oFileName.ResizeMode = ResizeMode.NoResize;
                    oFileName.Owner = OAlertCatcher;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    oFileName.Activate();
                    oFileName.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }

                if (FileNameVM.GetInstance.txtProfileNameValidated == true)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(Resources.AlertCatcherWindowHighLow);

                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(a => a.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && a.ScreenName == Resources.AlertCatcherWindowHighLow))
                        {
                            MessageBox.Show(Resources.DuplicateProfile, Resources.ColumnHeader0, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }

                    // The new name becomes the high/low user default before its rows are written
                    // and the grid is reapplied.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, Resources.AlertCatcherWindowHighLow);
                    Save_Query_ForUserHL();
                    LoadHighLowColProfile();
                    ColumnProfilingVM.UpdateColumnProfiles();
                    string ProfileNameHighLow = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resources.AlertCatcherWindowHighLow);
                    if (ProfileNameHighLow.Equals(string.Empty) || ProfileNameHighLow.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = ProfileNameHighLow;
                    }
                }

            }
            else if (ProfileNmHL == Resources.DefaultProfileName_UserDB)
            {
                string UpdateDefaultProfileHigLow = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(Resources.AlertCatcherWindowHighLow);
                if (!UpdateDefaultProfileHigLow.Equals(string.Empty))
                {
                    ClickOnSaveColProfilesHL(UpdateDefaultProfileHigLow);
                }
                else
                {
                    MessageBox.Show(Resources.MessageBoxStandardMsg, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);
                }
            }
            else
            {
                ClickOnSaveColProfilesHL(ProfileNmHL);
            }
        }

        /// <summary>
        /// High/low counterpart of Save_Query_ForUserVolumeQty, matching visible columns against
        /// the high/low screen's touchline entries.
        /// </summary>
        private void Save_Query_ForUserHL()
        {
            DataGrid BV_EnabledFuntions = null;
            BV_EnabledFuntions = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgridHighLow;
            ObservableCollection<DataGridColumn> Columns = BV_EnabledFuntions.Columns;
            ObservableCollection<ColumnModel> TempListOfColumns = new ObservableCollection<ColumnModel>();
            int VisibleColumsAlertCatcherEvents = BV_EnabledFuntions.Columns.Where(c => c.Visibility == System.Windows.Visibility.Visible).Count();
            for (int index = 0; index < BV_EnabledFuntions.Columns.Count; index++)
            {
                if (BV_EnabledFuntions.Columns[index].Visibility == System.Windows.Visibility.Visible)
                {
                    ColumnModel ColInfo = new ColumnModel();
                    ColInfo.Header = BV_EnabledFuntions.Columns[index].Header.ToString();
                    ColInfo.index = BV_EnabledFuntions.Columns[index].DisplayIndex;
                    ColInfo.width = (int)BV_EnabledFuntions.Columns[index].ActualWidth;
                    TempListOfColumns.Add(ColInfo);
                }

            }

            ObservableCollection<ColumnModel> FinalListOfColumns = new ObservableCollection<ColumnModel>();
            foreach (var val in TempListOfColumns.OrderBy(c => c.index))
            {
                FinalListOfColumns.Add(val);
            }
            ObservableCollection<ColumnProfilingModel> objprofilemodal = new ObservableCollection<ColumnProfilingModel>();
            List<TouchlineWindow> listofAllColumnsInMarketWatch = MasterSharedMemory.objTouchlineCollection.Where(a => a.ScreenName == Resources.AlertCatcherWindowHighLow).ToList();
            for (int j = 0; j < FinalListOfColumns.Count; j++)
            {
                for (int i = 0; i < listofAllColumnsInMarketWatch.Count; i++)
                {
                    if (listofAllColumnsInMarketWatch[i].FieldName.Contains(Resources.DelimSpace + FinalListOfColumns[j].Header + Resources.DelimParanthesis))
                    {
                        ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                        columnProfilingModel.ColumnName = listofAllColumnsInMarketWatch[i].FieldName;
                        columnProfilingModel.DefaultProfile = true;
                        columnProfilingModel.ScreenName = listofAllColumnsInMarketWatch[i].ScreenName;
                        columnProfilingModel.ColPriorityValue = listofAllColumnsInMarketWatch[i].DefaultColumns;
                        columnProfilingModel.width = FinalListOfColumns[j].width;
                        objprofilemodal.Add(columnProfilingModel);
                        break;
                    }
                    else if (listofAllColumnsInMarketWatch[i].FieldName == FinalListOfColumns[j].Header)
                    {
                        ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                        columnProfilingModel.ColumnName = listofAllColumnsInMarketWatch[i].FieldName;
                        columnProfilingModel.DefaultProfile = true;
                        columnProfilingModel.ScreenName = listofAllColumnsInMarketWatch[i].ScreenName;
                        columnProfilingModel.ColPriorityValue = listofAllColumnsInMarketWatch[i].DefaultColumns;
                        columnProfilingModel.width = FinalListOfColumns[j].width;
                        objprofilemodal.Add(columnProfilingModel);
                        break;
                    }
                }
            }
            try
            {
                if (oDataAccessLayer1HL == null)
                    oDataAccessLayer1HL = new DataAccessLayer();
                oDataAccessLayer1HL.OpenConnection((int)TransformationMessageType.USER_DB);
                int res = 0;
                foreach (ColumnProfilingModel objinner in objprofilemodal)
                {
                    // As in the value/quantity save, res keeps only the final insert's count for
                    // the success message.
                    string Query2 = Resources.QueryForUserDefActColProf1 + objinner.ScreenName + Resources.UserDefActColProf2 + objinner.ColumnName + Resources.UserDefActColProf2 + EscapeSqlText(FileNameVM.GetInstance.txtProfileName) + Resources.UserDefActColProf2 + objinner.ColPriorityValue.ToString() + Resources.UserDefActColProf2 + objinner.DefaultProfile.ToString() + Resources.UserDefActColProf2 + objinner.width.ToString() + Resources.UserDefActColProf3;
                    res = oDataAccessLayer1HL.ExecuteNonQuery((int)TransformationMessageType.USER_DB, Query2, CommandType.Text, null);
                }
                if (res > 0)
                    MessageBox.Show(Resources.ColumnsProfileSuccess, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                oDataAccessLayer1HL.CloseConnection((int)TransformationMessageType.USER_DB);
                SQLiteConnection.ClearAllPools();
            }
        }

        /// <summary>
        /// Params : Filepath 
        /// </summary>
        /// <param name="uinput">User Input</param>
        private void ClickOnSaveColProfilesHL(string uinput)
        {
            try
            {
                // Loads the stored rows of the profile being overwritten; their metadata is reused
                // for the new rows and unmatched grid columns are dropped.
                ColumnProfilingVM.FetchColumnsFromMemory(uinput, Resources.AlertCatcherWindowHighLow);
                DataGrid BV_EnabledSubFunctions = null;
                BV_EnabledSubFunctions = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault().dgridHighLow;
                ObservableCollection<DataGridColumn> Columns = BV_EnabledSubFunctions.Columns;
                ObservableCollection<ColumnModel> TempListOfColumns = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> FinalListOfColumns = new ObservableCollection<ColumnModel>();
                int VisibleColumsAlertCatcherEvents = Columns.Where(c => c.Visibility == System.Windows.Visibility.Visible).Count();
                for (int index = 0; index < BV_EnabledSubFunctions.Columns.Count; index++)
                {
                    if (BV_EnabledSubFunctions.Columns[index].Visibility == System.Windows.Visibility.Visible)
                    {
                        ColumnModel ColInfo = new ColumnModel();
                        ColInfo.Header = BV_EnabledSubFunctions.Columns[index].Header.ToString();
                        ColInfo.index = BV_EnabledSubFunctions.Columns[index].DisplayIndex;
                        ColInfo.width = (int)BV_EnabledSubFunctions.Columns[index].ActualWidth;
                        TempListOfColumns.Add(ColInfo);
                    }
                }

                foreach (var val in TempListOfColumns.OrderBy(c => c.index))
                {
                    FinalListOfColumns.Add(val);
                }

                ObservableCollection<ColumnProfilingModel> objprofilemodal = new ObservableCollection<ColumnProfilingModel>();
                ObservableCollection<ColumnProfilingModel> fetchedColumns = ColumnProfilingVM.FetchedColumnsFromMemory;
                for (int j = 0; j < FinalListOfColumns.Count; j++)
                {
                    for (int i = 0; i < fetchedColumns.Count; i++)
                    {
                        if (fetchedColumns[i].ColumnName.Contains(Resources.DelimSpace + FinalListOfColumns[j].Header + Resources.DelimParanthesis))
                        {
                            ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                            columnProfilingModel.ColumnName = fetchedColumns[i].ColumnName;
                            columnProfilingModel.DefaultProfile = fetchedColumns[i].DefaultProfile;
                            columnProfilingModel.ScreenName = fetchedColumns[i].ScreenName;
                            columnProfilingModel.ColPriorityValue = fetchedColumns[i].ColPriorityValue;
                            columnProfilingModel.width = FinalListOfColumns[j].width;
                            objprofilemodal.Add(columnProfilingModel);
                            break;
                        }
                        if (fetchedColumns[i].ColumnName == FinalListOfColumns[j].Header)
                        {
                            ColumnProfilingModel columnProfilingModel = new ColumnProfilingModel();
                            columnProfilingModel.ColumnName = fetchedColumns[i].ColumnName;
                            columnProfilingModel.DefaultProfile = fetchedColumns[i].DefaultProfile;
                            columnProfilingModel.ScreenName = fetchedColumns[i].ScreenName;
                            columnProfilingModel.ColPriorityValue = fetchedColumns[i].ColPriorityValue;
                            columnProfilingModel.width = FinalListOfColumns[j].width;
                            objprofilemodal.Add(columnProfilingModel);
                            break;
                        }
                    }
                }

                oDataAccessLayer1HL.OpenConnection((int)TransformationMessageType.USER_DB);

                // Uses the high/low delete query, so only this screen's rows for the profile are
                // removed before reinserting.
                string pro = Resources.QueryDeleteDuplicateProfHL + EscapeSqlText(uinput) + Resources.QueryDeleteDuplicateProfOuter;
                oDataAccessLayer1HL.ExecuteNonQuery((int)TransformationMessageType.USER_DB, pro, CommandType.Text, null);

                int c = 0;
                foreach (ColumnProfilingModel objinner in objprofilemodal)
                {
                    string Query2 = Resources.QueryForUserDefActColProfInsert + objinner.ScreenName + Resources.UserDefActColProf2 + objinner.ColumnName + Resources.UserDefActColProf2 + EscapeSqlText(uinput) + Resources.UserDefActColProf2 + objinner.ColPriorityValue.ToString() + Resources.UserDefActColProf2 + objinner.DefaultProfile.ToString() + Resources.UserDefActColProf2 + objinner.width.ToString() + Resources.UserDefActColProf3;
                    c = oDataAccessLayer1HL.ExecuteNonQuery((int)TransformationMessageType.USER_DB, Query2, CommandType.Text, null);
                }
                if (c > 0)
                    MessageBox.Show(Resources.ColumnsProfileSuccess, Resources.ProfileDef, MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                oDataAccessLayer1HL.CloseConnection((int)TransformationMessageType.USER_DB);
                SQLiteConnection.ClearAllPools();
            }
        }
        #endregion HighLow
        /// <summary>
        /// Opens the profile settings window on the tab at index 5, reusing an open one, and sets
        /// ColumnProfilingVM.SelectedWindow to the value/quantity screen so the settings act on
        /// this grid.
        /// </summary>
        private void OpenColProfile()
        {
            ProfileSettings obj = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (obj != null)
            {
                obj.Owner = Application.Current.MainWindow;
                obj.Focus();
                obj.FileNamesTab.SelectedIndex = 5;
                obj.Show();
                ColumnProfilingVM.SelectedWindow = Resources.AlertCatcherWindow;
            }
            else
            {
                obj = new ProfileSettings();
                obj.ResizeMode = System.Windows.ResizeMode.NoResize;
                obj.Owner = Application.Current.MainWindow;
                obj.Activate();
                obj.FileNamesTab.SelectedIndex = 5;
                obj.Show();
                var content = obj.C_C_Profiling.Content;
                ColumnProfilingVM.SelectedWindow = Resources.AlertCatcherWindow;

            }
            CommonFunctions.RemoveFromWindowsDict(obj?.Name);
            CommonFunctions.AddInWindowsDict(obj);
        }
        /// <summary>
        /// Same as OpenColProfile but points the settings at the high/low screen.
        /// </summary>
        private void OpenColProfileHighLow()
        {
            ProfileSettings obj = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (obj != null)
            {
                obj.Owner = Application.Current.MainWindow;
                obj.Focus();
                obj.FileNamesTab.SelectedIndex = 5;
                obj.Show();
                ColumnProfilingVM.SelectedWindow = Resources.AlertCatcherWindowHighLow;
            }
            else
            {
                obj = new ProfileSettings();
                obj.ResizeMode = System.Windows.ResizeMode.NoResize;
                obj.Owner = Application.Current.MainWindow;
                obj.Activate();
                obj.FileNamesTab.SelectedIndex = 5;
                obj.Show();
                var content = obj.C_C_Profiling.Content;
                ColumnProfilingVM.SelectedWindow = Resources.AlertCatcherWindowHighLow;

            }
            CommonFunctions.RemoveFromWindowsDict(obj?.Name);
            CommonFunctions.AddInWindowsDict(obj);
        }
        /// <summary>
        /// Refills the high/low submenu in place, as LoadColumnProfile does for the other grid.
        /// </summary>
        private void LoadColumnProfileHighLow()
        {
            if (AddSubMenuProfile_HL == null)
                AddSubMenuProfile_HL = new ObservableCollection<string>();
            AddSubMenuProfile_HL.Clear();
            ObservableCollection<string> fileNames = (ObservableCollection<string>)CommonFunctions.LoadColumnProfileForWindows(Resources.AlertCatcherWindowHighLow);
            foreach (string file in fileNames)
            {
                AddSubMenuProfile_HL.Add(file);
            }
        }

        /// <summary>
        /// Doubles each single quote so a name can sit inside a quoted SQL literal: it's becomes
        /// it''s. A null name stays null.
        /// </summary>
        private static string EscapeSqlText(string value)
        {
            return value?.Replace("'", "''");
        }

        #endregion
        #endregion
        #region ApplyDefaultFont
        /// <summary>
        /// Method to apply default theme,size,weight and style for fonts
        /// </summary>
        private void ApplyDefaultFont_Execute()
        {
            // Applies to both grids in the open AlertCatcher window; if none is open, the next
            // line throws.
            AlertCatcher OAlertCatcher = Application.Current.Windows.OfType<AlertCatcher>().FirstOrDefault();
            DataGrid dgridValQty = OAlertCatcher.dgridLargeValueQtyAlert;
            DataGrid dgridHighLow = OAlertCatcher.dgridHighLow;
            //Set font theme
            dgridValQty.FontFamily = new FontFamily(Resources.DefaultFontTheme);
            dgridValQty.FontSize = Convert.ToDouble(Resources.DefaultFontSize);
            dgridHighLow.FontFamily = new FontFamily(Resources.DefaultFontTheme);
            dgridHighLow.FontSize = Convert.ToDouble(Resources.DefaultFontSize);
            //Set font weight
            if (!string.IsNullOrEmpty(Resources.DefaultFontWeight))
            {
                // The resource texts only gate the change: the weight is always set to SemiBold
                // and the style to Normal, whatever those texts contain.
                dgridValQty.FontWeight = FontWeights.SemiBold;
                dgridHighLow.FontWeight = FontWeights.SemiBold;
            }
            //Set font style
            if (!string.IsNullOrEmpty(Resources.DefaultFontStyle))
            {
                dgridValQty.FontStyle = FontStyles.Normal;
                dgridHighLow.FontStyle = FontStyles.Normal;
            }
            // To adjust column width according to font-size
            foreach (var column in dgridValQty.Columns)
            {
                // Setting the width to 0 and forcing a layout pass before switching to SizeToCells
                // makes each column measure its cells again with the new font.
                column.Width = 0;
                dgridValQty.UpdateLayout();
                column.Width = new DataGridLength(1, DataGridLengthUnitType.SizeToCells);
            }
            foreach (var column in dgridHighLow.Columns)
            {
                column.Width = 0;
                dgridHighLow.UpdateLayout();
                column.Width = new DataGridLength(1, DataGridLengthUnitType.SizeToCells);
            }
            // The value/quantity grid's font settings are saved as the catcher's defaults and
            // written out at once by SaveSettings.
            MainWindowVM.ParserDefaultCPR.AddSetting(Resources.AlertCatcher, Resources.FontFamily, dgridValQty.FontFamily.Source);
            MainWindowVM.ParserDefaultCPR.AddSetting(Resources.AlertCatcher, Resources.FontSize, dgridValQty.FontSize.ToString());
            MainWindowVM.ParserDefaultCPR.AddSetting(Resources.AlertCatcher, Resources.FontWeight, dgridValQty.FontWeight.ToString());
            MainWindowVM.ParserDefaultCPR.AddSetting(Resources.AlertCatcher, Resources.FontStyle, dgridValQty.FontStyle.ToString());
            MainWindowVM.ParserDefaultCPR.SaveSettings();
        }
        #endregion ApplyDefaultFont
    }
}
