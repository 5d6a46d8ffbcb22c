/*
 * Holds the shared state of the partial order entry view model: a single instance created on first
 * use, fixed format and label texts, the private backing fields that the other parts of the class
 * read and write, and bindable properties for the screen. The list builders and LoadScripSelected
 * steer by fields declared here: the exchange and segment texts decide which master dictionary is
 * read, the selected code decides whether symbol and name are looked up, and scripLookupEnabled
 * decides whether the lookup runs at all. Each paired property stores its value and then calls
 * NotifyPropertyChanged.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using CommonFrontEnd.View.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// The order entry view model's state that its pieces read and set: the backing fields of
    /// the properties they declare, the properties the screens and the other view models use,
    /// and the texts its scrip information is shown with.
    /// </summary>
    partial class OrderEntryVM
    {
        /// <summary>
        /// Static, so every reader of GetInstance gets the same object once one exists, whichever
        /// code first asked for it.
        /// </summary>
        private static OrderEntryVM _getInstance;

        /// <summary>The one view model of the normal order entry window.</summary>
        public static OrderEntryVM GetInstance
        {
            // The null-coalescing assignment builds a new view model only while the field is still
            // null; every later read returns that stored object without running the constructor
            // again.
            get { return _getInstance ?? (_getInstance = new OrderEntryVM()); }
        }

        /// <summary>
        /// Two decimals with group separators, e.g. 1234.5 formats as "1,234.50" under a culture
        /// that groups with commas and uses a point for decimals.
        /// </summary>
        private const string double2_N2 = "{0:N2}";
        /// <summary>
        /// Despite the N2 in its name this gives six decimals, e.g. 0.05 formats as "0.050000"
        /// under the same culture.
        /// </summary>
        private const string double6_N2 = "{0:N6}";
        /// <summary>
        /// No decimals, so the value is rounded and grouped, e.g. 1500.6 formats as "1,501".
        /// </summary>
        private const string TradingQtyFormat = "{0:N0}";
        private const string NoAlertText = "No Alert";
        private const string BlankValue = "";
        private const string SettlementTypePrefix = "T+";
        private const string EquitySeries = "EQ";
        private const string EGRSeries = "EGR";
        private const string CurrencyGroup = "Currency";
        private const string CommodityGroup = "Commodity";

        private string _AssetValue;
        private string _BlockDealVisibility;
        private string _BondCalcVisibility;
        private List<string> _BOWClientIDinputlst;
        private bool _BOWclientinputEnabled;
        private string _BuyVisible;
        private List<string> _ClientIDinputlst;
        private string _ClientIdVisibility;
        private bool _clientinputEnabled;
        private string _ClientName;
        private string _ClientNameVisible;
        private ObservableCollection<string> _Clienttypelst;
        private string _clienttypeselected;
        private string _CorpActVisibility;
        private string _CPCodeVisibility;
        private bool _CurrencyAssetEnable;
        private string _DebtSettlementtypeVisibility;
        private string _DervChainVisibility;
        private int _DisClosedQtyByINST;
        private int _DisplayMarketLot;
        private string _EGRSettlementtypeVisibility;
        private string _EOErrorMsg;
        private string _EQSettlementtypeVisibility;
        private string _FaceValue;
        private string _FaceValueVisibility;
        private string _Group;
        private string _Gsm;
        private string _HeaderTitle;
        private bool _isCallAuctChecked;
        private string _LimitBtnVisibility;
        private string _MarketBtnVisibility;
        private int _MarketLot;
        private string _MktLotVisibilty;
        private bool _MktPrtEnabled;
        private string _MktPT;
        private string _NormalOrderEntryType;
        private string _OCOLimitBtnVisibility;
        private long _OpenInterest;
        private string _OpenIntVisibility;
        private string _OrderSlicingMargin;
        private string _OrderSlicingVisibility;
        private string _OrderTypeSelected;
        private string _PerlotVisibilty;
        private string _qty;
        private string _rate;
        private List<string> _RetType;
        private string _RetTypeSelected;
        private string _revQty;
        /// <summary>
        /// Filled by MWScripNameLst from a different field per segment: short name for Equity,
        /// scrip name for Debt, company name for NEquity, and EGR names sorted by name; its first
        /// entry, upper-cased, becomes the selected name.
        /// </summary>
        private List<string> _ScripNameLst;
        /// <summary>
        /// Every assignment in the scrip code shown upper-cases the name first; the
        /// null-conditional call leaves it null when the source name is null instead of throwing.
        /// </summary>
        private string _ScripNameSelected;
        /// <summary>
        /// Code used by the Equity, Debt and EGR flow and by OpenMarketDepth for those segments; 0
        /// means no scrip is selected, and LoadScripSelected then blanks symbol and name instead of
        /// looking them up. The list builders set it to the first code of a non-empty list.
        /// </summary>
        private long _ScripSelectedCode;
        private long _ScripSelectedCodeNew;
        /// <summary>
        /// Holds an enum name as text; the list builders compare it with the ScripSegment names
        /// Equity, Debt, EGR and NEquity, and OpenMarketDepth also with Segment names, so a value
        /// matching none leaves the symbol and name lists untouched and empties the code list.
        /// </summary>
        private string _ScripSelectedSegment;
        /// <summary>
        /// Becomes empty when the symbol lookup in LoadScripSelected returns null, empty or "NA",
        /// so an empty value here means either no symbol was found or no scrip is selected.
        /// </summary>
        private string _ScripSymSelected;
        /// <summary>
        /// Exchange name as text; only "ZALVITRO" makes the list builders fill anything, while
        /// LoadScripSelected handles ZALVITRO and NSE. DefaultInitialize loads it from saved
        /// settings and falls back to ZALVITRO when the setting is null.
        /// </summary>
        private string _Selected_EXCH;
        private string _SellVisible;
        private string _Series;
        private string _SLLimitVisibility;
        private string _SLMarketVisibility;
        private string _SLOCOLabelMargin;
        private string _TickSize;
        private string _TradingQty;
        private string _TradingQtyVisibility;
        private bool _TrgEnabled;
        private string _trgPrice;
        private string _TxtboxDebtSettlementType;
        private string _TxtboxEGRSettlementType;
        private string _TxtboxEQSettlementType;
        private string _txtParticipantCode;
        private string _VarEM;
        private string _VarIM;
        private string _WindowColour;
        private bool flag;
        private bool m_IsBOWEnabled;
        private int m_SegmentQty;
        private bool mCircuitBreaker;
        /// <summary>
        /// Static, so this window reference is shared by every OrderEntryVM object rather than held
        /// per instance.
        /// </summary>
        private static NormalOrderEntry mWindow;
        private long _typedScripCodeNumber;
        private int splitInstructionId;
        private string Message_Category;
        private string Validate_Message;
        private bool 쌓쌛;
        private int 쌖슪;
        private bool _slMarketbtnEnability;
        private bool _slLimitbtnEnability;
        private int _height;
        private bool _chkSplitOrder;
        private string messageCategory;
        private bool _btnLimitEnability;
        private bool _isFiveLacSelected;
        private bool clientIdLostFocusEnabled;
        /// <summary>
        /// LoadScripSelected sets this to false each time its lookup block runs; nothing in the
        /// scrip code sets it back.
        /// </summary>
        private bool 쌖식;
        private long steppedQuantity;
        /// <summary>
        /// Separate from _errorMsg, which backs ErrorMsg and is the field LoadScripSelected writes
        /// the status text to.
        /// </summary>
        private string errorMessage;
        /// <summary>
        /// With no initializer it holds false until assigned. LoadScripSelected sets it true at the
        /// end of every call, whether or not the lookups ran, so a caller that sets it false makes
        /// only the next call skip the symbol, name and status lookups; the global code and
        /// corporate action data are still refreshed.
        /// </summary>
        private bool scripLookupEnabled;
        private bool clientTypeRefreshEnabled;
        private bool 쌖싮;
        private bool _btnOCOLimitEnability;
        private string _strikeInstrumentType;
        private string typedScripCode;
        /// <summary>
        /// Also static, and a second window reference besides mWindow; both share one value across
        /// every instance.
        /// </summary>
        private static NormalOrderEntry orderEntryWindow;
        private int _maxDropDownHeightType;
        private int _splitId;
        private int typedDigitCount;
        private bool _chkBOWOrder;

        /// <summary>
        /// Each property below stores the value and calls NotifyPropertyChanged with no equality
        /// check, so assigning the value it already holds still makes the call.
        /// </summary>
        private string _appendedChar;
        public string AppendedChar { get { return _appendedChar; } set { _appendedChar = value; NotifyPropertyChanged(); } }
        private long _assetTokenNumber;
        public long AssetTokenNumber { get { return _assetTokenNumber; } set { _assetTokenNumber = value; NotifyPropertyChanged(); } }
        private string _avgBuyPosition;
        public string AvgBuyPosition { get { return _avgBuyPosition; } set { _avgBuyPosition = value; NotifyPropertyChanged(); } }
        private string _avgSellPosition;
        public string AvgSellPosition { get { return _avgSellPosition; } set { _avgSellPosition = value; NotifyPropertyChanged(); } }
        private bool _blockDealbtnEnability;
        public bool BlockDealbtnEnability { get { return _blockDealbtnEnability; } set { _blockDealbtnEnability = value; NotifyPropertyChanged(); } }
        private string _blockDealTxt;
        public string BlockDealTxt { get { return _blockDealTxt; } set { _blockDealTxt = value; NotifyPropertyChanged(); } }
        private bool _bOWChk_Show;
        public bool BOWChk_Show { get { return _bOWChk_Show; } set { _bOWChk_Show = value; NotifyPropertyChanged(); } }
        private string _bOWShortClient_ddVisible;
        public string BOWShortClient_ddVisible { get { return _bOWShortClient_ddVisible; } set { _bOWShortClient_ddVisible = value; NotifyPropertyChanged(); } }
        private string _bOWShortClientSelectedText;
        public string BOWShortClientSelectedText { get { return _bOWShortClientSelectedText; } set { _bOWShortClientSelectedText = value; NotifyPropertyChanged(); } }
        private bool _buyChecked;
        public bool BuyChecked { get { return _buyChecked; } set { _buyChecked = value; NotifyPropertyChanged(); } }
        private string _buyPosition;
        public string BuyPosition { get { return _buyPosition; } set { _buyPosition = value; NotifyPropertyChanged(); } }
        private int _changeCounter;
        public int ChangeCounter { get { return _changeCounter; } set { _changeCounter = value; NotifyPropertyChanged(); } }
        private bool _changeShortClient;
        public bool ChangeShortClient { get { return _changeShortClient; } set { _changeShortClient = value; NotifyPropertyChanged(); } }
        private bool _clientIDFlag;
        public bool ClientIDFlag { get { return _clientIDFlag; } set { _clientIDFlag = value; NotifyPropertyChanged(); } }
        private string _corpActionData;
        /// <summary>
        /// LoadScripSelected reloads this from the selected code on every call, before the lookup
        /// guard, so it changes even when scripLookupEnabled was cleared.
        /// </summary>
        public string CorpActionData { get { return _corpActionData; } set { _corpActionData = value; NotifyPropertyChanged(); } }
        private int _decimalPoint;
        public int DecimalPoint { get { return _decimalPoint; } set { _decimalPoint = value; NotifyPropertyChanged(); } }
        private string _defaultFocusControlName;
        public string DefaultFocusControlName { get { return _defaultFocusControlName; } set { _defaultFocusControlName = value; NotifyPropertyChanged(); } }
        private string _derivStackVisi;
        public string DerivStackVisi { get { return _derivStackVisi; } set { _derivStackVisi = value; NotifyPropertyChanged(); } }
        private string _eQStackVisi;
        public string EQStackVisi { get { return _eQStackVisi; } set { _eQStackVisi = value; NotifyPropertyChanged(); } }
        private string _errorMsg;
        /// <summary>
        /// For a ZALVITRO scrip with a usable symbol, LoadScripSelected writes the status check
        /// result here: "OK" or an empty status clears it, any other text replaces it. NSE scrips
        /// and a code of 0 leave it as it was.
        /// </summary>
        public string ErrorMsg { get { return _errorMsg; } set { _errorMsg = value; NotifyPropertyChanged(); } }
        private ObservableCollection<string> _expDateLst;
        /// <summary>
        /// Replacing the whole collection goes through this setter and its notification; adding or
        /// removing items raises the collection's own change events instead. The same holds for the
        /// other ObservableCollection properties here.
        /// </summary>
        public ObservableCollection<string> ExpDateLst { get { return _expDateLst; } set { _expDateLst = value; NotifyPropertyChanged(); } }
        private string _expDateSelected;
        public string ExpDateSelected { get { return _expDateSelected; } set { _expDateSelected = value; NotifyPropertyChanged(); } }
        private string _instrumentName;
        public string InstrumentName { get { return _instrumentName; } set { _instrumentName = value; NotifyPropertyChanged(); } }
        private List<string> _intrTypeLst;
        public List<string> IntrTypeLst { get { return _intrTypeLst; } set { _intrTypeLst = value; NotifyPropertyChanged(); } }
        private string _intrTypeSelected;
        public string IntrTypeSelected { get { return _intrTypeSelected; } set { _intrTypeSelected = value; NotifyPropertyChanged(); } }
        private string _isBOWCheckboxVisible;
        public string IsBOWCheckboxVisible { get { return _isBOWCheckboxVisible; } set { _isBOWCheckboxVisible = value; NotifyPropertyChanged(); } }
        private string _isBOWlabelVisible;
        public string IsBOWlabelVisible { get { return _isBOWlabelVisible; } set { _isBOWlabelVisible = value; NotifyPropertyChanged(); } }
        private bool _isBuyRadioButtonFocus;
        public bool IsBuyRadioButtonFocus { get { return _isBuyRadioButtonFocus; } set { _isBuyRadioButtonFocus = value; NotifyPropertyChanged(); } }
        private bool _isClientIDCpCdEnabled;
        public bool IsClientIDCpCdEnabled { get { return _isClientIDCpCdEnabled; } set { _isClientIDCpCdEnabled = value; NotifyPropertyChanged(); } }
        private string _isCommvisible;
        public string IsCommvisible { get { return _isCommvisible; } set { _isCommvisible = value; NotifyPropertyChanged(); } }
        private bool _isCurDerScripCodeFocus;
        public bool IsCurDerScripCodeFocus { get { return _isCurDerScripCodeFocus; } set { _isCurDerScripCodeFocus = value; NotifyPropertyChanged(); } }
        private bool _isCurDerScripIdFocus;
        public bool IsCurDerScripIdFocus { get { return _isCurDerScripIdFocus; } set { _isCurDerScripIdFocus = value; NotifyPropertyChanged(); } }
        private string _isCurrencyvisible;
        public string IsCurrencyvisible { get { return _isCurrencyvisible; } set { _isCurrencyvisible = value; NotifyPropertyChanged(); } }
        private string _isDebtvisible;
        public string IsDebtvisible { get { return _isDebtvisible; } set { _isDebtvisible = value; NotifyPropertyChanged(); } }
        private string _isDERvisible;
        public string IsDERvisible { get { return _isDERvisible; } set { _isDERvisible = value; NotifyPropertyChanged(); } }
        private string _isEgrvisible;
        public string IsEgrvisible { get { return _isEgrvisible; } set { _isEgrvisible = value; NotifyPropertyChanged(); } }
        private bool _isEquityDebtScripCodeFocus;
        public bool IsEquityDebtScripCodeFocus { get { return _isEquityDebtScripCodeFocus; } set { _isEquityDebtScripCodeFocus = value; NotifyPropertyChanged(); } }
        private bool _isEquityDebtScripIdFocus;
        public bool IsEquityDebtScripIdFocus { get { return _isEquityDebtScripIdFocus; } set { _isEquityDebtScripIdFocus = value; NotifyPropertyChanged(); } }
        private string _isEQvisible;
        public string IsEQvisible { get { return _isEQvisible; } set { _isEQvisible = value; NotifyPropertyChanged(); } }
        private bool _isfromCorpOrderwrapup;
        public bool IsfromCorpOrderwrapup { get { return _isfromCorpOrderwrapup; } set { _isfromCorpOrderwrapup = value; NotifyPropertyChanged(); } }
        private string _isNsevisible;
        public string IsNsevisible { get { return _isNsevisible; } set { _isNsevisible = value; NotifyPropertyChanged(); } }
        private bool _isOrderQtyFocus;
        public bool IsOrderQtyFocus { get { return _isOrderQtyFocus; } set { _isOrderQtyFocus = value; NotifyPropertyChanged(); } }
        private bool _isOrderRateFocus;
        public bool IsOrderRateFocus { get { return _isOrderRateFocus; } set { _isOrderRateFocus = value; NotifyPropertyChanged(); } }
        private bool _isSelectedClientFromPopUp;
        public bool IsSelectedClientFromPopUp { get { return _isSelectedClientFromPopUp; } set { _isSelectedClientFromPopUp = value; NotifyPropertyChanged(); } }
        private bool _isSelectEnabled;
        public bool IsSelectEnabled { get { return _isSelectEnabled; } set { _isSelectEnabled = value; NotifyPropertyChanged(); } }
        private bool _isSellRadioButtonFocus;
        public bool IsSellRadioButtonFocus { get { return _isSellRadioButtonFocus; } set { _isSellRadioButtonFocus = value; NotifyPropertyChanged(); } }
        private bool _mktbtnEnability;
        public bool MktbtnEnability { get { return _mktbtnEnability; } set { _mktbtnEnability = value; NotifyPropertyChanged(); } }
        private string _netPositionNetQty;
        public string NetPositionNetQty { get { return _netPositionNetQty; } set { _netPositionNetQty = value; NotifyPropertyChanged(); } }
        private string _netPositionNetValue;
        public string NetPositionNetValue { get { return _netPositionNetValue; } set { _netPositionNetValue = value; NotifyPropertyChanged(); } }
        private bool _ocoChecked;
        public bool OcoChecked { get { return _ocoChecked; } set { _ocoChecked = value; NotifyPropertyChanged(); } }
        private bool _revChck;
        public bool RevChck { get { return _revChck; } set { _revChck = value; NotifyPropertyChanged(); } }
        private bool _revQtyEnbl;
        public bool RevQtyEnbl { get { return _revQtyEnbl; } set { _revQtyEnbl = value; NotifyPropertyChanged(); } }
        private ObservableCollection<long> _scripCodeList;
        /// <summary>
        /// A collection of its own, not the ScripCodeLst list that MWScripSymLst fills; that method
        /// never writes to this one.
        /// </summary>
        public ObservableCollection<long> ScripCodeList { get { return _scripCodeList; } set { _scripCodeList = value; NotifyPropertyChanged(); } }
        private long _scripCodeSelected;
        /// <summary>
        /// OpenMarketDepth passes this code for the Derivatives, COMM and MFIndia segments, while
        /// Equity, Debt and EGR use _ScripSelectedCode instead, so the value used depends on the
        /// segment text.
        /// </summary>
        public long ScripCodeSelected { get { return _scripCodeSelected; } set { _scripCodeSelected = value; NotifyPropertyChanged(); } }
        private ObservableCollection<string> _scripIDColl;
        public ObservableCollection<string> ScripIDColl { get { return _scripIDColl; } set { _scripIDColl = value; NotifyPropertyChanged(); } }
        private string _scripIDSelected;
        /// <summary>
        /// Not the symbol LoadScripSelected fills; that one is ScripSymSelected, whose backing
        /// field is _ScripSymSelected.
        /// </summary>
        public string ScripIDSelected { get { return _scripIDSelected; } set { _scripIDSelected = value; NotifyPropertyChanged(); } }
        private bool _sellChecked;
        public bool SellChecked { get { return _sellChecked; } set { _sellChecked = value; NotifyPropertyChanged(); } }
        private string _sellPosition;
        public string SellPosition { get { return _sellPosition; } set { _sellPosition = value; NotifyPropertyChanged(); } }
        private string _shortClient_ddVisible;
        public string ShortClient_ddVisible { get { return _shortClient_ddVisible; } set { _shortClient_ddVisible = value; NotifyPropertyChanged(); } }
        private string _shortClientIDCommCheck;
        public string ShortClientIDCommCheck { get { return _shortClientIDCommCheck; } set { _shortClientIDCommCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientIDCurCheck;
        public string ShortClientIDCurCheck { get { return _shortClientIDCurCheck; } set { _shortClientIDCurCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientIDDebtCheck;
        public string ShortClientIDDebtCheck { get { return _shortClientIDDebtCheck; } set { _shortClientIDDebtCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientIDDerCheck;
        public string ShortClientIDDerCheck { get { return _shortClientIDDerCheck; } set { _shortClientIDDerCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientIDEgrCheck;
        public string ShortClientIDEgrCheck { get { return _shortClientIDEgrCheck; } set { _shortClientIDEgrCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientIDEquityCheck;
        public string ShortClientIDEquityCheck { get { return _shortClientIDEquityCheck; } set { _shortClientIDEquityCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientIDNseCheck;
        public string ShortClientIDNseCheck { get { return _shortClientIDNseCheck; } set { _shortClientIDNseCheck = value; NotifyPropertyChanged(); } }
        private string _shortClientSelectedText;
        /// <summary>
        /// The selection text for the short client list; BOWShortClientSelectedText holds a
        /// separate value for the BOW list.
        /// </summary>
        public string ShortClientSelectedText { get { return _shortClientSelectedText; } set { _shortClientSelectedText = value; NotifyPropertyChanged(); } }
        private ObservableCollection<string> _stkPrcLst;
        public ObservableCollection<string> StkPrcLst { get { return _stkPrcLst; } set { _stkPrcLst = value; NotifyPropertyChanged(); } }
        private string _stkPriceSelected;
        public string StkPriceSelected { get { return _stkPriceSelected; } set { _stkPriceSelected = value; NotifyPropertyChanged(); } }
        private int _strategyID;
        public int StrategyID { get { return _strategyID; } set { _strategyID = value; NotifyPropertyChanged(); } }
        private bool _strikePriceEnable;
        public bool StrikePriceEnable { get { return _strikePriceEnable; } set { _strikePriceEnable = value; NotifyPropertyChanged(); } }
        private string _subIntrTypeSelected;
        public string SubIntrTypeSelected { get { return _subIntrTypeSelected; } set { _subIntrTypeSelected = value; NotifyPropertyChanged(); } }
        private int _timeResetCounter;
        public int TimeResetCounter { get { return _timeResetCounter; } set { _timeResetCounter = value; NotifyPropertyChanged(); } }
        private string _touchlineValue;
        public string TouchlineValue { get { return _touchlineValue; } set { _touchlineValue = value; NotifyPropertyChanged(); } }
        private string _transactionTypeStrAddBms;
        public string TransactionTypeStrAddBms { get { return _transactionTypeStrAddBms; } set { _transactionTypeStrAddBms = value; NotifyPropertyChanged(); } }
        private bool _trgRateEnbl;
        public bool TrgRateEnbl { get { return _trgRateEnbl; } set { _trgRateEnbl = value; NotifyPropertyChanged(); } }
        private string _underAssetSelected;
        public string UnderAssetSelected { get { return _underAssetSelected; } set { _underAssetSelected = value; NotifyPropertyChanged(); } }
        private ObservableCollection<string> _underLyingAssetLst;
        public ObservableCollection<string> UnderLyingAssetLst { get { return _underLyingAssetLst; } set { _underLyingAssetLst = value; NotifyPropertyChanged(); } }
    }
}
