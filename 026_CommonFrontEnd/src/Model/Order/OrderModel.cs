/*
 * Holds the state of one order as a mutable record that screens bind to, plus a small nested
 * holder for a scrip's code, id and name. Almost every property is a plain get/set over its own
 * backing field, and only a chosen subset raise change notifications through the inherited
 * NotifyPropertyChanged, so bound views refresh only for those. Setting BuySellIndicator is the
 * one place where a value is derived: it stores the side, notifies, then recomputes setcolor from
 * it, which notifies again. No property validates, converts or cross-checks another, so callers
 * must keep related values consistent themselves, such as the numeric and text prices or the
 * quantity fields.
 */
using System;
using CommonFrontEnd.Model.Institution;

namespace CommonFrontEnd.Model.Order
{
    /// <summary>
    /// OrderModel derives from BaseViewModel, which supplies the NotifyPropertyChanged used by the
    /// notifying setters below; every other setter writes its field silently, so a bound view does
    /// not see that change until a notifying property is raised or the binding is refreshed.
    /// </summary>
    public class OrderModel : ViewModel.BaseViewModel
    {
        #region "Private Fields
        /// <summary>
        /// Backing fields start at their type defaults (null strings, zero numbers, false flags,
        /// DateTime.MinValue for the two DateTime fields), except the two with initializers below,
        /// so code reading a freshly built model must be ready for null strings.
        /// </summary>
        private string _internalOrderStatus;
        private int _splitID;
        private int _sliceID;
        private int _partialMsgTag;
        private bool _batchDelStatus;
        private bool _isBatchOrderRetry;
        private bool _notAffectedOrder;
        private bool _isOCOOrder;
        private bool _isRRMOrder;
        private bool _isBatchOrder;
        private bool _isInstOrder;
        private bool _isStopLossOrder;
        private bool _isStopLossTrigger;
        /// <summary>
        /// Starts at -1 rather than 0, a value no zero-based index can hold, so a model never given
        /// a queue position can be told apart from one at the first slot; code that indexes a queue
        /// with it must check for -1 first.
        /// </summary>
        private int _batchOrderQueueIndex = -1;
        private string _grabAction;
        private long _netOrderValue;
        private int _screenId;
        private string _oddLotAudCode;
        private string _currentScreenId;
        private int _pendingDisplayQuantity;
        private int _pendingQuantity;
        private int _revealQty;
        private int _tradedQty;
        private DateTime _sliceTimer;
        private string _batchKey;
        private string _basketOrderKey;
        private bool _basketResubmit;
        private bool _basketFullexec;
        private int _kill_Qty;
        private string _orderKey;
        private string _primarySliceOrderId;
        private string _orderSliceKey;
        private short _replyCode;
        private string _sliceRefId;
        private string _replyText;
        private DateTime _rrmCancelTime;
        private string _exchange;
        private string _segment;
        private int _segmentFlag;
        private string _offerRateS;
        /// <summary>
        /// The text price fields (PriceS, TriggerPriceS, BatchLTPS) are separate from their long
        /// counterparts; writing one form never updates the other.
        /// </summary>
        private string _priceS;
        private long _triggerPrice;
        private string _triggerPriceS;
        private bool _orderFomLoadButton;
        private long _scripCode;
        private string _scripCodeId;
        private string _scripName;
        private string _orderAction;
        private string _senderLocationId;
        private string _orderType;
        private string _newOrderType;
        private bool _grabOrder;
        private long _batchLtp;
        private string _batchLtps;
        private string _buySellIndicator;
        private string _orderId;
        private int _originalQty;
        private long _price;
        private string _clientType;
        private string _group;
        private string _orderNumber;
        private string _orderRemarks;
        private string _orderRetentionStatus;
        private string _participantCode;
        private string _protectionPercentage;
        private string _reason;
        private string _symbol;
        private string _status;
        private int _marketLot;
        private string _tickSize;
        private string _filterType;
        private uint _messageTag;
        private ushort _partitionId;
        private short _execRestatementReason;
        /// <summary>
        /// The timestamp is kept as separate strings with no parsing or range check, so a Month of
        /// "13" or a non-numeric Hour is stored exactly as given.
        /// </summary>
        private string _msecond;
        private string _year;
        private string _month;
        private string _day;
        private string _hour;
        private string _minute;
        private string _second;
        /// <summary>
        /// Written by colorBuySell each time BuySellIndicator is set; callers can also overwrite it
        /// through the public setter, but the next BuySellIndicator assignment replaces that value.
        /// </summary>
        private string _setcolor;
        private int _timeBasedSliceId;
        private int _timeBasedSliceUniqueId;
        /// <summary>
        /// Initialized to string.Empty so TimeBasedIdentifier never returns null before its first
        /// assignment, unlike the other string fields here.
        /// </summary>
        private string _timeBasedIdentifier = string.Empty;
        private TimeBasedStatus _timeBasedStatus;
        private bool _timeBasedInstructionDeleted;
        private bool _isTimebasedInstructionProcessed;
        private string _timeBasedStatusDescription;
        private string _actualApproverId;
        private string _adminUsId;
        private string _alphaChar;
        private string _approverRemarks;
        private string _backOfficeId;
        private bool _batchOrder;
        private bool _blockDeal;
        private string _zalvitroToken;
        private bool _delivery;
        private string _destination;
        private int _discloseVolumeRemaining;
        private string _excelFlag;
        private string _expiryDate;
        private string _field3;
        private string _goodTillCancel;
        private string _goodTillDate;
        private bool _immediateOrCancel;
        private string _institutionalClient;
        private string _instrumentName;
        private string _loginId;
        private string _ltp;
        private int _mode;
        private string _mwLegId;
        private int _noOfParameters;
        private string _nseToken;
        private string _optionType;
        private bool _bowOrder;
        private int _decimalPoint;
        private string _participantType;
        private bool _proClientIndicator;
        private string _rollOver;
        private string _rowState;
        private string _series;
        private string _settlor;
        private string _solicitorPeriod;
        private string _source;
        private string _strikePrice;
        private string _transactionCode;
        private bool _usedForBulkOrders;
        private string _userId;
        private string _userRemarks;
        private int _volumeRemaining;
        private int _token;
        private string _time;
        private string _marketSegmentId;
        private string _execInst;
        private string _freeText3;
        private string _filler_c;
        /// <summary>
        /// Yield is held as a long like Price, with no scaling applied anywhere in this class.
        /// </summary>
        private long _yield;
        /// <summary>
        /// The quantity fields are independent of each other and of _originalQty; nothing here
        /// keeps their sum or difference in step.
        /// </summary>
        private int _leavesQty;
        private int _cumQty;
        private int _cxlQty;
        private int _targetSessionId;
        private int _enteringSessionId;
        private int _instCxlQty;
        private byte _responseType;
        private string _ordStatus;
        private string _actionBy;
        private string _isOnline;
        private string _execType;
        private string _applMsgId;
        private string _clientId;
        private string _triggered;
        private string _productComplex;
        private string _orderSlicingSegment;
        #endregion

        #region "Public Properties"
        /// <summary>
        /// This first run of properties has no side effects: each getter returns its field and each
        /// setter only assigns it.
        /// </summary>
        public string InternalOrderStatus { get => _internalOrderStatus; set => _internalOrderStatus = value; }
        public int SplitID { get => _splitID; set => _splitID = value; }
        public int SliceID { get => _sliceID; set => _sliceID = value; }
        public int PartialMsgTag { get => _partialMsgTag; set => _partialMsgTag = value; }
        public bool BatchDelStatus { get => _batchDelStatus; set => _batchDelStatus = value; }
        public bool IsBatchOrderRetry { get => _isBatchOrderRetry; set => _isBatchOrderRetry = value; }
        public bool NotAffectedOrder { get => _notAffectedOrder; set => _notAffectedOrder = value; }
        public bool IsOCOOrder { get => _isOCOOrder; set => _isOCOOrder = value; }
        public bool IsRRMOrder { get => _isRRMOrder; set => _isRRMOrder = value; }
        public bool IsBatchOrder { get => _isBatchOrder; set => _isBatchOrder = value; }
        public bool isInstOrder { get => _isInstOrder; set => _isInstOrder = value; }
        public bool IsStopLossOrder { get => _isStopLossOrder; set => _isStopLossOrder = value; }
        public bool IsStopLossTrigger { get => _isStopLossTrigger; set => _isStopLossTrigger = value; }

        /// <summary>
        /// Returns -1 until a caller assigns a position, because of the field initializer above.
        /// </summary>
        public int BatchOrderQueueIndex { get => _batchOrderQueueIndex; set => _batchOrderQueueIndex = value; }
        public string GrabAction { get => _grabAction; set => _grabAction = value; }
        /// <summary>
        /// Stored, not computed: it does not follow Price or OriginalQty when those change.
        /// </summary>
        public long NetOrderValue { get => _netOrderValue; set => _netOrderValue = value; }
        public int ScreenId { get => _screenId; set => _screenId = value; }
        public string OddLotAUDCode { get => _oddLotAudCode; set => _oddLotAudCode = value; }
        public string CurrentScreenId { get => _currentScreenId; set => _currentScreenId = value; }
        public int PendingDisplayQuantity { get => _pendingDisplayQuantity; set => _pendingDisplayQuantity = value; }
        public int PendingQuantity { get => _pendingQuantity; set => _pendingQuantity = value; }
        public int RevealQty { get => _revealQty; set => _revealQty = value; }
        public int TradedQty { get => _tradedQty; set => _tradedQty = value; }
        public DateTime SliceTimer { get => _sliceTimer; set => _sliceTimer = value; }
        public string BatchKey { get => _batchKey; set => _batchKey = value; }
        public string BasketOrderKey { get => _basketOrderKey; set => _basketOrderKey = value; }
        public bool BasketResubmit { get => _basketResubmit; set => _basketResubmit = value; }
        public bool BasketFullexec { get => _basketFullexec; set => _basketFullexec = value; }
        public int KillQty { get => _kill_Qty; set => _kill_Qty = value; }
        public string OrderKey { get => _orderKey; set => _orderKey = value; }
        public string PrimarySliceOrderId { get => _primarySliceOrderId; set => _primarySliceOrderId = value; }
        public string OrderSliceKey { get => _orderSliceKey; set => _orderSliceKey = value; }
        public short ReplyCode { get => _replyCode; set => _replyCode = value; }
        public string SliceRefID { get => _sliceRefId; set => _sliceRefId = value; }
        /// <summary>
        /// The setter stores the text before notifying, so a handler that reads ReplyText during
        /// the notification already sees the new value.
        /// </summary>
        public string ReplyText { get => _replyText; set { _replyText = value; NotifyPropertyChanged(nameof(ReplyText)); } }
        public DateTime RRMCancelTime { get => _rrmCancelTime; set => _rrmCancelTime = value; }
        public string Exchange { get => _exchange; set => _exchange = value; }
        public string Segment { get => _segment; set => _segment = value; }
        public int SegmentFlag { get => _segmentFlag; set => _segmentFlag = value; }
        public string OfferRateS { get => _offerRateS; set => _offerRateS = value; }
        public string PriceS { get => _priceS; set => _priceS = value; }
        public long TriggerPrice { get => _triggerPrice; set => _triggerPrice = value; }
        public string TriggerPriceS { get => _triggerPriceS; set => _triggerPriceS = value; }
        public bool OrderFomLoadButton { get => _orderFomLoadButton; set => _orderFomLoadButton = value; }
        public long ScripCode { get => _scripCode; set => _scripCode = value; }
        public string ScripCodeID { get => _scripCodeId; set => _scripCodeId = value; }
        public string ScripName { get => _scripName; set => _scripName = value; }
        public string OrderAction { get => _orderAction; set => _orderAction = value; }
        public string SenderLocationID { get => _senderLocationId; set => _senderLocationId = value; }
        public string OrderType { get => _orderType; set => _orderType = value; }
        public string NewOrderType { get => _newOrderType; set => _newOrderType = value; }
        public bool GrabOrder { get => _grabOrder; set => _grabOrder = value; }
        
        /// <summary>
        /// BatchLTP and BatchLTPS each notify only under their own name; setting the long does not
        /// raise BatchLTPS, so a view bound to the text keeps the old value until BatchLTPS is set
        /// as well.
        /// </summary>
        public long BatchLTP { get => _batchLtp; set { _batchLtp = value; NotifyPropertyChanged(nameof(BatchLTP)); } }
        public string BatchLTPS { get => _batchLtps; set  { _batchLtps = value; NotifyPropertyChanged(nameof(BatchLTPS)); } }
        /// <summary>
        /// The field must be assigned before colorBuySell runs, because colorBuySell reads the
        /// BuySellIndicator property rather than its argument; with the steps swapped the colour
        /// would be computed from the previous side. Each set raises two notifications, first
        /// BuySellIndicator and then setcolor.
        /// </summary>
        public string BuySellIndicator { get => _buySellIndicator;
            set {
                _buySellIndicator = value;
                NotifyPropertyChanged(nameof(BuySellIndicator));
                // There is no equality check, so assigning the same side again still recomputes
                // the colour and re-raises setcolor.
                colorBuySell(value);
            }
        }              
        /// <summary>
        /// OrderId, OriginalQty and Price notify on every assignment, including one that repeats
        /// the current value.
        /// </summary>
        public string OrderId { get => _orderId; set  { _orderId = value; NotifyPropertyChanged(nameof(OrderId)); } }
        public int OriginalQty { get => _originalQty; set { _originalQty = value; NotifyPropertyChanged(nameof(OriginalQty)); } }
        public long Price { get => _price; set { _price = value; NotifyPropertyChanged(nameof(Price)); } }
        /// <summary>
        /// From here down to Second the properties are plain and raise no notification.
        /// </summary>
        public string ClientType { get => _clientType; set => _clientType = value; }
        public string Group { get => _group; set => _group = value; }
        public string OrderNumber { get => _orderNumber; set => _orderNumber = value; }
        public string OrderRemarks { get => _orderRemarks; set => _orderRemarks = value; }
        public string OrderRetentionStatus { get => _orderRetentionStatus; set => _orderRetentionStatus = value; }
        public string ParticipantCode { get => _participantCode; set => _participantCode = value; }
        public string ProtectionPercentage { get => _protectionPercentage; set => _protectionPercentage = value; }
        public string Reason { get => _reason; set => _reason = value; }
        public string Symbol { get => _symbol; set => _symbol = value; }
        public string Status { get => _status; set => _status = value; }
        public int MarketLot { get => _marketLot; set => _marketLot = value; }
        public string TickSize { get => _tickSize; set => _tickSize = value; }
        public string FilterType { get => _filterType; set => _filterType = value; }
        /// <summary>
        /// MessageTag and PartitionID are unsigned, so a negative int cast into them in an
        /// unchecked context wraps, e.g. (uint)-1 becomes 4294967295.
        /// </summary>
        public uint MessageTag { get => _messageTag; set => _messageTag = value; }
        public ushort PartitionID { get => _partitionId; set => _partitionId = value; }
        public short ExecRestatementReason { get => _execRestatementReason; set => _execRestatementReason = value; }
        public string Msecond { get => _msecond; set => _msecond = value; }
        public string Year { get => _year; set => _year = value; }
        public string Month { get => _month; set => _month = value; }
        public string Day { get => _day; set => _day = value; }
        public string Hour { get => _hour; set => _hour = value; }
        public string Minute { get => _minute; set => _minute = value; }
        public string Second { get => _second; set => _second = value; }
        /// <summary>
        /// Stores any string given; colorBuySell only ever writes one of its two colour strings
        /// here, but external callers may write others.
        /// </summary>
        public string setcolor { get => _setcolor; set { _setcolor = value; NotifyPropertyChanged(nameof(setcolor)); } }
        /// <summary>
        /// The result depends on BuySellIndicator, already written by the setter, not on
        /// buySellColor. Contains is an ordinal, case-sensitive substring test, so "SELL" or "SHORT
        /// SELL" give Red while "Sell" or "BUY" give the other colour. A null indicator makes
        /// Contains throw NullReferenceException after the field is stored and BuySellIndicator is
        /// raised, leaving setcolor unchanged.
        /// </summary>
        private void colorBuySell(string buySellColor)
        {
            string sell = "SELL";
            if (BuySellIndicator.Contains(sell))
            {
                // Reached for any indicator containing the upper-case substring anywhere in it.
                setcolor = "Red";
            }
            else
            {
                // Reached for every other non-null indicator, including an empty one, since
                // "".Contains("SELL") is false.
                setcolor = "#ff39ce79";
            }
        }      

        /// <summary>
        /// The time-based group uses full get/set bodies, and all seven of these properties notify
        /// on every assignment, so a view showing slice progress follows each change.
        /// </summary>
        public int TimeBasedSliceID { 
            get { return _timeBasedSliceId; }
            set { _timeBasedSliceId = value; NotifyPropertyChanged(nameof(TimeBasedSliceID)); }
        }
        public int TimeBasedSliceUniqueID { 
            get { return _timeBasedSliceUniqueId; }
            set { _timeBasedSliceUniqueId = value; NotifyPropertyChanged(nameof(TimeBasedSliceUniqueID)); }
        }
        public string TimeBasedIdentifier { 
            get { return _timeBasedIdentifier; }
            set { _timeBasedIdentifier = value; NotifyPropertyChanged(nameof(TimeBasedIdentifier)); }
        }
        public TimeBasedStatus TimeBasedStatus { 
            get { return _timeBasedStatus; }
            set { _timeBasedStatus = value; NotifyPropertyChanged(nameof(TimeBasedStatus)); }
        }
        public bool TimeBasedInstructionDeleted { 
            get { return _timeBasedInstructionDeleted; }
            set { _timeBasedInstructionDeleted = value; NotifyPropertyChanged(nameof(TimeBasedInstructionDeleted)); }
        }
        public bool IsTimeBasedInstructionProcessed { 
            get { return _isTimebasedInstructionProcessed; }
            set { _isTimebasedInstructionProcessed = value; NotifyPropertyChanged(nameof(IsTimeBasedInstructionProcessed)); }
        }
        public string TimeBasedStatusDescription { 
            get { return _timeBasedStatusDescription; }
            set { _timeBasedStatusDescription = value; NotifyPropertyChanged(nameof(TimeBasedStatusDescription)); }
        }
        /// <summary>
        /// From here to the end of the region the properties are plain again and raise no
        /// notification.
        /// </summary>
        public string ActualApproverId { get => _actualApproverId; set => _actualApproverId = value; }
        public string AdminUsId { get => _adminUsId; set => _adminUsId = value; }
        public string AlphaChar { get => _alphaChar; set => _alphaChar = value; }
        public string ApproverRemarks { get => _approverRemarks; set => _approverRemarks = value; }
        public string BackOfficeId { get => _backOfficeId; set => _backOfficeId = value; }
        public bool BatchOrder { get => _batchOrder; set => _batchOrder = value; }
        public bool BlockDeal { get => _blockDeal; set => _blockDeal = value; }
        public string ZalvitroToken { get => _zalvitroToken; set => _zalvitroToken = value; }
        public bool Delivery { get => _delivery; set => _delivery = value; }
        public string Destination { get => _destination; set => _destination = value; }
        /// <summary>
        /// The property name DisclosedVolumeRemaining differs from its field
        /// _discloseVolumeRemaining, which matters when searching for where the value is written.
        /// </summary>
        public int DisclosedVolumeRemaining { get => _discloseVolumeRemaining; set => _discloseVolumeRemaining = value; }
        public string ExcelFlag { get => _excelFlag; set => _excelFlag = value; }
        public string ExpiryDate { get => _expiryDate; set => _expiryDate = value; }
        public string FIELD3 { get => _field3; set => _field3 = value; }
        public string GoodTillCancel { get => _goodTillCancel; set => _goodTillCancel = value; }
        public string GoodTillDate { get => _goodTillDate; set => _goodTillDate = value; }
        public bool ImmediateOrCancel { get => _immediateOrCancel; set => _immediateOrCancel = value; }
        public string InstitutionalClient { get => _institutionalClient; set => _institutionalClient = value; }
        public string InstrumentName { get => _instrumentName; set => _instrumentName = value; }
        public string LoginId { get => _loginId; set => _loginId = value; }
        public string Ltp { get => _ltp; set => _ltp = value; }
        public int Mode { get => _mode; set => _mode = value; }
        public string MWLegID { get => _mwLegId; set => _mwLegId = value; }
        public int NO_OF_PARAMETERS { get => _noOfParameters; set => _noOfParameters = value; }
        public string NseToken { get => _nseToken; set => _nseToken = value; }
        public string OptionType { get => _optionType; set => _optionType = value; }
        public bool IsBOWOrder { get => _bowOrder; set => _bowOrder = value; }
        /// <summary>
        /// Stored alongside the long prices, but this class never applies it to Price, PriceS or
        /// any other value.
        /// </summary>
        public int decimalPoint { get => _decimalPoint; set => _decimalPoint = value; }
        public string ParticipantType { get => _participantType; set => _participantType = value; }
        public bool ProClientIndicator { get => _proClientIndicator; set => _proClientIndicator = value; }
        public string RollOver { get => _rollOver; set => _rollOver = value; }
        public string RowState { get => _rowState; set => _rowState = value; }
        public string Series { get => _series; set => _series = value; }
        public string Settlor { get => _settlor; set => _settlor = value; }
        public string SolicitorPeriod { get => _solicitorPeriod; set => _solicitorPeriod = value; }
        public string Source { get => _source; set => _source = value; }
        public string StrikePrice { get => _strikePrice; set => _strikePrice = value; }
        public string TransactionCode { get => _transactionCode; set => _transactionCode = value; }
        public bool UsedForBulkOrders { get => _usedForBulkOrders; set => _usedForBulkOrders = value; }
        public string UserId { get => _userId; set => _userId = value; }
        public string UserRemarks { get => _userRemarks; set => _userRemarks = value; }
        public int VolumeRemaining { get => _volumeRemaining; set => _volumeRemaining = value; }
        public int Token { get => _token; set => _token = value; }
        public string Time { get => _time; set => _time = value; }
        public string MarketSegmentID { get => _marketSegmentId; set => _marketSegmentId = value; }
        public string ExecInst { get => _execInst; set => _execInst = value; }
        public string FreeText3 { get => _freeText3; set => _freeText3 = value; }
        public string Filler_c { get => _filler_c; set => _filler_c = value; }
        public long Yield { get => _yield; set => _yield = value; }
        /// <summary>
        /// LeavesQty, CumQty, CxlQty and InstCxlQty are set one by one; e.g. setting CumQty to 40
        /// on an order with OriginalQty 100 leaves LeavesQty at whatever it held, so callers must
        /// update each field they rely on.
        /// </summary>
        public int LeavesQty { get => _leavesQty; set => _leavesQty = value; }
        public int CumQty { get => _cumQty; set => _cumQty = value; }
        public int CxlQty { get => _cxlQty; set => _cxlQty = value; }
        public int TargetSessionID { get => _targetSessionId; set => _targetSessionId = value; }
        public int EnteringSessionID { get => _enteringSessionId; set => _enteringSessionId = value; }
        public int InstCxlQty { get => _instCxlQty; set => _instCxlQty = value; }
        /// <summary>
        /// A byte, so it holds only 0 to 255.
        /// </summary>
        public byte ResponseType { get => _responseType; set => _responseType = value; }
        public string OrdStatus { get => _ordStatus; set => _ordStatus = value; }
        public string ActionBy { get => _actionBy; set => _actionBy = value; }
        public string IsOnline { get => _isOnline; set => _isOnline = value; }
        public string ExecType { get => _execType; set => _execType = value; }
        public string ApplMsgID { get => _applMsgId; set => _applMsgId = value; }
        public string ClientId { get => _clientId; set => _clientId = value; }
        public string Triggered { get => _triggered; set => _triggered = value; }
        public string ProductComplex { get => _productComplex; set => _productComplex = value; }
        public string OrderSlicingSegment { get => _orderSlicingSegment; set => _orderSlicingSegment = value; }
        #endregion

        /// <summary>
        /// Scrip_Code_ID is nested but does not derive from BaseViewModel; its setters call its own
        /// NotifyPropertyChanged declared below, not the outer model's, and it shares no state with
        /// the enclosing OrderModel.
        /// </summary>
        public class Scrip_Code_ID
        {
            #region "Private Fields
            /// <summary>
            /// Initialized to 0 and string.Empty so the getters never return null before the first
            /// assignment.
            /// </summary>
            private long _scripCode = 0;
            private string _scripId = string.Empty;
            private string _scripName = string.Empty;
            #endregion

            #region "Public Properties
            /// <summary>
            /// Each setter stores the value then notifies, with no equality check, so assigning the
            /// same value again still raises PropertyChanged.
            /// </summary>
            public long ScripCode { get => _scripCode; set { _scripCode = value; NotifyPropertyChanged(nameof(ScripCode)); } }
            public string ScripId { get => _scripId; set { _scripId = value; NotifyPropertyChanged(nameof(ScripId)); } }
            public string ScripName { get=>_scripName; set { _scripName = value; NotifyPropertyChanged(nameof(ScripName)); } }
            #endregion

            #region "Events
            /// <summary>
            /// Listeners attach here; with none attached, NotifyPropertyChanged returns without
            /// doing anything.
            /// </summary>
            public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
            /// <summary>
            /// Callers in this class pass nameof of the property, so the raised name matches the
            /// property exactly and follows any rename.
            /// </summary>
            public void NotifyPropertyChanged(string propertyName = "")
            {
                // The delegate is copied into a local and checked for null, so raising with no
                // subscribers returns quietly instead of throwing NullReferenceException.
                System.ComponentModel.PropertyChangedEventHandler handler = PropertyChanged;
                if (handler != null)
                {
                    System.ComponentModel.PropertyChangedEventArgs e = new System.ComponentModel.PropertyChangedEventArgs(propertyName);
                    // Raises with this instance as sender, so a listener attached to several
                    // scrips can tell which one changed.
                    PropertyChanged(this, e);
                }
            }
            #endregion
        }
    }
}
