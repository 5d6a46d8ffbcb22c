/*
 * Holds the main window's shared state: static string and bool properties for menu visibility,
 * user rights, index ticker text and window headers. Each of these setters stores the value and
 * then calls Notify with the property's own name. It also keeps static handles to broadcast
 * listeners, worker threads, a mutex, stream writers and callback delegates that other code
 * assigns and reads. One instance comes from GetInstance, which builds it on the first call that
 * finds counter at zero. Because nearly every member is static, its values are shared by all code,
 * whatever that instance is.
 */
#region Using Directives
using IdicesDetailsMain = CommonFrontEnd.Model.IdicesDetailsMain;
using BroadcastHelper;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.BOW;
using CommonFrontEnd.View;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.IO.Compression;
using System.IO.MemoryMappedFiles;
using System.Security;
using System.Security.Cryptography;
using System.Threading;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using Timer = System.Timers.Timer;
#endregion

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        #region  Public
        /// <summary>
        /// The Timer alias at the top makes this a System.Timers.Timer, so its Elapsed handler runs
        /// on a thread-pool thread, and any handler that touches WPF controls must dispatch to the
        /// UI thread.
        /// </summary>
        public static Timer OTPTimer;
        /// <summary>
        /// Both writers start as null and are shared by every caller, so code writing through them
        /// has to check for null first and must not interleave writes from several threads.
        /// </summary>
        public static StreamWriter ClosePriceWriter = null;
        public static StreamWriter BlockDealTradeWriter = null;
        /// <summary>
        /// Static auto-property initialised to null and shared by all instances; it stays null
        /// until some code assigns it.
        /// </summary>
        public static HotKey _hotKey { get; set; } = null;
        /// <summary>
        /// The array is neither created nor sized here, so its length and contents depend entirely
        /// on whoever assigns it, and reading it before that gives null.
        /// </summary>
        public static LogOnStatus[] objLogOnStatus;
        public static string ShortCutKeysFlag;
        public static string CurrentThemeName;
        /// <summary>
        /// This property and the two flags below only store into their backing fields and never
        /// call Notify, so a change to them is not announced the way the UI properties further down
        /// are.
        /// </summary>
        public static bool IsMarketRequestCompleted
        {
            get { return _isMarketRequestCompleted; }
            set { _isMarketRequestCompleted = value; }
        }
        /// <summary>
        /// 5242880 is 5 × 1024 × 1024 bytes, so the limit is 5 MiB in binary units. Because it is a
        /// const, its value is copied into calling code when that code is compiled, so callers must
        /// be rebuilt after it changes.
        /// </summary>
        public const long MaxFilesize = 5242880; // 5MB

        /// <summary>
        /// Unlike the static members around it, this is an instance field, so each MainWindowVM
        /// gets its own IdicesDetailsMain created as the instance is built. The alias at the top
        /// pins the type to CommonFrontEnd.Model.
        /// </summary>
        IdicesDetailsMain idices = new IdicesDetailsMain();

        public static bool isReqSendingContinue
        {
            get { return _isReqSendingContinue; }
            set { _isReqSendingContinue = value; }
        }

        public static bool IsActiveDealer
        {
            get { return _isActiveDealer; }
            set { _isActiveDealer = value; }
        }
        /// <summary>
        /// This delegate and the ones below are null until assigned, and invoking a null delegate
        /// throws NullReferenceException, so callers should use ?.Invoke. Assigning with = replaces
        /// every earlier handler, while += chains another one.
        /// </summary>
        public static System.Action FocusOnMainWindow;

        /// <summary>
        /// Three split-instruction callbacks: two hand on a MainInstructionModel and one an int.
        /// Each is a separate field, so a handler attached to one never sees calls made through the
        /// others.
        /// </summary>
        public static System.Action<MainInstructionModel> OnSplitInstructionModelReceive;
        public static System.Action<int> OnSplitInstructionModelResponse;
        public static System.Action<MainInstructionModel> OnSplitInstructionModelAcceptReceive;

        /// <summary>
        /// Each call passes the received model to whatever handlers are attached at that moment.
        /// Because these are plain public fields, any code can set one to null and silently drop
        /// every subscriber.
        /// </summary>
        public static System.Action<IdicesDetailsMain> indicesBroadCast;
        public static System.Action<VarPercentageBroadcastModel> varPercentageBroadcastModel;

        /// <summary>
        /// These are public fields, not properties, and WPF binding paths only resolve properties,
        /// so the commands are reachable from code but not through a binding.
        /// </summary>
        public RelayCommand _IndexDetails;
        public RelayCommand _AllIndices;

        /// <summary>
        /// One static listener per feed, shared across the process. Each stays null until assigned,
        /// so code that uses a listener must allow for one that was never started.
        /// </summary>
        public static BroadcastListener EqtListener;
        public static BroadcastListener DerivativeListener;
        public static BroadcastListener CurrencyListener;
        public static BroadcastListener CommodityListener;
        public static BroadcastListener EgrListener;
        public static BroadcastListener CommonListener;
        public static BroadcastListener NseEqtListener;
        public static BowProcessor oBowProcessorRequest;
        /// <summary>
        /// A Mutex is owned by the thread that acquires it and must be released on that same
        /// thread; otherwise ReleaseMutex throws ApplicationException.
        /// </summary>
        public static Mutex TLMutex;
        /// <summary>
        /// The thread handles are static so other code can test IsAlive or join them. Storing a new
        /// Thread in one of these fields drops the old reference but does not stop the old thread.
        /// </summary>
        public static Thread BcastUpdateThread;
        public static Thread BcastUpdateThread_Auction;
        public static Thread BcastUpdateIndices;
        public static Thread AlertCatcherThread;
        public static Thread BcastUpdateNews;
        public static Thread BcastUpdateSession;
        public static Thread CommonMessagingWindowThread;
        public static Thread timeBasedSlicingQueueThread;

        /// <summary>
        /// The setter replaces the whole collection and announces the new reference. Adding or
        /// removing items in the existing collection goes through ObservableCollection's own
        /// CollectionChanged event instead and never passes through this setter.
        /// </summary>
        public static ObservableCollection<InstitutionalPOEModel> InstitutionOrderCollection
        {
            get
            { return _institutionOrderCollection; }
            set
            {
                _institutionOrderCollection = value;
                Notify(nameof(InstitutionOrderCollection));
            }
        }

        /// <summary>
        /// Holds the one instance that GetInstance hands out; it stays null until the first
        /// successful build.
        /// </summary>
        private static MainWindowVM _INSTANCE;
        public static MainWindowVM GetInstance
        {
            get
            {
                // Trace: on the first call _INSTANCE is null and counter is 0, so counter becomes
                // 1 and the constructor runs; later calls find _INSTANCE set and return it.
                // Because counter is raised before construction, a call to GetInstance made from
                // inside the constructor sees counter at 1 and gets null rather than a second
                // instance.
                if (_INSTANCE == null)
                {
                    if (counter == 0)
                    {
                        counter++;
                        _INSTANCE = new MainWindowVM();
                    }
                }
                return _INSTANCE;
            }
        }
        /// <summary>
        /// This backing field is per instance, unlike the static properties around it.
        /// </summary>
        private string isProxyCheck;
        public string IsProxyCheck
        {
            get { return isProxyCheck; }
            set
            {
                isProxyCheck = value;
                // The name here is a string literal rather than nameof, so renaming IsProxyCheck
                // without editing this string would announce a name that no binding listens for.
                NotifyPropertyChanged("IsProxyCheck");
            }
        }
        private string _ProvisionAftrSlicing;

        private static string _VisibileForBow;
        /// <summary>
        /// None of these setters compares the new value with the old one, so assigning the same
        /// value again still calls Notify.
        /// </summary>
        public static string VisibileForBow
        {
            get
            { return _VisibileForBow; }
            set
            {
                _VisibileForBow = value;
                Notify(nameof(VisibileForBow));
            }
        }

        /// <summary>
        /// This pair and Prev/Next further down are independent fields, so setting one pair leaves
        /// the other unchanged.
        /// </summary>
        public static string TradeTickerTextPrv
        {
            get { return _tradeTickerTextPrv; }
            set
            {
                _tradeTickerTextPrv = value;
                Notify(nameof(TradeTickerTextPrv));
            }
        }
        public static string TradeTickerTextNext
        {
            get { return _tradeTickerTextNext; }
            set
            {
                _tradeTickerTextNext = value;
                Notify(nameof(TradeTickerTextNext));
            }
        }

        private static string _ttBowMargin;
        /// <summary>
        /// The property name differs from its backing field _ttBowMargin. Notify receives the
        /// property name through nameof, so a binding must use ttBowLimitMargin.
        /// </summary>
        public static string ttBowLimitMargin
        {
            get
            { return _ttBowMargin; }
            set
            {
                _ttBowMargin = value;
                Notify(nameof(ttBowLimitMargin));
            }
        }

        /// <summary>
        /// The visibility values here and below are held as strings rather than as Visibility. Any
        /// conversion happens wherever they are consumed, so a misspelt value is not caught when it
        /// is assigned.
        /// </summary>
        public static string separatorVisibility
        {
            get { return _separatorVisibility; }
            set
            {
                _separatorVisibility = value;
                Notify(nameof(separatorVisibility));
            }
        }
        public static string Prev
        {
            get
            { return _prev; }
            set
            {
                _prev = value;
                Notify(nameof(Prev));
            }
        }

        public static string Next
        {
            get
            { return _next; }
            set
            {
                _next = value;
                Notify(nameof(Next));
            }
        }

        /// <summary>
        /// Because this is static, one assignment changes the colour value for every consumer at
        /// once; there is no per-window copy.
        /// </summary>
        public static string BackGroundColor
        {
            get
            { return _backGroundColor; }
            set
            {
                _backGroundColor = value;
                Notify(nameof(BackGroundColor));
            }
        }

        /// <summary>
        /// Each menu visibility property from here on has its own field and notification, and no
        /// setter touches another, so hiding one menu leaves the rest as they were.
        /// </summary>
        private static string _getstartedmenuvisi;
        public static string Getstartedmenuvisi
        {
            get { return _getstartedmenuvisi; }
            set
            {
                _getstartedmenuvisi = value;
                Notify(nameof(Getstartedmenuvisi));
            }
        }

        private static string _marketmenuvisi;
        public static string Marketmenuvisi
        {
            get { return _marketmenuvisi; }
            set
            {
                _marketmenuvisi = value;
                Notify(nameof(Marketmenuvisi));
            }
        }

        private static string _infomenuvisi;
        public static string infomenuvisi
        {
            get { return _infomenuvisi; }
            set
            {
                _infomenuvisi = value;
                Notify(nameof(infomenuvisi));
            }
        }

        private static string _corporateactvisi;
        public static string corporateactvisi
        {
            get { return _corporateactvisi; }
            set
            {
                _corporateactvisi = value;
                Notify(nameof(corporateactvisi));
            }
        }

        /// <summary>
        /// Like the other menu flags, this one keeps its last assigned value until some code sets
        /// it again; nothing in this class resets it.
        /// </summary>
        public static string traderpassvisi
        {
            get { return _traderpassvisi; }
            set
            {
                _traderpassvisi = value;
                Notify(nameof(traderpassvisi));
            }
        }

        private static string _scriphelpvisi;
        public static string scriphelpvisi
        {
            get { return _scriphelpvisi; }
            set
            {
                _scriphelpvisi = value;
                Notify(nameof(scriphelpvisi));
            }
        }

        private static string _tradelimitvisi;
        public static string tradelimitvisi
        {
            get
            { return _tradelimitvisi; }
            set
            {
                _tradelimitvisi = value;
                Notify(nameof(tradelimitvisi));
            }
        }

        private static string _preferencemenuvisi;
        public static string preferencemenuvisi
        {
            get
            { return _preferencemenuvisi; }
            set
            {
                _preferencemenuvisi = value;
                Notify(nameof(preferencemenuvisi));
            }
        }

        private static string _miscellousmenuvisi;
        public static string miscellousmenuvisi
        {
            get
            { return _miscellousmenuvisi; }
            set
            {
                _miscellousmenuvisi = value;
                Notify(nameof(miscellousmenuvisi));
            }
        }
        private static string _ordermenuvisi;
        public static string ordermenuvisi
        {
            get { return _ordermenuvisi; }
            set
            {
                _ordermenuvisi = value;
                Notify(nameof(ordermenuvisi));
            }
        }

        private static string _tradenposemenuvisi;
        public static string Tradenposemenuvisi
        {
            get
            { return _tradenposemenuvisi; }
            set
            {
                _tradenposemenuvisi = value;
                Notify(nameof(Tradenposemenuvisi));
            }
        }
        private static string _auctionmenuvisi;
        public static string auctionmenuvisi
        {
            get
            { return _auctionmenuvisi; }
            set
            {
                _auctionmenuvisi = value;
                Notify(nameof(auctionmenuvisi));
            }
        }

        private static string _toolsmenuvisi;
        public static string toolsmenuvisi
        {
            get
            { return _toolsmenuvisi; }
            set
            {
                _toolsmenuvisi = value;
                Notify(nameof(toolsmenuvisi));
            }
        }
        public static string adminmenuvisi
        {
            get { return _adminmenuvisi; }
            set
            {
                _adminmenuvisi = value;
                Notify(nameof(adminmenuvisi));
            }
        }

        /// <summary>
        /// This is a separate property and is not derived from the individual menu flags above, so
        /// setting it does not update them, and setting them does not update it.
        /// </summary>
        public static string MenuVisibilityAfterTraderLogin
        {
            get
            { return _menuVisibilityAfterTraderLogin; }
            set
            {
                _menuVisibilityAfterTraderLogin = value;
                Notify(nameof(MenuVisibilityAfterTraderLogin));
            }
        }

        /// <summary>
        /// The profiling visibility group starts here. Each of the nine properties is independent,
        /// so enabling one profiling area does not enable any other.
        /// </summary>
        private static string _visibilityOrderProfiling;
        public static string VisibilityOrderProfiling
        {
            get { return _visibilityOrderProfiling; }
            set
            {
                _visibilityOrderProfiling = value;
                Notify(nameof(VisibilityOrderProfiling));
            }
        }

        private static string _visibilityScripProfiling;
        public static string VisibilityScripProfiling
        {
            get
            { return _visibilityScripProfiling; }
            set
            {
                _visibilityScripProfiling = value;
                Notify(nameof(VisibilityScripProfiling));
            }
        }

        private static string _visibilityColumnProfiling;
        public static string VisibilityColumnProfiling
        {
            get
            { return _visibilityColumnProfiling; }
            set
            {
                _visibilityColumnProfiling = value;
                Notify(nameof(VisibilityColumnProfiling));
            }
        }
        private static string _visibilityEmailProfiling;
        public static string VisibilityEmailProfiling
        {
            get
            { return _visibilityEmailProfiling; }
            set
            {
                _visibilityEmailProfiling = value;
                Notify(nameof(VisibilityEmailProfiling));
            }
        }

        private static string _visibilityColorProfiling;
        public static string VisibilityColorProfiling
        {
            get { return _visibilityColorProfiling; }
            set
            {
                _visibilityColorProfiling = value;
                Notify(nameof(VisibilityColorProfiling));
            }
        }
        private static string _visibilityAlertProfiling;
        public static string VisibilityAlertProfiling
        {
            get
            { return _visibilityAlertProfiling; }
            set
            {
                _visibilityAlertProfiling = value;
                Notify(nameof(VisibilityAlertProfiling));
            }
        }
        private static string _visibilityFuctionProfiling;
        public static string VisibilityFuctionProfiling
        {
            get { return _visibilityFuctionProfiling; }
            set
            {
                _visibilityFuctionProfiling = value;
                Notify(nameof(VisibilityFuctionProfiling));
            }
        }
        private static string _visibilitySaveWorkSpaceProfiling;
        public static string VisibilitySaveWorkSpaceProfiling
        {
            get
            { return _visibilitySaveWorkSpaceProfiling; }
            set
            {
                _visibilitySaveWorkSpaceProfiling = value;
                Notify(nameof(VisibilitySaveWorkSpaceProfiling));
            }
        }

        private static string _visibilitySettingProfiling;
        public static string VisibilitySettingProfiling
        {
            get { return _visibilitySettingProfiling; }
            set
            {
                _visibilitySettingProfiling = value;
                Notify(nameof(VisibilitySettingProfiling));
            }
        }

        /// <summary>
        /// Held as a string, so any formatting of the margin has to be done before assignment; the
        /// setter stores the text exactly as given.
        /// </summary>
        private static string _sensexMargin;
        public static string sensexMargin
        {
            get
            { return _sensexMargin; }
            set
            {
                _sensexMargin = value;
                Notify(nameof(sensexMargin));
            }
        }

        /// <summary>
        /// Separate from _VisibileForBow above, with its own notification, so the two visibility
        /// values can differ.
        /// </summary>
        private static string _VisibileToBow;
        public static string VisibileToBow
        {
            get
            { return _VisibileToBow; }
            set
            {
                _VisibileToBow = value;
                Notify(nameof(VisibileToBow));
            }
        }

        /// <summary>
        /// The rights flags from here on are plain bools that only store and notify. None depends
        /// on another, so granting or removing one right leaves all the others unchanged.
        /// </summary>
        public static bool BrokerEmpanelmentRight
        {
            get { return _brokerEmpanelmentRight; }
            set
            {
                _brokerEmpanelmentRight = value;
                Notify(nameof(BrokerEmpanelmentRight));
            }
        }
        public static bool AdminDealerPasswordResetIsenabled
        {
            get { return _adminDealerPasswordResetIsenabled; }
            set
            {
                _adminDealerPasswordResetIsenabled = value;
                Notify(nameof(AdminDealerPasswordResetIsenabled));
            }
        }

        public static bool DealerAddUpdateRight
        {
            get
            { return _dealerAddUpdateRight; }
            set
            {
                _dealerAddUpdateRight = value;
                Notify(nameof(DealerAddUpdateRight));
            }
        }
        public static bool ParentSplitInstrcutionRight
        {
            get
            { return _parentSplitInstrcutionRight; }
            set
            {
                _parentSplitInstrcutionRight = value;
                Notify(nameof(ParentSplitInstrcutionRight));
            }
        }

        public static bool InstructionReportRight
        {
            get { return _instructionReportRight; }
            set
            {
                _instructionReportRight = value;
                Notify(nameof(InstructionReportRight));
            }
        }

        public static bool ViewTransactionRights
        {
            get
            { return _viewTransactionRights; }
            set
            {
                _viewTransactionRights = value;
                Notify(nameof(ViewTransactionRights));
            }
        }

        public static bool InstructionLimitManagementRights
        {
            get
            { return _instructionLimitManagementRights; }
            set
            {
                _instructionLimitManagementRights = value;
                Notify(nameof(InstructionLimitManagementRights));
            }
        }
        /// <summary>
        /// Its setter changes only its own field and does not set any of the other right flags.
        /// </summary>
        public static bool AllDealerTraderRights
        {
            get { return _allDealerTraderRights; }
            set
            {
                _allDealerTraderRights = value;
                Notify(nameof(AllDealerTraderRights));
            }
        }

        /// <summary>
        /// Being static, a right set for one session stays in effect until some code assigns it
        /// again.
        /// </summary>
        public static bool INSTFileSettingsRight
        {
            get
            { return _instFileSettingsRight; }
            set
            {
                _instFileSettingsRight = value;
                Notify(nameof(INSTFileSettingsRight));
            }
        }

        public static bool OtherTerminalPositionRight
        {
            get
            { return _otherTerminalPositionRight; }
            set
            {
                _otherTerminalPositionRight = value;
                Notify(nameof(OtherTerminalPositionRight));
            }
        }

        public static bool BrokerLimitRight
        {
            get
            { return _brokerLimitRight; }
            set
            {
                _brokerLimitRight = value;
                Notify(nameof(BrokerLimitRight));
            }
        }

        public static bool ViewMapBrokerRight
        {
            get
            { return _viewMapBrokerRight; }
            set
            {
                _viewMapBrokerRight = value;
                Notify(nameof(ViewMapBrokerRight));
            }
        }

        public static bool ViewAllBrokersRight
        {
            get
            { return _viewAllBrokersRight; }
            set
            {
                _viewAllBrokersRight = value;
                Notify(nameof(ViewAllBrokersRight));
            }
        }

        /// <summary>
        /// The index text properties are strings, so any formatting of the numbers is done by the
        /// code that assigns them; the fixed and current values have separate fields and are
        /// updated independently.
        /// </summary>
        public static string FixedSensexTxtBlock
        {
            get
            { return _fixedSensexTxtBlock; }
            set
            {
                _fixedSensexTxtBlock = value;
                Notify(nameof(FixedSensexTxtBlock));
            }
        }
        public static string FixedSensexCloseTxtBlock
        {
            get
            { return _fixedSensexCloseTxtBlock; }
            set
            {
                _fixedSensexCloseTxtBlock = value;
                Notify(nameof(FixedSensexCloseTxtBlock));
            }
        }

        public static string FixedBankexCloseTxtBlock
        {
            get
            { return _fixedBankexCloseTxtBlock; }
            set
            {
                _fixedBankexCloseTxtBlock = value;
                Notify(nameof(FixedBankexCloseTxtBlock));
            }
        }
        /// <summary>
        /// Each Current and ChangeInValue property below has its own field and notification, so
        /// updating one text block announces only that block.
        /// </summary>
        private static string _CurrentValueTxtBlock;
        public static string CurrentValueTxtBlock
        {
            get
            { return _CurrentValueTxtBlock; }
            set
            {
                _CurrentValueTxtBlock = value;
                Notify(nameof(CurrentValueTxtBlock));
            }
        }
        private static string _CurrentSensexCloseTxtBlock;
        public static string CurrentSensexCloseTxtBlock
        {
            get
            { return _CurrentSensexCloseTxtBlock; }
            set
            {
                _CurrentSensexCloseTxtBlock = value;
                Notify(nameof(CurrentSensexCloseTxtBlock));
            }
        }
        private static string _CurrentBankexCloseTxtBlock;
        public static string CurrentBankexCloseTxtBlock
        {
            get
            { return _CurrentBankexCloseTxtBlock; }
            set
            {
                _CurrentBankexCloseTxtBlock = value;
                Notify(nameof(CurrentBankexCloseTxtBlock));
            }
        }
        private static string _ChangeInValueTxtBlock;
        public static string ChangeInValueTxtBlock
        {
            get
            { return _ChangeInValueTxtBlock; }
            set
            {
                _ChangeInValueTxtBlock = value;
                Notify(nameof(ChangeInValueTxtBlock));
            }
        }

        /// <summary>
        /// ChangeInValueTxtBlock1 and ChangeInValueTxtBlock2 are separate fields from
        /// ChangeInValueTxtBlock, so each must be assigned on its own.
        /// </summary>
        private static string _ChangeInValueTxtBlock1;
        public static string ChangeInValueTxtBlock1
        {
            get
            { return _ChangeInValueTxtBlock1; }
            set
            {
                _ChangeInValueTxtBlock1 = value;
                Notify(nameof(ChangeInValueTxtBlock1));
            }
        }
        private static string _ChangeInValueTxtBlock2;
        public static string ChangeInValueTxtBlock2
        {
            get
            { return _ChangeInValueTxtBlock2; }
            set
            {
                _ChangeInValueTxtBlock2 = value;
                Notify(nameof(ChangeInValueTxtBlock2));
            }
        }

        /// <summary>
        /// Unlike its neighbours this property and its field belong to the instance, so each
        /// MainWindowVM carries its own trend value.
        /// </summary>
        private string _imgTrend;
        public string imgTrend
        {
            get
            { return _imgTrend; }
            set
            {
                _imgTrend = value;
                Notify(nameof(imgTrend));
            }
        }
        #endregion

        #region PRIVATE
        /// <summary>
        /// Private constants, so only code inside this class can use the two button texts.
        /// </summary>
        private const string AddDealerText = "Add Dealer";
        private const string AddTraderText = "Add Trader";
        /// <summary>
        /// An instance string that starts as null until assigned.
        /// </summary>
        private string flag_close;
        /// <summary>
        /// The header properties below are given defaults by static field initialisers, so they
        /// hold these texts from the first use of the type, before any instance exists. Since they
        /// are static, a change applies to every consumer.
        /// </summary>
        private static string _InstMenuheader1 = "Place Parent Instructions";
        public static string InstMenuheader1
        {
            get
            { return _InstMenuheader1; }
            set
            {
                _InstMenuheader1 = value;
                Notify(nameof(InstMenuheader1));
            }
        }
        private static string _BrokerEmpanelmentHeader = "Broker Empanelment";
        public static string BrokerEmpanelmentHeader
        {
            get
            { return _BrokerEmpanelmentHeader; }
            set
            {
                _BrokerEmpanelmentHeader = value;
                Notify(nameof(BrokerEmpanelmentHeader));
            }
        }

        /// <summary>
        /// The blank line inside this setter does not change behaviour: the value is still stored
        /// before Notify is called, like the other headers.
        /// </summary>
        private static string _InstMenuheader2 = "Place Split Instructions";
        public static string InstMenuheader2
        {
            get
            { return _InstMenuheader2; }
            set
            {
                _InstMenuheader2 = value;

                Notify(nameof(InstMenuheader2));
            }
        }
        private static string _InstMenuheader3 = "INSTRUCTION UPLOAD WINDOW";
        public static string InstMenuheader3
        {
            get
            { return _InstMenuheader3; }
            set
            {
                _InstMenuheader3 = value;
                Notify(nameof(InstMenuheader3));
            }
        }
        private static string _InstMenuheader4 = "File Settings";
        public static string InstMenuheader4
        {
            get
            { return _InstMenuheader4; }
            set
            {
                _InstMenuheader4 = value;
                Notify(nameof(InstMenuheader4));
            }
        }
        /// <summary>
        /// The parent, split and parent-split header texts are three separate fields, so renaming
        /// one tab heading does not change the others.
        /// </summary>
        private static string _ParentInstructionheader = "Parent Instructions";
        public static string ParentInstructionheader
        {
            get
            { return _ParentInstructionheader; }
            set
            {
                _ParentInstructionheader = value;
                Notify(nameof(ParentInstructionheader));
            }
        }
        private static string _SplitInstructionheader = "Split Instructions";
        public static string SplitInstructionheader
        {
            get
            { return _SplitInstructionheader; }
            set
            {
                _SplitInstructionheader = value;
                Notify(nameof(SplitInstructionheader));
            }
        }
        private static string _ParentSplitInstructionheader = "Parent Split Instructions";
        public static string ParentSplitInstructionheader
        {
            get { return _ParentSplitInstructionheader; }
            set
            {
                _ParentSplitInstructionheader = value;
                Notify(nameof(ParentSplitInstructionheader));
            }
        }

        /// <summary>
        /// Defaults to "Trades" until some code assigns a different heading.
        /// </summary>
        private static string _Tradeheader = "Trades";
        public static string Tradeheader
        {
            get
            { return _Tradeheader; }
            set
            {
                _Tradeheader = value;
                Notify(nameof(Tradeheader));
            }
        }
        private static string _ViewTransactionheader = "Transaction Details";
        public static string ViewTransactionheader
        {
            get
            { return _ViewTransactionheader; }
            set
            {
                _ViewTransactionheader = value;
                Notify(nameof(ViewTransactionheader));
            }
        }
        /// <summary>
        /// Last of the header defaults. Like the others, the setter stores first and then notifies
        /// with the name from nameof, so the announced name follows any rename of the property.
        /// </summary>
        private static string _InstructionAcknowledgementheader = "Instruction Acknowledgements";
        public static string InstructionAcknowledgementheader
        {
            get
            { return _InstructionAcknowledgementheader; }
            set
            {
                _InstructionAcknowledgementheader = value;
                Notify(nameof(InstructionAcknowledgementheader));
            }
        }
        #endregion
    }
}
