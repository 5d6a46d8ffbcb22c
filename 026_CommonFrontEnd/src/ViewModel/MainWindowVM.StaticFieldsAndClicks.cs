/*
 * Holds the static state that the MainWindowVM partial class shares across the application,
 * together with the menu and hotkey handlers that open or reuse trading windows and the sequence
 * that completes a BOW-only login. Settings paths and their IniParser objects are built once, at
 * type initialization, from the working directory. Later steps read and save through those
 * parsers. Window handlers look for an open instance in Application.Current.Windows, reuse it or
 * create one, and register it in windowCollectionDict, which the Escape handler reads to hide one
 * window at a time. A background thread drains the message bag into the message window, and the
 * login sequence runs its grid and auction setup through the captured synchronization context.
 */
using ExceptionUtility = CommonFrontEnd.Common.ExceptionUtility;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Auction;
using CommonFrontEnd.View.Login;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.View.TradeTicker;
using Microsoft.Win32;
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Threading;
using System.Timers;
using System.Windows;
using System.Windows.Markup;
using System.Windows.Threading;
using Window = System.Windows.Window;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionManager = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        public static int BLANKVALUE = -1;
        public static string SessionSubnetText_str = "Login Subnet";
        public static string AppendSessionId_str = "AppendSessionId";
        public static bool CloseFastOE = false;
        public static bool ScripInfoFlag = false;
        public static bool IscallfromParentSplitinfo = true;
        public static bool GenerateInstCloseReqflag = false;
        public static bool IsCallFromAllocationReport = false;
        public static int counter = 0;
        private  static bool _reportRevampDialogFlag = false;
        private static ViewsSwitched viewsSwitchobject = new ViewsSwitched();
        /// <summary>
        /// Captured once, when the type is first initialized, from the thread that triggers that
        /// initialization. ProcessOnlyBOWActivity later calls Send on it so that its grid, auction
        /// and graph steps run synchronously on that context.
        /// </summary>
        internal static SynchronizationContext synchronizationContext = SynchronizationContext.Current;
        private  static bool _menuFlag = false;
        public static bool FuntionKeyFlag = false;
        public static bool isRequestFromBasket = false;
        public static bool isRequestFromBatch = false;
        private  static bool _isMenuExpanded = true;
        private static int _menuVisibleAreaHeight = -1, _headerVisibleAreaHeight = -1, _appMinHeight = -1;
        private static StreamWriter wr = null;
        private static StreamWriter wr1 = null;
        private static StreamWriter wr2 = null;
        private static StreamWriter wr3 = null;
        public static string globalpath = string.Empty;
        private static StreamWriter Compositewr = null;
        public static int DummyVal = 0;
        public static long Currentfilesize = 0;
        public static int instsequencenumber = 0;
        public static bool instsequenceflag = true;
        public static SensexGraphView sensexGraphView = null;
        public static BinaryWriter bWriterinst = null;
        public static string AppName = string.Empty;
        public static string TALRELIAName = string.Empty;
        public static string ExeProcessName = string.Empty;
        public static string NewLauncherName = string.Empty;
        public static Process HelpFileCHMProcess = null;
        public static Dictionary<int, Model.Auction.AuctionScripMasterModel> AuctionMaster = new Dictionary<int, Model.Auction.AuctionScripMasterModel>();
        public static Dictionary<string, Model.Auction.AuctionOrderModel> AuctionOrderMemory = new Dictionary<string, Model.Auction.AuctionOrderModel>();
        public static Dictionary<string, Model.Auction.Auction_Trade_Model> AuctionTradeMemory = new Dictionary<string, Model.Auction.Auction_Trade_Model>();
        public static Dictionary<string, OrderModel> OddLotBuyOrderMemory = new Dictionary<string, OrderModel>(), OddLotSellOrderMemory = new Dictionary<string, OrderModel>();
        public static List<TradeUMS> AddOddLotUMSInMemory = new List<TradeUMS>();
        private  static bool _reportRevampFlag = false;
        public static Dictionary<int, string> BlockDealScrip = new Dictionary<int, string>();
        public static string WindowNames = string.Empty, WindowNamesforODDLot = string.Empty;
        /// <summary>
        /// Window registry filled by CommonFunctions.AddInWindowsDict in the click handlers below
        /// and read by CloseWindowsOnEscape_Click, which loops over a copy of its values so that
        /// entries can be removed during the loop.
        /// </summary>
        public static Dictionary<string, Window> windowCollectionDict = new Dictionary<string, Window>();
        private  static bool _shortCodeFlag = true;
        private  static bool _shortCodeVisible = true;
        private  static bool _shortCodeEnabled = true;
        public static Dictionary<int, int> SliceSequenceMemory = new Dictionary<int, int>();
        public static Dictionary<int, int> SliceOrderMemory = new Dictionary<int, int>();
        public static Dictionary<int, int> SplitOrderMessageTagMemory = new Dictionary<int, int>();
        public static Dictionary<int, string> SplitOrderIdMemory = new Dictionary<int, string>();
        public static Dictionary<int, string> SplitTradeDictionary = new Dictionary<int, string>();
        public static Dictionary<int, string> SplitOrderDictionary = new Dictionary<int, string>();
        public static StreamWriter Parentwriter = null;
        public static StreamWriter Splitwriter = null;
        public static Dictionary<int, string> SlicedOrderIDMemory = new Dictionary<int, string>();
        /// <summary>
        /// Resolved against Environment.CurrentDirectory at type initialization, as are the
        /// settings paths further down, so a later change of working directory does not move any of
        /// them.
        /// </summary>
        public static DirectoryInfo _saveSensexGraphPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, "ADMControlsAccessRights\\SensexGraphView")));
        private  static ObservableCollection<Model.Order.InstitutionalPOEModel> _institutionalPOEList = new ObservableCollection<Model.Order.InstitutionalPOEModel>();
        public static MainWindow mwindow = null;
        private  static string _popupClosed = string.Empty;
        private  static string _updatePanelVisibility = string.Empty;
        private  static string _menuVisibility_Expander = "False";

        private  static string _isWindowOpen_Instruction = string.Empty;
        private  static string _isWindowOpen_InstructionForAdmin = string.Empty;
        private  static string _isCreateBlockDeal = string.Empty;
        private  static string _isApprovalBlockDeal = Common.ConstantMessages.Visible;
        private  static string _instructionVisible = Model.Manager.UserAccessManager.GETInstance.ShowForTrader;
        private  static string _adminmenuVisibility_Expander = "False";
        private  static bool _isBOHold = true;
        private  static bool _isMIHold = true;
        private  static bool _isSTHold = true;
        private  static bool _isSQOHold = true;
        private  static bool _isORZHold = true;
        private  static bool _isOHHold = true;
        private  static bool _isOEHold = true;
        private  static bool _isOBHold = true;
        private  static bool _isOSHold = true;
        private  static bool _isSFHold = true;
        private  static bool _isMUHold = true;
        private  static bool _isTWDHold = true;
        private  static bool _isBestFiveMarketPictureHold = true;
        /// <summary>
        /// These allowed settings are strings holding "False" rather than bools, like the
        /// string-typed menu flags such as _menuVisibility_Expander that UpMenu_Click and
        /// DownMenu_Click set.
        /// </summary>
        private  static string _isAlertAllowed = "False";
        private  static string _isTickerAllowed = "False";
        private  static string _isNewsAllowed = "False";
        private  static bool _isAlertHold = true;
        private  static bool _isTickerHold = true;

        public static bool _isEquity = false;

        /// <summary>
        /// Starting with an empty delegate means the static event always has at least one handler,
        /// so raising it needs no null check.
        /// </summary>
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        private static EventHandler<PropertyChangedEventArgs> _PropertyChanged = delegate { };
        public static DirectoryInfo AlertsINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.ALERTFILE_INI)));
        public static DirectoryInfo DirectoryCHMFile = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.HELPFILENAME_CHM)));
        public static DirectoryInfo TwsINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.SETTINGSFILE_INI)));
        public static DirectoryInfo OrderSettingsINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.ORDERSETTINGS_INI)));
        public static DirectoryInfo INSTINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.INSTSETTINGS_INI)));
        public static DirectoryInfo AllIndicesINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.ALLINDICES_INI)));
        public static DirectoryInfo BoltINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.BOLT_INI)));
        public static DirectoryInfo BowINIPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.BOW_INI)));
        public static DirectoryInfo CPRPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.CPR_INI)));
        public static DirectoryInfo CPRUserPath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.CPRCUSTOMIZATION_INI)));
        public static DirectoryInfo CustomizeColumnFilePath = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(Environment.CurrentDirectory, Global.Global.CUSTOMIZECOLUMNFILE_INI)));
        /// <summary>
        /// Each parser is built from its path string at type initialization. ProcessOnlyBOWActivity
        /// updates parser, the one for TwsINIPath, and writes it back to that same path with
        /// SaveSettings.
        /// </summary>
        public static IniParser parser = new IniParser(TwsINIPath.ToString());
        public static IniParser parserBOW = new IniParser(BowINIPath.ToString());
        public static IniParser parserOS = new IniParser(OrderSettingsINIPath.ToString());
        public static IniParser parserINST = new IniParser(INSTINIPath.ToString());
        public static IniParser parserAllIndices = new IniParser(AllIndicesINIPath.ToString());
        public static IniParser ParserBoltIni = new IniParser(BoltINIPath.ToString());
        public static IniParser ParserDefaultCPR = new IniParser(CPRPath.ToString());
        public static IniParser ParserUserCPR = new IniParser(CPRUserPath.ToString());
        public static IniParser parserCustColFile = new IniParser(CustomizeColumnFilePath.ToString());
        public static Process process = new Process();
        
        private  static string _loginIndex = "True";
        private  static string _maxIndex = "False";
        public static bool IsOTPVerified = false;

        /// <summary>
        /// Time-based slicing state: timeBasedSlicingQueueLock is the lock object declared beside
        /// the queue. The AutoResetEvent starts unsignaled and releases a single waiter per Set.
        /// The mutexes are created without an initial owner.
        /// </summary>
        public static System.Timers.Timer timeBasedSliceTimer = null;
        public static Queue<OrderModel> timeBasedSlicingQueue = new Queue<OrderModel>();
        public static object timeBasedSlicingQueueLock = new object();
        public static AutoResetEvent TimeBasedSlicingAutoResetEvent = new AutoResetEvent(false);
        public static Mutex TimeBasedOrderSlicingPendingToSubmitMutex = new Mutex();
        public static int dummyInstructionIdCount = 10000;
        public static int dummySplitInstructionIdCount = 100000;
        public static Mutex TimeBasedOrderSlicingDetailMutex = new Mutex();
        public static Mutex SplitInstMutex = new Mutex();
        public static string g_PrevEqtyLoginDate_ca = string.Empty;

        /// <summary>
        /// Opens or brings forward the scrip-wise net position window only once the user is logged
        /// in and MemoryManager._taskCompletionFlag is set; otherwise the hotkey does nothing. The
        /// role is compared in lower case, so "ADMIN" and "admin" both take the first branch, and a
        /// null role falls to the else branch. The HotKey argument is not read.
        /// </summary>
        public void NetPositionScripWiseClick(HotKey _HotKey)
        {
           
            string role = SessionManager.GETInstance.Role?.ToLower();
            if (role == Common.ConstantMessages.Admin.ToLower() || role == Common.ConstantMessages.Trader.ToLower())
            {
                if (SessionManager.GETInstance.IsLoggedIN)
                {
                    if (MemoryManager._taskCompletionFlag)
                    {
                        // An existing instance is reused instead of creating a second one; the
                        // first match in Application.Current.Windows is taken.
                        var netPositionScripWise = Application.Current.Windows.OfType<NetPositionScripWise>().FirstOrDefault();
                        if (netPositionScripWise != null)
                        {
                            netPositionScripWise.Owner = Application.Current.MainWindow;
                            netPositionScripWise.Focus();
                            netPositionScripWise.Show();
                            // Show does not restore a minimized window, so its state is reset to
                            // Normal to make it visible again.
                            if (netPositionScripWise.WindowState == WindowState.Minimized)
                            {
                                netPositionScripWise.WindowState = WindowState.Normal;
                            }
                        }
                        else
                        {
                            netPositionScripWise = new NetPositionScripWise();
                            netPositionScripWise.Activate();
                            netPositionScripWise.Owner = Application.Current.MainWindow;
                            CommonFunctions.GetWindowsLocation(netPositionScripWise);
                            netPositionScripWise.Focus();
                            netPositionScripWise.Show();
                            // Load_NetPositionScripWise is set only when a new window is created,
                            // not when an existing one is reused.
                            UtilityTradeDetails.GetInstance.Load_NetPositionScripWise = true;
                        }

                        // Registration happens on both paths, so the Escape handler can find and
                        // hide this window whichever way it was obtained.
                        CommonFunctions.AddInWindowsDict(netPositionScripWise);
                        // Only the Admin and Trader branch pre-creates the details window. It is
                        // shown and immediately hidden, so an instance exists in
                        // Application.Current.Windows without being visible.
                        var netPositionScripWiseDetails = Application.Current.Windows.OfType<NetPositionScripWiseDetails>().FirstOrDefault();
                        if (netPositionScripWiseDetails == null)
                        {
                            netPositionScripWiseDetails = new NetPositionScripWiseDetails();
                            netPositionScripWiseDetails.Activate();
                            netPositionScripWiseDetails.Focus();
                            CommonFunctions.GetWindowsLocation(netPositionScripWiseDetails);
                            netPositionScripWiseDetails.Show();
                            netPositionScripWiseDetails.Hide();
                        }
                    }
                }
            }
            else
            {
                // Other roles get the same reuse-or-create steps for the net position window, but
                // without the hidden details window and without the Focus call before Show on the
                // new-window path.
                if (SessionManager.GETInstance.IsLoggedIN)
                {
                    if (MemoryManager._taskCompletionFlag)
                    {
                        var netPositionScripWise = Application.Current.Windows.OfType<NetPositionScripWise>().FirstOrDefault();
                        if (netPositionScripWise != null)
                        {
                            netPositionScripWise.Owner = Application.Current.MainWindow;
                            netPositionScripWise.Focus();
                            netPositionScripWise.Show();
                            if (netPositionScripWise.WindowState == WindowState.Minimized)
                            {
                                netPositionScripWise.WindowState = WindowState.Normal;
                            }
                        }
                        else
                        {
                            netPositionScripWise = new NetPositionScripWise();
                            netPositionScripWise.Activate();
                            netPositionScripWise.Owner = Application.Current.MainWindow;
                            CommonFunctions.GetWindowsLocation(netPositionScripWise);
                            netPositionScripWise.Show();
                            UtilityTradeDetails.GetInstance.Load_NetPositionScripWise = true;
                        }
                        CommonFunctions.AddInWindowsDict(netPositionScripWise);
                    }
                }

            }
        }
        /// <summary>
        /// Uses the same login and task-completion checks as the scrip-wise handler. Here both role
        /// branches run the same steps, so the role only decides which copy of them runs.
        /// </summary>
        public void NetPositionClientWiseClick(HotKey _HitKey)
        {

            string role = SessionManager.GETInstance.Role?.ToLower();
            if (role == Common.ConstantMessages.Admin.ToLower() || role == Common.ConstantMessages.Trader.ToLower())
            {
                if (SessionManager.GETInstance.IsLoggedIN)
                {
                    if (MemoryManager._taskCompletionFlag)
                    {
                        var netPositionClientWise = Application.Current.Windows.OfType<NetPositionClientWise>().FirstOrDefault();
                        if (netPositionClientWise != null)
                        {
                            netPositionClientWise.Owner = Application.Current.MainWindow;
                            netPositionClientWise.Focus();
                            netPositionClientWise.Show();
                            if (netPositionClientWise.WindowState == WindowState.Minimized)
                            {
                                netPositionClientWise.WindowState = WindowState.Normal;
                            }
                        }
                        else
                        {
                            netPositionClientWise = new NetPositionClientWise();
                            netPositionClientWise.Activate();
                            netPositionClientWise.Owner = Application.Current.MainWindow;
                            CommonFunctions.GetWindowsLocation(netPositionClientWise);
                            netPositionClientWise.Show();
                            UtilityTradeDetails.GetInstance.Load_NetPositionClientWise = true;
                        }
                        CommonFunctions.AddInWindowsDict(netPositionClientWise);
                    }
                }
            }
            else
            {
                if (SessionManager.GETInstance.IsLoggedIN)
                {
                    if (MemoryManager._taskCompletionFlag)
                    {
                        var netPositionClientWise = Application.Current.Windows.OfType<NetPositionClientWise>().FirstOrDefault();
                        if (netPositionClientWise != null)
                        {
                            netPositionClientWise.Owner = Application.Current.MainWindow;
                            netPositionClientWise.Focus();
                            netPositionClientWise.Show();
                            if (netPositionClientWise.WindowState == WindowState.Minimized)
                            {
                                netPositionClientWise.WindowState = WindowState.Normal;
                            }
                        }
                        else
                        {
                            netPositionClientWise = new NetPositionClientWise();
                            netPositionClientWise.Activate();
                            netPositionClientWise.Owner = Application.Current.MainWindow;
                            CommonFunctions.GetWindowsLocation(netPositionClientWise);
                            netPositionClientWise.Show();
                            UtilityTradeDetails.GetInstance.Load_NetPositionClientWise = true;
                        }
                        CommonFunctions.AddInWindowsDict(netPositionClientWise);
                    }
                }
            }
        }
        
        /// <summary>
        /// Acts only when a TradeTicker window is already open, in which case LoadTradeTicker is
        /// called with CenterScreen. With no open ticker the click does nothing.
        /// </summary>
        public void TraderTickerMenuClick(HotKey _HitKey)
        {
            View.TradeTicker.TradeTicker tt = System.Windows.Application.Current.Windows.OfType<View.TradeTicker.TradeTicker>().FirstOrDefault();
            if (tt != null)
            {
                WindowStartupLocation Location = WindowStartupLocation.CenterScreen;
                LoadTradeTicker(Location);
            }
        }

        /// <summary>
        /// The clock is loaded unconditionally with CenterScreen; ProcessOnlyBOWActivity loads it
        /// with Manual placement instead.
        /// </summary>
        public void DigitalClockMenuMenuClick(HotKey _HitKey)
        {
            WindowStartupLocation Location = WindowStartupLocation.CenterScreen;
            LoadDigitalClock(Location);
        }

        /// <summary>
        /// Runs forever on the thread started by ProcessMessageWindowQueue. It polls
        /// MemoryManager.CMWMessageBag every 10 ms and shows each dequeued message through the
        /// singleton's MessageWindowShow.
        /// </summary>
        public static void ProcessCMWQueue()
        {
            try
            {
                CommonMessagingWindowModel cmwModel = null;
                while (true)
                {
                    try
                    {
                        // The bag may not exist yet; the loop then just sleeps and checks again on
                        // the next pass.
                        if (MemoryManager.CMWMessageBag != null)
                        {
                            // Drains every queued message before sleeping, so a burst of messages
                            // is shown without a 10 ms wait between them. Null entries are
                            // dequeued and dropped.
                            while (MemoryManager.CMWMessageBag.TryDequeue(out cmwModel))
                            {
                                if (cmwModel != null)
                                {
                                    GetInstance.MessageWindowShow(cmwModel);
                                    cmwModel = null;
                                }
                            }
                        }

                    }
                    catch (Exception ex)
                    {
                        // The exception is rethrown after logging, and the outer handler logs it a
                        // second time and rethrows, so any failure while showing a message ends
                        // this loop and its thread.
                        ExceptionUtility.LogError(ex, (int)Enumerations.ErrorCodes.Defined, Global.Global.GetCallerInformation());
                        throw;
                    }
                    // The sleep keeps the polling loop from spinning continuously while the bag is
                    // empty.
                    Thread.Sleep(10);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)Enumerations.ErrorCodes.Defined, Global.Global.GetCallerInformation());
                throw;
            }
        }
        /// <summary>
        /// Any previous consumer thread is aborted and dropped before a new one starts, so repeated
        /// calls leave one ProcessCMWQueue loop started from here.
        /// </summary>
        void ProcessMessageWindowQueue()
        {
            if (CommonMessagingWindowThread != null)
            {
                CommonMessagingWindowThread.Abort();
                CommonMessagingWindowThread = null;
            }

            CommonMessagingWindowThread = new Thread(ProcessCMWQueue);
            CommonMessagingWindowThread.Name = Global.Global.CommonMessaginWindowLoop;
            CommonMessagingWindowThread.Priority = ThreadPriority.Normal;
            CommonMessagingWindowThread.Start();
        }

        /// <summary>
        /// Hides one window per Escape press. It works on a copy of windowCollectionDict's values
        /// because RemoveFromWindowsDict changes the dictionary inside the loop. It walks the copy
        /// from the end, so the entry that comes last in the dictionary's value order is considered
        /// first.
        /// </summary>
        public static void CloseWindowsOnEscape_Click()
        {
            bool windowHidden = false;
            List<Window> windows = new List<Window>();
            windows = windowCollectionDict.Values.ToList();
            var count = windows.Count;
            for (int i = count - 1; i >= 0; i--)
            {
                var Window = windows[i];
                // Windows whose Name contains any of these fragments are never hidden. Because the
                // match is on substrings, a name such as "MainWindowX" is skipped as well.
                if (new string[] { "splashScreen", "ColumnProfilingWC", "MainWindow", "LoginScreen", "CommonMessageWindow" }.Any(Window.Name.Contains)) continue;

                // Only a visible window that is not minimized qualifies. Example: with entries for
                // a normal order window followed by a minimized net position window, the net
                // position window is passed over and the order window is unregistered and hidden.
                if (Window.Visibility == Visibility.Visible)
                    if ((Window.WindowState == WindowState.Maximized || Window.WindowState == WindowState.Normal))
                        if (!windowHidden)
                        {
                            // The window is removed from the registry before it is hidden, and
                            // focus then goes back to the main window.
                            CommonFunctions.RemoveFromWindowsDict(Window?.Name);
                            Window?.Hide();
                            windowHidden = true;
                            MainWindowGotFocus();
                            // The loop stops after one window, so each Escape hides exactly one
                            // window. This also means the else branch below can never be reached,
                            // because windowHidden is still false whenever the loop arrives here.
                            break;
                        }
                        else
                        {
                            Window.Focus();
                            break;
                        }
            }
        }

        /// <summary>
        /// The expander flag is a string, set to Global.Global.False here and to Global.Global.True
        /// in DownMenu_Click.
        /// </summary>
        public void UpMenu_Click()
        {
            MenuVisibility_Expander = Global.Global.False;
        }

        private void DownMenu_Click()
        {
            MenuVisibility_Expander = Global.Global.True;
        }

        /// <summary>
        /// These handlers ignore their command parameter, and each forwards to one screen-opening
        /// method. The pairing is exactly as written: for example, Auction_Click calls
        /// SplitInstruction and MU_Click calls ParentSplitInstrcution.
        /// </summary>
        private void TradeEnquiry_Click(object obj)
        {
            OpenOtherTerminalPositionScreen();
        }

        private void MI_Click(object obj)
        {
            ParentInstruction();
        }

        private void SQ_Click(object obj)
        {
            ViewTransaction();
        }

        private void Auction_Click(object obj)
        {
            SplitInstruction();
        }

        private void MU_Click(object obj)
        {
            ParentSplitInstrcution();

        }

        private void ORZ_Click(object obj)
        {
            InstructionReport();
        }

        private void MenuInstFileSettings_Click(object obj)
        {
            MenuInstFileSettings();
        }

        private void OHProReport_Click(object obj)
        {
            AllocationReport();
        }

        private void AccessRights_Click(object obj)
        {
            InstAccessRights();
        }

        private void Empanelment_Click(object obj)
        {
            BrokerEmpanelment();
        }

        private void OE_Click(object obj)
        {
            InstructionTrade();
        }

        private void OB_Click(object obj)
        {
            InstructionAcknowledementScreen();
        }

        private void OS_Click(object obj)
        {
            InstructionScreen();
        }
        /// <summary>
        /// Calculate Instruction details quantities
        /// </summary>
        public void CalculateQtyForTimeBasedSlicingInstruction()
        {
            // For each split instruction ID found in InstructionMemory, PendingQuantity is
            // recomputed as Quantity minus the pending and traded quantities of its orders, and
            // PendingToSubmitQuantity is taken from the time-slice helper. Example: Quantity 1000
            // with 300 pending and 200 traded gives a PendingQuantity of 500.
            try
            {
                if(institueInstructionSplitIDList != null)
                {
                    foreach(var insSplitId in institueInstructionSplitIDList)
                    {
                        // IDs missing from InstructionMemory are skipped rather than added, so
                        // only instructions already held in memory are updated.
                        if(InstructionMemory != null && InstructionMemory.ContainsKey(insSplitId))
                        {
                            //Fetch total pending qty of Instructions under ParentInstructionId 
                            int pendingInstQty = CommonFunctions.GetTotalPendingQtyOfInstruction(insSplitId, 0);
                            int tradeInstQty = CommonFunctions.GetTotalTradedQtyofInstruction(insSplitId, 0);
                            // Quantity is converted with Convert.ToInt64, so the subtraction is
                            // done in long. The result goes negative if pending plus traded
                            // exceeds Quantity.
                            InstructionMemory[insSplitId].PendingQuantity = Convert.ToInt64(InstructionMemory[insSplitId].Quantity) - (pendingInstQty + tradeInstQty);
                            InstructionMemory[insSplitId].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit(insSplitId);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed. Instructions updated before the failure keep
                // their new values, and the rest are left as they were.
                ExceptionUtility.LogError(ex, (int)Enumerations.ErrorCodes.Defined, Global.Global.GetCallerInformation());
            }
        }

        /// <summary>
        /// Completes a login that uses only the BOW connection. It marks the segment connections as
        /// down, writes the user's IDs and the BackOffice role into the settings file, reads back
        /// per-user values and builds role-based menus. Once IsBOWLoggedIN is set, it also starts
        /// the BOW broadcast, closes the login screen and prepares the order-entry windows and
        /// grids.
        /// </summary>
        public void ProcessOnlyBOWActivity()
        {
            try
            {
                // Returns at once when the session is already logged in on an IsZalvitroTerminal
                // terminal, so none of the steps below run.
                if (SessionManager.GETInstance.IsLoggedIN && SessionManager.GETInstance.IsZalvitroTerminal) return;
                SessionManager.GETInstance.AllowOnlineTradeProcessingAfterPD = true;
                CommonFunctions.InitializeLimitMemory();
                GetInstance.UpdateInstMenuItem();
                LoginScreenVM.txtMemberEnability = false;
                // All three segment connection flags are cleared, marking this session as having
                // no segment connection.
                SessionManager.GETInstance.IsEqConnected = false;
                SessionManager.GETInstance.IsCurrConnected = false;
                SessionManager.GETInstance.IsCOMConnected = false;

                // SingleOrDefault gives null when no LoginScreen is open, and lScreen is closed
                // later only if one was found.
                LoginScreen lScreen = System.Windows.Application.Current.Windows.OfType<LoginScreen>().SingleOrDefault();

                mwindow = Application.Current.Windows.OfType<MainWindow>().FirstOrDefault();

                #region User Credentials
                // The IDs and role are written to the USERACCESS section and saved before the
                // per-user keys below are read through the same parser.
                parser.AddSetting(Global.Global.USERACCESS, Global.Global.USERID, SessionManager.GETInstance.MemberId.ToString());
                parser.AddSetting(Global.Global.USERACCESS, Global.Global.TERMINALID, SessionManager.GETInstance.TraderId.ToString());
                parser.AddSetting(Global.Global.USERACCESS, Global.Global.ISEQUITYGROUP, LoginScreenVM.EquitySegChk.ToString().ToUpper());
                parser.AddSetting(Global.Global.USERACCESS, Global.Global.ROLENAME, Common.ConstantMessages.BackOffice);
                parser.SaveSettings(TwsINIPath.ToString());

                LoginScreenVM.HandlingLoginAttempts++;
                // The sender location key joins MemberId and TraderId with
                // Global.Global.INITSplitter: for member 123 and trader 45 it is 123, then the
                // splitter text, then 45. The previous instruction-login date key puts
                // INSTTRADE_LOGINDATE_INI in front of that same pair.
                SessionManager.GETInstance.SenderLocationId = parser.GetSetting(Global.Global.USERACCESS, string.Format(SessionManager.GETInstance.MemberId.ToString() + Global.Global.INITSplitter + SessionManager.GETInstance.TraderId.ToString()));
                UtilityOrderDetails.GETInstance.DefaultOrderEntry = parserOS.GetSetting(Global.Global.MISCSETTING, Global.Global.DefOE);
                SessionManager.GETInstance.InstTraderPrevLogin = parser.GetSetting(Global.Global.USERACCESS, string.Format(Global.Global.INSTTRADE_LOGINDATE_INI + SessionManager.GETInstance.MemberId.ToString() + Global.Global.INITSplitter + SessionManager.GETInstance.TraderId.ToString()));
                #endregion

                SettingsManager.Initialize();

                TradeRequest socket = new TradeRequest();
                AssignRole();
                MenuVisibility();

                // Admin sessions prepare the full-snapshot static data and run CreateAD2TR before
                // the admin visibility is applied.
                if (SessionManager.GETInstance.Role == Enumerations.Role.Admin.ToString())
                {
                    staticDatatobincopiedinFullsnapshotdata();
                    Trade.AdminTradeViewVM.CreateAD2TR();
                }
                GetInstance.ADMINVisibility();
                // Everything from here on runs only when the BOW login flag is set; otherwise the
                // method ends after the role and menu setup.
                if (SessionManager.GETInstance.IsBOWLoggedIN)
                {
                    
                    GetInstance.StartOnlyBowBroadCast();
                    // Manual placement here differs from the CenterScreen used by the clock menu
                    // handler.
                    WindowStartupLocation Location = WindowStartupLocation.Manual;
                    LoadDigitalClock(Location);
                    if (SessionManager.GETInstance.Role == Enumerations.Role.Admin.ToString())
                    {
                        if (LoginScreenVM.GETInstanceLogin.IncrementalChecked)
                        {
                            if (SessionManager.GETInstance.IsEqConnected)
                            {
                                MasterSharedMemory.ReadAdminTradeBinaryFile(Global.Global.Admin_filename);
                            }
                        }
                    }
                    // IsLoggedIN is set before the login screen is closed.
                    SessionManager.GETInstance.IsLoggedIN = true;
                    if (lScreen != null)
                    {
                        // The Closing handler is detached first, so closing the login screen here
                        // does not run Login_Window_Closing_Event.
                        lScreen.Closing -= Login_Window_Closing_Event;
                        lScreen.Close();
                    }
                    AssignTitle();
                    LoginScreenVM.GETInstanceLogin.CloseLoginWindow();
                    // The current VersionNo is stored under the version section, and the settings
                    // file is saved a second time.
                    parser.AddSetting(Global.Global.Version, Global.Global.MainWindowVersion, SessionManager.GETInstance.VersionNo);
                    parser.SaveSettings(TwsINIPath.ToString());
                    // Trader sessions open the normal and then the fast order-entry window once
                    // each, setting CurrentOrderEntry before each call. The fast window is then
                    // exited, and CurrentOrderEntry is set back to the DefaultOrderEntry read from
                    // the order settings file.
                    if (SessionManager.GETInstance.Role == Enumerations.Role.Trader.ToString())
                    {
                        UtilityOrderDetails.GETInstance.CurrentOrderEntry = Enumerations.OrderEntryWindow.Normal.ToString().ToLower();
                        GetInstance.OrderEntryBuyWindow_Click(Global.Global.NoGetOrderFlag);
                        AuditLogDAO.UpdateAuditLogTable(Global.Global.NoGetOrderFlag);

                        UtilityOrderDetails.GETInstance.CurrentOrderEntry = Enumerations.OrderEntryWindow.Fast.ToString().ToLower();
                        GetInstance.OrderEntryBuyWindow_Click(Global.Global.NoGetOrderFlag);

                        if (FastOrderEntryViewModel.objFOE != null)
                        {
                            // CloseFastOE is set before FastExitCommand so that the close code can
                            // see this is a programmatic close.
                            CloseFastOE = true;
                            FastOrderEntryViewModel.GetInstance.FastExitCommand();
                        }

                        // Restoring DefaultOrderEntry here means the temporary Normal and Fast
                        // values do not last beyond this setup.
                        UtilityOrderDetails.GETInstance.CurrentOrderEntry = UtilityOrderDetails.GETInstance.DefaultOrderEntry;
                    }

                    // Send blocks until the delegate has run on the captured context, so the grid,
                    // auction and graph steps run one after another in this order.
                    synchronizationContext.Send(s => ActivateDataToProcessingGrids(), null);

                    // Auction columns and auction info are added only when no auctionTouchLineVM
                    // exists yet.
                    if (auctionTouchLineVM == null)
                    {
                        synchronizationContext.Send(s => AddAuctionDataColumns(), null);
                        synchronizationContext.Send(s => ShowAuctionInfo(), null);
                    }

                    synchronizationContext.Send(s => UpdateExportGraphDataInvertedlss(), null);

                    // Column profiling is opened and hidden, then current index data and alerts
                    // are loaded; these are the last steps of the BOW login.
                    CommonFunctions.OpenAndHideColumnProfiling();
                    UtilityAlertsAndTickers.GetInstance.GetCurrentIndicesDataAndStart();
                    UtilityAlertsAndTickers.GetInstance.ReloadAlerts();
                }
            }
            catch 
            {

            }
        }

    }
}
