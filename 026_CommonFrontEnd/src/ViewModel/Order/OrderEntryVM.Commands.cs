/*
 * Declares the bindable surface of the order entry view model: command properties that route key
 * presses, submit buttons, client ID checks and window actions to handler methods of the class,
 * the backing state those handlers share, and change-notifying properties for the entry form. Each
 * command is created on the first read of its property and cached, so every binding shares one
 * instance. Typed quantities are checked against the currently selected scrip, and the result
 * lands in ErrorMsg. The order slicing window is opened or reused, registered in the common
 * windows dictionary, and seeded with the scrip, segment and buy/sell side from this form.
 * Settings that outlive one window, such as the default 5L tick and the default order entry
 * window, are written into the shared UtilityOrderDetails instance.
 */
using 슥;
      using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model;
using CommonFrontEnd.View.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Every command property in this file follows one pattern. The first get creates a
        /// RelayCommand bound to its handler and stores it in the backing field. Later gets return
        /// that stored instance, so all bindings that read the property share one command object,
        /// and the handler is fixed at the first read.
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _rateKeyCommand;
        public CommonFrontEnd.Common.RelayCommand RateKeyCommand
        {
            get
            {
                // When the field is null, the assignment inside the parentheses stores the new
                // command and is also the value returned. When the field is set, the right side of
                // ?? is never evaluated.
                return _rateKeyCommand ?? (_rateKeyCommand = new CommonFrontEnd.Common.RelayCommand(ExecuteRateKeyCommand));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _qtyKeyCommand;
        public CommonFrontEnd.Common.RelayCommand QtyKeyCommand
        {
            get
            {
                return _qtyKeyCommand ?? (_qtyKeyCommand = new CommonFrontEnd.Common.RelayCommand(ExecuteQtyKeyCommand));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _buyKeyCommand;

        public CommonFrontEnd.Common.RelayCommand BuyKeyCommand
        {
            get
            {
                return _buyKeyCommand ?? (_buyKeyCommand = new CommonFrontEnd.Common.RelayCommand(ExecuteBuyKeyCommand));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _sellKeyCommand;

        public CommonFrontEnd.Common.RelayCommand SellKeyCommand
        {
            get
            {
                return _sellKeyCommand ?? (_sellKeyCommand = new CommonFrontEnd.Common.RelayCommand(ExecuteSellKeyCommand));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _info;

        public CommonFrontEnd.Common.RelayCommand Info
        {
            get
            {
                return _info ?? (_info = new CommonFrontEnd.Common.RelayCommand(ExecuteInfo));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _buyWindow;

        public CommonFrontEnd.Common.RelayCommand BuyWindow
        {
            get
            {
                return _buyWindow ?? (_buyWindow = new CommonFrontEnd.Common.RelayCommand(ExecuteBuyWindow));
            }
        }

        /// <summary>
        /// The static fields in this list are 쌖쌢, spreadLegScripCode, 쌓슱 and 쌓싨. Each holds one
        /// value shared by every OrderEntryVM instance, not one value per window.
        /// </summary>
        public static decimal 쌖쌢;
        private string _lblAsstValue;
        private string _revealedQtyLot;
        private string _totalQtyLot;
        private int _width;
        private long typedScripCodeNumber;
        /// <summary>
        /// This field is internal, so any code in the assembly can write it directly. A direct
        /// write skips the BuySellInd setter and raises no change notification.
        /// </summary>
        internal string _buySellInd;
        private System.ComponentModel.BindingList<string> _scripSegmentLst;
        private System.Collections.Generic.List<string> _exchange;
        private System.Collections.Generic.List<long> _scripCodeLst;
        private System.Collections.Generic.List<string> _orderTypeList;
        private System.Collections.Generic.List<string> _scripSymLst;
        private System.Collections.Generic.List<string> 쌖슮;
        private string 쌖쌕;
        /// <summary>
        /// This is public and static, so any code can read or replace it without holding an
        /// OrderEntryVM, and a value written from one window is seen by all of them.
        /// </summary>
        public static long spreadLegScripCode;
        private string 쌖쌃;
        private long 쌖쌆;
        private string 쌖싏;
        private string 쌖싙;
        private string 쌖쌞;
        private string 쌖싆;

        private string 쌖싪;
        private string 쌖쌗;
        private bool 쌖싇;
        private bool 쌖슳;
        private bool 쌖싕;
        private bool 쌖싅;

        private System.Collections.Generic.List<string> 쌖싱;
        private ObservableCollection<string> 쌖싳;

        private string 쌖슬;
        private System.Collections.Generic.List<string> 쌖슦;
        private System.Collections.Generic.List<string> 쌖싺;

        bool 쌖싋;
        private string 쌖싨;
        private string 쌖싻;

        private string 쌖쌡;
        private string 쌖싶;
        private string 쌖슫;
        private string 쌖슯;
        private string 쌖쌉;
        private string 쌖싍;
        private string 쌖싸;
        private string 쌖쌝;
        private string 쌖쌇;
        private string 쌖슿;
        private string 쌖쌎;
        private string 쌖싷;
        private string 쌖승;
        private string 쌖쌂;
        private string 쌖싞;
        private string 쌖싵;
        private string 쌖싲;
        private string 쌖싄;
        private string 쌖쌏;
        private string 쌖싥;
        private string 쌖쌐;
        private string 쌖슾;
        private string 쌖쌣;
        private string 쌖싔;
        private string 쌖슼;
        private string 쌖슷;
        private string 쌖쌊;
        private int 쌖쌌;
        private string 쌖쌍;
        private string 쌖싼;
        private string 쌖스;
        private string 쌖슸;
        private string 쌖쌟;
        private int 쌖싌;
        private int 쌖싫;
        private string 쌖십;
        private string 쌖싹;
        private string 쌖쌑;
        private string 쌖슰;
        private string 쌖싑;
        private string 쌖싓;
        private string 쌖싒;
        private string 쌖싢;
        private long 쌖쌖;
        private string 쌖쌓;
        private string 쌖습;
        private string 쌖싾;
        private int 쌖슲;
        private string 쌖쌙;

        private bool 쌖싚;
        private bool 쌖쌠;
        private bool 쌖싖;
        private bool 쌖쌅;
        private bool 쌖싀;
        private bool 쌖싛;
        private bool 쌖쌀;
        private bool 쌖슽;
        private string 쌖쌘;
        private string 쌖슩;
        private string 쌖쌔;
        private string 쌖슧;

        private System.Collections.Generic.List<string> 쌖싐;
        private System.Collections.Generic.List<string> 쌖쌈;
        private ObservableCollection<string> 쌓슥;
        private ObservableCollection<string> 쌓싟;
        private ObservableCollection<string> 쌓신;
        private ObservableCollection<string> 쌓쌋;

        private string 쌓싧;
        private string 쌓슻;
        private string 쌓싉;
        private string 쌓싡;
        private int 쌓싁;
        private string 쌓싎;
        private string 쌓싰;
        private bool 쌓슶;
        private ObservableCollection<long> 쌓슴;
        private long 쌓쌜;
        private string 쌓싿;
        private System.Collections.Generic.List<long> 쌓쌚;
        private string 쌓슭;

        /// <summary>
        /// This static slot has the class's own type. Whatever instance is stored here can be
        /// reached from anywhere without passing a reference around.
        /// </summary>
        public static OrderEntryVM 쌓슱;

        private string 쌓시;
        private string 쌓슪;
        private string 쌓쌄;
        private string 쌓싴;
        private string 쌓싦;
        private string 쌓싃;
        private string 쌓싯;
        private string 쌓싗;
        private string 쌓싮;
        private string 쌓싂;
        private string 쌓쌒;

        private string 쌓식;
        private string 쌓싣;
        private string 쌓싈;
        private string 쌓실;
        private string 쌓싩;
        private string 쌓싘;

        private string 쌓슺;
        private string 쌓쌁;
        private string 쌓싊;
        private string 쌓심;
        private string 쌓싽;
        private string 쌓슮;
        private string 쌓쌕;
        private string 쌓슨;

        private string 쌓쌃;
        private bool 쌓쌆;
        private string 쌓싏;
        private bool 쌓싙;
        private bool 쌓쌞;
        private bool 쌓싆;
        private bool 쌓싪;
        private bool 쌓쌗;
        private bool 쌓싇;
        private bool 쌓슳;
        private bool 쌓싕;
        private long 쌓슬;

        private string 쌓싱;
        private string 쌓싳;
        private string 쌓슦;
        private string 쌓싺;
        private string 쌓싋;

        /// <summary>
        /// This is a public static delegate field. Assigning it with = replaces any handler already
        /// stored, while += chains another handler onto it.
        /// </summary>
        public static Action<BroadcastReceiver.ScripDetails> 쌓싨;

        /// <summary>
        /// These int fields are plain storage with no notification. A bound control only sees a new
        /// value when some property raises a change for it.
        /// </summary>
        private int _bowCheckTabIndex;
        private int _ddlSegmentTypeTabIndex;
        private int _ocoBtnLimitTabIndex;
        private int _slLimitBtnTabIndex;
        private int _slMktBtnTabIndex;
        private int _equityScripIDTabIndex;
        private int _equityScripCdTabIndex;
        private int _grpBuySellTabIndex;
        private int _rdoBuyTabIndex;
        private int _rdoSellTabIndex;
        private int _txtTotalLotTabIndex;
        private int _txtRevealedQtyTabIndex;
        private int _txtRateTabIndex;
        private int _retTabIndex;
        private int _chkShortClientTabIndex;
        private int _drpdwnShortClientTabIndex;
        private int _drpdwnBOWShortClientTabIndex;
        private int _drpdwnClientTypeTabIndex;
        private int _txtClientNameTabIndex;
        private int _ocoCheckTabIndex;
        private int _txtOCOTriggerRateTabIndex;
        private int _btnRefreshTabIndex;
        private int _btnLimitTabIndex;
        private int _btnMarketTabIndex;
        private int _btnBlockDealTabIndex;
        private int _txtMktProfitPercentageTabIndex;
        private int _chkEnblRevQtyTabIndex;
        private int _chkBox5LTabIndex;
        private int _myProperty;
        private int _btnSearchCorpActionTabIndex;
        private int _btnOrderSliceCalcTabIndex;
        private int _derScripIdTabIndex;
        private int _derivcodeTabIndex;
        private int _txtParticipantCodeTabIndex;
        private int _btnDerChainTabIndex;
        private int _cbInstrumentTypeTabIndex;
        private int _cbUnderLyingAssetTabIndex;
        private int _cbExpiryTabIndex;
        private int _cbStrikePriceTabIndex;
        private int _btnBondCalcTabIndex;
        private int _txtMessageTabIndex;

        /// <summary>
        /// This property sits above its backing field at 305. Field order does not matter here,
        /// because the field stays null until the first get creates the command.
        /// </summary>
        public CommonFrontEnd.Common.RelayCommand LimitSubmitButton
        {
            get
            {
                return _limitSubmitButton ?? (_limitSubmitButton = new CommonFrontEnd.Common.RelayCommand(ExecuteLimitSubmitButton));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _limitSubmitButton;

        /// <summary>
        /// _slOcoCheck and _ocoLimitSubmitButton back the SLOCOCheck and OCOLimitSubmitButton
        /// properties that follow, using the same lazy pattern.
        /// </summary>
        private CommonFrontEnd.Common.RelayCommand _slOcoCheck;

        private CommonFrontEnd.Common.RelayCommand _ocoLimitSubmitButton;
        public CommonFrontEnd.Common.RelayCommand SLOCOCheck
        {
            get
            {
                return _slOcoCheck ?? (_slOcoCheck = new CommonFrontEnd.Common.RelayCommand(ExecuteSLOCOCheck));
            }
        }

        public CommonFrontEnd.Common.RelayCommand OCOLimitSubmitButton
        {
            get
            {
                return _ocoLimitSubmitButton ?? (_ocoLimitSubmitButton = new CommonFrontEnd.Common.RelayCommand(ExecuteOCOLimitSubmitButton));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _slLimitSubmitButton;
        public CommonFrontEnd.Common.RelayCommand SLLimitSubmitButton
        {
            get
            {
                return _slLimitSubmitButton ?? (_slLimitSubmitButton = new CommonFrontEnd.Common.RelayCommand(ExecuteSLLimitSubmitButton));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _slMarketSubmitButton;
        public CommonFrontEnd.Common.RelayCommand SLMarketSubmitButton
        {
            get
            {
                return _slMarketSubmitButton ?? (_slMarketSubmitButton = new CommonFrontEnd.Common.RelayCommand(ExecuteSLMarketSubmitButton));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _refreshBtnClick;

        public CommonFrontEnd.Common.RelayCommand RefreshBtnClick
        {
            get
            {
                return _refreshBtnClick ?? (_refreshBtnClick = new CommonFrontEnd.Common.RelayCommand(ExecuteRefreshBtnClick));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _marketSubmitButton;

        public CommonFrontEnd.Common.RelayCommand MarketSubmitButton
        {
            get
            {
                return _marketSubmitButton ?? (_marketSubmitButton = new CommonFrontEnd.Common.RelayCommand(ExecuteMarketSubmitButton));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _blockDealSubmitButton;

        public CommonFrontEnd.Common.RelayCommand BlockDealSubmitButton
        {
            get
            {
                return _blockDealSubmitButton ?? (_blockDealSubmitButton = new CommonFrontEnd.Common.RelayCommand(ExecuteBlockDealSubmitButton));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _swiftOrderEntry;

        public CommonFrontEnd.Common.RelayCommand SwiftOrderEntry
        {
            get
            {
                return _swiftOrderEntry ?? (_swiftOrderEntry = new CommonFrontEnd.Common.RelayCommand(ExecuteSwiftOrderEntry));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _blockDealInfo;

        public CommonFrontEnd.Common.RelayCommand BlockDealInfo
        {
            get
            {
                return _blockDealInfo ?? (_blockDealInfo = new CommonFrontEnd.Common.RelayCommand(ExecuteBlockDealInfo));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _scripSegmentSelectionChanged;

        public CommonFrontEnd.Common.RelayCommand ScripSegmentSelectionChanged
        {
            get
            {
                return _scripSegmentSelectionChanged ?? (_scripSegmentSelectionChanged = new CommonFrontEnd.Common.RelayCommand(ExecuteScripSegmentSelectionChanged));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _scripCodeSelectionChanged;
        public CommonFrontEnd.Common.RelayCommand ScripCodeSelectionChanged
        {
            get
            {
                return _scripCodeSelectionChanged ?? (_scripCodeSelectionChanged = new CommonFrontEnd.Common.RelayCommand(ExecuteScripCodeSelectionChanged));
            }
        }

        CommonFrontEnd.Common.RelayCommand _closeWindowsOnEscape;
        public CommonFrontEnd.Common.RelayCommand CloseWindowsOnEscape
        {
            get
            {
                // Unlike the other commands, this one binds to the static helper
                // CommonFunctions.CloseWindowsOnEscape and not to a handler of this class. The
                // escape behaviour is therefore shared with every other place that binds the same
                // helper.
                return _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new CommonFrontEnd.Common.RelayCommand(CommonFrontEnd.Common.CommonFunctions.CloseWindowsOnEscape));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDTextChanged;

        public CommonFrontEnd.Common.RelayCommand ShortClientIDTextChanged
        {
            get
            {
                return _shortClientIDTextChanged ?? (_shortClientIDTextChanged = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDTextChanged));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _window_Loaded;
        private bool _weeklySeriesChk;
        private System.ComponentModel.BindingList<string> _seriesTypeLst;
        private string _selectedSeriesType;
        private int _chkWeekSeriesTabIndex;
        private int _seriesTypeTabIndex;

        CommonFrontEnd.Common.RelayCommand _shortClientIDSelectionChange;

        public CommonFrontEnd.Common.RelayCommand ShortClientIDSelectionChange
        {
            get
            {
                return _shortClientIDSelectionChange ?? (_shortClientIDSelectionChange = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDSelectionChange));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _bowShortClientIDSelectionChange;
        public CommonFrontEnd.Common.RelayCommand BOWShortClientIDSelectionChange
        {
            get
            {
                return _bowShortClientIDSelectionChange ?? (_bowShortClientIDSelectionChange = new CommonFrontEnd.Common.RelayCommand(ExecuteBOWShortClientIDSelectionChange));
            }
        }

        CommonFrontEnd.Common.RelayCommand _shortClientIDEquityCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDEquityCheckCMD
        {
            get
            {
                return _shortClientIDEquityCheckCMD ?? (_shortClientIDEquityCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDEquityCheckCMD));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDDebtCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDDebtCheckCMD
        {
            get
            {
                return _shortClientIDDebtCheckCMD ?? (_shortClientIDDebtCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDDebtCheckCMD));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDDERCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDDERCheckCMD
        {
            get
            {
                return _shortClientIDDERCheckCMD ?? (_shortClientIDDERCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDDERCheckCMD));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDCURCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDCURCheckCMD
        {
            get
            {
                return _shortClientIDCURCheckCMD ?? (_shortClientIDCURCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDCURCheckCMD));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDCOMCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDCOMCheckCMD
        {
            get
            {
                return _shortClientIDCOMCheckCMD ?? (_shortClientIDCOMCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDCOMCheckCMD));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDEGRCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDEGRCheckCMD
        {
            get
            {
                return _shortClientIDEGRCheckCMD ?? (_shortClientIDEGRCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDEGRCheckCMD));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _shortClientIDNseCheckCMD;
        public CommonFrontEnd.Common.RelayCommand ShortClientIDNseCheckCMD
        {
            get
            {
                return _shortClientIDNseCheckCMD ?? (_shortClientIDNseCheckCMD = new CommonFrontEnd.Common.RelayCommand(ExecuteShortClientIDNseCheckCMD));
            }
        }

        /// <summary>
        /// variable showing 5L line
        /// </summary>
        public bool isFiveLacSelected
        {
            get { return _isFiveLacSelected; }
            // The value is stored and announced first. It is then pushed to the shared
            // UtilityOrderDetails.Default5LChecked, but only when that differs, so repeating the
            // same value does not rewrite the shared setting.
            set
            {
                _isFiveLacSelected = value;
                NotifyPropertyChanged("isFiveLacSelected");
                if (CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.Default5LChecked != isFiveLacSelected)
                    CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.Default5LChecked = isFiveLacSelected;
            }
        }

        private CommonFrontEnd.Common.RelayCommand<TextCompositionEventArgs> _eqFiveLachCalculator;
        public CommonFrontEnd.Common.RelayCommand<TextCompositionEventArgs> EqFiveLachCalculator
        {
            get
            {
                // The generic RelayCommand hands over the TextCompositionEventArgs of the input
                // event. The ?. turns a null argument into a null text, which
                // ValidateTypedQuantity then passes on as a null quantity.
                return _eqFiveLachCalculator ?? (_eqFiveLachCalculator = new CommonFrontEnd.Common.RelayCommand<TextCompositionEventArgs>(e => ValidateTypedQuantity(e?.Text)));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _blockScripGroupsClick;
        public CommonFrontEnd.Common.RelayCommand BlockScripGroupsClick
        {
            get
            {
                return _blockScripGroupsClick ?? (_blockScripGroupsClick = new CommonFrontEnd.Common.RelayCommand(ExecuteBlockScripGroupsClick));
            }
        }

        /// <summary>
        /// This checks a typed quantity against the scrip currently chosen on the form. It picks
        /// the scrip code field that matches the segment, calls Validations.ValidateQuantity1 with
        /// the code as text, and then shows the returned message in ErrorMsg or clears ErrorMsg.
        /// </summary>
        private void ValidateTypedQuantity(string typedText)
        {
            // The code starts at 0, and it stays 0 for any segment not listed in the two branches
            // below. In that case the validator receives the text "0".
            long scripCode = 0;
            // TrimStart and TrimEnd with an empty character array strip leading and trailing white
            // space. A null segment stays null through ?. and matches neither branch.
            string seg = ScripSelectedSegment?.TrimStart(new Char[] { }).TrimEnd(new Char[] { });
            string qty = typedText?.TrimStart(new Char[] { }).TrimEnd(new Char[] { });

            // For example, a segment of "Equity", "Debt", "EGR" or "NEquity" takes its code from
            // ScripSelectedCode. A segment of "Derivative", "Currency" or "Commodity" takes it
            // from ScripCodeSelected. The two code properties are separate, so the wrong pick
            // would validate against a different scrip.
            if (seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() || seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString() || seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString() || seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                scripCode = ScripSelectedCode;
            }
            else if ((seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()) || seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString() || seg == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                scripCode = ScripCodeSelected;
            }

            // errorMessage is passed by ref, so it is reset first. A message from an earlier
            // keystroke therefore cannot survive into this check if the validator leaves the field
            // untouched.
            errorMessage = string.Empty;
            CommonFrontEnd.Common.Validations.ValidateQuantity1(Convert.ToString(scripCode), qty, ref errorMessage, ref messageCategory);

            // The else branch clears ErrorMsg. This makes a rejection from earlier input disappear
            // as soon as a typed quantity passes.
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
            }
            else
            {
                ErrorMsg = string.Empty;
            }
        }

        CommonFrontEnd.Common.RelayCommand _loadTabIndex;
        public CommonFrontEnd.Common.RelayCommand LoadTabIndex
        {
            get
            {
                return _loadTabIndex ?? (_loadTabIndex = new CommonFrontEnd.Common.RelayCommand(ExecuteLoadTabIndex));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _searchButtonClick;

        public CommonFrontEnd.Common.RelayCommand searchButtonClick
        {
            get
            {
                return _searchButtonClick ?? (_searchButtonClick = new CommonFrontEnd.Common.RelayCommand(ExecuteSearchButtonClick));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _btnDervChainClick;
        public CommonFrontEnd.Common.RelayCommand btnDervChainClick
        {
            get
            {
                return _btnDervChainClick ?? (_btnDervChainClick = new CommonFrontEnd.Common.RelayCommand(ExecuteBtnDervChainClick));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _btnOrderSlicingClick;

        public CommonFrontEnd.Common.RelayCommand btnOrderSlicingClick
        {
            get
            {
                return _btnOrderSlicingClick ?? (_btnOrderSlicingClick = new CommonFrontEnd.Common.RelayCommand(ExecuteBtnOrderSlicingClick));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _btnBondCalcClick;

        public CommonFrontEnd.Common.RelayCommand btnBondCalcClick
        {
            get
            {
                return _btnBondCalcClick ?? (_btnBondCalcClick = new CommonFrontEnd.Common.RelayCommand(ExecuteBtnBondCalcClick));
            }
        }

        private CommonFrontEnd.Common.RelayCommand _orderSlicingCommand;

        public CommonFrontEnd.Common.RelayCommand OrderSlicingCommand
        {
            get
            {
                return _orderSlicingCommand ?? (_orderSlicingCommand = new CommonFrontEnd.Common.RelayCommand(ExecuteOrderSlicingCommand));
            }
        }

        CommonFrontEnd.Common.RelayCommand _applyDefaultWindowSizeCommand;
        CommonFrontEnd.Common.RelayCommand _fastOrderEntryWindowCmd;
        public CommonFrontEnd.Common.RelayCommand ApplyDefaultWindowSizeCommand
        {
            get
            {
                // Binds to the parameterless-object overload of ExecuteApplyDefaultWindowSizeCommand, which only resizes the normal
                // order window.
                return _applyDefaultWindowSizeCommand ?? (_applyDefaultWindowSizeCommand = new CommonFrontEnd.Common.RelayCommand(ExecuteApplyDefaultWindowSizeCommand));
            }
        }
        public CommonFrontEnd.Common.RelayCommand FastOrderEntryWindowCmd
        {
            get
            {
                // Switches the terminal to the fast order entry window through ExecuteFastOrderEntryWindowCmd.
                return _fastOrderEntryWindowCmd ?? (_fastOrderEntryWindowCmd = new CommonFrontEnd.Common.RelayCommand(ExecuteFastOrderEntryWindowCmd));
            }
        }
        /// <summary>
        /// Makes the fast window both the default and the current order entry window, then reopens
        /// it on the side held in the shared flag. B opens Buy and S opens Sell. Any other flag
        /// value reopens nothing, but HideNormalOrderEntry is still called afterwards.
        /// </summary>
        public void SwitchToFastOrderEntry()
        {
            // The current order entry is copied from the default on the next line. Both therefore
            // read Fast before the window is reopened below.
            CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DefaultOrderEntry = CommonFrontEnd.Common.Enumerations.OrderEntryWindow.Fast.ToString();
            CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrentOrderEntry = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DefaultOrderEntry;
            // The side comes from the fast window's shared flag. Buy is reopened through the
            // MainWindowVM instance, while Sell goes through a static method on MainWindowVM, and
            // each receives the side name as text.
            if (FastOrderEntryViewModel.GetInstance._buySellFlag == CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.B.ToString())
                CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.OrderEntryBuyWindow_Click(CommonFrontEnd.Common.Enumerations.Order.BuySellTxt.Buy.ToString());
            else if (FastOrderEntryViewModel.GetInstance._buySellFlag == CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.S.ToString())
                CommonFrontEnd.ViewModel.MainWindowVM.OrderEntrySellWindow_Click(CommonFrontEnd.Common.Enumerations.Order.BuySellTxt.Sell.ToString());

            HideNormalOrderEntry(null);
        }
        /// <summary>
        /// This resizes only the first open NormalOrderEntry window found in
        /// Application.Current.Windows. The parameter is ignored, and when no such window is open
        /// nothing happens.
        /// </summary>
        private void ExecuteApplyDefaultWindowSizeCommand(object a)
        {
            CommonFrontEnd.View.Order.NormalOrderEntry normalOrderWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.NormalOrderEntry>().FirstOrDefault();
            if (normalOrderWindow != null)
            {
                // These are fixed height and width values, applied as they stand every time the
                // command runs.
                normalOrderWindow.Height = 300.816;
                normalOrderWindow.Width = 810;
            }
        }
        /// <summary>
        /// This opens the order slicing window, or brings the existing one forward. It registers
        /// both windows in the common windows dictionary and, when a scrip is chosen here, copies
        /// that scrip, its mapped segment and the buy/sell side into the slicing view model.
        /// </summary>
        private void OpenOrderSlicingWindow(object a)
        {
            CommonFrontEnd.View.Order.OrderSlicingView orderSlicingWindow;

            bool IsBusyLoading;
            // When the BOW session is not logged in and either the BOW box is ticked or the
            // segment is NEquity, only the OTP message is shown and no window opens. For example,
            // an unticked box with segment "Equity" passes. With ||, ScripSelectedSegment is read
            // only when chkBOWOrder is false.
            if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsBOWLoggedIN && (chkBOWOrder || ScripSelectedSegment.ToUpper() == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString().ToUpper()))
            {
                ErrorMsg = CommonFrontEnd.Common.LogMessages.BOW_OTP_NOT_VALIDTED_CONTENT;
            }
            else
            {
                // The order entry window is removed from the windows dictionary by name and added
                // again. This leaves the instance now on screen registered under that name.
                orderEntryWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.NormalOrderEntry>().FirstOrDefault();
                if (orderEntryWindow != null)
                {
                    CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(orderEntryWindow?.Name);
                    CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(orderEntryWindow);
                }

                // Only one slicing window is kept. An open one is shown and focused, otherwise a
                // new one is created. In both cases its owner is the main window.
                orderSlicingWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.OrderSlicingView>().FirstOrDefault();
                if (orderSlicingWindow != null)
                {
                    orderSlicingWindow.Owner = Application.Current.MainWindow;
                    orderSlicingWindow.Show();
                    orderSlicingWindow.Focus();
                }
                else
                {
                    orderSlicingWindow = new CommonFrontEnd.View.Order.OrderSlicingView();
                    orderSlicingWindow.Owner = Application.Current.MainWindow;
                    orderSlicingWindow.Activate();
                    orderSlicingWindow.Show();
                    
                }
                // Registration runs after both branches, so the dictionary holds whichever slicing
                // window is now showing. This includes a newly created one.
                CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(orderSlicingWindow?.Name);
                CommonFrontEnd.Common.CommonFunctions.AddInWindowsDict(orderSlicingWindow);

                // IsBusyLoading is read from the scrip combo's DataContext. The explicit cast
                // throws InvalidCastException if that DataContext is not an OrderSlicingViewModel.
                IsBusyLoading = ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).IsBusyLoading;

                // The single & evaluates both operands, and both must be true. Seeding happens
                // only when a symbol is selected here and the slicing view model reports
                // IsBusyLoading. Otherwise the slicing window keeps its previous scrip and side.
                if (!string.IsNullOrWhiteSpace(ScripSymSelected) & IsBusyLoading)
                {
                    // The slicing window's current scrip is read before ScripCodeId is overwritten
                    // further down. The comparison therefore sees what that window showed before.
                    // For example, a slicing symbol "ABC" with "ABC" selected here gives
                    // IsScripCodeChanged false. A slicing value "500" with code 500 selected here
                    // also gives false. "XYZ" gives true, and a blank symbol leaves the flag as it
                    // was.
                    var symbol = ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).ScripCodeId;

                    if (!string.IsNullOrWhiteSpace(symbol) && symbol.Equals(ScripSymSelected))
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.DataContext).IsScripCodeChanged = false;
                    }
                    else if (!string.IsNullOrWhiteSpace(symbol) && symbol.Equals(ScripSelectedCode.ToString()))
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.DataContext).IsScripCodeChanged = false;
                    }
                    else if (!string.IsNullOrWhiteSpace(symbol) && (!symbol.Equals(ScripSymSelected) || !symbol.Equals(ScripSelectedCode)))
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.DataContext).IsScripCodeChanged = true;

                    // Maps the segment here to the slicing segment. Equity with BOW allowed and
                    // ticked maps to BOWBSE. Equity without BOW ticked maps to ZALVITRO. NEquity with
                    // BOW allowed maps to BOWNSE. Otherwise the segment in the window is left as
                    // it was.
                    if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsBowAllowed && chkBOWOrder == true
                            && ScripSelectedSegment.ToUpper() == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString().ToUpper())
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).SelectedSegment = CommonFrontEnd.Common.Enumerations.SegmentId.BOWBSE.ToString();
                    }
                    else if (chkBOWOrder == false && ScripSelectedSegment.ToUpper() == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString().ToUpper())
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).SelectedSegment = CommonFrontEnd.Common.Enumerations.SegmentId.ZALVITRO.ToString();
                    }
                    else if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsBowAllowed == true
                              && ScripSelectedSegment.ToUpper() == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString().ToUpper())
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).SelectedSegment = CommonFrontEnd.Common.Enumerations.SegmentId.BOWNSE.ToString();
                    }
                    ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).isNOEScreen = true;
                    ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).IsInstituteInstruction = false;
                    ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).IsInitialLoad = false;
                    ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).ActualScripCodeId = string.Empty;
                    ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).ScripCodeId = ScripSymSelected;
                    // A ticked Sell gives flag S. Any other state, including neither side ticked,
                    // gives flag B.
                    if (SellChecked)
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).SelectedBuySellFlag = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.S;
                    }
                    else
                    {
                        ((CommonFrontEnd.ViewModel.Order.OrderSlicingViewModel)orderSlicingWindow.cmbScrip.DataContext).SelectedBuySellFlag = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.B;
                    }
                }

            }
        }

        /// <summary>
        /// The setter raises the change under the name NotifyPopulateBondHeight, not
        /// MaxDropDownHeightType. Only listeners watching that name are told of a new value.
        /// </summary>
        public int MaxDropDownHeightType
        {
            get
            {
                return _maxDropDownHeightType;
            }
            set
            {
                _maxDropDownHeightType = value;
                NotifyPropertyChanged("NotifyPopulateBondHeight");
            }
        }

        /// <summary>
        /// variable showing assets value
        /// </summary>
        public string lblAsstValue
        {
            get { return _lblAsstValue; }
            set
            {
                // The change is raised as "Lblastvalue", not under the property's own name.
                // Bindings keyed to lblAsstValue depend on how BaseViewModel handles that name.
                _lblAsstValue = value;
                NotifyPropertyChanged("Lblastvalue");
            }
        }
        /// <summary>
        /// variable providing revealed quantity in lot
        /// </summary>
        public string RevealedQtyLot
        {
            get { return _revealedQtyLot; }
            set
            {
                // The change is raised under the property's own name, so a binding to
                // RevealedQtyLot refreshes on each assignment.
                _revealedQtyLot = value;
                NotifyPropertyChanged("RevealedQtyLot");
            }
        }
        /// <summary>
        /// variable providing total qty in lot
        /// </summary>
        public string TotalQtyLot
        {
            get { return _totalQtyLot; }
            set
            {
                _totalQtyLot = value;
                NotifyPropertyChanged("TotalQtyLot");
            }
        }
        /// <summary>
        /// variable that populate window width
        /// </summary>
        public int Width
        {
            // This int Width on the view model announces itself as "PopulateUIWidth". Height does
            // the same as "PopulateUIHeight", so listeners must watch those names.
            get { return _width; }
            set
            {
                _width = value;
                NotifyPropertyChanged("PopulateUIWidth");
            }
        }
        /// <summary>
        /// variable that controls window height
        /// </summary>
        public int Height
        {
            get { return _height; }
            set
            {
                _height = value;
                NotifyPropertyChanged("PopulateUIHeight");
            }
        }
        /// <summary>
        /// Getter and setter for btnLimitEnability
        /// </summary>
        public bool btnLimitEnability
        {
            get { return _btnLimitEnability; }
            // The change is raised on every assignment, even when the new value equals the old
            // one. The other notifying setters in this file behave the same way.
            set { _btnLimitEnability = value; NotifyPropertyChanged("btnLimitEnability"); }
        }

        public bool btnOCOLimitEnability
        {
            get { return _btnOCOLimitEnability; }
            set { _btnOCOLimitEnability = value; NotifyPropertyChanged("btnOCOLimitEnability"); }
        }

        public bool SLLimitbtnEnability
        {
            get { return _slLimitbtnEnability; }
            set { _slLimitbtnEnability = value; NotifyPropertyChanged("SLLimitbtnEnability"); }
        }
        public bool SLMarketbtnEnability
        {
            get { return _slMarketbtnEnability; }
            set { _slMarketbtnEnability = value; NotifyPropertyChanged("SLMarketbtnEnability"); }
        }
        internal string BuySellInd
        {
            // This getter and setter wrap the internal _buySellInd. Only writes made through this
            // property raise "BuySellInd".
            get { return _buySellInd; }
            set { _buySellInd = value; NotifyPropertyChanged("BuySellInd"); }
        }

        public bool chkBOWOrder
        {
            get { return _chkBOWOrder; }
            set
            {
                // The old value is captured before the field is overwritten, so the off-to-on
                // transition can be detected after the assignment.
                bool bPrevBOWStatus = false;
                bool boolBowNotLogin = false;
                bPrevBOWStatus = _chkBOWOrder;
                _chkBOWOrder = value;
                NotifyPropertyChanged("chkBOWOrder");
                // The OTP message is queued only on a false-to-true change while BOW is not logged
                // in. Setting true again, or clearing the box, queues nothing.
                if (bPrevBOWStatus == false && chkBOWOrder)
                {
                    if (!CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.IsBOWLoggedIN)
                        boolBowNotLogin = true;
                }
                // ExecuteBlockDealSubmitButton runs on every set, whether the value changed or not. The login message is
                // written after it, so it is the last ErrorMsg this setter writes.
                PopulateClientIdforBOWchk();
                if (boolBowNotLogin)
                {
                    ErrorMsg = CommonFrontEnd.Common.LogMessages.BOW_OTP_NOT_VALIDTED_CONTENT;
                    boolBowNotLogin = false;
                }
            }
        }
        public bool chkSplitOrder
        {
            get { return _chkSplitOrder; }
            set
            {
                _chkSplitOrder = value;
                NotifyPropertyChanged("chkSplitOrder");
            }
        }
        /// <summary>
        /// This setter raises no change notification. A control bound to SplitId will not refresh
        /// when it is assigned.
        /// </summary>
        public int SplitId
        {
            get { return _splitId; }
            set { _splitId = value; }
        }
        /// <summary>
        /// The list is announced as "LoadScripSegmentList" when it is replaced. Adding or removing
        /// items goes through BindingList's own ListChanged event instead.
        /// </summary>
        public BindingList<string> ScripSegmentLst
        {
            get { return _scripSegmentLst; }
            set
            {
                _scripSegmentLst = value;
                NotifyPropertyChanged("LoadScripSegmentList");
            }
        }
        public List<string> Exchange
        {
            get { return _exchange; }

            // Only replacing the list raises "Exchange". Adding or removing items in the existing
            // List<string> raises nothing.
            set
            {
                _exchange = value;
                NotifyPropertyChanged("Exchange");
            }
        }
        public List<long> ScripCodeLst
        {
            get { return _scripCodeLst; }
            // Replacing the code list raises "OnExchangeCodeChangedEvent", not "ScripCodeLst", and
            // in-place edits to the List<long> raise nothing.
            set
            {
                _scripCodeLst = value;
                NotifyPropertyChanged("OnExchangeCodeChangedEvent");
            }
        }
        public List<string> OrderTypeList
        {
            get
            {
                return _orderTypeList;
            }
            // Replacing the list raises "OrderTypeList". Edits made inside the existing list go
            // unannounced.
            set
            {
                _orderTypeList = value;
                NotifyPropertyChanged("OrderTypeList");
            }
        }
        public List<string> ScripSymLst
        {
            get { return _scripSymLst; }
            // Replacing the symbol list raises "OnSymbolChangedEvent". Listeners keyed to that
            // name are the ones that react.
            set
            {
                _scripSymLst = value;
                NotifyPropertyChanged("OnSymbolChangedEvent");
            }
        }
    }
}
