/*
 * Holds the main window's session flags and login fields, the menu commands bound by the views,
 * and the handlers that open tool windows from menus or hot keys. Static properties that change
 * the title or menu visibility raise StaticPropertyChanged so that bindings to static members
 * refresh. The other properties only store a value and raise no notification. Each event uses
 * lock-free add and remove accessors built on Interlocked.CompareExchange. Most window handlers
 * follow the same pattern: find an open window of the type, or create one owned by the main
 * window, then register it with CommonFunctions.AddInWindowsDict.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows;
using System.ComponentModel;
using System.Runtime.InteropServices;
using CommonFrontEnd.Common;
using System.Windows.Controls;
using static CommonFrontEnd.Common.Enumerations;
using static MarketWatch.Shared.SessionData;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        /// <summary>
        /// Static, so one value is shared by every MainWindowVM instance. The setter only writes
        /// the backing field and raises no change event, so a bound control keeps the value it read
        /// first.
        /// </summary>
        public static bool AuctionEnableFlag
        {
            get { return _auctionEnableFlag; }
            set
            {
                _auctionEnableFlag = value;
            }
        }
        public static string InstCustColFileSave
        {
            get { return _instCustColFileSave; }
            set
            {
                _instCustColFileSave = value;
            }
        }

        /// <summary>
        /// Instance string property with no notification. A view bound to it will not see later
        /// assignments unless something else refreshes the binding.
        /// </summary>
        public string ByPassLogin
        {
            get { return _byPassLogin; }
            set
            {
                _byPassLogin = value;
            }
        }
        public string LoggingOrder
        {
            get { return _loggingOrder; }
            set
            {
                _loggingOrder = value;
            }
        }

        /// <summary>
        /// EqtyBcastFlag is static, while DervBcastFlag and CurrBcastFlag below are instance
        /// properties. Code that reads all three must reach them differently: through the type for
        /// this one, through an instance for the others.
        /// </summary>
        public static bool EqtyBcastFlag
        {
            get { return _eqtyBcastFlag; }
            set
            {
                _eqtyBcastFlag = value;
            }
        }

        public bool DervBcastFlag
        {
            get { return _dervBcastFlag; }
            set
            {
                _dervBcastFlag = value;
            }
        }

        public bool CurrBcastFlag
        {
            get { return _currBcastFlag; }
            set
            {
                _currBcastFlag = value;
            }
        }

        /// <summary>
        /// The segment flags EqtyFlag, DervFlag and CurrFlag are all static plain stores. Setting
        /// one never changes the others, so several can be true at once.
        /// </summary>
        public static bool EqtyFlag
        {
            get { return _eqtyFlag; }
            set
            {
                _eqtyFlag = value;
            }
        }

        public static bool DervFlag
        {
            get { return _dervFlag; }
            set
            {
                _dervFlag = value;
            }
        }

        public static bool CurrFlag
        {
            get { return _currFlag; }
            set
            {
                _currFlag = value;
            }
        }

        /// <summary>
        /// MemberID, TraderID and the login strings that follow are plain stores. Assigning them
        /// raises no PropertyChanged, so a view bound to them refreshes only on its first read.
        /// </summary>
        public string MemberID
        {
            get { return _memberID; }
            set
            {
                _memberID = value;
            }
        }

        public string TraderID
        {
            get { return _traderID; }
            set
            {
                _traderID = value;
            }
        }

        /// <summary>
        /// Stored as an ordinary string field with a public getter and setter. It is readable by
        /// any code that holds the view model.
        /// </summary>
        public string DecrypterdPwd
        {
            get { return _decrypterdPwd; }
            set
            {
                _decrypterdPwd = value;
            }
        }

        public string BOWuserid
        {
            get { return _bowUserid; }
            set
            {
                _bowUserid = value;
            }
        }

        public string BowDecrypterdPwd
        {
            get { return _bowDecrypterdPwd; }
            set
            {
                _bowDecrypterdPwd = value;
            }
        }
        public string BowMappingId
        {
            get { return _bowMappingId; }
            set
            {
                _bowMappingId = value;
            }
        }

        /// <summary>
        /// Subscribing uses a lock-free loop. It reads the current delegate, builds a combined one,
        /// and publishes it only if the field still holds what was read. If another thread changed
        /// it in between, CompareExchange returns the newer value and the loop retries with it.
        /// </summary>
        public event EventHandler BcastUpdateVarRecieved
        {
            add
            {
                EventHandler eventBcastUpdateVarRecieved = this._bcastUpdateVarRecieved;
                EventHandler eventBcastUpdateVarRecieved2;
                do
                {
                    eventBcastUpdateVarRecieved2 = eventBcastUpdateVarRecieved;
                    // Delegates are immutable, so Combine returns a new invocation list. If the
                    // field is null, Combine returns just the new handler.
                    EventHandler value2 = (EventHandler)Delegate.Combine(eventBcastUpdateVarRecieved2, value);
                    eventBcastUpdateVarRecieved = System.Threading.Interlocked.CompareExchange<EventHandler>(ref this._bcastUpdateVarRecieved, value2, eventBcastUpdateVarRecieved2);
                }
                while (eventBcastUpdateVarRecieved != eventBcastUpdateVarRecieved2);
            }
            // Unsubscribing uses the same compare-and-swap loop with Delegate.Remove. Removing a
            // handler that is not in the list leaves it unchanged, so the first CompareExchange
            // succeeds and the loop ends.
            remove
            {
                EventHandler eventBcastUpdateVarRecieved = this._bcastUpdateVarRecieved;
                EventHandler eventBcastUpdateVarRecieved2;
                do
                {
                    eventBcastUpdateVarRecieved2 = eventBcastUpdateVarRecieved;
                    EventHandler value2 = (EventHandler)Delegate.Remove(eventBcastUpdateVarRecieved2, value);
                    eventBcastUpdateVarRecieved = System.Threading.Interlocked.CompareExchange<EventHandler>(ref this._bcastUpdateVarRecieved, value2, eventBcastUpdateVarRecieved2);
                }
                while (eventBcastUpdateVarRecieved != eventBcastUpdateVarRecieved2);
            }
        }
        /// <summary>
        /// Same lock-free add and remove pattern as BcastUpdateVarRecieved, over its own backing
        /// field. The two subscriber lists are independent.
        /// </summary>
        public event EventHandler BcastUpdateOIRecieved
        {
            add
            {
                EventHandler eventBcastUpdateOIRecieved = this._bcastUpdateOIRecieved;
                EventHandler eventBcastUpdateOIRecieved2;
                do
                {
                    eventBcastUpdateOIRecieved2 = eventBcastUpdateOIRecieved;
                    EventHandler value2 = (EventHandler)Delegate.Combine(eventBcastUpdateOIRecieved2, value);
                    eventBcastUpdateOIRecieved = System.Threading.Interlocked.CompareExchange<EventHandler>(ref this._bcastUpdateOIRecieved, value2, eventBcastUpdateOIRecieved2);
                }
                while (eventBcastUpdateOIRecieved != eventBcastUpdateOIRecieved2);
            }
            remove
            {
                EventHandler eventBcastUpdateOIRecieved = this._bcastUpdateOIRecieved;
                EventHandler eventBcastUpdateOIRecieved2;
                do
                {
                    eventBcastUpdateOIRecieved2 = eventBcastUpdateOIRecieved;
                    EventHandler value2 = (EventHandler)Delegate.Remove(eventBcastUpdateOIRecieved2, value);
                    eventBcastUpdateOIRecieved = System.Threading.Interlocked.CompareExchange<EventHandler>(ref this._bcastUpdateOIRecieved, value2, eventBcastUpdateOIRecieved2);
                }
                while (eventBcastUpdateOIRecieved != eventBcastUpdateOIRecieved2);
            }
        }
        /// <summary>
        /// The setter stores the value and then raises StaticPropertyChanged. WPF listens to a
        /// static event with this name and signature so that bindings to static properties refresh.
        /// The instance PropertyChanged cannot serve a static member.
        /// </summary>
        public static string TitleTWSMainWindow
        {
            get { return _titleTWSMainWindow; }
            set
            {
                _titleTWSMainWindow = value;
                OnStaticPropertyChanged(b.wn.싪싐());

            }
        }

        /// <summary>
        /// Static event, so its subscriber list is shared across all instances and lives as long as
        /// the type. Subscribers that never remove themselves stay reachable through it.
        /// </summary>
        public static event EventHandler<System.ComponentModel.PropertyChangedEventArgs> StaticPropertyChanged
        {
            add
            {
                EventHandler<System.ComponentModel.PropertyChangedEventArgs> eventHandler = _staticPropertyChanged;
                EventHandler<System.ComponentModel.PropertyChangedEventArgs> eventHandler2;
                do
                {
                    // Same compare-and-swap retry as the instance events, applied to the static
                    // field _staticPropertyChanged.
                    eventHandler2 = eventHandler;
                    System.EventHandler<System.ComponentModel.PropertyChangedEventArgs> value2 = (EventHandler<System.ComponentModel.PropertyChangedEventArgs>)Delegate.Combine(eventHandler2, value);
                    eventHandler = System.Threading.Interlocked.CompareExchange<EventHandler<System.ComponentModel.PropertyChangedEventArgs>>(ref _staticPropertyChanged, value2, eventHandler2);
                }
                while (eventHandler != eventHandler2);
            }
            remove
            {
                EventHandler<System.ComponentModel.PropertyChangedEventArgs> eventHandler = _staticPropertyChanged;
                EventHandler<System.ComponentModel.PropertyChangedEventArgs> eventHandler2;
                do
                {
                    eventHandler2 = eventHandler;
                    System.EventHandler<System.ComponentModel.PropertyChangedEventArgs> value2 = (EventHandler<System.ComponentModel.PropertyChangedEventArgs>)Delegate.Remove(eventHandler2, value);
                    eventHandler = System.Threading.Interlocked.CompareExchange<EventHandler<System.ComponentModel.PropertyChangedEventArgs>>(ref _staticPropertyChanged, value2, eventHandler2);
                }
                while (eventHandler != eventHandler2);
            }
        }

        /// <summary>
        /// Explicit accessors over _propertyChanged implement INotifyPropertyChanged for the
        /// instance. Concurrent subscriptions from several threads are merged without a lock by the
        /// CompareExchange loop.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged
        {
            add
            {
                PropertyChangedEventHandler propertyChangedEventHandler = this._propertyChanged;
                PropertyChangedEventHandler propertyChangedEventHandler2;
                do
                {
                    propertyChangedEventHandler2 = propertyChangedEventHandler;
                    PropertyChangedEventHandler value2 = (PropertyChangedEventHandler)Delegate.Combine(propertyChangedEventHandler2, value);
                    propertyChangedEventHandler = System.Threading.Interlocked.CompareExchange<PropertyChangedEventHandler>(ref this._propertyChanged, value2, propertyChangedEventHandler2);
                }
                while (propertyChangedEventHandler != propertyChangedEventHandler2);
            }
            remove
            {
                PropertyChangedEventHandler propertyChangedEventHandler = this._propertyChanged;
                PropertyChangedEventHandler propertyChangedEventHandler2;
                do
                {
                    propertyChangedEventHandler2 = propertyChangedEventHandler;
                    PropertyChangedEventHandler value2 = (PropertyChangedEventHandler)Delegate.Remove(propertyChangedEventHandler2, value);
                    propertyChangedEventHandler = System.Threading.Interlocked.CompareExchange<PropertyChangedEventHandler>(ref this._propertyChanged, value2, propertyChangedEventHandler2);
                }
                while (propertyChangedEventHandler != propertyChangedEventHandler2);
            }
        }

        /// <summary>
        /// Raises the static event with a null sender, because a static property has no instance.
        /// Listeners match on the property name carried in PropertyChangedEventArgs.
        /// </summary>
        private static void OnStaticPropertyChanged(string propertyName)
        {
            _staticPropertyChanged(null, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Setting the expander menu visibility string notifies static bindings through
        /// OnStaticPropertyChanged. Visibility is held as a string value, not a Visibility enum.
        /// </summary>
        public static string MenuVisibility_Expander
        {
            get { return _expanderMenuVisibility; }
            set
            {
                _expanderMenuVisibility = value;
                OnStaticPropertyChanged(b.wn.싪쌈());

            }
        }
        /// <summary>
        /// Same pattern as MenuVisibility_Expander: store the value, then raise
        /// StaticPropertyChanged with this property's name.
        /// </summary>
        public static string AdminDealerpswdRstVisibility
        {
            get { return _adminDealerpswdRstVisibility; }
            set
            {
                _adminDealerpswdRstVisibility = value;
                OnStaticPropertyChanged(b.wn.쌗슥());
            }
        }

        /// <summary>
        /// The command is created on the first get and cached in _loadCMW. Every later get returns
        /// the same RelayCommand, so bindings and any CanExecute subscriptions stay attached to one
        /// object.
        /// </summary>
        public RelayCommand LoadCMW
        {
            get { return _loadCMW ?? (_loadCMW = new RelayCommand(x => loadWndwLvl1Menu13(x))); }
        }

        /// <summary>
        /// Static and lazily cached, so all instances and bindings share one command. The method
        /// group LaunchSaudaBook is passed directly instead of through a lambda.
        /// </summary>
        public static RelayCommand Saudas
        {
            get { return _saudas ?? (_saudas = new RelayCommand(LaunchSaudaBook)); }
        }
        public RelayCommand NetposScripWiseMenu
        {
            get { return _netposScripWiseMenu ?? (_netposScripWiseMenu = new RelayCommand(x => LaunchNetPosScripWise(x))); }
        }
        public RelayCommand NetposClientWiseMenu
        {
            get { return _netposClientWiseMenu ?? (_netposClientWiseMenu = new RelayCommand(x => LaunchNetPosClientWise(x))); }
        }
        public RelayCommand TraderTickerMenu
        {
            get { return _traderTickerMenu ?? (_traderTickerMenu = new RelayCommand(x => LaunchTraderTicker(x))); }
        }
        public RelayCommand DigitalClockMenu
        {
            get { return _digitalClockMenu ?? (_digitalClockMenu = new RelayCommand(x => loadDigitalClock(x))); }
        }
        public RelayCommand TradeLimits
        {
            get
            {
                return _tradeLimits ?? (_tradeLimits = new RelayCommand(x => TradeLimitsMenu_Click(x)));
            }
        }
        public RelayCommand OpenLockScreenWindowClick
        {
            get
            {
                return _openLockScreenWindowClick ?? (_openLockScreenWindowClick = new RelayCommand(x => OpenLockScreenMenu_Click(x)));
            }
        }
        /// <summary>
        /// Generic RelayCommand typed to CancelEventArgs. The closing handler therefore receives
        /// the same argument object the window's closing event carries.
        /// </summary>
        public RelayCommand<CancelEventArgs> Window_Closing
        {
            get
            {
                return _window_Closing ?? (_window_Closing = new RelayCommand<CancelEventArgs>(Window_Closing_Event));
            }
        }
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new RelayCommand(CloseWindowsOnEscape_Click));
            }
        }

        /// <summary>
        /// DownMenu and UpMenu are cached the same way. Each forwards the command parameter x to
        /// its click handler.
        /// </summary>
        public RelayCommand DownMenu
        {
            get
            {
                return _downMenu ?? (_downMenu = new RelayCommand(x => DownMenu_Click(x)));
            }
        }
        public RelayCommand UpMenu
        {
            get
            {
                return _upMenu ?? (_upMenu = new RelayCommand(x => UpMenu_Click(x)));
            }
        }

        public RelayCommand BowTradeLimitMargin
        {
            get
            {
                return _bowTradeLimitMargin ?? (_bowTradeLimitMargin = new RelayCommand(x => BowTradeLimitMarginMenu_Click(x)));
            }
        }
        /// <summary>
        /// The two parent batch report commands pass method groups directly, so the handlers must
        /// accept the command parameter type RelayCommand supplies.
        /// </summary>
        public RelayCommand AllocationReportForParentBatch1
        {
            get { return _allocationReportForParentBatch1 ?? (_allocationReportForParentBatch1 = new RelayCommand(AllocationReport_ForParentBatch1_Click)); }
        }
        public RelayCommand ExecutionReportForParentBatch1
        {
            get { return _executionReportForParentBatch1 ?? (_executionReportForParentBatch1 = new RelayCommand(ExecutionReport_ForParentBatch1_Click)); }
        }

        /// <summary>
        /// Opens one of two windows depending on the terminal type and the user's role. An
        /// institution terminal also lets InstAdmin open the password reset window. A
        /// non-institution terminal accepts only the first role value. If the user is not logged
        /// in, or Role matches neither value, nothing opens.
        /// </summary>
        public void TradeLimits_Click(HotKey _hotKey)
        {
            if (GETInstance.IsInstTerminal && GETInstance.IsLoggedIN)
            {
                #region Trade Limits
                // Role is lowercased before comparing. If Role is null, the null-conditional
                // yields null, which equals neither string, so the branch is skipped.
                if (GETInstance.Role?.ToLower() == b.wn.싧쌆() || GETInstance.Role?.ToLower() == CommonFrontEnd.Model.Institution.UserType.InstAdmin.ToString().ToLower())
                {
                    // FirstOrDefault over the open windows keeps a single instance. If one is
                    // already open, it is brought forward instead of creating a duplicate.
                    CommonFrontEnd.View.Login.TraderPasswordReset Trader_Password_Reset = Application.Current.Windows.OfType<CommonFrontEnd.View.Login.TraderPasswordReset>().FirstOrDefault();

                    if (Trader_Password_Reset != null)
                    {
                        // Show alone does not restore a minimized window, so the state is reset to
                        // Normal first.
                        if (Trader_Password_Reset.WindowState == WindowState.Minimized)
                            Trader_Password_Reset.WindowState = WindowState.Normal;
                        // Owning the window by the main window keeps it in front of the main
                        // window and minimizes it together with the main window.
                        Trader_Password_Reset.Owner = Application.Current.MainWindow;
                        Trader_Password_Reset.Focus();
                        Trader_Password_Reset.Show();
                    }
                    else
                    {
                        Trader_Password_Reset = new CommonFrontEnd.View.Login.TraderPasswordReset();
                        Trader_Password_Reset.Owner = Application.Current.MainWindow;
                        Trader_Password_Reset.Activate();
                        Trader_Password_Reset.Show();
                    }
                    // Runs for both the reused and the new window, so the registration happens on
                    // every open request.
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(Trader_Password_Reset);
                }
                else if (GETInstance.Role?.ToLower() == b.wn.싧쌕())
                {
                    // Used for the second role value. The trade limits window gets its position
                    // from CommonFunctions.GetWindowsLocation in both paths.
                    CommonFrontEnd.View.Trade.TradeLimits TradeLimtiWin = Application.Current.Windows.OfType<CommonFrontEnd.View.Trade.TradeLimits>().FirstOrDefault();
                    if (TradeLimtiWin != null)
                    {
                        if (TradeLimtiWin.WindowState == WindowState.Minimized)
                            TradeLimtiWin.WindowState = WindowState.Normal;
                        // In the reuse path the location is applied before the owner is set. In
                        // the create path it is applied after Activate, just before Show.
                        CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(TradeLimtiWin);
                        TradeLimtiWin.Owner = Application.Current.MainWindow;
                        TradeLimtiWin.Focus();
                        TradeLimtiWin.Show();
                    }
                    else
                    {
                        TradeLimtiWin = new CommonFrontEnd.View.Trade.TradeLimits();
                        TradeLimtiWin.Owner = Application.Current.MainWindow;
                        TradeLimtiWin.Activate();
                        CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(TradeLimtiWin);
                        TradeLimtiWin.Show();
                    }
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(TradeLimtiWin);
                }
                #endregion
            }
            else if (!GETInstance.IsInstTerminal && GETInstance.IsLoggedIN)
            {
                // Outside an institution terminal only this role value opens the password reset
                // window. InstAdmin is not checked here.
                if (GETInstance.Role?.ToLower() == b.wn.싧쌆())
                {
                    CommonFrontEnd.View.Login.TraderPasswordReset Trader_Password_Reset = Application.Current.Windows.OfType<CommonFrontEnd.View.Login.TraderPasswordReset>().FirstOrDefault();

                    if (Trader_Password_Reset != null)
                    {
                        if (Trader_Password_Reset.WindowState == WindowState.Minimized)
                            Trader_Password_Reset.WindowState = WindowState.Normal;
                        Trader_Password_Reset.Owner = Application.Current.MainWindow;
                        Trader_Password_Reset.Focus();
                        Trader_Password_Reset.Show();
                    }
                    else
                    {
                        Trader_Password_Reset = new CommonFrontEnd.View.Login.TraderPasswordReset();
                        Trader_Password_Reset.Owner = Application.Current.MainWindow;
                        Trader_Password_Reset.Activate();
                        Trader_Password_Reset.Show();
                    }
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(Trader_Password_Reset);
                }
                else if (GETInstance.Role?.ToLower() == b.wn.싧쌕())
                {
                    CommonFrontEnd.View.Trade.TradeLimits TradeLimtiWin = Application.Current.Windows.OfType<CommonFrontEnd.View.Trade.TradeLimits>().FirstOrDefault();
                    if (TradeLimtiWin != null)
                    {
                        if (TradeLimtiWin.WindowState == WindowState.Minimized)
                            TradeLimtiWin.WindowState = WindowState.Normal;
                        CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(TradeLimtiWin);
                        TradeLimtiWin.Owner = Application.Current.MainWindow;
                        TradeLimtiWin.Focus();
                        TradeLimtiWin.Show();
                    }
                    else
                    {
                        TradeLimtiWin = new CommonFrontEnd.View.Trade.TradeLimits();
                        TradeLimtiWin.Owner = Application.Current.MainWindow;
                        TradeLimtiWin.Activate();
                        CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(TradeLimtiWin);
                        TradeLimtiWin.Show();
                    }
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(TradeLimtiWin);
                }
            }
        }
        /// <summary>
        /// Opens the BOW trade limit window only for the second role value. Any exception from
        /// creating or showing it is passed to ExceptionUtility.LogError with -1 and is not
        /// rethrown.
        /// </summary>
        public void BowTradeLimitMargin_Click()
        {
            try
            {
                if (GETInstance.Role?.ToLower() == b.wn.싧쌕())
                {

                    CommonFrontEnd.View.Trade.BowTradeLimit BowTradeLimtiWin = Application.Current.Windows.OfType<CommonFrontEnd.View.Trade.BowTradeLimit>().FirstOrDefault();
                    // The reuse path does not restore a minimized window or reset its owner. It
                    // only repositions, shows and focuses the window.
                    if (BowTradeLimtiWin != null)
                    {
                        CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(BowTradeLimtiWin);
                        BowTradeLimtiWin.Show();
                        BowTradeLimtiWin.Focus();
                    }
                    else
                    {
                        BowTradeLimtiWin = new CommonFrontEnd.View.Trade.BowTradeLimit();
                        BowTradeLimtiWin.Owner = Application.Current.MainWindow;
                        BowTradeLimtiWin.Activate();
                        CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(BowTradeLimtiWin);
                        BowTradeLimtiWin.Show();
                    }
                    // The old registration is removed by window Name before the window is added
                    // again, so the dictionary ends up with one entry for it.
                    CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(BowTradeLimtiWin?.Name);
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(BowTradeLimtiWin);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }
        /// <summary>
        /// Shows a maximized background window first, then the lock screen on top of it as a modal
        /// dialog. ShowDialog blocks this method until the lock screen closes. Nothing happens when
        /// no user is logged in.
        /// </summary>
        internal void OpenLockScreenWindow_Click()
        {
            if (GETInstance.IsLoggedIN)
            {
                // Both windows are looked up independently. Whether a background window is reused
                // or newly created depends only on whether a lock screen window already exists.
                CommonFrontEnd.View.DigitalClock.CustomLockScreen context = Application.Current.Windows.OfType<CommonFrontEnd.View.DigitalClock.CustomLockScreen>().FirstOrDefault();
                CommonFrontEnd.View.DigitalClock.WhiteBackGroundWindow whiteBackGroundWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.DigitalClock.WhiteBackGroundWindow>().FirstOrDefault();
                if (context != null)
                {
                    whiteBackGroundWindow?.Activate();
                    whiteBackGroundWindow.WindowState = WindowState.Maximized;
                    whiteBackGroundWindow?.Show();
                }
                else
                {
                    whiteBackGroundWindow = new CommonFrontEnd.View.DigitalClock.WhiteBackGroundWindow();
                    whiteBackGroundWindow?.Activate();
                    whiteBackGroundWindow.WindowState = WindowState.Maximized;
                    whiteBackGroundWindow?.Show();
                }
                // The same existence check is made again, this time to decide between reusing the
                // lock screen and creating one.
                if (context != null)
                {
                    if (context.WindowState == WindowState.Minimized)
                        context.WindowState = WindowState.Normal;
                    context.Focus();
                    // Focus is moved to the embedded webBrowser control before the dialog opens,
                    // so keyboard input goes to the browser content.
                    context.webBrowser.Focus();
                    context.ShowDialog();
                }
                else
                {
                    context = new CommonFrontEnd.View.DigitalClock.CustomLockScreen();
                    // Only the newly created lock screen gets the main window as owner. The reused
                    // one keeps whatever owner it had.
                    context.Owner = Application.Current.MainWindow;
                    context.Activate();
                    context.webBrowser.Focus();
                    context.ShowDialog();
                }
            }
        }


        /// <summary>
        /// Copies a broadcast index record into a new model object and stores it in
        /// IndexCloseMemory under its index code, replacing any earlier record. IndicatorPrevClose
        /// selects where the previous close comes from: with 0 it is taken from the broadcast, with
        /// any other value it is read from the INI data through FindClosePriceFromINI.
        /// </summary>
        private static CommonFrontEnd.Model.IdicesDetailsMain SetIndicesMemoryArray(BroadcastReceiver.IdicesDetailsMain _idiceBcastDetails)
        {
            CommonFrontEnd.Model.IdicesDetailsMain cmIdxDt = new CommonFrontEnd.Model.IdicesDetailsMain();
            cmIdxDt.IndexCode = _idiceBcastDetails.IndexCode;
            cmIdxDt.IndexHigh = _idiceBcastDetails.IndexHigh;
            cmIdxDt.IndexLow = _idiceBcastDetails.IndexLow;
            cmIdxDt.IndexOpen = _idiceBcastDetails.IndexOpen;
            cmIdxDt.IndexValue = _idiceBcastDetails.IndexValue;
            cmIdxDt.IndexId = _idiceBcastDetails.IndexId;
            cmIdxDt.Session = _idiceBcastDetails.Session;
            cmIdxDt.Hour = _idiceBcastDetails.Hour;
            cmIdxDt.Minute = _idiceBcastDetails.Minute;
            cmIdxDt.Second = _idiceBcastDetails.Second;
            cmIdxDt.Millisecond = _idiceBcastDetails.Millisecond;

            // IndicativeClose holds the broadcast previous close only when the indicator is 1. For
            // every other indicator it is 0.
            if (_idiceBcastDetails.IndicatorPrevClose == 1)
            {
                cmIdxDt.IndicativeClose = _idiceBcastDetails.PreviousIndexClose;
            }
            else
                cmIdxDt.IndicativeClose = 0;

            // With indicator 0 the broadcast close is trusted as-is.
            if (_idiceBcastDetails.IndicatorPrevClose == 0)
            {
                //IndicativeIndices.ini file not found avoid alert 
                if (!GETInstance.isIndicativeIndicesFileAvlFlag)
                {
                    // This block runs only when the indicative indices file is not available. The
                    // broadcast close is then recorded as a string in iniClosePriceDict, but only
                    // if the code has no entry yet, so the first value seen for a code is kept.
                    int indexCode = _idiceBcastDetails.IndexCode;
                    if (!SharedMemories.MasterSharedMemory.iniClosePriceDict.ContainsKey(indexCode))
                    {
                        SharedMemories.MasterSharedMemory.iniClosePriceDict.Add(indexCode, _idiceBcastDetails.PreviousIndexClose.ToString());
                    }
                }
                cmIdxDt.PreviousIndexClose = _idiceBcastDetails.PreviousIndexClose;
            }
            else
            {
                // The INI price is a double in index units, while the model holds an integer
                // scaled by 100. For example, 18234.56 becomes 1823456.
                double iniClosePrice = FindClosePriceFromINI(cmIdxDt.IndexCode);
                // Convert.ToInt32 rounds to the nearest integer, ties to even. A product such as
                // 1823455.9999999998 from floating-point multiplication therefore still yields
                // 1823456, where a cast would truncate it to 1823455.
                cmIdxDt.PreviousIndexClose = Convert.ToInt32(iniClosePrice * 100);
            }
            cmIdxDt.IndicatorPrevClose = _idiceBcastDetails.IndicatorPrevClose;
            // Insert or overwrite, so IndexCloseMemory always holds the latest record per index
            // code. Repeated broadcasts for one code replace the object instead of adding entries.
            if (!IndexCloseMemory.iniIdxClosePriceDict.Keys.Contains(cmIdxDt.IndexCode))
            {
                IndexCloseMemory.iniIdxClosePriceDict.Add(cmIdxDt.IndexCode, cmIdxDt);
            }
            else
            {
                IndexCloseMemory.iniIdxClosePriceDict[cmIdxDt.IndexCode] = cmIdxDt;
            }
            return cmIdxDt;
        }


        /// <summary>
        /// Opens or brings forward the single corporate action window for a logged-in user. The hot
        /// key argument is not read in this body.
        /// </summary>
        public void CorporateAction_Click(HotKey _hotKey)
        {
            if (GETInstance.IsLoggedIN)
            {
                CommonFrontEnd.View.CorporateAction.CorporateAction CA_Win = Application.Current.Windows.OfType<CommonFrontEnd.View.CorporateAction.CorporateAction>().FirstOrDefault();

                if (CA_Win != null)
                {
                    if (CA_Win.WindowState == WindowState.Minimized)
                        CA_Win.WindowState = WindowState.Normal;
                    CA_Win.Owner = Application.Current.MainWindow;
                    CA_Win.Focus();
                    CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(CA_Win);
                    CA_Win.Show();
                    // Column profiling is reapplied only when a reused window is shown while the
                    // flag is set, and the flag is then cleared so the work runs once. The create
                    // path leaves the flag as it is.
                    if (reapplyCorporateActionColumnProfiling)
                    {
                        CommonFrontEnd.ViewModel.CorporateAction.CorporateActionVM.GetInstance.SetColumnProfiling();
                        reapplyCorporateActionColumnProfiling = false;
                    }
                }
                else
                {
                    CA_Win = new CommonFrontEnd.View.CorporateAction.CorporateAction();
                    CA_Win.Owner = Application.Current.MainWindow;
                    CA_Win.Activate();
                    CommonFrontEnd.Common.CommonFunctions.GetWindowsLocation(CA_Win);
                    CA_Win.Show();
                }
                CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(CA_Win);
            }
        }

        /// <summary>
        /// Decides what the market reports key opens, by priority. First an active order entry
        /// window, then a visible order entry window, then a visible market watch with a selection;
        /// in those cases it opens info for the selected code and returns. Only if none applies,
        /// and the user is logged in, does it show the market reports window.
        /// </summary>
        public void OpenMarketReports(HotKey _hotKey)
        {
            CommonFrontEnd.View.Touchline.MarketWatch MW = Application.Current.Windows.OfType<CommonFrontEnd.View.Touchline.MarketWatch>().FirstOrDefault();
            CommonFrontEnd.View.Order.NormalOrderEntry NormalOrder = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.NormalOrderEntry>().FirstOrDefault();
            CommonFrontEnd.View.MainWindow mw = Application.Current.Windows.OfType<CommonFrontEnd.View.MainWindow>().FirstOrDefault();

            // An active order entry window is checked before a merely visible one, but both
            // branches do the same work. The distinction only affects which condition matches
            // first.
            if (NormalOrder != null && NormalOrder.IsActive)
            {
                // The segment shown in the order entry picks which combo box holds the code. For
                // the first two segment values it is cb_price_style; for the other three it is
                // cb_scripcode.
                string strkey = Convert.ToString(NormalOrder.cb_segment.SelectedItem);
                // If the segment matches none of the listed values, neither inner branch returns.
                // Control falls through to the market reports step at the end.
                if (strkey == b.wn.슶쌞() || strkey == b.wn.쌛싎())
                {
                    if (NormalOrder.cb_price_style.SelectedItem != null || Convert.ToInt32(NormalOrder.cb_price_style.SelectedItem) != 0)
                        CommonFunctions.openInfo(Convert.ToInt64(NormalOrder.cb_price_style.SelectedItem));
                    return;
                }
                else if (strkey == b.wn.쌢쌣() || strkey == b.wn.쌢싔() || strkey == b.wn.싴슻())
                {
                    if (NormalOrder.cb_scripcode.SelectedItem != null || Convert.ToInt32(NormalOrder.cb_scripcode.SelectedItem) != 0)
                        CommonFunctions.openInfo(Convert.ToInt64(NormalOrder.cb_scripcode.SelectedItem));
                    return;
                }
            }

            else if (NormalOrder != null && NormalOrder.IsVisible)
            {
                string strkey = Convert.ToString(NormalOrder.cb_segment.SelectedItem);
                if (strkey == b.wn.슶쌞() || strkey == b.wn.쌛싎())
                {
                    if (NormalOrder.cb_price_style.SelectedItem != null || Convert.ToInt32(NormalOrder.cb_price_style.SelectedItem) != 0)
                        CommonFunctions.openInfo(Convert.ToInt64(NormalOrder.cb_price_style.SelectedItem));
                    return;
                }
                else if (strkey == b.wn.쌢쌣() || strkey == b.wn.쌢싔() || strkey == b.wn.싴슻())
                {
                    if (NormalOrder.cb_scripcode.SelectedItem != null || Convert.ToInt32(NormalOrder.cb_scripcode.SelectedItem) != 0)
                        CommonFunctions.openInfo(Convert.ToInt64(NormalOrder.cb_scripcode.SelectedItem));
                    return;
                }
            }
            else if (MW != null && MW.IsVisible)
            {
                // Both a selected watchlist and a selected row in MarketWatchVM are required. The
                // row's Scriptcode0 is converted to Int64 and passed to openInfo.
                if (MW.cb_watchlist.SelectedItem != null && CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.SelectedItem != null)
                {
                    CommonFunctions.openInfo(Convert.ToInt64(CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.SelectedItem.Scriptcode0));
                    return;
                }
            }
            // Reached when no order entry or market watch condition returned early. The user must
            // still be logged in for the reports window to open.
            if (GETInstance.IsLoggedIN)
            {
                // Reuses an open market reports window or creates one.
                CommonFrontEnd.View.MarketReports MR_Win = Application.Current.Windows.OfType<CommonFrontEnd.View.MarketReports>().FirstOrDefault() ?? new CommonFrontEnd.View.MarketReports();
                // If the window's IsLoaded differs from marketReportsLoaded, a fresh window is
                // created. For example, with marketReportsLoaded false and an already loaded
                // window found, the found window is set aside and a new one is shown.
                if ((MR_Win.IsLoaded) != marketReportsLoaded)
                    MR_Win = new CommonFrontEnd.View.MarketReports();
                MR_Win.Activate();
                MR_Win.Owner = Application.Current.MainWindow;
                MR_Win.Show();
                // Activate is called again after Show, once the window is visible, to bring it to
                // the front.
                MR_Win.Activate();
            }
        }
    }
}
