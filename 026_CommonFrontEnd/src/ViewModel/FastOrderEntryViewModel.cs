/*
 * A single shared view model drives a fast order entry window. It keeps the selected scrip's code
 * and id in step, derives default quantity, header text, net position and a best rate from shared
 * memory, and on the configured submit key runs a chain of validations before passing an order to
 * an OrderRequestProcessor. The FOESelectedScripCode setter is the hub: a new positive code runs
 * FOEScripIDChange, the header, ticker and net position refresh, and PopulateScripRates, and
 * FOEScripIDChange writes the id and quantity back. The constructor reads settings through
 * InitialiseMethod before building the scrip lists. It then attaches key and focus handlers to a
 * FastOrderEntryWindow that must already be open, or the lookup yields null. Static fields such as
 * FastPartBool, _isNormalToFastWindow and the FastOrderEntryWindow reference carry state between
 * this class and the callers that open, convert or close the window.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.View.Order;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using NormalOEVM = MarketWatch.Shared.SessionData;
    using Limit = CommonFrontEnd.SharedMemories.Limit;
    partial class FastOrderEntryViewModel : BaseViewModel
    {
        /// <summary>
        /// Backing field for GetInstance. It is created on first access and reused afterwards, so
        /// every caller shares one view model.
        /// </summary>
        private static FastOrderEntryViewModel _fastOrderEntryViewModel;
        /// <summary>
        /// Passed as the segment argument to CommonFunctions.GetScripId when PopulateScripId
        /// removes ids of codes in TempBlockList.
        /// </summary>
        private static Segment _scripSegment;
        /// <summary>
        /// Rebound to cOEData.GetInstance.CPriceTicker each time a new positive scrip code is
        /// selected, so whoever invokes it with scrip details reaches the ticker.
        /// </summary>
        public static Action<BroadcastReceiver.ScripDetails> CPCodeChanged;
        /// <summary>
        /// The window this view model serves. FastExitCommand and SetDefaultFocus return early when
        /// it is null, but SubmitKeyPress and RateKeyPress use it directly, so it must be assigned
        /// before those commands fire.
        /// </summary>
        public static FastOrderEntryWindow FastOrderEntryWindow = null;
        /// <summary>
        /// Set to true only while ModifyMethod or a SquareOffSetDefaultDetails overload runs.
        /// FOEScripIDChange then uses a multiplier of 1 and skips OpenOEIndex, so the client name,
        /// client type and CP code copied from the order or position are not replaced by the
        /// configured defaults.
        /// </summary>
        public static bool _isNormalToFastWindow = false;

        /// <summary>
        /// Shown as FOENetPosition whenever the selected scrip has no entry in ScripNetPosConDict
        /// or its NetQty is zero.
        /// </summary>
        public string FOENetPosition_Text = b.wn.싻쌢();
        public string UnderlyingValue = string.Empty;
        /// <summary>
        /// Number of characters accepted by RestrictTextInput since the timer last cleared the
        /// buffer. A value of 0 means the next character starts a new burst and enables
        /// display5Lthread.
        /// </summary>
        private int _planScripCheckCounter = 0;
        /// <summary>
        /// Characters typed for a quick code lookup. RestrictTextInput appends to it, and
        /// ClearZeroCounter empties it when the timer elapses. It is also emptied on any input
        /// while Chk5Lstatus is off.
        /// </summary>
        private string _scripCodeTyped = string.Empty;
        /// <summary>
        /// Validators write their message into this through a ref parameter. A non-empty value
        /// means the check failed, so each step clears it before calling the next validator.
        /// </summary>
        public string _validateReply = string.Empty;
        public string _validateReplyType = string.Empty;
        /// <summary>
        /// Current side of the window. It starts as B, BuySellClick flips it, and
        /// PopulateScripRates reads the sell side of the book for B and the buy side for S.
        /// </summary>
        public string _buySellFlag = Enumerations.Order.BuySellFlag.B.ToString();
        /// <summary>
        /// Holds the first key of a two-key submit combination between calls to SubmitKeyPress. It
        /// is cleared once the combination completes or fails, or when the buy/sell button or the
        /// window loses focus.
        /// </summary>
        public string ScripCodeStartNmber = string.Empty;
        /// <summary>
        /// One-shot timer whose Elapsed handler ClearZeroCounter resets the typed-code buffer. Its
        /// interval is ScripSearchTimeInterval. RestrictTextInput enables it on the first typed
        /// character and the handler disables it, so each burst of typing gets one window.
        /// </summary>
        private System.Timers.Timer display5Lthread;

        private RelayCommand _buySell_Click;
        private RelayCommand _blockScripGroupsClick;
        private RelayCommand _fastbuy;
        private RelayCommand _refreshBtnClick;
        private RelayCommand _closeWindowOnEscCommand;
        private RelayCommand _fastBuyButtonClick;
        private RelayCommand _submitkeyPress;
        private RelayCommand _qtykeyPress;
        private RelayCommand _rateKeyPress;
        private RelayCommand<TextCompositionEventArgs> _btnScroll_Click;
        private RelayCommand _window_Loaded;

        /// <summary>
        /// Lazily creates the shared instance. The constructor looks up an open
        /// FastOrderEntryWindow and attaches handlers to it, so the first access must come after
        /// that window exists.
        /// </summary>
        public static FastOrderEntryViewModel GetInstance
        {
            get
            {
                if (_fastOrderEntryViewModel == null)
                {
                    _fastOrderEntryViewModel = new FastOrderEntryViewModel();
                }
                return _fastOrderEntryViewModel;
            }
        }
        #region Properties

        string _touchlineValue = string.Empty;
        public string TouchlineValue
        {
            get { return _touchlineValue; }
            set
            {
                _touchlineValue = value; NotifyPropertyChanged(b.wn.싻싧());
            }
        }

        string _fOENetPosition;
        public string FOENetPosition
        {
            get { return _fOENetPosition; }
            set
            {
                _fOENetPosition = value; NotifyPropertyChanged(b.wn.싻슻());
            }
        }

        string _fOEHeader;
        public string FOEHeader
        {
            get
            {
                return _fOEHeader;
            }
            set
            {
                _fOEHeader = value; NotifyPropertyChanged(b.wn.싻싉());
            }
        }

        string _fOEReply;
        public string FOEReply
        {
            get { return _fOEReply; }
            set { _fOEReply = value; NotifyPropertyChanged(b.wn.싻싡()); }
        }

        /// <summary>
        /// Codes offered in the scrip code box. PopulateScripCode rebuilds it without blocked
        /// groups, and, when Scrip4L6LBlock is set, without codes in TempBlockList.
        /// RestrictTextInput selects only codes found here.
        /// </summary>
        List<long> _scripCode;
        public List<long> FOEScripCodeList
        {
            get { return _scripCode; }
            set { _scripCode = value; NotifyPropertyChanged(b.wn.싻싁()); }
        }

        List<string> _scripId;
        public List<string> FOEScripIdList
        {
            get { return _scripId; }
            set { _scripId = value; NotifyPropertyChanged(b.wn.싻싎()); }
        }

        List<string> _retType;
        public List<string> RetType
        {
            get { return _retType; }
            set { _retType = value; NotifyPropertyChanged(b.wn.슦슴()); }
        }

        string _foeSelectedSegName;
        public string FOESelectedSegName
        {
            get { return _foeSelectedSegName; }
            set { _foeSelectedSegName = value; NotifyPropertyChanged(b.wn.싻싰()); }
        }

        string _FOENetPos_NetValue = string.Empty;
        public string FOENetPos_NetValue
        {
            get { return _FOENetPos_NetValue; }
            set { _FOENetPos_NetValue = value; NotifyPropertyChanged(b.wn.싻슶()); }
        }

        string _FOENetPos_NetQty = string.Empty;
        public string FOENetPos_NetQty
        {
            get { return _FOENetPos_NetQty; }
            set { _FOENetPos_NetQty = value; NotifyPropertyChanged(b.wn.싻슴()); }
        }

        /// <summary>
        /// Number of market lots in a default order. FOEScripIDChange sets TotalQty to MarketLot ×
        /// QtyMultiplier, and QtyKeyPress steps by the same amount. OpenOEIndex raises a zero value
        /// to 1.
        /// </summary>
        long _qtyMultiplier = 0;
        public long QtyMultiplier
        {
            get { return _qtyMultiplier; }
            set { _qtyMultiplier = value; NotifyPropertyChanged(b.wn.싻쌜()); }
        }

        string _defaultCPCode;
        public string DefaultCPCode
        {
            get { return _defaultCPCode; }
            set { _defaultCPCode = value; NotifyPropertyChanged(b.wn.싻싿()); }
        }

        string _defaultClientId;
        public string DefaultClientId
        {
            get { return _defaultClientId; }
            set { _defaultClientId = value; NotifyPropertyChanged(b.wn.싻쌚()); }
        }

        string _defaultClientId_NSE;
        public string DefaultClientId_NSE
        {
            get { return _defaultClientId_NSE; }
            set { _defaultClientId_NSE = value; NotifyPropertyChanged(b.wn.싻슭()); }
        }

        string _defaultClientType;
        public string DefaultClientType
        {
            get { return _defaultClientType; }
            set { _defaultClientType = value; NotifyPropertyChanged(b.wn.싻슱()); }
        }

        /// <summary>
        /// Retention chosen after each refresh. When empty, the first RetType entry (EOS) is
        /// selected instead.
        /// </summary>
        string _defaultRetention;
        public string DefaultRetention
        {
            get { return _defaultRetention; }
            set { _defaultRetention = value; NotifyPropertyChanged(b.wn.싻시()); }
        }

        string _defaultMktProt;
        public string DefaultMktProt
        {
            get { return _defaultMktProt; }
            set { _defaultMktProt = value; NotifyPropertyChanged(b.wn.싻슪()); }
        }

        /// <summary>
        /// Compared in upper case by SetDefaultFocus to choose which field gets tab index 1 and
        /// keyboard focus.
        /// </summary>
        string _defaultFocus;
        public string DefaultFocus
        {
            get { return _defaultFocus; }
            set { _defaultFocus = value; NotifyPropertyChanged(b.wn.싻쌄()); }
        }

        /// <summary>
        /// Turns on quick code typing in RestrictTextInput. When false, typed characters only clear
        /// the buffer.
        /// </summary>
        bool _Chk5Lstatus;
        public bool Chk5Lstatus
        {
            get { return _Chk5Lstatus; }
            set { _Chk5Lstatus = value; NotifyPropertyChanged(b.wn.싻싴()); }
        }

        /// <summary>
        /// Per-segment default lot counts, kept as text. OpenOEIndex parses them with
        /// Convert.ToInt32: a null string gives 0, which is then raised to 1, while empty or
        /// non-numeric text throws.
        /// </summary>
        string _DefaultQty_EQT;
        public string DefaultQty_EQT
        {
            get { return _DefaultQty_EQT; }
            set { _DefaultQty_EQT = value; NotifyPropertyChanged(b.wn.싻싦()); }
        }

        string _DefaultQty_DERV;
        public string DefaultQty_DERV
        {
            get { return _DefaultQty_DERV; }
            set { _DefaultQty_DERV = value; NotifyPropertyChanged(b.wn.싻싃()); }
        }

        string _DefaultQty_CUR;
        public string DefaultQty_CUR
        {
            get { return _DefaultQty_CUR; }
            set { _DefaultQty_CUR = value; NotifyPropertyChanged(b.wn.싻싯()); }
        }

        string _DefaultQty_COM;
        public string DefaultQty_COM
        {
            get { return _DefaultQty_COM; }
            set { _DefaultQty_COM = value; NotifyPropertyChanged(b.wn.싻싗()); }
        }

        string _DefaultQty_NSE;
        public string DefaultQty_NSE
        {
            get { return _DefaultQty_NSE; }
            set { _DefaultQty_NSE = value; NotifyPropertyChanged(b.wn.싻싮()); }
        }

        /// <summary>
        /// Configured submit key, compared in upper case. A combination must equal the first key,
        /// the separator and the second key exactly as SubmitKeyPress builds them.
        /// </summary>
        string _SubmitKey;
        public string SubmitKey
        {
            get { return _SubmitKey; }
            set { _SubmitKey = value; NotifyPropertyChanged(b.wn.싻쌛()); }
        }

        string _TLFormat;
        public string TLFormat
        {
            get { return _TLFormat; }
            set { _TLFormat = value; NotifyPropertyChanged(b.wn.싻싂()); }
        }

        /// <summary>
        /// Tab indices bound to the window's controls. SetDefaultFocus assigns 1 to 7 among them
        /// according to DefaultFocus.
        /// </summary>
        int _scripIdTab;
        public int ScripIdTab
        {
            get { return _scripIdTab; }
            set { _scripIdTab = value; NotifyPropertyChanged(b.wn.싻쌒()); }
        }

        int _scripCodeTab;
        public int ScripCodeTab
        {
            get { return _scripCodeTab; }
            set { _scripCodeTab = value; NotifyPropertyChanged(b.wn.싻식()); }
        }

        int _totQtyTab;
        public int TotQtyTab
        {
            get { return _totQtyTab; }
            set { _totQtyTab = value; NotifyPropertyChanged(b.wn.싻싣()); }
        }

        int _revQtyTab;
        public int RevQtyTab
        {
            get { return _revQtyTab; }
            set { _revQtyTab = value; NotifyPropertyChanged(b.wn.싻싈()); }
        }

        int _rateTab;
        public int RateTab
        {
            get { return _rateTab; }
            set { _rateTab = value; NotifyPropertyChanged(b.wn.싻실()); }
        }

        int _retentionTab;
        public int RetentionTab
        {
            get { return _retentionTab; }
            set { _retentionTab = value; NotifyPropertyChanged(b.wn.싻싩()); }
        }

        int _buySellBtnTab;
        public int BuySellBtnTab
        {
            get { return _buySellBtnTab; }
            set { _buySellBtnTab = value; NotifyPropertyChanged(b.wn.싻싘()); }
        }

        /// <summary>
        /// Focus flags raised by SetDefaultFocus and SubmitKeyPress to move focus to a bound
        /// control.
        /// </summary>
        bool _isScripIdFocus = false;
        public bool IsScripIdFocus
        {
            get { return _isScripIdFocus; }
            set { _isScripIdFocus = value; NotifyPropertyChanged(b.wn.싻슺()); }
        }

        bool _isScripCodeFocus = false;
        public bool IsScripCodeFocus
        {
            get { return _isScripCodeFocus; }
            set { _isScripCodeFocus = value; NotifyPropertyChanged(b.wn.싻쌁()); }
        }

        bool _isQtyFocus = false;
        public bool IsQtyFocus
        {
            get { return _isQtyFocus; }
            set { _isQtyFocus = value; NotifyPropertyChanged(b.wn.싻싊()); }
        }

        bool _isRateFocus = false;
        public bool IsRateFocus
        {
            get { return _isRateFocus; }
            set { _isRateFocus = value; NotifyPropertyChanged(b.wn.싻심()); }
        }

        bool _isSubmitBtnFocus = false;
        public bool IsSubmitBtnFocus
        {
            get { return _isSubmitBtnFocus; }
            set { _isSubmitBtnFocus = value; NotifyPropertyChanged(b.wn.싻싽()); }
        }

        long _foeSelectedScripCode;
        public long FOESelectedScripCode
        {
            get { return _foeSelectedScripCode; }
            set
            {
                // Zero or negative codes are stored and announced with a reply message, and none
                // of the refresh steps run, so the rest of the window keeps the previous scrip's
                // data.
                if (value <= 0)
                {
                    _foeSelectedScripCode = value;
                    NotifyPropertyChanged(b.wn.싻슮());
                    FOEReply=b.wn.심싷();
                    return;
                }
                // Re-selecting the current code only re-notifies. This also ends the loop that
                // would otherwise arise, because FOEScripIDChange sets this property back to the
                // same code.
                if (_foeSelectedScripCode == value)
                {
                    NotifyPropertyChanged(b.wn.싻슮());
                    return;
                }
                if (value != 0)
                {
                    // A new code is stored before the refresh steps because each of them reads
                    // FOESelectedScripCode. The order is fixed: id, segment and quantity through
                    // FOEScripIDChange, then header, price ticker, net position, and last the best
                    // rate.
                    FOEReply = string.Empty;
                    _foeSelectedScripCode = value;
                    NotifyPropertyChanged(b.wn.싻슮());

                    // ContainsValue scans every value of objScripMasterDictMap. A code with no
                    // mapped id skips FOEScripIDChange, so its id, segment name and quantity are
                    // not refreshed.
                    if (MasterSharedMemory.objScripMasterDictMap.ContainsValue(value)) FOEScripIDChange(value);
                    PopulateFOEHeader();
                    cOEData.GetInstance.CPriceTicker((int)value);
                    PopulateFOENetPosition();

                    CPCodeChanged = new Action<BroadcastReceiver.ScripDetails>(cOEData.GetInstance.CPriceTicker);

                    PopulateScripRates();
                    FOEReply = string.Empty;
                }
            }
        }

        string _fOESelectedScripId;
        public string FOESelectedScripId
        {
            get { return _fOESelectedScripId; }
            set
            {
                // The raw value is stored and announced before any check, so a blank or unknown id
                // still shows. Only an id present in objScripMasterDictMap moves the selected
                // code, which then runs the code setter's full refresh.
                _fOESelectedScripId = value;  NotifyPropertyChanged(b.wn.싻쌕());
                if (string.IsNullOrEmpty(value) || string.IsNullOrWhiteSpace(value)) { return; }
                if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(value))
                    FOESelectedScripCode = MasterSharedMemory.objScripMasterDictMap[value];
            }
        }

        string _totalQty;
        public string TotalQty
        {
            get
            {
                return _totalQty;
            }
            set
            {
                // Empty text, more than 9 characters, a value of zero or less, or a value at or
                // above Validations.MAXQTYLIMIT sets a reply message and leaves _totalQty
                // unchanged. A null value throws on Length, and non-digit text throws in
                // Convert.ToInt64.
                int length = value.Length;
                if (length == 0)
                {
                    FOEReply = b.wn.심슼();

                    return;
                }
                if (length > 9)
                {
                    FOEReply = b.wn.심쌌();

                    return;
                }
                if (Convert.ToInt64(value) <= 0)
                {
                    FOEReply = b.wn.심쌊();
                    return;
                }
                if (Convert.ToInt64(value) >= Validations.MAXQTYLIMIT)
                {
                    FOEReply = b.wn.심쌍();
                    return;
                }

                // Throws KeyNotFoundException when the selected code is not in
                // objScripMasterDictAll, so a valid scrip must be selected before any quantity is
                // set.
                int marketLot = MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].MarketLot;

                long result = Convert.ToInt32(value);

                // Round it off result to next higher value and
                // divide and multiply with market lot so that it is always divisible by market lot
                long qty = RoundUpByMarketLot((long)marketLot, result);

                _totalQty = Convert.ToString(qty);

                NotifyPropertyChanged(b.wn.싩쌕());
                // The revealed quantity follows the rounded total through CalculateRevQty whenever
                // the total is a whole number of lots.
                if (qty % marketLot == 0)
                    RevealedQty = CommonFunctions.CalculateRevQty((long)marketLot, qty).ToString();
                else
                    RevealedQty = string.Empty;

            }
        }

        string _revealedQty;
        public string RevealedQty
        {
            get { return _revealedQty; }
            set { _revealedQty = value; NotifyPropertyChanged(b.wn.싻슨()); }
        }

        string _rate;
        public string Rate
        {
            get { return _rate; }
            set
            {
                // The market order text, or the string this comparison uses, in any letter case,
                // is stored as ORDER_TYPE_PF_CONV. FOESubmitButton treats that value as a
                // market-type order.
                _rate = value;
                if (value == b.wn.쌢십() || (value.ToUpper() == ConstantMessages.ORDER_TYPE_PF_CONV))
                {
                    _rate = ConstantMessages.ORDER_TYPE_PF_CONV;
                }
                NotifyPropertyChanged(b.wn.쌢쌞());
            }
        }

        string _retTypeSelected;
        public string RetTypeSelected
        {
            get { return _retTypeSelected; }
            set { _retTypeSelected = value; NotifyPropertyChanged(b.wn.싻쌃()); }
        }

        string _clientType;
        public string ClientType
        {
            get { return _clientType; }
            set { _clientType = value; NotifyPropertyChanged(b.wn.쌢싶()); }
        }

        string _clientName;
        public string ClientName
        {
            get { return _clientName; }
            set { _clientName = value; NotifyPropertyChanged(b.wn.싻쌆()); }
        }

        string _cPCode;
        public string CPCode
        {
            get { return _cPCode; }
            set { _cPCode = value; NotifyPropertyChanged(b.wn.싩쌞()); }
        }

        bool _btnBuySellEnable = true;
        public bool btnBuySellEnable
        {
            get { return _btnBuySellEnable; }
            set { _btnBuySellEnable = value; NotifyPropertyChanged(b.wn.싻싏()); }
        }

        /// <summary>
        /// Starts as Buy, matching the B flag in _buySellFlag and the initial window colour.
        /// BuySellClick changes all three together.
        /// </summary>
        string _txtBuyorSellBtn = Enumerations.Order.BuySellTxt.Buy.ToString();
        public string TxtBuyorSellBtn
        {
            get { return _txtBuyorSellBtn; }
            set { _txtBuyorSellBtn = value; NotifyPropertyChanged(b.wn.싻싙()); }
        }

        string _fastWindowColour = b.wn.싪쌘();
        public string FastWindowColour
        {
            get { return _fastWindowColour; }
            set { _fastWindowColour = value; NotifyPropertyChanged(b.wn.싻쌞()); }
        }

        #endregion
        //Constructor
        public FastOrderEntryViewModel()
        {
            // InitialiseMethod runs first so that the default quantities, client and retention
            // settings exist before the lists are built. FastPartBool is still true at this point,
            // so InitialiseMethod skips its rate refresh, which would otherwise read RetType[0]
            // before PopulateClientType fills RetType.
            InitialiseMethod();
            FastPartBool = false;
            // The block check runs before the lists are built because both list builders filter on
            // ScripBlockLst and Scrip4L6LBlock.
            CommonFunctions.BlockUnblockScripGrpOnLoginCheck();
            // PopulateScripCode must run before PopulateScripId, because it rebuilds TempBlockList
            // and PopulateScripId removes ids using that list.
            PopulateScripCode();
            PopulateScripId();
            PopulateClientType();

            // Selecting the first code explicitly sets the segment name, default quantity and id,
            // even when the list builders already selected it.
            if (FOEScripCodeList != null && FOEScripCodeList.Count > 0)
                FOEScripIDChange(FOEScripCodeList[0]);

            // The timer is created but not started. RestrictTextInput enables it when the first
            // character of a burst arrives.
            display5Lthread = new System.Timers.Timer();
            display5Lthread.Elapsed += new System.Timers.ElapsedEventHandler(ClearZeroCounter);
            display5Lthread.Interval = Global.UtilityOrderDetails.GETInstance.ScripSearchTimeInterval;

            // Takes the first open FastOrderEntryWindow. With no such window, the handler lines
            // below throw NullReferenceException.
            FastOrderEntryWindow FastOEWindow = Application.Current.Windows.OfType<FastOrderEntryWindow>().FirstOrDefault();
            // Either Ctrl key is routed to SubmitKeyPress as the second key of a combination.
            FastOEWindow.PreviewKeyDown += new KeyEventHandler(FastOeKeyDown);
            // If the buy/sell button or the window loses focus while a first key is pending, the
            // pending combination is dropped and SubmitKeyPress is called once more.
            FastOEWindow.btnBuySellFOE.LostFocus += new RoutedEventHandler(FastOeScripCodeLostFocus);
            FastOEWindow.Deactivated += new EventHandler(FastOeScripCodeLostFocusEvents);
        }
        public void FastOeScripCodeLostFocus(object sender, RoutedEventArgs e)
        {

             // Acts only when the stored first key equals the first-key value. The buffer is
             // cleared before the call, so the next combination starts fresh.
             if(ScripCodeStartNmber== b.wn.싻싆())
            {
                ScripCodeStartNmber = string.Empty;

                SubmitKeyPress(b.wn.슱());
            }

        }

        private void FastOeScripCodeLostFocusEvents(object sender, System.EventArgs e)
        {
            if (ScripCodeStartNmber== b.wn.싻싆())
            {
                ScripCodeStartNmber = string.Empty;

                SubmitKeyPress(b.wn.슱());
            }
        }

        private void FastOeKeyDown(object sender, KeyEventArgs e)
        {
            // Both Ctrl keys map to the same second-key value. Every other key passes through
            // untouched and is not marked handled.
            switch (e.Key)
            {
                case Key.LeftCtrl:
                case Key.RightCtrl:
                    SubmitKeyPress(b.wn.싻싪());
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Called when Fast Order Entry window is closed on before login
        /// Called on Escape and Close key press
        /// </summary>
        public void FastExitCommand()
        {
            // Returns without effect when no window is assigned, so it can be called before the
            // window is shown.
            if (FastOrderEntryWindow == null)
                return;

            // When MainWindowVM.CloseFastOE is set, the location goes through GetWindowsLocation
            // and the flag is reset; otherwise SetWindowsLocation is called.
            if (MainWindowVM.CloseFastOE)
            {
                CommonFunctions.GetWindowsLocation(FastOrderEntryWindow);
                MainWindowVM.CloseFastOE = false;
            }
            else
                CommonFunctions.SetWindowsLocation(FastOrderEntryWindow);


            // The owner is re-enabled, focused and activated so that input goes back to it once
            // this window hides.
            if (FastOrderEntryWindow.Owner != null)
            {
                FastOrderEntryWindow.Owner.IsEnabled = true;
                FastOrderEntryWindow.Owner.Focus();
                FastOrderEntryWindow.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(FastOrderEntryWindow?.Name);
            // Hide, unlike Close, keeps the WPF window object alive, so the static reference and
            // the singleton view model can be reused next time.
            FastOrderEntryWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Method which checks block scrip groups mode and calls specific function calls.
        /// </summary> 
        public void BlockUnblockFastOE()
        {
            CommonFunctions.MessageForScripGroupBlockUnblock();

        }

        #region Refresh Button
        /// <summary>
        /// Method which can be called at Refresh action
        /// Validates segment login and requests best five for the selected scrip
        /// </summary>
        private void RefreshButtonOnFOE()
        {

            // The session flag is raised while the best-five requests below are issued and lowered
            // at the end.
            NormalOEVM.GETInstance.IsRefreshClickButtobOnNOE = true;
            long segScripCode = -1;

            segScripCode = FOESelectedScripCode;

            // A non-positive selected code cannot be refreshed, so the message is shown and
            // nothing is requested.
            if (segScripCode <= 0)
            {
                FOEReply = b.wn.심싷();
                return;
            }

            _validateReply = string.Empty;

            // Checks the segment login for the scrip with the BOW argument fixed to false. Any
            // reply stops the refresh and is shown.
            Validations.ValidateSegLoginForOrders1(Convert.ToString(segScripCode), ref _validateReply, ref _validateReplyType, false);

            if (_validateReply != string.Empty)
            {
                FOEReply = _validateReply;
                return;
            }

            if (FastOrderEntryWindow != null)
            {
                // Removes and re-adds the window in the windows dictionary so that the entry
                // refers to this instance before best five is requested.
                CommonFunctions.RemoveFromWindowsDict(FastOrderEntryWindow?.Name);
                CommonFunctions.AddInWindowsDict(FastOrderEntryWindow);
            }

            // The code is narrowed with Convert.ToInt32, which throws OverflowException for codes
            // above Int32.MaxValue.
            CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(segScripCode));
            BestFiveVM.MemberQueryBF();
            NormalOEVM.GETInstance.IsRefreshClickButtobOnNOE = false;
        }
        #endregion


        #region BuySell Click


        /// <summary>
        /// Method which can be called at click of buy and sell button
        /// Button toggling and update validation text are done in this method
        /// </summary>
        /// <param name="param"></param>
        public void BuySellClick(object param)
        {
            // The parameter is the button's current caption. "BUY" switches the window to sell;
            // any other caption, "SELL" included, switches it to buy. A null parameter throws on
            // ToString.
            switch (param.ToString().ToUpper())
            {
                case "BUY":
                    TxtBuyorSellBtn = Enumerations.Order.BuySellTxt.Sell.ToString();
                    FastWindowColour = b.wn.싪슧();
                    _buySellFlag = Enumerations.Order.BuySellFlag.S.ToString();
                    break;
                case "SELL":
                default:
                    TxtBuyorSellBtn = Enumerations.Order.BuySellTxt.Buy.ToString();
                    FastWindowColour = b.wn.싪쌘();
                    _buySellFlag = Enumerations.Order.BuySellFlag.B.ToString();
                    break;
            }

            // FOEPopulateScripRates rebuilds the quantity, header and net position.
            // PopulateScripRates then fills Rate from the opposite side of the book for the new
            // side.
            FOEPopulateScripRates();
            PopulateScripRates();
            FOEReply = string.Empty;
        }

        #endregion
        #region Convert to Full OE

        public void ConvertToFullOE()
        {
            // Makes the normal window both the default and the current order entry mode, so later
            // openings use it.
            Global.UtilityOrderDetails.GETInstance.DefaultOrderEntry = OrderEntryWindow.Normal.ToString();
            Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry = Global.UtilityOrderDetails.GETInstance.DefaultOrderEntry;

            // Opens the normal buy or sell window according to cOEData's checked side. If neither
            // side is checked, no window opens, but the fast window is still hidden.
            if (cOEData.GetInstance.BuyChecked)
                MainWindowVM.GetInstance.OrderEntryBuyWindow_Click(Enumerations.Order.BuySellTxt.Buy.ToString());
            else if (cOEData.GetInstance.SellChecked)
                MainWindowVM.OrderEntrySellWindow_Click(Enumerations.Order.BuySellTxt.Sell.ToString());

            FastExitCommand();
        }

        #endregion


        #region Submit Functionality


        /// <summary>
        /// Method is trigerred on press of submit key. Method will check for validation the key pressed
        /// If key pressed valid then method will call io order processor with details of order
        /// </summary>
        /// <param name="parameter"></param>
        private void SubmitKeyPress(object parameter)
        {
            // Focus moves to the buy/sell button before the key is examined, so later focus-loss
            // handlers see the button as the focused control.
            FastOrderEntryWindow.btnBuySellFOE.Focus();
            IsSubmitBtnFocus = true;

            string keypressed = string.Empty;
            // A null parameter is treated the same as the first-key value.
            if (parameter == null)
                keypressed = b.wn.싻싆();
            else
                keypressed = parameter.ToString().ToUpper();

            bool SubmitKeyPressed = false;
            // Single-key path. If SubmitKey equals the key, the order is submitted. Otherwise the
            // key is stored as the first half of a combination and a prompt is shown.
            if (keypressed == b.wn.싻싆())
            {
                if ((SubmitKey.ToUpper() == keypressed))
                {
                    SubmitKeyPressed = true;
                    ScripCodeStartNmber = string.Empty;
                }
                else
                {
                    ScripCodeStartNmber = keypressed;
                    FOEReply = string.Empty;
                    FOEReply= b.wn.싻쌗();
                    return;
                }
            }
            else if (keypressed == b.wn.싻싪())
            {
                // Combination path. The second key is appended after the stored first key and a
                // separator; with nothing stored the result is just the separator and the key. It
                // is compared with SubmitKey and then cleared either way, so a wrong combination
                // must be typed again from the start.
                ScripCodeStartNmber = ScripCodeStartNmber + b.wn.쌜싲() + keypressed;

                // Is the key combination the configured submit key
                if ((SubmitKey.ToUpper() == ScripCodeStartNmber))
                {
                    ScripCodeStartNmber = string.Empty;
                    SubmitKeyPressed = true;
                }
                else
                {
                    ScripCodeStartNmber = string.Empty;
                }
            }
            else
            {
                // Any other key clears the pending state, shows a reply and never submits.
                FOEReply = string.Empty;
                FOEReply= b.wn.싻싇();
                return;
            }

            if (!SubmitKeyPressed)
                return;

            FOESubmitButton();



        }

        #endregion

        #region Programmatic Focus

        public RelayCommand Window_Loaded
        {
            get { return _window_Loaded ?? (_window_Loaded
                    = new RelayCommand(param => this.WindowLoaded(param))); }
        }

        /// <summary>
        /// Needs the FastOrderEntryWindow as the parameter; anything else makes win null and the
        /// next line throws.
        /// </summary>
        private void WindowLoaded(object param)
        {
            FastOrderEntryWindow win = param as FastOrderEntryWindow;

            // Finds the text box inside each editable combo's template by name, forces upper case,
            // and adds the lost-focus handler that validates what was typed.
            TextBox txtFOE = (TextBox)win.cIdFOE.Template.FindName(b.wn.쌋쌣(), win.cIdFOE);
            if (txtFOE != null)
            {
                txtFOE.CharacterCasing = CharacterCasing.Upper;
                txtFOE.LostKeyboardFocus += TxtFOELostFocus;
            }
           

            txtFOE = (TextBox)win.cCodeFOE.Template.FindName(b.wn.쌋쌣(), win.cCodeFOE);
            if (txtFOE != null)
            {
                txtFOE.CharacterCasing = CharacterCasing.Upper;
                txtFOE.LostKeyboardFocus += TxtFOELostFocus;
            }
        }

        private void TxtFOELostFocus(object sender, RoutedEventArgs e)
        {
            TextBox txtbox = (TextBox)sender;
            string tmpScripId = string.Empty;
            long tmpScripCode = 0L;
            // The name of the combo that templates the sender decides whether the typed text is
            // read as a scrip id (this branch) or as a scrip code (the branch below).
            if (((FrameworkElement)((TextBox)sender).TemplatedParent).Name == b.wn.싻슳())
            {
                tmpScripId = txtbox.Text;
                tmpScripCode = CommonFunctions.GetScripCodeFromScripID(tmpScripId);
                // Only a typed id that differs from the current selection is processed, so tabbing
                // through without editing changes nothing.
                if (tmpScripId != FOESelectedScripId)
                {
                    // A typed id is accepted only if it is mapped, its group is not in
                    // ScripBlockLst and its code is not in TempBlockList. Otherwise the box falls
                    // back to the current scrip's id if that passes the same checks, or to a
                    // default text if it does not.
                    if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(tmpScripId) && !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[tmpScripCode].GroupName) && !MasterSharedMemory.TempBlockList.Contains(tmpScripCode))
                    {
                        FOESelectedScripId = tmpScripId;
                    }
                    else
                    {
                        tmpScripCode = FOESelectedScripCode;
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(tmpScripCode) && !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[tmpScripCode].GroupName) && !MasterSharedMemory.TempBlockList.Contains(tmpScripCode))
                            tmpScripId = MasterSharedMemory.objScripMasterDictAll[tmpScripCode].ScripId;
                        else
                            tmpScripId = b.wn.슱();
                    }
                    if (tmpScripId != FOESelectedScripId)
                        FOESelectedScripId = tmpScripId;

                    // The box is rewritten so that it shows the id that was actually selected
                    // rather than the rejected input.
                    txtbox.Text = tmpScripId;
                }
            }
            else
            {
                if (((FrameworkElement)((TextBox)sender).TemplatedParent).Name == b.wn.슨쌁())
                {
                    int parsedScripCode;
                    // Is a Numeric value
                    int.TryParse(txtbox.Text, out parsedScripCode);
                    if (parsedScripCode != 0)
                    {
                        tmpScripCode = Convert.ToInt64(txtbox.Text);
                    }
                    else
                    {
                        tmpScripId = FOESelectedScripId;
                        if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(tmpScripId))
                        {
                            long mappedScripCode = MasterSharedMemory.objScripMasterDictMap[tmpScripId];
                            if (!CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[mappedScripCode].GroupName) && !MasterSharedMemory.TempBlockList.Contains(mappedScripCode))
                                tmpScripCode = mappedScripCode;
                        }
                    }
                    // Nothing is done when the box already shows the selected code.
                    if (txtbox.Text != FOESelectedScripCode.ToString())
                    {
                        if (tmpScripCode != FOESelectedScripCode)
                        {
                            // A known, unblocked code becomes the selection. Any other code
                            // reverts to the current one, and the box is rewritten to match.
                            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(tmpScripCode) && !CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[tmpScripCode].GroupName) && !MasterSharedMemory.TempBlockList.Contains(tmpScripCode))
                                FOESelectedScripCode = tmpScripCode;
                            else
                                tmpScripCode = FOESelectedScripCode;

                        }
                        // A zero result shows the default text instead of "0".
                        if (tmpScripCode == 0L)
                            txtbox.Text = b.wn.슱();
                        else
                            txtbox.Text = tmpScripCode.ToString();
                    }
                }
            }
            // Marks the focus event handled so it does not bubble to parent elements.
            e.Handled = true;
        }

        #endregion



        #region Populate Scrip Lists, Retention type Lists, Client Type List
        // Get Scrip Ids from global list that were filled at login
        private void PopulateScripId()
        {
            // The list is replaced, not cleared, so views bound to FOEScripIdList are notified
            // through the property setter.
            FOEScripIdList = new List<string>();
            if (MasterSharedMemory.objScripMasterDictAll != null && MasterSharedMemory.objScripMasterDictAll.Count > 0)
            {
                // Ids come from every scrip whose group is not in ScripBlockLst, in the
                // dictionary's enumeration order.
                FOEScripIdList = ((from e in MasterSharedMemory.objScripMasterDictAll.Values.Cast<ScripMasterAll>()
                                   where !CommonFunctions.ScripBlockLst.Contains(e.GroupName)
                                   select e.ScripId)).ToList<string>();

                // With Scrip4L6LBlock set, ids of codes in TempBlockList are also removed.
                // TempBlockList is whatever PopulateScripCode last built.
                if (CommonFunctions.Scrip4L6LBlock)
                {
                    // To Handle the exiting block scrips
                    foreach (long blockedScripCode in MasterSharedMemory.TempBlockList)
                    {
                        string tmpScripId = CommonFunctions.GetScripId(blockedScripCode, Exchange.ZALVITRO, _scripSegment);
                        if (FOEScripIdList.Contains(tmpScripId))
                        {
                            FOEScripIdList.Remove(tmpScripId);
                        }
                    }
                }

                // Setting the first id also sets the code through the id setter, which runs the
                // full refresh for that scrip.
                if (FOEScripIdList.Count() > 0)
                    FOESelectedScripId = FOEScripIdList[0];
            }
        }

        private void PopulateScripCode()
        {
            FOEScripCodeList = new List<long>();
            if (MasterSharedMemory.objScripMasterDictAll != null && MasterSharedMemory.objScripMasterDictAll.Count > 0)
            {
                FOEScripCodeList = ((from e in MasterSharedMemory.objScripMasterDictAll.Values.Cast<ScripMasterAll>()
                                     where !CommonFunctions.ScripBlockLst.Contains(e.GroupName)
                                     select e.ScripCode)).ToList<long>();

                if (CommonFunctions.Scrip4L6LBlock)
                {
                    // TempBlockList is rebuilt only when Scrip4L6LBlock is set. It holds codes in
                    // [400000, 499999) or [600000, 699999): for example 400123 and 699998 are
                    // included, while 499999 and 500000 are not.
                    MasterSharedMemory.TempBlockList = ((from e in MasterSharedMemory.objScripMasterDictAll.Values.Cast<ScripMasterAll>()
                                                         where ((e.ScripCode >= 400000 && e.ScripCode < 499999) || (e.ScripCode >= 600000 && e.ScripCode < 699999))
                                                         select e.ScripCode)).ToList<long>();

                    // To Handle the exiting block scrips
                    foreach (long blockedScripCode in MasterSharedMemory.TempBlockList)
                    {
                        // Each blocked code is removed from the code list; Contains and Remove
                        // both scan the list.
                        if (FOEScripCodeList.Contains(blockedScripCode))
                        {
                            FOEScripCodeList.Remove(blockedScripCode);
                        }
                    }
                }



                // Selecting the first code runs the code setter's refresh, so the window always
                // opens on a real scrip when the list is not empty.
                if (FOEScripCodeList.Count() > 0)
                    FOESelectedScripCode = FOEScripCodeList[0];
            }
        }
        // Get Retention types
        private void PopulateClientType()
        {
            RetType = new List<string>();
            // The retention read from settings, or EOD when that is null, is replaced below
            // because RetType always ends up with three entries.
            RetTypeSelected = MainWindowVM.parserOS.GetSetting(b.wn.싻싕(), b.wn.싻싅());

            if (RetTypeSelected == null)
                RetTypeSelected = Enumerations.Order.RetType.EOD.ToString();

            // RetType always holds EOS, EOD and IOC in that order, so the selection ends as
            // DefaultRetention when that is set, and EOS otherwise.
            RetType.Add(Enumerations.Order.RetType.EOS.ToString());
            RetType.Add(Enumerations.Order.RetType.EOD.ToString());
            RetType.Add(Enumerations.Order.RetType.IOC.ToString());
            if (RetType.Count > 0)
            {
                if (string.IsNullOrEmpty(DefaultRetention))
                    RetTypeSelected = RetType[0];
                else
                    RetTypeSelected = DefaultRetention;
            }


        }
        #endregion

        #region Scrip Id, Segment Name,Open Qty change and Available limit

        /// <summary>
        /// Scrip ID Can come from anywhere like History, RMS, PFO, Smile, Fav,etc
        /// Segment Name Changes with scrip code
        /// Default quantity, CPCode, Client Id and client type based on ScripCode
        /// </summary>
        /// <param name="scripCode"></param>
        public void FOEScripIDChange(long scripCode)
        {
            // Codes missing from objScripMasterDictAll are ignored, leaving segment, quantity and
            // id unchanged.
            if (!MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode)) return;
            int SelectedSegNo = MasterSharedMemory.objScripMasterDictAll[scripCode].segmentNo;
            FOESelectedSegName = CommonFunctions.GetSegmentID(scripCode);

            // Conversions from another window use a multiplier of 1 and skip OpenOEIndex, which
            // would otherwise overwrite the client name, type and CP code with defaults.
            if (_isNormalToFastWindow)
            {
                QtyMultiplier = 1;
            }
            else
            {
                OpenOEIndex();
            }

            // Assigned through the TotalQty setter, so the value is validated and rounded.
            // Example: a market lot of 75 with a multiplier of 2 gives 150.
            TotalQty = Convert.ToString(MasterSharedMemory.objScripMasterDictAll[scripCode].MarketLot * QtyMultiplier);
            // When user scroll when scripcode is focused
            if (FOESelectedScripCode != scripCode)
                FOESelectedScripCode = scripCode;


            string objresult = MasterSharedMemory.objScripMasterDictAll[scripCode].ScripId;
            if (FOESelectedScripId != objresult)
                FOESelectedScripId = objresult;
        }

        /// <summary>
        /// Reloads scrip id and scrip code lists and selects the first scrip
        /// </summary>
        public void ReloadScripLists()
        {
            // PopulateScripId runs before PopulateScripCode here, so ids are filtered against the
            // TempBlockList left by the previous PopulateScripCode run.
            PopulateScripId();
            PopulateScripCode();

            if (FOEScripCodeList != null && FOEScripCodeList.Count > 0)
                FOEScripIDChange(FOEScripCodeList[0]);
        }

        /// <summary>
        /// Refreshes scrip details, header, net position, retention and default focus for the selected scrip
        /// </summary>
        public void FOEPopulateScripRates()
        {
            // Full refresh of the current scrip. RetType must already be filled, because
            // RetType[0] is read when DefaultRetention is empty.
            FOEScripIDChange(FOESelectedScripCode);
            PopulateFOEHeader();
            cOEData.GetInstance.CPriceTicker((int)FOESelectedScripCode);
            PopulateFOENetPosition();

            if (string.IsNullOrEmpty(DefaultRetention))
                RetTypeSelected = RetType[0];
            else
                RetTypeSelected = DefaultRetention;

            // Focus is set last, after all bound values are updated.
            SetDefaultFocus();
        }

        private void OpenOEIndex()
        {
            // Uses the segment of FOESelectedScripCode, not an argument. The code setter stores
            // the new code before calling FOEScripIDChange, so the two match on that path.
            int _pSegNo = CommonFunctions.GetSegmentFromScripCode(FOESelectedScripCode);

            // Client name, client type and CP code are reset to the configured fast-entry defaults
            // on every scrip change made by the user.
            ClientName = DefaultClientId;
            ClientType = DefaultClientType;

            CPCode = DefaultCPCode;

            // Chooses the lot multiplier by segment. Segments 1, 5 and 7 record the code in
            // GlobalScripSelectedCode, while 2, 3 and 4 record it in GlobalScripSelectedCodeDerv.
            // Segments 4 and 5 both use DefaultQty_COM, and segment 7 also switches to the NSE
            // default client id. Any other segment keeps the previous multiplier.
            switch (_pSegNo)
            {
                case 1:
                    QtyMultiplier = Convert.ToInt32(DefaultQty_EQT);
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = FOESelectedScripCode;
                    break;
                case 2:
                    QtyMultiplier = Convert.ToInt32(DefaultQty_DERV);
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv = FOESelectedScripCode;
                    break;
                case 3:
                    QtyMultiplier = Convert.ToInt32(DefaultQty_CUR);
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv = FOESelectedScripCode;
                    break;
                case 4:
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv = FOESelectedScripCode;
                    QtyMultiplier = Convert.ToInt32(DefaultQty_COM);
                    break;
                case 5:
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = FOESelectedScripCode;
                    QtyMultiplier = Convert.ToInt32(DefaultQty_COM);
                    break;
                case 7:
                    UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = FOESelectedScripCode;
                    ClientName = DefaultClientId_NSE;
                    QtyMultiplier = Convert.ToInt32(DefaultQty_NSE);
                    break;
                default:
                    break;
            }
            // A zero multiplier is raised to 1, so the default quantity is at least one lot and is
            // never rejected as zero by the TotalQty setter.
            if (QtyMultiplier == 0)
                QtyMultiplier = 1;

        }

        #endregion

        #region Populate Header

        /// <summary>
        /// Builds the header line with segment, trader limit, client details and scrip details
        /// </summary>
        public void PopulateFOEHeader()
        {
            string orderType = b.wn.싻슬();
            string separator = b.wn.쌋식();
            string segment = string.Empty;
            string traderLimit = string.Empty;
            string scripDetails = string.Empty;
            string header = string.Empty;
            string underlying = string.Empty;
            FOEHeader = string.Empty;

            // The segment number picks the short name, the g_Limit entry (index 0 for segments 1
            // and 2, index 2 for 3, index 3 for 4 and 5, none for 7) and the detail text.
            int segmentNo = CommonFunctions.GetSegmentFromScripCode(FOESelectedScripCode);
            switch (segmentNo)
            {
                case 1:
                    segment = Enumerations.Order.shortScripSegment.EQX.ToString();
                    if (Limit.g_Limit != null && Limit.g_Limit.Length != 0)
                        traderLimit = CommonFunctions.FOE_GetTraderLimit(Limit.g_Limit[0], traderLimit, true);
                    scripDetails = CPCode + separator + MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].GroupName;
                    break;
                case 2:
                    segment = Enumerations.Order.shortScripSegment.EDX.ToString();
                    if (Limit.g_Limit != null && Limit.g_Limit.Length != 0)
                        traderLimit = CommonFunctions.FOE_GetTraderLimit(Limit.g_Limit[0], traderLimit, true);
                    // The expiry is parsed with a fixed exact format and re-printed in another; a
                    // stored date in any other form throws FormatException out of this method.
                    string derivativeExpiry = MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].ExpiryDate;
                    string derivativeExpiryDate = DateTime.ParseExact(derivativeExpiry, b.wn.싻싱(), CultureInfo.InvariantCulture).ToString(b.wn.슻쌂());
                    // The underlying value is appended with its prefix only when it is not blank.
                    PopulateUnderlyingValue(segmentNo);
                    if (string.IsNullOrEmpty(UnderlyingValue) || string.IsNullOrWhiteSpace(UnderlyingValue))
                        underlying = string.Empty;
                    else
                        underlying = b.wn.싊싂() + UnderlyingValue;
                    scripDetails = CPCode + separator + derivativeExpiryDate + underlying;
                    break;
                case 3:
                    segment = Enumerations.Order.shortScripSegment.CDX.ToString();
                    if (Limit.g_Limit != null && Limit.g_Limit.Length != 0)
                        traderLimit = CommonFunctions.FOE_GetTraderLimit(Limit.g_Limit[2], traderLimit, true);
                    string currencyExpiry = MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].ExpiryDate;
                    string currencyExpiryDate = DateTime.ParseExact(currencyExpiry, b.wn.싻싱(), CultureInfo.InvariantCulture).ToString(b.wn.슻쌂());
                    PopulateUnderlyingValue(segmentNo);
                    if (string.IsNullOrEmpty(UnderlyingValue) || string.IsNullOrWhiteSpace(UnderlyingValue))
                        underlying = string.Empty;
                    else
                        underlying = b.wn.싊싂() + UnderlyingValue;
                    scripDetails = CPCode + separator + currencyExpiryDate + underlying;
                    break;
                case 4:
                    segment = Enumerations.Order.shortScripSegment.COM.ToString();
                    if (Limit.g_Limit != null && Limit.g_Limit.Length != 0)
                        traderLimit = CommonFunctions.FOE_GetTraderLimit(Limit.g_Limit[3], traderLimit, true);
                    PopulateUnderlyingValue(segmentNo);
                    if (string.IsNullOrEmpty(UnderlyingValue) || string.IsNullOrWhiteSpace(UnderlyingValue))
                        underlying = string.Empty;
                    else
                        underlying = b.wn.싊싂() + UnderlyingValue;
                    scripDetails = CPCode + underlying;
                    break;
                case 5:
                    segment = Enumerations.Order.shortScripSegment.EGR.ToString();
                    if (Limit.g_Limit != null && Limit.g_Limit.Length != 0)
                        traderLimit = CommonFunctions.FOE_GetTraderLimit(Limit.g_Limit[3], traderLimit, true);
                    scripDetails = CPCode + separator + MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].GroupName;
                    break;
                case 7:
                    segment = Enumerations.Order.shortScripSegment.NEQUITY.ToString();
                    scripDetails = MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].GroupName;
                    break;
            }

            // Seven parts joined by separators; empty parts still keep their separators. For
            // segment 7 the empty trader limit leaves two separators in a row, and for an unlisted
            // segment number both the segment and the scrip details are empty.
            header = orderType + separator + segment + separator + traderLimit + separator + ClientName + separator + b.wn.쌢십() + separator + ClientType + separator + scripDetails;
            FOEHeader = header;
        }

        /// <summary>
        /// Populates the underlying value of the selected derivative scrip
        /// </summary>
        /// <param name="segmentNo"></param>
        private void PopulateUnderlyingValue(int segmentNo)
        {
            long assetToken = -1L;
            UnderlyingValue = string.Empty;

            // Only codes found in objMasterDerivativeDictBaseZALVITRO have an asset token; for any
            // other code the underlying value stays empty.
            if (!MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.ContainsKey(FOESelectedScripCode))
                return;

            assetToken = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[FOESelectedScripCode].AssestTokenNum;

            switch (segmentNo)
            {
                case 2:
                    // Asset tokens above 99999 are read from broadcast scrip details; smaller
                    // tokens are looked up in the indices dictionary.
                    if (assetToken > 99999)
                    {
                        int decimals = CommonFunctions.GetDecimal((int)assetToken, b.wn.슱(), b.wn.슱());
                        BroadcastReceiver.ScripDetails assetDetails = (from e in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict
                                                                       where e.Key == assetToken
                                                                       select e.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();

                        // Price priority: last traded rate when there have been trades, else the
                        // previous close when non-zero, else the close rate, and finally
                        // CommonFunctions.GetPrice when all of those are zero.
                        double price = 0;
                        if (assetDetails.NoOfTrades_l > 0)
                            price = assetDetails.LastTradeRate_l;
                        else if (assetDetails.PrevClosePrice_l != 0)
                            price = assetDetails.PrevClosePrice_l;
                        else
                            price = assetDetails.CloseRate_l;

                        if (price == 0)
                        {
                            price = CommonFunctions.GetPrice(assetToken);
                        }

                        // The format argument is already a string from FormatRate, so the 0.00 or
                        // 0.0000 pattern leaves it as is; the decimals come from FormatRate. When
                        // the formatted last traded rate equals the compared text, a different
                        // text is shown instead of the price.
                        if (decimals == 4)
                            UnderlyingValue = string.Format("{0:0.0000}", CommonFunctions.FormatRate(assetDetails.LastTradeRate_l, decimals) == b.wn.쌋쌀() ? b.wn.슱() : CommonFunctions.FormatRate(price, decimals));
                        else
                            UnderlyingValue = string.Format("{0:0.00}", CommonFunctions.FormatRate(assetDetails.LastTradeRate_l, decimals) == b.wn.쌋쌀() ? b.wn.슱() : CommonFunctions.FormatRate(price, decimals));
                    }
                    else
                    {
                        // The index value is divided by 10^2, so 1234567 is shown as "12345.67". A
                        // token absent from objIndicesDict leaves the value empty.
                        if (BroadcastMaster.BroadcastMasterMemory.objIndicesDict.ContainsKey((int)assetToken))
                            UnderlyingValue = string.Format("{0:0.00}", (BroadcastMaster.BroadcastMasterMemory.objIndicesDict[(int)assetToken].IndexValue / Math.Pow(10, 2)));
                    }
                    break;
                case 3:
                    UnderlyingValue = CommonFunctions.GetCurrencyUnderlyingValue((int)FOESelectedScripCode, assetToken);
                    break;
                case 4:
                    UnderlyingValue = CommonFunctions.GetCommodityUnderlyingValue((int)FOESelectedScripCode, assetToken);
                    break;
            }
        }

        #endregion

        #region Populate NetPosition

        /// <summary>
        /// Populates net quantity and average rate of the selected scrip
        /// </summary>
        public void PopulateFOENetPosition()
        {
            long objScripCode = FOESelectedScripCode;

            // No entry, or an entry with zero NetQty, shows the placeholder text and clears both
            // parts.
            if (MemoryManager.ScripNetPosConDict.ContainsKey(objScripCode))
            {
                if (MemoryManager.ScripNetPosConDict[objScripCode].NetQty == 0)
                {
                    FOENetPos_NetQty = string.Empty;
                    FOENetPos_NetValue = string.Empty;
                    FOENetPosition = FOENetPosition_Text;
                    return;
                }

                long QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[objScripCode].QuantityMultiplier;
                int Precision = MasterSharedMemory.objScripMasterDictAll[objScripCode].Precision;

                FOENetPos_NetQty = MemoryManager.ScripNetPosConDict[objScripCode].NetQty.ToString();
                // Average rate = NetValue_d / (NetQty × QuantityMultiplier × tradable lot value),
                // then divided by 10^Precision. Example: NetValue_d 250000, NetQty 10, multiplier
                // 1 and lot value 1 give 25000, which with Precision 2 is "250.00".
                double avgRate = (MemoryManager.ScripNetPosConDict[objScripCode].NetValue_d / (MemoryManager.ScripNetPosConDict[objScripCode].NetQty
                                            * QuantityMultiplier * CommonFunctions.GetTradableLotValue(objScripCode)));
                if (Precision == 4)
                    FOENetPos_NetValue = string.Format("{0:0.0000}", (avgRate / Math.Pow(10, Precision)));
                else
                    FOENetPos_NetValue = string.Format("{0:0.00}", (avgRate / Math.Pow(10, Precision)));

                // The displayed text joins a label, the net quantity, a middle label and the
                // average rate.
                FOENetPosition = b.wn.싻싳() + FOENetPos_NetQty + b.wn.싎쌂() + FOENetPos_NetValue;
            }
            else
            {
                FOENetPos_NetQty = string.Empty;
                FOENetPos_NetValue = string.Empty;

                FOENetPosition = FOENetPosition_Text;
            }
        }


        #endregion

        #region Populate Best Five

        /// <summary>
        /// Method populates best rate for the scrip selected in current window
        /// </summary>
        private void PopulateScripRates()
        {
            // A non-positive code shows the no-scrip message and leaves Rate untouched.
            if (FOESelectedScripCode <= 0)
            {
                FOEReply=b.wn.심싷();
                return;
            }

            if (!MasterSharedMemory.objScripMasterDictAll.ContainsKey(FOESelectedScripCode))
            {
                return;
            }

            int Precision = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(FOESelectedScripCode)].Precision;
            // The broadcast dictionary is scanned for the code. With no entry, an empty
            // ScripDetails is used, which leads to an empty rate.
            BroadcastReceiver.ScripDetails scripDet = (from e in BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict
                                                       where e.Key == FOESelectedScripCode
                                                       select e.Value).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();

            BroadcastReceiver.ScripDetails _scripDetailsConsumerModel = new BroadcastReceiver.ScripDetails();
            _scripDetailsConsumerModel = MainWindowVM.UpdateScripDataFromMemory(scripDet);

            if (_scripDetailsConsumerModel != null)
            {
                int divisor = 0;
                double _bestRate = 0.0;
                // Rate is cleared before the lookup, so any path that finds no usable price leaves
                // the box empty.
                Rate = string.Empty;

                int Segment = CommonFunctions.GetSegmentFromScripCode(FOESelectedScripCode);
                // The divisor selects the formatting. 0 gives two decimals and 1 (segment 3) gives
                // four, both after dividing by 10^Precision. Example: a best rate of 12345 with
                // Precision 2 is "123.45"; 123456 with Precision 4 in segment 3 is "12.3456".
                if (Segment == 3) divisor = 1;

                if (_scripDetailsConsumerModel.listBestFive != null && _scripDetailsConsumerModel.listBestFive.Count() > 0)
                {
                    // A buy order is priced at the best sell rate at level 0 of the book, and a
                    // sell order at the best buy rate.
                    if (_buySellFlag == Enumerations.Order.BuySellFlag.B.ToString())
                    {
                        if (_scripDetailsConsumerModel.listBestFive[0].SellRateL != 0)
                        {
                            _bestRate = _scripDetailsConsumerModel.listBestFive[0].SellRateL;
                        }
                        else
                        {
                            if (Segment == 4)
                            {
                                if (_scripDetailsConsumerModel.listBestFive[0].SellRateL == 0 && _scripDetailsConsumerModel.listBestFive[0].SellQtyL > 0)
                                {
                                    _bestRate = _scripDetailsConsumerModel.listBestFive[0].SellRateL;
                                    divisor = 2;
                                }
                            }
                        }
                    }
                    else if (_buySellFlag == Enumerations.Order.BuySellFlag.S.ToString())
                    {
                        if (_scripDetailsConsumerModel.listBestFive[0].BuyRateL != 0)
                        {
                            _bestRate = _scripDetailsConsumerModel.listBestFive[0].BuyRateL;
                        }
                        else
                        {
                            if (Segment == 4)
                            {
                                if (_scripDetailsConsumerModel.listBestFive[0].BuyRateL == 0 && _scripDetailsConsumerModel.listBestFive[0].BuyRateL > 0)
                                {
                                    _bestRate = _scripDetailsConsumerModel.listBestFive[0].BuyRateL;
                                    divisor = 2;
                                }
                            }
                        }
                    }
                }

                switch (divisor)
                {
                    case 0:
                        Rate = string.Format("{0:0.00}", (_bestRate / Math.Pow(10, Precision)));
                        break;
                    case 1:
                        Rate = string.Format("{0:0.0000}", (_bestRate / Math.Pow(10, Precision)));
                        break;
                    case 2:
                        Rate = string.Format("{0:0.00}", (_bestRate));
                        break;
                    default:
                        Rate = string.Empty;
                        break;
                }

                // A zero best rate leaves Rate empty, which FOESubmitButton later treats as a
                // market-type order.
                if (_bestRate == 0)
                    Rate = string.Empty;
            }
        }

        #endregion
        #region Normal to Fast Order Window Conversion

        /// <summary>
        /// Called when Convert to Fast Order Window is called
        /// Fills quantity, revealed quantity, rate, client details and retention from the pending order
        /// </summary>
        /// <param name="scripcode"></param>
        /// <param name="orderNumber"></param>
        public void ModifyMethod(long scripcode, string orderNumber)
        {
            // The flag stays set through the scrip change and refresh below, so OpenOEIndex does
            // not replace the client name, type and CP code copied from the order. It is cleared
            // at the end. Nothing happens when the order number is not in OrderDictionary.
            _isNormalToFastWindow = true;

            if (MemoryManager.OrderDictionary.ContainsKey(orderNumber))
            {
                // Throws when the scrip is not in objScripMasterDictAll; the precision is needed
                // to scale the stored price.
                int Precision = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripcode)].Precision;
                TotalQty = MemoryManager.OrderDictionary[orderNumber].PendingQuantity.ToString();
                RevealedQty = MemoryManager.OrderDictionary[orderNumber].RevealQty.ToString();
                // The stored integer price is scaled down by 10^Precision, so 12345 with Precision
                // 2 becomes "123.45".
                Rate = (MemoryManager.OrderDictionary[orderNumber].Price / Math.Pow(10, Precision)).ToString();
                ClientType = MemoryManager.OrderDictionary[orderNumber].ClientType;
                RetTypeSelected = MemoryManager.OrderDictionary[orderNumber].OrderRetentionStatus;
                ClientName = MemoryManager.OrderDictionary[orderNumber].ClientId;
                CPCode = MemoryManager.OrderDictionary[orderNumber].ParticipantCode;
                FOESelectedScripCode = scripcode;
                FOEPopulateScripRates();
                _isNormalToFastWindow = false;
            }
        }

        /// <summary>
        /// Called from Position trade in Normal OE
        /// </summary>
        /// <param name="scripCode"></param>
        /// <param name="cWSWDetailPositionModel"></param>
        internal void SquareOffSetDefaultDetails(long scripCode, CWSWDetailPositionModel cWSWDetailPositionModel)
        {
            // Same flag handling as ModifyMethod, so the position's client details survive the
            // scrip change below.
            _isNormalToFastWindow = true;

            int Precision = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;

            // The order quantity is the absolute net quantity, so a net of -300 gives "300". It
            // passes through the TotalQty setter and is rounded to whole market lots.
            if (cWSWDetailPositionModel.NetQty < 0)
                TotalQty = Convert.ToString(cWSWDetailPositionModel.NetQty * -1);
            else
                TotalQty = Convert.ToString(cWSWDetailPositionModel.NetQty);
            string tempClientLst = string.Empty;
            // The segment test reads FOESelectedSegName, which still reflects the scrip selected
            // before this call; scripCode is applied further down.
            if (FOESelectedSegName == Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                // For this segment the position's client is looked up by login id among BOW
                // clients. CPCode is cleared first and then set from participant users that have
                // ExchangeID 2, the client's FullLoginId and the matching flag; the last match
                // wins, and no match leaves CPCode empty.
                if (MasterSharedMemory.objBOWClientMasterDictBase != null && MasterSharedMemory.objBOWClientMasterDictBase.Count() > 0 &&
                  MasterSharedMemory.objBOWClientMasterDictBase.Values.Any(cc => cc.LoginId == cWSWDetailPositionModel.ClientID))
                {
                    BowClientProfilingModel objClientDetails = MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(cc => cc.LoginId == cWSWDetailPositionModel.ClientID).FirstOrDefault();
                    if (MasterSharedMemory.objBowParticipantUserMaster != null && MasterSharedMemory.objBowParticipantUserMaster.Count() > 0)
                    {
                        CPCode = string.Empty;
                        int exchangeID = 2;

                        foreach (BowParticipantUserModel objPartUser in MasterSharedMemory.objBowParticipantUserMaster)
                        {
                            if (exchangeID == objPartUser.ExchangeID && objPartUser.ClientID == objClientDetails.FullLoginId && objPartUser.Flag == b.wn.쌋쌂())
                                CPCode = objPartUser.ParticipantCode;
                        }

                    }
                }
            }
            else
            {
                // Other segments map the position's complete client id to its short id, but only
                // for the Trader role.
                if (MasterSharedMemory.objClientMasterDict != null && MasterSharedMemory.objClientMasterDict.Count > 0 && NormalOEVM.GETInstance.Role == Role.Trader.ToString())
                {
                    // FirstOrDefault on key/value pairs returns a pair with a null Value when
                    // nothing matches, hence the null check that follows.
                    KeyValuePair<string, MasterSharedMemory.ClientMaster> item = MasterSharedMemory.objClientMasterDict.Where(x => x.Value.CompleteClientId == cWSWDetailPositionModel.ClientID).FirstOrDefault();
                    if (item.Value != null && item.Value.CompleteClientId == cWSWDetailPositionModel.ClientID)
                    {
                        tempClientLst = item.Value.ShortClientId;

                    }
                    else
                    {
                        tempClientLst = string.Empty;
                    }
                }
                else
                {
                    tempClientLst = string.Empty;
                }
            }
            // When no short id was found, the position's own ClientID is used as the client name.
            if (tempClientLst == null || tempClientLst == string.Empty)
                ClientName = cWSWDetailPositionModel.ClientID;
            else
                ClientName = tempClientLst;
            ClientType = cWSWDetailPositionModel.ClientType;
            // Marks that net position validation applies and records the rounded quantity as the
            // square-off quantity before the scrip is selected.
            UtilityOrderDetails.IsNetPositionValidationApplied = true;
            UtilityOrderDetails.GETInstance.SquareOffqty = Convert.ToInt32(TotalQty);
            FOESelectedScripCode = scripCode;
            FOEPopulateScripRates();
            _isNormalToFastWindow = false;
        }
        internal void SquareOffSetDefaultDetails(long scripCode, ScripWiseDetailPositionModel scripWiseDetailPositionMode)
        {
            // Same steps as the CWSWDetailPositionModel overload, reading NetQty, ClientID and
            // ClientType from a ScripWiseDetailPositionModel instead.
            _isNormalToFastWindow = true;

            int Precision = MasterSharedMemory.objScripMasterDictAll[Convert.ToInt32(scripCode)].Precision;

            if (scripWiseDetailPositionMode.NetQty < 0)
                TotalQty = Convert.ToString(scripWiseDetailPositionMode.NetQty * -1);
            else
                TotalQty = Convert.ToString(scripWiseDetailPositionMode.NetQty);
            string tempClientLst = string.Empty;
            if (FOESelectedSegName == Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                if (MasterSharedMemory.objBOWClientMasterDictBase != null && MasterSharedMemory.objBOWClientMasterDictBase.Count() > 0 &&
                  MasterSharedMemory.objBOWClientMasterDictBase.Values.Any(cc => cc.LoginId == scripWiseDetailPositionMode.ClientID))
                {
                    BowClientProfilingModel objClientDetails = MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(cc => cc.LoginId == scripWiseDetailPositionMode.ClientID).FirstOrDefault();
                    if (MasterSharedMemory.objBowParticipantUserMaster != null && MasterSharedMemory.objBowParticipantUserMaster.Count() > 0)
                    {
                        CPCode = string.Empty;
                        int exchangeID = 2;

                        foreach (BowParticipantUserModel objPartUser in MasterSharedMemory.objBowParticipantUserMaster)
                        {
                            if (exchangeID == objPartUser.ExchangeID && objPartUser.ClientID == objClientDetails.FullLoginId && objPartUser.Flag == b.wn.쌋쌂())
                                CPCode = objPartUser.ParticipantCode;
                        }

                    }
                }
            }
            else
            {
                if (MasterSharedMemory.objClientMasterDict != null && MasterSharedMemory.objClientMasterDict.Count > 0 && NormalOEVM.GETInstance.Role == Role.Trader.ToString())
                {
                    KeyValuePair<string, MasterSharedMemory.ClientMaster> item = MasterSharedMemory.objClientMasterDict.Where(x => x.Value.CompleteClientId == scripWiseDetailPositionMode.ClientID).FirstOrDefault();
                    if (item.Value != null && item.Value.CompleteClientId == scripWiseDetailPositionMode.ClientID)
                    {
                        tempClientLst = item.Value.ShortClientId;

                    }
                    else
                    {
                        tempClientLst = string.Empty;
                    }
                }
                else
                {
                    tempClientLst = string.Empty;
                }
            }
            if (tempClientLst == null || tempClientLst == string.Empty)
                ClientName = scripWiseDetailPositionMode.ClientID;
            else
                ClientName = tempClientLst;
            ClientType = scripWiseDetailPositionMode.ClientType;
            UtilityOrderDetails.IsNetPositionValidationApplied = true;
            UtilityOrderDetails.GETInstance.SquareOffqty = Convert.ToInt32(TotalQty);
            FOESelectedScripCode = scripCode;
            FOEPopulateScripRates();
            _isNormalToFastWindow = false;
        }
        #endregion


        #region Restrict Alphabets and Special chkar

        void RestrictTextInput(TextCompositionEventArgs e)
        {
            // Quick code typing is active only with Chk5Lstatus. Characters that cOEData rejects
            // are left to the text box as usual.
            if (Chk5Lstatus)
            {
                bool resCheck = cOEData.GetInstance.RegEx_RestrictText(e.Text);
                if (resCheck)
                {
                    // The first accepted character of a burst starts the timer. When it elapses,
                    // ClearZeroCounter empties the buffer, so a pause starts a new code.
                    if (_planScripCheckCounter == 0)
                    {
                        display5Lthread.Enabled = true;
                    }

                    _planScripCheckCounter = _planScripCheckCounter + 1;

                    _scripCodeTyped += e.Text;

                    if (_scripCodeTyped.Length > 0)
                    {
                        long MaskscripCode;
                        // Fewer than six characters are offset by 500000, so "1234" looks up
                        // 501234; six or more are used as typed.
                        if (_scripCodeTyped.Length < 6)
                            MaskscripCode = Convert.ToInt64(_scripCodeTyped.Trim()) + 500000;
                        else
                            MaskscripCode = Convert.ToInt64(_scripCodeTyped.Trim());

                        // The keystroke is marked handled, so the text box does not receive it;
                        // the selection changes only through FOESelectedScripCode.
                        e.Handled = true;

                        // Only codes in the filtered list can be selected, so blocked codes cannot
                        // be reached by typing.
                        if (FOEScripCodeList.Contains(MaskscripCode))
                        {
                            int tempIndex = FOEScripCodeList.IndexOf(MaskscripCode);
                            if (tempIndex != -1)
                                FOESelectedScripCode = FOEScripCodeList[tempIndex];
                        }
                    }
                }
            }
            else
            {
                _scripCodeTyped = string.Empty;
            }
        }

        #endregion

        #region Read Configurable data
        public void InitialiseMethod()
        {
            // Copies the user's order entry settings into the default properties that OpenOEIndex,
            // PopulateClientType, SetDefaultFocus and the submit path read.
            DefaultCPCode = UtilityOrderDetails.GETInstance.FastCPCode1;
            DefaultClientId = UtilityOrderDetails.GETInstance.FastZALVITROClientId;
            DefaultClientId_NSE = UtilityOrderDetails.GETInstance.FastNSEClientId;
            DefaultClientType = UtilityOrderDetails.GETInstance.SelectedClientType;
            DefaultRetention = UtilityOrderDetails.GETInstance.SelectedRententionType;
            DefaultMktProt = UtilityOrderDetails.GETInstance.MktProtection;
            DefaultFocus = UtilityOrderDetails.GETInstance.DefaultFocusOESettings;
            Chk5Lstatus = UtilityOrderDetails.GETInstance.Default5LChecked_FOE;

            DefaultQty_EQT = UtilityOrderDetails.GETInstance.DefaultQtyEQ;
            DefaultQty_DERV = UtilityOrderDetails.GETInstance.DefaultQtyDER;
            DefaultQty_CUR = UtilityOrderDetails.GETInstance.DefaultQtyCurr;
            DefaultQty_COM = UtilityOrderDetails.GETInstance.DefaultQtyComm;
            DefaultQty_NSE = UtilityOrderDetails.GETInstance.DefaultQtyNSE;
            SubmitKey = UtilityOrderDetails.GETInstance.SelectedKeystroketoSubmitOrder;
            TLFormat = UtilityOrderDetails.GETInstance.SelectedTouchlineData;

            // FastPartBool is true until the constructor has run, so the first call skips the
            // refresh; later calls refresh the window with the new settings.
            if (FastPartBool == false)
                FOEPopulateScripRates();
        }

        #endregion

        #region Default Focus

        /// <summary>
        /// Sets tab order and focus of the window controls as per the default focus setting
        /// </summary>
        private void SetDefaultFocus()
        {
            // Without a window there are no controls to focus, so nothing changes.
            if (FastOrderEntryWindow == null)
                return;

            string focus = DefaultFocus.ToUpper();
            // Each focus choice gives its field tab index 1 and keeps the other fields in the same
            // ring order: id, code, quantity, rate, revealed quantity, retention, button. For
            // example, the quantity choice gives quantity 1, rate 2, revealed 3, retention 4,
            // button 5, id 6 and code 7. An unrecognised value changes neither the tab indices nor
            // the focus.
            if (focus == b.wn.싻슦())
            {
                ScripIdTab = 1;
                ScripCodeTab = 2;
                TotQtyTab = 3;
                RateTab = 4;
                RevQtyTab = 5;
                RetentionTab = 6;
                BuySellBtnTab = 7;
                FastOrderEntryWindow.cIdFOE.Focus();
                IsScripIdFocus = true;
            }
            else if (focus == b.wn.싻싺())
            {
                ScripCodeTab = 1;
                TotQtyTab = 2;
                RateTab = 3;
                RevQtyTab = 4;
                RetentionTab = 5;
                BuySellBtnTab = 6;
                ScripIdTab = 7;
                FastOrderEntryWindow.cCodeFOE.Focus();
                IsScripCodeFocus = true;
            }
            else if (focus == b.wn.싻싋())
            {
                TotQtyTab = 1;
                RateTab = 2;
                RevQtyTab = 3;
                RetentionTab = 4;
                BuySellBtnTab = 5;
                ScripIdTab = 6;
                ScripCodeTab = 7;
                FastOrderEntryWindow.cQtyFOE.Focus();
                IsQtyFocus = true;
            }
            else if (focus == b.wn.싻싨())
            {
                RateTab = 1;
                RevQtyTab = 2;
                RetentionTab = 3;
                BuySellBtnTab = 4;
                ScripIdTab = 5;
                ScripCodeTab = 6;
                TotQtyTab = 7;
                FastOrderEntryWindow.cRateFOE.Focus();
                IsRateFocus = true;
            }

            if (FastOrderEntryWindow != null)
            {
                // Local tab navigation makes the TabIndex values above control the order of
                // controls within the window.
                KeyboardNavigation.SetTabNavigation(FastOrderEntryWindow, KeyboardNavigationMode.Local);
            }
        }

        #endregion

        #region OrderPlacement methods
        private void FOESubmitButton()
        {
            try
            {
                string _sCode = string.Empty;
                string _sId = string.Empty;
                long _sCodeHex = 0;
                string _ssegment = string.Empty;
                string _revQty = string.Empty;

                string _price = string.Empty;
                string _securityId = string.Empty;
                string _cAccount = string.Empty;
                string _orderType = Enumerations.Order.Modes.A.ToString();
                string _retType = string.Empty;

                _validateReply = string.Empty;
                _validateReplyType = string.Empty;

                OrderModel objOrderModel = new OrderModel();

                FOEReply = string.Empty;

                int isNewIOC = 0;

                string _msgIdentifier = string.Empty;
                string _qty = string.Empty;

                bool _isNewIOC = false;
                bool _allOrNone = false;

                string _buySell = Enumerations.Order.BuySellFlag.B.ToString();

                // The id and retention are trimmed at both ends; a null selection stays null and
                // is left to the validators.
                _sId = FOESelectedScripId?.TrimStart().TrimEnd();
                _sCodeHex = FOESelectedScripCode;
                _sCode = Convert.ToString(_sCodeHex);

                _qty = TotalQty;
                _revQty = RevealedQty;

                _price = Rate;

                _retType = RetTypeSelected?.TrimStart().TrimEnd();
                _ssegment = CommonFunctions.GetSegmentID(_sCodeHex);

                // Orders for the NEquity segment are flagged as BOW orders. That flag adds a
                // client check, passes the segment name into the retention check, skips the
                // entitlement and limit checks, and picks ProcessBOWRequest.
                if (_ssegment == Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    objOrderModel.IsBOWOrder = true;
                }

                #region validation part

                // An empty rate, the compared text, or ORDER_TYPE_PF_CONV makes a market-type
                // order. Rate is shown as ORDER_TYPE_PF_CONV, a fixed price value is sent, and the
                // message identifier becomes G instead of L.
                if (string.IsNullOrEmpty(_price) || _price == b.wn.쌢십() || _price.ToUpper() == ConstantMessages.ORDER_TYPE_PF_CONV)
                {
                    isNewIOC = 1;
                    Rate = ConstantMessages.ORDER_TYPE_PF_CONV;
                    _price = b.wn.슱();
                }

                if (isNewIOC == 1)
                {
                    _isNewIOC = true;
                    _msgIdentifier = OrderTypeList.G.ToString();
                }
                else if (isNewIOC == 0)
                {
                    _msgIdentifier = OrderTypeList.L.ToString();
                }

                _allOrNone = false;
                _buySell = _buySellFlag;


                // Validation chain. Each validator fills _validateReply by ref, and the first
                // non-empty reply is shown and stops submission. The order is: code, id, segment
                // login, code against id, side, quantity, revealed quantity, then price checks and
                // client checks.
                Validations.ValidateScripCode1(_sCode, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.ValidateScripID1(_sId, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.ValidateSegLoginForOrders1(_sCode, ref _validateReply, ref _validateReplyType, objOrderModel.IsBOWOrder);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.ValidateScodeVsScripId1(_sCode, _sId, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.ValidateBuySellField1(_buySell, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.ValidateQuantity1(_sCode, _qty, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.VaildateRevealQuantity1(_sCode, _revQty, _qty, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }
                // Market-type orders check the order type against the scrip's strategy only when
                // statergyID is not -1. They then check the market protection percentage and the
                // price against the market picture.
                if (isNewIOC == 1)
                {
                    if (!(MasterSharedMemory.objScripMasterDictAll[_sCodeHex].statergyID == -1))
                    {
                        _validateReply = string.Empty;

                        Validations.ValidateOrderTypeforStatergy(_msgIdentifier, ref _validateReply, ref _validateReplyType);

                        if (_validateReply != string.Empty)
                        {
                            FOEReply = _validateReply;
                            return;
                        }
                    }

                    _validateReply = string.Empty;

                    Validations.ValidateMarketProtectionPercentageUI(_sCode, DefaultMktProt, ref _validateReply, ref _validateReplyType);

                    if (_validateReply != string.Empty)
                    {
                        FOEReply = _validateReply;
                        return;
                    }


                    _validateReply = string.Empty;

                    Validations.ValidatePriceAdditionalMarketpicture(_sCode, _ssegment, _buySell, _orderType, _price, _msgIdentifier, ref _validateReply, ref _validateReplyType);

                    if (_validateReply != string.Empty)
                    {
                        FOEReply = _validateReply;
                        return;
                    }
                }

                // Limit orders validate the displayed Rate rather than the local _price copy.
                if (isNewIOC == 0)
                {
                    _validateReply = string.Empty;

                    Validations.ValidatePrice1(_sCode, Rate, ref _validateReply, ref _validateReplyType, 'R');
                    
                    if (_validateReply != string.Empty)
                    {
                        FOEReply = _validateReply;
                        return;
                    }
                }


                _validateReply = string.Empty;

                // For BOW orders the reply variable carries the NEquity segment name into
                // ValidateRetention1 through the ref parameter instead of starting empty.
                if (objOrderModel.IsBOWOrder)
                    _validateReply = Enumerations.Order.ScripSegment.NEquity.ToString();

                Validations.ValidateRetention1(_msgIdentifier, _retType, ref _validateReply, ref _validateReplyType, 'N');
                
                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                Validations.ValidateClientID1(ClientName, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                if (objOrderModel.IsBOWOrder)
                {
                    _validateReply = string.Empty;

                    Validations.ValidateBOWClientId(ClientName, ref _validateReply, ref _validateReplyType);

                    if (_validateReply != string.Empty)
                    {
                        FOEReply = _validateReply;
                        return;
                    }
                }

                _validateReply = string.Empty;

                Validations.ValidateClientType1(ClientType, ClientName, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }


                _validateReply = string.Empty;

                // The CP code validator may change the client type and CP code through ref copies,
                // and they are written back only after its reply has been handled.
                string objmaskTmpclientType = ClientType;
                string objmaskTmpcPCode = CPCode;
                bool well = Validations.ValidateCPCode1(_sCode, ref objmaskTmpclientType, _msgIdentifier, ref objmaskTmpcPCode, ref _validateReply, ref _validateReplyType, b.wn.싏싶());

                if (_validateReply != string.Empty)
                {
                    // A reply starting with the compared prefix is treated as a notice. It clears
                    // the message and continues when the validator returned true, and stops
                    // without a message when it returned false. Any other reply is shown and
                    // stops.
                    if (_validateReply.StartsWith(b.wn.싻싻()))
                    {
                        if (well)
                        {
                            FOEReply = string.Empty;
                        }
                        else
                        {
                            FOEReply = string.Empty;

                            return;
                        }
                    }
                    else
                    {
                        FOEReply = _validateReply;
                        return;
                    }

                }
                ClientType = objmaskTmpclientType;
                CPCode = objmaskTmpcPCode;



                _validateReply = string.Empty;

                Validations.ValidateOrderType1(_msgIdentifier, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    FOEReply = _validateReply;
                    return;
                }

                // A failed CPcodecheck stops submission without setting FOEReply here.
                bool ss = CommonFunctions.CPcodecheck(ClientType, CPCode, _ssegment, ClientName);
                if (!ss)
                {
                    return;
                }
                // Validation End Here

                if (objOrderModel.IsBOWOrder)
                {
                    bool retValue = false;
                    // BOW orders must also pass segment profiling in cOEData before the model is
                    // built.
                    retValue = cOEData.GetInstance.ValidateSegmentBOWProfilings(_sCodeHex);
                    if (!retValue) return;
                }

                objOrderModel.ScreenId = 7;
                // Screen id 7 and all collected fields go into the order model. The pending
                // display quantity is then set to the full total.
                CommonFunctions.ModelCreation(_sCode, _sId, _ssegment, _buySell, _qty, _revQty, _price, _securityId, ClientType, ClientName, _msgIdentifier, _retType, CPCode, _isNewIOC, _allOrNone, DefaultMktProt, _orderType, ref objOrderModel);

                objOrderModel.PendingDisplayQuantity = Convert.ToInt32(TotalQty);
                _validateReply = string.Empty;
                FOEReply = string.Empty;

                #region PMO PNL VALIDATION

                // Business validation for the client type. A reply of the warning type asks Yes/No
                // and No cancels; a reply of any other type is ignored and submission continues.
                Validations.ValidateClientTypeBussinessValidation(_sCode, ClientType, ClientName, ref _validateReply, ref _validateReplyType);

                if (_validateReply != string.Empty)
                {
                    if (_validateReplyType == b.wn.심슥())
                    {
                        _validateReply += b.wn.싨싔();
                        MessageBoxResult messageResult = MessageBox.Show(_validateReply, b.wn.싊쌆(), MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                        if (MessageBoxResult.No == messageResult)
                        {
                            return;
                        }
                    }
                }

                #endregion

                #region TraderEntitlementValidations
                if (objOrderModel.IsBOWOrder != true)
                {
                    _validateReply = string.Empty;
                    // Non-BOW orders need trader entitlement. For one segment value they must also
                    // pass the ASM/GSM check, whose failure returns without setting FOEReply here.
                    bool IsValidEntitlement = Validations.TraderEntitlementValidations(objOrderModel, ref _validateReply, b.wn.싻쌡());
                    if (!IsValidEntitlement)
                    {
                        FOEReply = _validateReply;
                        return;
                    }
                    if (objOrderModel?.Segment == b.wn.슶쌞())
                    {
                        bool IsValidASMGSM = Validations.ValidateASMGSM1(objOrderModel.ScripCode, objOrderModel.Segment, b.wn.싏싍(), ref _validateReplyType);
                        if (!IsValidASMGSM)
                        {
                            return;
                        }
                    }
                }
                #endregion

                #region Open Orders validations
                if (objOrderModel.IsBOWOrder != true)
                {
                    _validateReply = string.Empty;
                    // Two limit checks for non-BOW orders, one on quantity and value and one on
                    // client limits. A warning-type failure asks Yes/No and continues on Yes; any
                    // other failure shows an error box and stops.
                    bool IsValidTradeLimitOrder = Validations.OrderSettingValidationForQtyAndValue(objOrderModel, ref _validateReply, ref _validateReplyType);
                    if (!IsValidTradeLimitOrder)
                    {
                        if (_validateReplyType == b.wn.싽싓())
                        {
                            _validateReply += b.wn.싨슼();
                            MessageBoxResult messageResult = MessageBox.Show(_validateReply, b.wn.심슥(), MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (MessageBoxResult.No == messageResult)
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(_validateReply, b.wn.싂싼(), MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }

                    _validateReply = string.Empty;
                    bool IsValidTradeLimitOrder1 = Validations.OrderSettingValidationForShirtClientLimit(objOrderModel, ref _validateReply, ref _validateReplyType);
                    if (!IsValidTradeLimitOrder1)
                    {
                        if (_validateReplyType == b.wn.싽싓())
                        {
                            _validateReply += b.wn.싨슼();
                            MessageBoxResult messageResult = MessageBox.Show(_validateReply, b.wn.심슥(), MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (MessageBoxResult.No == messageResult)
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(_validateReply, b.wn.싂싼(), MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }
                }
                #endregion

                // The order is sent only when segment validation passes, and the processor's reply
                // text is shown in the window.
                bool retflag = cOEData.GetInstance.ValidateSegment(objOrderModel);

                if (retflag)
                {
                    OrderRequestProcessor obj = new OrderRequestProcessor(new AddOrder());
                    if (objOrderModel.IsBOWOrder)
                        obj.ProcessBOWRequest(objOrderModel);
                    else
                        obj.ProcessRequest(objOrderModel);
                    FOEReply = objOrderModel.ReplyText;
                }
                else
                    return;
                #endregion
            }
            catch (Exception ex )
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }

        /// <summary>
        /// Starts true so that the first InitialiseMethod call in the constructor skips its
        /// refresh. The constructor sets it false right after that call.
        /// </summary>
        public static bool FastPartBool = true;

        #endregion
        #region Key Press events

        #region Refresh Button Command

        /// <summary>
        /// Each command is created on first access and cached in its backing field, so bindings
        /// always receive the same instance.
        /// </summary>
        public RelayCommand RefreshBtnClick
        {
            get { return _refreshBtnClick ?? (_refreshBtnClick = new RelayCommand(param => this.RefreshButtonOnFOE())); }
        }

        #endregion
        /// <summary>
        /// Invokes Fast OE Block trade in this class
        /// </summary>
        public RelayCommand BlockScripGroupsClickFOE
        {
            get { return _blockScripGroupsClick ?? (_blockScripGroupsClick = new RelayCommand(param => this.BlockUnblockFastOE())); }
        }

        #region Fast Buy Button Command
        /// <summary>
        /// Toggles the window between buy and sell
        /// </summary>
        public RelayCommand FastBuyWindow
        {
            get { return _fastbuy ?? (_fastbuy = new RelayCommand(param => this.BuySellClick(param))); }
        }

        #endregion
        #region Buy Sell Button Command

        /// <summary>
        /// Clicking buy/sell and pressing the submit key both go through SubmitKeyPress, so a click
        /// is only a submit when its parameter matches the configured key.
        /// </summary>
        public RelayCommand BuySell_Click
        {
            get { return _buySell_Click ?? (_buySell_Click = new RelayCommand(param => this.SubmitKeyPress(param))); }
        }

        #endregion

        #region Exit From Fast OE Command

        public RelayCommand CloseWindowOnEscCommand
        {
            get { return _closeWindowOnEscCommand ?? (_closeWindowOnEscCommand = new RelayCommand(param => this.FastExitCommand())); }
        }

        #endregion
        #region Fast To Normal OE Method

        public RelayCommand SwitchtoNormalOE
        {
            get { return _fastBuyButtonClick ?? (_fastBuyButtonClick = new RelayCommand(param => this.ConvertToFullOE())); }
        }

        #endregion
        #region Submit Key Command

        public RelayCommand SubmitKeyCommand
        {
            get { return _submitkeyPress ?? (_submitkeyPress = new RelayCommand(param => this.SubmitKeyPress(param))); }
        }

        #endregion
        #region Qty Key Command

        public RelayCommand QtyKeyCommand
        {
            get { return _qtykeyPress ?? (_qtykeyPress = new RelayCommand(param => this.QtyKeyPress(param))); }
        }

        #endregion
        #region Rate Key Command

        public RelayCommand RateKeyCommand
        {
            get { return _rateKeyPress ?? (_rateKeyPress = new RelayCommand(param => this.RateKeyPress(param))); }
        }

        #endregion
        /// <summary>
        /// Bound to text input in the code box; every composition event goes to RestrictTextInput.
        /// </summary>
        public RelayCommand<TextCompositionEventArgs> FiveLakhCalculator
        {
            get { return _btnScroll_Click ?? (_btnScroll_Click = new RelayCommand<TextCompositionEventArgs>(param => this.RestrictTextInput(param))); }
        }
        #endregion

        #region Change Qty and Rate on key press of the assigned key

        private void RateKeyPress(object param)
        {
           
            // Acts only while the rate box has focus. Market-type text is left alone, and any
            // other text must pass ValidatePrice1 before it is stepped up or down.
            if (FastOrderEntryWindow.cRateFOE.IsFocused)
            {
                string objSelecteScripCode = Convert.ToString(FOESelectedScripCode);
                string rateValidateString = string.Empty;
                FOEReply = string.Empty;
                string tmpRate = FastOrderEntryWindow.cRateFOE.Text;
                if (tmpRate == b.wn.쌢십() || (tmpRate.ToUpper() == ConstantMessages.ORDER_TYPE_PF_CONV)) return;

                Validations.ValidatePrice1(objSelecteScripCode, FastOrderEntryWindow.cRateFOE.Text, ref rateValidateString, ref _validateReplyType, 'R');

                if (rateValidateString != string.Empty)
                {
                    FOEReply = rateValidateString;
                    return;
                }
                // The parameter is compared with two values that choose the step direction for
                // RateKeyFunction. The result is written straight into the rate box's Text.
                if (Convert.ToString(param) == b.wn.쌆쌕())
                {
                    FastOrderEntryWindow.cRateFOE.Text = CommonFunctions.RateKeyFunction(FastOrderEntryWindow.cRateFOE.Text, FOESelectedScripCode, b.wn.쌆쌕());

                }
                else if (Convert.ToString(param) == b.wn.쌆슨())
                {
                    FastOrderEntryWindow.cRateFOE.Text = CommonFunctions.RateKeyFunction(FastOrderEntryWindow.cRateFOE.Text, FOESelectedScripCode, b.wn.쌆슨());
                }
            }
        }

        private void QtyKeyPress(object param)
        {
            long lFal = 0;
            // Non-numeric TotalQty parses as 0, so an up step then yields exactly one step.
            long.TryParse(TotalQty, out lFal);
            int SrcmMktLot = MasterSharedMemory.objScripMasterDictAll[FOESelectedScripCode].MarketLot;
            // Steps by MarketLot × QtyMultiplier. With a lot of 75, a multiplier of 1 and a total
            // of 150, up gives 225 and down gives 75; a down step that reaches zero or below is
            // set back to one step.
            if (Convert.ToString(param) == b.wn.쌆쌕())
            {
                lFal = lFal + (SrcmMktLot * QtyMultiplier);
            }
            else if (Convert.ToString(param) == b.wn.쌆슨())
            {
                lFal = lFal - (SrcmMktLot * QtyMultiplier);
                if (lFal <= 0)
                {
                    lFal = (SrcmMktLot * QtyMultiplier);
                }
            }

            // Goes through the TotalQty setter, so a stepped value at or over the limit is
            // rejected with a message and the previous quantity stays.
            TotalQty = Convert.ToString(lFal);
        }

        #endregion
        private long RoundUpByMarketLot(long marketLot, long qty)
        {
            long result;

            // Quantities below one lot become one lot, for example 30 with a lot of 50 gives 50.
            if (qty < marketLot)
            {
                result = marketLot;
                return result;
            }

            string[] split = string.Format("{0:0.00}", qty).Split('.');
            double v1 = Convert.ToDouble(split[0]);
            double v2 = Convert.ToDouble(split[1]);

            if (v2 == 0)
            {
                long tmpqty = (long)v1;
                // Check if already round up value
                if ((tmpqty) % marketLot == 0)
                {
                    result = tmpqty;
                    return result;
                }
                else
                {
                    // Otherwise the quantity rounds up to the next multiple, so 120 with a lot of
                    // 50 gives 150. If that exceeds UtilityOrderDetails.GETInstance.MAXQTYLIMIT it
                    // rounds down to 100 instead; the TotalQty setter's own check uses
                    // Validations.MAXQTYLIMIT.
                    long roundup = qty / marketLot;
                    tmpqty = (roundup + 1) * marketLot;
                    if (tmpqty > UtilityOrderDetails.GETInstance.MAXQTYLIMIT)
                        result = roundup * marketLot;
                    else
                        result = tmpqty;
                    return result;
                }
            }
            else
            {
                long roundup = qty / marketLot;
                long tmpqty = (roundup + 1) * marketLot;
                if (tmpqty > UtilityOrderDetails.GETInstance.MAXQTYLIMIT)
                    result = roundup * marketLot;
                else
                    result = tmpqty;
                return result;
            }
        }

        /// <summary>
        /// Runs on the timer's thread when the typing window elapses. It disables the timer and
        /// resets the buffer and the counter, so the next character starts a new code and
        /// re-enables the timer.
        /// </summary>
        private void ClearZeroCounter(object source, ElapsedEventArgs e)
        {
            ((System.Timers.Timer)source).Enabled = false;

            _scripCodeTyped = string.Empty;
            _planScripCheckCounter = 0;
        }

        /// <summary>
        /// Timer handler that disables its timer and replaces FOEReply with a fixed message.
        /// </summary>
        private void TimerCountClear(object source, ElapsedEventArgs e)
        {
            ((System.Timers.Timer)source).Enabled = false;
            FOEReply = string.Empty;
            FOEReply = b.wn.싻싶();
        }
    }
}
