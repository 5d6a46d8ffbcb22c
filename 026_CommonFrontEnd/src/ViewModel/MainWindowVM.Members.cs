/*
 * Holds the main window view model's shared state and its thin forwarding members. The backing
 * fields for properties and commands are nearly all static, so every MainWindowVM instance shares
 * one set for the life of the process. Session values such as the institution and dealer ids, the
 * Ad2TR flags and the bulletin point are not kept here. They are read and written through
 * SIngletonClass.GETInstance on each access, so a write here is seen by anything else that reads
 * the singleton. The remaining members are one-line forwards that route menu commands, locking,
 * slicing and the login screen to handlers elsewhere in the class or in CommonFunctions. Nothing
 * here starts work by itself.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;
using System.Threading;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The main window's members that its other parts use and none declared: the backing fields
    /// of its properties and commands, the index values of the black window, the trade and log
    /// writers, and the session values it reads under its own names.
    /// </summary>
    public sealed partial class MainWindowVM
    {
        /// <summary>The values of LoggingOrder (the log setting): ON writes the order timing log while an order is sent.</summary>
        public static class LoadingScreenLog
        {
            /// <summary>
            /// These are strings, not numbers or an enum, so any check against them is a string
            /// comparison. A setting has to hold exactly "0" or "1" to match either one, and any
            /// other value matches neither.
            /// </summary>
            public const string OFF = "0";
            public const string ON = "1";
        }

        /// <summary>The separators of the logs Readlogfiles reads: comma for csv files, pipe for the others.</summary>
        public static string csvFlagNumber = ",";
        /// <summary>
        /// Both separators are mutable static fields rather than constants, so one assignment
        /// changes how every later log read splits its lines.
        /// </summary>
        public static string flagNumber = "|";

        /// <summary>
        /// Each read formats the local clock again instead of caching a value. Two reads on either
        /// side of midnight therefore give different dates, and anything that builds a file name
        /// from this can switch files partway through a run. The four-digit year, then two-digit
        /// month and day, makes the names sort in date order.
        /// </summary>
        public static string LogFileDate => DateTime.Now.ToString("yyyyMMdd");

        /// <summary>
        /// Defaults to false until some code sets it, and it is shared by the whole process.
        /// </summary>
        public static bool IsSplitEODCompleted;

        /// <summary>
        /// Read from the singleton on every access, so it follows any change to InstId without a
        /// separate refresh.
        /// </summary>
        public static int InstMemberCode => SIngletonClass.GETInstance.InstId;

        /// <summary>
        /// Like InstMemberCode, this reads DealerId live from the singleton each time.
        /// </summary>
        public static int InstTraderCode => SIngletonClass.GETInstance.DealerId;

        /// <summary>
        /// Null until assigned, so readers must allow for no message having been set.
        /// </summary>
        public static string WarningMessageContent;

        /// <summary>Raised when the theme changes, so open screens repaint their colours.</summary>
        public static Action UpdateThemeValue;

        // The segment names of the order entry's segment list.
        public string cmb_Equity => Enumerations.Segment.Equity.ToString();
        /// <summary>
        /// Each value is the enum member's identifier as ToString returns it. Derivative and
        /// Derivatives are different members, and so are Currency and CURRENCY, which differ only
        /// in case. Comparisons against these names therefore have to be exact and case-sensitive
        /// to tell the pairs apart.
        /// </summary>
        public string cmb_Derv => Enumerations.Segment.Derivative.ToString();
        public string cmb_Derv_New => Enumerations.Segment.Derivatives.ToString();
        public string cmb_Derv_NRI => Enumerations.Segment.MFIndia.ToString();
        public string cmb_Currency => Enumerations.Segment.Currency.ToString();
        public string cmb_CDS => Enumerations.Segment.CURRENCY.ToString();
        public string cmb_Comm => Enumerations.Segment.Commodity.ToString();

        /// <summary>The window name the normal order entry's checks report under.</summary>
        public string ValInd => Enumerations.WindowName.Normal_OE.ToString();
        /// <summary>
        /// Plain auto-properties with no change notification, so a binding will not see later
        /// updates to them. Both are null until set.
        /// </summary>
        public string GetIndicatorValue { get; set; }
        public string GetScripID { get; set; }

        // Session values, kept in SIngletonClass.
        public string UpdateTimeinAd2TRflag { get => SIngletonClass.GETInstance.UpdateTimeinAd2TRflag; set => SIngletonClass.GETInstance.UpdateTimeinAd2TRflag = value; }
        /// <summary>
        /// Like the property above, these only pass through to the singleton and store nothing on
        /// this object. Setting one changes the value every other reader of
        /// SIngletonClass.GETInstance gets.
        /// </summary>
        public string UpdateAuctionTradeinAd2TRflag { get => SIngletonClass.GETInstance.UpdateAuctionTradeinAd2TRflag; set => SIngletonClass.GETInstance.UpdateAuctionTradeinAd2TRflag = value; }
        public string Hideshowselection { get => SIngletonClass.GETInstance.Hideshowselection; set => SIngletonClass.GETInstance.Hideshowselection = value; }
        public string NextBulletinPoint { get => SIngletonClass.GETInstance.NextBulletinPoint; set => SIngletonClass.GETInstance.NextBulletinPoint = value; }

        /// <summary>The UI thread's context (synchronizationContext) under the names the main window's parts use.</summary>
        public static SynchronizationContext ProcessScripDataSyncCtx => synchronizationContext;

        /// <summary>The key the saved passwords are shifted by (the same key the other password reads use).</summary>
        private static readonly int passwordShiftKey = 10;

        /// <summary>
        /// This static delegate holds the subscribers of the static property-change notification,
        /// one list shared by all instances.
        /// </summary>
        private static EventHandler<PropertyChangedEventArgs> _staticPropertyChanged;
        /// <summary>
        /// These three delegates are per instance, unlike the static one above, so each view model
        /// keeps its own subscribers.
        /// </summary>
        private EventHandler _bcastUpdateVarRecieved;
        private EventHandler _bcastUpdateOIRecieved;
        private PropertyChangedEventHandler _propertyChanged;

        // The indices shown in the black window: SENSEX and BANKEX values, closes and changes,
        // and the 20-second bands their ticks fall in.
        private static Model.IdicesDetailsMain blackWindowTick;
        /// <summary>
        /// All of these start at 0 until a tick assigns them, so a change worked out before the
        /// first tick uses 0 for the missing values.
        /// </summary>
        private static double sensexValue, sensexIndicativeClose, sensexPreviousClose, sensexChange, sensexCloseChange, bankexIndicativeClose, bankexPreviousClose, bankexCloseChange;
        /// <summary>
        /// Every flag starts false, so each armed, due or done state has to be set explicitly
        /// before code that checks it acts.
        /// </summary>
        private static bool blackWindowCycleArmed, firstBandDue, secondBandDue, thirdBandDue, blackWindowBandOpened, reapplyCorporateActionColumnProfiling, tradeFileHeaderWritten, 싥쌐, marketReportsLoaded;

        // The writers of the trade and message logs.
        private static StreamWriter tradeDateFileWriter, allTradeFileWriter, marketMessageFileWriter, orderEventFileWriter, logReadWriter, sw;
        /// <summary>
        /// Null until assigned, and shared by every caller because it is static.
        /// </summary>
        private static ProcessStartInfo info;
        private static TradeRequest tradeRequest;
        /// <summary>
        /// Null until a list is assigned, so it must be created before anything is added to it.
        /// </summary>
        private static List<int> institueInstructionSplitIDList;

        /// <summary>The window handle alerts are posted to while the window-message alert mode is on.</summary>
        private static IntPtr gh_BoltPro;

        /// <summary>
        /// This is the Win32 SendMessage, which blocks until the target window's procedure has
        /// handled the message. A window that is slow or hung stalls the calling thread. wParam and
        /// lParam are pointer-sized, so the declaration suits both 32-bit and 64-bit processes.
        /// </summary>
        [DllImport("user32.dll")]
        private static extern IntPtr SendMessage(IntPtr hWnd, uint message, IntPtr wParam, IntPtr lParam);

        /// <summary>
        /// Lets static setters raise the static change notification through one short call.
        /// </summary>
        private static void Notify(string propertyName) => NotifyStaticPropertyChanged(propertyName);

        /// <summary>
        /// The command parameter is ignored, and MenuSaudasClick always receives null.
        /// </summary>
        private static void LaunchSaudaBook(object parameter) => MenuSaudasClick(null);

        /// <summary>
        /// The call passes no arguments, which selects the parameterless overload of the same name
        /// rather than this one, so the command's parameter is dropped.
        /// </summary>
        private static void CloseWindowsOnEscape_Click(object parameter) => CloseWindowsOnEscape_Click();

        /// <summary>
        /// Slicing is prepared before it is started, and the order of the two calls matters:
        /// StartTimeBasedOrderSlicing runs on whatever PrepareStartTimeBasedOrderSlicing has set
        /// up.
        /// </summary>
        public static void ExecuteSliceOnTime()
        {
            CommonFunctions.PrepareStartTimeBasedOrderSlicing();
            CommonFunctions.StartTimeBasedOrderSlicing();
        }

        /// <summary>
        /// Forwards through the static GetInstance accessor to refresh the institution menu item on
        /// the instance it returns.
        /// </summary>
        public static void MenuItemBeadopenorupdatedfunctionality() => GetInstance.UpdateInstMenuItem();

        /// <summary>
        /// Locking goes through the same handler as the lock-screen menu click, so both paths
        /// behave the same.
        /// </summary>
        public void LockMe() => OpenLockScreenWindow_Click();

        // The institution menu's commands, under the names they call the screens' openers by.
        private void OtherTerminalPositionVisib(object parameter) => OpenOtherTerminalPositionScreen();
        /// <summary>
        /// Each command handler ignores its parameter and calls the matching institution screen
        /// opener, so the same screen opens whatever argument the binding passes.
        /// </summary>
        private void ParentInstructionVisib(object parameter) => ParentInstruction();
        private void ViewTransactionVisib(object parameter) => ViewTransaction();
        private void SplitInstructionVisib(object parameter) => SplitInstruction();
        private void _ParentSplitInstrcutionsvisib(object parameter) => ParentSplitInstrcution();
        private void InstructionReportvisib(object parameter) => InstructionReport();
        private void INSTFileSettingsvisib(object parameter) => MenuInstFileSettings();
        private void AllocationReportvisib(object parameter) => AllocationReport();
        private void InstAccessRightsVisible(object parameter) => InstAccessRights();
        private void BrokerEmpanelmentvisib(object parameter) => BrokerEmpanelment();
        private void InstTradeVisibility(object parameter) => InstructionTrade();

        /// <summary>Shows the login screen that is open, or a new one.</summary>
        private void ShowLoginScreen()
        {
            // An already-open login screen is reused, and FirstOrDefault returns null only when
            // none is open, in which case a new one is created. This keeps a second login window
            // from appearing.
            View.Login.LoginScreen loginScreen = Application.Current.Windows.OfType<View.Login.LoginScreen>().FirstOrDefault() ?? new View.Login.LoginScreen();
            // In WPF an owned window stays above its owner and is minimized and closed along with
            // it, which ties the login screen to the main window.
            loginScreen.Owner = Application.Current.MainWindow;
            // Bringing the screen forward here matters for the reused case, and Show afterwards
            // makes a newly created screen visible.
            loginScreen.Activate();
            CommonFunctions.GetWindowsLocation(loginScreen);
            loginScreen.Show();
            CommonFunctions.AddInWindowsDict(loginScreen);
        }

        // Generated from the properties and commands that read them.
        private static bool _currFlag;
        private static string _memberID;
        private static string _traderID;
        /// <summary>
        /// Like the other session strings below, this is a static field, so its value stays in
        /// memory for the whole process until it is overwritten.
        /// </summary>
        private static string _decrypterdPwd;
        private static string _bowUserid;
        private static string _bowDecrypterdPwd;
        private static string _bowMappingId;
        private static bool _auctionEnableFlag;
        private static string _titleTWSMainWindow;
        private static string _instCustColFileSave;
        private static string _expanderMenuVisibility;
        private static string _adminDealerpswdRstVisibility;
        /// <summary>
        /// These command fields are static, so a command created for one instance is the same
        /// object every instance exposes. Each stays null until it is assigned.
        /// </summary>
        private static RelayCommand _loadCMW;
        private static RelayCommand _saudas;
        private static RelayCommand _netposScripWiseMenu;
        private static RelayCommand _netposClientWiseMenu;
        private static RelayCommand _traderTickerMenu;
        private static RelayCommand _digitalClockMenu;
        private static RelayCommand _tradeLimits;
        private static RelayCommand _openLockScreenWindowClick;
        private static string _byPassLogin;
        /// <summary>
        /// The command takes the window's CancelEventArgs, and setting Cancel to true through it
        /// stops the window from closing.
        /// </summary>
        private static RelayCommand<CancelEventArgs> _window_Closing;
        private static RelayCommand _closeWindowsOnEscape;
        private static RelayCommand _downMenu;
        private static RelayCommand _upMenu;
        private static RelayCommand _bowTradeLimitMargin;
        private static RelayCommand _allocationReportForParentBatch1;
        private static RelayCommand _executionReportForParentBatch1;
        /// <summary>
        /// Expected to hold one of the LoadingScreenLog values, and it is compared as a string.
        /// </summary>
        private static string _loggingOrder;
        private static bool _eqtyBcastFlag;
        private static bool _dervBcastFlag;
        private static bool _currBcastFlag;
        private static bool _eqtyFlag;
        private static bool _dervFlag;
        /// <summary>
        /// A WPF BrushConverter turns colour strings such as "#FF0000" into brushes, the form
        /// string colour fields like _backGroundColor need before they can paint.
        /// </summary>
        private static System.Windows.Media.BrushConverter _objBrushConvertor;
        private static string _DoNotShowSettingVisibility;
        private static RelayCommand _InstructionTradeCommand;
        private static string _BrokerLimitSettingVisiblity;
        private static string _MenuItemSummaryReportVisibility;
        private static string _OtherTerminalPositionVisibility;
        private static string _InstructionTradeVisibility;
        private static string _BrokerEmpanelemntText;
        private static string _InstMenuheader4shortcut;
        private static string _InstMenuheader3shortcut;
        private static string _InstMenuheader2shortcut;
        private static string _InstMenuheader1shortcut;
        private static string _parentinstructionheader1;
        private static string _SplitInstructionheader2;
        private static string _ParentSplitInstructionheader3;
        private static string _TradeHeader3;
        private static string _ViewTransactionHeader1;
        private static string _InstructionAchknowledgementHeader1;
        private static string _InstFileSettings2;
        private static string _InstructionHeader1;
        private static string _OtherTerminalPosition1;
        private static string _AllocationReportheader;
        private static string _AdminTraderPasswordResetheader2;
        private static string _AllocationReportheader1;
        private static string _InstAccessRightsheader;
        private static string _InstAccessRightsText;
        private static string _expandervisibility;
        /// <summary>
        /// These auction flags start false until assigned, so anything bound to them starts
        /// disabled.
        /// </summary>
        private static bool _AuctionPendingEnabled;
        private static bool _AuctionOfferEnabled;
        private static bool _AuctionBatchEnabled;
        private static bool _AuctionTradeEnabled;
        private static string _ttOrderProfiling;
        private static string _OrderProfilingShortCutKey;
        private static string _ttLogin;
        private static string _Login;
        private static string _ttOrderEntryBuy;
        private static string _ttOrderEntrySell;
        private static string _ttPendingOrder;
        private static string _ttTouchline;
        private static string _Touchline;
        private static string _ttReturnedOrder;
        private static string _ReturnedOrderShortCutKey;
        private static string _ttSaudas;
        private static string _SaudasShortCutKey;
        private static string _ttNews;
        private static string _OrderEntryShortKeyBuy;
        private static string _OrderEntryShortCutKeyBuy;
        private static string _ttOrderEntryShortKeyBuy;
        private static string _OrderEntryShortKeySell;
        private static string _OrderEntryShortCutKeySell;
        private static string _PendingOrderHeader;
        private static string _PendingOrderShortCutKey;
        private static string _hdOrderDelete;
        private static string _hdOrderDeleteShortCutKey;
        private static string _ttOrderEntryShortKeySell;
        private static string _ttIndexDetails;
        private static string _IndexDetailsShortCutKey;
        private static string _ttAllIndices;
        private static string _AllIndicesShortCutKey;
        private static string _Instructionheader;
        private static string _ttNetposScripWise;
        private static string _OtherTerminalPosition;
        private static string _NetposScripWiseShortCutKey;
        private static string _ttWorkspace;
        private static string _ttNetposClientWise;
        private static string _NetposClientWiseShortCutKey;
        private static string _ttAuctionPending;
        private static string _ttAuctionOfferEntry;
        private static string _ttAuctionBatch;
        private static string _MenuItemAdminRegistrationvisiblity;
        private static string _ttAuctionTouchLine;
        private static string _MenuItemAddDealerTraderVisibility;
        private static string _ttAuctionTrade;
        private static string _ttOnlinePrinting;
        private static string _MenuItemDealerTraderVisibility;
        private static string _ttSessionBroadcast;
        private static string _BOWSettingsVisibility;
        private static string _ttScripProfiling;
        private static string _MenuItemAllDealerTraderVisibility;
        private static string _ttScripHelp;
        private static string _ScripHelpShortCutKey;
        private static string _ParentInstructionVisibility;
        private static string _ttTradeLimits;
        private static string _TradeLimitsShortCutKey;
        private static string _ttOpenInterest;
        private static string _OpenInterestShortCutKey;
        private static bool _IsParentInstructionEnabled;
        private static string _ttOptionChain;
        private static string _OptionChainShortCutKey;
        private static bool _IsSplitInstructionEnabled;
        private static string _ttMarketReports;
        private static string _ViewTransactionVisibility;
        private static string _MarketReportsShortCutKey;
        private static string _SplitInstructionVisibility;
        private static string _ttWebApps;
        private static string _ParentSplitInstrcutionVisibility;
        private static string _WebAppsShortCutKey;
        private static string _ttTwsHelp;
        private static string _InstructionReportVisibility;
        private static string _ttVARPercetage;
        private static string _INSTFileSettingsVisibility;
        private static string _ttCorporateAction;
        private static string _BowTradeLimitVisibility;
        private static string _CorporateActionshortCutKey;
        private static string _AllocationReportVisibility;
        private static string _ttTE;
        private static string _InstAccessRightsVisibility;
        private static RelayCommand _OtherTerminalPositionCommand;
        private static string _BrokerEmpanelmentVisibility;
        private static RelayCommand _ParentInstructionCommand;
        private static string _TradesInstMenu;
        private static RelayCommand _ViewTransactionCommand;
        private static string _InstReportsMenu;
        private static RelayCommand _SplitInstructionCommand;
        private static RelayCommand _ParentSplitInstrcutionCommand;
        private static RelayCommand _InstructionReportCommand;
        private static string _TESTING;
        private static RelayCommand _INSTFileSettingsCommand;
        private static string _INSTInstructionsMenu;
        private static string _UserManagementMenu;
        private static string _InstructionAcknowledementVisibility;
        private static string _InstructionVisibility;
        private static RelayCommand _AllocationReportCommand;
        private static string _LimitManagement2;
        private static RelayCommand _InstAccessRightsCommand;
        private static RelayCommand _BrokerEmpanelmentCommand;
        private static string _InstructionSummaryReport2;
        private static string _BrokerLimitVisiblity;
        private static RelayCommand _instructionAcknowledementCommand;
        private static RelayCommand _instructionCommand;
        private static RelayCommand _createDealerTraderCommand;
        private static RelayCommand _allDealerTraderCommand;
        private static RelayCommand _adminRegistration;
        private static RelayCommand _adminDealerPasswordResetCommand;
        private static RelayCommand _dealerTraderCommand;
        private static RelayCommand _allDealerTraderview;
        private static RelayCommand orderEntryWindowCommand;
        private static RelayCommand orderEntrySellWindowCommand;
        private static RelayCommand loginScreenCommand;
        private static RelayCommand openInterestCommand;
        private static RelayCommand varpercentageCommand;
        private static RelayCommand pendingOrderCommand;
        private static RelayCommand rtnedOrderCommand;
        private static RelayCommand fulyExecOrderCommand;
        private static RelayCommand slOrderEntryCommand;
        private static RelayCommand slRetOrderCommand;
        private static RelayCommand newsCommand;
        private static RelayCommand scriphelpCommand;
        private static RelayCommand scripinfoCommand;
        private static RelayCommand bulletinCommand;
        private static RelayCommand menuMarketPictureCommand;
        private static RelayCommand corporateActionCommand;
        private static RelayCommand twsHelpCommand;
        private static RelayCommand ChangePasswordMenuCommand;
        private static RelayCommand RBICommand;
        private static RelayCommand SettingsCommand;
        private static RelayCommand _TrdEntitlement;
        private static RelayCommand _DisplayTradeFeed;
        private static RelayCommand _DisplayAdminOTP;
        private static RelayCommand _Workspace;
        private static RelayCommand _BrokerLimit;
        private static RelayCommand _SummaryReportCommand;
        private static RelayCommand _BrokerLimitSettings;
        private static RelayCommand _DoNotShowSetting;
        /// <summary>
        /// An ObservableCollection raises change notifications that bound lists pick up. WPF
        /// requires changes to a bound collection to be made on the UI thread, which is the context
        /// ProcessScripDataSyncCtx exposes.
        /// </summary>
        private static System.Collections.ObjectModel.ObservableCollection<Model.Order.InstitutionalPOEModel> _institutionOrderCollection;
        private static string _tradeTickerTextPrv;
        private static string _tradeTickerTextNext;
        private static string _separatorVisibility;
        private static string _prev;
        private static string _next;
        private static string _backGroundColor;
        private static string _traderpassvisi;
        private static string _adminmenuvisi;
        private static string _menuVisibilityAfterTraderLogin;
        /// <summary>
        /// Starts false until a market request is marked complete.
        /// </summary>
        private static bool _isMarketRequestCompleted;
        /// <summary>
        /// Every rights flag from here down defaults to false until assigned, so a check made
        /// before rights are loaded finds no right granted.
        /// </summary>
        private static bool _brokerEmpanelmentRight;
        private static bool _adminDealerPasswordResetIsenabled;
        private static bool _dealerAddUpdateRight;
        private static bool _parentSplitInstrcutionRight;
        private static bool _instructionReportRight;
        private static bool _viewTransactionRights;
        /// <summary>
        /// Starts false until assigned, and is shared across instances like the other static flags.
        /// </summary>
        private static bool _isReqSendingContinue;
        private static bool _instructionLimitManagementRights;
        private static bool _allDealerTraderRights;
        private static bool _instFileSettingsRight;
        private static bool _otherTerminalPositionRight;
        private static bool _brokerLimitRight;
        private static bool _viewMapBrokerRight;
        private static bool _isActiveDealer;
        private static bool _viewAllBrokersRight;
        /// <summary>
        /// These hold the fixed SENSEX and BANKEX texts shown in the black window, and each is null
        /// until first set.
        /// </summary>
        private static string _fixedSensexTxtBlock;
        private static string _fixedSensexCloseTxtBlock;
        private static string _fixedBankexCloseTxtBlock;
    }
}
